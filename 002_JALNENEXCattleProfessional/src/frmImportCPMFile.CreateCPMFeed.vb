Imports System.Windows.Forms.DialogResult
Imports JALNENEX.Cattle_Class_Library
Imports JALNENEX
Imports ADODB
Imports FarPoint
Imports SprightlySoft
Imports SprightlySoft.AWS

Partial Public Class frmImportCPMFile
    Inherits System.Windows.Forms.Form

#Region " Create Feeds "

    ''' <summary>
    ''' Builds a clsFeed from an imported lab record. It loads the matching stored feed, overwrites
    ''' its identity and analysis values, caps any value the feed rejects above a fixed limit, and
    ''' derives Sugar and Starch from the non-fibre carbohydrate share. Nothing in this method
    ''' writes the feed back to the feedbank file.
    ''' </summary>
    Public Function CreateCPMFeed(ByVal cpmFd As CPM_Feed) As clsFeed

        Dim fdName, Source, SrcID As String

        fdName = cpmFd.JALNENEX_FeedName
        ' The lookup source is always the fixed "JALNENEX" string, whatever the record says.
        Source = "JALNENEX"
        SrcID = cpmFd.JALNENEX_SourceID

        Dim oFd As clsFeed

        Try
            ' This loads the stored feed from the fixed feedbank file, matched by name, the source
            ' "JALNENEX" and the record's source ID. Every field that the code below leaves
            ' untouched, or that a setter rejects, keeps the value from the feedbank.
            oFd = Get_Feed_From_Feedbank(mod_Main.Feedbanks_Folder_Path & "\JALNENEX Feeds.jalnenex_feedbank",
                                mod_Main.Feedbanks_PWD, fdName, Source, SrcID, DefaultMillID)

        Catch ex As Exception
            ' Only the message text is passed on. The original exception is not attached, so
            ' callers see an ApplicationException with no inner exception or original stack.
            Throw New ApplicationException(ex.Message)
        End Try


        'Update basics
        oFd.Name = cpmFd.Name
        ' After the lookup, the feed is re-attributed to the current user's ID. SourceID stays as
        ' the record's, so the pair no longer matches the "JALNENEX" key used for the lookup.
        oFd.Source = My.Settings.UserID
        oFd.SourceID = SrcID
        oFd.FeedType = cpmFd.FeedType
        oFd.LastEditedBy = My.Settings.UserName
        oFd.LastUpdateDate = Now.ToShortDateString()

        'Update 'loadableFd'
        oFd.Unlockable = True

        ' The floor is written onto cpmFd, not oFd. It must stay ahead of the DM copy further down
        ' so that oFd.DM receives 0.011. Because the test is <=, a DM exactly equal to DM_MIN is
        ' also raised.
        If cpmFd.DM <= DM_MIN Then
            cpmFd.DM = 0.011
        End If

        'Update 'tempFd' (for RTCC)
        oFd.LastUpdateDate = cpmFd.LastUpdateDate

        ' WorkingPrice takes the as-fed cost per ton as it stands. No conversion to a dry-matter
        ' basis is made here.
        oFd.WorkingPrice = cpmFd.CostPerTonAsFed

        Try
            ' Conc and Forage are copied and capped independently. Nothing here makes them add up
            ' to 100.
            oFd.Conc = cpmFd.Conc

        Catch ex As Exception
            ' Every block from here on follows the same pattern. The copy sits in a Try because
            ' the clsFeed setter may throw. Only a value above the cap named in the If is replaced
            ' by that cap and reported. Any other rejected value, such as a negative one, is
            ' dropped without a message, and oFd keeps what the feedbank held for that field. Each
            ' capped field opens its own modal message box, so one record can raise many dialogs
            ' in a row.
            If cpmFd.Conc > 100 Then
                oFd.Conc = 100
                MsgBox("'Conc' component value of '" & oFd.Name & "' set to Maximum of " & 100 & ".", MsgBoxStyle.Information,
                "Invalid 'Conc' Value")
            End If
        End Try
        Try
            oFd.Forage = cpmFd.Forage

        Catch ex As Exception
            If cpmFd.Forage > 100 Then
                oFd.Forage = 100
                MsgBox("'Forage' component value of '" & oFd.Name & "' set to Maximum of " & 100 & ".", MsgBoxStyle.Information,
                "Invalid 'Forage' Value")
            End If
        End Try
        Try
            oFd.DM = cpmFd.DM

        Catch ex As Exception
            ' Because of the floor above, cpmFd.DM reaching here is either above DM_MIN or exactly
            ' 0.011. Only the upper end can be capped. If the setter rejects a low value, it is
            ' still dropped without a message.
            If cpmFd.DM > 100 Then
                oFd.DM = 100
                MsgBox("'DM' component value of '" & oFd.Name & "' set to Maximum of " & 100 & ".", MsgBoxStyle.Information,
                "Invalid 'DM' Value")
            End If
        End Try

        Try
            oFd.ADF = cpmFd.ADF

        Catch ex As Exception
            If cpmFd.ADF > 100 Then
                oFd.ADF = 100
                MsgBox("'ADF' component value of '" & oFd.Name & "' set to Maximum of " & 100 & ".", MsgBoxStyle.Information,
                "Invalid 'ADF' Value")
            End If
        End Try
        Try
            oFd.NDF = cpmFd.NDF

        Catch ex As Exception
            If cpmFd.NDF > 100 Then
                oFd.NDF = 100
                MsgBox("'NDF' component value of '" & oFd.Name & "' set to Maximum of " & 100 & ".", MsgBoxStyle.Information,
                "Invalid 'NDF' Value")
            End If
        End Try
        Try
            ' From here on, some record fields feed differently named properties: pef goes to
            ' peNDF, sol_NPN to NPN and Lignin_NDF to Lignin. FattyAcids_EE and Glycerol_DM follow
            ' further down.
            oFd.peNDF = cpmFd.pef

        Catch ex As Exception
            If cpmFd.pef > 100 Then
                oFd.peNDF = 100
                MsgBox("'peNDF' component value of '" & oFd.Name & "' set to Maximum of " & 100 & ".", MsgBoxStyle.Information,
                "Invalid 'peNDF' Value")
            End If
        End Try
        Try
            oFd.CP = cpmFd.CP

        Catch ex As Exception
            ' CP is the only one of the percent fields capped at 300 rather than 100.
            If cpmFd.CP > 300 Then
                oFd.CP = 300
                ' The stored cap is the literal 300, but the message prints CP_MAX. Changing one
                ' does not change the other, so keep them in step.
                MsgBox("'CP' component value of '" & oFd.Name & "' set to Maximum of " & CP_MAX & ".", MsgBoxStyle.Information,
                "Invalid 'CP' Value")
            End If
        End Try

        Try
            oFd.SP = cpmFd.SP

        Catch ex As Exception
            If cpmFd.SP > 100 Then
                oFd.SP = 100
                MsgBox("'SP' component value of '" & oFd.Name & "' set to Maximum of " & 100 & ".", MsgBoxStyle.Information,
                "Invalid 'SP' Value")
            End If
        End Try
        Try
            oFd.NPN = cpmFd.sol_NPN

        Catch ex As Exception
            If cpmFd.sol_NPN > 100 Then
                oFd.NPN = 100
                MsgBox("'sol_NPN' component value of '" & oFd.Name & "' set to Maximum of " & 100 & ".", MsgBoxStyle.Information,
                "Invalid 'sol_NPN' Value")
            End If
        End Try

        Try
            oFd.ADIP = cpmFd.ADIP

        Catch ex As Exception
            If cpmFd.ADIP > 100 Then
                oFd.ADIP = 100
                MsgBox("'ADIP' component value of '" & oFd.Name & "' set to Maximum of " & 100 & ".", MsgBoxStyle.Information,
                "Invalid 'ADIP' Value")
            End If
        End Try
        Try
            oFd.NDIP = cpmFd.NDIP

        Catch ex As Exception
            If cpmFd.NDIP > 100 Then
                oFd.NDIP = 100
                MsgBox("'NDIP' component value of '" & oFd.Name & "' set to Maximum of " & 100 & ".", MsgBoxStyle.Information,
                "Invalid 'NDIP' Value")
            End If
        End Try
        Try
            oFd.Lignin = cpmFd.Lignin_NDF

        Catch ex As Exception
            If cpmFd.Lignin_NDF > 100 Then
                oFd.Lignin = 100
                MsgBox("'Lignin_NDF' component value of '" & oFd.Name & "' set to Maximum of " & 100 & ".", MsgBoxStyle.Information,
                "Invalid 'Lignin_NDF' Value")
            End If
        End Try
        Try
            oFd.Ash = cpmFd.Ash

        Catch ex As Exception
            If cpmFd.Ash > 100 Then
                oFd.Ash = 100
                MsgBox("'Ash' component value of '" & oFd.Name & "' set to Maximum of " & 100 & ".", MsgBoxStyle.Information,
                "Invalid 'Ash' Value")
            End If
        End Try
        Try
            oFd.Met = cpmFd.MET

        Catch ex As Exception
            If cpmFd.MET > 100 Then
                oFd.Met = 100
                MsgBox("'MET' component value of '" & oFd.Name & "' set to Maximum of " & 100 & ".", MsgBoxStyle.Information,
                "Invalid 'MET' Value")
            End If
        End Try
        Try
            oFd.Lys = cpmFd.LYS

        Catch ex As Exception
            If cpmFd.LYS > 100 Then
                oFd.Lys = 100
                MsgBox("'LYS' component value of '" & oFd.Name & "' set to Maximum of " & 100 & ".", MsgBoxStyle.Information,
                "Invalid 'LYS' Value")
            End If
        End Try
        Try
            oFd.Arg = cpmFd.ARG

        Catch ex As Exception
            If cpmFd.ARG > 100 Then
                oFd.Arg = 100
                MsgBox("'ARG' component value of '" & oFd.Name & "' set to Maximum of " & 100 & ".", MsgBoxStyle.Information,
                "Invalid 'ARG' Value")
            End If
        End Try

        Try
            oFd.Thr = cpmFd.THR

        Catch ex As Exception
            If cpmFd.THR > 100 Then
                oFd.Thr = 100
                MsgBox("'THR' component value of '" & oFd.Name & "' set to Maximum of " & 100 & ".", MsgBoxStyle.Information,
                "Invalid 'THR' Value")
            End If
        End Try

        Try
            oFd.Leu = cpmFd.LEU

        Catch ex As Exception
            If cpmFd.LEU > 100 Then
                oFd.Leu = 100
                MsgBox("'LEU' component value of '" & oFd.Name & "' set to Maximum of " & 100 & ".", MsgBoxStyle.Information,
                "Invalid 'LEU' Value")
            End If
        End Try
        Try
            oFd.Ile = cpmFd.ILE

        Catch ex As Exception
            If cpmFd.ILE > 100 Then
                oFd.Ile = 100
                MsgBox("'ILE' component value of '" & oFd.Name & "' set to Maximum of " & 100 & ".", MsgBoxStyle.Information,
                "Invalid 'ILE' Value")
            End If
        End Try
        Try
            oFd.Val = cpmFd.VAL

        Catch ex As Exception
            If cpmFd.VAL > 100 Then
                oFd.Val = 100
                MsgBox("'VAL' component value of '" & oFd.Name & "' set to Maximum of " & 100 & ".", MsgBoxStyle.Information,
                "Invalid 'VAL' Value")
            End If
        End Try
        Try
            oFd.His = cpmFd.HIS

        Catch ex As Exception
            If cpmFd.HIS > 100 Then
                oFd.His = 100
                MsgBox("'HIS' component value of '" & oFd.Name & "' set to Maximum of " & 100 & ".", MsgBoxStyle.Information,
                "Invalid 'HIS' Value")
            End If
        End Try
        Try
            oFd.Phe = cpmFd.PHE

        Catch ex As Exception
            If cpmFd.PHE > 100 Then
                oFd.Phe = 100
                MsgBox("'PHE' component value of '" & oFd.Name & "' set to Maximum of " & 100 & ".", MsgBoxStyle.Information,
                "Invalid 'PHE' Value")
            End If
        End Try
        Try
            oFd.Trp = cpmFd.TRP

        Catch ex As Exception
            If cpmFd.TRP > 100 Then
                oFd.Trp = 100
                MsgBox("'TRP' component value of '" & oFd.Name & "' set to Maximum of " & 100 & ".", MsgBoxStyle.Information,
                "Invalid 'TRP' Value")
            End If
        End Try
        Try
            oFd.EE = cpmFd.EE

        Catch ex As Exception
            If cpmFd.EE > 100 Then
                oFd.EE = 100
                MsgBox("'EE' component value of '" & oFd.Name & "' set to Maximum of " & 100 & ".", MsgBoxStyle.Information,
                "Invalid 'EE' Value")
            End If
        End Try
        Try
            oFd.TFA_EE = cpmFd.FattyAcids_EE

        Catch ex As Exception
            If cpmFd.FattyAcids_EE > 100 Then
                oFd.TFA_EE = 100
                MsgBox("'TFA_EE' component value of '" & oFd.Name & "' set to Maximum of " & 100 & ".", MsgBoxStyle.Information,
                "Invalid 'TFA_EE' Value")
            End If
        End Try

        Try
            oFd.Glycerol = cpmFd.Glycerol_DM

        Catch ex As Exception
            If cpmFd.Glycerol_DM > 100 Then
                oFd.Glycerol = 100
                MsgBox("'Glycerol_DM' component value of '" & oFd.Name & "' set to Maximum of " & 100 & ".", MsgBoxStyle.Information,
                "Invalid 'Glycerol_DM' Value")
            End If
        End Try
        Try
            oFd.C12_0 = cpmFd.C12_0

        Catch ex As Exception
            If cpmFd.C12_0 > 100 Then
                oFd.C12_0 = 100
                MsgBox("'C12_0' component value of '" & oFd.Name & "' set to Maximum of " & 100 & ".", MsgBoxStyle.Information,
                "Invalid 'C12_0' Value")
            End If
        End Try

        Try
            oFd.C14_0 = cpmFd.C14_0

        Catch ex As Exception
            If cpmFd.C14_0 > 100 Then
                oFd.C14_0 = 100
                MsgBox("'C14_0' component value of '" & oFd.Name & "' set to Maximum of " & 100 & ".", MsgBoxStyle.Information,
                "Invalid 'C14_0' Value")
            End If
        End Try
        Try
            oFd.C16_0 = cpmFd.C16_0

        Catch ex As Exception
            If cpmFd.C16_0 > 100 Then
                oFd.C16_0 = 100
                MsgBox("'C16_0' component value of '" & oFd.Name & "' set to Maximum of " & 100 & ".", MsgBoxStyle.Information,
                "Invalid 'C16_0' Value")
            End If
        End Try
        Try
            oFd.C16_1 = cpmFd.C16_1

        Catch ex As Exception
            If cpmFd.C16_1 > 100 Then
                oFd.C16_1 = 100
                MsgBox("'C16_1' component value of '" & oFd.Name & "' set to Maximum of " & 100 & ".", MsgBoxStyle.Information,
                "Invalid 'C16_1' Value")
            End If
        End Try
        Try
            oFd.C18_0 = cpmFd.C18_0

        Catch ex As Exception
            If cpmFd.C18_0 > 100 Then
                oFd.C18_0 = 100
                MsgBox("'C18_0' component value of '" & oFd.Name & "' set to Maximum of " & 100 & ".", MsgBoxStyle.Information,
                "Invalid 'C18_0' Value")
            End If
        End Try
        Try
            oFd.C18_1_Trans = cpmFd.C18_1_Trans

        Catch ex As Exception
            If cpmFd.C18_1_Trans > 100 Then
                oFd.C18_1_Trans = 100
                MsgBox("'C18_1_Trans' component value of '" & oFd.Name & "' set to Maximum of " & 100 & ".", MsgBoxStyle.Information,
                "Invalid 'C18_1_Trans' Value")
            End If
        End Try
        Try
            oFd.C18_1_Cis = cpmFd.C18_1Cis

        Catch ex As Exception
            If cpmFd.C18_1Cis > 100 Then
                oFd.C18_1_Cis = 100
                MsgBox("'C18_1Cis' component value of '" & oFd.Name & "' set to Maximum of " & 100 & ".", MsgBoxStyle.Information,
                "Invalid 'C18_1Cis' Value")
            End If
        End Try
        Try
            oFd.C18_2 = cpmFd.C18_2

        Catch ex As Exception
            If cpmFd.C18_2 > 100 Then
                oFd.C18_2 = 100
                MsgBox("'C18_2' component value of '" & oFd.Name & "' set to Maximum of " & 100 & ".", MsgBoxStyle.Information,
                "Invalid 'C18_2' Value")
            End If
        End Try
        Try
            oFd.C18_3 = cpmFd.C18_3

        Catch ex As Exception
            If cpmFd.C18_3 > 100 Then
                oFd.C18_3 = 100
                MsgBox("'C18_3' component value of '" & oFd.Name & "' set to Maximum of " & 100 & ".", MsgBoxStyle.Information,
                "Invalid 'C18_3' Value")
            End If
        End Try

        Try
            oFd.C12_0_ID = cpmFd.C12_0_ID

        Catch ex As Exception
            If cpmFd.C12_0_ID > 100 Then
                oFd.C12_0_ID = 100
                MsgBox("'C12_0_ID' component value of '" & oFd.Name & "' set to Maximum of " & 100 & ".", MsgBoxStyle.Information,
                "Invalid 'C12_0_ID' Value")
            End If
        End Try
        Try
            oFd.C14_0_ID = cpmFd.C14_0_ID

        Catch ex As Exception
            If cpmFd.C14_0_ID > 100 Then
                oFd.C14_0_ID = 100
                MsgBox("'C14_0_ID' component value of '" & oFd.Name & "' set to Maximum of " & 100 & ".", MsgBoxStyle.Information,
                "Invalid 'C14_0_ID' Value")
            End If
        End Try
        Try
            oFd.C16_0_ID = cpmFd.C16_0_ID

        Catch ex As Exception
            If cpmFd.C16_0_ID > 100 Then
                oFd.C16_0_ID = 100
                MsgBox("'C16_0_ID' component value of '" & oFd.Name & "' set to Maximum of " & 100 & ".", MsgBoxStyle.Information,
                "Invalid 'C16_0_ID' Value")
            End If
        End Try
        Try
            oFd.C16_1_ID = cpmFd.C16_1_ID

        Catch ex As Exception
            If cpmFd.C16_1_ID > 100 Then
                oFd.C16_1_ID = 100
                MsgBox("'C16_1_ID' component value of '" & oFd.Name & "' set to Maximum of " & 100 & ".", MsgBoxStyle.Information,
                "Invalid 'C16_1_ID' Value")
            End If
        End Try
        Try
            oFd.C18_0_ID = cpmFd.C18_0_ID

        Catch ex As Exception
            If cpmFd.C18_0_ID > 100 Then
                oFd.C18_0_ID = 100
                MsgBox("'C18_0_ID' component value of '" & oFd.Name & "' set to Maximum of " & 100 & ".", MsgBoxStyle.Information,
                "Invalid 'C18_0_ID' Value")
            End If
        End Try
        Try
            oFd.C18_1_Trans_ID = cpmFd.C18_1_Trans_ID

        Catch ex As Exception
            If cpmFd.C18_1_Trans_ID > 100 Then
                oFd.C18_1_Trans_ID = 100
                MsgBox("'C18_1_Trans_ID' component value of '" & oFd.Name & "' set to Maximum of " & 100 & ".", MsgBoxStyle.Information,
                "Invalid 'C18_1_Trans_ID' Value")
            End If
        End Try
        Try
            oFd.C18_1_Cis_ID = cpmFd.C18_1_Cis_ID

        Catch ex As Exception
            If cpmFd.C18_1_Cis_ID > 100 Then
                oFd.C18_1_Cis_ID = 100
                MsgBox("'C18_1_Cis_ID' component value of '" & oFd.Name & "' set to Maximum of " & 100 & ".", MsgBoxStyle.Information,
                "Invalid 'C18_1_Cis_ID' Value")
            End If
        End Try

        Try
            oFd.C18_2_ID = cpmFd.C18_2_ID

        Catch ex As Exception
            If cpmFd.C18_2_ID > 100 Then
                oFd.C18_2_ID = 100
                MsgBox("'C18_2_ID' component value of '" & oFd.Name & "' set to Maximum of " & 100 & ".", MsgBoxStyle.Information,
                "Invalid 'C18_2_ID' Value")
            End If
        End Try
        Try
            oFd.C18_3_ID = cpmFd.C18_3_ID

        Catch ex As Exception
            If cpmFd.C18_3_ID > 100 Then
                oFd.C18_3_ID = 100
                MsgBox("'C18_3_ID' component value of '" & oFd.Name & "' set to Maximum of " & 100 & ".", MsgBoxStyle.Information,
                "Invalid 'C18_3_ID' Value")
            End If
        End Try
        Try
            oFd.OtherLipid_ID = cpmFd.OtherLipid_ID

        Catch ex As Exception
            If cpmFd.OtherLipid_ID > 100 Then
                oFd.OtherLipid_ID = 100
                MsgBox("'OtherLipid_ID' component value of '" & oFd.Name & "' set to Maximum of " & 100 & ".", MsgBoxStyle.Information,
                "Invalid 'OtherLipid_ID' Value")
            End If
        End Try
        Try
            oFd.Ca = cpmFd.Ca

        Catch ex As Exception
            If cpmFd.Ca > 100 Then
                oFd.Ca = 100
                MsgBox("'Ca' component value of '" & oFd.Name & "' set to Maximum of " & 100 & ".", MsgBoxStyle.Information,
                "Invalid 'Ca' Value")
            End If
        End Try
        Try
            oFd.P = cpmFd.P

        Catch ex As Exception
            If cpmFd.P > 100 Then
                oFd.P = 100
                MsgBox("'P' component value of '" & oFd.Name & "' set to Maximum of " & 100 & ".", MsgBoxStyle.Information,
                "Invalid 'P' Value")
            End If
        End Try
        Try
            oFd.Mg = cpmFd.Mg

        Catch ex As Exception
            If cpmFd.Mg > 100 Then
                oFd.Mg = 100
                MsgBox("'Mg' component value of '" & oFd.Name & "' set to Maximum of " & 100 & ".", MsgBoxStyle.Information,
                "Invalid 'Mg' Value")
            End If
        End Try
        Try
            oFd.K = cpmFd.K

        Catch ex As Exception
            If cpmFd.K > 100 Then
                oFd.K = 100
                MsgBox("'K' component value of '" & oFd.Name & "' set to Maximum of " & 100 & ".", MsgBoxStyle.Information,
                "Invalid 'K' Value")
            End If
        End Try
        Try
            oFd.S = cpmFd.S

        Catch ex As Exception
            If cpmFd.S > 100 Then
                oFd.S = 100
                MsgBox("'S' component value of '" & oFd.Name & "' set to Maximum of " & 100 & ".", MsgBoxStyle.Information,
                "Invalid 'S' Value")
            End If
        End Try
        Try
            oFd.Na = cpmFd.Na

        Catch ex As Exception
            If cpmFd.Na > 100 Then
                oFd.Na = 100
                MsgBox("'Na' component value of '" & oFd.Name & "' set to Maximum of " & 100 & ".", MsgBoxStyle.Information,
                "Invalid 'Na' Value")
            End If
        End Try
        Try
            oFd.Cl = cpmFd.Cl

        Catch ex As Exception
            If cpmFd.Cl > 100 Then
                oFd.Cl = 100
                MsgBox("'Cl' component value of '" & oFd.Name & "' set to Maximum of " & 100 & ".", MsgBoxStyle.Information,
                "Invalid 'Cl' Value")
            End If
        End Try
        Try
            oFd.Fe = cpmFd.Fe

        Catch ex As Exception
            If cpmFd.Fe > 999999 Then
                oFd.Fe = 999999
                MsgBox("'Fe' component value of '" & oFd.Name & "' set to Maximum of " & 999999 & ".", MsgBoxStyle.Information,
                "Invalid 'Fe' Value")
            End If
        End Try
        Try
            oFd.Zn = cpmFd.Zn

        Catch ex As Exception
            If cpmFd.Zn > 999999 Then
                oFd.Zn = 999999
                MsgBox("'Zn' component value of '" & oFd.Name & "' set to Maximum of " & 999999 & ".", MsgBoxStyle.Information,
                "Invalid 'Zn' Value")
            End If
        End Try
        Try
            oFd.Cu = cpmFd.Cu

        Catch ex As Exception
            If cpmFd.Cu > 999999 Then
                oFd.Cu = 999999
                MsgBox("'Cu' component value of '" & oFd.Name & "' set to Maximum of " & 999999 & ".", MsgBoxStyle.Information,
                "Invalid 'Cu' Value")
            End If
        End Try
        Try
            oFd.Mn = cpmFd.Mn

        Catch ex As Exception
            If cpmFd.Mn > 999999 Then
                oFd.Mn = 999999
                MsgBox("'Mn' component value of '" & oFd.Name & "' set to Maximum of " & 999999 & ".", MsgBoxStyle.Information,
                "Invalid 'Mn' Value")
            End If
        End Try
        Try
            oFd.Se = cpmFd.Se

        Catch ex As Exception
            If cpmFd.Se > 999999 Then
                oFd.Se = 999999
                MsgBox("'Se' component value of '" & oFd.Name & "' set to Maximum of " & 999999 & ".", MsgBoxStyle.Information,
                "Invalid 'Se' Value")
            End If
        End Try
        Try
            oFd.Co = cpmFd.Co

        Catch ex As Exception
            If cpmFd.Co > 999999 Then
                oFd.Co = 999999
                MsgBox("'Co' component value of '" & oFd.Name & "' set to Maximum of " & 999999 & ".", MsgBoxStyle.Information,
                "Invalid 'Co' Value")
            End If
        End Try

        Try
            oFd.I = cpmFd.I

        Catch ex As Exception
            If cpmFd.I > 999999 Then
                oFd.I = 999999
                MsgBox("'I' component value of '" & oFd.Name & "' set to Maximum of " & 999999 & ".", MsgBoxStyle.Information,
                "Invalid 'I' Value")
            End If
        End Try
        Try
            ' Bioavailability values are capped at 1 rather than 100, so they are handled as
            ' fractions, not percents. The same cap applies to every mineral down to I_BioAvail.
            oFd.Ca_BioAvail = cpmFd.Ca_BioAvail

        Catch ex As Exception
            If cpmFd.Ca_BioAvail > 1 Then
                oFd.Ca_BioAvail = 1
                MsgBox("'Ca_BioAvail' component value of '" & oFd.Name & "' set to Maximum of " & 1 & ".", MsgBoxStyle.Information,
                "Invalid 'Ca_BioAvail' Value")
            End If
        End Try
        Try
            oFd.P_BioAvail = cpmFd.P_BioAvail

        Catch ex As Exception
            If cpmFd.P_BioAvail > 1 Then
                oFd.P_BioAvail = 1
                MsgBox("'P_BioAvail' component value of '" & oFd.Name & "' set to Maximum of " & 1 & ".", MsgBoxStyle.Information,
                "Invalid 'P_BioAvail' Value")
            End If
        End Try
        Try
            oFd.Mg_BioAvail = cpmFd.Mg_BioAvail

        Catch ex As Exception
            If cpmFd.Mg_BioAvail > 1 Then
                oFd.Mg_BioAvail = 1
                MsgBox("'Mg_BioAvail' component value of '" & oFd.Name & "' set to Maximum of " & 1 & ".", MsgBoxStyle.Information,
                "Invalid 'Mg_BioAvail' Value")
            End If
        End Try
        Try
            oFd.K_BioAvail = cpmFd.K_BioAvail

        Catch ex As Exception
            If cpmFd.K_BioAvail > 1 Then
                oFd.K_BioAvail = 1
                MsgBox("'K_BioAvail' component value of '" & oFd.Name & "' set to Maximum of " & 1 & ".", MsgBoxStyle.Information,
                "Invalid 'K_BioAvail' Value")
            End If
        End Try
        Try
            oFd.S_BioAvail = cpmFd.S_BioAvail

        Catch ex As Exception
            If cpmFd.S_BioAvail > 1 Then
                oFd.S_BioAvail = 1
                MsgBox("'S_BioAvail' component value of '" & oFd.Name & "' set to Maximum of " & 1 & ".", MsgBoxStyle.Information,
                "Invalid 'S_BioAvail' Value")
            End If
        End Try
        Try
            oFd.Na_BioAvail = cpmFd.Na_BioAvail

        Catch ex As Exception
            If cpmFd.Na_BioAvail > 1 Then
                oFd.Na_BioAvail = 1
                MsgBox("'Na_BioAvail' component value of '" & oFd.Name & "' set to Maximum of " & 1 & ".", MsgBoxStyle.Information,
                "Invalid 'Na_BioAvail' Value")
            End If
        End Try
        Try
            oFd.Cl_BioAvail = cpmFd.Cl_BioAvail

        Catch ex As Exception
            If cpmFd.Cl_BioAvail > 1 Then
                oFd.Cl_BioAvail = 1
                MsgBox("'Cl_BioAvail' component value of '" & oFd.Name & "' set to Maximum of " & 1 & ".", MsgBoxStyle.Information,
                "Invalid 'Cl_BioAvail' Value")
            End If
        End Try
        Try
            oFd.Fe_BioAvail = cpmFd.Fe_BioAvail

        Catch ex As Exception
            If cpmFd.Fe_BioAvail > 1 Then
                oFd.Fe_BioAvail = 1
                MsgBox("'Fe_BioAvail' component value of '" & oFd.Name & "' set to Maximum of " & 1 & ".", MsgBoxStyle.Information,
                "Invalid 'Fe_BioAvail' Value")
            End If
        End Try
        Try
            oFd.Zn_BioAvail = cpmFd.Zn_BioAvail

        Catch ex As Exception
            If cpmFd.Zn_BioAvail > 1 Then
                oFd.Zn_BioAvail = 1
                MsgBox("'Zn_BioAvail' component value of '" & oFd.Name & "' set to Maximum of " & 1 & ".", MsgBoxStyle.Information,
                "Invalid 'Zn_BioAvail' Value")
            End If
        End Try
        Try
            oFd.Cu_BioAvail = cpmFd.Cu_BioAvail

        Catch ex As Exception
            If cpmFd.Cu_BioAvail > 1 Then
                oFd.Cu_BioAvail = 1
                MsgBox("'Cu_BioAvail' component value of '" & oFd.Name & "' set to Maximum of " & 1 & ".", MsgBoxStyle.Information,
                "Invalid 'Cu_BioAvail' Value")
            End If
        End Try
        Try
            oFd.Mn_BioAvail = cpmFd.Mn_BioAvail

        Catch ex As Exception
            If cpmFd.Mn_BioAvail > 1 Then
                oFd.Mn_BioAvail = 1
                MsgBox("'Mn_BioAvail' component value of '" & oFd.Name & "' set to Maximum of " & 1 & ".", MsgBoxStyle.Information,
                "Invalid 'Mn_BioAvail' Value")
            End If
        End Try
        Try
            oFd.Se_BioAvail = cpmFd.Se_BioAvail

        Catch ex As Exception
            If cpmFd.Se_BioAvail > 1 Then
                oFd.Se_BioAvail = 1
                MsgBox("'Se_BioAvail' component value of '" & oFd.Name & "' set to Maximum of " & 1 & ".", MsgBoxStyle.Information,
                "Invalid 'Se_BioAvail' Value")
            End If
        End Try
        Try
            oFd.Co_BioAvail = cpmFd.Co_BioAvail

        Catch ex As Exception
            If cpmFd.Co_BioAvail > 1 Then
                oFd.Co_BioAvail = 1
                MsgBox("'Co_BioAvail' component value of '" & oFd.Name & "' set to Maximum of " & 1 & ".", MsgBoxStyle.Information,
                "Invalid 'Co_BioAvail' Value")
            End If
        End Try
        Try
            oFd.I_BioAvail = cpmFd.I_BioAvail

        Catch ex As Exception
            If cpmFd.I_BioAvail > 1 Then
                oFd.I_BioAvail = 1
                MsgBox("'I_BioAvail' component value of '" & oFd.Name & "' set to Maximum of " & 1 & ".", MsgBoxStyle.Information,
                "Invalid 'I_BioAvail' Value")
            End If
        End Try
        Try
            oFd.VitA = cpmFd.VitA

        Catch ex As Exception
            If cpmFd.VitA > 999999 Then
                oFd.VitA = 999999
                MsgBox("'VitA' component value of '" & oFd.Name & "' set to Maximum of " & 999999 & ".", MsgBoxStyle.Information,
                "Invalid 'VitA' Value")
            End If
        End Try
        Try
            oFd.VitD = cpmFd.VitD

        Catch ex As Exception
            If cpmFd.VitD > 999999 Then
                oFd.VitD = 999999
                MsgBox("'VitD' component value of '" & oFd.Name & "' set to Maximum of " & 999999 & ".", MsgBoxStyle.Information,
                "Invalid 'VitD' Value")
            End If
        End Try
        Try
            oFd.VitE = cpmFd.VitE

        Catch ex As Exception
            ' The VitE cap is 1000000, one more than the 999999 used for VitA and VitD.
            If cpmFd.VitE > 1000000 Then
                oFd.VitE = 1000000
                MsgBox("'VitE' component value of '" & oFd.Name & "' set to Maximum of " & 1000000 & ".", MsgBoxStyle.Information,
                "Invalid 'VitE' Value")
            End If
        End Try
        ' Vitamin bioavailability is always set to 1 here, replacing whatever the feedbank held.
        oFd.VitA_BioAvail = 1
        oFd.VitD_BioAvail = 1
        oFd.VitE_BioAvail = 1


        Try
            ' Record rate names map onto the feed's carbohydrate pools: silage acids to A1, sugar
            ' to A4, starch to B1 and soluble fibre to B2.
            oFd.CHO_A1_kd = cpmFd.SilageAcid_kd

        Catch ex As Exception
            ' With a cap of 0, any positive SilageAcid_kd that the setter rejects becomes 0, and
            ' the message reports a maximum of 0. CHO_C_ID and Prot_C_ID below behave the same
            ' way.
            If cpmFd.SilageAcid_kd > 0 Then
                oFd.CHO_A1_kd = 0
                MsgBox("'SilageAcid_kd' component value of '" & oFd.Name & "' set to Maximum of " & 0 & ".", MsgBoxStyle.Information,
                "Invalid 'SilageAcid_kd' Value")
            End If
        End Try
        Try
            oFd.CHO_A4_kd = cpmFd.Sugar_kd

        Catch ex As Exception
            ' Rate caps differ per pool: 500 for sugar, 75 for starch and soluble fibre, and 15
            ' for CHO_B3.
            If cpmFd.Sugar_kd > 500 Then
                oFd.CHO_A4_kd = 500
                MsgBox("'Sugar_kd' component value of '" & oFd.Name & "' set to Maximum of " & 500 & ".", MsgBoxStyle.Information,
                "Invalid 'Sugar_kd' Value")
            End If
        End Try
        Try
            oFd.CHO_B1_kd = cpmFd.Starch_kd

        Catch ex As Exception
            If cpmFd.Starch_kd > 75 Then
                oFd.CHO_B1_kd = 75
                MsgBox("'Starch_kd' component value of '" & oFd.Name & "' set to Maximum of " & 75 & ".", MsgBoxStyle.Information,
                "Invalid 'Starch_kd' Value")
            End If
        End Try
        Try
            oFd.CHO_B2_kd = cpmFd.SolFiber_kd

        Catch ex As Exception
            If cpmFd.SolFiber_kd > 75 Then
                oFd.CHO_B2_kd = 75
                MsgBox("'SolFiber_kd' component value of '" & oFd.Name & "' set to Maximum of " & 75 & ".", MsgBoxStyle.Information,
                "Invalid 'SolFiber_kd' Value")
            End If
        End Try
        Try
            oFd.CHO_B3_kd = cpmFd.CHO_B3_kd

        Catch ex As Exception
            If cpmFd.CHO_B3_kd > 15 Then
                oFd.CHO_B3_kd = 15
                ' This block has the same split as CP: the stored cap is the literal 15 and the
                ' message prints CHO_B3_kd_MAX. The Prot_A_kd, Prot_B2_kd, Prot_B3_kd and
                ' LipolysisRate blocks below are split the same way.
                MsgBox("'CHO_B3_kd' component value of '" & oFd.Name & "' set to Maximum of " & CHO_B3_kd_MAX & ".", MsgBoxStyle.Information,
                "Invalid 'CHO_B3_kd' Value")
            End If
        End Try

        Try
            oFd.Prot_A_kd = cpmFd.Prot_A_kd

        Catch ex As Exception
            ' Prot_A_kd has the widest rate cap, 100000. Prot_B1_kd, Prot_B2_kd and Prot_B3_kd
            ' follow with 500, 25 and 50.
            If cpmFd.Prot_A_kd > 100000 Then
                oFd.Prot_A_kd = 100000
                MsgBox("'Prot_A_kd' component value of '" & oFd.Name & "' set to Maximum of " & Prot_A_kd_MAX & ".", MsgBoxStyle.Information,
                "Invalid 'Prot_A_kd' Value")
            End If
        End Try
        Try
            oFd.Prot_B1_kd = cpmFd.Prot_B1_kd

        Catch ex As Exception
            If cpmFd.Prot_B1_kd > 500 Then
                oFd.Prot_B1_kd = 500
                MsgBox("'Prot_B1_kd' component value of '" & oFd.Name & "' set to Maximum of " & 500 & ".", MsgBoxStyle.Information,
                "Invalid 'Prot_B1_kd' Value")
            End If
        End Try
        Try
            oFd.Prot_B2_kd = cpmFd.Prot_B2_kd

        Catch ex As Exception
            If cpmFd.Prot_B2_kd > 25 Then
                oFd.Prot_B2_kd = 25
                MsgBox("'Prot_B2_kd' component value of '" & oFd.Name & "' set to Maximum of " & Prot_B2_kd_MAX & ".", MsgBoxStyle.Information,
                "Invalid 'Prot_B2_kd' Value")
            End If
        End Try
        Try
            oFd.Prot_B3_kd = cpmFd.Prot_B3_kd

        Catch ex As Exception
            If cpmFd.Prot_B3_kd > 50 Then
                oFd.Prot_B3_kd = 50
                MsgBox("'Prot_B3_kd' component value of '" & oFd.Name & "' set to Maximum of " & Prot_B3_kd_MAX & ".", MsgBoxStyle.Information,
                "Invalid 'Prot_B3_kd' Value")
            End If
        End Try
        Try
            oFd.LipolysisRate = cpmFd.LipolysisRate

        Catch ex As Exception
            If cpmFd.LipolysisRate > 1000 Then
                oFd.LipolysisRate = 1000
                MsgBox("'LipolysisRate' component value of '" & oFd.Name & "' set to Maximum of " & LipolysisRate_MAX & ".", MsgBoxStyle.Information,
                "Invalid 'LipolysisRate' Value")
            End If
        End Try

        Try
            oFd.AdjFactor = cpmFd.AdjFactor

        Catch ex As Exception
            If cpmFd.AdjFactor > 100 Then
                oFd.AdjFactor = 100
                MsgBox("'AdjFactor' component value of '" & oFd.Name & "' set to Maximum of " & 100 & ".", MsgBoxStyle.Information,
                "Invalid 'AdjFactor' Value")
            End If
        End Try

        'NRC 2001 CHO_Cs (used for inputs into NRC_2001)
        Try
            ' The single record value CHO_A_ID fills A1, A2 and A3 alike. Only A4 has a source
            ' field of its own. A value above 100 therefore raises up to three messages, one per
            ' target.
            oFd.CHO_A1_ID = cpmFd.CHO_A_ID

        Catch ex As Exception
            If cpmFd.CHO_A_ID > 100 Then
                oFd.CHO_A1_ID = 100
                MsgBox("'CHO_A1_ID' component value of '" & oFd.Name & "' set to Maximum of " & 100 & ".", MsgBoxStyle.Information,
                "Invalid 'CHO_A1_ID' Value")
            End If
        End Try

        Try
            oFd.CHO_A2_ID = cpmFd.CHO_A_ID

        Catch ex As Exception
            If cpmFd.CHO_A_ID > 100 Then
                oFd.CHO_A2_ID = 100
                MsgBox("'CHO_A2_ID' component value of '" & oFd.Name & "' set to Maximum of " & 100 & ".", MsgBoxStyle.Information,
                "Invalid 'CHO_A2_ID' Value")
            End If
        End Try
        Try
            oFd.CHO_A3_ID = cpmFd.CHO_A_ID

        Catch ex As Exception
            If cpmFd.CHO_A_ID > 100 Then
                oFd.CHO_A3_ID = 100
                MsgBox("'CHO_A3_ID' component value of '" & oFd.Name & "' set to Maximum of " & 100 & ".", MsgBoxStyle.Information,
                "Invalid 'CHO_A3_ID' Value")
            End If
        End Try
        Try
            oFd.CHO_A4_ID = cpmFd.CHO_A4_ID

        Catch ex As Exception
            If cpmFd.CHO_A4_ID > 100 Then
                oFd.CHO_A4_ID = 100
                MsgBox("'CHO_A4_ID' component value of '" & oFd.Name & "' set to Maximum of " & 100 & ".", MsgBoxStyle.Information,
                "Invalid 'CHO_A4_ID' Value")
            End If
        End Try
        Try
            oFd.CHO_B1_ID = cpmFd.CHO_B1_ID

        Catch ex As Exception
            If cpmFd.CHO_B1_ID > 100 Then
                oFd.CHO_B1_ID = 100
                MsgBox("'CHO_B1_ID' component value of '" & oFd.Name & "' set to Maximum of " & 100 & ".", MsgBoxStyle.Information,
                "Invalid 'CHO_B1_ID' Value")
            End If
        End Try
        Try
            oFd.CHO_B2_ID = cpmFd.CHO_B2_ID

        Catch ex As Exception
            If cpmFd.CHO_B2_ID > 100 Then
                oFd.CHO_B2_ID = 100
                MsgBox("'CHO_B2_ID' component value of '" & oFd.Name & "' set to Maximum of " & 100 & ".", MsgBoxStyle.Information,
                "Invalid 'CHO_B2_ID' Value")
            End If
        End Try
        Try
            oFd.CHO_B3_ID = cpmFd.CHO_B3_ID

        Catch ex As Exception
            If cpmFd.CHO_B3_ID > 100 Then
                oFd.CHO_B3_ID = 100
                MsgBox("'CHO_B3_ID' component value of '" & oFd.Name & "' set to Maximum of " & 100 & ".", MsgBoxStyle.Information,
                "Invalid 'CHO_B3_ID' Value")
            End If
        End Try
        Try
            oFd.CHO_C_ID = cpmFd.CHO_C_ID

        Catch ex As Exception
            If cpmFd.CHO_C_ID > 0 Then
                oFd.CHO_C_ID = 0
                MsgBox("'CHO_C_ID' component value of '" & oFd.Name & "' set to Maximum of " & 0 & ".", MsgBoxStyle.Information,
                "Invalid 'CHO_C_ID' Value")
            End If
        End Try

        'NRC 2001 Protein (for inputs to NRC_2001 model)
        Try
            ' The protein fractions mirror the carbohydrate ones: A, B1, B2 and B3 are capped at
            ' 100 and C at 0.
            oFd.Prot_A_ID = cpmFd.Prot_A_ID

        Catch ex As Exception
            If cpmFd.Prot_A_ID > 100 Then
                oFd.Prot_A_ID = 100
                MsgBox("'Prot_A_ID' component value of '" & oFd.Name & "' set to Maximum of " & 100 & ".", MsgBoxStyle.Information,
                "Invalid 'Prot_A_ID' Value")
            End If
        End Try
        Try
            oFd.Prot_B1_ID = cpmFd.Prot_B1_ID

        Catch ex As Exception
            If cpmFd.Prot_B1_ID > 100 Then
                oFd.Prot_B1_ID = 100
                MsgBox("'Prot_B1_ID' component value of '" & oFd.Name & "' set to Maximum of " & 100 & ".", MsgBoxStyle.Information,
                "Invalid 'Prot_B1_ID' Value")
            End If
        End Try
        Try
            oFd.Prot_B2_ID = cpmFd.Prot_B2_ID

        Catch ex As Exception
            If cpmFd.Prot_B2_ID > 100 Then
                oFd.Prot_B2_ID = 100
                MsgBox("'Prot_B2_ID' component value of '" & oFd.Name & "' set to Maximum of " & 100 & ".", MsgBoxStyle.Information,
                "Invalid 'Prot_B2_ID' Value")
            End If
        End Try
        Try
            oFd.Prot_B3_ID = cpmFd.Prot_B3_ID

        Catch ex As Exception
            If cpmFd.Prot_B3_ID > 100 Then
                oFd.Prot_B3_ID = 100
                MsgBox("'Prot_B3_ID' component value of '" & oFd.Name & "' set to Maximum of " & 100 & ".", MsgBoxStyle.Information,
                "Invalid 'Prot_B3_ID' Value")
            End If
        End Try
        Try
            oFd.Prot_C_ID = cpmFd.Prot_C_ID

        Catch ex As Exception
            If cpmFd.Prot_C_ID > 0 Then
                oFd.Prot_C_ID = 0
                MsgBox("'Prot_C_ID' component value of '" & oFd.Name & "' set to Maximum of " & 0 & ".", MsgBoxStyle.Information,
                "Invalid 'Prot_C_ID' Value")
            End If
        End Try
        Try
            oFd.Fat_ID = cpmFd.Fat_ID

        Catch ex As Exception
            If cpmFd.Fat_ID > 100 Then
                oFd.Fat_ID = 100
                MsgBox("'Fat_ID' component value of '" & oFd.Name & "' set to Maximum of " & 100 & ".", MsgBoxStyle.Information,
                "Invalid 'Fat_ID' Value")
            End If
        End Try

        ' This repeats the Prot_B3_kd copy made earlier, with the same source field and cap, so a
        ' value above 50 brings up its message twice.
        Try
            oFd.Prot_B3_kd = cpmFd.Prot_B3_kd

        Catch ex As Exception
            If cpmFd.Prot_B3_kd > 50 Then
                oFd.Prot_B3_kd = 50
                MsgBox("'Prot_B3_kd' component value of '" & oFd.Name & "' set to Maximum of " & Prot_B3_kd_MAX & ".", MsgBoxStyle.Information,
                "Invalid 'Prot_B3_kd' Value")
            End If
        End Try


        ' This repeats the sol_NPN copy made earlier, so a value above 100 is reported twice.
        Try
            oFd.NPN = cpmFd.sol_NPN

        Catch ex As Exception
            If cpmFd.sol_NPN > 100 Then
                oFd.NPN = 100
                MsgBox("'sol_NPN' component value of '" & oFd.Name & "' set to Maximum of " & 100 & ".", MsgBoxStyle.Information,
                "Invalid 'sol_NPN' Value")
            End If
        End Try
        Try
            oFd.Acetic = cpmFd.Acetic

        Catch ex As Exception
            If cpmFd.Acetic > 100 Then
                oFd.Acetic = 100
                MsgBox("'Acetic' component value of '" & oFd.Name & "' set to Maximum of " & 100 & ".", MsgBoxStyle.Information,
                "Invalid 'Acetic' Value")
            End If
        End Try
        Try
            oFd.Propionic = cpmFd.Propionic

        Catch ex As Exception
            If cpmFd.Propionic > 100 Then
                oFd.Propionic = 100
                MsgBox("'Propionic' component value of '" & oFd.Name & "' set to Maximum of " & 100 & ".", MsgBoxStyle.Information,
                "Invalid 'Propionic' Value")
            End If
        End Try
        Try
            oFd.Butyric = cpmFd.Butyric

        Catch ex As Exception
            If cpmFd.Butyric > 100 Then
                oFd.Butyric = 100
                MsgBox("'Butyric' component value of '" & oFd.Name & "' set to Maximum of " & 100 & ".", MsgBoxStyle.Information,
                "Invalid 'Butyric' Value")
            End If
        End Try
        Try
            oFd.Lactic = cpmFd.Lactic

        Catch ex As Exception
            If cpmFd.Lactic > 100 Then
                oFd.Lactic = 100
                MsgBox("'Lactic' component value of '" & oFd.Name & "' set to Maximum of " & 100 & ".", MsgBoxStyle.Information,
                "Invalid 'Lactic' Value")
            End If
        End Try
        Try
            oFd.OtherOas = cpmFd.OtherOas

        Catch ex As Exception
            If cpmFd.OtherOas > 100 Then
                oFd.OtherOas = 100
                MsgBox("'OtherOas' component value of '" & oFd.Name & "' set to Maximum of " & 100 & ".", MsgBoxStyle.Information,
                "Invalid 'OtherOas' Value")
            End If
        End Try

        ' Non-fibre carbohydrate as a percent of DM is 100 minus CP, EE, Ash and NDF, plus NDIP
        ' taken as a percent of CP. This reads the raw cpmFd values, not the capped ones on oFd,
        ' so a CP or NDF that was capped above still enters here at its imported size. For
        ' example, CP 18, EE 4, Ash 8, NDF 35 and NDIP 10 give 100 - 65 + 10 * 0.18 = 36.8.
        Dim tmpNFC As Single = 100 - cpmFd.CP - cpmFd.EE - cpmFd.Ash - cpmFd.NDF + cpmFd.NDIP * (cpmFd.CP / 100)

        ' The parts of an analysis can add up past 100, which makes the sum negative. It is
        ' floored at 0 so that Sugar and Starch come out 0 rather than negative. There is no upper
        ' clamp.
        If tmpNFC < 0 Then
            tmpNFC = 0
        End If

        ' Sugar_NFC and Starch_NFC are shares of NFC and are turned into shares of DM here. With
        ' tmpNFC 36.8, a Sugar_NFC of 20 gives 7.36 and a Starch_NFC of 60 gives 22.08. These two
        ' assignments have no Try, so if either setter throws, the exception leaves the method
        ' after every value above is already set on oFd.
        oFd.Sugar = cpmFd.Sugar_NFC * (tmpNFC / 100)
        oFd.Starch = cpmFd.Starch_NFC * (tmpNFC / 100)

        Return oFd

    End Function

#End Region

End Class

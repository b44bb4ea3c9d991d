' Turns an imported CPM composite into a clsComposite and defines the two value structures that
' carry the imported feed data. CreateCPMComposite reuses the SourceID of a farm composite with
' the same name, or makes a new one from the clock. It then turns each CPM_Feed into a clsFeed
' through CreateCPMFeed and pairs those feeds with the dry-matter amounts from
' CPM_Composite.GetDMAmounts. CPM_Composite keeps its Feeds and perAsFed lists parallel by index.
' The form's resize handler re-fits the fpFeeds grid columns.
Imports JALNENEX.Cattle_Class_Library
Imports FarPoint.Win.Spread

Partial Public Class frmImportCPMFile
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Owner is the current user from settings. The last two constructor arguments are always
    ''' passed as Nothing, so the composite is built from name, owner, source, mill, feeds and DM
    ''' amounts only.
    ''' </summary>
    Public Function CreateCPMComposite(ByVal cpmComp As CPM_Composite) As clsComposite
        Dim Owner As String = My.Settings.UserID
        Dim SourceID As String = ""
        Dim Name As String = cpmComp.Name

        ' Only entries flagged IsComposite are compared. The loop stops at the first name match,
        ' so any later composite with the same name is ignored.
        If Farm.Feeds.Count > 0 Then
            For i As Integer = 0 To Farm.Feeds.Count - 1
                If Farm.Feeds(i).IsComposite Then
                    If Farm.Feeds(i).Name = Name Then
                        SourceID = Farm.Feeds(i).SourceID
                        Exit For
                    End If
                End If
            Next
        End If
        ' A new ID depends only on day of month, hour and minute. For example, the 5th at 14:07
        ' gives "C051407". Two composites created in the same minute of a matching day get the
        ' same ID.
        If SourceID = "" Then SourceID = "C" & Format(Now.Day, "00") & Format(Now.Hour, "00") & Format(Now.Minute, "00")
        Dim comps As New ArrayList
        If cpmComp.Feeds.Count > 0 Then
            For i As Integer = 0 To cpmComp.Feeds.Count - 1
                ' Each CPM feed becomes one clsFeed, wrapped around whatever CreateCPMFeed
                ' returns. An empty cpmComp.Feeds gives an empty comps list.
                Dim f As New clsFeed(CreateCPMFeed(cpmComp.Feeds(i)))
                comps.Add(f)
            Next
        End If
        ' comps is built in the order of cpmComp.Feeds, as is the list from GetDMAmounts, so the
        ' two stay parallel by index.
        Return New clsComposite(Name, Owner, SourceID, DefaultMillID, comps, cpmComp.GetDMAmounts, Nothing, Nothing)

    End Function

    ''' <summary>
    ''' Runs on every resize of the form, so the column widths are recomputed each time rather than
    ''' kept from the last fit.
    ''' </summary>
    Private Sub frmImportCPMFile_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        ' Column 0 is left out of this loop and handled by ExtendColumn below. Every other column
        ' gets 20% slack over its preferred width, so a preferred width of 100 becomes 120.
        For i As Integer = 1 To fpFeeds.ActiveSheet.Columns.Count - 1
            fpFeeds.ActiveSheet.Columns(i).Width = 1.2 * fpFeeds.ActiveSheet.Columns(i).GetPreferredWidth
        Next
        ' Runs after the widths are set, before column 0 is extended.
        SetUp_CPM_Feeds_Excess_Rows()
        ExtendColumn(fpFeeds, 0, 0, False)
    End Sub
End Class

''' <summary>
''' A value type, so assigning it or reading it out of a List(Of CPM_Feed) yields a separate copy.
''' Changes made to that copy do not reach the list element.
''' </summary>
Public Structure CPM_Feed
    Dim Name As String
    Dim Source As String
    Dim SourceID As String
    Dim FeedType As String
    Dim kg_AsFed As Single
    Dim kg_DMFed As Single
    Dim LastUpdateDate As Date
    Dim CostPerTonAsFed As Single
    Dim Conc As Single
    Dim Forage As Single
    Dim DM As Single
    Dim ADF As Single
    Dim NDF As Single
    Dim pef As Single
    Dim CP As Single
    Dim SP As Single
    Dim sol_NPN As Single
    Dim ADIP As Single
    Dim NDIP As Single
    Dim TotalAcids_NFC As Single
    Dim Sugar_NFC As Single
    Dim Starch_NFC As Single
    Dim SolFiber As Single
    Dim Lignin_NDF As Single
    Dim Ash As Single
    Dim MET As Single
    Dim LYS As Single
    Dim ARG As Single
    Dim THR As Single
    Dim LEU As Single
    Dim ILE As Single
    Dim VAL As Single
    Dim HIS As Single
    Dim PHE As Single
    Dim TRP As Single
    Dim EE As Single
    Dim FattyAcids_DM As Single
    Dim FattyAcids_EE As Single
    Dim Glycerol_DM As Single
    Dim Pigment_DM As Single
    Dim C12_0 As Single
    Dim C14_0 As Single
    Dim C16_0 As Single
    Dim C16_1 As Single
    Dim C18_0 As Single
    Dim C18_1_Trans As Single
    Dim C18_1Cis As Single
    Dim C18_2 As Single
    Dim C18_3 As Single
    Dim OtherLipid As Single
    Dim C12_0_ID As Single
    Dim C14_0_ID As Single
    Dim C16_0_ID As Single
    Dim C16_1_ID As Single
    Dim C18_0_ID As Single
    Dim C18_1_Trans_ID As Single
    Dim C18_1_Cis_ID As Single
    Dim C18_2_ID As Single
    Dim C18_3_ID As Single
    Dim OtherLipid_ID As Single
    Dim Ca As Single
    Dim P As Single
    Dim Mg As Single
    Dim K As Single
    Dim S As Single
    Dim Na As Single
    Dim Cl As Single
    Dim Fe As Single
    Dim Zn As Single
    Dim Cu As Single
    Dim Mn As Single
    Dim Se As Single
    Dim Co As Single
    Dim I As Single
    Dim Ca_BioAvail As Single
    Dim P_BioAvail As Single
    Dim Mg_BioAvail As Single
    Dim K_BioAvail As Single
    Dim S_BioAvail As Single
    Dim Na_BioAvail As Single
    Dim Cl_BioAvail As Single
    Dim Fe_BioAvail As Single
    Dim Zn_BioAvail As Single
    Dim Cu_BioAvail As Single
    Dim Mn_BioAvail As Single
    Dim Se_BioAvail As Single
    Dim Co_BioAvail As Single
    Dim I_BioAvail As Single
    Dim VitA As Single
    Dim VitD As Single
    Dim VitE As Single
    Dim SilageAcid_kd As Single
    Dim Sugar_kd As Single
    Dim Starch_kd As Single
    Dim SolFiber_kd As Single
    Dim CHO_B3_kd As Single
    Dim Prot_A_kd As Single
    Dim Prot_B1_kd As Single
    Dim Prot_B2_kd As Single
    Dim Prot_B3_kd As Single
    Dim LipolysisRate As Single
    Dim AdjFactor As Single
    Dim CHO_A_ID As Single
    Dim CHO_A4_ID As Single
    Dim CHO_B1_ID As Single
    Dim CHO_B2_ID As Single
    Dim CHO_B3_ID As Single
    Dim CHO_C_ID As Single
    Dim Prot_A_ID As Single
    Dim Prot_B1_ID As Single
    Dim Prot_B2_ID As Single
    Dim Prot_B3_ID As Single
    Dim Prot_C_ID As Single
    Dim Fat_ID As Single
    Dim Acetic As Single
    Dim Propionic As Single
    Dim Butyric As Single
    Dim Lactic As Single
    Dim OtherOas As Single
    ''' <summary>
    ''' GetFeedID uses JALNENEX_SourceID to build the ID of any feed that is not a composite.
    ''' JALNENEX_FeedName and JALNENEX_Source are only copied by the constructor below.
    ''' </summary>
    Dim JALNENEX_FeedName As String
    Dim JALNENEX_Source As String
    Dim JALNENEX_SourceID As String

    ''' <summary>
    ''' Changes only the instance it is called on. Called on a copy taken from a list, the stored
    ''' element keeps its old FeedType.
    ''' </summary>
    Sub SetFeedType(ByVal FT As String)
        FeedType = FT
    End Sub
    ''' <summary>
    ''' Copies every field one by one. All fields are numbers, dates or strings, so the new value
    ''' shares nothing mutable with existingRF. A field added to the structure must also be added
    ''' here, or the copy leaves it at its default.
    ''' </summary>
    Sub New(ByVal existingRF As CPM_Feed)
        Me.Name = existingRF.Name
        Me.Source = existingRF.Source
        Me.SourceID = existingRF.SourceID
        Me.FeedType = existingRF.FeedType
        Me.kg_AsFed = existingRF.kg_AsFed
        Me.kg_DMFed = existingRF.kg_DMFed
        Me.LastUpdateDate = existingRF.LastUpdateDate
        Me.CostPerTonAsFed = existingRF.CostPerTonAsFed
        Me.Conc = existingRF.Conc
        Me.Forage = existingRF.Forage
        Me.DM = existingRF.DM
        Me.ADF = existingRF.ADF
        Me.NDF = existingRF.NDF
        Me.pef = existingRF.pef
        Me.CP = existingRF.CP
        Me.SP = existingRF.SP
        Me.sol_NPN = existingRF.sol_NPN
        Me.ADIP = existingRF.ADIP
        Me.NDIP = existingRF.NDIP
        Me.TotalAcids_NFC = existingRF.TotalAcids_NFC
        Me.Sugar_NFC = existingRF.Sugar_NFC
        Me.Starch_NFC = existingRF.Starch_NFC
        Me.SolFiber = existingRF.SolFiber
        Me.Lignin_NDF = existingRF.Lignin_NDF
        Me.Ash = existingRF.Ash
        Me.MET = existingRF.MET
        Me.LYS = existingRF.LYS
        Me.ARG = existingRF.ARG
        Me.THR = existingRF.THR
        Me.LEU = existingRF.LEU
        Me.ILE = existingRF.ILE
        Me.VAL = existingRF.VAL
        Me.HIS = existingRF.HIS
        Me.PHE = existingRF.PHE
        Me.TRP = existingRF.TRP
        Me.EE = existingRF.EE
        Me.FattyAcids_DM = existingRF.FattyAcids_DM
        Me.FattyAcids_EE = existingRF.FattyAcids_EE
        Me.Glycerol_DM = existingRF.Glycerol_DM
        Me.Pigment_DM = existingRF.Pigment_DM
        Me.C12_0 = existingRF.C12_0
        Me.C14_0 = existingRF.C14_0
        Me.C16_0 = existingRF.C16_0
        Me.C16_1 = existingRF.C16_1
        Me.C18_0 = existingRF.C18_0
        Me.C18_1_Trans = existingRF.C18_1_Trans
        Me.C18_1Cis = existingRF.C18_1Cis
        Me.C18_2 = existingRF.C18_2
        Me.C18_3 = existingRF.C18_3
        Me.OtherLipid = existingRF.OtherLipid
        Me.C12_0_ID = existingRF.C12_0_ID
        Me.C14_0_ID = existingRF.C14_0_ID
        Me.C16_0_ID = existingRF.C16_0_ID
        Me.C16_1_ID = existingRF.C16_1_ID
        Me.C18_0_ID = existingRF.C18_0_ID
        Me.C18_1_Trans_ID = existingRF.C18_1_Trans_ID
        Me.C18_1_Cis_ID = existingRF.C18_1_Cis_ID
        Me.C18_2_ID = existingRF.C18_2_ID
        Me.C18_3_ID = existingRF.C18_3_ID
        Me.OtherLipid_ID = existingRF.OtherLipid_ID
        Me.Ca = existingRF.Ca
        Me.P = existingRF.P
        Me.Mg = existingRF.Mg
        Me.K = existingRF.K
        Me.S = existingRF.S
        Me.Na = existingRF.Na
        Me.Cl = existingRF.Cl
        Me.Fe = existingRF.Fe
        Me.Zn = existingRF.Zn
        Me.Cu = existingRF.Cu
        Me.Mn = existingRF.Mn
        Me.Se = existingRF.Se
        Me.Co = existingRF.Co
        Me.I = existingRF.I
        Me.Ca_BioAvail = existingRF.Ca_BioAvail
        Me.P_BioAvail = existingRF.P_BioAvail
        Me.Mg_BioAvail = existingRF.Mg_BioAvail
        Me.K_BioAvail = existingRF.K_BioAvail
        Me.S_BioAvail = existingRF.S_BioAvail
        Me.Na_BioAvail = existingRF.Na_BioAvail
        Me.Cl_BioAvail = existingRF.Cl_BioAvail
        Me.Fe_BioAvail = existingRF.Fe_BioAvail
        Me.Zn_BioAvail = existingRF.Zn_BioAvail
        Me.Cu_BioAvail = existingRF.Cu_BioAvail
        Me.Mn_BioAvail = existingRF.Mn_BioAvail
        Me.Se_BioAvail = existingRF.Se_BioAvail
        Me.Co_BioAvail = existingRF.Co_BioAvail
        Me.I_BioAvail = existingRF.I_BioAvail
        Me.VitA = existingRF.VitA
        Me.VitD = existingRF.VitD
        Me.VitE = existingRF.VitE
        Me.SilageAcid_kd = existingRF.SilageAcid_kd
        Me.Sugar_kd = existingRF.Sugar_kd
        Me.Starch_kd = existingRF.Starch_kd
        Me.SolFiber_kd = existingRF.SolFiber_kd
        Me.CHO_B3_kd = existingRF.CHO_B3_kd
        Me.Prot_A_kd = existingRF.Prot_A_kd
        Me.Prot_B1_kd = existingRF.Prot_B1_kd
        Me.Prot_B2_kd = existingRF.Prot_B2_kd
        Me.Prot_B3_kd = existingRF.Prot_B3_kd
        Me.LipolysisRate = existingRF.LipolysisRate
        Me.AdjFactor = existingRF.AdjFactor
        Me.CHO_A_ID = existingRF.CHO_A_ID
        Me.CHO_A4_ID = existingRF.CHO_A4_ID
        Me.CHO_B1_ID = existingRF.CHO_B1_ID
        Me.CHO_B2_ID = existingRF.CHO_B2_ID
        Me.CHO_B3_ID = existingRF.CHO_B3_ID
        Me.CHO_C_ID = existingRF.CHO_C_ID
        Me.Prot_A_ID = existingRF.Prot_A_ID
        Me.Prot_B1_ID = existingRF.Prot_B1_ID
        Me.Prot_B2_ID = existingRF.Prot_B2_ID
        Me.Prot_B3_ID = existingRF.Prot_B3_ID
        Me.Prot_C_ID = existingRF.Prot_C_ID
        Me.Fat_ID = existingRF.Fat_ID
        Me.Acetic = existingRF.Acetic
        Me.Propionic = existingRF.Propionic
        Me.Butyric = existingRF.Butyric
        Me.Lactic = existingRF.Lactic
        Me.OtherOas = existingRF.OtherOas
        Me.JALNENEX_FeedName = existingRF.JALNENEX_FeedName
        Me.JALNENEX_Source = existingRF.JALNENEX_Source
        Me.JALNENEX_SourceID = existingRF.JALNENEX_SourceID

    End Sub

    ''' <summary>
    ''' Joins four parts with "-": the name, the user ID from settings, a source ID and
    ''' DefaultMillID. For example, Name "Corn", user "u1" and JALNENEX_SourceID "S9" give
    ''' "Corn-u1-S9-" followed by the mill ID.
    ''' </summary>
    Function GetFeedID() As String
        Dim FeedID As String
        ' The match is exact, so only a FeedType of exactly "Composite" takes the SourceID branch.
        ' Every other value uses JALNENEX_SourceID.
        If FeedType <> "Composite" Then
            FeedID = Name & "-" & My.Settings.UserID & "-" & JALNENEX_SourceID & "-" & DefaultMillID
        Else
            FeedID = Name & "-" & My.Settings.UserID & "-" & SourceID & "-" & DefaultMillID
        End If
        Return FeedID
    End Function

End Structure

''' <summary>
''' Groups the imported feeds of one composite with their as-fed shares. Being a structure, it is
''' copied when passed ByVal, as in CreateCPMComposite, but the two lists inside are shared by
''' reference between copies.
''' </summary>
Public Structure CPM_Composite
    Dim Name As String
    Dim Source As String
    Dim SourceID As String
    ''' <summary>
    ''' Element i of Feeds goes with element i of perAsFed. Both lists must be filled in the same
    ''' order.
    ''' </summary>
    Dim Feeds As Generic.List(Of CPM_Feed)
    ''' <summary>
    ''' GetDMAmounts reads perAsFed(i) for each feed, so this list needs at least as many entries as
    ''' Feeds, or indexing throws.
    ''' </summary>
    Dim perAsFed As Generic.List(Of Single)

    ''' <summary>
    ''' A CPM_Composite made without this constructor has Nothing for Feeds and perAsFed, and
    ''' GetDMAmounts then fails on Feeds.Count.
    ''' </summary>
    Sub New(ByVal compName As String)
        Me.Name = compName
        Me.Feeds = New Generic.List(Of CPM_Feed)()
        Me.perAsFed = New Generic.List(Of Single)
    End Sub
    Function GetDMAmounts() As Generic.List(Of Single)
        Dim result As New Generic.List(Of Single)
        If Me.Feeds.Count > 0 Then
            For i As Integer = 0 To Me.Feeds.Count - 1
                ' The 100 and the /100 cancel, so each result is perAsFed(i) × DM. For example,
                ' perAsFed 0.4 and DM 35 give 0.4 × 100 × 0.35 = 14. Results come out in Feeds
                ' order, matching comps in CreateCPMComposite.
                result.Add(Me.perAsFed(i) * 100 * (Me.Feeds(i).DM / 100))
            Next
        End If
        ' With no feeds, an empty list is returned rather than Nothing.
        Return result
    End Function
End Structure

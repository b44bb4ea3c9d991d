' Writes one feed's full description to the database as five rows, one each in FeedData1,
' FeedData2, FeedData3, FeedData4 and Default_Opt_and_Amounts, all tagged with the same four key
' values and capture date. Capture_Singleton_Feed builds each INSERT by splicing the feed's
' numeric values and the date into the SQL text, and binds only text fields through positional
' OleDb parameters. Set_Feed_Key_Parameters resets and refills those parameters before every
' statement. The caller supplies a command whose connection is already open, and the five
' statements run in a fixed order on that one command. A failing insert stops the sequence and is
' rethrown as an ApplicationException, and any inserts that already ran stay in place unless the
' caller's command carries a transaction.
Option Strict Off
Option Explicit On

Imports ADODB
Imports JALNENEX.Cattle_Class_Library


Partial Module mod_Output_DB_Functions


    ''' <summary>
    ''' Resets the command's parameter list and adds the four key values that every INSERT here
    ''' binds first. OleDb text commands match parameters to ? placeholders by position, not by the
    ''' @ names, so the names are only labels. These four must be added in exactly this order and
    ''' before any statement-specific parameter, because each statement lists FeedName, Source,
    ''' SourceID and Mill_ID as its first four columns.
    ''' </summary>
    Private Sub Set_Feed_Key_Parameters(ByVal Cmd As OleDb.OleDbCommand, ByVal Fd As clsFeed)

        ' Clearing is what lets one command be reused across the five statements. Without it, the
        ' FeedType and FeedDataSource parameters left from the first insert would still be
        ' attached when the later statements run, and those statements have only four
        ' placeholders.
        Cmd.Parameters.Clear()
        ' When the property is Nothing, If() binds an empty string instead, so this code never
        ' hands a Nothing value to a key parameter. The three lines below follow the same rule.
        Cmd.Parameters.AddWithValue("@FeedName", If(Fd.Name, ""))
        Cmd.Parameters.AddWithValue("@Source", If(Fd.Source, ""))
        Cmd.Parameters.AddWithValue("@SourceID", If(Fd.SourceID, ""))
        ' Mill_ID fills the fourth placeholder, which in every statement sits just before the
        ' CaptureDate literal.
        Cmd.Parameters.AddWithValue("@Mill_ID", If(Fd.Mill_ID, ""))

    End Sub


    ''' <summary>
    ''' Records one feed as of CaptureDate. Fd must not be Nothing, because its members are read
    ''' directly, and Cmd must already be attached to an open connection. Every statement puts the
    ''' four key placeholders first and the capture date literal fifth. A row in any of the five
    ''' tables can therefore be matched to its sibling rows by these five columns. Nothing is
    ''' returned: success means all five inserts ran, and failure surfaces as an exception.
    ''' </summary>
    Public Sub Capture_Singleton_Feed(ByVal Cmd As OleDb.OleDbCommand, ByVal Fd As clsFeed, ByVal CaptureDate As Date)

        Dim SQLstring As String
        Dim Name As String
        Dim Source As String
        Dim SourceID As String
        Dim Mill_ID As String

        Name = Fd.Name
        Source = Fd.Source
        SourceID = Fd.SourceID
        Mill_ID = Fd.Mill_ID

        ' The With block only shortens the FeedDataSource read. The SQL text below still names Fd
        ' explicitly, and both forms refer to the same object.
        With Fd

            ' Besides the keys and FeedType, FeedDataSource is the only text field sent to
            ' FeedData1. It is bound as a parameter rather than written into the SQL text.
            Dim FeedDataSource = .FeedDataSource
            ' An empty value is replaced with a single space before binding. VB's = on strings
            ' treats Nothing as equal to "", so a Nothing value also becomes " " here, and the
            ' bound value is never empty or Nothing.
            If FeedDataSource = "" Then FeedDataSource = " "

            'Part 1
            SQLstring = "INSERT INTO FeedData1 " &
                    "(FeedName, Source, SourceID, Mill_ID, CaptureDate, FeedType, VaryDM, BasePrice, Purchased, OnFarm, Available, Density, FeedDataSource) " &
                    "VALUES (?, ?, ?, ?, #" & To_US_Date_Format(CaptureDate) & "#, ?, " & Fd.VaryDM & ", " &
                    Fd.BasePrice.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Purchased & ", " & Fd.OnFarm & ", " & Fd.Available & ", " &
                    Fd.Density.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", ?)"

            ' The first statement uses both styles. The keys, FeedType and FeedDataSource travel
            ' as the six ? parameters, while the date and the numeric fields are written into the
            ' SQL text. The date is wrapped in # delimiters, the Jet/ACE SQL form of a date
            ' literal, around the string To_US_Date_Format returns. BasePrice and Density use
            ' InvariantCulture so their decimal separator is always a period. For example, 12.5
            ' under a comma-decimal culture would become "12,5", add an extra value to the list
            ' and shift every later column.
            Cmd.CommandText = SQLstring
            ' The key parameters fill the first four ? positions. The two parameters added below
            ' must follow in this order to reach the FeedType and FeedDataSource placeholders.
            Set_Feed_Key_Parameters(Cmd, Fd)
            ' FeedType is the fifth ?, placed just after the date literal in the VALUES list. A
            ' Nothing FeedType is bound as an empty string.
            Cmd.Parameters.AddWithValue("@FeedType", If(Fd.FeedType, ""))
            ' This is the last placeholder, at the end of the VALUES list after Density. It
            ' receives the single-space-substituted value from above.
            Cmd.Parameters.AddWithValue("@FeedDataSource", FeedDataSource)
            Try
                ' The insert runs immediately, and the affected-row count it returns is not
                ' examined.
                Cmd.ExecuteNonQuery()
            Catch ex As Exception
                ' Any exception from the insert is rethrown as ApplicationException with "Error: "
                ' in front of the original message. Only the message text is carried over; the
                ' original exception is not attached. Because the throw leaves the method, the
                ' remaining four inserts are skipped.
                Throw New ApplicationException("Error: " & ex.Message)
            End Try


            'PART 2
            SQLstring = "INSERT INTO FeedData2 " &
                    "(FeedName, Source, SourceID, Mill_ID, CaptureDate, DM, Conc, Forage, CP, SP, NPN, ADIP, NDIP, NFC, " &
                    "Acetic, Propionic, Butyric, Lactic, OtherOAs, Sugar, Starch, SolFiber, ADF, NDF, peNDF, Lignin, Ash, " &
                    "L1_RUP_1X, EE, TFA_EE, TFA_DM, Glycerol, Pigment, C12_0, C14_0, C16_0, C16_1, C18_0, C18_1_Trans, C18_1_Cis, " &
                    "C18_2, C18_3, OtherLipid, CHO_A1_kd, CHO_A2_kd, CHO_A3_kd, CHO_A4_kd, CHO_B1_kd, CHO_B2_kd, CHO_B3_kd, CHO_C_kd, Prot_A_kd, " &
                    "Prot_B1_kd, Prot_B2_kd, Prot_B3_kd, Prot_C_kd, LipolysisRate, AdjFactor, " &
                    "CHO_A1_ID, CHO_A2_ID, CHO_A3_ID, CHO_A4_ID, CHO_B1_ID, CHO_B2_ID, CHO_B3_ID, CHO_C_ID, " &
                    "Prot_A_ID, Prot_B1_ID, Prot_B2_ID, Prot_B3_ID, Prot_C_ID, " &
                    "Fat_ID, Ash_ID, C12_0_ID, C14_0_ID, C16_0_ID, C16_1_ID, C18_0_ID, C18_1_Trans_ID, C18_1_Cis_ID, C18_2_ID, C18_3_ID, OtherLipid_ID, NEl_3X) " &
                    "VALUES (?, ?, ?, ?, #" & To_US_Date_Format(CaptureDate) & "#, " &
                    Fd.DM.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Conc.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Forage.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                    Fd.CP.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.SP.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.NPN.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                    Fd.ADIP.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.NDIP.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.NFC.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                    Fd.Acetic.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                    Fd.Propionic.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                    Fd.Butyric.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                    Fd.Lactic.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                    Fd.OtherOas.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                    Fd.Sugar.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Starch.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.SolFiber.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                    Fd.ADF.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.NDF.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.peNDF.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                    Fd.Lignin.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                    Fd.Ash.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                    Fd.L1_RUP_1X.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.EE.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                    Fd.TFA_EE.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.TFA_DM.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                    Fd.Glycerol.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Pigment.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                    Fd.C12_0.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.C14_0.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                    Fd.C16_0.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.C16_1.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                    Fd.C18_0.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.C18_1_Trans.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.C18_1_Cis.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                    Fd.C18_2.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.C18_3.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.OtherLipid.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                    Fd.CHO_A1_kd.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.CHO_A2_kd.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.CHO_A3_kd.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                    Fd.CHO_A4_kd.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.CHO_B1_kd.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.CHO_B2_kd.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                    Fd.CHO_B3_kd.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.CHO_C_kd.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Prot_A_kd.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                    Fd.Prot_B1_kd.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Prot_B2_kd.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Prot_B3_kd.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                    Fd.Prot_C_kd.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.LipolysisRate.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.AdjFactor.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                    Fd.CHO_A1_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.CHO_A2_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.CHO_A3_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                    Fd.CHO_A4_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.CHO_B1_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.CHO_B2_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                    Fd.CHO_B3_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.CHO_C_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                    Fd.Prot_A_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Prot_B1_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Prot_B2_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                    Fd.Prot_B3_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Prot_C_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                    Fd.Fat_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Ash_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                    Fd.C12_0_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.C14_0_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                    Fd.C16_0_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.C16_1_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                    Fd.C18_0_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.C18_1_Trans_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.C18_1_Cis_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                    Fd.C18_2_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.C18_3_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.OtherLipid_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.NEl_3X.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")"

            ' FeedData2 takes the bulk composition values, all written into the text with
            ' InvariantCulture, so its only parameters are the four keys. The column list and the
            ' value list are two separate sequences that must stay aligned. A field added to one
            ' at a given position has to be added to the other at the same position. Otherwise
            ' each later value lands in the wrong column, or the column and value counts no longer
            ' match. The OtherOAs column is filled from the OtherOas property.
            Cmd.CommandText = SQLstring
            ' Refills the parameter list with just the four keys, which matches the four ?
            ' placeholders this statement has. This also drops the FeedType and FeedDataSource
            ' parameters from the first insert.
            Set_Feed_Key_Parameters(Cmd, Fd)
            Try
                Cmd.ExecuteNonQuery()
            Catch ex As Exception
                ' A failure here leaves the FeedData1 row already inserted. Undoing it depends on
                ' whatever transaction the caller has attached to Cmd.
                Throw New ApplicationException("Error: " & ex.Message)
            End Try

            'PART 3
            SQLstring = "INSERT INTO FeedData3 " &
                    "(FeedName, Source, SourceID, Mill_ID, CaptureDate, Ca, P, Mg, K, S, Na, Cl, Fe, Zn, Cu, Mn, Se, Co, I, " &
                    "VitA, VitD, VitE, Met, Lys, Arg, Thr, Leu, Ile, Val, His, Phe, Trp, Leucine, Isoleucine, Valine, " &
                    "Ca_BioAvail, P_BioAvail, Mg_BioAvail, K_BioAvail, S_BioAvail, Na_BioAvail, Cl_BioAvail, Fe_BioAvail, Zn_BioAvail, " &
                    "Cu_BioAvail, Mn_BioAvail, Se_BioAvail, Co_BioAvail, I_BioAvail, VitA_BioAvail, VitD_BioAvail, VitE_BioAvail, " &
                    "Monensin, Lasalocid, Decoquinate, Yeast, Beta_Agonist, Virginiamycin, Aureomycin, Chlortetracycline, Oxytetracycline, Salinomycin, " &
                    "Zinc_Bacitracin, Niacin, Biotin, Choline, Chromium, Org_Chromium, Org_Zinc, Org_Copper, Org_Manganese, Org_Selenium, Org_Cobalt, " &
                    "Enzymes, Toxin_Binders, Flavor, Inputted_DCAD1, Inputted_DCAD2) " &
                    "VALUES (?, ?, ?, ?, #" & To_US_Date_Format(CaptureDate) & "#, " &
                    Fd.Ca.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.P.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Mg.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                    Fd.K.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.S.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Na.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                    Fd.Cl.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Fe.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Zn.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                    Fd.Cu.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Mn.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Se.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                    Fd.Co.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.I.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.VitA.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                    Fd.VitD.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.VitE.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Met.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                    Fd.Lys.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Arg.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Thr.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                    Fd.Leu.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Ile.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Val.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                    Fd.His.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Phe.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Trp.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                    Fd.Leucine.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Isoleucine.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Valine.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                    Fd.Ca_BioAvail.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.P_BioAvail.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Mg_BioAvail.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                    Fd.K_BioAvail.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.S_BioAvail.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Na_BioAvail.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                    Fd.Cl_BioAvail.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Fe_BioAvail.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Zn_BioAvail.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                    Fd.Cu_BioAvail.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Mn_BioAvail.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Se_BioAvail.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                    Fd.Co_BioAvail.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.I_BioAvail.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.VitA_BioAvail.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                    Fd.VitD_BioAvail.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.VitE_BioAvail.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Monensin.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                    Fd.Lasalocid.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Decoquinate.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Yeast.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                    Fd.Beta_Agonist.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Virginiamycin.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Aureomycin.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                    Fd.Chlortetracycline.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Oxytetracycline.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Salinomycin.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                    Fd.Zinc_Bacitracin.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Niacin.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Biotin.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                    Fd.Choline.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Chromium.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Org_Chromium.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                    Fd.Org_Zinc.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Org_Copper.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Org_Manganese.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                    Fd.Org_Selenium.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Org_Cobalt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Enzymes.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                    Fd.Toxin_Binders.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Flavor.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & Fd.Inputted_DCAD1.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Inputted_DCAD2.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")"

            ' FeedData3 gets the columns listed from Ca through Inputted_DCAD2, again written into
            ' the text with InvariantCulture. Each value's position in the VALUES list must follow
            ' the column order. The comma written without a following space before Inputted_DCAD1
            ' still separates the values, because SQL ignores that whitespace.
            Cmd.CommandText = SQLstring
            ' As in the other parts, only the four key placeholders are bound; every other value
            ' is already inside the SQL text.
            Set_Feed_Key_Parameters(Cmd, Fd)
            Try
                Cmd.ExecuteNonQuery()
            Catch ex As Exception
                ' When this throws, the FeedData1 and FeedData2 rows for this key and date already
                ' exist.
                Throw New ApplicationException("Error: " & ex.Message)
            End Try

            'PART 4
            SQLstring = "INSERT INTO FeedData4 " &
                   "(FeedName, Source, SourceID, Mill_ID, CaptureDate, RUP, Urea, Vegetable_Fat, Animal_Protein, Inputted_NEg, Inputted_NEm, Inputted_TDN, Salt, Organic_Fe, Carotene, Beta_Carotene, Thiamine, " &
                   "Amprolium, Bambermycin, Fenbendazole, MGA, Neomycin_Base, Rabon, Rumatel, Tylosin, Tilmicosin, EDDI, Altosid, Clarifly, Zilpaterol, " &
                   "Natural_Vit_E, TSI, Gosypol, DHA, EPA, Molybdenum, Aflatoxin_B1, Aflatoxin_B2, Aflatoxin_G1, Aflatoxin_G2, Vomitoxin, DON_3_Acetyl, DON_15_Acetyl, Zearalenone, Ochratoxin, T2, Fumonisin_B1, Fumonisin_B2, Fumonisin_B3, " &
                   "Mold, Ergot, Slaframine, Patulin, Citrinin, P_Avail, uNDF, dNDF_x, dStarch2, dStarch7, dNDF_In_Vitro_Hours, uNDF_For_CHO_C, dNDF_12HR, dNDF_30HR, dNDF_72HR, dNDF_120HR, dNDF_240HR, Use_UN_Ross, RUN_Ross, IUN_Ross) " &
                   "VALUES (?, ?, ?, ?, #" & To_US_Date_Format(CaptureDate) & "#, " &
                   Fd.Inputted_RUP.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Urea.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Vegetable_Fat.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                   Fd.Animal_Protein.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Inputted_NEg.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Inputted_NEm.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Inputted_TDN.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                   Fd.Salt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Organic_Fe.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Carotene.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Beta_Carotene.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Thiamine.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                   Fd.Amprolium.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Bambermycin.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Fenbendazole.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                   Fd.MGA.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Neomycin_Base.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Rabon.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Rumatel.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                   Fd.Tylosin.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Tilmicosin.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.EDDI.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                   Fd.Altosid.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Clarifly.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Zilpaterol.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Natural_Vit_E.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                   Fd.TSI.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Gosypol.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.DHA.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.EPA.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                   Fd.Molybdenum.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Aflatoxin_B1.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Aflatoxin_B2.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                   Fd.Aflatoxin_G1.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Aflatoxin_G2.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Vomitoxin.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.DON_3_Acetyl.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.DON_15_Acetyl.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Zearalenone.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Ochratoxin.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.T2.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Fumonisin_B1.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Fumonisin_B2.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Fumonisin_B3.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                   Fd.Mold.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Ergot.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Slaframine.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Patulin.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Citrinin.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                   Fd.P_Avail.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.uNDF.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.dNDF_x.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.dStarch2.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.dStarch7.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.dNDF_In_Vitro_Hours.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.uNDF_For_CHO_C.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.dNDF_12HR.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.dNDF_30HR.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.dNDF_72HR.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.dNDF_120HR.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.dNDF_240HR.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.Use_UN_Ross.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.RUN_Ross.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.IUN_Ross.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")"

            ' Most FeedData4 columns share their property's name. The RUP column, however, is
            ' filled from Inputted_RUP, so renaming either side needs matching care.
            ' InvariantCulture formatting keeps every decimal point a period, so the
            ' comma-separated VALUES list splits exactly once per column, from RUP through
            ' IUN_Ross.
            Cmd.CommandText = SQLstring
            ' The four key placeholders again come first, matching the first four columns of this
            ' statement.
            Set_Feed_Key_Parameters(Cmd, Fd)
            Try
                Cmd.ExecuteNonQuery()
            Catch ex As Exception
                ' A failure here leaves three of the five rows written for this feed and date.
                Throw New ApplicationException("Error: " & ex.Message)
            End Try


            'PART 5
            SQLstring = "INSERT INTO Default_Opt_and_Amounts " &
                 "(FeedName, Source, SourceID, Mill_ID, CaptureDate, MinCompAmt, MaxCompAmt, " &
                    "LDC_DefaultAmt, LBC_DefaultAmt, DC_DefaultAmt, RH_DefaultAmt, GF_DefaultAmt, DP_DefaultAmt, " &
                    "LDC_Opt_Min, LDC_Opt_Max, LBC_Opt_Min, LBC_Opt_Max, DC_Opt_Min, DC_Opt_Max, " &
                    "RH_Opt_Min, RH_Opt_Max, GF_Opt_Min, GF_Opt_Max, DP_Opt_Min, DP_Opt_Max) " &
                    "VALUES (?, ?, ?, ?, #" & To_US_Date_Format(CaptureDate) & "#, " &
                    Fd.MinCompAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.MaxCompAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                    Fd.LDC_DefaultAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.LBC_DefaultAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.DC_DefaultAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.RH_DefaultAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.GF_DefaultAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.DP_DefaultAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                    Fd.LDC_Opt_Min.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.LDC_Opt_Max.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.LBC_Opt_Min.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.LBC_Opt_Max.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.DC_Opt_Min.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.DC_Opt_Max.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                    Fd.RH_Opt_Min.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.RH_Opt_Max.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.GF_Opt_Min.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.GF_Opt_Max.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.DP_Opt_Min.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & Fd.DP_Opt_Max.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")"

            ' Default_Opt_and_Amounts receives MinCompAmt and MaxCompAmt, then a DefaultAmt, an
            ' Opt_Min and an Opt_Max for each of the six prefixes LDC, LBC, DC, RH, GF and DP.
            ' That is 2 + 6 + 12 = 20 numeric values after the four keys and the date, 25 values
            ' in all, matching the 25 listed columns.
            Cmd.CommandText = SQLstring
            ' The key parameters are bound last for this statement. The command keeps this SQL
            ' text and these four parameters after the method returns.
            Set_Feed_Key_Parameters(Cmd, Fd)

            Try
                Cmd.ExecuteNonQuery()
            Catch ex As Exception
                ' When this final insert succeeds, all five rows for the feed and capture date
                ' exist. When it fails, the four earlier rows are already written.
                Throw New ApplicationException("Error: " & ex.Message)
            End Try

        End With

    End Sub

End Module

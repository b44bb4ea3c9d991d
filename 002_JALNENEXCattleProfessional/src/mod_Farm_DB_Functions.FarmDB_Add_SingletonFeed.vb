' Writes one feed from a clsFeed object into five database tables through the OleDb connection
' Sim_CN, which is declared outside this method, replacing any rows already stored under the same
' key. The key is the four text values FeedName, Source, SourceID and Mill_ID, and every statement
' uses it either in its WHERE clause or as its first four inserted values. Each SQL statement is
' built as literal text, with strings quote-doubled and numbers formatted in the invariant
' culture. The five deletes run first, then the five inserts in the same table order, all in one
' transaction that is committed only if all ten statements succeed.
Option Strict Off
Option Explicit On
Imports System.Data.OleDb
Partial Module mod_Farm_DB_Functions

    ''' <summary>
    ''' Saving a feed that is already stored replaces it instead of adding a second copy, because
    ''' every row with the same four-part key is deleted first in each of the five tables. The
    ''' feed's data is spread over FeedData1 to FeedData4 and Default_Opt_and_Amounts, so a change
    ''' to the feed's fields may mean changing both a column list and its matching value list below.
    ''' If newFd is Nothing, the method fails at the first property read, before the connection is
    ''' opened or a transaction is started.
    ''' </summary>
    Public Sub FarmDB_Add_SingletonFeed(ByVal newFd As Cattle_Class_Library.clsFeed)
        ' this adds a Feed to the Feed Table without affecting any current feed data
        Dim FoundIt As String
        Dim CmdString1 As String
        Dim CmdString2 As String
        Dim CmdString3 As String
        Dim CmdString4 As String
        Dim CmdString5 As String
        Dim FdName As String
        Dim FdSource As String
        Dim FdSource_ID As String
        Dim FdMillID As String

        ' Each key value has its single quotes doubled because it is placed inside a quoted SQL
        ' string literal. For example, a name O'Brien Mix becomes O''Brien Mix, which the database
        ' reads back as the original single-quote text. The four escaped key values are built once
        ' here and reused in all ten statements, so the deletes and inserts always match the same
        ' key.
        FdName = Replace(newFd.Name, "'", "''")
        FdSource = Replace(newFd.Source, "'", "''")
        FdSource_ID = Replace(newFd.SourceID, "'", "''")
        FdMillID = Replace(newFd.Mill_ID, "'", "''")

        ' The connection is opened only when it is closed and is left open when the method
        ' returns, so later callers can use it in whatever state this method leaves it.
        If Sim_CN.State = ConnectionState.Closed Then Sim_CN.Open()
        ' Once a local transaction is pending, OleDb refuses to run a command on this connection
        ' unless that command is given the transaction. That is why every command below is built
        ' with tx as its third argument. Any new command added to this method must do the same.
        Dim tx As OleDbTransaction = Sim_CN.BeginTransaction()
        Try

        ' Inside this With block, every member that starts with a dot is read from newFd.
        With newFd
            ' The WHERE clause matches on all four key columns together, so a feed with the same
            ' name but a different Source, SourceID or Mill_ID is kept. If no row matches, the
            ' delete affects zero rows and no error is raised, which is why the first save of a
            ' new feed works the same way as a replacement.
            CmdString1 = "DELETE FROM FeedData1 WHERE FeedName = '" & FdName & "' AND Source = '" & FdSource & "' AND SourceID = '" & FdSource_ID & "' AND Mill_ID = '" & FdMillID & "'"
            Dim comm1 As OleDbCommand = New OleDbCommand(CmdString1, Sim_CN, tx)
            comm1.ExecuteNonQuery()

            CmdString2 = "DELETE FROM FeedData2 WHERE FeedName = '" & FdName & "' AND Source = '" & FdSource & "' AND SourceID = '" & FdSource_ID & "' AND Mill_ID = '" & FdMillID & "'"
            Dim comm2 As OleDbCommand = New OleDbCommand(CmdString2, Sim_CN, tx)
            comm2.ExecuteNonQuery()

            CmdString3 = "DELETE FROM FeedData3 WHERE FeedName = '" & FdName & "' AND Source = '" & FdSource & "' AND SourceID = '" & FdSource_ID & "' AND Mill_ID = '" & FdMillID & "'"
            Dim comm3 As OleDbCommand = New OleDbCommand(CmdString3, Sim_CN, tx)
            comm3.ExecuteNonQuery()

            CmdString4 = "DELETE FROM FeedData4 WHERE FeedName = '" & FdName & "' AND Source = '" & FdSource & "' AND SourceID = '" & FdSource_ID & "' AND Mill_ID = '" & FdMillID & "'"
            Dim comm4 As OleDbCommand = New OleDbCommand(CmdString4, Sim_CN, tx)
            comm4.ExecuteNonQuery()

            ' The five deletes must all run before any insert. Otherwise an insert into a table
            ' whose old row is still present could leave two rows with the same key. These delete
            ' commands are not wrapped in their own Try, so a failure here reaches the outer Catch
            ' as the provider's own exception rather than as an ApplicationException.
            CmdString5 = "DELETE FROM Default_Opt_and_Amounts WHERE FeedName = '" & FdName & "' AND Source = '" & FdSource & "' AND SourceID = '" & FdSource_ID & "' AND Mill_ID = '" & FdMillID & "'"
            Dim comm5 As OleDbCommand = New OleDbCommand(CmdString5, Sim_CN, tx)
            comm5.ExecuteNonQuery()

            ' now insert the feed
            Dim InsertString1 As String
            Dim InsertString2 As String
            Dim InsertString3 As String
            Dim InsertString4 As String
            Dim InsertString5 As String

            Dim FdDataSource As String
            ' FeedDataSource is the only text field given a substitute value. When it is an empty
            ' string it is stored as a single space, while FeedType, Lab and LabSampleID are
            ' stored as given after their quotes are doubled.
            FdDataSource = .FeedDataSource

            If FdDataSource = "" Then FdDataSource = " "

            ' Values are matched to columns by position, not by name, so each column in the list
            ' must line up with the value at the same place in the VALUES part. Text fields are
            ' quoted and quote-doubled. VaryDM, Purchased, OnFarm and Available are joined using
            ' the language's default conversion. BasePrice and Density use the invariant culture,
            ' so a price of 12.5 is written as 12.5 and not as 12,5, which in a comma-decimal
            ' locale would split into two SQL values and break the column count. The date returned
            ' by To_US_Date_Format is wrapped in # signs, which Access SQL uses to mark date
            ' literals.
            InsertString1 = "INSERT INTO FeedData1 (FeedName, Source, SourceID, Mill_ID, FeedType, VaryDM, BasePrice, Purchased, OnFarm, Available, Density, FeedDataSource, Lab, LabSampleID, LabSubmissionDate) VALUES ('" & FdName & "', '" & FdSource & "', '" & FdSource_ID & "', '" & FdMillID & "', '" & Replace(.FeedType, "'", "''") & "', " & .VaryDM & ", " & .BasePrice.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Purchased & ", " & .OnFarm & ", " & .Available & ", " & .Density.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", '" & Replace(FdDataSource, "'", "''") & "', '" & Replace(.Lab, "'", "''") & "', '" & Replace(.LabSampleID, "'", "''") & "', #" & To_US_Date_Format(.LabSubmissionDate) & "#)"
            ' Every numeric field here is formatted with the invariant culture for the same reason
            ' as in FeedData1. Because the list is long and positional, adding or removing a field
            ' means editing the column list and the value list at exactly the same position.
            ' Otherwise the statement either fails on a count mismatch or, when the counts still
            ' agree, silently stores values in the wrong columns.
            InsertString2 = "INSERT INTO FeedData2 (FeedName, Source, SourceID, Mill_ID, DM, Conc, Forage, CP, SP, NPN, ADIP, NDIP, NFC, Acetic, Propionic, Butyric, Lactic, OtherOAs, Sugar, Starch, SolFiber, ADF, NDF, peNDF, Lignin, Ash, L1_RUP_1X, EE, TFA_EE, TFA_DM, Glycerol, Pigment, C12_0, C14_0, C16_0, C16_1, C18_0, C18_1_Trans, C18_1_Cis, C18_2, C18_3, C18_4, DHA, EPA, DPA, OtherLipid, CHO_A1_kd, CHO_A2_kd, CHO_A3_kd, CHO_A4_kd, CHO_B1_kd, CHO_B2_kd, CHO_B3_kd, CHO_C_kd, Prot_A_kd, Prot_B1_kd, Prot_B2_kd, Prot_B3_kd, Prot_C_kd, LipolysisRate, AdjFactor, CHO_A1_ID, CHO_A2_ID, CHO_A3_ID, CHO_A4_ID, CHO_B1_ID, CHO_B2_ID, CHO_B3_ID, CHO_C_ID, Prot_A_ID, Prot_B1_ID, Prot_B2_ID, Prot_B3_ID, Prot_C_ID, Fat_ID, Ash_ID, C12_0_ID, C14_0_ID, C16_0_ID, C16_1_ID, C18_0_ID, C18_1_Trans_ID, C18_1_Cis_ID, C18_2_ID, C18_3_ID, C18_4_ID, DHA_ID, EPA_ID, DPA_ID, OtherLipid_ID, NEl_3X) VALUES ('" & FdName & "', '" & FdSource & "', '" & FdSource_ID & "', '" & FdMillID & "', " & .DM.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Conc.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Forage.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .CP.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .SP.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .NPN.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .ADIP.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .NDIP.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .NFC.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Acetic.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Propionic.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Butyric.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Lactic.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .OtherOas.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Sugar.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Starch.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .SolFiber.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .ADF.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .NDF.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .peNDF.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Lignin.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Ash.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .L1_RUP_1X.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .EE.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .TFA_EE.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .TFA_DM.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Glycerol.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Pigment.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .C12_0.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .C14_0.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .C16_0.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .C16_1.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .C18_0.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .C18_1_Trans.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .C18_1_Cis.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .C18_2.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .C18_3.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .C18_4.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .DHA.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .EPA.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .DPA.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .OtherLipid.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .CHO_A1_kd.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .CHO_A2_kd.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .CHO_A3_kd.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .CHO_A4_kd.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .CHO_B1_kd.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .CHO_B2_kd.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .CHO_B3_kd.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .CHO_C_kd.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Prot_A_kd.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Prot_B1_kd.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Prot_B2_kd.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Prot_B3_kd.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Prot_C_kd.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .LipolysisRate.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .AdjFactor.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .CHO_A1_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .CHO_A2_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .CHO_A3_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .CHO_A4_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .CHO_B1_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .CHO_B2_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .CHO_B3_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .CHO_C_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Prot_A_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Prot_B1_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Prot_B2_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Prot_B3_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Prot_C_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Fat_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Ash_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .C12_0_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .C14_0_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .C16_0_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .C16_1_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .C18_0_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .C18_1_Trans_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .C18_1_Cis_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .C18_2_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .C18_3_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .C18_4_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .DHA_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .EPA_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .DPA_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .OtherLipid_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .NEl_3X.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")"
            ' The mineral, vitamin, amino acid, availability and additive columns follow the same
            ' positional rule. Here each column name is the same as the clsFeed property that
            ' supplies its value, so the two lists can be checked against each other by name.
            InsertString3 = "INSERT INTO FeedData3 (FeedName, Source, SourceID, Mill_ID, Ca, P, Mg, K, S, Na, Cl, Fe, Zn, Cu, Mn, Se, Co, I, VitA, VitD, VitE, Met, Lys, Arg, Thr, Leu, Ile, Val, His, Phe, Trp, Leucine, Isoleucine, Valine, Ca_BioAvail, P_BioAvail, Mg_BioAvail, K_BioAvail, S_BioAvail, Na_BioAvail, Cl_BioAvail, Fe_BioAvail, Zn_BioAvail, Cu_BioAvail, Mn_BioAvail, Se_BioAvail, Co_BioAvail, I_BioAvail, VitA_BioAvail, VitD_BioAvail, VitE_BioAvail, Monensin, Lasalocid, Decoquinate, Yeast, Beta_Agonist, Virginiamycin, Aureomycin, Chlortetracycline, Oxytetracycline, Salinomycin, Zinc_Bacitracin, Niacin, Biotin, Choline, Chromium, Org_Chromium, Org_Zinc, Org_Copper, Org_Manganese, Org_Selenium, Org_Cobalt, Enzymes, Toxin_Binders, Flavor, Inputted_DCAD1, Inputted_DCAD2) VALUES ('" & FdName & "', '" & FdSource & "', '" & FdSource_ID & "', '" & FdMillID & "', " & .Ca.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .P.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Mg.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .K.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .S.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Na.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Cl.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Fe.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Zn.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Cu.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Mn.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Se.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Co.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .I.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .VitA.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .VitD.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .VitE.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Met.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Lys.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Arg.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Thr.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Leu.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Ile.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Val.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .His.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Phe.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Trp.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Leucine.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Isoleucine.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Valine.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Ca_BioAvail.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .P_BioAvail.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Mg_BioAvail.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .K_BioAvail.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .S_BioAvail.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Na_BioAvail.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Cl_BioAvail.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Fe_BioAvail.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Zn_BioAvail.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Cu_BioAvail.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Mn_BioAvail.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Se_BioAvail.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Co_BioAvail.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .I_BioAvail.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .VitA_BioAvail.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .VitD_BioAvail.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .VitE_BioAvail.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Monensin.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Lasalocid.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Decoquinate.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Yeast.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Beta_Agonist.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Virginiamycin.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Aureomycin.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Chlortetracycline.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Oxytetracycline.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Salinomycin.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Zinc_Bacitracin.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Niacin.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Biotin.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Choline.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Chromium.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Org_Chromium.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Org_Zinc.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Org_Copper.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Org_Manganese.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Org_Selenium.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Org_Cobalt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Enzymes.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Toxin_Binders.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Flavor.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & .Inputted_DCAD1.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Inputted_DCAD2.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")"
            ' Unlike the other tables, some column names here differ from their source properties,
            ' such as the RUP column, which takes its value from Inputted_RUP. When editing this
            ' statement, match columns to values by position in the list and not by spelling.
            InsertString4 = "INSERT INTO FeedData4 (FeedName, Source, SourceID, Mill_ID, RUP, Urea, Vegetable_Fat, Animal_Protein, Inputted_NEg, Inputted_NEm, Inputted_TDN, Salt, Organic_Fe, Carotene, Beta_Carotene, Thiamine, Amprolium, Bambermycin, Fenbendazole, MGA, Neomycin_Base, Rabon, Rumatel, Tylosin, Tilmicosin, EDDI, Altosid, Clarifly, Zilpaterol, Natural_Vit_E, TSI, Gosypol, Molybdenum, Aflatoxin_B1, Aflatoxin_B2, Aflatoxin_G1, Aflatoxin_G2, Vomitoxin, DON_3_Acetyl, DON_15_Acetyl, Zearalenone, Ochratoxin, T2, Fumonisin_B1, Fumonisin_B2, Fumonisin_B3, Mold, Ergot, Slaframine, Patulin, Citrinin, P_Avail, uNDF, dNDF_x, dStarch2, dStarch7, dNDF_In_Vitro_Hours, uNDF_For_CHO_C, dNDF_12HR, dNDF_30HR, dNDF_72HR, dNDF_120HR, dNDF_240HR, Use_UN_Ross, RUN_Ross, IUN_Ross, CP_NPN, BMD, Sulfamethazine, Laidlomycin, Poloxalene, Ractopamine, Menadione, Vit_C, Riboflavin, PantothenicAcid, Pyridoxine, FolicAcid, Vit_B12, Calibrate_Starch, Calibrate_Fiber, GPN, FPN) VALUES ('" & FdName & "', '" & FdSource & "', '" & FdSource_ID & "', '" & FdMillID & "', " & .Inputted_RUP.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Urea.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Vegetable_Fat.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Animal_Protein.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Inputted_NEg.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Inputted_NEm.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Inputted_TDN.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Salt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Organic_Fe.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Carotene.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Beta_Carotene.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Thiamine.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Amprolium.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Bambermycin.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Fenbendazole.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .MGA.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Neomycin_Base.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Rabon.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Rumatel.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Tylosin.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Tilmicosin.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .EDDI.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Altosid.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Clarifly.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Zilpaterol.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Natural_Vit_E.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .TSI.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Gosypol.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Molybdenum.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Aflatoxin_B1.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Aflatoxin_B2.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Aflatoxin_G1.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Aflatoxin_G2.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Vomitoxin.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .DON_3_Acetyl.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .DON_15_Acetyl.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Zearalenone.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Ochratoxin.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .T2.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Fumonisin_B1.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Fumonisin_B2.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Fumonisin_B3.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Mold.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Ergot.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Slaframine.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Patulin.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Citrinin.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .P_Avail.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .uNDF.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .dNDF_x.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .dStarch2.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .dStarch7.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .dNDF_In_Vitro_Hours.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .uNDF_For_CHO_C.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .dNDF_12HR.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .dNDF_30HR.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .dNDF_72HR.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .dNDF_120HR.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .dNDF_240HR.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Use_UN_Ross.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .RUN_Ross.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .IUN_Ross.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .CP_NPN.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .BMD.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Sulfamethazine.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Laidlomycin.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Poloxalene.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Ractopamine.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Menadione.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Vit_C.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Riboflavin.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .PantothenicAcid.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Pyridoxine.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .FolicAcid.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Vit_B12.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Calibrate_Starch.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .Calibrate_Fiber.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .GPN.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .FPN.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")"

            ' This table holds the feed's minimum and maximum composition amounts, plus a default
            ' amount and an optimisation minimum and maximum for each of the LDC, LBC, DC, RH, GF
            ' and DP groups, written in that group order in both lists.
            InsertString5 = "INSERT INTO Default_Opt_and_Amounts (FeedName, Source, SourceID, Mill_ID, MinCompAmt, MaxCompAmt, LDC_DefaultAmt, LBC_DefaultAmt, DC_DefaultAmt, RH_DefaultAmt, GF_DefaultAmt, DP_DefaultAmt, LDC_Opt_Min, LDC_Opt_Max, LBC_Opt_Min, LBC_Opt_Max, DC_Opt_Min, DC_Opt_Max, RH_Opt_Min, RH_Opt_Max, GF_Opt_Min, GF_Opt_Max, DP_Opt_Min, DP_Opt_Max) VALUES ('" & FdName & "', '" & FdSource & "', '" & FdSource_ID & "', '" & FdMillID & "', " & .MinCompAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .MaxCompAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .LDC_DefaultAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .LBC_DefaultAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .DC_DefaultAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .RH_DefaultAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .GF_DefaultAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .DP_DefaultAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .LDC_Opt_Min.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .LDC_Opt_Max.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .LBC_Opt_Min.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .LBC_Opt_Max.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .DC_Opt_Min.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .DC_Opt_Max.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .RH_Opt_Min.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .RH_Opt_Max.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .GF_Opt_Min.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .GF_Opt_Max.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .DP_Opt_Min.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & .DP_Opt_Max.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")"

            'Set and execute SQL commands
            Try
                ' The inserts run in table order, and each one has its own Try. If one fails, the
                ' later inserts do not run. The deletes and all inserts share one transaction,
                ' which is rolled back after a failure, so the stored feed is left as it was.
                ' Callers get an ApplicationException whose text is
                ' "Error: " followed by the provider message.
                Dim dbComm1 As OleDbCommand = New OleDbCommand(InsertString1, Sim_CN, tx)
                ' The insert into FeedData1 runs first, but no foreign key is shown, so the table
                ' order matters only because the existing comment above promises that a failure
                ' stops the later inserts.
                dbComm1.ExecuteNonQuery()
                dbComm1.Dispose()
            Catch ex As Exception
                ' Wrapping the error keeps only the provider's message text, with "Error: " added
                ' in front. The original exception is not attached as the inner exception, so its
                ' type and stack trace do not reach the caller.
                Throw New System.ApplicationException("Error: " & ex.Message)
            End Try

            ' The name dbComm1 can be declared again in each Try block because each block has its
            ' own scope. Each command object exists only for its one statement.
            Try
                Dim dbComm1 As OleDbCommand = New OleDbCommand(InsertString2, Sim_CN, tx)
                dbComm1.ExecuteNonQuery()
                dbComm1.Dispose()
            Catch ex As Exception
                Throw New System.ApplicationException("Error: " & ex.Message)
            End Try

            ' The insert into FeedData3 runs only after FeedData1 and FeedData2 have both been
            ' written within the transaction.
            Try
                Dim dbComm1 As OleDbCommand = New OleDbCommand(InsertString3, Sim_CN, tx)
                dbComm1.ExecuteNonQuery()
                dbComm1.Dispose()
            Catch ex As Exception
                Throw New System.ApplicationException("Error: " & ex.Message)
            End Try

            ' FeedData4 is written before Default_Opt_and_Amounts, following the same table order
            ' as the deletes.
            Try
                Dim dbComm1 As OleDbCommand = New OleDbCommand(InsertString4, Sim_CN, tx)
                dbComm1.ExecuteNonQuery()
                dbComm1.Dispose()
            Catch ex As Exception
                Throw New System.ApplicationException("Error: " & ex.Message)
            End Try

            ' This is the last statement in the transaction. If it succeeds, all ten statements
            ' have run and control reaches the commit.
            Try
                Dim dbComm1 As OleDbCommand = New OleDbCommand(InsertString5, Sim_CN, tx)
                dbComm1.ExecuteNonQuery()
                dbComm1.Dispose()
            Catch ex As Exception
                Throw New System.ApplicationException("Error: " & ex.Message)
            End Try

        End With
            ' The commit is reached only if all five deletes and all five inserts succeed. Until
            ' then, no other transaction can see the deleted or new rows.
            tx.Commit()
        Catch
            ' Any failure in a delete or an insert ends up here, and the rollback undoes every
            ' statement already run in this transaction. The feed's earlier rows in all five
            ' tables are then restored together, not table by table.
            tx.Rollback()
            ' The bare Throw rethrows the same exception object with its stack trace intact.
            ' Callers therefore receive an ApplicationException for an insert failure and the
            ' provider's own exception for a delete failure, and in both cases the transaction has
            ' already been rolled back.
            Throw
        End Try

    End Sub


End Module

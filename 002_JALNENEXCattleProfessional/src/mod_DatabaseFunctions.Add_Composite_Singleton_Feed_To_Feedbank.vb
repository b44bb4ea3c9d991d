Option Strict Off
Option Explicit On

Imports System.Data.SqlTypes
Imports JALNENEX.Workflow_Extensions
Imports dotCattle_to_Feedsheets
Imports MathNet.Numerics.Statistics
Partial Module mod_DatabaseFunctions
#Region "feedbank files"

    ''' <summary>
    ''' Writes one ingredient row into each of CompositeFeeds_Chemical, CompositeFeeds_Chemical_II
    ''' and CompositeFeeds_DefaultJalnenex. Each row is keyed by eight text values. The composite's
    ''' CompositeName, Source, SourceID and Mill_ID come from the arguments. The ingredient's own
    ''' Name, Source, SourceID and Mill_ID are read from newFd. Every insert is preceded by a delete
    ''' on the same key, so saving the same ingredient again under the same composite replaces its
    ''' rows instead of adding duplicates.
    ''' </summary>
    Public Sub Add_Composite_Singleton_Feed_To_Feedbank(FeedLibPathName As String, Pwd As String, CompositeName As String, Source As String, SourceID As String, Mill_ID As String, _
                                                        ByVal newFd As JALNENEX.Cattle_Class_Library.clsFeed)

        'DM amounts are assumed to have already been adjusted accordingly prior to call to this subroutine! 
        'This subroutine performs no adjustments on feed components!

        Dim Name As String
        ' Source_Data, SourceID_Data and MillID_Data describe where the ingredient itself came
        ' from. The Source, SourceID and Mill_ID arguments describe the composite it belongs to
        ' instead. Both sets go into the key, so the same ingredient values can appear under
        ' several composites, with one row set per composite.
        Dim Source_Data As String
        Dim SourceID_Data As String
        Dim MillID_Data As String
        Dim FeedType As String

        ' A Nothing newFd fails here with a NullReferenceException, before any connection is
        ' opened or any row is touched.
        Name = newFd.Name
        ' The ingredient's identity values are copied into locals once, before any SQL runs. The
        ' numeric values, by contrast, are read from newFd later, as each statement's text is
        ' built. So newFd must not change between these reads and the inserts.
        Source_Data = newFd.Source
        ' Source_Data is bound as the sixth key parameter, the FeedSource column. It is not the
        ' composite-level Source argument.
        SourceID_Data = newFd.SourceID
        ' MillID_Data becomes the eighth and last key parameter, the FeedMill_ID column. Every
        ' statement below names FeedMill_ID as the eighth key column.
        MillID_Data = newFd.Mill_ID
        FeedType = newFd.FeedType

        'First, delete the entry if it exists...
        Dim ConnectionString As String
        ' tempconn is assigned once the connection string is known. It stays closed until Open
        ' inside the Try below, and every statement runs on it until Finally disposes it.
        Dim tempconn As OleDb.OleDbConnection
        ' RecordCMD is the one command object used for all five statements. Its Parameters
        ' collection is filled once and never cleared, so between statements only CommandText
        ' changes. Each statement is therefore written with eight ? placeholders to consume those
        ' eight values.
        Dim RecordCMD As New OleDb.OleDbCommand
        ' NewCmdText holds one statement at a time. A new value has no effect until the next With
        ' block copies it into RecordCMD.CommandText.
        Dim NewCmdText As String

        ' VB string comparison treats Nothing as equal to "". A Nothing password therefore takes
        ' the second branch and no password clause is added.
        If Pwd <> "" Then
            ' With a password, the Jet OLEDB:Database Password property is appended after the
            ' path. For FeedLibPathName "Feeds.mdb" and Pwd "abc", the string ends in "Data
            ' Source=Feeds.mdb;Jet OLEDB:Database Password=abc", with whatever DB_Provider holds
            ' in front.
            ConnectionString = mod_Farm_DB_Functions.DB_Provider & "Data Source=" & FeedLibPathName & ";Jet OLEDB:Database Password=" & Pwd
        Else
            ' Without a password the string ends at the path, as in "Data Source=Feeds.mdb". If
            ' the library file does need a password, the failure appears at Open inside the Try
            ' below, not here.
            ConnectionString = mod_Farm_DB_Functions.DB_Provider & "Data Source=" & FeedLibPathName
        End If

        ' This one connection object serves all five statements. It is opened once before the
        ' first statement and closed after the last.
        tempconn = New OleDb.OleDbConnection(ConnectionString)

        'Every statement below takes these key values in this order
        RecordCMD.Parameters.AddWithValue("@CompositeName", If(CompositeName, ""))
        ' OleDb binds the ? placeholders purely by position, so these parameter names are only
        ' labels. What matters is that every statement lists its eight key columns first, in
        ' exactly the order the parameters were added.
        RecordCMD.Parameters.AddWithValue("@Source", If(Source, ""))
        ' SourceID and Source are the composite-level arguments, bound to the Source and SourceID
        ' columns. They never mix with the ingredient's own FeedSource and FeedSourceID values.
        RecordCMD.Parameters.AddWithValue("@SourceID", If(SourceID, ""))
        ' Mill_ID completes the four composite-level key values. The next four parameters identify
        ' the ingredient inside that composite.
        RecordCMD.Parameters.AddWithValue("@Mill_ID", If(Mill_ID, ""))
        ' The last four key values come from newFd, not from the arguments, so they identify the
        ' ingredient within the composite. As with the first four, Nothing becomes "". A NULL key
        ' would never satisfy the "=" tests in the deletes, so the stale row would be kept while a
        ' new one was added.
        RecordCMD.Parameters.AddWithValue("@FeedName", If(Name, ""))
        ' Source_Data fills the FeedSource position. "Corn" from one source and "Corn" from
        ' another therefore form two separate keys under the same composite.
        RecordCMD.Parameters.AddWithValue("@FeedSource", If(Source_Data, ""))
        RecordCMD.Parameters.AddWithValue("@FeedSourceID", If(SourceID_Data, ""))
        ' After this line the collection holds exactly eight parameters, and no later code adds,
        ' removes or changes any of them.
        RecordCMD.Parameters.AddWithValue("@FeedMill_ID", If(MillID_Data, ""))

        ' Deleting a key that is not present affects zero rows and raises no error. The same path
        ' therefore serves both a new ingredient and a replacement.
        NewCmdText = "DELETE FROM CompositeFeeds_Chemical WHERE CompositeName = ? AND Source = ? AND SourceID = ? AND Mill_ID = ? AND FeedName = ? AND FeedSource = ? AND FeedSourceID = ? AND FeedMill_ID = ?"
        ' All five statements run in one transaction. If any step throws, the earlier deletes and
        ' inserts are rolled back and the existing rows are kept.
        Dim Tx As OleDb.OleDbTransaction = Nothing
        ' The outer Try runs from opening the connection to committing. Its Finally therefore
        ' releases the connection and the command whether the method commits, a statement fails,
        ' or Open fails.
        Try
        ' Open is not wrapped in the ApplicationException conversion, so a missing file or a wrong
        ' password reaches the caller as the provider's own exception. Tx is still Nothing at that
        ' point, so the Catch below skips Rollback and only rethrows.
        tempconn.Open()
        ' BeginTransaction needs an open connection, which is why it comes after Open. From here
        ' on, a non-Nothing Tx is how the Catch block knows there is work to roll back.
        Tx = tempconn.BeginTransaction()
        ' OleDb requires a command on a connection with a pending transaction to carry that
        ' transaction. Without this assignment the first ExecuteNonQuery would throw
        ' InvalidOperationException instead of running. Because RecordCMD is reused, this one
        ' assignment covers all five statements.
        RecordCMD.Transaction = Tx
        ' All five With blocks follow the same three steps: bind the connection, set the text,
        ' execute. A new statement added in the same way joins this transaction and receives the
        ' same eight parameters.
        With RecordCMD
            ' The same connection is assigned again in every block. Reassigning it is harmless and
            ' keeps each block self-contained.
            .Connection = tempconn
            Try
                ' Setting CommandText only stores the text. The provider does not parse or check
                ' the SQL until ExecuteNonQuery runs.
                .CommandText = NewCmdText
            Catch ex As Exception
                ' The new ApplicationException passes through the outer Catch, which rolls back
                ' the transaction before rethrowing it.
                Throw New System.ApplicationException(ex.Message)
            End Try
            ' The row count ExecuteNonQuery returns is not checked. If two rows somehow share the
            ' full eight-value key, this delete removes both and the insert below writes back one.
            Try
                ' Provider errors are rethrown as ApplicationException carrying only the message
                ' text. The original exception type and stack trace are not passed on to the
                ' caller.
                .ExecuteNonQuery()
            Catch ex As Exception
                Throw New System.ApplicationException(ex.Message)
            End Try
        End With

        'First, delete the entry if it exists...
        NewCmdText = "DELETE FROM CompositeFeeds_Chemical_II WHERE CompositeName = ? AND Source = ? AND SourceID = ? AND Mill_ID = ? AND FeedName = ? AND FeedSource = ? AND FeedSourceID = ? AND FeedMill_ID = ?"
        ' Both chemical tables are cleared before either one is written. When all steps succeed,
        ' the two rows are always replaced together.
        With RecordCMD
            ' This second delete uses the same connection, transaction and parameters as the
            ' first. Only the table name in the text differs.
            .Connection = tempconn
            Try
                .CommandText = NewCmdText
            Catch ex As Exception
                Throw New System.ApplicationException(ex.Message)
            End Try
            Try
                ' Rows removed here are deleted only within the pending transaction. Any later
                ' failure in this method restores them through the rollback.
                .ExecuteNonQuery()
            Catch ex As Exception
                Throw New System.ApplicationException(ex.Message)
            End Try
        End With

        ' Only the eight keys use parameters; every other value is written into the SQL as a
        ' literal. InvariantCulture keeps the decimal separator a ".". Under a culture such as
        ' de-DE, 12.5 would render as "12,5", adding an extra value to the list and shifting every
        ' later column. The column list and the value list must stay the same length and in the
        ' same order. Several columns take properties with different names: Organic_Chromium
        ' through Organic_Cobalt take Org_Chromium through Org_Cobalt. Leucine, Isoleucine and
        ' Valine are separate properties from Leu, Ile and Val.
        NewCmdText = "INSERT INTO CompositeFeeds_Chemical (CompositeName, Source, SourceID, Mill_ID, FeedName, FeedSource, FeedSourceID, FeedMill_ID, DM, Conc, Forage, CP, SP, NPN, ADIP, NDIP, NFC, Acetic, Propionic, Butyric, Lactic, OtherOas, Sugar, Starch, SolFiber, ADF, NDF, peNDF, Lignin, Ash, L1_RUP_1X, Met, Lys, Arg, Thr, Leu, Ile, Val, His, Phe, Trp, Leucine, Isoleucine, Valine, EE, TFA_EE, TFA_DM, Glycerol, Pigment, C12_0, C14_0, C16_0, C16_1, C18_0, C18_1_Trans, C18_1_Cis, C18_2, C18_3, C18_4, DHA, EPA, DPA, OtherLipid, Ca, P, Mg, K, S, Na, Cl, Fe, Zn, Cu, Mn, Se, Co, I, VitA, VitD, VitE, CHO_A1_kd, CHO_A2_kd, CHO_A3_kd, CHO_A4_kd, CHO_B1_kd, CHO_B2_kd, CHO_B3_kd, CHO_C_kd, Prot_A_kd, Prot_B1_kd, Prot_B2_kd, Prot_B3_kd, Prot_C_kd, LipolysisRate, AdjFactor, CHO_A1_ID, CHO_A2_ID, CHO_A3_ID, CHO_A4_ID, CHO_B1_ID, CHO_B2_ID, CHO_B3_ID, CHO_C_ID, Prot_A_ID, Prot_B1_ID, Prot_B2_ID, Prot_B3_ID, Prot_C_ID, Fat_ID, C12_0_ID, C14_0_ID, C16_0_ID, C16_1_ID, C18_0_ID, C18_1_Trans_ID, C18_1_Cis_ID, C18_2_ID, C18_3_ID, C18_4_ID, DHA_ID, EPA_ID, DPA_ID, OtherLipid_ID, Ca_BioAvail, P_BioAvail, Mg_BioAvail, K_BioAvail, S_BioAvail, Na_BioAvail, Cl_BioAvail, Fe_BioAvail, Zn_BioAvail, Cu_BioAvail, Mn_BioAvail, Se_BioAvail, Co_BioAvail, I_BioAvail, VitA_BioAvail, VitD_BioAvail, VitE_BioAvail, Monensin, Lasalocid, Decoquinate, Yeast, Beta_Agonist, Virginiamycin, Aureomycin, Chlortetracycline, Oxytetracycline, Salinomycin, Zinc_Bacitracin, Niacin, Biotin, Choline, Chromium, Organic_Chromium, Organic_Zinc, Organic_Copper, Organic_Manganese, Organic_Selenium, Organic_Cobalt, Enzymes, Toxin_Binders, Flavor, Inputted_DCAD1, Inputted_DCAD2, NEl_3X) VALUES (?, ?, ?, ?, ?, ?, ?, ?, " & newFd.DM.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Conc.ToString(Globalization.CultureInfo.InvariantCulture) _
            & ", " & newFd.Forage.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.CP.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.SP.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.NPN.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.ADIP.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.NDIP.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.NFC.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Acetic.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Propionic.ToString(Globalization.CultureInfo.InvariantCulture) _
            & ", " & newFd.Butyric.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Lactic.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.OtherOas.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Sugar.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Starch.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.SolFiber.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.ADF.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.NDF.ToString(Globalization.CultureInfo.InvariantCulture) _
            & ", " & newFd.peNDF.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Lignin.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Ash.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.L1_RUP_1X.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Met.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Lys.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Arg.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Thr.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Leu.ToString(Globalization.CultureInfo.InvariantCulture) _
            & ", " & newFd.Ile.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Val.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.His.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Phe.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Trp.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Leucine.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Isoleucine.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Valine.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.EE.ToString(Globalization.CultureInfo.InvariantCulture) _
            & ", " & newFd.TFA_EE.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.TFA_DM.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Glycerol.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Pigment.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.C12_0.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.C14_0.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.C16_0.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.C16_1.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.C18_0.ToString(Globalization.CultureInfo.InvariantCulture) _
            & ", " & newFd.C18_1_Trans.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.C18_1_Cis.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.C18_2.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.C18_3.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.C18_4.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.DHA.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.EPA.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.DPA.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.OtherLipid.ToString(Globalization.CultureInfo.InvariantCulture) _
            & ", " & newFd.Ca.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.P.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Mg.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.K.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.S.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Na.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Cl.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Fe.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Zn.ToString(Globalization.CultureInfo.InvariantCulture) _
            & ", " & newFd.Cu.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Mn.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Se.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Co.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.I.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.VitA.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.VitD.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.VitE.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.CHO_A1_kd.ToString(Globalization.CultureInfo.InvariantCulture) _
            & ", " & newFd.CHO_A2_kd.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.CHO_A3_kd.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.CHO_A4_kd.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.CHO_B1_kd.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.CHO_B2_kd.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.CHO_B3_kd.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.CHO_C_kd.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Prot_A_kd.ToString(Globalization.CultureInfo.InvariantCulture) _
            & ", " & newFd.Prot_B1_kd.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Prot_B2_kd.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Prot_B3_kd.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Prot_C_kd.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.LipolysisRate.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.AdjFactor.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.CHO_A1_ID.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.CHO_A2_ID.ToString(Globalization.CultureInfo.InvariantCulture) _
            & ", " & newFd.CHO_A3_ID.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.CHO_A4_ID.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.CHO_B1_ID.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.CHO_B2_ID.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.CHO_B3_ID.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.CHO_C_ID.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Prot_A_ID.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Prot_B1_ID.ToString(Globalization.CultureInfo.InvariantCulture) _
            & ", " & newFd.Prot_B2_ID.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Prot_B3_ID.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Prot_C_ID.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Fat_ID.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.C12_0_ID.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.C14_0_ID.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.C16_0_ID.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.C16_1_ID.ToString(Globalization.CultureInfo.InvariantCulture) _
            & ", " & newFd.C18_0_ID.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.C18_1_Trans_ID.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.C18_1_Cis_ID.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.C18_2_ID.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.C18_3_ID.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.C18_4_ID.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.DHA_ID.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.EPA_ID.ToString(Globalization.CultureInfo.InvariantCulture) _
            & ", " & newFd.DPA_ID.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.OtherLipid_ID.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Ca_BioAvail.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.P_BioAvail.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Mg_BioAvail.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.K_BioAvail.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.S_BioAvail.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Na_BioAvail.ToString(Globalization.CultureInfo.InvariantCulture) _
            & ", " & newFd.Cl_BioAvail.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Fe_BioAvail.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Zn_BioAvail.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Cu_BioAvail.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Mn_BioAvail.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Se_BioAvail.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Co_BioAvail.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.I_BioAvail.ToString(Globalization.CultureInfo.InvariantCulture) _
            & ", " & newFd.VitA_BioAvail.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.VitD_BioAvail.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.VitE_BioAvail.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Monensin.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Lasalocid.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Decoquinate.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Yeast.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Beta_Agonist.ToString(Globalization.CultureInfo.InvariantCulture) _
            & ", " & newFd.Virginiamycin.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Aureomycin.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Chlortetracycline.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Oxytetracycline.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Salinomycin.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Zinc_Bacitracin.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Niacin.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Biotin.ToString(Globalization.CultureInfo.InvariantCulture) _
            & ", " & newFd.Choline.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Chromium.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Org_Chromium.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Org_Zinc.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Org_Copper.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Org_Manganese.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Org_Selenium.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Org_Cobalt.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Enzymes.ToString(Globalization.CultureInfo.InvariantCulture) _
            & ", " & newFd.Toxin_Binders.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Flavor.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Inputted_DCAD1.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Inputted_DCAD2.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.NEl_3X.ToString(Globalization.CultureInfo.InvariantCulture) & ")"

        ' Here the CompositeFeeds_Chemical row is written. The eight ? placeholders at the start
        ' of VALUES take the eight parameters in order, and every other value is already fixed in
        ' the text. For example, with a DM of 88.5 the ninth value appears as the literal 88.5.
        With RecordCMD
            .Connection = tempconn
            Try
                .CommandText = NewCmdText
            Catch ex As Exception
                Throw New System.ApplicationException(ex.Message)
            End Try
            Try
                ' A column count that no longer matches the value count, or a rendered value the
                ' provider cannot read as a number, fails here. By then both chemical deletes have
                ' run, and the rollback undoes them.
                .ExecuteNonQuery()
            Catch ex As Exception
                Throw New System.ApplicationException(ex.Message)
            End Try
        End With

        ' The RUP column takes newFd.Inputted_RUP. This statement reuses the same parameter
        ' collection, so it too must start with the eight key columns in the order they were
        ' added.
        NewCmdText = "INSERT INTO CompositeFeeds_Chemical_II (CompositeName, Source, SourceID, Mill_ID, FeedName, FeedSource, FeedSourceID, FeedMill_ID, RUP, Urea, Vegetable_Fat, Animal_Protein, Inputted_NEg, Inputted_NEm, Inputted_TDN, Salt, Organic_Fe, Carotene, Beta_Carotene, Thiamine, Amprolium, Bambermycin, Fenbendazole, MGA, Neomycin_Base, Rabon, Rumatel, Tylosin, Tilmicosin, EDDI, Altosid, Clarifly, Zilpaterol, Natural_Vit_E, TSI, Gosypol, Molybdenum, Aflatoxin_B1, Aflatoxin_B2, Aflatoxin_G1, Aflatoxin_G2, Vomitoxin, DON_3_Acetyl, DON_15_Acetyl, Zearalenone, Ochratoxin, T2, Fumonisin_B1, Fumonisin_B2, Fumonisin_B3, Mold, Ergot, Slaframine, Patulin, Citrinin, P_Avail, uNDF, dNDF_x, dStarch2, dStarch7, dNDF_In_Vitro_Hours, uNDF_For_CHO_C, dNDF_12HR, dNDF_30HR, dNDF_72HR, dNDF_120HR, dNDF_240HR, Use_UN_Ross, RUN_Ross, IUN_Ross, CP_NPN, BMD, Sulfamethazine, Laidlomycin, Poloxalene, Ractopamine, Menadione, Vit_C, Riboflavin, PantothenicAcid, Pyridoxine, FolicAcid, Vit_B12, Calibrate_Starch, Calibrate_Fiber, GPN, FPN) VALUES (?, ?, ?, ?, ?, ?, ?, ?, " & newFd.Inputted_RUP.ToString(Globalization.CultureInfo.InvariantCulture) _
            & ", " & newFd.Urea.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Vegetable_Fat.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Animal_Protein.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Inputted_NEg.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Inputted_NEm.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Inputted_TDN.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Salt.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Organic_Fe.ToString(Globalization.CultureInfo.InvariantCulture) _
            & ", " & newFd.Carotene.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Beta_Carotene.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Thiamine.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Amprolium.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Bambermycin.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Fenbendazole.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.MGA.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Neomycin_Base.ToString(Globalization.CultureInfo.InvariantCulture) _
            & ", " & newFd.Rabon.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Rumatel.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Tylosin.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Tilmicosin.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.EDDI.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Altosid.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Clarifly.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Zilpaterol.ToString(Globalization.CultureInfo.InvariantCulture) _
            & ", " & newFd.Natural_Vit_E.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.TSI.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Gosypol.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Molybdenum.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Aflatoxin_B1.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Aflatoxin_B2.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Aflatoxin_G1.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Aflatoxin_G2.ToString(Globalization.CultureInfo.InvariantCulture) _
            & ", " & newFd.Vomitoxin.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.DON_3_Acetyl.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.DON_15_Acetyl.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Zearalenone.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Ochratoxin.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.T2.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Fumonisin_B1.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Fumonisin_B2.ToString(Globalization.CultureInfo.InvariantCulture) _
            & ", " & newFd.Fumonisin_B3.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Mold.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Ergot.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Slaframine.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Patulin.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Citrinin.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.P_Avail.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.uNDF.ToString(Globalization.CultureInfo.InvariantCulture) _
            & ", " & newFd.dNDF_x.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.dStarch2.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.dStarch7.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.dNDF_In_Vitro_Hours.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.uNDF_For_CHO_C.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.dNDF_12HR.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.dNDF_30HR.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.dNDF_72HR.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.dNDF_120HR.ToString(Globalization.CultureInfo.InvariantCulture) _
            & ", " & newFd.dNDF_240HR.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Use_UN_Ross.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.RUN_Ross.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.IUN_Ross.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.CP_NPN.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.BMD.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Sulfamethazine.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Laidlomycin.ToString(Globalization.CultureInfo.InvariantCulture) _
            & ", " & newFd.Poloxalene.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Ractopamine.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Menadione.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Vit_C.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Riboflavin.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.PantothenicAcid.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Pyridoxine.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.FolicAcid.ToString(Globalization.CultureInfo.InvariantCulture) _
            & ", " & newFd.Vit_B12.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Calibrate_Starch.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.Calibrate_Fiber.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.GPN.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.FPN.ToString(Globalization.CultureInfo.InvariantCulture) & ")"

        ' Here the CompositeFeeds_Chemical_II row is written. The connection, transaction and
        ' eight key parameters are unchanged from the first insert.
        With RecordCMD
            .Connection = tempconn
            Try
                .CommandText = NewCmdText
            Catch ex As Exception
                Throw New System.ApplicationException(ex.Message)
            End Try
            Try
                ' If this insert fails, the first insert and both deletes are still pending, and
                ' all three are undone together. The DefaultJalnenex delete has not run yet.
                .ExecuteNonQuery()
            Catch ex As Exception
                Throw New System.ApplicationException(ex.Message)
            End Try
        End With


        'First, delete the entry if it exists...
        NewCmdText = "DELETE FROM CompositeFeeds_DefaultJalnenex WHERE CompositeName = ? AND Source = ? AND SourceID = ? AND Mill_ID = ? AND FeedName = ? AND FeedSource = ? AND FeedSourceID = ? AND FeedMill_ID = ?"
        ' The default and optimisation amounts are deleted and written last, after both chemical
        ' rows. A failure in either chemical insert throws before this delete runs, which leaves
        ' this table's existing row untouched.
        With RecordCMD
            ' Removes any earlier defaults row for this same ingredient under this same composite.
            ' The eight parameters match its WHERE clause exactly as they matched the two chemical
            ' deletes.
            .Connection = tempconn
            Try
                .CommandText = NewCmdText
            Catch ex As Exception
                Throw New System.ApplicationException(ex.Message)
            End Try
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                Throw New System.ApplicationException(ex.Message)
            End Try
        End With

        ' MinCompAmt and MaxCompAmt come first. Next is one default amount per group in the order
        ' LDC, LBC, DC, RH, GF, DP, then a Min/Max pair per group in that same order. A new group
        ' must be added at matching positions in both the column list and the value list.
        NewCmdText = "INSERT INTO CompositeFeeds_DefaultJalnenex (CompositeName, Source, SourceID, Mill_ID, FeedName, FeedSource, FeedSourceID, FeedMill_ID, MinCompAmt, MaxCompAmt, LDC_DefaultAmt, LBC_DefaultAmt, DC_DefaultAmt, RH_DefaultAmt, GF_DefaultAmt, DP_DefaultAmt, LDC_Opt_Min, LDC_Opt_Max, LBC_Opt_Min, LBC_Opt_Max, DC_Opt_Min, DC_Opt_Max, RH_Opt_Min, RH_Opt_Max, GF_Opt_Min, GF_Opt_Max, DP_Opt_Min, DP_Opt_Max) VALUES (?, ?, ?, ?, ?, ?, ?, ?, " & newFd.MinCompAmt.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.MaxCompAmt.ToString(Globalization.CultureInfo.InvariantCulture) _
            & ", " & newFd.LDC_DefaultAmt.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.LBC_DefaultAmt.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.DC_DefaultAmt.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.RH_DefaultAmt.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.GF_DefaultAmt.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.DP_DefaultAmt.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.LDC_Opt_Min.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.LDC_Opt_Max.ToString(Globalization.CultureInfo.InvariantCulture) _
            & ", " & newFd.LBC_Opt_Min.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.LBC_Opt_Max.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.DC_Opt_Min.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.DC_Opt_Max.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.RH_Opt_Min.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.RH_Opt_Max.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.GF_Opt_Min.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.GF_Opt_Max.ToString(Globalization.CultureInfo.InvariantCulture) _
            & ", " & newFd.DP_Opt_Min.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & newFd.DP_Opt_Max.ToString(Globalization.CultureInfo.InvariantCulture) & ")"

        ' Here the defaults and optimisation limits row is written, with MinCompAmt first, as its
        ' column list sets out.
        With RecordCMD
            .Connection = tempconn
            Try
                .CommandText = NewCmdText
            Catch ex As Exception
                Throw New System.ApplicationException(ex.Message)
            End Try
            Try
                ' This is the fifth and last statement. A failure here undoes the four earlier
                ' steps, so the ingredient keeps the rows it had before the call.
                .ExecuteNonQuery()
            Catch ex As Exception
                Throw New System.ApplicationException(ex.Message)
            End Try
        End With
        ' Commit is the last step inside the Try, and only when it returns do the three deletes
        ' and two inserts become permanent together. If Commit itself throws, control goes to the
        ' Catch, which then calls Rollback.
        Tx.Commit()
        Catch
            ' Tx is set only after BeginTransaction succeeds. Every failure from then on undoes
            ' the statements already run: for example, a failed Chemical_II insert removes the
            ' Chemical insert and restores both deleted chemical rows. Failures in Open skip this
            ' line.
            If Tx IsNot Nothing Then Tx.Rollback()
            ' A bare Throw rethrows the caught exception unchanged. Callers see
            ' ApplicationException for statement errors, and the provider's original exception for
            ' connection or transaction errors.
            Throw
        Finally
            ' Dispose closes the connection on every way out of the Try, whether after Commit,
            ' after Rollback, or after a failed Open.
            tempconn.Dispose()
            ' The command is disposed after its connection, once no further statement can run on
            ' it.
            RecordCMD.Dispose()
        End Try

    End Sub

#End Region

End Module

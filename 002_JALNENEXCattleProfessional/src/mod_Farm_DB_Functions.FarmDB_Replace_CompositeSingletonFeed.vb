' Copies an edited single feed's values into every composite feed that lists it as an ingredient,
' in the database reached through the shared connection Sim_CN. A SELECT on CompositeFeeds finds
' each composite row whose ingredient key matches the feed: name, source, source ID and mill ID.
' It copies the composite keys into lists and closes the reader. Each composite then gets its own
' transaction, which updates its ingredient row in CompositeFeeds, deletes that ingredient's rows
' from CompositeFeedData1 to CompositeFeedData4, inserts fresh rows built from the passed feed,
' and commits. All SQL is built as text, with single quotes doubled, numbers written in invariant
' culture and dates placed between # signs.
Imports JALNENEX.Cattle_Class_Library
Imports JALNENEX.Cattle.Professional.mod_RegionalSettingsCode
Imports JALNENEX.Cattle.Professional.mod_Sim_DB_Functions
Imports System.Data.OleDb
Imports System.IO

Partial Module mod_Farm_DB_Functions
    ''' <summary>
    ''' newFd supplies both the ingredient key used for matching and every value written. Its Name,
    ''' Source, SourceID and Mill_ID must equal the values already stored in CompositeFeeds. No
    ''' statement here sets the FeedName, FeedSource, FeedSourceID or FeedMill_ID columns, so a feed
    ''' whose key fields were changed matches no rows, and the method then writes nothing. Any
    ''' database error propagates to the caller after the current composite's transaction is rolled
    ''' back.
    ''' </summary>
    Public Sub FarmDB_Replace_CompositeSingletonFeed(ByVal newFd As clsFeed)
        'Gets data from the CompositeFeeds table on the FarmDB for changed singleton feed. It then updates
        ' the singleton feed name and price data in all CompositeFeeds.
        Dim tQ As String 'Access query string
        ' Used only for the initial SELECT. Later statements create their own commands in Using
        ' blocks bound to the transaction.
        Dim tCmd As OleDbCommand
        ' Holds the SELECT results only until the four key lists below are filled, then is closed
        ' and cleared before any write runs.
        Dim oRead As OleDbDataReader
        ' This list and the next three are parallel. Index j in each refers to the same
        ' CompositeFeeds row, so they must always be added to together and read with the same
        ' index.
        Dim CompFdNames As New List(Of String) 'Used to store Composite feed names.
        Dim CompFdSource As New List(Of String) 'Used to store Composite feed source.
        Dim CompFdSID As New List(Of String) 'Used to store Composite feed SourceID.
        Dim CompFdMID As New List(Of String) 'Used to store Composite feed Mill_IDs.
        ' Quote-escaped copies of the current composite's four key parts. They are reset on each
        ' loop pass and reused in the UPDATE, in every DELETE and in every INSERT for that
        ' composite.
        Dim tCompFdName As String, tCompFdSource As String, tCompFdSID As String, tCompFdMID As String
        ' tQ1 to tQ4 are each used twice per composite: first for the DELETE on the matching data
        ' table, then overwritten with the INSERT for that same table. tQ5 holds the
        ' CompositeFeeds UPDATE.
        Dim tQ1 As String, tQ2 As String, tQ3 As String, tQ4 As String, tQ5 As String
        ' Single quotes are doubled so the value can sit inside a quoted SQL literal. For example,
        ' Farmer's Mix becomes Farmer''s Mix, which the database reads back as Farmer's Mix. These
        ' four escaped parts form the ingredient key in every WHERE clause below.
        Dim tSglFdName As String = Replace(newFd.Name, "'", "''")
        Dim tSglSource As String = Replace(newFd.Source, "'", "''")
        Dim tSglSID As String = Replace(newFd.SourceID, "'", "''")
        Dim tSglMillID As String = Replace(newFd.Mill_ID, "'", "''")

        ' The connection is opened only when its state is Closed. Any other state is used as it
        ' stands, and nothing in this method closes the connection again.
        If Sim_CN.State = ConnectionState.Closed Then Sim_CN.Open()  'Open connection to farm.mdb file. 
        'Next get all composite feeds that use this feed in any slot. Create array of Composite names, Sources, SourceIDs
        ' and Mill_IDs with this singleton feed used in any slot.
        tQ = "SELECT CompositeName, Source, SourceID, Mill_ID FROM CompositeFeeds " &
                "WHERE FeedName = '" & tSglFdName & "' AND " &
                      "FeedSource = '" & tSglSource & "' AND " &
                      "FeedSourceID = '" & tSglSID & "' AND " &
                      "FeedMill_ID = '" & tSglMillID & "'"
        ' The SELECT's results list every composite that uses this feed. A composite that holds
        ' the feed in more than one CompositeFeeds row is returned once per row.
        tCmd = New OleDbCommand(tQ, Sim_CN)
        ' Rows are read into the lists, and the reader is closed before any write starts. The loop
        ' below therefore works from a fixed set of keys and never writes while this reader is
        ' still open on the connection.
        oRead = tCmd.ExecuteReader

        ' With no matching rows the loop body never runs and the lists stay empty. The If further
        ' down then skips all writes.
        Do While oRead.Read
            ' The field values arrive as Object and are converted to String when added. A DBNull
            ' in any of these four columns cannot convert, so it raises an exception before
            ' anything has been written.
            CompFdNames.Add(oRead("CompositeName")) 'Add composite feed name to list of composite feed names.
            CompFdSource.Add(oRead("Source")) 'Add composite feed source to list of composite feed sources.
            CompFdSID.Add(oRead("SourceID")) 'Add composite feed SourceID to list of composite feed SourceIDs.
            CompFdMID.Add(oRead("Mill_ID")) 'Add composite feed Mill_ID to list of composite feed Mill_IDs.
        Loop
        ' The reader is closed first and the command disposed after it. Both variables are then
        ' cleared so that no later code reuses them.
        oRead.Close()
        tCmd.Dispose()
        oRead = Nothing
        tCmd = Nothing

        ' Guards the whole write phase. When no composite uses this feed, the method returns with
        ' the database unchanged and the connection left open.
        If CompFdNames.Count > 0 Then
            Dim j As Integer
            ' Each pass handles one composite in its own transaction. A composite key listed twice
            ' is processed twice. Each pass deletes every matching data row and inserts one, so
            ' after both passes each data table holds exactly one row for that composite and
            ' ingredient pair.
            For j = 0 To CompFdNames.Count - 1 'Process all composite feeds with singleton feed in any slot.
                ' The stored composite key is escaped the same way as the feed key, so names
                ' containing apostrophes still match their rows.
                tCompFdName = Replace(CompFdNames.Item(j), "'", "''")
                tCompFdSource = Replace(CompFdSource.Item(j), "'", "''")
                tCompFdSID = Replace(CompFdSID.Item(j), "'", "''")
                tCompFdMID = Replace(CompFdMID.Item(j), "'", "''")
                ' tFd is the variable the statements below read feed values from. It is reassigned
                ' from newFd on every pass and set to Nothing at the end of the pass.
                Dim tFd As clsFeed = newFd
                ' Each date goes through To_US_Date_Format, and then every period in the result is
                ' turned into a slash. This gives a date literal with slash separators to place
                ' between the # delimiters the UPDATE uses. The same conversion is applied to all
                ' three dates.
                Dim tLCLD As String = To_US_Date_Format(newFd.LastUpdateDate)
                tLCLD = tLCLD.Replace(".", "/")
                Dim tPLUD As String = To_US_Date_Format(newFd.Price_LastUpdateDate)
                tPLUD = tPLUD.Replace(".", "/")
                Dim tACD As String = To_US_Date_Format(newFd.JALNENEX_CreateDate)
                tACD = tACD.Replace(".", "/")
                ' Every numeric value goes through CSng and is then formatted with
                ' InvariantCulture, so the decimal separator is always a period. Under a
                ' comma-decimal culture, 12.5 would otherwise be written as 12,5, which the SQL
                ' would read as two separate values. The UPDATE changes only price, date,
                ' identifier, type and amount columns. The composite and ingredient key columns
                ' are left as they are.
                tQ5 = "UPDATE CompositeFeeds " &
                        "SET WorkingPrice = " & CSng(newFd.WorkingPrice).ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                            "LastUpdateDate = #" & tLCLD & "#, " &
                            "LastEditedBy = '" & Replace(tFd.LastEditedBy, "'", "''") & "', " &
                            "Price_LastUpdateDate = #" & tPLUD & "#, " &
                            "JALNENEX_Name = '" & Replace(tFd.JALNENEX_Name, "'", "''") & "', " &
                            "JALNENEX_SourceID = '" & Replace(tFd.JALNENEX_SourceID, "'", "''") & "', " &
                            "JALNENEX_CreateDate = #" & tACD & "#, " &
                            "TAG_ID = '" & Replace(tFd.TAG_ID, "'", "''") & "', " &
                            "Alt_ID_1 = '" & Replace(tFd.Alt_ID_1, "'", "''") & "', " &
                            "Alt_ID_2 = '" & Replace(tFd.Alt_ID_2, "'", "''") & "', " &
                            "Alt_ID_3 = '" & Replace(tFd.Alt_ID_3, "'", "''") & "', " &
                            "Alt_ID_4 = '" & Replace(tFd.Alt_ID_4, "'", "''") & "', " &
                            "Product_Type = '" & Replace(tFd.Product_Type, "'", "''") & "', " &
                            "MinCompAmt = " & CSng(tFd.MinCompAmt).ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                            "MaxCompAmt = " & CSng(tFd.MaxCompAmt).ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                            "LDC_DefaultAmt = " & CSng(tFd.LDC_DefaultAmt).ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                            "LBC_DefaultAmt = " & CSng(tFd.LBC_DefaultAmt).ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                            "DC_DefaultAmt = " & CSng(tFd.DC_DefaultAmt).ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                            "RH_DefaultAmt = " & CSng(tFd.RH_DefaultAmt).ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                            "GF_DefaultAmt = " & CSng(tFd.GF_DefaultAmt).ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                            "DP_DefaultAmt = " & CSng(tFd.DP_DefaultAmt).ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                            "LDC_Opt_Min = " & CSng(tFd.LDC_Opt_Min).ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                            "LDC_Opt_Max = " & CSng(tFd.LDC_Opt_Max).ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                            "LBC_Opt_Min = " & CSng(tFd.LBC_Opt_Min).ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                            "LBC_Opt_Max = " & CSng(tFd.LBC_Opt_Max).ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                            "DC_Opt_Min = " & CSng(tFd.DC_Opt_Min).ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                            "DC_Opt_Max = " & CSng(tFd.DC_Opt_Max).ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                            "RH_Opt_Min = " & CSng(tFd.RH_Opt_Min).ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                            "RH_Opt_Max = " & CSng(tFd.RH_Opt_Max).ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                            "GF_Opt_Min = " & CSng(tFd.GF_Opt_Min).ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                            "GF_Opt_Max = " & CSng(tFd.GF_Opt_Max).ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                            "DP_Opt_Min = " & CSng(tFd.DP_Opt_Min).ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                            "DP_Opt_Max = " & CSng(tFd.DP_Opt_Max).ToString(Globalization.CultureInfo.InvariantCulture) & " " &
                        "WHERE CompositeName = '" & tCompFdName & "' AND " &
                            "Source = '" & tCompFdSource & "' AND " &
                            "SourceID = '" & tCompFdSID & "' AND " &
                            "Mill_ID = '" & tCompFdMID & "' AND " &
                            "FeedName = '" & tSglFdName & "' AND " &
                            "FeedSource = '" & tSglSource & "' AND " &
                            "FeedSourceID = '" & tSglSID & "' AND " &
                            "FeedMill_ID = '" & tSglMillID & "'"
                ' The WHERE clause names both the composite key and the singleton key. Only the
                ' row for this ingredient inside this composite is changed, and rows for the
                ' composite's other ingredients keep their values. This update runs before the
                ' data tables are rebuilt and is undone with them if a later step fails.
                Dim tTrans As OleDbTransaction = Sim_CN.BeginTransaction()
                ' The update, the four deletes and the four inserts share this Try, so any failure
                ' among them reaches the Catch below, which rolls back.
                Try
                ' Each command is given tTrans. ADO.NET refuses to run a command on a connection
                ' with a pending local transaction unless the command carries that transaction.
                Using tCmd3C As New OleDbCommand(tQ5, Sim_CN, tTrans)
                    ' The affected-row count is not checked. An UPDATE that matches no row leaves
                    ' the table unchanged and raises no error.
                    tCmd3C.ExecuteNonQuery()
                End Using

                ' Removes the first data table's row for this ingredient in this composite,
                ' matching on all eight key parts. The fresh row is inserted after all four
                ' deletes have run.
                tQ1 = "DELETE FROM CompositeFeedData1 WHERE CompositeName = '" & tCompFdName & "' AND " &
                                                           "Source = '" & tCompFdSource & "' AND " &
                                                           "SourceID = '" & tCompFdSID & "' AND " &
                                                           "Mill_ID = '" & tCompFdMID & "' AND " &
                                                           "FeedName = '" & tSglFdName & "' AND " &
                                                           "FeedSource = '" & tSglSource & "' AND " &
                                                           "FeedSourceID = '" & tSglSID & "' AND " &
                                                           "FeedMill_ID = '" & tSglMillID & "'"
                ' Deletes and inserts run as separate commands inside one transaction per
                ' composite. If a later insert fails, the row this delete removed is restored by
                ' the rollback.
                Using tCmd4C As New OleDbCommand(tQ1, Sim_CN, tTrans)
                    ' Zero deleted rows is not an error, so a composite with no existing data row
                    ' still gets a new row inserted later.
                    tCmd4C.ExecuteNonQuery()
                End Using

                ' The second data table is cleared with the same eight-part key as the first, so
                ' the tables stay aligned on which composite and ingredient pairs they hold.
                tQ2 = "DELETE FROM CompositeFeedData2 WHERE CompositeName = '" & tCompFdName & "' AND " &
                                                           "Source = '" & tCompFdSource & "' AND " &
                                                           "SourceID = '" & tCompFdSID & "' AND " &
                                                           "Mill_ID = '" & tCompFdMID & "' AND " &
                                                           "FeedName = '" & tSglFdName & "' AND " &
                                                           "FeedSource = '" & tSglSource & "' AND " &
                                                           "FeedSourceID = '" & tSglSID & "' AND " &
                                                           "FeedMill_ID = '" & tSglMillID & "'"
                ' Runs in the same transaction. If it fails, the first table's delete and the
                ' CompositeFeeds update are rolled back with it.
                Using tCmd5C As New OleDbCommand(tQ2, Sim_CN, tTrans)
                    tCmd5C.ExecuteNonQuery()
                End Using

                ' The third data table is cleared with the same eight-part key.
                tQ3 = "DELETE FROM CompositeFeedData3 WHERE CompositeName = '" & tCompFdName & "' AND " &
                                                           "Source = '" & tCompFdSource & "' AND " &
                                                           "SourceID = '" & tCompFdSID & "' AND " &
                                                           "Mill_ID = '" & tCompFdMID & "' AND " &
                                                           "FeedName = '" & tSglFdName & "' AND " &
                                                           "FeedSource = '" & tSglSource & "' AND " &
                                                           "FeedSourceID = '" & tSglSID & "' AND " &
                                                           "FeedMill_ID = '" & tSglMillID & "'"
                ' Like the other deletes, this runs inside tTrans and is undone if any later
                ' insert fails.
                Using tCmd6C As New OleDbCommand(tQ3, Sim_CN, tTrans)
                    tCmd6C.ExecuteNonQuery()
                End Using

                ' The fourth and last delete. After it runs, none of the four data tables holds a
                ' row for this ingredient in this composite until the inserts below run.
                tQ4 = "DELETE FROM CompositeFeedData4 WHERE CompositeName = '" & tCompFdName & "' AND " &
                                                           "Source = '" & tCompFdSource & "' AND " &
                                                           "SourceID = '" & tCompFdSID & "' AND " &
                                                           "Mill_ID = '" & tCompFdMID & "' AND " &
                                                           "FeedName = '" & tSglFdName & "' AND " &
                                                           "FeedSource = '" & tSglSource & "' AND " &
                                                           "FeedSourceID = '" & tSglSID & "' AND " &
                                                           "FeedMill_ID = '" & tSglMillID & "'"
                ' Once this completes, all four tables are ready for the inserts. Any exception so
                ' far passes to the outer Catch unchanged, because only the inserts are wrapped to
                ' rethrow with a new message.
                Using tCmd7C As New OleDbCommand(tQ4, Sim_CN, tTrans)
                    tCmd7C.ExecuteNonQuery()
                End Using

                ' An empty FeedDataSource is stored as a single space, so the inserted value is
                ' never zero-length. A value that already has text is written as given, after
                ' quote escaping.
                Dim tStr As String = tFd.FeedDataSource
                If tStr = "" Then tStr = " "

                ' There are nineteen columns and nineteen values, in the same order. Adding a
                ' column means adding its value at the same position. CStr writes the Boolean
                ' fields as True or False, which Access SQL accepts as literals. LabSubmissionDate
                ' gets the same date handling as the dates in the UPDATE.
                tQ1 = "INSERT INTO CompositeFeedData1 (CompositeName, Source, SourceID, Mill_ID, FeedName, FeedSource, FeedSourceID, FeedMill_ID, FeedType, VaryDM, BasePrice, Purchased, OnFarm, Available, Density, FeedDataSource, Lab, LabSampleID, LabSubmissionDate) VALUES ('" &
                      tCompFdName & "', '" & tCompFdSource & "', '" & tCompFdSID & "', '" & tCompFdMID & "', '" & Replace(tFd.Name, "'", "''") & "', '" & Replace(tFd.Source, "'", "''") & "', '" & Replace(tFd.SourceID, "'", "''") & "', '" & Replace(tFd.Mill_ID, "'", "''") & "', '" & Replace(tFd.FeedType, "'", "''") & "', " &
                      CStr(tFd.VaryDM) & ", " & CSng(tFd.BasePrice).ToString(Globalization.CultureInfo.InvariantCulture) & ", " & CStr(tFd.Purchased) & ", " &
                      CStr(tFd.OnFarm) & ", " & CStr(tFd.Available) & ", " & CSng(tFd.Density).ToString(Globalization.CultureInfo.InvariantCulture) & ", '" & Replace(tStr, "'", "''") & "', '" & Replace(tFd.Lab, "'", "''") & "', '" & Replace(tFd.LabSampleID, "'", "''") & "', " &
                      "#" & To_US_Date_Format(tFd.LabSubmissionDate).Replace(".", "/") & "#)"
                ' The column list and the value list run in the same order, with every value
                ' passed through CSng and written in invariant culture. The eight key values at
                ' the start repeat the composite key and the feed's own re-escaped key, which
                ' equal the parts used in the deletes.
                tQ2 = "INSERT INTO CompositeFeedData2 (CompositeName, Source, SourceID, Mill_ID, FeedName, FeedSource, FeedSourceID, FeedMill_ID, DM, Conc, Forage, CP, SP, NPN, ADIP, NDIP, NFC, Acetic, Propionic, Butyric, Lactic, OtherOAs, Sugar, Starch, SolFiber, ADF, NDF, peNDF, Lignin, Ash, L1_RUP_1X, EE, TFA_EE, TFA_DM, Glycerol, Pigment, C12_0, C14_0, C16_0, " &
                      "C16_1, C18_0, C18_1_Trans, C18_1_Cis, C18_2, C18_3, C18_4, DHA, EPA, DPA, OtherLipid, CHO_A1_kd, CHO_A2_kd, CHO_A3_kd, CHO_A4_kd, CHO_B1_kd, CHO_B2_kd, CHO_B3_kd, CHO_C_kd, Prot_A_kd, Prot_B1_kd, Prot_B2_kd, Prot_B3_kd, Prot_C_kd, LipolysisRate, AdjFactor, CHO_A1_ID, CHO_A2_ID, CHO_A3_ID, CHO_A4_ID, CHO_B1_ID, CHO_B2_ID, " &
                                                     "CHO_B3_ID, CHO_C_ID, Prot_A_ID, Prot_B1_ID, Prot_B2_ID, Prot_B3_ID, Prot_C_ID, Fat_ID, Ash_ID, C12_0_ID, C14_0_ID, C16_0_ID, " &
                                                     "C16_1_ID, C18_0_ID, C18_1_Trans_ID, C18_1_Cis_ID, C18_2_ID, C18_3_ID, C18_4_ID, DHA_ID, EPA_ID, DPA_ID, OtherLipid_ID, NEl_3X) VALUES ('" &
                      tCompFdName & "', '" & tCompFdSource & "', '" & tCompFdSID & "', '" & tCompFdMID & "', '" & Replace(tFd.Name, "'", "''") & "', '" & Replace(tFd.Source, "'", "''") & "', '" & Replace(tFd.SourceID, "'", "''") & "', '" & Replace(tFd.Mill_ID, "'", "''") & "', " &
                      CSng(tFd.DM).ToString(Globalization.CultureInfo.InvariantCulture) & ", " & CSng(tFd.Conc).ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      CSng(tFd.Forage).ToString(Globalization.CultureInfo.InvariantCulture) & ", " & CSng(tFd.CP).ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      CSng(tFd.SP).ToString(Globalization.CultureInfo.InvariantCulture) & ", " & CSng(tFd.NPN).ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      CSng(tFd.ADIP).ToString(Globalization.CultureInfo.InvariantCulture) & ", " & CSng(tFd.NDIP).ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      CSng(tFd.NFC).ToString(Globalization.CultureInfo.InvariantCulture) & ", " & CSng(tFd.Acetic).ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      CSng(tFd.Propionic).ToString(Globalization.CultureInfo.InvariantCulture) & ", " & CSng(tFd.Butyric).ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      CSng(tFd.Lactic).ToString(Globalization.CultureInfo.InvariantCulture) & ", " & CSng(tFd.OtherOas).ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      CSng(tFd.Sugar).ToString(Globalization.CultureInfo.InvariantCulture) & ", " & CSng(tFd.Starch).ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      CSng(tFd.SolFiber).ToString(Globalization.CultureInfo.InvariantCulture) & ", " & CSng(tFd.ADF).ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      CSng(tFd.NDF).ToString(Globalization.CultureInfo.InvariantCulture) & ", " & CSng(tFd.peNDF).ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      CSng(tFd.Lignin).ToString(Globalization.CultureInfo.InvariantCulture) & ", " & CSng(tFd.Ash).ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      CSng(tFd.L1_RUP_1X).ToString(Globalization.CultureInfo.InvariantCulture) & ", " & CSng(tFd.EE).ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      CSng(tFd.TFA_EE).ToString(Globalization.CultureInfo.InvariantCulture) & ", " & CSng(tFd.TFA_DM).ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      CSng(tFd.Glycerol).ToString(Globalization.CultureInfo.InvariantCulture) & ", " & CSng(tFd.Pigment).ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      CSng(tFd.C12_0).ToString(Globalization.CultureInfo.InvariantCulture) & ", " & CSng(tFd.C14_0).ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      CSng(tFd.C16_0).ToString(Globalization.CultureInfo.InvariantCulture) & ", " & CSng(tFd.C16_1).ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      CSng(tFd.C18_0).ToString(Globalization.CultureInfo.InvariantCulture) & ", " & CSng(tFd.C18_1_Trans).ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      CSng(tFd.C18_1_Cis).ToString(Globalization.CultureInfo.InvariantCulture) & ", " & CSng(tFd.C18_2).ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      CSng(tFd.C18_3).ToString(Globalization.CultureInfo.InvariantCulture) & ", " & CSng(tFd.C18_4).ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      CSng(tFd.DHA).ToString(Globalization.CultureInfo.InvariantCulture) & ", " & CSng(tFd.EPA).ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      CSng(tFd.DPA).ToString(Globalization.CultureInfo.InvariantCulture) & ", " & CSng(tFd.OtherLipid).ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      CSng(tFd.CHO_A1_kd).ToString(Globalization.CultureInfo.InvariantCulture) & ", " & CSng(tFd.CHO_A2_kd).ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      CSng(tFd.CHO_A3_kd).ToString(Globalization.CultureInfo.InvariantCulture) & ", " & CSng(tFd.CHO_A4_kd).ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      CSng(tFd.CHO_B1_kd).ToString(Globalization.CultureInfo.InvariantCulture) & ", " & CSng(tFd.CHO_B2_kd).ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      CSng(tFd.CHO_B3_kd).ToString(Globalization.CultureInfo.InvariantCulture) & ", " & CSng(tFd.CHO_C_kd).ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      CSng(tFd.Prot_A_kd).ToString(Globalization.CultureInfo.InvariantCulture) & ", " & CSng(tFd.Prot_B1_kd).ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      CSng(tFd.Prot_B2_kd).ToString(Globalization.CultureInfo.InvariantCulture) & ", " & CSng(tFd.Prot_B3_kd).ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      CSng(tFd.Prot_C_kd).ToString(Globalization.CultureInfo.InvariantCulture) & ", " & CSng(tFd.LipolysisRate).ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      CSng(tFd.AdjFactor).ToString(Globalization.CultureInfo.InvariantCulture) & ", " & CSng(tFd.CHO_A1_ID).ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      CSng(tFd.CHO_A2_ID).ToString(Globalization.CultureInfo.InvariantCulture) & ", " & CSng(tFd.CHO_A3_ID).ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      CSng(tFd.CHO_A4_ID).ToString(Globalization.CultureInfo.InvariantCulture) & ", " & CSng(tFd.CHO_B1_ID).ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      CSng(tFd.CHO_B2_ID).ToString(Globalization.CultureInfo.InvariantCulture) & ", " & CSng(tFd.CHO_B3_ID).ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      CSng(tFd.CHO_C_ID).ToString(Globalization.CultureInfo.InvariantCulture) & ", " & CSng(tFd.Prot_A_ID).ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      CSng(tFd.Prot_B1_ID).ToString(Globalization.CultureInfo.InvariantCulture) & ", " & CSng(tFd.Prot_B2_ID).ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      CSng(tFd.Prot_B3_ID).ToString(Globalization.CultureInfo.InvariantCulture) & ", " & CSng(tFd.Prot_C_ID).ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      CSng(tFd.Fat_ID).ToString(Globalization.CultureInfo.InvariantCulture) & ", " & CSng(tFd.Ash_ID).ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      CSng(tFd.C12_0_ID).ToString(Globalization.CultureInfo.InvariantCulture) & ", " & CSng(tFd.C14_0_ID).ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      CSng(tFd.C16_0_ID).ToString(Globalization.CultureInfo.InvariantCulture) & ", " & CSng(tFd.C16_1_ID).ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      CSng(tFd.C18_0_ID).ToString(Globalization.CultureInfo.InvariantCulture) & ", " & CSng(tFd.C18_1_Trans_ID).ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      CSng(tFd.C18_1_Cis_ID).ToString(Globalization.CultureInfo.InvariantCulture) & ", " & CSng(tFd.C18_2_ID).ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      CSng(tFd.C18_3_ID).ToString(Globalization.CultureInfo.InvariantCulture) & ", " & CSng(tFd.C18_4_ID).ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      CSng(tFd.DHA_ID).ToString(Globalization.CultureInfo.InvariantCulture) & ", " & CSng(tFd.EPA_ID).ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      CSng(tFd.DPA_ID).ToString(Globalization.CultureInfo.InvariantCulture) & ", " & CSng(tFd.OtherLipid_ID).ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      CSng(tFd.NEl_3X).ToString(Globalization.CultureInfo.InvariantCulture) & ")"
                ' Values up to Lys pass through CSng. From Arg onward each property is formatted
                ' directly with InvariantCulture, so those values are written at whatever numeric
                ' type the feed class defines. The column count and order must stay matched to the
                ' value list when either one is changed.
                tQ3 = "INSERT INTO CompositeFeedData3 (CompositeName, Source, SourceID, Mill_ID, FeedName, FeedSource, FeedSourceID, FeedMill_ID, Ca, P, Mg, K, S, Na, Cl, Fe, Zn, Cu, Mn, Se, Co, I, VitA, VitD, VitE, Met, Lys, Arg, Thr, Leu, Ile, Val, His, Phe, Trp, Leucine, Isoleucine, Valine, Ca_BioAvail, P_BioAvail, Mg_BioAvail, K_BioAvail, S_BioAvail, Na_BioAvail, Cl_BioAvail, Fe_BioAvail, Zn_BioAvail, Cu_BioAvail, Mn_BioAvail, " &
                                                         "Se_BioAvail, Co_BioAvail, I_BioAvail, VitA_BioAvail, VitD_BioAvail, VitE_BioAvail, Monensin, Lasalocid, Decoquinate, Yeast, Beta_Agonist, Virginiamycin, Aureomycin, Chlortetracycline, " &
                                                         "Oxytetracycline, Salinomycin, Zinc_Bacitracin, Niacin, Biotin, Choline, Chromium, Org_Chromium, Org_Zinc, Org_Copper, Org_Manganese, Org_Selenium, Org_Cobalt, Enzymes, Toxin_Binders, Flavor, Inputted_DCAD1, Inputted_DCAD2) VALUES ('" &
                      tCompFdName & "', '" & tCompFdSource & "', '" & tCompFdSID & "', '" & tCompFdMID & "', '" & Replace(tFd.Name, "'", "''") & "', '" & Replace(tFd.Source, "'", "''") & "', '" & Replace(tFd.SourceID, "'", "''") & "', '" & Replace(tFd.Mill_ID, "'", "''") & "', " &
                      CSng(tFd.Ca).ToString(Globalization.CultureInfo.InvariantCulture) & ", " & CSng(tFd.P).ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      CSng(tFd.Mg).ToString(Globalization.CultureInfo.InvariantCulture) & ", " & CSng(tFd.K).ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      CSng(tFd.S).ToString(Globalization.CultureInfo.InvariantCulture) & ", " & CSng(tFd.Na).ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      CSng(tFd.Cl).ToString(Globalization.CultureInfo.InvariantCulture) & ", " & CSng(tFd.Fe).ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      CSng(tFd.Zn).ToString(Globalization.CultureInfo.InvariantCulture) & ", " & CSng(tFd.Cu).ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      CSng(tFd.Mn).ToString(Globalization.CultureInfo.InvariantCulture) & ", " & CSng(tFd.Se).ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      CSng(tFd.Co).ToString(Globalization.CultureInfo.InvariantCulture) & ", " & CSng(tFd.I).ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      CSng(tFd.VitA).ToString(Globalization.CultureInfo.InvariantCulture) & ", " & CSng(tFd.VitD).ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      CSng(tFd.VitE).ToString(Globalization.CultureInfo.InvariantCulture) & ", " & CSng(tFd.Met).ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      CSng(tFd.Lys).ToString(Globalization.CultureInfo.InvariantCulture) & ", " & tFd.Arg.ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      tFd.Thr.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & tFd.Leu.ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      tFd.Ile.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & tFd.Val.ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      tFd.His.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & tFd.Phe.ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      tFd.Trp.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & tFd.Leucine.ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      tFd.Isoleucine.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & tFd.Valine.ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      tFd.Ca_BioAvail.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & tFd.P_BioAvail.ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      tFd.Mg_BioAvail.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & tFd.K_BioAvail.ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      tFd.S_BioAvail.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & tFd.Na_BioAvail.ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      tFd.Cl_BioAvail.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & tFd.Fe_BioAvail.ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      tFd.Zn_BioAvail.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & tFd.Cu_BioAvail.ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      tFd.Mn_BioAvail.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & tFd.Se_BioAvail.ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      tFd.Co_BioAvail.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & tFd.I_BioAvail.ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      tFd.VitA_BioAvail.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & tFd.VitD_BioAvail.ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      tFd.VitE_BioAvail.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & tFd.Monensin.ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      tFd.Lasalocid.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & tFd.Decoquinate.ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      tFd.Yeast.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & tFd.Beta_Agonist.ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      tFd.Virginiamycin.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & tFd.Aureomycin.ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      tFd.Chlortetracycline.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & tFd.Oxytetracycline.ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      tFd.Salinomycin.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & tFd.Zinc_Bacitracin.ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      tFd.Niacin.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & tFd.Biotin.ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      tFd.Choline.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & tFd.Chromium.ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      tFd.Org_Chromium.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & tFd.Org_Zinc.ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      tFd.Org_Copper.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & tFd.Org_Manganese.ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      tFd.Org_Selenium.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & tFd.Org_Cobalt.ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      tFd.Enzymes.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & tFd.Toxin_Binders.ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      tFd.Flavor.ToString(Globalization.CultureInfo.InvariantCulture) & "," & tFd.Inputted_DCAD1.ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      tFd.Inputted_DCAD2.ToString(Globalization.CultureInfo.InvariantCulture) & ")"
                ' The first data value here comes from the feed's Inputted_RUP property but goes
                ' into the RUP column. Property names and column names are not always the same, so
                ' matching is by position in the two lists. All values are formatted directly with
                ' InvariantCulture, without CSng.
                tQ4 = "INSERT INTO CompositeFeedData4 (CompositeName, Source, SourceID, Mill_ID, FeedName, FeedSource, FeedSourceID, FeedMill_ID, RUP, Urea, Vegetable_Fat, Animal_Protein, Inputted_NEg, Inputted_NEm, Inputted_TDN, Salt, Organic_Fe, Carotene, Beta_Carotene, Thiamine, Amprolium, Bambermycin, Fenbendazole, MGA, " &
                                                         "Neomycin_Base, Rabon, Rumatel, Tylosin, Tilmicosin, EDDI, Altosid, Clarifly, Zilpaterol, Natural_Vit_E, TSI, Gosypol, Molybdenum, Aflatoxin_B1, " &
                                                         "Aflatoxin_B2, Aflatoxin_G1, Aflatoxin_G2, Vomitoxin, DON_3_Acetyl, DON_15_Acetyl, Zearalenone, Ochratoxin, " &
                                                         "T2, Fumonisin_B1, Fumonisin_B2, Fumonisin_B3, Mold, Ergot, Slaframine, Patulin, Citrinin, P_Avail, uNDF, dNDF_x, dStarch2, dStarch7, dNDF_In_Vitro_Hours, " &
                                                         "uNDF_For_CHO_C, dNDF_12HR, dNDF_30HR, dNDF_72HR, dNDF_120HR, dNDF_240HR, Use_UN_Ross, RUN_Ross, IUN_Ross, CP_NPN, BMD, Sulfamethazine, Laidlomycin, " &
                                                         "Poloxalene, Ractopamine, Menadione, Vit_C, Riboflavin, PantothenicAcid, Pyridoxine, FolicAcid, Vit_B12, Calibrate_Starch, Calibrate_Fiber, " &
                                                         "GPN, FPN) VALUES ('" &
                      tCompFdName & "', '" & tCompFdSource & "', '" & tCompFdSID & "', '" & tCompFdMID & "', '" & Replace(tFd.Name, "'", "''") & "', '" & Replace(tFd.Source, "'", "''") & "', '" & Replace(tFd.SourceID, "'", "''") & "', '" & Replace(tFd.Mill_ID, "'", "''") & "', " &
                      tFd.Inputted_RUP.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & tFd.Urea.ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      tFd.Vegetable_Fat.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & tFd.Animal_Protein.ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      tFd.Inputted_NEg.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & tFd.Inputted_NEm.ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      tFd.Inputted_TDN.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & tFd.Salt.ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      tFd.Organic_Fe.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & tFd.Carotene.ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      tFd.Beta_Carotene.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & tFd.Thiamine.ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      tFd.Amprolium.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & tFd.Bambermycin.ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      tFd.Fenbendazole.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & tFd.MGA.ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      tFd.Neomycin_Base.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & tFd.Rabon.ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      tFd.Rumatel.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & tFd.Tylosin.ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      tFd.Tilmicosin.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & tFd.EDDI.ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      tFd.Altosid.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & tFd.Clarifly.ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      tFd.Zilpaterol.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & tFd.Natural_Vit_E.ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      tFd.TSI.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & tFd.Gosypol.ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      tFd.Molybdenum.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & tFd.Aflatoxin_B1.ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      tFd.Aflatoxin_B2.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & tFd.Aflatoxin_G1.ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      tFd.Aflatoxin_G2.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & tFd.Vomitoxin.ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      tFd.DON_3_Acetyl.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & tFd.DON_15_Acetyl.ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      tFd.Zearalenone.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & tFd.Ochratoxin.ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      tFd.T2.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & tFd.Fumonisin_B1.ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      tFd.Fumonisin_B2.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & tFd.Fumonisin_B3.ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      tFd.Mold.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & tFd.Ergot.ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      tFd.Slaframine.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & tFd.Patulin.ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      tFd.Citrinin.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & tFd.P_Avail.ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      tFd.uNDF.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & tFd.dNDF_x.ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      tFd.dStarch2.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & tFd.dStarch7.ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      tFd.dNDF_In_Vitro_Hours.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & tFd.uNDF_For_CHO_C.ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      tFd.dNDF_12HR.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & tFd.dNDF_30HR.ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      tFd.dNDF_72HR.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & tFd.dNDF_120HR.ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      tFd.dNDF_240HR.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & tFd.Use_UN_Ross.ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      tFd.RUN_Ross.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & tFd.IUN_Ross.ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      tFd.CP_NPN.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & tFd.BMD.ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      tFd.Sulfamethazine.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & tFd.Laidlomycin.ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      tFd.Poloxalene.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & tFd.Ractopamine.ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      tFd.Menadione.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & tFd.Vit_C.ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      tFd.Riboflavin.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & tFd.PantothenicAcid.ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      tFd.Pyridoxine.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & tFd.FolicAcid.ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      tFd.Vit_B12.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & tFd.Calibrate_Starch.ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      tFd.Calibrate_Fiber.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & tFd.GPN.ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                      tFd.FPN.ToString(Globalization.CultureInfo.InvariantCulture) & ")"
                ' The four inserts run in order from CompositeFeedData1 to CompositeFeedData4. A
                ' failure is rethrown as an ApplicationException that carries only the message
                ' text, without the original exception attached. The loop stops there. Composites
                ' handled in earlier passes keep their changes and later composites are not
                ' touched. The current composite's update, deletes and inserts are rolled back,
                ' so it keeps its old CompositeFeeds row and data rows.
                Try
                    ' Each insert has its own Try so that a failure is reported with a prefixed
                    ' message. The new exception still passes through the outer Catch, which rolls
                    ' back the whole composite.
                    Using oCmd As New OleDbCommand(tQ1, Sim_CN, tTrans)
                        oCmd.ExecuteNonQuery()
                    End Using
                Catch ex As Exception
                    ' The message is the literal Error prefix followed by the provider's message.
                    ' The original exception object is not passed on.
                    Throw New ApplicationException("Error: " & ex.Message)
                End Try

                Try
                    Using oCmd As New OleDbCommand(tQ2, Sim_CN, tTrans)
                        oCmd.ExecuteNonQuery()
                    End Using
                Catch ex As Exception
                    ' Same handling as the first insert: a fixed prefix and the provider message
                    ' only.
                    Throw New ApplicationException("Error: " & ex.Message)
                End Try

                Try
                    Using oCmd As New OleDbCommand(tQ3, Sim_CN, tTrans)
                        oCmd.ExecuteNonQuery()
                    End Using
                Catch ex As Exception
                    ' Unlike the first two inserts, the prefix here is not the literal text Error.
                    ' The message still carries only the provider's message after it.
                    Throw New ApplicationException(RM.GetString("Error") & ": " & ex.Message)
                End Try

                Try
                    Using oCmd As New OleDbCommand(tQ4, Sim_CN, tTrans)
                        oCmd.ExecuteNonQuery()
                    End Using
                Catch ex As Exception
                    ' Handled the same way as the third insert. A failure here still undoes the
                    ' three inserts that have already run for this composite.
                    Throw New ApplicationException(RM.GetString("Error") & ": " & ex.Message)
                End Try
                ' The commit runs only after the update, all four deletes and all four inserts
                ' have succeeded. Each composite is committed on its own, so a later composite's
                ' failure cannot undo this one.
                tTrans.Commit()
                Catch
                    ' The rollback restores this composite's CompositeFeeds row and its four data
                    ' rows as they were before the pass.
                    tTrans.Rollback()
                    ' A bare Throw rethrows the caught exception as it is. Callers therefore see
                    ' either the ApplicationException from an insert or the original exception
                    ' from the update or a delete.
                    Throw
                Finally
                    ' The transaction is disposed on both the success path and the failure path.
                    ' The next pass starts a new one on the same connection.
                    tTrans.Dispose()
                End Try
                ' Clearing tFd has no effect on later passes, because the next pass assigns it
                ' from newFd again before reading any values.
                tFd = Nothing
            Next
        End If
    End Sub


End Module

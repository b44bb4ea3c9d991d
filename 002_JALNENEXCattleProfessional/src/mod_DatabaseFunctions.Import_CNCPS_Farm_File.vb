' Turns a chosen CNCPS farm file into a farm file for this program and opens it. The import copies
' the file into the current farms folder and reopens the copy exclusively under the program's farm
' password. It then upgrades the schema in a fixed order: it adds columns, moves per-feed edit
' data and prices from the FeedData tables onto CompositeFeeds and FarmFeeds, and creates the
' optimizer and recipe-output tables. Default optimizer rows are seeded for each cattle group
' before the farm is loaded and given default ration outputs. A second routine saves the current
' farm as a settings file by copying it and then adjusting the copy.
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports FarPoint.Win.Spread
Imports System.Collections.Generic
Imports ADOX
Imports JALNENEX.Cattle_Class_Library
Imports System.Data.OleDb.OleDbConnection
Imports System.IO

Partial Module mod_DatabaseFunctions


    ''' <summary>
    ''' Any failure after the connection opens is rethrown as an ApplicationException carrying the
    ''' inner message, and the outer Finally closes the connection. The copied file remains in the
    ''' farms folder with whatever steps had already run.
    ''' </summary>
    Sub Import_CNCPS_Farm_File()
#Region " CNCPS File Setup "
        ' If the CNCPS subfolder is missing it is created, but the dialog starts in the parent
        ' folder because the new folder is empty.
        CNCPS_FarmFilesFolderPath = My.Settings.JALNENEX_dotCattle_FolderPath + "\CNCPS Farm Files"
        Dim InitialDirectory As String
        If IO.Directory.Exists(CNCPS_FarmFilesFolderPath) Then
            InitialDirectory = CNCPS_FarmFilesFolderPath
        Else
            IO.Directory.CreateDirectory(CNCPS_FarmFilesFolderPath)
            InitialDirectory = My.Settings.JALNENEX_dotCattle_FolderPath
        End If
        With MainForm.OpenFileDialog
            .Title = "Import CNCPS Farm"
            .InitialDirectory = InitialDirectory
            .Filter = "CNCPS Farm Files|*.cncps"
            .FileName = ""
            ' Cancelling the dialog skips everything, so no file is copied and no progress bar is
            ' shown.
            If .ShowDialog <> DialogResult.Cancel Then
                Dim CNCPS_File_Path As String = .FileName
                MainForm.StartProgress("Converting CNCPS File", 100)
                MainForm.IncrementProgress(10, "")
                ' Only the name derived from this replaced path is used. The folder part is
                ' discarded on the next lines, so the new file always lands in
                ' Current_Farms_Folder_Path.
                Dim newFarmFilePathAndName As String = CNCPS_File_Path.Replace("cncps", "jalnenex_cattle_pro")
                Dim newFarmName As String = AddTimeDateStampToFarmName(GetCleanFarmName(newFarmFilePathAndName), True)
                newFarmFilePathAndName = Current_Farms_Folder_Path + "\" + newFarmName
                MainForm.IncrementProgress(10, "")
                ' File.Copy is called without an overwrite flag, so it throws if a file of that
                ' name already exists. Every later edit goes to the copy, and the chosen .cncps
                ' file is left unchanged.
                System.IO.File.Copy(CNCPS_File_Path, newFarmFilePathAndName)
                Dim db_password As String = "<CNCPS_DB_PASSWORD>"
                ' Mode=12 asks Jet for exclusive share mode, which is what ALTER DATABASE PASSWORD
                ' needs. It also keeps any other connection off the file until this one closes.
                Dim ConnectionString As String = DB_Provider + "Data Source=" + newFarmFilePathAndName + ";Jet OLEDB:Database Password=" + db_password + ";Mode=12"
                Dim conn As OleDbConnection = Nothing
                If newFarmFilePathAndName <> "" Then
                    conn = New OleDbConnection(ConnectionString)
                End If
                Try
                If conn.State = ConnectionState.Closed Then conn.Open()

                ' Swaps the copy's password for FarmFilePwd so the normal farm loader can open it
                ' later. Any error from the swap is ignored and the import carries on with the
                ' open session.
                Dim sql As String = "ALTER DATABASE PASSWORD [" + FarmFilePwd + "] [" + db_password + "]"
                Dim cmd As OleDbCommand = New OleDbCommand(sql, conn)
                Try
                    cmd.ExecuteNonQuery()
                Catch ex As Exception
                    'ignore exception
                End Try
                cmd.Dispose()
                cmd = Nothing
#End Region

                ' Unlike the environment column further down, these schema steps do not tolerate
                ' existing columns. If the file already has them, the ALTER fails and the whole
                ' import stops.
                sql = "ALTER TABLE Farm ADD COLUMN FarmFileVersion INTEGER, UseMilkComponentPricing BIT, " +
                          "ProteinPrice SINGLE, FatPrice SINGLE, OtherSolidsPrice SINGLE, " +
                          "TotalPremiums SINGLE, TotalDeductions SINGLE"
                cmd = New OleDbCommand(sql, conn)
                Try
                    cmd.ExecuteNonQuery()
                Catch ex As Exception
                    Throw New ApplicationException(ex.Message)
                End Try
                cmd.Dispose()
                cmd = Nothing

                ' Stamps every Farm row as file version 13 and starts milk component pricing
                ' switched off with all component prices, premiums and deductions at zero.
                sql = "UPDATE Farm SET FarmFileVersion = 13, UseMilkComponentPricing = FALSE, ProteinPrice = 0, FatPrice = 0, OtherSolidsPrice = 0, TotalPremiums = 0, TotalDeductions = 0"
                cmd = New OleDbCommand(sql, conn)
                Try
                    cmd.ExecuteNonQuery()
                Catch ex As Exception
                    Throw New ApplicationException(ex.Message)
                End Try
                cmd.Dispose()
                cmd = Nothing

                ' These columns must exist before the loop below copies LastUpdateDate,
                ' LastEditedBy and BasePrice into them from CompositeFeedData1.
                sql = "ALTER TABLE CompositeFeeds ADD COLUMN LastUpdateDate DATE, LastEditedBy STRING, WorkingPrice SINGLE, IndependentWorkingPrice BIT, Unlockable BIT"
                cmd = New OleDbCommand(sql, conn)
                Try
                    cmd.ExecuteNonQuery()
                Catch ex As Exception
                    Throw New ApplicationException(ex.Message)
                End Try
                cmd.Dispose()
                cmd = Nothing

                ' These are parallel lists, so index i in each list belongs to the same source
                ' row. They must stay equal in length for the index-based updates below.
                Dim cf_CFname_List As New List(Of String),
                cf_source_list As New List(Of String),
                cf_sourceID_list As New List(Of String),
                f_feedName_list As New List(Of String),
                f_source_List As New List(Of String),
                f_sourceID_list As New List(Of String),
                LastUpdateDateList As New List(Of Date),
                LastEditedByList As New List(Of String),
                BasePriceList As New List(Of Single)
                ' The whole table is read into memory first because the OleDb provider allows only
                ' one active reader on a connection. The updates therefore cannot run while the
                ' reader is still open.
                sql = "SELECT * FROM CompositeFeedData1"
                cmd = New OleDbCommand(sql, conn)
                Dim reader As OleDbDataReader
                Try
                    reader = cmd.ExecuteReader
                Catch ex As Exception
                    Throw New ApplicationException("Error getting info from CompositeFeedData1: " + ex.Message)
                End Try
                ' Each of these columns must be non-null. A DBNull cannot convert to String, Date
                ' or Single, and the resulting error ends the import.
                While reader.Read()
                    cf_CFname_List.Add(reader("CompositeName"))
                    cf_source_list.Add(reader("Source"))
                    cf_sourceID_list.Add(reader("SourceID"))
                    f_feedName_list.Add(reader("FeedName"))
                    f_source_List.Add(reader("FeedSource"))
                    f_sourceID_list.Add(reader("FeedSourceID"))
                    LastUpdateDateList.Add(reader("LastUpdateDate"))
                    LastEditedByList.Add(reader("LastEditedBy"))
                    BasePriceList.Add(reader("BasePrice"))
                End While
                reader.Close()
                cmd.Dispose()
                reader = Nothing
                cmd = Nothing

                ' Several CompositeFeedData1 rows that share a composite name, source and source
                ' ID collapse to one ID here. For example, three rows for the same composite give
                ' three GetFeedID calls but only one entry in cf_IDs.
                Dim cf_IDs As New List(Of String)
                If cf_CFname_List.Count > 0 Then
                    For i = 0 To cf_CFname_List.Count - 1
                        Dim _cf_ID As String = GetFeedID(cf_CFname_List(i), cf_source_list(i), cf_sourceID_list(i), DefaultMillID)
                        If Not cf_IDs.Contains(_cf_ID) Then
                            cf_IDs.Add(_cf_ID)
                        End If
                    Next
                End If

                If cf_CFname_List.Count > 0 Then
                    For i = 0 To cf_CFname_List.Count - 1
                        ' The date is inlined as a Jet #...# literal in US order, and the price is
                        ' written with invariant culture so 12.5 stays "12.5" rather than "12,5".
                        ' The remaining values go through ? placeholders, which OleDb binds by
                        ' position, not by name. The AddWithValue calls therefore must follow the
                        ' order of the question marks.
                        sql = "UPDATE CompositeFeeds SET LastUpdateDate = #" + To_US_Date_Format(LastUpdateDateList(i)) + "#, LastEditedBy = ?, " +
                        "WorkingPrice = " + BasePriceList(i).ToString(System.Globalization.CultureInfo.InvariantCulture) + ", IndependentWorkingPrice = TRUE, Unlockable = TRUE WHERE " +
                        "CompositeName = ? AND Source = ? AND SourceID = ? AND FeedName = ?" +
                        " AND FeedSource = ? AND FeedSourceID = ?"
                        cmd = New OleDbCommand(sql, conn)
                        cmd.Parameters.AddWithValue("@LastEditedBy", LastEditedByList(i))
                        cmd.Parameters.AddWithValue("@CompositeName", cf_CFname_List(i))
                        cmd.Parameters.AddWithValue("@Source", cf_source_list(i))
                        cmd.Parameters.AddWithValue("@SourceID", cf_sourceID_list(i))
                        cmd.Parameters.AddWithValue("@FeedName", f_feedName_list(i))
                        cmd.Parameters.AddWithValue("@FeedSource", f_source_List(i))
                        cmd.Parameters.AddWithValue("@FeedSourceID", f_sourceID_list(i))
                        Try
                            cmd.ExecuteNonQuery()
                        Catch ex As Exception
                            Throw New ApplicationException(ex.Message)
                        End Try
                        cmd.Dispose()
                        cmd = Nothing
                    Next
                End If

                ' This drop has to come after the copy loop above, because the loop reads these
                ' two columns from the in-memory lists taken before the drop.
                sql = "ALTER TABLE CompositeFeedData1 DROP COLUMN LastUpdateDate, LastEditedBy"
                cmd = New OleDbCommand(sql, conn)
                Try
                    cmd.ExecuteNonQuery()
                Catch ex As Exception
                    Throw New ApplicationException(ex.Message)
                End Try
                cmd.Dispose()
                cmd = Nothing

                sql = "ALTER TABLE FarmFeeds ADD COLUMN LastUpdateDate DATE, LastEditedBy STRING, WorkingPrice SINGLE, IndependentWorkingPrice BIT, Unlockable BIT"
                cmd = New OleDbCommand(sql, conn)
                Try
                    cmd.ExecuteNonQuery()
                Catch ex As Exception
                    Throw New ApplicationException(ex.Message)
                End Try
                cmd.Dispose()
                cmd = Nothing

                ' FarmFeeds rows matching a composite ID are stamped with the current time, a
                ' blank editor and a zero working price. If the same feed also appears in
                ' FeedData1, the later loop overwrites these values.
                If cf_IDs.Count > 0 Then
                    For i = 0 To cf_IDs.Count - 1
                        Dim _cfFeedName = GetFeedName(cf_IDs(i))
                        Dim _cfSource = GetSource(cf_IDs(i))
                        Dim _cfSourceID = GetSourceID(cf_IDs(i))
                        sql = "UPDATE FarmFeeds SET LastUpdateDate = #" + To_US_Date_Format(Now) + "#, LastEditedBy = '" + "" + "', " +
                        "WorkingPrice = 0" + ", IndependentWorkingPrice = TRUE, Unlockable = TRUE WHERE FeedName = ? AND Source = ? AND SourceID = ?"
                        cmd = New OleDbCommand(sql, conn)
                        ' A missing name, source or source ID from the lookup helpers is sent as
                        ' an empty string, so the WHERE clause simply matches nothing.
                        cmd.Parameters.AddWithValue("@FeedName", If(_cfFeedName, ""))
                        cmd.Parameters.AddWithValue("@Source", If(_cfSource, ""))
                        cmd.Parameters.AddWithValue("@SourceID", If(_cfSourceID, ""))
                        Try
                            cmd.ExecuteNonQuery()
                        Catch ex As Exception
                            Throw New ApplicationException(ex.Message)
                        End Try
                        cmd.Dispose()
                        cmd = Nothing
                    Next
                End If

                ' The per-feed lists are recreated for the FeedData1 pass. cf_IDs and the
                ' composite lists are not reused after this point.
                f_feedName_list = New List(Of String)
                f_source_List = New List(Of String)
                f_sourceID_list = New List(Of String)
                LastUpdateDateList = New List(Of Date)
                LastEditedByList = New List(Of String)
                BasePriceList = New List(Of Single)
                sql = "SELECT * FROM FeedData1"
                cmd = New OleDbCommand(sql, conn)
                Try
                    reader = cmd.ExecuteReader
                Catch ex As Exception
                    Throw New ApplicationException("Error getting info from CompositeFeedData1: " + ex.Message)
                End Try
                While reader.Read()
                    f_feedName_list.Add(reader("FeedName"))
                    f_source_List.Add(reader("Source"))
                    f_sourceID_list.Add(reader("SourceID"))
                    LastUpdateDateList.Add(reader("LastUpdateDate"))
                    LastEditedByList.Add(reader("LastEditedBy"))
                    BasePriceList.Add(reader("BasePrice"))
                End While
                reader.Close()
                cmd.Dispose()
                reader = Nothing
                cmd = Nothing

                ' Sets each plain feed's working price from its BasePrice in FeedData1, keeping
                ' the original date and editor. FarmFeeds rows found in neither table keep nulls
                ' in the new columns.
                If f_feedName_list.Count > 0 Then
                    For i = 0 To f_feedName_list.Count - 1
                        sql = "UPDATE FarmFeeds SET LastUpdateDate = #" + To_US_Date_Format(LastUpdateDateList(i)) + "#, LastEditedBy = ?, " +
                        "WorkingPrice = " + BasePriceList(i).ToString(System.Globalization.CultureInfo.InvariantCulture) + ", IndependentWorkingPrice = TRUE, Unlockable = TRUE WHERE " +
                        "FeedName = ? AND Source = ? AND SourceID = ?"
                        cmd = New OleDbCommand(sql, conn)
                        cmd.Parameters.AddWithValue("@LastEditedBy", LastEditedByList(i))
                        cmd.Parameters.AddWithValue("@FeedName", f_feedName_list(i))
                        cmd.Parameters.AddWithValue("@Source", f_source_List(i))
                        cmd.Parameters.AddWithValue("@SourceID", f_sourceID_list(i))
                        Try
                            cmd.ExecuteNonQuery()
                        Catch ex As Exception
                            Throw New ApplicationException(ex.Message)
                        End Try
                        cmd.Dispose()
                        cmd = Nothing
                    Next
                End If
                ' As with the composite table, this drop depends on the values having been copied
                ' out by the loop above.
                sql = "ALTER TABLE FeedData1 DROP COLUMN LastUpdateDate, LastEditedBy"
                cmd = New OleDbCommand(sql, conn)
                Try
                    cmd.ExecuteNonQuery()
                Catch ex As Exception
                    Throw New ApplicationException(ex.Message)
                End Try
                cmd.Dispose()
                cmd = Nothing

                ' Records the running program's assembly version, which makes the upgraded file
                ' look like one this program produced.
                sql = "UPDATE Farm SET ProgramVersion = '" + My.Application.Info.Version.ToString + "'"
                cmd = New OleDbCommand(sql, conn)
                Try
                    cmd.ExecuteNonQuery()
                Catch ex As Exception
                    Throw New ApplicationException(ex.Message)
                End Try
                cmd.Dispose()
                cmd = Nothing

                ' One row per feed for a location and cattle pair, filled in below for groups that
                ' have a recipe.
                sql = "CREATE TABLE OptimizerFeedConstraints(LocationName STRING, CattleName STRING, FeedID STRING, Selected BIT, Cost SINGLE, MinVal SINGLE, MaxVal SINGLE)"
                cmd = New OleDbCommand(sql, conn)
                Try
                    cmd.ExecuteNonQuery()
                Catch ex As Exception
                    Throw New ApplicationException(ex.Message)
                End Try
                cmd.Dispose()
                cmd = Nothing

                ' One row per location and cattle pair, holding the optimizer defaults that are
                ' inserted below.
                sql = "CREATE TABLE OptimizerSettings(LocationName STRING, CattleName STRING, OptType STRING, SearchType STRING, NumSolutions INTEGER, " +
                "PenaltyFunction STRING, PopulationSize INTEGER, MutationRate SINGLE, PenaltyFunctionC1 INTEGER, PenaltyFunctionC2 INTEGER, ResultsInDM BIT)"
                cmd = New OleDbCommand(sql, conn)
                Try
                    cmd.ExecuteNonQuery()
                Catch ex As Exception
                    Throw New ApplicationException(ex.Message)
                End Try
                cmd.Dispose()
                cmd = Nothing

                ' This table stays empty during the import. Ration outputs are written after the
                ' farm loads, through FarmDB_Set_Ration_Outputs.
                sql = "CREATE TABLE RecipeOutputs(LocationName STRING, CattleName STRING, OutputName STRING, SafeMinVal SINGLE, " +
                "MinVal SINGLE, MaxVal SINGLE, SafeMaxVal SINGLE, InOptimizer BIT, Visible BIT)"
                cmd = New OleDbCommand(sql, conn)
                Try
                    cmd.ExecuteNonQuery()
                Catch ex As Exception
                    Throw New ApplicationException(ex.Message)
                End Try
                cmd.Dispose()
                cmd = Nothing

                sql = "DROP TABLE OptFCs, OptNCs"
                cmd = New OleDbCommand(sql, conn)
                Try
                    cmd.ExecuteNonQuery()
                Catch ex As Exception
                    Throw New ApplicationException(ex.Message)
                End Try
                cmd.Dispose()
                cmd = Nothing

                ' These are parallel lists with one entry per Cattle_Inputs row. A null RecipeName
                ' is stored as an empty string so the recipe check below can use Trim.
                Dim LocationList As New List(Of String),
                CattleList As New List(Of String),
                RecipeList As New List(Of String)

                sql = "SELECT CattleName, LocationName, RecipeName FROM Cattle_Inputs"
                cmd = New OleDbCommand(sql, conn)
                Try
                    reader = cmd.ExecuteReader
                Catch ex As Exception
                    Throw New ApplicationException("Error getting info from Cattle_Inputs: " + ex.Message)
                End Try
                While reader.Read()
                    LocationList.Add(reader("LocationName"))
                    CattleList.Add(reader("CattleName"))
                    If Not (IsDBNull(reader("RecipeName"))) Then
                        RecipeList.Add(reader("RecipeName"))
                    Else
                        RecipeList.Add("")
                    End If
                End While
                reader.Close()
                cmd.Dispose()
                reader = Nothing
                cmd = Nothing

                Dim CurrentLocation, CurrentCattleGroup, _feedName, _source, _sourceID As String
                Dim CurrentRecipeFeedIDs As List(Of String)
                Dim FeedIDDict As Dictionary(Of String, Single)
                Dim defMillID As String = DefaultMillID
                If LocationList.Count > 0 Then
                    For i = 0 To LocationList.Count - 1
                        CurrentLocation = LocationList(i)
                        CurrentCattleGroup = CattleList(i)
                        ' Resetting the list to Nothing stops a group without a recipe from
                        ' inheriting the previous group's feed IDs, which would give it copied
                        ' constraint rows.
                        CurrentRecipeFeedIDs = Nothing
                        If Trim(RecipeList(i)) <> "" Then

                            CurrentRecipeFeedIDs = New List(Of String)
                            sql = "SELECT FeedName, Source, SourceID FROM RecipeFeeds WHERE RecipeName = ?"
                            cmd = New OleDbCommand(sql, conn)
                            cmd.Parameters.AddWithValue("@RecipeName", RecipeList(i))
                            Try
                                reader = cmd.ExecuteReader
                            Catch ex As Exception
                                Throw New ApplicationException("Error getting info from Cattle_Inputs: " + ex.Message)
                            End Try
                            While reader.Read()
                                _feedName = reader("FeedName")
                                _source = reader("Source")
                                _sourceID = reader("SourceID")
                                CurrentRecipeFeedIDs.Add(GetFeedID(_feedName, _source, _sourceID, defMillID))
                            End While
                            reader.Close()
                            cmd.Dispose()
                            reader = Nothing
                            cmd = Nothing
                        End If
                        ' The FarmFeeds price map is rebuilt for each group that has a recipe.
                        ' Feed IDs must be unique in FarmFeeds, because Dictionary.Add throws on a
                        ' repeated key. Each WorkingPrice must also be non-null to convert to
                        ' Single.
                        If IsNothing(CurrentRecipeFeedIDs) = False Then
                            FeedIDDict = New Dictionary(Of String, Single)
                            sql = "SELECT FeedName, Source, SourceID, WorkingPrice FROM FarmFeeds"
                            cmd = New OleDbCommand(sql, conn)
                            Try
                                reader = cmd.ExecuteReader
                            Catch ex As Exception
                                Throw New ApplicationException("Error getting info from FarmFeeds: " + ex.Message)
                            End Try
                            While reader.Read()
                                _feedName = reader("FeedName")
                                _source = reader("Source")
                                _sourceID = reader("SourceID")
                                Dim feedID As String = GetFeedID(_feedName, _source, _sourceID, defMillID)
                                Dim workingPrice As Single = reader("WorkingPrice")
                                FeedIDDict.Add(feedID, workingPrice)
                            End While
                            reader.Close()
                            cmd.Dispose()
                            reader = Nothing
                            cmd = Nothing
                        End If
                        If IsNothing(CurrentRecipeFeedIDs) = False Then
                            If CurrentRecipeFeedIDs.Count > 0 Then
                                ' Every recipe feed needs an entry in FeedIDDict, because the
                                ' indexer throws KeyNotFoundException for a recipe feed with no
                                ' matching FarmFeeds row.
                                For b = 0 To CurrentRecipeFeedIDs.Count - 1
                                    sql = "INSERT INTO OptimizerFeedConstraints " +
                                "(LocationName, CattleName, FeedID, Selected, Cost, MinVal, MaxVal)" +
                                "VALUES (?, ?, ?, " + CStr(True) + ", " + FeedIDDict(CurrentRecipeFeedIDs(b)).ToString(System.Globalization.CultureInfo.InvariantCulture) + " , 0, 10)"
                                    cmd = New OleDbCommand(sql, conn)
                                    cmd.Parameters.AddWithValue("@LocationName", If(CurrentLocation, ""))
                                    cmd.Parameters.AddWithValue("@CattleName", If(CurrentCattleGroup, ""))
                                    cmd.Parameters.AddWithValue("@FeedID", If(CurrentRecipeFeedIDs(b), ""))
                                    Try
                                        cmd.ExecuteNonQuery()
                                    Catch ex As Exception
                                        Throw New ApplicationException(ex.Message)
                                    End Try
                                    cmd.Dispose()
                                    cmd = Nothing
                                Next
                            End If
                        End If
                        ' Every cattle group gets one settings row, whether or not it has a
                        ' recipe. It uses cost minimisation, 10 solutions, an exponential penalty,
                        ' population 100 and mutation rate 0.35. ResultsInDM is set to -1, which
                        ' is Jet's value for True.
                        Dim _mutationRate As Single = 0.35
                        sql = "INSERT INTO OptimizerSettings " +
                            "(LocationName, CattleName, OptType, SearchType, NumSolutions, PenaltyFunction, PopulationSize, MutationRate, PenaltyFunctionC1, PenaltyFunctionC2, ResultsInDM)" +
                            " VALUES (?, ?, 'Minimize Ration Cost', 'Normal', 10, 'Exponential', 100, " + _mutationRate.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", 100, 100, -1)"
                        cmd = New OleDbCommand(sql, conn)
                        cmd.Parameters.AddWithValue("@LocationName", If(CurrentLocation, ""))
                        cmd.Parameters.AddWithValue("@CattleName", If(CurrentCattleGroup, ""))
                        Try
                            cmd.ExecuteNonQuery()
                        Catch ex As Exception
                            Throw New ApplicationException(ex.Message)
                        End Try
                        cmd.Dispose()
                        cmd = Nothing
                    Next
                End If

                ' This step alone tolerates a column that is already there, by matching the
                ' provider's "already exists" text. Other errors still stop the import.
                sql = "ALTER TABLE Locations ADD COLUMN EnvTemplateName STRING"
                cmd = New OleDbCommand(sql, conn)
                Try
                    cmd.ExecuteNonQuery()
                Catch ex As Exception
                    If ex.Message.Contains("already exists") = False Then
                        Throw New ApplicationException(ex.Message)
                    End If
                End Try

                ' Every location starts with the NONE template name, including any that already
                ' had a value.
                sql = "UPDATE Locations SET EnvTemplateName = 'NONE'"
                cmd = New OleDbCommand(sql, conn)
                Try
                    cmd.ExecuteNonQuery()
                Catch ex As Exception
                    Throw New ApplicationException(ex.Message)
                End Try

                ' The exclusive connection must be closed before Load_Farm opens the same file.
                ' Setting it to Nothing also makes the Finally block skip a second close.
                conn.Close()
                conn = Nothing
                MainForm.EndProgress("")
                Load_Farm(newFarmFilePathAndName, True, False)

                ' The ration outputs are written after the farm loads. Each Cattle_Inputs pair
                ' receives the same default output list, and a pair listed twice is written twice.
                If LocationList.Count > 0 Then
                    Dim RatOuts As List(Of RationOutput) = Create_Default_Ration_Outputs()
                    For i = 0 To LocationList.Count - 1
                        CurrentLocation = LocationList(i)
                        CurrentCattleGroup = CattleList(i)
                        FarmDB_Set_Ration_Outputs(CurrentLocation, CurrentCattleGroup, RatOuts)
                    Next
                End If
                Finally
                    ' This runs on every exit from the Try. After a failure it closes the
                    ' exclusive connection, and after success conn is already Nothing.
                    If conn IsNot Nothing Then conn.Close()
                End Try
            End If
        End With
    End Sub

    ''' <summary>Saves the farm as a settings file. The settings file only contains settings data.</summary>
    ''' <param name="SF_PathAndName">The path and name of the settings file.</param>
    ''' <param name="SF_Settings">The settings as a hashtable.</param>
    Sub SaveFarmAsSettingsFile(ByVal SF_PathAndName As String,
                               ByVal SF_Settings As System.Collections.Hashtable,
                               ByVal RO_Location As String,
                               ByVal RO_Cattle As String)
        ' The progress bar is started before the copy. The error path below ends it again before
        ' returning.
        MainForm.StartProgress("Creating Settings File", 100)
        MainForm.IncrementProgress(10, "")
        Try
            ' The copy overwrites an existing file at the target path. A failed copy shows a
            ' message and stops before the adjust step below.
            My.Computer.FileSystem.CopyFile(currentFarm, SF_PathAndName, True)
        Catch ex As Exception
            MsgBox(ex.Message)
            MainForm.EndProgress("")
            Exit Sub
        End Try
        ' The settings are applied only after a successful copy, and only the new file at
        ' SF_PathAndName is edited. currentFarm itself is never opened here.
        MainForm.IncrementProgress(30, "")
        ' Adjust_SettingsFile_DB receives the copied file's path together with the settings table
        ' and the location and cattle pair, and it adjusts that copy.
        Adjust_SettingsFile_DB(SF_PathAndName, SF_Settings, RO_Location, RO_Cattle)
        MainForm.EndProgress("")
    End Sub


End Module

' Exports and maintains the program's Access (Jet) databases through OLE DB and JRO, using
' module-level state: DB_Provider, FarmFilePwd, currentFarm, MainForm and My.Settings.
' Feedbank_Rename_Feed rewrites a feed's four-part key across every feed and composite table
' inside one transaction, and AddRenameFeedParameters fills each statement's positional
' parameters. ApplyValue, DBItem and AddVarValRow move values between readers, strings and typed
' Variable/value rows. The remaining routines delete files, Base64-encode text and compact or copy
' databases with JetEngine. Create_CNCPS_Farm_File copies currentFarm and reshapes the copy's
' schema into a CNCPS farm file.
Option Strict Off
Option Explicit On

Imports System.Data
Imports System.Data.OleDb
Imports System.Linq
Imports JRO
Imports System.IO

Partial Module mod_DatabaseFunctions

    ''' <summary>
    ''' Renames one feed, identified by the four values Name, Source, SourceID and Mill_ID, in a
    ''' feedbank file by running twelve UPDATEs on a single connection and transaction, then
    ''' commits. Errors are rethrown after rollback, and the connection is closed in every case.
    ''' </summary>
    Public Sub Feedbank_Rename_Feed(ByVal FeedLibPathName As String, ByVal Pwd As String, ByVal curName As String, ByVal curSource As String, ByVal curSourceID As String, ByVal curMill_ID As String, ByVal newName As String, ByVal newSource As String, ByVal newSourceID As String, ByVal newMill_ID As String, Optional ByVal Update_User_Date As Boolean = True)

        Dim dataProvider As String = ""
        Dim sqlString As String = ""
        Dim CN As OleDbConnection
        Dim userName As String = My.Settings.UserName
        Dim curDateTime As String = "#" & To_US_Date_Format(Now) & "#"

        ' An empty Pwd leaves the password clause out of the connection string entirely, so a
        ' password-protected feedbank opened this way fails at Open.
        If Not Pwd = "" Then
            dataProvider = DB_Provider & "Data Source=" & FeedLibPathName & ";Jet OLEDB:Database Password=" & Pwd
        Else
            dataProvider = DB_Provider & "Data Source=" & FeedLibPathName
        End If

        ' Open is outside the Try, so a failed open throws straight to the caller with nothing to
        ' roll back or close.
        CN = New OleDbConnection(dataProvider)
        CN.Open()
        Dim Trans As OleDbTransaction = Nothing
        Try
        Trans = CN.BeginTransaction()

        ' All UPDATEs run in one transaction. If one throws, every table is rolled back and keeps
        ' the old name.
        sqlString = "UPDATE Feeds SET FeedName = ?, Source = ?, SourceID = ?, Mill_ID = ? WHERE FeedName = ? AND Source = ? AND SourceID = ? AND Mill_ID = ?"
        ' A row changes only when all four current values match exactly; a feed absent from a
        ' table updates zero rows without error.
        Dim DBCmd7 As New OleDbCommand(sqlString, CN, Trans)
        ' OLE DB ignores parameter names and binds by position, so the four new values must come
        ' before the four current ones to line up with SET and then WHERE.
        AddRenameFeedParameters(DBCmd7, newName, newSource, newSourceID, newMill_ID, curName, curSource, curSourceID, curMill_ID)
        DBCmd7.ExecuteNonQuery()
        DBCmd7.Dispose()

        sqlString = "UPDATE Feeds_Chemical SET FeedName = ?, Source = ?, SourceID = ?, Mill_ID = ? WHERE FeedName = ? AND Source = ? AND SourceID = ? AND Mill_ID = ?"
        Dim DBCmd8 As New OleDbCommand(sqlString, CN, Trans)
        AddRenameFeedParameters(DBCmd8, newName, newSource, newSourceID, newMill_ID, curName, curSource, curSourceID, curMill_ID)
        DBCmd8.ExecuteNonQuery()
        DBCmd8.Dispose()

        sqlString = "UPDATE Feeds_Chemical_II SET FeedName = ?, Source = ?, SourceID = ?, Mill_ID = ? WHERE FeedName = ? AND Source = ? AND SourceID = ? AND Mill_ID = ?"
        Dim DBCmd9 As New OleDbCommand(sqlString, CN, Trans)
        AddRenameFeedParameters(DBCmd9, newName, newSource, newSourceID, newMill_ID, curName, curSource, curSourceID, curMill_ID)
        DBCmd9.ExecuteNonQuery()
        DBCmd9.Dispose()

        sqlString = "UPDATE Feeds_DefaultJalnenex SET FeedName = ?, Source = ?, SourceID = ?, Mill_ID = ? WHERE FeedName = ? AND Source = ? AND SourceID = ? AND Mill_ID = ?"
        Dim DBCmd10 As New OleDbCommand(sqlString, CN, Trans)
        AddRenameFeedParameters(DBCmd10, newName, newSource, newSourceID, newMill_ID, curName, curSource, curSourceID, curMill_ID)
        DBCmd10.ExecuteNonQuery()
        DBCmd10.Dispose()

        ' These four statements rename composites whose own identity equals the old key, using the
        ' CompositeName column instead of FeedName.
        sqlString = "UPDATE CompositeFeeds SET CompositeName = ?, Source = ?, SourceID = ?, Mill_ID = ? WHERE CompositeName = ? AND Source = ? AND SourceID = ? AND Mill_ID = ?"
        Dim DBCmd11 As New OleDbCommand(sqlString, CN, Trans)
        AddRenameFeedParameters(DBCmd11, newName, newSource, newSourceID, newMill_ID, curName, curSource, curSourceID, curMill_ID)
        DBCmd11.ExecuteNonQuery()
        DBCmd11.Dispose()

        sqlString = "UPDATE CompositeFeeds_Chemical SET CompositeName = ?, Source = ?, SourceID = ?, Mill_ID = ? WHERE CompositeName = ? AND Source = ? AND SourceID = ? AND Mill_ID = ?"
        Dim DBCmd12 As New OleDbCommand(sqlString, CN, Trans)
        AddRenameFeedParameters(DBCmd12, newName, newSource, newSourceID, newMill_ID, curName, curSource, curSourceID, curMill_ID)
        DBCmd12.ExecuteNonQuery()
        DBCmd12.Dispose()

        sqlString = "UPDATE CompositeFeeds_Chemical_II SET CompositeName = ?, Source = ?, SourceID = ?, Mill_ID = ? WHERE CompositeName = ? AND Source = ? AND SourceID = ? AND Mill_ID = ?"
        Dim DBCmd13 As New OleDbCommand(sqlString, CN, Trans)
        AddRenameFeedParameters(DBCmd13, newName, newSource, newSourceID, newMill_ID, curName, curSource, curSourceID, curMill_ID)
        DBCmd13.ExecuteNonQuery()
        DBCmd13.Dispose()

        sqlString = "UPDATE CompositeFeeds_DefaultJalnenex SET CompositeName = ?, Source = ?, SourceID = ?, Mill_ID = ? WHERE CompositeName = ? AND Source = ? AND SourceID = ? AND Mill_ID = ?"
        Dim DBCmd14 As New OleDbCommand(sqlString, CN, Trans)
        AddRenameFeedParameters(DBCmd14, newName, newSource, newSourceID, newMill_ID, curName, curSource, curSourceID, curMill_ID)
        DBCmd14.ExecuteNonQuery()
        DBCmd14.Dispose()

        ' These four statements rewrite references to the feed as an ingredient inside composites,
        ' matched on FeedSource and FeedSourceID; any new composite table needs both kinds of
        ' UPDATE.
        sqlString = "UPDATE CompositeFeeds SET FeedName = ?, FeedSource = ?, FeedSourceID = ?, Mill_ID = ? WHERE FeedName = ? AND FeedSource = ? AND FeedSourceID = ? AND Mill_ID = ?"
        Dim DBCmd15 As New OleDbCommand(sqlString, CN, Trans)
        AddRenameFeedParameters(DBCmd15, newName, newSource, newSourceID, newMill_ID, curName, curSource, curSourceID, curMill_ID)
        DBCmd15.ExecuteNonQuery()
        DBCmd15.Dispose()

        sqlString = "UPDATE CompositeFeeds_Chemical SET FeedName = ?, FeedSource = ?, FeedSourceID = ?, Mill_ID = ? WHERE FeedName = ? AND FeedSource = ? AND FeedSourceID = ? AND Mill_ID = ?"
        Dim DBCmd17 As New OleDbCommand(sqlString, CN, Trans)
        AddRenameFeedParameters(DBCmd17, newName, newSource, newSourceID, newMill_ID, curName, curSource, curSourceID, curMill_ID)
        DBCmd17.ExecuteNonQuery()
        DBCmd17.Dispose()

        sqlString = "UPDATE CompositeFeeds_Chemical_II SET FeedName = ?, FeedSource = ?, FeedSourceID = ?, Mill_ID = ? WHERE FeedName = ? AND FeedSource = ? AND FeedSourceID = ? AND Mill_ID = ?"
        Dim DBCmd22 As New OleDbCommand(sqlString, CN, Trans)
        AddRenameFeedParameters(DBCmd22, newName, newSource, newSourceID, newMill_ID, curName, curSource, curSourceID, curMill_ID)
        DBCmd22.ExecuteNonQuery()
        DBCmd22.Dispose()

        sqlString = "UPDATE CompositeFeeds_DefaultJalnenex SET FeedName = ?, FeedSource = ?, FeedSourceID = ?, Mill_ID = ? WHERE FeedName = ? AND FeedSource = ? AND FeedSourceID = ? AND Mill_ID = ?"
        Dim DBCmd23 As New OleDbCommand(sqlString, CN, Trans)
        AddRenameFeedParameters(DBCmd23, newName, newSource, newSourceID, newMill_ID, curName, curSource, curSourceID, curMill_ID)
        DBCmd23.ExecuteNonQuery()
        DBCmd23.Dispose()

        ' Nothing becomes visible to other readers of the file until this commit succeeds.
        Trans.Commit()
        Catch
            ' Trans is still Nothing if BeginTransaction itself threw, so the check avoids a
            ' NullReferenceException hiding the real error.
            If Trans IsNot Nothing Then Trans.Rollback()
            Throw
        Finally
            CN.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Adds eight parameters in SET-then-WHERE order for the rename UPDATEs; callers rely on that
    ''' order.
    ''' </summary>
    Private Sub AddRenameFeedParameters(ByVal DBCmd As OleDbCommand, ByVal newName As String, ByVal newSource As String, ByVal newSourceID As String, ByVal newMill_ID As String, ByVal curName As String, ByVal curSource As String, ByVal curSourceID As String, ByVal curMill_ID As String)
        ' Nothing is bound as "" rather than DBNull; in SQL a stored NULL never equals "", so rows
        ' with NULL key columns are not matched.
        DBCmd.Parameters.AddWithValue("@newName", If(newName, ""))
        DBCmd.Parameters.AddWithValue("@newSource", If(newSource, ""))
        DBCmd.Parameters.AddWithValue("@newSourceID", If(newSourceID, ""))
        DBCmd.Parameters.AddWithValue("@newMill_ID", If(newMill_ID, ""))
        DBCmd.Parameters.AddWithValue("@curName", If(curName, ""))
        DBCmd.Parameters.AddWithValue("@curSource", If(curSource, ""))
        DBCmd.Parameters.AddWithValue("@curSourceID", If(curSourceID, ""))
        DBCmd.Parameters.AddWithValue("@curMill_ID", If(curMill_ID, ""))
    End Sub

    ''' <summary>
    ''' Reads column Var from the current reader row. DBNull becomes "" or 0, depending on
    ''' IsNumeric. A failed read records the column name in Errors, e.g. reading Fat then Ash both
    ''' missing from an empty Errors gives "Could not pull in variables: Fat, Ash".
    ''' </summary>
    Public Function ApplyValue(DR As OleDbDataReader, Var As String, ByRef Errors As String, Optional IsNumeric As Boolean = False) As Object
        Dim Val As Object = Nothing
        Try
            Val = DR.Item(Var)
        Catch ex As Exception
            If Errors = "" Then
                Errors = "Could not pull in variables: " & Var
            Else
                Errors = Errors & ", " & Var
            End If
            Val = Nothing
        End Try
        ' IsDBNull(Nothing) is False, so after a failed read the function returns Nothing, not ""
        ' or 0.
        If IsDBNull(Val) Then
            If IsNumeric = False Then
                Val = ""
            Else
                Val = 0
            End If
        End If
        Return Val
    End Function
    ''' <summary>
    ''' Converts DBNull to ""; any other value goes back as String through Option Strict Off's
    ''' implicit conversion, which throws for values with no string conversion.
    ''' </summary>
    Public Function DBItem(Val As Object) As String
        If IsDBNull(Val) Then
            Return ""
        Else
            Return Val
        End If
    End Function

    ''' <summary>
    ''' Inserts one Variable row into TableName, storing the value in exactly one of strVal,
    ''' boolVal, dateVal or numVal. CN must already be open; no transaction is used.
    ''' </summary>
    Public Sub AddVarValRow(CN As OleDbConnection, TableName As String, Variable As String, Val As Object)
        Dim CMD As New OleDbCommand
        Dim CmdTxt As String
        CMD.Connection = CN
        ' @Variable is added first because it fills the first "?"; @strVal is added only in
        ' branches whose SQL has a second "?".
        CMD.Parameters.AddWithValue("@Variable", If(Variable, ""))
        Select Case Variable
            ' These names always go to strVal even when they look numeric, so a UserZip of "01234"
            ' keeps its leading zero instead of becoming 1234.
            Case "UserID", "UserName", "UserAddress", "UserAddress2", "UserCity", "UserState", "UserZip", "UserCountry", "UserPhone", "UserFax", "UserEmail", "CompanyName", "CompanyPhone", "CompanyFax", "Phone", "Fax", "ForagesDecimalStr", "ConcDecimalStr", "MinVitDecimalStr"
                CmdTxt = "INSERT INTO " & TableName & "(Variable, strVal) VALUES (?, ?)"
                CMD.Parameters.AddWithValue("@strVal", If(CStr(Val), ""))
            Case Else
                ' Boolean and DateTime are tested before IsNumeric, so those types reach their own
                ' columns. A String such as "3" passes IsNumeric and is stored in numVal.
                If TypeOf Val Is Boolean Then
                    CmdTxt = "INSERT INTO " & TableName & "(Variable, boolVal) VALUES (?, " & CBool(Val) & ")"
                ElseIf TypeOf Val Is DateTime Then
                    CmdTxt = "INSERT INTO " & TableName & "(Variable, dateVal) VALUES (?, #" & To_US_Date_Format(CDate(Val)) & "#)"
                ElseIf IsNumeric(Val) Then
                    ' CSng keeps about seven significant digits and the invariant culture forces a
                    ' "." separator, so 2.5 is written as 2.5 and 1234567.89 as 1234568.
                    CmdTxt = "INSERT INTO " & TableName & "(Variable, numVal) VALUES (?, " & CSng(Val).ToString(Globalization.CultureInfo.InvariantCulture) & ")"
                Else
                    CmdTxt = "INSERT INTO " & TableName & "(Variable, strVal) VALUES (?, ?)"
                    CMD.Parameters.AddWithValue("@strVal", If(CStr(Val), ""))
                End If
        End Select
        CMD.CommandText = CmdTxt
        CMD.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Deletes files matching "*." &amp; extension in the top level of directory only; subfolders
    ''' are not searched.
    ''' </summary>
    Public Sub DeleteFilesByExtension(ByVal directory As String, ByVal [extension] As String)
        ' GetFiles throws if the directory does not exist; that error is not caught.
        Dim files = System.IO.Directory.GetFiles(directory, "*." & [extension])

        For Each filePath In files

            ' A file that cannot be deleted, for example because it is locked, is skipped silently
            ' and the loop goes on.
            Try
                System.IO.File.Delete(filePath)
            Catch ex As Exception
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Returns the Base64 text of the ASCII bytes of orgText, e.g. "AB" becomes bytes 65 and 66 and
    ''' then "QUI="; Nothing gives "". Characters outside ASCII become "?" before encoding, so they
    ''' do not survive Decrypt64.
    ''' </summary>
    Public Function Encrypt64(ByVal orgText As String) As String

        If Not orgText Is Nothing Then
            Dim bytesToEncode() As Byte = System.Text.Encoding.ASCII.GetBytes(orgText)
            Dim encodedText As String = Convert.ToBase64String(bytesToEncode)
            Return encodedText
        Else
            Return ""
        End If

    End Function

    ''' <summary>
    ''' Reverses Encrypt64: decodes Base64 and reads the bytes as ASCII; Nothing gives "".
    ''' </summary>
    Public Function Decrypt64(ByVal encryptedText As String) As String

        If Not encryptedText Is Nothing Then
            ' Input that is not valid Base64 throws FormatException here, uncaught.
            Dim encodedBytes() As Byte = System.Convert.FromBase64String(encryptedText)
            Dim decodedText As String = System.Text.Encoding.ASCII.GetString(encodedBytes)
            Return decodedText
        Else
            Return ""
        End If

    End Function

    ''' <summary>
    ''' When the Auto_Compact_Farm_Files setting is on, compacts the farm file into a sibling temp
    ''' file and replaces the original with it. For example, C:\Farms\A.jalnenex_cattle_pro is
    ''' compacted to C:\Farms\A_TMP.jalnenex_cattle_pro, then moved back.
    ''' </summary>
    Public Sub CompactAccessDB(ByVal FilePathName As String)

        If My.Settings.Auto_Compact_Farm_Files Then

            Dim NewName As String
            Dim dbEngine As JetEngine
            Dim OriginalName As String
            Dim NewBDName As String

            ' The path must contain ".jalnenex_cattle_pro". Otherwise NewName equals FilePathName
            ' and the compact has no separate target.
            NewName = FilePathName.Replace(".jalnenex_cattle_pro", "_TMP.jalnenex_cattle_pro")

            OriginalName = DB_Provider & "Data Source=" & FilePathName & ";Jet OLEDB:Database Password=" & FarmFilePwd & ";Jet OLEDB:Engine Type=5"
            NewBDName = DB_Provider & "Data Source=" & NewName & ";Jet OLEDB:Database Password=" & FarmFilePwd & ";Jet OLEDB:Engine Type=5"

            ' The file must not be open elsewhere; JRO will not compact into an existing target,
            ' so a _TMP file left by an earlier failed run makes this call fail.
            dbEngine = New JetEngine
            dbEngine.CompactDatabase(OriginalName, NewBDName) 'Nombre bd original, nombre db copia.

            ' Between this Delete and the Move, the data exists only in the temp file; a failed
            ' Move leaves only NewName on disk.
            System.IO.File.Delete(FilePathName)
            System.IO.File.Move(NewName, FilePathName)

        End If
    End Sub

    ''' <summary>
    ''' Makes the copy by compacting FilePathName into NewFilePathName, so the new file is a
    ''' compacted version of the source; exceptions propagate to the caller.
    ''' </summary>
    Public Sub CopyAccessDB(ByVal FilePathName As String, ByVal NewFilePathName As String)

        Dim dbEngine As JetEngine
        dbEngine = New JetEngine
        dbEngine.CompactDatabase(FilePathName, NewFilePathName)

    End Sub

    Public Function Get_Feedbank_Name(ByVal FB_PathName As String) As String

        ' The result is the file name only, with every ".jalnenex_feedbank" removed, e.g.
        ' D:\Any\Dairy.jalnenex_feedbank gives Dairy whatever the folder is.
        Dim FBName As String

        ' The folder is removed only when the path contains exactly Feedbanks_Folder_Path followed
        ' by "\". With that folder as C:\FB, "C:\FB\Dairy.jalnenex_feedbank" gives "Dairy".
        FBName = IO.Path.GetFileName(FB_PathName).Replace(".jalnenex_feedbank", "")

        Return FBName

    End Function

    ''' <summary>
    ''' Asks for a CNCPS file name, copies currentFarm into the CNCPS Farm Files folder under a
    ''' timestamped name, then alters the copy's password, tables and columns. Returns "OK", or
    ''' "CANCEL" if the dialog is dismissed; other failures are thrown.
    ''' </summary>
    Public Function Create_CNCPS_Farm_File() As String

        Dim OK_To_Save_File As Boolean = False
        Dim FarmName_No_Path As String = ""
        ' Sets the module-level folder path as a side effect; the final file goes here, not to the
        ' folder chosen in the dialog.
        CNCPS_FarmFilesFolderPath = My.Settings.JALNENEX_dotCattle_FolderPath & "\CNCPS Farm Files"
        System.IO.Directory.CreateDirectory(CNCPS_FarmFilesFolderPath)
        With MainForm.SaveFileDialog
            .Title = "Save Current Farm in CNCPS Format"
            .InitialDirectory = CNCPS_FarmFilesFolderPath
            .FileName = GetCleanFarmName(currentFarm)
            .AddExtension = True
            .DefaultExt = ".cncps"
            .Filter = "CNCPS Farm Files|*.cncps"
            ' Keeps reopening the dialog until checkAlphaNumeric accepts the name; Cancel leaves
            ' at once with "CANCEL".
            While OK_To_Save_File = False
                If .ShowDialog() = DialogResult.OK Then
                    FarmName_No_Path = GetCleanFarmName(.FileName)
                    FarmName_No_Path = FarmName_No_Path.Replace(".cncps", "")
                    Dim NewPath As String = System.IO.Path.GetDirectoryName(.FileName)
                    OK_To_Save_File = checkAlphaNumeric(FarmName_No_Path, True)
                    If Not OK_To_Save_File Then
                        MsgBox(RM.GetString("OpCenter_2"), MsgBoxStyle.Information, RM.GetString("Invalid Farm Name"))
                    End If
                Else
                    Return "CANCEL"
                End If
            End While
        End With

        ' Guards against an empty name reaching the timestamp and copy steps.
        If FarmName_No_Path = "" Then Return "CANCEL"
        MainForm.StartProgress(RM.GetString("Saving Farm"), 100)
        MainForm.IncrementProgress(10, "")
        'Add Date timestamp to Farm Name
        Dim CNCPS_FarmFileName As String = AddTimeDateStampToFarmName(FarmName_No_Path, True).Replace("jalnenex_cattle_pro", "cncps")
        'Append the Complete Path to the new Farm file
        Dim CNCPS_FarmFilePathName = CNCPS_FarmFilesFolderPath & "\" & CNCPS_FarmFileName

        ' The progress bar runs to 100 but only 20 is added here; EndProgress in the Finally
        ' closes it.
        MainForm.IncrementProgress(10, "")

        ' File.Copy throws if the target already exists, and this happens before the Try, so
        ' progress is not ended on that path.
        System.IO.File.Copy(currentFarm, CNCPS_FarmFilePathName)

        'Connect to the New Farm
        Dim CNCPS_Farm_CN_Provider As String = DB_Provider & "Data Source=" & CNCPS_FarmFilePathName & ";Jet OLEDB:Database Password=" & FarmFilePwd & ";Mode=12"
        Dim CNCPS_Farm_CN As OleDbConnection = Nothing
        ' Mode=12 opens the copy exclusively, which Jet requires before ALTER DATABASE PASSWORD
        ' can run.
        If CNCPS_FarmFilePathName <> "" Then CNCPS_Farm_CN = New OleDbConnection(CNCPS_Farm_CN_Provider)
        Try
        If CNCPS_Farm_CN.State = ConnectionState.Closed Then CNCPS_Farm_CN.Open()

        'First fix up the password:
        Dim sqlString As String = "ALTER DATABASE PASSWORD [" & "CNCPS_FILE_PASSWORD_PLACEHOLDER" & "] [" & FarmFilePwd & "]"
        ' Jet swaps the password only if the first bracketed value matches the file's current one;
        ' any failure here is ignored and the conversion continues.
        Dim DBCmd As New OleDbCommand(sqlString, CNCPS_Farm_CN)
        Try
            DBCmd.ExecuteNonQuery()
        Catch ex As Exception
            'Do Nothing.
        End Try

        'Add the fields CNCPS Farms need to the CompositeFeedData1 table:
        sqlString = "ALTER TABLE CompositeFeedData1 ADD COLUMN LastUpdateDate DATE, LastEditedBy STRING"
        ' From here on, each step rethrows as ApplicationException with only the message. The
        ' half-converted copy then stays on disk; the connection is closed.
        DBCmd = New OleDbCommand(sqlString, CNCPS_Farm_CN)
        Try
            DBCmd.ExecuteNonQuery()
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try

        ' Every existing row gets the same timestamp and the current user name, filling the
        ' columns just added.
        sqlString = "UPDATE CompositeFeedData1 SET LastUpdateDate = #" & To_US_Date_Format(Now) & "#, LastEditedBy = ?"
        DBCmd = New OleDbCommand(sqlString, CNCPS_Farm_CN)
        DBCmd.Parameters.AddWithValue("@LastEditedBy", If(My.Settings.UserName, ""))
        Try
            DBCmd.ExecuteNonQuery()
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try

        'Delete The fields from CompositeFeeds
        sqlString = "ALTER TABLE CompositeFeeds DROP COLUMN LastUpdateDate, LastEditedBy, WorkingPrice, IndependentWorkingPrice"
        ' The same four columns leave CompositeFeeds after LastUpdateDate and LastEditedBy were
        ' added to CompositeFeedData1, so the order of these steps is fixed.
        DBCmd = New OleDbCommand(sqlString, CNCPS_Farm_CN)
        Try
            DBCmd.ExecuteNonQuery()
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try

        'Add the fields CNCPS Farms need to the FeedData1 table:
        sqlString = "ALTER TABLE FeedData1 ADD COLUMN LastUpdateDate DATE, LastEditedBy STRING"
        DBCmd = New OleDbCommand(sqlString, CNCPS_Farm_CN)
        Try
            DBCmd.ExecuteNonQuery()
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try

        sqlString = "UPDATE FeedData1 SET LastUpdateDate = #" & To_US_Date_Format(Now) & "#, LastEditedBy = ?"
        DBCmd = New OleDbCommand(sqlString, CNCPS_Farm_CN)
        DBCmd.Parameters.AddWithValue("@LastEditedBy", If(My.Settings.UserName, ""))
        Try
            DBCmd.ExecuteNonQuery()
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try

        'Delete The fields from FarmFeeds
        sqlString = "ALTER TABLE FarmFeeds DROP COLUMN LastUpdateDate, LastEditedBy, WorkingPrice, IndependentWorkingPrice"
        DBCmd = New OleDbCommand(sqlString, CNCPS_Farm_CN)
        Try
            DBCmd.ExecuteNonQuery()
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try

        'Set the Farm Version to 6.1.17
        sqlString = "UPDATE Farm SET ProgramVersion = 'CNCPS v. 6.1.17'"
        ' Overwrites ProgramVersion on every row of the Farm table with a fixed literal.
        DBCmd = New OleDbCommand(sqlString, CNCPS_Farm_CN)
        Try
            DBCmd.ExecuteNonQuery()
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try

        'Add the NC table:
        sqlString = "CREATE TABLE OptNCs(Location STRING, Cattle STRING, Name STRING, Selected BIT, perMin SINGLE, perMax SINGLE, perSafeMin SINGLE, perSafeMax SINGLE)"
        ' CREATE TABLE fails if OptNCs already exists in the copied farm, which ends the export
        ' with an ApplicationException.
        DBCmd = New OleDbCommand(sqlString, CNCPS_Farm_CN)
        Try
            DBCmd.ExecuteNonQuery()
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try

        'Add the Feed Constraints table
        sqlString = "CREATE TABLE OptFCs(Location STRING, Cattle STRING, FeedID STRING, Selected BIT, Cost SINGLE, perMin SINGLE, perMax SINGLE, perSafeMin SINGLE, perSafeMax SINGLE)"
        DBCmd = New OleDbCommand(sqlString, CNCPS_Farm_CN)
        Try
            DBCmd.ExecuteNonQuery()
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try

        'Delete the other Optimizer Tables:
        For Each tableName As String In New String() {"OptimizerFeedConstraints", "OptimizerSettings", "RecipeOutputs"}
            ' Each DROP fails if that table is absent, aborting the remaining drops and the
            ' export.
            sqlString = "DROP TABLE " & tableName
            DBCmd = New OleDbCommand(sqlString, CNCPS_Farm_CN)
            Try
                DBCmd.ExecuteNonQuery()
            Catch ex As Exception
                Throw New ApplicationException(ex.Message)
            End Try
        Next

        Finally
            ' Runs on success and on every thrown error, so the copy's exclusive lock is released
            ' and the progress display is cleared either way.
            CNCPS_Farm_CN.Close()
            MainForm.EndProgress("")
        End Try

        CNCPS_Farm_CN = Nothing

        ' "OK" is returned only after all schema steps have run without an exception.
        Return "OK"

    End Function

End Module

Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary

Module mod_Reconciling_Feeds
    Public Reconcilable_Feedbanks As clsReconcilable_Feedbanks

    Public Reconcilable_Feedbanks_FileName As String = "Reconcilable_Feedbanks.bin"
    ''' <summary>
    ''' The file is kept beside the application's executable.
    ''' </summary>
    Public Reconcilable_Feedbanks_FilePathName As String = My.Application.Info.DirectoryPath & "\Reconcilable_Feedbanks.bin"

    Public Sub Evaluate_Reconcilable_Company_Feedbanks_File()
        ' This subroutine will create a new, or add to the existing,
        ' Reconcilable_Feedbank file.

        ' Check to see if SmartData / Company FBs are reconciled with the Farm DB.
        If My.Settings.Reconcile_Company_Feedbanks Then

            ' Load the Reconcilable_Feedbanks file, if it exists.
            Dim FileLoadStatus As String
            FileLoadStatus = Load_Reconcilable_Feedbanks_File()

            ' After a fresh creation every eligible feedbank is already imported, so nothing is
            ' evaluated again.
            If FileLoadStatus = "CREATED" Then
                ' In this case, the file was loaded when the application was launched, and when it didn't exist, it was created.
                ' All Company / SmartData FBs are included in the Reconcilable_Feedbanks file at the same time it's created (see
                ' the function, Create_Reconcilable_Feedbanks_File).

                ' Therefore, there is no need to add anything to this file now (immediately after the file's been created).

            Else

                ' In this case, the file was successfully loaded, but more data might need to be added to it, or updated data.

                ' Convert the Company ID to a Factory ID.
                Dim Factory_ID As String
                Factory_ID = mod_Main.CompanyID
                ' "_ADMIN" is removed so an admin login compares equal to the factory Company
                ' stored in company-specific feedbanks.
                If Not Factory_ID = "" Then Factory_ID = Factory_ID.Replace("_ADMIN", "")

                ' Create a list of feedbanks to add to / update in / replace in the reconciling file.
                Dim Feedbanks_To_Add_Update As New List(Of String)

                ' Create a list of the Company FBs for this Factory ID.
                Dim Company_FBs As New List(Of String)

                ' Create a list of feedbanks to remove from the reconciling file.
                Dim Feedbanks_To_Remove As New List(Of String)

                ' Get the detailed information for each feedbank that might be added to or updated in the reconciling file.
                Dim FB As String
                Dim Files As System.Collections.ObjectModel.ReadOnlyCollection(Of String) = My.Computer.FileSystem.GetFiles(Feedbanks_Folder_Path, FileIO.SearchOption.SearchTopLevelOnly, "*.jalnenex_feedbank")

                ' Get the Factory FBs.
                Dim Factory_FBs As New List(Of String)
                Dim FB_NoFilePath_NoExtension As String
                For Each File As String In Files
                    ' The bare name is what Get_Feedbank_Info and Import_Reconcilable_Feedbank use
                    ' to rebuild the path. This Replace is case-sensitive, so only a lower-case
                    ' extension is stripped.
                    FB_NoFilePath_NoExtension = IO.Path.GetFileName(File).Replace(".jalnenex_feedbank", "")
                    Factory_FBs.Add(FB_NoFilePath_NoExtension)
                Next

                ' Get information about each feedbank.
                If Factory_FBs.Count > 0 Then
                    Dim Company As String
                    Dim Company_Specific As Boolean
                    Dim Creation_Date As Date
                    Dim Expiration_Date As Date
                    Dim Max_Last_Update_Date As Date
                    Dim FB_Last_DateTime_Modified As DateTime
                    Dim Valid_FB As Boolean = True      ' This variable flag indicates that the feedbank connected to was valid (even if not needed in reconciling).

                    For FB_Count As Integer = 0 To Factory_FBs.Count - 1

                        ' Set up variables and the connection to one feedbank.
                        Dim Add_Update_File As Boolean = False
                        Valid_FB = True
                        FB = Factory_FBs(FB_Count)

                        ' If this isn't the JALNENEX Feeds feedbank, then get the information from this feedbank.
                        If Not FB = "JALNENEX Feeds" Then

                            ' Correctly initialize the variables.
                            Company = ""
                            Company_Specific = False
                            ' Get_Feedbank_Info fills these ByRef. They are reset for every
                            ' feedbank so values from the previous feedbank cannot carry over when
                            ' a read fails partway.
                            Creation_Date = #1/1/1900#
                            Expiration_Date = #1/1/1900#
                            Max_Last_Update_Date = #1/1/1900#
                            FB_Last_DateTime_Modified = #1/1/1900#

                            ' Get the information from this feedbank (NOTE: to set the password, modify
                            '  the variables,  "Feedbanks_PWD"   and   "Feedbanks_Folder_Path"  in
                            '  the mod_Main module!)
                            Try
                                Get_Feedbank_Info(FB, Company, Company_Specific, Creation_Date, Expiration_Date, Max_Last_Update_Date, FB_Last_DateTime_Modified)
                            Catch Ex As Exception
                                ' If an error occurs here, then this file
                                ' (most likely a nested file, or a copy of
                                ' another feedbank) is not a valid feedbank.
                                '
                                ' In this case, don't perform anything on this
                                ' feedbank (e.g., don't add/update it in the
                                ' Reconcilable_Feedbanks file).
                                Valid_FB = False

                                ' Add the feedbank to the "to remove" list.
                                Feedbanks_To_Remove.Add(FB)

                            End Try

                            If Valid_FB Then

                                ' Only feedbanks that have not expired can be reconciled against.
                                If Expiration_Date > Now Then

                                    If Not Company = "" Then

                                        ' If this feed isn't Company-specific, or if it's specific to
                                        ' the same Company as the user's PC Company...
                                        If Not Company_Specific OrElse (Company_Specific And Factory_ID = Company) Then

                                            ' We need to check to see if this feedbank has
                                            ' been updated, or added to, since the last
                                            ' time this Factory ID's FBs were evaluated.
                                            '
                                            ' If so, then we need to update (include all
                                            ' feeds in) this feedbank.
                                            '
                                            ' First, get the current feedbank's max last update
                                            ' date from the reconciling file (if that file feedbank
                                            ' exists in the reconciling file.
                                            If Reconcilable_Feedbanks.Get_Feedbank_Last_Update_Date(FB) < Max_Last_Update_Date _
                                                OrElse Reconcilable_Feedbanks.Get_Feedbank_Date_Time_Last_Modified(FB) < FB_Last_DateTime_Modified Then

                                                ' If this current feedbank's max last update date (stored in the Reconcilable_Feedbanks file) 
                                                ' is older than the actual Max_Last_Update_Date, then the feedbank has been updated since the
                                                ' Reconcilable_Feedbanks file was last updated.  Therefore this feedbank needs to be re-imported
                                                ' into that file.

                                                Reconcilable_Feedbanks.Add_Replace_Feedbank(Import_Reconcilable_Feedbank(FB))
                                                Add_Update_File = True
                                            Else
                                                Add_Update_File = False
                                            End If

                                        Else
                                            ' Not reconciling this feedbank because the feed is specific to another Company.
                                            Add_Update_File = False
                                        End If

                                    End If

                                Else
                                    ' Not reconciling this feedbank because it has expired.
                                    Add_Update_File = False
                                End If

                                ' Add the feedbank to the "to add/update" list.
                                If Add_Update_File Then Feedbanks_To_Add_Update.Add(FB)

                            End If

                        End If

                    Next

                    ' Remove all file(s) from the reconciling file that either has no more
                    ' feeds OR are feedbanks that no longer exist.
                    If Reconcilable_Feedbanks.Feedbanks.Count > 0 Then
                        Dim Feedbanks_To_Remove_2 As New List(Of String)
                        ' After this loop the reconciling object holds only the feedbanks
                        ' reimported in this pass. Unchanged, expired, invalid, other-company and
                        ' deleted feedbanks are all removed. The names are collected first so the
                        ' collection is not changed while it is being indexed.
                        For F As Integer = 0 To Reconcilable_Feedbanks.Feedbanks.Count - 1
                            ' NOTE:
                            '   If the feedbank in the Reconcilable_Feedbank object
                            '   is NOT in the feedbanks to be added/updated list,
                            '   then remove that feedbank from the Reconcilable_Feedbank
                            '   object.
                            If Not Feedbanks_To_Add_Update.Contains(Reconcilable_Feedbanks.Feedbanks(F).Name) Then
                                Feedbanks_To_Remove_2.Add(Reconcilable_Feedbanks.Feedbanks(F).Name)
                            End If
                        Next
                        If Feedbanks_To_Remove_2.Count > 0 Then
                            For F As Integer = 0 To Feedbanks_To_Remove_2.Count - 1
                                Reconcilable_Feedbanks.Remove_Feedbank(Feedbanks_To_Remove_2(F))
                            Next
                        End If
                    End If

                End If

            End If

        End If

    End Sub

    Public Function Load_Reconcilable_Feedbanks_File() As String
        ' This function will load the Reconcilable_Feedbanks object from
        ' its file (created later when the file doesn't exist – see later code in 
        ' this function).

        ' Set the default return value.
        Load_Reconcilable_Feedbanks_File = ""

        If My.Settings.Reconcile_Company_Feedbanks Then
            ' Determine if a Reconcilable_Feedbanks file exists already.  If it exists, then
            ' simply retrieve it; if not, then create one.
            If My.Computer.FileSystem.FileExists(Reconcilable_Feedbanks_FilePathName) Then
                Dim oStream As FileStream
                Dim ReconcilableFile_Reader As New BinaryFormatter

                ' Deserialize the data stores.
                Try
                    oStream = System.IO.File.OpenRead(Reconcilable_Feedbanks_FilePathName)
                    ' The deserialized object is passed through the clsReconcilable_Feedbanks
                    ' constructor rather than used directly.
                    Reconcilable_Feedbanks = New clsReconcilable_Feedbanks(CType(ReconcilableFile_Reader.Deserialize(oStream), clsReconcilable_Feedbanks))
                    oStream.Close()
                Catch ex As Exception
                    ' The file is empty!  Therefore, simply create a new file.
                    Create_Reconcilable_Feedbanks_File()
                End Try

                ' "LOADED" is also returned after a failed read fell back to
                ' Create_Reconcilable_Feedbanks_File. Only a missing file returns "CREATED", so
                ' the caller re-evaluates a freshly built object in that case.
                Load_Reconcilable_Feedbanks_File = "LOADED"

            Else
                Create_Reconcilable_Feedbanks_File()

                Load_Reconcilable_Feedbanks_File = "CREATED"

            End If
        End If

    End Function

    Public Sub Save_Reconcilable_Feedbanks_File()

        ' Nothing is written until the object has been loaded or created.
        If Not IsNothing(Reconcilable_Feedbanks) Then
            ' Save the file.
            Dim ReconcilableFeedbanksStream As New FileStream(Reconcilable_Feedbanks_FilePathName, FileMode.Create, FileAccess.Write, FileShare.None)
            Dim Reconcilable_Feedbanks_Writer As New BinaryFormatter
            Reconcilable_Feedbanks_Writer.Serialize(ReconcilableFeedbanksStream, Reconcilable_Feedbanks)
            ReconcilableFeedbanksStream.Close()
        End If

    End Sub

    Public Sub Create_Reconcilable_Feedbanks_File()


        ' Convert the Company ID to a Factory ID.
        Dim Factory_ID As String
        Factory_ID = CompanyID
        ' "_ADMIN" is removed so an admin login compares equal to the factory Company stored in
        ' company-specific feedbanks.
        If Not Factory_ID = "" Then Factory_ID = Factory_ID.Replace("_ADMIN", "")

        ' Create a list of feedbanks to remove from the reconciling file.
        Dim Feedbanks_To_Remove As New List(Of String)

        ' Create the default Reconcilable_Feedbanks file
        Reconcilable_Feedbanks = New clsReconcilable_Feedbanks

        Dim CFs As New List(Of String)
        Dim Candidate_CFs As New List(Of String)
        Dim Files As System.Collections.ObjectModel.ReadOnlyCollection(Of String) = My.Computer.FileSystem.GetFiles(Feedbanks_Folder_Path, FileIO.SearchOption.SearchTopLevelOnly, "*.jalnenex_feedbank")

        ' resolve <file name>.JALNENEX_FEEDBANK files
        Dim File_Renamed As Boolean = False
        ' GetFiles matches the pattern without regard to case, but the Replace calls used later to
        ' strip the extension are case-sensitive. Upper-case extensions are therefore renamed to
        ' lower case by copying to a .temp file and renaming it.
        For Each File As String In Files
            If File.Contains(".JALNENEX_FEEDBANK") Then
                Dim NewFile As String = File.Replace(".JALNENEX_FEEDBANK", "") & ".temp"
                My.Computer.FileSystem.CopyFile(File, NewFile)
                My.Computer.FileSystem.DeleteFile(File)
                My.Computer.FileSystem.RenameFile(NewFile, IO.Path.GetFileName(NewFile).Replace(".temp", ".jalnenex_feedbank"))
                File_Renamed = True
            End If
        Next
        If File_Renamed Then
            ' The earlier file list is a snapshot that still holds the old upper-case names, so
            ' the folder is listed again.
            Files = My.Computer.FileSystem.GetFiles(Feedbanks_Folder_Path, FileIO.SearchOption.SearchTopLevelOnly, "*.jalnenex_feedbank")
        End If

        ' get the factory feedbanks
        For Each File As String In Files
            CFs.Add(IO.Path.GetFileName(File).Replace(".jalnenex_feedbank", ""))
        Next

        ' get information about each feedbank
        Dim FB_Name As String
        If CFs.Count > 0 Then
            Dim Company As String
            Dim Company_Specific As Boolean
            Dim Creation_Date As Date
            Dim Expiration_Date As Date
            Dim Max_Last_Update_Date As Date
            Dim FB_Last_DateTime_Modified As DateTime

            For CF_Count As Integer = 0 To CFs.Count - 1

                FB_Name = CFs(CF_Count)

                ' NOTE: To  change  the  password,   modify  the  variables,
                '  "Feedbanks_PWD"   and   "Feedbanks_Folder_Path"  in  the
                '  mod_Main module!
                If Not FB_Name = "JALNENEX Feeds" Then
                    ' Correctly initialize the variables.
                    Company = ""
                    Company_Specific = False
                    Creation_Date = #1/1/1900#
                    Expiration_Date = #1/1/1900#
                    Max_Last_Update_Date = #1/1/1900#
                    FB_Last_DateTime_Modified = #1/1/1900#

                    ' Get the feedbank info.
                    Try
                        Get_Feedbank_Info(FB_Name, Company, Company_Specific, Creation_Date, Expiration_Date, Max_Last_Update_Date, FB_Last_DateTime_Modified)
                    Catch Ex As Exception
                        ' If an error occurs here, then this file
                        ' (most likely a nested file, or a copy of
                        ' another feedbank) is not a valid feedbank.
                        '
                        ' In this case, don't perform anything on this
                        ' feedbank (e.g., don't add/update it in the
                        ' Reconcilable_Feedbanks file).

                        ' Add the feedbank to the "to remove" list.
                        Feedbanks_To_Remove.Add(FB_Name)

                        ' Company is cleared so the test below skips this feedbank even if some
                        ' properties were filled before the failure.
                        Company = ""
                    End Try

                    If Not Company = "" Then
                        ' Only feedbanks that have not expired can be reconciled against.
                        If Expiration_Date > Now Then
                            If Not Company_Specific OrElse (Company_Specific And Factory_ID = Company) Then

                                ' Only add feedbanks that are available to this Factory.

                                Dim FB As clsCompanyFeedbank
                                FB = Import_Reconcilable_Feedbank(FB_Name)
                                Reconcilable_Feedbanks.Add_Replace_Feedbank(FB)

                            End If
                        End If
                    End If

                End If

            Next
        End If

        ' Feedbanks that failed to read are only listed for the user; the rest of the file is
        ' still built.
        If Feedbanks_To_Remove.Count > 0 Then
            ' Some feedbanks were removed - notify the user.

            Dim Msg As String

            If Feedbanks_To_Remove.Count = 1 Then
                Msg = RM.GetString("The following feedbank has an issue that excludes it from reconciling:") & ControlChars.NewLine & _
                    ControlChars.NewLine & vbTab & Feedbanks_To_Remove(0)

                Msg = Msg & ControlChars.NewLine & ControlChars.NewLine & RM.GetString("Please contact JALNENEX for assistance.")

                MsgBox(Msg, MsgBoxStyle.Information, RM.GetString("Problem Feedbank Excluded"))
            Else
                Msg = RM.GetString("The following feedbanks have issues that exclude them from reconciling:") & ControlChars.NewLine
                For FB_Iter As Integer = 0 To Feedbanks_To_Remove.Count - 1
                    Msg = Msg & ControlChars.NewLine & vbTab & Feedbanks_To_Remove(FB_Iter)
                Next
                Msg = Msg & ControlChars.NewLine & ControlChars.NewLine & RM.GetString("Please contact JALNENEX for assistance.")
                MsgBox(Msg, MsgBoxStyle.Information, RM.GetString("Problem Feedbanks Excluded"))
            End If

        End If

    End Sub

    Public Function Import_Reconcilable_Feedbank(ByVal FB As String) As clsCompanyFeedbank

        Dim FB_Path As String = Feedbanks_Folder_Path & "\" & FB & ".jalnenex_feedbank"
        Dim CN_String As String
        CN_String = DB_Provider & _
                "Data Source=" & FB_Path & ";" & _
                "Jet OLEDB:Database Password=" & Feedbanks_PWD

        Dim Last_Updated As Date
        ' The file write time is stored with the imported feedbank and compared with
        ' FB_Last_DateTime_Modified the next time the feedbanks are evaluated.
        Last_Updated = My.Computer.FileSystem.GetFileInfo(FB_Path).LastWriteTime

        Dim Sql_String As String
        Dim Cmd As OleDb.OleDbCommand
        Dim Rdr As OleDb.OleDbDataReader

        Dim Name As String
        Dim Source As String
        Dim SourceID As String
        Dim Mill_ID As String
        Dim LastUpdateDate As Date
        Dim Price_LastUpdateDate As Date

        Dim New_Reconcilable_Feedbank As New clsCompanyFeedbank(FB, Last_Updated)

        Dim CN As OleDb.OleDbConnection = Nothing
        Try
            CN = New OleDb.OleDbConnection(CN_String)
        Catch ex As Exception
            MsgBox("Error setting up OleDbConnection with '" & FB & "'")
        End Try

        CN.Open()
        Sql_String = "SELECT FeedName, Source, SourceID,  Mill_ID, LastUpdateDate, Price_LastUpdateDate FROM Feeds"
        Cmd = New OleDb.OleDbCommand(Sql_String, CN)
        Rdr = Cmd.ExecuteReader

        While Rdr.Read()

            Name = Rdr.Item("FeedName")
            Source = Rdr.Item("Source")
            SourceID = Rdr.Item("SourceID")
            Mill_ID = Rdr.Item("Mill_ID")
            ' These columns are expected to be non-null. A DBNull in any of them raises an
            ' exception from the conversion.
            LastUpdateDate = Rdr.Item("LastUpdateDate")
            Price_LastUpdateDate = Rdr.Item("Price_LastUpdateDate")

            'IMPORTANT NOTE:
            '   The FB_file_path_with_name argument in this call to this feedbank object is to avoid
            '   getting an error message... a message that doesn't really mean anything in this instance,
            '   because the only reason for initializing/instantiating a feedbank object from a SmartData FB
            '   is to have an interim place to retrieve feed data to assign to other objects - the instantiated
            '   feedbank object won't be used for anything else.
            New_Reconcilable_Feedbank.Add_Company_Feed(Name, Source, SourceID, Mill_ID, LastUpdateDate, Price_LastUpdateDate, FB)

        End While
        Rdr.Close()
        Cmd.Dispose()
        Rdr = Nothing
        Cmd = Nothing
        CN.Close()

        Import_Reconcilable_Feedbank = New_Reconcilable_Feedbank

    End Function

    Public Sub Get_Feedbank_Info(ByVal FB As String, ByRef Company As String, ByRef Company_Specific As Boolean, _
                                 ByRef Creation_Date As Date, ByRef Expiration_Date As Date, _
                                 ByRef Max_Last_Update_Date As Date, ByRef FB_Last_DateTime_Modified As DateTime)

        Dim FB_Path As String = Feedbanks_Folder_Path & "\" & FB & ".jalnenex_feedbank"
        Dim CN_String As String
        CN_String = DB_Provider & _
                "Data Source=" & FB_Path & ";" & _
                "Jet OLEDB:Database Password=" & Feedbanks_PWD

        Dim CN As New OleDb.OleDbConnection(CN_String)

        ' Get the file's DateTime last modified.
        FB_Last_DateTime_Modified = My.Computer.FileSystem.GetFileInfo(FB_Path).LastWriteTime

        Dim Sql_String As String
        Dim Cmd As OleDb.OleDbCommand
        Dim Rdr As OleDb.OleDbDataReader

        ' Get the Max_Last_Update_Date.
        Sql_String = "SELECT * FROM Feedbank_Properties"
        Cmd = New OleDb.OleDbCommand(Sql_String, CN)
        CN.Open()

        Try
            Rdr = Cmd.ExecuteReader
        Catch ex As Exception
            ' A failed read is rethrown as an ApplicationException. Both callers catch it and list
            ' the feedbank as excluded from reconciling.
            Throw New ApplicationException(RM.GetString("Retrieve Feed Error") & ":  " & ex.Message)
        End Try
        ' If Feedbank_Properties has several rows the last one wins. With no rows, the ByRef
        ' values keep the caller's defaults: an empty Company means the feedbank is skipped, and a
        ' 1/1/1900 expiration means it counts as expired.
        While Rdr.Read()
            Company = Rdr.Item("Company")
            Company_Specific = Rdr.Item("Company_Specific")
            Creation_Date = Rdr.Item("Creation_Date")
            Expiration_Date = Rdr.Item("Expiration_Date")
        End While
        Cmd.Dispose()

        Sql_String = "SELECT MAX(LastUpdateDate) FROM Feeds"

        Cmd = New OleDb.OleDbCommand(Sql_String, CN)
        Try
            ' MAX over an empty Feeds table returns DBNull. Converting it fails and is ignored, so
            ' Max_Last_Update_Date keeps the caller's 1/1/1900.
            Max_Last_Update_Date = Cmd.ExecuteScalar
        Catch ex As Exception
            ' No feeds in this feedbank, so don't add any.
        End Try
        Cmd.Dispose()
        CN.Close()

    End Sub

    Public Function Get_Reconcilable_Farm_Feeds() As List(Of clsFeedbankFeed)
        ' This function will create a list of the feedbank
        ' feeds that need to be reconciled with the farm db.
        ' It will return that list.

        If Not My.Settings.Reconcile_Company_Feedbanks Then Return Nothing

        Dim Reconcilable_Farm_Feeds As New List(Of clsFeedbankFeed)

        If Not IsNothing(Reconcilable_Feedbanks) Then
            If Reconcilable_Feedbanks.Feedbanks.Count > 0 Then
                Dim Index As Integer
                For FB As Integer = 0 To Reconcilable_Feedbanks.Feedbanks.Count - 1
                    If Reconcilable_Feedbanks.Feedbanks(FB).Feeds.Count > 0 Then
                        For Fd As Integer = 0 To Reconcilable_Feedbanks.Feedbanks(FB).Feeds.Count - 1

                            ' Determine the context of the feedbank feed to the farm db.
                            Index = FarmDB_Get_Reconcilable_Feed_Context(Reconcilable_Feedbanks.Feedbanks(FB).Feeds(Fd))

                            ' Zero means nothing in the farm DB is older than this feedbank feed,
                            ' so the feed is left out.
                            If Index > 0 Then
                                ' If the index > 0, then this feedbank feed needs to reconcile with the farm db.

                                ' Create a clsFeedbankFeed object to contain the feedbank feed.
                                Dim FB_Fd As New clsFeedbankFeed(Reconcilable_Feedbanks.Feedbanks(FB).Feeds(Fd))
                                Dim FB_Fd_Replacement_Index As Integer = -1

                                ' Add its Farm_Context to the feed.
                                FB_Fd.Farm_Context = Index

                                If Reconcilable_Farm_Feeds.Count > 0 Then
                                    For Existing As Integer = 0 To Reconcilable_Farm_Feeds.Count - 1
                                        ' The same feed can come from more than one feedbank. Only
                                        ' the copy with the latest Last_Update_Date is kept; on a
                                        ' tie, the copy seen first stays. -1 means no match was
                                        ' found, and -999 means a match was found and this copy is
                                        ' skipped.
                                        If Reconcilable_Farm_Feeds(Existing).Match(FB_Fd) Then
                                            If Reconcilable_Farm_Feeds(Existing).Last_Update_Date < FB_Fd.Last_Update_Date Then
                                                ' The feedbank feed already exists in the current list of feedbank feeds, but this feed is more recent than the one that's
                                                ' already in the list.  Therefore, this feedbank feed will replace the one in the list.
                                                FB_Fd_Replacement_Index = Existing
                                                Exit For
                                            Else
                                                ' The feedbank feed already exists in the current list of feedbank feeds, and this feedbank feed
                                                ' either has the same last updated date as the one already in the list, or this feedbank feed's
                                                ' last update date is older than the same feedbank feed found in a more recently updated (published) feedbank.
                                                ' Therefore, don't add or replace this feedbank feed in the list of feedbank feeds.
                                                FB_Fd_Replacement_Index = -999
                                                Exit For
                                            End If
                                        End If
                                    Next
                                End If
                                If FB_Fd_Replacement_Index >= 0 Then
                                    ' Replace the existing feedbank feed in the list of feedbank feeds with this feedbank feed.
                                    Reconcilable_Farm_Feeds.RemoveAt(FB_Fd_Replacement_Index)
                                    Reconcilable_Farm_Feeds.Add(FB_Fd)
                                ElseIf FB_Fd_Replacement_Index = -1 Then
                                    ' Add this feedbank feed to the list of feedbank feeds.
                                    Reconcilable_Farm_Feeds.Add(FB_Fd)
                                End If
                            End If

                        Next
                    End If
                Next
            End If
        End If

        Return Reconcilable_Farm_Feeds

    End Function

    Public Function FarmDB_Get_Reconcilable_Feed_Context(ByVal Feedbank_Fd As clsFeedbankFeed) As Integer
        ' This will return an Integer.
        ' This Integer's value will be greater than zero
        ' if the feedbank feed is newer than the farm db – 
        ' otherwise, this Integer's value will be zero.
        '
        ' The value is the sum of the following flags:
        '
        '   1. The Farm Feed's Last_Update_Date is older than the Feedbank Last_Update_Date.
        '   2. The Farm Feed's Price_Last_Update_Date is older than the Feedbank Price_Last_Update_Date.
        '   4. A composite (that isn't an orphan) containing this feed has a Last_Update_Date
        '      older than the Feedbank Last_Update_Date.
        '   8. A composite (that isn't an orphan) containing this feed has a Price_Last_Update_Date
        '      older than the Feedbank Price_Last_Update_Date.
        '
    
        Dim add_Update_Singleton_Feed_A As Boolean = False
        Dim add_Update_Singleton_Feed_B As Boolean = False
        Dim add_Update_Composite_Feed_A As Boolean = False
        Dim add_Update_Composite_Feed_B As Boolean = False

        Dim FB_Fd_Name As String = Feedbank_Fd.Name
        Dim FB_Fd_Source As String = Feedbank_Fd.Source
        Dim FB_Fd_SourceID As String = Feedbank_Fd.SourceID
        Dim FB_Fd_Mill_ID As String = Feedbank_Fd.Mill_ID

        Dim FB_Fd_LUD As String = To_US_Date_Format(Feedbank_Fd.Last_Update_Date)
        Dim FB_Fd_Price_LUD As String = To_US_Date_Format(Feedbank_Fd.Price_Last_Update_Date)

        ' Open the connection.
        If Sim_CN.State = ConnectionState.Closed Then Sim_CN.Open()

        ' Query data and add any that is missing to the Farm database.
        Dim Qu As String
        ' Key values go in as positional OleDb parameters, but the feedbank date is placed in the
        ' SQL as a Jet #...# literal in US format. Jet reads these literals as month/day, so a
        ' local-format date could be read with the day and month swapped.
        Qu = "SELECT FeedName FROM FarmFeeds WHERE FeedName = ? AND Source = ? AND SourceID = ? AND Mill_ID = ? AND LastUpdateDate < #" & FB_Fd_LUD & "#"
        Dim Cmd As New OleDb.OleDbCommand(Qu, Sim_CN)
        ' OleDb binds "?" markers by position, not by name. The parameters must be added in the
        ' same order as FeedName, Source, SourceID, Mill_ID in the WHERE clause.
        Add_Feed_Key_Parameters(Cmd, FB_Fd_Name, FB_Fd_Source, FB_Fd_SourceID, FB_Fd_Mill_ID)
        Dim Rdr As OleDb.OleDbDataReader = Cmd.ExecuteReader
        If Rdr.HasRows Then
            add_Update_Singleton_Feed_A = True
        End If
        Rdr.Close()
        Cmd.Dispose()
        Rdr = Nothing
        Cmd = Nothing

        Qu = "SELECT FeedName FROM FarmFeeds WHERE FeedName = ? AND Source = ? AND SourceID = ? AND Mill_ID = ? AND Price_LastUpdateDate < #" & FB_Fd_Price_LUD & "#"
        Cmd = New OleDb.OleDbCommand(Qu, Sim_CN)
        Add_Feed_Key_Parameters(Cmd, FB_Fd_Name, FB_Fd_Source, FB_Fd_SourceID, FB_Fd_Mill_ID)
        Rdr = Cmd.ExecuteReader
        If Rdr.HasRows Then
            add_Update_Singleton_Feed_B = True
        End If
        Rdr.Close()
        Cmd.Dispose()
        Rdr = Nothing
        Cmd = Nothing

        Qu = "SELECT * FROM CompositeFeeds WHERE FeedName = ? AND FeedSource = ? AND FeedSourceID = ? AND FeedMill_ID = ? AND LastUpdateDate < #" & FB_Fd_LUD & "#"
        Cmd = New OleDb.OleDbCommand(Qu, Sim_CN)
        Add_Feed_Key_Parameters(Cmd, FB_Fd_Name, FB_Fd_Source, FB_Fd_SourceID, FB_Fd_Mill_ID)
        Rdr = Cmd.ExecuteReader
        If Rdr.HasRows Then
            ' Rows for composites that are orphans do not set the flag. Only a composite still
            ' reachable from FarmFeeds makes this feed need reconciling.
            Dim HasNonOrphanComposite As Boolean = False
            While Rdr.Read
                Dim Comp_Fd_Name As String = Rdr.Item("CompositeName")
                Dim Comp_Source As String = Rdr.Item("Source")
                Dim Comp_SourceID As String = Rdr.Item("SourceID")
                Dim Comp_Mill_ID As String = Rdr.Item("Mill_ID")
                If Not FarmDB_Composite_Is_Orphan(Comp_Fd_Name, Comp_Source, Comp_SourceID, Comp_Mill_ID) Then
                    HasNonOrphanComposite = True
                End If
            End While
            If HasNonOrphanComposite Then add_Update_Composite_Feed_A = True
        End If
        Rdr.Close()
        Cmd.Dispose()
        Rdr = Nothing
        Cmd = Nothing

        Qu = "SELECT * FROM CompositeFeeds WHERE FeedName = ? AND FeedSource = ? AND FeedSourceID = ? AND FeedMill_ID = ? AND Price_LastUpdateDate < #" & FB_Fd_Price_LUD & "#"
        Cmd = New OleDb.OleDbCommand(Qu, Sim_CN)
        Add_Feed_Key_Parameters(Cmd, FB_Fd_Name, FB_Fd_Source, FB_Fd_SourceID, FB_Fd_Mill_ID)
        Rdr = Cmd.ExecuteReader
        If Rdr.HasRows Then
            Dim HasNonOrphanComposite As Boolean = False
            While Rdr.Read
                Dim Comp_Fd_Name As String = Rdr.Item("CompositeName")
                Dim Comp_Source As String = Rdr.Item("Source")
                Dim Comp_SourceID As String = Rdr.Item("SourceID")
                Dim Comp_Mill_ID As String = Rdr.Item("Mill_ID")
                If Not FarmDB_Composite_Is_Orphan(Comp_Fd_Name, Comp_Source, Comp_SourceID, Comp_Mill_ID) Then
                    HasNonOrphanComposite = True
                End If
            End While
            If HasNonOrphanComposite Then add_Update_Composite_Feed_B = True
        End If
        Rdr.Close()
        Cmd.Dispose()
        Rdr = Nothing
        Cmd = Nothing

        If Not add_Update_Singleton_Feed_A AndAlso Not add_Update_Singleton_Feed_B AndAlso _
            Not add_Update_Composite_Feed_A AndAlso Not add_Update_Composite_Feed_B Then
            ' The feedbank's Last Update Date and Price LastUpdateDate for this singleton
            ' are not newer than the corresponding dates for the singleton and any 
            ' composites this singleton might be a member of.

            Return 0

        Else

            ' These flag weights must match the decoding in Reconcile_Farm_Feeds. For example, a
            ' farm feed with an older LastUpdateDate and a non-orphan composite with an older
            ' Price_LastUpdateDate gives 1 + 8 = 9.
            Dim Index As Integer = 0
            If add_Update_Singleton_Feed_A Then Index += 1
            If add_Update_Singleton_Feed_B Then Index += 2
            If add_Update_Composite_Feed_A Then Index += 4
            If add_Update_Composite_Feed_B Then Index += 8

            Return Index

        End If

    End Function

    ''' <summary>
    ''' This recursion walks up through parent composites. A feed is reachable, and so not an
    ''' orphan, if it is in FarmFeeds or if any composite containing it is reachable. It is an
    ''' orphan when no FarmFeeds row exists and no parent is reachable.
    ''' </summary>
    Public Function FarmDB_Composite_Is_Orphan(ByVal Name As String, ByVal Source As String, ByVal SourceID As String, ByVal Mill_ID As String) As Boolean

        'This function takes a feed name, source, SourceID and Mill_ID.
        'If the feed is in the FarmFeeds table, or if any composite
        'containing it is not an orphan, the function returns False,
        'meaning it's not an orphan.  Otherwise the function returns
        'True, meaning it's an orphan.

        ' Open the connection.
        If Sim_CN.State = ConnectionState.Closed Then Sim_CN.Open()

        Dim Qu As String = "SELECT * FROM FarmFeeds WHERE FeedName = ? AND Source = ? AND SourceID = ? AND Mill_ID = ?"
        Dim Cmd As New OleDb.OleDbCommand(Qu, Sim_CN)
        Add_Feed_Key_Parameters(Cmd, Name, Source, SourceID, Mill_ID)
        Dim Rdr As OleDb.OleDbDataReader

        ' If the FarmFeeds lookup throws, the error is ignored and the result depends only on the
        ' parent composites.
        Try
            Rdr = Cmd.ExecuteReader
            If Rdr.HasRows Then
                Rdr.Close()
                Cmd.Dispose()
                Rdr = Nothing
                Cmd = Nothing
                Return False
            End If
            Rdr.Close()
            Cmd.Dispose()
            Rdr = Nothing
            Cmd = Nothing
        Catch ex As Exception

        End Try

        Qu = "SELECT * FROM CompositeFeeds WHERE FeedName = ? AND FeedSource = ? AND FeedSourceID = ? AND FeedMill_ID = ?"
        Cmd = New OleDb.OleDbCommand(Qu, Sim_CN)
        Add_Feed_Key_Parameters(Cmd, Name, Source, SourceID, Mill_ID)
        Rdr = Cmd.ExecuteReader
        If Not Rdr.HasRows Then
            ' there are no composite feeds containing this feed
            Rdr.Close()
            Cmd.Dispose()
            Rdr = Nothing
            Cmd = Nothing
            Return True
        End If

        While Rdr.Read
            Dim Comp_Fd_Name As String = Rdr.Item("CompositeName")
            Dim Comp_Source As String = Rdr.Item("Source")
            Dim Comp_SourceID As String = Rdr.Item("SourceID")
            Dim Comp_Mill_ID As String = Rdr.Item("Mill_ID")
            If Not FarmDB_Composite_Is_Orphan(Comp_Fd_Name, Comp_Source, Comp_SourceID, Comp_Mill_ID) Then
                Rdr.Close()
                Cmd.Dispose()
                Rdr = Nothing
                Cmd = Nothing
                Return False
            End If
        End While

        Rdr.Close()
        Cmd.Dispose()
        Rdr = Nothing
        Cmd = Nothing

        Return True

    End Function

    Public Sub Reconcile_Farm_Feeds(ByVal Feedbank_Fds As List(Of clsFeedbankFeed))
        'This sub takes  a  list  of  feedbank  feeds,  and
        'then assigns the feed-level values to the farm
        'feeds and other tables.

        'NOTE:  This sub must be run when the User 
        '       selects CANCEL on the Company Feedbank
        '       Reconciling dialog, right after the 
        '       selected user feedbank is reconciled.

        If IsNothing(Feedbank_Fds) OrElse Feedbank_Fds.Count = 0 Then Exit Sub

        For i As Integer = 0 To Feedbank_Fds.Count - 1
            Dim FBFd As clsFeedbankFeed = Feedbank_Fds(i)
            'get the feed
            Dim Feed_Obj As Object = Get_Feed_From_Feedbank(Feedbanks_Folder_Path & "\" & FBFd.Feedbank & ".jalnenex_feedbank", Feedbanks_PWD, FBFd.Name, FBFd.Source, FBFd.SourceID, FBFd.Mill_ID)

            ' set up an FD
            Dim FD As New Fd
            If TypeOf (Feed_Obj) Is JALNENEX.Cattle_Class_Library.clsFeed Then
                Dim F As JALNENEX.Cattle_Class_Library.clsFeed

                F = Feed_Obj
                Compute_CHO_B3_kd(F)
                Feed_Obj = F

                ' FD is keyed by the feed's ID, which Farm(FD.ID) below also uses.
                FD = New Fd(CType(Feed_Obj, JALNENEX.Cattle_Class_Library.clsFeed).ID)


                With CType(Feed_Obj, JALNENEX.Cattle_Class_Library.clsFeed)
                    'assigns  the  Feedbank-level properties to the 
                    'feed object
                    FD.FeedType = .FeedType
                    FD.IsComposite = False
                    FD.WorkingPrice = .WorkingPrice
                    FD.IWP = .IndependentWorkingPrice
                    FD.Unlockable = .Unlockable
                    FD.LastUpdateDate = .LastUpdateDate
                    FD.LastEditedBy = .LastEditedBy
                    FD.Price_LastUpdateDate = .Price_LastUpdateDate
                    FD.PWD = .Password
                    FD.Notes = .Notes
                End With

            ElseIf TypeOf (Feed_Obj) Is JALNENEX.Cattle_Class_Library.clsComposite Then
                FD = New Fd(CType(Feed_Obj, JALNENEX.Cattle_Class_Library.clsComposite).ID)

                With CType(Feed_Obj, JALNENEX.Cattle_Class_Library.clsComposite)
                    'assigns  the  Feedbank-level properties to the 
                    'feed object
                    FD.FeedType = "Composite"
                    FD.IsComposite = True
                    FD.WorkingPrice = .WorkingPrice
                    FD.IWP = .IndependentWorkingPrice
                    FD.Unlockable = .Unlockable
                    FD.LastUpdateDate = .LastUpdateDate
                    FD.LastEditedBy = .LastEditedBy
                    FD.Price_LastUpdateDate = .Price_LastUpdateDate
                    FD.PWD = .Password
                    FD.Notes = .Notes
                End With

            End If

            Dim Singleton_A As Boolean = False
            Dim Singleton_B As Boolean = False
            Dim Composite_A As Boolean = False
            Dim Composite_B As Boolean = False

            Dim FB_Integer As Integer = FBFd.Farm_Context

            ' Farm_Context is decoded from the highest flag down, so each test sees only the bits
            ' below it. For example, 13 gives Composite_B (13 - 8 = 5), then Composite_A (5 - 4 =
            ' 1), then Singleton_A, with Singleton_B left False. A new flag value must be added
            ' above 8 and decoded before the others.
            If FB_Integer >= 8 Then
                Composite_B = True
                FB_Integer -= 8
            End If

            If FB_Integer >= 4 Then
                Composite_A = True
                FB_Integer -= 4
            End If

            If FB_Integer >= 2 Then
                Singleton_B = True
                FB_Integer -= 2
            End If

            If FB_Integer >= 1 Then
                Singleton_A = True
            End If

            'if the Singleton_A flag is True...
            If Singleton_A Then
                'add the feedbank feed to the farm db.

                If Not Singleton_B Then
                    ' Only the feed data is newer here, so the farm's current price and price date
                    ' are copied onto FD first. Farm.Add_Feed then keeps the farm's price instead
                    ' of taking the feedbank's.
                    With Farm(FD.ID)
                        FD.WorkingPrice = .WorkingPrice
                        FD.Price_LastUpdateDate = .Price_LastUpdateDate
                    End With
                End If

                FarmDB_Add_FarmFeed(Feed_Obj, -1, Singleton_B)

                'add or update the singleton feed in the farm object
                Farm.Add_Feed(FD)

            ElseIf Singleton_B Then
                'edit the data and Farm DB values for the feed
                FarmDB_Edit_Singleton_Feed(FBFd.Name, FBFd.Source, FBFd.SourceID, FBFd.Mill_ID, "WorkingPrice", FD.WorkingPrice, True)
                FarmDB_Edit_Singleton_Feed(FBFd.Name, FBFd.Source, FBFd.SourceID, FBFd.Mill_ID, "Price_LastUpdateDate", FD.Price_LastUpdateDate, True)

                'add or update the singleton feed in the farm object
                Farm.Add_Feed(FD)

            End If

            If Composite_A OrElse Composite_B Then

                Dim Names, Sources, SourceIDs, Mill_IDs, LUDs, Price_LUDs As List(Of String)
                Dim Prices As List(Of Single)
                FarmDB_Get_Composites_Containing_Feed(FBFd.Name, FBFd.Source, FBFd.SourceID, FBFd.Mill_ID, Names, Sources, SourceIDs, Mill_IDs, LUDs, Prices, Price_LUDs)

                If Names.Count > 0 Then

                    ' When the reconciled feed is itself a composite, its own composite rows are
                    ' written before the parent composites that contain it are updated.
                    If TypeOf Feed_Obj Is JALNENEX.Cattle_Class_Library.clsComposite Then
                        FarmDB_Add_CompositeFeed(Feed_Obj)
                    End If


                    For X As Integer = 0 To Names.Count - 1
                        ' The composite flags only say that at least one containing composite is
                        ' stale. Each composite row is therefore tested again, and current ones
                        ' are left untouched.
                        If CDate(LUDs(X)) < FD.LastUpdateDate _
                            Or CDate(Price_LUDs(X)) < FD.Price_LastUpdateDate Then

                            ' Composites that cannot be rebuilt from the farm DB return Nothing
                            ' and are skipped.
                            Dim TestComposite As JALNENEX.Cattle_Class_Library.clsComposite = FarmDB_Get_Composite_Object(GetFeedID(Names(X), Sources(X), SourceIDs(X), Mill_IDs(X)))
                            If Not IsNothing(TestComposite) Then

                                If TypeOf Feed_Obj Is JALNENEX.Cattle_Class_Library.clsFeed Then
                                    ' If the composite's feed data is current and only its price
                                    ' is stale, just the price columns of that composite row are
                                    ' updated.
                                    If CDate(LUDs(X)) < FD.LastUpdateDate Then
                                        FarmDB_Add_CompositeSingletonFeed(TestComposite, Feed_Obj, CDate(Price_LUDs(X)) < FD.Price_LastUpdateDate)
                                    Else
                                        FarmDB_Update_CompositeFeeds_Price_Info(TestComposite, FBFd.Name, FBFd.Source, FBFd.SourceID, FBFd.Mill_ID, FD.WorkingPrice, FD.Price_LastUpdateDate)
                                    End If
                                Else 'Feed_Obj Is clsComposite
                                    If CDate(LUDs(X)) < FD.LastUpdateDate Then
                                        ' The composite row's own price and price date are saved
                                        ' before Replace_Feed and FarmDB_Add_CompositeFeed rewrite
                                        ' the composite. When the feedbank price is not newer, the
                                        ' saved values are written back.
                                        Dim Price_Is_Older As Boolean = CDate(Price_LUDs(X)) < FD.Price_LastUpdateDate
                                        Dim NewPrice As Single = Prices(X)
                                        Dim NewPrice_LUD As Date = Price_LUDs(X)
                                        TestComposite.Replace_Feed(Feed_Obj)
                                        FarmDB_Add_CompositeFeed(TestComposite)
                                        If Not Price_Is_Older Then
                                            FarmDB_Update_CompositeFeeds_Price_Info(TestComposite, FBFd.Name, FBFd.Source, FBFd.SourceID, FBFd.Mill_ID, NewPrice, NewPrice_LUD)
                                        End If
                                    Else
                                        FarmDB_Update_CompositeFeeds_Price_Info(TestComposite, FBFd.Name, FBFd.Source, FBFd.SourceID, FBFd.Mill_ID, FD.WorkingPrice, FD.Price_LastUpdateDate)
                                    End If

                                End If

                            End If

                        End If
                    Next

                End If

            End If

            Try
                ' The progress screen may not be open, so any error here is ignored and
                ' reconciling continues.
                ReconcileCompanyFeedbanks_Screen.Add_Progress()
            Catch ex As Exception

            End Try

            ' DoEvents lets the progress screen repaint during a long pass over many feeds.
            System.Windows.Forms.Application.DoEvents()

        Next

    End Sub

    Public Sub FarmDB_Get_Composites_Containing_Feed(ByVal FeedName As String, ByVal FeedSource As String, ByVal FeedSourceID As String, ByVal FeedMill_ID As String, _
                                                     ByRef Names As List(Of String), ByRef Sources As List(Of String), ByRef SourceIDs As List(Of String), ByRef Mill_IDs As List(Of String), ByRef LUDs As List(Of String), _
                                                     ByRef Prices As List(Of Single), ByRef Price_LUDs As List(Of String))

        'sets 7 lists with the values of the composites
        'that contain the feed

        Names = New System.Collections.Generic.List(Of System.String)
        Sources = New System.Collections.Generic.List(Of System.String)
        SourceIDs = New System.Collections.Generic.List(Of System.String)
        Mill_IDs = New System.Collections.Generic.List(Of System.String)
        LUDs = New System.Collections.Generic.List(Of System.String)
        Prices = New System.Collections.Generic.List(Of System.Single)
        Price_LUDs = New List(Of String)


        ' Open the connection.
        If Sim_CN.State = ConnectionState.Closed Then Sim_CN.Open()


        Dim Qu As String = "SELECT CompositeName, Source, SourceID, Mill_ID, LastUpdateDate, WorkingPrice, Price_LastUpdateDate " & _
                           "FROM CompositeFeeds " & _
                           "WHERE FeedName = ? AND FeedSource = ? AND FeedSourceID = ? AND FeedMill_ID = ?"
        Dim Cmd As New OleDb.OleDbCommand(Qu, Sim_CN)
        Add_Feed_Key_Parameters(Cmd, FeedName, FeedSource, FeedSourceID, FeedMill_ID)
        Dim Rdr As OleDb.OleDbDataReader = Cmd.ExecuteReader
        While Rdr.Read
            Names.Add(Rdr.Item("CompositeName"))
            Sources.Add(Rdr.Item("Source"))
            SourceIDs.Add(Rdr.Item("SourceID"))
            Mill_IDs.Add(Rdr.Item("Mill_ID"))
            LUDs.Add(Rdr.Item("LastUpdateDate"))
            Prices.Add(Rdr.Item("WorkingPrice"))
            If Not IsDBNull(Rdr.Item("Price_LastUpdateDate")) Then
                Price_LUDs.Add(Rdr.Item("Price_LastUpdateDate"))
            Else
                ' A missing composite price date becomes 1/1/1900, so any real feedbank price date
                ' counts as newer. CDate on this entry in Reconcile_Farm_Feeds also always gets a
                ' date.
                Price_LUDs.Add("1/1/1900")
            End If
        End While
        Rdr.Close()
        Cmd.Dispose()
        Rdr = Nothing
        Cmd = Nothing

    End Sub

    Public Sub FarmDB_Update_CompositeFeeds_Price_Info(ByVal Comp As JALNENEX.Cattle_Class_Library.clsComposite, ByVal FeedName As String, ByVal FeedSource As String, ByVal FeedSourceID As String, ByVal FeedMill_ID As String, _
                                                       ByVal WorkingPrice As Single, ByVal Price_LastUpdateDate As Date)

        ' Open the connection.
        If Sim_CN.State = ConnectionState.Closed Then Sim_CN.Open()

        Dim Qu As String = "UPDATE CompositeFeeds " & _
                            "SET WorkingPrice = " & WorkingPrice.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", Price_LastUpdateDate = #" & To_US_Date_Format(Price_LastUpdateDate) & "# " & _
                            "WHERE CompositeName = ? AND Source = ? AND SourceID = ? AND Mill_ID = ? AND FeedName = ? AND FeedSource = ? AND FeedSourceID = ? AND FeedMill_ID = ?"

        Dim Cmd As New OleDb.OleDbCommand(Qu, Sim_CN)
        ' The composite's key is added first and the member feed's key second. This matches the
        ' order of the eight "?" markers in the WHERE clause; swapping the two calls would update
        ' no rows or the wrong ones.
        Add_Feed_Key_Parameters(Cmd, Comp.Name, Comp.Source, Comp.SourceID, Comp.Mill_ID)
        Add_Feed_Key_Parameters(Cmd, FeedName, FeedSource, FeedSourceID, FeedMill_ID)
        Cmd.ExecuteNonQuery()
        Cmd.Dispose()

    End Sub

    Public Function FarmDB_Get_Composite_Object(ByVal Comp_ID As String) As JALNENEX.Cattle_Class_Library.clsComposite
        'Takes in a composite Comp_ID and returns the object as it
        'exists in the FarmDB.

        If Not IsNothing(Farm(Comp_ID).Name) Then
            Return New JALNENEX.Cattle_Class_Library.clsComposite(FarmDB_Get_Composite(Farm(Comp_ID), Nothing))
        Else

            Dim Names, Sources, SourceIDs, Mill_IDs As String
            ' The ID is split back into name, source, SourceID and Mill_ID so the parent
            ' composites can be queried by key.
            Get_Feed_ID_Factors(Comp_ID, Names, Sources, SourceIDs, Mill_IDs)

            Dim OldParent_Names, OldParent_Sources, OldParent_SourceIDs, OldParent_Mill_IDs, OldParent_LUDs, OldParent_Price_LUDs As List(Of String)
            Dim OldParent_Prices As List(Of Single)

            FarmDB_Get_Composites_Containing_Feed(Names, Sources, SourceIDs, Mill_IDs, OldParent_Names, OldParent_Sources, OldParent_SourceIDs, _
                                                  OldParent_Mill_IDs, OldParent_LUDs, OldParent_Prices, OldParent_Price_LUDs)

            If OldParent_Names.Count > 0 Then
                Dim TestComposite As JALNENEX.Cattle_Class_Library.clsComposite = FarmDB_Get_Composite_Object(GetFeedID(OldParent_Names(0), OldParent_Sources(0), OldParent_SourceIDs(0), OldParent_Mill_IDs(0)))
                If Not IsNothing(TestComposite) Then
                    If TestComposite.ContainsFeed(Comp_ID, False) Then
                        If TypeOf (TestComposite.Feeds(Comp_ID)) Is JALNENEX.Cattle_Class_Library.clsComposite Then
                            Return TestComposite.Feeds(Comp_ID)
                        Else
                            Return Nothing
                        End If
                    Else
                        Return Nothing
                    End If
                Else
                    Return Nothing
                End If
            Else
                Return Nothing
            End If

        End If

    End Function

    Private Sub Add_Feed_Key_Parameters(ByVal Cmd As OleDb.OleDbCommand, ByVal Name As String, ByVal Source As String, ByVal SourceID As String, ByVal Mill_ID As String)
        ' Adds a feed's name, Source, SourceID and Mill_ID, in that order,
        ' as parameters of the command.
        Cmd.Parameters.AddWithValue("?", If(Name, ""))
        Cmd.Parameters.AddWithValue("?", If(Source, ""))
        Cmd.Parameters.AddWithValue("?", If(SourceID, ""))
        Cmd.Parameters.AddWithValue("?", If(Mill_ID, ""))
    End Sub

End Module

' Chooses and creates the feed-matches database, loads the feedbank database, and writes matched
' feedbank identities onto farm feeds. Selecting or creating a matches file follows the same
' steps: close any open matches connection, reopen it on FeedMatchesDBPathName, reload
' AllFeedMatches, redraw, rebuild the matched-feed dictionaries and refresh both counts. Farm feed
' updates rebuild those dictionaries first and go ahead only when the rebuild reports no duplicate
' matches. After the updates the user may start reconciliation, and other open screens are
' refreshed. Closing the form saves settings, closes both connections and then removes lock files
' from the matches folder.
Imports System
Imports System.IO
Imports JALNENEX.Cattle.Professional.mod_RegionalSettingsCode
Imports JALNENEX.Cattle.Professional.enm_Feed_Types
Imports JALNENEX.Cattle.Professional.enm_Feed_Ingredient_Categories
Imports GrapeCity.Spreadsheet


Partial Public Class frmFeedMatching
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Folder of the current matches file. It is set only after a new file is confirmed to exist,
    ''' HandleCreateMatchingFile lists and writes files here, and FormClosing deletes ldb files
    ''' here.
    ''' </summary>
    Private FeedMatchesDBDirectory As String

    ''' <summary>
    ''' Shown on lblFeedbankFile when HandleSelectFeedbank runs, together with FeedbankDBPathName,
    ''' which CreateBothFeedbankFeedsLists opens.
    ''' </summary>
    Private FeedbankDBFileName As String
    Private FeedbankDBPathName As String
    ''' <summary>
    ''' Owned by this form: it is closed and replaced on each feedbank reload and closed again in
    ''' FormClosing.
    ''' </summary>
    Private FeedbankDBConn As OleDb.OleDbConnection

#Region "Selecting and Creating Feed Matches Database"

    ''' <summary>
    ''' The number of matches files in the folder decides the path: none creates the default file;
    ''' exactly one, before the form is shown, opens that file directly; one after the form is
    ''' shown, or several, passes an empty name so SelectMatchingFile gets only the folder. After
    ''' that, the file in FeedMatchesDBPathName is reopened and reloaded only if it exists.
    ''' </summary>
    Private Sub HandleSelectMatchingFile(ByVal MatchingFilePathName As String)

        Dim FilePathNoName As String = ""
        Dim FilePathOneName As String = ""
        Dim FileFilter As String = "*." & FeedMatchesDBExtension
        Dim Filenames As IEnumerable(Of String)

        Me.Cursor = Cursors.WaitCursor

        Try

            ' A path of 12 characters or fewer, or Nothing, leaves FilePathNoName empty, which
            ' fails the length test below and leads to the default file.
            If Not IsNothing(MatchingFilePathName) Then
                If MatchingFilePathName.Length > 12 Then
                    FilePathNoName = Path.GetDirectoryName(MatchingFilePathName)
                End If
            End If

            If Not IsNothing(FilePathNoName) Then
                If FilePathNoName.Length > 3 Then
                    If Directory.Exists(FilePathNoName) Then

                        ' EnumerateFiles is lazy, so each Count or First call below lists the
                        ' folder again.
                        Filenames = Directory.EnumerateFiles(FilePathNoName, FileFilter)

                        If IsNothing(Filenames) OrElse Filenames.Count = 0 Then
                            CreateDefaultMatchingFile()
                        ElseIf Filenames.Count = 1 Then
                            ' FormShown becomes True only in the Shown handler, so the single file
                            ' is opened automatically only during start-up.
                            If Not FormShown Then
                                FilePathOneName = Filenames.First.ToString
                                SelectMatchingFile(FilePathOneName, FilePathNoName)
                            Else
                                SelectMatchingFile("", FilePathNoName)
                            End If
                        ElseIf Filenames.Count > 1 Then
                            SelectMatchingFile("", FilePathNoName)
                        End If

                    Else
                        CreateDefaultMatchingFile()
                    End If
                Else
                    CreateDefaultMatchingFile()
                End If
            Else
                CreateDefaultMatchingFile()
            End If

            ' This runs after every branch. If creation or selection left no existing file at
            ' FeedMatchesDBPathName, the previous connection and matches stay in use.
            If File.Exists(FeedMatchesDBPathName) Then

                ' The old connection is closed before it is replaced. Close errors are swallowed
                ' so that a broken connection cannot block the switch.
                If Not IsNothing(FeedMatchesDBConn) Then
                    Try
                        FeedMatchesDBConn.Close()
                        FeedMatchesDBConn.Dispose()
                    Catch ex As Exception

                    End Try
                End If

                FeedMatchesDBConn = FeedMatchDBGetConnection(FeedMatchesDBPathName)
                AllFeedMatches = FeedMatchDBGetAllMatches(FeedMatchesDBConn)

            End If

            If Not IsNothing(FeedMatchesDBFileName) Then
                lblMatchingFile.Text = FeedMatchesDBFileName
                ToolTipFMT.SetToolTip(lblMatchingFile, RM.GetString("Current Feed Matches File") + " - " + FeedMatchesDBPathName)
            End If

            ' The order matters: the dictionaries are rebuilt from AllFarmFeeds and the matches
            ' just loaded, and the counts that follow read the rebuilt dictionaries and the stored
            ' duplicate count.
            ReDrawForm()
            DuplicateMatchesCount = CreateMatchedFeedDictionaries(AllFarmFeeds, AllFeedMatches, AllFarmFeedMatches, AllMatchedFeedbankFeeds, AllMatchedFarmFeeds, IncludeAllDuplicateMatches, True)
            UpdateFarmFeedCounts(True)
            UpdateFeedbankFeedCounts(True)

            Me.Cursor = Cursors.Default

        Catch ex As Exception

            Me.Cursor = Cursors.Default

            ' If one file was picked directly, the message names that file, otherwise the current
            ' matches path.
            Dim warning As String = RM.GetString("An error occurred while selecting a Feed Matches database. The database path was:") + vbNewLine + vbNewLine _
                + If(FilePathOneName <> "", FilePathOneName, FeedMatchesDBPathName) + vbNewLine + vbNewLine _
                + RM.GetString("The exception was") + ":" + vbNewLine + vbNewLine & ex.Message _
                + RM.GetString("Please try again") + "."

            Dim warning_caption As String = RM.GetString("Error Selecting Feed Matches Database")

            MsgBox(warning, MsgBoxStyle.Exclamation, warning_caption)

        End Try

    End Sub

    ''' <summary>
    ''' Builds the default file name as UserID, a space, the localized "Feed Matches" and the
    ''' extension, in the matching files folder. Success is judged by whether the file exists
    ''' afterwards.
    ''' </summary>
    Private Sub CreateDefaultMatchingFile()

        Dim DefaultDirectory As String = Feed_Matching_Files_Folder_Path
        Dim DefaultFileName As String = UserID & " " & RM.GetString("Feed Matches") & "." & FeedMatchesDBExtension
        Dim DefaultPathName As String = DefaultDirectory + "\" + DefaultFileName

        Dim DatabaseCreated As Boolean

        ' CreateDirectory does nothing if the folder already exists. It makes sure the folder is
        ' there before the database is written into it.
        Directory.CreateDirectory(Feed_Matching_Files_Folder_Path)

        ' The new file is filled from the in-memory AllFeedMatches, so any matches already held
        ' carry over into the default file.
        CreateFeedMatchDB(DefaultPathName, AllFeedMatches)

        ' Creation is judged only by the file being present. The path fields and saved settings
        ' change only on success.
        If File.Exists(DefaultPathName) Then

            FeedMatchesDBPathName = DefaultPathName
            FeedMatchesDBDirectory = Path.GetDirectoryName(FeedMatchesDBPathName)
            FeedMatchesDBFileName = Path.GetFileNameWithoutExtension(FeedMatchesDBPathName)

            If Directory.Exists(FeedMatchesDBDirectory) Then
                My.Settings.frmFeedMatchingDirectoryFeedMatches = FeedMatchesDBDirectory
            End If

            If File.Exists(FeedMatchesDBPathName) Then
                My.Settings.frmFeedMatchingPathNameFeedMatches = FeedMatchesDBPathName
            End If

        Else

            Dim warning As String = RM.GetString("An error occurred while creating a Feed Matches database. The database path was:") + vbNewLine + vbNewLine _
                + DefaultPathName + vbNewLine + vbNewLine _
                + RM.GetString("Please try again") + "."

            Dim warning_caption As String = RM.GetString("Error Creating Feed Matches Database")

            MsgBox(warning, MsgBoxStyle.Exclamation, warning_caption)

        End If

    End Sub

    Private Sub btnCreateMatchingFile_Click(sender As Object, e As EventArgs) Handles btnCreateMatchingFile.Click
        HandleCreateMatchingFile()
    End Sub

    ''' <summary>
    ''' Asks for a name again and again until it gets one that passes the checks and is not already
    ''' used in FeedMatchesDBDirectory. A blank answer or Cancel returns with nothing changed.
    ''' FeedMatchesDBDirectory must already hold a folder path, because it is listed before the
    ''' first prompt.
    ''' </summary>
    Private Sub HandleCreateMatchingFile()

        Dim FileFilter As String = "*." & FeedMatchesDBExtension
        Dim Filenames As IEnumerable(Of String) = Directory.EnumerateFiles(FeedMatchesDBDirectory, FileFilter)

        Dim NewDBPathAndName As String
        Dim NewDBNameInput As String = ""
        Dim NewDBNameReturn As String
        Dim mgsTitle As String
        Dim msgText As String
        Dim msgStyle As MsgBoxStyle
        Dim DoneDBCreation As Boolean = False

        While DoneDBCreation = False

            NewDBNameInput = InputBox(RM.GetString("Enter a name for the new Matching File."), RM.GetString("Create Matching File"))

            ' InputBox returns an empty string on Cancel, so Cancel ends here in the same way as a
            ' blank name.
            If Trim(NewDBNameInput) = "" Then
                Exit Sub
            End If

            NewDBNameReturn = Check_FileName_Validity(NewDBNameInput)   ' returns OK if all ok, returns "the reason" if NOT

            ' A name equal to "None", in English or in the localized form, is rejected. Assigning
            ' False turns NewDBNameReturn into the text "False", which fails the "OK" test below.
            If NewDBNameInput.ToUpper = "NONE" OrElse NewDBNameInput.ToUpper = RM.GetString("None").ToUpper Then
                NewDBNameReturn = False
            End If

            If NewDBNameReturn <> "OK" Then

                msgText = RM.GetString("The name you entered is invalid.") & "  " & RM.GetString("Please try again.")
                msgStyle = MsgBoxStyle.Information
                mgsTitle = RM.GetString("Invalid Matching File Name")

                MsgBox(msgText, msgStyle, mgsTitle)

            Else

                ' Example: typing "herd a" when "Herd A" already exists in the folder matches
                ' ignoring case, shows the message, and the loop asks again.
                If Filenames.Count > 0 Then

                    Dim DBNameExists As Boolean = False

                    ' The existing name is trimmed and compared with the input as typed, ignoring
                    ' case.
                    For Each fn As String In Filenames

                        If String.Equals(Path.GetFileNameWithoutExtension(fn).Trim, NewDBNameInput, StringComparison.OrdinalIgnoreCase) Then
                            msgText = RM.GetString("A Matching File with this name already exists.") & "  " & RM.GetString("Please select another.")
                            msgStyle = MsgBoxStyle.Information
                            mgsTitle = RM.GetString("Invalid Matching File Name")

                            MsgBox(msgText, msgStyle, mgsTitle)

                            DBNameExists = True
                            Exit For

                        End If

                    Next

                    If Not DBNameExists Then
                        DoneDBCreation = True
                    Else
                        DoneDBCreation = False
                    End If

                Else

                    DoneDBCreation = True

                End If

            End If

        End While

        Dim msgText1 As String = RM.GetString("Do you want to copy the current Feed Matches to the new Matching File?")
        Dim mgsTitle1 As String = RM.GetString("Copy Current Feed Matches?")
        ' DefaultButton2 makes No the default answer, so pressing Enter starts an empty file.
        Dim msgType1 As MsgBoxStyle = MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2

        ' Answering No creates the new file with no matches. The in-memory matches are emptied
        ' only once the new file exists.
        Dim CopyCurrentMatches As Boolean = MsgBox(msgText1, msgType1, mgsTitle1) <> MsgBoxResult.No

        ' The path uses the name as typed, in the folder of the current matches file, so the new
        ' file sits beside the old one.
        Dim MatchingFilePathAndName As String = FeedMatchesDBDirectory & "\" & NewDBNameInput & "." & FeedMatchesDBExtension

        ' The file is written from AllFeedMatches, or from an empty list. After creation the list
        ' is reloaded from the new file, so the screen shows what was actually stored.
        CreateFeedMatchDB(MatchingFilePathAndName, If(CopyCurrentMatches, AllFeedMatches, New List(Of clsFdMatch)))

        ' DATABASE SELECTION
        If File.Exists(MatchingFilePathAndName) Then

            ' FilteredFarmFeedMatches is not reloaded below, so it is emptied here to match an
            ' empty file. AllFeedMatches is then replaced from the new file.
            If Not CopyCurrentMatches Then
                AllFeedMatches.Clear()
                FilteredFarmFeedMatches.Clear()
            End If

            FeedMatchesDBPathName = MatchingFilePathAndName
            FeedMatchesDBDirectory = Path.GetDirectoryName(MatchingFilePathAndName)
            FeedMatchesDBFileName = Path.GetFileNameWithoutExtension(MatchingFilePathAndName)

            ' The settings hold the new folder and path. My.Settings.Save in FormClosing writes
            ' them to disk.
            If File.Exists(FeedMatchesDBPathName) Then
                My.Settings.frmFeedMatchingDirectoryFeedMatches = FeedMatchesDBDirectory
                My.Settings.frmFeedMatchingPathNameFeedMatches = FeedMatchesDBPathName

                If Not IsNothing(FeedMatchesDBConn) Then
                    Try
                        FeedMatchesDBConn.Close()
                        FeedMatchesDBConn.Dispose()
                    Catch ex As Exception

                    End Try
                End If

                FeedMatchesDBConn = FeedMatchDBGetConnection(FeedMatchesDBPathName)
                AllFeedMatches = FeedMatchDBGetAllMatches(FeedMatchesDBConn)

            End If

            If Not IsNothing(FeedMatchesDBFileName) Then
                lblMatchingFile.Text = FeedMatchesDBFileName
                ToolTipFMT.SetToolTip(lblMatchingFile, RM.GetString("Current Feed Matches File") + " - " + FeedMatchesDBPathName)
            End If

            ReDrawForm()
            ' The same redraw, rebuild and count sequence as after selecting a file, now using the
            ' matches read back from the new file.
            DuplicateMatchesCount = CreateMatchedFeedDictionaries(AllFarmFeeds, AllFeedMatches, AllFarmFeedMatches, AllMatchedFeedbankFeeds, AllMatchedFarmFeeds, IncludeAllDuplicateMatches, True)
            UpdateFarmFeedCounts(True)
            UpdateFeedbankFeedCounts(True)

        Else

            Dim warning As String = RM.GetString("An error occurred while creating a Feed Matches database. The database path was:") + vbNewLine + vbNewLine _
                + MatchingFilePathAndName + vbNewLine + vbNewLine _
                + RM.GetString("Please try again") + "."

            Dim warning_caption As String = RM.GetString("Error Creating Feed Matches Database")

            MsgBox(warning, MsgBoxStyle.Exclamation, warning_caption)

        End If

    End Sub

    Private Sub btnSelectFeedbank_Click(sender As Object, e As EventArgs) Handles btnSelectFeedbank.Click
        HandleSelectFeedbank()
    End Sub

    ''' <summary>
    ''' Uses the saved feedbank folder when it is longer than 2 characters, otherwise passes empty
    ''' arguments to LoadFeedbank. FilePathOneName is always empty here. Then the label is set, the
    ''' feedbank lists are rebuilt from FeedbankDBPathName and the feedbank side is redrawn. An
    ''' exception only resets the cursor and shows no message.
    ''' </summary>
    Private Sub HandleSelectFeedbank()

        Me.Cursor = Cursors.WaitCursor

        Dim FilePathNoName As String
        Dim FilePathOneName As String = ""

        Try

            If Not IsNothing(My.Settings.frmFeedMatchingDirectoryFeedbanks) Then
                If My.Settings.frmFeedMatchingDirectoryFeedbanks.Length > 2 Then
                    FilePathNoName = My.Settings.frmFeedMatchingDirectoryFeedbanks
                    LoadFeedbank(FilePathOneName, FilePathNoName)
                Else
                    LoadFeedbank("", "")
                End If
            Else
                LoadFeedbank("", "")
            End If

            If Not IsNothing(FeedbankDBFileName) Then
                lblFeedbankFile.Text = FeedbankDBFileName
                ToolTipFMT.SetToolTip(lblFeedbankFile, RM.GetString("Current Feedbank File") + " - " + FeedbankDBPathName)
            End If

            ' The search box is emptied before the feedbank feeds are reloaded and filtered again.
            txtSearchForFeedbank.Text = ""

            CreateBothFeedbankFeedsLists(FeedbankDBPathName)

            ReDrawFeedbankFeeds()

            UpdateFeedbankFeedCounts(True)

            Me.Cursor = Cursors.Default

        Catch ex As Exception

            Me.Cursor = Cursors.Default

        End Try

    End Sub

#End Region

#Region "Create Both Farm Feeds Lists Once and Store"

    ''' <summary>
    ''' Reads every feed of the current farm through Sim_CN into AllFarmFeeds. If Sim_CN is Nothing
    ''' or the read throws, the previous list is kept. FilterFarmFeeds runs in every case.
    ''' </summary>
    Private Sub CreateBothFarmFeedsListsFromFarm(ProFarm As clsFarm)

        Dim tmpFarmFeedbankFeeds As List(Of clsFdMatchFeed)

        Try
            If Not IsNothing(Sim_CN) Then

                tmpFarmFeedbankFeeds = FarmDB_Get_AllFeeds(Sim_CN)
                AllFarmFeeds.Clear()
                AllFarmFeeds = tmpFarmFeedbankFeeds

            End If

        Catch ex As Exception

        End Try

        FilterFarmFeeds()

    End Sub

    ''' <summary>
    ''' The argument only decides whether a reload happens. The connection is opened on the
    ''' FeedbankDBPathName field.
    ''' </summary>
    Private Sub CreateBothFeedbankFeedsLists(ByVal FeedBankDBPathAndName As String)

        Try

            If Not IsNothing(FeedBankDBPathAndName) Then
                If FeedBankDBPathAndName <> "" Then

                    If Not IsNothing(FeedbankDBConn) Then
                        Try
                            FeedbankDBConn.Close()
                            FeedbankDBConn.Dispose()
                        Catch ex As Exception

                        End Try
                    End If

                    FeedbankDBConn = FeedbankDB_GetConnection(FeedbankDBPathName)
                    ' AllFeedbankFeeds is replaced only when a connection comes back. Otherwise
                    ' the previous list is flagged and filtered below.
                    If Not IsNothing(FeedbankDBConn) Then
                        AllFeedbankFeeds.Clear()
                        AllFeedbankFeeds = FeedbankDB_Get_AllFeeds(FeedbankDBConn)
                    End If

                End If
            End If

        Catch ex As Exception

        End Try

        ' Selection flags are set before filtering, so the filtered view shows which feedbank
        ' feeds are already matched.
        SetIsSelectedFeedbankFeeds(AllFeedbankFeeds, FilteredFarmFeedMatches)

        FilterFeedbankFeeds()

    End Sub

    ''' <summary>
    ''' Each feedbank feed is flagged IsSelected when any match in CurFdMatches has a feedbank feed
    ''' with the same ID, and cleared otherwise. Every feed is compared with the whole match list.
    ''' CurFdMatches must not be Nothing when FeedbankFds has items.
    ''' </summary>
    Private Sub SetIsSelectedFeedbankFeeds(ByRef FeedbankFds As List(Of clsFdMatchFeed), CurFdMatches As List(Of clsFdMatch))

        If Not IsNothing(FeedbankFds) Then
            If FeedbankFds.Count > 0 Then
                For Each fd As clsFdMatchFeed In FeedbankFds
                    If Not IsNothing(CurFdMatches.Find(Function(fm) fm.FeedbankFeed.ID = fd.ID)) Then
                        fd.IsSelected = True
                    Else
                        fd.IsSelected = False
                    End If
                Next
            End If
        End If

    End Sub

#End Region

#Region "Updating Farm Feeds from Company Feedbank"

    Private Sub btnUpdateFarmFeeds_Click(sender As Object, e As EventArgs) Handles btnUpdateFarmFeeds.Click
        HandleUpdateFarmFeeds()
    End Sub

    ''' <summary>
    ''' The dictionaries are rebuilt first so the duplicate count is current. Any duplicates stop
    ''' the update with no message. For each match, the farm feed is renamed in the farm data to the
    ''' feedbank feed's name, source, source ID and mill ID. The in-memory farm feed then takes the
    ''' feedbank ID, and the feedbank feed loses its selection flag.
    ''' </summary>
    Private Sub HandleUpdateFarmFeeds()

        Dim Sim_Work As New List(Of String)
        Dim FeedIPK As Integer
        Dim NumFeedsUpdated As Integer = 0

        DuplicateMatchesCount = CreateMatchedFeedDictionaries(AllFarmFeeds, AllFeedMatches, AllFarmFeedMatches, AllMatchedFeedbankFeeds, AllMatchedFarmFeeds, IncludeAllDuplicateMatches, True)

        If DuplicateMatchesCount <= 0 Then

            ' With no matches, WarnUserBeforeUpdates shows an information box whose result is Ok,
            ' not Yes, so nothing is changed.
            If WarnUserBeforeUpdates(AllFarmFeedMatches) = MsgBoxResult.Yes Then

                For Each fdMatch As clsFdMatch In AllFarmFeedMatches

                    Action__Rename_Feed("Farm", fdMatch.FarmFeed.Name, fdMatch.FarmFeed.Source, fdMatch.FarmFeed.Source_ID, fdMatch.FarmFeed.MillID,
                                  fdMatch.FeedbankFeed.Name, fdMatch.FeedbankFeed.Source, fdMatch.FeedbankFeed.Source_ID, fdMatch.FeedbankFeed.MillID, Action_Caller.Farm_Screen, True, False)

                    ' The lookup accepts the farm feed's old identity or the feedbank feed's
                    ' identity, so the list entry is found whether or not it already carries the
                    ' new values.
                    FeedIPK = AllFarmFeeds.FindIndex(Function(f) (f.Source_ID = fdMatch.FarmFeed.Source_ID AndAlso f.MillID = fdMatch.FarmFeed.MillID AndAlso f.Name = fdMatch.FarmFeed.Name) OrElse (f.Source_ID = fdMatch.FeedbankFeed.Source_ID AndAlso f.MillID = fdMatch.FeedbankFeed.MillID AndAlso f.Name = fdMatch.FeedbankFeed.Name))
                    If FeedIPK >= 0 Then
                        AllFarmFeeds(FeedIPK).UpdateID(fdMatch.FeedbankFeed.Name, fdMatch.FeedbankFeed.Source, fdMatch.FeedbankFeed.Source_ID, fdMatch.FeedbankFeed.MillID, fdMatch.FeedbankFeed.ID)
                    End If

                    If Not IsNothing(AllFeedbankFeeds) AndAlso AllFeedbankFeeds.Count > 0 Then
                        FeedIPK = AllFeedbankFeeds.FindIndex(Function(f) f.ID = fdMatch.FeedbankFeed.ID)
                        If FeedIPK >= 0 Then
                            AllFeedbankFeeds(FeedIPK).IsSelected = False
                        End If
                    End If

                    ' Counts each match processed, whether or not a list entry was found above.
                    NumFeedsUpdated = NumFeedsUpdated + 1

                Next

                ReDrawForm()
                DuplicateMatchesCount = CreateMatchedFeedDictionaries(AllFarmFeeds, AllFeedMatches, AllFarmFeedMatches, AllMatchedFeedbankFeeds, AllMatchedFarmFeeds, IncludeAllDuplicateMatches, True)
                UpdateFarmFeedCounts(True)
                UpdateFeedbankFeedCounts(True)

                ' Zero updates gives an Ok-only box, so reconciliation can start only after at
                ' least one update and a Yes answer.
                If InformUserAfterUpdates(NumFeedsUpdated) = MsgBoxResult.Yes Then
                    InitiateReconciliation(ReconcileWhat.CompanyFeedbank)
                End If

                ' Other screens are refreshed whatever the answer about reconciliation.
                UpdateRelatedScreens()

            End If

        End If

    End Sub

    ''' <summary>
    ''' Lists at most 10 farm feed names. Example: 13 matches shows the first 10 names, then three
    ''' ". . ." lines, and the plural title with the count 13. Exactly 10 shows all 10 names with no
    ''' ellipsis. The singular text is used only for one match. An empty list shows an information
    ''' box and returns Ok.
    ''' </summary>
    Private Function WarnUserBeforeUpdates(FdMatches As List(Of clsFdMatch)) As MsgBoxResult

        Dim FarmFeedNames As String = ""
        Dim msg As String
        Dim msgQuestion As String
        Dim title As String
        Dim numToShow As Integer = 0
        Dim i As Integer = 0
        Dim MaxNumberToShow As Integer = 10
        Dim numFarmFeeds As Integer
        Dim ReconcileWarningResult As MsgBoxResult

        If FdMatches.Count < 1 Then
            msg = RM.GetString("There are no Matched Feeds on the current Farm to update.") + vbNewLine + vbNewLine + RM.GetString("Please try again")
            title = "No Farm Feeds to Update"
            ReconcileWarningResult = MsgBox(msg, MsgBoxStyle.Information, title)
            Return ReconcileWarningResult
        End If

        If FdMatches.Count >= MaxNumberToShow Then
            numToShow = MaxNumberToShow
        Else
            numToShow = FdMatches.Count
        End If

        For i = 0 To numToShow - 1
            FarmFeedNames = FarmFeedNames & vbTab & FdMatches(i).FarmFeed.Name & vbNewLine
        Next

        If FdMatches.Count > MaxNumberToShow Then
            FarmFeedNames = FarmFeedNames & vbTab & ". . . " & vbNewLine & vbTab & ". . . " & vbNewLine & vbTab & ". . . " & vbNewLine
        End If

        If numToShow = 1 Then
            title = RM.GetString("Update Farm Feed ID?")
            msg = RM.GetString("The following Feed on the current Farm is selected for updating:") & vbNewLine & vbNewLine
            msgQuestion = RM.GetString("Do you want to update the Farm Feed ID to match the Feedbank Feed ID?")
        Else
            title = RM.GetString("Update Farm Feed IDs?")
            msg = RM.GetString("The following") & " " & CStr(FdMatches.Count) & " " & RM.GetString("Feeds on the current Farm are selected for updating:") & vbNewLine & vbNewLine
            msgQuestion = RM.GetString("Do you want to update the Farm Feed IDs to match the Feedbank Feed IDs?")
        End If

        FarmFeedNames = FarmFeedNames & vbNewLine & vbNewLine

        ' DefaultButton2 makes No the default, so an update needs an explicit Yes.
        ReconcileWarningResult = MsgBox(msg + FarmFeedNames + msgQuestion, MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, title)

        Return ReconcileWarningResult

    End Function

    ''' <summary>
    ''' Zero or fewer shows an exclamation box with only OK, so the result cannot be Yes. One or
    ''' more asks whether to reconcile now, with No as the default.
    ''' </summary>
    Private Function InformUserAfterUpdates(ByVal NumFeedsUpdated As Integer) As MsgBoxResult

        Dim UpdatesCompleteMsg As String
        Dim UpdatesCompleteTitle As String
        Dim UpdatesCompleteType As MsgBoxStyle
        Dim UpdatesCompleteReconcileResult As MsgBoxResult

        Select Case NumFeedsUpdated

            Case Is < 1

                UpdatesCompleteMsg = RM.GetString("No Feeds on the current Farm were updated.")
                UpdatesCompleteTitle = RM.GetString("No Farm Feeds Updated")
                UpdatesCompleteType = MsgBoxStyle.Exclamation
                UpdatesCompleteReconcileResult = MsgBox(UpdatesCompleteMsg, UpdatesCompleteType, UpdatesCompleteTitle)

            Case 1

                UpdatesCompleteMsg = RM.GetString("One Feed on the current Farm was updated.") + vbNewLine + vbNewLine _
                                     + RM.GetString("Do you want to reconcile all of this Farm's Feeds with your Company Feedbanks now?")
                UpdatesCompleteTitle = RM.GetString("One Farm Feed Updated")
                UpdatesCompleteType = MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2
                UpdatesCompleteReconcileResult = MsgBox(UpdatesCompleteMsg, UpdatesCompleteType, UpdatesCompleteTitle)

            Case Else

                UpdatesCompleteMsg = CStr(NumFeedsUpdated) + " " + RM.GetString("Feeds on the current Farm were updated.") + vbNewLine + vbNewLine _
                                     + RM.GetString("Do you want to reconcile all of this Farm's Feeds with your Company Feedbanks now?")
                UpdatesCompleteTitle = CStr(NumFeedsUpdated) + " " + RM.GetString("Farm Feeds Updated")
                UpdatesCompleteType = MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2
                UpdatesCompleteReconcileResult = MsgBox(UpdatesCompleteMsg, UpdatesCompleteType, UpdatesCompleteTitle)

        End Select

        Return UpdatesCompleteReconcileResult

    End Function

    ''' <summary>
    ''' Sets Reconcile_Company_Feedbanks to True for the duration of the call, so the company branch
    ''' always passes its setting check. The previous value is restored and saved on both success
    ''' and failure. Both runs the company step first, then the personal screen. The result is the
    ''' text "SUCCEEDED" or "FAILED".
    ''' </summary>
    Public Function InitiateReconciliation(Reconcile_What As ReconcileWhat) As String

        Dim prevValue As Boolean = My.Settings.Reconcile_Company_Feedbanks
        My.Settings.Reconcile_Company_Feedbanks = True

        Me.Cursor = Cursors.WaitCursor
        MainForm.Cursor = Cursors.WaitCursor

        Try

            If Reconcile_What = ReconcileWhat.CompanyFeedbank Or Reconcile_What = ReconcileWhat.Both Then

                If My.Settings.Reconcile_Company_Feedbanks Then

                    Call Create_Reconcilable_Feedbanks_File()

                    Dim Reconcilable As List(Of clsFeedbankFeed) = Get_Reconcilable_Farm_Feeds()

                    ' The reconcile dialog opens modally only when there are reconcilable feeds.
                    ' Otherwise an information box is shown.
                    If Reconcilable.Count > 0 Then

                        Dim ReconcileCompanyFeedbanksForm As New frmReconcileCompanyFeedbanks(Reconcilable)
                        ReconcileCompanyFeedbanksForm.ShowDialog()

                    Else

                        Dim msg As String = RM.GetString("There are no reconcilable feeds on this farm.")
                        Dim type As MsgBoxStyle = MsgBoxStyle.Information
                        Dim title As String = RM.GetString("Reconcile COMPANY Feedbanks")

                        MsgBox(msg, type, title)

                    End If

                End If

            End If

            If Reconcile_What = ReconcileWhat.PersonalFeedbank Or Reconcile_What = ReconcileWhat.Both Then

                Call Show_Manual_Reconcile_Screen()

            End If

            My.Settings.Reconcile_Company_Feedbanks = prevValue
            My.Settings.Save()

            Me.Cursor = Cursors.Default
            MainForm.Cursor = Cursors.Default

            Return "SUCCEEDED"

        Catch ex As Exception

            My.Settings.Reconcile_Company_Feedbanks = prevValue
            My.Settings.Save()

            Me.Cursor = Cursors.Default
            MainForm.Cursor = Cursors.Default

            MsgBox(RM.GetString("The exception was") + ":" + vbNewLine + vbNewLine + ex.Message, MsgBoxStyle.Exclamation, RM.GetString("Reconcile COMPANY Feedbanks"))

            Return "FAILED"

        End Try

    End Function

    ''' <summary>
    ''' Refreshes other screens after farm feed identities change: the farm feeds screen, Feed_CT
    ''' with its list cleared, and every open feedbank manager. The farm overview is rebuilt. Any
    ''' exception is swallowed, so a refresh failure never interrupts the caller.
    ''' </summary>
    Private Sub UpdateRelatedScreens()

        Try

            If Not Farm_Feeds_Screen Is Nothing Then
                Farm_Feeds_Screen.SetUp()
            End If

            If Not Feed_CT Is Nothing Then
                Feed_CT.SetUp()
                Feed_CT.btnClearList.PerformClick()
            End If

            For Each otherScreen As Form In Application.OpenForms
                If TypeOf otherScreen Is frmRecipes Then
                    Dim aRecipesForm As frmRecipes = CType(otherScreen, frmRecipes)
                End If
                If TypeOf otherScreen Is frmFeedbankManager Then
                    Dim aRecipesForm As frmFeedbankManager = CType(otherScreen, frmFeedbankManager)
                    aRecipesForm.SetUp()
                End If
            Next

            ' The overview is closed and a new instance is opened as an MDI child of MainForm, so
            ' it reads the updated feeds from scratch.
            If Not IsNothing(FarmTree) Then
                Call FarmTree.Close()
                FarmTree = New frmFarmOverview
                FarmTree.MdiParent = MainForm
                FarmTree.Show()
            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub btnReconcileFarmFeeds_Click(sender As Object, e As EventArgs) Handles btnReconcileFarmFeeds.Click
        HandleReconcileFeeds()
    End Sub

    Private Sub HandleReconcileFeeds()

        ' Screens are refreshed whether reconciliation returns "SUCCEEDED" or "FAILED".
        Dim res As String = InitiateReconciliation(ReconcileWhat.CompanyFeedbank)
        UpdateRelatedScreens()

    End Sub

#End Region

    Private Sub frmFeedMatching_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

        FeedMatchingForm = Nothing

    End Sub

    Private Sub frmFeedMatching_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        ' FormShown decides in HandleSelectMatchingFile whether a single file in the folder is
        ' opened without asking.
        FormShown = True

    End Sub

    ''' <summary>
    ''' Both connections are closed before the ldb files are deleted, because an open connection
    ''' keeps its lock file in use. Settings are saved first, so a failure in the later steps does
    ''' not lose them.
    ''' </summary>
    Private Sub frmFeedMatching_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        FormIsClosing = True

        SaveFormSizeLocState()

        My.Settings.Save()

        If Not IsNothing(FeedbankDBConn) Then
            Try
                FeedbankDBConn.Close()
                FeedbankDBConn.Dispose()
            Catch ex As Exception

            End Try
        End If

        If Not IsNothing(FeedMatchesDBConn) Then
            Try
                FeedMatchesDBConn.Close()
                FeedMatchesDBConn.Dispose()
            Catch ex As Exception

            End Try
        End If

        ' Skipped when no matches folder was ever set, so nothing is deleted from an unknown
        ' location.
        If Not (IsNothing(FeedMatchesDBDirectory) Or FeedMatchesDBDirectory = "") Then
            DeleteFilesByExtension(FeedMatchesDBDirectory, "ldb")
        End If

    End Sub

End Class

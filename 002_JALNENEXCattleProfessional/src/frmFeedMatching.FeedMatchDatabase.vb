' Lets the feed matching form choose its matches file and its feedbank, and reads and writes the
' password-protected Jet database that holds feed matches. SelectMatchingFile and LoadFeedbank set
' the path, directory and name fields for each file and store the chosen folder or file in
' My.Settings for the next session. FarmDB_Get_AllFeeds reads a farm database over a connection
' supplied by the caller and builds one deduplicated feed list. FeedMatchDBGetAllMatches,
' FeedMatchDBAddMatch and FeedMatchDBDeleteMatch work on FeedMatches rows keyed by the farm feed
' ID and the feedbank feed ID, using connections such as those from FeedMatchDBGetConnection.
' CreateFeedMatchDB builds a new file and has CreateFeedMatchesTable create the table before any
' match is written; errors are shown in a message box and written to ErrorLog.txt, and callers get
' whatever partial result exists at that point.
Imports System.IO

Partial Public Class frmFeedMatching
    Inherits System.Windows.Forms.Form

#Region " Variables "

    ''' <summary>
    ''' Fallback matches file for SelectMatchingFile, used when the user declines twice and the
    ''' last-used file saved in My.Settings no longer exists. If this path is also missing, a new
    ''' default file is created instead.
    ''' </summary>
    Private DefaultFeedMatchingFilePathName As String

    ''' <summary>
    ''' Folder of the most recently chosen feedbank. LoadFeedbank sets it from the selected path and
    ''' saves it to My.Settings only when the folder exists.
    ''' </summary>
    Private FeedbankDBDirectory As String

#End Region

#Region " My Feed Matching DB Stuff "


    ''' <summary>
    ''' Sets FeedMatchesDBPathName, FeedMatchesDBDirectory and FeedMatchesDBFileName, taking the
    ''' path from FileToLoad when one is given and from the shared open-file dialog otherwise. A
    ''' non-empty FileToLoad is used as is, with no check that it exists. Settings are then updated
    ''' only for a directory or file that is actually on disk.
    ''' </summary>
    Public Sub SelectMatchingFile(Optional ByVal FileToLoad As String = "", Optional ByVal InitialDirectory As String = "")

        Dim MSG, STR As String, STYLE As MsgBoxStyle
        Dim FeedMatchFileDialog As OpenFileDialog
        Dim LastSelectedMatchingFile As String = ""
        Dim N As Integer = 0

        ' Only the standard folder is created here. A caller-supplied InitialDirectory goes to the
        ' dialog unchanged, and CreateDirectory does nothing if the folder already exists.
        If InitialDirectory = "" Then InitialDirectory = Feed_Matching_Files_Folder_Path
        If InitialDirectory = Feed_Matching_Files_Folder_Path Then
            Directory.CreateDirectory(Feed_Matching_Files_Folder_Path)
        End If

        If FileToLoad = "" Then

            ' LoadFeedbank uses this same dialog component, so title, filter and file name are
            ' reset on every call to stop that method's settings from carrying over.
            FeedMatchFileDialog = Me.OpenFileDialogFarmFeeds
            With FeedMatchFileDialog
                .Title = RM.GetString("Open Matching File")
                .InitialDirectory = InitialDirectory
                .Filter = RM.GetString("JALNENEX Feed Matches Files") & "|*.jalnenex_feedmatches"
                .FileName = ""
            End With

' N counts the times the dialog was declined. Any result other than OK counts, not only Cancel.
' The first decline shows a prompt and reopens the dialog; the second switches to a fallback file
' instead of asking again.
RETRY:      If FeedMatchFileDialog.ShowDialog <> DialogResult.OK Then
                N += 1
                Select Case N
                    Case 1
                        MSG = RM.GetString("You must select a Feed Matches File.") & vbNewLine & vbNewLine & _
                        RM.GetString("Please try again.")
                        STR = RM.GetString("Select a Matching File")
                        STYLE = MsgBoxStyle.Information
                        MsgBox(MSG, STYLE, STR)
                    Case 2
                        ' Fallback order on the second decline is the last matches file saved in
                        ' My.Settings, then DefaultFeedMatchingFilePathName, then a newly created
                        ' default file. The first two jump to GO_ON, so their path is saved to
                        ' settings again.
                        LastSelectedMatchingFile = My.Settings.frmFeedMatchingPathNameFeedMatches
                        If File.Exists(LastSelectedMatchingFile) Then
                            FeedMatchesDBPathName = LastSelectedMatchingFile
                            FeedMatchesDBDirectory = Path.GetDirectoryName(FeedMatchesDBPathName)
                            FeedMatchesDBFileName = Path.GetFileNameWithoutExtension(FeedMatchesDBPathName)
                            MSG = RM.GetString("You did not select a Feed Matches File.  Because you must have one open, the last Feed Matches File you used is being opened for you") & ":" & vbNewLine & _
                                  vbNewLine & vbTab & FeedMatchesDBFileName & vbNewLine & vbNewLine & _
                                  RM.GetString("If you do not want to use this file, click the 'Select Matching File' button and try again, or click the 'Create Matching File' button.")
                            STR = RM.GetString("Last Matching File Opened For You")
                            STYLE = MsgBoxStyle.Information
                            MsgBox(MSG, STYLE, STR)
                            GoTo GO_ON
                        Else
                            If File.Exists(DefaultFeedMatchingFilePathName) Then
                                FeedMatchesDBPathName = DefaultFeedMatchingFilePathName
                                FeedMatchesDBDirectory = Path.GetDirectoryName(FeedMatchesDBPathName)
                                FeedMatchesDBFileName = Path.GetFileNameWithoutExtension(FeedMatchesDBPathName)
                                MSG = RM.GetString("You did not select a Feed Matches File.  Because you must have one open, the default Feed Matches File is being opened for you") & ":" & vbNewLine & _
                                      vbNewLine & vbTab & FeedMatchesDBFileName & vbNewLine & vbNewLine & _
                                      RM.GetString("If you do not want to use this file, click the 'Select Matching File' button and try again, or click the 'Create Matching File' button.")
                                STR = RM.GetString("Default Matching File Opened For You")
                                STYLE = MsgBoxStyle.Information
                                MsgBox(MSG, STYLE, STR)
                                GoTo GO_ON
                            Else
                                ' This branch exits right after its message, so the settings
                                ' update at GO_ON is skipped. The message shows
                                ' FeedMatchesDBFileName as it stands once
                                ' CreateDefaultMatchingFile returns.
                                CreateDefaultMatchingFile()
                                MSG = RM.GetString("You did not select a Feed Matches File.  Because you must have one open, we created a new default Feed Matches File and opened it for you") & ":" & vbNewLine & _
                                      vbNewLine & vbTab & FeedMatchesDBFileName & vbNewLine & vbNewLine & _
                                      RM.GetString("If you do not want to use this file, click the 'Select Matching File' button and try again, or click the 'Create Matching File' button.")
                                STR = RM.GetString("Default Matching File Created For You")
                                STYLE = MsgBoxStyle.Information
                                MsgBox(MSG, STYLE, STR)
                                Exit Sub
                            End If
                        End If
                    Case Is > 2
                        MSG = RM.GetString("Because you have not selected a Feed Matches File in three attempts, the Feed Matching Tool will be closed.") & vbNewLine & vbNewLine & _
                              RM.GetString("If you want to reopen the Feed Matching Tool, remember that you must select a Feed Matches File.")
                        STR = RM.GetString("Feed Matching Tool Closing")
                        STYLE = MsgBoxStyle.Information
                        MsgBox(MSG, STYLE, STR)
                        GoTo CLOSE_ME
                End Select
                GoTo RETRY
            Else
                FeedMatchesDBPathName = FeedMatchFileDialog.FileName
            End If
            ' Clears only the local reference; the form's dialog component stays available for
            ' later calls.
            FeedMatchFileDialog = Nothing

        Else
            FeedMatchesDBPathName = FileToLoad
        End If

        ' Derives the folder and bare file name from the chosen path. For example,
        ' C:\Data\Herd.jalnenex_feedmatches gives the directory C:\Data and the name Herd. The
        ' fallback branches set these fields themselves and jump past this point.
        FeedMatchesDBDirectory = Path.GetDirectoryName(FeedMatchesDBPathName)
        FeedMatchesDBFileName = Path.GetFileNameWithoutExtension(FeedMatchesDBPathName)

GO_ON:
        ' If FileToLoad points to a missing file or folder, the directory and path already saved
        ' in My.Settings are left unchanged.
        If Directory.Exists(FeedMatchesDBDirectory) Then
            My.Settings.frmFeedMatchingDirectoryFeedMatches = FeedMatchesDBDirectory
        End If
        If File.Exists(FeedMatchesDBPathName) Then
            My.Settings.frmFeedMatchingPathNameFeedMatches = FeedMatchesDBPathName
        End If

        Exit Sub

CLOSE_ME:

        Me.Close()

    End Sub

    ''' <summary>
    ''' Sets FeedbankDBPathName, FeedbankDBDirectory and FeedbankDBFileName from FeedbankToLoad or
    ''' from the shared dialog. Unlike SelectMatchingFile there is no retry or fallback, and only
    ''' the directory is stored in My.Settings, never the full path.
    ''' </summary>
    Public Sub LoadFeedbank(Optional ByVal FeedbankToLoad As String = "", Optional ByVal InitialDirectory As String = "")

        Dim FeedbankDialog As OpenFileDialog

        If InitialDirectory = "" Then InitialDirectory = Feedbanks_Folder_Path
        If InitialDirectory = Feedbanks_Folder_Path Then
            Directory.CreateDirectory(Feedbanks_Folder_Path)
        End If

        If FeedbankToLoad = "" Then

            FeedbankDialog = Me.OpenFileDialogFarmFeeds
            With FeedbankDialog
                .Title = RM.GetString("Open Feedbank")
                .InitialDirectory = InitialDirectory
                .Filter = RM.GetString("JALNENEX Feedbank Files") & "|*.jalnenex_feedbank"
                .FileName = ""
            End With

            ' Only Cancel counts as a decline here. The CLOSE_ME label below has no statements, so
            ' the jump just returns with the feedbank fields unchanged and the form still open.
            If FeedbankDialog.ShowDialog = DialogResult.Cancel Then GoTo CLOSE_ME

            FeedbankDBPathName = FeedbankDialog.FileName
            FeedbankDialog = Nothing

        Else
            FeedbankDBPathName = FeedbankToLoad
        End If

        ' Derived the same way whether the path came from the dialog or from the caller. A
        ' non-empty FeedbankToLoad is not checked for existence before this point.
        FeedbankDBDirectory = Path.GetDirectoryName(FeedbankDBPathName)
        FeedbankDBFileName = Path.GetFileNameWithoutExtension(FeedbankDBPathName)

        If Directory.Exists(FeedbankDBDirectory) Then
            My.Settings.frmFeedMatchingDirectoryFeedbanks = FeedbankDBDirectory
        End If

        Exit Sub

CLOSE_ME:

    End Sub

    ''' <summary>
    ''' Builds one list of the distinct feeds in a farm database. The first pass reads non-composite
    ''' FarmFeeds rows and tags them "Farm Feed"; the second adds feeds from CompositeFeeds tagged
    ''' "Constituent" unless they are already present. Each feed's ID comes from GetFeedID over
    ''' name, source, source ID and mill ID, and that ID is the only key used to detect duplicates.
    ''' CN is opened if it is closed but is never closed here, so closing it is the caller's job.
    ''' </summary>
    Private Function FarmDB_Get_AllFeeds(ByVal CN As OleDb.OleDbConnection) As List(Of clsFdMatchFeed)

        Dim ID As String = ""
        ' Stays in step with AllFeeds: each row adds to both lists in the same pass, so an index
        ' found in IDs points to the same feed in AllFeeds.
        Dim IDs As New List(Of String)
        Dim index As Integer = -1

        Dim FF As New clsFdMatchFeed
        Dim AllFeeds As New List(Of clsFdMatchFeed)
        Dim Results As New List(Of clsFdMatchFeed)
        Dim SC1 As OleDb.OleDbCommand = Nothing
        Dim DR1 As OleDb.OleDbDataReader = Nothing
        Dim SC As OleDb.OleDbCommand = Nothing
        Dim DR As OleDb.OleDbDataReader = Nothing

        ''''''''''''''''''''''''

        Try

            If CN.State = ConnectionState.Closed Then CN.Open()

            ' Composite farm feeds are excluded from this pass; the second pass reads the
            ' CompositeFeeds table instead.
            Dim strSQL As String = "SELECT * FROM FarmFeeds WHERE IsComposite = False"
            SC1 = New OleDb.OleDbCommand(strSQL, CN)
            DR1 = SC1.ExecuteReader

            While DR1.Read = True

                'IsComposite = False or 0
                'i.e., "FF"

                FF = New clsFdMatchFeed

                With FF
                    .Name = DR1("FeedName")
                    .Source = DR1("Source")
                    .Source_ID = DR1("SourceID")
                    .MillID = DR1("Mill_ID")
                    ' A provisional tag. The second pass changes it to "Both" when the same ID
                    ' also appears in CompositeFeeds.
                    .MixOrFeed = "Farm Feed"
                    .IsComposite = DR1("IsComposite")
                    ID = GetFeedID(.Name, .Source, .Source_ID, .MillID)
                    .ID = ID
                    IDs.Add(ID)
                End With

                AllFeeds.Add(FF)

            End While

            DR1.Close()
            SC1.Dispose()
            DR1 = Nothing
            SC1 = Nothing

        Catch EX As Exception

            ' A failure in the first pass returns early. The composite pass is then skipped, and
            ' the list holds only the farm feeds read before the error.
            If Not IsNothing(DR1) Then DR1.Close()
            If Not IsNothing(SC1) Then SC1.Dispose()

            MsgBox(RM.GetString("Error") & ":  " & EX.Message & vbNewLine & vbNewLine & _
                   RM.GetString("An error occurred while loading the FarmFeeds Table of the Farm file."), _
                   MsgBoxStyle.Critical, RM.GetString("Error Loading Farm File"))

            Dim ERR As String = EX.ToString
            Dim ERR_FILE As String = My.Application.Info.DirectoryPath & "\ErrorLog.txt"
            Try
                ' WriteAllText replaces the log on every error, so ErrorLog.txt keeps only the
                ' latest exception. If writing the log fails, that failure is ignored and the
                ' partial list is still returned.
                System.IO.File.WriteAllText(ERR_FILE, ERR)
                Return AllFeeds
            Catch
                Return AllFeeds
            End Try

        End Try

        ''''''''''''''''''''''''''''''''''''''''''''''

        Try

            ' Uses the same connection, which the first pass left open, and reads every row with
            ' no IsComposite filter.
            Dim strSQL As String = "SELECT * FROM CompositeFeeds"
            SC = New OleDb.OleDbCommand(strSQL, CN)
            DR = SC.ExecuteReader

            While DR.Read = True

                FF = New clsFdMatchFeed

                With FF
                    .Name = DR("FeedName")
                    .Source = DR("FeedSource")
                    .Source_ID = DR("FeedSourceID")
                    .MillID = DR("FeedMill_ID")
                    .IsComposite = DR("IsComposite")
                    ID = GetFeedID(.Name, .Source, .Source_ID, .MillID)
                    .ID = ID
                    index = -1
                    ' An ID already in the list is not added again; the existing entry is marked
                    ' "Both" if it is a farm feed. For example, a feed with ID X that is listed both
                    ' as a farm feed and as a mix constituent appears once, as "Both".
                    index = IDs.IndexOf(ID)
                    ' A constituent used in several mixes still gets only one entry, because only
                    ' an entry tagged "Farm Feed" is changed; entries tagged "Constituent" or
                    ' "Both" stay as they are.
                    If index >= 0 Then
                        If AllFeeds(index).MixOrFeed = "Farm Feed" Then AllFeeds(index).MixOrFeed = "Both"
                    Else
                        IDs.Add(ID)
                        .MixOrFeed = "Constituent"
                        AllFeeds.Add(FF)
                    End If
                End With

            End While

            DR.Close()
            SC.Dispose()
            DR = Nothing
            SC = Nothing

            ' The result lists farm feeds in table order first, followed by the constituents that
            ' were not already present.
            Return AllFeeds

        Catch EX As Exception

            ' If the second pass fails, the returned list still has every farm feed, plus the
            ' constituents read before the error and any "Both" changes already made.
            If Not IsNothing(DR) Then DR.Close()
            If Not IsNothing(SC) Then SC.Dispose()

            MsgBox(RM.GetString("Error") & ":  " & EX.Message & vbNewLine & vbNewLine & _
                   RM.GetString("An error occurred while loading the CompositeFeeds Table of the Farm file."), _
                   MsgBoxStyle.Critical, RM.GetString("Error Loading Farm File"))

            Dim ERR As String = EX.ToString
            Dim ERR_FILE As String = My.Application.Info.DirectoryPath & "\ErrorLog.txt"
            Try
                System.IO.File.WriteAllText(ERR_FILE, ERR)
                Return AllFeeds
            Catch
                Return AllFeeds
            End Try

        End Try

    End Function

    ''' <summary>
    ''' Reads every FeedMatches row into a clsFdMatch, filling its FarmFeed from the FF_ columns and
    ''' its FeedbankFeed from the FBF_ columns. DateLastEdited and Notes are not read. It relies on
    ''' a new clsFdMatch already holding both feed objects, and it leaves CN open.
    ''' </summary>
    Private Function FeedMatchDBGetAllMatches(ByVal CN As OleDb.OleDbConnection) As List(Of clsFdMatch)

        Dim Match As New clsFdMatch
        Dim AllMatches As New List(Of clsFdMatch)
        Dim SC As OleDb.OleDbCommand = Nothing
        Dim DR As OleDb.OleDbDataReader = Nothing

        ''''''''''''''''''''''''''''''''''''''''''''''

        Try

            If CN.State = ConnectionState.Closed Then CN.Open()
            Dim STR1 As String = "SELECT * FROM FeedMatches"
            SC = New OleDb.OleDbCommand(STR1, CN)
            DR = SC.ExecuteReader

            While DR.Read = True

                Match = New clsFdMatch

                With Match

                    ' CType of a DBNull column value throws, so a row with a null field stops
                    ' reading there, and the catch returns the matches collected before it. These
                    ' column names must match the ones created in CreateFeedMatchesTable.
                    .FarmFeed.MixOrFeed = CType(DR("FF_MixOrFeed"), String)
                    .FarmFeed.Name = CType(DR("FF_Name"), String)
                    .FarmFeed.Source = CType(DR("FF_Source"), String)
                    .FarmFeed.Source_ID = CType(DR("FF_Source_ID"), String)
                    .FarmFeed.MillID = CType(DR("FF_MillID"), String)
                    .FarmFeed.IsComposite = CType(DR("FF_IsComposite"), Boolean)
                    .FarmFeed.ID = CType(DR("FF_ID"), String)

                    .FeedbankFeed.MixOrFeed = CType(DR("FBF_MixOrFeed"), String)
                    .FeedbankFeed.Name = CType(DR("FBF_Name"), String)
                    .FeedbankFeed.Source = CType(DR("FBF_Source"), String)
                    .FeedbankFeed.Source_ID = CType(DR("FBF_Source_ID"), String)
                    .FeedbankFeed.MillID = CType(DR("FBF_MillID"), String)
                    .FeedbankFeed.IsComposite = CType(DR("FBF_IsComposite"), Boolean)
                    .FeedbankFeed.ID = CType(DR("FBF_ID"), String)

                End With

                AllMatches.Add(Match)

            End While

            DR.Close()
            SC.Dispose()
            DR = Nothing
            SC = Nothing

            Return AllMatches

        Catch EX As Exception

            If Not IsNothing(DR) Then DR.Close()
            If Not IsNothing(SC) Then SC.Dispose()

            MsgBox(RM.GetString("Error") & ":  " & EX.Message & vbNewLine & vbNewLine & _
                   RM.GetString("An error occurred while loading the Feed Matches File."), _
                   MsgBoxStyle.Critical, RM.GetString("Error Loading Feed Matches File"))

            Dim ERR As String = EX.ToString
            Dim ERR_FILE As String = My.Application.Info.DirectoryPath & "\ErrorLog.txt"
            Try
                System.IO.File.WriteAllText(ERR_FILE, ERR)
                Return AllMatches
            Catch
                Return AllMatches
            End Try

        End Try

    End Function

    ''' <summary>
    ''' Opens a connection to the given file using the provider and shared password. It returns
    ''' Nothing for a null or empty path and for any failure to open, so callers must check the
    ''' result, and the caller is responsible for closing the connection it gets.
    ''' </summary>
    Private Function FeedMatchDBGetConnection(ByVal DBPathName As String) As OleDb.OleDbConnection

        If IsNothing(DBPathName) OrElse DBPathName.Length < 1 Then Return Nothing

        Dim ConnectionString As String = DB_Provider &
                  "Data Source=" & DBPathName &
                  ";Jet OLEDB:Database Password=" & Feedbanks_PWD

        Try
            Dim CN As New OleDb.OleDbConnection(ConnectionString)
            If CN.State = ConnectionState.Closed Then CN.Open()
            Return CN
        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Looks up existing matches by farm feed ID alone, so the feedbank side of the passed match
    ''' plays no part in the lookup. Example: a stored row pairs farm feed X with feedbank feed A,
    ''' and the call passes X paired with B. With ReplaceExistingMatch False, A is kept; with True,
    ''' every row for X is rewritten to point to B. The update leaves the FF_ columns and
    ''' DateLastEdited as they were.
    ''' </summary>
    Private Function FeedMatchDBAddMatch(ByVal CN As OleDb.OleDbConnection,
                                         ByVal FdMatch As clsFdMatch,
                                         ByVal ReplaceExistingMatch As Boolean) As String

        'SUCCESS is defined here and in the calling subroutine as a manually added Match.  May change to ADDED 
        'in future versions, or to UPDATED and ADDED for use in updating or automatic Matching.

        'Return values as follows:
        '
        '   Dim Result As String = FeedMatchDBAddMatch(CN, MatchObject, ReplaceExistingMatch)
        '
        '   SUCCESS         The Match was added to the Database
        '   REPLACED        There is already an existing Feedbank Feed Match to this Farm Feed, but ReplaceExistingMatch 
        '                   was True, so that Match was overwritten with the passed Match
        '   NOT_REPLACED    There is already an existing Feedbank Feed Match to this Farm Feed, and ReplaceExistingMatch 
        '                   was False, so NO ACTION WAS TAKEN - The passed Match was NOT added to the Database
        '   FAILURE         An error occurred

        Dim SC As OleDb.OleDbCommand
        Dim DR As OleDb.OleDbDataReader
        Dim SQL As String
        ' Starts as FAILURE so that any exception leaves that value. Each branch sets its own
        ' result only after its command has run.
        Dim Result As String = "FAILURE"

        Try

            If CN.State = ConnectionState.Closed Then CN.Open()

            SQL = "SELECT * FROM FeedMatches WHERE FF_ID = ?"
            SC = New OleDb.OleDbCommand(SQL, CN)
            ' OleDb ignores parameter names and binds values by position, so every AddWithValue
            ' must follow the order of the ? marks. A null string is sent as an empty string.
            SC.Parameters.AddWithValue("FF_ID", If(FdMatch.FarmFeed.ID, ""))
            DR = SC.ExecuteReader

            If DR.HasRows = True Then

                'THERE IS ALREADY AN EXISTING FEEDBANK FEED MATCH FOR THE SPECIFIED FARM FEED

                If ReplaceExistingMatch = True Then

                    'OVERWRITE THE EXISTING MATCH FOR THE SPECIFIED FARM FEED

                    SQL = "UPDATE FeedMatches SET FBF_MixOrFeed = ?, " &
                             "FBF_Name = ?, " &
                             "FBF_Source = ?, " &
                             "FBF_Source_ID = ?, " &
                             "FBF_MillID = ?, " &
                             "FBF_IsComposite = ?, " &
                             "FBF_ID = ? " &
                             "WHERE FF_ID = ?"

                    SC = New OleDb.OleDbCommand(SQL, CN)
                    ' The seven FBF_ values come in SET order, followed by FF_ID for the WHERE
                    ' clause, matching the order of the placeholders.
                    With SC.Parameters
                        .AddWithValue("FBF_MixOrFeed", If(FdMatch.FeedbankFeed.MixOrFeed, ""))
                        .AddWithValue("FBF_Name", If(FdMatch.FeedbankFeed.Name, ""))
                        .AddWithValue("FBF_Source", If(FdMatch.FeedbankFeed.Source, ""))
                        .AddWithValue("FBF_Source_ID", If(FdMatch.FeedbankFeed.Source_ID, ""))
                        .AddWithValue("FBF_MillID", If(FdMatch.FeedbankFeed.MillID, ""))
                        .AddWithValue("FBF_IsComposite", FdMatch.FeedbankFeed.IsComposite)
                        .AddWithValue("FBF_ID", If(FdMatch.FeedbankFeed.ID, ""))
                        .AddWithValue("FF_ID", If(FdMatch.FarmFeed.ID, ""))
                    End With
                    SC.ExecuteNonQuery()
                    Result = "REPLACED"

                Else

                    Result = "NOT_REPLACED"

                End If

            Else

                'THERE IS NOT ALREADY AN EXISTING FEEDBANK FEED MATCH FOR THE SPECIFIED FARM FEED

                'GO AHEAD AND ADD THE MATCH.

                With FdMatch

                    SQL = "INSERT INTO FeedMatches (FF_MixOrFeed, FF_Name, FF_Source, FF_Source_ID, " &
                            "FF_MillID, FF_IsComposite, FF_ID, " &
                            "FBF_MixOrFeed, FBF_Name, FBF_Source, FBF_Source_ID, " &
                            "FBF_MillID, FBF_IsComposite, FBF_ID, " &
                            "DateLastEdited, Notes) " &
                            "VALUES (?, " &
                            "?, " &
                            "?, " &
                            "?, " &
                            "?, " &
                            "?, " &
                            "?, " &
                            "?, " &
                            "?, " &
                            "?, " &
                            "?, " &
                            "?, " &
                            "?, " &
                            "?, " &
                            "?, '')"

                End With

                SC = New OleDb.OleDbCommand(SQL, CN)
                With SC.Parameters
                    ' Fourteen feed values follow the column-list order, then the date as the
                    ' fifteenth placeholder. Notes is always inserted as an empty string literal.
                    .AddWithValue("FF_MixOrFeed", If(FdMatch.FarmFeed.MixOrFeed, ""))
                    .AddWithValue("FF_Name", If(FdMatch.FarmFeed.Name, ""))
                    .AddWithValue("FF_Source", If(FdMatch.FarmFeed.Source, ""))
                    .AddWithValue("FF_Source_ID", If(FdMatch.FarmFeed.Source_ID, ""))
                    .AddWithValue("FF_MillID", If(FdMatch.FarmFeed.MillID, ""))
                    .AddWithValue("FF_IsComposite", FdMatch.FarmFeed.IsComposite)
                    .AddWithValue("FF_ID", If(FdMatch.FarmFeed.ID, ""))
                    .AddWithValue("FBF_MixOrFeed", If(FdMatch.FeedbankFeed.MixOrFeed, ""))
                    .AddWithValue("FBF_Name", If(FdMatch.FeedbankFeed.Name, ""))
                    .AddWithValue("FBF_Source", If(FdMatch.FeedbankFeed.Source, ""))
                    .AddWithValue("FBF_Source_ID", If(FdMatch.FeedbankFeed.Source_ID, ""))
                    .AddWithValue("FBF_MillID", If(FdMatch.FeedbankFeed.MillID, ""))
                    .AddWithValue("FBF_IsComposite", FdMatch.FeedbankFeed.IsComposite)
                    .AddWithValue("FBF_ID", If(FdMatch.FeedbankFeed.ID, ""))
                    ' Typed explicitly as OleDbType.Date instead of being inferred by
                    ' AddWithValue. It stamps the row with the local time of the insert.
                    .Add("DateLastEdited", OleDb.OleDbType.Date).Value = Now
                End With
                SC.ExecuteNonQuery()
                Result = "SUCCESS"

            End If

        Catch EX As Exception

            MsgBox(RM.GetString("An error occurred while adding a Match to the Feed Matches File.") & vbNewLine & vbNewLine & _
                   RM.GetString("Error") & ":  " & vbNewLine & vbNewLine & EX.Message, _
                   MsgBoxStyle.Critical, _
                   RM.GetString("Error Adding Match"))

            Dim ERR As String = EX.ToString
            Dim ERR_FILE As String = My.Application.Info.DirectoryPath & "\ErrorLog.txt"
            Try
                System.IO.File.WriteAllText(ERR_FILE, ERR)
                Result = "FAILURE"
            Catch
                Result = "FAILURE"
            End Try

        End Try

        ' This cleanup runs on every path, including after an error, before the result is
        ' returned.
        If Not IsNothing(DR) Then
            DR.Close()
        End If

        If Not IsNothing(SC) Then
            SC.Dispose()
        End If

        DR = Nothing
        SC = Nothing

        Return Result

    End Function

    ''' <summary>
    ''' Removes only rows whose farm feed ID and feedbank feed ID both equal those of the passed
    ''' match, so other matches for either feed are left alone. The row count from ExecuteNonQuery
    ''' is not checked, so DELETED means only that the statement ran; a match not in the table also
    ''' returns DELETED. Any exception returns FAILURE.
    ''' </summary>
    Private Function FeedMatchDBDeleteMatch(ByVal CN As OleDb.OleDbConnection, ByVal FdMatch As clsFdMatch) As String

        Dim SC As OleDb.OleDbCommand
        Dim SQL As String
        Dim Result As String = "FAILURE"

        Try

            If CN.State = ConnectionState.Closed Then CN.Open()

            SQL = "DELETE * FROM FeedMatches WHERE FF_ID = ? AND FBF_ID = ?"

            SC = New OleDb.OleDbCommand(SQL, CN)
            ' Values bind by position, so FF_ID must be added before FBF_ID to match the order of
            ' the placeholders.
            SC.Parameters.AddWithValue("FF_ID", If(FdMatch.FarmFeed.ID, ""))
            SC.Parameters.AddWithValue("FBF_ID", If(FdMatch.FeedbankFeed.ID, ""))
            SC.ExecuteNonQuery()

            Result = "DELETED"

        Catch EX As Exception

            MsgBox(RM.GetString("An error occurred while deleting a Match from the Feed Matches File.") & vbNewLine & vbNewLine & _
                   RM.GetString("Error") & ":  " & vbNewLine & vbNewLine & EX.Message, _
                   MsgBoxStyle.Critical, _
                   RM.GetString("Error Deleting Match"))

            Dim ERR As String = EX.ToString
            Dim ERR_FILE As String = My.Application.Info.DirectoryPath & "\ErrorLog.txt"
            Try
                System.IO.File.WriteAllText(ERR_FILE, ERR)
                Result = "FAILURE"
            Catch
                Result = "FAILURE"
            End Try

        End Try

        If Not IsNothing(SC) Then
            SC.Dispose()
        End If

        SC = Nothing

        Return Result

    End Function

    ''' <summary>
    ''' Creates a new matches database at FilePathAndName, replacing any file already there, and
    ''' writes FdMatches into a new FeedMatches table. The ADOX catalog creates the empty
    ''' password-protected file. A separate OleDb connection and one command object then go to
    ''' CreateFeedMatchesTable and then to FeedMatchDBAddMatches, in that order, because the matches
    ''' need the table to exist. Errors during creation, opening or table setup propagate to the
    ''' caller; only errors on close are ignored.
    ''' </summary>
    Private Sub CreateFeedMatchDB(ByVal FilePathAndName As String, ByVal FdMatches As List(Of clsFdMatch))

        ' Because the old file is deleted first, its contents are lost even if creation then
        ' fails.
        If File.Exists(FilePathAndName) Then File.Delete(FilePathAndName)

        Dim CAT As ADOX.Catalog = New ADOX.Catalog
        Dim CS_String As String = DB_Provider &
                  "Data Source=" & FilePathAndName &
                  "; Jet OLEDB:Engine Type=5" &
                  "; Jet OLEDB:Database Password=" & Feedbanks_PWD

        ' The Engine Type setting applies only when the file is created; later connections open
        ' the file with just the provider and password.
        CAT.Create(CS_String)
        ' Releases the COM catalog right away so its reference to the new file does not linger
        ' once the OleDb connection opens it.
        If System.Runtime.InteropServices.Marshal.IsComObject(CAT) Then System.Runtime.InteropServices.Marshal.FinalReleaseComObject(CAT)
        CAT = Nothing

        ' Guards against a Create call that returns without leaving a file at the path.
        If Not File.Exists(FilePathAndName) Then
            Throw New ApplicationException("Unable to create Feed Match DB File:  " & FilePathAndName & ".")
        End If

        Dim CN As New OleDb.OleDbConnection(DB_Provider &
                  "Data Source=" & FilePathAndName &
                  ";Jet OLEDB:Database Password=" & Feedbanks_PWD)

        Dim CMD As New OleDb.OleDbCommand

        CN.Open()

        If FilePathAndName <> "" Then
            CreateFeedMatchesTable(FilePathAndName, CN, CMD)
            FeedMatchDBAddMatches(FilePathAndName, CN, CMD, FdMatches)
        End If

        Try

            CN.Close()
            CN.Dispose()

        Catch

        End Try

    End Sub

    ''' <summary>
    ''' Runs CREATE TABLE for FeedMatches on the open connection passed in, using the caller's
    ''' command object. Column names must agree with those used by FeedMatchDBAddMatch,
    ''' FeedMatchDBGetAllMatches and FeedMatchDBDeleteMatch. The two IsComposite columns are BIT,
    ''' DateLastEdited is DATE and Notes is MEMO; every other column is STRING. No key or index is
    ''' defined, so the table itself does not block duplicate farm feed IDs.
    ''' </summary>
    Public Sub CreateFeedMatchesTable(ByVal MatchDBPathAndName As String, ByVal Conn As OleDb.OleDbConnection, ByVal Cmd As OleDb.OleDbCommand)

        Dim MTCHS_Create_Table_SQL As String = "CREATE TABLE FeedMatches(" &
                    "FF_MixOrFeed STRING, FF_Name STRING, FF_Source STRING, " &
                    "FF_Source_ID STRING, FF_MillID STRING, FF_IsComposite BIT, " &
                    "FF_ID STRING, FBF_MixOrFeed STRING, " &
                    "FBF_Name STRING, FBF_Source STRING, FBF_Source_ID STRING, " &
                    "FBF_MillID STRING, FBF_IsComposite BIT, " &
                    "FBF_ID STRING, DateLastEdited DATE, Notes MEMO)"

        With Cmd
            Try
                .Connection = Conn
                .CommandText = MTCHS_Create_Table_SQL
                .ExecuteNonQuery()
                .Dispose()
            Catch MTCHS_Table_Exception As Exception
                ' Any failure is rethrown as an ApplicationException that carries only the
                ' original message. The original exception is not attached as the inner exception,
                ' so its stack trace is lost.
                Throw New ApplicationException("Error creating FeedMatches table: " & MTCHS_Table_Exception.Message)
            End Try
        End With

    End Sub

#End Region

End Class

' Fills the feedbank feeds grid on the recipe form by searching the feed sources chosen in
' cboSearchIn. Depending on that choice and on whether the AA Supp. Tool sheet is active, it
' filters the working ration's recipe feeds, the farm's feeds, or one or more feedbank database
' files read through OLE DB. Each search applies the feed-type combo and a partial match on name
' or source ID. Every match is appended at the same index to eight parallel lists, which are then
' written row by row into the spread with a select button, display columns and a hidden feed ID
' column. The search controls are disabled and a progress bar is shown while this runs, and both
' are restored at the end.
Imports System.Data.OleDb
Imports FarPoint.Win.Spread

Partial Public Class frmRecipes
    Inherits System.Windows.Forms.Form


#Region "Substituted Routine from mod_Farm_DB.vb"

    ''' <summary>
    ''' Works in two phases: it first gathers matching feeds into parallel lists from the recipe,
    ''' the farm or the feedbank files, then rebuilds sheet 0 of fpFeedbankFeeds from those lists.
    ''' Recipe or farm entries always come before feedbank entries. Feedbank entries follow the
    ''' order of FBs, and each file's rows are sorted by SourceID. Nothing is returned; the grid,
    ''' the progress bar and the layout row heights are the output.
    ''' </summary>
    Public Sub Get_Feedbank_Feeds()

        '-------------------------------------------------------------------------------
        '   Gets the feeds from the Feedbank and display them in the Feedbank Feeds tab
        '-------------------------------------------------------------------------------

        Dim Cmd As String
        ' The command and reader are reused for each feedbank in turn and released in the Finally
        ' block after each one.
        Dim oleCmd As OleDbCommand
        Dim oleReader As OleDbDataReader
        Dim FeedName As String
        Dim Source As String
        Dim SourceID As String
        Dim Mill_ID As String
        Dim LastUpdate As Date
        Dim FeedType As String
        Dim FeedID As String
        ' These eight lists are parallel: every matching feed appends exactly one entry to each,
        ' so index i in all of them describes the same feed. The display loops read them together
        ' by Index, so any new source of feeds must add to all eight to keep them aligned.
        Dim FeedNames As New List(Of String)
        Dim Sources As New List(Of String)
        Dim SourceIDs As New List(Of String)
        Dim Mill_IDs As New List(Of String)
        Dim LastUpdates As New List(Of Date)
        Dim DBNames As New List(Of String)
        Dim FeedTypes As New List(Of String)
        Dim FeedIDs As New List(Of String)
        ' Collects the names of feedbanks whose query failed; the loop records the name and
        ' carries on with the next feedbank.
        Dim BadFeedBanks As New List(Of String)

        ' Rw starts at -1 and is incremented before each row is written, so the first feed lands
        ' in row 0. After N feeds Rw is N - 1, which is the row later tagged "Last Row".
        Dim Rw As Integer
        Dim ConnString As String

        Dim FBName As String
        Dim DBPath As String

        Dim ReportingAASupp As Boolean

        ' Uses the same sheet test as the search-scope selection below. When the AA Supp. Tool
        ' sheet is active, the select button in column 0 depends on the AA supplement feeds rather
        ' than on the ration's feeds.
        If fpOutputs.ActiveSheet.SheetName = GetFPSafeString(RM.GetString("AA Supp. Tool")) Then
            ReportingAASupp = True
        Else
            ReportingAASupp = False
        End If

        '-------------------------------------------------------------------------------
        '   Get the Feed data from the active Feedbank
        '-------------------------------------------------------------------------------
        txtSearchFor.Enabled = False
        ' The search inputs and the grid stay disabled until the end of the method, so the user
        ' cannot start another search or click rows while the lists and sheet are being rebuilt.
        cboFeedType_FeedbankFeeds.Enabled = False
        fpFeedbankFeeds.Enabled = False

        Rw = -1

        ' FBs holds the feedbank names to open. If it stays empty, no feedbank file is read and
        ' only recipe or farm feeds can appear.
        Dim FBs As New List(Of String)

        Dim SearchActiveRecipe As Boolean
        Dim SearchActiveFeedbanks As Boolean
        Dim SearchAllFeedbanks As Boolean

        SearchActiveRecipe = False
        SearchActiveFeedbanks = False
        SearchAllFeedbanks = False

        ' In the AA Supp. Tool the combo has an extra first choice, the active recipe, so every
        ' later choice sits one index higher than in the normal case. In normal mode the mapping
        ' is: 0 farm feeds only, 1 farm plus all active feedbanks, 2 active feedbanks only, and
        ' any higher index the single feedbank named by the selected item.
        If fpOutputs.ActiveSheet.SheetName = GetFPSafeString(RM.GetString("AA Supp. Tool")) Then
            Select Case cboSearchIn.SelectedIndex
                Case 0
                    ' Only the recipe's own feeds are searched here: FBs stays empty, and the farm
                    ' branch is skipped because the If/ElseIf below makes the two searches
                    ' exclusive.
                    SearchActiveRecipe = True
                    SearchAllFeedbanks = False
                Case 1
                    SearchActiveFeedbanks = True
                    ' SearchAllFeedbanks only affects the height given to the fifth layout row
                    ' after the grid is filled.
                    SearchAllFeedbanks = True
                Case 2
                    FBs = New List(Of String)(ActiveFeedbanks)
                    SearchActiveFeedbanks = True
                Case 3
                    FBs = New List(Of String)(ActiveFeedbanks)
                    SearchActiveFeedbanks = False
                Case Else
                    FBs = New List(Of String)
                    ' The selected item's text is used directly as the feedbank file name when the
                    ' path is built.
                    FBs.Add(cboSearchIn.SelectedItem)
                    SearchActiveFeedbanks = False
            End Select
        Else
            Select Case cboSearchIn.SelectedIndex
                Case 0
                    SearchActiveFeedbanks = True
                    SearchAllFeedbanks = True
                Case 1
                    FBs = New List(Of String)(ActiveFeedbanks)
                    SearchActiveFeedbanks = True
                Case 2
                    FBs = New List(Of String)(ActiveFeedbanks)
                    SearchActiveFeedbanks = False
                Case Else
                    FBs = New List(Of String)
                    FBs.Add(cboSearchIn.SelectedItem)
                    SearchActiveFeedbanks = False
            End Select
        End If

        ' The recipe search and the farm search are mutually exclusive. The feedbank search
        ' further down runs on its own whenever FBs has entries.
        If SearchActiveRecipe Then

            ' With an empty recipe nothing is added here, and since FBs is empty in this mode the
            ' grid ends with the blank single-row display.
            If workingC.Ration.Recipe.Feeds.Count > 0 Then

                '----------------------------------------------------------------------------------------
                '   If there's a Feed in the current ration go through each one and see if the
                '   properties match what the user has asked for.
                '----------------------------------------------------------------------------------------

                Dim DoIt As Boolean
                Dim DoItForReal As Boolean
                Dim ChosenFeedType As String
                ' Declared as Object so that Name, FeedType, SourceID and the other members are
                ' resolved at run time, letting one loop handle both plain feeds and composites
                ' held in the recipe.
                Dim aFeed As Object

                If CultureNeutralVal(cboFeedType_FeedbankFeeds.Text) = "ALL" Then
                    ChosenFeedType = "ALL"
                Else
                    ChosenFeedType = CultureNeutralVal(cboFeedType_FeedbankFeeds.Text)
                End If

                '-----------------------------------------------------------------------------------
                '   Look through the formulae for matching feeds
                '-----------------------------------------------------------------------------------

                For fd As Integer = 0 To workingC.Ration.Recipe.Feeds.Count - 1
                    DoItForReal = False
                    aFeed = workingC.Ration.Recipe.Feeds(fd)

                    '----------------------------------------------------------------------
                    '   check if the desired feed type is in the recipe
                    '   or if we want all types of feeds

                    If ChosenFeedType = "ALL" Then
                        DoIt = True

                    ElseIf ChosenFeedType = "Non-Mix" Then
                        If aFeed.FeedType <> "Composite" Then
                            DoIt = True
                        Else
                            DoIt = False
                        End If

                    ElseIf ChosenFeedType = "Mix" Then
                        If aFeed.FeedType = "Composite" Then
                            DoIt = True
                        Else
                            DoIt = False
                        End If

                    ElseIf aFeed.FeedType = ChosenFeedType Then
                        DoIt = True
                    Else
                        DoIt = False
                    End If

                    '----------------------------------------------------------------------
                    '   check if the desired name (whole or partial) is in the recipe

                    If DoIt Then
                        ' Matches case-insensitively on part of the name first, then on SourceID.
                        ' An empty or all-space search box trims to an empty string, and
                        ' String.Contains of an empty string is True, so every feed that passed
                        ' the type filter is kept.
                        If aFeed.Name.ToUpper.Contains(Trim(txtSearchFor.Text).ToUpper) Then
                            DoItForReal = True
                        ElseIf aFeed.SourceID.ToUpper.Contains(Trim(txtSearchFor.Text).ToUpper) Then
                            DoItForReal = True
                        Else
                            DoItForReal = False
                        End If
                    End If

                    '----------------------------------------------------------------------
                    '   if Name check passed add it to the lsit of all the names

                    If DoItForReal Then

                        FeedNames.Add(aFeed.Name)
                        Sources.Add(aFeed.Source)
                        SourceIDs.Add(aFeed.SourceID)
                        Mill_IDs.Add(aFeed.Mill_ID)

                        ' The last update date is read through the concrete class: a recipe entry
                        ' is either a clsFeed or is treated as a clsComposite. Composites are
                        ' always recorded with the type "Composite", whatever their FeedType
                        ' property holds.
                        If TypeOf workingC.Ration.Recipe.Feeds(fd) Is JALNENEX.Cattle_Class_Library.clsFeed Then

                            '----------------------------------------------------------------------
                            '   if it's a Feed add the last update and type

                            With DirectCast(workingC.Ration.Recipe.Feeds(fd), JALNENEX.Cattle_Class_Library.clsFeed)
                                LastUpdates.Add(.LastUpdateDate)
                            End With

                            FeedTypes.Add(aFeed.FeedType)
                        Else

                            '----------------------------------------------------------------------
                            '   ...if it's a composite

                            With DirectCast(workingC.Ration.Recipe.Feeds(fd), JALNENEX.Cattle_Class_Library.clsComposite)
                                LastUpdates.Add(.LastUpdateDate)
                            End With

                            FeedTypes.Add("Composite")
                        End If

                        '------------------------------------------------------------------------
                        '   We've got all the stuff we need for FARM feeds so add it in

                        DBNames.Add("FARM")
                        ' Recipe and farm feeds carry their stored ID, while feedbank rows compute
                        ' theirs with GetFeedID.
                        FeedIDs.Add(aFeed.ID)

                    End If
                Next fd

            End If


        ElseIf SearchActiveFeedbanks AndAlso Farm.Feeds.Count > 0 Then
            '-------------------------------------------------------------------------------
            '   Search or the farm feeds and active feedbanks
            '-------------------------------------------------------------------------------

            Dim DoIt As Boolean
            Dim DoItForReal As Boolean
            Dim ChosenFeedType As String

            If CultureNeutralVal(cboFeedType_FeedbankFeeds.Text) = "ALL" Then
                ChosenFeedType = "ALL"
            Else
                ChosenFeedType = CultureNeutralVal(cboFeedType_FeedbankFeeds.Text)
            End If

            ' Applies the same type and name filters as the recipe branch, but reads
            ' LastUpdateDate and FeedType straight from each farm feed without treating composites
            ' separately.
            For fd As Integer = 0 To Farm.Feeds.Count - 1
                DoItForReal = False
                Dim aFeed = Farm.Feeds(fd)

                '----------------------------------------------------------------------
                '   check if the desired feed type is in the recipe

                If ChosenFeedType = "ALL" Then
                    DoIt = True
                ElseIf ChosenFeedType = "Non-Mix" Then
                    If aFeed.FeedType <> "Composite" Then
                        DoIt = True
                    Else
                        DoIt = False
                    End If

                ElseIf ChosenFeedType = "Mix" Then
                    If aFeed.FeedType = "Composite" Then
                        DoIt = True
                    Else
                        DoIt = False
                    End If
                ElseIf aFeed.FeedType = ChosenFeedType Then
                    DoIt = True
                Else
                    DoIt = False
                End If

                '----------------------------------------------------------------------
                '   check if the desired name (whole or partial) is in the recipe

                If DoIt Then
                    If aFeed.Name.ToUpper.Contains(Trim(txtSearchFor.Text).ToUpper) Then
                        DoItForReal = True
                    ElseIf aFeed.SourceID.ToUpper.Contains(Trim(txtSearchFor.Text).ToUpper) Then
                        DoItForReal = True
                    Else
                        DoItForReal = False
                    End If
                End If

                ' The same eight-list append as above; farm entries are added before any feedbank
                ' entries.
                If DoItForReal Then
                    FeedNames.Add(aFeed.Name)
                    Sources.Add(aFeed.Source)
                    SourceIDs.Add(aFeed.SourceID)
                    Mill_IDs.Add(aFeed.Mill_ID)
                    LastUpdates.Add(aFeed.LastUpdateDate)
                    DBNames.Add("FARM")
                    FeedTypes.Add(aFeed.FeedType)
                    FeedIDs.Add(aFeed.ID)
                End If
            Next fd

        End If

        '-------------------------------------------------------------------------------
        '   Search any other feedbanks
        '-------------------------------------------------------------------------------
        If FBs.Count > 0 Then
            ' Each feedbank gets its own connection, command and reader, and all three are closed
            ' before the next name is processed.
            For i = 0 To FBs.Count - 1
                FBName = FBs.Item(i)
                ' Each feedbank is a password-protected Jet file at
                ' <Feedbanks_Folder_Path>\<name>.jalnenex_feedbank.
                DBPath = Feedbanks_Folder_Path & "\" & FBName & ".jalnenex_feedbank"

                '--------------------------------------------------------------------------
                '   Set up the data reader
                '--------------------------------------------------------------------------
                ConnString = DB_Provider & "Data Source=" & DBPath & ";Jet OLEDB:Database Password=" & Feedbanks_PWD
                ' Declared as Nothing before the Try so it stays in scope for Open, for the
                ' command and for the cleanup code, even if construction throws.
                Dim Conn As OleDbConnection = Nothing
                Try
                    Conn = New OleDbConnection(ConnString)
                Catch ex As Exception
                    MsgBox("Error setting up OleDbConnection with '" & FBName & "'")
                End Try

                '--------------------------------------------------------------------------
                '   open the connection
                '--------------------------------------------------------------------------
                Try
                    ' A failed open only shows a message. The failure then surfaces at
                    ' ExecuteReader, which is caught below and skips this feedbank.
                    Conn.Open()
                Catch ex As Exception
                    MsgBox("Error opening connection")
                End Try

                Dim CmdParams As New List(Of String)
                ' For example, a search box containing " oat " becomes "%oat%", which matches any
                ' FeedName or SourceID that contains "oat" anywhere.
                Dim Search_Pattern As String = "%" & Trim(txtSearchFor.Text) & "%"

                ' With a blank search box the query filters on type only. Here both
                ' "Non-Composite" and "Non-Mix" exclude composites, and any other text that is not
                ' ALL or Mix is bound as an exact FeedType value.
                If Trim(txtSearchFor.Text) = "" Then
                    If CultureNeutralVal(cboFeedType_FeedbankFeeds.Text) = "ALL" Then
                        Cmd = "SELECT Source, SourceID, FeedName, Mill_ID, FeedType, LastUpdateDate FROM Feeds ORDER BY SourceID"
                    ElseIf CultureNeutralVal(cboFeedType_FeedbankFeeds.Text) = "Non-Composite" Or CultureNeutralVal(cboFeedType_FeedbankFeeds.Text) = "Non-Mix" Then
                        Cmd = "SELECT Source, SourceID, FeedName, Mill_ID, FeedType, LastUpdateDate FROM Feeds WHERE FeedType <> 'Composite' ORDER BY SourceID"
                    ElseIf CultureNeutralVal(cboFeedType_FeedbankFeeds.Text) = "Mix" Then
                        Cmd = "SELECT Source, SourceID, FeedName, Mill_ID, FeedType, LastUpdateDate FROM Feeds WHERE FeedType = 'Composite' ORDER BY SourceID"
                    Else
                        Cmd = "SELECT Source, SourceID, FeedName, Mill_ID, FeedType, LastUpdateDate FROM Feeds " & _
                                              "WHERE FeedType = ? " & _
                                              "ORDER BY SourceID"
                        CmdParams.Add(CStr(CultureNeutralVal(cboFeedType_FeedbankFeeds.Text)))
                    End If
                Else
                    ' With search text, each query adds the LIKE test on FeedName or SourceID, so
                    ' the pattern is bound twice, once per placeholder.
                    If CultureNeutralVal(cboFeedType_FeedbankFeeds.Text) = "ALL" Then
                        Cmd = "SELECT Source, SourceID, FeedName, Mill_ID, FeedType, LastUpdateDate FROM Feeds " & _
                                              "WHERE ((FeedName LIKE ?) OR (SourceID LIKE ?)) " & _
                                              "ORDER BY SourceID"
                        CmdParams.Add(Search_Pattern)
                        CmdParams.Add(Search_Pattern)
                    ElseIf CultureNeutralVal(cboFeedType_FeedbankFeeds.Text) = "Non-Composite" Or CultureNeutralVal(cboFeedType_FeedbankFeeds.Text) = "Non-Mix" Then
                        Cmd = "SELECT Source, SourceID, FeedName, Mill_ID, FeedType, LastUpdateDate FROM Feeds " & _
                                              "WHERE FeedType <> 'Composite' " & _
                                              " AND ((FeedName LIKE ?) OR (SourceID LIKE ?)) " & _
                                              "ORDER BY SourceID"
                        CmdParams.Add(Search_Pattern)
                        CmdParams.Add(Search_Pattern)
                    ElseIf CultureNeutralVal(cboFeedType_FeedbankFeeds.Text) = "Mix" Then
                        Cmd = "SELECT Source, SourceID, FeedName, Mill_ID, FeedType, LastUpdateDate FROM Feeds " & _
                                              "WHERE FeedType = 'Composite' " & _
                                              " AND ((FeedName LIKE ?) OR (SourceID LIKE ?)) " & _
                                              "ORDER BY SourceID"
                        CmdParams.Add(Search_Pattern)
                        CmdParams.Add(Search_Pattern)
                    Else
                        Cmd = "SELECT Source, SourceID, FeedName, Mill_ID, FeedType, LastUpdateDate FROM Feeds " & _
                                              "WHERE FeedType = ? " & _
                                              " AND ((FeedName LIKE ?) " & _
                                              "OR (SourceID LIKE ?)) " & _
                                              "ORDER BY SourceID"
                        ' The parameter order must follow the placeholders from left to right: the
                        ' type first, then the pattern for FeedName, then the pattern for
                        ' SourceID.
                        CmdParams.Add(CStr(CultureNeutralVal(cboFeedType_FeedbankFeeds.Text)))
                        CmdParams.Add(Search_Pattern)
                        CmdParams.Add(Search_Pattern)
                    End If
                End If

                oleCmd = New OleDbCommand(Cmd, Conn)
                For Each CmdParam As String In CmdParams
                    ' OLE DB binds parameters by position, not by name, so "?" works as every name
                    ' as long as CmdParams is in placeholder order.
                    oleCmd.Parameters.AddWithValue("?", CmdParam)
                Next

                Try
                    oleReader = oleCmd.ExecuteReader()
                Catch ex As Exception
                    ' A query failure is recorded and reported, and the command and connection are
                    ' released. Continue For then moves to the next feedbank, so one bad file does
                    ' not stop the others from being searched.
                    BadFeedBanks.Add(FBName)
                    MsgBox("Error reading feeds from '" & FBName & "'")
                    oleCmd.Dispose()
                    If Conn IsNot Nothing Then Conn.Close()
                    Continue For
                End Try

                Try
                ' Each row adds one entry to every parallel list, with the feedbank name stored in
                ' DBNames so the grid can show where the feed came from.
                While oleReader.Read()
                    FeedName = oleReader("FeedName").ToString()
                    Source = oleReader("Source").ToString()
                    SourceID = oleReader("SourceID").ToString()
                    Mill_ID = oleReader("Mill_ID").ToString()
                    ' LastUpdateDate is converted to Date implicitly, so every feed row is
                    ' expected to hold a date in that column.
                    LastUpdate = oleReader("LastUpdateDate")
                    FeedType = oleReader("FeedType").ToString()
                    ' The query returns no ID column, so the ID is produced by GetFeedID from the
                    ' name, source, source ID and mill ID.
                    FeedID = GetFeedID(FeedName, Source, SourceID, Mill_ID)
                    FeedNames.Add(FeedName)
                    Sources.Add(Source)
                    SourceIDs.Add(SourceID)
                    Mill_IDs.Add(Mill_ID)
                    LastUpdates.Add(LastUpdate)
                    DBNames.Add(FBName)
                    FeedTypes.Add(FeedType)
                    FeedIDs.Add(FeedID)
                End While
                Finally
                ' The Finally block releases the reader, the command and the connection even if a
                ' row fails to convert, before the loop moves to the next feedbank.
                oleReader.Close()
                oleCmd.Dispose()
                oleReader = Nothing
                oleCmd = Nothing
                Conn.Close()
                End Try
            Next i
        End If ' Feedbanks exist

        ' Opens the layout row holding the progress bar while the grid is filled; its height is
        ' set back to 0 at the end.
        tlpImportFeeds.RowStyles(3).Height = 15

        ' The bar advances one step per feed found, and the increment below is capped at Maximum.
        ' For example, 40 matches give a Maximum of 40 and forty steps.
        prgAvailableFeeds.Maximum = FeedIDs.Count
        prgAvailableFeeds.Value = 0
        prgAvailableFeeds.Visible = True

        '-------------------------------------------------------------------------------
        '   clear the feed data from the spread
        '   re-add and populate them
        '-------------------------------------------------------------------------------
        fpFeedbankFeeds.Sheets(0).Rows.Count = 0

        ' When nothing matched, the Else branch leaves a single blank, locked row instead.
        If FeedNames.Count > 0 Then

            ' The sheet is pre-sized to one row per feed, so the Rows.Add guard in the loops never
            ' fires. With 3 feeds, Rw + 1 takes the values 0, 1 and 2, each below the count of 3.
            fpFeedbankFeeds.Sheets(0).Rows.Count = FeedNames.Count

            '-------------------------------------------------------------------------------
            '   Get the list of feeds as they are needed if Working Cattle exist in memory.
            '   Also an allocation button is needed for each feed.
            '-------------------------------------------------------------------------------
            If Not IsNothing(workingC) AndAlso Not IsNothing(workingC.Ration) Then

                ' Feeds can only be offered for selection when working cattle and a ration exist,
                ' because the button choice asks the ration or the cattle whether the feed is
                ' already in use.
                For Index As Integer = 0 To FeedNames.Count - 1
                    With fpFeedbankFeeds.Sheets(0)

                        If .Rows.Count <= Rw + 1 Then .Rows.Add(Rw, 1)
                        Rw = Rw + 1

                        ' In normal recipe mode, feeds not yet in the ration get an unlocked
                        ' select button starting at False. Feeds already in it get a locked blank
                        ' cell, so they cannot be added twice.
                        If Not ReportingAASupp Then
                            '-------------------------------------------------------------------------------
                            '   Add the Feed allocation button so the user can select or unselect a feed
                            '   for use in the recipe.
                            '-------------------------------------------------------------------------------
                            If Not workingC.Ration.ContainsFeedID(FeedIDs(Index)) Then
                                .Cells(Rw, 0).CellType = btnSelectFeed
                                .Cells(Rw, 0).Value = False
                                .Cells(Rw, 0).Locked = False
                                .Cells(Rw, 0).HorizontalAlignment = CellHorizontalAlignment.Center
                            Else
                                .Cells(Rw, 0).CellType = blankBtn
                                .Cells(Rw, 0).Locked = True
                            End If
                        ElseIf workingC.get_Contains_AA_Supp_Feed(FeedIDs(Index)) = False Then
                            '-------------------------------------------------------------------------------
                            '   Add the Feed allocation button so the user can select or unselect a feed
                            '   for use in the recipe.
                            '-------------------------------------------------------------------------------
                            .Cells(Rw, 0).CellType = btnSelectFeed
                            .Cells(Rw, 0).Value = False
                            .Cells(Rw, 0).Locked = False
                            .Cells(Rw, 0).HorizontalAlignment = CellHorizontalAlignment.Center
                        Else
                            .Cells(Rw, 0).CellType = blankBtn
                            .Cells(Rw, 0).Locked = True
                        End If

                        .Cells(Rw, 1).Value = FeedNames(Index)
                        .Cells(Rw, 1).Locked = True
                        .Cells(Rw, 1).TextIndent = 5
                        ' DBNames holds "FARM" for recipe and farm entries and the feedbank file
                        ' name for all others.
                        If DBNames(Index) <> "FARM" Then
                            .Cells(Rw, 2).Value = DBNames(Index)
                        Else
                            .Cells(Rw, 2).Value = RM.GetString("Farm")
                        End If
                        .Cells(Rw, 2).Locked = True
                        ' Stored types are used as resource keys for display, and composites are
                        ' shown under the "Mix" resource string.
                        If FeedTypes(Index) <> "Composite" Then
                            .Cells(Rw, 3).Value = RM.GetString(FeedTypes(Index))
                        Else
                            .Cells(Rw, 3).Value = RM.GetString("Mix")
                        End If
                        .Cells(Rw, 3).Locked = True
                        .Cells(Rw, 4).Value = Sources(Index)
                        .Cells(Rw, 4).Locked = True
                        .Cells(Rw, 5).Value = SourceIDs(Index)
                        .Cells(Rw, 5).Locked = True
                        .Cells(Rw, 6).Value = Mill_IDs(Index)
                        .Cells(Rw, 6).Locked = True
                        ' Dates are shown as short date strings in the current culture.
                        .Cells(Rw, 7).Value = LastUpdates(Index).ToShortDateString
                        .Cells(Rw, 7).Locked = True
                        '-------------------------------------------------------------------------------
                        '   Added the FeedID on the last 'hidden' column where it will remain hidden
                        '   for routines looking for this data.
                        '-------------------------------------------------------------------------------
                        .Cells(Rw, 8).Value = FeedIDs(Index)

                        ' Every row gets an empty tag here. After the loop, the final row's tag is
                        ' replaced with "Last Row", so exactly one row carries it.
                        .Rows(Rw).Tag = ""
                    End With
                    If prgAvailableFeeds.Value < prgAvailableFeeds.Maximum Then
                        prgAvailableFeeds.Value += 1
                        prgAvailableFeeds.Refresh()
                    End If
                Next

            Else

                ' Without working cattle or a ration nothing can be allocated, so every row gets a
                ' locked blank button. Only the descriptive columns are filled, in the same layout
                ' as above.
                For Index As Integer = 0 To FeedNames.Count - 1

                    With fpFeedbankFeeds.Sheets(0)

                        If .Rows.Count <= Rw + 1 Then .Rows.Add(Rw, 1)
                        Rw = Rw + 1

                        .Cells(Rw, 0).CellType = blankBtn
                        .Cells(Rw, 0).Locked = True

                        .Cells(Rw, 1).Value = FeedNames(Index)
                        .Cells(Rw, 1).Locked = True
                        .Cells(Rw, 1).TextIndent = 5
                        If DBNames(Index) <> "FARM" Then
                            .Cells(Rw, 2).Value = DBNames(Index)
                        Else
                            .Cells(Rw, 2).Value = RM.GetString("Farm")
                        End If
                        .Cells(Rw, 2).Locked = True
                        If FeedTypes(Index) <> "Composite" Then
                            .Cells(Rw, 3).Value = RM.GetString(FeedTypes(Index))
                        Else
                            .Cells(Rw, 3).Value = RM.GetString("Mix")
                        End If
                        .Cells(Rw, 3).Locked = True
                        .Cells(Rw, 4).Value = Sources(Index)
                        .Cells(Rw, 4).Locked = True
                        .Cells(Rw, 5).Value = SourceIDs(Index)
                        .Cells(Rw, 5).Locked = True
                        .Cells(Rw, 6).Value = Mill_IDs(Index)
                        .Cells(Rw, 6).Locked = True
                        .Cells(Rw, 7).Value = LastUpdates(Index).ToShortDateString
                        .Cells(Rw, 7).Locked = True
                        '-------------------------------------------------------------------------------
                        '   Added the FeedID on the last 'hidden' column where it will remain hidden
                        '   for routines looking for this data.
                        '-------------------------------------------------------------------------------
                        .Cells(Rw, 8).Value = FeedIDs(Index)

                        .Rows(Rw).Tag = ""
                    End With
                    If prgAvailableFeeds.Value < prgAvailableFeeds.Maximum Then
                        prgAvailableFeeds.Value += 1
                        prgAvailableFeeds.Refresh()
                    End If
                Next
            End If

            ' Rw now points at the last row written, which is N - 1 for N feeds.
            fpFeedbankFeeds.Sheets(0).Rows(Rw).Tag = "Last Row"
            ' The fifth layout row gets a height of 50 only for searches flagged as covering all
            ' feedbanks; otherwise it is collapsed.
            If SearchAllFeedbanks Then
                tlpImportFeeds.RowStyles(4).Height = 50
            Else
                tlpImportFeeds.RowStyles(4).Height = 0
            End If
        Else
            '--------------------------------------------------------------------------------
            '   blank the spreadsheet if no Feeds were found
            '--------------------------------------------------------------------------------
            With fpFeedbankFeeds.Sheets(0)
                ' Dropping to zero rows before adding one clears any earlier results. This leaves
                ' a single empty row tagged "Last Row", with every column locked so it cannot be
                ' edited.
                .Rows.Count = 0
                .Rows.Count = 1
                .Rows(0).Tag = "Last Row"
                For x As Integer = 0 To .Columns.Count - 1
                    .Columns(x).Locked = True
                Next
            End With
            tlpImportFeeds.RowStyles(4).Height = 0
        End If
        ' The noFocus renderer is assigned whether the grid was filled or blanked.
        fpFeedbankFeeds.FocusRenderer = noFocus

        ' Format_Feedbank_Feeds runs only after the rows are final, on both the filled and the
        ' blank path.
        Format_Feedbank_Feeds()
        ' The progress bar is reset and hidden and its layout row collapsed, then the search
        ' controls and the grid are re-enabled so the next search can start.
        prgAvailableFeeds.Value = 0
        tlpImportFeeds.RowStyles(3).Height = 0
        prgAvailableFeeds.Visible = False
        txtSearchFor.Focus()
        txtSearchFor.Enabled = True
        cboFeedType_FeedbankFeeds.Enabled = True
        fpFeedbankFeeds.Enabled = True
    End Sub


#End Region

End Class

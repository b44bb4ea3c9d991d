' Lists feeds found on the farm and in feedbank database files in the fpFeedbankFeeds grid,
' filtered by search text and feed type, so they can be picked for the composite held in Comp.
' Reset_Feedbank_Feeds_Spread builds the empty eight-column sheet. Get_Feedbank_Feeds collects
' matches into parallel lists, writes one row per match, tags the last real row "Last Row" and
' then calls Format_Feedbank_Feeds. That method sizes the columns and calls
' Set_Up_Feedbank_Feeds_Excess_Rows, which pads the sheet with locked filler rows. The
' search-scope combo, the feed-type combo and the Enter key rerun the search unless
' SettingUp_FeedbankFeeds is True.
Imports JALNENEX.Cattle_Class_Library
Imports System.Data.OleDb

Partial Public Class frmComposites
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set on every mouse press in the grid: True when the press was the right button, False for
    ''' any other button.
    ''' </summary>
    Dim rtMouseBtn As Boolean

#Region "Feedbank Feeds Grid"

#Region "Set Up Grids"
    'A procedure to set up the spreadsheet to display feedbank feeds
    Public Sub Reset_Feedbank_Feeds_Spread()

        ' One shared cell type with word wrap off is given to columns 0 to 6; column 0 cells are
        ' later given their own cell types row by row.
        Dim TextCell As New FarPoint.Win.Spread.CellType.GeneralCellType
        TextCell.WordWrap = False

        ' Reset clears every earlier sheet setting, so all the settings below start from the
        ' control's defaults; the second With block turns the column header back on, so headers
        ' end up visible.
        fpFeedbankFeeds.Reset()
        With fpFeedbankFeeds.Sheets(0)
            .RowHeader.Visible = False
            .ColumnHeader.Visible = False
            .ColumnHeaderAutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
            .GrayAreaBackColor = Color.White
        End With

        With fpFeedbankFeeds
            .Font = My.Settings.ProgramFont
            .EditModeReplace = True
            .EditModePermanent = True
        End With

        With fpFeedbankFeeds.Sheets(0)
            .RowHeader.Visible = False
            .ColumnHeader.Visible = True

            .RowHeader.DefaultStyle.BackColor = Color.WhiteSmoke
            .ColumnHeader.DefaultStyle.BackColor = Color.WhiteSmoke
            .SheetCornerStyle.BackColor = Color.WhiteSmoke

            .AlternatingRows(0).BackColor = My.Settings.OddRowColor
            .AlternatingRows(1).BackColor = My.Settings.EvenRowColor

            .ColumnHeader.DefaultStyle.Renderer = ecr
            .GrayAreaBackColor = Color.White

            ' Column layout: 0 selection cell, 1 name or ID, 2 location, 3 feed type, 4 source
            ' (hidden), 5 source ID, 6 mill ID, 7 feed ID (hidden, used to find rows later);
            ' column 0 has no label.
            .Rows.Count = 0
            .Columns.Count = 8

            .ColumnHeader.Columns(1).Label = RM.GetString("Feed Name")
            .ColumnHeader.Columns(2).Label = RM.GetString("Location")
            .ColumnHeader.Columns(3).Label = RM.GetString("Feed Type")
            .ColumnHeader.Columns(4).Label = ""
            .ColumnHeader.Columns(5).Label = RM.GetString("Source ID")
            .ColumnHeader.Columns(6).Label = RM.GetString("Mill ID")
            .ColumnHeader.Columns(7).Label = "Feed ID"

            ' Column 7 is outside this loop and keeps the sheet's default cell type.
            For c As Integer = 0 To 6
                .Columns(c).ShowSortIndicator = False
                .Columns(c).AllowAutoSort = True
                .Columns(c).CellType = TextCell
            Next

            .Columns(4).Visible = False
            .Columns(5).Visible = True
            .Columns(6).Visible = True
            .Columns(7).Visible = False

            ' Column 0 holds check boxes or locked blank buttons, so it is kept out of header
            ' sorting; columns 1 to 6 sort on a header click.
            .SetColumnAllowAutoSort(0, False)
            For c As Integer = 1 To 6
                .SetColumnAllowAutoSort(c, True)
            Next
        End With

        With fpFeedbankFeeds
            .ButtonDrawMode = FarPoint.Win.Spread.ButtonDrawModes.Always
            .HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
            .TabStripPolicy = FarPoint.Win.Spread.TabStripPolicy.Always
        End With

        For c As Integer = 1 To 6
            fpFeedbankFeeds.Sheets(0).SetColumnAllowAutoSort(c, True)
            fpFeedbankFeeds.Sheets(0).Columns(c).AllowAutoSort = True
        Next c

    End Sub

    ''' <summary>
    ''' Runs the whole search. Seven parallel lists receive one entry per match, and index c means
    ''' the same feed in every list. Farm feeds come first, then each feedbank in list order. After
    ''' that the grid is rebuilt from the lists and formatted.
    ''' </summary>
    Public Sub Get_Feedbank_Feeds()

        Dim strSQL As String, strReader As OleDbDataReader
        Dim FeedbankDB_Conn As String, FeedbankDB_cmd As OleDbCommand
        Dim FeedName As String, Source As String, SourceID As String
        Dim Mill_ID As String, FeedType As String, FeedID As String
        Dim FeedsList As New List(Of String)
        Dim SourcesList As New List(Of String)
        Dim SourceIDsList As New List(Of String)
        Dim Mill_IDsList As New List(Of String)
        Dim FeedbanksList As New List(Of String)
        Dim FeedTypesList As New List(Of String)
        Dim FeedIDsList As New List(Of String)
        Dim ErrorList As New List(Of String)

        'Disable search and feed types while feedbanks are being searched
        txtSearchFor.Enabled = False
        ' The user cannot change the search or click the grid while it runs; all three controls
        ' are enabled again at the end.
        cboFeedType_FeedbankFeeds.Enabled = False
        fpFeedbankFeeds.Enabled = False

        ' Starts at -1 so the first increment inside the row loops gives row 0.
        Dim cntRows As Integer = -1

        Dim FeedbankName As String, Feedbank_Path As String

        ' --- Farm Feeds --------------------------------------------------------------------------------
        Dim feedbanksToSearch As New List(Of String)
        Dim feedbank_includeFarmFeeds As Boolean = False
        ' Indexes 0 to 2 are fixed scopes. Any higher index names one feedbank through the
        ' selected item's text. The active list is copied into a new List, so this method never
        ' changes mod_Main.ActiveFeedbanks.
        Select Case cboSearchIn.SelectedIndex
            Case 0 'FARM FEEDS ONLY
                feedbank_includeFarmFeeds = True
            Case 1 'FARM FEEDS AND ACTIVE FEEDBANKS
                feedbanksToSearch = New List(Of String)(mod_Main.ActiveFeedbanks)
                feedbank_includeFarmFeeds = True
            Case 2 'ACTIVE FEEDBANKS ONLY
                feedbanksToSearch = New List(Of String)(mod_Main.ActiveFeedbanks)
                feedbank_includeFarmFeeds = False
            Case Else      'SINGLE FEEDBANK
                feedbanksToSearch = New List(Of String)
                feedbanksToSearch.Add(CStr(cboSearchIn.SelectedItem))
                feedbank_includeFarmFeeds = False
        End Select

        'This block searches farm feeds and adds them to the list.
        If feedbank_includeFarmFeeds = True Then
            If Farm.Feeds.Count > 0 Then

                Dim fdTypeString As String
                ' Both branches store the same value, so fdTypeString is whatever
                ' CultureNeutralVal returns for the combo text. "ALL" and "Non-Mix" are the two
                ' special values.
                If CultureNeutralVal(cboFeedType_FeedbankFeeds.Text) = "ALL" Then
                    fdTypeString = "ALL"
                Else
                    fdTypeString = CultureNeutralVal(cboFeedType_FeedbankFeeds.Text)
                End If

                For c = 0 To Farm.Feeds.Count - 1
                    Dim addFd As Boolean = False
                    Dim currFd As Fd = Farm.Feeds(c)
                    'First check for feed type match
                    Dim fdTypeOkay As Boolean
                    ' Example: with "Non-Mix", a feed of type "Forage" passes and one of type
                    ' "Composite" is rejected; any other filter must equal the feed's FeedType.
                    If fdTypeString = "ALL" Then
                        fdTypeOkay = True
                    ElseIf fdTypeString = "Non-Mix" Then
                        If currFd.FeedType <> "Composite" Then
                            fdTypeOkay = True
                        Else
                            fdTypeOkay = False
                        End If
                    Else
                        If currFd.FeedType = fdTypeString Then
                            fdTypeOkay = True
                        Else
                            fdTypeOkay = False
                        End If
                    End If
                    'FdTypeOkay is True if fdTypeString is "All" or a match with whatever FeedType the feed is.

                    If fdTypeOkay = True Then
                        'Check if search match is present to determine if it is added.
                        If currFd.Name.ToUpper.Contains(Trim(txtSearchFor.Text).ToUpper) Then
                            ' A feed is added when its name or SourceID, upper-cased, contains the
                            ' trimmed and upper-cased search text. An empty search box matches
                            ' every feed, because any string contains the empty string.
                            addFd = True
                        ElseIf currFd.SourceID.ToUpper.Contains(Trim(txtSearchFor.Text).ToUpper) Then
                            addFd = True
                        Else
                            addFd = False
                        End If
                    End If

                    'Add data to the relevant lists if addFd is still True
                    If addFd = True Then
                        ' Farm rows are marked "FARM" in FeedbanksList, which the grid later shows
                        ' as the localized "Farm". Their ID is taken straight from the feed, while
                        ' feedbank rows get an ID from GetFeedID.
                        FeedsList.Add(currFd.Name)
                        SourcesList.Add(currFd.Source)
                        SourceIDsList.Add(currFd.SourceID)
                        Mill_IDsList.Add(currFd.Mill_ID)
                        FeedbanksList.Add("FARM")
                        FeedTypesList.Add(currFd.FeedType)
                        FeedIDsList.Add(currFd.ID)

                    End If
                    currFd = Nothing
                Next
            End If
        End If

        ' --- Feedbank Feeds -----------------------------------------------------------------------------

        If feedbanksToSearch.Count > 0 Then
            ' For each feedbank, the steps are: build the file path, open a connection, build the
            ' query, read the rows into the lists, then close.
            For c = 0 To feedbanksToSearch.Count - 1

                FeedbankName = feedbanksToSearch(c)
                ' Example: feedbank "Dairy" in folder F opens F\Dairy.jalnenex_feedbank.
                Feedbank_Path = Feedbanks_Folder_Path & "\" & FeedbankName & ".jalnenex_feedbank"

                ' Every feedbank file is opened with the same provider prefix and password
                ' setting; only the Data Source path differs.
                FeedbankDB_Conn = DB_Provider & "Data Source=" & Feedbank_Path & ";Jet OLEDB:Database Password=" & Feedbanks_PWD

                ' create Connection object
                'NOTE:  Unicode text is automatically generated with OLE DB Provider for Jet 4.0 
                Dim FeedbankDB_Conn_Obj As OleDbConnection = Nothing

                ' A failure here or in Open only shows a message box. The loop goes on, and the
                ' later ExecuteReader call then fails; that failure is caught below, adds the
                ' feedbank name to ErrorList and skips to the next feedbank.
                Try
                    FeedbankDB_Conn_Obj = New OleDbConnection(FeedbankDB_Conn)

                Catch exception As Exception
                    MsgBox("Error setting up OleDbConnection with '" & FeedbankName & "'")
                End Try

                '4. Open the Database Connection
                ' connect to access db
                Try
                    FeedbankDB_Conn_Obj.Open()

                Catch exception As Exception
                    MsgBox("Error opening connection")
                End Try

                Dim searchParams As New List(Of String)
                ' Six query shapes come from two search states (empty or not) times three type
                ' filters. Parameters are positional, so searchParams must be filled in
                ' placeholder order: type first, then the two LIKE patterns. Example: type "Grain"
                ' with search "oat" gives "Grain", "%oat%", "%oat%".
                If Trim(txtSearchFor.Text) = "" Then
                    'This gets executed to pull any in the database
                    If CultureNeutralVal(cboFeedType_FeedbankFeeds.Text) = "ALL" Then
                        ' setup string for SQL query
                        strSQL = "SELECT Source, SourceID, FeedName, Mill_ID, FeedType FROM Feeds ORDER BY SourceID"
                    ElseIf CultureNeutralVal(cboFeedType_FeedbankFeeds.Text) = "Non-Mix" Then
                        ' setup string for SQL query
                        strSQL = "SELECT Source, SourceID, FeedName, Mill_ID, FeedType FROM Feeds WHERE FeedType <> 'Composite' " _
                                & "ORDER BY SourceID"
                    Else
                        ' setup string for SQL query
                        strSQL = "SELECT Source, SourceID, FeedName, Mill_ID, FeedType FROM Feeds WHERE FeedType = ? " _
                                & "ORDER BY SourceID"
                        ' The If operator supplies an empty string if CStr yields Nothing, so the
                        ' parameter value is never Nothing.
                        searchParams.Add(If(CStr(CultureNeutralVal(cboFeedType_FeedbankFeeds.Text)), ""))
                    End If
                Else
                    If CultureNeutralVal(cboFeedType_FeedbankFeeds.Text) = "ALL" Then
                        ' setup string for SQL query
                        strSQL = "SELECT Source, SourceID, FeedName, Mill_ID, FeedType " _
                                & "FROM Feeds " _
                                & "WHERE ((FeedName LIKE ?) " _
                                & "OR (SourceID LIKE ?)) " _
                                & "ORDER BY SourceID"
                        ' The same pattern is added twice, once for FeedName and once for
                        ' SourceID, because each "?" needs its own value.
                        searchParams.Add("%" & txtSearchFor.Text & "%")
                        searchParams.Add("%" & txtSearchFor.Text & "%")
                    ElseIf CultureNeutralVal(cboFeedType_FeedbankFeeds.Text) = "Non-Mix" Then
                        ' setup string for SQL query
                        strSQL = "SELECT Source, SourceID, FeedName, Mill_ID, FeedType " _
                                & "FROM Feeds " _
                                & "WHERE FeedType <> 'Composite'  AND ((FeedName LIKE ?) " _
                                & "OR (SourceID LIKE ?)) " _
                                & "ORDER BY SourceID"
                        searchParams.Add("%" & txtSearchFor.Text & "%")
                        searchParams.Add("%" & txtSearchFor.Text & "%")
                    Else
                        ' setup string for SQL query
                        strSQL = "SELECT Source, SourceID, FeedName, Mill_ID, FeedType " _
                                & "FROM Feeds " _
                                & "WHERE FeedType = ? " _
                                & " AND ((FeedName LIKE ?) " _
                                & "OR (SourceID LIKE ?)) " _
                                & "ORDER BY SourceID"
                        searchParams.Add(If(CStr(CultureNeutralVal(cboFeedType_FeedbankFeeds.Text)), ""))
                        searchParams.Add("%" & txtSearchFor.Text & "%")
                        searchParams.Add("%" & txtSearchFor.Text & "%")
                    End If
                End If


                '5. Set up a command object and run the query on the database
                ' create command object
                FeedbankDB_cmd = New OleDbCommand(strSQL, FeedbankDB_Conn_Obj)
                ' OleDb binds "?" parameters by position, so the name passed here has no effect
                ' and only the order matters.
                For Each searchParam As String In searchParams
                    FeedbankDB_cmd.Parameters.AddWithValue("?", searchParam)
                Next

                '6. Save results in a DataReader and get values from it
                ' create data reader
                Try
                    ' On failure, Continue For skips the reading and closing steps for this
                    ' feedbank.
                    strReader = FeedbankDB_cmd.ExecuteReader()
                Catch exception As Exception
                    ErrorList.Add(FeedbankName)
                    Continue For
                End Try

                ' display results
                Do While strReader.Read = True
                    'Note that this returns the source name!  The Feedbank_Name is just for FeedID purposes.
                    FeedName = strReader.Item("FeedName").ToString()
                    ' Columns are read by name. ToString turns a database null into an empty
                    ' string. GetFeedID builds the ID from the four values; the feedbank name is
                    ' not part of it.
                    Source = strReader.Item("Source").ToString()
                    SourceID = strReader.Item("SourceID").ToString()
                    Mill_ID = strReader.Item("Mill_ID").ToString()
                    FeedType = strReader.Item("FeedType").ToString()
                    FeedID = GetFeedID(FeedName, Source, SourceID, Mill_ID)

                    ' Appended in the same order as the farm entries, so all seven lists stay
                    ' index-aligned.
                    FeedsList.Add(FeedName)
                    SourcesList.Add(Source)
                    SourceIDsList.Add(SourceID)
                    Mill_IDsList.Add(Mill_ID)
                    FeedbanksList.Add(FeedbankName)
                    FeedTypesList.Add(FeedType)
                    FeedIDsList.Add(FeedID)
                Loop
                '7. Close reader and connection
                strReader.Close()
                ' The reader is closed before the connection; each feedbank's connection is closed
                ' before the next one is opened.
                FeedbankDB_cmd.Dispose()
                strReader = Nothing
                FeedbankDB_cmd = Nothing
                FeedbankDB_Conn_Obj.Close()

            Next
        End If

        ' Row 3 of the layout panel is given height only while the progress bar is shown; it is
        ' set back to 0 after formatting.
        tlpImportFeeds.RowStyles(3).Height = 15

        ' The bar's maximum is the match count, and each step below is guarded so the value never
        ' goes past it.
        prgAvailableFeeds.Maximum = FeedIDsList.Count
        prgAvailableFeeds.Value = 0
        prgAvailableFeeds.Visible = True

        With fpFeedbankFeeds.Sheets(0)
            .Rows.Count = 0
        End With

        If FeedsList.Count > 0 Then
            ' All rows are created at once. At loop step c, cntRows + 1 equals c, which is below
            ' the row count, so rows are filled in place rather than added.
            fpFeedbankFeeds.Sheets(0).Rows.Count = FeedsList.Count
            If Not IsNothing(Comp) Then
                For c = 0 To FeedsList.Count - 1
                    'BUILD THE GRID
                    With fpFeedbankFeeds.Sheets(0)
                        'Add a null row to which we can add the IngID
                        If .Rows.Count <= cntRows + 1 Then .Rows.Add(cntRows, 1)
                        cntRows += 1

                        'Add a check box is if Fd is not currently in the composite to the first cell.  If it is, put a mock button.
                        If Comp.ContainsFeed(FeedIDsList(c), False) = False Then
                            ' A feed that Comp does not report as contained gets an unlocked check
                            ' box starting unchecked. A feed already in the composite gets a
                            ' locked blank button, so it cannot be picked again.
                            .Cells(cntRows, 0).CellType = btnSelectFeed
                            .Cells(cntRows, 0).Value = False
                            .Cells(cntRows, 0).Locked = False
                            'Center checkbox horizontally
                            .Cells(cntRows, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                        Else
                            .Cells(cntRows, 0).CellType = blankBtn
                            .Cells(cntRows, 0).Locked = True
                        End If

                        'Second cell will contain the results of GetSimplestFeedID(FeedID)
                        .Cells(cntRows, 1).Text = GetSimplestFeedID(FeedIDsList(c))
                        ' This branch shows GetSimplestFeedID of the feed ID; the no-composite
                        ' branch below shows the feed name instead.
                        .Cells(cntRows, 1).Locked = True
                        .Cells(cntRows, 1).TextIndent = 5
                        'Third cell will be Source.  If Source is FARM then Farm gets displayed instead.
                        If FeedbanksList(c) <> "FARM" Then
                            ' Location shows the feedbank name, or the localized "Farm" for farm
                            ' entries. Set_Farm_Feed_Status_In_Feedbank_Feeds finds farm rows by
                            ' matching that same localized text.
                            .Cells(cntRows, 2).Value = FeedbanksList(c)
                        Else
                            .Cells(cntRows, 2).Value = RM.GetString("Farm")
                        End If

                        .Cells(cntRows, 2).Locked = True
                        ' The stored feed type is passed through RM.GetString before display, so
                        ' column 3 holds display text, not the raw type.
                        .Cells(cntRows, 3).Value = RM.GetString(FeedTypesList(c))
                        .Cells(cntRows, 3).Locked = True
                        ' Column 4 is hidden but still holds the source for each row.
                        .Cells(cntRows, 4).Value = SourcesList(c)
                        .Cells(cntRows, 4).Locked = True
                        .Cells(cntRows, 5).Value = SourceIDsList(c)
                        .Cells(cntRows, 5).Locked = True
                        .Cells(cntRows, 6).Value = Mill_IDsList(c)
                        .Cells(cntRows, 6).Locked = True

                        'Eighth cell will be Feed ID and will not be visible.
                        .Cells(cntRows, 7).Value = FeedIDsList(c)

                        'For unknown reasons, this particular property allows the tlpSpread panel to retain its height when
                        'it is dropped.
                        .Rows(cntRows).Tag = ""

                    End With

                    ' Refresh forces the bar to repaint during this long loop.
                    If prgAvailableFeeds.Value < prgAvailableFeeds.Maximum Then
                        prgAvailableFeeds.Value += 1
                        prgAvailableFeeds.Refresh()
                    End If
                Next
            Else
                For c = 0 To FeedsList.Count - 1
                    With fpFeedbankFeeds.Sheets(0)
                        'Add a null row to which we can add the IngID
                        If .Rows.Count <= cntRows + 1 Then .Rows.Add(cntRows, 1)
                        cntRows += 1

                        'There is no composite, so put a mock button in the first cell.
                        .Cells(cntRows, 0).CellType = blankBtn
                        .Cells(cntRows, 0).Locked = True

                        'Second cell will contain the feed name
                        .Cells(cntRows, 1).Value = FeedsList(c)
                        .Cells(cntRows, 1).Locked = True
                        .Cells(cntRows, 1).TextIndent = 5
                        'Third cell will be Source.  If Source is FARM then Farm gets displayed instead.
                        If FeedbanksList(c) <> "FARM" Then
                            .Cells(cntRows, 2).Value = FeedbanksList(c)
                        Else
                            .Cells(cntRows, 2).Value = RM.GetString("Farm")
                        End If

                        .Cells(cntRows, 2).Locked = True
                        .Cells(cntRows, 3).Value = RM.GetString(FeedTypesList(c))
                        .Cells(cntRows, 3).Locked = True
                        .Cells(cntRows, 4).Value = SourcesList(c)
                        .Cells(cntRows, 4).Locked = True
                        .Cells(cntRows, 5).Value = SourceIDsList(c)
                        .Cells(cntRows, 5).Locked = True
                        .Cells(cntRows, 6).Value = Mill_IDsList(c)
                        .Cells(cntRows, 6).Locked = True

                        'Eighth cell will be Feed ID and will not be visible.
                        .Cells(cntRows, 7).Value = FeedIDsList(c)

                        'For unknown reasons, this particular property allows the tlpSpread panel to retain its height when
                        'it is dropped.
                        .Rows(cntRows).Tag = ""

                    End With

                    If prgAvailableFeeds.Value < prgAvailableFeeds.Maximum Then
                        prgAvailableFeeds.Value += 1
                        prgAvailableFeeds.Refresh()
                    End If
                Next
            End If
            ' After either loop, cntRows is the index of the last feed row. The tag marks where
            ' real rows end for Set_Up_Feedbank_Feeds_Excess_Rows.
            fpFeedbankFeeds.Sheets(0).Rows(cntRows).Tag = "Last Row"
        Else
            'There were no rows.
            With fpFeedbankFeeds.Sheets(0)
                ' No matches leaves one placeholder row tagged "Last Row", with every column
                ' locked.
                .Rows.Count = 0
                .Rows.Count = 1
                .Rows(0).Tag = "Last Row"

                'Lock all cells in the row
                For c = 0 To .Columns.Count - 1
                    .Columns(c).Locked = True
                Next c
            End With
        End If

        fpFeedbankFeeds.FocusRenderer = noFocus

        ' Must run after the rows are filled. Column widths come from each column's preferred
        ' width for the current content, and the excess-row step depends on the "Last Row" tag.
        Format_Feedbank_Feeds()

        prgAvailableFeeds.Value = 0
        tlpImportFeeds.RowStyles(3).Height = 0
        prgAvailableFeeds.Visible = False

        'Enable search
        txtSearchFor.Focus()
        txtSearchFor.Enabled = True
        cboFeedType_FeedbankFeeds.Enabled = True
        fpFeedbankFeeds.Enabled = True


    End Sub

    ''' <summary>
    ''' Looks for the row whose hidden column 7 equals FeedID and whose location column shows the
    ''' localized "Farm". That row gets an unlocked check box when Transferrable is True, and a
    ''' locked blank button otherwise. Only the first match changes; feedbank rows with the same ID
    ''' are left alone, and no match changes nothing.
    ''' </summary>
    Sub Set_Farm_Feed_Status_In_Feedbank_Feeds(ByVal FeedID As String, ByVal Transferrable As Boolean)

        With fpFeedbankFeeds.ActiveSheet
            If .Rows.Count > 0 Then
                For c = 0 To .Rows.Count - 1
                    If .Cells(c, 7).Value = FeedID AndAlso .Cells(c, 2).Value = RM.GetString("Farm") Then
                        If Transferrable = True Then
                            .Cells(c, 0).CellType = btnSelectFeed
                            .Cells(c, 0).Locked = False
                            Exit For
                        Else
                            .Cells(c, 0).CellType = blankBtn
                            .Cells(c, 0).Locked = True
                            Exit For
                        End If
                    End If
                Next
            End If
        End With
    End Sub
#End Region

#Region "Formatting"

        ''' <summary>
        ''' Returns early when the grid is narrower than 10 pixels. Fixed columns are sized first
        ''' and their widths are subtracted from the grid width. Column 1 then gets the remaining
        ''' width, but never less than 125% of its preferred width.
        ''' </summary>
        Sub Format_Feedbank_Feeds()
            If fpFeedbankFeeds.Width < 10 Then Exit Sub
            'Get the width of the whole spreadsheet
            Dim wdExcess As Integer = fpFeedbankFeeds.Width
            With fpFeedbankFeeds.Sheets(0)
                .SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Single
                If .Rows.Count > 0 And .Columns.Count > 0 Then
                    ' These ranges need at least one row and one column; a range ending at row -1
                    ' would be invalid.
                    .Cells(0, 0, .Rows.Count - 1, .Columns.Count - 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
                    .Cells(0, 0, .Rows.Count - 1, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                    .Cells(0, 1, .Rows.Count - 1, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
                    .Cells(0, 2, .Rows.Count - 1, .Columns.Count - 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                End If

                ' Column 0 gets 125% of its preferred width, and every other shown column gets
                ' 105%.
                .Columns(0).Width = 1.25 * .Columns(0).GetPreferredWidth()
                wdExcess -= .Columns(0).Width
                For c As Integer = 1 To 5
                    If c = 2 Then
                        ' Location is shown only for scope indexes 1 and 2, where results can come
                        ' from more than one place; for other scopes the width is set to 0.
                        If cboSearchIn.SelectedIndex = 1 Or cboSearchIn.SelectedIndex = 2 Then
                            .Columns(c).Width = 1.05 * .Columns(c).GetPreferredWidth()
                            wdExcess -= .Columns(c).Width
                        Else
                            .Columns(c).Width = 0
                        End If
                    ElseIf c = 3 Then
                        ' Feed type is shown only when the first or second entry of the type combo
                        ' is selected.
                        If cboFeedType_FeedbankFeeds.SelectedIndex <= 1 Then
                            .Columns(c).Width = 1.05 * .Columns(c).GetPreferredWidth()
                            wdExcess -= .Columns(c).Width
                        Else
                            .Columns(c).Width = 0
                        End If
                    ElseIf c = 4 Then
                        .Columns(c).Width = 0
                    ElseIf c = 1 Then
                        'Do Nothing.
                    Else
                        ' Only column 5 reaches this branch; column 6 is outside the loop, so its
                        ' width is left as it was and not subtracted.
                        .Columns(c).Width = 1.05 * .Columns(c).GetPreferredWidth()
                        wdExcess -= .Columns(c).Width
                    End If
                Next
                Try
                    ' Example: grid 600 wide, with columns 0, 2, 3 and 5 taking 40, 100, 80 and
                    ' 90, leaves 290. If column 1 prefers 200, its width is max(290, 250) = 290.
                    ' The fallback width of 100 is used if this throws.
                    .Columns(1).Width = Math.Max(wdExcess, 1.25 * .Columns(1).GetPreferredWidth())
                Catch ex As Exception
                    .Columns(1).Width = 100
                End Try

            End With
            ' Called last because it trims column 1's width, which was just set above.
            Set_Up_Feedbank_Feeds_Excess_Rows()
        End Sub
        Sub Set_Up_Feedbank_Feeds_Excess_Rows()

            ' NumRowsToFit supplies how many rows fill the visible grid height; short lists are
            ' padded up to that count.
            Dim requiredNumRows As Integer = AppearanceFunctions.NumRowsToFit(fpFeedbankFeeds)
            Dim cntAllFeedRows As Integer = 0
            If fpFeedbankFeeds.ActiveSheet.Rows.Count > 0 Then
                For rw = 0 To fpFeedbankFeeds.ActiveSheet.Rows.Count - 1
                    ' The tagged row itself is not counted. With three feeds in rows 0 to 2 and
                    ' row 2 tagged, the count is 2, and rows 2 to 11 get row-level locking when 12
                    ' rows fit.
                    If Trim(fpFeedbankFeeds.ActiveSheet.Rows(rw).Tag) = "Last Row" Then
                        Exit For
                    Else
                        cntAllFeedRows += 1
                    End If
                Next
                If cntAllFeedRows < requiredNumRows Then
                    fpFeedbankFeeds.ActiveSheet.Rows.Count = requiredNumRows
                    For rw = cntAllFeedRows To requiredNumRows - 1
                        fpFeedbankFeeds.ActiveSheet.Rows(rw).Locked = True
                    Next
                    ' When the rows fit, no vertical scroll bar is shown and column 1 loses 5
                    ' pixels. Otherwise the bar may appear, and column 1 loses 25 pixels to make
                    ' room for it. Format_Feedbank_Feeds resets column 1 just before this, so the
                    ' trim does not build up across passes.
                    fpFeedbankFeeds.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
                    'Because the vertical scroll bar negates the first column width, we have to take it into consideration.
                    With fpFeedbankFeeds.ActiveSheet.Columns(1)
                        .Width -= 5
                    End With
                Else
                    fpFeedbankFeeds.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
                    'Because the vertical scroll bar negates the first column width, we have to take it into consideration.
                    With fpFeedbankFeeds.ActiveSheet.Columns(1)
                        .Width -= 25
                    End With
                End If
            Else 'There are no active rows.
                ' Covers a sheet with no rows at all, such as right after
                ' Reset_Feedbank_Feeds_Spread: only locked filler rows are created.
                fpFeedbankFeeds.ActiveSheet.Rows.Count = requiredNumRows
                For rw = 0 To requiredNumRows - 1
                    fpFeedbankFeeds.ActiveSheet.Rows(rw).Locked = True
                Next
                fpFeedbankFeeds.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
            End If
        End Sub
#End Region

    Private Sub cboSearchIn_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboSearchIn.SelectedIndexChanged
        ' While SettingUp_FeedbankFeeds is True, changing the scope does not start a search.
        If SettingUp_FeedbankFeeds = False Then
            Get_Feedbank_Feeds()
        End If
    End Sub

    Private Sub cboFeedType_FeedbankFeeds_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboFeedType_FeedbankFeeds.SelectedIndexChanged
        If SettingUp_FeedbankFeeds = False Then
            ' A feed-type change reruns the full search with the new filter under the same setup
            ' guard.
            Get_Feedbank_Feeds()
        End If
    End Sub

    Private Sub txtSearchFor_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSearchFor.KeyDown
        If SettingUp_FeedbankFeeds = False Then
            ' Only Enter starts a search; typing in the box alone does not.
            If e.KeyCode = Windows.Forms.Keys.Enter Then
                Get_Feedbank_Feeds()
            End If
        End If
    End Sub

    Private Sub fpFeedbankFeeds_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fpFeedbankFeeds.MouseDown
        ' Records whether the latest press in the grid was a right click.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            rtMouseBtn = True
        Else
            rtMouseBtn = False
        End If
    End Sub

#End Region

End Class

' Loads and shows, in the fpFeedbankFeeds grid, the feeds a user can pick from when building a
' mix: the farm's own feeds and feeds read from feedbank database files. Get_Feedbank_Feeds reads
' the search-in, feed-type and search-text controls, gathers matching feeds into parallel lists,
' then writes one grid row per feed and tags the final row "Last Row". Format_Feedbank_Feeds sizes
' the columns and then calls Set_Up_Feedbank_Feeds_Excess_Rows, which uses that tag to pad the
' grid with locked blank rows. The change and Enter-key handlers rerun the load unless
' SettingUp_FeedbankFeeds is set, and Set_Farm_Feed_Status_In_Feedbank_Feeds later toggles the
' select button of one farm row found by its feed ID.
Imports System.Data.OleDb
Imports JALNENEX.Cattle_Class_Library

Partial Public Class frmMixes
    Inherits System.Windows.Forms.Form

#Region "FARM MIXES"

#Region "SET UP FEEDBANK FEEDS DETAILS"
    ''' <summary>
    ''' Rebuilds the feed grid from scratch: farm feeds are filtered in memory, feedbank feeds are
    ''' filtered by SQL, and both kinds are appended to the same lists before any row is written, so
    ''' farm feeds always come first.
    ''' </summary>
    Public Sub Get_Feedbank_Feeds()

        Dim sSQLstring As String
        Dim cmd As OleDbCommand
        Dim DR As OleDbDataReader
        Dim FeedName, Source, SourceID, Mill_ID, FeedType, FdID As String
        ' The seven lists are parallel and share one index per feed: name, source, source ID, mill
        ' ID, origin ("FARM" or the feedbank name), feed type and feed ID.
        Dim Alist As New List(Of String)
        Dim Blist As New List(Of String)
        Dim Clist As New List(Of String)
        Dim Dlist As New List(Of String)
        Dim Elist As New List(Of String)
        Dim Flist As New List(Of String)
        Dim Glist As New List(Of String)
        Dim MissingFeedbankFiles As New List(Of String)

        ' The inputs and grid are disabled for the whole reload and enabled again at the end of
        ' the method.
        txtSearchFor.Enabled = False
        cboFeedType_FeedbankFeeds.Enabled = False
        fpFeedbankFeeds.Enabled = False

        'SELECT CONTENTS WRT SEARCH FOR PARAMETER
        Dim RowNo As Integer = -1

        Dim sConnectionString, FilePath, Feedbank As String
        ' singleFeed decides whether the farm's own feeds are added; Feedbanks lists the feedbank
        ' files to query.
        Dim singleFeed As Boolean
        Dim Feedbanks As New List(Of String)
        '...check search in parameter
        Select Case cboSearchIn.SelectedIndex
            ' Index 0 leaves Feedbanks empty, so only farm feeds are listed; index 1 lists farm
            ' feeds plus every entry of ActiveFeedbanks; index 2 lists the ActiveFeedbanks entries
            ' without farm feeds; any later index reads only the feedbank named by the selected
            ' item.
            Case 0 'ALL ACTIVE FEEDBANKS
                singleFeed = True

            Case 1 'ALL FEEDBANKS
                Feedbanks = New List(Of String)(ActiveFeedbanks)
                singleFeed = True

            Case 2 'ALL EXTRA FEEDBANKS
                Feedbanks = New List(Of String)(ActiveFeedbanks)
                singleFeed = False

            Case Else  ' ...A SPECIFIC FEEDBANK...
                Feedbanks = New List(Of String)
                Feedbanks.Add(CStr(cboSearchIn.SelectedItem))
                singleFeed = False
        End Select

        If singleFeed Then
            '...do farm feeds
            If (Farm.Feeds.Count > 0) Then
                Dim FeedtypeSelection As String
                ' Unlike the SQL path below, only "Non-Mix" excludes composites here; any other
                ' selection except "ALL" and "Mix" is compared with the feed's type as it stands.
                If CultureNeutralVal(cboFeedType_FeedbankFeeds.Text) = "ALL" Then
                    FeedtypeSelection = "ALL"
                Else
                    FeedtypeSelection = CStr(CultureNeutralVal(cboFeedType_FeedbankFeeds.Text))
                End If

                Dim TxtOK, StatusOK As Boolean

                ' A feed passes only if both the type test and the text test succeed; when TxtOK
                ' is False, StatusOK stays False from the start of the iteration.
                For i = 0 To Farm.Feeds.Count - 1

                    StatusOK = False

                    Dim AFeed As Fd
                    AFeed = Farm.Feeds(i)

                    '...check if feed's feedtype to be displayed
                    If FeedtypeSelection = "ALL" Then
                        TxtOK = True
                    ElseIf FeedtypeSelection = "Non-Mix" Then
                        If AFeed.FeedType <> "Composite" Then
                            TxtOK = True
                        Else
                            TxtOK = False
                        End If
                    ElseIf FeedtypeSelection = "Mix" Then
                        If AFeed.FeedType = "Composite" Then
                            TxtOK = True
                        Else
                            TxtOK = False
                        End If
                    ElseIf AFeed.FeedType = FeedtypeSelection Then
                        TxtOK = True
                    Else
                        TxtOK = False
                    End If

                    '...check if valid feedname and/or sourceid
                    If TxtOK = True Then
                        ' Both sides are upper-cased, so the match ignores case, and an empty
                        ' search box matches every name because any string contains the empty
                        ' string.
                        If AFeed.Name.ToUpper.Contains(Trim(txtSearchFor.Text).ToUpper) = True Then
                            StatusOK = True
                        ElseIf AFeed.SourceID.ToUpper.Contains(Trim(txtSearchFor.Text).ToUpper) = True Then
                            StatusOK = True
                        Else
                            StatusOK = False
                        End If
                    End If

                    ' The mix being edited is itself a farm feed, so it is dropped by ID even when
                    ' it passes the filters.
                    If Mix IsNot Nothing AndAlso AFeed.ID = Mix.ID Then
                        StatusOK = False  'CAN'T INCLUDE IN A MIX ITSELF!!!
                    End If

                    If StatusOK = True Then
                        Alist.Add(AFeed.Name)
                        Blist.Add(AFeed.Source)
                        Clist.Add(AFeed.SourceID)
                        Dlist.Add(AFeed.Mill_ID)
                        ' "FARM" marks the origin and is swapped for the localized farm label when
                        ' the grid is filled.
                        Elist.Add("FARM")
                        Flist.Add(AFeed.FeedType)
                        Glist.Add(AFeed.ID)
                    End If

                    AFeed = Nothing
                Next
            End If
        End If

        If Feedbanks.Count > 0 Then
            For fb As Integer = 0 To Feedbanks.Count - 1

                Feedbank = Feedbanks.Item(fb)
                ' Each feedbank is its own database file named after the feedbank. For example,
                ' feedbank "Dairy" opens Feedbanks_Folder_Path\Dairy.jalnenex_feedbank.
                FilePath = Feedbanks_Folder_Path & "\" & Feedbank & ".jalnenex_feedbank"

                ' The connection string joins DB_Provider, the file path and the feedbank
                ' password, so every feedbank file is opened with the same password.
                sConnectionString = DB_Provider & "Data Source=" & FilePath & ";Jet OLEDB:Database Password=" & Feedbanks_PWD

                Dim CN As OleDbConnection = Nothing
                Try  'CREATE A CONNECTION TO THE DB
                    CN = New OleDbConnection(sConnectionString)
                Catch ex As Exception
                    MsgBox("Error setting up OleDbConnection with '" & Feedbank & "'")
                End Try


                Try  'OPEN THE CONNECTION
                    CN.Open()
                Catch ex As Exception
                    MsgBox("Error opening connection")
                End Try

                ' Apostrophes are doubled so the search text can sit inside the single-quoted SQL
                ' literals below.
                Dim SearchFor As String = Replace(txtSearchFor.Text, "'", "''")

                sSQLstring = ""
                ' The query is chosen from two tests: whether search text was given and which type
                ' is selected; "Non-Composite" and "Non-Mix" both exclude composite feeds, and
                ' every variant sorts by SourceID.
                If Trim(txtSearchFor.Text) = "" Then
                    '...do all feeds from particular feebank
                    If CultureNeutralVal(cboFeedType_FeedbankFeeds.Text) = "ALL" Then
                        sSQLstring = "SELECT Source, SourceID, FeedName, Mill_ID, FeedType FROM Feeds ORDER BY SourceID"
                    ElseIf CultureNeutralVal(cboFeedType_FeedbankFeeds.Text) = "Non-Composite" Or
                               CultureNeutralVal(cboFeedType_FeedbankFeeds.Text) = "Non-Mix" Then
                        sSQLstring = "SELECT Source, SourceID, FeedName, Mill_ID, FeedType FROM Feeds " &
                                     "WHERE FeedType <> 'Composite' ORDER BY SourceID"
                    ElseIf CultureNeutralVal(cboFeedType_FeedbankFeeds.Text) = "Mix" Then
                        sSQLstring = "SELECT Source, SourceID, FeedName, Mill_ID, FeedType FROM Feeds " &
                                     "WHERE FeedType = 'Composite' ORDER BY SourceID"
                    Else
                        sSQLstring = "SELECT Source, SourceID, FeedName, Mill_ID, FeedType FROM Feeds " &
                                     "WHERE FeedType = '" & Replace(CStr(CultureNeutralVal(cboFeedType_FeedbankFeeds.Text)), "'", "''") & "' " &
                                     "ORDER BY SourceID"
                    End If
                Else
                    '...do all feeds wrt. SEARCH FOR parameter
                    If CultureNeutralVal(cboFeedType_FeedbankFeeds.Text) = "ALL" Then
                        sSQLstring = "SELECT Source, SourceID, FeedName, Mill_ID, FeedType " &
                                     "FROM Feeds WHERE ((FeedName LIKE '%" & SearchFor & "%') " &
                                     "OR (SourceID LIKE '%" & SearchFor & "%')) ORDER BY SourceID"
                    ElseIf CultureNeutralVal(cboFeedType_FeedbankFeeds.Text) = "Non-Composite" Or
                               CultureNeutralVal(cboFeedType_FeedbankFeeds.Text) = "Non-Mix" Then
                        sSQLstring = "SELECT Source, SourceID, FeedName, Mill_ID, FeedType " &
                                     "FROM Feeds WHERE FeedType <> 'Composite' " &
                                     " AND ((FeedName LIKE '%" & SearchFor & "%') " &
                                     "OR (SourceID LIKE '%" & SearchFor & "%')) ORDER BY SourceID"
                    ElseIf CultureNeutralVal(cboFeedType_FeedbankFeeds.Text) = "Mix" Then
                        sSQLstring = "SELECT Source, SourceID, FeedName, Mill_ID, FeedType " &
                                     "FROM Feeds WHERE FeedType = 'Composite' " &
                                     " AND ((FeedName LIKE '%" & SearchFor & "%') " &
                                     "OR (SourceID LIKE '%" & SearchFor & "%')) ORDER BY SourceID"
                    Else
                        sSQLstring = "SELECT Source, SourceID, FeedName, Mill_ID, FeedType " &
                                     "FROM Feeds WHERE FeedType = '" & Replace(CStr(CultureNeutralVal(cboFeedType_FeedbankFeeds.Text)), "'", "''") & "' " &
                                     " AND ((FeedName LIKE '%" & SearchFor & "%') " &
                                     "OR (SourceID LIKE '%" & SearchFor & "%')) " &
                                     "ORDER BY SourceID"
                    End If
                End If

                '...Create a DB command on the SQL string
                cmd = New OleDbCommand(sSQLstring, CN)

                '...Create the DataReader
                Try
                    ' If the query fails, the feedbank's name is recorded in MissingFeedbankFiles
                    ' and the loop moves to the next feedbank without adding any of its rows.
                    DR = cmd.ExecuteReader
                Catch ex As Exception
                    MissingFeedbankFiles.Add(Feedbank)
                    cmd.Dispose()
                    cmd = Nothing
                    If CN IsNot Nothing Then CN.Close()
                    Continue For
                End Try

                '...Read the database and write the details to the variables
                While DR.Read = True

                    ' All five columns are read as text. An empty (DBNull) column is read as an
                    ' empty string.
                    FeedName = DR("FeedName").ToString()

                    Source = DR("Source").ToString()

                    SourceID = DR("SourceID").ToString()

                    Mill_ID = DR("Mill_ID").ToString()

                    FeedType = DR("FeedType").ToString()

                    ' Feedbank rows carry no stored ID, so one is built from the name, source,
                    ' source ID and mill ID; farm feeds use their own ID instead.
                    FdID = GetFeedID(FeedName, Source, SourceID, Mill_ID)

                    Alist.Add(FeedName)
                    Blist.Add(Source)
                    Clist.Add(SourceID)
                    Dlist.Add(Mill_ID)
                    ' The origin column gets the feedbank's name, which is how a row shows where
                    ' it came from.
                    Elist.Add(Feedbank)
                    Flist.Add(FeedType)
                    Glist.Add(FdID)

                End While

                DR.Close()
                cmd.Dispose()
                DR = Nothing
                cmd = Nothing

                CN.Close()
            Next
        End If

        'DISPLAY FEED DETAILS
        tlpImportFeeds.RowStyles(3).Height = 15
        ' The progress bar counts one step per collected feed; its table row is given a height of
        ' 15 while loading and 0 again afterwards.
        prgAvailableFeeds.Maximum = Glist.Count
        prgAvailableFeeds.Value = 0
        prgAvailableFeeds.Visible = True

        ' Clearing the rows first means no row from an earlier search survives the reload.
        fpFeedbankFeeds.Sheets(0).Rows.Count = 0
        If Alist.Count > 0 Then
            fpFeedbankFeeds.Sheets(0).Rows.Count = Alist.Count

            If IsNothing(Mix) = False Then
                '...there is a Mix involved
                For i = 0 To Alist.Count - 1

                    With fpFeedbankFeeds.Sheets(0)

                        ' RowNo starts at -1 and is raised before each write, so the first feed
                        ' lands in row 0; this guard adds a row when the sheet holds no row at the
                        ' next index.
                        If .Rows.Count <= RowNo + 1 Then .Rows.Add(RowNo, 1)

                        RowNo = RowNo + 1

                        ' A select button is shown only for feeds not already in the mix; a feed
                        ' already included gets a locked blank cell so it cannot be added twice.
                        If Mix.ContainsFeed(Glist.Item(i)) = False Then
                            .Cells(RowNo, 0).CellType = btnSelectFeed   'null value
                            .Cells(RowNo, 0).Value = False
                            .Cells(RowNo, 0).Locked = False
                            .Cells(RowNo, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                        Else
                            .Cells(RowNo, 0).CellType = blankBtn   'null value
                            .Cells(RowNo, 0).Locked = True
                        End If

                        ' With a mix open, column 1 shows GetSimplestFeedID of the feed ID; the
                        ' branch without a mix shows the feed name there.
                        .Cells(RowNo, 1).Text = GetSimplestFeedID(Glist.Item(i))
                        .Cells(RowNo, 1).Locked = True
                        .Cells(RowNo, 1).TextIndent = 5

                        If Elist.Item(i) <> "FARM" Then
                            .Cells(RowNo, 2).Value = Elist.Item(i)
                        Else
                            .Cells(RowNo, 2).Value = RM.GetString("Farm")
                        End If
                        .Cells(RowNo, 2).Locked = True

                        ' "Composite" is shown under the "Mix" label; any other type is itself the
                        ' key looked up in RM.
                        If Flist.Item(i) <> "Composite" Then
                            .Cells(RowNo, 3).Value = RM.GetString(Flist.Item(i))
                        Else
                            .Cells(RowNo, 3).Value = RM.GetString("Mix")
                        End If
                        .Cells(RowNo, 3).Locked = True

                        .Cells(RowNo, 4).Value = Blist.Item(i)
                        .Cells(RowNo, 4).Locked = True
                        .Cells(RowNo, 5).Value = Clist.Item(i)
                        .Cells(RowNo, 5).Locked = True
                        .Cells(RowNo, 6).Value = Dlist.Item(i)
                        .Cells(RowNo, 6).Locked = True
                        ' Column 7 keeps the full feed ID, which
                        ' Set_Farm_Feed_Status_In_Feedbank_Feeds matches later.
                        .Cells(RowNo, 7).Value = Glist.Item(i)

                        ' Every filled row gets an empty tag so that only the final row, tagged
                        ' below, reads as "Last Row".
                        .Rows(RowNo).Tag = ""

                        'DISPLAY FEED DETAILS
                        If prgAvailableFeeds.Value < prgAvailableFeeds.Maximum Then
                            prgAvailableFeeds.Value += 1
                            prgAvailableFeeds.Refresh()
                        End If
                    End With
                Next
            Else
                '...no need to filter feeds
                For i = 0 To Alist.Count - 1

                    With fpFeedbankFeeds.Sheets(0)

                        If .Rows.Count <= RowNo + 1 Then .Rows.Add(RowNo, 1)

                        RowNo = RowNo + 1

                        ' Without a mix there is nothing to add feeds to, so every row's first
                        ' cell is a locked blank cell and no row is selectable.
                        .Cells(RowNo, 0).CellType = blankBtn   'null value
                        .Cells(RowNo, 0).Locked = True

                        .Cells(RowNo, 1).Value = Alist.Item(i)
                        .Cells(RowNo, 1).Locked = True
                        .Cells(RowNo, 1).TextIndent = 5

                        If Elist.Item(i) <> "FARM" Then
                            .Cells(RowNo, 2).Value = Elist.Item(i)
                        Else
                            .Cells(RowNo, 2).Value = RM.GetString("Farm")
                        End If
                        .Cells(RowNo, 2).Locked = True

                        If Flist.Item(i) <> "Composite" Then
                            .Cells(RowNo, 3).Value = RM.GetString(Flist.Item(i))
                        Else
                            .Cells(RowNo, 3).Value = RM.GetString("Mix")
                        End If
                        .Cells(RowNo, 3).Locked = True

                        .Cells(RowNo, 4).Value = Blist.Item(i)
                        .Cells(RowNo, 4).Locked = True
                        .Cells(RowNo, 5).Value = Clist.Item(i)
                        .Cells(RowNo, 5).Locked = True
                        .Cells(RowNo, 6).Value = Dlist.Item(i)
                        .Cells(RowNo, 6).Locked = True
                        .Cells(RowNo, 7).Value = Glist.Item(i)

                        .Rows(RowNo).Tag = ""

                        'DISPLAY FEED DETAILS
                        If prgAvailableFeeds.Value < prgAvailableFeeds.Maximum Then
                            prgAvailableFeeds.Value += 1
                            prgAvailableFeeds.Refresh()
                        End If
                    End With
                Next
            End If

            ' The tag marks the last filled row; Set_Up_Feedbank_Feeds_Excess_Rows counts rows up
            ' to it.
            fpFeedbankFeeds.Sheets(0).Rows(RowNo).Tag = "Last Row"
        Else
            ' With no matches, one row is kept and tagged so the excess-row count finds the tag at
            ' row 0, and all columns are locked.
            With fpFeedbankFeeds.Sheets(0)
                .Rows.Count = 0
                .Rows.Count = 1
                .Rows(0).Tag = "Last Row"

                For c = 0 To .Columns.Count - 1
                    .Columns(c).Locked = True
                Next
            End With
        End If

        fpFeedbankFeeds.FocusRenderer = noFocus
        ' Formatting runs after the rows are written because column widths come from the cells'
        ' preferred widths.
        Format_Feedbank_Feeds()

        prgAvailableFeeds.Value = 0
        tlpImportFeeds.RowStyles(3).Height = 0
        prgAvailableFeeds.Visible = False
        txtSearchFor.Focus()

        txtSearchFor.Enabled = True
        cboFeedType_FeedbankFeeds.Enabled = True
        fpFeedbankFeeds.Enabled = True
    End Sub

    ''' <summary>
    ''' Finds the first grid row whose column 7 equals FeedID and whose origin column holds the
    ''' localized farm label, gives it a select button when Transferrable is True or a locked blank
    ''' cell otherwise, and stops at that row; with no match nothing changes.
    ''' </summary>
    Public Sub Set_Farm_Feed_Status_In_Feedbank_Feeds(ByVal FeedID As String,
                                                      ByVal Transferrable As Boolean)

        'SELECT FEED SOURCE
        With fpFeedbankFeeds.ActiveSheet
            If .Rows.Count > 0 Then
                For r = 0 To .Rows.Count - 1

                    ' Both tests are needed because a feedbank row can carry the same feed ID as a
                    ' farm feed.
                    If CObj(.Cells(r, 7).Value) = FeedID AndAlso
                            CObj(.Cells(r, 2).Value) = RM.GetString("Farm") Then

                        If Transferrable Then
                            .Cells(r, 0).CellType = btnSelectFeed   'null value
                            .Cells(r, 0).Locked = False
                            Exit For
                        Else
                            .Cells(r, 0).CellType = blankBtn   'null value
                            .Cells(r, 0).Locked = True
                            Exit For
                        End If
                    End If

                Next
            End If
        End With
    End Sub

    ''' <summary>
    ''' Sets alignment and column widths, pads the grid with blank rows and stretches the feed name
    ''' column to fill the grid.
    ''' </summary>
    Public Sub Format_Feedbank_Feeds()

        'IS THE FORM VISIBLE?
        If fpFeedbankFeeds.Width < 10 Then Exit Sub

        With fpFeedbankFeeds.Sheets(0)
            .SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Single

            ' Column 0 is centred, column 1 left-aligned, and columns 2 to the last are centred;
            ' all cells are centred vertically.
            If .Rows.Count > 0 And .Columns.Count > 0 Then
                With .Cells(0, 0, .Rows.Count - 1, .Columns.Count - 1)
                    .VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
                End With
                .Cells(0, 0, .Rows.Count - 1, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                .Cells(0, 1, .Rows.Count - 1, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
                With .Cells(0, 2, .Rows.Count - 1, .Columns.Count - 1)
                    .HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                End With
            End If

            ' Columns 0 and 1 get a quarter more than their preferred width; for example, a
            ' preferred width of 80 becomes 100.
            .Columns(0).Width = 1.25 * .Columns(0).GetPreferredWidth
            .Columns(1).Width = 1.25 * .Columns(1).GetPreferredWidth

            ' Columns 1 to 5 are handled here: 1 is left as set above, 2 (origin) shows only for
            ' search-in indexes 1 and 2, 3 (type) shows only for type indexes 0 and 1, 4 (source)
            ' is always hidden, and 5 gets 1.05 times its preferred width, so 80 becomes 84.
            For v = 1 To 5
                Select Case v
                    Case 2
                        If cboSearchIn.SelectedIndex = 1 Or cboSearchIn.SelectedIndex = 2 Then
                            .Columns(v).Width = 1.05 * .Columns(v).GetPreferredWidth
                        Else
                            .Columns(v).Width = 0
                        End If
                    Case 3
                        If cboFeedType_FeedbankFeeds.SelectedIndex <= 1 Then
                            .Columns(v).Width = 1.05 * .Columns(v).GetPreferredWidth
                        Else
                            .Columns(v).Width = 0
                        End If
                    Case 4
                        .Columns(v).Width = 0
                    Case 1
                    Case Else
                        .Columns(v).Width = 1.05 * .Columns(v).GetPreferredWidth
                End Select
            Next
        End With


        'SET UP MATCHING EXCESS ROWS
        Set_Up_Feedbank_Feeds_Excess_Rows()

        'EXTEND FEED NAME COLUMN
        AppearanceFunctions.ExtendColumn(fpFeedbankFeeds, 1, 0, False)

    End Sub

    ''' <summary>
    ''' Pads the grid to RowstoFit locked rows when the feeds do not fill the visible area, and sets
    ''' the scroll bar and the width of column 1 to match.
    ''' </summary>
    Public Sub Set_Up_Feedbank_Feeds_Excess_Rows()

        Dim RowstoFit As Integer = AppearanceFunctions.NumRowsToFit(fpFeedbankFeeds)

        If fpFeedbankFeeds.ActiveSheet.Rows.Count > 0 Then

            'How many rows used for materials?
            Dim RowsUsed As Integer = 0
            ' Rows are counted until the first row tagged "Last Row", which is not itself counted;
            ' with three rows and the tag on row 2, RowsUsed is 2.
            For r = 0 To fpFeedbankFeeds.ActiveSheet.Rows.Count - 1

                If Trim(CStr(fpFeedbankFeeds.ActiveSheet.Rows(r).Tag)) = "Last Row" Then
                    Exit For
                Else
                    RowsUsed = RowsUsed + 1
                End If
            Next

            ' With fewer rows than fit, rows from index RowsUsed up to RowstoFit - 1 are locked
            ' and the scroll bar is turned off; otherwise the scroll bar may appear and column 1
            ' is narrowed by 25 rather than 5.
            If RowsUsed < RowstoFit Then
                fpFeedbankFeeds.ActiveSheet.Rows.Count = RowstoFit

                For r = RowsUsed To RowstoFit - 1
                    fpFeedbankFeeds.ActiveSheet.Rows(r).Locked = True
                Next

                fpFeedbankFeeds.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
                With fpFeedbankFeeds.ActiveSheet.Columns(1)
                    .Width = .Width - 5
                End With
            Else
                fpFeedbankFeeds.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
                With fpFeedbankFeeds.ActiveSheet.Columns(1)
                    .Width = .Width - 25
                End With
            End If
        Else
            ' An empty sheet is filled entirely with locked rows and no scroll bar.
            fpFeedbankFeeds.ActiveSheet.Rows.Count = RowstoFit
            For r = 0 To RowstoFit - 1
                fpFeedbankFeeds.ActiveSheet.Rows(r).Locked = True
            Next
            fpFeedbankFeeds.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        End If

    End Sub

    ''' <summary>
    ''' Changing the search-in choice reloads the grid unless SettingUp_FeedbankFeeds is True, which
    ''' keeps the controls from triggering reloads while they are being set up.
    ''' </summary>
    Private Sub cboSearchIn_SelectedIndexChanged(ByVal sender As System.Object,
                                                 ByVal e As System.EventArgs) _
    Handles cboSearchIn.SelectedIndexChanged

        If SettingUp_FeedbankFeeds = False Then Get_Feedbank_Feeds()

    End Sub

    ''' <summary>
    ''' Changing the feed-type choice reloads the grid under the same SettingUp_FeedbankFeeds guard.
    ''' </summary>
    Private Sub cboFeedType_FeedbankFeeds_SelectedIndexChanged(ByVal sender As System.Object,
                                                               ByVal e As System.EventArgs) _
    Handles cboFeedType_FeedbankFeeds.SelectedIndexChanged

        If SettingUp_FeedbankFeeds = False Then Get_Feedbank_Feeds()

    End Sub

    ''' <summary>
    ''' Only the Enter key starts a search, so typing alone never reloads the grid.
    ''' </summary>
    Private Sub txtSearchFor_KeyDown(ByVal sender As System.Object,
                                     ByVal e As System.Windows.Forms.KeyEventArgs) _
    Handles txtSearchFor.KeyDown

        If SettingUp_FeedbankFeeds = False Then
            If e.KeyCode = Keys.Enter Then Get_Feedbank_Feeds()
        End If

    End Sub

    ''' <summary>
    ''' Records in rtMouseBtn whether the last press on the grid was the right button.
    ''' </summary>
    Private Sub fpFeedbankFeeds_MouseDown(ByVal sender As System.Object,
                                          ByVal e As System.Windows.Forms.MouseEventArgs) _
    Handles fpFeedbankFeeds.MouseDown

        If e.Button = Windows.Forms.MouseButtons.Right Then
            rtMouseBtn = True
        Else
            rtMouseBtn = False
        End If

    End Sub

#End Region

#End Region

End Class

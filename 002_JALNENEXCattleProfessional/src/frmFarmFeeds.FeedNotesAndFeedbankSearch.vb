' Builds and fills the farm-feed note cells and the feedbank search grid on the farm feeds form.
' Note setup picks the simple or expanded layout from a saved setting and copies each feed's notes
' into one note column. Feedbank setup fills the feed-type filter and the column checkboxes,
' resets the grid and runs Get_Feedbank_Feeds. That method queries each chosen feedbank database
' and collects the rows in parallel lists before writing them to the grid. The
' SettingUp_FeedbankFeeds flag keeps the change handlers from querying or saving settings while
' setup assigns control values.
Option Explicit On

Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports JALNENEX.Cattle_Class_Library

Imports System.Data.OleDb

Partial Public Class frmFarmFeeds
    Inherits System.Windows.Forms.Form

    Private FeedName As String

#Region " Farm Feeds Spread "

    ''' <summary>
    ''' Sets the form-level rtMouseBtn flag on every press in the expanded grid: True for the right
    ''' button and False for any other, so the flag always reflects the most recent press.
    ''' </summary>
    Private Sub fpFeeds_Expanded_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles fpFeeds_Expanded.MouseDown
        If e.Button = MouseButtons.Right Then
            rtMouseBtn = True
        Else
            rtMouseBtn = False
        End If
    End Sub

#End Region

    Public Sub SetUp_Feed_Notes()

        ' The saved view option decides which grid gets notes, so this must run after the matching
        ' grid has been filled.
        If My.Settings.FarmFeeds_View_Option_Simple = True Then
            SetUp_Feed_Notes_Simple()
        Else
            SetUp_Feed_Notes_Expanded_Tab()
        End If

    End Sub

    ''' <summary>
    ''' Adds notes to column 5 of the simple grid, using the same feed-type filter as the rows so
    ''' that each note lands on its feed's row.
    ''' </summary>
    Public Sub SetUp_Feed_Notes_Simple()

        Dim i, n, col As Integer
        Dim Notes As String

        With fpFeeds_Simple.Sheets(0)
            If Farm.Feeds.Count > 0 Then
                ' The counter starts at -1 and advances only for feeds that pass the filter. Feeds
                ' 0, 2 and 5 matching would be written to rows 0, 1 and 2, so it stays aligned
                ' with a sheet built from Farm.Feeds in the same order with the same filter.
                col = -1
                For n = 0 To Farm.Feeds.Count - 1
                    ' Add Feed if the 'description is the same as the selected feed type or if the
                    ' selected feed type is ALL.
                    If My.Settings.FarmFeeds_FeedType = "ALL" OrElse Farm.Feeds(n).FeedType = My.Settings.FarmFeeds_FeedType Then
                        col = col + 1
                        Notes = Trim(Farm.Feeds(n).Notes)
                        ' An empty note is still written as a blank popup note so that any sticky
                        ' note left from an earlier fill is cleared. A non-empty note shows a
                        ' green 7x7 indicator.
                        If Notes = "" Then
                            .Cells(col, 5).NoteStyle = NoteStyle.PopupNote
                            .Cells(col, 5).Note = ""
                        Else
                            .Cells(col, 5).NoteStyle = NoteStyle.StickyNote
                            .Cells(col, 5).NoteIndicatorColor = Color.Green
                            .Cells(col, 5).NoteIndicatorSize = New Size(7, 7)
                            .Cells(col, 5).Note = Notes
                        End If
                    End If
                Next n
            End If
        End With


    End Sub

    ''' <summary>
    ''' Row i of the expanded grid matches item i of Feeds_Expanded_Feeds, and its note goes in
    ''' column 3. An unset or empty list leaves the grid alone.
    ''' </summary>
    Public Sub SetUp_Feed_Notes_Expanded_Tab()

        Dim i, n As Integer
        Dim Notes, FID As String

        If IsNothing(Feeds_Expanded_Feeds) = False Then
            If Feeds_Expanded_Feeds.Count > 0 Then
                For i = 0 To Feeds_Expanded_Feeds.Count - 1
                    ' Items are either clsFeed or are cast to clsComposite. Both expose an ID that
                    ' is used to look up the farm's own copy of the feed, which holds the notes.
                    If TypeOf (Feeds_Expanded_Feeds.Item(i)) Is clsFeed Then
                        FID = CType(Feeds_Expanded_Feeds.Item(i), clsFeed).ID
                    Else
                        FID = CType(Feeds_Expanded_Feeds.Item(i), clsComposite).ID
                    End If
                    Notes = Trim(Farm.Feed(FID).Notes)
                    With fpFeeds_Expanded.ActiveSheet
                        If Notes = "" Then
                            .Cells(i, 3).NoteStyle = NoteStyle.PopupNote
                            .Cells(i, 3).Note = ""
                        Else
                            .Cells(i, 3).NoteStyle = NoteStyle.StickyNote
                            .Cells(i, 3).NoteIndicatorColor = Color.Green
                            .Cells(i, 3).NoteIndicatorSize = New Size(7, 7)
                            .Cells(i, 3).Note = Notes
                        End If
                    End With
                Next i
            End If
        End If

    End Sub

#Region " Feedbank Feeds "

    ''' <summary>
    ''' Prepares the feedbank search tab and runs one search with the default filter. It must run
    ''' before the search controls are used, because it fills the type list and loads the feedbank
    ''' list.
    ''' </summary>
    Public Sub SetUp_Feedbank_Feeds()

        ' Setting SelectedIndex and Checked below raises the change handlers. While this flag is
        ' True they neither query nor save settings, so the single search at the end is the only
        ' one.
        SettingUp_FeedbankFeeds = True

        fpFeedbankFeeds.InterfaceRenderer = ei

        Reset_Feedbank_Feeds_Spread()

        txtSearchFor.Text() = ""
        With cboFeedType_FeedbankFeeds.Items
            .Clear()
            .Add(RM.GetString("ALL"))
            .Add(RM.GetString("Non-Mix"))
            .Add(RM.GetString("Additive"))
            .Add(RM.GetString("Amino Acid"))
            .Add(RM.GetString("Animal Protein"))
            .Add(RM.GetString("Commercial Fat"))
            .Add(RM.GetString("Commercial Min/Vit"))
            .Add(RM.GetString("Commercial Protein"))
            .Add(RM.GetString("Energy"))
            .Add(RM.GetString("Fat"))
            .Add(RM.GetString("Grain Type Forage"))
            .Add(RM.GetString("Hay Crop Forage"))
            .Add(RM.GetString("Min/Vit"))
            .Add(RM.GetString("Plant Protein"))
            .Add(RM.GetString("Calf Liquid Feed"))
            .Add(RM.GetString("Tropical Energy"))
            .Add(RM.GetString("Tropical Grain Forage"))
            .Add(RM.GetString("Tropical Hay Crop Forage"))
            .Add(RM.GetString("Tropical Protein"))
            .Add(RM.GetString("Mix"))
        End With
        cboFeedType_FeedbankFeeds.SelectedIndex = 0

        ' Restores the saved column-visibility choices. The guard flag stops these assignments
        ' from saving the settings back or reformatting the grid.
        chkFBs_Feedbank.Checked = My.Settings.Feeds_FBs_Show_Feedbank
        chkFBs_FeedType.Checked = My.Settings.Feeds_FBs_Show_FeedType
        chkFBs_SourceID.Checked = My.Settings.Feeds_FBs_Show_SourceID
        chkFBs_Mill_ID.Checked = My.Settings.Feeds_FBs_Show_Mill_ID

        ' Loads the form-level feedbank list. Get_Feedbank_Feeds declares its own local Feedbanks
        ' list for per-row names, so it does not use this one.
        Feedbanks = Get_Feedbanks_List()

        lblSearchIn.Text = RM.GetString("Search In")
        lblSearchFor.Text = RM.GetString("Search For")
        lblFeedType_Search.Text = RM.GetString("Feed Type")

        lblFBs_Feedbank.Text = RM.GetString("Feedbank")
        lblFBs_FeedType.Text = RM.GetString("Feed Type")
        lblFBs_SourceID.Text = RM.GetString("Source ID")
        lblFBs_Mill_ID.Text = RM.GetString("Mill ID")

        prgAvailableFeeds.Visible = False
        lblFeedType_Search.ForeColor = Color.Black
        lblSearchFor.ForeColor = Color.Black

        ' Runs the first search with the layout reformat, which is the default, before the flag is
        ' cleared and the handlers become active again.
        Get_Feedbank_Feeds()

        SettingUp_FeedbankFeeds = False

    End Sub

    ''' <summary>
    ''' Each change of the searched feedbank runs a new query, with the layout reformatted, unless
    ''' setup is in progress.
    ''' </summary>
    Private Sub cboSearchIn_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboSearchIn.SelectedIndexChanged
        If SettingUp_FeedbankFeeds = False Then
            Get_Feedbank_Feeds()
        End If
    End Sub

    Private Sub cboFeedType_FeedbankFeeds_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cboFeedType_FeedbankFeeds.SelectedIndexChanged

        If SettingUp_FeedbankFeeds = False Then
            Get_Feedbank_Feeds()
        End If

    End Sub

    ''' <summary>
    ''' Enter runs the search but passes False to skip Format_Feedbank_Feeds. A text search changes
    ''' only the rows, not which columns are shown.
    ''' </summary>
    Private Sub txtSearchFor_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSearchFor.KeyDown

        If SettingUp_FeedbankFeeds = False Then
            If e.KeyCode = Keys.Enter Then
                Get_Feedbank_Feeds(False)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Each column checkbox saves its state at once and reformats the grid without querying again.
    ''' The four handlers differ only in the setting they write.
    ''' </summary>
    Private Sub chkFBs_Feedbank_CheckedChanged(sender As Object, e As EventArgs) Handles chkFBs_Feedbank.CheckedChanged
        If SettingUp_FeedbankFeeds = False Then
            My.Settings.Feeds_FBs_Show_Feedbank = chkFBs_Feedbank.Checked
            My.Settings.Save()
            Format_Feedbank_Feeds()
        End If
    End Sub

    Private Sub chkFBs_FeedType_CheckedChanged(sender As Object, e As EventArgs) Handles chkFBs_FeedType.CheckedChanged
        If SettingUp_FeedbankFeeds = False Then
            My.Settings.Feeds_FBs_Show_FeedType = chkFBs_FeedType.Checked
            My.Settings.Save()
            Format_Feedbank_Feeds()
        End If
    End Sub

    Private Sub chkFBs_SourceID_CheckedChanged(sender As Object, e As EventArgs) Handles chkFBs_SourceID.CheckedChanged
        If SettingUp_FeedbankFeeds = False Then
            My.Settings.Feeds_FBs_Show_SourceID = chkFBs_SourceID.Checked
            My.Settings.Save()
            Format_Feedbank_Feeds()
        End If
    End Sub

    Private Sub chkFBs_Mill_ID_CheckedChanged(sender As Object, e As EventArgs) Handles chkFBs_Mill_ID.CheckedChanged
        If SettingUp_FeedbankFeeds = False Then
            My.Settings.Feeds_FBs_Show_Mill_ID = chkFBs_Mill_ID.Checked
            My.Settings.Save()
            Format_Feedbank_Feeds()
        End If
    End Sub

    ''' <summary>
    ''' Clears the feedbank grid and rebuilds its nine columns. Column 0 holds the transfer button,
    ''' 1 to 7 hold the name, feedbank, type, source, source ID, mill ID and date, and 8 holds the
    ''' hidden feed ID.
    ''' </summary>
    Public Sub Reset_Feedbank_Feeds_Spread()

        Dim n As Integer
        Dim ct As New GeneralCellType

        ct.WordWrap = False

        ' Reset discards all rows, styles and column settings, so everything the grid relies on is
        ' set again after it.
        fpFeedbankFeeds.Reset()
        fpFeedbankFeeds.Sheets(0).RowHeader.Visible = False
        fpFeedbankFeeds.Sheets(0).ColumnHeader.Visible = False
        fpFeedbankFeeds.Sheets(0).ColumnHeaderAutoText = HeaderAutoText.Blank
        fpFeedbankFeeds.Sheets(0).GrayAreaBackColor = Color.White

        With fpFeedbankFeeds
            .Font = My.Settings.ProgramFont
            .EditModeReplace = True
            .EditModePermanent = True

            With .Sheets(0)
                .RowHeader.Visible = False
                .ColumnHeader.Visible = True
                .RowHeader.DefaultStyle.BackColor = Color.WhiteSmoke
                .ColumnHeader.DefaultStyle.BackColor = Color.WhiteSmoke
                .SheetCornerStyle.BackColor = Color.WhiteSmoke
                .AlternatingRows(0).BackColor = My.Settings.OddRowColor
                .AlternatingRows(1).BackColor = My.Settings.EvenRowColor

                .ColumnHeader.DefaultStyle.Renderer = ecr

                .GrayAreaBackColor = Color.White
                .Rows.Count = 0
                .Columns.Count = 9
                .ColumnHeader.Columns(1).Label = RM.GetString("Feed Name")
                .ColumnHeader.Columns(2).Label = RM.GetString("Feedbank")
                .ColumnHeader.Columns(3).Label = RM.GetString("Feed Type")
                .ColumnHeader.Columns(4).Label = ""
                .ColumnHeader.Columns(5).Label = RM.GetString("Source ID")
                .ColumnHeader.Columns(6).Label = RM.GetString("Mill ID")
                .ColumnHeader.Columns(7).Label = RM.GetString("Last Update Date")
                .ColumnHeader.Columns(8).Label = "Feed ID"

                ' Only columns 0 to 7 get the non-wrapping general cell type; the hidden feed ID
                ' column 8 keeps the sheet default.
                For n = 0 To 7
                    .Columns(n).ShowSortIndicator = False
                    .Columns(n).AllowAutoSort = True

                    .Columns(n).CellType = ct

                Next n

                ' Column 4 holds the raw source with an empty header label and stays hidden. These
                ' are only the starting visibilities.
                .Columns(4).Visible = False
                .Columns(5).Visible = True
                .Columns(6).Visible = False
                .Columns(7).Visible = True
                .Columns(8).Visible = False

                ' Don't allow the Feed Name column to be sorted.
                .SetColumnAllowAutoSort(0, False)

                ' Allow all but the delete column to be automatically sorted when a header is clicked.
                For n = 1 To 7
                    .SetColumnAllowAutoSort(n, True)
                Next n

            End With

            .ButtonDrawMode = ButtonDrawModes.Always

            .HorizontalScrollBarPolicy = ScrollBarPolicy.AsNeeded
            .TabStripPolicy = FarPoint.Win.Spread.TabStripPolicy.Always

            ' Allow all but the delete column to be automatically sorted when a header is clicked.
            For n = 1 To 7
                .Sheets(0).SetColumnAllowAutoSort(n, True)
                .Sheets(0).Columns(n).AllowAutoSort = True
            Next n

        End With

    End Sub

    ''' <summary>
    ''' Searches the selected feedbanks and refills the grid. Pass False to skip the column
    ''' reformat. The inputs are disabled for the whole run and re-enabled and refocused at the end.
    ''' </summary>
    Public Sub Get_Feedbank_Feeds(Optional reformatLayout As Boolean = True)

        Dim cmdstring As String
        Dim fbCmd As OleDbCommand
        Dim fbDaReader As OleDbDataReader

        Dim FeedbankCnstr As String
        Dim FeedBank As String
        Dim FeedbankFolder As String
        Dim FeedID As String
        Dim numAdded As Integer

        ' Each result is stored in the same position across these lists, so index i in every list
        ' refers to one feed. Feedbanks_Not_Open records feedbanks whose query failed.
        Dim Feedbanks_Not_Open As New List(Of String)
        Dim SIDs As New List(Of String)

        Dim FNs As New List(Of String)
        Dim Srcs As New List(Of String)
        Dim Produced_On As New List(Of DateTime)
        Dim MIDs As New List(Of String)
        Dim Feedbanks As New List(Of String)

        Dim Feed_Types As New List(Of String)
        Dim Feed_IDs As New List(Of String)

        Dim FN, Src, SID, MID, FT As String
        Dim FD_On As DateTime

        Dim FBsToSearchIn As List(Of String)

        txtSearchFor.Enabled = False
        cboFeedType_FeedbankFeeds.Enabled = False
        fpFeedbankFeeds.Enabled = False

        ' Starts at -1 so that the first row written is row 0.
        numAdded = -1

        ' Index 0 means all active feedbanks, copied into a new list. Any other index searches
        ' only the chosen feedbank. With nothing selected the list stays empty, no query runs and
        ' the grid gets its single empty placeholder row.
        If cboSearchIn.SelectedIndex >= 0 Then
            If cboSearchIn.SelectedIndex = 0 Then
                FBsToSearchIn = New List(Of String)(ActiveFeedbanks)
            Else
                FBsToSearchIn = New List(Of String)
                FBsToSearchIn.Add(cboSearchIn.SelectedItem)
            End If
        Else
            FBsToSearchIn = New List(Of String)
        End If

        If FBsToSearchIn.Count > 0 Then
            For n As Integer = 0 To FBsToSearchIn.Count - 1

                FeedBank = FBsToSearchIn(n)
                ' Each feedbank is a separate database file named after the feedbank with the
                ' .jalnenex_feedbank extension.
                FeedbankFolder = Feedbanks_Folder_Path & "\" & FeedBank & ".jalnenex_feedbank"
                ' Builds a Jet OLE DB connection string that points at that file, with the shared
                ' feedbank password.
                FeedbankCnstr = DB_Provider & "Data Source=" & FeedbankFolder & ";Jet OLEDB:Database Password=" & Feedbanks_PWD

                Dim fbConnection As OleDbConnection = Nothing
                Try
                    fbConnection = New OleDbConnection(FeedbankCnstr)
                Catch ex As Exception
                    MsgBox("Error setting up OleDbConnection with '" & FeedBank & "'")
                End Try
                ' A feedbank whose file cannot be opened is skipped by jumping to the end of the
                ' loop body, so the remaining feedbanks are still searched.
                Try
                    fbConnection.Open()
                Catch ex As Exception
                    GoTo notopen
                End Try

                Dim cmdParams As New List(Of String)

                ' Chooses one of eight queries from two things: whether search text was entered
                ' and which type is selected. The database stores mixes as FeedType 'Composite',
                ' so "Mix" selects them and "Non-Mix" excludes them. Every query orders rows by
                ' SourceID within its feedbank.
                If Trim(txtSearchFor.Text) = "" Then
                    If CultureNeutralVal(cboFeedType_FeedbankFeeds.Text) = "ALL" Then
                        cmdstring = "SELECT Source, SourceID, FeedName, Mill_ID, FeedType, LastUpdateDate FROM Feeds " _
                            & "ORDER BY SourceID"

                    ElseIf CultureNeutralVal(cboFeedType_FeedbankFeeds.Text) = "Non-Composite" _
                        Or CultureNeutralVal(cboFeedType_FeedbankFeeds.Text) = "Non-Mix" Then
                        cmdstring = "SELECT Source, SourceID, FeedName, Mill_ID, FeedType, LastUpdateDate FROM Feeds " _
                            & "WHERE FeedType <> 'Composite' " _
                            & "ORDER BY SourceID"
                    ElseIf CultureNeutralVal(cboFeedType_FeedbankFeeds.Text) = "Mix" Then
                        cmdstring = "SELECT Source, SourceID, FeedName, Mill_ID, FeedType, LastUpdateDate FROM Feeds " _
                            & "WHERE FeedType = 'Composite' " _
                            & "ORDER BY SourceID"
                    Else
                        cmdstring = "SELECT Source, SourceID, FeedName, Mill_ID, FeedType, LastUpdateDate FROM Feeds " _
                            & "WHERE FeedType = ? " _
                            & "ORDER BY SourceID"
                        cmdParams.Add(CStr(CultureNeutralVal(cboFeedType_FeedbankFeeds.Text)))
                    End If
                Else
                    If CultureNeutralVal(cboFeedType_FeedbankFeeds.Text) = "ALL" Then
                        cmdstring = "SELECT Source, SourceID, FeedName, Mill_ID, FeedType, LastUpdateDate FROM Feeds " _
                            & "WHERE ((FeedName LIKE ?) " _
                            & "OR (SourceID LIKE ?)) " _
                            & "ORDER BY SourceID"
                        ' The entered text is wrapped in % wildcards and bound twice, once for
                        ' FeedName and once for SourceID. Typing "oat" matches any name or source
                        ' ID that contains oat.
                        cmdParams.Add("%" & txtSearchFor.Text & "%")
                        cmdParams.Add("%" & txtSearchFor.Text & "%")

                    ElseIf CultureNeutralVal(cboFeedType_FeedbankFeeds.Text) = "Non-Composite" _
                        Or CultureNeutralVal(cboFeedType_FeedbankFeeds.Text) = "Non-Mix" Then
                        cmdstring = "SELECT Source, SourceID, FeedName, Mill_ID, FeedType, LastUpdateDate FROM Feeds " _
                            & "WHERE FeedType <> 'Composite'  " _
                            & "AND ((FeedName LIKE ?) " _
                            & "OR (SourceID LIKE ?)) " _
                            & "ORDER BY SourceID"
                        cmdParams.Add("%" & txtSearchFor.Text & "%")
                        cmdParams.Add("%" & txtSearchFor.Text & "%")
                    ElseIf CultureNeutralVal(cboFeedType_FeedbankFeeds.Text) = "Mix" Then
                        cmdstring = "SELECT Source, SourceID, FeedName, Mill_ID, FeedType, LastUpdateDate FROM Feeds " _
                            & "WHERE FeedType = 'Composite'  " _
                            & "AND ((FeedName LIKE ?) " _
                            & "OR (SourceID LIKE ?)) " _
                            & "ORDER BY SourceID"
                        cmdParams.Add("%" & txtSearchFor.Text & "%")
                        cmdParams.Add("%" & txtSearchFor.Text & "%")
                    Else
                        cmdstring = "SELECT Source, SourceID, FeedName, Mill_ID, FeedType, LastUpdateDate FROM Feeds " _
                            & "WHERE FeedType = ? " _
                            & " AND ((FeedName LIKE ?) " _
                            & "OR (SourceID LIKE ?)) " _
                            & "ORDER BY SourceID"
                        ' OLE DB binds ? placeholders by position, so the FeedType value must be
                        ' added before the two LIKE patterns to match the order in the SQL. For
                        ' "Energy" with text "oat" the values are Energy, %oat%, %oat%.
                        cmdParams.Add(CStr(CultureNeutralVal(cboFeedType_FeedbankFeeds.Text)))
                        cmdParams.Add("%" & txtSearchFor.Text & "%")
                        cmdParams.Add("%" & txtSearchFor.Text & "%")
                    End If
                End If

                fbCmd = New OleDbCommand(cmdstring, fbConnection)
                For Each cmdParam As String In cmdParams
                    fbCmd.Parameters.AddWithValue("?", cmdParam)
                Next

                ' If the query fails, the feedbank is recorded as not open and its command and
                ' connection are released before it is skipped.
                Try
                    fbDaReader = fbCmd.ExecuteReader
                Catch ex As Exception
                    Feedbanks_Not_Open.Add(FeedBank)
                    fbCmd.Dispose()
                    fbConnection.Close()
                    GoTo NotOpen
                End Try

                With fbDaReader
                    Do While .Read
                        FN = .Item("FeedName").ToString()
                        Src = .Item("Source").ToString()
                        SID = .Item("SourceID").ToString()
                        MID = .Item("Mill_ID").ToString()
                        ' CDate throws on DBNull and nothing here catches it, so the date must be
                        ' non-null; an empty text column is read as an empty string.
                        FD_On = CDate(.Item("LastUpdateDate"))
                        FT = .Item("FeedType").ToString()

                        ' The ID built from name, source, source ID and mill ID is kept in the
                        ' hidden column 8 of the row.
                        FeedID = GetFeedID(FN, Src, SID, MID)

                        FNs.Add(FN)
                        Srcs.Add(Src)
                        SIDs.Add(SID)
                        MIDs.Add(MID)
                        Produced_On.Add(FD_On)
                        Feedbanks.Add(FeedBank)
                        Feed_Types.Add(FT)
                        Feed_IDs.Add(FeedID)
                    Loop

                    .Close()
                End With

                fbDaReader = Nothing

                fbCmd.Dispose()
                fbCmd = Nothing

                fbConnection.Close()
NotOpen:
            Next
        End If

        ' Row 3 of the layout is set to 15 to show the progress bar, whose maximum is the total
        ' result count across all feedbanks.
        tlpImportFeeds.RowStyles.Item(3).Height = 15
        prgAvailableFeeds.Maximum = Feed_IDs.Count
        prgAvailableFeeds.Value = 0
        prgAvailableFeeds.Visible = True

        ' Clearing the rows first drops the previous search. The rows are then presized to the
        ' result count, so the add below only runs when the sheet has fewer rows than the next
        ' index.
        fpFeedbankFeeds.Sheets(0).Rows.Count = 0
        If FNs.Count > 0 Then
            fpFeedbankFeeds.Sheets(0).Rows.Count = FNs.Count

            Dim i As Integer
            With fpFeedbankFeeds.Sheets(0)
                For i = 0 To FNs.Count - 1
                    If .Rows.Count <= numAdded + 1 Then
                        .Rows.Add(numAdded, 1)
                    End If
                    numAdded = numAdded + 1

                    ' A feed that is not yet on the farm gets the transfer button. One that is
                    ' already there gets the existing-feed button, matched by name, source, source
                    ' ID and mill ID.
                    If Farm.Feed_On_Farm(FNs(i), Srcs(i), SIDs(i), MIDs(i)) = False Then

                        .Cells(numAdded, 0).CellType = btnTransferFeed
                        .Cells(numAdded, 0).Value = False
                        .Cells(numAdded, 0).Locked = False
                        .Cells(numAdded, 0).HorizontalAlignment = CellHorizontalAlignment.Center

                    Else
                        .Cells(numAdded, 0).CellType = btnTransferExistingFeed
                        .Cells(numAdded, 0).Value = False
                        .Cells(numAdded, 0).Locked = False
                        .Cells(numAdded, 0).HorizontalAlignment = CellHorizontalAlignment.Center

                    End If

                    .Cells(numAdded, 1).Value = FNs(i)
                    .Cells(numAdded, 1).Locked = True
                    .Cells(numAdded, 1).TextIndent = 5

                    .Cells(numAdded, 2).Value = Feedbanks(i)
                    .Cells(numAdded, 2).Locked = True

                    ' The stored type is translated through RM for display, except that
                    ' 'Composite' is shown under the "Mix" label, matching the filter list.
                    If Feed_Types(i) <> "Composite" Then
                        .Cells(numAdded, 3).Value = RM.GetString(Feed_Types(i))
                    Else
                        .Cells(numAdded, 3).Value = RM.GetString("Mix")
                    End If

                    .Cells(numAdded, 3).Locked = True

                    .Cells(numAdded, 4).Value = Srcs(i)
                    .Cells(numAdded, 4).Locked = True

                    .Cells(numAdded, 5).Value = SIDs(i)
                    .Cells(numAdded, 5).Locked = True

                    .Cells(numAdded, 6).Value = MIDs(i)
                    .Cells(numAdded, 6).Locked = True

                    .Cells(numAdded, 7).Value = Produced_On(i).ToShortDateString
                    .Cells(numAdded, 7).Locked = True

                    .Cells(numAdded, 8).Value = Feed_IDs(i)

                    ' Every row is tagged empty, and after the loop the final row is retagged
                    ' "Last Row", so exactly one row carries that marker.
                    .Rows(numAdded).Tag = ""

                    ' The guard keeps the progress value from passing its maximum, which equals
                    ' the number of rows written.
                    If prgAvailableFeeds.Value < prgAvailableFeeds.Maximum Then
                        prgAvailableFeeds.Value += 1
                        prgAvailableFeeds.Refresh()
                    End If

                Next i
                .Rows(numAdded).Tag = "Last Row"
                tlpImportFeeds.RowStyles.Item(4).Height = 50
            End With
        Else
            ' With no results the grid keeps a single locked row tagged "Last Row", and layout row
            ' 4 collapses to zero height.
            With fpFeedbankFeeds.Sheets(0)
                .Rows.Count = 0
                .Rows.Count = 1
                .Rows(0).Tag = "Last Row"
                For c As Integer = 0 To .Columns.Count - 1
                    .Columns(c).Locked = True
                Next
            End With
            tlpImportFeeds.RowStyles.Item(4).Height = 0
        End If

        fpFeedbankFeeds.FocusRenderer = noFocus

        ' Callers pass False when the column choices have not changed, which keeps the current
        ' column layout.
        If reformatLayout Then
            Format_Feedbank_Feeds()
        End If

        ' Hides the progress bar again by collapsing layout row 3 after the rows are written.
        prgAvailableFeeds.Value = 0
        tlpImportFeeds.RowStyles.Item(3).Height = 0

        prgAvailableFeeds.Visible = False

        txtSearchFor.Enabled = True
        txtSearchFor.Focus()
        cboFeedType_FeedbankFeeds.Enabled = True
        fpFeedbankFeeds.Enabled = True


    End Sub

#End Region

End Class

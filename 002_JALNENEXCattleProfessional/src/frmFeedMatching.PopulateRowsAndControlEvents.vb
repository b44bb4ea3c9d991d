Option Explicit On
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread.Design
Imports System.IO
Imports System.Data.OleDb
Imports System.Text.RegularExpressions
Imports System.Text
Imports JALNENEX.Cattle.Professional.My

Partial Public Class frmFeedMatching
    Inherits System.Windows.Forms.Form

#Region " Declarations "

    Private MasterFarmFieldsList As List(Of String)
    Private MasterFeedbankFieldsList As List(Of String)
    Private MasterFarmFieldsODict As Specialized.OrderedDictionary
    Private MasterFeedbankFieldsODict As Specialized.OrderedDictionary
    ' These lists of Farm feeds and Feedbank feeds need to be created (and also maybe updated if Feeds are edited in the Farm Feed screen)

    ' These lists store the current (existing) matched feeds

    ' Dictionaries of the matched feeds:
    '   1. All Feedbank feeds matched to Farm feeds - key = Feedbank FeedID, value = String List of Farm FeedIDs
    '   2. All Feedbank-matched farm feeds - key = Farm FeedID, value = Feedbank FeedID
    '   3. The filtered Feedbank-matched farm feeds

    ' These are items for populating the grids
    Private FeedMatchesDBFileName As String
    Private FeedMatchesDBPathName As String
    Private FeedMatchesDBConn As OleDb.OleDbConnection
#End Region

#Region " Feed Matching Methods "

    ''' <summary>
    ''' Shows an exclamation box listing every Feedbank feed whose list of Farm FeedIDs has two or
    ''' more entries. Returns Ignore when the dictionary is empty or holds no such entry; otherwise
    ''' returns the box's result. The Exclamation style has only an OK button, so that result is OK.
    ''' Callers can therefore treat Ignore as "no duplicates".
    ''' </summary>
    Private Function WarnUserAboutDuplicateMatches(ByRef MatchedFeedbankFds As Dictionary(Of String, List(Of String))) As MsgBoxResult
        ' This sub generates a message box for the user if more than one Farm Feed is currently matched to a Feedbank Feed

        ' NOTE:  If there is only one duplicated match, the message is singular;  otherwise the message is plural

        Dim Caption As String = ""
        Dim Msg As String
        Dim Resolution As String
        Dim Title As String
        Dim Buttons As MsgBoxStyle
        Dim Response As MsgBoxResult = MsgBoxResult.Ignore
        Dim MatchedFarmFds As New List(Of String)
        Dim sbFdStringList As New System.Text.StringBuilder
        Dim CurrentLenEstimate As Integer = 0
        Dim EstimatedNumChar As Integer = 10
        Dim DuplicateMatchCount As Integer = 0

        ' Don't bother with this message if there are no matches
        If MatchedFeedbankFds.Count < 1 Then
            Return Response
        End If

        ' Loop through all of the matched feeds and bulid up the message
        For Each item As KeyValuePair(Of String, List(Of String)) In MatchedFeedbankFds
            MatchedFarmFds = item.Value

            ' A single Farm feed per Feedbank feed is a normal match. Example: {"FB1":
            ' ["F1","F2"], "FB2": ["F3"]} gives DuplicateMatchCount = 1, and only FB1 is listed,
            ' followed by F1 and F2.
            If MatchedFarmFds.Count > 1 Then
                ' OK this match is duplicated
                DuplicateMatchCount += 1

                ' add in any duplicate match information to the string to display to the user
                sbFdStringList.Append(RM.GetString("FEEDBANK"))
                ' Each duplicate is written as a block: a "Feedbank: <id>" line, then one "Farm:
                ' <id>" line per matched Farm feed, then two blank lines before the next block.
                sbFdStringList.Append(": ")
                sbFdStringList.AppendLine(item.Key)
                CurrentLenEstimate += 1

                For Each FarmFd As String In MatchedFarmFds
                    CurrentLenEstimate += 1
                    sbFdStringList.Append(RM.GetString("FARM"))
                    sbFdStringList.Append(": ")
                    sbFdStringList.AppendLine(FarmFd)
                Next

                CurrentLenEstimate += 2
                sbFdStringList.AppendLine()
                sbFdStringList.AppendLine()
            End If
        Next

        ' Again, if no duplicate matches
        If DuplicateMatchCount <= 0 Then
            Return MsgBoxResult.Ignore
        End If

        ' Build up the rest of the message
        If DuplicateMatchCount = 1 Then
            Title = RM.GetString("Duplicated Matches on Farm")
            Msg = RM.GetString("The following Feedbank Feed is matched to more than one Feed on the current Farm:") & vbNewLine & vbNewLine
            Resolution = RM.GetString("You cannot update the Farm Feeds until the duplicated Matches are resolved.  Please resolve the duplicated Matches by") & ":" & vbNewLine & vbNewLine &
                    "1. " & RM.GetString("Deleting a Match by clicking the 'X' button in the grid.  Or,") & vbNewLine &
                    "2. " & RM.GetString("Removing one of the Farm Feeds using the Feeds screen.")
        Else
            Title = RM.GetString("Duplicated Matches on Farm")
            Msg = RM.GetString("The following Feedbank Feeds are matched to more than one Feed on the current Farm:") & vbNewLine & vbNewLine
            Resolution = RM.GetString("You cannot update the Farm Feeds until the duplicated Matches are resolved.  Please resolve the duplicated Matches by") & ":" & vbNewLine & vbNewLine &
                    "1. " & RM.GetString("Deleting a Match by clicking the 'X' button in the grid.  Or,") & vbNewLine &
                    "2. " & RM.GetString("Removing one of the Farm Feeds using the Feeds screen.")
        End If

        Caption &= vbNewLine & vbNewLine
        ' The message reads in this order: heading, the list of duplicate blocks, then the two
        ' resolution steps.
        Dim mStr As String = Msg & sbFdStringList.ToString & Resolution
        Buttons = MsgBoxStyle.Exclamation
        Response = MsgBox(mStr, Buttons, Title)

        Return Response

    End Function

    ''' <summary>
    ''' Writes one row per Farm feed, starting at StartingRowIndex. The first column gets an
    ''' unlocked "X" delete button when the feed has a match, or a locked blank cell when it has
    ''' none. The next four columns get the matched Feedbank feed's Name, Source, Source_ID and
    ''' MillID. Matches are looked up in AllFeedMatches. FdMatches only decides whether anything is
    ''' drawn: nothing happens when either list is Nothing or empty.
    ''' </summary>
    Private Sub PopulateRowsMatchingFeeds(ByRef Sheet As SheetView, StartingRowIndex As Integer, StartingColIndex As Integer, FdMatchFarmFds As List(Of clsFdMatchFeed), FdMatches As List(Of clsFdMatch))
        ' This sub populates the rows in the Farm Matches sheet of the fpSpread ctrl with the appropriate Farm Feed information and Feedbank Feed fields information, based on the matched feeds
        ' Assume the caller has already ensured the row count range
        ' Assume the caller has already made the grid read only (at the sheet level anyway) so the only editable cells are the txb and NumberUpDrop cells
        Dim iRowIndex As Integer = StartingRowIndex - 1
        Dim iColIndex As Integer = StartingColIndex
        Dim FdMatch As New clsFdMatch

        If Not IsNothing(FdMatchFarmFds) AndAlso FdMatchFarmFds.Count > 0 AndAlso Not IsNothing(FdMatches) AndAlso FdMatches.Count > 0 Then
            With Sheet
                For Each jalnenexFeed In FdMatchFarmFds
                    iRowIndex += 1
                    iColIndex = StartingColIndex

                    ' Find out if this feed has a match
                    FdMatch = AllFeedMatches.Find(Function(f) f.FarmFeed IsNot Nothing AndAlso f.FarmFeed.ID = jalnenexFeed.ID)
                    ' Unmatched rows only set the first column here; the four Feedbank columns of
                    ' that row are left as they are.
                    If IsNothing(FdMatch) Then
                        ' if no match, set the delete cell to general (blank, but will come out as a space character value)
                        .Cells(iRowIndex, StartingColIndex).CellType = GeneralTextCT
                        .Cells(iRowIndex, StartingColIndex).Locked = True
                    Else
                        ' OK, now populate the remaining 4 column which correspond to the Feedbank feed that matches this Farm feed
                        ' No need to check for the match locked status here, because if it's a match, it must be locked, so the delete x button must be set
                        ' But I do, at least, need to check that the iRowIndex is for a row that actually has a match
                        If iRowIndex > .RowCount - 1 Then
                            ' Don't try to add any matches if this rowIndex goes beyond the number of rows in the sheet
                            GoTo PopulateRowsMatchingFeeds_ExitingTheWithBlock
                        End If

                        ' The row bound is checked only for matched feeds, and hitting it ends the
                        ' whole loop, so no later feed in the list is drawn.
                        .Cells(iRowIndex, StartingColIndex).CellType = btnDeleteMatchCT
                        .Cells(iRowIndex, StartingColIndex).Text = "X"
                        .Cells(iRowIndex, StartingColIndex).Value = "X"
                        .Cells(iRowIndex, StartingColIndex).Locked = False

                        ' cell type will have already been set at the sheet level when feeds fields were selected
                        iColIndex += 1
                        .Cells(iRowIndex, iColIndex).Value = FdMatch.FeedbankFeed.Name

                        iColIndex += 1
                        .Cells(iRowIndex, iColIndex).Value = FdMatch.FeedbankFeed.Source

                        iColIndex += 1
                        .Cells(iRowIndex, iColIndex).Value = FdMatch.FeedbankFeed.Source_ID

                        iColIndex += 1
                        .Cells(iRowIndex, iColIndex).Value = FdMatch.FeedbankFeed.MillID

                        iColIndex += 1

                    End If

                Next

PopulateRowsMatchingFeeds_ExitingTheWithBlock:
            End With
        End If

    End Sub

    ''' <summary>
    ''' The column at StartingColIndex is skipped because its cell type is set per row. The next
    ''' four columns become left-aligned general text, in line with the four value columns the
    ''' populate methods write. Example: StartingColIndex 0 sets columns 1 to 4.
    ''' </summary>
    Private Sub SetupFeedColCellTypesFeedbankFeeds(ByRef Sheet As SheetView, StartingColIndex As Integer)
        ' This sub sets the alignment and cell types of the Feedbank feed columns
        Dim NextColIndex As Integer = StartingColIndex

        With Sheet

            ' Set the columns that show the ID & Feed Name & Name unique to the selected Feedbank
            NextColIndex += 1
            .Columns(NextColIndex).HorizontalAlignment = CellHorizontalAlignment.Left
            .Columns(NextColIndex).CellType = GeneralTextCT

            NextColIndex += 1
            .Columns(NextColIndex).HorizontalAlignment = CellHorizontalAlignment.Left
            .Columns(NextColIndex).CellType = GeneralTextCT

            NextColIndex += 1
            .Columns(NextColIndex).HorizontalAlignment = CellHorizontalAlignment.Left
            .Columns(NextColIndex).CellType = GeneralTextCT

            NextColIndex += 1
            .Columns(NextColIndex).HorizontalAlignment = CellHorizontalAlignment.Left
            .Columns(NextColIndex).CellType = GeneralTextCT

            NextColIndex += 1

        End With

    End Sub

    ''' <summary>
    ''' Sets up a single, non-wrapping header row in the program font. It stores each column's
    ''' preferred header width, times 0.9, in ColHeaderColWidthFeedbankFeeds at that column's index.
    ''' That array must hold at least StartingColIndex + 5 entries. Example: a preferred width of
    ''' 100 is stored as 90.
    ''' </summary>
    Private Sub SetupColumnHeadersFeedbankFeeds(ByRef Sheet As SheetView, StartingColIndex As Integer)
        ' This sub sets the column headings for the Feedbank feeds fpSpread control
        ' and stores the preferred width of each column header
        Dim NextColIndex As Integer = StartingColIndex
        Dim ColWidthMultiplier As Single = 0.9

        With Sheet.ColumnHeader

            ' Turn off the ColumnHeaders AutoText and specify the Number of Header Rows (Default is 1 Header Row)
            .AutoText = HeaderAutoText.Blank
            .RowCount = 1
            .Rows(0).Font = My.MySettings.Default.ProgramFont

            Dim CellRenderer As New EnhancedColumnHeaderRenderer
            CellRenderer.WordWrap = False

            .DefaultStyle.Font = My.MySettings.Default.ProgramFont
            .DefaultStyle.Renderer = CellRenderer

            ' The first column is the 'Feedbank Feed Match' button column, so:
            ' measure the header width using the '<' text, then clear the header text
            .Cells(0, NextColIndex).Value = "<"
            .Cells(0, NextColIndex).Text = "<"
            ColHeaderColWidthFeedbankFeeds(NextColIndex) = .Columns(NextColIndex).GetPreferredWidth * ColWidthMultiplier
            .Cells(0, NextColIndex).Value = ""
            .Cells(0, NextColIndex).Text = ""

            ' Process headers for the rest of the columns
            NextColIndex += 1
            .Cells(0, NextColIndex).Value = RM.GetString("Feed Name")
            ColHeaderColWidthFeedbankFeeds(NextColIndex) = .Columns(NextColIndex).GetPreferredWidth() * ColWidthMultiplier

            NextColIndex += 1
            .Cells(0, NextColIndex).Value = RM.GetString("Source")
            ColHeaderColWidthFeedbankFeeds(NextColIndex) = .Columns(NextColIndex).GetPreferredWidth() * ColWidthMultiplier

            NextColIndex += 1
            .Cells(0, NextColIndex).Value = RM.GetString("Source ID")
            ColHeaderColWidthFeedbankFeeds(NextColIndex) = .Columns(NextColIndex).GetPreferredWidth() * ColWidthMultiplier

            NextColIndex += 1
            .Cells(0, NextColIndex).Value = RM.GetString("Mill ID")
            ColHeaderColWidthFeedbankFeeds(NextColIndex) = .Columns(NextColIndex).GetPreferredWidth() * ColWidthMultiplier

            NextColIndex += 1

        End With

    End Sub

    ''' <summary>
    ''' Writes one row per Feedbank feed from StartingRowIndex and stops at the first feed past the
    ''' last row. Selected feeds get a locked, empty read-only first cell and the matched row
    ''' colour. The others get an unlocked "&lt;" match button. The next four columns take Name,
    ''' Source, Source_ID and MillID.
    ''' </summary>
    Private Sub PopulateRowsFeedbankFeeds(ByRef Sheet As SheetView, StartingRowIndex As Integer, StartingColIndex As Integer, Feeds As List(Of clsFdMatchFeed))
        ' This sub populates the rows in the fpSpread ctrl's sheet with the appropriate Feed info based on the passed feed list
        ' Assume the caller has already ensured the row count range
        ' Assume the caller has already made the grid read only (at the sheet level anyway) so the only editable cells are the txb and number up/down cells
        Dim iRowIndex As Integer = StartingRowIndex - 1
        Dim iColIndex As Integer = StartingColIndex

        If Not IsNothing(Feeds) AndAlso Feeds.Count > 0 Then
            With Sheet
                For Each Feed In Feeds
                    iRowIndex += 1
                    iColIndex = StartingColIndex

                    If iRowIndex > .RowCount - 1 Then
                        ' Don't try to add any rows if the rowIndex goes beyond the number of rows in this datasheet
                        GoTo PopulateRowsFeedbankFeeds_ExitingTheWithBlock
                    End If

                    ' Set appropriate cell properties depending on whether this feedbank feed has been selected for matching or not
                    If Feed.IsSelected Then
                        .Cells(iRowIndex, iColIndex).CellType = ReadOnlyTextCT
                        .Cells(iRowIndex, iColIndex).Locked = True
                        .Cells(iRowIndex, iColIndex).Value = ""
                        .Cells(iRowIndex, iColIndex).Text = ""

                        ' Also, set the row color to the 'matched Feedbank Feed' color so it's clear that this feed has been selected
                        .Rows(iRowIndex).BackColor = MatchedRowBackColor
                    Else
                        .Cells(iRowIndex, iColIndex).CellType = btnMatchFeedCT
                        .Cells(iRowIndex, iColIndex).Locked = False
                        .Cells(iRowIndex, iColIndex).Value = False
                        .Cells(iRowIndex, iColIndex).Text = "<"

                        ' Also, reset the row color so it's clear that this feed has not yet been selected
                        .Rows(iRowIndex).ResetBackColor()
                    End If

                    iColIndex += 1
                    .Cells(iRowIndex, iColIndex).Value = Feed.Name

                    iColIndex += 1
                    .Cells(iRowIndex, iColIndex).Value = Feed.Source

                    iColIndex += 1
                    .Cells(iRowIndex, iColIndex).Value = Feed.Source_ID

                    iColIndex += 1
                    .Cells(iRowIndex, iColIndex).Value = Feed.MillID

                    iColIndex += 1

                Next

PopulateRowsFeedbankFeeds_ExitingTheWithBlock:

            End With

        End If

    End Sub

    ''' <summary>
    ''' Each column's width is ColWidthMultiplier times the larger of its content width and its
    ''' stored header width. Example: content 80, header 90, multiplier 1 gives 90. This only gives
    ''' useful widths after the cells are filled.
    ''' </summary>
    Private Sub AutoSizeAllColumnsInFPSheet(ByRef FarPointSpread As FarPoint.Win.Spread.FpSpread, SheetIndex As Integer, ColHeaderColWidth As Single(), Optional FirstCol As Integer = -1, Optional LastCol As Integer = -1, Optional ColWidthMultiplier As Single = 1)
        ' This sub autosizes the column widths for the entire Spread if no optional column indexes are passes in, otherwise only for the specified column range
        ' NOTE: this method only works once the cell values for the columns in question have been set (It looks at the row contents when starting to autosize)

        Dim ColWidth As Single
        Dim CalculatedColWidth As Single
        Dim StartCol As Integer

        If FirstCol = -1 Then StartCol = 0 Else StartCol = FirstCol
        Dim LastColIndex As Integer
        If LastCol = -1 Then LastColIndex = FarPointSpread.Sheets(SheetIndex).ColumnCount - 1 Else LastColIndex = LastCol
        ' The range always reaches at least column 2. ColHeaderColWidth must have an entry for
        ' every column in the range. Any exception ends the loop silently, and the remaining
        ' columns keep their old widths.
        If LastColIndex < 2 Then LastColIndex = 2

        Try
            For ColIndex As Integer = StartCol To LastColIndex
                ColWidth = FarPointSpread.Sheets(SheetIndex).GetPreferredColumnWidth(ColIndex, True)
                ' First compare the column width to the column header width, then use the larger for the new column width
                CalculatedColWidth = ColWidthMultiplier * System.Math.Max(ColWidth, ColHeaderColWidth(ColIndex))
                FarPointSpread.Sheets(SheetIndex).Columns(ColIndex).Width = CalculatedColWidth
            Next
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Sets each header row to its preferred height, covering all header rows by default. Any
    ''' exception stops the loop silently.
    ''' </summary>
    Private Sub AutoSizeColumnHeaderRows(ByRef FarPointSpread As FarPoint.Win.Spread.FpSpread, SheetIndex As Integer, Optional FirstRow As Integer = -1, Optional LastRow As Integer = -1)
        ' This sub autosizes the column header row heights for all header rows if no optional row indexes are passes in, otherwise only for the specified row range

        Dim RowHeight As Single
        Dim StartRow As Integer

        If FirstRow = -1 Then StartRow = 0 Else StartRow = FirstRow
        Dim LastRowIndex As Integer
        If LastRow = -1 Then LastRowIndex = FarPointSpread.Sheets(SheetIndex).ColumnHeader.RowCount - 1 Else LastRowIndex = LastRow

        Try
            For RowIndex As Integer = StartRow To LastRowIndex
                RowHeight = FarPointSpread.Sheets(SheetIndex).ColumnHeader.Rows(RowIndex).GetPreferredHeight
                FarPointSpread.Sheets(SheetIndex).ColumnHeader.Rows(RowIndex).Height = RowHeight
            Next
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' The row is resolved from the FeedID string, so the sheet's rows must carry feed IDs as their
    ''' keys.
    ''' </summary>
    Private Sub SetActiveCellByFeedID(Sheet As SheetView, FeedID As String, ColNum As Integer)

        Dim SheetRowNum1 As Integer = Sheet.Rows(FeedID).Index
        Sheet.SetActiveCell(SheetRowNum1, ColNum)

    End Sub

    ''' <summary>
    ''' Both the row and the column are resolved by key; the column key is ColTag.
    ''' </summary>
    Private Sub SetActiveCellByFeedID(Sheet As SheetView, FeedID As String, ColTag As String)

        Dim SheetRowNum1 As Integer = Sheet.Rows(FeedID).Index
        Dim SheetColNum1 As Integer = Sheet.Columns(ColTag).Index
        Sheet.SetActiveCell(SheetRowNum1, SheetColNum1)

    End Sub

    ''' <summary>
    ''' Searches the sheet only in column FeedNameColIndex, starting from row 0. If the name is
    ''' found, the cell in ColNum on that row becomes active and the row is scrolled to the vertical
    ''' centre. If it is not found, nothing changes.
    ''' </summary>
    Private Sub SetActiveCellByFeedName(Spread As FpSpread, SheetIndex As Integer, RowViewPortIndex As Integer, FeedName As String, ColNum As Integer, FeedNameColIndex As Integer)

        Dim FoundRowNum As Integer = -1
        Dim FoundColNum As Integer = -1

        Spread.Search(SheetIndex, FeedName, False, True, False, False, 0, FeedNameColIndex, FoundRowNum, FoundColNum)
        If FoundRowNum >= 0 And FoundColNum >= 0 Then
            Spread.Sheets(SheetIndex).SetActiveCell(FoundRowNum, ColNum)
            Spread.ShowRow(RowViewPortIndex, FoundRowNum, VerticalPosition.Center)
        End If

    End Sub

#End Region

#Region " Control Events "

    ''' <summary>
    ''' Does nothing while the combo is being filled, before the form is first shown, or while it is
    ''' closing. The selected index is looked up in MasterFarmFieldsList, so that list must be in
    ''' the same order as the combo items. Work is done only when the chosen field differs from the
    ''' saved setting.
    ''' </summary>
    Private Sub cboSearchInFarm_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboSearchInFarm.SelectedIndexChanged
        'If the Farm Grid is populated with all feeds, then the results from this search box apply only to the current Farm
        ' Search for any Farm where something in the selected field matches what's just been typed in here
        If PopulatingComboBox OrElse Not FormShown OrElse FormIsClosing Then Exit Sub

        If MySettings.Default.frmFeedMatchingSearchInFarmField <> MasterFarmFieldsList(cboSearchInFarm.SelectedIndex) Then
            MySettings.Default.frmFeedMatchingSearchInFarmField = MasterFarmFieldsList(cboSearchInFarm.SelectedIndex)
            ' The search text is cleared before refiltering so the old text is not applied to the
            ' newly chosen field.
            txtSearchForFarm.Text = ""
            FilterFarmFeeds()
            ReDrawFarmFeeds()
            UpdateFarmFeedCounts(True)
            UpdateFeedbankFeedCounts(True)
        End If

    End Sub

    ''' <summary>
    ''' HandlingKeyDown is set only for the duration of the search call. Any Leave raised during
    ''' that call skips its own search, so the filter runs once.
    ''' </summary>
    Private Sub txtSearchForFarm_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSearchForFarm.KeyDown

        If e.KeyCode = Keys.Enter OrElse e.KeyCode = Keys.Tab OrElse e.KeyCode = Keys.Down OrElse e.KeyCode = Keys.Down Then
            HandlingKeyDown = True
            HandleSearchForFarmChanged()
            HandlingKeyDown = False
        End If

    End Sub

    ''' <summary>
    ''' Leaving the box applies typed text even when none of the handled keys was pressed.
    ''' </summary>
    Private Sub txtSearchForFarm_Leave(sender As Object, e As EventArgs) Handles txtSearchForFarm.Leave

        If Not HandlingKeyDown Then
            HandleSearchForFarmChanged()
        End If

    End Sub

    ''' <summary>
    ''' Filtering must come first: the redraw and both count labels read the filtered lists it
    ''' produces.
    ''' </summary>
    Private Sub HandleSearchForFarmChanged()
        ' This sub handles searching for Farm Feeds based on the passed string
        ' If the Farm Grid is populated with all feeds, then the results from this search box apply only to the current Farm

        FilterFarmFeeds()
        ReDrawFarmFeeds()
        UpdateFarmFeedCounts(True)
        UpdateFeedbankFeedCounts(True)

    End Sub

    Private Sub cboSearchInFeedbank_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboSearchInFeedbank.SelectedIndexChanged
        'If the Feedbank Grid is populated with all feeds, then the results from this search box apply only to the all of the Feedbank
        ' Search for any Feedbank Feed where something in the selected field matches what's just been typed in here
        If PopulatingComboBox OrElse Not FormShown OrElse FormIsClosing Then Exit Sub

        If MySettings.Default.frmFeedMatchingSearchInFeedbankField <> MasterFeedbankFieldsList(cboSearchInFeedbank.SelectedIndex) Then
            MySettings.Default.frmFeedMatchingSearchInFeedbankField = MasterFeedbankFieldsList(cboSearchInFeedbank.SelectedIndex)
            txtSearchForFeedbank.Text = ""
            FilterFeedbankFeeds()
            ReDrawFeedbankFeeds()
            UpdateFeedbankFeedCounts(True)
        End If

    End Sub

    Private Sub txtSearchForFeedbank_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSearchForFeedbank.KeyDown

        If e.KeyCode = Keys.Enter OrElse e.KeyCode = Keys.Tab OrElse e.KeyCode = Keys.Down OrElse e.KeyCode = Keys.Down Then
            HandlingKeyDown = True
            HandleSearchForFeedbankChanged()
            HandlingKeyDown = False
        End If

    End Sub

    Private Sub txtSearchForFeedbank_Leave(sender As Object, e As EventArgs) Handles txtSearchForFeedbank.Leave

        If Not HandlingKeyDown Then
            HandleSearchForFeedbankChanged()
        End If

    End Sub

    Private Sub HandleSearchForFeedbankChanged()
        ' This sub handles searching for Feedbank Feeds based on the passed string
        FilterFeedbankFeeds()
        ReDrawFeedbankFeeds()
        UpdateFeedbankFeedCounts(True)

    End Sub

    Private Sub btnSelectFarm_Click(sender As Object, e As EventArgs) Handles btnSelectFarm.Click
    End Sub

    ''' <summary>
    ''' Builds the Farm header label. Example, long form, with 120 feeds, 15 filtered, 40 matches, 5
    ''' filtered matches and search text present: "Farm Feeds  --&gt;  120 Total  -  15 Filtered   |
    ''' | |   Matches  --&gt;  40 Total  -  5 Filtered". Short form: "Farm Feeds  --&gt;  120 Total
    ''' -  15 Filtered  -  40 Matched". The Filtered parts appear only when the search box is not
    ''' empty. Any exception, such as a list still being Nothing, leaves just the heading text.
    ''' </summary>
    Private Sub UpdateFarmFeedCounts(Wants4Counts As Boolean)
        ' Update Farm Feed List Label to include total and filtered counts
        Dim sb As New StringBuilder(150)
        Dim sbLabelText As String = RM.GetString("Farm Feeds")
        Dim sbSpace1 As String = " "
        Dim sbSpace2 As String = "  "
        Dim sbSpace3 As String = "   "
        Try
            If Wants4Counts Then
                sb.Append(sbLabelText)
                sb.Append(sbSpace2)

                sb.Append("-->")
                sb.Append(sbSpace2)
                sb.Append(AllFarmFeeds.Count)
                sb.Append(sbSpace1)
                sb.Append(RM.GetString("Total"))

                If txtSearchForFarm.Text <> "" Then
                    sb.Append(sbSpace2)
                    sb.Append("-")
                    sb.Append(sbSpace2)
                    sb.Append(FilteredFarmFeeds.Count)
                    sb.Append(sbSpace1)
                    sb.Append(RM.GetString("Filtered"))
                End If

                ' Adding an empty text entry for some spacing in the text to the UI
                sb.Append(sbSpace3)
                sb.Append("| | |")


                ' Now add the Farm Feed Matches text and numbers
                sb.Append(sbSpace3)
                sb.Append(RM.GetString("Matches"))
                sb.Append(sbSpace2)

                sb.Append("-->")
                sb.Append(sbSpace2)
                sb.Append(AllFarmFeedMatches.Count)
                sb.Append(sbSpace1)
                sb.Append(RM.GetString("Total"))

                If txtSearchForFarm.Text <> "" Then
                    sb.Append(sbSpace2)
                    sb.Append("-")
                    sb.Append(sbSpace2)

                    sb.Append(FilteredMatchedFarmFeeds.Count)
                    sb.Append(sbSpace1)
                    sb.Append(RM.GetString("Filtered"))
                End If

            Else
                sb.Append(sbLabelText)
                sb.Append(sbSpace2)

                sb.Append("-->")
                sb.Append(sbSpace2)
                sb.Append(AllFarmFeeds.Count)
                sb.Append(sbSpace1)
                sb.Append(RM.GetString("Total"))

                If txtSearchForFarm.Text <> "" Then
                    sb.Append(sbSpace2)
                    sb.Append("-")
                    sb.Append(sbSpace2)
                    sb.Append(FilteredFarmFeeds.Count)
                    sb.Append(sbSpace1)
                    sb.Append(RM.GetString("Filtered"))
                End If

                ' Now add the Farm Feed Matches numbers
                sb.Append(sbSpace2)
                sb.Append("-")
                sb.Append(sbSpace2)

                sb.Append(AllFarmFeedMatches.Count)
                sb.Append(sbSpace1)
                sb.Append(RM.GetString("Matched"))
            End If
        Catch ex As Exception
            sb.Clear()
            sb.Append(sbLabelText)
        End Try

        lblFarmHeader.Text = sb.ToString

    End Sub

    ''' <summary>
    ''' In the four-count form the matches total counts only the library feeds in AllFeedbankFeeds
    ''' whose ID is a key of AllMatchedFeedbankFeeds. The short form uses the dictionary's own count
    ''' instead. Example: with keys FB1, FB2 and FB9 and a library holding only FB1 and FB2, the
    ''' long form shows "2 Total" and the short form shows "3 Matched". The filtered match figure
    ''' counts IsSelected feeds in FilteredFeedbankFeeds and does not consult the dictionary.
    ''' </summary>
    Private Sub UpdateFeedbankFeedCounts(Wants4Counts As Boolean)
        ' Update Feedbank Feed List Label to include total and filtered counts
        Dim sb As New StringBuilder(150)
        Dim sbLabelText As String = RM.GetString("Feedbank Feeds")
        Dim sbSpace1 As String = " "
        Dim sbSpace2 As String = "  "
        Dim sbSpace3 As String = "   "
        Dim Num4Counts As Integer = 0
        Dim Num4CountsFiltered As Integer = 0
        Try
            If Wants4Counts Then
                sb.Append(sbLabelText)
                sb.Append(sbSpace2)

                sb.Append("-->")
                sb.Append(sbSpace2)
                sb.Append(AllFeedbankFeeds.Count)
                sb.Append(sbSpace1)
                sb.Append(RM.GetString("Total"))

                If txtSearchForFeedbank.Text <> "" Then
                    sb.Append(sbSpace2)
                    sb.Append("-")
                    sb.Append(sbSpace2)

                    sb.Append(FilteredFeedbankFeeds.Count)
                    sb.Append(sbSpace1)
                    sb.Append(RM.GetString("Filtered"))
                End If

                ' Adding an empty text entry for some spacing in the text to the UI
                sb.Append(sbSpace3)
                sb.Append("| | |")


                ' Now add the Feedbank Feed Matches text and numbers
                sb.Append(sbSpace3)
                sb.Append(RM.GetString("Matches"))
                sb.Append(sbSpace2)

                sb.Append("-->")
                sb.Append(sbSpace2)

                ' count all of Feedbank feeds in the AllFeedbankFeeds list where their ID is in the AllMatchedFeedbankFeeds dictionary
                Num4Counts = 0
                For Each FdBkFd In AllFeedbankFeeds
                    If AllMatchedFeedbankFeeds.Keys.Contains(FdBkFd.ID) Then
                        Num4Counts += 1
                    End If
                Next
                sb.Append(Num4Counts)
                sb.Append(sbSpace1)
                sb.Append(RM.GetString("Total"))

                If txtSearchForFeedbank.Text <> "" Then
                    Num4CountsFiltered = 0
                    For Each item In FilteredFeedbankFeeds
                        If item.IsSelected Then Num4CountsFiltered += 1
                    Next
                    sb.Append(sbSpace2)
                    sb.Append("-")
                    sb.Append(sbSpace2)

                    sb.Append(Num4CountsFiltered)
                    sb.Append(sbSpace1)
                    sb.Append(RM.GetString("Filtered"))
                End If

            Else
                sb.Append(sbLabelText)
                sb.Append(sbSpace2)

                sb.Append("-->")
                sb.Append(sbSpace2)
                sb.Append(AllFeedbankFeeds.Count)
                sb.Append(sbSpace1)
                sb.Append(RM.GetString("Total"))

                If txtSearchForFeedbank.Text <> "" Then
                    sb.Append(sbSpace2)
                    sb.Append("-")
                    sb.Append(sbSpace2)
                    sb.Append(FilteredFeedbankFeeds.Count)
                    sb.Append(sbSpace1)
                    sb.Append(RM.GetString("Filtered"))
                End If

                ' Now add the Feedbank Feed Matches numbers
                sb.Append(sbSpace2)
                sb.Append("-")
                sb.Append(sbSpace2)

                sb.Append(AllMatchedFeedbankFeeds.Count)
                sb.Append(sbSpace1)
                sb.Append(RM.GetString("Matched"))
            End If
        Catch ex As Exception
            sb.Clear()
            sb.Append(sbLabelText)
        End Try

        lblFeedBankHeader.Text = sb.ToString

    End Sub

    Private Sub btnSaveMatchingFile_Click(sender As Object, e As EventArgs)
        'Save the current matches file
        HandleSaveMatchingFile(AllFeedMatches, FeedMatchesDBPathName)
    End Sub

    ''' <summary>
    ''' An empty or missing list shows an information box and returns without creating a file.
    ''' Otherwise AllFeedMatches is written to DBPathAndName. The label and tooltip change only if
    ''' the file exists afterwards. An exception shows a warning box, and the cursor is reset on
    ''' both paths.
    ''' </summary>
    Private Sub HandleSaveMatchingFile(FdMatches As List(Of clsFdMatch), DBPathAndName As String)
        ' This saves the current Feed Matches to the given Feed Matches DB file

        Dim Msg As String = ""
        Dim Caption As String = ""

        If IsNothing(FdMatches) OrElse FdMatches.Count <= 0 Then
            Msg = RM.GetString("There are no Feed Matches to save.") & vbNewLine & vbNewLine &
                        RM.GetString("Please try again.")
            Caption = RM.GetString("No Feed Matches")
            MsgBox(Msg, MsgBoxStyle.Information, Caption)
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor

        Try

            ' Create the Feed Matches DB
            CreateFeedMatchDB(DBPathAndName, AllFeedMatches)

            ' Update gui w/ matching file name, etc.
            If File.Exists(DBPathAndName) Then
                ' The label shows the file name without its extension; the tooltip carries the
                ' full path.
                lblMatchingFile.Text = Path.GetFileNameWithoutExtension(DBPathAndName)
                ToolTipFMT.SetToolTip(lblMatchingFile, RM.GetString("Current Feed Matching File") & " - " & DBPathAndName)
            End If
            Me.Cursor = Cursors.Default

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            Msg = RM.GetString("The Feed Matches could not be saved.") & vbNewLine & vbNewLine & ex.Message
            Caption = RM.GetString("Save Feed Matches")
            MsgBox(Msg, MsgBoxStyle.Exclamation, Caption)
        End Try

    End Sub

    Private Sub btnSelectMatchingFile_Click(sender As Object, e As EventArgs) Handles btnSelectMatchingFile.Click
        ' Allow user to select the Matching file
        Dim SelectedMatchingFile As String = My.MySettings.Default.frmFeedMatchingDirectoryFeedMatches & "\" & "TestFeedMatch.jalnenex_feedmatches"
        HandleSelectMatchingFile(SelectedMatchingFile)
    End Sub

    ''' <summary>
    ''' The saved directory is passed as the starting folder only when it is longer than two
    ''' characters. The connection and AllFeedMatches are rebuilt only if FeedMatchesDBPathName then
    ''' names an existing file; otherwise the previous matches stay in use.
    ''' </summary>
    Private Sub HandleSelectMatchingFile()
        'This allows the user to select a Feed Matches file other than the current one

        Me.Cursor = Cursors.WaitCursor

        Try
            If Not IsNothing(My.MySettings.Default.frmFeedMatchingDirectoryFeedMatches) AndAlso My.MySettings.Default.frmFeedMatchingDirectoryFeedMatches.Length > 2 Then
                SelectMatchingFile("", My.MySettings.Default.frmFeedMatchingDirectoryFeedMatches)
            Else
                SelectMatchingFile("", "")
            End If

            ' If successful at selecting a Feed Matches file, recreate the feed matches DB connection and current matches list
            If File.Exists(FeedMatchesDBPathName) Then

                ' The previous connection is closed and disposed before it is replaced; errors
                ' from doing so are ignored.
                If Not IsNothing(FeedMatchesDBConn) Then
                    Try
                        FeedMatchesDBConn.Close()
                        FeedMatchesDBConn.Dispose()
                    Catch ex As Exception
                    End Try
                End If

                FeedMatchesDBConn = FeedMatchDBGetConnection(FeedMatchesDBPathName)

                ' Get the list of all current feed matches
                AllFeedMatches = FeedMatchDBGetAllMatches(FeedMatchesDBConn)
            End If

            ' Update gui w/ matching file name, etc.
            ' This will make sure the buttons are drawn correctly
            If Not IsNothing(FeedMatchesDBFileName) Then
                lblMatchingFile.Text = FeedMatchesDBFileName
                ToolTipFMT.SetToolTip(lblMatchingFile, RM.GetString("Current Feed Matches File") & " - " & FeedMatchesDBPathName)
            End If

            ' For both a pre-existing matching file and a newly selected matching file, the following methods need to be executed as the AllFeedMatches list will have changed w/ any selected matching file
            ' Reload the component lists based on current matches, current component lists and updated matching file
            ReDrawForm()

            ' Create up the matched feeds lists
            DuplicateMatchesCount = CreateMatchedFeedDictionaries(AllFarmFeeds, AllFeedMatches, AllFarmFeedMatches, AllMatchedFeedbankFeeds, AllMatchedFarmFeeds, IncludeAllDuplicateMatches, True)

            ' Update the counts on the form
            UpdateFarmFeedCounts(True)
            ' The match totals on both labels read the match collections passed to
            ' CreateMatchedFeedDictionaries, so the counts are refreshed only after that call.
            UpdateFeedbankFeedCounts(True)

            Me.Cursor = Cursors.Default

        Catch ex As Exception
            ' The cursor is reset even on failure; whatever state was reached before the exception
            ' is kept.
            Me.Cursor = Cursors.Default
        End Try

    End Sub

#End Region

End Class

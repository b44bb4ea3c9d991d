' Sets up the two Spread grids on the feed matching form, one for farm feeds and one for feedbank
' feeds, and fills the farm feed grid with each feed's match state. Each SetupFpSpread routine
' sets control-level scrolling, font and tooltips, then sheet-level protection and row colours. It
' then calls helpers in a fixed order: the Enter key map, button cell types, row tags, column tags
' (which also store column indexes in form fields), column cell types, and finally header text and
' widths. Column helpers walk a Col counter from a starting index, so every helper for one sheet
' must follow the same column order. PopulateRowsFarmFeeds first rebuilds the match lookups
' through CreateMatchedFeedDictionaries and then writes one row per farm feed.
Imports JALNENEX.Cattle
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread
Partial Public Class frmFeedMatching
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Text colour for locked cells, applied through LockForeColor in both sheet setups, so it must
    ''' be assigned before either setup runs or the default Color value is used.
    ''' </summary>
    Private LockedCellForegroundColor As Color


    ''' <summary>
    ''' Configures the farm feed grid; the column-tag call comes before the cell-type and header
    ''' calls because it is the one that records the column index fields.
    ''' </summary>
    Private Sub SetupFpSpreadFarmFeeds()
        With fpsFarmFeeds
            .HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
            .VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
            .Font = My.Settings.ProgramFont
            .TextTipPolicy = FarPoint.Win.Spread.TextTipPolicy.Floating
            .TextTipDelay = 1000
        End With
        With fpsvFarmFeeds
            ' Protection makes the Locked flags set later by the column and row helpers take
            ' effect, so only unlocked cells such as the select and delete cells accept input.
            .Protect = True
            .SheetName = RM.GetString("Farm Feeds")
            .LockForeColor = LockedCellForegroundColor
            .AlternatingRows(0).BackColor = My.Settings.OddRowColor
            .AlternatingRows(1).BackColor = My.Settings.EvenRowColor
            ' The range covers only the rows and columns the sheet has at this moment.
            .Cells(0, 0, .Rows.Count - 1, .Columns.Count - 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
            .ColumnHeaderVisible = True
            .RowHeaderVisible = False
            ' Keeps the first two columns in view while scrolling sideways; with a starting column
            ' of 0 these are the select and feed name columns laid out by
            ' SetupFeedColTagsFarmFeeds.
            .FrozenColumnCount = 2
            .Rows(0, .RowCount - 1).Resizable = True
            .Columns(0, .ColumnCount - 1).Resizable = True
            SetupInputMap(fpsFarmFeeds)
            SetupButtonCellTypesFarmFeeds()
            ' Tags rows from row 0 with the IDs of FilteredFarmFeeds in list order, so a row can
            ' be mapped back to its feed.
            SetupRowTags(fpsvFarmFeeds, 0, FilteredFarmFeeds)
            ' SelectColFarmFeeds is passed as the start and written back with the same value, and
            ' the next two calls reuse it as their start.
            SetupFeedColTagsFarmFeeds(fpsvFarmFeeds, SelectColFarmFeeds)
            SetupFeedColCellTypesFarmFeeds(fpsvFarmFeeds, SelectColFarmFeeds)
            SetupColumnHeadersFarmFeeds(fpsvFarmFeeds, SelectColFarmFeeds)
        End With
    End Sub

    ''' <summary>
    ''' Same sequence as the farm feed grid but with no frozen columns, keyed on
    ''' MatchColFeedbankFeeds instead of the select column.
    ''' </summary>
    Private Sub SetupFpSpreadFeedbankFeeds()
        With fpsFeedbankFeeds
            .HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
            .VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
            .Font = My.Settings.ProgramFont
            .TextTipPolicy = FarPoint.Win.Spread.TextTipPolicy.Floating
            .TextTipDelay = 1000
        End With
        With fpsvFeedbankFeeds
            .Protect = True
            .SheetName = RM.GetString("Feedbank Feeds")
            .LockForeColor = LockedCellForegroundColor
            .AlternatingRows(0).BackColor = My.Settings.OddRowColor
            .AlternatingRows(1).BackColor = My.Settings.EvenRowColor
            .Cells(0, 0, .Rows.Count - 1, .Columns.Count - 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
            .ColumnHeaderVisible = True
            .RowHeaderVisible = False
            .Rows(0, .RowCount - 1).Resizable = True
            .Columns(0, .ColumnCount - 1).Resizable = True
            SetupInputMap(fpsFeedbankFeeds)
            SetupButtonCellTypesFeedbankFeeds()
            SetupRowTags(fpsvFeedbankFeeds, 0, FilteredFeedbankFeeds)
            SetupFeedColTagsFeedbankFeeds(fpsvFeedbankFeeds, MatchColFeedbankFeeds)
            SetupFeedColCellTypesFeedbankFeeds(fpsvFeedbankFeeds, MatchColFeedbankFeeds)
            SetupColumnHeadersFeedbankFeeds(fpsvFeedbankFeeds, MatchColFeedbankFeeds)
        End With
    End Sub
    ''' <summary>
    ''' Rebinds Enter to move to the next column while focus is anywhere inside the given spread,
    ''' using the WhenAncestorOfFocused map.
    ''' </summary>
    Private Sub SetupInputMap(ByVal FPS As FarPoint.Win.Spread.FpSpread)
        Dim im As FarPoint.Win.Spread.InputMap = New FarPoint.Win.Spread.InputMap
        Dim imap As FarPoint.Win.Spread.InputMap = FPS.GetInputMap(FarPoint.Win.Spread.InputMapMode.WhenAncestorOfFocused)
        imap.Put(New FarPoint.Win.Spread.Keystroke(Keys.Enter, Keys.None), FarPoint.Win.Spread.SpreadActions.MoveToNextColumn)
    End Sub
    ''' <summary>
    ''' Parameterless form of the Enter remap, fixed to the farm feed spread.
    ''' </summary>
    Private Sub SetupInputMap()
        Dim im As FarPoint.Win.Spread.InputMap = New FarPoint.Win.Spread.InputMap
        Dim imap As FarPoint.Win.Spread.InputMap = fpsFarmFeeds.GetInputMap(FarPoint.Win.Spread.InputMapMode.WhenAncestorOfFocused)
        imap.Put(New FarPoint.Win.Spread.Keystroke(Keys.Enter, Keys.None), FarPoint.Win.Spread.SpreadActions.MoveToNextColumn)
    End Sub
    ''' <summary>
    ''' Styles the shared delete-match button cell type as a red, non-toggling "X".
    ''' </summary>
    Private Sub SetupButtonCellTypesFarmFeeds()
        btnDeleteMatchCT.ButtonColor2 = SystemColors.ButtonFace
        btnDeleteMatchCT.Text = RM.GetString("X")
        btnDeleteMatchCT.TwoState = False
        btnDeleteMatchCT.TextColor = Color.Red
    End Sub
    ''' <summary>
    ''' Applies the same settings to the same btnDeleteMatchCT object as the farm feed version, so
    ''' calling either gives the same result.
    ''' </summary>
    Private Sub SetupButtonCellTypesMatchingFeeds()
        btnDeleteMatchCT.ButtonColor2 = SystemColors.ButtonFace
        btnDeleteMatchCT.Text = RM.GetString("X")
        btnDeleteMatchCT.TwoState = False
        btnDeleteMatchCT.TextColor = Color.Red
    End Sub
    ''' <summary>
    ''' Styles the match button cell type as a non-toggling "&lt;" button.
    ''' </summary>
    Private Sub SetupButtonCellTypesFeedbankFeeds()
        btnMatchFeedCT.ButtonColor2 = SystemColors.ButtonFace
        btnMatchFeedCT.TwoState = False
        btnMatchFeedCT.Text = RM.GetString("<")
        btnMatchFeedCT.TextDown = RM.GetString("")
    End Sub
    Private Sub SetupComboCellTypes()
    End Sub

    ''' <summary>
    ''' Gives the farm feed row header one 20-pixel column with blank auto text, but leaves it
    ''' hidden.
    ''' </summary>
    Private Sub SetupRowHeaderCols()
        With fpsvFarmFeeds.RowHeader
            .AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
            .Visible = False
            .ColumnCount = 1
            .Columns(0).Width = 20
        End With

    End Sub
    ''' <summary>
    ''' Tags rows from StartingRowIndex with the ID of each item in the farm's Feeds, stopping at
    ''' the sheet's last row; nothing happens when the farm or its Feeds is Nothing.
    ''' </summary>
    Private Sub SetupRowTagsFarmFeeds(ByRef Sheet As FarPoint.Win.Spread.SheetView, ByVal StartingRowIndex As Integer, ByVal ProFarm As clsFarm)
        Dim Counter As Integer = StartingRowIndex
        With Sheet
            If IsNothing(ProFarm) = False AndAlso IsNothing(ProFarm.Feeds) = False Then
                For Each Fd As Fd In ProFarm.Feeds
                    If Counter > .RowCount - 1 Then Exit For
                    .Rows(Counter).Tag = Fd.ID
                    Counter = Counter + 1
                Next
            End If
        End With
    End Sub
    ''' <summary>
    ''' Same tagging as SetupRowTags for a list of match feeds; a Nothing or empty list leaves every
    ''' tag untouched.
    ''' </summary>
    Private Sub SetupRowTagsFarmFeeds(ByRef Sheet As FarPoint.Win.Spread.SheetView, ByVal StartingRowIndex As Integer, ByVal Feeds As List(Of clsFdMatchFeed))
        Dim Counter As Integer = StartingRowIndex
        With Sheet
            If IsNothing(Feeds) = False AndAlso Feeds.Count > 0 Then
                For Each Fd As clsFdMatchFeed In Feeds
                    If Counter > .RowCount - 1 Then Exit For
                    .Rows(Counter).Tag = Fd.ID
                    Counter = Counter + 1
                Next
            End If
        End With
    End Sub
    ''' <summary>
    ''' Writes feed IDs into row tags in list order and stops when rows run out. Example: start 0,
    ''' three feeds and a two-row sheet tags rows 0 and 1 with the first two IDs and skips the
    ''' third. Rows past the end of the list keep whatever tags they had before.
    ''' </summary>
    Private Sub SetupRowTags(ByRef Sheet As FarPoint.Win.Spread.SheetView, ByVal StartingRowIndex As Integer, ByVal Feeds As List(Of clsFdMatchFeed))
        Dim Counter As Integer = StartingRowIndex
        With Sheet
            If IsNothing(Feeds) = False AndAlso Feeds.Count > 0 Then
                For Each Fd As clsFdMatchFeed In Feeds
                    If Counter > .RowCount - 1 Then Exit For
                    .Rows(Counter).Tag = Fd.ID
                    Counter = Counter + 1
                Next
            End If
        End With
    End Sub
    ''' <summary>
    ''' Lays out eight farm feed columns from StartingColIndex: select, name, source, source ID,
    ''' mill ID, mix-or-feed, delete and feedbank feed ID. It also stores their indexes in form
    ''' fields. Example: start 0 gives SelectColFarmFeeds 0, FeedNameColFarmFeeds 1,
    ''' FFDeleteColMatchingFeeds 6 and ColsEndFarmFeeds 7. The sheet is assumed to already have
    ''' columns up to StartingColIndex + 7.
    ''' </summary>
    Private Sub SetupFeedColTagsFarmFeeds(ByRef Sheet As FarPoint.Win.Spread.SheetView, ByVal StartingColIndex As Integer)
        Dim Col As Integer = StartingColIndex
        With Sheet
            .Columns(Col).Tag = "SelectFeed"
            .Columns(Col).Locked = False
            SelectColFarmFeeds = Col
            Col = Col + 1
            .Columns(Col).Tag = "FeedName"
            .Columns(Col).Locked = True
            FeedNameColFarmFeeds = Col
            Col = Col + 1
            .Columns(Col).Tag = "Source"
            .Columns(Col).Locked = True
            Col = Col + 1
            .Columns(Col).Tag = "Source_ID"
            .Columns(Col).Locked = True
            Col = Col + 1
            .Columns(Col).Tag = "MillID"
            .Columns(Col).Locked = True
            Col = Col + 1
            .Columns(Col).Tag = "MixOrFeed"
            .Columns(Col).Locked = True
            Col = Col + 1
            ' The delete column is unlocked so its button cells stay clickable under sheet
            ' protection.
            .Columns(Col).Tag = "DeleteMatch"
            .Columns(Col).Locked = False
            FFDeleteColMatchingFeeds = Col
            Col = Col + 1
            .Columns(Col).Tag = "FeedbankFeedID"
            .Columns(Col).Locked = True
            ColsEndFarmFeeds = Col
            Col = Col + 1

        End With

    End Sub
    ''' <summary>
    ''' Five-column layout of delete, name, source, source ID and mill ID. With start 0,
    ''' DeleteColMatchingFeeds is 0 and ColsEndMatchingFeeds is 4. FeedNameColFarmFeeds is also
    ''' assigned by the other two layout routines, so its value reflects whichever one ran last.
    ''' </summary>
    Private Sub SetupFeedColTagsMatchingFeeds(ByRef Sheet As FarPoint.Win.Spread.SheetView, ByVal StartingColIndex As Integer)
        Dim Col As Integer = StartingColIndex
        With Sheet
            .Columns(Col).Tag = "DeleteMatch"
            .Columns(Col).Locked = False
            DeleteColMatchingFeeds = Col
            Col = Col + 1
            .Columns(Col).Tag = "FeedName"
            .Columns(Col).Locked = True
            FeedNameColFarmFeeds = Col
            Col = Col + 1
            .Columns(Col).Tag = "Source"
            .Columns(Col).Locked = True
            Col = Col + 1
            .Columns(Col).Tag = "Source_ID"
            .Columns(Col).Locked = True
            Col = Col + 1
            .Columns(Col).Tag = "MillID"
            .Columns(Col).Locked = True
            ColsEndMatchingFeeds = Col
            Col = Col + 1

        End With

    End Sub
    ''' <summary>
    ''' Feedbank layout of match, name, source, source ID and mill ID. The match column's Locked
    ''' flag is not touched here while the four data columns are locked. With start 0,
    ''' ColsEndFeedbankFeeds is 4.
    ''' </summary>
    Private Sub SetupFeedColTagsFeedbankFeeds(ByRef Sheet As FarPoint.Win.Spread.SheetView, ByVal StartingColIndex As Integer)
        Dim Col As Integer = StartingColIndex
        With Sheet
            .Columns(Col).Tag = "MatchFeed"
            MatchColFeedbankFeeds = Col
            Col = Col + 1
            .Columns(Col).Tag = "FeedName"
            .Columns(Col).Locked = True
            FeedNameColFarmFeeds = Col
            Col = Col + 1
            .Columns(Col).Tag = "Source"
            .Columns(Col).Locked = True
            Col = Col + 1
            .Columns(Col).Tag = "Source_ID"
            .Columns(Col).Locked = True
            Col = Col + 1
            .Columns(Col).Tag = "MillID"
            .Columns(Col).Locked = True
            ColsEndFeedbankFeeds = Col
            Col = Col + 1
        End With
    End Sub
    ''' <summary>
    ''' Skips the starting select column, because PopulateRowsFarmFeeds sets that column's cell type
    ''' per row. It then gives the next five columns left-aligned text, the delete column centred
    ''' text, and the last column left-aligned text. Example: start 0 sets columns 1 to 5 left, 6
    ''' centred and 7 left.
    ''' </summary>
    Private Sub SetupFeedColCellTypesFarmFeeds(ByRef Sheet As FarPoint.Win.Spread.SheetView, ByVal StartingColIndex As Integer)
        Dim Col As Integer = StartingColIndex
        With Sheet
            Col = Col + 1
            .Columns(Col).HorizontalAlignment = CellHorizontalAlignment.Left
            .Columns(Col).CellType = GeneralTextCT
            Col = Col + 1
            .Columns(Col).HorizontalAlignment = CellHorizontalAlignment.Left
            .Columns(Col).CellType = GeneralTextCT
            Col = Col + 1
            .Columns(Col).HorizontalAlignment = CellHorizontalAlignment.Left
            .Columns(Col).CellType = GeneralTextCT
            Col = Col + 1
            .Columns(Col).HorizontalAlignment = CellHorizontalAlignment.Left
            .Columns(Col).CellType = GeneralTextCT
            Col = Col + 1
            .Columns(Col).HorizontalAlignment = CellHorizontalAlignment.Left
            .Columns(Col).CellType = GeneralTextCT
            Col = Col + 1
            ' The column-level text type here is replaced cell by cell with btnDeleteMatchCT in
            ' matched rows. The tag and unlock repeat what SetupFeedColTagsFarmFeeds set.
            .Columns(Col).HorizontalAlignment = CellHorizontalAlignment.Center
            .Columns(Col).CellType = GeneralTextCT
            .Columns(Col).Tag = "DeleteMatch"
            .Columns(Col).Locked = False
            Col = Col + 1
            .Columns(Col).HorizontalAlignment = CellHorizontalAlignment.Left
            .Columns(Col).CellType = GeneralTextCT
            Col = Col + 1


        End With

    End Sub
    ''' <summary>
    ''' Skips the delete column at the start and gives the four following columns left-aligned text.
    ''' </summary>
    Private Sub SetupFeedColCellTypesMatchingFeeds(ByRef Sheet As FarPoint.Win.Spread.SheetView, ByVal StartingColIndex As Integer)
        Dim Col As Integer = StartingColIndex
        With Sheet
            Col = Col + 1
            .Columns(Col).HorizontalAlignment = CellHorizontalAlignment.Left
            .Columns(Col).CellType = GeneralTextCT
            Col = Col + 1
            .Columns(Col).HorizontalAlignment = CellHorizontalAlignment.Left
            .Columns(Col).CellType = GeneralTextCT
            Col = Col + 1
            .Columns(Col).HorizontalAlignment = CellHorizontalAlignment.Left
            .Columns(Col).CellType = GeneralTextCT
            Col = Col + 1
            .Columns(Col).HorizontalAlignment = CellHorizontalAlignment.Left
            .Columns(Col).CellType = GeneralTextCT
            Col = Col + 1
        End With
    End Sub
    ''' <summary>
    ''' Writes one header row using a non-wrapping renderer and stores 0.9 of each column's
    ''' preferred width in ColHeaderColWidthFarmFeeds, indexed by column. Example: a preferred width
    ''' of 100 is stored as 90. Widths are read after each header text is set, so they reflect that
    ''' text. The array needs entries through StartingColIndex + 7.
    ''' </summary>
    Private Sub SetupColumnHeadersFarmFeeds(ByRef Sheet As FarPoint.Win.Spread.SheetView, ByVal StartingColIndex As Integer)
        Dim Col As Integer = StartingColIndex
        Dim ColSpacingFactor As Single = 0.9
        With Sheet.ColumnHeader
            .AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
            .RowCount = 1
            .Rows(0).Font = My.Settings.ProgramFont
            Dim CHR As New FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer
            CHR.WordWrap = False
            .DefaultStyle.Font = My.Settings.ProgramFont
            .DefaultStyle.Renderer = CHR

            ' The select column header is blank, so its stored width is measured with no header
            ' text.
            .Cells(0, Col).Value = ""
            .Cells(0, Col).Text = ""
            ColHeaderColWidthFarmFeeds(Col) = .Columns(Col).GetPreferredWidth() * ColSpacingFactor
            .Cells(0, Col).Value = ""
            Col = Col + 1
            .Cells(0, Col).Value = RM.GetString("Feed Name")
            ColHeaderColWidthFarmFeeds(Col) = .Columns(Col).GetPreferredWidth() * ColSpacingFactor
            Col = Col + 1
            .Cells(0, Col).Value = RM.GetString("Source")
            ColHeaderColWidthFarmFeeds(Col) = .Columns(Col).GetPreferredWidth() * ColSpacingFactor
            Col = Col + 1
            .Cells(0, Col).Value = RM.GetString("Source ID")
            ColHeaderColWidthFarmFeeds(Col) = .Columns(Col).GetPreferredWidth() * ColSpacingFactor
            Col = Col + 1
            .Cells(0, Col).Value = RM.GetString("Mill ID")
            ColHeaderColWidthFarmFeeds(Col) = .Columns(Col).GetPreferredWidth() * ColSpacingFactor
            Col = Col + 1
            .Cells(0, Col).Value = RM.GetString("Mix or Feed")
            ColHeaderColWidthFarmFeeds(Col) = .Columns(Col).GetPreferredWidth() * ColSpacingFactor
            Col = Col + 1
            ' The delete column header is also blank when measured, unlike the matching-feeds
            ' layout, which measures with "X".
            .Cells(0, Col).Value = ""
            .Cells(0, Col).Text = ""
            ColHeaderColWidthFarmFeeds(Col) = .Columns(Col).GetPreferredWidth() * ColSpacingFactor
            .Cells(0, Col).Value = ""
            Col = Col + 1
            .Cells(0, Col).Value = RM.GetString("Feedbank Feed ID")
            ColHeaderColWidthFarmFeeds(Col) = .Columns(Col).GetPreferredWidth() * ColSpacingFactor
            Col = Col + 1


        End With
    End Sub
    ''' <summary>
    ''' Same header pattern as the farm feed grid over five columns, with widths stored in
    ''' ColHeaderColWidthMatchingFeeds.
    ''' </summary>
    Private Sub SetupColumnHeadersMatchingFeeds(ByRef Sheet As FarPoint.Win.Spread.SheetView, ByVal StartingColIndex As Integer)
        Dim Col As Integer = StartingColIndex
        Dim ColSpacingFactor As Single = 0.9
        With Sheet.ColumnHeader
            .AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
            .RowCount = 1
            .Rows(0).Font = My.Settings.ProgramFont
            Dim CHR As New FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer
            CHR.WordWrap = False
            .DefaultStyle.Font = My.Settings.ProgramFont
            .DefaultStyle.Renderer = CHR
            ' "X" is written only while the width is measured and then cleared, so the column is
            ' sized for the button text but shows a blank header.
            .Cells(0, Col).Value = "X"
            ColHeaderColWidthMatchingFeeds(Col) = .Columns(Col).GetPreferredWidth() * ColSpacingFactor
            .Cells(0, Col).Value = ""
            Col = Col + 1
            .Cells(0, Col).Value = RM.GetString("Feed Name")
            ColHeaderColWidthMatchingFeeds(Col) = .Columns(Col).GetPreferredWidth() * ColSpacingFactor
            Col = Col + 1
            .Cells(0, Col).Value = RM.GetString("Source")
            ColHeaderColWidthMatchingFeeds(Col) = .Columns(Col).GetPreferredWidth() * ColSpacingFactor
            Col = Col + 1
            .Cells(0, Col).Value = RM.GetString("Source ID")
            ColHeaderColWidthMatchingFeeds(Col) = .Columns(Col).GetPreferredWidth() * ColSpacingFactor
            Col = Col + 1
            .Cells(0, Col).Value = RM.GetString("Mill ID")
            ColHeaderColWidthMatchingFeeds(Col) = .Columns(Col).GetPreferredWidth() * ColSpacingFactor
            Col = Col + 1
        End With
    End Sub
    ''' <summary>
    ''' Row starts one below StartingRowIndex so the first increment lands on it, and filling stops
    ''' when the sheet runs out of rows. For a Nothing or empty list nothing is written, and the
    ''' form's filtered match collections are not rebuilt.
    ''' </summary>
    Private Sub PopulateRowsFarmFeeds(ByRef Sheet As FarPoint.Win.Spread.SheetView, ByVal StartingRowIndex As Integer, ByVal StartingColIndex As Integer, ByVal FdMatchFarmFds As List(Of clsFdMatchFeed))
        Dim Row As Integer = StartingRowIndex - 1
        Dim Col As Integer = StartingColIndex
        If IsNothing(FdMatchFarmFds) = False AndAlso FdMatchFarmFds.Count > 0 Then

            ' Rebuilds FilteredFarmFeedMatches, FilteredMatchedFeedbankFeeds and
            ' FilteredMatchedFarmFeeds from AllFeedMatches for this list. It runs before the loop
            ' because the loop reads all three, and no duplicate warning is requested.
            CreateMatchedFeedDictionaries(FdMatchFarmFds, AllFeedMatches, FilteredFarmFeedMatches, FilteredMatchedFeedbankFeeds, FilteredMatchedFarmFeeds, IncludeAllDuplicateMatches)
            With Sheet
                For Each FdMatchFarmFd As clsFdMatchFeed In FdMatchFarmFds
                    Row = Row + 1
                    ' Col is reset for each row because every branch below advances it a different
                    ' number of times.
                    Col = StartingColIndex
                    If Row > .RowCount - 1 Then Exit For

                    ' A matched farm feed gets a locked, blank text cell instead of a checkbox, so
                    ' it cannot be selected again.
                    If FilteredMatchedFarmFeeds.ContainsKey(FdMatchFarmFd.ID) = True Then
                        'Farm feed has already been matched, farm feeds list will not include farm feed already matched and deletion of a match will eliminate a farm feed from this list
                        .Cells(Row, Col).CellType = GeneralTextCT
                        .Cells(Row, Col).Value = ""
                        .Cells(Row, Col).Locked = True
                    Else
                        'Farm feed has not yet been successfuly matched
                        .Cells(Row, Col).CellType = GeneralCheckBoxCT
                        ' An unmatched feed shows its IsSelected state in an editable checkbox.
                        .Cells(Row, Col).Value = FdMatchFarmFd.IsSelected
                        .Cells(Row, Col).Locked = False
                    End If

                    Col = Col + 1
                    .Cells(Row, Col).Value = FdMatchFarmFd.Name
                    Col = Col + 1
                    .Cells(Row, Col).Value = FdMatchFarmFd.Source
                    Col = Col + 1
                    .Cells(Row, Col).Value = FdMatchFarmFd.Source_ID
                    Col = Col + 1
                    .Cells(Row, Col).Value = FdMatchFarmFd.MillID
                    Col = Col + 1
                    .Cells(Row, Col).Value = FdMatchFarmFd.MixOrFeed
                    Col = Col + 1

                    ' Finds the first filtered match for this farm feed. If duplicate matches are
                    ' excluded, a second farm feed matched to an already-claimed feedbank feed is
                    ' absent from both filtered collections, so it gets a checkbox and no delete
                    ' button.
                    Dim FdMatch As clsFdMatch = FilteredFarmFeedMatches.Find(Function(x) x.FarmFeed.ID = FdMatchFarmFd.ID)
                    If IsNothing(FdMatch) = False Then
                        ' A matched row gets a clickable delete button, the feedbank feed ID as
                        ' both value and sticky note, and the matched-row background.
                        .Cells(Row, Col).CellType = btnDeleteMatchCT
                        .Cells(Row, Col).Text = "X"
                        .Cells(Row, Col).Value = "X"
                        .Cells(Row, Col).Locked = False 'The FFDeleteColMatchingFeeds must not be locked
                        Col = Col + 1
                        .Cells(Row, Col).Value = FdMatch.FeedbankFeed.ID
                        .Cells(Row, Col).Note = FdMatch.FeedbankFeed.ID
                        .Cells(Row, Col).NoteStyle = FarPoint.Win.Spread.NoteStyle.StickyNote
                        Col = Col + 1
                        .Rows(Row).BackColor = MatchedRowBackColor
                    Else
                        ' An unmatched row has its delete and ID cells cleared and locked and its
                        ' note emptied. Its background is reset, which drops any matched colour
                        ' left from an earlier fill of the same row.
                        .Cells(Row, Col).CellType = GeneralTextCT
                        .Cells(Row, Col).Text = ""
                        .Cells(Row, Col).Value = ""
                        .Cells(Row, Col).Locked = True
                        Col = Col + 1
                        .Cells(Row, Col).Value = ""
                        .Cells(Row, Col).Note = ""
                        .Cells(Row, Col).NoteStyle = FarPoint.Win.Spread.NoteStyle.PopupNote
                        Col = Col + 1
                        .Rows(Row).ResetBackColor()
                    End If
                Next

            End With
        End If
    End Sub
    ''' <summary>
    ''' Builds three outputs. MatchedFeedbankFds maps each feedbank ID to every farm ID matched to
    ''' it. CurFdMatches and MatchedFarmFds hold only the first farm feed per feedbank feed, unless
    ''' IncludeAllDuplicatedMatches is set. The return value counts farm feeds whose feedbank feed
    ''' was already claimed. Example: A and B match X and C matches Y, giving X to A and B, Y to C,
    ''' and a count of 1. CurFdMatches holds A and C, or A, B and C when duplicates are included.
    ''' </summary>
    Private Function CreateMatchedFeedDictionaries(ByVal FdMatchFarmFds As List(Of clsFdMatchFeed), ByVal AllFdMatches As List(Of clsFdMatch), ByRef CurFdMatches As List(Of clsFdMatch), ByRef MatchedFeedbankFds As Dictionary(Of String, List(Of String)), ByRef MatchedFarmFds As Dictionary(Of String, String), ByVal IncludeAllDuplicatedMatches As Boolean, Optional ByVal WarnUserOfDuplicates As Boolean = False) As Integer
        Dim DuplicateCount As Integer = 0
        MatchedFarmFds = New Dictionary(Of String, String)
        MatchedFeedbankFds = New Dictionary(Of String, List(Of String))
        CurFdMatches = New List(Of clsFdMatch)
        ' The outputs are replaced with new empty collections before this check, so null or empty
        ' input returns 0 with empty results rather than stale ones.
        If IsNothing(FdMatchFarmFds) = True OrElse FdMatchFarmFds.Count <= 0 OrElse IsNothing(AllFdMatches) = True OrElse AllFdMatches.Count <= 0 Then
            Return DuplicateCount
        End If
        For Each FarmFd As clsFdMatchFeed In FdMatchFarmFds
            ' Only the first entry in AllFdMatches for each farm feed is used.
            Dim FdMatch As clsFdMatch = AllFdMatches.Find(Function(x) x.FarmFeed.ID = FarmFd.ID)
            If IsNothing(FdMatch) = False Then
                Dim FeedbankFdID As String = FdMatch.FeedbankFeed.ID
                Dim FarmFdID As String = FdMatch.FarmFeed.ID
                If MatchedFeedbankFds.ContainsKey(FeedbankFdID) = False Then
                    Dim FarmFdIDs As New List(Of String)
                    FarmFdIDs.Add(FarmFdID)
                    ' Dictionary.Add throws on an existing key; the empty Catch lets the loop go
                    ' on, keeping whatever was added before the throw.
                    Try
                        MatchedFeedbankFds.Add(FeedbankFdID, FarmFdIDs)
                        CurFdMatches.Add(FdMatch)
                        MatchedFarmFds.Add(FarmFdID, FeedbankFdID)
                    Catch ex As Exception
                    End Try
                Else
                    DuplicateCount = DuplicateCount + 1
                    Dim ExistingFarmFdIDs As New List(Of String)
                    ' The list is the dictionary's own entry, so adding the farm ID updates the
                    ' map directly.
                    ExistingFarmFdIDs = MatchedFeedbankFds(FeedbankFdID)
                    ExistingFarmFdIDs.Add(FarmFdID)
                    Try
                        MatchedFeedbankFds(FeedbankFdID) = ExistingFarmFdIDs
                    Catch ex As Exception
                    End Try
                    ' Duplicates reach the current-match outputs only when the caller asks for all
                    ' of them.
                    If IncludeAllDuplicatedMatches = True Then
                        Try
                            CurFdMatches.Add(FdMatch)
                            MatchedFarmFds.Add(FarmFdID, FeedbankFdID)
                        Catch ex As Exception
                        End Try
                    End If
                End If
            End If
        Next
        ' The warning is raised only when requested and at least one duplicate was found, and it
        ' receives the full feedbank-to-farm map.
        If WarnUserOfDuplicates = True AndAlso DuplicateCount > 0 Then
            WarnUserAboutDuplicateMatches(MatchedFeedbankFds)
        End If
        Return DuplicateCount
    End Function

End Class

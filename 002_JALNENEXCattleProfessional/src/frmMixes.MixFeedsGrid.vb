' Keeps the mix feeds grid of frmMixes in step with the current Mix, and sizes the split view that
' holds it. Update_Mix_Feeds_Grid writes one row per feed, then optional snapshot-only rows, a
' blank spacer row and a row tagged "Total". SetUp_Mix_Feeds_Excess_Rows pads the grid after that
' Total row. Size_Mix_Tab first sets column visibility and padding, then measures the visible
' widths and places the splitter between the feeds grid and either the outputs grid or the
' feedbank grid. Form fields such as Mix, snapMix, BatchSize, BatchSize_DM_Basis,
' Float_Ingredient_ID, FloatRow and Totals_Row are shared, and SettingUp is raised around every
' programmatic splitter move.
Option Strict Off
Option Explicit On

Imports JALNENEX.Cattle_Class_Library

Partial Public Class frmMixes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Keeps Float_Ingredient_IDs and the cboFloatIngredient items in step and ignores an ID that
    ''' is already listed. Because nothing is added at the front of the list, the combo entry for
    ''' list index i sits at i + 1, and Remove_Float_Ingredient relies on that offset.
    ''' </summary>
    Public Sub Add_Float_Ingredient(ByVal FeedID As String)
        If Not (Float_Ingredient_IDs.Contains(FeedID)) Then
            Float_Ingredient_IDs.Add(FeedID)
            cboFloatIngredient.Items.Add(GetFeedName(FeedID))
        End If
    End Sub
    ''' <summary>
    ''' If the removed feed is the current float ingredient, the choice is cleared and saved, the
    ''' combo goes back to its first entry, and the grid is rebuilt and resized before the entry is
    ''' dropped from the list and the combo.
    ''' </summary>
    Public Sub Remove_Float_Ingredient(ByVal FeedID As String)
        If FeedID = Float_Ingredient_ID Then
            Float_Ingredient_ID = ""
            FarmDB_Set_Mixes_Screen_Values(Mix.ID, BatchSize, BatchSize_DM_Basis, Float_Ingredient_ID)
            cboFloatIngredient.SelectedIndex = 0
            SetUp_Mix_Feeds_Grid()
            Size_Mix_Tab()
        End If

        ' Expects FeedID to be in Float_Ingredient_IDs, because IndexOf returns -1 for a missing
        ' ID and that value goes straight to RemoveAt.
        Dim i As Integer = Float_Ingredient_IDs.IndexOf(FeedID)
        Float_Ingredient_IDs.RemoveAt(i)
        ' The combo entry is one place ahead of its list index, so list index 2 maps to combo item
        ' 3.
        cboFloatIngredient.Items.RemoveAt(i + 1)
    End Sub

    ''' <summary>
    ''' Does nothing until FormShown is set. With Adjust_Splitter False only column widths change,
    ''' and the splitter is left alone.
    ''' </summary>
    Public Sub Size_Mix_Tab(Optional ByVal Adjust_Splitter As Boolean = False)
        If FormShown Then
            ' Visibility must be settled first because FeedsNeeded below adds up only the visible
            ' columns.
            Show_Hide_Mix_Feed_Columns()

            SetUp_Mix_Feeds_Excess_Rows()
            ' When btnImport.Tag is "TRUE" the right-hand pane is measured from fpFeedbankFeeds.
            ' Otherwise it is measured from fpMixOutputs, both here and in the width sums further
            ' down.
            If btnImport.Tag = "TRUE" Then
                Format_Feedbank_Feeds()
            Else
                Size_Mix_Outputs(fpMixOutputs)
            End If

            '## Goal here is to size the splitter so that feeds grid is the maximum practicable width and can still fit the outputs in.
            '## or else, if the feeds gris is already its maximum practicable width and the outputs won't fit in then just widen (shift) the splitter
            '## to the right edge of the form.
            Dim FeedsNeeded As Integer = 0      ' The width we NEED on the left (optimum: feeds full width overall)
            ' Sum of every column width in the right-hand grid, hidden or not.
            Dim OutputsNeeded As Integer = 0    ' The width we NEED on the right (outputs columns - including sold column - FULLY visible)
            ' Splitter width minus the bar itself, so the two panels together can use exactly this
            ' many pixels.
            Dim TotalAvailableWidth As Integer  ' The overall available splitter width.

            With fpMixFeeds.ActiveSheet

                '## Find out how much space UNSTRETCHED feeds grid would take up
                Dim Num_Mix_Cols As Integer = 0         ' Because name/type columns will always be visible, so count feed columns only.
                ' Counts how many of the four optimum columns (9 to 12) are visible. With two or
                ' fewer, each of those columns gets double its preferred width so that a small
                ' group still fills space.
                For i As Integer = 9 To 12 ' Column 9 is the first feed column
                    If .Columns(i).Visible Then
                        Num_Mix_Cols += 1
                    End If
                Next

                ' Widths are set from each column's preferred width. Column 0 gets 1.25x, the
                ' separator column 8 a fixed 30, columns above 8 get 2x or 1.25x, and columns 1 to
                ' 7 get 1.1x. For example, a preferred width of 40 gives 50 in column 0 and 44 in
                ' columns 1 to 7.
                For i As Integer = 0 To .Columns.Count - 1
                    '## Set column justification
                    If i = 0 Then
                        .Columns(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
                    Else
                        .Columns(i).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                    End If

                    '## Set column widths
                    Select Case i
                        Case 0
                            .Columns(i).Width = (1.25 * fpMixFeeds.Sheets(0).Columns(i).GetPreferredWidth)
                        Case 8   ' Seperator column
                            .Columns(i).Width = 30
                        Case Is > 8
                            If Num_Mix_Cols <= 2 Then
                                .Columns(i).Width = 2 * fpMixFeeds.Sheets(0).Columns(i).GetPreferredWidth
                            Else
                                .Columns(i).Width = (1.25 * fpMixFeeds.Sheets(0).Columns(i).GetPreferredWidth)
                            End If

                        Case Else
                            .Columns(i).Width = (1.1 * fpMixFeeds.Sheets(0).Columns(i).GetPreferredWidth)

                    End Select

                    '## Required width of feeds grid should only include VISIBLE columns (this assumes we're not hiding columns 0 through 8)
                    If .Columns(i).Visible Then FeedsNeeded += .Columns(i).Width


                Next
            End With

            '## Find out how much space outputs
            If btnImport.Tag = "TRUE" Then
                With fpFeedbankFeeds.Sheets(0)
                    For i As Integer = 0 To .Columns.Count - 1
                        OutputsNeeded += .Columns(i).Width
                    Next
                End With
            Else
                With fpMixOutputs.Sheets(0)
                    For i As Integer = 0 To .Columns.Count - 1
                        OutputsNeeded += .Columns(i).Width
                    Next
                End With

            End If

            ' Only the splitter's own width is taken off, so the panel borders are not part of
            ' this figure.
            TotalAvailableWidth = splMixes.Width - splMixes.SplitterWidth

            ' Worked example: 1000 available, 400 for feeds and 500 for outputs leaves a gap of
            ' 100, so the splitter goes to 450 and each side keeps 50 spare pixels.
            If TotalAvailableWidth > (FeedsNeeded + OutputsNeeded) Then
                '## Adjust splitter distance to leave equal amounts of whitespace on either side of the splitter
                '## (unless Adjust_Splitter is False - which happens when only the feed grid needs resizing)

                Dim Gap As Integer
                If Adjust_Splitter Then
                    Gap = TotalAvailableWidth - (FeedsNeeded + OutputsNeeded)
                    ' SettingUp is True only while this assignment runs.
                    SettingUp = True
                    ' Gap / 2 is floating-point division, and CInt rounds the result to the
                    ' nearest integer, with halves going to the even number.
                    splMixes.SplitterDistance = CInt(FeedsNeeded + ((Gap / 2)))
                    SettingUp = False
                End If


                '## Donate white space to the middle column in the feeds grid
                Dim cols As New List(Of Integer)
                ' Column 8, the fixed-width separator, is the only entry in the list passed for
                ' the feeds grid.
                cols.Add(8)
                AppearanceFunctions.ExtendAllColumns(fpMixFeeds, 0, cols, True, True)

                fpMixFeeds.ActiveSheet.Columns(7).Width += 4  ' Box in the refresh data button so it doesn't just blend in to the spreadsheet.


                If btnImport.Tag = "TRUE" Then
                    ' In the feedbank case only column 1 of fpFeedbankFeeds is extended.
                    AppearanceFunctions.ExtendColumn(fpFeedbankFeeds, 1, 0, False)
                Else
                    ' The outputs grid is padded with rows before its columns are extended.
                    SetUp_Mix_Outputs_Excess_Rows(fpMixOutputs)

                    Dim cols1 As New List(Of Integer)
                    cols1.Add(0)
                    ' Column 0 is always in the list, and column 3 is added only while the
                    ' snapshot columns are hidden.
                    If Not My.Settings.Mixes_Show_Snapshot_Columns Then cols1.Add(3)
                    AppearanceFunctions.ExtendAllColumns(fpMixOutputs, 0, cols1, False, True)
                End If
            Else
                '## Set splitter distance to maximum amount that the FEEDS tab can be sized at. The OUTPUTS tab will not be fully visible.
                If Not WindowState = FormWindowState.Minimized Then
                    ' When the widths do not fit, the feeds grid is given its full width and the
                    ' right pane is clipped. This is skipped while the form is minimized.
                    If Adjust_Splitter Then
                        SettingUp = True
                        ' Any exception from the assignment is swallowed, which leaves the
                        ' splitter where it was.
                        Try
                            splMixes.SplitterDistance = FeedsNeeded
                        Catch ex As Exception

                        End Try

                        ' Cleared after the Try, so SettingUp is reset even when the assignment
                        ' fails.
                        SettingUp = False
                    End If
                End If

            End If
        End If
    End Sub
    ''' <summary>
    ''' Maps settings to fixed column indexes. Columns 1 and 3 hold the snapshot values, 5 and 6 the
    ''' percentages, 7 the price, 8 the separator, 9 to 10 the optimum DM columns and 11 to 12 the
    ''' optimum AF columns.
    ''' </summary>
    Public Sub Show_Hide_Mix_Feed_Columns()
        With fpMixFeeds.ActiveSheet
            If Not IsNothing(Mix) Then
                If My.Settings.Mixes_Show_Snapshot_Columns Then
                    .Columns(1).Visible = True      'Temporarily show orig. mix ratios.
                    .Columns(3).Visible = True      'Temporarily show orig. prices
                Else
                    .Columns(1).Visible = False     'Hide orig. mix ratios.
                    .Columns(3).Visible = False     'Hide orig. prices
                End If
                If My.Settings.Show_Mixes_Per_DM Then
                    .Columns(5).Visible = True      '% DM column.
                Else
                    .Columns(5).Visible = False     'Hide orig. % DM column.
                End If
                If My.Settings.Show_Mixes_Per_AF Then
                    .Columns(6).Visible = True      '% AF column.
                Else
                    .Columns(6).Visible = False     'Hide orig. % AF column.
                End If
                .Columns(7).Visible = True      ' Json feed price

                ' The separator is shown whenever at least one of the two optimum column pairs is
                ' shown.
                If My.Settings.Mixes_Show_Opt_FCs_DM Or My.Settings.Mixes_Show_Opt_FCs_AF Then
                    .Columns(8).Visible = True
                Else
                    .Columns(8).Visible = False
                End If
                If My.Settings.Mixes_Show_Opt_FCs_DM Then
                    .Columns(9).Visible = True     'optimum fed columns.
                    .Columns(10).Visible = True      'optimum fed columns.
                Else
                    .Columns(9).Visible = False     ' hide optimum fed columns.
                    .Columns(10).Visible = False     ' hide optimum fed columns.
                End If
                If My.Settings.Mixes_Show_Opt_FCs_AF Then
                    .Columns(11).Visible = True      'optimum fed columns.
                    .Columns(12).Visible = True      'optimum fed columns.
                Else
                    .Columns(11).Visible = False     'optimum fed columns.
                    .Columns(12).Visible = False     'optimum fed columns.
                End If
            Else
                ' With no mix loaded, columns 5 and 6 are not touched and keep whatever visibility
                ' they had.
                .Columns(1).Visible = False     'Hide orig. mix data.
                .Columns(3).Visible = False     'Hide orig. prices
                .Columns(7).Visible = False     ' hide feed price column.
                .Columns(8).Visible = False     ' hide column of fed columns.
                .Columns(9).Visible = False     ' hide optimum fed columns.
                .Columns(10).Visible = False     ' hide optimum fed columns.
                .Columns(11).Visible = False     'optimum fed columns.
                .Columns(12).Visible = False     'optimum fed columns.
            End If
        End With
    End Sub
    ''' <summary>
    ''' Pads the grid with locked empty rows so it fills the visible area. The vertical scroll bar
    ''' is set to Always when rows are padded, and to AsNeeded when the data already fills the view.
    ''' </summary>
    Public Sub SetUp_Mix_Feeds_Excess_Rows()
        ' NumRowsToFit is worked out from the grid as it stands, before any header rows are shown.
        Dim RequiredRows As Integer = AppearanceFunctions.NumRowsToFit(fpMixFeeds)    ' At this stage headers are hidden if present!

        Dim TotalDataRows As Integer

        If fpMixFeeds.ActiveSheet.Rows.Count > 0 Then
            TotalDataRows = 0

            '## get how many rows are filled with "real" data (not tag = "" or "Total")
            For i As Integer = 0 To fpMixFeeds.ActiveSheet.Rows.Count - 1
                ' Counting stops at the first row tagged "Total". The spacer row, which is tagged
                ' "", is counted, and if there is no Total row every row counts.
                If fpMixFeeds.ActiveSheet.Rows(i).Tag <> "Total" Then
                    TotalDataRows += 1
                Else
                    Exit For
                End If
            Next

            ' Example: six feeds plus the spacer give 7, and if 15 rows fit, the sheet is set to
            ' 15 rows and rows 7 to 14 are locked. Those locked rows include the Total row.
            If TotalDataRows < RequiredRows Then
                fpMixFeeds.ActiveSheet.Rows.Count = RequiredRows
                For i As Integer = TotalDataRows To RequiredRows - 1
                    fpMixFeeds.ActiveSheet.Rows(i).Locked = True
                Next
                fpMixFeeds.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
            Else
                fpMixFeeds.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
            End If
        Else
            ' An empty sheet is sized to fill the view, but these rows are not locked here.
            fpMixFeeds.ActiveSheet.Rows.Count = RequiredRows
            fpMixFeeds.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from Mix. Each feed row holds the snapshot DM (col 1), the current DM (col
    ''' 2), the snapshot AF (col 3), the current AF (col 4) and the price per ton (col 7). A spacer
    ''' row and the Total row follow. With no mix, or a mix with no feeds, the grid shrinks to one
    ''' locked row, and when PwdProtected is set the grid is hidden.
    ''' </summary>
    Public Sub Update_Mix_Feeds_Grid()
        Dim thisFeed As clsFeed = Nothing
        Dim thisComposite As clsComposite = Nothing
        Dim NotAMixFeed As Boolean
        Dim WorkingPrice As Single
        Dim DM As Single
        Dim IndepWorkPrice As Boolean

        With fpMixFeeds.ActiveSheet

            If Not (Mix Is Nothing) Then

                IndepWorkPrice = Mix.IndependentWorkingPrice

                '## Reset Rows
                If .Rows.Count < (Mix.Feeds.Count + 2) Then
                    .AddRows(.Rows.Count - 1, 1)  ' Add another row.
                End If

                '## Add Rows (if feeds)
                If Mix.Feeds.Count > 0 Then
                    If Not PwdProtected Then

                        fpMixFeeds.Visible = True

                        Dim RowNum As Integer = -1
                        Dim DMQty As Single
                        Dim AFQty As Single

                        Dim SnapDM As Single = -1
                        Dim SnapAF As Single = -1

                        ' Current totals start from zero on each rebuild, and the loop below adds
                        ' to them.
                        TotalQty_AF = 0
                        TotalQty_DM = 0

                        '## Add rows for feeds in that mix.
                        For i As Integer = 0 To Mix.Feeds.Count - 1
                            ' Any entry that is not a clsFeed is treated as a clsComposite, and
                            ' NotAMixFeed then marks it as a composite for the DM conversions.
                            If TypeOf Mix.Feeds(i) Is clsFeed Then
                                thisFeed = Mix.Feeds(i)
                                NotAMixFeed = False
                                WorkingPrice = CType(Mix.Feeds(i), clsFeed).WorkingPrice
                                DM = CType(Mix.Feeds(i), clsFeed).DM
                            Else
                                thisComposite = Mix.Feeds(i)
                                NotAMixFeed = True
                                WorkingPrice = CType(Mix.Feeds(i), clsComposite).WorkingPrice
                                DM = CType(Mix.Feeds(i), clsComposite).DM
                            End If
                            Dim ID As String = Mix.Feeds(i).ID
                            Dim feedtype As String = Mix.Feeds(i).FeedType

                            ' Groups the feed type by substring, checked in order: "Forage" first,
                            ' then "Min/Vit" or "Additive" become MinVit, and anything else
                            ' becomes Conc. "Composite" is kept as it is, so "Forage Silage"
                            ' becomes Forage.
                            If feedtype <> "Composite" Then
                                If feedtype.Contains("Forage") Then
                                    feedtype = "Forage"
                                ElseIf feedtype.Contains("Min/Vit") Then
                                    feedtype = "MinVit"
                                ElseIf feedtype.Contains("Additive") Then
                                    feedtype = "MinVit"
                                Else
                                    feedtype = "Conc"
                                End If
                            End If

                            Dim DecimalStr As String
                            Select Case feedtype
                                Case "Forage"
                                    DecimalStr = My.Settings.ForagesDecimalStr
                                Case "Conc"
                                    DecimalStr = My.Settings.ConcDecimalStr
                                Case "MinVit"
                                    DecimalStr = My.Settings.MinVitDecimalStr
                                Case "Composite"
                                    DecimalStr = My.Settings.CompositesDecimalStr
                                Case Else
                                    DecimalStr = My.Settings.MinVitDecimalStr
                            End Select


                            Dim DECIMAL_CELL As FarPoint.Win.Spread.CellType.NumberCellType
                            ' Chooses a preset number cell by decimal pattern. "0" gives 0 places
                            ' and "0.00000" gives 5, while any other string falls through to the
                            ' six-place cell.
                            Select Case DecimalStr
                                Case "0"
                                    DECIMAL_CELL = Decimal0Cell
                                Case "0.0"
                                    DECIMAL_CELL = Decimal1Cell
                                Case "0.00"
                                    DECIMAL_CELL = Decimal2Cell
                                Case "0.000"
                                    DECIMAL_CELL = Decimal3Cell
                                Case "0.0000"
                                    DECIMAL_CELL = Decimal4Cell
                                Case "0.00000"
                                    DECIMAL_CELL = Decimal5Cell
                                Case Else
                                    DECIMAL_CELL = Decimal6Cell
                            End Select

                            RowNum += 1
                            ' On an AF basis with BatchSize 1000, AFper 25 and DM 40, AFQty is 250
                            ' and DMQty is 100. On a DM basis with DMper 25, DMQty is 250 and
                            ' AFQty is 250 / 0.4 = 625. A DM of 0 makes the Single division give
                            ' infinity rather than throw.
                            If Not BatchSize_DM_Basis Then
                                AFQty = Mix.AFper(ID) / 100 * BatchSize
                                TotalQty_AF += AFQty
                                If Not NotAMixFeed Then
                                    DMQty = AFQty * (thisFeed.DM / 100)
                                Else
                                    DMQty = AFQty * (thisComposite.DM / 100)
                                End If
                                TotalQty_DM += DMQty
                            Else
                                DMQty = Mix.DMper(ID) / 100 * BatchSize
                                TotalQty_DM += DMQty
                                If Not NotAMixFeed Then
                                    AFQty = DMQty / (thisFeed.DM / 100)
                                Else
                                    AFQty = DMQty / (thisComposite.DM / 100)
                                End If
                                TotalQty_AF += AFQty
                            End If

                            ' Snapshot quantities come from snapMix percentages but use the
                            ' current feed object's DM. The value -1 marks a feed that is absent
                            ' from the snapshot, and it is shown as N/A.
                            If snapMix.ContainsFeed(ID, False) Then
                                If Not BatchSize_DM_Basis Then
                                    SnapAF = snapMix.AFper(ID) / 100 * BatchSize
                                    snapTotalQty_AF += SnapAF
                                    If Not NotAMixFeed Then
                                        SnapDM = SnapAF * (thisFeed.DM / 100)
                                    Else
                                        SnapDM = SnapAF * (thisComposite.DM / 100)
                                    End If
                                    snapTotalQty_DM += SnapDM
                                Else
                                    SnapDM = snapMix.DMper(ID) / 100 * BatchSize
                                    snapTotalQty_DM += SnapDM
                                    If Not NotAMixFeed Then
                                        SnapAF = SnapDM / (thisFeed.DM / 100)
                                    Else
                                        SnapAF = SnapDM / (thisComposite.DM / 100)
                                    End If
                                    snapTotalQty_AF += SnapAF
                                End If
                            Else
                                SnapAF = -1
                                SnapDM = -1
                            End If

                            ' The text is the simplified ID, while the Tag keeps the full ID,
                            ' which Reorder_Mix_Feeds uses to find the row.
                            .Cells(RowNum, 0).Text = GetSimplestFeedID(ID)
                            .Cells(RowNum, 0).Tag = ID

                            .Cells(RowNum, 0).Locked = True
                            ' The float ingredient is drawn in blue and its row index is saved in
                            ' FloatRow. Its quantity cells are always locked, while other rows
                            ' follow Padlocked.
                            If Float_Ingredient_ID = ID Then
                                .Cells(RowNum, 0).ForeColor = Color.Blue
                                FloatRow = RowNum
                            Else
                                .Cells(RowNum, 0).ForeColor = Color.Black
                            End If

                            If SnapDM >= 0 Then
                                .Cells(RowNum, 1).CellType = DECIMAL_CELL
                                .Cells(RowNum, 1).Value = SnapDM
                                .Cells(RowNum, 1).Locked = True
                            Else
                                .Cells(RowNum, 1).CellType = TextCell
                                .Cells(RowNum, 1).Text = RM.GetString("N/A")
                                .Cells(RowNum, 1).Locked = True
                            End If

                            .Cells(RowNum, 2).CellType = DECIMAL_CELL
                            .Cells(RowNum, 2).Value = DMQty
                            If Float_Ingredient_ID = ID Then
                                .Cells(RowNum, 2).Locked = True
                            Else
                                .Cells(RowNum, 2).Locked = Padlocked
                            End If
                            If SnapAF >= 0 Then
                                .Cells(RowNum, 3).CellType = DECIMAL_CELL
                                .Cells(RowNum, 3).Value = SnapAF
                                .Cells(RowNum, 3).Locked = True
                            Else
                                .Cells(RowNum, 3).CellType = TextCell
                                .Cells(RowNum, 3).Text = RM.GetString("N/A")
                                .Cells(RowNum, 3).Locked = True
                            End If
                            .Cells(RowNum, 4).CellType = DECIMAL_CELL
                            .Cells(RowNum, 4).Value = AFQty
                            If Float_Ingredient_ID = ID Then
                                .Cells(RowNum, 4).Locked = True
                            Else
                                .Cells(RowNum, 4).Locked = Padlocked
                            End If

                            ' The price stays editable on every feed row and always uses two
                            ' decimals, whatever the feed type's setting.
                            .Cells(RowNum, 7).CellType = Decimal2Cell
                            .Cells(RowNum, 7).Value = DisplayPerTon(WorkingPrice)
                            .Cells(RowNum, 7).Locked = False

                            .Rows(RowNum).Tag = ID

                        Next

                        ' When snapshot columns are on, feeds that are only in the snapshot are
                        ' added after the current feeds, with N/A in the current-quantity columns.
                        If My.Settings.Mixes_Show_Snapshot_Columns Then
                            If snapMix.Feeds.Count > 0 Then
                                For i As Integer = 0 To snapMix.Feeds.Count - 1
                                    ' Snapshot-only rows read AFper and DMper by position i,
                                    ' whereas the main loop looks them up by ID.
                                    Dim ID As String = snapMix.FeedID(i)
                                    If Not Mix.ContainsFeed(ID, False) Then
                                        If TypeOf snapMix.Feeds(i) Is clsFeed Then
                                            thisFeed = snapMix.Feeds(i)
                                            NotAMixFeed = False
                                            WorkingPrice = CType(snapMix.Feeds(i), clsFeed).WorkingPrice
                                            DM = CType(snapMix.Feeds(i), clsFeed).DM
                                            ' ID is taken again from the feed object itself.
                                            ID = thisFeed.ID
                                        Else
                                            thisComposite = snapMix.Feeds(i)
                                            NotAMixFeed = True
                                            WorkingPrice = CType(snapMix.Feeds(i), clsComposite).WorkingPrice
                                            DM = CType(snapMix.Feeds(i), clsComposite).DM
                                            ID = thisComposite.ID
                                        End If
                                        RowNum += 1

                                        If Not BatchSize_DM_Basis Then
                                            SnapAF = snapMix.AFper(i) / 100 * BatchSize
                                            snapTotalQty_AF += SnapAF
                                            If Not NotAMixFeed Then
                                                SnapDM = SnapAF * (thisFeed.DM / 100)
                                            Else
                                                SnapDM = SnapAF * (thisComposite.DM / 100)
                                            End If
                                            snapTotalQty_DM += SnapDM
                                        Else
                                            SnapDM = snapMix.DMper(i) / 100 * BatchSize
                                            snapTotalQty_DM += SnapDM
                                            If Not NotAMixFeed Then
                                                SnapAF = SnapDM / (thisFeed.DM / 100)
                                            Else
                                                SnapAF = SnapDM / (thisComposite.DM / 100)
                                            End If
                                            snapTotalQty_AF += SnapAF
                                        End If

                                        '## Details of snapshot (recently deleted) feed
                                        .Cells(RowNum, 0).Text = GetSimplestFeedID(ID) ' feed name
                                        .Cells(RowNum, 0).Tag = ID
                                        .Cells(RowNum, 0).Locked = True
                                        ' Snapshot-only rows use four decimals in every case,
                                        ' ignoring the per-type decimal settings.
                                        .Cells(RowNum, 1).CellType = Decimal4Cell
                                        .Cells(RowNum, 1).Value = SnapDM    ' snap DM qty
                                        .Cells(RowNum, 1).Locked = True
                                        .Cells(RowNum, 2).CellType = TextCell
                                        .Cells(RowNum, 2).Text = RM.GetString("N/A")
                                        .Cells(RowNum, 2).Locked = True
                                        .Cells(RowNum, 3).CellType = Decimal4Cell
                                        .Cells(RowNum, 3).Value = SnapAF    ' snap AF qty
                                        .Cells(RowNum, 3).Locked = True
                                        .Cells(RowNum, 4).CellType = TextCell   ' orig. AF qty
                                        .Cells(RowNum, 4).Text = RM.GetString("N/A")
                                        .Cells(RowNum, 4).Locked = True
                                        .Cells(RowNum, 7).CellType = Decimal2Cell
                                        .Cells(RowNum, 7).Value = DisplayPerTon(WorkingPrice)
                                        .Cells(RowNum, 7).Locked = False
                                        .Rows(RowNum).Tag = ID
                                    End If


                                Next

                            End If
                        End If
                        ' The spacer row is tagged "" and has every cell blanked and locked.
                        RowNum += 1
                        '## Add a spacer row.
                        For Col As Integer = 0 To .Columns.Count - 1
                            .Cells(RowNum, Col).Text = ""
                            .Cells(RowNum, Col).Locked = True
                        Next
                        .Rows(RowNum).Tag = ""

                        ' Row layout of the totals: snapshot totals go in cols 1 and 3, current
                        ' totals in cols 2 and 4, and the whole mix's working price in col 7.
                        RowNum += 1
                        .Cells(RowNum, 0).Value = RM.GetString("Total")
                        .Cells(RowNum, 1).CellType = Decimal3Cell
                        .Cells(RowNum, 1).Value = snapTotalQty_DM
                        .Cells(RowNum, 1).Locked = True
                        .Cells(RowNum, 2).CellType = Decimal3Cell
                        .Cells(RowNum, 2).Value = TotalQty_DM
                        .Cells(RowNum, 2).Locked = Padlocked
                        .Cells(RowNum, 3).CellType = Decimal3Cell
                        .Cells(RowNum, 3).Value = snapTotalQty_AF
                        .Cells(RowNum, 3).Locked = True
                        .Cells(RowNum, 4).CellType = Decimal3Cell
                        .Cells(RowNum, 4).Value = TotalQty_AF
                        .Cells(RowNum, 4).Locked = Padlocked
                        .Cells(RowNum, 7).CellType = Decimal2Cell
                        .Cells(RowNum, 7).Value = DisplayPerTon(Mix.WorkingPrice)
                        .Cells(RowNum, 7).Locked = True

                        ' Cells from column 8 onward are blanked as text so the optimum columns
                        ' show nothing on the totals line.
                        For Col As Integer = 8 To .Columns.Count - 1
                            .Cells(RowNum, Col).CellType = TextCell
                            .Cells(RowNum, Col).Text = ""
                            .Cells(RowNum, Col).Locked = True
                        Next
                        ' Totals_Row keeps this index, and the "Total" tag is the marker that
                        ' SetUp_Mix_Feeds_Excess_Rows stops counting at.
                        Totals_Row = RowNum
                        ' Dark green marks a mix whose working price is set independently of its
                        ' feeds.
                        If IndepWorkPrice Then
                            .Cells(RowNum, 7).ForeColor = Color.DarkGreen
                        Else
                            .Cells(RowNum, 7).ForeColor = Color.Black
                        End If
                        .Rows(RowNum).Tag = "Total"
                        ' The spacer and Total rows are locked as whole rows after their cells are
                        ' written.
                        .Rows(RowNum - 1).Locked = True
                        .Rows(RowNum).Locked = True

                        fpMixFeeds.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
                    Else
                        ' A password-protected mix hides the grid instead of showing its feeds.
                        fpMixFeeds.Visible = False
                    End If
                Else
                    ' A mix with no feeds leaves one locked row and returns early, so none of the
                    ' scroll or total settings run.
                    fpMixFeeds.Visible = True
                    .Rows.Count = 1
                    .Rows(0).Locked = True
                    Exit Sub
                End If
            Else
                ' With no mix at all, the row header is also hidden and the horizontal scroll bar
                ' is forced on.
                fpMixFeeds.Visible = True
                .Rows.Count = 1
                .Rows(0).Locked = True
                .RowHeader.Visible = False
                fpMixFeeds.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
                Exit Sub
            End If

        End With
    End Sub
    ''' <summary>
    ''' FeedIDs and Ranks are parallel lists, and Ranks needs at least as many entries as FeedIDs.
    ''' Each ID is found by its column 0 Tag and moved to its rank in list order, so a later move
    ''' can shift a row placed earlier. IDs not in the grid are skipped.
    ''' </summary>
    Public Sub Reorder_Mix_Feeds(ByVal FeedIDs As List(Of String), ByVal Ranks As List(Of Integer))
        With fpMixFeeds.ActiveSheet
            For i As Integer = 0 To FeedIDs.Count - 1
                Dim ID As String = FeedIDs(i)
                Dim ApparentRank As Integer = Ranks(i)
                Dim ActualRank As Integer = -1
                For r As Integer = 0 To .Rows.Count - 1
                    If .Cells(r, 0).Tag = ID Then
                        ActualRank = r
                        Exit For
                    End If
                Next
                If ActualRank >= 0 Then
                    .MoveRow(ActualRank, ApparentRank, True)

                    ' FloatRow follows the float ingredient to its new row.
                    If ID = Float_Ingredient_ID Then FloatRow = ApparentRank
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Only ever widens the splitter to the sum of the visible feed column widths and never narrows
    ''' it. For example, widths 50, 44, 44 and 30 give 168, so a splitter at 150 moves to 168 and
    ''' one at 200 stays.
    ''' </summary>
    Public Sub Size_Splitter()
        Dim w As Integer = 0
        ' At 0.0 the spacing adds nothing to each column.
        Dim spacing As Single = 0.0
        With fpMixFeeds.ActiveSheet
            For i As Integer = 0 To .Columns.Count - 1
                If .Columns(i).Visible Then
                    w += .Columns(i).Width + spacing
                End If
            Next
        End With

        ' SettingUp is True only during the assignment attempt below.
        SettingUp = True

        ' A failing assignment is ignored and leaves the splitter unchanged.
        Try
            If splMixes.SplitterDistance < w Then
                splMixes.SplitterDistance = w
            End If
        Catch ex As Exception

        End Try
        SettingUp = False
    End Sub

    ''' <summary>
    ''' Records in compFeedsRtMouseBtn whether the latest press on the grid was the right button,
    ''' and any other button clears it.
    ''' </summary>
    Private Sub fpMixFeeds_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles fpMixFeeds.MouseDown
        If e.Button = MouseButtons.Right Then
            compFeedsRtMouseBtn = True
        Else
            compFeedsRtMouseBtn = False
        End If

    End Sub

End Class

' Builds the batch-report tab of the recipe form from the current working object (workingC). It
' fills four Spread grids: the feeding-fraction table, the rounding and display-option table, a
' per-feed table of loading order, VaryDM flag, per-animal DM and as-fed amounts and DM percent,
' and the batch grid. It then pads each grid with locked blank rows so it fills its visible area.
' SetUp_Batch_Report_Tab writes the values and labels first and calls Size_Batch_Tab last, so
' padding is added after the real rows exist. Each padding routine finds where the real rows end,
' from a row tag, and appends blank rows after that point.
Option Explicit On
Imports FarPoint.Win.Spread


Partial Public Class frmRecipes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills labels, combo items and grid cells from workingC, applies the program font and row
    ''' colours, chooses the batch-sheet mode, and finally pads every grid through Size_Batch_Tab.
    ''' Text comes from RM.GetString lookups keyed by fixed strings.
    ''' </summary>
    Sub SetUp_Batch_Report_Tab()
        'This tab contains info about rounding and about how batches are divided into feedings

        Dim Check_Box_Type As New FarPoint.Win.Spread.CellType.CheckBoxCellType

        lblBatchSheetType.Text = RM.GetString("BaseBatchSheetOn")
        lblFeedingFractions.Text = RM.GetString("FeedingFractions")
        lblRounding.Text = RM.GetString("Rounding")
        lblNumUnitColumns.Text = RM.GetString("Number of Unit Columns")
        ' The combo is cleared before it is refilled, so repeated setup does not duplicate items.
        ' Clearing also resets SelectedIndex to -1, so the later SelectedIndex assignment counts
        ' as a change and raises SelectedIndexChanged.
        cboBatchSheetType.Items.Clear()
        ' Item order matters: index 0 means a batch sheet based on number of animals and index 1
        ' means one based on batch size. The SelectedIndexChanged handler and the setup at the end
        ' of this method both rely on that order.
        cboBatchSheetType.Items.Add(RM.GetString("Number of Animals"))
        cboBatchSheetType.Items.Add(RM.GetString("Size of Batch"))
        btnViewBatchSheet.Text = RM.GetString("ViewBatchSheet")

        ' With EditModeReplace and EditModePermanent set, typing replaces a cell's content and the
        ' grid stays in edit mode. The same pair is applied to each editable grid.
        fpBatchInfo.EditModeReplace = True
        fpBatchInfo.EditModePermanent = True
        fpBatchInfo.Font = My.Settings.ProgramFont
        fpFeedingFractions.EditModeReplace = True
        fpFeedingFractions.EditModePermanent = True
        fpFeedingFractions.Font = My.Settings.ProgramFont
        fpRounding.EditModeReplace = True
        fpRounding.EditModePermanent = True
        fpRounding.Font = My.Settings.ProgramFont
        fpFeedInfo.EditModeReplace = True
        fpFeedInfo.EditModePermanent = True
        fpFeedInfo.Font = My.Settings.ProgramFont

        '************************************************'
        'Feeding Fractions
        '************************************************'
        fpFeedingFractions.Sheets(0).AlternatingRows(0).BackColor = My.Settings.OddRowColor
        fpFeedingFractions.Sheets(0).AlternatingRows(1).BackColor = My.Settings.EvenRowColor
        ' Row 0 is a locked header, rows 1 to 4 are the four feedings, row 5 is left without a
        ' label, and row 6 holds the total. Row 6 is tagged "Last Row" so that
        ' SetUp_FeedingFractions_Excess_Rows knows where the real rows stop.
        With fpFeedingFractions.Sheets(0)
            .Columns.Count = 2
            .Cells(0, 0).Text = RM.GetString("Feeding")
            .Cells(0, 1).Text = "%"
            .Cells(1, 0).Text = RM.GetString("1st")
            .Cells(2, 0).Text = RM.GetString("2nd")
            .Cells(3, 0).Text = RM.GetString("3rd")
            .Cells(4, 0).Text = RM.GetString("4th")
            .Cells(6, 0).Text = RM.GetString("Total")
            .Rows(6).Tag = "Last Row"
            .Rows(0).Locked = True
            .Columns(0).Locked = True
            .Columns(0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Columns(1).HorizontalAlignment = CellHorizontalAlignment.Center
        End With
        ' The horizontal scroll bar is always shown, while the vertical policy is decided later by
        ' the padding routine.
        fpFeedingFractions.HorizontalScrollBarPolicy = ScrollBarPolicy.Always

        '************************************************'
        'Batch Rounding
        '************************************************'

        fpRounding.Sheets(0).AlternatingRows(0).BackColor = My.Settings.OddRowColor
        fpRounding.Sheets(0).AlternatingRows(1).BackColor = My.Settings.EvenRowColor
        ' Rows 0 to 2 hold the rounding values for forages, concentrates and minerals. Row 3 is a
        ' locked spacer. Rows 4 and 5 are check boxes, and row 5 is tagged "Last Row" as the end
        ' marker for padding.
        With fpRounding.Sheets(0)
            .Columns.Count = 2
            .Cells(0, 0).Text = RM.GetString("Forages")
            .Cells(1, 0).Text = RM.GetString("Concentrates")
            .Cells(2, 0).Text = RM.GetString("Minerals")

            .Cells(4, 0).Text = RM.GetString("ShowBatchesGrid")
            ' One CheckBoxCellType instance serves both option cells.
            .Cells(4, 1).CellType = Check_Box_Type

            .Cells(5, 0).Text = RM.GetString("ShowRunningTotals")
            .Cells(5, 1).CellType = Check_Box_Type
            .Rows(5).Tag = "Last Row"

            .Columns(0).Locked = True
            .Rows(3).Locked = True

            .Columns(0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Columns(1).HorizontalAlignment = CellHorizontalAlignment.Center
        End With
        fpRounding.HorizontalScrollBarPolicy = ScrollBarPolicy.Always

        nudNumUnitColumns.Value = My.Settings.Num_Batch_Report_Columns

        ' Two combo cell types are built for the VaryDM column. The editable one offers True and
        ' False. The other offers only False and is used for composite feeds, which cannot vary
        ' DM. MaxDrop equals each list's item count, so the whole list shows without scrolling.
        Dim TF_Items(1) As String
        TF_Items(0) = RM.GetString("True")
        TF_Items(1) = RM.GetString("False")
        Dim Editable_TF_Cell As New FarPoint.Win.Spread.CellType.ComboBoxCellType
        Editable_TF_Cell.Items = TF_Items
        Editable_TF_Cell.MaxDrop = 2

        Dim Non_Editable_TF_Items(0) As String
        Non_Editable_TF_Items(0) = RM.GetString("False")
        Dim Non_Editable_TF_Cell As New FarPoint.Win.Spread.CellType.ComboBoxCellType
        Non_Editable_TF_Cell.Items = Non_Editable_TF_Items
        Non_Editable_TF_Cell.MaxDrop = 1

        ' A base group size of zero or less is replaced by the current number of animals. For
        ' example, BaseNumInGroup = 0 with NumAnimals = 40 becomes 40 before any batch setup reads
        ' it.
        If workingC.BaseNumInGroup <= 0 Then
            workingC.BaseNumInGroup = workingC.NumAnimals
        End If
        '************************************************'
        'Batch Information
        '************************************************'
        With fpRounding.Sheets(0)
            ' The values from workingC are written after the labels. The "Last Row" tag is set
            ' again on row 5 so the end marker stays in place before padding.
            .Cells(0, 1).Value = workingC.ForageRound
            .Cells(1, 1).Value = workingC.ConcRound
            .Cells(2, 1).Value = workingC.MinRound
            .Cells(4, 1).Value = workingC.ShowBatchesGrid
            .Cells(5, 1).Value = workingC.ShowRunningTotals
            .Rows(5).Tag = "Last Row"
            ' Column widths are scaled from Spread's preferred width: 1.4 times for the label
            ' column and 1.7 times for the value column, which leaves room for the check boxes and
            ' edited numbers.
            .Columns(0).Width = 1.4 * .Columns(0).GetPreferredWidth
            .Columns(1).Width = 1.7 * .Columns(1).GetPreferredWidth
        End With
        AppearanceFunctions.ExtendColumn(fpRounding, 0, 0, False)

        'First, do everything related to feeds
        ''''''''''''''''''''''''''''''''''''''''
        fpFeedInfo.Sheets(0).AlternatingRows(0).BackColor = My.Settings.OddRowColor
        fpFeedInfo.Sheets(0).AlternatingRows(1).BackColor = My.Settings.EvenRowColor
        ' Five columns: feed name, VaryDM, DM per animal per day, as-fed per animal per day, and
        ' DM percent. The unit labels follow the Metric setting.
        With fpFeedInfo.Sheets(0)
            .Columns.Count = 5
            .Cells(0, 0).Text = RM.GetString("Feed Loading Order")
            .Cells(0, 1).Text = RM.GetString("VaryDM")
            If My.Settings.Metric = True Then
                .Cells(0, 2).Value = RM.GetString("kg DM/a/day")
                .Cells(0, 3).Value = RM.GetString("kg AF/a/day")
            Else
                .Cells(0, 2).Value = RM.GetString("lbs DM/a/day")
                .Cells(0, 3).Value = RM.GetString("lbs AF/a/day")
            End If
            .Cells(0, 4).Text = RM.GetString("DM (%)")
            ' Each feed gets one row, plus a header row tagged "HEADER" and a spacer row tagged
            ' "BLANK". Feed i goes to row i + 2, so 3 feeds give 5 rows. Without a recipe the row
            ' count is set to zero.
            If IsNothing(workingC.Ration.Recipe) = False Then
                .Rows.Count = workingC.Ration.Recipe.Feeds.Count + 2
                .Rows(0).Tag = "HEADER"
                .Rows(1).Tag = "BLANK"
            Else
                .Rows.Count = 0
            End If
            .Rows(0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Rows(0).Locked = True
            .Rows(1).Locked = True
        End With
        Dim i As Integer
        If IsNothing(workingC.Ration.Recipe) = False Then
            Dim CurFeedID As String
            Dim IsComposite As Boolean
            For i = 0 To workingC.Ration.Recipe.Feeds.Count - 1
                ' Any feed entry that is not a clsFeed is treated as composite. This decides
                ' whether its VaryDM cell can be edited.
                If TypeOf workingC.Ration.Recipe.Feeds(i) Is Cattle_Class_Library.clsFeed Then
                    IsComposite = False
                Else
                    IsComposite = True
                End If
                CurFeedID = workingC.Ration.Recipe.FeedID(i)
                Dim Curr_Row As Integer = i + 2
                ' The row tag holds the feed ID. SetUp_FeedInfo_Excess_Rows treats the first row
                ' with an empty tag as the end of the real rows, so every feed row must keep a
                ' non-empty tag.
                fpFeedInfo.Sheets(0).Rows(Curr_Row).Tag = CurFeedID
                fpFeedInfo.Sheets(0).Cells(Curr_Row, 0).Value = GetFeedName(CurFeedID)
                fpFeedInfo.Sheets(0).Cells(Curr_Row, 0).Locked = True
                If IsComposite = False Then
                    fpFeedInfo.Sheets(0).Cells(Curr_Row, 1).CellType = Editable_TF_Cell
                    ' An ordinary feed's VaryDM flag is passed through CultureSpecificVal and
                    ' shown in the editable True/False combo, unlocked so the user can change it.
                    fpFeedInfo.Sheets(0).Cells(Curr_Row, 1).Value = CultureSpecificVal(workingC.Ration.Recipe.Feeds(CurFeedID).VaryDM)
                    fpFeedInfo.Sheets(0).Cells(Curr_Row, 1).Locked = False
                Else
                    ' A composite always shows the single-item False combo and is locked, whatever
                    ' its stored state.
                    fpFeedInfo.Sheets(0).Cells(Curr_Row, 1).CellType = Non_Editable_TF_Cell
                    fpFeedInfo.Sheets(0).Cells(Curr_Row, 1).Value = RM.GetString("False")
                    fpFeedInfo.Sheets(0).Cells(Curr_Row, 1).Locked = True
                End If
                ' The DM and as-fed amounts per animal come from the recipe for
                ' workingC.TotalDMFed. They are passed through DisplayWeight and formatted to
                ' three decimals. Both cells are read-only.
                fpFeedInfo.Sheets(0).Cells(Curr_Row, 2).Value = Format(DisplayWeight(workingC.Ration.Recipe.Get_DMamt(CurFeedID, workingC.TotalDMFed)), "0.000")
                fpFeedInfo.Sheets(0).Cells(Curr_Row, 2).Locked = True
                fpFeedInfo.Sheets(0).Cells(Curr_Row, 2).HorizontalAlignment = CellHorizontalAlignment.Center
                fpFeedInfo.Sheets(0).Cells(Curr_Row, 3).Value = Format(DisplayWeight(workingC.Ration.Recipe.Get_AFamt(CurFeedID, workingC.TotalDMFed)), "0.000")
                fpFeedInfo.Sheets(0).Cells(Curr_Row, 3).Locked = True
                fpFeedInfo.Sheets(0).Cells(Curr_Row, 3).HorizontalAlignment = CellHorizontalAlignment.Center
                ' DM percent is read from clsFeed or clsComposite through the matching cast and
                ' shown to two decimals with a "%" suffix. An entry of any other type leaves the
                ' cell empty.
                If TypeOf workingC.Ration.Recipe.Feeds(CurFeedID) Is Cattle_Class_Library.clsFeed Then
                    fpFeedInfo.Sheets(0).Cells(Curr_Row, 4).Value = Format(DirectCast(workingC.Ration.Recipe.Feeds(CurFeedID), Cattle_Class_Library.clsFeed).DM, "0.00") & "%"
                ElseIf TypeOf workingC.Ration.Recipe.Feeds(CurFeedID) Is Cattle_Class_Library.clsComposite Then
                    fpFeedInfo.Sheets(0).Cells(Curr_Row, 4).Value = Format(DirectCast(workingC.Ration.Recipe.Feeds(CurFeedID), Cattle_Class_Library.clsComposite).DM, "0.00") & "%"
                End If

                fpFeedInfo.Sheets(0).Cells(Curr_Row, 4).Locked = True
                fpFeedInfo.Sheets(0).Cells(Curr_Row, 4).HorizontalAlignment = CellHorizontalAlignment.Center
            Next
        End If

        fpFeedInfo.Sheets(0).Columns(1).Width = 1.4 * fpFeedInfo.Sheets(0).Columns(1).GetPreferredWidth
        ' The per-animal DM column is shown only for batch sheets based on number of animals.
        ' Otherwise it is hidden, and its width is not recomputed.
        If workingC.BatchSheet_NumAnimals = True Then
            fpFeedInfo.Sheets(0).Columns(2).Visible = True
            fpFeedInfo.Sheets(0).Columns(2).Width = 1.4 * fpFeedInfo.Sheets(0).Columns(2).GetPreferredWidth
        Else
            fpFeedInfo.Sheets(0).Columns(2).Visible = False
        End If
        ' Columns 3 and 4 are widened to 1.4 times their preferred width.
        For i = 3 To fpFeedInfo.Sheets(0).Columns.Count - 1
            fpFeedInfo.Sheets(0).Columns(i).Width = 1.4 * fpFeedInfo.Sheets(0).Columns(i).GetPreferredWidth
        Next

        fpFeedInfo.FocusRenderer = noFocus
        fpFeedInfo.HorizontalScrollBarPolicy = ScrollBarPolicy.AsNeeded

        'Now, Let's do everything related to Batches 
        ''''''''''''''''''''''''''''''''''''''''''''
        If (workingC.BatchSheet_NumAnimals = True) Then
            cboBatchSheetType.SelectedIndex = 0
            SetUpBatchType(True)
        Else
            cboBatchSheetType.SelectedIndex = 1
            SetUpBatchType(False)
        End If

        ' The fonts are applied again after SetUpBatchType, and fpBatchInfo gets its font here for
        ' the first time in this method.
        fpFeedingFractions.Font = My.Settings.ProgramFont
        fpRounding.Font = My.Settings.ProgramFont
        fpFeedInfo.Font = My.Settings.ProgramFont
        fpBatchInfo.Font = My.Settings.ProgramFont

        ' Padding runs last, after every grid has its real rows, because each padding routine
        ' counts the existing visible rows before it adds blank ones.
        Size_Batch_Tab()

    End Sub

    ''' <summary>
    ''' Pads each grid with blank rows, then stretches its columns through AppearanceFunctions.
    ''' fpFeedInfo gets ExtendAllColumns first and then ExtendColumn on column 0.
    ''' </summary>
    Sub Size_Batch_Tab()

        SetUp_FeedingFractions_Excess_Rows()
        AppearanceFunctions.ExtendColumn(fpFeedingFractions, 0, 0, False)
        SetUp_Rounding_Excess_Rows()
        AppearanceFunctions.ExtendColumn(fpRounding, 0, 0, False)
        SetUp_FeedInfo_Excess_Rows()
        AppearanceFunctions.ExtendAllColumns(fpFeedInfo, 0, Nothing, True, True)
        SetUp_BatchInfo_Excess_Rows()
        AppearanceFunctions.ExtendColumn(fpBatchInfo, 0, 0, False)
        AppearanceFunctions.ExtendColumn(fpFeedInfo, 0, 0, False)

    End Sub

    ''' <summary>
    ''' The number of rows that fit comes from NumRowsToFit. The visible rows before the "Last Row"
    ''' tag are counted, and the shortfall is appended as blank rows after the tagged row. Example:
    ''' 12 rows fit, and rows 0 to 5 are visible before the tag in row 6, so RowCnt = 6 and
    ''' Extra_Rows = 6. A 7-row sheet grows to 13, and rows 7 to 12 are blanked.
    ''' </summary>
    Sub SetUp_FeedingFractions_Excess_Rows()

        Dim i As Integer
        Dim RowCnt As Integer
        Dim Tot_Rows As Integer
        Dim Last_Row_Num As Integer
        Dim Extra_Rows As Integer

        Tot_Rows = AppearanceFunctions.NumRowsToFit(fpFeedingFractions)

        If fpFeedingFractions.ActiveSheet.Rows.Count > 0 Then
            RowCnt = 0
            For i = 0 To fpFeedingFractions.ActiveSheet.Rows.Count - 1
                ' CStr of a missing tag gives "", so untagged rows compare without error and are
                ' counted if visible.
                If CStr(fpFeedingFractions.ActiveSheet.Rows(i).Tag) = "Last Row" Then
                    'this is the end marker
                    'so do nothing
                    Last_Row_Num = i
                    Exit For
                Else
                    If fpFeedingFractions.ActiveSheet.Rows(i).Visible = True Then
                        RowCnt = RowCnt + 1
                    End If
                End If
            Next

            ' When padding is added, the vertical scroll bar is forced on. When the real rows
            ' already fill the area, it appears only as needed.
            If RowCnt < Tot_Rows Then
                Extra_Rows = Tot_Rows - RowCnt
                fpFeedingFractions.ActiveSheet.Rows.Count = fpFeedingFractions.ActiveSheet.Rows.Count + Extra_Rows
                For i = Last_Row_Num + 1 To (Last_Row_Num + 1 + Extra_Rows - 1)
                    SetUp_Blank_FeedingFractions_Row(i)
                Next
                fpFeedingFractions.VerticalScrollBarPolicy = ScrollBarPolicy.Always
            Else
                fpFeedingFractions.VerticalScrollBarPolicy = ScrollBarPolicy.AsNeeded
            End If
        Else
            'need to create all the rows
            fpFeedingFractions.ActiveSheet.Rows.Count = Tot_Rows
            For i = 0 To Tot_Rows - 1
                SetUp_Blank_FeedingFractions_Row(i)
            Next
            fpFeedingFractions.VerticalScrollBarPolicy = ScrollBarPolicy.Always
        End If

    End Sub

    ''' <summary>
    ''' Turns every cell of the given row into a locked text cell holding a single space, so padding
    ''' rows cannot be edited.
    ''' </summary>
    Sub SetUp_Blank_FeedingFractions_Row(ByVal Row As Integer)

        Dim Txt_Cell_Type As New FarPoint.Win.Spread.CellType.TextCellType
        Dim c As Integer

        With fpFeedingFractions.ActiveSheet

            If (.Rows.Count - 1 < Row) Then
                .Rows.Count = Row - 1
            End If

            For c = 0 To .Columns.Count - 1
                .Cells(Row, c).CellType = Txt_Cell_Type
                .Cells(Row, c).Text = " "
                .Cells(Row, c).Locked = True
            Next

        End With

    End Sub

    ''' <summary>
    ''' Same padding scheme as the feeding-fraction grid, with row 5's "Last Row" tag as the end
    ''' marker. Example: 10 rows fit and rows 0 to 4 are counted, so 5 blank rows are appended from
    ''' row 6 onward.
    ''' </summary>
    Sub SetUp_Rounding_Excess_Rows()

        Dim i As Integer
        Dim RowCnt As Integer
        Dim Tot_Rows As Integer
        Dim Last_Row_Num As Integer
        Dim Extra_Rows As Integer

        Tot_Rows = AppearanceFunctions.NumRowsToFit(fpRounding)

        If fpRounding.ActiveSheet.Rows.Count > 0 Then
            RowCnt = 0
            For i = 0 To fpRounding.ActiveSheet.Rows.Count - 1
                If CStr(fpRounding.ActiveSheet.Rows(i).Tag) = "Last Row" Then
                    'this is the end marker
                    'so do nothing
                    Last_Row_Num = i
                    Exit For
                Else
                    If fpRounding.ActiveSheet.Rows(i).Visible = True Then
                        RowCnt = RowCnt + 1
                    End If
                End If
            Next

            If RowCnt < Tot_Rows Then
                Extra_Rows = Tot_Rows - RowCnt
                fpRounding.ActiveSheet.Rows.Count = fpRounding.ActiveSheet.Rows.Count + Extra_Rows
                For i = Last_Row_Num + 1 To (Last_Row_Num + 1 + Extra_Rows - 1)
                    SetUp_Blank_Rounding_Row(i)
                Next
                fpRounding.VerticalScrollBarPolicy = ScrollBarPolicy.Always
            Else
                fpRounding.VerticalScrollBarPolicy = ScrollBarPolicy.AsNeeded
            End If
        Else
            'need to create all the rows
            fpRounding.ActiveSheet.Rows.Count = Tot_Rows
            For i = 0 To Tot_Rows - 1
                SetUp_Blank_Rounding_Row(i)
            Next
            fpRounding.VerticalScrollBarPolicy = ScrollBarPolicy.Always
        End If

    End Sub

    ''' <summary>
    ''' Locks the given rounding-grid row and blanks every cell with a single-space text cell.
    ''' </summary>
    Sub SetUp_Blank_Rounding_Row(ByVal Row As Integer)

        Dim Txt_Cell_Type As New FarPoint.Win.Spread.CellType.TextCellType
        Dim c As Integer

        With fpRounding.ActiveSheet

            If (.Rows.Count - 1 < Row) Then
                .Rows.Count = Row - 1
            End If

            For c = 0 To .Columns.Count - 1
                .Cells(Row, c).CellType = Txt_Cell_Type
                .Cells(Row, c).Text = " "
                .Cells(Row, c).Locked = True
            Next

        End With

    End Sub

    ''' <summary>
    ''' Unlike the other grids, the end of the real rows here is the first row whose tag is empty,
    ''' because the header, spacer and feed rows all carry tags. Example: 3 feeds give 5 tagged
    ''' rows. No empty tag is found, so Last_Row_Num becomes 4. If 10 rows fit, 5 blank rows are
    ''' appended as rows 5 to 9.
    ''' </summary>
    Sub SetUp_FeedInfo_Excess_Rows()

        Dim i As Integer
        Dim RowCnt As Integer
        Dim Tot_Rows As Integer
        Dim Last_Row_Num As Integer = -1
        Dim Extra_Rows As Integer

        Tot_Rows = AppearanceFunctions.NumRowsToFit(fpFeedInfo)

        If fpFeedInfo.ActiveSheet.Rows.Count > 0 Then
            RowCnt = 0
            For i = 0 To fpFeedInfo.ActiveSheet.Rows.Count - 1
                If CStr(fpFeedInfo.ActiveSheet.Rows(i).Tag) = "" Then
                    'this is the end marker
                    Last_Row_Num = i
                    Exit For
                Else
                    If fpFeedInfo.ActiveSheet.Rows(i).Visible = True Then
                        RowCnt = RowCnt + 1
                    End If
                End If
            Next

            ' If every row is tagged, the last existing row index is used as the end marker, so
            ' padding starts right after it.
            If Last_Row_Num < 0 Then
                Last_Row_Num = fpFeedInfo.ActiveSheet.Rows.Count - 1
            End If

            ' RowCnt counts only visible tagged rows. A hidden feed row therefore adds one more
            ' padding row.
            If RowCnt < Tot_Rows Then
                Extra_Rows = Tot_Rows - RowCnt
                fpFeedInfo.ActiveSheet.Rows.Count = fpFeedInfo.ActiveSheet.Rows.Count + Extra_Rows
                For i = Last_Row_Num + 1 To (Last_Row_Num + 1 + Extra_Rows - 1)
                    SetUp_Blank_FeedInfo_Row(i)
                Next
                fpFeedInfo.VerticalScrollBarPolicy = ScrollBarPolicy.Always
            Else
                fpFeedInfo.VerticalScrollBarPolicy = ScrollBarPolicy.AsNeeded
            End If
        Else
            'need to create all the rows
            fpFeedInfo.ActiveSheet.Rows.Count = Tot_Rows
            For i = 0 To Tot_Rows - 1
                SetUp_Blank_FeedInfo_Row(i)
            Next
            fpFeedInfo.VerticalScrollBarPolicy = ScrollBarPolicy.Always
        End If

    End Sub

    ''' <summary>
    ''' Makes the given feed-info row a locked row of single-space text cells. The row gets no tag,
    ''' so a later scan stops at the first such row.
    ''' </summary>
    Sub SetUp_Blank_FeedInfo_Row(ByVal Row As Integer)

        Dim Txt_Cell_Type As New FarPoint.Win.Spread.CellType.TextCellType
        Dim c As Integer

        With fpFeedInfo.ActiveSheet

            If (.Rows.Count - 1 < Row) Then
                .Rows.Count = Row - 1
            End If

            For c = 0 To .Columns.Count - 1
                .Cells(Row, c).CellType = Txt_Cell_Type
                .Cells(Row, c).Text = " "
                .Cells(Row, c).Locked = True
            Next

        End With

    End Sub

    ''' <summary>
    ''' Pads fpBatchInfo the same way, using a row tagged "Last Row" as the end marker. That tag is
    ''' not set in this file. If no row carries it, Last_Row_Num stays 0 and the blank rows are
    ''' written from row 1.
    ''' </summary>
    Sub SetUp_BatchInfo_Excess_Rows()

        Dim i As Integer
        Dim RowCnt As Integer
        Dim Tot_Rows As Integer
        Dim Last_Row_Num As Integer
        Dim Extra_Rows As Integer

        Tot_Rows = AppearanceFunctions.NumRowsToFit(fpBatchInfo)

        If fpBatchInfo.ActiveSheet.Rows.Count > 0 Then
            RowCnt = 0
            For i = 0 To fpBatchInfo.ActiveSheet.Rows.Count - 1
                If CStr(fpBatchInfo.ActiveSheet.Rows(i).Tag) = "Last Row" Then
                    'this is the end marker
                    'so do nothing
                    Last_Row_Num = i
                    Exit For
                Else
                    If fpBatchInfo.ActiveSheet.Rows(i).Visible = True Then
                        RowCnt = RowCnt + 1
                    End If
                End If
            Next

            If RowCnt < Tot_Rows Then
                Extra_Rows = Tot_Rows - RowCnt
                fpBatchInfo.ActiveSheet.Rows.Count = fpBatchInfo.ActiveSheet.Rows.Count + Extra_Rows
                For i = Last_Row_Num + 1 To (Last_Row_Num + 1 + Extra_Rows - 1)
                    SetUp_Blank_BatchInfo_Row(i)
                Next
                fpBatchInfo.VerticalScrollBarPolicy = ScrollBarPolicy.Always
            Else
                fpBatchInfo.VerticalScrollBarPolicy = ScrollBarPolicy.AsNeeded
            End If
        Else
            'need to create all the rows
            fpBatchInfo.ActiveSheet.Rows.Count = Tot_Rows
            For i = 0 To Tot_Rows - 1
                SetUp_Blank_BatchInfo_Row(i)
            Next
            fpBatchInfo.VerticalScrollBarPolicy = ScrollBarPolicy.Always
        End If

        ' The batch grid gets the same focus renderer that was given to fpFeedInfo.
        fpBatchInfo.FocusRenderer = noFocus

    End Sub

    ''' <summary>
    ''' Locks the given batch-info row and blanks every cell with a single-space text cell.
    ''' </summary>
    Sub SetUp_Blank_BatchInfo_Row(ByVal Row As Integer)

        Dim Txt_Cell_Type As New FarPoint.Win.Spread.CellType.TextCellType
        Dim c As Integer

        With fpBatchInfo.ActiveSheet

            If (.Rows.Count - 1 < Row) Then
                .Rows.Count = Row - 1
            End If

            For c = 0 To .Columns.Count - 1
                .Cells(Row, c).CellType = Txt_Cell_Type
                .Cells(Row, c).Text = " "
                .Cells(Row, c).Locked = True
            Next

        End With

    End Sub

    ''' <summary>
    ''' Index 0 in the combo selects the number-of-animals mode, and any other index, including -1
    ''' after a clear, selects the batch-size mode.
    ''' </summary>
    Private Sub cboBatchSheetType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboBatchSheetType.SelectedIndexChanged
        If cboBatchSheetType.SelectedIndex = 0 Then
            SetUpBatchType(True)
        Else
            SetUpBatchType(False)
        End If
    End Sub
End Class

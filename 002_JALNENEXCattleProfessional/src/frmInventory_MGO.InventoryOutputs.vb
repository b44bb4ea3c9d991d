' Fills the inventory outputs grid with one row per feed in FeedIDs, comparing the daily amount
' each feed's stock can supply with what the selected cattle groups' rations consume, plus a blank
' separator row and a totals row. SetUp_InventoryOutputs computes every value and then calls
' Format_InventoryOutputs, which sizes the columns and calls SetUp_InventoryOutputs_Excess_Rows,
' which pads the grid using SetUp_InventoryOutputs_Blank_Row. While a rebuild runs, SettingUp is
' True, and the radio-button handlers, which rebuild on change, do nothing. When optimized groups
' are shown, each feed's balance is also stored in opt_FeedBalances. A separate path builds a
' printable preview from InvOutputsTable.
Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

Imports JALNENEX.Cattle_Class_Library
Imports JALNENEX.Cattle_Class_Library.RationBalancer.clsRationBalancer

Partial Public Class frmInventory_MGO
    Inherits System.Windows.Forms.Form

    'Inventory Outputs 
    '===========================

    Public Sub SetUp_InventoryOutputs()
        'set up the inventory outputs spreadsheet
        '------------------------------------
        Dim TotalRows As Integer
        ' Holds whatever FarmDB_Get_Feed returns; it is read as clsFeed when it is one and is
        ' otherwise cast to clsComposite, so any other type would fail at the cast.
        Dim cAmount As Object
        Dim cFormulated, cBalance, cLastFed, cTotalCost, cMaxDailyUse As NumberCellType
        ' Per-feed working values, overwritten or reset on every pass of the feed loop.
        Dim FeedDM, FeedPrice, AvailTon, ShrinkPct, DailyAmt, TotAmt, FeedBalance, DaysLeft, DailyCost As Single
        Dim AvailDays As Integer
        ' Running sums for the totals row; Days Left has no total because a sum of days means
        ' nothing.
        Dim MaxDailyUseTotal As Single = 0
        Dim FormulatedTotal As Single = 0
        Dim BalanceTotal As Single = 0
        Dim TotalCostTotal As Single = 0

        ' Starts empty, so when Original is not selected and there are no optimized groups, every
        ' feed gets zero formulated use, zero cost and "-" for days left.
        Dim TotalCattle As List(Of clsCattle) = New List(Of clsCattle)
        ' Set only when optimized groups are used, and decides whether opt_FeedBalances is filled
        ' below.
        Dim FoundOptBalances As Boolean = False

        cFormulated = New NumberCellType
        cBalance = New NumberCellType
        cTotalCost = New NumberCellType
        cLastFed = New NumberCellType
        cMaxDailyUse = New NumberCellType

        With cFormulated
            .DecimalPlaces = 2
            .MinimumValue = 0
        End With

        ' Balance has no minimum because it is inventory supply minus formulated use and goes
        ' negative when rations use more than the stock supports.
        With cBalance
            .DecimalPlaces = 2
        End With

        With cTotalCost
            .DecimalPlaces = 2
            .MinimumValue = 0
        End With

        With cLastFed
            .DecimalPlaces = 1
            .MinimumValue = 0
        End With

        With cMaxDailyUse
            .DecimalPlaces = 2
            .MinimumValue = 0
        End With

        ' Raised so the CheckedChanged handlers ignore events while the grid is rebuilt.
        SettingUp = True

        fpInventoryOutputs.Font = My.MySettingsProperty.Settings.ProgramFont

        fpInventoryOutputs.Sheets(0).AlternatingRows(0).BackColor = My.Settings.OddRowColor
        fpInventoryOutputs.Sheets(0).AlternatingRows(1).BackColor = My.Settings.EvenRowColor
        fpInventoryOutputs.Sheets(0).GrayAreaBackColor = Color.White

        fpInventoryOutputs.VerticalScrollBarPolicy = ScrollBarPolicy.AsNeeded
        fpInventoryOutputs.Sheets(0).SheetCornerStyle.BackColor = Color.WhiteSmoke
        fpInventoryOutputs.Sheets(0).RowHeader.Columns(0).BackColor = Color.WhiteSmoke

        With fpInventoryOutputs.Sheets(0)
            'six columns, max days w/o reload & feed name & totals row
            .Columns.Count = 6
            ' Two rows beyond the feeds: a blank separator at index FeedIDs.Count and the totals
            ' row at FeedIDs.Count + 1.
            .Rows.Count = FeedIDs.Count + 2 'totals row and days without reloading
            .ColumnHeader.Visible = True
            .RowHeader.Visible = True
            ' Header row 0 holds column names, row 1 holds the weight unit spanning the three
            ' weight columns; Days Left, Total Cost and column 5 span both header rows.
            .ColumnHeader.Rows.Count = 2

            .ColumnHeader.Cells(0, 0).Text = RM.GetString("Max. Daily Use")
            .ColumnHeader.Cells(0, 1).Text = RM.GetString("Formulated")
            .ColumnHeader.Cells(0, 2).Text = RM.GetString("Balance")
            If My.Settings.Metric = True Then
                .ColumnHeader.Cells(1, 0).Text = "(" & RM.GetString("kg/day") & ")"
                .ColumnHeader.Cells(1, 0).ColumnSpan = 3
            Else
                .ColumnHeader.Cells(1, 0).Text = "(" & RM.GetString("lbs/day") & ")"
                .ColumnHeader.Cells(1, 0).ColumnSpan = 3
            End If

            .ColumnHeader.Cells(0, 3).Text = RM.GetString("Days Left")
            .ColumnHeader.Cells(0, 3).RowSpan = 2
            .ColumnHeader.Cells(0, 4).Text = RM.GetString("Total Cost") & " (" & My.Settings.CurrencyUnits & RM.GetString("/day") & ")"
            .ColumnHeader.Cells(0, 4).RowSpan = 2
            .ColumnHeader.Cells(0, 5).RowSpan = 2

            ' Original groups are used when that radio is checked; otherwise optimized groups only
            ' if any exist, and only then is opt_FeedBalances replaced with a new dictionary, so
            ' it keeps its old contents in the other cases.
            If rad_IO_Original.Checked = True Then
                TotalCattle = MGO.inv_orgCattle
            ElseIf MGO.inv_optCattle.Count > 0 Then
                TotalCattle = MGO.inv_optCattle
                FoundOptBalances = True
                opt_FeedBalances = New Dictionary(Of String, Single)
            End If

            If FeedIDs.Count > 0 Then
                For j As Integer = 0 To FeedIDs.Count - 1
                    ' The row tag keeps the full feed ID while the row header shows the shorter
                    ' form.
                    .Rows(j).Tag = FeedIDs(j)
                    .RowHeader.Rows(j).Label = GetSimplestFeedID(FeedIDs(j))

                    'set cell types
                    .Cells(j, 0).CellType = cMaxDailyUse
                    .Cells(j, 1).CellType = cFormulated
                    .Cells(j, 2).CellType = cBalance
                    .Cells(j, 3).CellType = cLastFed
                    .Cells(j, 4).CellType = cTotalCost

                    cAmount = FarmDB_Get_Feed(Farm(FeedIDs.Item(j)))

                    If TypeOf cAmount Is clsFeed Then
                        With CType(cAmount, clsFeed)
                            FeedDM = .DM
                            FeedPrice = .WorkingPrice
                            AvailTon = DisplayTon(.InventoryAmount)
                            AvailDays = .InventoryDays
                            ShrinkPct = .ShrinkPercentage

                            ' DailyAmt is the most per day the inventory supports over its
                            ' InventoryDays after shrink, computed by MGO on a dry-matter or
                            ' as-fed basis to match DM_FeedBasis.
                            If DM_FeedBasis = True Then
                                DailyAmt = MGO.Calculate_DM_Amt_Per_Day(.InventoryAmount, AvailDays, ShrinkPct, FeedDM)
                            Else
                                DailyAmt = MGO.Calculate_AF_Amt_Per_Day(.InventoryAmount, AvailDays, ShrinkPct)
                            End If

                        End With
                    Else
                        With CType(cAmount, clsComposite)
                            FeedDM = .DM
                            FeedPrice = .WorkingPrice
                            AvailTon = DisplayTon(.InventoryAmount)
                            AvailDays = .InventoryDays
                            ShrinkPct = .ShrinkPercentage

                            If DM_FeedBasis = True Then
                                DailyAmt = MGO.Calculate_DM_Amt_Per_Day(.InventoryAmount, AvailDays, ShrinkPct, FeedDM)
                            Else
                                DailyAmt = MGO.Calculate_AF_Amt_Per_Day(.InventoryAmount, AvailDays, ShrinkPct)
                            End If

                        End With
                    End If

                    ' Reset per feed so one feed's sums never carry into the next.
                    TotAmt = 0
                    FeedBalance = 0
                    DaysLeft = 0
                    DailyCost = 0

                    'calculate remaining feed balances--allocate this time
                    'need for each group as separate entity
                    For Each SelCattle As clsCattle In TotalCattle
                        ' Each group adds head count times its ration's per-head amount of this
                        ' feed at the group's TotalDMFed; if the lookup throws, the exception is
                        ' swallowed and that group adds nothing for this feed.
                        Try

                            'Calculate Total Feed Usage
                            If DM_FeedBasis = True Then
                                TotAmt += SelCattle.NumAnimals * SelCattle.Ration.Recipe.Get_DMamt(FeedIDs.Item(j), SelCattle.TotalDMFed)
                            Else
                                TotAmt += SelCattle.NumAnimals * SelCattle.Ration.Recipe.Get_AFamt(FeedIDs.Item(j), SelCattle.TotalDMFed)
                            End If

                        Catch ex As Exception
                        End Try
                    Next

                    ' Positive means the inventory can supply more per day than the rations use;
                    ' negative means the rations use more.
                    FeedBalance = DailyAmt - TotAmt

                    ' Dictionary.Add throws on a key already present, so each feed ID must appear
                    ' only once in FeedIDs when optimized groups are shown.
                    If FoundOptBalances = True Then opt_FeedBalances.Add(FeedIDs.Item(j), FeedBalance)

                    ' Usable stock over daily use: tons are converted back by RetrieveTon, reduced
                    ' by shrink, times 1000, and on DM basis scaled by the DM fraction. Example:
                    ' 10 from RetrieveTon, 5% shrink, 80% DM, TotAmt 400 gives 10 * 0.95 * 1000 *
                    ' 0.8 / 400 = 19 days. With no use, -1 marks the row for a "-" display.
                    If TotAmt > 0 Then
                        If DM_FeedBasis = True Then
                            DaysLeft = RetrieveTon(AvailTon) * (1 - (ShrinkPct / 100)) * 1000 * (FeedDM / 100) / TotAmt
                        Else
                            DaysLeft = RetrieveTon(AvailTon) * (1 - (ShrinkPct / 100)) * 1000 / TotAmt
                        End If
                    Else
                        DaysLeft = -1
                    End If

                    ' Cost is usage per 1000 units times FeedPrice; on DM basis usage is first
                    ' turned back into as-fed by dividing by the DM fraction, e.g. 400 DM at 80%
                    ' DM is 500 as-fed, so cost is 0.5 * FeedPrice.
                    If DM_FeedBasis = True Then
                        DailyCost = (TotAmt / (FeedDM / 100) / 1000) * FeedPrice
                    Else
                        DailyCost = (TotAmt / 1000) * FeedPrice
                    End If

                    ' Values are computed in internal units and converted only for display; totals
                    ' are accumulated unconverted and converted once.
                    .Cells(j, 0).Value = DisplayWeight(DailyAmt)
                    .Cells(j, 1).Value = DisplayWeight(TotAmt)
                    .Cells(j, 2).Value = DisplayWeight(FeedBalance)

                    ' The -1 sentinel cannot be shown in the numeric cell type, so the cell
                    ' switches to text and shows "-".
                    If DaysLeft >= 0 Then
                        .Cells(j, 3).Value = DaysLeft
                    Else
                        .Cells(j, 3).CellType = New TextCellType
                        .Cells(j, 3).Text = "-"
                    End If

                    .Cells(j, 4).Value = DailyCost

                    'Cummulative Totals
                    MaxDailyUseTotal += DailyAmt
                    FormulatedTotal += TotAmt
                    BalanceTotal += FeedBalance
                    TotalCostTotal += DailyCost
                Next

                'have to do this because it's the TotalRows that is actually one less for some stupid reason
                TotalRows = FeedIDs.Count + 2 - 1

                'totals row & headers
                Dim jTextCellType As New TextCellType

                ' The separator row is set to empty text cells so it shows blank rather than
                ' numbers; column 3 is left untouched.
                .RowHeader.Rows(TotalRows - 1).Label = ""

                .Cells(TotalRows - 1, 0).CellType = jTextCellType
                .Cells(TotalRows - 1, 1).CellType = jTextCellType
                .Cells(TotalRows - 1, 2).CellType = jTextCellType
                .Cells(TotalRows - 1, 4).CellType = jTextCellType

                .Cells(TotalRows - 1, 0).Text = ""
                .Cells(TotalRows - 1, 1).Text = ""
                .Cells(TotalRows - 1, 2).Text = ""
                .Cells(TotalRows - 1, 4).Text = ""

                .RowHeader.Rows(TotalRows).Label = RM.GetString("Totals")

                ' The totals row reuses the numeric cell types from the feed rows; column 3 gets
                ' no value since days are not summed.
                .Cells(TotalRows, 0).CellType = cMaxDailyUse
                .Cells(TotalRows, 1).CellType = cFormulated
                .Cells(TotalRows, 2).CellType = cBalance
                .Cells(TotalRows, 4).CellType = cTotalCost

                .Cells(TotalRows, 0).Value = DisplayWeight(MaxDailyUseTotal)
                .Cells(TotalRows, 1).Value = DisplayWeight(FormulatedTotal)
                .Cells(TotalRows, 2).Value = DisplayWeight(BalanceTotal)
                .Cells(TotalRows, 4).Value = TotalCostTotal

            Else
                ' With no feeds, the count is dropped to zero and back to one so the sheet keeps a
                ' single new row.
                .Rows.Count = 0
                .Rows.Count = 1
            End If

            'set all other fonts, etc
            '--------------------------------
            Format_InventoryOutputs()

        End With

        ' Cleared only after formatting and row padding finish, so the handlers stay inactive
        ' through the whole rebuild.
        SettingUp = False

    End Sub

    ''' <summary>
    ''' Sizes the row header from the longest non-empty label: factor 1.25 below 25 characters, 1.1
    ''' from 25 up. Example: 10 characters at font size 9 gives 1.25 * 10 * 9 = 112.5, which CInt
    ''' rounds to 112.
    ''' </summary>
    Public Sub Format_InventoryOutputs()
        '---------------------
        'formatting routine
        '---------------------
        Dim MaxChars As Integer = 0
        Dim ColWidths(5) As Integer

        With fpInventoryOutputs.Sheets(0)
            For i As Integer = 0 To .Rows.Count - 1
                If .RowHeader.Rows(i).Label <> "" Then
                    MaxChars = Math.Max(.RowHeader.Rows(i).Label.Length, MaxChars)
                End If
            Next

            If MaxChars < 25 Then
                .RowHeader.Columns(0).Width = CInt(1.25 * MaxChars * fpInventoryOutputs.Font.Size)
            Else
                .RowHeader.Columns(0).Width = CInt(1.1 * MaxChars * fpInventoryOutputs.Font.Size)
            End If

            'column ID=0 Max Use
            .Columns(0).Width = 1.1 * GetColWidth(fpInventoryOutputs, 0, 0)
            .Columns(0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Columns(0).VerticalAlignment = CellVerticalAlignment.Center

            'column ID=1 Formulated
            .Columns(1).Width = 1.1 * GetColWidth(fpInventoryOutputs, 1, 0)
            .Columns(1).HorizontalAlignment = CellHorizontalAlignment.Center
            .Columns(1).VerticalAlignment = CellVerticalAlignment.Center

            'column ID=2 Balance
            .Columns(2).Width = 1.1 * GetColWidth(fpInventoryOutputs, 2, 0)
            .Columns(2).HorizontalAlignment = CellHorizontalAlignment.Center
            .Columns(2).VerticalAlignment = CellVerticalAlignment.Center

            'column ID=3 days left
            .Columns(3).Width = 1.1 * GetColWidth(fpInventoryOutputs, 3, 0)
            .Columns(3).HorizontalAlignment = CellHorizontalAlignment.Center
            .Columns(3).VerticalAlignment = CellVerticalAlignment.Center

            'column ID=4 Total Cost per day
            .Columns(4).Width = 1.1 * GetColWidth(fpInventoryOutputs, 4, 0)
            .Columns(4).HorizontalAlignment = CellHorizontalAlignment.Center
            .Columns(4).VerticalAlignment = CellVerticalAlignment.Center
        End With

        ' Padding runs after sizing, then ExtendColumn is called on the grid.
        SetUp_InventoryOutputs_Excess_Rows()
        ExtendColumn(fpInventoryOutputs, 999, 0, False)

    End Sub

    ''' <summary>
    ''' Pads the grid with blank, locked rows up to the number that fits on screen, so the table
    ''' fills its area.
    ''' </summary>
    Public Sub SetUp_InventoryOutputs_Excess_Rows()
        Dim NumRows As Integer = NumRowsToFit(fpInventoryOutputs)

        'set-up extra rows + add an extra blank row at end of the 
        'filled rows and cols if needed so that there is at most one blank row at the end
        If fpInventoryOutputs.ActiveSheet.Rows.Count > 0 Then
            ' Counts rows up to and including the first whose trimmed label equals the localized
            ' "Total", or every row if none matches.
            Dim RowValue As Integer = 0

            For i As Integer = 0 To fpInventoryOutputs.ActiveSheet.Rows.Count - 1
                If Trim(fpInventoryOutputs.ActiveSheet.Rows(i).Label) <> RM.GetString("Total") Then
                    RowValue += 1
                Else
                    RowValue += 1
                    Exit For
                End If
            Next

            ' When the filled rows do not reach the visible count, the sheet grows to NumRows and
            ' the added rows are blanked; otherwise the content overflows and the scroll bar
            ' appears as needed.
            If RowValue < NumRows Then
                fpInventoryOutputs.ActiveSheet.Rows.Count = NumRows

                For i As Integer = RowValue To NumRows - 1
                    SetUp_InventoryOutputs_Blank_Row(i)
                Next

                'don't show scroll bar because obsucures last field in spreadsheet
                fpInventoryOutputs.VerticalScrollBarPolicy = ScrollBarPolicy.Never
            Else
                fpInventoryOutputs.VerticalScrollBarPolicy = ScrollBarPolicy.AsNeeded
            End If
        Else
            ' An empty sheet is filled entirely with blank rows.
            fpInventoryOutputs.ActiveSheet.Rows.Count = NumRows

            For i As Integer = 0 To NumRows - 1
                SetUp_InventoryOutputs_Blank_Row(i)
            Next

            fpInventoryOutputs.VerticalScrollBarPolicy = ScrollBarPolicy.Never
        End If

    End Sub

    ''' <summary>
    ''' Clears all six cells of row x and locks it so the padding row cannot be edited.
    ''' </summary>
    Public Sub SetUp_InventoryOutputs_Blank_Row(ByVal x As Integer)
        'extra rows to create a spreadsheet with desired overall table size

        Dim cCheck As New CheckBoxCellType

        'the spreadsheet itself
        With fpInventoryOutputs.ActiveSheet
            If .Rows.Count - 1 < x Then .Rows.Count = x - 1

            'set the cells to gen_text
            .Cells(x, 0).Text = ""
            .Cells(x, 1).Text = ""
            .Cells(x, 2).Text = ""
            .Cells(x, 3).Text = ""
            .Cells(x, 4).Text = ""
            .Cells(x, 5).Text = ""

            ' A single space rather than an empty string, so the row header shows no number and
            ' the label is not empty.
            .Rows(x).Label = " "
            .Rows(x).Locked = True
        End With

    End Sub

    ''' <summary>
    ''' Both radio handlers store whether original groups are selected in IO_OriginalGrps and
    ''' rebuild the grid, but only outside a rebuild.
    ''' </summary>
    Private Sub rad_IO_Original_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rad_IO_Original.CheckedChanged
        If SettingUp = False Then
            IO_OriginalGrps = rad_IO_Original.Checked
            SetUp_InventoryOutputs()
        End If
    End Sub

    Private Sub rad_IO_Optimized_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rad_IO_Optimized.CheckedChanged
        If SettingUp = False Then
            IO_OriginalGrps = rad_IO_Original.Checked
            SetUp_InventoryOutputs()
        End If
    End Sub

    ''' <summary>
    ''' The report follows the radio selection at the moment of the click.
    ''' </summary>
    Private Sub btnView_IO_Report_Click(sender As Object, e As EventArgs) Handles btnView_IO_Report.Click
        Create_Inv_Outputs_Report(rad_IO_Original.Checked, MGO)
    End Sub

    ''' <summary>
    ''' Builds the table first, then clears the preview document, sets margins (2 inch top, left and
    ''' right, 1 inch bottom) and a page header, and places the table in the body.
    ''' </summary>
    Public Sub Create_Inv_Outputs_Report(Original As Boolean, ByVal MGO As clsMultiGroupOptimizer)
        Dim TheRndrTable As C1.C1Preview.RenderTable = InvOutputsTable(MGO, Original)

        With Me.DocInvOutputs
            .Clear()
            .Stacking = C1.C1Preview.StackingRulesEnum.BlockTopToBottom
            .PageLayout.PageSettings.TopMargin = New C1.C1Preview.Unit(2, C1.C1Preview.UnitTypeEnum.Inch)
            .PageLayout.PageSettings.BottomMargin = New C1.C1Preview.Unit(1, C1.C1Preview.UnitTypeEnum.Inch)
            .PageLayout.PageSettings.LeftMargin = New C1.C1Preview.Unit(2, C1.C1Preview.UnitTypeEnum.Inch)
            .PageLayout.PageSettings.RightMargin = New C1.C1Preview.Unit(2, C1.C1Preview.UnitTypeEnum.Inch)

            Dim Header As New C1.C1Preview.RenderTable

            Header.Cells(0, 0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
            Header.Cells(0, 0).SpanCols = 3
            Header.Cells(0, 0).Style.Font = New System.Drawing.Font(Header.Style.Font.Name, Header.Style.Font.Size, FontStyle.Bold)
            Header.Cells(0, 0).Text = RM.GetString("Inventory Outputs Report")

            ' With a farm name, row 1 shows the name left and the date right; without one, the
            ' date is centred across the three header columns.
            If Farm.Name <> "" Then
                Header.Cells(1, 0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Left
                Header.Cells(1, 0).Style.Font = New System.Drawing.Font(Header.Style.Font.Name, Header.Style.Font.Size, FontStyle.Bold)
                Header.Cells(1, 0).Text = Farm.Name

                Header.Cells(1, 2).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Right
                Header.Cells(1, 2).Style.Font = New System.Drawing.Font(Header.Style.Font.Name, Header.Style.Font.Size, FontStyle.Bold)
                Header.Cells(1, 2).Text = Format(Now, "Short Date")
            Else
                Header.Cells(1, 0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                Header.Cells(1, 0).SpanCols = 3
                Header.Cells(1, 0).Style.Font = New System.Drawing.Font(Header.Style.Font.Name, Header.Style.Font.Size, FontStyle.Bold)
                Header.Cells(1, 0).Text = Format(Now, "Short Date")
            End If

            Header.Rows(0).Height = New C1.C1Preview.Unit(0.75, C1.C1Preview.UnitTypeEnum.Inch)
            Header.Rows(1).Height = New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Inch)

            .PageLayout.PageHeader = Header

            ' The table is placed at an absolute position, 2 inches across and 3.5 inches down.
            Dim x As Single = 2
            Dim y As Single = 3.5
            TheRndrTable.X = New C1.C1Preview.Unit(x, C1.C1Preview.UnitTypeEnum.Inch)
            TheRndrTable.Y = New C1.C1Preview.Unit(y, C1.C1Preview.UnitTypeEnum.Inch)

            .Body.Children.Add(TheRndrTable)

        End With

        Me.ppdInvOutputs.StartPosition = FormStartPosition.CenterScreen
        ' The preview dialog takes 85% of the main form's client width and 90% of its height.
        Me.ppdInvOutputs.Size = New Size(0.85 * MainForm.ClientSize.Width, 0.9 * MainForm.ClientSize.Height)

        If Farm.Name <> "" Then
            Me.ppdInvOutputs.Text = RM.GetString("Inventory Ouputs Report") & "(" & Farm.Name & ")"
        Else
            Me.ppdInvOutputs.Text = RM.GetString("Inventory Ouputs Report")
        End If


        ' Any exception from Generate is shown to the user and the dialog is not opened.
        Try
            Me.DocInvOutputs.Generate()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, Me.ppdInvOutputs.Text)
            Exit Sub
        End Try
        Me.ppdInvOutputs.ShowDialog()

    End Sub
End Class

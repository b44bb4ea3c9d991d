' Builds the results views of the multi-group optimizer form. One is a printable inventory table
' of daily feed use, balance, days left and cost. The other is a grid comparing each group's
' original and optimized ration. SetUp_Results makes a button for each optimized group and shows
' the first original group, and a button click or SetUp_Results_For_Group refreshes the rations
' grid and the ration outputs for one group. The group on show is held in Results_Location and
' Results_Name, and DM_FeedBasis chooses between dry-matter and as-fed figures throughout.
Imports JALNENEX.Cattle_Class_Library
Imports JALNENEX.Cattle_Class_Library.DAL
Imports C1.C1Preview
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

Partial Public Class frmInventory_MGO
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Location of the group whose rations are on show, set by SetUp_Results and GroupButton_Click;
    ''' together with Results_Name it is the key passed to the MGO group lookups.
    ''' </summary>
    Private Results_Location As String
    Private Results_Name As String


    ''' <summary>
    ''' Returns a print table with a column for each inventory measure and a row for each entry in
    ''' FeedIDs. Original picks inv_orgCattle; otherwise inv_optCattle is used and opt_FeedBalances
    ''' is rebuilt. If there are no optimized groups, the group list stays empty, so every feed
    ''' shows zero formulated use and "-" for days left.
    ''' </summary>
    Public Function InvOutputsTable(ByVal MGO As clsMultiGroupOptimizer, ByVal Original As Boolean) As C1.C1Preview.RenderTable
        Dim feed As Object 'clsfeed or clscomposite
        Dim DM, Price, AmtonHand As Single
        Dim InvDays As Integer
        Dim Shrink As Single
        Dim Amt_Used_Per_Day, Amt_Left_Per_Day, AmtPerDay As Single
        Dim DaysLeft As Single
        Dim Inventory_Feed_Col As Integer
        Dim NumAnimals As Single
        Dim Total_Used_Per_Day, Total_Left_Per_Day, Total_Bal_Per_Day, Total_Cost_Per_Day As Single

        ' Running totals across all feeds, written into the totals row after the loop.
        Total_Used_Per_Day = 0
        Total_Left_Per_Day = 0
        Total_Bal_Per_Day = 0
        Total_Cost_Per_Day = 0
        Dim CalcOptBalances As Boolean = False

        InvOutputsTable = New C1.C1Preview.RenderTable

        With InvOutputsTable
            .Style.Font = New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular)
            ' The two header rows use spans: the label and the last two columns span both rows,
            ' and the units caption under row 1 spans the three amount columns.
            .Cells(0, 0).Text = " "
            .Cells(0, 0).SpanRows = 2
            .Cells(0, 1).Text = RM.GetString("Max. Daily Use")
            .Cells(0, 2).Text = RM.GetString("Formulated")
            .Cells(0, 3).Text = RM.GetString("Balance")
            If My.Settings.Metric Then
                .Cells(1, 1).Text = "(" & RM.GetString("kg/day") & ")"
                .Cells(1, 1).SpanCols = 3
            Else
                .Cells(1, 1).Text = "(" & RM.GetString("lbs/day") & ")"
                .Cells(1, 1).SpanCols = 3
            End If
            .Cells(0, 4).Text = RM.GetString("Days Left")
            .Cells(0, 4).SpanRows = 2
            .Cells(0, 5).Text = RM.GetString("Total Cost") & " (" & My.Settings.CurrencyUnits & RM.GetString("/day") & ")"
            .Cells(0, 5).SpanRows = 2

            Dim GroupstoInclude As List(Of clsCattle) = New List(Of clsCattle)
            If Original Then
                GroupstoInclude = MGO.inv_orgCattle
            Else 'optimized values
                If MGO.inv_optCattle.Count > 0 Then
                    GroupstoInclude = MGO.inv_optCattle
                    CalcOptBalances = True
                    ' Replaced only when optimized groups exist, so a later call with Original set
                    ' to True leaves the previous optimized balances in place. Dictionary.Add
                    ' below throws on a repeated key, so each FeedID may appear only once.
                    opt_FeedBalances = New Dictionary(Of String, Single)
                End If
            End If

            If FeedIDs.Count > 0 Then
                For Inventory_Feed_Col = 0 To FeedIDs.Count - 1
                    ' Feed rows start at row 2, below the two header rows.
                    .Cells(Inventory_Feed_Col + 2, 0).Text = GetSimplestFeedID(FeedIDs(Inventory_Feed_Col))
                    .Cells(Inventory_Feed_Col + 2, 0).CellStyle.Padding.Left = New Unit(0.1, UnitTypeEnum.Inch)
                    .Cells(Inventory_Feed_Col + 2, 0).CellStyle.Padding.Right = New Unit(0.25, UnitTypeEnum.Inch)
                    ' The feed may be a clsFeed or a clsComposite, and both branches read the same
                    ' properties. The maximum daily use comes from the optimizer's per-day
                    ' calculation on the inventory amount, the inventory days and the shrink, with
                    ' DM added for the dry-matter basis.
                    feed = FarmDB_Get_Feed(Farm(FeedIDs(Inventory_Feed_Col)))
                    If TypeOf feed Is clsFeed Then
                        DM = CType(feed, clsFeed).DM
                        Price = CType(feed, clsFeed).WorkingPrice
                        AmtonHand = DisplayTon(CType(feed, clsFeed).InventoryAmount)
                        InvDays = CType(feed, clsFeed).InventoryDays
                        Shrink = CType(feed, clsFeed).ShrinkPercentage
                        If DM_FeedBasis Then
                            Amt_Used_Per_Day = MGO.Calculate_DM_Amt_Per_Day(CType(feed, clsFeed).InventoryAmount, InvDays, Shrink, DM)
                        Else 'feed basis
                            Amt_Used_Per_Day = MGO.Calculate_AF_Amt_Per_Day(CType(feed, clsFeed).InventoryAmount, InvDays, Shrink)
                        End If
                    Else
                        DM = CType(feed, clsComposite).DM
                        Price = CType(feed, clsComposite).WorkingPrice
                        AmtonHand = DisplayTon(CType(feed, clsComposite).InventoryAmount)
                        InvDays = CType(feed, clsComposite).InventoryDays
                        Shrink = CType(feed, clsComposite).ShrinkPercentage
                        If DM_FeedBasis Then
                            Amt_Used_Per_Day = MGO.Calculate_DM_Amt_Per_Day(CType(feed, clsComposite).InventoryAmount, InvDays, Shrink, DM)
                        Else 'feed basis
                            Amt_Used_Per_Day = MGO.Calculate_AF_Amt_Per_Day(CType(feed, clsComposite).InventoryAmount, InvDays, Shrink)
                        End If
                    End If

                    ' Despite its name, NumAnimals sums head count times per-head amount of this
                    ' feed over the groups. It is the formulated daily amount, not a count of
                    ' animals.
                    NumAnimals = 0
                    Amt_Left_Per_Day = 0
                    DaysLeft = 0
                    AmtPerDay = 0
                    ' If the recipe lookup throws for a group, that group adds nothing for this
                    ' feed.
                    For Each Group As clsCattle In GroupstoInclude
                        Try
                            If DM_FeedBasis Then
                                NumAnimals += Group.NumAnimals * Group.Ration.Recipe.Get_DMamt(FeedIDs(Inventory_Feed_Col), Group.TotalDMFed)
                            Else
                                NumAnimals += Group.NumAnimals * Group.Ration.Recipe.Get_AFamt(FeedIDs(Inventory_Feed_Col), Group.TotalDMFed)
                            End If
                        Catch ex As Exception
                            'we get an exception if we're looking at balances before there are any changes
                            'do nothing
                        End Try
                    Next
                    ' The balance is the maximum daily use minus the formulated amount, so a
                    ' negative value means the ration uses more than the inventory allows.
                    Amt_Left_Per_Day = Amt_Used_Per_Day - NumAnimals
                    If CalcOptBalances Then
                        opt_FeedBalances.Add(FeedIDs(Inventory_Feed_Col), Amt_Left_Per_Day)
                    End If
                    If NumAnimals > 0 Then
                        If DM_FeedBasis Then
                            ' Days left is the stock after shrink, times 1000, on the chosen
                            ' basis, divided by daily use. Example: if RetrieveTon gives 10, with
                            ' shrink 5 and DM 50, and 100 is used per day, the result is 10 × 0.95
                            ' × 1000 × 0.5 / 100 = 47.5.
                            DaysLeft = RetrieveTon(AmtonHand) * (1 - Shrink / 100) * 1000 * (DM / 100) / NumAnimals
                        Else 'feed basis
                            DaysLeft = RetrieveTon(AmtonHand) * (1 - Shrink / 100) * 1000 / NumAnimals
                        End If
                    Else
                        ' A negative value marks a feed nobody eats, and it prints as "-" below.
                        DaysLeft = -1
                    End If

                    If DM_FeedBasis Then
                        ' On a DM basis the daily amount is first turned back into as-fed by
                        ' dividing by DM/100, and the price is applied per 1000 units. Example:
                        ' 100 at DM 50 gives 200, then 0.2, and at price 150 the cost is 30.
                        AmtPerDay = (NumAnimals / (DM / 100)) / 1000 * Price
                    Else
                        AmtPerDay = (NumAnimals / 1000) * Price
                    End If

                    .Cells(Inventory_Feed_Col + 2, 1).Text = Format(DisplayWeight(Amt_Used_Per_Day), "0.00")
                    .Cells(Inventory_Feed_Col + 2, 2).Text = Format(DisplayWeight(NumAnimals), "0.00")
                    .Cells(Inventory_Feed_Col + 2, 3).Text = Format(DisplayWeight(Amt_Left_Per_Day), "0.00")
                    If DaysLeft >= 0 Then
                        .Cells(Inventory_Feed_Col + 2, 4).Text = Format(DaysLeft, "0.0")
                    Else
                        .Cells(Inventory_Feed_Col + 2, 4).Text = "-"
                    End If
                    .Cells(Inventory_Feed_Col + 2, 5).Text = Format(DisplayPerTon(AmtPerDay), "0.00")

                    Total_Used_Per_Day += Amt_Used_Per_Day
                    ' Total_Left_Per_Day actually adds up the formulated amounts, and it fills the
                    ' Formulated column of the totals row.
                    Total_Left_Per_Day += NumAnimals
                    Total_Bal_Per_Day += Amt_Left_Per_Day
                    Total_Cost_Per_Day += AmtPerDay
                Next Inventory_Feed_Col

                ' Feeds fill rows 2 to Count+1, row Count+2 is left blank, and totals go in row
                ' Count+3. With three feeds: rows 2 to 4, blank row 5, totals row 6. Days Left has
                ' no total.
                Dim Totals_Row As Integer = FeedIDs.Count + 4 - 1
                .Cells(Totals_Row, 0).Text = RM.GetString("Totals")
                .Cells(Totals_Row, 0).Style.TextAlignHorz = AlignHorzEnum.Center
                .Cells(Totals_Row, 0).Style.TextAlignVert = AlignVertEnum.Center
                .Cells(Totals_Row, 1).Text = Format(DisplayWeight(Total_Used_Per_Day), "0.00")
                .Cells(Totals_Row, 2).Text = Format(DisplayWeight(Total_Left_Per_Day), "0.00")
                .Cells(Totals_Row, 3).Text = Format(DisplayWeight(Total_Bal_Per_Day), "0.00")
                .Cells(Totals_Row, 5).Text = Format(DisplayPerTon(Total_Cost_Per_Day), "0.00")
            End If

            For Row As Integer = 0 To .Rows.Count - 1
                .Rows(Row).Style.TextAlignHorz = AlignHorzEnum.Center
                .Rows(Row).Style.TextAlignVert = AlignVertEnum.Center
            Next
            .Cols(0).Style.TextAlignHorz = AlignHorzEnum.Left
            ' The two header rows and the feed-name column repeat on each printed page.
            .RowGroups(0, 2).Header = TableHeaderEnum.Page
            .ColGroups(0, 1).Header = TableHeaderEnum.Page
            .Width = Unit.Auto
            .ColumnSizingMode = TableSizingModeEnum.Constrained
            .StretchColumns = StretchTableEnum.Proportional
            ' The explicit height is 1 inch for the two header rows plus 0.5 inch for each later
            ' row. With seven rows that is 1 + 5 × 0.5 = 3.5 inches.
            Dim Height As Single
            Height = 0
            .Rows(0).Height = New Unit(0.5, UnitTypeEnum.Inch)
            .Rows(1).Height = New Unit(0.5, UnitTypeEnum.Inch)
            Height += 1
            For Row As Integer = 2 To .Rows.Count - 1
                .Rows(Row).Height = New Unit(0.5, UnitTypeEnum.Inch)
                Height += 0.5
            Next
            .Height = New Unit(Height, UnitTypeEnum.Inch)
            .Style.GridLines.All = New C1.C1Preview.LineDef(Color.Black)
        End With

    End Function


    ''' <summary>
    ''' The group buttons list only optimized groups. The first original group is then shown, so
    ''' inv_orgCattle must hold at least one group or the index below fails.
    ''' </summary>
    Public Sub SetUp_Results()

        Dim btn As New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim txt As New FarPoint.Win.Spread.CellType.TextCellType()
        btn.TwoState = False
        btn.Text = ">>"

        SettingUp = True 'this will prevent the routine from being called multiple times when the data is refreshed

        flpGroups.Controls.Clear()
        flpGroups.BackColor = Color.WhiteSmoke

        If MGO.inv_optCattle.Count > 0 Then
            For i As Integer = 0 To MGO.inv_optCattle.Count - 1
                Dim Gr As clsCattle = MGO.inv_optCattle(i)
                Dim GrName As String = GetSimplestGroupID(Gr)
                ' The tag joins location and name with "^&*". GroupButton_Click splits it on "^"
                ' and strips "&*" from the second part, so the two must stay in step.
                Dim GrTag As String = Gr.Location & "^&*" & Gr.Name

                Dim aButton As New Button
                aButton.Text = GrName
                aButton.Tag = GrTag
                aButton.Height = 30
                ' Buttons are sized to the panel width less a margin, so each group gets its own
                ' line in the flow panel.
                aButton.Width = flpGroups.Width - 10
                aButton.FlatStyle = FlatStyle.System
                aButton.BackColor = Color.WhiteSmoke
                AddHandler aButton.Click, AddressOf GroupButton_Click
                flpGroups.Controls.Add(aButton)
            Next
        End If

        Results_Location = MGO.inv_orgCattle(0).Location
        Results_Name = MGO.inv_orgCattle(0).Name
        SetUp_Results_For_Group(Results_Location, Results_Name)
        Format_Results()
        SettingUp = False
    End Sub
    Public Sub Format_Results_Groups()

    End Sub

    Public Sub SetUp_Results_Groups_Blank_Row(ByVal x As Integer)

    End Sub

    Public Sub SetUp_Results_Groups_Excess_Rows()

    End Sub

    ''' <summary>
    ''' The order is rations grid first, then ration outputs, then overall formatting, and each uses
    ''' the same location and name key.
    ''' </summary>
    Public Sub SetUp_Results_For_Group(ByVal Location As String, ByVal Name As String)
        SetUp_Results_Rations(Location, Name)
        SetUp_Results_RationOutputs(Location, Name)
        Format_Results()
    End Sub

    Private Sub GroupButton_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' For "Pen1^&*Steers", splitting on "^" gives "Pen1" and "&*Steers", and the Replace then
        ' leaves "Steers".
        Dim tagparts() As String = CType(CType(sender, Button).Tag, String).Split(New Char() {"^"c})
        Results_Location = tagparts(0)
        Results_Name = tagparts(1).Replace("&*", "")
        SetUp_Results_For_Group(Results_Location, Results_Name)
    End Sub

    ''' <summary>
    ''' The original and optimized versions of one group are looked up by the same key. Feed rows
    ''' come from the original recipe, and for each feed ID the optimized recipe is asked for its
    ''' amount, using each group's own TotalDMFed.
    ''' </summary>
    Public Sub SetUp_Results_Rations(ByVal Location As String, ByVal Name As String)
        Dim Grcat As clsCattle = MGO.Get_inv_OrgCattle(Location, Name)
        Dim GrOptimized As clsCattle = MGO.Get_inv_OptCattle(Location, Name)

        Dim NumFeeds As Integer = Grcat.Ration.Recipe.Feeds.Count
        Dim FeedID As String
        Dim ftype As String
        Dim DM_Amt, DM_Amt_Opt As Single
        Dim Decimals As String = ""
        Dim CellFormat As String

        Dim textStyle As CellType.TextCellType

        textStyle = New CellType.TextCellType

        lblRations.Text = RM.GetString("Rations") & " (" & GetSimplestGroupID(Location, Name) & ")"

        With fpOptRations.ActiveSheet
            .ColumnHeader.Visible = True
            .RowHeader.Visible = True
            .AlternatingRows(0).BackColor = My.Settings.OddRowColor
            .AlternatingRows(1).BackColor = My.Settings.EvenRowColor
            .RowHeader.AutoText = HeaderAutoText.Blank
            .RowHeader.DefaultStyle.Renderer = erhr
            .Columns.Count = 2
            ' One row per feed, then a blank row and a totals row.
            .Rows.Count = NumFeeds + 2
            .Columns(0).Label = RM.GetString("Original")
            .Columns(1).Label = RM.GetString("Optimized")
            If NumFeeds > 0 Then
                For FeedColIndex As Integer = 0 To NumFeeds - 1
                    FeedID = Grcat.Ration.Recipe.FeedID(FeedColIndex)
                    ftype = Farm(FeedID).FeedType
                    .Rows(FeedColIndex).Label = GetSimplestFeedID(FeedID)
                    ' The label shows the short feed ID, while the Tag keeps the full FeedID used
                    ' for lookups.
                    .Rows(FeedColIndex).Tag = FeedID
                    If DM_FeedBasis Then
                        DM_Amt = Grcat.Ration.Recipe.Get_DMamt(FeedID, Grcat.TotalDMFed)
                        DM_Amt_Opt = GrOptimized.Ration.Recipe.Get_DMamt(FeedID, GrOptimized.TotalDMFed)
                    Else
                        DM_Amt = Grcat.Ration.Recipe.Get_AFamt(FeedID, Grcat.TotalDMFed)
                        DM_Amt_Opt = GrOptimized.Ration.Recipe.Get_AFamt(FeedID, GrOptimized.TotalDMFed)
                    End If
                    Dim FeedCategory As String
                    ' Feed types containing "Min/Vit" or "Additive" share the MinVit decimal
                    ' format. Only an exact "Composites" counts as a composite, and any other type
                    ' counts as a concentrate.
                    If ftype.Contains("Forage") Then
                        FeedCategory = "Forage"
                    ElseIf ftype.Contains("Min/Vit") Then
                        FeedCategory = "MinVit"
                    ElseIf ftype.Contains("Additive") Then
                        FeedCategory = "MinVit"
                    ElseIf ftype = "Composites" Then
                        FeedCategory = "Composite"
                    Else
                        FeedCategory = "Conc"
                    End If
                    Select Case FeedCategory
                        Case "Forage"
                            CellFormat = My.Settings.ForagesDecimalStr
                        Case "Conc"
                            CellFormat = My.Settings.ConcDecimalStr
                        Case "MinVit"
                            CellFormat = My.Settings.MinVitDecimalStr
                        Case "Composite"
                            CellFormat = My.Settings.CompositesDecimalStr
                        Case Else
                            CellFormat = My.Settings.MinVitDecimalStr
                    End Select
                    ' Decimals keeps the longest format string seen, so the totals use the widest
                    ' format among the feeds, for example "0.000" rather than "0.0".
                    If CellFormat.Length > Decimals.Length Then
                        Decimals = CellFormat
                    End If
                    ' Cells are locked, so the grid only displays values.
                    .Cells(FeedColIndex, 0).CellType = textStyle
                    .Cells(FeedColIndex, 0).Text = Format(DisplayWeight(DM_Amt), CellFormat)
                    .Cells(FeedColIndex, 0).HorizontalAlignment = CellHorizontalAlignment.Center
                    .Cells(FeedColIndex, 0).Locked = True
                    .Cells(FeedColIndex, 1).CellType = textStyle
                    .Cells(FeedColIndex, 1).Text = Format(DisplayWeight(DM_Amt_Opt), CellFormat)
                    .Cells(FeedColIndex, 1).HorizontalAlignment = CellHorizontalAlignment.Center
                    .Cells(FeedColIndex, 1).Locked = True
                Next
                'Add Extra Blank Row and Total Row
                Dim Totals_Row As Integer = NumFeeds + 2 - 1
                .Rows(Totals_Row - 1).Label = ""
                .Cells(Totals_Row - 1, 0).Text = ""
                .Cells(Totals_Row - 1, 0).Locked = True
                .Cells(Totals_Row - 1, 1).Text = ""
                .Cells(Totals_Row - 1, 1).Locked = True
                .Rows(Totals_Row).Label = RM.GetString("Totals")
                If DM_FeedBasis Then
                    ' On a DM basis the totals are each group's TotalDMFed; on an as-fed basis the
                    ' recipe converts that total to as-fed.
                    .Cells(Totals_Row, 0).Text = Format(DisplayWeight(Grcat.TotalDMFed), Decimals)
                    .Cells(Totals_Row, 1).Text = Format(DisplayWeight(GrOptimized.TotalDMFed), Decimals)
                Else
                    .Cells(Totals_Row, 0).Text = Format(DisplayWeight(Grcat.Ration.Recipe.Get_TotalAsFed(Grcat.TotalDMFed)), Decimals)
                    .Cells(Totals_Row, 1).Text = Format(DisplayWeight(GrOptimized.Ration.Recipe.Get_TotalAsFed(GrOptimized.TotalDMFed)), Decimals)
                End If
                .Cells(Totals_Row, 0).HorizontalAlignment = CellHorizontalAlignment.Center
                .Cells(Totals_Row, 0).Locked = True
                .Cells(Totals_Row, 1).HorizontalAlignment = CellHorizontalAlignment.Center
                .Cells(Totals_Row, 1).Locked = True
            End If
        End With
        ' Formatting runs after the rows are filled because column widths come from the cell
        ' contents.
        Format_Results_Rations()
    End Sub

    Public Sub Format_Results_Rations()

        Dim sheet As SheetView = fpOptRations.Sheets(0)
        ' The row header and both data columns are set to 1.25 times their measured width. The
        ' padding rows are added before the columns are extended.
        sheet.RowHeader.Columns(0).Width = 1.25 * sheet.RowHeader.Columns(0).GetPreferredWidth

        sheet.Columns(0).Width = 1.25 * AppearanceFunctions.GetColWidth(fpOptRations, 0, 0)
        sheet.Columns(1).Width = 1.25 * AppearanceFunctions.GetColWidth(fpOptRations, 1, 0)

        SetUp_Results_Rations_Excess_Rows()
        AppearanceFunctions.ExtendAllColumns(fpOptRations, 0, Nothing, True, True)
        AppearanceFunctions.ExtendColumn(fpOptRations, 999, 0, False)

    End Sub

    ''' <summary>
    ''' Pads the grid with blank locked rows until it fills the visible area, counting rows up to
    ''' and including the one labelled Totals. If no such label exists, the count becomes the total
    ''' row count.
    ''' </summary>
    Public Sub SetUp_Results_Rations_Excess_Rows()
        Dim NumRowsInView As Integer = AppearanceFunctions.NumRowsToFit(fpOptRations)
        If fpOptRations.ActiveSheet.Rows.Count > 0 Then
            'find number of rows before the totals row
            Dim icount As Integer = 0
            For i As Integer = 0 To fpOptRations.ActiveSheet.Rows.Count - 1
                If Trim(fpOptRations.ActiveSheet.Rows(i).Label) <> RM.GetString("Totals") Then
                    icount += 1
                Else
                    icount += 1
                    Exit For
                End If
            Next
            ' Example: with totals on row 5, icount is 6. If 10 rows fit, the sheet grows to 10
            ' and rows 6 to 9 are blanked, with the vertical scroll bar always shown.
            If icount < NumRowsInView Then
                fpOptRations.ActiveSheet.Rows.Count = NumRowsInView

                For i As Integer = icount To NumRowsInView - 1
                    SetUp_Results_Rations_Blank_Row(i)
                Next

                fpOptRations.VerticalScrollBarPolicy = ScrollBarPolicy.Always
            Else
                fpOptRations.VerticalScrollBarPolicy = ScrollBarPolicy.AsNeeded
            End If
        Else
            ' An empty sheet is filled entirely with blank rows.
            fpOptRations.ActiveSheet.Rows.Count = NumRowsInView
            For i As Integer = 0 To NumRowsInView - 1
                SetUp_Results_Rations_Blank_Row(i)
            Next
            fpOptRations.VerticalScrollBarPolicy = ScrollBarPolicy.Always
        End If
    End Sub

    Public Sub SetUp_Results_Rations_Blank_Row(ByVal x As Integer)
        'one additional column since we 'merged' col A & B so that we could use the CreatePrintLayoutClone function
        With fpOptRations.ActiveSheet
            If .Rows.Count - 1 < x Then
                .Rows.Count = x - 1
            End If
            ' The blank row is cleared in both columns and locked, so nothing can be typed into
            ' the padding.
            .Cells(x, 0).Text = ""
            .Cells(x, 1).Text = ""
            .Rows(x).Locked = True
        End With
    End Sub


End Class

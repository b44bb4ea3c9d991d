' Builds the feeding-sheet grid on the first sheet of fpFeedingSheet for the current working
' ration in workingC. It collects the feeds that have an as-fed amount, orders them by a saved
' order when one exists, and splits each feed's as-fed amount into a main part and a topdress
' part. Each feed's cell format comes from its feed category's decimal setting and rounding. The
' grid gets a name column, a totals column and a value/cumulative column pair for each increment,
' followed by a topdress section and an excluded-feeds section, and Format_Feeding_Sheet_Grid runs
' last. Several parallel lists are index-aligned with FeedingSheet_FeedIDs, so adding or removing
' from one requires the same change in the others.
#Region " imports "

Imports System.Configuration
Imports System.Math
Imports System.Text
Imports System.Data
Imports System.Data.OleDb
Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports MathNet
Imports dotCattle_to_Feedsheets
Imports combit.ListLabel25
Imports combit.ListLabel25.DataProviders

#End Region

Partial Public Class frmRecipes
    Inherits Form

#Region " Methods "

#Region " Setup/Format Grids "


    ''' <summary>
    ''' Fills every cell from workingC and from nudNumOrAmt, which is read as the centre value of
    ''' the increment columns. When workingC is Nothing, it still sizes, colours and clears the grid
    ''' but writes no feed rows.
    ''' </summary>
    Private Sub SetUp_FeedingSheet_Grid()


        Dim TotDryMatter As Single
        Dim EdtPerSchedule, EdtPerAmt As Integer
        Dim FS_PerCent_DayIncrement, SchedIncrement As Integer
        Dim NumIncrements As Integer
        Dim tmpDensityCellType As NumberCellType
        Dim tmpCumDensityCellType As NumberCellType
        Dim totalfedwt As Single
        Dim EdtRow, TotalRow As Integer
        Dim IncrementIsAmt As Boolean
        Dim tmpFeedID As String
        Dim tmpFeedName As String
        Dim tmpFeedTypeStr As String
        Dim tmpDecimalFormat As String
        Dim tmpCellType As NumberCellType
        Dim tmpCumCellType As NumberCellType
        ' Highest decimal count seen across all feeds, used to pick a cell type for the totals row
        ' wide enough for the most precise feed; MaxCumDecimals does the same for the rounded
        ' increment totals.
        Dim MaxDecimals As Integer = 0
        Dim MaxCumDecimals As Integer = 0
        Dim tmpFD_Per_Topdress As Single
        Dim tmpAF As Single
        Dim EdtTotals As Single
        ' Each main-section list below holds one entry per FeedingSheet_FeedIDs entry at the same
        ' index; every later lookup by index depends on that alignment.
        Dim tmpTotalsList As New List(Of Single)
        Dim tmpRoundingList As New List(Of Integer)
        Dim ColumnCellType_List As New List(Of NumberCellType)
        Dim CumCellType_List As New List(Of NumberCellType)
        ' Topdress lists, aligned by index with tmpTopdressFeeds rather than with
        ' FeedingSheet_FeedIDs.
        Dim tmpTotalsList_Topdress As New List(Of Single)
        Dim tmpRoundingList_Topdress As New List(Of Integer)
        Dim ColumnCellType_List_Topdress As New List(Of NumberCellType)
        Dim CumCellType_List_Topdress As New List(Of NumberCellType)
        Dim tmpRounding As Integer
        Dim cum_total As Single
        Dim EdtField As Integer
        ' Starts True and becomes False only when there are no feeds or no dry matter. When False,
        ' the main feed rows and the increment values are skipped.
        Dim FoundTopDress As Boolean = True
        Dim tmpTopdressFeeds As List(Of String)
        Dim tmpDisplayFormat As String
        Dim i, j As Integer
        Dim StartingIncrementValue As Integer
        Dim SchedulePoint As Integer
        Dim CurrentIncrementValue As Integer
        Dim tmpDensity As Single

        If IsNothing(workingC) = False Then
            TotDryMatter = workingC.TotalDMFed

            ' Percent applied per increment, step between increment column headers, and how many
            ' value/cumulative column pairs to build.
            FS_PerCent_DayIncrement = workingC.FeedingSheet_perIntake
            SchedIncrement = workingC.FeedingSheet_Increment
            NumIncrements = workingC.FeedingSheet_NumIncrements

            'Setup list of FeedIDs (available) based on AF amounts
            Dim tmpfeed_list As New List(Of String)
            'This will ultimately contain the AF/Hd qty for each feedstuff 
            Dim tmpIngrAFList As New Dictionary(Of String, Single)
            Dim tmpExclude As Boolean

            ' Rebuilt on every call so amounts from an earlier ration never carry over.
            tmpTotalsList = New List(Of Single)
            Excluded_FeedIDs = New List(Of String)
            ' Keeps feeds that have a positive as-fed amount and are not excluded. Excluded feeds
            ' are recorded regardless of amount, so a zero-amount excluded feed still gets a row
            ' in the excluded section. A FeedID that appears twice makes the Dictionary Add throw.
            For i = 0 To workingC.Ration.Recipe.Feeds.Count - 1
                tmpFeedID = workingC.Ration.Recipe.FeedID(i)
                tmpAF = workingC.Ration.Recipe.Get_AFamt(i, TotDryMatter)
                tmpExclude = workingC.Ration.Recipe.Get_FeedingSheet_Exclude(tmpFeedID)
                If tmpAF > 0 AndAlso tmpExclude = False Then
                    tmpfeed_list.Add(tmpFeedID)
                    tmpIngrAFList.Add(tmpFeedID, tmpAF)
                End If
                If tmpExclude = True Then
                    Excluded_FeedIDs.Add(tmpFeedID)
                End If
            Next
            'Else retrieve saved/ordered FeedIDs list from db and setup FeedingSheet_FeedIDs
            FeedingSheet_FeedIDs = New List(Of String)
            FeedingSheet_Topdress_Percentages = New List(Of Single)
            FeedingSheet_Excluded = New List(Of Boolean)
            ' Looks up a stored row order for this recipe name; the result decides which branch
            ' builds FeedingSheet_FeedIDs.
            Call FarmDB_Recipe_FeedingSheet_Get_Feeds_Order(workingC.Ration.Recipe.Name, FeedingSheet_Ordered_FeedIDs)
            ' With no stored order, the default list holds only positive, non-excluded feeds in
            ' recipe order. A stored order is taken as is and may include excluded or zero-amount
            ' feeds, which are dropped later by the zero-total pass or skipped when rows are
            ' written.
            If IsNothing(FeedingSheet_Ordered_FeedIDs) = True Then
                'Setup FeedIDs based on tmpfeed_list but also check for existing FeedingSheet_Excluded prop
                For i = 0 To tmpfeed_list.Count - 1
                    tmpFeedID = tmpfeed_list(i)
                    FeedingSheet_FeedIDs.Add(tmpFeedID)
                    FeedingSheet_Topdress_Percentages.Add(workingC.Ration.Recipe.Get_per_Topdress(tmpFeedID))
                    FeedingSheet_Excluded.Add(workingC.Ration.Recipe.Get_FeedingSheet_Exclude(tmpFeedID))
                Next
            Else
                For i = 0 To FeedingSheet_Ordered_FeedIDs.Count - 1
                    tmpFeedID = FeedingSheet_Ordered_FeedIDs(i)
                    FeedingSheet_FeedIDs.Add(tmpFeedID)
                    FeedingSheet_Topdress_Percentages.Add(workingC.Ration.Recipe.Get_per_Topdress(tmpFeedID))
                    FeedingSheet_Excluded.Add(workingC.Ration.Recipe.Get_FeedingSheet_Exclude(tmpFeedID))
                Next
            End If
        Else
            ' A negative value makes every later "TotDryMatter > 0" check skip the feed and
            ' topdress setup, and the emptied lists leave no feed rows to fill.
            TotDryMatter = -1
            FeedingSheet_FeedIDs = New List(Of String)
            Excluded_FeedIDs = New List(Of String)
        End If
        'set up a list
        tmpTopdressFeeds = New List(Of String)
        ' First pass over the ordered feeds. It fills the main-portion amounts and the per-feed
        ' cell types, and it gathers the feeds that have a topdress share.
        If IsNothing(FeedingSheet_FeedIDs) = False AndAlso FeedingSheet_FeedIDs.Count > 0 AndAlso TotDryMatter > 0 Then
            'collect topdress feeds in sep list tmpTopdressFeeds from FeedingSheet_FeedIDs
            For i = 0 To FeedingSheet_FeedIDs.Count - 1
                tmpFeedID = FeedingSheet_FeedIDs(i)
                ' Looks the amount up by FeedID rather than by position, because
                ' FeedingSheet_FeedIDs may follow a stored order that differs from the recipe
                ' order.
                tmpAF = workingC.Ration.Recipe.Get_AFamt(tmpFeedID, TotDryMatter)
                tmpFD_Per_Topdress = workingC.Ration.Recipe.Get_per_Topdress(tmpFeedID)
                If tmpFD_Per_Topdress > 0 Then tmpTopdressFeeds.Add(tmpFeedID)

                ' The main portion is the as-fed amount minus the topdress share. For example, 10
                ' as-fed with a 20% topdress gives 8 here, and the topdress pass later gives 2.
                tmpTotalsList.Add((100 - tmpFD_Per_Topdress) / 100 * tmpAF)

                ' Chooses decimal format and rounding by category: composites first, then FeedType
                ' containing "Forage", then "Min/Vit" or "Additive" (both use the mineral
                ' settings), and anything else is treated as concentrate. Because Forage is tested
                ' first, a type name that contains both words counts as Forage.
                If mod_Main.Farm(tmpFeedID).IsComposite = False Then
                    tmpFeedTypeStr = mod_Main.Farm(tmpFeedID).FeedType
                    If tmpFeedTypeStr.Contains("Forage") Then
                        tmpFeedTypeStr = "Forage"
                        tmpDecimalFormat = My.Settings.ForagesDecimalStr
                        tmpRounding = workingC.FeedingSheet_ForageRounding
                    ElseIf tmpFeedTypeStr.Contains("Min/Vit") Then
                        tmpFeedTypeStr = "MinVit"
                        tmpDecimalFormat = My.Settings.MinVitDecimalStr
                        tmpRounding = workingC.FeedingSheet_MineralRounding
                    ElseIf tmpFeedTypeStr.Contains("Additive") Then
                        tmpFeedTypeStr = "MinVit"
                        tmpDecimalFormat = My.Settings.MinVitDecimalStr
                        tmpRounding = workingC.FeedingSheet_MineralRounding
                    Else
                        tmpFeedTypeStr = "Conc"
                        tmpDecimalFormat = My.Settings.ConcDecimalStr
                        tmpRounding = workingC.FeedingSheet_ConcentrateRounding
                    End If
                Else
                    tmpFeedTypeStr = "Composite"
                    tmpDecimalFormat = My.Settings.CompositesDecimalStr
                    tmpRounding = workingC.FeedingSheet_CompositeRounding
                End If
                ' Maps the decimal format string to one of the prebuilt numeric cell types and
                ' raises MaxDecimals when needed. Any string not listed falls through to six
                ' decimals.
                Select Case tmpDecimalFormat
                    Case "0"
                        tmpCellType = Decimal0Cell
                    Case "0.0"
                        tmpCellType = Decimal1Cell
                        If MaxDecimals < 1 Then MaxDecimals = 1
                    Case "0.00"
                        tmpCellType = Decimal2Cell
                        If MaxDecimals < 2 Then MaxDecimals = 2
                    Case "0.000"
                        tmpCellType = Decimal3Cell
                        If MaxDecimals < 3 Then MaxDecimals = 3
                    Case "0.0000"
                        tmpCellType = Decimal4Cell
                        If MaxDecimals < 4 Then MaxDecimals = 4
                    Case "0.00000"
                        tmpCellType = Decimal5Cell
                        If MaxDecimals < 5 Then MaxDecimals = 5
                    Case Else
                        tmpCellType = Decimal6Cell
                        If MaxDecimals < 6 Then MaxDecimals = 6
                End Select
                ColumnCellType_List.Add(tmpCellType)  'Will add these as tags to the spread cells - Later

                'This deals with the Cum columns cell types.
                tmpDisplayFormat = FeedingSheet_Get_FormatString(tmpRounding) 'get tmpDisplayFormat from tmpRounding
                Select Case tmpDisplayFormat
                    Case "0"
                        tmpCumCellType = Decimal0Cell
                    Case "0.0"
                        tmpCumCellType = Decimal1Cell
                        If MaxCumDecimals < 1 Then MaxCumDecimals = 1
                    Case "0.00"
                        tmpCumCellType = Decimal2Cell
                        If MaxCumDecimals < 2 Then MaxCumDecimals = 2
                    Case "0.000"
                        tmpCumCellType = Decimal3Cell
                        If MaxCumDecimals < 3 Then MaxCumDecimals = 3
                    Case "0.0000"
                        tmpCumCellType = Decimal4Cell
                        If MaxCumDecimals < 4 Then MaxCumDecimals = 4
                    Case "0.00000"
                        tmpCumCellType = Decimal5Cell
                        If MaxCumDecimals < 5 Then MaxCumDecimals = 5
                    Case Else
                        tmpCumCellType = Decimal6Cell
                        If MaxCumDecimals < 6 Then MaxCumDecimals = 6
                End Select
                ' Added in the same pass as the main total, so index j later reads the rounding
                ' and cell type that belong to the same feed.
                tmpRoundingList.Add(tmpRounding) 'Model rounding - used for the cum column
                CumCellType_List.Add(tmpCumCellType)  'Will add these as tags to the spread cells - Later
            Next i
            'tmpDensity cell type
            Select Case MaxDecimals
                Case 0
                    tmpDensityCellType = Decimal0Cell
                Case 1
                    tmpDensityCellType = Decimal1Cell
                Case 2
                    tmpDensityCellType = Decimal2Cell
                Case 3
                    tmpDensityCellType = Decimal3Cell
                Case 4
                    tmpDensityCellType = Decimal4Cell
                Case 5
                    tmpDensityCellType = Decimal5Cell
                Case Else
                    tmpDensityCellType = Decimal6Cell
            End Select
            'tmpCumDensity
            Select Case MaxCumDecimals
                Case 0
                    tmpCumDensityCellType = Decimal0Cell
                Case 1
                    tmpCumDensityCellType = Decimal1Cell
                Case 2
                    tmpCumDensityCellType = Decimal2Cell
                Case 3
                    tmpCumDensityCellType = Decimal3Cell
                Case 4
                    tmpCumDensityCellType = Decimal4Cell
                Case 5
                    tmpCumDensityCellType = Decimal5Cell
                Case Else
                    tmpCumDensityCellType = Decimal6Cell
            End Select
        Else
            ' Reached when workingC is Nothing, no feeds remain, or dry matter is not positive.
            FoundTopDress = False
        End If

        ' Second pass, over topdress feeds only. It mirrors the first pass and keeps raising
        ' MaxDecimals and MaxCumDecimals, so the totals cell types chosen again below also cover
        ' topdress precision.
        If IsNothing(tmpTopdressFeeds) = False AndAlso tmpTopdressFeeds.Count > 0 AndAlso TotDryMatter > 0 Then
            For i = 0 To tmpTopdressFeeds.Count - 1
                tmpFeedID = tmpTopdressFeeds(i)
                tmpAF = workingC.Ration.Recipe.Get_AFamt(tmpFeedID, TotDryMatter)
                tmpFD_Per_Topdress = workingC.Ration.Recipe.Get_per_Topdress(tmpFeedID)
                ' The topdress share of the as-fed amount; in the 10 as-fed, 20% example this is
                ' 2.
                tmpTotalsList_Topdress.Add(tmpFD_Per_Topdress / 100 * tmpAF)

                If mod_Main.Farm(tmpFeedID).IsComposite = False Then
                    tmpFeedTypeStr = mod_Main.Farm(tmpFeedID).FeedType
                    If tmpFeedTypeStr.Contains("Forage") Then
                        tmpFeedTypeStr = "Forage"
                        tmpDecimalFormat = My.Settings.ForagesDecimalStr
                        tmpRounding = workingC.FeedingSheet_ForageRounding
                    ElseIf tmpFeedTypeStr.Contains("Min/Vit") Then
                        tmpFeedTypeStr = "MinVit"
                        tmpDecimalFormat = My.Settings.MinVitDecimalStr
                        tmpRounding = workingC.FeedingSheet_MineralRounding
                    ElseIf tmpFeedTypeStr.Contains("Additive") Then
                        tmpFeedTypeStr = "MinVit"
                        tmpDecimalFormat = My.Settings.MinVitDecimalStr
                        tmpRounding = workingC.FeedingSheet_MineralRounding
                    Else
                        tmpFeedTypeStr = "Conc"
                        tmpDecimalFormat = My.Settings.ConcDecimalStr
                        tmpRounding = workingC.FeedingSheet_ConcentrateRounding
                    End If
                Else
                    tmpFeedTypeStr = "Composite"
                    tmpDecimalFormat = My.Settings.CompositesDecimalStr
                    tmpRounding = workingC.FeedingSheet_CompositeRounding
                End If
                Select Case tmpDecimalFormat
                    Case "0"
                        tmpCellType = Decimal0Cell
                    Case "0.0"
                        tmpCellType = Decimal1Cell
                        If MaxDecimals < 1 Then MaxDecimals = 1
                    Case "0.00"
                        tmpCellType = Decimal2Cell
                        If MaxDecimals < 2 Then MaxDecimals = 2
                    Case "0.000"
                        tmpCellType = Decimal3Cell
                        If MaxDecimals < 3 Then MaxDecimals = 3
                    Case "0.0000"
                        tmpCellType = Decimal4Cell
                        If MaxDecimals < 4 Then MaxDecimals = 4
                    Case "0.00000"
                        tmpCellType = Decimal5Cell
                        If MaxDecimals < 5 Then MaxDecimals = 5
                    Case Else
                        tmpCellType = Decimal6Cell
                        If MaxDecimals < 6 Then MaxDecimals = 6
                End Select
                ColumnCellType_List_Topdress.Add(tmpCellType)  'Will add these as tags to the spread cells - Later

                'This deals with the Cum columns cell types.
                tmpDisplayFormat = FeedingSheet_Get_FormatString(tmpRounding) 'get tmpDisplayFormat from tmpRounding
                Select Case tmpDisplayFormat
                    Case "0"
                        tmpCumCellType = Decimal0Cell
                    Case "0.0"
                        tmpCumCellType = Decimal1Cell
                        If MaxCumDecimals < 1 Then MaxCumDecimals = 1
                    Case "0.00"
                        tmpCumCellType = Decimal2Cell
                        If MaxCumDecimals < 2 Then MaxCumDecimals = 2
                    Case "0.000"
                        tmpCumCellType = Decimal3Cell
                        If MaxCumDecimals < 3 Then MaxCumDecimals = 3
                    Case "0.0000"
                        tmpCumCellType = Decimal4Cell
                        If MaxCumDecimals < 4 Then MaxCumDecimals = 4
                    Case "0.00000"
                        tmpCumCellType = Decimal5Cell
                        If MaxCumDecimals < 5 Then MaxCumDecimals = 5
                    Case Else
                        tmpCumCellType = Decimal6Cell
                        If MaxCumDecimals < 6 Then MaxCumDecimals = 6
                End Select
                tmpRoundingList_Topdress.Add(tmpRounding) 'Model rounding - used for the cum column
                CumCellType_List_Topdress.Add(tmpCumCellType)  'Will add these as tags to the spread cells - Later
            Next i

            'tmpDensity cell type
            Select Case MaxDecimals
                Case 0
                    tmpDensityCellType = Decimal0Cell
                Case 1
                    tmpDensityCellType = Decimal1Cell
                Case 2
                    tmpDensityCellType = Decimal2Cell
                Case 3
                    tmpDensityCellType = Decimal3Cell
                Case 4
                    tmpDensityCellType = Decimal4Cell
                Case 5
                    tmpDensityCellType = Decimal5Cell
                Case Else
                    tmpDensityCellType = Decimal6Cell
            End Select
            'tmpCumDensity
            Select Case MaxCumDecimals
                Case 0
                    tmpCumDensityCellType = Decimal0Cell
                Case 1
                    tmpCumDensityCellType = Decimal1Cell
                Case 2
                    tmpCumDensityCellType = Decimal2Cell
                Case 3
                    tmpCumDensityCellType = Decimal3Cell
                Case 4
                    tmpCumDensityCellType = Decimal4Cell
                Case 5
                    tmpCumDensityCellType = Decimal5Cell
                Case Else
                    tmpCumDensityCellType = Decimal6Cell
            End Select
        End If


        ' FeedingSheet_By of 0 selects schedule mode, where nudNumOrAmt is the centre schedule
        ' value. Any other value, or a missing workingC, selects amount mode.
        If IsNothing(workingC) = False AndAlso workingC.FeedingSheet_By = 0 Then 'by Schedule
            IncrementIsAmt = True
            EdtPerSchedule = CInt(nudNumOrAmt.Value)
        Else 'by Amt
            IncrementIsAmt = False
            EdtPerAmt = CInt(nudNumOrAmt.Value)
        End If

        ''Delete feedingsheet_feedids and corresponding totals which have AF/Hd = 0
        For i = tmpTotalsList.Count - 1 To 0 Step -1
            If tmpTotalsList(i) = 0 Then
                FeedingSheet_FeedIDs.RemoveAt(i)
                tmpTotalsList.RemoveAt(i)
                tmpRoundingList.RemoveAt(i)
                ColumnCellType_List.RemoveAt(i)
                CumCellType_List.RemoveAt(i)
            End If
        Next
        With fpFeedingSheet
            ' Font comes from the ration's feeding-sheet settings; it stays unchanged when there
            ' is no ration.
            If IsNothing(workingC) = False Then .Font = New Drawing.Font(workingC.FeedingSheet_Font_Name, workingC.FeedingSheet_Font_Size)
            'Change the colors of the rows to alternate colors
            'Feeding Sheet 
            For j = 0 To .Sheets.Count - 1
                .Sheets(j).AlternatingRows(0).BackColor = My.Settings.OddRowColor
                .Sheets(j).AlternatingRows(1).BackColor = My.Settings.EvenRowColor
            Next j
            .VerticalScrollBarPolicy = ScrollBarPolicy.AsNeeded 'this makes sure the check spreadsheet won't be forced to display scroll bars
            .HorizontalScrollBarPolicy = ScrollBarPolicy.AsNeeded
        End With
        With fpFeedingSheet.Sheets(0)
            .RowHeader.Visible = False
            ' Header row 1 holds each increment's value and the "Cum" label over its paired
            ' column.
            .ColumnHeader.Rows.Count = 2
            'reset number of columns if necessary.
            .Columns.Count = 0
            ' Example: 3 increments gives 9 columns, with 0 for names, 1 for totals, 2 to 7 as
            ' three value/cumulative pairs, and 8 as the trailing column hidden below.
            .Columns.Count = 3 + NumIncrements * 2 '1 for feed names, 1 for totals, 1 for blank, 1 for correspond. cum total for each increment

            '' Count the topdress feeds which are going to be available in the feeding sheet
            Dim NumberOfFeeds As Integer = 0
            ' Counts only non-excluded topdress feeds, because only those get rows in the topdress
            ' section.
            If tmpTopdressFeeds.Count > 0 Then
                For f As Integer = 0 To tmpTopdressFeeds.Count - 1
                    tmpFeedID = tmpTopdressFeeds(f)
                    If workingC.Ration.Recipe.Get_FeedingSheet_Exclude(tmpFeedID) = False Then
                        NumberOfFeeds += 1
                    End If
                Next
            End If
            ' Row budget. The main rows plus totals need FeedingSheet_FeedIDs.Count + 3, and each
            ' extra section adds its feeds plus 5 rows for spacing and labels. Example: 6 feeds, 2
            ' topdress and 1 excluded give 6+2+5+1+5 = 19 rows.
            If NumberOfFeeds = 0 And Excluded_FeedIDs.Count = 0 Then
                .Rows.Count = FeedingSheet_FeedIDs.Count + 3 '1 for Totals 1 for column totals
            ElseIf NumberOfFeeds > 0 And Excluded_FeedIDs.Count > 0 Then
                .Rows.Count = FeedingSheet_FeedIDs.Count + NumberOfFeeds + 5 + Excluded_FeedIDs.Count + 5 '1 for Totals 1 for column totals
            ElseIf NumberOfFeeds > 0 Then
                .Rows.Count = FeedingSheet_FeedIDs.Count + NumberOfFeeds + 5 '1 for Totals 1 for column totals
            Else
                .Rows.Count = FeedingSheet_FeedIDs.Count + Excluded_FeedIDs.Count + 5 '1 for Totals 1 for column totals
            End If

            .Columns(0).HorizontalAlignment = CellHorizontalAlignment.Left
            For j = 1 To .Columns.Count - 1
                .Columns(j).HorizontalAlignment = CellHorizontalAlignment.Center
                .Columns(j).VerticalAlignment = CellVerticalAlignment.Center
            Next

            'clear and hide the last column
            EdtField = .Columns.Count - 1
            .ColumnHeader.Cells(0, EdtField).ResetText()
            .ColumnHeader.Cells(1, EdtField).ResetText()

            For j = 0 To .Rows.Count - 1
                .Cells(j, EdtField).ResetText()
            Next j
            .Columns(EdtField).Visible = False
            'add totals column to spread for feed composition
            '=================================================================================================
            If FoundTopDress = True Then
                ' EdtRow starts at -1 so the first written feed lands on row 0. Rows count only
                ' non-excluded feeds, while i keeps indexing the aligned lists.
                EdtRow = -1
                EdtTotals = 0
                For i = 0 To FeedingSheet_FeedIDs.Count - 1
                    tmpFeedID = FeedingSheet_FeedIDs(i)
                    ' Needed because a stored order can include excluded feeds that the default
                    ' list would have left out.
                    If workingC.Ration.Recipe.Get_FeedingSheet_Exclude(tmpFeedID) = False Then
                        EdtRow += 1

                        tmpFeedID = FeedingSheet_FeedIDs(i)
                        tmpFeedName = GetFeedName(tmpFeedID)
                        tmpAF = tmpTotalsList(i)
                        EdtTotals += tmpAF
                        .Rows(EdtRow).Tag = tmpFeedID
                        .Cells(EdtRow, 0).Text = tmpFeedName
                        .Cells(EdtRow, 1).CellType = ColumnCellType_List(i)
                        .Cells(EdtRow, 1).Value = DisplayWeight(tmpAF)
                    End If
                Next i
                ' The totals row sits directly under the last feed. TotalRow anchors the topdress
                ' and excluded sections below it.
                EdtRow += 1
                .Cells(EdtRow, 0).Text = RM.GetString("Totals")
                .Cells(EdtRow, 1).CellType = tmpDensityCellType
                .Cells(EdtRow, 1).Value = DisplayWeight(EdtTotals)
                TotalRow = EdtRow 'Total row is also used in adding topdress feeds
                ' Sum of the main portions only. In amount mode, each feed's share of this total
                ' scales the chosen amount.
                totalfedwt = EdtTotals 'this is used to calc the amounts for the by Amt columns
            End If
            '=========================================================================================================
            If IncrementIsAmt = True Then
                'set starting left top increment to align with preset center total 
                If NumIncrements = 1 Then
                    StartingIncrementValue = EdtPerSchedule
                ElseIf NumIncrements Mod 2 = 0 Then
                    StartingIncrementValue = CInt(EdtPerSchedule - (NumIncrements / 2 * SchedIncrement))
                Else
                    StartingIncrementValue = CInt( _
                         EdtPerSchedule - _
                         ((Truncate(NumIncrements / 2) + 1) * SchedIncrement) + SchedIncrement)
                End If
                ' Schedule mode moves the start up one step at a time until it is positive,
                ' keeping the number of columns. This relies on SchedIncrement being positive for
                ' the loop to end.
                If StartingIncrementValue <= 0 Then
                    Do While StartingIncrementValue <= 0
                        StartingIncrementValue += SchedIncrement
                    Loop
                End If
                ' EdtField is advanced once at the top of each increment and once at the bottom,
                ' so value columns fall on 2, 4, 6 and so on, with their cumulative column one to
                ' the right.
                EdtField = 1 'we're going to start with the first 'by' column
                For i = 0 To NumIncrements - 1
                    EdtField = EdtField + 1
                    cum_total = 0
                    CurrentIncrementValue = StartingIncrementValue + (i * SchedIncrement)
                    EdtTotals = 0
                    .ColumnHeader.Cells(1, EdtField).Text = Format(CurrentIncrementValue, "0")
                    .ColumnHeader.Cells(1, EdtField + 1).Text = RM.GetString("Cum")
                    If FoundTopDress = True Then
                        EdtRow = -1
                        For j = 0 To tmpTotalsList.Count - 1
                            tmpFeedID = FeedingSheet_FeedIDs(j)
                            If workingC.Ration.Recipe.Get_FeedingSheet_Exclude(tmpFeedID) = False Then
                                EdtRow += 1
                                ' Schedule amount is main portion × increment value × percent /
                                ' 100. With a main portion of 8, an increment of 105 and 1
                                ' percent, this gives 8 × 105 × 0.01 = 8.4 before rounding.
                                tmpAF = DisplayWeight(CSng(tmpTotalsList(j) * CurrentIncrementValue * (FS_PerCent_DayIncrement / 100)))

                                tmpRounding = tmpRoundingList(j)
                                tmpCumCellType = CumCellType_List(j)

                                ' The rounded value is what gets summed, so the cumulative column
                                ' runs down the rows and its last entry equals the column total.
                                ' For example, rounded 8, 3 and 1 give cumulative values 8, 11 and
                                ' 12.
                                tmpDensity = CSng(FeedingSheet_Get_Rounded_Value(tmpAF, tmpRounding))
                                cum_total += tmpDensity

                                EdtTotals += tmpDensity

                                .Cells(EdtRow, EdtField).CellType = CumCellType_List(j)  'Necessary because cell is hidden by composite and reports do not show feeds or composites if format is used.
                                .Cells(EdtRow, EdtField + 1).CellType = CumCellType_List(j)  'Setting now to avoid error when the format disappears when a cell is placed on top of cell with a format

                                .Cells(EdtRow, EdtField).Value = tmpDensity
                                .Cells(EdtRow, EdtField + 1).Value = cum_total
                            End If
                        Next
                        ' Totals row for this increment. It uses the cumulative totals cell type
                        ' and leaves the paired cumulative cell blank.
                        EdtRow += 1
                        .Rows(EdtRow).Tag = ""
                        .Cells(EdtRow, EdtField).CellType = tmpCumDensityCellType
                        .Cells(EdtRow, EdtField).Value = EdtTotals
                        .Cells(EdtRow, EdtField + 1).Text = ""
                    End If
                    EdtField += 1
                Next i
            Else '*** BY Amt
                ' Amount mode centres on EdtPerAmt with the same even/odd arithmetic as schedule
                ' mode.
                If NumIncrements = 1 Then
                    StartingIncrementValue = EdtPerAmt
                ElseIf NumIncrements Mod 2 = 0 Then
                    StartingIncrementValue = CInt(EdtPerAmt - (NumIncrements / 2 * SchedIncrement))
                Else
                    StartingIncrementValue = CInt( _
                      EdtPerAmt - _
                      ((Truncate(NumIncrements / 2) + 1) * SchedIncrement) + SchedIncrement)
                End If
                'Check StartingIncrementValue isn't negative and correct if it is
                If StartingIncrementValue <= 0 Then
                    StartingIncrementValue = EdtPerAmt
                    NumIncrements = 1
                    SchedIncrement = 0
                End If
                EdtField = 1 'segment field as per Amounts
                For i = 0 To NumIncrements - 1
                    EdtField += 1
                    cum_total = 0
                    CurrentIncrementValue = StartingIncrementValue + (i * SchedIncrement)
                    tmpDensity = 0
                    EdtTotals = 0
                    .ColumnHeader.Cells(1, EdtField).Text = Format(CurrentIncrementValue, "0")
                    .ColumnHeader.Cells(1, EdtField + 1).Text = RM.GetString("Cum")
                    If FoundTopDress = True Then
                        EdtRow = -1
                        For j = 0 To tmpTotalsList.Count - 1
                            tmpFeedID = FeedingSheet_FeedIDs(j)
                            If workingC.Ration.Recipe.Get_FeedingSheet_Exclude(tmpFeedID) = False Then
                                EdtRow += 1
                                ' Amount mode gives each feed its share of the main total times
                                ' the chosen amount. For example, 8 of a 20 total with an amount
                                ' of 500 gives 200 before rounding.
                                tmpAF = tmpTotalsList(j) / totalfedwt * CurrentIncrementValue
                                tmpRounding = tmpRoundingList(j)
                                tmpCumCellType = CumCellType_List(j)
                                tmpDensity = CSng(FeedingSheet_Get_Rounded_Value(tmpAF, tmpRounding))
                                cum_total += tmpDensity
                                EdtTotals += tmpDensity
                                .Cells(EdtRow, EdtField).CellType = CumCellType_List(j)  'Necessary because cell is hidden by composite and reports do not show feeds or composites if format is used.

                                .Cells(EdtRow, EdtField + 1).CellType = CumCellType_List(j)  'Setting now to avoid error when the format disappears when a cell is placed on top of cell with a format

                                .Cells(EdtRow, EdtField).Value = tmpDensity
                                .Cells(EdtRow, EdtField + 1).Value = cum_total

                            End If
                        Next
                        EdtRow += 1
                        .Rows(EdtRow).Tag = ""
                        .Cells(EdtRow, EdtField).CellType = tmpCumDensityCellType
                        .Cells(EdtRow, EdtField).Value = EdtTotals
                        .Cells(EdtRow, EdtField + 1).Text = ""
                    End If
                    EdtField += 1
                Next i
            End If

            'TOPDRESS FEEDS
            '=========================================================================================================
            If NumberOfFeeds > 0 Then
                'clear the rows below the totals row
                For i = TotalRow + 1 To .Rows.Count - 1
                    For j = 0 To .Columns.Count - 1
                        .Cells(i, j).Text = ""
                        .Rows(i).Tag = ""
                    Next
                Next
                '=======================================================================================
                'add topdress feed or feeds to the spread as one row for each feed.

                EdtRow = TotalRow + 3  'allow for text 
                .Cells(EdtRow, 0).Text = RM.GetString("Topdress Feeds")
                EdtRow += 1
                For i = 0 To tmpTopdressFeeds.Count - 1
                    tmpFeedID = tmpTopdressFeeds(i)
                    If workingC.Ration.Recipe.Get_FeedingSheet_Exclude(tmpFeedID) = False Then
                        EdtRow += 1
                        tmpFeedName = GetFeedName(tmpFeedID)
                        ' Index i reads the topdress lists aligned with tmpTopdressFeeds; these
                        ' lists never went through the zero-total removal.
                        tmpAF = tmpTotalsList_Topdress(i)

                        .Rows(EdtRow).Tag = tmpFeedID
                        .Cells(EdtRow, 0).Text = tmpFeedName
                        .Cells(EdtRow, 1).CellType = ColumnCellType_List_Topdress(i)
                        .Cells(EdtRow, 1).Value = DisplayWeight(tmpAF)
                    End If
                Next i
                'Setup incremental topdress amounts in grid

                '================================================================================================
                EdtRow = TotalRow + 5
                ' Recomputes the same start value as the main section, so topdress values sit
                ' under the matching increment columns. Only value columns are filled here;
                ' topdress rows get no cumulative values.
                If IncrementIsAmt = True Then
                    If NumIncrements = 1 Then
                        SchedulePoint = EdtPerSchedule
                    ElseIf NumIncrements Mod 2 = 0 Then
                        SchedulePoint = CInt(EdtPerSchedule - (NumIncrements / 2 * SchedIncrement))
                    Else
                        SchedulePoint = CInt( _
                          EdtPerSchedule - _
                          ((Truncate(NumIncrements / 2) + 1) * SchedIncrement) + SchedIncrement)
                    End If
                    If SchedulePoint <= 0 Then
                        Do While SchedulePoint <= 0
                            SchedulePoint += SchedIncrement
                        Loop
                    End If
                    EdtField = 1
                    For i = 0 To NumIncrements - 1
                        EdtField += 1
                        EdtRow = TotalRow + 4
                        CurrentIncrementValue = SchedulePoint + (i * SchedIncrement)
                        For j = 0 To tmpTotalsList_Topdress.Count - 1
                            tmpFeedID = tmpTopdressFeeds(j)
                            If workingC.Ration.Recipe.Get_FeedingSheet_Exclude(tmpFeedID) = False Then
                                EdtRow += 1
                                ' Same schedule formula as the main rows, applied to the topdress
                                ' portion.
                                tmpAF = DisplayWeight(CSng(tmpTotalsList_Topdress(j) * CurrentIncrementValue * (FS_PerCent_DayIncrement / 100)))

                                tmpRounding = tmpRoundingList_Topdress(j)
                                tmpCumCellType = ColumnCellType_List_Topdress(j)
                                tmpDensity = CSng(FeedingSheet_Get_Rounded_Value(tmpAF, tmpRounding))

                                .Cells(EdtRow, EdtField).CellType = CumCellType_List_Topdress(j)  'Necessary because cell is hidden by composite and reports do not show feeds or composites if format is used.
                                .Cells(EdtRow, EdtField).Value = tmpDensity
                            End If
                        Next
                        EdtField += 1
                    Next i
                Else  '***********
                    If NumIncrements = 1 Then
                        SchedulePoint = EdtPerAmt
                    ElseIf NumIncrements Mod 2 = 0 Then
                        SchedulePoint = CInt(EdtPerAmt - (NumIncrements / 2 * SchedIncrement))
                    Else
                        SchedulePoint = CInt( _
                          EdtPerAmt - _
                          ((Truncate(NumIncrements / 2) + 1) * SchedIncrement) + SchedIncrement)
                    End If
                    'Check SchedulePoint isn't negative and correct if it is
                    If SchedulePoint <= 0 Then
                        SchedulePoint = EdtPerAmt
                        NumIncrements = 1
                        SchedIncrement = 0
                    End If
                    EdtField = 1 'we're going to start with the first 'by' column
                    For i = 0 To NumIncrements - 1
                        EdtField = EdtField + 1
                        EdtRow = TotalRow + 4
                        CurrentIncrementValue = SchedulePoint + (i * SchedIncrement)
                        For j = 0 To tmpTotalsList_Topdress.Count - 1
                            tmpFeedID = tmpTopdressFeeds(j)
                            If workingC.Ration.Recipe.Get_FeedingSheet_Exclude(tmpFeedID) = False Then
                                EdtRow += 1
                                ' The topdress share is divided by the main total, not by a total
                                ' that includes topdress. For example, a topdress portion of 2
                                ' against a main total of 20 at an amount of 500 gives 50.
                                tmpAF = tmpTotalsList_Topdress(j) / totalfedwt * CurrentIncrementValue
                                tmpRounding = tmpRoundingList_Topdress(j)
                                tmpDensity = CSng(FeedingSheet_Get_Rounded_Value(tmpAF, tmpRounding))

                                .Cells(EdtRow, EdtField).CellType = CumCellType_List_Topdress(j)  'Necessary because cell is hidden by composite and reports do not show feeds or composites if format is used.
                                .Cells(EdtRow, EdtField).Value = tmpDensity

                            End If
                        Next
                        EdtField += 1
                    Next i
                End If
            End If

            ' The section starts three rows below the last row written, which is the last topdress
            ' row when a topdress section exists and otherwise the totals row.
            If Excluded_FeedIDs.Count > 0 Then
                EdtRow = EdtRow + 3
                .Cells(EdtRow, 0).Text = RM.GetString("Excluded Feeds")
                EdtRow = EdtRow + 1
                For i = 0 To Excluded_FeedIDs.Count - 1
                    tmpFeedID = Excluded_FeedIDs(i)
                    EdtRow = EdtRow + 1

                    tmpFeedName = GetFeedName(tmpFeedID)
                    ' Uses the full as-fed amount with no topdress split, and fills column 1 only,
                    ' with no increment values.
                    tmpAF = workingC.Ration.Recipe.Get_AFamt(tmpFeedID, workingC.TotalDMFed)

                    .Cells(EdtRow, 0).Text = tmpFeedName
                    'key tmp vars on feed type to find Rounding and decimal format str from settings
                    If mod_Main.Farm(tmpFeedID).IsComposite = False Then
                        tmpFeedTypeStr = mod_Main.Farm(tmpFeedID).FeedType
                        If tmpFeedTypeStr.Contains("Forage") Then
                            tmpFeedTypeStr = "Forage"
                            tmpDecimalFormat = My.Settings.ForagesDecimalStr
                            tmpRounding = workingC.FeedingSheet_ForageRounding
                        ElseIf tmpFeedTypeStr.Contains("Min/Vit") Then
                            tmpFeedTypeStr = "MinVit"
                            tmpDecimalFormat = My.Settings.MinVitDecimalStr
                            tmpRounding = workingC.FeedingSheet_MineralRounding
                        ElseIf tmpFeedTypeStr.Contains("Additive") Then
                            tmpFeedTypeStr = "MinVit"
                            tmpDecimalFormat = My.Settings.MinVitDecimalStr
                            tmpRounding = workingC.FeedingSheet_MineralRounding
                        Else
                            tmpFeedTypeStr = "Conc"
                            tmpDecimalFormat = My.Settings.ConcDecimalStr
                            tmpRounding = workingC.FeedingSheet_ConcentrateRounding
                        End If
                    Else
                        tmpFeedTypeStr = "Composite"
                        tmpDecimalFormat = My.Settings.CompositesDecimalStr
                        tmpRounding = workingC.FeedingSheet_CompositeRounding
                    End If
                    ' Written as formatted text rather than as a typed numeric value, so this cell
                    ' keeps whatever cell type it already had.
                    .Cells(EdtRow, 1).Text = Format(DisplayWeight(tmpAF), tmpDecimalFormat)
                Next
            Else
                '' Kill the old Excluded list if it is there
                For i = EdtRow + 1 To .Rows.Count - 1
                    For j = 0 To .Columns.Count - 1
                        .Cells(i, j).Text = ""
                    Next
                Next
            End If

            '==================================================================================================================================================

            .Columns(0).AllowAutoSort = True
            .Columns(1).AllowAutoSort = True

        End With


        ' Runs after every value is written, so it sees the final row and column layout.
        Format_Feeding_Sheet_Grid()

    End Sub 'SetUp_FeedingSheet_Grid

#End Region

#End Region

End Class

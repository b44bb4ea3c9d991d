' Fills a FarPoint sheet view with one row per feed in a feed pricing analysis, keeps that sheet
' sized and cleared, shows the regression statistics, and handles selecting, removing, editing and
' printing feeds. Each row holds a select check box, name, type, price, dry matter and optional
' nutrient columns, followed by predicted, supplied and difference values and a heat-coloured
' variance cell when an analysis result exists. CurrentFPAFeeds, the SelectedFeeds flags and the
' sheet rows are kept parallel from FeedRowsStart down, and the row Tag carries the feed ID that
' the handlers look up. Removing or editing a feed rebuilds the lists, rebuilds the selection
' flags and calls ReDrawForm. During a removal, FeedsListChanging and PreviousFPAFeeds let
' EraseFeedRows clear the longer, old set of rows.
Imports JALNENEX.Cattle_Class_Library

Partial Public Class frmFeedPricingAnalysis
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Feeds currently shown on the sheet; the button and print handlers assume row FeedRowsStart +
    ''' i shows item i of this list.
    ''' </summary>
    Private CurrentFPAFeeds As List(Of clsFPAFeed)
    ''' <summary>
    ''' Copy of CurrentFPAFeeds taken just before a removal, so EraseFeedRows can clear as many rows
    ''' as were on screen before the list shrank.
    ''' </summary>
    Private PreviousFPAFeeds As List(Of clsFPAFeed)

    'This variable stores the column index that stores the "SelectFeed" data point for each row.
    '   The value is populated in the "PopulateFeedDataColumnList" procedure.

    Private UsingCattleGroup As Boolean
    ''' <summary>
    ''' One flag per feed, indexed by the feed's position in the list given to PopulateFeedRows, so
    ''' it must have at least that many entries.
    ''' </summary>
    Private SelectedFeeds() As Boolean

    ''' <summary>
    ''' Latest analysis result; when Nothing, no result columns are filled and the statistics boxes
    ''' are blanked, and HandleEditFeed sets it to Nothing after a feed changes.
    ''' </summary>
    Private FPA As clsFPA

    ''' <summary>
    ''' Parallel to FPAFeeds: HandleEditFeed walks this list by index and takes the same index from
    ''' FPAFeeds, so both must keep the same length and order.
    ''' </summary>
    Private Feeds As List(Of clsFeed)

    ''' <summary>
    ''' Together with the nutrient name list and the cull flag below, these are the inputs
    ''' HandleEditFeed uses to rebuild an edited feed's FPA feed when UsingCattleGroup is set.
    ''' </summary>
    Private WorkingC As clsCattle
    Private FPAFeeds As List(Of clsFPAFeed)
    Private FPANutPropNamesList As List(Of String)
    Private CullEmptyNuts As Boolean

#Region "populate spread sheet cell procedures"
    ''' <summary>
    ''' Writes one row per feed starting at StartRowNum, laid out from StartColNum as check box,
    ''' name, type, per-ton price, DM, one column per selected nutrient when nutrients are shown,
    ''' then, for selected feeds with an analysis, three or six result columns and a variance
    ''' column. For example, with two selected nutrients and the "Both" preference, a result row
    ''' spans 5 + 2 + 6 + 1 = 14 columns.
    ''' </summary>
    Private Sub PopulateFeedRows(ByRef StartRowNum As Integer, ByVal StartColNum As Integer, _
                                 ByVal FPAFds As List(Of clsFPAFeed))
        'This procedure populates the feed data, one row for each feed in the list of FPAFDs.
        Dim CurRowNum As Integer = StartRowNum - 1
        Dim CurColNum As Integer = StartColNum
        Dim CurFeedNum As Integer = 0
        Dim FeedIndex As Integer = 0

        ' Each padding is named for the gap it leaves: LeftJustifyCP pads the right side and is
        ' used on right-aligned cells, RightJustifyCP pads the left side for left-aligned cells,
        ' and LJHeatCP gives the variance cell a wider right gap.
        Dim LeftJustifyCP As New FarPoint.Win.Spread.CellPadding With {.Right = 5}
        Dim RightJustifyCP As New FarPoint.Win.Spread.CellPadding With {.Left = 5}
        Dim LJHeatCP As New FarPoint.Win.Spread.CellPadding With {.Right = 10}
        Dim RJCheckCT As New FarPoint.Win.Spread.CellPadding With {.Right = 6}

        Dim CurNutrientValue As Single = 0.0!
        Dim CurVariance As Double
        ' Left as Nothing when the setting is missing or empty; Nothing matches none of the named
        ' cases below, so such rows fall to Case Else, the three dry-matter columns.
        Dim UserDisplayPrefs As String
        If Not IsNothing(My.Settings.frmFeedPricingResultsDisplayType) Then
            If My.Settings.frmFeedPricingResultsDisplayType <> "" Then
                UserDisplayPrefs = My.Settings.frmFeedPricingResultsDisplayType
            End If
        End If

        With Me.fpsvFeeds
            ' With an empty list no row is written.
            For CurFeedNum = 0 To FPAFds.Count - 1
                ' CurRowNum started one below StartRowNum, so the first feed lands exactly on
                ' StartRowNum.
                CurRowNum += 1
                CurColNum = StartColNum

                'Start populating the row cells
                .Columns(CurColNum).Tag = "SelectFeed"
                ' The select column's tag is set on every pass, but it is the same column each
                ' time.
                .Cells(CurRowNum, CurColNum).CellType = GeneralCheckBoxCT
                ' The check box reflects the stored selection flag for this position, not anything
                ' read back from the sheet.
                .Cells(CurRowNum, CurColNum).Value = SelectedFeeds(CurFeedNum)
                CurColNum += 1
                .Cells(CurRowNum, CurColNum).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
                .Cells(CurRowNum, CurColNum).CellPadding = RightJustifyCP
                .Cells(CurRowNum, CurColNum).Value = FPAFds(CurFeedNum).Name
                .Cells(CurRowNum, CurColNum).Locked = True
                ' Every row puts the name in the same column, so this keeps the last value
                ' written.
                FeedNameColNum = CurColNum
                CurColNum += 1

                .Cells(CurRowNum, CurColNum).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
                .Cells(CurRowNum, CurColNum).CellPadding = RightJustifyCP
                ' The stored feed type is used as a resource key, so the cell shows the localized
                ' text.
                .Cells(CurRowNum, CurColNum).Value = RM.GetString(FPAFds(CurFeedNum).FeedType)
                .Cells(CurRowNum, CurColNum).Locked = True
                CurColNum += 1

                .Cells(CurRowNum, CurColNum).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
                .Cells(CurRowNum, CurColNum).CellPadding = LeftJustifyCP
                ' The price goes through the same DisplayPerTon conversion as the result columns
                ' and the intercept and slopes.
                .Cells(CurRowNum, CurColNum).Value = DisplayPerTon(FPAFds(CurFeedNum).WorkingPrice)
                .Cells(CurRowNum, CurColNum).Locked = True
                CurColNum += 1

                .Cells(CurRowNum, CurColNum).Value = FPAFds(CurFeedNum).DM
                .Cells(CurRowNum, CurColNum).Locked = True
                CurColNum += 1

                ' Nutrient columns appear only with this setting on, one per SelectedNutrients
                ' entry in that order, so the result columns move right by
                ' SelectedNutrients.Count.
                If My.Settings.frmFeedPricingShowNutrients Then
                    For Each curNutrient As String In SelectedNutrients
                        CurNutrientValue = FPAFds(CurFeedNum).GetNutrientValue(curNutrient)
                        ' Each nutrient's value is converted with ConvertValue for
                        ' DisplayUnit.Metric before display.
                        .Cells(CurRowNum, CurColNum).Value = ConvertValue(curNutrient, DisplayUnit.Metric, CurNutrientValue)
                        .Cells(CurRowNum, CurColNum).Locked = True
                        CurColNum += 1
                    Next
                End If

                ' Result cells are written only when an analysis exists and the feed is selected;
                ' otherwise this method leaves the cells to the right of the nutrients untouched.
                If Not IsNothing(FPA) Then
                    If SelectedFeeds(CurFeedNum) Then

                        'Feed values only display regardless of whether grid filtering is employed.
                        'The context of the data displayed depends on the current FPA results, not the temp
                        'FPA dependent and independent values.
                        FeedIndex = FPA.FPAFeeds.FindIndex(Function(f As clsFPAFeed) f.ID = FPAFds(CurFeedNum).ID)
                        ' The result arrays are indexed by position in FPA.FPAFeeds, which is
                        ' found by ID because it need not match this list's order; -1 means the
                        ' analysis holds no data for this feed.
                        If FeedIndex >= 0 Then

                            'The feed ideal analysis exists and the user wishes to see the feed values.
                            Select Case UserDisplayPrefs
                                ' Dry matter layout: predicted, supplied, then predicted minus
                                ' supplied, each per ton.
                                Case "Dry Matter"

                                    .Cells(CurRowNum, CurColNum).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
                                    .Cells(CurRowNum, CurColNum).CellPadding = LeftJustifyCP
                                    .Cells(CurRowNum, CurColNum).Value = DisplayPerTon(CSng(FPA.PredictedDepValuesDM(FeedIndex)))
                                    .Cells(CurRowNum, CurColNum).Locked = True
                                    CurColNum += 1
                                    .Cells(CurRowNum, CurColNum).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
                                    .Cells(CurRowNum, CurColNum).CellPadding = LeftJustifyCP
                                    .Cells(CurRowNum, CurColNum).Value = DisplayPerTon(CSng(FPA.SuppliedDepValuesDM(FeedIndex)))
                                    .Cells(CurRowNum, CurColNum).Locked = True
                                    CurColNum += 1

                                    .Cells(CurRowNum, CurColNum).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
                                    .Cells(CurRowNum, CurColNum).CellPadding = LeftJustifyCP
                                    .Cells(CurRowNum, CurColNum).Value = DisplayPerTon(CSng(FPA.PredMinusSuppDepValuesDM(FeedIndex)))
                                    .Cells(CurRowNum, CurColNum).Locked = True
                                    CurColNum += 1
                                ' Same three values on an as-fed basis.
                                Case "As-Fed"
                                    .Cells(CurRowNum, CurColNum).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
                                    .Cells(CurRowNum, CurColNum).CellPadding = LeftJustifyCP
                                    .Cells(CurRowNum, CurColNum).Value = DisplayPerTon(CSng(FPA.PredictedDepValuesAF(FeedIndex)))
                                    .Cells(CurRowNum, CurColNum).Locked = True
                                    CurColNum += 1
                                    .Cells(CurRowNum, CurColNum).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
                                    .Cells(CurRowNum, CurColNum).CellPadding = LeftJustifyCP
                                    .Cells(CurRowNum, CurColNum).Value = DisplayPerTon(CSng(FPA.SuppliedDepValuesAF(FeedIndex)))
                                    .Cells(CurRowNum, CurColNum).Locked = True
                                    CurColNum += 1

                                    .Cells(CurRowNum, CurColNum).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
                                    .Cells(CurRowNum, CurColNum).CellPadding = LeftJustifyCP
                                    .Cells(CurRowNum, CurColNum).Value = DisplayPerTon(CSng(FPA.PredMinusSuppDepValuesAF(FeedIndex)))
                                    .Cells(CurRowNum, CurColNum).Locked = True
                                    CurColNum += 1
                                ' Six columns: the dry matter triple followed by the as-fed
                                ' triple.
                                Case "Both"
                                    .Cells(CurRowNum, CurColNum).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
                                    .Cells(CurRowNum, CurColNum).CellPadding = LeftJustifyCP
                                    .Cells(CurRowNum, CurColNum).Value = DisplayPerTon(CSng(FPA.PredictedDepValuesDM(FeedIndex)))
                                    .Cells(CurRowNum, CurColNum).Locked = True
                                    CurColNum += 1
                                    .Cells(CurRowNum, CurColNum).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
                                    .Cells(CurRowNum, CurColNum).CellPadding = LeftJustifyCP
                                    .Cells(CurRowNum, CurColNum).Value = DisplayPerTon(CSng(FPA.SuppliedDepValuesDM(FeedIndex)))
                                    .Cells(CurRowNum, CurColNum).Locked = True
                                    CurColNum += 1

                                    .Cells(CurRowNum, CurColNum).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
                                    .Cells(CurRowNum, CurColNum).CellPadding = LeftJustifyCP
                                    .Cells(CurRowNum, CurColNum).Value = DisplayPerTon(CSng(FPA.PredMinusSuppDepValuesDM(FeedIndex)))
                                    .Cells(CurRowNum, CurColNum).Locked = True
                                    CurColNum += 1

                                    .Cells(CurRowNum, CurColNum).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
                                    .Cells(CurRowNum, CurColNum).CellPadding = LeftJustifyCP
                                    .Cells(CurRowNum, CurColNum).Value = DisplayPerTon(CSng(FPA.PredictedDepValuesAF(FeedIndex)))
                                    .Cells(CurRowNum, CurColNum).Locked = True
                                    CurColNum += 1
                                    .Cells(CurRowNum, CurColNum).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
                                    .Cells(CurRowNum, CurColNum).CellPadding = LeftJustifyCP
                                    .Cells(CurRowNum, CurColNum).Value = DisplayPerTon(CSng(FPA.SuppliedDepValuesAF(FeedIndex)))
                                    .Cells(CurRowNum, CurColNum).Locked = True
                                    CurColNum += 1

                                    .Cells(CurRowNum, CurColNum).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
                                    .Cells(CurRowNum, CurColNum).CellPadding = LeftJustifyCP
                                    .Cells(CurRowNum, CurColNum).Value = DisplayPerTon(CSng(FPA.PredMinusSuppDepValuesAF(FeedIndex)))
                                    .Cells(CurRowNum, CurColNum).Locked = True
                                    CurColNum += 1
                                ' Taken when no preference is saved or it holds any other text; it
                                ' matches the dry matter layout.
                                Case Else
                                    .Cells(CurRowNum, CurColNum).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
                                    .Cells(CurRowNum, CurColNum).CellPadding = LeftJustifyCP
                                    .Cells(CurRowNum, CurColNum).Value = DisplayPerTon(CSng(FPA.PredictedDepValuesDM(FeedIndex)))
                                    .Cells(CurRowNum, CurColNum).Locked = True
                                    CurColNum += 1
                                    .Cells(CurRowNum, CurColNum).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
                                    .Cells(CurRowNum, CurColNum).CellPadding = LeftJustifyCP
                                    .Cells(CurRowNum, CurColNum).Value = DisplayPerTon(CSng(FPA.SuppliedDepValuesDM(FeedIndex)))
                                    .Cells(CurRowNum, CurColNum).Locked = True
                                    CurColNum += 1

                                    .Cells(CurRowNum, CurColNum).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
                                    .Cells(CurRowNum, CurColNum).CellPadding = LeftJustifyCP
                                    .Cells(CurRowNum, CurColNum).Value = DisplayPerTon(CSng(FPA.PredMinusSuppDepValuesDM(FeedIndex)))
                                    .Cells(CurRowNum, CurColNum).Locked = True
                                    CurColNum += 1
                            End Select

                            'Variance column.
                            .Cells(CurRowNum, CurColNum).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
                            .Cells(CurRowNum, CurColNum).CellPadding = LJHeatCP
                            ' The variance column always shows the dry-matter
                            ' predicted-over-supplied value, whatever the display preference.
                            CurVariance = FPA.PredOverSuppDepValuesDM(FeedIndex)
                            .Cells(CurRowNum, CurColNum).Value = CurVariance
                            ' The colour bounds are the analysis's overall DM minimum and maximum,
                            ' not this row's, so colours can be compared across feeds; the value,
                            ' bounds, fixed 100 and 0, three colour names and 127 all go to
                            ' HeatMapColor.
                            .Cells(CurRowNum, CurColNum).BackColor = HeatMapColor(CSng(CurVariance), CSng(FPA.POverSMinDM), 100.0!, 0.0!, CSng(FPA.POverSMaxDM), "Red", "White", "LimeGreen", 127)
                            .Cells(CurRowNum, CurColNum).Locked = True
                            ' Black text is forced so it stays legible on the heat colour.
                            .Cells(CurRowNum, CurColNum).ForeColor = Color.Black
                            CurColNum += 1
                        Else
                            'If this feed is utilized in the FPA (Selectfeed is true for a row)
                            '   but there is no FPA feed ideal raw data (FeedIndex < 0 due to a constraint on the ideal values, 
                            '   such as "protein must be > 0"), then the cells
                            '   are cleared to display blank cells on the feed grid display.
                            Select Case UserDisplayPrefs
                                ' Each blanking case skips the same number of columns as its
                                ' populated counterpart, so the variance cell is found in the same
                                ' column either way.
                                Case "Dry Matter"
                                    .Cells(CurRowNum, CurColNum).Text = Nothing 'Pred
                                    CurColNum += 1
                                    .Cells(CurRowNum, CurColNum).Text = Nothing 'Supp
                                    CurColNum += 1
                                    .Cells(CurRowNum, CurColNum).Text = Nothing 'Pred-Supp
                                    CurColNum += 1
                                Case "As-Fed"
                                    .Cells(CurRowNum, CurColNum).Text = Nothing 'Pred
                                    CurColNum += 1
                                    .Cells(CurRowNum, CurColNum).Text = Nothing 'Supp
                                    CurColNum += 1
                                    .Cells(CurRowNum, CurColNum).Text = Nothing 'Pred-Supp
                                    CurColNum += 1
                                Case "Both"
                                    .Cells(CurRowNum, CurColNum).Text = Nothing 'Pred-DM
                                    CurColNum += 1
                                    .Cells(CurRowNum, CurColNum).Text = Nothing 'Supp-DM
                                    CurColNum += 1
                                    .Cells(CurRowNum, CurColNum).Text = Nothing 'Pred-Supp-DM
                                    CurColNum += 1
                                    .Cells(CurRowNum, CurColNum).Text = Nothing 'Pred-AF
                                    CurColNum += 1
                                    .Cells(CurRowNum, CurColNum).Text = Nothing 'Supp-AF
                                    CurColNum += 1
                                    .Cells(CurRowNum, CurColNum).Text = Nothing 'Pred-Supp-AF
                                    CurColNum += 1
                                Case Else
                                    .Cells(CurRowNum, CurColNum).Text = Nothing 'Pred
                                    CurColNum += 1
                                    .Cells(CurRowNum, CurColNum).Text = Nothing 'Supp
                                    CurColNum += 1
                                    .Cells(CurRowNum, CurColNum).Text = Nothing 'Pred-Supp-DM
                                    CurColNum += 1
                            End Select
                            ' The heat colour from an earlier population is removed before the
                            ' variance text is cleared.
                            .Cells(CurRowNum, CurColNum).ForeColor = Color.Black
                            .Cells(CurRowNum, CurColNum).ResetBackColor()

                            .Cells(CurRowNum, CurColNum).Text = Nothing 'Variance
                            CurColNum += 1
                        End If
                    End If
                End If
            Next
        End With
    End Sub
    ''' <summary>
    ''' Clears the feed block from FeedRowsStart and SelectFeedCol to the last column, then sets the
    ''' row count to whatever the feeds or the visible area need. The number of rows cleared is the
    ''' old list's count while FeedsListChanging is set, so a removed feed's leftover row is also
    ''' cleared; otherwise it is the current count, capped at the sheet's row count (at least 1).
    ''' </summary>
    Private Sub EraseFeedRows()
        Dim MaxPopulatedRow As Integer
        Dim MaxPopulatedCol As Integer

        Dim NumRowsNeeded As Integer

        MaxPopulatedRow = FeedRowsStart
        If FeedsListChanging Then
            MaxPopulatedRow = PreviousFPAFeeds.Count
        Else
            MaxPopulatedRow = CurrentFPAFeeds.Count
        End If
        If MaxPopulatedRow > fpsvFeeds.RowCount Then
            MaxPopulatedRow = Math.Max(fpsvFeeds.RowCount, 1)
        End If

        ' Column count from SelectFeedCol to the end of the sheet; for example 20 columns with
        ' SelectFeedCol 1 gives 19.
        MaxPopulatedCol = fpsvFeeds.ColumnCount - SelectFeedCol

        Try
            'clear the columns, but not the row headers!
            If MaxPopulatedRow >= 1 AndAlso MaxPopulatedCol >= 1 Then
                ' ClearRange takes a start row and column, then row and column counts; False for
                ' the data-only flag clears formatting and cell types too, which PopulateFeedRows
                ' sets again for each cell.
                fpsvFeeds.ClearRange(FeedRowsStart, SelectFeedCol, MaxPopulatedRow, MaxPopulatedCol, False)
            End If

            ' The sheet keeps enough rows for the base rows plus the current feeds, or enough to
            ' fill the visible area less one, whichever is larger; for example BaseRowCount 3 with
            ' 7 feeds and 25 visible rows gives max(10, 24) = 24.
            NumRowsNeeded = AppearanceFunctions.NumRowsToFit(fpsFeeds) - 1
            If NumRowsNeeded < 1 Then NumRowsNeeded = 1

            'now reduce the size of the sheet to essentially what's visible
            fpsvFeeds.RowCount = Math.Max(BaseRowCount + CurrentFPAFeeds.Count, NumRowsNeeded)
        Catch exErase As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Shows the current feed's last edit date in a disabled box and its notes; the notes box is
    ''' enabled only when the notes are non-empty, and a Nothing value leaves the matching box as it
    ''' was.
    ''' </summary>
    Private Sub PopulateFeedTextBoxes()
        If Not IsNothing(CurrentFPAFeed.LastUpdateDate) Then
            Me.txtDateLastEdited.Text = CurrentFPAFeed.LastUpdateDate
            Me.txtDateLastEdited.Enabled = False
        End If
        If Not IsNothing(CurrentFPAFeed.Notes) Then
            If CurrentFPAFeed.Notes.Length > 0 Then
                Me.txtNotes.Text = CurrentFPAFeed.Notes
                Me.txtNotes.Enabled = True
            Else
                Me.txtNotes.Text = CurrentFPAFeed.Notes
                Me.txtNotes.Enabled = False
            End If
        End If

    End Sub
    ''' <summary>
    ''' Fills R squared, intercept, observation count and one slope line per selected nutrient.
    ''' Parameters(0) is the intercept and Parameters(k) is the slope for SelectedNutrients(k - 1);
    ''' for nutrients {A, B}, Parameters(1) and Parameters(2) become two lines labelled with A's and
    ''' B's column header names.
    ''' </summary>
    Private Sub PopulateFeedAnalysisStatisticsTextBoxes()
        Dim slopes As String = ""
        Dim curIndx As Integer = 1
        Dim curNutSlope As Double = 0.0
        Dim curColHeader As String = ""

        Dim FPANutList As Double = 0.0
        Dim FPANutListIndex As Integer = 0

        ' Both an analysis and at least one selected nutrient are needed; otherwise every box is
        ' blanked and the slopes box disabled.
        If Not IsNothing(FPA) And SelectedNutrients.Count > 0 Then
            Me.txtRSquared.Text = Format$(FPA.RSquared, "0.000")

            'Intercept field.
            curNutSlope = mod_ConversionFunctions.DisplayPerTon(FPA.Parameters(0))
            ' The format string is chosen from each value's own size, so intercept and slopes may
            ' show different precision.
            Dim fmtString As String = GetAppropriateFormatString(curNutSlope)
            Me.txtIntercept.Text = Format$(CDbl(curNutSlope), fmtString)

            Me.txtObservations.Text = FPA.Observations
            ' The first slope is built before the loop so the text does not start with a line
            ' break; the loop adds the rest, each on a new line.
            curNutSlope = mod_ConversionFunctions.DisplayPerTon(FPA.Parameters(curIndx))
            fmtString = GetAppropriateFormatString(curNutSlope)

            ' A nutrient's label is its column header name when FPANutrientsList has a matching
            ' property name, otherwise the raw property name.
            FPANutListIndex = FPANutrientsList.FindIndex(Function(n) n.PropertyName = SelectedNutrients(curIndx - 1))
            If FPANutListIndex >= 0 Then
                curColHeader = FPANutrientsList.Item(FPANutListIndex).ColHeaderName
            Else
                curColHeader = SelectedNutrients(curIndx - 1)
            End If
            slopes = curColHeader & " = " & Format$(curNutSlope, fmtString)


            For curIndx = 2 To SelectedNutrients.Count

                'Slopes fields.
                curNutSlope = mod_ConversionFunctions.DisplayPerTon(FPA.Parameters(curIndx))
                fmtString = GetAppropriateFormatString(curNutSlope)

                FPANutListIndex = FPANutrientsList.FindIndex(Function(n) n.PropertyName = SelectedNutrients(curIndx - 1))
                If FPANutListIndex >= 0 Then
                    curColHeader = FPANutrientsList.Item(FPANutListIndex).ColHeaderName
                Else
                    curColHeader = SelectedNutrients(curIndx - 1)
                End If
                slopes = slopes & vbCrLf & curColHeader & " = " & Format$(curNutSlope, fmtString)

            Next
            Me.txtSlopes.Text = slopes
            Me.txtSlopes.Enabled = True

        Else
            Me.txtRSquared.Text = ""
            Me.txtIntercept.Text = ""
            Me.txtObservations.Text = ""
            Me.txtSlopes.Text = ""
            Me.txtSlopes.Enabled = False
        End If

    End Sub
#End Region

#Region "spread sheet control procedures"
    ''' <summary>
    ''' Passes only the clicked row and column on; the filtering described above happens in
    ''' HandleButtonClicked.
    ''' </summary>
    Private Sub fpsFeeds_ButtonClicked(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles fpsFeeds.ButtonClicked
        'Check to see if the button was in the feed table cells
        '   and if the type of button is allowed to run here.

        HandleButtonClicked(e.Row, e.Column)

    End Sub
    ''' <summary>
    ''' Reacts only to clicks in the select column within the feed block; for example FeedRowsStart
    ''' 2 with 5 feeds accepts rows 2 to 6. The wait cursor is shown while the selection is
    ''' processed.
    ''' </summary>
    Private Sub HandleButtonClicked(ByVal row As Integer, ByVal col As Integer)
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        If row >= FeedRowsStart And row <= (FeedRowsStart + (CurrentFPAFeeds.Count - 1)) Then
            If col = SelectFeedCol Then 'Selecting or deselecting when changes processed when cell is exited
                HandleSelectFeed(row)
            End If
        End If
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub
    ''' <summary>
    ''' Commits the check box edit, resets the analysis cell colours, records the feed's new
    ''' selection state in both deselection lists (by the feed ID in the row Tag), and refreshes the
    ''' feed counts.
    ''' </summary>
    Private Sub HandleSelectFeed(ByVal Row As Integer)
        'insures that the ideal values are removed upon click of cell

        Dim CurrentRowNutrientsRangeEnd As Integer = 0

        ' Ending the edit first makes ActiveCell.Value below hold the new check state; the cast
        ' requires the active cell's type to implement IEditor.
        DirectCast(fpsvFeeds.ActiveCell.CellType, FarPoint.Win.Spread.CellType.IEditor).StopEditing()
        'Before processing deselection or selection of the feed, remove any existing ideal background cell colors.
        If Not IsNothing(FPA) Then
            ' The colour reset covers every sheet row from FeedRowsStart and six columns starting
            ' at FeedAnalysisStartColNum.
            CurrentRowNutrientsRangeEnd = FeedAnalysisStartColNum + 5
            '/* Depending upon the areas, other rows need to be restored to their display status when this row is deselected. */
            SetCellsForeAndBackColors(fpsvFeeds, FeedRowsStart, FeedAnalysisStartColNum, FeedRowsStart + fpsvFeeds.RowCount - 1, CurrentRowNutrientsRangeEnd, Color.Red, Nothing)
        End If

        'Handle the deSelected/Removed feeds lists based upon whether feed is being completely removed
        '   or selected/unselected.
        UpdateDeSelectedFeeds(DeSelectedFeeds, fpsvFeeds.Rows(Row).Tag, fpsvFeeds.ActiveCell.Value)
        ' Both lists get the same update from the same feed ID and check value.
        UpdateDeSelectedFeeds(CurDeSelectedFeeds, fpsvFeeds.Rows(Row).Tag, fpsvFeeds.ActiveCell.Value)

        PopulateFeedCountTextBoxes()

    End Sub
    ''' <summary>
    ''' Removes the feed whose ID is in the row's Tag; an ID that is not in CurrentFPAFeeds does
    ''' nothing. The copy and FeedsListChanging must be set before ReDrawForm so the old row count
    ''' is cleared, and the flag is reset afterwards.
    ''' </summary>
    Private Sub HandleRemoveFeed(ByVal Row As Integer)
        Dim CurStringToFind As String = fpsvFeeds.Rows(Row).Tag
        Dim FeedIndex As Integer = CurrentFPAFeeds.FindIndex(Function(f As clsFPAFeed) f.ID = CurStringToFind)
        If FeedIndex >= 0 Then
            PreviousFPAFeeds = New List(Of clsFPAFeed)(CurrentFPAFeeds)
            FeedsListChanging = True
            CurrentFPAFeeds.RemoveAt(FeedIndex)

            ' The contains checks keep each removed ID listed only once.
            If Not RemovedFeeds.Contains(CurStringToFind) Then
                RemovedFeeds.Add(CurStringToFind)
            End If
            If Not CurRemovedFeeds.Contains(CurStringToFind) Then
                CurRemovedFeeds.Add(CurStringToFind)
            End If
            'But we do want to remove it from the DeSelected list.
            DeSelectedFeeds.Remove(CurStringToFind)
            ' Selection flags are position-based, so they are rebuilt after the list shrinks and
            ' before redrawing.
            RebuildSelectedFeeds()
            ReDrawForm()
            If Not IsNothing(FPA) Then
                SetCellsForeAndBackColors(fpsvFeeds, FeedRowsStart, FeedAnalysisStartColNum, FeedRowsStart + fpsvFeeds.RowCount - 1, FeedAnalysisStartColNum + 5, Color.Red, Nothing)
            End If
            FeedsListChanging = False
        End If
    End Sub
    ''' <summary>
    ''' Edits the feed whose ID is stored in My.Settings.CurrentFdID, not the one at Row; composite
    ''' feeds open the mixes screen instead. After the dialog, the feed is reloaded from the farm
    ''' data and, only if it differs from the copy held in Feeds, both parallel lists are updated,
    ''' the analysis dropped and the form reloaded and redrawn.
    ''' </summary>
    Private Sub HandleEditFeed(ByVal Row As Integer)

        Try
            Dim CurStringToFind As String = My.Settings.CurrentFdID
            If Not Farm(CurStringToFind).IsComposite Then
                EditFeedForm = New frmEditFeed
                EditFeedForm.SetUp("Farm", CurStringToFind)
                EditFeedForm.ShowDialog()

                Dim NewFeed As New clsFeed("DummyName", "DummySource", "DummySourceID", "DummyMill_ID")
                Dim OldFeed As clsFeed = Feeds.Find(Function(f As clsFeed) f.ID = CurStringToFind)
                Dim CurItmId As Integer = Farm.Get_Feed_Index(CurStringToFind)
                Dim CurFd As Fd = Farm(CurItmId)
                NewFeed = New clsFeed("DummyName2", "DummySource2", "DummySourceID2", "DummyMill_ID2")
                ' The feed is read back from the farm record after the dialog, so it reflects any
                ' edits saved there.
                NewFeed = FarmDB_Get_Feed(CurFd)

                Dim tempFeeds As New List(Of clsFeed)
                Dim tempCasFeeds As New List(Of clsFeed)
                Dim TempFPAFeeds As New List(Of clsFPAFeed)
                Dim tempCasFPAFeeds As New List(Of clsFPAFeed)
                Dim tempCasFPAFeed As clsFPAFeed = Nothing
                ' An unchanged feed leaves the lists, analysis and sheet as they were.
                If Not OldFeed.Equals(NewFeed) Then

                    If UsingCattleGroup Then
                        'Create an FPAFeed from a clsCattle
                        tempCasFeeds.Add(NewFeed)
                        ' The cattle-group path builds the FPA feed through
                        ' CreateFPAFeedsFromclsCattle and takes its first result, leaving Nothing
                        ' when none comes back.
                        tempCasFPAFeeds = CreateFPAFeedsFromclsCattle(WorkingC, tempCasFeeds, FPANutPropNamesList, CullEmptyNuts, 0.01F)
                        If Not IsNothing(tempCasFPAFeeds) AndAlso tempCasFPAFeeds.Count > 0 Then tempCasFPAFeed = tempCasFPAFeeds.Item(0)

                    Else
                        'Create a plain FPAFeed
                        tempCasFPAFeed = New clsFPAFeed(NewFeed, FPANutPropNamesList, Nothing)

                    End If

                    ' The edited feed replaces the old one at the same index in both lists, so row
                    ' order and the parallel pairing are kept.
                    For cnt As Integer = 0 To Feeds.Count - 1
                        If Not Feeds.Item(cnt).ID = CurStringToFind Then
                            tempFeeds.Add(Feeds.Item(cnt))
                            TempFPAFeeds.Add(FPAFeeds.Item(cnt))
                        Else
                            tempFeeds.Add(NewFeed)
                            TempFPAFeeds.Add(tempCasFPAFeed)
                        End If
                    Next
                    Feeds = New List(Of clsFeed)(tempFeeds)
                    FPAFeeds = New List(Of clsFPAFeed)(TempFPAFeeds)

                    ' The old results no longer match the feed data, so none are drawn until a new
                    ' analysis is run.
                    FPA = Nothing
                    Me.LoadFeeds(False)
                    ' Reloading can bring back feeds the user removed earlier; these are removed
                    ' again and CurRemovedFeeds is rebuilt from the ones found.
                    If Not IsNothing(RemovedFeeds) AndAlso RemovedFeeds.Count > 0 Then
                        CurRemovedFeeds.Clear()

                        ' Take into account by the user had desire to re-add the defaults
                        ' removed feeds!
                        Dim ExistingFPAFeeds As List(Of clsFPAFeed) = New List(Of clsFPAFeed)(CurrentFPAFeeds)

                        ' The loop walks a copy because removing from a List while For Each
                        ' enumerates it throws.
                        For Each f As clsFPAFeed In ExistingFPAFeeds
                            If RemovedFeeds.Contains(f.ID) Then
                                CurrentFPAFeeds.Remove(f)
                                CurRemovedFeeds.Add(f.ID)
                            End If
                        Next
                    End If

                    RebuildSelectedFeeds()

                    ReDrawForm()

                End If
            Else
                Show_Mixes_Screen(CurStringToFind)
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Prints the feed rows and FeedColsStart to FeedColsEnd in landscape, with preview and print
    ''' dialog. Frozen columns are turned off during the print and set back to five afterwards, a
    ''' fixed count rather than the previous value.
    ''' </summary>
    Private Sub HandlePrintFeed(ByVal Row As Integer)
        Dim ps As New FarPoint.Win.Spread.PrintInfo
        Dim PageMargins As New FarPoint.Win.Spread.PrintMargin
        Dim response As DialogResult

        fpsvFeeds.FrozenColumnCount = 0

        response = DialogResult.Yes

        If response = DialogResult.Yes Then
            ps.ColStart = FeedColsStart
            ps.ColEnd = FeedColsEnd
            ps.RowStart = FeedRowsStart
            ' The last printed row is the last feed row; for example FeedRowsStart 2 with 5 feeds
            ' ends at row 6.
            ps.RowEnd = FeedRowsStart + (CurrentFPAFeeds.Count - 1)
        Else
            Exit Sub
        End If
        ps.ShowGrid = False
        ps.ShowRowHeader = FarPoint.Win.Spread.PrintHeader.Hide
        ps.UseMax = True
        ps.Preview = True
        ps.ShowPrintDialog = True
        ps.Orientation = FarPoint.Win.Spread.PrintOrientation.Landscape
        ps.PrintType = FarPoint.Win.Spread.PrintType.CellRange
        PageMargins.Left = 50
        PageMargins.Right = 50
        PageMargins.Top = 40
        PageMargins.Bottom = 40
        PageMargins.Header = 25
        PageMargins.Footer = 25
        ' FarPoint header codes: /l, /c and /r start the left, centre and right sections, /fn,
        ' /fz, /fb and /fu set font name, size, bold and underline.
        ps.Header = "/l /fn""Arial"" /fz""12"" /fb1 " & ProgramNameMedium & "/c /fn""Arial"" /fz""14"" /fb1 /fu1" & fpsvFeeds.SheetName & " Report/r /fn""Arial"" /fz""12"" /fb1 /fu0"
        ' /ds inserts the date, /p the page number and /pc the page count.
        ps.Footer = "/l Printed /ds /c Page /p Of /pc"
        ps.Margin = PageMargins
        fpsFeeds.Sheets(0).PrintInfo = ps
        fpsFeeds.PrintSheet(0)
        fpsvFeeds.FrozenColumnCount = 5

    End Sub
    ''' <summary>
    ''' Adding a feed uses the same path as creating one.
    ''' </summary>
    Private Sub HandleAddFeed()
        HandleCreateFeed()
    End Sub
    ''' <summary>
    ''' Sets each column in the range to the larger of its preferred width and ColHeaderColWidth for
    ''' that column, times the multiplier; for example 60 and 80 with multiplier 1.1 gives 88. A -1
    ''' bound means the first or last column of the sheet, the last column is raised to at least 2,
    ''' and any exception stops the remaining columns.
    ''' </summary>
    Private Sub AutoSizeAllColumnsInFPSheet(ByRef FarPointSpread As FarPoint.Win.Spread.FpSpread, ByVal SheetIndex As Integer, Optional ByVal FirstCol As Integer = -1, Optional ByVal LastCol As Integer = -1, Optional ByVal ColWidthMultiplier As Single = 1.0F)
        Dim UserResizeWidth As Single
        Dim ColWidth As Single

        Dim FirstColumnToSize As Integer
        Dim LastColumnToSize As Integer

        If FirstCol = -1 Then
            FirstColumnToSize = 0
        Else
            FirstColumnToSize = FirstCol
        End If
        If LastCol = -1 Then
            LastColumnToSize = FarPointSpread.Sheets(SheetIndex).ColumnCount - 1
        Else
            LastColumnToSize = LastCol
        End If
        If LastColumnToSize < 2 Then LastColumnToSize = 2

        Try
            For CurColIndx As Integer = FirstColumnToSize To LastColumnToSize
                ColWidth = FarPointSpread.Sheets(SheetIndex).GetPreferredColumnWidth(CurColIndx, True)
                UserResizeWidth = ColWidthMultiplier * Math.Max(ColWidth, ColHeaderColWidth(CurColIndx))
                FarPointSpread.Sheets(SheetIndex).Columns(CurColIndx).Width = UserResizeWidth
            Next

        Catch ExUpCol As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Sets each column header row in the range to its preferred height; -1 bounds mean the first
    ''' or last header row, and any exception stops the remaining rows.
    ''' </summary>
    Private Sub AutoSizeColumnHeaderRows(ByRef FarPointSpread As FarPoint.Win.Spread.FpSpread, ByVal SheetIndex As Integer, Optional ByVal FirstRow As Integer = -1, Optional ByVal LastRow As Integer = -1)
        Dim RowHt As Single
        Dim FirstRowToSize As Integer
        Dim LastRowToSize As Integer

        If FirstRow = -1 Then
            FirstRowToSize = 0
        Else
            FirstRowToSize = FirstRow
        End If
        If LastRow = -1 Then
            LastRowToSize = FarPointSpread.Sheets(SheetIndex).ColumnHeader.RowCount - 1
        Else
            LastRowToSize = LastRow
        End If

        Try
            For CurRowIndx As Integer = FirstRowToSize To LastRowToSize
                'get the preferred height for the column
                RowHt = FarPointSpread.Sheets(SheetIndex).ColumnHeader.Rows(CurRowIndx).GetPreferredHeight

                'use the height to resize the column
                FarPointSpread.Sheets(SheetIndex).ColumnHeader.Rows(CurRowIndx).Height = RowHt

            Next

        Catch ExAutoRow As Exception

        End Try

    End Sub
#End Region
End Class

Imports JALNENEX.Cattle_Class_Library
Imports C1.C1Preview
Imports FarPoint.Win.Spread

Partial Public Class frmFeedPricingAnalysis
    Inherits Form

    '16394 fixes

    Dim Feeds_Expanded_Feeds As ArrayList

    ''' <summary>
    ''' Writes one row per entry in SortedFeedIDs, in that order, with duplicates giving repeated
    ''' rows. StartRowNum is never changed here, so the caller must work out the next free row
    ''' itself (StartRowNum + SortedFeedIDs.Count).
    ''' </summary>
    Private Sub PopulateFeedRowsForReport(ByRef RT1 As RenderTable, ByRef StartRowNum As Integer, ByVal StartColNum As Integer, ByVal FPAFds As List(Of clsFPAFeed), ByVal SortedFeedIDs As List(Of String), Optional DisplayNutrientsInReport As Boolean = False)

        'We have two Feed lists in this version of the program..
        'Feeds - This list is set up in Feed Pricing Analysis to hold only the Feeds we need and for quicker processing (the name is shortened, for instance, so the display of the longer name is not so crucial here) It holds both feed data and supplemental calc data (min and max feed prices)
        'FPAFeeds - This is the actual "stock" feed list; FPAFeeds should be basically the same list as the actual list in frmAvailableFeeds with some sorting added specifically for this program

        'Inputs
        'RT1 is the RenderTable that gets populated here
        'Startrownum is the row number to start with (probably 1+=the header row number)
        'StartColnum is the same for columns
        'FPAFDs is the feed list to send to the renderTable; if just for coloring (the heatmap feature) just send one feed then.
        'SortedFeedIDs is the list of FeedIDs to sort by
        'DisplayNutrientsInReport tells the program whether to include the nutrient columns or not
        Dim FeedVal As String

        ' Starts one row above StartRowNum because the loop adds one before writing, so the first
        ' feed lands on StartRowNum. With StartRowNum 3 and four IDs, rows 3 to 6 are filled.
        Dim Ind As Integer = StartRowNum - 1
        Dim FeedsNameColInd As Integer = StartColNum
        Dim FeedIndex As Integer = 0
        Dim FPAFeedIndex As Integer = 0

        'Give me bold or nonbold, depending
        Dim CellFont As New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular)
        Dim BoldCellFont As New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Bold)

        Dim HeaderCellFont As New Font(My.Settings.ProgramFont.Name, 10, FontStyle.Regular)
        Dim BoldHeaderCellFont As New Font(My.Settings.ProgramFont.Name, 10, FontStyle.Bold)

        Dim CellSpacingX As New Unit(0.05, UnitTypeEnum.Cm)
        Dim CellSpacingY As New Unit(0.05, UnitTypeEnum.Cm)

        Dim TempNumVal As Double
        Dim TempStrVal As Single = 0
        Dim TestStr As String = ""

        If Not IsNothing(My.Settings.frmFeedPricingResultsDisplayType) AndAlso My.Settings.frmFeedPricingResultsDisplayType <> "" Then
        End If


        ' ColGroups(0, 1) marks column 0, not StartColNum, as the page header column.
        With RT1
            'We need to force the column below to be a header column
            'This forces any text in the column below to have a header background
            .ColGroups(0, 1).Header = TableHeaderEnum.Page
            'Add in Feeds at the end

            For Each FID In SortedFeedIDs
                Ind += 1
                FeedsNameColInd = StartColNum
                ' FindIndex gives -1 for an ID not in FPAFds, and that falls back to index 0, so
                ' an unmatched ID still gets a row showing the first feed's name, type, price and
                ' DM. FPAFds must therefore hold at least one feed, or Item(0) throws.
                FeedIndex = FPAFds.FindIndex(Function(x) x.ID = FID)
                'If the feed is not found, use the first feed
                If FeedIndex < 0 Then FeedIndex = 0

                .Cells(Ind, FeedsNameColInd).Style.TextAlignHorz = AlignHorzEnum.Left
                .Cells(Ind, FeedsNameColInd).Style.Font = BoldCellFont

                .Cells(Ind, FeedsNameColInd).Text = FPAFds.Item(FeedIndex).Name
                ' Set on every row, but it always ends up equal to StartColNum.
                FeedNameColNum = FeedsNameColInd

                ' Each cell write is followed by one step of FeedsNameColInd. Every later block
                ' relies on this running position, so adding or removing a cell shifts all columns
                ' to its right.
                FeedsNameColInd += 1
                .Cells(Ind, FeedsNameColInd).Style.TextAlignHorz = AlignHorzEnum.Left
                .Cells(Ind, FeedsNameColInd).Text = FPAFds.Item(FeedIndex).FeedType
                FeedsNameColInd += 1
                .Cells(Ind, FeedsNameColInd).Style.TextAlignHorz = AlignHorzEnum.Right
                ' "Currency" formatting uses the current culture's currency symbol and separators.
                .Cells(Ind, FeedsNameColInd).Text = Format(DisplayPerTon(FPAFds.Item(FeedIndex).WorkingPrice), "Currency")
                FeedsNameColInd += 1
                .Cells(Ind, FeedsNameColInd).Text = Format(FPAFds.Item(FeedIndex).DM, "0.00")
                FeedsNameColInd += 1

                If DisplayNutrientsInReport Then

                    ' Adds one column per entry in SelectedNutrients, in list order, so the
                    ' nutrient headers must use the same order. SelectedNutrients must not be
                    ' Nothing when DisplayNutrientsInReport is True.
                    For Each NutName In SelectedNutrients
                        TempStrVal = FPAFds.Item(FeedIndex).GetNutrientValue(NutName)
                        'need separate cell formats for each nutrient, though the same for "as fed" and "DM" versions of the same nutrient
                        TestStr = GetFPANutrientFormatStr(NutName, FPANutrientNameType.PropertyName, FPANutrientsList)
                        ' The format string is looked up per nutrient, so each nutrient keeps its
                        ' own decimal places.
                        .Cells(Ind, FeedsNameColInd).Text = Format(ConvertValue(NutName, 1, TempStrVal), TestStr)
                        FeedsNameColInd += 1
                    Next
                End If

                '6. Set up the Total Column - note we only show it for selected feeds

                If Not IsNothing(FPA) AndAlso SelectedFeeds(FeedIndex) Then
                    ' This block runs only when FPA exists and SelectedFeeds is true at the FPAFds
                    ' position; otherwise the row ends after the nutrient columns and no value
                    ' cells are written. The value arrays are indexed by position in FPA.FPAFeeds,
                    ' not FPAFds, so the ID is looked up again here.
                    FPAFeedIndex = FPA.FPAFeeds.FindIndex(Function(x) x.ID = FID)
                    If FPAFeedIndex >= 0 Then
                        ' Dry Matter and As-Fed each write three cells and Both writes six. Any
                        ' other setting, including an empty one, falls back to the Dry Matter
                        ' layout. The header must have the same column count for the chosen
                        ' setting.
                        Select Case My.Settings.frmFeedPricingResultsDisplayType
                            Case "Dry Matter"
                                .Cells(Ind, FeedsNameColInd).Style.TextAlignHorz = AlignHorzEnum.Right
                                .Cells(Ind, FeedsNameColInd).Text = Format(DisplayPerTon(FPA.PredictedDepValuesDM(FPAFeedIndex)), "Currency")

                                FeedsNameColInd += 1
                                .Cells(Ind, FeedsNameColInd).Style.TextAlignHorz = AlignHorzEnum.Right
                                .Cells(Ind, FeedsNameColInd).Text = Format(DisplayPerTon(FPA.SuppliedDepValuesDM(FPAFeedIndex)), "Currency")

                                FeedsNameColInd += 1
                                .Cells(Ind, FeedsNameColInd).Style.TextAlignHorz = AlignHorzEnum.Right
                                .Cells(Ind, FeedsNameColInd).Text = Format(DisplayPerTon(FPA.PredMinusSuppDepValuesDM(FPAFeedIndex)), "Currency")

                                FeedsNameColInd += 1
                            Case "As-Fed"

                                .Cells(Ind, FeedsNameColInd).Style.TextAlignHorz = AlignHorzEnum.Right
                                .Cells(Ind, FeedsNameColInd).Text = Format(DisplayPerTon(FPA.PredictedDepValuesAF(FPAFeedIndex)), "Currency")

                                FeedsNameColInd += 1
                                .Cells(Ind, FeedsNameColInd).Style.TextAlignHorz = AlignHorzEnum.Right
                                .Cells(Ind, FeedsNameColInd).Text = Format(DisplayPerTon(FPA.SuppliedDepValuesAF(FPAFeedIndex)), "Currency")

                                FeedsNameColInd += 1
                                .Cells(Ind, FeedsNameColInd).Style.TextAlignHorz = AlignHorzEnum.Right
                                .Cells(Ind, FeedsNameColInd).Text = Format(DisplayPerTon(FPA.PredMinusSuppDepValuesAF(FPAFeedIndex)), "Currency")

                                FeedsNameColInd += 1

                            Case "Both"

                                .Cells(Ind, FeedsNameColInd).Style.TextAlignHorz = AlignHorzEnum.Right
                                .Cells(Ind, FeedsNameColInd).Text = Format(DisplayPerTon(FPA.PredictedDepValuesDM(FPAFeedIndex)), "Currency")

                                FeedsNameColInd += 1
                                .Cells(Ind, FeedsNameColInd).Style.TextAlignHorz = AlignHorzEnum.Right
                                .Cells(Ind, FeedsNameColInd).Text = Format(DisplayPerTon(FPA.SuppliedDepValuesDM(FPAFeedIndex)), "Currency")

                                FeedsNameColInd += 1
                                .Cells(Ind, FeedsNameColInd).Style.TextAlignHorz = AlignHorzEnum.Right
                                .Cells(Ind, FeedsNameColInd).Text = Format(DisplayPerTon(FPA.PredMinusSuppDepValuesDM(FPAFeedIndex)), "Currency")

                                FeedsNameColInd += 1

                                .Cells(Ind, FeedsNameColInd).Style.TextAlignHorz = AlignHorzEnum.Right
                                .Cells(Ind, FeedsNameColInd).Text = Format(DisplayPerTon(FPA.PredictedDepValuesAF(FPAFeedIndex)), "Currency")

                                FeedsNameColInd += 1
                                .Cells(Ind, FeedsNameColInd).Style.TextAlignHorz = AlignHorzEnum.Right
                                .Cells(Ind, FeedsNameColInd).Text = Format(DisplayPerTon(FPA.SuppliedDepValuesAF(FPAFeedIndex)), "Currency")

                                FeedsNameColInd += 1
                                .Cells(Ind, FeedsNameColInd).Style.TextAlignHorz = AlignHorzEnum.Right
                                .Cells(Ind, FeedsNameColInd).Text = Format(DisplayPerTon(FPA.PredMinusSuppDepValuesAF(FPAFeedIndex)), "Currency")

                                FeedsNameColInd += 1

                            Case Else
                                .Cells(Ind, FeedsNameColInd).Style.TextAlignHorz = AlignHorzEnum.Right
                                .Cells(Ind, FeedsNameColInd).Text = Format(DisplayPerTon(FPA.PredictedDepValuesDM(FPAFeedIndex)), "Currency")

                                FeedsNameColInd += 1
                                .Cells(Ind, FeedsNameColInd).Style.TextAlignHorz = AlignHorzEnum.Right
                                .Cells(Ind, FeedsNameColInd).Text = Format(DisplayPerTon(FPA.SuppliedDepValuesDM(FPAFeedIndex)), "Currency")

                                FeedsNameColInd += 1
                                .Cells(Ind, FeedsNameColInd).Style.TextAlignHorz = AlignHorzEnum.Right
                                .Cells(Ind, FeedsNameColInd).Text = Format(DisplayPerTon(FPA.PredMinusSuppDepValuesDM(FPAFeedIndex)), "Currency")

                                FeedsNameColInd += 1

                        End Select
                        .Cells(Ind, FeedsNameColInd).Style.TextAlignHorz = AlignHorzEnum.Right
                        ' The ratio column always uses the DM array, whatever the display type,
                        ' and is shown as a whole number. For example, 104.6 shows as "105".
                        TempNumVal = FPA.PredOverSuppDepValuesDM(FPAFeedIndex)
                        .Cells(Ind, FeedsNameColInd).Text = Format(CDbl(TempNumVal), "0")
                        ' Set the background color of the current cell
                        .Cells(Ind, FeedsNameColInd).Style.BackColor = HeatMapColor(CSng(TempNumVal), FPA.POverSMinDM, 100, 0, FPA.POverSMaxDM, "Red", "White", "LimeGreen", 127)
                        ' The text is forced to black so it stays readable on every heat-map fill.
                        .Cells(Ind, FeedsNameColInd).Style.TextColor = System.Drawing.Color.Black
                        FeedsNameColInd += 1

                    Else
                        ' Reached when the feed is selected but its ID is not in FPA.FPAFeeds. It
                        ' clears the same number of cells as the matching branch above, plus the
                        ' ratio cell, so the columns stay aligned with the header.
                        Select Case My.Settings.frmFeedPricingResultsDisplayType
                            Case "Dry Matter"
                                .Cells(Ind, FeedsNameColInd).Text = Nothing
                                FeedsNameColInd += 1
                                .Cells(Ind, FeedsNameColInd).Text = Nothing
                                FeedsNameColInd += 1
                                .Cells(Ind, FeedsNameColInd).Text = Nothing
                                FeedsNameColInd += 1
                            Case "As-Fed"
                                .Cells(Ind, FeedsNameColInd).Text = Nothing
                                FeedsNameColInd += 1
                                .Cells(Ind, FeedsNameColInd).Text = Nothing
                                FeedsNameColInd += 1
                                .Cells(Ind, FeedsNameColInd).Text = Nothing
                                FeedsNameColInd += 1
                            Case "Both"
                                .Cells(Ind, FeedsNameColInd).Text = Nothing
                                FeedsNameColInd += 1
                                .Cells(Ind, FeedsNameColInd).Text = Nothing
                                FeedsNameColInd += 1
                                .Cells(Ind, FeedsNameColInd).Text = Nothing
                                FeedsNameColInd += 1
                                .Cells(Ind, FeedsNameColInd).Text = Nothing
                                FeedsNameColInd += 1
                                .Cells(Ind, FeedsNameColInd).Text = Nothing
                                FeedsNameColInd += 1
                                .Cells(Ind, FeedsNameColInd).Text = Nothing
                                FeedsNameColInd += 1
                            Case Else
                                .Cells(Ind, FeedsNameColInd).Text = Nothing
                                FeedsNameColInd += 1
                                .Cells(Ind, FeedsNameColInd).Text = Nothing
                                FeedsNameColInd += 1
                                .Cells(Ind, FeedsNameColInd).Text = Nothing
                                FeedsNameColInd += 1
                        End Select
                        .Cells(Ind, FeedsNameColInd).Style.TextColor = Color.Black
                        ' Set to transparent so any earlier heat-map colour on this cell does not
                        ' remain on a blank row.
                        .Cells(Ind, FeedsNameColInd).Style.BackColor = Color.Transparent
                        .Cells(Ind, FeedsNameColInd).Text = Nothing
                        FeedsNameColInd += 1
                    End If
                End If
            Next
        End With

    End Sub

    ''' <summary>
    ''' The RowHeightMultiplier parameter hides the form field of the same name inside this sub.
    ''' </summary>
    Private Sub SetRowHeights(ByVal Sheet As SheetView, ByVal StartRowNum As Integer, ByVal EndRowNum As Integer, ByVal RowHeightMultiplier As Single)

        'This process makes the row height bigger, then the text column smaller, then resets the width and height to hopefully give a more dense and useful printout

        Dim Index As Integer

        ' Only multipliers from 0.5 to 5 inclusive are applied; outside that range the row heights
        ' are left unchanged without notice. For example, a preferred height of 20 scaled by 1.5
        ' gives 30.
        If RowHeightMultiplier >= 0.5 And RowHeightMultiplier <= 5 Then
            With Sheet
                ' The range is inclusive of both ends. If EndRowNum is less than StartRowNum, no
                ' row is touched.
                For Index = StartRowNum To EndRowNum
                    .Rows(Index).Height = .Rows(Index).GetPreferredHeight * RowHeightMultiplier
                Next
            End With
        End If

    End Sub

    ''' <summary>
    ''' This sets up all of the variables of that type that we will use in the code - and get around a problem I was having with multiple users sharing a table
    ''' You can call this sub if you need to reset all of the value ranges in the table
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetupCellTypeVariables()
        'Set up general cell types
        GeneralTextCT.AllowEditorVerticalAlign = True
        GeneralTextCT.WordWrap = False

        WrapTextCT.AllowEditorVerticalAlign = True
        WrapTextCT.WordWrap = True
        WrapTextCT.Multiline = True ' I believe that this tells the program to have as many lines as needed (tied to wordwrap)
        WrapTextCT.GetHorizontalAlignment(CellHorizontalAlignment.Left)

        ' GeneralCellAsDateCT is declared As Object, so these members are bound late and are only
        ' checked when this line runs.
        With GeneralCellAsDateCT
            ' The pattern is taken from the UI culture at the time of the call, so it follows the
            ' user's locale at setup time.
            .FormatString = System.Threading.Thread.CurrentThread.CurrentUICulture.DateTimeFormat.ShortDatePattern
            .IsDateFormat = True
        End With

        With GeneralDateCT
            .MinimumDate = GeneralDateMin
            .MaximumDate = GeneralDateMax
            .DateTimeFormat = CellType.DateTimeFormat.ShortDate
        End With

        With GeneralDateTimeCT
            .MinimumDate = GeneralDateMin
            .MaximumDate = GeneralDateMax
            .DateTimeFormat = CellType.DateTimeFormat.ShortDateWithTime
        End With

        With GeneralCurrencyCT
            .AllowEditorVerticalAlign = True
            .DecimalPlaces = 2
            .ShowSeparator = True
            .MinimumValue = GeneralCurrencyMin
            .MaximumValue = GeneralCurrencyMax
            GeneralCurrencyCT.GetHorizontalAlignment(CellHorizontalAlignment.Right)
        End With

        With GeneralCurrency0CT
            .AllowEditorVerticalAlign = True
            .DecimalPlaces = 0
            .ShowSeparator = True
            .MinimumValue = GeneralCurrency0Min
            .MaximumValue = GeneralCurrency0Max
            GeneralCurrency0CT.GetHorizontalAlignment(CellHorizontalAlignment.Right)
        End With

        With GeneralDecimal0CT
            .AllowEditorVerticalAlign = True
            .DecimalPlaces = 0
            .ShowSeparator = True
        End With

        With GeneralDecimal1CT
            .AllowEditorVerticalAlign = True
            .DecimalPlaces = 1
            .ShowSeparator = True
        End With

        With GeneralDecimal2CT
            .AllowEditorVerticalAlign = True
            .DecimalPlaces = 2
            .ShowSeparator = True
        End With

        With GeneralDecimal3CT
            .AllowEditorVerticalAlign = True
            .DecimalPlaces = 3
            .ShowSeparator = True
        End With

        ' Decimal4 to Decimal6 do not set ShowSeparator, unlike Decimal0 to Decimal3, so they keep
        ' the cell type's default.
        With GeneralDecimal4CT
            .AllowEditorVerticalAlign = True
            .DecimalPlaces = 4
        End With

        With GeneralDecimal5CT
            .AllowEditorVerticalAlign = True
            .DecimalPlaces = 5
        End With

        With GeneralDecimal6CT
            .AllowEditorVerticalAlign = True
            .DecimalPlaces = 6
        End With

        With GeneralCheckBoxCT
            ' With ThreeState off, the checkbox holds only checked or unchecked.
            .ThreeState = False
        End With

        'Set up the cell types I will use a few times in the table here so I only have to figure out how to make them once

        'FPA Stock Feed List cell types
        With FeedPriceCT
            .AllowEditorVerticalAlign = True
            .DecimalPlaces = 2
            .MinimumValue = FeedPriceMin
            .MaximumValue = FeedPriceMax
            ' Only the price cell type is made read-only here.
            .ReadOnly = True
        End With

        With FeedDMCT
            .AllowEditorVerticalAlign = True
            .DecimalPlaces = 2
            .MinimumValue = FeedDMMin
            .MaximumValue = FeedDMMax
        End With

        With FeedCPCT
            .AllowEditorVerticalAlign = True
            .DecimalPlaces = 2
            .MinimumValue = FeedCPMin
            .MaximumValue = FeedCPMax
        End With

        With FeedValAsPerDMCT
            .AllowEditorVerticalAlign = True
            .DecimalPlaces = 2
            .MinimumValue = FeedValAsPerDMMin
            .MaximumValue = FeedValAsPerDMMax
        End With

        With FeedValAsPerCT
            .AllowEditorVerticalAlign = True
            .DecimalPlaces = 2
            .MinimumValue = FeedValAsPerMin
            .MaximumValue = FeedValAsPerMax
        End With

        With FeedTDNCT
            .AllowEditorVerticalAlign = True
            .DecimalPlaces = 2
            .MinimumValue = FeedTDNMin
            .MaximumValue = FeedTDNMax
        End With

        With FeedNECT
            .AllowEditorVerticalAlign = True
            .DecimalPlaces = 2
            .MinimumValue = FeedNEMin
            .MaximumValue = FeedNEMax
        End With

        With FeedDensityCT
            .AllowEditorVerticalAlign = True
            .DecimalPlaces = 2
            .MinimumValue = FeedDensityMin
            .MaximumValue = FeedDensityMax
        End With

        With Feed0to1CT
            .AllowEditorVerticalAlign = True
            .DecimalPlaces = 2
            .MinimumValue = Feed0to1CTMin
            .MaximumValue = Feed0to1CTMax
        End With

    End Sub

    ''' <summary>
    ''' Returns the first feed whose ID matches, so a duplicate ID returns the earlier entry.
    ''' Returns Nothing for a Nothing list, an empty list or no match.
    ''' </summary>
    Private Function GetFeed(ByVal Fds As List(Of clsFeed), ByVal FdID As String) As clsFeed

        If IsNothing(Fds) OrElse Fds.Count <= 0 Then Return Nothing

        For i = 0 To Fds.Count - 1
            If Fds.Item(i).ID = FdID Then
                Return Fds.Item(i)
            End If
        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' Same lookup as the clsFeed version; the overload is chosen by the list's element type.
    ''' </summary>
    Private Function GetFeed(ByVal FPAFds As List(Of clsFPAFeed), ByVal FdID As String) As clsFPAFeed

        If IsNothing(FPAFds) OrElse FPAFds.Count <= 0 Then Return Nothing

        For i = 0 To FPAFds.Count - 1
            If FPAFds.Item(i).ID = FdID Then
                Return FPAFds.Item(i)
            End If
        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' Returns the position of the first match, or -1 for a Nothing or empty list or no match, the
    ''' same as List.FindIndex.
    ''' </summary>
    Private Function GetFeedsIndex(ByVal Fds As List(Of clsFeed), ByVal FdID As String) As Integer

        If IsNothing(Fds) OrElse Fds.Count <= 0 Then Return -1

        For i = 0 To Fds.Count - 1
            If Fds.Item(i).ID = FdID Then
                Return i
            End If
        Next

        Return -1
    End Function

    Private Function GetFeedsIndex(ByVal FPAFds As List(Of clsFPAFeed), ByVal FdID As String) As Integer

        If IsNothing(FPAFds) OrElse FPAFds.Count <= 0 Then Return -1

        For i = 0 To FPAFds.Count - 1
            If FPAFds.Item(i).ID = FdID Then
                Return i
            End If
        Next

        Return -1
    End Function

    Private Function FillFeeds() As List(Of clsFeed)
        ' Returns an empty list, never Nothing, when the database gives no feeds.
        ' Feeds_Expanded_Feeds is replaced as a side effect.
        FillFeeds = New List(Of clsFeed)

        Feeds_Expanded_Feeds = FarmDB_Get_Feeds_By_FeedType("ALL")

        If Not IsNothing(Feeds_Expanded_Feeds) AndAlso Feeds_Expanded_Feeds.Count > 0 Then
            ' The loop adds exactly one progress step per entry.
            Status_Reset_Progress_Max(Feeds_Expanded_Feeds.Count + 10, 0, RM.GetString("Formatting Feeds"))

            Dim Fd As clsFeed
            For A = 0 To Feeds_Expanded_Feeds.Count - 1
                If TypeOf Feeds_Expanded_Feeds(A) Is clsFeed Then
                    Fd = Feeds_Expanded_Feeds.Item(A)
                    FillFeeds.Add(Fd)

                    Status_Increment_Progress(1, RM.GetString("Formatting:") & " " & Me.Name)
                Else
                    ' Any entry that is not a clsFeed must be a clsComposite, or this cast throws.
                    ' Such entries are left out of the result but still advance the progress bar.
                    Dim TestID As String = CType(Feeds_Expanded_Feeds(A), clsComposite).ID
                    Status_Increment_Progress(1, RM.GetString("Formatting: ") & Me.Name)
                End If
            Next
        End If

        Return FillFeeds
    End Function

    'I decided to switch over to an bool array here as frmAvaiableFeeds is set up that way. But it is easy to just add an reset it as a bool list. Add it to this list for Sort Order and such here
    ' Stores only selected feeds

    'This is a form level variable to hold the FPA that we will be processing here

End Class

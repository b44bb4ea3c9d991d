' Handles the feed pricing form's lifecycle and selector events, and runs the feed pricing
' analysis. When the form is activated, it reloads the feeds from the farm database, either for
' all feeds or for the named cattle group, then rebuilds the nutrient list and layout and reruns
' any analysis that already existed. The nutrient and feed-type checked lists rebuild
' SelectedNutrients, CurrentFPAFeeds and SelectedFeeds, drop the FPA result and redraw the form.
' HandleAnalyzeFeeds first deselects zero-priced feeds and enforces at least two more selected
' feeds than nutrients. It then builds clsFPA up to three times, offering between runs to deselect
' feeds with negative predicted values. The shared flags FormShown, AnalysisRunning, Reset_Needed,
' ReportJustOpened and PopulatingCLB decide which handlers act.
#Region "Imports"
Imports ADODB
Imports JALNENEX.cData
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

#End Region ' Imports

#Region "frmFeedPricingAnalysis"
Partial Public Class frmFeedPricingAnalysis
    Inherits System.Windows.Forms.Form

#Region "Feed Spread and 'other' Controls Set-up & Maintenance"


#Region "Feeds Spread & Control 'Set-up'"
    ''' <summary>
    ''' Shifts the row-tracking state when a feed row is entered. The current row, feed and ID
    ''' become the previous ones, and the feed whose ID is in the row's Tag becomes current, with
    ''' its details shown in the text boxes. Entering the row of the feed that is already current
    ''' returns early, so the previous-row state is not overwritten with the current one.
    ''' </summary>
    Private Sub FeedCellEntered(ByVal EnteredRow As Integer)
        Dim ProFeedID As String = CStr(fpsvFeeds.Rows(EnteredRow).Tag)
        If (ProFeedID = CurrentProFeedID) Then Exit Sub

        PreviousRow = CurrentRow
        PreviousFPAFeed = CurrentFPAFeed
        PreviousProFeedID = CurrentProFeedID
        CurrentRow = EnteredRow
        ' If CurrentFPAFeeds has no feed with this ID, CurrentRow already points at the new row
        ' while CurrentFPAFeed and CurrentProFeedID keep their old values.
        If Not IsNothing(GetFeed(CurrentFPAFeeds, ProFeedID)) Then
            CurrentFPAFeed = GetFeed(CurrentFPAFeeds, ProFeedID)
            ' Stores the current feed's ID in the user settings.
            My.Settings.CurrentFdID = CurrentFPAFeed.ID
            CurrentProFeedID = ProFeedID
            PopulateFeedTextBoxes()
        End If
    End Sub

    Private Sub frmFeedPricingAnalysis_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Enter
        ' RefreshWht values 2 and 3 both redraw the form. A value of 0 leaves at once, without
        ' clearing the flag or bringing the form to the front. Any other value, such as 1, skips
        ' the redraw but still clears the flag below.
        Select Case RefreshWht
            Case 2
                ReDrawForm()
            Case 3
                ReDrawForm()
            Case 0
                Exit Sub
        End Select
        RefreshWht = 0
        Me.BringToFront()
    End Sub

    Private Sub frmFeedPricingAnalysis_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        ' Unlike the Enter handler, a value of 0 falls through here, so every focus gain clears
        ' the flag and brings the form to the front.
        Select Case RefreshWht
            Case 2
                ReDrawForm()
            Case 3
                ReDrawForm()
            Case 0
            Case 1
        End Select
        RefreshWht = 0
        Me.BringToFront()
    End Sub

    Private Sub frmFeedPricingAnalysis_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        HandleFormActivated()
    End Sub

    ''' <summary>
    ''' Public, so it can be called directly as well as from Activated. It does nothing until the
    ''' form has been shown, and nothing while an analysis is running, because activations during
    ''' HandleAnalyzeFeeds must not start a reload in the middle of it.
    ''' </summary>
    Public Sub HandleFormActivated()
        Dim AnalysisAlreadyRun As Boolean = False
        Dim AbortReset As Boolean = False

        If Not FormShown OrElse AnalysisRunning Then Exit Sub

        ' After a report has been opened, an activation with no reset pending does nothing.
        ' ReportJustOpened is cleared once IsFPAReportOpen says the report has closed, so the next
        ' activation goes on to reload. With a reset pending, the reload goes ahead even if the
        ' report is still open.
        If ReportJustOpened Then
            If Not Reset_Needed Then
                If Not IsFPAReportOpen() Then
                    ReportJustOpened = False
                    Exit Sub
                Else
                    Exit Sub
                End If
            Else
                If Not IsFPAReportOpen() Then
                    ReportJustOpened = False
                End If

            End If

        End If
        ' Records whether a result existed before the reload, so that it can be recomputed from
        ' the refreshed feed data.
        If Not IsNothing(FPA) Then
            AnalysisAlreadyRun = True
        End If
        ' The reset is forced on here, so every activation that passes the checks above reloads
        ' from the database.
        Reset_Needed = True

        If Reset_Needed Then
            Try
                Me.Cursor = Cursors.WaitCursor
                ' Loads every feed type, then turns the expanded feed rows into clsFeed objects.
                Feeds_Expanded_Feeds = FarmDB_Get_Feeds_By_FeedType("ALL")
                Feeds = GetFeedsFromExpandedFeeds(Feeds_Expanded_Feeds)
                ' When either the cattle or the location name is "NONE", the feeds are built from
                ' clsFeed with the current nutrient name and value lists. Otherwise the named
                ' cattle are loaded, and the nutrient names are reset to a new copy of the full
                ' original list before the feeds are built.
                If FPACattleName = "NONE" OrElse FPALocationName = "NONE" Then
                    FPAFeeds = New List(Of clsFPAFeed)
                    FPAFeeds = CreateFPAFeedsFromclsFeeds(Feeds, FPANutPropNamesList, FPANutValsList, True)
                Else
                    WorkingC = FarmDB_Get_Cattle(FPALocationName, FPACattleName)
                    FPANutPropNamesList = New List(Of String)(OrigNutPropNamesAll)
                    FPAFeeds = CreateFPAFeedsFromclsCattle(WorkingC, Feeds, FPANutPropNamesList, CullEmptyNuts, 0.01F)

                End If
                ' The nutrient list and Setup(False) are rebuilt from the new FPAFeeds before any
                ' rerun, so that the rerun works on the reloaded data.
                SetupFPANutrientsList()
                Setup(False)
                If AnalysisAlreadyRun Then
                    HandleAnalyzeFeeds()
                End If
                Reset_Needed = False
                Me.Cursor = Cursors.Default
            Catch ex As Exception
                Reset_Needed = False
                AnalysisRunning = False
                Me.Cursor = Cursors.Default
                Exit Try
            End Try
        End If
    End Sub

    Private Sub frmFeedPricingAnalysis_Deactivate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        ' Clears the reset flag when the form loses activation. HandleFormActivated sets it again
        ' before testing it.
        Reset_Needed = False
    End Sub
    Private Sub frmFeedPricingAnalysis_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        ' Releases the shared reference to this form once the form has closed.
        FeedPricingAnalysisForm = Nothing
    End Sub

    Private Sub frmFeedPricingAnalysis_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Records the last character typed while the form receives key presses.
        LastKeyCharPressed = e.KeyChar
    End Sub

    Private Sub SetRelatedFormsRefreshStatus()
    End Sub

#Region "FeedPRicing Spread"

    ''' <summary>
    ''' Records the column, direction and column Tag of the auto sort and raises
    ''' SpreadIsAutoSorting. It also marks the last click as OtherCell and clears
    ''' AutoSortCalledByCode, so that later handlers can act on the sort.
    ''' </summary>
    Private Sub fpsFeeds_AutoSortingColumn(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.AutoSortingColumnEventArgs) Handles fpsFeeds.AutoSortingColumn
        AutoSortColNum = e.Column
        AutoSortAscending = e.Ascending
        AutoSortColTag = CStr(fpsvFeeds.Columns(AutoSortColNum).Tag)
        SpreadIsAutoSorting = True
        LastCellClickedType = ClickedCellType.OtherCell
        AutoSortCalledByCode = False
    End Sub
#End Region ' FeedPRicing Spread

    Private Sub SetActiveCellByProFeedID(Sheet As SheetView, ProFeedID As String, ColNum As Integer)
        ' Finds the row through the sheet's Rows collection by the feed ID string, then activates
        ' that row at the given column.
        Dim Row As Integer = Sheet.Rows(ProFeedID).Index
        Sheet.SetActiveCell(Row, ColNum)
    End Sub
    ''' <summary>
    ''' Finds the current feed by searching sheet 0 for its name in columns 0 to 3. It then
    ''' activates the found row at CurrentCol and scrolls that row to the vertical centre. Both
    ''' indexes start at -1, so if Search finds no match the active cell is left unchanged.
    ''' </summary>
    Private Sub SetActiveCellByProFeedID(Sheet As SheetView, ProFeedID As String, ColTag As String)
        Dim RowNum As Integer = -1
        Dim ColNum As Integer = -1

        fpsFeeds.Search(0, CurrentFPAFeed.Name, False, True, False, False, 0, 3, RowNum, ColNum)

        If RowNum >= 0 And ColNum >= 0 Then
            Sheet.SetActiveCell(RowNum, CurrentCol)
            fpsFeeds.ShowRow(0, RowNum, VerticalPosition.Center)
        End If
    End Sub
    ''' <summary>
    ''' Searches the given sheet for FeedName in columns 0 to FeedNameColIndex. On a match it
    ''' activates that row at ColNum and centres the row in viewport 0, otherwise it changes
    ''' nothing.
    ''' </summary>
    Private Sub SetActiveCellByFeedName(Spread As FpSpread, SheetIndex As Integer,
                                         RowViewPortIndex As Integer, FeedName As String,
                                         ColNum As Integer, FeedNameColIndex As Integer)
        Dim RowNum As Integer = -1
        Dim ColIndex As Integer = -1

        Spread.Search(SheetIndex, FeedName, False, True, False, False, 0, FeedNameColIndex, RowNum, ColIndex)
        If RowNum >= 0 And ColIndex >= 0 Then
            Spread.Sheets(SheetIndex).SetActiveCell(RowNum, ColNum)
            Spread.ShowRow(0, RowNum, VerticalPosition.Center)
        End If
    End Sub

#End Region 'Feeds Spread & Control 'Set-up'

#Region "'other' Control 'Set-up'"

#End Region ' 'other' Control 'Set-up'

#End Region ' Feed Spread and 'other' Controls Set-up & Maintenance

#Region "Feed Pricing Analysis & Report Maintenance"

    Private Sub btnAnalyzeFeeds_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnalyzeFeeds.Click
        HandleAnalyzeFeeds()
    End Sub

    ''' <summary>
    ''' Set while HandleAnalyzeFeeds runs. HandleFormActivated checks it so that activations during
    ''' an analysis do not start a reload.
    ''' </summary>
    Private AnalysisRunning As Boolean = False

    Private Sub HandleAnalyzeFeeds()
        Dim ExceedNegPredValsSelections As List(Of clsFPAFeed)
        Dim AutomaticallyRemoveNegPredValsFeeds As Boolean = True
        Dim NumFeedsRemoved As Integer
        Dim message, title As String
        Dim Style As MsgBoxStyle
        Dim Response As MsgBoxResult
        Dim RunNumber As Integer
        Dim MaxRuns As Integer

        Me.Cursor = Cursors.WaitCursor
        AnalysisRunning = True
        ExceedNegPredValsSelections = New List(Of clsFPAFeed)
        ' CheckForBadPrices deselects zero-priced feeds and recounts them itself. The selection is
        ' rebuilt and counted here only when no bad prices were found, so either way
        ' SelectedFeedsCount is current before the checks below.
        If CheckForBadPrices(CurrentFPAFeeds).Count = 0 Then
            BuildSelectedFeeds()
            SelectedFeedsCount = GetCountInBooleanArray(SelectedFeeds, True)
        End If
        ' Each of the three failed preconditions shows a message, drops any result and refreshes
        ' the count boxes instead of running the analysis.
        If SelectedNutrients.Count <= 0 Then
            MsgBox(RM.GetString("The Feed Pricing analysis cannot be run.") & ControlChars.NewLine &
                                 ControlChars.NewLine &
                                 RM.GetString("There are no Nutrients selected.") & ControlChars.NewLine &
                                 ControlChars.NewLine &
                                 RM.GetString("Please select at least one Nutrient, and at least one more Feed than the number of Nutrients, and try again.") &
                                 ControlChars.NewLine,
                                 MsgBoxStyle.OkOnly,
                                 RM.GetString("Cannot Run Feed Pricing Analysis"))
            FPA = Nothing
            PopulateFeedCountTextBoxes()

        ElseIf CurrentFPAFeeds.Count <= 0 Or SelectedFeedsCount <= 0 Then
            MsgBox(RM.GetString("The Feed Pricing analysis cannot be run.") & ControlChars.NewLine &
                              ControlChars.NewLine &
                              RM.GetString("^^There are no Feeds selected for analysis."),
                              MsgBoxStyle.OkOnly,
                              RM.GetString("Cannot Run Feed Pricing Analysis"))
            FPA = Nothing
            PopulateFeedCountTextBoxes()

        ElseIf SelectedFeedsCount < SelectedNutrients.Count + 2 Then
            MsgBox(RM.GetString("The Feed Pricing analysis cannot be run.") & ControlChars.NewLine &
                              ControlChars.NewLine &
                              RM.GetString("^^There must be at least two more Feeds than the number of Nutrients selected.") & ControlChars.NewLine &
                              ControlChars.NewLine &
                              RM.GetString("^^Please add Feeds or remove Nutrients and try again.") &
                              ControlChars.NewLine,
                              MsgBoxStyle.OkOnly,
                              RM.GetString("Cannot Run Feed Pricing Analysis"))
            FPA = Nothing
            PopulateFeedCountTextBoxes()

        Else
            RunNumber = 1
            MaxRuns = 3

            ' Each run builds a new clsFPA over CurrentFPAFeeds with "WorkingPrice_DM", the
            ' selected nutrients and the selected feeds, then redraws. The loop ends on a failed
            ' regression, when no feed has a negative predicted value, on run 3, or when the user
            ' declines removal. Otherwise the flagged feeds are deselected and the count refreshed
            ' for the next run.
            Do While RunNumber <= MaxRuns
                FPA = New clsFPA(CurrentFPAFeeds, "WorkingPrice_DM",
                                                   SelectedNutrients,
                                                   SelectedFeeds,
                                                   "FPA Name",
                                                   "FPA Note",
                                                   Now(),
                                                   SortOrder.Descending)

                ' A failed regression leaves FPA as Nothing, so the redraw and btnPrint both treat
                ' it as no analysis.
                If FPA.RegressionFailed Then
                    FPA = Nothing
                    ReDrawForm()
                    Exit Do
                End If

                ReDrawForm()

                If Not AutomaticallyRemoveNegPredValsFeeds Then Exit Do
                If FPA.NegPredValFeedIDs.Count <= 0 Then
                    Exit Do
                End If

                ' On the third run the user is told, and the loop ends with that run's result kept
                ' even though negative values remain.
                If RunNumber = 3 Then
                    MsgBox(RM.GetString("^^This is the third consecutive run of this analysis, and there are still Feeds with negative predicted values.") & ControlChars.NewLine &
                           ControlChars.NewLine &
                           RM.GetString("Please review your data and try again."),
                           MsgBoxStyle.Information, RM.GetString("Ending Current Analysis"))
                    Exit Do
                End If

                If Not PromptForRemovalOfNegValuedFeeds(NumFeedsRemoved) Then Exit Do
                ' Passes NumFeedsRemoved as the count to deselect. For example, with 7 feeds
                ' selected, 3 nutrients and 4 flagged feeds, room is 7 − (3 + 2) = 2, so 2 is
                ' passed.
                SetSelectedFeedsValue(FPA.NegPredValFeedIDs, False, NumFeedsRemoved)
                SelectedFeedsCount = GetCountInBooleanArray(SelectedFeeds, True)

                RunNumber += 1

            Loop
        End If

        AnalysisRunning = False
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Dim message, title As String
        ' A report needs a result that did not fail the regression. Otherwise SetUp_Report(True)
        ' builds the report.
        If IsNothing(FPA) OrElse FPA.RegressionFailed Then
            message = ""
            message = RM.GetString("A valid Feed Pricing Analysis must be completed before printing a report.") & ControlChars.NewLine & ControlChars.NewLine _
                        & RM.GetString("Please try again.")
            title = RM.GetString("Cannot Print Report")
            MsgBox(message, vbOKOnly, title)
            Exit Sub
        Else

            SetUp_Report(True)
        End If
    End Sub

    ''' <summary>
    ''' Lists the flagged feeds by name and asks whether to remove them, returning True only on Yes.
    ''' NumFeedsToRemove is set to min(flagged, removable) on Yes and to 0 otherwise. Removable is
    ''' SelectedFeedsCount − (nutrients + 2), the number of feeds that can go while keeping the
    ''' minimum that HandleAnalyzeFeeds requires.
    ''' </summary>
    Private Function PromptForRemovalOfNegValuedFeeds(ByRef NumFeedsToRemove As Integer) As Boolean
        Dim feedlist As String = ""
        Dim message1 As String = ""
        Dim message2 As String = ""
        Dim message3 As String = ""
        Dim title As String = ""
        Dim Style As MsgBoxStyle = MsgBoxStyle.YesNo
        Dim name As String = ""

        Dim NumNegValFeeds As Integer = 0
        Dim NumFeedsCanRemove As Integer = 0

        NumNegValFeeds = FPA.NegPredValFeedIDs.Count
        NumFeedsCanRemove = CInt(SelectedFeedsCount - (SelectedNutrients.Count + 2))

        ' The wording depends on how many feeds are flagged and how many can be removed. When none
        ' can be removed, Style becomes OkOnly, so MsgBox cannot return Yes and the function
        ' returns False.
        If NumNegValFeeds > 1 Then
            message1 = RM.GetString("^^The following Feeds have negative Predicted Values:") & ControlChars.NewLine _
                            & ControlChars.NewLine
            If NumFeedsCanRemove < NumNegValFeeds Then
                If NumFeedsCanRemove > 1 Then
                    message2 = ControlChars.NewLine & RM.GetString("However, we can only remove the first") & " " & CStr(NumFeedsCanRemove) & " " & RM.GetString("Feeds and still run the analysis.") & ControlChars.NewLine &
                               ControlChars.NewLine &
                               RM.GetString("Do you want these Feeds removed from the analysis?")
                ElseIf NumFeedsCanRemove = 1 Then
                    message2 = ControlChars.NewLine & RM.GetString("^^However, we can only remove the first Feed and still run the analysis.") & ControlChars.NewLine &
                          ControlChars.NewLine &
                          RM.GetString("^^Do you want the first Feed removed from the analysis?")
                Else
                    message2 = ControlChars.NewLine & RM.GetString("^^However, we cannot remove any more Feeds and still run the analysis.") & ControlChars.NewLine &
                           ControlChars.NewLine &
                           RM.GetString("Please review your data and try again.")
                    Style = MsgBoxStyle.OkOnly
                End If

            Else
                message2 = ControlChars.NewLine & RM.GetString("Do you want these Feeds removed from the analysis?")
            End If
        Else
            message1 = RM.GetString("^^The following Feed has a negative Predicted Value:") & ControlChars.NewLine _
                        & ControlChars.NewLine
            ' With a single flagged feed, removable < 1 means no feed can be removed.
            If NumFeedsCanRemove < NumNegValFeeds Then
                message2 = ControlChars.NewLine & RM.GetString("^^However, we cannot remove any more Feeds and still run the analysis.") & " " & ControlChars.NewLine &
                           ControlChars.NewLine &
                           RM.GetString("Please review your data and try again.")
                Style = MsgBoxStyle.OkOnly
            Else
                message2 = ControlChars.NewLine & RM.GetString("^^Do you want this Feed removed from the analysis?")
            End If
        End If


        ' Looks up each flagged ID's name in FPAFeeds, the full feed list, rather than in
        ' CurrentFPAFeeds.
        For Each pfid In FPA.NegPredValFeedIDs
            name = FPAFeeds.Item(FPAFeeds.FindIndex(Function(item As clsFPAFeed)
                                                        Return item.ID = pfid
                                                    End Function)).Name
            feedlist &= "     " & name & ControlChars.NewLine
        Next

        title = RM.GetString("Feeds with Negative Predicted Values")
        If MsgBox(message1 & feedlist & message2, Style, title) = MsgBoxResult.Yes Then
            ' For example, 3 flagged feeds with 2 removable sets the count to 2.
            NumFeedsToRemove = Math.Min(NumNegValFeeds, NumFeedsCanRemove)
            Return True
        Else
            NumFeedsToRemove = 0
            Return False
        End If
    End Function

    ''' <summary>
    ''' Clears both removed-feed lists, reloads the feeds with CheckDeSelectedWithDataPoints set to
    ''' False, rebuilds the selection and redraws. If a result still exists, the six analysis
    ''' columns from FeedAnalysisStartColNum are recoloured across all feed rows, passing Color.Red
    ''' and Nothing as the colours.
    ''' </summary>
    Private Sub btnRestoreRemovedFeeds_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRestoreRemovedFeeds.Click
        Dim CheckDeSelectedWithDataPoints As Boolean
        Dim message, title As String

        ' Nothing is restored when the list is missing or empty.
        If IsNothing(RemovedFeeds) OrElse RemovedFeeds.Count <= 0 Then
            message = RM.GetString("There are no Removed Feeds to Restore.")
            title = RM.GetString("No Feeds to Restore")
            MsgBox(message, vbInformation, title)
            Exit Sub
        End If

        CheckDeSelectedWithDataPoints = False

        RemovedFeeds = New List(Of String)
        CurRemovedFeeds = New List(Of String)

        LoadFeeds(CheckDeSelectedWithDataPoints)

        RebuildSelectedFeeds()

        ReDrawForm()

        If Not IsNothing(FPA) Then SetCellsForeAndBackColors(fpsvFeeds, FeedRowsStart, FeedAnalysisStartColNum, FeedRowsStart + fpsvFeeds.RowCount - 1, FeedAnalysisStartColNum + 5, Color.Red, Nothing)

    End Sub

    Private Sub btnCheckAllFeeds_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheckAllFeeds.Click
        DeSelectedFeeds.Clear()
        CurDeSelectedFeeds.Clear()
        ' Creates a new array of CurrentFPAFeeds.Count elements, all False (VB's upper bound is
        ' Count − 1), before RebuildSelectedFeeds runs. The result is then dropped because the
        ' selection has changed.
        SelectedFeeds = New Boolean(CurrentFPAFeeds.Count - 1) {}

        RebuildSelectedFeeds()

        FPA = Nothing
        ReDrawForm()
    End Sub

    Private Sub chkShowNutrients_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShowNutrients.CheckedChanged
        ' Changes made before the form is shown are neither saved nor redrawn.
        If FormShown Then
            My.Settings.frmFeedPricingShowNutrients = chkShowNutrients.Checked
            ReDrawForm()
        End If
    End Sub

#End Region ' Feed Pricing Analysis & Report Maintenance


    ''' <summary>
    ''' Steps through FPAFds and SelectedFeeds together by index, so the two must have matching
    ''' order and length. Selected feeds with WorkingPrice &lt;= 0 are collected and reported, then
    ''' deselected and recounted. Returns those feeds, or an empty list when every selected feed has
    ''' a price.
    ''' </summary>
    Private Function CheckForBadPrices(FPAFds As List(Of clsFPAFeed)) As List(Of clsFPAFeed)
        Dim Badlist As New List(Of clsFPAFeed)
        Dim InvalidPriceNames As String = ""
        Dim message1 As String
        Dim message2 As String
        Dim message3 As String
        Dim title As String
        Dim Cnt As Integer = 0
        Dim MaxNum As Integer = 10

        ' Rebuilds the selection first, so that indexing by Cnt reads a current SelectedFeeds
        ' array.
        RebuildSelectedFeeds()
        For Cnt = 0 To FPAFds.Count - 1
            If SelectedFeeds(Cnt) Then
                If FPAFds(Cnt).WorkingPrice <= 0 Then
                    Badlist.Add(FPAFds(Cnt))
                    ' Lists at most MaxNum names. For example, 12 bad feeds list names 1–10
                    ' followed by three ". . ." lines, while the message count still says 12.
                    If Badlist.Count <= MaxNum Then InvalidPriceNames &= ControlChars.Tab & FPAFds(Cnt).Name & ControlChars.NewLine
                End If
            End If
        Next

        If Badlist.Count > MaxNum Then InvalidPriceNames &= ControlChars.Tab & ". . . " & ControlChars.NewLine _
                                                        & ControlChars.Tab & ". . . " & ControlChars.NewLine _
                                                        & ControlChars.Tab & ". . . " & ControlChars.NewLine

        If Badlist.Count > 0 Then

            If Badlist.Count = 1 Then
                title = RM.GetString("Invalid Feed Price")
                message1 = RM.GetString("^^The following Feed has a price of 0 and will removed from the regression:") & ControlChars.NewLine & ControlChars.NewLine
                message3 = RM.GetString("^^If you want to include that Feed in the regression, please edit it's Price and re-select it by checking the first cell in its row.")

            Else
                title = RM.GetString("Invalid Feed Prices")
                message1 = RM.GetString("The following") & " " & CStr(Badlist.Count) & " " & RM.GetString("^^Feeds have a price of 0 and will be removed from the regression:") & ControlChars.NewLine & ControlChars.NewLine
                message3 = RM.GetString("^^If you want to include any of those Feeds in the regression, please edit their Prices and re-select them by checking the first column in their row.")
            End If

            InvalidPriceNames &= ControlChars.NewLine & ControlChars.NewLine
            MsgBox(message1 & InvalidPriceNames & message3, vbOKOnly, title)

            Dim strBadlist As New List(Of String)
            For Each FPAFeed In Badlist
                strBadlist.Add(FPAFeed.ID)
            Next

            ' Deselects every collected feed, passing the full list size as the count.
            SetSelectedFeedsValue(strBadlist, False, strBadlist.Count)
            SelectedFeedsCount = GetCountInBooleanArray(SelectedFeeds, True)
        End If
        Return Badlist

    End Function

    Private Sub clbNutrientsSelector_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles clbNutrientsSelector.SelectedIndexChanged
        Me.Cursor = Cursors.WaitCursor
        HandleNutrientSelectorChanged()
        Me.Cursor = Cursors.Default
    End Sub


    ''' <summary>
    ''' Rebuilds the nutrient selection after a click in the checked list, where item 0 is NONE and
    ''' item 1 is ALL. NONE unchecks every item. ALL unchecks items 0 and 1 and checks the rest. Any
    ''' other click leaves the checks as the control set them.
    ''' </summary>
    Private Sub HandleNutrientSelectorChanged()
        Dim selStr As String = clbNutrientsSelector.SelectedItem.ToString
        Dim Counter As Integer
        Dim curPN As String = ""

        If UCase(selStr) = UCase(RM.GetString("^^NONE")) Then
            For Counter = 0 To clbNutrientsSelector.Items.Count - 1
                clbNutrientsSelector.SetItemChecked(Counter, False)
            Next
        ElseIf UCase(selStr) = UCase(RM.GetString("ALL")) Then
            clbNutrientsSelector.SetItemChecked(0, False)
            clbNutrientsSelector.SetItemChecked(1, False)
            For Counter = 2 To clbNutrientsSelector.Items.Count - 1
                clbNutrientsSelector.SetItemChecked(Counter, True)
            Next
        End If

        SelectedNutrients.Clear()
        For Each selItem As String In clbNutrientsSelector.CheckedItems
            ' Checked items hold localized column headers, so each is matched back through
            ' RM.GetString(ColHeaderName) to get the property name that the analysis uses.
            Dim Nut As modFeedPricingAnalysis.FPANutrient = FPANutrientsList.Find(Function(item As modFeedPricingAnalysis.FPANutrient)
                                                                                      Return RM.GetString(item.ColHeaderName) = selItem
                                                                                  End Function)
            curPN = Nut.PropertyName
            SelectedNutrients.Add(curPN)

        Next

        ' Selections are kept separately for cattle-group mode and feed-only mode, both in memory
        ' and in the user settings. Errors while writing the settings are ignored.
        If UsingCattleGroup Then
            SelectedNutsAll = New List(Of String)(SelectedNutrients)
            Try
                My.Settings.frmFeedPricingSelectedNutrientsAll = New System.Collections.Specialized.StringCollection()
                For Each str As String In SelectedNutrients
                    My.Settings.frmFeedPricingSelectedNutrientsAll.Add(str)
                Next
            Catch ex As Exception
            End Try
        Else
            SelectedNutsclsFeedOnly = New List(Of String)(SelectedNutrients)
            Try
                My.Settings.frmFeedPricingSelectedNutrientsclsFeedOnly = New System.Collections.Specialized.StringCollection()
                For Each str As String In SelectedNutrients
                    My.Settings.frmFeedPricingSelectedNutrientsclsFeedOnly.Add(str)
                Next
            Catch ex As Exception
            End Try
        End If

        ' Any change of nutrients drops the result before the redraw.
        FPA = Nothing
        ReDrawForm()
        lblNutrientsSelector.Text = RM.GetString("Nutrients") & ControlChars.NewLine &
            "---------" & ControlChars.NewLine &
            clbNutrientsSelector.CheckedItems.Count & ControlChars.NewLine &
            RM.GetString("Selected")

    End Sub

    Private Sub clbFeedsSelector_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles clbFeedsSelector.SelectedIndexChanged
        Me.Cursor = Cursors.WaitCursor
        HandleFeedsSelectorChanged()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Rebuilds CurrentFPAFeeds from the clicked feed-type item. It applies the same NONE/ALL rules
    ''' as the nutrient list, saves the checked types to settings, keeps removed feeds out, drops
    ''' the result and moves focus to the first feed cell.
    ''' </summary>
    Private Sub HandleFeedsSelectorChanged()
        Dim selStr As String
        Dim Counter As Integer
        Dim location As String

        ' Changes made while the list is being filled, before the form is shown, or during closing
        ' are ignored. selStr is read after this check.
        If Not FormShown OrElse FormIsClosing OrElse PopulatingCLB Then Exit Sub
        selStr = clbFeedsSelector.SelectedItem.ToString

        Try
            ' Matches both the localized and the literal NONE and ALL, so either form of the item
            ' text is recognised.
            If UCase(selStr) = UCase(RM.GetString("^^NONE")) Or UCase(selStr) = "NONE" Then
                For Counter = 0 To clbFeedsSelector.Items.Count - 1
                    clbFeedsSelector.SetItemChecked(Counter, False)
                Next
            ElseIf UCase(selStr) = UCase(RM.GetString("ALL")) Or UCase(selStr) = "ALL" Then
                clbFeedsSelector.SetItemChecked(0, False)
                clbFeedsSelector.SetItemChecked(1, False)
                For Counter = 2 To clbFeedsSelector.Items.Count - 1
                    clbFeedsSelector.SetItemChecked(Counter, True)
                Next
            End If

            Try
                SelectedFeedTypes.Clear()
                My.Settings.frmFeedPricingSelectedFeedTypes = New System.Collections.Specialized.StringCollection()
                For Each index As Integer In clbFeedsSelector.CheckedIndices
                    SelectedFeedTypes.Add(MasterFeedTypesList(index - 2)) ' the '-2' is because the first two entries are 'NONE' and 'ALL'.
                    My.Settings.frmFeedPricingSelectedFeedTypes.Add(MasterFeedTypesList(index - 2))
                Next
            Catch ex As Exception
            End Try

            ' FeedsListChanging stays True while the list is rebuilt. The old list is copied to
            ' PreviousFPAFeeds before CurrentFPAFeeds is cleared.
            FeedsListChanging = True
            PreviousFPAFeeds.Clear()
            PreviousFPAFeeds.AddRange(CurrentFPAFeeds)

            CurrentFPAFeeds.Clear()

            ' NONE leaves the list empty, and ALL takes every feed in FPAFeeds. Any other item
            ' keeps the feeds whose FeedType is among the checked types.
            Select Case selStr

                Case "NONE", RM.GetString("^^NONE")
                    ' Do nothing.  
                Case "ALL", RM.GetString("ALL")

                    CurrentFPAFeeds.AddRange(FPAFeeds)

                Case Else

                    For Each typeFPAFeed In FPAFeeds
                        If SelectedFeedTypes.Contains(typeFPAFeed.FeedType) Then CurrentFPAFeeds.Add(typeFPAFeed)
                    Next

            End Select

            ' Feeds removed earlier stay out of the new list. The loop walks a copy, because
            ' removing items from CurrentFPAFeeds while enumerating that same list would throw.
            If Not IsNothing(RemovedFeeds) AndAlso RemovedFeeds.Count > 0 Then
                CurRemovedFeeds.Clear()
                Dim FPFeeds As New List(Of clsFPAFeed)(CurrentFPAFeeds)
                For Each FPFeed In FPFeeds

                    If RemovedFeeds.Contains(FPFeed.ID) Then
                        CurrentFPAFeeds.Remove(FPFeed)
                        CurRemovedFeeds.Add(FPFeed.ID)

                    End If
                Next
            End If
            ' The selection is rebuilt for the new list, and the result is dropped.
            RebuildSelectedFeeds()

            FPA = Nothing

            ReDrawForm()

            lblFeedsSelector.Text = RM.GetString("Feed") & ControlChars.NewLine _
                & RM.GetString("Types") & ControlChars.NewLine _
                & "------" & ControlChars.NewLine _
                & clbFeedsSelector.CheckedItems.Count & ControlChars.NewLine _
                & RM.GetString("Selected")

            FeedsListChanging = False

            ' Activates the first feed row one column past FeedColsStart, scrolls it to the
            ' top-left and gives the spread focus.
            fpsvFeeds.SetActiveCell(FeedRowsStart, FeedColsStart + 1)
            fpsFeeds.ShowActiveCell(VerticalPosition.Top, HorizontalPosition.Left)
            fpsFeeds.Focus()

        Catch ex As Exception
            MsgBox(RM.GetString("An exception occurred while selecting the Feed Types in the Feed Pricing Form.") & ControlChars.NewLine &
                   ControlChars.NewLine &
                   RM.GetString("The exception was:") & ControlChars.NewLine &
                   ControlChars.NewLine &
                   ex.ToString(),
                   MsgBoxStyle.OkOnly,
                   RM.GetString("Error Selecting Feeds"))
        End Try
    End Sub

End Class
#End Region ' frmFeedPricingAnalysis

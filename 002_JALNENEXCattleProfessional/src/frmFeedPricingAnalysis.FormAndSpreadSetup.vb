' Sets up the feed pricing analysis screen: localized captions and tooltips, nutrient and
' feed-type selections restored from user settings, the filtered list of feeds to show, and the
' layout of the spreadsheet grid. GetSavedSelections fills SelectedNutrients and
' SelectedFeedTypes. LoadFeeds filters FPAFeeds by those feed types into CurrentFPAFeeds and picks
' the current and previous row and feed. SetupFpSpread then tags rows from CurrentFPAFeeds and
' columns from SelectedNutrients, so both of those must run before it. Column tagging also sets
' FeedColsEnd, which the grid's sort setup and later column code depend on.
#Region "Option Statements"

Option Explicit On
Option Infer Off

#End Region

#Region "Imports"

Imports System.Drawing.Printing

Imports ADODB

Imports DevComponents.DotNetBar
Imports DevComponents.Editors
Imports DevComponents.Editors.ComboItem

Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread.Model

Imports MathNet
Imports MathNet.Numerics

#End Region

#Region "Form and Controls"

Partial Public Class frmFeedPricingAnalysis
    Inherits System.Windows.Forms.Form

#Region "Set Up Code"

    ''' <summary>
    ''' Every caption goes through RM.GetString, so the text shown depends on the active resource
    ''' set. The boxes for computed statistics are disabled so the user can read them but not type
    ''' into them. txtSlopes is the one result box left enabled.
    ''' </summary>
    Private Sub SetupFormText()

        Me.Text = RM.GetString("Feed Pricing Analysis")

        lblRecipe.Text = RM.GetString("Recipe")
        lblFedTo.Text = RM.GetString("Cattle")
        lblFeedsSelector.Text = RM.GetString("Feed Types")
        lblNutrientsSelector.Text = RM.GetString("Nutrients")
        lblRSquared.Text = RM.GetString("R Squared")
        txtRSquared.Enabled = False
        lblIntercept.Text = RM.GetString("Intercept")
        txtIntercept.Enabled = False
        lblObservations.Text = RM.GetString("Observations")
        txtObservations.Enabled = False
        ' The label spans two lines and puts the currency unit under the word. With CurrencySymbol
        ' set to "$" it reads "Slopes", then "($ per Unit)".
        lblSlopes.Text = RM.GetString("Slopes") & vbCrLf & "(" & CurrencySymbol & " " & RM.GetString("per Unit") & ")"
        txtSlopes.Enabled = True
        lblDateLastEdited.Text = RM.GetString("Last Updated")
        txtDateLastEdited.Enabled = False
        lblNotes.Text = RM.GetString("Notes")
        txtNotes.Enabled = False
        lblResultsDisplayType.Text = RM.GetString("Results Display")
        lblShowNutrients.Text = RM.GetString("Show Nutrients")
        btnPrint.Text = RM.GetString("Print")
        btnAnalyzeFeeds.Text = RM.GetString("Analyze")
        btnCheckAllFeeds.Text = RM.GetString("Select All Feeds")

        ' The three section header labels share the program font and a fixed border but each gets
        ' its own background color, so the grid and statistics areas stand out from each other.
        lblFeedCounts.Text = RM.GetString("Feed Counts")
        lblFeedCounts.Font = My.Settings.ProgramFont
        lblFeedCounts.BackColor = Color.LightSteelBlue
        lblFeedCounts.BorderStyle = BorderStyle.FixedSingle
        lblFeedDetails.Text = RM.GetString("Feed Details")
        lblFeedDetails.Font = My.Settings.ProgramFont
        lblFeedDetails.BackColor = Color.LightSeaGreen
        lblFeedDetails.BorderStyle = BorderStyle.FixedSingle
        lblFeedPriceAnalysisResults.Text = RM.GetString("Feed Pricing Analysis Statistics")
        lblFeedPriceAnalysisResults.Font = My.Settings.ProgramFont
        lblFeedPriceAnalysisResults.BackColor = Color.LightBlue
        lblFeedPriceAnalysisResults.BorderStyle = BorderStyle.FixedSingle

        lblFeedsAvailable.Text = RM.GetString("Farm Feeds")
        lblFeedsSelected.Text = RM.GetString("By Type")
        lblFeedsUnchecked.Text = RM.GetString("Unselected")
        lblFeedsToAnalyze.Text = RM.GetString("To Analyze")

    End Sub

    ''' <summary>
    ''' Each label and its input control get the same tooltip text, so hovering over either one
    ''' shows the same help.
    ''' </summary>
    Private Sub SetupToolTips()

        ToolTip1.SetToolTip(lblRecipe, RM.GetString("Select the Base Recipe to Analyze"))
        ToolTip1.SetToolTip(cboRecipe, RM.GetString("Select the Base Recipe to Analyze"))

        ToolTip1.SetToolTip(lblFedTo, RM.GetString("Select the Barn/Lot and Cattle to Analyze"))
        ToolTip1.SetToolTip(cboFedTo, RM.GetString("Select the Barn/Lot and Cattle to Analyze"))

        ToolTip1.SetToolTip(lblResultsDisplayType, RM.GetString("Select the Results Display Basis"))
        ToolTip1.SetToolTip(cboResultsDisplayType, RM.GetString("Select the Results Display Basis"))

        ToolTip1.SetToolTip(lblShowNutrients, RM.GetString("Show Nutrient Values on Screen and Report?"))
        ToolTip1.SetToolTip(lblShowNutrients, RM.GetString("Show Nutrient Values on Screen and Report?"))

        ToolTip1.SetToolTip(chkShowNutrients, RM.GetString("Show Nutrient Values on Screen and Report?"))
        ToolTip1.SetToolTip(chkShowNutrients, RM.GetString("Show Nutrient Values on Screen and Report?"))

        ToolTip1.SetToolTip(btnPrint, RM.GetString("Print Preview the data grid"))
        ToolTip1.SetToolTip(btnAnalyzeFeeds, RM.GetString("Analyze Selected Feeds"))

        ToolTip1.SetToolTip(lblFeedsSelector, RM.GetString("Select Feeds to Analyze by Feed Type"))
        ToolTip1.SetToolTip(clbFeedsSelector, RM.GetString("Select Feeds to Analyze by Feed Type"))

        ToolTip1.SetToolTip(lblNutrientsSelector, RM.GetString("Select the Nutrients to Analyze"))
        ToolTip1.SetToolTip(clbNutrientsSelector, RM.GetString("Select the Nutrients to Analyze"))

        ToolTip1.SetToolTip(lblDateLastEdited, RM.GetString("Date Last Updated"))
        ToolTip1.SetToolTip(txtDateLastEdited, RM.GetString("Date Last Updated"))

        ToolTip1.SetToolTip(lblNotes, RM.GetString("Feed Notes.  As long as desired."))
        ToolTip1.SetToolTip(txtNotes, RM.GetString("Feed Notes.  As long as desired."))

        ' The two-part tooltips are joined with vbCrLf so each localized sentence shows on its own
        ' line.
        ToolTip1.SetToolTip(lblRSquared, RM.GetString("R Squared Value of the Analysis.") & vbCrLf &
                            RM.GetString("Indicates quality of fit."))
        ToolTip1.SetToolTip(txtRSquared, RM.GetString("R Squared Value of the Analysis.") & vbCrLf &
                            RM.GetString("Indicates quality of fit."))

        ToolTip1.SetToolTip(lblIntercept, RM.GetString("Intercept Value of the Analysis"))
        ToolTip1.SetToolTip(txtIntercept, RM.GetString("Intercept Value of the Analysis"))

        ToolTip1.SetToolTip(lblObservations, RM.GetString("Number of Observations (Feeds) in the Analysis"))
        ToolTip1.SetToolTip(txtObservations, RM.GetString("Number of Observations (Feeds) in the Analysis"))

        ToolTip1.SetToolTip(lblSlopes, RM.GetString("Slope Values for the Analysis.") & vbCrLf &
                            RM.GetString("Strength of affect of each Nutrient on the Predicted Value."))
        ToolTip1.SetToolTip(txtSlopes, RM.GetString("Slope Values for the Analysis.") & vbCrLf &
                            RM.GetString("Strength of affect of each Nutrient on the Predicted Value."))

        ToolTip1.SetToolTip(lblFeedsAvailable, RM.GetString("Total number of Feeds available to the screen"))
        ToolTip1.SetToolTip(txtFeedsAvailable, RM.GetString("Total number of Feeds available to the screen"))

        ToolTip1.SetToolTip(lblFeedsSelected, RM.GetString("Number of Feeds selected using the Feed Types selector"))
        ToolTip1.SetToolTip(txtFeedsSelected, RM.GetString("Number of Feeds selected using the Feed Types selector"))

        ToolTip1.SetToolTip(lblFeedsUnchecked, RM.GetString("Number of Feeds Currently Unchecked on the grid"))
        ToolTip1.SetToolTip(txtFeedsUnchecked, RM.GetString("Number of Feeds Currently Unchecked on the grid"))

        ToolTip1.SetToolTip(lblFeedsRemoved, RM.GetString("Number of Feeds Currently Removed from the grid"))
        ToolTip1.SetToolTip(txtFeedsRemoved, RM.GetString("Number of Feeds Currently Removed from the grid"))

        ToolTip1.SetToolTip(lblFeedsToAnalyze, RM.GetString("Number of Feeds to Analyze"))
        ToolTip1.SetToolTip(txtFeedsToAnalyze, RM.GetString("Number of Feeds to Analyze"))

        ToolTip1.SetToolTip(btnRestoreRemovedFeeds, RM.GetString("Restore the Feeds that have been Removed from the grid"))
        ToolTip1.SetToolTip(btnCheckAllFeeds, RM.GetString("Select all Feeds on the grid"))

    End Sub

    ''' <summary>
    ''' Restores three selection lists from My.Settings StringCollections. If reading a setting
    ''' throws, for example because the collection is Nothing and Cast fails, the matching
    ''' SetupDefault function supplies the list. That default is then written back into a new
    ''' StringCollection so later reads find it. Failures while writing back are swallowed, so the
    ''' in-memory defaults are still used. This method does not call My.Settings.Save.
    ''' </summary>
    Private Sub GetSavedSelections()

        '** Nutrients
        Try
            ' ToArray().ToList() builds a separate List, so later changes to SelectedNutsAll do
            ' not touch the settings collection.
            SelectedNutsAll = My.Settings.frmFeedPricingSelectedNutrientsAll.Cast(Of String).ToArray().ToList()
        Catch ex As Exception

            SelectedNutsAll = SetupDefaultSelectedNutsAll()
            Try
                My.Settings.frmFeedPricingSelectedNutrientsAll = New System.Collections.Specialized.StringCollection()
                For Each Nut As String In SelectedNutsAll
                    My.Settings.frmFeedPricingSelectedNutrientsAll.Add(Nut)
                Next
            Catch inEx As Exception

            End Try

        End Try

        Try
            SelectedNutsclsFeedOnly = My.Settings.frmFeedPricingSelectedNutrientsclsFeedOnly.Cast(Of String).ToArray().ToList()
        Catch ex As Exception

            SelectedNutsclsFeedOnly = SetupDefaultSelectedNutsclsFeedOnly()
            Try
                My.Settings.frmFeedPricingSelectedNutrientsclsFeedOnly = New System.Collections.Specialized.StringCollection()
                For Each Nut As String In SelectedNutsclsFeedOnly
                    My.Settings.frmFeedPricingSelectedNutrientsclsFeedOnly.Add(Nut)
                Next
            Catch inEx As Exception

            End Try

        End Try

        ' Only one of the two stored nutrient lists becomes active, depending on UsingCattleGroup.
        ' It is copied into a new List, so edits to SelectedNutrients leave SelectedNutsAll and
        ' SelectedNutsclsFeedOnly unchanged.
        If UsingCattleGroup Then
            SelectedNutrients = New List(Of String)(SelectedNutsAll)

        Else
            SelectedNutrients = New List(Of String)(SelectedNutsclsFeedOnly)

        End If

        '** Feed Types
        Try
            SelectedFeedTypes = My.Settings.frmFeedPricingSelectedFeedTypes.Cast(Of String).ToArray().ToList()
        Catch ex As Exception

            SelectedFeedTypes = SetupDefaultSelectedFeedTypes()
            Try
                My.Settings.frmFeedPricingSelectedFeedTypes = New System.Collections.Specialized.StringCollection()
                For Each FT As String In SelectedFeedTypes
                    My.Settings.frmFeedPricingSelectedFeedTypes.Add(FT)
                Next
            Catch inEx As Exception

            End Try

        End Try

    End Sub

    ''' <summary>
    ''' Builds CurrentFPAFeeds from FPAFeeds, keeping only feeds whose type is in SelectedFeedTypes.
    ''' It also sets the current and previous row, feed and feed ID that the grid starts on. When
    ''' ResetSelectedFeeds is True, SelectedFeeds is rebuilt with every entry True. When it is
    ''' False, the existing check states are kept, even if the filtered list changed size.
    ''' </summary>
    Private Sub LoadFeeds(Optional ByVal ResetSelectedFeeds As Boolean = True)

        Try

            ' When FPAFeeds is empty, the Else branch adds CurrentFPAFeed to it, so the grid still
            ' has one row to show.
            If FPAFeeds.Count > 0 Then

                CurrentFPAFeeds = New List(Of clsFPAFeed)
                Dim Index As Integer
                For Each FPAFd As clsFPAFeed In FPAFeeds

                    ' IndexOf is only a membership test. Matching uses default string equality, so
                    ' a feed whose type is not spelled exactly as in SelectedFeedTypes is left
                    ' out.
                    Index = SelectedFeedTypes.IndexOf(FPAFd.FeedType)
                    If Index >= 0 Then
                        CurrentFPAFeeds.Add(FPAFd)
                    End If

                Next

                If ResetSelectedFeeds = True Then

                    ' Math.Max keeps the array at least one element long. With 3 matching feeds
                    ' UBound is 2 and there are 3 True entries. With 0 matching feeds UBound is 0
                    ' and the array still holds one True entry.
                    Dim UBound As Integer = Math.Max(CurrentFPAFeeds.Count - 1, 0)
                    ReDim SelectedFeeds(UBound)
                    For i As Integer = 0 To UBound
                        SelectedFeeds(i) = True
                    Next

                End If

                If CurrentFPAFeeds.Count > 0 Then

                    PreviousFPAFeeds = New List(Of clsFPAFeed)(CurrentFPAFeeds)

                    ' Reopens on the feed whose ID matches the stored CurrentFdID. Its grid row is
                    ' FeedRowsStart plus its list index, so if FeedRowsStart were 1 and the feed
                    ' were at index 3, CurrentRow would be 4.
                    Dim CurrFPAFdIndex As Integer = CurrentFPAFeeds.FindIndex(Function(x) x.ID = My.Settings.CurrentFdID)

                    If CurrFPAFdIndex >= 0 Then
                        CurrentRow = FeedRowsStart + CurrFPAFdIndex
                        CurrentFPAFeed = CurrentFPAFeeds.Item(CurrFPAFdIndex)
                        CurrentProFeedID = CurrentFPAFeed.ID

                        PreviousRow = FeedRowsStart + CurrFPAFdIndex
                        PreviousFPAFeed = CurrentFPAFeed
                        PreviousProFeedID = CurrentFPAFeed.ID

                    Else
                        CurrentRow = FeedRowsStart
                        CurrentFPAFeed = CurrentFPAFeeds(0)
                        CurrentProFeedID = CurrentFPAFeed.ID

                        PreviousRow = FeedRowsStart
                        PreviousFPAFeed = CurrentFPAFeed
                        PreviousProFeedID = CurrentFPAFeed.ID

                    End If

                Else
                    ' No feed matches the selected types. Both feed IDs become empty strings and
                    ' CurrentFPAFeed is left as it was, so PreviousFPAFeed takes that same earlier
                    ' object.
                    PreviousFPAFeeds = New List(Of clsFPAFeed)(CurrentFPAFeeds)

                    CurrentRow = FeedRowsStart
                    CurrentProFeedID = ""

                    PreviousRow = FeedRowsStart
                    PreviousFPAFeed = CurrentFPAFeed
                    PreviousProFeedID = ""

                End If

            Else
                ' CurrentFPAFeed, as set before this call, becomes the only entry in FPAFeeds,
                ' CurrentFPAFeeds and PreviousFPAFeeds, and both rows point at FeedRowsStart.
                FPAFeeds.Add(CurrentFPAFeed)
                CurrentFPAFeeds = New List(Of clsFPAFeed)(FPAFeeds)

                PreviousFPAFeeds = New List(Of clsFPAFeed)(FPAFeeds)
                PreviousFPAFeed = CurrentFPAFeed

                CurrentRow = FeedRowsStart
                PreviousRow = FeedRowsStart

                CurrentProFeedID = CurrentFPAFeed.ID
                PreviousProFeedID = CurrentFPAFeed.ID

                If ResetSelectedFeeds = True Then

                    ' No Math.Max is needed here because CurrentFPAFeeds was just built with one
                    ' feed, so the array has one element.
                    ReDim SelectedFeeds(CurrentFPAFeeds.Count - 1)
                    For i As Integer = 0 To CurrentFPAFeeds.Count - 1
                        SelectedFeeds(i) = True
                    Next

                End If

            End If

        Catch ex As Exception
            ' Any failure while loading is reported with a localized message plus the exception
            ' text. The method then returns with whatever state was set before the error.
            MsgBox(RM.GetString("An Error occurred in the Feed Pricing Analysis screen while loading the Feeds.  The screen cannot be opened without valid Feeds.  Please ensure that you have at least one valid Feed, then try again.") & vbCrLf & vbCrLf &
                      RM.GetString("The exception was ") & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.OkOnly, RM.GetString("Exception Loading Feeds"))

        End Try


    End Sub

    ''' <summary>
    ''' Configures the fpsFeeds control and its sheet fpsvFeeds. SetupTags must run before the sort
    ''' loop because column tagging is what sets FeedColsEnd.
    ''' </summary>
    Private Sub SetupFpSpread()

        With fpsFeeds

            .HorizontalScrollBarPolicy = ScrollBarPolicy.AsNeeded
            .VerticalScrollBarPolicy = ScrollBarPolicy.AsNeeded

            .Font = My.Settings.ProgramFont

            .TextTipPolicy = TextTipPolicy.Floating
            ' Floating text tips show after a 1000 ms delay.
            .TextTipDelay = 1000

        End With

        With fpsvFeeds

            .Rows(0).Font = My.Settings.ProgramFont

            .Protect = True

            .SheetName = RM.GetString("Feed Pricing Analysis")
            .LockForeColor = LockedCellForegroundColor

            .AlternatingRows(0).BackColor = My.Settings.OddRowColor
            .AlternatingRows(1).BackColor = My.Settings.EvenRowColor

            ' Centers the text of every cell on the sheet, both across and down, in one range
            ' call.
            .Cells(0, 0, .Rows.Count - 1, .Columns.Count - 1).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(0, 0, .Rows.Count - 1, .Columns.Count - 1).VerticalAlignment = CellVerticalAlignment.Center

            .ColumnHeaderVisible = True
            .RowHeaderVisible = False

            ' Freezes the first five columns, which SetupFeedColTags fills with the select box,
            ' name, type, working price and DM. They stay in view while nutrient and result
            ' columns scroll.
            .FrozenColumnCount = 5
            .Rows(0, .RowCount - 1).Resizable = True
            .Columns(0, .ColumnCount - 1).Resizable = True

            SetupInputMap()
            SetupButtonCellTypes()
            SetupComboCellTypes()
            SetupTags()
            SetupCellTypes()
            ' RowHeaderVisible is set to False a few lines above, so this call runs only if that
            ' setting changes.
            If .RowHeaderVisible = True Then SetupRowHeaderCols()

            ' Enables click-to-sort on every column from FeedColsStart through FeedColsEnd.
            ' FeedColsEnd comes from the tagging done in SetupTags.
            For colIndex As Integer = FeedColsStart To FeedColsEnd
                .Columns(colIndex).ShowSortIndicator = True
                .Columns(colIndex).AllowAutoSort = True
            Next

            SetupColumnHeaders(SelectFeedCol)

        End With

    End Sub

    Private Sub SetupInputMap()

        Dim im As New FarPoint.Win.Spread.InputMap

        With fpsFeeds
            ' While focus is inside the spread, Enter moves to the next column instead of using
            ' the control's default Enter action.
            .GetInputMap(InputMapMode.WhenAncestorOfFocused).Put(New Keystroke(Keys.Enter, Keys.None), SpreadActions.MoveToNextColumn)
        End With

    End Sub

    Private Sub SetupButtonCellTypes()

    End Sub

    Private Sub SetupComboCellTypes()

    End Sub

    ''' <summary>
    ''' Gives the row header one 20-wide blank column and keeps it hidden.
    ''' </summary>
    Private Sub SetupRowHeaderCols()

        With fpsvFeeds.RowHeader
            .AutoText = HeaderAutoText.Blank
            .Visible = False

            .ColumnCount = 1
            .Columns(0).Width = 20
        End With

    End Sub

    ''' <summary>
    ''' Row tags start at FeedRowsStart and come from CurrentFPAFeeds, so LoadFeeds must already
    ''' have filled that list. Column tags start at column 0.
    ''' </summary>
    Private Sub SetupTags()

        SetupFeedRowTags(FeedRowsStart, CurrentFPAFeeds)
        SetupFeedColTags(0)

    End Sub

    ''' <summary>
    ''' Tags each consecutive row with the ID of the feed shown in it, so a row can be matched back
    ''' to its feed. For example, three feeds starting at row 2 tag rows 2, 3 and 4. RowNum is
    ''' passed ByVal, so the caller's value is not changed.
    ''' </summary>
    Private Sub SetupFeedRowTags(ByVal RowNum As Integer, ByVal FPAFds As List(Of clsFPAFeed))

        With fpsvFeeds
            For Each FPAFd As clsFPAFeed In FPAFds
                .Rows(RowNum).Tag = FPAFd.ID
                RowNum += 1
            Next
        End With

    End Sub

    Private Sub SetupFeedColTags(ByVal ColNum As Integer)

        ' FeedPricingTags lists the result column tags that SetFeedColVisibility always keeps
        ' visible. Each call appends all seven names again.
        With FeedPricingTags
            .Add("WorkingPrice_AF")
            .Add("WorkingPrice_DM")
            .Add("PredictedValue")
            .Add("PredictedValue_DM")
            .Add("PredictedMinusActual")
            .Add("PredictedMinusActual_DM")
            .Add("PredictedOverActual")
        End With

        With fpsvFeeds

            ' Only the SelectFeed column is unlocked. Because the sheet is protected, the feed
            ' check box is the one cell a user can edit, and every other column is read-only.
            .Columns(ColNum).Tag = "SelectFeed"
            .Columns(ColNum).Locked = False
            ColNum += 1

            .Columns(ColNum).Tag = "FeedName"
            .Columns(ColNum).Locked = True
            ColNum += 1

            .Columns(ColNum).Tag = "FeedType"
            .Columns(ColNum).Locked = True
            ColNum += 1

            .Columns(ColNum).Tag = "WorkingPrice"
            .Columns(ColNum).Locked = True
            ColNum += 1

            .Columns(ColNum).Tag = "DM"
            .Columns(ColNum).Locked = True
            ColNum += 1

            ' Adds one nutrient column per entry in SelectedNutrients, in list order, but only
            ' when the show-nutrients setting is on. Otherwise the result columns follow DM
            ' directly.
            If My.Settings.frmFeedPricingShowNutrients = True Then
                For Each Nut As String In SelectedNutrients
                    .Columns(ColNum).Tag = Nut
                    .Columns(ColNum).Locked = True
                    ColNum += 1
                Next
            End If

            ' The display type setting decides which result columns follow. "Dry Matter" and
            ' "As-Fed" add three columns each and "Both" adds six. Any other value, including an
            ' empty one, falls to Case Else and gets the same three dry matter columns.
            Select Case My.Settings.frmFeedPricingResultsDisplayType

                Case "Dry Matter"

                    .Columns(ColNum).Tag = "PredictedValue_DM"
                    .Columns(ColNum).Locked = True
                    ColNum += 1

                    .Columns(ColNum).Tag = "WorkingPrice_DM"
                    .Columns(ColNum).Locked = True
                    ColNum += 1

                    .Columns(ColNum).Tag = "PredictedMinusActual_DM"
                    .Columns(ColNum).Locked = True
                    ColNum += 1

                Case "As-Fed"

                    .Columns(ColNum).Tag = "PredictedValue"
                    .Columns(ColNum).Locked = True
                    ColNum += 1

                    .Columns(ColNum).Tag = "WorkingPrice_AF"
                    .Columns(ColNum).Locked = True
                    ColNum += 1

                    .Columns(ColNum).Tag = "PredictedMinusActual"
                    .Columns(ColNum).Locked = True
                    ColNum += 1

                Case "Both"

                    .Columns(ColNum).Tag = "PredictedValue_DM"
                    .Columns(ColNum).Locked = True
                    ColNum += 1

                    .Columns(ColNum).Tag = "WorkingPrice_DM"
                    .Columns(ColNum).Locked = True
                    ColNum += 1

                    .Columns(ColNum).Tag = "PredictedMinusActual_DM"
                    .Columns(ColNum).Locked = True
                    ColNum += 1

                    .Columns(ColNum).Tag = "PredictedValue"
                    .Columns(ColNum).Locked = True
                    ColNum += 1

                    .Columns(ColNum).Tag = "WorkingPrice_AF"
                    .Columns(ColNum).Locked = True
                    ColNum += 1

                    .Columns(ColNum).Tag = "PredictedMinusActual"
                    .Columns(ColNum).Locked = True
                    ColNum += 1

                Case Else
                    .Columns(ColNum).Tag = "PredictedValue_DM"
                    .Columns(ColNum).Locked = True
                    ColNum += 1

                    .Columns(ColNum).Tag = "WorkingPrice_DM"
                    .Columns(ColNum).Locked = True
                    ColNum += 1

                    .Columns(ColNum).Tag = "PredictedMinusActual_DM"
                    .Columns(ColNum).Locked = True
                    ColNum += 1

            End Select

            ' PredictedOverActual is always the last tagged column, whatever the display type.
            .Columns(ColNum).Tag = "PredictedOverActual"
            .Columns(ColNum).Locked = True
            ColNum += 1

            ' ColNum now points one past the last tagged column. With nutrients hidden and
            ' "As-Fed": 5 + 3 + 1 = 9 columns, ColNum is 9 and FeedColsEnd is 8. With four
            ' nutrients and "Both": 5 + 4 + 6 + 1 = 16 columns and FeedColsEnd is 15.
            FeedColsEnd = ColNum - 1

        End With

    End Sub

    ''' <summary>
    ''' Shows columns 0 through 4 without checking their tags. From column 5 on, a column stays
    ''' visible only if its tag is one of the given nutrients or a pricing result tag. Untagged
    ''' columns are hidden.
    ''' </summary>
    Private Sub SetFeedColVisibility(ByVal SelectedNutrients As List(Of String))

        With fpsvFeeds

            For i As Integer = 0 To 4
                .Columns(i).Visible = True
            Next

            ' Visibility is decided by the SelectedNutrients parameter, which hides the form's
            ' field of the same name. Tags are compared as exact strings.
            For i As Integer = 5 To .ColumnCount - 1

                If SelectedNutrients.Contains(.Columns(i).Tag) = True _
                OrElse FeedPricingTags.Contains(.Columns(i).Tag) = True Then

                    .Columns(i).Visible = True

                Else
                    .Columns(i).Visible = False

                End If


            Next

        End With

    End Sub

    ''' <summary>
    ''' Cell types are applied by SetupFeedColCellTypes, starting at FeedColsStart.
    ''' </summary>
    Private Sub SetupCellTypes()

        Dim ColIndex As Integer = FeedColsStart

        SetupFeedColCellTypes(ColIndex)

    End Sub

#End Region ' Set Up Code

End Class
#End Region

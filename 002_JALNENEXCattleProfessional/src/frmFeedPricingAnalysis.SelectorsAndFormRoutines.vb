' Keeps the feed pricing analysis form's selectors, spreadsheet layout and window placement in
' step with the user's choices and saved settings. The recipe combo drives the fed-to combo: a new
' recipe rebuilds the list of cattle groups, and choosing a group or none rebuilds the feed and
' nutrient lists before ReDrawForm rebuilds the sheet. Shared flags coordinate the event handlers:
' PopulatingComboBox and PopulatingCLB mark programmatic filling, FormShown and FormIsClosing
' limit handlers to a shown, open form, and PreviousFedToItem skips a repeat of the same group.
' Selections, sort state and window size, location and state go into My.Settings so the next
' opening restores them.
#Region "Imports"

Imports System.ComponentModel
Imports DevComponents.DotNetBar


#End Region

Partial Public Class frmFeedPricingAnalysis
    Inherits System.Windows.Forms.Form

#Region "Helper Classes"


#End Region

#Region "Form and Buttons Setup"

    ''' <summary>
    ''' Unlocks and recolours a rectangular block of cells; any exception inside is swallowed, so a
    ''' failure leaves the sheet unchanged rather than stopping the caller.
    ''' </summary>
    Private Sub SetCellsForeAndBackColors(ByRef FarPointSheet As FarPoint.Win.Spread.SheetView, _
                                          ByVal FirstRow As Integer, ByVal FirstColumn As Integer, _
                                          ByVal LastRow As Integer, ByVal LastColumn As Integer, _
                                          Optional ByVal ForegroundColor As System.Drawing.Color = Nothing, _
                                          Optional ByVal BackgroundColor As System.Drawing.Color = Nothing)

        If IsNothing(FarPointSheet) = False Then

            Try

                With FarPointSheet

                    ' End indices are clamped to the last row or column, e.g. LastRow 15 on a
                    ' 10-row sheet gives R2 = 9; start indices are only clamped from above, not
                    ' from below.
                    Dim R1 As Integer = Math.Min(FirstRow, .Rows.Count - 1)
                    Dim R2 As Integer = Math.Min(LastRow, .Rows.Count - 1)
                    Dim C1 As Integer = Math.Min(FirstColumn, .Columns.Count - 1)
                    Dim C2 As Integer = Math.Min(LastColumn, .Columns.Count - 1)

                    'Color the column headings
                    If IsNothing(ForegroundColor) = False AndAlso ForegroundColor.Name <> "0" _
                            OrElse IsNothing(BackgroundColor) = False And BackgroundColor.Name <> "0" Then

                        ' The block is unlocked only when at least one real colour was passed; a
                        ' call with neither colour leaves the cells untouched.
                        .Cells(R1, C1, R2, C2).Locked = False

                        ' An omitted Color argument arrives as the default Color structure, whose
                        ' Name is "0", so the Name test is what skips an absent colour; IsNothing
                        ' is always False for a structure.
                        If IsNothing(ForegroundColor) = False AndAlso ForegroundColor.Name <> "0" Then
                            .Cells(R1, C1, R2, C2).ForeColor = ForegroundColor
                        End If

                        If IsNothing(BackgroundColor) = False AndAlso BackgroundColor.Name <> "0" Then
                            .Cells(R1, C1, R2, C2).BackColor = BackgroundColor
                        End If

                    End If

                End With

            Catch ex As Exception

            End Try

        End If

    End Sub


#End Region

#Region "Combo Boxes Initialize and Set"

    ''' <summary>
    ''' Recipes are filled first because PopulateFedToCombo lists the groups for the FPARecipeName
    ''' that the recipe step has restored.
    ''' </summary>
    Private Sub InitializeComboBoxValues()

        ' While this flag is True the SelectedIndexChanged handlers ignore the selection changes
        ' made during filling.
        PopulatingComboBox = True

        PopulateRecipesCombo()
        PopulateFedToCombo(FPARecipeName)
        PopulateResultsDisplayTypeCombo()

        PopulatingComboBox = False

    End Sub

    Private Sub PopulateRecipesCombo()

        ' Indices 0 to 2 are always ALL, NONE and a separator, so index 0 is the fallback
        ' selection meaning all recipes.
        cboRecipe.Items.Clear()

        Dim RecipesAdded As New List(Of String)()

        cboRecipe.Items.Add(RM.GetString("ALL"))
        cboRecipe.Items.Add(RM.GetString("^^NONE"))
        cboRecipe.Items.Add("-----------------------")

        If Farm.Recipes IsNot Nothing Then
            If Farm.Recipes.Count > 0 Then
                Dim X As Integer
                For X = 0 To Farm.Recipes.Count - 1
                    If RecipesAdded.Contains(Farm.Recipes(X)) = False Then
                        ' Only recipes that Farm.Recipe_In_Use reports as in use are offered.
                        If Farm.Recipe_In_Use(Farm.Recipes(X)) = True Then
                            cboRecipe.Items.Add(Farm.Recipes(X))
                        End If
                    End If
                Next X
            End If

            ' The Reorder Recipes entry is tested against the full Farm.Recipes count, so it
            ' appears whenever two or more recipes exist, even if fewer are in use.
            If Farm.Recipes.Count >= 2 Then
                cboRecipe.Items.Add("-----------------------")
                cboRecipe.Items.Add(RM.GetString("Reorder Recipes"))
            End If

        End If

        'Set the Selected Item to the RecipeName

        PopulatingComboBox = True
        ' An empty or missing saved recipe name, or one no longer in the list, falls back to index
        ' 0 (ALL).
        If IsNothing(FPARecipeName) OrElse FPARecipeName = "" Then
            cboRecipe.SelectedIndex = 0

        Else
            ' FindStringExact returns the first item that matches the whole text, ignoring case.
            Dim I As Integer = cboRecipe.FindStringExact(FPARecipeName)

            If I >= 0 Then
                cboRecipe.SelectedIndex = I
            Else
                cboRecipe.SelectedIndex = 0
            End If

        End If
        PopulatingComboBox = False

    End Sub

    ''' <summary>
    ''' Builds the parallel lists FedToLocation and FedToCattle, where the same index gives one
    ''' group's location and name, then fills cboFedTo and restores the saved group.
    ''' </summary>
    Private Sub PopulateFedToCombo(ByVal RecipeNam As String)

        Dim FedToGroups As New List(Of Cattle_Group)
        Dim starti As Integer = 0

        FedToLocation = New List(Of String)()
        FedToCattle = New List(Of String)()

        ' ALL lists every fed cattle group, NONE leaves both lists empty so only the NONE entry is
        ' offered, and any other recipe name asks the farm database for the groups fed that
        ' recipe.
        Select Case RecipeNam
            Case RM.GetString("ALL")
                'get all the groups
                FedToGroups = FarmDB_Get_Ordered_Fed_Cattle_List("")
                If IsNothing(FedToGroups) = False Then
                    If FedToGroups.Count >= 0 Then
                        For starti = 0 To FedToGroups.Count - 1
                            FedToLocation.Add(FedToGroups(starti).Location)
                            FedToCattle.Add(FedToGroups(starti).Name)
                        Next
                    End If
                End If

            Case RM.GetString("^^NONE")
                'get all the groups except the ones fed
            Case Else
                ' Both lists are passed in for filling; they were just recreated empty above.
                FarmDB_Get_Groups_Fed_Recipe(RecipeNam, FedToLocation, FedToCattle)
        End Select

        cboFedTo.Items.Clear()
        cboFedTo.Items.Add(RM.GetString("^^NONE"))

        If FedToLocation.Count > 0 Then
            cboFedTo.Items.Add("-----------------------")
            For starti = 0 To FedToLocation.Count - 1
                ' Each entry is location and cattle name joined by a dot, e.g. location Barn1 and
                ' group Heifers give "Barn1.Heifers", the same text the saved selection is
                ' searched by below.
                cboFedTo.Items.Add(FedToLocation(starti) + "." + FedToCattle(starti))
            Next
        End If

        'Set the Selected Item to the LocationName + CattleName
        If IsNothing(FPALocationName) OrElse FPALocationName = "" OrElse FPALocationName = "NONE" OrElse _
                IsNothing(FPACattleName) OrElse FPACattleName = "" OrElse FPACattleName = "NONE" Then
            ' The stored value is the literal "NONE", not the localized ^^NONE text shown in the
            ' list, and it is written back to settings so a stale group is not looked for again.
            cboFedTo.SelectedIndex = 0
            FPALocationName = "NONE"
            FPACattleName = "NONE"
            My.Settings.frmFeedPricingSelectedLocationName = "NONE"
            My.Settings.frmFeedPricingSelectedCattleName = "NONE"

        Else

            Dim I As Integer = cboFedTo.FindStringExact(FPALocationName + "." + FPACattleName)

            If I >= 0 Then
                cboFedTo.SelectedIndex = I
            Else
                ' A saved group that is not fed the current recipe is dropped and both names
                ' revert to "NONE" in the fields and settings.
                cboFedTo.SelectedIndex = 0
                FPALocationName = "NONE"
                FPACattleName = "NONE"
                My.Settings.frmFeedPricingSelectedLocationName = "NONE"
                My.Settings.frmFeedPricingSelectedCattleName = "NONE"
            End If

        End If

    End Sub

    Private Sub PopulateResultsDisplayTypeCombo()

        cboResultsDisplayType.Items.Clear()

        ' Items are added in MasterResultsDisplayTypesList order, so a SelectedIndex maps straight
        ' back to the untranslated key used in settings.
        For Each ResultsDisplayType As String In MasterResultsDisplayTypesList
            cboResultsDisplayType.Items.Add(RM.GetString(ResultsDisplayType))
        Next ResultsDisplayType

        'Set the Selected Item to the My.Settings.frmFeedPricingResultsDisplayType
        PopulatingComboBox = True
        If IsNothing(My.Settings.frmFeedPricingResultsDisplayType) OrElse My.Settings.frmFeedPricingResultsDisplayType = "" Then
            cboResultsDisplayType.SelectedIndex = 0

        Else

            ' FindString matches the first item that begins with the translated text, ignoring
            ' case, so a saved key that no longer translates to an item falls back to index 0.
            Dim I As Integer = cboResultsDisplayType.FindString(RM.GetString(My.Settings.frmFeedPricingResultsDisplayType))

            If I >= 0 Then
                cboResultsDisplayType.SelectedIndex = I
            Else
                cboResultsDisplayType.SelectedIndex = 0
            End If
        End If
        PopulatingComboBox = False

    End Sub

    Private Sub cboRecipe_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboRecipe.SelectedIndexChanged

        ' Changes made while filling, before the form is shown or while it closes are ignored.
        If PopulatingComboBox = False AndAlso FormShown = True AndAlso FormIsClosing = False Then

            FedToLocation = New List(Of String)()
            FedToCattle = New List(Of String)()

            Select Case cboRecipe.SelectedItem
                Case RM.GetString("Reorder Recipes")
                    ' The reorder dialog is modal; afterwards the recipe list is rebuilt and
                    ' restores FPARecipeName, and Exit Sub leaves the fed-to list as it was.
                    dlgReorderRecipes = New frmReorderRecipes
                    dlgReorderRecipes.SetUp()
                    dlgReorderRecipes.ShowDialog()
                    PopulateRecipesCombo()
                    Exit Sub

                Case "-----------------------"
                    ' Picking a separator restores the previous recipe; setting SelectedItem
                    ' raises this handler again for that recipe.
                    cboRecipe.SelectedItem = FPARecipeName
                    Exit Sub

                Case RM.GetString("ALL")
                    FPARecipeName = cboRecipe.SelectedItem
                    My.Settings.frmFeedPricingSelectedRecipeName = FPARecipeName

                Case RM.GetString("^^NONE")
                    FPARecipeName = cboRecipe.SelectedItem
                    My.Settings.frmFeedPricingSelectedRecipeName = FPARecipeName

                Case Else
                    FPARecipeName = CStr(cboRecipe.SelectedItem)
                    My.Settings.frmFeedPricingSelectedRecipeName = FPARecipeName

            End Select

            ' Rebuilding the fed-to list for the new recipe keeps the current group selected only
            ' if the new recipe is fed to it; otherwise the group resets to NONE.
            PopulateFedToCombo(cboRecipe.SelectedItem)

        End If

    End Sub

    Private Sub cboFedTo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFedTo.SelectedIndexChanged

        ' The last condition skips a reselection of the item already processed unless Reset_Needed
        ' asks for a rebuild anyway.
        If PopulatingComboBox = False AndAlso FormShown = True AndAlso FormIsClosing = False _
                AndAlso Not (Reset_Needed = False And PreviousFedToItem = cboFedTo.SelectedItem) Then

            Me.Cursor = Cursors.WaitCursor

            FedToLocation = New List(Of String)()
            FedToCattle = New List(Of String)()

            Select Case cboFedTo.SelectedItem
                Case RM.GetString("^^NONE")
                    FPALocationName = "NONE"
                    FPACattleName = "NONE"

                    My.Settings.frmFeedPricingSelectedLocationName = FPALocationName
                    My.Settings.frmFeedPricingSelectedCattleName = FPACattleName

                    ' With no group, feeds are built from the feed library only, using the
                    ' feed-only nutrient names; the names and values lists are then derived from
                    ' the built feeds, replacing the starting list.
                    WorkingC = Nothing

                    FPANutPropNamesList = New List(Of String)(OrigNutPropNamesclsFeedOnly)
                    FPAFeeds = modFeedPricingAnalysis.CreateFPAFeedsFromclsFeeds(Feeds,
                                                                            FPANutPropNamesList, Nothing,
                                                                            CullEmptyNuts)

                    FPA = Nothing   'this variable only holds a fpa feed.  Top level All and Reset functions for feeds do not require a FPA feed.

                    FPANutPropNamesList = modFeedPricingAnalysis.CreateNutPropNamesListFromFPAFeeds(FPAFeeds)
                    FPANutValsList = modFeedPricingAnalysis.CreateNutValsListFromFPAFeeds(FPAFeeds)
                    UsingCattleGroup = False

                    SelectedNutrients = New List(Of String)(SelectedNutsclsFeedOnly)
                    PopulateNutrientsSelectorCLB(clbNutrientsSelector, SelectedNutrients, True)

                    ' The notice is shown only when switching from a group, not when NONE was
                    ' already the previous choice.
                    If PreviousFedToItem <> RM.GetString("^^NONE") Then
                        MsgBox(RM.GetString("There Is no Cattle Group selected.  Only feed library nutrients will be available For selection And analysis."), ,
                               RM.GetString("No Cattle Group Selected"))
                    End If

                    LoadFeeds(False)

                    'remove any Removed Feeds from the CurrentFPAFeeds CLB list
                    If IsNothing(RemovedFeeds) = False AndAlso RemovedFeeds.Count > 0 Then
                        ' CurRemovedFeeds is rebuilt to hold the IDs removed from the current list
                        ' in this pass.
                        CurRemovedFeeds.Clear()
                        Dim CurrentFPAFeedsCopy As List(Of clsFPAFeed)
                        ' The loop walks a copy because removing items from CurrentFPAFeeds while
                        ' enumerating it with For Each would raise an InvalidOperationException.
                        CurrentFPAFeedsCopy = New List(Of clsFPAFeed)(CurrentFPAFeeds)
                        For Each f As clsFPAFeed In CurrentFPAFeedsCopy
                            If RemovedFeeds.Contains(f.ID) Then
                                CurrentFPAFeeds.Remove(f)
                                CurRemovedFeeds.Add(f.ID)
                            End If
                        Next

                    End If

                    ' Selected feeds are rebuilt after the removals so the redraw shows only feeds
                    ' still in CurrentFPAFeeds.
                    RebuildSelectedFeeds()
                    ReDrawForm()

                Case "-----------------------"
                    ' Picking a separator falls back to NONE; setting SelectedItem raises this
                    ' handler again, which runs the NONE branch.
                    cboFedTo.SelectedItem = RM.GetString("^^NONE")

                Case Else
                    ' The "Location.Cattle" display text is handed to SplitLocationAndCattleNames
                    ' to set FPALocationName and FPACattleName, which are then saved and used to
                    ' load the group.
                    Call modFeedPricingAnalysis.SplitLocationAndCattleNames(CStr(cboFedTo.SelectedItem), FPALocationName, FPACattleName)
                    My.Settings.frmFeedPricingSelectedLocationName = FPALocationName
                    My.Settings.frmFeedPricingSelectedCattleName = FPACattleName

                    WorkingC = FarmDB_Get_Cattle(FPALocationName, FPACattleName)

                    FPANutPropNamesList = New List(Of String)(OrigNutPropNamesAll)
                    ' With a group, feeds are built from the cattle group and the feed library
                    ' against all nutrient names, so group-specific nutrients become selectable.
                    FPAFeeds = modFeedPricingAnalysis.CreateFPAFeedsFromclsCattle(WorkingC, Feeds,
                                                                            FPANutPropNamesList, CullEmptyNuts, 0.01F)
                    FPA = Nothing
                    FPANutPropNamesList = modFeedPricingAnalysis.CreateNutPropNamesListFromFPAFeeds(FPAFeeds)
                    FPANutValsList = modFeedPricingAnalysis.CreateNutValsListFromFPAFeeds(FPAFeeds)

                    UsingCattleGroup = True

                    SelectedNutrients = New List(Of String)(SelectedNutsAll)
                    PopulateNutrientsSelectorCLB(clbNutrientsSelector, SelectedNutrients, True)

                    LoadFeeds(False)

                    'remove any Removed Feeds from the CurrentFPAFeeds CLB list
                    If IsNothing(RemovedFeeds) = False AndAlso RemovedFeeds.Count > 0 Then
                        Dim CurrentFPAFeedsCopy As List(Of clsFPAFeed)
                        CurrentFPAFeedsCopy = New List(Of clsFPAFeed)(CurrentFPAFeeds)
                        For Each f As clsFPAFeed In CurrentFPAFeedsCopy
                            ' Removal again walks a copy for the same enumeration reason as the
                            ' NONE branch.
                            If RemovedFeeds.Contains(f.ID) Then CurrentFPAFeeds.Remove(f)
                        Next

                    End If

                    RebuildSelectedFeeds()
                    ReDrawForm()

            End Select

            ' Recording the processed item lets the guard above skip the same item next time.
            PreviousFedToItem = CStr(cboFedTo.SelectedItem)

            Me.Cursor = Cursors.Default

        End If

    End Sub

    Private Sub cboResultsDisplayType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboResultsDisplayType.SelectedIndexChanged

        If PopulatingComboBox = False AndAlso FormShown = True AndAlso FormIsClosing = False Then
            ' Settings store the untranslated key taken by index from the master list, not the
            ' translated text, which ReDrawForm compares against "Both".
            My.Settings.frmFeedPricingResultsDisplayType = MasterResultsDisplayTypesList(cboResultsDisplayType.SelectedIndex)
            ReDrawForm()
        End If

    End Sub

#End Region

#Region "Initialize and Set Checked List Box Values"

    Private Sub InitializeCheckedListBoxValues()

        Dim nutents As List(Of String) = New List(Of String)

        ' The flag marks programmatic filling of the checked list boxes while both are set up.
        PopulatingCLB = True

        'Populate click box feed types
        Try
            PopulateFeedTypesSelectorCLB(clbFeedsSelector, SelectedFeedTypes, True)
        Catch ex As Exception
            ' If filling with the saved feed types fails, the list is filled again with no saved
            ' selection.
            PopulateFeedTypesSelectorCLB(clbFeedsSelector, Nothing, True)
        End Try


        'populate the nutrients clb
        Try
            ' The nutrient selection depends on whether a cattle group is in use, matching the
            ' name lists built in the fed-to handler.
            If UsingCattleGroup = True Then
                nutents = SelectedNutsAll
            Else
                nutents = SelectedNutsclsFeedOnly
            End If

            PopulateNutrientsSelectorCLB(clbNutrientsSelector, nutents, True)
        Catch ex As Exception
            PopulateNutrientsSelectorCLB(clbNutrientsSelector, Nothing, True)
        End Try


        PopulatingCLB = False

    End Sub

#End Region

#Region "Initialize and Set CheckBoxes"

    Private Sub InitializeCheckBoxValues()

        ' Without a saved value the nutrient columns are shown by default.
        If IsNothing(My.Settings.frmFeedPricingShowNutrients) = False Then
            chkShowNutrients.Checked = My.Settings.frmFeedPricingShowNutrients
        Else
            chkShowNutrients.Checked = True
        End If

    End Sub

#End Region

#Region "Frmxxx General Routines"

    Private Sub frmFeedPricingAnalysis_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' The selector and resize handlers act only once this is True, so setup during loading
        ' does not trigger rebuilds.
        FormShown = True
    End Sub

    Private Sub frmFeedPricingAnalysis_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Setting this stops the selector handlers from rebuilding while the form closes.
        FormIsClosing = True
    End Sub

    Private Sub fpsFeeds_Change(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.ChangeEventArgs) Handles fpsFeeds.Change

        'Kbd Key stroke fires this event

    End Sub

    Private Sub FeedDataChanged(ByVal ChangedRow As Integer, ByVal ChangedCol As Integer)

    End Sub

    ''' <summary>
    ''' Sets the sheet up and then does a full redraw, with layout suspended around both steps.
    ''' </summary>
    Private Sub DrawForm()

        fpsFeeds.SuspendLayout()

        SetupFpSpread()

        ReDrawForm()

        fpsFeeds.ResumeLayout()

    End Sub

    ''' <summary>
    ''' Resizes the sheet for the current feeds and display options, refills the feed rows, sizes
    ''' the columns, updates the totals, re-sorts and restores the active cell.
    ''' </summary>
    Private Sub ReDrawForm()

        fpsFeeds.SuspendLayout()

        'determine number of cols needed to show first col, last col, results display type, nutrients display
        Dim progenyResultsDisplayTypeCols As Integer = 0

        ' "Both" needs 7 result columns and any other display type 4; with 5 nutrients shown and
        ' "Both", the count is BaseColCount + 5 + 7, and hiding nutrients drops the 5.
        If My.Settings.frmFeedPricingResultsDisplayType = "Both" Then
            progenyResultsDisplayTypeCols = 7
        Else
            progenyResultsDisplayTypeCols = 4
        End If

        Dim nutrientCols As Integer = SelectedNutrients.Count

        If My.Settings.frmFeedPricingShowNutrients = False Then
            nutrientCols = 0
        End If

        'update column count 
        fpsvFeeds.ColumnCount = System.Math.Max(BaseColCount + nutrientCols + progenyResultsDisplayTypeCols, 1)

        'determine Num Rows to Fit
        Dim numRowsTotNeeded As Integer = NumRowsToFit(fpsFeeds) - 1

        ' One row fewer than fits is used, but at least one.
        If numRowsTotNeeded < 1 Then numRowsTotNeeded = 1

        'initially determine rows needed
        fpsvFeeds.RowCount = System.Math.Max(BaseRowCount + CurrentFPAFeeds.Count, numRowsTotNeeded)

        'Reset the SelectedFPANuts list
        SelectedFPANuts = CreateSelectedFPANutsList(SelectedNutrients, Nothing)

        ' Row and column counts are set before the feed rows are erased, set up and refilled so
        ' those steps work on the final sheet size.
        EraseFeedRows()

        SetupFpSpread()

        'Append Feeds at bottom of feeds... in items selected order
        PopulateFeedRows(FeedRowsStart, SelectFeedCol, CurrentFPAFeeds)

        'auto size all columns
        AutoSizeAllColumnsInFPSheet(fpsFeeds, 0, -1, -1, 1.0F)
        AutoSizeColumnHeaderRows(fpsFeeds, 0, 2, 3)
        ExtendColumn(fpsFeeds, 1, 0, False)

        PopulateFeedCountTextBoxes()
        PopulateFeedAnalysisStatisticsTextBoxes()


        ' Sorting follows population so new rows are ordered too; it can move rows, so the active
        ' cell is found again by feed name next.
        SortTheSheetView(fpsvFeeds, AutoSortColTag, AutoSortAscending)

        'Reset the ActiveCell to the current feed
        SetActiveCellByFeedName(fpsFeeds, 0, 0, _
                                CurrentFPAFeed.Name, _
                                CurrentCol, FeedNameColNum)
        fpsFeeds.Focus()

        'determine if any forms need to be updated due to the contents of this form changing 
        SetRelatedFormsRefreshStatus()

        fpsFeeds.ResumeLayout()

    End Sub

    Private Sub SortTheSheetView(ByVal SheetView As FarPoint.Win.Spread.SheetView, _
                                 ByVal SortCol As Integer, _
                                 ByVal SortAsc As Boolean)

        ' Nothing is sorted for column -1, nor for column 3 ascending; every other case sorts and
        ' then clears SpreadIsAutoSorting.
        If Not (SortCol = -1 Or (SortCol = 3 And SortAsc = True)) Then

            SheetView.AutoSortColumn(SortCol, SortAsc)
            SpreadIsAutoSorting = False

        End If
    End Sub


    ''' <summary>
    ''' Sorts by the column with the given tag; a tag not found makes the lookup throw, and the
    ''' catch falls back to the feed name column ascending.
    ''' </summary>
    Private Sub SortTheSheetView(ByVal SheetView As FarPoint.Win.Spread.SheetView, _
                                 ByVal SortColTag As String, _
                                 ByVal SortAsc As Boolean)

        Dim SortCol As Integer = -1
        Dim S_SortAsc As Boolean = SortAsc

        Try
            SortCol = SheetView.Columns(SortColTag).Index
        Catch ex As Exception
            SortCol = FeedNameColNum
            S_SortAsc = True

            ' The fallback is stored as the form's sort state, so later redraws sort by feed name
            ' instead of retrying the missing tag.
            AutoSortColNum = FeedNameColNum
            AutoSortColTag = "FeedName"
            AutoSortAscending = True

        End Try

        If SortCol >= 0 Then

            SheetView.AutoSortColumn(SortCol, S_SortAsc)
            SpreadIsAutoSorting = False

        End If
    End Sub

    Private Sub HandleCreateFeed()

    End Sub

    ''' <summary>
    ''' Only runs after the form is shown, so the sizing done during setup is not saved as a user
    ''' change.
    ''' </summary>
    Private Sub frmFeedPricingAnalysis_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

        If FormShown = True Then

            Me.SuspendLayout()

            ' A maximized window is turned back into a normal one at the top-left corner sized by
            ' MaxSize(), so the form never stays maximized and its saved state is never Maximized
            ' from here.
            If Me.WindowState = System.Windows.Forms.FormWindowState.Maximized Then
                Me.WindowState = FormWindowState.Normal
                Me.Location = New System.Drawing.Point(0, 0)
                Me.Size = MaxSize()
            End If

            ' Size, location and state are saved on every resize, so settings follow the window
            ' even before it closes.
            My.Settings.frmFeedPricingSize = Size
            My.Settings.frmFeedPricingLocation = Location
            My.Settings.frmFeedPricingState = WindowState

            ' Column 1 is stretched again because the sheet width has changed.
            ExtendColumn(fpsFeeds, 1, 0, False)

            Me.ResumeLayout(True)

        End If

    End Sub

    ''' <summary>
    ''' Size is applied before location and state, and SetupFormState may override both size and
    ''' position.
    ''' </summary>
    Private Sub SetupFormSizeLocState()
        SetupFormSize()
        SetupFormLocation()
        SetupFormState()
    End Sub

    Private Sub SetupFormSize()
        'Set the form Size, Shape, and Locations
        If My.Settings.frmFeedPricingSize.Height < 200 Or My.Settings.frmFeedPricingSize.Width < 200 Then
            Me.Height = FormDefaultHeight
            Me.Width = FormDefaultWidth


            My.Settings.frmFeedPricingSize = Size

        Else
            Me.Height = My.Settings.frmFeedPricingSize.Height
            Me.Width = My.Settings.frmFeedPricingSize.Width

        End If
    End Sub

    Private Sub SetupFormLocation()

        'Set the formLocation
        Dim NewLocationSettings As Boolean = False

        Me.Location = My.Settings.frmFeedPricingLocation
        ' Negative coordinates are clamped to 0, e.g. (-8, 30) becomes (0, 30), and settings are
        ' rewritten only when a clamp happened.
        If Me.Left < 0 Then Me.Left = 0 : NewLocationSettings = True
        If Me.Top < 0 Then Me.Top = 0 : NewLocationSettings = True
        If NewLocationSettings Then My.Settings.frmFeedPricingLocation = Me.Location

    End Sub

    Private Sub SetupFormState()
        ' A saved minimized state opens as normal; a saved maximized state opens as a normal
        ' window at the default size in the top-left corner, matching the Resize handler.
        If My.Settings.frmFeedPricingState = System.Windows.Forms.FormWindowState.Minimized Then
            Me.WindowState = FormWindowState.Normal
        ElseIf My.Settings.frmFeedPricingState = System.Windows.Forms.FormWindowState.Maximized Then
            Me.Left = 0
            Me.Top = 0
            Me.Height = FormDefaultHeight
            Me.Width = FormDefaultWidth
            My.Settings.frmFeedPricingSize = Me.Size
            Me.WindowState = FormWindowState.Normal
        End If
    End Sub

    Private Sub SaveFormSizeLocState()
        SaveFormSize()
        SaveFormLocation()
        SaveFormState()
    End Sub

    Private Sub SaveFormSize()
        ' A zero height or width is replaced by the default size before it is saved.
        If Size.Height = 0 Or Size.Width = 0 Then
            Me.SuspendLayout()

            Me.Height = FormDefaultHeight
            Me.Width = FormDefaultWidth
            My.Settings.frmFeedPricingSize = Size

        Else
            My.Settings.frmFeedPricingSize = Size

        End If
    End Sub

    Private Sub SaveFormLocation()
        My.Settings.frmFeedPricingLocation = Location
    End Sub

    Private Sub SaveFormState()
        ' A minimized window is saved as Normal so the form does not reopen minimized.
        If WindowState = System.Windows.Forms.FormWindowState.Minimized Then
            My.Settings.frmFeedPricingState = FormWindowState.Normal
        Else
            My.Settings.frmFeedPricingState = WindowState
        End If
    End Sub


    Private Sub frmFeedPricingAnalysis_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Settings are saved before SaveFormSizeLocState writes size, location and state; the
        ' Resize handler has already stored those values as they changed.
        My.Settings.Save()

        SaveFormSizeLocState()

    End Sub

#End Region

    Private Sub txtNotes_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNotes.Leave


    End Sub

    Private Sub fpsFeeds_CellClick(sender As Object, e As FarPoint.Win.Spread.CellClickEventArgs) Handles fpsFeeds.CellClick

        ' A click ends any pending auto-sort, so the next cell entry is treated as the user's
        ' choice.
        SpreadIsAutoSorting = False

        ' The kind of cell clicked is kept for EnterCell, which also skips column tracking after a
        ' row header click.
        If e.RowHeader = True Then
            LastCellClickedType = ClickedCellType.RowHeader
        ElseIf e.ColumnHeader = True Then
            LastCellClickedType = ClickedCellType.ColumnHeader
        Else
            LastCellClickedType = ClickedCellType.NormalCell
        End If

        Dim CLickedCol As Integer = e.Column
        Dim CLickedRow As Integer = e.Row
        Dim ColTag As String = CStr(fpsvFeeds.Columns(e.Column).Tag)

        ' The previous column and tag are kept before moving, and only when the column or tag
        ' actually changed.
        If (ColTag <> CurrentColTag Or CLickedCol <> CurrentCol) And LastCellClickedType <> ClickedCellType.RowHeader Then
            PreviousCol = CurrentCol
            PreviousColTag = CurrentColTag

            'Update the current ColIndex
            CurrentCol = CLickedCol
            CurrentColTag = ColTag
        End If

        'update current Feed
        If CStr(fpsvFeeds.Rows(CLickedRow).Tag) <> CurrentProFeedID Then
            'Click is on a cell in the feed detail section

            If CLickedRow >= FeedRowsStart And _
                    CLickedRow <= FeedRowsStart + CurrentFPAFeeds.Count - 1 And _
                    CLickedCol >= SelectFeedCol And _
                    CLickedCol <= FeedColsEnd Then

                ' A new feed is chosen only when the row is not already the current feed and the
                ' cell lies in the feed block, rows FeedRowsStart to FeedRowsStart + feed count -
                ' 1; with FeedRowsStart 2 and 4 feeds that is rows 2 to 5.
                FeedCellEntered(CLickedRow)

            End If
        End If

    End Sub

    Private Sub fpsFeeds_EnterCell(sender As Object, e As FarPoint.Win.Spread.EnterCellEventArgs) Handles fpsFeeds.EnterCell

        Dim CLickedCol As Integer = e.Column
        Dim CLickedRow As Integer = e.Row

        Dim ColTag As String = CStr(fpsvFeeds.Columns(e.Column).Tag)

        ' Column tracking follows the same rules as in CellClick, using the cell type left by the
        ' last click.
        If (ColTag <> CurrentColTag Or CLickedCol <> CurrentCol) And LastCellClickedType <> ClickedCellType.RowHeader Then
            PreviousCol = CurrentCol
            PreviousColTag = CurrentColTag

            'update the current colindex
            CurrentCol = CLickedCol
            CurrentColTag = ColTag
        End If

        ' An entry caused by auto-sorting does not pick a feed; the flag is cleared and the active
        ' cell moves back to the current feed's row at its new position.
        If SpreadIsAutoSorting Then
            SpreadIsAutoSorting = False

            'Reset the ActiveCell to the current feed
            SetActiveCellByFeedName(fpsFeeds, 0, 0, _
                                    CurrentFPAFeed.Name, _
                                    CurrentCol, FeedNameColNum)
            fpsFeeds.Focus()

        Else

            ' Otherwise the same feed-block test as in CellClick decides whether entering the cell
            ' selects a new current feed.
            If CStr(fpsvFeeds.Rows(CLickedRow).Tag) <> CurrentProFeedID Then
                'Click is on a cell in the feed detail section

                If CLickedRow >= FeedRowsStart And _
                        CLickedRow <= FeedRowsStart + CurrentFPAFeeds.Count - 1 And _
                        CLickedCol >= SelectFeedCol And _
                        CLickedCol <= FeedColsEnd Then
                    FeedCellEntered(CLickedRow)
                End If

            End If

        End If

    End Sub

End Class

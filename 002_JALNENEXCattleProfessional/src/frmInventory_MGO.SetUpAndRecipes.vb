' Builds the Recipes tab of the inventory and multi-group optimizer form, then turns the user's
' recipe choices into a clsMultiGroupOptimizer. SetUp sets the captions and resets the view flags,
' then calls SetUp_Recipes, which fills the fpRecipes grid with one row per recipe that has cattle
' groups. Format_Recipes and SetUp_Recipes_Excess_Rows then size the grid and pad it with locked
' blank rows. Check-box, combo and select/clear actions set RecipesChanged. Leaving the Recipes
' tab with that flag set runs Initialize_MGO, which reads the checked rows, builds the original
' and optimized cattle lists, collects feed IDs and refills the later tabs. The SettingUp flag is
' raised around changes made by code, so the change handlers here skip them.
Imports System.Windows.Forms
Imports System.Threading
Imports System.Drawing
Imports JALNENEX.Cattle_Class_Library

Partial Public Class frmInventory_MGO
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Distinct feed IDs from the rations of the optimizer's original cattle, in first-seen order;
    ''' each Initialize_MGO run rebuilds it from an empty list.
    ''' </summary>
    Private FeedIDs As List(Of String)

    ''' <summary>
    ''' Raised while code changes controls, so the CheckedChanged and ComboSelChange handlers here
    ''' skip their work; each routine here that raises it lowers it again before it returns.
    ''' </summary>
    Private SettingUp As Boolean

    ''' <summary>
    ''' Optimizer built by Initialize_MGO from the checked recipes; a new one replaces it whenever
    ''' the recipe selection changes.
    ''' </summary>
    Private MGO As clsMultiGroupOptimizer

    ''' <summary>
    ''' Set by any user change to the recipe selection or the primary group; tabMain_Deselecting
    ''' only rebuilds the optimizer when it is True, and Initialize_MGO clears it.
    ''' </summary>
    Private RecipesChanged As Boolean

    ''' <summary>
    ''' Holds the Results page after Initialize_MGO takes it out of tabMain, so the page object
    ''' stays referenced while it is off the tab control.
    ''' </summary>
    Private Results_Tab As TabPage

#Region "Initialization & Set-up Routines"

    ''' <summary>
    ''' Resets the form for a fresh session. The captions are set first. Then, with SettingUp
    ''' raised, the feed basis goes to dry matter, both group views return to Original with their
    ''' Optimized choice disabled, and the progress rows are hidden before the recipe grid is built.
    ''' </summary>
    Public Sub SetUp()
        Me.Text = RM.GetString("Inventory & Multi-Group Optimizer")

        With tabMain
            .TabPages(0).Text = RM.GetString("Recipes")
            .TabPages(1).Text = RM.GetString("Inventory Inputs")
            .TabPages(2).Text = RM.GetString("Optimize")
            .TabPages(3).Text = RM.GetString("Inventory Outputs")
            .TabPages(4).Text = RM.GetString("Results")
        End With

        grpFeedBasis.Text = RM.GetString("Feed Basis")
        radDM.Text = RM.GetString("Dry Matter")
        radAsFed.Text = RM.GetString("As-Fed")

        btnRecipes_SelectAll.Text = RM.GetString("Select All")
        btnRecipes_ClearAll.Text = RM.GetString("Clear All")

        lblInitializing.Text = RM.GetString("Initializing")

        grpOptGroupsView.Text = RM.GetString("Groups View")
        rad_Opt_Original.Text = RM.GetString("Original")
        rad_Opt_Optimized.Text = RM.GetString("Optimized")
        btnOptimize.Text = RM.GetString("Optimize")
        btnOptimize_wo_Inventory.Text = RM.GetString("Optimize w/o Inventory Constraints")
        btnAcceptSolutions.Text = RM.GetString("Accept Solutions")

        grpInventoryOutputs.Text = RM.GetString("Groups View")
        rad_IO_Original.Text = RM.GetString("Original")
        rad_IO_Optimized.Text = RM.GetString("Optimized")
        btnView_IO_Report.Text = RM.GetString("View Inventory Outputs Report")

        lblGroups.Text = RM.GetString("Groups")

        lblRations.Text = RM.GetString("Rations")
        lblRationOutputs.Text = RM.GetString("Ration Outputs")
        btnPrintResults.Text = RM.GetString("Print Results")

        fpOptRations.InterfaceRenderer = mod_Main.ei
        fpOptROs.InterfaceRenderer = mod_Main.ei

        SettingUp = True

        ' Checking radDM fires the radio handlers, which skip because SettingUp is True, so
        ' DM_FeedBasis is set directly here.
        DM_FeedBasis = True
        radDM.Checked = True

        Opt_OriginalGrps = True
        IO_OriginalGrps = True

        rad_Opt_Original.Checked = True
        rad_Opt_Optimized.Enabled = False

        rad_IO_Original.Checked = True
        rad_IO_Optimized.Enabled = False

        ' Rows 8 and 9 of the layout hold the initializing label and progress bar; a zero height
        ' hides them until Initialize_MGO gives them heights of 45 and 15.
        tlpRecipes.RowStyles(8).Height = 0
        tlpRecipes.RowStyles(9).Height = 0
        lblInitializing.Visible = False
        prgInitializing.Visible = False

        SetUp_Recipes()
        ' Building the grid is not a user change, so leaving the Recipes tab at once does not
        ' rebuild the optimizer; the user must first tick, select or clear recipes.
        RecipesChanged = False

        ' DefaultZoom is a percentage, so a stored 75 gives a zoom factor of 0.75.
        ppdInvOutputs.PreviewPane.ZoomFactor = My.Settings.DefaultZoom / 100
        ppdResults.PreviewPane.ZoomFactor = My.Settings.DefaultZoom / 100

        SettingUp = False
    End Sub

    ''' <summary>
    ''' Rebuilds fpRecipes from the farm database with one row per recipe that has at least one
    ''' cattle group; recipes without groups get no row. Column 0 is the select check box, 1 is the
    ''' recipe, 2 and 3 are the hidden barn/lot and cattle name of the chosen primary group, and 4
    ''' is the primary group. With SelectAll True, every filled row starts checked.
    ''' </summary>
    Public Sub SetUp_Recipes(Optional ByVal SelectAll As Boolean = False)

        Dim CBCT As New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim TCT As New FarPoint.Win.Spread.CellType.TextCellType

        ' Index of the last row added; it starts at -1, so the first recipe with groups lands in
        ' row 0.
        Dim ActiveRow As Integer = -1
        Dim RecipeIDs As List(Of String) = FarmDB_Get_RecipeNames()

        ' Raised so that fpRecipes_ComboSelChange skips any change raised while the grid is being
        ' built.
        SettingUp = True

        With fpRecipes.Sheets(0)
            .AlternatingRows(0).BackColor = My.Settings.OddRowColor
            .AlternatingRows(1).BackColor = My.Settings.EvenRowColor
            .GrayAreaBackColor = Color.White

            fpRecipes.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
            .SheetCornerStyle.BackColor = Color.WhiteSmoke
            .RowHeader.Columns(0).BackColor = Color.WhiteSmoke
        End With

        With fpRecipes.Sheets(0)
            .Columns.Count = 6
            ' Rows start at zero and grow by one per recipe that has groups, so the filled rows run
            ' contiguously from row 0; the loops that Exit For on a blank recipe rely on this.
            .Rows.Count = 0

            .ColumnHeader.Visible = True
            .RowHeader.Visible = False

            .ColumnHeader.Columns(1).Label = RM.GetString("Recipe")
            .ColumnHeader.Columns(2).Label = RM.GetString("Barn/Lot")
            .ColumnHeader.Columns(3).Label = RM.GetString("Cattle")
            .ColumnHeader.Columns(4).Label = RM.GetString("Primary Group")

            ' Columns 2 and 3 stay hidden but carry the primary group's location and name, which
            ' Initialize_MGO reads to load that group's cattle.
            .Columns(2).Visible = False
            .Columns(3).Visible = False

            If RecipeIDs.Count > 0 Then
                For ri = 0 To RecipeIDs.Count - 1

                    Dim Groups As List(Of Cattle_Group) = FarmDB_Get_Groups_By_Recipe(RecipeIDs(ri))

                    If Groups.Count > 0 Then

                        .Rows.Count += 1
                        ActiveRow += 1

                        .Cells(ActiveRow, 0).CellType = CBCT
                        .Cells(ActiveRow, 0).Value = False
                        .Cells(ActiveRow, 0).Locked = False

                        .Cells(ActiveRow, 1).CellType = TCT
                        .Cells(ActiveRow, 1).Value = RecipeIDs(ri)
                        .Cells(ActiveRow, 1).Locked = True

                        .Cells(ActiveRow, 2).CellType = TCT
                        .Cells(ActiveRow, 2).Locked = True
                        ' Columns 2 and 3 start with the first group, which matches the combo
                        ' default of index 0 set below.
                        .Cells(ActiveRow, 2).Value = Groups(0).Location

                        .Cells(ActiveRow, 3).CellType = TCT
                        .Cells(ActiveRow, 3).Locked = True
                        .Cells(ActiveRow, 3).Value = Groups(0).Name

                        ' A single group needs no choice, so its ID is shown as locked text; a
                        ' recipe with several groups gets an editable combo.
                        If Groups.Count = 1 Then
                            .Cells(ActiveRow, 4).CellType = TCT
                            .Cells(ActiveRow, 4).Value = GetSimplestGroupID(Groups(0).Location, Groups(0).Name)
                            .Cells(ActiveRow, 4).Locked = True
                        Else
                            Dim Values(Groups.Count - 1) As String
                            Dim CMBCT As New FarPoint.Win.Spread.CellType.ComboBoxCellType
                            ' The combo stores the item index, not the text, so the Value in
                            ' column 4 is a position in the group list, which
                            ' fpRecipes_ComboSelChange uses to pick from the groups again.
                            CMBCT.EditorValue = FarPoint.Win.Spread.CellType.EditorValue.Index

                            For gi As Integer = 0 To Groups.Count - 1
                                Values(gi) = GetSimplestGroupID(Groups(gi).Location, Groups(gi).Name)
                            Next

                            CMBCT.Items = Values
                            ' The drop-down shows at most four items at a time: 6 groups give 4
                            ' and 2 groups give 2.
                            CMBCT.MaxDrop = Math.Min(4, Groups.Count)
                            .Cells(ActiveRow, 4).CellType = CMBCT
                            .Cells(ActiveRow, 4).Value = 0                          'Default to the first group
                            .Cells(ActiveRow, 4).Locked = False
                        End If
                    End If
                Next
            Else
                ' Leaves one empty row when there are no recipes.
                .Rows.Count = 1
            End If
        End With

        If SelectAll = True Then
            With fpRecipes.Sheets(0)
                If .Rows.Count > 0 Then
                    For R = 0 To .Rows.Count - 1
                        ' Filled rows run from row 0 with no gaps, so the first blank recipe cell
                        ' marks the end of the data.
                        If Trim(.Cells(R, 1).Text) = "" Then Exit For
                        .Cells(R, 0).Value = True
                    Next
                End If
            End With
        End If

        ' Format_Recipes also pads the sheet with blank rows, so it runs only after the data rows
        ' are in place.
        Format_Recipes()

        SettingUp = False
    End Sub

    ''' <summary>
    ''' Sets alignment and widths for the visible columns, pads the grid with blank rows, and then
    ''' sets every row to 1.25 times its preferred height. Padding comes first, so the blank rows
    ''' get the same height as the data rows.
    ''' </summary>
    Public Sub Format_Recipes()
        With fpRecipes.Sheets(0)
            .Columns(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Columns(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
            .Columns(0).Width = 40

            ' Columns 1 and 4 are made 1.1 times the width AppearanceFunctions.GetColWidth reports
            ' for them, which leaves extra room around the text.
            .Columns(1).Width = 1.1 * AppearanceFunctions.GetColWidth(fpRecipes, 1, 0)
            .Columns(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Columns(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center

            .Columns(4).Width = 1.1 * AppearanceFunctions.GetColWidth(fpRecipes, 4, 0)
            .Columns(4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Columns(4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center

            AppearanceFunctions.ExtendColumn(fpRecipes, 999, 0, False)

            SetUp_Recipes_Excess_Rows()

            ' The header row height comes from the preferred height of the first row-header row,
            ' scaled by the same 1.25 as the data rows.
            .ColumnHeader.Rows(0).Height = 1.25 * .RowHeader.Rows(0).GetPreferredHeight()
            For R = 0 To .Rows.Count - 1
                .Rows(R).Height = 1.25 * .Rows(R).GetPreferredHeight()
            Next
        End With
    End Sub

    ''' <summary>
    ''' Clears the five used cells of one row and locks it, so padding rows cannot be checked or
    ''' edited. The sheet first grows if RowIndex is past its last row, so the method works for any
    ''' index of zero or more.
    ''' </summary>
    Public Sub SetUp_Recipes_Blank_Row(ByVal RowIndex As Integer)
        With fpRecipes.ActiveSheet
            If .Rows.Count - 1 < RowIndex Then
                .Rows.Count = RowIndex + 1
            End If
            .Cells(RowIndex, 0).Text = ""
            .Cells(RowIndex, 1).Text = ""
            .Cells(RowIndex, 2).Text = ""
            .Cells(RowIndex, 3).Text = ""
            .Cells(RowIndex, 4).Text = ""
            .Rows(RowIndex).Locked = True
        End With
    End Sub

    ''' <summary>
    ''' Fills the visible area of fpRecipes with blank rows, counting filled rows from the top. With
    ''' 3 recipes and room for 12 rows, rows 3 to 11 become blank and the scroll bar is turned off.
    ''' With 15 recipes and room for 12, no padding is added and the scroll bar appears as needed.
    ''' </summary>
    Public Sub SetUp_Recipes_Excess_Rows()
        Dim RowsToFit As Integer = AppearanceFunctions.NumRowsToFit(fpRecipes)

        If fpRecipes.ActiveSheet.Rows.Count > 0 Then
            Dim FilledRows As Integer = 0
            For R = 0 To fpRecipes.ActiveSheet.Rows.Count - 1
                If Trim(fpRecipes.ActiveSheet.Cells(R, 1).Text) = "" Then Exit For
                FilledRows += 1
            Next

            If FilledRows < RowsToFit Then
                fpRecipes.ActiveSheet.Rows.Count = RowsToFit
                For R = FilledRows To RowsToFit - 1
                    SetUp_Recipes_Blank_Row(R)
                Next
                fpRecipes.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
                Exit Sub
            End If

            fpRecipes.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
            Exit Sub
        End If

        ' Reached only when the sheet has no rows; it becomes RowsToFit blank rows with no scroll
        ' bar.
        fpRecipes.ActiveSheet.Rows.Count = RowsToFit
        For R = 0 To RowsToFit - 1
            SetUp_Recipes_Blank_Row(R)
        Next
        fpRecipes.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
    End Sub

    ''' <summary>
    ''' Marks the selection as changed, so the next departure from the Recipes tab rebuilds the
    ''' optimizer.
    ''' </summary>
    Private Sub fpRecipes_ButtonClicked(sender As Object, e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles fpRecipes.ButtonClicked
        'The only button in the fpRecipes spread is the Select check box.

        RecipesChanged = True

    End Sub

    ''' <summary>
    ''' When the user picks another primary group, the combo value is an index. The recipe's groups
    ''' are read again, and the group at that index supplies the location and name written into
    ''' hidden columns 2 and 3. This depends on FarmDB_Get_Groups_By_Recipe returning groups in the
    ''' same order as when SetUp_Recipes built the items: picking the third item gives index 2 and
    ''' copies the location and name of grps(2).
    ''' </summary>
    Private Sub fpRecipes_ComboSelChange(sender As Object, e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles fpRecipes.ComboSelChange
        'The only combo box cells on the Recipes tab are the "Primary Group" values in the 5th column

        If SettingUp = False Then

            Dim ActiveRow As Integer = e.Row
            Dim ActiveCol As Integer = e.Column
            Dim RecipeID As String = fpRecipes.Sheets(0).Cells(ActiveRow, 1).Text
            Dim ActiveGrp As Integer = -1
            Dim Location As String
            Dim Name As String

            ' The cell type test keeps single-group rows, whose column 4 is plain text, from being
            ' read as an index.
            If TypeOf fpRecipes.Sheets(0).GetCellType(ActiveRow, ActiveCol) Is FarPoint.Win.Spread.CellType.ComboBoxCellType Then
                ActiveGrp = fpRecipes.Sheets(0).Cells(ActiveRow, ActiveCol).Value
                Dim grps As List(Of Cattle_Group) = FarmDB_Get_Groups_By_Recipe(RecipeID)
                Location = grps(ActiveGrp).Location
                Name = grps(ActiveGrp).Name
                fpRecipes.Sheets(0).Cells(ActiveRow, 2).Value = Location
                fpRecipes.Sheets(0).Cells(ActiveRow, 3).Value = Name
            End If

            RecipesChanged = True

        End If


    End Sub

#Region "Initialize MGO"

    ''' <summary>
    ''' Rebuilds the optimizer and the later tabs from the checked recipe rows while a progress bar
    ''' runs and the tab control is disabled. Each checked row gives one original cattle set, from
    ''' its primary group, and one optimized cattle set for each group on that recipe; both lists go
    ''' to clsMultiGroupOptimizer.
    ''' </summary>
    Private Sub Initialize_MGO(Optional ByVal ShowProgress As Boolean = False)

        Dim RecipeIDs As New List(Of String)
        Dim Locations As New List(Of String)
        Dim Names As New List(Of String)
        Dim Loc As String
        Dim Nme As String
        Dim OrgCattle As New List(Of clsCattle)
        Dim OptCattle As New List(Of clsCattle)
        Dim PrgInt As Integer

        tabMain.Enabled = False
        ' The bar runs to 200. Each step below wraps the value back to 150, three quarters of 200,
        ' once it reaches the maximum, so a long run never pushes the bar past its end.
        prgInitializing.Maximum = 200
        prgInitializing.Value = 0
        lblInitializing.Visible = True
        prgInitializing.Visible = True
        tlpRecipes.RowStyles(8).Height = 45
        tlpRecipes.RowStyles(9).Height = 15
        ' DoEvents lets the form repaint the progress rows it just showed before the database work
        ' starts; each step below repeats it for the same reason.
        Application.DoEvents()

        txtMessage.Text = ""

        With fpRecipes.Sheets(0)
            If .Rows.Count > 0 Then
                ' The lists fill by column, trimmed and in row order: Names gets column 1 (the
                ' recipe), RecipeIDs gets column 2 (barn/lot) and Locations gets column 3 (cattle
                ' name). Entry i of each list therefore belongs to the same row.
                For PrgInt = 0 To .Rows.Count - 1
                    If Trim(.Cells(PrgInt, 1).Text) <> "" Then
                        If .Cells(PrgInt, 0).Value = True Then
                            Names.Add(Trim(.Cells(PrgInt, 1).Text))
                            RecipeIDs.Add(Trim(.Cells(PrgInt, 2).Text))
                            Locations.Add(Trim(.Cells(PrgInt, 3).Text))
                        End If
                    End If
                    If prgInitializing.Value < prgInitializing.Maximum Then
                        prgInitializing.Value += 1
                    Else
                        prgInitializing.Value = 0.75 * prgInitializing.Maximum
                    End If
                    Application.DoEvents()
                Next

            End If
        End With

        ' Nme and Loc take columns 2 and 3, so each call passes the primary group's barn/lot and
        ' then its name, the same order used for every group below. OrgCattle ends with one entry
        ' per checked recipe.
        If RecipeIDs.Count > 0 Then
            For PrgInt = 0 To RecipeIDs.Count - 1
                Nme = RecipeIDs(PrgInt)
                Loc = Locations(PrgInt)
                OrgCattle.Add(New clsCattle(FarmDB_Get_Cattle(Nme, Loc), "N/A", True))
                If prgInitializing.Value < prgInitializing.Maximum Then
                    prgInitializing.Value += 1
                Else
                    prgInitializing.Value = 0.75 * prgInitializing.Maximum
                End If
                Application.DoEvents()
            Next
        End If

        ' Every group on the recipe is loaded, so a recipe with three groups adds three entries to
        ' OptCattle but only one to OrgCattle.
        If Names.Count > 0 Then
            For PrgInt = 0 To Names.Count - 1
                Dim Grps As List(Of Cattle_Group) = FarmDB_Get_Groups_By_Recipe(Names(PrgInt))
                If Grps.Count > 0 Then
                    For gi As Integer = 0 To Grps.Count - 1
                        OptCattle.Add(New clsCattle(FarmDB_Get_Cattle(Grps(gi).Location, Grps(gi).Name), "N/A", True))
                    Next
                End If
                If prgInitializing.Value < prgInitializing.Maximum Then
                    prgInitializing.Value += 1
                Else
                    prgInitializing.Value = 0.75 * prgInitializing.Maximum
                End If
                Application.DoEvents()
            Next
        End If

        MGO = New clsMultiGroupOptimizer(OrgCattle, OptCattle)

        For PrgInt = 0 To 9
            If prgInitializing.Value < prgInitializing.Maximum Then
                prgInitializing.Value += 1
            Else
                prgInitializing.Value = 0.75 * prgInitializing.Maximum
            End If
            Application.DoEvents()
        Next

        FeedIDs = New List(Of String)

        ' Collects each distinct feed ID from the recipes of the original cattle; a feed used by
        ' several groups is added once and moves the bar once.
        If IsNothing(MGO.orgCattle) = False Then
            If MGO.orgCattle.Count > 0 Then
                For c = 0 To MGO.orgCattle.Count - 1
                    With MGO.orgCattle(c)
                        If .Ration.Recipe.Feeds.Count > 0 Then
                            For f = 0 To .Ration.Recipe.Feeds.Count - 1
                                If FeedIDs.Contains(.Ration.Recipe.FeedID(f)) = False Then
                                    FeedIDs.Add(.Ration.Recipe.FeedID(f))

                                    If prgInitializing.Value < prgInitializing.Maximum Then
                                        prgInitializing.Value += 1
                                    Else
                                        prgInitializing.Value = 0.75 * prgInitializing.Maximum
                                    End If
                                    Application.DoEvents()
                                End If
                            Next
                        End If
                    End With
                Next
            End If
        End If

        ' Group views go back to Original with Optimized disabled for the new optimizer. SettingUp
        ' is raised so the handlers that test it skip these changes.
        SettingUp = True

        Opt_OriginalGrps = True
        IO_OriginalGrps = True

        rad_Opt_Original.Checked = True
        rad_Opt_Optimized.Enabled = False

        rad_IO_Original.Checked = True
        rad_IO_Optimized.Enabled = False

        ' The selection now matches the optimizer, so leaving the Recipes tab again does nothing
        ' until the user changes it.
        RecipesChanged = False

        For PrgInt = 0 To 9
            If prgInitializing.Value < prgInitializing.Maximum Then
                prgInitializing.Value += 1
            Else
                prgInitializing.Value = 0.75 * prgInitializing.Maximum
            End If
            Application.DoEvents()
        Next

        ' The inventory inputs, rations and inventory outputs tabs are refilled in that order from
        ' the new MGO and FeedIDs; Accept Solutions is disabled before the rations are set up.
        SetUp_InventoryInputs()

        For PrgInt = 0 To 99
            If prgInitializing.Value < prgInitializing.Maximum Then
                prgInitializing.Value += 1
            Else
                prgInitializing.Value = 0.75 * prgInitializing.Maximum
            End If
            Application.DoEvents()
        Next

        btnAcceptSolutions.Enabled = False

        SetUp_Rations()

        For PrgInt = 0 To 9
            If prgInitializing.Value < prgInitializing.Maximum Then
                prgInitializing.Value += 1
            Else
                prgInitializing.Value = 0.75 * prgInitializing.Maximum
            End If
            Application.DoEvents()
        Next

        SetUp_InventoryOutputs()

        For PrgInt = 0 To 9
            If prgInitializing.Value < prgInitializing.Maximum Then
                prgInitializing.Value += 1
            Else
                prgInitializing.Value = 0.75 * prgInitializing.Maximum
            End If
            Application.DoEvents()
        Next

        SettingUp = False

        'Remove the "Results" Tab during the optimization and output review process

        If tabMain.TabPages.Count = 5 Then
            ' Done only when all five pages are present, so a second run finds four pages and
            ' keeps the page already stored in Results_Tab.
            Results_Tab = tabMain.TabPages(4)
            tabMain.TabPages.RemoveAt(4)
        End If

        ' Runs the bar the rest of the way to 200, sleeping 350 ms per step until the value passes
        ' 190 and 75 ms per step after that. From 180 this is ten 350 ms steps and ten 75 ms
        ' steps, 4.25 s in all, followed by a one-second pause.
        Do Until prgInitializing.Value >= prgInitializing.Maximum
            prgInitializing.Value += 1
            If prgInitializing.Value > prgInitializing.Maximum - 10 Then
                Thread.Sleep(75)
            ElseIf prgInitializing.Value > prgInitializing.Maximum - 4 Then
                Thread.Sleep(100)
            Else
                Thread.Sleep(350)
            End If
            Application.DoEvents()
        Loop

        Thread.Sleep(1000)
        ' Hides the progress rows again and re-enables the tabs, which restores the layout SetUp
        ' left.
        tlpRecipes.RowStyles(8).Height = 0
        tlpRecipes.RowStyles(9).Height = 0
        lblInitializing.Visible = False
        prgInitializing.Visible = False
        tabMain.Enabled = True
    End Sub


#End Region

    ''' <summary>
    ''' Runs as the user leaves a tab. Leaving the Recipes tab (index 0) with no checked recipe row
    ''' shows a message and cancels the switch. Leaving it after the selection changed rebuilds the
    ''' optimizer with SettingUp raised.
    ''' </summary>
    Private Sub tabMain_Deselecting(sender As Object, e As TabControlCancelEventArgs) Handles tabMain.Deselecting

        If e.TabPageIndex = 0 Then
            'Must select at least one recipe to go any further
            Dim CtrSel As Integer = 0

            With fpRecipes.Sheets(0)
                ' The recipe text test skips blank padding rows, so only real recipes are counted.
                For r = 0 To .Rows.Count - 1
                    If Trim(.Cells(r, 1).Text) <> "" Then
                        If .Cells(r, 0).Value = True Then
                            CtrSel += 1
                        End If
                    End If
                Next
            End With

            If CtrSel = 0 Then
                MsgBox(RM.GetString("At least one Recipe must be selected to continue."), MsgBoxStyle.OkOnly + MsgBoxStyle.Information, RM.GetString("No Recipes Selected"))
                e.Cancel = True
            End If
        End If

        If RecipesChanged = True Then
            If e.TabPageIndex = 0 Then
                SettingUp = True
                Initialize_MGO(True)
                SettingUp = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' Both radio handlers set DM_FeedBasis from radDM, so either event leaves it True for dry
    ''' matter and False for as-fed.
    ''' </summary>
    Private Sub radDM_CheckedChanged(sender As Object, e As EventArgs) Handles radDM.CheckedChanged
        If SettingUp = False Then
            DM_FeedBasis = radDM.Checked
        End If
    End Sub

    Private Sub radAsFed_CheckedChanged(sender As Object, e As EventArgs) Handles radAsFed.CheckedChanged
        If SettingUp = False Then
            DM_FeedBasis = radDM.Checked
        End If
    End Sub

    ''' <summary>
    ''' Checks each filled row up to the first blank one and marks the selection as changed;
    ''' SettingUp is raised while the cells change.
    ''' </summary>
    Private Sub btnRecipes_SelectAll_Click(sender As Object, e As EventArgs) Handles btnRecipes_SelectAll.Click
        SettingUp = True
        With fpRecipes.Sheets(0)
            If .Rows.Count > 0 Then
                For R = 0 To .Rows.Count - 1
                    If Trim(.Cells(R, 1).Text) = "" Then Exit For
                    .Cells(R, 0).Value = True
                Next
            End If
        End With
        RecipesChanged = True
        SettingUp = False
    End Sub

    ''' <summary>
    ''' Clears the check on each filled row up to the first blank one and marks the selection as
    ''' changed. Leaving the tab afterwards is then blocked until a recipe is checked again.
    ''' </summary>
    Private Sub btnRecipes_ClearAll_Click(sender As Object, e As EventArgs) Handles btnRecipes_ClearAll.Click
        SettingUp = True
        With fpRecipes.Sheets(0)
            If .Rows.Count > 0 Then
                For R = 0 To .Rows.Count - 1
                    If Trim(.Cells(R, 1).Text) = "" Then Exit For
                    .Cells(R, 0).Value = False
                Next
            End If
        End With
        RecipesChanged = True
        SettingUp = False
    End Sub

#End Region


#Region "Form Elements"
#End Region

End Class

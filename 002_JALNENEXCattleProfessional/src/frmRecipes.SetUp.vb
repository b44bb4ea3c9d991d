' Prepares the recipes form each time it is set up: it applies saved settings and text from
' RM.GetString to the spreadsheets, menus, toolbar and report lists, fills the recipe chooser, and
' then picks which recipe to show. The optional location and cattle names steer that pick; when
' they name a group that has a recipe, that recipe and group are selected by value, otherwise the
' first listed recipe that feeds any group is chosen. Afterwards, numbers held in settings are
' turned into per-position flags by Convert_Value_To_Bit_Positions that hide tabs, toolbar
' buttons, output sheets and report entries, and the farm-level report buttons are laid out to fit
' those that remain. SettingUp stays True through the filling of controls and is cleared before
' the recipe is selected, while layout stays suspended for the whole run.
Option Strict Off
Option Explicit On
Imports C1.C1Preview
Imports FarPoint.Win.Spread
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports FarPoint.Win
Imports System.ComponentModel
Imports Microsoft.VisualBasic.FileIO
Imports combit


Partial Public Class frmRecipes
    Inherits Form

    ''' <summary>
    ''' Both parameters default to empty. An empty LName skips the direct lookup entirely, so CName
    ''' matters only when LName is given.
    ''' </summary>
    Public Sub SetUp(Optional ByVal LName As String = "", Optional ByVal CName As String = "")

        ' Raised before any control is filled so that code reading SettingUp sees the form as
        ' still loading. It is set again before the custom reports load and is cleared only after
        ' SetUp_Feedbanks_List.
        SettingUp = True

        ' DMT_Activated is copied from Use_DMT on every setup, so a setting changed since the last
        ' load takes effect here.
        If My.Settings.Use_DMT = True Then
            DMT_Activated = True
        Else
            DMT_Activated = False
        End If

        ' An unset or blank ID compares equal to an empty string in VB, so it gets a time-stamped
        ' name. Once set, the ID is kept across repeated setups and serves as this screen's key
        ' when asking which recipes other screens have open.
        If Trim(Recipe_Screen_ID) = "" Then
            Recipe_Screen_ID = "Recipes (" & Now.ToUniversalTime & ")"
        End If

        curScreen = Recipe_Screen_ID

        Dim i As Integer
        Dim RowCounter As Integer

        ' Layout stays suspended until the ResumeLayout(True) at the end, so the many size,
        ' visibility and row-height changes below are laid out together rather than after each
        ' change.
        SuspendLayout()

        ' Every FarPoint spreadsheet on the form is given the same InterfaceRenderer, ei.
        fpRecipe.InterfaceRenderer = ei
        fpOutputs.InterfaceRenderer = ei

        fp_RS_Groups.InterfaceRenderer = ei
        fp_RS_Outputs.InterfaceRenderer = ei

        fpOptFCs.InterfaceRenderer = ei
        fpOptResults.InterfaceRenderer = ei

        fpBatchInfo.InterfaceRenderer = ei

        fpFeedingFractions.InterfaceRenderer = ei

        fpRounding.InterfaceRenderer = ei

        fpFeedInfo.InterfaceRenderer = ei

        fpFeedingSheet.InterfaceRenderer = ei

        Text = RM.GetString("Recipes")

        fpRecipe.BackColor = Color.White
        fpRecipe.HorizontalScrollBarPolicy = Spread.ScrollBarPolicy.AsNeeded
        fpRecipe.VerticalScrollBarPolicy = Spread.ScrollBarPolicy.AsNeeded

        ' With both modes on, the active cell stays in edit mode, and typing replaces its content
        ' instead of adding to it.
        fpRecipe.EditModeReplace = True
        fpRecipe.EditModePermanent = True

        fpOutputs.HorizontalScrollBarPolicy = Spread.ScrollBarPolicy.AsNeeded
        fpOutputs.VerticalScrollBarPolicy = Spread.ScrollBarPolicy.AsNeeded

        ' Output rows alternate between the odd and even row colours from the user's settings.
        fpOutputs.ActiveSheet.AlternatingRows(0).BackColor = My.Settings.OddRowColor
        fpOutputs.ActiveSheet.AlternatingRows(1).BackColor = My.Settings.EvenRowColor

        splRation.SplitterDistance = My.Settings.Recipes_Screen_Splitter_Distance
        Dim btnSpacer As New ButtonItem
        btnSpacer.Text = " "
        btnSpacer.Stretch = True

        btnOrgToWrk.Text = ">>>>"
        btnWrkToOrg.Text = "<<<<"

        SetUp_Labels()

        Font = My.Settings.ProgramFont
        fpOutputs.Font = My.Settings.ProgramFont
        fpRecipe.Font = My.Settings.ProgramFont

        ' Blank auto text turns off the automatic lettered and numbered headers, so only header
        ' text set explicitly appears.
        fpRecipe.Sheets(0).RowHeaderAutoText = Spread.HeaderAutoText.Blank
        fpRecipe.Sheets(0).ColumnHeaderAutoText = Spread.HeaderAutoText.Blank

        fpOutputs.Sheets(0).RowHeaderAutoText = Spread.HeaderAutoText.Blank
        fpOutputs.Sheets(0).ColumnHeaderAutoText = Spread.HeaderAutoText.Blank

        fpOptFCs.Sheets(0).RowHeaderAutoText = Spread.HeaderAutoText.Blank
        fpOptFCs.Sheets(0).ColumnHeaderAutoText = Spread.HeaderAutoText.Blank

        lblRecipe.Text = RM.GetString("Recipe")

        ' SheepGoats switches the label wording from cattle to group.
        If SheepGoats = True Then
            lblCattle.Text = RM.GetString("Group")
        Else
            lblCattle.Text = RM.GetString("Cattle")
        End If

        tbtnRobotFeeding.Text = RM.GetString("Component/Robot Feeding Tool")
        ' The robot feeding tool is shown only when Is_JALNENEX_User_ID returns True, and the same
        ' check adds the extra report entry below.
        If Is_JALNENEX_User_ID() Then
            tbtnRobotFeeding.Visible = True
        Else
            tbtnRobotFeeding.Visible = False
        End If

        tsmAutoEvaluate.Text = RM.GetString("Auto-Evaluate")
        tsmAddRemoveFeeds.Text = RM.GetString("Add/Remove Feeds")
        tsmCreateRecipe.Text = RM.GetString("Create New Recipe For…")
        tsmCreateComposite.Text = RM.GetString("Create Mix From This Recipe")
        tsmAssignRecipe.Text = RM.GetString("Feed This Recipe To...")
        tsmSelectRecipe.Text = RM.GetString("Go To Recipe For...")
        tsmCopyRecipe.Text = RM.GetString("Copy This Recipe And Feed To...")
        tsmRenameRecipe.Text = RM.GetString("Rename This Recipe")
        tsmReorderRecipeFeeds.Text = RM.GetString("Reorder Recipe Feeds")
        tsmRationResultsReport.Text = RM.GetString("View Ration Results Report")
        tsmSimpleRecipeReport.Text = RM.GetString("View Simple Recipe Report")
        tsmSumResReport.Text = RM.GetString("View Summary Results Report")
        tsmDeleteRecipe.Text = RM.GetString("Delete This Recipe")
        tsmCloseForm.Text = RM.GetString("Close Recipes")

        con_tsmAddRemoveFeeds.Text = RM.GetString("Add/Remove Feeds")
        con_tsmCreateRecipe.Text = RM.GetString("Create New Recipe For…")
        con_tsmCreateComposite.Text = RM.GetString("Create Mix From This Recipe")
        con_tsmAssignRecipe.Text = RM.GetString("Feed This Recipe To...")
        con_tsmSelectRecipe.Text = RM.GetString("Go To Recipe For...")
        con_tsmCopyRecipe.Text = RM.GetString("Copy This Recipe And Feed To...")
        con_tsmRenameRecipe.Text = RM.GetString("Rename This Recipe")
        con_tsmReorderRecipeFeeds.Text = RM.GetString("Reorder Recipe Feeds")
        con_tsmTakeRationShot.Text = RM.GetString("Take Ration Shot")
        con_tsmResetRationShots.Text = RM.GetString("Reset Ration Shots")
        con_tsmRationResultsReport.Text = RM.GetString("View Ration Results Report")
        con_tsmSimpleRecipeReport.Text = RM.GetString("View Simple Recipe Report")
        con_tsmSumResReport.Text = RM.GetString("View Summary Results Report")
        con_tsmDeleteRecipe.Text = RM.GetString("Delete This Recipe")
        con_tsmRemoveRationShot.Text = RM.GetString("Remove Ration Shot")

        RecipeOptionsToolStripMenuItem.Text = RM.GetString("Recipe Options")

        lblNoRationShots.Text = RM.GetString("Ration Shots Album Empty")

        barToolbarController.Visible = True

        ' Exactly one of the two arrow buttons is visible: tbtnUp while the toolbar shows and
        ' tbtnDown while it is hidden.
        If My.Settings.Recipes_Show_Toolbar Then
            barRecipes.Visible = True
            tbtnDown.Visible = False
            tbtnUp.Visible = True
        Else
            barRecipes.Visible = False
            tbtnDown.Visible = True
            tbtnUp.Visible = False
        End If

        barRecipes.ImageSize = eBarImageSize.Medium

        barRecipes.RecalcLayout()

        ' Every item on barRecipes is set to stretch, after the layout has been recalculated for
        ' the medium image size.
        For i = 0 To barRecipes.Items.Count - 1
            barRecipes.Items(i).Stretch = True
        Next

        fpOutputs.ActiveSheetIndex = 0

        con_tsmShowAllOutputs.Text = RM.GetString("Show All Outputs")
        con_tsmShowAllOutputs.Checked = False
        cbtnShowAllOutputs.Text = RM.GetString("Show All Outputs")
        cbtnShowAllOutputs.Checked = False

        ' ShowAllOutputs always starts False, while the safe min/max and warning flags follow
        ' saved settings. The context menu item and the toolbar check button for each option are
        ' kept in the same state.
        ShowAllOutputs = False

        If My.Settings.ShowROSafeMinMaxValues = True Then
            con_tsmShowSafeMinMax.Checked = True
            cbtnShowSafeMinMax.Checked = True
            ShowSafeMinMaxValues = True
        Else
            con_tsmShowSafeMinMax.Checked = False
            cbtnShowSafeMinMax.Checked = False
            ShowSafeMinMaxValues = False
        End If

        If My.Settings.ShowROWarningSettings = True Then
            con_tsmShowWarningSettings.Checked = True
            cbtnShowWarningSettings.Checked = True
            ShowWarningSettings = True
        Else
            con_tsmShowWarningSettings.Checked = False
            cbtnShowWarningSettings.Checked = False
            ShowWarningSettings = False
        End If

        btnOutputs_Capture.Text = RM.GetString("Make Active")

        tsmNoOptCost.Text = RM.GetString("Optimizer Feed Costs have been removed.")

        ' Screen_Actions starts as a new empty list on every setup.
        Screen_Actions = New ArrayList

        ' Each tab's *_Is_SetUp flag is reset here, so every one of these tabs counts as not yet
        ' set up once this method has run.
        ROs_Tab_Is_SetUp = False

        AA_Supp_Tool_Is_SetUp = False

        CNCPS_Tab_Is_SetUp = False

        MinVit_Tab_Is_SetUp = False

        AA_Tab_Is_SetUp = False

        Met_E_P_Tab_Is_SetUp = False

        DietSummary_Tab_Is_SetUp = False

        P_E_Tab_Is_SetUp = False

        Prt_Pools_Tab_Is_SetUp = False

        CHO_Pools_Tab_Is_SetUp = False

        CHO_Ferm_Tab_Is_SetUp = False

        PRT_Dig_Tab_Is_SetUp = False

        Bact_Eval_Tab_Is_SetUp = False

        kp_CHOB3_kd_Tab_Is_SetUp = False

        Fatty_Acids_Tab_Is_SetUp = False

        P_N_Bal_Tab_Is_SetUp = False

        Additives_Tab_Is_SetUp = False

        Mycotoxins_Is_SetUp = False

        cboRecipe.Items.Clear()

        Dim Recipes_Being_Viewed As New List(Of String)

        ' Recipes already open on other screens are left out only when multiple recipe screens are
        ' enabled. Otherwise the list stays empty and every recipe is offered.
        If My.Settings.Multiple_Recipe_Screens = True Then
            Recipes_Being_Viewed = Get_Recipes_Being_Viewed(Recipe_Screen_ID)
        End If

        ' Each farm recipe not open elsewhere becomes one entry. The entry is the plain name when
        ' Recipe_In_Use is True and otherwise the name followed by the UNFED string in
        ' parentheses. For example, recipes Dry and Milk where only Milk is in use give "Dry
        ' (UNFED)" then "Milk".
        With Farm
            If .Recipes IsNot Nothing Then
                If .Recipes.Count > 0 Then
                    For RowCounter = 0 To .Recipes.Count - 1
                        If Recipes_Being_Viewed.Contains(Farm.Recipes(RowCounter)) = False Then
                            If Farm.Recipe_In_Use((Farm.Recipes(RowCounter))) Then
                                cboRecipe.Items.Add(Farm.Recipes(RowCounter))
                            Else
                                cboRecipe.Items.Add(Farm.Recipes(RowCounter) & " (" & RM.GetString("UNFED") & ")")
                            End If
                        End If
                    Next
                End If
                ' The separator and Reorder Recipes entries are added when the farm has two or
                ' more recipes, a count that includes any recipe skipped above. Because they come
                ' last, recipe entries start at index 0.
                If .Recipes.Count >= 2 Then
                    cboRecipe.Items.Add("-----------------------")
                    cboRecipe.Items.Add(RM.GetString("Reorder Recipes"))
                End If
            End If
        End With

        cboFedTo.Items.Clear()

        If My.Settings.Recipes_Show_Snapshot_Columns Then
            sbtnSnapshots.Value = True
        Else
            sbtnSnapshots.Value = False
        End If

        tbtnOptFCs_DM.Checked = My.Settings.Recipes_Show_Opt_FCs_DM
        tbtnOptFCs_AF.Checked = My.Settings.Recipes_Show_Opt_FCs_AF

        ' The show-outputs options are applied again after SetUp_Menus, this time also giving the
        ' menu items and check buttons their text.
        SetUp_Menus()

        con_tsmShowAllOutputs.Text = RM.GetString("Show All Outputs")
        con_tsmShowAllOutputs.Checked = False

        ShowAllOutputs = False

        con_tsmShowSafeMinMax.Text = RM.GetString("Show Safe Min/Max Values")
        cbtnShowSafeMinMax.Text = RM.GetString("Show Safe Min/Max Values")

        If My.Settings.ShowROSafeMinMaxValues = True Then
            con_tsmShowSafeMinMax.Checked = True
            ShowSafeMinMaxValues = True
        Else
            con_tsmShowSafeMinMax.Checked = False
            ShowSafeMinMaxValues = False
        End If

        con_tsmShowWarningSettings.Text = RM.GetString("Show Warning Settings")
        cbtnShowWarningSettings.Text = RM.GetString("Show Warning Settings")

        If My.Settings.ShowROWarningSettings = True Then
            con_tsmShowWarningSettings.Checked = True
            ShowWarningSettings = True
        Else
            con_tsmShowWarningSettings.Checked = False
            ShowWarningSettings = False
        End If

        con_tsmSearch_ROs.Text = RM.GetString("Search Ration Outputs")
        con_tsmReorderROs.Text = RM.GetString("Reorder Ration Outputs")
        con_tsmSetAsDefaults.Text = RM.GetString("Set Current Outputs as Default")
        con_tsmApplyDefaults.Text = RM.GetString("Apply Default Outputs to Current Group")
        con_tsmResetOutputsToJALNENEXDefaults.Text = RM.GetString("Reset Outputs to JALNENEX")
        con_tsmResetOutputsOrderToJALNENEXDefaults.Text = RM.GetString("Reset Outputs Order to JALNENEX Default")
        con_tsmApplyROTemplate.Text = RM.GetString("Ration Outputs Templates")
        con_tsmPerformOpt_w_Parametrics.Text = RM.GetString("Perform Optimization with Parametrics")
        con_tsmNutrContsReport.Text = RM.GetString("Create Multiple Nutrients Report")

        cbtnSearch_ROs.Text = RM.GetString("Search Ration Outputs")
        cbtnReorderROs.Text = RM.GetString("Reorder Ration Outputs")
        cbtnSetAsDefaults.Text = RM.GetString("Set Current Outputs as Default")
        cbtnApplyDefaults.Text = RM.GetString("Apply Default Outputs to Current Group")
        cbtnResetOutputsToJALNENEXDefaults.Text = RM.GetString("Reset Outputs to JALNENEX")
        cbtnResetOutputsOrderToJALNENEXDefaults.Text = RM.GetString("Reset Outputs Order to JALNENEX Default")
        cbtnNutrContsReport.Text = RM.GetString("Create Multiple Nutrients Report")

        ' The four rounding lists hold the same eleven steps, from 100 down to 0.000001. Format
        ' follows the current culture, so fractional steps show that culture's decimal separator,
        ' for example 0,1 where a comma is used, and reading an entry back as a number depends on
        ' that same culture.
        With cboForageRounding.Items
            .Clear()
            .Add("100")
            .Add("50")
            .Add("10")
            .Add("5")
            .Add("1")
            .Add(Format(0.1, "0.0"))
            .Add(Format(0.01, "0.00"))
            .Add(Format(0.001, "0.000"))
            .Add(Format(0.0001, "0.0000"))
            .Add(Format(0.00001, "0.00000"))
            .Add(Format(0.000001, "0.000000"))
        End With

        With cboConcentrateRounding.Items
            .Clear()
            .Add("100")
            .Add("50")
            .Add("10")
            .Add("5")
            .Add("1")
            .Add(Format(0.1, "0.0"))
            .Add(Format(0.01, "0.00"))
            .Add(Format(0.001, "0.000"))
            .Add(Format(0.0001, "0.0000"))
            .Add(Format(0.00001, "0.00000"))
            .Add(Format(0.000001, "0.000000"))
        End With

        With cboMineralRounding.Items
            .Clear()
            .Add("100")
            .Add("50")
            .Add("10")
            .Add("5")
            .Add("1")
            .Add(Format(0.1, "0.0"))
            .Add(Format(0.01, "0.00"))
            .Add(Format(0.001, "0.000"))
            .Add(Format(0.0001, "0.0000"))
            .Add(Format(0.00001, "0.00000"))
            .Add(Format(0.000001, "0.000000"))
        End With

        With cboCompositesRounding.Items
            .Clear()
            .Add("100")
            .Add("50")
            .Add("10")
            .Add("5")
            .Add("1")
            .Add(Format(0.1, "0.0"))
            .Add(Format(0.01, "0.00"))
            .Add(Format(0.001, "0.000"))
            .Add(Format(0.0001, "0.0000"))
            .Add(Format(0.00001, "0.00000"))
            .Add(Format(0.000001, "0.000000"))
        End With

        ' The order of these entries fixes each report's index. The SetItemChecked calls and the
        ' Reports_Excluded flags below both address reports by these positions, so an entry added
        ' or moved here must be matched in both places.
        With clbReports.Items
            .Clear()
            .Add(RM.GetString("One Page Summary"))
            .Add(RM.GetString("Diet Summary"))
            .Add(RM.GetString("Quick Costs Summary"))
            .Add(RM.GetString("Ration Outputs"))
            .Add(RM.GetString("Ration Report"))
            .Add(RM.GetString("CNCPS Report"))
            .Add(RM.GetString("Min/Vit Report"))
            .Add(RM.GetString("Amino Acids Report"))
            .Add(RM.GetString("Fatty Acids Report"))
            .Add(RM.GetString("Additives Report"))
            .Add(RM.GetString("Mycotoxins Report"))
            .Add(RM.GetString("Met. Energy & Protein Evaluation"))
            .Add(RM.GetString("Mass Balance Report"))
            .Add(RM.GetString("Simple Recipe Report"))
            .Add(RM.GetString("Summary Results Report (v.1)"))
            .Add(RM.GetString("Advanced Rumen Values Report"))
            .Add(RM.GetString("Recipe Notes"))
            If Is_JALNENEX_User_ID() Then
                .Add(RM.GetString("Feed Energy, Protein & NH3 Values"))
            End If
        End With

        SettingUp = True

        Dim SavedReports As List(Of String)
        ' Get_Custom_Reports supplies the saved report names. Each one is loaded into CRs in the
        ' same loop that adds it to clbCustomReports, so an index in the list box matches the same
        ' index in CRs.
        SavedReports = Get_Custom_Reports()

        CRs = New List(Of clsCustomReport)

        clbCustomReports.Items.Clear()

        ' With saved custom reports, row 1 (the group report list) shrinks to 65 to make room for
        ' the custom label, list and buttons in rows 4 to 6. Without them, those rows collapse to
        ' 0, their controls are hidden, and row 1 takes 100. The custom reports button in row 7 is
        ' shown in both cases here, but its visibility is set again later from
        ' Show_Custom_Reports_Button.
        If SavedReports.Count > 0 Then
            tlpReportsTab.RowStyles(0).Height = 35
            lblGroupReports.Visible = True
            tlpReportsTab.RowStyles(1).Height = 65
            tlpReportsTab.RowStyles(2).Height = 40
            btnSelectAll_Reports.Visible = True
            btnClearAll_Reports.Visible = True
            tlpReportsTab.RowStyles(3).Height = 25
            tlpReportsTab.RowStyles(4).Height = 35
            lblCustomReports.Visible = True
            tlpReportsTab.RowStyles(5).Height = 35
            clbCustomReports.Visible = True
            tlpReportsTab.RowStyles(6).Height = 40
            btnSelectAll_CustomReports.Visible = True
            btnClearAll_CustomReports.Visible = True
            tlpReportsTab.RowStyles(7).Height = 40
            btnCustomReports.Visible = True
            tlpReportsTab.RowStyles(8).Height = 25
            tlpReportsTab.RowStyles(9).Height = 35
            lblFarmReports.Visible = True
            tlpReportsTab.RowStyles(10).Height = 25
            tlpReportsTab.RowStyles(11).Height = 45

            Dim CR As clsCustomReport

            For Each SavedReport As String In SavedReports
                CR = Get_Custom_Report(SavedReport)
                CRs.Add(CR)
                ' Each custom report's check state comes from its own Selected value, not from a
                ' setting.
                clbCustomReports.Items.Add(SavedReport, CR.Selected)
            Next
        Else

            tlpReportsTab.RowStyles(0).Height = 35

            lblGroupReports.Visible = True
            tlpReportsTab.RowStyles(1).Height = 100
            tlpReportsTab.RowStyles(2).Height = 40
            btnSelectAll_Reports.Visible = True
            btnClearAll_Reports.Visible = True
            tlpReportsTab.RowStyles(3).Height = 25

            tlpReportsTab.RowStyles(4).Height = 0
            lblCustomReports.Visible = False
            tlpReportsTab.RowStyles(5).Height = 0
            clbCustomReports.Visible = False
            tlpReportsTab.RowStyles(6).Height = 0
            btnSelectAll_CustomReports.Visible = False
            btnClearAll_CustomReports.Visible = False
            tlpReportsTab.RowStyles(7).Height = 40
            btnCustomReports.Visible = True
            tlpReportsTab.RowStyles(8).Height = 25
            tlpReportsTab.RowStyles(9).Height = 35
            lblFarmReports.Visible = True
            tlpReportsTab.RowStyles(10).Height = 25
            tlpReportsTab.RowStyles(11).Height = 45
        End If

        ' Index 17 exists only when the entry added under Is_JALNENEX_User_ID is present, so the
        ' same condition guards its check state.
        With clbReports
            ' Check states are applied while clbReports still holds its full list, before excluded
            ' reports are removed, so index n here is always the nth entry added above.
            .SetItemChecked(0, My.Settings.OPS_Report_Selected)
            .SetItemChecked(1, My.Settings.Diet_Summary_Report_Selected)
            .SetItemChecked(2, My.Settings.QCs_Summary_Report_Selected)
            .SetItemChecked(3, My.Settings.Ration_Results_Selected)
            .SetItemChecked(4, My.Settings.Ration_Report_Selected)
            .SetItemChecked(5, My.Settings.CNCPS_Report_Selected)
            .SetItemChecked(6, My.Settings.MinVit_Report_Selected)
            .SetItemChecked(7, My.Settings.AAs_Report_Selected)
            .SetItemChecked(8, My.Settings.FAs_Report_Selected)
            .SetItemChecked(9, My.Settings.Additives_Report_Selected)
            .SetItemChecked(10, My.Settings.Mycotoxins_Report_Selected)
            .SetItemChecked(11, My.Settings.Met_E_and_P_Report_Selected)
            .SetItemChecked(12, My.Settings.Mass_Balance_Report_Selected)
            .SetItemChecked(13, My.Settings.Simple_Recipe_Report_Selected)
            .SetItemChecked(14, My.Settings.Summary_Results_Report_v1_Selected)
            .SetItemChecked(15, My.Settings.Advanced_Rumen_Values_Report_Selected)
            .SetItemChecked(16, My.Settings.Recipe_Notes_Report_Selected)

            If Is_JALNENEX_User_ID() Then
                .SetItemChecked(17, My.Settings.Feed_ME_MP_Report_Selected)
            End If
        End With

        lblGroupReports.Text = RM.GetString("Group Reports")
        lblCustomReports.Text = RM.GetString("Custom Reports")
        lblFarmReports.Text = RM.GetString("Farm-Level Reports")
        chkNavPanel.Text = RM.GetString("Show Navigation Panel")
        btnSelectAll_Reports.Text = RM.GetString("Select All")
        btnClearAll_Reports.Text = RM.GetString("Clear All")
        btnSelectAll_CustomReports.Text = RM.GetString("Select All")
        btnClearAll_CustomReports.Text = RM.GetString("Clear All")
        btnCustomReports.Text = RM.GetString("Add/Edit/Delete Custom Reports")
        btnMultiGroupReport.Text = RM.GetString("Multi-Group Report")
        btnGroupRationComparisonReport.Text = RM.GetString("Group/Ration Comparison Report")
        btnMultiGroupCustomReport.Text = RM.GetString("Multi-Group Custom Report")
        btnCreateSeparateReportWindow.Text = RM.GetString("Open Separate Report Window")
        btnSaveNotes.Text = RM.GetString("Save Notes")

        con_tsmParametricsSep.Visible = True
        con_tsmPerformOpt_w_Parametrics.Visible = True

        btnAnalyzeRationShots.Text = RM.GetString("Analyze")
        btnAnalyzeRationShots.Visible = True
        ' Column 2 of tlpOutputs is given zero width.
        tlpOutputs.ColumnStyles(2).Width = 0

        btnImportFeeds.Text = RM.GetString("IMPORT")

        ' SetUp_Feedbanks_List(True) is the last step run with SettingUp True. The flag is cleared
        ' right after it, before a recipe is chosen.
        SetUp_Feedbanks_List(True)

        SettingUp = False

        Dim blnRecipeSet As Boolean = False

        ' Any exception from the location or cattle lookup lands in the Catch, which clears all
        ' three names and falls back to the default choice. A group that is found but has an empty
        ' recipe clears only RecipeName.
        If LName <> "" Then
            Try
                If Farm.Locations(LName).Cattle(CName).Recipe <> "" Then
                    LocationName = LName
                    CattleName = CName
                    RecipeName = Farm.Locations(LName).Cattle(CName).Recipe
                    blnRecipeSet = True
                Else
                    RecipeName = ""
                    blnRecipeSet = False
                End If
            Catch ex As Exception
                RecipeName = ""
                LocationName = ""
                CattleName = ""
                blnRecipeSet = False
            End Try
        Else
            blnRecipeSet = False
        End If

        If blnRecipeSet = False Then
            If cboRecipe.Items.Count > 0 Then

                Dim sItem As String = ""
                Dim FirstFedRecipeIndex As Integer = -1

                ' The first entry not open on another screen that Get_Groups_Fed_Recipe reports as
                ' feeding at least one group is chosen; if none qualifies, entry 0 is chosen. The
                ' text passed is the entry as shown, including any UNFED suffix. For example, with
                ' entries "Dry (UNFED)" and "Milk" and Milk feeding two groups, index 1 is
                ' selected.
                For RowCounter = 0 To cboRecipe.Items.Count - 1
                    sItem = cboRecipe.Items(RowCounter).ToString
                    If Recipes_Being_Viewed.Contains(sItem) = False Then
                        Dim AllGroupsFed As New List(Of String)
                        Dim AllLocationsFed As New List(Of String)
                        Get_Groups_Fed_Recipe(Recipe_Screen_ID, sItem, AllGroupsFed, AllLocationsFed)

                        If AllGroupsFed.Count > 0 Then
                            FirstFedRecipeIndex = RowCounter
                            Exit For
                        End If
                    End If
                Next

                If FirstFedRecipeIndex >= 0 Then
                    cboRecipe.SelectedIndex = FirstFedRecipeIndex
                Else
                    cboRecipe.SelectedIndex = 0
                End If
            Else
                ' With no recipes listed, the names are cleared and
                ' SetUp_Recipe_For_Selected_Cattle(True) is still called with those cleared names.
                RecipeName = ""
                LocationName = ""
                CattleName = ""
                SetUp_Recipe_For_Selected_Cattle(True)
            End If
        Else
            ' Direct_Group_Assignment is True only while the recipe and the group are selected by
            ' value, and it is reset before the recipe is set up for the group. The group entry is
            ' looked up as "Location.Cattle", so location North and cattle Heifers match the entry
            ' "North.Heifers". IndexOf returns -1 for an absent entry, and a SelectedIndex of -1
            ' leaves the list with no selection.
            Direct_Group_Assignment = True
            cboRecipe.SelectedIndex = cboRecipe.Items.IndexOf(RecipeName)
            cboFedTo.SelectedIndex = cboFedTo.Items.IndexOf(LocationName & "." & CattleName)
            Direct_Group_Assignment = False
            SetUp_Recipe_For_Selected_Cattle(True)
        End If

        Format_Recipe_Bar()

        Dim tabsToRemove As New List(Of TabPage)
        Dim ExcludedTabsArray As Array
        ' Flag i True removes tab i, counted in the original tab order. Tabs are gathered first
        ' and removed afterwards, because removing inside the loop would shift the pages and make
        ' later positions point at the wrong tab.
        ExcludedTabsArray = Convert_Value_To_Bit_Positions(My.Settings.Recipes_Screen_Excluded_Tabs)

        For i = 0 To ExcludedTabsArray.Length - 1
            If Not ExcludedTabsArray(i) = False Then
                Dim tp As TabPage = tabGroup.TabPages(i)
                tabsToRemove.Add(tp)
            End If
        Next

        If tabsToRemove.Count > 0 Then
            For i = 0 To tabsToRemove.Count - 1
                tabGroup.Controls.Remove(tabsToRemove(i))
            Next
        End If

        ' Removals by Tag run after the flag-based removals, so they search only the tabs that
        ' remain. Each loop stops at its first match, which also keeps its index from running past
        ' the shortened collection.
        If Not Is_JALNENEX_User_ID() Then ' IT 25-146 used JALNENEX user id to hide test optimizer'
            For i = 0 To tabGroup.Controls.Count - 1
                If tabGroup.Controls(i).Tag = "Pal. Optimizer" Then
                    tabGroup.Controls.Remove(tabGroup.TabPages(i))
                    Exit For
                End If
            Next
        End If

        '   ***** OPTIMIZER ( BLEND4, SAMPF, ADVANCED OPT) *****  '
        '   ***********************************************  '
        If Advanced_Optimizer = False Then
            ' The tab tagged "Adv. Optimizer" is kept only when Advanced_Optimizer is True.
            For i = 0 To tabGroup.Controls.Count - 1
                If tabGroup.Controls(i).Tag = "Adv. Optimizer" Then
                    tabGroup.Controls.Remove(tabGroup.TabPages(i))
                    Exit For
                End If
            Next
        End If

        '   ***** CALIBRATION *****  '
        '   **********************  '
        If Calibrate_Activated = False Then
            ' The tab tagged "Calibrate" is kept only when Calibrate_Activated is True.
            For i = 0 To tabGroup.Controls.Count - 1
                If tabGroup.Controls(i).Tag = "Calibrate" Then
                    tabGroup.Controls.Remove(tabGroup.TabPages(i))
                    Exit For
                End If
            Next
        End If

        Dim ExcludedToolbarButtonsArray As Array
        ' Toolbar exclusions for positions 0 to 8 are only stored in the *_Visible fields here.
        ' The buttons themselves are not changed in this method.
        ExcludedToolbarButtonsArray = Convert_Value_To_Bit_Positions(My.Settings.Recipes_Toolbar_Excluded_Buttons)

        cbtnRationShot_Visible = Not ExcludedToolbarButtonsArray(0)
        cbtnManageRecipes_Visible = Not ExcludedToolbarButtonsArray(1)
        cbtnManageFeeds_Visible = Not ExcludedToolbarButtonsArray(2)
        cbtnOptimizeInRecipe_Visible = Not ExcludedToolbarButtonsArray(3)
        cbtnManageComposites_Visible = Not ExcludedToolbarButtonsArray(4)
        cbtnApply_RO_Template_Visible = Not ExcludedToolbarButtonsArray(5)
        cont_OptFCs_Visible = Not ExcludedToolbarButtonsArray(6)
        cbtnPrintOutput_Visible = Not ExcludedToolbarButtonsArray(7)
        contSanpshots_Visible = Not ExcludedToolbarButtonsArray(8)

        Dim ExcludedRationsArray As Array
        ExcludedRationsArray = Convert_Value_To_Bit_Positions(My.Settings.Ration_Tab_Excluded_Tabs)

        ' Sheet i of fpOutputs is hidden when the flag at position i of Ration_Tab_Excluded_Tabs
        ' is set.
        For i = 0 To fpOutputs.Sheets.Count - 1
            fpOutputs.Sheets(i).Visible = Not ExcludedRationsArray(i)
        Next

        Dim ExcludedReportsArray As Array
        ExcludedReportsArray = Convert_Value_To_Bit_Positions(My.Settings.Reports_Excluded)

        ' Removal runs from the last entry backwards, so each RemoveAt leaves the indices still to
        ' be visited unchanged and flag i keeps referring to an entry's original position. With
        ' flags at 2 and 5, entry 5 is removed first, then entry 2, and both are the reports
        ' originally at those places.
        For i = clbReports.Items.Count - 1 To 0 Step -1
            If Not (ExcludedReportsArray(i) = False) Then
                clbReports.Items.RemoveAt(i)
            End If
        Next

        Dim ExcludedFarmReportsArray As Array
        Dim cboBatchWidthPercent As Single
        Dim cxoBatchWidthPercent As Integer

        ' A positive Farm_Excluded_Reports hides the matching farm buttons (position 0
        ' multi-group, 1 group/ration comparison, 2 multi-group custom) and resizes their columns.
        ' Zero takes the Else branch, where all three are shown.
        If My.Settings.Farm_Excluded_Reports > 0 Then
            ExcludedFarmReportsArray = Convert_Value_To_Bit_Positions(My.Settings.Farm_Excluded_Reports)

            btnMultiGroupReport.Visible = Not ExcludedFarmReportsArray(0)
            btnGroupRationComparisonReport.Visible = Not ExcludedFarmReportsArray(1)
            btnMultiGroupCustomReport.Visible = Not ExcludedFarmReportsArray(2)

            If ExcludedFarmReportsArray(0) = True AndAlso ExcludedFarmReportsArray(1) = True AndAlso ExcludedFarmReportsArray(2) = True Then
                lblFarmReports.Visible = False
            Else
                lblFarmReports.Visible = True
            End If

            ' NbrOfButtonsBeingAdded counts the farm buttons left visible.
            Dim NbrOfButtonsBeingAdded As Integer = 0

            If ExcludedFarmReportsArray(0) = False Then
                NbrOfButtonsBeingAdded += 1
            End If

            If ExcludedFarmReportsArray(1) = False Then
                NbrOfButtonsBeingAdded += 1
            End If

            If ExcludedFarmReportsArray(2) = False Then
                NbrOfButtonsBeingAdded += 1
            End If

            ' With one button left, its first column gets 50; with two, each gets 33.33. In both
            ' cases the second column of each pair gets half the clbReports width, converted to
            ' Integer with rounding to even: a width of 301 gives 150.5, which becomes 150. Any
            ' other count leaves both values at 0.
            If NbrOfButtonsBeingAdded = 1 Then
                cboBatchWidthPercent = 50
                cxoBatchWidthPercent = clbReports.Width / 2
            ElseIf NbrOfButtonsBeingAdded = 2 Then
                cboBatchWidthPercent = 33.33
                cxoBatchWidthPercent = clbReports.Width / 2
            End If

            ' A hidden button's column pair is collapsed by switching its first column to Absolute
            ' at width 0. A shown button's column is set back to Percent, since a SizeType left at
            ' Absolute by an earlier setup would otherwise stay.
            If ExcludedFarmReportsArray(0) = True Then
                tlpFarmReports.ColumnStyles(0).SizeType = SizeType.Absolute
                tlpFarmReports.ColumnStyles(0).Width = 0
                tlpFarmReports.ColumnStyles(1).Width = 0
            Else
                tlpFarmReports.ColumnStyles(0).SizeType = SizeType.Percent
                tlpFarmReports.ColumnStyles(0).Width = cboBatchWidthPercent
                tlpFarmReports.ColumnStyles(1).Width = cxoBatchWidthPercent
            End If

            If ExcludedFarmReportsArray(1) = True Then
                tlpFarmReports.ColumnStyles(2).SizeType = SizeType.Absolute
                tlpFarmReports.ColumnStyles(2).Width = 0
                tlpFarmReports.ColumnStyles(3).Width = 0
            Else
                tlpFarmReports.ColumnStyles(2).SizeType = SizeType.Percent
                tlpFarmReports.ColumnStyles(2).Width = cboBatchWidthPercent
                tlpFarmReports.ColumnStyles(3).Width = cxoBatchWidthPercent
            End If

            If ExcludedFarmReportsArray(2) = True Then
                tlpFarmReports.ColumnStyles(4).SizeType = SizeType.Absolute
                tlpFarmReports.ColumnStyles(4).Width = 0
                tlpFarmReports.ColumnStyles(5).Width = 0
            Else
                tlpFarmReports.ColumnStyles(4).SizeType = SizeType.Percent
                tlpFarmReports.ColumnStyles(4).Width = cboBatchWidthPercent
                tlpFarmReports.ColumnStyles(5).Width = cxoBatchWidthPercent
            End If

            ' Column 6 takes the same percent as each shown button column. Row 0 collapses to 0
            ' when no button remains.
            tlpFarmReports.ColumnStyles(6).SizeType = SizeType.Percent
            tlpFarmReports.ColumnStyles(6).Width = cboBatchWidthPercent

            If NbrOfButtonsBeingAdded = 0 Then
                tlpFarmReports.RowStyles(0).Height = 0
            Else
                tlpFarmReports.RowStyles(0).Height = 100
            End If
        Else
            ' With no farm reports excluded, all three buttons and the label are shown. Columns 0,
            ' 2, 4 and 6 get width 25, and columns 1, 3 and 5 get a third of the clbReports width,
            ' for example 100 for a width of 300.
            cxoBatchWidthPercent = clbReports.Width / 3
            lblFarmReports.Visible = True
            btnMultiGroupReport.Visible = True
            btnGroupRationComparisonReport.Visible = True
            btnMultiGroupCustomReport.Visible = True
            tlpFarmReports.ColumnStyles(0).Width = 25
            tlpFarmReports.ColumnStyles(1).Width = cxoBatchWidthPercent
            tlpFarmReports.ColumnStyles(2).Width = 25
            tlpFarmReports.ColumnStyles(3).Width = cxoBatchWidthPercent
            tlpFarmReports.ColumnStyles(4).Width = 25
            tlpFarmReports.ColumnStyles(5).Width = cxoBatchWidthPercent
            tlpFarmReports.ColumnStyles(6).Width = 25
        End If

        ' These two settings override the label text and button visibility assigned earlier in
        ' this method.
        lblCustomReports.Text = My.Settings.Custom_Reports_Label
        btnCustomReports.Visible = My.Settings.Show_Custom_Reports_Button

        ' Row 2 of tlpRecipe is 50 tall when outputs capture is enabled and 0 otherwise.
        If My.Settings.Show_Outputs_Capture Then
            tlpRecipe.RowStyles(2).Height = 50
        Else
            tlpRecipe.RowStyles(2).Height = 0
        End If

        lblCustomReport2.Text = RM.GetString("Custom Report")

        btnDownloadCustomReports.Text = RM.GetString("Download JALNENEX Reports")
        btnDeleteReport.Text = RM.GetString("Delete Report")
        btnDesigner.Text = RM.GetString("Report Designer")

        ' ResumeLayout(True) applies all the layout held back since SuspendLayout in one pass.
        ResumeLayout(True)

    End Sub

End Class

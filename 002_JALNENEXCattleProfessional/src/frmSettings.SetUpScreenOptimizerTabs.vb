' Fills the screen-settings tabs of the settings form. Format_Screen_Settings_Tab sets every
' caption through RM.GetString and builds the fixed choice lists in the combos. The SetUp_* subs
' then copy values from My.Settings into the controls and pick combo entries by list position, so
' Format_Screen_Settings_Tab must run first. Each SetUp sub raises Setting_Up while it loads and
' clears it at the end. Some of them also write back to My.Settings: the lab lag value and,
' without the licence, DM pricing. The Adv. Optimizer and JALNENEX pages stay only for JALNENEX
' user IDs.
Partial Public Class frmSettings
    Inherits Form

#Region "Form Subs & Functions"

    ''' <summary>
    ''' Sets captions and item lists but no control values. The SetUp subs below select items by
    ''' position in the lists built here, so reordering any Add call changes which entry a stored
    ''' setting selects.
    ''' </summary>
    Public Sub Format_Screen_Settings_Tab()

        ' Captions go by tab position, so the page order in the designer must match these indexes.
        With tabScreenSettings
            .TabPages(0).Text = RM.GetString("Farm / Cattle")
            .TabPages(1).Text = RM.GetString("Feeds / Mixes")
            .TabPages(2).Text = RM.GetString("Analyses Import")
            .TabPages(3).Text = RM.GetString("Feed Passwords")
            .TabPages(4).Text = RM.GetString("Recipes")
            .TabPages(5).Text = RM.GetString("Ration Output Templates")
            .TabPages(6).Text = RM.GetString("Optimizer")
            .TabPages(7).Text = RM.GetString("3rd. Party")

            ' Pages 8 and 9 are removed for users who are not JALNENEX user IDs. Page 9 goes first
            ' so that index 8 still names the same page; removing 8 first would shift the old page
            ' 9 down to index 8. Any exception inside the Try, such as a missing index, is ignored
            ' and leaves the captions already set.
            Try
                If Is_JALNENEX_User_ID() = False Then
                    .Controls.Remove(.TabPages(9))
                    .Controls.Remove(.TabPages(8))
                Else
                    .TabPages(8).Text = RM.GetString("Adv. Optimizer")
                    .TabPages(9).Text = RM.GetString("JALNENEX")
                End If
            Catch ex As Exception

            End Try
        End With

        'Farm / Cattle Settings Tab
        lblFarmScreen.Text = RM.GetString("Farm Screen Options")
        lblMilkPriceOptions.Text = RM.GetString("Milk Price Options")
        chk_Milk_Price_Minor.Text = RM.GetString("Include Milk Price - Minor Currency Units")
        chk_Milk_Price_CWT.Text = RM.GetString("Include Milk Price - cwt Units")
        lblCattleScreenOptions.Text = RM.GetString("Cattle Screen Options")
        lblWeightVariableOptions.Text = RM.GetString("Weight Variable Options")
        chkShowSBW.Text = RM.GetString("Show SBW Variables")
        chkShowFBW.Text = RM.GetString("Show FBW Variables")
        chkPeriodDates.Text = RM.GetString("Show Period Start/End Dates on Cattle Inputs")

        'Feeds / Mixes Settings Tabs
        chkConfirmFeedUnlocking.Text = RM.GetString("Confirm Feed Unlocking")
        chkConfirmFeedRemoval.Text = RM.GetString("Confirm Feed Removal")
        chkAutoOverwriteExistingFeeds.Text = RM.GetString("Automatically Overwrite Existing Feeds on Transfer")
        chkShowLastUpdateDateColumn.Text = RM.GetString("Show Last Update Date Columns (Expanded Option Only)")
        chkAutoUpdateOptFCs.Text = RM.GetString("Automatically Update Optimizer Feed Costs When Feed Costs Change")
        chkFeeds_Show_Complete_Feed_ID.Text = RM.GetString("Always Show Complete Feed-ID Information")
        chkNewMixesScreen.Text = RM.GetString("Use New Mixes Screen")
        chkMixesShowDMPers.Text = RM.GetString("% Dry Matter")
        chkMixesShowAFPers.Text = RM.GetString("% As-Fed")
        chkUseDMPricing.Text = RM.GetString("Use Dry Matter Pricing")
        ' Without the DM pricing licence the option is hidden and the stored setting is forced to
        ' False and saved. SetUp_Feeds_Settings_Tab therefore always loads it unchecked in that
        ' case.
        If LIC_DM_Pricing = False Then
            chkUseDMPricing.Visible = False
            My.Settings.UseDMPricing = False
            My.Settings.Save()
        End If
        lblLab.Text = RM.GetString("Lab Normally Worked With:")
        ' Positions 0 to 5 are the indexes chosen by the Select Case in SetUp_Feeds_Settings_Tab.
        ' "Other" at index 5 is the fallback for any unrecognised lab name.
        With cboLab.Items
            .Clear()
            .Add("DairyOne")
            .Add("DairyLand")
            .Add("CVAS")
            .Add("Rock River")
            .Add("3rlab")
            .Add(RM.GetString("Other"))
        End With
        lblAnalysisFile_DecimalSeparator.Text = RM.GetString("Decimal Separator for Analysis Files")
        ' Index 0 is "." and index 1 is ","; SetUp_Feeds_Settings_Tab maps the stored separator to
        ' one of these two positions.
        With cboAnalysisFile_DecimalSeparator.Items
            .Clear()
            .Add(".")
            .Add(",")
        End With
        chkUseSugar_WSC.Text = RM.GetString("Use Sugar WSC If Available")
        grpDefaultAnalysisRename.Text = RM.GetString("Default Name While Renaming")
        radCurrentFeedName.Text = RM.GetString("Current Feed Name")
        radFeedAnalysisName.Text = RM.GetString("Feed Analysis Name")
        lblPrimaryFeedPassword.Text = RM.GetString("Primary Feed Password")
        btnSetPrimaryFeedPassword.Text = RM.GetString("Set Primary Password")
        btnClearPrimaryFeedPassword.Text = RM.GetString("Clear Primary Password")
        chkUsePrimaryAsDefault.Text = RM.GetString("Use Primary Feed Password by Default")
        btnSetGlobalPassword.Text = RM.GetString("Set Global Password")
        btnClearGlobalPassword.Text = RM.GetString("Clear Global Password")
        lblFeedPasswords.Text = RM.GetString("Feed Passwords List")
        btnShowHidePasswords.Text = RM.GetString("View Passwords")
        btnAddFeedPassword.Text = RM.GetString("Add Password")
        btnRemoveFeedPassword.Text = RM.GetString("Remove Selected Password")
        btnMakePrimary.Text = RM.GetString("Set Selected to Primary")

        'Recipes Screen Settings Tab
        grpRationAmountColumns.Text = RM.GetString("Ration Amount Columns")
        chkShowDMAmounts.Text = RM.GetString("Dry Matter")
        chkShowAFAmounts.Text = RM.GetString("As-Fed")
        chkShowDMPers.Text = RM.GetString("% Dry Matter")
        chkShowAFPers.Text = RM.GetString("% As-Fed")
        grpRationShots.Text = RM.GetString("Ration Shots")
        lblRationShotSound.Text = RM.GetString("Ration Shot Sound")
        lblRationShotsFormat.Text = RM.GetString("Ration Shots Format")
        ' The position of each sound is stored directly as Ration_Shots_Sound_Value. With 13
        ' items, only values 0 to 12 can be selected.
        With cboRationShotSound.Items
            .Clear()
            .Add(RM.GetString("None"))
            .Add(RM.GetString("Shutter Click"))
            .Add(RM.GetString("Cow"))
            .Add(RM.GetString("Toy Cow"))
            .Add(RM.GetString("Bus Horn"))
            .Add(RM.GetString("Chimp"))
            .Add(RM.GetString("Hand Clap"))
            .Add(RM.GetString("Cork Pop"))
            .Add(RM.GetString("Laser"))
            .Add(RM.GetString("Mechanical"))
            .Add(RM.GetString("Beep"))
            .Add(RM.GetString("Gun - 357 Magnum"))
            .Add(RM.GetString("Gun - 38 cal"))
        End With
        ' Index 0 stands for Ration_Shots_Single_Grid = True and index 1 for False.
        With cboRationShotsFormat.Items
            .Clear()
            .Add(RM.GetString("Single Grid"))
            .Add(RM.GetString("Double Grid"))
        End With
        btnPlayRationShotSound.Text = RM.GetString("Play Sound")
        lblRecipes_Max_Feed_Length.Text = RM.GetString("Maximum Ration Grid Feed Name Length")

        lblAutoCreateFirstRationShot.Text = RM.GetString("Automatically Create First Ration Shot")
        lblShowRationShotsWarning.Text = RM.GetString("Show Ration Shots Loss Warning?")
        lblRationShotDialog.Text = RM.GetString("Show Dialog to Add Name/Notes")

        'Predicted Dry Matter Intake Equation Settings
        grpPredDMI_Equation.Text = RM.GetString("Predicted Dry Matter Intake Equation")
        lblAllowMultipleRecipeScreens.Text = RM.GetString("Allow Multiple Recipes Screens")
        lblSpanishFeedingSheets.Text = RM.GetString("Print Feeding Sheets in Spanish")
        lblShowCostColumn.Text = RM.GetString("Show Cost Column")
        lblShowSnapshotColumns.Text = RM.GetString("Show Snapshot Column(s)")
        lblConfirmSanpshotWorkingSwitch.Text = RM.GetString("Confirm Transfers Between Snapshots and Working Columns")
        lblAddRationFeed_Include_Feedbanks.Text = RM.GetString("Include Active Feedbanks in Add Ration Feed Search")
        lblRecipes_Max_Feed_Length.Text = RM.GetString("Maximum Ration Grid Feed Name Length")

        'Ration Setup Settings Tab
        chkShow_Outputs_Capture.Text = RM.GetString("Show Outputs Capture")
        lblDefaultROs.Text = RM.GetString("Default Ration Outputs")
        lblDefault_LDC_ROs.Text = RM.GetString("Lactating Dairy Cow")
        lblDefault_LBC_ROs.Text = RM.GetString("Lactating Beef Cow")
        lblDefault_DC_ROs.Text = RM.GetString("Dry Cow")
        lblDefault_RH_ROs.Text = RM.GetString("Replacement Heifer")
        lblDefault_GF_ROs.Text = RM.GetString("Growing/Finishing")
        lblDefault_DP_ROs.Text = RM.GetString("Dual Purpose")
        lblDefault_LS_ROs.Text = RM.GetString("Lactating Sheep")
        lblDefault_DS_ROs.Text = RM.GetString("Dry Sheep")
        lblDefault_GS_ROs.Text = RM.GetString("Growing Sheep")
        lblDefault_LG_ROs.Text = RM.GetString("Lactating Goat")
        lblDefault_DG_ROs.Text = RM.GetString("Dry Goat")
        lblDefault_GG_ROs.Text = RM.GetString("Growing Goat")
        btnOpen_RO_Templates_Designer.Text = RM.GetString("Add/Edit/Delete Ration Output Templates")

        'Default Ration Output Templates
        Call Load_Ration_Output_Templates()
        cbo_LDC_Default_RO_Template.Items.Clear()
        cbo_LBC_Default_RO_Template.Items.Clear()
        cbo_DC_Default_RO_Template.Items.Clear()
        cbo_RH_Default_RO_Template.Items.Clear()
        cbo_GF_Default_RO_Template.Items.Clear()
        cbo_DP_Default_RO_Template.Items.Clear()
        cbo_LS_Default_RO_Template.Items.Clear()
        cbo_DS_Default_RO_Template.Items.Clear()
        cbo_GS_Default_RO_Template.Items.Clear()
        cbo_LG_Default_RO_Template.Items.Clear()
        cbo_DG_Default_RO_Template.Items.Clear()
        cbo_GG_Default_RO_Template.Items.Clear()
        ' Every default template combo holds "JALNENEX Default" at index 0, followed by
        ' RO_Templates in list order, so template i sits at index i + 1. For example, two
        ' templates give three items, and the second template is at index 2.
        cbo_LDC_Default_RO_Template.Items.Add(RM.GetString("JALNENEX Default"))
        cbo_LBC_Default_RO_Template.Items.Add(RM.GetString("JALNENEX Default"))
        cbo_DC_Default_RO_Template.Items.Add(RM.GetString("JALNENEX Default"))
        cbo_RH_Default_RO_Template.Items.Add(RM.GetString("JALNENEX Default"))
        cbo_GF_Default_RO_Template.Items.Add(RM.GetString("JALNENEX Default"))
        cbo_DP_Default_RO_Template.Items.Add(RM.GetString("JALNENEX Default"))
        cbo_LS_Default_RO_Template.Items.Add(RM.GetString("JALNENEX Default"))
        cbo_DS_Default_RO_Template.Items.Add(RM.GetString("JALNENEX Default"))
        cbo_GS_Default_RO_Template.Items.Add(RM.GetString("JALNENEX Default"))
        cbo_LG_Default_RO_Template.Items.Add(RM.GetString("JALNENEX Default"))
        cbo_DG_Default_RO_Template.Items.Add(RM.GetString("JALNENEX Default"))
        cbo_GG_Default_RO_Template.Items.Add(RM.GetString("JALNENEX Default"))
        ' With no templates, each combo holds only the default entry at index 0.
        If RO_Templates.Count > 0 Then
            For i = 0 To RO_Templates.Count - 1
                cbo_LDC_Default_RO_Template.Items.Add(RO_Templates.Item(i).Name)
                cbo_LBC_Default_RO_Template.Items.Add(RO_Templates.Item(i).Name)
                cbo_DC_Default_RO_Template.Items.Add(RO_Templates.Item(i).Name)
                cbo_RH_Default_RO_Template.Items.Add(RO_Templates.Item(i).Name)
                cbo_GF_Default_RO_Template.Items.Add(RO_Templates.Item(i).Name)
                cbo_DP_Default_RO_Template.Items.Add(RO_Templates.Item(i).Name)
                cbo_LS_Default_RO_Template.Items.Add(RO_Templates.Item(i).Name)
                cbo_DS_Default_RO_Template.Items.Add(RO_Templates.Item(i).Name)
                cbo_GS_Default_RO_Template.Items.Add(RO_Templates.Item(i).Name)
                cbo_LG_Default_RO_Template.Items.Add(RO_Templates.Item(i).Name)
                cbo_DG_Default_RO_Template.Items.Add(RO_Templates.Item(i).Name)
                cbo_GG_Default_RO_Template.Items.Add(RO_Templates.Item(i).Name)
            Next
        End If

        'Optimizer Format
        lblStandardOptimizerSettings.Text = RM.GetString("Standard Optimizer Settings")
        lblAdvancedOptimizerSettings.Text = RM.GetString("Advanced Optimizer Settings")
        lblNumIterations.Text = RM.GetString("Number of Optimizer Iterations (Regular)")
        chkShowShadowPrices.Text = RM.GetString("Show Optimizer Shadow Prices (Regular)")
        lblOptimizerSensitivity.Text = "Optimizer Sensitivity (%)"
        chkShowOptimizerHelpButtons.Text = RM.GetString("Show Optimizer Help Buttons (Regular)")
        chkAdvOptShowAmtChanges.Text = RM.GetString("Show Optimizer Trial Feed Amounts (Advanced)")

        'Calibrate Option
        chkCalibrate.Text = RM.GetString("Calculate Calibrate RDS and RUNDF Values")
        txtCalibrateID.Text = RM.GetString("Calibrate ID")
        btnSetCalibrateID.Text = RM.GetString("Set Calibrate ID")

        'Dairy Margin Tracker Option
        chkDMT.Text = RM.GetString("Make Dairy Margin Tracker Site Accessible")
        txtDMT_ID.Text = RM.GetString("DMT ID")
        btnSetDMT_ID.Text = RM.GetString("Set DMT ID")

        'Advanced Optimizer Format
        lblPopulationNumber.Text = RM.GetString("Population Number")
        lblTournamentSize.Text = RM.GetString("Tournament")
        lblCrossover.Text = RM.GetString("Crossover")
        lblMutation.Text = RM.GetString("Mutation")
        lblGenerations.Text = RM.GetString("Number of Generations")
        lblRandomSeed.Text = RM.GetString("Random Seed")
        chkIncludeCurrentRation.Text = RM.GetString("Include Current Ration")
        chkUse_DMI_Sensitivity.Text = RM.GetString("Use DMI Sensitivity")
        lblDMI_Sensitivity.Text = RM.GetString("DMI Sensitivity")
        lblOptimizerSensitivity_AdvOpt.Text = "Optimizer Sensitivity (%)"

    End Sub

    ''' <summary>
    ''' Loads every tab in a fixed order, each from its own sub. Each inner sub sets Setting_Up back
    ''' to False when it ends. No other code runs between the calls, so the flag is True whenever a
    ''' sub is loading controls.
    ''' </summary>
    Public Sub SetUp_Screen_Settings_Tab()

        Setting_Up = True

        'Setup Farm /Cattle/Settings Tab
        Call SetUp_Farm_Cattle_Settings_Tab()

        'Feed / Mixes Settings Tabs
        Call SetUp_Feeds_Settings_Tabs()

        'Recipes Settings Tab
        Call SetUp_Recipes_Settings_Tab()

        'Ration Output Settings
        Call SetUp_ROTs_Settings_Tab()

        'Optimizer Settings Tab
        Call SetUp_Optimizer_Settings_Tabs()

        'Setup Third Party Screen
        Call SetUp_3rd_Party_Settings_Tab()

        'Setup JALNENEX Settings Tab
        Call SetUp_JALNENEX_Settings_Tab()

        ' Cleared again after the last inner sub, which has already cleared it itself.
        Setting_Up = False

    End Sub

    ''' <summary>
    ''' Copies the milk price and weight-variable display flags straight from My.Settings into their
    ''' check boxes.
    ''' </summary>
    Public Sub SetUp_Farm_Cattle_Settings_Tab()

        Setting_Up = True

        'Milk Price Options
        chk_Milk_Price_Minor.Checked = My.Settings.MilkPrice_Minor_Currency
        chk_Milk_Price_CWT.Checked = My.Settings.MilkPrice_cwt

        'Cattle Screen Options
        chkShowSBW.Checked = My.Settings.Show_SBW_Variables
        chkShowFBW.Checked = My.Settings.Show_FBW_Variables
        chkPeriodDates.Checked = My.Settings.CattleInputs_Show_Period_Dates

        Setting_Up = False

    End Sub

    ''' <summary>
    ''' Besides loading controls, this sub also writes dNDF_x_Lag and saves My.Settings on every
    ''' call. It expects the combos filled by Format_Screen_Settings_Tab, because it sets
    ''' SelectedIndex by position.
    ''' </summary>
    Public Sub SetUp_Feeds_Settings_Tabs()

        Setting_Up = True

        'Feeds / Mixes Settings Tabs
        chkConfirmFeedUnlocking.Checked = My.Settings.ConfirmFeedUnlocking
        chkConfirmFeedRemoval.Checked = My.Settings.ConfirmFeedRemoval
        chkAutoOverwriteExistingFeeds.Checked = My.Settings.Auto_Overwrite_Existing_Feeds_On_Transfer
        chkShowLastUpdateDateColumn.Checked = My.Settings.Feeds_CPM_Show_Last_Update_Date
        chkAutoUpdateOptFCs.Checked = My.Settings.Auto_Update_Opt_Feed_Costs
        chkFeeds_Show_Complete_Feed_ID.Checked = My.Settings.Feeds_Show_Complete_Feed_ID
        chkNewMixesScreen.Checked = My.Settings.Mixes_Screen_New_Version
        chkMixesShowDMPers.Checked = My.Settings.Show_Mixes_Per_DM
        chkMixesShowAFPers.Checked = My.Settings.Show_Mixes_Per_AF
        chkUseDMPricing.Checked = My.Settings.UseDMPricing

        ' Matches the stored lab name against fixed text. It selects that lab's position in cboLab
        ' and stores its lag value. For example, "Rock River" selects index 3 and stores 3.0. An
        ' empty or unknown name selects "Other" at index 5 and stores 4.0.
        Select Case My.Settings.Lab_Normally_Worked_With
            Case "DairyOne"
                cboLab.SelectedIndex = 0
                My.Settings.dNDF_x_Lag = 4.9
            Case "DairyLand"
                cboLab.SelectedIndex = 1
                My.Settings.dNDF_x_Lag = 2.5
            Case "CVAS"
                cboLab.SelectedIndex = 2
                My.Settings.dNDF_x_Lag = 2.5
            Case "Rock River"
                cboLab.SelectedIndex = 3
                My.Settings.dNDF_x_Lag = 3.0
            Case "3rlab"
                cboLab.SelectedIndex = 4
                My.Settings.dNDF_x_Lag = 3.0
            Case Else
                cboLab.SelectedIndex = 5
                My.Settings.dNDF_x_Lag = 4.0
        End Select
        ' Persists the lag value just chosen, so it follows the stored lab even if the user never
        ' changes the combo.
        My.Settings.Save()

        ' Only an exact "." selects index 0. Any other stored value, including an empty one,
        ' selects the comma at index 1.
        If CStr(My.Settings.Lab_Analysis_File_Decimal_Separator) = "." Then
            cboAnalysisFile_DecimalSeparator.SelectedIndex = 0
        Else
            cboAnalysisFile_DecimalSeparator.SelectedIndex = 1
        End If
        chkUseSugar_WSC.Checked = My.Settings.ImportFeedAnalysis_Use_Sugar_WSC_If_Available

        ' Only the exact text "Analysis" selects the feed analysis name. Any other value,
        ' including empty, selects the current feed name.
        If My.Settings.Feed_Analysis_Rename_Default = "Analysis" Then
            radFeedAnalysisName.Checked = True
            radCurrentFeedName.Checked = False
        Else
            radFeedAnalysisName.Checked = False
            radCurrentFeedName.Checked = True
        End If

        ' With no global password, HidePasswords is forced to False, so every password is shown in
        ' plain text. Once a global password exists, the current value of HidePasswords is kept.
        If My.Settings.GlobalPassword = "" Then
            btnSetGlobalPassword.Text = RM.GetString("Set Global Password")
            HidePasswords = False
        Else
            btnSetGlobalPassword.Text = RM.GetString("Change Global Password")
        End If

        ' The primary password box is display-only because Enabled is False. It is masked with "*"
        ' while HidePasswords is True.
        With txtPrimaryFeedPassword
            If HidePasswords = True Then
                .UseSystemPasswordChar = True
                .PasswordChar = "*"c
            Else
                .UseSystemPasswordChar = False
                .PasswordChar = Nothing
            End If
            .Text = My.Settings.PrimaryFeedPassword
            .Enabled = False
        End With
        ' Clearing is offered only when a primary password is stored.
        If My.Settings.PrimaryFeedPassword = "" Then
            btnClearPrimaryFeedPassword.Enabled = False
        Else
            btnClearPrimaryFeedPassword.Enabled = True
        End If
        chkUsePrimaryAsDefault.Checked = My.Settings.UsePrimaryPasswordByDefault

        ' The show/hide button appears only when a global password is set, so passwords can be
        ' shown or hidden only in that case.
        If My.Settings.GlobalPassword = "" Then
            lblGlobalPasswordInfo.Text = RM.GetString("No Global Password Set")
            btnClearGlobalPassword.Enabled = False
            btnShowHidePasswords.Visible = False
        Else
            lblGlobalPasswordInfo.Text = RM.GetString("Global Password Set")
            btnClearGlobalPassword.Enabled = True
            btnShowHidePasswords.Visible = True
        End If
        If HidePasswords = True Then
            btnShowHidePasswords.Text = RM.GetString("View Passwords")
        Else
            btnShowHidePasswords.Text = RM.GetString("Hide Passwords")
        End If

        ' While hidden, each password is listed as one asterisk per character, so "abc" shows as
        ' "***". List positions match FeedPasswords positions in both modes. Remove and Make
        ' Primary are enabled only when the list has entries.
        With lstFeedPasswords
            .Items.Clear()
            If FeedPasswords.Count > 0 Then
                For i = 0 To FeedPasswords.Count - 1
                    If HidePasswords = True Then
                        Dim sPassword = ""
                        For x = 0 To FeedPasswords.Item(i).Length - 1
                            sPassword &= "*"
                        Next
                        .Items.Add(sPassword)
                    Else
                        .Items.Add(FeedPasswords.Item(i))
                    End If
                Next
                btnRemoveFeedPassword.Enabled = True
                btnMakePrimary.Enabled = True
            Else
                btnRemoveFeedPassword.Enabled = False
                btnMakePrimary.Enabled = False
            End If
        End With

        Setting_Up = False

    End Sub

    ''' <summary>
    ''' Loads the ration amount columns, ration shot options, recipe screen flags and the grid name
    ''' length from My.Settings.
    ''' </summary>
    Public Sub SetUp_Recipes_Settings_Tab()

        Setting_Up = True

        'Recipes Settings Tab
        chkShowDMAmounts.Checked = My.Settings.Show_Recipes_Amt_DM
        chkShowAFAmounts.Checked = My.Settings.Show_Recipes_Amt_AF
        chkShowDMPers.Checked = My.Settings.Show_Recipes_Per_DM
        chkShowAFPers.Checked = My.Settings.Show_Recipes_Per_AF
        chkAutoCreateFirstRationShot.Checked = My.Settings.Auto_Create_First_Ration_Shot
        chkShowRationShotsWarning.Checked = My.Settings.Recipes_RationShots_Warning
        chkRationShotDialog.Checked = My.Settings.Recipes_Ration_Shot_Dialog
        ' The stored value is used as the index itself, so it must lie between 0 and 12 for the 13
        ' sounds listed in Format_Screen_Settings_Tab.
        cboRationShotSound.SelectedIndex = My.Settings.Ration_Shots_Sound_Value
        ' True maps to "Single Grid" at index 0, and False maps to "Double Grid" at index 1.
        If My.Settings.Ration_Shots_Single_Grid = True Then
            cboRationShotsFormat.SelectedIndex = 0
        Else
            cboRationShotsFormat.SelectedIndex = 1
        End If
        chkMultipleRecipeScreens.Checked = My.Settings.Multiple_Recipe_Screens
        chkSpanishFeedingSheets.Checked = My.Settings.Print_Feeding_Sheet_In_Spanish
        chkShowCostColumn.Checked = My.Settings.Recipes_Show_Cost_Column
        chkShowSnapshotColumns.Checked = My.Settings.Recipes_Show_Snapshot_Columns
        chkConfirmSanpshotWorkingSwitch.Checked = My.Settings.Recipes_Confirm_Snapshot_Working_Transfer
        chkAddRationFeed_Include_Feedbanks.Checked = My.Settings.AddRationFeed_Include_Feedbanks
        ' The stored length must lie within the control's Minimum to Maximum range, or assigning
        ' Value throws.
        nudRecipes_Max_Feed_Length.Value = My.Settings.Recipes_Grid_Max_Feed_Length

        chkShow_Outputs_Capture.Checked = My.Settings.Show_Outputs_Capture

        Setting_Up = False

    End Sub

#End Region

#Region "Ration Output Templates, Optimizer, 3rd Party and JALNENEX Tabs"

    ''' <summary>
    ''' Fills the default template combos again from the current templates (they may have changed in
    ''' the designer) and selects each animal type's saved default. A saved name that is no longer
    ''' a template, or none, selects "JALNENEX Default" at index 0.
    ''' </summary>
    Public Sub SetUp_ROTs_Settings_Tab()

        Setting_Up = True

        Call Load_Ration_Output_Templates()
        ' The two arrays are parallel: Saved(c) is the stored template name for Combos(c), with
        ' both in the same animal order. Reordering one array without the other gives animals the
        ' wrong defaults.
        Dim Combos() As ComboBox = {cbo_LDC_Default_RO_Template, cbo_LBC_Default_RO_Template, cbo_DC_Default_RO_Template, cbo_RH_Default_RO_Template,
                                    cbo_GF_Default_RO_Template, cbo_DP_Default_RO_Template, cbo_LS_Default_RO_Template, cbo_DS_Default_RO_Template,
                                    cbo_GS_Default_RO_Template, cbo_LG_Default_RO_Template, cbo_DG_Default_RO_Template, cbo_GG_Default_RO_Template}
        Dim Saved() As String = {My.Settings.LDC_Default_RO_Template, My.Settings.LBC_Default_RO_Template, My.Settings.DC_Default_RO_Template,
                                 My.Settings.RH_Default_RO_Template, My.Settings.GF_Default_RO_Template, My.Settings.DP_Default_RO_Template,
                                 My.Settings.LS_Default_RO_Template, My.Settings.DS_Default_RO_Template, My.Settings.GS_Default_RO_Template,
                                 My.Settings.LG_Default_RO_Template, My.Settings.DG_Default_RO_Template, My.Settings.GG_Default_RO_Template}
        For c As Integer = 0 To Combos.Length - 1
            With Combos(c)
                .Items.Clear()
                .Items.Add(RM.GetString("JALNENEX Default"))
                ' If RO_Templates is Nothing, the combo keeps only the default entry.
                If Not IsNothing(RO_Templates) Then
                    For Each ROT As clsRationOutputTemplate In RO_Templates
                        .Items.Add(ROT.Name)
                    Next
                End If
                ' An empty name skips the lookup and gives -1. A name that is not in the list also
                ' gives -1 from IndexOf. Both cases select index 0. For example, with templates
                ' "A" and "B" and a saved name of "B", the items are default, A, B, so index 2 is
                ' selected.
                Dim Idx As Integer = If(Saved(c) = "", -1, .Items.IndexOf(Saved(c)))
                .SelectedIndex = If(Idx < 0, 0, Idx)
            End With
        Next

        Setting_Up = False

    End Sub

    ''' <summary>
    ''' Loads the standard and advanced optimizer settings into their controls.
    ''' </summary>
    Public Sub SetUp_Optimizer_Settings_Tabs()

        Setting_Up = True

        ' The iteration count is stored as text. Val turns it into a number, and any non-numeric
        ' text becomes 0. The result is clamped into the control's range, so 0 becomes Minimum and
        ' a value above Maximum becomes Maximum.
        nudNumIterations.Value = Math.Max(nudNumIterations.Minimum, Math.Min(nudNumIterations.Maximum, CDec(Val(My.Settings.Opt_Num_Iterations))))
        ' Unlike the iteration count, this value and those below are assigned without clamping.
        ' Each stored value must lie within its control's Minimum to Maximum range, or setting
        ' Value throws.
        nudOptimizerSensitivity.Value = CDec(My.Settings.Optimizer_Sensitivity)
        chkShowShadowPrices.Checked = My.Settings.Opt_Show_Shadow_Prices
        chkShowOptimizerHelpButtons.Checked = My.Settings.Opt_Show_Optimizer_Help
        chkAdvOptShowAmtChanges.Checked = My.Settings.AdvOpt_Show_Trial_Feed_Amounts

        nudPopulationNumber.Value = My.Settings.AdvOpt_PopNum
        nudTournamentSize.Value = My.Settings.AdvOpt_TournamentSize
        nudCrossover.Value = My.Settings.AdvOpt_Crossover
        nudMutation.Value = My.Settings.AdvOpt_Mutation
        nudGenerations.Value = My.Settings.AdvOpt_Generations
        nudRandomSeed.Value = My.Settings.AdvOpt_RandomSeed
        ' The check box reflects only whether the seed count is positive. For example, 0 leaves it
        ' unchecked and 3 checks it.
        chkIncludeCurrentRation.Checked = My.Settings.AdvOpt_Num_Current_Ration_Seeds > 0
        chkUse_DMI_Sensitivity.Checked = My.Settings.AdvOpt_Use_DMI_Sensitivity
        nudDMI_Sensitivity.Value = My.Settings.AdvOpt_DMI_Sensitivity
        nudOptimizerSensitivity_AdvOpt.Value = My.Settings.AdvOpt_Optimizer_Sensitivity

        Setting_Up = False

    End Sub

    ''' <summary>
    ''' Loads the Calibrate and Dairy Margin Tracker options; their ID boxes are usable only while
    ''' the option is on.
    ''' </summary>
    Public Sub SetUp_3rd_Party_Settings_Tab()

        Setting_Up = True

        ' The ID box and the Set button are enabled exactly when Use_Calibrate is on.
        chkCalibrate.Checked = My.Settings.Use_Calibrate
        txtCalibrateID.Enabled = My.Settings.Use_Calibrate
        btnSetCalibrateID.Enabled = My.Settings.Use_Calibrate
        If My.Settings.Use_Calibrate Then
            ' The stored ID is shown only while the option is on. Otherwise the box keeps whatever
            ' text it already has.
            txtCalibrateID.Text = My.Settings.Calibrate_ID
            If Calibrate_Activated Then
                ' The expiration date is formatted with the "Short Date" named format, which
                ' follows the current culture.
                lblCalibrateInfo.Text = RM.GetString("Calibrate Account Active  -  Expiration Date:") & "  " & Format(Calibrate_ExpDate, "Short Date")
            Else
                lblCalibrateInfo.Text = RM.GetString("Calibrate Account Not Active")
            End If
        Else
            lblCalibrateInfo.Text = RM.GetString("Calibrate not currently connected.")
        End If

        ' DMT follows the same pattern as Calibrate: the controls are enabled only when it is on,
        ' and the stored ID is loaded only then.
        chkDMT.Checked = My.Settings.Use_DMT
        txtDMT_ID.Enabled = My.Settings.Use_DMT
        btnSetDMT_ID.Enabled = My.Settings.Use_DMT
        If My.Settings.Use_DMT Then txtDMT_ID.Text = My.Settings.DMT_ID

        Setting_Up = False

    End Sub

    ''' <summary>
    ''' The JALNENEX tab (new linear optimizer, testing mode and test settings) is for JALNENEX user
    ''' IDs only; for other users it is taken off the screen settings.
    ''' </summary>
    Public Sub SetUp_JALNENEX_Settings_Tab()

        Setting_Up = True

        ' Captions and values for this tab are set only for JALNENEX user IDs.
        ' Format_Screen_Settings_Tab does not set them.
        If Is_JALNENEX_User_ID() Then
            chkUseNewLO.Text = RM.GetString("Use New Linear Optimizer")
            chkNewLO_UseBaseRecipe.Text = RM.GetString("Use Base Recipe with New Linear Optimizer")
            chkJALNENEX_Testing_Mode.Text = RM.GetString("JALNENEX Testing Mode")
            lblTestSettings.Text = RM.GetString("Test Settings")
            chkUseNewLO.Checked = My.Settings.LinearOpt_NEW
            chkNewLO_UseBaseRecipe.Checked = My.Settings.LinearOptNew_UseBaseRecipe
            chkJALNENEX_Testing_Mode.Checked = My.Settings.JALNENEX_Testing_Mode
            txtTestSettings.Text = My.Settings.Test_Settings
        ElseIf tabScreenSettings.TabPages.Contains(tbpJALNENEX) Then
            tabScreenSettings.TabPages.Remove(tbpJALNENEX)
        End If

        Setting_Up = False

    End Sub

#End Region

End Class

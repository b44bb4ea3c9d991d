' Event handlers for the settings form that save each option as soon as its control changes. The
' options cover feed passwords, recipe screen display, ration shots, default output templates,
' optimizer parameters, external account IDs and report headers and footers. Nearly every handler
' does nothing while Setting_Up is True, so code that fills controls from saved values can do so
' without writing them back. Values are saved either through Edit_Setting or by assigning to
' My.Settings and calling Save. Some handlers also refresh every open frmRecipes window so the
' change shows at once.
Imports System.Drawing.Printing
Imports JALNENEX.Data_Library.LactationsDataSetTableAdapters
Imports C1.C1Report
Imports C1.Win.C1Chart

Partial Public Class frmSettings
    Inherits Form

    ''' <summary>
    ''' Removal is refused while HidePasswords is True. Otherwise the selected list text is used as
    ''' the password string and passed to Remove_Feed_Password, but only after an OK/Cancel
    ''' confirmation.
    ''' </summary>
    Private Sub btnRemoveFeedPassword_Click(sender As Object, e As EventArgs) Handles btnRemoveFeedPassword.Click
        If HidePasswords = True Then
            MsgBox(RM.GetString("Feed Passwords cannot be removed if they are hidden.") & "  " & RM.GetString("Please select 'View Passwords' and try again."), MsgBoxStyle.Information, RM.GetString("Cannot Remove Hidden Passwords"))
        Else
            ' SelectedIndex is -1 when nothing is selected, which routes to the "no password
            ' selected" message. SelectedItem is then Nothing, but it is only used when the index
            ' is 0 or more.
            Dim Index As Integer = lstFeedPasswords.SelectedIndex
            Dim strFeedPass As String = lstFeedPasswords.SelectedItem

            If Index >= 0 Then
                Dim rtrn As MsgBoxResult = MsgBox(RM.GetString("Are you sure you wish to remove Feed Password") & ": '" & strFeedPass & "'?", MsgBoxStyle.Question + MsgBoxStyle.OkCancel, RM.GetString("Confirm Password Removal"))

                ' With an OK/Cancel box, any result other than Cancel means OK. Closing the box
                ' with the window's close button also returns Cancel, so it counts as a refusal.
                If rtrn <> MsgBoxResult.Cancel Then
                    Remove_Feed_Password(strFeedPass)
                End If
            Else
                MsgBox(RM.GetString("No password is selected.") & "  " & RM.GetString("Please select the one you wish to remove and try again."), MsgBoxStyle.Information, RM.GetString("No Password Selected"))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Like removal, this refuses while passwords are hidden and returns early.
    ''' </summary>
    Private Sub btnMakePrimary_Click(sender As Object, e As EventArgs) Handles btnMakePrimary.Click
        If HidePasswords = True Then
            MsgBox(RM.GetString("Feed Passwords cannot be made Primary if they are hidden.") & "  " & RM.GetString("Please select 'View Passwords' and try again."), MsgBoxStyle.Information, RM.GetString("Cannot Use Hidden Passwords"))
            Return
        End If

        Dim Index As Integer = lstFeedPasswords.SelectedIndex
        Dim strFeedPass As String = lstFeedPasswords.SelectedItem

        If Index >= 0 Then
            ' Confirmation is asked only when a primary password already exists. If
            ' PrimaryFeedPassword is empty, the selection becomes primary with no prompt.
            If My.Settings.PrimaryFeedPassword <> "" Then
                Dim rtrn As MsgBoxResult = MsgBox(RM.GetString("Are you sure you wish to replace the current Primary Feed Password with") & " " & strFeedPass & "?", MsgBoxStyle.Question + MsgBoxStyle.OkCancel, RM.GetString("Confirm Primary Feed Password Selection"))

                If rtrn <> MsgBoxResult.Cancel Then
                    SetPrimaryFeedPassword(strFeedPass)
                End If
            Else
                SetPrimaryFeedPassword(strFeedPass)
            End If
        Else
            MsgBox(RM.GetString("No password is selected.") & "  " & RM.GetString("Please select the one you wish to designate as the Primary and try again."), MsgBoxStyle.Information, RM.GetString("No Password Selected"))
        End If
    End Sub

    ''' <summary>
    ''' Saves the option, then enforces that at least one of the DM and AF amount boxes stays
    ''' checked. For example, with AF already unchecked, unchecking DM sets AF back to True. That
    ''' fires chkShowAFAmounts_CheckedChanged (Setting_Up is False), which saves AF as True and
    ''' refreshes the recipe screens as well. In that case the screens are refreshed twice.
    ''' </summary>
    Private Sub chkShowDMAmounts_CheckedChanged(sender As Object, e As EventArgs) Handles chkShowDMAmounts.CheckedChanged
        If Not Setting_Up Then
            Edit_Setting("Show_Recipes_Amt_DM", chkShowDMAmounts.Checked)

            If Not chkShowDMAmounts.Checked AndAlso Not chkShowAFAmounts.Checked Then
                chkShowAFAmounts.Checked = True
            End If

            ' Each open frmRecipes is redrawn for its own workingC.ID, so every recipe window
            ' reflects the new column choice, not just one.
            For Each openform As Form In Application.OpenForms
                If TypeOf openform Is frmRecipes Then
                    With CType(openform, frmRecipes)
                        .Update_Recipes_Screen(.workingC.ID, True)
                    End With
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Mirror of the DM handler: unchecking AF while DM is off re-checks DM, whose handler then
    ''' saves it and refreshes again.
    ''' </summary>
    Private Sub chkShowAFAmounts_CheckedChanged(sender As Object, e As EventArgs) Handles chkShowAFAmounts.CheckedChanged
        If Not Setting_Up Then
            Edit_Setting("Show_Recipes_Amt_AF", chkShowAFAmounts.Checked)

            If Not chkShowAFAmounts.Checked AndAlso Not chkShowDMAmounts.Checked Then
                chkShowDMAmounts.Checked = True
            End If

            For Each openform As Form In Application.OpenForms
                If TypeOf openform Is frmRecipes Then
                    With CType(openform, frmRecipes)
                        .Update_Recipes_Screen(.workingC.ID, True)
                    End With
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Unlike the amount boxes, the DM and AF "Pers" boxes have no at-least-one rule, so both may
    ''' be off at once.
    ''' </summary>
    Private Sub chkShowDMPers_CheckedChanged(sender As Object, e As EventArgs) Handles chkShowDMPers.CheckedChanged
        If Not Setting_Up Then
            Edit_Setting("Show_Recipes_Per_DM", chkShowDMPers.Checked)

            For Each openform As Form In Application.OpenForms
                If TypeOf openform Is frmRecipes Then
                    With CType(openform, frmRecipes)
                        .Update_Recipes_Screen(.workingC.ID, True)
                    End With
                End If
            Next
        End If
    End Sub

    Private Sub chkShowAFPers_CheckedChanged(sender As Object, e As EventArgs) Handles chkShowAFPers.CheckedChanged
        If Not Setting_Up Then
            Edit_Setting("Show_Recipes_Per_AF", chkShowAFPers.Checked)

            For Each openform As Form In Application.OpenForms
                If TypeOf openform Is frmRecipes Then
                    With CType(openform, frmRecipes)
                        .Update_Recipes_Screen(.workingC.ID, True)
                    End With
                End If
            Next
        End If
    End Sub

    Private Sub chkAutoCreateFirstRationShot_CheckedChanged(sender As Object, e As EventArgs) Handles chkAutoCreateFirstRationShot.CheckedChanged
        If Not Setting_Up Then
            Edit_Setting("Auto_Create_First_Ration_Shot", chkAutoCreateFirstRationShot.Checked)
        End If
    End Sub

    Private Sub chkShowRationShotsWarning_CheckedChanged(sender As Object, e As EventArgs) Handles chkShowRationShotsWarning.CheckedChanged
        If Not Setting_Up Then
            Edit_Setting("Show_Ration_Shots_Loss_Warning", chkShowRationShotsWarning.Checked)
        End If
    End Sub

    Private Sub chkRationShotDialog_CheckedChanged(sender As Object, e As EventArgs) Handles chkRationShotDialog.CheckedChanged
        If Not Setting_Up Then
            Edit_Setting("Show_Ration_Shot_Dialog", chkRationShotDialog.Checked)
        End If
    End Sub

    ''' <summary>
    ''' The saved value is the SelectedIndex, not the text. Reordering or inserting items in this
    ''' combo would change what existing saved values mean.
    ''' </summary>
    Private Sub cboRationShotsFormat_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboRationShotsFormat.SelectedIndexChanged
        If Not Setting_Up Then
            Edit_Setting("Ration_Shots_Format", cboRationShotsFormat.SelectedIndex)
        End If
    End Sub

    ''' <summary>
    ''' Also stored by index, so the order of the sound list must stay stable.
    ''' </summary>
    Private Sub cboRationShotSound_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboRationShotSound.SelectedIndexChanged
        If Not Setting_Up Then
            Edit_Setting("Ration_Shot_Sound", cboRationShotSound.SelectedIndex)
        End If
    End Sub

    ''' <summary>
    ''' Preview only; no setting is written here.
    ''' </summary>
    Private Sub btnPlayRationShotSound_Click(sender As Object, e As EventArgs) Handles btnPlayRationShotSound.Click
        Play_Ration_Shot()
    End Sub

    ''' <summary>
    ''' The test reads the saved My.Settings.Multiple_Recipe_Screens, which still holds the value
    ''' from before this click. A prompt can therefore only appear when the option was on. Recipe
    ''' forms are counted across Application.OpenForms, and a warning is shown only when more than
    ''' one is open. For example, with the option on and three recipe screens open, unchecking
    ''' prompts. OK then closes all three and saves False. With only one screen open, nothing is
    ''' closed and the new value is saved directly.
    ''' </summary>
    Private Sub chkMultipleRecipeScreens_CheckedChanged(sender As Object, e As EventArgs) Handles chkMultipleRecipeScreens.CheckedChanged
        If Not Setting_Up Then
            If My.Settings.Multiple_Recipe_Screens Then
                Dim whilecount As Integer = 0

                For Each openform As Form In Application.OpenForms
                    If TypeOf openform Is frmRecipes Then
                        whilecount += 1
                    End If
                Next

                If whilecount > 1 Then
                    Dim msgtext As String = RM.GetString("This action will close all of the Recipe Screens currently open.") & "  " & RM.GetString("Do you wish to continue?")

                    ' DefaultButton2 makes Cancel the default, so pressing Enter does not close
                    ' the screens.
                    Dim response As MsgBoxResult = MsgBox(msgtext, MsgBoxStyle.OkCancel + MsgBoxStyle.Exclamation + MsgBoxStyle.DefaultButton2, "Close All Recipe Screens?")

                    If response = MsgBoxResult.Cancel Then
                        ' The box is put back to checked with Setting_Up raised, so this handler
                        ' does not run again for the programmatic change. Return skips saving,
                        ' which leaves the stored value unchanged.
                        Setting_Up = True

                        chkMultipleRecipeScreens.Checked = True

                        Setting_Up = False

                        Return
                    Else
                        ' Closing goes through MainForm.MdiChildren, while the count above used
                        ' Application.OpenForms.
                        Dim NewMDIChild As Form
                        For Each NewMDIChild In MainForm.MdiChildren
                            If TypeOf NewMDIChild Is frmRecipes Then
                                NewMDIChild.Close()
                            End If
                        Next
                    End If
                End If
            End If

            Edit_Setting("Multiple Recipe Screens", chkMultipleRecipeScreens.Checked)
        End If
    End Sub

    Private Sub chkSpanishFeedingSheets_CheckedChanged(sender As Object, e As EventArgs) Handles chkSpanishFeedingSheets.CheckedChanged
        If Not Setting_Up Then
            Edit_Setting("Spanish_Feeding_Sheets", chkSpanishFeedingSheets.Checked)
        End If
    End Sub

    Private Sub chkShowCostColumn_CheckedChanged(sender As Object, e As EventArgs) Handles chkShowCostColumn.CheckedChanged
        If Not Setting_Up Then
            Edit_Setting("Recipes_Show_Cost_Column", chkShowCostColumn.Checked)
        End If
    End Sub

    Private Sub chkShowSnapshotColumns_CheckedChanged(sender As Object, e As EventArgs) Handles chkShowSnapshotColumns.CheckedChanged
        If Not Setting_Up Then
            Edit_Setting("Recipes_Show_Snapshot_Columns", chkShowSnapshotColumns.Checked)
        End If
    End Sub

    Private Sub chkConfirmSanpshotWorkingSwitch_CheckedChanged(sender As Object, e As EventArgs) Handles chkConfirmSanpshotWorkingSwitch.CheckedChanged
        If Not Setting_Up Then
            Edit_Setting("Recipes_Confirm_Snapshot_Working_Transfer", chkConfirmSanpshotWorkingSwitch.Checked)
        End If
    End Sub

    Private Sub chkAddRationFeed_Include_Feedbanks_CheckedChanged(sender As Object, e As EventArgs) Handles chkAddRationFeed_Include_Feedbanks.CheckedChanged
        If Not Setting_Up Then
            Edit_Setting("AddRationFeed_Include_Feedbanks", chkAddRationFeed_Include_Feedbanks.Checked)
        End If
    End Sub

    ''' <summary>
    ''' The NumericUpDown Value (a Decimal) is passed as is; Edit_Setting receives that Decimal.
    ''' </summary>
    Private Sub nudRecipes_Max_Feed_Length_ValueChanged(sender As Object, e As EventArgs) Handles nudRecipes_Max_Feed_Length.ValueChanged
        If Not Setting_Up Then
            Edit_Setting("Recipes_Grid_Max_Feed_Length", nudRecipes_Max_Feed_Length.Value)
        End If
    End Sub

    ''' <summary>
    ''' Writes straight to My.Settings and saves, rather than going through Edit_Setting. Several
    ''' handlers below use this same direct path.
    ''' </summary>
    Private Sub chkShow_Outputs_Capture_CheckedChanged(sender As Object, e As EventArgs) Handles chkShow_Outputs_Capture.CheckedChanged
        If Not Setting_Up Then
            My.Settings.Show_Outputs_Capture = Me.chkShow_Outputs_Capture.Checked
            My.Settings.Save()
        End If
    End Sub

    ''' <summary>
    ''' Each default template combo stores its displayed Text, the template name, not its index. A
    ''' renamed or deleted template therefore no longer matches the saved string.
    ''' </summary>
    Private Sub cbo_LDC_Default_RO_Template_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbo_LDC_Default_RO_Template.SelectedIndexChanged
        If Not Setting_Up Then
            Edit_Setting("LDC_Default_RO_Template", Me.cbo_LDC_Default_RO_Template.Text)
        End If
    End Sub

    Private Sub cbo_LBC_Default_RO_Template_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbo_LBC_Default_RO_Template.SelectedIndexChanged
        If Not Setting_Up Then
            Edit_Setting("LBC_Default_RO_Template", Me.cbo_LBC_Default_RO_Template.Text)
        End If
    End Sub

    Private Sub cbo_DC_Default_RO_Template_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbo_DC_Default_RO_Template.SelectedIndexChanged
        If Not Setting_Up Then
            Edit_Setting("DC_Default_RO_Template", Me.cbo_DC_Default_RO_Template.Text)
        End If
    End Sub

    Private Sub cbo_RH_Default_RO_Template_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbo_RH_Default_RO_Template.SelectedIndexChanged
        If Not Setting_Up Then
            Edit_Setting("RH_Default_RO_Template", Me.cbo_RH_Default_RO_Template.Text)
        End If
    End Sub

    Private Sub cbo_GF_Default_RO_Template_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbo_GF_Default_RO_Template.SelectedIndexChanged
        If Not Setting_Up Then
            Edit_Setting("GF_Default_RO_Template", Me.cbo_GF_Default_RO_Template.Text)
        End If
    End Sub

    Private Sub cbo_DP_Default_RO_Template_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbo_DP_Default_RO_Template.SelectedIndexChanged
        If Not Setting_Up Then
            Edit_Setting("DP_Default_RO_Template", Me.cbo_DP_Default_RO_Template.Text)
        End If
    End Sub

    ''' <summary>
    ''' A size with Width 0 is treated as never set. The designer then gets a 1000x625 default,
    ''' placed 10 pixels from the left and 10 pixels below the bottom of MainForm.Toolbar, and this
    ''' is saved before the designer opens.
    ''' </summary>
    Private Sub btnOpen_RO_Templates_Designer_Click(sender As Object, e As EventArgs) Handles btnOpen_RO_Templates_Designer.Click
        If My.Settings.RO_Template_Designer_Screen_Size.Width = 0 Then
            My.Settings.RO_Template_Designer_Screen_Size = New Size(1000, 625)
            My.Settings.RO_Template_Designer_Screen_Location = New Point(10, MainForm.Toolbar.Top + MainForm.Toolbar.Height + 10)
            My.Settings.Save()
        End If

        Dim NewTemplateDesigner As New frmRationOutputTemplateDesigner
        NewTemplateDesigner.ShowDialog()

        ' Runs only after the modal designer closes, so the templates tab is rebuilt from whatever
        ' the designer left behind.
        SetUp_ROTs_Settings_Tab()
    End Sub

    Private Sub nudNumIterations_ValueChanged(sender As Object, e As EventArgs) Handles nudNumIterations.ValueChanged
        If Not Setting_Up Then
            ' Convert.ToInt32 on a Decimal rounds to the nearest integer, with ties going to the
            ' even number. A control that allows decimals could therefore save a value different
            ' from the one shown.
            My.Settings.Opt_Num_Iterations = Convert.ToInt32(Me.nudNumIterations.Value)
            My.Settings.Save()
        End If
    End Sub

    Private Sub chkShowShadowPrices_CheckedChanged(sender As Object, e As EventArgs) Handles chkShowShadowPrices.CheckedChanged
        If Not Setting_Up Then
            Edit_Setting("Show_Optimizer_Shadow_Prices", Me.chkShowShadowPrices.Checked)
        End If
    End Sub

    Private Sub nudOptimizerSensitivity_ValueChanged(sender As Object, e As EventArgs) Handles nudOptimizerSensitivity.ValueChanged
        If Not Setting_Up Then
            My.Settings.Optimizer_Sensitivity = Me.nudOptimizerSensitivity.Value
            My.Settings.Save()
        End If
    End Sub

    Private Sub chkShowOptimizerHelpButtons_CheckedChanged(sender As Object, e As EventArgs) Handles chkShowOptimizerHelpButtons.CheckedChanged
        If Not Setting_Up Then
            Edit_Setting("Show_Optimizer_Help_Buttons", Me.chkShowOptimizerHelpButtons.Checked)
        End If
    End Sub

    Private Sub chkAdvOptShowAmtChanges_CheckedChanged(sender As Object, e As EventArgs) Handles chkAdvOptShowAmtChanges.CheckedChanged
        If Not Setting_Up Then
            Edit_Setting("Adv_Opt_Show_Amt_Changes", Me.chkAdvOptShowAmtChanges.Checked)
        End If
    End Sub

    ''' <summary>
    ''' Checking the box enables the ID box and Set button and shows "not active" until an ID is
    ''' validated. Unchecking disables both and clears the stored ID and the text box. In both cases
    ''' the activation flag is reset to False and the expiration date to 1900-01-01, and these are
    ''' saved. Any earlier validation is discarded, so the ID must be set again.
    ''' </summary>
    Private Sub chkCalibrate_CheckedChanged(sender As Object, e As EventArgs) Handles chkCalibrate.CheckedChanged
        If Not Setting_Up Then
            If Me.chkCalibrate.Checked = True Then
                Me.txtCalibrateID.Enabled = True
                Me.btnSetCalibrateID.Enabled = True

                My.Settings.Use_Calibrate = True
                My.Settings.Save()

                Me.lblCalibrateInfo.Text = RM.GetString("Calibrate Account Not Active")
            Else
                Me.txtCalibrateID.Enabled = False
                Me.btnSetCalibrateID.Enabled = False

                My.Settings.Use_Calibrate = False
                My.Settings.Calibrate_ID = ""
                My.Settings.Save()

                Me.txtCalibrateID.Text = ""

                Me.lblCalibrateInfo.Text = RM.GetString("Calibrate not currently connected.")
            End If

            Calibrate_Activated = False
            Calibrate_ExpDate = New Date(1900, 1, 1)

            My.Settings.Calibrate_ExpDate = Calibrate_ExpDate
            My.Settings.Save()
        End If
    End Sub

    ''' <summary>
    ''' Does nothing but update the label when the feature is off. Otherwise it saves the trimmed ID
    ''' and calls Validate_Calibrate_License.
    ''' </summary>
    Private Sub btnSetCalibrateID_Click(sender As Object, e As EventArgs) Handles btnSetCalibrateID.Click
        If My.Settings.Use_Calibrate = True Then
            My.Settings.Calibrate_ID = Trim(Me.txtCalibrateID.Text)
            My.Settings.Save()

            Call Validate_Calibrate_License()

            Dim msgtext As String

            ' The label and message depend entirely on the activation flag and expiration date as
            ' left by the validation call just before.
            If Calibrate_Activated = True Then
                ' "Short Date" formats with the current culture's short date pattern.
                Me.lblCalibrateInfo.Text = RM.GetString("Calibrate Account Active  -  Expiration Date:") & "  " & Format(Calibrate_ExpDate, "Short Date")

                msgtext = "Calibrate account validated."
            Else
                Me.lblCalibrateInfo.Text = RM.GetString("Calibrate Account Not Active")
                msgtext = "Your Calibrate account is not currently active.  Please contact Calibrate for assistance."
            End If

            MsgBox(msgtext, MsgBoxStyle.Information, "Calibrate Activation")
        Else
            Me.lblCalibrateInfo.Text = RM.GetString("Calibrate not currently connected.")
        End If
    End Sub

    ''' <summary>
    ''' Same enable and disable pattern as the account box above: unchecking clears both the stored
    ''' ID and the text box. No activation state is involved here.
    ''' </summary>
    Private Sub chkDMT_CheckedChanged(sender As Object, e As EventArgs) Handles chkDMT.CheckedChanged
        If Not Setting_Up Then
            If Me.chkDMT.Checked = True Then
                Me.txtDMT_ID.Enabled = True
                Me.btnSetDMT_ID.Enabled = True

                My.Settings.Use_DMT = True
                My.Settings.Save()
            Else
                Me.txtDMT_ID.Enabled = False
                Me.btnSetDMT_ID.Enabled = False

                My.Settings.Use_DMT = False
                My.Settings.DMT_ID = ""
                My.Settings.Save()

                Me.txtDMT_ID.Text = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' The ID is stored without any validation, and the confirmation always reports success. When
    ''' the feature is off, the click does nothing at all.
    ''' </summary>
    Private Sub btnSetDMT_ID_Click(sender As Object, e As EventArgs) Handles btnSetDMT_ID.Click
        If My.Settings.Use_DMT = True Then
            My.Settings.DMT_ID = Trim(Me.txtDMT_ID.Text)
            My.Settings.Save()

            Dim msgtext As String = "Dairy Margin Tracker ID set."

            MsgBox(msgtext, MsgBoxStyle.Information, RM.GetString("Set Dairy Margin Tracker ID"))
        End If
    End Sub

    ''' <summary>
    ''' Each advanced optimizer parameter below is saved on every value change. The Decimal from the
    ''' control is converted implicitly to the setting's type on assignment.
    ''' </summary>
    Private Sub nudPopulationNumber_ValueChanged(sender As Object, e As EventArgs) Handles nudPopulationNumber.ValueChanged
        If Not Setting_Up Then
            My.Settings.AdvOpt_PopNum = nudPopulationNumber.Value
            My.Settings.Save()
        End If
    End Sub

    Private Sub nudTournamentSize_ValueChanged(sender As Object, e As EventArgs) Handles nudTournamentSize.ValueChanged
        If Not Setting_Up Then
            My.Settings.AdvOpt_TournamentSize = nudTournamentSize.Value
            My.Settings.Save()
        End If
    End Sub

    Private Sub nudCrossover_ValueChanged(sender As Object, e As EventArgs) Handles nudCrossover.ValueChanged
        If Not Setting_Up Then
            My.Settings.AdvOpt_Crossover = nudCrossover.Value
            My.Settings.Save()
        End If
    End Sub

    Private Sub nudMutation_ValueChanged(sender As Object, e As EventArgs) Handles nudMutation.ValueChanged
        If Not Setting_Up Then
            My.Settings.AdvOpt_Mutation = nudMutation.Value
            My.Settings.Save()
        End If
    End Sub

    Private Sub nudGenerations_ValueChanged(sender As Object, e As EventArgs) Handles nudGenerations.ValueChanged
        If Not Setting_Up Then
            My.Settings.AdvOpt_Generations = nudGenerations.Value
            My.Settings.Save()
        End If
    End Sub

    Private Sub nudRandomSeed_ValueChanged(sender As Object, e As EventArgs) Handles nudRandomSeed.ValueChanged
        If Not Setting_Up Then
            My.Settings.AdvOpt_RandomSeed = nudRandomSeed.Value
            My.Settings.Save()
        End If
    End Sub

    ''' <summary>
    ''' The checkbox maps to a seed count of 1 when checked and 0 when not. btnRestoreDefaults_Click
    ''' reads any count above 0 as checked.
    ''' </summary>
    Private Sub chkIncludeCurrentRation_CheckedChanged(sender As Object, e As EventArgs) Handles chkIncludeCurrentRation.CheckedChanged
        If Not Setting_Up Then
            If Me.chkIncludeCurrentRation.Checked Then
                My.Settings.AdvOpt_Num_Current_Ration_Seeds = 1
            Else
                My.Settings.AdvOpt_Num_Current_Ration_Seeds = 0
            End If

            My.Settings.Save()
        End If
    End Sub

    Private Sub chkUse_DMI_Sensitivity_CheckedChanged(sender As Object, e As EventArgs) Handles chkUse_DMI_Sensitivity.CheckedChanged
        If Not Setting_Up Then
            My.Settings.AdvOpt_Use_DMI_Sensitivity = Me.chkUse_DMI_Sensitivity.Checked
            My.Settings.Save()
        End If
    End Sub

    Private Sub nudDMI_Sensitivity_ValueChanged(sender As Object, e As EventArgs) Handles nudDMI_Sensitivity.ValueChanged
        If Not Setting_Up Then
            My.Settings.AdvOpt_DMI_Sensitivity = Me.nudDMI_Sensitivity.Value
            My.Settings.Save()
        End If
    End Sub

    Private Sub nudOptimizerSensitivity_AdvOpt_ValueChanged(sender As Object, e As EventArgs) Handles nudOptimizerSensitivity_AdvOpt.ValueChanged
        If Not Setting_Up Then
            My.Settings.AdvOpt_Optimizer_Sensitivity = Me.nudOptimizerSensitivity_AdvOpt.Value
            My.Settings.Save()
        End If
    End Sub

    ''' <summary>
    ''' The defaults are written to My.Settings and saved first. The controls are then updated with
    ''' Setting_Up raised, so their ValueChanged handlers do not save each value a second time. Each
    ''' default must lie within its control's Minimum and Maximum, because assigning a NumericUpDown
    ''' Value outside that range throws ArgumentOutOfRangeException.
    ''' </summary>
    Private Sub btnRestoreDefaults_Click(sender As Object, e As EventArgs) Handles btnRestoreDefaults.Click
        My.Settings.AdvOpt_PopNum = 75
        My.Settings.AdvOpt_TournamentSize = 4
        My.Settings.AdvOpt_Crossover = 70
        My.Settings.AdvOpt_Mutation = 30
        My.Settings.AdvOpt_Generations = 20
        My.Settings.AdvOpt_RandomSeed = 123456789
        My.Settings.AdvOpt_Num_Current_Ration_Seeds = 1

        My.Settings.AdvOpt_Use_DMI_Sensitivity = True

        My.Settings.AdvOpt_DMI_Sensitivity = 50

        My.Settings.AdvOpt_Optimizer_Sensitivity = 2.5

        My.Settings.Save()

        Setting_Up = True

        nudPopulationNumber.Value = My.Settings.AdvOpt_PopNum
        nudTournamentSize.Value = My.Settings.AdvOpt_TournamentSize
        nudCrossover.Value = My.Settings.AdvOpt_Crossover
        nudMutation.Value = My.Settings.AdvOpt_Mutation
        nudGenerations.Value = My.Settings.AdvOpt_Generations
        nudRandomSeed.Value = My.Settings.AdvOpt_RandomSeed

        If My.Settings.AdvOpt_Num_Current_Ration_Seeds > 0 Then
            Me.chkIncludeCurrentRation.Checked = True
        Else
            Me.chkIncludeCurrentRation.Checked = False
        End If

        chkUse_DMI_Sensitivity.Checked = My.Settings.AdvOpt_Use_DMI_Sensitivity

        ' The stored value passes through CSng before the implicit widening to the control's
        ' Decimal Value.
        nudDMI_Sensitivity.Value = CSng(My.Settings.AdvOpt_DMI_Sensitivity)

        nudOptimizerSensitivity_AdvOpt.Value = My.Settings.AdvOpt_Optimizer_Sensitivity

        Setting_Up = False
    End Sub

    ''' <summary>
    ''' Besides saving the setting, this copies it into both JALNENEX_TESTING_MODE and
    ''' JALNENEX_TESTING_MODE_AUTO_SAVE, which always end up with the same value.
    ''' </summary>
    Private Sub chkJALNENEX_Testing_Mode_CheckedChanged(sender As Object, e As EventArgs) Handles chkJALNENEX_Testing_Mode.CheckedChanged
        If Not Setting_Up Then
            My.Settings.JALNENEX_Testing_Mode = Me.chkJALNENEX_Testing_Mode.Checked
            My.Settings.Save()

            If My.Settings.JALNENEX_Testing_Mode = True Then
                JALNENEX_TESTING_MODE = True
                JALNENEX_TESTING_MODE_AUTO_SAVE = True
            Else
                JALNENEX_TESTING_MODE = False
                JALNENEX_TESTING_MODE_AUTO_SAVE = False
            End If
        End If
    End Sub

    Private Sub chkUseNewLO_CheckedChanged(sender As Object, e As EventArgs) Handles chkUseNewLO.CheckedChanged
        If Not Setting_Up Then
            My.Settings.LinearOpt_NEW = Me.chkUseNewLO.Checked
            My.Settings.Save()
        End If
    End Sub

    Private Sub chkNewLO_UseBaseRecipe_CheckedChanged(sender As Object, e As EventArgs) Handles chkNewLO_UseBaseRecipe.CheckedChanged
        If Not Setting_Up Then
            My.Settings.LinearOptNew_UseBaseRecipe = Me.chkNewLO_UseBaseRecipe.Checked
            My.Settings.Save()
        End If
    End Sub


    ''' <summary>
    ''' The text is read before the Setting_Up check, but it is only used after it. The last
    ''' character is removed and the rest converted with CInt, which expects each item to end in one
    ''' non-digit character. For example, "125%" becomes "125" and then 125. An item without such a
    ''' suffix would lose its final digit.
    ''' </summary>
    Private Sub cboZoom_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboZoom.SelectedIndexChanged
        Dim deftext As String = Me.cboZoom.Text

        If Not Setting_Up Then
            Dim textlength As Integer = deftext.Length

            Dim newzoom As Integer = CInt(deftext.Remove(textlength - 1, 1))

            Edit_Setting("DefaultZoom", newzoom)
        End If
    End Sub

    ''' <summary>
    ''' The header is saved from both SelectedIndexChanged and TextChanged. Typed text and picked
    ''' items both persist, and picking an item can save the same text twice.
    ''' </summary>
    Private Sub cboHeader_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboHeader.SelectedIndexChanged
        If Not Setting_Up Then
            Edit_Setting("ReportHeader", Me.cboHeader.Text)
        End If
    End Sub

    Private Sub cboHeader_TextChanged(sender As Object, e As EventArgs) Handles cboHeader.TextChanged
        If Not Setting_Up Then
            Edit_Setting("ReportHeader", Me.cboHeader.Text)
        End If
    End Sub

    ''' <summary>
    ''' The footer uses the same pair of handlers as the header: picking an item and typing both
    ''' save the current Text.
    ''' </summary>
    Private Sub cboFooter_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboFooter.SelectedIndexChanged
        If Not Setting_Up Then
            Edit_Setting("ReportFooter", Me.cboFooter.Text)
        End If
    End Sub

    Private Sub cboFooter_TextChanged(sender As Object, e As EventArgs) Handles cboFooter.TextChanged
        If Not Setting_Up Then
            Edit_Setting("ReportFooter", Me.cboFooter.Text)
        End If
    End Sub

    ''' <summary>
    ''' A plain on/off option, saved through Edit_Setting like the others.
    ''' </summary>
    Private Sub chkShowRationResultsReportStatus_CheckedChanged(sender As Object, e As EventArgs) Handles chkShowRationResultsReportStatus.CheckedChanged
        If Not Setting_Up Then
            Edit_Setting("ShowRationResultsReportStatus", chkShowRationResultsReportStatus.Checked)
        End If
    End Sub
End Class

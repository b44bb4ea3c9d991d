' Handles the events of the settings form. Most checkbox and combo handlers write the new choice
' to My.Settings at once, either directly with Save or through Edit_Setting. Many of them skip the
' write while Setting_Up is True, so filling in the controls during setup does not write values
' back. Some handlers then walk Application.OpenForms and refresh any open recipe, cattle-input or
' mixes screens. The password handlers share the EnteredPwd field with the dialog events: each
' handler clears EnteredPwd, shows a modal dialog whose event copies the typed password into
' EnteredPwd, and reads the field after ShowDialog returns.
#Region " Imports "

Imports System.IO
Imports System.Management
Imports System.Media
Imports Microsoft.Win32
Imports Newtonsoft.Json

#End Region

Partial Public Class frmSettings
    Inherits System.Windows.Forms.Form

#Region " chkAutoSave "

    ''' <summary>
    ''' Handled on Click rather than CheckedChanged. The stored Auto_Save value, not the box,
    ''' decides which prompt is shown, and both branches set Checked explicitly so the box ends up
    ''' matching the user's answer. Cancel restores the box and exits before anything else happens.
    ''' Confirming either way saves the setting, closes the open farm windows and the Sim_CN
    ''' connection, and returns the main window to its no-farm state.
    ''' </summary>
    Private Sub chkAutoSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAutoSave.Click

        If My.Settings.Auto_Save Then
            If MsgBox(RM.GetString("This action will turn the Auto-Save feature in .Pro OFF.") & "  " &
                RM.GetString("From this point on, you will have to manually save your farms and no automatic backups will be created.") & vbCrLf & vbCrLf &
                RM.GetString("Do you wish to continue?") & vbCrLf & vbCrLf & vbCrLf &
                "*** " & RM.GetString("WARNING") & " ***" & vbCrLf & vbCrLf &
                RM.GetString("If you choose to turn Auto-Save off the staff at JALNENEX has no way of tracking saved files and cannot be held responsible for lost farms."),
                MsgBoxStyle.OkCancel Or MsgBoxStyle.Critical Or MsgBoxStyle.DefaultButton2, RM.GetString("Switch Auto-Save Feature Off?")) = MsgBoxResult.Cancel Then
                ' Puts the box back to ON so it agrees with the setting, which has not changed.
                chkAutoSave.Checked = True
                Exit Sub
            Else
                chkAutoSave.Checked = False
            End If
        Else
            If MsgBox(RM.GetString("This action will turn the Auto-Save feature in .Pro ON.") & "  " &
                RM.GetString("From this point on, all farms you open will reside in the 'Current Farms' folder and automatic backups will be made.") & vbCrLf & vbCrLf &
                RM.GetString("Do you wish to continue?"),
                MsgBoxStyle.OkCancel Or MsgBoxStyle.Critical Or MsgBoxStyle.DefaultButton2, RM.GetString("Switch Auto-Save Feature On?")) = MsgBoxResult.Cancel Then
                chkAutoSave.Checked = False
                Exit Sub
            Else
                chkAutoSave.Checked = True
            End If
        End If

        ' Saved only after a confirmed answer; each Cancel path leaves through Exit Sub before
        ' this point.
        My.Settings.Auto_Save = chkAutoSave.Checked
        My.Settings.Save()

        ' With Auto-Save on, the manual Save button is hidden and Save As starts the menu group.
        ' With Auto-Save off, both are shown and the group break is removed.
        If My.Settings.Auto_Save Then
            MainForm.mnuBtnSave.Visible = False
            MainForm.mnuBtnSaveAs.BeginGroup = True
        Else
            MainForm.mnuBtnSave.Visible = True
            MainForm.mnuBtnSaveAs.BeginGroup = False
        End If

        ' Closes every MDI child of MainForm except the one named frmSettingsAndPrefs. Each Close
        ' has its own Try, so a form that throws does not stop the rest from closing.
        For Each FM As Form In MainForm.MdiChildren
            Try
                If FM.Name = "frmSettingsAndPrefs" Then Continue For 'Can't close form that called the Auto-Save toggle.
                FM.Close()
            Catch ex As Exception

            End Try
        Next

        ' Sim_CN is closed, then a collection is forced and finalizers are waited on. Any failure
        ' here is swallowed, including Close on a Sim_CN that is already Nothing, and the
        ' reference is cleared either way.
        Try
            Sim_CN.Close()
            GC.Collect()
            GC.WaitForPendingFinalizers()
        Catch ex As Exception

        End Try
        Sim_CN = Nothing

        ' An empty currentFarm, together with ResetMenusToNoFarm, leaves the main window with no
        ' farm loaded.
        currentFarm = ""

        ResetMenusToNoFarm()

        ' The title is rebuilt from the program name alone, with the localized "Academic Version"
        ' suffix added only when VersionType equals that exact string.
        If VersionType = "Academic Version" Then
            MainForm.Text = "JALNENEX.Cattle.Professional - " & RM.GetString("Academic Version")
        Else
            MainForm.Text = "JALNENEX.Cattle.Professional"
        End If

    End Sub

#End Region

#Region " chkSaveReminderOnExit "

    ''' <summary>
    ''' Unlike many handlers here, this one has no Setting_Up guard, so it also saves when setup
    ''' code assigns Checked.
    ''' </summary>
    Private Sub chkSaveReminderOnExit_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSaveReminderOnExit.CheckedChanged

        My.Settings.Save_Reminder_On_Program_Exit = chkSaveReminderOnExit.Checked
        My.Settings.Save()

    End Sub

#End Region

#Region " chkConfirmSave "

    Private Sub chkConfirmSave_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkConfirmSave.CheckedChanged

        My.Settings.Confirm_Farm_File_Save = chkConfirmSave.Checked
        My.Settings.Save()

    End Sub

#End Region

#Region " chkAutoCompactFarmFiles "

    Private Sub chkAutoCompactFarmFiles_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAutoCompactFarmFiles.CheckedChanged

        My.Settings.Auto_Compact_Farm_Files = chkAutoCompactFarmFiles.Checked
        My.Settings.Save()

    End Sub

#End Region

#Region " chkUseRegionalSettings "

    ''' <summary>
    ''' The order matters. UseRegionalSettings is saved first, SetRegionalData runs next, and only
    ''' then is cboLanguage.Text reloaded from My.Settings.Language, so the combo shows the language
    ''' value as it stands after SetRegionalData.
    ''' </summary>
    Private Sub chkUseRegionalSettings_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUseRegionalSettings.CheckedChanged

        If Setting_Up = False Then

            My.Settings.UseRegionalSettings = chkUseRegionalSettings.Checked
            My.Settings.Save()

            SetRegionalData()

            cboLanguage.Text = My.Settings.Language


            ' While regional settings are on, the user cannot pick a language. The combo is
            ' enabled only when regional settings are off.
            If My.Settings.UseRegionalSettings = True Then
                cboLanguage.Enabled = False
            Else
                cboLanguage.Enabled = True
            End If

            ' The main menus and toolbars and the Advanced tab are rebuilt after the regional and
            ' language settings have been written.
            MainForm.SetUp_Menus_and_Toolbars()

            SetUp_Advanced_Settings_Tab()

        End If

    End Sub

#End Region

#Region " cboLanguage "

    Private Sub cboLanguage_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboLanguage.SelectedIndexChanged

        If Setting_Up = False Then

            ' The combo text is passed through CultureNeutralVal and CStr before it is stored;
            ' SetRegionalData and the rebuilds below then run with the new value.
            My.Settings.Language = CStr(CultureNeutralVal(cboLanguage.Text))
            My.Settings.Save()

            SetRegionalData()

            MainForm.SetUp_Menus_and_Toolbars()

            SetUp_Advanced_Settings_Tab()

        End If

    End Sub

#End Region

#Region " btnImportSettings "

    ''' <summary>
    ''' Reuses MainForm's OpenFileDialog, starting in Misc_Folder_Path. The filter offers the
    ''' settings-file extension plus all files. Cancel returns before FL is used.
    ''' </summary>
    Private Sub btnImportSettings_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnImportSettings.Click

        Dim FL As String

        With MainForm.OpenFileDialog
            .Title = RM.GetString("Import JALNENEX.Cattle.Professional Settings File")
            .InitialDirectory = Misc_Folder_Path
            .Filter = RM.GetString("JALNENEX.Cattle.Professional Settings File") & "|*.jalnenex_cattle_settings|All files|*.*"
            .FileName = ""
            If .ShowDialog() <> DialogResult.Cancel Then FL = .FileName Else Exit Sub
        End With

        Try

            ' A Nothing result from Get_dotCattle_Settings and an exception thrown anywhere in the
            ' import both lead to the same error message. Import_dotCattle_Settings runs only for
            ' a non-Nothing result.
            Dim dCS As clsCattle_Settings = Get_dotCattle_Settings(FL)

            If IsNothing(dCS) = False Then
                Import_dotCattle_Settings(dCS)
            Else
                MsgBox(RM.GetString("Error loading file.") & vbCrLf & vbCrLf &
                       RM.GetString("Either the file is not a valid JALNENEX.Cattle.Professional Settings file or it is corrupted.") & vbCrLf &
                       RM.GetString("Please contact your lab or JALNENEX for further assistance."),
                       MsgBoxStyle.Information, RM.GetString("Error Loading Settings File"))
            End If

        Catch ex As Exception
            MsgBox(RM.GetString("Error loading file.") & vbCrLf & vbCrLf &
                       RM.GetString("Either the file is not a valid JALNENEX.Cattle.Professional Settings file or it is corrupted.") & vbCrLf &
                       RM.GetString("Please contact your lab or JALNENEX for further assistance."),
                       MsgBoxStyle.Information, RM.GetString("Error Loading Settings File"))
        End Try

    End Sub

#End Region

#Region " lblSpecialOps_DoubleClick "

    Private Sub lblSpecialOps_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblSpecialOps.DoubleClick

        Show_Special_Operations_Screen()

    End Sub

#End Region

#Region " cboDefaultOpeningScreen "

    Private Sub cboDefaultOpeningScreen_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDefaultOpeningScreen.SelectedIndexChanged

        If Setting_Up = False Then

            ' Stored by index, not by text, so reordering the combo's items changes what an
            ' already saved value refers to.
            My.Settings.Default_Opening_Screen = cboDefaultOpeningScreen.SelectedIndex
            My.Settings.Save()

        End If

    End Sub

#End Region

#Region " chkAutoOpenTree "

    Private Sub chkAutoOpenTree_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAutoOpenTree.CheckedChanged

        If Setting_Up = False Then

            My.Settings.Auto_Open_Tree_on_Farm_Load = chkAutoOpenTree.Checked
            My.Settings.Save()

        End If

    End Sub

#End Region

#Region " cboAnnouncements_Check_Rate "

    Private Sub cboAnnouncements_Check_Rate_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAnnouncements_Check_Rate.SelectedIndexChanged

        If Setting_Up = False Then

            ' Also stored by position: the saved integer is the combo's SelectedIndex, so the item
            ' order must stay in step with whatever reads Announcements_Check_Rate.
            My.Settings.Announcements_Check_Rate = cboAnnouncements_Check_Rate.SelectedIndex
            My.Settings.Save()

        End If

    End Sub

#End Region

#Region " btnView_Latest_Announcements "

    Private Sub btnView_Latest_Announcements_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnView_Latest_Announcements.Click

        ' A new announcements dialog is created on each click and shown modally.
        Dim dlgA As New frmAnnouncements
        dlgA.ShowDialog()

    End Sub

#End Region

#Region " chkAutoCheck_JALNENEX_Feeds "

    ''' <summary>
    ''' This and the next four checkboxes each map one-to-one onto a Boolean setting, saved at once
    ''' and skipped during setup.
    ''' </summary>
    Private Sub chkAutoCheck_JALNENEX_Feeds_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAutoCheck_JALNENEX_Feeds.CheckedChanged

        If Setting_Up = False Then
            My.Settings.Auto_Check_JALNENEX_Feeds_Feedbank = chkAutoCheck_JALNENEX_Feeds.Checked
            My.Settings.Save()
        End If

    End Sub

#End Region

#Region " chkAutoCheck_JALNENEX_Commercial "

    Private Sub chkAutoCheck_JALNENEX_Commercial_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAutoCheck_JALNENEX_Commercial.CheckedChanged

        If Setting_Up = False Then
            My.Settings.Auto_Check_JALNENEX_Commercial_Feedbank = chkAutoCheck_JALNENEX_Commercial.Checked
            My.Settings.Save()
        End If

    End Sub

#End Region

#Region " chkAutoCheck_JALNENEX_Tropical "

    Private Sub chkAutoCheck_JALNENEX_Tropical_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAutoCheck_JALNENEX_Tropical.CheckedChanged

        If Setting_Up = False Then
            My.Settings.Auto_Check_JALNENEX_Tropical_Feedbank = chkAutoCheck_JALNENEX_Tropical.Checked
            My.Settings.Save()
        End If

    End Sub

#End Region

#Region " chkAutoCheck_JALNENEX_EU_Feeds "

    Private Sub chkAutoCheck_JALNENEX_EU_Feeds_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAutoCheck_JALNENEX_EU_Feeds.CheckedChanged

        If Setting_Up = False Then
            My.Settings.Auto_Check_JALNENEX_EU_Feeds_Feedbank = chkAutoCheck_JALNENEX_EU_Feeds.Checked
            My.Settings.Save()
        End If

    End Sub

#End Region

#Region " chkAutoCheck_Users_Guide "

    Private Sub chkAutoCheck_Users_Guide_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAutoCheck_Users_Guide.CheckedChanged

        If Setting_Up = False Then
            My.Settings.Auto_Check_Users_Guide = chkAutoCheck_Users_Guide.Checked
            My.Settings.Save()
        End If

    End Sub

#End Region

#Region " chk_Milk_Price_Minor "

    Private Sub chk_Milk_Price_Minor_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk_Milk_Price_Minor.CheckedChanged

        ' From here on, the setting key is passed to Edit_Setting as a string literal together
        ' with the control's value.
        If Not Setting_Up Then Edit_Setting("MilkPrice_Minor", chk_Milk_Price_Minor.Checked)

    End Sub

#End Region

#Region " chk_CWT_Milk_Price "

    Private Sub chk_CWT_Milk_Price_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk_Milk_Price_CWT.CheckedChanged

        If Not Setting_Up Then Edit_Setting("MilkPrice_cwt", chk_Milk_Price_CWT.Checked)

    End Sub

#End Region

#Region " chkShowSBW "

    ''' <summary>
    ''' At least one of SBW and FBW stays shown. For example, with SBW on and FBW off, unchecking
    ''' SBW saves False and then forces FBW on. That assignment raises chkShowFBW_CheckedChanged,
    ''' which saves Show_FBW_Variables and refreshes the recipe screens as well, so in that case
    ''' they are refreshed twice. Every open frmRecipes is redrawn for its own workingC.ID.
    ''' </summary>
    Private Sub chkShowSBW_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShowSBW.CheckedChanged

        If Not Setting_Up Then

            Edit_Setting("Show_SBW_Variables", chkShowSBW.Checked)

            ' Re-checking the other box here, rather than refusing the uncheck, means the user's
            ' click always takes effect.
            If chkShowSBW.Checked = False AndAlso chkShowFBW.Checked = False Then chkShowFBW.Checked = True

            For Each FM As Form In Application.OpenForms
                If TypeOf FM Is frmRecipes Then
                    Dim dlgR As frmRecipes = DirectCast(FM, frmRecipes)
                    dlgR.Update_Recipes_Screen(dlgR.workingC.ID, True)
                End If
            Next

        End If

    End Sub

#End Region

#Region " chkShowFBW "

    ''' <summary>
    ''' Mirrors chkShowSBW_CheckedChanged. If SBW is already off, unchecking FBW forces SBW back on
    ''' through that handler.
    ''' </summary>
    Private Sub chkShowFBW_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShowFBW.CheckedChanged

        If Not Setting_Up Then

            Edit_Setting("Show_FBW_Variables", chkShowFBW.Checked)

            If chkShowFBW.Checked = False AndAlso chkShowSBW.Checked = False Then chkShowSBW.Checked = True

            For Each FM As Form In Application.OpenForms
                If TypeOf FM Is frmRecipes Then
                    Dim dlgR As frmRecipes = DirectCast(FM, frmRecipes)
                    dlgR.Update_Recipes_Screen(dlgR.workingC.ID, True)
                End If
            Next

        End If

    End Sub

#End Region

#Region " chkPeriodDates "

    Private Sub chkPeriodDates_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPeriodDates.CheckedChanged

        If Not Setting_Up Then

            Edit_Setting("Show_Period_Dates", chkPeriodDates.Checked)

            ' Every open frmCattleInputs re-runs SetUp after the setting is saved.
            For Each FM As Form In Application.OpenForms
                If TypeOf FM Is frmCattleInputs Then DirectCast(FM, frmCattleInputs).SetUp()
            Next

        End If

    End Sub

#End Region

#Region " chkConfirmFeedUnlocking "

    Private Sub chkConfirmFeedUnlocking_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkConfirmFeedUnlocking.CheckedChanged

        If Not Setting_Up Then Edit_Setting("Confirm_Feed_Unlocking", chkConfirmFeedUnlocking.Checked)

    End Sub

#End Region

#Region " chkConfirmFeedRemoval "

    Private Sub chkConfirmFeedRemoval_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkConfirmFeedRemoval.CheckedChanged

        If Not Setting_Up Then Edit_Setting("Confirm_Feed_Removal", chkConfirmFeedRemoval.Checked)

    End Sub

#End Region

#Region " chkAutoUpdateOptFCs "

    Private Sub chkAutoUpdateOptFCs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAutoUpdateOptFCs.CheckedChanged

        If Not Setting_Up Then Edit_Setting("Auto_Update_Opt_Feed_Costs", chkAutoUpdateOptFCs.Checked)

    End Sub

#End Region

#Region " chkAutoOverwriteExistingFeeds "

    Private Sub chkAutoOverwriteExistingFeeds_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAutoOverwriteExistingFeeds.CheckedChanged

        If Not Setting_Up Then Edit_Setting("Auto_Overwrite_Existing_Feeds_On_Transfer", chkAutoOverwriteExistingFeeds.Checked)

    End Sub

#End Region

#Region " chkShowLastUpdateDateColumn "

    Private Sub chkShowLastUpdateDateColumn_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShowLastUpdateDateColumn.CheckedChanged

        If Not Setting_Up Then Edit_Setting("Feeds_CPM_Show_Last_Update_Date", chkShowLastUpdateDateColumn.Checked)

    End Sub

#End Region

#Region " chkFeeds_Show_Complete_Feed_ID "

    Private Sub chkFeeds_Show_Complete_Feed_ID_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFeeds_Show_Complete_Feed_ID.CheckedChanged

        If Not Setting_Up Then Edit_Setting("Feeds_Show_Complete_Feed_ID", chkFeeds_Show_Complete_Feed_ID.Checked)

    End Sub

#End Region

#Region " chkNewMixesScreen "

    Private Sub chkNewMixesScreen_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkNewMixesScreen.CheckedChanged

        If Not Setting_Up Then Edit_Setting("Use_New_Mixes_Screen", chkNewMixesScreen.Checked)

    End Sub

#End Region

#Region " chkUseDMPricing "

    Private Sub chkUseDMPricing_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUseDMPricing.CheckedChanged

        If Not Setting_Up Then Edit_Setting("Use_DM_Pricing", chkUseDMPricing.Checked)

    End Sub

#End Region

#Region " chkMixesShowDMPers "

    ''' <summary>
    ''' Unlike the SBW/FBW pair, the DM and AF options are independent here, so both may be off.
    ''' Each open frmMixes rebuilds its feed grid and then resizes its tab, in that order.
    ''' </summary>
    Private Sub chkMixesShowDMPers_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkMixesShowDMPers.CheckedChanged

        If Not Setting_Up Then

            Edit_Setting("Show_Mixes_Per_DM", chkMixesShowDMPers.Checked)

            For Each FM As Form In Application.OpenForms
                If TypeOf FM Is frmMixes Then
                    Dim dlgM As frmMixes = DirectCast(FM, frmMixes)
                    dlgM.SetUp_Mix_Feeds_Grid()
                    dlgM.Size_Mix_Tab(False)
                End If
            Next

        End If

    End Sub

#End Region

#Region " chkMixesShowAFPers "

    ''' <summary>
    ''' Same refresh as the DM option: the setting is saved first, then each open frmMixes rebuilds
    ''' its grid and resizes its tab.
    ''' </summary>
    Private Sub chkMixesShowAFPers_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkMixesShowAFPers.CheckedChanged

        If Not Setting_Up Then

            Edit_Setting("Show_Mixes_Per_AF", chkMixesShowAFPers.Checked)

            For Each FM As Form In Application.OpenForms
                If TypeOf FM Is frmMixes Then
                    Dim dlgM As frmMixes = DirectCast(FM, frmMixes)
                    dlgM.SetUp_Mix_Feeds_Grid()
                    dlgM.Size_Mix_Tab(False)
                End If
            Next

        End If

    End Sub

#End Region

#Region " cboLab "

    ''' <summary>
    ''' No Setting_Up guard, so setting SelectedIndex during setup also rewrites both values. Each
    ''' index pairs a fixed lab string with a dNDF_x_Lag value: indices 1 and 2 share 2.5, and 3 and
    ''' 4 share 3.0. Every other index, including -1 when nothing is selected, stores the localized
    ''' "Other" with 4.0.
    ''' </summary>
    Private Sub cboLab_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboLab.SelectedIndexChanged

        Select Case (cboLab.SelectedIndex)
            Case 0
                My.Settings.Lab_Normally_Worked_With = "DairyOne"
                My.Settings.dNDF_x_Lag = 4.9F
            Case 1
                My.Settings.Lab_Normally_Worked_With = "DairyLand"
                My.Settings.dNDF_x_Lag = 2.5F
            Case 2
                My.Settings.Lab_Normally_Worked_With = "CVAS"
                My.Settings.dNDF_x_Lag = 2.5F
            Case 3
                My.Settings.Lab_Normally_Worked_With = "Rock River"
                My.Settings.dNDF_x_Lag = 3.0F
            Case 4
                My.Settings.Lab_Normally_Worked_With = "3rlab"
                My.Settings.dNDF_x_Lag = 3.0F
            Case Else
                My.Settings.Lab_Normally_Worked_With = RM.GetString("Other")
                My.Settings.dNDF_x_Lag = 4.0F
        End Select
        My.Settings.Save()

    End Sub

#End Region

#Region " cboAnalysisFile_DecimalSeparator "

    Private Sub cboAnalysisFile_DecimalSeparator_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAnalysisFile_DecimalSeparator.SelectedIndexChanged

        ' Only indices 0 and 1 change the separator. Any other index, such as -1, leaves the
        ' previous character in place, and the Save below still runs.
        Select Case (cboAnalysisFile_DecimalSeparator.SelectedIndex)

            Case 0
                My.Settings.Lab_Analysis_File_Decimal_Separator = "."c
            Case 1
                My.Settings.Lab_Analysis_File_Decimal_Separator = ","c

        End Select

        My.Settings.Save()

    End Sub

#End Region

#Region " chkUseSugar_WSC "

    Private Sub chkUseSugar_WSC_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUseSugar_WSC.CheckedChanged

        If Not Setting_Up Then Edit_Setting("ImportFeedAnalysis_Use_Sugar_WSC_If_Available", chkUseSugar_WSC.Checked)

    End Sub

#End Region

#Region " radFeedName_Current_or_Analysis "

    Private Sub radCurrentFeedName_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radCurrentFeedName.CheckedChanged

        ' Both radio buttons raise CheckedChanged when the selection moves. Testing Checked lets
        ' only the newly selected one write, so each switch gives exactly one write of "Current"
        ' or "Analysis".
        If Not Setting_Up AndAlso radCurrentFeedName.Checked Then

            Edit_Setting("Feed_Analysis_Rename_Default", "Current")

        End If

    End Sub

    Private Sub radFeedAnalysisName_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radFeedAnalysisName.CheckedChanged

        If Not Setting_Up AndAlso radFeedAnalysisName.Checked Then

            Edit_Setting("Feed_Analysis_Rename_Default", "Analysis")

        End If

    End Sub

#End Region

#Region " btnSetPrimaryFeedPassword "

    Private Sub btnSetPrimaryFeedPassword_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSetPrimaryFeedPassword.Click

        ' Cleared first so that a dialog closed without raising PasswordCreated leaves "", which
        ' is treated as no password.
        EnteredPwd = ""

        ' Assigned to the WithEvents field dlgCP, so dlgCP_PasswordCreated is attached to this new
        ' instance and can fill EnteredPwd while the dialog is modal.
        dlgCP = New frmCreatePassword(RM.GetString("Primary Feed Password"))
        dlgCP.ShowDialog()

        ' Both an empty result and the literal "CANCEL" mean that no password is set.
        If EnteredPwd <> "" And EnteredPwd <> "CANCEL" Then
            SetPrimaryFeedPassword(EnteredPwd)
        End If

    End Sub

    Private Sub dlgCP_PasswordCreated(ByVal sender As Object, ByVal e As System.EventArgs) Handles dlgCP.PasswordCreated

        ' Runs while the dialog is still open. The value is read back by whichever handler called
        ' ShowDialog, after it returns.
        EnteredPwd = dlgCP.Password

    End Sub

#End Region

#Region " btnClearPrimaryFeedPassword "

    Private Sub btnClearPrimaryFeedPassword_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClearPrimaryFeedPassword.Click

        Clear_Primary_Feed_Password()

    End Sub

#End Region

#Region " chkUsePrimaryAsDefault "

    Private Sub chkUsePrimaryAsDefault_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUsePrimaryAsDefault.CheckedChanged

        If Not Setting_Up Then Edit_Setting("UsePrimaryPasswordByDefault", Me.chkUsePrimaryAsDefault.Checked)

    End Sub

#End Region

#Region " btnSetGlobalPassword "

    Private Sub btnSetGlobalPassword_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSetGlobalPassword.Click

        ' With no global password stored, a new one is created straight away. Otherwise the
        ' current one must be entered first. After a new one is saved, passwords are hidden again
        ' and the toggle button is reset to its View state.
        Dim verified As Boolean = False

        If My.Settings.GlobalPassword = "" Then

            EnteredPwd = ""

            dlgCP = New frmCreatePassword(RM.GetString("Global Password"))
            dlgCP.ShowDialog()

            If EnteredPwd <> "" And EnteredPwd <> "CANCEL" Then
                Edit_Setting("GlobalPassword", EnteredPwd)
                HidePasswords = True
                btnShowHidePasswords.Text = RM.GetString("View Passwords")
            End If

        Else

            ' The loop only ends on a match or a cancel. A wrong entry shows a message and asks
            ' again. The cancel test upper-cases the input, so any casing of "CANCEL" leaves
            ' without changes.
            Do Until verified = True

                EnteredPwd = ""

                ' Assigned to the WithEvents field dlgIP so that dlgIP_PasswordEntered fills
                ' EnteredPwd for this dialog.
                dlgIP = New frmInputPassword(RM.GetString("Global Password"))
                dlgIP.ShowDialog()
                If EnteredPwd = My.Settings.GlobalPassword Then
                    verified = True
                ElseIf EnteredPwd.ToUpper = "CANCEL" Then
                    EnteredPwd = ""
                    Exit Sub
                Else
                    MsgBox(RM.GetString("Incorrect password.") & "  " & RM.GetString("Please try again."), MsgBoxStyle.Information, RM.GetString("Incorrect Password"))
                    EnteredPwd = ""
                    verified = False
                End If

            Loop

            ' Cleared again after a successful check, so the old password still in EnteredPwd is
            ' not mistaken for the new one if the create dialog is closed without raising
            ' PasswordCreated.
            EnteredPwd = ""

            dlgCP = New frmCreatePassword(RM.GetString("Global Password"))
            dlgCP.ShowDialog()

            If EnteredPwd <> "" And EnteredPwd <> "CANCEL" Then
                Edit_Setting("GlobalPassword", EnteredPwd)
                HidePasswords = True
                btnShowHidePasswords.Text = RM.GetString("View Passwords")
            End If

        End If

        ' Runs on every path that reaches this point, including a cancelled create dialog, so the
        ' feeds tabs are redrawn either way.
        SetUp_Feeds_Settings_Tabs()

    End Sub

#End Region

#Region " btnClearGlobalPassword_Click "

    Private Sub btnClearGlobalPassword_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClearGlobalPassword.Click

        Dim verified As Boolean = False

        ' Same check loop as in btnSetGlobalPassword_Click: only the correct password or a cancel
        ' ends it.
        Do Until verified = True

            EnteredPwd = ""

            dlgIP = New frmInputPassword(RM.GetString("Global Password"))
            dlgIP.ShowDialog()
            If EnteredPwd = My.Settings.GlobalPassword Then
                verified = True
            ElseIf EnteredPwd.ToUpper = "CANCEL" Then
                EnteredPwd = ""
                Exit Sub
            Else
                MsgBox(RM.GetString("Incorrect password.") & "  " & RM.GetString("Please try again."), MsgBoxStyle.Information, RM.GetString("Incorrect Password"))
                EnteredPwd = ""
                verified = False
            End If
        Loop

        ' Setting the stored value to "" sends the next btnSetGlobalPassword_Click down its create
        ' path, with no check first.
        Edit_Setting("GlobalPassword", "")

        SetUp_Feeds_Settings_Tabs()

    End Sub

#End Region

#Region " btnShowHidePasswords "

    Private Sub btnShowHidePasswords_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnShowHidePasswords.Click

        ' The button's localized text doubles as the state. Showing passwords needs the global
        ' password; hiding them needs nothing.
        If btnShowHidePasswords.Text = RM.GetString("View Passwords") Then

            EnteredPwd = ""

            dlgIP = New frmInputPassword(RM.GetString("Global Password"))
            dlgIP.ShowDialog()
            ' A wrong entry shows a message once, with no retry. A cancel, in any casing, leaves
            ' silently, and HidePasswords is unchanged in both cases.
            If EnteredPwd = My.Settings.GlobalPassword Then
                HidePasswords = False
                ' HidePasswords is set before the tabs are rebuilt so that
                ' SetUp_Feeds_Settings_Tabs sees the new value.
                SetUp_Feeds_Settings_Tabs()
                btnShowHidePasswords.Text = RM.GetString("Hide Passwords")
            ElseIf EnteredPwd.ToUpper <> "CANCEL" Then
                MsgBox(RM.GetString("Incorrect password.") & "  " & RM.GetString("Please try again."), MsgBoxStyle.Information, RM.GetString("Invalid Password"))
            End If
        Else
            HidePasswords = True
            SetUp_Feeds_Settings_Tabs()
            btnShowHidePasswords.Text = RM.GetString("View Passwords")
        End If

    End Sub

#End Region

#Region " dlgIP_PasswordEntered "

    Private Sub dlgIP_PasswordEntered(ByVal sender As Object, ByVal e As System.EventArgs) Handles dlgIP.PasswordEntered

        ' Copies the typed password into EnteredPwd for the view and global-password handlers that
        ' show dlgIP.
        EnteredPwd = dlgIP.Password

    End Sub

#End Region

#Region " btnAddFeedPassword "

    Private Sub btnAddFeedPassword_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddFeedPassword.Click

        ' Same create flow as the primary feed password: clear EnteredPwd, show the dialog, and
        ' pass the result to Add_Feed_Password only when it is neither empty nor "CANCEL".
        EnteredPwd = ""

        dlgCP = New frmCreatePassword(RM.GetString("Feed Password"))
        dlgCP.ShowDialog()

        If EnteredPwd <> "" And EnteredPwd <> "CANCEL" Then
            Add_Feed_Password(EnteredPwd)
        End If

    End Sub

#End Region

End Class

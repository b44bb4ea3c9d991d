' Localizes the settings-generator form's labels and tabs, then fills the settings-file, company
' and program tabs from the shared Settings object. SetUp is the central refresh: it sets every
' caption through RM and then calls the per-tab SetUp_ routines in a fixed order. The load,
' reset-to-default and import handlers replace or change Settings and then call SetUp again, so
' every SetUp_ routine must be safe to run many times. Lists and combo boxes are cleared before
' they are refilled for that reason. Saving and applying both call Retrieve_Settings_Values first
' and then hand Settings, or the path in SettingsFilePathName, to the module-level save or import
' routines.
Imports System.IO

Partial Public Class frmSettingsFileGenerator
    Inherits System.Windows.Forms.Form


    'This SetUp Sub gets all of the current .dotPro settings loaded up into the various screens to display.
    Public Sub SetUp()

        ' Every caption is looked up through RM, using the English text as the key. The title set
        ' here is later overwritten with a hard-coded English string once a file has been loaded.
        Me.Text = RM.GetString("JALNENEX.Cattle.Professional Settings File Generator")
        ' Tab indices 0 through 12 are addressed directly, so the control must already hold
        ' thirteen tabs in this order or the later indices fail.
        With stcSettings
            .Tabs(0).Text = RM.GetString("Settings File Information")
            .Tabs(1).Text = RM.GetString("Company Information")
            .Tabs(2).Text = RM.GetString("Program Settings")
            .Tabs(3).Text = RM.GetString("Report Settings")
            .Tabs(4).Text = RM.GetString("Feeds Settings")
            .Tabs(5).Text = RM.GetString("Recipes Settings")
            .Tabs(6).Text = RM.GetString("Feeds/My Feedbanks Screen Options")
            .Tabs(7).Text = RM.GetString("Recipe Screen Options")
            .Tabs(8).Text = RM.GetString("Ration Output Template Options")
            .Tabs(9).Text = RM.GetString("Environmental && Activity Templates")
            .Tabs(10).Text = RM.GetString("Custom Report Options")
            .Tabs(11).Text = RM.GetString("Reconciling")
            .Tabs(12).Text = RM.GetString("Farm/Locations/Cattle Screen Options")
        End With

        Me.lblSettingsFiles.Text = RM.GetString("Settings Files")
        Me.btnLoadSettingsFile.Text = RM.GetString("Load Settings File")
        Me.btnDeleteSettingsFile.Text = RM.GetString("Delete Settings File")
        Me.btnDefaultSettings.Text = RM.GetString("Reset All Settings to Default Values")
        Me.btnImportCurrentSettings.Text = RM.GetString("Import Current .Pro Settings")
        Me.lblExpirationDate.Text = RM.GetString("Expiration Date")
        Me.lblPassword.Text = RM.GetString("Settings File Password")
        Me.btnClearPassword.Text = RM.GetString("Clear Password")
        Me.btnSaveSettingsFile.Text = RM.GetString("Save Settings File")
        Me.btnSaveSettingsFileAs.Text = RM.GetString("Save Settings File As...")
        Me.btnApplySettings.Text = RM.GetString("Apply These Settings Now")
        Me.chkNoExpiration.Text = RM.GetString("Settings File Does Not Expire")

        Me.lblCompanyID.Text = RM.GetString("Company ID")
        Me.lblSecondaryCompanyID.Text = RM.GetString("Secondary Company ID")
        Me.chkSetCompanyID.Text = RM.GetString("Set Company ID")
        Me.lblCompanyName.Text = RM.GetString("Company Name")
        Me.lblCompanyPhone.Text = RM.GetString("Company Phone")
        Me.lblCompanyFax.Text = RM.GetString("Company Fax")

        Me.chkUseRegionalSettings.Text = RM.GetString("Select Language Based on Windows Regional Settings")
        Me.lblLanguage.Text = RM.GetString("Language")
        Me.lblUnits.Text = RM.GetString("Units")
        Me.lblMetric.Text = RM.GetString("Metric/English")
        Me.lblCurrency.Text = RM.GetString("Currency Units")
        Me.lblMinorCurrency.Text = RM.GetString("Minor Currency Units")
        Me.lblMilkPriceOptions.Text = RM.GetString("Milk Price Options")
        Me.chk_Milk_Price_Minor.Text = RM.GetString("Include Milk Price - Minor Currency Units")
        Me.chk_Milk_Price_CWT.Text = RM.GetString("Include Milk Price - cwt Units")
        Me.lblEnergy.Text = RM.GetString("Energy")
        ' The list is cleared first because SetUp runs again after every load, reset or import,
        ' and would otherwise add "Metric" and "English" a second time. SetUp_Program_Settings
        ' selects index 0 for metric and 1 for English, so these two Add calls must keep this
        ' order.
        Me.cboUnits.Items.Clear()
        Me.cboUnits.Items.Add("Metric")
        Me.cboUnits.Items.Add("English")

        Me.lblFeedDecimalFormats.Text = RM.GetString("Feed Decimal Formats")
        Me.lblForages.Text = RM.GetString("Forages")
        Me.lblConcentrates.Text = RM.GetString("Concentrates")
        Me.lblMinerals.Text = RM.GetString("Minerals")
        Me.lblComposites.Text = RM.GetString("Composites")
        Me.lblWeightVariableOptions.Text = RM.GetString("Weight Variable Options")
        Me.chkShowSBW.Text = RM.GetString("Show SBW Variables")
        Me.chkShowFBW.Text = RM.GetString("Show FBW Variables")
        Me.lblProgramFont.Text = RM.GetString("Program Font")
        Me.btnProgramFont.Text = RM.GetString("Set Font")
        Me.lblGridRowColors.Text = RM.GetString("Grid Row Colors")
        Me.lblOddRowColor.Text = RM.GetString("Odd Row Color")
        Me.lblEvenRowColor.Text = RM.GetString("Even Row Color")
        Me.btnOddRowColor.Text = RM.GetString("Set Odd Row Color")
        Me.btnEvenRowColor.Text = RM.GetString("Set Even Row Color")
        Me.btnRowColorDefaults.Text = RM.GetString("Use Default Gradient Background Colors")

        Me.lblZoom.Text = RM.GetString("Default Zoom")
        Me.lblHeader.Text = RM.GetString("Header")
        Me.lblFooter.Text = RM.GetString("Footer")
        Me.chkShowRationResultsReportStatus.Text = RM.GetString("Show Status Column on Ration Results Report")
        Me.chkRationGrid_ShowCostPerHead.Text = RM.GetString("Show Cost/hd Column on Ration Grids")
        Me.chkShowUnfedFeedsOnReports.Text = RM.GetString("Show Unfed Feeds on Reports")
        Me.chkShow_CR_Grid_Lines.Text = RM.GetString("Show Custom Report Grid Lines")
        Me.chkUseCompanyLogo.Text = RM.GetString("Use Company Logo")
        Me.lblDisclaimer.Text = RM.GetString("Disclaimer")
        Me.btnEditDisclaimer.Text = RM.GetString("Edit Disclaimer")
        Me.btnUseDefaultDisclaimer.Text = RM.GetString("Use Default")
        Me.chkUseDisclaimer.Text = RM.GetString("Use Disclaimer Text Instead of Footer")

        Me.chkConfirmFeedUnlocking.Text = RM.GetString("Confirm Feed Unlocking")
        Me.chkConfirmFeedRemoval.Text = RM.GetString("Confirm Feed Removal")
        Me.chkAutoOverwriteExistingFeeds.Text = RM.GetString("Automatically Overwrite Existing Feeds on Transfer")
        Me.chkShowLastUpdateDateColumn.Text = RM.GetString("Show Last Update Date Columns (Expanded Option Only)")
        Me.chkAutoUpdateOptFCs.Text = RM.GetString("Automatically Update Optimizer Feed Costs When Feed Costs Change")
        Me.lblFeedPasswords.Text = RM.GetString("Feed Passwords")
        Me.btnAddFeedPassword.Text = RM.GetString("Add Password")
        Me.btnRemoveFeedPassword.Text = RM.GetString("Remove Selected Password")
        Me.grpRationAmountColumns.Text = RM.GetString("Ration Amount Columns")
        Me.chkShowDMAmounts.Text = RM.GetString("Dry Matter")
        Me.chkShowAFAmounts.Text = RM.GetString("As-Fed")
        Me.chkShowDMPers.Text = RM.GetString("% Dry Matter")
        Me.chkShowAFPers.Text = RM.GetString("% As-Fed")

        Me.grpRationShots.Text = RM.GetString("Ration Shots")
        Me.lblRationShotSound.Text = RM.GetString("Ration Shot Sound")
        Me.btnPlayRationShotSound.Text = RM.GetString("Play Sound")
        Me.lblAutoCreateFirstRationShot.Text = RM.GetString("Automatically Create First Ration Shot")
        Me.lblShowRationShotsWarning.Text = RM.GetString("Show Ration Shots Loss Warning?")
        Me.grpPredDMI_Equation.Text = RM.GetString("Predicted Dry Matter Intake Equation")

        Me.lblAllowMultipleRecipeScreens.Text = RM.GetString("Allow Multiple Recipes Screens")
        Me.lblFeedingSheet_AltColumnShading.Text = RM.GetString("Feeding Sheet Report Alternate Column Shading")
        Me.lblSpanishFeedingSheets.Text = RM.GetString("Print Feeding Sheets in Spanish")
        Me.lblUpdateRS_Feeds.Text = RM.GetString("Update Feed Edits on Ration Shots")
        Me.lblShowSnapshotColumns.Text = RM.GetString("Show Snapshot Column(s)")
        Me.lblConfirmSanpshotWorkingSwitch.Text = RM.GetString("Confirm Transfers Between Snapshots and Working Columns")
        Me.lblFeedsOptions.Text = RM.GetString("Feeds Screen Options")
        Me.lblExpandedFeedsTabs.Text = RM.GetString("Expanded Feeds Tabs")
        Me.lblEditFeedDialogOptions.Text = RM.GetString("Edit Feed Dialog Options")
        Me.btnFeedsExpanded_SelectAll.Text = RM.GetString("Select All")
        Me.btnFeedsExpanded_ClearAll.Text = RM.GetString("Clear All")
        Me.btnEditFeedDialog_SelectAll.Text = RM.GetString("Select All")
        Me.btnEditFeedDialog_ClearAll.Text = RM.GetString("Clear All")
        Me.chkShowExpandedFeeds.Text = RM.GetString("Show Expanded Feeds Option")
        Me.lblMyFeedbanksOptions.Text = RM.GetString("'My Feedbanks' Options")
        Me.chkShowNonCompanyFeedbanks.Text = RM.GetString("Show Non-Company Feedbanks")
        Me.chkShowJALNENEXFeedbank.Text = RM.GetString("Show JALNENEX Feeds Feedbank")
        Me.lblRecipeScreenTabs.Text = RM.GetString("Recipe Screen Tabs")
        Me.lblRecipeToolbarButtons.Text = RM.GetString("Recipes Toolbar Buttons")
        Me.lblRationTabs.Text = RM.GetString("Ration Tabs")
        Me.lblReports.Text = RM.GetString("Reports")
        Me.btnRecipeTabs_SelectAll.Text = RM.GetString("Select All")
        Me.btnRecipeTabs_ClearAll.Text = RM.GetString("Clear All")
        Me.btnRecipeToolbarButtons_SelectAll.Text = RM.GetString("Select All")
        Me.btnRecipeToolbarButtons_ClearAll.Text = RM.GetString("Clear All")
        Me.btnRationTabs_SelectAll.Text = RM.GetString("Select All")
        Me.btnRationTabs_ClearAll.Text = RM.GetString("Clear All")
        Me.btnReports_SelectAll.Text = RM.GetString("Select All")
        Me.btnReports_ClearAll.Text = RM.GetString("Clear All")
        Me.lblCustomReportsLabel.Text = RM.GetString("Custom Reports Label")
        Me.chkShowCustomReports.Text = RM.GetString("Show Add/Edit/Remove Custom Reports Button")

        Me.lblROTs.Text = RM.GetString("Ration Output Templates")
        Me.btnAdd_ROT.Text = RM.GetString("Add Ration Output Template")
        Me.btnRemove_ROT.Text = RM.GetString("Remove Selected Ration Output Template")
        Me.lblDefaultROs.Text = RM.GetString("Default Ration Outputs")
        Me.lblDefault_LDC_ROs.Text = RM.GetString("Lactating Dairy Cow")
        Me.lblDefault_LBC_ROs.Text = RM.GetString("Lactating Beef Cow")
        Me.lblDefault_DC_ROs.Text = RM.GetString("Dry Cow")
        Me.lblDefault_RH_ROs.Text = RM.GetString("Replacement Heifer")
        Me.lblDefault_GF_ROs.Text = RM.GetString("Growing/Finishing")
        Me.lblDefault_DP_ROs.Text = RM.GetString("Dual Purpose")

        Me.lblENV_Templates.Text = RM.GetString("Environmental Templates")
        Me.btnAdd_ENV_Template.Text = RM.GetString("Add Environmental Template")
        Me.btnRemove_ENV_Template.Text = RM.GetString("Remove Selected Environmental Template")
        Me.lblACT_Templates.Text = RM.GetString("Activity Templates")
        Me.btnAdd_ACT_Template.Text = RM.GetString("Add Activity Template")
        Me.btnRemove_ACT_Template.Text = RM.GetString("Remove Selected Activity Template")

        Me.lblCustomReports.Text = RM.GetString("Custom Reports")
        Me.btnAdd_CustomReport.Text = RM.GetString("Add Custom Report")
        Me.btnRemove_CustomReport.Text = RM.GetString("Remove Selected Custom Report")

        Me.lblFeedPricing_Reconciling.Text = RM.GetString("Feed Pricing")
        Me.lblFPs_ServerAddress.Text = RM.GetString("Server Address")
        Me.lblFPs_Directory.Text = RM.GetString("Directory")
        Me.lblFPs_UserName.Text = RM.GetString("User Name")
        Me.lblFPs_Password.Text = RM.GetString("Password")
        Me.lblFPs_FileName.Text = RM.GetString("File Name")
        Me.lblFPs_Reconcile_Type.Text = RM.GetString("Reconcile Type")
        Me.btnFPs_TestConnection.Text = RM.GetString("Test Connection")

        Me.lblFeedbanks_Reconciling.Text = RM.GetString("Feedbanks")
        Me.lblFeedbanks_ServerAddress.Text = RM.GetString("Server Address")
        Me.lblFeedbanks_Directory.Text = RM.GetString("Directory")
        Me.lblFeedbanks_UserName.Text = RM.GetString("User Name")
        Me.lblFeedbanks_Password.Text = RM.GetString("Password")
        Me.btnAddFeedbank.Text = RM.GetString("Add Feedbank to List")
        Me.btnRemoveFeedbank.Text = RM.GetString("Remove Selected Feedbank")
        Me.btnFeedbanks_TestConnection.Text = RM.GetString("Test Connection")

        Me.chkFarm_Feeds_Reconciling.Text = RM.GetString("Automatically Reconcile Farm Feeds Against Company Feedbanks")

        Me.lblFarmScreenOptions.Text = RM.GetString("Farm-Level Report Options")
        Me.chkShowMultiGroupReport.Text = RM.GetString("Show Multi-Group Report")
        Me.chkShowGroupRationComparisonReport.Text = RM.GetString("Show Group/Ration Comparison Report")
        Me.chkShowMultiGroupCustomReport.Text = RM.GetString("Show Multi-Group Custom Report")

        Me.lblLocationsScreenOptions.Text = RM.GetString("Locations Screen Options")
        Me.chkLocationsShowFullInputs.Text = RM.GetString("Show Full Inputs List")

        Me.lblCattleScreenOptions.Text = RM.GetString("Cattle Screen Options")
        Me.chkCattleShowFullInputs.Text = RM.GetString("Show Full Inputs List")


        ' The per-tab routines run only after every caption above is set. SetUp_Program_Settings
        ' depends on cboUnits, which is filled earlier in this method, so this call order matters.
        SetUp_Settings()
        SetUp_Company_Info()
        SetUp_Program_Settings()
        SetUp_Report_Settings()
        SetUp_Feeds_Settings()
        SetUp_Recipe_Screen_Settings()
        SetUp_Farm_Locations_Cattle_Screen_Options()
        SetUp_Feeds_Screen_Options()
        SetUp_Recipe_Screen_Options()
        SetUp_ROTs()
        SetUp_ENV_ACT_Templates()
        SetUp_CustomReports()
        SetUp_Reconciling()

    End Sub


#Region "Settiings Tab"


    ''' <summary>
    ''' Rebuilds the list of settings files on disk, reselects the one named in Settings, and pushes
    ''' the password, expiration and save-button state onto the first tab.
    ''' </summary>
    Public Sub SetUp_Settings()

        Me.lstSettingsFiles.Items.Clear()

        ' Directory.GetFiles returns full paths and throws if the settings folder does not exist,
        ' because no existence check is made here.
        Dim File_List() As String = Directory.GetFiles(mod_Main.Settings_Files_Folder_Path, "*.jalnenex_cattle_settings")
        Dim FileName As String

        For Each f As String In File_List
            ' The extension text is removed to show the bare name. The other handlers rebuild the
            ' full path by appending the same extension, so the two steps must stay in step. For
            ' example, "...\Dairy.jalnenex_cattle_settings" is listed as "Dairy".
            FileName = System.IO.Path.GetFileName(f).Replace(".jalnenex_cattle_settings", "")
            Me.lstSettingsFiles.Items.Add(FileName)
        Next

        ' The current Settings.Name is matched against the listed names with an exact,
        ' case-sensitive comparison, and the loop stops at the first hit. If the name is empty or
        ' no file matches, selindex stays -1 and nothing is selected.
        If Settings.Name <> "" Then
            Dim selindex As Integer = -1
            If Me.lstSettingsFiles.Items.Count > 0 Then
                For i As Integer = 0 To Me.lstSettingsFiles.Items.Count - 1
                    If Me.lstSettingsFiles.Items(i).ToString = Settings.Name Then
                        selindex = i
                        Exit For
                    End If
                Next
            End If

            If selindex >= 0 Then Me.lstSettingsFiles.SetSelected(selindex, True)
        End If

        If Settings.Password <> "" Then
            Me.txtPassword.Text = Settings.Password
        Else
            Me.txtPassword.Text = ""
        End If

        ' MinDate is set to today before SetDate, so only today or a later date can be shown. This
        ' is why any past expiration has to be replaced below.
        Me.calExpirationDate.MinDate = Now.Date

        ' An expiration that is not later than the current time is changed in Settings itself to
        ' seven days from now, not just on screen. For example, a file that expired yesterday
        ' comes back with an expiration of today plus 7 days.
        If Settings.ExpirationDate > Now Then
            Me.calExpirationDate.SetDate(Settings.ExpirationDate)
        Else
            Settings.ExpirationDate = Now.AddDays(7)
            Me.calExpirationDate.SetDate(Settings.ExpirationDate)
        End If

        Me.chkNoExpiration.Checked = Settings.No_Expiration

        ' The plain Save button appears only when a file path is already known. A fresh or reset
        ' set of settings has to go through Save As.
        If SettingsFilePathName <> "" Then
            Me.btnSaveSettingsFile.Visible = True
        Else
            Me.btnSaveSettingsFile.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Double-clicking a name loads that file. This differs from the Load button: SetUp runs
    ''' whether or not the load succeeded, so the screens show whatever Settings holds after the
    ''' attempt.
    ''' </summary>
    Private Sub lstSettingsFiles_DoubleClick(sender As Object, e As EventArgs) Handles lstSettingsFiles.DoubleClick

        Dim Result As String

        ' A double-click on empty space in the list leaves SelectedItem as Nothing. The handler
        ' exits before ToString would be called on it.
        If IsNothing(Me.lstSettingsFiles.SelectedItem) Then Exit Sub

        Dim FileName As String = Me.lstSettingsFiles.SelectedItem.ToString
        If FileName <> "" Then
            ' The path is stored before the load is attempted. It therefore stays set even when
            ' the load fails, which is why the Save button still becomes visible below.
            SettingsFilePathName = mod_Main.Settings_Files_Folder_Path & "\" & FileName & ".jalnenex_cattle_settings"
            Result = Load_dotCattle_Settings_File(SettingsFilePathName)
            SetUp()
            If Result = "OK" Then
                MsgBox("The settings file has been loaded.", MsgBoxStyle.Information, "Load Settings File")
            Else
                MsgBox("The settings file did not load correctly.", MsgBoxStyle.Information, "Load Settings File")
            End If

            If SettingsFilePathName <> "" Then
                Me.btnSaveSettingsFile.Visible = True
            Else
                Me.btnSaveSettingsFile.Visible = False
            End If

            ' The title shows the loaded file's name in brackets, using Settings.Name as it stands
            ' after the load.
            Me.Text = "JALNENEX.Cattle.Professional Settings File Generator (" & Settings.Name & ")"
        End If

    End Sub

    ''' <summary>
    ''' Loads the selected file. On success it refreshes every tab and shows the file name in the
    ''' title. On failure it stops after the message, leaving the tabs, title and save button
    ''' unchanged.
    ''' </summary>
    Private Sub btnLoadSettingsFile_Click(sender As Object, e As EventArgs) Handles btnLoadSettingsFile.Click

        Dim Result As String

        ' With nothing selected, the message tells apart an empty list from a list where the user
        ' simply has not picked a file.
        If IsNothing(Me.lstSettingsFiles.SelectedItem) Then
            If Me.lstSettingsFiles.Items.Count > 0 Then
                MsgBox(RM.GetString("No Settings File is selected for loading.") & "  " &
                    RM.GetString("Please select one and try again."), MsgBoxStyle.Information, RM.GetString("No Settings File Selected"))
            Else
                MsgBox(RM.GetString("There are currently no Settings File available for loading."), MsgBoxStyle.Information, RM.GetString("No Settings Files Available"))
            End If
            Exit Sub
        End If

        Dim FileName As String = Me.lstSettingsFiles.SelectedItem.ToString
        If FileName <> "" Then
            ' SettingsFilePathName is set before the load. After a failed load it still points at
            ' the chosen file, even though the screens were not refreshed.
            SettingsFilePathName = mod_Main.Settings_Files_Folder_Path & "\" & FileName & ".jalnenex_cattle_settings"
            Result = Load_dotCattle_Settings_File(SettingsFilePathName)
            If Result = "OK" Then
                SetUp()
                MsgBox("The settings file has been loaded.", MsgBoxStyle.Information, "Load Settings File")
            Else
                MsgBox("The settings file did not load correctly.", MsgBoxStyle.Information, "Load Settings File")
                Exit Sub
            End If

            If SettingsFilePathName <> "" Then
                Me.btnSaveSettingsFile.Visible = True
            Else
                Me.btnSaveSettingsFile.Visible = False
            End If

            Me.Text = "JALNENEX.Cattle.Professional Settings File Generator (" & Settings.Name & ")"
        End If

    End Sub

    ''' <summary>
    ''' Deletes the selected file after confirmation and then rebuilds the file list.
    ''' </summary>
    Private Sub btnDeleteSettingsFile_Click(sender As System.Object, e As System.EventArgs) Handles btnDeleteSettingsFile.Click

        If IsNothing(Me.lstSettingsFiles.SelectedItem) Then Exit Sub

        Dim FileName As String = Me.lstSettingsFiles.SelectedItem.ToString
        If FileName <> "" Then

            Dim DeleteFilePathName As String = mod_Main.Settings_Files_Folder_Path & "\" & FileName & ".jalnenex_cattle_settings"

            ' DefaultButton2 makes Cancel the default choice, so pressing Enter does not delete
            ' the file. Only an explicit OK reaches the delete.
            Dim response As MsgBoxResult = MsgBox("This action will delete the '" & FileName & "' Settings File and can NOT be recovered." & vbCrLf & vbCrLf & "Do you wish to continue?", MsgBoxStyle.Critical + MsgBoxStyle.OkCancel + MsgBoxStyle.DefaultButton2, "Delete JALNENEX.Cattle.Professional Settings File")
            If response = MsgBoxResult.Cancel Then Exit Sub

            ' The file is removed from disk directly. If the deleted file is the one in
            ' SettingsFilePathName, that path is not cleared, so the Save button stays visible.
            System.IO.File.Delete(DeleteFilePathName)

            ' Only the settings tab is refreshed, which drops the deleted name from the list.
            ' Settings still holds the values that were loaded from that file.
            SetUp_Settings()

        End If

    End Sub

    ''' <summary>
    ''' Only the text box is emptied here. Settings.Password keeps its value until the screen values
    ''' are gathered by Retrieve_Settings_Values on save or apply.
    ''' </summary>
    Private Sub btnClearPassword_Click(sender As System.Object, e As System.EventArgs) Handles btnClearPassword.Click

        Me.txtPassword.Text = ""

    End Sub

    Private Sub btnDefaultSettings_Click(sender As Object, e As EventArgs) Handles btnDefaultSettings.Click

        ' A new default settings object is built with the current company IDs and their stored
        ' hashes, so the company identity carries over the reset. SettingsFilePathName is left as
        ' it was.
        Settings = New clsCattle_Settings(mod_Main.CompanyID, My.Settings.CompanyID_Hash, mod_Main.SecondaryCompanyID, My.Settings.SecondaryCompanyID_Hash)
        SetUp()
        Me.Text = "JALNENEX.Cattle.Professional Settings File Generator"

    End Sub

    ''' <summary>
    ''' Pulls the program's current settings into the existing Settings object and then redraws
    ''' every tab from it.
    ''' </summary>
    Private Sub btnImportCurrentSettings_Click(sender As Object, e As EventArgs) Handles btnImportCurrentSettings.Click

        Settings.Import_Current_dotPro_Settings()

        SetUp()

    End Sub

    ''' <summary>
    ''' Retrieve_Settings_Values runs before the write, and the file goes to the path last loaded or
    ''' saved. This button is only shown when that path is non-empty.
    ''' </summary>
    Private Sub btnSaveSettingsFile_Click(sender As Object, e As EventArgs) Handles btnSaveSettingsFile.Click

        Retrieve_Settings_Values()

        Save_dotCattle_Settings_File(SettingsFilePathName)

        MsgBox("The settings file has been saved.", MsgBoxStyle.Information, "Save Settings File")

    End Sub

    Private Sub btnSaveSettingsFileAs_Click(sender As Object, e As EventArgs) Handles btnSaveSettingsFileAs.Click

        Save_Settings_File_As()

    End Sub

    ''' <summary>
    ''' Applies the on-screen values to the running program through Import_dotCattle_Settings
    ''' without writing any file. Retrieve_Settings_Values runs first, just as it does for a save.
    ''' </summary>
    Private Sub btnApplySettings_Click(sender As Object, e As EventArgs) Handles btnApplySettings.Click

        Retrieve_Settings_Values()
        Import_dotCattle_Settings(Settings)

    End Sub

#End Region


#Region "Company Info Tab"

    ''' <summary>
    ''' Copies the company identity, contact details and language choice from Settings into the
    ''' company tab.
    ''' </summary>
    Public Sub SetUp_Company_Info()

        With Settings

            ' The secondary ID is shown only when a primary ID exists. An empty primary ID blanks
            ' both boxes, even if Settings holds a secondary ID.
            If .Company_ID <> "" Then
                Me.txtCompanyID.Text = .Company_ID
                If .SecondaryCompany_ID <> "" Then
                    Me.txtSecondaryCompanyID.Text = .SecondaryCompany_ID
                Else
                    Me.txtSecondaryCompanyID.Text = ""
                End If
            Else
                Me.txtCompanyID.Text = ""
                Me.txtSecondaryCompanyID.Text = ""
            End If
            Me.chkSetCompanyID.Checked = .SetCompany_ID

            Me.txtCompanyName.Text = .Company_Name
            Me.txtCompanyPhone.Text = .Company_Phone
            Me.txtCompanyFax.Text = .Company_Fax


            ' The language list is rebuilt on each call so repeated SetUp runs do not duplicate
            ' entries. The stored language is then set as the combo text instead of being looked
            ' up by index.
            Me.cboLanguage.Items.Clear()
            Me.cboLanguage.Items.Add("English")
            Me.cboLanguage.Items.Add("Spanish")
            Me.cboLanguage.Items.Add("Portuguese")
            Me.cboLanguage.Items.Add("French (Canadian)")
            Me.cboLanguage.Text = .Language

            ' When regional settings decide the language, the combo box is disabled but still
            ' shows the stored value.
            If .UseRegionalSettings = True Then
                Me.chkUseRegionalSettings.Checked = True
                Me.cboLanguage.Enabled = False
            Else
                Me.chkUseRegionalSettings.Checked = False
                Me.cboLanguage.Enabled = True
            End If

        End With

    End Sub

    ''' <summary>
    ''' Returns the company ID decrypted by StringDecrypt with the fixed key below. An empty input
    ''' returns an empty string without calling the decryptor.
    ''' </summary>
    Public Function Get_CompanyID_From_Encrypted_CompanyID(EncryptedCompanyID As String) As String

        Dim CompanyID As String

        Dim Key As String = "COMPANY_ID_KEY_PLACEHOLDER"

        If EncryptedCompanyID <> "" Then
            CompanyID = StringDecrypt(EncryptedCompanyID, Key)
        Else
            CompanyID = ""
        End If

        Return CompanyID

    End Function

    ''' <summary>
    ''' Unlike most fields on these tabs, this checkbox writes straight into Settings as soon as it
    ''' changes. It also fires when SetUp_Company_Info sets Checked to a different value, which
    ''' writes back the same value it just read.
    ''' </summary>
    Private Sub chkUseRegionalSettings_CheckedChanged(sender As Object, e As EventArgs) Handles chkUseRegionalSettings.CheckedChanged
        Settings.UseRegionalSettings = Me.chkUseRegionalSettings.Checked
        If Settings.UseRegionalSettings = True Then
            Me.cboLanguage.Enabled = False
        Else
            Me.cboLanguage.Enabled = True
        End If
    End Sub

#End Region


#Region "Program Settings Tab"

    ''' <summary>
    ''' Copies units, currency, milk-price, decimal-format, weight-variable, font and grid-colour
    ''' settings into the program settings tab.
    ''' </summary>
    Public Sub SetUp_Program_Settings()

        With Settings

            ' Metric maps to index 0 and English to index 1, relying on the order in which SetUp
            ' added the two items to cboUnits.
            If .Metric = True Then
                Me.cboUnits.SelectedIndex = 0
            Else
                Me.cboUnits.SelectedIndex = 1
            End If
            Me.cboEnergyUnits.Text = .EnergyUnits
            Me.txtCurrencyUnits.Text = .CurrencyUnits
            Me.txtMinorCurrencyUnits.Text = .MinorCurrencyUnits
            Me.chk_Milk_Price_Minor.Checked = .MilkPrice_Minor_Currency
            Me.chk_Milk_Price_CWT.Checked = .MilkPrice_cwt

            ' Format_Decimal_Formats is called first, ahead of the four Get_Decimal_Format_Index
            ' lookups that set the decimal-format combo indices.
            Call Format_Decimal_Formats()
            Me.cboForageDecFormat.SelectedIndex = Get_Decimal_Format_Index(.Feed_Decimals_Forages)
            Me.cboConcDecFormat.SelectedIndex = Get_Decimal_Format_Index(.Feed_Decimals_Concentrates)
            Me.cboMinDecFormat.SelectedIndex = Get_Decimal_Format_Index(.Feed_Decimals_Minerals)
            Me.cboCompDecFormat.SelectedIndex = Get_Decimal_Format_Index(.Feed_Decimals_Composites)

            Me.chkShowSBW.Checked = .Show_SBW_Variables
            Me.chkShowFBW.Checked = .Show_FBW_Variables


            ' The text box is drawn in the chosen font and labelled with its name and size. For
            ' example, a 9.75-point Arial font reads "Arial - 9.75pt". CStr formats the size with
            ' the current culture, so the decimal separator can be a comma.
            Me.txtProgramFont.Font = .ProgramFont
            Me.txtProgramFont.Text = .ProgramFont.Name & " - " & CStr(.ProgramFont.Size) & "pt"

            ' The two panels act as colour swatches: their background shows the stored odd-row and
            ' even-row grid colours.
            Me.panOddRowColor.BackColor = .OddRowColor
            Me.panEvenRowColor.BackColor = .EvenRowColor

        End With

    End Sub

#End Region


End Class

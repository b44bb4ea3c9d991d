' Runs the main window's start-up license check, sets up its menus and toolbar, and handles its
' exit and menu commands. Check_License works out how many license days remain, from the server,
' from a user license rebuilt from saved settings, or from a fixed expiry date for special builds.
' It shows a license or subscription dialog when 30 or fewer days remain and ends the process when
' none are left. It may also switch on CattleEnabled and SheepGoats, which
' SetUp_Menus_and_Toolbars reads, so their effect on the menus depends on Check_License having run
' first. SetUp_Menus_and_Toolbars translates the captions through RM and shows or hides items by
' version type, user ID and feature flags. The closing handler and the click handlers prompt for
' saving and pass the other commands to the class's farm routines.
Imports DevComponents.DotNetBar
Imports System.IO
Imports System.IO.Directory
Imports JALNENEX.Data_Functions
Imports JALNENEX.DataOperations
Imports JALNENEX.Cattle.Breed_and_Age_Data
Imports JALNENEX.Cattle.Density_Data

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Private Functions and Subs"

#Region "Check_License"

    ''' <summary>
    ''' Sets License_Days_Remaining and may end the process. The server check runs first. If LicInfo
    ''' is set afterwards, the server route applies. Only when LicInfo is not set does VersionType
    ''' choose a local route: a user license built from saved settings, a cloud build with no local
    ''' check, or a special build with a fixed expiry date.
    ''' </summary>
    Public Sub Check_License()

        Dim LicenseInfoForm As frmLicenseInfo = New frmLicenseInfo

        License_Days_Remaining = LicenseInfoForm.Check_License_on_Server(True)

        ' First_Check records whether the server route applied. Further down it decides between
        ' the license info dialog and the subscription activation dialog.
        Dim First_Check As Boolean

        If Not IsNothing(LicInfo) Then
            First_Check = True
        Else
            First_Check = False

            If VersionType = "Standard Version" Then
                With My.Settings
                    ' The license form is built from the user and mail details kept in
                    ' My.Settings. Its local check then replaces the day count the server check
                    ' returned.
                    LicForm = New frmLicense(.UserName, .UserAddress, .UserAddress2, .UserCity, .UserState, .UserZip, .UserCountry, .UserEmail, _
                                             .UserPhone, .CompanyName, .CompanyPhone, .Email_Host_Name, .Email_Port_Number, .Email_User_Name, .Email_Pwd, .Email_From_Address, _
                                             .Email_Enable_SSL,
                                             .Email_Use_Default_Credentials)
                End With

                License_Days_Remaining = LicForm.CheckLicense(False, False)

                ' On this route DateLastOpened only moves forward. A clock set back leaves the
                ' stored date unchanged, and the program is not stopped for it.
                If Now > My.Settings.DateLastOpened Then
                    My.Settings.DateLastOpened = Now
                    My.Settings.Save()
                End If


            ElseIf VersionType = "JALNENEX Cloud Version" Then
                ' The cloud route keeps the server's day count and only hides the updates command.
                Me.mnuBtnCheckForUpdates.Visible = False
            Else
                ' For special builds, a current time that is not later than the last recorded open
                ' counts as a clock set back. The program stops before the expiry date is tested,
                ' because a set-back clock would make the remaining days look larger.
                If Now > My.Settings.DateLastOpened Then
                    My.Settings.DateLastOpened = Now
                    My.Settings.Save()
                Else
                    MsgBox(RM.GetString("The date setting for this system has been set to an earlier date than the last time this program was run.") & " (" & My.Settings.DateLastOpened.ToShortDateString & ")." & vbCrLf & vbCrLf & RM.GetString("Please set your system date to the correct date and run the program again."), MsgBoxStyle.Information, RM.GetString("System Date Set Back"))
                    Me.Dispose()
                    End
                End If

                ' The +1 makes a zero difference count as one remaining day, so only a negative
                ' difference reaches the expiry branch. For example, a kill date ten days ahead
                ' gives a difference of 10 and a count of 11.
                NumLicDaysRemaining = DateDiff(DateInterval.Day, Now, SpecVer_KillDate) + 1
                License_Days_Remaining = NumLicDaysRemaining

                ' A positive count only announces the expiry date and lets the program carry on.
                ' The wording depends on whether this is the academic build or not.
                If NumLicDaysRemaining > 0 Then
                    If VersionType = "Academic Version" Then
                        MsgBox(RM.GetString("This Academic Verison of JALNENEX.Cattle.Professional will expire on:") & "  " & SpecVer_KillDate.ToLongDateString & ".", MsgBoxStyle.Information, RM.GetString("Academic Version Expiration Notice"))
                    Else   'a Server Version...
                        MsgBox(RM.GetString("This Server Verison of JALNENEX.Cattle.Professional will expire on:") & "  " & SpecVer_KillDate.ToLongDateString & ".", MsgBoxStyle.Information, RM.GetString("Server Version Expiration Notice"))
                    End If

                Else
                    If VersionType = "Academic Version" Then
                        MsgBox(RM.GetString("This Acadmic Version of JALNENEX.Cattle.Professional has expired.") & "  " & RM.GetString("Please contact JALNENEX to receive an update."), MsgBoxStyle.Information, RM.GetString("Academic Version Expired"))
                    Else    'Server Version...
                        MsgBox(RM.GetString("This Server Version of JALNENEX.Cattle.Professional has expired.") & "  " & RM.GetString("Please contact JALNENEX to receive an update."), MsgBoxStyle.Information, RM.GetString("Server Version Expired"))
                    End If

                    'Remove the Special Version file here to prevent shennanigans...
                    Try
                        ' The file is looked for under Special_Version_File_Path. Any failure to
                        ' delete it, such as the file being absent, is ignored so that the
                        ' shutdown below still happens.
                        Dim strFileToDelete As String = My.Settings.Special_Version_File_Path & "\JALNENEX SpecVer.bin"
                        My.Computer.FileSystem.DeleteFile(strFileToDelete)
                    Catch ex As Exception
                    End Try

                    Me.Dispose()
                    End
                End If
            End If
        End If

        ' With more than 30 days left nothing below runs. At 30 or fewer, the server route shows
        ' the license info dialog. The other routes show the subscription activation dialog,
        ' seeded with the day count, and then check again.
        If License_Days_Remaining <= 30 Then
            If First_Check Then
                LicenseInfoForm.SetUp()

                LicenseInfoForm.ShowDialog()
            Else
                Dim SubAct As frmSubscriptionActivation = New frmSubscriptionActivation(License_Days_Remaining)

                SubAct.SetUp()

                SubAct.ShowDialog()

                'Check on License Status...
                ' Before End the main form is disposed: left alive, it and the message boxes it
                ' owns are finalized after the display has closed, which ends the run in an error.
                If Not IsNothing(LicInfo) Then
                    ' LicInfo is read again after the dialog. When it is set, its own day count
                    ' decides; otherwise the count held before the dialog is used. Zero or fewer
                    ' days in whichever count applies ends the process.
                    If LicInfo.NumLicenseDaysRemaining <= 0 Then
                        Me.Dispose()
                        End
                    End If
                Else
                    If License_Days_Remaining <= 0 Then
                        Me.Dispose()
                        End
                    End If
                End If
                ' Reaching here means the activation path did not end the program. Both species
                ' modules are switched on and their toolbar buttons shown directly, without
                ' waiting for SetUp_Menus_and_Toolbars.
                SheepGoats = True
                CattleEnabled = True

                tbtnCattle.Visible = True
                tbtnSheepGoats.Visible = True

            End If
            Exit Sub
        End If

    End Sub


#End Region

#End Region

#Region "Main Program"

#Region "Program Exit"

    ''' <summary>
    ''' Decides whether the close goes ahead by setting e.Cancel. Cancel_Program_Close works once:
    ''' it cancels a single close and clears itself, so the next close is handled normally.
    ''' </summary>
    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)
        If Cancel_Program_Close Then
            Cancel_Program_Close = False
            e.Cancel = True
            Exit Sub
        End If

        ' With no farm open, nothing is asked. For a regular farm, the user gets a save prompt
        ' when auto-save is off and the reminder is on, or an exit confirmation when auto-save is
        ' on. A backup farm always asks for confirmation and may offer a Save As.
        If Not IsNothing(Farm) Then
            If Backup_Opened = False Then   'Just a regular Farm is opened.
                If My.Settings.Auto_Save = False Then
                    If My.Settings.Save_Reminder_On_Program_Exit = True Then
                        ' AbortRetryIgnore (2) Or OkCancel (1) gives the YesNoCancel value (3), so
                        ' the box shows Yes, No and Cancel. No closes without saving, and Cancel
                        ' keeps the window open.
                        Dim result As MsgBoxResult = MsgBox(RM.GetString("Would you like to save your farm before exiting the program?"), MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, RM.GetString("Save Before Exiting?"))

                        If result = MsgBoxResult.Yes Then
                            ' The close continues after Save_Farm; its outcome is not checked
                            ' here.
                            Save_Farm()
                        ElseIf result = MsgBoxResult.Cancel Then
                            e.Cancel = True
                        End If
                    End If
                Else
                    If MsgBox(RM.GetString("Are you sure you wish to exit the program?"), MsgBoxStyle.Question Or MsgBoxStyle.YesNo, RM.GetString("Confirm Program Exit")) = MsgBoxResult.No Then
                        e.Cancel = True
                    End If

                End If
            Else                           'A Backup farm was opened...
                ' The backup route asks for confirmation whatever the auto-save setting is.
                Dim result As MsgBoxResult = MsgBox(RM.GetString("Are you sure you wish to exit the program?"), MsgBoxStyle.Question Or MsgBoxStyle.YesNo, RM.GetString("Confirm Program Exit"))

                If result = MsgBoxResult.No Then
                    e.Cancel = True
                    Save_Background_App_Info()
                    Exit Sub
                End If

                'Now make sure the user wants to lose any changes made to the backup farm...
                If Backup_Saved = False Then
                    ' This uses the same Yes, No and Cancel buttons as above. Yes saves a copy
                    ' under a new name, No drops the backup's changes, and Cancel stops the close.
                    result = MsgBox(RM.GetString("Any changes made while working with this backup farm will be lost if you continue.") & vbCrLf & vbCrLf & RM.GetString("Would you like to do a 'Save As' first?"), MsgBoxStyle.Question Or MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.OkCancel, RM.GetString("Save Changes in Backup?"))

                    If result = MsgBoxResult.Cancel Then
                        e.Cancel = True
                        Save_Background_App_Info()
                        Exit Sub
                    ElseIf result = MsgBoxResult.Yes Then
                        Save_Farm_As()
                    End If
                End If

                ' Puts back the Auto_Save value held in Previous_Auto_Save and writes it to disk,
                ' once the exit goes ahead.
                My.Settings.Auto_Save = Previous_Auto_Save
                My.Settings.Save()

                ' Lets pending window messages be handled before the close continues.
                Application.DoEvents()

            End If
        End If

        ' Runs even when e.Cancel was set above. The backup-farm cancels run it themselves before
        ' returning; only the one-shot cancel returns without it.
        Save_Background_App_Info()

    End Sub

#End Region

#Region "Menu and Toolbar Set Up"

    ''' <summary>
    ''' The setting is stored as the opposite of the box: a checked box turns UFL_Conversion_Check
    ''' off. Each change is saved at once.
    ''' </summary>
    Private Sub UFL_CheckBox_Executed(ByVal sender As Object, ByVal e As System.EventArgs) Handles UFL_CheckBox.Executed

        If UFL_CheckBox.Checked Then
            My.Settings.UFL_Conversion_Check = False
        Else
            My.Settings.UFL_Conversion_Check = True
        End If
        My.Settings.Save()

    End Sub

    ''' <summary>
    ''' Captions are read again on each call. The reconcile wiring below is rebuilt rather than
    ''' added to, so a repeated call does not stack handlers on the personal reconcile click.
    ''' </summary>
    Public Sub SetUp_Menus_and_Toolbars()

        If VersionType = "Academic Version" Then
            ' Only the academic build marks the window title with its version.
            Me.Text = "JALNENEX.Cattle.Professional - " & RM.GetString("Academic Version")
        Else
            Me.Text = "JALNENEX.Cattle.Professional"
        End If

        mnuBtnFile.Text = RM.GetString("File")
        mnuBtnView.Text = RM.GetString("View")
        mnuBtnSave.Text = RM.GetString("Save")
        mnuBtnTools.Text = RM.GetString("Tools")
        mnuBtnWindows.Text = RM.GetString("Windows")
        mnuBtnHelp.Text = RM.GetString("Help")

        mnuBtnManagementConsole.Text = RM.GetString("Home") & " (" & RM.GetString("Management Console") & ")"
        mnuBtnCreateFarm.Text = RM.GetString("Create Farm")
        mnuBtnOpenFarm.Text = RM.GetString("Open Farm")
        mnuBtnSaveAs.Text = RM.GetString("Save Farm As...")
        mnuBtnImportCPMSessionFile.Text = RM.GetString("Import CPM Session File")

        ' Importing CPM session files is offered only to JALNENEX user IDs.
        If Is_JALNENEX_User_ID() Then
            mnuBtnImportCPMSessionFile.Visible = True
        Else
            mnuBtnImportCPMSessionFile.Visible = False
        End If

        mnuBtnImport_dotDairy.Text = RM.GetString("Import JALNENEX.Cattle.Dairy Farm File")
        ' These two import items get captions but stay hidden in every case in this method.
        mnuBtnImport_dotDairy.Visible = False
        mnuBtnImport_CNCPS.Text = RM.GetString("Import CNCPS Farm File")
        mnuBtnImport_CNCPS.Visible = False
        mnuBtnSaveAs_CNCPS.Text = RM.GetString("Save Farm in CNCPS Format")

        Dim strInventoryText As String

        ' A fixed list of user IDs, compared in upper case, shows the save-in-other-format item;
        ' every other ID hides it.
        Select Case My.Settings.UserID.ToUpper
            Case "JDOE", "ASMITH", "BJONES", "CWHITE", "DBROWN", "EGREEN"
                mnuBtnSaveAs_CNCPS.Visible = True
            Case Else
                mnuBtnSaveAs_CNCPS.Visible = False
        End Select

        mnuBtnExit.Text = RM.GetString("Exit")
        mnuBtnFarm.Text = RM.GetString("Farm")
        mnuBtnLocations.Text = RM.GetString("Barns/Lots")
        mnuBtnCattle.Text = RM.GetString("Cattle")
        mnuBtnSheepGoats.Text = RM.GetString("Sheep/Goats")

        ' Menu visibility follows CattleEnabled and SheepGoats. Barns/lots and recipes show when
        ' either flag is on and hide only when both are off.
        If CattleEnabled Then
            mnuBtnCattle.Visible = True
        Else
            mnuBtnCattle.Visible = False
        End If

        If SheepGoats Then
            mnuBtnSheepGoats.Visible = True
        Else
            mnuBtnSheepGoats.Visible = False
        End If

        If CattleEnabled Or SheepGoats Then
            mnuBtnLocations.Visible = True
            mnuBtnRecipes.Visible = True
        Else
            mnuBtnLocations.Visible = False
            mnuBtnRecipes.Visible = False
        End If

        mnuBtnFeeds.Text = RM.GetString("Feeds")
        mnuBtnMixes.Text = RM.GetString("Mixes")
        mnuBtnRecipes.Text = RM.GetString("Recipes")
        mnuBtnSettings.Text = RM.GetString("Settings")
        mnuBtnScreenViewing.Text = RM.GetString("Screen Viewing Options")
        mnuBtnSettingsFileGenerator.Text = RM.GetString("Settings File Generator")
        mnuBtnCapturedDataReports.Text = RM.GetString("Captured Data Reports")
        mnuBtnAllInOne.Text = RM.GetString("All-In-One")

        ' Matching user IDs always see the settings file generator. Other users see it only when
        ' Settings_File_Generator_Enabled is set.
        If Is_JALNENEX_User_ID() Then
            mnuBtnSettingsFileGenerator.Visible = True
            My.Settings.Reports_Zoom_2 = CInt(Math.Ceiling(Rnd() * 98)) + 1
            My.Settings.Save()
        Else
            mnuBtnSettingsFileGenerator.Visible = Settings_File_Generator_Enabled
        End If

        If Is_JALNENEX_User_ID() Then
            mnuBtnAllInOne.Visible = True
        Else
            mnuBtnAllInOne.Visible = False
        End If

        mnuBtnCapturedDataReports.Visible = True

        mnuBtnToolbar.Text = RM.GetString("Toolbar")
        mnuBtnStatusBar.Text = RM.GetString("Status Bar")
        mnuBtnImportFeedAnalyses.Text = RM.GetString("Import Feed Analyses")
        mnuBtnImportHerdData.Text = RM.GetString("Import Herd Data")

        If Import_Herd Then
            mnuBtnImportHerdData.Visible = True
        Else
            mnuBtnImportHerdData.Visible = False
        End If

        ' The click handler is removed before the personal-only branch adds it again, so it fires
        ' once per click however often set-up runs. With company feedbanks on, the top item gets
        ' no handler. Its earlier sub-items are cleared, and two freshly built sub-items, personal
        ' and company, each get their own handler.
        RemoveHandler mnuBtnReconcileFarmFeeds.Click, AddressOf mnuBtnReconcile_Personal_Feedbank
        If My.Settings.Reconcile_Company_Feedbanks = False Then
            mnuBtnReconcileFarmFeeds.Text = RM.GetString("Reconcile Personal Feedbank")
            AddHandler mnuBtnReconcileFarmFeeds.Click, AddressOf mnuBtnReconcile_Personal_Feedbank
        Else
            mnuBtnReconcileFarmFeeds.SubItems.Clear()
            mnuBtnReconcileFarmFeeds.Text = RM.GetString("Reconcile")

            Dim btnPersonal As New ButtonItem
            btnPersonal.Text = RM.GetString("Personal Feedbank")
            AddHandler btnPersonal.Click, AddressOf mnuBtnReconcile_Personal_Feedbank

            Dim btnCompany As New ButtonItem
            btnCompany.Text = RM.GetString("Company Feedbanks")
            AddHandler btnCompany.Click, AddressOf mnuBtnReconcile_Company_Feedbanks

            mnuBtnReconcileFarmFeeds.SubItems.Add(btnPersonal)
            mnuBtnReconcileFarmFeeds.SubItems.Add(btnCompany)
        End If

        mnuBtnReconcileFarmFeedPrices.Text = RM.GetString("Reconcile Farm Feed Prices")
        mnuBtnReconcileFeedbanks.Text = RM.GetString("Reconcile Feedbanks")
        mnuBtnFeedMatching.Text = RM.GetString("Feed Matching Tool")

        ' Either a JALNENEX user ID or the Feed_Matching flag is enough to show the tool.
        If Is_JALNENEX_User_ID() Or Feed_Matching Then
            mnuBtnFeedMatching.Visible = True
        Else
            mnuBtnFeedMatching.Visible = False
        End If

        mnuBtnFeedCT.Text = RM.GetString("Feed Comparison Tool")
        mnuBtnFPA.Text = RM.GetString("Feed Pricing Analysis Tool")
        mnuBtnExportToLMI.Text = RM.GetString("Export Data in LMI Format")
        mnuBtnExportToFeedsheets.Text = RM.GetString("Export Data to Feedsheets Program")
        mnuBtnExportToFeedsheets.Visible = True
        mnuBtnJALNENEXDownloads.Text = RM.GetString("JALNENEX Downloads")

        ' A single & in a menu caption underlines the next letter as a mnemonic, so it is doubled
        ' to show a literal ampersand. For example, "Inventory & Multi-Group Optimizer" becomes
        ' "Inventory && Multi-Group Optimizer". A translation that already contains && is left as
        ' it is.
        strInventoryText = RM.GetString("Inventory & Multi-Group Optimizer")
        If Not strInventoryText.Contains("&&") Then
            strInventoryText = strInventoryText.Replace("&", "&&")
        End If
        mnuBtnMultiGroupOptimizer.Text = strInventoryText

        mnuBtnCascade.Text = RM.GetString("Cascade")
        mnuBtnTileVertical.Text = RM.GetString("Tile Vertical")
        mnuBtnTileHorizontal.Text = RM.GetString("Tile Horizontal")
        mnuBtnArrangeIcons.Text = RM.GetString("Arrange Icons")
        mnuBtnCloseAllWindows.Text = RM.GetString("Close All")

        mnuWin_Farm.Text = RM.GetString("Farm")
        mnuWin_Locations.Text = RM.GetString("Barns/Lots")
        mnuWin_Cattle.Text = RM.GetString("Cattle")
        mnuWin_Feeds.Text = RM.GetString("Feeds")
        mnuWin_Mixes.Text = RM.GetString("Mixes")
        mnuWin_Recipes.Text = RM.GetString("Recipes")
        mnuWin_Settings.Text = RM.GetString("Settings")

        mnuBtnViewQuickStartGuide.Text = RM.GetString("View User's Manual")
        mnuBtnGoToJALNENEX.Text = RM.GetString("LinkToIxsaLix_com")
        mnuBtnGoToBlog.Text = RM.GetString("Link to JALNENEX Ruminations (Blog)")
        mnuBtnGoToFacebookJALNENEX.Text = RM.GetString("Link to JALNENEX Facebook Page")
        mnuBtnJALNENEXRemoteSupport.Text = RM.GetString("Run JALNENEX Remote Support")
        mnuBtnCheckForUpdates.Text = RM.GetString("Check For Updates")
        mnuBtnViewUpdatesList.Text = RM.GetString("View Updates List")
        mnuBtnViewJALNENEXMessages.Text = RM.GetString("View JALNENEX Messages")
        mnuBtnAbout.Text = RM.GetString("About JALNENEX.Cattle.Professional")

        tbtnManagementConsole.Text = RM.GetString("Home")
        tbtnTree.Text = RM.GetString("Tree")
        tbtnCreateFarm.Text = RM.GetString("Create Farm")
        tbtnOpenFarm.Text = RM.GetString("Open Farm")
        tbtnSettings.Text = RM.GetString("Settings")
        tbtnFarm.Text = RM.GetString("Farm")
        tbtnLocations.Text = RM.GetString("Barns/Lots")
        tbtnCattle.Text = RM.GetString("Cattle")
        tbtnSheepGoats.Text = RM.GetString("Sheep/Goats")

        ' The toolbar buttons follow the same flag rules as the menu items above.
        If CattleEnabled Then
            tbtnCattle.Visible = True
        Else
            tbtnCattle.Visible = False
        End If

        If SheepGoats Then
            tbtnSheepGoats.Visible = True
        Else
            tbtnSheepGoats.Visible = False
        End If

        If CattleEnabled Or SheepGoats Then
            tbtnLocations.Visible = True
            tbtnRecipes.Visible = True
        Else
            tbtnLocations.Visible = False
            tbtnRecipes.Visible = False
        End If

        tbtnFeeds.Text = RM.GetString("Feeds")
        tbtnMixes.Text = RM.GetString("Mixes")
        tbtnRecipes.Text = RM.GetString("Recipes")

        ' The switch shows its state through OffText and OnText, so its own Text is left empty.
        swBtnUnits.Text = ""
        swBtnUnits.OffText = RM.GetString("English")
        swBtnUnits.OnText = RM.GetString("Metric")

        ' SettingUpSwitchButtons stays True only while the switch is set from the saved Metric
        ' value and the toolbar is repainted. Code that reads the flag can therefore tell this
        ' change apart from a user toggle.
        SettingUpSwitchButtons = True
        If My.Settings.Metric Then
            swBtnUnits.Value = True
        Else
            swBtnUnits.Value = False
        End If
        Toolbar.Refresh()
        SettingUpSwitchButtons = False

    End Sub

#End Region

#Region "Menu and Toolbar Actions"

    ''' <summary>
    ''' Only one farm tree window is kept. If it already exists, it is brought forward, restored
    ''' when minimized and placed by Acceptable_Location. A new one is created as an MDI child only
    ''' when FarmTree is Nothing.
    ''' </summary>
    Private Sub tbtnTree_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbtnTree.Click

        If Not IsNothing(FarmTree) Then
            FarmTree.BringToFront()
            If FarmTree.WindowState = FormWindowState.Minimized Then
                FarmTree.WindowState = FormWindowState.Normal
            End If
            FarmTree.Location = Acceptable_Location(FarmTree.Size, FarmTree.Location)
            Exit Sub
        End If

        FarmTree = New frmFarmOverview
        FarmTree.MdiParent = MainForm
        FarmTree.Show()

    End Sub

    Private Sub mnuBtnManagementConsole_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbtnManagementConsole.Click, mnuBtnManagementConsole.Click

        ' Every open child window is closed before the console opens. A failure closing one window
        ' is swallowed so the rest are still closed. The console is shown modally, so this handler
        ' does not return until it is shut.
        For Each ChildForm As Form In MainForm.MdiChildren
            Try
                ChildForm.Close()
            Catch ex As Exception
            End Try
        Next

        ManagementConsole = New frmManagementConsole
        ManagementConsole.Size = My.Settings.Management_Console_Size
        ManagementConsole.ShowDialog()

    End Sub

    Private Sub mnuBtnCreateFarm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuBtnCreateFarm.Click, tbtnCreateFarm.Click
        Create_Farm()
    End Sub

    Private Sub mnuBtnOpenFarm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuBtnOpenFarm.Click, tbtnOpenFarm.Click
        Load_Farm("", False, False)
    End Sub

    Private Sub mnuBtnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuBtnSave.Click
        Save_Farm()
    End Sub

    Private Sub mnuBtnSaveAs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuBtnSaveAs.Click
        Save_Farm_As()
    End Sub

    Private Sub mnuBtnSaveAs_dotDairy_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim CreateFileForm As frmCreatedotCattleFarmFile = New frmCreatedotCattleFarmFile
        CreateFileForm.ShowDialog()
    End Sub

    Private Sub mnuBtnSaveAs_CNCPS_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuBtnSaveAs_CNCPS.Click
        Create_CNCPS_Farm_File()
    End Sub

    ''' <summary>
    ''' This uses the same save prompt as the closing handler, but a Cancel here simply returns. End
    ''' stops the process directly, so the FormClosing prompts and Save_Background_App_Info are not
    ''' reached from this command. When auto-save is on, no exit confirmation is asked.
    ''' </summary>
    Private Sub mnuBtnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuBtnExit.Click

        If Not IsNothing(Farm) Then
            If My.Settings.Auto_Save = False Then
                If My.Settings.Save_Reminder_On_Program_Exit = True Then
                    Dim result As MsgBoxResult = MsgBox("Would you like to save your farm before exiting the program?", MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, "Save Before Exiting?")

                    If result = MsgBoxResult.Yes Then
                        Save_Farm()
                    ElseIf result = MsgBoxResult.Cancel Then
                        Exit Sub
                    End If
                End If
            End If
        End If

        End

    End Sub

    Private Sub mnuBtnFarm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuBtnFarm.Click, tbtnFarm.Click
        Show_Farm_Screen()
    End Sub

    Private Sub mnuBtnLocations_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuBtnLocations.Click, tbtnLocations.Click
        Show_Locations_Screen()
    End Sub

#End Region

#End Region

End Class

Imports System.Configuration
Imports System.Data.OleDb
Imports System.IO
Imports JALNENEX.Cattle_Class_Library

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InProgress is set by StartProgress and cleared by EndProgress. While it is True,
    ''' SetStatusBar and the timer make no changes.
    ''' </summary>
    Private InProgress As Boolean  'BOOLEAN flag that determines whether program is in progress

    ''' <summary>
    ''' While True, swBtnUnits_Click ignores clicks. Set it around any code that changes
    ''' swBtnUnits.Value.
    ''' </summary>
    Public SettingUpSwitchButtons As Boolean

#Region "Launch Module Button Clicks"

    Private Sub mnuBtnCattle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBtnCattle.Click, _
        tbtnCattle.Click
        'Show Cattle Screen
        Call Show_Cattle_Screen()
    End Sub

    Private Sub mnuBtnSheepGoats_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBtnSheepGoats.Click
        'Show Sheep / Goats Screen
        Call Show_SheepGoats_Screen()
    End Sub

    Private Sub tbtnSheepGoats_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbtnSheepGoats.Click
        'Show Sheep / Goats Screen
        Call Show_SheepGoats_Screen()
    End Sub

    Private Sub mnuBtnFeeds_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuBtnFeeds.Click

        'Show Farm Feeds Screen
        Call Show_Farm_Feeds_Screen()

    End Sub

    Private Sub tbtnFeeds_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbtnFeeds.Click
        'Show Farm Feeds Screen
        Call Show_Farm_Feeds_Screen()
    End Sub

    Private Sub mnuBtnMixes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBtnMixes.Click, _
                                                                                                  tbtnMixes.Click
        'Show Mixes Screen
        Call Show_Mixes_Screen("")
    End Sub

    Private Sub mnuBtnRecipes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbtnRecipes.Click, _
                                                                                                        mnuBtnRecipes.Click
        'Show Recipes Screen
        If mnuBtnRecipes.SubItems.Count = 0 Then
            Call Show_Recipes_Screen("", "", "")
        End If

    End Sub

    Private Sub mnuBtnHistorical_Reports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBtnCapturedDataReports.Click
        'Show Historical Reports Screen
        Call Show_Captured_Data_Reports_Screen()
    End Sub

    Private Sub mnuBtnSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBtnSettings.Click, tbtnSettings.Click
        'Show Settings Screen
        Call Show_Program_Settings_Screen()
    End Sub

    Private Sub mnuBtnScreenViewing_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBtnScreenViewing.Click
        Call Show_Screen_Viewing_Options_Screen()
    End Sub

    Private Sub mnuBtnSettingsFileGenerator_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBtnSettingsFileGenerator.Click
        'Call form
        SettingsFileGenerator = New frmSettingsFileGenerator
        SettingsFileGenerator.ShowDialog()
    End Sub

#End Region

#Region "Switch Button Clicks"

    ''' <summary>
    ''' The handler does nothing while SettingUpSwitchButtons is True. This lets code move
    ''' swBtnUnits or other switches without re-running the toggle.
    ''' </summary>
    Private Sub swBtnUnits_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles swBtnUnits.Click

        'Check whether toggle should be allowed
        If Not SettingUpSwitchButtons Then
            If Not IsNothing(Mixes_Screen) Then
                If Mixes_Screen.Edits_Made Then
                    MsgBox(RM.GetString("This operation cannot continue while edits made to the structure of the current mix are unsaved.") _
                       & vbNewLine & vbNewLine & RM.GetString("Please either save or reset the changes and try again."), MsgBoxStyle.Information, _
                       RM.GetString("Cannot Change Metric Setting With Unsaved Mix Edits"))

                    'Release variables
                    SettingUpSwitchButtons = True

                    'Set switch button position
                    If My.Settings.Metric Then
                        swBtnUnits.Value = True
                    Else
                        swBtnUnits.Value = False
                    End If

                    'Force form redraw
                    Call Application.DoEvents()

                    'Release variables
                    SettingUpSwitchButtons = False
                    Exit Sub
                End If
            End If

            'Put all grids in non-edit mode
            If Not IsNothing(Farm_Screen) Then Farm_Screen.fpFarmPricing.StopCellEditing()
            If Not IsNothing(Locations_Screen) Then Locations_Screen.fpLocations.StopCellEditing()
            If Not IsNothing(Cattle_Screen) Then Cattle_Screen.fpCattleInputs.StopCellEditing()
            If Not IsNothing(SheepGoats_Screen) Then SheepGoats_Screen.fpSheepGoats.StopCellEditing()
            For Each frm As Form In Application.OpenForms
                If TypeOf frm Is frmRecipes Then
                    Dim RS As frmRecipes = DirectCast(frm, frmRecipes)
                    RS.fpRecipe.StopCellEditing()
                    RS.fpOutputs.StopCellEditing()
                End If
            Next
            If Not IsNothing(Mixes_Screen) Then
                Mixes_Screen.fpMixFeeds.StopCellEditing()
                Mixes_Screen.fpMixOutputs.StopCellEditing()
            End If

            'Reset units
            If My.Settings.Metric Then
                Edit_Setting("Metric", False)
            Else
                Edit_Setting("Metric", True)
            End If

            'Force form redraw
            Call Application.DoEvents()

            'Also set unit setting on Settings screen
            If Not IsNothing(Program_Settings_Screen) Then
                With Program_Settings_Screen
                    ' Setting_Up is raised around the combo change so the Settings screen can tell
                    ' a code-driven change from a user change. Index 0 is metric and 1 is
                    ' non-metric.
                    .Setting_Up = True
                    If My.Settings.Metric Then
                        .cboUnits.SelectedIndex = 0
                    Else
                        .cboUnits.SelectedIndex = 1
                    End If
                    .Setting_Up = False
                End With

                'Force form redraw
                Call Application.DoEvents()
            End If
        End If

    End Sub

#End Region

#Region "Toolbar Show/Hide Clicks"

    Private Sub ToolBarToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuBtnToolbar.Click
        'Hide or show Tool Bar
        If mnuBtnToolbar.Checked Then
            mnuBtnToolbar.Checked = False
        Else
            mnuBtnToolbar.Checked = True
        End If
        ' Toolbar visibility follows the check mark and is stored as the ShowToolBar setting.
        Toolbar.Visible = mnuBtnToolbar.Checked

        'Toggle in Settings table of database
        Call Edit_Setting("ShowToolBar", mnuBtnToolbar.Checked)

    End Sub

#End Region

#Region "Status Bar Show/Hide Clicks"

    Private Sub StatusBarToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuBtnStatusBar.Click
        'Hide or show Status Bar
        If mnuBtnStatusBar.Checked Then
            mnuBtnStatusBar.Checked = False
        Else
            mnuBtnStatusBar.Checked = True
        End If
        StatusBar.Visible = mnuBtnStatusBar.Checked
    End Sub

#End Region

#Region "Import Clicks"

    Private Sub mnuBtnImportFeedAnalyses_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuBtnImportFeedAnalyses.Click

        'Call code function
        Call Import_Feed_Analyses("")

    End Sub

    Private Sub mnuBtnImportHerdData_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuBtnImportHerdData.Click

        'Show form
        Call frmCSVImport.ShowDialog()
    End Sub

#End Region

#Region "Reconciliation Clicks"

    Private Sub mnuBtnReconcile_Personal_Feedbank(ByVal sender As Object, ByVal e As EventArgs)
        'Start manual reconcile job
        Call Show_Manual_Reconcile_Screen()
    End Sub

    Private Sub mnuBtnFeedMatching_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuBtnFeedMatching.Click
        Call Show_Feed_Matching_Form()
    End Sub

    Private Sub mnuBtnReconcile_Company_Feedbanks(ByVal sender As Object, ByVal e As EventArgs)

        'Reconcile Company Feedbanks
        If My.Settings.Reconcile_Company_Feedbanks Then

            'First, need to create feedbanks file for farm
            Call Create_Reconcilable_Feedbanks_File()

            'Check for any farm feeds that can be reconciled
            Dim Farm_Feeds_To_Reconcile As List(Of clsFeedbankFeed) = Get_Reconcilable_Farm_Feeds()
            ' MDI children are closed first so open screens do not keep showing feeds the
            ' reconcile may change. Each close error is swallowed so one form cannot stop the
            ' others from closing.
            If Farm_Feeds_To_Reconcile.Count > 0 Then
                'Close all child windows at this point in case user is expecting farm feed changes from reconciling to feedbank
                For Each frm As Form In MainForm.MdiChildren
                    Try
                        frm.Close()
                    Catch ex As Exception

                    End Try
                Next

                'Start Reconcile Company Feedbanks form
                With New frmReconcileCompanyFeedbanks(Farm_Feeds_To_Reconcile)
                    .ShowDialog()
                End With
            Else
                MsgBox(RM.GetString("There are no reconcilable feeds on this farm."), MsgBoxStyle.Information, _
                   RM.GetString("Reconcile Company Feedbanks"))
            End If

        End If
    End Sub

    Private Sub mnuBtnReconcileFarmFeedPrices_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuBtnReconcileFarmFeedPrices.Click

        'first make sure info about current company feed prices has been saved
        If Feed_Price_Reconciling_Info_Exists() Then

            'Next, ensure that things are up to date
            Call Check_For_Pricing_File_Updates(True)

            'Load the feed prices data into memory
            Call Load_Feed_Prices_File()

            'Check for any farm feeds that can be reconciled
            Try
                Dim Farm_Feed_Prices_To_Reconcile As clsFeedPrices = Get_Farm_Feeds_To_Reconcile_Prices(Company_Feed_Prices)
                If Farm_Feed_Prices_To_Reconcile.FeedPrices.Count > 0 Then

                    'Check if reconciling is set to Invisible
                    If My.Settings.FPs_Reconcile_Type = "INVISIBLE" Then
                        'Just do it -- no need to show form
                        Call Reconcile_Farm_Feed_Prices(Farm_Feed_Prices_To_Reconcile)

                        'Advise user that pricing updates have been made
                        MsgBox(RM.GetString("Farm feed prices have been updated."), MsgBoxStyle.Information, _
                           RM.GetString("Reconcile Farm Feed Prices"))
                    Else
                        'Show form
                        Reconcile_Farm_Feeds_Pricing_Screen = New frmReconcileFeedPricing(Farm_Feed_Prices_To_Reconcile, _
                                                                                          My.Settings.FPs_Reconcile_Type)
                    End If

                Else
                    MsgBox(RM.GetString("There are no feed prices to reconcile on this farm."), MsgBoxStyle.Information, _
                       RM.GetString("Reconcile Farm Feed Prices"))
                End If
            Catch ex As Exception
                MsgBox(RM.GetString("An error occurred while reconciling farm feed prices.") & vbNewLine & vbNewLine _
                       & RM.GetString("Message") & ":  " & ex.Message, MsgBoxStyle.Information, _
                       RM.GetString("Reconcile Farm Feed Prices"))
            End Try

        End If


    End Sub

    Private Sub mnuBtnReconcileFeedbanks_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuBtnReconcileFeedbanks.Click

        'Reconcile Feedbanks
        If Feedbanks_Reconciling_Info_Exists() Then
            Check_For_Company_Feedbank_Updates(True, True)
        End If
    End Sub

#End Region

#Region "CPM Clicks"

    Private Sub mnuBtnImportCPMSessionFile_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuBtnImportCPMSessionFile.Click
        'Call function
        Call Import_CPM_Files()

    End Sub

#End Region

#Region "CNCPS Clicks"

    Private Sub mnuBtnImport_CNCPS_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuBtnImport_CNCPS.Click
        'Call function
        Call Import_CNCPS_Farm_File()
    End Sub

#End Region

#Region "dotDairy Clicks"

    Private Sub mnuBtnImport_dotDairy_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuBtnImport_dotDairy.Click

        'Call function
        Call Load_dotCattle_Dairy_Farm("")

    End Sub

#End Region

#Region "dotCattle Clicks"

    Private Sub mnuBtnImport_dotCattle_Click(ByVal sender As Object, ByVal e As EventArgs)

        'Call function
        Call Load_dotCattle_Farm("")

    End Sub

#End Region

#Region "Feed Pricing Button Clicks"

    Private Sub mnuBtnFeedCT_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuBtnFeedCT.Click
        'Call code
        Call Show_Feed_Comparison_Tool()
    End Sub

    Private Sub mnuBtnFPA_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuBtnFPA.Click
        Call Show_Feed_Pricing_Form(CType(Nothing, List(Of clsFeed)), Nothing, Nothing, True)
    End Sub

#End Region

#Region "LMI Export Clicks"

    Private Sub mnuBtnExportToLMI_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuBtnExportToLMI.Click
        'Show LMI Export screen
        Call Show_LMI_Export_Screen()

    End Sub

#End Region

#Region "Feedsheet Export Clicks"

    Private Sub mnuBtnExportToFeedsheets_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuBtnExportToFeedsheets.Click

        'Show Feedsheet Export screen
        Call Show_Feedsheets_Export_Screen()

    End Sub

#End Region

#Region "Special Operations Clicks"

    Private Sub mnuBtnSpecialOp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuBtnSpecialOp.Click

        'Show Special Operations screen
        Call Show_Special_Operations_Screen()

    End Sub

#End Region

#Region "JALNENEX Downloads Clicks"

    Private Sub mnuBtnJALNENEXDownloads_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuBtnJALNENEXDownloads.Click
        'Show JALNENEX Downloads screen
        JALNENEX_Downloads = New frmJALNENEX_Downloads(JALNENEX_Downloads_Enum.None)
        JALNENEX_Downloads.ShowDialog()

    End Sub

#End Region

#Region "Multi-Group Optimizer Clicks"

    Private Sub mnuBtnMultiGroupOptimizer_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuBtnMultiGroupOptimizer.Click
        'Call code function
        Call Show_Multi_Group_Optimizer_Screen()

    End Sub

#End Region

#Region "Window Menu"

#Region "Arrangement Clicks"

    Private Sub CascadeToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuBtnCascade.Click

        'Set layout to Cascade
        LayoutMdi(MdiLayout.Cascade)

    End Sub

    Private Sub TileVerticalToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuBtnTileVertical.Click

        'Set layout to Tile Vertical
        LayoutMdi(MdiLayout.TileVertical)

    End Sub

    Private Sub TileHorizontalToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuBtnTileHorizontal.Click

        'Set layout to Tile Horizontal
        LayoutMdi(MdiLayout.TileHorizontal)

    End Sub

    Private Sub ArrangeIconsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuBtnArrangeIcons.Click

        'Arrange icons
        LayoutMdi(MdiLayout.ArrangeIcons)

    End Sub

    ''' <summary>
    ''' MdiChildren returns an array, so closing forms inside the loop does not disturb the
    ''' iteration.
    ''' </summary>
    Private Sub CloseAllToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuBtnCloseAllWindows.Click

        'Close all sub-windows
        For Each frm As Form In Me.MdiChildren
            frm.Close()
        Next

    End Sub

#End Region

#Region "Window Clicks"

    Private Sub mnuWin_Farm_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuWin_Farm.Click

        'Show Farm Screen
        Call Show_Farm_Screen()

    End Sub

    Private Sub mnuWin_Locations_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuWin_Locations.Click

        'Show Locations Screen
        Call Show_Locations_Screen()

    End Sub

    Private Sub mnuWin_Cattle_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuWin_Cattle.Click

        'Show Cattle Screen
        Call Show_Cattle_Screen()

    End Sub

    Private Sub mnuWin_Feeds_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuWin_Feeds.Click

        'Show Feeds Screen
        Call Show_Farm_Feeds_Screen()

    End Sub

    Private Sub mnuWin_Mixes_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuWin_Mixes.Click

        'Show Mixes Screen
        Call Show_Mixes_Screen("")

    End Sub

    Private Sub mnuWin_Recipes_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuWin_Recipes.Click
        'Show Recipes Screen
        Call Show_Recipes_Screen("", "", "")
    End Sub

    Private Sub mnuWin_Settings_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuWin_Settings.Click
        'Show Settings Screen
        Call Show_Program_Settings_Screen()
    End Sub

#End Region

#End Region

#Region "Help Menu"

    Private Sub mnuBtnViewQuickStartGuide_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuBtnViewQuickStartGuide.Click
        ' Download is a WithEvents field, so assigning the dialog here is what routes
        ' Download_Complete to the handler below.
        Dim PathAndFile As String = Documents_Folder_Path & "/JALNENEX.Cattle.Pro Manual.chm"
        If Not File.Exists(PathAndFile) Then
            'Guide not found - see if they want to download it
            If MsgBox(RM.GetString("The JALNENEX.Cattle.Pro Users Guide is not currently installed.") & "  " _
                & RM.GetString("Would you like to download it now?"), MsgBoxStyle.Question + MsgBoxStyle.YesNo, _
                RM.GetString("Download JALNENEX Users Guide?")) = MsgBoxResult.No Then Exit Sub

            'Initialize and start the download of the file from JALNENEX
            Dim Download_Specs As New clsJALNENEX_Download_S3(JALNENEX_Downloads_Enum.JALNENEX_Cattle_Pro_Users_Guide)
            Download = New frmDownload_Dialog(Download_Specs)
            Call Application.DoEvents()
        End If

        'Exit if file not found
        If Not File.Exists(PathAndFile) Then Exit Sub

        'OK - Guide downloaded - show it
        Call Show_Users_Guide(curScreen)


    End Sub

#Region "Download Module"

    'The download form for JALNENEX

    'Subroutine run when the download is complete
    Private Sub Download_Download_Complete(ByVal sender As Object, ByVal e As EventArgs) Handles Download.Download_Complete
        ' Result and file path are read from sender before Download is closed and cleared.
        Dim Download_Result = DirectCast(sender, frmDownload_Dialog).Download_Result
        Dim Local_File_Path_Name = DirectCast(sender, frmDownload_Dialog).Download_Specs.LocalFilePathName

        'Close the window
        Try
            Download.Close()
        Catch ex As Exception

        Finally
            Download = Nothing
        End Try

        'If downloaded file is the Users Guide, check Download_Result.
        'If it doesn't equal OK, delete the file.
        With DirectCast(sender, frmDownload_Dialog)
            ' The title is compared with the same localized string, so the Users Guide spec must
            ' use this RM lookup for its Title. A result other than "OK" deletes the file, so a
            ' partial guide cannot pass the File.Exists check later.
            If .Download_Specs.Title = RM.GetString("JALNENEX.Cattle.Pro Users Guide") Then
                If Download_Result <> "OK" Then
                    Try
                        File.Delete(Local_File_Path_Name)
                    Catch ex As Exception

                    End Try
                End If
            End If
        End With

    End Sub

#End Region

    Private Sub mnuBtnGoToJALNENEX_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuBtnGoToJALNENEX.Click

        Try
            ' Process.Start with a URL opens it in the default browser. Any failure is reported as
            ' a message, not raised.
            System.Diagnostics.Process.Start("https://www.vendor.example/")
        Catch ex As Exception
            MsgBox(RM.GetString("Could not open link.") & "  " _
                   & RM.GetString("Please ensure that you have a valid internet connection, and try again."), _
                MsgBoxStyle.Information, RM.GetString("Cannot Open JALNENEX Site"))
        End Try

    End Sub

    Private Sub mnuBtnGoToBlog_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuBtnGoToBlog.Click
        'Open JALNENEX Blog
        Try
            System.Diagnostics.Process.Start("https://www.vendor.example/blog/")
        Catch ex As Exception
            MsgBox(RM.GetString("Could not open link.") & "  " _
                   & RM.GetString("Please ensure that you have a valid internet connection, and try again."), _
                MsgBoxStyle.Information, RM.GetString("Cannot Open JALNENEX Site"))
        End Try

    End Sub

    Private Sub mnuBtnGoToFacebookJALNENEX_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuBtnGoToFacebookJALNENEX.Click

        'Open Facebook
        Try
            System.Diagnostics.Process.Start("https://www.facebook.com/vendorpage/")
        Catch ex As Exception
            MsgBox(RM.GetString("Could not open link.") & "  " _
                   & RM.GetString("Please ensure that you have a valid internet connection, and try again."), _
                MsgBoxStyle.Information, RM.GetString("Cannot Open JALNENEX Facebook Page"))
        End Try

    End Sub

    Private Sub mnuBtnJALNENEXRemoteSupport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuBtnJALNENEXRemoteSupport.Click

        'Start up JALNENEX Remote Support for Customers
        Dim AMTSRSStart As String = My.Application.Info.DirectoryPath & "\JALNENEX.Remote Support.exe"
        Dim AMTSRS As New Diagnostics.Process
        Try
            AMTSRS.StartInfo.FileName = AMTSRSStart
            AMTSRS.StartInfo.WindowStyle = Diagnostics.ProcessWindowStyle.Normal
            AMTSRS.Start()
        Catch ex As Exception
            MsgBox(RM.GetString("An error occurred while trying to run Remote Support.") & "  " _
                   & RM.GetString("Please contact JALNENEX and provide the following information:") & vbNewLine & vbNewLine & RM.GetString("Message") & ":  " _
                   & ex.Message & vbNewLine & RM.GetString("Stack Trace") & ":  " & ex.StackTrace, MsgBoxStyle.Information, _
                   RM.GetString("Error Running Remote Support"))
        End Try

    End Sub

    Private Sub mnuBtnCheckForUpdates_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuBtnCheckForUpdates.Click
        'Check for program or file updates
        Call Check_For_Program_and_File_Updates_S3(True)
    End Sub

    Private Sub mnuBtnViewUpdatesList_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuBtnViewUpdatesList.Click
        'Show Updates list
        JALNENEX_Messages = New frmJALNENEX_Messages(JALNENEX_Messages_Enum.Updates_List)
        JALNENEX_Messages.ShowDialog()
    End Sub

    Private Sub mnuBtnViewJALNENEXMessages_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuBtnViewJALNENEXMessages.Click
        'Show all JALNENEX Messages
        JALNENEX_Messages = New frmJALNENEX_Messages(JALNENEX_Messages_Enum.All)
        JALNENEX_Messages.ShowDialog()
    End Sub

    Private Sub mnuBtnAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBtnAbout.Click

        'Show About Box form
        AboutForm = New frmAboutBox
        AboutForm.ShowDialog(Me)

    End Sub

#End Region

#Region "Progress Bar Functions"

    ''' <summary>
    ''' The bar starts at 1 rather than 0 because SetStatusBar hides it whenever Value is 0 or 100.
    ''' SetStatusBar is called before InProgress is set, since it returns at once while InProgress
    ''' is True.
    ''' </summary>
    Public Sub StartProgress(ByVal Info As String, Optional ByVal maxVal As Integer = 100)

        'Start the progress bar
        With Me.itemProgressBar
            .Maximum = maxVal
            .Value = 1
            .Visible = True
            'Force form redraw
            Call Application.DoEvents()

            'Set other fields
            labelStatus.Text = Info
            labelStatus.TextAlignment = StringAlignment.Near

            'Force form redraw
            Call Application.DoEvents()
        End With


        'Set status bar and flag progress as running
        Call SetStatusBar()
        InProgress = True

    End Sub

    ''' <summary>
    ''' The call is ignored while the bar is hidden, that is, outside StartProgress and EndProgress.
    ''' An empty Info keeps the current status text.
    ''' </summary>
    Public Sub IncrementProgress(ByVal amt As Integer, ByVal Optional Info As String = "")

        Dim a As Integer, Count As Integer, c As Integer    'counters

        'Be sure progress bar is visible
        If Not (Me.itemProgressBar.Visible) Then Exit Sub

        'Set Program Status message if message passed
        If Info <> "" Then labelStatus.Text = Info

        'Increment progress
        If Me.itemProgressBar.Value + amt < itemProgressBar.Maximum Then
            'Adjust progress relative to change
            For a = itemProgressBar.Value To itemProgressBar.Value + amt

                'Wait a moment between steps
                For Count = 0 To 1000
                Next Count

                'Increase value
                Me.itemProgressBar.Value = a

                'Wait a LITTLE with each increment
                Threading.Thread.Sleep(1)

            Next a
        Else
            'Add a little more to progress bar as "finisher"
            Dim Setback As Integer = CInt(0.75 * Me.itemProgressBar.Value)
            ' Setback is three quarters of the value before the run to the end, with a floor of 1
            ' so the bar never reaches 0 and gets hidden. For example, Value 80 and Maximum 100
            ' runs 80 to 99, then drops back to 60.
            If Setback < 1 Then Setback = 1
            For c = itemProgressBar.Value To itemProgressBar.Maximum - 1

                'Wait a moment between steps
                For Count = 0 To 1000
                Next Count

                'Increase value
                Me.itemProgressBar.Value = c

                'Wait a LITTLE with each increment
                Threading.Thread.Sleep(1)

            Next

            'Set progress back a bit
            Me.itemProgressBar.Value = Setback
            'Force form redraw
            Call Application.DoEvents()
        End If
    End Sub

    ''' <summary>
    ''' A curVal above newMax is dropped to 0, and a curVal of 0 or below leaves the bar at 0. Value
    ''' is zeroed before Maximum changes so an old value cannot sit above a smaller new maximum.
    ''' </summary>
    Public Sub Reset_Progress_Max(ByVal newMax As Integer, Optional ByVal curVal As Integer = 0, Optional ByVal newInfo As String = "")
        'Make sure current value does not exceed new Max
        If curVal > newMax Then curVal = 0

        'Set new info if indicated
        If newInfo <> "" Then labelStatus.Text = newInfo

        'Set up progress bar
        Me.itemProgressBar.Value = 0
        Me.itemProgressBar.Maximum = newMax
        If curVal > 0 Then Me.itemProgressBar.Value = curVal

        'Force form redraw
        Call Application.DoEvents()

    End Sub

    Public Sub UpdateProgressMsg(ByVal Info As String)

        'Just update message - called from another class
        labelStatus.Text = Info

        'Force form redraw
        Call Application.DoEvents()

    End Sub

    ''' <summary>
    ''' A hidden bar means nothing is running, so only the status text is cleared.
    ''' </summary>
    Public Sub EndProgress(ByVal Optional closingMsg As String = "")

        'If the progress bar is not visible, then the program is idle.  In this case, just clear the status field
        'and exit (note that the progress bar is only visible when in use).
        If Not (Me.itemProgressBar.Visible) Then
            labelStatus.Text = ""

            'Force form redraw
            Call Application.DoEvents()
            Exit Sub
        End If

        'Otherwise, need to finish progress bar
        Dim b As Integer    'counter

        ' Closing the progress bar steps the value up to 100 before hiding it, then zeroes it. As
        ' a result SetStatusBar sees an idle bar.
        For b = Me.itemProgressBar.Value To 100

            'Wait a moment between steps
            Dim Count As Integer
            For Count = 0 To 1000
            Next Count

            Me.itemProgressBar.Value = b

        Next b
        Me.itemProgressBar.Visible = False

        'Clear Progress Bar and update
        Me.itemProgressBar.Value = 0

        'Force form redraw
        Call Application.DoEvents()

        'Set Program Status message if message passed
        If closingMsg = "" Then
            labelStatus.Text = ""
        Else
            labelStatus.Text = closingMsg
            Call Application.DoEvents()

            'Keep text a bit after showing to allow read/view time
            Threading.Thread.Sleep(1000)
            labelStatus.Text = ""
        End If

        'Force form redraw
        Call Application.DoEvents()

        'Set global flags
        InProgress = False

        'Set Status update to normal
        Call SetStatusBar()

    End Sub

    Public Sub SetStatusBar()

        'Don't allow status bar set while in progress
        If InProgress Then Exit Sub

        'Set progress bar visibility if not in progress
        If Me.itemProgressBar.Value = 0 Then
            Me.itemProgressBar.Visible = False
            labelStatus.Text = ""
        ElseIf Me.itemProgressBar.Value = 100 Then
            Me.itemProgressBar.Visible = False
            labelStatus.Text = ""
        Else
            Me.itemProgressBar.Visible = True
        End If

        'Set other fields
        labelDateTime.Text = "   " & Format(Now, "Long Date") & "   " & Format(Now, "Short Time")

        'Set Version Number
        labelVersionNum.Text = " v. " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." _
                & My.Application.Info.Version.Build
        ' Revision is appended only when above 0. For example, 3.2.15 stays as is, but revision 4
        ' shows 3.2.15.4.
        If My.Application.Info.Version.Revision > 0 Then
            With labelVersionNum
                .Text &= "." & My.Application.Info.Version.Revision
            End With
        End If

        'Force form redraw
        Call Application.DoEvents()

    End Sub

    ''' <summary>
    ''' While idle this refreshes the clock, version and bar visibility. During progress it leaves
    ''' the status bar alone.
    ''' </summary>
    Private Sub statusTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles statusTimer.Tick
        'If not in progress, set status bar properly
        If Not InProgress Then Call SetStatusBar()

    End Sub

#End Region

#Region "Recipes Menus/Buttons Set Up"

    ''' <summary>
    ''' Both the menu and the toolbar lists are cleared and rebuilt with matching items. With
    ''' Multiple_Recipe_Screens off they stay empty, so the Recipes buttons open the single screen
    ''' directly.
    ''' </summary>
    Public Sub Set_Up_Recipes_Menu_and_Button()

        'Variables
        Dim Rcp_Name As String, Rcp_ID As String
        Dim UNASSIGNED_Created As Boolean = False

        'Clear menus
        With mnuBtnRecipes
            .SubItems.Clear()
        End With

        With tbtnRecipes
            .SubItems.Clear()
        End With

        'Create new menu/button lists
        Dim mnDD As DevComponents.DotNetBar.ButtonItem
        Dim tbDD As DevComponents.DotNetBar.ButtonItem
        If My.Settings.Multiple_Recipe_Screens Then
            For Each frm As Form In Application.OpenForms
                If TypeOf frm Is frmRecipes Then
                    'Get current recipe name and info
                    Rcp_Name = DirectCast(frm, frmRecipes).Recipe
                    Rcp_ID = DirectCast(frm, frmRecipes).ID

                    'Create new menu items
                    mnDD = New DevComponents.DotNetBar.ButtonItem
                    tbDD = New DevComponents.DotNetBar.ButtonItem
                    ' A recipe screen whose Recipe is "NONE" is listed as Unassigned with Tag
                    ' "UNASSIGNED". Other screens show "Name (ID)" with the ID as Tag. Every
                    ' matching open screen gets its own entry.
                    If Rcp_Name <> "NONE" Then
                        mnDD.Text = Rcp_Name & " (" & Rcp_ID & ")"
                        mnDD.Tag = Rcp_ID
                        tbDD.Text = Rcp_Name & " (" & Rcp_ID & ")"
                        tbDD.Tag = Rcp_ID
                    Else
                        mnDD.Text = RM.GetString("Unassigned")
                        mnDD.Tag = "UNASSIGNED"
                        tbDD.Text = RM.GetString("Unassigned")
                        tbDD.Tag = "UNASSIGNED"
                        UNASSIGNED_Created = True
                    End If

                    'Add click event handlers
                    AddHandler mnDD.Click, AddressOf Recipes_Screen_Click
                    AddHandler tbDD.Click, AddressOf Recipes_Screen_Click

                    'Add items to recipes menu/button
                    mnuBtnRecipes.SubItems.Add(mnDD)
                    tbtnRecipes.SubItems.Add(tbDD)
                End If
            Next

            'Add new recipe screen option if UNASSIGNED is not among the entries
            If UNASSIGNED_Created = False Then
                If mnuBtnRecipes.SubItems.Count > 0 Then
                    'Create new menu items
                    mnDD = New DevComponents.DotNetBar.ButtonItem
                    mnDD.Text = RM.GetString("New Recipes Screen")
                    mnDD.Tag = "NEW"
                    tbDD = New DevComponents.DotNetBar.ButtonItem
                    tbDD.Text = RM.GetString("New Recipes Screen")
                    tbDD.Tag = "NEW"

                    'Add click event handlers
                    AddHandler mnDD.Click, AddressOf Recipes_Screen_Click
                    AddHandler tbDD.Click, AddressOf Recipes_Screen_Click

                    'Add new item to recipes menu/button
                    mnuBtnRecipes.SubItems.Add(mnDD)
                    tbtnRecipes.SubItems.Add(tbDD)
                End If
            End If
        End If

        'Add separator to toolbar
        tbtnRecipes.BeginGroup = True

        'Force form redraw
        System.Windows.Forms.Application.DoEvents()
    End Sub

#End Region

End Class

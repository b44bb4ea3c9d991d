Imports System.Windows.Forms

Partial Public Class frmSettings
    Inherits System.Windows.Forms.Form

#Region "Company Info"

    ''' <summary>
    ''' Setting the primary ID refreshes both ID fields, both buttons and both pictures. The
    ''' secondary handler refreshes only its own.
    ''' </summary>
    Private Sub btnSetCompanyID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetCompanyID.Click

        'Set the company ID
        SetRemoveCompanyID(True)

        'Re-set Text fields
        txtCompanyID.Text = CompanyID
        txtSecondaryCompanyID.Text = SecondaryCompanyID

        ' In Visual Basic a Nothing string compares equal to "". This test and the
        ' String.IsNullOrEmpty test in the secondary handler therefore treat an unset ID alike.
        If CompanyID = "" Then btnSetCompanyID.Text = RM.GetString("Set Company ID") Else btnSetCompanyID.Text = RM.GetString("Reset Company ID")
        If SecondaryCompanyID = "" Then btnSetSecondaryCompanyID.Text = RM.GetString("Set Company ID") Else btnSetSecondaryCompanyID.Text = RM.GetString("Reset Company ID")

        'Reset logo buttons
        'Does user have custom logo?
        If CompanyID <> "" Then
            ' Replace removes every "_ADMIN" in the ID, so an admin ID gets the logo label of its
            ' base company, e.g. "ABC_ADMIN" becomes "ABC".
            Dim Temp_Company_Item As String = CompanyID.Replace("_ADMIN", "")
            If Companies.Contains(Temp_Company_Item) Then
                btnUseLogo.Text = Temp_Company_Item & " " & RM.GetString("Logo")
            Else
                btnUseLogo.Text = RM.GetString("Use JALNENEX Logo")
            End If
        Else
            btnUseLogo.Text = RM.GetString("Use JALNENEX Logo")
        End If

        'Put new logo picture in
        picCompanyLogo.Image = ProgramLogo
        picSecondaryCompanyLogo.Image = SecondaryProgramLogo

        'Update tabs and windows dependent on company ID
        SetUp_User_Company_Info_Tabs()

    End Sub

    Private Sub btnSetSecondaryCompanyID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetSecondaryCompanyID.Click

        'Set the company ID
        SetRemoveCompanyID(False)

        'Re-set Text fields        
        txtSecondaryCompanyID.Text = SecondaryCompanyID

        If String.IsNullOrEmpty(SecondaryCompanyID) Then btnSetSecondaryCompanyID.Text = RM.GetString("Set Company ID") Else btnSetSecondaryCompanyID.Text = RM.GetString("Reset Company ID")

        'Put new logo picture in  
        picSecondaryCompanyLogo.Image = SecondaryProgramLogo

        'Update tabs and windows dependent on company ID
        SetUp_User_Company_Info_Tabs()

    End Sub

    Private Sub btnUseLogo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUseLogo.Click

        'Use Logos
        My.Settings.UseLogos = True
        ' UseLogos is saved before Set_Program_Logos runs, so the new value is already stored when
        ' it does.
        My.Settings.Save()

        'Ensure proper. If not JALNENEX and custom logo checkbox is checked, this will correct it
        Set_Program_Logos()

        'Save change to db to avoid extensive program startup
        Edit_Setting("UseProgramLogo", My.Settings.UseLogos)

        'Set new logo
        picCompanyLogo.Image = ProgramLogo
        picSecondaryCompanyLogo.Image = SecondaryProgramLogo

        'Advertise upgrade to users
        If IsNothing(LicInfo) Then
            ' The notice appears only when LicInfo is Nothing and the ID is blank or not listed in
            ' Companies.
            If CompanyID = "" OrElse Not Companies.Contains(CompanyID) Then
                MsgBox(RM.GetString("A company logo can be added to the program.") & "  " &
                       RM.GetString("Please contact JALNENEX for further details."), MsgBoxStyle.Information,
                       RM.GetString("Company Logo Addition"))
            End If
        End If

    End Sub

    ''' <summary>
    ''' ProgramLogo is cleared and UseLogos saved as False before Set_Program_Logos runs. The
    ''' picture boxes are filled only afterwards, from whatever it leaves.
    ''' </summary>
    Private Sub btnNoLogo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNoLogo.Click

        'Remove program logo
        ProgramLogo = Nothing
        My.Settings.UseLogos = False
        My.Settings.Save()

        'Save change to db to avoid extensive program startup
        Edit_Setting("UseProgramLogo", My.Settings.UseLogos)

        'Set new logo
        Set_Program_Logos()
        picCompanyLogo.Image = ProgramLogo
        picSecondaryCompanyLogo.Image = SecondaryProgramLogo

    End Sub

#End Region

#Region "Forage Utilities Settings"

    Private Sub cboUnits_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboUnits.SelectedIndexChanged

        If Not Setting_Up Then
            ' Index 0 is metric. Any other index, including -1 when nothing is selected, is stored
            ' as imperial.
            If cboUnits.SelectedIndex = 0 Then 'metric
                Edit_Setting("Metric", True)
            Else 'imperial
                Edit_Setting("Metric", False)
            End If
            ' Program_Settings_Screen can be Nothing here, and the check keeps that from raising a
            ' NullReferenceException.
            If Program_Settings_Screen IsNot Nothing Then Program_Settings_Screen.BringToFront()
        End If

    End Sub

    Private Sub cboEnergyUnits_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboEnergyUnits.SelectedIndexChanged

        ' Stores the displayed item text, not its index.
        If Not Setting_Up Then Edit_Setting("EnergyUnits", cboEnergyUnits.Text)

    End Sub

#End Region

#Region "Feed Management Settings"

    Private Sub txtCurrencyUnits_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCurrencyUnits.TextChanged
        ' Blank or whitespace-only text is never stored; the last non-blank value stays.
        ' TextChanged fires on each keystroke, so typing "EUR" stores "E", "EU" and then "EUR".
        ' Outer spaces are dropped: " $ " is stored as "$".
        If Not Setting_Up AndAlso Trim(txtCurrencyUnits.Text).Length > 0 Then
            Edit_Setting("CurrencyUnits", Trim(txtCurrencyUnits.Text))
        End If
    End Sub

    Private Sub txtMinorCurrencyUnits_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMinorCurrencyUnits.TextChanged
        ' Same rule as the main currency name: only trimmed, non-blank text is stored, once per
        ' keystroke.
        If Not Setting_Up AndAlso Trim(txtMinorCurrencyUnits.Text).Length > 0 Then
            Edit_Setting("MinorCurrencyUnits", Trim(txtMinorCurrencyUnits.Text))
        End If
    End Sub

    '*** Decimal Formats ***

    Private Sub cboForageDecFormat_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboForageDecFormat.SelectedIndexChanged
        ' Every open frmRecipes is redrawn with its current workingC.ID, so its amounts show the
        ' new decimal format at once. The concentrate, mineral and composite handlers below follow
        ' the same save-then-redraw order.
        If Not Setting_Up Then
            Edit_Setting("ForagesDecimalStr", Get_Decimal_Format(cboForageDecFormat.SelectedIndex))
            For Each frm As Form In Application.OpenForms()
                If TypeOf frm Is frmRecipes Then
                    With CType(frm, frmRecipes)
                        .Update_Recipes_Screen(.workingC.ID, True)
                    End With
                End If
            Next
        End If
    End Sub

    Private Sub cboConcDecFormat_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboConcDecFormat.SelectedIndexChanged
        If Not Setting_Up Then
            Edit_Setting("ConcDecimalStr", Get_Decimal_Format(cboConcDecFormat.SelectedIndex))
            For Each frm As Form In Application.OpenForms()
                If TypeOf frm Is frmRecipes Then
                    With CType(frm, frmRecipes)
                        .Update_Recipes_Screen(.workingC.ID, True)
                    End With
                End If
            Next
        End If
    End Sub

    Private Sub cboMinDecFormat_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMinDecFormat.SelectedIndexChanged
        If Not Setting_Up Then
            Edit_Setting("MinVitDecimalStr", Get_Decimal_Format(cboMinDecFormat.SelectedIndex))
            For Each frm As Form In Application.OpenForms()
                If TypeOf frm Is frmRecipes Then
                    With CType(frm, frmRecipes)
                        .Update_Recipes_Screen(.workingC.ID, True)
                    End With
                End If
            Next
        End If
    End Sub

    Private Sub cboCompDecFormat_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCompDecFormat.SelectedIndexChanged
        If Not Setting_Up Then
            Edit_Setting("CompositesDecimalStr", Get_Decimal_Format(cboCompDecFormat.SelectedIndex))
            For Each frm As Form In Application.OpenForms()
                If TypeOf frm Is frmRecipes Then
                    With CType(frm, frmRecipes)
                        .Update_Recipes_Screen(.workingC.ID, True)
                    End With
                End If
            Next
        End If
    End Sub

#End Region

#Region "Appearance"

    '*** Default Font ***
    Private Sub btnProgramFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProgramFont.Click

        ' Opening the dialog on the stored font means Cancel leaves the setting untouched.
        FontDialog.Font = My.Settings.ProgramFont
        If FontDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then

            'Save Font
            Edit_Setting("ProgramFont", FontDialog.Font)

            'Change label
            txtProgramFont.Font = My.Settings.ProgramFont
            ' The label is built from My.Settings after the save, so it shows what was stored. For
            ' example, Segoe UI at 9.75 reads "Segoe UI - 9.75" followed by the localized point
            ' unit.
            txtProgramFont.Text = My.Settings.ProgramFont.Name & " - " & My.Settings.ProgramFont.Size & RM.GetString("pt")

        End If

    End Sub

    '*** Row Colors ***

    Private Sub btnOddRowColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOddRowColor.Click

        ' Same pattern as the font: the dialog opens on the stored colour, and the panel reads
        ' back from My.Settings after the save.
        ColorDialog.Color = My.Settings.OddRowColor

        If ColorDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then

            'Save Color setting
            Edit_Setting("OddRowColor", ColorDialog.Color)

            'Set label back color
            panOddRowColor.BackColor = My.Settings.OddRowColor

        End If

    End Sub

    Private Sub btnEvenRowColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEvenRowColor.Click

        ColorDialog.Color = My.Settings.EvenRowColor

        If ColorDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then

            'Save Color setting
            Edit_Setting("EvenRowColor", ColorDialog.Color)

            'Set label back color
            panEvenRowColor.BackColor = My.Settings.EvenRowColor

        End If

    End Sub

    ''' <summary>
    ''' The defaults are written to My.Settings and saved, then also passed to Edit_Setting, so both
    ''' places hold the same colours.
    ''' </summary>
    Private Sub btnRowColorsDefaults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRowColorsDefaults.Click

        'Set Defaults
        My.Settings.OddRowColor = Color.AliceBlue
        My.Settings.EvenRowColor = Color.White
        My.Settings.Save()

        'Save Color setting
        Edit_Setting("OddRowColor", Color.AliceBlue)
        Edit_Setting("EvenRowColor", Color.White)

        'Set labels' back color
        panOddRowColor.BackColor = My.Settings.OddRowColor
        panEvenRowColor.BackColor = My.Settings.EvenRowColor

    End Sub

#End Region

#Region "JALNENEX.Cattle.Pro Folder Location"

    ''' <summary>
    ''' Moves the data folder by storing a new parent folder picked in the browser. Copying the
    ''' current folder there first is optional.
    ''' </summary>
    Private Sub btnSet_JALNENEX_Pro_Folder_Click(sender As System.Object, e As System.EventArgs) Handles btn_Set_JALNENEX_Pro_Folder.Click

        ' Captured before the dialog opens, so the catch block below can restore it. It is also
        ' the source of the optional copy.
        Dim Original_JALNENEX_Pro_Folder_Path As String = My.Settings.JALNENEX_dotCattle_FolderPath

        Dim Folder_Move_Attempted As Boolean = False

        With Me.FolderBrowser
            .Description = RM.GetString("Select Location of JALNENEX.Cattle.Pro Folder")
            .ShowNewFolderButton = True
            .RootFolder = Environment.SpecialFolder.MyComputer
            .SelectedPath = Original_JALNENEX_Pro_Folder_Path
        End With

        ' The chosen folder must be the parent of JALNENEX.Cattle.Pro. Selecting D:\Data makes the
        ' target D:\Data\JALNENEX.Cattle.Pro.
        If FolderBrowser.ShowDialog = Windows.Forms.DialogResult.OK Then

            'Double-check that user has chosen the right thing
            If FolderBrowser.SelectedPath.Contains("JALNENEX.Cattle.Pro") Then
                ' The match is case-sensitive and applies anywhere in the path, so
                ' D:\Data\JALNENEX.Cattle.Pro\Sub is refused too. Nothing has been changed when
                ' this exits.
                MsgBox(RM.GetString("The folder you select should be the one that contains the folder:") & vbNewLine &
                       vbNewLine & vbTab & "'" & "JALNENEX.Cattle.Pro'" & vbNewLine &
                       vbNewLine & RM.GetString("It should not BE that folder or be inside of that folder.") &
                       vbNewLine & vbNewLine &
                       vbNewLine & RM.GetString("Please try again or contact JALNENEX if you have any questions."),
                        MsgBoxStyle.Information + MsgBoxStyle.OkOnly, RM.GetString("Invalid Folder Selection"))
                Exit Sub
            End If

            'Confirm change
            If MsgBox(RM.GetString("Are you sure you want to set the location of the folder to") & ":" & vbNewLine &
                      vbNewLine & vbTab & FolderBrowser.SelectedPath,
                      MsgBoxStyle.YesNo + MsgBoxStyle.Information, RM.GetString("Confirm Folder Move")) = MsgBoxResult.Yes Then

                'Attempt to move JALNENEX Pro Folder
                Dim New_JALNENEX_Pro_Folder_Path As String = FolderBrowser.SelectedPath & "\JALNENEX.Cattle.Pro"

                'Check first if destination .Pro folder exists
                If Not My.Computer.FileSystem.DirectoryExists(New_JALNENEX_Pro_Folder_Path) Then
                    'Confirm that user wants to proceed
                    If MsgBox(RM.GetString("There is currently no JALNENEX.Cattle.Pro folder present in the new location.") & vbNewLine &
                        RM.GetString("Would you like to try to copy your current .Pro folder there first?"),
                              MsgBoxStyle.YesNo, RM.GetString("Copy Current .Pro Folder?")) = MsgBoxResult.Yes Then

                        ' A failed or declined copy does not stop the move; the new location is
                        ' still stored below.
                        Try
                            'Try to copy the folder.. won't always work depending on permissions and security settings
                            My.Computer.FileSystem.CopyDirectory(Original_JALNENEX_Pro_Folder_Path, New_JALNENEX_Pro_Folder_Path)
                        Catch ex As Exception
                            MsgBox(RM.GetString("The attempt to copy your current JALNENEX.Cattle.Pro folder has failed.") & vbNewLine &
                                    RM.GetString("Default folders will be created instead.") & "  " &
                                    RM.GetString("You can manually copy the current .Pro folder to the new location on your own using Windows Explorer."),
                                  MsgBoxStyle.Information, RM.GetString("JALNENEX.Cattle.Pro Folder Copy Failed"))
                        End Try
                    End If
                End If


                ' The value stored is the selected parent folder, not the JALNENEX.Cattle.Pro
                ' subfolder.
                Try
                    'Set the new folder location in My.Settings, which will initiate the .Pro folder structure copy and creation
                    Edit_Setting("JALNENEX_dotCattle_FolderPath", FolderBrowser.SelectedPath)

                    ' Set only when Edit_Setting returns without throwing, so the success message
                    ' below appears only then.
                    Folder_Move_Attempted = True

                Catch ex As Exception

                    ' ex.Message is shown before the original path is written back and saved
                    ' directly in My.Settings.
                    MsgBox(RM.GetString("The following error occured trying to move the JALNENEX 'dotCattle' folder:") & "  " & vbNewLine & vbNewLine &
                           ex.Message & vbNewLine & vbNewLine &
                           RM.GetString("Thus the folder move has been canceled."), MsgBoxStyle.Critical,
                           RM.GetString("Error Moving .Cattle Folder"))

                    'Set My.Settings back to original location
                    My.Settings.JALNENEX_dotCattle_FolderPath = Original_JALNENEX_Pro_Folder_Path
                    My.Settings.Save()

                    'Put back the .Pro folder structure in the original location
                    Set_dot_Pro_Folder_Structure()

                End Try

                'Set the textbox text
                lblJALNENEXFolder.Text = My.Settings.JALNENEX_dotCattle_FolderPath

                'Show the user the new location
                If Folder_Move_Attempted Then
                    MsgBox(RM.GetString("Your JALNENEX.Cattle.Pro folder location has been set to:") & vbNewLine & vbNewLine & vbTab & My.Settings.JALNENEX_dotCattle_FolderPath, MsgBoxStyle.Information, RM.GetString("JALNENEX.Cattle.Pro Folder Location Moved"))
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Same move as the browser version, but with a typed path checked by IsValidFileNameOrPath.
    ''' Invalid or refused paths ask again instead of ending.
    ''' </summary>
    Private Sub btn_Set_JALNENEX_Pro_Folder_Manually_Click(sender As System.Object, e As System.EventArgs) Handles btn_Set_JALNENEX_Pro_Folder_Manually.Click

        Dim Original_JALNENEX_Pro_Folder_Path As String = My.Settings.JALNENEX_dotCattle_FolderPath

        Dim Folder_Move_Attempted As Boolean = False

        ' The loop ends only when Edit_Setting returns without error, when the user answers No to
        ' the confirmation, or on cancel. Any other outcome brings the prompt back, again offering
        ' the original path as its default.
        While Not Folder_Move_Attempted

            'Get new file path
            Dim NewFileName As String = InputBox(RM.GetString("Enter the new path of the JALNENEX.Cattle.Pro Folder"), RM.GetString("Set Location of JALNENEX.Cattle.Pro Folder"), Original_JALNENEX_Pro_Folder_Path)
            ' InputBox returns an empty string both for Cancel and for OK on an empty box. Either
            ' way the procedure ends with nothing changed.
            If NewFileName = "" Then Exit Sub  'User pressed cancel

            'Check validity
            If Not IsValidFileNameOrPath(NewFileName) Then
                MsgBox(RM.GetString("The path you entered is not valid.") & "  " & RM.GetString("Please try again."), MsgBoxStyle.Information, RM.GetString("Invalid Folder Selection"))
                Continue While
            Else

                'Double-check that user has chosen the right thing
                If NewFileName.Contains("JALNENEX.Cattle.Pro") Then
                    MsgBox(RM.GetString("The folder you select should be the one that contains the folder:") & vbNewLine &
                           vbNewLine & vbTab & "'" & "JALNENEX.Cattle.Pro'" & vbNewLine &
                           vbNewLine & RM.GetString("It should not BE that folder or be inside of that folder.") &
                           vbNewLine & vbNewLine &
                           vbNewLine & RM.GetString("Please try again or contact JALNENEX if you have any questions."),
                            MsgBoxStyle.Information + MsgBoxStyle.OkOnly, RM.GetString("Invalid Folder Selection"))
                    Continue While
                End If

                'Confirm change
                If MsgBox(RM.GetString("Are you sure you want to set the location of the folder to") & ":" & vbNewLine &
                          vbNewLine & vbTab & NewFileName,
                          MsgBoxStyle.YesNo + MsgBoxStyle.Information, RM.GetString("Confirm Folder Move")) = MsgBoxResult.Yes Then

                    'Attempt to move JALNENEX Pro Folder
                    Dim New_JALNENEX_Pro_Folder_Path As String = NewFileName & "\JALNENEX.Cattle.Pro"

                    'Check first if destination .Pro folder exists
                    If Not My.Computer.FileSystem.DirectoryExists(New_JALNENEX_Pro_Folder_Path) Then
                        'Confirm that user wants to proceed
                        If MsgBox(RM.GetString("There is currently no JALNENEX.Cattle.Pro folder present in the new location.") & vbNewLine &
                            RM.GetString("Would you like to try to copy your current .Pro folder there first?"),
                                  MsgBoxStyle.YesNo, RM.GetString("Copy Current .Pro Folder?")) = MsgBoxResult.Yes Then

                            Try
                                'Try to copy the folder.. won't always work depending on permissions and security settings
                                My.Computer.FileSystem.CopyDirectory(Original_JALNENEX_Pro_Folder_Path, New_JALNENEX_Pro_Folder_Path)
                            Catch ex As Exception
                                MsgBox(RM.GetString("The attempt to copy your current JALNENEX.Cattle.Pro folder has failed.") & vbNewLine &
                                        RM.GetString("Default folders will be created instead.") & "  " &
                                        RM.GetString("You can manually copy the current .Pro folder to the new location on your own using Windows Explorer."),
                                      MsgBoxStyle.Information, RM.GetString("JALNENEX.Cattle.Pro Folder Copy Failed"))
                            End Try
                        End If
                    End If

                    Try
                        'Set the new folder location in My.Settings, which will initiate the .Pro folder structure copy and creation
                        Edit_Setting("JALNENEX_dotCattle_FolderPath", NewFileName)

                        ' If Edit_Setting throws, this line is skipped and the flag stays False.
                        ' The While loop then asks for a path again after the error message.
                        Folder_Move_Attempted = True

                    Catch ex As Exception

                        MsgBox(RM.GetString("The following error occured trying to move the JALNENEX 'dotCattle' folder:") & "  " & vbNewLine & vbNewLine &
                           ex.Message & vbNewLine & vbNewLine &
                           RM.GetString("Thus the folder move has been canceled."), MsgBoxStyle.Critical,
                           RM.GetString("Error Moving .Cattle Folder"))

                        'Set My.Settings back to original location
                        My.Settings.JALNENEX_dotCattle_FolderPath = Original_JALNENEX_Pro_Folder_Path
                        My.Settings.Save()

                        'Put back the .Pro folder structure in the original location
                        Set_dot_Pro_Folder_Structure()

                    End Try

                    'Set the textbox text
                    lblJALNENEXFolder.Text = My.Settings.JALNENEX_dotCattle_FolderPath

                    'Show the user the new location
                    If Folder_Move_Attempted Then
                        MsgBox(RM.GetString("Your JALNENEX.Cattle.Pro folder location has been set to:") & vbNewLine & vbNewLine & vbTab & My.Settings.JALNENEX_dotCattle_FolderPath, MsgBoxStyle.Information, RM.GetString("JALNENEX.Cattle.Pro Folder Location Moved"))
                    End If

                Else

                    Exit While

                End If

            End If

        End While

    End Sub

#End Region

#Region "Backup Folder Location Settings"

    ''' <summary>
    ''' Copies the data folder to a backup location, offering the last location used first. The copy
    ''' runs with overwrite set to True, so files of the same name are replaced. Files that exist
    ''' only in the old backup are kept, so a repeat backup merges into it.
    ''' </summary>
    Private Sub btn_Backup_JALNENEX_Pro_Folder_Click(sender As System.Object, e As System.EventArgs) Handles btn_Backup_JALNENEX_Pro_Folder.Click

        Dim Original_JALNENEX_Pro_Folder_Path As String = My.Settings.JALNENEX_dotCattle_FolderPath

        Dim Backup_Location As String = ""
        ' This is assigned in every branch that reaches the copy below. Each branch that would
        ' leave it unassigned ends with Exit Sub first.
        Dim New_JALNENEX_Pro_Backup_Folder_Path As String

        'Check if the user wishes to back up to the old folder again
        Dim Backup_To_Old_Folder As Boolean = False
        ' The earlier location is offered whether or not its JALNENEX.Cattle.Pro subfolder still
        ' exists. Only the wording of the question changes.
        If My.Settings.JALNENEX_Cattle_Pro_Backup_Path <> "" Then
            'Folder exists?
            If My.Computer.FileSystem.DirectoryExists(My.Settings.JALNENEX_Cattle_Pro_Backup_Path & "\JALNENEX.Cattle.Pro") Then
                If MsgBox(RM.GetString("Your previous backup of the JALNENEX.Cattle.Pro folder was saved in the following location:") & vbNewLine &
                          vbNewLine & vbTab & My.Settings.JALNENEX_Cattle_Pro_Backup_Path & vbNewLine & vbNewLine &
                          RM.GetString("Would you like to save it there again and overwrite the previous backup?"),
                          MsgBoxStyle.YesNo, RM.GetString("Overwrite Previous Backup?")) = MsgBoxResult.Yes Then
                    Backup_To_Old_Folder = True
                Else
                    Backup_To_Old_Folder = False
                End If
            Else
                If MsgBox(RM.GetString("Your previous backup of the JALNENEX.Cattle.Pro folder was saved in the following location") & ":" &
                          vbNewLine & vbNewLine & vbTab & My.Settings.JALNENEX_Cattle_Pro_Backup_Path & vbNewLine & vbNewLine &
                          RM.GetString("Would you like to save it there again?"), MsgBoxStyle.YesNo,
                          RM.GetString("Backup In Previous Location?")) = MsgBoxResult.Yes Then
                    Backup_To_Old_Folder = True
                Else
                    Backup_To_Old_Folder = False
                End If
            End If
        Else
            Backup_To_Old_Folder = False
        End If

        ' Reusing the previous location skips the folder browser and the overwrite prompt further
        ' down. The Yes answer above stands in for that confirmation.
        If Backup_To_Old_Folder Then
            Backup_Location = My.Settings.JALNENEX_Cattle_Pro_Backup_Path
            New_JALNENEX_Pro_Backup_Folder_Path = Backup_Location & "\JALNENEX.Cattle.Pro"
        Else

            With Me.FolderBrowser
                .Description = RM.GetString("Select Location of JALNENEX.Cattle.Pro Folder Backup")
                .ShowNewFolderButton = True
                .RootFolder = Environment.SpecialFolder.MyComputer

                'Set initial selected path
                If My.Settings.JALNENEX_Cattle_Pro_Backup_Path <> "" Then
                    .SelectedPath = My.Settings.JALNENEX_Cattle_Pro_Backup_Path
                Else
                    ' With no earlier backup, the browser starts in My Documents.
                    .SelectedPath = My.Computer.FileSystem.SpecialDirectories.MyDocuments
                End If
            End With

            If FolderBrowser.ShowDialog = Windows.Forms.DialogResult.OK Then

                'Confirm change
                If MsgBox(RM.GetString("Are you sure you want to set the location of the backup to:") & vbNewLine &
                          vbNewLine & vbTab & FolderBrowser.SelectedPath, MsgBoxStyle.YesNo + MsgBoxStyle.Information,
                          RM.GetString("Confirm Backup Folder Location")) = MsgBoxResult.Yes Then

                    'Set selected path for My.Settings value and folder location for copying
                    Backup_Location = FolderBrowser.SelectedPath
                    New_JALNENEX_Pro_Backup_Folder_Path = FolderBrowser.SelectedPath & "\JALNENEX.Cattle.Pro"

                    'Check first if destination .Pro folder exists, because if it does, it will be overwritten
                    If My.Computer.FileSystem.DirectoryExists(New_JALNENEX_Pro_Backup_Folder_Path) Then
                        'Confirm that user wants to proceed
                        If MsgBox(RM.GetString("There is currently an JALNENEX.Cattle.Pro folder present in this location.") & vbNewLine & vbNewLine &
                                  RM.GetString("Are you sure you wish to overwrite it?"), MsgBoxStyle.YesNo,
                                  RM.GetString("Overwrite Existing Backup Folder?")) = MsgBoxResult.No Then
                            Exit Sub
                        End If
                    End If
                Else 'user is not happy with file path chosen, try again
                    Exit Sub
                End If

            Else
                Exit Sub
            End If
        End If

        'At this point, the folder selection dialog is OK'd and the user is happy

        'Try to back up and present success or failure
        Try

            'Backup the folder to the new location
            My.Computer.FileSystem.CopyDirectory(My.Settings.JALNENEX_dotCattle_FolderPath,
                                                 New_JALNENEX_Pro_Backup_Folder_Path, True)

            'Show the user where the backup was saved
            MsgBox(RM.GetString("Your JALNENEX.Cattle.Pro folder has been successfully backed up to:") & vbNewLine &
                   vbNewLine & vbTab & New_JALNENEX_Pro_Backup_Folder_Path & vbNewLine & vbNewLine, MsgBoxStyle.Information,
                   RM.GetString("JALNENEX.Cattle.Pro Folder Backup Successful"))

            'Save the backup folder location in My.Settings
            My.Settings.JALNENEX_Cattle_Pro_Backup_Path = Backup_Location
            ' This is reached only after the copy succeeds, so a failed copy keeps the previous
            ' location for the next offer. The stored value is the chosen parent folder, not the
            ' JALNENEX.Cattle.Pro folder inside it.
            My.Settings.Save()

        Catch ex As Exception
            MsgBox(RM.GetString("The attempt to backup your JALNENEX.Cattle.Pro folder has failed."),
                   MsgBoxStyle.Information, RM.GetString("JALNENEX.Cattle.Pro Folder Backup Attempt Failed"))
        End Try

    End Sub

#End Region

End Class

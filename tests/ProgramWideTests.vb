''' <summary>
''' Program-wide jobs: the messages read from the language file, the screens' opening sizes and
''' the program's name and version, and the Settings screen's language list.
''' </summary>
Public Class ProgramWideTests

    <Fact>
    Public Sub A_message_key_that_is_a_code_reads_as_its_English_text()
        ' Start returns at once after its first call, so every test can call it and the startup
        ' steps run only once per test run.
        ProgramStart.Start()
        Assert.Equal("Welcome to JALNENEX.Cattle.Professional!", RM.GetString("UserID_Msg1"))
    End Sub

    <Fact>
    Public Sub The_water_sources_screen_opens_at_its_designer_size()
        New_Farm("Sized Farm")
        Show_Water_Sources_Screen()
        Using Designed As New frmWaterSources
            ' The opened screen's outer Size is compared with the ClientSize of a freshly built
            ' form, so the screen must open with its whole size equal to the designer's client
            ' area.
            Assert.Equal(Designed.ClientSize, Water_Sources_Screen.Size)
        End Using
        Close_Screen(Water_Sources_Screen)
    End Sub

    <Fact>
    Public Sub The_About_box_shows_the_programs_version_and_maker()
        ProgramStart.Start()
        Using About As New frmAboutBox
            About.Show()
            ' The label must begin with the language file's "Version" word, a space, the version
            ' number and another space.
            Assert.StartsWith(RM.GetString("Version") & " 4.14.4.0 ", About.lblVersion.Text)
            Assert.Equal("JALNENEX", About.lblCompanyName.Text)
        End Using
    End Sub

    <Fact>
    Public Sub The_Settings_screens_language_list_holds_English_once()
        ProgramStart.Start()
        Show_Program_Settings_Screen()
        ' Assert.Single fails both when English is missing and when it appears more than once.
        Assert.Single(Program_Settings_Screen.cboLanguage.Items.Cast(Of String).Where(Function(x) x = RM.GetString("English")))
        Close_Screen(Program_Settings_Screen)
    End Sub

    <Fact>
    Public Sub The_Settings_screen_keeps_the_global_password_when_its_clear_prompt_is_closed_empty()
        ProgramStart.Start()
        Dim S = JALNENEX.Cattle.Professional.My.MySettings.Default
        S.GlobalPassword = "herd"
        Try
            Show_Program_Settings_Screen()
            Dim Screen = Program_Settings_Screen
            ' The passwords are viewed with the global password, then clearing it is begun and its
            ' prompt closed without an entry, and cancelled when it comes back.
            Dim Prompts = 0
            ' Answer is handed to With_Modals for each form that opens, and it passes over any
            ' form that isn't the password prompt. Prompts is captured, so its count runs across
            ' both button clicks.
            Dim Answer = Function(D As Windows.Forms.Form)
                             If TypeOf D IsNot frmInputPassword Then Return False
                             Dim P = CType(D, frmInputPassword)
                             Prompts += 1
                             ' First prompt: the right password. Second prompt: closed with no
                             ' entry. Third prompt: cancelled.
                             If Prompts = 1 Then P.txtPassword.Text = "herd" : P.btnOK.PerformClick()
                             If Prompts = 2 Then P.Close()
                             If Prompts = 3 Then P.btnCancel.PerformClick()
                             Return True
                         End Function
            ' The main window stays hidden, so the buttons are clicked by their Click event.
            With_Modals(Sub() Run(Screen.btnShowHidePasswords, "OnClick", EventArgs.Empty), Answer)
            With_Modals(Sub() Run(Screen.btnClearGlobalPassword, "OnClick", EventArgs.Empty), Answer)
            Assert.Equal("herd", S.GlobalPassword)
            Close_Screen(Screen)
        Finally
            ' Reset to empty because the settings are shared by every test in the run.
            S.GlobalPassword = ""
        End Try
    End Sub

    <Fact>
    Public Sub The_settings_file_generator_takes_the_current_feed_removal_confirmation_as_set()
        ProgramStart.Start()
        Dim S = JALNENEX.Cattle.Professional.My.MySettings.Default
        ' Both flags are kept and restored in Finally, since the settings outlive this test.
        Dim Kept = {S.ConfirmFeedUnlocking, S.ConfirmFeedRemoval}
        Try
            ' The flags get opposite values, so the removal box ends up checked only if it follows
            ' ConfirmFeedRemoval rather than ConfirmFeedUnlocking.
            S.ConfirmFeedUnlocking = False
            S.ConfirmFeedRemoval = True
            Using G As New frmSettingsFileGenerator
                G.Show()
                G.btnImportCurrentSettings.PerformClick()
                Assert.True(G.chkConfirmFeedRemoval.Checked)
            End Using
        Finally
            S.ConfirmFeedUnlocking = Kept(0)
            S.ConfirmFeedRemoval = Kept(1)
        End Try
    End Sub

End Class

''' <summary>
''' Program-wide gaps: the messages read from the language file, the screens' opening sizes and
''' the program's name and version, and the Settings screen's language list.
''' </summary>
Public Class ProgramWideTests

    <Fact>
    Public Sub A_message_key_that_is_a_code_reads_as_its_English_text()
        ProgramStart.Start()
        Assert.Equal("Welcome to JALNENEX.Cattle.Professional!", RM.GetString("UserID_Msg1"))
    End Sub

    <Fact>
    Public Sub The_water_sources_screen_opens_at_its_designer_size()
        New_Farm("Sized Farm")
        Show_Water_Sources_Screen()
        Using Designed As New frmWaterSources
            Assert.Equal(Designed.ClientSize, Water_Sources_Screen.Size)
        End Using
        Close_Screen(Water_Sources_Screen)
    End Sub

    <Fact>
    Public Sub The_About_box_shows_the_programs_version_and_maker()
        ProgramStart.Start()
        Using About As New frmAboutBox
            About.Show()
            Assert.StartsWith(RM.GetString("Version") & " 4.14.4.0 ", About.lblVersion.Text)
            Assert.Equal("JALNENEX", About.lblCompanyName.Text)
        End Using
    End Sub

    <Fact>
    Public Sub The_Settings_screens_language_list_holds_English_once()
        ProgramStart.Start()
        Show_Program_Settings_Screen()
        Assert.Single(Program_Settings_Screen.cboLanguage.Items.Cast(Of String).Where(Function(x) x = RM.GetString("English")))
        Close_Screen(Program_Settings_Screen)
    End Sub

End Class

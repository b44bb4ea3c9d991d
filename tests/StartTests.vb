''' <summary>
''' The start: Main's steps leave the folders, templates, outputs, cell formats, main form and
''' feedbanks that the screens rely on.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub Startup_steps_leave_what_the_screens_rely_on()
        ' Each test runs the start steps itself, so no test depends on another having run first.
        ProgramStart.Start()
        For Each Folder In {"Current Farms", "Feedbanks", "Ration Output Templates", "Mix Output Templates", "CPM Files", "Output Files"}
            Assert.True(IO.Directory.Exists(IO.Path.Combine(DataFolder, Folder)), Folder)
        Next
        Assert.Equal(IO.Path.Combine(DataFolder, "Feedbanks"), Feedbanks_Folder_Path.Replace("\", "/"))
        ' The template counts are lower bounds, so extra templates in the data folder still pass.
        Assert.True(RO_Templates.Count >= 4)
        Assert.True(MO_Templates.Count >= 1)
        Assert.NotEmpty(User_Default_ROs)
        Assert.NotEmpty(User_Default_MOs)
        Assert.Equal(2, Decimal2Cell.DecimalPlaces)
        Assert.NotNull(MainForm)
        ' Assert.Single requires exactly one active feedbank after the start.
        Assert.Single(ActiveFeedbanks)
    End Sub

    <Fact>
    Public Sub A_corrupted_feedbank_in_the_Feedbanks_folder_is_named_in_a_warning()
        ProgramStart.Start()
        Dim Broken = IO.Path.Combine(DataFolder, "Feedbanks", "Broken.jalnenex_feedbank")
        IO.File.WriteAllText(Broken, "not a feedbank")
        Try
            Dim Texts As New List(Of String)
            ' OnModal only records the warning's private text and returns False, so With_Modals
            ' still answers the message box with its OK or Yes button.
            Dim Titles = With_Modals(Sub() Get_Active_Feedbanks(),
                                     Function(G)
                                         Texts.Add(CStr(Field(G, "msgbox_text")))
                                         Return False
                                     End Function)
            Assert.Equal({"Inaccessible Feedbanks"}, Titles)
            Assert.Contains("Broken.jalnenex_feedbank", Texts.Single)
        Finally
            IO.File.Delete(Broken)
            ' Reloading after the delete rebuilds the active feedbank list without the broken
            ' file, so other tests that read it are unaffected.
            Get_Active_Feedbanks()
        End Try
    End Sub

    <Fact>
    Public Sub A_damaged_old_environmental_template_is_left_out_of_the_templates_to_convert()
        ProgramStart.Start()
        ' The old templates' folder, as an earlier version left it.
        IO.Directory.CreateDirectory(MonEnv_Templates_Folder_Path)
        IO.File.WriteAllText(MonEnv_Templates_Folder_Path & "\Broken.jalnenex_env_template", "not a template")
        Try
            Load_Monthly_Environmental_Templates_OLD()
            ' The damaged file is the only one in the folder, so an empty list shows it was left
            ' out and the load finished without an exception.
            Assert.Empty(METs)
        Finally
            IO.Directory.Delete(MonEnv_Templates_Folder_Path, True)
        End Try
    End Sub

    <Fact>
    Public Sub A_User_ID_set_for_the_first_time_is_the_one_in_use()
        ProgramStart.Start()
        ' As Main does before the main window's Load asks for the ID.
        Set_Companies_List()
        Dim S = JALNENEX.Cattle.Professional.My.MySettings.Default
        Dim Kept = S.UserID
        ' Both the saved setting and the global are blanked, so SetUserID starts as if no ID had
        ' been set.
        S.UserID = ""
        UserID = ""
        Try
            ' The prompt is answered "Grazer", then OK; the message that follows is answered OK.
            With_Modals(Sub() SetUserID(),
                        Function(F)
                            ' Only the prompt has a text box, so the message that follows falls
                            ' through to With_Modals' default answer.
                            Dim T = F.Controls.OfType(Of Windows.Forms.TextBox).FirstOrDefault
                            If T Is Nothing Then Return False
                            T.Text = "Grazer"
                            F.Controls.OfType(Of Windows.Forms.Button).First(Function(x) x.Text = "OK").PerformClick()
                            Return True
                        End Function)
            Assert.Equal("Grazer", S.UserID)
            Assert.Equal("Grazer", UserID)
        Finally
            ' The kept ID is restored and saved to settings and to the global, so later runs keep
            ' the real ID.
            S.UserID = Kept
            S.Save()
            UserID = Kept
        End Try
    End Sub

End Class

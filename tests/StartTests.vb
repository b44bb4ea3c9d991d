''' <summary>
''' The start: Main's steps leave the folders, templates, outputs, cell formats, main form and
''' feedbanks that the screens rely on.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub Startup_steps_leave_what_the_screens_rely_on()
        ProgramStart.Start()
        For Each Folder In {"Current Farms", "Feedbanks", "Ration Output Templates", "Mix Output Templates", "CPM Files", "Output Files"}
            Assert.True(IO.Directory.Exists(IO.Path.Combine(DataFolder, Folder)), Folder)
        Next
        Assert.Equal(IO.Path.Combine(DataFolder, "Feedbanks"), Feedbanks_Folder_Path.Replace("\", "/"))
        Assert.True(RO_Templates.Count >= 4)
        Assert.True(MO_Templates.Count >= 1)
        Assert.NotEmpty(User_Default_ROs)
        Assert.NotEmpty(User_Default_MOs)
        Assert.Equal(2, Decimal2Cell.DecimalPlaces)
        Assert.NotNull(MainForm)
        Assert.Single(ActiveFeedbanks)
    End Sub

End Class

Imports JALNENEX.Cattle.Professional.My

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the program's own startup steps from Sub Main, short of the licence check, once per test
''' run, with the data folder in a temporary place and the shipped feedbank in its Feedbanks folder
''' (where a download would put it).
''' </summary>
Public Module ProgramStart

    Public ReadOnly DataFolder As String = IO.Path.Combine(IO.Path.GetTempPath(), "jalnenex-tests-" & Process.GetCurrentProcess().Id)
    Private Started As Boolean

    Public Sub Start()
        If Started Then Return
        Started = True
        ' The program's settings file goes under the data folder too, so runs don't share it.
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", IO.Path.Combine(DataFolder, "settings"))
        Dim S = MySettings.Default
        S.JALNENEX_dotCattle_FolderPath = DataFolder
        ' A CPM folder an earlier run saved is not this run's.
        S.CPM_Files_Last_Path = ""
        S.UserID = "tester"
        ' As frmMain's Load sets it before the licence check.
        UserID = S.UserID
        S.Default_Ration_Output_Templates_Created = False
        S.Default_Mix_Output_Templates_Created = False

        Get_Feed_Passwords()
        ProgramSettings = New clsProgramSettings
        SetRegionalData()
        CreateDefaultOptimizerSettings()
        Set_dot_Pro_Folder_Structure()
        For Each T In {"Dry Cow ROT", "Dry Cow Minerals ROT", "Lactating Cow ROT", "Replacement Heifer ROT"}
            Save_Ration_Output_Template_Resource_File(T)
        Next
        Save_Mix_Output_Template_Resource_File("JALNENEX Mix Default")
        Load_Ration_Output_Templates()
        Load_Mix_Output_Templates()
        Try
            Load_Monthly_Environmental_Templates_OLD()
        Catch ex As Exception
        End Try
        If Not IsNothing(METs) AndAlso METs.Count > 0 Then Convert_Old_METs(METs)
        Load_Monthly_Environmental_Templates()
        Load_Monthly_Activity_Templates()
        Load_Default_Ration_Outputs()
        Load_Default_Mix_Outputs()
        SetUpCellFormatting()
        MainForm = New frmMain
        linOpt_TMR_Comp = GetOptimizer_Composite()
        linOpt_TMR_Comp.WorkingPrice = 1000000
        Dim Shipped = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Feedbanks", "JALNENEX Feeds.jalnenex_feedbank")
        IO.File.Copy(Shipped, IO.Path.Combine(DataFolder, "Feedbanks", "JALNENEX Feeds.jalnenex_feedbank"), True)
        Get_Active_Feedbanks()
    End Sub

End Module

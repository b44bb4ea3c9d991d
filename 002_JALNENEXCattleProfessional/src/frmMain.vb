Imports DevComponents.DotNetBar

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Main Menu Declarations"

    ' Add handler for Unit Change
    Friend WithEvents swBtnUnits As SwitchButtonItem
    Friend WithEvents mnuBtnSettings As ButtonItem
    Friend WithEvents mnuBtnAllInOne As ButtonItem

    Friend WithEvents mnuBtnReconcileFarmFeedPrices As ButtonItem
    Friend WithEvents mnuBtnReconcileFeedbanks As ButtonItem

    Friend WithEvents mnuBtnCapturedDataReports As ButtonItem
    Friend WithEvents lblBackgroundAppStatus As LabelItem
#End Region

    Friend WithEvents tbtnManagementConsole As ButtonItem
    Friend WithEvents mnuBtnManagementConsole As ButtonItem
    Friend WithEvents tbtnTree As ButtonItem
    Friend WithEvents mnuBtnGoToFacebookJALNENEX As ButtonItem
    Friend WithEvents tbtnSheepGoats As ButtonItem
    Friend WithEvents mnuBtnSheepGoats As ButtonItem
    Friend WithEvents mnuBtnFPA As ButtonItem
    Friend WithEvents mnuBtnImportHerdData As ButtonItem
    Friend WithEvents mnuBtnFeedMatching As ButtonItem

    Private WithEvents LicForm As frmLicense
    Friend WithEvents RationShotsWarning_CheckBox As DevComponents.DotNetBar.Command

    Private WithEvents Download As frmDownload_Dialog


    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Added 3/15/2023 Delete any patch files in the directory
        For Each sFile As String In My.Computer.FileSystem.GetFiles(My.Application.Info.DirectoryPath)
            ' The match is case-sensitive. A file that can't be deleted is skipped so startup goes
            ' on, and it is tried again at the next start.
            If sFile.Contains("JALNENEX.Cattle.Pro Patch") = True Then
                Try
                    System.IO.File.Delete(sFile)
                Catch ex As Exception
                End Try
            End If
        Next

        'set the user id global variable
        UserID = My.Settings.UserID

        'If the user hasn't been logged in, we need to set the UserID
        Do While My.Settings.UserID = "" Or My.Settings.UserID Is Nothing
            ' This repeats until the setting holds a user ID. Answering No to the warning ends the
            ' program at once.
            SetUserID(RM.GetString("UserID_Msg1") & vbCrLf & vbCrLf & RM.GetString("UserID_Msg2"))
            UserID = My.Settings.UserID
            If UserID = "" Then
                If MsgBox(RM.GetString("UserID_Msg3") & vbCrLf & vbCrLf & RM.GetString("UserID_Msg4"), vbCritical + vbYesNo, RM.GetString("UserID_Msg5")) = vbNo Then
                    Me.Dispose()
                    End
                End If

            End If
        Loop

        ' UserID can't be empty here, because the loop above only exits once the setting is
        ' filled.
        Select Case UserID.ToUpper
            ' The testing-mode setting is only honoured for these user IDs. Any other user always
            ' runs with testing mode off.
            Case "DEVUSER_A", "DEVUSER_B", "DEVUSER_C", "DEVUSER_D", "DEVUSER_E", "DEVUSER_F", "SHEEP_TESTING"
                If My.Settings.JALNENEX_Testing_Mode Then
                    JALNENEX_TESTING_MODE = True
                Else
                    JALNENEX_TESTING_MODE = False
                End If
            Case Else
                JALNENEX_TESTING_MODE = False
        End Select


        ' A clock earlier than Version_Creation_Date ends the program before the licence check and
        ' the updates run.
        If Now < Version_Creation_Date Then
            MsgBox(RM.GetString("The date setting for this system has been set to a earlier date than the current date.") & vbCrLf & vbCrLf & RM.GetString("Please set your system date to the correct date and run the program again."), MsgBoxStyle.Information, RM.GetString("System Date Set Back"))
            Me.Dispose()
            End
        End If

        'If we get to this point, show the update check button, it will have been hidden
        ' if no license, or an error in the license has occurred
        Me.mnuBtnCheckForUpdates.Visible = True

        'It is possible to edit aspects of this program outside of network connectivity.  Now, any
        'updates for those edits will be done when the network dependent by behavior comes back online.
        Check_License()
        If Internet_Connection_Present = True Then
            'download any updates again in case a network connection was offline during the download
            'If there is an update, it will shut down the program and patch.
            Download_Updates()
        End If

        'Setup the menus and toolbars and reset them back to the beginning
        SetUp_Menus_and_Toolbars()
        ResetMenusToNoFarm()

        ' Each step below is wrapped in timestamped start and end log lines, so slow startup steps
        ' can be found in the log.
        Log_Message("Excluded_Company_IDs Start: " & Now.ToString)

        ' The S3 check runs only for the Standard Version. It is skipped for companies in this
        ' list.
        If VersionType = "Standard Version" Then
            Dim listOfAllowedCompanies As List(Of String) = New List(Of String)

            ' Unlike the ToUpper match above, this comparison is case-sensitive.
            If Not UserID = "exampleuser" Then
                listOfAllowedCompanies.Add("LOLPF")
            End If

            listOfAllowedCompanies.Add("CFD")

            'Capture Any BugS3 Updates and Exceptions
            If Internet_Connection_Present AndAlso Not listOfAllowedCompanies.Contains(CompanyID) Then
                ' A failed S3 check is ignored, so startup never stops on it.
                Try
                    Check_For_Program_and_File_Updates_S3(False)
                Catch ex As Exception
                End Try
            End If
        End If

        Log_Message("Excluded_Company_IDs End: " & Now.ToString)

        Dim FarmID As String = ""
        ' Argument 0 is the program path, so the farm ID is argument 1. Without it, FarmID stays
        ' "".
        If Not Environment.GetCommandLineArgs Is Nothing AndAlso Environment.GetCommandLineArgs.Length > 1 Then
            FarmID = Environment.GetCommandLineArgs(1)
        End If

        Log_Message("Set_Program_Logos Start: " & Now.ToString)
        Set_Program_Logos()
        Log_Message("Set_Program_Logos End: " & Now.ToString)


        Log_Message("Check_For_Pricing_File_Updates Start: " & Now.ToString)
        Check_For_Pricing_File_Updates(False)
        Log_Message("Check_For_Pricing_File_Updates End: " & Now.ToString)

        Log_Message("Load_Feed_Prices_File Start: " & Now.ToString)
        Load_Feed_Prices_File()
        Log_Message("Load_Feed_Prices_File End: " & Now.ToString)

        Log_Message("Check_For_Company_Feedbank_Updates Start: " & Now.ToString)
        Check_For_Company_Feedbank_Updates(False, False)
        Log_Message("Check_For_Company_Feedbank_Updates End: " & Now.ToString)

        'This function is suppoed to only run once in whatever version number it is in.
        Log_Message("Check_For_Quarantined_Feedbanks Start: " & Now.ToString)
        Check_For_Quarantined_Feedbanks()
        Log_Message("Check_For_Quarantined_Feedbanks End: " & Now.ToString)

        'Give the Special Messages from time to time
        Log_Message("Show_Latest_Special_Message Start: " & Now.ToString)
        Show_Latest_Special_Message()
        Log_Message("Show_Latest_Special_Message End: " & Now.ToString)

        Log_Message("Load Home/Farm Start: " & Now.ToString)
        ' ShowDialog blocks until the console closes, and only then are the status bar and tooltip
        ' set. In this branch the command-line FarmID is not used.
        If My.Settings.Auto_Show_Management_Console = True Then
            ManagementConsole = New frmManagementConsole
            ManagementConsole.ShowDialog()
        Else
            Load_Farm(FarmID, False, False)
        End If
        Log_Message("Load Home/Farm End: " & Now.ToString)

        Log_Message("SetStatusBar Start: " & Now.ToString)
        SetStatusBar()
        Log_Message("SetStatusBar End: " & Now.ToString)
        Log_Message("Set_Version_Info_Tooltip Start: " & Now.ToString)
        Set_Version_Info_Tooltip()
        Log_Message("Set_Version_Info_Tooltip End: " & Now.ToString)
        Log_Message("Main Form Loaded: " & Now.ToString)

    End Sub


End Class

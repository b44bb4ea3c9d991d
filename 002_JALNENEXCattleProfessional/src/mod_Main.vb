' Starts the desktop program and holds the global state that its screens share. Main runs a fixed
' start-up sequence: it checks the connection and the user settings file, fills the folder paths
' and companies, shows the splash screen, writes and loads the output templates, builds the cell
' formats, creates the main form and runs it. A failure in most steps shows a message and ends the
' program; the monthly template loads are the exception and only log. Later steps depend on
' earlier ones: template files are written into folders that Set_dot_Pro_Folder_Structure must
' first create, and the feedbank scan reads Feedbanks_Folder_Path. The remaining helpers handle
' logos, feedbank activation, name validation, dash-separated feed IDs and number cell formats.
Option Explicit On

Imports JALNENEX.Cattle.Professional.My.Resources
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread
Imports System.IO
Imports System.Threading
Imports System.Globalization
Imports System.Configuration
Imports JALNENEX.Cattle_Class_Library

Module mod_Main

    Public JALNENEXLogo As Image = JALNENEX_Logo
    ''' <summary>
    ''' Filled by Set_Program_Logo. It is Nothing when My.Settings.UseLogos is off and no logo file
    ''' sits beside the licence file.
    ''' </summary>
    Public ProgramLogo As Image = Nothing
    ''' <summary>
    ''' Filled by Set_Secondary_Program_Logo. It stays Nothing unless logos are on and a secondary
    ''' company ID is known.
    ''' </summary>
    Public SecondaryProgramLogo As Image = Nothing    ' <---- added 5.6.9.2 to allow for secondary program logo, i.e., feed mill
    ''' <summary>
    ''' Filled by Set_Signature from the configured folder and file name. It is Nothing when no file
    ''' is configured or the file cannot be loaded as a bitmap.
    ''' </summary>
    Public Signature As Image = Nothing
    ''' <summary>
    ''' The Resources folder sits in the executable's own directory, not under the user's data
    ''' folder.
    ''' </summary>
    Public Resources_Folder_Path As String = My.Application.Info.DirectoryPath & "\Resources"

    ' Folder Paths (from Settings)
    Public Current_Farms_Folder_Path As String = ""
    Public Backup_Farms_Folder_Path As String = ""
    Public Feedbanks_Folder_Path As String = ""
    Public Feed_Analyses_Folder_Path As String = ""
    Public CPM_Files_Folder_Path As String = ""
    Public Misc_Folder_Path As String = ""
    Public Custom_Reports_Folder_Path As String = ""
    Public RO_Templates_Folder_Path As String = ""
    Public MO_Templates_Folder_Path As String = ""
    Public Mixes_Export_Folder_Path As String = ""
    ''' <summary>
    ''' The only path here that Set_dot_Pro_Folder_Structure puts under the application directory
    ''' rather than the settings root. Main's final cleanup deletes the farm and lock files left in
    ''' this folder.
    ''' </summary>
    Public Temp_Farm_Files_Folder_Path As String = ""
    Public MonEnv_Templates_Folder_Path As String = ""
    Public Reconcile_Files_Folder_Path As String = ""
    Public Monthly_Templates_Folder_Path As String = ""
    Public Output_Files_Folder_Path As String = ""
    Public Captured_Data_Folder_Path As String = ""
    Public Documents_Folder_Path As String = ""
    Public Calibrate_Folder_Path As String = ""
    Public Settings_Files_Folder_Path As String = ""
    Public dotCattle_Std_FarmFilesFolderPath As String = ""
    Public dotCattle_Dairy_FarmFilesFolderPath As String = ""
    Public CNCPS_FarmFilesFolderPath As String = ""
    Public LMI_Export_Files_FolderPath As String = ""
    Public CTF_Export_Files_FolderPath As String = ""   ' DEPRECATED
    ''' <summary>
    ''' Derived as a subfolder of Feedbanks_Folder_Path. Get_Active_Feedbanks searches only the top
    ''' level of the Feedbanks folder, so files in this subfolder are never picked up as feedbanks.
    ''' </summary>
    Public Quarantined_Feedbanks_Folder_Path As String = ""
    Public Feed_Matching_Files_Folder_Path As String = ""

    Public SettingsDBsPwd As String = "<DATABASE_PASSWORD>"
    Public Feedbanks_PWD As String = "<FEEDBANKS_PASSWORD>"
    Public FarmFilePwd As String = "<DATABASE_PASSWORD>"

    Public RO_Template_Version As Integer = 2
    Public MO_Template_Version As Integer = 3
    Public UserID As String
    Public CompanyID As String
    Public SecondaryCompanyID As String             ' <--- added 5.6.9.2 to allow for a secondary company logo
    Public AccessCompanyID As String
    ''' <summary>
    ''' Filled at start-up by Get_Feed_Passwords, before the program settings object is created.
    ''' </summary>
    Public FeedPasswords As List(Of String)
    Public Splash As frmSplashScreen
    ''' <summary>
    ''' Created in Main after all templates and outputs are loaded. It runs as the MDI container,
    ''' and Application.Run keeps the program alive while it is open.
    ''' </summary>
    Public MainForm As frmMain
    ''' <summary>
    ''' Shared references to the program's screens, so any module can reach an open form through
    ''' these fields rather than passing it around.
    ''' </summary>
    Public Farm_Screen As frmFarm
    Public Locations_Screen As frmLocations
    Public Water_Sources_Screen As frmWaterSources
    Public Cattle_Screen As frmCattleInputs
    Public Farm_Feeds_Screen As frmFarmFeeds
    Public Feedbank_Manager_Screen As frmFeedbankManager
    Public Composites_Screen As frmComposites
    Public Mixes_Screen As frmMixes
    Public SheepGoats_Screen As frmSheepGoats

    Public FeedMatchingForm As frmFeedMatching
    Public Captured_Data_Reports_Screen As frmCapturedDataReports
    Public Program_Settings_Screen As frmSettings
    Public EditFeedForm As frmEditFeed
    Public Import_Feeds_Screen As frmImportFeeds
    Public ReorderFarmFeedsForm As frmReorderFarmFeeds
    Public AboutForm As frmAboutBox
    Public Feed_CT As frmFeedComparisonTool
    Public OptFlowchart As frmOptFlowchart
    Public MultiGroupReport As frmMultiGroupReport
    Public GrpRationReport As frmGrpCompReport
    Public MultiGroupCustomReport As frmMultiGroupCustomReport
    Public NutrientContributionsReport As frmNutrientContributionsReport
    Public ManagementConsole As frmManagementConsole
    Public SettingsFileGenerator As frmSettingsFileGenerator
    Public ScreenViewingOptions As frmScreenViewingOptions
    Public SpecialOperations As frmSpecial_Operation
    Public JALNENEX_Messages As frmJALNENEX_Messages
    Public JALNENEX_Downloads As frmJALNENEX_Downloads
    Public Inventory_MGO As frmInventory_MGO
    Public IFA As frmImportFeedAnalyses
    Public Reconcile_Farm_Feeds_Screen As frmReconcileFarmFeeds
    Public Feed_Notes_Screen As frmFeedNotes
    Public Unused_Feeds_Screen As frmRemoveUnusedFeeds
    Public Cattle_Notes_Screen As frmCattleNotes
    Public Reconcile_Farm_Feeds_Pricing_Screen As frmReconcileFeedPricing
    ' <-- added 4.12.9.1 to allow for the reconciliation of company feedbanks to a price file
    Public WithEvents ReconcileCompanyFeedbanks_Screen As frmReconcileCompanyFeedbanks
    Public FarmTree As frmFarmOverview
    Public TagAltIDs_Screen As frmTagAltIDs
    Public FeedPricingAnalysisForm As frmFeedPricingAnalysis
    Public CattleOpts As ArrayList
    Public User_Default_ROs As List(Of RationOutput)
    Public DefaultOptSettings As OptimizerSettings
    Public User_Default_MOs As List(Of MixOutput)
    Public RO_Templates As List(Of clsRationOutputTemplate)
    Public MO_Templates As List(Of clsMixOutputTemplate)
    Public METs As List(Of clsMonthlyEnvironmentalTemplate)
    Public Env_Templates As List(Of clsMonthly_ENV_Template)
    Public Act_Templates As List(Of clsMonthly_ACT_Template)
    Public ProgramSettings As clsProgramSettings
    ''' <summary>
    ''' The loaded farm. GetSimplestFeedID reads its Feeds, FeedNames and FeedIDs whenever complete
    ''' feed IDs are not shown, so it must be set before that call.
    ''' </summary>
    Public Farm As clsFarm
    Public ProgramLogoPresent As Boolean
    Public gradientBrush As System.Drawing.Drawing2D.LinearGradientBrush
    Public SpecVer_StartDate As Date
    Public SpecVer_KillDate As Date
    ''' <summary>
    ''' Codes for licence authorisation requests. Codes 0 to 4 and 6 are defined here; no constant
    ''' has the value 5.
    ''' </summary>
    Public Const AUTHID_RECOVER_LIC As Integer = 0
    Public Const AUTHID_RESET_EXPIRY_PERIOD As Integer = 1
    Public Const AUTHID_CHANGE_EXPIRY_PERIOD As Integer = 2
    Public Const AUTHID_DECATIVATE_LIC As Integer = 3
    Public Const AUTHID_RELEASE_COPY_PRO As Integer = 4
    Public Const AUTHID_RELEASE_COPY_PRO_AND_CHANGE_EXPIRY_PERIOD As Integer = 6
    Public authRequestCode As String
    Public FCT_FeedIDs As List(Of String)
    Public Companies As List(Of String)
    ''' <summary>
    ''' Set in Main from GetOptimizer_Composite once the main form exists, then given a very large
    ''' WorkingPrice so that price does not limit the linear optimizer.
    ''' </summary>
    Public linOpt_TMR_Comp As clsComposite
#Disable Warning IDE0044 ' Add readonly modifier
    ''' <summary>
    ''' Rebuilt from scratch on every Get_Active_Feedbanks call. It holds the feedbanks that
    ''' Evaluate_Feedbanks found usable and that are also ticked in My.Settings.ActiveFeedbanks.
    ''' Callers that need a list they can change get a copy from Get_Feedbanks_List.
    ''' </summary>
    Public ActiveFeedbanks As List(Of String)
#Enable Warning IDE0044 ' Add readonly modifier
    Public Settings As clsCattle_Settings
    Public Cobalt_FeedIDs As List(Of String)
    Public Company_Feed_Prices As clsFeedPrices
    ' The expired and other-company feedbanks last reported by Get_Active_Feedbanks, so an
    ' unchanged list is not reported again.
    Public Expired_Feedbanks As List(Of String)
    Public Non_Company_Feedbanks As List(Of String)

    ' Formatting Cells
    Public TextCell As New TextCellType
    ''' <summary>
    ''' These number formats are configured by SetUpCellFormatting, which Main calls after the
    ''' templates load. Until then they have only the library's default settings.
    ''' </summary>
    Public Decimal0Cell As New NumberCellType
    Public Decimal1Cell As New NumberCellType
    Public Decimal2Cell As New NumberCellType
    Public Decimal3Cell As New NumberCellType
    Public Decimal4Cell As New NumberCellType
    Public Decimal5Cell As New NumberCellType
    Public Decimal6Cell As New NumberCellType
    ''' <summary>
    ''' The NonZero variants share the decimal places and separators of the plain ones. Each also
    ''' gets a MinimumValue of one unit in its last decimal place, so zero falls outside the allowed
    ''' range.
    ''' </summary>
    Public NonZeroDecimal0Cell As New NumberCellType
    Public NonZeroDecimal1Cell As New NumberCellType
    Public NonZeroDecimal2Cell As New NumberCellType
    Public NonZeroDecimal3Cell As New NumberCellType
    Public NonZeroDecimal4Cell As New NumberCellType
    Public NonZeroDecimal5Cell As New NumberCellType
    Public NonZeroDecimal6Cell As New NumberCellType
    Public IOFCCell As New NumberCellType

    Public currentFarm As String = ""
    Public curFarmName As String = ""
    Public curScreen As String = ""
    Public currentFarm_TempFile As String = ""
    Public clipGroup As clsCattle = Nothing
    Public SG_clipGroup As clsCattle = Nothing
    ''' <summary>
    ''' Main compares this with the literal "Standard Version". Any other value enables the instance
    ''' limit check and skips the update-check block.
    ''' </summary>
    Public VersionType As String = "Standard Version"
    ''' <summary>
    ''' Consulted only when VersionType is not the standard one. It is compared with the count of
    ''' running processes that share this executable's name, this one included.
    ''' </summary>
    Public MaxNumInstances As Integer = 1
    Public NumLicDaysRemaining As Integer = 0
    Public LicDaysRemaining As Integer = 0
    ''' <summary>
    ''' Created as the very first step of Main, before anything is logged.
    ''' </summary>
    Public myStopWatch As clsElapsed

    ' Spread Formatting
    Public ei As New EnhancedInterfaceRenderer
    Public ecr As New EnhancedColumnHeaderRenderer
    Public erhr As New EnhancedRowHeaderRenderer
    ''' <summary>
    ''' A focus indicator in white with zero thickness, for grids that should show no focus outline.
    ''' </summary>
    Public noFocus As New SolidFocusIndicatorRenderer(Color.White, 0)

    ' EmptyCompositesMsg stuff
    Public EmptyCompositesMsgShown As Boolean = False
    Public EmptyCompositesMsg_LastFarm As String = ""

    Public Oldest_JALNENEX_Message As JALNENEX_Messages_Enum = JALNENEX_Messages_Enum.v_3_3_New_Ration_Outputs_Msg
    Public Last_JALNENEX_Download As JALNENEX_Downloads_Enum = JALNENEX_Downloads_Enum.Polish_Language_Resource_File
    Public SpecialOpsCalled As Boolean = False
    Public JALNENEX_TESTING_MODE As Boolean = False
    Public JALNENEX_TESTING_MODE_AUTO_SAVE As Boolean = True
    ''' <summary>
    ''' The mill part assumed by Get_Feed_ID_Factors and GetMill_ID when a feed ID has only three
    ''' dash-separated parts.
    ''' </summary>
    Public DefaultMillID As String = "JALNENEX"
    Public CobaltWarning As Boolean = False
    Public Loading_Farm As Boolean = False
    Public Cancel_Program_Close As Boolean = False
    Public Logging_On As Boolean = False
    Public Cancel_Screen_Closings As Boolean = False
    ''' <summary>
    ''' Set once at the start of Main. Calibrate licence validation runs only when it is True.
    ''' </summary>
    Public Internet_Connection_Present As Boolean = False
    ''' <summary>
    ''' Built by Set_Misc_Cattle_Settings from My.Settings.Test_Settings, plus a marker when
    ''' Sheep_kp is on.
    ''' </summary>
    Public Misc_Cattle_Settings As String = ""
    Public appGUID As String = "f3020e38-878e-4aa6-adad-49df7d5e35d0"
    ''' <summary>
    ''' Kept under the local application data folder, in a subfolder named by the upper-cased
    ''' appGUID wrapped in braces. logoPathName uses the same folder.
    ''' </summary>
    Public dotProInfoPathName As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\{" & appGUID.ToUpper & "}\dotProInfo.txt"
    ''' <summary>
    ''' A program logo kept beside the licence file; when present it is used instead of the
    ''' company logo (Set_Program_Logo).
    ''' </summary>
    Public logoPathName As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\{" & appGUID.ToUpper & "}\logo.png"
    ''' <summary>
    ''' The date this version of the program was built (its executable's date). A system clock
    ''' earlier than this ends the program at start-up.
    ''' </summary>
    Public ReadOnly Version_Creation_Date As Date = IO.File.GetLastWriteTime(Reflection.Assembly.GetExecutingAssembly.Location).Date

    ''' <summary>
    ''' Entry point. Each step below depends on state set by the steps before it, so reorder with
    ''' care. Many steps use a pair of Catch clauses: the first has a filter that calls Log_Message
    ''' and swallows the exception only if that call returns True, and otherwise the second clause
    ''' runs. In the fatal steps that second clause shows a message and ends the program with End.
    ''' </summary>
    Public Sub Main()

        ' The stopwatch exists before any other step, so elapsed time covers the whole start-up.
        myStopWatch = New clsElapsed
        ' Visual styles must be enabled before the first window (the splash screen) is created, or
        ' the controls already built keep the classic look.
        Application.EnableVisualStyles()


        ' =======================================================================
        ' Log the current time for debugging purposes
        ' =======================================================================
        Log_Message("Start Time: " & System.DateTime.Now.ToString)

        ' =======================================================================
        ' Determine if an internet connection is present
        ' =======================================================================
        Internet_Connection_Present = HaveInternetConnection()

        ' =======================================================================
        ' Log the time at which the Internet aconnection was found to see how 
        ' long it takes.
        ' =======================================================================
        Log_Message("Internet Connection Done: " & System.DateTime.Now.ToString)

        ' =======================================================================
        ' Define URIs for calling Licensing status functions
        ' =======================================================================
        IsStaging = False
        ' IsStaging is set to False just above, so the production service addresses are the ones
        ' assigned.
        If IsStaging = False Then
            URI_Timestamp = "https://api.vendor.example/subscriptions/timestamp"
            URI_Activate = "https://api.vendor.example/subscriptions/activate"
            URI_Release = "https://api.vendor.example/subscriptions/release"
            URI_Licenses = "https://api.vendor.example/subscriptions/licenses"
            URI_JALNENEX_Portal = "https://vendor.example/account"
        Else
            URI_Timestamp = "http://api.staging.vendor.example/subscriptions/timestamp"
            URI_Activate = "http://api.staging.vendor.example/subscriptions/activate"
            URI_Release = "http://api.staging.vendor.example/subscriptions/release"
            URI_Licenses = "http://api.staging.vendor.example/subscriptions/licenses"
            URI_JALNENEX_Portal = "https://vendor.example/account"
        End If

        ' =======================================================================
        ' Check the integrity of the settings file.  We have determined that 
        ' power outages and computer crashes can destroy this file, which is
        ' vital to the proper functioning of the program.
        ' =======================================================================
        Try
            ' This runs before any other My.Settings read. A corrupted user settings file would
            ' make every later setting access throw. On corruption, Check_Settings_Integrity ends
            ' the process itself whichever button the user picks.
            Check_Settings_Integrity()
        Catch ex As Exception When Log_Message(ex)
        Catch ex As Exception

        End Try

        ' =======================================================================
        ' Check to see if user settings need to be upgraded after a new 
        ' installation or version upgrade.
        ' =======================================================================
        Try
            ' CallUpgrade is True in a freshly installed version's defaults. Upgrade pulls in the
            ' previous version's saved values, and clearing and saving the flag makes this happen
            ' once per version rather than on every start.
            If My.Settings.CallUpgrade Then
                My.Settings.Upgrade()
                My.Settings.CallUpgrade = False
                My.Settings.Save()
            End If
        Catch ex As Exception When Log_Message(ex)
        Catch ex As Exception

        End Try

        ' =======================================================================
        ' Determine if the JALNENEX.Cattle(.Dairy) folder exists.  If it doesn't, 
        ' create it.
        ' =======================================================================
        If My.Settings.JALNENEX_dotCattle_FolderPath = "" Then
            ' On first run the data root defaults to a folder under My Documents. Every folder
            ' path set in Set_dot_Pro_Folder_Structure is built from this value.
            My.Settings.JALNENEX_dotCattle_FolderPath = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\JALNENEX\JALNENEX.Cattle.Pro"
            My.Settings.Save()
        End If


        ' =======================================================================
        ' Determine if the default special version file path has been set and 
        ' if not, set it.
        ' =======================================================================
        If My.Settings.Special_Version_File_Path = "" Then
            ' An empty special-version path falls back to the executable's directory and is saved,
            ' so later reads always see a folder.
            My.Settings.Special_Version_File_Path = My.Application.Info.DirectoryPath
            My.Settings.Save()
        End If

        ' =======================================================================
        ' Override any special settings.
        ' =======================================================================
        If My.Settings.Max_Num_Recipe_Screens > 1 Then
            ' Any stored value above 1 is forced back to 1 and saved on each start, so the setting
            ' cannot grow beyond one recipe screen.
            My.Settings.Max_Num_Recipe_Screens = 1
            My.Settings.Save()
        End If


        ' =======================================================================
        ' Get the CompanyID if it is present
        ' =======================================================================
        If My.Settings.CompanyID_Hash <> "" Then CompanyID = Get_CompanyID_From_Encrypted_CompanyID(My.Settings.CompanyID_Hash)

        ' =======================================================================
        ' Set the companies list
        ' =======================================================================
        Set_Companies_List()


        ' =======================================================================
        ' Set the signature (text or graphic) to be used in certain graphical
        ' printing reports.
        ' =======================================================================
        Set_Signature()


        ' =======================================================================
        ' Determine if the user is allowed to have more than one instance of 
        ' the program running, and if so, whether the number of instances
        ' exceeds the number allowed.
        ' =======================================================================
        Dim numInstances As Integer = Process.GetProcessesByName(Process.GetCurrentProcess.ProcessName).Length
        ' The process count includes this instance. For example, with MaxNumInstances = 2 and
        ' three copies running, the third copy shows the message and ends. A standard version
        ' never reaches the limit test.
        If numInstances > 1 Then
            If VersionType <> "Standard Version" Then
                If numInstances > MaxNumInstances Then
                    Dim Msg = "The Special Version License allows a maximum of " & MaxNumInstances & "instances of .Pro to run concurrently.  Therefore, this instance of .Pro will now close."
                    MsgBox(Msg, vbApplicationModal + MsgBoxStyle.Information, "Maximum Number of .Pro Instances Detected")
                    End
                End If
            End If
        End If


        ' =======================================================================
        ' Set some rendering models
        ' =======================================================================
        ei.GrayAreaColor = Color.White
        ' Header text is kept on one line in the grids that use these renderers.
        ecr.WordWrap = False
        erhr.WordWrap = False


        ' =======================================================================
        ' Get the feed passwords
        ' =======================================================================
        Get_Feed_Passwords()


        ' =======================================================================
        ' Create the program settings object.  This is critical to the proper
        ' functioning of the program thorugh ProgramSettings.currentFarm
        ' =======================================================================
        Try
            ' The program settings object is required: a failure to create it shows the full
            ' exception text from ErrMsg and ends the program.
            ProgramSettings = New clsProgramSettings
        Catch ex As Exception When Log_Message(ex)
        Catch ex As Exception
            MsgBox(ErrMsg(ex, "Error Creating Settings Object"), MsgBoxStyle.Critical, "Error")
            End
        End Try


        ' =======================================================================
        ' Set up the regional data necessary to provide custom support for each
        ' region.
        ' =======================================================================
        Try
            ' Regional data is set up before the splash screen and before SetUpCellFormatting,
            ' which reads the current culture's separators.
            SetRegionalData()
        Catch ex As Exception When Log_Message(ex)
        Catch ex As Exception
            MsgBox(ErrMsg(ex, "Error Setting Up Regional Data"), MsgBoxStyle.Critical, "Error")
            End
        End Try


        ' =======================================================================
        ' Log for timing purposes
        ' =======================================================================
        Log_Message("Splash Screen Loading: " & System.DateTime.Now.ToString)

        ' =======================================================================
        ' Create and show the splash screen
        ' =======================================================================
        Splash = New frmSplashScreen
        ' ShowDialog blocks, so none of the loading below starts until the splash form closes
        ' itself.
        Splash.ShowDialog()


        ' =======================================================================
        ' Log for timing purposes
        ' =======================================================================
        Log_Message("Splash Screen Loaded: " & System.DateTime.Now.ToString)

        ' =======================================================================
        ' Create the default composites and feed sets
        ' =======================================================================
        Try
            ' A failure here shows the localized "dcm_Main1"/"dcm_Main2" message with the step
            ' name as the title and ends the program. The template and output steps below use the
            ' same pattern.
            CreateDefaultOptimizerSettings()
        Catch ex As Exception When Log_Message(ex)
        Catch ex As Exception
            Dim msg As String = RM.GetString("dcm_Main1") & vbCrLf & vbCrLf & ex.Message & "." & vbCrLf & vbCrLf & RM.GetString("dcm_Main2") & vbCrLf & vbCrLf
            MsgBox(msg, MsgBoxStyle.Critical, "CreateDefaultOptimizerSettings")
            End
        End Try

        ' =======================================================================
        ' Create the dotCattle folder structure and all related subfolders
        ' =======================================================================
        Try
            ' This must come before the template resource files are written.
            ' RO_Templates_Folder_Path and MO_Templates_Folder_Path are empty strings until this
            ' call sets them, and the folders must exist before files are written into them.
            Set_dot_Pro_Folder_Structure()
        Catch ex As Exception When Log_Message(ex)
        Catch ex As Exception
            Dim msg As String = RM.GetString("dcm_Main1") & vbCrLf & vbCrLf & ex.Message & "." & vbCrLf & vbCrLf & RM.GetString("dcm_Main2") & vbCrLf & vbCrLf
            MsgBox(msg, MsgBoxStyle.Critical, "Set_dot_Pro_Folder_Structure")
            End
        End Try


        ' =======================================================================
        ' Create archived versions of the default optimizer settings (files) as
        ' resource files out of the available default supporting programs.  This 
        ' must be done after the Dot_Dairy_Data directory has been created.  
        ' Without this, the program wouldn't run the first time the program was 
        ' opened after the installation!
        ' =======================================================================
        Try
            ' A one-time flag. It is set and saved only after all four files are written, so a
            ' failure partway leaves it False. Because the Catch ends the program, the next start
            ' retries all four writes.
            If Not My.Settings.Default_Ration_Output_Templates_Created Then
                ' Each name is mapped to an embedded resource and a file name by
                ' Save_Ration_Output_Template_Resource_File. A name it does not know writes
                ' nothing.
                Save_Ration_Output_Template_Resource_File("Dry Cow ROT")
                Save_Ration_Output_Template_Resource_File("Dry Cow Minerals ROT")
                Save_Ration_Output_Template_Resource_File("Lactating Cow ROT")
                Save_Ration_Output_Template_Resource_File("Replacement Heifer ROT")
                My.Settings.Default_Ration_Output_Templates_Created = True
                My.Settings.Save()
            End If
        Catch ex As Exception When Log_Message(ex)
        Catch ex As Exception
            Dim msg As String = RM.GetString("dcm_Main1") & vbCrLf & vbCrLf & ex.Message & "." & vbCrLf & vbCrLf & RM.GetString("dcm_Main2") & vbCrLf & vbCrLf
            MsgBox(msg, MsgBoxStyle.Critical, "Save_Ration_Output_Template_Resource_File")
            End
        End Try

        Try
            ' The same one-time pattern as the ration templates, with a single mix template and
            ' its own flag.
            If Not My.Settings.Default_Mix_Output_Templates_Created Then
                Save_Mix_Output_Template_Resource_File("JALNENEX Mix Default")
                My.Settings.Default_Mix_Output_Templates_Created = True
                My.Settings.Save()
            End If
        Catch ex As Exception When Log_Message(ex)
        Catch ex As Exception
            Dim msg As String = RM.GetString("dcm_Main1") & vbCrLf & vbCrLf & ex.Message & "." & vbCrLf & vbCrLf & RM.GetString("dcm_Main2") & vbCrLf & vbCrLf
            MsgBox(msg, MsgBoxStyle.Critical, "Save_Mix_Output_Template_Resource_File")
            End
        End Try


        ' =======================================================================
        ' Load the Ration Output Templates
        ' =======================================================================
        Try
            ' Templates are loaded only after the default files are in place, so a new install
            ' always has at least the shipped templates to load.
            Load_Ration_Output_Templates()
        Catch ex As Exception When Log_Message(ex)
        Catch ex As Exception
            Dim msg As String = RM.GetString("dcm_Main1") & vbCrLf & vbCrLf & ex.Message & "." & vbCrLf & vbCrLf & RM.GetString("dcm_Main2") & vbCrLf & vbCrLf
            MsgBox(msg, MsgBoxStyle.Critical, "Load_Ration_Output_Templates")
            End
        End Try


        ' =======================================================================
        ' Load all of the Mix Output Templates
        ' =======================================================================
        Try
            Load_Mix_Output_Templates()
        Catch ex As Exception When Log_Message(ex)
        Catch ex As Exception
            Dim msg As String = RM.GetString("dcm_Main1") & vbCrLf & vbCrLf & ex.Message & "." & vbCrLf & vbCrLf & RM.GetString("dcm_Main2") & vbCrLf & vbCrLf
            MsgBox(msg, MsgBoxStyle.Critical, "Load_Mix_Output_Templates")
            End
        End Try



        ' =======================================================================
        ' Load all of the Monthly Environmentrial ("ENV") Templates
        ' =======================================================================
        Try
            ' Monthly template loading is not fatal: both Catch clauses only log or swallow, and
            ' start-up continues with whatever was loaded.
            Load_Monthly_Environmental_Templates_OLD()
        Catch ex As Exception When Log_Message(ex)
        Catch ex As Exception

        End Try

        ' Conversion runs only when the old-format load produced at least one template. It sits
        ' between the two loads, so its result is in place before
        ' Load_Monthly_Environmental_Templates runs.
        If Not IsNothing(METs) Then
            If METs.Count > 0 Then
                Convert_Old_METs(METs)
            End If
        End If

        Try
            Load_Monthly_Environmental_Templates()
        Catch ex As Exception When Log_Message(ex)
        Catch ex As Exception

        End Try

        ' =======================================================================
        ' Load all of the Monthly Activity ("ACT") Composite Templates
        ' =======================================================================

        Try
            Load_Monthly_Activity_Templates()
        Catch ex As Exception When Log_Message(ex)
        Catch ex As Exception

        End Try

        ' =======================================================================
        ' Load the default ration outputs
        ' =======================================================================
        Try
            ' The default outputs load after the templates, and a failure is fatal like the
            ' template loads.
            Load_Default_Ration_Outputs()
        Catch ex As Exception When Log_Message(ex)
        Catch ex As Exception
            Dim msg As String = RM.GetString("dcm_Main1") & vbCrLf & vbCrLf & ex.Message & "." & vbCrLf & vbCrLf & RM.GetString("dcm_Main2") & vbCrLf & vbCrLf
            MsgBox(msg, MsgBoxStyle.Critical, "Load_Default_Ration_Outputs")
            End
        End Try


        ' =======================================================================
        ' Load the default mix outputs
        ' =======================================================================
        Try
            Load_Default_Mix_Outputs()
        Catch ex As Exception When Log_Message(ex)
        Catch ex As Exception
            Dim msg As String = RM.GetString("dcm_Main1") & vbCrLf & vbCrLf & ex.Message & "." & vbCrLf & vbCrLf & RM.GetString("dcm_Main2") & vbCrLf & vbCrLf
            MsgBox(msg, MsgBoxStyle.Critical, "Load_Default_Ration_Outputs")
            End
        End Try


        ' =======================================================================
        ' Set up the cell formatting
        ' =======================================================================
        Try
            ' The cell formats are set up once here. The shared cell type objects are then reused
            ' by every grid that assigns them.
            SetUpCellFormatting()
        Catch ex As Exception When Log_Message(ex)
        Catch ex As Exception
            MsgBox(ErrMsg(ex, "Error Setting Up Cell Formatting"), MsgBoxStyle.Critical, RM.GetString("Error"))
            End
        End Try


        ' =======================================================================
        ' Enable animated, customized icons for toolbar and other program
        ' buttons.
        ' =======================================================================
        Try
            ' Visual styles were already enabled at the top of Main; this second call is wrapped
            ' so that a failure is reported and ends the program.
            Application.EnableVisualStyles()
        Catch ex As Exception When Log_Message(ex)
        Catch ex As Exception
            MsgBox(ErrMsg(ex, "Error Enabling Application Visual Styles"), MsgBoxStyle.Critical, RM.GetString("Error"))
            End
        End Try


        ' =======================================================================
        ' Log for time checking purposes.
        ' =======================================================================
        Log_Message("Ready to Create Main Form: " & System.DateTime.Now.ToString)


        ' =======================================================================
        ' Create the Main Form
        ' =======================================================================
        Try
            ' The main form is created hidden here. It is set up as an MDI container, centred and
            ' maximized, and is shown later by Application.Run.
            MainForm = New frmMain
            MainForm.IsMdiContainer = True
            MainForm.StartPosition = FormStartPosition.CenterScreen
            MainForm.WindowState = FormWindowState.Maximized
        Catch ex As Exception When Log_Message(ex)
        Catch ex As Exception
            MsgBox(ErrMsg(ex, "Error Creating Main Form"), MsgBoxStyle.Critical, RM.GetString("Error"))
            End
        End Try


        ' =======================================================================
        ' Check for a program update.
        ' =======================================================================
        If VersionType = "Standard Version" Then
            ' Only the standard version enters this block. Whatever happens inside the Try, the
            ' Finally stores today's date, with the time dropped, as LastUpdateCheck and saves it.
            Try
                If My.Settings.LastUpdateCheck < #1/2/2012# Then
                    Dim blah As Date = CDate(System.DateTime.Now.ToShortDateString)
                End If
            Catch ex As Exception When Log_Message(ex)
            Catch ex As Exception
            Finally
                ' Converting through the short date string and CDate drops the time of day, using
                ' the current culture's date format both ways.
                My.Settings.LastUpdateCheck = CDate(System.DateTime.Now.ToShortDateString)
                My.Settings.Save()
            End Try
        End If

        ' =======================================================================
        ' Record the "last opened" date
        ' =======================================================================
        Try
            ' The date is stored as text made from the date-only value. Unlike most steps, this
            ' Catch has no logging filter, and any failure ends the program.
            My.Settings.LastOpened = CStr(CDate(System.DateTime.Now.ToShortDateString))
            My.Settings.Save()
        Catch ex As Exception
            MsgBox(ErrMsg(ex, "Error Saving 'Last Opened' Setting"), MsgBoxStyle.Critical, RM.GetString("Error"))
            End
        End Try


        ' =======================================================================
        ' Load the Linear Optimizer TMR composite
        ' =======================================================================
        linOpt_TMR_Comp = GetOptimizer_Composite()


        linOpt_TMR_Comp.WorkingPrice = 1000000 ' <--- to support the Linear Optimizer, which will run A LOT better with no price limits!


        ' =======================================================================
        ' Get the active feedbanks on startup
        ' =======================================================================
        Try
            ' This runs after Set_dot_Pro_Folder_Structure, because the scan reads
            ' Feedbanks_Folder_Path. It may show the inaccessible-feedbanks message box before the
            ' main form appears.
            Get_Active_Feedbanks()
        Catch ex As Exception When Log_Message(ex)
        Catch ex As Exception
            Dim msg As String = RM.GetString("dcm_Main1") & vbCrLf & vbCrLf & ex.Message & "." & vbCrLf & vbCrLf & RM.GetString("dcm_Main2") & vbCrLf & vbCrLf
            ' Users listed in Is_JALNENEX_User_ID also get the stack trace in the message.
            If Is_JALNENEX_User_ID() Then msg &= ex.StackTrace
            MsgBox(msg, MsgBoxStyle.Critical, RM.GetString("Get Active Feedbanks"))
            End
        End Try


        ' =======================================================================
        ' Update the list of reconcilable feedbanks.
        ' =======================================================================
        Create_Reconcilable_Feedbanks_File()


        ' =======================================================================
        ' Validate the Calibrate Licence if there is an internet connection
        ' =======================================================================
        If Internet_Connection_Present Then Validate_Calibrate_License()


        ' =======================================================================
        ' Set the misc_Cattle_Settings variable
        ' =======================================================================
        Set_Misc_Cattle_Settings()


        ' =======================================================================
        ' Run the main form 
        ' =======================================================================
        Try
            ' Application.Run blocks until the main form closes. An exception escaping the message
            ' loop lands in the Catch clauses below.
            Application.Run(MainForm)
        Catch ex As Exception When Log_Message(ex)
        Catch ex As Exception
            ' A ConfigurationException wrapped inside the exception means the user settings file
            ' broke while the program ran. That case goes to Reset_User_Settings, which restarts
            ' or kills the process; any other exception is shown and ends the program.
            If TypeOf ex.InnerException Is ConfigurationException Then
                Reset_User_Settings(CType(ex.InnerException, ConfigurationException))
            Else
                Dim msg As String = RM.GetString("The following error was raised:") & vbCrLf & vbCrLf & ex.Message & "." & vbCrLf & vbCrLf & RM.GetString("Please contact JALNENEX for assistance.") & vbCrLf & vbCrLf
                If Is_JALNENEX_User_ID() Then msg &= ex.StackTrace
                MsgBox(msg, MsgBoxStyle.Critical, RM.GetString("Program Exception"))
                End
            End If
        Finally
            ' Cleanup after the main form's run. It deletes database lock files from the farm,
            ' backup and output folders, and both farm and lock files from the temp folder. A
            ' failure here ends the program at once.
            Try
                '     *** Remove the database lock files ***
                mod_DatabaseFunctions.DeleteFilesByExtension(Current_Farms_Folder_Path, "ldb")
                mod_DatabaseFunctions.DeleteFilesByExtension(Backup_Farms_Folder_Path, "ldb")
                mod_DatabaseFunctions.DeleteFilesByExtension(Output_Files_Folder_Path, "ldb")
                mod_DatabaseFunctions.DeleteFilesByExtension(Temp_Farm_Files_Folder_Path, "jalnenex_cattle_pro")
                mod_DatabaseFunctions.DeleteFilesByExtension(Temp_Farm_Files_Folder_Path, "ldb")
            Catch ex As Exception
                End
            End Try
        End Try
    End Sub

    Public Sub Manually_Upgrade_Settings(Previous_Version_Number As String)
        Dim Config_File_Path As String = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.PerUserRoamingAndLocal).FilePath
        Dim Current_JALNENEX_Folder_Path As String = Path.GetDirectoryName(Path.GetDirectoryName(Config_File_Path))
        Dim Grandparent_Path As String = Path.GetDirectoryName(Current_JALNENEX_Folder_Path)
        Dim Previous_Version_JALNENEX_Folder_Path As String = ""
        Dim JALNENEX_Folders_List As New ArrayList
        ' Every sibling application folder is scanned, its own included. The outer loop stops as
        ' soon as a match has been found.
        Dim folders() As String = Directory.GetDirectories(Grandparent_Path)
        JALNENEX_Folders_List.AddRange(folders)
        Dim Previous_Version_FolderFound As Boolean = False
        If JALNENEX_Folders_List.Count > 0 Then
            For folder As Integer = 0 To JALNENEX_Folders_List.Count - 1
                If Previous_Version_FolderFound Then Exit For
                Dim subfolders() As String = Directory.GetDirectories(JALNENEX_Folders_List(folder))
                If subfolders.Count > 0 Then
                    For subfolder As Integer = 0 To subfolders.Count - 1
                        ' Contains is a substring test, so the first version subfolder whose name
                        ' includes Previous_Version_Number anywhere is taken.
                        If subfolders(subfolder).Contains(Previous_Version_Number) Then
                            Previous_Version_JALNENEX_Folder_Path = subfolders(subfolder)
                            Previous_Version_FolderFound = True
                            Exit For
                        End If
                    Next
                End If
            Next
        End If
        If Previous_Version_FolderFound Then
            ' A match inside the current application folder is already where Upgrade looks, so it
            ' is neither copied nor upgraded.
            If Path.GetDirectoryName(Previous_Version_JALNENEX_Folder_Path) <> Current_JALNENEX_Folder_Path Then
                '       *** Upgrade the settings from the previous version ***
                Try
                    ' The previous version's folder is copied in under its version number. This
                    ' places the old settings beside the current version, which is where
                    ' My.Settings.Upgrade reads a previous version's file from. The flag is
                    ' cleared so that Main does not upgrade again. A failure is only logged or
                    ' swallowed.
                    My.Computer.FileSystem.CopyDirectory(Previous_Version_JALNENEX_Folder_Path, Current_JALNENEX_Folder_Path & "\" & Previous_Version_Number)
                    My.Settings.Upgrade()
                    My.Settings.CallUpgrade = False
                    My.Settings.Save()
                Catch ex As Exception When Log_Message(ex)
                Catch ex As Exception
                End Try
            End If
        End If

    End Sub

    ''' <summary>
    ''' The result is the test settings text, followed by " | Sheep_kp" when Sheep_kp is on. For
    ''' example, "X" becomes "X | Sheep_kp".
    ''' </summary>
    Public Sub Set_Misc_Cattle_Settings()
        Misc_Cattle_Settings = My.Settings.Test_Settings
        If Sheep_kp Then
            Misc_Cattle_Settings &= " | Sheep_kp"
        End If
    End Sub

    ''' <summary>
    ''' True when the stored user ID, upper-cased, equals one of a fixed set of IDs. The comparison
    ''' ignores the case of what the user typed, because only the stored value is upper-cased and
    ''' the Case labels are already in capitals.
    ''' </summary>
    Public Function Is_JALNENEX_User_ID() As Boolean

        Dim blnIsAMTSuser As Boolean = False
        Dim curUserID As String = ""

        curUserID = My.Settings.UserID.ToUpper

        ' Every listed Case sets True and Case Else sets False. A new ID can be added as one more
        ' Case label.
        Select Case curUserID
            Case "JDOE"
                blnIsAMTSuser = True
            Case "KBROWN"
                blnIsAMTSuser = True
            Case "LGREEN"
                blnIsAMTSuser = True
            Case "ABC"
                blnIsAMTSuser = True
            Case "DEF"
                blnIsAMTSuser = True
            Case "GHI"
                blnIsAMTSuser = True
            Case "MWHITE"
                blnIsAMTSuser = True
            Case "TBLACK"
                blnIsAMTSuser = True
            Case "SHEEP_TESTING"     ' <- this id was set up to test the sheep_kp Heat Small Ruminants optimization as implemented in .Pro.  
                blnIsAMTSuser = True
            Case Else
                blnIsAMTSuser = False
        End Select


        Return blnIsAMTSuser

    End Function

    ''' <summary>
    ''' True for the JALNENEX user IDs and for users of the FBM company (admin IDs included).
    ''' </summary>
    Public Function Is_JALNENEX_Or_FBM_User() As Boolean
        Return Is_JALNENEX_User_ID() OrElse (Not IsNothing(CompanyID) AndAlso CompanyID.Replace("_ADMIN", "") = "FBM")
    End Function

    ''' <summary>
    ''' Reading any setting forces the user settings file to load, so a corrupted file throws here.
    ''' The exception's inner ConfigurationException carries the file name. Both answers end the
    ''' process; Yes first deletes the file so that the next start uses default settings.
    ''' </summary>
    Public Sub Check_Settings_Integrity()

        Try
            My.Settings.CallUpgrade.ToString()
        Catch ex As Exception
            Dim configPath = CType(ex.InnerException, ConfigurationException).Filename
            If MsgBox("Your user settings file has become corrupted.  This may be due to a crash, power failure, or improper exiting of the program.  Your user settings must be reset in order to continue." & vbCrLf & vbCrLf &
                "Note that these user settings are only used for non-sensitive program information, such as screen positions, font sizes, etc." & vbCrLf & vbCrLf &
                "This action will NOT affect any of your personal files, such as farm files, feedbanks or feed analyses.  All of those files are stored separately and are unaffected by this reset." & vbCrLf & vbCrLf &
                "Click 'Yes' to reset your user settings and continue." & vbCrLf & vbCrLf &
                "Otherwise, click 'No' if you wish to close the program without performing a reset.", vbYesNo + vbInformation, "Corrupted User Settings Detected") = vbYes Then
                ' Only the user settings file is deleted. Farm files, feedbanks and analyses live
                ' in the data folders and are not touched.
                File.Delete(configPath)
                MsgBox("Your user settings file has been reset.  To complete the process the program will now close.  After it has closed, please re-start the program." & vbCrLf & vbCrLf & "If your problem persists, please contact JALNENEX for further assistance.", MsgBoxStyle.Information, "User Settings Reset")
                Process.GetCurrentProcess.Kill()
            Else
                Process.GetCurrentProcess.Kill()
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Called from Main when the message loop fails because of the settings file. The file name
    ''' comes from the inner ConfigurationException when there is one, otherwise from this exception
    ''' itself.
    ''' </summary>
    Public Sub Reset_User_Settings(ex As ConfigurationException)

        Dim ConfigPath As String

        If Not IsNothing(ex.InnerException) Then
            ConfigPath = CType(ex.InnerException, ConfigurationException).Filename
        Else
            ConfigPath = ex.Filename
        End If

        If MsgBox("Your user settings file has become corrupted.  This may be due to a crash, power failure, or improper exiting of the program.  JALNENEX.Cattle.Professional must reset your user settings in order to continue." & vbCrLf & vbCrLf &
                    "Note that these user settings are only used for non-sensitive program information, such as screen positions, font sizes, etc." & vbCrLf & vbCrLf &
                    "This action will NOT affect farm files, feedbanks, feed analyses, etc.  All of those files are stored separately and are unaffected by this reset." & vbCrLf & vbCrLf &
                    "Click 'Yes' to reset your user settings and continue." & vbCrLf &
                    "Otherwise, click 'No' if you wish to close the program without performing a reset.", vbYesNo + vbInformation, "Corrupted User Settings Detected") = vbYes Then
            ' After the file is deleted, Reload drops the cached values so that defaults apply,
            ' and Application.Restart starts a fresh instance. Choosing No kills the process with
            ' no reset.
            File.Delete(ConfigPath)
            My.Settings.Reload()
            MsgBox("Your user settings file has been resest.  The program will now restart.", MsgBoxStyle.Information, "User Settings Reset")
            Application.Restart()
        Else
            Process.GetCurrentProcess.Kill()
        End If
    End Sub


    ''' <summary>
    ''' Derives every data folder path from My.Settings.JALNENEX_dotCattle_FolderPath, except the
    ''' temp folder, which is under the executable. It then creates the folders listed in the final
    ''' Try. Main calls it once, before any template file is written or feedbank scanned.
    ''' CreateDirectory does nothing for a folder that already exists, so running it again is
    ''' harmless.
    ''' </summary>
    Public Sub Set_dot_Pro_Folder_Structure()

        ' =======================================================================
        ' Make sure all the folder variables are the same when this sub
        ' is run in future versions.
        ' =======================================================================

        ' ***** Changed "Composite Exports" to "Mix Exports" in 4.12.7 ***** <-------
        Try
            ' Renames an old export folder to its current name. If the old folder does not exist,
            ' or the new one is already there, the exception is swallowed and start-up continues.
            My.Computer.FileSystem.RenameDirectory(My.Settings.JALNENEX_dotCattle_FolderPath & "\Composite Exports", "Mix Exports")
        Catch ex As Exception

        End Try

        Try
            ' The paths are plain string concatenation on the root setting, so the root must not
            ' end with a backslash if doubled separators are to be avoided.
            Current_Farms_Folder_Path = My.Settings.JALNENEX_dotCattle_FolderPath & "\Current Farms"
            Backup_Farms_Folder_Path = My.Settings.JALNENEX_dotCattle_FolderPath & "\Farms Backup"
            Feedbanks_Folder_Path = My.Settings.JALNENEX_dotCattle_FolderPath & "\Feedbanks"
            Feed_Analyses_Folder_Path = My.Settings.JALNENEX_dotCattle_FolderPath & "\Feed Analyses"
            Misc_Folder_Path = My.Settings.JALNENEX_dotCattle_FolderPath & "\Misc"
            Custom_Reports_Folder_Path = My.Settings.JALNENEX_dotCattle_FolderPath & "\Custom Reports"
            RO_Templates_Folder_Path = My.Settings.JALNENEX_dotCattle_FolderPath & "\Ration Output Templates"
            MO_Templates_Folder_Path = My.Settings.JALNENEX_dotCattle_FolderPath & "\Mix Output Templates"
            Mixes_Export_Folder_Path = My.Settings.JALNENEX_dotCattle_FolderPath & "\Mix Exports"


            Temp_Farm_Files_Folder_Path = My.Application.Info.DirectoryPath & "\Temp Farm Files"

            MonEnv_Templates_Folder_Path = My.Settings.JALNENEX_dotCattle_FolderPath & "\Environmental Data Templates"
            Reconcile_Files_Folder_Path = My.Settings.JALNENEX_dotCattle_FolderPath & "\Reconcile Files"
            Monthly_Templates_Folder_Path = My.Settings.JALNENEX_dotCattle_FolderPath & "\Monthly Data Templates"
            Output_Files_Folder_Path = My.Settings.JALNENEX_dotCattle_FolderPath & "\Output Files"
            Captured_Data_Folder_Path = My.Settings.JALNENEX_dotCattle_FolderPath & "\Historical Reports"
            Documents_Folder_Path = My.Settings.JALNENEX_dotCattle_FolderPath & "\Documents"
            Calibrate_Folder_Path = My.Settings.JALNENEX_dotCattle_FolderPath & "\Calibrate Files"
            Settings_Files_Folder_Path = My.Settings.JALNENEX_dotCattle_FolderPath & "\Settings Files"
            dotCattle_Std_FarmFilesFolderPath = My.Settings.JALNENEX_dotCattle_FolderPath & "\JALNENEX.Cattle Farm Files"
            dotCattle_Dairy_FarmFilesFolderPath = My.Settings.JALNENEX_dotCattle_FolderPath & "\JALNENEX.Cattle.Dairy Farm Files"
            Quarantined_Feedbanks_Folder_Path = Feedbanks_Folder_Path & "\Quarantined"
            Feed_Matching_Files_Folder_Path = My.Settings.JALNENEX_dotCattle_FolderPath & "\Feed Matching Files"
        Catch ex As Exception
            MsgBox(ErrMsg(ex, "Error Setting Folder Locations"), MsgBoxStyle.Critical, RM.GetString("Error"))
            End
        End Try

        ' *** If the CPM_Files_Last_Path folder is empty, then create it in the JALNENEX.Cattle.Pro folder.  
        ' -- If the folder has a path, then check to see if it exists.  If it does, then
        ' ---- set the CPM_Files_Folder_Path to the CPM_Files_Last_Path.
        ' ---- If it doesn't exist, then set all folder variables to the JALNENEX.Cattle.Pro folder, 
        ' ---- set the CPM_Files_Last_Path to an empty string,
        ' ---- and create the CPM_Files folder.
        If Trim(My.Settings.CPM_Files_Last_Path) = "" Then
            ' CPM_Files_Folder_Path has three cases. An empty setting gives a folder under the
            ' data root, created here. A stored path that still exists is used as it is. A stored
            ' path that has disappeared is cleared and saved, and the data-root folder is used and
            ' created.
            CPM_Files_Folder_Path = My.Settings.JALNENEX_dotCattle_FolderPath & "\CPM Files"
            System.IO.Directory.CreateDirectory(CPM_Files_Folder_Path)
        Else
            If System.IO.Directory.Exists(My.Settings.CPM_Files_Last_Path) Then
                CPM_Files_Folder_Path = My.Settings.CPM_Files_Last_Path
            Else
                My.Settings.CPM_Files_Last_Path = ""
                My.Settings.Save()
                CPM_Files_Folder_Path = My.Settings.JALNENEX_dotCattle_FolderPath & "\CPM Files"
                System.IO.Directory.CreateDirectory(CPM_Files_Folder_Path)
            End If
        End If


        Try
            ' CreateDirectory also creates any missing parent folders, so the data root itself is
            ' made by the first call if needed. Any failure shows the exception text and ends the
            ' program.
            System.IO.Directory.CreateDirectory(Current_Farms_Folder_Path)
            System.IO.Directory.CreateDirectory(Backup_Farms_Folder_Path)
            System.IO.Directory.CreateDirectory(Feedbanks_Folder_Path)
            System.IO.Directory.CreateDirectory(Feed_Analyses_Folder_Path)
            System.IO.Directory.CreateDirectory(CPM_Files_Folder_Path)
            System.IO.Directory.CreateDirectory(Misc_Folder_Path)
            System.IO.Directory.CreateDirectory(Custom_Reports_Folder_Path)
            System.IO.Directory.CreateDirectory(RO_Templates_Folder_Path)
            System.IO.Directory.CreateDirectory(MO_Templates_Folder_Path)
            System.IO.Directory.CreateDirectory(Monthly_Templates_Folder_Path)

            System.IO.Directory.CreateDirectory(Reconcile_Files_Folder_Path)
            System.IO.Directory.CreateDirectory(Output_Files_Folder_Path)
            System.IO.Directory.CreateDirectory(Captured_Data_Folder_Path)
            System.IO.Directory.CreateDirectory(Documents_Folder_Path)
            System.IO.Directory.CreateDirectory(Settings_Files_Folder_Path)
            System.IO.Directory.CreateDirectory(dotCattle_Std_FarmFilesFolderPath)
            System.IO.Directory.CreateDirectory(dotCattle_Dairy_FarmFilesFolderPath)
            System.IO.Directory.CreateDirectory(Feed_Matching_Files_Folder_Path)
        Catch ex As Exception
            MsgBox(ErrMsg(ex, "Error Creating JALNENEX Folder Directories"), MsgBoxStyle.Critical, RM.GetString("Error"))
            End
        End Try

    End Sub

    ''' <summary>
    ''' Makes a feedbank active and rebuilds ActiveFeedbanks, which keeps it only while it is valid.
    ''' </summary>
    Public Sub Activate_Feedbank(ByVal Name As String)
        ' The name is added only once, and the rebuild below keeps it in ActiveFeedbanks only if
        ' Evaluate_Feedbanks also finds that feedbank usable.
        If Not My.Settings.ActiveFeedbanks.Contains(Name) Then My.Settings.ActiveFeedbanks.Add(Name)
        Get_Active_Feedbanks()
    End Sub

    ''' <summary>
    ''' Rebuilds ActiveFeedbanks from the feedbank files in the top level of the Feedbanks folder.
    ''' Evaluate_Feedbanks sorts them into active, expired, other-company and corrupted lists. One
    ''' message box reports the inaccessible ones. The active list is then filtered by the user's
    ''' saved selection.
    ''' </summary>
    Public Sub Get_Active_Feedbanks()

        ' ****************************************
        ' *** Get the Feedbank IDs from the Feedbanks stored in the Feedbanks folder 
        ' ****************************************
        Dim AllFeedbankIDs As New List(Of String)

        ' *** Create the list of active feedbanks ***
        ActiveFeedbanks = New List(Of String)


        '    *** To avoid including subfolders in the search for feedbanks, we 
        '    *** replace any double slash with a single one at the front of the Feedbanks path.  
        Feedbanks_Folder_Path.Replace("\\", "\")

        '    *** We also specify that the search be at only the top folder.  
        '    *** This allows for the creation of subfolders within the Feedbank folder
        '    *** for organizational purposes without affecting the availability of 
        '    *** Feedbanks for active use.
        Dim feedbankFiles = My.Computer.FileSystem.GetFiles(Feedbanks_Folder_Path, FileIO.SearchOption.SearchTopLevelOnly, "*.jalnenex_feedbank")

        ' GetFiles returns full paths, so AllFeedbankIDs holds file paths, not bare names.
        For Each Feedbank In feedbankFiles
            AllFeedbankIDs.Add(Feedbank)
        Next


        ' *** Get all the Active Feedbank Info from the Feedbanks within the Feedbanks folder
        Dim ActiveFBIDs As New List(Of String)
        Dim ExpFBIDs As New List(Of String)
        Dim ExpirationDates As New List(Of Date)
        Dim NonCompanyFBIDs As New List(Of String)
        Dim CorruptedFBIDs As New List(Of String)

        ' ExpirationDates runs parallel to ExpFBIDs: the date at index i belongs to the feedbank
        ' at index i, which the message loop below relies on.
        Evaluate_Feedbanks(AllFeedbankIDs, ActiveFBIDs, ExpFBIDs, ExpirationDates, NonCompanyFBIDs, CorruptedFBIDs)

        Dim Expired_Feedbanks_Msg As String = ""
        Dim sameLists As Boolean = False
        ' Compares the new expired list with the one last reported, in order. If they are equal,
        ' sameLists stays True and nothing is reported again. For example, a first call with [A]
        ' finds the stored list empty, records [A] and reports A; a second call with [A] reports
        ' nothing. An empty result leaves the stored list unchanged.
        If ExpFBIDs.Count > 0 Then
            If IsNothing(Expired_Feedbanks) Then Expired_Feedbanks = New List(Of String)
            sameLists = True
            If ExpFBIDs.Count <> Expired_Feedbanks.Count Then
                sameLists = False
                Expired_Feedbanks = New List(Of String)
                For i As Integer = 0 To ExpFBIDs.Count - 1
                    Expired_Feedbanks.Add(ExpFBIDs(i))
                Next
            Else
                For i As Integer = 0 To ExpFBIDs.Count - 1
                    If ExpFBIDs(i) <> Expired_Feedbanks(i) Then
                        sameLists = False
                        Exit For
                    End If
                Next
                If Not sameLists Then
                    Expired_Feedbanks = New List(Of String)
                    For i As Integer = 0 To ExpFBIDs.Count - 1
                        Expired_Feedbanks.Add(ExpFBIDs(i))
                    Next
                End If

            End If
        End If
        ' sameLists is False when the expired list changed. It is also False when there are no
        ' expired feedbanks, but then the Count test stops the report.
        If ExpFBIDs.Count > 0 And sameLists = False Then


            ' The wording is chosen for one feedbank or several. Each entry then gets its own
            ' tabbed line with its expiry date.
            If ExpFBIDs.Count > 1 Then
                Expired_Feedbanks_Msg = RM.GetString("The following feedbanks in your 'Feedbanks' folder have expired and thus are not accessible:") & vbCrLf
            Else
                Expired_Feedbanks_Msg = RM.GetString("The following feedbank in your 'Feedbanks' folder has expired and thus is not accessible:") & vbCrLf
            End If

            For i As Integer = 0 To ExpFBIDs.Count - 1
                Expired_Feedbanks_Msg &= vbCrLf & vbTab & ExpFBIDs.Item(i) & " (" & RM.GetString("Expiration Date") & ": " & CStr(ExpirationDates.Item(i)) & ")"
            Next
        End If

        If NonCompanyFBIDs.Count > 0 Then
            If IsNothing(Non_Company_Feedbanks) Then Non_Company_Feedbanks = New List(Of String)
            ' sameLists is reused and reset here. From this point it reflects only the
            ' other-company comparison, which follows the same rules as the expired list above.
            sameLists = True
            If NonCompanyFBIDs.Count <> Non_Company_Feedbanks.Count Then
                sameLists = False
                Non_Company_Feedbanks = New List(Of String)
                For i As Integer = 0 To NonCompanyFBIDs.Count - 1
                    Non_Company_Feedbanks.Add(NonCompanyFBIDs(i))
                Next
            Else
                For i As Integer = 0 To NonCompanyFBIDs.Count - 1
                    If NonCompanyFBIDs(i) <> Non_Company_Feedbanks(i) Then
                        sameLists = False
                        Exit For
                    End If
                Next
                If Not sameLists Then
                    Non_Company_Feedbanks = New List(Of String)
                    For i As Integer = 0 To NonCompanyFBIDs.Count - 1
                        Non_Company_Feedbanks.Add(NonCompanyFBIDs(i))
                    Next
                End If
            End If
        End If

        If NonCompanyFBIDs.Count > 0 And sameLists = False Then
            ' Each section opens the message only if no earlier section wrote anything; otherwise
            ' it is appended after blank lines with "In addition" wording. Expired entries come
            ' first, then other-company entries, then corrupted ones.
            If Expired_Feedbanks_Msg = "" Then
                If NonCompanyFBIDs.Count > 1 Then
                    Expired_Feedbanks_Msg = RM.GetString("The following feedbanks in your 'Feedbanks' folder are associated with a different company than yours and thus are thus not accessible:") & vbCrLf
                Else
                    Expired_Feedbanks_Msg = RM.GetString("The following feedbank in your 'Feedbanks' folder is associated with a different company than yours and thus is thus not accessible:") & vbCrLf
                End If
            Else
                If NonCompanyFBIDs.Count > 1 Then
                    Expired_Feedbanks_Msg &= vbCrLf & vbCrLf & vbCrLf & RM.GetString("In addition, the following feedbanks are associated with a different company than yours and are also not accessible:") & vbCrLf
                Else
                    Expired_Feedbanks_Msg &= vbCrLf & vbCrLf & vbCrLf & RM.GetString("In addition, the following feedbank is associated with a different company than yours and is also not accessible:") & vbCrLf
                End If
            End If


            For i As Integer = 0 To NonCompanyFBIDs.Count - 1
                Expired_Feedbanks_Msg &= vbCrLf & vbTab & NonCompanyFBIDs.Item(i)
            Next
        End If


        ' Corrupted feedbanks are compared with no stored list, so they are reported on every call
        ' while they remain in the folder.
        If CorruptedFBIDs.Count > 0 Then
            If Expired_Feedbanks_Msg = "" Then
                If CorruptedFBIDs.Count > 1 Then
                    Expired_Feedbanks_Msg = RM.GetString("The following feedbanks in your 'Feedbanks' folder have been corrupted and thus are thus not accessible:") & vbCrLf
                Else
                    Expired_Feedbanks_Msg = RM.GetString("The following feedbank in your 'Feedbanks' folder has been corrupted and is thus not accessible:") & vbCrLf
                End If
            Else
                If CorruptedFBIDs.Count > 1 Then
                    Expired_Feedbanks_Msg &= vbCrLf & vbCrLf & vbCrLf & RM.GetString("In addition, the following feedbanks have been corrupted and are also not accessible:") & vbCrLf
                Else
                    Expired_Feedbanks_Msg &= vbCrLf & vbCrLf & vbCrLf & RM.GetString("In addition, the following feedbank has been corrupted and is also not accessible:") & vbCrLf
                End If
            End If
            For i As Integer = 0 To CorruptedFBIDs.Count - 1
                Expired_Feedbanks_Msg &= vbCrLf & vbTab & CorruptedFBIDs.Item(i)
            Next
        End If

        ' All sections share one box, shown only when at least one section produced text.
        If Expired_Feedbanks_Msg <> "" Then
            MsgBox(Expired_Feedbanks_Msg, MsgBoxStyle.Exclamation, "Inaccessible Feedbanks")
        End If

        ' *** If the Active Feedbanks setting has not been created yet... 
        If IsNothing(My.Settings.ActiveFeedbanks) Then

            ' *** Create the user settings for the active feedbanks
            My.Settings.ActiveFeedbanks = New System.Collections.Specialized.StringCollection

            ' *** And add to that setting all of the feedbanks in the 
            ' Feedbanks folder assuming that it is a new folder and
            ' all of the items within it should be active.
            If ActiveFBIDs.Count > 0 Then
                ' First run of the selection: every usable feedbank found becomes selected and the
                ' setting is saved, so a new Feedbanks folder starts fully active.
                For i As Integer = 0 To ActiveFBIDs.Count - 1
                    My.Settings.ActiveFeedbanks.Add(ActiveFBIDs.Item(i))
                Next
            End If
            My.Settings.Save()

            ' *** Add all of the active feedbanks to the list of active feedbanks
            ActiveFeedbanks = ActiveFBIDs


            ' *** Otherwise...
        Else

            ' *** Check the list of Active Feedbanks stored in the Feedbanks folder...
            If ActiveFBIDs.Count > 0 Then
                ' Later runs keep the usable feedbanks that the saved selection also names, in
                ' folder order. For example, saved {A, B} and usable [B, C] give ActiveFeedbanks
                ' [B]. A is dropped only from the in-memory list; the saved selection still names
                ' it.
                For i As Integer = 0 To ActiveFBIDs.Count - 1

                    ' *** Against the list of feedbanks stored in My.Settings.ActiveFeedbanks
                    ' *** and add those that exist in the My.Settings list to ActiveFeedbanks
                    If My.Settings.ActiveFeedbanks.Contains(ActiveFBIDs.Item(i)) Then
                        ActiveFeedbanks.Add(ActiveFBIDs.Item(i))
                    End If

                Next
            End If
        End If

    End Sub

    ''' <summary>
    ''' The names of the active feedbanks (as Get_Active_Feedbanks found them), for the screens'
    ''' feedbank lists. A copy, so a screen's changes don't alter ActiveFeedbanks.
    ''' </summary>
    Public Function Get_Feedbanks_List() As List(Of String)
        If IsNothing(ActiveFeedbanks) Then Return New List(Of String)
        Return New List(Of String)(ActiveFeedbanks)
    End Function

    ''' <summary>
    ''' Writes one built-in ration output template from embedded resource bytes into the ration
    ''' templates folder, overwriting any file of the same name. An unknown template name leaves
    ''' data as Nothing and writes nothing. RO_Templates_Folder_Path must already be set, or the
    ''' file lands at a path relative to the working directory.
    ''' </summary>
    Public Sub Save_Ration_Output_Template_Resource_File(templateName As String)

        Dim data As Byte()
        Dim path As String = RO_Templates_Folder_Path

        Select Case templateName
            Case "Dry Cow ROT"
                data = Dry_Cow_ROT
                path &= "\Dry Cow.jalnenex_ro_template"
            Case "Dry Cow Minerals ROT"
                data = Dry_Cow_Minerals_ROT
                path &= "\Dry Cow Minerals.jalnenex_ro_template"
            Case "Lactating Cow ROT"
                data = Lactating_Cow_ROT
                path &= "\Lactating Cow.jalnenex_ro_template"
            Case "Replacement Heifer ROT"
                data = Replacement_Heifer_ROT
                path &= "\Replacement Heifer.jalnenex_ro_template"
            Case Else
                data = Nothing
        End Select

        If Not IsNothing(data) Then
            ' *** Write the (resource file) data to the file path ***
            IO.File.WriteAllBytes(path, data)
        End If

    End Sub

    ''' <summary>
    ''' The mix counterpart of the ration template writer. Only the one known name is written; any
    ''' other name is ignored.
    ''' </summary>
    Public Sub Save_Mix_Output_Template_Resource_File(templateName As String)

        Dim data As Byte()
        Dim path As String = MO_Templates_Folder_Path

        Select Case templateName
            Case "JALNENEX Mix Default"
                data = JALNENEX_Mix_Default
                path &= "\JALNENEX Mix Default.jalnenex_mo_template"
            Case Else
                data = Nothing
        End Select

        If Not IsNothing(data) Then
            ' *** Write the (resource file) data to the file path ***
            IO.File.WriteAllBytes(path, data)
        End If

    End Sub

    ''' <summary>
    ''' Builds a text report of the exception's source, method, message, description and stack
    ''' trace. Each inner exception is appended recursively under an "Inner Exception" heading with
    ''' the default description "None". A three-deep chain therefore gives three stacked blocks, the
    ''' outermost first.
    ''' </summary>
    Public Function ErrMsg(ex As Exception, Optional Description As String = "None") As String
        Dim msg As String = ""
        msg = "Exception Site:  " & ex.Source & "." & ex.TargetSite.Name & vbCrLf &
                        "Message:  " & ex.Message & vbCrLf &
                        "Additional Description:  " & Description & vbCrLf &
                        "Stack Trace:  " & ex.StackTrace
        If ex.InnerException IsNot Nothing Then msg &= vbCrLf & vbCrLf & "Inner Exception" & vbCrLf & vbCrLf & ErrMsg(ex.InnerException)

        Return msg

    End Function

    ''' <summary>
    ''' Replaces the shared list with a fixed set of company IDs. The same IDs appear as Case labels
    ''' in Set_Program_Logo and Set_Secondary_Program_Logo, so a new company needs an entry in all
    ''' three places.
    ''' </summary>
    Public Sub Set_Companies_List()

        Companies = New List(Of String)
        Companies.Add("BELTANIX")
        Companies.Add("DalleVel")
        Companies.Add("ZALNEVIK")
        Companies.Add("ZENSANEX")
        Companies.Add("MiratoSmith")
        Companies.Add("LanlanixInc")
        Companies.Add("GPS_Dairy")
        Companies.Add("Genesis")
        Companies.Add("PrivoTo")
        Companies.Add("ValvaFen")
        Companies.Add("HNI")
        Companies.Add("FCI")
        Companies.Add("Matrix")
        Companies.Add("ClearView")
        Companies.Add("Meadow")
        Companies.Add("NAN")
        Companies.Add("PDS")
        Companies.Add("CFE")
        Companies.Add("Belvatia")
        Companies.Add("AlphaDairy")
        Companies.Add("Zensanex SFG")
        Companies.Add("ZalteTix")
        Companies.Add("PDN")
        Companies.Add("Obnolin Grain")
        Companies.Add("HDC")
        Companies.Add("QLF")
        Companies.Add("NAS")
        Companies.Add("Van Norvelia")
        Companies.Add("PROFIL")
        Companies.Add("quarolin")
        Companies.Add("Caltarel")
        Companies.Add("Organica")
        Companies.Add("Veldaren")
        Companies.Add("ZALDEBEX")
        Companies.Add("Selrania")
        Companies.Add("Suporte Pecuaria")
        Companies.Add("Premix")
        Companies.Add("Pelmetro")
        Companies.Add("SOLVILIA")
        Companies.Add("CFD")
        Companies.Add("DTS")
        Companies.Add("Lanvatix")
        Companies.Add("NORDAREL")
        Companies.Add("Lake Country")
        Companies.Add("JalveLor")
        Companies.Add("Lorsatec")
        Companies.Add("Selvira Dairy")
        Companies.Add("WVS")
        Companies.Add("Norvitix")
        Companies.Add("IxdaRix")
        Companies.Add("Rallador")
        Companies.Add("Lanletra")
        Companies.Add("EDGE")
        Companies.Add("Syvetia")
        Companies.Add("ZENRIREN")
        Companies.Add("PELDEVEL")
        Companies.Add("MVF")
        Companies.Add("Valley Nutrition")
        Companies.Add("LORVIDOR")
        Companies.Add("TCF")
        Companies.Add("Ark Nutrition")
        Companies.Add("Obvano")
        Companies.Add("Norlelix")
        Companies.Add("NLM")
        Companies.Add("Red Dale")
        Companies.Add("Abis")
        Companies.Add("MinozoCHS")
        Companies.Add("ElsaVia")
        Companies.Add("WFP")
        Companies.Add("King Tellara")
        Companies.Add("FeedCo")
        Companies.Add("Sano")
        Companies.Add("ANC")
        Companies.Add("GalmeLix")
        Companies.Add("Almeria")
        Companies.Add("DDNS")
        Companies.Add("FMC")
        Companies.Add("Dairy 360")
        Companies.Add("PCE")
        Companies.Add("Kite")
        Companies.Add("Galnevo")
        Companies.Add("DRAVERIX")
        Companies.Add("NUTRI")
        Companies.Add("CedarCountry")
        Companies.Add("NFV")
        Companies.Add("CowWatch")
        Companies.Add("NVG")
        Companies.Add("IFA")
        Companies.Add("Micronutrients")
        Companies.Add("VALVAREL")
        Companies.Add("Zaldedor Feeds")
        Companies.Add("RCL FOODS")
        Companies.Add("Dalviria")
        Companies.Add("Garvetia")
        Companies.Add("DFD")
        Companies.Add("CNM")
        Companies.Add("Hofa")
        Companies.Add("ixvaza")
        Companies.Add("ObrevoElevator")
        Companies.Add("BFB")
        Companies.Add("Keystone")
        Companies.Add("BADGER")

    End Sub

    ''' <summary>
    ''' Sets the primary logo first, then the secondary one. The two are independent, so either may
    ''' end up Nothing.
    ''' </summary>
    Public Sub Set_Program_Logos()
        Set_Program_Logo()
        Set_Secondary_Program_Logo()
    End Sub

    ''' <summary>
    ''' Picks the primary logo. A logo file beside the licence file takes precedence and is loaded
    ''' only when logos are on. With the file present and logos off, ProgramLogo keeps its current
    ''' value. Without the file, the company ID is decoded again from the stored hash and mapped to
    ''' an embedded logo. With logos off, ProgramLogo is Nothing.
    ''' </summary>
    Public Sub Set_Program_Logo()

        ' *** If the logo path/file name exist, then use it
        If IO.File.Exists(logoPathName) Then
            If My.Settings.UseLogos = True Then
                ' Image.FromFile keeps the file open for as long as the image is alive, so
                ' logo.png cannot be replaced while this image is in use.
                ProgramLogo = Image.FromFile(logoPathName)
            End If

            ' *** Otherwise, read the CompanyID from the User's Settings and set the logo 
            ' *** based on the company ID and the file path.
        Else
            If My.Settings.CompanyID_Hash <> "" Then CompanyID = Get_CompanyID_From_Encrypted_CompanyID(My.Settings.CompanyID_Hash)
            If My.Settings.UseLogos = True Then
                ' A CompanyID that was never decoded is Nothing, which VB string comparison treats
                ' as equal to "". Such an ID therefore takes the Else branch and gets the default
                ' logo.
                If CompanyID <> "" Then
                    ' The admin suffix is stripped, so an admin ID such as "X_ADMIN" maps to the
                    ' same logo as "X".
                    Dim CompanyName As String = CompanyID.Replace("_ADMIN", "")
                    Select Case CompanyName
                        Case "BELTANIX"
                            ProgramLogo = BELTANIX_Logo
                        Case "DalleVel"
                            ProgramLogo = DalleVel_Logo
                        Case "ZALNEVIK"
                            ProgramLogo = ZALNEVIK_Logo
                        Case "ZENSANEX"
                            ProgramLogo = ZENSANEX_Logo
                        Case "MiratoSmith"
                            ProgramLogo = Mirato_Smith_Logo
                        Case "LanlanixInc"
                            ProgramLogo = LanlanixInc_Logo
                        Case "GPS_Dairy"
                            ProgramLogo = GPS_Dairy_Logo
                        Case "Genesis"
                            ProgramLogo = Genesis_HN_Logo
                        Case "PrivoTo"
                            ProgramLogo = PrivoTo_Logo
                        Case "ValvaFen"
                            ProgramLogo = ValvaFen_Logo
                        Case "HNI"
                            ProgramLogo = HNI_Logo
                        Case "FCI"
                            ProgramLogo = FCI_Logo
                        Case "Matrix"
                            ProgramLogo = Matrix_Logo
                        Case "ClearView"
                            ProgramLogo = ClearView_Logo
                        Case "Meadow"
                            ProgramLogo = Meadow_Logo
                        Case "NAN"
                            ProgramLogo = NAN_Logo
                        Case "PDS"
                            ProgramLogo = PDS_Logo
                        Case "CFE"
                            ProgramLogo = CFE_Logo
                        Case "Belvatia"
                            ProgramLogo = Belvatia_Logo
                        Case "AlphaDairy"
                            ProgramLogo = Alpha_Dairy_Logo
                        Case "Zensanex SFG"
                            ProgramLogo = ZENSANEX_SFG_Logo
                        Case "ZalteTix"
                            ProgramLogo = ZalteTix_Logo
                        Case "PDN"
                            ProgramLogo = PDN_Logo
                        Case "Obnolin Grain"
                            ProgramLogo = Obnolin_Grain_Logo
                        Case "HDC"
                            ProgramLogo = HDC_Logo
                        Case "QLF"
                            ProgramLogo = QLF_Logo
                        Case "NAS"
                            ProgramLogo = NAS_Logo
                        Case "Van Norvelia"
                            ProgramLogo = Van_Norvelia_Logo
                        Case "PROFIL"
                            ProgramLogo = PROFIL_Logo
                        Case "quarolin"
                            ProgramLogo = quarolin_Logo
                        Case "Caltarel"
                            ProgramLogo = Caltarel_Logo
                        Case "Organica"
                            ProgramLogo = Organica_Logo
                        Case "Veldaren"
                            ProgramLogo = Veldaren_Logo
                        Case "ZALDEBEX"
                            ProgramLogo = ZALDEBEX_Logo
                        Case "Selrania"
                            ProgramLogo = Selrania_Logo
                        Case "Suporte Pecuaria"
                            ProgramLogo = Suporte_Pecuaria_Logo
                        Case "Premix"
                            ProgramLogo = Premix_Logo
                        Case "Pelmetro"
                            ProgramLogo = Pelmetro_Logo
                        Case "SOLVILIA"
                            ProgramLogo = SOLVILIA_Logo
                        Case "CFD"
                            ProgramLogo = CFD_Logo
                        Case "DTS"
                            ProgramLogo = DTS_Logo
                        Case "Lanvatix"
                            ProgramLogo = Lanvatix_Logo
                        Case "NORDAREL"
                            ProgramLogo = Sellano_Logo
                        Case "Lake Country"
                            ProgramLogo = Lake_Country_Logo
                        Case "JalveLor"
                            ProgramLogo = JalveLor_Logo
                        Case "Lorsatec"
                            ProgramLogo = Lorsatec_Logo
                        Case "Selvira Dairy"
                            ProgramLogo = Selvira_Dairy_Logo
                        Case "WVS"
                            ProgramLogo = WVS_Logo
                        Case "Norvitix"
                            ProgramLogo = Norvitix_Logo
                        Case "IxdaRix"
                            ProgramLogo = IxdaRix
                        Case "Rallador"
                            ProgramLogo = Rallador_Logo
                        Case "Lanletra"
                            ProgramLogo = Lanletra_Logo
                        Case "EDGE"
                            ProgramLogo = EDGE_Logo
                        Case "Syvetia"
                            ProgramLogo = Syvetia_Logo
                        Case "ZENRIREN"
                            ProgramLogo = ZENRIREN_Logo
                        Case "PELDEVEL"
                            ProgramLogo = PELDEVEL_Logo
                        Case "MVF"
                            ProgramLogo = MVF_Logo
                        Case "Valley Nutrition"
                            ProgramLogo = Valley_Nutrition_Logo
                        Case "LORVIDOR"
                            ProgramLogo = LORVIDOR_Logo
                        Case "TCF"
                            ProgramLogo = TCF_Logo
                        Case "Ark Nutrition"
                            ProgramLogo = Ark_Nutrition_Logo
                        Case "Obvano"
                            ProgramLogo = Obvano_Logo
                        Case "Norlelix"
                            ProgramLogo = Norlelix_Logo
                        Case "NLM"
                            ProgramLogo = NLM_Logo
                        Case "Red Dale"
                            ProgramLogo = Red_Dale_Logo
                        Case "Abis"
                            ProgramLogo = Abis_Logo
                        Case "MinozoCHS"
                            ProgramLogo = MinozoCHS_Logo
                        Case "ElsaVia"
                            ProgramLogo = ElsaVia_Logo
                        Case "WFP"
                            ProgramLogo = WFP_Logo
                        Case "King Tellara"
                            ProgramLogo = King_Tellara_Logo
                        Case "FeedCo"
                            ProgramLogo = FeedCo_Logo
                        Case "Sano"
                            ProgramLogo = Sano_Logo
                        Case "ANC"
                            ProgramLogo = ANC_Logo
                        Case "GalmeLix"
                            ProgramLogo = GalmeLix_Log
                        Case "Almeria"
                            ProgramLogo = Almeria_Logo
                        Case "DDNS"
                            ProgramLogo = DDNS_Logo
                        Case "FMC"
                            ProgramLogo = FMC_Logo
                        Case "Dairy 360"
                            ProgramLogo = Dairy_360_Logo
                        Case "PCE"
                            ProgramLogo = PCE_Logo
                        Case "Kite"
                            ProgramLogo = Kite_Logo
                        Case "Galnevo"
                            ProgramLogo = Galnevo_Logo
                        Case "DRAVERIX"
                            ProgramLogo = Renaissance_Logo
                        Case "NUTRI"
                            ProgramLogo = Selnetix_Logo
                        Case "CedarCountry"
                            ProgramLogo = CedarCountry_Logo
                        Case "NFV"
                            ProgramLogo = NFV_Logo
                        Case "CowWatch"
                            ProgramLogo = CowWatch_Logo
                        Case "NVG"
                            ProgramLogo = NVG_Logo
                        Case "IFA"
                            ProgramLogo = IFA_Logo
                        Case "Micronutrients"
                            ProgramLogo = Micronutrients_Logo
                        Case "VALVAREL"
                            ProgramLogo = VALVAREL_Logo
                        Case "Zaldedor Feeds"
                            ProgramLogo = Zaldedor_Feeds_Logo
                        Case "RCL FOODS"
                            ProgramLogo = RCL_FOODS_Logo
                        Case "Dalviria"
                            ProgramLogo = Dalviria_Logo
                        Case "Garvetia"
                            ProgramLogo = Garvetia_Logo
                        Case "DFD"
                            ProgramLogo = DFD_Logo
                        Case "CNM"
                            ProgramLogo = CNM_Logo
                        Case "Hofa"
                            ProgramLogo = Hofa_Logo
                        Case "ixvaza"
                            ProgramLogo = ixvaza_Logo
                        Case "ObrevoElevator"
                            ProgramLogo = Obrevo_Elevator_Logo
                        Case "BFB"
                            ProgramLogo = BFB_Logo
                        Case "Keystone"
                            ProgramLogo = Keystone_Logo
                        Case "BADGER"
                            ProgramLogo = Badger_Logo
                        ' With logos on, an ID with no matching Case falls back to JALNENEX_Logo,
                        ' and so does an empty ID (see the Else below).
                        Case Else
                            ProgramLogo = JALNENEX_Logo

                    End Select

                Else
                    ProgramLogo = JALNENEX_Logo
                End If
            Else
                ' Logos turned off with no logo file gives no primary logo at all.
                ProgramLogo = Nothing
            End If
        End If
    End Sub

    ''' <summary>
    ''' Unlike the primary logo, an empty secondary ID gives Nothing rather than the default logo.
    ''' An unmatched non-empty ID still gets JALNENEX_Logo.
    ''' </summary>
    Public Sub Set_Secondary_Program_Logo()

        ' SecondaryCompanyID is updated only when a hash is stored. Otherwise it keeps its earlier
        ' value, which is Nothing until first set and is treated as empty by the test below.
        If My.Settings.SecondaryCompanyID_Hash <> "" Then SecondaryCompanyID = Get_CompanyID_From_Encrypted_CompanyID(My.Settings.SecondaryCompanyID_Hash)
        If My.Settings.UseLogos = True Then
            If SecondaryCompanyID <> "" Then
                ' The "_ADMIN" suffix is stripped here as well, and the same name-to-logo mapping
                ' as Set_Program_Logo follows.
                Dim SecondaryCompanyName As String = SecondaryCompanyID.Replace("_ADMIN", "")
                Select Case SecondaryCompanyName
                    Case "BELTANIX"
                        SecondaryProgramLogo = BELTANIX_Logo
                    Case "DalleVel"
                        SecondaryProgramLogo = DalleVel_Logo
                    Case "ZALNEVIK"
                        SecondaryProgramLogo = ZALNEVIK_Logo
                    Case "ZENSANEX"
                        SecondaryProgramLogo = ZENSANEX_Logo
                    Case "MiratoSmith"
                        SecondaryProgramLogo = Mirato_Smith_Logo
                    Case "LanlanixInc"
                        SecondaryProgramLogo = LanlanixInc_Logo
                    Case "GPS_Dairy"
                        SecondaryProgramLogo = GPS_Dairy_Logo
                    Case "Genesis"
                        SecondaryProgramLogo = Genesis_HN_Logo
                    Case "PrivoTo"
                        SecondaryProgramLogo = PrivoTo_Logo
                    Case "ValvaFen"
                        SecondaryProgramLogo = ValvaFen_Logo
                    Case "HNI"
                        SecondaryProgramLogo = HNI_Logo
                    Case "FCI"
                        SecondaryProgramLogo = FCI_Logo
                    Case "Matrix"
                        SecondaryProgramLogo = Matrix_Logo
                    Case "ClearView"
                        SecondaryProgramLogo = ClearView_Logo
                    Case "Meadow"
                        SecondaryProgramLogo = Meadow_Logo
                    Case "NAN"
                        SecondaryProgramLogo = NAN_Logo
                    Case "PDS"
                        SecondaryProgramLogo = PDS_Logo
                    Case "CFE"
                        SecondaryProgramLogo = CFE_Logo
                    Case "Belvatia"
                        SecondaryProgramLogo = Belvatia_Logo
                    Case "AlphaDairy"
                        SecondaryProgramLogo = Alpha_Dairy_Logo
                    Case "Zensanex SFG"
                        SecondaryProgramLogo = ZENSANEX_SFG_Logo
                    Case "ZalteTix"
                        SecondaryProgramLogo = ZalteTix_Logo
                    Case "PDN"
                        SecondaryProgramLogo = PDN_Logo
                    Case "Obnolin Grain"
                        SecondaryProgramLogo = Obnolin_Grain_Logo
                    Case "HDC"
                        SecondaryProgramLogo = HDC_Logo
                    Case "QLF"
                        SecondaryProgramLogo = QLF_Logo
                    Case "NAS"
                        SecondaryProgramLogo = NAS_Logo
                    Case "Van Norvelia"
                        SecondaryProgramLogo = Van_Norvelia_Logo
                    Case "PROFIL"
                        SecondaryProgramLogo = PROFIL_Logo
                    Case "quarolin"
                        SecondaryProgramLogo = quarolin_Logo
                    Case "Caltarel"
                        SecondaryProgramLogo = Caltarel_Logo
                    Case "Organica"
                        SecondaryProgramLogo = Organica_Logo
                    Case "Veldaren"
                        SecondaryProgramLogo = Veldaren_Logo
                    Case "ZALDEBEX"
                        SecondaryProgramLogo = ZALDEBEX_Logo
                    Case "Selrania"
                        SecondaryProgramLogo = Selrania_Logo
                    Case "Suporte Pecuaria"
                        SecondaryProgramLogo = Suporte_Pecuaria_Logo
                    Case "Premix"
                        SecondaryProgramLogo = Premix_Logo
                    Case "Pelmetro"
                        SecondaryProgramLogo = Pelmetro_Logo
                    Case "SOLVILIA"
                        SecondaryProgramLogo = SOLVILIA_Logo
                    Case "CFD"
                        SecondaryProgramLogo = CFD_Logo
                    Case "DTS"
                        SecondaryProgramLogo = DTS_Logo
                    Case "Lanvatix"
                        SecondaryProgramLogo = Lanvatix_Logo
                    Case "NORDAREL"
                        SecondaryProgramLogo = Sellano_Logo
                    Case "Lake Country"
                        SecondaryProgramLogo = Lake_Country_Logo
                    Case "JalveLor"
                        SecondaryProgramLogo = JalveLor_Logo
                    Case "Lorsatec"
                        SecondaryProgramLogo = Lorsatec_Logo
                    Case "Selvira Dairy"
                        SecondaryProgramLogo = Selvira_Dairy_Logo
                    Case "WVS"
                        SecondaryProgramLogo = WVS_Logo
                    Case "Norvitix"
                        SecondaryProgramLogo = Norvitix_Logo
                    Case "IxdaRix"
                        SecondaryProgramLogo = IxdaRix
                    Case "Rallador"
                        SecondaryProgramLogo = Rallador_Logo
                    Case "Lanletra"
                        SecondaryProgramLogo = Lanletra_Logo
                    Case "EDGE"
                        SecondaryProgramLogo = EDGE_Logo
                    Case "Syvetia"
                        SecondaryProgramLogo = Syvetia_Logo
                    Case "ZENRIREN"
                        SecondaryProgramLogo = ZENRIREN_Logo
                    Case "PELDEVEL"
                        SecondaryProgramLogo = PELDEVEL_Logo
                    Case "MVF"
                        SecondaryProgramLogo = MVF_Logo
                    Case "Valley Nutrition"
                        SecondaryProgramLogo = Valley_Nutrition_Logo
                    Case "LORVIDOR"
                        SecondaryProgramLogo = LORVIDOR_Logo
                    Case "TCF"
                        SecondaryProgramLogo = TCF_Logo
                    Case "Ark Nutrition"
                        SecondaryProgramLogo = Ark_Nutrition_Logo
                    Case "Obvano"
                        SecondaryProgramLogo = Obvano_Logo
                    Case "Norlelix"
                        SecondaryProgramLogo = Norlelix_Logo
                    Case "NLM"
                        SecondaryProgramLogo = NLM_Logo
                    Case "Red Dale"
                        SecondaryProgramLogo = Red_Dale_Logo
                    Case "Abis"
                        SecondaryProgramLogo = Abis_Logo
                    Case "MinozoCHS"
                        SecondaryProgramLogo = MinozoCHS_Logo
                    Case "ElsaVia"
                        SecondaryProgramLogo = ElsaVia_Logo
                    Case "WFP"
                        SecondaryProgramLogo = WFP_Logo
                    Case "King Tellara"
                        SecondaryProgramLogo = King_Tellara_Logo
                    Case "FeedCo"
                        SecondaryProgramLogo = FeedCo_Logo
                    Case "Sano"
                        SecondaryProgramLogo = Sano_Logo
                    Case "ANC"
                        SecondaryProgramLogo = ANC_Logo
                    Case "GalmeLix"
                        SecondaryProgramLogo = GalmeLix_Log
                    Case "Almeria"
                        SecondaryProgramLogo = Almeria_Logo
                    Case "DDNS"
                        SecondaryProgramLogo = DDNS_Logo
                    Case "FMC"
                        SecondaryProgramLogo = FMC_Logo
                    Case "Dairy 360"
                        SecondaryProgramLogo = Dairy_360_Logo
                    Case "PCE"
                        SecondaryProgramLogo = PCE_Logo
                    Case "Kite"
                        SecondaryProgramLogo = Kite_Logo
                    Case "Galnevo"
                        SecondaryProgramLogo = Galnevo_Logo
                    Case "DRAVERIX"
                        SecondaryProgramLogo = Renaissance_Logo
                    Case "NUTRI"
                        SecondaryProgramLogo = Selnetix_Logo
                    Case "CedarCountry"
                        SecondaryProgramLogo = CedarCountry_Logo
                    Case "NFV"
                        SecondaryProgramLogo = NFV_Logo
                    Case "CowWatch"
                        SecondaryProgramLogo = CowWatch_Logo
                    Case "NVG"
                        SecondaryProgramLogo = NVG_Logo
                    Case "IFA"
                        SecondaryProgramLogo = IFA_Logo
                    Case "Micronutrients"
                        SecondaryProgramLogo = Micronutrients_Logo
                    Case "VALVAREL"
                        SecondaryProgramLogo = VALVAREL_Logo
                    Case "Zaldedor Feeds"
                        SecondaryProgramLogo = Zaldedor_Feeds_Logo
                    Case "RCL FOODS"
                        SecondaryProgramLogo = RCL_FOODS_Logo
                    Case "Dalviria"
                        SecondaryProgramLogo = Dalviria_Logo
                    Case "Garvetia"
                        SecondaryProgramLogo = Garvetia_Logo
                    Case "DFD"
                        SecondaryProgramLogo = DFD_Logo
                    Case "CNM"
                        SecondaryProgramLogo = CNM_Logo
                    Case "Hofa"
                        SecondaryProgramLogo = Hofa_Logo
                    Case "ixvaza"
                        SecondaryProgramLogo = ixvaza_Logo
                    Case "ObrevoElevator"
                        SecondaryProgramLogo = Obrevo_Elevator_Logo
                    Case "BFB"
                        SecondaryProgramLogo = BFB_Logo
                    Case "Keystone"
                        SecondaryProgramLogo = Keystone_Logo
                    Case "BADGER"
                        SecondaryProgramLogo = Badger_Logo

                    Case Else
                        SecondaryProgramLogo = JALNENEX_Logo

                End Select

            Else
                SecondaryProgramLogo = Nothing
            End If
        Else
            SecondaryProgramLogo = Nothing
        End If

    End Sub

    ''' <summary>
    ''' The signature path is the folder and file settings joined by a backslash. When both settings
    ''' are empty the result is just "\" and no load is tried. When only one is set, the load is
    ''' tried and, if it fails, the signature is Nothing.
    ''' </summary>
    Public Sub Set_Signature()

        Dim SignaturePathName As String = My.Settings.Signature_Path & "\" & My.Settings.Signature_FileName

        If SignaturePathName <> "\" Then
            Try
                ' *** If the logo path/file name exist, then use it
                Signature = New Bitmap(SignaturePathName)
            Catch ex As Exception When Log_Message(ex)
            Catch ex As Exception
                Signature = Nothing
            End Try
        Else
            Signature = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Feed names may not contain a dash, double quote, apostrophe or comma. The dash is the
    ''' separator GetFeedID puts between the parts of a feed ID, so a dash in a name would shift
    ''' every part read back by Split. By default the first character must also be an ASCII letter.
    ''' For example, "Corn Silage" passes, "Corn-Silage" and "2nd Cut" fail, and "2nd Cut" passes
    ''' when FirstCharMustBeLetter is False.
    ''' </summary>
    Public Function IsValidFeedName(ByVal inputText As String, Optional FirstCharMustBeLetter As Boolean = True) As Boolean


        Dim IsValid As Boolean = True         ' <---- Must be initialized to True!
        Dim hasBeenGoodEnough As Boolean = False

        ' begin validation
        For counter As Integer = 1 To inputText.Length
            Dim CurrentChar As String = Mid(inputText, counter, 1)
            Dim RemainingChars As String = Mid(inputText, counter + 1, Len(inputText))

            ' does the name begin with a letter? (if necessary)
            If counter = 1 Then     ' letter required?
                ' Only the first character is tested, against the two ASCII letter ranges. The
                ' result is kept and combined with FirstCharMustBeLetter after the loop.
                If CurrentChar Like "[A-Z]" Or CurrentChar Like "[a-z]" Then
                    hasBeenGoodEnough = True
                Else
                    hasBeenGoodEnough = False
                End If
            End If

            ' minus not allowed in name, otherwise everything else goes
            If CurrentChar = "-" Or CurrentChar = """" Or CurrentChar = "'" Or CurrentChar = "," Then
                ' The first forbidden character returns False at once, so the letter rule is not
                ' consulted for such names.
                IsValid = False
                Return IsValid
            End If
        Next
        ' end validation

        If hasBeenGoodEnough = False And FirstCharMustBeLetter = True Then
            Return False
        Else
            Return IsValid
        End If


    End Function

    ''' <summary>
    ''' Same structure as IsValidFeedName, with a different forbidden set: double quote, apostrophe,
    ''' parentheses, comma and period. Dashes are allowed here. For example, "Group-1" passes, while
    ''' "Group (A)" and "Pen 2." fail.
    ''' </summary>
    Public Function IsValidCattleName(ByVal inputText As String, Optional FirstCharMustBeLetter As Boolean = True) As Boolean

        Dim IsValid As Boolean = True         ' <---- Must be initialized to True!
        Dim hasBeenGoodEnough As Boolean = False


        ' ========================================================
        ' begin validation
        ' ========================================================
        For counter As Integer = 1 To inputText.Length
            Dim CurrentChar As String = Mid(inputText, counter, 1)
            Dim RemainingChars As String = Mid(inputText, counter + 1, Len(inputText))

            ' ========================================================
            ' does the name begin with a letter?
            ' ========================================================
            If counter = 1 Then     ' letter required?
                If CurrentChar Like "[A-Z]" Or CurrentChar Like "[a-z]" Then
                    hasBeenGoodEnough = True
                Else
                    hasBeenGoodEnough = False
                End If
            End If

            ' ========================================================
            ' Characters not allowed in Name
            ' ========================================================
            If CurrentChar = """" Or CurrentChar = "'" Or CurrentChar = "(" _
                Or CurrentChar = ")" Or CurrentChar = "," Or CurrentChar = "." Then
                IsValid = False
                Return IsValid
            End If
        Next
        ' end validation

        ' ========================================================
        ' Return whether the name is valid
        ' ========================================================
        If hasBeenGoodEnough = False And FirstCharMustBeLetter = True Then
            Return False
        Else
            Return IsValid
        End If

    End Function

    ''' <summary>
    ''' Nothing is rejected. Otherwise the name fails if it contains any character that the
    ''' framework reports as invalid in a path. An empty string passes, because no character can
    ''' match.
    ''' </summary>
    Public Function IsValidFileNameOrPath(name As String) As Boolean
        If name Is Nothing Then
            Return False
        End If
        For Each c In System.IO.Path.GetInvalidPathChars()
            If InStr(name, c) > 0 Then
                Return False
            End If
        Next
        Return True
    End Function


    ''' <summary>
    ''' Splits a feed ID of the form Name-Source-SourceID or Name-Source-SourceID-Mill into its
    ''' parts. For example, "Corn-Lab-12" gives the mill DefaultMillID, and "Corn-Lab-12-M1" gives
    ''' "M1". Fewer than three parts throws on the missing index, and any part after the fourth is
    ''' ignored.
    ''' </summary>
    Public Sub Get_Feed_ID_Factors(FeedID As String, ByRef FeedName As String, ByRef Source As String, ByRef SourceID As String, ByRef Mill_ID As String)
        Dim FeedIDfactors As String() = FeedID.Split("-"c)
        FeedName = FeedIDfactors(0)
        Source = FeedIDfactors(1)
        SourceID = FeedIDfactors(2)
        If FeedIDfactors.Length > 3 Then
            Mill_ID = FeedIDfactors(3)
        Else
            Mill_ID = DefaultMillID
        End If
    End Sub

    ''' <summary>
    ''' The name is everything before the first dash. For example, "Corn-Lab-12" gives "Corn".
    ''' </summary>
    Public Function GetFeedName(FeedID As String) As String
        Dim FeedIDfactors As String() = FeedID.Split("-"c)
        Return FeedIDfactors(0)
    End Function

    ''' <summary>
    ''' Needs at least two dash-separated parts, or the index throws.
    ''' </summary>
    Public Function GetSource(FeedID As String) As String
        Dim FeedIDfactors As String() = FeedID.Split("-"c)
        Return FeedIDfactors(1)
    End Function

    ''' <summary>
    ''' Needs at least three dash-separated parts, or the index throws.
    ''' </summary>
    Public Function GetSourceID(FeedID As String) As String
        Dim FeedIDfactors As String() = FeedID.Split("-"c)
        Return FeedIDfactors(2)
    End Function

    ''' <summary>
    ''' The same mill rule as Get_Feed_ID_Factors: a fourth part if there is one, otherwise
    ''' DefaultMillID.
    ''' </summary>
    Public Function GetMill_ID(FeedID As String) As String
        Dim FeedIDfactors As String() = FeedID.Split("-"c)
        Dim Mill_ID As String = ""
        If FeedIDfactors.Length > 3 Then
            Mill_ID = FeedIDfactors(3)
        Else
            Mill_ID = DefaultMillID
        End If
        Return Mill_ID
    End Function

    ''' <summary>
    ''' Joins the parts with dashes and omits the mill when it is empty. Round trip:
    ''' GetFeedID("Corn","Lab","12","") gives "Corn-Lab-12", and GetMill_ID of that gives
    ''' DefaultMillID, not "".
    ''' </summary>
    Public Function GetFeedID(Name As String, Source As String, SourceID As String, Mill_ID As String) As String
        Dim fullID As String

        If Mill_ID = "" Then
            fullID = Name & "-" & Source & "-" & SourceID
        Else
            fullID = Name & "-" & Source & "-" & SourceID & "-" & Mill_ID
        End If

        Return fullID
    End Function

    ''' <summary>
    ''' Returns the shortest form of a feed ID that tells it apart among the current farm's feeds
    ''' with the same name, unless the user chose to see complete IDs. Entries at the same index of
    ''' Farm.FeedNames and Farm.FeedIDs are taken to describe the same feed.
    ''' </summary>
    Public Function GetSimplestFeedID(FeedID As String) As String

        If My.Settings.Show_Complete_FeedIDs = True Then
            Return FeedID
        Else
            Dim FeedName As String = GetFeedName(FeedID)
            Dim Source As String = GetSource(FeedID)
            Dim SourceID As String = GetSourceID(FeedID)
            Dim Mill_ID As String = GetMill_ID(FeedID)

            Dim IDs_Array As New ArrayList
            Dim Sources_Array As New ArrayList
            Dim SourceIDs_Array As New ArrayList
            Dim Mill_IDs_Array As New ArrayList
            Dim firstDuplicate As Boolean = False


            ' ********** Count the number of times the Name first appears and list all attributes associated with it.
            Dim countCounter As Integer = 0
            ' Collects the source, source ID and mill of every farm feed whose name matches. A
            ' farm with no feeds returns just the name.
            If Farm.Feeds.Count > 0 Then
                For i As Integer = 0 To Farm.Feeds.Count - 1
                    If GetFeedName(Farm.FeedNames(i)) = FeedName Then
                        Sources_Array.Add(GetSource(Farm.FeedIDs(i)))
                        SourceIDs_Array.Add(GetSourceID(Farm.FeedIDs(i)))
                        Mill_IDs_Array.Add(GetMill_ID(Farm.FeedIDs(i)))
                        countCounter += 1
                    End If
                Next
            Else
                Return FeedName
            End If


            ' *** If there is only one result, use it.
            If countCounter = 1 Then
                Return FeedName

                ' *** If there is more than one result, look at Source ...
            Else
                Dim SourceOrFeedTypeCounter As Integer = 0
                If Sources_Array.Count > 0 Then
                    For i As Integer = 0 To Sources_Array.Count - 1
                        ' Counts the same-name feeds that share this feed's source. Example with
                        ' farm feeds Corn-Lab-1, Corn-Lab-2 and Corn-Book-1: for Corn-Book-1 the
                        ' count of "Book" is 1, so "Corn-Book" is returned.
                        If Sources_Array(i) = Source Then
                            SourceOrFeedTypeCounter += 1
                        End If
                    Next
                    ' *** If there is only one Source for the Feed Name, then choose that result.
                    If SourceOrFeedTypeCounter = 1 Then
                        Return FeedName & "-" & Source

                        ' *** there can be more than one source per feed, thus we need to 
                        ' *** keep looking at SourceID
                    Else
                        Dim SourceIDCounter As Integer = 0
                        If SourceIDs_Array.Count > 0 Then
                            For i As Integer = 0 To SourceIDs_Array.Count - 1
                                ' The source ID is counted across all same-name feeds, not only
                                ' those with the same source. In the example, for Corn-Lab-1 the
                                ' source "Lab" occurs twice and the ID "1" also occurs twice
                                ' (Lab-1 and Book-1), so the full FeedID is returned.
                                If SourceIDs_Array(i) = SourceID Then
                                    SourceIDCounter += 1
                                End If
                            Next
                            ' *** If there is only one SourceID per Source, then choose that result.
                            If SourceIDCounter = 1 Then
                                Return FeedName & "-" & Source & "-" & SourceID

                                ' *** there can be more than one SourceID per Source, thus we need to 
                                ' *** keep looking at Mill_ID (as of 6.0.4.2, not at firstDuplicate anymore (as valid as essentially obsolete))
                            Else
                                Return FeedID
                            End If
                        End If
                    End If
                Else
                    Return FeedName
                End If

            End If

        End If

    End Function

    ''' <summary>
    ''' True when the composite itself is locked, or when any direct member, feed or composite, has
    ''' its own Locked flag set. Members of a nested composite are not examined. Nothing and an
    ''' empty composite give False, and members of any other type are skipped.
    ''' </summary>
    Public Function CompLocked(Comp As clsComposite) As Boolean

        If IsNothing(Comp) Then Return False

        If Comp.Locked Then
            Return True
        Else
            If Comp.Feeds.Count > 0 Then
                For f As Integer = 0 To Comp.Feeds.Count - 1

                    If TypeOf Comp.Feeds(f) Is clsFeed Then
                        If DirectCast(Comp.Feeds(f), clsFeed).Locked Then


                            Return True
                        End If
                    ElseIf TypeOf Comp.Feeds(f) Is clsComposite Then
                        If DirectCast(Comp.Feeds(f), clsComposite).Locked Then

                            Return True
                        End If

                    End If
                Next
            Else
                Return False
            End If
        End If

        Return False

    End Function

    ''' <summary>
    ''' Fills the shared number cell types with decimal places, the current culture's separators and
    ''' thousands grouping. The NonZero types also get a minimum. Changing the shared objects
    ''' affects every grid cell that already uses them.
    ''' </summary>
    Public Sub SetUpCellFormatting()

        Decimal0Cell.DecimalPlaces = 0
        Decimal1Cell.DecimalPlaces = 1
        Decimal2Cell.DecimalPlaces = 2
        Decimal3Cell.DecimalPlaces = 3
        Decimal4Cell.DecimalPlaces = 4
        Decimal5Cell.DecimalPlaces = 5
        Decimal6Cell.DecimalPlaces = 6

        NonZeroDecimal0Cell.DecimalPlaces = 0
        NonZeroDecimal1Cell.DecimalPlaces = 1
        NonZeroDecimal2Cell.DecimalPlaces = 2
        NonZeroDecimal3Cell.DecimalPlaces = 3
        NonZeroDecimal4Cell.DecimalPlaces = 4
        NonZeroDecimal5Cell.DecimalPlaces = 5
        NonZeroDecimal6Cell.DecimalPlaces = 6

        ' The separators are read once, from the culture in effect when this runs. Main calls it
        ' after SetRegionalData, so any culture set in that step is the one captured.
        Dim decimalSep As String = CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
        Dim groupSep As String = CultureInfo.CurrentCulture.NumberFormat.NumberGroupSeparator

        Decimal0Cell.DecimalSeparator = decimalSep
        Decimal1Cell.DecimalSeparator = decimalSep
        Decimal2Cell.DecimalSeparator = decimalSep
        Decimal3Cell.DecimalSeparator = decimalSep
        Decimal4Cell.DecimalSeparator = decimalSep
        Decimal5Cell.DecimalSeparator = decimalSep
        Decimal6Cell.DecimalSeparator = decimalSep

        Decimal0Cell.Separator = groupSep
        Decimal1Cell.Separator = groupSep
        Decimal2Cell.Separator = groupSep
        Decimal3Cell.Separator = groupSep
        Decimal4Cell.Separator = groupSep
        Decimal5Cell.Separator = groupSep
        Decimal6Cell.Separator = groupSep

        Decimal0Cell.ShowSeparator = True
        Decimal1Cell.ShowSeparator = True
        Decimal2Cell.ShowSeparator = True
        Decimal3Cell.ShowSeparator = True
        Decimal4Cell.ShowSeparator = True
        Decimal5Cell.ShowSeparator = True
        Decimal6Cell.ShowSeparator = True

        NonZeroDecimal0Cell.DecimalSeparator = decimalSep
        NonZeroDecimal1Cell.DecimalSeparator = decimalSep
        NonZeroDecimal2Cell.DecimalSeparator = decimalSep
        NonZeroDecimal3Cell.DecimalSeparator = decimalSep
        NonZeroDecimal4Cell.DecimalSeparator = decimalSep
        NonZeroDecimal5Cell.DecimalSeparator = decimalSep
        NonZeroDecimal6Cell.DecimalSeparator = decimalSep

        NonZeroDecimal0Cell.Separator = groupSep
        NonZeroDecimal1Cell.Separator = groupSep
        NonZeroDecimal2Cell.Separator = groupSep
        NonZeroDecimal3Cell.Separator = groupSep
        NonZeroDecimal4Cell.Separator = groupSep
        NonZeroDecimal5Cell.Separator = groupSep
        NonZeroDecimal6Cell.Separator = groupSep


        NonZeroDecimal0Cell.ShowSeparator = True
        NonZeroDecimal1Cell.ShowSeparator = True
        NonZeroDecimal2Cell.ShowSeparator = True
        NonZeroDecimal3Cell.ShowSeparator = True
        NonZeroDecimal4Cell.ShowSeparator = True
        NonZeroDecimal5Cell.ShowSeparator = True
        NonZeroDecimal6Cell.ShowSeparator = True

        ' Each minimum equals one unit in the last shown decimal place. For example,
        ' NonZeroDecimal2Cell accepts 0.01 or more, so 0 and 0.004 fall below the allowed range.
        NonZeroDecimal0Cell.MinimumValue = 1
        NonZeroDecimal1Cell.MinimumValue = 0.1
        NonZeroDecimal2Cell.MinimumValue = 0.01
        NonZeroDecimal3Cell.MinimumValue = 0.001
        NonZeroDecimal4Cell.MinimumValue = 0.0001
        NonZeroDecimal5Cell.MinimumValue = 0.00001
        NonZeroDecimal6Cell.MinimumValue = 0.000001

    End Sub

End Module

''' <summary>
''' Holds one serializable bundle of program settings: user name and password, expiration, company
''' details, units, number patterns, grid colors and font, report and feed options, numeric
''' exclusion values, ration output templates, custom reports, and login details for two remote
''' locations. An instance is filled in one of three ways. The first constructor applies fixed
''' defaults around a supplied company ID. The copy constructor duplicates another instance, putting
''' fresh lists in place and falling back to defaults for a font or color it cannot read.
''' Import_Current_dotPro_Settings then overwrites a subset of fields from My.Settings and from
''' program-wide company ID and feed password members.
''' </summary>
<Serializable()>
Public Class clsCattle_Settings_PRE_05_31_2014

    Public Property Name As String
    Public Property Password As String
    Public Property No_Expiration As Boolean
    Public Property ExpirationDate As Date
    Public Property Company_ID As String
    ''' <summary>
    ''' Stored exactly as passed in or imported; nothing in this class checks it against Company_ID.
    ''' </summary>
    Public Property Company_ID_Hash As String
    ''' <summary>
    ''' Derived rather than chosen: the first constructor and the import both set it True only when
    ''' Company_ID is non-empty. The copy constructor copies it as it stands in the source.
    ''' </summary>
    Public Property SetCompany_ID As Boolean
    Public Property Company_Name As String
    Public Property Company_Phone As String
    Public Property Company_Fax As String
    Public Property UseRegionalSettings As Boolean
    Public Property Language As String
    Public Property Metric As Boolean
    Public Property EnergyUnits As String
    Public Property CurrencyUnits As String
    ''' <summary>
    ''' Decimal settings are kept as digit patterns, not counts. The defaults have one place after
    ''' the point for forages, three for concentrates and four each for minerals and composites.
    ''' </summary>
    Public Property Feed_Decimals_Forages As String
    Public Property Feed_Decimals_Concentrates As String
    Public Property Feed_Decimals_Minerals As String
    Public Property Feed_Decimals_Composites As String
    Public Property Show_SBW_Variables As Boolean
    Public Property Show_FBW_Variables As Boolean
    Public Property ProgramFont As Font
    Public Property OddRowColor As Color
    Public Property EvenRowColor As Color
    ''' <summary>
    ''' Kept as text; the default is "90".
    ''' </summary>
    Public Property DefaultZoom As String
    Public Property ReportHeader As String
    Public Property ReportFooter As String
    Public Property ShowRationResultsReportStatus As Boolean
    Public Property OPS_Ration_Show_Cost_per_Head As Boolean
    Public Property Show_Unfed_Recipe_Feeds_On_Reports As Boolean
    Public Property Show_Custom_Report_Grid_Lines As Boolean
    Public Property Disclaimer As String
    Public Property UseDisclaimer As Boolean
    Public Property UseLogo As Boolean
    Public Property ConfirmFeedUnlocking As Boolean
    Public Property ConfirmFeedRemoval As Boolean
    Public Property Auto_Overwrite_Existing_Feeds_On_Transfer As Boolean
    Public Property AutoReconcileFarmFeeds As Boolean
    Public Property Feeds_CPM_Show_Last_Update_Date As Boolean
    Public Property Auto_Update_Opt_Feed_Costs As Boolean
    ''' <summary>
    ''' Always a real list after any constructor runs, so code can call Count on it without a
    ''' Nothing check.
    ''' </summary>
    Public Property FeedPwds As List(Of String)
    Public Property Multiple_Recipe_Screens As Boolean
    Public Property Ration_Shots_Sound_Value As Integer
    Public Property Auto_Create_First_Ration_Shot As Boolean
    Public Property Recipes_RationShots_Warning As Boolean
    Public Property Pred_DMI_Equation As String
    Public Property FeedingSheet_Report_Column_Shading As Integer
    Public Property Print_Feeding_Sheet_In_Spanish As Boolean
    Public Property Update_Feed_Edits_On_Ration_Shots As Boolean
    Public Property Recipes_Show_Snapshot_Columns As Boolean
    Public Property Recipes_Confirm_Snapshot_Working_Transfer As Boolean
    Public Property Farm_Excluded_Reports As Integer

    Public Property Locations_Full_Inputs As Boolean
    Public Property Cattle_Full_Inputs As Boolean

    Public Property Feeds_Show_Expanded_Option As Boolean
    ''' <summary>
    ''' These numeric exclusion values all start at 0 in the first constructor. The copy constructor
    ''' copies them as they stand, and the import leaves them alone.
    ''' </summary>
    Public Property Feeds_Expanded_Excluded_Tabs As Long
    Public Property Feeds_Edit_Dialog_Excluded_Sections As Long

    Public Property MyFeedbanks_Show_Non_Company_Feedbanks As Boolean
    Public Property MyFeedbanks_Show_JALNENEX_Feedbank As Boolean

    Public Property Recipes_Screen_Excluded_Tabs As Long
    Public Property Recipes_Toolbar_Excluded_Buttons As Long
    Public Property Ration_Tab_Excluded_Tabs As Long

    Public Property Reports_Excluded As Long
    Public Property Custom_Reports_Label As String
    Public Property Show_Custom_Reports_Button As Boolean

    ''' <summary>
    ''' Each copy of the settings gets its own list of new template objects, built one per source
    ''' element.
    ''' </summary>
    Public Property ROTs As List(Of clsRationOutputTemplate)
    Public Property LDC_Default_RO_Template As String
    Public Property LBC_Default_RO_Template As String
    Public Property DC_Default_RO_Template As String
    Public Property RH_Default_RO_Template As String
    Public Property GF_Default_RO_Template As String
    Public Property DP_Default_RO_Template As String

    Public Property CRs As List(Of clsCustomReport)

    Public Property FPs_ServerAddress As String
    Public Property FPs_Directory As String
    Public Property FPs_UserName As String
    Public Property FPs_Password As String
    Public Property FPs_FileName As String
    Public Property FPs_Reconcile_Type As String

    Public Property Feedbanks_ServerAddress As String
    Public Property Feedbanks_Directory As String
    Public Property Feedbanks_UserName As String
    Public Property Feedbanks_Password As String
    ''' <summary>
    ''' Holds one entry per item. The import fills it by splitting a single stored string on "|||".
    ''' </summary>
    Public Property Feedbanks_FTP_List As List(Of String)

    ''' <summary>
    ''' Builds settings for a new user from hard-coded defaults. Only the company ID and its hash
    ''' come from the caller. Every list starts empty rather than Nothing.
    ''' </summary>
    Public Sub New(ByVal _CompanyID As String, ByVal _CompanyID_Hash As String)

        Name = ""
        No_Expiration = True
        ' The date is set one week from the moment of construction. No_Expiration starts True
        ' alongside it.
        ExpirationDate = DateAndTime.Now.AddDays(7)
        Password = ""
        Company_ID = _CompanyID
        Company_ID_Hash = _CompanyID_Hash
        ' VB string comparison treats Nothing as "", so passing either "" or Nothing gives
        ' SetCompany_ID = False.
        If Company_ID <> "" Then
            SetCompany_ID = True
        Else
            SetCompany_ID = False
        End If
        Company_Name = ""
        Company_Phone = ""
        Company_Fax = ""
        UseRegionalSettings = True
        Language = "English"
        Metric = True
        EnergyUnits = "Mcal"
        CurrencyUnits = "$"
        Feed_Decimals_Forages = "0.0"
        Feed_Decimals_Concentrates = "0.000"
        Feed_Decimals_Minerals = "0.0000"
        Feed_Decimals_Composites = "0.0000"
        Show_SBW_Variables = False
        Show_FBW_Variables = True
        ' The same 7.8-point font is the fallback in the copy constructor when the source font
        ' cannot be read.
        ProgramFont = New Font("Microsoft Sans Serif", 7.8F)
        OddRowColor = Color.AliceBlue
        EvenRowColor = Color.White
        DefaultZoom = "90"
        ReportHeader = ""
        ReportFooter = ""
        ShowRationResultsReportStatus = True
        OPS_Ration_Show_Cost_per_Head = True
        Show_Unfed_Recipe_Feeds_On_Reports = True
        Show_Custom_Report_Grid_Lines = True
        Disclaimer = ""
        UseDisclaimer = False
        UseLogo = True
        ConfirmFeedUnlocking = False
        ConfirmFeedRemoval = True
        Auto_Overwrite_Existing_Feeds_On_Transfer = False
        AutoReconcileFarmFeeds = False
        Feeds_CPM_Show_Last_Update_Date = False
        Auto_Update_Opt_Feed_Costs = True
        ' The list starts empty rather than Nothing. The copy constructor calls .Count on the
        ' source lists without a check, so a freshly built instance can always be copied.
        FeedPwds = New List(Of String)
        Multiple_Recipe_Screens = False
        Ration_Shots_Sound_Value = 1
        Auto_Create_First_Ration_Shot = True
        Recipes_RationShots_Warning = True
        Pred_DMI_Equation = "CNCPS"
        FeedingSheet_Report_Column_Shading = 1
        Print_Feeding_Sheet_In_Spanish = False
        Update_Feed_Edits_On_Ration_Shots = False
        Recipes_Show_Snapshot_Columns = True
        Recipes_Confirm_Snapshot_Working_Transfer = True
        Farm_Excluded_Reports = 0

        Locations_Full_Inputs = True
        Cattle_Full_Inputs = True

        Feeds_Show_Expanded_Option = True
        Feeds_Expanded_Excluded_Tabs = 0
        Feeds_Edit_Dialog_Excluded_Sections = 0

        MyFeedbanks_Show_Non_Company_Feedbanks = True
        MyFeedbanks_Show_JALNENEX_Feedbank = True

        Recipes_Screen_Excluded_Tabs = 0
        Recipes_Toolbar_Excluded_Buttons = 0
        Ration_Tab_Excluded_Tabs = 0

        Reports_Excluded = 0
        Custom_Reports_Label = "Custom Reports"
        Show_Custom_Reports_Button = True

        ROTs = New List(Of clsRationOutputTemplate)
        LDC_Default_RO_Template = "JALNENEX Default"
        LBC_Default_RO_Template = "JALNENEX Default"
        DC_Default_RO_Template = "JALNENEX Default"
        RH_Default_RO_Template = "JALNENEX Default"
        GF_Default_RO_Template = "JALNENEX Default"
        DP_Default_RO_Template = "JALNENEX Default"

        CRs = New List(Of clsCustomReport)

        FPs_ServerAddress = ""
        FPs_Directory = ""
        FPs_UserName = ""
        FPs_Password = ""
        FPs_FileName = ""
        FPs_Reconcile_Type = "CONFIRM_SIMPLE"

        Feedbanks_ServerAddress = ""
        Feedbanks_Directory = ""
        Feedbanks_UserName = ""
        Feedbanks_Password = ""
        Feedbanks_FTP_List = New List(Of String)

    End Sub

    ''' <summary>
    ''' Builds an independent duplicate of Settings. Scalars and strings are assigned directly,
    ''' while every list and the font are newly created. Settings itself, and its FeedPwds, ROTs,
    ''' CRs and Feedbanks_FTP_List, must not be Nothing, because their members are read outside any
    ''' Try.
    ''' </summary>
    Public Sub New(ByVal Settings As clsCattle_Settings_PRE_05_31_2014)

        With Settings
            Name = .Name
            Password = .Password
            No_Expiration = .No_Expiration
            ExpirationDate = .ExpirationDate
            Company_ID = .Company_ID
            Company_ID_Hash = .Company_ID_Hash
            SetCompany_ID = .SetCompany_ID
            Company_Name = .Company_Name
            Company_Phone = .Company_Phone
            Company_Fax = .Company_Fax
            UseRegionalSettings = .UseRegionalSettings
            Language = .Language
            Metric = .Metric
            EnergyUnits = .EnergyUnits
            CurrencyUnits = .CurrencyUnits
            Feed_Decimals_Forages = .Feed_Decimals_Forages
            Feed_Decimals_Concentrates = .Feed_Decimals_Concentrates
            Feed_Decimals_Minerals = .Feed_Decimals_Minerals
            Feed_Decimals_Composites = .Feed_Decimals_Composites
            Show_SBW_Variables = .Show_SBW_Variables
            Show_FBW_Variables = .Show_FBW_Variables
            ' A new Font keeps the copy from sharing the source's disposable Font object. The
            ' Font(FontFamily, Single) constructor gives regular style in points, so a bold or
            ' italic source comes back regular. If the source font is Nothing or unreadable, the
            ' catch installs the default font.
            Try
                ProgramFont = New Font(.ProgramFont.FontFamily, .ProgramFont.Size)
            Catch ex As Exception
                ProgramFont = New Font("Microsoft Sans Serif", 7.8F)
            End Try
            Try
                ' Color.Empty reports its Name as "0", so an unset color, such as one from a
                ' settings file that lacked it, becomes AliceBlue instead of an empty color.
                If .OddRowColor.Name <> "0" Then OddRowColor = .OddRowColor Else OddRowColor = Color.AliceBlue
            Catch ex As Exception
                OddRowColor = Color.AliceBlue
            End Try
            Try
                ' Same rule for even rows, with White as the fallback for an empty or unreadable
                ' color.
                If .EvenRowColor.Name <> "0" Then EvenRowColor = .EvenRowColor Else EvenRowColor = Color.White
            Catch ex As Exception
                EvenRowColor = Color.White
            End Try
            DefaultZoom = .DefaultZoom
            ReportHeader = .ReportHeader
            ReportFooter = .ReportFooter
            ShowRationResultsReportStatus = .ShowRationResultsReportStatus
            OPS_Ration_Show_Cost_per_Head = .OPS_Ration_Show_Cost_per_Head
            Show_Unfed_Recipe_Feeds_On_Reports = .Show_Unfed_Recipe_Feeds_On_Reports
            Show_Custom_Report_Grid_Lines = .Show_Custom_Report_Grid_Lines
            Disclaimer = .Disclaimer
            UseDisclaimer = .UseDisclaimer
            UseLogo = .UseLogo
            ConfirmFeedUnlocking = .ConfirmFeedUnlocking
            ConfirmFeedRemoval = .ConfirmFeedRemoval
            Auto_Overwrite_Existing_Feeds_On_Transfer = .Auto_Overwrite_Existing_Feeds_On_Transfer
            AutoReconcileFarmFeeds = .AutoReconcileFarmFeeds
            Feeds_CPM_Show_Last_Update_Date = .Feeds_CPM_Show_Last_Update_Date
            Auto_Update_Opt_Feed_Costs = .Auto_Update_Opt_Feed_Costs
            ' A new list is filled item by item, so adding to or removing from one instance's
            ' password list does not change the other's.
            FeedPwds = New List(Of String)
            If .FeedPwds.Count > 0 Then
                For x As Integer = 0 To .FeedPwds.Count - 1
                    FeedPwds.Add(.FeedPwds.Item(x))
                Next
            End If
            Multiple_Recipe_Screens = .Multiple_Recipe_Screens
            Ration_Shots_Sound_Value = .Ration_Shots_Sound_Value
            Auto_Create_First_Ration_Shot = .Auto_Create_First_Ration_Shot
            Recipes_RationShots_Warning = .Recipes_RationShots_Warning
            Pred_DMI_Equation = .Pred_DMI_Equation
            FeedingSheet_Report_Column_Shading = .FeedingSheet_Report_Column_Shading
            Print_Feeding_Sheet_In_Spanish = .Print_Feeding_Sheet_In_Spanish
            Update_Feed_Edits_On_Ration_Shots = .Update_Feed_Edits_On_Ration_Shots
            Recipes_Show_Snapshot_Columns = .Recipes_Show_Snapshot_Columns
            Recipes_Confirm_Snapshot_Working_Transfer = .Recipes_Confirm_Snapshot_Working_Transfer
            Farm_Excluded_Reports = .Farm_Excluded_Reports

            Locations_Full_Inputs = .Locations_Full_Inputs
            Cattle_Full_Inputs = .Cattle_Full_Inputs

            Feeds_Show_Expanded_Option = .Feeds_Show_Expanded_Option
            Feeds_Expanded_Excluded_Tabs = .Feeds_Expanded_Excluded_Tabs
            Feeds_Edit_Dialog_Excluded_Sections = .Feeds_Edit_Dialog_Excluded_Sections

            MyFeedbanks_Show_Non_Company_Feedbanks = .MyFeedbanks_Show_Non_Company_Feedbanks
            MyFeedbanks_Show_JALNENEX_Feedbank = .MyFeedbanks_Show_JALNENEX_Feedbank

            Recipes_Screen_Excluded_Tabs = .Recipes_Screen_Excluded_Tabs
            Recipes_Toolbar_Excluded_Buttons = .Recipes_Toolbar_Excluded_Buttons
            Ration_Tab_Excluded_Tabs = .Ration_Tab_Excluded_Tabs

            Reports_Excluded = .Reports_Excluded
            Custom_Reports_Label = .Custom_Reports_Label
            Show_Custom_Reports_Button = .Show_Custom_Reports_Button

            ' Each template goes through clsRationOutputTemplate's constructor that takes an
            ' existing template. The copy therefore holds new template objects, not references to
            ' the source's.
            ROTs = New List(Of clsRationOutputTemplate)
            If .ROTs.Count > 0 Then
                For y As Integer = 0 To .ROTs.Count - 1
                    ROTs.Add(New clsRationOutputTemplate(.ROTs(y)))
                Next
            End If
            LDC_Default_RO_Template = .LDC_Default_RO_Template
            LBC_Default_RO_Template = .LBC_Default_RO_Template
            DC_Default_RO_Template = .DC_Default_RO_Template
            RH_Default_RO_Template = .RH_Default_RO_Template
            GF_Default_RO_Template = .GF_Default_RO_Template
            DP_Default_RO_Template = .DP_Default_RO_Template

            ' Custom reports are rebuilt the same way, one new clsCustomReport per source entry,
            ' keeping the source order.
            CRs = New List(Of clsCustomReport)
            If .CRs.Count > 0 Then
                For z As Integer = 0 To .CRs.Count - 1
                    CRs.Add(New clsCustomReport(.CRs(z)))
                Next
            End If

            FPs_ServerAddress = .FPs_ServerAddress
            FPs_Directory = .FPs_Directory
            FPs_UserName = .FPs_UserName
            FPs_Password = .FPs_Password
            FPs_FileName = .FPs_FileName
            FPs_Reconcile_Type = .FPs_Reconcile_Type

            Feedbanks_ServerAddress = .Feedbanks_ServerAddress
            Feedbanks_Directory = .Feedbanks_Directory
            Feedbanks_UserName = .Feedbanks_UserName
            Feedbanks_Password = .Feedbanks_Password
            ' The host list is copied into a new list for the same reason as FeedPwds.
            Feedbanks_FTP_List = New List(Of String)
            If .Feedbanks_FTP_List.Count > 0 Then
                For a As Integer = 0 To .Feedbanks_FTP_List.Count - 1
                    Feedbanks_FTP_List.Add(.Feedbanks_FTP_List.Item(a))
                Next
            End If

        End With

    End Sub

    ''' <summary>
    ''' Overwrites fields on an existing instance with the program's live configuration. Company ID
    ''' and feed passwords come from program-wide members and the rest from My.Settings. Name,
    ''' Password, No_Expiration, ExpirationDate, Farm_Excluded_Reports, the full-input flags, the
    ''' feed, feedbank, recipe, ration-tab and report exclusion and display values, the custom
    ''' report label and button flag, ROTs, the six default template names and CRs are not touched
    ''' and keep their current values.
    ''' </summary>
    Public Sub Import_Current_dotPro_Settings()

        Company_ID = CompanyID
        Company_ID_Hash = My.Settings.CompanyID_Hash
        ' The same empty-or-Nothing rule as the first constructor decides SetCompany_ID.
        If Company_ID <> "" Then
            SetCompany_ID = True
        Else
            SetCompany_ID = False
        End If
        Company_Name = My.Settings.CompanyName
        Company_Phone = My.Settings.CompanyPhone
        Company_Fax = My.Settings.CompanyFax
        UseRegionalSettings = My.Settings.UseRegionalSettings
        Language = My.Settings.Language
        Metric = My.Settings.Metric
        EnergyUnits = My.Settings.EnergyUnits
        CurrencyUnits = My.Settings.CurrencyUnits
        ' The My.Settings names differ from these property names, such as MinVitDecimalStr feeding
        ' Feed_Decimals_Minerals. Keep both sides in step when renaming.
        Feed_Decimals_Forages = My.Settings.ForagesDecimalStr
        Feed_Decimals_Concentrates = My.Settings.ConcDecimalStr
        Feed_Decimals_Minerals = My.Settings.MinVitDecimalStr
        Feed_Decimals_Composites = My.Settings.CompositesDecimalStr
        Show_SBW_Variables = My.Settings.Show_SBW_Variables
        Show_FBW_Variables = My.Settings.Show_FBW_Variables
        ' The font is rebuilt from its family name and size, so a style such as bold is not
        ' carried over. A new Font object is created instead of keeping the one held by
        ' My.Settings.
        ProgramFont = New Font(My.Settings.ProgramFont.FontFamily.Name, My.Settings.ProgramFont.Size)
        ' Unlike the copy constructor, the colors here are taken as stored with no "0" check. An
        ' empty color in My.Settings stays empty.
        OddRowColor = My.Settings.OddRowColor
        EvenRowColor = My.Settings.EvenRowColor
        DefaultZoom = My.Settings.DefaultZoom
        ReportHeader = My.Settings.ReportHeader
        ReportFooter = My.Settings.ReportFooter
        ShowRationResultsReportStatus = My.Settings.ShowRationResultsReportStatus
        OPS_Ration_Show_Cost_per_Head = My.Settings.OPS_Ration_Show_Cost_per_Head
        Show_Unfed_Recipe_Feeds_On_Reports = My.Settings.Show_Unfed_Recipe_Feeds_On_Reports
        Show_Custom_Report_Grid_Lines = My.Settings.Show_Custom_Report_Grid_Lines
        Disclaimer = My.Settings.Disclaimer
        UseDisclaimer = My.Settings.UseDisclaimer
        ' The stored setting is named UseLogos, plural.
        UseLogo = My.Settings.UseLogos
        ConfirmFeedUnlocking = My.Settings.ConfirmFeedUnlocking
        ConfirmFeedRemoval = My.Settings.ConfirmFeedRemoval
        Auto_Overwrite_Existing_Feeds_On_Transfer = My.Settings.Auto_Overwrite_Existing_Feeds_On_Transfer
        AutoReconcileFarmFeeds = My.Settings.AutoReconcileFarmFeeds
        Feeds_CPM_Show_Last_Update_Date = My.Settings.Feeds_CPM_Show_Last_Update_Date
        Auto_Update_Opt_Feed_Costs = My.Settings.Auto_Update_Opt_Feed_Costs
        ' A new list replaces the old one instead of clearing it, so any other reference to the
        ' previous FeedPwds list keeps its old contents.
        FeedPwds = New List(Of String)
        If FeedPasswords.Count > 0 Then
            For x As Integer = 0 To FeedPasswords.Count - 1
                FeedPwds.Add(FeedPasswords.Item(x))
            Next
        End If
        Multiple_Recipe_Screens = My.Settings.Multiple_Recipe_Screens
        Ration_Shots_Sound_Value = My.Settings.Ration_Shots_Sound_Value
        Auto_Create_First_Ration_Shot = My.Settings.Auto_Create_First_Ration_Shot
        Recipes_RationShots_Warning = My.Settings.Recipes_RationShots_Warning
        Pred_DMI_Equation = My.Settings.Pred_DMI_Equation
        FeedingSheet_Report_Column_Shading = My.Settings.FeedingSheet_Report_Column_Shading
        Print_Feeding_Sheet_In_Spanish = My.Settings.Print_Feeding_Sheet_In_Spanish
        Update_Feed_Edits_On_Ration_Shots = My.Settings.Update_Feed_Edits_On_Ration_Shots
        Recipes_Show_Snapshot_Columns = My.Settings.Recipes_Show_Snapshot_Columns
        Recipes_Confirm_Snapshot_Working_Transfer = My.Settings.Recipes_Confirm_Snapshot_Working_Transfer

        FPs_ServerAddress = My.Settings.FPs_Server_Address
        FPs_Directory = My.Settings.FPs_Directory
        FPs_UserName = My.Settings.FPs_User_Name
        FPs_Password = My.Settings.FPs_Password
        FPs_FileName = My.Settings.FPs_File_Name
        FPs_Reconcile_Type = My.Settings.FPs_Reconcile_Type

        Feedbanks_ServerAddress = My.Settings.Feedbanks_Server_Address
        Feedbanks_Directory = My.Settings.Feedbanks_Directory
        Feedbanks_UserName = My.Settings.Feedbanks_User_Name
        Feedbanks_Password = My.Settings.Feedbanks_Password
        Feedbanks_FTP_List = New List(Of String)
        ' VB's Trim returns "" for Nothing, so a missing or all-blank stored value leaves the list
        ' empty without trying to split it.
        If Trim(My.Settings.Feedbanks_FTP_List) <> "" Then
            Dim split_string() As String
            ' VB array bounds are upper limits, so s(0) declares a one-element array. It holds the
            ' multi-character separator because String.Split takes a string separator only in
            ' array form here.
            Dim s(0) As String
            s(0) = "|||"
            ' RemoveEmptyEntries drops gaps from doubled or trailing separators. For example,
            ' "a|||b||||||c|||" yields "a", "b" and "c". Entries are not trimmed, so " a |||b"
            ' keeps " a " with its spaces.
            split_string = My.Settings.Feedbanks_FTP_List.Split(s, StringSplitOptions.RemoveEmptyEntries)
            For x As Integer = 0 To split_string.Count - 1
                Feedbanks_FTP_List.Add(split_string(x))
            Next
        End If


    End Sub

End Class

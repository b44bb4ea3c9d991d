''' <summary>
''' Holds one serializable set of user, company, display, report, feed and server-transfer
''' preferences, and offers several ways to fill it. The constructor that takes a company ID and
''' hash gives every property a fixed default. The constructor that takes another instance copies
''' it. Two more constructors take clsCattle_Settings_PRE_05_31_2014 and
''' clsCattle_Settings_PRE_03_15_2015 objects, copy the members they share and set the rest to
''' defaults. Import_Current_dotPro_Settings afterwards overwrites a subset of properties from
''' My.Settings and the CompanyID and FeedPasswords members. Every constructor builds fresh lists,
''' so a new object never shares a List with its source.
''' </summary>
<Serializable()> _
Public Class clsCattle_Settings_PRE_08_24_2015
#Region "Properties"
    Public Property Name As String
    Public Property Password As String
    Public Property No_Expiration As Boolean
    Public Property ExpirationDate As Date
    ''' <summary>
    ''' Stored exactly as passed in. SetCompany_ID is derived from it only in the first constructor
    ''' and in Import_Current_dotPro_Settings.
    ''' </summary>
    Public Property Company_ID As String
    Public Property Company_ID_Hash As String
    ''' <summary>
    ''' True when Company_ID is non-empty at construction or import. The copy constructors take the
    ''' source's flag as it is instead of recomputing it, so the flag can disagree with Company_ID
    ''' if either public property was changed on the source.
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
    ''' Every constructor ends with a non-Nothing value here. The first constructor and the
    ''' clsCattle_Settings_PRE_05_31_2014 constructor set "¢". The other two copy constructors fall
    ''' back to "¢" when the copied value is Nothing. Import_Current_dotPro_Settings copies
    ''' My.Settings with no fallback.
    ''' </summary>
    Public Property MinorCurrencyUnits As String

    Public Property MilkPrice_Minor_Currency As Boolean
    Public Property MilkPrice_cwt As Boolean

    ''' <summary>
    ''' Stored as digit patterns, not counts. The defaults give one digit after the point for
    ''' forages, three for concentrates and four for minerals and composites.
    ''' </summary>
    Public Property Feed_Decimals_Forages As String
    Public Property Feed_Decimals_Concentrates As String
    Public Property Feed_Decimals_Minerals As String
    Public Property Feed_Decimals_Composites As String

    Public Property Show_SBW_Variables As Boolean
    Public Property Show_FBW_Variables As Boolean
    ''' <summary>
    ''' The copy constructors and the import rebuild this from family and size only, so a bold or
    ''' italic font comes back with regular style.
    ''' </summary>
    Public Property ProgramFont As Font
    ''' <summary>
    ''' The defaults are AliceBlue for odd rows and White for even rows. The copy constructors
    ''' restore these defaults when the source color is empty or cannot be read.
    ''' </summary>
    Public Property OddRowColor As Color
    Public Property EvenRowColor As Color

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
    Public Property Feeds_CPM_Show_Last_Update_Date As Boolean
    Public Property Auto_Update_Opt_Feed_Costs As Boolean

    ''' <summary>
    ''' Rebuilt element by element in every copy, and refilled from FeedPasswords by
    ''' Import_Current_dotPro_Settings.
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
    ''' This and the other Long exclusion fields default to 0, are copied by every copy constructor
    ''' and are never touched by Import_Current_dotPro_Settings.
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
    ''' In every copy constructor each entry is passed to the clsRationOutputTemplate constructor,
    ''' so the copy's list holds new objects rather than the source's references.
    ''' </summary>
    Public Property ROTs As List(Of clsRationOutputTemplate)
    ''' <summary>
    ''' The six default-template properties hold names as strings. They are not references into
    ''' ROTs, and the first constructor sets them while ROTs is still empty.
    ''' </summary>
    Public Property LDC_Default_RO_Template As String
    Public Property LBC_Default_RO_Template As String
    Public Property DC_Default_RO_Template As String
    Public Property RH_Default_RO_Template As String
    Public Property GF_Default_RO_Template As String
    Public Property DP_Default_RO_Template As String

    ''' <summary>
    ''' Copied the same way as ROTs, with each entry passed to the clsCustomReport constructor.
    ''' </summary>
    Public Property CRs As List(Of clsCustomReport)

    Public Property FPs_ServerAddress As String
    Public Property FPs_Directory As String
    Public Property FPs_UserName As String
    Public Property FPs_Password As String
    Public Property FPs_FileName As String
    ''' <summary>
    ''' Defaults to the text "CONFIRM_SIMPLE". The value is copied or imported as it is and never
    ''' checked here.
    ''' </summary>
    Public Property FPs_Reconcile_Type As String

    Public Property Feedbanks_ServerAddress As String
    Public Property Feedbanks_Directory As String
    Public Property Feedbanks_UserName As String
    Public Property Feedbanks_Password As String
    ''' <summary>
    ''' Kept here as a list. Import_Current_dotPro_Settings builds it by splitting the single
    ''' "|||"-delimited string held in My.Settings.
    ''' </summary>
    Public Property Feedbanks_FTP_List As List(Of String)
    ''' <summary>
    ''' Only the same-type copy constructor and the import carry a real value. Both constructors
    ''' that take another settings type force it to False.
    ''' </summary>
    Public Property Reconcile_Company_Feedbanks As Boolean
#End Region

    ''' <summary>
    ''' Builds an object made entirely of defaults, taking only the company ID and hash from the
    ''' caller. Both are stored unchanged, and nothing checks that the hash belongs to the ID.
    ''' </summary>
    Public Sub New(ByVal _CompanyID As String, ByVal _CompanyID_Hash As String)
        Name = ""
        No_Expiration = True
        ' Set to Now plus seven days, which keeps the current time of day. No_Expiration starts
        ' True alongside it.
        ExpirationDate = Now.AddDays(7)
        Password = ""

        Company_ID = _CompanyID
        Company_ID_Hash = _CompanyID_Hash
        ' VB string comparison treats Nothing as equal to "", so both a Nothing ID and an empty ID
        ' leave SetCompany_ID False. An ID such as "ABC" sets it True.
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

        MinorCurrencyUnits = "¢"

        MilkPrice_Minor_Currency = False
        MilkPrice_cwt = False

        Feed_Decimals_Forages = "0.0"
        Feed_Decimals_Concentrates = "0.000"
        Feed_Decimals_Minerals = "0.0000"
        Feed_Decimals_Composites = "0.0000"

        Show_SBW_Variables = False
        Show_FBW_Variables = True
        ' This 7.8-point font is repeated as the catch fallback in all three copy constructors.
        ' Changing the default here means changing those catches too.
        ProgramFont = New System.Drawing.Font("Microsoft Sans Serif", 7.8F)
        ' AliceBlue and White are likewise repeated in the copy constructors' Else branches and
        ' catches.
        OddRowColor = Color.AliceBlue
        EvenRowColor = Color.White

        ' Zoom is kept as the text "90", not as a number.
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
        Feeds_CPM_Show_Last_Update_Date = False
        Auto_Update_Opt_Feed_Costs = True
        ' Lists start empty rather than Nothing. This matters to the copy constructors, which read
        ' Count on the source's lists without a Nothing check.
        FeedPwds = New List(Of String)

        Multiple_Recipe_Screens = False

        Ration_Shots_Sound_Value = 1
        Auto_Create_First_Ration_Shot = True
        Recipes_RationShots_Warning = True

        ' The prediction equation is selected by the text "CNCPS". Only the first constructor sets
        ' this default; every other path copies or imports it.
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
        ' All six template defaults share the same name string, so an object built here starts
        ' with one template name for every entry.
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
        ' Starts empty here. Import_Current_dotPro_Settings later fills it from My.Settings.
        Feedbanks_FTP_List = New List(Of String)
        Reconcile_Company_Feedbanks = False
    End Sub
    ''' <summary>
    ''' Copies another instance member by member. Value types and strings are assigned directly. The
    ''' three string lists are rebuilt element by element, and each ROTs and CRs entry is rebuilt
    ''' through its own constructor, so adding items to or removing items from the copy's lists
    ''' leaves the source unchanged. The source and all five of its lists must be non-Nothing,
    ''' because Count is read without a check.
    ''' </summary>
    Public Sub New(ByVal Settings As clsCattle_Settings_PRE_08_24_2015)
        With Settings
            Name = .Name
            Password = .Password
            No_Expiration = .No_Expiration
            ' The expiration date is copied as it is, not reset to seven days after this copy.
            ExpirationDate = .ExpirationDate

            Company_ID = .Company_ID
            Company_ID_Hash = .Company_ID_Hash
            ' The flag is copied, not derived again from Company_ID.
            SetCompany_ID = .SetCompany_ID

            Company_Name = .Company_Name
            Company_Phone = .Company_Phone
            Company_Fax = .Company_Fax

            UseRegionalSettings = .UseRegionalSettings

            Language = .Language
            Metric = .Metric

            EnergyUnits = .EnergyUnits
            CurrencyUnits = .CurrencyUnits
            MinorCurrencyUnits = .MinorCurrencyUnits

            MilkPrice_Minor_Currency = .MilkPrice_Minor_Currency
            MilkPrice_cwt = .MilkPrice_cwt

            Feed_Decimals_Forages = .Feed_Decimals_Forages
            Feed_Decimals_Concentrates = .Feed_Decimals_Concentrates
            Feed_Decimals_Minerals = .Feed_Decimals_Minerals
            Feed_Decimals_Composites = .Feed_Decimals_Composites

            Show_SBW_Variables = .Show_SBW_Variables
            Show_FBW_Variables = .Show_FBW_Variables
            ' If the source font is Nothing, reading FontFamily throws, the exception is caught
            ' and the default 7.8-point font is used instead.
            Try
                ProgramFont = New Font(.ProgramFont.FontFamily, .ProgramFont.Size)
            Catch ex As Exception
                ProgramFont = New System.Drawing.Font("Microsoft Sans Serif", 7.8F)
            End Try
            Try
                ' Color.Empty reports Name "0", so an unset source color becomes AliceBlue. Named
                ' or ARGB colors such as Red pass through unchanged.
                If .OddRowColor.Name <> "0" Then
                    OddRowColor = .OddRowColor
                Else
                    OddRowColor = Color.AliceBlue
                End If
            Catch ex As Exception
                ' Any exception while reading the source color also leaves the AliceBlue default.
                OddRowColor = Color.AliceBlue
            End Try
            Try
                If .EvenRowColor.Name <> "0" Then
                    EvenRowColor = .EvenRowColor
                Else
                    ' An empty even-row color falls back to the White default of the first
                    ' constructor.
                    EvenRowColor = Color.White
                End If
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
            Feeds_CPM_Show_Last_Update_Date = .Feeds_CPM_Show_Last_Update_Date
            Auto_Update_Opt_Feed_Costs = .Auto_Update_Opt_Feed_Costs
            ' The new list holds the same string values as the source. If the source list has
            ' Count 0, the list simply stays empty.
            FeedPwds = New List(Of String)
            If .FeedPwds.Count > 0 Then
                For x = 0 To .FeedPwds.Count - 1
                    FeedPwds.Add(.FeedPwds(x))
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

            ' A new list is made first and then filled, so the copy never holds the source's List
            ' instance.
            ROTs = New List(Of clsRationOutputTemplate)
            If .ROTs.Count > 0 Then
                For x = 0 To .ROTs.Count - 1
                    ROTs.Add(New clsRationOutputTemplate(.ROTs(x)))
                Next
            End If
            LDC_Default_RO_Template = .LDC_Default_RO_Template
            LBC_Default_RO_Template = .LBC_Default_RO_Template
            DC_Default_RO_Template = .DC_Default_RO_Template
            RH_Default_RO_Template = .RH_Default_RO_Template
            GF_Default_RO_Template = .GF_Default_RO_Template
            DP_Default_RO_Template = .DP_Default_RO_Template

            ' Each report is passed to the clsCustomReport constructor, which gives the copy its
            ' own entry objects.
            CRs = New List(Of clsCustomReport)
            If .CRs.Count > 0 Then
                For x = 0 To .CRs.Count - 1
                    CRs.Add(New clsCustomReport(.CRs(x)))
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
            ' Rebuilt element by element like FeedPwds, so the two objects' FTP lists can then
            ' change independently.
            Feedbanks_FTP_List = New List(Of String)
            If .Feedbanks_FTP_List.Count > 0 Then
                For x = 0 To .Feedbanks_FTP_List.Count - 1
                    Feedbanks_FTP_List.Add(.Feedbanks_FTP_List(x))
                Next
            End If
            Reconcile_Company_Feedbanks = .Reconcile_Company_Feedbanks

            ' Runs after all copying. A source whose MinorCurrencyUnits is Nothing ends with "¢",
            ' the same value the first constructor uses. Any other value, including "", is kept.
            If IsNothing(MinorCurrencyUnits) Then MinorCurrencyUnits = "¢"
        End With
    End Sub
    ''' <summary>
    ''' Fills this type from a clsCattle_Settings_PRE_05_31_2014 object in the same order and with
    ''' the same font, color and list handling as the same-type copy. MinorCurrencyUnits, both
    ''' milk-price flags and Reconcile_Company_Feedbanks are not read from the source; they get the
    ''' first constructor's defaults.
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
            ' Set to the fixed cent sign, so this constructor needs no Nothing check at its end,
            ' unlike the other two copy constructors.
            MinorCurrencyUnits = "¢"

            ' Both milk-price flags take the first constructor's False default instead of a copied
            ' value.
            MilkPrice_Minor_Currency = False
            MilkPrice_cwt = False

            Feed_Decimals_Forages = .Feed_Decimals_Forages
            Feed_Decimals_Concentrates = .Feed_Decimals_Concentrates
            Feed_Decimals_Minerals = .Feed_Decimals_Minerals
            Feed_Decimals_Composites = .Feed_Decimals_Composites

            Show_SBW_Variables = .Show_SBW_Variables
            Show_FBW_Variables = .Show_FBW_Variables
            ' The font and color fallbacks follow the same rules as the same-type copy: a Nothing
            ' font or an empty or unreadable color gives the defaults.
            Try
                ProgramFont = New Font(.ProgramFont.FontFamily, .ProgramFont.Size)
            Catch ex As Exception
                ProgramFont = New System.Drawing.Font("Microsoft Sans Serif", 7.8F)
            End Try
            Try
                If .OddRowColor.Name <> "0" Then
                    OddRowColor = .OddRowColor
                Else
                    OddRowColor = Color.AliceBlue
                End If
            Catch ex As Exception
                OddRowColor = Color.AliceBlue
            End Try
            Try
                If .EvenRowColor.Name <> "0" Then
                    EvenRowColor = .EvenRowColor
                Else
                    EvenRowColor = Color.White
                End If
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
            Feeds_CPM_Show_Last_Update_Date = .Feeds_CPM_Show_Last_Update_Date
            Auto_Update_Opt_Feed_Costs = .Auto_Update_Opt_Feed_Costs
            FeedPwds = New List(Of String)
            If .FeedPwds.Count > 0 Then
                For x = 0 To .FeedPwds.Count - 1
                    FeedPwds.Add(.FeedPwds(x))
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

            ' Template and report entries are rebuilt through their constructors here too, and the
            ' source's lists must be non-Nothing.
            ROTs = New List(Of clsRationOutputTemplate)
            If .ROTs.Count > 0 Then
                For x = 0 To .ROTs.Count - 1
                    ROTs.Add(New clsRationOutputTemplate(.ROTs(x)))
                Next
            End If
            LDC_Default_RO_Template = .LDC_Default_RO_Template
            LBC_Default_RO_Template = .LBC_Default_RO_Template
            DC_Default_RO_Template = .DC_Default_RO_Template
            RH_Default_RO_Template = .RH_Default_RO_Template
            GF_Default_RO_Template = .GF_Default_RO_Template
            DP_Default_RO_Template = .DP_Default_RO_Template

            CRs = New List(Of clsCustomReport)
            If .CRs.Count > 0 Then
                For x = 0 To .CRs.Count - 1
                    CRs.Add(New clsCustomReport(.CRs(x)))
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
            Feedbanks_FTP_List = New List(Of String)
            If .Feedbanks_FTP_List.Count > 0 Then
                For x = 0 To .Feedbanks_FTP_List.Count - 1
                    Feedbanks_FTP_List.Add(.Feedbanks_FTP_List(x))
                Next
            End If
            ' Forced to False whatever the source holds.
            Reconcile_Company_Feedbanks = False
        End With
    End Sub
    ''' <summary>
    ''' Fills this type from a clsCattle_Settings_PRE_03_15_2015 object. It differs from the
    ''' same-type copy only in forcing Reconcile_Company_Feedbanks to False. MinorCurrencyUnits and
    ''' both milk-price flags are read from the source.
    ''' </summary>
    Public Sub New(ByVal Settings As clsCattle_Settings_PRE_03_15_2015)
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

            ' Copied as it is, even when it is Nothing. The check at the end of this constructor
            ' replaces a Nothing value with "¢".
            MinorCurrencyUnits = .MinorCurrencyUnits

            MilkPrice_Minor_Currency = .MilkPrice_Minor_Currency
            MilkPrice_cwt = .MilkPrice_cwt

            Feed_Decimals_Forages = .Feed_Decimals_Forages
            Feed_Decimals_Concentrates = .Feed_Decimals_Concentrates
            Feed_Decimals_Minerals = .Feed_Decimals_Minerals
            Feed_Decimals_Composites = .Feed_Decimals_Composites

            Show_SBW_Variables = .Show_SBW_Variables
            Show_FBW_Variables = .Show_FBW_Variables
            ' A Nothing or unusable source font falls back to the 7.8-point default, and an empty
            ' or unreadable color falls back to AliceBlue or White.
            Try
                ProgramFont = New Font(.ProgramFont.FontFamily, .ProgramFont.Size)
            Catch ex As Exception
                ProgramFont = New System.Drawing.Font("Microsoft Sans Serif", 7.8F)
            End Try
            Try
                If .OddRowColor.Name <> "0" Then
                    OddRowColor = .OddRowColor
                Else
                    OddRowColor = Color.AliceBlue
                End If
            Catch ex As Exception
                OddRowColor = Color.AliceBlue
            End Try
            Try
                If .EvenRowColor.Name <> "0" Then
                    EvenRowColor = .EvenRowColor
                Else
                    EvenRowColor = Color.White
                End If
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
            Feeds_CPM_Show_Last_Update_Date = .Feeds_CPM_Show_Last_Update_Date
            Auto_Update_Opt_Feed_Costs = .Auto_Update_Opt_Feed_Costs
            ' As in the other copies, every source list must be non-Nothing, because Count is read
            ' directly.
            FeedPwds = New List(Of String)
            If .FeedPwds.Count > 0 Then
                For x = 0 To .FeedPwds.Count - 1
                    FeedPwds.Add(.FeedPwds(x))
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

            ROTs = New List(Of clsRationOutputTemplate)
            If .ROTs.Count > 0 Then
                For x = 0 To .ROTs.Count - 1
                    ROTs.Add(New clsRationOutputTemplate(.ROTs(x)))
                Next
            End If
            LDC_Default_RO_Template = .LDC_Default_RO_Template
            LBC_Default_RO_Template = .LBC_Default_RO_Template
            DC_Default_RO_Template = .DC_Default_RO_Template
            RH_Default_RO_Template = .RH_Default_RO_Template
            GF_Default_RO_Template = .GF_Default_RO_Template
            DP_Default_RO_Template = .DP_Default_RO_Template

            CRs = New List(Of clsCustomReport)
            If .CRs.Count > 0 Then
                For x = 0 To .CRs.Count - 1
                    CRs.Add(New clsCustomReport(.CRs(x)))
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
            Feedbanks_FTP_List = New List(Of String)
            If .Feedbanks_FTP_List.Count > 0 Then
                For x = 0 To .Feedbanks_FTP_List.Count - 1
                    Feedbanks_FTP_List.Add(.Feedbanks_FTP_List(x))
                Next
            End If
            ' Not copied from the source; set to the first constructor's False default.
            Reconcile_Company_Feedbanks = False

            ' Runs after all copying, so a Nothing value copied from the source ends as "¢".
            If IsNothing(MinorCurrencyUnits) Then MinorCurrencyUnits = "¢"
        End With
    End Sub

    ''' <summary>
    ''' Overwrites this object's company, display, report, feed and server settings with the values
    ''' currently in My.Settings, plus CompanyID and FeedPasswords. Name, Password, the expiration
    ''' fields, the Long exclusion fields, Farm_Excluded_Reports, the full-input and
    ''' feedbank-visibility flags, the custom-report label and button, ROTs, CRs and the six default
    ''' template names keep whatever values they already had. For that reason, call it on an object
    ''' built by one of the constructors. It substitutes no defaults for missing values.
    ''' </summary>
    Public Sub Import_Current_dotPro_Settings()
        ' The company ID comes from CompanyID, not from My.Settings, while the hash does come from
        ' My.Settings. SetCompany_ID is then derived as in the first constructor.
        Company_ID = CompanyID
        Company_ID_Hash = My.Settings.CompanyID_Hash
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

        ' Unlike the copy constructors, this has no fallback, so a Nothing setting stays Nothing.
        MinorCurrencyUnits = My.Settings.MinorCurrencyUnits

        MilkPrice_Minor_Currency = My.Settings.MilkPrice_Minor_Currency
        MilkPrice_cwt = My.Settings.MilkPrice_cwt

        Feed_Decimals_Forages = My.Settings.ForagesDecimalStr
        Feed_Decimals_Concentrates = My.Settings.ConcDecimalStr
        Feed_Decimals_Minerals = My.Settings.MinVitDecimalStr
        Feed_Decimals_Composites = My.Settings.CompositesDecimalStr

        Show_SBW_Variables = My.Settings.Show_SBW_Variables
        Show_FBW_Variables = My.Settings.Show_FBW_Variables
        ' Built from the family name and size only, with no try block, so a Nothing ProgramFont
        ' setting makes this method throw partway through, after earlier properties are already
        ' overwritten.
        ProgramFont = New System.Drawing.Font(My.Settings.ProgramFont.FontFamily.Name, My.Settings.ProgramFont.Size)
        ' The colors are taken as they are, so an empty color setting is kept rather than replaced
        ' by AliceBlue or White.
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
        UseLogo = My.Settings.UseLogos

        ConfirmFeedUnlocking = My.Settings.ConfirmFeedUnlocking
        ConfirmFeedRemoval = My.Settings.ConfirmFeedRemoval
        Auto_Overwrite_Existing_Feeds_On_Transfer = My.Settings.Auto_Overwrite_Existing_Feeds_On_Transfer
        Feeds_CPM_Show_Last_Update_Date = My.Settings.Feeds_CPM_Show_Last_Update_Date
        Auto_Update_Opt_Feed_Costs = My.Settings.Auto_Update_Opt_Feed_Costs
        ' Replaces the existing list with a new one, so entries added to FeedPwds before the
        ' import are discarded.
        FeedPwds = New List(Of String)
        If FeedPasswords.Count > 0 Then
            For x = 0 To FeedPasswords.Count - 1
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
        ' VB's Trim returns "" for Nothing, so a setting that is Nothing, empty or only spaces
        ' leaves the list empty.
        If Trim(My.Settings.Feedbanks_FTP_List) <> "" Then
            ' The string-array overload of Split matches the three-character "|||" as a whole,
            ' whereas a character split would break at every single bar. For example,
            ' "alpha|||beta||||||gamma" yields alpha, beta and gamma: the doubled delimiter
            ' produces an empty entry that RemoveEmptyEntries drops. Entries are not trimmed, so "
            ' alpha " keeps its spaces.
            Dim sDLM(0) As String
            Dim as_tmp() As String

            sDLM(0) = "|||"
            as_tmp = My.Settings.Feedbanks_FTP_List.Split(sDLM, StringSplitOptions.RemoveEmptyEntries)
            For x = 0 To as_tmp.Count - 1
                Feedbanks_FTP_List.Add(as_tmp(x))
            Next
        End If
        ' Imported directly, unlike the two constructors for other settings types, which force
        ' this flag to False.
        Reconcile_Company_Feedbanks = My.Settings.Reconcile_Company_Feedbanks
    End Sub
End Class

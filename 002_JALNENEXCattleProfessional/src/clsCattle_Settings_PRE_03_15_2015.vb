''' <summary>
''' Holds one serializable set of program settings: company identity, units and display choices,
''' report and screen options, ration output template names, custom reports and two sets of server
''' connection details. The constructor taking two strings fills every field with fixed defaults.
''' The constructor taking another instance copies it into new lists and objects.
''' Import_Current_dotPro_Settings then overwrites most fields from My.Settings and two module-level
''' values. Because the class is marked Serializable, every field type, including
''' clsRationOutputTemplate and clsCustomReport, has to be serializable for the whole object to
''' serialize.
''' </summary>
<Serializable()> _
Public Class clsCattle_Settings_PRE_03_15_2015

#Region " Variables/Properties "
    ''' <summary>
    ''' Set to an empty string by the defaulting constructor and copied by the copy constructor.
    ''' Import_Current_dotPro_Settings never assigns it, so it keeps its previous value across an
    ''' import.
    ''' </summary>
    Private _Name As String
    Public Property Name() As String
        Get
            Return _Name
        End Get
        Set(ByVal value As String)
            _Name = value
        End Set
    End Property
    ''' <summary>
    ''' Same life as _Name: empty by default, copied as is, and left untouched by the import.
    ''' </summary>
    Private _Password As String
    Public Property Password() As String
        Get
            Return _Password
        End Get
        Set(ByVal value As String)
            _Password = value
        End Set
    End Property
    ''' <summary>
    ''' Defaults to True while ExpirationDate still gets a value. Nothing in this class ties the
    ''' flag to the date, so each is stored and copied on its own.
    ''' </summary>
    Private _No_Expiration As Boolean
    Public Property No_Expiration() As Boolean
        Get
            Return _No_Expiration
        End Get
        Set(ByVal value As Boolean)
            _No_Expiration = value
        End Set
    End Property
    ''' <summary>
    ''' Defaults to the current local time plus seven days, time of day included. A defaulting
    ''' constructor run at 14:30 gives 14:30 seven days later. The import never changes it.
    ''' </summary>
    Private _ExpirationDate As Date
    Public Property ExpirationDate() As Date
        Get
            Return _ExpirationDate
        End Get
        Set(ByVal value As Date)
            _ExpirationDate = value
        End Set
    End Property
    ''' <summary>
    ''' Stored exactly as given. An empty or Nothing value makes SetCompany_ID False in the
    ''' defaulting constructor and in the import, because VB string comparison treats Nothing as
    ''' equal to "".
    ''' </summary>
    Private _Company_ID As String
    Public Property Company_ID() As String
        Get
            Return _Company_ID
        End Get
        Set(ByVal value As String)
            _Company_ID = value
        End Set
    End Property
    ''' <summary>
    ''' Taken as supplied, either from the constructor argument or from My.Settings.CompanyID_Hash.
    ''' This class never computes it or checks it against Company_ID.
    ''' </summary>
    Private _Company_ID_Hash As String
    Public Property Company_ID_Hash() As String
        Get
            Return _Company_ID_Hash
        End Get
        Set(ByVal value As String)
            _Company_ID_Hash = value
        End Set
    End Property
    ''' <summary>
    ''' Derived flag: the defaulting constructor and the import set it True exactly when Company_ID
    ''' is non-empty at that moment. The copy constructor copies it instead of recomputing it, so it
    ''' can disagree with Company_ID if a caller changed one of them on the source.
    ''' </summary>
    Private _SetCompany_ID As Boolean
    Public Property SetCompany_ID() As Boolean
        Get
            Return _SetCompany_ID
        End Get
        Set(ByVal value As Boolean)
            _SetCompany_ID = value
        End Set
    End Property
    Private _Company_Name As String
    Public Property Company_Name() As String
        Get
            Return _Company_Name
        End Get
        Set(ByVal value As String)
            _Company_Name = value
        End Set
    End Property
    Private _Company_Phone As String
    Public Property Company_Phone() As String
        Get
            Return _Company_Phone
        End Get
        Set(ByVal value As String)
            _Company_Phone = value
        End Set
    End Property
    Private _Company_Fax As String
    Public Property Company_Fax() As String
        Get
            Return _Company_Fax
        End Get
        Set(ByVal value As String)
            _Company_Fax = value
        End Set
    End Property
    ''' <summary>
    ''' Defaults to True, as does Metric. The import reads both from same-named My.Settings values.
    ''' </summary>
    Private _UseRegionalSettings As Boolean
    Public Property UseRegionalSettings() As Boolean
        Get
            Return _UseRegionalSettings
        End Get
        Set(ByVal value As Boolean)
            _UseRegionalSettings = value
        End Set
    End Property
    ''' <summary>
    ''' Free text, "English" by default; nothing here checks it against a fixed list of languages.
    ''' </summary>
    Private _Language As String
    Public Property Language() As String
        Get
            Return _Language
        End Get
        Set(ByVal value As String)
            _Language = value
        End Set
    End Property
    Private _Metric As Boolean
    Public Property Metric() As Boolean
        Get
            Return _Metric
        End Get
        Set(ByVal value As Boolean)
            _Metric = value
        End Set
    End Property
    ''' <summary>
    ''' Held as a text label ("Mcal" by default); no unit conversion happens in this class.
    ''' </summary>
    Private _EnergyUnits As String
    Public Property EnergyUnits() As String
        Get
            Return _EnergyUnits
        End Get
        Set(ByVal value As String)
            _EnergyUnits = value
        End Set
    End Property
    Private _CurrencyUnits As String
    Public Property CurrencyUnits() As String
        Get
            Return _CurrencyUnits
        End Get
        Set(ByVal value As String)
            _CurrencyUnits = value
        End Set
    End Property
    ''' <summary>
    ''' The only field that the copy constructor repairs after copying: a source holding Nothing
    ''' here gives a copy with "¢".
    ''' </summary>
    Private _MinorCurrencyUnits As String
    Public Property MinorCurrencyUnits() As String
        Get
            Return _MinorCurrencyUnits
        End Get
        Set(ByVal value As String)
            _MinorCurrencyUnits = value
        End Set
    End Property
    ''' <summary>
    ''' Both milk price flags default to False in the defaulting constructor and come from
    ''' same-named My.Settings values on import.
    ''' </summary>
    Private _MilkPrice_Minor_Currency As Boolean
    Public Property MilkPrice_Minor_Currency() As Boolean
        Get
            Return _MilkPrice_Minor_Currency
        End Get
        Set(ByVal value As Boolean)
            _MilkPrice_Minor_Currency = value
        End Set
    End Property
    Private _MilkPrice_cwt As Boolean
    Public Property MilkPrice_cwt() As Boolean
        Get
            Return _MilkPrice_cwt
        End Get
        Set(ByVal value As Boolean)
            _MilkPrice_cwt = value
        End Set
    End Property
    ''' <summary>
    ''' The four Feed_Decimals_* fields are pattern strings, not digit counts. The defaults "0.0",
    ''' "0.000", "0.0000" and "0.0000" have one, three, four and four digits after the point. The
    ''' import reads them from settings with different names (ForagesDecimalStr, ConcDecimalStr,
    ''' MinVitDecimalStr, CompositesDecimalStr).
    ''' </summary>
    Private _Feed_Decimals_Forages As String
    Public Property Feed_Decimals_Forages() As String
        Get
            Return _Feed_Decimals_Forages
        End Get
        Set(ByVal value As String)
            _Feed_Decimals_Forages = value
        End Set
    End Property
    Private _Feed_Decimals_Concentrates As String
    Public Property Feed_Decimals_Concentrates() As String
        Get
            Return _Feed_Decimals_Concentrates
        End Get
        Set(ByVal value As String)
            _Feed_Decimals_Concentrates = value
        End Set
    End Property
    Private _Feed_Decimals_Minerals As String
    Public Property Feed_Decimals_Minerals() As String
        Get
            Return _Feed_Decimals_Minerals
        End Get
        Set(ByVal value As String)
            _Feed_Decimals_Minerals = value
        End Set
    End Property
    Private _Feed_Decimals_Composites As String
    Public Property Feed_Decimals_Composites() As String
        Get
            Return _Feed_Decimals_Composites
        End Get
        Set(ByVal value As String)
            _Feed_Decimals_Composites = value
        End Set
    End Property
    ''' <summary>
    ''' SBW defaults to False and FBW to True, so by default only the FBW set is flagged to show.
    ''' </summary>
    Private _Show_SBW_Variables As Boolean
    Public Property Show_SBW_Variables() As Boolean
        Get
            Return _Show_SBW_Variables
        End Get
        Set(ByVal value As Boolean)
            _Show_SBW_Variables = value
        End Set
    End Property
    Private _Show_FBW_Variables As Boolean
    Public Property Show_FBW_Variables() As Boolean
        Get
            Return _Show_FBW_Variables
        End Get
        Set(ByVal value As Boolean)
            _Show_FBW_Variables = value
        End Set
    End Property
    ''' <summary>
    ''' Font is a reference type. Each constructor and the import build a new Font from family and
    ''' size only, instead of sharing another object's instance, so style such as bold is not
    ''' carried over.
    ''' </summary>
    Private _ProgramFont As Font
    Public Property ProgramFont() As Font
        Get
            Return _ProgramFont
        End Get
        Set(ByVal value As Font)
            _ProgramFont = value
        End Set
    End Property
    ''' <summary>
    ''' Color is a structure, so assignment copies the value. The copy constructor replaces a source
    ''' colour whose Name is "0" with AliceBlue; an unset Color, or one built from ARGB value 0,
    ''' reports that name.
    ''' </summary>
    Private _OddRowColor As Color
    Public Property OddRowColor() As Color
        Get
            Return _OddRowColor
        End Get
        Set(ByVal value As Color)
            _OddRowColor = value
        End Set
    End Property
    ''' <summary>
    ''' Follows the same "0"-name rule as OddRowColor, with White as the fallback.
    ''' </summary>
    Private _EvenRowColor As Color
    Public Property EvenRowColor() As Color
        Get
            Return _EvenRowColor
        End Get
        Set(ByVal value As Color)
            _EvenRowColor = value
        End Set
    End Property
    ''' <summary>
    ''' Held as text ("90" by default); no numeric parsing or range check happens here.
    ''' </summary>
    Private _DefaultZoom As String
    Public Property DefaultZoom() As String
        Get
            Return _DefaultZoom
        End Get
        Set(ByVal value As String)
            _DefaultZoom = value
        End Set
    End Property
    ''' <summary>
    ''' Header, footer and disclaimer text all start empty and are copied as is. Each can be Nothing
    ''' after a copy if the source held Nothing.
    ''' </summary>
    Private _ReportHeader As String
    Public Property ReportHeader() As String
        Get
            Return _ReportHeader
        End Get
        Set(ByVal value As String)
            _ReportHeader = value
        End Set
    End Property
    Private _ReportFooter As String
    Public Property ReportFooter() As String
        Get
            Return _ReportFooter
        End Get
        Set(ByVal value As String)
            _ReportFooter = value
        End Set
    End Property
    Private _ShowRationResultsReportStatus As Boolean
    Public Property ShowRationResultsReportStatus() As Boolean
        Get
            Return _ShowRationResultsReportStatus
        End Get
        Set(ByVal value As Boolean)
            _ShowRationResultsReportStatus = value
        End Set
    End Property
    Private _OPS_Ration_Show_Cost_per_Head As Boolean
    Public Property OPS_Ration_Show_Cost_per_Head() As Boolean
        Get
            Return _OPS_Ration_Show_Cost_per_Head
        End Get
        Set(ByVal value As Boolean)
            _OPS_Ration_Show_Cost_per_Head = value
        End Set
    End Property
    Private _Show_Unfed_Recipe_Feeds_On_Reports As Boolean
    Public Property Show_Unfed_Recipe_Feeds_On_Reports() As Boolean
        Get
            Return _Show_Unfed_Recipe_Feeds_On_Reports
        End Get
        Set(ByVal value As Boolean)
            _Show_Unfed_Recipe_Feeds_On_Reports = value
        End Set
    End Property
    Private _Show_Custom_Report_Grid_Lines As Boolean
    Public Property Show_Custom_Report_Grid_Lines() As Boolean
        Get
            Return _Show_Custom_Report_Grid_Lines
        End Get
        Set(ByVal value As Boolean)
            _Show_Custom_Report_Grid_Lines = value
        End Set
    End Property
    ''' <summary>
    ''' The disclaimer text and its UseDisclaimer flag are stored separately; setting the flag never
    ''' fills the text.
    ''' </summary>
    Private _Disclaimer As String
    Public Property Disclaimer() As String
        Get
            Return _Disclaimer
        End Get
        Set(ByVal value As String)
            _Disclaimer = value
        End Set
    End Property
    Private _UseDisclaimer As Boolean
    Public Property UseDisclaimer() As Boolean
        Get
            Return _UseDisclaimer
        End Get
        Set(ByVal value As Boolean)
            _UseDisclaimer = value
        End Set
    End Property
    ''' <summary>
    ''' The import reads this from the setting named UseLogos (plural), unlike the property name.
    ''' </summary>
    Private _UseLogo As Boolean
    Public Property UseLogo() As Boolean
        Get
            Return _UseLogo
        End Get
        Set(ByVal value As Boolean)
            _UseLogo = value
        End Set
    End Property
    ''' <summary>
    ''' Unlocking confirmation defaults to False, while removal confirmation, below, defaults to
    ''' True.
    ''' </summary>
    Private _ConfirmFeedUnlocking As Boolean
    Public Property ConfirmFeedUnlocking() As Boolean
        Get
            Return _ConfirmFeedUnlocking
        End Get
        Set(ByVal value As Boolean)
            _ConfirmFeedUnlocking = value
        End Set
    End Property
    Private _ConfirmFeedRemoval As Boolean
    Public Property ConfirmFeedRemoval() As Boolean
        Get
            Return _ConfirmFeedRemoval
        End Get
        Set(ByVal value As Boolean)
            _ConfirmFeedRemoval = value
        End Set
    End Property
    Private _Auto_Overwrite_Existing_Feeds_On_Transfer As Boolean
    Public Property Auto_Overwrite_Existing_Feeds_On_Transfer() As Boolean
        Get
            Return _Auto_Overwrite_Existing_Feeds_On_Transfer
        End Get
        Set(ByVal value As Boolean)
            _Auto_Overwrite_Existing_Feeds_On_Transfer = value
        End Set
    End Property
    Private _AutoReconcileFarmFeeds As Boolean
    Public Property AutoReconcileFarmFeeds() As Boolean
        Get
            Return _AutoReconcileFarmFeeds
        End Get
        Set(ByVal value As Boolean)
            _AutoReconcileFarmFeeds = value
        End Set
    End Property
    Private _Feeds_CPM_Show_Last_Update_Date As Boolean
    Public Property Feeds_CPM_Show_Last_Update_Date() As Boolean
        Get
            Return _Feeds_CPM_Show_Last_Update_Date
        End Get
        Set(ByVal value As Boolean)
            _Feeds_CPM_Show_Last_Update_Date = value
        End Set
    End Property
    Private _Auto_Update_Opt_Feed_Costs As Boolean
    Public Property Auto_Update_Opt_Feed_Costs() As Boolean
        Get
            Return _Auto_Update_Opt_Feed_Costs
        End Get
        Set(ByVal value As Boolean)
            _Auto_Update_Opt_Feed_Costs = value
        End Set
    End Property
    ''' <summary>
    ''' Each constructor and the import give this a list of its own, so adding to one instance's
    ''' list never changes another's. The import fills it from FeedPasswords, not from My.Settings.
    ''' </summary>
    Private _FeedPwds As List(Of String)
    Public Property FeedPwds() As List(Of String)
        Get
            Return _FeedPwds
        End Get
        Set(ByVal value As List(Of String))
            _FeedPwds = value
        End Set
    End Property
    Private _Multiple_Recipe_Screens As Boolean
    Public Property Multiple_Recipe_Screens() As Boolean
        Get
            Return _Multiple_Recipe_Screens
        End Get
        Set(ByVal value As Boolean)
            _Multiple_Recipe_Screens = value
        End Set
    End Property
    ''' <summary>
    ''' An Integer, 1 by default; stored and copied without any range check.
    ''' </summary>
    Private _Ration_Shots_Sound_Value As Integer
    Public Property Ration_Shots_Sound_Value() As Integer
        Get
            Return _Ration_Shots_Sound_Value
        End Get
        Set(ByVal value As Integer)
            _Ration_Shots_Sound_Value = value
        End Set
    End Property
    Private _Auto_Create_First_Ration_Shot As Boolean
    Public Property Auto_Create_First_Ration_Shot() As Boolean
        Get
            Return _Auto_Create_First_Ration_Shot
        End Get
        Set(ByVal value As Boolean)
            _Auto_Create_First_Ration_Shot = value
        End Set
    End Property
    Private _Recipes_RationShots_Warning As Boolean
    Public Property Recipes_RationShots_Warning() As Boolean
        Get
            Return _Recipes_RationShots_Warning
        End Get
        Set(ByVal value As Boolean)
            _Recipes_RationShots_Warning = value
        End Set
    End Property
    ''' <summary>
    ''' An equation name held as text, "CNCPS" by default; this class does not check it against any
    ''' list.
    ''' </summary>
    Private _Pred_DMI_Equation As String
    Public Property Pred_DMI_Equation() As String
        Get
            Return _Pred_DMI_Equation
        End Get
        Set(ByVal value As String)
            _Pred_DMI_Equation = value
        End Set
    End Property
    ''' <summary>
    ''' An Integer, 1 by default, copied and imported with no range check.
    ''' </summary>
    Private _FeedingSheet_Report_Column_Shading As Integer
    Public Property FeedingSheet_Report_Column_Shading() As Integer
        Get
            Return _FeedingSheet_Report_Column_Shading
        End Get
        Set(ByVal value As Integer)
            _FeedingSheet_Report_Column_Shading = value
        End Set
    End Property
    Private _Print_Feeding_Sheet_In_Spanish As Boolean
    Public Property Print_Feeding_Sheet_In_Spanish() As Boolean
        Get
            Return _Print_Feeding_Sheet_In_Spanish
        End Get
        Set(ByVal value As Boolean)
            _Print_Feeding_Sheet_In_Spanish = value
        End Set
    End Property
    Private _Update_Feed_Edits_On_Ration_Shots As Boolean
    Public Property Update_Feed_Edits_On_Ration_Shots() As Boolean
        Get
            Return _Update_Feed_Edits_On_Ration_Shots
        End Get
        Set(ByVal value As Boolean)
            _Update_Feed_Edits_On_Ration_Shots = value
        End Set
    End Property
    Private _Recipes_Show_Snapshot_Columns As Boolean
    Public Property Recipes_Show_Snapshot_Columns() As Boolean
        Get
            Return _Recipes_Show_Snapshot_Columns
        End Get
        Set(ByVal value As Boolean)
            _Recipes_Show_Snapshot_Columns = value
        End Set
    End Property
    Private _Recipes_Confirm_Snapshot_Working_Transfer As Boolean
    Public Property Recipes_Confirm_Snapshot_Working_Transfer() As Boolean
        Get
            Return _Recipes_Confirm_Snapshot_Working_Transfer
        End Get
        Set(ByVal value As Boolean)
            _Recipes_Confirm_Snapshot_Working_Transfer = value
        End Set
    End Property
    ''' <summary>
    ''' Integer, unlike the Long exclusion fields below, and 0 by default. This field and every
    ''' field after it through DP_Default_RO_Template and CRs are never assigned by the import, so
    ''' their values come only from a constructor or a caller.
    ''' </summary>
    Private _Farm_Excluded_Reports As Integer
    Public Property Farm_Excluded_Reports() As Integer
        Get
            Return _Farm_Excluded_Reports
        End Get
        Set(ByVal value As Integer)
            _Farm_Excluded_Reports = value
        End Set
    End Property
    ''' <summary>
    ''' Both full-input flags default to True and are only copied, never imported.
    ''' </summary>
    Private _Locations_Full_Inputs As Boolean
    Public Property Locations_Full_Inputs() As Boolean
        Get
            Return _Locations_Full_Inputs
        End Get
        Set(ByVal value As Boolean)
            _Locations_Full_Inputs = value
        End Set
    End Property
    Private _Cattle_Full_Inputs As Boolean
    Public Property Cattle_Full_Inputs() As Boolean
        Get
            Return _Cattle_Full_Inputs
        End Get
        Set(ByVal value As Boolean)
            _Cattle_Full_Inputs = value
        End Set
    End Property
    Private _Feeds_Show_Expanded_Option As Boolean
    Public Property Feeds_Show_Expanded_Option() As Boolean
        Get
            Return _Feeds_Show_Expanded_Option
        End Get
        Set(ByVal value As Boolean)
            _Feeds_Show_Expanded_Option = value
        End Set
    End Property
    ''' <summary>
    ''' The Long exclusion fields all default to 0 and are copied as plain numbers. This class gives
    ''' them no further meaning.
    ''' </summary>
    Private _Feeds_Expanded_Excluded_Tabs As Long
    Public Property Feeds_Expanded_Excluded_Tabs() As Long
        Get
            Return _Feeds_Expanded_Excluded_Tabs
        End Get
        Set(ByVal value As Long)
            _Feeds_Expanded_Excluded_Tabs = value
        End Set
    End Property
    Private _Feeds_Edit_Dialog_Excluded_Sections As Long
    Public Property Feeds_Edit_Dialog_Excluded_Sections() As Long
        Get
            Return _Feeds_Edit_Dialog_Excluded_Sections
        End Get
        Set(ByVal value As Long)
            _Feeds_Edit_Dialog_Excluded_Sections = value
        End Set
    End Property
    ''' <summary>
    ''' Both MyFeedbanks flags default to True and are only set by the constructors.
    ''' </summary>
    Private _MyFeedbanks_Show_Non_Company_Feedbanks As Boolean
    Public Property MyFeedbanks_Show_Non_Company_Feedbanks() As Boolean
        Get
            Return _MyFeedbanks_Show_Non_Company_Feedbanks
        End Get
        Set(ByVal value As Boolean)
            _MyFeedbanks_Show_Non_Company_Feedbanks = value
        End Set
    End Property
    Private _MyFeedbanks_Show_JALNENEX_Feedbank As Boolean
    Public Property MyFeedbanks_Show_JALNENEX_Feedbank() As Boolean
        Get
            Return _MyFeedbanks_Show_JALNENEX_Feedbank
        End Get
        Set(ByVal value As Boolean)
            _MyFeedbanks_Show_JALNENEX_Feedbank = value
        End Set
    End Property
    Private _Recipes_Screen_Excluded_Tabs As Long
    Public Property Recipes_Screen_Excluded_Tabs() As Long
        Get
            Return _Recipes_Screen_Excluded_Tabs
        End Get
        Set(ByVal value As Long)
            _Recipes_Screen_Excluded_Tabs = value
        End Set
    End Property
    Private _Recipes_Toolbar_Excluded_Buttons As Long
    Public Property Recipes_Toolbar_Excluded_Buttons() As Long
        Get
            Return _Recipes_Toolbar_Excluded_Buttons
        End Get
        Set(ByVal value As Long)
            _Recipes_Toolbar_Excluded_Buttons = value
        End Set
    End Property
    Private _Ration_Tab_Excluded_Tabs As Long
    Public Property Ration_Tab_Excluded_Tabs() As Long
        Get
            Return _Ration_Tab_Excluded_Tabs
        End Get
        Set(ByVal value As Long)
            _Ration_Tab_Excluded_Tabs = value
        End Set
    End Property
    Private _Reports_Excluded As Long
    Public Property Reports_Excluded() As Long
        Get
            Return _Reports_Excluded
        End Get
        Set(ByVal value As Long)
            _Reports_Excluded = value
        End Set
    End Property
    ''' <summary>
    ''' Defaults to "Custom Reports"; this field and Show_Custom_Reports_Button are untouched by the
    ''' import.
    ''' </summary>
    Private _Custom_Reports_Label As String
    Public Property Custom_Reports_Label() As String
        Get
            Return _Custom_Reports_Label
        End Get
        Set(ByVal value As String)
            _Custom_Reports_Label = value
        End Set
    End Property
    Private _Show_Custom_Reports_Button As Boolean
    Public Property Show_Custom_Reports_Button() As Boolean
        Get
            Return _Show_Custom_Reports_Button
        End Get
        Set(ByVal value As Boolean)
            _Show_Custom_Reports_Button = value
        End Set
    End Property
    ''' <summary>
    ''' Template objects. The copy constructor rebuilds each entry through the
    ''' clsRationOutputTemplate constructor that takes an instance, so the copy's list holds new
    ''' objects rather than the source's references.
    ''' </summary>
    Private _ROTs As List(Of clsRationOutputTemplate)
    Public Property ROTs() As List(Of clsRationOutputTemplate)
        Get
            Return _ROTs
        End Get
        Set(ByVal value As List(Of clsRationOutputTemplate))
            _ROTs = value
        End Set
    End Property
    ''' <summary>
    ''' The six *_Default_RO_Template fields hold template names as text, all "JALNENEX Default" by
    ''' default. Nothing here checks that a name matches an entry in ROTs.
    ''' </summary>
    Private _LDC_Default_RO_Template As String
    Public Property LDC_Default_RO_Template() As String
        Get
            Return _LDC_Default_RO_Template
        End Get
        Set(ByVal value As String)
            _LDC_Default_RO_Template = value
        End Set
    End Property
    Private _LBC_Default_RO_Template As String
    Public Property LBC_Default_RO_Template() As String
        Get
            Return _LBC_Default_RO_Template
        End Get
        Set(ByVal value As String)
            _LBC_Default_RO_Template = value
        End Set
    End Property
    Private _DC_Default_RO_Template As String
    Public Property DC_Default_RO_Template() As String
        Get
            Return _DC_Default_RO_Template
        End Get
        Set(ByVal value As String)
            _DC_Default_RO_Template = value
        End Set
    End Property
    Private _RH_Default_RO_Template As String
    Public Property RH_Default_RO_Template() As String
        Get
            Return _RH_Default_RO_Template
        End Get
        Set(ByVal value As String)
            _RH_Default_RO_Template = value
        End Set
    End Property
    Private _GF_Default_RO_Template As String
    Public Property GF_Default_RO_Template() As String
        Get
            Return _GF_Default_RO_Template
        End Get
        Set(ByVal value As String)
            _GF_Default_RO_Template = value
        End Set
    End Property
    Private _DP_Default_RO_Template As String
    Public Property DP_Default_RO_Template() As String
        Get
            Return _DP_Default_RO_Template
        End Get
        Set(ByVal value As String)
            _DP_Default_RO_Template = value
        End Set
    End Property
    ''' <summary>
    ''' Custom report objects, rebuilt one by one through the clsCustomReport constructor that takes
    ''' an instance when an object is copied.
    ''' </summary>
    Private _CRs As List(Of clsCustomReport)
    Public Property CRs() As List(Of clsCustomReport)
        Get
            Return _CRs
        End Get
        Set(ByVal value As List(Of clsCustomReport))
            _CRs = value
        End Set
    End Property
    ''' <summary>
    ''' The FPs_* fields form one set of connection details (address, directory, user name,
    ''' password, file name). All start empty except FPs_Reconcile_Type.
    ''' </summary>
    Private _FPs_ServerAddress As String
    Public Property FPs_ServerAddress() As String
        Get
            Return _FPs_ServerAddress
        End Get
        Set(ByVal value As String)
            _FPs_ServerAddress = value
        End Set
    End Property
    Private _FPs_Directory As String
    Public Property FPs_Directory() As String
        Get
            Return _FPs_Directory
        End Get
        Set(ByVal value As String)
            _FPs_Directory = value
        End Set
    End Property
    Private _FPs_UserName As String
    Public Property FPs_UserName() As String
        Get
            Return _FPs_UserName
        End Get
        Set(ByVal value As String)
            _FPs_UserName = value
        End Set
    End Property
    Private _FPs_Password As String
    Public Property FPs_Password() As String
        Get
            Return _FPs_Password
        End Get
        Set(ByVal value As String)
            _FPs_Password = value
        End Set
    End Property
    Private _FPs_FileName As String
    Public Property FPs_FileName() As String
        Get
            Return _FPs_FileName
        End Get
        Set(ByVal value As String)
            _FPs_FileName = value
        End Set
    End Property
    ''' <summary>
    ''' Free text, "CONFIRM_SIMPLE" by default; no list of allowed values is checked here.
    ''' </summary>
    Private _FPs_Reconcile_Type As String
    Public Property FPs_Reconcile_Type() As String
        Get
            Return _FPs_Reconcile_Type
        End Get
        Set(ByVal value As String)
            _FPs_Reconcile_Type = value
        End Set
    End Property
    ''' <summary>
    ''' The Feedbanks_* fields form a second, separate set of connection details, also empty by
    ''' default.
    ''' </summary>
    Private _Feedbanks_ServerAddress As String
    Public Property Feedbanks_ServerAddress() As String
        Get
            Return _Feedbanks_ServerAddress
        End Get
        Set(ByVal value As String)
            _Feedbanks_ServerAddress = value
        End Set
    End Property
    Private _Feedbanks_Directory As String
    Public Property Feedbanks_Directory() As String
        Get
            Return _Feedbanks_Directory
        End Get
        Set(ByVal value As String)
            _Feedbanks_Directory = value
        End Set
    End Property
    Private _Feedbanks_UserName As String
    Public Property Feedbanks_UserName() As String
        Get
            Return _Feedbanks_UserName
        End Get
        Set(ByVal value As String)
            _Feedbanks_UserName = value
        End Set
    End Property
    Private _Feedbanks_Password As String
    Public Property Feedbanks_Password() As String
        Get
            Return _Feedbanks_Password
        End Get
        Set(ByVal value As String)
            _Feedbanks_Password = value
        End Set
    End Property
    ''' <summary>
    ''' A list in memory, but a single string in My.Settings, with entries separated by "|||".
    ''' Import_Current_dotPro_Settings splits that string into this list.
    ''' </summary>
    Private _Feedbanks_FTP_List As List(Of String)
    Public Property Feedbanks_FTP_List() As List(Of String)
        Get
            Return _Feedbanks_FTP_List
        End Get
        Set(ByVal value As List(Of String))
            _Feedbanks_FTP_List = value
        End Set
    End Property
#End Region

#Region " Procedures "
    ''' <summary>
    ''' Sets every field to a fixed default, taking only the company ID and its hash from the
    ''' caller. Lists start empty and ExpirationDate depends on the clock. SetCompany_ID follows
    ''' Company_ID: ("ABC", "h") gives True, while ("", "h") and (Nothing, "h") both give False.
    ''' </summary>
    Sub New(ByVal _CompanyID As String, ByVal _CompanyID_Hash As String)
        Me.Name = ""
            Me.No_Expiration = True
            Me.ExpirationDate = Now.AddDays(7)
            Me.Password = ""
            Me.Company_ID = _CompanyID
            Me.Company_ID_Hash = _CompanyID_Hash
        ' The comparison reads the property just assigned above, so the flag reflects the stored
        ' ID. A Nothing ID compares equal to "" and takes the Else branch instead of throwing.
        If Me.Company_ID <> "" Then
            Me.SetCompany_ID = True
        Else
            Me.SetCompany_ID = False
        End If
        Me.Company_Name = ""
        Me.Company_Phone = ""
        Me.Company_Fax = ""
        Me.UseRegionalSettings = True
        Me.Language = "English"
        Me.Metric = True
        Me.EnergyUnits = "Mcal"
        Me.CurrencyUnits = "$"
        Me.MinorCurrencyUnits = "¢"
        Me.MilkPrice_Minor_Currency = False
        Me.MilkPrice_cwt = False
        Me.Feed_Decimals_Forages = "0.0"
        Me.Feed_Decimals_Concentrates = "0.000"
        Me.Feed_Decimals_Minerals = "0.0000"
        Me.Feed_Decimals_Composites = "0.0000"
        Me.Show_SBW_Variables = False
        Me.Show_FBW_Variables = True
            ' The copy constructor uses the same family and size as its fallback font, so a change
            ' to the default here has to be made there too.
            Me.ProgramFont = New Font("Microsoft Sans Serif", 7.8)
            Me.OddRowColor = Color.AliceBlue
            Me.EvenRowColor = Color.White
        Me.DefaultZoom = "90"
        Me.ReportHeader = ""
        Me.ReportFooter = ""
        Me.ShowRationResultsReportStatus = True
        Me.OPS_Ration_Show_Cost_per_Head = True
        Me.Show_Unfed_Recipe_Feeds_On_Reports = True
        Me.Show_Custom_Report_Grid_Lines = True
        Me.Disclaimer = ""
        Me.UseDisclaimer = False
        Me.UseLogo = True
        Me.ConfirmFeedUnlocking = False
        Me.ConfirmFeedRemoval = True
        Me.Auto_Overwrite_Existing_Feeds_On_Transfer = False
        Me.AutoReconcileFarmFeeds = False
        Me.Feeds_CPM_Show_Last_Update_Date = False
        Me.Auto_Update_Opt_Feed_Costs = True
            ' Creating the lists here lets later code call Add or Count on a freshly built object
            ' without first checking for Nothing.
            Me.FeedPwds = New List(Of String)
        Me.Multiple_Recipe_Screens = False
        Me.Ration_Shots_Sound_Value = 1
            Me.Auto_Create_First_Ration_Shot = True
            Me.Recipes_RationShots_Warning = True
        Me.Pred_DMI_Equation = "CNCPS"
            Me.FeedingSheet_Report_Column_Shading = 1
            Me.Print_Feeding_Sheet_In_Spanish = False
            Me.Update_Feed_Edits_On_Ration_Shots = False
            Me.Recipes_Show_Snapshot_Columns = True
            Me.Recipes_Confirm_Snapshot_Working_Transfer = True
            Me.Farm_Excluded_Reports = 0
            Me.Locations_Full_Inputs = True
            Me.Cattle_Full_Inputs = True
            Me.Feeds_Show_Expanded_Option = True
            Me.Feeds_Expanded_Excluded_Tabs = 0
            Me.Feeds_Edit_Dialog_Excluded_Sections = 0
            Me.MyFeedbanks_Show_Non_Company_Feedbanks = True
            Me.MyFeedbanks_Show_JALNENEX_Feedbank = True
            Me.Recipes_Screen_Excluded_Tabs = 0
            Me.Recipes_Toolbar_Excluded_Buttons = 0
            Me.Ration_Tab_Excluded_Tabs = 0
            Me.Reports_Excluded = 0
            Me.Custom_Reports_Label = "Custom Reports"
            Me.Show_Custom_Reports_Button = True
            ' ROTs starts empty, so the "JALNENEX Default" names assigned below are not entries in
            ' this list.
            Me.ROTs = New List(Of clsRationOutputTemplate)
            Me.LDC_Default_RO_Template = "JALNENEX Default"
            Me.LBC_Default_RO_Template = "JALNENEX Default"
            Me.DC_Default_RO_Template = "JALNENEX Default"
            Me.RH_Default_RO_Template = "JALNENEX Default"
            Me.GF_Default_RO_Template = "JALNENEX Default"
            Me.DP_Default_RO_Template = "JALNENEX Default"
        ' Starts empty, like ROTs, FeedPwds and Feedbanks_FTP_List.
        Me.CRs = New List(Of clsCustomReport)
        Me.FPs_ServerAddress = ""
        Me.FPs_Directory = ""
        Me.FPs_UserName = ""
        Me.FPs_Password = ""
        Me.FPs_FileName = ""
        ' The only FPs_* field with a non-empty default.
        Me.FPs_Reconcile_Type = "CONFIRM_SIMPLE"
        Me.Feedbanks_ServerAddress = ""
        Me.Feedbanks_Directory = ""
        Me.Feedbanks_UserName = ""
        Me.Feedbanks_Password = ""
            Me.Feedbanks_FTP_List = New List(Of String)
    End Sub
    ''' <summary>
    ''' Builds an independent copy. Value fields and strings are assigned directly, the string lists
    ''' and object lists are rebuilt, and the font and row colours fall back to defaults when the
    ''' source's values cannot be used. Settings must not be Nothing, and neither may its FeedPwds,
    ''' ROTs, CRs or Feedbanks_FTP_List, because their Count is read outside any Try.
    ''' </summary>
    Sub New(ByVal Settings As clsCattle_Settings_PRE_03_15_2015)
        With Settings
            Me.Name = .Name
            Me.Password = .Password
            Me.No_Expiration = .No_Expiration
            Me.ExpirationDate = .ExpirationDate
            Me.Company_ID = .Company_ID
            Me.Company_ID_Hash = .Company_ID_Hash
            ' Copied as stored, not recomputed from Company_ID.
            Me.SetCompany_ID = .SetCompany_ID
            Me.Company_Name = .Company_Name
            Me.Company_Phone = .Company_Phone
            Me.Company_Fax = .Company_Fax
            Me.UseRegionalSettings = .UseRegionalSettings
            Me.Language = .Language
            Me.Metric = .Metric
            Me.EnergyUnits = .EnergyUnits
            Me.CurrencyUnits = .CurrencyUnits
            Me.MinorCurrencyUnits = .MinorCurrencyUnits
            Me.MilkPrice_Minor_Currency = .MilkPrice_Minor_Currency
            Me.MilkPrice_cwt = .MilkPrice_cwt
            Me.Feed_Decimals_Forages = .Feed_Decimals_Forages
            Me.Feed_Decimals_Concentrates = .Feed_Decimals_Concentrates
            Me.Feed_Decimals_Minerals = .Feed_Decimals_Minerals
            Me.Feed_Decimals_Composites = .Feed_Decimals_Composites
            Me.Show_SBW_Variables = .Show_SBW_Variables
            Me.Show_FBW_Variables = .Show_FBW_Variables
            ' If the source font is Nothing, reading FontFamily throws and the Catch falls back to
            ' the default font. Either way, only family and size are carried over.
            Try
                Me.ProgramFont = New Font(.ProgramFont.FontFamily, .ProgramFont.Size)
                Catch ex As Exception
                    Me.ProgramFont = New Font("Microsoft Sans Serif", 7.8)
                End Try
                Try
                    ' A source colour that was never assigned reports Name "0", so the copy gets
                    ' AliceBlue. A source holding Color.Red keeps Red. Any exception while reading
                    ' the name also leads to AliceBlue.
                    If .OddRowColor.Name <> "0" Then
                        Me.OddRowColor = .OddRowColor
                    Else
                        Me.OddRowColor = Color.AliceBlue
                    End If
                Catch ex As Exception
                    Me.OddRowColor = Color.AliceBlue
                End Try
                Try
                    ' Same rule as the odd-row colour above, with White as the fallback.
                    If .EvenRowColor.Name <> "0" Then
                        Me.EvenRowColor = .EvenRowColor
                    Else
                        Me.EvenRowColor = Color.White
                    End If
                Catch ex As Exception
                    Me.EvenRowColor = Color.White
                End Try
            Me.DefaultZoom = .DefaultZoom
            Me.ReportHeader = .ReportHeader
            Me.ReportFooter = .ReportFooter
            Me.ShowRationResultsReportStatus = .ShowRationResultsReportStatus
            Me.OPS_Ration_Show_Cost_per_Head = .OPS_Ration_Show_Cost_per_Head
            Me.Show_Unfed_Recipe_Feeds_On_Reports = .Show_Unfed_Recipe_Feeds_On_Reports
            Me.Show_Custom_Report_Grid_Lines = .Show_Custom_Report_Grid_Lines
            Me.Disclaimer = .Disclaimer
            Me.UseDisclaimer = .UseDisclaimer
            Me.UseLogo = .UseLogo
            Me.ConfirmFeedUnlocking = .ConfirmFeedUnlocking
            Me.ConfirmFeedRemoval = .ConfirmFeedRemoval
            Me.Auto_Overwrite_Existing_Feeds_On_Transfer = .Auto_Overwrite_Existing_Feeds_On_Transfer
            Me.AutoReconcileFarmFeeds = .AutoReconcileFarmFeeds
            Me.Feeds_CPM_Show_Last_Update_Date = .Feeds_CPM_Show_Last_Update_Date
            Me.Auto_Update_Opt_Feed_Costs = .Auto_Update_Opt_Feed_Costs
            ' Strings cannot be changed in place, so copying the references still gives two lists
            ' that can be edited independently.
            Me.FeedPwds = New List(Of String)
            If .FeedPwds.Count > 0 Then
                For x As Integer = 0 To .FeedPwds.Count - 1
                    Me.FeedPwds.Add(.FeedPwds(x))
                Next x
            End If
            Me.Multiple_Recipe_Screens = .Multiple_Recipe_Screens
            Me.Ration_Shots_Sound_Value = .Ration_Shots_Sound_Value
            Me.Auto_Create_First_Ration_Shot = .Auto_Create_First_Ration_Shot
            Me.Recipes_RationShots_Warning = .Recipes_RationShots_Warning
            Me.Pred_DMI_Equation = .Pred_DMI_Equation
            Me.FeedingSheet_Report_Column_Shading = .FeedingSheet_Report_Column_Shading
            Me.Print_Feeding_Sheet_In_Spanish = .Print_Feeding_Sheet_In_Spanish
            Me.Update_Feed_Edits_On_Ration_Shots = .Update_Feed_Edits_On_Ration_Shots
            Me.Recipes_Show_Snapshot_Columns = .Recipes_Show_Snapshot_Columns
            Me.Recipes_Confirm_Snapshot_Working_Transfer = .Recipes_Confirm_Snapshot_Working_Transfer
            Me.Farm_Excluded_Reports = .Farm_Excluded_Reports
            Me.Locations_Full_Inputs = .Locations_Full_Inputs
            Me.Cattle_Full_Inputs = .Cattle_Full_Inputs
            Me.Feeds_Show_Expanded_Option = .Feeds_Show_Expanded_Option
            Me.Feeds_Expanded_Excluded_Tabs = .Feeds_Expanded_Excluded_Tabs
            Me.Feeds_Edit_Dialog_Excluded_Sections = .Feeds_Edit_Dialog_Excluded_Sections
            Me.MyFeedbanks_Show_Non_Company_Feedbanks = .MyFeedbanks_Show_Non_Company_Feedbanks
            Me.MyFeedbanks_Show_JALNENEX_Feedbank = .MyFeedbanks_Show_JALNENEX_Feedbank
            Me.Recipes_Screen_Excluded_Tabs = .Recipes_Screen_Excluded_Tabs
            Me.Recipes_Toolbar_Excluded_Buttons = .Recipes_Toolbar_Excluded_Buttons
            Me.Ration_Tab_Excluded_Tabs = .Ration_Tab_Excluded_Tabs
            Me.Reports_Excluded = .Reports_Excluded
            Me.Custom_Reports_Label = .Custom_Reports_Label
            Me.Show_Custom_Reports_Button = .Show_Custom_Reports_Button
            ' A new list is created before any entries are added, so the copy never shares the
            ' source's list object even when the source list is empty.
            Me.ROTs = New List(Of clsRationOutputTemplate)
            If .ROTs.Count > 0 Then
                For x As Integer = 0 To .ROTs.Count - 1
                        ' Each entry goes through the copying constructor of
                        ' clsRationOutputTemplate instead of being added by reference.
                        Me.ROTs.Add(New clsRationOutputTemplate(.ROTs(x)))
                Next x
            End If
                Me.LDC_Default_RO_Template = .LDC_Default_RO_Template
                Me.LBC_Default_RO_Template = .LBC_Default_RO_Template
                Me.DC_Default_RO_Template = .DC_Default_RO_Template
                Me.RH_Default_RO_Template = .RH_Default_RO_Template
                Me.GF_Default_RO_Template = .GF_Default_RO_Template
                Me.DP_Default_RO_Template = .DP_Default_RO_Template
            Me.CRs = New List(Of clsCustomReport)
            If .CRs.Count > 0 Then
                For x As Integer = 0 To .CRs.Count - 1
                    ' Each custom report is rebuilt through clsCustomReport's copying constructor,
                    ' following the same pattern as ROTs.
                    Me.CRs.Add(New clsCustomReport(.CRs(x)))
                Next x
            End If
            Me.FPs_ServerAddress = .FPs_ServerAddress
            Me.FPs_Directory = .FPs_Directory
            Me.FPs_UserName = .FPs_UserName
            Me.FPs_Password = .FPs_Password
            Me.FPs_FileName = .FPs_FileName
            Me.FPs_Reconcile_Type = .FPs_Reconcile_Type
            Me.Feedbanks_ServerAddress = .Feedbanks_ServerAddress
            Me.Feedbanks_Directory = .Feedbanks_Directory
            Me.Feedbanks_UserName = .Feedbanks_UserName
            Me.Feedbanks_Password = .Feedbanks_Password
            ' Rebuilt the same way as FeedPwds: a new list filled with the source's strings in the
            ' same order.
            Me.Feedbanks_FTP_List = New List(Of String)
            If .Feedbanks_FTP_List.Count > 0 Then
                For x As Integer = 0 To .Feedbanks_FTP_List.Count - 1
                    Me.Feedbanks_FTP_List.Add(.Feedbanks_FTP_List(x))
                Next x
            End If
            ' Runs after every other assignment and repairs only MinorCurrencyUnits. Any other
            ' string copied as Nothing stays Nothing.
            If IsNothing(Me.MinorCurrencyUnits) Then Me.MinorCurrencyUnits = "¢"
        End With

    End Sub
    ''' <summary>
    ''' Overwrites most fields from My.Settings, with Company_ID taken from mod_Main.CompanyID and
    ''' FeedPwds from FeedPasswords. Fields it does not assign keep whatever a constructor or caller
    ''' set: Name, Password, expiration, full-input and exclusion settings, the MyFeedbanks flags,
    ''' the custom report label and button, ROTs, the six template names and CRs.
    ''' </summary>
    Sub Import_Current_dotPro_Settings()
     Me.Company_ID = mod_Main.CompanyID
        Me.Company_ID_Hash = My.Settings.CompanyID_Hash
        ' Same derivation as in the defaulting constructor; a Nothing or empty ID gives False.
        If Me.Company_ID <> "" Then
            Me.SetCompany_ID = True
        Else
            Me.SetCompany_ID = False
        End If
        Me.Company_Name = My.Settings.CompanyName
        Me.Company_Phone = My.Settings.CompanyPhone
        Me.Company_Fax = My.Settings.CompanyFax
        Me.UseRegionalSettings = My.Settings.UseRegionalSettings
        Me.Language = My.Settings.Language
        Me.Metric = My.Settings.Metric
        Me.EnergyUnits = My.Settings.EnergyUnits
        Me.CurrencyUnits = My.Settings.CurrencyUnits
        Me.MinorCurrencyUnits = My.Settings.MinorCurrencyUnits
        Me.MilkPrice_Minor_Currency = My.Settings.MilkPrice_Minor_Currency
        Me.MilkPrice_cwt = My.Settings.MilkPrice_cwt
        Me.Feed_Decimals_Forages = My.Settings.ForagesDecimalStr
        Me.Feed_Decimals_Concentrates = My.Settings.ConcDecimalStr
        Me.Feed_Decimals_Minerals = My.Settings.MinVitDecimalStr
        Me.Feed_Decimals_Composites = My.Settings.CompositesDecimalStr
        Me.Show_SBW_Variables = My.Settings.Show_SBW_Variables
        Me.Show_FBW_Variables = My.Settings.Show_FBW_Variables
        ' Uses the family name as a string to build the Font. There is no Try here, so a Nothing
        ' My.Settings.ProgramFont throws out of this method, leaving the fields above already
        ' overwritten.
        Me.ProgramFont = New Font(My.Settings.ProgramFont.FontFamily.Name, My.Settings.ProgramFont.Size)
        Me.OddRowColor = My.Settings.OddRowColor
        Me.EvenRowColor = My.Settings.EvenRowColor
        Me.DefaultZoom = My.Settings.DefaultZoom
        Me.ReportHeader = My.Settings.ReportHeader
        Me.ReportFooter = My.Settings.ReportFooter
        Me.ShowRationResultsReportStatus = My.Settings.ShowRationResultsReportStatus
        Me.OPS_Ration_Show_Cost_per_Head = My.Settings.OPS_Ration_Show_Cost_per_Head
        Me.Show_Unfed_Recipe_Feeds_On_Reports = My.Settings.Show_Unfed_Recipe_Feeds_On_Reports
        Me.Show_Custom_Report_Grid_Lines = My.Settings.Show_Custom_Report_Grid_Lines
        Me.Disclaimer = My.Settings.Disclaimer
        Me.UseDisclaimer = My.Settings.UseDisclaimer
        Me.UseLogo = My.Settings.UseLogos

        Me.ConfirmFeedUnlocking = My.Settings.ConfirmFeedUnlocking
        Me.ConfirmFeedRemoval = My.Settings.ConfirmFeedRemoval
        Me.Auto_Overwrite_Existing_Feeds_On_Transfer = My.Settings.Auto_Overwrite_Existing_Feeds_On_Transfer
        Me.AutoReconcileFarmFeeds = My.Settings.AutoReconcileFarmFeeds
        Me.Feeds_CPM_Show_Last_Update_Date = My.Settings.Feeds_CPM_Show_Last_Update_Date
        Me.Auto_Update_Opt_Feed_Costs = My.Settings.Auto_Update_Opt_Feed_Costs
        ' The old list is replaced rather than cleared, so any other reference to it keeps its
        ' previous contents.
        Me.FeedPwds = New List(Of String)
        ' Items are copied in order by index, so FeedPwds ends up matching FeedPasswords entry for
        ' entry.
        If FeedPasswords.Count > 0 Then
            For x As Integer = 0 To FeedPasswords.Count - 1
                Me.FeedPwds.Add(FeedPasswords.Item(x))
            Next x
        End If
        Me.Multiple_Recipe_Screens = My.Settings.Multiple_Recipe_Screens
        Me.Ration_Shots_Sound_Value = My.Settings.Ration_Shots_Sound_Value
        Me.Auto_Create_First_Ration_Shot = My.Settings.Auto_Create_First_Ration_Shot
        Me.Recipes_RationShots_Warning = My.Settings.Recipes_RationShots_Warning
        Me.Pred_DMI_Equation = My.Settings.Pred_DMI_Equation

        ' Report shading, Spanish printing and the snapshot options come from same-named settings;
        ' the Locations and Cattle full-input flags below them are not imported.
        Me.FeedingSheet_Report_Column_Shading = My.Settings.FeedingSheet_Report_Column_Shading
        Me.Print_Feeding_Sheet_In_Spanish = My.Settings.Print_Feeding_Sheet_In_Spanish
        Me.Update_Feed_Edits_On_Ration_Shots = My.Settings.Update_Feed_Edits_On_Ration_Shots
        Me.Recipes_Show_Snapshot_Columns = My.Settings.Recipes_Show_Snapshot_Columns
        Me.Recipes_Confirm_Snapshot_Working_Transfer = My.Settings.Recipes_Confirm_Snapshot_Working_Transfer

        ' The setting names differ from the property names (FPs_Server_Address, FPs_User_Name,
        ' FPs_File_Name), so renaming a setting means updating this mapping by hand.
        Me.FPs_ServerAddress = My.Settings.FPs_Server_Address
        Me.FPs_Directory = My.Settings.FPs_Directory
        Me.FPs_UserName = My.Settings.FPs_User_Name
        Me.FPs_Password = My.Settings.FPs_Password
            Me.FPs_FileName = My.Settings.FPs_File_Name
        Me.FPs_Reconcile_Type = My.Settings.FPs_Reconcile_Type
        Me.Feedbanks_ServerAddress = My.Settings.Feedbanks_Server_Address
        Me.Feedbanks_Directory = My.Settings.Feedbanks_Directory
        Me.Feedbanks_UserName = My.Settings.Feedbanks_User_Name
        Me.Feedbanks_Password = My.Settings.Feedbanks_Password
        Me.Feedbanks_FTP_List = New List(Of String)
        ' Trim returns "" for Nothing as well as for blank text, so a missing or all-space setting
        ' leaves the list empty.
        If Trim(My.Settings.Feedbanks_FTP_List) <> "" Then
            ' RemoveEmptyEntries drops empty pieces: "a|||b||||||c" splits into "a", "b", "" and
            ' "c", and only "a", "b" and "c" are kept. Pieces are not trimmed, so " a ||| b"
            ' yields " a " and " b".
            Dim ary_Feedbanks_FTP_List() As String = My.Settings.Feedbanks_FTP_List.Split(New String() {"|||"}, StringSplitOptions.RemoveEmptyEntries)
            ' The pieces are appended in the same order they appear in the stored string.
            For x As Integer = 0 To ary_Feedbanks_FTP_List.Count - 1
                Me.Feedbanks_FTP_List.Add(ary_Feedbanks_FTP_List(x))
            Next x
        End If
    End Sub
#End Region

End Class

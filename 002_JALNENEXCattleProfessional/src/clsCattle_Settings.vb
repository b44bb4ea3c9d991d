''' <summary>
''' Holds one serializable record of user and company preferences as plain auto-properties: units
''' and currency symbols, number formats, fonts and grid colours, report and screen options, output
''' and report templates, and connection values for two remote stores. A record is built in one of
''' three ways: from defaults plus the company identifiers passed in, as a copy of another record,
''' or by lifting a record held in one of three other stored settings classes into this shape, with
''' defaults for whatever that class does not supply. Every constructor gives each of the six list
''' properties a fresh list, so a new record never shares a list object with its source.
''' Import_Current_dotPro_Settings then overwrites most properties of an existing record from
''' My.Settings and module-level values and leaves the rest as they were. It should therefore run on
''' a record a constructor has already filled, or the properties it skips stay at their type
''' defaults.
''' </summary>
<Serializable()> _
Public Class clsCattle_Settings
    ''' <summary>
    ''' Blank in a new record and carried unchanged by the copy and conversion constructors.
    ''' Import_Current_dotPro_Settings never assigns it, so an import keeps the record's existing
    ''' name.
    ''' </summary>
    Public Property Name As String
    ''' <summary>
    ''' Like Name, this is set blank by the defaults constructor, copied by the other constructors
    ''' and left alone by the import method.
    ''' </summary>
    Public Property Password As String
    ''' <summary>
    ''' A new record starts with this flag True and still gets an ExpirationDate. The two values are
    ''' stored independently, and neither is read or changed by the import method.
    ''' </summary>
    Public Property No_Expiration As Boolean
    Public Property ExpirationDate As Date
    ''' <summary>
    ''' The defaults constructor and the import method derive SetCompany_ID from this value. The
    ''' copy and conversion constructors take the stored flag as it is and do not recompute it.
    ''' </summary>
    Public Property Company_ID As String
    ''' <summary>
    ''' Stored beside Company_ID. Nothing in this class computes it; it comes from the constructor
    ''' argument, from the source record, or from My.Settings on import.
    ''' </summary>
    Public Property Company_ID_Hash As String
    ''' <summary>
    ''' The defaults constructor and the import method fill both secondary values. The
    ''' PRE_03_15_2015 and PRE_08_24_2015 conversions set both to empty strings.
    ''' </summary>
    Public Property SecondaryCompany_ID As String                                   'ADDED 03.15.2015
    Public Property SecondaryCompany_ID_Hash As String                              'ADDED 03.15.2015
    ''' <summary>
    ''' True exactly when Company_ID is non-empty, wherever it is computed here. Under Visual Basic
    ''' string comparison Nothing equals "", so a Nothing ID also gives False.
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
    ''' Every constructor leaves this non-Nothing. The defaults and PRE_05_31_2014 constructors set
    ''' the symbol directly. The copy, PRE_03_15_2015 and PRE_08_24_2015 constructors replace a
    ''' Nothing carried from the source as their last step. The import method copies My.Settings
    ''' with no such check.
    ''' </summary>
    Public Property MinorCurrencyUnits As String                                    'ADDED 07.29.2020
    ''' <summary>
    ''' Both milk-price flags default to False. The PRE_05_31_2014 conversion forces them to False
    ''' instead of reading the source.
    ''' </summary>
    Public Property MilkPrice_Minor_Currency As Boolean                             'ADDED 09.07.2021
    Public Property MilkPrice_cwt As Boolean                                        'ADDED 09.09.2021
    ''' <summary>
    ''' The four decimal settings are strings of a 0, a point and a run of zeros. The defaults give
    ''' forages one place, concentrates three, and minerals and composites four.
    ''' </summary>
    Public Property Feed_Decimals_Forages As String
    Public Property Feed_Decimals_Concentrates As String
    Public Property Feed_Decimals_Minerals As String
    Public Property Feed_Decimals_Composites As String
    Public Property Show_SBW_Variables As Boolean
    Public Property Show_FBW_Variables As Boolean
    ''' <summary>
    ''' Each construction path and the import build a new Font from a family and a size instead of
    ''' keeping the source's Font object. Style and unit are not carried, so a bold source font
    ''' comes back regular, measured in points.
    ''' </summary>
    Public Property ProgramFont As Font
    ''' <summary>
    ''' Both row colours fall back to AliceBlue and White when the source colour's Name is "0",
    ''' which is what Color.Empty reports. Only the import method assigns the stored colour with no
    ''' fallback.
    ''' </summary>
    Public Property OddRowColor As Color
    Public Property EvenRowColor As Color
    ''' <summary>
    ''' Held as text, not a number, and copied as text by every constructor; the default is "90".
    ''' </summary>
    Public Property DefaultZoom As String
    Public Property ReportHeader As String
    Public Property ReportFooter As String
    Public Property ShowRationResultsReportStatus As Boolean
    Public Property OPS_Ration_Show_Cost_per_Head As Boolean                        'ADDED 04.10.2019
    Public Property Show_Unfed_Recipe_Feeds_On_Reports As Boolean                   'ADDED 06.02.2019
    Public Property Show_Custom_Report_Grid_Lines As Boolean                        'ADDED 06.13.2020
    Public Property Disclaimer As String
    Public Property UseDisclaimer As Boolean
    Public Property UseLogo As Boolean
    Public Property ConfirmFeedUnlocking As Boolean
    Public Property ConfirmFeedRemoval As Boolean
    Public Property Auto_Overwrite_Existing_Feeds_On_Transfer As Boolean
    Public Property Feeds_CPM_Show_Last_Update_Date As Boolean                      'ADDED 02.02.2016
    Public Property Auto_Update_Opt_Feed_Costs As Boolean                           'ADDED 01.25.2019
    ''' <summary>
    ''' A list of strings. Copies get a new list holding the same string values, so adding to or
    ''' removing from one record's list does not change another's.
    ''' </summary>
    Public Property FeedPwds As List(Of String)
    Public Property Multiple_Recipe_Screens As Boolean
    ''' <summary>
    ''' The defaults constructor sets this and FeedingSheet_Report_Column_Shading to 1. The other
    ''' constructors copy the source value without range checks.
    ''' </summary>
    Public Property Ration_Shots_Sound_Value As Integer
    Public Property Auto_Create_First_Ration_Shot As Boolean                       'ADDED 09.29.2016
    Public Property Recipes_RationShots_Warning As Boolean                          'ADDED 07.26.2018
    ''' <summary>
    ''' A text tag with the default "CNCPS", copied verbatim by every constructor and by the import.
    ''' </summary>
    Public Property Pred_DMI_Equation As String
    Public Property FeedingSheet_Report_Column_Shading As Integer
    Public Property Print_Feeding_Sheet_In_Spanish As Boolean
    Public Property Update_Feed_Edits_On_Ration_Shots As Boolean
    Public Property Recipes_Show_Snapshot_Columns As Boolean
    Public Property Recipes_Confirm_Snapshot_Working_Transfer As Boolean
    ''' <summary>
    ''' This and the Long exclusion values below start at 0 in a new record. The constructors copy
    ''' them, but the import method never assigns them, so an import keeps the record's current
    ''' values.
    ''' </summary>
    Public Property Farm_Excluded_Reports As Integer                           'ADDED 11.23.2018
    Public Property Locations_Full_Inputs As Boolean
    Public Property Cattle_Full_Inputs As Boolean
    Public Property Feeds_Show_Expanded_Option As Boolean
    Public Property Feeds_Expanded_Excluded_Tabs As Long
    Public Property Feeds_Edit_Dialog_Excluded_Sections As Long
    Public Property MyFeedbanks_Show_Non_Company_Feedbanks As Boolean             'ADDED 09.29.2016
    Public Property MyFeedbanks_Show_JALNENEX_Feedbank As Boolean
    Public Property Recipes_Screen_Excluded_Tabs As Long
    Public Property Recipes_Toolbar_Excluded_Buttons As Long
    Public Property Ration_Tab_Excluded_Tabs As Long
    Public Property Reports_Excluded As Long
    Public Property Custom_Reports_Label As String
    Public Property Show_Custom_Reports_Button As Boolean                          'ADDED 03.31.2014
    ''' <summary>
    ''' Every constructor that copies this list passes each element through the
    ''' clsRationOutputTemplate constructor. The new record therefore holds new template objects,
    ''' not the source's references.
    ''' </summary>
    Public Property ROTs As List(Of clsRationOutputTemplate)                        'ADDED 06.01.2012
    ''' <summary>
    ''' The six default-template names are plain strings. The constructors copy them without
    ''' checking them against the names of the templates in ROTs, and the import leaves them
    ''' unchanged.
    ''' </summary>
    Public Property LDC_Default_RO_Template As String                              'ADDED 12.30.2015
    Public Property LBC_Default_RO_Template As String                               'ADDED 12.30.2015
    Public Property DC_Default_RO_Template As String                                'ADDED 12.30.2015
    Public Property RH_Default_RO_Template As String                                'ADDED 12.30.2015
    Public Property GF_Default_RO_Template As String                                'ADDED 03.06.2020
    Public Property DP_Default_RO_Template As String                                'ADDED 03.17.2020
    ''' <summary>
    ''' Copied element by element through the clsCustomReport constructor, the same way ROTs is.
    ''' </summary>
    Public Property CRs As List(Of clsCustomReport)
    ''' <summary>
    ''' Only the copy constructor carries entries for these two monthly template lists. All three
    ''' conversion constructors start them empty, and the import leaves them alone.
    ''' </summary>
    Public Property ENV_Templates As List(Of clsMonthly_ENV_Template)               'ADDED 10.23.2020
    Public Property ACT_Templates As List(Of clsMonthly_ACT_Template)               'ADDED 10.23.2020
    'FeedPros Variables
    Public Property FPs_ServerAddress As String
    Public Property FPs_Directory As String
    Public Property FPs_UserName As String
    Public Property FPs_Password As String
    Public Property FPs_FileName As String
    ''' <summary>
    ''' Defaults to "CONFIRM_SIMPLE". It is carried as text with no validation against other values.
    ''' </summary>
    Public Property FPs_Reconcile_Type As String                                    'ADDED 05.19.2022
    'Feedbanks
    Public Property Feedbanks_ServerAddress As String                               'ADDED 06.04.2020
    Public Property Feedbanks_Directory As String                                   'ADDED 06.04.2020
    Public Property Feedbanks_UserName As String                                    'ADDED 06.04.2020
    Public Property Feedbanks_Password As String                                    'ADDED 06.04.2020
    ''' <summary>
    ''' In this record each server entry is one list item. In My.Settings the same entries are kept
    ''' as one string joined by "|||", and the import method splits it.
    ''' </summary>
    Public Property Feedbanks_FTP_List As List(Of String)                           'ADDED 06.04.2020
    ''' <summary>
    ''' Defaults to False. The copy and PRE_08_24_2015 constructors carry the source value, while
    ''' the PRE_05_31_2014 and PRE_03_15_2015 conversions always set False.
    ''' </summary>
    Public Property Reconcile_Company_Feedbanks As Boolean                          'ADDED 07.30.2020

#Region " Constructors "
    ''' <summary>
    ''' Builds a fresh record. The four company values come from the arguments and every other
    ''' property gets a fixed default. The fallback font and colours used later by the copy
    ''' constructors are the same values set here.
    ''' </summary>
    Public Sub New(ByVal _CompanyID As String, ByVal _CompanyID_Hash As String, ByVal _SecondaryCompanyID As String, ByVal _SecondaryCompanyID_Hash As String)
        Me.Name = ""
        Me.No_Expiration = True
        ' Includes the time of day. A record built at 09:30 gets 09:30 seven days later, even
        ' though No_Expiration is True.
        Me.ExpirationDate = Now.AddDays(7)
        Me.Password = ""
        Me.Company_ID = _CompanyID
        Me.Company_ID_Hash = _CompanyID_Hash
        Me.SecondaryCompany_ID = _SecondaryCompanyID
        Me.SecondaryCompany_ID_Hash = _SecondaryCompanyID_Hash
        ' For example, "" or Nothing gives False, and any non-empty ID, even one made of spaces,
        ' gives True, because the test does not trim.
        If Me.Company_ID <> "" Then Me.SetCompany_ID = True Else Me.SetCompany_ID = False
        Me.Company_Name = ""
        Me.Company_Phone = ""
        Me.Company_Fax = ""
        Me.UseRegionalSettings = True
        ' Language, unit system, energy unit and currency symbol default to fixed text values. The
        ' copy constructors do not validate them against any list.
        Me.Language = "English"
        Me.Metric = True
        Me.EnergyUnits = "Mcal"
        Me.CurrencyUnits = "$"
        Me.MinorCurrencyUnits = "¢"                                                 'ADDED 07.29.2020
        Me.MilkPrice_Minor_Currency = False                                         'ADDED 09.07.2021
        Me.MilkPrice_cwt = False                                                    'ADDED 09.09.2021
        ' One decimal place for forages, three for concentrates, four for minerals and composites.
        Me.Feed_Decimals_Forages = "0.0"
        Me.Feed_Decimals_Concentrates = "0.000"
        Me.Feed_Decimals_Minerals = "0.0000"
        Me.Feed_Decimals_Composites = "0.0000"
        Me.Show_SBW_Variables = False
        Me.Show_FBW_Variables = True
        ' A 7.8-point font. The Font(String, Single) constructor measures in points, and the same
        ' family and size serve as the fallback when a source font cannot be copied.
        Me.ProgramFont = New Font("Microsoft Sans Serif", 7.8)
        ' AliceBlue and White are also the values the copy constructors use when a source colour
        ' is unset or cannot be read.
        Me.OddRowColor = Color.AliceBlue
        Me.EvenRowColor = Color.White
        Me.DefaultZoom = "90"
        Me.ReportHeader = ""
        Me.ReportFooter = ""
        Me.ShowRationResultsReportStatus = True
        Me.OPS_Ration_Show_Cost_per_Head = True                                     'ADDED 04.10.2019
        Me.Show_Unfed_Recipe_Feeds_On_Reports = True                                'ADDED 06.02.2019
        Me.Show_Custom_Report_Grid_Lines = True                                     'ADDED 06.13.2020
        Me.Disclaimer = ""
        Me.UseDisclaimer = False
        Me.UseLogo = True
        Me.ConfirmFeedUnlocking = False
        Me.ConfirmFeedRemoval = True
        Me.Auto_Overwrite_Existing_Feeds_On_Transfer = False
        Me.Feeds_CPM_Show_Last_Update_Date = False                                  'ADDED 02.02.2016
        Me.Auto_Update_Opt_Feed_Costs = True                                        'ADDED 01.25.2019
        ' Each list property starts as an empty list rather than Nothing. The copy constructors
        ' read .Count on the source lists, and that needs a list object to exist.
        Me.FeedPwds = New List(Of String)
        Me.Multiple_Recipe_Screens = False
        ' The sound value and feeding-sheet shading both start at 1; nothing here constrains their
        ' range.
        Me.Ration_Shots_Sound_Value = 1
        Me.Auto_Create_First_Ration_Shot = True                                     'ADDED 09.29.2016
        Me.Recipes_RationShots_Warning = True                                       'ADDED 07.26.2018
        Me.Pred_DMI_Equation = "CNCPS"
        Me.FeedingSheet_Report_Column_Shading = 1
        Me.Print_Feeding_Sheet_In_Spanish = False
        Me.Update_Feed_Edits_On_Ration_Shots = False
        Me.Recipes_Show_Snapshot_Columns = True
        Me.Recipes_Confirm_Snapshot_Working_Transfer = True
        ' The farm report exclusion and every Long exclusion value start at 0.
        Me.Farm_Excluded_Reports = 0
        Me.Locations_Full_Inputs = True
        Me.Cattle_Full_Inputs = True
        Me.Feeds_Show_Expanded_Option = True
        Me.Feeds_Expanded_Excluded_Tabs = 0
        Me.Feeds_Edit_Dialog_Excluded_Sections = 0
        Me.MyFeedbanks_Show_Non_Company_Feedbanks = True                            'ADDED 09.29.2016
        Me.MyFeedbanks_Show_JALNENEX_Feedbank = True
        Me.Recipes_Screen_Excluded_Tabs = 0
        Me.Recipes_Toolbar_Excluded_Buttons = 0
        Me.Ration_Tab_Excluded_Tabs = 0
        Me.Reports_Excluded = 0
        ' The button label text defaults to "Custom Reports", and the button itself is shown by
        ' default.
        Me.Custom_Reports_Label = "Custom Reports"
        Me.Show_Custom_Reports_Button = True                                           'ADDED 03.31.2014
        ' ROTs starts empty. So at construction the "JALNENEX Default" names given below match no
        ' template held in this record.
        Me.ROTs = New List(Of clsRationOutputTemplate)
        ' The same name fills all six default-template slots. The later constructors copy whatever
        ' names the source held.
        Me.LDC_Default_RO_Template = "JALNENEX Default"                                 'ADDED 12.30.2015
        Me.LBC_Default_RO_Template = "JALNENEX Default"                                 'ADDED 12.30.2015
        Me.DC_Default_RO_Template = "JALNENEX Default"                                 'ADDED 12.30.2015
        Me.RH_Default_RO_Template = "JALNENEX Default"
        Me.GF_Default_RO_Template = "JALNENEX Default"
        Me.DP_Default_RO_Template = "JALNENEX Default"
        ' Custom reports and both monthly template lists also start empty.
        Me.CRs = New List(Of clsCustomReport)
        Me.ENV_Templates = New List(Of clsMonthly_ENV_Template)                     'ADDED 10.23.2020
        Me.ACT_Templates = New List(Of clsMonthly_ACT_Template)                     'ADDED 10.23.2020
        'FeedPros Server Values
        Me.FPs_ServerAddress = ""
        Me.FPs_Directory = ""
        Me.FPs_UserName = ""
        Me.FPs_Password = ""
        Me.FPs_FileName = ""
        Me.FPs_Reconcile_Type = "CONFIRM_SIMPLE"                                    'ADDED 05.19.2022
        'Feedbanks
        Me.Feedbanks_ServerAddress = ""                                         'ADDED 06.04.2020
        Me.Feedbanks_Directory = ""                                             'ADDED 06.04.2020
        Me.Feedbanks_UserName = ""                                              'ADDED 06.04.2020
        Me.Feedbanks_Password = ""                                              'PREV_SAVED 06.04.2020  
        ' Starts empty. The import method refills it by splitting the stored joined string.
        Me.Feedbanks_FTP_List = New List(Of String)                             'ADDED 06.04.2020
        Me.Reconcile_Company_Feedbanks = False                                  'ADDED 07.30.2020
    End Sub
    ''' <summary>
    ''' Copies every property of another record of this type. Settings must not be Nothing, and its
    ''' FeedPwds, ROTs, CRs, ENV_Templates, ACT_Templates and Feedbanks_FTP_List must be list
    ''' objects. Reading .Count on Nothing raises NullReferenceException, and nothing here catches
    ''' it.
    ''' </summary>
    Public Sub New(ByVal Settings As clsCattle_Settings)
        With Settings
            Me.Name = .Name
            Me.Password = .Password
            Me.No_Expiration = .No_Expiration
            Me.ExpirationDate = .ExpirationDate
            Me.Company_ID = .Company_ID
            Me.Company_ID_Hash = .Company_ID_Hash
            Me.SecondaryCompany_ID = .SecondaryCompany_ID
            Me.SecondaryCompany_ID_Hash = .SecondaryCompany_ID_Hash
            ' Taken as stored, not recomputed from Company_ID.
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
            ' If the source font is Nothing, reading .FontFamily throws and the catch uses the
            ' default 7.8-point font. Only the family and size are kept, so the style drops to
            ' regular.
            Try
                Me.ProgramFont = New Font(.ProgramFont.FontFamily, .ProgramFont.Size)
            Catch ex As Exception
                Me.ProgramFont = New Font("Microsoft Sans Serif", 7.8)
            End Try
            ' A source colour whose Name is "0", as with Color.Empty, is replaced by AliceBlue.
            ' Any real colour is copied as is.
            Try
                If .OddRowColor.Name <> "0" Then Me.OddRowColor = .OddRowColor Else Me.OddRowColor = Color.AliceBlue
            Catch ex As Exception
                Me.OddRowColor = Color.AliceBlue
            End Try
            Try
                ' Same rule for even rows, with White as the fallback.
                If .EvenRowColor.Name <> "0" Then Me.EvenRowColor = .EvenRowColor Else Me.EvenRowColor = Color.White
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
            Me.Feeds_CPM_Show_Last_Update_Date = .Feeds_CPM_Show_Last_Update_Date
            Me.Auto_Update_Opt_Feed_Costs = .Auto_Update_Opt_Feed_Costs
            ' A new list with the source's strings. An empty source gives an empty list.
            Me.FeedPwds = New List(Of String)
            If .FeedPwds.Count > 0 Then
                For x = 0 To .FeedPwds.Count - 1
                    Me.FeedPwds.Add(.FeedPwds(x))
                Next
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
            ' A new list filled with new template objects built from each source entry, keeping
            ' the source order.
            Me.ROTs = New List(Of clsRationOutputTemplate)
            If .ROTs.Count > 0 Then
                For x = 0 To .ROTs.Count - 1
                    Me.ROTs.Add(New clsRationOutputTemplate(.ROTs(x)))
                Next
            End If
            Me.LDC_Default_RO_Template = .LDC_Default_RO_Template
            Me.LBC_Default_RO_Template = .LBC_Default_RO_Template
            Me.DC_Default_RO_Template = .DC_Default_RO_Template
            Me.RH_Default_RO_Template = .RH_Default_RO_Template
            Me.GF_Default_RO_Template = .GF_Default_RO_Template
            Me.DP_Default_RO_Template = .DP_Default_RO_Template
            ' Custom reports are rebuilt the same way, one new clsCustomReport per source entry,
            ' in order.
            Me.CRs = New List(Of clsCustomReport)
            If .CRs.Count > 0 Then
                For x = 0 To .CRs.Count - 1
                    Me.CRs.Add(New clsCustomReport(.CRs(x)))
                Next
            End If
            ' Both monthly lists are created before either is filled. Each source entry becomes a
            ' new template built from it with "" as the second argument.
            Me.ENV_Templates = New List(Of clsMonthly_ENV_Template)
            Me.ACT_Templates = New List(Of clsMonthly_ACT_Template)
            If .ENV_Templates.Count > 0 Then
                For x = 0 To .ENV_Templates.Count - 1
                    Me.ENV_Templates.Add(New clsMonthly_ENV_Template(.ENV_Templates(x), ""))
                Next
            End If
            If .ACT_Templates.Count > 0 Then
                For x = 0 To .ACT_Templates.Count - 1
                    Me.ACT_Templates.Add(New clsMonthly_ACT_Template(.ACT_Templates(x), ""))
                Next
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
            ' A new list with the same server strings, in the same order.
            Me.Feedbanks_FTP_List = New List(Of String)
            If .Feedbanks_FTP_List.Count > 0 Then
                For x = 0 To .Feedbanks_FTP_List.Count - 1
                    Me.Feedbanks_FTP_List.Add(.Feedbanks_FTP_List(x))
                Next
            End If
            Me.Reconcile_Company_Feedbanks = .Reconcile_Company_Feedbanks
            ' Runs after the copy, so a Nothing symbol taken from the source ends up as the cent
            ' sign, the same as in a new record.
            If IsNothing(Me.MinorCurrencyUnits) Then Me.MinorCurrencyUnits = "¢"    'ADDED 07.29.2020
        End With
    End Sub
    ''' <summary>
    ''' This upgrades a record saved in the PRE_05_31_2014 format. Three values are not read from
    ''' the older record: MinorCurrencyUnits, the two milk-price flags and
    ''' Reconcile_Company_Feedbanks. They are set to the same defaults as a new record. The
    ''' secondary company values are not assigned in this constructor, and the two monthly template
    ''' lists start as new empty lists.
    ''' </summary>
    Public Sub New(ByVal Settings As clsCattle_Settings_PRE_05_31_2014)
        ' The source must not be Nothing, and its FeedPwds, ROTs, CRs and Feedbanks_FTP_List must
        ' be list objects, because each is read through .Count.
        With Settings
            Me.Name = .Name
            Me.Password = .Password
            Me.No_Expiration = .No_Expiration
            Me.ExpirationDate = .ExpirationDate
            Me.Company_ID = .Company_ID
            Me.Company_ID_Hash = .Company_ID_Hash
            Me.SetCompany_ID = .SetCompany_ID
            Me.Company_Name = .Company_Name
            Me.Company_Phone = .Company_Phone
            Me.Company_Fax = .Company_Fax
            Me.UseRegionalSettings = .UseRegionalSettings
            Me.Language = .Language
            Me.Metric = .Metric
            Me.EnergyUnits = .EnergyUnits
            Me.CurrencyUnits = .CurrencyUnits
            Me.MinorCurrencyUnits = "¢"                                                 'ADDED 07.29.2020
            Me.MilkPrice_Minor_Currency = False                                         'ADDED 09.07.2021
            Me.MilkPrice_cwt = False                                                    'ADDED 09.09.2021
            Me.Feed_Decimals_Forages = .Feed_Decimals_Forages
            Me.Feed_Decimals_Concentrates = .Feed_Decimals_Concentrates
            Me.Feed_Decimals_Minerals = .Feed_Decimals_Minerals
            Me.Feed_Decimals_Composites = .Feed_Decimals_Composites
            Me.Show_SBW_Variables = .Show_SBW_Variables
            Me.Show_FBW_Variables = .Show_FBW_Variables
            Try
                ' The same font rule as the copy constructor: a Nothing or unreadable source font
                ' becomes the default 7.8-point font, and the style is not kept.
                Me.ProgramFont = New Font(.ProgramFont.FontFamily, .ProgramFont.Size)
            Catch ex As Exception
                Me.ProgramFont = New Font("Microsoft Sans Serif", 7.8)
            End Try
            Try
                ' The same colour fallbacks as the copy constructor: AliceBlue for odd rows and
                ' White for even rows when the stored name is "0".
                If .OddRowColor.Name <> "0" Then Me.OddRowColor = .OddRowColor Else Me.OddRowColor = Color.AliceBlue
            Catch ex As Exception
                Me.OddRowColor = Color.AliceBlue
            End Try
            Try
                If .EvenRowColor.Name <> "0" Then Me.EvenRowColor = .EvenRowColor Else Me.EvenRowColor = Color.White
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
            Me.Feeds_CPM_Show_Last_Update_Date = .Feeds_CPM_Show_Last_Update_Date
            Me.Auto_Update_Opt_Feed_Costs = .Auto_Update_Opt_Feed_Costs
            Me.FeedPwds = New List(Of String)
            If .FeedPwds.Count > 0 Then
                For x = 0 To .FeedPwds.Count - 1
                    Me.FeedPwds.Add(.FeedPwds(x))
                Next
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
            ' Templates and custom reports are rebuilt element by element, so the converted record
            ' holds no objects from the source lists.
            Me.ROTs = New List(Of clsRationOutputTemplate)
            If .ROTs.Count > 0 Then
                For x = 0 To .ROTs.Count - 1
                    Me.ROTs.Add(New clsRationOutputTemplate(.ROTs(x)))
                Next
            End If
            Me.LDC_Default_RO_Template = .LDC_Default_RO_Template
            Me.LBC_Default_RO_Template = .LBC_Default_RO_Template
            Me.DC_Default_RO_Template = .DC_Default_RO_Template
            Me.RH_Default_RO_Template = .RH_Default_RO_Template
            Me.GF_Default_RO_Template = .GF_Default_RO_Template
            Me.DP_Default_RO_Template = .DP_Default_RO_Template
            Me.CRs = New List(Of clsCustomReport)
            If .CRs.Count > 0 Then
                For x = 0 To .CRs.Count - 1
                    Me.CRs.Add(New clsCustomReport(.CRs(x)))
                Next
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
            ' Server entries are copied string by string into a new list.
            Me.Feedbanks_FTP_List = New List(Of String)
            If .Feedbanks_FTP_List.Count > 0 Then
                For x = 0 To .Feedbanks_FTP_List.Count - 1
                    Me.Feedbanks_FTP_List.Add(.Feedbanks_FTP_List(x))
                Next
            End If
            Me.Reconcile_Company_Feedbanks = False
            Me.ENV_Templates = New List(Of clsMonthly_ENV_Template)
            Me.ACT_Templates = New List(Of clsMonthly_ACT_Template)
        End With
    End Sub
    ''' <summary>
    ''' This upgrades a record saved in the PRE_03_15_2015 format. That format has no secondary
    ''' company values, so both become empty strings. Reconcile_Company_Feedbanks is always set to
    ''' False here, whatever the older record held. The monthly template lists start as new empty
    ''' lists.
    ''' </summary>
    Public Sub New(ByVal Settings As clsCattle_Settings_PRE_03_15_2015)
        ' The source must not be Nothing, and its four list properties must be non-Nothing for the
        ' .Count reads below.
        With Settings
            Me.Name = .Name
            Me.Password = .Password
            Me.No_Expiration = .No_Expiration
            Me.ExpirationDate = .ExpirationDate
            Me.Company_ID = .Company_ID
            Me.Company_ID_Hash = .Company_ID_Hash
            Me.SecondaryCompany_ID = ""                                         'ADDED 03.15.20
            Me.SecondaryCompany_ID_Hash = ""                                    'ADDED 03.15.20
            Me.SetCompany_ID = .SetCompany_ID
            Me.Company_Name = .Company_Name
            Me.Company_Phone = .Company_Phone
            Me.Company_Fax = .Company_Fax
            Me.UseRegionalSettings = .UseRegionalSettings
            Me.Language = .Language
            Me.Metric = .Metric
            Me.EnergyUnits = .EnergyUnits
            Me.CurrencyUnits = .CurrencyUnits
            ' Copied as stored, so it may be Nothing at this point. The check at the end of this
            ' constructor puts the cent sign in its place.
            Me.MinorCurrencyUnits = .MinorCurrencyUnits
            Me.MilkPrice_Minor_Currency = .MilkPrice_Minor_Currency
            Me.MilkPrice_cwt = .MilkPrice_cwt
            Me.Feed_Decimals_Forages = .Feed_Decimals_Forages
            Me.Feed_Decimals_Concentrates = .Feed_Decimals_Concentrates
            Me.Feed_Decimals_Minerals = .Feed_Decimals_Minerals
            Me.Feed_Decimals_Composites = .Feed_Decimals_Composites
            Me.Show_SBW_Variables = .Show_SBW_Variables
            Me.Show_FBW_Variables = .Show_FBW_Variables
            Try
                ' A font that is Nothing or cannot be read falls back to the default 7.8-point
                ' font; the style is dropped.
                Me.ProgramFont = New Font(.ProgramFont.FontFamily, .ProgramFont.Size)
            Catch ex As Exception
                Me.ProgramFont = New Font("Microsoft Sans Serif", 7.8)
            End Try
            Try
                ' Row colours named "0" fall back to AliceBlue and White, as in the other
                ' constructors.
                If .OddRowColor.Name <> "0" Then Me.OddRowColor = .OddRowColor Else Me.OddRowColor = Color.AliceBlue
            Catch ex As Exception
                Me.OddRowColor = Color.AliceBlue
            End Try
            Try
                If .EvenRowColor.Name <> "0" Then Me.EvenRowColor = .EvenRowColor Else Me.EvenRowColor = Color.White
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
            Me.Feeds_CPM_Show_Last_Update_Date = .Feeds_CPM_Show_Last_Update_Date
            Me.Auto_Update_Opt_Feed_Costs = .Auto_Update_Opt_Feed_Costs
            Me.FeedPwds = New List(Of String)
            If .FeedPwds.Count > 0 Then
                For x = 0 To .FeedPwds.Count - 1
                    Me.FeedPwds.Add(.FeedPwds(x))
                Next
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
            ' Templates and custom reports become new objects built from each source entry.
            Me.ROTs = New List(Of clsRationOutputTemplate)
            If .ROTs.Count > 0 Then
                For x = 0 To .ROTs.Count - 1
                    Me.ROTs.Add(New clsRationOutputTemplate(.ROTs(x)))
                Next
            End If
            Me.LDC_Default_RO_Template = .LDC_Default_RO_Template
            Me.LBC_Default_RO_Template = .LBC_Default_RO_Template
            Me.DC_Default_RO_Template = .DC_Default_RO_Template
            Me.RH_Default_RO_Template = .RH_Default_RO_Template
            Me.GF_Default_RO_Template = .GF_Default_RO_Template
            Me.DP_Default_RO_Template = .DP_Default_RO_Template
            Me.CRs = New List(Of clsCustomReport)
            If .CRs.Count > 0 Then
                For x = 0 To .CRs.Count - 1
                    Me.CRs.Add(New clsCustomReport(.CRs(x)))
                Next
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
            ' A new list holding the source's server strings, in order.
            Me.Feedbanks_FTP_List = New List(Of String)
            If .Feedbanks_FTP_List.Count > 0 Then
                For x = 0 To .Feedbanks_FTP_List.Count - 1
                    Me.Feedbanks_FTP_List.Add(.Feedbanks_FTP_List(x))
                Next
            End If
            Me.Reconcile_Company_Feedbanks = False
            Me.ENV_Templates = New List(Of clsMonthly_ENV_Template)
            Me.ACT_Templates = New List(Of clsMonthly_ACT_Template)
            ' For example, a source with no minor currency symbol ends up with the cent sign,
            ' while a source holding "p" keeps "p".
            If IsNothing(Me.MinorCurrencyUnits) Then Me.MinorCurrencyUnits = "¢"
        End With
    End Sub
    ''' <summary>
    ''' Converts a PRE_08_24_2015 record. It matches the copy constructor except that both secondary
    ''' company values are set blank and the two monthly template lists start empty. Unlike the
    ''' other two conversions, it carries the source's Reconcile_Company_Feedbanks value. The source
    ''' and its four list properties must be non-Nothing.
    ''' </summary>
    Public Sub New(ByVal Settings As clsCattle_Settings_PRE_08_24_2015)
        With Settings
            Me.Name = .Name
            Me.Password = .Password
            Me.No_Expiration = .No_Expiration
            Me.ExpirationDate = .ExpirationDate
            Me.Company_ID = .Company_ID
            Me.Company_ID_Hash = .Company_ID_Hash
            Me.SetCompany_ID = .SetCompany_ID
            ' That source type supplies no secondary company values, so both are set to empty
            ' strings.
            Me.SecondaryCompany_ID = ""                                         'ADDED 03.15.20
            Me.SecondaryCompany_ID_Hash = ""                                    'ADDED 03.15.20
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
            Try
                ' The same font fallback as the other constructors: only family and size survive,
                ' and a failed read gives the default font.
                Me.ProgramFont = New Font(.ProgramFont.FontFamily, .ProgramFont.Size)
            Catch ex As Exception
                Me.ProgramFont = New Font("Microsoft Sans Serif", 7.8)
            End Try
            Try
                ' Colours named "0" become AliceBlue and White.
                If .OddRowColor.Name <> "0" Then Me.OddRowColor = .OddRowColor Else Me.OddRowColor = Color.AliceBlue
            Catch ex As Exception
                Me.OddRowColor = Color.AliceBlue
            End Try
            Try
                If .EvenRowColor.Name <> "0" Then Me.EvenRowColor = .EvenRowColor Else Me.EvenRowColor = Color.White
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
            Me.Feeds_CPM_Show_Last_Update_Date = .Feeds_CPM_Show_Last_Update_Date
            Me.Auto_Update_Opt_Feed_Costs = .Auto_Update_Opt_Feed_Costs
            Me.FeedPwds = New List(Of String)
            If .FeedPwds.Count > 0 Then
                For x = 0 To .FeedPwds.Count - 1
                    Me.FeedPwds.Add(.FeedPwds(x))
                Next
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
            ' Each template and custom report is rebuilt through its own constructor, keeping the
            ' source order.
            Me.ROTs = New List(Of clsRationOutputTemplate)
            If .ROTs.Count > 0 Then
                For x = 0 To .ROTs.Count - 1
                    Me.ROTs.Add(New clsRationOutputTemplate(.ROTs(x)))
                Next
            End If
            Me.LDC_Default_RO_Template = .LDC_Default_RO_Template
            Me.LBC_Default_RO_Template = .LBC_Default_RO_Template
            Me.DC_Default_RO_Template = .DC_Default_RO_Template
            Me.RH_Default_RO_Template = .RH_Default_RO_Template
            Me.GF_Default_RO_Template = .GF_Default_RO_Template
            Me.DP_Default_RO_Template = .DP_Default_RO_Template
            Me.CRs = New List(Of clsCustomReport)
            If .CRs.Count > 0 Then
                For x = 0 To .CRs.Count - 1
                    Me.CRs.Add(New clsCustomReport(.CRs(x)))
                Next
            End If
            ' No monthly templates come from this source type, so both lists start empty.
            Me.ENV_Templates = New List(Of clsMonthly_ENV_Template)             'ADDED 01.25.2020
            Me.ACT_Templates = New List(Of clsMonthly_ACT_Template)             'ADDED 01.26.2020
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
            Me.Feedbanks_FTP_List = New List(Of String)
            If .Feedbanks_FTP_List.Count > 0 Then
                For x = 0 To .Feedbanks_FTP_List.Count - 1
                    Me.Feedbanks_FTP_List.Add(.Feedbanks_FTP_List(x))
                Next
            End If
            ' Carried over from the source, not forced to False as in the other two conversions.
            Me.Reconcile_Company_Feedbanks = .Reconcile_Company_Feedbanks
            ' The last step replaces a Nothing minor currency symbol with the cent sign.
            If IsNothing(Me.MinorCurrencyUnits) Then Me.MinorCurrencyUnits = "¢"
        End With
    End Sub
#End Region
#Region " Functions "
    ''' <summary>
    ''' Overwrites this record from My.Settings and the module-level CompanyID, SecondaryCompanyID
    ''' and FeedPasswords values. It does not assign Name, Password, the expiration values, the
    ''' exclusion values, the screen-input flags, the feedbank display flags, the custom-report
    ''' label and button, any template or report list, or the default template names, so those keep
    ''' whatever the record already held.
    ''' </summary>
    Public Sub Import_Current_dotPro_Settings()
        Me.Company_ID = CompanyID
        Me.Company_ID_Hash = My.Settings.CompanyID_Hash
        Me.SecondaryCompany_ID = SecondaryCompanyID
        Me.SecondaryCompany_ID_Hash = My.Settings.SecondaryCompanyID_Hash
        ' Recomputed from the imported ID, so an empty imported ID gives False.
        If Me.Company_ID <> "" Then Me.SetCompany_ID = True Else Me.SetCompany_ID = False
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
        ' A new Font built from the stored font's family name and size. It does not keep the
        ' style, and a missing family name is left to the Font constructor to resolve.
        Me.ProgramFont = New Font(My.Settings.ProgramFont.FontFamily.Name, My.Settings.ProgramFont.Size)
        ' Both colours are taken directly from My.Settings, with none of the "0" fallback the
        ' constructors apply.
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
        Me.Feeds_CPM_Show_Last_Update_Date = My.Settings.Feeds_CPM_Show_Last_Update_Date
        Me.Auto_Update_Opt_Feed_Costs = My.Settings.Auto_Update_Opt_Feed_Costs
        ' Rebuilt from the module-level FeedPasswords list, which must be non-Nothing for the
        ' .Count read. The earlier contents of FeedPwds are discarded.
        Me.FeedPwds = New List(Of String)
        If FeedPasswords.Count > 0 Then
            For x = 0 To FeedPasswords.Count - 1
                Me.FeedPwds.Add(FeedPasswords(x))
            Next
        End If
        Me.Multiple_Recipe_Screens = My.Settings.Multiple_Recipe_Screens
        Me.Ration_Shots_Sound_Value = My.Settings.Ration_Shots_Sound_Value
        Me.Auto_Create_First_Ration_Shot = My.Settings.Auto_Create_First_Ration_Shot
        Me.Recipes_RationShots_Warning = My.Settings.Recipes_RationShots_Warning
        Me.Pred_DMI_Equation = My.Settings.Pred_DMI_Equation
        Me.FeedingSheet_Report_Column_Shading = My.Settings.FeedingSheet_Report_Column_Shading
        Me.Print_Feeding_Sheet_In_Spanish = My.Settings.Print_Feeding_Sheet_In_Spanish
        Me.Update_Feed_Edits_On_Ration_Shots = My.Settings.Update_Feed_Edits_On_Ration_Shots
        Me.Recipes_Show_Snapshot_Columns = My.Settings.Recipes_Show_Snapshot_Columns
        ' After this flag the import goes straight to the server values. The exclusion and display
        ' settings that sit between them in the property list are skipped.
        Me.Recipes_Confirm_Snapshot_Working_Transfer = My.Settings.Recipes_Confirm_Snapshot_Working_Transfer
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
        ' Visual Basic Trim returns "" for Nothing, so a missing, empty or all-space stored string
        ' leaves the list empty.
        If Trim(My.Settings.Feedbanks_FTP_List) <> "" Then
            Dim separators As String() = {"|||"}
            ' Splitting on the three-character separator with RemoveEmptyEntries drops empty
            ' pieces. For example, "a|||b||||||c" gives "a", "b" and "c", while " a |||b" keeps "
            ' a " with its spaces.
            Dim strArr As String() = My.Settings.Feedbanks_FTP_List.Split(separators, StringSplitOptions.RemoveEmptyEntries)
            For x = 0 To strArr.Count - 1
                Me.Feedbanks_FTP_List.Add(strArr(x))
            Next
        End If
        ' Read straight from My.Settings, so an import can set this flag True even on a record
        ' built by a conversion that forced it to False.
        Me.Reconcile_Company_Feedbanks = My.Settings.Reconcile_Company_Feedbanks
    End Sub
#End Region
End Class

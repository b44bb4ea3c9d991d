Option Strict On
Option Explicit On

Namespace My

    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property AA_Conversion_Screen_Location() As Global.System.Drawing.Point
            Get
                Return CType(Me("AA_Conversion_Screen_Location"),Global.System.Drawing.Point)
            End Get
            Set
                Me("AA_Conversion_Screen_Location") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property AA_Conversion_Screen_Size() As Global.System.Drawing.Size
            Get
                Return CType(Me("AA_Conversion_Screen_Size"),Global.System.Drawing.Size)
            End Get
            Set
                Me("AA_Conversion_Screen_Size") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property AA_Supp_Tool_Units_Index() As Integer
            Get
                Return CType(Me("AA_Supp_Tool_Units_Index"),Integer)
            End Get
            Set
                Me("AA_Supp_Tool_Units_Index") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Academic_License() As Boolean
            Get
                Return CType(Me("Academic_License"),Boolean)
            End Get
            Set
                Me("Academic_License") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property AccessCompanyID_Hash() As String
            Get
                Return CType(Me("AccessCompanyID_Hash"),String)
            End Get
            Set
                Me("AccessCompanyID_Hash") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property AddRationFeed_Include_Feedbanks() As Boolean
            Get
                Return CType(Me("AddRationFeed_Include_Feedbanks"),Boolean)
            End Get
            Set
                Me("AddRationFeed_Include_Feedbanks") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("70")>  _
        Public Property AdvOpt_Crossover() As Integer
            Get
                Return CType(Me("AdvOpt_Crossover"),Integer)
            End Get
            Set
                Me("AdvOpt_Crossover") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("50")>  _
        Public Property AdvOpt_DMI_Sensitivity() As Integer
            Get
                Return CType(Me("AdvOpt_DMI_Sensitivity"),Integer)
            End Get
            Set
                Me("AdvOpt_DMI_Sensitivity") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("20")>  _
        Public Property AdvOpt_Generations() As Integer
            Get
                Return CType(Me("AdvOpt_Generations"),Integer)
            End Get
            Set
                Me("AdvOpt_Generations") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property AdvOpt_MinimizeCost() As Boolean
            Get
                Return CType(Me("AdvOpt_MinimizeCost"),Boolean)
            End Get
            Set
                Me("AdvOpt_MinimizeCost") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("30")>  _
        Public Property AdvOpt_Mutation() As Integer
            Get
                Return CType(Me("AdvOpt_Mutation"),Integer)
            End Get
            Set
                Me("AdvOpt_Mutation") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
        Public Property AdvOpt_Num_Current_Ration_Seeds() As Integer
            Get
                Return CType(Me("AdvOpt_Num_Current_Ration_Seeds"),Integer)
            End Get
            Set
                Me("AdvOpt_Num_Current_Ration_Seeds") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("5")>  _
        Public Property AdvOpt_NumSolutions() As Integer
            Get
                Return CType(Me("AdvOpt_NumSolutions"),Integer)
            End Get
            Set
                Me("AdvOpt_NumSolutions") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("2.5")>  _
        Public Property AdvOpt_Optimizer_Sensitivity() As Single
            Get
                Return CType(Me("AdvOpt_Optimizer_Sensitivity"),Single)
            End Get
            Set
                Me("AdvOpt_Optimizer_Sensitivity") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("75")>  _
        Public Property AdvOpt_PopNum() As Integer
            Get
                Return CType(Me("AdvOpt_PopNum"),Integer)
            End Get
            Set
                Me("AdvOpt_PopNum") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("123456789")>  _
        Public Property AdvOpt_RandomSeed() As Integer
            Get
                Return CType(Me("AdvOpt_RandomSeed"),Integer)
            End Get
            Set
                Me("AdvOpt_RandomSeed") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property AdvOpt_Reproduction() As Integer
            Get
                Return CType(Me("AdvOpt_Reproduction"),Integer)
            End Get
            Set
                Me("AdvOpt_Reproduction") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property AdvOpt_ResultsInDM() As Boolean
            Get
                Return CType(Me("AdvOpt_ResultsInDM"),Boolean)
            End Get
            Set
                Me("AdvOpt_ResultsInDM") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property AdvOpt_SearchType() As Integer
            Get
                Return CType(Me("AdvOpt_SearchType"),Integer)
            End Get
            Set
                Me("AdvOpt_SearchType") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("300")>  _
        Public Property AdvOpt_Tab_Splitter_Distance() As Integer
            Get
                Return CType(Me("AdvOpt_Tab_Splitter_Distance"),Integer)
            End Get
            Set
                Me("AdvOpt_Tab_Splitter_Distance") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("4")>  _
        Public Property AdvOpt_TournamentSize() As Integer
            Get
                Return CType(Me("AdvOpt_TournamentSize"),Integer)
            End Get
            Set
                Me("AdvOpt_TournamentSize") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("5")>  _
        Public Property AdvOpt_Update_Interval() As Integer
            Get
                Return CType(Me("AdvOpt_Update_Interval"),Integer)
            End Get
            Set
                Me("AdvOpt_Update_Interval") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property AdvOpt_Use_DMI_Sensitivity() As Boolean
            Get
                Return CType(Me("AdvOpt_Use_DMI_Sensitivity"),Boolean)
            End Get
            Set
                Me("AdvOpt_Use_DMI_Sensitivity") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Always_Use_Dairy_Min_Req_and_Supply() As Boolean
            Get
                Return CType(Me("Always_Use_Dairy_Min_Req_and_Supply"),Boolean)
            End Get
            Set
                Me("Always_Use_Dairy_Min_Req_and_Supply") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property Announcements_Check_Rate() As Integer
            Get
                Return CType(Me("Announcements_Check_Rate"),Integer)
            End Get
            Set
                Me("Announcements_Check_Rate") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Auto_Check_JALNENEX_Commercial_Feedbank() As Boolean
            Get
                Return CType(Me("Auto_Check_JALNENEX_Commercial_Feedbank"),Boolean)
            End Get
            Set
                Me("Auto_Check_JALNENEX_Commercial_Feedbank") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Auto_Check_JALNENEX_EU_Feeds_Feedbank() As Boolean
            Get
                Return CType(Me("Auto_Check_JALNENEX_EU_Feeds_Feedbank"),Boolean)
            End Get
            Set
                Me("Auto_Check_JALNENEX_EU_Feeds_Feedbank") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Auto_Check_JALNENEX_Feeds_Feedbank() As Boolean
            Get
                Return CType(Me("Auto_Check_JALNENEX_Feeds_Feedbank"),Boolean)
            End Get
            Set
                Me("Auto_Check_JALNENEX_Feeds_Feedbank") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Auto_Check_JALNENEX_Tropical_Feedbank() As Boolean
            Get
                Return CType(Me("Auto_Check_JALNENEX_Tropical_Feedbank"),Boolean)
            End Get
            Set
                Me("Auto_Check_JALNENEX_Tropical_Feedbank") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Auto_Check_Users_Guide() As Boolean
            Get
                Return CType(Me("Auto_Check_Users_Guide"),Boolean)
            End Get
            Set
                Me("Auto_Check_Users_Guide") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Auto_Compact_Farm_Files() As Boolean
            Get
                Return CType(Me("Auto_Compact_Farm_Files"),Boolean)
            End Get
            Set
                Me("Auto_Compact_Farm_Files") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Auto_Compute_CHO_B3_kd_From_Analysis() As Boolean
            Get
                Return CType(Me("Auto_Compute_CHO_B3_kd_From_Analysis"),Boolean)
            End Get
            Set
                Me("Auto_Compute_CHO_B3_kd_From_Analysis") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Auto_Open_Tree_on_Farm_Load() As Boolean
            Get
                Return CType(Me("Auto_Open_Tree_on_Farm_Load"),Boolean)
            End Get
            Set
                Me("Auto_Open_Tree_on_Farm_Load") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property Auto_Show_Management_Console() As Boolean
            Get
                Return CType(Me("Auto_Show_Management_Console"),Boolean)
            End Get
            Set
                Me("Auto_Show_Management_Console") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property AutoReconcileFarmFeeds() As Boolean
            Get
                Return CType(Me("AutoReconcileFarmFeeds"),Boolean)
            End Get
            Set
                Me("AutoReconcileFarmFeeds") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1900-01-01")>  _
        Public Property Calibrate_ExpDate() As Date
            Get
                Return CType(Me("Calibrate_ExpDate"),Date)
            End Get
            Set
                Me("Calibrate_ExpDate") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Calibrate_ID() As String
            Get
                Return CType(Me("Calibrate_ID"),String)
            End Get
            Set
                Me("Calibrate_ID") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property CallUpgrade() As Boolean
            Get
                Return CType(Me("CallUpgrade"),Boolean)
            End Get
            Set
                Me("CallUpgrade") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property CHOPoolsTabOption() As String
            Get
                Return CType(Me("CHOPoolsTabOption"),String)
            End Get
            Set
                Me("CHOPoolsTabOption") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property CompanyFax() As String
            Get
                Return CType(Me("CompanyFax"),String)
            End Get
            Set
                Me("CompanyFax") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property CompanyID_Hash() As String
            Get
                Return CType(Me("CompanyID_Hash"),String)
            End Get
            Set
                Me("CompanyID_Hash") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property CompanyName() As String
            Get
                Return CType(Me("CompanyName"),String)
            End Get
            Set
                Me("CompanyName") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property CompanyPhone() As String
            Get
                Return CType(Me("CompanyPhone"),String)
            End Get
            Set
                Me("CompanyPhone") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0.000")>  _
        Public Property ConcDecimalStr() As String
            Get
                Return CType(Me("ConcDecimalStr"),String)
            End Get
            Set
                Me("ConcDecimalStr") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property ConfirmFeedRemoval() As Boolean
            Get
                Return CType(Me("ConfirmFeedRemoval"),Boolean)
            End Get
            Set
                Me("ConfirmFeedRemoval") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property ConfirmFeedUnlocking() As Boolean
            Get
                Return CType(Me("ConfirmFeedUnlocking"),Boolean)
            End Get
            Set
                Me("ConfirmFeedUnlocking") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property CSVImportCalvingInt() As String
            Get
                Return CType(Me("CSVImportCalvingInt"),String)
            End Get
            Set
                Me("CSVImportCalvingInt") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property CSVImportDataSeparator() As String
            Get
                Return CType(Me("CSVImportDataSeparator"),String)
            End Get
            Set
                Me("CSVImportDataSeparator") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property CSVImportDecimalSymbol() As String
            Get
                Return CType(Me("CSVImportDecimalSymbol"),String)
            End Get
            Set
                Me("CSVImportDecimalSymbol") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property CSVImportLastDataMappingFileLocation() As String
            Get
                Return CType(Me("CSVImportLastDataMappingFileLocation"),String)
            End Get
            Set
                Me("CSVImportLastDataMappingFileLocation") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property CSVImportMilkProtein() As String
            Get
                Return CType(Me("CSVImportMilkProtein"),String)
            End Get
            Set
                Me("CSVImportMilkProtein") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property CSVImportTextFileLastFolder() As String
            Get
                Return CType(Me("CSVImportTextFileLastFolder"),String)
            End Get
            Set
                Me("CSVImportTextFileLastFolder") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property CSVImportUnit() As String
            Get
                Return CType(Me("CSVImportUnit"),String)
            End Get
            Set
                Me("CSVImportUnit") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("$")>  _
        Public Property CurrencyUnits() As String
            Get
                Return CType(Me("CurrencyUnits"),String)
            End Get
            Set
                Me("CurrencyUnits") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property CurrentFdID() As String
            Get
                Return CType(Me("CurrentFdID"),String)
            End Get
            Set
                Me("CurrentFdID") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property CustomReportTags() As String
            Get
                Return CType(Me("CustomReportTags"),String)
            End Get
            Set
                Me("CustomReportTags") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Default_Mix_Output_Templates_Created() As Boolean
            Get
                Return CType(Me("Default_Mix_Output_Templates_Created"),Boolean)
            End Get
            Set
                Me("Default_Mix_Output_Templates_Created") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property Default_Opening_Screen() As Integer
            Get
                Return CType(Me("Default_Opening_Screen"),Integer)
            End Get
            Set
                Me("Default_Opening_Screen") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("90")>  _
        Public Property DefaultZoom() As String
            Get
                Return CType(Me("DefaultZoom"),String)
            End Get
            Set
                Me("DefaultZoom") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Disclaimer() As String
            Get
                Return CType(Me("Disclaimer"),String)
            End Get
            Set
                Me("Disclaimer") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property DMT_ID() As String
            Get
                Return CType(Me("DMT_ID"),String)
            End Get
            Set
                Me("DMT_ID") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property DS_Default_RO_Template() As String
            Get
                Return CType(Me("DS_Default_RO_Template"),String)
            End Get
            Set
                Me("DS_Default_RO_Template") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property Edit_Feeds_Dialog_Show_Notes() As Boolean
            Get
                Return CType(Me("Edit_Feeds_Dialog_Show_Notes"),Boolean)
            End Get
            Set
                Me("Edit_Feeds_Dialog_Show_Notes") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Mcal")>  _
        Public Property EnergyUnits() As String
            Get
                Return CType(Me("EnergyUnits"),String)
            End Get
            Set
                Me("EnergyUnits") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("White")>  _
        Public Property EvenRowColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("EvenRowColor"),Global.System.Drawing.Color)
            End Get
            Set
                Me("EvenRowColor") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property Farm_Screen_Location() As Global.System.Drawing.Point
            Get
                Return CType(Me("Farm_Screen_Location"),Global.System.Drawing.Point)
            End Get
            Set
                Me("Farm_Screen_Location") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("860, 520")>  _
        Public Property Farm_Screen_Size() As Global.System.Drawing.Size
            Get
                Return CType(Me("Farm_Screen_Size"),Global.System.Drawing.Size)
            End Get
            Set
                Me("Farm_Screen_Size") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property Farm_Tree_Screen_Location() As Global.System.Drawing.Point
            Get
                Return CType(Me("Farm_Tree_Screen_Location"),Global.System.Drawing.Point)
            End Get
            Set
                Me("Farm_Tree_Screen_Location") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("900, 600")>  _
        Public Property Farm_Tree_Screen_Size() As Global.System.Drawing.Size
            Get
                Return CType(Me("Farm_Tree_Screen_Size"),Global.System.Drawing.Size)
            End Get
            Set
                Me("Farm_Tree_Screen_Size") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("250")>  _
        Public Property FarmOverview_Screen_Splitter_Distance() As String
            Get
                Return CType(Me("FarmOverview_Screen_Splitter_Distance"),String)
            End Get
            Set
                Me("FarmOverview_Screen_Splitter_Distance") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property FattyAcidsTabOption() As String
            Get
                Return CType(Me("FattyAcidsTabOption"),String)
            End Get
            Set
                Me("FattyAcidsTabOption") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Feed_Analyses_Last_Path() As String
            Get
                Return CType(Me("Feed_Analyses_Last_Path"),String)
            End Get
            Set
                Me("Feed_Analyses_Last_Path") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
        Public Property Feed_Analysis_Default_File_Type() As Integer
            Get
                Return CType(Me("Feed_Analysis_Default_File_Type"),Integer)
            End Get
            Set
                Me("Feed_Analysis_Default_File_Type") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Analysis")>  _
        Public Property Feed_Analysis_Rename_Default() As String
            Get
                Return CType(Me("Feed_Analysis_Rename_Default"),String)
            End Get
            Set
                Me("Feed_Analysis_Rename_Default") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property Feed_Comparison_Tool_Show_Comparison_Columns() As Boolean
            Get
                Return CType(Me("Feed_Comparison_Tool_Show_Comparison_Columns"),Boolean)
            End Get
            Set
                Me("Feed_Comparison_Tool_Show_Comparison_Columns") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property FeedingSheet_Landscape_Mode() As Boolean
            Get
                Return CType(Me("FeedingSheet_Landscape_Mode"),Boolean)
            End Get
            Set
                Me("FeedingSheet_Landscape_Mode") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property FeedPasswords() As String
            Get
                Return CType(Me("FeedPasswords"),String)
            End Get
            Set
                Me("FeedPasswords") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Feeds_Show_Complete_Feed_ID() As Boolean
            Get
                Return CType(Me("Feeds_Show_Complete_Feed_ID"),Boolean)
            End Get
            Set
                Me("Feeds_Show_Complete_Feed_ID") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("JALNENEX Feeds")>  _
        Public Property FeedTransfers_Source() As String
            Get
                Return CType(Me("FeedTransfers_Source"),String)
            End Get
            Set
                Me("FeedTransfers_Source") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0.0")>  _
        Public Property ForagesDecimalStr() As String
            Get
                Return CType(Me("ForagesDecimalStr"),String)
            End Get
            Set
                Me("ForagesDecimalStr") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("2")>  _
        Public Property FormMixReport_NumDecimalPlaces() As Integer
            Get
                Return CType(Me("FormMixReport_NumDecimalPlaces"),Integer)
            End Get
            Set
                Me("FormMixReport_NumDecimalPlaces") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property FormMixReport_Show_Notes() As Boolean
            Get
                Return CType(Me("FormMixReport_Show_Notes"),Boolean)
            End Get
            Set
                Me("FormMixReport_Show_Notes") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property frmFeedMatchingDirectoryFeedbanks() As String
            Get
                Return CType(Me("frmFeedMatchingDirectoryFeedbanks"),String)
            End Get
            Set
                Me("frmFeedMatchingDirectoryFeedbanks") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property frmFeedMatchingDirectoryFeedMatches() As String
            Get
                Return CType(Me("frmFeedMatchingDirectoryFeedMatches"),String)
            End Get
            Set
                Me("frmFeedMatchingDirectoryFeedMatches") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property frmFeedMatchingLocation() As Global.System.Drawing.Point
            Get
                Return CType(Me("frmFeedMatchingLocation"),Global.System.Drawing.Point)
            End Get
            Set
                Me("frmFeedMatchingLocation") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property frmFeedMatchingPathNameFeedMatches() As String
            Get
                Return CType(Me("frmFeedMatchingPathNameFeedMatches"),String)
            End Get
            Set
                Me("frmFeedMatchingPathNameFeedMatches") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property frmFeedMatchingSearchInFarmField() As String
            Get
                Return CType(Me("frmFeedMatchingSearchInFarmField"),String)
            End Get
            Set
                Me("frmFeedMatchingSearchInFarmField") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property frmFeedMatchingSearchInFeedbankField() As String
            Get
                Return CType(Me("frmFeedMatchingSearchInFeedbankField"),String)
            End Get
            Set
                Me("frmFeedMatchingSearchInFeedbankField") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property frmFeedMatchingSize() As Global.System.Drawing.Size
            Get
                Return CType(Me("frmFeedMatchingSize"),Global.System.Drawing.Size)
            End Get
            Set
                Me("frmFeedMatchingSize") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Normal")>  _
        Public Property frmFeedMatchingState() As Global.System.Windows.Forms.FormWindowState
            Get
                Return CType(Me("frmFeedMatchingState"),Global.System.Windows.Forms.FormWindowState)
            End Get
            Set
                Me("frmFeedMatchingState") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property frmFeedPricingLocation() As Global.System.Drawing.Point
            Get
                Return CType(Me("frmFeedPricingLocation"),Global.System.Drawing.Point)
            End Get
            Set
                Me("frmFeedPricingLocation") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property frmFeedPricingResultsDisplayType() As String
            Get
                Return CType(Me("frmFeedPricingResultsDisplayType"),String)
            End Get
            Set
                Me("frmFeedPricingResultsDisplayType") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("NONE")>  _
        Public Property frmFeedPricingSelectedCattleName() As String
            Get
                Return CType(Me("frmFeedPricingSelectedCattleName"),String)
            End Get
            Set
                Me("frmFeedPricingSelectedCattleName") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property frmFeedPricingSelectedFeedTypes() As Global.System.Collections.Specialized.StringCollection
            Get
                Return CType(Me("frmFeedPricingSelectedFeedTypes"),Global.System.Collections.Specialized.StringCollection)
            End Get
            Set
                Me("frmFeedPricingSelectedFeedTypes") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("NONE")>  _
        Public Property frmFeedPricingSelectedLocationName() As String
            Get
                Return CType(Me("frmFeedPricingSelectedLocationName"),String)
            End Get
            Set
                Me("frmFeedPricingSelectedLocationName") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property frmFeedPricingSelectedNutrientsAll() As Global.System.Collections.Specialized.StringCollection
            Get
                Return CType(Me("frmFeedPricingSelectedNutrientsAll"),Global.System.Collections.Specialized.StringCollection)
            End Get
            Set
                Me("frmFeedPricingSelectedNutrientsAll") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property frmFeedPricingSelectedNutrientsclsFeedOnly() As Global.System.Collections.Specialized.StringCollection
            Get
                Return CType(Me("frmFeedPricingSelectedNutrientsclsFeedOnly"),Global.System.Collections.Specialized.StringCollection)
            End Get
            Set
                Me("frmFeedPricingSelectedNutrientsclsFeedOnly") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("NONE")>  _
        Public Property frmFeedPricingSelectedRecipeName() As String
            Get
                Return CType(Me("frmFeedPricingSelectedRecipeName"),String)
            End Get
            Set
                Me("frmFeedPricingSelectedRecipeName") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property frmFeedPricingShowNutrients() As Boolean
            Get
                Return CType(Me("frmFeedPricingShowNutrients"),Boolean)
            End Get
            Set
                Me("frmFeedPricingShowNutrients") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property frmFeedPricingSize() As Global.System.Drawing.Size
            Get
                Return CType(Me("frmFeedPricingSize"),Global.System.Drawing.Size)
            End Get
            Set
                Me("frmFeedPricingSize") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Normal")>  _
        Public Property frmFeedPricingState() As Global.System.Windows.Forms.FormWindowState
            Get
                Return CType(Me("frmFeedPricingState"),Global.System.Windows.Forms.FormWindowState)
            End Get
            Set
                Me("frmFeedPricingState") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property frmRobotBasePMRCalcType() As Integer
            Get
                Return CType(Me("frmRobotBasePMRCalcType"),Integer)
            End Get
            Set
                Me("frmRobotBasePMRCalcType") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property frmRobotBasePMRManualValue() As Single
            Get
                Return CType(Me("frmRobotBasePMRManualValue"),Single)
            End Get
            Set
                Me("frmRobotBasePMRManualValue") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property frmRobotBasePMRMilkPercentValue() As Single
            Get
                Return CType(Me("frmRobotBasePMRMilkPercentValue"),Single)
            End Get
            Set
                Me("frmRobotBasePMRMilkPercentValue") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property frmRobotConcentrateRefusalCalcType() As Integer
            Get
                Return CType(Me("frmRobotConcentrateRefusalCalcType"),Integer)
            End Get
            Set
                Me("frmRobotConcentrateRefusalCalcType") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property frmRobotConcentrateRefusalValue() As Single
            Get
                Return CType(Me("frmRobotConcentrateRefusalValue"),Single)
            End Get
            Set
                Me("frmRobotConcentrateRefusalValue") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property frmRobotPMRSubstitutionRatio() As Single
            Get
                Return CType(Me("frmRobotPMRSubstitutionRatio"),Single)
            End Get
            Set
                Me("frmRobotPMRSubstitutionRatio") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property frmRobotStepNum() As Integer
            Get
                Return CType(Me("frmRobotStepNum"),Integer)
            End Get
            Set
                Me("frmRobotStepNum") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property frmRobotStepSize() As Single
            Get
                Return CType(Me("frmRobotStepSize"),Single)
            End Get
            Set
                Me("frmRobotStepSize") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property GS_Default_RO_Template() As String
            Get
                Return CType(Me("GS_Default_RO_Template"),String)
            End Get
            Set
                Me("GS_Default_RO_Template") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property Historical_Reports_Screen_Location() As Global.System.Drawing.Point
            Get
                Return CType(Me("Historical_Reports_Screen_Location"),Global.System.Drawing.Point)
            End Get
            Set
                Me("Historical_Reports_Screen_Location") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property Historical_Reports_Screen_Size() As Global.System.Drawing.Size
            Get
                Return CType(Me("Historical_Reports_Screen_Size"),Global.System.Drawing.Size)
            End Get
            Set
                Me("Historical_Reports_Screen_Size") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property ImportFeedAnalysis_Use_Sugar_WSC_If_Available() As Boolean
            Get
                Return CType(Me("ImportFeedAnalysis_Use_Sugar_WSC_If_Available"),Boolean)
            End Get
            Set
                Me("ImportFeedAnalysis_Use_Sugar_WSC_If_Available") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property IOFC_Compute_with_Inputted_Milk() As Boolean
            Get
                Return CType(Me("IOFC_Compute_with_Inputted_Milk"),Boolean)
            End Get
            Set
                Me("IOFC_Compute_with_Inputted_Milk") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("2000-01-01")>  _
        Public Property JALNENEX_Commercial_Feedbank_Last_Auto_Check() As Date
            Get
                Return CType(Me("JALNENEX_Commercial_Feedbank_Last_Auto_Check"),Date)
            End Get
            Set
                Me("JALNENEX_Commercial_Feedbank_Last_Auto_Check") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property JALNENEX_dotCattle_FolderPath() As String
            Get
                Return CType(Me("JALNENEX_dotCattle_FolderPath"),String)
            End Get
            Set
                Me("JALNENEX_dotCattle_FolderPath") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("2000-01-01")>  _
        Public Property JALNENEX_EU_Feeds_Feedbank_Last_Auto_Check() As Date
            Get
                Return CType(Me("JALNENEX_EU_Feeds_Feedbank_Last_Auto_Check"),Date)
            End Get
            Set
                Me("JALNENEX_EU_Feeds_Feedbank_Last_Auto_Check") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("2000-01-01")>  _
        Public Property JALNENEX_Feeds_Feedbank_Last_Auto_Check() As Date
            Get
                Return CType(Me("JALNENEX_Feeds_Feedbank_Last_Auto_Check"),Date)
            End Get
            Set
                Me("JALNENEX_Feeds_Feedbank_Last_Auto_Check") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("2000-01-01")>  _
        Public Property JALNENEX_Tropical_Feedbank_Last_Auto_Check() As Date
            Get
                Return CType(Me("JALNENEX_Tropical_Feedbank_Last_Auto_Check"),Date)
            End Get
            Set
                Me("JALNENEX_Tropical_Feedbank_Last_Auto_Check") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute(".")>  _
        Public Property Lab_Analysis_File_Decimal_Separator() As Char
            Get
                Return CType(Me("Lab_Analysis_File_Decimal_Separator"),Char)
            End Get
            Set
                Me("Lab_Analysis_File_Decimal_Separator") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("English")>  _
        Public Property Language() As String
            Get
                Return CType(Me("Language"),String)
            End Get
            Set
                Me("Language") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property LastOpened() As String
            Get
                Return CType(Me("LastOpened"),String)
            End Get
            Set
                Me("LastOpened") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("2000-01-01")>  _
        Public Property LastUpdateCheck() As Date
            Get
                Return CType(Me("LastUpdateCheck"),Date)
            End Get
            Set
                Me("LastUpdateCheck") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property LG_Default_RO_Template() As String
            Get
                Return CType(Me("LG_Default_RO_Template"),String)
            End Get
            Set
                Me("LG_Default_RO_Template") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property LinearOpt_NEW() As Boolean
            Get
                Return CType(Me("LinearOpt_NEW"),Boolean)
            End Get
            Set
                Me("LinearOpt_NEW") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property LinearOptNew_UseBaseRecipe() As Boolean
            Get
                Return CType(Me("LinearOptNew_UseBaseRecipe"),Boolean)
            End Get
            Set
                Me("LinearOptNew_UseBaseRecipe") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property LS_Default_RO_Template() As String
            Get
                Return CType(Me("LS_Default_RO_Template"),String)
            End Get
            Set
                Me("LS_Default_RO_Template") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("800, 600")>  _
        Public Property Management_Console_Size() As Global.System.Drawing.Size
            Get
                Return CType(Me("Management_Console_Size"),Global.System.Drawing.Size)
            End Get
            Set
                Me("Management_Console_Size") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property Metric() As Boolean
            Get
                Return CType(Me("Metric"),Boolean)
            End Get
            Set
                Me("Metric") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property MilkPrice_cwt() As Boolean
            Get
                Return CType(Me("MilkPrice_cwt"),Boolean)
            End Get
            Set
                Me("MilkPrice_cwt") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property MilkPrice_Minor_Currency() As Boolean
            Get
                Return CType(Me("MilkPrice_Minor_Currency"),Boolean)
            End Get
            Set
                Me("MilkPrice_Minor_Currency") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("¢")>  _
        Public Property MinorCurrencyUnits() As String
            Get
                Return CType(Me("MinorCurrencyUnits"),String)
            End Get
            Set
                Me("MinorCurrencyUnits") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0.0000")>  _
        Public Property MinVitDecimalStr() As String
            Get
                Return CType(Me("MinVitDecimalStr"),String)
            End Get
            Set
                Me("MinVitDecimalStr") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Mix_Reports_Exclude_Zero_Inclusion_Feeds() As Boolean
            Get
                Return CType(Me("Mix_Reports_Exclude_Zero_Inclusion_Feeds"),Boolean)
            End Get
            Set
                Me("Mix_Reports_Exclude_Zero_Inclusion_Feeds") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property Mixes_Optimizer_Basis() As Integer
            Get
                Return CType(Me("Mixes_Optimizer_Basis"),Integer)
            End Get
            Set
                Me("Mixes_Optimizer_Basis") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Mixes_Screen_New_Version() As Boolean
            Get
                Return CType(Me("Mixes_Screen_New_Version"),Boolean)
            End Get
            Set
                Me("Mixes_Screen_New_Version") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Mixes_Screen_Outputs_AsFed_Basis() As Boolean
            Get
                Return CType(Me("Mixes_Screen_Outputs_AsFed_Basis"),Boolean)
            End Get
            Set
                Me("Mixes_Screen_Outputs_AsFed_Basis") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Mixes_Show_Opt_FCs_AF() As Boolean
            Get
                Return CType(Me("Mixes_Show_Opt_FCs_AF"),Boolean)
            End Get
            Set
                Me("Mixes_Show_Opt_FCs_AF") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Mixes_Show_Opt_FCs_DM() As Boolean
            Get
                Return CType(Me("Mixes_Show_Opt_FCs_DM"),Boolean)
            End Get
            Set
                Me("Mixes_Show_Opt_FCs_DM") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Mixes_Show_Snapshot_Columns() As Boolean
            Get
                Return CType(Me("Mixes_Show_Snapshot_Columns"),Boolean)
            End Get
            Set
                Me("Mixes_Show_Snapshot_Columns") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property MixesDisclaimer() As String
            Get
                Return CType(Me("MixesDisclaimer"),String)
            End Get
            Set
                Me("MixesDisclaimer") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("10")>  _
        Public Property MixOptimizer_NumSteps() As Integer
            Get
                Return CType(Me("MixOptimizer_NumSteps"),Integer)
            End Get
            Set
                Me("MixOptimizer_NumSteps") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property MO_Template_Designer_Screen_Location() As Global.System.Drawing.Point
            Get
                Return CType(Me("MO_Template_Designer_Screen_Location"),Global.System.Drawing.Point)
            End Get
            Set
                Me("MO_Template_Designer_Screen_Location") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property MO_Template_Designer_Screen_Size() As Global.System.Drawing.Size
            Get
                Return CType(Me("MO_Template_Designer_Screen_Size"),Global.System.Drawing.Size)
            End Get
            Set
                Me("MO_Template_Designer_Screen_Size") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property MVA_kp_Switch() As Boolean
            Get
                Return CType(Me("MVA_kp_Switch"),Boolean)
            End Get
            Set
                Me("MVA_kp_Switch") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("5")>  _
        Public Property Num_Batch_Report_Columns() As Integer
            Get
                Return CType(Me("Num_Batch_Report_Columns"),Integer)
            End Get
            Set
                Me("Num_Batch_Report_Columns") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("AliceBlue")>  _
        Public Property OddRowColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("OddRowColor"),Global.System.Drawing.Color)
            End Get
            Set
                Me("OddRowColor") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Opt_Show_Shadow_Prices() As Boolean
            Get
                Return CType(Me("Opt_Show_Shadow_Prices"),Boolean)
            End Get
            Set
                Me("Opt_Show_Shadow_Prices") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("2.5")>  _
        Public Property Optimizer_Sensitivity() As Single
            Get
                Return CType(Me("Optimizer_Sensitivity"),Single)
            End Get
            Set
                Me("Optimizer_Sensitivity") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Microsoft Sans Serif, 7.8pt")>  _
        Public Property ProgramFont() As Global.System.Drawing.Font
            Get
                Return CType(Me("ProgramFont"),Global.System.Drawing.Font)
            End Get
            Set
                Me("ProgramFont") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property PrtPoolsTabOption() As String
            Get
                Return CType(Me("PrtPoolsTabOption"),String)
            End Get
            Set
                Me("PrtPoolsTabOption") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Ration_Shots_Single_Grid() As Boolean
            Get
                Return CType(Me("Ration_Shots_Single_Grid"),Boolean)
            End Get
            Set
                Me("Ration_Shots_Single_Grid") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("25")>  _
        Public Property Recipes_Grid_Max_Feed_Length() As Integer
            Get
                Return CType(Me("Recipes_Grid_Max_Feed_Length"),Integer)
            End Get
            Set
                Me("Recipes_Grid_Max_Feed_Length") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property Recipes_Ration_Shot_Dialog() As Boolean
            Get
                Return CType(Me("Recipes_Ration_Shot_Dialog"),Boolean)
            End Get
            Set
                Me("Recipes_Ration_Shot_Dialog") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("300")>  _
        Public Property Recipes_Screen_Splitter_Distance() As Integer
            Get
                Return CType(Me("Recipes_Screen_Splitter_Distance"),Integer)
            End Get
            Set
                Me("Recipes_Screen_Splitter_Distance") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property Recipes_Show_Cost_Column() As Boolean
            Get
                Return CType(Me("Recipes_Show_Cost_Column"),Boolean)
            End Get
            Set
                Me("Recipes_Show_Cost_Column") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property Recipes_Show_Toolbar() As Boolean
            Get
                Return CType(Me("Recipes_Show_Toolbar"),Boolean)
            End Get
            Set
                Me("Recipes_Show_Toolbar") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Reconcile_Company_Feedbanks() As Boolean
            Get
                Return CType(Me("Reconcile_Company_Feedbanks"),Boolean)
            End Get
            Set
                Me("Reconcile_Company_Feedbanks") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property ReportFooter() As String
            Get
                Return CType(Me("ReportFooter"),String)
            End Get
            Set
                Me("ReportFooter") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property ReportHeader() As String
            Get
                Return CType(Me("ReportHeader"),String)
            End Get
            Set
                Me("ReportHeader") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property Reports_Zoom_2() As Integer
            Get
                Return CType(Me("Reports_Zoom_2"),Integer)
            End Get
            Set
                Me("Reports_Zoom_2") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property SecondaryCompanyID_Hash() As String
            Get
                Return CType(Me("SecondaryCompanyID_Hash"),String)
            End Get
            Set
                Me("SecondaryCompanyID_Hash") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property Set_Optimizer_FCs_DM_Basis() As Boolean
            Get
                Return CType(Me("Set_Optimizer_FCs_DM_Basis"),Boolean)
            End Get
            Set
                Me("Set_Optimizer_FCs_DM_Basis") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("100")>  _
        Public Property Set_Optimizer_FCs_Factor() As Single
            Get
                Return CType(Me("Set_Optimizer_FCs_Factor"),Single)
            End Get
            Set
                Me("Set_Optimizer_FCs_Factor") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Sheep_and_Goats_Available() As Boolean
            Get
                Return CType(Me("Sheep_and_Goats_Available"),Boolean)
            End Get
            Set
                Me("Sheep_and_Goats_Available") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property SheepGoats_Screen_Location() As Global.System.Drawing.Point
            Get
                Return CType(Me("SheepGoats_Screen_Location"),Global.System.Drawing.Point)
            End Get
            Set
                Me("SheepGoats_Screen_Location") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1284, 591")>  _
        Public Property SheepGoats_Screen_Size() As Global.System.Drawing.Size
            Get
                Return CType(Me("SheepGoats_Screen_Size"),Global.System.Drawing.Size)
            End Get
            Set
                Me("SheepGoats_Screen_Size") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Normal")>  _
        Public Property SheepGoats_Screen_Window_State() As Global.System.Windows.Forms.FormWindowState
            Get
                Return CType(Me("SheepGoats_Screen_Window_State"),Global.System.Windows.Forms.FormWindowState)
            End Get
            Set
                Me("SheepGoats_Screen_Window_State") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property Show_Additives() As Boolean
            Get
                Return CType(Me("Show_Additives"),Boolean)
            End Get
            Set
                Me("Show_Additives") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property Show_AminoAcids() As Boolean
            Get
                Return CType(Me("Show_AminoAcids"),Boolean)
            End Get
            Set
                Me("Show_AminoAcids") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property Show_Calf_Liquid_Feed_Warning() As Boolean
            Get
                Return CType(Me("Show_Calf_Liquid_Feed_Warning"),Boolean)
            End Get
            Set
                Me("Show_Calf_Liquid_Feed_Warning") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property Show_CommonEdits() As Boolean
            Get
                Return CType(Me("Show_CommonEdits"),Boolean)
            End Get
            Set
                Me("Show_CommonEdits") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Show_Complete_FeedIDs() As Boolean
            Get
                Return CType(Me("Show_Complete_FeedIDs"),Boolean)
            End Get
            Set
                Me("Show_Complete_FeedIDs") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property Show_DefaultJalnenex() As Boolean
            Get
                Return CType(Me("Show_DefaultJalnenex"),Boolean)
            End Get
            Set
                Me("Show_DefaultJalnenex") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Show_dNDF_Inputs() As Boolean
            Get
                Return CType(Me("Show_dNDF_Inputs"),Boolean)
            End Get
            Set
                Me("Show_dNDF_Inputs") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property Show_Fat_Model_Inputs() As Boolean
            Get
                Return CType(Me("Show_Fat_Model_Inputs"),Boolean)
            End Get
            Set
                Me("Show_Fat_Model_Inputs") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property Show_FattyAcids() As Boolean
            Get
                Return CType(Me("Show_FattyAcids"),Boolean)
            End Get
            Set
                Me("Show_FattyAcids") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property Show_FBW_Variables() As Boolean
            Get
                Return CType(Me("Show_FBW_Variables"),Boolean)
            End Get
            Set
                Me("Show_FBW_Variables") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Show_Feed_Price_Column_on_Custom_Reports() As Boolean
            Get
                Return CType(Me("Show_Feed_Price_Column_on_Custom_Reports"),Boolean)
            End Get
            Set
                Me("Show_Feed_Price_Column_on_Custom_Reports") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property Show_GeneralInfo() As Boolean
            Get
                Return CType(Me("Show_GeneralInfo"),Boolean)
            End Get
            Set
                Me("Show_GeneralInfo") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property Show_IntestinalDigestibilities() As Boolean
            Get
                Return CType(Me("Show_IntestinalDigestibilities"),Boolean)
            End Get
            Set
                Me("Show_IntestinalDigestibilities") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property Show_LabInfo() As Boolean
            Get
                Return CType(Me("Show_LabInfo"),Boolean)
            End Get
            Set
                Me("Show_LabInfo") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property Show_MinVit() As Boolean
            Get
                Return CType(Me("Show_MinVit"),Boolean)
            End Get
            Set
                Me("Show_MinVit") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property Show_MinVit_BioAvailabilities() As Boolean
            Get
                Return CType(Me("Show_MinVit_BioAvailabilities"),Boolean)
            End Get
            Set
                Me("Show_MinVit_BioAvailabilities") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Show_Mixes_Per_AF() As Boolean
            Get
                Return CType(Me("Show_Mixes_Per_AF"),Boolean)
            End Get
            Set
                Me("Show_Mixes_Per_AF") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property Show_Mixes_Per_DM() As Boolean
            Get
                Return CType(Me("Show_Mixes_Per_DM"),Boolean)
            End Get
            Set
                Me("Show_Mixes_Per_DM") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property Show_OptDefaults() As Boolean
            Get
                Return CType(Me("Show_OptDefaults"),Boolean)
            End Get
            Set
                Me("Show_OptDefaults") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Show_Outputs_Capture() As Boolean
            Get
                Return CType(Me("Show_Outputs_Capture"),Boolean)
            End Get
            Set
                Me("Show_Outputs_Capture") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property Show_Rates() As Boolean
            Get
                Return CType(Me("Show_Rates"),Boolean)
            End Get
            Set
                Me("Show_Rates") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Show_Recipes_Amt_AF() As Boolean
            Get
                Return CType(Me("Show_Recipes_Amt_AF"),Boolean)
            End Get
            Set
                Me("Show_Recipes_Amt_AF") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property Show_Recipes_Amt_DM() As Boolean
            Get
                Return CType(Me("Show_Recipes_Amt_DM"),Boolean)
            End Get
            Set
                Me("Show_Recipes_Amt_DM") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Show_Recipes_Per_AF() As Boolean
            Get
                Return CType(Me("Show_Recipes_Per_AF"),Boolean)
            End Get
            Set
                Me("Show_Recipes_Per_AF") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property Show_Recipes_Per_DM() As Boolean
            Get
                Return CType(Me("Show_Recipes_Per_DM"),Boolean)
            End Get
            Set
                Me("Show_Recipes_Per_DM") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Show_SBW_Variables() As Boolean
            Get
                Return CType(Me("Show_SBW_Variables"),Boolean)
            End Get
            Set
                Me("Show_SBW_Variables") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Show_Version_4_0_Special_Message() As Boolean
            Get
                Return CType(Me("Show_Version_4_0_Special_Message"),Boolean)
            End Get
            Set
                Me("Show_Version_4_0_Special_Message") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Show_Version_4_10_Special_Message() As Boolean
            Get
                Return CType(Me("Show_Version_4_10_Special_Message"),Boolean)
            End Get
            Set
                Me("Show_Version_4_10_Special_Message") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property Show_Version_4_11_Special_Message() As Boolean
            Get
                Return CType(Me("Show_Version_4_11_Special_Message"),Boolean)
            End Get
            Set
                Me("Show_Version_4_11_Special_Message") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Show_Version_4_1_Special_Message() As Boolean
            Get
                Return CType(Me("Show_Version_4_1_Special_Message"),Boolean)
            End Get
            Set
                Me("Show_Version_4_1_Special_Message") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Show_Version_4_5_1_Special_Message() As Boolean
            Get
                Return CType(Me("Show_Version_4_5_1_Special_Message"),Boolean)
            End Get
            Set
                Me("Show_Version_4_5_1_Special_Message") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Show_Version_4_5_Special_Message() As Boolean
            Get
                Return CType(Me("Show_Version_4_5_Special_Message"),Boolean)
            End Get
            Set
                Me("Show_Version_4_5_Special_Message") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Show_Version_4_6_Special_Message() As Boolean
            Get
                Return CType(Me("Show_Version_4_6_Special_Message"),Boolean)
            End Get
            Set
                Me("Show_Version_4_6_Special_Message") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Show_Version_4_7_Special_Message() As Boolean
            Get
                Return CType(Me("Show_Version_4_7_Special_Message"),Boolean)
            End Get
            Set
                Me("Show_Version_4_7_Special_Message") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Show_Version_4_8_Special_Message() As Boolean
            Get
                Return CType(Me("Show_Version_4_8_Special_Message"),Boolean)
            End Get
            Set
                Me("Show_Version_4_8_Special_Message") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Show_Version_4_9_Special_Message() As Boolean
            Get
                Return CType(Me("Show_Version_4_9_Special_Message"),Boolean)
            End Get
            Set
                Me("Show_Version_4_9_Special_Message") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property ShowRationResultsReportStatus() As Boolean
            Get
                Return CType(Me("ShowRationResultsReportStatus"),Boolean)
            End Get
            Set
                Me("ShowRationResultsReportStatus") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property ShowROSafeMinMaxValues() As Boolean
            Get
                Return CType(Me("ShowROSafeMinMaxValues"),Boolean)
            End Get
            Set
                Me("ShowROSafeMinMaxValues") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property ShowROWarningSettings() As Boolean
            Get
                Return CType(Me("ShowROWarningSettings"),Boolean)
            End Get
            Set
                Me("ShowROWarningSettings") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property ShowStatusBar() As Boolean
            Get
                Return CType(Me("ShowStatusBar"),Boolean)
            End Get
            Set
                Me("ShowStatusBar") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property ShowToolbar() As Boolean
            Get
                Return CType(Me("ShowToolbar"),Boolean)
            End Get
            Set
                Me("ShowToolbar") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Signature_New_Reports() As Boolean
            Get
                Return CType(Me("Signature_New_Reports"),Boolean)
            End Get
            Set
                Me("Signature_New_Reports") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property SpecAnalysisTool_Location() As Global.System.Drawing.Point
            Get
                Return CType(Me("SpecAnalysisTool_Location"),Global.System.Drawing.Point)
            End Get
            Set
                Me("SpecAnalysisTool_Location") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property SpecAnalysisTool_Show_Snapshot_Columns() As Boolean
            Get
                Return CType(Me("SpecAnalysisTool_Show_Snapshot_Columns"),Boolean)
            End Get
            Set
                Me("SpecAnalysisTool_Show_Snapshot_Columns") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property SpecAnalysisTool_Size() As Global.System.Drawing.Size
            Get
                Return CType(Me("SpecAnalysisTool_Size"),Global.System.Drawing.Size)
            End Get
            Set
                Me("SpecAnalysisTool_Size") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property TagAltIDs_Screen_Location() As Global.System.Drawing.Point
            Get
                Return CType(Me("TagAltIDs_Screen_Location"),Global.System.Drawing.Point)
            End Get
            Set
                Me("TagAltIDs_Screen_Location") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("760, 460")>  _
        Public Property TagAltIDs_Screen_Size() As Global.System.Drawing.Size
            Get
                Return CType(Me("TagAltIDs_Screen_Size"),Global.System.Drawing.Size)
            End Get
            Set
                Me("TagAltIDs_Screen_Size") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Test_Settings() As String
            Get
                Return CType(Me("Test_Settings"),String)
            End Get
            Set
                Me("Test_Settings") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Use_Calibrate() As Boolean
            Get
                Return CType(Me("Use_Calibrate"),Boolean)
            End Get
            Set
                Me("Use_Calibrate") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Use_DMT() As Boolean
            Get
                Return CType(Me("Use_DMT"),Boolean)
            End Get
            Set
                Me("Use_DMT") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property UseDisclaimer() As Boolean
            Get
                Return CType(Me("UseDisclaimer"),Boolean)
            End Get
            Set
                Me("UseDisclaimer") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property UseLogos() As Boolean
            Get
                Return CType(Me("UseLogos"),Boolean)
            End Get
            Set
                Me("UseLogos") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property UseMixesDisclaimer() As Boolean
            Get
                Return CType(Me("UseMixesDisclaimer"),Boolean)
            End Get
            Set
                Me("UseMixesDisclaimer") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property UserAddress() As String
            Get
                Return CType(Me("UserAddress"),String)
            End Get
            Set
                Me("UserAddress") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property UserAddress2() As String
            Get
                Return CType(Me("UserAddress2"),String)
            End Get
            Set
                Me("UserAddress2") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property UserCity() As String
            Get
                Return CType(Me("UserCity"),String)
            End Get
            Set
                Me("UserCity") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property UserCountry() As String
            Get
                Return CType(Me("UserCountry"),String)
            End Get
            Set
                Me("UserCountry") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property UseRegionalSettings() As Boolean
            Get
                Return CType(Me("UseRegionalSettings"),Boolean)
            End Get
            Set
                Me("UseRegionalSettings") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property UserEmail() As String
            Get
                Return CType(Me("UserEmail"),String)
            End Get
            Set
                Me("UserEmail") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property UserFax() As String
            Get
                Return CType(Me("UserFax"),String)
            End Get
            Set
                Me("UserFax") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property UserID() As String
            Get
                Return CType(Me("UserID"),String)
            End Get
            Set
                Me("UserID") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property UserName() As String
            Get
                Return CType(Me("UserName"),String)
            End Get
            Set
                Me("UserName") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property UserPhone() As String
            Get
                Return CType(Me("UserPhone"),String)
            End Get
            Set
                Me("UserPhone") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("2000-01-01")>  _
        Public Property Users_Guide_Last_Auto_Check() As Date
            Get
                Return CType(Me("Users_Guide_Last_Auto_Check"),Date)
            End Get
            Set
                Me("Users_Guide_Last_Auto_Check") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property UserState() As String
            Get
                Return CType(Me("UserState"),String)
            End Get
            Set
                Me("UserState") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property UserZip() As String
            Get
                Return CType(Me("UserZip"),String)
            End Get
            Set
                Me("UserZip") = value
            End Set
        End Property
    End Class
End Namespace

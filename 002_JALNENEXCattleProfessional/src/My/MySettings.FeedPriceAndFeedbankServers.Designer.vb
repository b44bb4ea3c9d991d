Option Strict On
Option Explicit On

Namespace My

    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property MyFeedbanks_Show_JALNENEX_Feedbank() As Boolean
            Get
                Return CType(Me("MyFeedbanks_Show_JALNENEX_Feedbank"),Boolean)
            End Get
            Set
                Me("MyFeedbanks_Show_JALNENEX_Feedbank") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property Recipes_Screen_Excluded_Tabs() As Long
            Get
                Return CType(Me("Recipes_Screen_Excluded_Tabs"),Long)
            End Get
            Set
                Me("Recipes_Screen_Excluded_Tabs") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property Ration_Tab_Excluded_Tabs() As Long
            Get
                Return CType(Me("Ration_Tab_Excluded_Tabs"),Long)
            End Get
            Set
                Me("Ration_Tab_Excluded_Tabs") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property Reports_Excluded() As Long
            Get
                Return CType(Me("Reports_Excluded"),Long)
            End Get
            Set
                Me("Reports_Excluded") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Custom Reports")>  _
        Public Property Custom_Reports_Label() As String
            Get
                Return CType(Me("Custom_Reports_Label"),String)
            End Get
            Set
                Me("Custom_Reports_Label") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property Show_Custom_Reports_Button() As Boolean
            Get
                Return CType(Me("Show_Custom_Reports_Button"),Boolean)
            End Get
            Set
                Me("Show_Custom_Reports_Button") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property SettingsFileGenerator_Location() As Global.System.Drawing.Point
            Get
                Return CType(Me("SettingsFileGenerator_Location"),Global.System.Drawing.Point)
            End Get
            Set
                Me("SettingsFileGenerator_Location") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("800, 600")>  _
        Public Property SettingsFileGenerator_Size() As Global.System.Drawing.Size
            Get
                Return CType(Me("SettingsFileGenerator_Size"),Global.System.Drawing.Size)
            End Get
            Set
                Me("SettingsFileGenerator_Size") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Multiple_Recipe_Screens() As Boolean
            Get
                Return CType(Me("Multiple_Recipe_Screens"),Boolean)
            End Get
            Set
                Me("Multiple_Recipe_Screens") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property FeedNotes_Location() As Global.System.Drawing.Point
            Get
                Return CType(Me("FeedNotes_Location"),Global.System.Drawing.Point)
            End Get
            Set
                Me("FeedNotes_Location") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("800, 600")>  _
        Public Property FeedNotes_Size() As Global.System.Drawing.Size
            Get
                Return CType(Me("FeedNotes_Size"),Global.System.Drawing.Size)
            End Get
            Set
                Me("FeedNotes_Size") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property FeedSheetNotes_IncludeInReport() As Boolean
            Get
                Return CType(Me("FeedSheetNotes_IncludeInReport"),Boolean)
            End Get
            Set
                Me("FeedSheetNotes_IncludeInReport") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property ScreenViewingOptions_Location() As Global.System.Drawing.Point
            Get
                Return CType(Me("ScreenViewingOptions_Location"),Global.System.Drawing.Point)
            End Get
            Set
                Me("ScreenViewingOptions_Location") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("800, 600")>  _
        Public Property ScreenViewingOptions_Size() As Global.System.Drawing.Size
            Get
                Return CType(Me("ScreenViewingOptions_Size"),Global.System.Drawing.Size)
            End Get
            Set
                Me("ScreenViewingOptions_Size") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Feeds_FBs_Show_Mill_ID() As Boolean
            Get
                Return CType(Me("Feeds_FBs_Show_Mill_ID"),Boolean)
            End Get
            Set
                Me("Feeds_FBs_Show_Mill_ID") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property Recipes_Toolbar_Excluded_Buttons() As Long
            Get
                Return CType(Me("Recipes_Toolbar_Excluded_Buttons"),Long)
            End Get
            Set
                Me("Recipes_Toolbar_Excluded_Buttons") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property SFG_Access() As Boolean
            Get
                Return CType(Me("SFG_Access"),Boolean)
            End Get
            Set
                Me("SFG_Access") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Show_Version_3_4_7_0_Special_Message() As Boolean
            Get
                Return CType(Me("Show_Version_3_4_7_0_Special_Message"),Boolean)
            End Get
            Set
                Me("Show_Version_3_4_7_0_Special_Message") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Show_TabularValues() As Boolean
            Get
                Return CType(Me("Show_TabularValues"),Boolean)
            End Get
            Set
                Me("Show_TabularValues") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Show_Mycotoxins() As Boolean
            Get
                Return CType(Me("Show_Mycotoxins"),Boolean)
            End Get
            Set
                Me("Show_Mycotoxins") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Show_Other() As Boolean
            Get
                Return CType(Me("Show_Other"),Boolean)
            End Get
            Set
                Me("Show_Other") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Mycotoxins_Report_Selected() As Boolean
            Get
                Return CType(Me("Mycotoxins_Report_Selected"),Boolean)
            End Get
            Set
                Me("Mycotoxins_Report_Selected") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("800, 600")>  _
        Public Property MET_Designer_Screen_Size() As Global.System.Drawing.Size
            Get
                Return CType(Me("MET_Designer_Screen_Size"),Global.System.Drawing.Size)
            End Get
            Set
                Me("MET_Designer_Screen_Size") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property MET_Designer_Screen_Location() As Global.System.Drawing.Point
            Get
                Return CType(Me("MET_Designer_Screen_Location"),Global.System.Drawing.Point)
            End Get
            Set
                Me("MET_Designer_Screen_Location") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Ration_Report_Selected() As Boolean
            Get
                Return CType(Me("Ration_Report_Selected"),Boolean)
            End Get
            Set
                Me("Ration_Report_Selected") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("4")>  _
        Public Property dNDF_x_Lag() As Single
            Get
                Return CType(Me("dNDF_x_Lag"),Single)
            End Get
            Set
                Me("dNDF_x_Lag") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property CattleInputs_Show_Period_Dates() As Boolean
            Get
                Return CType(Me("CattleInputs_Show_Period_Dates"),Boolean)
            End Get
            Set
                Me("CattleInputs_Show_Period_Dates") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("800, 600")>  _
        Public Property All_In_One_Screen_Size() As Global.System.Drawing.Size
            Get
                Return CType(Me("All_In_One_Screen_Size"),Global.System.Drawing.Size)
            End Get
            Set
                Me("All_In_One_Screen_Size") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property All_In_One_Screen_Location() As Global.System.Drawing.Point
            Get
                Return CType(Me("All_In_One_Screen_Location"),Global.System.Drawing.Point)
            End Get
            Set
                Me("All_In_One_Screen_Location") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property All_In_One_Group_Feeds_Splitter_Expanded() As Boolean
            Get
                Return CType(Me("All_In_One_Group_Feeds_Splitter_Expanded"),Boolean)
            End Get
            Set
                Me("All_In_One_Group_Feeds_Splitter_Expanded") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property All_In_One_Farm_Locations_Splitter_Expanded() As String
            Get
                Return CType(Me("All_In_One_Farm_Locations_Splitter_Expanded"),String)
            End Get
            Set
                Me("All_In_One_Farm_Locations_Splitter_Expanded") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("500")>  _
        Public Property All_In_One_Group_Feeds_Panel_Width() As Integer
            Get
                Return CType(Me("All_In_One_Group_Feeds_Panel_Width"),Integer)
            End Get
            Set
                Me("All_In_One_Group_Feeds_Panel_Width") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("400")>  _
        Public Property All_In_One_Farm_Locations_Panel_Height() As Integer
            Get
                Return CType(Me("All_In_One_Farm_Locations_Panel_Height"),Integer)
            End Get
            Set
                Me("All_In_One_Farm_Locations_Panel_Height") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property All_In_One_Ration_Inputs_Splitter_Expanded() As Boolean
            Get
                Return CType(Me("All_In_One_Ration_Inputs_Splitter_Expanded"),Boolean)
            End Get
            Set
                Me("All_In_One_Ration_Inputs_Splitter_Expanded") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property All_In_One_DM_Basis() As Boolean
            Get
                Return CType(Me("All_In_One_DM_Basis"),Boolean)
            End Get
            Set
                Me("All_In_One_DM_Basis") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property Remove_Unused_Feeds__Exclude_Mix_Feeds() As Boolean
            Get
                Return CType(Me("Remove_Unused_Feeds__Exclude_Mix_Feeds"),Boolean)
            End Get
            Set
                Me("Remove_Unused_Feeds__Exclude_Mix_Feeds") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property Show_No_Recipes_Message() As Boolean
            Get
                Return CType(Me("Show_No_Recipes_Message"),Boolean)
            End Get
            Set
                Me("Show_No_Recipes_Message") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Show_Version_3_5_Special_Message() As Boolean
            Get
                Return CType(Me("Show_Version_3_5_Special_Message"),Boolean)
            End Get
            Set
                Me("Show_Version_3_5_Special_Message") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property JALNENEX_Feed_Analysis_Format() As Boolean
            Get
                Return CType(Me("JALNENEX_Feed_Analysis_Format"),Boolean)
            End Get
            Set
                Me("JALNENEX_Feed_Analysis_Format") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Other")>  _
        Public Property Lab_Normally_Worked_With() As String
            Get
                Return CType(Me("Lab_Normally_Worked_With"),String)
            End Get
            Set
                Me("Lab_Normally_Worked_With") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property FPs_Server_Address() As String
            Get
                Return CType(Me("FPs_Server_Address"),String)
            End Get
            Set
                Me("FPs_Server_Address") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property FPs_User_Name() As String
            Get
                Return CType(Me("FPs_User_Name"),String)
            End Get
            Set
                Me("FPs_User_Name") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property FPs_Password() As String
            Get
                Return CType(Me("FPs_Password"),String)
            End Get
            Set
                Me("FPs_Password") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("ftp.reports.example")>  _
        Public Property Reports_Server_Address() As String
            Get
                Return CType(Me("Reports_Server_Address"),String)
            End Get
            Set
                Me("Reports_Server_Address") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("reports.user@reports.example")>  _
        Public Property Reports_User_Name() As String
            Get
                Return CType(Me("Reports_User_Name"),String)
            End Get
            Set
                Me("Reports_User_Name") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("FTP_PASSWORD_PLACEHOLDER")>  _
        Public Property Reports_Password() As String
            Get
                Return CType(Me("Reports_Password"),String)
            End Get
            Set
                Me("Reports_Password") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property FPs_File_Name() As String
            Get
                Return CType(Me("FPs_File_Name"),String)
            End Get
            Set
                Me("FPs_File_Name") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
        Public Property FPs_Check_Num_Days() As Integer
            Get
                Return CType(Me("FPs_Check_Num_Days"),Integer)
            End Get
            Set
                Me("FPs_Check_Num_Days") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1900-01-01")>  _
        Public Property FPs_Last_Date_Checked() As Date
            Get
                Return CType(Me("FPs_Last_Date_Checked"),Date)
            End Get
            Set
                Me("FPs_Last_Date_Checked") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("FULL")>  _
        Public Property FPs_Change_Notification() As String
            Get
                Return CType(Me("FPs_Change_Notification"),String)
            End Get
            Set
                Me("FPs_Change_Notification") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("800, 600")>  _
        Public Property FPs_Reconcile_Screen_Size() As Global.System.Drawing.Size
            Get
                Return CType(Me("FPs_Reconcile_Screen_Size"),Global.System.Drawing.Size)
            End Get
            Set
                Me("FPs_Reconcile_Screen_Size") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property FPs_Reconcile_Screen_Location() As Global.System.Drawing.Point
            Get
                Return CType(Me("FPs_Reconcile_Screen_Location"),Global.System.Drawing.Point)
            End Get
            Set
                Me("FPs_Reconcile_Screen_Location") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("CONFIRM_SIMPLE")>  _
        Public Property FPs_Reconcile_Type() As String
            Get
                Return CType(Me("FPs_Reconcile_Type"),String)
            End Get
            Set
                Me("FPs_Reconcile_Type") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Feedbanks_Server_Address() As String
            Get
                Return CType(Me("Feedbanks_Server_Address"),String)
            End Get
            Set
                Me("Feedbanks_Server_Address") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Feedbanks_User_Name() As String
            Get
                Return CType(Me("Feedbanks_User_Name"),String)
            End Get
            Set
                Me("Feedbanks_User_Name") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Feedbanks_Password() As String
            Get
                Return CType(Me("Feedbanks_Password"),String)
            End Get
            Set
                Me("Feedbanks_Password") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Feedbanks_FTP_List() As String
            Get
                Return CType(Me("Feedbanks_FTP_List"),String)
            End Get
            Set
                Me("Feedbanks_FTP_List") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
        Public Property Feedbanks_Check_Num_Days() As Integer
            Get
                Return CType(Me("Feedbanks_Check_Num_Days"),Integer)
            End Get
            Set
                Me("Feedbanks_Check_Num_Days") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property FPs_Directory() As String
            Get
                Return CType(Me("FPs_Directory"),String)
            End Get
            Set
                Me("FPs_Directory") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Feedbanks_Directory() As String
            Get
                Return CType(Me("Feedbanks_Directory"),String)
            End Get
            Set
                Me("Feedbanks_Directory") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("2000-01-01")>  _
        Public Property Feedbanks_Last_Date_Checked() As Date
            Get
                Return CType(Me("Feedbanks_Last_Date_Checked"),Date)
            End Get
            Set
                Me("Feedbanks_Last_Date_Checked") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property CompAnalysisRep_Show_ConstituentFeeds() As Boolean
            Get
                Return CType(Me("CompAnalysisRep_Show_ConstituentFeeds"),Boolean)
            End Get
            Set
                Me("CompAnalysisRep_Show_ConstituentFeeds") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property CompAnalysisRep_Show_SourceIDs() As Boolean
            Get
                Return CType(Me("CompAnalysisRep_Show_SourceIDs"),Boolean)
            End Get
            Set
                Me("CompAnalysisRep_Show_SourceIDs") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property CompAnalysisRep_SortBy() As Integer
            Get
                Return CType(Me("CompAnalysisRep_SortBy"),Integer)
            End Get
            Set
                Me("CompAnalysisRep_SortBy") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property CompAnalysisRep_OrderBy() As Integer
            Get
                Return CType(Me("CompAnalysisRep_OrderBy"),Integer)
            End Get
            Set
                Me("CompAnalysisRep_OrderBy") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property CompAnalysisRep_AF_Amount() As Integer
            Get
                Return CType(Me("CompAnalysisRep_AF_Amount"),Integer)
            End Get
            Set
                Me("CompAnalysisRep_AF_Amount") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property CompAnalysisRep_Show_Feed_Costs() As Boolean
            Get
                Return CType(Me("CompAnalysisRep_Show_Feed_Costs"),Boolean)
            End Get
            Set
                Me("CompAnalysisRep_Show_Feed_Costs") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property CompAnalysisRep_Show_Nutrient_WAs() As Boolean
            Get
                Return CType(Me("CompAnalysisRep_Show_Nutrient_WAs"),Boolean)
            End Get
            Set
                Me("CompAnalysisRep_Show_Nutrient_WAs") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property CompAnalysisRep_Show_Notes() As Boolean
            Get
                Return CType(Me("CompAnalysisRep_Show_Notes"),Boolean)
            End Get
            Set
                Me("CompAnalysisRep_Show_Notes") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property FormMixReport_Show_Ingredient_Detail() As Boolean
            Get
                Return CType(Me("FormMixReport_Show_Ingredient_Detail"),Boolean)
            End Get
            Set
                Me("FormMixReport_Show_Ingredient_Detail") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property FormMixReport_SortBy() As Integer
            Get
                Return CType(Me("FormMixReport_SortBy"),Integer)
            End Get
            Set
                Me("FormMixReport_SortBy") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property FormMixReport_OrderBy() As Integer
            Get
                Return CType(Me("FormMixReport_OrderBy"),Integer)
            End Get
            Set
                Me("FormMixReport_OrderBy") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property FormMixReport_Show_Nutrient_Analysis() As Boolean
            Get
                Return CType(Me("FormMixReport_Show_Nutrient_Analysis"),Boolean)
            End Get
            Set
                Me("FormMixReport_Show_Nutrient_Analysis") = value
            End Set
        End Property
    End Class
End Namespace

Namespace My

    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property PalOpt_Adv_Min_Cost() As Boolean
            Get
                Return CType(Me("PalOpt_Adv_Min_Cost"),Boolean)
            End Get
            Set
                Me("PalOpt_Adv_Min_Cost") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property PalOpt_Adv_Max_IOFC() As Boolean
            Get
                Return CType(Me("PalOpt_Adv_Max_IOFC"),Boolean)
            End Get
            Set
                Me("PalOpt_Adv_Max_IOFC") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property FarmFeeds_View_Option_Simple() As Boolean
            Get
                Return CType(Me("FarmFeeds_View_Option_Simple"),Boolean)
            End Get
            Set
                Me("FarmFeeds_View_Option_Simple") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("""Non-Composite""")>  _
        Public Property FarmFeeds_FeedType() As String
            Get
                Return CType(Me("FarmFeeds_FeedType"),String)
            End Get
            Set
                Me("FarmFeeds_FeedType") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property FarmFeeds_Screen_Location() As Global.System.Drawing.Point
            Get
                Dim e As Object = Me("FarmFeeds_Screen_Location")
                If (e Is Nothing) Then
                    Return CType(Nothing,Global.System.Drawing.Point)
                Else
                    Return CType(e,Global.System.Drawing.Point)
                End If
            End Get
            Set
                Me("FarmFeeds_Screen_Location") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1777, 555")>  _
        Public Property FarmFeeds_Screen_Size() As Global.System.Drawing.Size
            Get
                Dim e As Object = Me("FarmFeeds_Screen_Size")
                If (e Is Nothing) Then
                    Return CType(Nothing,Global.System.Drawing.Size)
                Else
                    Return CType(e,Global.System.Drawing.Size)
                End If
            End Get
            Set
                Me("FarmFeeds_Screen_Size") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Normal")>  _
        Public Property FarmFeeds_Screen_Window_State() As Global.System.Windows.Forms.FormWindowState
            Get
                Return CType(Me("FarmFeeds_Screen_Window_State"),Global.System.Windows.Forms.FormWindowState)
            End Get
            Set
                Me("FarmFeeds_Screen_Window_State") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property JALNENEX_TESTING() As Boolean
            Get
                Return CType(Me("JALNENEX_TESTING"),Boolean)
            End Get
            Set
                Me("JALNENEX_TESTING") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property FeedbankMgr_Screen_Location() As Global.System.Drawing.Point
            Get
                Dim e As Object = Me("FeedbankMgr_Screen_Location")
                If (e Is Nothing) Then
                    Return CType(Nothing,Global.System.Drawing.Point)
                Else
                    Return CType(e,Global.System.Drawing.Point)
                End If
            End Get
            Set
                Me("FeedbankMgr_Screen_Location") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("900, 520")>  _
        Public Property FeedbankMgr_Screen_Size() As Global.System.Drawing.Size
            Get
                Dim e As Object = Me("FeedbankMgr_Screen_Size")
                If (e Is Nothing) Then
                    Return CType(Nothing,Global.System.Drawing.Size)
                Else
                    Return CType(e,Global.System.Drawing.Size)
                End If
            End Get
            Set
                Me("FeedbankMgr_Screen_Size") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Normal")>  _
        Public Property FeedbankMgr_Screen_Window_State() As Global.System.Windows.Forms.FormWindowState
            Get
                Return CType(Me("FeedbankMgr_Screen_Window_State"),Global.System.Windows.Forms.FormWindowState)
            End Get
            Set
                Me("FeedbankMgr_Screen_Window_State") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property FeedbankMgr_Source_A() As String
            Get
                Return CType(Me("FeedbankMgr_Source_A"),String)
            End Get
            Set
                Me("FeedbankMgr_Source_A") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property FeedbankMgr_Source_B() As String
            Get
                Return CType(Me("FeedbankMgr_Source_B"),String)
            End Get
            Set
                Me("FeedbankMgr_Source_B") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ActiveFeedbanks() As Global.System.Collections.Specialized.StringCollection
            Get
                Return CType(Me("ActiveFeedbanks"),Global.System.Collections.Specialized.StringCollection)
            End Get
            Set
                Me("ActiveFeedbanks") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property FarmFeeds_Import_Feeds_Open() As Boolean
            Get
                Return CType(Me("FarmFeeds_Import_Feeds_Open"),Boolean)
            End Get
            Set
                Me("FarmFeeds_Import_Feeds_Open") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property FeedbankMgr_Active_Feedbanks_Open() As Boolean
            Get
                Return CType(Me("FeedbankMgr_Active_Feedbanks_Open"),Boolean)
            End Get
            Set
                Me("FeedbankMgr_Active_Feedbanks_Open") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property Recipes_Confirm_Snapshot_Working_Transfer() As Boolean
            Get
                Return CType(Me("Recipes_Confirm_Snapshot_Working_Transfer"),Boolean)
            End Get
            Set
                Me("Recipes_Confirm_Snapshot_Working_Transfer") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Recipes_Show_Snapshot_Columns() As Boolean
            Get
                Return CType(Me("Recipes_Show_Snapshot_Columns"),Boolean)
            End Get
            Set
                Me("Recipes_Show_Snapshot_Columns") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Special_Version_File_Path() As String
            Get
                Return CType(Me("Special_Version_File_Path"),String)
            End Get
            Set
                Me("Special_Version_File_Path") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("2")>  _
        Public Property Reconcile_Default_Date() As Integer
            Get
                Return CType(Me("Reconcile_Default_Date"),Integer)
            End Get
            Set
                Me("Reconcile_Default_Date") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property Pred_DMI_Growing_Animal_Bias_Adjustment() As Boolean
            Get
                Return CType(Me("Pred_DMI_Growing_Animal_Bias_Adjustment"),Boolean)
            End Get
            Set
                Me("Pred_DMI_Growing_Animal_Bias_Adjustment") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Show_Version_3_4_Special_Message() As Boolean
            Get
                Return CType(Me("Show_Version_3_4_Special_Message"),Boolean)
            End Get
            Set
                Me("Show_Version_3_4_Special_Message") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property MultiGroupOpt_Screen_Location() As Global.System.Drawing.Point
            Get
                Dim e As Object = Me("MultiGroupOpt_Screen_Location")
                If (e Is Nothing) Then
                    Return CType(Nothing,Global.System.Drawing.Point)
                Else
                    Return CType(e,Global.System.Drawing.Point)
                End If
            End Get
            Set
                Me("MultiGroupOpt_Screen_Location") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("800, 600")>  _
        Public Property MultiGroupOpt_Screen_Size() As Global.System.Drawing.Size
            Get
                Dim e As Object = Me("MultiGroupOpt_Screen_Size")
                If (e Is Nothing) Then
                    Return CType(Nothing,Global.System.Drawing.Size)
                Else
                    Return CType(e,Global.System.Drawing.Size)
                End If
            End Get
            Set
                Me("MultiGroupOpt_Screen_Size") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Normal")>  _
        Public Property MultiGroupOpt_Window_State() As Global.System.Windows.Forms.FormWindowState
            Get
                Return CType(Me("MultiGroupOpt_Window_State"),Global.System.Windows.Forms.FormWindowState)
            End Get
            Set
                Me("MultiGroupOpt_Window_State") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Show_Version_3_4_3_0_Special_Message() As Boolean
            Get
                Return CType(Me("Show_Version_3_4_3_0_Special_Message"),Boolean)
            End Get
            Set
                Me("Show_Version_3_4_3_0_Special_Message") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Show_Version_3_4_3_Special_Message() As Boolean
            Get
                Return CType(Me("Show_Version_3_4_3_Special_Message"),Boolean)
            End Get
            Set
                Me("Show_Version_3_4_3_Special_Message") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property JALNENEX_Testing_Mode() As Boolean
            Get
                Return CType(Me("JALNENEX_Testing_Mode"),Boolean)
            End Get
            Set
                Me("JALNENEX_Testing_Mode") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property Auto_Save() As Boolean
            Get
                Return CType(Me("Auto_Save"),Boolean)
            End Get
            Set
                Me("Auto_Save") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Last_Farm_File_Path() As String
            Get
                Return CType(Me("Last_Farm_File_Path"),String)
            End Get
            Set
                Me("Last_Farm_File_Path") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property Confirm_Farm_File_Save() As Boolean
            Get
                Return CType(Me("Confirm_Farm_File_Save"),Boolean)
            End Get
            Set
                Me("Confirm_Farm_File_Save") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property Save_Reminder_On_Program_Exit() As Boolean
            Get
                Return CType(Me("Save_Reminder_On_Program_Exit"),Boolean)
            End Get
            Set
                Me("Save_Reminder_On_Program_Exit") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Signature_Path() As String
            Get
                Return CType(Me("Signature_Path"),String)
            End Get
            Set
                Me("Signature_Path") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Signature_OPS() As Boolean
            Get
                Return CType(Me("Signature_OPS"),Boolean)
            End Get
            Set
                Me("Signature_OPS") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Signature_DietSummary() As Boolean
            Get
                Return CType(Me("Signature_DietSummary"),Boolean)
            End Get
            Set
                Me("Signature_DietSummary") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Signature_QuickCostsSummary() As Boolean
            Get
                Return CType(Me("Signature_QuickCostsSummary"),Boolean)
            End Get
            Set
                Me("Signature_QuickCostsSummary") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Signature_RationOutputs() As Boolean
            Get
                Return CType(Me("Signature_RationOutputs"),Boolean)
            End Get
            Set
                Me("Signature_RationOutputs") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Signature_CNCPS_Eval() As Boolean
            Get
                Return CType(Me("Signature_CNCPS_Eval"),Boolean)
            End Get
            Set
                Me("Signature_CNCPS_Eval") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Signature_MinVit() As Boolean
            Get
                Return CType(Me("Signature_MinVit"),Boolean)
            End Get
            Set
                Me("Signature_MinVit") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Signature_AminoAcids() As Boolean
            Get
                Return CType(Me("Signature_AminoAcids"),Boolean)
            End Get
            Set
                Me("Signature_AminoAcids") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Signature_FattyAcids() As Boolean
            Get
                Return CType(Me("Signature_FattyAcids"),Boolean)
            End Get
            Set
                Me("Signature_FattyAcids") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Signature_Met_E_P() As Boolean
            Get
                Return CType(Me("Signature_Met_E_P"),Boolean)
            End Get
            Set
                Me("Signature_Met_E_P") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Signature_MassBalance() As Boolean
            Get
                Return CType(Me("Signature_MassBalance"),Boolean)
            End Get
            Set
                Me("Signature_MassBalance") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Signature_SimpleRecipe() As Boolean
            Get
                Return CType(Me("Signature_SimpleRecipe"),Boolean)
            End Get
            Set
                Me("Signature_SimpleRecipe") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Signature_Version_1_Summary() As Boolean
            Get
                Return CType(Me("Signature_Version_1_Summary"),Boolean)
            End Get
            Set
                Me("Signature_Version_1_Summary") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Signature_Advanced_Rumen_Values() As Boolean
            Get
                Return CType(Me("Signature_Advanced_Rumen_Values"),Boolean)
            End Get
            Set
                Me("Signature_Advanced_Rumen_Values") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Signature_Recipe_Notes() As Boolean
            Get
                Return CType(Me("Signature_Recipe_Notes"),Boolean)
            End Get
            Set
                Me("Signature_Recipe_Notes") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Signature_Feed_ME_MP() As Boolean
            Get
                Return CType(Me("Signature_Feed_ME_MP"),Boolean)
            End Get
            Set
                Me("Signature_Feed_ME_MP") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Signature_CustomReports() As Boolean
            Get
                Return CType(Me("Signature_CustomReports"),Boolean)
            End Get
            Set
                Me("Signature_CustomReports") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Signature_FileName() As String
            Get
                Return CType(Me("Signature_FileName"),String)
            End Get
            Set
                Me("Signature_FileName") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Signature_Block_1() As String
            Get
                Return CType(Me("Signature_Block_1"),String)
            End Get
            Set
                Me("Signature_Block_1") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Signature_Block_2() As String
            Get
                Return CType(Me("Signature_Block_2"),String)
            End Get
            Set
                Me("Signature_Block_2") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Signature_Additives() As Boolean
            Get
                Return CType(Me("Signature_Additives"),Boolean)
            End Get
            Set
                Me("Signature_Additives") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property NutrConts_ShowPercentages() As Boolean
            Get
                Return CType(Me("NutrConts_ShowPercentages"),Boolean)
            End Get
            Set
                Me("NutrConts_ShowPercentages") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property NutrConts_ShowFeedLabels() As Boolean
            Get
                Return CType(Me("NutrConts_ShowFeedLabels"),Boolean)
            End Get
            Set
                Me("NutrConts_ShowFeedLabels") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Signature_Composite_Analysis_Report() As Boolean
            Get
                Return CType(Me("Signature_Composite_Analysis_Report"),Boolean)
            End Get
            Set
                Me("Signature_Composite_Analysis_Report") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Show_Version_3_4_4_0_Special_Message() As Boolean
            Get
                Return CType(Me("Show_Version_3_4_4_0_Special_Message"),Boolean)
            End Get
            Set
                Me("Show_Version_3_4_4_0_Special_Message") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property Feeds_FBs_Show_Feedbank() As Boolean
            Get
                Return CType(Me("Feeds_FBs_Show_Feedbank"),Boolean)
            End Get
            Set
                Me("Feeds_FBs_Show_Feedbank") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property Feeds_FBs_Show_FeedType() As Boolean
            Get
                Return CType(Me("Feeds_FBs_Show_FeedType"),Boolean)
            End Get
            Set
                Me("Feeds_FBs_Show_FeedType") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property Feeds_FBs_Show_SourceID() As Boolean
            Get
                Return CType(Me("Feeds_FBs_Show_SourceID"),Boolean)
            End Get
            Set
                Me("Feeds_FBs_Show_SourceID") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property OPS_Ration_Show_Cost_per_Head() As Boolean
            Get
                Return CType(Me("OPS_Ration_Show_Cost_per_Head"),Boolean)
            End Get
            Set
                Me("OPS_Ration_Show_Cost_per_Head") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property CTF_Export_Screen_Location() As Global.System.Drawing.Point
            Get
                Dim e As Object = Me("CTF_Export_Screen_Location")
                If (e Is Nothing) Then
                    Return CType(Nothing,Global.System.Drawing.Point)
                Else
                    Return CType(e,Global.System.Drawing.Point)
                End If
            End Get
            Set
                Me("CTF_Export_Screen_Location") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("800, 600")>  _
        Public Property CTF_Export_Screen_Size() As Global.System.Drawing.Size
            Get
                Dim e As Object = Me("CTF_Export_Screen_Size")
                If (e Is Nothing) Then
                    Return CType(Nothing,Global.System.Drawing.Size)
                Else
                    Return CType(e,Global.System.Drawing.Size)
                End If
            End Get
            Set
                Me("CTF_Export_Screen_Size") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property Farm_Excluded_Reports() As Integer
            Get
                Return CType(Me("Farm_Excluded_Reports"),Integer)
            End Get
            Set
                Me("Farm_Excluded_Reports") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property Locations_Full_Inputs() As Boolean
            Get
                Return CType(Me("Locations_Full_Inputs"),Boolean)
            End Get
            Set
                Me("Locations_Full_Inputs") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property Cattle_Full_Inputs() As Boolean
            Get
                Return CType(Me("Cattle_Full_Inputs"),Boolean)
            End Get
            Set
                Me("Cattle_Full_Inputs") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property Feeds_Show_Expanded_Option() As Boolean
            Get
                Return CType(Me("Feeds_Show_Expanded_Option"),Boolean)
            End Get
            Set
                Me("Feeds_Show_Expanded_Option") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property Feeds_Expanded_Excluded_Tabs() As Long
            Get
                Return CType(Me("Feeds_Expanded_Excluded_Tabs"),Long)
            End Get
            Set
                Me("Feeds_Expanded_Excluded_Tabs") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property Feeds_Edit_Dialog_Excluded_Sections() As Long
            Get
                Return CType(Me("Feeds_Edit_Dialog_Excluded_Sections"),Long)
            End Get
            Set
                Me("Feeds_Edit_Dialog_Excluded_Sections") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property MyFeedbanks_Show_Non_Company_Feedbanks() As Boolean
            Get
                Return CType(Me("MyFeedbanks_Show_Non_Company_Feedbanks"),Boolean)
            End Get
            Set
                Me("MyFeedbanks_Show_Non_Company_Feedbanks") = value
            End Set
        End Property
    End Class
End Namespace

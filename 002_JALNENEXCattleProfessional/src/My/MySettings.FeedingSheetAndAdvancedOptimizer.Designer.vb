Namespace My

    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1000")>  _
        Public Property FeedingSheet_Amount() As Integer
            Get
                Return CType(Me("FeedingSheet_Amount"),Integer)
            End Get
            Set
                Me("FeedingSheet_Amount") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("50")>  _
        Public Property FeedingSheet_perIntake() As Integer
            Get
                Return CType(Me("FeedingSheet_perIntake"),Integer)
            End Get
            Set
                Me("FeedingSheet_perIntake") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("5")>  _
        Public Property FeedingSheet_Increment() As Integer
            Get
                Return CType(Me("FeedingSheet_Increment"),Integer)
            End Get
            Set
                Me("FeedingSheet_Increment") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("5")>  _
        Public Property FeedingSheet_NumIncrements() As Integer
            Get
                Return CType(Me("FeedingSheet_NumIncrements"),Integer)
            End Get
            Set
                Me("FeedingSheet_NumIncrements") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("4")>  _
        Public Property FeedingSheet_ForageRounding() As Integer
            Get
                Return CType(Me("FeedingSheet_ForageRounding"),Integer)
            End Get
            Set
                Me("FeedingSheet_ForageRounding") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("4")>  _
        Public Property FeedingSheet_ConcentrateRounding() As Integer
            Get
                Return CType(Me("FeedingSheet_ConcentrateRounding"),Integer)
            End Get
            Set
                Me("FeedingSheet_ConcentrateRounding") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("4")>  _
        Public Property FeedingSheet_MineralRounding() As Integer
            Get
                Return CType(Me("FeedingSheet_MineralRounding"),Integer)
            End Get
            Set
                Me("FeedingSheet_MineralRounding") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("4")>  _
        Public Property FeedingSheet_CompositeRounding() As Integer
            Get
                Return CType(Me("FeedingSheet_CompositeRounding"),Integer)
            End Get
            Set
                Me("FeedingSheet_CompositeRounding") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Microsoft Sans Serif, 7.8pt")>  _
        Public Property FeedingSheet_Font() As Global.System.Drawing.Font
            Get
                Return CType(Me("FeedingSheet_Font"),Global.System.Drawing.Font)
            End Get
            Set
                Me("FeedingSheet_Font") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property CPM_Info_Message() As Boolean
            Get
                Return CType(Me("CPM_Info_Message"),Boolean)
            End Get
            Set
                Me("CPM_Info_Message") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
        Public Property FeedingSheet_Report_Column_Shading() As Integer
            Get
                Return CType(Me("FeedingSheet_Report_Column_Shading"),Integer)
            End Get
            Set
                Me("FeedingSheet_Report_Column_Shading") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Feeds_CPM_Show_Last_Update_Date() As Boolean
            Get
                Return CType(Me("Feeds_CPM_Show_Last_Update_Date"),Boolean)
            End Get
            Set
                Me("Feeds_CPM_Show_Last_Update_Date") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property Auto_Update_Opt_Feed_Costs() As Boolean
            Get
                Return CType(Me("Auto_Update_Opt_Feed_Costs"),Boolean)
            End Get
            Set
                Me("Auto_Update_Opt_Feed_Costs") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property Show_Opt_Feed_Cost_Change_Msg() As Boolean
            Get
                Return CType(Me("Show_Opt_Feed_Cost_Change_Msg"),Boolean)
            End Get
            Set
                Me("Show_Opt_Feed_Cost_Change_Msg") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1900-01-01")>  _
        Public Property Bad_License_Kill_Date() As Date
            Get
                Return CType(Me("Bad_License_Kill_Date"),Date)
            End Get
            Set
                Me("Bad_License_Kill_Date") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Print_Feeding_Sheet_In_Spanish() As Boolean
            Get
                Return CType(Me("Print_Feeding_Sheet_In_Spanish"),Boolean)
            End Get
            Set
                Me("Print_Feeding_Sheet_In_Spanish") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property Custom_Report_Screen_Size() As Global.System.Drawing.Size
            Get
                Dim value As Object = CType(Me("Custom_Report_Screen_Size"),Object)
                If (value Is Nothing) Then
                    Return New Global.System.Drawing.Size()
                Else
                    Return CType(value,Global.System.Drawing.Size)
                End If
            End Get
            Set
                Me("Custom_Report_Screen_Size") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Recipe_Notes_Report_Selected() As Boolean
            Get
                Return CType(Me("Recipe_Notes_Report_Selected"),Boolean)
            End Get
            Set
                Me("Recipe_Notes_Report_Selected") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("900, 440")>  _
        Public Property Water_Sources_Screen_Size() As Global.System.Drawing.Size
            Get
                Dim value As Object = CType(Me("Water_Sources_Screen_Size"),Object)
                If (value Is Nothing) Then
                    Return New Global.System.Drawing.Size()
                Else
                    Return CType(value,Global.System.Drawing.Size)
                End If
            End Get
            Set
                Me("Water_Sources_Screen_Size") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property Water_Sources_Screen_Location() As Global.System.Drawing.Point
            Get
                Dim value As Object = CType(Me("Water_Sources_Screen_Location"),Object)
                If (value Is Nothing) Then
                    Return New Global.System.Drawing.Point()
                Else
                    Return CType(value,Global.System.Drawing.Point)
                End If
            End Get
            Set
                Me("Water_Sources_Screen_Location") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property Composite_Edit_Ration_Shots_Warning() As Boolean
            Get
                Return CType(Me("Composite_Edit_Ration_Shots_Warning"),Boolean)
            End Get
            Set
                Me("Composite_Edit_Ration_Shots_Warning") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("RESET")>  _
        Public Property Machine_ID() As String
            Get
                Return CType(Me("Machine_ID"),String)
            End Get
            Set
                Me("Machine_ID") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("RESET")>  _
        Public Property Expiration_ID() As String
            Get
                Return CType(Me("Expiration_ID"),String)
            End Get
            Set
                Me("Expiration_ID") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("RESET")>  _
        Public Property Last_Opened_ID() As String
            Get
                Return CType(Me("Last_Opened_ID"),String)
            End Get
            Set
                Me("Last_Opened_ID") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property Show_Custom_Report_Grid_Lines() As Boolean
            Get
                Return CType(Me("Show_Custom_Report_Grid_Lines"),Boolean)
            End Get
            Set
                Me("Show_Custom_Report_Grid_Lines") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Show_Version_3_3_Special_Message() As Boolean
            Get
                Return CType(Me("Show_Version_3_3_Special_Message"),Boolean)
            End Get
            Set
                Me("Show_Version_3_3_Special_Message") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Update_Feed_Edits_On_Ration_Shots() As Boolean
            Get
                Return CType(Me("Update_Feed_Edits_On_Ration_Shots"),Boolean)
            End Get
            Set
                Me("Update_Feed_Edits_On_Ration_Shots") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Show_Ration_and_Optimizer_Variables() As Boolean
            Get
                Return CType(Me("Show_Ration_and_Optimizer_Variables"),Boolean)
            End Get
            Set
                Me("Show_Ration_and_Optimizer_Variables") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property JALNENEX_Cattle_Pro_Backup_Path() As String
            Get
                Return CType(Me("JALNENEX_Cattle_Pro_Backup_Path"),String)
            End Get
            Set
                Me("JALNENEX_Cattle_Pro_Backup_Path") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property LDC_Default_RO_Template() As String
            Get
                Return CType(Me("LDC_Default_RO_Template"),String)
            End Get
            Set
                Me("LDC_Default_RO_Template") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property LBC_Default_RO_Template() As String
            Get
                Return CType(Me("LBC_Default_RO_Template"),String)
            End Get
            Set
                Me("LBC_Default_RO_Template") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property DC_Default_RO_Template() As String
            Get
                Return CType(Me("DC_Default_RO_Template"),String)
            End Get
            Set
                Me("DC_Default_RO_Template") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property RH_Default_RO_Template() As String
            Get
                Return CType(Me("RH_Default_RO_Template"),String)
            End Get
            Set
                Me("RH_Default_RO_Template") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property GF_Default_RO_Template() As String
            Get
                Return CType(Me("GF_Default_RO_Template"),String)
            End Get
            Set
                Me("GF_Default_RO_Template") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property DP_Default_RO_Template() As String
            Get
                Return CType(Me("DP_Default_RO_Template"),String)
            End Get
            Set
                Me("DP_Default_RO_Template") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property RO_Template_Designer_Screen_Size() As Global.System.Drawing.Size
            Get
                Dim value As Object = CType(Me("RO_Template_Designer_Screen_Size"),Object)
                If (value Is Nothing) Then
                    Return New Global.System.Drawing.Size()
                Else
                    Return CType(value,Global.System.Drawing.Size)
                End If
            End Get
            Set
                Me("RO_Template_Designer_Screen_Size") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property RO_Template_Designer_Screen_Location() As Global.System.Drawing.Point
            Get
                Dim value As Object = CType(Me("RO_Template_Designer_Screen_Location"),Object)
                If (value Is Nothing) Then
                    Return New Global.System.Drawing.Point()
                Else
                    Return CType(value,Global.System.Drawing.Point)
                End If
            End Get
            Set
                Me("RO_Template_Designer_Screen_Location") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property Show_Ration_Output_Templates_Intro_Message() As Boolean
            Get
                Return CType(Me("Show_Ration_Output_Templates_Intro_Message"),Boolean)
            End Get
            Set
                Me("Show_Ration_Output_Templates_Intro_Message") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property JALNENEX_Messages_Screen_Size() As Global.System.Drawing.Size
            Get
                Dim value As Object = CType(Me("JALNENEX_Messages_Screen_Size"),Object)
                If (value Is Nothing) Then
                    Return New Global.System.Drawing.Size()
                Else
                    Return CType(value,Global.System.Drawing.Size)
                End If
            End Get
            Set
                Me("JALNENEX_Messages_Screen_Size") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property JALNENEX_Messages_Screen_Location() As Global.System.Drawing.Point
            Get
                Dim value As Object = CType(Me("JALNENEX_Messages_Screen_Location"),Object)
                If (value Is Nothing) Then
                    Return New Global.System.Drawing.Point()
                Else
                    Return CType(value,Global.System.Drawing.Point)
                End If
            End Get
            Set
                Me("JALNENEX_Messages_Screen_Location") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Default_Ration_Output_Templates_Created() As Boolean
            Get
                Return CType(Me("Default_Ration_Output_Templates_Created"),Boolean)
            End Get
            Set
                Me("Default_Ration_Output_Templates_Created") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property LinOpt_ME_Factor() As Single
            Get
                Return CType(Me("LinOpt_ME_Factor"),Single)
            End Get
            Set
                Me("LinOpt_ME_Factor") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property JALNENEX_Downloads_Screen_Size() As Global.System.Drawing.Size
            Get
                Dim value As Object = CType(Me("JALNENEX_Downloads_Screen_Size"),Object)
                If (value Is Nothing) Then
                    Return New Global.System.Drawing.Size()
                Else
                    Return CType(value,Global.System.Drawing.Size)
                End If
            End Get
            Set
                Me("JALNENEX_Downloads_Screen_Size") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property JALNENEX_Downloads_Screen_Location() As Global.System.Drawing.Point
            Get
                Dim value As Object = CType(Me("JALNENEX_Downloads_Screen_Location"),Object)
                If (value Is Nothing) Then
                    Return New Global.System.Drawing.Point()
                Else
                    Return CType(value,Global.System.Drawing.Point)
                End If
            End Get
            Set
                Me("JALNENEX_Downloads_Screen_Location") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property Parametrics_Clear_Ration_Shots() As Boolean
            Get
                Return CType(Me("Parametrics_Clear_Ration_Shots"),Boolean)
            End Get
            Set
                Me("Parametrics_Clear_Ration_Shots") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property Parametrics_Place_Variables_First() As Boolean
            Get
                Return CType(Me("Parametrics_Place_Variables_First"),Boolean)
            End Get
            Set
                Me("Parametrics_Place_Variables_First") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property RSA_Screen_Size() As Global.System.Drawing.Size
            Get
                Dim value As Object = CType(Me("RSA_Screen_Size"),Object)
                If (value Is Nothing) Then
                    Return New Global.System.Drawing.Size()
                Else
                    Return CType(value,Global.System.Drawing.Size)
                End If
            End Get
            Set
                Me("RSA_Screen_Size") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property RSA_Screen_Location() As Global.System.Drawing.Point
            Get
                Dim value As Object = CType(Me("RSA_Screen_Location"),Object)
                If (value Is Nothing) Then
                    Return New Global.System.Drawing.Point()
                Else
                    Return CType(value,Global.System.Drawing.Point)
                End If
            End Get
            Set
                Me("RSA_Screen_Location") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property PalOpt_Advanced() As Boolean
            Get
                Return CType(Me("PalOpt_Advanced"),Boolean)
            End Get
            Set
                Me("PalOpt_Advanced") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property PalOpt_Adv_Manure_N_Internal_Weight() As Single
            Get
                Return CType(Me("PalOpt_Adv_Manure_N_Internal_Weight"),Single)
            End Get
            Set
                Me("PalOpt_Adv_Manure_N_Internal_Weight") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property PalOpt_Adv_Manure_N_User_Weight() As Single
            Get
                Return CType(Me("PalOpt_Adv_Manure_N_User_Weight"),Single)
            End Get
            Set
                Me("PalOpt_Adv_Manure_N_User_Weight") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property PalOpt_Adv_Manure_P_Internal_Weight() As Single
            Get
                Return CType(Me("PalOpt_Adv_Manure_P_Internal_Weight"),Single)
            End Get
            Set
                Me("PalOpt_Adv_Manure_P_Internal_Weight") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property PalOpt_Adv_Manure_P_User_Weight() As Single
            Get
                Return CType(Me("PalOpt_Adv_Manure_P_User_Weight"),Single)
            End Get
            Set
                Me("PalOpt_Adv_Manure_P_User_Weight") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property PalOpt_Adv_CH4_Internal_Weight() As Single
            Get
                Return CType(Me("PalOpt_Adv_CH4_Internal_Weight"),Single)
            End Get
            Set
                Me("PalOpt_Adv_CH4_Internal_Weight") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property PalOpt_Adv_CH4_User_Weight() As Single
            Get
                Return CType(Me("PalOpt_Adv_CH4_User_Weight"),Single)
            End Get
            Set
                Me("PalOpt_Adv_CH4_User_Weight") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property PalOpt_Adv_N_Efficiency_Internal_Weight() As Single
            Get
                Return CType(Me("PalOpt_Adv_N_Efficiency_Internal_Weight"),Single)
            End Get
            Set
                Me("PalOpt_Adv_N_Efficiency_Internal_Weight") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property PalOpt_Adv_N_Efficiency_User_Weight() As Single
            Get
                Return CType(Me("PalOpt_Adv_N_Efficiency_User_Weight"),Single)
            End Get
            Set
                Me("PalOpt_Adv_N_Efficiency_User_Weight") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property PalOpt_Adv_P_Efficiency_Internal_Weight() As Single
            Get
                Return CType(Me("PalOpt_Adv_P_Efficiency_Internal_Weight"),Single)
            End Get
            Set
                Me("PalOpt_Adv_P_Efficiency_Internal_Weight") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property PalOpt_Adv_P_Efficiency_User_Weight() As Single
            Get
                Return CType(Me("PalOpt_Adv_P_Efficiency_User_Weight"),Single)
            End Get
            Set
                Me("PalOpt_Adv_P_Efficiency_User_Weight") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property PalOpt_Adv_Min_Cost_Internal_Weight() As Single
            Get
                Return CType(Me("PalOpt_Adv_Min_Cost_Internal_Weight"),Single)
            End Get
            Set
                Me("PalOpt_Adv_Min_Cost_Internal_Weight") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property PalOpt_Adv_Min_Cost_User_Weight() As Single
            Get
                Return CType(Me("PalOpt_Adv_Min_Cost_User_Weight"),Single)
            End Get
            Set
                Me("PalOpt_Adv_Min_Cost_User_Weight") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property PalOpt_Adv_Max_IOFC_Internal_Weight() As Single
            Get
                Return CType(Me("PalOpt_Adv_Max_IOFC_Internal_Weight"),Single)
            End Get
            Set
                Me("PalOpt_Adv_Max_IOFC_Internal_Weight") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property PalOpt_Adv_Max_IOFC_User_Weight() As Single
            Get
                Return CType(Me("PalOpt_Adv_Max_IOFC_User_Weight"),Single)
            End Get
            Set
                Me("PalOpt_Adv_Max_IOFC_User_Weight") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property PalOpt_Adv_Minimize_Manure_N() As Boolean
            Get
                Return CType(Me("PalOpt_Adv_Minimize_Manure_N"),Boolean)
            End Get
            Set
                Me("PalOpt_Adv_Minimize_Manure_N") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property PalOpt_Adv_Minimize_Manure_P() As Boolean
            Get
                Return CType(Me("PalOpt_Adv_Minimize_Manure_P"),Boolean)
            End Get
            Set
                Me("PalOpt_Adv_Minimize_Manure_P") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property PalOpt_Adv_Minimize_CH4() As Boolean
            Get
                Return CType(Me("PalOpt_Adv_Minimize_CH4"),Boolean)
            End Get
            Set
                Me("PalOpt_Adv_Minimize_CH4") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property PalOpt_Adv_Maximize_N_Efficiency() As Boolean
            Get
                Return CType(Me("PalOpt_Adv_Maximize_N_Efficiency"),Boolean)
            End Get
            Set
                Me("PalOpt_Adv_Maximize_N_Efficiency") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property PalOpt_Adv_Maximize_P_Efficiency() As Boolean
            Get
                Return CType(Me("PalOpt_Adv_Maximize_P_Efficiency"),Boolean)
            End Get
            Set
                Me("PalOpt_Adv_Maximize_P_Efficiency") = value
            End Set
        End Property
    End Class
End Namespace

Option Strict On
Option Explicit On


Namespace My

    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Advanced_Rumen_Values_Report_Selected() As Boolean
            Get
                Return CType(Me("Advanced_Rumen_Values_Report_Selected"),Boolean)
            End Get
            Set
                Me("Advanced_Rumen_Values_Report_Selected") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property PalOpt_LO_Seed() As Boolean
            Get
                Return CType(Me("PalOpt_LO_Seed"),Boolean)
            End Get
            Set
                Me("PalOpt_LO_Seed") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property PalOpt_SearchType() As Integer
            Get
                Return CType(Me("PalOpt_SearchType"),Integer)
            End Get
            Set
                Me("PalOpt_SearchType") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("5")>  _
        Public Property Opt_NumSolutions() As Integer
            Get
                Return CType(Me("Opt_NumSolutions"),Integer)
            End Get
            Set
                Me("Opt_NumSolutions") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property Opt_ResultsInDM() As Boolean
            Get
                Return CType(Me("Opt_ResultsInDM"),Boolean)
            End Get
            Set
                Me("Opt_ResultsInDM") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Exponential")>  _
        Public Property PalOpt_PenaltyFunction() As String
            Get
                Return CType(Me("PalOpt_PenaltyFunction"),String)
            End Get
            Set
                Me("PalOpt_PenaltyFunction") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("50")>  _
        Public Property PalOpt_PopSize() As Integer
            Get
                Return CType(Me("PalOpt_PopSize"),Integer)
            End Get
            Set
                Me("PalOpt_PopSize") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0.15")>  _
        Public Property PalOpt_MutationRate() As Single
            Get
                Return CType(Me("PalOpt_MutationRate"),Single)
            End Get
            Set
                Me("PalOpt_MutationRate") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("100")>  _
        Public Property PalOpt_PenaltyC1() As Integer
            Get
                Return CType(Me("PalOpt_PenaltyC1"),Integer)
            End Get
            Set
                Me("PalOpt_PenaltyC1") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("100")>  _
        Public Property PalOpt_PenaltyC2() As Integer
            Get
                Return CType(Me("PalOpt_PenaltyC2"),Integer)
            End Get
            Set
                Me("PalOpt_PenaltyC2") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property PalOpt_MinimizeCost() As Boolean
            Get
                Return CType(Me("PalOpt_MinimizeCost"),Boolean)
            End Get
            Set
                Me("PalOpt_MinimizeCost") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property SF_CompanySpecific() As Boolean
            Get
                Return CType(Me("SF_CompanySpecific"),Boolean)
            End Get
            Set
                Me("SF_CompanySpecific") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property SF_ForagesDecimalFormatEditable() As Boolean
            Get
                Return CType(Me("SF_ForagesDecimalFormatEditable"),Boolean)
            End Get
            Set
                Me("SF_ForagesDecimalFormatEditable") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property SF_ConcentratesDecimalFormatEditable() As Boolean
            Get
                Return CType(Me("SF_ConcentratesDecimalFormatEditable"),Boolean)
            End Get
            Set
                Me("SF_ConcentratesDecimalFormatEditable") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property SF_MineralsDecimalFormatEditable() As Boolean
            Get
                Return CType(Me("SF_MineralsDecimalFormatEditable"),Boolean)
            End Get
            Set
                Me("SF_MineralsDecimalFormatEditable") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property SF_CurrencyUnitsEditable() As Boolean
            Get
                Return CType(Me("SF_CurrencyUnitsEditable"),Boolean)
            End Get
            Set
                Me("SF_CurrencyUnitsEditable") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property SF_EnergyUnitsEditable() As Boolean
            Get
                Return CType(Me("SF_EnergyUnitsEditable"),Boolean)
            End Get
            Set
                Me("SF_EnergyUnitsEditable") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property SF_HeaderEditable() As Boolean
            Get
                Return CType(Me("SF_HeaderEditable"),Boolean)
            End Get
            Set
                Me("SF_HeaderEditable") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property SF_FooterEditable() As Boolean
            Get
                Return CType(Me("SF_FooterEditable"),Boolean)
            End Get
            Set
                Me("SF_FooterEditable") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property SF_DisclaimerEditable() As Boolean
            Get
                Return CType(Me("SF_DisclaimerEditable"),Boolean)
            End Get
            Set
                Me("SF_DisclaimerEditable") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property SF_UseDisclaimerForFooterEditable() As Boolean
            Get
                Return CType(Me("SF_UseDisclaimerForFooterEditable"),Boolean)
            End Get
            Set
                Me("SF_UseDisclaimerForFooterEditable") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property SF_RationResultsReportStatusEditable() As Boolean
            Get
                Return CType(Me("SF_RationResultsReportStatusEditable"),Boolean)
            End Get
            Set
                Me("SF_RationResultsReportStatusEditable") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property SF_ShareableFarms() As Boolean
            Get
                Return CType(Me("SF_ShareableFarms"),Boolean)
            End Get
            Set
                Me("SF_ShareableFarms") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property SF_NoExpiration() As Boolean
            Get
                Return CType(Me("SF_NoExpiration"),Boolean)
            End Get
            Set
                Me("SF_NoExpiration") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property FileManagerLocation() As Global.System.Drawing.Point
            Get
                Dim value As Object = CType(Me("FileManagerLocation"),Object)
                If (value Is Nothing) Then
                    Return CType(Global.System.Drawing.Point.Empty,Global.System.Drawing.Point)
                Else
                    Return CType(value,Global.System.Drawing.Point)
                End If
            End Get
            Set
                Me("FileManagerLocation") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("800, 600")>  _
        Public Property FileManagerSize() As Global.System.Drawing.Size
            Get
                Dim value As Object = CType(Me("FileManagerSize"),Object)
                If (value Is Nothing) Then
                    Return CType(Global.System.Drawing.Size.Empty,Global.System.Drawing.Size)
                Else
                    Return CType(value,Global.System.Drawing.Size)
                End If
            End Get
            Set
                Me("FileManagerSize") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Email_From_Name() As String
            Get
                Return CType(Me("Email_From_Name"),String)
            End Get
            Set
                Me("Email_From_Name") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property UD_Email_Host_Name() As String
            Get
                Return CType(Me("UD_Email_Host_Name"),String)
            End Get
            Set
                Me("UD_Email_Host_Name") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
        Public Property UD_Email_Port_Number() As Integer
            Get
                Return CType(Me("UD_Email_Port_Number"),Integer)
            End Get
            Set
                Me("UD_Email_Port_Number") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property UD_Email_User_Name() As String
            Get
                Return CType(Me("UD_Email_User_Name"),String)
            End Get
            Set
                Me("UD_Email_User_Name") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property UD_Email_Pwd() As String
            Get
                Return CType(Me("UD_Email_Pwd"),String)
            End Get
            Set
                Me("UD_Email_Pwd") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property UD_Email_From_Name() As String
            Get
                Return CType(Me("UD_Email_From_Name"),String)
            End Get
            Set
                Me("UD_Email_From_Name") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property UD_Email_From_Address() As String
            Get
                Return CType(Me("UD_Email_From_Address"),String)
            End Get
            Set
                Me("UD_Email_From_Address") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property UD_Email_Enable_SSL() As Boolean
            Get
                Return CType(Me("UD_Email_Enable_SSL"),Boolean)
            End Get
            Set
                Me("UD_Email_Enable_SSL") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property UD_Email_Use_Default_Credentials() As Boolean
            Get
                Return CType(Me("UD_Email_Use_Default_Credentials"),Boolean)
            End Get
            Set
                Me("UD_Email_Use_Default_Credentials") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("800, 600")>  _
        Public Property Email_Size() As Global.System.Drawing.Size
            Get
                Dim value As Object = CType(Me("Email_Size"),Object)
                If (value Is Nothing) Then
                    Return CType(Global.System.Drawing.Size.Empty,Global.System.Drawing.Size)
                Else
                    Return CType(value,Global.System.Drawing.Size)
                End If
            End Get
            Set
                Me("Email_Size") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property PrimaryFeedPassword() As String
            Get
                Return CType(Me("PrimaryFeedPassword"),String)
            End Get
            Set
                Me("PrimaryFeedPassword") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property UsePrimaryPasswordByDefault() As Boolean
            Get
                Return CType(Me("UsePrimaryPasswordByDefault"),Boolean)
            End Get
            Set
                Me("UsePrimaryPasswordByDefault") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property GlobalPassword() As String
            Get
                Return CType(Me("GlobalPassword"),String)
            End Get
            Set
                Me("GlobalPassword") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Met_E_and_P_Report_Selected() As Boolean
            Get
                Return CType(Me("Met_E_and_P_Report_Selected"),Boolean)
            End Get
            Set
                Me("Met_E_and_P_Report_Selected") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property Show_Unfed_Recipe_Feeds_On_Reports() As Boolean
            Get
                Return CType(Me("Show_Unfed_Recipe_Feeds_On_Reports"),Boolean)
            End Get
            Set
                Me("Show_Unfed_Recipe_Feeds_On_Reports") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Auto_Overwrite_Existing_Feeds_On_Transfer() As Boolean
            Get
                Return CType(Me("Auto_Overwrite_Existing_Feeds_On_Transfer"),Boolean)
            End Get
            Set
                Me("Auto_Overwrite_Existing_Feeds_On_Transfer") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property Auto_Create_First_Ration_Shot() As Boolean
            Get
                Return CType(Me("Auto_Create_First_Ration_Shot"),Boolean)
            End Get
            Set
                Me("Auto_Create_First_Ration_Shot") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Normal")>  _
        Public Property Farm_Screen_Window_State() As Global.System.Windows.Forms.FormWindowState
            Get
                Return CType(Me("Farm_Screen_Window_State"),Global.System.Windows.Forms.FormWindowState)
            End Get
            Set
                Me("Farm_Screen_Window_State") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Normal")>  _
        Public Property Locations_Screen_Window_State() As Global.System.Windows.Forms.FormWindowState
            Get
                Return CType(Me("Locations_Screen_Window_State"),Global.System.Windows.Forms.FormWindowState)
            End Get
            Set
                Me("Locations_Screen_Window_State") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Normal")>  _
        Public Property Cattle_Screen_Window_State() As Global.System.Windows.Forms.FormWindowState
            Get
                Return CType(Me("Cattle_Screen_Window_State"),Global.System.Windows.Forms.FormWindowState)
            End Get
            Set
                Me("Cattle_Screen_Window_State") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Normal")>  _
        Public Property Feeds_Screen_Window_State() As Global.System.Windows.Forms.FormWindowState
            Get
                Return CType(Me("Feeds_Screen_Window_State"),Global.System.Windows.Forms.FormWindowState)
            End Get
            Set
                Me("Feeds_Screen_Window_State") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Normal")>  _
        Public Property Feeds_Simple_Screen_Window_State() As Global.System.Windows.Forms.FormWindowState
            Get
                Return CType(Me("Feeds_Simple_Screen_Window_State"),Global.System.Windows.Forms.FormWindowState)
            End Get
            Set
                Me("Feeds_Simple_Screen_Window_State") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Normal")>  _
        Public Property Composites_Screen_Window_State() As Global.System.Windows.Forms.FormWindowState
            Get
                Return CType(Me("Composites_Screen_Window_State"),Global.System.Windows.Forms.FormWindowState)
            End Get
            Set
                Me("Composites_Screen_Window_State") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Normal")>  _
        Public Property Recipes_Screen_Window_State() As Global.System.Windows.Forms.FormWindowState
            Get
                Return CType(Me("Recipes_Screen_Window_State"),Global.System.Windows.Forms.FormWindowState)
            End Get
            Set
                Me("Recipes_Screen_Window_State") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property Program_Settings_Screen_Location() As Global.System.Drawing.Point
            Get
                Dim value As Object = CType(Me("Program_Settings_Screen_Location"),Object)
                If (value Is Nothing) Then
                    Return CType(Global.System.Drawing.Point.Empty,Global.System.Drawing.Point)
                Else
                    Return CType(value,Global.System.Drawing.Point)
                End If
            End Get
            Set
                Me("Program_Settings_Screen_Location") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("800, 600")>  _
        Public Property Program_Settings_Screen_Size() As Global.System.Drawing.Size
            Get
                Dim value As Object = CType(Me("Program_Settings_Screen_Size"),Object)
                If (value Is Nothing) Then
                    Return CType(Global.System.Drawing.Size.Empty,Global.System.Drawing.Size)
                Else
                    Return CType(value,Global.System.Drawing.Size)
                End If
            End Get
            Set
                Me("Program_Settings_Screen_Size") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Normal")>  _
        Public Property Program_Settings_Screen_Window_State() As Global.System.Windows.Forms.FormWindowState
            Get
                Return CType(Me("Program_Settings_Screen_Window_State"),Global.System.Windows.Forms.FormWindowState)
            End Get
            Set
                Me("Program_Settings_Screen_Window_State") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
        Public Property Ration_Shots_Sound_Value() As Integer
            Get
                Return CType(Me("Ration_Shots_Sound_Value"),Integer)
            End Get
            Set
                Me("Ration_Shots_Sound_Value") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("LightSteelBlue")>  _
        Public Property GradientColor_1() As Global.System.Drawing.Color
            Get
                Dim value As Object = CType(Me("GradientColor_1"),Object)
                If (value Is Nothing) Then
                    Return CType(Global.System.Drawing.Color.Empty,Global.System.Drawing.Color)
                Else
                    Return CType(value,Global.System.Drawing.Color)
                End If
            End Get
            Set
                Me("GradientColor_1") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("WhiteSmoke")>  _
        Public Property GradientColor_2() As Global.System.Drawing.Color
            Get
                Dim value As Object = CType(Me("GradientColor_2"),Object)
                If (value Is Nothing) Then
                    Return CType(Global.System.Drawing.Color.Empty,Global.System.Drawing.Color)
                Else
                    Return CType(value,Global.System.Drawing.Color)
                End If
            End Get
            Set
                Me("GradientColor_2") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Recipes_Show_Opt_FCs_DM() As Boolean
            Get
                Return CType(Me("Recipes_Show_Opt_FCs_DM"),Boolean)
            End Get
            Set
                Me("Recipes_Show_Opt_FCs_DM") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Recipes_Show_Opt_FCs_AF() As Boolean
            Get
                Return CType(Me("Recipes_Show_Opt_FCs_AF"),Boolean)
            End Get
            Set
                Me("Recipes_Show_Opt_FCs_AF") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property Opt_Show_Optimizer_Help() As Boolean
            Get
                Return CType(Me("Opt_Show_Optimizer_Help"),Boolean)
            End Get
            Set
                Me("Opt_Show_Optimizer_Help") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property Cattle_Screen_Ration_Shots_Warning() As Boolean
            Get
                Return CType(Me("Cattle_Screen_Ration_Shots_Warning"),Boolean)
            End Get
            Set
                Me("Cattle_Screen_Ration_Shots_Warning") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Feeds_CPM_Style() As Boolean
            Get
                Return CType(Me("Feeds_CPM_Style"),Boolean)
            End Get
            Set
                Me("Feeds_CPM_Style") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property Gradient_Shading() As Boolean
            Get
                Return CType(Me("Gradient_Shading"),Boolean)
            End Get
            Set
                Me("Gradient_Shading") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property Show_Opt_Iteration_Feed_Amounts() As Boolean
            Get
                Return CType(Me("Show_Opt_Iteration_Feed_Amounts"),Boolean)
            End Get
            Set
                Me("Show_Opt_Iteration_Feed_Amounts") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property UFL_Conversion_Check() As Boolean
            Get
                Return CType(Me("UFL_Conversion_Check"),Boolean)
            End Get
            Set
                Me("UFL_Conversion_Check") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
        Public Property Max_Num_Recipe_Screens() As Integer
            Get
                Return CType(Me("Max_Num_Recipe_Screens"),Integer)
            End Get
            Set
                Me("Max_Num_Recipe_Screens") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property AdvOpt_Show_Trial_Feed_Amounts() As Boolean
            Get
                Return CType(Me("AdvOpt_Show_Trial_Feed_Amounts"),Boolean)
            End Get
            Set
                Me("AdvOpt_Show_Trial_Feed_Amounts") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("4")>  _
        Public Property CompAnalysisRep_Num_Decimals() As Integer
            Get
                Return CType(Me("CompAnalysisRep_Num_Decimals"),Integer)
            End Get
            Set
                Me("CompAnalysisRep_Num_Decimals") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property RationShots_DM_Basis() As Boolean
            Get
                Return CType(Me("RationShots_DM_Basis"),Boolean)
            End Get
            Set
                Me("RationShots_DM_Basis") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("CNCPS")>  _
        Public Property Pred_DMI_Equation() As String
            Get
                Return CType(Me("Pred_DMI_Equation"),String)
            End Get
            Set
                Me("Pred_DMI_Equation") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property FeedingSheet_By() As Integer
            Get
                Return CType(Me("FeedingSheet_By"),Integer)
            End Get
            Set
                Me("FeedingSheet_By") = value
            End Set
        End Property
    End Class
End Namespace

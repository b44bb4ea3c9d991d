Option Strict On
Option Explicit On


Namespace My
    
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property Feeds_Screen_Location() As Global.System.Drawing.Point
            Get
                Return CType(Me("Feeds_Screen_Location"),Global.System.Drawing.Point)
            End Get
            Set
                Me("Feeds_Screen_Location") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1000, 625")>  _
        Public Property Feeds_Screen_Size() As Global.System.Drawing.Size
            Get
                Return CType(Me("Feeds_Screen_Size"),Global.System.Drawing.Size)
            End Get
            Set
                Me("Feeds_Screen_Size") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property RecipesTabSelected() As String
            Get
                Return CType(Me("RecipesTabSelected"),String)
            End Get
            Set
                Me("RecipesTabSelected") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property RecipesOutputTabSelected() As String
            Get
                Return CType(Me("RecipesOutputTabSelected"),String)
            End Get
            Set
                Me("RecipesOutputTabSelected") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Composites_DMBasis() As Boolean
            Get
                Return CType(Me("Composites_DMBasis"),Boolean)
            End Get
            Set
                Me("Composites_DMBasis") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property Composites_WAs_Option() As String
            Get
                Return CType(Me("Composites_WAs_Option"),String)
            End Get
            Set
                Me("Composites_WAs_Option") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property Confirm_Composite_IWP_Change() As Boolean
            Get
                Return CType(Me("Confirm_Composite_IWP_Change"),Boolean)
            End Get
            Set
                Me("Confirm_Composite_IWP_Change") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property Composites_Screen_Location() As Global.System.Drawing.Point
            Get
                Return CType(Me("Composites_Screen_Location"),Global.System.Drawing.Point)
            End Get
            Set
                Me("Composites_Screen_Location") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1000, 625")>  _
        Public Property Composites_Screen_Size() As Global.System.Drawing.Size
            Get
                Return CType(Me("Composites_Screen_Size"),Global.System.Drawing.Size)
            End Get
            Set
                Me("Composites_Screen_Size") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("2007-01-01")>  _
        Public Property DateLastOpened() As Date
            Get
                Return CType(Me("DateLastOpened"),Date)
            End Get
            Set
                Me("DateLastOpened") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property Composites_Show_Feeds() As Boolean
            Get
                Return CType(Me("Composites_Show_Feeds"),Boolean)
            End Get
            Set
                Me("Composites_Show_Feeds") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property DietSummary_Report_Value() As String
            Get
                Return CType(Me("DietSummary_Report_Value"),String)
            End Get
            Set
                Me("DietSummary_Report_Value") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property CNCPS_Report_Selected() As Boolean
            Get
                Return CType(Me("CNCPS_Report_Selected"),Boolean)
            End Get
            Set
                Me("CNCPS_Report_Selected") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property ROs_Report_Selected() As Boolean
            Get
                Return CType(Me("ROs_Report_Selected"),Boolean)
            End Get
            Set
                Me("ROs_Report_Selected") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property AA_Report_Selected() As Boolean
            Get
                Return CType(Me("AA_Report_Selected"),Boolean)
            End Get
            Set
                Me("AA_Report_Selected") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property DietSummary_Report_Selected() As Boolean
            Get
                Return CType(Me("DietSummary_Report_Selected"),Boolean)
            End Get
            Set
                Me("DietSummary_Report_Selected") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property PrtPools_DM_Report_Selected() As Boolean
            Get
                Return CType(Me("PrtPools_DM_Report_Selected"),Boolean)
            End Get
            Set
                Me("PrtPools_DM_Report_Selected") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property PrtPools_perPRT_Report_Selected() As Boolean
            Get
                Return CType(Me("PrtPools_perPRT_Report_Selected"),Boolean)
            End Get
            Set
                Me("PrtPools_perPRT_Report_Selected") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property PrtPools_Amount_Report_Selected() As Boolean
            Get
                Return CType(Me("PrtPools_Amount_Report_Selected"),Boolean)
            End Get
            Set
                Me("PrtPools_Amount_Report_Selected") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property CHOPools_DM_Report_Selected() As Boolean
            Get
                Return CType(Me("CHOPools_DM_Report_Selected"),Boolean)
            End Get
            Set
                Me("CHOPools_DM_Report_Selected") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property CHOPools_perCHO_Report_Selected() As Boolean
            Get
                Return CType(Me("CHOPools_perCHO_Report_Selected"),Boolean)
            End Get
            Set
                Me("CHOPools_perCHO_Report_Selected") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property CHOPools_Amount_Report_Selected() As Boolean
            Get
                Return CType(Me("CHOPools_Amount_Report_Selected"),Boolean)
            End Get
            Set
                Me("CHOPools_Amount_Report_Selected") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property CHOFerm_Report_Selected() As Boolean
            Get
                Return CType(Me("CHOFerm_Report_Selected"),Boolean)
            End Get
            Set
                Me("CHOFerm_Report_Selected") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property BactEval_Report_Selected() As Boolean
            Get
                Return CType(Me("BactEval_Report_Selected"),Boolean)
            End Get
            Set
                Me("BactEval_Report_Selected") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property kp_CHOB3_kd_Report_Selected() As Boolean
            Get
                Return CType(Me("kp_CHOB3_kd_Report_Selected"),Boolean)
            End Get
            Set
                Me("kp_CHOB3_kd_Report_Selected") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property FA_Intake_Report_Selected() As Boolean
            Get
                Return CType(Me("FA_Intake_Report_Selected"),Boolean)
            End Get
            Set
                Me("FA_Intake_Report_Selected") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property FA_Lypolysed_Report_Selected() As Boolean
            Get
                Return CType(Me("FA_Lypolysed_Report_Selected"),Boolean)
            End Get
            Set
                Me("FA_Lypolysed_Report_Selected") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property FA_Duodenal_Report_Selected() As Boolean
            Get
                Return CType(Me("FA_Duodenal_Report_Selected"),Boolean)
            End Get
            Set
                Me("FA_Duodenal_Report_Selected") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property FA_Absorbed_Report_Selected() As Boolean
            Get
                Return CType(Me("FA_Absorbed_Report_Selected"),Boolean)
            End Get
            Set
                Me("FA_Absorbed_Report_Selected") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property FA_Fecal_Report_Selected() As Boolean
            Get
                Return CType(Me("FA_Fecal_Report_Selected"),Boolean)
            End Get
            Set
                Me("FA_Fecal_Report_Selected") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property FA_Digested_Report_Selected() As Boolean
            Get
                Return CType(Me("FA_Digested_Report_Selected"),Boolean)
            End Get
            Set
                Me("FA_Digested_Report_Selected") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property FA_Summary_Report_Selected() As Boolean
            Get
                Return CType(Me("FA_Summary_Report_Selected"),Boolean)
            End Get
            Set
                Me("FA_Summary_Report_Selected") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property P_N_Bal_Report_Selected() As Boolean
            Get
                Return CType(Me("P_N_Bal_Report_Selected"),Boolean)
            End Get
            Set
                Me("P_N_Bal_Report_Selected") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property P_E_Report_Selected() As Boolean
            Get
                Return CType(Me("P_E_Report_Selected"),Boolean)
            End Get
            Set
                Me("P_E_Report_Selected") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("3")>  _
        Public Property Opt_Num_Iterations() As String
            Get
                Return CType(Me("Opt_Num_Iterations"),String)
            End Get
            Set
                Me("Opt_Num_Iterations") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property Opt_Sensitivity_Analysis() As Boolean
            Get
                Return CType(Me("Opt_Sensitivity_Analysis"),Boolean)
            End Get
            Set
                Me("Opt_Sensitivity_Analysis") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property Feed_CT_Size() As Global.System.Drawing.Size
            Get
                Return CType(Me("Feed_CT_Size"),Global.System.Drawing.Size)
            End Get
            Set
                Me("Feed_CT_Size") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property Feed_CT_Location() As Global.System.Drawing.Point
            Get
                Return CType(Me("Feed_CT_Location"),Global.System.Drawing.Point)
            End Get
            Set
                Me("Feed_CT_Location") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property CPM_Files_Last_Path() As String
            Get
                Return CType(Me("CPM_Files_Last_Path"),String)
            End Get
            Set
                Me("CPM_Files_Last_Path") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1000, 800")>  _
        Public Property Locations_Screen_Size() As Global.System.Drawing.Size
            Get
                Return CType(Me("Locations_Screen_Size"),Global.System.Drawing.Size)
            End Get
            Set
                Me("Locations_Screen_Size") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property Locations_Screen_Location() As Global.System.Drawing.Point
            Get
                Return CType(Me("Locations_Screen_Location"),Global.System.Drawing.Point)
            End Get
            Set
                Me("Locations_Screen_Location") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("800, 600")>  _
        Public Property Cattle_Screen_Size() As Global.System.Drawing.Size
            Get
                Return CType(Me("Cattle_Screen_Size"),Global.System.Drawing.Size)
            End Get
            Set
                Me("Cattle_Screen_Size") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property Cattle_Screen_Location() As Global.System.Drawing.Point
            Get
                Return CType(Me("Cattle_Screen_Location"),Global.System.Drawing.Point)
            End Get
            Set
                Me("Cattle_Screen_Location") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0.0000")>  _
        Public Property CompositesDecimalStr() As String
            Get
                Return CType(Me("CompositesDecimalStr"),String)
            End Get
            Set
                Me("CompositesDecimalStr") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("800, 600")>  _
        Public Property Recipes_Screen_Size() As Global.System.Drawing.Size
            Get
                Return CType(Me("Recipes_Screen_Size"),Global.System.Drawing.Size)
            End Get
            Set
                Me("Recipes_Screen_Size") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property Recipes_Screen_Location() As Global.System.Drawing.Point
            Get
                Return CType(Me("Recipes_Screen_Location"),Global.System.Drawing.Point)
            End Get
            Set
                Me("Recipes_Screen_Location") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property OPS_Report_Selected() As Boolean
            Get
                Return CType(Me("OPS_Report_Selected"),Boolean)
            End Get
            Set
                Me("OPS_Report_Selected") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Diet_Summary_Report_Selected() As Boolean
            Get
                Return CType(Me("Diet_Summary_Report_Selected"),Boolean)
            End Get
            Set
                Me("Diet_Summary_Report_Selected") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Ration_Results_Selected() As Boolean
            Get
                Return CType(Me("Ration_Results_Selected"),Boolean)
            End Get
            Set
                Me("Ration_Results_Selected") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property MinVit_Report_Selected() As Boolean
            Get
                Return CType(Me("MinVit_Report_Selected"),Boolean)
            End Get
            Set
                Me("MinVit_Report_Selected") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property FAs_Report_Selected() As Boolean
            Get
                Return CType(Me("FAs_Report_Selected"),Boolean)
            End Get
            Set
                Me("FAs_Report_Selected") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Additives_Report_Selected() As Boolean
            Get
                Return CType(Me("Additives_Report_Selected"),Boolean)
            End Get
            Set
                Me("Additives_Report_Selected") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Feed_ME_MP_Report_Selected() As Boolean
            Get
                Return CType(Me("Feed_ME_MP_Report_Selected"),Boolean)
            End Get
            Set
                Me("Feed_ME_MP_Report_Selected") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Mass_Balance_Report_Selected() As Boolean
            Get
                Return CType(Me("Mass_Balance_Report_Selected"),Boolean)
            End Get
            Set
                Me("Mass_Balance_Report_Selected") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property QCs_Summary_Report_Selected() As Boolean
            Get
                Return CType(Me("QCs_Summary_Report_Selected"),Boolean)
            End Get
            Set
                Me("QCs_Summary_Report_Selected") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property AAs_Report_Selected() As Boolean
            Get
                Return CType(Me("AAs_Report_Selected"),Boolean)
            End Get
            Set
                Me("AAs_Report_Selected") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Feeds_Simple_Screen_Last_Feedbank() As String
            Get
                Return CType(Me("Feeds_Simple_Screen_Last_Feedbank"),String)
            End Get
            Set
                Me("Feeds_Simple_Screen_Last_Feedbank") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("800, 600")>  _
        Public Property Feeds_Simple_Screen_Size() As Global.System.Drawing.Size
            Get
                Return CType(Me("Feeds_Simple_Screen_Size"),Global.System.Drawing.Size)
            End Get
            Set
                Me("Feeds_Simple_Screen_Size") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property Feeds_Simple_Screen_Location() As Global.System.Drawing.Point
            Get
                Return CType(Me("Feeds_Simple_Screen_Location"),Global.System.Drawing.Point)
            End Get
            Set
                Me("Feeds_Simple_Screen_Location") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property Recipes_RationShots_Warning() As Boolean
            Get
                Return CType(Me("Recipes_RationShots_Warning"),Boolean)
            End Get
            Set
                Me("Recipes_RationShots_Warning") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Simple_Recipe_Report_Selected() As Boolean
            Get
                Return CType(Me("Simple_Recipe_Report_Selected"),Boolean)
            End Get
            Set
                Me("Simple_Recipe_Report_Selected") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Summary_Results_Report_v1_Selected() As Boolean
            Get
                Return CType(Me("Summary_Results_Report_v1_Selected"),Boolean)
            End Get
            Set
                Me("Summary_Results_Report_v1_Selected") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Recipes_Navigation_Panel_Visible() As Boolean
            Get
                Return CType(Me("Recipes_Navigation_Panel_Visible"),Boolean)
            End Get
            Set
                Me("Recipes_Navigation_Panel_Visible") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property Import_Feeds_JALNENEX_Library_Selected() As Boolean
            Get
                Return CType(Me("Import_Feeds_JALNENEX_Library_Selected"),Boolean)
            End Get
            Set
                Me("Import_Feeds_JALNENEX_Library_Selected") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("smtp.gmail.com")>  _
        Public Property Email_Host_Name() As String
            Get
                Return CType(Me("Email_Host_Name"),String)
            End Get
            Set
                Me("Email_Host_Name") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("587")>  _
        Public Property Email_Port_Number() As Integer
            Get
                Return CType(Me("Email_Port_Number"),Integer)
            End Get
            Set
                Me("Email_Port_Number") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("mailsender")>  _
        Public Property Email_User_Name() As String
            Get
                Return CType(Me("Email_User_Name"),String)
            End Get
            Set
                Me("Email_User_Name") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("YOUR_EMAIL_PASSWORD")>  _
        Public Property Email_Pwd() As String
            Get
                Return CType(Me("Email_Pwd"),String)
            End Get
            Set
                Me("Email_Pwd") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("mailsender@mail.example")>  _
        Public Property Email_From_Address() As String
            Get
                Return CType(Me("Email_From_Address"),String)
            End Get
            Set
                Me("Email_From_Address") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property Email_Enable_SSL() As Boolean
            Get
                Return CType(Me("Email_Enable_SSL"),Boolean)
            End Get
            Set
                Me("Email_Enable_SSL") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Email_Use_Default_Credentials() As Boolean
            Get
                Return CType(Me("Email_Use_Default_Credentials"),Boolean)
            End Get
            Set
                Me("Email_Use_Default_Credentials") = value
            End Set
        End Property
    End Class
End Namespace

Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>
    ''' The program's own resources (My/Resources.resx): pictures and logos (blank placeholders),
    ''' sounds (a silent placeholder), the JALNENEX message texts and the default template and
    ''' optimizer composite files the program writes out.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("JALNENEX.Cattle.Professional.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property Abis_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Abis_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property AcademicWatermark() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("AcademicWatermark", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Almeria_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Almeria_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Alpha_Dairy_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Alpha_Dairy_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ANC_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ANC_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Ark_Nutrition_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Ark_Nutrition_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Badger_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Badger_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property BELTANIX_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("BELTANIX_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Belvatia_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Belvatia_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property BFB_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("BFB_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Calc() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Calc", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Calibrate_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Calibrate_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Caltarel_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Caltarel_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Camera() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Camera", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Carbohydrates() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Carbohydrates", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CedarCountry_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CedarCountry_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CFD_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CFD_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CFE_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CFE_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ClearView_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ClearView_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CNM_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CNM_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CowWatch_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CowWatch_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Dairy_360_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Dairy_360_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DalleVel_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DalleVel_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Dalviria_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Dalviria_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DatabaseTable() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DatabaseTable", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DDNS_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DDNS_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DFD_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DFD_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DTS_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DTS_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property EDGE_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("EDGE_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ElsaVia_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ElsaVia_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FCI_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("FCI_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FeedCo_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("FeedCo_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FMC_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("FMC_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property GalmeLix_Log() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("GalmeLix_Log", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Galnevo_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Galnevo_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Garvetia_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Garvetia_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Genesis_HN_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Genesis_HN_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property GPS_Dairy_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("GPS_Dairy_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property HDC_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("HDC_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property HNI_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("HNI_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Hofa_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Hofa_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property IFA_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("IFA_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property IxdaRix() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("IxdaRix", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ixvaza_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ixvaza_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property JALNENEX_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("JALNENEX_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property JalveLor_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("JalveLor_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Keystone_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Keystone_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property King_Tellara_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("King_Tellara_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Kite_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Kite_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Lake_Country_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Lake_Country_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property LanlanixInc_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LanlanixInc_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Lanletra_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Lanletra_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Lanvatix_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Lanvatix_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Link() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Link", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Linkbreak() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Linkbreak", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Lorsatec_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Lorsatec_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property LORVIDOR_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LORVIDOR_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Matrix_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Matrix_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Meadow_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Meadow_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Micronutrients_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Micronutrients_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property MinozoCHS_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("MinozoCHS_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Mirato_Smith_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Mirato_Smith_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property MVF_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("MVF_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property NAN_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("NAN_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property NAS_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("NAS_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property NFV_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("NFV_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property NLM_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("NLM_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property NoAccess() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("NoAccess", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property None() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("None", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Norlelix_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Norlelix_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Norvitix_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Norvitix_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property NVG_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("NVG_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Obnolin_Grain_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Obnolin_Grain_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Obrevo_Elevator_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Obrevo_Elevator_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Obvano_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Obvano_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Organica_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Organica_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Padlock() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Padlock", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PCE_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("PCE_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PDN_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("PDN_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PDS_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("PDS_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PELDEVEL_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("PELDEVEL_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Pelmetro_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Pelmetro_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Premix_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Premix_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PrivoTo_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("PrivoTo_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PROFIL_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("PROFIL_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PWD_Unlocked() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("PWD_Unlocked", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property QLF_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("QLF_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property quarolin_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("quarolin_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Rallador_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Rallador_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property RCL_FOODS_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("RCL_FOODS_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Red_Dale_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Red_Dale_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Renaissance_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Renaissance_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Sano_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Sano_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Sellano_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Sellano_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Selnetix_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Selnetix_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Selrania_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Selrania_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Selvira_Dairy_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Selvira_Dairy_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SOLVILIA_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SOLVILIA_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Suporte_Pecuaria_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Suporte_Pecuaria_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Syvetia_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Syvetia_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TCF_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TCF_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Valley_Nutrition_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Valley_Nutrition_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ValvaFen_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ValvaFen_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property VALVAREL_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("VALVAREL_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Van_Norvelia_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Van_Norvelia_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Veldaren_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Veldaren_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property WFP_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("WFP_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property WVS_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("WVS_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ZALDEBEX_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ZALDEBEX_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Zaldedor_Feeds_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Zaldedor_Feeds_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ZALNEVIK_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ZALNEVIK_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ZalteTix_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ZalteTix_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ZENRIREN_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ZENRIREN_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ZENSANEX_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ZENSANEX_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ZENSANEX_SFG_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ZENSANEX_SFG_Logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property BusHorn() As System.IO.Stream
            Get
                Return New System.IO.MemoryStream(CType(ResourceManager.GetObject("BusHorn", resourceCulture), Byte()))
            End Get
        End Property

        Friend ReadOnly Property Chimp() As System.IO.Stream
            Get
                Return New System.IO.MemoryStream(CType(ResourceManager.GetObject("Chimp", resourceCulture), Byte()))
            End Get
        End Property

        Friend ReadOnly Property CorkPop() As System.IO.Stream
            Get
                Return New System.IO.MemoryStream(CType(ResourceManager.GetObject("CorkPop", resourceCulture), Byte()))
            End Get
        End Property

        Friend ReadOnly Property Cow() As System.IO.Stream
            Get
                Return New System.IO.MemoryStream(CType(ResourceManager.GetObject("Cow", resourceCulture), Byte()))
            End Get
        End Property

        Friend ReadOnly Property Gun357() As System.IO.Stream
            Get
                Return New System.IO.MemoryStream(CType(ResourceManager.GetObject("Gun357", resourceCulture), Byte()))
            End Get
        End Property

        Friend ReadOnly Property Gun38() As System.IO.Stream
            Get
                Return New System.IO.MemoryStream(CType(ResourceManager.GetObject("Gun38", resourceCulture), Byte()))
            End Get
        End Property

        Friend ReadOnly Property HandClap() As System.IO.Stream
            Get
                Return New System.IO.MemoryStream(CType(ResourceManager.GetObject("HandClap", resourceCulture), Byte()))
            End Get
        End Property

        Friend ReadOnly Property Laser() As System.IO.Stream
            Get
                Return New System.IO.MemoryStream(CType(ResourceManager.GetObject("Laser", resourceCulture), Byte()))
            End Get
        End Property

        Friend ReadOnly Property Mechanical() As System.IO.Stream
            Get
                Return New System.IO.MemoryStream(CType(ResourceManager.GetObject("Mechanical", resourceCulture), Byte()))
            End Get
        End Property

        Friend ReadOnly Property ShutterClick() As System.IO.Stream
            Get
                Return New System.IO.MemoryStream(CType(ResourceManager.GetObject("ShutterClick", resourceCulture), Byte()))
            End Get
        End Property

        Friend ReadOnly Property SyntheticBeep() As System.IO.Stream
            Get
                Return New System.IO.MemoryStream(CType(ResourceManager.GetObject("SyntheticBeep", resourceCulture), Byte()))
            End Get
        End Property

        Friend ReadOnly Property ToyCow() As System.IO.Stream
            Get
                Return New System.IO.MemoryStream(CType(ResourceManager.GetObject("ToyCow", resourceCulture), Byte()))
            End Get
        End Property

        Friend ReadOnly Property Dry_Cow_Minerals_ROT() As Byte()
            Get
                Return CType(ResourceManager.GetObject("Dry_Cow_Minerals_ROT", resourceCulture), Byte())
            End Get
        End Property

        Friend ReadOnly Property Dry_Cow_ROT() As Byte()
            Get
                Return CType(ResourceManager.GetObject("Dry_Cow_ROT", resourceCulture), Byte())
            End Get
        End Property

        Friend ReadOnly Property JALNENEX_Mix_Default() As Byte()
            Get
                Return CType(ResourceManager.GetObject("JALNENEX_Mix_Default", resourceCulture), Byte())
            End Get
        End Property

        Friend ReadOnly Property Lactating_Cow_ROT() As Byte()
            Get
                Return CType(ResourceManager.GetObject("Lactating_Cow_ROT", resourceCulture), Byte())
            End Get
        End Property

        Friend ReadOnly Property Opti_TMR() As Byte()
            Get
                Return CType(ResourceManager.GetObject("Opti_TMR", resourceCulture), Byte())
            End Get
        End Property

        Friend ReadOnly Property Replacement_Heifer_ROT() As Byte()
            Get
                Return CType(ResourceManager.GetObject("Replacement_Heifer_ROT", resourceCulture), Byte())
            End Get
        End Property

        Friend ReadOnly Property JALNENEX_Messages___Updates() As String
            Get
                Return ResourceManager.GetString("JALNENEX_Messages___Updates", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property JALNENEX_Messages___v_3_3_New_Ration_Outputs__EN_() As String
            Get
                Return ResourceManager.GetString("JALNENEX_Messages___v_3_3_New_Ration_Outputs__EN_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property JALNENEX_Messages___v_3_3_New_Ration_Outputs__PT_() As String
            Get
                Return ResourceManager.GetString("JALNENEX_Messages___v_3_3_New_Ration_Outputs__PT_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property JALNENEX_Messages___Ration_Output_Templates_Intro__EN_() As String
            Get
                Return ResourceManager.GetString("JALNENEX_Messages___Ration_Output_Templates_Intro__EN_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property JALNENEX_Messages___Ration_Output_Templates_Intro__PT_() As String
            Get
                Return ResourceManager.GetString("JALNENEX_Messages___Ration_Output_Templates_Intro__PT_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property JALNENEX_Messages_Calf_Liquid_Feeds_Warning__EN() As String
            Get
                Return ResourceManager.GetString("JALNENEX_Messages_Calf_Liquid_Feeds_Warning__EN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property JALNENEX_Messages_Calf_Liquid_Feeds_Warning__ES() As String
            Get
                Return ResourceManager.GetString("JALNENEX_Messages_Calf_Liquid_Feeds_Warning__ES", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property JALNENEX_Messages_Calf_Liquid_Feeds_Warning__PT() As String
            Get
                Return ResourceManager.GetString("JALNENEX_Messages_Calf_Liquid_Feeds_Warning__PT", resourceCulture)
            End Get
        End Property
    End Module
End Namespace

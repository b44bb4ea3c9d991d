' Builds a new, already evaluated clsGIT from an existing one by copying its feeds, dry matter
' amounts and model settings instead of reading the inputs again. The constructor first copies
' settings field by field and derives the ration dry matter and as-fed totals from the copied
' amounts. It then replaces every pool Hashtable with a new empty one. Next it runs
' Calculate_Feed_Pools once for each feed, then Calculate_Drinking_Water_Pools, and finally
' Evaluate. All of these steps share the class fields set earlier in the constructor, so they must
' run in this order.
Partial Public Class clsGIT

#Region "CONSTRUCTORS/CLONE"
    ''' <summary>
    ''' Creates a new clsGIT using the existing Git (to save time from re-reading all AA data).
    ''' </summary>
    ''' <param name="ExistingGIT">The already filled (and run) clsGIT</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal ExistingGIT As clsGIT)

        'ASSIGN INPUT DATA TO MEMBERS
        Dim GIT_Original As clsGIT = ExistingGIT
        ' BadInputs starts empty for the clone, so the original's messages are not carried over.
        ' The block after the copies only reformats whatever text this instance holds by then.
        BadInputs = ""

        'CREATE Singleton Variables
        _AnimalType = GIT_Original.AnimalType
        ' New dictionaries are built from the original's entries, so adding or removing feeds on
        ' the clone leaves the original's collections unchanged. The dictionary copy constructor
        ' copies the entries as they are and does not clone each clsFeed.
        _SingletonFeeds = New Dictionary(Of String, clsFeed)(GIT_Original.SingletonFeeds)
        _Singleton_DMamts = New Dictionary(Of String, Single)(GIT_Original.Singleton_DMamts)

        'AUTO CALCUATION OF DMFed DM for Rations
        _TotalDMFed = 0 : _TotalDMFed_NonCalf = 0
        _Ration_TotalDMFed = 0 : _Ration_TotalAsFed = 0
        ' Every key in _Singleton_DMamts must also exist in _SingletonFeeds, or the lookup throws
        ' KeyNotFoundException. As-fed weight is recovered by dividing dry matter by the DM
        ' fraction. For example, 10 of dry matter from a feed with DM 40 (percent) adds 10 / 0.4 =
        ' 25 to _Ration_TotalAsFed.
        For Each SngtPair As KeyValuePair(Of String, Single) In _Singleton_DMamts
            _TotalDMFed += SngtPair.Value
            _Ration_TotalAsFed += (SngtPair.Value / (_SingletonFeeds(SngtPair.Key).DM / 100))
            ' Only a FeedType equal to "Calf Liquid Feed" is left out of the non-calf total. Any
            ' other FeedType text counts toward _TotalDMFed_NonCalf.
            If _SingletonFeeds(SngtPair.Key).FeedType <> "Calf Liquid Feed" Then
                _TotalDMFed_NonCalf += SngtPair.Value
            End If
        Next
        ' The ration total equals the full total, calf liquid feed included. For example, 6 of
        ' calf liquid plus 4 of other feed gives 10 here and 4 in _TotalDMFed_NonCalf.
        _Ration_TotalDMFed = _TotalDMFed

        'WATER
        If Not IsNothing(GIT_Original.WaterSource) Then
            ' The water sample is rebuilt through the clsWaterSource_Sample constructor that takes
            ' an existing sample, so the clone holds its own instance. When the original has no
            ' sample, the field stays Nothing.
            _WaterSource = New clsWaterSource_Sample(GIT_Original.WaterSource)
        Else
            _WaterSource = Nothing
        End If
        ' The use flag is copied separately from the sample, so it can end up set while
        ' _WaterSource is Nothing.
        _Use_WaterSource = GIT_Original.Use_WaterSource

        'TEMPERATURE
        _MilkProduction = GIT_Original.MilkProduction
        _Temp = GIT_Original.Temp

        'B2peptide
        _UseVersion5PeptideModel = GIT_Original.UseVersion5PeptideModel
        _Use_Pitt_CHO_B3_kd_Adj = GIT_Original.Use_Pitt_CHO_B3_kd_Adj

        'Microbe model note:  Here temporarily assign _FBW 
        _FBW = GIT_Original.FBW
        _PsgRateEquation = GIT_Original.PsgRateEquation
        _Additive = GIT_Original.Additive
        _kmFC = GIT_Original.kmFC
        _kmNFC = GIT_Original.kmNFC
        _YldFC_Default = GIT_Original.YldFC_Default
        _YldNFC_Default = GIT_Original.YldNFC_Default
        _PrtB3kd = GIT_Original.PrtB3kd
        _N_Feed_Constant = GIT_Original.N_Feed_Constant
        _N_Micro_Constant = GIT_Original.N_Micro_Constant
        _FC_Micro_CP = GIT_Original.FC_Micro_CP
        _NFC_Micro_CP = GIT_Original.NFC_Micro_CP

        ' These settings are carried over unchanged so that Evaluate on the clone runs with the
        ' same parameters as the original.
        _Denovo_C16_0_FtCHO = GIT_Original.Denovo_C16_0_FtCHO
        _Denovo_C16_0_RumenFA = GIT_Original.Denovo_C16_0_RumenFA
        _Denovo_C16_1_FtCHO = GIT_Original.Denovo_C16_1_FtCHO
        _Denovo_C16_1_RumenFA = GIT_Original.Denovo_C16_1_RumenFA
        _Denovo_C18_0_FtCHO = GIT_Original.Denovo_C18_0_FtCHO
        _Denovo_C18_0_RumenFA = GIT_Original.Denovo_C18_0_RumenFA
        _Denovo_Other_FtCHO = GIT_Original.Denovo_Other_FtCHO
        _Denovo_Other_RumenFA = GIT_Original.Denovo_Other_RumenFA

        ' These paired A and B values are copied as a set; they are never recomputed in this
        ' constructor.
        _Kb161_A = GIT_Original.Kb161_A
        _Kb161_B = GIT_Original.Kb161_B
        _Kb181_Trans_A = GIT_Original.Kb181_Trans_A
        _Kb181_Trans_B = GIT_Original.Kb181_Trans_B
        _Kb181_Cis_A = GIT_Original.Kb181_Cis_A
        _Kb181_Cis_B = GIT_Original.Kb181_Cis_B
        _Kb182_A = GIT_Original.Kb182_A
        _Kb182_B = GIT_Original.Kb182_B
        _Kb183_A = GIT_Original.Kb183_A
        _Kb183_B = GIT_Original.Kb183_B

        _Glycerol_Rumen_kd = GIT_Original.Glycerol_Rumen_kd
        _Pigment_Rumen_kd = GIT_Original.Pigment_Rumen_kd
        _MVA_kp_Switch = GIT_Original.MVA_kp_Switch
        _Misc_Settings = GIT_Original.Misc_Settings
        _UseBactAshAdjust = GIT_Original.UseBactAshAdjust
        _UseAvgBactAAComp = GIT_Original.UseAvgBactAAComp
        ' The loop bound comes from the original's AA_CW_Comp alone. The clone's three arrays, and
        ' the original's other two arrays, must already have at least that many elements, or
        ' indexing throws. Copying element by element leaves the clone with its own array
        ' contents.
        For i As Integer = 0 To GIT_Original.AA_CW_Comp.Length - 1
            _AA_CW_Comp(i) = GIT_Original.AA_CW_Comp(i)
            _AA_NCW_Comp(i) = GIT_Original.AA_NCW_Comp(i)
            _AA_Avg_Bact_Comp(i) = GIT_Original.AA_Avg_Bact_Comp(i)
        Next
        ' Unlike the composition arrays above, the digestibility values are copied by a single
        ' assignment each.
        _AA_CW_Digestibility = GIT_Original.AA_CW_Digestibility
        _AA_NCW_Digestibility = GIT_Original.AA_NCW_Digestibility
        _Rumen_FFA_Digestibility_C12_0 = GIT_Original.Rumen_FFA_Digestibility_C12_0
        _Rumen_FFA_Digestibility_C14_0 = GIT_Original.Rumen_FFA_Digestibility_C14_0
        _Rumen_FFA_Digestibility_C16_0 = GIT_Original.Rumen_FFA_Digestibility_C16_0
        _Rumen_FFA_Digestibility_C16_1 = GIT_Original.Rumen_FFA_Digestibility_C16_1
        _Rumen_FFA_Digestibility_C18_0 = GIT_Original.Rumen_FFA_Digestibility_C18_0
        _Rumen_FFA_Digestibility_C18_1_Trans = GIT_Original.Rumen_FFA_Digestibility_C18_1_Trans
        _Rumen_FFA_Digestibility_C18_1_Cis = GIT_Original.Rumen_FFA_Digestibility_C18_1_Cis
        _Rumen_FFA_Digestibility_C18_2 = GIT_Original.Rumen_FFA_Digestibility_C18_2
        _Rumen_FFA_Digestibility_C18_3 = GIT_Original.Rumen_FFA_Digestibility_C18_3
        _Rumen_FFA_Digestibility_Other = GIT_Original.Rumen_FFA_Digestibility_Other

        _ID_Glycerol = GIT_Original.ID_Glycerol
        _ID_Pigment = GIT_Original.ID_Pigment

#Disable Warning BC42016 ' Conversion from 'Double' to 'Single' may be a narrowing conversion.
        ' The values read here are Double while these fields are Single, so each assignment
        ' narrows the value and may lose precision. The warning is silenced only between these two
        ' directives.
        _FC_Micro_TP = GIT_Original.FC_Micro_TP
        _NFC_Micro_TP = GIT_Original.NFC_Micro_TP
        _FC_Micro_CellWall = GIT_Original.FC_Micro_CellWall
        _NFC_Micro_CellWall = GIT_Original.NFC_Micro_CellWall
        _FC_Micro_NA = GIT_Original.FC_Micro_NA
        _NFC_Micro_NA = GIT_Original.NFC_Micro_NA
        _FC_Micro_Sugar = GIT_Original.FC_Micro_Sugar
        _NFC_Micro_Sugar = GIT_Original.NFC_Micro_Sugar
        _FC_Micro_StarchLike = GIT_Original.FC_Micro_StarchLike
        _NFC_Micro_StarchLike = GIT_Original.NFC_Micro_StarchLike
        _FC_Micro_CHO = GIT_Original.FC_Micro_CHO
        _NFC_Micro_CHO = GIT_Original.NFC_Micro_CHO
        _FC_Micro_Fat = GIT_Original.FC_Micro_Fat
        _NFC_Micro_Fat = GIT_Original.NFC_Micro_Fat
        _FC_Micro_Ash = GIT_Original.FC_Micro_Ash
        _NFC_Micro_Ash = GIT_Original.NFC_Micro_Ash
        _FC_ID_TP = GIT_Original.FC_ID_TP
        _NFC_ID_TP = GIT_Original.NFC_ID_TP
        _FC_ID_BNA = GIT_Original.FC_ID_BNA
        _NFC_ID_BNA = GIT_Original.NFC_ID_BNA
        _FC_ID_CW = GIT_Original.FC_ID_CW
        _NFC_ID_CW = GIT_Original.NFC_ID_CW
        _FC_ID_CHO = GIT_Original.FC_ID_CHO
        _NFC_ID_CHO = GIT_Original.NFC_ID_CHO
        _FC_ID_Fat = GIT_Original.FC_ID_Fat
        _NFC_ID_Fat = GIT_Original.NFC_ID_Fat
        _FC_ID_Ash = GIT_Original.FC_ID_Ash
        _NFC_ID_Ash = GIT_Original.NFC_ID_Ash
        _Feed_ID_Ash = GIT_Original.Feed_ID_Ash
#Enable Warning BC42016 ' Conversion from 'Double' to 'Single' may be a narrowing conversion.

        ' The fat model and lactation switches are copied before the pools are built, so
        ' evaluation of the clone follows the same branches as the original.
        _UseFatModel = GIT_Original.UseFatModel
        _IsLactating = GIT_Original.IsLactating

        _Fat_TDN_Constant = GIT_Original.Fat_TDN_Constant
        _DE_Constant = GIT_Original.DE_Constant
        _ME_LactDairy_Constant = GIT_Original.ME_LactDairy_Constant
        _ME_LactNonDairy_Constant = GIT_Original.ME_LactNonDairy_Constant
        _NE_Lact_Constant = GIT_Original.NE_Lact_Constant
        _IsDairyBreed = GIT_Original.IsDairyBreed

        ' Setting the local to Nothing only drops this constructor's reference. The caller's
        ' ExistingGIT object is untouched, and nothing below reads the original again.
        GIT_Original = Nothing

        'Adjust BadInputs List for display
        If BadInputs <> "" Then
            ' The heading is added once, then the last two characters are cut off and a line break
            ' appended. For example, an accumulated "A, B, " becomes "Incorrect GIT Inputs:  A, B"
            ' followed by vbCrLf.
            BadInputs = "Incorrect GIT Inputs:  " & BadInputs
            BadInputs = Left(BadInputs, BadInputs.Length - 2) & vbCrLf
        End If

        'DEFINE SOURCE/LOOKUP POOLS VECTOR
        ''''''ACCUMULATED GIT POOLS''''''
        _DMFed = New Hashtable
        _CP_Intake = New Hashtable
        _SP_Intake = New Hashtable
        _CHO_Intake = New Hashtable
        _Forage_Intake = New Hashtable
        _Conc_Intake = New Hashtable
        _NDF_Intake = New Hashtable
        _ADF_Intake = New Hashtable
        _peNDF_Intake = New Hashtable
        _peCHO_C_Intake = New Hashtable
        _ForageNDF_Intake = New Hashtable
        _ForageADF_Intake = New Hashtable
        _NDIP_Intake = New Hashtable
        _ADIP_Intake = New Hashtable
        _EE_Intake = New Hashtable
        _Ash_Intake = New Hashtable
        _Fat_kd = New Hashtable
        _Lignin_Intake = New Hashtable
        _Lignin_perDM_Intake = New Hashtable
        _Lactic_Intake = New Hashtable
        _Butyric_Intake = New Hashtable
        _Acetic_Intake = New Hashtable
        _Propionic_Intake = New Hashtable
        _SilAcid_Intake = New Hashtable
        _OtherOAs_Intake = New Hashtable
        _Sugar_Intake = New Hashtable
        _Starch_Intake = New Hashtable
        _SolFiber_Intake = New Hashtable
        _LCFA_Intake = New Hashtable
        _CHO_A1_Intake = New Hashtable
        _CHO_A2_Intake = New Hashtable
        _CHO_A3_Intake = New Hashtable
        _CHO_A4_Intake = New Hashtable
        _CHO_B1_Intake = New Hashtable
        _CHO_B2_Intake = New Hashtable
        _CHO_B3_Intake = New Hashtable
        _CHO_C_Intake = New Hashtable
        _Prot_A_Intake = New Hashtable
        _Prot_B1_Intake = New Hashtable
        _Prot_B2_Intake = New Hashtable
        _Prot_B3_Intake = New Hashtable
        _Prot_C_Intake = New Hashtable
        _C12_0_Intake = New Hashtable
        _C14_0_Intake = New Hashtable
        _C16_0_Intake = New Hashtable
        _C16_1_Intake = New Hashtable
        _C18_0_Intake = New Hashtable
        _C18_1_Trans_Intake = New Hashtable
        _C18_1_Cis_Intake = New Hashtable
        _C18_2_Intake = New Hashtable
        _C18_3_Intake = New Hashtable
        _C18_4_Intake = New Hashtable
        _OtherLipid_Intake = New Hashtable
        _IntTFA = New Hashtable
        _Glycerol_Intake = New Hashtable
        _Pigment_Intake = New Hashtable
        _NEl_3X_Intake = New Hashtable
        _Lig = New Hashtable        'NOTE: This is Lignin_Intake/(karc kp)
        _NDFICP = New Hashtable
        _IADICP = New Hashtable
        _KDcp = New Hashtable    'NOTE:  This is (karc kp)
        _NDFn = New Hashtable
        _TDN_1X = New Hashtable
        _RUP = New Hashtable
        _RUP_g = New Hashtable
        _RDP_g = New Hashtable
        _MP = New Hashtable

        ' Mineral, vitamin and additive pools are reset in the same way. Any pool field left out
        ' of this list would keep its previous value or stay Nothing when the calculations below
        ' run.
        _Ca = New Hashtable
        _P = New Hashtable
        _Mg = New Hashtable
        _K = New Hashtable
        _S = New Hashtable
        _Na = New Hashtable
        _Cl = New Hashtable
        _Fe = New Hashtable
        _Zn = New Hashtable
        _Cu = New Hashtable
        _Mn = New Hashtable
        _Se = New Hashtable
        _Co = New Hashtable
        _I = New Hashtable

        _VitA = New Hashtable
        _VitD = New Hashtable
        _VitE = New Hashtable

        _Monensin = New Hashtable
        _Lasalocid = New Hashtable
        _Decoquinate = New Hashtable
        _Yeast = New Hashtable
        _Beta_Agonist = New Hashtable
        _Virginiamycin = New Hashtable
        _Aureomycin = New Hashtable
        _Chlortetracycline = New Hashtable
        _Oxytetracycline = New Hashtable
        _Salinomycin = New Hashtable
        _Zinc_Bacitracin = New Hashtable
        _Enzymes = New Hashtable

        _Toxin_Binders = New Hashtable
        _Flavor = New Hashtable

        _Amprolium = New Hashtable      'INCORRECT NAME BUT KEEP FOR CONSISTENCY
        _Bambermycin = New Hashtable
        _Fenbendazole = New Hashtable
        _MGA = New Hashtable
        _Neomycin_Base = New Hashtable
        _Rabon = New Hashtable
        _Rumatel = New Hashtable
        _Tylosin = New Hashtable
        _Tilmicosin = New Hashtable
        _EDDI = New Hashtable
        _Altosid = New Hashtable        'INCORRECT NAME BUT KEEP FOR CONSISTENCY
        _Clarifly = New Hashtable
        _Zilpaterol = New Hashtable
        _Niacin = New Hashtable
        _Biotin = New Hashtable
        _Choline = New Hashtable

        _Chromium = New Hashtable
        _Org_Chromium = New Hashtable
        _Org_Zinc = New Hashtable
        _Org_Copper = New Hashtable
        _Org_Manganese = New Hashtable
        _Org_Selenium = New Hashtable
        _Org_Cobalt = New Hashtable
        _Salt = New Hashtable
        _Organic_Fe = New Hashtable

        _Carotene = New Hashtable
        _Beta_Carotene = New Hashtable
        _Thiamine = New Hashtable
        _Natural_Vit_E = New Hashtable
        _Molybdenum = New Hashtable

        ' The availability pools are separate from the total mineral and vitamin pools above, and
        ' both sets start empty here.
        _Ca_Avail = New Hashtable
        _P_Avail = New Hashtable
        _Mg_Avail = New Hashtable
        _K_Avail = New Hashtable
        _S_Avail = New Hashtable
        _Na_Avail = New Hashtable
        _Cl_Avail = New Hashtable
        _Fe_Avail = New Hashtable
        _Zn_Avail = New Hashtable
        _Cu_Avail = New Hashtable
        _Mn_Avail = New Hashtable
        _Se_Avail = New Hashtable
        _Co_Avail = New Hashtable
        _I_Avail = New Hashtable

        _VitA_Avail = New Hashtable
        _VitD_Avail = New Hashtable
        _VitE_Avail = New Hashtable

        _RUP_Inputted = New Hashtable
        _RDP_Inputted = New Hashtable
        _Urea = New Hashtable
        _Vegetable_Fat = New Hashtable
        _Animal_Protein = New Hashtable

        _Inputted_NEg = New Hashtable
        _Inputted_NEm = New Hashtable
        _Inputted_NEl = New Hashtable
        _Inputted_TDN = New Hashtable

        ' The toxin and mold pools are emptied here too, so the clone rebuilds them only from its
        ' own feeds.
        _Aflatoxin_B1 = New Hashtable
        _Aflatoxin_B2 = New Hashtable
        _Aflatoxin_G1 = New Hashtable
        _Aflatoxin_G2 = New Hashtable
        _Vomitoxin = New Hashtable
        _DON_3_Acetyl = New Hashtable
        _DON_15_Acetyl = New Hashtable
        _Zearalenone = New Hashtable
        _Ochratoxin = New Hashtable
        _T2 = New Hashtable
        _Fumonisin_B1 = New Hashtable
        _Fumonisin_B2 = New Hashtable
        _Fumonisin_B3 = New Hashtable
        _Mold = New Hashtable
        _Ergot = New Hashtable
        _Slaframine = New Hashtable
        _Patulin = New Hashtable
        _Citrinin = New Hashtable

        ''''CHICKS''''
        _P_Avail_Inputted = New Hashtable
        _uNDF = New Hashtable
        _dNDF_x = New Hashtable
        _dStarch2 = New Hashtable
        _dStarch7 = New Hashtable
        _dNDF_12HR = New Hashtable
        _dNDF_30HR = New Hashtable
        _dNDF_72HR = New Hashtable
        _dNDF_120HR = New Hashtable
        _dNDF_240HR = New Hashtable

        _TSI = New Hashtable
        _Gosypol = New Hashtable
        _DHA = New Hashtable
        _EPA = New Hashtable
        _DPA = New Hashtable


        'Allocate Feed Pools
        For Each feedpair As KeyValuePair(Of String, clsFeed) In _SingletonFeeds
            ' This loop runs only after all pools have been replaced, so each feed adds into empty
            ' pools. Feeds are visited in the copied dictionary's enumeration order.
            Calculate_Feed_Pools(feedpair.Value)
        Next
        'Allocate Drinking Water Pools
        Calculate_Drinking_Water_Pools()

        'DO EVALUATION
        Evaluate()      'DO EVALUATION


    End Sub

#End Region 'CONSTRUCTOR/CLONE
End Class

''' <summary>
''' Names the quantities that describe a feed mix and a ration, a set of sound choices, and three
''' small value structures that hold named limits and variables. Each enum member takes an implicit
''' integer, counted from zero in declaration order. The #Region and #End Region lines and the
''' comment lines add nothing to that count, so position alone fixes every value. The two output
''' enums share many member names, such as NFC, CP and Ca_Added, but as separate types they number
''' those names independently. No methods appear here; the types fix names, order and field layout
''' for whatever code fills and reads them.
''' </summary>
Public Enum Mix_Outputs_Enum

#Region "Other Inputs"
    ''' <summary>
    ''' Price is member 0, so it is also the value of a Mix_Outputs_Enum variable that was never
    ''' assigned. Inserting any member above it shifts every later value by one.
    ''' </summary>
    Price

#End Region

#Region "Ration Energy-Protein Inputs"
    ''' <summary>
    ''' Counting on from Price = 0 gives BatchSizeDM = 1, BatchSizeAF = 2, DM = 3, and so on down to
    ''' NDIP_DM = 13.
    ''' </summary>
    BatchSizeDM
    BatchSizeAF
    DM
    Conc
    Forage
    CP
    SP
    NPN
    NH3_DM
    ADIP
    ADIP_DM
    NDIP
    NDIP_DM
#End Region

#Region "OAs"
    ''' <summary>
    ''' NFC here is 14, but Ration_Outputs_Enum.NFC is 23, so the two enums line up by name, not by
    ''' number. Converting one to the other through its integer value lands on a different member.
    ''' </summary>
    NFC
    Acetic
    Propionic
    Butyric
    Lactic
    OtherOas
#End Region

#Region "Carbohydrates"
    Sugar
    Starch
    SolFiber
    ADF 'as DM
    NDF 'as DM
    peNDF  'as DM
    Lignin
    Lignin_DM
    Ash
#End Region

#Region "Amino Acids"
    Met
    Lys
    Arg
    Thr
    Leu
    Ile
    Val
    His
    Phe
    Trp
    ''' <summary>
    ''' Leucine, Isoleucine and Valine are separate members from Leu, Ile and Val above. Each has
    ''' its own value, and nothing here ties the two sets together.
    ''' </summary>
    Leucine 'Base
    Isoleucine 'Base
    Valine 'Base
#End Region

#Region "Fatty Acids"
    EE
    TFA_EE
    TFA_DM
    Glycerol
    Pigment
    C12_0
    C14_0
    C16_0
    C16_1
    C18_0
    C18_1_Trans
    C18_1_Cis
    C18_2
    C18_3
    OtherLipid
#End Region

#Region "Energy"
    NEl_3X
#End Region

#Region "Minerals"
    Ca
    P
    Mg
    K
    S
    Na
    Cl
    Fe
    Zn
    Cu
    Mn
    Se
    Co
    I
#End Region

#Region "Vitamins"
    VitA
    VitD
    VitE
#End Region

#Region "Bioavailable Minerals"
    Ca_BioAvail
    P_BioAvail
    Mg_BioAvail
    K_BioAvail
    S_BioAvail
    Na_BioAvail
    Cl_BioAvail
    Fe_BioAvail
    Zn_BioAvail
    Cu_BioAvail
    Mn_BioAvail
    Se_BioAvail
    Co_BioAvail
    I_BioAvail
#End Region

#Region "Bioavailable Vitamins"
    VitA_BioAvail
    VitD_BioAvail
    VitE_BioAvail
#End Region

#Region "Feed Additives"
    Monensin
    Lasalocid
    Decoquinate
    Yeast
    Beta_Agonist
    Virginiamycin
    Aureomycin
    Chlortetracycline
    Oxytetracycline
    Salinomycin
    Zinc_Bacitracin
    Niacin
    Biotin
    Choline
    Chromium
    Org_Chromium
    Org_Zinc
    Org_Copper
    Org_Manganese
    Org_Selenium
    Org_Cobalt
    Enzymes
    Toxin_Binders
    Flavor
#End Region

#Region "Constraint Variables"

#Region "DCAD"
    ''' <summary>
    ''' The four DCAD members are distinct values. The Inputted_ pair is not an alias for DCAD1 and
    ''' DCAD2.
    ''' </summary>
    DCAD1
    DCAD2
    Inputted_DCAD1
    Inputted_DCAD2
#End Region

#Region "Added Minerals"

'UNIT CONVERSION OUTPUT UNIT is intentional to allow user to modify unit. 
    Ca_Added
    P_Added
    Mg_Added
    K_Added
    S_Added
    Na_Added
    Cl_Added
    Fe_Added
    Zn_Added
    Cu_Added
    Mn_Added
    Se_Added
    Co_Added
    I_Added
#End Region

#Region "Added Vitamins"
    
'UNIT CONVERSION OUTPUT UNIT is intentional to allow user to modify unit. 
    VitA_Added
    VitD_Added
    VitE_Added
#End Region

#End Region

#Region "Extra AF Variables"

    ''' <summary>
    ''' Niacin_Added and the members after it keep counting straight on from VitE_Added. Region
    ''' boundaries reset nothing.
    ''' </summary>
    Niacin_Added
    Choline_Added
    Inputted_RUP
    Urea
    Vegetable_Fat
    Animal_Protein
    Inputted_NEg
    Inputted_NEm
    Inputted_TDN
    Salt
    Organic_Fe
    Carotene
    Beta_Carotene
    Thiamine
    Amprolium
    Bambermycin
    Fenbendazole
    MGA
    Neomycin_Base
    Rabon
    Rumatel
    Tylosin
    Tilmicosin
    EDDI
    Altosid
    Clarifly
    Zilpaterol

    ''' <summary>
    ''' A blank line inside the enum is ignored, so Natural_Vit_E directly follows Zilpaterol in
    ''' value.
    ''' </summary>
    Natural_Vit_E
    TSI
    Gosypol
    DHA
    EPA
    Molybdenum
    Aflatoxin_B1
    Aflatoxin_B2
    Aflatoxin_G1
    Aflatoxin_G2
    Vomitoxin
    DON_3_Acetyl
    DON_15_Acetyl
    Zearalenone
    Ochratoxin
    T2
    Fumonisin_B1
    Fumonisin_B2
    Fumonisin_B3
    Mold
    Ergot
    Slaframine
    Patulin
    Citrinin
#End Region

#Region "Additional Outputs"
    P_Avail
    uNDF
    dNDF_x
    dStarch2
    dStarch7
    dNDF_12HR
    dNDF_30HR
    dNDF_72HR
    dNDF_120HR
    dNDF_240HR
    RUN_Ross
    IUN_Ross

    ''' <summary>
    ''' CHO_C is the last member, so appending after it is the one edit that leaves every existing
    ''' value unchanged.
    ''' </summary>
    CHO_C
#End Region

End Enum


#Region "   Linear Mix Constraints Structure and Enumeration--- Also used for Feed Sorts"

''' <summary>
''' None is 0, which makes it the default of a field or variable of this type that was never set.
''' </summary>
Public Enum RationShotSound
    None
    ShutterClick
    Cow
    ToyCow
    BusHorn
    Chimp
    HandClap
    CorkPop
    Laser
    Mechanical
    SyntheticBeep
    Gun357
    Gun38
End Enum

''' <summary>
''' As a Structure this is a value type, so assignment copies all three fields. An element read from
''' a List(Of linMixNC) through its indexer is a copy, and changing that copy leaves the list entry
''' as it was. The limits are Double, unlike the Single limits of Parametric_Constraint.
''' </summary>
Public Structure linMixNC
    Public Name As String
        Public perMin As Double
    Public perMax As Double
End Structure

''' <summary>
''' Min, Max and Increment are Single, so whole values survive exactly, but decimal steps such as
''' 0.1 are stored only approximately. The structure itself does not check that Min is at most Max
''' or that Increment is non-zero. When it is freshly declared, Is_FC is False and Name is Nothing.
''' </summary>
Public Structure Parametric_Constraint
    Public Is_FC As Boolean
    Public Name As String
    Public Min As Single
    Public Max As Single
    Public Increment As Single
End Structure

''' <summary>
''' Both flags default to False and Name to Nothing. A freshly declared value therefore describes a
''' variable that is neither a feed nor on a DM basis until someone sets those fields.
''' </summary>
Public Structure RSA_Variable
    Public Is_Feed As Boolean
    Public DM_Basis As Boolean
    Public Name As String
End Structure

#End Region

#Region "   Output Enumeration"


''' <summary>
''' Counting from zero gives Inputted_Milk_Production = 0, Actual_Milk_Production = 1, IOFC = 2,
''' IOpurFC = 3 and Cost = 4. Members such as NFC, EE and RDP_DM that sit on lines after comment
''' lines are still numbered in sequence.
''' </summary>
Public Enum Ration_Outputs_Enum


#Region "Milk Production"

    Inputted_Milk_Production
    Actual_Milk_Production

#End Region

#Region "Milking Ration "
    IOFC
    IOpurFC '   added v4.2.11
#End Region

    Cost
    Cost_Per_ADG
    PurchasedCost
    perDM
    DMI
    DMI_per_BW 'Total DMI as % of BW
    DMI_NRC

    'to remove control, replace these two outputs with Total_NDF_perBW
    '     had been ForageNDF_perBW with AdjForage fix
    ForageNDF_perBW
    ''' <summary>
    ''' Forage is 12 in this enum but 5 in Mix_Outputs_Enum. This is another shared name with a
    ''' different value.
    ''' </summary>
    Forage
#Region "Predicted Animal Performance"
    MEProd
    MPProd
#End Region

    MEng
    MP
    ME_req_perDMI
    MP_req_perDMI
    MPSupp
    MPSupp_per_DMI

#Region "Rumen Function"

    RumenNH3
    Peptides
    'Analysis Outputs
    NFC
    peNDF
    peCHO_C '   v4.3.3
    Lactic
    Sugar
    Starch
    Sugar_plus_Starch
    SolFiber
    CHO_C
    Ferm_CHO
    Ferm_CHO_DM
    Ferm_Fiber_DM
    Ferm_Starch_DM
    Ferm_Starch_Starch
    Ferm_Sugar_DM
    '   ver 2.01 has these values in terms of CHO
    Ferm_SolFiber_DM
#End Region

    ''' <summary>
    ''' DTC_BCS sits outside any region but is numbered in sequence like every other member.
    ''' </summary>
    DTC_BCS
    '   New to 1.23

#Region "Blood Urea and Urea Cost"
    MUN
    UreaCost
#End Region

    'Nutrient Output
    EE
    LCFA
    TotalUNSAT  '   added v4.2.11
    
    '   Animal Performance
    LYS_perMP
    MET_perMP
    LYStoMET
    LYS_perReq
    MET_perReq
    LYS
    MET
    Pred_Milk_True_Protein_Yield_g
    Actual_Milk_True_Protein_Yield_g
    Pred_Milk_True_Protein_Yield_per
    Pred_Milk_Fat_Yield_g
    Actual_Milk_Fat_Yield_g
    Pred_Milk_Fat_Yield_per
    Pred_Milk_Yield
    Component_Yield
    Component_Yield_perBW
    JALNENEX_Casein_Yield
    JALNENEX_VS_Cheddar_Yield
    '   v4.2.11
    CNCPS_Rumen_pH
    JALNENEX_Rumen_pH
    JALNENEX_Rumen_pH_Hrs_Below_5_8

    'Balances

    '   The Balances folder has been removed
#Region "Protein Balance"

    'RDP
    RDP_DM 'as DM

    'Soluble Protein
    SolP '   Done in code

#End Region

#Region "Energy Balance"
    ''' <summary>
    ''' MEConc, NElConc, NEgConc and NEmConc take four consecutive values. Reordering them would
    ''' change the values of the four and of every member below.
    ''' </summary>
    MEConc
    NElConc
    NEgConc
    NEmConc
    Ash

#End Region
    
#Region "Forage Fiber Balance"

    'there is a Forage_NDF_perNDF in Ration_Outputs_Forage
    'this is a reference only of ForageNDF_perNDF
    'to allow for these nutrients being *inside* the Analysis Folder of a Forage, Concentrate, or Additive
    ForageNDF_perNDF
    NDF
    ADF
    TDN
#End Region

    CP
    NEl_3X
    NEl_3X_Conc
    Monensin '   Done
    Monensin_ppm

#Region "Minerals/Vitamins/Feed Additives"


#Region "Parameters not to be used outside of the Nutrition Beta Version.  This is used to display the % of other production parameters on the Dairy Spreadsheet."
    ''' <summary>
    ''' DCAD1 and DCAD2 here are distinct from the Mix_Outputs_Enum members of the same names, and
    ''' DCAD2 appears much further down this enum.
    ''' </summary>
    DCAD1
    Ca_Rqd
    P_Rqd
    K_Rqd
    Mg_Rqd
    S_Rqd
    Na_Rqd
    Cl_Rqd
    Fe_Rqd
    Zn_Rqd
    Co_Rqd
    I_Rqd
    Mn_Rqd
    Se_Rqd
    Cu_Rqd
    VitA_Rqd
    VitD_Rqd
    VitE_Rqd
#End Region


    ''' <summary>
    ''' The minerals here run Ca, P, K, Mg, while Mix_Outputs_Enum runs Ca, P, Mg, K. Pairing the
    ''' two enums by position or by offset would therefore swap K and Mg.
    ''' </summary>
    Ca_DM
    P_DM
    K_DM
    Mg_DM
    S_DM
    Na_DM
    Cl_DM

    Fe_ppm
    Zn_ppm
    Co_ppm
    I_ppm
    Mn_ppm
    Se_ppm
    Cu_ppm

    VitA_KIU_kg
    VitD_KIU_kg
    VitE_IU_kg

    ''' <summary>
    ''' Ca through VitE repeat the mineral and vitamin names of the _DM, _ppm and per-kg members
    ''' above. They are separate members with their own values.
    ''' </summary>
    Ca
    P
    K
    Mg
    S
    Na
    Cl

    Fe
    Zn
    Co
    I
    Mn
    Se
    Cu

    VitA
    VitD
    VitE

    Biotin
    Niacin
    Chromium
    Choline
    Lasalocid
    Lasalocid_ppm
    Chlortetracycline
    Chlortetracycline_ppm
    Salt
    DCAD2
    Org_Zn
    Org_Se
    Org_Co
    Org_Mn
    Org_Cu
    Org_Chromium
#End Region

#Region "Amino Acids"


    ARG_perMP
    THR_perMP
    LEU_perMP
    ILE_perMP
    VAL_perMP
    HIS_perMP
    PHE_perMP
    TRP_perMP

    ARG_perReq
    THR_perReq
    LEU_perReq
    ILE_perReq
    VAL_perReq
    HIS_perReq
    PHE_perReq
    TRP_perReq


    ARG
    THR
    LEU
    ILE
    Val
    HIS
    PHE
    TRP
#End Region

    'AF
    MilkFeverRisk
    DrinkingWaterIntake
    TotalWaterIntake
    Total_Manure_N
    Total_Manure_P

#Region "Added Minerals"

    ' See --- Ca_Added as ppm Conversion
    Ca_Added
    P_Added
    K_Added
    Mg_Added
    S_Added
    Na_Added
    Cl_Added
    Fe_Added
    Zn_Added
    Co_Added
    I_Added
    Mn_Added
    Se_Added
    Cu_Added
#End Region

#Region "Added Vitamins"

    VitA_Added
    VitD_Added
    VitE_Added

#End Region

    Inputted_RUP
    Inputted_RDP
    Inputted_RUP_CP
    Inputted_RUP_DM
    Inputted_RDP_CP
    Inputted_RDP_DM

    Urea
    Vegetable_Fat
    Animal_Protein
    Inputted_NEg
    Inputted_NEg_Conc
    Inputted_NEm
    Inputted_NEm_perKg
    Inputted_NEl
    Inputted_NEl_perKg
    Inputted_TDN
    Inputted_TDN_perDM
    Organic_Fe

    Carotene
    Beta_Carotene
    Thiamine

    Amprolium
    Bambermycin
    Fenbendazole
    MGA
    Neomycin_Base
    Rabon
    Rumatel
    Tylosin
    Tilmicosin
    EDDI

    Altosid
    Clarifly
    Zilpaterol

    Natural_Vit_E
    Gosypol

    DHA
    EPA
    DHA_EPA_Ratio
    DPA
    Molybdenum

    Aflatoxin_B1
    Aflatoxin_B2
    Aflatoxin_G1
    Aflatoxin_G2
    Vomitoxin
    DON_3_Acetyl
    DON_15_Acetyl
    Zearalenone
    Ochratoxin
    T2
    Fumonisin_B1
    Fumonisin_B2
    Fumonisin_B3
    Mold
    Ergot
    Slaframine
    Patulin
    Citrinin

    P_Avail
    uNDF
    C12_0_Intake
    C14_0_Intake
    C16_0_Intake
    C16_1_Intake
    C18_0_Intake
    C18_1_Trans_Intake
    C18_1_Cis_Intake
    C18_2_Intake
    C18_3_Intake

    ''' <summary>
    ''' C18_4_Intake and C16_to_C18_Intake have no counterpart among the fatty acids of
    ''' Mix_Outputs_Enum. Not every intake member maps to a mix member.
    ''' </summary>
    C18_4_Intake
    C16_to_C18_Intake
    OtherLipid_Intake
    IntTFA_Intake
    LCFA_Intake
    RUFAL_Intake

    '   DM Values  '   Read In
    Urea_kg
    RUP
    RDP
    RUP_DM
    RDP_CP
    RUP_CP
    Forage_NDF_DM
    Lignin_DM
    uNDF_DM

#Region "Ash Free Added Minerals"

    'UNIT CONVERSION OUTPUT UNIT is intentional to allow user to modify unit. 
    Ca_Added_perDM
    P_Added_perDM
    K_Added_perDM
    Mg_Added_perDM
    S_Added_perDM
    Na_Added_perDM
    Cl_Added_perDM
#End Region

#Region "Ash Free Added Vitamins"
    ''' <summary>
    ''' The _ppm and per-kg members continue the count directly from Cl_Added_perDM.
    ''' </summary>
    Fe_Added_ppm
    Zn_Added_ppm
    Co_Added_ppm
    I_Added_ppm
    Mn_Added_ppm
    Se_Added_ppm
    Cu_Added_ppm

    'UNIT CONVERSION OUTPUT UNIT is intentional to allow user to modify unit. 
    VitA_Added_KIU_kg
    VitD_Added_KIU_kg
    VitE_Added_IU_kg
#End Region

    Milk_Urea_mg_dl
    Total_NDF_perBW

#Region "AA:ME Ratios"
    MET_to_ME
    LYS_to_ME
    ARG_to_ME
    THR_to_ME
    LEU_to_ME
    ILE_to_ME
    VAL_to_ME
    HIS_to_ME
    PHE_to_ME
    TRP_to_ME
#End Region

    ''' <summary>
    ''' EAA_to_ME follows TRP_to_ME in value, outside the AA:ME region.
    ''' </summary>
    EAA_to_ME

    Milk_Production_perBW
    'Analytical Milk
    ECM
    ECM_perBW
    Feed_Efficiency

    Concentrate_Intake_perBW

#Region "EAA"
    EAA
    Total_EAA_Rqd

    CH4

    Butyric
    Butyric_g
    Butyric_perDM
    Acetic_perDM
    Propionic_perDM

#End Region

    '   1.34
    ' also in forage
    uNDF_per_BW
#Region "Carb Type (CHO_C as %DM) v4.3.3 & dNDF & dNDFom"

    CHO_C_per_DM
    dNDF_12HR
    dNDF_30HR
    dNDF_72HR
    dNDF_120HR
    dNDF_240HR

#End Region

#Region "uNDF as BW% v4.3.3"
    uNDF_12HR_perBW
    uNDF_30HR_perBW
    uNDF_72HR_perBW
    uNDF_120HR_perBW
    uNDF_240HR_perBW

#End Region

#Region "    View CNCPS Forage Manager (Test)        2.97    6.2.2011"
    Molybdenum_ppm

    Allowable_Milk_perBW
    aNDFom_kg

    TFA_perDM

    Forage_uNDF_30HR_kg
    Forage_kg
    Microbial_MP_perMP
    Forage_dNDF_30HR_kg
#End Region

#Region "ME and MP Milk To Feed"

    '   ME and MP Milk To Feed
    ME_Milk_to_Feed
    MP_Milk_to_Feed
    ME_ADG_plus_Preg
    ''' <summary>
    ''' MP_ADG_plus_Preg is the last member. New members appended after it keep every earlier value
    ''' stable.
    ''' </summary>
    MP_ADG_plus_Preg
#End Region

End Enum

#End Region

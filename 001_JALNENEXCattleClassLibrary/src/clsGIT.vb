' Holds the state of a cattle digestive-tract model in one partial class: private bioavailability
' constants for minerals that come from water, private settings fields, and private result fields.
' No member shown here computes anything. Every value stays on the instance until it is
' reassigned, so results from one calculation remain readable after it. Most quantities come in
' parallel families: a Hashtable of per-entry values, a Single total, and a Single concentration
' or percentage. Adding a nutrient therefore means adding a member to each family. The member
' imports of four classes let their shared members and nested types be named here without
' qualification.
Imports System
Imports System.Collections
Imports System.Collections.Generic
Imports JALNENEX.Cattle_Class_Library.clsTract
Imports JALNENEX.Cattle_Class_Library.clsLactatingCow
Imports JALNENEX.Cattle_Class_Library.clsLactRation
Imports JALNENEX.Cattle_Class_Library.clsCalfStage

'''*************************************************************************************
''' <summary>
''' Contains properties representing the output from gastro-intestinal tract modelling
''' and the bucket of common properties used in the modelling.
''' </summary>
''' <remarks>clsGIT is a base class for clsLactatingCow and clsCalfStage which handles
''' GIT computations and serving of GIT output variables.</remarks>
Partial Public Class clsGIT

    ''' <summary>
    ''' These eleven water-source bioavailability constants are compile-time Singles, all between 0
    ''' and 1, so they cannot be changed at run time. Each one matches, by element and in the same
    ''' order, one _WaterSource_ field and one _WaterSource_*_Avail field declared further down.
    ''' Changing a value here means recompiling. Adding an element means adding a member to all
    ''' three sets.
    ''' </summary>
    Private Const WaterSource_Cl_BioAvail As Single = 0.9

    Private Const WaterSource_S_BioAvail As Single = 1.0

    Private Const WaterSource_Ca_BioAvail As Single = 0.6

    Private Const WaterSource_Mg_BioAvail As Single = 0.16

    ''' <summary>
    ''' Na and K share the value 0.9 with Cl. Cu, Fe, Zn and Mn use much smaller fractions, down to
    ''' Mn's 0.01.
    ''' </summary>
    Private Const WaterSource_Na_BioAvail As Single = 0.9

    Private Const WaterSource_K_BioAvail As Single = 0.9

    Private Const WaterSource_Fe_BioAvail As Single = 0.1

    Private Const WaterSource_Zn_BioAvail As Single = 0.15

    Private Const WaterSource_Cu_BioAvail As Single = 0.04

    Private Const WaterSource_Mn_BioAvail As Single = 0.01

    Private Const WaterSource_Mo_BioAvail As Single = 0.0 ' Do not include in total avail and % total avail, no data

    ' ***********************************************************************
    ' * Region: Animal Common Variables
    ' ***********************************************************************

    ' An item indexed with "Singleton" shares the property with everyone in the group. 
    ' Important to use Find or IndexOf and then Contains to retrieve or be safe, you can get a run-time error 
    ' Could use the constant which is part of the identifier of the Singleton_DMamts so that if the 
    ' constant changes, then the code still works: 
    ' But best to use the Singleton_DMAmounts(FeedName) routine in clsSingletonDataSets that handles the situation
    ' in one place
    ''' <summary>
    ''' None of these fields has an initializer. Until assigned, object, String and array fields
    ''' are Nothing, Singles are 0 and Booleans are False. Reading a member through a field that
    ''' is still Nothing throws a NullReferenceException.
    ''' </summary>
    Private _WaterSource As clsWaterSource_Sample
    ''' <summary>
    ''' Despite the Constant suffix, these are ordinary writable fields, not Const members. Each
    ''' stays 0 until something assigns it, so a calculation that reads one before it is set works
    ''' with zero.
    ''' </summary>
    Private _Fat_TDN_Constant As Single
    Private _DE_Constant As Single
    Private _ME_LactDairy_Constant As Single
    Private _ME_LactNonDairy_Constant As Single
    Private _NE_Lact_Constant As Single
    Private _FBW As Single
    ''' <summary>
    ''' Many of these settings come in FC/NFC pairs, and the pattern runs through the micro and ID
    ''' fields below. Both halves of a pair must be set, or the unset half silently stays 0.
    ''' </summary>
    Private _kmFC As Single
    Private _kmNFC As Single
    ''' <summary>
    ''' The _Default suffix marks these two as starting yields, distinct from any per-calculation
    ''' yield held elsewhere.
    ''' </summary>
    Private _YldFC_Default As Single
    Private _YldNFC_Default As Single
    Private _N_Feed_Constant As Single
    Private _N_Micro_Constant As Single
    Private _FC_Micro_CP As Single
    Private _NFC_Micro_CP As Single
    ''' <summary>
    ''' Four fatty-acid groups each carry a FtCHO and a RumenFA value. Keep the two of each group
    ''' together when adding a group.
    ''' </summary>
    Private _Denovo_C16_0_FtCHO As Single
    Private _Denovo_C16_0_RumenFA As Single
    Private _Denovo_C16_1_FtCHO As Single
    Private _Denovo_C16_1_RumenFA As Single
    Private _Denovo_C18_0_FtCHO As Single
    Private _Denovo_C18_0_RumenFA As Single
    Private _Denovo_Other_FtCHO As Single
    Private _Denovo_Other_RumenFA As Single
    ''' <summary>
    ''' Five fatty acids each have an _A and a _B value. Trans and cis C18:1 are kept as separate
    ''' pairs.
    ''' </summary>
    Private _Kb161_A As Single
    Private _Kb161_B As Single
    Private _Kb181_Trans_A As Single
    Private _Kb181_Trans_B As Single
    Private _Kb181_Cis_A As Single
    Private _Kb181_Cis_B As Single
    Private _Kb182_A As Single
    Private _Kb182_B As Single
    Private _Kb183_A As Single
    Private _Kb183_B As Single
    Private _Glycerol_Rumen_kd As Single
    Private _Pigment_Rumen_kd As Single
    ''' <summary>
    ''' These three Boolean switches default to False. Any behaviour gated on them is off until a
    ''' caller sets them True.
    ''' </summary>
    Private _MVA_kp_Switch As Boolean
    Private _UseBactAshAdjust As Boolean
    Private _UseAvgBactAAComp As Boolean
    Private _AA_CW_Digestibility As Single
    Private _AA_NCW_Digestibility As Single
    ''' <summary>
    ''' There are ten rumen free-fatty-acid digestibility fields, covering C12:0 through C18:3 plus
    ''' Other. There is no C18:4 entry, although C18:4 has its own intake fields below.
    ''' </summary>
    Private _Rumen_FFA_Digestibility_C12_0 As Single
    Private _Rumen_FFA_Digestibility_C14_0 As Single
    Private _Rumen_FFA_Digestibility_C16_0 As Single
    Private _Rumen_FFA_Digestibility_C16_1 As Single
    Private _Rumen_FFA_Digestibility_C18_0 As Single
    Private _Rumen_FFA_Digestibility_C18_1_Trans As Single
    Private _Rumen_FFA_Digestibility_C18_1_Cis As Single
    Private _Rumen_FFA_Digestibility_C18_2 As Single
    Private _Rumen_FFA_Digestibility_C18_3 As Single
    Private _Rumen_FFA_Digestibility_Other As Single
    Private _ID_Glycerol As Single
    Private _ID_Pigment As Single
    ''' <summary>
    ''' Microbial composition is stored as FC/NFC pairs for true protein, cell wall, NA, sugar,
    ''' starch-like, total CHO, fat and ash.
    ''' </summary>
    Private _FC_Micro_TP As Single
    Private _NFC_Micro_TP As Single
    Private _FC_Micro_CellWall As Single
    Private _NFC_Micro_CellWall As Single
    Private _FC_Micro_NA As Single
    Private _NFC_Micro_NA As Single
    Private _FC_Micro_Sugar As Single
    Private _NFC_Micro_Sugar As Single
    Private _FC_Micro_StarchLike As Single
    Private _NFC_Micro_StarchLike As Single
    Private _FC_Micro_CHO As Single
    Private _NFC_Micro_CHO As Single
    Private _FC_Micro_Fat As Single
    Private _NFC_Micro_Fat As Single
    Private _FC_Micro_Ash As Single
    Private _NFC_Micro_Ash As Single
    ''' <summary>
    ''' Intestinal digestibility comes as FC/NFC pairs for six fractions. _Feed_ID_Ash is a single
    ''' value with no FC/NFC split.
    ''' </summary>
    Private _FC_ID_TP As Single
    Private _NFC_ID_TP As Single
    Private _FC_ID_BNA As Single
    Private _NFC_ID_BNA As Single
    Private _FC_ID_CW As Single
    Private _NFC_ID_CW As Single
    Private _FC_ID_CHO As Single
    Private _NFC_ID_CHO As Single
    Private _FC_ID_Fat As Single
    Private _NFC_ID_Fat As Single
    Private _FC_ID_Ash As Single
    Private _NFC_ID_Ash As Single
    Private _Feed_ID_Ash As Single
    Private _UseFatModel As Boolean
    Private _Misc_Settings As String

    ' ***********************************************************************
    ' * Region: Intake
    ' ***********************************************************************
    Private _TotalDMFed As Single
    ''' <summary>
    ''' Only dry matter, urea-free CP, CHO, EE and ash have _NonCalf variants of their totals. Other
    ''' totals have no matching non-calf field.
    ''' </summary>
    Private _TotalDMFed_NonCalf As Single
    Private _Ration_TotalDMFed As Single
    Private _Ration_TotalAsFed As Single
    ''' <summary>
    ''' These are non-generic Hashtables. Keys and values are typed Object, so reading needs a
    ''' conversion. The indexer returns Nothing for an absent key, and CSng(Nothing) gives 0, so a
    ''' missing entry reads as zero rather than failing. Add throws ArgumentException on a duplicate
    ''' key, while assigning through the indexer replaces the existing value.
    ''' </summary>
    Private _DMFed As Hashtable
    Private _CP_Intake As Hashtable
    Private _SP_Intake As Hashtable
    Private _CHO_Intake As Hashtable
    Private _Forage_Intake As Hashtable
    Private _Conc_Intake As Hashtable
    Private _NDF_Intake As Hashtable
    Private _ADF_Intake As Hashtable
    Private _peNDF_Intake As Hashtable
    Private _peCHO_C_Intake As Hashtable
    Private _ForageNDF_Intake As Hashtable
    Private _ForageADF_Intake As Hashtable
    Private _NDIP_Intake As Hashtable
    Private _ADIP_Intake As Hashtable
    Private _EE_Intake As Hashtable
    Private _Ash_Intake As Hashtable
    ''' <summary>
    ''' _Fat_kd sits among the intake tables but has no _Total_ counterpart, unlike its neighbours.
    ''' </summary>
    Private _Fat_kd As Hashtable
    Private _Lignin_Intake As Hashtable
    Private _Lignin_perDM_Intake As Hashtable
    Private _Lactic_Intake As Hashtable
    Private _Butyric_Intake As Hashtable
    Private _Acetic_Intake As Hashtable
    Private _Propionic_Intake As Hashtable
    Private _SilAcid_Intake As Hashtable
    Private _OtherOAs_Intake As Hashtable
    Private _Sugar_Intake As Hashtable
    Private _Starch_Intake As Hashtable
    Private _SolFiber_Intake As Hashtable
    Private _LCFA_Intake As Hashtable
    Private _CHO_A1_Intake As Hashtable
    Private _CHO_A2_Intake As Hashtable
    Private _CHO_A3_Intake As Hashtable
    Private _CHO_A4_Intake As Hashtable
    Private _CHO_B1_Intake As Hashtable
    Private _CHO_B2_Intake As Hashtable
    Private _CHO_B3_Intake As Hashtable
    Private _CHO_C_Intake As Hashtable
    Private _Prot_A_Intake As Hashtable
    Private _Prot_B1_Intake As Hashtable
    Private _Prot_B2_Intake As Hashtable
    Private _Prot_B3_Intake As Hashtable
    Private _Prot_C_Intake As Hashtable
    Private _C12_0_Intake As Hashtable
    Private _C14_0_Intake As Hashtable
    Private _C16_0_Intake As Hashtable
    Private _C16_1_Intake As Hashtable
    Private _C18_0_Intake As Hashtable
    Private _C18_1_Trans_Intake As Hashtable
    Private _C18_1_Cis_Intake As Hashtable
    Private _C18_2_Intake As Hashtable
    Private _C18_3_Intake As Hashtable
    Private _C18_4_Intake As Hashtable
    Private _OtherLipid_Intake As Hashtable
    ''' <summary>
    ''' _IntTFA breaks the _Intake naming used by its neighbours. Its total is _Total_IntTFA.
    ''' </summary>
    Private _IntTFA As Hashtable
    Private _Glycerol_Intake As Hashtable
    Private _Pigment_Intake As Hashtable
    Private _NEl_3X_Intake As Hashtable
    ''' <summary>
    ''' Each _Total_ Single mirrors an intake Hashtable above. Hashtable enumeration order is not
    ''' defined, so a total built by looping over a table may differ in its last Single digits from
    ''' one built in another order.
    ''' </summary>
    Private _Total_CP_Intake As Single
    Private _Total_UreaFree_CP_Intake As Single
    Private _Total_UreaFree_CP_Intake_NonCalf As Single
    Private _Total_SP_Intake As Single
    Private _Total_CHO_Intake As Single
    Private _Total_CHO_Intake_NonCalf As Single
    ''' <summary>
    ''' _Total_NFC_Intake and _Total_UreaFree_CP_Intake have no per-entry Hashtable. Whatever sets
    ''' them cannot read them back from a matching table.
    ''' </summary>
    Private _Total_NFC_Intake As Single
    Private _Total_Forage_Intake As Single
    Private _Total_Conc_Intake As Single
    Private _Total_NDF_Intake As Single
    Private _Total_ADF_Intake As Single
    Private _Total_peNDF_Intake As Single
    Private _Total_peCHO_C_Intake As Single
    Private _Total_ForageNDF_Intake As Single
    Private _Total_ForageADF_Intake As Single
    Private _Total_NDIP_Intake As Single
    Private _Total_ADIP_Intake As Single
    Private _Total_EE_Intake As Single
    Private _Total_EE_Intake_NonCalf As Single
    Private _Total_Ash_Intake As Single
    Private _Total_Ash_Intake_NonCalf As Single
    Private _Total_Lignin_Intake As Single
    Private _Total_Lignin_perDM_Intake As Single
    Private _Total_Lactic_Intake As Single
    Private _Total_Butyric_Intake As Single
    Private _Total_Acetic_Intake As Single
    Private _Total_Propionic_Intake As Single
    Private _Total_SilAcid_Intake As Single
    Private _Total_OtherOAs_Intake As Single
    Private _Total_Sugar_Intake As Single
    Private _Total_Starch_Intake As Single
    Private _Total_SolFiber_Intake As Single
    Private _Total_CHO_A1_Intake As Single
    Private _Total_CHO_A2_Intake As Single
    Private _Total_CHO_A3_Intake As Single
    Private _Total_CHO_A4_Intake As Single
    Private _Total_CHO_B1_Intake As Single
    Private _Total_CHO_B2_Intake As Single
    Private _Total_CHO_B3_Intake As Single
    Private _Total_CHO_C_Intake As Single
    Private _Total_Prot_A_Intake As Single
    Private _Total_Prot_B1_Intake As Single
    Private _Total_Prot_B2_Intake As Single
    Private _Total_Prot_B3_Intake As Single
    Private _Total_Prot_C_Intake As Single
    Private _Total_C12_0_Intake As Single
    Private _Total_C14_0_Intake As Single
    Private _Total_C16_0_Intake As Single
    Private _Total_C16_1_Intake As Single
    Private _Total_C18_0_Intake As Single
    Private _Total_C18_1_Trans_Intake As Single
    Private _Total_C18_1_Cis_Intake As Single
    Private _Total_C18_2_Intake As Single
    Private _Total_C18_3_Intake As Single
    Private _Total_C18_4_Intake As Single
    Private _Total_OtherLipid_Intake As Single
    Private _Total_IntTFA As Single
    Private _Total_LCFA_Intake As Single
    Private _Total_Glycerol_Intake As Single
    Private _Total_Pigment_Intake As Single
    Private _Total_NEl_3X_Intake As Single
    ''' <summary>
    ''' These three totals apply only to calves, one each for CHO, protein and EE, and are separate
    ''' from the general intake totals.
    ''' </summary>
    Private _Total_DigestibleIntake_Calf_CHO As Single
    Private _Total_DigestibleIntake_Calf_PRT As Single
    Private _Total_DigestibleIntake_Calf_EE As Single
    ''' <summary>
    ''' These concentration and percentage fields are Singles, which hold about seven significant
    ''' digits. Dividing Singles by zero does not throw: 0/0 yields NaN and 5/0 yields positive
    ''' infinity. A zero intake therefore surfaces as NaN or Infinity here, not as an exception.
    ''' </summary>
    Private _peNDFConc As Single
    Private _ForageConc As Single
    Private _ConcConc As Single
    Private _DietCPConc As Single
    Private _DietSPConc As Single
    ''' <summary>
    ''' _per_SP_of_CP is a ratio between two intake measures rather than a share of the whole diet.
    ''' </summary>
    Private _per_SP_of_CP As Single
    Private _DietEEConc As Single
    Private _DietNFCConc As Single
    Private _ADFConc As Single
    Private _NDFConc As Single
    Private _ForageNDFConc As Single
    Private _ForageADFConc As Single
    ''' <summary>
    ''' _per_Forage_of_NDF and _per_Forage_of_BW compare forage against different bases, NDF and
    ''' body weight, so they are not interchangeable.
    ''' </summary>
    Private _per_Forage_of_NDF As Single
    Private _per_Forage_of_BW As Single
    Private _LigninConc As Single
    Private _Lignin_perDM_Conc As Single
    Private _LacticConc As Single
    Private _ButyricConc As Single
    Private _SilAcidConc As Single
    Private _OtherOAsConc As Single
    Private _SugarConc As Single
    Private _StarchConc As Single
    Private _SolFiberConc As Single
    Private _LCFAConc As Single
    Private _AshConc As Single
    Private _CHO_A1_Conc As Single
    Private _CHO_A2_Conc As Single
    Private _CHO_A3_Conc As Single
    Private _CHO_A4_Conc As Single
    Private _CHO_B1_Conc As Single
    Private _CHO_B2_Conc As Single
    Private _CHO_B3_Conc As Single
    Private _CHO_C_Conc As Single
    Private _Prot_A_Conc As Single
    Private _Prot_B1_Conc As Single
    Private _Prot_B2_Conc As Single
    Private _Prot_B3_Conc As Single
    Private _Prot_C_Conc As Single
    Private _NEl_3X_Conc As Single

    ''' <summary>
    ''' These six Hashtables are feed-level inputs to the energy fields that follow. None of them
    ''' has a matching _Total_ field.
    ''' </summary>
    Private _Lig As Hashtable
    Private _NDFICP As Hashtable
    Private _IADICP As Hashtable
    Private _KDcp As Hashtable
    Private _NDFn As Hashtable
    Private _TDN_1X As Hashtable
    ''' <summary>
    ''' Protein, CHO and fat each appear as an intake, a fecal amount and a Diff.
    ''' _UreaFree_ProteinIntake is a protein intake variant with no fecal or Diff partner.
    ''' </summary>
    Private _ProteinIntake As Single
    Private _UreaFree_ProteinIntake As Single
    Private _CHOIntake As Single
    Private _Fat_Intake As Single
    Private _FecalProtein As Single
    Private _FecalCHO As Single
    Private _FecalFat As Single
    Private _ProteinDiff As Single
    Private _CHODiff As Single
    Private _FatDiff As Single
    ''' <summary>
    ''' _AdjustedFatDiff is a separate field from _FatDiff, so both the adjusted and unadjusted
    ''' values stay available at once.
    ''' </summary>
    Private _AdjustedFatDiff As Single
    Private _TotalAppTDN As Single
    Private _perTotalAppTDN As Single
    Private _Protein_DE_Conc As Single
    Private _CHO_DE_Conc As Single
    Private _FA_DE_Conc As Single
    Private _Total_DE_Conc As Single
    ''' <summary>
    ''' _Total_DE_wo_FatModel sits beside _Total_DE_Conc, keeping a DE figure apart from the
    ''' _UseFatModel switch above.
    ''' </summary>
    Private _Total_DE_wo_FatModel As Single
    ''' <summary>
    ''' ME, NEl, NEg and NEm each exist twice, as LactCows and Other, and each with an amount and a
    ''' _Conc. Code filling one variant does not fill the other.
    ''' </summary>
    Private _ME_LactCows As Single
    Private _ME_LactCows_Conc As Single
    Private _ME_Other As Single
    Private _ME_Other_Conc As Single
    Private _NEl_LactCows As Single
    Private _NEl_LactCows_Conc As Single
    Private _NEl_Other As Single
    Private _NEl_Other_Conc As Single
    Private _NEg_LactCows As Single
    Private _NEg_LactCows_Conc As Single
    Private _NEg_Other As Single
    Private _NEg_Other_Conc As Single
    Private _NEm_LactCows As Single
    Private _NEm_LactCows_Conc As Single
    Private _NEm_Other As Single
    Private _NEm_Other_Conc As Single
    ''' <summary>
    ''' These four totals and four concentrations carry no LactCows/Other tag and are kept apart
    ''' from the tagged fields above.
    ''' </summary>
    Private _Total_ME As Single
    Private _Total_NEl As Single
    Private _Total_NEg As Single
    Private _Total_NEm As Single
    Private _ME_Conc As Single
    Private _NEl_Conc As Single
    Private _NEg_Conc As Single
    Private _NEm_Conc As Single
    ''' <summary>
    ''' _RUP and _RUP_g are separate tables. The _g suffix marks a gram-based form, as does _RDP_g.
    ''' RDP has no non-suffixed table.
    ''' </summary>
    Private _RUP As Hashtable
    Private _RUP_g As Hashtable
    Private _RDP_g As Hashtable
    Private _MP As Hashtable
    ''' <summary>
    ''' Each protein fraction is expressed twice, as a share of CP and as a share of DM. The two use
    ''' different denominators and do not sum to the same whole.
    ''' </summary>
    Private _per_RUP_of_CP As Single
    Private _per_RUP_of_DM As Single
    Private _per_RDP_of_CP As Single
    Private _per_RDP_of_DM As Single
    Private _Total_RUP As Single
    Private _Total_RDP As Single
    ''' <summary>
    ''' Metabolizable protein is split into feed and bacterial parts, with a total and a percentage
    ''' for each part.
    ''' </summary>
    Private _MP_Feed As Single
    Private _MP_Bact As Single
    Private _MP_Total As Single
    Private _per_MP_Feed As Single
    Private _per_MP_Bact As Single
    ''' <summary>
    ''' The 17 mineral and vitamin tables run Ca, P, Mg, K, S, Na, Cl, Fe, Zn, Cu, Mn, Se, Co, I, A,
    ''' D, E. The _Diet_Total, _Added, _Total, _Avail, _Total_Avail and unit-named families further
    ''' down repeat exactly this order.
    ''' </summary>
    Private _Ca As Hashtable
    Private _P As Hashtable
    Private _Mg As Hashtable
    Private _K As Hashtable
    Private _S As Hashtable
    Private _Na As Hashtable
    Private _Cl As Hashtable
    Private _Fe As Hashtable
    Private _Zn As Hashtable
    Private _Cu As Hashtable
    Private _Mn As Hashtable
    Private _Se As Hashtable
    Private _Co As Hashtable
    Private _I As Hashtable
    Private _VitA As Hashtable
    Private _VitD As Hashtable
    Private _VitE As Hashtable
    ''' <summary>
    ''' There are 27 additive tables from Monensin to Zilpaterol. The first fourteen, through
    ''' Flavor, and the next thirteen, from Amprolium, have their _Total and _DietConc fields
    ''' declared in two separate blocks.
    ''' </summary>
    Private _Monensin As Hashtable
    Private _Lasalocid As Hashtable
    Private _Decoquinate As Hashtable
    Private _Yeast As Hashtable
    Private _Beta_Agonist As Hashtable
    Private _Virginiamycin As Hashtable
    Private _Aureomycin As Hashtable
    Private _Chlortetracycline As Hashtable
    Private _Oxytetracycline As Hashtable
    Private _Salinomycin As Hashtable
    Private _Zinc_Bacitracin As Hashtable
    Private _Enzymes As Hashtable
    Private _Toxin_Binders As Hashtable
    Private _Flavor As Hashtable
    Private _Amprolium As Hashtable
    Private _Bambermycin As Hashtable
    Private _Fenbendazole As Hashtable
    Private _MGA As Hashtable
    Private _Neomycin_Base As Hashtable
    Private _Rabon As Hashtable
    Private _Rumatel As Hashtable
    Private _Tylosin As Hashtable
    Private _Tilmicosin As Hashtable
    Private _EDDI As Hashtable
    Private _Altosid As Hashtable
    Private _Clarifly As Hashtable
    Private _Zilpaterol As Hashtable
    ''' <summary>
    ''' Niacin, Biotin, Choline and Chromium have _Added and _Total fields. The Org_ entries through
    ''' Molybdenum have _Total and per_ fields instead.
    ''' </summary>
    Private _Niacin As Hashtable
    Private _Biotin As Hashtable
    Private _Choline As Hashtable
    Private _Chromium As Hashtable
    Private _Org_Chromium As Hashtable
    Private _Org_Zinc As Hashtable
    Private _Org_Copper As Hashtable
    Private _Org_Manganese As Hashtable
    Private _Org_Selenium As Hashtable
    Private _Org_Cobalt As Hashtable
    Private _Salt As Hashtable
    Private _Organic_Fe As Hashtable
    Private _Carotene As Hashtable
    Private _Beta_Carotene As Hashtable
    Private _Thiamine As Hashtable
    Private _Natural_Vit_E As Hashtable
    ''' <summary>
    ''' _Molybdenum is a feed table of its own. It is separate from _WaterSource_Mo and its zero
    ''' bioavailability constant.
    ''' </summary>
    Private _Molybdenum As Hashtable
    ''' <summary>
    ''' These two water-intake values are single Singles, with no per-entry table.
    ''' </summary>
    Private _Predicted_Free_Water_Intake As Single
    Private _Total_Water_Intake As Single

    Private _WaterSource_Cl As Single
    Private _WaterSource_S As Single
    Private _WaterSource_Ca As Single
    Private _WaterSource_Mg As Single
    Private _WaterSource_Na As Single
    Private _WaterSource_K As Single
    Private _WaterSource_Fe As Single
    Private _WaterSource_Zn As Single
    Private _WaterSource_Cu As Single
    Private _WaterSource_Mn As Single
    Private _WaterSource_Mo As Single

    ''' <summary>
    ''' Each _Avail field is paired by element with the water-source field and the BioAvail constant
    ''' of the same name.
    ''' </summary>
    Private _WaterSource_Cl_Avail As Single
    Private _WaterSource_S_Avail As Single
    Private _WaterSource_Ca_Avail As Single
    Private _WaterSource_Mg_Avail As Single
    Private _WaterSource_Na_Avail As Single
    Private _WaterSource_K_Avail As Single
    Private _WaterSource_Fe_Avail As Single
    Private _WaterSource_Zn_Avail As Single
    Private _WaterSource_Cu_Avail As Single
    Private _WaterSource_Mn_Avail As Single
    Private _WaterSource_Mo_Avail As Single
    ''' <summary>
    ''' _Diet_Total, _Added and _Total are three separate 17-member families. Code that reports a
    ''' mineral must choose between them, and they are not linked automatically.
    ''' </summary>
    Private _Ca_Diet_Total As Single
    Private _P_Diet_Total As Single
    Private _Mg_Diet_Total As Single
    Private _K_Diet_Total As Single
    Private _S_Diet_Total As Single
    Private _Na_Diet_Total As Single
    Private _Cl_Diet_Total As Single
    Private _Fe_Diet_Total As Single
    Private _Zn_Diet_Total As Single
    Private _Cu_Diet_Total As Single
    Private _Mn_Diet_Total As Single
    Private _Se_Diet_Total As Single
    Private _Co_Diet_Total As Single
    Private _I_Diet_Total As Single
    Private _VitA_Diet_Total As Single
    Private _VitD_Diet_Total As Single
    Private _VitE_Diet_Total As Single
    Private _Ca_Added As Single
    Private _P_Added As Single
    Private _Mg_Added As Single
    Private _K_Added As Single
    Private _S_Added As Single
    Private _Na_Added As Single
    Private _Cl_Added As Single
    Private _Fe_Added As Single
    Private _Zn_Added As Single
    Private _Cu_Added As Single
    Private _Mn_Added As Single
    Private _Se_Added As Single
    Private _Co_Added As Single
    Private _I_Added As Single
    Private _VitA_Added As Single
    Private _VitD_Added As Single
    Private _VitE_Added As Single
    Private _Ca_Total As Single
    Private _P_Total As Single
    Private _Mg_Total As Single
    Private _K_Total As Single
    Private _S_Total As Single
    Private _Na_Total As Single
    Private _Cl_Total As Single
    Private _Fe_Total As Single
    Private _Zn_Total As Single
    Private _Cu_Total As Single
    Private _Mn_Total As Single
    Private _Se_Total As Single
    Private _Co_Total As Single
    Private _I_Total As Single
    Private _VitA_Total As Single
    Private _VitD_Total As Single
    Private _VitE_Total As Single
    ''' <summary>
    ''' The unit prefix depends on the element group. The seven macro minerals use per_, the seven
    ''' trace elements use ppm_, vitamins A and D use KIU_kg_, and vitamin E uses IU_kg_.
    ''' </summary>
    Private _per_Ca_Total As Single
    Private _per_P_Total As Single
    Private _per_Mg_Total As Single
    Private _per_K_Total As Single
    Private _per_S_Total As Single
    Private _per_Na_Total As Single
    Private _per_Cl_Total As Single
    Private _ppm_Fe_Total As Single
    Private _ppm_Zn_Total As Single
    Private _ppm_Cu_Total As Single
    Private _ppm_Mn_Total As Single
    Private _ppm_Se_Total As Single
    Private _ppm_Co_Total As Single
    Private _ppm_I_Total As Single
    Private _KIU_kg_VitA_Total As Single
    Private _KIU_kg_VitD_Total As Single
    Private _IU_kg_VitE_Total As Single
    ''' <summary>
    ''' These availability tables mirror the 17 mineral tables entry for entry, but they are
    ''' separate objects. Filling one leaves the other Nothing until it is assigned.
    ''' </summary>
    Private _Ca_Avail As Hashtable
    Private _P_Avail As Hashtable
    Private _Mg_Avail As Hashtable
    Private _K_Avail As Hashtable
    Private _S_Avail As Hashtable
    Private _Na_Avail As Hashtable
    Private _Cl_Avail As Hashtable
    Private _Fe_Avail As Hashtable
    Private _Zn_Avail As Hashtable
    Private _Cu_Avail As Hashtable
    Private _Mn_Avail As Hashtable
    Private _Se_Avail As Hashtable
    Private _Co_Avail As Hashtable
    Private _I_Avail As Hashtable
    Private _VitA_Avail As Hashtable
    Private _VitD_Avail As Hashtable
    Private _VitE_Avail As Hashtable
    ''' <summary>
    ''' The _Total_Avail totals are laid out in the same 17-element order. Their unit-named forms
    ''' follow with the same prefix split as the non-available totals.
    ''' </summary>
    Private _Ca_Total_Avail As Single
    Private _P_Total_Avail As Single
    Private _Mg_Total_Avail As Single
    Private _K_Total_Avail As Single
    Private _S_Total_Avail As Single
    Private _Na_Total_Avail As Single
    Private _Cl_Total_Avail As Single
    Private _Fe_Total_Avail As Single
    Private _Zn_Total_Avail As Single
    Private _Cu_Total_Avail As Single
    Private _Mn_Total_Avail As Single
    Private _Se_Total_Avail As Single
    Private _Co_Total_Avail As Single
    Private _I_Total_Avail As Single
    Private _VitA_Total_Avail As Single
    Private _VitD_Total_Avail As Single
    Private _VitE_Total_Avail As Single
    Private _per_Ca_Total_Avail As Single
    Private _per_P_Total_Avail As Single
    Private _per_Mg_Total_Avail As Single
    Private _per_K_Total_Avail As Single
    Private _per_S_Total_Avail As Single
    Private _per_Na_Total_Avail As Single
    Private _per_Cl_Total_Avail As Single
    Private _ppm_Fe_Total_Avail As Single
    Private _ppm_Zn_Total_Avail As Single
    Private _ppm_Cu_Total_Avail As Single
    Private _ppm_Mn_Total_Avail As Single
    Private _ppm_Se_Total_Avail As Single
    Private _ppm_Co_Total_Avail As Single
    Private _ppm_I_Total_Avail As Single
    Private _KIU_kg_VitA_Total_Avail As Single
    Private _KIU_kg_VitD_Total_Avail As Single
    Private _IU_kg_VitE_Total_Avail As Single
    ''' <summary>
    ''' These totals belong to the first fourteen additives, Monensin through Flavor. Their
    ''' _DietConc fields follow in the same order.
    ''' </summary>
    Private _Monensin_Total As Single
    Private _Lasalocid_Total As Single
    Private _Decoquinate_Total As Single
    Private _Yeast_Total As Single
    Private _Beta_Agonist_Total As Single
    Private _Virginiamycin_Total As Single
    Private _Aureomycin_Total As Single
    Private _Chlortetracycline_Total As Single
    Private _Oxytetracycline_Total As Single
    Private _Salinomycin_Total As Single
    Private _Zinc_Bacitracin_Total As Single
    Private _Enzymes_Total As Single
    Private _Toxin_Binders_Total As Single
    Private _Flavor_Total As Single
    Private _Monensin_DietConc As Single
    Private _Lasalocid_DietConc As Single
    Private _Decoquinate_DietConc As Single
    Private _Yeast_DietConc As Single
    Private _Beta_Agonist_DietConc As Single
    Private _Virginiamycin_DietConc As Single
    Private _Aureomycin_DietConc As Single
    Private _Chlortetracycline_DietConc As Single
    Private _Oxytetracycline_DietConc As Single
    Private _Salinomycin_DietConc As Single
    Private _Zinc_Bacitracin_DietConc As Single
    Private _Enzymes_DietConc As Single
    Private _Toxin_Binders_DietConc As Single
    Private _Flavor_DietConc As Single
    ''' <summary>
    ''' This second additive block, Amprolium through Zilpaterol, has thirteen _Total fields and
    ''' then thirteen _DietConc fields in matching order.
    ''' </summary>
    Private _Amprolium_Total As Single
    Private _Bambermycin_Total As Single
    Private _Fenbendazole_Total As Single
    Private _MGA_Total As Single
    Private _Neomycin_Base_Total As Single
    Private _Rabon_Total As Single
    Private _Rumatel_Total As Single
    Private _Tylosin_Total As Single
    Private _Tilmicosin_Total As Single
    Private _EDDI_Total As Single
    Private _Altosid_Total As Single
    Private _Clarifly_Total As Single
    Private _Zilpaterol_Total As Single
    Private _Amprolium_DietConc As Single
    Private _Bambermycin_DietConc As Single
    Private _Fenbendazole_DietConc As Single
    Private _MGA_DietConc As Single
    Private _Neomycin_Base_DietConc As Single
    Private _Rabon_DietConc As Single
    Private _Rumatel_DietConc As Single
    Private _Tylosin_DietConc As Single
    Private _Tilmicosin_DietConc As Single
    Private _EDDI_DietConc As Single
    Private _Altosid_DietConc As Single
    Private _Clarifly_DietConc As Single
    Private _Zilpaterol_DietConc As Single
    ''' <summary>
    ''' Niacin has _per_Niacin_Total where Biotin, Choline and Chromium have a _DietConc field. Code
    ''' that loops over these four by name has to handle that difference.
    ''' </summary>
    Private _Niacin_Added As Single
    Private _Biotin_Added As Single
    Private _Choline_Added As Single
    Private _Chromium_Added As Single
    Private _Niacin_Total As Single
    Private _Biotin_Total As Single
    Private _Choline_Total As Single
    Private _Chromium_Total As Single
    ''' <summary>
    ''' Each of these thirteen _Total fields, from Org_Chromium to Molybdenum, has a per_ field
    ''' below in the same order.
    ''' </summary>
    Private _Org_Chromium_Total As Single
    Private _Org_Zinc_Total As Single
    Private _Org_Copper_Total As Single
    Private _Org_Manganese_Total As Single
    Private _Org_Selenium_Total As Single
    Private _Org_Cobalt_Total As Single
    Private _Salt_Total As Single
    Private _Organic_Fe_Total As Single
    Private _Carotene_Total As Single
    Private _Beta_Carotene_Total As Single
    Private _Thiamine_Total As Single
    Private _Natural_Vit_E_Total As Single
    Private _Molybdenum_Total As Single
    Private _per_Niacin_Total As Single
    Private _Biotin_DietConc As Single
    Private _Choline_DietConc As Single
    Private _Chromium_DietConc As Single
    Private _per_Org_Chromium As Single
    Private _per_Org_Zinc As Single
    Private _per_Org_Copper As Single
    Private _per_Org_Manganese As Single
    Private _per_Org_Selenium As Single
    Private _per_Org_Cobalt As Single
    Private _per_Salt As Single
    Private _per_Organic_Fe As Single
    Private _per_Carotene As Single
    Private _per_Beta_Carotene As Single
    Private _per_Thiamine As Single
    Private _per_Natural_Vit_E As Single
    Private _per_Molybdenum As Single
    ''' <summary>
    ''' Inputted values are kept in their own tables and totals apart from the RUP, RDP, energy and
    ''' TDN fields above, so inputted and other figures never overwrite each other.
    ''' </summary>
    Private _RUP_Inputted As Hashtable
    Private _RDP_Inputted As Hashtable
    Private _Urea As Hashtable
    Private _Vegetable_Fat As Hashtable
    Private _Animal_Protein As Hashtable
    Private _Inputted_NEg As Hashtable
    Private _Inputted_NEm As Hashtable
    Private _Inputted_NEl As Hashtable
    Private _Inputted_TDN As Hashtable
    Private _Total_Inputted_RUP As Single
    Private _Total_Inputted_RDP As Single
    ''' <summary>
    ''' As with the other protein fields, the inputted RUP and RDP shares are each stored against
    ''' both CP and DM.
    ''' </summary>
    Private _per_Inputted_RUP_of_CP As Single
    Private _per_Inputted_RUP_of_DM As Single
    Private _per_Inputted_RDP_of_CP As Single
    Private _per_Inputted_RDP_of_DM As Single
    Private _Urea_Total As Single
    Private _Vegetable_Fat_Total As Single
    Private _Animal_Protein_Total As Single
    Private _Inputted_NEg_Total As Single
    Private _Inputted_NEm_Total As Single
    Private _Inputted_NEl_Total As Single
    Private _Inputted_TDN_Total As Single
    ''' <summary>
    ''' There are eighteen mycotoxin tables, each with one _Total and one _DietConc field in the
    ''' same order further down.
    ''' </summary>
    Private _Aflatoxin_B1 As Hashtable
    Private _Aflatoxin_B2 As Hashtable
    Private _Aflatoxin_G1 As Hashtable
    Private _Aflatoxin_G2 As Hashtable
    Private _Vomitoxin As Hashtable
    Private _DON_3_Acetyl As Hashtable
    Private _DON_15_Acetyl As Hashtable
    Private _Zearalenone As Hashtable
    Private _Ochratoxin As Hashtable
    Private _T2 As Hashtable
    Private _Fumonisin_B1 As Hashtable
    Private _Fumonisin_B2 As Hashtable
    Private _Fumonisin_B3 As Hashtable
    Private _Mold As Hashtable
    Private _Ergot As Hashtable
    Private _Slaframine As Hashtable
    Private _Patulin As Hashtable
    Private _Citrinin As Hashtable
    Private _Aflatoxin_B1_Total As Single
    Private _Aflatoxin_B2_Total As Single
    Private _Aflatoxin_G1_Total As Single
    Private _Aflatoxin_G2_Total As Single
    Private _Vomitoxin_Total As Single
    Private _DON_3_Acetyl_Total As Single
    Private _DON_15_Acetyl_Total As Single
    Private _Zearalenone_Total As Single
    Private _Ochratoxin_Total As Single
    Private _T2_Total As Single
    Private _Fumonisin_B1_Total As Single
    Private _Fumonisin_B2_Total As Single
    Private _Fumonisin_B3_Total As Single
    Private _Mold_Total As Single
    Private _Ergot_Total As Single
    Private _Slaframine_Total As Single
    Private _Patulin_Total As Single
    Private _Citrinin_Total As Single
    Private _Aflatoxin_B1_DietConc As Single
    Private _Aflatoxin_B2_DietConc As Single
    Private _Aflatoxin_G1_DietConc As Single
    Private _Aflatoxin_G2_DietConc As Single
    Private _Vomitoxin_DietConc As Single
    Private _DON_3_Acetyl_DietConc As Single
    Private _DON_15_Acetyl_DietConc As Single
    Private _Zearalenone_DietConc As Single
    Private _Ochratoxin_DietConc As Single
    Private _T2_DietConc As Single
    Private _Fumonisin_B1_DietConc As Single
    Private _Fumonisin_B2_DietConc As Single
    Private _Fumonisin_B3_DietConc As Single
    Private _Mold_DietConc As Single
    Private _Ergot_DietConc As Single
    Private _Slaframine_DietConc As Single
    Private _Patulin_DietConc As Single
    Private _Citrinin_DietConc As Single
    ''' <summary>
    ''' These ten tables run from _P_Avail_Inputted to _dNDF_240HR. Each has a _Total and a per_
    ''' field below in the same order.
    ''' </summary>
    Private _P_Avail_Inputted As Hashtable
    Private _uNDF As Hashtable
    Private _dNDF_x As Hashtable
    Private _dStarch2 As Hashtable
    Private _dStarch7 As Hashtable
    Private _dNDF_12HR As Hashtable
    Private _dNDF_30HR As Hashtable
    Private _dNDF_72HR As Hashtable
    Private _dNDF_120HR As Hashtable
    Private _dNDF_240HR As Hashtable
    Private _P_Avail_Inputted_Total As Single
    Private _uNDF_Total As Single
    Private _dNDF_x_Total As Single
    Private _dStarch2_Total As Single
    Private _dStarch7_Total As Single
    Private _dNDF_12HR_Total As Single
    Private _dNDF_30HR_Total As Single
    Private _dNDF_72HR_Total As Single
    Private _dNDF_120HR_Total As Single
    Private _dNDF_240HR_Total As Single
    ''' <summary>
    ''' The five hour-based uNDF totals have no Hashtable or per_ counterpart, unlike the dNDF hour
    ''' fields beside them.
    ''' </summary>
    Private _uNDF_12HR_Total As Single
    Private _uNDF_30HR_Total As Single
    Private _uNDF_72HR_Total As Single
    Private _uNDF_120HR_Total As Single
    Private _uNDF_240HR_Total As Single
    Private _per_P_Avail_Inputted As Single
    Private _per_uNDF As Single
    Private _per_dNDF_x As Single
    Private _per_dStarch2 As Single
    Private _per_dStarch7 As Single
    Private _per_dNDF_12HR As Single
    Private _per_dNDF_30HR As Single
    Private _per_dNDF_72HR As Single
    Private _per_dNDF_120HR As Single
    Private _per_dNDF_240HR As Single
    ''' <summary>
    ''' TSI, Gosypol, DHA, EPA and DPA each have a table, a _Total and a per_ field, declared in
    ''' three blocks in the same order.
    ''' </summary>
    Private _TSI As Hashtable
    Private _Gosypol As Hashtable
    Private _DHA As Hashtable
    Private _EPA As Hashtable
    Private _DPA As Hashtable
    Private _TSI_Total As Single
    Private _Gosypol_Total As Single
    Private _DHA_Total As Single
    Private _EPA_Total As Single
    Private _DPA_Total As Single
    Private _per_TSI As Single
    Private _per_Gosypol As Single
    Private _per_DHA As Single
    Private _per_EPA As Single
    Private _per_DPA As Single

End Class

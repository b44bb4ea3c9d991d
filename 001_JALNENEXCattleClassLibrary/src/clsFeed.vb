' Holds one feed record as a serializable set of private fields: identification, pricing and
' inventory, lab submission, composition limits, analysis values, additives and calculated values,
' followed by range constants and public properties. The properties in this file cover
' identification, pricing, lab submission, composition and DM. Each one reads and writes its own
' field, and no setter changes any other field, so callers must set related values such as prices,
' dates and lock flags one by one. Most setters store the incoming value as given. Name rejects
' blank input, Source, SourceID and Mill_ID trim before storing, and LabSubmissionDate converts
' any object with CDate. DM is the one property here that is checked against a pair of the range
' constants.
<Serializable()> _
Partial Public Class clsFeed

#Region " ======================== Internal Variables ==================================== "

#Region " Feed Information Properties "
    ''' <summary>
    ''' Until the Name property is assigned, a new instance holds Nothing here, because the
    ''' blank-name check runs only in the setter.
    ''' </summary>
    Private _Name As String '   (50)  Used to identify the feed on the feed list page and feed browser.
    ''' <summary>
    ''' The 150 figure in the note is not enforced anywhere in this class, so a longer string is
    ''' stored whole once the Source setter has trimmed it.
    ''' </summary>
    Private _Source As String ' (150) Company or University that manufactures this feed (May change to a drop-down to pick from a larger list of known Companies)
    Private _SourceID As String '(50)
    Private _Mill_ID As String
    Private _JALNENEX_Name As String  '(50)
    Private _JALNENEX_SourceID As String ' (50) Assigned by JALNENEX
    ''' <summary>
    ''' A Date field that is never assigned keeps the default Date value. That default is what the
    ''' getter returns and what gets serialized.
    ''' </summary>
    Private _JALNENEX_CreateDate As Date
    Private _TAG_ID As String
    Private _Alt_ID_1 As String
    Private _Alt_ID_2 As String
    Private _Alt_ID_3 As String
    Private _Alt_ID_4 As String
    Private _Product_Type As String ' (50)
    ''' <summary>
    ''' The FeedType setter accepts any string, so the kinds listed in the note are not checked
    ''' against the stored value.
    ''' </summary>
    Private _FeedType As String ' (25) (Ration, Ingredient, Mineral, TMR, Complete, Supplement)
    Private _CompositeID As String '  (10) Unique identifier is usually made up of combining the SID and SourceID
    Private _VaryDM As Boolean
    ''' <summary>
    ''' The class is marked Serializable and no field carries NonSerialized, so serializing a feed
    ''' writes this string along with every other private field.
    ''' </summary>
    Private _Password As String '     (16) Used by Sources who do not want the clients and customers "viewing" their data
    Private _Locked As Boolean  '         Causes a "lock" bitmap to appear as part of the name, thus flagging feeds with a password
    ''' <summary>
    ''' The Unlockable setter just stores the Boolean it is given. No comparison against _Password
    ''' takes place in this class.
    ''' </summary>
    Private _Unlockable As Boolean  'Determined by comparing the user entered password to the feeds strored password

#End Region

#Region " Pricing / Inventory "
    Private _LastUpdateDate As Date '        Track the last edit on the feed
    Private _LastEditedBy As String '    Can store the UserID of the person who last made any change to this feed
    Private _BasePrice As Single '           To establish a "base" price for this feed from which variation can be applied
    ''' <summary>
    ''' The BasePrice setter never writes this field, and this field's own setter never reads
    ''' _BasePrice. The two prices therefore hold independent values.
    ''' </summary>
    Private _WorkingPrice As Single '    Holds the active price set by the loader (defaults to the BasePrice)
    Private _Price_LastUpdateDate As Date
    Private _Purchased As Boolean
    Private _OnFarm As Boolean
    Private _Available As Boolean
    ''' <summary>
    ''' The Density setter stores the value with no range check and no unit conversion, so the
    ''' caller has to supply the unit named in the note.
    ''' </summary>
    Private _Density As Single '            lbs per cubic foot/yard
    Private _FeedDataSource As String
    Private _Notes As String '       (255)
    Private _per_Topdress As Single
    Private _FeedingSheet_Exclude As Boolean '    Used to exclude feeds from printing on Feeding Sheets
#End Region

#Region " Lab Submission "
    Private _Lab As String
    Private _LabSampleID As String
    Private _SubmissionDate As Date
#End Region

#Region " Composition "
    ''' <summary>
    ''' _MinCompAmt and _MaxCompAmt are set through separate properties, and nothing here checks
    ''' that the minimum stays at or below the maximum.
    ''' </summary>
    Private _MinCompAmt As Single
    Private _MaxCompAmt As Single

#Region " Default and Optimal Percentages "
    ''' <summary>
    ''' The prefixes LDC, LBC, DC, RH, GF and DP each appear once in the six default amounts and
    ''' once in the six Opt_Min/Opt_Max pairs below.
    ''' </summary>
    Private _LDC_DefaultAmt As Single
    Private _LBC_DefaultAmt As Single
    Private _DC_DefaultAmt As Single
    Private _RH_DefaultAmt As Single
    Private _GF_DefaultAmt As Single
    Private _DP_DefaultAmt As Single

    ''' <summary>
    ''' Like the composition limits, each Opt_Min and Opt_Max is set on its own with no ordering
    ''' check. A minimum of 20 with a maximum of 10 is stored exactly as given.
    ''' </summary>
    Private _LDC_Opt_Min As Single
    Private _LDC_Opt_Max As Single
    Private _LBC_Opt_Min As Single
    Private _LBC_Opt_Max As Single
    Private _DC_Opt_Min As Single
    Private _DC_Opt_Max As Single
    Private _RH_Opt_Min As Single
    Private _RH_Opt_Max As Single
    Private _GF_Opt_Min As Single
    Private _GF_Opt_Max As Single
    Private _DP_Opt_Min As Single
    Private _DP_Opt_Max As Single
#End Region

#Region " Proximate Analysis "
    ''' <summary>
    ''' Single fields start at 0, which is below DM_MIN. A feed whose DM was never assigned
    ''' therefore holds a value the DM setter would reject if it were written back.
    ''' </summary>
    Private _DM As Single
    Private _Conc As Single
    Private _Forage As Single
    Private _CP As Single
    Private _SP As Single
    Private _NPN As Single
    Private _ADIP As Single
    Private _NDIP As Single
#End Region

#End Region

#Region " Venn Diagrams "

''' <summary>
''' _NFC and the analysis fields after it have matching _MIN/_MAX constants further down, but this
''' file declares no property for them.
''' </summary>
Private _NFC As Single
#Region " Group1 "
Private _Acetic As Single
Private _Propionic As Single
Private _Butyric As Single
Private _Lactic As Single
Private _OtherOas As Single
Private _Sugar As Single
Private _Starch As Single
Private _SolFiber As Single
#End Region

#Region " Group2 "
Private _ADF As Single
Private _NDF As Single
Private _peNDF As Single
Private _Lignin As Single
Private _Ash As Single
Private _L1_RUP_1X As Single
#End Region

#Region " Additional Fields "
Private _Met As Single
Private _Lys As Single
Private _Arg As Single
Private _Thr As Single
Private _Leu As Single
Private _Ile As Single
Private _Val As Single
Private _His As Single
Private _Phe As Single
Private _Trp As Single
''' <summary>
''' These three are separate fields from _Leu, _Ile and _Val. Their range constants stop at 1, not
''' at the 100 used for the shorter-named amino acid fields.
''' </summary>
Private _Leucine As Single
Private _Isoleucine As Single
Private _Valine As Single
Private _EE As Single
Private _TFA_EE As Single
Private _TFA_DM As Single
Private _Glycerol As Single
Private _Pigment As Single
Private _C12_0 As Single
Private _C14_0 As Single
Private _C16_0 As Single
Private _C16_1 As Single
Private _C18_0 As Single
Private _C18_1_Trans As Single
Private _C18_1_Cis As Single
Private _C18_2 As Single
Private _C18_3 As Single
Private _C18_4 As Single

''' <summary>
''' The range constants for _Ca through _Cl stop at 100. Those for _Fe through _I stop at 999999, so
''' the two blocks of minerals work on very different numeric scales.
''' </summary>
Private _Ca As Single
Private _P As Single
Private _Mg As Single
Private _K As Single
Private _S As Single
Private _Na As Single
Private _Cl As Single
Private _Fe As Single
Private _Zn As Single
Private _Cu As Single
Private _Mn As Single
Private _Se As Single
Private _Co As Single
Private _I As Single
Private _VitA As Single
Private _VitD As Single
Private _VitE As Single

''' <summary>
''' The range constants for the _kd fields differ widely. CHO_A1 and CHO_C have 0 for both bounds,
''' CHO_B2 reaches 75, and Prot_A reaches 100000.
''' </summary>
Private _CHO_A1_kd As Single
Private _CHO_A2_kd As Single
Private _CHO_A3_kd As Single
Private _CHO_A4_kd As Single
Private _CHO_B1_kd As Single
Private _CHO_B2_kd As Single
Private _CHO_B3_kd As Single
Private _CHO_C_kd As Single
Private _Prot_A_kd As Single
Private _Prot_B1_kd As Single
Private _Prot_B2_kd As Single
Private _Prot_B3_kd As Single
Private _Prot_C_kd As Single
Private _LipolysisRate As Single
Private _AdjFactor As Single

''' <summary>
''' Every _ID field has constants from 0 to 100, except CHO_C_ID and Prot_C_ID, whose upper bound is
''' 0.
''' </summary>
Private _CHO_A1_ID As Single
Private _CHO_A2_ID As Single
Private _CHO_A3_ID As Single
Private _CHO_A4_ID As Single
Private _CHO_B1_ID As Single
Private _CHO_B2_ID As Single
Private _CHO_B3_ID As Single
Private _CHO_C_ID As Single
Private _Prot_A_ID As Single
Private _Prot_B1_ID As Single
Private _Prot_B2_ID As Single
Private _Prot_B3_ID As Single
Private _Prot_C_ID As Single
Private _Fat_ID As Single
Private _Ash_ID As Single
Private _C12_0_ID As Single
Private _C14_0_ID As Single
Private _C16_0_ID As Single
Private _C16_1_ID As Single
Private _C18_0_ID As Single
Private _C18_1_Trans_ID As Single
Private _C18_1_Cis_ID As Single
Private _C18_2_ID As Single
Private _C18_3_ID As Single
Private _C18_4_ID As Single
Private _OtherLipid_ID As Single
Private _DHA_ID As Single
Private _EPA_ID As Single
Private _DPA_ID As Single

''' <summary>
''' _NEl_3X is bounded at 1000000, while every _BioAvail field after it is bounded from 0 to 1.
''' </summary>
Private _NEl_3X As Single
Private _Ca_BioAvail As Single
Private _P_BioAvail As Single
Private _Mg_BioAvail As Single
Private _K_BioAvail As Single
Private _S_BioAvail As Single
Private _Na_BioAvail As Single
Private _Cl_BioAvail As Single
Private _Fe_BioAvail As Single
Private _Zn_BioAvail As Single
Private _Cu_BioAvail As Single
Private _Mn_BioAvail As Single
Private _Se_BioAvail As Single
Private _Co_BioAvail As Single
Private _I_BioAvail As Single
Private _VitA_BioAvail As Single
Private _VitD_BioAvail As Single
Private _VitE_BioAvail As Single

#End Region

#Region " Feed Additives "

''' <summary>
''' The unit notes change from field to field in this region: g/ton here, mill lbs per ton for
''' _Yeast, ppm for several organic minerals and carotenes, and none on most others. Values from
''' different fields cannot be added or compared without the unit of each.
''' </summary>
Private _Monensin As Single             'g/ton 
Private _Lasalocid As Single
Private _Decoquinate As Single
Private _Yeast As Single                'mill lbs per ton
Private _Beta_Agonist As Single
Private _Virginiamycin As Single
Private _Aureomycin As Single
Private _Chlortetracycline As Single
Private _Oxytetracycline As Single
Private _Salinomycin As Single
Private _Zinc_Bacitracin As Single
Private _Niacin As Single
Private _Biotin As Single
Private _Choline As Single
Private _Chromium As Single
Private _Org_Chromium As Single            'ppm
Private _Org_Zinc As Single                'ppm
Private _Org_Copper As Single             'ppm
Private _Org_Manganese As Single           'ppm
Private _Org_Selenium As Single
Private _Org_Cobalt As Single
Private _Enzymes As Single                     'g/ton for concentrate, mg/for TMR, etc.
Private _Toxin_Binders As Single               'grams/ton
Private _Flavor As Single
Private _Inputted_DCAD1 As Single
Private _Inputted_DCAD2 As Single
Private _Inputted_RUP As Single
Private _Urea As Single
Private _Vegetable_Fat As Single
Private _Animal_Protein As Single
Private _Inputted_NEg As Single
Private _Inputted_NEm As Single
Private _Inputted_TDN As Single
Private _Salt As Single
Private _Organic_Fe As Single
Private _Carotene As Single                        'ppm
Private _Beta_Carotene As Single                     'ppm
Private _Thiamine As Single                           'ppm
Private _Amprolium As Single
Private _Bambermycin As Single
Private _Fenbendazole As Single
Private _MGA As Single
Private _Neomycin_Base As Single
Private _Rabon As Single
Private _Rumatel As Single
Private _Tylosin As Single
Private _Tilmicosin As Single
Private _EDDI As Single
Private _Altosid As Single
Private _Clarifly As Single
Private _Zilpaterol As Single                       'ppm
Private _Natural_Vit_E As Single
Private _TSI As Single
Private _Gosypol As Single'FF
''' <summary>
''' These three fields are separate from _DHA_ID, _EPA_ID and _DPA_ID. They share the DHA_, EPA_ and
''' DPA_ range constants of 0 to 100.
''' </summary>
Private _DHA As Single'FF
Private _EPA As Single'FF
Private _DPA As Single'FF
Private _Molybdenum As Single'FF 
Private _Aflatoxin_B1 As Single'FF
Private _Aflatoxin_B2 As Single'FF
Private _Aflatoxin_G1 As Single'FF
Private _Aflatoxin_G2 As Single'FF
Private _Vomitoxin As Single'FF
Private _DON_3_Acetyl As Single'FF
Private _DON_15_Acetyl As Single'FF
Private _Zearalenone As Single'FF
Private _Ochratoxin As Single'FF
Private _T2 As Single'FF
Private _Fumonisin_B1 As Single'FF
Private _Fumonisin_B2 As Single'FF
Private _Fumonisin_B3 As Single'FF
Private _Mold As Single'FF
Private _Ergot As Single'FF  
Private _Slaframine As Single'FF
''' <summary>
''' _Patulin and _Citrinin close the additive region without the 'FF' mark carried by the fields
''' from _Gosypol to _Slaframine.
''' </summary>
Private _Patulin As Single
Private _Citrinin As Single
#End Region

#Region " Calculated Fields (Summary Data),   not part of Database structure"
''' <summary>
''' The region title says these fields are not stored in the database. As ordinary fields they are
''' still written when a feed is serialized.
''' </summary>
Private _P_Avail As Single              '(no range)
Private _uNDF As Single
Private _dNDF_x As Single
Private _dStarch2 As Single
Private _dStarch7 As Single
Private _dNDF_In_Vitro_Hours As Single
''' <summary>
''' A Boolean field starts as False, so a new feed begins with this option off until it is set.
''' </summary>
Private _uNDF_For_CHO_C As Boolean '(Yes or No) Indicates if user wishes the uNDF to serve as the CHOC fraction.
''' <summary>
''' The note gives a 1 to 9 range that this class does not check. _dNDF_12HR through _dNDF_240HR
''' form one series of five time points.
''' </summary>
Private _dNDF_12HR As Single '(1-9) 
Private _dNDF_30HR As Single
Private _dNDF_72HR As Single
Private _dNDF_120HR As Single
Private _dNDF_240HR As Single
''' <summary>
''' Like _uNDF_For_CHO_C, this starts as False on a new instance.
''' </summary>
Private _Use_UN_Ross As Boolean '(Yes or No) If 'Yes' then the dNDF columns are not even visible in the Browser
Private _RUN_Ross As Single
Private _IUN_Ross As Single
Private _CP_NPN As Single      '(0-100) 
Private _BMD As Single
#End Region

#Region " Obsolete Fields "
''' <summary>
''' These fields are still declared, so they are still written when a feed is serialized. Removing
''' one changes the set of fields in serialized feed data.
''' </summary>
Private _Sulfamethazine As Single
Private _Laidlomycin As Single
Private _Poloxalene As Single
Private _Ractopamine As Single
Private _Menadione As Single
Private _Vit_C As Single
Private _Riboflavin As Single
Private _PantothenicAcid As Single
Private _Pyridoxine As Single
Private _FolicAcid As Single
Private _Vit_B12 As Single
#End Region

#Region " More Calculated Fields "
Private _Calibrate_Starch As Single           ' A value of 0 represents no adjustment to the Starch value in CNCPS Shell
Private _Calibrate_Fiber As Single             ' Adjustments use 'Multiplied by' not addition/subtraction. 
Private _GPN As Single
Private _FPN As Single
#End Region


#Region " Inventory Fields "

Private _InventoryAmount As Single   'Holds the quantity of this feed currently in stock 
''' <summary>
''' This is the only Integer among the inventory fields, so it can hold whole days only. The other
''' inventory fields are Single.
''' </summary>
Private _InventoryDays As Integer      'The number of days + feed is inventoried for.
Private _ShrinkPercentage As Single  'Used for determining amount of feed needed factoring in shrink
Private _MinPercentageUsed As Single '(0.01 to 33)

#End Region

#End Region

#End Region

#Region " ======================== Externally Accessible Properties ==================================== "

#Region " Validation Constants "
    ''' <summary>
    ''' Prices are bounded from 0 to 1000000 here. The BasePrice setter in this file stores values
    ''' without reading these constants.
    ''' </summary>
    Private Const BasePrice_MIN As Integer = 0
    Private Const BasePrice_MAX As Integer = 1000000

    ''' <summary>
    ''' DM_MIN is a Double because a fractional bound cannot be an Integer constant. The Single
    ''' passed to the DM setter is widened to Double for the comparison, so 0 fails and 0.5 passes.
    ''' </summary>
    Private Const DM_MIN As Double = 0.0000001
    ''' <summary>
    ''' The DM setter treats this bound as inclusive, so 100 is accepted and 100.01 is rejected.
    ''' </summary>
    Private Const DM_MAX As Integer = 100

    Private Const CP_MIN As Integer = 0
    ''' <summary>
    ''' CP is allowed up to 300, three times the 100 bound used by the neighbouring
    ''' proximate-analysis constants.
    ''' </summary>
    Private Const CP_MAX As Integer = 300
    Private Const Conc_MIN As Integer = 0
    Private Const Conc_MAX As Integer = 100
    Private Const Forage_MIN As Integer = 0
    Private Const Forage_MAX As Integer = 100
    Private Const SP_MIN As Integer = 0
    Private Const SP_MAX As Integer = 100
    Private Const NPN_MIN As Integer = 0
    Private Const NPN_MAX As Integer = 100
    Private Const ADIP_MIN As Integer = 0
    Private Const ADIP_MAX As Integer = 100
    Private Const NDIP_MIN As Integer = 0
    Private Const NDIP_MAX As Integer = 100
    Private Const NFC_MIN As Integer = 0
    Private Const NFC_MAX As Integer = 100

    Private Const Acetic_MIN As Integer = 0
    Private Const Acetic_MAX As Integer = 100
    Private Const Propionic_MIN As Integer = 0
    Private Const Propionic_MAX As Integer = 100
    Private Const Butyric_MIN As Integer = 0
    Private Const Butyric_MAX As Integer = 100
    Private Const Lactic_MIN As Integer = 0
    Private Const Lactic_MAX As Integer = 100
    Private Const OtherOas_MIN As Integer = 0
    Private Const OtherOas_MAX As Integer = 100
    Private Const Sugar_MIN As Integer = 0
    Private Const Sugar_MAX As Integer = 100
    Private Const Starch_MIN As Integer = 0
    Private Const Starch_MAX As Integer = 100
    Private Const SolFiber_MIN As Integer = 0
    Private Const SolFiber_MAX As Integer = 100
    ''' <summary>
    ''' TotalVFA, SugarsA, SugarsB1, SolFiber_NFC and Starch_NFC have range constants here but no
    ''' matching fields in the field list above.
    ''' </summary>
    Private Const TotalVFA_MIN As Integer = 0
    Private Const TotalVFA_MAX As Integer = 100
    Private Const SugarsA_MIN As Integer = 0
    Private Const SugarsA_MAX As Integer = 100
    Private Const SugarsB1_MIN As Integer = 0
    Private Const SugarsB1_MAX As Integer = 100
    Private Const SolFiber_NFC_MIN As Integer = 0
    Private Const SolFiber_NFC_MAX As Integer = 100
    Private Const Starch_NFC_MIN As Integer = 0
    Private Const Starch_NFC_MAX As Integer = 100

    Private Const ADF_MIN As Integer = 0
    Private Const ADF_MAX As Integer = 100
    Private Const NDF_MIN As Integer = 0
    Private Const NDF_MAX As Integer = 100
    Private Const peNDF_MIN As Integer = 0
    Private Const peNDF_MAX As Integer = 100
    Private Const Lignin_MIN As Integer = 0
    Private Const Lignin_MAX As Integer = 100
    Private Const Ash_MIN As Integer = 0
    Private Const Ash_MAX As Integer = 100
    Private Const L1_RUP_1X_MIN As Integer = 0
    Private Const L1_RUP_1X_MAX As Integer = 100

    Private Const Met_MIN As Integer = 0
    Private Const Met_MAX As Integer = 100
    Private Const Lys_MIN As Integer = 0
    Private Const Lys_MAX As Integer = 100
    Private Const Arg_MIN As Integer = 0
    Private Const Arg_MAX As Integer = 100
    Private Const Thr_MIN As Integer = 0
    Private Const Thr_MAX As Integer = 100
    Private Const Leu_MIN As Integer = 0
    Private Const Leu_MAX As Integer = 100
    Private Const Ile_MIN As Integer = 0
    Private Const Ile_MAX As Integer = 100
    Private Const Val_MIN As Integer = 0
    Private Const Val_MAX As Integer = 100
    Private Const His_MIN As Integer = 0
    Private Const His_MAX As Integer = 100
    Private Const Phe_MIN As Integer = 0
    Private Const Phe_MAX As Integer = 100
    Private Const Trp_MIN As Integer = 0
    Private Const Trp_MAX As Integer = 100
    Private Const Leucine_MIN As Integer = 0
    ''' <summary>
    ''' The bound of 1 for Leucine, Isoleucine and Valine contrasts with the 100 bound for Leu, Ile
    ''' and Val just above.
    ''' </summary>
    Private Const Leucine_MAX As Integer = 1
    Private Const Isoleucine_MIN As Integer = 0
    Private Const Isoleucine_MAX As Integer = 1
    Private Const Valine_MIN As Integer = 0
    Private Const Valine_MAX As Integer = 1
    Private Const EE_MIN As Integer = 0
    Private Const EE_MAX As Integer = 100
    Private Const TFA_EE_MIN As Integer = 0
    Private Const TFA_EE_MAX As Integer = 100
    Private Const TFA_DM_MIN As Integer = 0
    Private Const TFA_DM_MAX As Integer = 100
    Private Const Glycerol_MIN As Integer = 0
    Private Const Glycerol_MAX As Integer = 100
    Private Const Pigment_MIN As Integer = 0
    Private Const Pigment_MAX As Integer = 100
    Private Const C12_0_MIN As Integer = 0
    Private Const C12_0_MAX As Integer = 100
    Private Const C14_0_MIN As Integer = 0
    Private Const C14_0_MAX As Integer = 100
    Private Const C16_0_MIN As Integer = 0
    Private Const C16_0_MAX As Integer = 100
    Private Const C16_1_MIN As Integer = 0
    Private Const C16_1_MAX As Integer = 100
    Private Const C18_0_MIN As Integer = 0
    Private Const C18_0_MAX As Integer = 100
    Private Const C18_1_Trans_MIN As Integer = 0
    Private Const C18_1_Trans_MAX As Integer = 100
    Private Const C18_1_Cis_MIN As Integer = 0
    Private Const C18_1_Cis_MAX As Integer = 100
    Private Const C18_2_MIN As Integer = 0
    Private Const C18_2_MAX As Integer = 100
    Private Const C18_3_MIN As Integer = 0
    Private Const C18_3_MAX As Integer = 100
    Private Const C18_4_MIN As Integer = 0
    Private Const C18_4_MAX As Integer = 100
    Private Const DHA_MIN As Integer = 0
    Private Const DHA_MAX As Integer = 100
    Private Const EPA_MIN As Integer = 0
    Private Const EPA_MAX As Integer = 100
    Private Const DPA_MIN As Integer = 0
    Private Const DPA_MAX As Integer = 100

    Private Const Ca_MIN As Integer = 0
    Private Const Ca_MAX As Integer = 100
    Private Const P_MIN As Integer = 0
    Private Const P_MAX As Integer = 100
    Private Const Mg_MIN As Integer = 0
    Private Const Mg_MAX As Integer = 100
    Private Const K_MIN As Integer = 0
    Private Const K_MAX As Integer = 100
    Private Const S_MIN As Integer = 0
    Private Const S_MAX As Integer = 100
    Private Const Na_MIN As Integer = 0
    Private Const Na_MAX As Integer = 100
    Private Const Cl_MIN As Integer = 0
    Private Const Cl_MAX As Integer = 100
    Private Const Fe_MIN As Integer = 0
    ''' <summary>
    ''' From Fe onward the mineral upper bounds rise to 999999. Vitamins A, D and E go higher still,
    ''' to 2500000 and 1000000.
    ''' </summary>
    Private Const Fe_MAX As Integer = 999999
    Private Const Zn_MIN As Integer = 0
    Private Const Zn_MAX As Integer = 999999
    Private Const Cu_MIN As Integer = 0
    Private Const Cu_MAX As Integer = 999999
    Private Const Mn_MIN As Integer = 0
    Private Const Mn_MAX As Integer = 999999
    Private Const Se_MIN As Integer = 0
    Private Const Se_MAX As Integer = 999999
    Private Const Co_MIN As Integer = 0
    Private Const Co_MAX As Integer = 999999
    Private Const I_MIN As Integer = 0
    Private Const I_MAX As Integer = 999999
    Private Const VitA_MIN As Integer = 0
    Private Const VitA_MAX As Integer = 2500000
    Private Const VitD_MIN As Integer = 0
    Private Const VitD_MAX As Integer = 1000000
    Private Const VitE_MIN As Integer = 0
    Private Const VitE_MAX As Integer = 1000000

    Private Const CHO_A1_kd_MIN As Integer = 0
    ''' <summary>
    ''' When the lower and upper constants are both 0, an inclusive check like the one in the DM
    ''' setter would accept only exactly 0.
    ''' </summary>
    Private Const CHO_A1_kd_MAX As Integer = 0
    Private Const CHO_A2_kd_MIN As Integer = 0
    Private Const CHO_A2_kd_MAX As Integer = 10
    Private Const CHO_A3_kd_MIN As Integer = 0
    Private Const CHO_A3_kd_MAX As Integer = 10
    Private Const CHO_A4_kd_MIN As Integer = 0
    Private Const CHO_A4_kd_MAX As Integer = 500
    Private Const CHO_B1_kd_MIN As Integer = 0
    Private Const CHO_B1_kd_MAX As Integer = 150
    Private Const CHO_B2_kd_MIN As Integer = 0
    Private Const CHO_B2_kd_MAX As Integer = 75
    Private Const CHO_B3_kd_MIN As Integer = 0
    Private Const CHO_B3_kd_MAX As Integer = 50
    Private Const CHO_C_kd_MIN As Integer = 0
    Private Const CHO_C_kd_MAX As Integer = 0
    Private Const Prot_A_kd_MIN As Integer = 0
    Private Const Prot_A_kd_MAX As Integer = 100000
    Private Const Prot_B1_kd_MIN As Integer = 0
    Private Const Prot_B1_kd_MAX As Integer = 500
    Private Const Prot_B2_kd_MIN As Integer = 0
    Private Const Prot_B2_kd_MAX As Integer = 100
    Private Const Prot_B3_kd_MIN As Integer = 0
    Private Const Prot_B3_kd_MAX As Integer = 50
    Private Const Prot_C_kd_MIN As Integer = 0
    Private Const Prot_C_kd_MAX As Integer = 0
    Private Const LipolysisRate_MIN As Integer = 0
    Private Const LipolysisRate_MAX As Integer = 1000
    Private Const AdjFactor_MIN As Integer = 0
    Private Const AdjFactor_MAX As Integer = 100
    Private Const CHO_A1_ID_MIN As Integer = 0
    Private Const CHO_A1_ID_MAX As Integer = 100
    Private Const CHO_A2_ID_MIN As Integer = 0
    Private Const CHO_A2_ID_MAX As Integer = 100
    Private Const CHO_A3_ID_MIN As Integer = 0
    Private Const CHO_A3_ID_MAX As Integer = 100
    Private Const CHO_A4_ID_MIN As Integer = 0
    Private Const CHO_A4_ID_MAX As Integer = 100
    Private Const CHO_B1_ID_MIN As Integer = 0
    Private Const CHO_B1_ID_MAX As Integer = 100
    Private Const CHO_B2_ID_MIN As Integer = 0
    Private Const CHO_B2_ID_MAX As Integer = 100
    Private Const CHO_B3_ID_MIN As Integer = 0
    Private Const CHO_B3_ID_MAX As Integer = 100
    Private Const CHO_C_ID_MIN As Integer = 0
    Private Const CHO_C_ID_MAX As Integer = 0
    Private Const Prot_A_ID_MIN As Integer = 0
    Private Const Prot_A_ID_MAX As Integer = 100
    Private Const Prot_B1_ID_MIN As Integer = 0
    Private Const Prot_B1_ID_MAX As Integer = 100
    Private Const Prot_B2_ID_MIN As Integer = 0
    Private Const Prot_B2_ID_MAX As Integer = 100
    Private Const Prot_B3_ID_MIN As Integer = 0
    Private Const Prot_B3_ID_MAX As Integer = 100
    Private Const Prot_C_ID_MIN As Integer = 0
    Private Const Prot_C_ID_MAX As Integer = 0
    Private Const Fat_ID_MIN As Integer = 0
    Private Const Fat_ID_MAX As Integer = 100
    Private Const Ash_ID_MIN As Integer = 0
    Private Const Ash_ID_MAX As Integer = 100
    Private Const C12_0_ID_MIN As Integer = 0
    Private Const C12_0_ID_MAX As Integer = 100
    Private Const C14_0_ID_MIN As Integer = 0
    Private Const C14_0_ID_MAX As Integer = 100
    Private Const C16_0_ID_MIN As Integer = 0
    Private Const C16_0_ID_MAX As Integer = 100
    Private Const C16_1_ID_MIN As Integer = 0
    Private Const C16_1_ID_MAX As Integer = 100
    Private Const C18_0_ID_MIN As Integer = 0
    Private Const C18_0_ID_MAX As Integer = 100
    Private Const C18_1_Trans_ID_MIN As Integer = 0
    Private Const C18_1_Trans_ID_MAX As Integer = 100
    Private Const C18_1_Cis_ID_MIN As Integer = 0
    Private Const C18_1_Cis_ID_MAX As Integer = 100
    Private Const C18_2_ID_MIN As Integer = 0
    Private Const C18_2_ID_MAX As Integer = 100
    Private Const C18_3_ID_MIN As Integer = 0
    Private Const C18_3_ID_MAX As Integer = 100
    Private Const C18_4_ID_MIN As Integer = 0
    Private Const C18_4_ID_MAX As Integer = 100
    Private Const OtherLipid_ID_MIN As Integer = 0
    Private Const OtherLipid_ID_MAX As Integer = 100
    Private Const DHA_ID_MIN As Integer = 0
    Private Const DHA_ID_MAX As Integer = 100
    Private Const EPA_ID_MIN As Integer = 0
    Private Const EPA_ID_MAX As Integer = 100
    Private Const DPA_ID_MIN As Integer = 0
    Private Const DPA_ID_MAX As Integer = 100

    Private Const NEl_3X_MIN As Integer = 0
    Private Const NEl_3X_MAX As Integer = 1000000
    Private Const Ca_BioAvail_MIN As Integer = 0
    ''' <summary>
    ''' The bioavailability bounds are Integer constants. Compared against a Single, the range 0 to
    ''' 1 still admits fractions such as 0.85.
    ''' </summary>
    Private Const Ca_BioAvail_MAX As Integer = 1
    Private Const P_BioAvail_MIN As Integer = 0
    Private Const P_BioAvail_MAX As Integer = 1
    Private Const Mg_BioAvail_MIN As Integer = 0
    Private Const Mg_BioAvail_MAX As Integer = 1
    Private Const K_BioAvail_MIN As Integer = 0
    Private Const K_BioAvail_MAX As Integer = 1
    Private Const S_BioAvail_MIN As Integer = 0
    Private Const S_BioAvail_MAX As Integer = 1
    Private Const Na_BioAvail_MIN As Integer = 0
    Private Const Na_BioAvail_MAX As Integer = 1
    Private Const Cl_BioAvail_MIN As Integer = 0
    Private Const Cl_BioAvail_MAX As Integer = 1
    Private Const Fe_BioAvail_MIN As Integer = 0
    Private Const Fe_BioAvail_MAX As Integer = 1
    Private Const Zn_BioAvail_MIN As Integer = 0
    Private Const Zn_BioAvail_MAX As Integer = 1
    Private Const Cu_BioAvail_MIN As Integer = 0
    Private Const Cu_BioAvail_MAX As Integer = 1
    Private Const Mn_BioAvail_MIN As Integer = 0
    Private Const Mn_BioAvail_MAX As Integer = 1
    Private Const Se_BioAvail_MIN As Integer = 0
    Private Const Se_BioAvail_MAX As Integer = 1
    Private Const Co_BioAvail_MIN As Integer = 0
    Private Const Co_BioAvail_MAX As Integer = 1
    Private Const I_BioAvail_MIN As Integer = 0
    Private Const I_BioAvail_MAX As Integer = 1
    Private Const VitA_BioAvail_MIN As Integer = 0
    Private Const VitA_BioAvail_MAX As Integer = 1
    Private Const VitD_BioAvail_MIN As Integer = 0
    Private Const VitD_BioAvail_MAX As Integer = 1
    Private Const VitE_BioAvail_MIN As Integer = 0
    Private Const VitE_BioAvail_MAX As Integer = 1

    '--------------feed additives-----------------
    Private Const Monensin_MIN As Integer = 0
    ''' <summary>
    ''' Most additive bounds are 1000000. Niacin, Flavor and the Org_ minerals stop at 100.
    ''' </summary>
    Private Const Monensin_MAX As Integer = 1000000
    Private Const Lasalocid_MIN As Integer = 0
    Private Const Lasalocid_MAX As Integer = 1000000
    Private Const Decoquinate_MIN As Integer = 0
    Private Const Decoquinate_MAX As Integer = 1000000
    Private Const Yeast_MIN As Integer = 0
    Private Const Yeast_MAX As Integer = 1000000
    Private Const Beta_Agonist_MIN As Integer = 0
    Private Const Beta_Agonist_MAX As Integer = 1000000
    Private Const Virginiamycin_MIN As Integer = 0
    Private Const Virginiamycin_MAX As Integer = 1000000
    Private Const Aureomycin_MIN As Integer = 0
    Private Const Aureomycin_MAX As Integer = 1000000
    Private Const Chlortetracycline_MIN As Integer = 0
    Private Const Chlortetracycline_MAX As Integer = 1000000
    Private Const Oxytetracycline_MIN As Integer = 0
    Private Const Oxytetracycline_MAX As Integer = 1000000
    Private Const Salinomycin_MIN As Integer = 0
    Private Const Salinomycin_MAX As Integer = 1000000
    Private Const Zinc_Bacitracin_MIN As Integer = 0
    Private Const Zinc_Bacitracin_MAX As Integer = 1000000
    Private Const Niacin_MIN As Integer = 0
    Private Const Niacin_MAX As Integer = 100
    Private Const Biotin_MIN As Integer = 0
    Private Const Biotin_MAX As Integer = 1000000
    Private Const Choline_MIN As Integer = 0
    Private Const Choline_MAX As Integer = 1000000
    Private Const Chromium_MIN As Integer = 0
    Private Const Chromium_MAX As Integer = 1000000
    Private Const Org_Chromium_MIN As Integer = 0
    Private Const Org_Chromium_MAX As Integer = 100
    Private Const Org_Zinc_MIN As Integer = 0
    Private Const Org_Zinc_MAX As Integer = 100
    Private Const Org_Copper_MIN As Integer = 0
    Private Const Org_Copper_MAX As Integer = 100
    Private Const Org_Manganese_MIN As Integer = 0
    Private Const Org_Manganese_MAX As Integer = 100
    Private Const Org_Selenium_MIN As Integer = 0
    Private Const Org_Selenium_MAX As Integer = 100
    Private Const Org_Cobalt_MIN As Integer = 0
    Private Const Org_Cobalt_MAX As Integer = 100
    Private Const Enzymes_MIN As Integer = 0
    Private Const Enzymes_MAX As Integer = 1000000
    Private Const Toxin_Binders_MIN As Integer = 0
    Private Const Toxin_Binders_MAX As Integer = 1000000
    Private Const Flavor_MIN As Integer = 0
    Private Const Flavor_MAX As Integer = 100
    Private Const Inputted_DCAD1_MIN As Integer = 0
    Private Const Inputted_DCAD1_MAX As Integer = 1000000
    Private Const Inputted_DCAD2_MIN As Integer = 0
    Private Const Inputted_DCAD2_MAX As Integer = 1000000
    '-------------------------------

    Private Const BadValueIndicator As Integer = 999999999

#End Region

#Region " Feed Information "
    ''' <summary>
    ''' Name is the one property in this file whose setter rejects input by content instead of by
    ''' numeric range.
    ''' </summary>
    Public Property Name() As String
        Get
            Return _Name
        End Get
        Set(ByVal Value As String)
            ' Trim$ is used only for the test, and the stored value keeps its spaces: "  Corn  "
            ' is stored as typed, while "   " throws. Nothing also throws, because Trim$ returns
            ' an empty string for Nothing.
            If Trim$(Value) = "" Then
                ' The exception is thrown before the assignment, so a rejected name leaves the
                ' previous _Name in place.
                Throw New ApplicationException("Feed Name cannot be blank.")
            End If
            _Name = Value
        End Set
    End Property
    Public Property Source() As String
        Get
            Return _Source
        End Get
        Set(ByVal Value As String)
            ' Trimmed before storing, unlike Name and the JALNENEX, TAG and Alt ID setters,
            ' which keep the value exactly as given.
            _Source = Trim(Value)
        End Set
    End Property
    Public Property SourceID() As String
        Get
            Return _SourceID
        End Get
        Set(ByVal Value As String)
            ' Trim turns Nothing into an empty string, so assigning Nothing stores "" rather than
            ' Nothing. An input of "  A12 " becomes "A12".
            _SourceID = Trim(Value)
        End Set
    End Property
    Public Property Mill_ID() As String
        Get
            Return _Mill_ID
        End Get
        Set(ByVal Value As String)
            ' This trims the same way as SourceID, so later comparisons on Mill_ID never see
            ' leading or trailing spaces.
            _Mill_ID = Trim(Value)
        End Set
    End Property
    Public Property JALNENEX_Name() As String
        Get
            Return _JALNENEX_Name
        End Get
        Set(ByVal Value As String)
            ' This stores the value untrimmed, so spaces and Nothing are kept as given. The same
            ' holds for JALNENEX_SourceID, TAG_ID and the four Alt ID setters.
            _JALNENEX_Name = Value
        End Set
    End Property
    Public Property JALNENEX_SourceID() As String
        Get
            Return _JALNENEX_SourceID
        End Get
        Set(ByVal Value As String)
            _JALNENEX_SourceID = Value
        End Set
    End Property
    Public Property JALNENEX_CreateDate() As Date
        Get
            Return _JALNENEX_CreateDate
        End Get
        Set(ByVal Value As Date)
            _JALNENEX_CreateDate = Value
        End Set
    End Property
    Public Property TAG_ID() As String
        Get
            Return _TAG_ID
        End Get
        Set(ByVal Value As String)
            _TAG_ID = Value
        End Set
    End Property
    Public Property Alt_ID_1() As String
        Get
            Return _Alt_ID_1
        End Get
        Set(ByVal Value As String)
            _Alt_ID_1 = Value
        End Set
    End Property
    Public Property Alt_ID_2() As String
        Get
            Return _Alt_ID_2
        End Get
        Set(ByVal Value As String)
            _Alt_ID_2 = Value
        End Set
    End Property
    Public Property Alt_ID_3() As String
        Get
            Return _Alt_ID_3
        End Get
        Set(ByVal Value As String)
            _Alt_ID_3 = Value
        End Set
    End Property
    Public Property Alt_ID_4() As String
        Get
            Return _Alt_ID_4
        End Get
        Set(ByVal Value As String)
            _Alt_ID_4 = Value
        End Set
    End Property
    Public Property Product_Type() As String
        Get
            Return _Product_Type
        End Get
        Set(ByVal Value As String)
            _Product_Type = Value
        End Set
    End Property
    Public Property FeedType() As String
        Get
            Return _FeedType
        End Get
        Set(ByVal Value As String)
            _FeedType = Value
        End Set
    End Property
    Public Property CompositeID() As String
        Get
            Return _CompositeID
        End Get
        Set(ByVal Value As String)
            ' The value is stored as given. This setter does not combine it from SourceID or any
            ' other field, whatever the field's note says.
            _CompositeID = Value
        End Set
    End Property
    Public Property VaryDM() As Boolean
        Get
            Return _VaryDM
        End Get
        Set(ByVal Value As Boolean)
            _VaryDM = Value
        End Set
    End Property
    ''' <summary>
    ''' The getter returns the stored string itself. Nothing in this property transforms it or
    ''' compares it with other input.
    ''' </summary>
    Public Property Password() As String
        Get
            Return _Password
        End Get
        Set(ByVal Value As String)
            _Password = Value
        End Set
    End Property
    ''' <summary>
    ''' Locked and Unlockable are plain flags. Neither setter reads _Password, so their values
    ''' depend only on what is assigned to them.
    ''' </summary>
    Public Property Locked() As Boolean
        Get
            Return _Locked
        End Get
        Set(ByVal Value As Boolean)
            _Locked = Value
        End Set
    End Property
    Public Property Unlockable() As Boolean
        Get
            Return _Unlockable
        End Get
        Set(ByVal Value As Boolean)
            _Unlockable = Value
        End Set
    End Property
#End Region

#Region " Pricing "
    ''' <summary>
    ''' No setter in this file stamps LastUpdateDate or LastEditedBy. They change only when they are
    ''' assigned directly.
    ''' </summary>
    Public Property LastUpdateDate() As Date
        Get
            Return _LastUpdateDate
        End Get
        Set(ByVal Value As Date)
            _LastUpdateDate = Value
        End Set
    End Property
    Public Property LastEditedBy() As String
        Get
            Return _LastEditedBy
        End Get
        Set(ByVal Value As String)
            _LastEditedBy = Value
        End Set
    End Property
    ''' <summary>
    ''' Any Single is stored here, including negative values or values above BasePrice_MAX.
    ''' </summary>
    Public Property BasePrice() As Single
        Get
            Return _BasePrice
        End Get
        Set(ByVal Value As Single)
            _BasePrice = Value
        End Set
    End Property
    Public Property WorkingPrice() As Single
        Get
            Return _WorkingPrice
        End Get
        Set(ByVal Value As Single)
            _WorkingPrice = Value
        End Set
    End Property
    ''' <summary>
    ''' Stored in a separate table and not updated automatically upon changes to the above prices.
    ''' </summary>
    Public Property Price_LastUpdateDate() As Date
        Get
            Return _Price_LastUpdateDate
        End Get
        Set(ByVal Value As Date)
            _Price_LastUpdateDate = Value
        End Set
    End Property
    Public Property Purchased() As Boolean
        Get
            Return _Purchased
        End Get
        Set(ByVal Value As Boolean)
            _Purchased = Value
        End Set
    End Property
    Public Property OnFarm() As Boolean
        Get
            Return _OnFarm
        End Get
        Set(ByVal Value As Boolean)
            _OnFarm = Value
        End Set
    End Property
    Public Property Available() As Boolean
        Get
            Return _Available
        End Get
        Set(ByVal Value As Boolean)
            _Available = Value
        End Set
    End Property
    Public Property Density() As Single
        Get
            Return _Density
        End Get
        Set(ByVal Value As Single)
            _Density = Value
        End Set
    End Property
    Public Property FeedDataSource() As String
        Get
            Return _FeedDataSource
        End Get
        Set(ByVal Value As String)
            _FeedDataSource = Value
        End Set
    End Property
    Public Property Notes() As String
        Get
            Return _Notes
        End Get
        Set(ByVal Value As String)
            _Notes = Value
        End Set
    End Property
    Public Property per_Topdress() As Single
        Get
            Return _per_Topdress
        End Get
        Set(ByVal Value As Single)
            _per_Topdress = Value
        End Set
    End Property
    Public Property FeedingSheet_Exclude() As Boolean
        Get
            Return _FeedingSheet_Exclude
        End Get
        Set(ByVal Value As Boolean)
            _FeedingSheet_Exclude = Value
        End Set
    End Property
#End Region

#Region " Lab Submission "
    Public Property Lab() As String
        Get
            Return _Lab
        End Get
        Set(ByVal Value As String)
            _Lab = Value
        End Set
    End Property
    Public Property LabSampleID() As String
        Get
            Return _LabSampleID
        End Get
        Set(ByVal Value As String)
            _LabSampleID = Value
        End Set
    End Property
    ''' <summary>
    ''' The property is typed Object so it can take strings and other values CDate can convert. The
    ''' getter returns the stored Date boxed as an Object.
    ''' </summary>
    Public Property LabSubmissionDate() As Object
        Get
            Return _SubmissionDate
        End Get
        Set(ByVal Value As Object)
            ' CDate parses strings using the current culture. Nothing converts to the default
            ' Date. A value CDate cannot convert, such as DBNull or unreadable text, raises an
            ' InvalidCastException and leaves _SubmissionDate unchanged.
            _SubmissionDate = CDate(Value)
        End Set
    End Property
#End Region

#Region " Composition "
    Public Property MinCompAmt() As Single
        Get
            Return _MinCompAmt
        End Get
        Set(ByVal Value As Single)
            _MinCompAmt = Value
        End Set
    End Property
    Public Property MaxCompAmt() As Single
        Get
            Return _MaxCompAmt
        End Get
        Set(ByVal Value As Single)
            _MaxCompAmt = Value
        End Set
    End Property
    ''' <summary>
    ''' The default amounts accept any Single, including negatives. No range constant is read by
    ''' these setters.
    ''' </summary>
    Public Property LDC_DefaultAmt() As Single
        Get
            Return _LDC_DefaultAmt
        End Get
        Set(ByVal Value As Single)
            _LDC_DefaultAmt = Value
        End Set
    End Property
    Public Property LBC_DefaultAmt() As Single
        Get
            Return _LBC_DefaultAmt
        End Get
        Set(ByVal Value As Single)
            _LBC_DefaultAmt = Value
        End Set
    End Property
    Public Property DC_DefaultAmt() As Single
        Get
            Return _DC_DefaultAmt
        End Get
        Set(ByVal Value As Single)
            _DC_DefaultAmt = Value
        End Set
    End Property
    Public Property RH_DefaultAmt() As Single
        Get
            Return _RH_DefaultAmt
        End Get
        Set(ByVal Value As Single)
            _RH_DefaultAmt = Value
        End Set
    End Property
    Public Property GF_DefaultAmt() As Single
        Get
            Return _GF_DefaultAmt
        End Get
        Set(ByVal Value As Single)
            _GF_DefaultAmt = Value
        End Set
    End Property
    Public Property DP_DefaultAmt() As Single
        Get
            Return _DP_DefaultAmt
        End Get
        Set(ByVal Value As Single)
            _DP_DefaultAmt = Value
        End Set
    End Property
    Public Property LDC_Opt_Min() As Single
        Get
            Return _LDC_Opt_Min
        End Get
        Set(ByVal Value As Single)
            _LDC_Opt_Min = Value
        End Set
    End Property
    Public Property LDC_Opt_Max() As Single
        Get
            Return _LDC_Opt_Max
        End Get
        Set(ByVal Value As Single)
            _LDC_Opt_Max = Value
        End Set
    End Property
    Public Property LBC_Opt_Min() As Single
        Get
            Return _LBC_Opt_Min
        End Get
        Set(ByVal Value As Single)
            _LBC_Opt_Min = Value
        End Set
    End Property
    Public Property LBC_Opt_Max() As Single
        Get
            Return _LBC_Opt_Max
        End Get
        Set(ByVal Value As Single)
            _LBC_Opt_Max = Value
        End Set
    End Property
    Public Property DC_Opt_Min() As Single
        Get
            Return _DC_Opt_Min
        End Get
        Set(ByVal Value As Single)
            _DC_Opt_Min = Value
        End Set
    End Property
    Public Property DC_Opt_Max() As Single
        Get
            Return _DC_Opt_Max
        End Get
        Set(ByVal Value As Single)
            _DC_Opt_Max = Value
        End Set
    End Property
    Public Property RH_Opt_Min() As Single
        Get
            Return _RH_Opt_Min
        End Get
        Set(ByVal Value As Single)
            _RH_Opt_Min = Value
        End Set
    End Property
    Public Property RH_Opt_Max() As Single
        Get
            Return _RH_Opt_Max
        End Get
        Set(ByVal Value As Single)
            _RH_Opt_Max = Value
        End Set
    End Property
    Public Property GF_Opt_Min() As Single
        Get
            Return _GF_Opt_Min
        End Get
        Set(ByVal Value As Single)
            _GF_Opt_Min = Value
        End Set
    End Property
    Public Property GF_Opt_Max() As Single
        Get
            Return _GF_Opt_Max
        End Get
        Set(ByVal Value As Single)
            _GF_Opt_Max = Value
        End Set
    End Property
    Public Property DP_Opt_Min() As Single
        Get
            Return _DP_Opt_Min
        End Get
        Set(ByVal Value As Single)
            _DP_Opt_Min = Value
        End Set
    End Property
    Public Property DP_Opt_Max() As Single
        Get
            Return _DP_Opt_Max
        End Get
        Set(ByVal Value As Single)
            _DP_Opt_Max = Value
        End Set
    End Property

#End Region

#Region " Proximate Analysis "

    ''' <summary>
    ''' DM is the one numeric property in this file that checks its input against range constants.
    ''' </summary>
    Public Property DM() As Single
        Get
            Return _DM
        End Get
        Set(ByVal Value As Single)
            ' Both bounds are inclusive, so values from DM_MIN up to 100 are stored: 35.2 passes,
            ' while 0, -5 and 150 are rejected. NaN fails both comparisons and is rejected too.
            If Value >= DM_MIN And Value <= DM_MAX Then
                _DM = Value
            Else
                ' The exception is raised before any assignment, so a rejected value leaves the
                ' previous _DM untouched.
                Throw New ApplicationException("Invalid DM Value")
            End If
        End Set
    End Property
#End Region

#End Region


End Class

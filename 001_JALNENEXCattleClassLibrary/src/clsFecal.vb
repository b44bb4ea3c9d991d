' Holds the state of a nutrient-flow and fecal-output calculation. That state is the list of
' feeds, String-keyed component tables stored as Hashtables of Single values, many scalar
' intermediate results, and an inclusive MIN/MAX bound pair for most of them. Callers set inputs
' through properties whose setters check each value against its bounds. An out-of-range value is
' not stored and no exception is raised; instead a text note naming the value and the breached
' bound is appended to BadInputs. Whole-table setters check every entry and store a copy only when
' all pass, while indexed setters check and write one key at a time.
Option Strict Off
Option Explicit On
Imports System.Math
Partial Public Class clsFecal
    ''' <summary>
    ''' Backing field for UseFatModel, whose setter stores any Boolean without a range check or a
    ''' BadInputs entry.
    ''' </summary>
    Private _UseFatModel As Boolean
    Private _TotalDMFed As Single '          Defines the variable TotalDMFed (kg/d) (read/write property).
    ''' <summary>
    ''' Feeds list instance; the list-valued setter copies items into this same list rather than
    ''' replacing it, so a reference obtained from the getter keeps reflecting later assignments.
    ''' </summary>
    Private _Feeds As List(Of clsFeed)
    ''' <summary>
    ''' Tables keyed by String whose values are read and written as Single; for RUCA1 the
    ''' whole-table setter swaps in a validated clone, while indexed setters add or overwrite one
    ''' key in place.
    ''' </summary>
    Private _RUCA1 As Hashtable
    Private _RUCA2 As Hashtable
    Private _RUCA3 As Hashtable
    Private _RUCA4 As Hashtable
    Private _RUCB1 As Hashtable
    Private _RUCB2 As Hashtable
    Private _RUCB3 As Hashtable
    Private _RUCC As Hashtable
    Private _RUPA As Hashtable
    Private _RUPB1 As Hashtable
    Private _RUPB2 As Hashtable
    Private _RUPB3 As Hashtable
    Private _RUPC As Hashtable
    Private _Ash As Hashtable
    Private _FID_RUCA1 As Hashtable
    Private _FID_RUCA2 As Hashtable
    Private _FID_RUCA3 As Hashtable
    Private _FID_RUCA4 As Hashtable
    Private _FID_RUCB1 As Hashtable
    Private _FID_RUCB2 As Hashtable
    Private _FID_RUCB3 As Hashtable
    Private _FID_RUCC As Hashtable
    Private _FID_RUPA As Hashtable
    Private _FID_RUPB1 As Hashtable
    Private _FID_RUPB2 As Hashtable
    Private _FID_RUPB3 As Hashtable
    Private _FID_RUPC As Hashtable
    Private _FID_Ash As Hashtable
    Private _EE_Escape As Hashtable
    Private _EE_Absorbed As Hashtable
    ''' <summary>
    ''' Single totals named after each FID table; they are separate fields, so changing a table
    ''' entry does not by itself change the matching total.
    ''' </summary>
    Private _Total_FID_RUCA1 As Single
    Private _Total_FID_RUCA2 As Single
    Private _Total_FID_RUCA3 As Single
    Private _Total_FID_RUCA4 As Single
    Private _Total_FID_RUCB1 As Single
    Private _Total_FID_RUCB2 As Single
    Private _Total_FID_RUCB3 As Single
    Private _Total_FID_RUCC As Single
    Private _Total_FID_RUPA As Single
    Private _Total_FID_RUPB1 As Single
    Private _Total_FID_RUPB2 As Single
    Private _Total_FID_RUPB3 As Single
    Private _Total_FID_RUPC As Single
    Private _Total_FID_Ash As Single
    ''' <summary>
    ''' Scalars paired as FC_ and NFC_ across the components TP, CW, NA, CHO, EE and Ash, each with
    ''' its own MIN/MAX pair declared further down.
    ''' </summary>
    Private _FC_RE_TP As Single
    Private _FC_RE_CW As Single
    Private _FC_RE_NA As Single
    Private _FC_RE_CHO As Single
    Private _FC_RE_EE As Single
    Private _FC_RE_Ash As Single
    Private _NFC_RE_TP As Single
    Private _NFC_RE_CW As Single
    Private _NFC_RE_NA As Single
    Private _NFC_RE_CHO As Single
    Private _NFC_RE_EE As Single
    Private _NFC_RE_Ash As Single
    Private _FC_Abs_TP As Single
    Private _FC_Abs_CW As Single
    Private _FC_Abs_NA As Single
    Private _FC_Abs_CHO As Single
    Private _FC_Abs_EE As Single
    Private _FC_Abs_Ash As Single
    Private _NFC_Abs_TP As Single
    Private _NFC_Abs_CW As Single
    Private _NFC_Abs_NA As Single
    Private _NFC_Abs_CHO As Single
    Private _NFC_Abs_EE As Single
    Private _NFC_Abs_Ash As Single
    Private _Micro_RE_EE As Single
    Private _Micro_Abs_EE_wo_FatModel As Single
    Private _Total_Bact_Ash As Single
    Private _Feed_Available_Ash As Single
    Private _Feed_Digested_Ash As Single
    Private _Micro_Digested_Ash As Single
    ''' <summary>
    ''' Per-fatty-acid scalars in a fixed order, C12_0 through C18_3, then other, glycerol and
    ''' pigment; the same order repeats in the Abs, Micro_EE_Brk_Flow, Micro_Abs and Fecal groups,
    ''' which helps when matching fields across groups.
    ''' </summary>
    Private _C12_0_Flow As Single
    Private _C14_0_Flow As Single
    Private _C16_0_Flow As Single
    Private _C16_1_Flow As Single
    Private _C18_0_Flow As Single
    Private _C18_1_Trans_Flow As Single
    Private _C18_1_Cis_Flow As Single
    Private _C18_2_Flow As Single
    Private _C18_3_Flow As Single
    Private _C_Other_Flow As Single
    Private _Glycerol_Flow As Single
    Private _Pigment_Flow As Single
    Private _C12_0_Abs As Single
    Private _C14_0_Abs As Single
    Private _C16_0_Abs As Single
    Private _C16_1_Abs As Single
    Private _C18_0_Abs As Single
    Private _C18_1_Trans_Abs As Single
    Private _C18_1_Cis_Abs As Single
    Private _C18_2_Abs As Single
    Private _C18_3_Abs As Single
    Private _C_Other_Abs As Single
    Private _Glycerol_Abs As Single
    Private _Pigment_Abs As Single
    Private _Micro_EE_Brk_Flow_C12_0 As Single
    Private _Micro_EE_Brk_Flow_C14_0 As Single
    Private _Micro_EE_Brk_Flow_C16_0 As Single
    Private _Micro_EE_Brk_Flow_C16_1 As Single
    Private _Micro_EE_Brk_Flow_C18_0 As Single
    Private _Micro_EE_Brk_Flow_C18_1_Trans As Single
    Private _Micro_EE_Brk_Flow_C18_1_Cis As Single
    Private _Micro_EE_Brk_Flow_C18_2 As Single
    Private _Micro_EE_Brk_Flow_C18_3 As Single
    Private _Micro_EE_Brk_Flow_Other As Single
    Private _Micro_EE_Brk_Flow_Glycerol As Single
    Private _Micro_Abs_C12_0 As Single
    Private _Micro_Abs_C14_0 As Single
    Private _Micro_Abs_C16_0 As Single
    Private _Micro_Abs_C16_1 As Single
    Private _Micro_Abs_C18_0 As Single
    Private _Micro_Abs_C18_1_Trans As Single
    Private _Micro_Abs_C18_1_Cis As Single
    Private _Micro_Abs_C18_2 As Single
    Private _Micro_Abs_C18_3 As Single
    Private _Micro_Abs_Other As Single
    Private _Micro_Abs_Glycerol As Single
    Private _Total_EE_Absorbed As Single
    Private _Micro_Abs_TP As Single
    Private _Micro_Abs_CW As Single
    Private _Micro_Abs_NA As Single
    Private _Micro_Abs_CHO As Single
    Private _Micro_Abs_EE As Single
    Private _Micro_Abs_Ash As Single
    Private _Ash_Intake As Single
    Private _EE_Intake As Single
    Private _CHO_Intake As Single
    Private _Protein_Intake As Single
    Private _Ash_Degraded As Single
    Private _EE_Degraded As Single
    Private _CHO_Degraded As Single
    Private _Protein_Degraded As Single
    Private _Misc_Settings As String
    ''' <summary>
    ''' Third String-keyed family using the same component names; each table has a Single
    ''' counterpart in the _Total_FF_ group below.
    ''' </summary>
    Private _FF_RUCA1 As Hashtable
    Private _FF_RUCA2 As Hashtable
    Private _FF_RUCA3 As Hashtable
    Private _FF_RUCA4 As Hashtable
    Private _FF_RUCB1 As Hashtable
    Private _FF_RUCB2 As Hashtable
    Private _FF_RUCB3 As Hashtable
    Private _FF_RUCC As Hashtable
    Private _FF_RUPA As Hashtable
    Private _FF_RUPB1 As Hashtable
    Private _FF_RUPB2 As Hashtable
    Private _FF_RUPB3 As Hashtable
    Private _FF_RUPC As Hashtable
    Private _FF_Ash As Hashtable
    Private _Feed_EE_wo_FatModel As Hashtable
    Private _Total_FF_RUCA1 As Single
    Private _Total_FF_RUCA2 As Single
    Private _Total_FF_RUCA3 As Single
    Private _Total_FF_RUCA4 As Single
    Private _Total_FF_RUCB1 As Single
    Private _Total_FF_RUCB2 As Single
    Private _Total_FF_RUCB3 As Single
    Private _Total_FF_RUCC As Single
    Private _Total_FF_RUPA As Single
    Private _Total_FF_RUPB1 As Single
    Private _Total_FF_RUPB2 As Single
    Private _Total_FF_RUPB3 As Single
    Private _Total_FF_RUPC As Single
    Private _Total_FF_Ash As Single
    Private _Total_Feed_EE_wo_FatModel As Single
    Private _Total_Bact_EE_wo_FatModel As Single
    Private _FC_Fecal_TP As Single
    Private _FC_Fecal_CW As Single
    Private _FC_Fecal_NA As Single
    Private _FC_Fecal_CHO As Single
    Private _FC_Fecal_EE As Single
    Private _FC_Fecal_Ash As Single
    Private _NFC_Fecal_TP As Single
    Private _NFC_Fecal_CW As Single
    Private _NFC_Fecal_NA As Single
    Private _NFC_Fecal_CHO As Single
    Private _NFC_Fecal_EE As Single
    Private _NFC_Fecal_Ash As Single
    Private _Micro_Fecal_TP As Single
    Private _Micro_Fecal_CW As Single
    Private _Micro_Fecal_NA As Single
    Private _Micro_Fecal_CHO As Single
    Private _Micro_Fecal_EE As Single
    Private _Micro_Fecal_Ash As Single
    Private _Feed_Fecal_Ash As Single
    Private _Bacterial_Fecal_Ash As Single
    Private _Total_Fecal_Ash As Single
    Private _Feed_Fecal_C12_0 As Single
    Private _Feed_Fecal_C14_0 As Single
    Private _Feed_Fecal_C16_0 As Single
    Private _Feed_Fecal_C16_1 As Single
    Private _Feed_Fecal_C18_0 As Single
    Private _Feed_Fecal_C18_1_Trans As Single
    Private _Feed_Fecal_C18_1_Cis As Single
    Private _Feed_Fecal_C18_2 As Single
    Private _Feed_Fecal_C18_3 As Single
    Private _Feed_Fecal_Other As Single
    Private _Feed_Fecal_Glycerol As Single
    Private _Feed_Fecal_Pigment As Single
    Private _Micro_Fecal_C12_0 As Single
    Private _Micro_Fecal_C14_0 As Single
    Private _Micro_Fecal_C16_0 As Single
    Private _Micro_Fecal_C16_1 As Single
    Private _Micro_Fecal_C18_0 As Single
    Private _Micro_Fecal_C18_1_Trans As Single
    Private _Micro_Fecal_C18_1_Cis As Single
    Private _Micro_Fecal_C18_2 As Single
    Private _Micro_Fecal_C18_3 As Single
    Private _Micro_Fecal_Other As Single
    Private _Micro_Fecal_Glycerol As Single
    Private _Micro_Fecal_Pigment As Single
    Private _Fecal_C12_0 As Single
    Private _Fecal_C14_0 As Single
    Private _Fecal_C16_0 As Single
    Private _Fecal_C16_1 As Single
    Private _Fecal_C18_0 As Single
    Private _Fecal_C18_1_Trans As Single
    Private _Fecal_C18_1_Cis As Single
    Private _Fecal_C18_2 As Single
    Private _Fecal_C18_3 As Single
    Private _Fecal_Other As Single
    Private _Fecal_Glycerol As Single
    Private _Fecal_Pigment As Single
    Private _FeedAbsCHO As Single
    Private _FeedAbsProtein As Single
    Private _FeedAbsEE As Single
    Private _FeedAbsAsh As Single
    Private _MicroAbsCHO As Single
    Private _MicroAbsProtein As Single
    Private _MicroAbsEE As Single
    Private _MicroAbsAsh As Single
    Private _FeedFecalCHO As Single
    Private _FeedFecalProtein As Single
    Private _FeedFecalEE As Single
    Private _FeedFecalFA As Single
    Private _FeedFecalGlycerol As Single
    Private _FeedFecalPigment As Single
    Private _FeedFecalAsh As Single
    Private _MicroFecalCHO As Single
    Private _MicroFecalProtein As Single
    Private _MicroFecalEE As Single
    Private _MicroFecalAsh As Single
    Private _Micro_and_Feed_FecalCHO As Single
    Private _Micro_and_Feed_FecalProtein As Single
    Private _Micro_and_Feed_FecalEE As Single
    Private _Micro_and_Feed_FecalAsh As Single
    Private _EndoFecalFat As Single
    Private _EndoFecalAsh As Single
    Private _IDM As Single
    Private _EndoFecalProtein As Single
    Private _TotalFecalProtein As Single
    Private _TotalFecalCHO As Single
    Private _TotalFecalFat As Single
    Private _TotalFecalAsh As Single
    Private _TotalFecalDM As Single
    Private _CHO_RumDegFeed As Single
    Private _CHO_FeedAbs As Single
    Private _CHO_MicroAbs As Single
    Private _CHO_FeedFecal As Single
    Private _CHO_MicroFecal As Single
    Private _CHO_Balance_w_Micro As Single
    Private _CHO_Balance_wo_Micro As Single
    Private _CHO_Micro_Eff As Single
    Private _CHO_Micro_Eff_w_MicroEE As Single
    Private _Prt_Intake As Single
    Private _Prt_RumDegFeed As Single
    Private _Prt_FeedAbs As Single
    Private _Prt_MicroAbs As Single
    Private _Prt_FeedFecal As Single
    Private _Prt_MicroFecal As Single
    Private _Prt_Balance_w_Micro As Single
    Private _Prt_Balance_wo_Micro As Single
    Private _Prt_Micro_Eff As Single
    Private _EE_RumDegFeed As Single
    Private _EE_FeedAbs As Single
    Private _EE_MicroAbs As Single
    Private _EE_FeedFecal As Single
    Private _EE_MicroFecal As Single
    Private _EE_Balance_w_Micro As Single
    Private _EE_Balance_wo_Micro As Single
    Private _EE_Micro_Eff As Single
    Private _Ash_RumDegFeed As Single
    Private _Ash_FeedAbs As Single
    Private _Ash_MicroAbs As Single
    Private _Ash_FeedFecal As Single
    Private _Ash_MicroFecal As Single
    Private _Ash_Balance_w_Micro As Single
    Private _Ash_Balance_wo_Micro As Single
    Private _Ash_Micro_Eff As Single
    Private _Ash_BAA_Intake As Single
    Private _Ash_BAA_RumDegFeed As Single
    Private _Ash_BAA_FeedAbs As Single
    Private _Ash_BAA_MicroAbs As Single
    Private _Ash_BAA_FeedFecal As Single
    Private _Ash_BAA_MicroFecal As Single
    Private _Ash_BAA_Balance_w_Micro As Single
    Private _Ash_BAA_Balance_wo_Micro As Single
    ''' <summary>
    ''' Running log of rejected inputs: each failed range check appends "Name = value (Minimum Value
    ''' = bound), " or the Maximum form, so several failures read as one comma-separated string, and
    ''' the rejected value is not written to its field.
    ''' </summary>
    Private BadInputs As String
    ''' <summary>
    ''' Each Name_MIN/Name_MAX pair bounds the like-named value inclusively: a setter stores Value
    ''' when MIN &lt;= Value &lt;= MAX. With MIN 0 and MAX 50, for example, 50 is stored and 50.1 is
    ''' logged as a maximum breach.
    ''' </summary>
    Private TotalDMFed_MIN As Single
    Private TotalDMFed_MAX As Single
    ''' <summary>
    ''' RUCA1_MIN and RUCA1_MAX bound every entry of the RUCA1 table, whether it is set by key or as
    ''' a whole table; RUCA2 has its own pair.
    ''' </summary>
    Private RUCA1_MIN As Single
    Private RUCA1_MAX As Single
    Private RUCA2_MIN As Single
    Private RUCA2_MAX As Single
    Private RUCA3_MIN As Single
    Private RUCA3_MAX As Single
    Private RUCA4_MIN As Single
    Private RUCA4_MAX As Single
    Private RUCB1_MIN As Single
    Private RUCB1_MAX As Single
    Private RUCB2_MIN As Single
    Private RUCB2_MAX As Single
    Private RUCB3_MIN As Single
    Private RUCB3_MAX As Single
    Private RUCC_MIN As Single
    Private RUCC_MAX As Single
    Private RUPA_MIN As Single
    Private RUPA_MAX As Single
    Private RUPB1_MIN As Single
    Private RUPB1_MAX As Single
    Private RUPB2_MIN As Single
    Private RUPB2_MAX As Single
    Private RUPB3_MIN As Single
    Private RUPB3_MAX As Single
    Private RUPC_MIN As Single
    Private RUPC_MAX As Single
    Private Ash_MIN As Single
    Private Ash_MAX As Single
    Private FID_RUCA1_MIN As Single
    Private FID_RUCA1_MAX As Single
    Private FID_RUCA2_MIN As Single
    Private FID_RUCA2_MAX As Single
    Private FID_RUCA3_MIN As Single
    Private FID_RUCA3_MAX As Single
    Private FID_RUCA4_MIN As Single
    Private FID_RUCA4_MAX As Single
    Private FID_RUCB1_MIN As Single
    Private FID_RUCB1_MAX As Single
    Private FID_RUCB2_MIN As Single
    Private FID_RUCB2_MAX As Single
    Private FID_RUCB3_MIN As Single
    Private FID_RUCB3_MAX As Single
    Private FID_RUCC_MIN As Single
    Private FID_RUCC_MAX As Single
    Private FID_RUPA_MIN As Single
    Private FID_RUPA_MAX As Single
    Private FID_RUPB1_MIN As Single
    Private FID_RUPB1_MAX As Single
    Private FID_RUPB2_MIN As Single
    Private FID_RUPB2_MAX As Single
    Private FID_RUPB3_MIN As Single
    Private FID_RUPB3_MAX As Single
    Private FID_RUPC_MIN As Single
    Private FID_RUPC_MAX As Single
    Private FID_Ash_MIN As Single
    Private FID_Ash_MAX As Single
    Private EE_Escape_MIN As Single
    Private EE_Escape_MAX As Single
    Private EE_Absorbed_MIN As Single
    Private EE_Absorbed_MAX As Single
    Private Total_FID_RUCA1_MIN As Single
    Private Total_FID_RUCA1_MAX As Single
    Private Total_FID_RUCA2_MIN As Single
    Private Total_FID_RUCA2_MAX As Single
    Private Total_FID_RUCA3_MIN As Single
    Private Total_FID_RUCA3_MAX As Single
    Private Total_FID_RUCA4_MIN As Single
    Private Total_FID_RUCA4_MAX As Single
    Private Total_FID_RUCB1_MIN As Single
    Private Total_FID_RUCB1_MAX As Single
    Private Total_FID_RUCB2_MIN As Single
    Private Total_FID_RUCB2_MAX As Single
    Private Total_FID_RUCB3_MIN As Single
    Private Total_FID_RUCB3_MAX As Single
    Private Total_FID_RUCC_MIN As Single
    Private Total_FID_RUCC_MAX As Single
    Private Total_FID_RUPA_MIN As Single
    Private Total_FID_RUPA_MAX As Single
    Private Total_FID_RUPB1_MIN As Single
    Private Total_FID_RUPB1_MAX As Single
    Private Total_FID_RUPB2_MIN As Single
    Private Total_FID_RUPB2_MAX As Single
    Private Total_FID_RUPB3_MIN As Single
    Private Total_FID_RUPB3_MAX As Single
    Private Total_FID_RUPC_MIN As Single
    Private Total_FID_RUPC_MAX As Single
    Private Total_FID_Ash_MIN As Single
    Private Total_FID_Ash_MAX As Single
    Private FC_RE_TP_MIN As Single
    Private FC_RE_TP_MAX As Single
    Private FC_RE_CW_MIN As Single
    Private FC_RE_CW_MAX As Single
    Private FC_RE_NA_MIN As Single
    Private FC_RE_NA_MAX As Single
    Private FC_RE_CHO_MIN As Single
    Private FC_RE_CHO_MAX As Single
    Private FC_RE_EE_MIN As Single
    Private FC_RE_EE_MAX As Single
    Private FC_RE_Ash_MIN As Single
    Private FC_RE_Ash_MAX As Single
    Private NFC_RE_TP_MIN As Single
    Private NFC_RE_TP_MAX As Single
    Private NFC_RE_CW_MIN As Single
    Private NFC_RE_CW_MAX As Single
    Private NFC_RE_NA_MIN As Single
    Private NFC_RE_NA_MAX As Single
    Private NFC_RE_CHO_MIN As Single
    Private NFC_RE_CHO_MAX As Single
    Private NFC_RE_EE_MIN As Single
    Private NFC_RE_EE_MAX As Single
    Private NFC_RE_Ash_MIN As Single
    Private NFC_RE_Ash_MAX As Single
    Private FC_Abs_TP_MIN As Single
    Private FC_Abs_TP_MAX As Single
    Private FC_Abs_CW_MIN As Single
    Private FC_Abs_CW_MAX As Single
    Private FC_Abs_NA_MIN As Single
    Private FC_Abs_NA_MAX As Single
    Private FC_Abs_CHO_MIN As Single
    Private FC_Abs_CHO_MAX As Single
    Private FC_Abs_EE_MIN As Single
    Private FC_Abs_EE_MAX As Single
    Private FC_Abs_Ash_MIN As Single
    Private FC_Abs_Ash_MAX As Single
    Private NFC_Abs_TP_MIN As Single
    Private NFC_Abs_TP_MAX As Single
    Private NFC_Abs_CW_MIN As Single
    Private NFC_Abs_CW_MAX As Single
    Private NFC_Abs_NA_MIN As Single
    Private NFC_Abs_NA_MAX As Single
    Private NFC_Abs_CHO_MIN As Single
    Private NFC_Abs_CHO_MAX As Single
    Private NFC_Abs_EE_MIN As Single
    Private NFC_Abs_EE_MAX As Single
    Private NFC_Abs_Ash_MIN As Single
    Private NFC_Abs_Ash_MAX As Single
    Private Micro_RE_EE_MIN As Single
    Private Micro_RE_EE_MAX As Single
    Private Micro_Abs_EE_wo_FatModel_MIN As Single
    Private Micro_Abs_EE_wo_FatModel_MAX As Single
    Private Total_Bact_Ash_MIN As Single
    Private Total_Bact_Ash_MAX As Single
    Private Feed_Available_Ash_MIN As Single
    Private Feed_Available_Ash_MAX As Single
    Private Feed_Digested_Ash_MIN As Single
    Private Feed_Digested_Ash_MAX As Single
    Private Micro_Digested_Ash_MIN As Single
    Private Micro_Digested_Ash_MAX As Single
    Private C12_0_Flow_MIN As Single
    Private C12_0_Flow_MAX As Single
    Private C14_0_Flow_MIN As Single
    Private C14_0_Flow_MAX As Single
    Private C16_0_Flow_MIN As Single
    Private C16_0_Flow_MAX As Single
    Private C16_1_Flow_MIN As Single
    Private C16_1_Flow_MAX As Single
    Private C18_0_Flow_MIN As Single
    Private C18_0_Flow_MAX As Single
    Private C18_1_Trans_Flow_MIN As Single
    Private C18_1_Trans_Flow_MAX As Single
    Private C18_1_Cis_Flow_MIN As Single
    Private C18_1_Cis_Flow_MAX As Single
    Private C18_2_Flow_MIN As Single
    Private C18_2_Flow_MAX As Single
    Private C18_3_Flow_MIN As Single
    Private C18_3_Flow_MAX As Single
    Private C_Other_Flow_MIN As Single
    Private C_Other_Flow_MAX As Single
    Private Glycerol_Flow_MIN As Single
    Private Glycerol_Flow_MAX As Single
    Private Pigment_Flow_MIN As Single
    Private Pigment_Flow_MAX As Single
    Private C12_0_Abs_MIN As Single
    Private C12_0_Abs_MAX As Single
    Private C14_0_Abs_MIN As Single
    Private C14_0_Abs_MAX As Single
    Private C16_0_Abs_MIN As Single
    Private C16_0_Abs_MAX As Single
    Private C16_1_Abs_MIN As Single
    Private C16_1_Abs_MAX As Single
    Private C18_0_Abs_MIN As Single
    Private C18_0_Abs_MAX As Single
    Private C18_1_Trans_Abs_MIN As Single
    Private C18_1_Trans_Abs_MAX As Single
    Private C18_1_Cis_Abs_MIN As Single
    Private C18_1_Cis_Abs_MAX As Single
    Private C18_2_Abs_MIN As Single
    Private C18_2_Abs_MAX As Single
    Private C18_3_Abs_MIN As Single
    Private C18_3_Abs_MAX As Single
    Private C_Other_Abs_MIN As Single
    Private C_Other_Abs_MAX As Single
    Private Glycerol_Abs_MIN As Single
    Private Glycerol_Abs_MAX As Single
    Private Pigment_Abs_MIN As Single
    Private Pigment_Abs_MAX As Single
    Private Micro_EE_Brk_Flow_C12_0_MIN As Single
    Private Micro_EE_Brk_Flow_C12_0_MAX As Single
    Private Micro_EE_Brk_Flow_C14_0_MIN As Single
    Private Micro_EE_Brk_Flow_C14_0_MAX As Single
    Private Micro_EE_Brk_Flow_C16_0_MIN As Single
    Private Micro_EE_Brk_Flow_C16_0_MAX As Single
    Private Micro_EE_Brk_Flow_C16_1_MIN As Single
    Private Micro_EE_Brk_Flow_C16_1_MAX As Single
    Private Micro_EE_Brk_Flow_C18_0_MIN As Single
    Private Micro_EE_Brk_Flow_C18_0_MAX As Single
    Private Micro_EE_Brk_Flow_C18_1_Trans_MIN As Single
    Private Micro_EE_Brk_Flow_C18_1_Trans_MAX As Single
    Private Micro_EE_Brk_Flow_C18_1_Cis_MIN As Single
    Private Micro_EE_Brk_Flow_C18_1_Cis_MAX As Single
    Private Micro_EE_Brk_Flow_C18_2_MIN As Single
    Private Micro_EE_Brk_Flow_C18_2_MAX As Single
    Private Micro_EE_Brk_Flow_C18_3_MIN As Single
    Private Micro_EE_Brk_Flow_C18_3_MAX As Single
    Private Micro_EE_Brk_Flow_Other_MIN As Single
    Private Micro_EE_Brk_Flow_Other_MAX As Single
    Private Micro_EE_Brk_Flow_Glycerol_MIN As Single
    Private Micro_EE_Brk_Flow_Glycerol_MAX As Single
    Private Micro_Abs_C12_0_MIN As Single
    Private Micro_Abs_C12_0_MAX As Single
    Private Micro_Abs_C14_0_MIN As Single
    Private Micro_Abs_C14_0_MAX As Single
    Private Micro_Abs_C16_0_MIN As Single
    Private Micro_Abs_C16_0_MAX As Single
    Private Micro_Abs_C16_1_MIN As Single
    Private Micro_Abs_C16_1_MAX As Single
    Private Micro_Abs_C18_0_MIN As Single
    Private Micro_Abs_C18_0_MAX As Single
    Private Micro_Abs_C18_1_Trans_MIN As Single
    Private Micro_Abs_C18_1_Trans_MAX As Single
    Private Micro_Abs_C18_1_Cis_MIN As Single
    Private Micro_Abs_C18_1_Cis_MAX As Single
    Private Micro_Abs_C18_2_MIN As Single
    Private Micro_Abs_C18_2_MAX As Single
    Private Micro_Abs_C18_3_MIN As Single
    Private Micro_Abs_C18_3_MAX As Single
    Private Micro_Abs_Other_MIN As Single
    Private Micro_Abs_Other_MAX As Single
    Private Micro_Abs_Glycerol_MIN As Single
    Private Micro_Abs_Glycerol_MAX As Single
    Private Total_EE_Absorbed_MIN As Single
    Private Total_EE_Absorbed_MAX As Single
    Private Micro_Abs_TP_MIN As Single
    Private Micro_Abs_TP_MAX As Single
    Private Micro_Abs_CW_MIN As Single
    Private Micro_Abs_CW_MAX As Single
    Private Micro_Abs_NA_MIN As Single
    Private Micro_Abs_NA_MAX As Single
    Private Micro_Abs_CHO_MIN As Single
    Private Micro_Abs_CHO_MAX As Single
    Private Micro_Abs_EE_MIN As Single
    Private Micro_Abs_EE_MAX As Single
    Private Micro_Abs_Ash_MIN As Single
    Private Micro_Abs_Ash_MAX As Single
    Private Ash_Intake_MIN As Single
    Private Ash_Intake_MAX As Single
    Private EE_Intake_MIN As Single
    Private EE_Intake_MAX As Single
    Private CHO_Intake_MIN As Single
    Private CHO_Intake_MAX As Single
    Private Protein_Intake_MIN As Single
    Private Protein_Intake_MAX As Single
    Private Ash_Degraded_MIN As Single
    Private Ash_Degraded_MAX As Single
    Private EE_Degraded_MIN As Single
    Private EE_Degraded_MAX As Single
    Private CHO_Degraded_MIN As Single
    Private CHO_Degraded_MAX As Single
    Private Protein_Degraded_MIN As Single
    Private Protein_Degraded_MAX As Single

    ''' <summary>
    ''' Unvalidated Boolean switch backed by _UseFatModel.
    ''' </summary>
    Public Property UseFatModel() As Boolean
        Get
            Return _UseFatModel
        End Get
        Set(ByVal Value As Boolean)
            _UseFatModel = Value
        End Set
    End Property

    ''' <summary>
    ''' Dry matter fed, accepted only within TotalDMFed_MIN to TotalDMFed_MAX inclusive; a rejected
    ''' assignment leaves the previous value in place.
    ''' </summary>
    Public Property TotalDMFed() As Single
        Get
            Return _TotalDMFed
        End Get
        Set(ByVal Value As Single)
            ' Worked example with TotalDMFed_MIN = 0 and TotalDMFed_MAX = 30: assigning -2 appends
            ' "TotalDMFed = -2 (Minimum Value = 0), ", and assigning 31 appends the maximum note.
            ' Assigning 0 or 30 is stored because both tests are strict comparisons.
            If Value < TotalDMFed_MIN Then
                ' The & operator converts the Single with VB's default string conversion, which
                ' follows the current culture, so the decimal separator in the note can vary by
                ' machine.
                BadInputs = BadInputs & "TotalDMFed = " & Value & _
                        " (Minimum Value = " & TotalDMFed_MIN & "), "
            ElseIf Value > TotalDMFed_MAX Then
                BadInputs = BadInputs & "TotalDMFed = " & Value & _
                    " (Maximum Value = " & TotalDMFed_MAX & "), "
            Else
                ' The backing field is written only on this branch, after both bound checks have
                ' passed.
                _TotalDMFed = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Indexed access into the feed list; X is a zero-based List index, and an X outside 0 to
    ''' Count-1 raises ArgumentOutOfRangeException from List(Of T).
    ''' </summary>
    Public Property Feeds(ByVal X As Integer) As clsFeed
        Get
            Return _Feeds(X)
        End Get
        Set(ByVal Value As clsFeed)
            ' Replaces the element at X without growing the list; to add a feed, assign a new list
            ' through the list-valued Feeds or add to the list its getter returns.
            _Feeds(X) = Value
        End Set
    End Property
    ''' <summary>
    ''' Default access to Feeds: obj(i) or obj.Item(i) is Feeds(i).
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal x As Integer) As clsFeed
        Get
            ' Routes through the indexed Feeds property, so default access obeys the same index
            ' range as Feeds(X).
            Return Feeds(x)
        End Get
    End Property

    ''' <summary>
    ''' Whole-list view of the feeds; the getter hands out the internal instance itself rather than
    ''' a copy.
    ''' </summary>
    Public Property Feeds() As List(Of clsFeed)
        Get
            Return _Feeds
        End Get
        Set(ByVal Value As List(Of clsFeed))
            ' Guards against self-assignment. If Value is the same list, Clear below would empty
            ' Value too and the loop would copy nothing, so obj.Feeds = obj.Feeds holding three
            ' feeds would end with zero.
            If Value Is _Feeds Then Exit Property
            ' Clearing and refilling keeps the existing list object, so anyone holding the list
            ' from the getter sees the new contents; the feed objects themselves are shared with
            ' Value, not cloned.
            _Feeds.Clear()
            Dim F As clsFeed
            ' The order of Value is kept, so index i in Feeds(i) matches index i of the assigned
            ' list, and duplicates are kept as given. A Nothing Value throws here, after Clear has
            ' already emptied the list.
            For Each F In Value
                _Feeds.Add(F)
            Next
        End Set
    End Property

    ''' <summary>
    ''' Reads or writes one RUCA1 entry by key, with the same inclusive range check as TotalDMFed.
    ''' </summary>
    Public Property RUCA1(ByVal X As String) As Single
        Get
            ' The Hashtable lookup returns Object; a missing key yields Nothing, which Option
            ' Strict Off converts to 0 on return, so an absent key reads as 0 rather than failing.
            Return _RUCA1(X)
        End Get
        Set(ByVal Value As Single)
            If Value < RUCA1_MIN Then
                ' The key is included in the note, so rejections of different entries stay
                ' distinguishable in BadInputs.
                BadInputs = BadInputs & "RUCA1(" & X & ") = " & Value & _
                        " (Minimum Value = " & RUCA1_MIN & "), "
            ElseIf Value > RUCA1_MAX Then
                BadInputs = BadInputs & "RUCA1(" & X & ") = " & Value & _
                    " (Maximum Value = " & RUCA1_MAX & "), "
            Else
                ' Hashtable indexer assignment adds the key if it is absent and overwrites it if
                ' present, so a new key does not raise here.
                _RUCA1(X) = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Whole-table view of RUCA1; the getter returns the stored Hashtable itself, so edits made
    ''' through it bypass the range checks.
    ''' </summary>
    Public Property RUCA1() As Hashtable
        Get
            Return _RUCA1
        End Get
        Set(ByVal Value As Hashtable)
            ' All-or-nothing: every entry is checked and every failure logged before deciding, and
            ' the table is replaced only if no entry failed.
            Dim OK As Boolean = True
            ' Keys are cast to String as they are enumerated, so a non-String key raises
            ' InvalidCastException; notes follow Hashtable enumeration order, not insertion order.
            For Each Key As String In Value.Keys
                Dim V As Object = Value(Key)
                ' V is Object, so with Option Strict Off the comparison converts it at run time; a
                ' boxed number compares numerically, while a value that cannot be converted raises
                ' an exception.
                If V < RUCA1_MIN Then
                    ' CStr of the original entry puts the stored value into the note in its own
                    ' formatting.
                    BadInputs = BadInputs & "RUCA1(" & Key & ") = " & CStr(Value(Key)) & _
                            " (Minimum Value = " & RUCA1_MIN & "), "
                    OK = False
                ElseIf V > RUCA1_MAX Then
                    BadInputs = BadInputs & "RUCA1(" & Key & ") = " & CStr(Value(Key)) & _
                        " (Maximum Value = " & RUCA1_MAX & "), "
                    OK = False
                End If
            Next
            ' Example with bounds 0 to 100 and entries a = 5 and b = 120: b logs a maximum note
            ' and OK becomes False, so the previous table stays in place and a is not stored
            ' either.
            If OK Then
                ' Clone makes a shallow copy, so later changes to the caller's Hashtable do not
                ' reach _RUCA1; the values are shared, but boxed numbers cannot be changed in
                ' place.
                _RUCA1 = CType(Value.Clone(), Hashtable)
            End If
        End Set
    End Property

#Region "RUCA2"
    'Rumen Degradable Unavailable CP (CPru - g/d)
    Public Property RUCA2(ByVal X As String) As Single
        Get
            ' Same lookup rule as RUCA1: a key that was never added reads back as 0.
            Return _RUCA2(X)
        End Get
        Set(ByVal Value As Single)
            ' Range test against RUCA2's own bounds; a rejection logs the key and value and leaves
            ' the table unchanged.
            If Value < RUCA2_MIN Then
                BadInputs = BadInputs & "RUCA2(" & X & ") = " & Value & _
                        " (Minimum Value = " & RUCA2_MIN & "), "
            ElseIf Value > RUCA2_MAX Then
                BadInputs = BadInputs & "RUCA2(" & X & ") = " & Value & _
                    " (Maximum Value = " & RUCA2_MAX & "), "
            Else
                ' Adds or overwrites only this key, leaving every other entry of the table as it
                ' was.
                _RUCA2(X) = Value
            End If
        End Set
    End Property

#End Region
End Class

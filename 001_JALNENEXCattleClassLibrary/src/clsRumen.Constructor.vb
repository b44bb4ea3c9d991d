Option Strict On

Imports System.Math

Partial Public Class clsRumen

  ''' <summary>
  ''' Stores one ration's inputs, sets the allowed range for each numeric input, and creates an
  ''' empty table for every per-feed result. The input tables are copied here, so later changes to
  ''' the caller's tables do not reach this instance. BadInputs is complete, and either empty or
  ''' formatted, when this returns.
  ''' </summary>
  Public Sub New(ByVal AnimalType As String, _
                 ByVal UseVersion5PeptideModel As Boolean, _
                 ByVal Use_Pitt_CHO_B3_kd_Adj As Boolean, _
                 ByVal SingletonFds As Dictionary(Of String, clsFeed), _
                 ByVal Additive As String, _
                 ByVal N_Feed_Constant As Single, ByVal N_Micro_Constant As Single, _
                 ByVal FC_Micro_CP As Single, ByVal NFC_Micro_CP As Single, _
                 ByVal FC_Micro_TP As Single, ByVal NFC_Micro_TP As Single, _
                 ByVal FC_Micro_CW As Single, ByVal NFC_Micro_CW As Single, _
                 ByVal FC_Micro_NA As Single, ByVal NFC_Micro_NA As Single, _
                 ByVal FC_Micro_Sugar As Single, ByVal NFC_Micro_Sugar As Single, _
                 ByVal FC_Micro_StarchLike As Single, ByVal NFC_Micro_StarchLike As Single, _
                 ByVal FC_Micro_CHO As Single, ByVal NFC_Micro_CHO As Single, _
                 ByVal FC_Micro_Fat As Single, ByVal NFC_Micro_Fat As Single, _
                 ByVal FC_Micro_Ash As Single, ByVal NFC_Micro_Ash As Single, _
                 ByVal PrtB3kd As String, ByVal kmFC As Single, ByVal kmNFC As Single, _
                 ByVal YldFC_Default As Single, ByVal YldNFC_Default As Single, _
                 ByVal PsgRateEquation As String, _
                 ByVal FBW As Single, ByVal TotalDMFed As Single, _
                 ByVal DietCPConc As Single, ByVal TotalDietNDF As Single, _
                 ByVal TotalDietCP As Single, ByVal TotalDietForage As Single, _
                 ByVal TotalDietConc As Single, ByVal TotalDietForageADF As Single, _
                 ByVal peNDFConc As Single, ByVal ForageConc As Single, _
                 ByVal Denovo_C16_0_FtCHO As Single, ByVal Denovo_C16_0_RumenFA As Single, _
                 ByVal Denovo_C16_1_FtCHO As Single, ByVal Denovo_C16_1_RumenFA As Single, _
                 ByVal Denovo_C18_0_FtCHO As Single, ByVal Denovo_C18_0_RumenFA As Single, _
                 ByVal Denovo_Other_FtCHO As Single, ByVal Denovo_Other_RumenFA As Single, _
                 ByVal Kb161_A As Single, ByVal Kb161_B As Single, _
                 ByVal Kb181_Trans_A As Single, ByVal Kb181_Trans_B As Single, _
                 ByVal Kb181_Cis_A As Single, ByVal Kb181_Cis_B As Single, _
                 ByVal Kb182_A As Single, ByVal Kb182_B As Single, _
                 ByVal Kb183_A As Single, ByVal Kb183_B As Single, _
                 ByVal Glycerol_Rumen_kd As Single, ByVal Pigment_Rumen_kd As Single, _
                 ByVal TotalAshIntake As Single, ByVal TotalEEIntake As Single, ByVal TotalCHOIntake As Single, _
                 ByVal Total_C12_0_Intake As Single, ByVal Total_C14_0_Intake As Single, _
                 ByVal Total_C16_0_Intake As Single, ByVal Total_C16_1_Intake As Single, _
                 ByVal Total_C18_0_Intake As Single, ByVal Total_C18_1_Trans_Intake As Single, _
                 ByVal Total_C18_1_Cis_Intake As Single, ByVal Total_C18_2_Intake As Single, _
                 ByVal Total_C18_3_Intake As Single, ByVal Total_Other_Intake As Single, _
                 ByVal Total_Glycerol_Intake As Single, ByVal Total_Pigment_Intake As Single, _
                 ByVal MVA_kp_Switch As Boolean, _
                 ByVal DMFed As Hashtable, ByVal CHOA1 As Hashtable, ByVal CHOA2 As Hashtable, _
                 ByVal CHOA3 As Hashtable, ByVal CHOA4 As Hashtable, ByVal CHOB1 As Hashtable, _
                 ByVal CHOB2 As Hashtable, ByVal CHOB3 As Hashtable, ByVal CHOC As Hashtable, _
                 ByVal PRTA As Hashtable, ByVal PRTB1 As Hashtable, ByVal PRTB2 As Hashtable, _
                 ByVal PRTB3 As Hashtable, ByVal PRTC As Hashtable, _
                 ByVal CP As Hashtable, ByVal NDIP As Hashtable, ByVal ADIP As Hashtable, _
                 ByVal grams_EE As Hashtable, ByVal Fat_kd As Hashtable, ByVal IntTFA As Hashtable, _
                 ByVal FA_C12_0 As Hashtable, ByVal FA_C14_0 As Hashtable, ByVal FA_C16_0 As Hashtable, _
                 ByVal FA_C16_1 As Hashtable, ByVal FA_C18_0 As Hashtable, ByVal FA_C18_1_Trans As Hashtable, _
                 ByVal FA_C18_1_Cis As Hashtable, ByVal FA_C18_2 As Hashtable, ByVal FA_C18_3 As Hashtable, _
                 ByVal FA_Other As Hashtable, ByVal FA_Glycerol As Hashtable, ByVal FA_Pigment As Hashtable, _
                 ByVal Total_CHO_B3 As Single, ByVal Total_CHO_C As Single, _
                 ByVal Misc_Settings As String)


    '---------------------------------------------------------------
    '---------------------------------------------------------------
    'Declare the global variables used to check the inputs

    Me.BadInputs = ""

    ' Every bound here is set before any Me. input assignment further down. Keep them in that
    ' order so any range check made while an input is stored sees these values rather than zeros.
    ' All numeric bounds span 0 to 100000, so a value of -1 or 100001 lies outside its range.
    Me.N_Feed_Constant_MIN = 0
    Me.N_Feed_Constant_MAX = 100000
    ' Every bound is a whole-number Single literal, so 0 and 100000 are held exactly. Widening one
    ' input's range means editing both its MIN line and its MAX line, because the two are separate
    ' fields with no shared constant behind them.
    Me.N_Micro_Constant_MIN = 0
    Me.N_Micro_Constant_MAX = 100000

    ' The microbial inputs come in FC and NFC halves for each component. Each half has its own MIN
    ' and MAX fields, so one half's limits can be changed without touching the other's, even
    ' though all of them are 0 to 100000 now.
    Me.FC_Micro_CP_MIN = 0
    Me.FC_Micro_CP_MAX = 100000
    Me.NFC_Micro_CP_MIN = 0
    Me.NFC_Micro_CP_MAX = 100000
    Me.FC_Micro_TP_MIN = 0
    Me.FC_Micro_TP_MAX = 100000
    Me.NFC_Micro_TP_MIN = 0
    Me.NFC_Micro_TP_MAX = 100000
    Me.FC_Micro_CW_MIN = 0
    Me.FC_Micro_CW_MAX = 100000
    Me.NFC_Micro_CW_MIN = 0
    Me.NFC_Micro_CW_MAX = 100000
    Me.FC_Micro_NA_MIN = 0
    Me.FC_Micro_NA_MAX = 100000
    Me.NFC_Micro_NA_MIN = 0
    Me.NFC_Micro_NA_MAX = 100000
    Me.FC_Micro_Sugar_MIN = 0
    Me.FC_Micro_Sugar_MAX = 100000
    Me.NFC_Micro_Sugar_MIN = 0
    Me.NFC_Micro_Sugar_MAX = 100000
    Me.FC_Micro_StarchLike_MIN = 0
    Me.FC_Micro_StarchLike_MAX = 100000
    Me.NFC_Micro_StarchLike_MIN = 0
    Me.NFC_Micro_StarchLike_MAX = 100000
    Me.FC_Micro_CHO_MIN = 0
    Me.FC_Micro_CHO_MAX = 100000
    Me.NFC_Micro_CHO_MIN = 0
    Me.NFC_Micro_CHO_MAX = 100000
    Me.FC_Micro_Fat_MIN = 0
    Me.FC_Micro_Fat_MAX = 100000
    Me.NFC_Micro_Fat_MIN = 0
    Me.NFC_Micro_Fat_MAX = 100000
    Me.FC_Micro_Ash_MIN = 0
    Me.FC_Micro_Ash_MAX = 100000
    Me.NFC_Micro_Ash_MIN = 0
    Me.NFC_Micro_Ash_MAX = 100000

    ' Only the bounds for kmFC and kmNFC are set here. Their values are stored later, just after
    ' PrtB3kd, which has no bounds because it is a String.
    Me.kmFC_MIN = 0
    Me.kmFC_MAX = 100000
    Me.kmNFC_MIN = 0
    Me.kmNFC_MAX = 100000

    ' The colon puts both bounds for one input on a single line, with the same 0 to 100000 range
    ' as the rest.
    Me.YldFC_Default_MIN = 0 : Me.YldFC_Default_MAX = 100000
    Me.YldNFC_Default_MIN = 0 : Me.YldNFC_Default_MAX = 100000

    ' FBW is a single number with its own pair of bounds, set before the diet totals that follow.
    Me.FBW_MIN = 0
    Me.FBW_MAX = 100000

    ' Diet totals and diet concentrations share the same window. For example, a DietCPConc of 16
    ' and a TotalDMFed of 25 both fall inside 0 to 100000, so these bounds alone do not tell a
    ' total from a concentration or catch a value given in the wrong unit.
    Me.TotalDMFed_MIN = 0
    Me.TotalDMFed_MAX = 100000
    Me.DietCPConc_MIN = 0
    Me.DietCPConc_MAX = 100000
    Me.TotalDietNDF_MIN = 0
    Me.TotalDietNDF_MAX = 100000
    Me.TotalDietCP_MIN = 0
    Me.TotalDietCP_MAX = 100000
    Me.TotalDietForage_MIN = 0
    Me.TotalDietForage_MAX = 100000
    Me.TotalDietConc_MIN = 0
    Me.TotalDietConc_MAX = 100000
    Me.TotalDietForageADF_MIN = 0
    Me.TotalDietForageADF_MAX = 100000
    Me.peNDFConc_MIN = 0
    Me.peNDFConc_MAX = 100000
    Me.ForageConc_MIN = 0
    Me.ForageConc_MAX = 100000

    ' The de novo bounds come in FtCHO and RumenFA pairs for four groups (C16_0, C16_1, C18_0 and
    ' Other), giving eight inputs. Each has its own pair of fields.
    Me.Denovo_C16_0_FtCHO_MIN = 0
    Me.Denovo_C16_0_FtCHO_MAX = 100000
    Me.Denovo_C16_0_RumenFA_MIN = 0
    Me.Denovo_C16_0_RumenFA_MAX = 100000
    Me.Denovo_C16_1_FtCHO_MIN = 0
    Me.Denovo_C16_1_FtCHO_MAX = 100000
    Me.Denovo_C16_1_RumenFA_MIN = 0
    Me.Denovo_C16_1_RumenFA_MAX = 100000
    Me.Denovo_C18_0_FtCHO_MIN = 0
    Me.Denovo_C18_0_FtCHO_MAX = 100000
    Me.Denovo_C18_0_RumenFA_MIN = 0
    Me.Denovo_C18_0_RumenFA_MAX = 100000
    Me.Denovo_Other_FtCHO_MIN = 0
    Me.Denovo_Other_FtCHO_MAX = 100000
    Me.Denovo_Other_RumenFA_MIN = 0
    Me.Denovo_Other_RumenFA_MAX = 100000

    ' The Kb bounds cover A and B for five groups: 161, 181 Trans, 181 Cis, 182 and 183. That is
    ' ten inputs, each held in its own MIN and MAX fields.
    Me.Kb161_A_MIN = 0
    Me.Kb161_A_MAX = 100000
    Me.Kb161_B_MIN = 0
    Me.Kb161_B_MAX = 100000
    Me.Kb181_Trans_A_MIN = 0
    Me.Kb181_Trans_A_MAX = 100000
    Me.Kb181_Trans_B_MIN = 0
    Me.Kb181_Trans_B_MAX = 100000
    Me.Kb181_Cis_A_MIN = 0
    Me.Kb181_Cis_A_MAX = 100000
    Me.Kb181_Cis_B_MIN = 0
    Me.Kb181_Cis_B_MAX = 100000
    Me.Kb182_A_MIN = 0
    Me.Kb182_A_MAX = 100000
    Me.Kb182_B_MIN = 0
    Me.Kb182_B_MAX = 100000
    Me.Kb183_A_MIN = 0
    Me.Kb183_A_MAX = 100000
    Me.Kb183_B_MIN = 0
    Me.Kb183_B_MAX = 100000

    ' The two rumen kd inputs for glycerol and pigment get their own bounds here, apart from the
    ' per-feed Fat_kd table bounded further down.
    Me.Glycerol_Rumen_kd_MIN = 0
    Me.Glycerol_Rumen_kd_MAX = 100000
    Me.Pigment_Rumen_kd_MIN = 0
    Me.Pigment_Rumen_kd_MAX = 100000

    ' TotalAshIntake is bounded on its own. The EE, CHO and per-acid intake totals follow in the
    ' same order in which their values are assigned later.
    Me.TotalAshIntake_MIN = 0
    Me.TotalAshIntake_MAX = 100000

    Me.TotalEEIntake_MIN = 0
    Me.TotalEEIntake_MAX = 100000
    Me.TotalCHOIntake_MIN = 0
    Me.TotalCHOIntake_MAX = 100000
    Me.Total_C12_0_Intake_MIN = 0
    Me.Total_C12_0_Intake_MAX = 100000
    Me.Total_C14_0_Intake_MIN = 0
    Me.Total_C14_0_Intake_MAX = 100000
    Me.Total_C16_0_Intake_MIN = 0
    Me.Total_C16_0_Intake_MAX = 100000
    Me.Total_C16_1_Intake_MIN = 0
    Me.Total_C16_1_Intake_MAX = 100000
    Me.Total_C18_0_Intake_MIN = 0
    Me.Total_C18_0_Intake_MAX = 100000
    Me.Total_C18_1_Trans_Intake_MIN = 0
    Me.Total_C18_1_Trans_Intake_MAX = 100000
    Me.Total_C18_1_Cis_Intake_MIN = 0
    Me.Total_C18_1_Cis_Intake_MAX = 100000
    Me.Total_C18_2_Intake_MIN = 0
    Me.Total_C18_2_Intake_MAX = 100000
    Me.Total_C18_3_Intake_MIN = 0
    Me.Total_C18_3_Intake_MAX = 100000
    Me.Total_Other_Intake_MIN = 0
    Me.Total_Other_Intake_MAX = 100000
    Me.Total_Glycerol_Intake_MIN = 0
    Me.Total_Glycerol_Intake_MAX = 100000
    Me.Total_Pigment_Intake_MIN = 0
    Me.Total_Pigment_Intake_MAX = 100000

    ' DMFed is a per-feed table, yet it has only one MIN and MAX pair. The same 0 to 100000 window
    ' therefore applies to every entry, with no separate limit per feed.
    Me.DMFed_MIN = 0
    Me.DMFed_MAX = 100000

    ' The eight carbohydrate fraction tables (A1 to A4, B1 to B3 and C) each get their own bounds,
    ' in the same order in which their tables are cloned later.
    Me.CHOA1_MIN = 0
    Me.CHOA1_MAX = 100000
    Me.CHOA2_MIN = 0
    Me.CHOA2_MAX = 100000
    Me.CHOA3_MIN = 0
    Me.CHOA3_MAX = 100000
    Me.CHOA4_MIN = 0
    Me.CHOA4_MAX = 100000
    Me.CHOB1_MIN = 0
    Me.CHOB1_MAX = 100000
    Me.CHOB2_MIN = 0
    Me.CHOB2_MAX = 100000
    Me.CHOB3_MIN = 0
    Me.CHOB3_MAX = 100000
    Me.CHOC_MIN = 0
    Me.CHOC_MAX = 100000

    ' The five protein fraction tables get bounds in the order A, B1, B2, B3, C, which matches the
    ' order of the result tables built for them later.
    Me.PRTA_MIN = 0
    Me.PRTA_MAX = 100000
    Me.PRTB1_MIN = 0
    Me.PRTB1_MAX = 100000
    Me.PRTB2_MIN = 0
    Me.PRTB2_MAX = 100000
    Me.PRTB3_MIN = 0
    Me.PRTB3_MAX = 100000
    Me.PRTC_MIN = 0
    Me.PRTC_MAX = 100000

    ' The remaining per-feed tables, from CP through FA_Pigment, each take one bound pair that
    ' covers every feed's entry in that table.
    Me.CP_MIN = 0
    Me.CP_MAX = 100000
    Me.NDIP_MIN = 0
    Me.NDIP_MAX = 100000
    Me.ADIP_MIN = 0
    Me.ADIP_MAX = 100000
    Me.grams_EE_MIN = 0
    Me.grams_EE_MAX = 100000
    Me.Fat_kd_MIN = 0
    Me.Fat_kd_MAX = 100000
    Me.IntTFA_MIN = 0
    Me.IntTFA_MAX = 100000
    Me.FA_C12_0_MIN = 0
    Me.FA_C12_0_MAX = 100000
    Me.FA_C14_0_MIN = 0
    Me.FA_C14_0_MAX = 100000
    Me.FA_C16_0_MIN = 0
    Me.FA_C16_0_MAX = 100000
    Me.FA_C16_1_MIN = 0
    Me.FA_C16_1_MAX = 100000
    Me.FA_C18_0_MIN = 0
    Me.FA_C18_0_MAX = 100000
    Me.FA_C18_1_Trans_MIN = 0
    Me.FA_C18_1_Trans_MAX = 100000
    Me.FA_C18_1_Cis_MIN = 0
    Me.FA_C18_1_Cis_MAX = 100000
    Me.FA_C18_2_MIN = 0
    Me.FA_C18_2_MAX = 100000
    Me.FA_C18_3_MIN = 0
    Me.FA_C18_3_MAX = 100000
    Me.FA_Other_MIN = 0
    Me.FA_Other_MAX = 100000
    Me.FA_Glycerol_MIN = 0
    Me.FA_Glycerol_MAX = 100000
    Me.FA_Pigment_MIN = 0
    Me.FA_Pigment_MAX = 100000

    '---------------------------------------------------------------
    '---------------------------------------------------------------
    'Check the inputs

    Me.BadInputs = ""

    ' BadInputs was cleared just above, so only text added from here to the end of this
    ' constructor reaches the final formatting. These three go straight into the underscore
    ' fields, while most inputs below are assigned through Me.
    _AnimalType = AnimalType
    ' Both Boolean switches are stored as given, with no bounds, in the same way as AnimalType
    ' just above.
    _UseVersion5PeptideModel = UseVersion5PeptideModel
    _Use_Pitt_CHO_B3_kd_Adj = Use_Pitt_CHO_B3_kd_Adj

    '---------------------------------------------------------------
    '---------------------------------------------------------------
    'Initialize the Feeds List
    _Feeds = New List(Of clsFeed)
    ' When SingletonFds is Nothing, _Feeds stays an empty list rather than Nothing. Code that
    ' walks the feeds then does no iterations.
    If SingletonFds IsNot Nothing Then ' Nothing is passed when testing the rumen class
      ' An empty dictionary leaves _Feeds empty, the same result as passing Nothing. A feed that
      ' appears under two keys would be added twice, because each entry is added with no duplicate
      ' check.
      For Each kvp As KeyValuePair(Of String, clsFeed) In SingletonFds
        ' Looking up the key gives the same object as kvp.Value. Feeds are added in the
        ' dictionary's enumeration order, and the keys are not kept.
        Me._Feeds.Add(SingletonFds.Item(kvp.Key))
      Next
    End If
    '---------------------------------------------------------------
    '---------------------------------------------------------------

    'Set the classwide variables equal to the inputs
    Me.Additive = Additive

    ' The scalar inputs are assigned in the same groups and order as their bounds above. Every MIN
    ' and MAX field already holds 0 or 100000 by the time its input is stored.
    Me.N_Feed_Constant = N_Feed_Constant
    Me.N_Micro_Constant = N_Micro_Constant

    Me.FC_Micro_CP = FC_Micro_CP
    Me.NFC_Micro_CP = NFC_Micro_CP
    Me.FC_Micro_TP = FC_Micro_TP
    Me.NFC_Micro_TP = NFC_Micro_TP
    Me.FC_Micro_CW = FC_Micro_CW
    Me.NFC_Micro_CW = NFC_Micro_CW
    Me.FC_Micro_NA = FC_Micro_NA
    Me.NFC_Micro_NA = NFC_Micro_NA
    Me.FC_Micro_Sugar = FC_Micro_Sugar
    Me.NFC_Micro_Sugar = NFC_Micro_Sugar
    Me.FC_Micro_StarchLike = FC_Micro_StarchLike
    Me.NFC_Micro_StarchLike = NFC_Micro_StarchLike
    Me.FC_Micro_CHO = FC_Micro_CHO
    Me.NFC_Micro_CHO = NFC_Micro_CHO
    Me.FC_Micro_Fat = FC_Micro_Fat
    Me.NFC_Micro_Fat = NFC_Micro_Fat
    Me.FC_Micro_Ash = FC_Micro_Ash
    Me.NFC_Micro_Ash = NFC_Micro_Ash

    ' String and Boolean inputs have no MIN/MAX pair and are stored exactly as given. This applies
    ' to PrtB3kd, PsgRateEquation, Additive and MVA_kp_Switch.
    Me.PrtB3kd = PrtB3kd

    Me.kmFC = kmFC
    Me.kmNFC = kmNFC


    ' These two are single default values. The per-feed _YldFC table is created separately later
    ' in this constructor and starts out empty.
    Me.YldFC_Default = YldFC_Default
    Me.YldNFC_Default = YldNFC_Default

    Me.PsgRateEquation = PsgRateEquation

    ' FBW is stored after PsgRateEquation and before the diet totals. Its bounds were already set
    ' earlier in this constructor.
    Me.FBW = FBW

    ' The diet totals are stored exactly as passed. Nothing here checks them against the per-feed
    ' DMFed or CP tables, so a TotalDMFed that differs from the sum of DMFed is kept as given.
    Me.TotalDMFed = TotalDMFed
    Me.DietCPConc = DietCPConc
    Me.TotalDietNDF = TotalDietNDF
    Me.TotalDietCP = TotalDietCP
    Me.TotalDietForage = TotalDietForage
    Me.TotalDietConc = TotalDietConc
    Me.TotalDietForageADF = TotalDietForageADF
    Me.peNDFConc = peNDFConc

    Me.ForageConc = ForageConc

    ' The de novo inputs are stored in the same FtCHO then RumenFA pairing in which their bounds
    ' were set.
    Me.Denovo_C16_0_FtCHO = Denovo_C16_0_FtCHO
    Me.Denovo_C16_0_RumenFA = Denovo_C16_0_RumenFA
    Me.Denovo_C16_1_FtCHO = Denovo_C16_1_FtCHO
    Me.Denovo_C16_1_RumenFA = Denovo_C16_1_RumenFA
    Me.Denovo_C18_0_FtCHO = Denovo_C18_0_FtCHO
    Me.Denovo_C18_0_RumenFA = Denovo_C18_0_RumenFA
    Me.Denovo_Other_FtCHO = Denovo_Other_FtCHO
    Me.Denovo_Other_RumenFA = Denovo_Other_RumenFA

    ' The Kb A and B inputs are stored here, followed by the glycerol and pigment rumen kd values.
    Me.Kb161_A = Kb161_A
    Me.Kb161_B = Kb161_B
    Me.Kb181_Trans_A = Kb181_Trans_A
    Me.Kb181_Trans_B = Kb181_Trans_B
    Me.Kb181_Cis_A = Kb181_Cis_A
    Me.Kb181_Cis_B = Kb181_Cis_B
    Me.Kb182_A = Kb182_A
    Me.Kb182_B = Kb182_B
    Me.Kb183_A = Kb183_A
    Me.Kb183_B = Kb183_B
    Me.Glycerol_Rumen_kd = Glycerol_Rumen_kd
    Me.Pigment_Rumen_kd = Pigment_Rumen_kd

    ' The intake totals are stored here. Like the diet totals, none of them is compared with the
    ' per-feed FA_ tables.
    Me.TotalAshIntake = TotalAshIntake
    Me.TotalEEIntake = TotalEEIntake
    Me.TotalCHOIntake = TotalCHOIntake
    Me.Total_C12_0_Intake = Total_C12_0_Intake
    Me.Total_C14_0_Intake = Total_C14_0_Intake
    Me.Total_C16_0_Intake = Total_C16_0_Intake
    Me.Total_C16_1_Intake = Total_C16_1_Intake
    Me.Total_C18_0_Intake = Total_C18_0_Intake
    Me.Total_C18_1_Trans_Intake = Total_C18_1_Trans_Intake
    Me.Total_C18_1_Cis_Intake = Total_C18_1_Cis_Intake
    Me.Total_C18_2_Intake = Total_C18_2_Intake
    Me.Total_C18_3_Intake = Total_C18_3_Intake
    Me.Total_Other_Intake = Total_Other_Intake
    Me.Total_Glycerol_Intake = Total_Glycerol_Intake
    Me.Total_Pigment_Intake = Total_Pigment_Intake
    Me.MVA_kp_Switch = MVA_kp_Switch

    ' These three have no range bounds and are written to their fields directly.
    _Total_CHO_B3 = Total_CHO_B3
    ' These are single totals that sit beside the per-feed CHOB3 and CHOC tables. Nothing here
    ' requires them to equal the sum of those tables.
    _Total_CHO_C = Total_CHO_C
    ' Misc_Settings is kept as one string and is not split or parsed in this constructor.
    _Misc_Settings = Misc_Settings

    'Initialize the hash tables for the inputs
    _DMFed = New Hashtable
    ' Each backing table is created before its Me. assignment below, so none of them is Nothing
    ' when that assignment runs.
    _CHOA1 = New Hashtable
    _CHOA2 = New Hashtable
    _CHOA3 = New Hashtable
    _CHOA4 = New Hashtable
    _CHOB1 = New Hashtable
    _CHOB2 = New Hashtable
    _CHOB3 = New Hashtable
    _CHOC = New Hashtable
    _PRTA = New Hashtable
    _PRTB1 = New Hashtable
    _PRTB2 = New Hashtable
    _PRTB3 = New Hashtable
    _PRTC = New Hashtable
    _CP = New Hashtable
    _NDIP = New Hashtable
    _ADIP = New Hashtable
    _grams_EE = New Hashtable
    _Fat_kd = New Hashtable
    _IntTFA = New Hashtable
    _FA_C12_0 = New Hashtable
    _FA_C14_0 = New Hashtable
    _FA_C16_0 = New Hashtable
    _FA_C16_1 = New Hashtable
    _FA_C18_0 = New Hashtable
    _FA_C18_1_Trans = New Hashtable
    _FA_C18_1_Cis = New Hashtable
    _FA_C18_2 = New Hashtable
    _FA_C18_3 = New Hashtable
    _FA_Other = New Hashtable
    _FA_Glycerol = New Hashtable
    _FA_Pigment = New Hashtable

    'Fill the hashtables using the hashtables input in the class declaration
    Me.DMFed = CType(DMFed.Clone, Hashtable)
    ' Clone makes a shallow copy. The new table has its own set of keys, so if the caller later
    ' sets its DMFed entry for a feed to 10, this instance still holds the old entry. Any
    ' reference-type values are shared between the two tables. These table arguments are not
    ' checked for Nothing the way SingletonFds is, so a Nothing table makes the Clone call throw a
    ' NullReferenceException.
    Me.CHOA1 = CType(CHOA1.Clone, Hashtable)
    Me.CHOA2 = CType(CHOA2.Clone, Hashtable)
    Me.CHOA3 = CType(CHOA3.Clone, Hashtable)
    Me.CHOA4 = CType(CHOA4.Clone, Hashtable)
    Me.CHOB1 = CType(CHOB1.Clone, Hashtable)
    Me.CHOB2 = CType(CHOB2.Clone, Hashtable)
    Me.CHOB3 = CType(CHOB3.Clone, Hashtable)
    Me.CHOC = CType(CHOC.Clone, Hashtable)
    Me.PRTA = CType(PRTA.Clone, Hashtable)
    Me.PRTB1 = CType(PRTB1.Clone, Hashtable)
    Me.PRTB2 = CType(PRTB2.Clone, Hashtable)
    Me.PRTB3 = CType(PRTB3.Clone, Hashtable)
    Me.PRTC = CType(PRTC.Clone, Hashtable)
    Me.CP = CType(CP.Clone, Hashtable)
    Me.NDIP = CType(NDIP.Clone, Hashtable)
    Me.ADIP = CType(ADIP.Clone, Hashtable)
    Me.grams_EE = CType(grams_EE.Clone, Hashtable)
    Me.Fat_kd = CType(Fat_kd.Clone, Hashtable)
    Me.IntTFA = CType(IntTFA.Clone, Hashtable)
    Me.FA_C12_0 = CType(FA_C12_0.Clone, Hashtable)
    Me.FA_C14_0 = CType(FA_C14_0.Clone, Hashtable)
    Me.FA_C16_0 = CType(FA_C16_0.Clone, Hashtable)
    Me.FA_C16_1 = CType(FA_C16_1.Clone, Hashtable)
    Me.FA_C18_0 = CType(FA_C18_0.Clone, Hashtable)
    Me.FA_C18_1_Trans = CType(FA_C18_1_Trans.Clone, Hashtable)
    Me.FA_C18_1_Cis = CType(FA_C18_1_Cis.Clone, Hashtable)
    Me.FA_C18_2 = CType(FA_C18_2.Clone, Hashtable)
    Me.FA_C18_3 = CType(FA_C18_3.Clone, Hashtable)
    Me.FA_Other = CType(FA_Other.Clone, Hashtable)
    Me.FA_Glycerol = CType(FA_Glycerol.Clone, Hashtable)
    ' FA_Pigment is the last input table cloned. After this line, every input table holds this
    ' instance's own copy.
    Me.FA_Pigment = CType(FA_Pigment.Clone, Hashtable)

    'Initialize the rumen hashtables
    _AdjFactor = New Hashtable
    ' Every table from here to the end of the constructor is a per-feed result that starts empty.
    ' None is filled in this constructor, so a lookup made before the rumen calculations run finds
    ' no entries.
    _kp = New Hashtable
    _YldFC = New Hashtable

    '---------------------------------------------------------------


    _CHOB3_Adj = New Hashtable

    ' The eight perRDC tables follow the same fraction order as the CHO input tables, A1 through
    ' C.
    _perRDCA1 = New Hashtable
    _perRDCA2 = New Hashtable
    _perRDCA3 = New Hashtable
    _perRDCA4 = New Hashtable
    _perRDCB1 = New Hashtable
    _perRDCB2 = New Hashtable
    _perRDCB3 = New Hashtable
    _perRDCC = New Hashtable

    ' The five perRDP tables follow the protein input order A, B1, B2, B3, C.
    _perRDPA = New Hashtable
    _perRDPB1 = New Hashtable
    _perRDPB2 = New Hashtable
    _perRDPB3 = New Hashtable
    _perRDPC = New Hashtable

    ' Only B1, B2 and B3 have NFC_Avail tables. The A and C protein fractions have none.
    _perRDPB1_NFC_Avail = New Hashtable
    _perRDPB2_NFC_Avail = New Hashtable
    _perRDPB3_NFC_Avail = New Hashtable

    _RDCA1 = New Hashtable
    _RDCA2 = New Hashtable
    _RDCA3 = New Hashtable
    _RDCA4 = New Hashtable
    _RDCB1 = New Hashtable
    _RDCB2 = New Hashtable
    ' _Pool_RDCB3 is a separate table from _RDCB3, which is created further down. The unadjusted
    ' protein tables are likewise kept apart from their adjusted counterparts.
    _Pool_RDCB3 = New Hashtable
    _RDCC = New Hashtable

    ' RDPA and RDPC have a single table each. Only B1, B2 and B3 are held in both unadjusted and
    ' adjusted forms.
    _RDPA = New Hashtable
    _RDPB1_UnAdj = New Hashtable
    _RDPB2_UnAdj = New Hashtable
    _RDPB3_UnAdj = New Hashtable
    _RDPB1 = New Hashtable
    _RDPB2 = New Hashtable
    _RDPB3 = New Hashtable
    _RDPC = New Hashtable

    ' RDPEP has one table here and one NFC_Avail counterpart a few lines down.
    _RDPEP = New Hashtable

    _RDPB1_NFC_Avail = New Hashtable
    _RDPB2_NFC_Avail = New Hashtable
    _RDPB3_NFC_Avail = New Hashtable

    _RDPEP_NFC_Avail = New Hashtable

    ' There is one microbial yield table for each of the eight carbohydrate fractions.
    _MicroCA1_Yld = New Hashtable
    _MicroCA2_Yld = New Hashtable
    _MicroCA3_Yld = New Hashtable
    _MicroCA4_Yld = New Hashtable
    _MicroCB1_Yld = New Hashtable
    _MicroCB2_Yld = New Hashtable
    _MicroCB3_Yld = New Hashtable
    _MicroCC_Yld = New Hashtable

    ' On the FC side, only the CB3 and CC fractions get their own energy tables, plus a total
    ' table.
    _EnergyAllow_FCBact_CB3 = New Hashtable
    _EnergyAllow_FCBact_CC = New Hashtable
    _EnergyAllow_FCBact = New Hashtable

    ' On the NFC side, the tables cover CA1 to CA4, CB1 and CB2, plus a total. Together with the
    ' FC tables this spans all eight carbohydrate fractions.
    _EnergyAllow_NFCBact_CA1 = New Hashtable
    _EnergyAllow_NFCBact_CA2 = New Hashtable
    _EnergyAllow_NFCBact_CA3 = New Hashtable
    _EnergyAllow_NFCBact_CA4 = New Hashtable
    _EnergyAllow_NFCBact_CB1 = New Hashtable
    _EnergyAllow_NFCBact_CB2 = New Hashtable
    _EnergyAllow_NFCBact = New Hashtable

    ' This combined table starts empty here, just as the FC and NFC totals above do.
    _EnergyAllow_Bact = New Hashtable

    ' The ratio, N allowance and N deficit reduction tables are created one by one, each empty.
    _Feed_EnergyAllow_Bact_Ratio = New Hashtable

    _Feed_N_Allow_Bact = New Hashtable

    _N_Def_Bact_Red = New Hashtable

    _Feed_EnergyAllow_FCBact_Ratio = New Hashtable

    _N_Def_FCBact_Red = New Hashtable

    ' The N limit tables for the FC and NFC sides, for RDCB3 and for RDPB3 are created together
    ' here, next to _Prot_B3.
    _N_Limit_RDCB3_Red = New Hashtable
    _N_Limit_FCBact = New Hashtable
    _N_Limit_NFCBact = New Hashtable
    _N_Limit_RDCB3 = New Hashtable
    _Prot_B3 = New Hashtable
    _N_Limit_RDPB3 = New Hashtable
    _RDCB3 = New Hashtable
    _RDPB3 = New Hashtable

    ' The eight RUC tables match the carbohydrate fraction order.
    _RUCA1 = New Hashtable
    _RUCA2 = New Hashtable
    _RUCA3 = New Hashtable
    _RUCA4 = New Hashtable
    _RUCB1 = New Hashtable
    _RUCB2 = New Hashtable
    _RUCB3 = New Hashtable
    _RUCC = New Hashtable

    ' The five RUP tables match the protein fraction order.
    _RUPA = New Hashtable
    _RUPB1 = New Hashtable
    _RUPB2 = New Hashtable
    _RUPB3 = New Hashtable
    _RUPC = New Hashtable

    ' There are separate tables for the FC, the NFC and the combined values, followed by the rumen
    ' EE tables.
    _FCBact = New Hashtable
    _NFCBact = New Hashtable
    _Bact = New Hashtable
    _EE_RumenDeg = New Hashtable
    _AfLip = New Hashtable

    ' There is one lipolysis total table, then one table per fatty acid from C12_0 through Other,
    ' which matches the FA_ inputs except glycerol and pigment. Those two get their own Degraded
    ' tables at the end.
    _Lipolysis = New Hashtable
    _Lipolysis_C12_0 = New Hashtable
    _Lipolysis_C14_0 = New Hashtable
    _Lipolysis_C16_0 = New Hashtable
    _Lipolysis_C16_1 = New Hashtable
    _Lipolysis_C18_0 = New Hashtable
    _Lipolysis_C18_1_Trans = New Hashtable
    _Lipolysis_C18_1_Cis = New Hashtable
    _Lipolysis_C18_2 = New Hashtable
    _Lipolysis_C18_3 = New Hashtable
    _Lipolysis_Other = New Hashtable
    _Lipolysis_RumenFFA = New Hashtable
    _Lipolysis_RFTC18 = New Hashtable
    _FermentableCHO = New Hashtable
    ' De novo tables for C16_0, C16_1 and Other are created here. The two C18_0 de novo tables
    ' come after the biohydrogenation tables.
    _Denovo_C16_0 = New Hashtable
    _Denovo_C16_1 = New Hashtable
    _Denovo_Other = New Hashtable
    ' Biohydrogenation tables cover each acid group. The C18_0 table and the TotalTFA table are
    ' created a few lines later.
    _Biohyd_C12_0 = New Hashtable
    _Biohyd_C14_0 = New Hashtable
    _Biohyd_C16_0 = New Hashtable
    _Biohyd_C16_1 = New Hashtable
    _Biohyd_C18_1_Trans = New Hashtable
    _Biohyd_C18_1_Cis = New Hashtable
    _Biohyd_C18_2 = New Hashtable
    _Biohyd_C18_3 = New Hashtable
    _Biohyd_Other = New Hashtable
    _Denovo_RFC18_0 = New Hashtable
    _Denovo_C18_0 = New Hashtable
    _Biohyd_C18_0 = New Hashtable
    _Biohyd_TotalTFA = New Hashtable
    _Glycerol_Degraded = New Hashtable
    _Pigment_Degraded = New Hashtable


    ' The prefix makes the string at least 26 characters, so Left never gets a negative length.
    ' Each entry is expected to end in a two-character separator, which Left removes before the
    ' line break is added. For example, "FBW, " becomes "Incorrect Rumen Inputs:  FBW" followed by
    ' a line break. An entry ending any other way loses its own last two characters.
    If BadInputs <> "" Then
      ' When nothing was added, this block is skipped and neither the prefix nor the trailing line
      ' break is written.
      BadInputs = "Incorrect Rumen Inputs:  " & BadInputs
      BadInputs = Left(BadInputs, BadInputs.Length - 2) & vbCrLf
    End If
  End Sub

End Class

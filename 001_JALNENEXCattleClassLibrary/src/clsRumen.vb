Partial Public Class clsRumen
    ''' <summary>
    ''' clsRumen keeps the ration, the animal and model settings, and every intermediate and
    ''' final rumen result as private fields. Because the class is Partial, every declaration of
    ''' clsRumen in this namespace reads and writes these same fields, so a rename or type
    ''' change here reaches all of them.
    ''' </summary>
    Private _Feeds As List(Of clsFeed)
    ''' <summary>
    ''' _N_Feed_Constant and _N_Micro_Constant are plain Single inputs, each with its own _MIN/_MAX
    ''' pair further down. Like every Single field here they read 0 until assigned, so any
    ''' calculation that runs before they are set goes ahead with zero instead of failing.
    ''' </summary>
    Private _N_Feed_Constant As Single
    Private _N_Micro_Constant As Single
    ''' <summary>
    ''' From here to _NFC_Micro_Ash the fields come in FC_/NFC_ pairs that share a suffix, and each
    ''' has its own _MIN/_MAX pair below. A suffix added on one side only breaks the pattern that
    ''' both the pairs and the bounds follow.
    ''' </summary>
    Private _FC_Micro_CP As Single
    Private _NFC_Micro_CP As Single
    Private _FC_Micro_TP As Single
    Private _NFC_Micro_TP As Single
    Private _FC_Micro_CW As Single
    Private _NFC_Micro_CW As Single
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
    ''' String fields such as this one start as Nothing, not as an empty string. Calling a String
    ''' member on it, such as Trim or Length, before it is assigned throws NullReferenceException.
    ''' </summary>
    Private _PrtB3kd As String
    Private _kmFC As Single
    Private _kmNFC As Single
    Private _YldFC_Default As Single
    Private _YldNFC_Default As Single
    ''' <summary>
    ''' Another String setting that starts as Nothing. It has no _MIN/_MAX pair, so this declaration
    ''' places no limit on which texts it may hold.
    ''' </summary>
    Private _PsgRateEquation As String
    ''' <summary>
    ''' _FBW and the diet totals after it each have a _MIN/_MAX pair below. As Singles they store
    ''' many decimals only approximately, so 0.1 is held as about 0.100000001, and an exact equality
    ''' test against a computed number can fail.
    ''' </summary>
    Private _FBW As Single
    Private _TotalDMFed As Single
    Private _DietCPConc As Single
    Private _TotalDietNDF As Single
    Private _TotalDietCP As Single
    Private _TotalDietForage As Single
    Private _TotalDietConc As Single
    Private _TotalDietForageADF As Single
    Private _peNDFConc As Single
    Private _ForageConc As Single
    ''' <summary>
    ''' Each of four acids has an _FtCHO field and a _RumenFA field here. The per-item tables
    ''' _Denovo_C16_0, _Denovo_C16_1, _Denovo_Other and _Denovo_C18_0 further down are separate
    ''' storage, so setting these fields changes none of them.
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
    ''' The Kb fields come in _A/_B pairs for five acid suffixes. The _Biohyd_Kb Singles further
    ''' down use the same suffixes but are distinct fields, so assigning one set leaves the other
    ''' unchanged.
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
    ''' <summary>
    ''' The per-item results for glycerol and pigment live apart from these two constants, in the
    ''' _Glycerol_Degraded and _Pigment_Degraded tables.
    ''' </summary>
    Private _Glycerol_Rumen_kd As Single
    Private _Pigment_Rumen_kd As Single
    ''' <summary>
    ''' These intake totals hold one Single each for the whole ration, unlike the per-item
    ''' Hashtables below. Each has a _MIN/_MAX pair, running from TotalAshIntake_MIN to
    ''' Total_Pigment_Intake_MAX.
    ''' </summary>
    Private _TotalAshIntake As Single
    Private _TotalEEIntake As Single
    Private _TotalCHOIntake As Single
    Private _Total_C12_0_Intake As Single
    Private _Total_C14_0_Intake As Single
    Private _Total_C16_0_Intake As Single
    Private _Total_C16_1_Intake As Single
    Private _Total_C18_0_Intake As Single
    Private _Total_C18_1_Trans_Intake As Single
    Private _Total_C18_1_Cis_Intake As Single
    Private _Total_C18_2_Intake As Single
    Private _Total_C18_3_Intake As Single
    Private _Total_Other_Intake As Single
    Private _Total_Glycerol_Intake As Single
    Private _Total_Pigment_Intake As Single
    ''' <summary>
    ''' A Boolean field starts as False, so this switch stays off until something assigns True. It
    ''' has no _MIN/_MAX pair.
    ''' </summary>
    Private _MVA_kp_Switch As Boolean
    ''' <summary>
    ''' Per-item values from here on are held in Hashtables. Their values come back as Object
    ''' and need converting. Reading a key that was never stored returns Nothing instead of
    ''' throwing, and converting Nothing to Single gives 0, so a missing entry counts as zero in
    ''' any sum without any error.
    ''' </summary>
    Private _DMFed As Hashtable
    ''' <summary>
    ''' Each Hashtable field stays Nothing until a New Hashtable is assigned to it. Indexing a field
    ''' in that state throws NullReferenceException, which is not the same as the missing-key case,
    ''' where a created table just returns Nothing.
    ''' </summary>
    Private _CHOA1 As Hashtable
    Private _CHOA2 As Hashtable
    Private _CHOA3 As Hashtable
    Private _CHOA4 As Hashtable
    Private _CHOB1 As Hashtable
    Private _CHOB2 As Hashtable
    Private _CHOB3 As Hashtable
    Private _CHOC As Hashtable
    ''' <summary>
    ''' Hashtable keys are matched through the key object's Equals and GetHashCode, so a boxed
    ''' Integer 1 and a boxed Long 1 count as two different keys. Every table needs the same key
    ''' type for the same item, or a lookup finds nothing and reads as zero.
    ''' </summary>
    Private _PRTA As Hashtable
    Private _PRTB1 As Hashtable
    Private _PRTB2 As Hashtable
    Private _PRTB3 As Hashtable
    Private _PRTC As Hashtable
    Private _CP As Hashtable
    Private _NDIP As Hashtable
    Private _ADIP As Hashtable
    Private _grams_EE As Hashtable
    Private _Fat_kd As Hashtable
    Private _IntTFA As Hashtable
    ''' <summary>
    ''' Enumerating a Hashtable gives its entries in no fixed order, so a total built by looping
    ''' over one of these tables may add items in a different order from the feed list. With Single
    ''' arithmetic, that can change the last digits of the rounded sum.
    ''' </summary>
    Private _FA_C12_0 As Hashtable
    Private _FA_C14_0 As Hashtable
    Private _FA_C16_0 As Hashtable
    Private _FA_C16_1 As Hashtable
    Private _FA_C18_0 As Hashtable
    Private _FA_C18_1_Trans As Hashtable
    Private _FA_C18_1_Cis As Hashtable
    Private _FA_C18_2 As Hashtable
    Private _FA_C18_3 As Hashtable
    Private _FA_Other As Hashtable
    ''' <summary>
    ''' Totals here and below are Single, which holds about seven significant digits. A running
    ''' sum of 16,777,216 no longer changes when 1 is added, so small per-item contributions can
    ''' vanish from large totals.
    ''' </summary>
    Private _Total_CHO_B3 As Single
    ''' <summary>
    ''' This total and _Total_CHO_B3 are Singles kept apart from the _CHOB3 and _CHOC tables, so
    ''' changing a table entry does not update them.
    ''' </summary>
    Private _Total_CHO_C As Single
    Private _Misc_Settings As String
    ''' <summary>
    ''' _kpForage, _kpConc and _kpLiquid are three separate Singles, and none of them has a
    ''' _MIN/_MAX pair among the bounds below.
    ''' </summary>
    Private _kpForage As Single
    Private _kpConc As Single
    Private _kpLiquid As Single
    ''' <summary>
    ''' _pH is a different field from _JALNENEX_pH further down, so writing one leaves the other as
    ''' it was.
    ''' </summary>
    Private _pH As Single
    Private _FC_kd_Adj As Single
    Private _PepUptakeCoef As Single
    ''' <summary>
    ''' None of the totals from _TotalRDCA1 to _TotalRDPC has a _MIN/_MAX pair below.
    ''' </summary>
    Private _TotalRDCA1 As Single
    Private _TotalRDCA2 As Single
    Private _TotalRDCA3 As Single
    Private _TotalRDCA4 As Single
    Private _TotalRDCB1 As Single
    Private _TotalRDCB2 As Single
    ''' <summary>
    ''' _TotalPool_RDCB3 and _TotalRDCB3 further down are two different fields with similar names.
    ''' Reading one where the other is meant still compiles and runs, but it returns the value from
    ''' a different step.
    ''' </summary>
    Private _TotalPool_RDCB3 As Single
    Private _TotalRDCC As Single
    Private _TotalRDPA As Single
    ''' <summary>
    ''' B1, B2 and B3 each have an _UnAdj total here and a plain total just after, so both values
    ''' are held at once. Code that needs the value before adjustment has to read the _UnAdj field,
    ''' because the plain one can hold a different number.
    ''' </summary>
    Private _TotalRDPB1_UnAdj As Single
    Private _TotalRDPB2_UnAdj As Single
    Private _TotalRDPB3_UnAdj As Single
    Private _TotalRDPB1 As Single
    Private _TotalRDPB2 As Single
    Private _TotalRDPB3 As Single
    Private _TotalRDPC As Single
    Private _TotalRDPEP As Single
    Private _TotalRDP As Single
    ''' <summary>
    ''' The four _NFC_Avail totals match _TotalRDPB1, _TotalRDPB2, _TotalRDPB3 and _TotalRDPEP one
    ''' for one, as separate fields.
    ''' </summary>
    Private _TotalRDPB1_NFC_Avail As Single
    Private _TotalRDPB2_NFC_Avail As Single
    Private _TotalRDPB3_NFC_Avail As Single
    Private _TotalRDPEP_NFC_Avail As Single
    ''' <summary>
    ''' Ratio and percentage fields such as this are Singles. Dividing a Single by a zero Single
    ''' gives Infinity, or NaN for 0/0, instead of raising DivideByZeroException. A NaN then passes
    ''' into every sum or product it enters without any error.
    ''' </summary>
    Private _PepRawRatio As Single
    Private _PepCorrectedRatio As Single
    Private _PepIMP As Single
    Private _YldNFC_Adj As Single
    Private _Total_EnergyAllow_FCBact As Single
    Private _Total_EnergyAllow_NFCBact As Single
    ''' <summary>
    ''' The five _v5Pep fields form their own set, separate from _TotalNFCBact, _TotalRDPEP and the
    ''' other fields without that suffix. Values written to one set are not seen through the other.
    ''' </summary>
    Private _TotalNFCBact_v5Pep As Single
    Private _TotalNFCBactPepUptake_v5Pep As Single
    Private _TotalRDPEP_v5Pep As Single
    Private _LiqGrowthRate_v5Pep As Single
    Private _DisappearanceTime_v5Pep As Single
    Private _Total_EnergyAllow_Bact As Single
    ''' <summary>
    ''' Each daily peptide field holds one number for the whole ration, with no per-item table
    ''' behind it.
    ''' </summary>
    Private _perPepUptake As Single
    Private _DailyPepUptake As Single
    Private _DailyPepPassage As Single
    Private _DailyPepAccount As Single
    Private _DailyPep_N_Uptake As Single
    Private _DailyPep_N_Required As Single
    Private _DailyPep_N_Balance As Single
    Private _PepUptake As Single
    Private _PepRequired As Single
    Private _PepBalance As Single
    Private _perPepReq As Single
    Private _NFCBact_NH3_Required As Single
    Private _Peptide_NH3 As Single
    Private _Diet_NH3 As Single
    Private _Recycled_NH3 As Single
    Private _N_Allowable_Bact As Single
    Private _NH3_Supply As Single
    Private _NH3_Required As Single
    Private _perNH3Req As Single
    Private _FCBact_NH3_Available As Single
    Private _FCBact_NH3_Required As Single
    Private _FCBact_NH3_Balance As Single
    Private _Total_N_Available As Single
    Private _Total_N_Required As Single
    ''' <summary>
    ''' _Total_N_Balance and _Total_N_Balance_Per are independent fields, so writing the balance
    ''' does not refresh the percentage.
    ''' </summary>
    Private _Total_N_Balance As Single
    Private _Total_N_Balance_Per As Single
    ''' <summary>
    ''' From here the per-item results are Hashtables again and follow the same
    ''' Nothing-until-created rule. Converting a stored value that is not numeric, such as a
    ''' non-numeric String, to Single throws InvalidCastException; it does not read as zero.
    ''' </summary>
    Private _Feed_EnergyAllow_Bact_Ratio As Hashtable
    Private _Feed_N_Allow_Bact As Hashtable
    Private _N_Def_Bact_Red As Hashtable
    Private _Feed_EnergyAllow_FCBact_Ratio As Hashtable
    Private _N_Def_FCBact_Red As Hashtable
    Private _N_Limit_RDCB3_Red As Hashtable
    Private _N_Limit_FCBact As Hashtable
    Private _N_Limit_NFCBact As Hashtable
    Private _N_Limit_RDCB3 As Hashtable
    ''' <summary>
    ''' This Single total and the _N_Limit_RDCB3 table above share a stem but are separate storage.
    ''' Changing a table entry does not change the total.
    ''' </summary>
    Private _Total_N_Limit_RDCB3 As Single
    Private _Prot_B3 As Hashtable
    Private _N_Limit_RDPB3 As Hashtable
    Private _RDCB3 As Hashtable
    Private _TotalRDCB3 As Single
    ''' <summary>
    ''' Eight RUC tables (A1 to A4, B1 to B3, C) and five RUP tables (A, B1 to B3, C) follow, and
    ''' each of the thirteen has a _TotalRU Single with the same suffix below.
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
    Private _TotalRUCA1 As Single
    Private _TotalRUCA2 As Single
    Private _TotalRUCA3 As Single
    Private _TotalRUCA4 As Single
    Private _TotalRUCB1 As Single
    Private _TotalRUCB2 As Single
    Private _TotalRUCB3 As Single
    Private _TotalRUCC As Single
    Private _TotalRUPA As Single
    Private _TotalRUPB1 As Single
    Private _TotalRUPB2 As Single
    Private _TotalRUPB3 As Single
    Private _TotalRUPC As Single
    ''' <summary>
    ''' _FCBact, _NFCBact and _Bact pair with _TotalFCBact, _TotalNFCBact and _TotalBact, and each
    ''' total is held apart from its table.
    ''' </summary>
    Private _FCBact As Hashtable
    Private _NFCBact As Hashtable
    Private _Bact As Hashtable
    Private _TotalFCBact As Single
    Private _TotalNFCBact As Single
    Private _TotalBact As Single
    Private _EE_RumenDeg As Hashtable
    Private _Total_EE_RumenDeg As Single
    ''' <summary>
    ''' _AfLip is kept per item, while _Af161 to _Af183 below hold one value each for the whole
    ''' ration.
    ''' </summary>
    Private _AfLip As Hashtable
    Private _Lipolysis As Hashtable
    ''' <summary>
    ''' The twelve tables from _Lipolysis_C12_0 to _Lipolysis_RFTC18 each have a _Total_Lipolysis_
    ''' Single with the same suffix further down. _Lipolysis itself has no such total.
    ''' </summary>
    Private _Lipolysis_C12_0 As Hashtable
    Private _Lipolysis_C14_0 As Hashtable
    Private _Lipolysis_C16_0 As Hashtable
    Private _Lipolysis_C16_1 As Hashtable
    Private _Lipolysis_C18_0 As Hashtable
    Private _Lipolysis_C18_1_Trans As Hashtable
    Private _Lipolysis_C18_1_Cis As Hashtable
    Private _Lipolysis_C18_2 As Hashtable
    Private _Lipolysis_C18_3 As Hashtable
    Private _Lipolysis_Other As Hashtable
    Private _Lipolysis_RumenFFA As Hashtable
    Private _Lipolysis_RFTC18 As Hashtable
    ''' <summary>
    ''' _FermentableCHO pairs with _Total_FermentableCHO further down.
    ''' </summary>
    Private _FermentableCHO As Hashtable
    Private _Af161 As Single
    Private _Af181_Trans As Single
    Private _Af181_Cis As Single
    Private _Af182 As Single
    Private _Af183 As Single
    Private _Biohyd_Kb161 As Single
    Private _Biohyd_Kb181_Trans As Single
    Private _Biohyd_Kb181_Cis As Single
    Private _Biohyd_Kb182 As Single
    Private _Biohyd_Kb183 As Single
    ''' <summary>
    ''' Each of the eighteen tables from _Denovo_C16_0 to _Pigment_Degraded has a _Total_ Single
    ''' with the same name further down, in the same order.
    ''' </summary>
    Private _Denovo_C16_0 As Hashtable
    Private _Denovo_C16_1 As Hashtable
    Private _Denovo_Other As Hashtable
    Private _Biohyd_C12_0 As Hashtable
    Private _Biohyd_C14_0 As Hashtable
    Private _Biohyd_C16_0 As Hashtable
    Private _Biohyd_C16_1 As Hashtable
    Private _Biohyd_C18_1_Trans As Hashtable
    Private _Biohyd_C18_1_Cis As Hashtable
    Private _Biohyd_C18_2 As Hashtable
    Private _Biohyd_C18_3 As Hashtable
    Private _Biohyd_Other As Hashtable
    Private _Denovo_RFC18_0 As Hashtable
    Private _Denovo_C18_0 As Hashtable
    Private _Biohyd_C18_0 As Hashtable
    Private _Biohyd_TotalTFA As Hashtable
    Private _Glycerol_Degraded As Hashtable
    Private _Pigment_Degraded As Hashtable
    Private _Total_Lipolysis_C12_0 As Single
    Private _Total_Lipolysis_C14_0 As Single
    Private _Total_Lipolysis_C16_0 As Single
    Private _Total_Lipolysis_C16_1 As Single
    Private _Total_Lipolysis_C18_0 As Single
    Private _Total_Lipolysis_C18_1_Trans As Single
    Private _Total_Lipolysis_C18_1_Cis As Single
    Private _Total_Lipolysis_C18_2 As Single
    Private _Total_Lipolysis_C18_3 As Single
    Private _Total_Lipolysis_Other As Single
    Private _Total_Lipolysis_RumenFFA As Single
    Private _Total_Lipolysis_RFTC18 As Single
    Private _Total_FermentableCHO As Single
    Private _Total_Denovo_C16_0 As Single
    Private _Total_Denovo_C16_1 As Single
    Private _Total_Denovo_Other As Single
    Private _Total_Biohyd_C12_0 As Single
    Private _Total_Biohyd_C14_0 As Single
    Private _Total_Biohyd_C16_0 As Single
    Private _Total_Biohyd_C16_1 As Single
    Private _Total_Biohyd_C18_1_Trans As Single
    Private _Total_Biohyd_C18_1_Cis As Single
    Private _Total_Biohyd_C18_2 As Single
    Private _Total_Biohyd_C18_3 As Single
    Private _Total_Biohyd_Other As Single
    Private _Total_Denovo_RFC18_0 As Single
    Private _Total_Denovo_C18_0 As Single
    Private _Total_Biohyd_C18_0 As Single
    Private _Total_Biohyd_TotalTFA As Single
    Private _Total_Glycerol_Degraded As Single
    Private _Total_Pigment_Degraded As Single
    ''' <summary>
    ''' The intake, degraded, escape and balance fields for Ash, EE, CHO and Protein form a
    ''' four-by-four grid, and _Total_Mass_Intake is the only total among them.
    ''' </summary>
    Private _Ash_Intake As Single
    Private _EE_Intake As Single
    Private _CHO_Intake As Single
    Private _Protein_Intake As Single
    Private _Total_Mass_Intake As Single
    Private _Ash_Degraded As Single
    Private _EE_Degraded As Single
    Private _CHO_Degraded As Single
    Private _Protein_Degraded As Single
    Private _Ash_Escape As Single
    Private _EE_Escape As Single
    Private _CHO_Escape As Single
    Private _Protein_Escape As Single
    Private _Ash_Balance As Single
    Private _EE_Balance As Single
    Private _CHO_Balance As Single
    Private _Protein_Balance As Single
    ''' <summary>
    ''' These nitrogen fields are plain Singles with no per-item tables, so each one holds a single
    ''' figure for the whole ration.
    ''' </summary>
    Private _Diet_N_Intake As Single
    Private _Recycled_N As Single
    Private _N_Intake As Single
    Private _Bact_FC_N As Single
    Private _Bact_NFC_N As Single
    Private _Bacterial_N As Single
    Private _RUN_A As Single
    Private _RUN_B1 As Single
    Private _RUN_B2 As Single
    Private _RUN_B3 As Single
    Private _RUN_C As Single
    Private _RUP_N As Single
    Private _N_Output As Single
    Private _N_Balance As Single
    ''' <summary>
    ''' The Lipolized, DeNovo and Biohyd groups have ten acid fields each. Escape and Balance add
    ''' Glycerol and Pigment to make twelve each, and _Glycerol_Degrd and _Pigment_Degrd stand
    ''' alone. None of these is the same field as the _Total_Lipolysis_ or _Total_Biohyd_ totals.
    ''' </summary>
    Private _C12_0_Lipolized As Single
    Private _C14_0_Lipolized As Single
    Private _C16_0_Lipolized As Single
    Private _C16_1_Lipolized As Single
    Private _C18_0_Lipolized As Single
    Private _C18_1_Trans_Lipolized As Single
    Private _C18_1_Cis_Lipolized As Single
    Private _C18_2_Lipolized As Single
    Private _C18_3_Lipolized As Single
    Private _Other_Lipolized As Single
    Private _C12_0_DeNovo As Single
    Private _C14_0_DeNovo As Single
    Private _C16_0_DeNovo As Single
    Private _C16_1_DeNovo As Single
    Private _C18_0_DeNovo As Single
    Private _C18_1_Trans_DeNovo As Single
    Private _C18_1_Cis_DeNovo As Single
    Private _C18_2_DeNovo As Single
    Private _C18_3_DeNovo As Single
    Private _Other_DeNovo As Single
    Private _C12_0_Biohyd As Single
    Private _C14_0_Biohyd As Single
    Private _C16_0_Biohyd As Single
    Private _C16_1_Biohyd As Single
    Private _C18_0_Biohyd As Single
    Private _C18_1_Trans_Biohyd As Single
    Private _C18_1_Cis_Biohyd As Single
    Private _C18_2_Biohyd As Single
    Private _C18_3_Biohyd As Single
    Private _Other_Biohyd As Single
    Private _Glycerol_Degrd As Single
    Private _Pigment_Degrd As Single
    Private _C12_0_Escape As Single
    Private _C14_0_Escape As Single
    Private _C16_0_Escape As Single
    Private _C16_1_Escape As Single
    Private _C18_0_Escape As Single
    Private _C18_1_Trans_Escape As Single
    Private _C18_1_Cis_Escape As Single
    Private _C18_2_Escape As Single
    Private _C18_3_Escape As Single
    Private _Other_Escape As Single
    Private _Glycerol_Escape As Single
    Private _Pigment_Escape As Single
    Private _C12_0_Balance As Single
    Private _C14_0_Balance As Single
    Private _C16_0_Balance As Single
    Private _C16_1_Balance As Single
    Private _C18_0_Balance As Single
    Private _C18_1_Trans_Balance As Single
    Private _C18_1_Cis_Balance As Single
    Private _C18_2_Balance As Single
    Private _C18_3_Balance As Single
    Private _Other_Balance As Single
    Private _Glycerol_Balance As Single
    Private _Pigment_Balance As Single
    ''' <summary>
    ''' The FC_RE, NFC_RE and Micro_RE sets share the same eight suffixes: TP, CW, NA, Sugar,
    ''' StarchLike, CHO, EE and Ash. The FC_Micro/NFC_Micro inputs above use Fat where these use EE,
    ''' and add CP, which these lack.
    ''' </summary>
    Private _FC_RE_TP As Single
    Private _FC_RE_CW As Single
    Private _FC_RE_NA As Single
    Private _FC_RE_Sugar As Single
    Private _FC_RE_StarchLike As Single
    Private _FC_RE_CHO As Single
    Private _FC_RE_EE As Single
    Private _FC_RE_Ash As Single
    Private _NFC_RE_TP As Single
    Private _NFC_RE_CW As Single
    Private _NFC_RE_NA As Single
    Private _NFC_RE_Sugar As Single
    Private _NFC_RE_StarchLike As Single
    Private _NFC_RE_CHO As Single
    Private _NFC_RE_EE As Single
    Private _NFC_RE_Ash As Single
    Private _Micro_RE_TP As Single
    Private _Micro_RE_CW As Single
    Private _Micro_RE_NA As Single
    Private _Micro_RE_Sugar As Single
    Private _Micro_RE_StarchLike As Single
    Private _Micro_RE_CHO As Single
    Private _Micro_RE_EE As Single
    Private _Micro_RE_Ash As Single
    ''' <summary>
    ''' Each of the five groups here has one field per DM and one per its own fraction, and the two
    ''' are stored separately.
    ''' </summary>
    Private _CHO_Ferm_perDM As Single
    Private _CHO_Ferm_perCHO As Single
    Private _NDF_Ferm_perDM As Single
    Private _NDF_Ferm_perNDF As Single
    Private _Starch_Ferm_perDM As Single
    Private _Starch_Ferm_perStarch As Single
    Private _SolFiber_Ferm_perDM As Single
    Private _SolFiber_Ferm_perSolFiber As Single
    Private _Sugar_Ferm_perDM As Single
    Private _Sugar_Ferm_perSugar As Single
    Private _RDSG As Single
    ''' <summary>
    ''' _JALNENEX_pH and its hours field are separate from _pH above.
    ''' </summary>
    Private _JALNENEX_pH As Single
    Private _JALNENEX_pH_Hrs_Below_5_8 As Single
    ''' <summary>
    ''' BadInputs starts as Nothing. In Visual Basic, &amp; treats Nothing as an empty string, so
    ''' text can be appended to it without first assigning it.
    ''' </summary>
    Private BadInputs As String
    ''' <summary>
    ''' Each _MIN/_MAX pair below carries the name of an input field above without its leading
    ''' underscore. Single fields start at 0, so a pair that is never assigned describes the
    ''' range 0 to 0.
    ''' </summary>
    Private N_Feed_Constant_MIN As Single
    ''' <summary>
    ''' A Single NaN compares False under both &lt; and &gt;, so a range test built only from a
    ''' MIN/MAX pair like this one cannot reject a NaN value.
    ''' </summary>
    Private N_Feed_Constant_MAX As Single
    Private N_Micro_Constant_MIN As Single
    Private N_Micro_Constant_MAX As Single
    Private FC_Micro_CP_MIN As Single
    Private FC_Micro_CP_MAX As Single
    Private NFC_Micro_CP_MIN As Single
    Private NFC_Micro_CP_MAX As Single
    Private FC_Micro_TP_MIN As Single
    Private FC_Micro_TP_MAX As Single
    Private NFC_Micro_TP_MIN As Single
    Private NFC_Micro_TP_MAX As Single
    Private FC_Micro_CW_MIN As Single
    Private FC_Micro_CW_MAX As Single
    Private NFC_Micro_CW_MIN As Single
    Private NFC_Micro_CW_MAX As Single
    Private FC_Micro_NA_MIN As Single
    Private FC_Micro_NA_MAX As Single
    Private NFC_Micro_NA_MIN As Single
    Private NFC_Micro_NA_MAX As Single
    Private FC_Micro_Sugar_MIN As Single
    Private FC_Micro_Sugar_MAX As Single
    Private NFC_Micro_Sugar_MIN As Single
    Private NFC_Micro_Sugar_MAX As Single
    Private FC_Micro_StarchLike_MIN As Single
    Private FC_Micro_StarchLike_MAX As Single
    Private NFC_Micro_StarchLike_MIN As Single
    Private NFC_Micro_StarchLike_MAX As Single
    Private FC_Micro_CHO_MIN As Single
    Private FC_Micro_CHO_MAX As Single
    Private NFC_Micro_CHO_MIN As Single
    Private NFC_Micro_CHO_MAX As Single
    Private FC_Micro_Fat_MIN As Single
    Private FC_Micro_Fat_MAX As Single
    Private NFC_Micro_Fat_MIN As Single
    Private NFC_Micro_Fat_MAX As Single
    Private FC_Micro_Ash_MIN As Single
    Private FC_Micro_Ash_MAX As Single
    Private NFC_Micro_Ash_MIN As Single
    Private NFC_Micro_Ash_MAX As Single
    Private kmFC_MIN As Single
    Private kmFC_MAX As Single
    Private kmNFC_MIN As Single
    Private kmNFC_MAX As Single
    Private YldFC_Default_MIN As Single
    Private YldFC_Default_MAX As Single
    Private YldNFC_Default_MIN As Single
    Private YldNFC_Default_MAX As Single
    Private FBW_MIN As Single
    Private FBW_MAX As Single
    Private TotalDMFed_MIN As Single
    Private TotalDMFed_MAX As Single
    Private DietCPConc_MIN As Single
    Private DietCPConc_MAX As Single
    Private TotalDietNDF_MIN As Single
    Private TotalDietNDF_MAX As Single
    Private TotalDietCP_MIN As Single
    Private TotalDietCP_MAX As Single
    Private TotalDietForage_MIN As Single
    Private TotalDietForage_MAX As Single
    Private TotalDietConc_MIN As Single
    Private TotalDietConc_MAX As Single
    Private TotalDietForageADF_MIN As Single
    Private TotalDietForageADF_MAX As Single
    Private peNDFConc_MIN As Single
    Private peNDFConc_MAX As Single
    Private ForageConc_MIN As Single
    Private ForageConc_MAX As Single
    Private Denovo_C16_0_FtCHO_MIN As Single
    Private Denovo_C16_0_FtCHO_MAX As Single
    Private Denovo_C16_0_RumenFA_MIN As Single
    Private Denovo_C16_0_RumenFA_MAX As Single
    Private Denovo_C16_1_FtCHO_MIN As Single
    Private Denovo_C16_1_FtCHO_MAX As Single
    Private Denovo_C16_1_RumenFA_MIN As Single
    Private Denovo_C16_1_RumenFA_MAX As Single
    Private Denovo_C18_0_FtCHO_MIN As Single
    Private Denovo_C18_0_FtCHO_MAX As Single
    Private Denovo_C18_0_RumenFA_MIN As Single
    Private Denovo_C18_0_RumenFA_MAX As Single
    Private Denovo_Other_FtCHO_MIN As Single
    Private Denovo_Other_FtCHO_MAX As Single
    Private Denovo_Other_RumenFA_MIN As Single
    Private Denovo_Other_RumenFA_MAX As Single
    Private Kb161_A_MIN As Single
    Private Kb161_A_MAX As Single
    Private Kb161_B_MIN As Single
    Private Kb161_B_MAX As Single
    Private Kb181_Trans_A_MIN As Single
    Private Kb181_Trans_A_MAX As Single
    Private Kb181_Trans_B_MIN As Single
    Private Kb181_Trans_B_MAX As Single
    Private Kb181_Cis_A_MIN As Single
    Private Kb181_Cis_A_MAX As Single
    Private Kb181_Cis_B_MIN As Single
    Private Kb181_Cis_B_MAX As Single
    Private Kb182_A_MIN As Single
    Private Kb182_A_MAX As Single
    Private Kb182_B_MIN As Single
    Private Kb182_B_MAX As Single
    Private Kb183_A_MIN As Single
    Private Kb183_A_MAX As Single
    Private Kb183_B_MIN As Single
    Private Kb183_B_MAX As Single
    Private Glycerol_Rumen_kd_MIN As Single
    Private Glycerol_Rumen_kd_MAX As Single
    Private Pigment_Rumen_kd_MIN As Single
    Private Pigment_Rumen_kd_MAX As Single
    Private TotalAshIntake_MIN As Single
    Private TotalAshIntake_MAX As Single
    Private TotalEEIntake_MIN As Single
    Private TotalEEIntake_MAX As Single
    Private TotalCHOIntake_MIN As Single
    Private TotalCHOIntake_MAX As Single
    Private Total_C12_0_Intake_MIN As Single
    Private Total_C12_0_Intake_MAX As Single
    Private Total_C14_0_Intake_MIN As Single
    Private Total_C14_0_Intake_MAX As Single
    Private Total_C16_0_Intake_MIN As Single
    Private Total_C16_0_Intake_MAX As Single
    Private Total_C16_1_Intake_MIN As Single
    Private Total_C16_1_Intake_MAX As Single
    Private Total_C18_0_Intake_MIN As Single
    Private Total_C18_0_Intake_MAX As Single
    Private Total_C18_1_Trans_Intake_MIN As Single
    Private Total_C18_1_Trans_Intake_MAX As Single
    Private Total_C18_1_Cis_Intake_MIN As Single
    Private Total_C18_1_Cis_Intake_MAX As Single
    Private Total_C18_2_Intake_MIN As Single
    Private Total_C18_2_Intake_MAX As Single
    Private Total_C18_3_Intake_MIN As Single
    Private Total_C18_3_Intake_MAX As Single
    Private Total_Other_Intake_MIN As Single
    Private Total_Other_Intake_MAX As Single
    Private Total_Glycerol_Intake_MIN As Single
    Private Total_Glycerol_Intake_MAX As Single
    Private Total_Pigment_Intake_MIN As Single
    Private Total_Pigment_Intake_MAX As Single
    ''' <summary>
    ''' DMFed and the pairs after it bound fields that are Hashtables with one entry per item, yet
    ''' each pair is a single Single. The same range therefore applies to every item's entry.
    ''' </summary>
    Private DMFed_MIN As Single
    Private DMFed_MAX As Single
    Private CHOA1_MIN As Single
    Private CHOA1_MAX As Single
    Private CHOA2_MIN As Single
    Private CHOA2_MAX As Single
    Private CHOA3_MIN As Single
    Private CHOA3_MAX As Single
    Private CHOA4_MIN As Single
    Private CHOA4_MAX As Single
    Private CHOB1_MIN As Single
    Private CHOB1_MAX As Single
    Private CHOB2_MIN As Single
    Private CHOB2_MAX As Single
    Private CHOB3_MIN As Single
    Private CHOB3_MAX As Single
    Private CHOC_MIN As Single
    Private CHOC_MAX As Single
    Private PRTA_MIN As Single
    Private PRTA_MAX As Single
    Private PRTB1_MIN As Single
    Private PRTB1_MAX As Single
    Private PRTB2_MIN As Single
    Private PRTB2_MAX As Single
    Private PRTB3_MIN As Single
    Private PRTB3_MAX As Single
    Private PRTC_MIN As Single
    Private PRTC_MAX As Single
    Private CP_MIN As Single
    Private CP_MAX As Single
    Private NDIP_MIN As Single
    Private NDIP_MAX As Single
    Private ADIP_MIN As Single
    Private ADIP_MAX As Single
    Private grams_EE_MIN As Single
    Private grams_EE_MAX As Single
    Private Fat_kd_MIN As Single
    Private Fat_kd_MAX As Single
    Private IntTFA_MIN As Single
    Private IntTFA_MAX As Single
    Private FA_C12_0_MIN As Single
    Private FA_C12_0_MAX As Single
    Private FA_C14_0_MIN As Single
    Private FA_C14_0_MAX As Single
    Private FA_C16_0_MIN As Single
    Private FA_C16_0_MAX As Single
    Private FA_C16_1_MIN As Single
    Private FA_C16_1_MAX As Single
    Private FA_C18_0_MIN As Single
    Private FA_C18_0_MAX As Single
    Private FA_C18_1_Trans_MIN As Single
    Private FA_C18_1_Trans_MAX As Single
    Private FA_C18_1_Cis_MIN As Single
    Private FA_C18_1_Cis_MAX As Single
    Private FA_C18_2_MIN As Single
    Private FA_C18_2_MAX As Single
    Private FA_C18_3_MIN As Single
    Private FA_C18_3_MAX As Single
    Private FA_Other_MIN As Single
    Private FA_Other_MAX As Single
    Private FA_Glycerol_MIN As Single
    Private FA_Glycerol_MAX As Single
    Private FA_Pigment_MIN As Single
    Private FA_Pigment_MAX As Single

    ''' <summary>
    ''' Auto-implemented. This starts as Nothing until a caller assigns it.
    ''' </summary>
    Public Property AnimalType As String
    ''' <summary>
    ''' Starts as False, so this peptide model switch is off unless a caller sets it.
    ''' </summary>
    Public Property UseVersion5PeptideModel As Boolean
    ''' <summary>
    ''' Starts as False, so this adjustment is off unless a caller sets it.
    ''' </summary>
    Public Property Use_Pitt_CHO_B3_kd_Adj As Boolean
    ''' <summary>
    ''' Reads or replaces the feed at index i of the live list.
    ''' Both accessors assume _Feeds already holds a list. Valid indices run from 0 to Count -
    ''' 1, and any other index makes List(Of T) throw ArgumentOutOfRangeException. The setter
    ''' can only replace an existing entry and never appends.
    ''' </summary>
    Public Property Feeds(X As Integer) As clsFeed
        Get
            ' If _Feeds is Nothing, this line throws NullReferenceException before the index is
            ' checked at all.
            Return _Feeds(X)
        End Get
        Set(value As clsFeed)
            ' Writing through the List indexer keeps Count as it is but marks the list as changed.
            ' A For Each that is already walking _Feeds then throws InvalidOperationException on
            ' its next step.
            _Feeds(X) = value
        End Set
    End Property
    ''' <summary>
    ''' Default access to Feeds: obj(i) or obj.Item(i) is Feeds(i).
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal x As Integer) As clsFeed
        Get
            ' This goes through the Feeds property and not through _Feeds directly, so any change
            ' made to the Feeds getter also applies to the default property.
            Return Feeds(x)
        End Get
    End Property
    ''' <summary>
    ''' Overload of Feeds with no parameters; Visual Basic tells the two apart by their
    ''' parameter lists. The getter hands out the list itself rather than a copy, so a caller's
    ''' Add or Remove changes this rumen's ration directly.
    ''' </summary>
    Public Property Feeds As List(Of clsFeed)
        Get
            ' If _Feeds was never given a list, the caller gets Nothing here without an error and
            ' fails only when it uses the result.
            Return _Feeds
        End Get
        Set(value As List(Of clsFeed))
            ' The setter refills the existing list instead of assigning a new one to _Feeds,
            ' so anyone already holding the list sees the new contents. Passing back the list
            ' returned by the getter leaves it as it is. Passing Nothing makes For Each throw
            ' NullReferenceException after the old feeds are already gone.
            If value Is _Feeds Then Exit Property
            ' Clear runs only after the identity check. If value were the same list, this call
            ' would empty value too and the loop below would add nothing, so a three-feed ration
            ' would end with Count 0.
            _Feeds.Clear()
            ' Items keep the order of value, so Feeds(0) afterwards is the first element of
            ' value.
            For Each f In value
                ' Add does not check for duplicates, so a feed that appears twice in value appears
                ' twice here. If enumerating value throws partway, _Feeds keeps only the feeds
                ' added up to that point.
                _Feeds.Add(f)
            Next
        End Set
    End Property
    ''' <summary>
    ''' Auto-implemented. This starts as Nothing until a caller assigns it.
    ''' </summary>
    Public Property Additive As String
End Class

' Runs the whole digestion model for one ration and turns its outputs into energy, protein,
' mineral, vitamin, additive and toxin figures for the diet. Evaluate builds the ration pools,
' then a rumen model, then a lower-tract model fed by the rumen's results, then a fecal model fed
' by both, evaluating each before the next is built. From fecal losses or absorbed nutrients it
' derives TDN, DE, ME and net energies. It then sums protein fractions into metabolizable protein
' and walks every feed to fill per-feed dictionaries and diet totals.
Imports System.Math
Partial Public Class clsGIT
    ''' <summary>
    ''' Overwrites _Rumen, _LowerTract and _Fecal with new objects on each call, so an earlier
    ''' call's stage results are replaced rather than merged. Only a System.ApplicationException
    ''' thrown by one of the three constructors is wrapped with a stage label. Exceptions of other
    ''' types, and anything thrown by the three Evaluate calls, reach the caller unchanged.
    ''' </summary>
    Public Sub Evaluate()
        ' Runs before the rumen object is built, so whatever pools it computes are in place when
        ' the long constructor argument list below is read.
        Calcuate_Ration_Pools()

        Try
            ' The rumen stage receives model switches, the feed collection, microbial composition
            ' and rate constants, diet-level intakes and per-fraction intakes. Every value read
            ' later from _Rumen (escape flows, degraded amounts, biohydrogenation, de novo fatty
            ' acid totals) is read only after _Rumen.Evaluate has run.
            _Rumen = New clsRumen(_AnimalType, _UseVersion5PeptideModel, _Use_Pitt_CHO_B3_kd_Adj,
                                 _SingletonFeeds,
                                 _Additive,
                                 _N_Feed_Constant,
                                 _N_Micro_Constant,
                                 _FC_Micro_CP,
                                 _NFC_Micro_CP,
                                 _FC_Micro_TP,
                                 _NFC_Micro_TP,
                                 _FC_Micro_CellWall,
                                 _NFC_Micro_CellWall,
                                 _FC_Micro_NA,
                                 _NFC_Micro_NA,
                                 _FC_Micro_Sugar,
                                 _NFC_Micro_Sugar,
                                 _FC_Micro_StarchLike,
                                 _NFC_Micro_StarchLike,
                                 _FC_Micro_CHO,
                                 _NFC_Micro_CHO,
                                 _FC_Micro_Fat,
                                 _NFC_Micro_Fat,
                                 _FC_Micro_Ash,
                                 _NFC_Micro_Ash,
                                 _PrtB3kd,
                                 _kmFC,
                                 kmNFC,
                                 _YldFC_Default,
                                 _YldNFC_Default,
                                 _PsgRateEquation,
                                 _FBW,
                                 _TotalDMFed_NonCalf,
                                 _DietCPConc,
                                 _Total_NDF_Intake, _Total_CP_Intake,
                                 _Total_Forage_Intake, _Total_Conc_Intake,
                                 _Total_ForageADF_Intake,
                                 _peNDFConc, _ForageConc,
                                 _Denovo_C16_0_FtCHO, _Denovo_C16_0_RumenFA,
                                 _Denovo_C16_1_FtCHO, _Denovo_C16_1_RumenFA,
                                 _Denovo_C18_0_FtCHO, _Denovo_C18_0_RumenFA,
                                 _Denovo_Other_FtCHO, _Denovo_Other_RumenFA,
                                 _Kb161_A, _Kb161_B,
                                 _Kb181_Trans_A, _Kb181_Trans_B,
                                 _Kb181_Cis_A, _Kb181_Cis_B,
                                 _Kb182_A, _Kb182_B,
                                 _Kb183_A, _Kb183_B,
                                 _Glycerol_Rumen_kd,
                                 _Pigment_Rumen_kd,
                                 _Total_Ash_Intake, _Total_EE_Intake, _Total_CHO_Intake,
                                 _Total_C12_0_Intake, _Total_C14_0_Intake,
                                 _Total_C16_0_Intake, _Total_C16_1_Intake,
                                 _Total_C18_0_Intake, _Total_C18_1_Trans_Intake,
                                 _Total_C18_1_Cis_Intake, _Total_C18_2_Intake,
                                 _Total_C18_3_Intake, _Total_OtherLipid_Intake,
                                 _Total_Glycerol_Intake, _Total_Pigment_Intake,
                                 _MVA_kp_Switch, _DMFed,
                                 _CHO_A1_Intake, _CHO_A2_Intake, _CHO_A3_Intake, _CHO_A4_Intake,
                                 _CHO_B1_Intake, _CHO_B2_Intake, _CHO_B3_Intake, _CHO_C_Intake,
                                 _Prot_A_Intake, _Prot_B1_Intake, _Prot_B2_Intake, _Prot_B3_Intake, _Prot_C_Intake,
                                 _CP_Intake, _NDIP_Intake, _ADIP_Intake, _EE_Intake, _Fat_kd, _IntTFA,
                                 _C12_0_Intake, _C14_0_Intake, _C16_0_Intake, _C16_1_Intake,
                                 _C18_0_Intake, _C18_1_Trans_Intake, _C18_1_Cis_Intake,
                                 _C18_2_Intake, _C18_3_Intake, _OtherLipid_Intake,
                                 _Glycerol_Intake, _Pigment_Intake,
                                 _Total_CHO_B3_Intake, _Total_CHO_C_Intake,
                                 _Misc_Settings
                                 )
        Catch ex As System.ApplicationException
            ' Keeps the caught exception as InnerException and puts its message on a new tabbed
            ' line after a stage label, so a caller can tell which of the three stages failed.
            Throw New System.ApplicationException("Error creating Rumen object:" & vbCrLf & vbTab & ex.Message, ex)
        End Try
        ' Must run before clsLowerTract is constructed, because that constructor takes the FC_RE,
        ' NFC_RE, Micro_RE, RUC, RUP, kp, lipolysis and biohydrogenation values straight from this
        ' rumen object.
        _Rumen.Evaluate()

        Try
            ' The lower tract combines intestinal digestibility constants and per-acid free fatty
            ' acid digestibilities with what left the rumen. That covers the feed and microbial
            ' escape components, each undegraded carbohydrate and protein fraction, and the fatty
            ' acid, glycerol and pigment amounts left after rumen biohydrogenation and
            ' degradation. Ash enters both as total intake and as the non-calf intake.
            _LowerTract = New clsLowerTract(_UseBactAshAdjust, _UseFatModel, _UseAvgBactAAComp, _AA_CW_Comp, _AA_NCW_Comp, _AA_Avg_Bact_Comp, _AA_CW_Digestibility, _AA_NCW_Digestibility,
                                           _SingletonFeeds, _Rumen_FFA_Digestibility_C12_0, _Rumen_FFA_Digestibility_C14_0, _Rumen_FFA_Digestibility_C16_0, _Rumen_FFA_Digestibility_C16_1, _Rumen_FFA_Digestibility_C18_0, _Rumen_FFA_Digestibility_C18_1_Trans, _Rumen_FFA_Digestibility_C18_1_Cis, _Rumen_FFA_Digestibility_C18_2, _Rumen_FFA_Digestibility_C18_3, _Rumen_FFA_Digestibility_Other, _ID_Glycerol, _ID_Pigment,
                                           _Rumen.FC_RE_TP, _Rumen.FC_RE_CW, _Rumen.FC_RE_NA, _Rumen.FC_RE_Sugar, _Rumen.FC_RE_StarchLike, _Rumen.FC_RE_CHO, _Rumen.FC_RE_EE, _Rumen.FC_RE_Ash,
                                           _Rumen.NFC_RE_TP, _Rumen.NFC_RE_CW, _Rumen.NFC_RE_NA, _Rumen.NFC_RE_Sugar, _Rumen.NFC_RE_StarchLike, _Rumen.NFC_RE_CHO, _Rumen.NFC_RE_EE, _Rumen.NFC_RE_Ash,
                                           _Rumen.Micro_RE_TP, _Rumen.Micro_RE_CW, _Rumen.Micro_RE_Ash,
                                           _FC_ID_TP, _NFC_ID_TP, _FC_ID_BNA, _NFC_ID_BNA, _FC_ID_CW, _NFC_ID_CW, _FC_ID_CHO, _NFC_ID_CHO, _FC_ID_Fat, _NFC_ID_Fat, _FC_ID_Ash, _NFC_ID_Ash,
                                           _Total_Ash_Intake, _Total_Ash_Intake_NonCalf, _Feed_ID_Ash,
                                           _Rumen.RUCA1, _Rumen.RUCA2, _Rumen.RUCA3, _Rumen.RUCA4, _Rumen.RUCB1, _Rumen.RUCB2, _Rumen.RUCB3, _Rumen.RUCC, _Rumen.RUPA, _Rumen.RUPB1, _Rumen.RUPB2, _Rumen.RUPB3, _Rumen.RUPC,
                                           _Ash_Intake, _EE_Intake, _Rumen.EE_RumenDeg, _Rumen.kp, _Rumen.Lipolysis,
                                           _C12_0_Intake, _C14_0_Intake, _C16_0_Intake, _C16_1_Intake,
                                           _C18_0_Intake, _C18_1_Trans_Intake, _C18_1_Cis_Intake,
                                           _C18_2_Intake, _C18_3_Intake, _OtherLipid_Intake,
                                           _Rumen.Biohyd_C12_0, _Rumen.Biohyd_C14_0, _Rumen.Biohyd_C16_0, _Rumen.Biohyd_C16_1,
                                           _Rumen.Biohyd_C18_0, _Rumen.Biohyd_C18_1_Trans, _Rumen.Biohyd_C18_1_Cis,
                                           _Rumen.Biohyd_C18_2, _Rumen.Biohyd_C18_3, _Rumen.Biohyd_Other,
                                           _Glycerol_Intake, _Rumen.Glycerol_Degraded,
                                           _Pigment_Intake, _Rumen.Pigment_Degraded,
                                           _Misc_Settings)
        Catch ex As System.ApplicationException
            Throw New System.ApplicationException("Error creating Lower Tract object:" & vbCrLf & vbTab & ex.Message, ex)
        End Try
        ' Evaluated before clsFecal is built, since the fecal constructor reads many flow,
        ' absorption and per-fraction values from _LowerTract as well as the rumen results.
        _LowerTract.Evaluate()

        Try
            ' The fecal stage gets both sides of each balance for protein, carbohydrate, fat, ash,
            ' each fatty acid, glycerol and pigment: intake and rumen-degraded amounts, escape
            ' flows, intestinally digested amounts and absorbed amounts. After _Fecal.Evaluate
            ' this method reads back only the fecal totals, the three fecal protein parts,
            ' FeedAbsCHO and Glycerol_Abs.
            _Fecal = New clsFecal(_SingletonFeeds, _UseFatModel, _TotalDMFed,
                                 _LowerTract.Total_FID_RUCA1, _LowerTract.Total_FID_RUCA2, _LowerTract.Total_FID_RUCA3, _LowerTract.Total_FID_RUCA4, _LowerTract.Total_FID_RUCB1, _LowerTract.Total_FID_RUCB2, _LowerTract.Total_FID_RUCB3, _LowerTract.Total_FID_RUCC, _LowerTract.Total_FID_RUPA, _LowerTract.Total_FID_RUPB1, _LowerTract.Total_FID_RUPB2, _LowerTract.Total_FID_RUPB3, _LowerTract.Total_FID_RUPC,
                                 _LowerTract.Total_FID_Ash,
                                 _Rumen.FC_RE_TP, _Rumen.FC_RE_CW, _Rumen.FC_RE_NA, _Rumen.FC_RE_CHO, _Rumen.FC_RE_EE, _Rumen.FC_RE_Ash,
                                 _Rumen.NFC_RE_TP, _Rumen.NFC_RE_CW, _Rumen.NFC_RE_NA, _Rumen.NFC_RE_CHO, _Rumen.NFC_RE_EE, _Rumen.NFC_RE_Ash,
                                 _LowerTract.FC_Abs_TP, _LowerTract.FC_Abs_CW, _LowerTract.FC_Abs_NA, _LowerTract.FC_Abs_CHO, _LowerTract.FC_Abs_EE, _LowerTract.FC_Abs_Ash,
                                 _LowerTract.NFC_Abs_TP, _LowerTract.NFC_Abs_CW, _LowerTract.NFC_Abs_NA, _LowerTract.NFC_Abs_CHO, _LowerTract.NFC_Abs_EE, _LowerTract.NFC_Abs_Ash,
                                 _Rumen.Micro_RE_EE, _LowerTract.Micro_Abs_EE, _LowerTract.Total_Bact_Ash, _LowerTract.Feed_Available_Ash,
                                 _LowerTract.Feed_Digested_Ash, _LowerTract.Micro_Digested_Ash,
                                 _LowerTract.C12_0_Flow, _LowerTract.C14_0_Flow, _LowerTract.C16_0_Flow, _LowerTract.C16_1_Flow,
                                 _LowerTract.C18_0_Flow, _LowerTract.C18_1_Trans_Flow, _LowerTract.C18_1_Cis_Flow,
                                 _LowerTract.C18_2_Flow, _LowerTract.C18_3_Flow, _LowerTract.C_Other_Flow,
                                 _LowerTract.Glycerol_Flow, _LowerTract.Pigment_Flow,
                                 _LowerTract.C12_0_Abs, _LowerTract.C14_0_Abs, _LowerTract.C16_0_Abs, _LowerTract.C16_1_Abs,
                                 _LowerTract.C18_0_Abs, _LowerTract.C18_1_Trans_Abs, _LowerTract.C18_1_Cis_Abs,
                                 _LowerTract.C18_2_Abs, _LowerTract.C18_3_Abs, _LowerTract.C_Other_Abs,
                                 _LowerTract.Glycerol_Abs, _LowerTract.Pigment_Abs,
                                 _LowerTract.Micro_EE_Brk_Flow_C12_0, _LowerTract.Micro_EE_Brk_Flow_C14_0, _LowerTract.Micro_EE_Brk_Flow_C16_0, _LowerTract.Micro_EE_Brk_Flow_C16_1,
                                 _LowerTract.Micro_EE_Brk_Flow_C18_0, _LowerTract.Micro_EE_Brk_Flow_C18_1_Trans, _LowerTract.Micro_EE_Brk_Flow_C18_1_Cis, _LowerTract.Micro_EE_Brk_Flow_C18_2, _LowerTract.Micro_EE_Brk_Flow_C18_3,
                                 _LowerTract.Micro_EE_Brk_Flow_Other, _LowerTract.Micro_EE_Brk_Flow_Glycerol,
                                 _LowerTract.Micro_Abs_C12_0, _LowerTract.Micro_Abs_C14_0, _LowerTract.Micro_Abs_C16_0, _LowerTract.Micro_Abs_C16_1, _LowerTract.Micro_Abs_C18_0,
                                 _LowerTract.Micro_Abs_C18_1_Trans, _LowerTract.Micro_Abs_C18_1_Cis, _LowerTract.Micro_Abs_C18_2, _LowerTract.Micro_Abs_C18_3,
                                 _LowerTract.Micro_Abs_Other, _LowerTract.Micro_Abs_Glycerol,
                                 _LowerTract.Total_EE_Absorbed, _LowerTract.Micro_Abs_TP, _LowerTract.Micro_Abs_CW, _LowerTract.Micro_Abs_NA, _LowerTract.Micro_Abs_CHO,
                                 _LowerTract.Micro_Abs_EE_w_FatModel, _LowerTract.Micro_Abs_Ash,
                                 _Rumen.Ash_Intake, _Rumen.EE_Intake, _Rumen.CHO_Intake, _Rumen.Protein_Intake,
                                 _Rumen.Ash_Degraded, _Rumen.EE_Degraded, _Rumen.CHO_Degraded, _Rumen.Protein_Degraded,
                                 _Rumen.RUCA1, _Rumen.RUCA2, _Rumen.RUCA3, _Rumen.RUCA4, _Rumen.RUCB1, _Rumen.RUCB2, _Rumen.RUCB3, _Rumen.RUCC, _Rumen.RUPA, _Rumen.RUPB1, _Rumen.RUPB2, _Rumen.RUPB3, _Rumen.RUPC,
                                 _Ash_Intake,
                                 _LowerTract.FID_RUCA1, _LowerTract.FID_RUCA2, _LowerTract.FID_RUCA3, _LowerTract.FID_RUCA4, _LowerTract.FID_RUCB1, _LowerTract.FID_RUCB2, _LowerTract.FID_RUCB3, _LowerTract.FID_RUCC, _LowerTract.FID_RUPA, _LowerTract.FID_RUPB1, _LowerTract.FID_RUPB2, _LowerTract.FID_RUPB3, _LowerTract.FID_RUPC,
                                 _LowerTract.FID_Ash,
                                 _LowerTract.EE_Escape, _LowerTract.EE_Absorbed,
                                 _Misc_Settings)
        Catch ex As System.ApplicationException
            Throw New System.ApplicationException("Error creating Fecal object:" & vbCrLf & vbTab & ex.Message, ex)
        End Try
        ' Everything after this point reads finished results from the three stage objects, and
        ' none of them is evaluated again in this method.
        _Fecal.Evaluate()

        'now figure available protein
        'convert intakes to g
        _ProteinIntake = _Total_CP_Intake * 1000.0!     'total crude protein input in g
        ' Multiplying by 1000 turns the kg intake totals into grams so they can be set against the
        ' gram fecal amounts. The protein balance uses the urea-free intake rather than
        ' _ProteinIntake.
        _UreaFree_ProteinIntake = _Total_UreaFree_CP_Intake * 1000.0! 'total urea free crude protein input in g
        _CHOIntake = _Total_CHO_Intake * 1000.0!  'total CHO in g
        _Fat_Intake = _Total_EE_Intake

        ' These are whole-diet fecal amounts. They are subtracted both from the whole-diet intakes
        ' here and from the non-calf intakes used for TDN below.
        _FecalProtein = _Fecal.TotalFecalProtein      'fecal protein in g
        _FecalCHO = _Fecal.TotalFecalCHO              'fecal CHO in g
        _FecalFat = _Fecal.TotalFecalFat              'fecal fat in g

        ' Each difference is intake minus fecal output. Nothing stops one going negative when
        ' fecal output is larger; only the combined TDN below is clamped.
        _ProteinDiff = _UreaFree_ProteinIntake - _FecalProtein 'digestable intake of protein in g
        _CHODiff = _CHOIntake - _FecalCHO              'digestable intake of CHO in g
        _FatDiff = _Fat_Intake - _FecalFat             'digestable intake of fat in g
        ' Fat is weighted by _Fat_TDN_Constant. The same factor is applied to the non-calf fat
        ' difference and, under the fat model, to absorbed and de novo fatty acids.
        _AdjustedFatDiff = _Fat_TDN_Constant * _FatDiff 'TDN from fat

        ' TDN uses the non-calf intake totals against the same fecal amounts as above. The calf
        ' digestible intakes enter energy separately, through TotalTDN_Calf, which is added only
        ' to _ME_Other.
        Dim ProteinDiff_NonCalf As Single = _Total_UreaFree_CP_Intake_NonCalf * 1000.0! - _FecalProtein 'digestable intake of protein in g
        Dim CHODiff_NonCalf As Single = _Total_CHO_Intake_NonCalf * 1000.0! - _FecalCHO 'digestable intake of CHO in g
        Dim AdjustedFatDiff_NonCalf As Single = _Fat_TDN_Constant * (_Total_EE_Intake_NonCalf - _FecalFat)

        ' Example: 2000 g digestible protein, 9000 g carbohydrate and 900 g weighted fat give
        ' 11900 g.
        _TotalAppTDN = ProteinDiff_NonCalf + CHODiff_NonCalf + AdjustedFatDiff_NonCalf 'total TDN in g, but do not allow TDN to be negative

        ' A negative sum becomes zero, so _perTotalAppTDN and _Total_DE_wo_FatModel are never
        ' negative. The individual protein, carbohydrate and fat differences are left as they are.
        If _TotalAppTDN < 0 Then
            _TotalAppTDN = 0.0!
        End If

        If _TotalDMFed > 0.0! Then
            ' Grams divided by 1000 and by kg DM give a fraction of DM: 11900 g over 20 kg gives
            ' 0.595. With no DM fed the value is set to 0, so the Single division never yields
            ' infinity or NaN here.
            _perTotalAppTDN = _TotalAppTDN / 1000.0! / _TotalDMFed 'convert g to kg, then per kg of DM
        Else
            _perTotalAppTDN = 0.0!
        End If

        If _TotalDMFed > 0.0! Then
            ' Each concentration is that nutrient's digestible grams taken to kg, times
            ' _DE_Constant, per kg DM. These use the whole-diet differences, while
            ' _Total_DE_wo_FatModel uses the non-calf TDN. When the fat model is on, all three are
            ' recomputed inside the branch below and replaced.
            _Protein_DE_Conc = _ProteinDiff / 1000.0! * _DE_Constant / _TotalDMFed
            _CHO_DE_Conc = _CHODiff / 1000.0! * _DE_Constant / _TotalDMFed
            _FA_DE_Conc = _AdjustedFatDiff / 1000.0! * _DE_Constant / _TotalDMFed
        Else
            _Protein_DE_Conc = 0.0!
            _CHO_DE_Conc = 0.0!
            _FA_DE_Conc = 0.0!
        End If

        _Total_DE_Conc = _Protein_DE_Conc + _CHO_DE_Conc + _FA_DE_Conc
        ' Left as a total rather than a per-kg value. The no-fat-model ME formula below divides it
        ' by _TotalDMFed itself, and _ME_Other scales it directly.
        _Total_DE_wo_FatModel = _TotalAppTDN / 1000.0! * _DE_Constant 'convert grams of TDN to kg

        Dim Fd_PrtAbs, Fd_CHO_Abs As Single
        ' With the fat model, the DE concentrations come from absorption rather than from apparent
        ' fecal differences. Protein is taken net of feed, microbial and endogenous fecal protein,
        ' fat from absorbed fatty acids, and carbohydrate from rumen-fermented plus intestinally
        ' absorbed carbohydrate.
        If _UseFatModel Then
            'new diff method
            Fd_PrtAbs = _Fecal.FeedFecalProtein + _Fecal.MicroFecalProtein + _Fecal.EndoFecalProtein
            ' intprot is the urea-free protein intake less the three fecal protein parts, in
            ' grams.
            Dim intprot As Single = _UreaFree_ProteinIntake - Fd_PrtAbs
            Dim tfat As Single = _Fat_TDN_Constant * _LowerTract.Total_Absorbed_FA
            Dim totdenovo As Single = _Rumen.Total_Denovo_C16_0 + _Rumen.Total_Denovo_C16_1 + _Rumen.Total_Denovo_C18_0 + _Rumen.Total_Denovo_Other
            Fd_CHO_Abs = _Fecal.FeedAbsCHO + _LowerTract.Micro_Abs_CHO
            ' totcho adds the rumen-fermentable carbohydrate, absorbed feed and microbial
            ' carbohydrate, and absorbed glycerol. It then subtracts the microbial carbohydrate
            ' leaving the rumen and the de novo fatty acid total weighted by _Fat_TDN_Constant.
            Dim totcho As Single = _Rumen.Total_FermentableCHO - Rumen.Micro_RE_CHO + Fd_CHO_Abs + _Fecal.Glycerol_Abs - (_Fat_TDN_Constant * totdenovo)
            Dim TDN As Single = (intprot + totcho + tfat) / 1000.0! / _TotalDMFed
            ' Same gram-to-kg conversion as the apparent-difference branch, but fed by intprot,
            ' totcho and tfat. Zero DM gives zeros.
            If _TotalDMFed > 0.0! Then
                _Protein_DE_Conc = intprot / 1000.0! * _DE_Constant / _TotalDMFed
                _CHO_DE_Conc = totcho / 1000.0! * _DE_Constant / _TotalDMFed
                _FA_DE_Conc = tfat / 1000.0! * _DE_Constant / _TotalDMFed
            Else
                _Protein_DE_Conc = 0.0!
                _CHO_DE_Conc = 0.0!
                _FA_DE_Conc = 0.0!
            End If
            ' _DietEEConc is a fraction of DM; it is multiplied by 100 to give a percent. At or
            ' below 0.05 the three DE concentrations are summed as they are. Above it, fat DE is
            ' weighted by 1.23 and, for lactating cows, 0.0046 per percentage point above 3 is
            ' added. The no-fat-model branch switches at 0.03 instead.
            If _DietEEConc <= 0.05 Then
                ' The dairy constant turns summed DE per kg into ME per kg. Then 0.45 is
                ' subtracted and the result is multiplied back by kg DM to give a total. Example:
                ' if the constant yields 2.7 per kg, 2.7 - 0.45 = 2.25, and times 20 kg gives 45.
                _ME_LactCows = CSng(((_ME_LactDairy_Constant * (_Protein_DE_Conc + _CHO_DE_Conc + _FA_DE_Conc)) - 0.45) * _TotalDMFed) 'this is for TDN provided below 1xmaint equation
                _ME_Other = _ME_LactNonDairy_Constant * (_Protein_DE_Conc + _CHO_DE_Conc + _FA_DE_Conc) * _TotalDMFed
            Else
                ' Example: _DietEEConc 0.06 gives 0.0046 × (6 - 3) = 0.0138 added per kg DM before
                ' the multiplication by _TotalDMFed. The 1.23 weight acts inside the constant's
                ' product, before 0.45 is subtracted.
                _ME_LactCows = CSng(((_ME_LactDairy_Constant * (_Protein_DE_Conc + _CHO_DE_Conc + 1.23 * _FA_DE_Conc) - 0.45) + (0.0046 * ((_DietEEConc * 100.0!) - 3.0!))) * _TotalDMFed) 'this is for TDN provided below 1xmaint equation
                ' _ME_Other gets the 1.23 fat weighting but neither the 0.45 subtraction nor the
                ' ether extract term.
                _ME_Other = CSng(_ME_LactNonDairy_Constant * (_Protein_DE_Conc + _CHO_DE_Conc + 1.23 * _FA_DE_Conc) * _TotalDMFed)
            End If
        Else
            ' Without the fat model, lactating-cow ME starts from the non-calf TDN-based DE total.
            ' That total is divided by kg DM, converted and adjusted per kg, then multiplied back,
            ' so zero DM skips the formula and gives 0.
            If _TotalDMFed > 0.0! Then
                If _DietEEConc <= 0.03 Then
                    _ME_LactCows = CSng(((_Total_DE_wo_FatModel / _TotalDMFed * _ME_LactDairy_Constant) - 0.45) * _TotalDMFed) 'this is for TDN provided below 1xmaint equation
                Else
                    ' Example: DE total 60 over 20 kg is 3.0 per kg. If the constant yields 2.7,
                    ' subtracting 0.45 and adding 0.0046 × (5 - 3) = 0.0092 at _DietEEConc 0.05
                    ' gives 2.2592 per kg, or 45.184 in total.
                    _ME_LactCows = CSng(((_Total_DE_wo_FatModel / _TotalDMFed * _ME_LactDairy_Constant) - 0.45 + (0.0046 * ((_DietEEConc * 100.0!) - 3.0!))) * _TotalDMFed) 'this is for TDN provided below 1xmaint equation
                End If
            Else
                _ME_LactCows = 0.0!
            End If
            ' Sits outside the DM check because it only scales the DE total by a constant; with
            ' zero DM it follows that total.
            _ME_Other = _ME_LactNonDairy_Constant * _Total_DE_wo_FatModel
        End If
        'also calculate Calf TDN from the pools
        Dim TotalTDN_Calf As Single = CSng((0.00395 * _Total_DigestibleIntake_Calf_CHO) + (0.0057 * _Total_DigestibleIntake_Calf_PRT) + (0.0092 * _Total_DigestibleIntake_Calf_EE))
        ' Calf TDN weights the calf digestible carbohydrate, protein and fat pools by 0.00395,
        ' 0.0057 and 0.0092, and calf ME is 0.96 of that. Example: 1000, 200 and 100 give 3.95 +
        ' 1.14 + 0.92 = 6.01, so 5.7696 is added.
        Dim Total_MetabEnergy_Calf As Single = CSng(0.96 * TotalTDN_Calf)
        ' Added before the concentrations and net energies are derived from _ME_Other. Every
        ' 'Other' value therefore includes calf ME, while the lactating-cow values never do.
        _ME_Other += Total_MetabEnergy_Calf

        ' The ME totals become per-kg-DM concentrations, which drive the cubic NEg and NEm
        ' formulas below. With zero DM both are 0.
        If _TotalDMFed > 0.0! Then
            _ME_LactCows_Conc = _ME_LactCows / _TotalDMFed 'in mcals /kg DM
            _ME_Other_Conc = _ME_Other / _TotalDMFed
        Else
            _ME_LactCows_Conc = 0.0!
            _ME_Other_Conc = 0.0!
        End If

        ' NEl is ME times _NE_Lact_Constant for both animal sets. Its concentration is the total
        ' over kg DM, or 0 when nothing is fed.
        _NEl_LactCows = _NE_Lact_Constant * _ME_LactCows
        If _TotalDMFed > 0.0! Then
            _NEl_LactCows_Conc = _NEl_LactCows / _TotalDMFed
        Else
            _NEl_LactCows_Conc = 0.0!
        End If

        _NEl_Other = _NE_Lact_Constant * _ME_Other
        If _TotalDMFed > 0.0! Then
            _NEl_Other_Conc = _NEl_Other / _TotalDMFed
        Else
            _NEl_Other_Conc = 0.0!
        End If

        ' NEg per kg is a cubic in ME per kg, and the total is that concentration times kg DM.
        ' Example at ME 2.5: 1.42 × 2.5 = 3.55, 0.174 × 6.25 = 1.0875 and 0.0122 × 15.625 ≈
        ' 0.1906, so 3.55 - 1.0875 + 0.1906 - 1.65 ≈ 1.003. At ME 0, as with no DM fed, the
        ' concentration is -1.65 while the total is 0.
        _NEg_LactCows_Conc = CSng((1.42 * _ME_LactCows_Conc) - (0.174 * Pow(_ME_LactCows_Conc, 2)) + (0.0122 * Pow(_ME_LactCows_Conc, 3)) - 1.65)
        _NEg_LactCows = _NEg_LactCows_Conc * _TotalDMFed
        _NEg_Other_Conc = CSng((1.42 * _ME_Other_Conc) - (0.174 * Pow(_ME_Other_Conc, 2)) + (0.0122 * Pow(_ME_Other_Conc, 3)) - 1.65)
        _NEg_Other = _NEg_Other_Conc * _TotalDMFed

        ' Same shape for NEm. At ME 2.5: 1.37 × 2.5 = 3.425, 0.138 × 6.25 = 0.8625 and 0.0105 ×
        ' 15.625 ≈ 0.1641, giving 3.425 - 0.8625 + 0.1641 - 1.12 ≈ 1.607. At ME 0 it is -1.12.
        _NEm_LactCows_Conc = CSng((1.37 * _ME_LactCows_Conc) - (0.138 * Pow(_ME_LactCows_Conc, 2)) + (0.0105 * Pow(_ME_LactCows_Conc, 3)) - 1.12)
        _NEm_LactCows = _NEm_LactCows_Conc * _TotalDMFed
        _NEm_Other_Conc = CSng((1.37 * _ME_Other_Conc) - (0.138 * Pow(_ME_Other_Conc, 2)) + (0.0105 * Pow(_ME_Other_Conc, 3)) - 1.12)
        _NEm_Other = _NEm_Other_Conc * _TotalDMFed

        ' Only the exact text 'Lactating Dairy Cow' selects the lactating-cow set; every other
        ' animal type reports the 'Other' set. Max clamps each published total and concentration
        ' at zero, so values such as the -1.65 NEg at zero ME never reach the outputs, though the
        ' intermediate fields keep them.
        If _AnimalType = "Lactating Dairy Cow" Then
            _Total_ME = Max(_ME_LactCows, 0.0!)
            _Total_NEl = Max(_NEl_LactCows, 0.0!)
            _Total_NEg = Max(_NEg_LactCows, 0.0!)
            _Total_NEm = Max(_NEm_LactCows, 0.0!)

            _ME_Conc = Max(_ME_LactCows_Conc, 0.0!)
            _NEl_Conc = Max(_NEl_LactCows_Conc, 0.0!)
            _NEg_Conc = Max(_NEg_LactCows_Conc, 0.0!)
            _NEm_Conc = Max(_NEm_LactCows_Conc, 0.0!)
        Else
            _Total_ME = Max(_ME_Other, 0.0!)
            _Total_NEl = Max(_NEl_Other, 0.0!)
            _Total_NEg = Max(_NEg_Other, 0.0!)
            _Total_NEm = Max(_NEm_Other, 0.0!)

            _ME_Conc = Max(_ME_Other_Conc, 0.0!)
            _NEl_Conc = Max(_NEl_Other_Conc, 0.0!)
            _NEg_Conc = Max(_NEg_Other_Conc, 0.0!)
            _NEm_Conc = Max(_NEm_Other_Conc, 0.0!)
        End If

        'METABOLIZABLE PROTEIN
        _MP_Feed = 0.0!
        ' One pass over the feeds fills four per-feed dictionaries and sums feed metabolizable
        ' protein into _MP_Feed, which is reset just above. Each value is looked up by the feed's
        ' ID on the rumen and lower-tract objects and in _CP_Intake, so every feed in
        ' _SingletonFeeds needs an entry in each of them.
        For Each kvp As KeyValuePair(Of String, clsFeed) In _SingletonFeeds
            Dim FeedID As String = kvp.Value.ID
            Dim r1 As Single = _Rumen.RUPA(FeedID)
            Dim r2 As Single = _Rumen.RUPB1(FeedID)
            Dim r3 As Single = _Rumen.RUPB2(FeedID)
            Dim r4 As Single = _Rumen.RUPB3(FeedID)
            Dim r5 As Single = _Rumen.RUPC(FeedID)
            Dim r6 As Single = _LowerTract.FID_RUPA(FeedID)
            Dim r7 As Single = _LowerTract.FID_RUPB1(FeedID)
            Dim r8 As Single = _LowerTract.FID_RUPB2(FeedID)
            Dim r9 As Single = _LowerTract.FID_RUPB3(FeedID)
            Dim r10 As Single = _LowerTract.FID_RUPC(FeedID)
            Dim TotRUP_g As Single
            Dim per_RUP_of_CP As Single, RDP_g As Single
            Dim MP_FeedID As Single
            ' A feed with zero CP intake gets a zero RUP share, RUP and RDP, which avoids the
            ' division. Its MP is still summed from the lower-tract values.
            If _CP_Intake.Item(FeedID) = 0 Then
                per_RUP_of_CP = 0.0!
                TotRUP_g = 0.0!
                RDP_g = 0.0!
            Else
                ' CP intake is in kg, so it is multiplied by 1000 to match the gram RUP fractions.
                ' Example: RUP fractions totalling 600 g from 2 kg CP give a share of 0.3 and an
                ' RDP of 1400 g.
                per_RUP_of_CP = (r1 + r2 + r3 + r4 + r5) / (_CP_Intake.Item(FeedID) * 1000)
                TotRUP_g = r1 + r2 + r3 + r4 + r5
                RDP_g = (_CP_Intake.Item(FeedID) * 1000) - (r1 + r2 + r3 + r4 + r5)
            End If
            ' Feed MP is the sum of the lower-tract FID values for the B1, B2, B3 and C RUP
            ' fractions.
            MP_FeedID = r7 + r8 + r9 + r10

            ' Each feed's MP goes both into _MP_Feed and into _MP, so the per-feed entries add up
            ' to the feed total.
            _MP_Feed += MP_FeedID
            _RUP.Item(FeedID) = per_RUP_of_CP
            _RUP_g.Item(FeedID) = TotRUP_g
            _RDP_g.Item(FeedID) = RDP_g
            _MP.Item(FeedID) = MP_FeedID
        Next

        ' Diet-level RUP uses the rumen's own totals rather than summing the per-feed values from
        ' the loop above.
        Dim fRUPA As Single = _Rumen.TotalRUPA
        Dim fRUPB1 As Single = _Rumen.TotalRUPB1
        Dim fRUPB2 As Single = _Rumen.TotalRUPB2
        Dim fRUPB3 As Single = _Rumen.TotalRUPB3
        Dim fRUPC As Single = _Rumen.TotalRUPC

        ' Example: 1200 g RUP against 3.2 kg CP gives 0.375 of CP. With 20 kg DM it is 1200 /
        ' 20000 = 0.06 of DM. Zero CP or zero DM gives 0.
        If _Total_CP_Intake > 0.0! Then
            _per_RUP_of_CP = (fRUPA + fRUPB1 + fRUPB2 + fRUPB3 + fRUPC) / (_Total_CP_Intake * 1000.0!)
        Else
            _per_RUP_of_CP = 0.0!
        End If
        If _TotalDMFed > 0.0! Then
            _per_RUP_of_DM = (fRUPA + fRUPB1 + fRUPB2 + fRUPB3 + fRUPC) / (_TotalDMFed * 1000.0!)
        Else
            _per_RUP_of_DM = 0.0!
        End If

        ' The RDP share is the complement of the RUP share, and its DM share scales it by the
        ' diet's CP fraction. Continuing the example, 1 - 0.375 = 0.625 and 0.625 × 3.2 / 20 =
        ' 0.1. With no CP intake the RDP share is 1, but its DM share is still 0 because CP over
        ' DM is 0.
        _per_RDP_of_CP = 1.0! - _per_RUP_of_CP
        If _TotalDMFed > 0.0! Then
            _per_RDP_of_DM = _per_RDP_of_CP * (_Total_CP_Intake / _TotalDMFed)
        Else
            _per_RDP_of_DM = 0.0!
        End If

        ' Both in grams: _Total_RUP from the rumen pools, _Total_RDP as a fraction of DM times kg DM.
        ' For example, 0.104 × 20 × 1000 = 2080 g.
        _Total_RUP = fRUPA + fRUPB1 + fRUPB2 + fRUPB3 + fRUPC
        _Total_RDP = _per_RDP_of_DM * _TotalDMFed * 1000

        ' Microbial MP is the microbial true protein absorbed in the lower tract. Whenever the
        ' total is positive, the two shares below sum to 1.
        _MP_Bact = _LowerTract.Micro_Abs_TP
        _MP_Total = _MP_Feed + _MP_Bact 'grams

        If _MP_Total > 0.0! Then
            _per_MP_Feed = _MP_Feed / _MP_Total
            _per_MP_Bact = _MP_Bact / _MP_Total
        Else
            _per_MP_Feed = 0.0!
            _per_MP_Bact = 0.0!
        End If

        ' The loop runs over indices 0 to 9, so _AA_to_MP, _AA_to_EAA, AA_Abs and AA_Flow must
        ' each hold at least ten entries. Each absorbed amino acid is a percent of total MP, and
        ' each flow a percent of the lower tract's total amino acid flow; a zero divisor gives 0.
        ' Example: 150 g against 2500 g MP gives 6.
        For ia As Integer = 0 To 9
            If _MP_Total > 0.0! Then
                _AA_to_MP(ia) = 100.0! * (_LowerTract.AA_Abs(ia) / _MP_Total)
            Else
                _AA_to_MP(ia) = 0.0!
            End If

            If _LowerTract.AA_Total_Flow > 0.0! Then
                _AA_to_EAA(ia) = 100.0! * (_LowerTract.AA_Flow(ia) / _LowerTract.AA_Total_Flow)
            Else
                _AA_to_EAA(ia) = 0.0!
            End If
        Next

        'MINERALS, VITAMINS, ADDITIVES AND MYCOTOXINS
        _Ca_Added = 0.0!
        ' Every accumulator here is zeroed before the feed loop because the loop only adds to
        ' them, so a second Evaluate call would otherwise double the totals. A new accumulator
        ' needs both a reset here and an addition in the loop.
        _P_Added = 0.0!
        _Mg_Added = 0.0!
        _K_Added = 0.0!
        _S_Added = 0.0!
        _Na_Added = 0.0!
        _Cl_Added = 0.0!
        _Fe_Added = 0.0!
        _Zn_Added = 0.0!
        _Cu_Added = 0.0!
        _Mn_Added = 0.0!
        _Se_Added = 0.0!
        _Co_Added = 0.0!
        _I_Added = 0.0!
        _VitA_Added = 0.0!
        _VitD_Added = 0.0!
        _VitE_Added = 0.0!

        _Ca_Total = 0.0!
        _P_Total = 0.0!
        _Mg_Total = 0.0!
        _K_Total = 0.0!
        _S_Total = 0.0!
        _Na_Total = 0.0!
        _Cl_Total = 0.0!
        _Fe_Total = 0.0!
        _Zn_Total = 0.0!
        _Cu_Total = 0.0!
        _Mn_Total = 0.0!
        _Se_Total = 0.0!
        _Co_Total = 0.0!
        _I_Total = 0.0!
        _VitA_Total = 0.0!
        _VitD_Total = 0.0!
        _VitE_Total = 0.0!

        _Ca_Total_Avail = 0.0!
        _P_Total_Avail = 0.0!
        _Mg_Total_Avail = 0.0!
        _K_Total_Avail = 0.0!
        _S_Total_Avail = 0.0!
        _Na_Total_Avail = 0.0!
        _Cl_Total_Avail = 0.0!
        _Fe_Total_Avail = 0.0!
        _Zn_Total_Avail = 0.0!
        _Cu_Total_Avail = 0.0!
        _Mn_Total_Avail = 0.0!
        _Se_Total_Avail = 0.0!
        _Co_Total_Avail = 0.0!
        _I_Total_Avail = 0.0!
        _VitA_Total_Avail = 0.0!
        _VitD_Total_Avail = 0.0!
        _VitE_Total_Avail = 0.0!

        _Monensin_Total = 0.0!
        _Lasalocid_Total = 0.0!
        _Decoquinate_Total = 0.0!
        _Yeast_Total = 0.0!
        _Beta_Agonist_Total = 0.0!
        _Virginiamycin_Total = 0.0!
        _Aureomycin_Total = 0.0!
        _Chlortetracycline_Total = 0.0!
        _Oxytetracycline_Total = 0.0!
        _Salinomycin_Total = 0.0!
        _Zinc_Bacitracin_Total = 0.0!
        _Enzymes_Total = 0.0!
        _Toxin_Binders_Total = 0.0!
        _Flavor_Total = 0.0!
        _Amprolium_Total = 0.0!
        _Bambermycin_Total = 0.0!
        _Fenbendazole_Total = 0.0!
        _MGA_Total = 0.0!
        _Neomycin_Base_Total = 0.0!
        _Rabon_Total = 0.0!
        _Rumatel_Total = 0.0!
        _Tylosin_Total = 0.0!
        _Tilmicosin_Total = 0.0!
        _EDDI_Total = 0.0!
        _Altosid_Total = 0.0!
        _Clarifly_Total = 0.0!
        _Zilpaterol_Total = 0.0!
        _Niacin_Added = 0.0!
        _Biotin_Added = 0.0!
        _Choline_Added = 0.0!
        _Chromium_Added = 0.0!
        _Niacin_Total = 0.0!
        _Biotin_Total = 0.0!
        _Choline_Total = 0.0!
        _Chromium_Total = 0.0!
        _Org_Chromium_Total = 0.0!
        _Org_Zinc_Total = 0.0!
        _Org_Copper_Total = 0.0!
        _Org_Manganese_Total = 0.0!
        _Org_Selenium_Total = 0.0!
        _Org_Cobalt_Total = 0.0!
        _Salt_Total = 0.0!
        _Organic_Fe_Total = 0.0!
        _Carotene_Total = 0.0!
        _Beta_Carotene_Total = 0.0!
        _Thiamine_Total = 0.0!
        _Natural_Vit_E_Total = 0.0!
        _Molybdenum_Total = 0.0!
        _Total_Inputted_RUP = 0.0!
        _Total_Inputted_RDP = 0.0!
        _Urea_Total = 0.0!
        _Vegetable_Fat_Total = 0.0!
        _Animal_Protein_Total = 0.0!
        _Inputted_NEg_Total = 0.0!
        _Inputted_NEm_Total = 0.0!
        _Inputted_NEl_Total = 0.0!
        _Inputted_TDN_Total = 0.0!
        _Aflatoxin_B1_Total = 0.0!
        _Aflatoxin_B2_Total = 0.0!
        _Aflatoxin_G1_Total = 0.0!
        _Aflatoxin_G2_Total = 0.0!
        _Vomitoxin_Total = 0.0!
        _DON_3_Acetyl_Total = 0.0!
        _DON_15_Acetyl_Total = 0.0!
        _Zearalenone_Total = 0.0!
        _Ochratoxin_Total = 0.0!
        _T2_Total = 0.0!
        _Fumonisin_B1_Total = 0.0!
        _Fumonisin_B2_Total = 0.0!
        _Fumonisin_B3_Total = 0.0!
        _Mold_Total = 0.0!
        _Ergot_Total = 0.0!
        _Slaframine_Total = 0.0!
        _Patulin_Total = 0.0!
        _Citrinin_Total = 0.0!
        _P_Avail_Inputted_Total = 0.0!
        _uNDF_Total = 0.0!
        _dNDF_x_Total = 0.0!
        _dStarch2_Total = 0.0!
        _dStarch7_Total = 0.0!
        _dNDF_12HR_Total = 0.0!
        _dNDF_30HR_Total = 0.0!
        _dNDF_72HR_Total = 0.0!
        _dNDF_120HR_Total = 0.0!
        _dNDF_240HR_Total = 0.0!
        _uNDF_12HR_Total = 0.0!
        _uNDF_30HR_Total = 0.0!
        _uNDF_72HR_Total = 0.0!
        _uNDF_120HR_Total = 0.0!
        _uNDF_240HR_Total = 0.0!
        _TSI_Total = 0.0!
        _Gosypol_Total = 0.0!
        _DHA_Total = 0.0!
        _EPA_Total = 0.0!
        _DPA_Total = 0.0!

        Dim AsFedTotal As Single = 0.0!
        ' Second pass over the feeds. Per-feed amounts go into dictionaries keyed by feed ID, and
        ' the same amounts are added to the diet totals.
        For Each kvp As KeyValuePair(Of String, clsFeed) In _SingletonFeeds
            Dim Feed As clsFeed = kvp.Value
            Dim FeedID As String = Feed.ID
            ' The feed's DM intake, in the same units as _TotalDMFed. Every amount in this loop
            ' scales with it.
            Dim FeedDMFed As Single = CSng(_DMFed.Item(FeedID))
            ' Dividing by the DM fraction gives as-fed weight: 10 kg DM of a 40% DM feed is 25 kg
            ' as fed. With a DM of 0 the Single division gives infinity or NaN rather than
            ' throwing.
            AsFedTotal += FeedDMFed / (Feed.DM / 100.0!)

            'amounts fed of each feed
            _Ca.Item(FeedID) = Feed.Ca / 100.0! * FeedDMFed * 1000.0!
            ' Macro minerals, like Ca above, are a percent of DM, so percent / 100 × DM × 1000
            ' gives grams: 0.8% of 10 kg DM is 80 g. The diet percentages later reverse this by
            ' dividing by DM × 1000 and multiplying by 100.
            _P.Item(FeedID) = Feed.P / 100.0! * FeedDMFed * 1000.0!
            _Mg.Item(FeedID) = Feed.Mg / 100.0! * FeedDMFed * 1000.0!
            _K.Item(FeedID) = Feed.K / 100.0! * FeedDMFed * 1000.0!
            _S.Item(FeedID) = Feed.S / 100.0! * FeedDMFed * 1000.0!
            _Na.Item(FeedID) = Feed.Na / 100.0! * FeedDMFed * 1000.0!
            _Cl.Item(FeedID) = Feed.Cl / 100.0! * FeedDMFed * 1000.0!
            ' Trace minerals and vitamins are per-unit-DM concentrations multiplied by DM with no
            ' extra scaling: 50 per kg in 10 kg gives 500. Dividing the total by _TotalDMFed later
            ' gives back the diet concentration.
            _Fe.Item(FeedID) = Feed.Fe * FeedDMFed
            _Zn.Item(FeedID) = Feed.Zn * FeedDMFed
            _Cu.Item(FeedID) = Feed.Cu * FeedDMFed
            _Mn.Item(FeedID) = Feed.Mn * FeedDMFed
            _Se.Item(FeedID) = Feed.Se * FeedDMFed
            _Co.Item(FeedID) = Feed.Co * FeedDMFed
            _I.Item(FeedID) = Feed.I * FeedDMFed
            _VitA.Item(FeedID) = Feed.VitA * FeedDMFed
            _VitD.Item(FeedID) = Feed.VitD * FeedDMFed
            _VitE.Item(FeedID) = Feed.VitE * FeedDMFed
            ' Each additive keeps its own scale: plain concentration × DM, percent / 100 × DM, or
            ' extra factors of 1000 or 1000 × 1000. Example: Amprolium at 0.01 percent in 10 kg DM
            ' gives 0.0001 × 10 × 1,000,000 = 1000. Changing a factor here needs the same change
            ' in the matching total further down.
            _Monensin.Item(FeedID) = Feed.Monensin * FeedDMFed
            _Lasalocid.Item(FeedID) = Feed.Lasalocid * FeedDMFed
            _Decoquinate.Item(FeedID) = Feed.Decoquinate * FeedDMFed
            _Yeast.Item(FeedID) = Feed.Yeast * FeedDMFed
            _Beta_Agonist.Item(FeedID) = Feed.Beta_Agonist * FeedDMFed
            _Virginiamycin.Item(FeedID) = Feed.Virginiamycin * FeedDMFed
            _Aureomycin.Item(FeedID) = Feed.Aureomycin * FeedDMFed
            _Chlortetracycline.Item(FeedID) = Feed.Chlortetracycline * FeedDMFed
            _Oxytetracycline.Item(FeedID) = Feed.Oxytetracycline * FeedDMFed
            _Salinomycin.Item(FeedID) = Feed.Salinomycin * FeedDMFed
            _Zinc_Bacitracin.Item(FeedID) = Feed.Zinc_Bacitracin * FeedDMFed
            _Enzymes.Item(FeedID) = Feed.Enzymes * FeedDMFed
            _Toxin_Binders.Item(FeedID) = Feed.Toxin_Binders * FeedDMFed
            _Flavor.Item(FeedID) = Feed.Flavor / 100.0! * FeedDMFed
            _Amprolium.Item(FeedID) = Feed.Amprolium / 100.0! * FeedDMFed * 1000.0! * 1000.0!
            _Bambermycin.Item(FeedID) = Feed.Bambermycin * FeedDMFed * 1000.0!
            _Fenbendazole.Item(FeedID) = Feed.Fenbendazole / 100.0! * FeedDMFed * 1000.0! * 1000.0!
            _MGA.Item(FeedID) = Feed.MGA * FeedDMFed
            _Neomycin_Base.Item(FeedID) = Feed.Neomycin_Base * FeedDMFed * 1000.0!
            _Rabon.Item(FeedID) = Feed.Rabon / 100.0! * FeedDMFed * 1000.0! * 1000.0!
            _Rumatel.Item(FeedID) = Feed.Rumatel / 100.0! * FeedDMFed * 1000.0! * 1000.0!
            _Tylosin.Item(FeedID) = Feed.Tylosin * FeedDMFed * 1000.0!
            _Tilmicosin.Item(FeedID) = Feed.Tilmicosin * FeedDMFed * 1000.0!
            _EDDI.Item(FeedID) = Feed.EDDI * FeedDMFed * 1000.0!
            _Altosid.Item(FeedID) = Feed.Altosid / 100.0! * FeedDMFed * 1000.0! * 1000.0!
            _Clarifly.Item(FeedID) = Feed.Clarifly / 100.0! * FeedDMFed * 1000.0! * 1000.0!
            _Zilpaterol.Item(FeedID) = Feed.Zilpaterol * FeedDMFed * 1000.0!
            _Niacin.Item(FeedID) = Feed.Niacin / 100.0! * FeedDMFed
            _Biotin.Item(FeedID) = Feed.Biotin * FeedDMFed
            _Choline.Item(FeedID) = Feed.Choline * FeedDMFed
            _Chromium.Item(FeedID) = Feed.Chromium * FeedDMFed
            ' Organic shares are percentages of the feed's own mineral. Example: 20% organic zinc
            ' in a feed with 50 zinc per unit DM, fed at 10 kg, gives 0.2 × 50 × 10 = 100, part of
            ' that feed's _Zn entry of 500.
            _Org_Chromium.Item(FeedID) = Feed.Org_Chromium / 100.0! * Feed.Chromium * FeedDMFed
            _Org_Zinc.Item(FeedID) = Feed.Org_Zinc / 100.0! * Feed.Zn * FeedDMFed
            _Org_Copper.Item(FeedID) = Feed.Org_Copper / 100.0! * Feed.Cu * FeedDMFed
            _Org_Manganese.Item(FeedID) = Feed.Org_Manganese / 100.0! * Feed.Mn * FeedDMFed
            _Org_Selenium.Item(FeedID) = Feed.Org_Selenium / 100.0! * Feed.Se * FeedDMFed
            _Org_Cobalt.Item(FeedID) = Feed.Org_Cobalt / 100.0! * Feed.Co * FeedDMFed
            _Salt.Item(FeedID) = Feed.Salt / 100.0! * FeedDMFed * 1000.0!
            _Organic_Fe.Item(FeedID) = Feed.Organic_Fe / 100.0! * Feed.Fe * FeedDMFed
            _Carotene.Item(FeedID) = Feed.Carotene / 100.0! * FeedDMFed
            _Beta_Carotene.Item(FeedID) = Feed.Beta_Carotene / 100.0! * FeedDMFed * 1000.0! * 1000.0!
            _Thiamine.Item(FeedID) = Feed.Thiamine / 100.0! * FeedDMFed * 1000.0! * 1000.0!
            _Natural_Vit_E.Item(FeedID) = Feed.Natural_Vit_E / 100.0! * Feed.VitE * FeedDMFed
            _Molybdenum.Item(FeedID) = Feed.Molybdenum / 100.0! * FeedDMFed
            ' Inputted RUP is a percent of DM, and inputted RDP is CP minus that RUP, both in
            ' grams. CP 16 and RUP 6 percent on 10 kg give 600 g and 1000 g. These come from feed
            ' inputs, unlike the rumen-modelled _RUP_g and _RDP_g above.
            _RUP_Inputted.Item(FeedID) = Feed.Inputted_RUP / 100.0! * FeedDMFed * 1000.0!
            _RDP_Inputted.Item(FeedID) = (Feed.CP - Feed.Inputted_RUP) / 100.0! * FeedDMFed * 1000.0!
            _Urea.Item(FeedID) = Feed.Urea / 100.0! * FeedDMFed * 1000.0!
            ' Vegetable fat and animal protein are percentages of the feed's EE and CP, not of DM.
            ' Example: 50% of a 6% EE feed on 10 kg gives 0.5 × 0.06 × 10 × 1000 = 300 g.
            _Vegetable_Fat.Item(FeedID) = Feed.Vegetable_Fat / 100.0! * (Feed.EE / 100.0!) * FeedDMFed * 1000.0!
            _Animal_Protein.Item(FeedID) = Feed.Animal_Protein / 100.0! * (Feed.CP / 100.0!) * FeedDMFed * 1000.0!
            _Inputted_NEg.Item(FeedID) = Feed.Inputted_NEg * FeedDMFed
            _Inputted_NEm.Item(FeedID) = Feed.Inputted_NEm * FeedDMFed
            ' The feed's NEl_3X value is divided by 3 before scaling by DM.
            _Inputted_NEl.Item(FeedID) = Feed.NEl_3X / 3.0! * FeedDMFed
            _Inputted_TDN.Item(FeedID) = Feed.Inputted_TDN / 100.0! * FeedDMFed * 1000.0!
            ' Aflatoxins and vomitoxin are divided by 1000 after scaling by DM. The other named
            ' toxins are concentration × DM, and mold uses DM × 1000.
            _Aflatoxin_B1.Item(FeedID) = Feed.Aflatoxin_B1 * FeedDMFed / 1000.0!
            _Aflatoxin_B2.Item(FeedID) = Feed.Aflatoxin_B2 * FeedDMFed / 1000.0!
            _Aflatoxin_G1.Item(FeedID) = Feed.Aflatoxin_G1 * FeedDMFed / 1000.0!
            _Aflatoxin_G2.Item(FeedID) = Feed.Aflatoxin_G2 * FeedDMFed / 1000.0!
            _Vomitoxin.Item(FeedID) = Feed.Vomitoxin * FeedDMFed / 1000.0!
            _DON_3_Acetyl.Item(FeedID) = Feed.DON_3_Acetyl * FeedDMFed
            _DON_15_Acetyl.Item(FeedID) = Feed.DON_15_Acetyl * FeedDMFed
            _Zearalenone.Item(FeedID) = Feed.Zearalenone * FeedDMFed
            _Ochratoxin.Item(FeedID) = Feed.Ochratoxin * FeedDMFed
            _T2.Item(FeedID) = Feed.T2 * FeedDMFed
            _Fumonisin_B1.Item(FeedID) = Feed.Fumonisin_B1 * FeedDMFed
            _Fumonisin_B2.Item(FeedID) = Feed.Fumonisin_B2 * FeedDMFed
            _Fumonisin_B3.Item(FeedID) = Feed.Fumonisin_B3 * FeedDMFed
            _Ergot.Item(FeedID) = Feed.Ergot * FeedDMFed
            _Slaframine.Item(FeedID) = Feed.Slaframine * FeedDMFed
            _Patulin.Item(FeedID) = Feed.Patulin * FeedDMFed
            _Citrinin.Item(FeedID) = Feed.Citrinin * FeedDMFed
            _Mold.Item(FeedID) = Feed.Mold * (FeedDMFed * 1000.0!)
            _P_Avail_Inputted.Item(FeedID) = Feed.P_Avail / 100.0! * FeedDMFed * 1000.0!
            _uNDF.Item(FeedID) = Feed.uNDF / 100.0! * FeedDMFed * 1000.0!
            ' Digestible NDF and starch are percentages of the feed's NDF or starch, so two
            ' percentages are nested. Example: 60% dNDF of a 40% NDF feed on 10 kg gives 0.6 × 0.4
            ' × 10 × 1000 = 2400 g.
            _dNDF_x.Item(FeedID) = Feed.dNDF_x / 100.0! * (Feed.NDF / 100.0!) * FeedDMFed * 1000.0!
            _dStarch2.Item(FeedID) = Feed.dStarch2 / 100.0! * (Feed.Starch / 100.0!) * FeedDMFed * 1000.0!
            _dStarch7.Item(FeedID) = Feed.dStarch7 / 100.0! * (Feed.Starch / 100.0!) * FeedDMFed * 1000.0!
            _dNDF_12HR.Item(FeedID) = Feed.dNDF_12HR / 100.0! * (Feed.NDF / 100.0!) * FeedDMFed * 1000.0!
            _dNDF_30HR.Item(FeedID) = Feed.dNDF_30HR / 100.0! * (Feed.NDF / 100.0!) * FeedDMFed * 1000.0!
            _dNDF_72HR.Item(FeedID) = Feed.dNDF_72HR / 100.0! * (Feed.NDF / 100.0!) * FeedDMFed * 1000.0!
            _dNDF_120HR.Item(FeedID) = Feed.dNDF_120HR / 100.0! * (Feed.NDF / 100.0!) * FeedDMFed * 1000.0!
            _dNDF_240HR.Item(FeedID) = Feed.dNDF_240HR / 100.0! * (Feed.NDF / 100.0!) * FeedDMFed * 1000.0!
            _TSI.Item(FeedID) = Feed.TSI / 100.0! * FeedDMFed * 1000.0!
            _Gosypol.Item(FeedID) = Feed.Gosypol / 100.0! * FeedDMFed * 1000.0! * 1000.0!
            ' DHA, EPA and DPA are percentages of total fatty acids, scaled by the feed's TFA_DM
            ' percent of DM.
            _DHA.Item(FeedID) = Feed.DHA / 100.0! * (Feed.TFA_DM / 100.0!) * FeedDMFed * 1000.0!
            _EPA.Item(FeedID) = Feed.EPA / 100.0! * (Feed.TFA_DM / 100.0!) * FeedDMFed * 1000.0!
            _DPA.Item(FeedID) = Feed.DPA / 100.0! * (Feed.TFA_DM / 100.0!) * FeedDMFed * 1000.0!

            'diet totals
            _Monensin_Total += Feed.Monensin * FeedDMFed
            _Lasalocid_Total += Feed.Lasalocid * FeedDMFed
            _Decoquinate_Total += Feed.Decoquinate * FeedDMFed
            _Yeast_Total += Feed.Yeast * FeedDMFed
            _Beta_Agonist_Total += Feed.Beta_Agonist * FeedDMFed
            _Virginiamycin_Total += Feed.Virginiamycin * FeedDMFed
            _Aureomycin_Total += Feed.Aureomycin * FeedDMFed
            _Chlortetracycline_Total += Feed.Chlortetracycline * FeedDMFed
            _Oxytetracycline_Total += Feed.Oxytetracycline * FeedDMFed
            _Salinomycin_Total += Feed.Salinomycin * FeedDMFed
            _Zinc_Bacitracin_Total += Feed.Zinc_Bacitracin * FeedDMFed
            _Enzymes_Total += Feed.Enzymes * FeedDMFed
            _Toxin_Binders_Total += Feed.Toxin_Binders * FeedDMFed
            _Flavor_Total += Feed.Flavor / 100.0! * FeedDMFed
            _Amprolium_Total += Feed.Amprolium / 100.0! * FeedDMFed * 1000.0! * 1000.0!
            _Bambermycin_Total += Feed.Bambermycin * FeedDMFed * 1000.0!
            _Fenbendazole_Total += Feed.Fenbendazole / 100.0! * FeedDMFed * 1000.0! * 1000.0!
            _MGA_Total += Feed.MGA * FeedDMFed
            _Neomycin_Base_Total += Feed.Neomycin_Base * FeedDMFed * 1000.0!
            _Rabon_Total += Feed.Rabon / 100.0! * FeedDMFed * 1000.0! * 1000.0!
            _Rumatel_Total += Feed.Rumatel / 100.0! * FeedDMFed * 1000.0! * 1000.0!
            _Tylosin_Total += Feed.Tylosin * FeedDMFed * 1000.0!
            _Tilmicosin_Total += Feed.Tilmicosin * FeedDMFed * 1000.0!
            _EDDI_Total += Feed.EDDI * FeedDMFed * 1000.0!
            _Altosid_Total += Feed.Altosid / 100.0! * FeedDMFed * 1000.0! * 1000.0!
            _Clarifly_Total += Feed.Clarifly / 100.0! * FeedDMFed * 1000.0! * 1000.0!
            _Zilpaterol_Total += Feed.Zilpaterol * FeedDMFed * 1000.0!
            _Niacin_Total += Feed.Niacin / 100.0! * FeedDMFed
            _Biotin_Total += Feed.Biotin * FeedDMFed
            _Choline_Total += Feed.Choline * FeedDMFed
            _Chromium_Total += Feed.Chromium * FeedDMFed
            _Org_Chromium_Total += Feed.Org_Chromium / 100.0! * Feed.Chromium * FeedDMFed
            _Org_Zinc_Total += Feed.Org_Zinc / 100.0! * Feed.Zn * FeedDMFed
            _Org_Copper_Total += Feed.Org_Copper / 100.0! * Feed.Cu * FeedDMFed
            _Org_Manganese_Total += Feed.Org_Manganese / 100.0! * Feed.Mn * FeedDMFed
            _Org_Selenium_Total += Feed.Org_Selenium / 100.0! * Feed.Se * FeedDMFed
            _Org_Cobalt_Total += Feed.Org_Cobalt / 100.0! * Feed.Co * FeedDMFed
            _Salt_Total += Feed.Salt / 100.0! * FeedDMFed * 1000.0!
            _Organic_Fe_Total += Feed.Organic_Fe / 100.0! * Feed.Fe * FeedDMFed
            _Carotene_Total += Feed.Carotene / 100.0! * FeedDMFed
            _Beta_Carotene_Total += Feed.Beta_Carotene / 100.0! * FeedDMFed * 1000.0! * 1000.0!
            _Thiamine_Total += Feed.Thiamine / 100.0! * FeedDMFed * 1000.0! * 1000.0!
            _Natural_Vit_E_Total += Feed.Natural_Vit_E / 100.0! * Feed.VitE * FeedDMFed
            _Molybdenum_Total += Feed.Molybdenum / 100.0! * FeedDMFed
            _Total_Inputted_RUP += Feed.Inputted_RUP / 100.0! * FeedDMFed * 1000.0!
            _Total_Inputted_RDP += (Feed.CP - Feed.Inputted_RUP) / 100.0! * FeedDMFed * 1000.0!
            _Urea_Total += Feed.Urea / 100.0! * FeedDMFed * 1000.0!
            _Vegetable_Fat_Total += Feed.Vegetable_Fat / 100.0! * (Feed.EE / 100.0!) * FeedDMFed * 1000.0!
            _Animal_Protein_Total += Feed.Animal_Protein / 100.0! * (Feed.CP / 100.0!) * FeedDMFed * 1000.0!
            _Inputted_NEg_Total += Feed.Inputted_NEg * FeedDMFed
            _Inputted_NEm_Total += Feed.Inputted_NEm * FeedDMFed
            _Inputted_NEl_Total += Feed.NEl_3X / 3.0! * FeedDMFed
            _Inputted_TDN_Total += Feed.Inputted_TDN / 100.0! * FeedDMFed * 1000.0!
            _Aflatoxin_B1_Total += Feed.Aflatoxin_B1 * FeedDMFed / 1000.0!
            _Aflatoxin_B2_Total += Feed.Aflatoxin_B2 * FeedDMFed / 1000.0!
            _Aflatoxin_G1_Total += Feed.Aflatoxin_G1 * FeedDMFed / 1000.0!
            _Aflatoxin_G2_Total += Feed.Aflatoxin_G2 * FeedDMFed / 1000.0!
            _Vomitoxin_Total += Feed.Vomitoxin * FeedDMFed / 1000.0!
            _DON_3_Acetyl_Total += Feed.DON_3_Acetyl * FeedDMFed
            _DON_15_Acetyl_Total += Feed.DON_15_Acetyl * FeedDMFed
            _Zearalenone_Total += Feed.Zearalenone * FeedDMFed
            _Ochratoxin_Total += Feed.Ochratoxin * FeedDMFed
            _T2_Total += Feed.T2 * FeedDMFed
            _Fumonisin_B1_Total += Feed.Fumonisin_B1 * FeedDMFed
            _Fumonisin_B2_Total += Feed.Fumonisin_B2 * FeedDMFed
            _Fumonisin_B3_Total += Feed.Fumonisin_B3 * FeedDMFed
            _Ergot_Total += Feed.Ergot * FeedDMFed
            _Slaframine_Total += Feed.Slaframine * FeedDMFed
            _Patulin_Total += Feed.Patulin * FeedDMFed
            _Citrinin_Total += Feed.Citrinin * FeedDMFed
            _Mold_Total += Feed.Mold * FeedDMFed * 1000.0!
            _P_Avail_Inputted_Total += Feed.P_Avail / 100.0! * FeedDMFed * 1000.0!
            _uNDF_Total += Feed.uNDF / 100.0! * FeedDMFed * 1000.0!
            _dNDF_x_Total += Feed.dNDF_x / 100.0! * (Feed.NDF / 100.0!) * FeedDMFed * 1000.0!
            _dStarch2_Total += Feed.dStarch2 / 100.0! * (Feed.Starch / 100.0!) * FeedDMFed * 1000.0!
            _dStarch7_Total += Feed.dStarch7 / 100.0! * (Feed.Starch / 100.0!) * FeedDMFed * 1000.0!
            _dNDF_12HR_Total += Feed.dNDF_12HR / 100.0! * (Feed.NDF / 100.0!) * FeedDMFed * 1000.0!
            _dNDF_30HR_Total += Feed.dNDF_30HR / 100.0! * (Feed.NDF / 100.0!) * FeedDMFed * 1000.0!
            _dNDF_72HR_Total += Feed.dNDF_72HR / 100.0! * (Feed.NDF / 100.0!) * FeedDMFed * 1000.0!
            _dNDF_120HR_Total += Feed.dNDF_120HR / 100.0! * (Feed.NDF / 100.0!) * FeedDMFed * 1000.0!
            _dNDF_240HR_Total += Feed.dNDF_240HR / 100.0! * (Feed.NDF / 100.0!) * FeedDMFed * 1000.0!
            ' Undigested NDF for each hour is added only when the feed has a positive
            ' digestibility for that hour, so a feed without a value contributes nothing rather
            ' than all its NDF. Example: 40% NDF with 60% digested at 30 hours on 10 kg adds 0.4 ×
            ' 0.4 × 10 × 1000 = 1600 g.
            If Feed.dNDF_12HR > 0.0! Then
                _uNDF_12HR_Total += (100.0! - Feed.dNDF_12HR) / 100.0! * (Feed.NDF / 100.0!) * FeedDMFed * 1000.0!
            End If
            If Feed.dNDF_30HR > 0.0! Then
                _uNDF_30HR_Total += (100.0! - Feed.dNDF_30HR) / 100.0! * (Feed.NDF / 100.0!) * FeedDMFed * 1000.0!
            End If
            If Feed.dNDF_72HR > 0.0! Then
                _uNDF_72HR_Total += (100.0! - Feed.dNDF_72HR) / 100.0! * (Feed.NDF / 100.0!) * FeedDMFed * 1000.0!
            End If
            If Feed.dNDF_120HR > 0.0! Then
                _uNDF_120HR_Total += (100.0! - Feed.dNDF_120HR) / 100.0! * (Feed.NDF / 100.0!) * FeedDMFed * 1000.0!
            End If
            If Feed.dNDF_240HR > 0.0! Then
                _uNDF_240HR_Total += (100.0! - Feed.dNDF_240HR) / 100.0! * (Feed.NDF / 100.0!) * FeedDMFed * 1000.0!
            End If
            _TSI_Total += Feed.TSI / 100.0! * FeedDMFed * 1000.0!
            _Gosypol_Total += Feed.Gosypol / 100.0! * FeedDMFed * 1000.0! * 1000.0!
            _DHA_Total += Feed.DHA / 100.0! * (Feed.TFA_DM / 100.0!) * FeedDMFed * 1000.0!
            _EPA_Total += Feed.EPA / 100.0! * (Feed.TFA_DM / 100.0!) * FeedDMFed * 1000.0!
            _DPA_Total += Feed.DPA / 100.0! * (Feed.TFA_DM / 100.0!) * FeedDMFed * 1000.0!

            'available amounts
            If _IsDairyBreed Then
                _Ca_Avail.Item(FeedID) = _Ca.Item(FeedID) * Feed.Ca_BioAvail
                _P_Avail.Item(FeedID) = _P.Item(FeedID) * Feed.P_BioAvail
                _Mg_Avail.Item(FeedID) = _Mg.Item(FeedID) * Feed.Mg_BioAvail
                _K_Avail.Item(FeedID) = _K.Item(FeedID) * Feed.K_BioAvail
                _S_Avail.Item(FeedID) = _S.Item(FeedID) * Feed.S_BioAvail
                _Na_Avail.Item(FeedID) = _Na.Item(FeedID) * Feed.Na_BioAvail
                _Cl_Avail.Item(FeedID) = _Cl.Item(FeedID) * Feed.Cl_BioAvail
                _Fe_Avail.Item(FeedID) = _Fe.Item(FeedID) * Feed.Fe_BioAvail
                _Zn_Avail.Item(FeedID) = _Zn.Item(FeedID) * Feed.Zn_BioAvail
                _Cu_Avail.Item(FeedID) = _Cu.Item(FeedID) * Feed.Cu_BioAvail
                _Mn_Avail.Item(FeedID) = _Mn.Item(FeedID) * Feed.Mn_BioAvail
                _Se_Avail.Item(FeedID) = _Se.Item(FeedID) * Feed.Se_BioAvail
                _Co_Avail.Item(FeedID) = _Co.Item(FeedID) * Feed.Co_BioAvail
                _I_Avail.Item(FeedID) = _I.Item(FeedID) * Feed.I_BioAvail
                _VitA_Avail.Item(FeedID) = _VitA.Item(FeedID) * Feed.VitA_BioAvail
                _VitD_Avail.Item(FeedID) = _VitD.Item(FeedID) * Feed.VitD_BioAvail
                _VitE_Avail.Item(FeedID) = _VitE.Item(FeedID) * Feed.VitE_BioAvail
            Else
                _Ca_Avail.Item(FeedID) = _Ca.Item(FeedID)
                _P_Avail.Item(FeedID) = _P.Item(FeedID)
                _Mg_Avail.Item(FeedID) = _Mg.Item(FeedID)
                _K_Avail.Item(FeedID) = _K.Item(FeedID)
                _S_Avail.Item(FeedID) = _S.Item(FeedID)
                _Na_Avail.Item(FeedID) = _Na.Item(FeedID)
                _Cl_Avail.Item(FeedID) = _Cl.Item(FeedID)
                _Fe_Avail.Item(FeedID) = _Fe.Item(FeedID)
                _Zn_Avail.Item(FeedID) = _Zn.Item(FeedID)
                _Cu_Avail.Item(FeedID) = _Cu.Item(FeedID)
                _Mn_Avail.Item(FeedID) = _Mn.Item(FeedID)
                _Se_Avail.Item(FeedID) = _Se.Item(FeedID)
                _Co_Avail.Item(FeedID) = _Co.Item(FeedID)
                _I_Avail.Item(FeedID) = _I.Item(FeedID)
                _VitA_Avail.Item(FeedID) = _VitA.Item(FeedID)
                _VitD_Avail.Item(FeedID) = _VitD.Item(FeedID)
                _VitE_Avail.Item(FeedID) = _VitE.Item(FeedID)
            End If

            ' Added amounts use the same units as the corresponding fed amounts: grams for the
            ' macro minerals, concentration × DM for the rest. They are kept only as diet totals,
            ' with no per-feed dictionary.
            _Ca_Added += Feed.Ca_Added / 100.0! * FeedDMFed * 1000.0!
            _P_Added += Feed.P_Added / 100.0! * FeedDMFed * 1000.0!
            _Mg_Added += Feed.Mg_Added / 100.0! * FeedDMFed * 1000.0!
            _K_Added += Feed.K_Added / 100.0! * FeedDMFed * 1000.0!
            _S_Added += Feed.S_Added / 100.0! * FeedDMFed * 1000.0!
            _Na_Added += Feed.Na_Added / 100.0! * FeedDMFed * 1000.0!
            _Cl_Added += Feed.Cl_Added / 100.0! * FeedDMFed * 1000.0!
            _Fe_Added += Feed.Fe_Added * FeedDMFed
            _Zn_Added += Feed.Zn_Added * FeedDMFed
            _Cu_Added += Feed.Cu_Added * FeedDMFed
            _Mn_Added += Feed.Mn_Added * FeedDMFed
            _Se_Added += Feed.Se_Added * FeedDMFed
            _Co_Added += Feed.Co_Added * FeedDMFed
            _I_Added += Feed.I_Added * FeedDMFed
            _VitA_Added += Feed.VitA_Added * FeedDMFed
            _VitD_Added += Feed.VitD_Added * FeedDMFed
            _VitE_Added += Feed.VitE_Added * FeedDMFed

            ' Totals are summed from this feed's dictionary entries just written, so after the
            ' loop each total equals the sum of its dictionary values.
            _Ca_Total += _Ca.Item(FeedID)
            _P_Total += _P.Item(FeedID)
            _Mg_Total += _Mg.Item(FeedID)
            _K_Total += _K.Item(FeedID)
            _S_Total += _S.Item(FeedID)
            _Na_Total += _Na.Item(FeedID)
            _Cl_Total += _Cl.Item(FeedID)
            _Fe_Total += _Fe.Item(FeedID)
            _Zn_Total += _Zn.Item(FeedID)
            _Cu_Total += _Cu.Item(FeedID)
            _Mn_Total += _Mn.Item(FeedID)
            _Se_Total += _Se.Item(FeedID)
            _Co_Total += _Co.Item(FeedID)
            _I_Total += _I.Item(FeedID)
            _VitA_Total += _VitA.Item(FeedID)
            _VitD_Total += _VitD.Item(FeedID)
            _VitE_Total += _VitE.Item(FeedID)

            _Ca_Total_Avail += _Ca_Avail.Item(FeedID)
            _P_Total_Avail += _P_Avail.Item(FeedID)
            _Mg_Total_Avail += _Mg_Avail.Item(FeedID)
            _K_Total_Avail += _K_Avail.Item(FeedID)
            _S_Total_Avail += _S_Avail.Item(FeedID)
            _Na_Total_Avail += _Na_Avail.Item(FeedID)
            _Cl_Total_Avail += _Cl_Avail.Item(FeedID)
            _Fe_Total_Avail += _Fe_Avail.Item(FeedID)
            _Zn_Total_Avail += _Zn_Avail.Item(FeedID)
            _Cu_Total_Avail += _Cu_Avail.Item(FeedID)
            _Mn_Total_Avail += _Mn_Avail.Item(FeedID)
            _Se_Total_Avail += _Se_Avail.Item(FeedID)
            _Co_Total_Avail += _Co_Avail.Item(FeedID)
            _I_Total_Avail += _I_Avail.Item(FeedID)
            _VitA_Total_Avail += _VitA_Avail.Item(FeedID)
            _VitD_Total_Avail += _VitD_Avail.Item(FeedID)
            _VitE_Total_Avail += _VitE_Avail.Item(FeedID)
        Next

        'diet totals before water
        _Ca_Diet_Total = _Ca_Total
        ' This snapshot of the feed-only totals must be taken before the water sources are added
        ' below. Afterwards the matching _Total fields include water for the minerals that have a
        ' water source.
        _P_Diet_Total = _P_Total
        _Mg_Diet_Total = _Mg_Total
        _K_Diet_Total = _K_Total
        _S_Diet_Total = _S_Total
        _Na_Diet_Total = _Na_Total
        _Cl_Diet_Total = _Cl_Total
        _Fe_Diet_Total = _Fe_Total
        _Zn_Diet_Total = _Zn_Total
        _Cu_Diet_Total = _Cu_Total
        _Mn_Diet_Total = _Mn_Total
        _Se_Diet_Total = _Se_Total
        _Co_Diet_Total = _Co_Total
        _I_Diet_Total = _I_Total
        _VitA_Diet_Total = _VitA_Total
        _VitD_Diet_Total = _VitD_Total
        _VitE_Diet_Total = _VitE_Total

        'add water sources
        _Cl_Total += _WaterSource_Cl
        _S_Total += _WaterSource_S
        _Ca_Total += _WaterSource_Ca
        _Mg_Total += _WaterSource_Mg
        _Na_Total += _WaterSource_Na
        _K_Total += _WaterSource_K
        _Fe_Total += _WaterSource_Fe
        _Zn_Total += _WaterSource_Zn
        _Cu_Total += _WaterSource_Cu
        _Mn_Total += _WaterSource_Mn

        ' Available totals add the water source's own available amounts, so for these minerals
        ' total and available can differ even when non-dairy feeds make them equal.
        _Cl_Total_Avail += _WaterSource_Cl_Avail
        _S_Total_Avail += _WaterSource_S_Avail
        _Ca_Total_Avail += _WaterSource_Ca_Avail
        _Mg_Total_Avail += _WaterSource_Mg_Avail
        _Na_Total_Avail += _WaterSource_Na_Avail
        _K_Total_Avail += _WaterSource_K_Avail
        _Fe_Total_Avail += _WaterSource_Fe_Avail
        _Zn_Total_Avail += _WaterSource_Zn_Avail
        _Cu_Total_Avail += _WaterSource_Cu_Avail
        _Mn_Total_Avail += _WaterSource_Mn_Avail

        ' Example: 600 g inputted RUP against 3.2 kg CP gives 0.1875 of CP, and against 20 kg DM
        ' gives 0.03. Zero CP or zero DM gives 0.
        If _Total_CP_Intake > 0.0! Then
            _per_Inputted_RUP_of_CP = _Total_Inputted_RUP / (_Total_CP_Intake * 1000.0!)
            _per_Inputted_RDP_of_CP = _Total_Inputted_RDP / (_Total_CP_Intake * 1000.0!)
        Else
            _per_Inputted_RUP_of_CP = 0.0!
            _per_Inputted_RDP_of_CP = 0.0!
        End If
        If _TotalDMFed > 0.0! Then
            _per_Inputted_RUP_of_DM = _Total_Inputted_RUP / (_TotalDMFed * 1000.0!)
            _per_Inputted_RDP_of_DM = _Total_Inputted_RDP / (_TotalDMFed * 1000.0!)
        Else
            _per_Inputted_RUP_of_DM = 0.0!
            _per_Inputted_RDP_of_DM = 0.0!
        End If

        'diet concentrations
        If _TotalDMFed > 0.0! Then
            ' Macro mineral grams become percent of DM: 160 g Ca over 20 kg gives 160 / 20000 ×
            ' 100 = 0.8. Trace minerals and vitamins are divided by kg DM only, which recovers the
            ' per-kg concentration they were summed from.
            _per_Ca_Total = _Ca_Total / (_TotalDMFed * 1000.0!) * 100.0!
            _per_P_Total = _P_Total / (_TotalDMFed * 1000.0!) * 100.0!
            _per_Mg_Total = _Mg_Total / (_TotalDMFed * 1000.0!) * 100.0!
            _per_K_Total = _K_Total / (_TotalDMFed * 1000.0!) * 100.0!
            _per_S_Total = _S_Total / (_TotalDMFed * 1000.0!) * 100.0!
            _per_Na_Total = _Na_Total / (_TotalDMFed * 1000.0!) * 100.0!
            _per_Cl_Total = _Cl_Total / (_TotalDMFed * 1000.0!) * 100.0!
            _ppm_Fe_Total = _Fe_Total / _TotalDMFed
            _ppm_Zn_Total = _Zn_Total / _TotalDMFed
            _ppm_Cu_Total = _Cu_Total / _TotalDMFed
            _ppm_Mn_Total = _Mn_Total / _TotalDMFed
            _ppm_Se_Total = _Se_Total / _TotalDMFed
            _ppm_Co_Total = _Co_Total / _TotalDMFed
            _ppm_I_Total = _I_Total / _TotalDMFed
            _KIU_kg_VitA_Total = _VitA_Total / _TotalDMFed
            _KIU_kg_VitD_Total = _VitD_Total / _TotalDMFed
            _IU_kg_VitE_Total = _VitE_Total / _TotalDMFed
            ' Available macro minerals are divided by kg DM only, without the 1000 and 100 factors
            ' used just above. For example, 80 g available Ca over 20 kg gives 4.
            _per_Ca_Total_Avail = _Ca_Total_Avail / _TotalDMFed
            _per_P_Total_Avail = _P_Total_Avail / _TotalDMFed
            _per_Mg_Total_Avail = _Mg_Total_Avail / _TotalDMFed
            _per_K_Total_Avail = _K_Total_Avail / _TotalDMFed
            _per_S_Total_Avail = _S_Total_Avail / _TotalDMFed
            _per_Na_Total_Avail = _Na_Total_Avail / _TotalDMFed
            _per_Cl_Total_Avail = _Cl_Total_Avail / _TotalDMFed
            _ppm_Fe_Total_Avail = _Fe_Total_Avail / _TotalDMFed
            _ppm_Zn_Total_Avail = _Zn_Total_Avail / _TotalDMFed
            _ppm_Cu_Total_Avail = _Cu_Total_Avail / _TotalDMFed
            _ppm_Mn_Total_Avail = _Mn_Total_Avail / _TotalDMFed
            _ppm_Se_Total_Avail = _Se_Total_Avail / _TotalDMFed
            _ppm_Co_Total_Avail = _Co_Total_Avail / _TotalDMFed
            _ppm_I_Total_Avail = _I_Total_Avail / _TotalDMFed
            _KIU_kg_VitA_Total_Avail = _VitA_Total_Avail / _TotalDMFed
            _KIU_kg_VitD_Total_Avail = _VitD_Total_Avail / _TotalDMFed
            _IU_kg_VitE_Total_Avail = _VitE_Total_Avail / _TotalDMFed
            ' Each additive concentration is its total over kg DM, keeping whatever scale its
            ' per-feed formula used.
            _Monensin_DietConc = _Monensin_Total / _TotalDMFed
            _Lasalocid_DietConc = _Lasalocid_Total / _TotalDMFed
            _Decoquinate_DietConc = _Decoquinate_Total / _TotalDMFed
            _Yeast_DietConc = _Yeast_Total / _TotalDMFed
            _Beta_Agonist_DietConc = _Beta_Agonist_Total / _TotalDMFed
            _Virginiamycin_DietConc = _Virginiamycin_Total / _TotalDMFed
            _Aureomycin_DietConc = _Aureomycin_Total / _TotalDMFed
            _Chlortetracycline_DietConc = _Chlortetracycline_Total / _TotalDMFed
            _Oxytetracycline_DietConc = _Oxytetracycline_Total / _TotalDMFed
            _Salinomycin_DietConc = _Salinomycin_Total / _TotalDMFed
            _Zinc_Bacitracin_DietConc = _Zinc_Bacitracin_Total / _TotalDMFed
            _Enzymes_DietConc = _Enzymes_Total / _TotalDMFed
            _Toxin_Binders_DietConc = _Toxin_Binders_Total / _TotalDMFed
            _Flavor_DietConc = _Flavor_Total / _TotalDMFed
            _Amprolium_DietConc = _Amprolium_Total / _TotalDMFed
            _Bambermycin_DietConc = _Bambermycin_Total / _TotalDMFed
            _Fenbendazole_DietConc = _Fenbendazole_Total / _TotalDMFed
            _MGA_DietConc = _MGA_Total / _TotalDMFed
            _Neomycin_Base_DietConc = _Neomycin_Base_Total / _TotalDMFed
            _Rabon_DietConc = _Rabon_Total / _TotalDMFed
            _Rumatel_DietConc = _Rumatel_Total / _TotalDMFed
            _Tylosin_DietConc = _Tylosin_Total / _TotalDMFed
            _Tilmicosin_DietConc = _Tilmicosin_Total / _TotalDMFed
            _EDDI_DietConc = _EDDI_Total / _TotalDMFed
            _Altosid_DietConc = _Altosid_Total / _TotalDMFed
            _Clarifly_DietConc = _Clarifly_Total / _TotalDMFed
            _Zilpaterol_DietConc = _Zilpaterol_Total / _TotalDMFed
            ' Niacin, carotene, beta-carotene and thiamine totals are divided by kg DM and
            ' multiplied by 100.
            _per_Niacin_Total = _Niacin_Total / _TotalDMFed * 100.0!
            _Biotin_DietConc = _Biotin_Total / _TotalDMFed
            _Choline_DietConc = _Choline_Total / _TotalDMFed
            _Chromium_DietConc = _Chromium_Total / _TotalDMFed
            ' Salt and the gram-based fibre, starch and fatty acid totals go to kg first, then to
            ' percent of DM. Example: 100 g salt over 20 kg gives 0.1 / 20 × 100 = 0.5.
            _per_Salt = _Salt_Total / 1000.0! / _TotalDMFed * 100.0!
            _per_Carotene = _Carotene_Total / _TotalDMFed * 100.0!
            _per_Beta_Carotene = _Beta_Carotene_Total / _TotalDMFed * 100.0!
            _per_Thiamine = _Thiamine_Total / _TotalDMFed * 100.0!
            _per_Molybdenum = _Molybdenum_Total / _TotalDMFed
            _per_P_Avail_Inputted = _P_Avail_Inputted_Total / 1000.0! / _TotalDMFed * 100.0!
            _per_uNDF = _uNDF_Total / 1000.0! / _TotalDMFed * 100.0!
            _per_dNDF_x = _dNDF_x_Total / 1000.0! / _TotalDMFed * 100.0!
            _per_dStarch2 = _dStarch2_Total / 1000.0! / _TotalDMFed * 100.0!
            _per_dStarch7 = _dStarch7_Total / 1000.0! / _TotalDMFed * 100.0!
            _per_dNDF_12HR = _uNDF_12HR_Total / 1000.0! / _TotalDMFed * 100.0!
            _per_dNDF_30HR = _uNDF_30HR_Total / 1000.0! / _TotalDMFed * 100.0!
            _per_dNDF_72HR = _uNDF_72HR_Total / 1000.0! / _TotalDMFed * 100.0!
            _per_dNDF_120HR = _uNDF_120HR_Total / 1000.0! / _TotalDMFed * 100.0!
            _per_dNDF_240HR = _uNDF_240HR_Total / 1000.0! / _TotalDMFed * 100.0!
            _per_TSI = _TSI_Total / 1000.0! / _TotalDMFed * 100.0!
            _per_Gosypol = _Gosypol_Total / 1000.0! / _TotalDMFed * 100.0!
            _per_DHA = _DHA_Total / 1000.0! / _TotalDMFed * 100.0!
            _per_EPA = _EPA_Total / 1000.0! / _TotalDMFed * 100.0!
            _per_DPA = _DPA_Total / 1000.0! / _TotalDMFed * 100.0!
        Else
            ' With no DM fed, the outputs listed here are set to 0 instead of being divided by
            ' zero.
            _per_Ca_Total = 0.0!
            _per_P_Total = 0.0!
            _per_Mg_Total = 0.0!
            _per_K_Total = 0.0!
            _per_S_Total = 0.0!
            _per_Na_Total = 0.0!
            _per_Cl_Total = 0.0!
            _ppm_Fe_Total = 0.0!
            _ppm_Zn_Total = 0.0!
            _ppm_Cu_Total = 0.0!
            _ppm_Mn_Total = 0.0!
            _ppm_Se_Total = 0.0!
            _ppm_Co_Total = 0.0!
            _ppm_I_Total = 0.0!
            _KIU_kg_VitA_Total = 0.0!
            _KIU_kg_VitD_Total = 0.0!
            _IU_kg_VitE_Total = 0.0!
            _per_Ca_Total_Avail = 0.0!
            _per_P_Total_Avail = 0.0!
            _per_Mg_Total_Avail = 0.0!
            _per_K_Total_Avail = 0.0!
            _per_S_Total_Avail = 0.0!
            _per_Na_Total_Avail = 0.0!
            _per_Cl_Total_Avail = 0.0!
            _ppm_Fe_Total_Avail = 0.0!
            _ppm_Zn_Total_Avail = 0.0!
            _ppm_Cu_Total_Avail = 0.0!
            _ppm_Mn_Total_Avail = 0.0!
            _ppm_Se_Total_Avail = 0.0!
            _ppm_Co_Total_Avail = 0.0!
            _ppm_I_Total_Avail = 0.0!
            _KIU_kg_VitA_Total_Avail = 0.0!
            _KIU_kg_VitD_Total_Avail = 0.0!
            _IU_kg_VitE_Total_Avail = 0.0!
            _per_Niacin_Total = 0.0!
            _Biotin_DietConc = 0.0!
            _Choline_DietConc = 0.0!
            _Chromium_DietConc = 0.0!
            _per_Salt = 0.0!
            _per_Carotene = 0.0!
            _per_Beta_Carotene = 0.0!
            _per_Thiamine = 0.0!
            _per_Molybdenum = 0.0!
            _per_P_Avail_Inputted = 0.0!
            _per_uNDF = 0.0!
            _per_dNDF_x = 0.0!
            _per_dStarch2 = 0.0!
            _per_dStarch7 = 0.0!
            _per_dNDF_12HR = 0.0!
            _per_dNDF_30HR = 0.0!
            _per_dNDF_72HR = 0.0!
            _per_dNDF_120HR = 0.0!
            _per_dNDF_240HR = 0.0!
            _per_TSI = 0.0!
            _per_Gosypol = 0.0!
            _per_DHA = 0.0!
            _per_EPA = 0.0!
            _per_DPA = 0.0!
        End If

        'organic share of trace minerals
        If _Chromium_Total > 0.0! Then
            ' Each organic share is the organic amount as a percent of that mineral's total, or 0
            ' when there is none. Zn, Cu, Mn and Fe totals already include water, which lowers
            ' their shares. Example: 100 organic zinc against 500 from feed and 500 from water
            ' gives 10 rather than 20.
            _per_Org_Chromium = _Org_Chromium_Total / _Chromium_Total * 100.0!
        Else
            _per_Org_Chromium = 0.0!
        End If
        If _Zn_Total > 0.0! Then
            _per_Org_Zinc = _Org_Zinc_Total / _Zn_Total * 100.0!
        Else
            _per_Org_Zinc = 0.0!
        End If
        If _Cu_Total > 0.0! Then
            _per_Org_Copper = _Org_Copper_Total / _Cu_Total * 100.0!
        Else
            _per_Org_Copper = 0.0!
        End If
        If _Mn_Total > 0.0! Then
            _per_Org_Manganese = _Org_Manganese_Total / _Mn_Total * 100.0!
        Else
            _per_Org_Manganese = 0.0!
        End If
        If _Se_Total > 0.0! Then
            _per_Org_Selenium = _Org_Selenium_Total / _Se_Total * 100.0!
        Else
            _per_Org_Selenium = 0.0!
        End If
        If _Co_Total > 0.0! Then
            _per_Org_Cobalt = _Org_Cobalt_Total / _Co_Total * 100.0!
        Else
            _per_Org_Cobalt = 0.0!
        End If
        If _Fe_Total > 0.0! Then
            _per_Organic_Fe = _Organic_Fe_Total / _Fe_Total * 100.0!
        Else
            _per_Organic_Fe = 0.0!
        End If
    End Sub

End Class

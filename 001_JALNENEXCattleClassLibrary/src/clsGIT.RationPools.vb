' Sums each feed's nutrient intakes into ration-wide totals, then turns those totals into diet
' concentrations by dividing by the dry matter fed. Calcuate_Ration_Pools clears every total and
' walks _SingletonFeeds once. For each feed it reads the per-feed intake tables by the feed's key.
' It keeps extra totals that leave out feeds of type "Calf Liquid Feed", and adds up digestible
' intake for those liquid feeds only. The intake tables, _TotalDMFed, _TotalDMFed_NonCalf and _FBW
' are read here, so they need their current values before the call. Edit_FBW swaps body weight and
' refreshes only the one ratio that depends on it.
Imports VB = Microsoft.VisualBasic
Imports System.Math

Partial Public Class clsGIT

#Region "Ration Nutrient Pools"

    ''' <summary>
    ''' Builds every ration total and concentration from scratch on each call. The totals are
    ''' accumulated with += inside the loop, so they must start at zero. After the loop, the
    ''' concentration block reads the finished totals, so it has to run after every feed has been
    ''' added.
    ''' </summary>
    Public Sub Calcuate_Ration_Pools()

        ' Without these resets, a second call would add each feed's intake on top of the previous
        ' run's totals and double them.
        _Total_CP_Intake = 0
        _Total_UreaFree_CP_Intake = 0
        _Total_UreaFree_CP_Intake_NonCalf = 0
        _Total_SP_Intake = 0
        _Total_CHO_Intake = 0
        _Total_CHO_Intake_NonCalf = 0
        _Total_NFC_Intake = 0
        _Total_NDF_Intake = 0
        _Total_Forage_Intake = 0
        _Total_Conc_Intake = 0
        _Total_ADF_Intake = 0
        _Total_peNDF_Intake = 0
        _Total_peCHO_C_Intake = 0
        _Total_ForageNDF_Intake = 0
        _Total_ForageADF_Intake = 0
        _Total_NDIP_Intake = 0
        _Total_ADIP_Intake = 0
        _Total_EE_Intake = 0
        _Total_EE_Intake_NonCalf = 0
        _Total_Ash_Intake = 0
        _Total_Ash_Intake_NonCalf = 0
        _Total_Lignin_Intake = 0
        _Total_Lignin_perDM_Intake = 0
        _Total_Lactic_Intake = 0
        _Total_Butyric_Intake = 0
        _Total_Acetic_Intake = 0
        _Total_Propionic_Intake = 0
        _Total_SilAcid_Intake = 0
        _Total_OtherOAs_Intake = 0
        _Total_Sugar_Intake = 0
        _Total_Starch_Intake = 0
        _Total_SolFiber_Intake = 0
        _Total_CHO_A1_Intake = 0
        _Total_CHO_A2_Intake = 0
        _Total_CHO_A3_Intake = 0
        _Total_CHO_A4_Intake = 0
        _Total_CHO_B1_Intake = 0
        _Total_CHO_B2_Intake = 0
        _Total_CHO_B3_Intake = 0
        _Total_CHO_C_Intake = 0
        _Total_Prot_A_Intake = 0
        _Total_Prot_B1_Intake = 0
        _Total_Prot_B2_Intake = 0
        _Total_Prot_B3_Intake = 0
        _Total_Prot_C_Intake = 0
        _Total_EE_Intake = 0
        _Total_EE_Intake_NonCalf = 0
        _Total_Ash_Intake = 0
        _Total_C12_0_Intake = 0
        _Total_C14_0_Intake = 0
        _Total_C16_0_Intake = 0
        _Total_C16_1_Intake = 0
        _Total_C18_0_Intake = 0
        _Total_C18_1_Trans_Intake = 0
        _Total_C18_1_Cis_Intake = 0
        _Total_C18_2_Intake = 0
        _Total_C18_3_Intake = 0
        _Total_C18_4_Intake = 0
        _Total_OtherLipid_Intake = 0
        _Total_IntTFA = 0
        _Total_Glycerol_Intake = 0
        _Total_Pigment_Intake = 0
        _Total_NEl_3X_Intake = 0
        _Total_DigestibleIntake_Calf_CHO = 0
        _Total_DigestibleIntake_Calf_PRT = 0
        _Total_DigestibleIntake_Calf_EE = 0

        ' The feed key becomes the lookup key for every per-feed intake table below, so each table
        ' is expected to hold an entry for every feed in _SingletonFeeds.
        For Each kvp As KeyValuePair(Of String, clsFeed) In _SingletonFeeds
            Dim str As String = kvp.Key

            _Total_CP_Intake += _CP_Intake(str)
            ' Only feeds whose CP value is 100 or less count toward the urea-free totals; a feed
            ' with CP 100 is included, one with CP 101 is not.
            If kvp.Value.CP <= 100 Then
                _Total_UreaFree_CP_Intake += _CP_Intake(str)
                ' This total needs both conditions: CP of at most 100 and a feed type other than
                ' "Calf Liquid Feed".
                If kvp.Value.FeedType <> "Calf Liquid Feed" Then _Total_UreaFree_CP_Intake_NonCalf += _CP_Intake(str)
            End If
            _Total_SP_Intake += _SP_Intake(str)
            _Total_CHO_Intake += _CHO_Intake(str)
            If kvp.Value.FeedType <> "Calf Liquid Feed" Then _Total_CHO_Intake_NonCalf += _CHO_Intake(str)
            ' NFC is the sum of the A1 to A4, B1 and B2 carbohydrate pools; B3 and C are left out.
            ' Each feed's share is added once per pass, in step with the separate pool totals
            ' further down.
            _Total_NFC_Intake += _CHO_A1_Intake(str) + _CHO_A2_Intake(str) + _CHO_A3_Intake(str) + _CHO_A4_Intake(str) + _CHO_B1_Intake(str) + _CHO_B2_Intake(str)
            _Total_Forage_Intake += _Forage_Intake(str)
            ' Forage intake is summed over all feeds, but concentrate intake only over feeds that
            ' are not calf liquid feed. This matches the later division of _Total_Conc_Intake by
            ' non-calf dry matter.
            If kvp.Value.FeedType <> "Calf Liquid Feed" Then _Total_Conc_Intake += _Conc_Intake(str)
            _Total_NDF_Intake += _NDF_Intake(str)
            _Total_ADF_Intake += _ADF_Intake(str)
            _Total_peNDF_Intake += _peNDF_Intake(str)
            _Total_peCHO_C_Intake += _peCHO_C_Intake(str)
            _Total_ForageNDF_Intake += _ForageNDF_Intake(str)
            _Total_ForageADF_Intake += _ForageADF_Intake(str)
            _Total_NDIP_Intake += _NDIP_Intake(str)
            _Total_ADIP_Intake += _ADIP_Intake(str)
            _Total_EE_Intake += _EE_Intake(str)
            _Total_Ash_Intake += _Ash_Intake(str)
            ' The non-calf EE and ash totals leave out calf liquid feed, while the two totals just
            ' above include it.
            If kvp.Value.FeedType <> "Calf Liquid Feed" Then
                _Total_EE_Intake_NonCalf += _EE_Intake(str)
                _Total_Ash_Intake_NonCalf += _Ash_Intake(str)
            End If
            _Total_Lignin_Intake += _Lignin_Intake(str)
            _Total_Lignin_perDM_Intake += _Lignin_perDM_Intake(str)
            _Total_Lactic_Intake += _Lactic_Intake(str)
            _Total_Butyric_Intake += _Butyric_Intake(str)
            _Total_Acetic_Intake += _Acetic_Intake(str)
            _Total_Propionic_Intake += _Propionic_Intake(str)
            _Total_SilAcid_Intake += _SilAcid_Intake(str)
            _Total_OtherOAs_Intake += _OtherOAs_Intake(str)
            _Total_Sugar_Intake += _Sugar_Intake(str)
            _Total_Starch_Intake += _Starch_Intake(str)
            _Total_SolFiber_Intake += _SolFiber_Intake(str)
            _Total_CHO_A1_Intake += _CHO_A1_Intake(str)
            _Total_CHO_A2_Intake += _CHO_A2_Intake(str)
            _Total_CHO_A3_Intake += _CHO_A3_Intake(str)
            _Total_CHO_A4_Intake += _CHO_A4_Intake(str)
            _Total_CHO_B1_Intake += _CHO_B1_Intake(str)
            _Total_CHO_B2_Intake += _CHO_B2_Intake(str)
            _Total_CHO_B3_Intake += _CHO_B3_Intake(str)
            _Total_CHO_C_Intake += _CHO_C_Intake(str)
            _Total_Prot_A_Intake += _Prot_A_Intake(str)
            _Total_Prot_B1_Intake += _Prot_B1_Intake(str)
            _Total_Prot_B2_Intake += _Prot_B2_Intake(str)
            _Total_Prot_B3_Intake += _Prot_B3_Intake(str)
            _Total_Prot_C_Intake += _Prot_C_Intake(str)
            _Total_C12_0_Intake += _C12_0_Intake(str)
            _Total_C14_0_Intake += _C14_0_Intake(str)
            _Total_C16_0_Intake += _C16_0_Intake(str)
            _Total_C16_1_Intake += _C16_1_Intake(str)
            _Total_C18_0_Intake += _C18_0_Intake(str)
            _Total_C18_1_Trans_Intake += _C18_1_Trans_Intake(str)
            _Total_C18_1_Cis_Intake += _C18_1_Cis_Intake(str)
            _Total_C18_2_Intake += _C18_2_Intake(str)
            _Total_C18_3_Intake += _C18_3_Intake(str)
            _Total_C18_4_Intake += _C18_4_Intake(str)
            _Total_OtherLipid_Intake += _OtherLipid_Intake(str)
            ' _IntTFA, glycerol and pigment are summed here but are not part of the LCFA total
            ' built after the loop.
            _Total_IntTFA += _IntTFA(str)
            _Total_Glycerol_Intake += _Glycerol_Intake(str)
            _Total_Pigment_Intake += _Pigment_Intake(str)
            ' The NEl total is later divided by dry matter without the factor of 1000 used for the
            ' EE, LCFA, ash and fractionated pools.
            _Total_NEl_3X_Intake += _NEl_3X_Intake(str)

            ' Only calf liquid feeds add to the digestible-intake totals. Each pool's intake is
            ' scaled by the feed's digestibility percentage; for example, a B1 intake of 200 with
            ' CHO_B1_ID of 90 gives 200 × 0.9 = 180.
            If kvp.Value.FeedType = "Calf Liquid Feed" Then
                ' Single-precision locals hold each feed's digestible amounts; they are rebuilt
                ' for every liquid feed and added to the class totals at the end of this block.
                Dim CHO_A1_ID, CHO_A2_ID, CHO_A3_ID, CHO_A4_ID, CHO_B1_ID, CHO_B2_ID, CHO_B3_ID, Prot_B1_ID, Prot_B2_ID, Prot_B3_ID, Fat_ID As Single

                CHO_A1_ID = _CHO_A1_Intake(str) * (kvp.Value.CHO_A1_ID / 100)
                CHO_A2_ID = _CHO_A2_Intake(str) * (kvp.Value.CHO_A2_ID / 100)
                CHO_A3_ID = _CHO_A3_Intake(str) * (kvp.Value.CHO_A3_ID / 100)
                CHO_A4_ID = _CHO_A4_Intake(str) * (kvp.Value.CHO_A4_ID / 100)
                CHO_B1_ID = _CHO_B1_Intake(str) * (kvp.Value.CHO_B1_ID / 100)
                CHO_B2_ID = _CHO_B2_Intake(str) * (kvp.Value.CHO_B2_ID / 100)
                CHO_B3_ID = _CHO_B3_Intake(str) * (kvp.Value.CHO_B3_ID / 100)
                Prot_B1_ID = _Prot_B1_Intake(str) * (kvp.Value.Prot_B1_ID / 100)
                Prot_B2_ID = _Prot_B2_Intake(str) * (kvp.Value.Prot_B2_ID / 100)
                Prot_B3_ID = _Prot_B3_Intake(str) * (kvp.Value.Prot_B3_ID / 100)
                ' Fat digestibility is applied to the feed's total EE intake, not to the separate
                ' fatty-acid pools.
                Fat_ID = _EE_Intake(str) * (kvp.Value.Fat_ID / 100)

                ' The carbohydrate total covers A1 to B3 but not C. The protein total covers B1 to
                ' B3 but not A or C.
                _Total_DigestibleIntake_Calf_CHO += (CHO_A1_ID + CHO_A2_ID + CHO_A3_ID + CHO_A4_ID + CHO_B1_ID + CHO_B2_ID + CHO_B3_ID)
                _Total_DigestibleIntake_Calf_PRT += (Prot_B1_ID + Prot_B2_ID + Prot_B3_ID)
                _Total_DigestibleIntake_Calf_EE += Fat_ID
            End If

        Next

        ' LCFA intake is the ten listed fatty-acid pools plus other lipid, taken from the totals
        ' just accumulated.
        _Total_LCFA_Intake = _Total_C12_0_Intake + _Total_C14_0_Intake + _Total_C16_0_Intake + _Total_C16_1_Intake _
                              + _Total_C18_0_Intake + _Total_C18_1_Trans_Intake + _Total_C18_1_Cis_Intake + _
                              _Total_C18_2_Intake + _Total_C18_3_Intake + _Total_C18_4_Intake + _
                              _Total_OtherLipid_Intake

        ' Concentrations are only computed when dry matter was fed. peNDF and concentrate use
        ' non-calf dry matter, so each is zeroed separately when that is 0. Terms divided by an
        ' extra 1000 have intakes 1000 times the dry-matter unit: an EE total of 500 with 2 of dry
        ' matter gives 500 / 1000 / 2 = 0.25. The SP values are a share of CP, not of dry matter.
        ' The forage share of NDF is set to 0 when there is no NDF intake. The
        ' forage-to-body-weight ratio uses _FBW.
        If _TotalDMFed > 0 Then
            ''''peNDF_Conc
            If _TotalDMFed_NonCalf > 0 Then _peNDFConc = _Total_peNDF_Intake / _TotalDMFed_NonCalf Else _peNDFConc = 0
            '''ForageConc
            _ForageConc = _Total_Forage_Intake / _TotalDMFed
            '''ConcConc
            If _TotalDMFed_NonCalf > 0 Then _ConcConc = _Total_Conc_Intake / _TotalDMFed_NonCalf Else _ConcConc = 0
            ''''DietCPConc
            _DietCPConc = _Total_CP_Intake / _TotalDMFed
            ''''SPConc
            _DietSPConc = _Total_SP_Intake / _Total_CP_Intake  ''' low TotalDMFed caused sp conc to exceed 1
            ''''per_SP_of_CP
            _per_SP_of_CP = _Total_SP_Intake / _Total_CP_Intake
            ''''EEConc
            _DietEEConc = _Total_EE_Intake / 1000 / _TotalDMFed
            ''''NFCConc
            _DietNFCConc = _Total_NFC_Intake / 1000 / _TotalDMFed
            ''''ADFConc
            _ADFConc = _Total_ADF_Intake / _TotalDMFed
            ''''NDFConc
            _NDFConc = _Total_NDF_Intake / _TotalDMFed
            ''''ForageNDFConc
            _ForageNDFConc = _Total_ForageNDF_Intake / _TotalDMFed
            ''''ForageADFConc
            _ForageADFConc = _Total_ForageADF_Intake / _TotalDMFed
            ''''per_Forage_of_NDF
            If _Total_NDF_Intake > 0 Then _per_Forage_of_NDF = _Total_ForageNDF_Intake / _Total_NDF_Intake Else _per_Forage_of_NDF = 0
            ''''per_Forage_of_BW
            _per_Forage_of_BW = _Total_ForageNDF_Intake / _FBW
            ''''LigninConc
            _LigninConc = _Total_Lignin_Intake / _TotalDMFed
            ''''LigninperDMConc
            _Lignin_perDM_Conc = _Total_Lignin_perDM_Intake / _TotalDMFed
            ''''LacticConc
            _LacticConc = _Total_Lactic_Intake / _TotalDMFed
            ''''ButyricConc
            _ButyricConc = _Total_Butyric_Intake / _TotalDMFed
            ''''SilAcidConc
            _SilAcidConc = _Total_SilAcid_Intake / _TotalDMFed
            ''''OtherOAsConc
            _OtherOAsConc = _Total_OtherOAs_Intake / _TotalDMFed
            ''''SugarConc
            _SugarConc = _Total_Sugar_Intake / _TotalDMFed
            ''''StarchConc
            _StarchConc = _Total_Starch_Intake / _TotalDMFed
            ''''SolFiberConc
            _SolFiberConc = _Total_SolFiber_Intake / _TotalDMFed
            ''''LCFAConc
            _LCFAConc = _Total_LCFA_Intake / 1000 / _TotalDMFed
            ''''AshConc
            _AshConc = _Total_Ash_Intake / 1000 / _TotalDMFed
            ''''CHO_A1_Conc
            _CHO_A1_Conc = _Total_CHO_A1_Intake / 1000 / _TotalDMFed
            ''''CHO_A2_Conc
            _CHO_A2_Conc = _Total_CHO_A2_Intake / 1000 / _TotalDMFed
            ''''CHO_A3_Conc
            _CHO_A3_Conc = _Total_CHO_A3_Intake / 1000 / _TotalDMFed
            ''''CHO_A4_Conc
            _CHO_A4_Conc = _Total_CHO_A4_Intake / 1000 / _TotalDMFed
            ''''CHO_B1_Conc
            _CHO_B1_Conc = _Total_CHO_B1_Intake / 1000 / _TotalDMFed
            ''''CHO_B2_Conc
            _CHO_B2_Conc = _Total_CHO_B2_Intake / 1000 / _TotalDMFed
            ''''CHO_B3_Conc
            _CHO_B3_Conc = _Total_CHO_B3_Intake / 1000 / _TotalDMFed
            ''''CHO_C_Conc
            _CHO_C_Conc = _Total_CHO_C_Intake / 1000 / _TotalDMFed
            ''''Prot_A_Conc
            _Prot_A_Conc = _Total_Prot_A_Intake / 1000 / _TotalDMFed
            ''''Prot_B1_Conc
            _Prot_B1_Conc = _Total_Prot_B1_Intake / 1000 / _TotalDMFed
            ''''Prot_B2_Conc
            _Prot_B2_Conc = _Total_Prot_B2_Intake / 1000 / _TotalDMFed
            ''''Prot_B3_Conc
            _Prot_B3_Conc = _Total_Prot_B3_Intake / 1000 / _TotalDMFed
            ''''Prot_C_Conc
            _Prot_C_Conc = _Total_Prot_C_Intake / 1000 / _TotalDMFed
            ''''NEl_3X_Conc
            _NEl_3X_Conc = _Total_NEl_3X_Intake / _TotalDMFed
        Else
            ''''peNDF_Conc
            _peNDFConc = 0
            '''ForageConc
            _ForageConc = 0
            ' Every concentration is set to 0 when no dry matter was fed, so no value from an
            ' earlier call survives. The intake totals above keep the values just summed.
            _ConcConc = 0
            _DietSPConc = 0
            _per_SP_of_CP = 0
            _ADFConc = 0
            _NDFConc = 0
            _ForageNDFConc = 0
            _ForageADFConc = 0
            _per_Forage_of_NDF = 0
            ' Zeroed here, but Edit_FBW recomputes this ratio from the stored forage NDF total
            ' whether or not dry matter was fed.
            _per_Forage_of_BW = 0
            _LigninConc = 0
            _Lignin_perDM_Conc = 0
            _LacticConc = 0
            _ButyricConc = 0
            _SilAcidConc = 0
            _OtherOAsConc = 0
            _SugarConc = 0
            _StarchConc = 0
            _SolFiberConc = 0
            _LCFAConc = 0
            _AshConc = 0
            ''''DietCPConc
            _DietCPConc = 0
            ''''EEConc
            _DietEEConc = 0
            ''''NFCConc
            _DietNFCConc = 0
            ''''CHO_A1_Conc
            _CHO_A1_Conc = 0
            ''''CHO_A2_Conc
            _CHO_A2_Conc = 0
            ''''CHO_A3_Conc
            _CHO_A3_Conc = 0
            ''''CHO_A4_Conc
            _CHO_A4_Conc = 0
            ''''CHO_B1_Conc
            _CHO_B1_Conc = 0
            ''''CHO_B2_Conc
            _CHO_B2_Conc = 0
            ''''CHO_B3_Conc
            _CHO_B3_Conc = 0
            ''''CHO_C_Conc
            _CHO_C_Conc = 0
            ''''Prot_A_Conc
            _Prot_A_Conc = 0
            ''''Prot_B1_Conc
            _Prot_B1_Conc = 0
            ''''Prot_B2_Conc
            _Prot_B2_Conc = 0
            ''''Prot_B3_Conc
            _Prot_B3_Conc = 0
            ''''Prot_C_Conc
            _Prot_C_Conc = 0
            ''''NEl_3X_Conc
            _NEl_3X_Conc = 0
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Updates body weight and recomputes only the forage-NDF-to-body-weight ratio. It uses the
    ''' forage NDF total from the last Calcuate_Ration_Pools call, so it reflects the current ration
    ''' only if that method has already run. For example, a forage NDF total of 5 with a new weight
    ''' of 500 gives 0.01. No other concentration changes.
    ''' </summary>
    Public Sub Edit_FBW(ByVal newFBW As Single)
        _FBW = newFBW
        _per_Forage_of_BW = _Total_ForageNDF_Intake / _FBW
    End Sub

End Class

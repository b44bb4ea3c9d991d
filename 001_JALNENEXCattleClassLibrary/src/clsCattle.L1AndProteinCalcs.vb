' Calculates a ruminant's diet energy and protein values per feed and for the whole ration, then
' its maintenance protein and amino acid needs, and finally its metabolizable protein (MP) balance
' and how much milk that protein supports. L1_EnergyCalcs fills per-feed dictionaries and totals,
' including _L1_DMI_Factor, _L1_per_TDN and _L1_Total_TDN. L1_ProteinCalcs reads those values, so
' it has to run after the energy step. ProteinMaintenance sets _Total_MP_Maintenance_Req, and
' ProteinBalance reads it together with _L1_Total_MP when the solution level is "Level 1". All
' results pass between the methods through class fields and the shared _GIT, _Uterus, _MG, _Growth
' and _Reserves objects.
Option Strict Off
Option Explicit On

Imports System.Math

Partial Public Class clsCattle
#Region "Declarations"

    'common variables/objects used by the different modules
    'Common Inputs

    'AA composition of tissue

    'rumen degradable protein available for the animal to convert to meat protein
    ' or milk protein is amount that CP complies with these minimum parameters for RDP                                       

    'energy and protein calculations


    'microbial protein production

    'protein maintenance 


    'Protein balance

#End Region

    ''' <summary>
    ''' Makes two passes over the feeds. The first finds each feed's NEm at maintenance intake so
    ''' the ration's total can be compared with the animal's NEm requirement. The second discounts
    ''' TDN by that comparison and derives DE, ME, NEm, NEl and NEg for each feed and for the
    ''' ration.
    ''' </summary>
    Public Sub L1_EnergyCalcs()

        Dim _Feed As clsFeed

        Dim Key As String
        Dim L1_per_TDN_1X As Single
        Dim L1_DE_1X_Conc As Single
        Dim L1_MEng_1X_Conc As Single
        Dim L1_NEm_1X_Conc As Single
        Dim L1_NEm_1X As Single

        Dim L1_per_TDN As Single
        Dim L1_DE_Conc As Single
        Dim L1_MEng_Conc As Single
        Dim L1_NEm_Conc As Single
        Dim L1_NEl_Conc As Single
        Dim L1_NEg_Conc As Single

        Dim L1_TDN As Single
        Dim L1_DE As Single
        Dim L1_MEng As Single
        Dim L1_NEm As Single
        Dim L1_NEl As Single
        Dim L1_NEg As Single

        Dim _Diet_Conc As Single

        'AAFC level 1 equations

        'conversion factor for cows vs oxen and heifers/steers
        'Sheep, goats and Buffaloes reference cow conversion factor                                    
        Select Case _AnimalType
            Case "Lactating Dairy Cow"
                ' The factor is divided by 1000 and multiplied by metabolic body weight. For
                ' example, SBW 500 with the default 77 gives 500^0.75 ≈ 105.7, times 0.077 ≈ 8.14.
                _L1_NEm_Factor = 80
            Case "Dual Purpose"
                _L1_NEm_Factor = 73
            Case Else
                _L1_NEm_Factor = 77
        End Select

        'estimate NEm requirement                                                                               
        _L1_NEm_Req = (_SBW ^ (0.75)) * (_L1_NEm_Factor / 1000)

        '1X level calculations
        _L1_Total_NEm_1X = 0.0#

        For Each KeyValuePair In _GIT.SingletonFeeds
            Key = KeyValuePair.Key
            _Feed = KeyValuePair.Value
            'Net Energy Maintenance
            L1_per_TDN_1X = _GIT.TDN_1X(Key) / 100
            L1_DE_1X_Conc = 4.409 * L1_per_TDN_1X                'convert from Mcal/kg to Mcal/lb                         '0 to 1
            If L1_DE_1X_Conc > 0.0# Then
                If _BreedType = "Dairy" Then
                    L1_MEng_1X_Conc = 1.01 * L1_DE_1X_Conc - 0.45#                                                                                                    '0 to 1.5
                Else
                    L1_MEng_1X_Conc = 0.82 * L1_DE_1X_Conc                         '0 to 1.5
                End If
            Else
                L1_MEng_1X_Conc = 0.0#
            End If

            ' The cubic equals −1.12 at an ME of zero, so this guard keeps feeds with no energy
            ' (or a negative dairy ME) at 0 rather than negative.
            If L1_MEng_1X_Conc > 0.0# Then
                L1_NEm_1X_Conc = 1.37 * L1_MEng_1X_Conc - 0.138 * (L1_MEng_1X_Conc ^ 2) + 0.0105 * (L1_MEng_1X_Conc ^ 3) - 1.12          '0 to 2          '12-29-06
            Else
                L1_NEm_1X_Conc = 0.0#
            End If

            ' The per-feed NEm is scaled by that feed's dry matter fed before it is added to the
            ' ration total that the requirement is compared against.
            L1_NEm_1X = _GIT.DMFed(Key) * L1_NEm_1X_Conc      'Mcal/lb
            _L1_Total_NEm_1X += L1_NEm_1X
            _L1_per_TDN_1X(Key) = L1_per_TDN_1X
            _L1_DE_1X_Conc(Key) = L1_DE_1X_Conc
            _L1_MEng_1X_Conc(Key) = L1_MEng_1X_Conc
            _L1_NEm_1X_Conc(Key) = L1_NEm_1X_Conc
            _L1_NEm_1X(Key) = L1_NEm_1X
        Next

        'relative energy intake 1X
        _L1_DMI_Factor = ((_L1_Total_NEm_1X) / (_L1_NEm_Req)) - 1

        _L1_Total_TDN = 0.0#
        _L1_Total_DE = 0.0#
        _L1_Total_MEng = 0.0#
        _L1_Total_NEm = 0.0#
        _L1_Total_NEl = 0.0#
        _L1_Total_NEg = 0.0#

        For Each KeyValuePair In _GIT.SingletonFeeds
            Key = KeyValuePair.Key
            _Feed = KeyValuePair.Value

            'Net Energy Maintenance
            L1_per_TDN_1X = _L1_per_TDN_1X(Key)                                    '0 to 1

            If L1_per_TDN_1X > 0.0# Then
                ' Concentrates (Conc > 0) get a linear discount. Other feeds get an equation that
                ' adds NDF interactions. For a concentrate at 0.70 with factor 1.0, (70.7 − 1.77 −
                ' 0.99) / 100 = 0.6794.
                If _Feed.Conc > 0.0# Then
                    L1_per_TDN = (1.01 * L1_per_TDN_1X * 100 - 1.77 * _L1_DMI_Factor - 0.99) / 100
                Else
                    L1_per_TDN = (0.53 + 0.99 * L1_per_TDN_1X * 100 - 0.009 * _Feed.NDF _
                                   + 0.00005 * _Feed.NDF * L1_per_TDN_1X * 100 + 8.96 * _L1_DMI_Factor _
                                   - 0.1 * L1_per_TDN_1X * 100 * _L1_DMI_Factor _
                                   - 0.13 * _Feed.NDF * _L1_DMI_Factor + 0.0005 * _Feed.NDF * L1_per_TDN_1X * 100 * _L1_DMI_Factor) / 100
                End If
            Else
                L1_per_TDN = 0.0#
            End If

            L1_DE_Conc = 4.409 * L1_per_TDN                             'convert from Mcal/kg to Mcal/lb                         '0 to 1
            If L1_DE_Conc > 0.0# Then
                If _BreedType = "Dairy" Then
                    L1_MEng_Conc = 1.01 * L1_DE_Conc - 0.45#                                                                                                    '0 to 1.5
                Else
                    L1_MEng_Conc = 0.82 * L1_DE_Conc                         '0 to 1.5
                End If
            Else
                L1_MEng_Conc = 0.0#
            End If

            If L1_MEng_Conc > 0.0# Then
                L1_NEm_Conc = 1.37 * L1_MEng_Conc - 0.138 * (L1_MEng_Conc ^ 2) + 0.0105 * (L1_MEng_Conc ^ 3) - 1.12          '0 to 2          '12-29-06
            Else
                L1_NEm_Conc = 0.0#
            End If

            ' NEl is a straight fraction of ME, so it is positive exactly when ME is positive.
            ' That makes the NEg guard below the same as testing ME.
            L1_NEl_Conc = 0.644 * L1_MEng_Conc              '0 to 1.5

            If L1_NEl_Conc > 0.0# Then
                L1_NEg_Conc = 1.42 * L1_MEng_Conc - 0.174 * (L1_MEng_Conc ^ 2) + 0.0122 * (L1_MEng_Conc ^ 3) - 1.65          '0 to 2           '12-29-06
            Else
                L1_NEg_Conc = 0.0#
            End If

            ' Only TDN is scaled by 1000. L1_ProteinCalcs uses this scaled total to size bacterial
            ' crude protein.
            L1_TDN = L1_per_TDN * _GIT.DMFed(Key) * 1000        'lbs
            L1_DE = L1_DE_Conc * _GIT.DMFed(Key)                'Mcal/lb
            L1_MEng = L1_MEng_Conc * _GIT.DMFed(Key)            'Mcal/lb
            L1_NEm = L1_NEm_Conc * _GIT.DMFed(Key)              'Mcal/lb
            L1_NEl = L1_NEl_Conc * _GIT.DMFed(Key)              'Mcal/lb
            L1_NEg = L1_NEg_Conc * _GIT.DMFed(Key)              'Mcal/lb

            _L1_Total_TDN += L1_TDN
            _L1_Total_DE += L1_DE
            _L1_Total_MEng += L1_MEng
            _L1_Total_NEm += L1_NEm
            _L1_Total_NEl += L1_NEl
            _L1_Total_NEg += L1_NEg

            _L1_per_TDN(Key) = L1_per_TDN
            _L1_DE_Conc(Key) = L1_DE_Conc
            _L1_MEng_Conc(Key) = L1_MEng_Conc
            _L1_NEm_Conc(Key) = L1_NEm_Conc
            _L1_NEl_Conc(Key) = L1_NEl_Conc
            _L1_NEg_Conc(Key) = L1_NEg_Conc
            _L1_TDN(Key) = L1_TDN
            _L1_DE(Key) = L1_DE
            _L1_MEng(Key) = L1_MEng
            _L1_NEm(Key) = L1_NEm
            _L1_NEl(Key) = L1_NEl
            _L1_NEg(Key) = L1_NEg
        Next

        'added if statement to avoid divide by zero error.
        If Not IsNothing(_Ration) Then
            _Diet_Conc = _Ration.TotalDMFed
            If _Ration.TotalDMFed > 0 Then
                _Total_DE_Conc = _L1_Total_DE / _Diet_Conc
                _Total_MEng_Conc = _L1_Total_MEng / _Diet_Conc
                _Total_NEm_Conc = _L1_Total_NEm / _Diet_Conc
                _Total_NEl_Conc = _L1_Total_NEl / _Diet_Conc
                _Total_NEg_Conc = _L1_Total_NEg / _Diet_Conc
            Else
                _Total_DE_Conc = 0
                _Total_MEng_Conc = 0
                _Total_NEm_Conc = 0
                _Total_NEl_Conc = 0
                _Total_NEg_Conc = 0
            End If
        End If

        ' Only "Level 1" takes the totals computed above. Other levels copy the diet energy values
        ' from _GIT, choosing the lactating-cow or the other-animal set by animal type.
        If _SolutionLevel = "Level 1" Then
            _Diet_MEng = _L1_Total_MEng
            _Diet_NEl = _L1_Total_NEl
            _Diet_NEg = _L1_Total_NEg
            _Diet_NEm = _L1_Total_NEm
            _Diet_MEng_Conc = _Total_MEng_Conc
            _Diet_NEl_Conc = _Total_NEl_Conc
            _Diet_NEg_Conc = _Total_NEg_Conc
            _Diet_NEm_Conc = _Total_NEm_Conc
        Else
            If _AnimalType = "Lactating Dairy Cow" Then
                _Diet_MEng = _GIT.ME_LactCows
                _Diet_NEl = _GIT.NEl_LactCows
                _Diet_NEg = _GIT.NEg_LactCows
                _Diet_NEm = _GIT.NEm_LactCows
                _Diet_MEng_Conc = _GIT.ME_LactCows_Conc
                _Diet_NEl_Conc = _GIT.NEl_LactCows_Conc
                _Diet_NEg_Conc = _GIT.NEg_LactCows_Conc
                _Diet_NEm_Conc = _GIT.NEm_LactCows_Conc
            Else
                _Diet_MEng = _GIT.ME_Other
                _Diet_NEl = _GIT.NEl_Other
                _Diet_NEg = _GIT.NEg_Other
                _Diet_NEm = _GIT.NEm_Other
                _Diet_MEng_Conc = _GIT.ME_Other_Conc
                _Diet_NEl_Conc = _GIT.NEl_Other_Conc
                _Diet_NEg_Conc = _GIT.NEg_Other_Conc
                _Diet_NEm_Conc = _GIT.NEm_Other_Conc
            End If
        End If

    End Sub

    ''' <summary>
    ''' Computes level-1 protein supply: discounted undegradable protein per feed, microbial and
    ''' metabolizable protein, and nitrogen balance. It depends on _L1_DMI_Factor, _L1_per_TDN and
    ''' _L1_Total_TDN from L1_EnergyCalcs.
    ''' </summary>
    Public Sub L1_ProteinCalcs()

        Dim _Feed As clsFeed
        Dim Key As String

        Dim L1_Prt_a_Factor As Single
        Dim L1_Prt_b_Factor As Single
        Dim L1_Prt_c_Factor As Single
        Dim L1_Prt_d_Factor As Single
        Dim L1_UIP_1X As Single
        Dim L1_Disc_UIP As Single
        Dim L1_Disc_UIP_Flow As Single
        Dim L1_peNDF_Factor As Single
        Dim DIP_Conc As Single
        Dim L1_Met_Conc As Single
        Dim L1_Lys_Conc As Single
        Dim L1_MP_Conc As Single

        'AAFC level 1 equations
        'discounted undegradable intake protein flow
        _L1_Total_Disc_UIP_Flow = 0.0#

        For Each KeyValuePair In _GIT.SingletonFeeds
            Key = KeyValuePair.Key
            _Feed = KeyValuePair.Value
            ' The adjusted coefficients apply only when a feed has dry matter and Conc is exactly
            ' 100. Every other feed uses the base coefficients with all four adjustments at zero.
            If _Feed.DM > 0.0# And _Feed.Conc = 100.0# Then
                L1_Prt_a_Factor = -0.07#
                L1_Prt_b_Factor = 0.01#
                L1_Prt_c_Factor = 0.17#
                L1_Prt_d_Factor = 0.09#
            Else
                L1_Prt_a_Factor = 0.0#
                L1_Prt_b_Factor = 0.0#
                L1_Prt_c_Factor = 0.0#
                L1_Prt_d_Factor = 0.0#
            End If
            L1_UIP_1X = _Feed.L1_RUP_1X                            'proportion
            If L1_UIP_1X > 0.0# Then
                ' The discount grows with intake above maintenance. For example, with base
                ' coefficients, L1_UIP_1X = 30 and a DMI factor of 1.0, the result is 0.167 + 30 +
                ' 4.3 − 0.96 = 33.507.
                L1_Disc_UIP = 0.167 + (L1_Prt_a_Factor) + (1 + L1_Prt_b_Factor) * L1_UIP_1X + (4.3 + L1_Prt_c_Factor) * _L1_DMI_Factor + (-0.032 + L1_Prt_d_Factor) * L1_UIP_1X * _L1_DMI_Factor                                     'proportion
            Else
                L1_Disc_UIP = 0.0#
            End If
            ' Dry matter fed × 1000 × CP proportion × discounted UIP / 100. The result is added to
            ' the total that sets both RUP-derived MP and the nitrogen balance.
            L1_Disc_UIP_Flow = _GIT.DMFed(Key) * 1000 * (_Feed.CP / 100) * (L1_Disc_UIP / 100)                   'grams per day

            _L1_Total_Disc_UIP_Flow += L1_Disc_UIP_Flow

            '%peNDF factor
            If _GIT.Rumen.peNDFConc < 0.2# Then
                L1_peNDF_Factor = 1 - ((20 - _GIT.Rumen.peNDFConc * 100) * 0.025)
            Else
                L1_peNDF_Factor = 1
            End If

            ' Degradable protein is the feed's CP less the part that escapes degradation under the
            ' discounted UIP.
            DIP_Conc = 1000 * ((_Feed.CP / 100) - (_Feed.CP / 100) * (L1_Disc_UIP / 100))          'g/kg
            ' The microbial part repeats the 0.13 and 0.64 factors used for the ration totals
            ' below, scaled by _NFC_ID_TP and the amino acid content. The undegraded feed part is
            ' taken as 80% digestible.
            L1_Met_Conc = 1000 * ((_NFC_ID_TP * 0.13 * 0.64 * L1_peNDF_Factor * _L1_per_TDN(Key)) _
                * (_MET_NCW) + (0.8 * (_Feed.Met / 100) * (_Feed.CP / 100) * (L1_Disc_UIP / 100)))      'g/kg
            L1_Lys_Conc = 1000 * ((_NFC_ID_TP * 0.13 * 0.64 * L1_peNDF_Factor * _L1_per_TDN(Key)) _
                * (_LYS_NCW) + (0.8 * (_Feed.Lys / 100) * (_Feed.CP / 100) * (L1_Disc_UIP / 100)))      'g/kg
            L1_MP_Conc = 1000 * ((0.13 * 0.64 * L1_peNDF_Factor * _L1_per_TDN(Key)) _
                + (0.8 * (_Feed.CP / 100) * (L1_Disc_UIP / 100)))          'g/kg

            _L1_Prt_a_Factor(Key) = L1_Prt_a_Factor
            _L1_Prt_b_Factor(Key) = L1_Prt_b_Factor
            _L1_Prt_c_Factor(Key) = L1_Prt_c_Factor
            _L1_Prt_d_Factor(Key) = L1_Prt_d_Factor
            _L1_UIP_1X(Key) = L1_UIP_1X
            _L1_Disc_UIP(Key) = L1_Disc_UIP
            _L1_Disc_UIP_Flow(Key) = L1_Disc_UIP_Flow
            _DIP_Conc(Key) = DIP_Conc
            _L1_Met_Conc(Key) = L1_Met_Conc
            _L1_Lys_Conc(Key) = L1_Lys_Conc
            _L1_MP_Conc(Key) = L1_MP_Conc
        Next

        '%peNDF factor
        If _GIT.Rumen.peNDFConc < 0.2# Then
            _L1_peNDF_Factor = 1 - ((20 - _GIT.Rumen.peNDFConc * 100) * 0.025)
        Else
            _L1_peNDF_Factor = 1
        End If

        'protein balance
        _L1_CP_Intake = _GIT.Total_CP_Intake
        _L1_Recycled_N = _GIT.Rumen.Recycled_NH3
        ' Bacterial CP is 13% of the scaled TDN total, reduced by the peNDF factor. Then 64% of it
        ' counts as MP, and 80% of the discounted UIP flow counts as MP.
        _L1_Bact_CP = 0.13 * _L1_Total_TDN * _L1_peNDF_Factor    'added _L1_peNDF_Factor in AAFC model
        _L1_Bact_MP = 0.64 * _L1_Bact_CP
        _L1_RUP_MP = 0.8 * _L1_Total_Disc_UIP_Flow
        _L1_Total_MP = _L1_Bact_MP + _L1_RUP_MP
        ' Degraded feed CP and bacterial CP are converted to nitrogen by their own constants. If
        ' either constant is not positive, the balance is 0 rather than dividing by it.
        If _N_Feed_Constant > 0.0# And _N_Micro_Constant > 0.0# Then
            _L1_N_Balance = (_L1_CP_Intake - _L1_Total_Disc_UIP_Flow) / _N_Feed_Constant _
                + _L1_Recycled_N - _L1_Bact_CP / _N_Micro_Constant
        Else
            _L1_N_Balance = 0.0#
        End If

        'microbial protein production
        _Total_DIP_Req = 0.13 * _L1_Total_TDN * _L1_peNDF_Factor - _L1_Recycled_N / 0.16

    End Sub

    ''' <summary>
    ''' Sets net and metabolizable maintenance protein for urinary, scurf and fecal losses, then the
    ''' absorbed amino acids each loss implies.
    ''' </summary>
    Public Sub ProteinMaintenance()

        'protein requirement for maintenance
        'MP = TP/0.67

        If Species = "Cattle" Then
            ' Uses shrunk body weight less the conceptus weight. For example, SBW 500 with no
            ' conceptus gives 2.75 × √500 ≈ 61.5 urinary and 0.2 × 500^0.6 ≈ 8.3 scurf.
            _Net_Urinary_Protein_Req = 2.75 * ((_SBW - _Uterus.CW) ^ 0.5)
            _Net_Scurf_Protein_Req = 0.2 * ((_SBW - _Uterus.CW) ^ (0.6))
            ' If _Maint_NP_to_MP is not positive, urinary and scurf MP are set to zero, but fecal
            ' protein is still added to the total.
            If _Maint_NP_to_MP > 0.0# Then
                _Met_Urinary_Protein_Req = _Net_Urinary_Protein_Req / _Maint_NP_to_MP
                _Met_Scurf_Protein_Req = _Net_Scurf_Protein_Req / _Maint_NP_to_MP
            Else
                _Met_Urinary_Protein_Req = 0.0#
                _Met_Scurf_Protein_Req = 0.0#
            End If
            _Metabolic_Fecal_Protein_Req = _GIT.Fecal.EndoFecalProtein
            _Total_MP_Maintenance_Req = _Met_Urinary_Protein_Req + _Met_Scurf_Protein_Req + _Metabolic_Fecal_Protein_Req
        Else
            ' Non-cattle species use full body weight and a fixed 0.67 efficiency. Sheep scurf
            ' comes from clean wool; other species use FBW^0.75.
            _Net_Urinary_Protein_Req = 0.147 * _FBW + 3.375
            'Total Protein maintenance requirement (NRC 2007 pg 319)
            If Species = "Sheep" Then
                _Net_Scurf_Protein_Req = _CleanWool / 219 * 0.67
            Else
                _Net_Scurf_Protein_Req = 0.1125 * (_FBW ^ 0.75) * 0.67            'Mcal/day
            End If

            _Met_Urinary_Protein_Req = _Net_Urinary_Protein_Req / 0.67
            _Met_Scurf_Protein_Req = _Net_Scurf_Protein_Req / 0.67
            ' Reads _Ration.TotalDMFed without the Nothing check used in L1_EnergyCalcs, so
            ' _Ration has to be set before any non-cattle call.
            _Metabolic_Fecal_Protein_Req = 15.2 * _Ration.TotalDMFed / 0.67
            _Total_MP_Maintenance_Req = _Met_Urinary_Protein_Req + _Met_Scurf_Protein_Req + _Metabolic_Fecal_Protein_Req

        End If

        'absorbed AA and metabolizable protein for maintenance

        Dim _MetCalf As Single
        Dim _LysCalf As Single
        Dim _ArgCalf As Single
        Dim _ThrCalf As Single
        Dim _LeuCalf As Single
        Dim _IleCalf As Single
        Dim _ValCalf As Single
        Dim _HisCalf As Single
        Dim _PheCalf As Single
        Dim _TrpCalf As Single

        ' Lactating animal types take the *_Lact properties as the divisor, and every other type
        ' takes the *_Maint properties.
        Select Case _AnimalType
            Case "Lactating Dairy Cow", "Lactating Beef Cow", "Lactating Sheep", "Lactating Goat"
                _MetCalf = Me.MET_Lact 'gram/cal The amount of methionine needed in making milk protein
                _LysCalf = Me.LYS_Lact
                _ArgCalf = Me.ARG_Lact
                _ThrCalf = Me.THR_Lact
                _LeuCalf = Me.LEU_Lact
                _IleCalf = Me.ILE_Lact
                _ValCalf = Me.VAL_Lact
                _HisCalf = Me.HIS_Lact
                _PheCalf = Me.PHE_Lact
                _TrpCalf = Me.TRP_Lact
            Case Else
                _MetCalf = Me.MET_Maint
                _LysCalf = Me.LYS_Maint
                _ArgCalf = Me.ARG_Maint
                _ThrCalf = Me.THR_Maint
                _LeuCalf = Me.LEU_Maint
                _IleCalf = Me.ILE_Maint
                _ValCalf = Me.VAL_Maint
                _HisCalf = Me.HIS_Maint
                _PheCalf = Me.PHE_Maint
                _TrpCalf = Me.TRP_Maint
        End Select

        'Absorbed AA for Maintenance:
        'gram/cal * (grams/day + grams/day) = gram/day
        If _MetCalf > 0.0# Then
            _MET_Abs = (_Net_Urinary_Protein_Req + _Net_Scurf_Protein_Req + _Metabolic_Fecal_Protein_Req * _Maint_NP_to_MP) * (_MET_Tissue / _MetCalf)
        Else
            _MET_Abs = 0.0#
        End If
        If _LysCalf > 0.0# Then
            _LYS_Abs = (_Net_Urinary_Protein_Req + _Net_Scurf_Protein_Req + _Metabolic_Fecal_Protein_Req * _Maint_NP_to_MP) * (_LYS_Tissue / _LysCalf)
        Else
            _LYS_Abs = 0.0#
        End If
        If _ArgCalf > 0.0# Then
            _ARG_Abs = (_Net_Urinary_Protein_Req + _Net_Scurf_Protein_Req + _Metabolic_Fecal_Protein_Req * _Maint_NP_to_MP) * (_ARG_Tissue / _ArgCalf)
        Else
            _ARG_Abs = 0.0#
        End If
        If _ThrCalf > 0.0# Then
            _THR_Abs = (_Net_Urinary_Protein_Req + _Net_Scurf_Protein_Req + _Metabolic_Fecal_Protein_Req * _Maint_NP_to_MP) * (_THR_Tissue / _ThrCalf)
        Else
            _THR_Abs = 0.0#
        End If
        If _LeuCalf > 0.0# Then
            _LEU_Abs = (_Net_Urinary_Protein_Req + _Net_Scurf_Protein_Req + _Metabolic_Fecal_Protein_Req * _Maint_NP_to_MP) * (_LEU_Tissue / _LeuCalf)
        Else
            _LEU_Abs = 0.0#
        End If
        If _IleCalf > 0.0# Then
            _ILE_Abs = (_Net_Urinary_Protein_Req + _Net_Scurf_Protein_Req + _Metabolic_Fecal_Protein_Req * _Maint_NP_to_MP) * (_ILE_Tissue / _IleCalf)
        Else
            _ILE_Abs = 0.0#
        End If
        If _ValCalf > 0.0# Then
            _VAL_Abs = (_Net_Urinary_Protein_Req + _Net_Scurf_Protein_Req + _Metabolic_Fecal_Protein_Req * _Maint_NP_to_MP) * (_VAL_Tissue / _ValCalf)
        Else
            _VAL_Abs = 0.0#
        End If
        If _HisCalf > 0.0# Then
            _HIS_Abs = (_Net_Urinary_Protein_Req + _Net_Scurf_Protein_Req + _Metabolic_Fecal_Protein_Req * _Maint_NP_to_MP) * (_HIS_Tissue / _HisCalf)
        Else
            _HIS_Abs = 0.0#
        End If
        If _PheCalf > 0.0# Then
            _PHE_Abs = (_Net_Urinary_Protein_Req + _Net_Scurf_Protein_Req + _Metabolic_Fecal_Protein_Req * _Maint_NP_to_MP) * (_PHE_Tissue / _PheCalf)
        Else
            _PHE_Abs = 0.0#
        End If
        If _TrpCalf > 0.0# Then
            _TRP_Abs = (_Net_Urinary_Protein_Req + _Net_Scurf_Protein_Req + _Metabolic_Fecal_Protein_Req * _Maint_NP_to_MP) * (_TRP_Tissue / _TrpCalf)
        Else
            _TRP_Abs = 0.0#
        End If

        ' Fixed index order: Met, Lys, Arg, Thr, Leu, Ile, Val, His, Phe, Trp. Readers of
        ' _ABS_AA_Maint_Req rely on these positions.
        _ABS_AA_Maint_Req(0) = _MET_Abs
        _ABS_AA_Maint_Req(1) = _LYS_Abs
        _ABS_AA_Maint_Req(2) = _ARG_Abs
        _ABS_AA_Maint_Req(3) = _THR_Abs
        _ABS_AA_Maint_Req(4) = _LEU_Abs
        _ABS_AA_Maint_Req(5) = _ILE_Abs
        _ABS_AA_Maint_Req(6) = _VAL_Abs
        _ABS_AA_Maint_Req(7) = _HIS_Abs
        _ABS_AA_Maint_Req(8) = _PHE_Abs
        _ABS_AA_Maint_Req(9) = _TRP_Abs

    End Sub

    ''' <summary>
    ''' Splits MP supply across requirements in a fixed order, converts surplus MP to nitrogen and
    ''' urea cost, and estimates milk protein and milk yield allowed by Lys, Met and MP.
    ''' </summary>
    Public Sub ProteinBalance()

        If _SolutionLevel = "Level 1" Then
            _MP_Total_Supply = _L1_Total_MP
        Else
            _MP_Total_Supply = _GIT.MP_Total
        End If

        Dim OriginalMP_Total_Supply As Single

        OriginalMP_Total_Supply = _MP_Total_Supply
        ' When body condition is to be lost (BCS9_Diff < 0), the MP mobilized from reserves is
        ' added to supply. The unadjusted supply is kept for the reserve-free milk estimate.
        If _Reserves.BCS9_Diff < 0.0# Then
            _MP_Total_Supply += _Reserves.Target_BCS_Loss_MP_Diff_PerDay
        End If

        _MP_Maint_Req = _Total_MP_Maintenance_Req
        _MP_Preg_Req = _Uterus.MP_Req
        _MP_Lact_Req = _MG.MP_Req
        _MP_Growth_Req = _Growth.MP_Req

        ' Only a planned condition gain adds a reserves requirement, so loss and gain never both
        ' apply.
        If _Reserves.BCS9_Diff > 0.0# Then
            _MP_Des_Reserves_Req = _Reserves.Target_BCS_Gain_MP_Diff_PerDay
        Else
            _MP_Des_Reserves_Req = 0.0#
        End If

        _MP_Total_Req = _MP_Maint_Req + _MP_Preg_Req + _MP_Lact_Req + _MP_Growth_Req + _MP_Des_Reserves_Req
        _MP_Total_Bal = _MP_Total_Supply - _MP_Total_Req

        ' Each stage's supply is the previous stage's balance, in the order maintenance,
        ' pregnancy, lactation, growth. For example, supply 2000 with 600, 0, 1200 and 300
        ' required gives balances 1400, 1400, 200 and −100.
        _MP_Maint_Supply = _MP_Total_Supply
        _MP_Maint_Bal = _MP_Maint_Supply - _MP_Maint_Req

        _MP_Preg_Supply = _MP_Maint_Bal
        _MP_Preg_Bal = _MP_Preg_Supply - _MP_Preg_Req

        _MP_Lact_Supply = _MP_Preg_Bal
        _MP_Lact_Bal = _MP_Lact_Supply - _MP_Lact_Req

        _MP_Growth_Supply = _MP_Lact_Bal
        _MP_Growth_Bal = _MP_Growth_Supply - _MP_Growth_Req

        ' A shortfall after growth becomes the amount that reserves would have to cover, and the
        ' balance stays negative. A surplus passes through unchanged.
        If _MP_Growth_Bal <= 0.0# Then
            _MP_Reserves_Req = Abs(_MP_Growth_Bal)
            _MP_Reserves_Bal = _MP_Growth_Bal
        Else
            _MP_Reserves_Req = 0.0#
            _MP_Reserves_Bal = _MP_Growth_Bal - _MP_Reserves_Req
        End If

        ' Only a positive surplus counts as excess nitrogen, and the constant has to be positive
        ' to divide by it.
        If _MP_Reserves_Bal > 0.0# And _N_Feed_Constant > 0.0# Then
            _Excess_MP_N = _MP_Reserves_Bal / _N_Feed_Constant
        Else
            _Excess_MP_N = 0.0#
        End If

        ' Rumen nitrogen above recycled ammonia is added only when positive. Excess MP nitrogen is
        ' always included, and urea cost is 0.0073 per unit.
        If _GIT.Rumen.Total_N_Balance - _GIT.Rumen.Recycled_NH3 > 0.0# Then
            _Total_N = _GIT.Rumen.Total_N_Balance - _GIT.Rumen.Recycled_NH3 + _Excess_MP_N
        Else
            _Total_N = _Excess_MP_N
        End If

        _Urea_Cost = 0.0073 * _Total_N
        ' Lys and Met are read from _GIT.AA_to_EAA positions 1 and 0 and put through separate
        ' polynomials. Each result is added to the input milk true protein, and the lower of the
        ' two is kept as the limiting one.
        _per_LYS_Allowable_Milk_Prt = (-0.0003486 * ((_GIT.AA_to_EAA(1) * 100) ^ 3) + 0.301 * (_GIT.AA_to_EAA(1) * 100) - 3.33) / 100 + MG.MilkTrueProtein / 100
        _per_MET_Allowable_Milk_Prt = (0.001015 * ((_GIT.AA_to_EAA(0) * 100) ^ 3) - 0.1268) / 100 + MG.MilkTrueProtein / 100
        _per_LYS_MET_Limited_Milk_Prt = Min(_per_LYS_Allowable_Milk_Prt, _per_MET_Allowable_Milk_Prt)

        ' Each protein percentage is turned into an amount by multiplying by milk production.
        _Inputted_Milk_Protein = MG.MilkProduction * (MG.MilkTrueProtein / 100)
        _LYS_Allowable_Milk_Prt = MG.MilkProduction * _per_LYS_Allowable_Milk_Prt
        _MET_Allowable_Milk_Prt = MG.MilkProduction * _per_MET_Allowable_Milk_Prt
        _LYS_MET_Limited_Milk_Prt = MG.MilkProduction * _per_LYS_MET_Limited_Milk_Prt

        ' Scales milk yield by the MP left after the other requirements, divided by the lactation
        ' requirement; the divisions by 1000 cancel. For example, 30 milk with 1200 required and
        ' 1000 left gives 25. The _wo_Reserves figure uses the supply before mobilized reserves
        ' were added and leaves out the gain requirement.
        If _MP_Lact_Req > 0.0# Then
            _MP_AllowableMilk = MG.MilkProduction / (_MP_Lact_Req / 1000) * ((_MP_Total_Supply - _MP_Maint_Req - _MP_Preg_Req - Me.MP_Growth_Req - _MP_Des_Reserves_Req) / 1000)
            _MP_AllowableECM = MG.Energy_Corrected_Milk / (_MP_Lact_Req / 1000) * ((_MP_Total_Supply - _MP_Maint_Req - _MP_Preg_Req - Me.MP_Growth_Req - _MP_Des_Reserves_Req) / 1000)
            'converted 'MP Growth Req'to 'Me.MP_Growth_Req', on 6th June 2017, to correct the bug on 'Allowable Milk Prod (growing animal)'
            _MP_AllowableMilk_wo_Reserves = MG.MilkProduction / (_MP_Lact_Req / 1000) * ((OriginalMP_Total_Supply - _MP_Maint_Req - _MP_Preg_Req - Me.MP_Growth_Req) / 1000)
        Else
            _MP_AllowableMilk = 0.0#
            _MP_AllowableECM = 0.0#
            _MP_AllowableMilk_wo_Reserves = 0.0#
        End If
    End Sub

End Class

' Runs a rumen model over the diet's feeds. It sets passage rates and a fiber-driven pH, splits
' each feed's carbohydrate and protein pools into degraded and escaping amounts, and sizes
' microbial growth from energy, then from peptide and ammonia nitrogen. It also follows fatty
' acids through lipolysis, biohydrogenation and de novo synthesis, and ends with intake, degraded,
' escape and balance figures. Evaluate makes five passes over _Feeds, and each pass reads diet
' totals that only the passes before it have finished, so the loops cannot be merged or reordered.
' Option Strict Off lets Double results and untyped table values narrow to Single without casts.
Option Strict Off
Partial Public Class clsRumen

    ''' <summary>
    ''' Takes no arguments and returns nothing. Every input comes from class fields such as feeds,
    ''' dry matter fed, body weight, kd values, yields, constants and the settings string. Every
    ''' result goes back into fields or into tables keyed by feed ID, so the diet must be loaded
    ''' before the call and results read after it.
    ''' </summary>
    Public Sub Evaluate()

        ' Declared outside the feed loops, so these keep their last value from one feed to the
        ' next whenever a pass does not assign them.
        Dim MyperRDPB1_NFC_Avail As Single
        Dim MyperRDPB2_NFC_Avail As Single
        Dim MyperRDPB3_NFC_Avail As Single
        ' Sums degraded B1 carbohydrate only from feeds with a concentrate share above zero, and
        ' is used only for _RDSG at the very end.
        Dim tmp_TotalRDSG As Single = 0
        Dim TmpBool As Boolean

        ' Set before the first feed loop reads it. With it True, the soluble carbohydrate and
        ' protein fractions compete against _kpLiquid or _kpConc rather than the per-feed kp.
        _MVA_kp_Switch = True
        ' Runs before any per-feed table entry below is written by feed ID.
        Call ClearHashtables()

        ' Scales the stored default yields in place, so 0.40 becomes 0.42. The additive block
        ' below then multiplies these already-scaled values.
        If _Misc_Settings.Contains("yMax + 5%") = True Then
            _YldFC_Default = 1.05 * _YldFC_Default
            _YldNFC_Default = 1.05 * _YldNFC_Default
        End If


        ' When the settings name the additive, its dry-matter amount sets a further multiplier on
        ' both default yields.
        If _Misc_Settings.Contains("Optigen") = True Then
            Dim Content_Weight_Effect As Single = 0
            Dim Match_Content As DictionaryEntry
            ' Scans DMFed for that one exact key and scales the match by 1000. If the key is
            ' absent, the effect stays 0, and the quadratic below then gives a factor of exactly
            ' 1.
            For Each Match_Content In DMFed ' MOD 090714

                If Match_Content.Key = "Optigen-JALNENEX-08005-JALNENEX" Then
                    Content_Weight_Effect = Match_Content.Value * 1000
                    Exit For
                End If
            Next

            ' Below 100 the same quadratic factor applies to both yields. At 50 it is -0.025 +
            ' 0.11 + 1 = 1.085. At 100 and above, the multipliers come from the settings string
            ' instead.
            If Content_Weight_Effect < 100 Then
                _YldFC_Default *= (-0.00001 * Content_Weight_Effect ^ 2 + 0.0022 * Content_Weight_Effect + 1)
                _YldNFC_Default *= (-0.00001 * Content_Weight_Effect ^ 2 + 0.0022 * Content_Weight_Effect + 1)
            Else
                ' Settings are '#'-separated tokens. The first token containing YLDFC_DEF in any
                ' case supplies the number after '=', so 'YldFC_Def=1.1' multiplies by 1.1. A
                ' token that fails to parse, or has no '=', falls back to 1.12. With no such token
                ' the yield is left unchanged.
                If _Misc_Settings.Split("#").Count > 0 Then
                    For X As Integer = 0 To _Misc_Settings.Split("#").Count - 1
                        If _Misc_Settings.Split("#")(X).ToUpper.Contains("YLDFC_DEF") = True Then
                            Try
                                _YldFC_Default *= CSng(_Misc_Settings.Split("#")(X).Split("=")(1))
                            Catch ex As Exception
                                _YldFC_Default *= 1.12
                            End Try
                            Exit For
                        End If
                    Next
                End If
                ' Searched independently of the FC token, so a setting can give one yield a
                ' multiplier and not the other.
                If _Misc_Settings.Split("#").Count > 0 Then
                    For X As Integer = 0 To _Misc_Settings.Split("#").Count - 1
                        If _Misc_Settings.Split("#")(X).ToUpper.Contains("YLDNFC_DEF") = True Then
                            Try
                                _YldNFC_Default *= CSng(_Misc_Settings.Split("#")(X).Split("=")(1))
                            Catch ex As Exception
                                _YldNFC_Default *= 1.12
                            End Try
                            Exit For
                        End If
                    Next
                End If
            End If
        End If

        ' Cattle pick an equation set by _PsgRateEquation. Other species do the same unless
        ' Sheep_kp forces the NDF/CP regression. If no Case matches, the three kp fields keep
        ' whatever values they already held.
        If IsCattle = True Then
            Select Case _PsgRateEquation
                Case "Fox", "Version 5.0" ' MOD 090406 Fox et al. 2004a/b
                    ' Example: 20 DM fed and FBW 600 give 600^0.75 ≈ 121.2, and 20000/121.2 ≈ 165
                    ' times 0.022 is 3.63. A forage share of 0.5 adds 0.5, so (0.38 + 3.63 +
                    ' 0.5)/100 gives a kpForage of 0.0451.
                    _kpForage = (0.38 + 0.022 * (_TotalDMFed * 1000 / _FBW ^ 0.75) + 2.0 * (_ForageConc) ^ 2) / 100
                    ' The concentrate rate is a linear function of the forage rate in percent
                    ' terms. With kpForage 4.51 it is (-0.424 + 6.54)/100 ≈ 0.0612.
                    _kpConc = (-0.424 + 1.45 * (_kpForage * 100)) / 100
                    ' Same inputs: 0.191 × 20000/600 = 6.37, and adding 4.413 gives a kpLiquid of
                    ' about 0.1078.
                    _kpLiquid = (4.413 + 0.191 * (_TotalDMFed * 1000) / _FBW) / 100
                Case "Antonello", "Cannas" ' MOD 090406 Cannas et al. 2004; Antonello et al. 2009 - Did not change kp equations - use regressions from Antone et al. 2008
                    ' Uses NDF intake as a percent of body weight raised to 0.4, times exp(4.6 ×
                    ' dietary CP fraction). NDF 6 at FBW 600 is 1%, and CP 0.15 gives exp(0.69) ≈
                    ' 1.994, so kpForage ≈ 3.63/100. The concentrate and liquid rates then chain
                    ' from it.
                    _kpForage = 1.82 * (_TotalDietNDF / _FBW * 100) ^ 0.4 * (Math.Exp(4.6 * _DietCPConc)) / 100
                    _kpConc = (1.572 * (_kpForage * 100) - 0.925) / 100
                    _kpLiquid = (0.96 * (_kpConc * 100) + 3.516) / 100
                Case "NRC Dairy", "Dairy NRC"
                    ' Forage kp is 0 in this set. Forage feeds get their own rate in the feed loop
                    ' from the per-feed dairy equations, but code that reads _kpForage directly
                    ' sees 0.
                    _kpForage = 0
                    _kpConc = (2.904 + 1.375 * (_TotalDMFed / _FBW * 100) - 0.02 * ((1 - _ForageConc) * 100)) / 100
                    _kpLiquid = (4.413 + 0.191 * (_TotalDMFed * 1000 / _FBW)) / 100
                Case "Seo"
                    ' Forage rate is a logistic in NDF intake relative to 7.484 × FBW. The
                    ' concentrate and liquid rates here use forage and concentrate intake as
                    ' shares of body weight, not the forage rate.
                    _kpForage = (0.48 + 1.5106 / (1 + (_TotalDietNDF * 1000 / (_FBW * 7.484)) ^ (-3.198))) / 100
                    _kpConc = (1.169 + 1.375 * (_TotalDietForage / _FBW) * 100 + 1.721 * ((_TotalDietConc) / _FBW) * 100) / 100
                    _kpLiquid = (4.524 + 0.223 * (_TotalDietForage / _FBW) * 100 + 2.046 * ((_TotalDietConc) / _FBW) * 100 + 0.344 * _TotalDietForage) / 100
            End Select
        ElseIf _Misc_Settings.Contains("Sheep_kp") = True Then
            ' Non-cattle runs with Sheep_kp use the NDF/CP regression whatever _PsgRateEquation
            ' says.
            _kpForage = 1.82 * (_TotalDietNDF / _FBW * 100) ^ 0.4 * (Math.Exp(4.6 * _DietCPConc)) / 100
            _kpConc = (1.572 * (_kpForage * 100) - 0.925) / 100
            _kpLiquid = (0.96 * (_kpConc * 100) + 3.516) / 100
        Else
            ' Non-cattle runs otherwise repeat the cattle equations case for case.
            Select Case _PsgRateEquation
                Case "Fox", "Version 5.0" ' MOD 090406 Fox et al. 2004a/b
                    _kpForage = (0.38 + 0.022 * (_TotalDMFed * 1000 / _FBW ^ 0.75) + 2.0 * (_ForageConc) ^ 2) / 100
                    _kpConc = ((-0.424 + 1.45 * (_kpForage * 100)) / 100)
                    _kpLiquid = ((4.413 + 0.191 * (_TotalDMFed * 1000) / _FBW) / 100)
                Case "Antonello", "Cannas" ' MOD 090406 Cannas et al. 2004; Antonello et al. 2009 - Did not change kp equations - use regressions from Antone et al. 2008
                    _kpForage = (1.82 * (_TotalDietNDF / _FBW * 100) ^ 0.4) * (Math.Exp(4.6 * _DietCPConc)) / 100
                    _kpConc = (1.572 * (_kpForage * 100) - 0.925) / 100
                    _kpLiquid = (0.96 * (_kpConc * 100) + 3.516) / 100
                Case "NRC Dairy", "Dairy NRC"
                    _kpForage = 0
                    _kpConc = ((2.904 + 1.375 * (_TotalDMFed / _FBW * 100) - 0.02 * ((1 - _ForageConc) * 100)) / 100)
                    _kpLiquid = ((4.413 + 0.191 * (_TotalDMFed * 1000 / _FBW)) / 100)
                Case "Seo"
                    _kpForage = (0.48 + 1.5106 / (1 + (_TotalDietNDF * 1000 / (_FBW * 7.484)) ^ (-3.198))) / 100
                    _kpConc = (1.169 + 1.375 * (_TotalDietForage / _FBW) * 100 + 1.721 * ((_TotalDietConc) / _FBW) * 100) / 100
                    _kpLiquid = (4.524 + 0.223 * (_TotalDietForage / _FBW) * 100 + 2.046 * ((_TotalDietConc) / _FBW) * 100 + 0.344 * _TotalDietForage) / 100
            End Select
        End If


        ' Only NaN, such as 0/0 from zero intake and zero body weight, is reset to 0. An infinity
        ' from dividing a nonzero value by zero is kept.
        If Single.IsNaN(_kpForage) = True Then
            _kpForage = 0
        End If
        If Single.IsNaN(_kpConc) = True Then
            _kpConc = 0
        End If
        If Single.IsNaN(_kpLiquid) = True Then
            _kpLiquid = 0
        End If

        Dim MyK As Single = 0
        ' A very steep logistic centred on peNDF 0.2429614 works almost as a switch. At peNDF 0.20
        ' MyK is about 5e-6; at 0.30 it is about 1. The guard fails only when the exponent is NaN,
        ' which leaves MyK at 0.
        If 1 + Math.Exp(-282.77726 * (_peNDFConc - 0.2429614)) > 0 Then
            MyK = 1 / (1 + Math.Exp(-282.77726 * (_peNDFConc - 0.2429614)))
        End If
        ' Below the switch point pH rises linearly with peNDF, so 0.20 gives 5.418 + 0.852 ≈ 6.27.
        ' Above it pH flattens to 6.4598.
        _pH = (1 - MyK) * (5.418454 + 4.26014 * _peNDFConc) + MyK * 6.459806

        ' Without the per-feed Pitt adjustment, one pH factor is set here and shared by every
        ' feed. In Pitt mode the feed loop overwrites _FC_kd_Adj feed by feed.
        If _Use_Pitt_CHO_B3_kd_Adj = False Then
            If _pH > 6.3 Then
                _FC_kd_Adj = 1
            ElseIf _pH < 5.175 Then
                _FC_kd_Adj = 0
            Else
                ' At pH 6.0 the factor is 1 - 0.7 × 0.3 = 0.79. At pH 5.175 it is still 0.2125,
                ' and just below that point it drops straight to 0.
                _FC_kd_Adj = 1 - 0.7 * (6.3 - _pH)
            End If
        End If

        ' The loops only add to these totals, so they are zeroed first. Otherwise a repeat call
        ' would add onto the previous run's sums.
        _TotalRDCA1 = 0
        _TotalRDCA2 = 0
        _TotalRDCA3 = 0
        _TotalRDCA4 = 0
        _TotalRDCB1 = 0
        _TotalRDCB2 = 0
        _TotalPool_RDCB3 = 0
        _TotalRDCC = 0
        _TotalRDPA = 0
        _TotalRDPB1_UnAdj = 0
        _TotalRDPB2_UnAdj = 0
        _TotalRDPB3_UnAdj = 0
        _TotalRDPB1 = 0
        _TotalRDPB2 = 0
        _TotalRDPB3 = 0
        _TotalRDPC = 0
        _TotalRDPEP = 0
        _TotalRDP = 0
        _TotalRDPB1_NFC_Avail = 0
        _TotalRDPB2_NFC_Avail = 0
        _TotalRDPB3_NFC_Avail = 0
        _TotalRDPEP_NFC_Avail = 0

        Dim MySinglePassageAdjFactor As Single
        Dim Mykp As Single
        Dim MyB3 As Single
        Dim MyYldFC As Single
        Dim MyB3_Adj As Single
        Dim Pitt_A As Single
        Dim Pitt_B As Single
        Dim Pitt_Growth As Single
        Dim Pitt_kd As Single

        Dim MyperRDCA1 As Single
        Dim MyperRDCA2 As Single
        Dim MyperRDCA3 As Single
        Dim MyperRDCA4 As Single
        Dim MyperRDCB1 As Single
        Dim MyperRDCB2 As Single
        Dim MyperRDCB3 As Single
        Dim MyperRDCC As Single
        Dim MyperRDPA As Single
        Dim MyperRDPB1 As Single
        Dim MyperRDPB2 As Single
        Dim MyperRDPB3 As Single
        Dim MyperRDPC As Single

        Dim MyRDCA1 As Single
        Dim MyRDCA2 As Single
        Dim MyRDCA3 As Single
        Dim MyRDCA4 As Single
        Dim MyRDCB1 As Single
        Dim MyRDCB2 As Single
        Dim MyPool_RDCB3 As Single
        Dim MyRDCC As Single
        Dim MyRDPA As Single
        Dim MyRDPB1_UnAdj As Single
        Dim MyRDPB2_UnAdj As Single
        Dim MyRDPB3_UnAdj As Single
        Dim MyRDPC As Single
        Dim MyRDPEP As Single
        Dim MyRDPB1_NFC_Avail As Single
        Dim MyRDPB2_NFC_Avail As Single
        Dim MyRDPB3_NFC_Avail As Single
        Dim MyRDPEP_NFC_Avail As Single


        ' First pass: per-feed passage rate, fiber rate and yield, then degraded fractions and
        ' degraded amounts for every carbohydrate and protein pool, summed into diet totals.
        For Each MyFeed As clsFeed In _Feeds

            With MyFeed


                ' A feed is treated as forage when its dry matter fed times its forage percent is
                ' above zero. Otherwise the concentrate rates apply.
                If ((_DMFed(MyFeed.ID) * .Forage) / (100)) > 0 Then
                    TmpBool = True
                Else
                    TmpBool = False
                End If

                If TmpBool = True Then '90 12 03 Check for non-zero forage DMFed
                    'Forage FIbers

                    Select Case _PsgRateEquation

                        Case "NRC Dairy", "Dairy NRC" ' MOD 100302 - Adj factor for proportion of digestible NDF in forages in Dairy NRC only
                            MySinglePassageAdjFactor = 1 'MOD 090128a
                            If .DM > 70 Then
                                ' Dry forages above 70% DM use an equation that also falls with
                                ' the feed's NDF and rises with the diet's concentrate share.
                                ' Wetter forages use intake alone.
                                Mykp = (3.362 + 0.479 * (_TotalDMFed / _FBW * 100) - 0.017 * .NDF + 0.007 * ((1 - _ForageConc) * 100)) / 100 ' MOD 090128b ' MOD 110810
                            Else
                                ' Example: 20 DM fed on FBW 600 is 3.33% of body weight, so (3.054
                                ' + 0.614 × 3.33)/100 ≈ 0.051.
                                Mykp = (3.054 + 0.614 * (_TotalDMFed / _FBW * 100)) / 100
                            End If

                        Case "Version 5.0", "Fox"
                            ' A forage with NDF 50 and peNDF 80 gives 100/(40 + 70) ≈ 0.909, so a
                            ' long-fibered forage passes slower than the diet forage rate.
                            MySinglePassageAdjFactor = 100 / ((.NDF * .peNDF / 100) + 70) ' MOD 120306
                            Mykp = _kpForage * MySinglePassageAdjFactor

                        Case Else
                            MySinglePassageAdjFactor = 1
                            Mykp = _kpForage * MySinglePassageAdjFactor

                    End Select

                    If Single.IsNaN(Mykp) = True Then
                        Mykp = 0
                    End If
                Else
                    Select Case _PsgRateEquation
                        Case "Version 5.0", "Fox"
                            ' Concentrates use 90 instead of 70. NDF 20 and peNDF 30 give 100/96 ≈
                            ' 1.042, so little effective fiber speeds passage slightly.
                            MySinglePassageAdjFactor = 100 / ((.NDF * .peNDF / 100) + 90) ' MOD 111007
                            Mykp = _kpConc * MySinglePassageAdjFactor
                        Case Else
                            MySinglePassageAdjFactor = 1
                            Mykp = _kpConc * MySinglePassageAdjFactor
                    End Select

                    If Single.IsNaN(Mykp) = True Then
                        Mykp = 0
                    End If
                End If

                'FC Beta
                MyB3 = .CHO_B3_kd / 100
                ' Pitt mode first computes a yield from the unadjusted fiber rate, then feeds it
                ' into a pH-dependent growth term. This makes the adjusted rate equal the smaller
                ' of Pitt_kd and MyB3.
                If _Use_Pitt_CHO_B3_kd_Adj = True Then
                    If MyB3 > 0 Then
                        ' Yield saturates with rate. With kmFC 0.05, default yield 0.4 and rate
                        ' 0.05: 0.05/(0.05 - 0.02) = 1.667, plus 1/0.4 = 2.5, gives 4.167, so the
                        ' yield is about 0.24.
                        MyYldFC = 1 / ((_kmFC / (MyB3 - _kmFC * _YldFC_Default)) + (1 / _YldFC_Default))
                    Else
                        MyYldFC = 0
                    End If
                    Pitt_A = 0.1409 - 0.0135 * _pH
                    Pitt_B = -0.1058 + 0.0752 * _pH
                    ' At or below pH 5.7 both growth and Pitt_kd are 0. For any feed with a
                    ' positive fiber rate the factor then becomes 0 and its B3 pool is not
                    ' degraded.
                    If _pH > 5.7 Then
                        Pitt_Growth = CSng((1 - Math.Exp(-5.624 * (_pH - 5.7) ^ 0.909)) / 0.9968) * MyYldFC
                        Pitt_kd = Pitt_A * Pitt_Growth * Pitt_B / (Pitt_B - Pitt_Growth) + Pitt_A * Pitt_B
                    Else
                        Pitt_Growth = 0
                        Pitt_kd = 0
                    End If
                    ' Capping at 1 means MyB3 × (Pitt_kd/MyB3) gives Pitt_kd when that is lower,
                    ' and MyB3 unchanged otherwise.
                    If Pitt_kd < MyB3 Then
                        _FC_kd_Adj = Pitt_kd / MyB3
                    Else
                        _FC_kd_Adj = 1
                    End If
                End If

                ' MyB3 is already divided by 100, so this adjusted rate is on the same scale as kp
                ' and is used directly in the B3 fractions below.
                MyB3_Adj = MyB3 * _FC_kd_Adj
                If MyB3 > 0 Then
                    ' In Pitt mode the yield is recomputed from the lowered rate, so the Pitt
                    ' block above must run before this. The other mode keeps the yield of the
                    ' unadjusted rate.
                    If _Use_Pitt_CHO_B3_kd_Adj = True Then
                        MyYldFC = 1 / ((_kmFC / (MyB3_Adj - _kmFC * _YldFC_Default)) + (1 / _YldFC_Default))
                    Else
                        MyYldFC = 1 / ((_kmFC / (MyB3 - _kmFC * _YldFC_Default)) + (1 / _YldFC_Default))
                    End If
                Else
                    MyYldFC = 0
                End If
                ' A NaN yield, such as from 0/0, is stored as 0 and therefore gives no fiber
                ' bacteria in the second pass.
                If Single.IsNaN(MyYldFC) = True Then
                    MyYldFC = 0
                End If

                If _MVA_kp_Switch = False Then
                    If (0.01 * .CHO_A1_kd + Mykp) > 0 Then
                        MyperRDCA1 = (0.01 * .CHO_A1_kd) / (0.01 * .CHO_A1_kd + Mykp)
                    Else
                        MyperRDCA1 = 0
                    End If
                    If (0.01 * .CHO_A2_kd + Mykp) > 0 Then
                        MyperRDCA2 = (0.01 * .CHO_A2_kd) / (0.01 * .CHO_A2_kd + Mykp)
                    Else
                        MyperRDCA2 = 0
                    End If
                    If (0.01 * .CHO_A3_kd + Mykp) > 0 Then
                        MyperRDCA3 = (0.01 * .CHO_A3_kd) / (0.01 * .CHO_A3_kd + Mykp)
                    Else
                        MyperRDCA3 = 0
                    End If
                    If (0.01 * .CHO_A4_kd + Mykp) > 0 Then
                        MyperRDCA4 = (0.01 * .CHO_A4_kd) / (0.01 * .CHO_A4_kd + Mykp)
                    Else
                        MyperRDCA4 = 0
                    End If
                    If (0.01 * .CHO_B1_kd + Mykp) > 0 Then
                        MyperRDCB1 = (0.01 * .CHO_B1_kd) / (0.01 * .CHO_B1_kd + Mykp)
                    Else
                        MyperRDCB1 = 0
                    End If
                Else
                    'Use MVA to calculate kp 
                    If (0.01 * .CHO_A1_kd + Mykp) > 0 Then
                        ' Soluble A pools are paired with the liquid rate and B1 with the
                        ' concentrate rate, so the forage or concentrate kp chosen above does not
                        ' enter these fractions.
                        MyperRDCA1 = (0.01 * .CHO_A1_kd) / (0.01 * .CHO_A1_kd + _kpLiquid)
                    Else
                        MyperRDCA1 = 0
                    End If
                    If (0.01 * .CHO_A2_kd + Mykp) > 0 Then
                        MyperRDCA2 = (0.01 * .CHO_A2_kd) / (0.01 * .CHO_A2_kd + _kpLiquid)
                    Else
                        MyperRDCA2 = 0
                    End If
                    If (0.01 * .CHO_A3_kd + Mykp) > 0 Then
                        MyperRDCA3 = (0.01 * .CHO_A3_kd) / (0.01 * .CHO_A3_kd + _kpLiquid)
                    Else
                        MyperRDCA3 = 0
                    End If
                    If (0.01 * .CHO_A4_kd + Mykp) > 0 Then
                        MyperRDCA4 = (0.01 * .CHO_A4_kd) / (0.01 * .CHO_A4_kd + _kpLiquid)
                    Else
                        MyperRDCA4 = 0
                    End If
                    If (0.01 * .CHO_B1_kd + Mykp) > 0 Then
                        MyperRDCB1 = (0.01 * .CHO_B1_kd) / (0.01 * .CHO_B1_kd + _kpConc)
                    Else
                        MyperRDCB1 = 0
                    End If
                End If

                ' Each degraded fraction is kd/(kd + kp), with 0.01 putting the percent kd on kp's
                ' scale. A kd of 20 against kp 0.05 gives 0.2/0.25 = 0.8 of the pool degraded in
                ' the rumen.
                If (0.01 * .CHO_B2_kd + Mykp) > 0 Then
                    MyperRDCB2 = (0.01 * .CHO_B2_kd) / (0.01 * .CHO_B2_kd + Mykp)
                Else
                    MyperRDCB2 = 0
                End If
                ' The fiber B3 fraction uses the pH-adjusted rate. At pH factor 0 with kp above 0
                ' the fraction is 0.
                If (MyB3_Adj + Mykp) > 0 Then
                    MyperRDCB3 = MyB3_Adj / (MyB3_Adj + Mykp)
                Else
                    MyperRDCB3 = 0
                End If
                ' A C-pool kd above 0 makes part of the C pool count as degraded; its microbial
                ' yield is fixed at 0 in the second pass.
                If (0.01 * .CHO_C_kd + Mykp) > 0 Then
                    MyperRDCC = (0.01 * .CHO_C_kd) / (0.01 * .CHO_C_kd + Mykp)
                Else
                    MyperRDCC = 0
                End If

                If _MVA_kp_Switch = False Then
                    If (0.01 * .Prot_A_kd + Mykp) > 0 Then
                        MyperRDPA = (0.01 * .Prot_A_kd) / (0.01 * .Prot_A_kd + Mykp)
                    Else
                        MyperRDPA = 0
                    End If
                    If (0.01 * .Prot_B1_kd + Mykp) > 0 Then
                        MyperRDPB1 = (0.01 * .Prot_B1_kd) / (0.01 * .Prot_B1_kd + Mykp)
                    Else
                        MyperRDPB1 = 0
                    End If
                Else
                    ' Protein A and B1 are paired with the liquid rate, in line with the soluble
                    ' carbohydrates above.
                    If (0.01 * .Prot_A_kd + Mykp) > 0 Then
                        MyperRDPA = (0.01 * .Prot_A_kd) / (0.01 * .Prot_A_kd + _kpLiquid)
                    Else
                        MyperRDPA = 0
                    End If
                    If (0.01 * .Prot_B1_kd + Mykp) > 0 Then
                        MyperRDPB1 = (0.01 * .Prot_B1_kd) / (0.01 * .Prot_B1_kd + _kpLiquid)
                    Else
                        MyperRDPB1 = 0
                    End If
                End If


                If (0.01 * .Prot_B2_kd + Mykp) > 0 Then
                    MyperRDPB2 = (0.01 * .Prot_B2_kd) / (0.01 * .Prot_B2_kd + Mykp)
                Else
                    MyperRDPB2 = 0
                End If

                ' Protein B3 uses its own kd only when _PrtB3kd is exactly "Protein-B3". Any other
                ' value makes it degrade at the fiber's adjusted rate, which ties it to pH.
                If _PrtB3kd = "Protein-B3" Then
                    If (0.01 * .Prot_B3_kd + Mykp) > 0 Then
                        MyperRDPB3 = (0.01 * .Prot_B3_kd) / (0.01 * .Prot_B3_kd + Mykp)
                    Else
                        MyperRDPB3 = 0
                    End If
                ElseIf (MyB3_Adj + Mykp) > 0 Then
                    MyperRDPB3 = MyB3_Adj / (MyB3_Adj + Mykp)
                Else
                    MyperRDPB3 = 0
                End If

                If (0.01 * .Prot_C_kd + Mykp) > 0 Then
                    MyperRDPC = (0.01 * .Prot_C_kd) / (0.01 * .Prot_C_kd + Mykp)
                Else
                    MyperRDPC = 0
                End If

                ' The coefficient with an additive is two-thirds of 0.07. It is rewritten for
                ' every feed, though its value does not change within a call.
                If _Additive = "None" Then
                    _PepUptakeCoef = 0.07
                Else
                    _PepUptakeCoef = 0.046666667
                End If

                ' Here degradation competes with peptide uptake instead of passage. B1 kd 10
                ' against 0.07 gives 0.1/0.17 ≈ 0.588 of B1 available to NFC bacteria.
                If _UseVersion5PeptideModel = False Then
                    If (0.01 * .Prot_B1_kd + _PepUptakeCoef) > 0 Then
                        MyperRDPB1_NFC_Avail = (0.01 * .Prot_B1_kd) / (0.01 * .Prot_B1_kd + _PepUptakeCoef)
                    Else
                        MyperRDPB1_NFC_Avail = 0
                    End If
                    If (0.01 * .Prot_B2_kd + _PepUptakeCoef) > 0 Then
                        MyperRDPB2_NFC_Avail = (0.01 * .Prot_B2_kd) / (0.01 * .Prot_B2_kd + _PepUptakeCoef)
                    Else
                        MyperRDPB2_NFC_Avail = 0
                    End If
                    If _PrtB3kd = "Protein-B3" Then
                        If (0.01 * .Prot_B3_kd + _PepUptakeCoef) > 0 Then
                            MyperRDPB3_NFC_Avail = (0.01 * .Prot_B3_kd) / (0.01 * .Prot_B3_kd + _PepUptakeCoef)
                        Else
                            MyperRDPB3_NFC_Avail = 0
                        End If
                    ElseIf (MyB3_Adj + _PepUptakeCoef) > 0 Then ' MOD 090720
                        MyperRDPB3_NFC_Avail = MyB3_Adj / (MyB3_Adj + _PepUptakeCoef)
                    Else
                        MyperRDPB3_NFC_Avail = 0
                    End If
                End If

                ' Each degraded amount is the fraction times that feed's pool amount, so it
                ' carries the pool table's units.
                MyRDCA1 = MyperRDCA1 * _CHOA1(.ID)
                MyRDCA2 = MyperRDCA2 * _CHOA2(.ID)
                MyRDCA3 = MyperRDCA3 * _CHOA3(.ID)
                MyRDCA4 = MyperRDCA4 * _CHOA4(.ID)
                MyRDCB1 = MyperRDCB1 * _CHOB1(.ID)
                MyRDCB2 = MyperRDCB2 * _CHOB2(.ID)
                MyPool_RDCB3 = MyperRDCB3 * _CHOB3(.ID)
                MyRDCC = MyperRDCC * _CHOC(.ID)

                MyRDPA = MyperRDPA * _PRTA(.ID)
                MyRDPB1_UnAdj = MyperRDPB1 * _PRTB1(.ID)
                MyRDPB2_UnAdj = MyperRDPB2 * _PRTB2(.ID)
                MyRDPB3_UnAdj = MyperRDPB3 * _PRTB3(.ID)
                MyRDPC = MyperRDPC * _PRTC(.ID)

                ' Peptide supply is the sum of degraded B1, B2 and B3 protein before any nitrogen
                ' limit or peptide passage is applied.
                MyRDPEP = MyRDPB1_UnAdj + MyRDPB2_UnAdj + MyRDPB3_UnAdj 'RDPEP calculated from RDPB1+2+3_UnAdj values

                ' Only feeds with a concentrate share add degraded B1 carbohydrate to the RDSG
                ' sum.
                If .Conc > 0 Then
                    tmp_TotalRDSG += MyRDCB1
                End If

                ' The older peptide model takes the passage-based degraded amounts as
                ' NFC-available. The newer one uses the uptake-competition fractions.
                If _UseVersion5PeptideModel = False Then
                    'Next calculate degradation of peptides and AA according to the NDF of the diet 
                    MyRDPB1_NFC_Avail = MyperRDPB1_NFC_Avail * _PRTB1(.ID)
                    MyRDPB2_NFC_Avail = MyperRDPB2_NFC_Avail * _PRTB2(.ID)
                    MyRDPB3_NFC_Avail = MyperRDPB3_NFC_Avail * _PRTB3(.ID)
                    MyRDPEP_NFC_Avail = MyRDPB1_NFC_Avail + MyRDPB2_NFC_Avail + MyRDPB3_NFC_Avail
                Else
                    MyRDPB1_NFC_Avail = MyRDPB1_UnAdj
                    MyRDPB2_NFC_Avail = MyRDPB2_UnAdj
                    MyRDPB3_NFC_Avail = MyRDPB3_UnAdj
                    MyRDPEP_NFC_Avail = MyRDPB1_NFC_Avail + MyRDPB2_NFC_Avail + MyRDPB3_NFC_Avail
                End If


                'Sum up all CHO and Protein values
                _TotalRDCA1 += MyRDCA1
                ' These totals feed the peptide ratio and the peptide and nitrogen steps after
                ' this loop.
                _TotalRDCA2 += MyRDCA2
                _TotalRDCA3 += MyRDCA3
                _TotalRDCA4 += MyRDCA4
                _TotalRDCB1 += MyRDCB1
                _TotalRDCB2 += MyRDCB2
                _TotalPool_RDCB3 += MyPool_RDCB3
                _TotalRDCC += MyRDCC

                _TotalRDPA += MyRDPA
                _TotalRDPB1_UnAdj += MyRDPB1_UnAdj
                _TotalRDPB2_UnAdj += MyRDPB2_UnAdj
                _TotalRDPB3_UnAdj += MyRDPB3_UnAdj
                _TotalRDPC += MyRDPC
                _TotalRDPEP += MyRDPEP
                ' Total degraded protein uses the unadjusted B1 to B3 amounts. The third pass
                ' later works out passage-reduced B1 to B3 separately.
                _TotalRDP += MyRDPA + MyRDPB1_UnAdj + MyRDPB2_UnAdj + MyRDPB3_UnAdj + MyRDPC

                _TotalRDPB1_NFC_Avail += MyRDPB1_NFC_Avail
                _TotalRDPB2_NFC_Avail += MyRDPB2_NFC_Avail
                _TotalRDPB3_NFC_Avail += MyRDPB3_NFC_Avail
                _TotalRDPEP_NFC_Avail += MyRDPEP_NFC_Avail

                ' The later passes read kp, yields, the adjusted fiber rate, degraded pools and
                ' unadjusted protein from these tables by feed ID.
                _AdjFactor(.ID) = MySinglePassageAdjFactor
                _kp(.ID) = Mykp
                _YldFC(.ID) = MyYldFC
                _CHOB3_Adj(.ID) = MyB3_Adj
                _perRDCA1(.ID) = MyperRDCA1
                _perRDCA2(.ID) = MyperRDCA2
                _perRDCA3(.ID) = MyperRDCA3
                _perRDCA4(.ID) = MyperRDCA4
                _perRDCB1(.ID) = MyperRDCB1
                _perRDCB2(.ID) = MyperRDCB2
                _perRDCB3(.ID) = MyperRDCB3
                _perRDCC(.ID) = MyperRDCC
                _perRDPA(.ID) = MyperRDPA
                _perRDPB1(.ID) = MyperRDPB1
                _perRDPB2(.ID) = MyperRDPB2
                _perRDPB3(.ID) = MyperRDPB3
                _perRDPC(.ID) = MyperRDPC
                _perRDPB1_NFC_Avail(.ID) = MyperRDPB1_NFC_Avail
                _perRDPB2_NFC_Avail(.ID) = MyperRDPB2_NFC_Avail
                _perRDPB3_NFC_Avail(.ID) = MyperRDPB3_NFC_Avail
                _RDCA1(.ID) = MyRDCA1
                _RDCA2(.ID) = MyRDCA2
                _RDCA3(.ID) = MyRDCA3
                _RDCA4(.ID) = MyRDCA4
                _RDCB1(.ID) = MyRDCB1
                _RDCB2(.ID) = MyRDCB2
                _Pool_RDCB3(.ID) = MyPool_RDCB3
                _RDCC(.ID) = MyRDCC
                _RDPA(.ID) = MyRDPA
                _RDPB1_UnAdj(.ID) = MyRDPB1_UnAdj
                _RDPB2_UnAdj(.ID) = MyRDPB2_UnAdj
                _RDPB3_UnAdj(.ID) = MyRDPB3_UnAdj
                _RDPC(.ID) = MyRDPC
                _RDPEP(.ID) = MyRDPEP
                _RDPB1_NFC_Avail(.ID) = MyRDPB1_NFC_Avail
                _RDPB2_NFC_Avail(.ID) = MyRDPB2_NFC_Avail
                _RDPB3_NFC_Avail(.ID) = MyRDPB3_NFC_Avail
                _RDPEP_NFC_Avail(.ID) = MyRDPEP_NFC_Avail

            End With

        Next ' MyFeed

        ' The peptide ratio is NFC-available peptide over degraded soluble and starch-like
        ' carbohydrate plus that peptide. Zero totals give 0 instead of dividing by zero.
        If _UseVersion5PeptideModel = False Then
            ' Version 5.02 to Version 5.98 peptide model
            If _TotalRDCA1 + _TotalRDCA2 + _TotalRDCA3 + _TotalRDCA4 + _TotalRDCB1 + _TotalRDCB2 + _TotalRDPEP_NFC_Avail > 0 Then 'MOD 20130430
                _PepRawRatio = _TotalRDPEP_NFC_Avail / (_TotalRDCA1 + _TotalRDCA2 + _TotalRDCA3 + _TotalRDCA4 + _TotalRDCB1 + _TotalRDCB2 + _TotalRDPEP_NFC_Avail) 'MOD 20130430
            Else
                _PepRawRatio = 0
            End If
        Else
            ' Version 4.?? to Version 5.01 peptide model
            If _TotalRDCA1 + _TotalRDCA2 + _TotalRDCA3 + _TotalRDCA4 + _TotalRDCB1 + _TotalRDCB2 + _TotalRDPEP > 0 Then 'MOD 20130430
                _PepRawRatio = _TotalRDPEP / (_TotalRDCA1 + _TotalRDCA2 + _TotalRDCA3 + _TotalRDCA4 + _TotalRDCB1 + _TotalRDCB2 + _TotalRDPEP) 'MOD 20130430
            Else
                _PepRawRatio = 0
            End If
        End If


        ' Caps the ratio at 0.18, so very high-protein diets get no more improvement than 18%
        ' peptide gives.
        If _PepRawRatio > 0.18 Then     '0.18 is max ratio
            _PepCorrectedRatio = 0.18
        Else
            _PepCorrectedRatio = _PepRawRatio
        End If

        If _PepCorrectedRatio > 0 Then
            ' This is a power curve: (ratio × 100)^0.404 × e^1.942 / 100. A ratio of 0.18 gives
            ' 18^0.404 ≈ 3.21 × 6.97 ≈ 22.4, so 0.224. A ratio of 0.10 gives about 0.177.
            _PepIMP = Math.Exp(0.404 * Math.Log(_PepCorrectedRatio * 100) + 1.942) / 100
        Else
            _PepIMP = 0
        End If

        'Calculate NFC microbe yields

        'peNDF condition factor
        If _peNDFConc < 0.2 Then
            ' Below 20% peNDF the NFC yield falls 2.5% for each point short. peNDF 0.15 gives 1 -
            ' 5 × 0.025 = 0.875; at peNDF 0 the yield is halved.
            _YldNFC_Adj = _YldNFC_Default * (1 - (20 - _peNDFConc * 100) * 0.025)
        Else
            _YldNFC_Adj = _YldNFC_Default
        End If

        ' Zeroed because the second pass only adds to them. The third pass divides by the bacteria
        ' total.
        _Total_EnergyAllow_FCBact = 0
        _Total_EnergyAllow_NFCBact = 0
        _Total_EnergyAllow_Bact = 0

        Dim MyMicroCA1_Yld As Single
        Dim MyMicroCA2_Yld As Single
        Dim MyMicroCA3_Yld As Single
        Dim MyMicroCA4_Yld As Single
        Dim MyMicroCB1_Yld As Single
        Dim MyMicroCB2_Yld As Single
        Dim MyMicroCB3_Yld As Single
        Dim MyMicroCC_Yld As Single

        Dim MyEnergyAllow_FCBact_CB3 As Single
        Dim MyEnergyAllow_FCBact_CC As Single
        Dim MyEnergyAllow_FCBact As Single
        Dim MyEnergyAllow_NFCBact_CA1 As Single
        Dim MyEnergyAllow_NFCBact_CA2 As Single
        Dim MyEnergyAllow_NFCBact_CA3 As Single
        Dim MyEnergyAllow_NFCBact_CA4 As Single
        Dim MyEnergyAllow_NFCBact_CB1 As Single
        Dim MyEnergyAllow_NFCBact_CB2 As Single
        Dim MyEnergyAllow_NFCBact As Single
        Dim MyEnergyAllow_Bact As Single


        ' Second pass: microbial yield per pool, then the bacteria that energy alone could
        ' support, for FC and NFC bacteria per feed and in total.
        For Each MyFeed As clsFeed In _Feeds

            With MyFeed

                If _CHOA1(.ID) > 0 Then
                    ' Each NFC yield saturates in the pool's kd, and a pool of zero size gets
                    ' yield 0. With zero kd and a positive pool, kmNFC/0 is infinite and the yield
                    ' comes out 0.
                    MyMicroCA1_Yld = 1 / ((_kmNFC / (.CHO_A1_kd / 100)) + (1 / _YldNFC_Adj))
                Else
                    MyMicroCA1_Yld = 0
                End If
                If _CHOA2(.ID) > 0 Then
                    MyMicroCA2_Yld = 1 / ((_kmNFC / (.CHO_A2_kd / 100)) + (1 / _YldNFC_Adj))
                Else
                    MyMicroCA2_Yld = 0
                End If
                If _CHOA3(.ID) > 0 Then
                    MyMicroCA3_Yld = 1 / ((_kmNFC / (.CHO_A3_kd / 100)) + (1 / _YldNFC_Adj))
                Else
                    MyMicroCA3_Yld = 0
                End If
                If _CHOA4(.ID) > 0 Then
                    MyMicroCA4_Yld = 1 / ((_kmNFC / (.CHO_A4_kd / 100)) + (1 / _YldNFC_Adj))
                Else
                    MyMicroCA4_Yld = 0
                End If
                If _CHOB1(.ID) > 0 Then
                    MyMicroCB1_Yld = 1 / ((_kmNFC / (.CHO_B1_kd / 100)) + (1 / _YldNFC_Adj))
                Else
                    MyMicroCB1_Yld = 0
                End If
                If _CHOB2(.ID) > 0 Then
                    MyMicroCB2_Yld = 1 / ((_kmNFC / (.CHO_B2_kd / 100)) + (1 / _YldNFC_Adj))
                Else
                    MyMicroCB2_Yld = 0
                End If

                ' Pitt mode uses the default maximum yield with the already-lowered rate.
                ' Otherwise the per-feed yield from the first pass is used.
                If _CHOB3_Adj(.ID) > 0 Then ' MOD 20131204
                    If _Use_Pitt_CHO_B3_kd_Adj = True Then
                        MyMicroCB3_Yld = 1 / ((_kmFC / _CHOB3_Adj(.ID)) + (1 / _YldFC_Default)) ' MOD 20131126
                    Else
                        MyMicroCB3_Yld = 1 / ((_kmFC / _CHOB3_Adj(.ID)) + (1 / _YldFC(.ID)))
                    End If
                Else
                    MyMicroCB3_Yld = 0
                End If


                ' C-pool yield is always 0, so the FC energy term from C below is always 0.
                MyMicroCC_Yld = 0

                If Single.IsNaN(MyMicroCA1_Yld) = True Then
                    MyMicroCA1_Yld = 0
                End If
                If Single.IsNaN(MyMicroCA2_Yld) = True Then
                    MyMicroCA2_Yld = 0
                End If
                If Single.IsNaN(MyMicroCA3_Yld) = True Then
                    MyMicroCA3_Yld = 0
                End If
                If Single.IsNaN(MyMicroCA4_Yld) = True Then
                    MyMicroCA4_Yld = 0
                End If
                If Single.IsNaN(MyMicroCB1_Yld) = True Then
                    MyMicroCB1_Yld = 0
                End If
                If Single.IsNaN(MyMicroCB2_Yld) = True Then
                    MyMicroCB2_Yld = 0
                End If
                If Single.IsNaN(MyMicroCB3_Yld) = True Then
                    MyMicroCB3_Yld = 0
                End If
                If Single.IsNaN(MyMicroCC_Yld) = True Then
                    MyMicroCC_Yld = 0
                End If

                'Calculate microbial energy requirements and yields
                MyEnergyAllow_FCBact_CB3 = _Pool_RDCB3(.ID) * MyMicroCB3_Yld
                MyEnergyAllow_FCBact_CC = _RDCC(.ID) * MyMicroCC_Yld
                MyEnergyAllow_FCBact = MyEnergyAllow_FCBact_CB3 + MyEnergyAllow_FCBact_CC

                ' NFC bacteria get a peptide bonus. Yield 0.4, PepIMP 0.2 and 1000 degraded B1
                ' give 0.4 × 1.2 × 1000 = 480.
                MyEnergyAllow_NFCBact_CA1 = MyMicroCA1_Yld * (1 + _PepIMP) * _RDCA1(.ID)
                MyEnergyAllow_NFCBact_CA2 = MyMicroCA2_Yld * (1 + _PepIMP) * _RDCA2(.ID)
                MyEnergyAllow_NFCBact_CA3 = MyMicroCA3_Yld * (1 + _PepIMP) * _RDCA3(.ID)
                MyEnergyAllow_NFCBact_CA4 = MyMicroCA4_Yld * (1 + _PepIMP) * _RDCA4(.ID)
                MyEnergyAllow_NFCBact_CB1 = MyMicroCB1_Yld * (1 + _PepIMP) * _RDCB1(.ID)
                MyEnergyAllow_NFCBact_CB2 = MyMicroCB2_Yld * (1 + _PepIMP) * _RDCB2(.ID)

                MyEnergyAllow_NFCBact = MyEnergyAllow_NFCBact_CA1 + MyEnergyAllow_NFCBact_CA2 + MyEnergyAllow_NFCBact_CA3 + MyEnergyAllow_NFCBact_CA4 + MyEnergyAllow_NFCBact_CB1 + MyEnergyAllow_NFCBact_CB2

                MyEnergyAllow_Bact = MyEnergyAllow_FCBact + MyEnergyAllow_NFCBact

                ' Diet totals for these three feed the peptide uptake, nitrogen requirements and
                ' the third pass's per-feed shares.
                _Total_EnergyAllow_FCBact += MyEnergyAllow_FCBact
                _Total_EnergyAllow_NFCBact += MyEnergyAllow_NFCBact
                _Total_EnergyAllow_Bact += MyEnergyAllow_Bact

                _MicroCA1_Yld(.ID) = MyMicroCA1_Yld
                _MicroCA2_Yld(.ID) = MyMicroCA2_Yld
                _MicroCA3_Yld(.ID) = MyMicroCA3_Yld
                _MicroCA4_Yld(.ID) = MyMicroCA4_Yld
                _MicroCB1_Yld(.ID) = MyMicroCB1_Yld
                _MicroCB2_Yld(.ID) = MyMicroCB2_Yld
                _MicroCB3_Yld(.ID) = MyMicroCB3_Yld
                _MicroCC_Yld(.ID) = MyMicroCC_Yld

                _EnergyAllow_FCBact_CB3(.ID) = MyEnergyAllow_FCBact_CB3
                _EnergyAllow_FCBact_CC(.ID) = MyEnergyAllow_FCBact_CC
                _EnergyAllow_FCBact(.ID) = MyEnergyAllow_FCBact

                _EnergyAllow_NFCBact_CA1(.ID) = MyEnergyAllow_NFCBact_CA1
                _EnergyAllow_NFCBact_CA2(.ID) = MyEnergyAllow_NFCBact_CA2
                _EnergyAllow_NFCBact_CA3(.ID) = MyEnergyAllow_NFCBact_CA3
                _EnergyAllow_NFCBact_CA4(.ID) = MyEnergyAllow_NFCBact_CA4
                _EnergyAllow_NFCBact_CB1(.ID) = MyEnergyAllow_NFCBact_CB1
                _EnergyAllow_NFCBact_CB2(.ID) = MyEnergyAllow_NFCBact_CB2
                _EnergyAllow_NFCBact(.ID) = MyEnergyAllow_NFCBact

                _EnergyAllow_Bact(.ID) = MyEnergyAllow_Bact

            End With
        Next ' MyFeed


        ' Uptake competes with liquid passage. Coefficient 0.07 times NFC energy 2000 is 140,
        ' against kpLiquid 0.1 × 100 = 10, so 140/150 ≈ 0.933 of the NFC-available peptide is
        ' taken up.
        If _UseVersion5PeptideModel = False Then
            _perPepUptake = _PepUptakeCoef * _Total_EnergyAllow_NFCBact / (_PepUptakeCoef * _Total_EnergyAllow_NFCBact + _kpLiquid * 100)
            If Single.IsNaN(_perPepUptake) Then
                _perPepUptake = 0
            End If
            _DailyPepUptake = _perPepUptake * _TotalRDPEP_NFC_Avail 'MOD 20130916
            ' Uptake cannot exceed total degraded peptide. Passage is the remainder, so the
            ' account equals _TotalRDPEP.
            If _DailyPepUptake > _TotalRDPEP Then
                _DailyPepUptake = _TotalRDPEP
            End If
            _DailyPepPassage = _TotalRDPEP - _DailyPepUptake
            _DailyPepAccount = _DailyPepUptake + _DailyPepPassage
        Else
            ' The newer model works per hour. NFC bacteria over kpForage × 24 give an hourly pool,
            ' and the coefficient turns it into an hourly uptake capacity.
            _TotalNFCBact_v5Pep = _Total_EnergyAllow_NFCBact / (_kpForage * 24) ' g/hr
            _TotalNFCBactPepUptake_v5Pep = _TotalNFCBact_v5Pep * _PepUptakeCoef
            _TotalRDPEP_v5Pep = _TotalRDPEP / 24
            _LiqGrowthRate_v5Pep = 1 / (1 - _kpLiquid)
            ' Gives the hours of uptake before the peptide is gone as the bacteria grow at 1/(1 -
            ' kpLiquid). With growth 1.111, hourly peptide 50 and capacity 100 this is about 1753
            ' s, or 0.487 h, so uptake is 48.7 and passage 1.3.
            _DisappearanceTime_v5Pep = Math.Log(((_LiqGrowthRate_v5Pep - 1) / 3600) * _TotalRDPEP_v5Pep / (_TotalNFCBactPepUptake_v5Pep / 3600) + 1) / Math.Log(1 + ((_LiqGrowthRate_v5Pep - 1) / 3600)) / 3600
            ' Uptake is capacity times that time, capped at the hourly peptide supply. The passage
            ' below is floored at 0.
            If _TotalNFCBactPepUptake_v5Pep * _DisappearanceTime_v5Pep > _TotalRDPEP_v5Pep Then
                _DailyPepUptake = _TotalRDPEP_v5Pep
            Else
                _DailyPepUptake = _TotalNFCBactPepUptake_v5Pep * _DisappearanceTime_v5Pep
            End If
            If _TotalRDPEP_v5Pep - _DailyPepUptake < 0 Then
                _DailyPepPassage = 0
            Else
                _DailyPepPassage = _TotalRDPEP_v5Pep - _DailyPepUptake
            End If
            ' Both flows go back to a daily basis before the account is formed.
            _DailyPepUptake *= 24 ' converts g/hr to g/day
            _DailyPepPassage *= 24 ' converts g/hr to g/day
            _DailyPepAccount = _DailyPepUptake + _DailyPepPassage
        End If
        'Convert Peptide Account into "N".  
        _DailyPep_N_Uptake = _DailyPepUptake / _N_Feed_Constant
        ' Dividing peptide by _N_Feed_Constant gives nitrogen. NaN from 0/0 is reset.
        If Single.IsNaN(_DailyPep_N_Uptake) Then
            _DailyPep_N_Uptake = 0
        End If
        'Calculate the Daily Peptide N Required by NFC bacteria growth 
        _DailyPep_N_Required = (2 / 3) * _Total_EnergyAllow_NFCBact * (_NFC_Micro_CP / _N_Micro_Constant)
        ' NFC bacteria are required to take two-thirds of their nitrogen from peptides; the other
        ' third is charged to ammonia below.
        If Single.IsNaN(_DailyPep_N_Required) Then
            _DailyPep_N_Required = 0
        End If

        ' A positive balance is surplus peptide N that becomes ammonia. A negative one is added to
        ' the NFC ammonia requirement.
        _DailyPep_N_Balance = _DailyPep_N_Uptake - _DailyPep_N_Required
        ' These convert back to protein through the N_Feed_Constant property for display.
        _PepUptake = _DailyPep_N_Uptake * N_Feed_Constant
        _PepRequired = _DailyPep_N_Required * N_Feed_Constant
        _PepBalance = DailyPep_N_Balance * N_Feed_Constant
        _perPepReq = ((DailyPep_N_Uptake / DailyPep_N_Required) * 100)

        'Calculate total required ammonia N for bacteria 
        If _DailyPep_N_Balance > 0 Then
            ' Ammonia covers the remaining third of NFC bacterial N when peptides are in surplus.
            _NFCBact_NH3_Required = (1 / 3) * _Total_EnergyAllow_NFCBact * (_NFC_Micro_CP / _N_Micro_Constant)
        Else
            ' When peptides fall short, the shortfall is moved onto ammonia. For example, a
            ' balance of -30 adds 30 to the requirement.
            _NFCBact_NH3_Required = ((1 / 3) * _Total_EnergyAllow_NFCBact * (_NFC_Micro_CP / _N_Micro_Constant)) + Math.Abs(_DailyPep_N_Balance)
        End If
        If Single.IsNaN(_NFCBact_NH3_Required) Then
            _NFCBact_NH3_Required = 0
        End If

        ' Only surplus peptide N counts as ammonia supply.
        If _DailyPep_N_Balance > 0 Then
            _Peptide_NH3 = _DailyPep_N_Balance
        Else
            _Peptide_NH3 = 0
        End If


        ' Soluble protein A is treated as immediate ammonia N.
        _Diet_NH3 = _TotalRDPA / _N_Feed_Constant

        ' The recycled share is a quadratic in dietary CP%. 12% gives (121.7 - 144.1 + 46.6)/100 ≈
        ' 0.242 of diet N; 16% gives about 0.124. The lowest point is near 18.6%.
        _Recycled_NH3 = ((121.7 - (12.01 * (_DietCPConc * 100)) + (0.3235 * ((_DietCPConc * 100) ^ 2))) / 100) * ((_TotalDietCP * 1000) / _N_Feed_Constant)

        If Single.IsNaN(_Diet_NH3) Then
            _Diet_NH3 = 0
        End If
        If Single.IsNaN(_Recycled_NH3) Then
            _Recycled_NH3 = 0
        End If

        ' Nitrogen actually taken up, plus diet and recycled ammonia, is divided by the average FC
        ' and NFC bacterial N content. This gives the bacteria nitrogen could support, which the
        ' third pass shares out.
        _N_Allowable_Bact = (_DailyPep_N_Uptake + _Diet_NH3 + (_Recycled_NH3)) / (((_NFC_Micro_CP + _FC_Micro_CP) / 2) / _N_Micro_Constant)

        If Single.IsNaN(_N_Allowable_Bact) Then
            _N_Allowable_Bact = 0
        End If


        ' Ammonia supply includes surplus peptide N but not peptide N taken up.
        _NH3_Supply = _Peptide_NH3 + _Diet_NH3 + _Recycled_NH3

        ' FC bacteria get what ammonia is left after the NFC requirement, floored at 0.
        If _NH3_Supply - _NFCBact_NH3_Required > 0 Then 'NH3 used to predict FC bact growth.
            _FCBact_NH3_Available = (_Peptide_NH3 + _Diet_NH3 + (_Recycled_NH3)) - _NFCBact_NH3_Required
        Else
            _FCBact_NH3_Available = 0
        End If

        ' All FC bacterial nitrogen is charged to ammonia, with none from peptides.
        _FCBact_NH3_Required = _Total_EnergyAllow_FCBact * _FC_Micro_CP / _N_Micro_Constant
        If Single.IsNaN(_FCBact_NH3_Required) Then
            _FCBact_NH3_Required = 0
        End If

        _FCBact_NH3_Balance = _FCBact_NH3_Available - _FCBact_NH3_Required
        _NH3_Required = _FCBact_NH3_Required + _NFCBact_NH3_Required
        ' Percent of the ammonia requirement met by supply.
        _perNH3Req = ((_NH3_Supply / _NH3_Required) * 100)

        ' In the shortfall branch the same absolute shortfall is added here and inside the NFC
        ' ammonia requirement. It cancels, so _Total_N_Balance is uptake + diet + recycled -
        ' peptide requirement - one-third NFC - FC in either case.
        If _DailyPep_N_Balance > 0 Then
            _Total_N_Available = _DailyPep_N_Uptake + _Diet_NH3 + (_Recycled_NH3)
        Else
            _Total_N_Available = _DailyPep_N_Uptake + _Diet_NH3 + (_Recycled_NH3) + Math.Abs(_DailyPep_N_Balance)
        End If
        _Total_N_Required = _DailyPep_N_Required + _NFCBact_NH3_Required + _FCBact_NH3_Required
        _Total_N_Balance = _Total_N_Available - _Total_N_Required
        ' Available over required as a ratio, not a percent, with NaN reset to 0.
        _Total_N_Balance_Per = (_Total_N_Available / _Total_N_Required)
        If Single.IsNaN(_Total_N_Balance_Per) Then
            _Total_N_Balance_Per = 0
        End If


        ' These are zeroed because the third pass rebuilds them. _TotalRDPB3_UnAdj is re-summed
        ' from possibly N-limited values, while _TotalRDPEP stays as the first pass left it.
        _Total_N_Limit_RDCB3 = 0
        _TotalRDCB3 = 0
        _TotalRDPB3_UnAdj = 0 'MOD 20131119


        _TotalRDPB1 = 0
        _TotalRDPB2 = 0
        _TotalRDPB3 = 0

        _TotalRUCA1 = 0
        _TotalRUCA2 = 0
        _TotalRUCA3 = 0
        _TotalRUCA4 = 0
        _TotalRUCB1 = 0
        _TotalRUCB2 = 0
        _TotalRUCB3 = 0
        _TotalRUCC = 0

        _TotalRUPA = 0
        _TotalRUPB1 = 0
        _TotalRUPB2 = 0
        _TotalRUPB3 = 0
        _TotalRUPC = 0

        _TotalFCBact = 0
        _TotalNFCBact = 0
        _TotalBact = 0

        _Total_EE_RumenDeg = 0
        _Total_Lipolysis_C12_0 = 0
        _Total_Lipolysis_C14_0 = 0
        _Total_Lipolysis_C16_0 = 0
        _Total_Lipolysis_C16_1 = 0
        _Total_Lipolysis_C18_0 = 0
        _Total_Lipolysis_C18_1_Trans = 0
        _Total_Lipolysis_C18_1_Cis = 0
        _Total_Lipolysis_C18_2 = 0
        _Total_Lipolysis_C18_3 = 0
        _Total_Lipolysis_Other = 0
        _Total_Lipolysis_RumenFFA = 0
        _Total_Lipolysis_RFTC18 = 0
        _Total_FermentableCHO = 0

        Dim MyFeed_EnergyAllow_Bact As Single
        Dim MyFeed_N_Allow_Bact As Single
        Dim MyN_Def_Bact_Red As Single
        Dim MyFeed_EnergyAllow_FCBact As Single
        Dim MyN_Def_FCBact_Red As Single
        Dim MyN_Limit_RDCB3_Red As Single
        Dim MyN_Limit_FCBact As Single
        Dim MyN_Limit_NFCBact As Single
        Dim MyN_Limit_RDCB3 As Single
        Dim MyProt_B3 As Single
        Dim MyN_Limit_RDPB3 As Single
        Dim MyRDCB3 As Single
        Dim MyRDPB1 As Single
        Dim MyRDPB2 As Single
        Dim MyRDPB3 As Single

        Dim MyRUCA1 As Single
        Dim MyRUCA2 As Single
        Dim MyRUCA3 As Single
        Dim MyRUCA4 As Single
        Dim MyRUCB1 As Single
        Dim MyRUCB2 As Single
        Dim MyRUCB3 As Single
        Dim MyRUCC As Single
        Dim MyRUPA As Single
        Dim MyRUPB1 As Single
        Dim MyRUPB2 As Single
        Dim MyRUPB3 As Single
        Dim MyRUPC As Single

        Dim MyFCBact As Single
        Dim MyNFCBact As Single
        Dim MyBact As Single

        Dim MyEE_RumenDeg As Single
        Dim MyAfLip As Single
        Dim MyLipolysis As Single
        Dim MyLipolysis_C12_0 As Single
        Dim MyLipolysis_C14_0 As Single
        Dim MyLipolysis_C16_0 As Single
        Dim MyLipolysis_C16_1 As Single
        Dim MyLipolysis_C18_0 As Single
        Dim MyLipolysis_C18_1_Trans As Single
        Dim MyLipolysis_C18_1_Cis As Single
        Dim MyLipolysis_C18_2 As Single
        Dim MyLipolysis_C18_3 As Single
        Dim MyLipolysis_Other As Single
        Dim MyLipolysis_RumenFFA As Single
        Dim MyLipolysis_RFTC18 As Single
        Dim MyFermentableCHO As Single

        ' Third pass: applies any nitrogen shortfall to bacteria and fiber digestion, deducts
        ' peptide passage from degraded protein, forms the escaping amounts, and starts the
        ' fatty-acid lipolysis.
        For Each MyFeed As clsFeed In _Feeds

            With MyFeed

                'N_Limit (Total_Energy - FC_Bact factors)

                If _Total_EnergyAllow_Bact > 0 Then
                    ' This feed's share of energy-allowable bacteria. A zero total gives 0 rather
                    ' than a division by zero.
                    MyFeed_EnergyAllow_Bact = _EnergyAllow_Bact(.ID) / _Total_EnergyAllow_Bact
                Else
                    MyFeed_EnergyAllow_Bact = 0
                End If

                ' The share of the nitrogen-allowable bacteria given to this feed.
                MyFeed_N_Allow_Bact = MyFeed_EnergyAllow_Bact * _N_Allowable_Bact 'Current diet allowable N setting

                ' Positive when nitrogen supports fewer bacteria than energy does, negative when
                ' it supports more. Energy 500 from a total of 2000 against N allowance 1600 gives
                ' 500 - 400 = 100.
                MyN_Def_Bact_Red = _EnergyAllow_Bact(.ID) - MyFeed_N_Allow_Bact

                If _EnergyAllow_FCBact(.ID) > 0 Then
                    ' The FC share of this feed's bacteria. It splits the deficit between FC and
                    ' NFC bacteria.
                    MyFeed_EnergyAllow_FCBact = _EnergyAllow_FCBact(.ID) / _EnergyAllow_Bact(.ID)
                Else
                    MyFeed_EnergyAllow_FCBact = 0
                End If

                MyN_Def_FCBact_Red = MyN_Def_Bact_Red * MyFeed_EnergyAllow_FCBact

                If _EnergyAllow_FCBact_CB3(.ID) > 0 Then
                    If _YldFC_Default > 0 Then
                        ' Turns the FC bacteria lost into undigested fiber through the default
                        ' yield. A deficit of 100 with FC share 0.4 gives 40, and 40/0.4 means 100
                        ' less fiber degraded.
                        MyN_Limit_RDCB3_Red = MyN_Def_FCBact_Red / _YldFC_Default
                    Else
                        MyN_Limit_RDCB3_Red = 0
                    End If
                Else
                    MyN_Limit_RDCB3_Red = 0
                End If

                ' FC bacteria lose their share of the deficit and NFC bacteria lose the rest. The
                ' fiber degraded falls by the reduction above.
                MyN_Limit_FCBact = _EnergyAllow_FCBact(.ID) - MyN_Def_FCBact_Red
                MyN_Limit_NFCBact = _EnergyAllow_NFCBact(.ID) - (MyN_Def_Bact_Red * (1 - MyFeed_EnergyAllow_FCBact))
                MyN_Limit_RDCB3 = _Pool_RDCB3(.ID) - MyN_Limit_RDCB3_Red
                ' Summed whatever the nitrogen balance, so this total shows the limited value even
                ' when the limit is not applied.
                _Total_N_Limit_RDCB3 += MyN_Limit_RDCB3

                ' Fiber left undigested also holds back its neutral-detergent-bound protein. A
                ' reduction of 100 with NDIP 30, ADIP 5 and CP 10 gives 100 × 0.25 × 0.1 = 2.5,
                ' and B3 protein is floored at 0.
                MyProt_B3 = MyN_Limit_RDCB3_Red * ((.NDIP - .ADIP) / 100) * (.CP / 100)
                If _RDPB3_UnAdj(.ID) - MyProt_B3 > 0 Then
                    MyN_Limit_RDPB3 = _RDPB3_UnAdj(.ID) - MyProt_B3
                Else
                    MyN_Limit_RDPB3 = 0
                End If

                ' Limited values replace the energy-based ones only when total nitrogen is short.
                If _Total_N_Balance < 0 Then
                    MyRDCB3 = MyN_Limit_RDCB3
                    MyRDPB3_UnAdj = MyN_Limit_RDPB3
                    ' The entry is replaced, so the B3 passage step just below reads the N-limited
                    ' amount.
                    _RDPB3_UnAdj.Remove(.ID)
                    _RDPB3_UnAdj(.ID) = MyRDPB3_UnAdj
                Else
                    MyRDCB3 = _Pool_RDCB3(.ID)
                    MyRDPB3_UnAdj = _RDPB3_UnAdj(.ID)
                End If

                _TotalRDCB3 += MyRDCB3
                _TotalRDPB3_UnAdj += MyRDPB3_UnAdj

                ' Each degraded peptide pool gives up its share of peptide passage. 100 of a total
                ' of 1000, with passage 200, leaves 100 - 20 = 80. A zero pool skips the division
                ' and the result is floored at 0.
                If _RDPB1_UnAdj(.ID) = 0 Then
                    MyRDPB1 = 0
                ElseIf _RDPB1_UnAdj(.ID) - _DailyPepPassage * (_RDPB1_UnAdj(.ID) / _TotalRDPEP) > 0 Then
                    MyRDPB1 = _RDPB1_UnAdj(.ID) - _DailyPepPassage * (_RDPB1_UnAdj(.ID) / _TotalRDPEP)
                Else
                    MyRDPB1 = 0
                End If
                _RDPB1(.ID) = MyRDPB1
                If _RDPB2_UnAdj(.ID) = 0 Then
                    MyRDPB2 = 0
                ElseIf _RDPB2_UnAdj(.ID) - _DailyPepPassage * (_RDPB2_UnAdj(.ID) / _TotalRDPEP) > 0 Then
                    MyRDPB2 = _RDPB2_UnAdj(.ID) - _DailyPepPassage * (_RDPB2_UnAdj(.ID) / _TotalRDPEP)
                Else
                    MyRDPB2 = 0
                End If
                _RDPB2(.ID) = MyRDPB2
                If _RDPB3_UnAdj(.ID) = 0 Then
                    MyRDPB3 = 0
                ElseIf _RDPB3_UnAdj(.ID) - _DailyPepPassage * (_RDPB3_UnAdj(.ID) / _TotalRDPEP) > 0 Then
                    MyRDPB3 = _RDPB3_UnAdj(.ID) - _DailyPepPassage * (_RDPB3_UnAdj(.ID) / _TotalRDPEP)
                Else
                    MyRDPB3 = 0
                End If
                _RDPB3(.ID) = MyRDPB3

                ' Escape is pool minus degraded, so each pool splits exactly into degraded and
                ' escaping amounts.
                MyRUCA1 = _CHOA1(.ID) - _RDCA1(.ID)
                MyRUCA2 = _CHOA2(.ID) - _RDCA2(.ID)
                MyRUCA3 = _CHOA3(.ID) - _RDCA3(.ID)
                MyRUCA4 = _CHOA4(.ID) - _RDCA4(.ID)
                MyRUCB1 = _CHOB1(.ID) - _RDCB1(.ID)
                MyRUCB2 = _CHOB2(.ID) - _RDCB2(.ID)
                ' Fiber escape uses the possibly N-limited degradation, so limited fiber moves
                ' into escape.
                MyRUCB3 = _CHOB3(.ID) - MyRDCB3 ' UIC Component
                MyRUCC = _CHOC(.ID) - _RDCC(.ID)

                MyRUPA = _PRTA(.ID) - _RDPA(.ID)
                ' These use the passage-reduced B1 to B3 amounts, so peptide that passes the rumen
                ' counts as undegraded protein.
                MyRUPB1 = _PRTB1(.ID) - _RDPB1(.ID)
                MyRUPB2 = _PRTB2(.ID) - _RDPB2(.ID)
                MyRUPB3 = _PRTB3(.ID) - _RDPB3(.ID) ' UIP Component
                MyRUPC = _PRTC(.ID) - _RDPC(.ID)

                _TotalRDPB1 += MyRDPB1
                _TotalRDPB2 += MyRDPB2
                _TotalRDPB3 += MyRDPB3

                _TotalRUCA1 += MyRUCA1
                _TotalRUCA2 += MyRUCA2
                _TotalRUCA3 += MyRUCA3
                _TotalRUCA4 += MyRUCA4
                _TotalRUCB1 += MyRUCB1
                _TotalRUCB2 += MyRUCB2
                _TotalRUCB3 += MyRUCB3
                _TotalRUCC += MyRUCC

                _TotalRUPA += MyRUPA
                _TotalRUPB1 += MyRUPB1
                _TotalRUPB2 += MyRUPB2
                _TotalRUPB3 += MyRUPB3
                _TotalRUPC += MyRUPC

                ' Bacteria come from the N-limited values only when total nitrogen is short,
                ' matching the fiber choice above.
                If _Total_N_Balance < 0 Then
                    MyFCBact = MyN_Limit_FCBact
                    MyNFCBact = MyN_Limit_NFCBact
                Else
                    MyFCBact = _EnergyAllow_FCBact(.ID)
                    MyNFCBact = _EnergyAllow_NFCBact(.ID)
                End If

                MyBact = MyFCBact + MyNFCBact
                _TotalFCBact += MyFCBact
                _TotalNFCBact += MyNFCBact
                _TotalBact += MyBact

                ' Fat degradation is kd against kp × 100, since fat kd is on the percent scale.
                If _Fat_kd(.ID) + 100 * _kp(.ID) > 0 Then
                    MyEE_RumenDeg = _grams_EE(.ID) * (_Fat_kd(.ID) / (_Fat_kd(.ID) + 100 * _kp(.ID)))
                Else
                    MyEE_RumenDeg = 0
                End If
                _Total_EE_RumenDeg += MyEE_RumenDeg

                If _TotalDMFed > 0 Then
                    ' Lipolysis slows as the feed's fat share rises. AdjFactor 1 with IntTFA 500
                    ' over 20 DM gives exp(-2.5) ≈ 0.082. With no dry matter fed the factor is 0.
                    MyAfLip = Math.Exp(-(.AdjFactor * (_IntTFA(.ID) / _TotalDMFed) / 10))
                Else
                    MyAfLip = 0
                End If
                MyLipolysis = MyAfLip * .LipolysisRate

                ' Each fatty acid gets the same lipolyzed fraction. A rate of 10 against kp × 100
                ' of 5 gives 10/15 ≈ 0.667.
                MyLipolysis_C12_0 = MyLipolysis / (MyLipolysis + 100 * _kp(.ID)) * _FA_C12_0(.ID)
                MyLipolysis_C14_0 = MyLipolysis / (MyLipolysis + 100 * _kp(.ID)) * _FA_C14_0(.ID)
                MyLipolysis_C16_0 = MyLipolysis / (MyLipolysis + 100 * _kp(.ID)) * _FA_C16_0(.ID)
                MyLipolysis_C16_1 = MyLipolysis / (MyLipolysis + 100 * _kp(.ID)) * _FA_C16_1(.ID)
                MyLipolysis_C18_0 = MyLipolysis / (MyLipolysis + 100 * _kp(.ID)) * _FA_C18_0(.ID)
                MyLipolysis_C18_1_Trans = MyLipolysis / (MyLipolysis + 100 * _kp(.ID)) * _FA_C18_1_Trans(.ID)
                MyLipolysis_C18_1_Cis = MyLipolysis / (MyLipolysis + 100 * _kp(.ID)) * _FA_C18_1_Cis(.ID)
                MyLipolysis_C18_2 = MyLipolysis / (MyLipolysis + 100 * _kp(.ID)) * _FA_C18_2(.ID)
                MyLipolysis_C18_3 = MyLipolysis / (MyLipolysis + 100 * _kp(.ID)) * _FA_C18_3(.ID)
                MyLipolysis_Other = MyLipolysis / (MyLipolysis + 100 * _kp(.ID)) * _FA_Other(.ID)

                ' Zero lipolysis with zero kp gives 0/0. Resetting to 0 keeps the NaN out of the
                ' totals.
                If Single.IsNaN(MyLipolysis_C12_0) = True Then
                    MyLipolysis_C12_0 = 0
                End If
                If Single.IsNaN(MyLipolysis_C14_0) = True Then
                    MyLipolysis_C14_0 = 0
                End If
                If Single.IsNaN(MyLipolysis_C16_0) = True Then
                    MyLipolysis_C16_0 = 0
                End If
                If Single.IsNaN(MyLipolysis_C16_1) = True Then
                    MyLipolysis_C16_1 = 0
                End If
                If Single.IsNaN(MyLipolysis_C18_0) = True Then
                    MyLipolysis_C18_0 = 0
                End If
                If Single.IsNaN(MyLipolysis_C18_1_Trans) = True Then
                    MyLipolysis_C18_1_Trans = 0
                End If
                If Single.IsNaN(MyLipolysis_C18_1_Cis) = True Then
                    MyLipolysis_C18_1_Cis = 0
                End If
                If Single.IsNaN(MyLipolysis_C18_2) = True Then
                    MyLipolysis_C18_2 = 0
                End If
                If Single.IsNaN(MyLipolysis_C18_3) = True Then
                    MyLipolysis_C18_3 = 0
                End If
                If Single.IsNaN(MyLipolysis_Other) = True Then
                    MyLipolysis_Other = 0
                End If

                ' Free fatty acid is all ten lipolyzed acids; the C18 total is the five C18 acids,
                ' which the fourth pass reads.
                MyLipolysis_RumenFFA = MyLipolysis_C12_0 + MyLipolysis_C14_0 + MyLipolysis_C16_0 + MyLipolysis_C16_1 + MyLipolysis_C18_0 + MyLipolysis_C18_1_Trans + MyLipolysis_C18_1_Cis + MyLipolysis_C18_2 + MyLipolysis_C18_3 + MyLipolysis_Other
                MyLipolysis_RFTC18 = MyLipolysis_C18_0 + MyLipolysis_C18_1_Trans + MyLipolysis_C18_1_Cis + MyLipolysis_C18_2 + MyLipolysis_C18_3
                ' Fermentable carbohydrate uses the limited fiber amount, and it drives de novo
                ' synthesis in the next two passes.
                MyFermentableCHO = _RDCA1(.ID) + _RDCA2(.ID) + _RDCA3(.ID) + _RDCA4(.ID) + _RDCB1(.ID) + _RDCB2(.ID) + MyRDCB3 + _RDCC(.ID)

                _Total_Lipolysis_C12_0 += MyLipolysis_C12_0
                _Total_Lipolysis_C14_0 += MyLipolysis_C14_0
                _Total_Lipolysis_C16_0 += MyLipolysis_C16_0
                _Total_Lipolysis_C16_1 += MyLipolysis_C16_1
                _Total_Lipolysis_C18_0 += MyLipolysis_C18_0
                _Total_Lipolysis_C18_1_Trans += MyLipolysis_C18_1_Trans
                _Total_Lipolysis_C18_1_Cis += MyLipolysis_C18_1_Cis
                _Total_Lipolysis_C18_2 += MyLipolysis_C18_2
                _Total_Lipolysis_C18_3 += MyLipolysis_C18_3
                _Total_Lipolysis_Other += MyLipolysis_Other
                _Total_Lipolysis_RumenFFA += MyLipolysis_RumenFFA
                _Total_Lipolysis_RFTC18 += MyLipolysis_RFTC18
                _Total_FermentableCHO += MyFermentableCHO

                _Feed_EnergyAllow_Bact_Ratio(.ID) = MyFeed_EnergyAllow_Bact
                _Feed_N_Allow_Bact(.ID) = MyFeed_N_Allow_Bact
                _N_Def_Bact_Red(.ID) = MyN_Def_Bact_Red
                _Feed_EnergyAllow_FCBact_Ratio(.ID) = MyFeed_EnergyAllow_FCBact
                _N_Def_FCBact_Red(.ID) = MyN_Def_FCBact_Red
                _N_Limit_RDCB3_Red(.ID) = MyN_Limit_RDCB3_Red
                _N_Limit_FCBact(.ID) = MyN_Limit_FCBact
                _N_Limit_NFCBact(.ID) = MyN_Limit_NFCBact
                _N_Limit_RDCB3(.ID) = MyN_Limit_RDCB3
                _Prot_B3(.ID) = MyProt_B3
                _N_Limit_RDPB3(.ID) = MyN_Limit_RDPB3
                _RDCB3(.ID) = MyRDCB3
                _RDPB3(.ID) = MyRDPB3
                _RUCA1(.ID) = MyRUCA1
                _RUCA2(.ID) = MyRUCA2
                _RUCA3(.ID) = MyRUCA3
                _RUCA4(.ID) = MyRUCA4
                _RUCB1(.ID) = MyRUCB1
                _RUCB2(.ID) = MyRUCB2
                _RUCB3(.ID) = MyRUCB3
                _RUCC(.ID) = MyRUCC
                _RUPA(.ID) = MyRUPA
                _RUPB1(.ID) = MyRUPB1
                _RUPB2(.ID) = MyRUPB2
                _RUPB3(.ID) = MyRUPB3
                _RUPC(.ID) = MyRUPC
                _FCBact(.ID) = MyFCBact
                _NFCBact(.ID) = MyNFCBact
                _Bact(.ID) = MyBact
                _EE_RumenDeg(.ID) = MyEE_RumenDeg
                _AfLip(.ID) = MyAfLip
                _Lipolysis(.ID) = MyLipolysis
                _Lipolysis_C12_0(.ID) = MyLipolysis_C12_0
                _Lipolysis_C14_0(.ID) = MyLipolysis_C14_0
                _Lipolysis_C16_0(.ID) = MyLipolysis_C16_0
                _Lipolysis_C16_1(.ID) = MyLipolysis_C16_1
                _Lipolysis_C18_0(.ID) = MyLipolysis_C18_0
                _Lipolysis_C18_1_Trans(.ID) = MyLipolysis_C18_1_Trans
                _Lipolysis_C18_1_Cis(.ID) = MyLipolysis_C18_1_Cis
                _Lipolysis_C18_2(.ID) = MyLipolysis_C18_2
                _Lipolysis_C18_3(.ID) = MyLipolysis_C18_3
                _Lipolysis_Other(.ID) = MyLipolysis_Other
                _Lipolysis_RumenFFA(.ID) = MyLipolysis_RumenFFA
                _Lipolysis_RFTC18(.ID) = MyLipolysis_RFTC18
                _FermentableCHO(.ID) = MyFermentableCHO

            End With

        Next ' MyFeed


        If _TotalDMFed > 0 Then
            ' More free fatty acid per unit DM lowers every biohydrogenation rate. Free acid 400
            ' over 20 DM gives exp(-2 × Kb_B).
            _Af161 = Math.Exp(-_Kb161_B * ((0.1 * _Total_Lipolysis_RumenFFA) / _TotalDMFed)) ' MOD 20131126 - Changed to 0.1 -- Changed from 0.01 - on 20130430
            _Af181_Trans = Math.Exp(-_Kb181_Trans_B * ((0.1 * _Total_Lipolysis_RumenFFA) / _TotalDMFed)) ' MOD 20131126 - Changed to 0.1 -- Changed from 0.01 - on 20130430
            _Af181_Cis = Math.Exp(-_Kb181_Cis_B * ((0.1 * _Total_Lipolysis_RumenFFA) / _TotalDMFed)) ' MOD 20131126 - Changed to 0.1 -- Changed from 0.01 - on 20130430
            _Af182 = Math.Exp(-_Kb182_B * ((0.1 * _Total_Lipolysis_RumenFFA) / _TotalDMFed)) ' MOD 20131126 - Changed to 0.1 -- Changed from 0.01 - on 20130430
            _Af183 = Math.Exp(-_Kb183_B * ((0.1 * _Total_Lipolysis_RumenFFA) / _TotalDMFed)) ' MOD 20131126 - Changed to 0.1 -- Changed from 0.01 - on 20130430
        Else
            _Af161 = 0
            _Af181_Trans = 0
            _Af181_Cis = 0
            _Af182 = 0
            _Af183 = 0
        End If

        ' These rates feed the fourth pass's chain of kp/(kp + kb) steps.
        _Biohyd_Kb161 = _Kb161_A * (_Af161)
        _Biohyd_Kb181_Trans = _Kb181_Trans_A * _Af181_Trans
        _Biohyd_Kb181_Cis = _Kb181_Cis_A * _Af181_Cis
        _Biohyd_Kb182 = _Kb182_A * (_Af182)
        _Biohyd_Kb183 = _Kb183_A * (_Af183)


        ' Zeroed before the fourth pass, which only adds to them.
        _Total_Denovo_C16_0 = 0
        _Total_Denovo_C16_1 = 0
        _Total_Denovo_Other = 0
        _Total_Biohyd_C12_0 = 0
        _Total_Biohyd_C14_0 = 0
        _Total_Biohyd_C16_0 = 0
        _Total_Biohyd_C16_1 = 0
        _Total_Biohyd_C18_1_Trans = 0
        _Total_Biohyd_C18_1_Cis = 0
        _Total_Biohyd_C18_2 = 0
        _Total_Biohyd_C18_3 = 0
        _Total_Biohyd_Other = 0
        _Total_Denovo_RFC18_0 = 0

        Dim MyDenovo_C16_0 As Single
        Dim MyDenovo_C16_1 As Single
        Dim MyDenovo_Other As Single
        Dim MyBiohyd_C12_0 As Single
        Dim MyBiohyd_C14_0 As Single
        Dim MyBiohyd_C16_0 As Single
        Dim MyBiohyd_C16_1 As Single
        Dim MyBiohyd_C18_1_Trans As Single
        Dim MyBiohyd_C18_1_Cis As Single
        Dim MyBiohyd_C18_2 As Single
        Dim MyBiohyd_C18_3 As Single
        Dim MyBiohyd_Other As Single
        Dim MyDenovo_RFC18_0 As Single


        ' Fourth pass: de novo C16 and other acids, then biohydrogenation along the C18:3 to C18:2
        ' to C18:1 trans chain and C16:1 to C16:0. It needs the lipolysis totals from the third
        ' pass.
        For Each MyFeed As clsFeed In _Feeds

            With MyFeed

                'Calculate de novo synthesis from fermentable CHO
                MyDenovo_C16_0 = _FermentableCHO(.ID) / 1000 * (_Denovo_C16_0_FtCHO * Math.Exp(-_Denovo_C16_0_RumenFA * (_Total_Lipolysis_C16_0 / _TotalDMFed)))
                ' De novo output is fermentable carbohydrate over 1000 times a coefficient, damped
                ' exponentially by the diet's lipolyzed amount of that acid per unit DM.
                MyDenovo_C16_1 = _FermentableCHO(.ID) / 1000 * (_Denovo_C16_1_FtCHO * Math.Exp(-_Denovo_C16_1_RumenFA * (_Total_Lipolysis_C16_1 / _TotalDMFed)))
                MyDenovo_Other = _FermentableCHO(.ID) / 1000 * (_Denovo_Other_FtCHO * Math.Exp(-_Denovo_Other_RumenFA * (_Total_Lipolysis_Other / _TotalDMFed)))

                ' With no dry matter fed and no lipolysis the exponent is 0/0. The NaN is stored
                ' as 0.
                If Single.IsNaN(MyDenovo_C16_0) = True Then
                    MyDenovo_C16_0 = 0
                End If
                If Single.IsNaN(MyDenovo_C16_1) = True Then
                    MyDenovo_C16_1 = 0
                End If
                If Single.IsNaN(MyDenovo_Other) = True Then
                    MyDenovo_Other = 0
                End If

                ' C12:0 and C14:0 pass through unchanged.
                MyBiohyd_C12_0 = _Lipolysis_C12_0(.ID)
                MyBiohyd_C14_0 = _Lipolysis_C14_0(.ID)
                ' C16:0 gains the C16:1 that is hydrogenated plus de novo C16:0. C16:1 keeps only
                ' what passes out, at kp/(kp + kb).
                MyBiohyd_C16_0 = _Lipolysis_C16_0(.ID) + _Biohyd_Kb161 / (_kp(.ID) * 100 + _Biohyd_Kb161) * _Lipolysis_C16_1(.ID) + MyDenovo_C16_0
                MyBiohyd_C16_1 = _kp(.ID) * 100 / (_Biohyd_Kb161 + _kp(.ID) * 100) * _Lipolysis_C16_1(.ID) + MyDenovo_C16_1
                ' Each step keeps kp/(kp + kb) of what reaches it. C18:1 trans collects lipolyzed
                ' trans plus C18:2 converted, which in turn includes C18:3 converted.
                MyBiohyd_C18_1_Trans = _kp(.ID) * 100 / (_kp(.ID) * 100 + _Biohyd_Kb181_Trans) * (_Lipolysis_C18_1_Trans(.ID) + _Biohyd_Kb182 / (_kp(.ID) * 100 + _Biohyd_Kb182) * (_Lipolysis_C18_2(.ID) + _Biohyd_Kb183 / (_kp(.ID) * 100 + _Biohyd_Kb183) * _Lipolysis_C18_3(.ID)))
                MyBiohyd_C18_1_Cis = _kp(.ID) * 100 / (_kp(.ID) * 100 + _Biohyd_Kb181_Cis) * _Lipolysis_C18_1_Cis(.ID)
                MyBiohyd_C18_2 = _kp(.ID) * 100 / (_kp(.ID) * 100 + _Biohyd_Kb182) * (_Lipolysis_C18_2(.ID) + _Biohyd_Kb183 / (_Biohyd_Kb183 + _kp(.ID) * 100) * _Lipolysis_C18_3(.ID))
                ' C18:3 lipolyzed 10 with kp × 100 of 5 and kb 15 keeps 10 × 5/20 = 2.5 and sends
                ' 7.5 into the C18:2 step.
                MyBiohyd_C18_3 = _kp(.ID) * 100 / (_kp(.ID) * 100 + _Biohyd_Kb183) * _Lipolysis_C18_3(.ID)
                MyBiohyd_Other = _Lipolysis_Other(.ID) + MyDenovo_Other
                ' Whatever lipolyzed C18 does not remain unsaturated, including lipolyzed C18:0
                ' itself, counts here as C18:0.
                MyDenovo_RFC18_0 = _Lipolysis_RFTC18(.ID) - MyBiohyd_C18_1_Trans - MyBiohyd_C18_1_Cis - MyBiohyd_C18_2 - MyBiohyd_C18_3

                ' Floored at 0 so that rounding cannot make C18:0 negative.
                If MyDenovo_RFC18_0 < 0 Then
                    MyDenovo_RFC18_0 = 0
                End If

                If Single.IsNaN(MyBiohyd_C12_0) = True Then
                    MyBiohyd_C12_0 = 0
                End If
                If Single.IsNaN(MyBiohyd_C14_0) = True Then
                    MyBiohyd_C14_0 = 0
                End If
                If Single.IsNaN(MyBiohyd_C16_0) = True Then
                    MyBiohyd_C16_0 = 0
                End If
                If Single.IsNaN(MyBiohyd_C16_1) = True Then
                    MyBiohyd_C16_1 = 0
                End If
                If Single.IsNaN(MyBiohyd_C18_1_Trans) = True Then
                    MyBiohyd_C18_1_Trans = 0
                End If
                If Single.IsNaN(MyBiohyd_C18_1_Cis) = True Then
                    MyBiohyd_C18_1_Cis = 0
                End If
                If Single.IsNaN(MyBiohyd_C18_2) = True Then
                    MyBiohyd_C18_2 = 0
                End If
                If Single.IsNaN(MyBiohyd_C18_3) = True Then
                    MyBiohyd_C18_3 = 0
                End If
                If Single.IsNaN(MyBiohyd_Other) = True Then
                    MyBiohyd_Other = 0
                End If
                If Single.IsNaN(MyDenovo_RFC18_0) = True Then
                    MyDenovo_RFC18_0 = 0
                End If

                _Total_Denovo_C16_0 += MyDenovo_C16_0
                _Total_Denovo_C16_1 += MyDenovo_C16_1
                _Total_Denovo_Other += MyDenovo_Other
                _Total_Biohyd_C12_0 += MyBiohyd_C12_0
                _Total_Biohyd_C14_0 += MyBiohyd_C14_0
                _Total_Biohyd_C16_0 += MyBiohyd_C16_0
                _Total_Biohyd_C16_1 += MyBiohyd_C16_1
                _Total_Biohyd_C18_1_Trans += MyBiohyd_C18_1_Trans
                _Total_Biohyd_C18_1_Cis += MyBiohyd_C18_1_Cis
                _Total_Biohyd_C18_2 += MyBiohyd_C18_2
                _Total_Biohyd_C18_3 += MyBiohyd_C18_3
                _Total_Biohyd_Other += MyBiohyd_Other
                _Total_Denovo_RFC18_0 += MyDenovo_RFC18_0

                _Denovo_C16_0(.ID) = MyDenovo_C16_0
                _Denovo_C16_1(.ID) = MyDenovo_C16_1
                _Denovo_Other(.ID) = MyDenovo_Other
                _Biohyd_C12_0(.ID) = MyBiohyd_C12_0
                _Biohyd_C14_0(.ID) = MyBiohyd_C14_0
                _Biohyd_C16_0(.ID) = MyBiohyd_C16_0
                _Biohyd_C16_1(.ID) = MyBiohyd_C16_1
                _Biohyd_C18_1_Trans(.ID) = MyBiohyd_C18_1_Trans
                _Biohyd_C18_1_Cis(.ID) = MyBiohyd_C18_1_Cis
                _Biohyd_C18_2(.ID) = MyBiohyd_C18_2
                _Biohyd_C18_3(.ID) = MyBiohyd_C18_3
                _Biohyd_Other(.ID) = MyBiohyd_Other
                _Denovo_RFC18_0(.ID) = MyDenovo_RFC18_0

            End With

        Next ' MyFeed

        ' Fifth pass: C18:0 de novo is damped by the diet total of C18 ending as C18:0, which only
        ' the fourth pass completes.
        _Total_Denovo_C18_0 = 0
        _Total_Biohyd_C18_0 = 0
        _Total_Biohyd_TotalTFA = 0
        _Total_Glycerol_Degraded = 0
        _Total_Pigment_Degraded = 0

        Dim MyDenovo_C18_0 As Single
        Dim MyBiohyd_C18_0 As Single
        Dim MyBiohyd_TotalTFA As Single
        Dim MyGlycerol_Degraded As Single
        Dim MyPigment_Degraded As Single

        For Each MyFeed As clsFeed In _Feeds

            With MyFeed

                ' Same form as the other de novo terms, but the damping uses the total from the
                ' fourth pass.
                MyDenovo_C18_0 = _FermentableCHO(.ID) / 1000 * (_Denovo_C18_0_FtCHO * Math.Exp(-_Denovo_C18_0_RumenFA * (_Total_Denovo_RFC18_0 / _TotalDMFed)))
                If Single.IsNaN(MyDenovo_C18_0) = True Then
                    MyDenovo_C18_0 = 0
                End If

                ' Total C18:0 output adds biohydrogenated C18 and de novo C18:0.
                MyBiohyd_C18_0 = _Denovo_RFC18_0(.ID) + MyDenovo_C18_0

                ' Total fatty acid leaving per feed sums all ten acids after biohydrogenation and
                ' de novo synthesis.
                MyBiohyd_TotalTFA = _Biohyd_C12_0(.ID) + _
                                    _Biohyd_C14_0(.ID) + _
                                    _Biohyd_C16_0(.ID) + _
                                    _Biohyd_C16_1(.ID) + _
                                    MyBiohyd_C18_0 + _
                                    _Biohyd_C18_1_Trans(.ID) + _
                                    _Biohyd_C18_1_Cis(.ID) + _
                                    _Biohyd_C18_2(.ID) + _
                                    _Biohyd_C18_3(.ID) + _
                                    _Biohyd_Other(.ID)

                ' kp enters here without the × 100 used for fat, so the glycerol and pigment kd
                ' values must be on kp's scale.
                If _Glycerol_Rumen_kd + _kp(.ID) > 0 Then
                    MyGlycerol_Degraded = _Glycerol_Rumen_kd / (_Glycerol_Rumen_kd + _kp(.ID)) * _FA_Glycerol(.ID) ' g Glycerol
                Else
                    MyGlycerol_Degraded = 0
                End If
                If _Pigment_Rumen_kd + _kp(.ID) > 0 Then
                    MyPigment_Degraded = _Pigment_Rumen_kd / (_Pigment_Rumen_kd + _kp(.ID)) * _FA_Pigment(.ID) ' g Pigment
                Else
                    MyPigment_Degraded = 0
                End If

                _Total_Denovo_C18_0 += MyDenovo_C18_0
                _Total_Biohyd_C18_0 += MyBiohyd_C18_0
                _Total_Biohyd_TotalTFA += MyBiohyd_TotalTFA
                _Total_Glycerol_Degraded += MyGlycerol_Degraded ' g Glycerol
                _Total_Pigment_Degraded += MyPigment_Degraded ' g Pigment

                _Denovo_C18_0(.ID) = MyDenovo_C18_0
                _Biohyd_C18_0(.ID) = MyBiohyd_C18_0
                _Biohyd_TotalTFA(.ID) = MyBiohyd_TotalTFA
                _Glycerol_Degraded(.ID) = MyGlycerol_Degraded
                _Pigment_Degraded(.ID) = MyPigment_Degraded

            End With

        Next ' MyFeed

        'Calculate Intake values
        'Total Mass Intake
        _Ash_Intake = _TotalAshIntake
        _EE_Intake = _TotalEEIntake
        ' CHO and protein intake are multiplied by 1000 to match the per-feed degraded and escape
        ' sums they are compared with below. Ash and EE are used as stored.
        _CHO_Intake = _TotalCHOIntake * 1000
        _Protein_Intake = _TotalDietCP * 1000
        'This is the SUM of the Ash, EE, CHO and Protein Intakes.
        _Total_Mass_Intake = _Ash_Intake + _EE_Intake + _CHO_Intake + _Protein_Intake

        'Calculate Degraded values
        _Ash_Degraded = 0
        ' Ash and EE are never degraded and escape whole, so their balances are 0.
        _EE_Degraded = 0
        ' Uses the possibly N-limited fiber amount, while the fermentation ratios below use the
        ' unlimited pool.
        _CHO_Degraded = _TotalRDCA1 + _TotalRDCA2 + _TotalRDCA3 + _TotalRDCA4 + _TotalRDCB1 + _TotalRDCB2 + _TotalRDCB3 + _TotalRDCC
        _Protein_Degraded = _TotalRDPA + _TotalRDPB1 + _TotalRDPB2 + _TotalRDPB3 + _TotalRDPC
        'Calculate Escape values
        _Ash_Escape = _Ash_Intake
        _EE_Escape = _EE_Intake
        _CHO_Escape = _TotalRUCA1 + _TotalRUCA2 + _TotalRUCA3 + _TotalRUCA4 + _TotalRUCB1 + _TotalRUCB2 + _TotalRUCB3 + _TotalRUCC
        _Protein_Escape = _TotalRUPA + _TotalRUPB1 + _TotalRUPB2 + _TotalRUPB3 + _TotalRUPC
        'Calculate Balance values
        _Ash_Balance = _Ash_Intake - _Ash_Degraded - _Ash_Escape
        _EE_Balance = _EE_Intake - _EE_Degraded - _EE_Escape
        ' Degraded plus escape equals the sum of the pools, so this is intake minus the pools and
        ' is 0 only when they agree.
        _CHO_Balance = _CHO_Intake - _CHO_Degraded - _CHO_Escape
        ' Degraded and escape both use the passage-reduced B1 to B3, so again only the difference
        ' between intake and the pools remains.
        _Protein_Balance = _Protein_Intake - _Protein_Degraded - _Protein_Escape

        'Calculate Nitrogen flows
        'Nitrogen Intake
        If _N_Feed_Constant > 0 Then
            ' Diet nitrogen is CP converted by _N_Feed_Constant, with a zero constant giving 0
            ' instead of a division.
            _Diet_N_Intake = (_TotalDietCP * 1000 / _N_Feed_Constant)
        Else
            _Diet_N_Intake = 0
        End If
        ' Recycled nitrogen reuses the ammonia figure worked out earlier.
        _Recycled_N = _Recycled_NH3 'The same calculation carries for N as it was for Ammonia
        _N_Intake = _Diet_N_Intake + _Recycled_N
        'Nitrogen Output From Rumen (N fed = N avalable (output bacterial N + RUP N))
        If _N_Micro_Constant > 0 Then
            ' Bacterial nitrogen follows the bacteria actually kept, so it reflects any nitrogen
            ' limit.
            _Bact_FC_N = (_TotalFCBact * _FC_Micro_CP) / _N_Micro_Constant
            _Bact_NFC_N = (_TotalNFCBact * _NFC_Micro_CP) / _N_Micro_Constant
        Else
            _Bact_FC_N = 0
            _Bact_NFC_N = 0
        End If

        _Bacterial_N = _Bact_FC_N + _Bact_NFC_N
        'RUP
        If _N_Feed_Constant > 0 Then
            ' Escaping protein of each fraction converted to nitrogen.
            _RUN_A = _TotalRUPA / _N_Feed_Constant
            _RUN_B1 = _TotalRUPB1 / _N_Feed_Constant
            _RUN_B2 = _TotalRUPB2 / _N_Feed_Constant
            _RUN_B3 = _TotalRUPB3 / _N_Feed_Constant
            _RUN_C = _TotalRUPC / _N_Feed_Constant
        Else
            _RUN_A = 0
            _RUN_B1 = 0
            _RUN_B2 = 0
            _RUN_B3 = 0
            _RUN_C = 0
        End If

        _RUP_N = _RUN_A + _RUN_B1 + _RUN_B2 + _RUN_B3 + _RUN_C
        _N_Output = _Bacterial_N + _RUP_N
        ' Nitrogen in minus nitrogen leaving as bacteria and escaping protein.
        _N_Balance = _N_Intake - _N_Output

        _C12_0_Lipolized = _Total_Lipolysis_C12_0
        _C14_0_Lipolized = _Total_Lipolysis_C14_0
        _C16_0_Lipolized = _Total_Lipolysis_C16_0
        _C16_1_Lipolized = _Total_Lipolysis_C16_1
        _C18_0_Lipolized = _Total_Lipolysis_C18_0
        _C18_1_Trans_Lipolized = _Total_Lipolysis_C18_1_Trans
        _C18_1_Cis_Lipolized = _Total_Lipolysis_C18_1_Cis
        _C18_2_Lipolized = _Total_Lipolysis_C18_2
        _C18_3_Lipolized = _Total_Lipolysis_C18_3
        _Other_Lipolized = _Total_Lipolysis_Other

        ' Only C16:0, C16:1, C18:0 and other acids have de novo output; the rest are fixed at 0.
        _C12_0_DeNovo = 0
        _C14_0_DeNovo = 0
        _C16_0_DeNovo = _Total_Denovo_C16_0
        _C16_1_DeNovo = _Total_Denovo_C16_1
        ' Includes the biohydrogenated C18 as well as the carbohydrate-driven C18:0.
        _C18_0_DeNovo = (_Total_Denovo_RFC18_0 + _Total_Denovo_C18_0)
        _C18_1_Trans_DeNovo = 0
        _C18_1_Cis_DeNovo = 0
        _C18_2_DeNovo = 0
        _C18_3_DeNovo = 0
        _Other_DeNovo = _Total_Denovo_Other

        _C12_0_Biohyd = _Total_Biohyd_C12_0
        _C14_0_Biohyd = _Total_Biohyd_C14_0
        _C16_0_Biohyd = _Total_Biohyd_C16_0
        _C16_1_Biohyd = _Total_Biohyd_C16_1
        _C18_0_Biohyd = _Total_Biohyd_C18_0
        _C18_1_Trans_Biohyd = _Total_Biohyd_C18_1_Trans
        _C18_1_Cis_Biohyd = _Total_Biohyd_C18_1_Cis
        _C18_2_Biohyd = _Total_Biohyd_C18_2
        _C18_3_Biohyd = _Total_Biohyd_C18_3
        _Other_Biohyd = _Total_Biohyd_Other
        _Glycerol_Degrd = _Total_Glycerol_Degraded ' g
        _Pigment_Degrd = _Total_Pigment_Degraded ' g


        ' Every acid leaving the rumen is its biohydrogenation output, so these balances are 0.
        _C12_0_Escape = _C12_0_Biohyd
        _C14_0_Escape = _C14_0_Biohyd
        _C16_0_Escape = _C16_0_Biohyd
        _C16_1_Escape = _C16_1_Biohyd
        _C18_0_Escape = _C18_0_Biohyd
        _C18_1_Trans_Escape = _C18_1_Trans_Biohyd
        _C18_1_Cis_Escape = _C18_1_Cis_Biohyd
        _C18_2_Escape = _C18_2_Biohyd
        _C18_3_Escape = _C18_3_Biohyd
        _Other_Escape = _Other_Biohyd
        ' Glycerol and pigment escape is intake minus degraded.
        _Glycerol_Escape = _Total_Glycerol_Intake - _Glycerol_Degrd
        _Pigment_Escape = _Total_Pigment_Intake - _Pigment_Degrd


        _C12_0_Balance = _C12_0_Biohyd - _C12_0_Escape
        _C14_0_Balance = _C14_0_Biohyd - _C14_0_Escape
        _C16_0_Balance = _C16_0_Biohyd - _C16_0_Escape
        _C16_1_Balance = _C16_1_Biohyd - _C16_1_Escape
        _C18_0_Balance = _C18_0_Biohyd - _C18_0_Escape
        _C18_1_Trans_Balance = _C18_1_Trans_Biohyd - _C18_1_Trans_Escape
        _C18_1_Cis_Balance = _C18_1_Cis_Biohyd - _C18_1_Cis_Escape
        _C18_2_Balance = _C18_2_Biohyd - _C18_2_Escape
        _C18_3_Balance = _C18_3_Biohyd - _C18_3_Escape
        _Other_Balance = _Other_Biohyd - _Other_Escape
        ' This makes the glycerol and pigment balances equal to the amounts degraded.
        _Glycerol_Balance = _Total_Glycerol_Intake - _Glycerol_Escape
        _Pigment_Balance = _Total_Pigment_Intake - _Pigment_Escape


        'Sum the microbial output nutrients
        _FC_RE_TP = (((_TotalFCBact * _FC_Micro_CP) * _FC_Micro_TP))
        ' TP, CW and NA are fractions of bacterial CP. Sugar and starch-like are fractions of
        ' bacterial CHO. CHO, EE and ash are fractions of bacterial mass.
        _NFC_RE_TP = (((_TotalNFCBact * _NFC_Micro_CP) * _NFC_Micro_TP))
        _Micro_RE_TP = _FC_RE_TP + _NFC_RE_TP
        _FC_RE_CW = (((_TotalFCBact * _FC_Micro_CP) * _FC_Micro_CW))
        _NFC_RE_CW = (((_TotalNFCBact * _NFC_Micro_CP) * _NFC_Micro_CW))
        _Micro_RE_CW = _FC_RE_CW + _NFC_RE_CW
        _FC_RE_NA = (((_TotalFCBact * _FC_Micro_CP) * _FC_Micro_NA))
        _NFC_RE_NA = (((_TotalNFCBact * _NFC_Micro_CP) * _NFC_Micro_NA))
        _Micro_RE_NA = _FC_RE_NA + _NFC_RE_NA
        _FC_RE_Sugar = (((_TotalFCBact * _FC_Micro_CHO) * _FC_Micro_Sugar))
        _NFC_RE_Sugar = (((_TotalNFCBact * _NFC_Micro_CHO) * _NFC_Micro_Sugar))
        _Micro_RE_Sugar = _FC_RE_Sugar + _NFC_RE_Sugar
        _FC_RE_StarchLike = (((_TotalFCBact * _FC_Micro_CHO) * _FC_Micro_StarchLike))
        _NFC_RE_StarchLike = (((_TotalNFCBact * _NFC_Micro_CHO) * _NFC_Micro_StarchLike))
        _Micro_RE_StarchLike = _FC_RE_StarchLike + _NFC_RE_StarchLike
        _FC_RE_CHO = (((_TotalFCBact * _FC_Micro_CHO)))
        _NFC_RE_CHO = (((_TotalNFCBact * _NFC_Micro_CHO)))
        _Micro_RE_CHO = _FC_RE_CHO + _NFC_RE_CHO
        _FC_RE_EE = (((_TotalFCBact * _FC_Micro_Fat)))
        _NFC_RE_EE = (((_TotalNFCBact * _NFC_Micro_Fat)))
        _Micro_RE_EE = _FC_RE_EE + _NFC_RE_EE
        _FC_RE_Ash = (((_TotalFCBact * _FC_Micro_Ash)))
        _NFC_RE_Ash = (((_TotalNFCBact * _NFC_Micro_Ash)))
        _Micro_RE_Ash = _FC_RE_Ash + _NFC_RE_Ash

        ' Uses the unlimited fiber pool and leaves out the C pool, unlike _CHO_Degraded above.
        _CHO_Ferm_perDM = (_TotalRDCA1 + _TotalRDCA2 + _TotalRDCA3 + _TotalRDCA4 + _TotalRDCB1 + _TotalRDCB2 + _TotalPool_RDCB3) / (_TotalDMFed * 1000)
        _CHO_Ferm_perCHO = (_TotalRDCA1 + _TotalRDCA2 + _TotalRDCA3 + _TotalRDCA4 + _TotalRDCB1 + _TotalRDCB2 + _TotalPool_RDCB3) / (_TotalCHOIntake * 1000)
        _NDF_Ferm_perDM = (_TotalPool_RDCB3) / (_TotalDMFed * 1000)
        _NDF_Ferm_perNDF = (_TotalPool_RDCB3) / (_TotalDietNDF * 1000)
        _Starch_Ferm_perDM = _TotalRDCB1 / (_TotalDMFed * 1000)
        ' The fraction of fed B1 degraded, since degraded plus escape equals the B1 pool.
        _Starch_Ferm_perStarch = _TotalRDCB1 / (_TotalRDCB1 + _TotalRUCB1)
        _SolFiber_Ferm_perDM = _TotalRDCB2 / (_TotalDMFed * 1000)
        _SolFiber_Ferm_perSolFiber = _TotalRDCB2 / (_TotalRDCB2 + _TotalRUCB2)
        _Sugar_Ferm_perDM = _TotalRDCA4 / (_TotalDMFed * 1000)
        _Sugar_Ferm_perSugar = _TotalRDCA4 / (_TotalRDCA4 + _TotalRUCA4)


        'Calculate RDSG
        _RDSG = (tmp_TotalRDSG / (_TotalDMFed * 1000)) * 100

        'Calculate pH in the rumen and the number of hours less than 5.8
        _JALNENEX_pH = 6.05 + 0.044 * (_peNDFConc * 100) + -0.0006 * ((_peNDFConc * 100) ^ 2) + -0.017 * _RDSG + -0.016 * _TotalDMFed ' Fuentes et al. 20110526
        ' RDSG is the concentrate B1 degraded as a percent of DM × 1000; 3000 over 20 DM gives 15.
        ' pH 6.05 + 0.044 × peNDF% - 0.0006 × peNDF%² - 0.017 × RDSG - 0.016 × DM fed gives 6.2
        ' for 25, 15 and 20. Hours below 5.8 is a parabola: about 2.9 at pH 6.2 and 5.9 at 6.0,
        ' with a minimum near pH 6.58.
        _JALNENEX_pH_Hrs_Below_5_8 = 15.764 * _JALNENEX_pH ^ 2 - 207.3 * _JALNENEX_pH + 682.21

    End Sub


End Class

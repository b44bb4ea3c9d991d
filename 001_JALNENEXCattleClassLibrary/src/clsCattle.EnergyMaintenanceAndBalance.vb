' Works out a ruminant's daily maintenance energy need and then balances metabolizable energy (ME)
' supply against competing demands to get the milk and gain that energy and protein allow.
' EnergyMaintenance starts from basal need (metabolic weight times breed NEm). It adjusts for body
' condition, acclimation to the previous day's weather and activity, then applies cold or heat
' stress and converts the result to ME and feed for maintenance. Cattle and other species (whose
' types include sheep and goats) follow separate formulas chosen by Species. EnergyBalance reads
' _ME_Req and _Feed_for_Maintenance from EnergyMaintenance, so it must run afterwards, with
' _Growth, _Uterus, _MG, _Reserves and _GIT already current.
Partial Public Class clsCattle

#Region "  Declarations  "

#End Region

#Region "  Body Weight and Empty Body Weight  "

#End Region

#Region "  Energy and Protein - Animal  "

#End Region

#Region "  Energy Requirement - Animal  "

#End Region

#Region "  Cold Stress  "

#End Region

#Region "  Heat Stress  "

#End Region

#Region "   Energy Requirement - Animal (Final)  "

#End Region

#Region "  Energy Balance  "

#End Region

    ''' <summary>
    ''' Each stage stores its result in a field that the next stage reads, so the blocks must stay
    ''' in this order; the diet, weight, breed and weather fields must be set before the call.
    ''' </summary>
    Public Sub EnergyMaintenance()
        'coarse effective temperature index
        If _Temp < 20 Then
            ' Below 20 the index is pinned at 10 because it is only used when above 20. Example:
            ' at 25, RH 50, no wind or sun, the formula gives about 25.7.
            _CETI = 10
        Else
            _CETI = 27.88 - 0.456 * _Temp + 0.010754 * _Temp ^ 2 - 0.4905 * _RH + 0.00088 * _RH ^ 2 + 1.1507 * (0.2778 * _Wind) - 0.126447 * (0.2778 * _Wind) ^ 2 + 0.019876 * _Temp * _RH - 0.046313 * _Temp * (0.2778 * _Wind) + 0.4167 * _HrsInSun
        End If
        ' The same index for the previous day's weather feeds the acclimation adjustment below.
        If _Prev_Temp < 20 Then
            _PETI = 10
        Else
            _PETI = 27.88 - 0.456 * _Prev_Temp + 0.010754 * _Prev_Temp ^ 2 - 0.4905 * _Prev_RH + 0.00088 * _Prev_RH ^ 2 + 1.1507 * (0.2778 * _Prev_Wind) - 0.126447 * (0.2778 * _Prev_Wind) ^ 2 + 0.019876 * _Prev_Temp * _Prev_RH - 0.046313 * _Prev_Temp * (0.2778 * _Prev_Wind) + 0.4167 * _Prev_HrsInSun
        End If

        'basal requirement
        _Basal_NE_Req = _MetabolicBW * _Breed_NEm
        ' Only growing/finishing animals get a condition adjustment. BCS9 5 gives 0.8+0.2-1 = 0,
        ' BCS9 1 gives -0.2, and BCS9 9 gives +0.2.
        If _AnimalType = "Growing/Finishing" Then
            _Adjust_Body_Comp = 0.8 + (_BCS9 - 1) * 0.05 - 1
        Else
            _Adjust_Body_Comp = 0
        End If
        _Basal_NE_Req_BC_Adjusted = _MetabolicBW * ((_Adjust_Body_Comp + 1) * _Breed_NEm)

        ' Only animals with _Age of 3 or more get the acclimation and activity terms; younger
        ' animals fall to the plain basal value below.
        If _Age >= 3 Then
            If Species = "Cattle" Then
                If _Prev_Temp > 20 Then
                    ' This is a quadratic in the prior temperature, swapped for the prior index
                    ' above 20. At 10 it gives (88.426-7.85+1.16-77)/1000 ≈ 0.0047 extra; at 20 it
                    ' gives about 0.0004.
                    _Adjust_Prev_Temp = (88.426 - 0.785 * _PETI + 0.0116 * _PETI ^ 2 - 77) / 1000
                Else
                    _Adjust_Prev_Temp = (88.426 - 0.785 * _Prev_Temp + 0.0116 * _Prev_Temp ^ 2 - 77) / 1000
                End If
            ElseIf _Prev_Temp > 20 Then
                ' For non-cattle the need rises 0.91% per degree below 20; a prior index above 20
                ' makes this negative and lowers the need.
                _Adjust_Prev_Temp = 0.0091 * (20 - _PETI)
            Else
                _Adjust_Prev_Temp = 0.0091 * (20 - _Prev_Temp)
            End If
            ' The condition and temperature adjustments add as fractions of breed NEm rather than
            ' multiplying.
            _Basal_NE_Req_BC_Temp_Adjusted = _MetabolicBW * (_Breed_NEm * (1 + _Adjust_Body_Comp + _Adjust_Prev_Temp))

            'activity
            If Species = "Cattle" Then
                ' Standing and position-change costs apply to cattle only; flat and sloped
                ' distance costs apply to every species, each scaled by full body weight.
                _Adjust_Standing = _HrsStanding * _Coeff_Standing * _FBW / 1000
                _Adjust_Position_Changes = _NumPositionChanges * _Coeff_Position * _FBW / 1000
            Else
                _Adjust_Standing = 0
                _Adjust_Position_Changes = 0
            End If
            _Adjust_Flat_Dist = _FlatDistance / 1000 * _Coeff_Flat * _FBW / 1000
            _Adjust_Sloped_Dist = _SlopedDistance / 1000 * _Coeff_Slope * _FBW / 1000
            _Total_Activity_Energy = _Adjust_Standing + _Adjust_Position_Changes + _Adjust_Flat_Dist + _Adjust_Sloped_Dist
        Else
            ' Younger animals lose the body-condition adjustment too, not just temperature and
            ' activity.
            _Basal_NE_Req_BC_Temp_Adjusted = _MetabolicBW * _Breed_NEm
            _Total_Activity_Energy = 0
        End If

        _NE_Req_wo_Stress = _Basal_NE_Req_BC_Temp_Adjusted + _Total_Activity_Energy

        'ionophores
        If Species = "Cattle" Then
            ' The 1.12 factor applies only to cattle fed an additive other than "None" whose diet
            ' EE concentration is at most 0.04. It raises the effective NEm density by 12%,
            ' cutting feed needed.
            If _Additive = "None" Then
                _Ionophore_Factor = 1
            ElseIf _GIT.DietEEConc > 0.04 Then
                _Ionophore_Factor = 1
            Else
                _Ionophore_Factor = 1.12
            End If
        Else
            _Ionophore_Factor = 1
        End If

        ' The product is checked so a zero NEm concentration yields 0 instead of a division error.
        If _Ionophore_Factor * _Diet_NEm_Conc > 0 Then
            _No_Stress_Feed_For_Maint = _NE_Req_wo_Stress / (_Ionophore_Factor * _Diet_NEm_Conc)
        Else
            _No_Stress_Feed_For_Maint = 0
        End If

        'NE retained
        If Species = "Cattle" Then
            ' Pregnancy and lactation energy count as retained only for the listed types; this
            ' retained energy is used only to get heat production for cold stress.
            Select Case _AnimalType
                Case "Lactating Dairy Cow", "Lactating Beef Cow", "Dual Purpose"
                    _NE_Retained = _Growth.RE + _Uterus.NE_Req + _MG.NE_Req
                Case "Dry Cow", "Replacement Heifer"
                    _NE_Retained = _Growth.RE + _Uterus.NE_Req
                Case Else
                    _NE_Retained = _Growth.RE
            End Select
        Else
            Select Case _AnimalType
                Case "Lactating Sheep", "Lactating Goat"
                    _NE_Retained = _Growth.RE + _Uterus.NE_Req + _MG.NE_Req
                Case "Dry Sheep", "Dry Goat"
                    _NE_Retained = _Growth.RE + _Uterus.NE_Req
                Case Else
                    _NE_Retained = _Growth.RE
            End Select
        End If

        'cold stress
        If Species = "Cattle" Then
            ' Cattle surface area is 0.14·FBW^0.57; 500 gives about 4.84. Heat production is ME
            ' intake minus energy retained.
            _Surface_Area = 0.14 * _FBW ^ 0.57
            _Heat_Production = _Diet_MEng - _NE_Retained
            If _Surface_Area > 0 Then
                _Heat_Production_per_sq_m = _Heat_Production / _Surface_Area
            Else
                _Heat_Production_per_sq_m = 0
            End If
            _ExtInsul_Wind = 0.296 * _Wind
            _ExtInsul_HairDepth = 2.55 * _HairDepth
            ' Any coat string not matched, including a misspelling, falls to 0.2, the lowest
            ' insulation.
            Select Case _CoatCondition
                Case "Clean and Dry"
                    _ExtInsul_CoatCond = 1
                Case "Some Mud"
                    _ExtInsul_CoatCond = 0.8
                Case "Mud on Legs"
                    _ExtInsul_CoatCond = 0.6
                Case Else
                    _ExtInsul_CoatCond = 0.2
            End Select
            _ExtInsul_HideThickness = 0.6 + 0.2 * _Breed_HideThickness
            ' Example: no wind, hair depth 1, clean coat, hide thickness 2 gives (7.36+2.55)·1·1.0
            ' = 9.91.
            _Total_Ext_Insul = (7.36 - _ExtInsul_Wind + _ExtInsul_HairDepth) * _ExtInsul_CoatCond * _ExtInsul_HideThickness
            ' Tissue insulation is fixed for animals under 184 days and then rises with BCS9; an
            ' adult at BCS9 5 gets 5.25+3.75 = 9.0.
            Select Case _Age_Days
                Case Is < 31
                    _Tissue_Insul = 2.5
                Case Is < 184
                    _Tissue_Insul = 6.5
                Case Is < 364
                    _Tissue_Insul = 5.1875 + 0.3125 * _BCS9
                Case Else
                    _Tissue_Insul = 5.25 + 0.75 * _BCS9
            End Select
            _Total_Insul = _Total_Ext_Insul + _Tissue_Insul
            ' More insulation or more heat per square metre lowers the lower critical temperature
            ' below 39, so the animal tolerates colder air.
            _LCT = 39 - _Total_Insul * (_Heat_Production_per_sq_m * 0.85)
        Else
            ' Non-cattle surface area uses 96% of full weight raised to 0.66.
            _Surface_Area = 0.09 * (0.96 * _FBW) ^ 0.66
            _Heat_Production = _Diet_MEng - _NE_Retained
            If _Surface_Area > 0 Then
                _Heat_Production_per_sq_m = _Heat_Production / _Surface_Area
            Else
                _Heat_Production_per_sq_m = 0
            End If
            Dim Coat_Factor As Single
            ' A deeper coat lowers Coat_Factor below 1, which makes Log10(1/Coat_Factor) positive.
            ' Younger animals use 50 instead of 120, so the same depth lowers the factor more.
            If _Age < 12 Then
                Coat_Factor = 50 / (50 + _HairDepth)
            Else
                Coat_Factor = 120 / (120 + _HairDepth)
            End If
            ' The cattle-only insulation parts are zeroed so the fields do not keep values from an
            ' earlier cattle calculation.
            _ExtInsul_Wind = 0
            _ExtInsul_HairDepth = 0
            _ExtInsul_CoatCond = 1
            _ExtInsul_HideThickness = 0
            _Total_Ext_Insul = Coat_Factor * (4.184 / (0.481 + 0.326 * Math.Sqrt(_Wind)) + 4.184 * (_Breed_r * Math.Log10(1 / Coat_Factor)) * (_Breed_z - 0.017 * Math.Sqrt(_Wind)))
            _Tissue_Insul = 5.4392
            ' Rain on the coat can cut external insulation by up to 30%; with zero rainfall the
            ' wetting multiplier is 1.
            _Total_Insul = _Tissue_Insul + (1 - 0.3 * (1 - Math.Exp(-1.5 * Rainfall / _HairDepth))) * _Total_Ext_Insul
            Dim Insul_Coeff As Single = 0.3107
            ' Unlike the cattle formula, this uses total heat production divided by area inside
            ' the product, plus a coat term.
            _LCT = 39 + (Insul_Coeff * _Total_Ext_Insul - _Heat_Production * _Total_Insul / _Surface_Area)
        End If

        If Species = "Cattle" Then
            ' Cold-stress ME is the heat lost through the insulation below the critical
            ' temperature. Area 4.84, LCT 0, air −10 and insulation 18.91 give about 2.56.
            If _Temp < _LCT And _Total_Insul > 0 Then
                _Cold_Stress_ME_Req = _Surface_Area * (_LCT - _Temp) / _Total_Insul
            Else
                _Cold_Stress_ME_Req = 0
            End If
        ElseIf _Surface_Area * (_LCT - _Temp) * 0.644 / _Total_Insul < 0 Then
            _Cold_Stress_ME_Req = 0
        Else
            _Cold_Stress_ME_Req = _Surface_Area * (_LCT - _Temp) * 0.644 / _Total_Insul / 0.644
        End If

        ' Adult cattle convert cold ME to NE with km taken from the diet's NEm/ME ratio. Younger
        ' animals use a fixed km and a percentage increase: under 2 at 0° the need is multiplied
        ' by 1.4656, and age 2 at 5° by about 1.036.
        If Species = "Cattle" Then
            If _Age >= 3 Then
                If _Diet_MEng_Conc > 0 Then
                    _km = _Diet_NEm_Conc / _Diet_MEng_Conc
                Else
                    _km = 0
                End If
                _Cold_Stress_NE_Req = _Cold_Stress_ME_Req * _km
                _NE_Req_Cold_Stress = _NE_Req_wo_Stress + _Cold_Stress_NE_Req
            ElseIf _Age >= 2 Then
                _km = 0.775
                If _Temp <= 5 Then
                    _NE_Req_Cold_Stress = _NE_Req_wo_Stress * (0.179 - 0.0287 * _Temp + 1)
                Else
                    _NE_Req_Cold_Stress = _NE_Req_wo_Stress
                End If
            Else
                _km = 0.85
                If _Temp <= 14 Then
                    _NE_Req_Cold_Stress = _NE_Req_wo_Stress * (0.4656 - 0.0282 * _Temp + 1)
                Else
                    _NE_Req_Cold_Stress = _NE_Req_wo_Stress
                End If
            End If
        Else
            ' Non-cattle use km 0.644, which is also the divisor used later to get ME.
            _km = 0.644
            _Cold_Stress_NE_Req = _Cold_Stress_ME_Req * _km
            _NE_Req_Cold_Stress = _NE_Req_wo_Stress + _Cold_Stress_NE_Req
        End If

        'heat stress
        If Species = "Cattle" Then
            If _Age >= 3 Then
                If _CETI > 20 Then
                    _Bos_Taurus_HS_Adjust = 1.09857 - 0.01343 * _CETI + 0.000457 * _CETI ^ 2
                Else
                    _Bos_Taurus_HS_Adjust = 1
                End If
                ' Breeds with NEm under 0.069 use the panting adjustment; other adults use the
                ' CETI quadratic. A CETI of about 25.7 gives about 1.055.
                If _Breed_NEm < 0.069 Then
                    If _Panting = "None" Then
                        _Bos_Indicus_HS_Adjust = 1
                    ElseIf _Panting = "Rapid Shallow" Then
                        _Bos_Indicus_HS_Adjust = 1.07
                    Else
                        _Bos_Indicus_HS_Adjust = 1.08
                    End If
                Else
                    _Bos_Indicus_HS_Adjust = 1
                End If
                If _Breed_NEm < 0.069 Then
                    _Heat_Stress_NE_Req_Factor = _Bos_Indicus_HS_Adjust
                Else
                    _Heat_Stress_NE_Req_Factor = _Bos_Taurus_HS_Adjust
                End If
                _NE_Req_Heat_Stress = _NE_Req_wo_Stress * _Heat_Stress_NE_Req_Factor
            ElseIf _Age < 2 Then
                If _Temp >= 15 Then
                    _NE_Req_Heat_Stress = _NE_Req_wo_Stress * (0.0987 - 0.0134 * _Temp + 0.0005 * _Temp ^ 2 + 1)
                Else
                    _NE_Req_Heat_Stress = _NE_Req_wo_Stress
                End If
            ElseIf _Temp >= 19 Then
                _NE_Req_Heat_Stress = _NE_Req_wo_Stress * (0.0654 - 0.0113 * _Temp + 0.0004 * _Temp ^ 2 + 1)
            Else
                _NE_Req_Heat_Stress = _NE_Req_wo_Stress
            End If
        Else
            ' Non-cattle have no heat stress; this 0 is never chosen below because their final
            ' need is always the cold value.
            _NE_Req_Heat_Stress = 0
        End If

        'final requirement
        If Species = "Cattle" Then
            ' Adults take heat stress when CETI exceeds 20, otherwise the larger of the unstressed
            ' and cold values. Younger cattle switch at 15°; below their own thresholds each
            ' stress value equals the unstressed one.
            If _Age >= 3 Then
                If _CETI > 20 Then
                    _NE_Req = _NE_Req_Heat_Stress
                Else
                    _NE_Req = Math.Max(_NE_Req_wo_Stress, _NE_Req_Cold_Stress)
                End If
            ElseIf _Temp < 15 Then
                _NE_Req = _NE_Req_Cold_Stress
            Else
                _NE_Req = _NE_Req_Heat_Stress
            End If
        Else
            _NE_Req = _NE_Req_Cold_Stress
        End If

        If Species = "Cattle" Then
            ' ME comes from NE divided by km; urea cost is already in ME terms, so it is added
            ' after conversion and multiplied by km when folded into feed.
            If _km > 0 Then
                _ME_Req_wo_Urea_Cost = _NE_Req / _km
            Else
                _ME_Req_wo_Urea_Cost = 0
            End If
            _ME_Req = _ME_Req_wo_Urea_Cost + _Urea_Cost
            ' Lactating dairy cows use the diet's NEl density, and every other type uses NEm
            ' density, each scaled by the ionophore factor.
            If _AnimalType = "Lactating Dairy Cow" Then
                If _Diet_NEl_Conc * _Ionophore_Factor > 0 Then
                    _Feed_for_Maintenance = (_NE_Req + _Urea_Cost * _km) / (_Diet_NEl_Conc * _Ionophore_Factor)
                Else
                    _Feed_for_Maintenance = 0
                End If
            Else
                If _Diet_NEm_Conc * _Ionophore_Factor > 0 Then
                    _Feed_for_Maintenance = (_NE_Req + _Urea_Cost * _km) / (_Diet_NEm_Conc * _Ionophore_Factor)
                Else
                    _Feed_for_Maintenance = 0
                End If
            End If
        Else
            ' Non-cattle skip the km guard because km is fixed at 0.644. The ionophore factor is 1
            ' for them, so it is omitted, and lactation is found by substring.
            _ME_Req = _NE_Req / _km
            If _AnimalType.Contains("Lactating") Then
                If _Diet_NEl_Conc > 0 Then
                    _Feed_for_Maintenance = (_NE_Req + _Urea_Cost * _km) / _Diet_NEl_Conc
                Else
                    _Feed_for_Maintenance = 0
                End If
            Else
                If _Diet_NEm_Conc > 0 Then
                    _Feed_for_Maintenance = (_NE_Req + _Urea_Cost * _km) / _Diet_NEm_Conc
                Else
                    _Feed_for_Maintenance = 0
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' This needs EnergyMaintenance to have run first, and the MP supply and requirement fields
    ''' must already be filled.
    ''' </summary>
    Public Sub EnergyBalance()
        ' A negative BCS9_Diff adds reserve energy to supply, a positive one adds it to
        ' requirements below, and zero does neither.
        If _Reserves.BCS9_Diff < 0 Then
            _MEng_Total_Supply = _Diet_MEng + _Reserves.Target_BCS_Loss_Energy_Diff_PerDay
        Else
            _MEng_Total_Supply = _Diet_MEng
        End If

        _MEng_Maint_Req = _ME_Req
        _MEng_Preg_Req = _Uterus.MEng_Req
        _MEng_Lact_Req = _MG.MEng_Req
        _MEng_Growth_Req = _Growth.MEng_Req
        If _Reserves.BCS9_Diff > 0 Then
            _MEng_Des_Reserves_Req = _Reserves.Target_BCS_Gain_Energy_Diff_PerDay
        Else
            _MEng_Des_Reserves_Req = 0
        End If
        _MEng_Total_Req = _MEng_Maint_Req + _MEng_Preg_Req + _MEng_Lact_Req + _MEng_Growth_Req + _MEng_Des_Reserves_Req
        _MEng_Total_Bal = _MEng_Total_Supply - _MEng_Total_Req

        ' Energy cascades by priority: maintenance, then pregnancy, lactation, growth. Supply 100
        ' with needs 50, 10, 30 and 20 leaves balances 50, 40, 10 and −10, so reserves must cover
        ' 10.
        _MEng_Maint_Supply = _MEng_Total_Supply
        _MEng_Maint_Bal = _MEng_Maint_Supply - _MEng_Maint_Req
        _MEng_Preg_Supply = _MEng_Maint_Bal
        _MEng_Preg_Bal = _MEng_Preg_Supply - _MEng_Preg_Req
        _MEng_Lact_Supply = _MEng_Preg_Bal
        _MEng_Lact_Bal = _MEng_Lact_Supply - _MEng_Lact_Req
        _MEng_Growth_Supply = _MEng_Lact_Bal
        _MEng_Growth_Bal = _MEng_Growth_Supply - _MEng_Growth_Req
        ' A growth shortfall becomes the reserves requirement; a surplus passes through as the
        ' reserves balance.
        If _MEng_Growth_Bal <= 0 Then
            _MEng_Reserves_Req = Math.Abs(_MEng_Growth_Bal)
            _MEng_Reserves_Bal = _MEng_Growth_Bal
        Else
            _MEng_Reserves_Req = 0
            _MEng_Reserves_Bal = _MEng_Growth_Bal - _MEng_Reserves_Req
        End If

        ' Milk is scaled by the ME left after non-lactation needs over lactation ME need; yield
        ' 30, need 60 and 45 left give 22.5. The wo_Reserves value uses diet ME and ignores
        ' reserve targets.
        If MG.MEng_Req > 0 Then
            _ME_AllowableMilk = MG.MilkProduction / MG.MEng_Req * (_MEng_Total_Supply - _MEng_Maint_Req - _MEng_Preg_Req - _MEng_Growth_Req - _MEng_Des_Reserves_Req)
            _ME_AllowableECM = MG.Energy_Corrected_Milk / MG.MEng_Req * (_MEng_Total_Supply - _MEng_Maint_Req - _MEng_Preg_Req - _MEng_Growth_Req - _MEng_Des_Reserves_Req)
            _ME_AllowableMilk_wo_Reserves = MG.MilkProduction / MG.MEng_Req * (_Diet_MEng - _MEng_Maint_Req - _MEng_Preg_Req - _MEng_Growth_Req)
        Else
            _ME_AllowableMilk = 0
            _ME_AllowableECM = 0
            _ME_AllowableMilk_wo_Reserves = 0
        End If

        Dim Retained_Energy As Single
        Dim Is_Dairy As Boolean
        If Species = "Cattle" Then
            If _BreedType = "Dairy" Then
                Is_Dairy = True
            Else
                Is_Dairy = False
            End If
        Else
            Is_Dairy = False
        End If

        Dim Transition_NE As Single
        If Is_Dairy Then
            ' And binds tighter than Or, so this is DaysPreg > 259 Or (0 < DaysSinceCalving < 21).
            If _DaysPreg > 259 Or _DaysSinceCalving > 0 And _DaysSinceCalving < 21 Then
                Transition_NE = 1
            Else
                Transition_NE = 0
            End If
        Else
            Transition_NE = 0
        End If

        Dim NEg_Efficiency As Single
        If _GIT.ME_Conc > 0 Then
            NEg_Efficiency = _GIT.NEg_Conc / _GIT.ME_Conc
        Else
            NEg_Efficiency = 0
        End If

        'allowable gain from energy
        If Species = "Cattle" Then
            If Not Has_Calf_Liquid_Feed Then
                ' Dry matter left for gain is what remains after maintenance feed and the feed
                ' equivalents of pregnancy, lactation and transition energy.
                Dim Feed_for_Gain As Single = _Ration.TotalDMFed - _Feed_for_Maintenance - _Uterus.NE_Req / 0.133 / _GIT.ME_Conc - _MG.NE_Req / _GIT.NEl_Conc - Transition_NE / NEg_Efficiency
                If Feed_for_Gain > 0 Then
                    ' Below 115 kg-equivalent SBW, gain follows the ME left after lactation.
                    ' Otherwise the empirical equation applies: feed 5 at NEg 1.2 and SBW 400 give
                    ' about 1.19.
                    If _EquivSBW < 115 Then
                        _ME_AllowableGain = _MEng_Lact_Bal * (_ADG / _Growth.MEng_Req)
                    Else
                        _ME_AllowableGain = 13.91 * (Feed_for_Gain * _GIT.NEg_Conc) ^ 0.9116 * _EquivSBW ^ (-0.6837)
                    End If
                Else
                    _ME_AllowableGain = 0
                End If
                _ME_AllowableGain_w_Conceptus = _ME_AllowableGain + _Uterus.ADG / 1000
            Else
                ' Liquid-fed calves scale target ADG by growth ME supply over requirement;
                ' non-cattle do the same at 421.
                _ME_AllowableGain = _ADG / _MEng_Growth_Req * _MEng_Growth_Supply
                _ME_AllowableGain_w_Conceptus = 0
            End If
        Else
            _ME_AllowableGain = _ADG / _MEng_Growth_Req * _MEng_Growth_Supply
            _ME_AllowableGain_w_Conceptus = 0
        End If

        'allowable gain from protein
        If _EquivEBW >= 0 And _EBG >= 0 Then
            Retained_Energy = 0.0635 * _EquivEBW ^ 0.75 * (_ME_AllowableGain * 0.956) ^ 1.097
        Else
            Retained_Energy = 0
        End If

        Dim NP_Gain As Single
        If _ME_AllowableGain > 0 Then
            ' Net protein per unit gain falls as energy density of gain rises: 268 − 29.4·RE/gain.
            NP_Gain = _ME_AllowableGain * (268 - 29.4 * (Retained_Energy / _ME_AllowableGain))
        Else
            NP_Gain = 0
        End If

        Dim Transition_MP As Single
        If Is_Dairy Then
            If _DaysPreg > 259 Or _DaysSinceCalving > 0 And _DaysSinceCalving < 21 Then
                Transition_MP = 80
            Else
                Transition_MP = 0
            End If
        Else
            Transition_MP = 0
        End If

        Dim Total_NP As Single = NP_Gain + Transition_MP

        Dim MP_Efficiency As Single
        ' Efficiency falls 0.00114 per unit of SBW and is held at 0.28908 above 478, which is the
        ' line's own value at 478, so there is no jump.
        If _EquivSBW > 478 Then
            MP_Efficiency = 0.28908
        Else
            MP_Efficiency = 0.834 - _EquivSBW * 0.00114
        End If

        Dim MP_Gain_Req As Single
        If MP_Efficiency > 0 Then
            MP_Gain_Req = Total_NP / MP_Efficiency
        Else
            MP_Gain_Req = 0
        End If

        If Species = "Cattle" Then
            If Not Has_Calf_Liquid_Feed Then
                If MP_Gain_Req > 0 Then
                    ' Spare MP after maintenance, lactation, pregnancy and transition is scaled by
                    ' energy-allowed gain per MP needed; the two /1000 cancel. Spare 300, gain 1.0
                    ' and need 400 give 0.75. Negatives are clamped to 0.
                    _MP_AllowableGain = (_MP_Total_Supply - _MP_Maint_Req - _MP_Lact_Req - _MP_Preg_Req - Transition_MP / MP_Efficiency) / 1000 * (_ME_AllowableGain / (MP_Gain_Req / 1000))
                Else
                    _MP_AllowableGain = 0
                End If
                If _MP_AllowableGain < 0 Then
                    _MP_AllowableGain = 0
                End If
                _MP_AllowableGain_w_Conceptus = _MP_AllowableGain + _Uterus.ADG / 1000
            Else
                _MP_AllowableGain = _ADG / _MP_Growth_Req * _MP_Growth_Supply
                If _MP_AllowableGain < 0 Then
                    _MP_AllowableGain = 0
                End If
                _MP_AllowableGain_w_Conceptus = 0
            End If
        Else
            ' The non-cattle branch repeats the cattle protein calculation.
            If Not Has_Calf_Liquid_Feed Then
                If MP_Gain_Req > 0 Then
                    _MP_AllowableGain = (_MP_Total_Supply - _MP_Maint_Req - _MP_Lact_Req - _MP_Preg_Req - Transition_MP / MP_Efficiency) / 1000 * (_ME_AllowableGain / (MP_Gain_Req / 1000))
                Else
                    _MP_AllowableGain = 0
                End If
                If _MP_AllowableGain < 0 Then
                    _MP_AllowableGain = 0
                End If
                _MP_AllowableGain_w_Conceptus = _MP_AllowableGain + _Uterus.ADG / 1000
            Else
                _MP_AllowableGain = _ADG / _MP_Growth_Req * _MP_Growth_Supply
                If _MP_AllowableGain < 0 Then
                    _MP_AllowableGain = 0
                End If
                _MP_AllowableGain_w_Conceptus = 0
            End If
        End If
    End Sub

End Class

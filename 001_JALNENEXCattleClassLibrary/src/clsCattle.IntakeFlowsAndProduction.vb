Option Strict Off
Option Explicit On

Partial Public Class clsCattle

#Region "METHODS AND FUNCTIONS"

    ''' <summary>
    ''' Every cattle equation is evaluated on each call and one is then chosen, so all the
    ''' _PredDMI_* fields are refreshed. _GIT.NEm_Conc and MG.Fat_Corrected_Milk are read, so they
    ''' must already hold current values.
    ''' </summary>
    Public Sub PredictedDryMatterIntake()
        ' COMMENTS: This calculates the predicted DMI (kg/d).

        Select Case Species
            Case Is = "Cattle"
                ' SPECIES-SPECIFIC EQUATIONS
                '                   Predicted DMI (kg/d) = Quadratic equations.
                ' REFERENCES:       Derived from multiple sources and reviews.

                ' LOCALS:           SBW_for_DMI = Shrunk body weight used for DMI, including uterine contents if not weighed (kg).
                '                   FBW_for_DMI = Full body weight used for DMI, including uterine contents if not weighed (kg).

                Dim SBW_for_DMI As Single
                Dim FBW_for_DMI As Single

                Dim int_Days_Preg As Integer
                int_Days_Preg = _DaysPreg

                ' Capping at 280 keeps every (int_Days_Preg - 280) exponent at zero or below, so
                ' late-gestation equations stop falling once the term is reached. Later code that
                ' reads _DaysPreg directly still sees the uncapped value.
                If int_Days_Preg > 280 Then
                    int_Days_Preg = 280
                End If

                ' Only unweighed dry cows and replacement heifers have conceptus weight
                ' (_Uterus.CW) added. All other animals use their recorded weights.
                If (_AnimalType = "Dry Cow") Or (_AnimalType = "Replacement Heifer") Then
                    If _Scale_Weight = False Then 'If the animal wasn't weighed, use the ideal weights which includes cw
                        SBW_for_DMI = _SBW + _Uterus.CW
                        FBW_for_DMI = _FBW + _Uterus.CW
                    Else 'otherwise use the observed weights whether from shrunk or unshrunk scales
                        SBW_for_DMI = _SBW
                        FBW_for_DMI = _FBW
                    End If
                Else
                    SBW_for_DMI = _SBW
                    FBW_for_DMI = _FBW
                End If

                ' COMMENTS:         Calculate the DMI adjustment for cold temperatures. Only matters if <= 20C outside.
                ' REFERENCES:       NAHMS (2008). NAHMS (2014). Hill and Wellington (2018).

                If _Temp <= 20.0! Then
                    ' Example of the quadratic below 13 C: 0 C gives 1.0433 and 10 C gives 1.0093.
                    If _Temp < -20 Then
                        _PredDMI_LT_20_Factor = 1.16
                    ElseIf _Temp < 13.0! Then
                        ' Storm exposure removes the cold-weather increase, leaving the factor at
                        ' 1.
                        If _StormExposure Then
                            _PredDMI_LT_20_Factor = 1
                        Else
                            _PredDMI_LT_20_Factor = 1.0433 - 0.0044 * _Temp + 0.0001 * _Temp ^ 2 '  Literature eqn based on NAHMS (2008)
                        End If
                    Else
                        _PredDMI_LT_20_Factor = 1
                    End If

                    'Heat factors are irrelevant if temps <= 20
                    _PredDMI_GT_20_w_NightCooling_Factor = 1
                    _PredDMI_GT_20_wo_NightCooling_Factor = 1
                Else

                    _PredDMI_LT_20_Factor = 1 'Set the cold component factor to be ineffective
                    'MinNightTemp in Celsius
                    If _MinNightTemp > 20 Then
                        'If night temps never cool, then:
                        _PredDMI_GT_20_wo_NightCooling_Factor = (119.62 - 0.9708 * _CETI) / 100
                        _PredDMI_GT_20_w_NightCooling_Factor = 1
                    Else
                        'With night cooling, 75% of the heat stress depression is recovered.
                        _PredDMI_GT_20_wo_NightCooling_Factor = 1
                        ' Only one of the two heat factors ever differs from 1, and every
                        ' corrected equation multiplies both, so exactly one heat effect applies.
                        ' Example: CETI 30 gives 0.905 with no night cooling, or 0.905 + 0.75 *
                        ' 0.095 = 0.976 with night cooling.
                        _PredDMI_GT_20_w_NightCooling_Factor = ((1 - ((119.62 - 0.9708 * _CETI) / 100)) * 0.75) + ((119.62 - 0.9708 * _CETI) / 100)
                    End If
                End If

                'Mud depth reduces DMI by 1% per unit of depth.
                _PredDMI_MudDepth_Factor = 1 - (0.01 * _MudDepth)

                ' COMMENTS:         Calculate the impact of age on DMI.
                ' REFERENCES:       NAHMS (2014).

                If _Age < 12.0! Then
                    _PredDMI_Age_Factor = 0.1128
                Else
                    _PredDMI_Age_Factor = 0.0869
                End If


                ' COMMENTS:         Changes in dietary NE will alter DMI slightly.
                ' LOCALS:           PredDMI_NE_Factor = NEm concentration effect on DMI estimate

                If _GIT.NEm_Conc <= 1.0! Then 'No NEm_Conc effect on DMI estimate
                    ' Keeps the divisor in the base equations at 1 or more. Concentrations at or
                    ' below 1 leave the base unscaled.
                    _PredDMI_NE_Factor = 1
                Else
                    _PredDMI_NE_Factor = _GIT.NEm_Conc
                End If

                ' COMMENTS:         Lag factor reducing lactation DMI in early lactation.
                ' LOCALS:           Lact_Dairy_Lag_Factor = multiplier to use in dairy lag component models.

                _PredDMI_Lact_Dairy_Lag_Factor = 1 - Math.Exp(-0.32119999999999993 * (_WOL + 2.36))

                'Breed coefficients
                Select Case _BreedType
                    Case Is = "Dairy"
                        _PredDMI_Breed_Factor = 1.08
                    Case Is = "Beef"
                        _PredDMI_Breed_Factor = 1.00
                    Case Else
                        _PredDMI_Breed_Factor = 1.04
                End Select

                'Body fatness effect on DMI.
                _PredDMI_BodyFat_Factor = 0.7714 + 0.00196 * _EquivSBW - 0.00000371 * _EquivSBW ^ 2

                'Implant and Ionophore Adjustments
                Select Case _Additive
                    ' An _Additive value other than these three leaves _PredDMI_Implant_Factor at
                    ' whatever it held from an earlier call.
                    Case "None"
                        _PredDMI_Implant_Factor = 0.94
                    Case "Ionophore"
                        _PredDMI_Implant_Factor = 0.96
                    Case "Ionophore + Implant"
                        _PredDMI_Implant_Factor = 1
                End Select

                _PredDMI_Feedlot_Factor = _PredDMI_Breed_Factor * _PredDMI_BodyFat_Factor * _PredDMI_Implant_Factor

                _PredDMI_BeefHeifers_LT_210_Base = (SBW_for_DMI ^ 0.75) * ((0.2435 * _GIT.NEm_Conc) - (0.0466 * (_GIT.NEm_Conc ^ 2)) - _PredDMI_Age_Factor) / _PredDMI_NE_Factor

                ' The breed, body fat and implant product (_PredDMI_Feedlot_Factor) is applied
                ' only to growing/finishing animals.
                If _AnimalType = "Growing/Finishing" Then 'Apply the feedlot adjustments to growing/finishing animals
                    _PredDMI_BeefHeifers_LT_210_Corrected = _PredDMI_BeefHeifers_LT_210_Base * _PredDMI_LT_20_Factor * _PredDMI_GT_20_wo_NightCooling_Factor * _PredDMI_GT_20_w_NightCooling_Factor * _PredDMI_MudDepth_Factor * _PredDMI_Feedlot_Factor
                Else
                    _PredDMI_BeefHeifers_LT_210_Corrected = _PredDMI_BeefHeifers_LT_210_Base * _PredDMI_LT_20_Factor * _PredDMI_GT_20_wo_NightCooling_Factor * _PredDMI_GT_20_w_NightCooling_Factor * _PredDMI_MudDepth_Factor 'Otherwise, don't apply the growing/finishing feedlot adjustments
                End If


                If int_Days_Preg < 210 Then
                    _PredDMI_BeefHeifers_GT_210_Base = _PredDMI_BeefHeifers_LT_210_Base
                ElseIf _Misc_Settings.Contains("TPT") = False Then
                    ' Between 210 and 258 days, (210 - d) is negative, so intake falls 0.25% per
                    ' day. Example: d = 250 gives a multiplier of 0.90.
                    If int_Days_Preg < 259 Then
                        ' The late-gestation equation gives about 1.71% of FBW at 259 days and
                        ' (1.71 - 0.69) = 1.02% at 280 days.
                        _PredDMI_BeefHeifers_GT_210_Base = _PredDMI_BeefHeifers_LT_210_Base * (1 + (210 - int_Days_Preg) * 0.0025)
                    Else
                        'Late gestation uses the NRC (2000) equation.
                        _PredDMI_BeefHeifers_GT_210_Base = ((1.71 - 0.69 * Math.Exp(0.35 * (int_Days_Preg - 280))) / 100) * FBW_for_DMI 'chosen over "SBW_for_DMI" b/c FBW includes predicted fetal and other conceptus tissue mass growth.
                    End If
                Else
                    ' With "TPT" set, the linear reduction runs all the way to the 280-day cap. At
                    ' 280 days the multiplier is 1 - 70 * 0.0025 = 0.825.
                    _PredDMI_BeefHeifers_GT_210_Base = _PredDMI_BeefHeifers_LT_210_Base * (1 + (210 - int_Days_Preg) * 0.0025)
                End If

                _PredDMI_BeefHeifers_GT_210_Corrected = _PredDMI_BeefHeifers_GT_210_Base * _PredDMI_LT_20_Factor * _PredDMI_GT_20_wo_NightCooling_Factor * _PredDMI_GT_20_w_NightCooling_Factor * _PredDMI_MudDepth_Factor

                ' LOCALS:          PredDMI_BeefCows_1stThird_Base = DMIs for Beef Cows during the first third of gestation.

                _PredDMI_BeefCows_1stThird_Base = (SBW_for_DMI ^ 0.75) * ((0.04997 * (_GIT.NEm_Conc ^ 2)) + 0.0384) / _PredDMI_NE_Factor
                ' The 0.2 kg DM per unit of milk is added after the weather and mud factors, so
                ' the milk term is not scaled by them.
                _PredDMI_BeefCows_1stThird_Corrected = _PredDMI_BeefCows_1stThird_Base * _PredDMI_LT_20_Factor * _PredDMI_GT_20_wo_NightCooling_Factor * _PredDMI_GT_20_w_NightCooling_Factor * _PredDMI_MudDepth_Factor + (0.2 * _MilkProduction)

                ' LOCALS:           PredDMI_BeefCows_2ndThird_Base = DMIs for Beef Cows after the first third of gestation.
                ' REFERENCES:       NRC (2000).

                _PredDMI_BeefCows_2ndThird_Base = (SBW_for_DMI ^ 0.75) * ((0.04997 * (_GIT.NEm_Conc ^ 2)) + 0.04631) / _PredDMI_NE_Factor
                _PredDMI_BeefCows_2ndThird_Corrected = _PredDMI_BeefCows_2ndThird_Base * _PredDMI_LT_20_Factor * _PredDMI_GT_20_wo_NightCooling_Factor * _PredDMI_GT_20_w_NightCooling_Factor * _PredDMI_MudDepth_Factor + (0.2 * _MilkProduction)

                'following the logic of the beef heifer equations above.
                _PredDMI_DairyHeifers_LT_210_Base = (SBW_for_DMI ^ 0.75) * ((0.2435 * _GIT.NEm_Conc) - 0.0466 * (_GIT.NEm_Conc ^ 2) - _PredDMI_Age_Factor) / _PredDMI_NE_Factor
                _PredDMI_DairyHeifers_LT_210_Corrected = _PredDMI_DairyHeifers_LT_210_Base * _PredDMI_LT_20_Factor * _PredDMI_GT_20_wo_NightCooling_Factor * _PredDMI_GT_20_w_NightCooling_Factor * _PredDMI_MudDepth_Factor

                If int_Days_Preg < 210 Then
                    _PredDMI_DairyHeifers_GT_210_Base = _PredDMI_DairyHeifers_LT_210_Base
                ElseIf _Misc_Settings.Contains("TPT") = False Then
                    If int_Days_Preg < 259 Then
                        _PredDMI_DairyHeifers_GT_210_Base = _PredDMI_DairyHeifers_LT_210_Base * (1 + (210 - int_Days_Preg) * 0.0025)
                    Else
                        'Late gestation uses the NRC (2000) equation.
                        _PredDMI_DairyHeifers_GT_210_Base = ((1.71 - 0.69 * Math.Exp(0.35 * (int_Days_Preg - 280))) / 100) * FBW_for_DMI 'chosen over "SBW_for_DMI" b/c FBW includes predicted fetal and other conceptus tissue mass growth.
                    End If
                Else
                    _PredDMI_DairyHeifers_GT_210_Base = _PredDMI_DairyHeifers_LT_210_Base * (1 + (210 - int_Days_Preg) * 0.0025)
                End If

                _PredDMI_DairyHeifers_GT_210_Corrected = _PredDMI_DairyHeifers_GT_210_Base * _PredDMI_LT_20_Factor * _PredDMI_GT_20_wo_NightCooling_Factor * _PredDMI_GT_20_w_NightCooling_Factor * _PredDMI_MudDepth_Factor

                _PredDMI_LactDairy_Base = 0.0185 * FBW_for_DMI + 0.305 * MG.Fat_Corrected_Milk
                ' This uses _FBW rather than FBW_for_DMI, so no conceptus weight is added to the
                ' NRC estimate.
                _PredDMI_LactDairy_NRC_Base = ((_FBW ^ 0.75) * 0.0968 + 0.372 * MG.Fat_Corrected_Milk - 0.293) * _PredDMI_Lact_Dairy_Lag_Factor

                ' The lag factor is about 0.53 at week 0 (1 - e^(-0.3212 * 2.36)) and about 0.98
                ' by week 10.
                _PredDMI_LactDairy_Corrected = _PredDMI_LactDairy_Base * _PredDMI_Lact_Dairy_Lag_Factor * _PredDMI_LT_20_Factor * _PredDMI_GT_20_wo_NightCooling_Factor * _PredDMI_GT_20_w_NightCooling_Factor * _PredDMI_MudDepth_Factor
                _PredDMI_LactDairy_NRC_Corrected = _PredDMI_LactDairy_NRC_Base * _PredDMI_LT_20_Factor * _PredDMI_GT_20_wo_NightCooling_Factor * _PredDMI_GT_20_w_NightCooling_Factor * _PredDMI_MudDepth_Factor

                'Dry cow equation based on NRC (2000).
                _PredDMI_LactDry_Base = ((1.97 - 0.75 * Math.Exp(0.16 * (int_Days_Preg - 280))) / 100) * FBW_for_DMI 'chosen over "SBW_for_DMI" b/c FBW includes predicted fetal and other conceptus tissue mass growth.

                ' The dry-cow base is 1.97 - 0.75 * e^(0.16 * (d - 280)) percent of FBW. At 280
                ' days this is 1.22%, so a 700 kg cow gets 8.54 kg before the weather factors.
                _PredDMI_LactDry_Corrected = _PredDMI_LactDry_Base * _PredDMI_LT_20_Factor * _PredDMI_GT_20_wo_NightCooling_Factor * _PredDMI_GT_20_w_NightCooling_Factor * _PredDMI_MudDepth_Factor

                _PredDMI_LactCross_Base = (FBW_for_DMI ^ 0.75) * (0.1462 * _GIT.NEm_Conc - 0.0517 * (_GIT.NEm_Conc ^ 2) - 0.0074) + (0.305 * MG.Fat_Corrected_Milk)

                'Dairy cross breed update: the base formula under-predicts high producing crossbred animals,
                'so a 1.7 kg offset is added above 15 kg milk.
                If MG.MilkProduction > 15 Then
                    _PredDMI_LactCross_Corrected = _PredDMI_LactCross_Base + 1.7
                Else
                    _PredDMI_LactCross_Corrected = _PredDMI_LactCross_Base
                End If


                'Determine which equation to use
                If _BreedType = "Dairy" Then
                    If _AnimalType = "Lactating Dairy Cow" Then
                        _PredDMI = _PredDMI_LactDairy_Corrected
                    ElseIf _AnimalType = "Dry Cow" Then
                        _PredDMI = _PredDMI_LactDry_Corrected
                    ElseIf _AnimalType = "Growing/Finishing" Then
                        _PredDMI = _PredDMI_BeefHeifers_LT_210_Corrected
                    ElseIf int_Days_Preg < 210 Then
                        _PredDMI = _PredDMI_DairyHeifers_LT_210_Corrected
                    Else
                        _PredDMI = _PredDMI_DairyHeifers_GT_210_Corrected
                    End If
                ElseIf (_BreedType = "Dairy x Beef") And (_AnimalType = "Dual Purpose") Then
                    _PredDMI = _PredDMI_LactCross_Corrected

                ElseIf (_AnimalType = "Lactating Beef Cow") And (int_Days_Preg < 90) Then
                    _PredDMI = _PredDMI_BeefCows_1stThird_Corrected
                ElseIf (int_Days_Preg >= 90) And ((_AnimalType = "Lactating Beef Cow") Or (_AnimalType = "Dry Cow")) Then
                    _PredDMI = _PredDMI_BeefCows_2ndThird_Corrected
                ElseIf _AnimalType = "Growing/Finishing" Then
                    _PredDMI = _PredDMI_BeefHeifers_LT_210_Corrected
                ElseIf int_Days_Preg < 210 Then
                    _PredDMI = _PredDMI_BeefHeifers_LT_210_Corrected
                Else
                    _PredDMI = _PredDMI_BeefHeifers_GT_210_Corrected
                End If

                'PROVISIONAL: If the animal is a Lactating Dairy Cow, then we report the NRC DMI. If not, then we return 0 for this variable.
                If _AnimalType = "Lactating Dairy Cow" Then
                    _PredDMI_NRC = _PredDMI_LactDairy_NRC_Corrected
                Else
                    ' Zero marks the NRC estimate as not applicable to this animal type.
                    _PredDMI_NRC = 0
                End If

                If _AnimalType = "Growing/Finishing" Then
                    ' Set only for growing/finishing animals. Other types keep the value from an
                    ' earlier call.
                    _AvgFeedlot_DMI = 4.54 + 0.125 * _PeriodInSBW 'DMI/head/day
                End If

                'Growing animal DMI bias adjustment
                If Not _Misc_Settings.Contains("TPT") Then
                    If _Pred_DMI_Growing_Animal_Bias_Adjustment = True Then
                        Select Case _AnimalType
                            Case Is = "Replacement Heifer", "Growing/Finishing"
                                ' Math.Log needs a positive _PredDMI here, so the chosen equation
                                ' must yield a value above zero. Example: 8 kg becomes 1.2249 * ln
                                ' 8 - 1.3554 + 8 = 9.19 kg.
                                _PredDMI = 1.2249 * Math.Log(_PredDMI) - 1.3554 + _PredDMI
                        End Select
                    End If
                Else
                    ' With "TPT" set, the adjustment ignores
                    ' _Pred_DMI_Growing_Animal_Bias_Adjustment and applies only before 210 days of
                    ' pregnancy.
                    If _DaysPreg < 210 Then
                        Select Case _AnimalType
                            Case Is = "Replacement Heifer", "Growing/Finishing"
                                _PredDMI = 1.2249 * Math.Log(_PredDMI) - 1.3554 + _PredDMI
                        End Select
                    End If
                End If

                ' Runs last, so liquid-fed calves override every equation and the bias adjustment.
                ' Example: an 80 kg calf gets 0.02 * 80 = 1.6 kg/d, and a 100 kg calf gets 2.25
                ' kg/d.
                If Has_Calf_Liquid_Feed = True Then
                    If _FBW < 100.0! Then
                        _PredDMI = 0.02 * _FBW
                    Else
                        _PredDMI = 0.0225 * _FBW
                    End If
                End If

            ' An _AnimalType not listed under a species leaves _PredDMI unchanged, and so does an
            ' unlisted Species.
            Case "Sheep"
                'REFERENCES: AFRC (1993)
                Select Case _AnimalType
                    ' IIf evaluates every branch. Stage example at WOL 2: 0.90 when CBW > 5 kg,
                    ' otherwise 0.925.
                    Case Is = "Lactating Sheep"
                        'LOCALS:   Milk_DMI = The DMI required to support milk synthesis based on milk yield
                        '                     and fat content. (kg DM/d)
                        '          Stage_Factor = Stage of lactation factor.
                        Dim Milk_DMI, Stage_Factor As Single

                        ' FORMULA:  (0.3688 + (0.0971 * MilkFat)) * MilkProduction
                        Milk_DMI = (0.3688 + 0.0971 * _MilkFat) * _MilkProduction

                        ' FORMULA:  1 if > 4 Weeks.
                        '           (-0.01 * WOL ^2 + 0.11 * WOL + 0.72) if <= 4 Weeks and > 5 kg CBW.
                        '           (0.04 * WOL + 0.845) if <= 4 weeks and <= 5 kg CBW.
                        Stage_Factor = IIf(WOL > 4, 1, IIf(_CBW > 5, -0.01 * WOL ^ 2 + 0.11 * WOL + 0.72, 0.04 * WOL + 0.845))

                        ' FORMULA:    Maintenance, lactation and growth
                        _PredDMI = (-0.545 + (0.095 * (_FBW ^ 0.75)) + (0.65 * Milk_DMI) + (0.0025 * (_ADG * 1000))) * Stage_Factor

                    Case Is = "Dry Sheep"
                        ' FORMULA:    Maintenance and growth
                        _PredDMI = (-0.545 + (0.095 * (_FBW ^ 0.75)) + (0.005 * (_ADG * 1000)))

                    Case Is = "Growing Sheep"
                        ' FORMULA:    Growth and maintenance
                        _PredDMI = (-0.124 + (0.0711 * (_FBW ^ 0.75)) + (0.0015 * _ADG))
                End Select

            Case Is = "Goat"
                'REFERENCES: AFRC (1993)
                Select Case _AnimalType
                    ' 4.1868 converts ME concentration from Mcal to MJ.
                    Case Is = "Lactating Goat"
                        'LOCALS:   Milk_FatCorr = Fat corrected milk yield.
                        Dim Milk_FatCorr As Single

                        ' FORMULA:       Milk yield corrected for fat output.
                        Milk_FatCorr = MG.Fat_Corrected_Milk

                        ' FORMULA:        Maintenance, lactation and growth
                        _PredDMI = 1.7317 + 0.0095 * _FBW + 0.4445 * Milk_FatCorr - 0.1152 * (4.1868 * _GIT.ME_Conc) + 1.3075 * _ADG

                    Case Is = "Dry Goat"
                        ' FORMULA:       Maintenance and growth
                        _PredDMI = 0.3544 + 0.0217 * _FBW + 2.0562 * _ADG - 0.0324 * (4.1868 * _GIT.ME_Conc)

                    Case Is = "Growing Goat"
                        ' FORMULA:        Growth and maintenance
                        _PredDMI = 0.4413 + 0.0214 * _FBW + 2.078 * _ADG - 0.0394 * (4.1868 * _GIT.ME_Conc)
                End Select

        End Select

    End Sub 'PredictedDryMatterIntake

    ''' <summary>
    ''' Reads results from _GIT, _MG, _Growth, _Uterus and the reserve requirements, so those must
    ''' be calculated first.
    ''' </summary>
    Public Sub NutrientFlowsAndBalances()
        ' COMMENTS: This sub calculates most nutrient flows and balances.

        _Productive_N = (_Net_Urinary_Protein_Req + _Net_Scurf_Protein_Req + _Uterus.NP_Req + _Growth.NP_Req) / _N_Tissue_Constant + (_MG.NP_Req / _N_Milk_Constant)

        ' 1000 [kg to g] * CP intake (kg/d) / N constant.
        _Total_N_Intake = (_GIT.Total_CP_Intake * 1000.0!) / _N_Feed_Constant

        If _BreedType = "Dairy" Then
            _Productive_P = _Uterus.P_Req + _MG.P_Req + _Growth.P_Req
        Else 'Non-dairy animals use a 68% factor on the net P requirements.
            ' Example: 10 g/d of net P requirement counts as 6.8 g/d for non-dairy animals.
            _Productive_P = (_Uterus.P_Req + _MG.P_Req + _Growth.P_Req) * 0.68
        End If

        _Total_P_Intake = _GIT.P_Total

        ' COMMENTS: Wet fecal production from fecal dry matter and fecal dry matter percent.
        ' FORMULA:  Fecal Dry Matter (g) / Dry Matter fraction / 1000 [g to kg].
        If MG.MilkProduction < 45.5! Then
            ' The dry matter percent falls from 21.487% at 0 kg milk to 16.85% at 45.5 kg. This
            ' matches the fixed 0.1685 used above that yield, so the curve is continuous.
            _WetFecalProduction = _GIT.Fecal.TotalFecalDM / ((-0.102 * MG.MilkProduction + 21.487) / 100.0!) / 1000.0!
        Else
            _WetFecalProduction = _GIT.Fecal.TotalFecalDM / 0.1685 / 1000.0!
        End If
        _DryFecalProduction = _GIT.Fecal.TotalFecalDM / 1000.0!

        ' COMMENTS: Urine predictive equations are expressed per animal unit.
        ' LOCALS:       au = Animal units (1000 lb).
        _au = _SBW * 2.204 / 1000.0!
        _Urine_DMI_au = _Ration.TotalDMFed / _au
        _Urine_CPI_au = _GIT.Total_CP_Intake / _au
        _Urine_Milk_au = MG.MilkProduction / _au
        _UrineProduction = (3.55 + 0.16 * _Urine_DMI_au + 6.73 * _Urine_CPI_au - 0.35 * _Urine_Milk_au) * _au

        ' COMMENTS: Total manure production is feces plus urine.
        _ManureProduction = _WetFecalProduction + _UrineProduction

        '*** Fecal N ***
        _Fecal_Milk_N = MG.MilkProduction * (MG.MilkTrueProtein / 100.0!) * 1000.0! / _N_Milk_Constant
        _Fecal_Growth_N = _Growth.NP_Req_wo_Mammogenesis / _N_Tissue_Constant
        _Fecal_Preg_N = _Uterus.NP_Req / _N_Tissue_Constant
        _Fecal_Reserves_N = _MP_Des_Reserves_Req / _N_Tissue_Constant

        _Fecal_Productive_N = _Fecal_Milk_N + _Fecal_Growth_N + _Fecal_Preg_N + _Fecal_Reserves_N
        _Fecal_N = _GIT.Fecal.TotalFecalProtein / _N_Feed_Constant

        'Urinary N = N intake - fecal N - productive N
        _Urinary_N = (_GIT.Total_CP_Intake * 1000.0!) / _N_Feed_Constant - _Fecal_N - _Fecal_Productive_N

        'Manure N = Urinary_N + Fecal_N.
        _Manure_N = _Fecal_N + _Urinary_N

        ' Example: 200 g/d urinary N gives 0.83 * 15.95 - 1.84 = 11.4.
        _MUN = (0.83 * (_Urinary_N / 12.54)) - 1.84

        '*** P flow ***
        ' OUTPUTS:      Fecal_P = Feces P lost into the environment.
        '               Urine_P_Req = Urine P (g/d).
        '               Manure_P = P lost into the environment and available to fertilize crops.

        _Intake_P = _GIT.P_Total
        ' Urine P comes from the requirement, not from an excretion estimate.
        _Urine_P_Req = _P_Urine_Req

        _Lact_P_Req = _MG.P_Req
        _Preg_P_Req = _Uterus.P_Req
        _Growth_P_Req = _Growth.P_Req
        _Net_P_Req = _Lact_P_Req + _Preg_P_Req + _Growth_P_Req

        ' FORMULAS: Intake P - net P requirement - Urine P = Fecal P (g/d).
        _Fecal_P = _Intake_P - _Net_P_Req - _Urine_P_Req

        ' FORMULAS: Total P intake - net P requirement = P lost into the environment (g/d).
        _Manure_P = _Intake_P - _Net_P_Req

        '*** K flow ***

        _Intake_K = _GIT.K_Total
        _Urine_K_Req = _K_Urine_Req
        _Lact_K_Req = _MG.K_Req
        _Kreg_K_Req = _Uterus.K_Req
        _Growth_K_Req = _Growth.K_Req
        _Net_K_Req = _Lact_K_Req + _Kreg_K_Req + _Growth_K_Req
        _Fecal_K = _Intake_K - _Net_K_Req - _Urine_K_Req
        _Manure_K = _Intake_K - _Net_K_Req

        '*******
        ' COMMENTS:   Group level animal output variables.
        '*******

        _GrpWetFeces = _NumAnimals * _WetFecalProduction
        _GrpUrine = _NumAnimals * _UrineProduction
        _GrpManure = _NumAnimals * _ManureProduction
        ' N, P and K flows are in g/d and are converted to kg per group. Feces, urine and manure
        ' are already in kg.
        _GrpFecal_N = _NumAnimals * (_Fecal_N / 1000.0!)
        _GrpUrine_N = _NumAnimals * (_Urinary_N / 1000.0!)
        _GrpManure_N = _NumAnimals * (_Manure_N / 1000.0!)
        _GrpFecal_P = _NumAnimals * (_Fecal_P / 1000.0!)
        _GrpUrine_P = _NumAnimals * (_Urine_P_Req / 1000.0!)
        _GrpManure_P = _NumAnimals * (_Manure_P / 1000.0!)
        _GrpFecal_K = _NumAnimals * (_Fecal_K / 1000.0!)
        _GrpUrine_K = _NumAnimals * (_Urine_K_Req / 1000.0!)
        _GrpManure_K = _NumAnimals * (_Manure_K / 1000.0!)

    End Sub 'NutrientFlowsAndBalances
    Public Sub AminoAcidReqAndBalances()
        ' COMMENTS: This sub calculates arrays of amino acid requirements and balances for the 10 essential
        ' amino acids.


        '*************************
        'INITIALIZE THE VARIABLES
        _EAA = 0.0!
        _EAA_Req = 0.0!

        Dim i As Integer
        ' Indices 0 to 9 assume every AA array holds at least 10 entries in the same amino acid
        ' order.
        For i = 0 To 9

            ' Comments: Calculate the amino acid balance (g) for each essential amino acid.
            ' Formula:  AA_MP_BALANCE = AA Supply (g/d) - AA Requirement (g/d)
            _AA_MP_Req(i) = _Uterus.ABS_AA_Req(i) + _MG.ABS_AA_Req(i) + _Growth.Abs_AA_Req(i) + _Wool.ABS_AA_Req(i) + _ABS_AA_Maint_Req(i) + _Reserves.Target_BCS_Gain_Abs_AA(i)
            ' Amino acids released from body reserve loss count as supply, and those for reserve
            ' gain count as requirement.
            _AA_MP_Balance(i) = _GIT.LowerTract.AA_Abs(i) + _Reserves.Target_BCS_Loss_Rel_AA(i) - _AA_MP_Req(i)
            ' A zero requirement makes this Single division give Infinity or NaN rather than an
            ' error.
            _AA_per_Req(i) = ((_GIT.LowerTract.AA_Abs(i) + _Reserves.Target_BCS_Loss_Rel_AA(i)) / _AA_MP_Req(i)) * 100.0!
            _EAA += (_GIT.LowerTract.AA_Abs(i) + _Reserves.Target_BCS_Loss_Rel_AA(i))
            _EAA_Req += _AA_MP_Req(i)

        Next

        ' Comments: Calculate the Essential Amino acid balance.
        ' Formula: EAA Balance = EAA Supplied (g/d) - EAA Required (g/d)
        _EAA_Balance = _EAA - _EAA_Req


    End Sub 'AminoAcidReqAndBalances
    Public Sub Predicted_Methane_and_CO2()
        '*************************
        ' COMMENTS: Predict methane and carbon dioxide emissions.

        'Convert Total_ME (from Mcal/d to MJ/d)
        Dim ME_MJ_d As Single = 4.184 * _GIT.Total_ME

        'Methane Equation ingredients
        Dim tADF As Single = _GIT.Total_ADF_Intake
        Dim tStarch As Single = _GIT.Total_Starch_Intake
        Dim tLignin As Single = _GIT.Total_Lignin_Intake
        Dim StarchByADF As Single
        ' Guards the starch-to-ADF ratio against a zero ADF intake.
        If tADF > 0.0! Then
            StarchByADF = tStarch / tADF
        Else
            StarchByADF = 0.0!
        End If

        'Methane (MJ/d)
        Dim CH4 As Single
        Select Case _AnimalType
            Case Is = "Lactating Dairy Cow", "Dry Cow"
                ' Methane rises toward an upper bound of 45.98 MJ/d as ME intake grows.
                CH4 = 45.98 - 45.98 * Math.Exp(-1.0 * ((-0.0011 * StarchByADF + 0.0045) * ME_MJ_d))
            Case Else 'Dairy Calf, Replacement Heifer, Growing-Finishing,
                CH4 = 2.94 + (0.0585 * ME_MJ_d) + (1.44 * tADF) - (4.16 * tLignin)
        End Select

        _CH4_MJ = CH4
        _CH4_Mcal = CH4 / 4.184
        ' 0.0383 MJ per litre converts methane energy to volume.
        _CH4_L = CH4 / 0.0383

        'Carbon Dioxide (CO2)
        _CO2 = (821.3 + (126.0! * TotalDMFed) - (1.18 * Math.Min(ME_AllowableECM, MP_AllowableECM))) / 0.27
        _CO2_Milk = _CO2 / Math.Min(ME_AllowableECM, MP_AllowableECM)

        'CO2 equivalents: methane is weighted by a factor of 25.
        _CO2_Equiv = _CO2 / 1000.0! + (_CH4_L / 1498.6) * 25.0!
        _CO2_Milk_Equiv = _CO2_Equiv / Math.Min(ME_AllowableECM, MP_AllowableECM)

    End Sub 'Predicted_Methane_and_CO2
    Public Sub Milk_Fever_Risk_Calculation()
        '****************
        'COMMENTS:       Predict cow "milk fever" (hypocalcemia) risk based on dietary calcium, magnesium, phosphorus, and DCAD values fed as well as DaysPreg.
        'LOCALS:         MilkFeverRisk = percent probability of milk fever incidence based on dietary variables (% incidence).
        'FORMULA:        Logistic regression.
        '****************
        If _AnimalType = "Dry Cow" Then

            Dim per_Ca, per_Mg, per_P, DCAD_meq_hund_DM, DaysTilInf, Breed_Coefficient As Single
            Dim Breed_Index As Integer

            '**********************************************************************
            'Dietary Ca (% DM)
            per_Ca = _GIT.per_Ca_Total
            'Dietary Mg (% DM)
            per_Mg = _GIT.per_Mg_Total
            'Dietary P (% DM)
            per_P = _GIT.per_P_Total
            'DCAD_meq_hund_DM = ((Na + K) - (Cl + S)) in meq/100 g DM
            DCAD_meq_hund_DM = _DCAD1 / 10.0!
            'DaysTilInf = 280 - Days Preg
            DaysTilInf = 280 - _DaysPreg

            ' Crossbred animals and straightbreds other than Holstein or Jersey share the 1.49
            ' coefficient.
            If _BreedingSystem = "Straightbred" Then
                If _Breed_1 = "Holstein" Then
                    Breed_Index = 0
                ElseIf _Breed_1 = "Jersey" Then
                    Breed_Index = 1
                Else
                    Breed_Index = 2
                End If
            Else
                Breed_Index = 2
            End If

            Select Case Breed_Index
                Case 0
                    Breed_Coefficient = 1.0!
                Case 1
                    Breed_Coefficient = 0.86!
                Case Else
                    Breed_Coefficient = 1.49!
            End Select


            ' The breed coefficient scales the whole log-odds, intercept included. Example:
            ' Holstein, Ca 0.5, Mg 0.4, P 0.3, DCAD 0, 21 days to calving gives -4.15 log-odds and
            ' about 1.6% risk.
            Dim LogOdds As Single
            '*************************
            'COMMENTS: Calculate the log odds of milk fever, multiplied by the breed coefficient.
            LogOdds = Breed_Coefficient * (-5.76 + 5.48 * (per_Ca) - 5.05 * (per_Mg) + 1.85 * (per_P) + 0.02 * DCAD_meq_hund_DM - 2.03 * (per_Ca ^ 2) + 0.04 * DaysTilInf)

            '          MilkFeverRisk = 100 * [(e^LogOdds) / (1 + e^LogOdds)]
            _Milk_Fever_Risk = (((Math.Exp(LogOdds)) / (1 + Math.Exp(LogOdds))) * 100.0!)
        Else
            ' Risk is reported only for dry cows.
            _Milk_Fever_Risk = 0.0!
        End If 'AnimalType = Dry Cow

    End Sub 'Milk_Fever_Risk_Calculation
    ''' <summary>
    ''' Reads _GIT rumen, fatty acid and AA results plus the recorded milk yield and composition, so
    ''' those must be current before this runs.
    ''' </summary>
    Public Sub AA_Predicted_Production()
        'Milk protein g/d difference predicted from the most limiting amino acid.
        Dim NP_Diff_g As Single

        Dim MP_Prod_AllowableMilk As Single = Math.Min(ME_AllowableMilk, MP_AllowableMilk)

        Dim C4acid As Single = _GIT.Rumen.TotalRDCA4 / 1000.0!

        Dim C160acid As Single = _GIT.Rumen.TotalRDCB1 / 1000.0!

        'physically effective NDF
        Dim peNDF As Single = _GIT.Total_peNDF_Intake

        'total dietary fatty acids
        Dim TotalDietFA As Single = (_GIT.Total_C16_1_Intake + _GIT.Total_C18_1_Trans_Intake + _GIT.Total_C18_1_Cis_Intake + _GIT.Total_C18_2_Intake + _GIT.Total_C18_3_Intake)

        'total MP supply
        Dim NP_Tot_Supply_Variable As Single = _MP_Total_Supply

        ' These indices must follow the order of _GIT.LowerTract.AA_Abs. Index 9 is not read.
        Dim Lys_abs As Single = _GIT.LowerTract.AA_Abs(0)
        Dim Met_abs As Single = _GIT.LowerTract.AA_Abs(1)
        Dim Asn_abs As Single = _GIT.LowerTract.AA_Abs(2)
        Dim His_abs As Single = _GIT.LowerTract.AA_Abs(3)
        Dim Thr_abs As Single = _GIT.LowerTract.AA_Abs(4)
        Dim Trp_abs As Single = _GIT.LowerTract.AA_Abs(5)
        Dim Arg_abs As Single = _GIT.LowerTract.AA_Abs(6)
        Dim Ile_abs As Single = _GIT.LowerTract.AA_Abs(7)
        Dim Leu_abs As Single = _GIT.LowerTract.AA_Abs(8)

        Dim TotalAA As Single = Lys_abs + Met_abs + Asn_abs + His_abs + Thr_abs + Trp_abs + Arg_abs + Ile_abs + Leu_abs

        'MP supply not accounted for by the amino acids above
        Dim OtherAA As Single = NP_Tot_Supply_Variable - TotalAA

        'Amino acid ratios to methionine
        Dim AsnByMet As Single = Asn_abs / Met_abs
        Dim HisByMet As Single = His_abs / Met_abs
        Dim ThrByMet As Single = Thr_abs / Met_abs
        Dim TrpByMet As Single = Trp_abs / Met_abs
        Dim ArgByMet As Single = Arg_abs / Met_abs
        Dim IleByMet As Single = Ile_abs / Met_abs
        Dim LeuByMet As Single = Leu_abs / Met_abs

        'Centered predictors
        Dim Met_dev As Single = Met_abs - 149.119
        Dim OtherAA_dev As Single = OtherAA - 1243.51
        Dim C4acid_dev As Single = C4acid - 0.8471
        Dim peNDF_dev As Single = peNDF - 4.92241
        Dim Lys_dev As Single = Lys_abs - 52.159
        Dim C160acid_dev As Single = C160acid - 0.84711
        Dim TotalDietFA_dev As Single = TotalDietFA - 509.396

        'Casein and cheese fat percentages
        Dim Casein_per As Single = _MilkProtein * 0.829
        ' Cheese fat is capped at casein / 0.64. Example: 3.2% protein gives 2.65% casein and a
        ' 4.15% cap, so 4.5% milk fat counts as 4.15%.
        Dim Cheese_Fat_per As Single = Math.Min(_MilkFat, Casein_per / 0.64)

        'Met and Lys as percent of MP
        Dim Met_to_MP As Single = _GIT.AA_to_MP(1) / 100.0!
        Dim Lys_to_MP As Single = _GIT.AA_to_MP(0) / 100.0!

        Dim Met_Limited_Protein_g As Single = -319.1306 + 46.498971 * Met_to_MP * 100 - 23.968156 * (Met_to_MP * 100.0! - 6.77381) ^ 2
        Dim Lys_Limited_Protein_g As Single = -166.8854 + 69.689541 * Lys_to_MP * 100 - 58.632231 * (Lys_to_MP * 100.0! - 2.43058) ^ 2

        ' The more limiting of Met and Lys sets the protein change, which can be negative and
        ' lower the predicted yield.
        NP_Diff_g = Math.Min(Met_Limited_Protein_g, Lys_Limited_Protein_g)

        Dim Milk_Protein_g As Single = _MilkProduction * (_MilkProtein / 100.0!) * 1000.0!

        _Pred_Milk_Protein_Yield_g = NP_Diff_g + Milk_Protein_g
        ' _MilkProduction and _MilkProtein are divisors here and in the next step, so both must be
        ' above zero.
        _Pred_Milk_Protein_Yield_per = (_Pred_Milk_Protein_Yield_g / 1000.0!) / _MilkProduction * 100.0!

        _Pred_Milk_Yield = (_Pred_Milk_Protein_Yield_g / 1000.0!) / (_MilkProtein / 100.0!)

        '*************************************************************************************************
        '************ Fat and Casein Prediction Equations ****************
        _Actual_Milk_Protein_Yield_g = (_MilkProduction * (_MilkProtein / 100.0!) * 1000.0!)

        _Pred_Milk_Fat_Yield_g = 866.3508 + (-137.5983 * peNDF) + (-15.1473 * Asn_abs) + (-9.881 * Thr_abs) + (44.3529 * Leu_abs) + (-0.004263 * Met_dev * OtherAA_dev) + (-196.8673 * C4acid_dev * C160acid_dev * peNDF_dev) + (-0.8225 * TotalDietFA_dev * peNDF_dev)

        _Actual_Milk_Fat_Yield_g = (_MilkProduction * (_MilkFat / 100.0!) * 1000.0!)

        ' Fat percent is expressed against the predicted milk yield, not the recorded yield.
        _Pred_Milk_Fat_Yield_per = (_Pred_Milk_Fat_Yield_g / 1000.0!) / _Pred_Milk_Yield * 100.0!

        'Casein is 82.9% of milk protein.
        _JALNENEX_Casein_Yield_g = (_MilkProtein * 0.829) / 100 * _MilkProduction * 1000.0!

        'Cheddar yield estimate from cheese fat and casein percentages at 62% moisture.
        _JALNENEX_VS_Cheddar_Yield = ((Cheese_Fat_per * 0.9 + Casein_per - 0.1) * 1.09) / 0.62

    End Sub 'AA_Predicted_Production

#End Region

End Class 'clsCattle

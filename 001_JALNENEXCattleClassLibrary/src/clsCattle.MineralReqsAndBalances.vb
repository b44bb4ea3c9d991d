Imports System.Math
Partial Public Class clsCattle

    ''' <summary>
    ''' Fills maintenance, total, balance and supply-to-requirement values for every mineral and
    ''' vitamin, then the two DCAD figures. Totals read the Req values of _Uterus, _MG, _Growth and,
    ''' for non-cattle, _Wool, and supply comes from _GIT. All of these must already hold current
    ''' values before this runs.
    ''' </summary>
    Public Sub MineralReqsAndBalances()
        If Species = "Cattle" Then
            ' Always_Use_Dairy_Min_Req_and_Supply sends non-dairy cattle through the dairy
            ' maintenance formulas. The total and balance blocks below test the same flag, so
            ' such an animal also gets dairy totals and balances.
            If _BreedType = "Dairy" Or Always_Use_Dairy_Min_Req_and_Supply Then

                'Established requirements are for Holsteins in the NRC (2001). The assumption is that requirement is related to animal size

                'Macro minerals
                'ASSUMPTIONS: 1. that last 1/4 of the entire pregnancy is what affects mineral requirement

                'calcium
                If _DaysSinceCalving > 0 Then
                    ' A positive _DaysSinceCalving roughly doubles the fecal Ca rate. Example: FBW
                    ' 600 gives 18.6 after calving and 9.24 before.
                    _Ca_Fecal_Req = 3.1 * (_FBW / 100)
                Else
                    _Ca_Fecal_Req = 1.54 * (_FBW / 100)
                End If
                'phosphorus, potassium and sodium
                If _AnimalType = "Lactating Dairy Cow" Then
                    ' Fecal P and K scale with DM fed rather than body weight, so zero intake
                    ' gives zero. Example: 20 DM fed gives P 20 and K 122 for a lactating cow,
                    ' against 16 and 52 for other types.
                    _P_Fecal_Req = _Ration.TotalDMFed ' g per day
                    _K_Fecal_Req = 6.1 * _Ration.TotalDMFed
                    ' Example: FBW 600 gives Na 22.8 for a lactating cow and 9 otherwise.
                    _Na_Fecal_Req = 0.038 * _FBW
                Else
                    _P_Fecal_Req = 0.8 * _Ration.TotalDMFed
                    _K_Fecal_Req = 2.6 * _Ration.TotalDMFed
                    _Na_Fecal_Req = 0.015 * _FBW
                End If
                'magnesium
                _Mg_Fecal_Req = 0.003 * _FBW
                ' sulfur
                _S_Fecal_Req = 0
                'chloride
                _Cl_Fecal_Req = 2.25 * (_FBW / 100)

                'Trace minerals
                'Iron
                _Fe_Fecal_Req = 0
                'Zinc
                _Zn_Fecal_Req = 0.033 * _FBW
                'copper
                _Cu_Fecal_Req = 0.0071 * _FBW
                'manganese
                _Mn_Fecal_Req = 0.002 * _FBW
                'Selenium
                _Se_Fecal_Req = 0
                'cobalt
                _Co_Fecal_Req = 0
                'iodine
                _I_Fecal_Req = 0

                'Vitamins
                'vitamin A
                _VitA_Fecal_Req = 0
                'vitamin D
                _VitD_Fecal_Req = 0
                'vitamin E
                _VitE_Fecal_Req = 0

                'ASSUMPTIONS: 1. based on Ca/BW relationship
                'C1. Urine losses are estimated based on a relationship to BW and percent bone mineral (above fetal func)
                'Macro minerals
                'calcium
                _Ca_Urine_Req = 0.08 * (_FBW / 100)
                'phosphorus
                _P_Urine_Req = 0.002 * _FBW
                'magnesium
                _Mg_Urine_Req = 0
                'potassium
                _K_Urine_Req = 0.038 * _FBW
                ' sulfur
                _S_Urine_Req = 0
                'sodium
                _Na_Urine_Req = 0
                'chloride
                _Cl_Urine_Req = 0

                'Trace minerals
                'Iron
                _Fe_Urine_Req = 0
                'Zinc
                _Zn_Urine_Req = 0.012 * _FBW
                'copper
                _Cu_Urine_Req = 0 'NRC 2001 (the actual value is 0.000089 * FBW, but 50% is excreted via the bile)
                'manganese
                _Mn_Urine_Req = 0
                'Selenium
                _Se_Urine_Req = 0
                'cobalt
                _Co_Urine_Req = 0
                'iodine
                _I_Urine_Req = 0

                'Vitamins
                'vitamin A
                _VitA_Urine_Req = 0
                'vitamin D
                _VitD_Urine_Req = 0
                'vitamin E
                _VitE_Urine_Req = 0

                'Additional Non-Fetal, Non-Lactational, Non-urine/manure requirements
                'ASSUMPTIONS: 1. none at this point, but could add some later on with more research

                'Minerals
                'macro
                _Ca_Misc_Req = 0
                _P_Misc_Req = 0
                _Mg_Misc_Req = 0
                _K_Misc_Req = 0
                _S_Misc_Req = 0
                _Na_Misc_Req = 0
                _Cl_Misc_Req = 0
                'trace
                _Fe_Misc_Req = 0
                _Zn_Misc_Req = 0
                _Cu_Misc_Req = 0
                _Mn_Misc_Req = 0
                _Se_Misc_Req = 0
                _Co_Misc_Req = 0
                ' Iodine is set only for animals giving no milk that have a positive FBW. Every
                ' other case gets zero. Example: FBW 600 gives 3.6.
                If _MilkProduction = 0 Then
                    If _FBW > 0 Then
                        _I_Misc_Req = 0.6 * (_FBW / 100) 'total, including fecal urine and sweat 
                    Else
                        _I_Misc_Req = 0
                    End If
                Else
                    _I_Misc_Req = 0
                End If
                'vitamins
                _VitA_Misc_Req = 0
                _VitD_Misc_Req = 0
                _VitE_Misc_Req = 0


                'Sweat
                'Macro* These are not calculated for the NRC models. Rather the mineral requirement is based on DMI as no trace minerals.
                ' These aren't very well know and they are related to the mineral content of the diet. This really isn't
                'usually much of a problem... for now since we have a large safety margin built into our mineral supplementation strategy
                _Ca_Sweat_Req = 0
                _P_Sweat_Req = 0
                _Mg_Sweat_Req = 0
                _S_Sweat_Req = 0
                _Cl_Sweat_Req = 0

                ' Cases are tested top down. Below 25 there is no K or Na sweat loss, from 25 to
                ' under 30 the low rates apply, and 30 and above takes the high ones. Example: FBW
                ' 600 gives K 0.24 and Na 0.6 at 28, and K 2.4 and Na 3 at 32.
                Select Case _Temp
                    Case Is < 25
                        'in colder climates, macro minerals are not known to be needed based on
                        ' Science of Cattle and Sheep, Pond 1994
                        _K_Sweat_Req = 0
                        _Na_Sweat_Req = 0
                    Case Is < 30
                        _K_Sweat_Req = 0.04 * (_FBW / 100)
                        _Na_Sweat_Req = 0.1 * (_FBW / 100)
                    Case Else
                        _K_Sweat_Req = 0.4 * (_FBW / 100)
                        _Na_Sweat_Req = 0.5 * (_FBW / 100)
                End Select

                'trace minerals
                'ASSUMPTIONS: 1. sweat for trace minerals are assumed to be negligible
                _Fe_Sweat_Req = 0
                _Zn_Sweat_Req = 0
                _Cu_Sweat_Req = 0
                _Mn_Sweat_Req = 0
                _Se_Sweat_Req = 0
                _Co_Sweat_Req = 0
                _I_Sweat_Req = 0

                'vitamins
                'ASSUMPTIONS: 1. sweat for vitamins are assumed to be negligible
                _VitA_Sweat_Req = 0
                _VitD_Sweat_Req = 0
                _VitE_Sweat_Req = 0


                'Calculate total requirements
                'Macro minerals
                _Ca_Maint_Req = _Ca_Fecal_Req + _Ca_Urine_Req + _Ca_Misc_Req + _Ca_Sweat_Req
                _P_Maint_Req = _P_Fecal_Req + _P_Urine_Req + _P_Misc_Req + _P_Sweat_Req
                _Mg_Maint_Req = _Mg_Fecal_Req + _Mg_Urine_Req + _Mg_Misc_Req + _Mg_Sweat_Req
                _K_Maint_Req = _K_Fecal_Req + _K_Urine_Req + _K_Misc_Req + _K_Sweat_Req
                _S_Maint_Req = _S_Fecal_Req + _S_Urine_Req + _S_Misc_Req + _S_Sweat_Req
                _Na_Maint_Req = _Na_Fecal_Req + _Na_Urine_Req + _Na_Misc_Req + _Na_Sweat_Req
                _Cl_Maint_Req = _Cl_Fecal_Req + _Cl_Urine_Req + _Cl_Misc_Req + _Cl_Sweat_Req
                'Trace minerals
                _Fe_Maint_Req = _Fe_Fecal_Req + _Fe_Urine_Req + _Fe_Misc_Req + _Fe_Sweat_Req
                _Zn_Maint_Req = _Zn_Fecal_Req + _Zn_Urine_Req + _Zn_Misc_Req + _Zn_Sweat_Req
                _Cu_Maint_Req = _Cu_Fecal_Req + _Cu_Urine_Req + _Cu_Misc_Req + _Cu_Sweat_Req
                _Mn_Maint_Req = _Mn_Fecal_Req + _Mn_Urine_Req + _Mn_Misc_Req + _Mn_Sweat_Req
                _Se_Maint_Req = _Se_Fecal_Req + _Se_Urine_Req + _Se_Misc_Req + _Se_Sweat_Req
                _Co_Maint_Req = _Co_Fecal_Req + _Co_Urine_Req + _Co_Misc_Req + _Co_Sweat_Req
                _I_Maint_Req = _I_Fecal_Req + _I_Urine_Req + _I_Misc_Req + _I_Sweat_Req
                'vitamins
                _VitA_Maint_Req = _VitA_Fecal_Req + _VitA_Urine_Req + _VitA_Misc_Req + _VitA_Sweat_Req
                _VitD_Maint_Req = _VitD_Fecal_Req + _VitD_Urine_Req + _VitD_Misc_Req + _VitD_Sweat_Req
                _VitE_Maint_Req = _VitE_Fecal_Req + _VitE_Urine_Req + _VitE_Misc_Req + _VitE_Sweat_Req
            Else
                'ASSUMPTIONS: 1. that types of requirements (other than maintenance for meat cattle are negligible)

                'Post-Penning mineral Reqs
                'Macro minerals
                _Ca_Fecal_Req = 0
                _P_Fecal_Req = 0
                _Mg_Fecal_Req = 0
                _K_Fecal_Req = 0
                _S_Fecal_Req = 0
                _Na_Fecal_Req = 0
                _Cl_Fecal_Req = 0
                'Trace minerals
                _Fe_Fecal_Req = 0
                _Zn_Fecal_Req = 0
                _Cu_Fecal_Req = 0
                _Mn_Fecal_Req = 0
                _Se_Fecal_Req = 0
                _Co_Fecal_Req = 0
                _I_Fecal_Req = 0
                'vitamins?
                _VitA_Fecal_Req = 0
                _VitD_Fecal_Req = 0
                _VitE_Fecal_Req = 0


                'Urine
                'Macro minerals
                _Ca_Urine_Req = 0
                _P_Urine_Req = 0
                _Mg_Urine_Req = 0
                _K_Urine_Req = 0
                _S_Urine_Req = 0
                _Na_Urine_Req = 0
                _Cl_Urine_Req = 0
                'Trace minerals
                _Fe_Urine_Req = 0
                _Zn_Urine_Req = 0
                _Cu_Urine_Req = 0
                _Mn_Urine_Req = 0
                _Se_Urine_Req = 0
                _Co_Urine_Req = 0
                _I_Urine_Req = 0
                'vitamins?
                _VitA_Urine_Req = 0
                _VitD_Urine_Req = 0
                _VitE_Urine_Req = 0

                'misc (includes wool and hair losses, placental requirements, etc)
                'Macro Minerals
                _Ca_Misc_Req = 0
                _P_Misc_Req = 0
                _Mg_Misc_Req = 0
                _K_Misc_Req = 0
                _S_Misc_Req = 0
                _Na_Misc_Req = 0
                _Cl_Misc_Req = 0
                'trace minerals
                _Fe_Misc_Req = 0
                _Zn_Misc_Req = 0
                _Cu_Misc_Req = 0
                _Mn_Misc_Req = 0
                _Se_Misc_Req = 0
                _Co_Misc_Req = 0
                _I_Misc_Req = 0
                'vitamins
                _VitA_Misc_Req = 0
                _VitD_Misc_Req = 0
                _VitE_Misc_Req = 0

                'sweat (none allowed once they are moved to in-pen situations. Their clothing and shelter isolates them from the short term enviro changes
                'Macro Minerals
                _Ca_Sweat_Req = 0
                _P_Sweat_Req = 0
                _Mg_Sweat_Req = 0
                _K_Sweat_Req = 0
                _S_Sweat_Req = 0
                _Na_Sweat_Req = 0
                _Cl_Sweat_Req = 0
                'trace minerals
                _Fe_Sweat_Req = 0
                _Zn_Sweat_Req = 0
                _Cu_Sweat_Req = 0
                _Mn_Sweat_Req = 0
                _Se_Sweat_Req = 0
                _Co_Sweat_Req = 0
                _I_Sweat_Req = 0
                'vitamins
                _VitA_Sweat_Req = 0
                _VitD_Sweat_Req = 0
                _VitE_Sweat_Req = 0


                'total requirements
                'macro
                _Ca_Maint_Req = 0.0154 * _SBW / 0.5
                ' Example: SBW 500 gives 8 before the 0.68 factor and 11.76 after.
                _P_Maint_Req = 0.016 * _SBW / (0.68) ' mult by conv fact for avail P to true P
                _Mg_Maint_Req = 0
                _K_Maint_Req = 0
                _S_Maint_Req = 0
                _Na_Maint_Req = 0
                _Cl_Maint_Req = 0
                'trace
                _Fe_Maint_Req = 0
                _Zn_Maint_Req = 0
                _Cu_Maint_Req = 0
                _Mn_Maint_Req = 0
                _Se_Maint_Req = 0
                _Co_Maint_Req = 0
                _I_Maint_Req = 0
                'vitamins
                _VitA_Maint_Req = 0
                _VitD_Maint_Req = 0
                _VitE_Maint_Req = 0
            End If
        ElseIf Species = "Sheep" Then
            'Macro Minerals
            _Ca_Maint_Req = (0.623 * _Ration.TotalDMFed + 0.228)
            ' Example: 2 DM fed gives 1.6 × 1.146 = 1.834. Intake under about 0.1 makes the value
            ' negative.
            _P_Maint_Req = 1.6 * (0.603 * _Ration.TotalDMFed - 0.06)
            _Mg_Maint_Req = 0.003 * _FBW
            _K_Maint_Req = (2.6 * _Ration.TotalDMFed + 0.038 * _FBW)
            _S_Maint_Req = 0
            _Na_Maint_Req = 0.0108 * _FBW
            _Cl_Maint_Req = 0.0079 * _FBW
            'Trace Minerals
            _Fe_Maint_Req = 0.014 * _FBW
            _Zn_Maint_Req = 0.076 * _FBW
            _Cu_Maint_Req = 0.004 * _FBW
            _Mn_Maint_Req = 0.002 * _FBW
            _Se_Maint_Req = 0.00025 * _FBW
            _Co_Maint_Req = 0
            _I_Maint_Req = 0

            'vitamins
            _VitA_Maint_Req = 0
            ' The total later divides this by 1000. Example: FBW 60 gives 336.
            _VitD_Maint_Req = 5.6 * _FBW
            _VitE_Maint_Req = 0
        Else
            'Macro Minerals
            _Ca_Maint_Req = (0.623 * _Ration.TotalDMFed + 0.228)
            _P_Maint_Req = 0.88 * _Ration.TotalDMFed + 0.081
            _Mg_Maint_Req = 0.0035 * _FBW
            _K_Maint_Req = (2.6 * _Ration.TotalDMFed + 0.05 * _FBW)
            _S_Maint_Req = 0
            _Na_Maint_Req = 0.015 * _FBW
            _Cl_Maint_Req = 0.022 * _FBW
            'Trace Minerals
            _Fe_Maint_Req = 0
            _Zn_Maint_Req = 0.045 * _FBW
            _Cu_Maint_Req = 0
            _Mn_Maint_Req = 0.002 * _FBW
            _Se_Maint_Req = 0.015 * _Ration.TotalDMFed + 0.083
            _Co_Maint_Req = 0
            _I_Maint_Req = 0


            'vitamins
            _VitA_Maint_Req = 0
            _VitD_Maint_Req = 5.6 * _FBW
            _VitE_Maint_Req = 0
        End If

        'Total DM Reqs
        'Macro minerals
        If Species = "Cattle" Then
            'Total Reqs 
            '(not following the three-level approach: fecal, urine, misc + growth, fetal developtment, and lactation
            'Also, probably not as accurate but more complete, including maint uterine, pre-partum uterine, and post-partum uterine requirements)
            _Total_Ca_Req = _Ca_Maint_Req + _Uterus.Ca_Req + _MG.Ca_Req + _Growth.Ca_Req
            _Total_P_Req = _P_Maint_Req + _Uterus.P_Req + _MG.P_Req + _Growth.P_Req
            ' _BreedType and the flag tested at the top decide between the dairy and beef totals
            ' here. Ca and P above use the same sum for both.
            If _BreedType = "Dairy" Or Always_Use_Dairy_Min_Req_and_Supply Then
                _Total_Mg_Req = _Mg_Maint_Req + _Uterus.Mg_Req + _MG.Mg_Req + _Growth.Mg_Req
                _Total_K_Req = _K_Maint_Req + _Uterus.K_Req + _MG.K_Req + _Growth.K_Req
                _Total_Na_Req = _Na_Maint_Req + _Uterus.Na_Req + _MG.Na_Req + _Growth.Na_Req
                _Total_Cl_Req = _Cl_Maint_Req + _Uterus.Cl_Req + _MG.Cl_Req + _Growth.Cl_Req

                'trace minerals
                _Total_Fe_Req = _Fe_Maint_Req + _Uterus.Fe_Req + _MG.Fe_Req + _Growth.Fe_Req
                _Total_Zn_Req = _Zn_Maint_Req + _Uterus.Zn_Req + _MG.Zn_Req + _Growth.Zn_Req
                _Total_Cu_Req = _Cu_Maint_Req + _Uterus.Cu_Req + _MG.Cu_Req + _Growth.Cu_Req
                _Total_Mn_Req = _Mn_Maint_Req + _Uterus.Mn_Req + _MG.Mn_Req + _Growth.Mn_Req
                _Total_I_Req = _I_Maint_Req + _Uterus.I_Req + _MG.I_Req + _Growth.I_Req

                ' Sulfur - defined based on the proportion of N in the protein, same as in CRM
                _Total_S_Req = 2 * (_Ration.TotalDMFed)
                ' Sulfur, Selenium, Cobalt - defined as a percentage of required DM
                _Total_Se_Req = 0.3 * _Ration.TotalDMFed
                _Total_Co_Req = 0.11 * _Ration.TotalDMFed

                'vitamins (No attempting to get the pregnancy stuff as the bioavailability stuff is complicated)
                If _AnimalType = "Replacement Heifer" And _DaysPreg < 259 Then
                    _Total_VitA_Req = 0.08 * _FBW
                Else
                    _Total_VitA_Req = 0.11 * _FBW
                End If
                _Total_VitD_Req = 0.03 * _FBW
            Else
                ' Beef animals from day 1 to day 89 after calving use the higher Mg, K, Na and
                ' VitA rates. Zero or fewer days, and day 90 onward, fall to the type-based rates.
                ' Example: 10 DM fed gives Mg 20, K 70 and Na 10 early, against K 60 and Na 7
                ' later.
                If _DaysSinceCalving > 0 And _DaysSinceCalving < 90 Then
                    _Total_Mg_Req = 2 * _Ration.TotalDMFed
                    _Total_K_Req = 7 * _Ration.TotalDMFed
                    _Total_Na_Req = 1 * _Ration.TotalDMFed
                    'this would be VitA (lacting)
                    _Total_VitA_Req = 3.9 * _Ration.TotalDMFed 'before 90 d, based on earlier DRIs (ARC 1980)
                Else
                    Select Case _AnimalType
                        Case "Replacement Heifer", "Dual Purpose", "Growing/Finishing"
                            _Total_Mg_Req = 1 * _Ration.TotalDMFed
                            'this would be VitA (non-lacting/replacement)
                            _Total_VitA_Req = 2.2 * _Ration.TotalDMFed 'based on earlier DRIs (ARC 1980)
                        ' Every type not listed takes Mg 1.2 and VitA 2.8 per DM.
                        Case Else
                            _Total_Mg_Req = 1.2 * _Ration.TotalDMFed
                            'this would be VitA (non-lacting/replacement)
                            _Total_VitA_Req = 2.8 * _Ration.TotalDMFed 'based on earlier DRIs (ARC 1980)
                    End Select
                    _Total_K_Req = 6 * _Ration.TotalDMFed
                    _Total_Na_Req = 0.7 * _Ration.TotalDMFed

                End If
                ' Sulfur - defined based on the proportion of N in the protein, same as in CRM
                _Total_S_Req = 1.5 * _Ration.TotalDMFed
                _Total_Cl_Req = 0
                'Trace minerals
                _Total_Fe_Req = 50 * _Ration.TotalDMFed
                _Total_Zn_Req = 30 * _Ration.TotalDMFed
                _Total_Cu_Req = 10 * _Ration.TotalDMFed
                ' Mn is 40 per DM for every type except replacement heifers and growing/finishing
                ' animals, which get 20. "Dual Purpose" takes 40 here even though it shared the
                ' 1.0 Mg rate above.
                If _AnimalType = "Replacement Heifer" Or _AnimalType = "Growing/Finishing" Then
                    _Total_Mn_Req = 20 * _Ration.TotalDMFed
                Else
                    _Total_Mn_Req = 40 * _Ration.TotalDMFed
                End If
                ' Sulfur, Selenium, Cobalt - defined as a percentage of required DM
                _Total_Se_Req = 0.1 * _Ration.TotalDMFed
                _Total_Co_Req = 0.15 * _Ration.TotalDMFed
                _Total_I_Req = 0.5 * _Ration.TotalDMFed

                _Total_VitD_Req = 0.275 * _Ration.TotalDMFed 'based on earlier DRIs (ARC 1980)
            End If

            ' Question - VitE is described for RH, D, GF in NRC 2016, but is not in the NRC 2000/2007 table
            '  VitE is a dietary concern for sheep with fresh pasture is low.  It is a concern for cattle when
            'they are exclusively eating stored forage.  Also if they are supplemented with cheap protein sources
            'with unsaturated fats, such as oil seeds.
            Select Case _AnimalType
                Case "Dry Cow"
                    _Total_VitE_Req = 1.6 * _FBW  'based on earlier DRIs (ARC 1980)
                Case Else
                    _Total_VitE_Req = 0.8 * _FBW  'based on earlier DRIs (ARC 1980)
            End Select
        Else 'Sheep
            'Total Macro Minerals
            _Total_Ca_Req = _Ca_Maint_Req + _Uterus.Ca_Req + _MG.Ca_Req + _Growth.Ca_Req + _Wool.Ca_Req
            _Total_P_Req = _P_Maint_Req + _Uterus.P_Req + _MG.P_Req + _Growth.P_Req + _Wool.P_Req
            _Total_Mg_Req = _Mg_Maint_Req + _Uterus.Mg_Req + _MG.Mg_Req + _Growth.Mg_Req + _Wool.Mg_Req
            _Total_K_Req = _K_Maint_Req + _Uterus.K_Req + _MG.K_Req + _Growth.K_Req + _Wool.K_Req
            ' Species is never "Cattle" inside this branch, so this test separates sheep from all
            ' other species. Sheep S is 0.2 percent of DM fed scaled by 1000, so 2 DM fed gives 4.
            ' Lactating goats use 0.26 percent and other goats 0.22 percent.
            If Species = "Sheep" Then
                _Total_S_Req = _Ration.TotalDMFed * 1000 * 0.002
            Else
                'Sulfur - defined based on an expected sulfur content
                ' For Goats: lactating goat with 50 pound milk
                If _AnimalType = "Lactating Goat" Then
                    _Total_S_Req = 0.0026 * _Ration.TotalDMFed * (1000)
                Else
                    _Total_S_Req = 0.0022 * _Ration.TotalDMFed * (1000)
                End If
            End If
            _Total_Na_Req = _Na_Maint_Req + _Uterus.Na_Req + _MG.Na_Req + _Growth.Na_Req + _Wool.Na_Req
            _Total_Cl_Req = _Cl_Maint_Req + _Uterus.Cl_Req + _MG.Cl_Req + _Growth.Cl_Req + _Wool.Cl_Req

            'Total Trace Minerals
            If Species = "Sheep" Then
                _Total_Fe_Req = _Fe_Maint_Req + _Uterus.Fe_Req + _MG.Fe_Req + _Growth.Fe_Req + _Wool.Fe_Req
            Else
                ' Only the three goat types listed get a value. Any other non-sheep type leaves
                ' _Total_Fe_Req as it was before this call. Example: 2 DM fed gives 7 for
                ' lactating or dry goats and 19 for growing goats.
                Select Case _AnimalType
                    Case "Lactating Goat", "Dry Goat"
                        _Total_Fe_Req = 0.1 * (35 * _Ration.TotalDMFed)
                    Case "Growing Goat"
                        _Total_Fe_Req = 0.1 * (95 * _Ration.TotalDMFed)
                End Select
            End If
            _Total_Zn_Req = _Zn_Maint_Req + _Uterus.Zn_Req + _MG.Zn_Req + _Growth.Zn_Req + _Wool.Zn_Req
            If Species = "Sheep" Then
                _Total_Cu_Req = _Cu_Maint_Req + _Uterus.Cu_Req + _MG.Cu_Req + _Growth.Cu_Req + _Wool.Cu_Req
            Else
                ' Unlisted types keep the earlier _Total_Cu_Req. Example: 2 DM fed gives 1.35, 1.8
                ' or 2.25 for the three cases in order.
                Select Case _AnimalType
                    Case "Lactating Goat"
                        _Total_Cu_Req = 0.045 * (15 * _Ration.TotalDMFed)
                    Case "Dry Goat"
                        _Total_Cu_Req = 0.045 * (20 * _Ration.TotalDMFed)
                    Case "Growing Goat"
                        _Total_Cu_Req = 0.045 * (25 * _Ration.TotalDMFed)
                End Select
            End If
            ' The Se total that follows divides the summed Se needs by a forage-weighted factor.
            ' ForageConc 0 gives 0.6, 1 gives 0.31 and 0.5 gives 0.455, so more forage raises the
            ' requirement.
            _Total_Mn_Req = _Mn_Maint_Req + _Uterus.Mn_Req + _MG.Mn_Req + _Growth.Mn_Req + _Wool.Mn_Req

            'max tolerable: cattle: 1000ppm, sheep: ?, goats: ?  Don't borrow conc with respect to these tolerable limits....

            ' Minerals associated with forage - defined based on a concentration.  Bioavailability is assumed to be the same for the mineral in the diet and the supplement.
            _Total_Se_Req =
                (_Se_Maint_Req + _Uterus.Se_Req + _MG.Se_Req + _Growth.Se_Req + _Wool.Se_Req) /
                (_GIT.ForageConc * 0.31 + (1 - _GIT.ForageConc) * 0.6)

            ' Co requirement is based on a percent DM
            _Total_Co_Req = 0.2 * _GIT.Ration_TotalDMFed
            ' I requirement is based on a percent DM
            If _AnimalType.Contains("Lactating") Then
                ' Any type whose name contains "Lactating" (a case-sensitive match) gets 0.8 per
                ' DM instead of 0.5.
                _Total_I_Req = 0.8 * _Ration.TotalDMFed
            Else
                _Total_I_Req = 0.5 * _Ration.TotalDMFed
            End If

            ' "Lactating" is tested before "Growing", so a name holding both takes the lactating
            ' rate. Example: FBW 60 gives 10.68 when lactating, 19.98 when growing and 8.7
            ' otherwise.
            If _AnimalType.Contains("Lactating") Then
                _Total_VitA_Req = 178 * (_FBW / 1000)
            ElseIf _AnimalType.Contains("Growing") Then
                _Total_VitA_Req = 333 * (_FBW / 1000)
            Else
                _Total_VitA_Req = 145 * (_FBW / 1000)
            End If

            ' The VitD sum leaves out _Wool and divides by 1000. Example: FBW 60 gives a
            ' maintenance value of 336, which contributes 0.336.
            _Total_VitD_Req = (_VitD_Maint_Req + _Uterus.VitD_Req + _MG.VitD_Req + _Growth.VitD_Req) / 1000

            'NRC and CPM50 use 8 mg/lb of BW for VitE
            _Total_VitE_Req = 10 * _FBW 'based on earlier DRIs (ARC 1980)

        End If


        'Total Balances
        If Species = "Cattle" Then
            ' Dairy cattle, and any cattle under the flag tested at the top, subtract from the
            ' _Avail supply, as sheep and goat balances do, while beef balances subtract from the
            ' raw _GIT totals. The ratios at the end use _Avail for every animal, so a beef balance
            ' and its ratio rest on different supplies.
            If _BreedType = "Dairy" Or Always_Use_Dairy_Min_Req_and_Supply Then
                _Ca_Balance = _GIT.Ca_Total_Avail - _Total_Ca_Req
                _P_Balance = _GIT.P_Total_Avail - _Total_P_Req
                _Mg_Balance = _GIT.Mg_Total_Avail - _Total_Mg_Req
                _K_Balance = _GIT.K_Total_Avail - _Total_K_Req
                _S_Balance = _GIT.S_Total_Avail - _Total_S_Req
                _Na_Balance = _GIT.Na_Total_Avail - _Total_Na_Req
                _Cl_Balance = _GIT.Cl_Total_Avail - _Total_Cl_Req

                _Fe_Balance = _GIT.Fe_Total_Avail - _Total_Fe_Req
                _Zn_Balance = _GIT.Zn_Total_Avail - _Total_Zn_Req
                _Cu_Balance = _GIT.Cu_Total_Avail - _Total_Cu_Req
                _Mn_Balance = _GIT.Mn_Total_Avail - _Total_Mn_Req
                _Se_Balance = _GIT.Se_Total_Avail - _Total_Se_Req
                _Co_Balance = _GIT.Co_Total_Avail - _Total_Co_Req
                _I_Balance = _GIT.I_Total_Avail - _Total_I_Req

                _VitA_Balance = _GIT.VitA_Total_Avail - _Total_VitA_Req
                _VitD_Balance = _GIT.VitD_Total_Avail - _Total_VitD_Req
                _VitE_Balance = _GIT.VitE_Total_Avail - _Total_VitE_Req
            Else
                _Ca_Balance = _GIT.Ca_Total - _Total_Ca_Req
                _P_Balance = _GIT.P_Total - _Total_P_Req
                _Mg_Balance = _GIT.Mg_Total - _Total_Mg_Req
                _K_Balance = _GIT.K_Total - _Total_K_Req
                _S_Balance = _GIT.S_Total - _Total_S_Req
                _Na_Balance = _GIT.Na_Total - _Total_Na_Req
                _Cl_Balance = _GIT.Cl_Total - _Total_Cl_Req

                _Fe_Balance = _GIT.Fe_Total - _Total_Fe_Req
                _Zn_Balance = _GIT.Zn_Total - _Total_Zn_Req
                _Cu_Balance = _GIT.Cu_Total - _Total_Cu_Req
                _Mn_Balance = _GIT.Mn_Total - _Total_Mn_Req
                _Se_Balance = _GIT.Se_Total - _Total_Se_Req
                _Co_Balance = _GIT.Co_Total - _Total_Co_Req
                _I_Balance = _GIT.I_Total - _Total_I_Req

                _VitA_Balance = _GIT.VitA_Total - _Total_VitA_Req
                _VitD_Balance = _GIT.VitD_Total - _Total_VitD_Req
                _VitE_Balance = _GIT.VitE_Total - _Total_VitE_Req
            End If
        Else
            _Ca_Balance = _GIT.Ca_Total_Avail - _Total_Ca_Req
            _P_Balance = _GIT.P_Total_Avail - _Total_P_Req
            _Mg_Balance = _GIT.Mg_Total_Avail - _Total_Mg_Req
            _K_Balance = _GIT.K_Total_Avail - _Total_K_Req
            _S_Balance = _GIT.S_Total_Avail - _Total_S_Req
            _Na_Balance = _GIT.Na_Total_Avail - _Total_Na_Req
            _Cl_Balance = _GIT.Cl_Total_Avail - _Total_Cl_Req

            _Fe_Balance = _GIT.Fe_Total_Avail - _Total_Fe_Req
            _Zn_Balance = _GIT.Zn_Total_Avail - _Total_Zn_Req
            _Cu_Balance = _GIT.Cu_Total_Avail - _Total_Cu_Req
            _Mn_Balance = _GIT.Mn_Total_Avail - _Total_Mn_Req
            _Se_Balance = _GIT.Se_Total_Avail - _Total_Se_Req
            _Co_Balance = _GIT.Co_Total_Avail - _Total_Co_Req
            _I_Balance = _GIT.I_Total_Avail - _Total_I_Req

            _VitA_Balance = _GIT.VitA_Total_Avail - _Total_VitA_Req
            _VitD_Balance = _GIT.VitD_Total_Avail - _Total_VitD_Req
            _VitE_Balance = _GIT.VitE_Total_Avail - _Total_VitE_Req
        End If

        'DCADs and Mineral to reqs
        'DCAD1 = ((Na/23).5 + (K/39)-  (Cl/35))
        Dim per_Ration_Na As Single = _GIT.Na_Total / 1000 / _Ration.TotalDMFed * 100
        Dim per_Ration_K As Single = _GIT.K_Total / 1000 / _Ration.TotalDMFed * 100
        Dim per_Ration_Cl As Single = _GIT.Cl_Total / 1000 / _Ration.TotalDMFed * 100
        Dim per_Ration_Ca As Single = _GIT.Ca_Total / 1000 / _Ration.TotalDMFed * 100
        Dim per_Ration_Mg As Single = _GIT.Mg_Total / 1000 / _Ration.TotalDMFed * 100
        Dim per_Ration_S As Single = _GIT.S_Total / 1000 / _Ration.TotalDMFed * 100
        Dim per_Ration_P As Single = _GIT.P_Total / 1000 / _Ration.TotalDMFed * 100

        ' Each coefficient turns a percent of DM into mEq per kg DM. One percent is 10,000 mg/kg,
        ' so Na gives 10000/23 ≈ 435, K gives 10000/39.1 ≈ 256 and Cl gives 10000/35.5 ≈ 282. S
        ' counts twice for its two charges, giving about 624. Example: Na 0.2, K 1.2, Cl 0.3 and S
        ' 0.2 percent give 87 + 307.2 - 84.6 - 124.8 = 184.8.
        _DCAD1 = 435 * per_Ration_Na + 256 * per_Ration_K - (282 * per_Ration_Cl + 624 * per_Ration_S)
        ' DCAD2 also counts Ca, Mg and P, and it weights S at 374.4 rather than 624. Both DCAD
        ' figures read the raw _GIT totals, not the _Avail values.
        _DCAD2 = 75.0 * per_Ration_Ca + 123.45 * per_Ration_Mg + 435 * per_Ration_Na + 256 * per_Ration_K -
                 (282 * per_Ration_Cl + 374.4 * per_Ration_S + 484.0 * per_Ration_P)

        'DCAD2 = (75(Ca/40)+ 123.45(Mg/24.3)+ 435(Na/23)+ 256.2(K/39.1))-
        '       (282(Cl/35.5) + 374.4(S/16) + 484(P/31))
        '((Sum of Cats - (Sum of Ani (in mEq/Kg))

        'ratio of available minerals to reqs
        _per_Ca_Req = _GIT.Ca_Total_Avail / _Total_Ca_Req
        _per_P_Req = _GIT.P_Total_Avail / _Total_P_Req
        _per_Mg_Req = _GIT.Mg_Total_Avail / _Total_Mg_Req
        _per_K_Req = _GIT.K_Total_Avail / _Total_K_Req
        _per_S_Req = _GIT.S_Total_Avail / _Total_S_Req
        _per_Na_Req = _GIT.Na_Total_Avail / _Total_Na_Req
        _per_Cl_Req = _GIT.Cl_Total_Avail / _Total_Cl_Req
        'trace
        _per_Fe_Req = _GIT.Fe_Total_Avail / _Total_Fe_Req
        _per_Zn_Req = _GIT.Zn_Total_Avail / _Total_Zn_Req
        _per_Cu_Req = _GIT.Cu_Total_Avail / _Total_Cu_Req
        _per_Mn_Req = _GIT.Mn_Total_Avail / _Total_Mn_Req
        _per_Se_Req = _GIT.Se_Total_Avail / _Total_Se_Req
        _per_Co_Req = _GIT.Co_Total_Avail / _Total_Co_Req
        _per_I_Req = _GIT.I_Total_Avail / _Total_I_Req
        'vitamins
        _per_VitA_Req = _GIT.VitA_Total_Avail / _Total_VitA_Req
        _per_VitD_Req = _GIT.VitD_Total_Avail / _Total_VitD_Req
        _per_VitE_Req = _GIT.VitE_Total_Avail / _Total_VitE_Req
    End Sub

End Class

Option Explicit On
Imports SprightlySoftAWS.S3
Imports C1.Win.C1Report
Imports JALNENEX.Cattle_Class_Library
Imports MathNet.Numerics.Statistics

Partial Public Class clsAdvOpt

    ''' <summary>
    ''' Scores one candidate against every criterion in NCs. A value inside the widened safe range
    ''' earns TotalNCs points. If it is also inside the unwidened target range Min..Max, it earns
    ''' one more. So one extra safe criterion always outweighs every target hit combined. Example: 5
    ''' criteria, 3 safe, 2 of those on target gives 3*5 + 2 = 17; the maximum is 5*5 + 5 = 30. An
    ''' empty NCs returns 0 and adds nothing to OutputVals.
    ''' </summary>
    Private Function Get_Individual_Fitness(ByVal C As clsCattle, ByVal NCs As List(Of AdvOpt_NC), ByRef OutputVals As List(Of Single)) As Integer
        ' Running fitness total. Each criterion adds TotalNCs, TotalNCs + 1 or nothing, so the
        ' result lies between 0 and TotalNCs * (TotalNCs + 1), e.g. 0 to 30 for five criteria.
        Dim OptCriteriaMet As Integer = 0
        Dim TotalNCs As Integer = NCs.Count
        ' Output is declared once, outside the loop, and is not reset for each criterion. A name
        ' that matches no Case leaves it unchanged: -999 on the first criterion, otherwise the
        ' previous criterion's value. That value is then scored against this criterion's bounds
        ' and appended.
        Dim Output As Single = -999

        If NCs.Count > 0 Then

            ' j indexes NCs, its counters and the next slot of OutputVals together. Each pass
            ' computes one value, scores it against that criterion's bounds and appends it.
            For j = 0 To NCs.Count - 1 'loop through optimization criteria
                ' Criteria are selected by their exact label string. Each label a criterion list
                ' may use needs its own Case here, and a label with no Case falls through to
                ' scoring with the carried-over Output.
                Select Case NCs(j).Name
                    Case "IOFC"
                        ' The pricing arguments are not parameters of this method but are read
                        ' from the surrounding object. They must hold the intended prices before
                        ' candidates are scored, since every IOFC value depends on them.
                        Output = C.IOFC(UseComponentPricing, NetMilkPrice, ProteinPrice, FatPrice, OtherSolidsPrice, TotalPremiums_perKG, TotalDeductions_perKG, ppd, NetAnimalValue)
                    Case "IOpurFC"
                        ' Takes the same pricing arguments, in the same order, as the IOFC case
                        ' above.
                        Output = C.IOpurFC(UseComponentPricing, NetMilkPrice, ProteinPrice, FatPrice, OtherSolidsPrice, TotalPremiums_perKG, TotalDeductions_perKG, ppd, NetAnimalValue)
                    Case "Cost"
                        ' Recipe cost is evaluated at this candidate's own TotalDMFed, so two
                        ' candidates with the same recipe but different intake get different
                        ' costs.
                        Output = C.Ration.Recipe.TotalCost(C.TotalDMFed)
                    Case "PurchasedCost"
                        Output = C.Ration.Recipe.TotalPurchasedCost(C.TotalDMFed)
                    Case "DM (%)"
                        If C.TotalDMFed > 0 Then
                            ' DM as a share of the as-fed ration: 22 kg DM in 40 kg as fed gives
                            ' 55.
                            Output = (C.TotalDMFed / C.Ration.Recipe.Get_TotalAsFed(C.TotalDMFed)) * 100
                        Else
                            ' -999 marks a value that cannot be computed because its denominator
                            ' is zero. It normally falls below the safe minimum and is recorded as
                            ' a min violation.
                            Output = -999
                        End If
                    ' Both intake labels return TotalDMFed unchanged, so they differ only in the
                    ' bounds carried by their criterion objects.
                    Case "DMI" : Output = C.TotalDMFed
                    Case "DMI_NRC" : Output = C.TotalDMFed
                    Case "ForageNDF (%BW)"
                        ' Guarded like DM (%): with no positive body weight the value is -999
                        ' instead of a division.
                        If C.FBW > 0 Then
                            Output = (C.GIT.Total_ForageNDF_Intake / C.FBW) * 100
                        Else
                            Output = -999
                        End If

                    ' Forage share of DM has no zero-DM guard, so zero DM gives Infinity or NaN
                    ' instead of -999.
                    Case "Forage (%DM)" : Output = (C.GIT.Total_Forage_Intake / C.TotalDMFed) * 100
                    Case "ME Prod"
                        ' Lactating animals are scored on production allowed for milk, all others
                        ' on gain. The choice is a substring test on AnimalType.
                        If C.AnimalType.Contains("Lactating") Then
                            Output = C.ME_AllowableMilk
                        Else
                            Output = C.ME_AllowableGain
                        End If

                    ' Same substring rule as ME Prod: lactating animals use the milk value, all
                    ' others the gain value.
                    Case "MP Prod"
                        If C.AnimalType.Contains("Lactating") Then
                            Output = C.MP_AllowableMilk
                        Else
                            Output = C.MP_AllowableGain
                        End If

                    ' Supply as a percentage of requirement: 2800 supplied against 2500 required
                    ' gives 112. A zero requirement gives Infinity or NaN.
                    Case "ME" : Output = (C.MEng_Total_Supply / C.MEng_Total_Req) * 100
                    ' Same supply-over-requirement percentage as ME, applied to metabolizable
                    ' protein; 2600 supplied against 2400 required gives about 108.3.
                    Case "MP" : Output = (C.MP_Total_Supply / C.MP_Total_Req) * 100
                    Case "MP Supply (g)" : Output = C.MP_Total_Supply
                    ' The rumen NH3 and peptide values are compared exactly as the rumen object
                    ' reports them, with no scaling here.
                    Case "Rumen NH3" : Output = C.GIT.Rumen.perNH3Req
                    Case "Peptides" : Output = C.GIT.Rumen.perPepReq
                    ' This intake total is divided by 1000 before dividing by TotalDMFed, e.g.
                    ' 5500 / 1000 / 22 * 100 = 25. Criteria such as CP, NDF and ADF divide their
                    ' totals by TotalDMFed directly. A new percentage criterion has to match the
                    ' scale of the total it reads.
                    Case "NFC" : Output = (C.GIT.Total_NFC_Intake / 1000 / C.TotalDMFed) * 100
                    ' Unlike NFC, peNDF intake is divided by TotalDMFed without the 1000 factor
                    ' and without a zero-DM guard.
                    Case "peNDF" : Output = (C.GIT.Total_peNDF_Intake / C.TotalDMFed) * 100
                    Case "NDF (%DM)"
                        If C.TotalDMFed > 0 Then
                            Output = (C.GIT.Total_NDF_Intake / C.TotalDMFed) * 100
                        Else
                            Output = -999
                        End If

                    ' Uses the same zero-DM guard and direct division as NDF (%DM), applied to the
                    ' ADF intake total.
                    Case "ADF (%DM)"
                        If C.TotalDMFed > 0 Then
                            Output = (C.GIT.Total_ADF_Intake / C.TotalDMFed) * 100
                        Else
                            Output = -999
                        End If

                    ' These carbohydrate concentrations are held as fractions and scaled by 100
                    ' here, so 0.045 becomes 4.5.
                    Case "Lactic" : Output = C.GIT.CHO_A2_Conc * 100
                    Case "Sugar" : Output = C.GIT.CHO_A4_Conc * 100
                    Case "Starch" : Output = C.GIT.CHO_B1_Conc * 100
                    Case "Sol. Fiber" : Output = C.GIT.CHO_B2_Conc * 100
                    Case "CHO-C"
                        ' Zero or negative CHO-C intake is treated as not computable here, while
                        ' the "CHO-C (g)" criterion reports 0 for the same case.
                        If C.GIT.Total_CHO_C_Intake > 0 Then
                            Output = C.GIT.Total_CHO_C_Intake
                        Else
                            Output = -999
                        End If
                    ' Fermentable CHO is scaled by 1000 and taken as a share of total CHO intake,
                    ' not of DM.
                    Case "Ferm. CHO" : Output = (C.GIT.Rumen.Total_FermentableCHO / 1000) / C.GIT.Total_CHO_Intake * 100
                    ' Sums the four fermentable fractions, scales by 1000 and divides by DM fed:
                    ' 8800 in total over 22 kg gives 8800 / 1000 / 22 * 100 = 40. There is no
                    ' zero-DM guard.
                    Case "Ferm. CHO (%DM)" : Output = ((C.GIT.Rumen.TotalRDCA4 + C.GIT.Rumen.TotalRDCB1 + C.GIT.Rumen.TotalRDCB2 + C.GIT.Rumen.TotalRDCB3) / 1000) / C.TotalDMFed * 100
                    ' The single-fraction cases use the same scaling as the combined one, so for
                    ' one candidate the four of them add up to Ferm. CHO (%DM).
                    Case "Ferm. Fiber (%DM)" : Output = (C.GIT.Rumen.TotalRDCB3 / 1000) / C.TotalDMFed * 100
                    Case "Ferm. Starch (%DM)" : Output = (C.GIT.Rumen.TotalRDCB1 / 1000) / C.TotalDMFed * 100
                    Case "Ferm. Sugar (%DM)" : Output = (C.GIT.Rumen.TotalRDCA4 / 1000) / C.TotalDMFed * 100
                    Case "Ferm. Sol. Fiber (%DM)" : Output = (C.GIT.Rumen.TotalRDCB2 / 1000) / C.TotalDMFed * 100
                    ' Days to change BCS, MUN and urea cost are taken as computed by the cattle
                    ' object, with no conversion.
                    Case "DTC_BCS" : Output = C.Days_To_Change_BCS
                    Case "MUN" : Output = C.MUN
                    Case "Urea Cost" : Output = C.Urea_Cost
                    ' EE and LCFA use the same 1000 scaling as NFC before dividing by DM fed, and
                    ' neither has a zero-DM guard.
                    Case "EE" : Output = (C.GIT.Total_EE_Intake / 1000 / C.TotalDMFed) * 100
                    Case "LCFA" : Output = (C.GIT.Total_LCFA_Intake / 1000 / C.TotalDMFed) * 100
                    ' Sum of the unsaturated fatty acid intakes over DM scaled by 1000, e.g. 660 /
                    ' (22 * 1000) * 100 = 3.
                    Case "Total UNSAT" : Output = (C.GIT.Total_C16_1_Intake + C.GIT.Total_C18_1_Trans_Intake + C.GIT.Total_C18_1_Cis_Intake + C.GIT.Total_C18_2_Intake + C.GIT.Total_C18_3_Intake) / (C.TotalDMFed * 1000) * 100
                    ' AA_per_Req is read by fixed index in the order MET, LYS, ARG, THR, LEU, ILE,
                    ' VAL, HIS, PHE, TRP. No factor of 100 is applied, unlike the mineral and
                    ' vitamin %Rqd cases, so the stored value is compared as is.
                    Case "MET (%Rqd)" : Output = C.AA_per_Req(0)
                    Case "LYS (%Rqd)" : Output = C.AA_per_Req(1)
                    Case "ARG (%Rqd)" : Output = C.AA_per_Req(2)
                    Case "THR (%Rqd)" : Output = C.AA_per_Req(3)
                    Case "LEU (%Rqd)" : Output = C.AA_per_Req(4)
                    Case "ILE (%Rqd)" : Output = C.AA_per_Req(5)
                    Case "VAL (%Rqd)" : Output = C.AA_per_Req(6)
                    Case "HIS (%Rqd)" : Output = C.AA_per_Req(7)
                    Case "PHE (%Rqd)" : Output = C.AA_per_Req(8)
                    Case "TRP (%Rqd)" : Output = C.AA_per_Req(9)
                    ' AA_to_MP uses the same index order as AA_per_Req and is compared as stored.
                    ' The (g), ratio and :ME cases below divide it by 100, treating it as a
                    ' percentage.
                    Case "MET (%MP)" : Output = C.GIT.AA_to_MP(0)
                    Case "LYS (%MP)" : Output = C.GIT.AA_to_MP(1)
                    Case "ARG (%MP)" : Output = C.GIT.AA_to_MP(2)
                    Case "THR (%MP)" : Output = C.GIT.AA_to_MP(3)
                    Case "LEU (%MP)" : Output = C.GIT.AA_to_MP(4)
                    Case "ILE (%MP)" : Output = C.GIT.AA_to_MP(5)
                    Case "VAL (%MP)" : Output = C.GIT.AA_to_MP(6)
                    Case "HIS (%MP)" : Output = C.GIT.AA_to_MP(7)
                    Case "PHE (%MP)" : Output = C.GIT.AA_to_MP(8)
                    Case "TRP (%MP)" : Output = C.GIT.AA_to_MP(9)
                    ' Grams of one amino acid from its share of MP: 2.2 %MP of a 2500 g supply
                    ' gives 55.
                    Case "MET (g)" : Output = C.GIT.AA_to_MP(0) / 100 * C.MP_Total_Supply
                    Case "LYS (g)" : Output = C.GIT.AA_to_MP(1) / 100 * C.MP_Total_Supply
                    Case "ARG (g)" : Output = C.GIT.AA_to_MP(2) / 100 * C.MP_Total_Supply
                    Case "THR (g)" : Output = C.GIT.AA_to_MP(3) / 100 * C.MP_Total_Supply
                    Case "LEU (g)" : Output = C.GIT.AA_to_MP(4) / 100 * C.MP_Total_Supply
                    Case "ILE (g)" : Output = C.GIT.AA_to_MP(5) / 100 * C.MP_Total_Supply
                    ' Both spellings of this label map to the same value.
                    Case "VAL (g)", "Val (g)" : Output = C.GIT.AA_to_MP(6) / 100 * C.MP_Total_Supply
                    Case "HIS (g)" : Output = C.GIT.AA_to_MP(7) / 100 * C.MP_Total_Supply
                    Case "PHE (g)" : Output = C.GIT.AA_to_MP(8) / 100 * C.MP_Total_Supply
                    Case "TRP (g)" : Output = C.GIT.AA_to_MP(9) / 100 * C.MP_Total_Supply

                    ' Ratio of two %MP values, e.g. 6.6 / 2.2 = 3. A zero MET share gives Infinity
                    ' or NaN.
                    Case "LYS:MET" : Output = C.GIT.AA_to_MP(1) / C.GIT.AA_to_MP(0)
                    ' Milk yield, component and cheese yield values are compared exactly as the
                    ' cattle object returns them.
                    Case "Predicted Milk True Protein (g)" : Output = C.Pred_Milk_Protein_Yield_g
                    Case "Actual Milk True Protein (g)" : Output = C.Actual_Milk_Protein_Yield_g
                    Case "Predicted Milk True Protein (%)" : Output = C.Pred_Milk_Protein_Yield_per
                    Case "Predicted Milk Fat (g)" : Output = C.Pred_Milk_Fat_Yield_g
                    Case "Actual Milk Fat (g)" : Output = C.Actual_Milk_Fat_Yield_g
                    Case "Predicted Milk Fat (%)" : Output = C.Pred_Milk_Fat_Yield_per
                    Case "Predicted Milk Production" : Output = C.Pred_Milk_Yield
                    Case "JALNENEX Casein Yield" : Output = C.JALNENEX_Casein_Yield_g
                    Case "JALNENEX VS Cheddar Yield" : Output = C.JALNENEX_VS_Cheddar_Yield
                    ' Both rumen pH figures and the hours below 5.8 come straight from the rumen
                    ' object.
                    Case "CNCPS Rumen pH" : Output = C.GIT.Rumen.pH
                    Case "JALNENEX Rumen pH" : Output = C.GIT.Rumen.JALNENEX_pH
                    Case "JALNENEX Rumen pH < 5.8 Hrs" : Output = C.GIT.Rumen.JALNENEX_pH_Hrs_Below_5_8
                    ' Soluble protein as a share of CP intake: 1100 over 3300 gives 33.3. There is
                    ' no guard against zero CP intake.
                    Case "SP" : Output = (C.GIT.Total_SP_Intake / C.GIT.Total_CP_Intake) * 100
                    Case "ME Conc." : Output = C.GIT.ME_Conc
                    Case "NEl Conc." : Output = C.GIT.NEl_Conc
                    Case "NEg Conc." : Output = C.GIT.NEg_Conc
                    Case "NEm Conc." : Output = C.GIT.NEm_Conc
                    ' Ash concentration is held as a fraction and scaled by 100.
                    Case "Ash" : Output = C.GIT.AshConc * 100
                    Case "ForageNDF (%NDF)"
                        ' Guarded on total NDF intake, so the forage share of NDF is -999 when no
                        ' NDF is eaten, rather than a division by zero.
                        If C.GIT.Total_NDF_Intake > 0 Then
                            Output = C.GIT.Total_ForageNDF_Intake / C.GIT.Total_NDF_Intake * 100
                        Else
                            Output = -999
                        End If
                    ' Both criteria share the zero-DM guard, and the name is tested again to
                    ' choose the formula.
                    Case "TDN (%)", "CP (%)"
                        If C.TotalDMFed > 0 Then
                            ' Because this exact-label test sits inside a Case shared by two
                            ' labels, the Else branch serves only "TDN (%)".
                            If NCs(j).Name = "CP (%)" Then
                                Output = (C.GIT.Total_CP_Intake / C.TotalDMFed) * 100
                            Else
                                ' TDN is scaled by 1000 before dividing by DM, unlike CP on the
                                ' line above.
                                Output = (C.GIT.TotalAppTDN / 1000 / C.TotalDMFed) * 100
                            End If
                        Else
                            Output = -999
                        End If
                    Case "NEl_3X" : Output = C.GIT.Total_NEl_3X_Intake
                    Case "NEl_3X Conc" : Output = C.GIT.NEl_3X_Conc
                    ' The daily monensin total is used directly here, while the ppm case below
                    ' divides the same total by DM fed.
                    Case "Monensin (mg/day)" : Output = C.GIT.Monensin_Total
                    ' Daily amount over DM fed gives mg per kg: 400 mg over 20 kg is 20 ppm.
                    Case "Monensin (ppm)" : Output = C.GIT.Monensin_Total / C.TotalDMFed
                    ' DCAD1 here and DCAD2 further down are compared as the cattle object computes
                    ' them.
                    Case "DCAD1 (meq/kg)" : Output = C.DCAD1
                    ' The per_X_Req values are fractions of requirement, scaled by 100 here, so
                    ' 0.95 becomes 95.
                    Case "Ca (%Rqd)" : Output = C.per_Ca_Req * 100
                    Case "P (%Rqd)" : Output = C.per_P_Req * 100
                    Case "K (%Rqd)" : Output = C.per_K_Req * 100
                    Case "Mg (%Rqd)" : Output = C.per_Mg_Req * 100
                    Case "S (%Rqd)" : Output = C.per_S_Req * 100
                    Case "Na (%Rqd)" : Output = C.per_Na_Req * 100
                    Case "Cl (%Rqd)" : Output = C.per_Cl_Req * 100
                    Case "Fe (%Rqd)" : Output = C.per_Fe_Req * 100
                    Case "Zn (%Rqd)" : Output = C.per_Zn_Req * 100
                    Case "Co (%Rqd)" : Output = C.per_Co_Req * 100
                    Case "I (%Rqd)" : Output = C.per_I_Req * 100
                    Case "Mn (%Rqd)" : Output = C.per_Mn_Req * 100
                    Case "Se (%Rqd)" : Output = C.per_Se_Req * 100
                    Case "Cu (%Rqd)" : Output = C.per_Cu_Req * 100
                    Case "Vit-A (%Rqd)" : Output = C.per_VitA_Req * 100
                    Case "Vit-D (%Rqd)" : Output = C.per_VitD_Req * 100
                    Case "Vit-E (%Rqd)" : Output = C.per_VitE_Req * 100
                    ' The mineral and vitamin concentrations in these cases are read from GIT
                    ' without any scaling.
                    Case "Ca (%DM)" : Output = C.GIT.per_Ca_Total
                    Case "P (%DM)" : Output = C.GIT.per_P_Total
                    Case "K (%DM)" : Output = C.GIT.per_K_Total
                    Case "Mg (%DM)" : Output = C.GIT.per_Mg_Total
                    Case "S (%DM)" : Output = C.GIT.per_S_Total
                    Case "Na (%DM)" : Output = C.GIT.per_Na_Total
                    Case "Cl (%DM)" : Output = C.GIT.per_Cl_Total
                    Case "Fe (ppm)" : Output = C.GIT.ppm_Fe_Total
                    Case "Zn (ppm)" : Output = C.GIT.ppm_Zn_Total
                    Case "Co (ppm)" : Output = C.GIT.ppm_Co_Total
                    Case "I (ppm)" : Output = C.GIT.ppm_I_Total
                    Case "Mn (ppm)" : Output = C.GIT.ppm_Mn_Total
                    Case "Se (ppm)" : Output = C.GIT.ppm_Se_Total
                    Case "Cu (ppm)" : Output = C.GIT.ppm_Cu_Total
                    Case "Vit-A (KIU/kg)" : Output = C.GIT.KIU_kg_VitA_Total
                    Case "Vit-D (KIU/kg)" : Output = C.GIT.KIU_kg_VitD_Total
                    Case "Vit-E (IU/kg)" : Output = C.GIT.IU_kg_VitE_Total
                    ' Daily gram and milligram mineral totals are used directly. The whole-day
                    ' vitamin cases further down instead multiply a per-kg concentration by DM
                    ' fed.
                    Case "Ca (g)" : Output = C.GIT.Ca_Total
                    Case "P (g)" : Output = C.GIT.P_Total
                    Case "K (g)" : Output = C.GIT.K_Total
                    Case "Mg (g)" : Output = C.GIT.Mg_Total
                    Case "S (g)" : Output = C.GIT.S_Total
                    Case "Na (g)" : Output = C.GIT.Na_Total
                    Case "Cl (g)" : Output = C.GIT.Cl_Total
                    Case "Fe (mg)" : Output = C.GIT.Fe_Total
                    Case "Zn (mg)" : Output = C.GIT.Zn_Total
                    Case "Co (mg)" : Output = C.GIT.Co_Total
                    Case "I (mg)" : Output = C.GIT.I_Total
                    Case "Mn (mg)" : Output = C.GIT.Mn_Total
                    Case "Se (mg)" : Output = C.GIT.Se_Total
                    Case "Cu (mg)" : Output = C.GIT.Cu_Total
                    ' Per-kg concentration times DM fed gives the daily total: 5 KIU/kg at 20 kg
                    ' is 100 KIU.
                    Case "Vit-A (KIU)" : Output = C.GIT.KIU_kg_VitA_Total * C.TotalDMFed
                    Case "Vit-D (KIU)" : Output = C.GIT.KIU_kg_VitD_Total * C.TotalDMFed
                    Case "Vit-E (IU)" : Output = C.GIT.IU_kg_VitE_Total * C.TotalDMFed
                    ' Diet concentrations of these supplements, the salt share and the organic
                    ' mineral shares are compared exactly as GIT holds them.
                    Case "Biotin (ppm)" : Output = C.GIT.Biotin_DietConc
                    Case "Niacin (%DM)" : Output = C.GIT.per_Niacin_Total
                    Case "Chromium (ppm)" : Output = C.GIT.Chromium_DietConc
                    Case "Choline (ppm)" : Output = C.GIT.Choline_DietConc
                    Case "Salt (%DM)" : Output = C.GIT.per_Salt
                    Case "DCAD2 (meq/kg)" : Output = C.DCAD2
                    Case "Org_Zn (%Zn)" : Output = C.GIT.per_Org_Zinc
                    Case "Org_Se (%Se)" : Output = C.GIT.per_Org_Selenium
                    Case "Org_Co (%Co)" : Output = C.GIT.per_Org_Cobalt
                    Case "Org_Mn (%Mn)" : Output = C.GIT.per_Org_Manganese
                    Case "Org_Cu (%Cu)" : Output = C.GIT.per_Org_Copper
                    Case "Org_Chromium (%Chromium)" : Output = C.GIT.per_Org_Chromium
                    ' Milk fever risk is read from the cattle object without scaling.
                    Case "Milk Fever Risk (%)" : Output = C.Milk_Fever_Risk
                    ' Only the water, ECM and Vit-A/D/E added per kg criteria pass through
                    ' DisplayWeight or DisplayPerWeight. Their bounds are compared against the
                    ' converted value, not the raw one.
                    Case "Drinking Water Intake" : Output = DisplayWeight(C.GIT.Predicted_Free_Water_Intake)
                    Case "Total Water Intake" : Output = DisplayWeight(C.GIT.Total_Water_Intake)
                    ' Total manure N is the sum of fecal and urinary N, e.g. 180 + 150 = 330.
                    Case "Total Manure N (g)" : Output = C.Fecal_N + C.Urinary_N
                    Case "Total Manure P (g)" : Output = C.Manure_P
                    ' The added amounts are read raw here. The matching (%DM), (ppm) and per-kg
                    ' cases further down divide the same totals by DM fed.
                    Case "Ca Added (g)" : Output = C.GIT.Ca_Added
                    Case "P Added (g)" : Output = C.GIT.P_Added
                    Case "K Added (g)" : Output = C.GIT.K_Added
                    Case "Mg Added (g)" : Output = C.GIT.Mg_Added
                    Case "S Added (g)" : Output = C.GIT.S_Added
                    Case "Na Added (g)" : Output = C.GIT.Na_Added
                    Case "Cl Added (g)" : Output = C.GIT.Cl_Added
                    Case "Fe Added (mg)" : Output = C.GIT.Fe_Added
                    Case "Zn Added (mg)" : Output = C.GIT.Zn_Added
                    Case "Co Added (mg)" : Output = C.GIT.Co_Added
                    Case "I Added (mg)" : Output = C.GIT.I_Added
                    Case "Mn Added (mg)" : Output = C.GIT.Mn_Added
                    Case "Se Added (mg)" : Output = C.GIT.Se_Added
                    Case "Cu Added (mg)" : Output = C.GIT.Cu_Added
                    Case "Vit-A Added (KIU)" : Output = C.GIT.VitA_Added
                    Case "Vit-D Added (KIU)" : Output = C.GIT.VitD_Added
                    Case "Vit-E Added (IU)" : Output = C.GIT.VitE_Added
                    ' Inputted RUP and RDP totals are compared as stored; their percentage cases
                    ' follow.
                    Case "Inputted RUP (g)" : Output = C.GIT.Total_Inputted_RUP
                    Case "Inputted RDP (g)" : Output = C.GIT.Total_Inputted_RDP

                    ' The inputted protein shares are fractions scaled by 100. The factor is
                    ' written first here, but the result is on the same scale as RUP (%CP) and the
                    ' related cases below.
                    Case "Inputted RUP (%CP)" : Output = 100 * C.GIT.per_Inputted_RUP_of_CP
                    Case "Inputted RUP (%DM)" : Output = 100 * C.GIT.per_Inputted_RUP_of_DM
                    Case "Inputted RDP (%CP)" : Output = 100 * C.GIT.per_Inputted_RDP_of_CP
                    Case "Inputted RDP (%DM)" : Output = 100 * C.GIT.per_Inputted_RDP_of_DM

                    ' From here to "Inputted P Avail (g)", ingredient, additive and contaminant
                    ' totals are read from GIT and compared without conversion, apart from the
                    ' percentage case for inputted TDN.
                    Case "Urea (g)" : Output = C.GIT.Urea_Total
                    Case "Vegetable Fat (g)" : Output = C.GIT.Vegetable_Fat_Total
                    Case "Animal Protein (g)" : Output = C.GIT.Animal_Protein_Total
                    Case "Inputted NEg (Mcal)" : Output = C.GIT.Inputted_NEg_Total
                    Case "Inputted NEm (Mcal)" : Output = C.GIT.Inputted_NEm_Total
                    Case "Inputted TDN (g)" : Output = C.GIT.Inputted_TDN_Total
                    ' Inputted TDN over DM uses the same 1000 scaling as TDN (%) but has no
                    ' zero-DM guard.
                    Case "Inputted TDN (%DM)" : Output = (C.GIT.Inputted_TDN_Total / 1000 / C.TotalDMFed) * 100
                    Case "Organic Fe (mg)" : Output = C.GIT.Organic_Fe_Total
                    Case "Carotene (mg)" : Output = C.GIT.Carotene_Total
                    Case "Beta Carotene (mg)" : Output = C.GIT.Beta_Carotene_Total
                    Case "Thiamine (mg)" : Output = C.GIT.Thiamine_Total
                    Case "Amprolium (mg)" : Output = C.GIT.Amprolium_Total
                    Case "Bambermycin (mg)" : Output = C.GIT.Bambermycin_Total
                    Case "Fenbendazole (mg)" : Output = C.GIT.Fenbendazole_Total
                    Case "MGA (mg)" : Output = C.GIT.MGA_Total
                    Case "Neomycin Base (mg)" : Output = C.GIT.Neomycin_Base_Total
                    Case "Rabon (mg)" : Output = C.GIT.Rabon_Total
                    Case "Rumatel (mg)" : Output = C.GIT.Rumatel_Total
                    Case "Tylosin (mg)" : Output = C.GIT.Tylosin_Total
                    Case "Tilmicosin (mg)" : Output = C.GIT.Tilmicosin_Total
                    Case "EDDI (mg)" : Output = C.GIT.EDDI_Total
                    Case "Altosid (mg)" : Output = C.GIT.Altosid_Total
                    Case "Clarifly (mg)" : Output = C.GIT.Clarifly_Total
                    Case "Zilpaterol (mg)" : Output = C.GIT.Zilpaterol_Total
                    Case "Natural Vit E (IU)" : Output = C.GIT.Natural_Vit_E_Total
                    Case "Gosypol (mg)" : Output = C.GIT.Gosypol_Total
                    Case "DHA (g)" : Output = C.GIT.DHA_Total
                    Case "EPA (g)" : Output = C.GIT.EPA_Total
                    Case "Molybdenum (mg)" : Output = C.GIT.Molybdenum_Total
                    Case "Aflatoxin B1 (mg)" : Output = C.GIT.Aflatoxin_B1_Total
                    Case "Aflatoxin B2 (mg)" : Output = C.GIT.Aflatoxin_B2_Total
                    Case "Aflatoxin G1 (mg)" : Output = C.GIT.Aflatoxin_G1_Total
                    Case "Aflatoxin G2 (mg)" : Output = C.GIT.Aflatoxin_G2_Total
                    Case "Vomitoxin (mg)" : Output = C.GIT.Vomitoxin_Total
                    Case "DON 3-Acetyl (mg)" : Output = C.GIT.DON_3_Acetyl_Total
                    Case "DON 15-Acetyl (mg)" : Output = C.GIT.DON_15_Acetyl_Total
                    Case "Zearalenone (mg)" : Output = C.GIT.Zearalenone_Total
                    Case "Ochratoxin (mg)" : Output = C.GIT.Ochratoxin_Total
                    Case "T2 (mg)" : Output = C.GIT.T2_Total
                    Case "Fumonisin B1 (mg)" : Output = C.GIT.Fumonisin_B1_Total
                    Case "Fumonisin B2 (mg)" : Output = C.GIT.Fumonisin_B2_Total
                    Case "Fumonisin B3 (mg)" : Output = C.GIT.Fumonisin_B3_Total
                    Case "Mold (CFU)" : Output = C.GIT.Mold_Total
                    Case "Ergot (mg)" : Output = C.GIT.Ergot_Total
                    Case "Slaframine (mg)" : Output = C.GIT.Slaframine_Total
                    Case "Patulin (mg)" : Output = C.GIT.Patulin_Total
                    Case "Citrinin (CFU)" : Output = C.GIT.Citrinin_Total
                    Case "Inputted P Avail (g)" : Output = C.GIT.P_Avail_Inputted_Total
                    Case "uNDF (g)" : Output = C.GIT.uNDF_Total
                    Case "C18:2 Intake (g)" : Output = C.GIT.Total_C18_2_Intake
                    Case "C18:3 Intake (g)" : Output = C.GIT.Total_C18_3_Intake
                    ' Sums four C18 intakes. Unlike Total UNSAT, it leaves out C16:1 and is not
                    ' divided by DM, so it stays a daily total.
                    Case "RUFAL Intake (g)" : With C.GIT : Output = .Total_C18_1_Cis_Intake + .Total_C18_1_Trans_Intake + .Total_C18_2_Intake + .Total_C18_3_Intake : End With
                    ' Converts the gram urea total to kg: 250 gives 0.25.
                    Case "Urea (kg)" : Output = C.GIT.Urea_Total / 1000
                    Case "RUP (g)" : Output = C.GIT.Total_RUP
                    Case "RDP (g)" : Output = C.GIT.Total_RDP
                    ' RUP and RDP shares are held as fractions and scaled by 100, so 0.38 becomes
                    ' 38.
                    Case "RUP (%CP)" : Output = C.GIT.per_RUP_of_CP * 100
                    Case "RUP (%DM)" : Output = C.GIT.per_RUP_of_DM * 100
                    Case "RDP (%CP)" : Output = C.GIT.per_RDP_of_CP * 100
                    Case "RDP (%DM)" : Output = C.GIT.per_RDP_of_DM * 100
                    Case "Forage NDF (%DM)"
                        If C.TotalDMFed > 0 Then
                            Output = (C.GIT.Total_ForageNDF_Intake / C.TotalDMFed) * 100
                        Else
                            ' These criteria report 0 rather than -999 when no DM is fed, so they
                            ' pass whenever the safe minimum is zero or below.
                            Output = 0
                        End If
                    ' This case is guarded on DM fed even though its formula only scales a stored
                    ' concentration. With no DM fed it reports 0 whatever that concentration
                    ' holds.
                    Case "Lignin (%DM)"
                        If C.TotalDMFed > 0 Then
                            Output = C.GIT.Lignin_perDM_Conc * 100
                        Else
                            Output = 0
                        End If
                    Case "uNDF (%DM)"
                        If C.TotalDMFed > 0 Then
                            Output = (C.GIT.uNDF_Total / 1000) / C.TotalDMFed * 100
                        Else
                            Output = 0
                        End If

                    ' Added grams are scaled by 1000 and divided by DM fed: 100 g over 20 kg gives
                    ' 0.1 / 20 * 100 = 0.5. The other added macro-mineral cases below use the same
                    ' formula.
                    Case "Ca Added (%DM)"
                        If C.TotalDMFed > 0 Then
                            Output = (C.GIT.Ca_Added / 1000) / C.TotalDMFed * 100
                        Else
                            Output = 0
                        End If
                    Case "P Added (%DM)"
                        If C.TotalDMFed > 0 Then
                            Output = (C.GIT.P_Added / 1000) / C.TotalDMFed * 100
                        Else
                            Output = 0
                        End If
                    Case "K Added (%DM)"
                        If C.TotalDMFed > 0 Then
                            Output = (C.GIT.K_Added / 1000) / C.TotalDMFed * 100
                        Else
                            Output = 0
                        End If
                    Case "Mg Added (%DM)"
                        If C.TotalDMFed > 0 Then
                            Output = (C.GIT.Mg_Added / 1000) / C.TotalDMFed * 100
                        Else
                            Output = 0
                        End If
                    Case "S Added (%DM)"
                        If C.TotalDMFed > 0 Then
                            Output = (C.GIT.S_Added / 1000) / C.TotalDMFed * 100
                        Else
                            Output = 0
                        End If
                    Case "Na Added (%DM)"
                        If C.TotalDMFed > 0 Then
                            Output = (C.GIT.Na_Added / 1000) / C.TotalDMFed * 100
                        Else
                            Output = 0
                        End If
                    Case "Cl Added (%DM)"
                        If C.TotalDMFed > 0 Then
                            Output = (C.GIT.Cl_Added / 1000) / C.TotalDMFed * 100
                        Else
                            Output = 0
                        End If
                    Case "Fe Added (ppm)"
                        If C.TotalDMFed > 0 Then
                            ' Added mg over kg of DM fed gives ppm: 500 mg over 20 kg is 25.
                            Output = (C.GIT.Fe_Added / C.TotalDMFed)
                        Else
                            Output = 0
                        End If
                    Case "Zn Added (ppm)"
                        If C.TotalDMFed > 0 Then
                            Output = (C.GIT.Zn_Added / C.TotalDMFed)
                        Else
                            Output = 0
                        End If
                    Case "Co Added (ppm)"
                        If C.TotalDMFed > 0 Then
                            Output = (C.GIT.Co_Added / C.TotalDMFed)
                        Else
                            Output = 0
                        End If
                    Case "I Added (ppm)"
                        If C.TotalDMFed > 0 Then
                            Output = (C.GIT.I_Added / C.TotalDMFed)
                        Else
                            Output = 0
                        End If
                    Case "Mn Added (ppm)"
                        If C.TotalDMFed > 0 Then
                            Output = (C.GIT.Mn_Added / C.TotalDMFed)
                        Else
                            Output = 0
                        End If
                    Case "Se Added (ppm)"
                        If C.TotalDMFed > 0 Then
                            Output = (C.GIT.Se_Added / C.TotalDMFed)
                        Else
                            Output = 0
                        End If
                    Case "Cu Added (ppm)"
                        If C.TotalDMFed > 0 Then
                            Output = (C.GIT.Cu_Added / C.TotalDMFed)
                        Else
                            Output = 0
                        End If
                    Case "Vit-A Added (KIU/kg)"
                        If C.TotalDMFed > 0 Then
                            ' Per-kg added vitamin goes through DisplayPerWeight, so its bounds
                            ' follow that converted unit.
                            Output = DisplayPerWeight(C.GIT.VitA_Added / C.TotalDMFed)
                        Else
                            Output = 0
                        End If
                    Case "Vit-D Added (KIU/kg)"
                        If C.TotalDMFed > 0 Then
                            Output = DisplayPerWeight(C.GIT.VitD_Added / C.TotalDMFed)
                        Else
                            Output = 0
                        End If
                    Case "Vit-E Added (IU/kg)"
                        If C.TotalDMFed > 0 Then
                            Output = DisplayPerWeight(C.GIT.VitE_Added / C.TotalDMFed)
                        Else
                            Output = 0
                        End If
                    ' Milk urea is compared as the cattle object reports it.
                    Case "Milk Urea (mg/dl)"
                        Output = C.Milk_Urea
                    Case "Total NDF (%BW)"
                        ' Unlike "ForageNDF (%BW)", this has no guard on FBW, so zero body weight
                        ' gives Infinity or NaN.
                        Output = (C.GIT.Total_NDF_Intake / C.FBW) * 100

                    ' Grams of the amino acid per unit of ME supplied. A zero MEng_Total_Supply
                    ' gives Infinity or NaN.
                    Case "MET:ME" : Output = C.GIT.AA_to_MP(0) / 100 * C.MP_Total_Supply / C.MEng_Total_Supply
                    Case "LYS:ME" : Output = C.GIT.AA_to_MP(1) / 100 * C.MP_Total_Supply / C.MEng_Total_Supply
                    Case "ARG:ME" : Output = C.GIT.AA_to_MP(2) / 100 * C.MP_Total_Supply / C.MEng_Total_Supply
                    Case "THR:ME" : Output = C.GIT.AA_to_MP(3) / 100 * C.MP_Total_Supply / C.MEng_Total_Supply
                    Case "LEU:ME" : Output = C.GIT.AA_to_MP(4) / 100 * C.MP_Total_Supply / C.MEng_Total_Supply
                    Case "ILE:ME" : Output = C.GIT.AA_to_MP(5) / 100 * C.MP_Total_Supply / C.MEng_Total_Supply
                    Case "VAL:ME" : Output = C.GIT.AA_to_MP(6) / 100 * C.MP_Total_Supply / C.MEng_Total_Supply
                    Case "HIS:ME" : Output = C.GIT.AA_to_MP(7) / 100 * C.MP_Total_Supply / C.MEng_Total_Supply
                    Case "PHE:ME" : Output = C.GIT.AA_to_MP(8) / 100 * C.MP_Total_Supply / C.MEng_Total_Supply
                    Case "TRP:ME" : Output = C.GIT.AA_to_MP(9) / 100 * C.MP_Total_Supply / C.MEng_Total_Supply
                    ' Milk production as a share of body weight, with no FBW guard: 38 over 650
                    ' gives about 5.8.
                    Case "Milk Production (%BW)" : Output = C.MilkProduction / C.FBW * 100
                    ' ECM passes through DisplayWeight, but ECM (%BW) on the next line divides the
                    ' raw ECM value, so the share of body weight does not depend on that
                    ' conversion.
                    Case "ECM" : Output = DisplayWeight(C.MG.Energy_Corrected_Milk)
                    Case "ECM (%BW)" : Output = C.MG.Energy_Corrected_Milk / C.FBW * 100
                    ' Concentrate intake over body weight is unguarded, like Milk Production
                    ' (%BW).
                    Case "Concentrate Intake (%BW)" : Output = C.GIT.Total_Conc_Intake / C.FBW * 100

                    ' EAA supply and total EAA requirement are compared as the cattle object
                    ' returns them.
                    Case "EAA (g)" : Output = C.EAA
                    Case "Total EAA Req. (g)" : Output = C.EAA_Req

                    Case "CH4 (Mcal)" : Output = C.CH4_Mcal
                    Case "Butyric" : Output = C.GIT.Total_Butyric_Intake
                    ' Total uNDF share of body weight, scaled by 1000. It lacks the FBW guard that
                    ' the time-point uNDF cases below have.
                    Case "uNDF (%BW)" : Output = (C.GIT.uNDF_Total / 1000) / C.FBW * 100

                    ' CHO-C share of DM uses the 1000 scaling and has no zero-DM guard, unlike the
                    ' CHO-C and CHO-C (g) cases.
                    Case "CHO-C (%DM)" : Output = (C.GIT.Total_CHO_C_Intake / 1000) / C.TotalDMFed * 100

                    Case "dNDF-12HR (%NDF)"
                        If C.GIT.Total_NDF_Intake > 0 Then
                            ' Digested NDF at each time point is scaled by 1000 and taken as a
                            ' share of total NDF intake. Zero NDF intake gives -999.
                            Output = (C.GIT.dNDF_12HR_Total / 1000) / C.GIT.Total_NDF_Intake * 100
                        Else
                            Output = -999
                        End If

                    Case "dNDF-30HR (%NDF)"
                        If C.GIT.Total_NDF_Intake > 0 Then
                            Output = (C.GIT.dNDF_30HR_Total / 1000) / C.GIT.Total_NDF_Intake * 100
                        Else
                            Output = -999
                        End If

                    Case "dNDF-72HR (%NDF)"
                        If C.GIT.Total_NDF_Intake > 0 Then
                            Output = (C.GIT.dNDF_72HR_Total / 1000) / C.GIT.Total_NDF_Intake * 100
                        Else
                            Output = -999
                        End If

                    Case "dNDF-120HR (%NDF)"
                        If C.GIT.Total_NDF_Intake > 0 Then
                            Output = (C.GIT.dNDF_120HR_Total / 1000) / C.GIT.Total_NDF_Intake * 100
                        Else
                            Output = -999
                        End If

                    Case "dNDF-240HR (%NDF)"
                        If C.GIT.Total_NDF_Intake > 0 Then
                            Output = (C.GIT.dNDF_240HR_Total / 1000) / C.GIT.Total_NDF_Intake * 100
                        Else
                            Output = -999
                        End If

                    Case "uNDF-12HR (%BW)"
                        If C.FBW > 0 Then
                            ' Undigested NDF at each time point is scaled by 1000 and taken as a
                            ' share of body weight. Zero body weight gives -999.
                            Output = (C.GIT.uNDF_12HR_Total / 1000) / C.FBW * 100
                        Else
                            Output = -999
                        End If
                    Case "uNDF-30HR (%BW)"
                        If C.FBW > 0 Then
                            Output = (C.GIT.uNDF_30HR_Total / 1000) / C.FBW * 100
                        Else
                            Output = -999
                        End If

                    Case "uNDF-72HR (%BW)"
                        If C.FBW > 0 Then
                            Output = (C.GIT.uNDF_72HR_Total / 1000) / C.FBW * 100
                        Else
                            Output = -999
                        End If

                    Case "uNDF-120HR (%BW)"
                        If C.FBW > 0 Then
                            Output = (C.GIT.uNDF_120HR_Total / 1000) / C.FBW * 100
                        Else
                            Output = -999
                        End If

                    Case "uNDF-240HR (%BW)"
                        If C.FBW > 0 Then
                            Output = (C.GIT.uNDF_240HR_Total / 1000) / C.FBW * 100
                        Else
                            Output = -999
                        End If

                    ' Mirrors Monensin (ppm): the daily milligram total over kg of DM fed, with no
                    ' zero-DM guard.
                    Case "Molybdenum (ppm)" : Output = C.GIT.Molybdenum_Total / C.TotalDMFed

                    Case "CHO-C (g)"
                        ' Zero or negative intake reports 0 here, so such a candidate passes
                        ' whenever 0 lies inside the widened safe range.
                        If C.GIT.Total_CHO_C_Intake > 0 Then
                            Output = C.GIT.Total_CHO_C_Intake
                        Else
                            Output = 0
                        End If

                    Case "Allowable Milk (%BW)"
                        If C.FBW > 0 Then
                            ' Milk is limited by the lower of the ME- and MP-allowable values,
                            ' expressed as a share of body weight: min(38, 35) / 650 * 100 ≈ 5.4.
                            Output = Math.Min(C.ME_AllowableMilk, C.MP_AllowableMilk) / C.FBW * 100
                        Else
                            Output = 0
                        End If

                    ' aNDFom reports the same total NDF intake that NDF (%DM) divides by DM, but
                    ' undivided.
                    Case "aNDFom"
                        Output = C.GIT.Total_NDF_Intake

                    Case "C16:0 Intake (g)"
                        Output = C.GIT.Total_C16_0_Intake

                    ' Yields the same number as the LCFA case, since dividing by DM times 1000
                    ' equals dividing by 1000 and then by DM. Unlike LCFA, it reports 0 instead of
                    ' dividing when no DM is fed.
                    Case "TFA (%DM)"
                        If C.TotalDMFed > 0 Then
                            Output = C.GIT.Total_LCFA_Intake / (C.TotalDMFed * 1000) * 100
                        Else
                            Output = 0
                        End If

                    Case "Forage uNDF-30HR"
                        ' Tally is declared inside this Case and has an initializer, so it
                        ' restarts at 0 each time this criterion is evaluated. A block-level Dim
                        ' without an initializer would keep its value from the previous loop pass.
                        Dim Tally As Single = 0
                        ' A missing ration or feed list gives -999 before any feed is read; OrElse
                        ' stops Feeds being touched when Ration is Nothing.
                        If IsNothing(C.Ration) OrElse IsNothing(C.Ration.Feeds) Then
                            Output = -999
                        Else
                            If C.Ration.Feeds.Count > 0 Then
                                ' Ration.DMFed is indexed by the same position ff as Ration.Feeds,
                                ' so the two lists have to stay aligned for each feed's intake to
                                ' be paired with the right feed.
                                For ff = 0 To C.Ration.Feeds.Count - 1
                                    ' Feeds may hold items that are not clsFeed; only clsFeed
                                    ' items are cast and examined.
                                    If TypeOf C.Ration.Feeds(ff) Is clsFeed Then
                                        ' Forage feeds are chosen by a case-sensitive substring
                                        ' test on FeedType, so any type containing "Forage"
                                        ' counts.
                                        If CType(C.Ration.Feeds(ff), clsFeed).FeedType.Contains("Forage") Then
                                            If CType(C.Ration.Feeds(ff), clsFeed).dNDF_30HR > 0 Then
                                                ' Undigested forage NDF is (100 - dNDF_30HR)/100 *
                                                ' NDF/100 * DMFed, summed over forage feeds.
                                                ' Example: dNDF 60, NDF 45, DMFed 8 gives 0.40 *
                                                ' 0.45 * 8 = 1.44. Items that are not clsFeed, and
                                                ' forages without a positive dNDF_30HR, add nothing
                                                ' to the tally.
                                                Tally += ((100 - CType(C.Ration.Feeds(ff), clsFeed).dNDF_30HR) / 100) * (CType(C.Ration.Feeds(ff), clsFeed).NDF / 100) * C.Ration.DMFed(ff)
                                            Else
                                                Output = -999
                                            End If
                                        End If
                                    End If
                                Next
                                ' After the loop the summed tally becomes the value; a ration with
                                ' feeds but no qualifying forage gives 0.
                                Output = Tally
                            Else
                                ' A ration with an empty feed list is reported as -999.
                                Output = -999
                            End If
                        End If

                    Case "Forage dNDF-30HR"
                        ' A separate Tally for this criterion, which is the digested counterpart
                        ' of the uNDF-30HR tally. For the same forages the two add up to NDF/100 *
                        ' DMFed, e.g. 1.44 + 2.16 = 3.6.
                        Dim Tally As Single = 0
                        If IsNothing(C.Ration) OrElse IsNothing(C.Ration.Feeds) Then
                            Output = -999
                        Else
                            If C.Ration.Feeds.Count > 0 Then
                                For ff = 0 To C.Ration.Feeds.Count - 1
                                    If TypeOf C.Ration.Feeds(ff) Is clsFeed Then
                                        If CType(C.Ration.Feeds(ff), clsFeed).FeedType.Contains("Forage") Then
                                            If CType(C.Ration.Feeds(ff), clsFeed).dNDF_30HR > 0 Then
                                                ' This is the digested counterpart of the forage
                                                ' uNDF-30HR tally: dNDF_30HR/100 * NDF/100 * DMFed.
                                                ' With the same example, 0.60 * 0.45 * 8 = 2.16.
                                                Tally += CType(C.Ration.Feeds(ff), clsFeed).dNDF_30HR / 100 * (CType(C.Ration.Feeds(ff), clsFeed).NDF / 100) * C.Ration.DMFed(ff)
                                            Else
                                                Output = -999
                                            End If
                                        End If
                                    End If
                                Next
                                Output = Tally
                            Else
                                Output = -999
                            End If
                        End If

                    ' Total forage intake is compared undivided; Forage (%DM) divides the same
                    ' total by DM fed.
                    Case "Forage" : Output = C.GIT.Total_Forage_Intake

                    Case "Microbial MP (%MP)"
                        If C.GIT.MP_Total > 0 Then
                            ' Bacterial MP as a share of total MP. Zero total MP reports 0 rather
                            ' than -999.
                            Output = C.GIT.MP_Bact / C.GIT.MP_Total * 100
                        Else
                            Output = 0
                        End If
                End Select
                ' NC is only used to read this criterion's bounds; the counters further down are
                ' updated through NCs(j).
                Dim NC = NCs(j)
                Dim TempSafeMin As Single = ((1 - (OptSensitivity / 100)) * NC.SafeMin)
                Dim TempSafeMax As Single = ((1 + (OptSensitivity / 100)) * NC.SafeMax)
                ' Positive sensitivity scales the safe bounds by that percentage; zero or negative
                ' leaves them unchanged. Example: OptSensitivity 10 with SafeMin 16 and SafeMax 18
                ' gives 14.4 and 19.8. For a negative bound the same factor moves it toward zero,
                ' so a negative SafeMin is tightened, not widened. The target bounds Min and Max
                ' are never scaled.
                If OptSensitivity > 0 Then
                    TempSafeMin = ((1 - (OptSensitivity / 100)) * NC.SafeMin)
                    TempSafeMax = ((1 + (OptSensitivity / 100)) * NC.SafeMax)
                Else
                    TempSafeMin = NC.SafeMin
                    TempSafeMax = NC.SafeMax
                End If
                ' A value outside the safe range is counted as a min or max violation and scores
                ' nothing. The target range is only checked once the safe range passes. Output is
                ' a Single, so an unguarded division by zero gives Infinity or NaN rather than an
                ' exception. +Infinity lands as a max violation and -Infinity as a min violation.
                ' NaN fails every comparison, so it neither scores nor records a violation, though
                ' NumTests still rises.
                If Output >= TempSafeMin And Output <= TempSafeMax Then
                    ' Each value inside the safe range adds TotalNCs: with five criteria, every
                    ' safe value is worth 5.
                    OptCriteriaMet += TotalNCs
                    ' The target bounds are tested only inside the safe branch. A value inside
                    ' Min..Max but outside the widened safe range therefore earns nothing.
                    If Output >= NC.Min And Output <= NC.Max Then OptCriteriaMet += 1
                ElseIf Output < TempSafeMin Then
                    ' The violation and test counters live on the NC objects in NCs. They
                    ' accumulate across every candidate scored with the same list, so
                    ' MinViolations / NumTests gives the share of candidates that fell below the
                    ' safe range.
                    NCs(j).MinViolations += 1
                ElseIf Output > TempSafeMax Then
                    ' This branch records values above the widened safe maximum, in the same way
                    ' the branch above records values below the minimum.
                    NCs(j).MaxViolations += 1
                End If
                ' NumTests rises once per criterion per call, whichever branch ran, so it counts
                ' every candidate scored against this criterion.
                NCs(j).NumTests += 1
                NC = Nothing
                ' One value is appended per criterion, in NCs order, whatever the outcome,
                ' including -999. OutputVals(k) lines up with NCs(k) only if the caller passes an
                ' empty list, since the list is never cleared here.
                OutputVals.Add(Output)
            Next
        End If
        ' With an empty NCs this is 0. Otherwise it is the weighted total, where a higher count of
        ' safe criteria always ranks first and target hits break ties.
        Return OptCriteriaMet
    End Function

End Class

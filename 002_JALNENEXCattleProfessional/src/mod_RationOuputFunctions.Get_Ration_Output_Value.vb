' Turns a text caption that names one ration-evaluation output into a single number for one
' animal. The number is read from the clsCattle object passed in, from its GIT, Rumen, Ration and
' Recipe members, and, for the income cases, from pricing settings on the shared Farm object. One
' Select Case on the caption picks the formula: most cases return a stored figure, scale a
' fraction by 100 to give a percent, or divide an intake total by dry matter fed or by body
' weight. Some results pass through DisplayWeight, DisplayEnergy or DisplayPerWeight before being
' returned. Cases that guard a denominator return -999 or 0 when it is not positive, and a caption
' that matches no case returns 0.
Imports JALNENEX.Cattle_Class_Library

Partial Module mod_RationOuputFunctions

    ''' <summary>
    ''' Output must match a Case caption as spelled in the list below, including spaces and the
    ''' bracketed unit; any other text falls through to Case Else and yields 0, which a caller
    ''' cannot tell apart from a real zero. Whatever each formula produces is narrowed to Single
    ''' when it is assigned or returned.
    ''' </summary>
    Public Function Get_Ration_Output_Value(ByVal Output As String, ByVal C As clsCattle) As Single
        ' OutputValue holds the result for every case except the two forage-feed loops near the
        ' end, which return directly without using it.
        Dim OutputValue As Single
        ' Inside this block a leading dot refers to C; the few lines that spell out C. read the
        ' same object.
        With C
            Select Case Output
                ' Both milk figures go through DisplayWeight, so they come out in the same unit as
                ' the other DisplayWeight outputs, such as DMI and Predicted Milk Production.
                Case "Inputted Milk Production" : OutputValue = DisplayWeight(C.MilkProduction)
                Case "Actual Milk Production" : OutputValue = DisplayWeight(C.Actual_MilkProduction)
                ' IOFC and IOpurFC get the same nine Farm settings in the same order, so changing
                ' Farm's pricing changes these outputs at the next call even when C is untouched.
                Case "IOFC" : OutputValue = .IOFC(Farm.UseMilkComponentPricing, Farm.NetMilkPrice, Farm.ProteinPrice, Farm.FatPrice, Farm.OtherSolidsPrice, Farm.TotalPremiums, Farm.TotalDeductions, Farm.ppd, Farm.NetAnimalValue)
                Case "IOpurFC" : OutputValue = .IOpurFC(Farm.UseMilkComponentPricing, Farm.NetMilkPrice, Farm.ProteinPrice, Farm.FatPrice, Farm.OtherSolidsPrice, Farm.TotalPremiums, Farm.TotalDeductions, Farm.ppd, Farm.NetAnimalValue)
                ' The cost cases return 0, not -999, when the ration has no recipe; Cost prices
                ' the animal's own TotalDMFed.
                Case "Cost" : If .Ration.Recipe IsNot Nothing Then OutputValue = .Ration.Recipe.TotalCost(.TotalDMFed) Else OutputValue = 0
                ' Only the recipe is checked here; the cost is divided by the display-converted
                ' ADG, so a cost of 6.00 over a displayed gain of 1.5 gives 4.00 per unit of gain.
                Case "Cost per ADG" : If .Ration.Recipe IsNot Nothing Then OutputValue = .Ration.Recipe.TotalCost(.TotalDMFed) / DisplayWeight(.ADG) Else OutputValue = 0
                ' PurchasedCost passes Ration.TotalDMFed, the ration's own dry matter figure,
                ' where Cost above passes the animal's TotalDMFed.
                Case "PurchasedCost" : If .Ration.Recipe IsNot Nothing Then OutputValue = .Ration.Recipe.TotalPurchasedCost(.Ration.TotalDMFed) Else OutputValue = 0
                ' Dry matter as a percent of as-fed mass: 20 kg of dry matter from 40 kg as fed
                ' gives 20 / 40 * 100 = 50. It needs both positive dry matter and a recipe,
                ' otherwise -999.
                Case "DM (%)" : If .TotalDMFed > 0 AndAlso .Ration.Recipe IsNot Nothing Then OutputValue = .TotalDMFed / .Ration.Recipe.Get_TotalAsFed(.TotalDMFed) * 100 Else OutputValue = -999
                Case "DMI" : OutputValue = DisplayWeight(.TotalDMFed)
                ' Intake as a percent of FBW: 22 kg on a 650 kg animal gives 3.38; -999 when FBW
                ' is not positive.
                Case "DMI (%BW)" : If .FBW > 0 Then OutputValue = .TotalDMFed / .FBW * 100 Else OutputValue = -999
                Case "DMI_NRC" : OutputValue = DisplayWeight(.PredDMI_NRC)
                Case "ForageNDF (%BW)" : If .FBW > 0 Then OutputValue = .GIT.Total_ForageNDF_Intake / .FBW * 100 Else OutputValue = -999
                ' This case and the peNDF, peCHO C, NDF, ADF and CP cases divide the intake
                ' straight by TotalDMFed with no /1000, so those intake totals are in the same
                ' mass unit as TotalDMFed; 12 over 24 gives 50.
                Case "Forage (%DM)" : OutputValue = .GIT.Total_Forage_Intake / .TotalDMFed * 100
                ' Any AnimalType whose text contains "Lactating" reports allowable milk; every
                ' other type reports allowable gain. The MP case below uses the same test.
                Case "ME Prod" : If .AnimalType.Contains("Lactating") Then OutputValue = DisplayWeight(.ME_AllowableMilk) Else OutputValue = DisplayWeight(.ME_AllowableGain)
                Case "MP Prod" : If .AnimalType.Contains("Lactating") Then OutputValue = DisplayWeight(.MP_AllowableMilk) Else OutputValue = DisplayWeight(.MP_AllowableGain)
                ' ME and MP are supply as a percent of requirement: a supply of 66 against a
                ' requirement of 60 gives 110, so values above 100 mean supply exceeds
                ' requirement.
                Case "ME" : OutputValue = .MEng_Total_Supply / .MEng_Total_Req * 100
                Case "MP" : OutputValue = .MP_Total_Supply / .MP_Total_Req * 100
                ' Requirement per unit of predicted intake; the divisor is the display-converted
                ' PredDMI, so the ratio follows the display unit of weight.
                Case "ME req. per kg predicted DMI" : OutputValue = .MEng_Total_Req / DisplayWeight(.PredDMI)
                Case "MP req. per kg predicted DMI" : OutputValue = .MP_Total_Req / DisplayWeight(.PredDMI)
                Case "MP Supply (g)" : OutputValue = .MP_Total_Supply
                Case "MP Supply (g/DMI)" : OutputValue = .MP_Total_Supply / DisplayWeight(.TotalDMFed)
                ' Rumen NH3 and Peptides are returned as stored, with no scaling.
                Case "Rumen NH3" : OutputValue = .GIT.Rumen.perNH3Req
                Case "Peptides" : OutputValue = .GIT.Rumen.perPepReq
                ' The /1000 before dividing by dry matter means NFC intake is held at 1000 times
                ' the unit of TotalDMFed: 8000 over 20 gives 8000 / 1000 / 20 * 100 = 40. The
                ' fermentable, EE, LCFA, TDN and uNDF percent cases below use the same scaling.
                Case "NFC" : OutputValue = .GIT.Total_NFC_Intake / 1000 / .TotalDMFed * 100
                Case "peNDF" : OutputValue = .GIT.Total_peNDF_Intake / .TotalDMFed * 100
                Case "peCHO C" : OutputValue = .GIT.Total_peCHO_C_Intake / .TotalDMFed * 100
                Case "NDF (%DM)" : If .TotalDMFed > 0 Then OutputValue = .GIT.Total_NDF_Intake / .TotalDMFed * 100 Else OutputValue = -999
                Case "ADF (%DM)" : If .TotalDMFed > 0 Then OutputValue = .GIT.Total_ADF_Intake / .TotalDMFed * 100 Else OutputValue = -999
                ' The CHO_*_Conc figures are fractions, so each is multiplied by 100; Sugar +
                ' Starch adds the two percents, so 0.05 and 0.25 give 30.
                Case "Lactic" : OutputValue = .GIT.CHO_A2_Conc * 100
                Case "Sugar" : OutputValue = .GIT.CHO_A4_Conc * 100
                Case "Starch" : OutputValue = .GIT.CHO_B1_Conc * 100
                Case "Sugar + Starch" : OutputValue = .GIT.CHO_A4_Conc * 100 + .GIT.CHO_B1_Conc * 100
                Case "Sol. Fiber" : OutputValue = .GIT.CHO_B2_Conc * 100
                ' A positive intake is returned raw; otherwise -999. The "CHO-C (g)" case further
                ' down returns 0 in the same situation.
                Case "CHO-C" : If .GIT.Total_CHO_C_Intake > 0 Then OutputValue = .GIT.Total_CHO_C_Intake Else OutputValue = -999
                ' This is relative to total carbohydrate intake, not dry matter. The /1000 applies
                ' only to the fermentable total, so Total_CHO_Intake is in TotalDMFed's unit.
                Case "Ferm. CHO" : OutputValue = .GIT.Rumen.Total_FermentableCHO / 1000 / .GIT.Total_CHO_Intake * 100
                Case "Ferm. CHO (%DM)" : OutputValue = .GIT.Rumen.Total_FermentableCHO / 1000 / .TotalDMFed * 100
                Case "Ferm. Fiber (%DM)" : OutputValue = .GIT.Rumen.TotalRDCB3 / 1000 / .TotalDMFed * 100
                Case "Ferm. Starch (%DM)" : OutputValue = .GIT.Rumen.TotalRDCB1 / 1000 / .TotalDMFed * 100
                ' Uses starch intake as the divisor, with the same /1000 on the fermentable amount
                ' only.
                Case "Ferm. Starch (%Starch)" : OutputValue = .GIT.Rumen.TotalRDCB1 / 1000 / .GIT.Total_Starch_Intake * 100
                Case "Ferm. Sugar (%DM)" : OutputValue = .GIT.Rumen.TotalRDCA4 / 1000 / .TotalDMFed * 100
                Case "Ferm. Sol. Fiber (%DM)" : OutputValue = .GIT.Rumen.TotalRDCB2 / 1000 / .TotalDMFed * 100
                Case "DTC_BCS" : OutputValue = .Days_To_Change_BCS
                Case "MUN" : OutputValue = .MUN
                ' Urea Cost goes through DisplayEnergy, not a weight conversion.
                Case "Urea Cost" : OutputValue = DisplayEnergy(.Urea_Cost)
                Case "EE" : OutputValue = .GIT.Total_EE_Intake / 1000 / .TotalDMFed * 100
                Case "LCFA" : OutputValue = .GIT.Total_LCFA_Intake / 1000 / .TotalDMFed * 100
                ' Sums C16:1, trans and cis C18:1, C18:2 and C18:3 intakes and divides by dry
                ' matter times 1000: 500 over 25 gives 500 / 25000 * 100 = 2.
                Case "Total UNSAT" : OutputValue = (.GIT.Total_C16_1_Intake + .GIT.Total_C18_1_Trans_Intake + .GIT.Total_C18_1_Cis_Intake + .GIT.Total_C18_2_Intake + .GIT.Total_C18_3_Intake) / (.TotalDMFed * 1000) * 100

                ' Indexes 0 to 9 map to MET, LYS, ARG, THR, LEU, ILE, VAL, HIS, PHE and TRP. The
                ' same order is used for AA_per_Req, AA_to_MP and every ratio below, so any new
                ' amino-acid output must keep it.
                Case "MET (%Rqd)" : OutputValue = .AA_per_Req(0)
                Case "LYS (%Rqd)" : OutputValue = .AA_per_Req(1)
                Case "ARG (%Rqd)" : OutputValue = .AA_per_Req(2)
                Case "THR (%Rqd)" : OutputValue = .AA_per_Req(3)
                Case "LEU (%Rqd)" : OutputValue = .AA_per_Req(4)
                Case "ILE (%Rqd)" : OutputValue = .AA_per_Req(5)
                Case "VAL (%Rqd)" : OutputValue = .AA_per_Req(6)
                Case "HIS (%Rqd)" : OutputValue = .AA_per_Req(7)
                Case "PHE (%Rqd)" : OutputValue = .AA_per_Req(8)
                Case "TRP (%Rqd)" : OutputValue = .AA_per_Req(9)

                ' AA_to_MP values are already percents of MP and are returned unchanged.
                Case "MET (%MP)" : OutputValue = .GIT.AA_to_MP(0)
                Case "LYS (%MP)" : OutputValue = .GIT.AA_to_MP(1)
                Case "ARG (%MP)" : OutputValue = .GIT.AA_to_MP(2)
                Case "THR (%MP)" : OutputValue = .GIT.AA_to_MP(3)
                Case "LEU (%MP)" : OutputValue = .GIT.AA_to_MP(4)
                Case "ILE (%MP)" : OutputValue = .GIT.AA_to_MP(5)
                Case "VAL (%MP)" : OutputValue = .GIT.AA_to_MP(6)
                Case "HIS (%MP)" : OutputValue = .GIT.AA_to_MP(7)
                Case "PHE (%MP)" : OutputValue = .GIT.AA_to_MP(8)
                Case "TRP (%MP)" : OutputValue = .GIT.AA_to_MP(9)

                ' Grams are the percent of MP divided by 100 and multiplied by total MP supply:
                ' 2.2 % of 2500 g gives 55 g.
                Case "MET (g)" : OutputValue = .GIT.AA_to_MP(0) / 100 * .MP_Total_Supply
                Case "LYS (g)" : OutputValue = .GIT.AA_to_MP(1) / 100 * .MP_Total_Supply
                Case "ARG (g)" : OutputValue = .GIT.AA_to_MP(2) / 100 * .MP_Total_Supply
                Case "THR (g)" : OutputValue = .GIT.AA_to_MP(3) / 100 * .MP_Total_Supply
                Case "LEU (g)" : OutputValue = .GIT.AA_to_MP(4) / 100 * .MP_Total_Supply
                Case "ILE (g)" : OutputValue = .GIT.AA_to_MP(5) / 100 * .MP_Total_Supply
                ' Both spellings map to the same value, so either caption works.
                Case "VAL (g)", "Val (g)" : OutputValue = .GIT.AA_to_MP(6) / 100 * .MP_Total_Supply
                Case "HIS (g)" : OutputValue = .GIT.AA_to_MP(7) / 100 * .MP_Total_Supply
                Case "PHE (g)" : OutputValue = .GIT.AA_to_MP(8) / 100 * .MP_Total_Supply
                Case "TRP (g)" : OutputValue = .GIT.AA_to_MP(9) / 100 * .MP_Total_Supply

                ' Ratio of the two percents: 6.6 and 2.2 give 3.
                Case "LYS:MET" : OutputValue = .GIT.AA_to_MP(1) / .GIT.AA_to_MP(0)
                Case "Predicted Milk True Protein (g)" : OutputValue = .Pred_Milk_Protein_Yield_g
                Case "Actual Milk True Protein (g)" : OutputValue = .Actual_Milk_Protein_Yield_g
                Case "Predicted Milk True Protein (%)" : OutputValue = .Pred_Milk_Protein_Yield_per
                Case "Predicted Milk Fat (g)" : OutputValue = .Pred_Milk_Fat_Yield_g
                Case "Actual Milk Fat (g)" : OutputValue = .Actual_Milk_Fat_Yield_g
                Case "Predicted Milk Fat (%)" : OutputValue = .Pred_Milk_Fat_Yield_per

                Case "Predicted Milk Production" : OutputValue = DisplayWeight(.Pred_Milk_Yield)
                ' Protein and fat grams are summed and divided by 1000 before DisplayWeight: 1150
                ' + 1450 gives 2.6. The %BW case skips DisplayWeight and divides by FBW, so 2.6 /
                ' 650 * 100 = 0.4.
                Case "Component Yield (Fat+Protein)" : OutputValue = DisplayWeight((.Actual_Milk_Protein_Yield_g + .Actual_Milk_Fat_Yield_g) / 1000)
                Case "Component Yield (Fat+Protein) %BW" : OutputValue = (.Actual_Milk_Protein_Yield_g + .Actual_Milk_Fat_Yield_g) / 1000 / .FBW * 100
                Case "JALNENEX Casein Yield" : OutputValue = .JALNENEX_Casein_Yield_g
                Case "JALNENEX VS Cheddar Yield" : OutputValue = .JALNENEX_VS_Cheddar_Yield

                ' Two pH figures from different Rumen properties, plus the hours figure, are all
                ' returned as stored.
                Case "CNCPS Rumen pH" : OutputValue = .GIT.Rumen.pH
                Case "JALNENEX Rumen pH" : OutputValue = .GIT.Rumen.JALNENEX_pH
                Case "JALNENEX Rumen pH < 5.8 Hrs" : OutputValue = .GIT.Rumen.JALNENEX_pH_Hrs_Below_5_8

                ' SP intake as a percent of CP intake.
                Case "SP" : OutputValue = .GIT.Total_SP_Intake / .GIT.Total_CP_Intake * 100

                ' The inner DisplayPerWeight is applied first, then DisplayEnergy, for each
                ' concentration.
                Case "ME Conc." : OutputValue = DisplayEnergy(DisplayPerWeight(.GIT.ME_Conc))
                Case "NEl Conc." : OutputValue = DisplayEnergy(DisplayPerWeight(.GIT.NEl_Conc))
                Case "NEg Conc." : OutputValue = DisplayEnergy(DisplayPerWeight(.GIT.NEg_Conc))
                Case "NEm Conc." : OutputValue = DisplayEnergy(DisplayPerWeight(.GIT.NEm_Conc))
                ' AshConc is a fraction, scaled to a percent.
                Case "Ash" : OutputValue = .GIT.AshConc * 100

                ' Guarded on total NDF intake, which is the divisor; with no NDF the result is
                ' -999.
                Case "ForageNDF (%NDF)"
                    If .GIT.Total_NDF_Intake > 0 Then
                        OutputValue = .GIT.Total_ForageNDF_Intake / .GIT.Total_NDF_Intake * 100
                    Else
                        OutputValue = -999
                    End If

                ' TDN uses the /1000 scaling: 15000 over 22 gives about 68.2.
                Case "TDN (%)"
                    If .TotalDMFed > 0 Then
                        OutputValue = .GIT.TotalAppTDN / 1000 / .TotalDMFed * 100
                    Else
                        OutputValue = -999
                    End If

                Case "CP (%)"
                    If .TotalDMFed > 0 Then
                        OutputValue = .GIT.Total_CP_Intake / .TotalDMFed * 100
                    Else
                        OutputValue = -999
                    End If

                Case "NEl_3X" : OutputValue = DisplayEnergy(.GIT.Total_NEl_3X_Intake)
                Case "NEl_3X Conc" : OutputValue = DisplayEnergy(DisplayPerWeight(.GIT.NEl_3X_Conc))
                Case "Monensin (mg/day)" : OutputValue = .GIT.Monensin_Total
                ' Total monensin divided by dry matter: 400 over 20 gives 20.
                Case "Monensin (ppm)"
                    OutputValue = .GIT.Monensin_Total / .TotalDMFed
                Case "DCAD1 (meq/kg)" : OutputValue = .DCAD1
                ' The per_*_Req figures are fractions of requirement, so 1.05 becomes 105. The %DM
                ' and ppm cases that follow are returned as stored.
                Case "Ca (%Rqd)" : OutputValue = .per_Ca_Req * 100
                Case "P (%Rqd)" : OutputValue = .per_P_Req * 100
                Case "K (%Rqd)" : OutputValue = .per_K_Req * 100
                Case "Mg (%Rqd)" : OutputValue = .per_Mg_Req * 100
                Case "S (%Rqd)" : OutputValue = .per_S_Req * 100
                Case "Na (%Rqd)" : OutputValue = .per_Na_Req * 100
                Case "Cl (%Rqd)" : OutputValue = .per_Cl_Req * 100
                Case "Fe (%Rqd)" : OutputValue = .per_Fe_Req * 100
                Case "Zn (%Rqd)" : OutputValue = .per_Zn_Req * 100
                Case "Co (%Rqd)" : OutputValue = .per_Co_Req * 100
                Case "I (%Rqd)" : OutputValue = .per_I_Req * 100
                Case "Mn (%Rqd)" : OutputValue = .per_Mn_Req * 100
                Case "Se (%Rqd)" : OutputValue = .per_Se_Req * 100
                Case "Cu (%Rqd)" : OutputValue = .per_Cu_Req * 100
                Case "Vit-A (%Rqd)" : OutputValue = .per_VitA_Req * 100
                Case "Vit-D (%Rqd)" : OutputValue = .per_VitD_Req * 100
                Case "Vit-E (%Rqd)" : OutputValue = .per_VitE_Req * 100
                Case "Ca (%DM)" : OutputValue = .GIT.per_Ca_Total
                Case "P (%DM)" : OutputValue = .GIT.per_P_Total
                Case "K (%DM)" : OutputValue = .GIT.per_K_Total
                Case "Mg (%DM)" : OutputValue = .GIT.per_Mg_Total
                Case "S (%DM)" : OutputValue = .GIT.per_S_Total
                Case "Na (%DM)" : OutputValue = .GIT.per_Na_Total
                Case "Cl (%DM)" : OutputValue = .GIT.per_Cl_Total
                Case "Fe (ppm)" : OutputValue = .GIT.ppm_Fe_Total
                Case "Zn (ppm)" : OutputValue = .GIT.ppm_Zn_Total
                Case "Co (ppm)" : OutputValue = .GIT.ppm_Co_Total
                Case "I (ppm)" : OutputValue = .GIT.ppm_I_Total
                Case "Mn (ppm)" : OutputValue = .GIT.ppm_Mn_Total
                Case "Se (ppm)" : OutputValue = .GIT.ppm_Se_Total
                Case "Cu (ppm)" : OutputValue = .GIT.ppm_Cu_Total
                ' Vitamin concentrations go through DisplayPerWeight; the unconverted figures are
                ' also used in the totals below.
                Case "Vit-A" : OutputValue = DisplayPerWeight(.GIT.KIU_kg_VitA_Total)
                Case "Vit-D" : OutputValue = DisplayPerWeight(.GIT.KIU_kg_VitD_Total)
                Case "Vit-E" : OutputValue = DisplayPerWeight(.GIT.IU_kg_VitE_Total)
                Case "Ca (g)" : OutputValue = .GIT.Ca_Total
                Case "P (g)" : OutputValue = .GIT.P_Total
                Case "K (g)" : OutputValue = .GIT.K_Total
                Case "Mg (g)" : OutputValue = .GIT.Mg_Total
                Case "S (g)" : OutputValue = .GIT.S_Total
                Case "Na (g)" : OutputValue = .GIT.Na_Total
                Case "Cl (g)" : OutputValue = .GIT.Cl_Total
                Case "Fe (mg)" : OutputValue = .GIT.Fe_Total
                Case "Zn (mg)" : OutputValue = .GIT.Zn_Total
                Case "Co (mg)" : OutputValue = .GIT.Co_Total
                Case "I (mg)" : OutputValue = .GIT.I_Total
                Case "Mn (mg)" : OutputValue = .GIT.Mn_Total
                Case "Se (mg)" : OutputValue = .GIT.Se_Total
                Case "Cu (mg)" : OutputValue = .GIT.Cu_Total
                ' A per-kg concentration times dry matter gives a daily total: 100 KIU/kg over 22
                ' kg gives 2200 KIU.
                Case "Vit-A (KIU)" : OutputValue = .GIT.KIU_kg_VitA_Total * .TotalDMFed
                Case "Vit-D (KIU)" : OutputValue = .GIT.KIU_kg_VitD_Total * .TotalDMFed
                Case "Vit-E (IU)" : OutputValue = .GIT.IU_kg_VitE_Total * .TotalDMFed
                Case "Biotin (ppm)" : OutputValue = .GIT.Biotin_DietConc
                Case "Niacin (%DM)" : OutputValue = .GIT.per_Niacin_Total
                Case "Chromium (ppm)" : OutputValue = .GIT.Chromium_DietConc
                Case "Choline (ppm)" : OutputValue = .GIT.Choline_DietConc
                Case "Lasalocid (mg/day)" : OutputValue = .GIT.Lasalocid_Total
                Case "Lasalocid (ppm)" : OutputValue = .GIT.Lasalocid_DietConc
                Case "Chlortetracycline (mg/day)" : OutputValue = .GIT.Chlortetracycline_Total
                Case "Chlortetracycline (ppm)" : OutputValue = .GIT.Chlortetracycline_DietConc
                Case "Salt (%DM)" : OutputValue = .GIT.per_Salt
                Case "DCAD2 (meq/kg)" : OutputValue = .DCAD2
                Case "Org_Zn (%Zn)" : OutputValue = .GIT.per_Org_Zinc
                Case "Org_Se (%Se)" : OutputValue = .GIT.per_Org_Selenium
                Case "Org_Co (%Co)" : OutputValue = .GIT.per_Org_Cobalt
                Case "Org_Mn (%Mn)" : OutputValue = .GIT.per_Org_Manganese
                Case "Org_Cu (%Cu)" : OutputValue = .GIT.per_Org_Copper
                Case "Org_Chromium (%Chromium)" : OutputValue = .GIT.per_Org_Chromium
                Case "Milk Fever Risk (%)" : OutputValue = .Milk_Fever_Risk
                Case "Drinking Water Intake" : OutputValue = DisplayWeight(.GIT.Predicted_Free_Water_Intake)
                Case "Total Water Intake" : OutputValue = DisplayWeight(.GIT.Total_Water_Intake)
                ' Manure N is the sum of fecal and urinary N.
                Case "Total Manure N (g)" : OutputValue = .Fecal_N + .Urinary_N
                Case "Total Manure P (g)" : OutputValue = .Manure_P
                ' Added amounts are returned raw here; the %DM and ppm forms of the same fields
                ' come further down.
                Case "Ca Added (g)" : OutputValue = .GIT.Ca_Added
                Case "P Added (g)" : OutputValue = .GIT.P_Added
                Case "K Added (g)" : OutputValue = .GIT.K_Added
                Case "Mg Added (g)" : OutputValue = .GIT.Mg_Added
                Case "S Added (g)" : OutputValue = .GIT.S_Added
                Case "Na Added (g)" : OutputValue = .GIT.Na_Added
                Case "Cl Added (g)" : OutputValue = .GIT.Cl_Added
                Case "Fe Added (mg)" : OutputValue = .GIT.Fe_Added
                Case "Zn Added (mg)" : OutputValue = .GIT.Zn_Added
                Case "Co Added (mg)" : OutputValue = .GIT.Co_Added
                Case "I Added (mg)" : OutputValue = .GIT.I_Added
                Case "Mn Added (mg)" : OutputValue = .GIT.Mn_Added
                Case "Se Added (mg)" : OutputValue = .GIT.Se_Added
                Case "Cu Added (mg)" : OutputValue = .GIT.Cu_Added
                Case "Vit-A Added (KIU)" : OutputValue = .GIT.VitA_Added
                Case "Vit-D Added (KIU)" : OutputValue = .GIT.VitD_Added
                Case "Vit-E Added (IU)" : OutputValue = .GIT.VitE_Added
                Case "Inputted RUP (g)" : OutputValue = .GIT.Total_Inputted_RUP
                Case "Inputted RDP (g)" : OutputValue = .GIT.Total_Inputted_RDP
                ' The inputted RUP and RDP shares are fractions, scaled to percents.
                Case "Inputted RUP (%CP)" : OutputValue = 100 * .GIT.per_Inputted_RUP_of_CP
                Case "Inputted RUP (%DM)" : OutputValue = 100 * .GIT.per_Inputted_RUP_of_DM
                Case "Inputted RDP (%CP)" : OutputValue = 100 * .GIT.per_Inputted_RDP_of_CP
                Case "Inputted RDP (%DM)" : OutputValue = 100 * .GIT.per_Inputted_RDP_of_DM
                Case "Urea (g)" : OutputValue = .GIT.Urea_Total
                Case "Vegetable Fat (g)" : OutputValue = .GIT.Vegetable_Fat_Total
                Case "Animal Protein (g)" : OutputValue = .GIT.Animal_Protein_Total
                Case "Inputted NEg (Mcal)" : OutputValue = DisplayEnergy(.GIT.Inputted_NEg_Total)
                ' DisplayEnergy is applied to the total, the result is divided by dry matter, and
                ' DisplayPerWeight is applied last; with no dry matter the result is -999. The NEm
                ' and NEl cases follow the same order.
                Case "Inputted NEg (Mcal/kg)" : If .TotalDMFed > 0 Then OutputValue = DisplayPerWeight(DisplayEnergy(.GIT.Inputted_NEg_Total) / .TotalDMFed) Else OutputValue = -999
                Case "Inputted NEm (Mcal)" : OutputValue = DisplayEnergy(.GIT.Inputted_NEm_Total)
                Case "Inputted NEm (Mcal/Kg)" : If .TotalDMFed > 0 Then OutputValue = DisplayPerWeight(DisplayEnergy(.GIT.Inputted_NEm_Total) / .TotalDMFed) Else OutputValue = -999
                Case "Inputted NEl (Mcal)" : OutputValue = DisplayEnergy(.GIT.Inputted_NEl_Total)
                Case "Inputted NEl (Mcal/Kg)" : If .TotalDMFed > 0 Then OutputValue = DisplayPerWeight(DisplayEnergy(.GIT.Inputted_NEl_Total) / .TotalDMFed) Else OutputValue = -999
                Case "Inputted TDN (g)" : OutputValue = .GIT.Inputted_TDN_Total
                ' Inputted TDN grams use the /1000 scaling before dividing by dry matter.
                Case "Inputted TDN (%DM)" : If .TotalDMFed > 0 Then OutputValue = .GIT.Inputted_TDN_Total / 1000 / .TotalDMFed * 100 Else OutputValue = -999
                Case "Organic Fe (mg)" : OutputValue = .GIT.Organic_Fe_Total
                Case "Carotene (mg)" : OutputValue = .GIT.Carotene_Total
                Case "Beta Carotene (mg)" : OutputValue = .GIT.Beta_Carotene_Total
                Case "Thiamine (mg)" : OutputValue = .GIT.Thiamine_Total
                Case "Amprolium (mg)" : OutputValue = .GIT.Amprolium_Total
                Case "Bambermycin (mg)" : OutputValue = .GIT.Bambermycin_Total
                Case "Fenbendazole (mg)" : OutputValue = .GIT.Fenbendazole_Total
                Case "MGA (mg)" : OutputValue = .GIT.MGA_Total
                Case "Neomycin Base (mg)" : OutputValue = .GIT.Neomycin_Base_Total
                Case "Rabon (mg)" : OutputValue = .GIT.Rabon_Total
                Case "Rumatel (mg)" : OutputValue = .GIT.Rumatel_Total
                Case "Tylosin (mg)" : OutputValue = .GIT.Tylosin_Total
                Case "Tilmicosin (mg)" : OutputValue = .GIT.Tilmicosin_Total
                Case "EDDI (mg)" : OutputValue = .GIT.EDDI_Total
                Case "Altosid (mg)" : OutputValue = .GIT.Altosid_Total
                Case "Clarifly (mg)" : OutputValue = .GIT.Clarifly_Total
                Case "Zilpaterol (mg)" : OutputValue = .GIT.Zilpaterol_Total
                Case "Natural Vit E (IU)" : OutputValue = .GIT.Natural_Vit_E_Total
                Case "Gosypol (mg)" : OutputValue = .GIT.Gosypol_Total
                Case "DHA (g)" : OutputValue = .GIT.DHA_Total
                Case "EPA (g)" : OutputValue = .GIT.EPA_Total
                ' Ratio of the two gram totals: 6 and 3 give 2.
                Case "DHA:EPA Ratio" : OutputValue = .GIT.DHA_Total / .GIT.EPA_Total
                Case "DPA (g)" : OutputValue = .GIT.DPA_Total
                Case "Molybdenum (mg)" : OutputValue = .GIT.Molybdenum_Total
                Case "Aflatoxin B1 (mg)" : OutputValue = .GIT.Aflatoxin_B1_Total
                Case "Aflatoxin B2 (mg)" : OutputValue = .GIT.Aflatoxin_B2_Total
                Case "Aflatoxin G1 (mg)" : OutputValue = .GIT.Aflatoxin_G1_Total
                Case "Aflatoxin G2 (mg)" : OutputValue = .GIT.Aflatoxin_G2_Total
                Case "Vomitoxin (mg)" : OutputValue = .GIT.Vomitoxin_Total
                Case "DON 3-Acetyl (mg)" : OutputValue = .GIT.DON_3_Acetyl_Total
                Case "DON 15-Acetyl (mg)" : OutputValue = .GIT.DON_15_Acetyl_Total
                Case "Zearalenone (mg)" : OutputValue = .GIT.Zearalenone_Total
                Case "Ochratoxin (mg)" : OutputValue = .GIT.Ochratoxin_Total
                Case "T2 (mg)" : OutputValue = .GIT.T2_Total
                Case "Fumonisin B1 (mg)" : OutputValue = .GIT.Fumonisin_B1_Total
                Case "Fumonisin B2 (mg)" : OutputValue = .GIT.Fumonisin_B2_Total
                Case "Fumonisin B3 (mg)" : OutputValue = .GIT.Fumonisin_B3_Total
                Case "Mold (CFU)" : OutputValue = .GIT.Mold_Total
                Case "Ergot (mg)" : OutputValue = .GIT.Ergot_Total
                Case "Slaframine (mg)" : OutputValue = .GIT.Slaframine_Total
                Case "Patulin (mg)" : OutputValue = .GIT.Patulin_Total
                Case "Citrinin (CFU)" : OutputValue = .GIT.Citrinin_Total
                Case "Inputted P Avail (g)" : OutputValue = .GIT.P_Avail_Inputted_Total
                Case "uNDF (g)" : OutputValue = .GIT.uNDF_Total
                ' Fatty-acid intakes are returned raw, in grams.
                Case "C12:0 Intake (g)" : OutputValue = .GIT.Total_C12_0_Intake
                Case "C14:0 Intake (g)" : OutputValue = .GIT.Total_C14_0_Intake
                Case "C16:0 Intake (g)" : OutputValue = .GIT.Total_C16_0_Intake
                Case "C16:1 Intake (g)" : OutputValue = .GIT.Total_C16_1_Intake
                Case "C18:0 Intake (g)" : OutputValue = .GIT.Total_C18_0_Intake
                Case "C18:1 Trans Intake (g)" : OutputValue = .GIT.Total_C18_1_Trans_Intake
                Case "C18:1 Cis Intake (g)" : OutputValue = .GIT.Total_C18_1_Cis_Intake
                Case "C18:2 Intake (g)" : OutputValue = .GIT.Total_C18_2_Intake
                Case "C18:3 Intake (g)" : OutputValue = .GIT.Total_C18_3_Intake
                Case "C18:4 Intake (g)" : OutputValue = .GIT.Total_C18_4_Intake
                ' C16:0 over the sum of both C18:1 forms: 300 / (50 + 250) gives 1.
                Case "C16:0 to C18:1 (c+t) Intake" : OutputValue = .GIT.Total_C16_0_Intake / (.GIT.Total_C18_1_Trans_Intake + .GIT.Total_C18_1_Cis_Intake)
                Case "Other Lipid Intake (g)" : OutputValue = .GIT.Total_OtherLipid_Intake
                Case "IntTFA Intake (g)" : OutputValue = .GIT.Total_IntTFA
                Case "LCFA Intake (g)" : OutputValue = .GIT.Total_LCFA_Intake
                ' Unlike Total UNSAT, this sum leaves out C16:1 and is not scaled to dry matter.
                Case "RUFAL Intake (g)" : OutputValue = .GIT.Total_C18_1_Cis_Intake + .GIT.Total_C18_1_Trans_Intake + .GIT.Total_C18_2_Intake + .GIT.Total_C18_3_Intake
                ' Urea grams are divided by 1000 before DisplayWeight; "Urea (g)" above returns
                ' the raw total.
                Case "Urea (kg)" : OutputValue = DisplayWeight(.GIT.Urea_Total / 1000)
                Case "RUP (g)" : OutputValue = .GIT.Total_RUP
                Case "RDP (g)" : OutputValue = .GIT.Total_RDP
                ' The RUP and RDP shares are fractions, scaled to percents.
                Case "RUP (%CP)" : OutputValue = .GIT.per_RUP_of_CP * 100
                Case "RUP (%DM)" : OutputValue = .GIT.per_RUP_of_DM * 100
                Case "RDP (%CP)" : OutputValue = .GIT.per_RDP_of_CP * 100
                Case "RDP (%DM)" : OutputValue = .GIT.per_RDP_of_DM * 100

                ' From here the guarded %DM cases fall back to 0, not -999. This caption differs
                ' from "ForageNDF (%BW)" above only by a space and its unit.
                Case "Forage NDF (%DM)" : If .TotalDMFed > 0 Then OutputValue = .GIT.Total_ForageNDF_Intake / .TotalDMFed * 100 Else OutputValue = 0
                ' The guard checks dry matter even though the formula does not divide by it, so
                ' with no dry matter the result is 0.
                Case "Lignin (%DM)" : If .TotalDMFed > 0 Then OutputValue = .GIT.Lignin_perDM_Conc * 100 Else OutputValue = 0
                Case "uNDF (%DM)" : If .TotalDMFed > 0 Then OutputValue = .GIT.uNDF_Total / 1000 / .TotalDMFed * 100 Else OutputValue = 0

                ' Grams divided by 1000 and by kg of dry matter, times 100, give g per 100 g: 150
                ' g of Ca over 25 kg gives 0.6.
                Case "Ca Added (%DM)" : If .TotalDMFed > 0 Then OutputValue = .GIT.Ca_Added / 1000 / .TotalDMFed * 100 Else OutputValue = 0 'g/100g
                Case "P Added (%DM)" : If .TotalDMFed > 0 Then OutputValue = .GIT.P_Added / 1000 / .TotalDMFed * 100 Else OutputValue = 0 'g/100g
                Case "K Added (%DM)" : If .TotalDMFed > 0 Then OutputValue = .GIT.K_Added / 1000 / .TotalDMFed * 100 Else OutputValue = 0 'g/100g
                Case "Mg Added (%DM)" : If .TotalDMFed > 0 Then OutputValue = .GIT.Mg_Added / 1000 / .TotalDMFed * 100 Else OutputValue = 0 'g/100g
                Case "S Added (%DM)" : If .TotalDMFed > 0 Then OutputValue = .GIT.S_Added / 1000 / .TotalDMFed * 100 Else OutputValue = 0 'g/100g
                Case "Na Added (%DM)" : If .TotalDMFed > 0 Then OutputValue = .GIT.Na_Added / 1000 / .TotalDMFed * 100 Else OutputValue = 0 'g/100g
                Case "Cl Added (%DM)" : If .TotalDMFed > 0 Then OutputValue = .GIT.Cl_Added / 1000 / .TotalDMFed * 100 Else OutputValue = 0 'g/100g

                ' mg divided by kg of dry matter gives mg/kg: 500 mg of Zn over 25 kg gives 20.
                Case "Fe Added (ppm)" : If .TotalDMFed > 0 Then OutputValue = .GIT.Fe_Added / .TotalDMFed Else OutputValue = 0 'mg/kg
                Case "Zn Added (ppm)" : If .TotalDMFed > 0 Then OutputValue = .GIT.Zn_Added / .TotalDMFed Else OutputValue = 0 'mg/kg
                Case "Co Added (ppm)" : If .TotalDMFed > 0 Then OutputValue = .GIT.Co_Added / .TotalDMFed Else OutputValue = 0 'mg/kg
                Case "I Added (ppm)" : If .TotalDMFed > 0 Then OutputValue = .GIT.I_Added / .TotalDMFed Else OutputValue = 0 'mg/kg
                Case "Mn Added (ppm)" : If .TotalDMFed > 0 Then OutputValue = .GIT.Mn_Added / .TotalDMFed Else OutputValue = 0 'mg/kg
                Case "Se Added (ppm)" : If .TotalDMFed > 0 Then OutputValue = .GIT.Se_Added / .TotalDMFed Else OutputValue = 0 'mg/kg
                Case "Cu Added (ppm)" : If .TotalDMFed > 0 Then OutputValue = .GIT.Cu_Added / .TotalDMFed Else OutputValue = 0 'mg/kg

                ' Added vitamin is divided by dry matter first, then passed through
                ' DisplayPerWeight.
                Case "Vit-A Added (KIU/kg)" : If .TotalDMFed > 0 Then OutputValue = DisplayPerWeight(.GIT.VitA_Added / .TotalDMFed) Else OutputValue = 0 'kIU/kg
                Case "Vit-D Added (KIU/kg)" : If .TotalDMFed > 0 Then OutputValue = DisplayPerWeight(.GIT.VitD_Added / .TotalDMFed) Else OutputValue = 0 'kIU/kg
                Case "Vit-E Added (IU/kg)" : If .TotalDMFed > 0 Then OutputValue = DisplayPerWeight(.GIT.VitE_Added / .TotalDMFed) Else OutputValue = 0 'IU/kg

                Case "Milk Urea (mg/dl)" : OutputValue = .Milk_Urea
                Case "Total NDF (%BW)" : OutputValue = .GIT.Total_NDF_Intake / .FBW * 100

                ' The grams of each amino acid, computed as in the (g) cases, are divided by ME
                ' supply: 55 g over 66 gives about 0.83.
                Case "MET:ME" : OutputValue = .GIT.AA_to_MP(0) / 100 * .MP_Total_Supply / .MEng_Total_Supply
                Case "LYS:ME" : OutputValue = .GIT.AA_to_MP(1) / 100 * .MP_Total_Supply / .MEng_Total_Supply
                Case "ARG:ME" : OutputValue = .GIT.AA_to_MP(2) / 100 * .MP_Total_Supply / .MEng_Total_Supply
                Case "THR:ME" : OutputValue = .GIT.AA_to_MP(3) / 100 * .MP_Total_Supply / .MEng_Total_Supply
                Case "LEU:ME" : OutputValue = .GIT.AA_to_MP(4) / 100 * .MP_Total_Supply / .MEng_Total_Supply
                Case "ILE:ME" : OutputValue = .GIT.AA_to_MP(5) / 100 * .MP_Total_Supply / .MEng_Total_Supply
                Case "VAL:ME" : OutputValue = .GIT.AA_to_MP(6) / 100 * .MP_Total_Supply / .MEng_Total_Supply
                Case "HIS:ME" : OutputValue = .GIT.AA_to_MP(7) / 100 * .MP_Total_Supply / .MEng_Total_Supply
                Case "PHE:ME" : OutputValue = .GIT.AA_to_MP(8) / 100 * .MP_Total_Supply / .MEng_Total_Supply
                Case "TRP:ME" : OutputValue = .GIT.AA_to_MP(9) / 100 * .MP_Total_Supply / .MEng_Total_Supply
                ' Total EAA divided by ME supply.
                Case "EAA:ME" : OutputValue = .EAA / .MEng_Total_Supply
                ' MilkProduction is used raw here, not through DisplayWeight, before dividing by
                ' FBW.
                Case "Milk Production (%BW)" : OutputValue = .MilkProduction / .FBW * 100
                ' ECM comes from the MG member. Only this case uses DisplayWeight; the %BW and
                ' Feed Efficiency cases use the raw value, so 40 over 25 kg of dry matter gives
                ' 1.6.
                Case "ECM" : OutputValue = DisplayWeight(.MG.Energy_Corrected_Milk)
                Case "ECM (%BW)" : OutputValue = .MG.Energy_Corrected_Milk / .FBW * 100
                Case "Feed Efficiency" : OutputValue = .MG.Energy_Corrected_Milk / .TotalDMFed
                Case "Concentrate Intake (%BW)" : OutputValue = .GIT.Total_Conc_Intake / .FBW * 100
                Case "EAA (g)" : OutputValue = .EAA
                Case "Total EAA Req. (g)" : OutputValue = .EAA_Req
                Case "CH4 (Mcal)" : OutputValue = .CH4_Mcal
                ' The three butyric forms are DisplayWeight, times 1000 for grams, and a direct
                ' division for %DM, so Total_Butyric_Intake is in TotalDMFed's unit; Acetic and
                ' Propionic %DM follow the same pattern.
                Case "Butyric" : OutputValue = DisplayWeight(.GIT.Total_Butyric_Intake)
                Case "Butyric (g)" : OutputValue = .GIT.Total_Butyric_Intake * 1000
                Case "Butyric (%DM)" : If .TotalDMFed > 0 Then OutputValue = .GIT.Total_Butyric_Intake / .TotalDMFed * 100 Else OutputValue = 0
                Case "Acetic (%DM)" : If .TotalDMFed > 0 Then OutputValue = .GIT.Total_Acetic_Intake / .TotalDMFed * 100 Else OutputValue = 0
                Case "Propionic (%DM)" : If .TotalDMFed > 0 Then OutputValue = .GIT.Total_Propionic_Intake / .TotalDMFed * 100 Else OutputValue = 0


                ' uNDF grams divided by 1000 and by FBW, times 100.
                Case "uNDF (%BW)" : OutputValue = .GIT.uNDF_Total / 1000 / .FBW * 100
                Case "CHO-C (%DM)" : OutputValue = .GIT.Total_CHO_C_Intake / 1000 / .TotalDMFed * 100
                ' Digested NDF at each hour as a percent of NDF intake. The /1000 applies only to
                ' the dNDF total, so 4500 over 9 gives 50; with no NDF the result is -999.
                Case "dNDF-12HR (%NDF)" : If .GIT.Total_NDF_Intake > 0 Then OutputValue = .GIT.dNDF_12HR_Total / 1000 / .GIT.Total_NDF_Intake * 100 Else OutputValue = -999
                Case "dNDF-30HR (%NDF)" : If .GIT.Total_NDF_Intake > 0 Then OutputValue = .GIT.dNDF_30HR_Total / 1000 / .GIT.Total_NDF_Intake * 100 Else OutputValue = -999
                Case "dNDF-72HR (%NDF)" : If .GIT.Total_NDF_Intake > 0 Then OutputValue = .GIT.dNDF_72HR_Total / 1000 / .GIT.Total_NDF_Intake * 100 Else OutputValue = -999
                Case "dNDF-120HR (%NDF)" : If .GIT.Total_NDF_Intake > 0 Then OutputValue = .GIT.dNDF_120HR_Total / 1000 / .GIT.Total_NDF_Intake * 100 Else OutputValue = -999
                Case "dNDF-240HR (%NDF)" : If .GIT.Total_NDF_Intake > 0 Then OutputValue = .GIT.dNDF_240HR_Total / 1000 / .GIT.Total_NDF_Intake * 100 Else OutputValue = -999

                ' Undigested NDF at each hour as a percent of body weight; -999 when FBW is not
                ' positive.
                Case "uNDF-12HR (%BW)" : If .FBW > 0 Then OutputValue = .GIT.uNDF_12HR_Total / 1000 / .FBW * 100 Else OutputValue = -999
                Case "uNDF-30HR (%BW)" : If .FBW > 0 Then OutputValue = .GIT.uNDF_30HR_Total / 1000 / .FBW * 100 Else OutputValue = -999
                Case "uNDF-72HR (%BW)" : If .FBW > 0 Then OutputValue = .GIT.uNDF_72HR_Total / 1000 / .FBW * 100 Else OutputValue = -999
                Case "uNDF-120HR (%BW)" : If .FBW > 0 Then OutputValue = .GIT.uNDF_120HR_Total / 1000 / .FBW * 100 Else OutputValue = -999
                Case "uNDF-240HR (%BW)" : If .FBW > 0 Then OutputValue = .GIT.uNDF_240HR_Total / 1000 / .FBW * 100 Else OutputValue = -999

                Case "Molybdenum (ppm)" : OutputValue = .GIT.Molybdenum_Total / .TotalDMFed 'mg/kg

                ' Same raw intake as "CHO-C", but the fallback here is 0.
                Case "CHO-C (g)" : If .GIT.Total_CHO_C_Intake > 0 Then OutputValue = .GIT.Total_CHO_C_Intake Else OutputValue = 0
                ' The lower of ME- and MP-allowable milk is the limiting one: 38 and 35 give 35,
                ' and 35 / 650 * 100 is about 5.38.
                Case "Allowable Milk (%BW)" : If .FBW > 0 Then OutputValue = Math.Min(.ME_AllowableMilk, .MP_AllowableMilk) / .FBW * 100 Else OutputValue = 0
                Case "aNDFom" : OutputValue = DisplayWeight(.GIT.Total_NDF_Intake)
                ' Uses LCFA intake with the same scaling as Total UNSAT, guarded on dry matter.
                Case "TFA (%DM)" : If .TotalDMFed > 0 Then OutputValue = .GIT.Total_LCFA_Intake / (.TotalDMFed * 1000) * 100 Else OutputValue = 0

                ' Recomputed from the ration's feeds rather than from GIT. Each forage feed adds
                ' (100 - dNDF_30HR) / 100 * NDF / 100 * DMFed(i): dNDF 40, NDF 45 and 10 kg give
                ' 0.6 * 0.45 * 10 = 2.7.
                Case "Forage uNDF-30HR"
                    Dim fuNDF As Single = 0
                    ' A Nothing ration, a Nothing feed list and an empty feed list each give -999.
                    If IsNothing(.Ration) = False Then
                        If IsNothing(.Ration.Feeds) = False Then
                            If .Ration.Feeds.Count > 0 Then
                                For i = 0 To .Ration.Feeds.Count - 1
                                    ' Items that are not clsFeed, and feeds whose FeedType does
                                    ' not contain "Forage", are skipped without affecting the sum.
                                    If TypeOf (.Ration.Feeds(i)) Is clsFeed = True Then
                                        If CType(.Ration.Feeds(i), clsFeed).FeedType.Contains("Forage") = True Then
                                            ' One forage with dNDF_30HR not above zero abandons
                                            ' the whole sum and returns -999, so a gap in one
                                            ' forage's data blanks the output instead of lowering
                                            ' it.
                                            If CType(.Ration.Feeds(i), clsFeed).dNDF_30HR > 0 Then
                                                ' DMFed(i) is read at the same index as Feeds(i), so
                                                ' the two lists must stay aligned item by item.
                                                fuNDF = fuNDF + ((100 - CType(.Ration.Feeds(i), clsFeed).dNDF_30HR) / 100) * (CType(.Ration.Feeds(i), clsFeed).NDF / 100) * .Ration.DMFed(i)
                                            Else
                                                Return -999
                                            End If
                                        End If
                                    End If
                                Next i
                                ' Returns here directly, so OutputValue and the final Return are
                                ' not used for this caption.
                                Return DisplayWeight(fuNDF)
                            Else
                                Return -999
                            End If
                        Else
                            Return -999
                        End If
                    Else
                        Return -999
                    End If

                ' Same walk and the same -999 exits, but sums the digested share, dNDF_30HR / 100
                ' * NDF / 100 * DMFed(i). For the feed above this gives 1.8, and 1.8 + 2.7 equals
                ' that forage's NDF mass of 4.5.
                Case "Forage dNDF-30HR"
                    Dim fdNDF As Single = 0
                    If IsNothing(.Ration) = False Then
                        If IsNothing(.Ration.Feeds) = False Then
                            If .Ration.Feeds.Count > 0 Then
                                For i = 0 To .Ration.Feeds.Count - 1
                                    If TypeOf (.Ration.Feeds(i)) Is clsFeed = True Then
                                        If CType(.Ration.Feeds(i), clsFeed).FeedType.Contains("Forage") = True Then
                                            If CType(.Ration.Feeds(i), clsFeed).dNDF_30HR > 0 Then
                                                fdNDF = fdNDF + CType(.Ration.Feeds(i), clsFeed).dNDF_30HR / 100 * (CType(.Ration.Feeds(i), clsFeed).NDF / 100) * .Ration.DMFed(i)
                                            Else
                                                Return -999
                                            End If
                                        End If
                                    End If
                                Next i
                                Return DisplayWeight(fdNDF)
                            Else
                                Return -999
                            End If
                        Else
                            Return -999
                        End If
                    Else
                        Return -999
                    End If

                Case "Forage" : OutputValue = DisplayWeight(.GIT.Total_Forage_Intake)

                ' Microbial MP as a percent of total MP; 0 when MP_Total is not positive.
                Case "Microbial MP (%MP)" : If .GIT.MP_Total > 0 Then OutputValue = .GIT.MP_Bact / .GIT.MP_Total * 100 Else OutputValue = 0
                ' Allowable milk per unit of dry matter fed: 36 over 24 gives 1.5; 0 when there is
                ' no dry matter.
                Case "ME Milk:Feed" : If .TotalDMFed > 0 Then OutputValue = .ME_AllowableMilk / .TotalDMFed Else OutputValue = 0
                Case "MP Milk:Feed" : If .TotalDMFed > 0 Then OutputValue = .MP_AllowableMilk / .TotalDMFed Else OutputValue = 0
                ' Allowable gain including the conceptus, passed through DisplayWeight like the
                ' other gain and milk figures.
                Case "ME ADG + Preg" : OutputValue = DisplayWeight(.ME_AllowableGain_w_Conceptus)
                Case "MP ADG + Preg" : OutputValue = DisplayWeight(.MP_AllowableGain_w_Conceptus)

                ' Any caption not matched above gives 0.
                Case Else : OutputValue = 0
            End Select
        End With
        ' Single exit for every case except the two forage-feed loops.
        Return OutputValue
    End Function


End Module

' Turns a report column label into one value computed from a single cattle object, so a custom
' report can ask for any column by its text. Each label is matched in one large Select Case. Most
' cases read a property of the animal, of its ration recipe, or of its GIT object (intake totals,
' concentrations and the Rumen sub-object). The IOFC case also draws on the Farm object's pricing
' members. Weights, energies and per-weight values pass through the Display helpers before they
' are returned, and text choices pass through CultureSpecificVal or RM.GetString. A label with no
' matching case yields -999.
Imports JALNENEX.Cattle_Class_Library
Imports combit.ListLabel25
Imports SprightlySoftAWS
Imports System.Math

Partial Module CustomReport_Functions

    ''' <summary>
    ''' C must not be Nothing, because the With block reads its members on the first matching case.
    ''' The result is typed Object because cases return strings, localized text or numbers. Output
    ''' must match a Case label exactly, including spaces, parentheses and punctuation.
    ''' </summary>
    Public Function Get_CR_Input_Output_Value(ByVal C As clsCattle, Output As String) As Object
        ' Holds the value of whichever case matched. Several guarded cases further down use Return
        ' instead, and those leave the function without touching V.
        Dim V As Object
        ' Every leading dot below refers to C, so each case reads the same animal.
        With C
            Select Case Output
                Case "Name" : V = .Name
                Case "Barn/Lot" : V = .Location
                ' A ration with no recipe gives an empty string rather than a null dereference.
                ' The Cost, PurchasedCost and DM (%) cases below make the same Nothing check.
                Case "Recipe" : If .Ration.Recipe Is Nothing Then V = "" Else V = .Ration.Recipe.Name
                ' The raw AnimalType is used here only as a resource key for display. The IOFC and
                ' ME/MP Prod cases compare the untranslated value.
                Case "Animal Type" : V = RM.GetString(.AnimalType)
                Case "Number of Animals" : V = .NumAnimals
                Case "Days In Cycle" : V = .DaysInCycle
                Case "Age (months)" : V = .Age
                Case "Days Pregnant" : V = .DaysPreg

                Case "Days Since Calving"
                    V = .DaysSinceCalving

                Case "Calving Interval"
                    V = .CalvingInterval

                Case "Lactation Number"
                    V = .LactNum

                ' Weight columns go through DisplayWeight before they are returned. Cases that
                ' assign a property directly return it in whatever unit the cattle object stores.
                Case "Calf Birth Weight" : V = DisplayWeight(.CBW)
                Case "Age of First Calving (months)" : V = .AOFC
                Case "Milk Production"
                    V = DisplayWeight(.MilkProduction)

                Case "Milk Fat"
                    V = .MilkFat

                Case "Milk True Protein"
                    V = .MilkProtein

                ' True protein is scaled up by dividing by 0.93. For example, a MilkProtein of 3.0
                ' gives 3.0 / 0.93 ≈ 3.23.
                Case "Milk Crude Protein" : V = .MilkProtein / 0.93
                Case "Milk Lactose" : V = .MilkLactose
                Case "BCS (1-9)" : V = .BCS9
                Case "BCS (1-5)" : V = .BCS5
                Case "Target BCS (1-9)"
                    V = .Target_BCS9

                Case "Target BCS (1-5)"
                    V = .Target_BCS5

                Case "Days To Reach Target BCS"
                    V = .DaysToReachTargetBCS

                ' Stored choice texts such as breed type and breeding system pass through
                ' CultureSpecificVal rather than being returned raw.
                Case "Breed Type" : V = CultureSpecificVal(.BreedType)
                Case "Breeding System" : V = CultureSpecificVal(.BreedingSystem)
                Case "Primary Breed" : V = CultureSpecificVal(.Breed_1)
                Case "Secondary Breed" : V = CultureSpecificVal(.Breed_2)
                Case "Tertiary Breed" : V = CultureSpecificVal(.Breed_3)
                Case "Additive" : V = .Additive
                Case "Hair Depth"
                    ' Hair depth has its own display helper, DisplaySmDepth, separate from
                    ' DisplayWeight.
                    V = DisplaySmDepth(.HairDepth)

                Case "Coat Condition" : V = CultureSpecificVal(.CoatCondition)
                Case "Panting" : V = CultureSpecificVal(.Panting)
                Case "Scale Weight?"
                    V = CultureSpecificVal(.Scale_Weight)

                Case "How To Compute Gain?"
                    V = CultureSpecificVal(.HowToComputeGain)

                Case "Mean SBW"
                    V = DisplayWeight(.MeanSBW)

                Case "Mean FBW"
                    V = DisplayWeight(.MeanFBW)

                Case "Mature SBW"
                    V = DisplayWeight(.MatureSBW)

                Case "Mature FBW"
                    V = DisplayWeight(.MatureFBW)

                Case "Period-In SBW"
                    V = DisplayWeight(.PeriodInSBW)

                Case "Period-Out SBW"
                    V = DisplayWeight(.PeriodOutSBW)

                Case "Period-In FBW"
                    V = DisplayWeight(.PeriodInFBW)

                Case "Period-Out FBW"
                    V = DisplayWeight(.PeriodOutFBW)

                Case "Final SBW"
                    V = DisplayWeight(.FinalSBW)

                Case "Final FBW"
                    V = DisplayWeight(.FinalFBW)

                ' DaysInPeriod is a day count and is shown without weight conversion.
                Case "Days In Period"
                    V = .DaysInPeriod

                Case "ADG"
                    V = DisplayWeight(.ADG)

                Case "Final Body Fat"
                    V = .FinalBodyFat

                Case "IOFC"
                    ' Only these three AnimalType strings, matched exactly, get an IOFC value. Any
                    ' other type, such as a dry cow, falls to -999.
                    Select Case .AnimalType
                        Case "Lactating Dairy Cow", "Replacement Heifer", "Growing/Finishing"
                            ' The prices, premiums, deductions and animal value are read from Farm
                            ' at call time. The same animal can therefore report a different IOFC
                            ' after the farm settings change.
                            V = .IOFC(Farm.UseMilkComponentPricing, Farm.NetMilkPrice, Farm.ProteinPrice, Farm.FatPrice, Farm.OtherSolidsPrice, Farm.TotalPremiums, Farm.TotalDeductions, Farm.ppd, Farm.NetAnimalValue)
                        Case Else
                            V = -999
                    End Select

                ' No recipe gives 0. Otherwise the recipe prices the animal's TotalDMFed, so the
                ' cost scales with that intake.
                Case "Cost" : If .Ration.Recipe Is Nothing Then V = 0 Else V = .Ration.Recipe.TotalCost(.TotalDMFed)
                Case "PurchasedCost"
                    ' PurchasedCost passes the ration's own TotalDMFed to the recipe, not the
                    ' animal-level one used by Cost.
                    If .Ration.Recipe Is Nothing Then
                        V = 0
                    Else : V = .Ration.Recipe.TotalPurchasedCost(.Ration.TotalDMFed)
                    End If
                ' Dry matter as a share of as-fed weight. Both zero intake and a missing recipe
                ' fall to -999. Example: TotalDMFed 20 with Get_TotalAsFed returning 40 gives 20 /
                ' 40 * 100 = 50.
                Case "DM (%)" : If .TotalDMFed > 0 AndAlso .Ration.Recipe IsNot Nothing Then V = .TotalDMFed / .Ration.Recipe.Get_TotalAsFed(.TotalDMFed) * 100 Else V = -999
                Case "DMI" : V = DisplayWeight(.TotalDMFed)
                Case "DMI_NRC" : V = DisplayWeight(.PredDMI_NRC)
                Case "Pred_DMI"
                    V = DisplayWeight(.PredDMI)
                ' The FBW > 0 test keeps the division defined. A zero or negative body weight
                ' returns -999.
                Case "ForageNDF (%BW)" : If .FBW > 0 Then V = .GIT.Total_ForageNDF_Intake / .FBW * 100 Else V = -999
                Case "Forage (%DM)"
                    ' Forage intake as a percent of dry matter fed. Example: 12 forage over 20
                    ' total gives 60.
                    V = (.GIT.Total_Forage_Intake / .TotalDMFed) * 100

                ' The Contains test is ordinal and case-sensitive, so any type whose text includes
                ' "Lactating" reports milk allowed by ME. Every other type reports gain allowed by
                ' ME, and both go through DisplayWeight.
                Case "ME Prod" : If .AnimalType.Contains("Lactating") Then V = DisplayWeight(.ME_AllowableMilk) Else V = DisplayWeight(.ME_AllowableGain)
                Case "MP Prod" : If .AnimalType.Contains("Lactating") Then V = DisplayWeight(.MP_AllowableMilk) Else V = DisplayWeight(.MP_AllowableGain)
                ' Supply as a percent of requirement. Example: a supply of 30 against a
                ' requirement of 25 gives 120, meaning 20 % above requirement.
                Case "ME" : V = .MEng_Total_Supply / .MEng_Total_Req * 100
                Case "MP" : V = .MP_Total_Supply / .MP_Total_Req * 100
                Case "ME Bal" : V = DisplayEnergy(.MEng_Balance)
                Case "MP Bal" : V = .MP_Total_Bal
                Case "MP Supply (g)"
                    V = .MP_Total_Supply

                Case "MP Bact" : V = .GIT.MP_Bact
                Case "MP from RUP"
                    ' The non-bacterial share of metabolizable protein, found as the total less
                    ' the bacterial part. Example: 2000 total and 900 bacterial give 1100.
                    V = .GIT.MP_Total - .GIT.MP_Bact

                Case "RUP Bact"
                    V = .GIT.Total_RUP

                ' Converted per weight first and then to the energy display unit. The "ME Conc."
                ' label further down uses the same expression.
                Case "ME Conc" : V = DisplayEnergy(DisplayPerWeight(.GIT.ME_Conc))
                Case "Rumen NH3"
                    V = .GIT.Rumen.perNH3Req

                Case "Peptides"
                    V = .GIT.Rumen.perPepReq

                ' Dividing by 1000 puts the intake total on the scale of TotalDMFed before taking
                ' the percent. Example: 5000 and 20 give 5000 / 1000 / 20 * 100 = 25.
                Case "NFC" : V = .GIT.Total_NFC_Intake / 1000 / .TotalDMFed * 100
                Case "peNDF" : V = .GIT.Total_peNDF_Intake / .TotalDMFed * 100
                ' The CHO_*_Conc values are fractions, so the factor of 100 turns them into
                ' percents. For example, 0.25 becomes 25.
                Case "Lactic" : V = .GIT.CHO_A2_Conc * 100
                Case "Sugar" : V = .GIT.CHO_A4_Conc * 100
                Case "Starch" : V = .GIT.CHO_B1_Conc * 100
                Case "Sol. Fiber" : V = .GIT.CHO_B2_Conc * 100
                Case "CHO-C"
                    If .GIT.Total_CHO_C_Intake > 0 Then V = .GIT.Total_CHO_C_Intake Else V = -999

                ' Only the fermentable total is divided by 1000 before it is compared with total
                ' CHO intake. Example: 6000 and 12 give 6000 / 1000 / 12 * 100 = 50.
                Case "Ferm. CHO" : V = .GIT.Rumen.Total_FermentableCHO / 1000 / .GIT.Total_CHO_Intake * 100
                Case "DTC_BCS" : V = .Days_To_Change_BCS
                Case "MUN" : V = .MUN
                Case "Urea Cost" : V = .Urea_Cost
                Case "EE" : V = .GIT.Total_EE_Intake / 1000 / .TotalDMFed * 100
                Case "LCFA" : V = .GIT.Total_LCFA_Intake / 1000 / .TotalDMFed * 100
                ' The five unsaturated acids C16:1, C18:1 trans, C18:1 cis, C18:2 and C18:3 are
                ' summed. The sum is divided by TotalDMFed * 1000, the same scaling as dividing by
                ' 1000 and then by TotalDMFed.
                Case "Total UNSAT" : V = (.GIT.Total_C16_1_Intake + .GIT.Total_C18_1_Trans_Intake + .GIT.Total_C18_1_Cis_Intake + .GIT.Total_C18_2_Intake + .GIT.Total_C18_3_Intake) / (.TotalDMFed * 1000) * 100
                Case "Total UNSAT (g)" : V = .GIT.Total_C16_1_Intake + .GIT.Total_C18_1_Trans_Intake + .GIT.Total_C18_1_Cis_Intake + .GIT.Total_C18_2_Intake + .GIT.Total_C18_3_Intake
                Case "Total SAT (g)"
                    ' Saturated fat is not read directly. It is long-chain fatty acid intake less
                    ' the same five-acid unsaturated sum, held in Single precision. Example: LCFA
                    ' 600 and UNSAT 350 give 250.
                    Dim UNSAT As Single
                    UNSAT = .GIT.Total_C16_1_Intake + .GIT.Total_C18_1_Trans_Intake + .GIT.Total_C18_1_Cis_Intake + .GIT.Total_C18_2_Intake + .GIT.Total_C18_3_Intake
                    Dim SAT As Single
                    SAT = .GIT.Total_LCFA_Intake - UNSAT
                    V = SAT

                ' AA_per_Req and AA_to_MP share one index order, as the labels show: 0 MET, 1 LYS,
                ' then 2 to 9 for ARG, THR, LEU, ILE, VAL, HIS, PHE and TRP.
                Case "LYS (%Rqd)" : V = .AA_per_Req(1)
                Case "LYS (%MP)" : V = .GIT.AA_to_MP(1)
                ' Grams are derived from the percent-of-MP value. Example: 6.5 % of an MP supply
                ' of 2000 gives 6.5 / 100 * 2000 = 130.
                Case "LYS (g)" : V = .GIT.AA_to_MP(1) / 100 * .MP_Total_Supply
                Case "MET (%Rqd)" : V = .AA_per_Req(0)
                Case "MET (%MP)" : V = .GIT.AA_to_MP(0)
                Case "MET (g)" : V = .GIT.AA_to_MP(0) / 100 * .MP_Total_Supply
                ' A ratio of the two percent-of-MP values. Example: 6.6 / 2.2 = 3.0.
                Case "LYS:MET" : V = .GIT.AA_to_MP(1) / .GIT.AA_to_MP(0)
                ' Zero dry matter yields 0 here, while the NDF (%DM) case below returns -999 for
                ' the same condition.
                Case "aNDFom (%DM)" : If .TotalDMFed > 0 Then V = .GIT.Total_NDF_Intake / .TotalDMFed * 100 Else V = 0
                Case "AA Allowable Milk" : V = 999
                Case "Milk Protein (g)" : V = 999
                Case "Milk Protein (%)" : V = 999
                Case "Milk Fat (g)" : V = 999
                Case "Milk Fat (%)" : V = 999
                ' Two separately computed pH values live on the Rumen object: the CNCPS one here
                ' and the JALNENEX one on the next case.
                Case "CNCPS Rumen pH" : V = .GIT.Rumen.pH
                Case "JALNENEX Rumen pH" : V = .GIT.Rumen.JALNENEX_pH
                Case "JALNENEX Rumen pH < 5.8"
                    V = .GIT.Rumen.JALNENEX_pH_Hrs_Below_5_8

                Case "RDP"
                    V = .GIT.per_RDP_of_DM * 100

                ' Soluble protein as a percent of crude protein intake. Example: 800 out of 3200
                ' gives 25.
                Case "SP" : V = .GIT.Total_SP_Intake / .GIT.Total_CP_Intake * 100
                Case "ME Conc." : V = DisplayEnergy(DisplayPerWeight(.GIT.ME_Conc))
                Case "NEl Conc." : V = DisplayEnergy(DisplayPerWeight(.GIT.NEl_Conc))
                Case "NEg Conc." : V = DisplayEnergy(DisplayPerWeight(.GIT.NEg_Conc))
                Case "NEm Conc." : V = DisplayEnergy(DisplayPerWeight(.GIT.NEm_Conc))
                ' AshConc is a fraction of DM. For example, 0.07 becomes 7.
                Case "Ash" : V = .GIT.AshConc * 100

                ' This case returns directly, leaving the With block and skipping the final Return
                ' V. It gives -999 when no NDF was eaten. Example: 3000 forage NDF over 6000 total
                ' gives 50.
                Case "ForageNDF (%NDF)" : If .GIT.Total_NDF_Intake > 0 Then Return .GIT.Total_ForageNDF_Intake / .GIT.Total_NDF_Intake * 100 Else Return -999
                Case "NDF (%DM)"
                    ' A positive intake assigns V and drops through to Return V. Zero intake
                    ' returns -999 at once.
                    If .TotalDMFed > 0 Then V = .GIT.Total_NDF_Intake / .TotalDMFed * 100 Else Return -999

                Case "ADF (%DM)"
                    If .TotalDMFed > 0 Then V = .GIT.Total_ADF_Intake / .TotalDMFed * 100 Else Return -999

                Case "TDN (%)"
                    ' Apparent TDN is scaled by 1000 before the percent, unlike the CP case below,
                    ' which divides its intake total directly.
                    If .TotalDMFed > 0 Then V = .GIT.TotalAppTDN / 1000 / .TotalDMFed * 100 Else Return -999

                Case "CP (%)"
                    If .TotalDMFed > 0 Then V = .GIT.Total_CP_Intake / .TotalDMFed * 100 Else Return -999

                Case "NEl_3X" : V = DisplayEnergy(.GIT.Total_NEl_3X_Intake)
                Case "NEl_3X Conc" : V = DisplayEnergy(DisplayPerWeight(.GIT.NEl_3X_Conc))
                Case "Monensin (mg/day)"
                    V = .GIT.Monensin_Total

                Case "Monensin (ppm)"
                    ' The daily monensin total divided by dry matter fed. Example: 400 over 20
                    ' gives 20.
                    V = .GIT.Monensin_Total / .TotalDMFed

                Case "DCAD1 (meq/kg)"
                    V = .DCAD1

                ' The per_*_Req values are fractions of requirement. For example, 0.95 becomes 95,
                ' meaning 95 % of the requirement is met.
                Case "Ca (%Rqd)" : V = .per_Ca_Req * 100
                Case "P (%Rqd)" : V = .per_P_Req * 100
                Case "K (%Rqd)" : V = .per_K_Req * 100
                Case "Mg (%Rqd)" : V = .per_Mg_Req * 100
                Case "S (%Rqd)" : V = .per_S_Req * 100
                Case "Na (%Rqd)" : V = .per_Na_Req * 100
                Case "Cl (%Rqd)" : V = .per_Cl_Req * 100
                Case "Fe (%Rqd)" : V = .per_Fe_Req * 100
                Case "Zn (%Rqd)" : V = .per_Zn_Req * 100
                Case "Co (%Rqd)" : V = .per_Co_Req * 100
                Case "I (%Rqd)" : V = .per_I_Req * 100
                Case "Mn (%Rqd)" : V = .per_Mn_Req * 100
                Case "Se (%Rqd)" : V = .per_Se_Req * 100
                Case "Cu (%Rqd)" : V = .per_Cu_Req * 100
                Case "Vit-A (%Rqd)" : V = .per_VitA_Req * 100
                Case "Vit-D (%Rqd)" : V = .per_VitD_Req * 100
                Case "Vit-E (%Rqd)" : V = .per_VitE_Req * 100
                Case "Ca (%DM)"
                    ' These %DM mineral values are returned as stored, with no factor of 100,
                    ' unlike the %Rqd cases above.
                    V = .GIT.per_Ca_Total

                Case "P (%DM)"
                    V = .GIT.per_P_Total

                Case "K (%DM)"
                    V = .GIT.per_K_Total

                Case "Mg (%DM)"
                    V = .GIT.per_Mg_Total

                Case "S (%DM)"
                    V = .GIT.per_S_Total

                Case "Na (%DM)"
                    V = .GIT.per_Na_Total

                Case "Cl (%DM)"
                    V = .GIT.per_Cl_Total

                ' Trace minerals are returned as the ppm concentrations already held on GIT.
                Case "Fe (ppm)"
                    V = .GIT.ppm_Fe_Total


                Case "Zn (ppm)"
                    V = .GIT.ppm_Zn_Total

                Case "Co (ppm)"
                    V = .GIT.ppm_Co_Total

                Case "I (ppm)"
                    V = .GIT.ppm_I_Total

                Case "Mn (ppm)"
                    V = .GIT.ppm_Mn_Total

                Case "Se (ppm)"
                    V = .GIT.ppm_Se_Total

                Case "Cu (ppm)"
                    V = .GIT.ppm_Cu_Total

                Case "Vit-A"
                    ' Vitamin concentrations go through DisplayPerWeight but not DisplayWeight.
                    V = DisplayPerWeight(.GIT.KIU_kg_VitA_Total)

                Case "Vit-D"
                    V = DisplayPerWeight(.GIT.KIU_kg_VitD_Total)

                Case "Vit-E"
                    V = DisplayPerWeight(.GIT.IU_kg_VitE_Total)

                ' Gram and milligram mineral totals are returned as stored, with no display
                ' conversion.
                Case "Ca (g)" : V = .GIT.Ca_Total
                Case "P (g)" : V = .GIT.P_Total
                Case "K (g)" : V = .GIT.K_Total
                Case "Mg (g)" : V = .GIT.Mg_Total
                Case "S (g)" : V = .GIT.S_Total
                Case "Na (g)" : V = .GIT.Na_Total
                Case "Cl (g)" : V = .GIT.Cl_Total
                Case "Fe (mg)" : V = .GIT.Fe_Total
                Case "Zn (mg)" : V = .GIT.Zn_Total
                Case "Co (mg)" : V = .GIT.Co_Total
                Case "I (mg)" : V = .GIT.I_Total
                Case "Mn (mg)" : V = .GIT.Mn_Total
                Case "Se (mg)" : V = .GIT.Se_Total
                Case "Cu (mg)" : V = .GIT.Cu_Total
                Case "Vit-A (KIU)"
                    ' A per-kg concentration multiplied by dry matter fed gives the daily amount.
                    ' Example: 50 KIU/kg × 20 = 1000 KIU.
                    V = .GIT.KIU_kg_VitA_Total * .TotalDMFed

                Case "Vit-D (KIU)"
                    V = .GIT.KIU_kg_VitD_Total * .TotalDMFed

                Case "Vit-E (IU)"
                    V = .GIT.IU_kg_VitE_Total * .TotalDMFed

                Case "Biotin (ppm)"
                    V = .GIT.Biotin_DietConc

                Case "Niacin (%DM)"
                    V = .GIT.per_Niacin_Total

                Case "Chromium (ppm)"
                    V = .GIT.Chromium_DietConc

                Case "Choline (ppm)"
                    V = .GIT.Choline_DietConc

                Case "Bovatec (mg/day)" : V = 999
                Case "Bovatec (ppm)" : V = 999
                Case "Chlortetracycline (mg/day)" : V = 999
                Case "Chlortetracycline (ppm)" : V = 999

                Case "DCAD2 (meq/kg)"
                    V = .DCAD2

                Case "Org_Zn (%Zn)"
                    V = .GIT.per_Org_Zinc

                Case "Org_Se (%Se)"
                    V = .GIT.per_Org_Selenium

                Case "Org_Co (%Co)"
                    V = .GIT.per_Org_Cobalt

                Case "Org_Mn (%Mn)"
                    V = .GIT.per_Org_Manganese

                Case "Org_Cu (%Cu)"
                    V = .GIT.per_Org_Copper

                Case "Org_Chromium (%Chromium)"
                    V = .GIT.per_Org_Chromium

                Case "ARG (%MP)" : V = .GIT.AA_to_MP(2)
                Case "THR (%MP)" : V = .GIT.AA_to_MP(3)
                Case "LEU (%MP)" : V = .GIT.AA_to_MP(4)
                Case "ILE (%MP)" : V = .GIT.AA_to_MP(5)
                Case "VAL (%MP)" : V = .GIT.AA_to_MP(6)
                Case "HIS (%MP)" : V = .GIT.AA_to_MP(7)
                Case "PHE (%MP)" : V = .GIT.AA_to_MP(8)
                Case "TRP (%MP)" : V = .GIT.AA_to_MP(9)

                Case "ARG (%Rqd)" : V = .AA_per_Req(2)
                Case "THR (%Rqd)" : V = .AA_per_Req(3)
                Case "LEU (%Rqd)" : V = .AA_per_Req(4)
                Case "ILE (%Rqd)" : V = .AA_per_Req(5)
                Case "VAL (%Rqd)" : V = .AA_per_Req(6)
                Case "HIS (%Rqd)" : V = .AA_per_Req(7)
                Case "PHE (%Rqd)" : V = .AA_per_Req(8)
                Case "TRP (%Rqd)" : V = .AA_per_Req(9)

                Case "ARG (g)" : V = .GIT.AA_to_MP(2) / 100 * .MP_Total_Supply
                Case "THR (g)" : V = .GIT.AA_to_MP(3) / 100 * .MP_Total_Supply
                Case "LEU (g)" : V = .GIT.AA_to_MP(4) / 100 * .MP_Total_Supply
                Case "ILE (g)" : V = .GIT.AA_to_MP(5) / 100 * .MP_Total_Supply
                ' Two spellings of the label map to the same valine result.
                Case "VAL (g)", "Val (g)" : V = .GIT.AA_to_MP(6) / 100 * .MP_Total_Supply
                Case "HIS (g)" : V = .GIT.AA_to_MP(7) / 100 * .MP_Total_Supply
                Case "PHE (g)" : V = .GIT.AA_to_MP(8) / 100 * .MP_Total_Supply
                Case "TRP (g)" : V = .GIT.AA_to_MP(9) / 100 * .MP_Total_Supply

                Case "Milk Fever Risk (%)" : V = .Milk_Fever_Risk

                Case "Predicted Milk True Protein (g)" : V = .Pred_Milk_Protein_Yield_g
                Case "Actual Milk True Protein (g)" : V = .Actual_Milk_Protein_Yield_g
                Case "Predicted Milk True Protein (%)" : V = .Pred_Milk_Protein_Yield_per

                Case "Predicted Milk Fat (g)" : V = .Pred_Milk_Fat_Yield_g
                Case "Actual Milk Fat (g)" : V = .Actual_Milk_Fat_Yield_g
                Case "Predicted Milk Fat (%)" : V = .Pred_Milk_Fat_Yield_per

                ' Unlike the other predicted milk outputs, predicted yield is a weight, so it goes
                ' through DisplayWeight.
                Case "Predicted Milk Production" : V = DisplayWeight(.Pred_Milk_Yield)

                Case "JALNENEX Casein Yield" : V = .JALNENEX_Casein_Yield_g
                Case "JALNENEX VS Cheddar Yield" : V = .JALNENEX_VS_Cheddar_Yield


                Case "Drinking Water Intake"
                    ' Both water intake figures are shown as weights.
                    V = DisplayWeight(.GIT.Predicted_Free_Water_Intake)

                Case "Total Water Intake"
                    V = DisplayWeight(.GIT.Total_Water_Intake)

                ' Total manure N is the sum of fecal and urinary N. Example: 250 + 200 = 450.
                Case "Total Manure N (g)" : V = .Fecal_N + .Urinary_N

                Case "Total Manure P (g)" : V = .Manure_P

                ' The amounts added for each mineral are returned raw here. The %DM and ppm
                ' versions further down derive from the same fields.
                Case "Ca Added (g)" : V = .GIT.Ca_Added
                Case "P Added (g)" : V = .GIT.P_Added
                Case "K Added (g)" : V = .GIT.K_Added
                Case "Mg Added (g)" : V = .GIT.Mg_Added
                Case "S Added (g)" : V = .GIT.S_Added
                Case "Na Added (g)" : V = .GIT.Na_Added
                Case "Cl Added (g)" : V = .GIT.Cl_Added

                Case "Fe Added (mg)" : V = .GIT.Fe_Added
                Case "Zn Added (mg)" : V = .GIT.Zn_Added
                Case "Co Added (mg)" : V = .GIT.Co_Added
                Case "I Added (mg)" : V = .GIT.I_Added
                Case "Mn Added (mg)" : V = .GIT.Mn_Added
                Case "Se Added (mg)" : V = .GIT.Se_Added
                Case "Cu Added (mg)" : V = .GIT.Cu_Added

                Case "Vit-A Added (KIU)"
                    V = .GIT.VitA_Added

                Case "Vit-D Added (KIU)"
                    V = .GIT.VitD_Added

                Case "Vit-E Added (IU)"
                    V = .GIT.VitE_Added

                ' The Inputted RUP/RDP values are returned as GIT holds them, with no factor of
                ' 100. The RUP/RDP %CP and %DM cases further down multiply by 100.
                Case "Inputted RUP (g)"
                    V = .GIT.Total_Inputted_RUP

                Case "Inputted RDP (g)"
                    V = .GIT.Total_Inputted_RDP

                Case "Inputted RUP (%CP)"
                    V = .GIT.per_Inputted_RUP_of_CP

                Case "Inputted RUP (%DM)"
                    V = .GIT.per_Inputted_RUP_of_DM

                Case "Inputted RDP (%CP)"
                    V = .GIT.per_Inputted_RDP_of_CP

                Case "Inputted RDP (%DM)"
                    V = .GIT.per_Inputted_RDP_of_DM

                Case "Urea (g)"
                    V = .GIT.Urea_Total

                Case "Vegetable Fat (g)"
                    V = .GIT.Vegetable_Fat_Total

                Case "Animal Protein (g)"
                    V = .GIT.Animal_Protein_Total

                Case "Inputted NEg (Mcal)"
                    ' Inputted energy totals go through DisplayEnergy. The inputted TDN total on
                    ' the case below does not.
                    V = DisplayEnergy(.GIT.Inputted_NEg_Total)

                Case "Inputted NEm (Mcal)"
                    V = DisplayEnergy(.GIT.Inputted_NEm_Total)

                Case "Inputted TDN (g)"
                    V = .GIT.Inputted_TDN_Total

                Case "Organic Fe (mg)" : V = .GIT.Organic_Fe_Total
                Case "Carotene (mg)" : V = .GIT.Carotene_Total
                Case "Beta Carotene (mg)" : V = .GIT.Beta_Carotene_Total
                Case "Thiamine (mg)"
                    V = .GIT.Thiamine_Total

                Case "Amprolium (mg)"
                    V = .GIT.Amprolium_Total

                Case "Bambermycin (mg)"
                    V = .GIT.Bambermycin_Total

                Case "Fenbendazole (mg)"
                    V = .GIT.Fenbendazole_Total

                Case "MGA (mg)"
                    V = .GIT.MGA_Total

                Case "Neomycin Base (mg)"
                    V = .GIT.Neomycin_Base_Total

                Case "Rabon (mg)"
                    V = .GIT.Rabon_Total

                Case "Rumatel (mg)"
                    V = .GIT.Rumatel_Total

                Case "Tylosin (mg)"
                    V = .GIT.Tylosin_Total

                Case "Tilmicosin (mg)"
                    V = .GIT.Tilmicosin_Total

                Case "EDDI (mg)"
                    V = .GIT.EDDI_Total

                Case "Altosid (mg)"
                    V = .GIT.Altosid_Total

                Case "Clarifly (mg)"
                    V = .GIT.Clarifly_Total

                Case "Zilpaterol (mg)"
                    V = .GIT.Zilpaterol_Total

                Case "Natural Vit E (IU)"
                    V = .GIT.Natural_Vit_E_Total

                Case "Gosypol (mg)"
                    V = .GIT.Gosypol_Total

                Case "DHA (g)"
                    V = .GIT.DHA_Total

                Case "EPA (g)"
                    V = .GIT.EPA_Total

                Case "Molybdenum (mg)"
                    V = .GIT.Molybdenum_Total

                Case "Aflatoxin B1 (mg)"
                    V = .GIT.Aflatoxin_B1_Total

                Case "Aflatoxin B2 (mg)"
                    V = .GIT.Aflatoxin_B2_Total

                Case "Aflatoxin G1 (mg)"
                    V = .GIT.Aflatoxin_G1_Total

                Case "Aflatoxin G2 (mg)"
                    V = .GIT.Aflatoxin_G2_Total

                Case "Vomitoxin (mg)"
                    V = .GIT.Vomitoxin_Total

                Case "DON 3-Acetyl (mg)"
                    V = .GIT.DON_3_Acetyl_Total

                Case "DON 15-Acetyl (mg)"
                    V = .GIT.DON_15_Acetyl_Total

                Case "Zearalenone (mg)"
                    V = .GIT.Zearalenone_Total

                Case "Ochratoxin (mg)"
                    V = .GIT.Ochratoxin_Total

                Case "T2 (mg)"
                    V = .GIT.T2_Total

                Case "Fumonisin B1 (mg)"
                    V = .GIT.Fumonisin_B1_Total

                Case "Fumonisin B2 (mg)"
                    V = .GIT.Fumonisin_B2_Total

                Case "Fumonisin B3 (mg)"
                    V = .GIT.Fumonisin_B3_Total

                Case "Mold (CFU)"
                    V = .GIT.Mold_Total

                Case "Ergot (mg)"
                    V = .GIT.Ergot_Total

                Case "Slaframine (mg)"
                    V = .GIT.Slaframine_Total

                Case "Patulin (mg)"
                    V = .GIT.Patulin_Total

                Case "Citrinin (CFU)"
                    V = .GIT.Citrinin_Total

                Case "Inputted P Avail (g)"
                    V = .GIT.P_Avail_Inputted_Total

                Case "uNDF (g)"
                    V = .GIT.uNDF_Total

                Case "C18:2 Intake (g)"
                    V = .GIT.Total_C18_2_Intake

                Case "C18:3 Intake (g)"
                    V = .GIT.Total_C18_3_Intake

                Case "RUFAL Intake (g)"
                    ' This sum leaves out C16:1, so it is smaller than Total UNSAT (g) by that
                    ' acid's intake.
                    V = .GIT.Total_C18_1_Cis_Intake + .GIT.Total_C18_1_Trans_Intake + .GIT.Total_C18_2_Intake + .GIT.Total_C18_3_Intake

                Case "Urea (kg)"
                    ' The gram total is divided by 1000 before weight display. For example, 150
                    ' becomes 0.15.
                    V = DisplayWeight(.GIT.Urea_Total / 1000)

                Case "RUP (g)"
                    V = .GIT.Total_RUP

                Case "RDP (g)"
                    V = .GIT.Total_RDP

                Case "RUP (%CP)"
                    ' The GIT protein fractions are stored as fractions. For example, 0.35 becomes
                    ' 35.
                    V = .GIT.per_RUP_of_CP * 100

                Case "RUP (%DM)"
                    V = .GIT.per_RUP_of_DM * 100

                Case "RDP (%CP)"
                    V = .GIT.per_RDP_of_CP * 100

                Case "RDP (%DM)"
                    V = .GIT.per_RDP_of_DM * 100

                ' Forage NDF per dry matter, distinct from the ForageNDF (%BW) and ForageNDF
                ' (%NDF) labels. Zero intake gives 0.
                Case "Forage NDF (%DM)" : If .TotalDMFed > 0 Then V = .GIT.Total_ForageNDF_Intake / .TotalDMFed * 100 Else V = 0
                ' The lignin concentration is already a fraction of DM, so it is only scaled to a
                ' percent. The dry matter test still governs whether it returns 0.
                Case "Lignin (%DM)" : If .TotalDMFed > 0 Then Return .GIT.Lignin_perDM_Conc * 100 Else Return 0
                Case "uNDF (%DM)" : If .TotalDMFed > 0 Then Return .GIT.uNDF_Total / 1000 / .TotalDMFed * 100 Else Return 0


                ' The added amount is scaled by 1000 and then divided by dry matter. Example: 100
                ' added over 20 gives 100 / 1000 / 20 * 100 = 0.5. Zero intake returns 0.
                Case "Ca Added (%DM)" : If .TotalDMFed > 0 Then Return .GIT.Ca_Added / 1000 / .TotalDMFed * 100 Else Return 0
                Case "P Added (%DM)" : If .TotalDMFed > 0 Then Return .GIT.P_Added / 1000 / .TotalDMFed * 100 Else Return 0
                Case "K Added (%DM)" : If .TotalDMFed > 0 Then Return .GIT.K_Added / 1000 / .TotalDMFed * 100 Else Return 0
                Case "Mg Added (%DM)" : If .TotalDMFed > 0 Then Return .GIT.Mg_Added / 1000 / .TotalDMFed * 100 Else Return 0
                Case "S Added (%DM)" : If .TotalDMFed > 0 Then Return .GIT.S_Added / 1000 / .TotalDMFed * 100 Else Return 0
                Case "Na Added (%DM)" : If .TotalDMFed > 0 Then Return .GIT.Na_Added / 1000 / .TotalDMFed * 100 Else Return 0
                Case "Cl Added (%DM)" : If .TotalDMFed > 0 Then Return .GIT.Cl_Added / 1000 / .TotalDMFed * 100 Else Return 0


                ' The added amount divided by dry matter, with no 1000 scaling. Example: 1000 over
                ' 20 gives 50.
                Case "Fe Added (ppm)" : If .TotalDMFed > 0 Then Return .GIT.Fe_Added / .TotalDMFed Else Return 0
                Case "Zn Added (ppm)" : If .TotalDMFed > 0 Then Return .GIT.Zn_Added / .TotalDMFed Else Return 0
                Case "Co Added (ppm)" : If .TotalDMFed > 0 Then Return .GIT.Co_Added / .TotalDMFed Else Return 0
                Case "I Added (ppm)" : If .TotalDMFed > 0 Then Return .GIT.I_Added / .TotalDMFed Else Return 0
                Case "Mn Added (ppm)" : If .TotalDMFed > 0 Then Return .GIT.Mn_Added / .TotalDMFed Else Return 0
                Case "Se Added (ppm)" : If .TotalDMFed > 0 Then Return .GIT.Se_Added / .TotalDMFed Else Return 0
                Case "Cu Added (ppm)" : If .TotalDMFed > 0 Then Return .GIT.Cu_Added / .TotalDMFed Else Return 0

                ' The added vitamin is spread over dry matter first and then passed to
                ' DisplayPerWeight. Example: 2000 over 20 gives 100 before display.
                Case "Vit-A Added (KIU/kg)" : If .TotalDMFed > 0 Then Return DisplayPerWeight(.GIT.VitA_Added / .TotalDMFed) Else Return 0
                Case "Vit-D Added (KIU/kg)" : If .TotalDMFed > 0 Then Return DisplayPerWeight(.GIT.VitD_Added / .TotalDMFed) Else Return 0
                Case "Vit-E Added (IU/kg)" : If .TotalDMFed > 0 Then Return DisplayPerWeight(.GIT.VitE_Added / .TotalDMFed) Else Return 0

                Case "Milk Urea (mg/dl)" : V = .Milk_Urea
                Case "Salt (%DM)" : V = .GIT.per_Salt

                ' Fermentable CHO is rebuilt from four rumen RDC totals rather than taken from
                ' Total_FermentableCHO. Example: a sum of 8000 over 20 gives 40.
                Case "Ferm. CHO (%DM)" : If .TotalDMFed > 0 Then Return (.GIT.Rumen.TotalRDCA4 + .GIT.Rumen.TotalRDCB1 + .GIT.Rumen.TotalRDCB2 + .GIT.Rumen.TotalRDCB3) / 1000 / .TotalDMFed * 100 Else Return 0

                Case "Lasalocid (mg)" : V = .GIT.Lasalocid_Total
                Case "Lasalocid (ppm)" : V = .GIT.Lasalocid_DietConc

                ' Grams of MET divided by ME supply. Example: 2.2 / 100 * 2000 / 50 = 0.88.
                Case "MET:ME" : V = .GIT.AA_to_MP(0) / 100 * .MP_Total_Supply / .MEng_Total_Supply
                Case "LYS:ME" : V = .GIT.AA_to_MP(1) / 100 * .MP_Total_Supply / .MEng_Total_Supply

                ' An unmatched label gives the same -999 that guarded cases use when a denominator
                ' is zero or a type does not apply, so callers cannot tell these cases apart from
                ' the value alone.
                Case Else : V = -999
            End Select
        End With
        ' Reached by every case that assigns V. Cases that Return earlier have already left the
        ' function.
        Return V
    End Function
End Module

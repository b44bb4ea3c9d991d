Imports JALNENEX.Cattle_Class_Library

''' <summary>
''' Holds the factory for default mix output limits. The module keeps no fields, so the function
''' keeps no state between calls.
''' </summary>
Module mod_MixOutputFunctions

    ''' <summary>
    ''' Returns the default output limits as one MixOutput per output name, each with Safe bounds,
    ''' working bounds, an InOpt flag and a Visible flag. It takes no arguments and sets only
    ''' literal values, so every call sets the same values and returns them in the same order. Only
    ''' 0 and 1 are used for InOpt and Visible.
    ''' </summary>
    Public Function Create_Default_Mix_Outputs() As List(Of MixOutput)

        'Create a list of default mix output values to return
        Dim mixOutputs As New List(Of MixOutput)

        'Adding Internal Default Mix Outputs
        Dim newDefaultMixOutputDM As New MixOutput
        ' Every output needs three things in this function: a Dim here, a property block below,
        ' and an Add call at the end. A variable that is declared and set but never added is left
        ' out of the returned list without any error.
        Dim newDefaultMixOutputPrice As New MixOutput
        ' Conc is declared right after Price, yet its Add call further down puts it at index 30,
        ' the first slot after the shown group, while Price goes to index 2. Because every Dim
        ' here uses As New, each variable holds its own MixOutput from the moment it is declared.
        ' No two entries share an object, so a property set on one never appears on another.
        Dim newDefaultMixOutputConc As New MixOutput
        Dim newDefaultMixOutputForage As New MixOutput
        ' Counting declarations from zero, DM is 0, Price 1, Conc 2, Forage 3 and CP 4. Their list
        ' indices are 0, 2, 30, 1 and 3, so among these first five only DM's declaration position
        ' matches its place in the returned list.
        Dim newDefaultMixOutputCP As New MixOutput
        Dim newDefaultMixOutputSP As New MixOutput
        Dim newDefaultMixOutputNPN As New MixOutput
        Dim newDefaultMixOutputNH3_DM As New MixOutput
        Dim newDefaultMixOutputADIP As New MixOutput
        Dim newDefaultMixOutputADIP_DM As New MixOutput
        Dim newDefaultMixOutputNDIP As New MixOutput
        Dim newDefaultMixOutputNDIP_DM As New MixOutput
        Dim newDefaultMixOutputNFC As New MixOutput
        ' Acetic, Propionic, Butyric, Lactic and OtherOas are declared, set up and added in one
        ' unbroken run, so they occupy indices 39 to 43, directly after NFC at 38. All five are
        ' hidden, keep InOpt = 0 and use the plain 0.0 to 100.0 range, so reordering them among
        ' themselves changes only their own indices.
        Dim newDefaultMixOutputAcetic As New MixOutput
        Dim newDefaultMixOutputPropionic As New MixOutput
        Dim newDefaultMixOutputButyric As New MixOutput
        Dim newDefaultMixOutputLactic As New MixOutput
        Dim newDefaultMixOutputOtherOas As New MixOutput
        Dim newDefaultMixOutputSugar As New MixOutput
        Dim newDefaultMixOutputStarch As New MixOutput
        Dim newDefaultMixOutputSolFiber As New MixOutput
        Dim newDefaultMixOutputADF As New MixOutput
        Dim newDefaultMixOutputNDF As New MixOutput
        Dim newDefaultMixOutputpeNDF As New MixOutput
        Dim newDefaultMixOutputLignin As New MixOutput
        Dim newDefaultMixOutputLignin_DM As New MixOutput
        Dim newDefaultMixOutputAsh As New MixOutput
        ' From Met to Trp the declarations, the setup blocks and the Add calls all follow the same
        ' order, so a variable's place among these ten gives its list position. Lys, second, is at
        ' index 49, and His, eighth, is at index 55.
        Dim newDefaultMixOutputMet As New MixOutput
        Dim newDefaultMixOutputLys As New MixOutput
        Dim newDefaultMixOutputArg As New MixOutput
        Dim newDefaultMixOutputThr As New MixOutput
        Dim newDefaultMixOutputLeu As New MixOutput
        Dim newDefaultMixOutputIle As New MixOutput
        Dim newDefaultMixOutputVal As New MixOutput
        Dim newDefaultMixOutputHis As New MixOutput
        Dim newDefaultMixOutputPhe As New MixOutput
        Dim newDefaultMixOutputTrp As New MixOutput
        ' EE is declared after the amino acid variables, far from CP, yet its Add call puts it at
        ' index 4, directly after CP. For the eight InOpt = 1 rows, declaration order is no guide
        ' to list position; only the Add calls decide it.
        Dim newDefaultMixOutputEE As New MixOutput
        Dim newDefaultMixOutputTFA_DM As New MixOutput
        ' NEl_3X and the eleven additive rows from Monensin to Zinc_Bacitracin are the twelve
        ' entries whose upper bound is 1000.0. NEl_3X is added at index 59, right before Lasalocid
        ' at 60. The hidden rows with that ceiling therefore form one unbroken block from 59 to
        ' 69, while Monensin, the shown one, stays at 29.
        Dim newDefaultMixOutputNEl_3X As New MixOutput
        ' The variables Ca through VitE are declared in the same order as their setup blocks and
        ' their Add calls. The two shown rows that break into this run in the list, Salt at 17 and
        ' DCAD1 at 18, are declared much further down, among the hidden additives and inputs.
        Dim newDefaultMixOutputCa As New MixOutput
        Dim newDefaultMixOutputP As New MixOutput
        Dim newDefaultMixOutputMg As New MixOutput
        Dim newDefaultMixOutputK As New MixOutput
        Dim newDefaultMixOutputS As New MixOutput
        Dim newDefaultMixOutputNa As New MixOutput
        Dim newDefaultMixOutputCl As New MixOutput
        Dim newDefaultMixOutputFe As New MixOutput
        Dim newDefaultMixOutputZn As New MixOutput
        Dim newDefaultMixOutputCu As New MixOutput
        Dim newDefaultMixOutputMn As New MixOutput
        Dim newDefaultMixOutputSe As New MixOutput
        Dim newDefaultMixOutputCo As New MixOutput
        Dim newDefaultMixOutputI As New MixOutput
        Dim newDefaultMixOutputVitA As New MixOutput
        Dim newDefaultMixOutputVitD As New MixOutput
        Dim newDefaultMixOutputVitE As New MixOutput
        ' Monensin is the first of eleven additive declarations, ending at Zinc_Bacitracin, that
        ' later get a 1000.0 ceiling. The other ten keep their declaration order in the list at
        ' indices 60 to 69, so only Monensin's Add call is out of line with the rest of its run.
        Dim newDefaultMixOutputMonensin As New MixOutput
        Dim newDefaultMixOutputLasalocid As New MixOutput
        Dim newDefaultMixOutputDecoquinate As New MixOutput
        Dim newDefaultMixOutputYeast As New MixOutput
        Dim newDefaultMixOutputBeta_Agonist As New MixOutput
        Dim newDefaultMixOutputVirginiamycin As New MixOutput
        Dim newDefaultMixOutputAureomycin As New MixOutput
        Dim newDefaultMixOutputChlortetracycline As New MixOutput
        Dim newDefaultMixOutputOxytetracycline As New MixOutput
        Dim newDefaultMixOutputSalinomycin As New MixOutput
        Dim newDefaultMixOutputZinc_Bacitracin As New MixOutput
        ' Niacin, Biotin, Choline and Chromium are declared, set up and added as one run at
        ' indices 70 to 73, right after Zinc_Bacitracin. Three of them have a later entry under a
        ' related name: Niacin_Added at 101, Choline_Added at 102 and Org_Chromium at 74. Each of
        ' those is a separate MixOutput with its own defaults.
        Dim newDefaultMixOutputNiacin As New MixOutput
        Dim newDefaultMixOutputBiotin As New MixOutput
        Dim newDefaultMixOutputCholine As New MixOutput
        Dim newDefaultMixOutputChromium As New MixOutput
        ' The six Org_ variables are declared in one run and added in the same order at indices 74
        ' to 79, Org_Chromium first and Org_Cobalt last. Organic_Fe, declared much further down,
        ' uses a different prefix and is not part of this run.
        Dim newDefaultMixOutputOrg_Chromium As New MixOutput
        Dim newDefaultMixOutputOrg_Zinc As New MixOutput
        Dim newDefaultMixOutputOrg_Copper As New MixOutput
        Dim newDefaultMixOutputOrg_Manganese As New MixOutput
        Dim newDefaultMixOutputOrg_Selenium As New MixOutput
        Dim newDefaultMixOutputOrg_Cobalt As New MixOutput
        Dim newDefaultMixOutputEnzymes As New MixOutput
        Dim newDefaultMixOutputToxin_Binders As New MixOutput
        Dim newDefaultMixOutputFlavor As New MixOutput
        ' DCAD1 and DCAD2 are declared next to each other but end up sixty-five places apart in
        ' the list, at 18 and 83, because their Add calls sit in different groups. Changing the
        ' range of one does not change the other, so the two blocks below must be edited
        ' separately to keep their bounds equal.
        Dim newDefaultMixOutputDCAD1 As New MixOutput
        Dim newDefaultMixOutputDCAD2 As New MixOutput
        ' The nineteen _Added variables, from Ca_Added to Choline_Added, are declared, set up and
        ' added in one unbroken run, giving indices 84 to 102. Their order follows the base rows:
        ' Ca, P, Mg, K, S, Na and Cl, then Fe, Zn, Cu, Mn, Se, Co and I, then VitA, VitD and VitE,
        ' then Niacin and Choline.
        Dim newDefaultMixOutputCa_Added As New MixOutput
        Dim newDefaultMixOutputP_Added As New MixOutput
        Dim newDefaultMixOutputMg_Added As New MixOutput
        Dim newDefaultMixOutputK_Added As New MixOutput
        Dim newDefaultMixOutputS_Added As New MixOutput
        Dim newDefaultMixOutputNa_Added As New MixOutput
        Dim newDefaultMixOutputCl_Added As New MixOutput
        Dim newDefaultMixOutputFe_Added As New MixOutput
        Dim newDefaultMixOutputZn_Added As New MixOutput
        Dim newDefaultMixOutputCu_Added As New MixOutput
        Dim newDefaultMixOutputMn_Added As New MixOutput
        Dim newDefaultMixOutputSe_Added As New MixOutput
        Dim newDefaultMixOutputCo_Added As New MixOutput
        Dim newDefaultMixOutputI_Added As New MixOutput
        Dim newDefaultMixOutputVitA_Added As New MixOutput
        Dim newDefaultMixOutputVitD_Added As New MixOutput
        Dim newDefaultMixOutputVitE_Added As New MixOutput
        Dim newDefaultMixOutputNiacin_Added As New MixOutput
        Dim newDefaultMixOutputCholine_Added As New MixOutput
        Dim newDefaultMixOutputInputted_RUP As New MixOutput
        Dim newDefaultMixOutputUrea As New MixOutput
        Dim newDefaultMixOutputVegetable_Fat As New MixOutput
        Dim newDefaultMixOutputAnimal_Protein As New MixOutput
        Dim newDefaultMixOutputInputted_NEg As New MixOutput
        Dim newDefaultMixOutputInputted_NEm As New MixOutput
        Dim newDefaultMixOutputInputted_TDN As New MixOutput
        ' Salt is the last shown entry in declaration order. Every variable declared after it is
        ' hidden, and every one of those is added after index 29.
        Dim newDefaultMixOutputSalt As New MixOutput
        ' Organic_Fe stands apart from the Org_ rows in both name and position. It is added at
        ' index 110, thirty-one places after Org_Cobalt at 79, so code that picks rows by the Org_
        ' prefix does not reach it.
        Dim newDefaultMixOutputOrganic_Fe As New MixOutput
        Dim newDefaultMixOutputCarotene As New MixOutput
        Dim newDefaultMixOutputBeta_Carotene As New MixOutput
        Dim newDefaultMixOutputThiamine As New MixOutput
        Dim newDefaultMixOutputAmprolium As New MixOutput
        Dim newDefaultMixOutputBambermycin As New MixOutput
        Dim newDefaultMixOutputFenbendazole As New MixOutput
        Dim newDefaultMixOutputMGA As New MixOutput
        Dim newDefaultMixOutputNeomycin_Base As New MixOutput
        Dim newDefaultMixOutputRabon As New MixOutput
        Dim newDefaultMixOutputRumatel As New MixOutput
        Dim newDefaultMixOutputTylosin As New MixOutput
        Dim newDefaultMixOutputTilmicosin As New MixOutput
        Dim newDefaultMixOutputEDDI As New MixOutput
        Dim newDefaultMixOutputAltosid As New MixOutput
        Dim newDefaultMixOutputClarifly As New MixOutput
        Dim newDefaultMixOutputZilpaterol As New MixOutput
        ' Natural_Vit_E is a separate entry from VitE and VitE_Added, and the three differ in
        ' Visible and place. VitE is shown at index 28, VitE_Added is hidden at 100, and
        ' Natural_Vit_E is hidden at 127. Setting a bound on one leaves the other two unchanged.
        Dim newDefaultMixOutputNatural_Vit_E As New MixOutput
        Dim newDefaultMixOutputTSI As New MixOutput
        Dim newDefaultMixOutputGosypol As New MixOutput
        Dim newDefaultMixOutputDHA As New MixOutput
        Dim newDefaultMixOutputEPA As New MixOutput
        Dim newDefaultMixOutputMolybdenum As New MixOutput
        ' The eighteen variables from Aflatoxin_B1 to Citrinin are declared, set up and added in
        ' one order, so within this run a declaration's position gives its list index counted from
        ' 133. Aflatoxin_B1 is at 133, and Vomitoxin, fifth, is at 137.
        Dim newDefaultMixOutputAflatoxin_B1 As New MixOutput
        Dim newDefaultMixOutputAflatoxin_B2 As New MixOutput
        Dim newDefaultMixOutputAflatoxin_G1 As New MixOutput
        Dim newDefaultMixOutputAflatoxin_G2 As New MixOutput
        Dim newDefaultMixOutputVomitoxin As New MixOutput
        Dim newDefaultMixOutputDON_3_Acetyl As New MixOutput
        Dim newDefaultMixOutputDON_15_Acetyl As New MixOutput
        Dim newDefaultMixOutputZearalenone As New MixOutput
        Dim newDefaultMixOutputOchratoxin As New MixOutput
        Dim newDefaultMixOutputT2 As New MixOutput
        Dim newDefaultMixOutputFumonisin_B1 As New MixOutput
        Dim newDefaultMixOutputFumonisin_B2 As New MixOutput
        Dim newDefaultMixOutputFumonisin_B3 As New MixOutput
        Dim newDefaultMixOutputMold As New MixOutput
        Dim newDefaultMixOutputErgot As New MixOutput
        Dim newDefaultMixOutputSlaframine As New MixOutput
        Dim newDefaultMixOutputPatulin As New MixOutput
        ' Citrinin is the last of the 151 declarations. A new entry declared after it also needs a
        ' property block and an Add call. If that call is placed after Citrinin's, the new entry
        ' takes index 151 and the count rises to 152.
        Dim newDefaultMixOutputCitrinin As New MixOutput

        'Default Internal values are set here.
        newDefaultMixOutputDM.Output = "DM"
        ' Every entry in this function sets SafeMinVal equal to MinVal and SafeMaxVal equal to
        ' MaxVal, so no default has a working range narrower than its Safe bounds. DM has the
        ' highest lower bound of all entries: a mix at 84.0 falls outside 85.0 to 100.0.
        newDefaultMixOutputDM.SafeMinVal = 85.0
        ' With MinVal 85.0 and MaxVal 100.0, the DM range is 15 wide with its midpoint at 92.5. If
        ' only this line were changed, say to 80.0, SafeMinVal would stay at 85.0 and DM would
        ' become the first entry whose MinVal sits below its SafeMinVal. Both lines need the same
        ' edit to keep the pairing that every block follows.
        newDefaultMixOutputDM.MinVal = 85.0
        ' DM is the only entry that has both a raised lower bound and 100.0 as its upper bound.
        ' The 128 entries that use the plain 0.0 to 100.0 range share the same ceiling but start
        ' at zero.
        newDefaultMixOutputDM.MaxVal = 100.0
        newDefaultMixOutputDM.SafeMaxVal = 100.0
        ' Only eight entries start with InOpt = 1: DM, CP, Sugar, Starch, ADF, NDF, Ash and EE.
        ' They are also the only entries whose lower bound is above zero, and all eight are shown.
        newDefaultMixOutputDM.InOpt = 1
        ' DM gets index 0 from the first Add call, which makes it both the first shown row and the
        ' first InOpt = 1 row in the list. Code that reads index 0 as DM depends on that call
        ' staying first.
        newDefaultMixOutputDM.Visible = 1

        ' Each Output string matches its variable's suffix, and no two entries in this function
        ' share one. A search of this list by Output finds exactly one match per name, spelled as
        ' set here.
        newDefaultMixOutputPrice.Output = "Price"
        ' Price starts at 0.0 like most rows, so a Price of 0.0 equals the lower bound, while a
        ' Price of 12000.0 lies above the 10000.0 ceiling set below.
        newDefaultMixOutputPrice.SafeMinVal = 0.0
        newDefaultMixOutputPrice.MinVal = 0.0
        ' Price has the widest range of any entry, 0.0 to 10000.0. That is ten times the 1000.0
        ' used by the additive rows and a hundred times the common 100.0.
        newDefaultMixOutputPrice.MaxVal = 10000.0
        ' Both upper lines carry 10000.0, so a value of 9999.0 is inside Price's range. The same
        ' number would exceed every other ceiling in this function, the next highest being 1000.0.
        newDefaultMixOutputPrice.SafeMaxVal = 10000.0
        ' Price is shown but keeps InOpt = 0, so its range stays at the full default instead of
        ' being narrowed like the optimised entries.
        newDefaultMixOutputPrice.InOpt = 0
        ' Price is one of only three shown rows ahead of CP, with DM and Forage. Its Visible = 1
        ' matches its index 2, inside the block of thirty shown rows at the start of the list.
        newDefaultMixOutputPrice.Visible = 1

        ' Conc is hidden while Forage, set with the same 0.0 to 100.0 range, is shown. The two
        ' also end up far apart in the list, with Forage at index 1 and Conc at index 30.
        newDefaultMixOutputConc.Output = "Conc"
        newDefaultMixOutputConc.SafeMinVal = 0.0
        newDefaultMixOutputConc.MinVal = 0.0
        newDefaultMixOutputConc.MaxVal = 100.0
        newDefaultMixOutputConc.SafeMaxVal = 100.0
        ' Conc and Forage differ only in Output and Visible: both keep InOpt = 0 and the same four
        ' bounds. Conc's Visible = 0 below is consistent with its Add call coming after the shown
        ' group.
        newDefaultMixOutputConc.InOpt = 0
        newDefaultMixOutputConc.Visible = 0

        newDefaultMixOutputForage.Output = "Forage"
        newDefaultMixOutputForage.SafeMinVal = 0.0
        newDefaultMixOutputForage.MinVal = 0.0
        newDefaultMixOutputForage.MaxVal = 100.0
        newDefaultMixOutputForage.SafeMaxVal = 100.0
        newDefaultMixOutputForage.InOpt = 0
        newDefaultMixOutputForage.Visible = 1

        newDefaultMixOutputCP.Output = "CP"
        ' CP is optimised within 15.0 to 30.0. Both bounds sit inside the common 0.0 to 100.0
        ' span, so a mix at 31.0 lies outside the default range while still under 100.0.
        newDefaultMixOutputCP.SafeMinVal = 15.0
        ' CP's 15.0 to 30.0 range has its midpoint at 22.5. A value of 14.9 is below the lower
        ' bound even though it lies inside the 0.0 to 100.0 span that most rows use.
        newDefaultMixOutputCP.MinVal = 15.0
        newDefaultMixOutputCP.MaxVal = 30.0
        newDefaultMixOutputCP.SafeMaxVal = 30.0
        newDefaultMixOutputCP.InOpt = 1
        newDefaultMixOutputCP.Visible = 1

        ' SP is the first of seven rows, SP through NDIP_DM, that are declared, set up and added
        ' in the same order, at indices 31 to 37 right after Conc. All seven are hidden, keep
        ' InOpt = 0 and use 0.0 to 100.0.
        newDefaultMixOutputSP.Output = "SP"
        newDefaultMixOutputSP.SafeMinVal = 0.0
        newDefaultMixOutputSP.MinVal = 0.0
        newDefaultMixOutputSP.MaxVal = 100.0
        newDefaultMixOutputSP.SafeMaxVal = 100.0
        newDefaultMixOutputSP.InOpt = 0
        newDefaultMixOutputSP.Visible = 0

        newDefaultMixOutputNPN.Output = "NPN"
        newDefaultMixOutputNPN.SafeMinVal = 0.0
        newDefaultMixOutputNPN.MinVal = 0.0
        newDefaultMixOutputNPN.MaxVal = 100.0
        newDefaultMixOutputNPN.SafeMaxVal = 100.0
        newDefaultMixOutputNPN.InOpt = 0
        newDefaultMixOutputNPN.Visible = 0

        newDefaultMixOutputNH3_DM.Output = "NH3_DM"
        newDefaultMixOutputNH3_DM.SafeMinVal = 0.0
        newDefaultMixOutputNH3_DM.MinVal = 0.0
        newDefaultMixOutputNH3_DM.MaxVal = 100.0
        newDefaultMixOutputNH3_DM.SafeMaxVal = 100.0
        newDefaultMixOutputNH3_DM.InOpt = 0
        newDefaultMixOutputNH3_DM.Visible = 0

        ' ADIP and ADIP_DM are separate entries with identical defaults, as are NDIP and NDIP_DM
        ' and Lignin and Lignin_DM. An exact match on the Output string tells each pair apart. A
        ' match on the leading characters "ADIP" would return both rows, at 34 and 35.
        newDefaultMixOutputADIP.Output = "ADIP"
        newDefaultMixOutputADIP.SafeMinVal = 0.0
        newDefaultMixOutputADIP.MinVal = 0.0
        newDefaultMixOutputADIP.MaxVal = 100.0
        newDefaultMixOutputADIP.SafeMaxVal = 100.0
        newDefaultMixOutputADIP.InOpt = 0
        newDefaultMixOutputADIP.Visible = 0

        newDefaultMixOutputADIP_DM.Output = "ADIP_DM"
        newDefaultMixOutputADIP_DM.SafeMinVal = 0.0
        newDefaultMixOutputADIP_DM.MinVal = 0.0
        newDefaultMixOutputADIP_DM.MaxVal = 100.0
        newDefaultMixOutputADIP_DM.SafeMaxVal = 100.0
        newDefaultMixOutputADIP_DM.InOpt = 0
        newDefaultMixOutputADIP_DM.Visible = 0

        newDefaultMixOutputNDIP.Output = "NDIP"
        newDefaultMixOutputNDIP.SafeMinVal = 0.0
        newDefaultMixOutputNDIP.MinVal = 0.0
        newDefaultMixOutputNDIP.MaxVal = 100.0
        newDefaultMixOutputNDIP.SafeMaxVal = 100.0
        newDefaultMixOutputNDIP.InOpt = 0
        newDefaultMixOutputNDIP.Visible = 0

        newDefaultMixOutputNDIP_DM.Output = "NDIP_DM"
        newDefaultMixOutputNDIP_DM.SafeMinVal = 0.0
        newDefaultMixOutputNDIP_DM.MinVal = 0.0
        newDefaultMixOutputNDIP_DM.MaxVal = 100.0
        newDefaultMixOutputNDIP_DM.SafeMaxVal = 100.0
        newDefaultMixOutputNDIP_DM.InOpt = 0
        newDefaultMixOutputNDIP_DM.Visible = 0

        ' NFC is added at index 38, between NDIP_DM and Acetic, matching its setup position. It is
        ' hidden with the full range, while Sugar and Starch, set up a few blocks below, are shown
        ' and flagged InOpt = 1 with floors of 2.0.
        newDefaultMixOutputNFC.Output = "NFC"
        newDefaultMixOutputNFC.SafeMinVal = 0.0
        newDefaultMixOutputNFC.MinVal = 0.0
        newDefaultMixOutputNFC.MaxVal = 100.0
        newDefaultMixOutputNFC.SafeMaxVal = 100.0
        newDefaultMixOutputNFC.InOpt = 0
        newDefaultMixOutputNFC.Visible = 0

        newDefaultMixOutputAcetic.Output = "Acetic"
        newDefaultMixOutputAcetic.SafeMinVal = 0.0
        newDefaultMixOutputAcetic.MinVal = 0.0
        newDefaultMixOutputAcetic.MaxVal = 100.0
        newDefaultMixOutputAcetic.SafeMaxVal = 100.0
        newDefaultMixOutputAcetic.InOpt = 0
        newDefaultMixOutputAcetic.Visible = 0

        newDefaultMixOutputPropionic.Output = "Propionic"
        newDefaultMixOutputPropionic.SafeMinVal = 0.0
        newDefaultMixOutputPropionic.MinVal = 0.0
        newDefaultMixOutputPropionic.MaxVal = 100.0
        newDefaultMixOutputPropionic.SafeMaxVal = 100.0
        newDefaultMixOutputPropionic.InOpt = 0
        newDefaultMixOutputPropionic.Visible = 0

        newDefaultMixOutputButyric.Output = "Butyric"
        newDefaultMixOutputButyric.SafeMinVal = 0.0
        newDefaultMixOutputButyric.MinVal = 0.0
        newDefaultMixOutputButyric.MaxVal = 100.0
        newDefaultMixOutputButyric.SafeMaxVal = 100.0
        newDefaultMixOutputButyric.InOpt = 0
        newDefaultMixOutputButyric.Visible = 0

        newDefaultMixOutputLactic.Output = "Lactic"
        newDefaultMixOutputLactic.SafeMinVal = 0.0
        newDefaultMixOutputLactic.MinVal = 0.0
        newDefaultMixOutputLactic.MaxVal = 100.0
        newDefaultMixOutputLactic.SafeMaxVal = 100.0
        newDefaultMixOutputLactic.InOpt = 0
        newDefaultMixOutputLactic.Visible = 0

        newDefaultMixOutputOtherOas.Output = "OtherOas"
        newDefaultMixOutputOtherOas.SafeMinVal = 0.0
        newDefaultMixOutputOtherOas.MinVal = 0.0
        newDefaultMixOutputOtherOas.MaxVal = 100.0
        newDefaultMixOutputOtherOas.SafeMaxVal = 100.0
        newDefaultMixOutputOtherOas.InOpt = 0
        newDefaultMixOutputOtherOas.Visible = 0

        newDefaultMixOutputSugar.Output = "Sugar"
        ' Sugar and Starch share the lower bound 2.0, but Starch allows up to 40.0 against 20.0
        ' for Sugar.
        newDefaultMixOutputSugar.SafeMinVal = 2.0
        ' A Sugar value of 1.5 is below this floor of 2.0, and one of 20.0 meets the ceiling
        ' exactly. The range is 18 wide with its midpoint at 11.0.
        newDefaultMixOutputSugar.MinVal = 2.0
        newDefaultMixOutputSugar.MaxVal = 20.0
        newDefaultMixOutputSugar.SafeMaxVal = 20.0
        newDefaultMixOutputSugar.InOpt = 1
        newDefaultMixOutputSugar.Visible = 1

        newDefaultMixOutputStarch.Output = "Starch"
        newDefaultMixOutputStarch.SafeMinVal = 2.0
        newDefaultMixOutputStarch.MinVal = 2.0
        ' Starch's ceiling of 40.0 puts its midpoint at 21.0. A value of 45.0 is above this
        ' ceiling but would still sit inside NDF's 15.0 to 50.0. Sugar and Starch are added as
        ' neighbours at indices 5 and 6.
        newDefaultMixOutputStarch.MaxVal = 40.0
        newDefaultMixOutputStarch.SafeMaxVal = 40.0
        newDefaultMixOutputStarch.InOpt = 1
        newDefaultMixOutputStarch.Visible = 1

        ' SolFiber, peNDF, Lignin and Lignin_DM are hidden and added together at indices 44 to 47.
        ' ADF and NDF, set up between SolFiber and peNDF, are shown and added near the front at 8
        ' and 7.
        newDefaultMixOutputSolFiber.Output = "SolFiber"
        newDefaultMixOutputSolFiber.SafeMinVal = 0.0
        newDefaultMixOutputSolFiber.MinVal = 0.0
        newDefaultMixOutputSolFiber.MaxVal = 100.0
        newDefaultMixOutputSolFiber.SafeMaxVal = 100.0
        newDefaultMixOutputSolFiber.InOpt = 0
        newDefaultMixOutputSolFiber.Visible = 0

        newDefaultMixOutputADF.Output = "ADF"
        ' ADF is optimised within 5.0 to 30.0, and NDF below within 15.0 to 50.0. The NDF range is
        ' therefore higher at both ends and wider, 35 against 25.
        newDefaultMixOutputADF.SafeMinVal = 5.0
        ' ADF's midpoint is 17.5. A value of 4.0 lies below its 5.0 floor even though the same
        ' value equals Ash's floor.
        newDefaultMixOutputADF.MinVal = 5.0
        newDefaultMixOutputADF.MaxVal = 30.0
        newDefaultMixOutputADF.SafeMaxVal = 30.0
        newDefaultMixOutputADF.InOpt = 1
        newDefaultMixOutputADF.Visible = 1

        newDefaultMixOutputNDF.Output = "NDF"
        ' NDF's lower bound of 15.0 is three times ADF's 5.0, and its upper bound of 50.0 is the
        ' highest among the optimised entries apart from DM.
        newDefaultMixOutputNDF.SafeMinVal = 15.0
        newDefaultMixOutputNDF.MinVal = 15.0
        ' NDF's midpoint is 32.5. A value of 52.0 exceeds the 50.0 ceiling while staying below
        ' both DM's ceiling and the common 100.0.
        newDefaultMixOutputNDF.MaxVal = 50.0
        newDefaultMixOutputNDF.SafeMaxVal = 50.0
        newDefaultMixOutputNDF.InOpt = 1
        newDefaultMixOutputNDF.Visible = 1

        newDefaultMixOutputpeNDF.Output = "peNDF"
        newDefaultMixOutputpeNDF.SafeMinVal = 0.0
        newDefaultMixOutputpeNDF.MinVal = 0.0
        newDefaultMixOutputpeNDF.MaxVal = 100.0
        newDefaultMixOutputpeNDF.SafeMaxVal = 100.0
        newDefaultMixOutputpeNDF.InOpt = 0
        newDefaultMixOutputpeNDF.Visible = 0

        newDefaultMixOutputLignin.Output = "Lignin"
        newDefaultMixOutputLignin.SafeMinVal = 0.0
        newDefaultMixOutputLignin.MinVal = 0.0
        newDefaultMixOutputLignin.MaxVal = 100.0
        newDefaultMixOutputLignin.SafeMaxVal = 100.0
        newDefaultMixOutputLignin.InOpt = 0
        newDefaultMixOutputLignin.Visible = 0

        newDefaultMixOutputLignin_DM.Output = "Lignin_DM"
        newDefaultMixOutputLignin_DM.SafeMinVal = 0.0
        newDefaultMixOutputLignin_DM.MinVal = 0.0
        newDefaultMixOutputLignin_DM.MaxVal = 100.0
        newDefaultMixOutputLignin_DM.SafeMaxVal = 100.0
        newDefaultMixOutputLignin_DM.InOpt = 0
        newDefaultMixOutputLignin_DM.Visible = 0

        newDefaultMixOutputAsh.Output = "Ash"
        ' Ash is optimised within 4.0 to 20.0, the same upper bound as Sugar.
        newDefaultMixOutputAsh.SafeMinVal = 4.0
        ' Ash's floor of 4.0 is the second-lowest lower bound above zero, after the 2.0 shared by
        ' Sugar, Starch and EE. Its range is 16 wide with its midpoint at 12.0, and a value of 3.5
        ' falls below it.
        newDefaultMixOutputAsh.MinVal = 4.0
        newDefaultMixOutputAsh.MaxVal = 20.0
        newDefaultMixOutputAsh.SafeMaxVal = 20.0
        newDefaultMixOutputAsh.InOpt = 1
        newDefaultMixOutputAsh.Visible = 1

        ' Met through Trp are hidden and not optimised, each with the full 0.0 to 100.0 range.
        ' They are added together at indices 48 to 57.
        newDefaultMixOutputMet.Output = "Met"
        newDefaultMixOutputMet.SafeMinVal = 0.0
        newDefaultMixOutputMet.MinVal = 0.0
        newDefaultMixOutputMet.MaxVal = 100.0
        newDefaultMixOutputMet.SafeMaxVal = 100.0
        newDefaultMixOutputMet.InOpt = 0
        newDefaultMixOutputMet.Visible = 0

        newDefaultMixOutputLys.Output = "Lys"
        newDefaultMixOutputLys.SafeMinVal = 0.0
        newDefaultMixOutputLys.MinVal = 0.0
        newDefaultMixOutputLys.MaxVal = 100.0
        newDefaultMixOutputLys.SafeMaxVal = 100.0
        newDefaultMixOutputLys.InOpt = 0
        newDefaultMixOutputLys.Visible = 0

        newDefaultMixOutputArg.Output = "Arg"
        newDefaultMixOutputArg.SafeMinVal = 0.0
        newDefaultMixOutputArg.MinVal = 0.0
        newDefaultMixOutputArg.MaxVal = 100.0
        newDefaultMixOutputArg.SafeMaxVal = 100.0
        newDefaultMixOutputArg.InOpt = 0
        newDefaultMixOutputArg.Visible = 0

        newDefaultMixOutputThr.Output = "Thr"
        newDefaultMixOutputThr.SafeMinVal = 0.0
        newDefaultMixOutputThr.MinVal = 0.0
        newDefaultMixOutputThr.MaxVal = 100.0
        newDefaultMixOutputThr.SafeMaxVal = 100.0
        newDefaultMixOutputThr.InOpt = 0
        newDefaultMixOutputThr.Visible = 0

        newDefaultMixOutputLeu.Output = "Leu"
        newDefaultMixOutputLeu.SafeMinVal = 0.0
        newDefaultMixOutputLeu.MinVal = 0.0
        newDefaultMixOutputLeu.MaxVal = 100.0
        newDefaultMixOutputLeu.SafeMaxVal = 100.0
        newDefaultMixOutputLeu.InOpt = 0
        newDefaultMixOutputLeu.Visible = 0

        newDefaultMixOutputIle.Output = "Ile"
        newDefaultMixOutputIle.SafeMinVal = 0.0
        newDefaultMixOutputIle.MinVal = 0.0
        newDefaultMixOutputIle.MaxVal = 100.0
        newDefaultMixOutputIle.SafeMaxVal = 100.0
        newDefaultMixOutputIle.InOpt = 0
        newDefaultMixOutputIle.Visible = 0

        newDefaultMixOutputVal.Output = "Val"
        newDefaultMixOutputVal.SafeMinVal = 0.0
        newDefaultMixOutputVal.MinVal = 0.0
        newDefaultMixOutputVal.MaxVal = 100.0
        newDefaultMixOutputVal.SafeMaxVal = 100.0
        newDefaultMixOutputVal.InOpt = 0
        newDefaultMixOutputVal.Visible = 0

        newDefaultMixOutputHis.Output = "His"
        newDefaultMixOutputHis.SafeMinVal = 0.0
        newDefaultMixOutputHis.MinVal = 0.0
        newDefaultMixOutputHis.MaxVal = 100.0
        newDefaultMixOutputHis.SafeMaxVal = 100.0
        newDefaultMixOutputHis.InOpt = 0
        newDefaultMixOutputHis.Visible = 0

        newDefaultMixOutputPhe.Output = "Phe"
        newDefaultMixOutputPhe.SafeMinVal = 0.0
        newDefaultMixOutputPhe.MinVal = 0.0
        newDefaultMixOutputPhe.MaxVal = 100.0
        newDefaultMixOutputPhe.SafeMaxVal = 100.0
        newDefaultMixOutputPhe.InOpt = 0
        newDefaultMixOutputPhe.Visible = 0

        ' Trp closes the amino acid run at index 57. TFA_DM and NEl_3X follow it in the list at 58
        ' and 59, in the same order as their setup blocks below. EE, set up between Trp and
        ' TFA_DM, is added near the front instead.
        newDefaultMixOutputTrp.Output = "Trp"
        newDefaultMixOutputTrp.SafeMinVal = 0.0
        newDefaultMixOutputTrp.MinVal = 0.0
        newDefaultMixOutputTrp.MaxVal = 100.0
        newDefaultMixOutputTrp.SafeMaxVal = 100.0
        newDefaultMixOutputTrp.InOpt = 0
        newDefaultMixOutputTrp.Visible = 0

        newDefaultMixOutputEE.Output = "EE"
        ' EE has the narrowest optimised span, 2.0 to 10.0, a width of 8 against 15 for both DM
        ' and CP and 38 for Starch.
        newDefaultMixOutputEE.SafeMinVal = 2.0
        ' EE's midpoint is 6.0, and a value of 10.5 lies above its ceiling. A value of 2.0 equals
        ' the floor it shares with Sugar and Starch.
        newDefaultMixOutputEE.MinVal = 2.0
        newDefaultMixOutputEE.MaxVal = 10.0
        newDefaultMixOutputEE.SafeMaxVal = 10.0
        newDefaultMixOutputEE.InOpt = 1
        newDefaultMixOutputEE.Visible = 1

        ' TFA_DM is hidden and has InOpt = 0, unlike EE set up just above. It is added at index 58
        ' rather than beside EE at 4.
        newDefaultMixOutputTFA_DM.Output = "TFA_DM"
        newDefaultMixOutputTFA_DM.SafeMinVal = 0.0
        newDefaultMixOutputTFA_DM.MinVal = 0.0
        newDefaultMixOutputTFA_DM.MaxVal = 100.0
        newDefaultMixOutputTFA_DM.SafeMaxVal = 100.0
        newDefaultMixOutputTFA_DM.InOpt = 0
        newDefaultMixOutputTFA_DM.Visible = 0

        newDefaultMixOutputNEl_3X.Output = "NEl_3X"
        newDefaultMixOutputNEl_3X.SafeMinVal = 0.0
        newDefaultMixOutputNEl_3X.MinVal = 0.0
        ' NEl_3X runs 0.0 to 1000.0, ten times the 100.0 upper bound of the hidden nutrient rows
        ' around it. It stays hidden and out of optimisation like them.
        newDefaultMixOutputNEl_3X.MaxVal = 1000.0
        ' MaxVal and SafeMaxVal both carry 1000.0 here, and editing only one would break the
        ' pairing every other block keeps. A value of 150.0 is inside this range but would already
        ' exceed the 100.0 ceiling of TFA_DM, added just before NEl_3X.
        newDefaultMixOutputNEl_3X.SafeMaxVal = 1000.0
        newDefaultMixOutputNEl_3X.InOpt = 0
        newDefaultMixOutputNEl_3X.Visible = 0

        ' Ca opens the seven rows Ca, P, Mg, K, S, Na and Cl, which are set up and added in the
        ' same order at indices 10 to 16. All seven are shown with InOpt = 0 and the plain 0.0 to
        ' 100.0 range.
        newDefaultMixOutputCa.Output = "Ca"
        newDefaultMixOutputCa.SafeMinVal = 0.0
        newDefaultMixOutputCa.MinVal = 0.0
        newDefaultMixOutputCa.MaxVal = 100.0
        newDefaultMixOutputCa.SafeMaxVal = 100.0
        newDefaultMixOutputCa.InOpt = 0
        ' Ca is one of twenty-two entries that are shown but keep InOpt = 0. Together with the
        ' eight InOpt = 1 rows, they make up the thirty shown entries.
        newDefaultMixOutputCa.Visible = 1

        newDefaultMixOutputP.Output = "P"
        newDefaultMixOutputP.SafeMinVal = 0.0
        newDefaultMixOutputP.MinVal = 0.0
        newDefaultMixOutputP.MaxVal = 100.0
        newDefaultMixOutputP.SafeMaxVal = 100.0
        newDefaultMixOutputP.InOpt = 0
        newDefaultMixOutputP.Visible = 1

        newDefaultMixOutputMg.Output = "Mg"
        newDefaultMixOutputMg.SafeMinVal = 0.0
        newDefaultMixOutputMg.MinVal = 0.0
        newDefaultMixOutputMg.MaxVal = 100.0
        newDefaultMixOutputMg.SafeMaxVal = 100.0
        newDefaultMixOutputMg.InOpt = 0
        newDefaultMixOutputMg.Visible = 1

        newDefaultMixOutputK.Output = "K"
        newDefaultMixOutputK.SafeMinVal = 0.0
        newDefaultMixOutputK.MinVal = 0.0
        newDefaultMixOutputK.MaxVal = 100.0
        newDefaultMixOutputK.SafeMaxVal = 100.0
        newDefaultMixOutputK.InOpt = 0
        newDefaultMixOutputK.Visible = 1

        newDefaultMixOutputS.Output = "S"
        newDefaultMixOutputS.SafeMinVal = 0.0
        newDefaultMixOutputS.MinVal = 0.0
        newDefaultMixOutputS.MaxVal = 100.0
        newDefaultMixOutputS.SafeMaxVal = 100.0
        newDefaultMixOutputS.InOpt = 0
        newDefaultMixOutputS.Visible = 1

        newDefaultMixOutputNa.Output = "Na"
        newDefaultMixOutputNa.SafeMinVal = 0.0
        newDefaultMixOutputNa.MinVal = 0.0
        newDefaultMixOutputNa.MaxVal = 100.0
        newDefaultMixOutputNa.SafeMaxVal = 100.0
        newDefaultMixOutputNa.InOpt = 0
        newDefaultMixOutputNa.Visible = 1

        newDefaultMixOutputCl.Output = "Cl"
        newDefaultMixOutputCl.SafeMinVal = 0.0
        newDefaultMixOutputCl.MinVal = 0.0
        newDefaultMixOutputCl.MaxVal = 100.0
        newDefaultMixOutputCl.SafeMaxVal = 100.0
        newDefaultMixOutputCl.InOpt = 0
        newDefaultMixOutputCl.Visible = 1

        ' Fe opens a run of seven shown rows, Fe, Zn, Cu, Mn, Se, Co and I, added at indices 19 to
        ' 25. Their blocks are set up straight after Cl, but Salt and DCAD1 are added between Cl
        ' and Fe, which is why Fe starts at 19 and not 17.
        newDefaultMixOutputFe.Output = "Fe"
        newDefaultMixOutputFe.SafeMinVal = 0.0
        newDefaultMixOutputFe.MinVal = 0.0
        newDefaultMixOutputFe.MaxVal = 100.0
        newDefaultMixOutputFe.SafeMaxVal = 100.0
        newDefaultMixOutputFe.InOpt = 0
        newDefaultMixOutputFe.Visible = 1

        newDefaultMixOutputZn.Output = "Zn"
        newDefaultMixOutputZn.SafeMinVal = 0.0
        newDefaultMixOutputZn.MinVal = 0.0
        newDefaultMixOutputZn.MaxVal = 100.0
        newDefaultMixOutputZn.SafeMaxVal = 100.0
        newDefaultMixOutputZn.InOpt = 0
        newDefaultMixOutputZn.Visible = 1

        newDefaultMixOutputCu.Output = "Cu"
        newDefaultMixOutputCu.SafeMinVal = 0.0
        newDefaultMixOutputCu.MinVal = 0.0
        newDefaultMixOutputCu.MaxVal = 100.0
        newDefaultMixOutputCu.SafeMaxVal = 100.0
        newDefaultMixOutputCu.InOpt = 0
        newDefaultMixOutputCu.Visible = 1

        newDefaultMixOutputMn.Output = "Mn"
        newDefaultMixOutputMn.SafeMinVal = 0.0
        newDefaultMixOutputMn.MinVal = 0.0
        newDefaultMixOutputMn.MaxVal = 100.0
        newDefaultMixOutputMn.SafeMaxVal = 100.0
        newDefaultMixOutputMn.InOpt = 0
        newDefaultMixOutputMn.Visible = 1

        newDefaultMixOutputSe.Output = "Se"
        newDefaultMixOutputSe.SafeMinVal = 0.0
        newDefaultMixOutputSe.MinVal = 0.0
        newDefaultMixOutputSe.MaxVal = 100.0
        newDefaultMixOutputSe.SafeMaxVal = 100.0
        newDefaultMixOutputSe.InOpt = 0
        newDefaultMixOutputSe.Visible = 1

        newDefaultMixOutputCo.Output = "Co"
        newDefaultMixOutputCo.SafeMinVal = 0.0
        newDefaultMixOutputCo.MinVal = 0.0
        newDefaultMixOutputCo.MaxVal = 100.0
        newDefaultMixOutputCo.SafeMaxVal = 100.0
        newDefaultMixOutputCo.InOpt = 0
        newDefaultMixOutputCo.Visible = 1

        newDefaultMixOutputI.Output = "I"
        newDefaultMixOutputI.SafeMinVal = 0.0
        newDefaultMixOutputI.MinVal = 0.0
        newDefaultMixOutputI.MaxVal = 100.0
        newDefaultMixOutputI.SafeMaxVal = 100.0
        newDefaultMixOutputI.InOpt = 0
        newDefaultMixOutputI.Visible = 1

        newDefaultMixOutputVitA.Output = "VitA"
        newDefaultMixOutputVitA.SafeMinVal = 0.0
        newDefaultMixOutputVitA.MinVal = 0.0
        newDefaultMixOutputVitA.MaxVal = 100.0
        newDefaultMixOutputVitA.SafeMaxVal = 100.0
        newDefaultMixOutputVitA.InOpt = 0
        newDefaultMixOutputVitA.Visible = 1

        newDefaultMixOutputVitD.Output = "VitD"
        newDefaultMixOutputVitD.SafeMinVal = 0.0
        newDefaultMixOutputVitD.MinVal = 0.0
        newDefaultMixOutputVitD.MaxVal = 100.0
        newDefaultMixOutputVitD.SafeMaxVal = 100.0
        newDefaultMixOutputVitD.InOpt = 0
        newDefaultMixOutputVitD.Visible = 1

        newDefaultMixOutputVitE.Output = "VitE"
        newDefaultMixOutputVitE.SafeMinVal = 0.0
        newDefaultMixOutputVitE.MinVal = 0.0
        newDefaultMixOutputVitE.MaxVal = 100.0
        newDefaultMixOutputVitE.SafeMaxVal = 100.0
        newDefaultMixOutputVitE.InOpt = 0
        newDefaultMixOutputVitE.Visible = 1

        newDefaultMixOutputMonensin.Output = "Monensin"
        newDefaultMixOutputMonensin.SafeMinVal = 0.0
        newDefaultMixOutputMonensin.MinVal = 0.0
        ' Monensin opens a run of additives, ending at Zinc_Bacitracin, that use 1000.0 as the
        ' upper bound. The rows from Niacin on return to 100.0, including later additives such as
        ' Amprolium, Tylosin and Zilpaterol.
        newDefaultMixOutputMonensin.MaxVal = 1000.0
        ' With 1000.0 here, Monensin's range is ten times as wide as the plain rows. A value of
        ' 250.0 lies inside it but would be above the ceiling of VitE, the entry added just before
        ' Monensin.
        newDefaultMixOutputMonensin.SafeMaxVal = 1000.0
        newDefaultMixOutputMonensin.InOpt = 0
        newDefaultMixOutputMonensin.Visible = 1

        ' Lasalocid is set up right after Monensin with the same bounds but Visible = 0. In line
        ' with the split between shown and hidden rows, its Add call is at index 60 rather than
        ' beside Monensin at 29.
        newDefaultMixOutputLasalocid.Output = "Lasalocid"
        newDefaultMixOutputLasalocid.SafeMinVal = 0.0
        newDefaultMixOutputLasalocid.MinVal = 0.0
        newDefaultMixOutputLasalocid.MaxVal = 1000.0
        newDefaultMixOutputLasalocid.SafeMaxVal = 1000.0
        newDefaultMixOutputLasalocid.InOpt = 0
        newDefaultMixOutputLasalocid.Visible = 0

        newDefaultMixOutputDecoquinate.Output = "Decoquinate"
        newDefaultMixOutputDecoquinate.SafeMinVal = 0.0
        newDefaultMixOutputDecoquinate.MinVal = 0.0
        newDefaultMixOutputDecoquinate.MaxVal = 1000.0
        newDefaultMixOutputDecoquinate.SafeMaxVal = 1000.0
        newDefaultMixOutputDecoquinate.InOpt = 0
        newDefaultMixOutputDecoquinate.Visible = 0

        newDefaultMixOutputYeast.Output = "Yeast"
        newDefaultMixOutputYeast.SafeMinVal = 0.0
        newDefaultMixOutputYeast.MinVal = 0.0
        newDefaultMixOutputYeast.MaxVal = 1000.0
        newDefaultMixOutputYeast.SafeMaxVal = 1000.0
        newDefaultMixOutputYeast.InOpt = 0
        newDefaultMixOutputYeast.Visible = 0

        newDefaultMixOutputBeta_Agonist.Output = "Beta_Agonist"
        newDefaultMixOutputBeta_Agonist.SafeMinVal = 0.0
        newDefaultMixOutputBeta_Agonist.MinVal = 0.0
        newDefaultMixOutputBeta_Agonist.MaxVal = 1000.0
        newDefaultMixOutputBeta_Agonist.SafeMaxVal = 1000.0
        newDefaultMixOutputBeta_Agonist.InOpt = 0
        newDefaultMixOutputBeta_Agonist.Visible = 0

        newDefaultMixOutputVirginiamycin.Output = "Virginiamycin"
        newDefaultMixOutputVirginiamycin.SafeMinVal = 0.0
        newDefaultMixOutputVirginiamycin.MinVal = 0.0
        newDefaultMixOutputVirginiamycin.MaxVal = 1000.0
        newDefaultMixOutputVirginiamycin.SafeMaxVal = 1000.0
        newDefaultMixOutputVirginiamycin.InOpt = 0
        newDefaultMixOutputVirginiamycin.Visible = 0

        newDefaultMixOutputAureomycin.Output = "Aureomycin"
        newDefaultMixOutputAureomycin.SafeMinVal = 0.0
        newDefaultMixOutputAureomycin.MinVal = 0.0
        newDefaultMixOutputAureomycin.MaxVal = 1000.0
        newDefaultMixOutputAureomycin.SafeMaxVal = 1000.0
        newDefaultMixOutputAureomycin.InOpt = 0
        newDefaultMixOutputAureomycin.Visible = 0

        newDefaultMixOutputChlortetracycline.Output = "Chlortetracycline"
        newDefaultMixOutputChlortetracycline.SafeMinVal = 0.0
        newDefaultMixOutputChlortetracycline.MinVal = 0.0
        newDefaultMixOutputChlortetracycline.MaxVal = 1000.0
        newDefaultMixOutputChlortetracycline.SafeMaxVal = 1000.0
        newDefaultMixOutputChlortetracycline.InOpt = 0
        newDefaultMixOutputChlortetracycline.Visible = 0

        newDefaultMixOutputOxytetracycline.Output = "Oxytetracycline"
        newDefaultMixOutputOxytetracycline.SafeMinVal = 0.0
        newDefaultMixOutputOxytetracycline.MinVal = 0.0
        newDefaultMixOutputOxytetracycline.MaxVal = 1000.0
        newDefaultMixOutputOxytetracycline.SafeMaxVal = 1000.0
        newDefaultMixOutputOxytetracycline.InOpt = 0
        newDefaultMixOutputOxytetracycline.Visible = 0

        newDefaultMixOutputSalinomycin.Output = "Salinomycin"
        newDefaultMixOutputSalinomycin.SafeMinVal = 0.0
        newDefaultMixOutputSalinomycin.MinVal = 0.0
        newDefaultMixOutputSalinomycin.MaxVal = 1000.0
        newDefaultMixOutputSalinomycin.SafeMaxVal = 1000.0
        newDefaultMixOutputSalinomycin.InOpt = 0
        newDefaultMixOutputSalinomycin.Visible = 0

        ' Zinc_Bacitracin is the last row with a 1000.0 ceiling, at index 69. Niacin, set up next
        ' with a 100.0 ceiling, is added right after it at 70, so the ceiling drops tenfold
        ' between these two neighbouring positions.
        newDefaultMixOutputZinc_Bacitracin.Output = "Zinc_Bacitracin"
        newDefaultMixOutputZinc_Bacitracin.SafeMinVal = 0.0
        newDefaultMixOutputZinc_Bacitracin.MinVal = 0.0
        newDefaultMixOutputZinc_Bacitracin.MaxVal = 1000.0
        newDefaultMixOutputZinc_Bacitracin.SafeMaxVal = 1000.0
        newDefaultMixOutputZinc_Bacitracin.InOpt = 0
        newDefaultMixOutputZinc_Bacitracin.Visible = 0

        ' From Niacin onward every remaining entry except DCAD1 and DCAD2 uses 0.0 to 100.0 again,
        ' whatever kind of additive it is.
        newDefaultMixOutputNiacin.Output = "Niacin"
        newDefaultMixOutputNiacin.SafeMinVal = 0.0
        newDefaultMixOutputNiacin.MinVal = 0.0
        newDefaultMixOutputNiacin.MaxVal = 100.0
        newDefaultMixOutputNiacin.SafeMaxVal = 100.0
        newDefaultMixOutputNiacin.InOpt = 0
        newDefaultMixOutputNiacin.Visible = 0

        newDefaultMixOutputBiotin.Output = "Biotin"
        newDefaultMixOutputBiotin.SafeMinVal = 0.0
        newDefaultMixOutputBiotin.MinVal = 0.0
        newDefaultMixOutputBiotin.MaxVal = 100.0
        newDefaultMixOutputBiotin.SafeMaxVal = 100.0
        newDefaultMixOutputBiotin.InOpt = 0
        newDefaultMixOutputBiotin.Visible = 0

        newDefaultMixOutputCholine.Output = "Choline"
        newDefaultMixOutputCholine.SafeMinVal = 0.0
        newDefaultMixOutputCholine.MinVal = 0.0
        newDefaultMixOutputCholine.MaxVal = 100.0
        newDefaultMixOutputCholine.SafeMaxVal = 100.0
        newDefaultMixOutputCholine.InOpt = 0
        newDefaultMixOutputCholine.Visible = 0

        ' Chromium has no shown counterpart among the plain mineral rows, unlike Zn, Cu, Mn, Se
        ' and Co. Chromium and Org_Chromium, both hidden, are added side by side at indices 73 and
        ' 74.
        newDefaultMixOutputChromium.Output = "Chromium"
        newDefaultMixOutputChromium.SafeMinVal = 0.0
        newDefaultMixOutputChromium.MinVal = 0.0
        newDefaultMixOutputChromium.MaxVal = 100.0
        newDefaultMixOutputChromium.SafeMaxVal = 100.0
        newDefaultMixOutputChromium.InOpt = 0
        newDefaultMixOutputChromium.Visible = 0

        ' The Org_ rows are entries separate from the plain mineral rows. All of them are hidden,
        ' while the plain Zn, Cu, Mn, Se and Co rows are shown.
        newDefaultMixOutputOrg_Chromium.Output = "Org_Chromium"
        newDefaultMixOutputOrg_Chromium.SafeMinVal = 0.0
        newDefaultMixOutputOrg_Chromium.MinVal = 0.0
        newDefaultMixOutputOrg_Chromium.MaxVal = 100.0
        newDefaultMixOutputOrg_Chromium.SafeMaxVal = 100.0
        newDefaultMixOutputOrg_Chromium.InOpt = 0
        newDefaultMixOutputOrg_Chromium.Visible = 0

        newDefaultMixOutputOrg_Zinc.Output = "Org_Zinc"
        newDefaultMixOutputOrg_Zinc.SafeMinVal = 0.0
        newDefaultMixOutputOrg_Zinc.MinVal = 0.0
        newDefaultMixOutputOrg_Zinc.MaxVal = 100.0
        newDefaultMixOutputOrg_Zinc.SafeMaxVal = 100.0
        newDefaultMixOutputOrg_Zinc.InOpt = 0
        newDefaultMixOutputOrg_Zinc.Visible = 0

        newDefaultMixOutputOrg_Copper.Output = "Org_Copper"
        newDefaultMixOutputOrg_Copper.SafeMinVal = 0.0
        newDefaultMixOutputOrg_Copper.MinVal = 0.0
        newDefaultMixOutputOrg_Copper.MaxVal = 100.0
        newDefaultMixOutputOrg_Copper.SafeMaxVal = 100.0
        newDefaultMixOutputOrg_Copper.InOpt = 0
        newDefaultMixOutputOrg_Copper.Visible = 0

        newDefaultMixOutputOrg_Manganese.Output = "Org_Manganese"
        newDefaultMixOutputOrg_Manganese.SafeMinVal = 0.0
        newDefaultMixOutputOrg_Manganese.MinVal = 0.0
        newDefaultMixOutputOrg_Manganese.MaxVal = 100.0
        newDefaultMixOutputOrg_Manganese.SafeMaxVal = 100.0
        newDefaultMixOutputOrg_Manganese.InOpt = 0
        newDefaultMixOutputOrg_Manganese.Visible = 0

        newDefaultMixOutputOrg_Selenium.Output = "Org_Selenium"
        newDefaultMixOutputOrg_Selenium.SafeMinVal = 0.0
        newDefaultMixOutputOrg_Selenium.MinVal = 0.0
        newDefaultMixOutputOrg_Selenium.MaxVal = 100.0
        newDefaultMixOutputOrg_Selenium.SafeMaxVal = 100.0
        newDefaultMixOutputOrg_Selenium.InOpt = 0
        newDefaultMixOutputOrg_Selenium.Visible = 0

        newDefaultMixOutputOrg_Cobalt.Output = "Org_Cobalt"
        newDefaultMixOutputOrg_Cobalt.SafeMinVal = 0.0
        newDefaultMixOutputOrg_Cobalt.MinVal = 0.0
        newDefaultMixOutputOrg_Cobalt.MaxVal = 100.0
        newDefaultMixOutputOrg_Cobalt.SafeMaxVal = 100.0
        newDefaultMixOutputOrg_Cobalt.InOpt = 0
        newDefaultMixOutputOrg_Cobalt.Visible = 0

        ' Enzymes, Toxin_Binders and Flavor keep their setup order in the list at indices 80 to
        ' 82, the last rows before DCAD2.
        newDefaultMixOutputEnzymes.Output = "Enzymes"
        newDefaultMixOutputEnzymes.SafeMinVal = 0.0
        newDefaultMixOutputEnzymes.MinVal = 0.0
        newDefaultMixOutputEnzymes.MaxVal = 100.0
        newDefaultMixOutputEnzymes.SafeMaxVal = 100.0
        newDefaultMixOutputEnzymes.InOpt = 0
        newDefaultMixOutputEnzymes.Visible = 0

        newDefaultMixOutputToxin_Binders.Output = "Toxin_Binders"
        newDefaultMixOutputToxin_Binders.SafeMinVal = 0.0
        newDefaultMixOutputToxin_Binders.MinVal = 0.0
        newDefaultMixOutputToxin_Binders.MaxVal = 100.0
        newDefaultMixOutputToxin_Binders.SafeMaxVal = 100.0
        newDefaultMixOutputToxin_Binders.InOpt = 0
        newDefaultMixOutputToxin_Binders.Visible = 0

        newDefaultMixOutputFlavor.Output = "Flavor"
        newDefaultMixOutputFlavor.SafeMinVal = 0.0
        newDefaultMixOutputFlavor.MinVal = 0.0
        newDefaultMixOutputFlavor.MaxVal = 100.0
        newDefaultMixOutputFlavor.SafeMaxVal = 100.0
        newDefaultMixOutputFlavor.InOpt = 0
        newDefaultMixOutputFlavor.Visible = 0

        newDefaultMixOutputDCAD1.Output = "DCAD1"
        ' DCAD1 and DCAD2 are the only entries whose range goes below zero, running from -200.0 up
        ' to 500.0, a span of 700. Code that assumes every lower bound is zero or more does not
        ' hold for these two.
        newDefaultMixOutputDCAD1.SafeMinVal = -200.0
        ' With MinVal -200.0 and MaxVal 500.0, the midpoint is 150.0. A value of -150.0 lies
        ' inside this range, and 0.0 lies strictly inside it too. For every other row, 0.0 is
        ' either the lower bound or below it.
        newDefaultMixOutputDCAD1.MinVal = -200.0
        newDefaultMixOutputDCAD1.MaxVal = 500.0
        newDefaultMixOutputDCAD1.SafeMaxVal = 500.0
        newDefaultMixOutputDCAD1.InOpt = 0
        newDefaultMixOutputDCAD1.Visible = 1

        newDefaultMixOutputDCAD2.Output = "DCAD2"
        ' DCAD2 repeats the DCAD1 range and InOpt flag and differs only in Visible. DCAD1 is shown
        ' and added among the minerals at index 18, while DCAD2 is hidden and added at index 83.
        newDefaultMixOutputDCAD2.SafeMinVal = -200.0
        newDefaultMixOutputDCAD2.MinVal = -200.0
        newDefaultMixOutputDCAD2.MaxVal = 500.0
        newDefaultMixOutputDCAD2.SafeMaxVal = 500.0
        newDefaultMixOutputDCAD2.InOpt = 0
        newDefaultMixOutputDCAD2.Visible = 0

        ' The _Added rows are all hidden and not optimised, each with the full 0.0 to 100.0 range.
        ' They are kept apart from their base rows: Ca_Added is at index 84 while Ca, which is
        ' shown, is at index 10.
        newDefaultMixOutputCa_Added.Output = "Ca_Added"
        ' Ca_Added repeats the bounds and InOpt of Ca and differs only in Output and Visible. The
        ' same holds for each of the seventeen mineral and vitamin pairs, from Ca and Ca_Added to
        ' VitE and VitE_Added, since all of them use the plain range.
        newDefaultMixOutputCa_Added.SafeMinVal = 0.0
        newDefaultMixOutputCa_Added.MinVal = 0.0
        newDefaultMixOutputCa_Added.MaxVal = 100.0
        newDefaultMixOutputCa_Added.SafeMaxVal = 100.0
        newDefaultMixOutputCa_Added.InOpt = 0
        newDefaultMixOutputCa_Added.Visible = 0

        newDefaultMixOutputP_Added.Output = "P_Added"
        newDefaultMixOutputP_Added.SafeMinVal = 0.0
        newDefaultMixOutputP_Added.MinVal = 0.0
        newDefaultMixOutputP_Added.MaxVal = 100.0
        newDefaultMixOutputP_Added.SafeMaxVal = 100.0
        newDefaultMixOutputP_Added.InOpt = 0
        newDefaultMixOutputP_Added.Visible = 0

        newDefaultMixOutputMg_Added.Output = "Mg_Added"
        newDefaultMixOutputMg_Added.SafeMinVal = 0.0
        newDefaultMixOutputMg_Added.MinVal = 0.0
        newDefaultMixOutputMg_Added.MaxVal = 100.0
        newDefaultMixOutputMg_Added.SafeMaxVal = 100.0
        newDefaultMixOutputMg_Added.InOpt = 0
        newDefaultMixOutputMg_Added.Visible = 0

        newDefaultMixOutputK_Added.Output = "K_Added"
        newDefaultMixOutputK_Added.SafeMinVal = 0.0
        newDefaultMixOutputK_Added.MinVal = 0.0
        newDefaultMixOutputK_Added.MaxVal = 100.0
        newDefaultMixOutputK_Added.SafeMaxVal = 100.0
        newDefaultMixOutputK_Added.InOpt = 0
        newDefaultMixOutputK_Added.Visible = 0

        newDefaultMixOutputS_Added.Output = "S_Added"
        newDefaultMixOutputS_Added.SafeMinVal = 0.0
        newDefaultMixOutputS_Added.MinVal = 0.0
        newDefaultMixOutputS_Added.MaxVal = 100.0
        newDefaultMixOutputS_Added.SafeMaxVal = 100.0
        newDefaultMixOutputS_Added.InOpt = 0
        newDefaultMixOutputS_Added.Visible = 0

        newDefaultMixOutputNa_Added.Output = "Na_Added"
        newDefaultMixOutputNa_Added.SafeMinVal = 0.0
        newDefaultMixOutputNa_Added.MinVal = 0.0
        newDefaultMixOutputNa_Added.MaxVal = 100.0
        newDefaultMixOutputNa_Added.SafeMaxVal = 100.0
        newDefaultMixOutputNa_Added.InOpt = 0
        newDefaultMixOutputNa_Added.Visible = 0

        newDefaultMixOutputCl_Added.Output = "Cl_Added"
        newDefaultMixOutputCl_Added.SafeMinVal = 0.0
        newDefaultMixOutputCl_Added.MinVal = 0.0
        newDefaultMixOutputCl_Added.MaxVal = 100.0
        newDefaultMixOutputCl_Added.SafeMaxVal = 100.0
        newDefaultMixOutputCl_Added.InOpt = 0
        newDefaultMixOutputCl_Added.Visible = 0

        newDefaultMixOutputFe_Added.Output = "Fe_Added"
        newDefaultMixOutputFe_Added.SafeMinVal = 0.0
        newDefaultMixOutputFe_Added.MinVal = 0.0
        newDefaultMixOutputFe_Added.MaxVal = 100.0
        newDefaultMixOutputFe_Added.SafeMaxVal = 100.0
        newDefaultMixOutputFe_Added.InOpt = 0
        newDefaultMixOutputFe_Added.Visible = 0

        newDefaultMixOutputZn_Added.Output = "Zn_Added"
        newDefaultMixOutputZn_Added.SafeMinVal = 0.0
        newDefaultMixOutputZn_Added.MinVal = 0.0
        newDefaultMixOutputZn_Added.MaxVal = 100.0
        newDefaultMixOutputZn_Added.SafeMaxVal = 100.0
        newDefaultMixOutputZn_Added.InOpt = 0
        newDefaultMixOutputZn_Added.Visible = 0

        newDefaultMixOutputCu_Added.Output = "Cu_Added"
        newDefaultMixOutputCu_Added.SafeMinVal = 0.0
        newDefaultMixOutputCu_Added.MinVal = 0.0
        newDefaultMixOutputCu_Added.MaxVal = 100.0
        newDefaultMixOutputCu_Added.SafeMaxVal = 100.0
        newDefaultMixOutputCu_Added.InOpt = 0
        newDefaultMixOutputCu_Added.Visible = 0

        newDefaultMixOutputMn_Added.Output = "Mn_Added"
        newDefaultMixOutputMn_Added.SafeMinVal = 0.0
        newDefaultMixOutputMn_Added.MinVal = 0.0
        newDefaultMixOutputMn_Added.MaxVal = 100.0
        newDefaultMixOutputMn_Added.SafeMaxVal = 100.0
        newDefaultMixOutputMn_Added.InOpt = 0
        newDefaultMixOutputMn_Added.Visible = 0

        newDefaultMixOutputSe_Added.Output = "Se_Added"
        newDefaultMixOutputSe_Added.SafeMinVal = 0.0
        newDefaultMixOutputSe_Added.MinVal = 0.0
        newDefaultMixOutputSe_Added.MaxVal = 100.0
        newDefaultMixOutputSe_Added.SafeMaxVal = 100.0
        newDefaultMixOutputSe_Added.InOpt = 0
        newDefaultMixOutputSe_Added.Visible = 0

        newDefaultMixOutputCo_Added.Output = "Co_Added"
        newDefaultMixOutputCo_Added.SafeMinVal = 0.0
        newDefaultMixOutputCo_Added.MinVal = 0.0
        newDefaultMixOutputCo_Added.MaxVal = 100.0
        newDefaultMixOutputCo_Added.SafeMaxVal = 100.0
        newDefaultMixOutputCo_Added.InOpt = 0
        newDefaultMixOutputCo_Added.Visible = 0

        newDefaultMixOutputI_Added.Output = "I_Added"
        newDefaultMixOutputI_Added.SafeMinVal = 0.0
        newDefaultMixOutputI_Added.MinVal = 0.0
        newDefaultMixOutputI_Added.MaxVal = 100.0
        newDefaultMixOutputI_Added.SafeMaxVal = 100.0
        newDefaultMixOutputI_Added.InOpt = 0
        newDefaultMixOutputI_Added.Visible = 0

        newDefaultMixOutputVitA_Added.Output = "VitA_Added"
        newDefaultMixOutputVitA_Added.SafeMinVal = 0.0
        newDefaultMixOutputVitA_Added.MinVal = 0.0
        newDefaultMixOutputVitA_Added.MaxVal = 100.0
        newDefaultMixOutputVitA_Added.SafeMaxVal = 100.0
        newDefaultMixOutputVitA_Added.InOpt = 0
        newDefaultMixOutputVitA_Added.Visible = 0

        newDefaultMixOutputVitD_Added.Output = "VitD_Added"
        newDefaultMixOutputVitD_Added.SafeMinVal = 0.0
        newDefaultMixOutputVitD_Added.MinVal = 0.0
        newDefaultMixOutputVitD_Added.MaxVal = 100.0
        newDefaultMixOutputVitD_Added.SafeMaxVal = 100.0
        newDefaultMixOutputVitD_Added.InOpt = 0
        newDefaultMixOutputVitD_Added.Visible = 0

        newDefaultMixOutputVitE_Added.Output = "VitE_Added"
        newDefaultMixOutputVitE_Added.SafeMinVal = 0.0
        newDefaultMixOutputVitE_Added.MinVal = 0.0
        newDefaultMixOutputVitE_Added.MaxVal = 100.0
        newDefaultMixOutputVitE_Added.SafeMaxVal = 100.0
        newDefaultMixOutputVitE_Added.InOpt = 0
        newDefaultMixOutputVitE_Added.Visible = 0

        ' Niacin_Added and Choline_Added match Niacin and Choline in every property except Output,
        ' since those base rows are hidden as well. They close the _Added run at indices 101 and
        ' 102.
        newDefaultMixOutputNiacin_Added.Output = "Niacin_Added"
        newDefaultMixOutputNiacin_Added.SafeMinVal = 0.0
        newDefaultMixOutputNiacin_Added.MinVal = 0.0
        newDefaultMixOutputNiacin_Added.MaxVal = 100.0
        newDefaultMixOutputNiacin_Added.SafeMaxVal = 100.0
        newDefaultMixOutputNiacin_Added.InOpt = 0
        newDefaultMixOutputNiacin_Added.Visible = 0

        newDefaultMixOutputCholine_Added.Output = "Choline_Added"
        newDefaultMixOutputCholine_Added.SafeMinVal = 0.0
        newDefaultMixOutputCholine_Added.MinVal = 0.0
        newDefaultMixOutputCholine_Added.MaxVal = 100.0
        newDefaultMixOutputCholine_Added.SafeMaxVal = 100.0
        newDefaultMixOutputCholine_Added.InOpt = 0
        newDefaultMixOutputCholine_Added.Visible = 0

        ' Inputted_RUP, Inputted_NEg, Inputted_NEm and Inputted_TDN take the same hidden,
        ' non-optimised 0.0 to 100.0 defaults as the rows around them.
        newDefaultMixOutputInputted_RUP.Output = "Inputted_RUP"
        newDefaultMixOutputInputted_RUP.SafeMinVal = 0.0
        newDefaultMixOutputInputted_RUP.MinVal = 0.0
        newDefaultMixOutputInputted_RUP.MaxVal = 100.0
        newDefaultMixOutputInputted_RUP.SafeMaxVal = 100.0
        newDefaultMixOutputInputted_RUP.InOpt = 0
        newDefaultMixOutputInputted_RUP.Visible = 0

        ' Urea, Vegetable_Fat and Animal_Protein are set up between Inputted_RUP and Inputted_NEg
        ' and keep that place in the list at indices 104 to 106. The four Inputted_ rows therefore
        ' end up split, with one at 103 and three at 107 to 109.
        newDefaultMixOutputUrea.Output = "Urea"
        newDefaultMixOutputUrea.SafeMinVal = 0.0
        newDefaultMixOutputUrea.MinVal = 0.0
        newDefaultMixOutputUrea.MaxVal = 100.0
        newDefaultMixOutputUrea.SafeMaxVal = 100.0
        newDefaultMixOutputUrea.InOpt = 0
        newDefaultMixOutputUrea.Visible = 0

        newDefaultMixOutputVegetable_Fat.Output = "Vegetable_Fat"
        newDefaultMixOutputVegetable_Fat.SafeMinVal = 0.0
        newDefaultMixOutputVegetable_Fat.MinVal = 0.0
        newDefaultMixOutputVegetable_Fat.MaxVal = 100.0
        newDefaultMixOutputVegetable_Fat.SafeMaxVal = 100.0
        newDefaultMixOutputVegetable_Fat.InOpt = 0
        newDefaultMixOutputVegetable_Fat.Visible = 0

        newDefaultMixOutputAnimal_Protein.Output = "Animal_Protein"
        newDefaultMixOutputAnimal_Protein.SafeMinVal = 0.0
        newDefaultMixOutputAnimal_Protein.MinVal = 0.0
        newDefaultMixOutputAnimal_Protein.MaxVal = 100.0
        newDefaultMixOutputAnimal_Protein.SafeMaxVal = 100.0
        newDefaultMixOutputAnimal_Protein.InOpt = 0
        newDefaultMixOutputAnimal_Protein.Visible = 0

        newDefaultMixOutputInputted_NEg.Output = "Inputted_NEg"
        newDefaultMixOutputInputted_NEg.SafeMinVal = 0.0
        newDefaultMixOutputInputted_NEg.MinVal = 0.0
        newDefaultMixOutputInputted_NEg.MaxVal = 100.0
        newDefaultMixOutputInputted_NEg.SafeMaxVal = 100.0
        newDefaultMixOutputInputted_NEg.InOpt = 0
        newDefaultMixOutputInputted_NEg.Visible = 0

        newDefaultMixOutputInputted_NEm.Output = "Inputted_NEm"
        newDefaultMixOutputInputted_NEm.SafeMinVal = 0.0
        newDefaultMixOutputInputted_NEm.MinVal = 0.0
        newDefaultMixOutputInputted_NEm.MaxVal = 100.0
        newDefaultMixOutputInputted_NEm.SafeMaxVal = 100.0
        newDefaultMixOutputInputted_NEm.InOpt = 0
        newDefaultMixOutputInputted_NEm.Visible = 0

        newDefaultMixOutputInputted_TDN.Output = "Inputted_TDN"
        newDefaultMixOutputInputted_TDN.SafeMinVal = 0.0
        newDefaultMixOutputInputted_TDN.MinVal = 0.0
        newDefaultMixOutputInputted_TDN.MaxVal = 100.0
        newDefaultMixOutputInputted_TDN.SafeMaxVal = 100.0
        newDefaultMixOutputInputted_TDN.InOpt = 0
        newDefaultMixOutputInputted_TDN.Visible = 0

        ' Salt is set up between the Inputted rows and Organic_Fe, yet it is one of the shown
        ' entries. Its Add call places it with the minerals rather than beside these neighbours.
        newDefaultMixOutputSalt.Output = "Salt"
        newDefaultMixOutputSalt.SafeMinVal = 0.0
        newDefaultMixOutputSalt.MinVal = 0.0
        newDefaultMixOutputSalt.MaxVal = 100.0
        newDefaultMixOutputSalt.SafeMaxVal = 100.0
        newDefaultMixOutputSalt.InOpt = 0
        newDefaultMixOutputSalt.Visible = 1

        newDefaultMixOutputOrganic_Fe.Output = "Organic_Fe"
        newDefaultMixOutputOrganic_Fe.SafeMinVal = 0.0
        newDefaultMixOutputOrganic_Fe.MinVal = 0.0
        newDefaultMixOutputOrganic_Fe.MaxVal = 100.0
        newDefaultMixOutputOrganic_Fe.SafeMaxVal = 100.0
        newDefaultMixOutputOrganic_Fe.InOpt = 0
        newDefaultMixOutputOrganic_Fe.Visible = 0

        ' Carotene and Beta_Carotene are two separate entries, added next to each other at indices
        ' 111 and 112, with Thiamine following at 113. All three are hidden with the plain range.
        newDefaultMixOutputCarotene.Output = "Carotene"
        newDefaultMixOutputCarotene.SafeMinVal = 0.0
        newDefaultMixOutputCarotene.MinVal = 0.0
        newDefaultMixOutputCarotene.MaxVal = 100.0
        newDefaultMixOutputCarotene.SafeMaxVal = 100.0
        newDefaultMixOutputCarotene.InOpt = 0
        newDefaultMixOutputCarotene.Visible = 0

        newDefaultMixOutputBeta_Carotene.Output = "Beta_Carotene"
        newDefaultMixOutputBeta_Carotene.SafeMinVal = 0.0
        newDefaultMixOutputBeta_Carotene.MinVal = 0.0
        newDefaultMixOutputBeta_Carotene.MaxVal = 100.0
        newDefaultMixOutputBeta_Carotene.SafeMaxVal = 100.0
        newDefaultMixOutputBeta_Carotene.InOpt = 0
        newDefaultMixOutputBeta_Carotene.Visible = 0

        newDefaultMixOutputThiamine.Output = "Thiamine"
        newDefaultMixOutputThiamine.SafeMinVal = 0.0
        newDefaultMixOutputThiamine.MinVal = 0.0
        newDefaultMixOutputThiamine.MaxVal = 100.0
        newDefaultMixOutputThiamine.SafeMaxVal = 100.0
        newDefaultMixOutputThiamine.InOpt = 0
        newDefaultMixOutputThiamine.Visible = 0

        ' From Amprolium to Zilpaterol, thirteen additive rows keep the 100.0 ceiling and are
        ' added in setup order at indices 114 to 126, well away from the 1000.0 additives at 60 to
        ' 69. A value of 500.0 is out of range for these rows but inside the range of those
        ' earlier ones.
        newDefaultMixOutputAmprolium.Output = "Amprolium"
        newDefaultMixOutputAmprolium.SafeMinVal = 0.0
        newDefaultMixOutputAmprolium.MinVal = 0.0
        newDefaultMixOutputAmprolium.MaxVal = 100.0
        newDefaultMixOutputAmprolium.SafeMaxVal = 100.0
        newDefaultMixOutputAmprolium.InOpt = 0
        newDefaultMixOutputAmprolium.Visible = 0

        newDefaultMixOutputBambermycin.Output = "Bambermycin"
        newDefaultMixOutputBambermycin.SafeMinVal = 0.0
        newDefaultMixOutputBambermycin.MinVal = 0.0
        newDefaultMixOutputBambermycin.MaxVal = 100.0
        newDefaultMixOutputBambermycin.SafeMaxVal = 100.0
        newDefaultMixOutputBambermycin.InOpt = 0
        newDefaultMixOutputBambermycin.Visible = 0

        newDefaultMixOutputFenbendazole.Output = "Fenbendazole"
        newDefaultMixOutputFenbendazole.SafeMinVal = 0.0
        newDefaultMixOutputFenbendazole.MinVal = 0.0
        newDefaultMixOutputFenbendazole.MaxVal = 100.0
        newDefaultMixOutputFenbendazole.SafeMaxVal = 100.0
        newDefaultMixOutputFenbendazole.InOpt = 0
        newDefaultMixOutputFenbendazole.Visible = 0

        newDefaultMixOutputMGA.Output = "MGA"
        newDefaultMixOutputMGA.SafeMinVal = 0.0
        newDefaultMixOutputMGA.MinVal = 0.0
        newDefaultMixOutputMGA.MaxVal = 100.0
        newDefaultMixOutputMGA.SafeMaxVal = 100.0
        newDefaultMixOutputMGA.InOpt = 0
        newDefaultMixOutputMGA.Visible = 0

        newDefaultMixOutputNeomycin_Base.Output = "Neomycin_Base"
        newDefaultMixOutputNeomycin_Base.SafeMinVal = 0.0
        newDefaultMixOutputNeomycin_Base.MinVal = 0.0
        newDefaultMixOutputNeomycin_Base.MaxVal = 100.0
        newDefaultMixOutputNeomycin_Base.SafeMaxVal = 100.0
        newDefaultMixOutputNeomycin_Base.InOpt = 0
        newDefaultMixOutputNeomycin_Base.Visible = 0

        newDefaultMixOutputRabon.Output = "Rabon"
        newDefaultMixOutputRabon.SafeMinVal = 0.0
        newDefaultMixOutputRabon.MinVal = 0.0
        newDefaultMixOutputRabon.MaxVal = 100.0
        newDefaultMixOutputRabon.SafeMaxVal = 100.0
        newDefaultMixOutputRabon.InOpt = 0
        newDefaultMixOutputRabon.Visible = 0

        newDefaultMixOutputRumatel.Output = "Rumatel"
        newDefaultMixOutputRumatel.SafeMinVal = 0.0
        newDefaultMixOutputRumatel.MinVal = 0.0
        newDefaultMixOutputRumatel.MaxVal = 100.0
        newDefaultMixOutputRumatel.SafeMaxVal = 100.0
        newDefaultMixOutputRumatel.InOpt = 0
        newDefaultMixOutputRumatel.Visible = 0

        ' Tylosin and Tilmicosin are separate rows with identical defaults, added side by side at
        ' indices 121 and 122.
        newDefaultMixOutputTylosin.Output = "Tylosin"
        newDefaultMixOutputTylosin.SafeMinVal = 0.0
        newDefaultMixOutputTylosin.MinVal = 0.0
        newDefaultMixOutputTylosin.MaxVal = 100.0
        newDefaultMixOutputTylosin.SafeMaxVal = 100.0
        newDefaultMixOutputTylosin.InOpt = 0
        newDefaultMixOutputTylosin.Visible = 0

        newDefaultMixOutputTilmicosin.Output = "Tilmicosin"
        newDefaultMixOutputTilmicosin.SafeMinVal = 0.0
        newDefaultMixOutputTilmicosin.MinVal = 0.0
        newDefaultMixOutputTilmicosin.MaxVal = 100.0
        newDefaultMixOutputTilmicosin.SafeMaxVal = 100.0
        newDefaultMixOutputTilmicosin.InOpt = 0
        newDefaultMixOutputTilmicosin.Visible = 0

        newDefaultMixOutputEDDI.Output = "EDDI"
        newDefaultMixOutputEDDI.SafeMinVal = 0.0
        newDefaultMixOutputEDDI.MinVal = 0.0
        newDefaultMixOutputEDDI.MaxVal = 100.0
        newDefaultMixOutputEDDI.SafeMaxVal = 100.0
        newDefaultMixOutputEDDI.InOpt = 0
        newDefaultMixOutputEDDI.Visible = 0

        newDefaultMixOutputAltosid.Output = "Altosid"
        newDefaultMixOutputAltosid.SafeMinVal = 0.0
        newDefaultMixOutputAltosid.MinVal = 0.0
        newDefaultMixOutputAltosid.MaxVal = 100.0
        newDefaultMixOutputAltosid.SafeMaxVal = 100.0
        newDefaultMixOutputAltosid.InOpt = 0
        newDefaultMixOutputAltosid.Visible = 0

        newDefaultMixOutputClarifly.Output = "Clarifly"
        newDefaultMixOutputClarifly.SafeMinVal = 0.0
        newDefaultMixOutputClarifly.MinVal = 0.0
        newDefaultMixOutputClarifly.MaxVal = 100.0
        newDefaultMixOutputClarifly.SafeMaxVal = 100.0
        newDefaultMixOutputClarifly.InOpt = 0
        newDefaultMixOutputClarifly.Visible = 0

        newDefaultMixOutputZilpaterol.Output = "Zilpaterol"
        newDefaultMixOutputZilpaterol.SafeMinVal = 0.0
        newDefaultMixOutputZilpaterol.MinVal = 0.0
        newDefaultMixOutputZilpaterol.MaxVal = 100.0
        newDefaultMixOutputZilpaterol.SafeMaxVal = 100.0
        newDefaultMixOutputZilpaterol.InOpt = 0
        newDefaultMixOutputZilpaterol.Visible = 0

        ' Natural_Vit_E, TSI, Gosypol, DHA, EPA and Molybdenum follow Zilpaterol in setup order
        ' and fill indices 127 to 132, just ahead of the toxin rows.
        newDefaultMixOutputNatural_Vit_E.Output = "Natural_Vit_E"
        newDefaultMixOutputNatural_Vit_E.SafeMinVal = 0.0
        newDefaultMixOutputNatural_Vit_E.MinVal = 0.0
        newDefaultMixOutputNatural_Vit_E.MaxVal = 100.0
        newDefaultMixOutputNatural_Vit_E.SafeMaxVal = 100.0
        newDefaultMixOutputNatural_Vit_E.InOpt = 0
        newDefaultMixOutputNatural_Vit_E.Visible = 0

        newDefaultMixOutputTSI.Output = "TSI"
        newDefaultMixOutputTSI.SafeMinVal = 0.0
        newDefaultMixOutputTSI.MinVal = 0.0
        newDefaultMixOutputTSI.MaxVal = 100.0
        newDefaultMixOutputTSI.SafeMaxVal = 100.0
        newDefaultMixOutputTSI.InOpt = 0
        newDefaultMixOutputTSI.Visible = 0

        newDefaultMixOutputGosypol.Output = "Gosypol"
        newDefaultMixOutputGosypol.SafeMinVal = 0.0
        newDefaultMixOutputGosypol.MinVal = 0.0
        newDefaultMixOutputGosypol.MaxVal = 100.0
        newDefaultMixOutputGosypol.SafeMaxVal = 100.0
        newDefaultMixOutputGosypol.InOpt = 0
        newDefaultMixOutputGosypol.Visible = 0

        newDefaultMixOutputDHA.Output = "DHA"
        newDefaultMixOutputDHA.SafeMinVal = 0.0
        newDefaultMixOutputDHA.MinVal = 0.0
        newDefaultMixOutputDHA.MaxVal = 100.0
        newDefaultMixOutputDHA.SafeMaxVal = 100.0
        newDefaultMixOutputDHA.InOpt = 0
        newDefaultMixOutputDHA.Visible = 0

        newDefaultMixOutputEPA.Output = "EPA"
        newDefaultMixOutputEPA.SafeMinVal = 0.0
        newDefaultMixOutputEPA.MinVal = 0.0
        newDefaultMixOutputEPA.MaxVal = 100.0
        newDefaultMixOutputEPA.SafeMaxVal = 100.0
        newDefaultMixOutputEPA.InOpt = 0
        newDefaultMixOutputEPA.Visible = 0

        ' Molybdenum, at index 132, is a hidden row separate from the shown mineral rows at 19 to
        ' 25. It has no _Added or Org_ counterpart in this list.
        newDefaultMixOutputMolybdenum.Output = "Molybdenum"
        newDefaultMixOutputMolybdenum.SafeMinVal = 0.0
        newDefaultMixOutputMolybdenum.MinVal = 0.0
        newDefaultMixOutputMolybdenum.MaxVal = 100.0
        newDefaultMixOutputMolybdenum.SafeMaxVal = 100.0
        newDefaultMixOutputMolybdenum.InOpt = 0
        newDefaultMixOutputMolybdenum.Visible = 0

        ' The rows from Aflatoxin_B1 to Citrinin all share hidden, non-optimised 0.0 to 100.0
        ' defaults. They close the list in the same order in which they are set up, with Citrinin
        ' last at index 150.
        newDefaultMixOutputAflatoxin_B1.Output = "Aflatoxin_B1"
        newDefaultMixOutputAflatoxin_B1.SafeMinVal = 0.0
        newDefaultMixOutputAflatoxin_B1.MinVal = 0.0
        newDefaultMixOutputAflatoxin_B1.MaxVal = 100.0
        newDefaultMixOutputAflatoxin_B1.SafeMaxVal = 100.0
        newDefaultMixOutputAflatoxin_B1.InOpt = 0
        newDefaultMixOutputAflatoxin_B1.Visible = 0

        newDefaultMixOutputAflatoxin_B2.Output = "Aflatoxin_B2"
        newDefaultMixOutputAflatoxin_B2.SafeMinVal = 0.0
        newDefaultMixOutputAflatoxin_B2.MinVal = 0.0
        newDefaultMixOutputAflatoxin_B2.MaxVal = 100.0
        newDefaultMixOutputAflatoxin_B2.SafeMaxVal = 100.0
        newDefaultMixOutputAflatoxin_B2.InOpt = 0
        newDefaultMixOutputAflatoxin_B2.Visible = 0

        newDefaultMixOutputAflatoxin_G1.Output = "Aflatoxin_G1"
        newDefaultMixOutputAflatoxin_G1.SafeMinVal = 0.0
        newDefaultMixOutputAflatoxin_G1.MinVal = 0.0
        newDefaultMixOutputAflatoxin_G1.MaxVal = 100.0
        newDefaultMixOutputAflatoxin_G1.SafeMaxVal = 100.0
        newDefaultMixOutputAflatoxin_G1.InOpt = 0
        newDefaultMixOutputAflatoxin_G1.Visible = 0

        newDefaultMixOutputAflatoxin_G2.Output = "Aflatoxin_G2"
        newDefaultMixOutputAflatoxin_G2.SafeMinVal = 0.0
        newDefaultMixOutputAflatoxin_G2.MinVal = 0.0
        newDefaultMixOutputAflatoxin_G2.MaxVal = 100.0
        newDefaultMixOutputAflatoxin_G2.SafeMaxVal = 100.0
        newDefaultMixOutputAflatoxin_G2.InOpt = 0
        newDefaultMixOutputAflatoxin_G2.Visible = 0

        newDefaultMixOutputVomitoxin.Output = "Vomitoxin"
        newDefaultMixOutputVomitoxin.SafeMinVal = 0.0
        newDefaultMixOutputVomitoxin.MinVal = 0.0
        newDefaultMixOutputVomitoxin.MaxVal = 100.0
        newDefaultMixOutputVomitoxin.SafeMaxVal = 100.0
        newDefaultMixOutputVomitoxin.InOpt = 0
        newDefaultMixOutputVomitoxin.Visible = 0

        ' DON_3_Acetyl and DON_15_Acetyl are separate entries from Vomitoxin, set up and added
        ' right after it at indices 138 and 139. The digits are part of the Output strings, so a
        ' lookup must use them as written here.
        newDefaultMixOutputDON_3_Acetyl.Output = "DON_3_Acetyl"
        newDefaultMixOutputDON_3_Acetyl.SafeMinVal = 0.0
        newDefaultMixOutputDON_3_Acetyl.MinVal = 0.0
        newDefaultMixOutputDON_3_Acetyl.MaxVal = 100.0
        newDefaultMixOutputDON_3_Acetyl.SafeMaxVal = 100.0
        newDefaultMixOutputDON_3_Acetyl.InOpt = 0
        newDefaultMixOutputDON_3_Acetyl.Visible = 0

        newDefaultMixOutputDON_15_Acetyl.Output = "DON_15_Acetyl"
        newDefaultMixOutputDON_15_Acetyl.SafeMinVal = 0.0
        newDefaultMixOutputDON_15_Acetyl.MinVal = 0.0
        newDefaultMixOutputDON_15_Acetyl.MaxVal = 100.0
        newDefaultMixOutputDON_15_Acetyl.SafeMaxVal = 100.0
        newDefaultMixOutputDON_15_Acetyl.InOpt = 0
        newDefaultMixOutputDON_15_Acetyl.Visible = 0

        newDefaultMixOutputZearalenone.Output = "Zearalenone"
        newDefaultMixOutputZearalenone.SafeMinVal = 0.0
        newDefaultMixOutputZearalenone.MinVal = 0.0
        newDefaultMixOutputZearalenone.MaxVal = 100.0
        newDefaultMixOutputZearalenone.SafeMaxVal = 100.0
        newDefaultMixOutputZearalenone.InOpt = 0
        newDefaultMixOutputZearalenone.Visible = 0

        newDefaultMixOutputOchratoxin.Output = "Ochratoxin"
        newDefaultMixOutputOchratoxin.SafeMinVal = 0.0
        newDefaultMixOutputOchratoxin.MinVal = 0.0
        newDefaultMixOutputOchratoxin.MaxVal = 100.0
        newDefaultMixOutputOchratoxin.SafeMaxVal = 100.0
        newDefaultMixOutputOchratoxin.InOpt = 0
        newDefaultMixOutputOchratoxin.Visible = 0

        newDefaultMixOutputT2.Output = "T2"
        newDefaultMixOutputT2.SafeMinVal = 0.0
        newDefaultMixOutputT2.MinVal = 0.0
        newDefaultMixOutputT2.MaxVal = 100.0
        newDefaultMixOutputT2.SafeMaxVal = 100.0
        newDefaultMixOutputT2.InOpt = 0
        newDefaultMixOutputT2.Visible = 0

        ' The three Fumonisin rows differ only in the suffix of Output, like the four Aflatoxin
        ' rows at 133 to 136. They sit at indices 143 to 145.
        newDefaultMixOutputFumonisin_B1.Output = "Fumonisin_B1"
        newDefaultMixOutputFumonisin_B1.SafeMinVal = 0.0
        newDefaultMixOutputFumonisin_B1.MinVal = 0.0
        newDefaultMixOutputFumonisin_B1.MaxVal = 100.0
        newDefaultMixOutputFumonisin_B1.SafeMaxVal = 100.0
        newDefaultMixOutputFumonisin_B1.InOpt = 0
        newDefaultMixOutputFumonisin_B1.Visible = 0

        newDefaultMixOutputFumonisin_B2.Output = "Fumonisin_B2"
        newDefaultMixOutputFumonisin_B2.SafeMinVal = 0.0
        newDefaultMixOutputFumonisin_B2.MinVal = 0.0
        newDefaultMixOutputFumonisin_B2.MaxVal = 100.0
        newDefaultMixOutputFumonisin_B2.SafeMaxVal = 100.0
        newDefaultMixOutputFumonisin_B2.InOpt = 0
        newDefaultMixOutputFumonisin_B2.Visible = 0

        newDefaultMixOutputFumonisin_B3.Output = "Fumonisin_B3"
        newDefaultMixOutputFumonisin_B3.SafeMinVal = 0.0
        newDefaultMixOutputFumonisin_B3.MinVal = 0.0
        newDefaultMixOutputFumonisin_B3.MaxVal = 100.0
        newDefaultMixOutputFumonisin_B3.SafeMaxVal = 100.0
        newDefaultMixOutputFumonisin_B3.InOpt = 0
        newDefaultMixOutputFumonisin_B3.Visible = 0

        ' Mold, Ergot, Slaframine, Patulin and Citrinin take the last five indices, 146 to 150, in
        ' their setup order.
        newDefaultMixOutputMold.Output = "Mold"
        newDefaultMixOutputMold.SafeMinVal = 0.0
        newDefaultMixOutputMold.MinVal = 0.0
        newDefaultMixOutputMold.MaxVal = 100.0
        newDefaultMixOutputMold.SafeMaxVal = 100.0
        newDefaultMixOutputMold.InOpt = 0
        newDefaultMixOutputMold.Visible = 0

        newDefaultMixOutputErgot.Output = "Ergot"
        newDefaultMixOutputErgot.SafeMinVal = 0.0
        newDefaultMixOutputErgot.MinVal = 0.0
        newDefaultMixOutputErgot.MaxVal = 100.0
        newDefaultMixOutputErgot.SafeMaxVal = 100.0
        newDefaultMixOutputErgot.InOpt = 0
        newDefaultMixOutputErgot.Visible = 0

        newDefaultMixOutputSlaframine.Output = "Slaframine"
        newDefaultMixOutputSlaframine.SafeMinVal = 0.0
        newDefaultMixOutputSlaframine.MinVal = 0.0
        newDefaultMixOutputSlaframine.MaxVal = 100.0
        newDefaultMixOutputSlaframine.SafeMaxVal = 100.0
        newDefaultMixOutputSlaframine.InOpt = 0
        newDefaultMixOutputSlaframine.Visible = 0

        newDefaultMixOutputPatulin.Output = "Patulin"
        newDefaultMixOutputPatulin.SafeMinVal = 0.0
        newDefaultMixOutputPatulin.MinVal = 0.0
        newDefaultMixOutputPatulin.MaxVal = 100.0
        newDefaultMixOutputPatulin.SafeMaxVal = 100.0
        newDefaultMixOutputPatulin.InOpt = 0
        newDefaultMixOutputPatulin.Visible = 0

        newDefaultMixOutputCitrinin.Output = "Citrinin"
        newDefaultMixOutputCitrinin.SafeMinVal = 0.0
        newDefaultMixOutputCitrinin.MinVal = 0.0
        newDefaultMixOutputCitrinin.MaxVal = 100.0
        newDefaultMixOutputCitrinin.SafeMaxVal = 100.0
        newDefaultMixOutputCitrinin.InOpt = 0
        ' The property blocks end with Citrinin. Each of the 151 blocks assigns the same six
        ' properties in the same order, so a block that leaves one out keeps whatever value a new
        ' MixOutput starts with for that property.
        newDefaultMixOutputCitrinin.Visible = 0

        'Add the default mix outputs to the list
        mixOutputs.Add(newDefaultMixOutputDM)
        ' Position in the returned list follows these Add calls, not the declaration or
        ' property-setting order above. Forage sits at index 1 and Price at index 2 even though
        ' Price is declared and set first. Conc, declared between them, is pushed down to index
        ' 30.
        mixOutputs.Add(newDefaultMixOutputForage)
        ' Price at index 2 is the only shown row before CP that is neither DM nor Forage. A new
        ' shown row added here would push CP and every InOpt = 1 row after it up by one, to
        ' indices 4 to 10.
        mixOutputs.Add(newDefaultMixOutputPrice)
        ' The optimised entries are not contiguous in the list. They sit at index 0 and at indices
        ' 3 to 9, with Forage and Price between DM and CP.
        mixOutputs.Add(newDefaultMixOutputCP)
        ' EE at index 4 begins a stretch, 4 to 9, whose setup blocks are spread across the
        ' function. EE is set up after the amino acids, Sugar and Starch after OtherOas, NDF and
        ' ADF after SolFiber, and Ash after Lignin_DM.
        mixOutputs.Add(newDefaultMixOutputEE)
        mixOutputs.Add(newDefaultMixOutputSugar)
        mixOutputs.Add(newDefaultMixOutputStarch)
        ' NDF is added before ADF, the reverse of their setup order, placing NDF at 7 and ADF at
        ' 8. Ash then closes the InOpt = 1 rows at 9.
        mixOutputs.Add(newDefaultMixOutputNDF)
        mixOutputs.Add(newDefaultMixOutputADF)
        mixOutputs.Add(newDefaultMixOutputAsh)
        ' From Ca here to Monensin, indices 10 to 29, every entry is shown and none has InOpt = 1,
        ' so all the InOpt = 1 rows sit before index 10.
        mixOutputs.Add(newDefaultMixOutputCa)
        mixOutputs.Add(newDefaultMixOutputP)
        mixOutputs.Add(newDefaultMixOutputMg)
        mixOutputs.Add(newDefaultMixOutputK)
        mixOutputs.Add(newDefaultMixOutputS)
        mixOutputs.Add(newDefaultMixOutputNa)
        mixOutputs.Add(newDefaultMixOutputCl)
        ' Salt is added here rather than next to its setup block, so it falls inside the shown
        ' group at index 17, after Cl and before DCAD1. Moving this call past index 29 would leave
        ' a shown entry among the hidden ones.
        mixOutputs.Add(newDefaultMixOutputSalt)
        ' DCAD1, at index 18, is the only shown entry with a negative lower bound.
        mixOutputs.Add(newDefaultMixOutputDCAD1)
        ' Fe's index of 19 is two more than it would be without the Salt and DCAD1 calls above.
        ' Inserting another Add call anywhere before this one shifts Fe and every later entry up
        ' by one.
        mixOutputs.Add(newDefaultMixOutputFe)
        mixOutputs.Add(newDefaultMixOutputZn)
        mixOutputs.Add(newDefaultMixOutputCu)
        mixOutputs.Add(newDefaultMixOutputMn)
        mixOutputs.Add(newDefaultMixOutputSe)
        mixOutputs.Add(newDefaultMixOutputCo)
        mixOutputs.Add(newDefaultMixOutputI)
        mixOutputs.Add(newDefaultMixOutputVitA)
        mixOutputs.Add(newDefaultMixOutputVitD)
        mixOutputs.Add(newDefaultMixOutputVitE)
        ' Monensin, at index 29, is the last shown entry. It is also the only entry with the 0.0
        ' to 1000.0 additive range that is set with Visible = 1; the other additives with that
        ' range are added after Conc.
        mixOutputs.Add(newDefaultMixOutputMonensin)
        ' From here to the end every entry has Visible = 0, while indices 0 to 29 hold exactly the
        ' thirty entries set with Visible = 1. Flipping Visible on an entry without moving its Add
        ' call breaks this split of shown entries first and hidden entries after.
        mixOutputs.Add(newDefaultMixOutputConc)
        ' Each Add appends at the end, so every index from here on depends on the exact count of
        ' calls above. Removing one shown row would move SP from 31 to 30 and pull every hidden
        ' row down one place.
        mixOutputs.Add(newDefaultMixOutputSP)
        mixOutputs.Add(newDefaultMixOutputNPN)
        mixOutputs.Add(newDefaultMixOutputNH3_DM)
        mixOutputs.Add(newDefaultMixOutputADIP)
        mixOutputs.Add(newDefaultMixOutputADIP_DM)
        mixOutputs.Add(newDefaultMixOutputNDIP)
        mixOutputs.Add(newDefaultMixOutputNDIP_DM)
        mixOutputs.Add(newDefaultMixOutputNFC)
        mixOutputs.Add(newDefaultMixOutputAcetic)
        mixOutputs.Add(newDefaultMixOutputPropionic)
        mixOutputs.Add(newDefaultMixOutputButyric)
        mixOutputs.Add(newDefaultMixOutputLactic)
        mixOutputs.Add(newDefaultMixOutputOtherOas)
        mixOutputs.Add(newDefaultMixOutputSolFiber)
        mixOutputs.Add(newDefaultMixOutputpeNDF)
        mixOutputs.Add(newDefaultMixOutputLignin)
        mixOutputs.Add(newDefaultMixOutputLignin_DM)
        ' Met at 48 follows thirty shown rows and eighteen hidden ones. The hidden ones are Conc,
        ' the seven rows SP to NDIP_DM, NFC, the five rows Acetic to OtherOas and the four rows
        ' SolFiber to Lignin_DM, which gives 1 + 7 + 1 + 5 + 4 = 18.
        mixOutputs.Add(newDefaultMixOutputMet)
        mixOutputs.Add(newDefaultMixOutputLys)
        mixOutputs.Add(newDefaultMixOutputArg)
        mixOutputs.Add(newDefaultMixOutputThr)
        mixOutputs.Add(newDefaultMixOutputLeu)
        mixOutputs.Add(newDefaultMixOutputIle)
        mixOutputs.Add(newDefaultMixOutputVal)
        mixOutputs.Add(newDefaultMixOutputHis)
        mixOutputs.Add(newDefaultMixOutputPhe)
        mixOutputs.Add(newDefaultMixOutputTrp)
        mixOutputs.Add(newDefaultMixOutputTFA_DM)
        mixOutputs.Add(newDefaultMixOutputNEl_3X)
        ' The remaining 1000.0-range additives start here at index 60, separated from Monensin by
        ' the hidden nutrient, amino acid and energy rows.
        mixOutputs.Add(newDefaultMixOutputLasalocid)
        mixOutputs.Add(newDefaultMixOutputDecoquinate)
        mixOutputs.Add(newDefaultMixOutputYeast)
        mixOutputs.Add(newDefaultMixOutputBeta_Agonist)
        mixOutputs.Add(newDefaultMixOutputVirginiamycin)
        mixOutputs.Add(newDefaultMixOutputAureomycin)
        mixOutputs.Add(newDefaultMixOutputChlortetracycline)
        mixOutputs.Add(newDefaultMixOutputOxytetracycline)
        mixOutputs.Add(newDefaultMixOutputSalinomycin)
        mixOutputs.Add(newDefaultMixOutputZinc_Bacitracin)
        ' Niacin at 70 starts the stretch to index 150 in which every ceiling is 100.0 with one
        ' exception: DCAD2 at 83, whose range runs from -200.0 to 500.0. Code that assumes a 100.0
        ' ceiling across this stretch meets only that one row.
        mixOutputs.Add(newDefaultMixOutputNiacin)
        mixOutputs.Add(newDefaultMixOutputBiotin)
        mixOutputs.Add(newDefaultMixOutputCholine)
        mixOutputs.Add(newDefaultMixOutputChromium)
        mixOutputs.Add(newDefaultMixOutputOrg_Chromium)
        mixOutputs.Add(newDefaultMixOutputOrg_Zinc)
        mixOutputs.Add(newDefaultMixOutputOrg_Copper)
        mixOutputs.Add(newDefaultMixOutputOrg_Manganese)
        mixOutputs.Add(newDefaultMixOutputOrg_Selenium)
        mixOutputs.Add(newDefaultMixOutputOrg_Cobalt)
        mixOutputs.Add(newDefaultMixOutputEnzymes)
        mixOutputs.Add(newDefaultMixOutputToxin_Binders)
        mixOutputs.Add(newDefaultMixOutputFlavor)
        ' DCAD2 lands at index 83, after Flavor and ahead of the _Added rows.
        mixOutputs.Add(newDefaultMixOutputDCAD2)
        ' Ca_Added at 84 is 74 places after Ca at 10, and the same gap of 74 holds through
        ' Cl_Added at 90 and Cl at 16. From Fe_Added at 91 on, the gap is 72, since Salt and DCAD1
        ' sit between Cl and Fe but have no _Added row.
        mixOutputs.Add(newDefaultMixOutputCa_Added)
        mixOutputs.Add(newDefaultMixOutputP_Added)
        mixOutputs.Add(newDefaultMixOutputMg_Added)
        mixOutputs.Add(newDefaultMixOutputK_Added)
        mixOutputs.Add(newDefaultMixOutputS_Added)
        mixOutputs.Add(newDefaultMixOutputNa_Added)
        mixOutputs.Add(newDefaultMixOutputCl_Added)
        mixOutputs.Add(newDefaultMixOutputFe_Added)
        mixOutputs.Add(newDefaultMixOutputZn_Added)
        mixOutputs.Add(newDefaultMixOutputCu_Added)
        mixOutputs.Add(newDefaultMixOutputMn_Added)
        mixOutputs.Add(newDefaultMixOutputSe_Added)
        mixOutputs.Add(newDefaultMixOutputCo_Added)
        mixOutputs.Add(newDefaultMixOutputI_Added)
        mixOutputs.Add(newDefaultMixOutputVitA_Added)
        mixOutputs.Add(newDefaultMixOutputVitD_Added)
        mixOutputs.Add(newDefaultMixOutputVitE_Added)
        mixOutputs.Add(newDefaultMixOutputNiacin_Added)
        mixOutputs.Add(newDefaultMixOutputCholine_Added)
        mixOutputs.Add(newDefaultMixOutputInputted_RUP)
        mixOutputs.Add(newDefaultMixOutputUrea)
        mixOutputs.Add(newDefaultMixOutputVegetable_Fat)
        mixOutputs.Add(newDefaultMixOutputAnimal_Protein)
        mixOutputs.Add(newDefaultMixOutputInputted_NEg)
        mixOutputs.Add(newDefaultMixOutputInputted_NEm)
        mixOutputs.Add(newDefaultMixOutputInputted_TDN)
        ' Organic_Fe is added right after Inputted_TDN at 110, matching its setup position. Salt,
        ' set up between those two, is the only block in that stretch whose Add call is elsewhere.
        mixOutputs.Add(newDefaultMixOutputOrganic_Fe)
        mixOutputs.Add(newDefaultMixOutputCarotene)
        mixOutputs.Add(newDefaultMixOutputBeta_Carotene)
        mixOutputs.Add(newDefaultMixOutputThiamine)
        mixOutputs.Add(newDefaultMixOutputAmprolium)
        mixOutputs.Add(newDefaultMixOutputBambermycin)
        mixOutputs.Add(newDefaultMixOutputFenbendazole)
        mixOutputs.Add(newDefaultMixOutputMGA)
        mixOutputs.Add(newDefaultMixOutputNeomycin_Base)
        mixOutputs.Add(newDefaultMixOutputRabon)
        mixOutputs.Add(newDefaultMixOutputRumatel)
        mixOutputs.Add(newDefaultMixOutputTylosin)
        mixOutputs.Add(newDefaultMixOutputTilmicosin)
        mixOutputs.Add(newDefaultMixOutputEDDI)
        mixOutputs.Add(newDefaultMixOutputAltosid)
        mixOutputs.Add(newDefaultMixOutputClarifly)
        mixOutputs.Add(newDefaultMixOutputZilpaterol)
        mixOutputs.Add(newDefaultMixOutputNatural_Vit_E)
        mixOutputs.Add(newDefaultMixOutputTSI)
        mixOutputs.Add(newDefaultMixOutputGosypol)
        mixOutputs.Add(newDefaultMixOutputDHA)
        mixOutputs.Add(newDefaultMixOutputEPA)
        mixOutputs.Add(newDefaultMixOutputMolybdenum)
        ' Aflatoxin_B1 follows Molybdenum, so the eighteen toxin rows fill the tail of the list. A
        ' new row added before this call would push all eighteen up by one.
        mixOutputs.Add(newDefaultMixOutputAflatoxin_B1)
        mixOutputs.Add(newDefaultMixOutputAflatoxin_B2)
        mixOutputs.Add(newDefaultMixOutputAflatoxin_G1)
        mixOutputs.Add(newDefaultMixOutputAflatoxin_G2)
        mixOutputs.Add(newDefaultMixOutputVomitoxin)
        mixOutputs.Add(newDefaultMixOutputDON_3_Acetyl)
        mixOutputs.Add(newDefaultMixOutputDON_15_Acetyl)
        mixOutputs.Add(newDefaultMixOutputZearalenone)
        mixOutputs.Add(newDefaultMixOutputOchratoxin)
        mixOutputs.Add(newDefaultMixOutputT2)
        mixOutputs.Add(newDefaultMixOutputFumonisin_B1)
        mixOutputs.Add(newDefaultMixOutputFumonisin_B2)
        mixOutputs.Add(newDefaultMixOutputFumonisin_B3)
        mixOutputs.Add(newDefaultMixOutputMold)
        mixOutputs.Add(newDefaultMixOutputErgot)
        mixOutputs.Add(newDefaultMixOutputSlaframine)
        mixOutputs.Add(newDefaultMixOutputPatulin)
        mixOutputs.Add(newDefaultMixOutputCitrinin)

        ' Each call builds a new list of new MixOutput objects, so a caller that edits an entry
        ' changes only its own copy, and the next call still returns these defaults. The list
        ' holds 151 entries, at indices 0 to 150.
        Return mixOutputs

    End Function

End Module

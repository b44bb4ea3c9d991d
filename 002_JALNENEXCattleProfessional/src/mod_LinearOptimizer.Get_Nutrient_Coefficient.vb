' Builds one coefficient: given a cattle object, a label naming a nutrient or limit, and one
' ingredient that is either a clsFeed or a clsComposite, it returns how much of that quantity one
' unit of the ingredient carries. The ingredient's run-time type picks one of two parallel Select
' Case tables. Most labels read a stored property of the ingredient and rescale it, by ÷100, ×1000
' or both. Energy, protein, ammonia, amino-acid and fermentation labels instead fetch values that
' optC holds per ingredient ID, so those results depend on what optC holds when the call is made.
' A label with no matching Case falls through and returns the -999 marker.
Option Strict Off
Option Explicit On

Imports JALNENEX.Cattle_Class_Library
Imports Newtonsoft.Json
Imports MathNet.Numerics.Optimization
Partial Module mod_LinearOptimizer

    ''' <summary>
    ''' OptFd is typed Object so one function serves both ingredient classes. Name must match a Case
    ''' label exactly as written, including spaces, the units in parentheses and punctuation such as
    ''' "Sol. Fiber" or "Ferm. CHO (%DM)"; a near miss silently yields -999 rather than an error.
    ''' </summary>
    Public Function Get_Nutrient_Coefficient(ByVal optC As clsCattle, ByVal Name As String,
                                ByVal OptFd As Object) As Single
        ' The starting 0 is overwritten with -999 in whichever branch runs, so an unmatched label
        ' never returns 0 by default. A 0 result means the property itself was 0.
        Dim TmpVal As Single = 0
        ' Key for every lookup into optC (the Opt_*_Conc members and GIT.RUP_g). It holds the
        ' ingredient's ID whichever class the ingredient is.
        Dim IDstring As String
        ' Set once from the type test and used only to choose which of the two Select Case tables
        ' runs.
        Dim isComp As Boolean

        ' Only one of NFd and NComp is assigned per call. The table that reads the other one is
        ' never entered, so the unassigned variable is never dereferenced.
        Dim NFd As clsFeed
        Dim NComp As clsComposite
        ' Any object for which TypeOf ... Is clsFeed is True takes the feed table, subclasses
        ' included. TypeOf is False for Nothing, so a null OptFd goes to the Else. There
        ' CType(Nothing, clsComposite) gives Nothing, and reading .ID raises
        ' NullReferenceException. An object of any other type raises InvalidCastException at the
        ' Else cast.
        If TypeOf OptFd Is clsFeed Then
            NFd = CType(OptFd, clsFeed)
            ' The ID is read through a second cast of OptFd rather than through NFd. Both refer to
            ' the same object, so the value is the same.
            IDstring = CType(OptFd, clsFeed).ID
            isComp = False
        Else
            NComp = CType(OptFd, clsComposite)
            IDstring = CType(OptFd, clsComposite).ID
            isComp = True
        End If
        ' The comparison is against False rather than a plain If Not, but the effect is the same:
        ' feeds take the first table and composites the second.
        If isComp = False Then
            ' Any label that none of the Case lines below covers leaves this value in place, and
            ' it is returned to the caller as the coefficient.
            TmpVal = -999 'Initialize this dummy value so I can see if filled incorrectly
            ' Select Case runs only the first matching Case. If a label were listed twice, the
            ' later entry would never be reached.
            Select Case Name
                ' Both intake labels give 1, so each unit of any ingredient counts one unit toward
                ' that row; the row becomes a plain sum of ingredient amounts.
                Case "DMI" : TmpVal = 1
                Case "DMI_NRC" : TmpVal = 1
                ' The reciprocal of the DM fraction. For example, DM = 88 gives 1 / 0.88 ≈ 1.136,
                ' and a lower DM gives a larger coefficient.
                Case "DM (%)" : TmpVal = 1 / (NFd.DM / 100)
                ' ME, MP and NH3 are not read from the ingredient object. They come from optC
                ' keyed by IDstring, so they reflect whatever optC has stored for this ID.
                Case "ME" : TmpVal = optC.Opt_ME_Conc(IDstring)
                Case "MP" : TmpVal = optC.Opt_MP_Conc(IDstring)
                Case "Rumen NH3" : TmpVal = optC.Opt_NH3_Conc(IDstring)
                ' "MP Supply (g)" returns exactly the same value as "MP", with no grams conversion
                ' here.
                Case "MP Supply (g)" : TmpVal = optC.Opt_MP_Conc(IDstring)
                ' Properties stored as percentages are divided by 100 to give fractions; for
                ' example, NFC = 35 gives 0.35. Most single-property labels below follow this
                ' pattern.
                Case "NFC" : TmpVal = NFd.NFC / 100
                ' peNDF is a percent of NDF, so it is scaled by the NDF fraction. For example,
                ' peNDF 70 and NDF 40 give 0.70 × 0.40 = 0.28.
                Case "peNDF" : TmpVal = NFd.peNDF / 100 * (NFd.NDF / 100)
                ' Three alternative labels share the same NDF fraction.
                Case "NDF (%DM)", "NDF", "aNDFom" : TmpVal = NFd.NDF / 100
                Case "ADF (%DM)", "ADF" : TmpVal = NFd.ADF / 100
                Case "Lactic" : TmpVal = NFd.Lactic / 100
                Case "Sugar" : TmpVal = NFd.Sugar / 100
                Case "Starch" : TmpVal = NFd.Starch / 100
                Case "Sol. Fiber" : TmpVal = NFd.SolFiber / 100
                Case "EE" : TmpVal = NFd.EE / 100

                ' Each amino-acid coefficient is that acid's optC concentration times the
                ' ingredient's optC MP value; for example, 0.025 × 120 = 3.0. The (%Rqd), (%MP)
                ' and (g) groups all use this same product, so the suffix does not change the
                ' number returned.
                Case "MET (%Rqd)" : TmpVal = optC.Opt_MET_Conc(IDstring) * optC.Opt_MP_Conc(IDstring)
                Case "LYS (%Rqd)" : TmpVal = optC.Opt_LYS_Conc(IDstring) * optC.Opt_MP_Conc(IDstring)
                Case "ARG (%Rqd)" : TmpVal = optC.Opt_ARG_Conc(IDstring) * optC.Opt_MP_Conc(IDstring)
                Case "THR (%Rqd)" : TmpVal = optC.Opt_THR_Conc(IDstring) * optC.Opt_MP_Conc(IDstring)
                Case "LEU (%Rqd)" : TmpVal = optC.Opt_LEU_Conc(IDstring) * optC.Opt_MP_Conc(IDstring)
                Case "ILE (%Rqd)" : TmpVal = optC.Opt_ILE_Conc(IDstring) * optC.Opt_MP_Conc(IDstring)
                Case "VAL (%Rqd)" : TmpVal = optC.Opt_VAL_Conc(IDstring) * optC.Opt_MP_Conc(IDstring)
                Case "HIS (%Rqd)" : TmpVal = optC.Opt_HIS_Conc(IDstring) * optC.Opt_MP_Conc(IDstring)
                Case "PHE (%Rqd)" : TmpVal = optC.Opt_PHE_Conc(IDstring) * optC.Opt_MP_Conc(IDstring)
                Case "TRP (%Rqd)" : TmpVal = optC.Opt_TRP_Conc(IDstring) * optC.Opt_MP_Conc(IDstring)

                ' Same formula as the (%Rqd) group above, acid by acid.
                Case "MET (%MP)" : TmpVal = optC.Opt_MET_Conc(IDstring) * optC.Opt_MP_Conc(IDstring)
                Case "LYS (%MP)" : TmpVal = optC.Opt_LYS_Conc(IDstring) * optC.Opt_MP_Conc(IDstring)
                Case "ARG (%MP)" : TmpVal = optC.Opt_ARG_Conc(IDstring) * optC.Opt_MP_Conc(IDstring)
                Case "THR (%MP)" : TmpVal = optC.Opt_THR_Conc(IDstring) * optC.Opt_MP_Conc(IDstring)
                Case "LEU (%MP)" : TmpVal = optC.Opt_LEU_Conc(IDstring) * optC.Opt_MP_Conc(IDstring)
                Case "ILE (%MP)" : TmpVal = optC.Opt_ILE_Conc(IDstring) * optC.Opt_MP_Conc(IDstring)
                Case "VAL (%MP)" : TmpVal = optC.Opt_VAL_Conc(IDstring) * optC.Opt_MP_Conc(IDstring)
                Case "HIS (%MP)" : TmpVal = optC.Opt_HIS_Conc(IDstring) * optC.Opt_MP_Conc(IDstring)
                Case "PHE (%MP)" : TmpVal = optC.Opt_PHE_Conc(IDstring) * optC.Opt_MP_Conc(IDstring)
                Case "TRP (%MP)" : TmpVal = optC.Opt_TRP_Conc(IDstring) * optC.Opt_MP_Conc(IDstring)

                ' Same product once more. No grams conversion is applied at this point.
                Case "MET (g)" : TmpVal = optC.Opt_MET_Conc(IDstring) * optC.Opt_MP_Conc(IDstring)
                Case "LYS (g)" : TmpVal = optC.Opt_LYS_Conc(IDstring) * optC.Opt_MP_Conc(IDstring)
                Case "ARG (g)" : TmpVal = optC.Opt_ARG_Conc(IDstring) * optC.Opt_MP_Conc(IDstring)
                Case "THR (g)" : TmpVal = optC.Opt_THR_Conc(IDstring) * optC.Opt_MP_Conc(IDstring)
                Case "LEU (g)" : TmpVal = optC.Opt_LEU_Conc(IDstring) * optC.Opt_MP_Conc(IDstring)
                Case "ILE (g)" : TmpVal = optC.Opt_ILE_Conc(IDstring) * optC.Opt_MP_Conc(IDstring)
                Case "VAL (g)" : TmpVal = optC.Opt_VAL_Conc(IDstring) * optC.Opt_MP_Conc(IDstring)
                Case "HIS (g)" : TmpVal = optC.Opt_HIS_Conc(IDstring) * optC.Opt_MP_Conc(IDstring)
                Case "PHE (g)" : TmpVal = optC.Opt_PHE_Conc(IDstring) * optC.Opt_MP_Conc(IDstring)
                Case "TRP (g)" : TmpVal = optC.Opt_TRP_Conc(IDstring) * optC.Opt_MP_Conc(IDstring)

                ' Ash, Forage and CP are percentages turned into fractions, like NFC above.
                Case "Ash" : TmpVal = NFd.Ash / 100
                Case "Forage (%DM)" : TmpVal = NFd.Forage / 100
                ' Both ForageNDF labels use the forage fraction times the NDF fraction; for
                ' example, Forage 100 and NDF 45 give 1.00 × 0.45 = 0.45. "Forage NDF (%DM)"
                ' further down computes the same value.
                Case "ForageNDF (%NDF)", "ForageNDF (%BW)" : TmpVal = NFd.Forage / 100 * (NFd.NDF / 100)
                Case "CP (%)" : TmpVal = NFd.CP / 100
                ' SP is stored as a percent of CP, so the result is a fraction of the ingredient.
                ' For example, CP 20 and SP 30 give 0.20 × 0.30 = 0.06.
                Case "SP (%CP)", "SP" : TmpVal = NFd.CP / 100 * (NFd.SP / 100)
                ' NEl_3X is used as stored, with no scaling.
                Case "NEl_3X" : TmpVal = NFd.NEl_3X
                ' Macrominerals are percentages converted by ÷100 then ×1000, which is a net ×10.
                ' For example, Ca 0.8 gives 8. The (%DM) and (g) labels share this value.
                Case "Ca (%DM)", "Ca (g)" : TmpVal = NFd.Ca / 100 * 1000
                ' The (%Rqd) form also multiplies by the bioavailability factor as stored. For
                ' example, Ca 0.8 with Ca_BioAvail 0.6 gives 0.008 × 0.6 × 1000 = 4.8.
                Case "Ca (%Rqd)" : TmpVal = NFd.Ca / 100 * NFd.Ca_BioAvail * 1000
                ' Added amounts get the same net ×10 as the totals. The P, K, Mg, S, Na and Cl
                ' rows below repeat these three patterns.
                Case "Ca Added (g)" : TmpVal = NFd.Ca_Added / 100 * 1000
                Case "P (%DM)", "P (g)" : TmpVal = NFd.P / 100 * 1000
                Case "P (%Rqd)" : TmpVal = NFd.P / 100 * NFd.P_BioAvail * 1000
                Case "P Added (g)" : TmpVal = NFd.P_Added / 100 * 1000
                Case "K (%DM)", "K (g)" : TmpVal = NFd.K / 100 * 1000
                Case "K (%Rqd)" : TmpVal = NFd.K / 100 * NFd.K_BioAvail * 1000
                Case "K Added (g)" : TmpVal = NFd.K_Added / 100 * 1000
                Case "Mg (%DM)", "Mg (g)" : TmpVal = NFd.Mg / 100 * 1000
                Case "Mg (%Rqd)" : TmpVal = NFd.Mg / 100 * NFd.Mg_BioAvail * 1000
                Case "Mg Added (g)" : TmpVal = NFd.Mg_Added / 100 * 1000
                Case "S (%DM)", "S (g)" : TmpVal = NFd.S / 100 * 1000
                Case "S (%Rqd)" : TmpVal = NFd.S / 100 * NFd.S_BioAvail * 1000
                Case "S Added (g)" : TmpVal = NFd.S_Added / 100 * 1000
                Case "Na (%DM)", "Na (g)" : TmpVal = NFd.Na / 100 * 1000
                Case "Na (%Rqd)" : TmpVal = NFd.Na / 100 * NFd.Na_BioAvail * 1000
                Case "Na Added (g)" : TmpVal = NFd.Na_Added / 100 * 1000
                Case "Cl (%DM)", "Cl (g)" : TmpVal = NFd.Cl / 100 * 1000
                Case "Cl (%Rqd)" : TmpVal = NFd.Cl / 100 * NFd.Cl_BioAvail * 1000
                Case "Cl Added (g)" : TmpVal = NFd.Cl_Added / 100 * 1000

                ' Trace minerals are held in ppm and used unscaled. The ppm and mg labels return
                ' the same number because one ppm equals one mg per kg.
                Case "Fe (ppm)", "Fe (mg)" : TmpVal = NFd.Fe
                ' Bioavailability multiplies the raw ppm value; there is no ÷100 or ×1000 step,
                ' unlike the macromineral rows. For example, Fe 200 with Fe_BioAvail 0.5 gives
                ' 100.
                Case "Fe (%Rqd)" : TmpVal = NFd.Fe * NFd.Fe_BioAvail
                Case "Fe Added (mg)" : TmpVal = NFd.Fe_Added
                Case "Zn (ppm)", "Zn (mg)" : TmpVal = NFd.Zn
                Case "Zn (%Rqd)" : TmpVal = NFd.Zn * NFd.Zn_BioAvail
                Case "Zn Added (mg)" : TmpVal = NFd.Zn_Added
                Case "Co (ppm)", "Co (mg)" : TmpVal = NFd.Co
                Case "Co (%Rqd)" : TmpVal = NFd.Co * NFd.Co_BioAvail
                Case "Co Added (mg)" : TmpVal = NFd.Co_Added
                Case "I (ppm)", "I (mg)" : TmpVal = NFd.I
                Case "I (%Rqd)" : TmpVal = NFd.I * NFd.I_BioAvail
                Case "I Added (mg)" : TmpVal = NFd.I_Added
                Case "Mn (ppm)", "Mn (mg)" : TmpVal = NFd.Mn
                Case "Mn (%Rqd)" : TmpVal = NFd.Mn * NFd.Mn_BioAvail
                Case "Mn Added (mg)" : TmpVal = NFd.Mn_Added
                Case "Se (ppm)", "Se (mg)" : TmpVal = NFd.Se
                Case "Se (%Rqd)" : TmpVal = NFd.Se * NFd.Se_BioAvail
                Case "Se Added (mg)" : TmpVal = NFd.Se_Added
                Case "Cu (ppm)", "Cu (mg)" : TmpVal = NFd.Cu
                Case "Cu (%Rqd)" : TmpVal = NFd.Cu * NFd.Cu_BioAvail
                Case "Cu Added (mg)" : TmpVal = NFd.Cu_Added

                ' Vitamins follow the trace-mineral pattern: the raw value for the plain labels,
                ' times bioavailability for (%Rqd), and the Added value as stored.
                Case "Vit-A", "Vit-A (KIU)" : TmpVal = NFd.VitA
                Case "Vit-A (%Rqd)" : TmpVal = NFd.VitA * NFd.VitA_BioAvail
                Case "Vit-A Added (KIU)" : TmpVal = NFd.VitA_Added
                Case "Vit-D", "Vit-D (KIU)" : TmpVal = NFd.VitD
                Case "Vit-D (%Rqd)" : TmpVal = NFd.VitD * NFd.VitD_BioAvail
                Case "Vit-D Added (KIU)" : TmpVal = NFd.VitD_Added
                Case "Vit-E", "Vit-E (IU)" : TmpVal = NFd.VitE
                Case "Vit-E (%Rqd)" : TmpVal = NFd.VitE * NFd.VitE_BioAvail
                Case "Vit-E Added (IU)" : TmpVal = NFd.VitE_Added
                Case "Biotin (ppm)" : TmpVal = NFd.Biotin

                ' Niacin is divided by 100, unlike Biotin, Chromium and Choline, which are
                ' returned as stored.
                Case "Niacin (%DM)" : TmpVal = NFd.Niacin / 100

                Case "Chromium (ppm)" : TmpVal = NFd.Chromium
                Case "Choline (ppm)" : TmpVal = NFd.Choline
                ' Both Monensin labels return the stored value unchanged.
                Case "Monensin (mg/day)", "Monensin (ppm)" : TmpVal = NFd.Monensin
                ' Weighted sum of the raw mineral percentages. For example, Na 0.2, K 1.5, Cl 0.3
                ' and S 0.25 give 87 + 384 − (84.6 + 156) = 230.4.
                Case "DCAD1 (meq/kg)" : TmpVal = 435 * NFd.Na + 256 * NFd.K - (282 * NFd.Cl + 624 * NFd.S)
                ' Adds Ca, Mg and P terms and uses a smaller S weight than DCAD1 (374.4 versus
                ' 624). With Ca 0.8, Mg 0.3, P 0.4 and the values above, it gives 568.035 − 371.8
                ' = 196.235. The Double literals make this a Double, which Option Strict Off lets
                ' narrow into the Single without a cast.
                Case "DCAD2 (meq/kg)" : TmpVal = 75.0 * NFd.Ca + 123.45 * NFd.Mg + 435 * NFd.Na + 256 * NFd.K - (282 * NFd.Cl + 374.4 * NFd.S + 484.0 * NFd.P)

                ' The organic share is a percent of the mineral, and both are divided by 100. For
                ' example, Org_Zinc 40 and Zn 60 give 0.40 × 0.60 = 0.24. This differs from the
                ' raw-ppm scaling the plain Zn label uses.
                Case "Org_Zn (%Zn)" : TmpVal = NFd.Org_Zinc / 100 * (NFd.Zn / 100)
                Case "Org_Se (%Se)" : TmpVal = NFd.Org_Selenium / 100 * (NFd.Se / 100)
                Case "Org_Co (%Co)" : TmpVal = NFd.Org_Cobalt / 100 * (NFd.Co / 100)
                Case "Org_Mn (%Mn)" : TmpVal = NFd.Org_Manganese / 100 * (NFd.Mn / 100)
                Case "Org_Cu (%Cu)" : TmpVal = NFd.Org_Copper / 100 * (NFd.Cu / 100)
                Case "Org_Chromium (%Chromium)" : TmpVal = NFd.Org_Chromium / 100 * (NFd.Chromium / 100)

                ' Fermentable fractions from optC are divided by 1000, not 100; for example, 450
                ' becomes 0.45.
                Case "Ferm. CHO (%DM)" : TmpVal = optC.Opt_Ferm_CHO_Conc(IDstring) / 1000
                Case "Ferm. Fiber (%DM)" : TmpVal = optC.Opt_Ferm_Fiber_Conc(IDstring) / 1000
                Case "Ferm. Starch (%DM)" : TmpVal = optC.Opt_Ferm_Starch_Conc(IDstring) / 1000
                Case "Ferm. Sugar (%DM)" : TmpVal = optC.Opt_Ferm_Sugar_Conc(IDstring) / 1000
                Case "Ferm. Sol. Fiber (%DM)" : TmpVal = optC.Opt_Ferm_Sol_Fiber_Conc(IDstring) / 1000
                ' Read from optC.GIT keyed by the ID and returned unscaled.
                Case "RUP (g)" : TmpVal = optC.GIT.RUP_g(IDstring)
                Case "Urea (g)" : TmpVal = NFd.Urea / 100 * 1000
                ' Vegetable_Fat is turned into a fraction and multiplied by EE as stored, then by
                ' 1000. For example, Vegetable_Fat 80 and EE 5 give 0.8 × 5 × 1000 = 4000. Animal
                ' Protein below follows the same shape with CP.
                Case "Vegetable Fat (g)" : TmpVal = NFd.Vegetable_Fat / 100 * NFd.EE * 1000
                Case "Animal Protein (g)" : TmpVal = NFd.Animal_Protein / 100 * NFd.CP * 1000

                ' Inputted NEg and NEm are returned unscaled, while Inputted TDN gets the net ×10.
                Case "Inputted NEg (Mcal)" : TmpVal = NFd.Inputted_NEg
                Case "Inputted NEm (Mcal)" : TmpVal = NFd.Inputted_NEm
                Case "Inputted TDN (g)" : TmpVal = NFd.Inputted_TDN / 100 * 1000

                Case "Salt (%DM)" : TmpVal = NFd.Salt / 100
                ' Organic_Fe is a percent applied to the raw Fe ppm. For example, 25 and Fe 200
                ' give 50.
                Case "Organic Fe (mg)" : TmpVal = NFd.Organic_Fe / 100 * NFd.Fe
                ' Carotene and Molybdenum are only divided by 100, with no ×1000 factor.
                Case "Carotene (mg)" : TmpVal = NFd.Carotene / 100
                ' Percentages multiplied by 1000 × 1000, a net ×10,000. For example, Beta_Carotene
                ' 0.01 gives 100. Thiamine, Amprolium, Fenbendazole, Rabon, Rumatel, Altosid,
                ' Clarifly and Gosypol use the same factor.
                Case "Beta Carotene (mg)" : TmpVal = NFd.Beta_Carotene / 100 * 1000 * 1000
                Case "Thiamine (mg)" : TmpVal = NFd.Thiamine / 100 * 1000 * 1000
                Case "Natural Vit E (IU)" : TmpVal = NFd.Natural_Vit_E / 100 * NFd.VitE
                Case "Molybdenum (mg)" : TmpVal = NFd.Molybdenum / 100
                Case "Amprolium (mg)" : TmpVal = NFd.Amprolium / 100 * 1000 * 1000
                ' Bambermycin, Neomycin Base, Tylosin, Tilmicosin, EDDI and Zilpaterol use a plain
                ' ×1000 with no percentage step.
                Case "Bambermycin (mg)" : TmpVal = NFd.Bambermycin * 1000
                Case "Fenbendazole (mg)" : TmpVal = NFd.Fenbendazole / 100 * 1000 * 1000
                ' MGA is returned with no scaling.
                Case "MGA (mg)" : TmpVal = NFd.MGA 'gm/kg
                Case "Neomycin Base (mg)" : TmpVal = NFd.Neomycin_Base * 1000
                Case "Rabon (mg)" : TmpVal = NFd.Rabon / 100 * 1000 * 1000
                Case "Rumatel (mg)" : TmpVal = NFd.Rumatel / 100 * 1000 * 1000
                Case "Tylosin (mg)" : TmpVal = NFd.Tylosin * 1000
                Case "Tilmicosin (mg)" : TmpVal = NFd.Tilmicosin * 1000
                Case "EDDI (mg)" : TmpVal = NFd.EDDI * 1000
                Case "Altosid (mg)" : TmpVal = NFd.Altosid / 100 * 1000 * 1000
                Case "Clarifly (mg)" : TmpVal = NFd.Clarifly / 100 * 1000 * 1000
                Case "Zilpaterol (mg)" : TmpVal = NFd.Zilpaterol * 1000

                ' The first five mycotoxins are divided by 1000; for example, Aflatoxin_B1 20
                ' gives 0.02. The DON through Patulin labels are returned as stored.
                Case "Aflatoxin B1 (mg)" : TmpVal = NFd.Aflatoxin_B1 / 1000
                Case "Aflatoxin B2 (mg)" : TmpVal = NFd.Aflatoxin_B2 / 1000
                Case "Aflatoxin G1 (mg)" : TmpVal = NFd.Aflatoxin_G1 / 1000
                Case "Aflatoxin G2 (mg)" : TmpVal = NFd.Aflatoxin_G2 / 1000
                Case "Vomitoxin (mg)" : TmpVal = NFd.Vomitoxin / 1000
                Case "DON 3-Acetyl (mg)" : TmpVal = NFd.DON_3_Acetyl
                Case "DON 15-Acetyl (mg)" : TmpVal = NFd.DON_15_Acetyl
                Case "Zearalenone (mg)" : TmpVal = NFd.Zearalenone
                Case "Ochratoxin (mg)" : TmpVal = NFd.Ochratoxin
                Case "T2 (mg)" : TmpVal = NFd.T2
                Case "Fumonisin B1 (mg)" : TmpVal = NFd.Fumonisin_B1
                Case "Fumonisin B2 (mg)" : TmpVal = NFd.Fumonisin_B2
                Case "Fumonisin B3 (mg)" : TmpVal = NFd.Fumonisin_B3
                Case "Ergot (mg)" : TmpVal = NFd.Ergot
                Case "Slaframine (mg)" : TmpVal = NFd.Slaframine
                Case "Patulin (mg)" : TmpVal = NFd.Patulin
                ' Mold and Citrinin are multiplied by 1000.
                Case "Mold (CFU)" : TmpVal = NFd.Mold * 1000
                Case "Citrinin (CFU)" : TmpVal = NFd.Citrinin * 1000

                ' The P_Avail and uNDF gram labels use the net ×10 conversion.
                Case "Inputted P Avail (g)" : TmpVal = NFd.P_Avail / 100 * 1000
                Case "uNDF (g)" : TmpVal = NFd.uNDF / 100 * 1000
                Case "Gosypol (mg)" : TmpVal = NFd.Gosypol / 100 * 1000 * 1000
                ' DHA multiplies its fraction by TFA_DM as stored, with no second ÷100. For
                ' example, DHA 2 and TFA_DM 4 give 0.02 × 4 × 1000 = 80.
                Case "DHA (g)" : TmpVal = NFd.DHA / 100 * NFd.TFA_DM * 1000
                ' EPA is converted alone (net ×10), without a TFA_DM factor.
                Case "EPA (g)" : TmpVal = NFd.EPA / 100 * 1000

                ' Each fatty acid is a percent of total fatty acids, and TFA_DM is a percent of
                ' the ingredient, so both are divided by 100 before ×1000. For example, C12_0 25
                ' and TFA_DM 4 give 0.25 × 0.04 × 1000 = 10.
                Case "C12:0 Intake (g)" : TmpVal = NFd.C12_0 / 100 * NFd.TFA_DM / 100 * 1000
                Case "C14:0 Intake (g)" : TmpVal = NFd.C14_0 / 100 * NFd.TFA_DM / 100 * 1000
                Case "C16:0 Intake (g)" : TmpVal = NFd.C16_0 / 100 * NFd.TFA_DM / 100 * 1000
                Case "C16:1 Intake (g)" : TmpVal = NFd.C16_1 / 100 * NFd.TFA_DM / 100 * 1000
                Case "C18:0 Intake (g)" : TmpVal = NFd.C18_0 / 100 * NFd.TFA_DM / 100 * 1000
                Case "C18:1 Trans Intake (g)" : TmpVal = NFd.C18_1_Trans / 100 * NFd.TFA_DM / 100 * 1000
                Case "C18:1 Cis Intake (g)" : TmpVal = NFd.C18_1_Cis / 100 * NFd.TFA_DM / 100 * 1000
                Case "C18:2 Intake (g)" : TmpVal = NFd.C18_2 / 100 * NFd.TFA_DM / 100 * 1000
                Case "C18:3 Intake (g)" : TmpVal = NFd.C18_3 / 100 * NFd.TFA_DM / 100 * 1000
                Case "C18:4 Intake (g)" : TmpVal = NFd.C18_4 / 100 * NFd.TFA_DM / 100 * 1000
                Case "Other Lipid Intake (g)" : TmpVal = NFd.OtherLipid / 100 * NFd.TFA_DM / 100 * 1000
                ' Sums the two C18:1 forms, C18:2 and C18:3 before scaling. For example, 20 + 1 +
                ' 15 + 2 = 38 with TFA_DM 4 gives 0.38 × 0.04 × 1000 = 15.2.
                Case "RUFAL Intake (g)" : TmpVal = (NFd.C18_1_Cis + NFd.C18_1_Trans + NFd.C18_2 + NFd.C18_3) / 100 * NFd.TFA_DM / 100 * 1000

                ' "Urea (kg)" is "Urea (g)" without the ×1000; for example, Urea 1 gives 0.01 here
                ' and 10 there.
                Case "Urea (kg)" : TmpVal = NFd.Urea / 100
                ' The inputted RUP and RDP values are percentages turned into plain fractions.
                Case "RUP (%DM)" : TmpVal = NFd.Inputted_RUP / 100
                Case "RDP (%CP)" : TmpVal = NFd.Inputted_RDP_CP / 100
                Case "RUP (%CP)" : TmpVal = NFd.Inputted_RUP_CP / 100

                ' Same value as the two ForageNDF labels near the top.
                Case "Forage NDF (%DM)" : TmpVal = NFd.Forage / 100 * (NFd.NDF / 100)
                Case "Lignin (%DM)" : TmpVal = NFd.Lignin_DM / 100
                Case "uNDF (%DM)" : TmpVal = NFd.uNDF / 100
                ' The (%DM) Added labels return the same net-×10 numbers as the matching (g) Added
                ' labels, not a fraction.
                Case "Ca Added (%DM)" : TmpVal = NFd.Ca_Added / 100 * 1000
                Case "P Added (%DM)" : TmpVal = NFd.P_Added / 100 * 1000
                Case "K Added (%DM)" : TmpVal = NFd.K_Added / 100 * 1000
                Case "Mg Added (%DM)" : TmpVal = NFd.Mg_Added / 100 * 1000
                Case "S Added (%DM)" : TmpVal = NFd.S_Added / 100 * 1000
                Case "Na Added (%DM)" : TmpVal = NFd.Na_Added / 100 * 1000
                Case "Cl Added (%DM)" : TmpVal = NFd.Cl_Added / 100 * 1000
                ' The ppm Added labels return the same stored values as the matching mg Added
                ' labels.
                Case "Fe Added (ppm)" : TmpVal = NFd.Fe_Added
                Case "Zn Added (ppm)" : TmpVal = NFd.Zn_Added
                Case "Co Added (ppm)" : TmpVal = NFd.Co_Added
                Case "I Added (ppm)" : TmpVal = NFd.I_Added
                Case "Mn Added (ppm)" : TmpVal = NFd.Mn_Added
                Case "Se Added (ppm)" : TmpVal = NFd.Se_Added
                Case "Cu Added (ppm)" : TmpVal = NFd.Cu_Added
                ' The per-kg vitamin Added labels return the same stored values as the KIU and IU
                ' Added labels.
                Case "Vit-A Added (KIU/kg)" : TmpVal = NFd.VitA_Added
                Case "Vit-D Added (KIU/kg)" : TmpVal = NFd.VitD_Added
                Case "Vit-E Added (IU/kg)" : TmpVal = NFd.VitE_Added

                ' The amino-acid product is divided by the ingredient's optC ME value and then by
                ' 10. For example, 0.025 × 120 / 2.5 / 10 = 0.12. All ten ratio labels share this
                ' shape.
                Case "MET:ME" : TmpVal = optC.Opt_MET_Conc(IDstring) * optC.Opt_MP_Conc(IDstring) / optC.Opt_ME_Conc(IDstring) / 10
                Case "LYS:ME" : TmpVal = optC.Opt_LYS_Conc(IDstring) * optC.Opt_MP_Conc(IDstring) / optC.Opt_ME_Conc(IDstring) / 10
                Case "ARG:ME" : TmpVal = optC.Opt_ARG_Conc(IDstring) * optC.Opt_MP_Conc(IDstring) / optC.Opt_ME_Conc(IDstring) / 10
                Case "THR:ME" : TmpVal = optC.Opt_THR_Conc(IDstring) * optC.Opt_MP_Conc(IDstring) / optC.Opt_ME_Conc(IDstring) / 10
                Case "LEU:ME" : TmpVal = optC.Opt_LEU_Conc(IDstring) * optC.Opt_MP_Conc(IDstring) / optC.Opt_ME_Conc(IDstring) / 10
                Case "ILE:ME" : TmpVal = optC.Opt_ILE_Conc(IDstring) * optC.Opt_MP_Conc(IDstring) / optC.Opt_ME_Conc(IDstring) / 10
                Case "VAL:ME" : TmpVal = optC.Opt_VAL_Conc(IDstring) * optC.Opt_MP_Conc(IDstring) / optC.Opt_ME_Conc(IDstring) / 10
                Case "HIS:ME" : TmpVal = optC.Opt_HIS_Conc(IDstring) * optC.Opt_MP_Conc(IDstring) / optC.Opt_ME_Conc(IDstring) / 10
                Case "PHE:ME" : TmpVal = optC.Opt_PHE_Conc(IDstring) * optC.Opt_MP_Conc(IDstring) / optC.Opt_ME_Conc(IDstring) / 10
                Case "TRP:ME" : TmpVal = optC.Opt_TRP_Conc(IDstring) * optC.Opt_MP_Conc(IDstring) / optC.Opt_ME_Conc(IDstring) / 10

                ' CHO_C gets the net ×10 conversion.
                Case "CHO-C" : TmpVal = NFd.CHO_C / 100 * 1000
                ' TFA_DM as a fraction; for example, 4 becomes 0.04.
                Case "TFA (%DM)" : TmpVal = NFd.TFA_DM / 100

                ' The unit-free "Forage" label gives the same fraction as "Forage (%DM)".
                Case "Forage" : TmpVal = NFd.Forage / 100
            End Select
        Else
            ' The composite table matches the feed table label for label, with NComp in place of
            ' NFd and the same formulas and scaling. A change to a label or formula has to be made
            ' in both tables to keep feeds and composites consistent.
            TmpVal = -999 'Initialize this dummy value so I can see if filled incorrectly
            ' Select Case is again first-match, and labels not listed return -999 for a composite.
            Select Case Name
                Case "DMI" : TmpVal = 1
                Case "DMI_NRC" : TmpVal = 1
                ' Composite DM is inverted the same way; for example, DM 60 gives 1 / 0.60 ≈
                ' 1.667.
                Case "DM (%)" : TmpVal = 1 / (NComp.DM / 100)
                ' These optC lookups are keyed by the composite's own ID, so its ME, MP and NH3
                ' come from whatever optC stores under that ID.
                Case "ME" : TmpVal = optC.Opt_ME_Conc(IDstring)
                Case "MP" : TmpVal = optC.Opt_MP_Conc(IDstring)
                Case "Rumen NH3" : TmpVal = optC.Opt_NH3_Conc(IDstring)
                Case "MP Supply (g)" : TmpVal = optC.Opt_MP_Conc(IDstring)
                Case "NFC" : TmpVal = NComp.NFC / 100
                Case "peNDF" : TmpVal = NComp.peNDF / 100 * (NComp.NDF / 100)
                Case "NDF (%DM)", "NDF", "aNDFom" : TmpVal = NComp.NDF / 100
                Case "ADF (%DM)", "ADF" : TmpVal = NComp.ADF / 100
                Case "Lactic" : TmpVal = NComp.Lactic / 100
                Case "Sugar" : TmpVal = NComp.Sugar / 100
                Case "Starch" : TmpVal = NComp.Starch / 100
                Case "Sol. Fiber" : TmpVal = NComp.SolFiber / 100
                Case "EE" : TmpVal = NComp.EE / 100

                ' Amino-acid rows use the same optC concentration × MP product as the feed table,
                ' keyed by the composite's ID.
                Case "MET (%Rqd)" : TmpVal = optC.Opt_MET_Conc(IDstring) * optC.Opt_MP_Conc(IDstring)
                Case "LYS (%Rqd)" : TmpVal = optC.Opt_LYS_Conc(IDstring) * optC.Opt_MP_Conc(IDstring)
                Case "ARG (%Rqd)" : TmpVal = optC.Opt_ARG_Conc(IDstring) * optC.Opt_MP_Conc(IDstring)
                Case "THR (%Rqd)" : TmpVal = optC.Opt_THR_Conc(IDstring) * optC.Opt_MP_Conc(IDstring)
                Case "LEU (%Rqd)" : TmpVal = optC.Opt_LEU_Conc(IDstring) * optC.Opt_MP_Conc(IDstring)
                Case "ILE (%Rqd)" : TmpVal = optC.Opt_ILE_Conc(IDstring) * optC.Opt_MP_Conc(IDstring)
                Case "VAL (%Rqd)" : TmpVal = optC.Opt_VAL_Conc(IDstring) * optC.Opt_MP_Conc(IDstring)
                Case "HIS (%Rqd)" : TmpVal = optC.Opt_HIS_Conc(IDstring) * optC.Opt_MP_Conc(IDstring)
                Case "PHE (%Rqd)" : TmpVal = optC.Opt_PHE_Conc(IDstring) * optC.Opt_MP_Conc(IDstring)
                Case "TRP (%Rqd)" : TmpVal = optC.Opt_TRP_Conc(IDstring) * optC.Opt_MP_Conc(IDstring)

                Case "MET (%MP)" : TmpVal = optC.Opt_MET_Conc(IDstring) * optC.Opt_MP_Conc(IDstring)
                Case "LYS (%MP)" : TmpVal = optC.Opt_LYS_Conc(IDstring) * optC.Opt_MP_Conc(IDstring)
                Case "ARG (%MP)" : TmpVal = optC.Opt_ARG_Conc(IDstring) * optC.Opt_MP_Conc(IDstring)
                Case "THR (%MP)" : TmpVal = optC.Opt_THR_Conc(IDstring) * optC.Opt_MP_Conc(IDstring)
                Case "LEU (%MP)" : TmpVal = optC.Opt_LEU_Conc(IDstring) * optC.Opt_MP_Conc(IDstring)
                Case "ILE (%MP)" : TmpVal = optC.Opt_ILE_Conc(IDstring) * optC.Opt_MP_Conc(IDstring)
                Case "VAL (%MP)" : TmpVal = optC.Opt_VAL_Conc(IDstring) * optC.Opt_MP_Conc(IDstring)
                Case "HIS (%MP)" : TmpVal = optC.Opt_HIS_Conc(IDstring) * optC.Opt_MP_Conc(IDstring)
                Case "PHE (%MP)" : TmpVal = optC.Opt_PHE_Conc(IDstring) * optC.Opt_MP_Conc(IDstring)
                Case "TRP (%MP)" : TmpVal = optC.Opt_TRP_Conc(IDstring) * optC.Opt_MP_Conc(IDstring)

                Case "MET (g)" : TmpVal = optC.Opt_MET_Conc(IDstring) * optC.Opt_MP_Conc(IDstring)
                Case "LYS (g)" : TmpVal = optC.Opt_LYS_Conc(IDstring) * optC.Opt_MP_Conc(IDstring)
                Case "ARG (g)" : TmpVal = optC.Opt_ARG_Conc(IDstring) * optC.Opt_MP_Conc(IDstring)
                Case "THR (g)" : TmpVal = optC.Opt_THR_Conc(IDstring) * optC.Opt_MP_Conc(IDstring)
                Case "LEU (g)" : TmpVal = optC.Opt_LEU_Conc(IDstring) * optC.Opt_MP_Conc(IDstring)
                Case "ILE (g)" : TmpVal = optC.Opt_ILE_Conc(IDstring) * optC.Opt_MP_Conc(IDstring)
                Case "VAL (g)" : TmpVal = optC.Opt_VAL_Conc(IDstring) * optC.Opt_MP_Conc(IDstring)
                Case "HIS (g)" : TmpVal = optC.Opt_HIS_Conc(IDstring) * optC.Opt_MP_Conc(IDstring)
                Case "PHE (g)" : TmpVal = optC.Opt_PHE_Conc(IDstring) * optC.Opt_MP_Conc(IDstring)
                Case "TRP (g)" : TmpVal = optC.Opt_TRP_Conc(IDstring) * optC.Opt_MP_Conc(IDstring)

                ' Ash, Forage, CP and SP follow the same percentage-to-fraction rules as for
                ' feeds.
                Case "Ash" : TmpVal = NComp.Ash / 100
                Case "Forage (%DM)" : TmpVal = NComp.Forage / 100
                Case "ForageNDF (%NDF)", "ForageNDF (%BW)" : TmpVal = NComp.Forage / 100 * (NComp.NDF / 100)
                Case "CP (%)" : TmpVal = NComp.CP / 100
                Case "SP (%CP)", "SP" : TmpVal = NComp.CP / 100 * (NComp.SP / 100)
                Case "NEl_3X" : TmpVal = NComp.NEl_3X
                ' Composite macrominerals use the same net ×10 and bioavailability multipliers as
                ' the feed rows.
                Case "Ca (%DM)", "Ca (g)" : TmpVal = NComp.Ca / 100 * 1000
                Case "Ca (%Rqd)" : TmpVal = NComp.Ca / 100 * NComp.Ca_BioAvail * 1000
                Case "Ca Added (g)" : TmpVal = NComp.Ca_Added / 100 * 1000
                Case "P (%DM)", "P (g)" : TmpVal = NComp.P / 100 * 1000
                Case "P (%Rqd)" : TmpVal = NComp.P / 100 * NComp.P_BioAvail * 1000
                Case "P Added (g)" : TmpVal = NComp.P_Added / 100 * 1000
                Case "K (%DM)", "K (g)" : TmpVal = NComp.K / 100 * 1000
                Case "K (%Rqd)" : TmpVal = NComp.K / 100 * NComp.K_BioAvail * 1000
                Case "K Added (g)" : TmpVal = NComp.K_Added / 100 * 1000
                Case "Mg (%DM)", "Mg (g)" : TmpVal = NComp.Mg / 100 * 1000
                Case "Mg (%Rqd)" : TmpVal = NComp.Mg / 100 * NComp.Mg_BioAvail * 1000
                Case "Mg Added (g)" : TmpVal = NComp.Mg_Added / 100 * 1000
                Case "S (%DM)", "S (g)" : TmpVal = NComp.S / 100 * 1000
                Case "S (%Rqd)" : TmpVal = NComp.S / 100 * NComp.S_BioAvail * 1000
                Case "S Added (g)" : TmpVal = NComp.S_Added / 100 * 1000
                Case "Na (%DM)", "Na (g)" : TmpVal = NComp.Na / 100 * 1000
                Case "Na (%Rqd)" : TmpVal = NComp.Na / 100 * NComp.Na_BioAvail * 1000
                Case "Na Added (g)" : TmpVal = NComp.Na_Added / 100 * 1000
                Case "Cl (%DM)", "Cl (g)" : TmpVal = NComp.Cl / 100 * 1000
                Case "Cl (%Rqd)" : TmpVal = NComp.Cl / 100 * NComp.Cl_BioAvail * 1000
                Case "Cl Added (g)" : TmpVal = NComp.Cl_Added / 100 * 1000

                ' Trace minerals and vitamins for composites are raw values, times bioavailability
                ' for (%Rqd).
                Case "Fe (ppm)", "Fe (mg)" : TmpVal = NComp.Fe
                Case "Fe (%Rqd)" : TmpVal = NComp.Fe * NComp.Fe_BioAvail
                Case "Fe Added (mg)" : TmpVal = NComp.Fe_Added
                Case "Zn (ppm)", "Zn (mg)" : TmpVal = NComp.Zn
                Case "Zn (%Rqd)" : TmpVal = NComp.Zn * NComp.Zn_BioAvail
                Case "Zn Added (mg)" : TmpVal = NComp.Zn_Added
                Case "Co (ppm)", "Co (mg)" : TmpVal = NComp.Co
                Case "Co (%Rqd)" : TmpVal = NComp.Co * NComp.Co_BioAvail
                Case "Co Added (mg)" : TmpVal = NComp.Co_Added
                Case "I (ppm)", "I (mg)" : TmpVal = NComp.I
                Case "I (%Rqd)" : TmpVal = NComp.I * NComp.I_BioAvail
                Case "I Added (mg)" : TmpVal = NComp.I_Added
                Case "Mn (ppm)", "Mn (mg)" : TmpVal = NComp.Mn
                Case "Mn (%Rqd)" : TmpVal = NComp.Mn * NComp.Mn_BioAvail
                Case "Mn Added (mg)" : TmpVal = NComp.Mn_Added
                Case "Se (ppm)", "Se (mg)" : TmpVal = NComp.Se
                Case "Se (%Rqd)" : TmpVal = NComp.Se * NComp.Se_BioAvail
                Case "Se Added (mg)" : TmpVal = NComp.Se_Added
                Case "Cu (ppm)", "Cu (mg)" : TmpVal = NComp.Cu
                Case "Cu (%Rqd)" : TmpVal = NComp.Cu * NComp.Cu_BioAvail
                Case "Cu Added (mg)" : TmpVal = NComp.Cu_Added

                Case "Vit-A", "Vit-A (KIU)" : TmpVal = NComp.VitA
                Case "Vit-A (%Rqd)" : TmpVal = NComp.VitA * NComp.VitA_BioAvail
                Case "Vit-A Added (KIU)" : TmpVal = NComp.VitA_Added
                Case "Vit-D", "Vit-D (KIU)" : TmpVal = NComp.VitD
                Case "Vit-D (%Rqd)" : TmpVal = NComp.VitD * NComp.VitD_BioAvail
                Case "Vit-D Added (KIU)" : TmpVal = NComp.VitD_Added
                Case "Vit-E", "Vit-E (IU)" : TmpVal = NComp.VitE
                Case "Vit-E (%Rqd)" : TmpVal = NComp.VitE * NComp.VitE_BioAvail
                Case "Vit-E Added (IU)" : TmpVal = NComp.VitE_Added
                Case "Biotin (ppm)" : TmpVal = NComp.Biotin

                Case "Niacin (%DM)" : TmpVal = NComp.Niacin / 100

                Case "Chromium (ppm)" : TmpVal = NComp.Chromium
                Case "Choline (ppm)" : TmpVal = NComp.Choline
                Case "Monensin (mg/day)", "Monensin (ppm)" : TmpVal = NComp.Monensin
                ' The same DCAD weights as the feed table, applied to the composite's mineral
                ' percentages.
                Case "DCAD1 (meq/kg)" : TmpVal = 435 * NComp.Na + 256 * NComp.K - (282 * NComp.Cl + 624 * NComp.S)
                Case "DCAD2 (meq/kg)" : TmpVal = 75.0 * NComp.Ca + 123.45 * NComp.Mg + 435 * NComp.Na + 256 * NComp.K - (282 * NComp.Cl + 374.4 * NComp.S + 484.0 * NComp.P)

                ' Organic shares are the product of two ÷100 fractions, as for feeds.
                Case "Org_Zn (%Zn)" : TmpVal = NComp.Org_Zinc / 100 * (NComp.Zn / 100)
                Case "Org_Se (%Se)" : TmpVal = NComp.Org_Selenium / 100 * (NComp.Se / 100)
                Case "Org_Co (%Co)" : TmpVal = NComp.Org_Cobalt / 100 * (NComp.Co / 100)
                Case "Org_Mn (%Mn)" : TmpVal = NComp.Org_Manganese / 100 * (NComp.Mn / 100)
                Case "Org_Cu (%Cu)" : TmpVal = NComp.Org_Copper / 100 * (NComp.Cu / 100)
                Case "Org_Chromium (%Chromium)" : TmpVal = NComp.Org_Chromium / 100 * (NComp.Chromium / 100)

                ' The optC fermentable values are divided by 1000, as for feeds.
                Case "Ferm. CHO (%DM)" : TmpVal = optC.Opt_Ferm_CHO_Conc(IDstring) / 1000
                Case "Ferm. Fiber (%DM)" : TmpVal = optC.Opt_Ferm_Fiber_Conc(IDstring) / 1000
                Case "Ferm. Starch (%DM)" : TmpVal = optC.Opt_Ferm_Starch_Conc(IDstring) / 1000
                Case "Ferm. Sugar (%DM)" : TmpVal = optC.Opt_Ferm_Sugar_Conc(IDstring) / 1000
                Case "Ferm. Sol. Fiber (%DM)" : TmpVal = optC.Opt_Ferm_Sol_Fiber_Conc(IDstring) / 1000
                ' RUP grams are looked up in optC.GIT under the composite's ID.
                Case "RUP (g)" : TmpVal = optC.GIT.RUP_g(IDstring)
                Case "Urea (g)" : TmpVal = NComp.Urea / 100 * 1000
                Case "Vegetable Fat (g)" : TmpVal = NComp.Vegetable_Fat / 100 * NComp.EE * 1000
                Case "Animal Protein (g)" : TmpVal = NComp.Animal_Protein / 100 * NComp.CP * 1000

                Case "Inputted NEg (Mcal)" : TmpVal = NComp.Inputted_NEg
                Case "Inputted NEm (Mcal)" : TmpVal = NComp.Inputted_NEm
                Case "Inputted TDN (g)" : TmpVal = NComp.Inputted_TDN / 100 * 1000

                Case "Salt (%DM)" : TmpVal = NComp.Salt / 100
                Case "Organic Fe (mg)" : TmpVal = NComp.Organic_Fe / 100 * NComp.Fe
                Case "Carotene (mg)" : TmpVal = NComp.Carotene / 100
                ' The additive and medication scaling factors match the feed rows one for one.
                Case "Beta Carotene (mg)" : TmpVal = NComp.Beta_Carotene / 100 * 1000 * 1000
                Case "Thiamine (mg)" : TmpVal = NComp.Thiamine / 100 * 1000 * 1000
                Case "Natural Vit E (IU)" : TmpVal = NComp.Natural_Vit_E / 100 * NComp.VitE
                Case "Molybdenum (mg)" : TmpVal = NComp.Molybdenum / 100
                Case "Amprolium (mg)" : TmpVal = NComp.Amprolium / 100 * 1000 * 1000
                Case "Bambermycin (mg)" : TmpVal = NComp.Bambermycin * 1000
                Case "Fenbendazole (mg)" : TmpVal = NComp.Fenbendazole / 100 * 1000 * 1000
                Case "MGA (mg)" : TmpVal = NComp.MGA 'gm/kg
                Case "Neomycin Base (mg)" : TmpVal = NComp.Neomycin_Base * 1000
                Case "Rabon (mg)" : TmpVal = NComp.Rabon / 100 * 1000 * 1000
                Case "Rumatel (mg)" : TmpVal = NComp.Rumatel / 100 * 1000 * 1000
                Case "Tylosin (mg)" : TmpVal = NComp.Tylosin * 1000
                Case "Tilmicosin (mg)" : TmpVal = NComp.Tilmicosin * 1000
                Case "EDDI (mg)" : TmpVal = NComp.EDDI * 1000
                Case "Altosid (mg)" : TmpVal = NComp.Altosid / 100 * 1000 * 1000
                Case "Clarifly (mg)" : TmpVal = NComp.Clarifly / 100 * 1000 * 1000
                Case "Zilpaterol (mg)" : TmpVal = NComp.Zilpaterol * 1000

                ' The mycotoxin scaling matches the feed rows: the first five are ÷1000 and the
                ' rest are raw.
                Case "Aflatoxin B1 (mg)" : TmpVal = NComp.Aflatoxin_B1 / 1000
                Case "Aflatoxin B2 (mg)" : TmpVal = NComp.Aflatoxin_B2 / 1000
                Case "Aflatoxin G1 (mg)" : TmpVal = NComp.Aflatoxin_G1 / 1000
                Case "Aflatoxin G2 (mg)" : TmpVal = NComp.Aflatoxin_G2 / 1000
                Case "Vomitoxin (mg)" : TmpVal = NComp.Vomitoxin / 1000
                Case "DON 3-Acetyl (mg)" : TmpVal = NComp.DON_3_Acetyl
                Case "DON 15-Acetyl (mg)" : TmpVal = NComp.DON_15_Acetyl
                Case "Zearalenone (mg)" : TmpVal = NComp.Zearalenone
                Case "Ochratoxin (mg)" : TmpVal = NComp.Ochratoxin
                Case "T2 (mg)" : TmpVal = NComp.T2
                Case "Fumonisin B1 (mg)" : TmpVal = NComp.Fumonisin_B1
                Case "Fumonisin B2 (mg)" : TmpVal = NComp.Fumonisin_B2
                Case "Fumonisin B3 (mg)" : TmpVal = NComp.Fumonisin_B3
                Case "Ergot (mg)" : TmpVal = NComp.Ergot
                Case "Slaframine (mg)" : TmpVal = NComp.Slaframine
                Case "Patulin (mg)" : TmpVal = NComp.Patulin
                Case "Mold (CFU)" : TmpVal = NComp.Mold * 1000
                Case "Citrinin (CFU)" : TmpVal = NComp.Citrinin * 1000

                Case "Inputted P Avail (g)" : TmpVal = NComp.P_Avail / 100 * 1000
                Case "uNDF (g)" : TmpVal = NComp.uNDF / 100 * 1000
                Case "Gosypol (mg)" : TmpVal = NComp.Gosypol / 100 * 1000 * 1000
                ' DHA again uses TFA_DM as stored, matching the feed row.
                Case "DHA (g)" : TmpVal = NComp.DHA / 100 * NComp.TFA_DM * 1000
                Case "EPA (g)" : TmpVal = NComp.EPA / 100 * 1000


                ' This table has fatty-acid cases only for C16:0, C18:2, C18:3 and RUFAL. A
                ' composite given C12:0, C14:0, C16:1, C18:0, either C18:1 label, C18:4 or Other
                ' Lipid therefore returns -999.
                Case "C16:0 Intake (g)" : TmpVal = NComp.C16_0 / 100 * NComp.TFA_DM / 100 * 1000
                Case "C18:2 Intake (g)" : TmpVal = NComp.C18_2 / 100 * NComp.TFA_DM / 100 * 1000
                Case "C18:3 Intake (g)" : TmpVal = NComp.C18_3 / 100 * NComp.TFA_DM / 100 * 1000
                ' RUFAL sums the same four acids as in the feed table, using the composite's
                ' values.
                Case "RUFAL Intake (g)" : TmpVal = (NComp.C18_1_Cis + NComp.C18_1_Trans + NComp.C18_2 + NComp.C18_3) / 100 * NComp.TFA_DM / 100 * 1000
                ' Urea kilograms and the inputted RUP and RDP fractions are scaled as for feeds.
                Case "Urea (kg)" : TmpVal = NComp.Urea / 100
                Case "RUP (%DM)" : TmpVal = NComp.Inputted_RUP / 100
                Case "RDP (%CP)" : TmpVal = NComp.Inputted_RDP_CP / 100
                Case "RUP (%CP)" : TmpVal = NComp.Inputted_RUP_CP / 100

                ' Forage NDF and the lignin and uNDF fractions follow the feed formulas.
                Case "Forage NDF (%DM)" : TmpVal = NComp.Forage / 100 * (NComp.NDF / 100)
                Case "Lignin (%DM)" : TmpVal = NComp.Lignin_DM / 100
                Case "uNDF (%DM)" : TmpVal = NComp.uNDF / 100
                ' The (%DM) Added macromineral labels again return net-×10 amounts.
                Case "Ca Added (%DM)" : TmpVal = NComp.Ca_Added / 100 * 1000
                Case "P Added (%DM)" : TmpVal = NComp.P_Added / 100 * 1000
                Case "K Added (%DM)" : TmpVal = NComp.K_Added / 100 * 1000
                Case "Mg Added (%DM)" : TmpVal = NComp.Mg_Added / 100 * 1000
                Case "S Added (%DM)" : TmpVal = NComp.S_Added / 100 * 1000
                Case "Na Added (%DM)" : TmpVal = NComp.Na_Added / 100 * 1000
                Case "Cl Added (%DM)" : TmpVal = NComp.Cl_Added / 100 * 1000
                Case "Fe Added (ppm)" : TmpVal = NComp.Fe_Added
                Case "Zn Added (ppm)" : TmpVal = NComp.Zn_Added
                Case "Co Added (ppm)" : TmpVal = NComp.Co_Added
                Case "I Added (ppm)" : TmpVal = NComp.I_Added
                Case "Mn Added (ppm)" : TmpVal = NComp.Mn_Added
                Case "Se Added (ppm)" : TmpVal = NComp.Se_Added
                Case "Cu Added (ppm)" : TmpVal = NComp.Cu_Added
                Case "Vit-A Added (KIU/kg)" : TmpVal = NComp.VitA_Added
                Case "Vit-D Added (KIU/kg)" : TmpVal = NComp.VitD_Added
                Case "Vit-E Added (IU/kg)" : TmpVal = NComp.VitE_Added

                ' Amino-acid to ME ratios use the composite's optC values, divided by 10.
                Case "MET:ME" : TmpVal = optC.Opt_MET_Conc(IDstring) * optC.Opt_MP_Conc(IDstring) / optC.Opt_ME_Conc(IDstring) / 10
                Case "LYS:ME" : TmpVal = optC.Opt_LYS_Conc(IDstring) * optC.Opt_MP_Conc(IDstring) / optC.Opt_ME_Conc(IDstring) / 10
                Case "ARG:ME" : TmpVal = optC.Opt_ARG_Conc(IDstring) * optC.Opt_MP_Conc(IDstring) / optC.Opt_ME_Conc(IDstring) / 10
                Case "THR:ME" : TmpVal = optC.Opt_THR_Conc(IDstring) * optC.Opt_MP_Conc(IDstring) / optC.Opt_ME_Conc(IDstring) / 10
                Case "LEU:ME" : TmpVal = optC.Opt_LEU_Conc(IDstring) * optC.Opt_MP_Conc(IDstring) / optC.Opt_ME_Conc(IDstring) / 10
                Case "ILE:ME" : TmpVal = optC.Opt_ILE_Conc(IDstring) * optC.Opt_MP_Conc(IDstring) / optC.Opt_ME_Conc(IDstring) / 10
                Case "VAL:ME" : TmpVal = optC.Opt_VAL_Conc(IDstring) * optC.Opt_MP_Conc(IDstring) / optC.Opt_ME_Conc(IDstring) / 10
                Case "HIS:ME" : TmpVal = optC.Opt_HIS_Conc(IDstring) * optC.Opt_MP_Conc(IDstring) / optC.Opt_ME_Conc(IDstring) / 10
                Case "PHE:ME" : TmpVal = optC.Opt_PHE_Conc(IDstring) * optC.Opt_MP_Conc(IDstring) / optC.Opt_ME_Conc(IDstring) / 10
                Case "TRP:ME" : TmpVal = optC.Opt_TRP_Conc(IDstring) * optC.Opt_MP_Conc(IDstring) / optC.Opt_ME_Conc(IDstring) / 10

                ' CHO_C and TFA_DM are scaled as in the feed table.
                Case "CHO-C" : TmpVal = NComp.CHO_C / 100 * 1000
                Case "TFA (%DM)" : TmpVal = NComp.TFA_DM / 100


                ' The unit-free "Forage" label is the same fraction as "Forage (%DM)" for
                ' composites too.
                Case "Forage" : TmpVal = NComp.Forage / 100
            End Select
        End If
        ' The value is returned as a Single, so results computed as Double, such as the DCAD
        ' formulas, were already narrowed when assigned to TmpVal.
        Return TmpVal
    End Function

End Module

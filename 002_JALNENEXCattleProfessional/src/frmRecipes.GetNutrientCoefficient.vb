' Turns a row label and one ingredient object into a single Single coefficient, worked out from
' that ingredient's stored composition. The object is tested as clsFeed; anything else is cast to
' clsComposite, and one of two parallel Select Case tables is then used. The two tables read the
' same kinds of properties and differ in a handful of labels. Most entries turn a percentage
' property into a fraction or a scaled figure, some multiply two properties together, and the
' energy, protein, amino-acid and fermentable entries come from optC, keyed by the ingredient's
' ID. A label that the chosen table does not list leaves the result at -999.
Imports JALNENEX.Cattle_Class_Library
Imports C1.C1Report
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Chart
Imports C1.Win.C1Ribbon
Imports FarPoint.Win.Spread


Partial Public Class frmRecipes
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Name selects the row and OptFd carries the ingredient, either a clsFeed or a clsComposite.
    ''' The result is one number per call, with no side effects in this method. Values from optC
    ''' depend on whatever state optC holds for the given ID when the call is made. Everything else
    ''' is read from the ingredient's own properties. The same label can therefore give different
    ''' numbers for a feed and for a composite that hold identical data, if optC has been set up
    ''' differently for their IDs.
    ''' </summary>
    Function GetNutrientCoefficient(ByVal Name As String, ByVal OptFd As Object) As Single
        ' Only one of Fd and Comp is ever assigned. The other stays Nothing, and the Is_Comp flag
        ' keeps each branch from touching the unassigned one.
        Dim Fd As JALNENEX.Cattle_Class_Library.clsFeed = Nothing
        Dim Comp As JALNENEX.Cattle_Class_Library.clsComposite = Nothing
        ' This starting value of 0 is never returned. Both branches overwrite it with -999 before
        ' matching, so an unmatched label always yields -999 rather than 0.
        Dim Coeff As Single = 0
        Dim ID As String
        ' This flag records which cast succeeded, so the later branch choice does not repeat the
        ' type test.
        Dim Is_Comp As Boolean

        ' Only clsFeed is tested explicitly; every other value goes to the composite path. If
        ' OptFd is Nothing, TypeOf gives False, CType yields Nothing, and reading .ID then throws
        ' a NullReferenceException. An object of any unrelated type makes the CType to
        ' clsComposite throw an InvalidCastException. In both cases no coefficient is returned.
        If TypeOf OptFd Is clsFeed Then
            Fd = CType(OptFd, clsFeed)
            ' ID is taken from the same object as Fd. It is the key for every optC lookup in the
            ' feed table.
            ID = CType(OptFd, clsFeed).ID
            Is_Comp = False
        Else
            ' Reaching this line means OptFd was not a clsFeed, so this cast is where an
            ' unsupported type fails.
            Comp = CType(OptFd, clsComposite)
            ID = CType(OptFd, clsComposite).ID
            Is_Comp = True
        End If

        ' This is the feed table. Each Case reads Fd, or optC through ID, and it must be kept in
        ' step with the composite table below when labels are added.
        If Is_Comp = False Then
            ' -999 is what the function returns when Name matches none of the cases that follow.
            Coeff = -999

            ' Labels are matched against the literal strings, including spacing, punctuation and
            ' the unit in parentheses. A label that differs in any of these falls through to -999.
            Select Case Name
                Case "DMI", "DMI_NRC"
                    ' Dry-matter intake rows take a coefficient of exactly 1 for every ingredient,
                    ' whatever its composition.
                    Coeff = 1
                Case "DM (%)"
                    ' This is the reciprocal of the dry-matter fraction. For example, DM 50 gives
                    ' 1 / 0.5 = 2, and DM 88 gives about 1.136.
                    Coeff = 1 / (Fd.DM / 100)
                Case "ME"
                    ' Energy, protein and rumen NH3 are not read from Fd. They come from optC,
                    ' keyed by the feed's ID.
                    Coeff = optC.Opt_ME_Conc(ID)
                Case "MP", "MP Supply (g)"
                    Coeff = optC.Opt_MP_Conc(ID)
                Case "Rumen NH3"
                    Coeff = optC.Opt_NH3_Conc(ID)
                Case "NFC"
                    ' Percent-of-DM properties become fractions by dividing by 100; for example,
                    ' NFC 38 gives 0.38.
                    Coeff = Fd.NFC / 100
                Case "peNDF"
                    ' This multiplies two percentages taken as fractions. For example, peNDF 40
                    ' and NDF 50 give 0.4 × 0.5 = 0.2.
                    Coeff = Fd.peNDF / 100 * (Fd.NDF / 100)
                Case "NDF (%DM)", "NDF", "aNDFom"
                    ' Three labels share one coefficient, so NDF 45 gives 0.45 for each of them.
                    Coeff = Fd.NDF / 100
                Case "ADF (%DM)", "ADF"
                    Coeff = Fd.ADF / 100
                Case "Lactic"
                    Coeff = Fd.Lactic / 100
                Case "Sugar"
                    Coeff = Fd.Sugar / 100
                Case "Starch"
                    Coeff = Fd.Starch / 100
                Case "Sol. Fiber"
                    Coeff = Fd.SolFiber / 100
                Case "EE"
                    Coeff = Fd.EE / 100
                Case "MET (%Rqd)"
                    ' Each amino-acid coefficient is the product of two optC lookups on the same
                    ' ID: the acid's own value times the MP value. For example, if Opt_MET_Conc
                    ' returns 2.5 and Opt_MP_Conc returns 0.1, the coefficient is 0.25.
                    Coeff = optC.Opt_MET_Conc(ID) * optC.Opt_MP_Conc(ID)
                Case "LYS (%Rqd)"
                    Coeff = optC.Opt_LYS_Conc(ID) * optC.Opt_MP_Conc(ID)
                Case "ARG (%Rqd)"
                    Coeff = optC.Opt_ARG_Conc(ID) * optC.Opt_MP_Conc(ID)
                Case "THR (%Rqd)"
                    Coeff = optC.Opt_THR_Conc(ID) * optC.Opt_MP_Conc(ID)
                Case "LEU (%Rqd)"
                    Coeff = optC.Opt_LEU_Conc(ID) * optC.Opt_MP_Conc(ID)
                Case "ILE (%Rqd)"
                    Coeff = optC.Opt_ILE_Conc(ID) * optC.Opt_MP_Conc(ID)
                Case "VAL (%Rqd)"
                    Coeff = optC.Opt_VAL_Conc(ID) * optC.Opt_MP_Conc(ID)
                Case "HIS (%Rqd)"
                    Coeff = optC.Opt_HIS_Conc(ID) * optC.Opt_MP_Conc(ID)
                Case "PHE (%Rqd)"
                    Coeff = optC.Opt_PHE_Conc(ID) * optC.Opt_MP_Conc(ID)
                Case "TRP (%Rqd)"
                    Coeff = optC.Opt_TRP_Conc(ID) * optC.Opt_MP_Conc(ID)
                Case "MET (%MP)"
                    ' The %MP labels use the same product as the %Rqd labels above, so both give
                    ' identical numbers for one feed.
                    Coeff = optC.Opt_MET_Conc(ID) * optC.Opt_MP_Conc(ID)
                Case "LYS (%MP)"
                    Coeff = optC.Opt_LYS_Conc(ID) * optC.Opt_MP_Conc(ID)
                Case "ARG (%MP)"
                    Coeff = optC.Opt_ARG_Conc(ID) * optC.Opt_MP_Conc(ID)
                Case "THR (%MP)"
                    Coeff = optC.Opt_THR_Conc(ID) * optC.Opt_MP_Conc(ID)
                Case "LEU (%MP)"
                    Coeff = optC.Opt_LEU_Conc(ID) * optC.Opt_MP_Conc(ID)
                Case "ILE (%MP)"
                    Coeff = optC.Opt_ILE_Conc(ID) * optC.Opt_MP_Conc(ID)
                Case "VAL (%MP)"
                    Coeff = optC.Opt_VAL_Conc(ID) * optC.Opt_MP_Conc(ID)
                Case "HIS (%MP)"
                    Coeff = optC.Opt_HIS_Conc(ID) * optC.Opt_MP_Conc(ID)
                Case "PHE (%MP)"
                    Coeff = optC.Opt_PHE_Conc(ID) * optC.Opt_MP_Conc(ID)
                Case "TRP (%MP)"
                    Coeff = optC.Opt_TRP_Conc(ID) * optC.Opt_MP_Conc(ID)
                Case "MET (g)"
                    ' The (g) labels repeat that product as well, so all three labels for one
                    ' amino acid yield the same value here.
                    Coeff = optC.Opt_MET_Conc(ID) * optC.Opt_MP_Conc(ID)
                Case "LYS (g)"
                    Coeff = optC.Opt_LYS_Conc(ID) * optC.Opt_MP_Conc(ID)
                Case "ARG (g)"
                    Coeff = optC.Opt_ARG_Conc(ID) * optC.Opt_MP_Conc(ID)
                Case "THR (g)"
                    Coeff = optC.Opt_THR_Conc(ID) * optC.Opt_MP_Conc(ID)
                Case "LEU (g)"
                    Coeff = optC.Opt_LEU_Conc(ID) * optC.Opt_MP_Conc(ID)
                Case "ILE (g)"
                    Coeff = optC.Opt_ILE_Conc(ID) * optC.Opt_MP_Conc(ID)
                Case "VAL (g)"
                    Coeff = optC.Opt_VAL_Conc(ID) * optC.Opt_MP_Conc(ID)
                Case "HIS (g)"
                    Coeff = optC.Opt_HIS_Conc(ID) * optC.Opt_MP_Conc(ID)
                Case "PHE (g)"
                    Coeff = optC.Opt_PHE_Conc(ID) * optC.Opt_MP_Conc(ID)
                Case "TRP (g)"
                    Coeff = optC.Opt_TRP_Conc(ID) * optC.Opt_MP_Conc(ID)
                Case "Ash"
                    ' Ash follows the percent-to-fraction rule, so Ash 7 gives 0.07.
                    Coeff = Fd.Ash / 100
                Case "Forage (%DM)"
                    Coeff = Fd.Forage / 100
                Case "ForageNDF (%NDF)", "ForageNDF (%BW)"
                    ' Both ForageNDF labels give the forage fraction times the NDF fraction. For
                    ' example, Forage 60 and NDF 40 give 0.24.
                    Coeff = Fd.Forage / 100 * (Fd.NDF / 100)
                Case "CP (%)"
                    Coeff = Fd.CP / 100
                Case "SP (%CP)"
                    ' Soluble protein is scaled by CP, so CP 16 and SP 30 give 0.16 × 0.3 = 0.048.
                    Coeff = Fd.CP / 100 * (Fd.SP / 100)
                Case "NEl_3X"
                    Coeff = Fd.NEl_3X
                Case "Ca (%DM)", "Ca (g)"
                    ' Macro-mineral percentages are turned into a fraction and then multiplied by
                    ' 1000, so Ca 0.8 gives 8. The %DM and (g) labels share this value.
                    Coeff = Fd.Ca / 100 * 1000
                Case "Ca (%Rqd)"
                    ' The %Rqd rows also multiply by the bioavailability property. For example, Ca
                    ' 0.8 with Ca_BioAvail 0.6 gives 0.008 × 0.6 × 1000 = 4.8.
                    Coeff = Fd.Ca / 100 * Fd.Ca_BioAvail * 1000
                Case "Ca Added (g)"
                    ' The Added (g) rows use the same ×10 scaling on the added amount, so Ca_Added
                    ' 1.5 gives 15.
                    Coeff = Fd.Ca_Added / 100 * 1000
                Case "P (%DM)", "P (g)"
                    Coeff = Fd.P / 100 * 1000
                Case "P (%Rqd)"
                    Coeff = Fd.P / 100 * Fd.P_BioAvail * 1000
                Case "P Added (g)"
                    Coeff = Fd.P_Added / 100 * 1000
                Case "K (%DM)", "K (g)"
                    Coeff = Fd.K / 100 * 1000
                Case "K (%Rqd)"
                    Coeff = Fd.K / 100 * Fd.K_BioAvail * 1000
                Case "K Added (g)"
                    Coeff = Fd.K_Added / 100 * 1000
                Case "Mg (%DM)", "Mg (g)"
                    Coeff = Fd.Mg / 100 * 1000
                Case "Mg (%Rqd)"
                    Coeff = Fd.Mg / 100 * Fd.Mg_BioAvail * 1000
                Case "Mg Added (g)"
                    Coeff = Fd.Mg_Added / 100 * 1000
                Case "S (%DM)", "S (g)"
                    Coeff = Fd.S / 100 * 1000
                Case "S (%Rqd)"
                    Coeff = Fd.S / 100 * Fd.S_BioAvail * 1000
                Case "S Added (g)"
                    Coeff = Fd.S_Added / 100 * 1000
                Case "Na (%DM)", "Na (g)"
                    Coeff = Fd.Na / 100 * 1000
                Case "Na (%Rqd)"
                    Coeff = Fd.Na / 100 * Fd.Na_BioAvail * 1000
                Case "Na Added (g)"
                    Coeff = Fd.Na_Added / 100 * 1000
                Case "Cl (%DM)", "Cl (g)"
                    Coeff = Fd.Cl / 100 * 1000
                Case "Cl (%Rqd)"
                    Coeff = Fd.Cl / 100 * Fd.Cl_BioAvail * 1000
                Case "Cl Added (g)"
                    Coeff = Fd.Cl_Added / 100 * 1000
                Case "Fe (ppm)", "Fe (mg)"
                    ' Trace minerals are used as stored, with no division. Fe 120 gives 120 for
                    ' both the ppm and the mg label.
                    Coeff = Fd.Fe
                Case "Fe (%Rqd)"
                    ' For trace minerals, %Rqd is the stored value times bioavailability, with no
                    ' /100. For example, Fe 120 and Fe_BioAvail 0.3 give 36.
                    Coeff = Fd.Fe * Fd.Fe_BioAvail
                Case "Fe Added (mg)"
                    Coeff = Fd.Fe_Added
                Case "Zn (ppm)", "Zn (mg)"
                    Coeff = Fd.Zn
                Case "Zn (%Rqd)"
                    Coeff = Fd.Zn * Fd.Zn_BioAvail
                Case "Zn Added (mg)"
                    Coeff = Fd.Zn_Added
                Case "Co (ppm)", "Co (mg)"
                    Coeff = Fd.Co
                Case "Co (%Rqd)"
                    Coeff = Fd.Co * Fd.Co_BioAvail
                Case "Co Added (mg)"
                    Coeff = Fd.Co_Added
                Case "I (ppm)", "I (mg)"
                    Coeff = Fd.I
                Case "I (%Rqd)"
                    Coeff = Fd.I * Fd.I_BioAvail
                Case "I Added (mg)"
                    Coeff = Fd.I_Added
                Case "Mn (ppm)", "Mn (mg)"
                    Coeff = Fd.Mn
                Case "Mn (%Rqd)"
                    Coeff = Fd.Mn * Fd.Mn_BioAvail
                Case "Mn Added (mg)"
                    Coeff = Fd.Mn_Added
                Case "Se (ppm)", "Se (mg)"
                    Coeff = Fd.Se
                Case "Se (%Rqd)"
                    Coeff = Fd.Se * Fd.Se_BioAvail
                Case "Se Added (mg)"
                    Coeff = Fd.Se_Added
                Case "Cu (ppm)", "Cu (mg)"
                    Coeff = Fd.Cu
                Case "Cu (%Rqd)"
                    Coeff = Fd.Cu * Fd.Cu_BioAvail
                Case "Cu Added (mg)"
                    Coeff = Fd.Cu_Added
                Case "Vit-A", "Vit-A (KIU)"
                    ' Vitamin values pass through unchanged, and vitamin %Rqd rows follow the
                    ' trace-mineral pattern of value times bioavailability.
                    Coeff = Fd.VitA
                Case "Vit-A (%Rqd)"
                    Coeff = Fd.VitA * Fd.VitA_BioAvail
                Case "Vit-A Added (KIU)"
                    Coeff = Fd.VitA_Added
                Case "Vit-D", "Vit-D (KIU)"
                    Coeff = Fd.VitD
                Case "Vit-D (%Rqd)"
                    Coeff = Fd.VitD * Fd.VitD_BioAvail
                Case "Vit-D Added (KIU)"
                    Coeff = Fd.VitD_Added
                Case "Vit-E", "Vit-E (IU)"
                    Coeff = Fd.VitE
                Case "Vit-E (%Rqd)"
                    Coeff = Fd.VitE * Fd.VitE_BioAvail
                Case "Vit-E Added (IU)"
                    Coeff = Fd.VitE_Added
                Case "Biotin (ppm)"
                    Coeff = Fd.Biotin
                Case "Niacin (%DM)"
                    Coeff = Fd.Niacin / 100
                Case "Chromium (ppm)"
                    Coeff = Fd.Chromium
                Case "Choline (ppm)"
                    Coeff = Fd.Choline
                Case "Monensin (mg/day)", "Monensin (ppm)"
                    ' Both Monensin labels return the stored value unchanged.
                    Coeff = Fd.Monensin
                Case "DCAD1 (meq/kg)"
                    ' This DCAD formula uses the raw percentage properties. For a feed with Na
                    ' 0.1, K 2.0, Cl 0.5 and S 0.2, it gives 43.5 + 512 − (141 + 124.8) = 289.7,
                    ' and the result can be negative when anions outweigh cations.
                    Coeff = 435 * Fd.Na + 256 * Fd.K - (282 * Fd.Cl + 624 * Fd.S)
                Case "DCAD2 (meq/kg)"
                    ' This form adds Ca and Mg and subtracts P, with a different S weight. For
                    ' example, Ca 0.8, Mg 0.3, Na 0.2, K 1.2, Cl 0.4, S 0.25 and P 0.4 give
                    ' 491.235 − 400 = 91.235.
                    Coeff = 75.0 * Fd.Ca + 123.45 * Fd.Mg + 435 * Fd.Na + 256 * Fd.K - (282 * Fd.Cl + 374.4 * Fd.S + 484.0 * Fd.P)
                Case "Org_Zn (%Zn)"
                    ' The organic share is a percentage of the mineral's stored value. For
                    ' example, Org_Zinc 30 and Zn 80 give 0.3 × 80 = 24.
                    Coeff = Fd.Org_Zinc / 100 * Fd.Zn
                Case "Org_Se (%Se)"
                    Coeff = Fd.Org_Selenium / 100 * Fd.Se
                Case "Org_Co (%Co)"
                    Coeff = Fd.Org_Cobalt / 100 * Fd.Co
                Case "Org_Mn (%Mn)"
                    Coeff = Fd.Org_Manganese / 100 * Fd.Mn
                Case "Org_Cu (%Cu)"
                    Coeff = Fd.Org_Copper / 100 * Fd.Cu
                Case "Org_Chromium (%Chromium)"
                    Coeff = Fd.Org_Chromium / 100 * Fd.Chromium
                Case "Ferm. CHO (%DM)"
                    ' Fermentable values from optC are divided by 1000, so a lookup of 450 gives
                    ' 0.45.
                    Coeff = optC.Opt_Ferm_CHO_Conc(ID) / 1000
                Case "Ferm. Fiber (%DM)"
                    Coeff = optC.Opt_Ferm_Fiber_Conc(ID) / 1000
                Case "Ferm. Starch (%DM)"
                    Coeff = optC.Opt_Ferm_Starch_Conc(ID) / 1000
                Case "Ferm. Sugar (%DM)"
                    Coeff = optC.Opt_Ferm_Sugar_Conc(ID) / 1000
                Case "Ferm. Sol. Fiber (%DM)"
                    Coeff = optC.Opt_Ferm_Sol_Fiber_Conc(ID) / 1000
                Case "Inputted RUP (g)"
                    ' This label appears only in the feed table; a composite uses "RUP (g)"
                    ' instead. Passing "Inputted RUP (g)" with a composite therefore returns -999.
                    Coeff = Fd.Inputted_RUP / 100 * 1000
                Case "Inputted RDP (g)"
                    ' "Inputted RDP (g)" is also listed only here, so a composite passed with this
                    ' label returns -999.
                    Coeff = Fd.Inputted_RDP / 100 * 1000
                Case "Urea (g)"
                    ' Urea 1.5 gives 15 here and 0.015 under "Urea (kg)" further down, a factor of
                    ' 1000 between the two labels.
                    Coeff = Fd.Urea / 100 * 1000
                Case "Vegetable Fat (g)"
                    ' This is the vegetable share of EE, scaled by 10. For example, Vegetable_Fat
                    ' 50 and EE 4 give 0.5 × 4 × 1000 = 2000.
                    Coeff = Fd.Vegetable_Fat / 100 * Fd.EE * 1000
                Case "Animal Protein (g)"
                    Coeff = Fd.Animal_Protein / 100 * Fd.CP * 1000
                Case "Inputted NEg (Mcal)"
                    ' The inputted NEg and NEm energies pass through unchanged, unlike inputted
                    ' TDN, which is divided by 100 and multiplied by 1000.
                    Coeff = Fd.Inputted_NEg
                Case "Inputted NEm (Mcal)"
                    Coeff = Fd.Inputted_NEm
                Case "Inputted TDN (g)"
                    Coeff = Fd.Inputted_TDN / 100 * 1000
                Case "Salt (%DM)"
                    Coeff = Fd.Salt / 100
                Case "Organic Fe (mg)"
                    Coeff = Fd.Organic_Fe / 100 * Fd.Fe
                Case "Carotene (mg)"
                    ' Carotene is only divided by 100, while Beta Carotene on the next case is
                    ' also multiplied by 1,000,000.
                    Coeff = Fd.Carotene / 100
                Case "Beta Carotene (mg)"
                    ' For example, Beta_Carotene 0.5 gives 0.005 × 1,000,000 = 5000. Thiamine,
                    ' Amprolium, Fenbendazole, Rabon, Rumatel, Altosid, Clarifly and Gosypol use
                    ' the same scaling.
                    Coeff = Fd.Beta_Carotene / 100 * 1000 * 1000
                Case "Thiamine (mg)"
                    Coeff = Fd.Thiamine / 100 * 1000 * 1000
                Case "Natural Vit E (IU)"
                    ' This is a percentage of the stored VitE. For example, Natural_Vit_E 40 and
                    ' VitE 2000 give 800.
                    Coeff = Fd.Natural_Vit_E / 100 * Fd.VitE
                Case "Molybdenum (mg)"
                    Coeff = Fd.Molybdenum / 100
                Case "Amprolium (mg)"
                    Coeff = Fd.Amprolium / 100 * 1000 * 1000
                Case "Bambermycin (mg)"
                    ' This and the other ×1000 additives (Neomycin Base, Tylosin, Tilmicosin,
                    ' EDDI, Zilpaterol) skip the /100 step, so a value of 2 gives 2000.
                    Coeff = Fd.Bambermycin * 1000
                Case "Fenbendazole (mg)"
                    Coeff = Fd.Fenbendazole / 100 * 1000 * 1000
                Case "MGA (mg)"
                    ' MGA passes through unchanged.
                    Coeff = Fd.MGA
                Case "Neomycin Base (mg)"
                    Coeff = Fd.Neomycin_Base * 1000
                Case "Rabon (mg)"
                    Coeff = Fd.Rabon / 100 * 1000 * 1000
                Case "Rumatel (mg)"
                    Coeff = Fd.Rumatel / 100 * 1000 * 1000
                Case "Tylosin (mg)"
                    Coeff = Fd.Tylosin * 1000
                Case "Tilmicosin (mg)"
                    Coeff = Fd.Tilmicosin * 1000
                Case "EDDI (mg)"
                    Coeff = Fd.EDDI * 1000
                Case "Altosid (mg)"
                    Coeff = Fd.Altosid / 100 * 1000 * 1000
                Case "Clarifly (mg)"
                    Coeff = Fd.Clarifly / 100 * 1000 * 1000
                Case "Zilpaterol (mg)"
                    Coeff = Fd.Zilpaterol * 1000
                Case "Aflatoxin B1 (mg)"
                    ' The Aflatoxin and Vomitoxin values are divided by 1000, so 20 gives 0.02.
                    Coeff = Fd.Aflatoxin_B1 / 1000
                Case "Aflatoxin B2 (mg)"
                    Coeff = Fd.Aflatoxin_B2 / 1000
                Case "Aflatoxin G1 (mg)"
                    Coeff = Fd.Aflatoxin_G1 / 1000
                Case "Aflatoxin G2 (mg)"
                    Coeff = Fd.Aflatoxin_G2 / 1000
                Case "Vomitoxin (mg)"
                    Coeff = Fd.Vomitoxin / 1000
                Case "DON 3-Acetyl (mg)"
                    ' The DON, Zearalenone, Ochratoxin, T2, Fumonisin, Ergot, Slaframine and
                    ' Patulin rows return the stored value unchanged.
                    Coeff = Fd.DON_3_Acetyl
                Case "DON 15-Acetyl (mg)"
                    Coeff = Fd.DON_15_Acetyl
                Case "Zearalenone (mg)"
                    Coeff = Fd.Zearalenone
                Case "Ochratoxin (mg)"
                    Coeff = Fd.Ochratoxin
                Case "T2 (mg)"
                    Coeff = Fd.T2
                Case "Fumonisin B1 (mg)"
                    Coeff = Fd.Fumonisin_B1
                Case "Fumonisin B2 (mg)"
                    Coeff = Fd.Fumonisin_B2
                Case "Fumonisin B3 (mg)"
                    Coeff = Fd.Fumonisin_B3
                Case "Ergot (mg)"
                    Coeff = Fd.Ergot
                Case "Slaframine (mg)"
                    Coeff = Fd.Slaframine
                Case "Patulin (mg)"
                    Coeff = Fd.Patulin
                Case "Mold (CFU)"
                    ' Mold and Citrinin counts are multiplied by 1000, so 3 gives 3000.
                    Coeff = Fd.Mold * 1000
                Case "Citrinin (CFU)"
                    Coeff = Fd.Citrinin * 1000
                Case "Inputted P Avail (g)"
                    Coeff = Fd.P_Avail / 100 * 1000
                Case "uNDF (g)"
                    Coeff = Fd.uNDF / 100 * 1000
                Case "Gosypol (mg)"
                    Coeff = Fd.Gosypol / 100 * 1000 * 1000
                Case "DHA (g)"
                    ' DHA is scaled by TFA_DM without a second /100. For example, DHA 2 and TFA_DM
                    ' 4 give 0.02 × 4 × 1000 = 80.
                    Coeff = Fd.DHA / 100 * Fd.TFA_DM * 1000
                Case "EPA (g)"
                    ' EPA takes the plain percentage times 10, with no TFA_DM factor, so EPA 2
                    ' gives 20.
                    Coeff = Fd.EPA / 100 * 1000
                Case "C16:0 Intake (g)"
                    ' Each fatty acid is a percentage of TFA, and TFA is a percentage of DM. For
                    ' example, C16_0 25 and TFA_DM 4 give 0.25 × 0.04 × 1000 = 10.
                    Coeff = Fd.C16_0 / 100 * Fd.TFA_DM / 100 * 1000
                Case "C18:2 Intake (g)"
                    Coeff = Fd.C18_2 / 100 * Fd.TFA_DM / 100 * 1000
                Case "C18:3 Intake (g)"
                    Coeff = Fd.C18_3 / 100 * Fd.TFA_DM / 100 * 1000
                Case "RUFAL Intake (g)"
                    ' The four unsaturated C18 fractions are summed first. For example, 20 + 5 +
                    ' 30 + 5 = 60 with TFA_DM 4 gives 0.6 × 0.04 × 1000 = 24.
                    Coeff = (Fd.C18_1_Cis + Fd.C18_1_Trans + Fd.C18_2 + Fd.C18_3) / 100 * Fd.TFA_DM / 100 * 1000
                Case "Urea (kg)"
                    ' This is the fraction form of Urea, 1000 times smaller than the (g) form.
                    Coeff = Fd.Urea / 100
                Case "RUP (%DM)"
                    Coeff = Fd.Inputted_RUP / 100
                Case "Forage NDF (%DM)"
                    ' This has the same product as the two ForageNDF labels, so all three match
                    ' for a given feed.
                    Coeff = Fd.Forage / 100 * (Fd.NDF / 100)
                Case "Lignin (%DM)"
                    Coeff = Fd.Lignin_DM / 100
                Case "uNDF (%DM)"
                    Coeff = Fd.uNDF / 100
                Case "Ca Added (%DM)"
                    ' The Added (%DM) rows give the plain fraction, so Ca_Added 2 gives 0.02 here
                    ' against 20 under "Ca Added (g)".
                    Coeff = Fd.Ca_Added / 100
                Case "P Added (%DM)"
                    Coeff = Fd.P_Added / 100
                Case "K Added (%DM)"
                    Coeff = Fd.K_Added / 100
                Case "Mg Added (%DM)"
                    Coeff = Fd.Mg_Added / 100
                Case "S Added (%DM)"
                    Coeff = Fd.S_Added / 100
                Case "Na Added (%DM)"
                    Coeff = Fd.Na_Added / 100
                Case "Cl Added (%DM)"
                    Coeff = Fd.Cl_Added / 100
                Case "Fe Added (ppm)"
                    ' The Added (ppm) rows return the same unscaled value as the matching Added
                    ' (mg) rows.
                    Coeff = Fd.Fe_Added
                Case "Zn Added (ppm)"
                    Coeff = Fd.Zn_Added
                Case "Co Added (ppm)"
                    Coeff = Fd.Co_Added
                Case "I Added (ppm)"
                    Coeff = Fd.I_Added
                Case "Mn Added (ppm)"
                    Coeff = Fd.Mn_Added
                Case "Se Added (ppm)"
                    Coeff = Fd.Se_Added
                Case "Cu Added (ppm)"
                    Coeff = Fd.Cu_Added
                Case "Vit-A Added (KIU/kg)"
                    Coeff = Fd.VitA_Added
                Case "Vit-D Added (KIU/kg)"
                    Coeff = Fd.VitD_Added
                Case "Vit-E Added (IU/kg)"
                    Coeff = Fd.VitE_Added
                Case "TFA (%DM)"
                    ' TFA_DM 4 gives 0.04.
                    Coeff = Fd.TFA_DM / 100
                Case "Forage"
                    ' This duplicates "Forage (%DM)", so either label returns the forage fraction.
                    Coeff = Fd.Forage / 100
            End Select
        Else
            ' The composite branch starts from the same -999 fallback as the feed branch.
            Coeff = -999

            ' This table mirrors the feed table line for line, reading Comp instead of Fd. A
            ' change to a shared label's formula must be made in both tables, or feeds and
            ' composites will diverge.
            Select Case Name
                Case "DMI", "DMI_NRC"
                    Coeff = 1
                Case "DM (%)"
                    ' For example, a composite with DM 60 gives 1 / 0.6 ≈ 1.667.
                    Coeff = 1 / (Comp.DM / 100)
                Case "ME"
                    ' optC is keyed by the composite's ID here, exactly as for feeds, so both
                    ' kinds share one lookup space.
                    Coeff = optC.Opt_ME_Conc(ID)
                Case "MP", "MP Supply (g)"
                    Coeff = optC.Opt_MP_Conc(ID)
                Case "Rumen NH3"
                    Coeff = optC.Opt_NH3_Conc(ID)
                Case "NFC"
                    Coeff = Comp.NFC / 100
                Case "peNDF"
                    Coeff = Comp.peNDF / 100 * (Comp.NDF / 100)
                Case "NDF (%DM)", "NDF", "aNDFom"
                    Coeff = Comp.NDF / 100
                Case "ADF (%DM)", "ADF"
                    Coeff = Comp.ADF / 100
                Case "Lactic"
                    Coeff = Comp.Lactic / 100
                Case "Sugar"
                    Coeff = Comp.Sugar / 100
                Case "Starch"
                    Coeff = Comp.Starch / 100
                Case "Sol. Fiber"
                    Coeff = Comp.SolFiber / 100
                Case "EE"
                    Coeff = Comp.EE / 100
                Case "MET (%Rqd)"
                    ' The composite amino-acid rows use the same two-lookup product as the feed
                    ' rows, again identical across the %Rqd, %MP and (g) labels.
                    Coeff = optC.Opt_MET_Conc(ID) * optC.Opt_MP_Conc(ID)
                Case "LYS (%Rqd)"
                    Coeff = optC.Opt_LYS_Conc(ID) * optC.Opt_MP_Conc(ID)
                Case "ARG (%Rqd)"
                    Coeff = optC.Opt_ARG_Conc(ID) * optC.Opt_MP_Conc(ID)
                Case "THR (%Rqd)"
                    Coeff = optC.Opt_THR_Conc(ID) * optC.Opt_MP_Conc(ID)
                Case "LEU (%Rqd)"
                    Coeff = optC.Opt_LEU_Conc(ID) * optC.Opt_MP_Conc(ID)
                Case "ILE (%Rqd)"
                    Coeff = optC.Opt_ILE_Conc(ID) * optC.Opt_MP_Conc(ID)
                Case "VAL (%Rqd)"
                    Coeff = optC.Opt_VAL_Conc(ID) * optC.Opt_MP_Conc(ID)
                Case "HIS (%Rqd)"
                    Coeff = optC.Opt_HIS_Conc(ID) * optC.Opt_MP_Conc(ID)
                Case "PHE (%Rqd)"
                    Coeff = optC.Opt_PHE_Conc(ID) * optC.Opt_MP_Conc(ID)
                Case "TRP (%Rqd)"
                    Coeff = optC.Opt_TRP_Conc(ID) * optC.Opt_MP_Conc(ID)
                Case "MET (%MP)"
                    Coeff = optC.Opt_MET_Conc(ID) * optC.Opt_MP_Conc(ID)
                Case "LYS (%MP)"
                    Coeff = optC.Opt_LYS_Conc(ID) * optC.Opt_MP_Conc(ID)
                Case "ARG (%MP)"
                    Coeff = optC.Opt_ARG_Conc(ID) * optC.Opt_MP_Conc(ID)
                Case "THR (%MP)"
                    Coeff = optC.Opt_THR_Conc(ID) * optC.Opt_MP_Conc(ID)
                Case "LEU (%MP)"
                    Coeff = optC.Opt_LEU_Conc(ID) * optC.Opt_MP_Conc(ID)
                Case "ILE (%MP)"
                    Coeff = optC.Opt_ILE_Conc(ID) * optC.Opt_MP_Conc(ID)
                Case "VAL (%MP)"
                    Coeff = optC.Opt_VAL_Conc(ID) * optC.Opt_MP_Conc(ID)
                Case "HIS (%MP)"
                    Coeff = optC.Opt_HIS_Conc(ID) * optC.Opt_MP_Conc(ID)
                Case "PHE (%MP)"
                    Coeff = optC.Opt_PHE_Conc(ID) * optC.Opt_MP_Conc(ID)
                Case "TRP (%MP)"
                    Coeff = optC.Opt_TRP_Conc(ID) * optC.Opt_MP_Conc(ID)
                Case "MET (g)"
                    Coeff = optC.Opt_MET_Conc(ID) * optC.Opt_MP_Conc(ID)
                Case "LYS (g)"
                    Coeff = optC.Opt_LYS_Conc(ID) * optC.Opt_MP_Conc(ID)
                Case "ARG (g)"
                    Coeff = optC.Opt_ARG_Conc(ID) * optC.Opt_MP_Conc(ID)
                Case "THR (g)"
                    Coeff = optC.Opt_THR_Conc(ID) * optC.Opt_MP_Conc(ID)
                Case "LEU (g)"
                    Coeff = optC.Opt_LEU_Conc(ID) * optC.Opt_MP_Conc(ID)
                Case "ILE (g)"
                    Coeff = optC.Opt_ILE_Conc(ID) * optC.Opt_MP_Conc(ID)
                Case "VAL (g)"
                    Coeff = optC.Opt_VAL_Conc(ID) * optC.Opt_MP_Conc(ID)
                Case "HIS (g)"
                    Coeff = optC.Opt_HIS_Conc(ID) * optC.Opt_MP_Conc(ID)
                Case "PHE (g)"
                    Coeff = optC.Opt_PHE_Conc(ID) * optC.Opt_MP_Conc(ID)
                Case "TRP (g)"
                    Coeff = optC.Opt_TRP_Conc(ID) * optC.Opt_MP_Conc(ID)
                Case "Ash"
                    Coeff = Comp.Ash / 100
                Case "Forage (%DM)"
                    Coeff = Comp.Forage / 100
                Case "ForageNDF (%NDF)", "ForageNDF (%BW)"
                    Coeff = Comp.Forage / 100 * (Comp.NDF / 100)
                Case "CP (%)"
                    Coeff = Comp.CP / 100
                Case "SP (%CP)"
                    Coeff = Comp.CP / 100 * (Comp.SP / 100)
                Case "NEl_3X"
                    Coeff = Comp.NEl_3X
                Case "Ca (%DM)", "Ca (g)"
                    ' For example, a composite with Ca 1.2 gives 12, and with Ca_BioAvail 0.5 its
                    ' %Rqd row gives 6.
                    Coeff = Comp.Ca / 100 * 1000
                Case "Ca (%Rqd)"
                    Coeff = Comp.Ca / 100 * Comp.Ca_BioAvail * 1000
                Case "Ca Added (g)"
                    Coeff = Comp.Ca_Added / 100 * 1000
                Case "P (%DM)", "P (g)"
                    Coeff = Comp.P / 100 * 1000
                Case "P (%Rqd)"
                    Coeff = Comp.P / 100 * Comp.P_BioAvail * 1000
                Case "P Added (g)"
                    Coeff = Comp.P_Added / 100 * 1000
                Case "K (%DM)", "K (g)"
                    Coeff = Comp.K / 100 * 1000
                Case "K (%Rqd)"
                    Coeff = Comp.K / 100 * Comp.K_BioAvail * 1000
                Case "K Added (g)"
                    Coeff = Comp.K_Added / 100 * 1000
                Case "Mg (%DM)", "Mg (g)"
                    Coeff = Comp.Mg / 100 * 1000
                Case "Mg (%Rqd)"
                    Coeff = Comp.Mg / 100 * Comp.Mg_BioAvail * 1000
                Case "Mg Added (g)"
                    Coeff = Comp.Mg_Added / 100 * 1000
                Case "S (%DM)", "S (g)"
                    Coeff = Comp.S / 100 * 1000
                Case "S (%Rqd)"
                    Coeff = Comp.S / 100 * Comp.S_BioAvail * 1000
                Case "S Added (g)"
                    Coeff = Comp.S_Added / 100 * 1000
                Case "Na (%DM)", "Na (g)"
                    Coeff = Comp.Na / 100 * 1000
                Case "Na (%Rqd)"
                    Coeff = Comp.Na / 100 * Comp.Na_BioAvail * 1000
                Case "Na Added (g)"
                    Coeff = Comp.Na_Added / 100 * 1000
                Case "Cl (%DM)", "Cl (g)"
                    Coeff = Comp.Cl / 100 * 1000
                Case "Cl (%Rqd)"
                    Coeff = Comp.Cl / 100 * Comp.Cl_BioAvail * 1000
                Case "Cl Added (g)"
                    Coeff = Comp.Cl_Added / 100 * 1000
                Case "Fe (ppm)", "Fe (mg)"
                    Coeff = Comp.Fe
                Case "Fe (%Rqd)"
                    ' The composite trace-mineral rows are also used without /100. For example, Zn
                    ' 60 with Zn_BioAvail 0.4 gives 24.
                    Coeff = Comp.Fe * Comp.Fe_BioAvail
                Case "Fe Added (mg)"
                    Coeff = Comp.Fe_Added
                Case "Zn (ppm)", "Zn (mg)"
                    Coeff = Comp.Zn
                Case "Zn (%Rqd)"
                    Coeff = Comp.Zn * Comp.Zn_BioAvail
                Case "Zn Added (mg)"
                    Coeff = Comp.Zn_Added
                Case "Co (ppm)", "Co (mg)"
                    Coeff = Comp.Co
                Case "Co (%Rqd)"
                    Coeff = Comp.Co * Comp.Co_BioAvail
                Case "Co Added (mg)"
                    Coeff = Comp.Co_Added
                Case "I (ppm)", "I (mg)"
                    Coeff = Comp.I
                Case "I (%Rqd)"
                    Coeff = Comp.I * Comp.I_BioAvail
                Case "I Added (mg)"
                    Coeff = Comp.I_Added
                Case "Mn (ppm)", "Mn (mg)"
                    Coeff = Comp.Mn
                Case "Mn (%Rqd)"
                    Coeff = Comp.Mn * Comp.Mn_BioAvail
                Case "Mn Added (mg)"
                    Coeff = Comp.Mn_Added
                Case "Se (ppm)", "Se (mg)"
                    Coeff = Comp.Se
                Case "Se (%Rqd)"
                    Coeff = Comp.Se * Comp.Se_BioAvail
                Case "Se Added (mg)"
                    Coeff = Comp.Se_Added
                Case "Cu (ppm)", "Cu (mg)"
                    Coeff = Comp.Cu
                Case "Cu (%Rqd)"
                    Coeff = Comp.Cu * Comp.Cu_BioAvail
                Case "Cu Added (mg)"
                    Coeff = Comp.Cu_Added
                Case "Vit-A", "Vit-A (KIU)"
                    Coeff = Comp.VitA
                Case "Vit-A (%Rqd)"
                    Coeff = Comp.VitA * Comp.VitA_BioAvail
                Case "Vit-A Added (KIU)"
                    Coeff = Comp.VitA_Added
                Case "Vit-D", "Vit-D (KIU)"
                    Coeff = Comp.VitD
                Case "Vit-D (%Rqd)"
                    Coeff = Comp.VitD * Comp.VitD_BioAvail
                Case "Vit-D Added (KIU)"
                    Coeff = Comp.VitD_Added
                Case "Vit-E", "Vit-E (IU)"
                    Coeff = Comp.VitE
                Case "Vit-E (%Rqd)"
                    Coeff = Comp.VitE * Comp.VitE_BioAvail
                Case "Vit-E Added (IU)"
                    Coeff = Comp.VitE_Added
                Case "Biotin (ppm)"
                    Coeff = Comp.Biotin
                Case "Niacin (%DM)"
                    Coeff = Comp.Niacin / 100
                Case "Chromium (ppm)"
                    Coeff = Comp.Chromium
                Case "Choline (ppm)"
                    Coeff = Comp.Choline
                Case "Monensin (mg/day)", "Monensin (ppm)"
                    Coeff = Comp.Monensin
                Case "DCAD1 (meq/kg)"
                    ' The composite DCAD formula works from percentage inputs, as for a feed. For
                    ' example, Na 0.2, K 1.2, Cl 0.4 and S 0.25 give 87 + 307.2 − (112.8 + 156)
                    ' = 125.4.
                    Coeff = 435 * Comp.Na + 256 * Comp.K - (282 * Comp.Cl + 624 * Comp.S)
                Case "DCAD2 (meq/kg)"
                    ' This uses the same weights as the feed version of DCAD2, applied to the
                    ' composite's percentages.
                    Coeff = 75.0 * Comp.Ca + 123.45 * Comp.Mg + 435 * Comp.Na + 256 * Comp.K - (282 * Comp.Cl + 374.4 * Comp.S + 484.0 * Comp.P)
                Case "Org_Zn (%Zn)"
                    ' For example, Org_Zinc 25 and Zn 100 give 25.
                    Coeff = Comp.Org_Zinc / 100 * Comp.Zn
                Case "Org_Se (%Se)"
                    Coeff = Comp.Org_Selenium / 100 * Comp.Se
                Case "Org_Co (%Co)"
                    Coeff = Comp.Org_Cobalt / 100 * Comp.Co
                Case "Org_Mn (%Mn)"
                    Coeff = Comp.Org_Manganese / 100 * Comp.Mn
                Case "Org_Cu (%Cu)"
                    Coeff = Comp.Org_Copper / 100 * Comp.Cu
                Case "Org_Chromium (%Chromium)"
                    Coeff = Comp.Org_Chromium / 100 * Comp.Chromium
                Case "Ferm. CHO (%DM)"
                    ' The composite fermentable rows also divide the optC value by 1000.
                    Coeff = optC.Opt_Ferm_CHO_Conc(ID) / 1000
                Case "Ferm. Fiber (%DM)"
                    Coeff = optC.Opt_Ferm_Fiber_Conc(ID) / 1000
                Case "Ferm. Starch (%DM)"
                    Coeff = optC.Opt_Ferm_Starch_Conc(ID) / 1000
                Case "Ferm. Sugar (%DM)"
                    Coeff = optC.Opt_Ferm_Sugar_Conc(ID) / 1000
                Case "Ferm. Sol. Fiber (%DM)"
                    Coeff = optC.Opt_Ferm_Sol_Fiber_Conc(ID) / 1000
                ' This label exists only in the composite table; the feed table spells it
                ' "Inputted RUP (g)". For example, Inputted_RUP 6 gives 60.
                Case "RUP (g)"
                    Coeff = Comp.Inputted_RUP / 100 * 1000
                Case "Urea (g)"
                    Coeff = Comp.Urea / 100 * 1000
                Case "Vegetable Fat (g)"
                    Coeff = Comp.Vegetable_Fat / 100 * Comp.EE * 1000
                Case "Animal Protein (g)"
                    Coeff = Comp.Animal_Protein / 100 * Comp.CP * 1000
                Case "Inputted NEg (Mcal)"
                    Coeff = Comp.Inputted_NEg
                Case "Inputted NEm (Mcal)"
                    Coeff = Comp.Inputted_NEm
                Case "Inputted TDN (g)"
                    Coeff = Comp.Inputted_TDN / 100 * 1000
                Case "Salt (%DM)"
                    Coeff = Comp.Salt / 100
                Case "Organic Fe (mg)"
                    Coeff = Comp.Organic_Fe / 100 * Comp.Fe
                Case "Carotene (mg)"
                    Coeff = Comp.Carotene / 100
                Case "Beta Carotene (mg)"
                    Coeff = Comp.Beta_Carotene / 100 * 1000 * 1000
                Case "Thiamine (mg)"
                    Coeff = Comp.Thiamine / 100 * 1000 * 1000
                Case "Natural Vit E (IU)"
                    Coeff = Comp.Natural_Vit_E / 100 * Comp.VitE
                Case "Molybdenum (mg)"
                    Coeff = Comp.Molybdenum / 100
                Case "Amprolium (mg)"
                    Coeff = Comp.Amprolium / 100 * 1000 * 1000
                Case "Bambermycin (mg)"
                    Coeff = Comp.Bambermycin * 1000
                Case "Fenbendazole (mg)"
                    Coeff = Comp.Fenbendazole / 100 * 1000 * 1000
                Case "MGA (mg)"
                    Coeff = Comp.MGA
                Case "Neomycin Base (mg)"
                    Coeff = Comp.Neomycin_Base * 1000
                Case "Rabon (mg)"
                    Coeff = Comp.Rabon / 100 * 1000 * 1000
                Case "Rumatel (mg)"
                    Coeff = Comp.Rumatel / 100 * 1000 * 1000
                Case "Tylosin (mg)"
                    Coeff = Comp.Tylosin * 1000
                Case "Tilmicosin (mg)"
                    Coeff = Comp.Tilmicosin * 1000
                Case "EDDI (mg)"
                    Coeff = Comp.EDDI * 1000
                Case "Altosid (mg)"
                    Coeff = Comp.Altosid / 100 * 1000 * 1000
                Case "Clarifly (mg)"
                    Coeff = Comp.Clarifly / 100 * 1000 * 1000
                Case "Zilpaterol (mg)"
                    Coeff = Comp.Zilpaterol * 1000
                Case "Aflatoxin B1 (mg)"
                    Coeff = Comp.Aflatoxin_B1 / 1000
                Case "Aflatoxin B2 (mg)"
                    Coeff = Comp.Aflatoxin_B2 / 1000
                Case "Aflatoxin G1 (mg)"
                    Coeff = Comp.Aflatoxin_G1 / 1000
                Case "Aflatoxin G2 (mg)"
                    Coeff = Comp.Aflatoxin_G2 / 1000
                Case "Vomitoxin (mg)"
                    Coeff = Comp.Vomitoxin / 1000
                Case "DON 3-Acetyl (mg)"
                    Coeff = Comp.DON_3_Acetyl
                Case "DON 15-Acetyl (mg)"
                    Coeff = Comp.DON_15_Acetyl
                Case "Zearalenone (mg)"
                    Coeff = Comp.Zearalenone
                Case "Ochratoxin (mg)"
                    Coeff = Comp.Ochratoxin
                Case "T2 (mg)"
                    Coeff = Comp.T2
                Case "Fumonisin B1 (mg)"
                    Coeff = Comp.Fumonisin_B1
                Case "Fumonisin B2 (mg)"
                    Coeff = Comp.Fumonisin_B2
                Case "Fumonisin B3 (mg)"
                    Coeff = Comp.Fumonisin_B3
                Case "Ergot (mg)"
                    Coeff = Comp.Ergot
                Case "Slaframine (mg)"
                    Coeff = Comp.Slaframine
                Case "Patulin (mg)"
                    Coeff = Comp.Patulin
                Case "Mold (CFU)"
                    Coeff = Comp.Mold * 1000
                Case "Citrinin (CFU)"
                    Coeff = Comp.Citrinin * 1000
                Case "Inputted P Avail (g)"
                    Coeff = Comp.P_Avail / 100 * 1000
                Case "uNDF (g)"
                    Coeff = Comp.uNDF / 100 * 1000
                Case "Gosypol (mg)"
                    Coeff = Comp.Gosypol / 100 * 1000 * 1000
                Case "DHA (g)"
                    ' This has the same scaling as the feed DHA row. For example, DHA 1 and TFA_DM
                    ' 5 give 50.
                    Coeff = Comp.DHA / 100 * Comp.TFA_DM * 1000
                Case "EPA (g)"
                    Coeff = Comp.EPA / 100 * 1000
                Case "C16:0 Intake (g)"
                    Coeff = Comp.C16_0 / 100 * Comp.TFA_DM / 100 * 1000
                Case "C18:2 Intake (g)"
                    Coeff = Comp.C18_2 / 100 * Comp.TFA_DM / 100 * 1000
                Case "C18:3 Intake (g)"
                    Coeff = Comp.C18_3 / 100 * Comp.TFA_DM / 100 * 1000
                Case "RUFAL Intake (g)"
                    ' For example, a composite with C18 fractions summing to 50 and TFA_DM 6 gives
                    ' 0.5 × 0.06 × 1000 = 30.
                    Coeff = (Comp.C18_1_Cis + Comp.C18_1_Trans + Comp.C18_2 + Comp.C18_3) / 100 * Comp.TFA_DM / 100 * 1000
                Case "Urea (kg)"
                    Coeff = Comp.Urea / 100
                Case "RUP (%DM)"
                    Coeff = Comp.Inputted_RUP / 100
                ' These two %CP labels are matched only for composites, so a feed passed with
                ' either one returns -999. For example, Inputted_RDP_CP 65 gives 0.65.
                Case "RDP (%CP)"
                    Coeff = Comp.Inputted_RDP_CP / 100
                ' For example, Inputted_RUP_CP 35 gives 0.35.
                Case "RUP (%CP)"
                    Coeff = Comp.Inputted_RUP_CP / 100
                Case "Forage NDF (%DM)"
                    Coeff = Comp.Forage / 100 * (Comp.NDF / 100)
                Case "Lignin (%DM)"
                    Coeff = Comp.Lignin_DM / 100
                Case "uNDF (%DM)"
                    Coeff = Comp.uNDF / 100
                Case "Ca Added (%DM)"
                    Coeff = Comp.Ca_Added / 100
                Case "P Added (%DM)"
                    Coeff = Comp.P_Added / 100
                Case "K Added (%DM)"
                    Coeff = Comp.K_Added / 100
                Case "Mg Added (%DM)"
                    Coeff = Comp.Mg_Added / 100
                Case "S Added (%DM)"
                    Coeff = Comp.S_Added / 100
                Case "Na Added (%DM)"
                    Coeff = Comp.Na_Added / 100
                Case "Cl Added (%DM)"
                    Coeff = Comp.Cl_Added / 100
                Case "Fe Added (ppm)"
                    Coeff = Comp.Fe_Added
                Case "Zn Added (ppm)"
                    Coeff = Comp.Zn_Added
                Case "Co Added (ppm)"
                    Coeff = Comp.Co_Added
                Case "I Added (ppm)"
                    Coeff = Comp.I_Added
                Case "Mn Added (ppm)"
                    Coeff = Comp.Mn_Added
                Case "Se Added (ppm)"
                    Coeff = Comp.Se_Added
                Case "Cu Added (ppm)"
                    Coeff = Comp.Cu_Added
                Case "Vit-A Added (KIU/kg)"
                    Coeff = Comp.VitA_Added
                Case "Vit-D Added (KIU/kg)"
                    Coeff = Comp.VitD_Added
                Case "Vit-E Added (IU/kg)"
                    Coeff = Comp.VitE_Added
                Case "TFA (%DM)"
                    Coeff = Comp.TFA_DM / 100
                Case "Forage"
                    ' This duplicates "Forage (%DM)" for composites, as the feed table does.
                    Coeff = Comp.Forage / 100
            End Select
        End If

        ' The return value is -999 when no case matched, and otherwise the coefficient from the
        ' one matching case.
        Return Coeff

    End Function

End Class

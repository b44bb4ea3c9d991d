' Turns one nutrient row of a ration display into a status code and value for the animal passed
' in. GetNutrientValue picks the row's formula by matching its Name against a long list of labels,
' reads already-computed intake, supply and requirement figures from the cattle object and its
' GIT, Rumen and Ration members, and scales them to percentages, grams or display units. It then
' compares the value with the row's perMin and perMax and prefixes "L", "H" or "G". The "Forage
' uNDF-30HR" row instead returns its number directly, with no prefix. Nothing is stored, so the
' result reflects whatever state the cattle object holds when it is called.
Imports JALNENEX.Cattle_Class_Library
Partial Public Class frmRecipes
    Inherits Form

#Region "Functions"
    Public Function GetNutrientValue(ByVal N As linNC, ByVal cat As clsCattle) As String
        Dim v As Single
        ' The bounds come from the row and stay in its own units; only the DMI rows and the
        ' fallback branch change them before the final comparison.
        Dim v1 As Single = N.perMin
        Dim v2 As Single = N.perMax
        Dim tResult As String
        Select Case N.Name
            ' Both bounds and the fed dry matter go through the same DisplayWeight conversion, so
            ' the comparison below is made in one unit.
            Case "DMI", "DMI_NRC" : v1 = DisplayWeight(v1) : v2 = DisplayWeight(v2) : v = DisplayWeight(cat.TotalDMFed)
            Case "DM (%)"
                If cat.TotalDMFed > 0 AndAlso cat.Ration.Recipe IsNot Nothing Then
                    ' Dry matter as a share of the as-fed weight of the recipe; for example 20 of
                    ' dry matter in 40 as fed gives 20 / 40 * 100 = 50.
                    v = cat.TotalDMFed / cat.Ration.Recipe.Get_TotalAsFed(cat.TotalDMFed) * 100
                Else
                    ' -999 marks a value that cannot be computed. It is still classified below, so
                    ' with a minimum of 0 it comes out as "L-999".
                    v = -999
                End If

            ' Supply over requirement as a percentage; for example 33 supplied against 30 required
            ' gives 110.
            Case "ME" : v = cat.MEng_Total_Supply / cat.MEng_Total_Req * 100
            Case "MP" : v = cat.MP_Total_Supply / cat.MP_Total_Req * 100
            Case "MP Supply (g)" : v = cat.MP_Total_Supply
            Case "Rumen NH3" : v = cat.GIT.Rumen.perNH3Req
            Case "Peptides" : v = cat.GIT.Rumen.perPepReq
            ' The NFC total is divided by 1000 before dividing by fed dry matter, so it is held on
            ' a scale 1000 times that of TotalDMFed; for example 3000 / 1000 / 20 * 100 = 15.
            Case "NFC" : v = cat.GIT.Total_NFC_Intake / 1000 / cat.TotalDMFed * 100
            Case "peNDF" : v = cat.GIT.Total_peNDF_Intake / cat.TotalDMFed * 100
            Case "NDF (%DM)" : If cat.TotalDMFed > 0 Then v = cat.GIT.Total_NDF_Intake / cat.TotalDMFed * 100 Else v = -999
            Case "ADF (%DM)" : If cat.TotalDMFed > 0 Then v = cat.GIT.Total_ADF_Intake / cat.TotalDMFed * 100 Else v = -999
            Case "Lactic" : v = cat.GIT.Total_Lactic_Intake / cat.TotalDMFed * 100
            Case "Sugar" : v = cat.GIT.Total_Sugar_Intake / cat.TotalDMFed * 100
            Case "Starch" : v = cat.GIT.Total_Starch_Intake / cat.TotalDMFed * 100
            Case "Sol. Fiber" : v = cat.GIT.Total_SolFiber_Intake / cat.TotalDMFed * 100
            ' This row shows the raw CHO-C intake rather than a percentage, and any value that is
            ' not positive becomes -999.
            Case "CHO-C" : If cat.GIT.Total_CHO_C_Intake > 0 Then v = cat.GIT.Total_CHO_C_Intake Else v = -999
            Case "EE" : v = cat.GIT.Total_EE_Intake / 1000 / cat.TotalDMFed * 100
            ' AA_per_Req is read by fixed index, and the same order (MET, LYS, ARG, THR, LEU, ILE,
            ' VAL, HIS, PHE, TRP as 0 to 9) is used for AA_to_MP in the two blocks that follow.
            Case "MET (%Rqd)" : v = cat.AA_per_Req(0)
            Case "LYS (%Rqd)" : v = cat.AA_per_Req(1)
            Case "ARG (%Rqd)" : v = cat.AA_per_Req(2)
            Case "THR (%Rqd)" : v = cat.AA_per_Req(3)
            Case "LEU (%Rqd)" : v = cat.AA_per_Req(4)
            Case "ILE (%Rqd)" : v = cat.AA_per_Req(5)
            Case "VAL (%Rqd)" : v = cat.AA_per_Req(6)
            Case "HIS (%Rqd)" : v = cat.AA_per_Req(7)
            Case "PHE (%Rqd)" : v = cat.AA_per_Req(8)
            Case "TRP (%Rqd)" : v = cat.AA_per_Req(9)
            Case "MET (%MP)" : v = cat.GIT.AA_to_MP(0)
            Case "LYS (%MP)" : v = cat.GIT.AA_to_MP(1)
            Case "ARG (%MP)" : v = cat.GIT.AA_to_MP(2)
            Case "THR (%MP)" : v = cat.GIT.AA_to_MP(3)
            Case "LEU (%MP)" : v = cat.GIT.AA_to_MP(4)
            Case "ILE (%MP)" : v = cat.GIT.AA_to_MP(5)
            Case "VAL (%MP)" : v = cat.GIT.AA_to_MP(6)
            Case "HIS (%MP)" : v = cat.GIT.AA_to_MP(7)
            Case "PHE (%MP)" : v = cat.GIT.AA_to_MP(8)
            Case "TRP (%MP)" : v = cat.GIT.AA_to_MP(9)
            ' Grams come from the amino acid's percentage of MP applied to total MP supply; for
            ' example 2.5 / 100 * 2000 = 50.
            Case "MET (g)" : v = cat.GIT.AA_to_MP(0) / 100 * cat.MP_Total_Supply
            Case "LYS (g)" : v = cat.GIT.AA_to_MP(1) / 100 * cat.MP_Total_Supply
            Case "ARG (g)" : v = cat.GIT.AA_to_MP(2) / 100 * cat.MP_Total_Supply
            Case "THR (g)" : v = cat.GIT.AA_to_MP(3) / 100 * cat.MP_Total_Supply
            Case "LEU (g)" : v = cat.GIT.AA_to_MP(4) / 100 * cat.MP_Total_Supply
            Case "ILE (g)" : v = cat.GIT.AA_to_MP(5) / 100 * cat.MP_Total_Supply
            ' Two spellings of the label map to the same valine formula.
            Case "VAL (g)", "Val (g)" : v = cat.GIT.AA_to_MP(6) / 100 * cat.MP_Total_Supply
            Case "HIS (g)" : v = cat.GIT.AA_to_MP(7) / 100 * cat.MP_Total_Supply
            Case "PHE (g)" : v = cat.GIT.AA_to_MP(8) / 100 * cat.MP_Total_Supply
            Case "TRP (g)" : v = cat.GIT.AA_to_MP(9) / 100 * cat.MP_Total_Supply
            ' AshConc is used as a fraction, so it is multiplied by 100 to give a percentage.
            Case "Ash" : v = cat.GIT.AshConc * 100
            Case "Forage (%DM)" : v = cat.GIT.Total_Forage_Intake / cat.TotalDMFed * 100
            Case "ForageNDF (%NDF)"
                ' Forage NDF as a share of all NDF; for example 6 of 9 gives 66.7. The guard
                ' returns -999 when there is no NDF intake.
                If cat.GIT.Total_NDF_Intake > 0 Then v = cat.GIT.Total_ForageNDF_Intake / cat.GIT.Total_NDF_Intake * 100 Else v = -999

            ' Forage NDF intake relative to FBW, returning -999 when FBW is not positive.
            Case "ForageNDF (%BW)" : If cat.FBW > 0 Then v = cat.GIT.Total_ForageNDF_Intake / cat.FBW * 100 Else v = -999
            Case "NDF" : If cat.TotalDMFed > 0 Then v = cat.GIT.Total_NDF_Intake / cat.TotalDMFed * 100 Else v = -999
            Case "CP (%)" : If cat.TotalDMFed > 0 Then v = cat.GIT.Total_CP_Intake / cat.TotalDMFed * 100 Else v = -999
            Case "SP (%CP)" : If cat.GIT.Total_CP_Intake > 0 Then v = cat.GIT.Total_SP_Intake / cat.GIT.Total_CP_Intake * 100 Else v = -999
            ' This label uses the same soluble protein over crude protein formula as "SP (%CP)".
            Case "SP" : If cat.GIT.Total_CP_Intake > 0 Then v = cat.GIT.Total_SP_Intake / cat.GIT.Total_CP_Intake * 100 Else v = -999
            Case "Ca (%DM)" : v = cat.GIT.per_Ca_Total
            Case "P (%DM)" : v = cat.GIT.per_P_Total
            Case "K (%DM)" : v = cat.GIT.per_K_Total
            Case "Mg (%DM)" : v = cat.GIT.per_Mg_Total
            Case "S (%DM)" : v = cat.GIT.per_S_Total
            Case "Na (%DM)" : v = cat.GIT.per_Na_Total
            Case "Cl (%DM)" : v = cat.GIT.per_Cl_Total
            Case "Fe (ppm)" : v = cat.GIT.ppm_Fe_Total
            Case "Zn (ppm)" : v = cat.GIT.ppm_Zn_Total
            Case "Co (ppm)" : v = cat.GIT.ppm_Co_Total
            Case "I (ppm)" : v = cat.GIT.ppm_I_Total
            Case "Mn (ppm)" : v = cat.GIT.ppm_Mn_Total
            Case "Se (ppm)" : v = cat.GIT.ppm_Se_Total
            Case "Cu (ppm)" : v = cat.GIT.ppm_Cu_Total
            ' These vitamin concentrations pass through DisplayPerWeight, so the row's bounds are
            ' expected in the displayed per-weight unit.
            Case "Vit-A" : v = DisplayPerWeight(cat.GIT.KIU_kg_VitA_Total)
            Case "Vit-D" : v = DisplayPerWeight(cat.GIT.KIU_kg_VitD_Total)
            Case "Vit-E" : v = DisplayPerWeight(cat.GIT.IU_kg_VitE_Total)
            Case "Ca (g)" : v = cat.GIT.Ca_Total
            Case "P (g)" : v = cat.GIT.P_Total
            Case "K (g)" : v = cat.GIT.K_Total
            Case "Mg (g)" : v = cat.GIT.Mg_Total
            Case "S (g)" : v = cat.GIT.S_Total
            Case "Na (g)" : v = cat.GIT.Na_Total
            Case "Cl (g)" : v = cat.GIT.Cl_Total
            Case "Fe (mg)" : v = cat.GIT.Fe_Total
            Case "Zn (mg)" : v = cat.GIT.Zn_Total
            Case "Co (mg)" : v = cat.GIT.Co_Total
            Case "I (mg)" : v = cat.GIT.I_Total
            Case "Mn (mg)" : v = cat.GIT.Mn_Total
            Case "Se (mg)" : v = cat.GIT.Se_Total
            Case "Cu (mg)" : v = cat.GIT.Cu_Total
            ' A per-kg concentration multiplied by fed dry matter gives the daily total; for
            ' example 5 * 20 = 100.
            Case "Vit-A (KIU)" : v = cat.GIT.KIU_kg_VitA_Total * cat.TotalDMFed
            Case "Vit-D (KIU)" : v = cat.GIT.KIU_kg_VitD_Total * cat.TotalDMFed
            Case "Vit-E (IU)" : v = cat.GIT.IU_kg_VitE_Total * cat.TotalDMFed
            Case "Biotin (ppm)" : v = cat.GIT.Biotin_DietConc
            Case "Niacin (%DM)" : v = cat.GIT.per_Niacin_Total
            Case "Chromium (ppm)" : v = cat.GIT.Chromium_DietConc
            Case "Choline (ppm)" : v = cat.GIT.Choline_DietConc
            Case "Monensin (mg/day)" : v = cat.GIT.Monensin_Total
            Case "DCAD1 (meq/kg)" : v = cat.DCAD1
            Case "DCAD2 (meq/kg)" : v = cat.DCAD2
            Case "Org_Zn (%Zn)" : v = cat.GIT.per_Org_Zinc
            Case "Org_Se (%Se)" : v = cat.GIT.per_Org_Selenium
            Case "Org_Co (%Co)" : v = cat.GIT.per_Org_Cobalt
            Case "Org_Mn (%Mn)" : v = cat.GIT.per_Org_Manganese
            Case "Org_Cu (%Cu)" : v = cat.GIT.per_Org_Copper
            Case "Org_Chromium (%Chromium)" : v = cat.GIT.per_Org_Chromium
            ' The per_*_Req values are fractions of requirement, so 0.95 is shown as 95.
            Case "Ca (%Rqd)" : v = cat.per_Ca_Req * 100
            Case "P (%Rqd)" : v = cat.per_P_Req * 100
            Case "K (%Rqd)" : v = cat.per_K_Req * 100
            Case "Mg (%Rqd)" : v = cat.per_Mg_Req * 100
            Case "S (%Rqd)" : v = cat.per_S_Req * 100
            Case "Na (%Rqd)" : v = cat.per_Na_Req * 100
            Case "Cl (%Rqd)" : v = cat.per_Cl_Req * 100
            Case "Fe (%Rqd)" : v = cat.per_Fe_Req * 100
            Case "Zn (%Rqd)" : v = cat.per_Zn_Req * 100
            Case "Co (%Rqd)" : v = cat.per_Co_Req * 100
            Case "I (%Rqd)" : v = cat.per_I_Req * 100
            Case "Mn (%Rqd)" : v = cat.per_Mn_Req * 100
            Case "Se (%Rqd)" : v = cat.per_Se_Req * 100
            Case "Cu (%Rqd)" : v = cat.per_Cu_Req * 100
            Case "Vit-A (%Rqd)" : v = cat.per_VitA_Req * 100
            Case "Vit-D (%Rqd)" : v = cat.per_VitD_Req * 100
            Case "Vit-E (%Rqd)" : v = cat.per_VitE_Req * 100
            ' Fermentable carbohydrate is the sum of four rumen totals, RDCA4, RDCB1, RDCB2 and
            ' RDCB3, on the same 1000-scaled basis as NFC; each of the four rows after it reports
            ' one of those totals alone.
            Case "Ferm. CHO (%DM)" : v = (cat.GIT.Rumen.TotalRDCA4 + cat.GIT.Rumen.TotalRDCB1 + cat.GIT.Rumen.TotalRDCB2 + cat.GIT.Rumen.TotalRDCB3) / 1000 / cat.TotalDMFed * 100
            Case "Ferm. Fiber (%DM)" : v = cat.GIT.Rumen.TotalRDCB3 / 1000 / cat.TotalDMFed * 100
            Case "Ferm. Starch (%DM)" : v = cat.GIT.Rumen.TotalRDCB1 / 1000 / cat.TotalDMFed * 100
            Case "Ferm. Sugar (%DM)" : v = cat.GIT.Rumen.TotalRDCA4 / 1000 / cat.TotalDMFed * 100
            Case "Ferm. Sol. Fiber (%DM)" : v = cat.GIT.Rumen.TotalRDCB2 / 1000 / cat.TotalDMFed * 100
            Case "RUP (g)" : v = cat.GIT.Total_Inputted_RUP
            Case "Urea (g)" : v = cat.GIT.Urea_Total
            Case "Vegetable Fat (g)" : v = cat.GIT.Vegetable_Fat_Total
            Case "Animal Protein (g)" : v = cat.GIT.Animal_Protein_Total
            Case "Inputted NEg (Mcal)" : v = cat.GIT.Inputted_NEg_Total
            Case "Inputted NEm (Mcal)" : v = cat.GIT.Inputted_NEm_Total
            Case "Inputted TDN (g)" : v = cat.GIT.Inputted_TDN_Total
            Case "Salt (%DM)" : v = cat.GIT.per_Salt
            Case "Organic Fe (mg)" : v = cat.GIT.Organic_Fe_Total
            Case "Carotene (mg)" : v = cat.GIT.Carotene_Total
            Case "Beta Carotene (mg)" : v = cat.GIT.Beta_Carotene_Total
            Case "Thiamine (mg)" : v = cat.GIT.Thiamine_Total
            Case "Natural Vit E (IU)" : v = cat.GIT.Natural_Vit_E_Total
            Case "Molybdenum (mg)" : v = cat.GIT.Molybdenum_Total
            Case "Amprolium (mg)" : v = cat.GIT.Amprolium_Total
            Case "Bambermycin (mg)" : v = cat.GIT.Bambermycin_Total
            Case "Fenbendazole (mg)" : v = cat.GIT.Fenbendazole_Total
            Case "MGA (mg)" : v = cat.GIT.MGA_Total
            Case "Neomycin Base (mg)" : v = cat.GIT.Neomycin_Base_Total
            Case "Rabon (mg)" : v = cat.GIT.Rabon_Total
            Case "Rumatel (mg)" : v = cat.GIT.Rumatel_Total
            Case "Tylosin (mg)" : v = cat.GIT.Tylosin_Total
            Case "Tilmicosin (mg)" : v = cat.GIT.Tilmicosin_Total
            Case "EDDI (mg)" : v = cat.GIT.EDDI_Total
            Case "Altosid (mg)" : v = cat.GIT.Altosid_Total
            Case "Clarifly (mg)" : v = cat.GIT.Clarifly_Total
            Case "Zilpaterol (mg)" : v = cat.GIT.Zilpaterol_Total
            Case "Aflatoxin B1 (mg)" : v = cat.GIT.Aflatoxin_B1_Total
            Case "Aflatoxin B2 (mg)" : v = cat.GIT.Aflatoxin_B2_Total
            Case "Aflatoxin G1 (mg)" : v = cat.GIT.Aflatoxin_G1_Total
            Case "Aflatoxin G2 (mg)" : v = cat.GIT.Aflatoxin_G2_Total
            Case "Vomitoxin (mg)" : v = cat.GIT.Vomitoxin_Total
            Case "DON 3-Acetyl (mg)" : v = cat.GIT.DON_3_Acetyl_Total
            Case "DON 15-Acetyl (mg)" : v = cat.GIT.DON_15_Acetyl_Total
            Case "Zearalenone (mg)" : v = cat.GIT.Zearalenone_Total
            Case "Ochratoxin (mg)" : v = cat.GIT.Ochratoxin_Total
            Case "T2 (mg)" : v = cat.GIT.T2_Total
            Case "Fumonisin B1 (mg)" : v = cat.GIT.Fumonisin_B1_Total
            Case "Fumonisin B2 (mg)" : v = cat.GIT.Fumonisin_B2_Total
            Case "Fumonisin B3 (mg)" : v = cat.GIT.Fumonisin_B3_Total
            Case "Ergot (mg)" : v = cat.GIT.Ergot_Total
            Case "Slaframine (mg)" : v = cat.GIT.Slaframine_Total
            Case "Patulin (mg)" : v = cat.GIT.Patulin_Total
            Case "Mold (CFU)" : v = cat.GIT.Mold_Total
            Case "Citrinin (CFU)" : v = cat.GIT.Citrinin_Total
            Case "Inputted P Avail (g)" : v = cat.GIT.P_Avail_Inputted_Total
            Case "uNDF (g)" : v = cat.GIT.uNDF_Total
            Case "Gosypol (mg)" : v = cat.GIT.Gosypol_Total
            Case "DHA (g)" : v = cat.GIT.DHA_Total
            Case "EPA (g)" : v = cat.GIT.EPA_Total
            Case "C18:2 Intake (g)" : v = cat.GIT.Total_C18_2_Intake
            Case "C18:3 Intake (g)" : v = cat.GIT.Total_C18_3_Intake
            ' RUFAL is the sum of the C18:1 cis, C18:1 trans, C18:2 and C18:3 intakes.
            Case "RUFAL Intake (g)" : With cat.GIT : v = .Total_C18_1_Cis_Intake + .Total_C18_1_Trans_Intake + .Total_C18_2_Intake + .Total_C18_3_Intake : End With
            ' The same urea total as "Urea (g)", divided by 1000.
            Case "Urea (kg)" : v = cat.GIT.Urea_Total / 1000
            Case "RUP (%DM)" : v = cat.GIT.per_RUP_of_DM
            Case "RDP (%CP)" : v = cat.GIT.per_RDP_of_CP
            Case "RUP (%CP)" : v = cat.GIT.per_RUP_of_CP
            ' ForageNDFConc and Lignin_perDM_Conc are fractions, so each is multiplied by 100.
            Case "Forage NDF (%DM)" : v = cat.GIT.ForageNDFConc * 100
            Case "Lignin (%DM)" : v = cat.GIT.Lignin_perDM_Conc * 100
            Case "uNDF (%DM)" : v = cat.GIT.per_uNDF
            ' Each "Added" mineral has a share row (total over fed dry matter times 100) and a raw
            ' total row; for example 40 added over 20 fed gives 200.
            Case "Ca Added (%DM)" : v = cat.GIT.Ca_Added / cat.TotalDMFed * 100
            Case "Ca Added (g)" : v = cat.GIT.Ca_Added
            Case "P Added (%DM)" : v = cat.GIT.P_Added / cat.TotalDMFed * 100
            Case "P Added (g)" : v = cat.GIT.P_Added
            Case "K Added (%DM)" : v = cat.GIT.K_Added / cat.TotalDMFed * 100
            Case "K Added (g)" : v = cat.GIT.K_Added
            Case "Mg Added (%DM)" : v = cat.GIT.Mg_Added / cat.TotalDMFed * 100
            Case "Mg Added (g)" : v = cat.GIT.Mg_Added
            Case "S Added (%DM)" : v = cat.GIT.S_Added / cat.TotalDMFed * 100
            Case "S Added (g)" : v = cat.GIT.S_Added
            Case "Na Added (%DM)" : v = cat.GIT.Na_Added / cat.TotalDMFed * 100
            Case "Na Added (g)" : v = cat.GIT.Na_Added
            Case "Cl Added (%DM)" : v = cat.GIT.Cl_Added / cat.TotalDMFed * 100
            Case "Cl Added (g)" : v = cat.GIT.Cl_Added
            ' Trace mineral and vitamin "Added" rows divide the total by fed dry matter with no
            ' factor of 100, giving an amount per unit of dry matter; for example 500 over 20
            ' gives 25.
            Case "Fe Added (ppm)" : v = cat.GIT.Fe_Added / cat.TotalDMFed
            Case "Fe Added (mg)" : v = cat.GIT.Fe_Added
            Case "Zn Added (ppm)" : v = cat.GIT.Zn_Added / cat.TotalDMFed
            Case "Zn Added (mg)" : v = cat.GIT.Zn_Added
            Case "Co Added (ppm)" : v = cat.GIT.Co_Added / cat.TotalDMFed
            Case "Co Added (mg)" : v = cat.GIT.Co_Added
            Case "I Added (ppm)" : v = cat.GIT.I_Added / cat.TotalDMFed
            Case "I Added (mg)" : v = cat.GIT.I_Added
            Case "Mn Added (ppm)" : v = cat.GIT.Mn_Added / cat.TotalDMFed
            Case "Mn Added (mg)" : v = cat.GIT.Mn_Added
            Case "Se Added (ppm)" : v = cat.GIT.Se_Added / cat.TotalDMFed
            Case "Se Added (mg)" : v = cat.GIT.Se_Added
            Case "Cu Added (ppm)" : v = cat.GIT.Cu_Added / cat.TotalDMFed
            Case "Cu Added (mg)" : v = cat.GIT.Cu_Added
            Case "Vit-A Added (KIU/kg)" : v = cat.GIT.VitA_Added / cat.TotalDMFed
            Case "Vit-A Added (KIU)" : v = cat.GIT.VitA_Added
            Case "Vit-D Added (KIU/kg)" : v = cat.GIT.VitD_Added / cat.TotalDMFed
            Case "Vit-D Added (KIU)" : v = cat.GIT.VitD_Added
            Case "Vit-E Added (IU/kg)" : v = cat.GIT.VitE_Added / cat.TotalDMFed
            Case "Vit-E Added (KIU)" : v = cat.GIT.VitE_Added
            Case "Milk Urea (mg/dl)" : v = cat.Milk_Urea

            Case "aNDFom" : v = cat.GIT.Total_NDF_Intake

            Case "C16:0 Intake (g)" : v = cat.GIT.Total_C16_0_Intake
            ' Long-chain fatty acid intake is divided by fed dry matter scaled by 1000; for
            ' example 600 / (20 * 1000) * 100 = 3. Unlike the other guarded rows, this one gives 0
            ' rather than -999 when no dry matter is fed.
            Case "TFA (%DM)" : If cat.TotalDMFed > 0 Then v = cat.GIT.Total_LCFA_Intake / (cat.TotalDMFed * 1000) * 100 Else v = 0
            ' Sums undigested forage NDF over the ration's feeds. Only entries that are clsFeed
            ' and whose FeedType contains "Forage" count, and DMFed(i) is the dry matter fed for
            ' the feed at the same index.
            Case "Forage uNDF-30HR"
                With cat.Ration
                    Dim d As Single = 0
                    If .Feeds.Count > 0 Then
                        For i As Integer = 0 To .Feeds.Count - 1
                            If TypeOf .Feeds(i) Is clsFeed Then
                                If CType(.Feeds(i), clsFeed).FeedType.Contains("Forage") Then
                                    ' A forage with no positive 30-hour NDF digestibility stops
                                    ' the whole sum, so one unrated forage makes the row -999.
                                    If CType(.Feeds(i), clsFeed).dNDF_30HR > 0 Then
                                        ' For example, with dNDF_30HR 40, NDF 50 and DMFed 5, the
                                        ' result is (100 - 40) / 100 * 0.5 * 5 * 1000 = 1500.
                                        d += (100 - CType(.Feeds(i), clsFeed).dNDF_30HR) / 100 * (CType(.Feeds(i), clsFeed).NDF / 100) * .DMFed(i) * 1000
                                    Else
                                        ' These returns leave the function at once, so this row
                                        ' never reaches the L/H/G check. The number is converted
                                        ' to a String with no prefix.
                                        Return -999
                                    End If
                                End If
                            End If
                        Next
                        ' With feeds present but no forage among them, d stays 0 and "0" is
                        ' returned.
                        Return d
                    Else
                        Return -999
                    End If
                End With
            Case "Forage" : v = cat.GIT.Total_Forage_Intake
            ' Bacterial MP as a share of total MP, giving 0 rather than -999 when there is no MP.
            Case "Microbial MP (%MP)" : If cat.GIT.MP_Total > 0 Then v = cat.GIT.MP_Bact / cat.GIT.MP_Total * 100 Else v = 0
            ' An unrecognised name gets a value of 0 and bounds of 0 to 100, so it always comes
            ' out as "G0".
            Case Else : v = 0 : v1 = 0 : v2 = 100
        End Select

        ' A value is flagged only when it falls outside a bound by more than 0.01. For example,
        ' with a minimum of 10, a value of 9.995 gives "G9.995" and a value of 9.9 gives "L9.9".
        If v < v1 And (v1 - v > 0.01) Then
            ' The code letter is joined to v's default string form, so callers must strip the
            ' first character to get the number.
            tResult = "L" & v
        ElseIf v > v2 And (v - v2 > 0.01) Then
            tResult = "H" & v
        Else
            tResult = "G" & v
        End If
        Return tResult
    End Function
#End Region 'Functions

End Class

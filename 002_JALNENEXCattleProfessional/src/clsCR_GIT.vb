''' <summary>
''' Read-only snapshot of one ration's digestion and nutrient results, built once in the constructor
''' and never changed afterwards. Most fields are copied one-for-one from the GIT object. Only
''' perDM, Inputted_NEg, Inputted_NEm, Ferm_Starch_DM and the uNDF and forage-NDF ratios at the end
''' are worked out here. Every field is a Single and is copied by value, so later changes to the GIT
''' object do not reach an instance that has already been built.
''' </summary>
Public Class clsCR_GIT

#Region " Local Variables "

    ''' <summary>
    ''' Each field below backs one read-only property of the same name and is written only in the
    ''' constructor.
    ''' </summary>
    Private _TotalDMFed As Single
    ''' <summary>
    ''' Denominator of _perDM. It is read from GIT.Ration_TotalAsFed straight after the dry-matter
    ''' total. Only the test for a value above zero guards its use, so any positive as-fed total,
    ''' however small, is divided into the dry matter.
    ''' </summary>
    Private _TotalAsFed As Single
    ''' <summary>
    ''' Worked out in the constructor from dry matter and as-fed totals, not copied from GIT.
    ''' </summary>
    Private _perDM As Single
    ''' <summary>
    ''' This field starts the intake totals, which run down to _Total_NEl_3X_Intake. None of them is
    ''' used in any calculation in this class, so each reaches callers exactly as GIT held it when
    ''' the constructor ran.
    ''' </summary>
    Private _Total_CP_Intake As Single
    Private _Total_SP_Intake As Single
    Private _Total_CHO_Intake As Single
    Private _Total_NFC_Intake As Single
    ''' <summary>
    ''' The forage and concentrate intakes are read as two separate GIT members. This class never
    ''' adds them together or checks them against _TotalDMFed, so any mismatch between them comes
    ''' from GIT.
    ''' </summary>
    Private _Total_Forage_Intake As Single
    Private _Total_Conc_Intake As Single
    Private _Total_NDF_Intake As Single
    Private _Total_ADF_Intake As Single
    Private _Total_peNDF_Intake As Single
    ''' <summary>
    ''' Holds the same GIT.Total_ForageNDF_Intake value that becomes the numerator of
    ''' _Forage_NDF_per_DM and _Forage_NDF_per_BW. The constructor reads that member from GIT again
    ''' for each ratio rather than reusing this field.
    ''' </summary>
    Private _Total_ForageNDF_Intake As Single
    Private _Total_ForageADF_Intake As Single
    Private _Total_NDIP_Intake As Single
    Private _Total_ADIP_Intake As Single
    Private _Total_EE_Intake As Single
    Private _Total_Ash_Intake As Single
    Private _Total_Lignin_Intake As Single
    ''' <summary>
    ''' Copied as a separate GIT member. It is not derived here from _Total_Lignin_Intake and
    ''' _TotalDMFed, so it is not recomputed if those values are compared by hand.
    ''' </summary>
    Private _Total_Lignin_perDM_Intake As Single
    Private _Total_Lactic_Intake As Single
    Private _Total_SilAcid_Intake As Single
    Private _Total_OtherOAs_Intake As Single
    Private _Total_Sugar_Intake As Single
    Private _Total_Starch_Intake As Single
    Private _Total_SolFiber_Intake As Single
    ''' <summary>
    ''' The eight carbohydrate fraction intakes, A1 to C, are each copied from the matching GIT
    ''' member. Nothing here checks that they sum to _Total_CHO_Intake, so a caller that needs that
    ''' identity must test it itself.
    ''' </summary>
    Private _Total_CHO_A1_Intake As Single
    Private _Total_CHO_A2_Intake As Single
    Private _Total_CHO_A3_Intake As Single
    Private _Total_CHO_A4_Intake As Single
    Private _Total_CHO_B1_Intake As Single
    Private _Total_CHO_B2_Intake As Single
    Private _Total_CHO_B3_Intake As Single
    Private _Total_CHO_C_Intake As Single
    ''' <summary>
    ''' The five protein fraction intakes, A to C, are copied one by one. No check ties their sum to
    ''' _Total_CP_Intake.
    ''' </summary>
    Private _Total_Prot_A_Intake As Single
    Private _Total_Prot_B1_Intake As Single
    Private _Total_Prot_B2_Intake As Single
    Private _Total_Prot_B3_Intake As Single
    Private _Total_Prot_C_Intake As Single
    ''' <summary>
    ''' The individual fatty acid intakes run from here to _Total_C18_4_Intake and are copied one by
    ''' one. _Total_IntTFA is read from GIT as its own member, not summed from these fields in this
    ''' class.
    ''' </summary>
    Private _Total_C12_0_Intake As Single
    Private _Total_C14_0_Intake As Single
    Private _Total_C16_0_Intake As Single
    Private _Total_C16_1_Intake As Single
    Private _Total_C18_0_Intake As Single
    Private _Total_C18_1_Trans_Intake As Single
    Private _Total_C18_1_Cis_Intake As Single
    Private _Total_C18_2_Intake As Single
    Private _Total_C18_3_Intake As Single
    Private _Total_C18_4_Intake As Single
    Private _Total_OtherLipid_Intake As Single
    ''' <summary>
    ''' This field backs Total_IntTFA. Its GIT source breaks the _Intake naming pattern, so a search
    ''' by suffix will miss it.
    ''' </summary>
    Private _Total_IntTFA As Single
    Private _Total_LCFA_Intake As Single
    Private _Total_Glycerol_Intake As Single
    Private _Total_Pigment_Intake As Single
    Private _Total_NEl_3X_Intake As Single
    ''' <summary>
    ''' Diet concentrations start here and run to _NEl_3X_Conc. Each is GIT's own concentration
    ''' value; none is divided by _TotalDMFed in this class.
    ''' </summary>
    Private _peNDFConc As Single
    Private _ForageConc As Single
    Private _ConcConc As Single
    Private _DietCPConc As Single
    Private _DietSPConc As Single
    ''' <summary>
    ''' Copied from GIT rather than worked out here from _DietSPConc and _DietCPConc. If the three
    ''' ever disagree, the difference comes from GIT.
    ''' </summary>
    Private _per_SP_of_CP As Single
    Private _DietEEConc As Single
    Private _DietNFCConc As Single
    Private _ADFConc As Single
    Private _NDFConc As Single
    Private _ForageNDFConc As Single
    Private _ForageADFConc As Single
    Private _per_Forage_of_NDF As Single
    ''' <summary>
    ''' Copied from GIT. It does not use the FBW argument and has no -999 marker, unlike
    ''' _Forage_NDF_per_BW near the end of the field list, which divides by FBW in the constructor.
    ''' </summary>
    Private _per_Forage_of_BW As Single
    Private _LigninConc As Single
    Private _Lignin_perDM_Conc As Single
    Private _LacticConc As Single
    Private _SilAcidConc As Single
    Private _OtherOAsConc As Single
    Private _SugarConc As Single
    Private _StarchConc As Single
    Private _SolFiberConc As Single
    Private _LCFAConc As Single
    Private _AshConc As Single
    Private _CHO_A1_Conc As Single
    Private _CHO_A2_Conc As Single
    Private _CHO_A3_Conc As Single
    Private _CHO_A4_Conc As Single
    Private _CHO_B1_Conc As Single
    Private _CHO_B2_Conc As Single
    Private _CHO_B3_Conc As Single
    Private _CHO_C_Conc As Single
    Private _Prot_A_Conc As Single
    Private _Prot_B1_Conc As Single
    Private _Prot_B2_Conc As Single
    Private _Prot_B3_Conc As Single
    Private _Prot_C_Conc As Single
    Private _NEl_3X_Conc As Single
    ''' <summary>
    ''' The digestion balance values start here and run to _perTotalAppTDN. Intake, fecal and
    ''' difference values for protein, carbohydrate and fat are each taken from GIT, and none is
    ''' formed here by subtraction.
    ''' </summary>
    Private _ProteinIntake As Single
    Private _CHOIntake As Single
    Private _Fat_Intake As Single
    Private _FecalProtein As Single
    Private _FecalCHO As Single
    Private _FecalFat As Single
    ''' <summary>
    ''' Taken from GIT.ProteinDiff. It is not recomputed as _ProteinIntake minus _FecalProtein, so
    ''' the stored value is whatever GIT produced.
    ''' </summary>
    Private _ProteinDiff As Single
    Private _CHODiff As Single
    Private _FatDiff As Single
    ''' <summary>
    ''' A separate GIT member from _FatDiff. Both are kept so that callers can read the raw
    ''' difference and the adjusted one side by side.
    ''' </summary>
    Private _AdjustedFatDiff As Single
    Private _TotalAppTDN As Single
    Private _perTotalAppTDN As Single
    ''' <summary>
    ''' The digestible energy concentrations for protein, carbohydrate and fatty acid, together with
    ''' the total and the total without the fat model, are each a direct copy. No sum is formed in
    ''' this class.
    ''' </summary>
    Private _Protein_DE_Conc As Single
    Private _CHO_DE_Conc As Single
    Private _FA_DE_Conc As Single
    Private _Total_DE_Conc As Single
    Private _Total_DE_wo_FatModel As Single
    ''' <summary>
    ''' The energy results come in pairs of a value and its _Conc partner, for lactating cows and
    ''' for other cattle, across ME, NEl, NEg and NEm. Each of the sixteen fields comes from the GIT
    ''' member with the same name.
    ''' </summary>
    Private _ME_LactCows As Single
    Private _ME_LactCows_Conc As Single
    Private _ME_Other As Single
    Private _ME_Other_Conc As Single
    Private _NEl_LactCows As Single
    Private _NEl_LactCows_Conc As Single
    Private _NEl_Other As Single
    Private _NEl_Other_Conc As Single
    Private _NEg_LactCows As Single
    Private _NEg_LactCows_Conc As Single
    Private _NEg_Other As Single
    Private _NEg_Other_Conc As Single
    Private _NEm_LactCows As Single
    Private _NEm_LactCows_Conc As Single
    Private _NEm_Other As Single
    Private _NEm_Other_Conc As Single
    ''' <summary>
    ''' The energy totals. _Total_NEg and _Total_NEm stay as totals from GIT, while _Inputted_NEg
    ''' and _Inputted_NEm below are turned into per-unit-dry-matter values by the constructor.
    ''' </summary>
    Private _Total_ME As Single
    Private _Total_NEl As Single
    Private _Total_NEg As Single
    Private _Total_NEm As Single
    ''' <summary>
    ''' Per unit of dry matter. The constructor divides the GIT totals by dry matter fed.
    ''' </summary>
    Private _Inputted_NEg As Single
    ''' <summary>
    ''' Set in the same If block as _Inputted_NEg. Both are 0 together when dry matter fed is not
    ''' above zero, and both are divided by the same _TotalDMFed otherwise.
    ''' </summary>
    Private _Inputted_NEm As Single
    ''' <summary>
    ''' The general energy concentrations are copied from GIT after the Inputted fields are set.
    ''' They do not depend on _Inputted_NEg or _Inputted_NEm.
    ''' </summary>
    Private _ME_Conc As Single
    Private _NEl_Conc As Single
    Private _NEg_Conc As Single
    Private _NEm_Conc As Single
    ''' <summary>
    ''' The rumen-undegraded and rumen-degraded protein shares of CP and DM come straight from GIT.
    ''' This class does not check that the RUP and RDP shares of CP add up to 100.
    ''' </summary>
    Private _per_RUP_of_CP As Single
    Private _per_RUP_of_DM As Single
    Private _per_RDP_of_CP As Single
    Private _per_RDP_of_DM As Single
    Private _Total_RUP As Single
    Private _Total_RDP As Single
    ''' <summary>
    ''' The MP values for feed, bacteria and total, and their percent shares, are copied without a
    ''' check that feed plus bacteria equals the total.
    ''' </summary>
    Private _MP_Feed As Single
    Private _MP_Bact As Single
    Private _MP_Total As Single
    Private _per_MP_Feed As Single
    Private _per_MP_Bact As Single
    ''' <summary>
    ''' Both water intake figures are copied. Neither is combined here with _TotalAsFed or _perDM.
    ''' </summary>
    Private _Predicted_Free_Water_Intake As Single
    Private _Total_Water_Intake As Single
    ''' <summary>
    ''' Eleven water-source minerals are held here, in the order Cl, S, Ca, Mg, Na, K, Fe, Zn, Cu,
    ''' Mn, Mo. This order differs from the diet mineral blocks further down, so fields must be
    ''' paired by name, not by position.
    ''' </summary>
    Private _WaterSource_Cl As Single
    Private _WaterSource_S As Single
    Private _WaterSource_Ca As Single
    Private _WaterSource_Mg As Single
    Private _WaterSource_Na As Single
    Private _WaterSource_K As Single
    Private _WaterSource_Fe As Single
    Private _WaterSource_Zn As Single
    Private _WaterSource_Cu As Single
    Private _WaterSource_Mn As Single
    Private _WaterSource_Mo As Single
    ''' <summary>
    ''' Availability counterparts of the eleven water-source minerals above, in the same order. Each
    ''' is a separate GIT member, not a fraction applied in this class.
    ''' </summary>
    Private _WaterSource_Cl_Avail As Single
    Private _WaterSource_S_Avail As Single
    Private _WaterSource_Ca_Avail As Single
    Private _WaterSource_Mg_Avail As Single
    Private _WaterSource_Na_Avail As Single
    Private _WaterSource_K_Avail As Single
    Private _WaterSource_Fe_Avail As Single
    Private _WaterSource_Zn_Avail As Single
    Private _WaterSource_Cu_Avail As Single
    Private _WaterSource_Mn_Avail As Single
    Private _WaterSource_Mo_Avail As Single
    ''' <summary>
    ''' This block starts four parallel mineral and vitamin blocks: diet, added, total and
    ''' available. Each holds the same seventeen items in the order Ca, P, Mg, K, S, Na, Cl, Fe, Zn,
    ''' Cu, Mn, Se, Co, I, VitA, VitD, VitE. Mo is not in them; it appears as _Molybdenum_Total.
    ''' </summary>
    Private _Ca_Diet_Total As Single
    Private _P_Diet_Total As Single
    Private _Mg_Diet_Total As Single
    Private _K_Diet_Total As Single
    Private _S_Diet_Total As Single
    Private _Na_Diet_Total As Single
    Private _Cl_Diet_Total As Single
    Private _Fe_Diet_Total As Single
    Private _Zn_Diet_Total As Single
    Private _Cu_Diet_Total As Single
    Private _Mn_Diet_Total As Single
    Private _Se_Diet_Total As Single
    Private _Co_Diet_Total As Single
    Private _I_Diet_Total As Single
    Private _VitA_Diet_Total As Single
    Private _VitD_Diet_Total As Single
    Private _VitE_Diet_Total As Single
    ''' <summary>
    ''' The added amounts for the same seventeen items. Nothing here adds _Ca_Diet_Total and
    ''' _Ca_Added to form _Ca_Total; that total comes from GIT as well.
    ''' </summary>
    Private _Ca_Added As Single
    Private _P_Added As Single
    Private _Mg_Added As Single
    Private _K_Added As Single
    Private _S_Added As Single
    Private _Na_Added As Single
    Private _Cl_Added As Single
    Private _Fe_Added As Single
    Private _Zn_Added As Single
    Private _Cu_Added As Single
    Private _Mn_Added As Single
    Private _Se_Added As Single
    Private _Co_Added As Single
    Private _I_Added As Single
    Private _VitA_Added As Single
    Private _VitD_Added As Single
    Private _VitE_Added As Single
    ''' <summary>
    ''' The total amounts for the seventeen items. Each is read from its GIT member rather than
    ''' summed from the diet and added fields above.
    ''' </summary>
    Private _Ca_Total As Single
    Private _P_Total As Single
    Private _Mg_Total As Single
    Private _K_Total As Single
    Private _S_Total As Single
    Private _Na_Total As Single
    Private _Cl_Total As Single
    Private _Fe_Total As Single
    Private _Zn_Total As Single
    Private _Cu_Total As Single
    Private _Mn_Total As Single
    Private _Se_Total As Single
    Private _Co_Total As Single
    Private _I_Total As Single
    Private _VitA_Total As Single
    Private _VitD_Total As Single
    Private _VitE_Total As Single
    ''' <summary>
    ''' Percent values for the seven macrominerals, ppm for the seven trace minerals, and KIU or IU
    ''' per kg for the three vitamins. They come from GIT rather than from dividing the totals above
    ''' by _TotalDMFed, so they follow GIT's own basis.
    ''' </summary>
    Private _per_Ca_Total As Single
    Private _per_P_Total As Single
    Private _per_Mg_Total As Single
    Private _per_K_Total As Single
    Private _per_S_Total As Single
    Private _per_Na_Total As Single
    Private _per_Cl_Total As Single
    Private _ppm_Fe_Total As Single
    Private _ppm_Zn_Total As Single
    Private _ppm_Cu_Total As Single
    Private _ppm_Mn_Total As Single
    Private _ppm_Se_Total As Single
    Private _ppm_Co_Total As Single
    Private _ppm_I_Total As Single
    Private _KIU_kg_VitA_Total As Single
    Private _KIU_kg_VitD_Total As Single
    Private _IU_kg_VitE_Total As Single
    ''' <summary>
    ''' The available amounts for the seventeen items, in the same order as the total block.
    ''' </summary>
    Private _Ca_Total_Avail As Single
    Private _P_Total_Avail As Single
    Private _Mg_Total_Avail As Single
    Private _K_Total_Avail As Single
    Private _S_Total_Avail As Single
    Private _Na_Total_Avail As Single
    Private _Cl_Total_Avail As Single
    Private _Fe_Total_Avail As Single
    Private _Zn_Total_Avail As Single
    Private _Cu_Total_Avail As Single
    Private _Mn_Total_Avail As Single
    Private _Se_Total_Avail As Single
    Private _Co_Total_Avail As Single
    Private _I_Total_Avail As Single
    Private _VitA_Total_Avail As Single
    Private _VitD_Total_Avail As Single
    Private _VitE_Total_Avail As Single
    ''' <summary>
    ''' The available concentrations use the same percent, ppm and per-kg split as the total
    ''' concentrations above, again taken as GIT gives them.
    ''' </summary>
    Private _per_Ca_Total_Avail As Single
    Private _per_P_Total_Avail As Single
    Private _per_Mg_Total_Avail As Single
    Private _per_K_Total_Avail As Single
    Private _per_S_Total_Avail As Single
    Private _per_Na_Total_Avail As Single
    Private _per_Cl_Total_Avail As Single
    Private _ppm_Fe_Total_Avail As Single
    Private _ppm_Zn_Total_Avail As Single
    Private _ppm_Cu_Total_Avail As Single
    Private _ppm_Mn_Total_Avail As Single
    Private _ppm_Se_Total_Avail As Single
    Private _ppm_Co_Total_Avail As Single
    Private _ppm_I_Total_Avail As Single
    Private _KIU_kg_VitA_Total_Avail As Single
    Private _KIU_kg_VitD_Total_Avail As Single
    Private _IU_kg_VitE_Total_Avail As Single
    ''' <summary>
    ''' The first additive list has fourteen totals, from monensin to flavor. The fourteen DietConc
    ''' fields that follow hold the same items in the same order.
    ''' </summary>
    Private _Monensin_Total As Single
    Private _Lasalocid_Total As Single
    Private _Decoquinate_Total As Single
    Private _Yeast_Total As Single
    Private _Beta_Agonist_Total As Single
    Private _Virginiamycin_Total As Single
    Private _Aureomycin_Total As Single
    Private _Chlortetracycline_Total As Single
    Private _Oxytetracycline_Total As Single
    Private _Salinomycin_Total As Single
    Private _Zinc_Bacitracin_Total As Single
    Private _Enzymes_Total As Single
    Private _Toxin_Binders_Total As Single
    Private _Flavor_Total As Single
    ''' <summary>
    ''' Diet concentrations for the fourteen additives listed just above. Each is a separate GIT
    ''' member; none is divided here from its _Total partner.
    ''' </summary>
    Private _Monensin_DietConc As Single
    Private _Lasalocid_DietConc As Single
    Private _Decoquinate_DietConc As Single
    Private _Yeast_DietConc As Single
    Private _Beta_Agonist_DietConc As Single
    Private _Virginiamycin_DietConc As Single
    Private _Aureomycin_DietConc As Single
    Private _Chlortetracycline_DietConc As Single
    Private _Oxytetracycline_DietConc As Single
    Private _Salinomycin_DietConc As Single
    Private _Zinc_Bacitracin_DietConc As Single
    Private _Enzymes_DietConc As Single
    Private _Toxin_Binders_DietConc As Single
    Private _Flavor_DietConc As Single
    ''' <summary>
    ''' The second additive list has thirteen totals, from amprolium to zilpaterol. It is followed
    ''' by thirteen matching DietConc fields in the same order.
    ''' </summary>
    Private _Amprolium_Total As Single
    Private _Bambermycin_Total As Single
    Private _Fenbendazole_Total As Single
    Private _MGA_Total As Single
    Private _Neomycin_Base_Total As Single
    Private _Rabon_Total As Single
    Private _Rumatel_Total As Single
    Private _Tylosin_Total As Single
    Private _Tilmicosin_Total As Single
    Private _EDDI_Total As Single
    Private _Altosid_Total As Single
    Private _Clarifly_Total As Single
    Private _Zilpaterol_Total As Single
    ''' <summary>
    ''' Diet concentrations for the thirteen items in the second additive list, each copied from GIT
    ''' on its own.
    ''' </summary>
    Private _Amprolium_DietConc As Single
    Private _Bambermycin_DietConc As Single
    Private _Fenbendazole_DietConc As Single
    Private _MGA_DietConc As Single
    Private _Neomycin_Base_DietConc As Single
    Private _Rabon_DietConc As Single
    Private _Rumatel_DietConc As Single
    Private _Tylosin_DietConc As Single
    Private _Tilmicosin_DietConc As Single
    Private _EDDI_DietConc As Single
    Private _Altosid_DietConc As Single
    Private _Clarifly_DietConc As Single
    Private _Zilpaterol_DietConc As Single
    ''' <summary>
    ''' Added amounts exist only for niacin, biotin, choline and chromium. The organic minerals and
    ''' other extras below have totals and percents but no _Added field.
    ''' </summary>
    Private _Niacin_Added As Single
    Private _Biotin_Added As Single
    Private _Choline_Added As Single
    Private _Chromium_Added As Single
    ''' <summary>
    ''' Totals for the four items with added amounts, followed by the organic mineral, salt,
    ''' carotene, thiamine, natural vitamin E and molybdenum totals, all read from GIT.
    ''' </summary>
    Private _Niacin_Total As Single
    Private _Biotin_Total As Single
    Private _Choline_Total As Single
    Private _Chromium_Total As Single
    Private _Org_Chromium_Total As Single
    Private _Org_Zinc_Total As Single
    Private _Org_Copper_Total As Single
    Private _Org_Manganese_Total As Single
    Private _Org_Selenium_Total As Single
    Private _Org_Cobalt_Total As Single
    Private _Salt_Total As Single
    Private _Organic_Fe_Total As Single
    Private _Carotene_Total As Single
    Private _Beta_Carotene_Total As Single
    Private _Thiamine_Total As Single
    Private _Natural_Vit_E_Total As Single
    Private _Molybdenum_Total As Single
    ''' <summary>
    ''' Niacin's concentration sits here as a percent field. Biotin, choline and chromium have
    ''' DietConc fields instead, so code that loops over these vitamins must treat niacin
    ''' separately.
    ''' </summary>
    Private _per_Niacin_Total As Single
    Private _Biotin_DietConc As Single
    Private _Choline_DietConc As Single
    Private _Chromium_DietConc As Single
    ''' <summary>
    ''' The percent values for the organic minerals and other extras line up by name with the _Total
    ''' fields above. They are copied, not derived from those totals.
    ''' </summary>
    Private _per_Org_Chromium As Single
    Private _per_Org_Zinc As Single
    Private _per_Org_Copper As Single
    Private _per_Org_Manganese As Single
    Private _per_Org_Selenium As Single
    Private _per_Org_Cobalt As Single
    Private _per_Salt As Single
    Private _per_Organic_Fe As Single
    Private _per_Carotene As Single
    Private _per_Beta_Carotene As Single
    Private _per_Thiamine As Single
    Private _per_Natural_Vit_E As Single
    Private _per_Molybdenum As Single
    ''' <summary>
    ''' Worked out in the constructor. The ratio fields here use -999 as the can't-compute marker,
    ''' except uNDF_per_DM, which uses 0.
    ''' </summary>
    Private _uNDF_g As Single
    ''' <summary>
    ''' Shares its numerator, GIT.uNDF_Total, with _uNDF_g and _uNDF_per_BW. This field divides it
    ''' by 1000 and by dry matter fed.
    ''' </summary>
    Private _uNDF_per_DM As Single
    ''' <summary>
    ''' Divides the same uNDF total by 1000 and by the FBW argument. It is the only uNDF field that
    ''' depends on a constructor argument other than GIT.
    ''' </summary>
    Private _uNDF_per_BW As Single
    ''' <summary>
    ''' Its numerator is GIT.Total_ForageNDF_Intake with no division by 1000, unlike the uNDF
    ''' ratios. The two families therefore expect different input scales.
    ''' </summary>
    Private _Forage_NDF_per_DM As Single
    ''' <summary>
    ''' Uses the same numerator as _Forage_NDF_per_DM but divides by FBW, so it shares the -999
    ''' marker rule of _uNDF_per_BW.
    ''' </summary>
    Private _Forage_NDF_per_BW As Single
    ''' <summary>
    ''' Summed over forage feeds in the ration, not copied from GIT.
    ''' </summary>
    Private _Forage_uNDF_30HR As Single
    ''' <summary>
    ''' Percent of dry matter, worked out from the GIT rumen totals in the constructor.
    ''' </summary>
    Private _Ferm_Starch_DM As Single

#End Region

#Region " Public Properties "

    ''' <summary>
    ''' All properties are plain getters over fields fixed at construction, so reading them has no
    ''' side effects and repeated reads return the same value.
    ''' </summary>
    Public ReadOnly Property TotalDMFed() As Single
        Get
            ' This value is the divisor for perDM, Inputted_NEg, Inputted_NEm, Ferm_Starch_DM,
            ' uNDF_per_DM and Forage_NDF_per_DM. Those fields all depend on what it held at
            ' construction.
            Return _TotalDMFed
        End Get
    End Property
    Public ReadOnly Property TotalAsFed() As Single
        Get
            ' The only reader of this value inside the class is the perDM calculation.
            Return _TotalAsFed
        End Get
    End Property
    ''' <summary>
    ''' 0 when the as-fed total is not positive.
    ''' </summary>
    Public ReadOnly Property perDM() As Single
        Get
            ' A negative dry-matter total with a positive as-fed total passes the test in the
            ' constructor and gives a negative percent. A NaN as-fed total fails the > 0 test and
            ' gives 0.
            Return _perDM
        End Get
    End Property
    ''' <summary>
    ''' This getter and the ones that follow down to NEl_3X_Conc return GIT values unchanged. A
    ''' caller that wants a different unit has to convert after reading.
    ''' </summary>
    Public ReadOnly Property Total_CP_Intake() As Single
        Get
            Return _Total_CP_Intake
        End Get
    End Property
    Public ReadOnly Property Total_SP_Intake() As Single
        Get
            Return _Total_SP_Intake
        End Get
    End Property
    Public ReadOnly Property Total_CHO_Intake() As Single
        Get
            Return _Total_CHO_Intake
        End Get
    End Property
    Public ReadOnly Property Total_NFC_Intake() As Single
        Get
            Return _Total_NFC_Intake
        End Get
    End Property
    Public ReadOnly Property Total_Forage_Intake() As Single
        Get
            Return _Total_Forage_Intake
        End Get
    End Property
    Public ReadOnly Property Total_Conc_Intake() As Single
        Get
            Return _Total_Conc_Intake
        End Get
    End Property
    Public ReadOnly Property Total_NDF_Intake() As Single
        Get
            Return _Total_NDF_Intake
        End Get
    End Property
    Public ReadOnly Property Total_ADF_Intake() As Single
        Get
            Return _Total_ADF_Intake
        End Get
    End Property
    Public ReadOnly Property Total_peNDF_Intake() As Single
        Get
            Return _Total_peNDF_Intake
        End Get
    End Property
    ''' <summary>
    ''' Returns the same GIT value that is the numerator of Forage_NDF_per_DM and Forage_NDF_per_BW.
    ''' Dividing it by TotalDMFed and multiplying by 100 reproduces Forage_NDF_per_DM whenever
    ''' TotalDMFed is above zero.
    ''' </summary>
    Public ReadOnly Property Total_ForageNDF_Intake() As Single
        Get
            Return _Total_ForageNDF_Intake
        End Get
    End Property
    Public ReadOnly Property Total_ForageADF_Intake() As Single
        Get
            Return _Total_ForageADF_Intake
        End Get
    End Property
    Public ReadOnly Property Total_NDIP_Intake() As Single
        Get
            Return _Total_NDIP_Intake
        End Get
    End Property
    Public ReadOnly Property Total_ADIP_Intake() As Single
        Get
            Return _Total_ADIP_Intake
        End Get
    End Property
    Public ReadOnly Property Total_EE_Intake() As Single
        Get
            Return _Total_EE_Intake
        End Get
    End Property
    Public ReadOnly Property Total_Ash_Intake() As Single
        Get
            Return _Total_Ash_Intake
        End Get
    End Property
    Public ReadOnly Property Total_Lignin_Intake() As Single
        Get
            Return _Total_Lignin_Intake
        End Get
    End Property
    Public ReadOnly Property Total_Lignin_perDM_Intake() As Single
        Get
            Return _Total_Lignin_perDM_Intake
        End Get
    End Property
    Public ReadOnly Property Total_Lactic_Intake() As Single
        Get
            Return _Total_Lactic_Intake
        End Get
    End Property
    Public ReadOnly Property Total_SilAcid_Intake() As Single
        Get
            Return _Total_SilAcid_Intake
        End Get
    End Property
    Public ReadOnly Property Total_OtherOAs_Intake() As Single
        Get
            Return _Total_OtherOAs_Intake
        End Get
    End Property
    Public ReadOnly Property Total_Sugar_Intake() As Single
        Get
            Return _Total_Sugar_Intake
        End Get
    End Property
    Public ReadOnly Property Total_Starch_Intake() As Single
        Get
            Return _Total_Starch_Intake
        End Get
    End Property
    Public ReadOnly Property Total_SolFiber_Intake() As Single
        Get
            Return _Total_SolFiber_Intake
        End Get
    End Property
    Public ReadOnly Property Total_CHO_A1_Intake() As Single
        Get
            Return _Total_CHO_A1_Intake
        End Get
    End Property
    Public ReadOnly Property Total_CHO_A2_Intake() As Single
        Get
            Return _Total_CHO_A2_Intake
        End Get
    End Property
    Public ReadOnly Property Total_CHO_A3_Intake() As Single
        Get
            Return _Total_CHO_A3_Intake
        End Get
    End Property
    Public ReadOnly Property Total_CHO_A4_Intake() As Single
        Get
            Return _Total_CHO_A4_Intake
        End Get
    End Property
    Public ReadOnly Property Total_CHO_B1_Intake() As Single
        Get
            Return _Total_CHO_B1_Intake
        End Get
    End Property
    Public ReadOnly Property Total_CHO_B2_Intake() As Single
        Get
            Return _Total_CHO_B2_Intake
        End Get
    End Property
    Public ReadOnly Property Total_CHO_B3_Intake() As Single
        Get
            Return _Total_CHO_B3_Intake
        End Get
    End Property
    Public ReadOnly Property Total_CHO_C_Intake() As Single
        Get
            Return _Total_CHO_C_Intake
        End Get
    End Property
    Public ReadOnly Property Total_Prot_A_Intake() As Single
        Get
            Return _Total_Prot_A_Intake
        End Get
    End Property
    Public ReadOnly Property Total_Prot_B1_Intake() As Single
        Get
            Return _Total_Prot_B1_Intake
        End Get
    End Property
    Public ReadOnly Property Total_Prot_B2_Intake() As Single
        Get
            Return _Total_Prot_B2_Intake
        End Get
    End Property
    Public ReadOnly Property Total_Prot_B3_Intake() As Single
        Get
            Return _Total_Prot_B3_Intake
        End Get
    End Property
    Public ReadOnly Property Total_Prot_C_Intake() As Single
        Get
            Return _Total_Prot_C_Intake
        End Get
    End Property
    Public ReadOnly Property Total_C12_0_Intake() As Single
        Get
            Return _Total_C12_0_Intake
        End Get
    End Property
    Public ReadOnly Property Total_C14_0_Intake() As Single
        Get
            Return _Total_C14_0_Intake
        End Get
    End Property
    Public ReadOnly Property Total_C16_0_Intake() As Single
        Get
            Return _Total_C16_0_Intake
        End Get
    End Property
    Public ReadOnly Property Total_C16_1_Intake() As Single
        Get
            Return _Total_C16_1_Intake
        End Get
    End Property
    Public ReadOnly Property Total_C18_0_Intake() As Single
        Get
            Return _Total_C18_0_Intake
        End Get
    End Property
    Public ReadOnly Property Total_C18_1_Trans_Intake() As Single
        Get
            Return _Total_C18_1_Trans_Intake
        End Get
    End Property
    Public ReadOnly Property Total_C18_1_Cis_Intake() As Single
        Get
            Return _Total_C18_1_Cis_Intake
        End Get
    End Property
    Public ReadOnly Property Total_C18_2_Intake() As Single
        Get
            Return _Total_C18_2_Intake
        End Get
    End Property
    Public ReadOnly Property Total_C18_3_Intake() As Single
        Get
            Return _Total_C18_3_Intake
        End Get
    End Property
    Public ReadOnly Property Total_C18_4_Intake() As Single
        Get
            Return _Total_C18_4_Intake
        End Get
    End Property
    Public ReadOnly Property Total_OtherLipid_Intake() As Single
        Get
            Return _Total_OtherLipid_Intake
        End Get
    End Property
    ''' <summary>
    ''' Returns the GIT.Total_IntTFA value. It is not the sum of the individual fatty acid intake
    ''' properties above; this class does no such summing.
    ''' </summary>
    Public ReadOnly Property Total_IntTFA() As Single
        Get
            Return _Total_IntTFA
        End Get
    End Property
    Public ReadOnly Property Total_LCFA_Intake() As Single
        Get
            Return _Total_LCFA_Intake
        End Get
    End Property
    Public ReadOnly Property Total_Glycerol_Intake() As Single
        Get
            Return _Total_Glycerol_Intake
        End Get
    End Property
    Public ReadOnly Property Total_Pigment_Intake() As Single
        Get
            Return _Total_Pigment_Intake
        End Get
    End Property
    Public ReadOnly Property Total_NEl_3X_Intake() As Single
        Get
            Return _Total_NEl_3X_Intake
        End Get
    End Property
    Public ReadOnly Property peNDFConc() As Single
        Get
            Return _peNDFConc
        End Get
    End Property
    Public ReadOnly Property ForageConc() As Single
        Get
            Return _ForageConc
        End Get
    End Property
    Public ReadOnly Property ConcConc() As Single
        Get
            Return _ConcConc
        End Get
    End Property
    Public ReadOnly Property DietCPConc() As Single
        Get
            Return _DietCPConc
        End Get
    End Property
    Public ReadOnly Property DietSPConc() As Single
        Get
            Return _DietSPConc
        End Get
    End Property
    Public ReadOnly Property per_SP_of_CP() As Single
        Get
            Return _per_SP_of_CP
        End Get
    End Property
    Public ReadOnly Property DietEEConc() As Single
        Get
            Return _DietEEConc
        End Get
    End Property
    Public ReadOnly Property DietNFCConc() As Single
        Get
            Return _DietNFCConc
        End Get
    End Property
    Public ReadOnly Property ADFConc() As Single
        Get
            Return _ADFConc
        End Get
    End Property
    Public ReadOnly Property NDFConc() As Single
        Get
            Return _NDFConc
        End Get
    End Property
    Public ReadOnly Property ForageNDFConc() As Single
        Get
            Return _ForageNDFConc
        End Get
    End Property
    Public ReadOnly Property ForageADFConc() As Single
        Get
            Return _ForageADFConc
        End Get
    End Property
    Public ReadOnly Property per_Forage_of_NDF() As Single
        Get
            Return _per_Forage_of_NDF
        End Get
    End Property
    ''' <summary>
    ''' Returns GIT's own forage-to-body-weight value. The FBW passed to the constructor has no
    ''' effect on it; only Forage_NDF_per_BW and uNDF_per_BW use that argument.
    ''' </summary>
    Public ReadOnly Property per_Forage_of_BW() As Single
        Get
            Return _per_Forage_of_BW
        End Get
    End Property
    Public ReadOnly Property LigninConc() As Single
        Get
            Return _LigninConc
        End Get
    End Property
    Public ReadOnly Property Lignin_perDM_Conc() As Single
        Get
            Return _Lignin_perDM_Conc
        End Get
    End Property
    Public ReadOnly Property LacticConc() As Single
        Get
            Return _LacticConc
        End Get
    End Property
    Public ReadOnly Property SilAcidConc() As Single
        Get
            Return _SilAcidConc
        End Get
    End Property
    Public ReadOnly Property OtherOAsConc() As Single
        Get
            Return _OtherOAsConc
        End Get
    End Property
    Public ReadOnly Property SugarConc() As Single
        Get
            Return _SugarConc
        End Get
    End Property
    Public ReadOnly Property StarchConc() As Single
        Get
            Return _StarchConc
        End Get
    End Property
    Public ReadOnly Property SolFiberConc() As Single
        Get
            Return _SolFiberConc
        End Get
    End Property
    Public ReadOnly Property LCFAConc() As Single
        Get
            Return _LCFAConc
        End Get
    End Property
    Public ReadOnly Property AshConc() As Single
        Get
            Return _AshConc
        End Get
    End Property
    Public ReadOnly Property CHO_A1_Conc() As Single
        Get
            Return _CHO_A1_Conc
        End Get
    End Property
    Public ReadOnly Property CHO_A2_Conc() As Single
        Get
            Return _CHO_A2_Conc
        End Get
    End Property
    Public ReadOnly Property CHO_A3_Conc() As Single
        Get
            Return _CHO_A3_Conc
        End Get
    End Property
    Public ReadOnly Property CHO_A4_Conc() As Single
        Get
            Return _CHO_A4_Conc
        End Get
    End Property
    Public ReadOnly Property CHO_B1_Conc() As Single
        Get
            Return _CHO_B1_Conc
        End Get
    End Property
    Public ReadOnly Property CHO_B2_Conc() As Single
        Get
            Return _CHO_B2_Conc
        End Get
    End Property
    Public ReadOnly Property CHO_B3_Conc() As Single
        Get
            Return _CHO_B3_Conc
        End Get
    End Property
    Public ReadOnly Property CHO_C_Conc() As Single
        Get
            Return _CHO_C_Conc
        End Get
    End Property
    Public ReadOnly Property Prot_A_Conc() As Single
        Get
            Return _Prot_A_Conc
        End Get
    End Property
    Public ReadOnly Property Prot_B1_Conc() As Single
        Get
            Return _Prot_B1_Conc
        End Get
    End Property
    Public ReadOnly Property Prot_B2_Conc() As Single
        Get
            Return _Prot_B2_Conc
        End Get
    End Property
    Public ReadOnly Property Prot_B3_Conc() As Single
        Get
            Return _Prot_B3_Conc
        End Get
    End Property
    Public ReadOnly Property Prot_C_Conc() As Single
        Get
            Return _Prot_C_Conc
        End Get
    End Property
    Public ReadOnly Property NEl_3X_Conc() As Single
        Get
            Return _NEl_3X_Conc
        End Get
    End Property
    ''' <summary>
    ''' Protein, carbohydrate and fat intakes for the digestion balance. They are separate GIT
    ''' members, not the same fields as Total_CP_Intake or Total_CHO_Intake.
    ''' </summary>
    Public ReadOnly Property ProteinIntake() As Single
        Get
            Return _ProteinIntake
        End Get
    End Property
    Public ReadOnly Property CHOIntake() As Single
        Get
            Return _CHOIntake
        End Get
    End Property
    Public ReadOnly Property Fat_Intake() As Single
        Get
            Return _Fat_Intake
        End Get
    End Property
    Public ReadOnly Property FecalProtein() As Single
        Get
            Return _FecalProtein
        End Get
    End Property
    Public ReadOnly Property FecalCHO() As Single
        Get
            Return _FecalCHO
        End Get
    End Property
    Public ReadOnly Property FecalFat() As Single
        Get
            Return _FecalFat
        End Get
    End Property
    Public ReadOnly Property ProteinDiff() As Single
        Get
            Return _ProteinDiff
        End Get
    End Property
    Public ReadOnly Property CHODiff() As Single
        Get
            Return _CHODiff
        End Get
    End Property
    Public ReadOnly Property FatDiff() As Single
        Get
            Return _FatDiff
        End Get
    End Property
    ''' <summary>
    ''' AdjustedFatDiff and FatDiff are both exposed. A caller must pick the one it needs, because
    ''' this class never picks between them.
    ''' </summary>
    Public ReadOnly Property AdjustedFatDiff() As Single
        Get
            Return _AdjustedFatDiff
        End Get
    End Property
    Public ReadOnly Property TotalAppTDN() As Single
        Get
            Return _TotalAppTDN
        End Get
    End Property
    Public ReadOnly Property perTotalAppTDN() As Single
        Get
            Return _perTotalAppTDN
        End Get
    End Property
    Public ReadOnly Property Protein_DE_Conc() As Single
        Get
            Return _Protein_DE_Conc
        End Get
    End Property
    Public ReadOnly Property CHO_DE_Conc() As Single
        Get
            Return _CHO_DE_Conc
        End Get
    End Property
    Public ReadOnly Property FA_DE_Conc() As Single
        Get
            Return _FA_DE_Conc
        End Get
    End Property
    Public ReadOnly Property Total_DE_Conc() As Single
        Get
            Return _Total_DE_Conc
        End Get
    End Property
    Public ReadOnly Property Total_DE_wo_FatModel() As Single
        Get
            Return _Total_DE_wo_FatModel
        End Get
    End Property
    Public ReadOnly Property ME_LactCows() As Single
        Get
            Return _ME_LactCows
        End Get
    End Property
    Public ReadOnly Property ME_LactCows_Conc() As Single
        Get
            Return _ME_LactCows_Conc
        End Get
    End Property
    Public ReadOnly Property ME_Other() As Single
        Get
            Return _ME_Other
        End Get
    End Property
    Public ReadOnly Property ME_Other_Conc() As Single
        Get
            Return _ME_Other_Conc
        End Get
    End Property
    Public ReadOnly Property NEl_LactCows() As Single
        Get
            Return _NEl_LactCows
        End Get
    End Property
    Public ReadOnly Property NEl_LactCows_Conc() As Single
        Get
            Return _NEl_LactCows_Conc
        End Get
    End Property
    Public ReadOnly Property NEl_Other() As Single
        Get
            Return _NEl_Other
        End Get
    End Property
    Public ReadOnly Property NEl_Other_Conc() As Single
        Get
            Return _NEl_Other_Conc
        End Get
    End Property
    Public ReadOnly Property NEg_LactCows() As Single
        Get
            Return _NEg_LactCows
        End Get
    End Property
    Public ReadOnly Property NEg_LactCows_Conc() As Single
        Get
            Return _NEg_LactCows_Conc
        End Get
    End Property
    Public ReadOnly Property NEg_Other() As Single
        Get
            Return _NEg_Other
        End Get
    End Property
    Public ReadOnly Property NEg_Other_Conc() As Single
        Get
            Return _NEg_Other_Conc
        End Get
    End Property
    Public ReadOnly Property NEm_LactCows() As Single
        Get
            Return _NEm_LactCows
        End Get
    End Property
    Public ReadOnly Property NEm_LactCows_Conc() As Single
        Get
            Return _NEm_LactCows_Conc
        End Get
    End Property
    Public ReadOnly Property NEm_Other() As Single
        Get
            Return _NEm_Other
        End Get
    End Property
    Public ReadOnly Property NEm_Other_Conc() As Single
        Get
            Return _NEm_Other_Conc
        End Get
    End Property
    ''' <summary>
    ''' The four energy totals. Inputted_NEg and Inputted_NEm further down divide different GIT
    ''' members, the Inputted_ totals, by dry matter, not these.
    ''' </summary>
    Public ReadOnly Property Total_ME() As Single
        Get
            Return _Total_ME
        End Get
    End Property
    Public ReadOnly Property Total_NEl() As Single
        Get
            Return _Total_NEl
        End Get
    End Property
    Public ReadOnly Property Total_NEg() As Single
        Get
            ' A total as GIT holds it. To compare it with NEg_Conc, a caller must divide by
            ' TotalDMFed itself.
            Return _Total_NEg
        End Get
    End Property
    Public ReadOnly Property Total_NEm() As Single
        Get
            Return _Total_NEm
        End Get
    End Property
    ''' <summary>
    ''' Per unit of dry matter, unlike Total_NEg, which is copied from GIT as a total.
    ''' </summary>
    Public ReadOnly Property Inputted_NEg() As Single
        Get
            Return _Inputted_NEg
        End Get
    End Property
    ''' <summary>
    ''' Per unit of dry matter, unlike Total_NEm, which is copied from GIT as a total.
    ''' </summary>
    Public ReadOnly Property Inputted_NEm() As Single
        Get
            Return _Inputted_NEm
        End Get
    End Property
    ''' <summary>
    ''' Energy concentrations copied from GIT. They sit next to Inputted_NEg and Inputted_NEm but
    ''' are computed independently of them.
    ''' </summary>
    Public ReadOnly Property ME_Conc() As Single
        Get
            Return _ME_Conc
        End Get
    End Property
    Public ReadOnly Property NEl_Conc() As Single
        Get
            Return _NEl_Conc
        End Get
    End Property
    Public ReadOnly Property NEg_Conc() As Single
        Get
            Return _NEg_Conc
        End Get
    End Property
    Public ReadOnly Property NEm_Conc() As Single
        Get
            Return _NEm_Conc
        End Get
    End Property
    Public ReadOnly Property per_RUP_of_CP() As Single
        Get
            Return _per_RUP_of_CP
        End Get
    End Property
    Public ReadOnly Property per_RUP_of_DM() As Single
        Get
            Return _per_RUP_of_DM
        End Get
    End Property
    Public ReadOnly Property per_RDP_of_CP() As Single
        Get
            Return _per_RDP_of_CP
        End Get
    End Property
    Public ReadOnly Property per_RDP_of_DM() As Single
        Get
            Return _per_RDP_of_DM
        End Get
    End Property
    ''' <summary>
    ''' Both protein totals are copied. per_RUP_of_CP and per_RDP_of_CP are not recomputed from them
    ''' here.
    ''' </summary>
    Public ReadOnly Property Total_RUP() As Single
        Get
            Return _Total_RUP
        End Get
    End Property
    Public ReadOnly Property Total_RDP() As Single
        Get
            Return _Total_RDP
        End Get
    End Property
    Public ReadOnly Property MP_Feed() As Single
        Get
            Return _MP_Feed
        End Get
    End Property
    Public ReadOnly Property MP_Bact() As Single
        Get
            Return _MP_Bact
        End Get
    End Property
    Public ReadOnly Property MP_Total() As Single
        Get
            Return _MP_Total
        End Get
    End Property
    Public ReadOnly Property per_MP_Feed() As Single
        Get
            Return _per_MP_Feed
        End Get
    End Property
    Public ReadOnly Property per_MP_Bact() As Single
        Get
            Return _per_MP_Bact
        End Get
    End Property
    Public ReadOnly Property Predicted_Free_Water_Intake() As Single
        Get
            Return _Predicted_Free_Water_Intake
        End Get
    End Property
    Public ReadOnly Property Total_Water_Intake() As Single
        Get
            Return _Total_Water_Intake
        End Get
    End Property
    ''' <summary>
    ''' The water-source getters follow the field order Cl, S, Ca, Mg, Na, K, Fe, Zn, Cu, Mn, Mo.
    ''' Match them by name when pairing them with the diet minerals.
    ''' </summary>
    Public ReadOnly Property WaterSource_Cl() As Single
        Get
            Return _WaterSource_Cl
        End Get
    End Property
    Public ReadOnly Property WaterSource_S() As Single
        Get
            Return _WaterSource_S
        End Get
    End Property
    Public ReadOnly Property WaterSource_Ca() As Single
        Get
            Return _WaterSource_Ca
        End Get
    End Property
    Public ReadOnly Property WaterSource_Mg() As Single
        Get
            Return _WaterSource_Mg
        End Get
    End Property
    Public ReadOnly Property WaterSource_Na() As Single
        Get
            Return _WaterSource_Na
        End Get
    End Property
    Public ReadOnly Property WaterSource_K() As Single
        Get
            Return _WaterSource_K
        End Get
    End Property
    Public ReadOnly Property WaterSource_Fe() As Single
        Get
            Return _WaterSource_Fe
        End Get
    End Property
    Public ReadOnly Property WaterSource_Zn() As Single
        Get
            Return _WaterSource_Zn
        End Get
    End Property
    Public ReadOnly Property WaterSource_Cu() As Single
        Get
            Return _WaterSource_Cu
        End Get
    End Property
    Public ReadOnly Property WaterSource_Mn() As Single
        Get
            Return _WaterSource_Mn
        End Get
    End Property
    Public ReadOnly Property WaterSource_Mo() As Single
        Get
            Return _WaterSource_Mo
        End Get
    End Property
    Public ReadOnly Property WaterSource_Cl_Avail() As Single
        Get
            Return _WaterSource_Cl_Avail
        End Get
    End Property
    Public ReadOnly Property WaterSource_S_Avail() As Single
        Get
            Return _WaterSource_S_Avail
        End Get
    End Property
    Public ReadOnly Property WaterSource_Ca_Avail() As Single
        Get
            Return _WaterSource_Ca_Avail
        End Get
    End Property
    Public ReadOnly Property WaterSource_Mg_Avail() As Single
        Get
            Return _WaterSource_Mg_Avail
        End Get
    End Property
    Public ReadOnly Property WaterSource_Na_Avail() As Single
        Get
            Return _WaterSource_Na_Avail
        End Get
    End Property
    Public ReadOnly Property WaterSource_K_Avail() As Single
        Get
            Return _WaterSource_K_Avail
        End Get
    End Property
    Public ReadOnly Property WaterSource_Fe_Avail() As Single
        Get
            Return _WaterSource_Fe_Avail
        End Get
    End Property
    Public ReadOnly Property WaterSource_Zn_Avail() As Single
        Get
            Return _WaterSource_Zn_Avail
        End Get
    End Property
    Public ReadOnly Property WaterSource_Cu_Avail() As Single
        Get
            Return _WaterSource_Cu_Avail
        End Get
    End Property
    Public ReadOnly Property WaterSource_Mn_Avail() As Single
        Get
            Return _WaterSource_Mn_Avail
        End Get
    End Property
    Public ReadOnly Property WaterSource_Mo_Avail() As Single
        Get
            Return _WaterSource_Mo_Avail
        End Get
    End Property
    ''' <summary>
    ''' The seventeen diet, added, total and available mineral and vitamin getters follow the same
    ''' item order in each block.
    ''' </summary>
    Public ReadOnly Property Ca_Diet_Total() As Single
        Get
            Return _Ca_Diet_Total
        End Get
    End Property
    Public ReadOnly Property P_Diet_Total() As Single
        Get
            Return _P_Diet_Total
        End Get
    End Property
    Public ReadOnly Property Mg_Diet_Total() As Single
        Get
            Return _Mg_Diet_Total
        End Get
    End Property
    Public ReadOnly Property K_Diet_Total() As Single
        Get
            Return _K_Diet_Total
        End Get
    End Property
    Public ReadOnly Property S_Diet_Total() As Single
        Get
            Return _S_Diet_Total
        End Get
    End Property
    Public ReadOnly Property Na_Diet_Total() As Single
        Get
            Return _Na_Diet_Total
        End Get
    End Property
    Public ReadOnly Property Cl_Diet_Total() As Single
        Get
            Return _Cl_Diet_Total
        End Get
    End Property
    Public ReadOnly Property Fe_Diet_Total() As Single
        Get
            Return _Fe_Diet_Total
        End Get
    End Property
    Public ReadOnly Property Zn_Diet_Total() As Single
        Get
            Return _Zn_Diet_Total
        End Get
    End Property
    Public ReadOnly Property Cu_Diet_Total() As Single
        Get
            Return _Cu_Diet_Total
        End Get
    End Property
    Public ReadOnly Property Mn_Diet_Total() As Single
        Get
            Return _Mn_Diet_Total
        End Get
    End Property
    Public ReadOnly Property Se_Diet_Total() As Single
        Get
            Return _Se_Diet_Total
        End Get
    End Property
    Public ReadOnly Property Co_Diet_Total() As Single
        Get
            Return _Co_Diet_Total
        End Get
    End Property
    Public ReadOnly Property I_Diet_Total() As Single
        Get
            Return _I_Diet_Total
        End Get
    End Property
    Public ReadOnly Property VitA_Diet_Total() As Single
        Get
            Return _VitA_Diet_Total
        End Get
    End Property
    Public ReadOnly Property VitD_Diet_Total() As Single
        Get
            Return _VitD_Diet_Total
        End Get
    End Property
    Public ReadOnly Property VitE_Diet_Total() As Single
        Get
            Return _VitE_Diet_Total
        End Get
    End Property
    Public ReadOnly Property Ca_Added() As Single
        Get
            Return _Ca_Added
        End Get
    End Property
    Public ReadOnly Property P_Added() As Single
        Get
            Return _P_Added
        End Get
    End Property
    Public ReadOnly Property Mg_Added() As Single
        Get
            Return _Mg_Added
        End Get
    End Property
    Public ReadOnly Property K_Added() As Single
        Get
            Return _K_Added
        End Get
    End Property
    Public ReadOnly Property S_Added() As Single
        Get
            Return _S_Added
        End Get
    End Property
    Public ReadOnly Property Na_Added() As Single
        Get
            Return _Na_Added
        End Get
    End Property
    Public ReadOnly Property Cl_Added() As Single
        Get
            Return _Cl_Added
        End Get
    End Property
    Public ReadOnly Property Fe_Added() As Single
        Get
            Return _Fe_Added
        End Get
    End Property
    Public ReadOnly Property Zn_Added() As Single
        Get
            Return _Zn_Added
        End Get
    End Property
    Public ReadOnly Property Cu_Added() As Single
        Get
            Return _Cu_Added
        End Get
    End Property
    Public ReadOnly Property Mn_Added() As Single
        Get
            Return _Mn_Added
        End Get
    End Property
    Public ReadOnly Property Se_Added() As Single
        Get
            Return _Se_Added
        End Get
    End Property
    Public ReadOnly Property Co_Added() As Single
        Get
            Return _Co_Added
        End Get
    End Property
    Public ReadOnly Property I_Added() As Single
        Get
            Return _I_Added
        End Get
    End Property
    Public ReadOnly Property VitA_Added() As Single
        Get
            Return _VitA_Added
        End Get
    End Property
    Public ReadOnly Property VitD_Added() As Single
        Get
            Return _VitD_Added
        End Get
    End Property
    Public ReadOnly Property VitE_Added() As Single
        Get
            Return _VitE_Added
        End Get
    End Property
    Public ReadOnly Property Ca_Total() As Single
        Get
            Return _Ca_Total
        End Get
    End Property
    Public ReadOnly Property P_Total() As Single
        Get
            Return _P_Total
        End Get
    End Property
    Public ReadOnly Property Mg_Total() As Single
        Get
            Return _Mg_Total
        End Get
    End Property
    Public ReadOnly Property K_Total() As Single
        Get
            Return _K_Total
        End Get
    End Property
    Public ReadOnly Property S_Total() As Single
        Get
            Return _S_Total
        End Get
    End Property
    Public ReadOnly Property Na_Total() As Single
        Get
            Return _Na_Total
        End Get
    End Property
    Public ReadOnly Property Cl_Total() As Single
        Get
            Return _Cl_Total
        End Get
    End Property
    Public ReadOnly Property Fe_Total() As Single
        Get
            Return _Fe_Total
        End Get
    End Property
    Public ReadOnly Property Zn_Total() As Single
        Get
            Return _Zn_Total
        End Get
    End Property
    Public ReadOnly Property Cu_Total() As Single
        Get
            Return _Cu_Total
        End Get
    End Property
    Public ReadOnly Property Mn_Total() As Single
        Get
            Return _Mn_Total
        End Get
    End Property
    Public ReadOnly Property Se_Total() As Single
        Get
            Return _Se_Total
        End Get
    End Property
    Public ReadOnly Property Co_Total() As Single
        Get
            Return _Co_Total
        End Get
    End Property
    Public ReadOnly Property I_Total() As Single
        Get
            Return _I_Total
        End Get
    End Property
    Public ReadOnly Property VitA_Total() As Single
        Get
            Return _VitA_Total
        End Get
    End Property
    Public ReadOnly Property VitD_Total() As Single
        Get
            Return _VitD_Total
        End Get
    End Property
    Public ReadOnly Property VitE_Total() As Single
        Get
            Return _VitE_Total
        End Get
    End Property
    ''' <summary>
    ''' The percent, ppm and per-kg getters return GIT's concentration figures rather than ratios of
    ''' the totals above to TotalDMFed.
    ''' </summary>
    Public ReadOnly Property per_Ca_Total() As Single
        Get
            Return _per_Ca_Total
        End Get
    End Property
    Public ReadOnly Property per_P_Total() As Single
        Get
            Return _per_P_Total
        End Get
    End Property
    Public ReadOnly Property per_Mg_Total() As Single
        Get
            Return _per_Mg_Total
        End Get
    End Property
    Public ReadOnly Property per_K_Total() As Single
        Get
            Return _per_K_Total
        End Get
    End Property
    Public ReadOnly Property per_S_Total() As Single
        Get
            Return _per_S_Total
        End Get
    End Property
    Public ReadOnly Property per_Na_Total() As Single
        Get
            Return _per_Na_Total
        End Get
    End Property
    Public ReadOnly Property per_Cl_Total() As Single
        Get
            Return _per_Cl_Total
        End Get
    End Property
    Public ReadOnly Property ppm_Fe_Total() As Single
        Get
            Return _ppm_Fe_Total
        End Get
    End Property
    Public ReadOnly Property ppm_Zn_Total() As Single
        Get
            Return _ppm_Zn_Total
        End Get
    End Property
    Public ReadOnly Property ppm_Cu_Total() As Single
        Get
            Return _ppm_Cu_Total
        End Get
    End Property
    Public ReadOnly Property ppm_Mn_Total() As Single
        Get
            Return _ppm_Mn_Total
        End Get
    End Property
    Public ReadOnly Property ppm_Se_Total() As Single
        Get
            Return _ppm_Se_Total
        End Get
    End Property
    Public ReadOnly Property ppm_Co_Total() As Single
        Get
            Return _ppm_Co_Total
        End Get
    End Property
    Public ReadOnly Property ppm_I_Total() As Single
        Get
            Return _ppm_I_Total
        End Get
    End Property
    Public ReadOnly Property KIU_kg_VitA_Total() As Single
        Get
            Return _KIU_kg_VitA_Total
        End Get
    End Property
    Public ReadOnly Property KIU_kg_VitD_Total() As Single
        Get
            Return _KIU_kg_VitD_Total
        End Get
    End Property
    Public ReadOnly Property IU_kg_VitE_Total() As Single
        Get
            Return _IU_kg_VitE_Total
        End Get
    End Property
    Public ReadOnly Property Ca_Total_Avail() As Single
        Get
            Return _Ca_Total_Avail
        End Get
    End Property
    Public ReadOnly Property P_Total_Avail() As Single
        Get
            Return _P_Total_Avail
        End Get
    End Property
    Public ReadOnly Property Mg_Total_Avail() As Single
        Get
            Return _Mg_Total_Avail
        End Get
    End Property
    Public ReadOnly Property K_Total_Avail() As Single
        Get
            Return _K_Total_Avail
        End Get
    End Property
    Public ReadOnly Property S_Total_Avail() As Single
        Get
            Return _S_Total_Avail
        End Get
    End Property
    Public ReadOnly Property Na_Total_Avail() As Single
        Get
            Return _Na_Total_Avail
        End Get
    End Property
    Public ReadOnly Property Cl_Total_Avail() As Single
        Get
            Return _Cl_Total_Avail
        End Get
    End Property
    Public ReadOnly Property Fe_Total_Avail() As Single
        Get
            Return _Fe_Total_Avail
        End Get
    End Property
    Public ReadOnly Property Zn_Total_Avail() As Single
        Get
            Return _Zn_Total_Avail
        End Get
    End Property
    Public ReadOnly Property Cu_Total_Avail() As Single
        Get
            Return _Cu_Total_Avail
        End Get
    End Property
    Public ReadOnly Property Mn_Total_Avail() As Single
        Get
            Return _Mn_Total_Avail
        End Get
    End Property
    Public ReadOnly Property Se_Total_Avail() As Single
        Get
            Return _Se_Total_Avail
        End Get
    End Property
    Public ReadOnly Property Co_Total_Avail() As Single
        Get
            Return _Co_Total_Avail
        End Get
    End Property
    Public ReadOnly Property I_Total_Avail() As Single
        Get
            Return _I_Total_Avail
        End Get
    End Property
    Public ReadOnly Property VitA_Total_Avail() As Single
        Get
            Return _VitA_Total_Avail
        End Get
    End Property
    Public ReadOnly Property VitD_Total_Avail() As Single
        Get
            Return _VitD_Total_Avail
        End Get
    End Property
    Public ReadOnly Property VitE_Total_Avail() As Single
        Get
            Return _VitE_Total_Avail
        End Get
    End Property
    Public ReadOnly Property per_Ca_Total_Avail() As Single
        Get
            Return _per_Ca_Total_Avail
        End Get
    End Property
    Public ReadOnly Property per_P_Total_Avail() As Single
        Get
            Return _per_P_Total_Avail
        End Get
    End Property
    Public ReadOnly Property per_Mg_Total_Avail() As Single
        Get
            Return _per_Mg_Total_Avail
        End Get
    End Property
    Public ReadOnly Property per_K_Total_Avail() As Single
        Get
            Return _per_K_Total_Avail
        End Get
    End Property
    Public ReadOnly Property per_S_Total_Avail() As Single
        Get
            Return _per_S_Total_Avail
        End Get
    End Property
    Public ReadOnly Property per_Na_Total_Avail() As Single
        Get
            Return _per_Na_Total_Avail
        End Get
    End Property
    Public ReadOnly Property per_Cl_Total_Avail() As Single
        Get
            Return _per_Cl_Total_Avail
        End Get
    End Property
    Public ReadOnly Property ppm_Fe_Total_Avail() As Single
        Get
            Return _ppm_Fe_Total_Avail
        End Get
    End Property
    Public ReadOnly Property ppm_Zn_Total_Avail() As Single
        Get
            Return _ppm_Zn_Total_Avail
        End Get
    End Property
    Public ReadOnly Property ppm_Cu_Total_Avail() As Single
        Get
            Return _ppm_Cu_Total_Avail
        End Get
    End Property
    Public ReadOnly Property ppm_Mn_Total_Avail() As Single
        Get
            Return _ppm_Mn_Total_Avail
        End Get
    End Property
    Public ReadOnly Property ppm_Se_Total_Avail() As Single
        Get
            Return _ppm_Se_Total_Avail
        End Get
    End Property
    Public ReadOnly Property ppm_Co_Total_Avail() As Single
        Get
            Return _ppm_Co_Total_Avail
        End Get
    End Property
    Public ReadOnly Property ppm_I_Total_Avail() As Single
        Get
            Return _ppm_I_Total_Avail
        End Get
    End Property
    Public ReadOnly Property KIU_kg_VitA_Total_Avail() As Single
        Get
            Return _KIU_kg_VitA_Total_Avail
        End Get
    End Property
    Public ReadOnly Property KIU_kg_VitD_Total_Avail() As Single
        Get
            Return _KIU_kg_VitD_Total_Avail
        End Get
    End Property
    Public ReadOnly Property IU_kg_VitE_Total_Avail() As Single
        Get
            Return _IU_kg_VitE_Total_Avail
        End Get
    End Property
    ''' <summary>
    ''' The additive getters from here to Flavor_DietConc cover the fourteen items of the first
    ''' list, first as totals and then as diet concentrations.
    ''' </summary>
    Public ReadOnly Property Monensin_Total() As Single
        Get
            Return _Monensin_Total
        End Get
    End Property
    Public ReadOnly Property Lasalocid_Total() As Single
        Get
            Return _Lasalocid_Total
        End Get
    End Property
    Public ReadOnly Property Decoquinate_Total() As Single
        Get
            Return _Decoquinate_Total
        End Get
    End Property
    Public ReadOnly Property Yeast_Total() As Single
        Get
            Return _Yeast_Total
        End Get
    End Property
    Public ReadOnly Property Beta_Agonist_Total() As Single
        Get
            Return _Beta_Agonist_Total
        End Get
    End Property
    Public ReadOnly Property Virginiamycin_Total() As Single
        Get
            Return _Virginiamycin_Total
        End Get
    End Property
    Public ReadOnly Property Aureomycin_Total() As Single
        Get
            Return _Aureomycin_Total
        End Get
    End Property
    Public ReadOnly Property Chlortetracycline_Total() As Single
        Get
            Return _Chlortetracycline_Total
        End Get
    End Property
    Public ReadOnly Property Oxytetracycline_Total() As Single
        Get
            Return _Oxytetracycline_Total
        End Get
    End Property
    Public ReadOnly Property Salinomycin_Total() As Single
        Get
            Return _Salinomycin_Total
        End Get
    End Property
    Public ReadOnly Property Zinc_Bacitracin_Total() As Single
        Get
            Return _Zinc_Bacitracin_Total
        End Get
    End Property
    Public ReadOnly Property Enzymes_Total() As Single
        Get
            Return _Enzymes_Total
        End Get
    End Property
    Public ReadOnly Property Toxin_Binders_Total() As Single
        Get
            Return _Toxin_Binders_Total
        End Get
    End Property
    Public ReadOnly Property Flavor_Total() As Single
        Get
            Return _Flavor_Total
        End Get
    End Property
    Public ReadOnly Property Monensin_DietConc() As Single
        Get
            Return _Monensin_DietConc
        End Get
    End Property
    Public ReadOnly Property Lasalocid_DietConc() As Single
        Get
            Return _Lasalocid_DietConc
        End Get
    End Property
    Public ReadOnly Property Decoquinate_DietConc() As Single
        Get
            Return _Decoquinate_DietConc
        End Get
    End Property
    Public ReadOnly Property Yeast_DietConc() As Single
        Get
            Return _Yeast_DietConc
        End Get
    End Property
    Public ReadOnly Property Beta_Agonist_DietConc() As Single
        Get
            Return _Beta_Agonist_DietConc
        End Get
    End Property
    Public ReadOnly Property Virginiamycin_DietConc() As Single
        Get
            Return _Virginiamycin_DietConc
        End Get
    End Property
    Public ReadOnly Property Aureomycin_DietConc() As Single
        Get
            Return _Aureomycin_DietConc
        End Get
    End Property
    Public ReadOnly Property Chlortetracycline_DietConc() As Single
        Get
            Return _Chlortetracycline_DietConc
        End Get
    End Property
    Public ReadOnly Property Oxytetracycline_DietConc() As Single
        Get
            Return _Oxytetracycline_DietConc
        End Get
    End Property
    Public ReadOnly Property Salinomycin_DietConc() As Single
        Get
            Return _Salinomycin_DietConc
        End Get
    End Property
    Public ReadOnly Property Zinc_Bacitracin_DietConc() As Single
        Get
            Return _Zinc_Bacitracin_DietConc
        End Get
    End Property
    Public ReadOnly Property Enzymes_DietConc() As Single
        Get
            Return _Enzymes_DietConc
        End Get
    End Property
    Public ReadOnly Property Toxin_Binders_DietConc() As Single
        Get
            Return _Toxin_Binders_DietConc
        End Get
    End Property
    Public ReadOnly Property Flavor_DietConc() As Single
        Get
            Return _Flavor_DietConc
        End Get
    End Property
    ''' <summary>
    ''' The additive getters from here to Zilpaterol_DietConc cover the thirteen items of the second
    ''' list, in the same total-then-concentration layout.
    ''' </summary>
    Public ReadOnly Property Amprolium_Total() As Single
        Get
            Return _Amprolium_Total
        End Get
    End Property
    Public ReadOnly Property Bambermycin_Total() As Single
        Get
            Return _Bambermycin_Total
        End Get
    End Property
    Public ReadOnly Property Fenbendazole_Total() As Single
        Get
            Return _Fenbendazole_Total
        End Get
    End Property
    Public ReadOnly Property MGA_Total() As Single
        Get
            Return _MGA_Total
        End Get
    End Property
    Public ReadOnly Property Neomycin_Base_Total() As Single
        Get
            Return _Neomycin_Base_Total
        End Get
    End Property
    Public ReadOnly Property Rabon_Total() As Single
        Get
            Return _Rabon_Total
        End Get
    End Property
    Public ReadOnly Property Rumatel_Total() As Single
        Get
            Return _Rumatel_Total
        End Get
    End Property
    Public ReadOnly Property Tylosin_Total() As Single
        Get
            Return _Tylosin_Total
        End Get
    End Property
    Public ReadOnly Property Tilmicosin_Total() As Single
        Get
            Return _Tilmicosin_Total
        End Get
    End Property
    Public ReadOnly Property EDDI_Total() As Single
        Get
            Return _EDDI_Total
        End Get
    End Property
    Public ReadOnly Property Altosid_Total() As Single
        Get
            Return _Altosid_Total
        End Get
    End Property
    Public ReadOnly Property Clarifly_Total() As Single
        Get
            Return _Clarifly_Total
        End Get
    End Property
    Public ReadOnly Property Zilpaterol_Total() As Single
        Get
            Return _Zilpaterol_Total
        End Get
    End Property
    Public ReadOnly Property Amprolium_DietConc() As Single
        Get
            Return _Amprolium_DietConc
        End Get
    End Property
    Public ReadOnly Property Bambermycin_DietConc() As Single
        Get
            Return _Bambermycin_DietConc
        End Get
    End Property
    Public ReadOnly Property Fenbendazole_DietConc() As Single
        Get
            Return _Fenbendazole_DietConc
        End Get
    End Property
    Public ReadOnly Property MGA_DietConc() As Single
        Get
            Return _MGA_DietConc
        End Get
    End Property
    Public ReadOnly Property Neomycin_Base_DietConc() As Single
        Get
            Return _Neomycin_Base_DietConc
        End Get
    End Property
    Public ReadOnly Property Rabon_DietConc() As Single
        Get
            Return _Rabon_DietConc
        End Get
    End Property
    Public ReadOnly Property Rumatel_DietConc() As Single
        Get
            Return _Rumatel_DietConc
        End Get
    End Property
    Public ReadOnly Property Tylosin_DietConc() As Single
        Get
            Return _Tylosin_DietConc
        End Get
    End Property
    Public ReadOnly Property Tilmicosin_DietConc() As Single
        Get
            Return _Tilmicosin_DietConc
        End Get
    End Property
    Public ReadOnly Property EDDI_DietConc() As Single
        Get
            Return _EDDI_DietConc
        End Get
    End Property
    Public ReadOnly Property Altosid_DietConc() As Single
        Get
            Return _Altosid_DietConc
        End Get
    End Property
    Public ReadOnly Property Clarifly_DietConc() As Single
        Get
            Return _Clarifly_DietConc
        End Get
    End Property
    Public ReadOnly Property Zilpaterol_DietConc() As Single
        Get
            Return _Zilpaterol_DietConc
        End Get
    End Property
    Public ReadOnly Property Niacin_Added() As Single
        Get
            Return _Niacin_Added
        End Get
    End Property
    Public ReadOnly Property Biotin_Added() As Single
        Get
            Return _Biotin_Added
        End Get
    End Property
    Public ReadOnly Property Choline_Added() As Single
        Get
            Return _Choline_Added
        End Get
    End Property
    Public ReadOnly Property Chromium_Added() As Single
        Get
            Return _Chromium_Added
        End Get
    End Property
    Public ReadOnly Property Niacin_Total() As Single
        Get
            Return _Niacin_Total
        End Get
    End Property
    Public ReadOnly Property Biotin_Total() As Single
        Get
            Return _Biotin_Total
        End Get
    End Property
    Public ReadOnly Property Choline_Total() As Single
        Get
            Return _Choline_Total
        End Get
    End Property
    Public ReadOnly Property Chromium_Total() As Single
        Get
            Return _Chromium_Total
        End Get
    End Property
    Public ReadOnly Property Org_Chromium_Total() As Single
        Get
            Return _Org_Chromium_Total
        End Get
    End Property
    Public ReadOnly Property Org_Zinc_Total() As Single
        Get
            Return _Org_Zinc_Total
        End Get
    End Property
    Public ReadOnly Property Org_Copper_Total() As Single
        Get
            Return _Org_Copper_Total
        End Get
    End Property
    Public ReadOnly Property Org_Manganese_Total() As Single
        Get
            Return _Org_Manganese_Total
        End Get
    End Property
    Public ReadOnly Property Org_Selenium_Total() As Single
        Get
            Return _Org_Selenium_Total
        End Get
    End Property
    Public ReadOnly Property Org_Cobalt_Total() As Single
        Get
            Return _Org_Cobalt_Total
        End Get
    End Property
    Public ReadOnly Property Salt_Total() As Single
        Get
            Return _Salt_Total
        End Get
    End Property
    Public ReadOnly Property Organic_Fe_Total() As Single
        Get
            Return _Organic_Fe_Total
        End Get
    End Property
    Public ReadOnly Property Carotene_Total() As Single
        Get
            Return _Carotene_Total
        End Get
    End Property
    Public ReadOnly Property Beta_Carotene_Total() As Single
        Get
            Return _Beta_Carotene_Total
        End Get
    End Property
    Public ReadOnly Property Thiamine_Total() As Single
        Get
            Return _Thiamine_Total
        End Get
    End Property
    Public ReadOnly Property Natural_Vit_E_Total() As Single
        Get
            Return _Natural_Vit_E_Total
        End Get
    End Property
    Public ReadOnly Property Molybdenum_Total() As Single
        Get
            Return _Molybdenum_Total
        End Get
    End Property
    ''' <summary>
    ''' Niacin's concentration is exposed as a percent here. Biotin, choline and chromium use the
    ''' DietConc getters that follow.
    ''' </summary>
    Public ReadOnly Property per_Niacin_Total() As Single
        Get
            Return _per_Niacin_Total
        End Get
    End Property
    Public ReadOnly Property Biotin_DietConc() As Single
        Get
            Return _Biotin_DietConc
        End Get
    End Property
    Public ReadOnly Property Choline_DietConc() As Single
        Get
            Return _Choline_DietConc
        End Get
    End Property
    Public ReadOnly Property Chromium_DietConc() As Single
        Get
            Return _Chromium_DietConc
        End Get
    End Property
    Public ReadOnly Property per_Org_Chromium() As Single
        Get
            Return _per_Org_Chromium
        End Get
    End Property
    Public ReadOnly Property per_Org_Zinc() As Single
        Get
            Return _per_Org_Zinc
        End Get
    End Property
    Public ReadOnly Property per_Org_Copper() As Single
        Get
            Return _per_Org_Copper
        End Get
    End Property
    Public ReadOnly Property per_Org_Manganese() As Single
        Get
            Return _per_Org_Manganese
        End Get
    End Property
    Public ReadOnly Property per_Org_Selenium() As Single
        Get
            Return _per_Org_Selenium
        End Get
    End Property
    Public ReadOnly Property per_Org_Cobalt() As Single
        Get
            Return _per_Org_Cobalt
        End Get
    End Property
    Public ReadOnly Property per_Salt() As Single
        Get
            Return _per_Salt
        End Get
    End Property
    Public ReadOnly Property per_Organic_Fe() As Single
        Get
            Return _per_Organic_Fe
        End Get
    End Property
    Public ReadOnly Property per_Carotene() As Single
        Get
            Return _per_Carotene
        End Get
    End Property
    Public ReadOnly Property per_Beta_Carotene() As Single
        Get
            Return _per_Beta_Carotene
        End Get
    End Property
    Public ReadOnly Property per_Thiamine() As Single
        Get
            Return _per_Thiamine
        End Get
    End Property
    Public ReadOnly Property per_Natural_Vit_E() As Single
        Get
            Return _per_Natural_Vit_E
        End Get
    End Property
    Public ReadOnly Property per_Molybdenum() As Single
        Get
            Return _per_Molybdenum
        End Get
    End Property
    Public ReadOnly Property uNDF_g() As Single
        Get
            ' Returns GIT.uNDF_Total with no scaling. The ratio getters below divide the same
            ' value by 1000, so callers comparing them must apply that factor too.
            Return _uNDF_g
        End Get
    End Property
    ''' <summary>
    ''' 0 when dry matter fed is not positive. Unlike the per-body-weight ratios, there is no -999
    ''' marker here.
    ''' </summary>
    Public ReadOnly Property uNDF_per_DM() As Single
        Get
            Return _uNDF_per_DM
        End Get
    End Property
    ''' <summary>
    ''' -999 when FBW is not positive; otherwise a percent of FBW.
    ''' </summary>
    Public ReadOnly Property uNDF_per_BW() As Single
        Get
            Return _uNDF_per_BW
        End Get
    End Property
    ''' <summary>
    ''' -999 when dry matter fed is not positive; otherwise a percent of dry matter.
    ''' </summary>
    Public ReadOnly Property Forage_NDF_per_DM() As Single
        Get
            Return _Forage_NDF_per_DM
        End Get
    End Property
    ''' <summary>
    ''' -999 when FBW is not positive; otherwise a percent of FBW.
    ''' </summary>
    Public ReadOnly Property Forage_NDF_per_BW() As Single
        Get
            Return _Forage_NDF_per_BW
        End Get
    End Property
    ''' <summary>
    ''' In the same unit as Ration.DMFed. 0 when there is no ration, no feed list or no qualifying
    ''' forage.
    ''' </summary>
    Public ReadOnly Property Forage_uNDF_30HR() As Single
        Get
            Return _Forage_uNDF_30HR
        End Get
    End Property
    ''' <summary>
    ''' Percent of dry matter fed, from the rumen total divided by 1000.
    ''' </summary>
    Public ReadOnly Property Ferm_Starch_DM() As Single
        Get
            Return _Ferm_Starch_DM
        End Get
    End Property
#End Region

#Region " Constructor "

    ''' <summary>
    ''' Fills every field from GIT and works out the ratios that need the ration's feed list and
    ''' FBW. GIT and GIT.Rumen are dereferenced without a check, so passing Nothing for GIT raises
    ''' NullReferenceException before any field is set. Ration may be Nothing; Forage_uNDF_30HR then
    ''' stays 0. FBW is used only as a divisor for the per-body-weight ratios, and any value that is
    ''' not positive turns those ratios into -999.
    ''' </summary>
    Public Sub New(ByVal GIT As JALNENEX.Cattle_Class_Library.clsGIT, ByVal Ration As JALNENEX.Cattle_Class_Library.clsRation, ByVal FBW As Single)

        ' Several later steps divide by _TotalDMFed or read it through the TotalDMFed property,
        ' which returns this same field. So this assignment must stay ahead of them.
        _TotalDMFed = GIT.Ration_TotalDMFed
        ' Read straight after the dry-matter total so that both operands of the perDM division are
        ' set before the If that follows.
        _TotalAsFed = GIT.Ration_TotalAsFed

        ' Dry matter as a percent of as-fed weight. Example: 20 DM out of 50 as fed gives 20/50 x
        ' 100 = 40. A zero or negative as-fed total gives 0 rather than a division, so perDM never
        ' holds Infinity or NaN from this step.
        If _TotalAsFed > 0.0! Then
            ' Single arithmetic throughout. Example: 18 DM and 45 as fed gives 18 / 45 x 100 = 40.
            ' If the DM total is NaN the result is NaN, because only the as-fed total is tested.
            _perDM = _TotalDMFed / _TotalAsFed * 100.0!
        Else
            ' Also the result when _TotalAsFed is NaN, since NaN > 0 is False in the comparison
            ' above.
            _perDM = 0.0!
        End If

        ' From here to the end of the additive block, each value is taken from GIT as it stands,
        ' with no unit change. Any unit or basis change has to be made in GIT, not here.
        _Total_CP_Intake = GIT.Total_CP_Intake
        ' Every assignment in this run reads one GIT member into one field. Reordering these lines
        ' changes nothing, because none of them reads a field set earlier in the constructor.
        _Total_SP_Intake = GIT.Total_SP_Intake
        _Total_CHO_Intake = GIT.Total_CHO_Intake
        _Total_NFC_Intake = GIT.Total_NFC_Intake
        _Total_Forage_Intake = GIT.Total_Forage_Intake
        _Total_Conc_Intake = GIT.Total_Conc_Intake
        _Total_NDF_Intake = GIT.Total_NDF_Intake
        _Total_ADF_Intake = GIT.Total_ADF_Intake
        _Total_peNDF_Intake = GIT.Total_peNDF_Intake
        ' Copied into the field here. The forage NDF ratios near the end read
        ' GIT.Total_ForageNDF_Intake again instead of using this field.
        _Total_ForageNDF_Intake = GIT.Total_ForageNDF_Intake
        _Total_ForageADF_Intake = GIT.Total_ForageADF_Intake
        _Total_NDIP_Intake = GIT.Total_NDIP_Intake
        _Total_ADIP_Intake = GIT.Total_ADIP_Intake
        _Total_EE_Intake = GIT.Total_EE_Intake
        _Total_Ash_Intake = GIT.Total_Ash_Intake
        _Total_Lignin_Intake = GIT.Total_Lignin_Intake
        _Total_Lignin_perDM_Intake = GIT.Total_Lignin_perDM_Intake
        _Total_Lactic_Intake = GIT.Total_Lactic_Intake
        _Total_SilAcid_Intake = GIT.Total_SilAcid_Intake
        _Total_OtherOAs_Intake = GIT.Total_OtherOAs_Intake
        _Total_Sugar_Intake = GIT.Total_Sugar_Intake
        _Total_Starch_Intake = GIT.Total_Starch_Intake
        _Total_SolFiber_Intake = GIT.Total_SolFiber_Intake
        _Total_CHO_A1_Intake = GIT.Total_CHO_A1_Intake
        _Total_CHO_A2_Intake = GIT.Total_CHO_A2_Intake
        _Total_CHO_A3_Intake = GIT.Total_CHO_A3_Intake
        _Total_CHO_A4_Intake = GIT.Total_CHO_A4_Intake
        _Total_CHO_B1_Intake = GIT.Total_CHO_B1_Intake
        _Total_CHO_B2_Intake = GIT.Total_CHO_B2_Intake
        _Total_CHO_B3_Intake = GIT.Total_CHO_B3_Intake
        _Total_CHO_C_Intake = GIT.Total_CHO_C_Intake
        _Total_Prot_A_Intake = GIT.Total_Prot_A_Intake
        _Total_Prot_B1_Intake = GIT.Total_Prot_B1_Intake
        _Total_Prot_B2_Intake = GIT.Total_Prot_B2_Intake
        _Total_Prot_B3_Intake = GIT.Total_Prot_B3_Intake
        _Total_Prot_C_Intake = GIT.Total_Prot_C_Intake
        _Total_C12_0_Intake = GIT.Total_C12_0_Intake
        _Total_C14_0_Intake = GIT.Total_C14_0_Intake
        _Total_C16_0_Intake = GIT.Total_C16_0_Intake
        _Total_C16_1_Intake = GIT.Total_C16_1_Intake
        _Total_C18_0_Intake = GIT.Total_C18_0_Intake
        _Total_C18_1_Trans_Intake = GIT.Total_C18_1_Trans_Intake
        _Total_C18_1_Cis_Intake = GIT.Total_C18_1_Cis_Intake
        _Total_C18_2_Intake = GIT.Total_C18_2_Intake
        _Total_C18_3_Intake = GIT.Total_C18_3_Intake
        _Total_C18_4_Intake = GIT.Total_C18_4_Intake
        _Total_OtherLipid_Intake = GIT.Total_OtherLipid_Intake
        ' Copied as it stands. Unlike its neighbours, the GIT member name has no _Intake suffix,
        ' so it must be matched by name and not by pattern.
        _Total_IntTFA = GIT.Total_IntTFA
        _Total_LCFA_Intake = GIT.Total_LCFA_Intake
        _Total_Glycerol_Intake = GIT.Total_Glycerol_Intake
        _Total_Pigment_Intake = GIT.Total_Pigment_Intake
        _Total_NEl_3X_Intake = GIT.Total_NEl_3X_Intake
        ' The concentration copies start here. No division by _TotalDMFed is applied, even though
        ' that total is already set by this point.
        _peNDFConc = GIT.peNDFConc
        _ForageConc = GIT.ForageConc
        _ConcConc = GIT.ConcConc
        _DietCPConc = GIT.DietCPConc
        _DietSPConc = GIT.DietSPConc
        _per_SP_of_CP = GIT.per_SP_of_CP
        _DietEEConc = GIT.DietEEConc
        _DietNFCConc = GIT.DietNFCConc
        _ADFConc = GIT.ADFConc
        _NDFConc = GIT.NDFConc
        _ForageNDFConc = GIT.ForageNDFConc
        _ForageADFConc = GIT.ForageADFConc
        ' Both forage shares come from GIT. The FBW argument is not used anywhere in this block.
        _per_Forage_of_NDF = GIT.per_Forage_of_NDF
        _per_Forage_of_BW = GIT.per_Forage_of_BW
        _LigninConc = GIT.LigninConc
        _Lignin_perDM_Conc = GIT.Lignin_perDM_Conc
        _LacticConc = GIT.LacticConc
        _SilAcidConc = GIT.SilAcidConc
        _OtherOAsConc = GIT.OtherOAsConc
        _SugarConc = GIT.SugarConc
        _StarchConc = GIT.StarchConc
        _SolFiberConc = GIT.SolFiberConc
        _LCFAConc = GIT.LCFAConc
        _AshConc = GIT.AshConc
        _CHO_A1_Conc = GIT.CHO_A1_Conc
        _CHO_A2_Conc = GIT.CHO_A2_Conc
        _CHO_A3_Conc = GIT.CHO_A3_Conc
        _CHO_A4_Conc = GIT.CHO_A4_Conc
        _CHO_B1_Conc = GIT.CHO_B1_Conc
        _CHO_B2_Conc = GIT.CHO_B2_Conc
        _CHO_B3_Conc = GIT.CHO_B3_Conc
        _CHO_C_Conc = GIT.CHO_C_Conc
        _Prot_A_Conc = GIT.Prot_A_Conc
        _Prot_B1_Conc = GIT.Prot_B1_Conc
        _Prot_B2_Conc = GIT.Prot_B2_Conc
        _Prot_B3_Conc = GIT.Prot_B3_Conc
        _Prot_C_Conc = GIT.Prot_C_Conc
        _NEl_3X_Conc = GIT.NEl_3X_Conc
        ' The digestion balance values are taken in GIT's order: intakes, then fecal amounts, then
        ' differences, then TDN.
        _ProteinIntake = GIT.ProteinIntake
        _CHOIntake = GIT.CHOIntake
        _Fat_Intake = GIT.Fat_Intake
        _FecalProtein = GIT.FecalProtein
        _FecalCHO = GIT.FecalCHO
        _FecalFat = GIT.FecalFat
        ' The differences are read from GIT, not formed as intake minus fecal value here. Swapping
        ' this for local subtraction would change results wherever GIT adjusts them.
        _ProteinDiff = GIT.ProteinDiff
        _CHODiff = GIT.CHODiff
        _FatDiff = GIT.FatDiff
        _AdjustedFatDiff = GIT.AdjustedFatDiff
        ' Both TDN values are copied. This class does not recompute one from the other using dry
        ' matter.
        _TotalAppTDN = GIT.TotalAppTDN
        _perTotalAppTDN = GIT.perTotalAppTDN
        _Protein_DE_Conc = GIT.Protein_DE_Conc
        _CHO_DE_Conc = GIT.CHO_DE_Conc
        _FA_DE_Conc = GIT.FA_DE_Conc
        _Total_DE_Conc = GIT.Total_DE_Conc
        _Total_DE_wo_FatModel = GIT.Total_DE_wo_FatModel
        ' The energy pairs are copied together; each _Conc field takes GIT's concentration rather
        ' than dividing its partner by _TotalDMFed.
        _ME_LactCows = GIT.ME_LactCows
        _ME_LactCows_Conc = GIT.ME_LactCows_Conc
        _ME_Other = GIT.ME_Other
        _ME_Other_Conc = GIT.ME_Other_Conc
        _NEl_LactCows = GIT.NEl_LactCows
        _NEl_LactCows_Conc = GIT.NEl_LactCows_Conc
        _NEl_Other = GIT.NEl_Other
        _NEl_Other_Conc = GIT.NEl_Other_Conc
        _NEg_LactCows = GIT.NEg_LactCows
        _NEg_LactCows_Conc = GIT.NEg_LactCows_Conc
        _NEg_Other = GIT.NEg_Other
        _NEg_Other_Conc = GIT.NEg_Other_Conc
        _NEm_LactCows = GIT.NEm_LactCows
        _NEm_LactCows_Conc = GIT.NEm_LactCows_Conc
        _NEm_Other = GIT.NEm_Other
        _NEm_Other_Conc = GIT.NEm_Other_Conc
        ' The four totals are copied as totals. The If block that follows uses different GIT
        ' members, the Inputted_ totals, to form per-DM values.
        _Total_ME = GIT.Total_ME
        _Total_NEl = GIT.Total_NEl
        ' Stays a total. Inputted_NEg, set a few lines below, is the per-DM counterpart from a
        ' different GIT member.
        _Total_NEg = GIT.Total_NEg
        _Total_NEm = GIT.Total_NEm
        ' The NEg and NEm inputs come from GIT as totals and are divided by dry matter fed here to
        ' give a per-unit-DM value. The other NE fields are already concentrations and are copied
        ' as they are. Example: Inputted_NEg_Total 30 with _TotalDMFed 20 gives 1.5. With no dry
        ' matter fed both are 0.
        If _TotalDMFed > 0.0! Then
            ' A very small positive dry-matter total passes the test and can give a very large
            ' result; there is no upper bound. A NaN dry-matter total fails the test and sends
            ' both fields to 0.
            _Inputted_NEg = GIT.Inputted_NEg_Total / _TotalDMFed
            ' Same conversion as for NEg: total divided by dry matter fed. Example:
            ' Inputted_NEm_Total 36 with _TotalDMFed 20 gives 1.8.
            _Inputted_NEm = GIT.Inputted_NEm_Total / _TotalDMFed
        Else
            ' Both Inputted fields are zeroed together, so callers never see one divided and the
            ' other zeroed.
            _Inputted_NEg = 0.0!
            _Inputted_NEm = 0.0!
        End If
        ' Copied after the Inputted fields are set; these concentrations do not depend on them, so
        ' the order between the two steps does not matter.
        _ME_Conc = GIT.ME_Conc
        _NEl_Conc = GIT.NEl_Conc
        _NEg_Conc = GIT.NEg_Conc
        _NEm_Conc = GIT.NEm_Conc
        ' The protein degradability shares and totals are copied as they are. Their percents are
        ' not checked against 100 here.
        _per_RUP_of_CP = GIT.per_RUP_of_CP
        _per_RUP_of_DM = GIT.per_RUP_of_DM
        _per_RDP_of_CP = GIT.per_RDP_of_CP
        _per_RDP_of_DM = GIT.per_RDP_of_DM
        _Total_RUP = GIT.Total_RUP
        _Total_RDP = GIT.Total_RDP
        ' The MP figures are copied; the per_ shares are GIT's and are not recomputed from
        ' MP_Feed, MP_Bact and MP_Total.
        _MP_Feed = GIT.MP_Feed
        _MP_Bact = GIT.MP_Bact
        _MP_Total = GIT.MP_Total
        _per_MP_Feed = GIT.per_MP_Feed
        _per_MP_Bact = GIT.per_MP_Bact
        ' The water intake values open the mineral section. No water value is combined with
        ' _TotalAsFed or _perDM in this class.
        _Predicted_Free_Water_Intake = GIT.Predicted_Free_Water_Intake
        _Total_Water_Intake = GIT.Total_Water_Intake
        ' The eleven water minerals are read in the order Cl to Mo, matching the field
        ' declarations.
        _WaterSource_Cl = GIT.WaterSource_Cl
        _WaterSource_S = GIT.WaterSource_S
        _WaterSource_Ca = GIT.WaterSource_Ca
        _WaterSource_Mg = GIT.WaterSource_Mg
        _WaterSource_Na = GIT.WaterSource_Na
        _WaterSource_K = GIT.WaterSource_K
        _WaterSource_Fe = GIT.WaterSource_Fe
        _WaterSource_Zn = GIT.WaterSource_Zn
        _WaterSource_Cu = GIT.WaterSource_Cu
        _WaterSource_Mn = GIT.WaterSource_Mn
        _WaterSource_Mo = GIT.WaterSource_Mo
        ' The available water minerals are read in the same order as the eleven above, each from
        ' its own GIT member.
        _WaterSource_Cl_Avail = GIT.WaterSource_Cl_Avail
        _WaterSource_S_Avail = GIT.WaterSource_S_Avail
        _WaterSource_Ca_Avail = GIT.WaterSource_Ca_Avail
        _WaterSource_Mg_Avail = GIT.WaterSource_Mg_Avail
        _WaterSource_Na_Avail = GIT.WaterSource_Na_Avail
        _WaterSource_K_Avail = GIT.WaterSource_K_Avail
        _WaterSource_Fe_Avail = GIT.WaterSource_Fe_Avail
        _WaterSource_Zn_Avail = GIT.WaterSource_Zn_Avail
        _WaterSource_Cu_Avail = GIT.WaterSource_Cu_Avail
        _WaterSource_Mn_Avail = GIT.WaterSource_Mn_Avail
        _WaterSource_Mo_Avail = GIT.WaterSource_Mo_Avail
        ' The diet mineral and vitamin block starts the four parallel seventeen-item blocks. Each
        ' block is read in the order Ca through VitE.
        _Ca_Diet_Total = GIT.Ca_Diet_Total
        _P_Diet_Total = GIT.P_Diet_Total
        _Mg_Diet_Total = GIT.Mg_Diet_Total
        _K_Diet_Total = GIT.K_Diet_Total
        _S_Diet_Total = GIT.S_Diet_Total
        _Na_Diet_Total = GIT.Na_Diet_Total
        _Cl_Diet_Total = GIT.Cl_Diet_Total
        _Fe_Diet_Total = GIT.Fe_Diet_Total
        _Zn_Diet_Total = GIT.Zn_Diet_Total
        _Cu_Diet_Total = GIT.Cu_Diet_Total
        _Mn_Diet_Total = GIT.Mn_Diet_Total
        _Se_Diet_Total = GIT.Se_Diet_Total
        _Co_Diet_Total = GIT.Co_Diet_Total
        _I_Diet_Total = GIT.I_Diet_Total
        _VitA_Diet_Total = GIT.VitA_Diet_Total
        _VitD_Diet_Total = GIT.VitD_Diet_Total
        _VitE_Diet_Total = GIT.VitE_Diet_Total
        ' The added amounts are read separately rather than derived as the total minus the diet
        ' amount.
        _Ca_Added = GIT.Ca_Added
        _P_Added = GIT.P_Added
        _Mg_Added = GIT.Mg_Added
        _K_Added = GIT.K_Added
        _S_Added = GIT.S_Added
        _Na_Added = GIT.Na_Added
        _Cl_Added = GIT.Cl_Added
        _Fe_Added = GIT.Fe_Added
        _Zn_Added = GIT.Zn_Added
        _Cu_Added = GIT.Cu_Added
        _Mn_Added = GIT.Mn_Added
        _Se_Added = GIT.Se_Added
        _Co_Added = GIT.Co_Added
        _I_Added = GIT.I_Added
        _VitA_Added = GIT.VitA_Added
        _VitD_Added = GIT.VitD_Added
        _VitE_Added = GIT.VitE_Added
        ' The totals come from GIT and are not summed here from the diet and added values.
        _Ca_Total = GIT.Ca_Total
        _P_Total = GIT.P_Total
        _Mg_Total = GIT.Mg_Total
        _K_Total = GIT.K_Total
        _S_Total = GIT.S_Total
        _Na_Total = GIT.Na_Total
        _Cl_Total = GIT.Cl_Total
        _Fe_Total = GIT.Fe_Total
        _Zn_Total = GIT.Zn_Total
        _Cu_Total = GIT.Cu_Total
        _Mn_Total = GIT.Mn_Total
        _Se_Total = GIT.Se_Total
        _Co_Total = GIT.Co_Total
        _I_Total = GIT.I_Total
        _VitA_Total = GIT.VitA_Total
        _VitD_Total = GIT.VitD_Total
        _VitE_Total = GIT.VitE_Total
        ' The concentration fields are copied. Their percent, ppm and per-kg bases follow GIT, not
        ' _TotalDMFed.
        _per_Ca_Total = GIT.per_Ca_Total
        _per_P_Total = GIT.per_P_Total
        _per_Mg_Total = GIT.per_Mg_Total
        _per_K_Total = GIT.per_K_Total
        _per_S_Total = GIT.per_S_Total
        _per_Na_Total = GIT.per_Na_Total
        _per_Cl_Total = GIT.per_Cl_Total
        _ppm_Fe_Total = GIT.ppm_Fe_Total
        _ppm_Zn_Total = GIT.ppm_Zn_Total
        _ppm_Cu_Total = GIT.ppm_Cu_Total
        _ppm_Mn_Total = GIT.ppm_Mn_Total
        _ppm_Se_Total = GIT.ppm_Se_Total
        _ppm_Co_Total = GIT.ppm_Co_Total
        _ppm_I_Total = GIT.ppm_I_Total
        _KIU_kg_VitA_Total = GIT.KIU_kg_VitA_Total
        _KIU_kg_VitD_Total = GIT.KIU_kg_VitD_Total
        _IU_kg_VitE_Total = GIT.IU_kg_VitE_Total
        ' The available totals are copied in the same seventeen-item order.
        _Ca_Total_Avail = GIT.Ca_Total_Avail
        _P_Total_Avail = GIT.P_Total_Avail
        _Mg_Total_Avail = GIT.Mg_Total_Avail
        _K_Total_Avail = GIT.K_Total_Avail
        _S_Total_Avail = GIT.S_Total_Avail
        _Na_Total_Avail = GIT.Na_Total_Avail
        _Cl_Total_Avail = GIT.Cl_Total_Avail
        _Fe_Total_Avail = GIT.Fe_Total_Avail
        _Zn_Total_Avail = GIT.Zn_Total_Avail
        _Cu_Total_Avail = GIT.Cu_Total_Avail
        _Mn_Total_Avail = GIT.Mn_Total_Avail
        _Se_Total_Avail = GIT.Se_Total_Avail
        _Co_Total_Avail = GIT.Co_Total_Avail
        _I_Total_Avail = GIT.I_Total_Avail
        _VitA_Total_Avail = GIT.VitA_Total_Avail
        _VitD_Total_Avail = GIT.VitD_Total_Avail
        _VitE_Total_Avail = GIT.VitE_Total_Avail
        ' The available concentrations are copied in the same order and with the same units split
        ' as the total concentrations above.
        _per_Ca_Total_Avail = GIT.per_Ca_Total_Avail
        _per_P_Total_Avail = GIT.per_P_Total_Avail
        _per_Mg_Total_Avail = GIT.per_Mg_Total_Avail
        _per_K_Total_Avail = GIT.per_K_Total_Avail
        _per_S_Total_Avail = GIT.per_S_Total_Avail
        _per_Na_Total_Avail = GIT.per_Na_Total_Avail
        _per_Cl_Total_Avail = GIT.per_Cl_Total_Avail
        _ppm_Fe_Total_Avail = GIT.ppm_Fe_Total_Avail
        _ppm_Zn_Total_Avail = GIT.ppm_Zn_Total_Avail
        _ppm_Cu_Total_Avail = GIT.ppm_Cu_Total_Avail
        _ppm_Mn_Total_Avail = GIT.ppm_Mn_Total_Avail
        _ppm_Se_Total_Avail = GIT.ppm_Se_Total_Avail
        _ppm_Co_Total_Avail = GIT.ppm_Co_Total_Avail
        _ppm_I_Total_Avail = GIT.ppm_I_Total_Avail
        _KIU_kg_VitA_Total_Avail = GIT.KIU_kg_VitA_Total_Avail
        _KIU_kg_VitD_Total_Avail = GIT.KIU_kg_VitD_Total_Avail
        _IU_kg_VitE_Total_Avail = GIT.IU_kg_VitE_Total_Avail
        ' The first additive list: fourteen totals, then the fourteen matching DietConc values
        ' from 2629 onwards.
        _Monensin_Total = GIT.Monensin_Total
        _Lasalocid_Total = GIT.Lasalocid_Total
        _Decoquinate_Total = GIT.Decoquinate_Total
        _Yeast_Total = GIT.Yeast_Total
        _Beta_Agonist_Total = GIT.Beta_Agonist_Total
        _Virginiamycin_Total = GIT.Virginiamycin_Total
        _Aureomycin_Total = GIT.Aureomycin_Total
        _Chlortetracycline_Total = GIT.Chlortetracycline_Total
        _Oxytetracycline_Total = GIT.Oxytetracycline_Total
        _Salinomycin_Total = GIT.Salinomycin_Total
        _Zinc_Bacitracin_Total = GIT.Zinc_Bacitracin_Total
        _Enzymes_Total = GIT.Enzymes_Total
        _Toxin_Binders_Total = GIT.Toxin_Binders_Total
        _Flavor_Total = GIT.Flavor_Total
        ' Each DietConc value is read from GIT rather than divided here from its total.
        _Monensin_DietConc = GIT.Monensin_DietConc
        _Lasalocid_DietConc = GIT.Lasalocid_DietConc
        _Decoquinate_DietConc = GIT.Decoquinate_DietConc
        _Yeast_DietConc = GIT.Yeast_DietConc
        _Beta_Agonist_DietConc = GIT.Beta_Agonist_DietConc
        _Virginiamycin_DietConc = GIT.Virginiamycin_DietConc
        _Aureomycin_DietConc = GIT.Aureomycin_DietConc
        _Chlortetracycline_DietConc = GIT.Chlortetracycline_DietConc
        _Oxytetracycline_DietConc = GIT.Oxytetracycline_DietConc
        _Salinomycin_DietConc = GIT.Salinomycin_DietConc
        _Zinc_Bacitracin_DietConc = GIT.Zinc_Bacitracin_DietConc
        _Enzymes_DietConc = GIT.Enzymes_DietConc
        _Toxin_Binders_DietConc = GIT.Toxin_Binders_DietConc
        _Flavor_DietConc = GIT.Flavor_DietConc
        ' The second additive list: thirteen totals, then thirteen DietConc values from 2656
        ' onwards.
        _Amprolium_Total = GIT.Amprolium_Total
        _Bambermycin_Total = GIT.Bambermycin_Total
        _Fenbendazole_Total = GIT.Fenbendazole_Total
        _MGA_Total = GIT.MGA_Total
        _Neomycin_Base_Total = GIT.Neomycin_Base_Total
        _Rabon_Total = GIT.Rabon_Total
        _Rumatel_Total = GIT.Rumatel_Total
        _Tylosin_Total = GIT.Tylosin_Total
        _Tilmicosin_Total = GIT.Tilmicosin_Total
        _EDDI_Total = GIT.EDDI_Total
        _Altosid_Total = GIT.Altosid_Total
        _Clarifly_Total = GIT.Clarifly_Total
        _Zilpaterol_Total = GIT.Zilpaterol_Total
        ' Diet concentrations for the second list, in the same order as its totals.
        _Amprolium_DietConc = GIT.Amprolium_DietConc
        _Bambermycin_DietConc = GIT.Bambermycin_DietConc
        _Fenbendazole_DietConc = GIT.Fenbendazole_DietConc
        _MGA_DietConc = GIT.MGA_DietConc
        _Neomycin_Base_DietConc = GIT.Neomycin_Base_DietConc
        _Rabon_DietConc = GIT.Rabon_DietConc
        _Rumatel_DietConc = GIT.Rumatel_DietConc
        _Tylosin_DietConc = GIT.Tylosin_DietConc
        _Tilmicosin_DietConc = GIT.Tilmicosin_DietConc
        _EDDI_DietConc = GIT.EDDI_DietConc
        _Altosid_DietConc = GIT.Altosid_DietConc
        _Clarifly_DietConc = GIT.Clarifly_DietConc
        _Zilpaterol_DietConc = GIT.Zilpaterol_DietConc
        ' Only niacin, biotin, choline and chromium have added amounts. They are read before their
        ' totals, but neither depends on the other here.
        _Niacin_Added = GIT.Niacin_Added
        _Biotin_Added = GIT.Biotin_Added
        _Choline_Added = GIT.Choline_Added
        _Chromium_Added = GIT.Chromium_Added
        _Niacin_Total = GIT.Niacin_Total
        _Biotin_Total = GIT.Biotin_Total
        _Choline_Total = GIT.Choline_Total
        _Chromium_Total = GIT.Chromium_Total
        ' The organic mineral and other extra totals are copied before their percent partners,
        ' which follow from 2696.
        _Org_Chromium_Total = GIT.Org_Chromium_Total
        _Org_Zinc_Total = GIT.Org_Zinc_Total
        _Org_Copper_Total = GIT.Org_Copper_Total
        _Org_Manganese_Total = GIT.Org_Manganese_Total
        _Org_Selenium_Total = GIT.Org_Selenium_Total
        _Org_Cobalt_Total = GIT.Org_Cobalt_Total
        _Salt_Total = GIT.Salt_Total
        _Organic_Fe_Total = GIT.Organic_Fe_Total
        _Carotene_Total = GIT.Carotene_Total
        _Beta_Carotene_Total = GIT.Beta_Carotene_Total
        _Thiamine_Total = GIT.Thiamine_Total
        _Natural_Vit_E_Total = GIT.Natural_Vit_E_Total
        _Molybdenum_Total = GIT.Molybdenum_Total
        ' Copied from GIT like the other additive values. Unlike Biotin and Choline, niacin has no
        ' DietConc field; its percent value is held here instead.
        _per_Niacin_Total = GIT.per_Niacin_Total
        _Biotin_DietConc = GIT.Biotin_DietConc
        _Choline_DietConc = GIT.Choline_DietConc
        _Chromium_DietConc = GIT.Chromium_DietConc
        ' The percent values line up by name with the totals read from 2677 onwards. Each is GIT's
        ' own value.
        _per_Org_Chromium = GIT.per_Org_Chromium
        _per_Org_Zinc = GIT.per_Org_Zinc
        _per_Org_Copper = GIT.per_Org_Copper
        _per_Org_Manganese = GIT.per_Org_Manganese
        _per_Org_Selenium = GIT.per_Org_Selenium
        _per_Org_Cobalt = GIT.per_Org_Cobalt
        _per_Salt = GIT.per_Salt
        _per_Organic_Fe = GIT.per_Organic_Fe
        _per_Carotene = GIT.per_Carotene
        _per_Beta_Carotene = GIT.per_Beta_Carotene
        _per_Thiamine = GIT.per_Thiamine
        _per_Natural_Vit_E = GIT.per_Natural_Vit_E
        _per_Molybdenum = GIT.per_Molybdenum
        ' Fermented starch as a percent of dry matter. TotalRDCB1 is divided by 1000 to bring it
        ' to the scale of _TotalDMFed, then divided by the dry matter and multiplied by 100.
        ' Example: TotalRDCB1 4500 and _TotalDMFed 20 give 4500/1000 = 4.5, and 4.5/20 x 100 =
        ' 22.5. With no dry matter fed it is 0. This line must stay after _TotalDMFed is assigned
        ' at the top of the constructor.
        If _TotalDMFed > 0.0! Then _Ferm_Starch_DM = GIT.Rumen.TotalRDCB1 / 1000.0! / _TotalDMFed * 100.0! Else _Ferm_Starch_DM = 0.0!

        ' Stored as it comes from GIT. The ratios below divide this same total by 1000 before
        ' relating it to dry matter or body weight.
        _uNDF_g = GIT.uNDF_Total
        ' Undigested NDF as a percent of dry matter fed: total / 1000 / DM x 100. Example:
        ' uNDF_Total 3000 with 20 DM gives 3/20 x 100 = 15. When there is no dry matter the result
        ' is 0, not -999, so a 0 here can mean either no uNDF or no DM.
        If _TotalDMFed > 0.0! Then
            ' Reads the TotalDMFed property, which returns _TotalDMFed, so the value is the same
            ' as the one tested just above.
            _uNDF_per_DM = GIT.uNDF_Total / 1000.0! / TotalDMFed * 100.0!
        Else
            ' In this branch uNDF_per_DM stays 0 even though uNDF_g may hold a nonzero total. A
            ' caller that needs to tell the cases apart should check TotalDMFed as well.
            _uNDF_per_DM = 0.0!
        End If

        ' Undigested NDF as a percent of FBW: total / 1000 / FBW x 100. Example: uNDF_Total 3000
        ' with FBW 600 gives 3/600 x 100 = 0.5. A zero or negative FBW gives -999.
        If FBW > 0.0! Then
            ' A NaN FBW fails the > 0 test and falls to the -999 branch. A very small positive FBW
            ' can give a very large percent.
            _uNDF_per_BW = GIT.uNDF_Total / 1000.0! / FBW * 100.0!
        Else
            ' -999 is a marker meaning the ratio could not be computed. It is an ordinary Single,
            ' so it passes through sums and charts unless readers test for it first.
            _uNDF_per_BW = -999
        End If

        ' Forage NDF intake as a percent of dry matter fed. There is no /1000 here because the
        ' forage NDF intake is already on the dry-matter scale. Example: 5 forage NDF with 20 DM
        ' gives 5/20 x 100 = 25. A zero or negative DM gives -999.
        If _TotalDMFed > 0.0! Then
            ' Uses the TotalDMFed property rather than the field. Both return the same value,
            ' since the property only reads _TotalDMFed.
            _Forage_NDF_per_DM = GIT.Total_ForageNDF_Intake / TotalDMFed * 100.0!
        Else
            ' Here the dry-matter guard yields -999, unlike uNDF_per_DM, which gives 0 under the
            ' same condition. Callers must treat the two markers separately.
            _Forage_NDF_per_DM = -999
        End If
        ' Forage NDF intake as a percent of FBW. Example: 5 with FBW 600 gives 5/600 x 100 = 0.83.
        ' A zero or negative FBW gives -999.
        If FBW > 0.0! Then
            ' This ratio reads GIT.Total_ForageNDF_Intake without the /1000 step used for uNDF.
            ' Example: 6 forage NDF with FBW 500 gives 6 / 500 x 100 = 1.2.
            _Forage_NDF_per_BW = GIT.Total_ForageNDF_Intake / FBW * 100.0!
        Else
            ' The -999 Integer literal widens to Single exactly, so tests against -999 for
            ' equality hold.
            _Forage_NDF_per_BW = -999
        End If

        ' Set to 0 before the loop, so the property reads 0 whenever the Ration, Feeds or Count
        ' checks below stop the loop from running.
        _Forage_uNDF_30HR = 0.0!
        ' The three nested checks let a missing ration, a missing feed list or an empty feed list
        ' all fall through to a zero result instead of raising an exception.
        If Not IsNothing(Ration) Then
            ' IsNothing guards the Feeds reference before Count is read. Ration.DMFed is not
            ' checked in the same way before it is indexed inside the loop.
            If Not IsNothing(Ration.Feeds) Then
                ' With Count 0 the loop bound would be 0 To -1 and the loop would run no times, so
                ' the result is 0 on either path. The upper bound is evaluated once when the For
                ' starts.
                If Ration.Feeds.Count > 0 Then
                    ' Feeds(i) and Ration.DMFed(i) are read with the same index. The two lists
                    ' must therefore stay in the same order and have at least the same length, or
                    ' the dry matter is paired with the wrong feed.
                    For i As Integer = 0 To Ration.Feeds.Count - 1
                        ' Entries that are not clsFeed are skipped. They add nothing to the forage
                        ' total and do not reset it.
                        If TypeOf Ration.Feeds(i) Is JALNENEX.Cattle_Class_Library.clsFeed Then
                            ' Substring test on FeedType that is ordinal and case-sensitive, so
                            ' any type whose text contains "Forage" counts, and "forage" in lower
                            ' case does not. FeedType is dereferenced directly, so a clsFeed with
                            ' FeedType Nothing raises NullReferenceException here.
                            If CType(Ration.Feeds(i), JALNENEX.Cattle_Class_Library.clsFeed).FeedType.Contains("Forage") Then
                                ' Only a positive 30-hour NDF digestibility enters the sum. This
                                ' keeps a blank or zero entry from counting the whole of that
                                ' feed's NDF as undigested.
                                If CType(Ration.Feeds(i), JALNENEX.Cattle_Class_Library.clsFeed).dNDF_30HR > 0.0! Then
                                    ' Undigested forage NDF for this feed = (100 - dNDF_30HR)/100
                                    ' x NDF/100 x DMFed, with dNDF_30HR taken as a percent of NDF
                                    ' and NDF as a percent of DM. Example: dNDF_30HR 55, NDF 45,
                                    ' DMFed 8 gives 0.45 x 0.45 x 8 = 1.62, in the same unit as
                                    ' DMFed. Each qualifying forage adds its own term.
                                    _Forage_uNDF_30HR += ((100.0! - CType(Ration.Feeds(i), JALNENEX.Cattle_Class_Library.clsFeed).dNDF_30HR) / 100.0!) * (CType(Ration.Feeds(i), JALNENEX.Cattle_Class_Library.clsFeed).NDF / 100.0!) * Ration.DMFed(i)
                                End If
                            End If
                        End If
                    Next
                Else
                    ' Reached when the feed list exists but is empty; _Forage_uNDF_30HR keeps 0,
                    ' the value set before the checks.
                    _Forage_uNDF_30HR = 0.0!
                End If
            Else
                ' Reached when the ration has no feed list; the forage uNDF total is 0.
                _Forage_uNDF_30HR = 0.0!
            End If
        Else
            ' Reached when no ration is passed. The per-DM and per-body-weight ratios above are
            ' still computed, because they need only GIT and FBW.
            _Forage_uNDF_30HR = 0.0!
        End If

    End Sub

#End Region

End Class

' Routes a single edit from a text label to one feed property, so callers such as grids, imports
' or forms can set any field by its display caption or its bare property name. First, labels that
' contain "Base Price" or "Working Price" are collapsed to one canonical key. A large Select Case
' then assigns Value to the matching property inside a Try, and any assignment failure is
' re-raised as an ApplicationException. After a successful switch, the optional EditedBy and LUD
' arguments stamp the audit fields, and the function returns "OK". A label that matches no case
' changes no data but still gets the audit stamp.
Partial Public Class clsFeed

    ''' <summary> Edits Feed properties based on the property name and new value </summary>
    ''' <param name="Variable">Property to Edit</param>
    ''' <param name="Value">The new value</param>
    ''' <returns>Response Object</returns>
    Public Function Edit_Feed_Value(ByVal Variable As String, ByVal Value As Object, Optional ByVal EditedBy As String = "", Optional ByVal LUD As DateTime = #1/1/1900#) As String
        ' Contains is an ordinal, case-sensitive substring test, so any caption that embeds the
        ' phrase is collapsed, whatever unit suffix follows it. This call sits outside the Try, so
        ' a Nothing Variable raises a NullReferenceException that reaches the caller unwrapped
        ' rather than as an ApplicationException.
        If Variable.Contains("Base Price") Then
            ' Example: "Base Price ($/cwt)" or "Base Price ($/MT)" both become "Base Price" here
            ' and then hit the BasePrice case. "BasePrice" has no space, so it is left unchanged
            ' and still matches that case through its own alias.
            Variable = "Base Price"
        ElseIf Variable.Contains("Working Price") Then
            ' "Working Price ($/ton)" contains the phrase and becomes "Working Price", so a unit
            ' in the caption never decides which branch runs. Only the collapsed key or
            ' "WorkingPrice" reaches the WorkingPrice case.
            Variable = "Working Price"
        End If

        ' Only the property assignments are guarded. The audit stamping below runs only when no
        ' assignment throws, because the Catch always rethrows.
        Try
            ' Labels must match exactly after the normalization above, and the first Case that
            ' lists the label wins. A label with no matching Case falls through silently, leaving
            ' every data property as it was.
            Select Case Variable
                ' When a property's type differs from Value's runtime type, Visual Basic converts
                ' at run time. A value that cannot be converted, for example non-numeric text sent
                ' to a numeric field, throws and is rewrapped by the Catch.
                Case "Feed Name", "FeedName", "Name" : Name = Value
                Case "Source" : Source = Value
                Case "SourceID", "Source ID" : SourceID = Value
                Case "Mill_ID", "Mill ID" : Mill_ID = Value
                Case "Feed Type", "FeedType" : FeedType = Value
                Case "CompositeID" : CompositeID = Value
                Case "Purchased?", "Purchased" : Purchased = Value
                Case "OnFarm?", "OnFarm" : OnFarm = Value
                Case "Vary DM?", "VaryDM?", "VaryDM" : VaryDM = Value
                Case "Password", "PWD", "pwd", "password" : Password = Value
                Case "Locked" : Locked = Value
                ' This sets LastUpdateDate from Value, but a non-default LUD argument overwrites
                ' it after the Select, so with both given the LUD argument is what remains.
                Case "LastUpdateDate", "Last Update Date", "Last Update", "LastUpdate" : LastUpdateDate = Value
                ' Like LastUpdateDate, this value is replaced afterwards if a non-empty EditedBy
                ' argument is passed.
                Case "LastEditedBy", "Last Edited By", "Edited By", "EditedBy" : LastEditedBy = Value
                Case "Available?", "Available" : Available = Value
                ' The metric and imperial captions both land in the same Density property. This
                ' method does no unit conversion, so the caller must supply the value in whatever
                ' unit the class expects.
                Case "Density", "Density (kg/cu. m)", "Density (lbs/cu. ft)" : Density = Value
                Case "Feed Data Source", "Data Source", "FeedDataSource", "DataSource" : FeedDataSource = Value
                Case "Notes" : Notes = Value


                ' The parenthesised captions cannot arrive here unchanged, because the
                ' normalization above has already turned them into "Base Price". In practice this
                ' branch is reached through "Base Price" or "BasePrice".
                Case "Base Price ($/MT)", "Base Price ($/Ton)", "BasePrice", "Base Price" : BasePrice = Value
                Case "Working Price ($/MT)", "Working Price ($/ton)", "WorkingPrice", "Working Price" : WorkingPrice = Value
                Case "Price_LastUpdateDate" : Price_LastUpdateDate = Value

                Case "Lab" : Lab = Value
                Case "LabSampleID" : LabSampleID = Value
                ' This is the only case with an explicit CDate. Text is parsed as a date under the
                ' current culture, so the same string can read differently on machines with
                ' different regional settings. Text that is not a date throws
                ' InvalidCastException, which becomes an ApplicationException.
                Case "LabSubmissionDate" : LabSubmissionDate = CDate(Value)
                Case "DM (%)", "DM" : DM = Value


                Case "Conc (%DM)", "Conc" : Conc = Value


                Case "Forage (%DM)", "Forage" : Forage = Value
                Case "CP (%DM)", "CP" : CP = Value
                Case "SP (%CP)", "SP" : SP = Value
                ' "Ammonia (%SP)" is treated as a synonym and stores into NPN exactly as given.
                Case "NPN (%SP)", "NPN", "Ammonia (%SP)" : NPN = Value
                Case "ADIP (%CP)", "ADIP" : ADIP = Value
                Case "NDIP (%CP)", "NDIP" : NDIP = Value
                ' IUN_Ross can also be set through the later case listing "IUN_Ross", "IUN" and
                ' its unit captions. Both branches write the same property.
                Case "IUN Ross" : IUN_Ross = Value
                Case "Acetic (%DM)", "Acetic" : Acetic = Value
                Case "Propionic (%DM)", "Propionic" : Propionic = Value
                Case "Butyric (%DM)", "Butyric" : Butyric = Value
                Case "Lactic (%DM)", "Lactic" : Lactic = Value
                Case "Other OAs (%DM)", "OtherOas" : OtherOas = Value
                Case "Sugar (%DM)", "Sugar" : Sugar = Value
                Case "Starch (%DM)", "Starch" : Starch = Value
                Case "ADF (%DM)", "ADF" : ADF = Value
                ' The aNDFom captions are aliases of NDF, so either label overwrites the same
                ' stored value.
                Case "NDF (%DM)", "NDF", "aNDFom", "aNDFom (%DM)" : NDF = Value
                ' "pef" captions are treated as the same quantity as peNDF and share its property.
                Case "peNDF (%NDF)", "peNDF", "pef", "pef (%)" : peNDF = Value
                Case "Lignin (%NDF)", "Lignin" : Lignin = Value
                Case "Ash (%DM)", "Ash" : Ash = Value
                Case "NDIP (%DM)", "NDIP_DM" : NDIP_DM = Value
                Case "ADIP (%DM)", "ADIP_DM" : ADIP_DM = Value
                Case "Lignin (%DM)", "Lignin_DM" : Lignin_DM = Value
                Case "Level-1 RUP-1X (%CP)", "L1_RUP_1X" : L1_RUP_1X = Value
                Case "MET (%CP)", "Met" : Met = Value
                Case "LYS (%CP)", "Lys" : Lys = Value
                Case "ARG (%CP)", "Arg" : Arg = Value
                Case "THR (%CP)", "Thr" : Thr = Value
                Case "LEU (%CP)", "Leu" : Leu = Value
                Case "ILE (%CP)", "Ile" : Ile = Value
                Case "VAL (%CP)", "Val" : Val = Value
                Case "HIS (%CP)", "His" : His = Value
                Case "PHE (%CP)", "Phe" : Phe = Value
                Case "TRP (%CP)", "Trp" : Trp = Value
                Case "Leucine (%DM)", "Leucine" : Leucine = Value
                Case "Isoleucine (%DM)", "Isoleucine" : Isoleucine = Value
                Case "Valine (%DM)", "Valine" : Valine = Value
                Case "Ether Extract (%DM)", "EE", "EE (%DM)" : EE = Value
                Case "TFA (%EE)", "TFA_EE" : TFA_EE = Value
                Case "TFA (%DM)", "TFA_DM" : TFA_DM = Value
                Case "Glycerol (%DM)", "Glycerol" : Glycerol = Value
                Case "C12:0 (%TFA)", "C12_0" : C12_0 = Value
                Case "C14:0 (%TFA)", "C14_0" : C14_0 = Value
                Case "C16:0 (%TFA)", "C16_0" : C16_0 = Value
                Case "C16:1 (%TFA)", "C16_1" : C16_1 = Value
                Case "C18:0 (%TFA)", "C18_0" : C18_0 = Value
                Case "C18:1 Trans (%TFA)", "C18_1_Trans" : C18_1_Trans = Value
                ' A C18:1 caption with no cis/trans qualifier is stored as the cis isomer.
                Case "C18:1 Cis (%TFA)", "C18_1_Cis", "C18:1 (%TFA)" : C18_1_Cis = Value
                Case "C18:2 (%TFA)", "C18_2" : C18_2 = Value
                Case "C18:3 (%TFA)", "C18_3" : C18_3 = Value
                Case "C18:4 (%TFA)", "C18_4" : C18_4 = Value
                Case "Ca (%DM)", "Ca" : Ca = Value
                Case "P (%DM)", "P" : P = Value
                Case "Mg (%DM)", "Mg" : Mg = Value
                Case "K (%DM)", "K" : K = Value
                Case "S (%DM)", "S" : S = Value
                Case "Na (%DM)", "Na" : Na = Value
                Case "Cl (%DM)", "Cl" : Cl = Value
                Case "Fe (ppm)", "Fe" : Fe = Value
                Case "Zn (ppm)", "Zn" : Zn = Value
                Case "Cu (ppm)", "Cu" : Cu = Value
                Case "Mn (ppm)", "Mn" : Mn = Value
                Case "Se (ppm)", "Se" : Se = Value
                Case "Co (ppm)", "Co" : Co = Value
                Case "I (ppm)", "I" : I = Value
                ' The per-kg and per-lb captions share one property without conversion, as do the
                ' vitamin D and E pairs below.
                Case "Vit-A (KIU/kg)", "Vit-A (KIU/lb)", "VitA" : VitA = Value
                Case "Vit-D (KIU/kg)", "Vit-D (KIU/lb)", "VitD" : VitD = Value
                Case "Vit-E (IU/kg)", "Vit-E (IU/lb)", "VitE" : VitE = Value
                Case "CHO-A1 kd (%/hr)", "CHO_A1_kd" : CHO_A1_kd = Value
                Case "CHO-A2 kd (%/hr)", "CHO_A2_kd" : CHO_A2_kd = Value
                Case "CHO-A3 kd (%/hr)", "CHO_A3_kd" : CHO_A3_kd = Value
                Case "CHO-A4 kd (%/hr)", "CHO_A4_kd" : CHO_A4_kd = Value
                Case "CHO-B1 kd (%/hr)", "CHO_B1_kd" : CHO_B1_kd = Value
                Case "CHO-B2 kd (%/hr)", "CHO_B2_kd" : CHO_B2_kd = Value
                Case "CHO-B3 kd (%/hr)", "CHO_B3_kd" : CHO_B3_kd = Value
                Case "CHO-C kd (%/hr)", "CHO_C_kd" : CHO_C_kd = Value
                ' The "Prt" captions map to properties spelled with "Prot", so the label text and
                ' the property name differ here and in the following protein rate cases.
                Case "Prt-A kd (%/hr)", "Prt_A_kd" : Prot_A_kd = Value
                Case "Prt-B1 kd (%/hr)", "Prt_B1_kd" : Prot_B1_kd = Value
                Case "Prt-B2 kd (%/hr)", "Prt_B2_kd" : Prot_B2_kd = Value
                Case "Prt-B3 kd (%/hr)", "Prt_B3_kd" : Prot_B3_kd = Value
                Case "Prt-C kd (%/hr)", "Prt_C_kd" : Prot_C_kd = Value
                Case "Lipolysis Rate (%/hr)", "LipolysisRate" : LipolysisRate = Value
                Case "Adjustment Factor", "AdjFactor" : AdjFactor = Value
                Case "CHO-A1 ID (%DM)", "CHO_A1_ID" : CHO_A1_ID = Value
                Case "CHO-A2 ID (%DM)", "CHO_A2_ID" : CHO_A2_ID = Value
                Case "CHO-A3 ID (%DM)", "CHO_A3_ID" : CHO_A3_ID = Value
                Case "CHO-A4 ID (%DM)", "CHO_A4_ID" : CHO_A4_ID = Value
                Case "CHO-B1 ID (%DM)", "CHO_B1_ID" : CHO_B1_ID = Value
                Case "CHO-B2 ID (%DM)", "CHO_B2_ID" : CHO_B2_ID = Value
                Case "CHO-B3 ID (%DM)", "CHO_B3_ID" : CHO_B3_ID = Value
                Case "CHO-C ID (%DM)", "CHO_C_ID" : CHO_C_ID = Value
                ' Several spellings, with hyphen, underscore, "Prot" and "Prt", are accepted for
                ' the same digestibility field.
                Case "Prot-A ID (%DM)", "Prot_A_ID", "Prt-A ID (%DM)", "Prt_A ID (%DM)" : Prot_A_ID = Value
                Case "Prot-B1 ID (%DM)", "Prot_B1_ID", "Prt-B1 ID (%DM)" : Prot_B1_ID = Value
                Case "Prot-B2 ID (%DM)", "Prot_B2_ID", "Prt-B2 ID (%DM)" : Prot_B2_ID = Value
                Case "Prot-B3 ID (%DM)", "Prot_B3_ID", "Prt-B3 ID (%DM)" : Prot_B3_ID = Value
                Case "Prot-C ID (%DM)", "Prot_C_ID", "Prt-C ID (%DM)" : Prot_C_ID = Value
                Case "Fat ID (%DM)", "Fat_ID" : Fat_ID = Value
                Case "C12:0 ID (%DM)", "C12_0_ID" : C12_0_ID = Value
                Case "C14:0 ID (%DM)", "C14_0_ID" : C14_0_ID = Value
                Case "C16:0 ID (%DM)", "C16_0_ID" : C16_0_ID = Value
                Case "C16:1 ID (%DM)", "C16_1_ID" : C16_1_ID = Value
                Case "C18:0 ID (%DM)", "C18_0_ID" : C18_0_ID = Value
                Case "C18:1 Trans ID (%DM)", "C18_1_Trans_ID" : C18_1_Trans_ID = Value
                Case "C18:1 Cis ID (%DM)", "C18_1_Cis_ID" : C18_1_Cis_ID = Value
                Case "C18:2 ID (%DM)", "C18_2_ID" : C18_2_ID = Value
                Case "C18:3 ID (%DM)", "C18_3_ID" : C18_3_ID = Value
                Case "C18:4 ID (%DM)", "C18_4_ID" : C18_4_ID = Value
                Case "Other Lipid ID (%DM)", "OtherLipid_ID" : OtherLipid_ID = Value
                Case "DHA ID (%DM)", "DHA_ID" : DHA_ID = Value
                Case "EPA ID (%DM)", "EPA_ID" : EPA_ID = Value
                Case "DPA ID (%DM)", "DPA_ID" : DPA_ID = Value
                Case "NEl_3X" : NEl_3X = Value
                Case "Ca Bioavailability (g/g)", "Ca_BioAvail" : Ca_BioAvail = Value
                Case "P Bioavailability (g/g)", "P_BioAvail" : P_BioAvail = Value
                Case "Mg Bioavailability (g/g)", "Mg_BioAvail" : Mg_BioAvail = Value
                Case "K Bioavailability (g/g)", "K_BioAvail" : K_BioAvail = Value
                Case "S Bioavailability (g/g)", "S_BioAvail" : S_BioAvail = Value
                Case "Na Bioavailability (g/g)", "Na_BioAvail" : Na_BioAvail = Value
                Case "Cl Bioavailability (g/g)", "Cl_BioAvail" : Cl_BioAvail = Value
                Case "Fe Bioavailability (mg/mg)", "Fe_BioAvail" : Fe_BioAvail = Value
                Case "Zn Bioavailability (mg/mg)", "Zn_BioAvail" : Zn_BioAvail = Value
                Case "Cu Bioavailability (mg/mg)", "Cu_BioAvail" : Cu_BioAvail = Value
                Case "Mn Bioavailability (mg/mg)", "Mn_BioAvail" : Mn_BioAvail = Value
                Case "Se Bioavailability (mg/mg)", "Se_BioAvail" : Se_BioAvail = Value
                Case "Co Bioavailability (mg/mg)", "Co_BioAvail" : Co_BioAvail = Value
                Case "I Bioavailability (mg/mg)", "I_BioAvail" : I_BioAvail = Value
                Case "Vit-A Bioavailability (IU/IU)", "VitA_BioAvail" : VitA_BioAvail = Value
                Case "Vit-D Bioavailability (IU/IU)", "VitD_BioAvail" : VitD_BioAvail = Value
                Case "Vit-E Bioavailability (IU/IU)", "VitE_BioAvail" : VitE_BioAvail = Value
                Case "Monensin" : Monensin = Value
                Case "Lasalocid" : Lasalocid = Value
                Case "Decoquinate" : Decoquinate = Value
                Case "Yeast" : Yeast = Value
                Case "Beta Agonist", "BetaAgonist", "Beta_Agonist (ppm)", "Beta_Agonist" : Beta_Agonist = Value
                Case "Virginiamycin" : Virginiamycin = Value
                Case "Aureomycin" : Aureomycin = Value
                Case "Chlortetracycline" : Chlortetracycline = Value
                Case "Oxytetracycline" : Oxytetracycline = Value
                Case "Salinomycin" : Salinomycin = Value
                Case "Zinc Bacitracin", "ZincBacitracin", "Zinc_Bacitracin (ppm)" : Zinc_Bacitracin = Value
                Case "Niacin (%DM)", "Niacin" : Niacin = Value
                Case "Biotin (%DM)", "Biotin" : Biotin = Value
                Case "Choline (%DM)", "Choline" : Choline = Value
                Case "Chromium (ppm)", "Chromium" : Chromium = Value
                Case "Organic Chromium (%Chromium)", "Org_Chromium" : Org_Chromium = Value
                Case "Organic Zinc (%Zn)", "Org_Zinc" : Org_Zinc = Value
                Case "Organic Copper (%Cu)", "Org_Copper" : Org_Copper = Value
                Case "Organic Manganese (%Mn)", "Org_Manganese" : Org_Manganese = Value
                Case "Organic Selenium (%Se)", "Org_Selenium" : Org_Selenium = Value
                Case "Organic Cobalt (%Co)", "Org_Cobalt" : Org_Cobalt = Value
                Case "Enzymes" : Enzymes = Value
                Case "Toxin Binders", "ToxinBinders", "Toxin_Binders (act/kg)" : Toxin_Binders = Value
                Case "Flavor" : Flavor = Value
                ' The kg and lb captions for every optimisation bound in this block write the same
                ' property, so the number is stored in whatever unit the caller used.
                Case "LDC Opt. Min (kg)", "LDC Opt. Min (lb)", "LDC_Opt_Min" : LDC_Opt_Min = Value
                Case "LDC Opt. Max (kg)", "LDC Opt. Max (lb)", "LDC_Opt_Max" : LDC_Opt_Max = Value
                Case "LBC Opt. Min (kg)", "LBC Opt. Min (lb)", "LBC_Opt_Min" : LBC_Opt_Min = Value
                Case "LBC Opt. Max (kg)", "LBC Opt. Max (lb)", "LBC_Opt_Max" : LBC_Opt_Max = Value
                Case "DC Opt. Min (kg)", "DC Opt. Min (lb)", "DC_Opt_Min" : DC_Opt_Min = Value
                Case "DC Opt. Max (kg)", "DC Opt. Max (lb)", "DC_Opt_Max" : DC_Opt_Max = Value
                Case "RH Opt. Min (kg)", "RH Opt. Min (lb)", "RH_Opt_Min" : RH_Opt_Min = Value
                Case "RH Opt. Max (kg)", "RH Opt. Max (lb)", "RH_Opt_Max" : RH_Opt_Max = Value
                Case "GF Opt. Min (kg)", "GF Opt. Min (lb)", "GF_Opt_Min" : GF_Opt_Min = Value
                Case "GF Opt. Max (kg)", "GF Opt. Max (lb)", "GF_Opt_Max" : GF_Opt_Max = Value
                Case "DP Opt. Min (kg)", "DP Opt. Min (lb)", "DP_Opt_Min" : DP_Opt_Min = Value
                Case "DP Opt. Max (kg)", "DP Opt. Max (lb)", "DP_Opt_Max" : DP_Opt_Max = Value
                Case "LDC_DefaultAmt" : LDC_DefaultAmt = Value
                Case "LBC_DefaultAmt" : LBC_DefaultAmt = Value
                Case "DC_DefaultAmt" : DC_DefaultAmt = Value
                Case "RH_DefaultAmt" : RH_DefaultAmt = Value
                Case "GF_DefaultAmt" : GF_DefaultAmt = Value
                Case "DP_DefaultAmt" : DP_DefaultAmt = Value
                Case "Inventory Amount" : InventoryAmount = Value
                Case "Inventory Days" : InventoryDays = Value
                Case "Shrink Percentage" : ShrinkPercentage = Value
                Case "Minimum Percentage Used" : MinPercentageUsed = Value
                ' "RUP (%DM)" feeds Inputted_RUP, which is separate from the L1_RUP_1X field set
                ' earlier.
                Case "Inputted RUP", "RUP (%DM)" : Inputted_RUP = Value
                Case "Urea", "Urea (%DM)" : Urea = Value
                Case "Vegetable_Fat", "Vegetable Fat (%EE)" : Vegetable_Fat = Value
                Case "Animal_Protein", "Animal Protein (%CP)" : Animal_Protein = Value
                Case "Inputted_NEg", "Inputted NEg (Mcal/kg)" : Inputted_NEg = Value
                Case "Inputted_NEm", "Inputted NEm (Mcal/kg)" : Inputted_NEm = Value
                Case "Inputted_TDN", "Inputted TDN (%DM)" : Inputted_TDN = Value
                Case "Salt", "Salt (%DM)" : Salt = Value
                Case "Organic_Fe", "Organic Fe (%Fe)" : Organic_Fe = Value
                Case "Carotene", "Carotene (ppm)" : Carotene = Value
                Case "Beta_Carotene", "Beta Carotene (%DM)" : Beta_Carotene = Value
                Case "Thiamine", "Thiamine (%DM)" : Thiamine = Value
                Case "Amprolium", "Amprolium (%DM)" : Amprolium = Value
                Case "Bambermycin", "Bambermycin (g/kg)" : Bambermycin = Value
                Case "Fenbendazole", "Fenbendazole (%DM)" : Fenbendazole = Value
                Case "MGA", "MGA (ppm)" : MGA = Value
                Case "Neomycin_Base", "Neomycin Base (g/kg)" : Neomycin_Base = Value
                Case "Rabon", "Rabon (%DM)" : Rabon = Value
                Case "Rumatel", "Rumatel (%DM)" : Rumatel = Value
                Case "Tylosin", "Tylosin (g/kg)" : Tylosin = Value
                Case "Tilmicosin", "Tilmicosin (g/kg)" : Tilmicosin = Value
                Case "EDDI", "EDDI (ppm)" : EDDI = Value
                Case "Altosid", "Altosid (%DM)" : Altosid = Value
                Case "Clarifly", "Clarifly (%DM)" : Clarifly = Value
                Case "Zilpaterol", "Zilpaterol (g/kg)" : Zilpaterol = Value

                Case "Natural_Vit_E", "Natural Vit E (%E)" : Natural_Vit_E = Value
                Case "TSI", "TSI (%DM)" : TSI = Value
                Case "Gosypol", "Gosypol (%DM)" : Gosypol = Value
                Case "DHA", "DHA (%TFA)" : DHA = Value
                Case "EPA", "EPA (%DM)" : EPA = Value
                Case "DPA", "DPA (%TFA)" : DPA = Value
                Case "Molybdenum", "Molybdenum (ppm)" : Molybdenum = Value
                Case "Aflatoxin_B1", "Aflatoxin B1 (ppb)" : Aflatoxin_B1 = Value
                Case "Aflatoxin_B2", "Aflatoxin B2 (ppb)" : Aflatoxin_B2 = Value
                Case "Aflatoxin_G1", "Aflatoxin G1 (ppb)" : Aflatoxin_G1 = Value
                Case "Aflatoxin_G2", "Aflatoxin G2 (ppb)" : Aflatoxin_G2 = Value
                Case "Vomitoxin", "Vomitoxin (ppb)" : Vomitoxin = Value
                Case "DON_3_Acetyl", "DON 3-Acetyl (ppm)", "Don_3Ac" : DON_3_Acetyl = Value
                Case "DON_15_Acetyl", "DON 15-Acetyl (ppm)", "Don_15Ac" : DON_15_Acetyl = Value
                Case "Zearalenone", "Zearalenone (ppm)" : Zearalenone = Value
                Case "Ochratoxin", "Ochratoxin (ppm)" : Ochratoxin = Value
                Case "T2", "T2 (ppm)" : T2 = Value
                Case "Fumonisin_B1", "Fumonisin B1 (ppm)" : Fumonisin_B1 = Value
                Case "Fumonisin_B2", "Fumonisin B2 (ppb)" : Fumonisin_B2 = Value
                Case "Fumonisin_B3", "Fumonisin B3 (ppb)" : Fumonisin_B3 = Value
                Case "Mold", "Mold (CFU/g)" : Mold = Value
                Case "Ergot", "Ergot (ppm)" : Ergot = Value
                Case "Slaframine", "Slaframine (ppm)" : Slaframine = Value
                Case "Patulin", "Patulin (ppm)" : Patulin = Value
                Case "Citrinin", "Citrinin (CFU/g)" : Citrinin = Value

                Case "P_Avail", "Inputted P Avail (%DM)" : P_Avail = Value
                Case "uNDF", "uNDF (%DM)" : uNDF = Value
                Case "dNDF_x", "dNDF_x (%NDF)" : dNDF_x = Value
                Case "dStarch2", "dStarch2 (%Starch)" : dStarch2 = Value
                Case "dStarch7", "dStarch7 (%Starch)" : dStarch7 = Value
                Case "dNDF_In_Vitro_Hours" : dNDF_In_Vitro_Hours = Value
                Case "uNDF_For_CHO_C" : uNDF_For_CHO_C = Value
                ' The NDFDom and uNDFDom captions both store directly into the dNDF property with
                ' no complement taken. A caller must therefore pass a value already on the scale
                ' this property uses, and the same applies to the 30, 72, 120 and 240 hour cases.
                Case "dNDF_12HR", "NDFDom_IV_12hr", "uNDFDom_IV_12hr" : dNDF_12HR = Value
                Case "dNDF_30HR", "NDFDom_IV_30hr", "uNDFDom_IV_30hr" : dNDF_30HR = Value
                Case "dNDF_72HR", "NDFDom_IV_72hr", "uNDFDom_IV_72hr" : dNDF_72HR = Value
                Case "dNDF_120HR", "NDFDom_IV_120hr", "uNDFDom_IV_120hr" : dNDF_120HR = Value
                Case "dNDF_240HR", "NDFDom_IV_240hr", "uNDFDom_IV_240hr" : dNDF_240HR = Value
                Case "Use_UN_Ross" : Use_UN_Ross = Value
                Case "RUN_Ross" : RUN_Ross = Value
                ' This branch and the earlier "IUN Ross" branch both set IUN_Ross. "IUN (%CP)" and
                ' "IUN (%N)" are stored identically despite their different units.
                Case "IUN_Ross", "IUN", "IUN (%CP)", "IUN (%N)" : IUN_Ross = Value
                Case "TAG_ID" : TAG_ID = Value
                Case "Alt_ID_1" : Alt_ID_1 = Value
                Case "Alt_ID_2" : Alt_ID_2 = Value
                Case "Alt_ID_3" : Alt_ID_3 = Value
                Case "Alt_ID_4" : Alt_ID_4 = Value
                Case "Product_Type" : Product_Type = Value

                ' The multi-line Case form behaves the same as the single-line "Case x : y" form
                ' used above.
                Case "CP_NPN"
                    CP_NPN = Value
                Case "BMD"
                    BMD = Value
                Case "Sulfamethazine"
                    Sulfamethazine = Value
                Case "Laidlomycin"
                    Laidlomycin = Value
                Case "Poloxalene"
                    Poloxalene = Value
                Case "Ractopamine"
                    Ractopamine = Value
                Case "Menadione"
                    Menadione = Value
                Case "Vit_C"
                    Vit_C = Value
                Case "Riboflavin"
                    Riboflavin = Value
                Case "PantothenicAcid"
                    PantothenicAcid = Value
                Case "Pyridoxine"
                    Pyridoxine = Value
                Case "FolicAcid"
                    FolicAcid = Value
                Case "Vit_B12" : Vit_B12 = Value
                Case "Calibrate_Starch" : Calibrate_Starch = Value
                Case "Calibrate_Fiber" : Calibrate_Fiber = Value
                Case "GPN" : GPN = Value
                Case "FPN" : FPN = Value
            End Select
        Catch ex As Exception
            ' Only the message text is passed on. The original exception is not attached as an
            ' inner exception, so callers see an ApplicationException without the original type or
            ' stack trace.
            Throw New ApplicationException(ex.Message)
        End Try

        ' An empty string means "not supplied". Because this runs after the switch, it overrides a
        ' LastEditedBy value set through a label in the same call. Example:
        ' Edit_Feed_Value("Edited By", "A", "B") leaves LastEditedBy as "B".
        If EditedBy <> "" Then
            LastEditedBy = EditedBy
        End If
        ' 1/1/1900 is the "not supplied" sentinel, so that exact date can never be stamped through
        ' LUD, though it can still be set through the "LastUpdateDate" label. The stamp also runs
        ' when the label matched nothing.
        If LUD <> #1/1/1900# Then
            LastUpdateDate = LUD
        End If

        ' On normal completion the result is always "OK". Every failure inside the switch surfaces
        ' as an exception rather than as a different return string.
        Return "OK"
    End Function

End Class

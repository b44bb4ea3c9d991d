' Maps the name of a ration output to the unit label shown beside its value. One Select Case
' compares the name against fixed lists of names, and the first Case containing it sets the label.
' Some labels are fixed text, some are fetched through RM.GetString, and some depend on
' My.Settings values read at call time. Names that match no list get "N/A".
Partial Module mod_RationOuputFunctions

    ''' <summary>
    ''' Returns a unit label for OutputName and never raises for an unknown name. An empty or
    ''' unlisted name falls to Case Else and yields "N/A". Matching is exact string comparison, so a
    ''' name that differs in spacing or wording also gets "N/A".
    ''' </summary>
    Public Function Get_Ration_Output_Units(ByVal OutputName As String) As String
        Dim Output_Units As String
        Select Case OutputName
            ' Cost outputs join the current My.Settings.CurrencyUnits text with the resource
            ' string for "/hd". A currency setting of "$" therefore gives "$" followed by that
            ' per-head suffix. Changing the setting changes the label on the next call.
            Case "IOFC", "IOpurFC", "Cost", "PurchasedCost" : Output_Units = My.Settings.CurrencyUnits & RM.GetString("/hd")
            ' The percent sign here is literal text, while the dry-matter percentages below are
            ' fetched through RM.GetString.
            Case "DM (%)", "Milk Fever Risk (%)", "TDN (%)", "CP (%)", "Predicted Milk True Protein (%)", "Predicted Milk Fat (%)" : Output_Units = "%"
            ' Daily mass outputs all share one label fetched with the "kg/day" key. This label
            ' does not change with the Metric setting.
            Case "DMI", "DMI_NRC", "ME Prod", "MP Prod", "Predicted Milk Production", "Drinking Water Intake", "Total Water Intake", "ECM", "Inputted Milk Production", "Actual Milk Production", "ME ADG + Preg", "MP ADG + Preg", "Component Yield (Fat+Protein)" : Output_Units = RM.GetString("kg/day")
            Case "Forage (%DM)", "NFC", "peNDF", "Lactic", "Sugar", "Starch", "Sol. Fiber", "Ferm. CHO (%DM)", "Ferm. Fiber (%DM)", "Ferm. Starch (%DM)", "Ferm. Sugar (%DM)", "Ferm. Sol. Fiber (%DM)", "EE", "LCFA", "Total UNSAT", "RUP (%DM)", "RDP (%DM)", "Inputted RUP (%DM)", "Inputted RDP (%DM)", "Ash", "NDF (%DM)", "ADF (%DM)", "Ca (%DM)", "P (%DM)", "K (%DM)", "Mg (%DM)", "S (%DM)", "Na (%DM)", "Cl (%DM)", "Niacin (%DM)", "Salt (%DM)", "Forage NDF (%DM)", "Lignin (%DM)", "uNDF (%DM)", "Ca Added (%DM)", "P Added (%DM)", "K Added (%DM)", "Mg Added (%DM)", "S Added (%DM)", "Na Added (%DM)", "Cl Added (%DM)", "CHO-C (%DM)", "TFA (%DM)", "Butyric (%DM)", "Sugar + Starch", "Acetic (%DM)", "Propionic (%DM)", "peCHO C" : Output_Units = RM.GetString("%DM")
            Case "Ferm. Starch (%Starch)" : Output_Units = RM.GetString("%Starch")
            ' "%Rqd" is fixed text, so this label is the same for every resource lookup.
            Case "ME", "MP", "Rumen NH3", "Peptides", "Ca (%Rqd)", "P (%Rqd)", "K (%Rqd)", "Mg (%Rqd)", "S (%Rqd)", "Na (%Rqd)", "Cl (%Rqd)", "Fe (%Rqd)", "Zn (%Rqd)", "Co (%Rqd)", "I (%Rqd)", "Mn (%Rqd)", "Se (%Rqd)", "Cu (%Rqd)", "Vit-A (%Rqd)", "Vit-D (%Rqd)", "Vit-E (%Rqd)", "MET (%Rqd)", "LYS (%Rqd)", "ARG (%Rqd)", "THR (%Rqd)", "LEU (%Rqd)", "ILE (%Rqd)", "VAL (%Rqd)", "HIS (%Rqd)", "PHE (%Rqd)", "TRP (%Rqd)" : Output_Units = "%Rqd"
            Case "MP Supply (g)", "CHO-C", "Ca (g)", "P (g)", "K (g)", "Mg (g)", "S (g)", "Na (g)", "Cl (g)", "MET (g)", "LYS (g)", "ARG (g)", "THR (g)", "LEU (g)", "ILE (g)", "VAL (g)", "HIS (g)", "PHE (g)", "TRP (g)", "Predicted Milk True Protein (g)", "Actual Milk True Protein (g)", "Predicted Milk Fat (g)", "Actual Milk Fat (g)", "JALNENEX Casein Yield", "Total Manure N (g)", "Total Manure P (g)", "Ca Added (g)", "P Added (g)", "K Added (g)", "Mg Added (g)", "S Added (g)", "Na Added (g)", "Cl Added (g)", "RUP (g)", "RDP (g)", "Inputted RUP (g)", "Inputted RDP (g)", "Urea (g)", "Vegetable Fat (g)", "Animal Protein (g)", "Inputted TDN (g)", "DHA (g)", "EPA (g)", "DPA (g)", "Inputted P Avail (g)", "uNDF (g)", "C18:2 Intake (g)", "C18:3 Intake (g)", "RUFAL Intake (g)", "EAA (g)", "Total EAA Req. (g)", "C16:0 Intake (g)", "Butyric (g)" : Output_Units = "g"
            Case "Ferm. CHO" : Output_Units = "%CHO"
            ' "NONE" marks a name that is known but has no unit. This keeps such names apart from
            ' unknown names, which return "N/A".
            Case "DTC_BCS", "CNCPS Rumen pH", "JALNENEX Rumen pH", "JALNENEX Rumen pH < 5.8 Hrs", "LYS:MET" : Output_Units = "NONE"
            Case "MUN", "Milk Urea (mg/dl)" : Output_Units = "mg/dl"
            ' This Case exists apart from the next one, but both return the same "Mcal" label.
            Case "Urea Cost" : Output_Units = "Mcal"
            Case "NEl_3X", "Inputted NEg (Mcal)", "Inputted NEm (Mcal)", "CH4 (Mcal)", "Inputted NEl (Mcal)" : Output_Units = "Mcal"
            ' Energy concentrations listed here and on the "Conc." line further down both return
            ' "Mcal/kg".
            Case "Inputted NEg (Mcal/kg)", "Inputted NEm (Mcal/Kg)", "Inputted NEl (Mcal/Kg)" : Output_Units = "Mcal/kg"
            Case "Inputted NEg (MJ/kg)" : Output_Units = "MJ/kg"
            Case "Inputted NEg (Mcal/lb)" : Output_Units = "Mcal/lb"
            Case "Inputted NEg (MJ/lb)" : Output_Units = "MJ/lb"
            Case "MET (%MP)", "LYS (%MP)", "ARG (%MP)", "THR (%MP)", "LEU (%MP)", "ILE (%MP)", "VAL (%MP)", "HIS (%MP)", "PHE (%MP)", "TRP (%MP)", "Microbial MP (%MP)" : Output_Units = "%MP"
            ' The label is returned exactly as written, as one fixed text.
            Case "JALNENEX VS Cheddar Yield" : Output_Units = "kg Chedder/100 kg Milk"
            Case "SP", "RDP (%CP)", "RUP (%CP)", "Inputted RUP (%CP)", "Inputted RDP (%CP)" : Output_Units = "%CP"
            Case "ME Conc.", "NEl Conc.", "NEg Conc.", "NEm Conc.", "NEl_3X Conc" : Output_Units = "Mcal/kg"
            ' Outputs measured as a share of NDF get their label through the "%NDF" key.
            Case "ForageNDF (%NDF)", "dNDF24", "dNDF-12HR (%NDF)", "dNDF-30HR (%NDF)", "dNDF-72HR (%NDF)", "dNDF-120HR (%NDF)", "dNDF-240HR (%NDF)" : Output_Units = RM.GetString("%NDF")
            Case "Monensin (mg/day)", "Lasalocid (mg/day)", "Chlortetracycline (mg/day)" : Output_Units = "mg/day"
            Case "Fe (mg)", "Zn (mg)", "Co (mg)", "I (mg)", "Mn (mg)", "Se (mg)", "Cu (mg)", "Fe Added (mg)", "Zn Added (mg)", "Co Added (mg)", "I Added (mg)", "Mn Added (mg)", "Se Added (mg)", "Cu Added (mg)", "Organic Fe (mg)", "Carotene (mg)", "Beta Carotene (mg)", "Thiamine (mg)", "Amprolium (mg)", "Bambermycin (mg)", "Fenbendazole (mg)", "MGA (mg)", "Neomycin Base (mg)", "Rabon (mg)", "Rumatel (mg)", "Tylosin (mg)", "Tilmicosin (mg)", "EDDI (mg)", "Altosid (mg)", "Clarifly (mg)", "Zilpatero (mg)", "Gosypol (mg)", "Molybdenum (mg)", "Aflatoxin B1 (mg)", "Aflatoxin B2 (mg)", "Aflatoxin G1 (mg)", "Aflatoxin G2 (mg)", "Vomitoxin (mg)", "DON 3-Acetyl (mg)", "DON 15-Acetyl (mg)", "Zearalenone (mg)", "Ochratoxin (mg)", "T2 (mg)", "Fumonisin B1 (mg)", "Fumonisin B2 (mg)", "Fumonisin B3 (mg)", "Ergot (mg)", "Slaframine (mg)", "Patulin (mg)" : Output_Units = "mg"
            Case "Fe (ppm)", "Zn (ppm)", "Co (ppm)", "I (ppm)", "Mn (ppm)", "Se (ppm)", "Cu (ppm)", "Monensin (ppm)", "Lasalocid (ppm)", "Chlortetracycline (ppm)", "Fe Added (ppm)", "Zn Added (ppm)", "Co Added (ppm)", "I Added (ppm)", "Mn Added (ppm)", "Se Added (ppm)", "Cu Added (ppm)", "Biotin (ppm)", "Choline (ppm)", "Chromium (ppm)", "Molybdenum (ppm)" : Output_Units = "ppm"
            Case "DCAD1 (meq/kg)", "DCAD2 (meq/kg)" : Output_Units = "meq/kg"
            Case "Vit-A", "Vit-D", "Vit-A Added (KIU/kg)", "Vit-D Added (KIU/kg)" : Output_Units = "KIU/kg"
            Case "Vit-E", "Vit-E Added (IU/kg)" : Output_Units = "IU/kg"
            Case "Vit-A (KIU)", "Vit-D (KIU)", "Vit-A Added (KIU)", "Vit-D Added (KIU)" : Output_Units = "KIU"
            Case "Vit-E (IU)", "Vit-E Added (IU)", "Natural Vit E (IU)" : Output_Units = "IU"
            ' Each organic-mineral output is labelled as a percentage of its own mineral, one Case
            ' per mineral.
            Case "Org_Zn (%Zn)" : Output_Units = "%Zn"
            Case "Org_Se (%Se)" : Output_Units = "%Se"
            Case "Org_Co (%Co)" : Output_Units = "%Co"
            Case "Org_Mn (%Mn)" : Output_Units = "%Mn"
            Case "Org_Cu (%Cu)" : Output_Units = "%Cu"
            Case "Org_Chromium (%Chromium)" : Output_Units = "%Chromium"
            Case "Mold (CFU)", "Citrinin (CFU)" : Output_Units = "CFU"
            ' The label follows My.Settings.Metric at the moment of the call. True gives "kg" and
            ' False gives "lbs", and the result is not stored. "Butyric" here differs from
            ' "Butyric (%DM)" and "Butyric (g)", which match earlier Cases.
            Case "Urea (kg)", "aNDFom", "Forage uNDF-30HR", "Forage dNDF-30HR", "Forage", "Butyric" : If My.Settings.Metric Then Output_Units = "kg" Else Output_Units = "lbs"
            ' Body-weight ratios get their label through the "per_BW" key rather than fixed text.
            Case "Total NDF (%BW)", "ForageNDF (%BW)", "Milk Production (%BW)", "ECM (%BW)", "Concentrate Intake (%BW)", "uNDF (%BW)", "uNDF-12HR (%BW)", "uNDF-30HR (%BW)", "uNDF-72HR (%BW)", "uNDF-120HR (%BW)", "uNDF-240HR (%BW)", "Allowable Milk (%BW)", "DMI (%BW)", "Component Yield (Fat+Protein) %BW" : Output_Units = RM.GetString("per_BW")
            ' Ratios of amino acids to ME all share the same "g/Mcal" label.
            Case "MET:ME", "LYS:ME", "ARG:ME", "THR:ME", "LEU:ME", "ILE:ME", "VAL:ME", "HIS:ME", "PHE:ME", "TRP:ME", "EAA:ME" : Output_Units = "g/Mcal"
            ' Like the mass Case above, this label switches between "g/kg" and "g/lb" on
            ' My.Settings.Metric.
            Case "MP Supply (g/DMI)" : If My.Settings.Metric Then Output_Units = "g/kg" Else Output_Units = "g/lb"
            Case "Feed Efficiency" : Output_Units = "ECM/DMI"
            ' Any name not listed above ends here, so a new output needs its name added to a Case
            ' to get a real unit.
            Case Else : Output_Units = "N/A"
        End Select

        ' Assigning to the function name sets the value that the function returns.
        Get_Ration_Output_Units = Output_Units
    End Function

End Module

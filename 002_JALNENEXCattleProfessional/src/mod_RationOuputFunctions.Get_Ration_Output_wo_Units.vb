' Maps an output name that carries a unit or basis suffix, such as "MET (g)" or "Fe (ppm)", to a
' display label without that suffix, by passing a fixed key to RM.GetString and returning what
' that call returns. A single Select Case on the exact name picks the key, and the first matching
' Case returns at once, so each name yields one string and nothing is kept between calls. Names
' that differ only by unit, like "LYS (%MP)", "LYS (%Rqd)" and "LYS (g)", share one key and so
' produce identical text. A few cases build the label from two keys joined by "/" or a space. Any
' name not listed comes back exactly as passed, suffix included.
Imports JALNENEX.Cattle.Professional.DairyCattle.CurrentHerd.Feed
Imports JALNENEX.Cattle.Professional.mod_ErrorLogging
Imports JALNENEX.Cattle.Professional.mod_RegionalSettingsCode

Partial Module mod_RationOuputFunctions

    ''' <summary>
    ''' Return the ration outputs without the Units
    ''' </summary>
    Public Function Get_Ration_Output_wo_Units(ByVal OutputName As String) As String
        ' Matching is whole-string equality under the file's Option Compare setting (Binary, so
        ' case-sensitive, unless set otherwise). No text is parsed or trimmed, so a new unit
        ' variant of an existing output needs its own Case or it falls through unchanged. A
        ' Nothing OutputName matches no Case and is returned as Nothing by Case Else.
        Select Case OutputName
            Case "Inputted Milk Production"
                ' Where an output name never carried a unit, the key is simply the name itself, so
                ' the label is whatever RM.GetString gives for that same text.
                Return RM.GetString("Inputted Milk Production")


            Case "Actual Milk Production"
                Return RM.GetString("Actual Milk Production")


            Case "IOFC"
                Return RM.GetString("IOFC")


            Case "IOpurFC"
                Return RM.GetString("IOpurFC")


            Case "Cost"
                Return RM.GetString("Cost")


            Case "Cost per ADG"
                ' Builds the label from two separate keys with a literal "/" between them. If the
                ' "Cost" text is "Cost" and the "Inputted ADG" text is "Inputted ADG", the result
                ' is "Cost/Inputted ADG"; changing either key's text changes this label as well.
                Return RM.GetString("Cost") & "/" & RM.GetString("Inputted ADG")

            Case "PurchasedCost"
                ' The case text has no "/hd" but the key does, so this label carries a per-head
                ' qualifier that the incoming name lacks.
                Return RM.GetString("Purchased Cost/hd")


            Case "DM (%)"
                ' The "(%)" disappears only because the key chosen is "DM"; nothing in the code
                ' strips parentheses.
                Return RM.GetString("DM")


            Case "DMI"
                ' The bare abbreviation "DMI" maps to the long "Dry Matter Intake" key, while "DMI
                ' (%BW)" below uses the short "DMI" key, so the two outputs get differently worded
                ' labels.
                Return RM.GetString("Dry Matter Intake")


            Case "DMI (%BW)"
                ' Joins the "DMI" text and the "(%BW)" text with one space. This is one of the few
                ' cases where a basis qualifier is kept in the label, because it is fetched as its
                ' own key rather than dropped.
                Return RM.GetString("DMI") & " " & RM.GetString("(%BW)")


            Case "DMI_NRC"
                Return RM.GetString("DMI (NRC Predicted)")


            Case "ForageNDF (%BW)"
                ' "ForageNDF (%BW)" here, "ForageNDF (%NDF)" and "Forage NDF (%DM)" further down
                ' all use the "Forage NDF" key, so three differently based outputs share one
                ' label.
                Return RM.GetString("Forage NDF")


            Case "Forage (%DM)"
                Return RM.GetString("Forage")


                ' Avalible Energy and Protein Suppy
            Case "ME Prod"
                ' The key differs from the case text; "ME Prod" and "MP Prod" below each return
                ' their own "Allowable Milk/Gain" key.
                Return RM.GetString("ME Allowable Milk/Gain")


            Case "MP Prod"
                Return RM.GetString("MP Allowable Milk/Gain")


            Case "ME"
                Return RM.GetString("ME")


            Case "MP"
                Return RM.GetString("MP")


            Case "ME req. per kg predicted DMI"
                ' The key drops "kg" from the case text, so the label reads as a per-DMI value
                ' with no mass unit.
                Return RM.GetString("ME req. per predicted DMI")


            Case "MP req. per kg predicted DMI"
                Return RM.GetString("MP req. per predicted DMI")


            Case "MP Supply (g)"
                Return RM.GetString("MP Supply")


            Case "MP Supply (g/DMI)"
                ' Same joining pattern as "Cost per ADG": the "MP Supply" text, a "/", then the
                ' "DMI" text, while "MP Supply (g)" above returns the "MP Supply" text alone.
                Return RM.GetString("MP Supply") & "/" & RM.GetString("DMI")


            Case "Rumen NH3"
                Return RM.GetString("Rumen NH3")


            Case "Peptides"
                Return RM.GetString("Peptides")


                ' Carb Fractions
            Case "NFC"
                ' The Carb Fractions heading above marks a grouping only; Select Case ignores
                ' comments, and case order matters only in that the first match wins.
                Return RM.GetString("NFC")


            Case "peNDF"
                Return RM.GetString("peNDF")


            Case "peCHO C"
                Return RM.GetString("peCHO C")


            Case "Lactic"
                Return RM.GetString("Lactic")


            Case "Sugar"
                Return RM.GetString("Sugar")


            Case "Starch"
                Return RM.GetString("Starch")


            Case "Sugar + Starch"
                ' Joins the "Sugar" and "Starch" texts with a single space; the "+" in the case
                ' text is not carried into the result.
                Return RM.GetString("Sugar") & " " & RM.GetString("Starch")


            Case "Sol. Fiber"
                Return RM.GetString("Soluble Fiber")


            Case "CHO-C"
                Return RM.GetString("CHO-C")


            Case "Ferm. CHO"
                ' "Ferm. CHO" maps to the spelled-out "Fermentable CHO" key, while "Ferm. CHO
                ' (%DM)" below uses the abbreviated "Ferm. CHO" key, so the two labels are worded
                ' differently.
                Return RM.GetString("Fermentable CHO")


            Case "Ferm. CHO (%DM)"
                Return RM.GetString("Ferm. CHO")


            Case "Ferm. Fiber (%DM)"
                Return RM.GetString("Ferm. Fiber")


            Case "Ferm. Starch (%DM)"
                Return RM.GetString("Ferm. Starch")


            Case "Ferm. Starch (%Starch)"
                ' The %Starch and %DM variants both return the "Ferm. Starch" text, so the two
                ' outputs are indistinguishable by label alone.
                Return RM.GetString("Ferm. Starch")


            Case "Ferm. Sugar (%DM)"
                Return RM.GetString("Ferm. Sugar")


            Case "Ferm. Sol. Fiber (%DM)"
                Return RM.GetString("Ferm. Sol. Fiber")


                ' ******************* Protein Fractions *******************************************
            Case "DTC_BCS"
                ' Despite the Protein Fractions heading, this group also holds body condition,
                ' MUN, urea cost and fat outputs; the heading has no effect on matching.
                Return RM.GetString("Days To Change BCS")


            Case "MUN"
                Return RM.GetString("MUN")


            Case "Urea Cost"
                Return RM.GetString("Urea Cost")


            Case "EE"
                Return RM.GetString("EE")


            Case "LCFA"
                Return RM.GetString("LCFA")


            Case "Total UNSAT"
                Return RM.GetString("Total Unsaturate")


            Case "LYS (%MP)"
                ' The %MP, %Rqd and gram variants of LYS and MET each return the same single key,
                ' so a caller listing several of them side by side gets repeated labels.
                Return RM.GetString("LYS")


            Case "MET (%MP)"
                Return RM.GetString("MET")


            Case "LYS:MET"
                ' The colon is part of the key, so ratio names pass through with their separator
                ' intact.
                Return RM.GetString("LYS:MET")


            Case "LYS (%Rqd)"
                Return RM.GetString("LYS")


            Case "MET (%Rqd)"
                Return RM.GetString("MET")


            Case "LYS (g)"
                Return RM.GetString("LYS")


            Case "MET (g)"
                Return RM.GetString("MET")


            Case "Predicted Milk True Protein (g)"
                ' The gram and percent forms of predicted milk true protein and predicted milk fat
                ' each collapse to one key, which is how the unit is removed for these outputs.
                Return RM.GetString("Predicted Milk True Protein")


            Case "Actual Milk True Protein (g)"
                Return RM.GetString("Actual Milk True Protein")


            Case "Predicted Milk True Protein (%)"
                Return RM.GetString("Predicted Milk True Protein")


            Case "Predicted Milk Fat (g)"
                Return RM.GetString("Predicted Milk Fat")


            Case "Actual Milk Fat (g)"
                Return RM.GetString("Actual Milk Fat")


            Case "Predicted Milk Fat (%)"
                Return RM.GetString("Predicted Milk Fat")


            Case "Predicted Milk Production"
                Return RM.GetString("Predicted Milk Production")


            Case "Component Yield (Fat+Protein)"
                Return RM.GetString("Component Yield (Fat+Protein)")


            Case "Component Yield (Fat+Protein) %BW"
                ' The %BW variant returns the same key as the plain component yield case above;
                ' the "(Fat+Protein)" part stays because it is inside the key text.
                Return RM.GetString("Component Yield (Fat+Protein)")


            Case "JALNENEX Casein Yield"
                Return RM.GetString("JALNENEX Casein Yield")


            Case "JALNENEX VS Cheddar Yield"
                Return RM.GetString("JALNENEX VS Cheddar Yield")


            Case "CNCPS Rumen pH"
                Return RM.GetString("CNCPS Rumen pH")


            Case "JALNENEX Rumen pH"
                Return RM.GetString("JALNENEX Rumen pH")


            Case "JALNENEX Rumen pH < 5.8 Hrs"
                ' "< 5.8 Hrs" is kept in the key because it is part of the output's name rather
                ' than its unit.
                Return RM.GetString("JALNENEX Rumen pH < 5.8 Hrs")


            Case "SP"
                Return RM.GetString("SP")


            Case "ME Conc."
                ' The concentration forms "ME Conc.", "NEl Conc.", "NEg Conc." and "NEm Conc."
                ' drop the "Conc." word by using the plain energy keys, so "ME Conc." and "ME"
                ' give the same label.
                Return RM.GetString("ME")


            Case "NEl Conc."
                Return RM.GetString("NEl")


            Case "NEg Conc."
                Return RM.GetString("NEg")


            Case "NEm Conc."
                Return RM.GetString("NEm")


            Case "Ash"
                Return RM.GetString("Ash")


            Case "ForageNDF (%NDF)"
                Return RM.GetString("Forage NDF")


            Case "NDF (%DM)"
                ' Maps to the "aNDFom" key, the same key the "aNDFom" case further down uses, so
                ' both names produce one label.
                Return RM.GetString("aNDFom")


            Case "ADF (%DM)"
                Return RM.GetString("ADF")


            Case "TDN (%)"
                ' For "TDN (%)" and "CP (%)" the key itself contains "(%)", so the percent sign
                ' remains in the label.
                Return RM.GetString("TDN (%)")


            Case "CP (%)"
                Return RM.GetString("CP (%)")


            Case "NEl_3X"
                ' The case text uses an underscore while the key uses a hyphen, so the label
                ' differs from the incoming name by that character.
                Return RM.GetString("NEl-3X")


            Case "NEl_3X Conc"
                Return RM.GetString("NEl-3X Conc.")


                ' ******************************** Gestat Labels Minerals ******************************
            Case "Monensin (mg/day)"
                ' Daily-dose and ppm forms of each additive, here and for Lasalocid and
                ' Chlortetracycline below, share one key.
                Return RM.GetString("Monensin")


            Case "Monensin (ppm)"
                Return RM.GetString("Monensin")


            Case "DCAD1 (meq/kg)"
                Return RM.GetString("DCAD1")


            Case "Ca (%Rqd)"
                ' Each mineral and vitamin appears in several unit forms (%Rqd here, then %DM,
                ' ppm, g, mg, KIU, IU and "Added" variants), and each form is listed separately
                ' because matching is exact.
                Return RM.GetString("Ca")


            Case "P (%Rqd)"
                Return RM.GetString("P")


            Case "K (%Rqd)"
                Return RM.GetString("K")


            Case "Mg (%Rqd)"
                Return RM.GetString("Mg")


            Case "S (%Rqd)"
                Return RM.GetString("S")


            Case "Na (%Rqd)"
                Return RM.GetString("Na")


            Case "Cl (%Rqd)"
                Return RM.GetString("Cl")


            Case "Fe (%Rqd)"
                Return RM.GetString("Fe")


            Case "Zn (%Rqd)"
                Return RM.GetString("Zn")


            Case "Co (%Rqd)"
                Return RM.GetString("Co")


            Case "I (%Rqd)"
                Return RM.GetString("I")


            Case "Mn (%Rqd)"
                Return RM.GetString("Mn")


            Case "Se (%Rqd)"
                Return RM.GetString("Se")


            Case "Cu (%Rqd)"
                Return RM.GetString("Cu")


            Case "Vit-A (%Rqd)"
                Return RM.GetString("Vit-A")


            Case "Vit-D (%Rqd)"
                Return RM.GetString("Vit-D")


            Case "Vit-E (%Rqd)"
                Return RM.GetString("Vit-E")


            Case "Ca (%DM)"
                ' The %DM block returns the same element keys as the %Rqd block above, so "Ca
                ' (%Rqd)" and "Ca (%DM)" both give the "Ca" text.
                Return RM.GetString("Ca")


            Case "P (%DM)"
                Return RM.GetString("P")


            Case "K (%DM)"
                Return RM.GetString("K")


            Case "Mg (%DM)"
                Return RM.GetString("Mg")


            Case "S (%DM)"
                Return RM.GetString("S")


            Case "Na (%DM)"
                Return RM.GetString("Na")


            Case "Cl (%DM)"
                Return RM.GetString("Cl")


            Case "Fe (ppm)"
                ' Trace elements switch to ppm in this block, but the returned keys are the same
                ' element symbols as before.
                Return RM.GetString("Fe")


            Case "Zn (ppm)"
                Return RM.GetString("Zn")


            Case "Co (ppm)"
                Return RM.GetString("Co")


            Case "I (ppm)"
                Return RM.GetString("I")


            Case "Mn (ppm)"
                Return RM.GetString("Mn")


            Case "Se (ppm)"
                Return RM.GetString("Se")


            Case "Cu (ppm)"
                Return RM.GetString("Cu")


            Case "Vit-A"
                ' The bare vitamin names are matched exactly; "Vit-A" with no suffix still needs
                ' its own Case to reach the key rather than falling through.
                Return RM.GetString("Vit-A")


            Case "Vit-D"
                Return RM.GetString("Vit-D")


            Case "Vit-E"
                Return RM.GetString("Vit-E")


            Case "Ca (g)"
                Return RM.GetString("Ca")


            Case "P (g)"
                Return RM.GetString("P")


            Case "K (g)"
                Return RM.GetString("K")


            Case "Mg (g)"
                Return RM.GetString("Mg")


            Case "S (g)"
                Return RM.GetString("S")


            Case "Na (g)"
                Return RM.GetString("Na")


            Case "Cl (g)"
                Return RM.GetString("Cl")


            Case "Fe (mg)"
                Return RM.GetString("Fe")


            Case "Zn (mg)"
                Return RM.GetString("Zn")


            Case "Co (mg)"
                Return RM.GetString("Co")


            Case "I (mg)"
                Return RM.GetString("I")


            Case "Mn (mg)"
                Return RM.GetString("Mn")


            Case "Se (mg)"
                Return RM.GetString("Se")


            Case "Cu (mg)"
                Return RM.GetString("Cu")


            Case "Vit-A (KIU)"
                ' KIU and IU suffixes are dropped the same way as mass units, by choosing the bare
                ' vitamin key.
                Return RM.GetString("Vit-A")


            Case "Vit-D (KIU)"
                Return RM.GetString("Vit-D")


            Case "Vit-E (IU)"
                Return RM.GetString("Vit-E")


            Case "Biotin (ppm)"
                Return RM.GetString("Biotin")


            Case "Niacin (%DM)"
                Return RM.GetString("Niacin")


            Case "Chromium (ppm)"
                Return RM.GetString("Chromium")


            Case "Choline (ppm)"
                Return RM.GetString("Choline")


            Case "Lasalocid (mg/day)"
                Return RM.GetString("Lasalocid")


            Case "Lasalocid (ppm)"
                Return RM.GetString("Lasalocid")


            Case "Chlortetracycline (mg/day)"
                Return RM.GetString("Chlortetracycline")


            Case "Chlortetracycline (ppm)"
                Return RM.GetString("Chlortetracycline")


            Case "Salt (%DM)"
                Return RM.GetString("Salt")


            Case "DCAD2 (meq/kg)"
                Return RM.GetString("DCAD2")


            Case "Org_Zn (%Zn)"
                ' These cases map underscore-joined symbols to spelled-out "Org." keys, so the
                ' returned label need not contain the element symbol in the case text.
                Return RM.GetString("Org. Zinc")

            Case "Org_Se (%Se)"
                Return RM.GetString("Org. Selenium")

            Case "Org_Co (%Co)"
                Return RM.GetString("Org. Cobalt")

            Case "Org_Mn (%Mn)"
                Return RM.GetString("Org. Manganese")

            Case "Org_Cu (%Cu)"
                Return RM.GetString("Org. Copper")

            Case "Org_Chromium (%Chromium)"
                Return RM.GetString("Org. Chromium")
                ' ************** AA (g) and AA %Rqd ********************
            Case "ARG (%MP)"
                ' Each amino acid has %MP, %Rqd and gram forms across the next three blocks, all
                ' returning the same three-letter key.
                Return RM.GetString("ARG")


            Case "THR (%MP)"
                Return RM.GetString("THR")


            Case "LEU (%MP)"
                Return RM.GetString("LEU")


            Case "ILE (%MP)"
                Return RM.GetString("ILE")


            Case "VAL (%MP)"
                Return RM.GetString("VAL")


            Case "HIS (%MP)"
                Return RM.GetString("HIS")


            Case "PHE (%MP)"
                Return RM.GetString("PHE")


            Case "TRP (%MP)"
                Return RM.GetString("TRP")


            Case "ARG (%Rqd)"
                Return RM.GetString("ARG")


            Case "THR (%Rqd)"
                Return RM.GetString("THR")


            Case "LEU (%Rqd)"
                Return RM.GetString("LEU")


            Case "ILE (%Rqd)"
                Return RM.GetString("ILE")


            Case "VAL (%Rqd)"
                Return RM.GetString("VAL")


            Case "HIS (%Rqd)"
                Return RM.GetString("HIS")


            Case "PHE (%Rqd)"
                Return RM.GetString("PHE")


            Case "TRP (%Rqd)"
                Return RM.GetString("TRP")


            Case "ARG (g)"
                Return RM.GetString("ARG")


            Case "THR (g)"
                Return RM.GetString("THR")


            Case "LEU (g)"
                Return RM.GetString("LEU")


            Case "ILE (g)"
                Return RM.GetString("ILE")


            Case "VAL (g)"
                Return RM.GetString("VAL")


            Case "HIS (g)"
                Return RM.GetString("HIS")


            Case "PHE (g)"
                Return RM.GetString("PHE")


            Case "TRP (g)"
                Return RM.GetString("TRP")


            Case "Milk Fever Risk (%)"
                ' Only the "(%)" or "(g)" suffix is removed in this group; the rest of the name is
                ' used unchanged as the key.
                Return RM.GetString("Milk Fever Risk")

            Case "Drinking Water Intake"
                Return RM.GetString("Drinking Water Intake")

            Case "Total Water Intake"
                Return RM.GetString("Total Water Intake")

            Case "Total Manure N (g)"
                Return RM.GetString("Total Manure N")

            Case "Total Manure P (g)"
                Return RM.GetString("Total Manure P")


            Case "Ca Added (g)"
                ' The "Added (g)" and "Added (mg)" forms return the plain element key without the
                ' word "Added", whereas the "Added (%DM)" and "Added (ppm)" forms further down
                ' return keys that keep "Added", so the same element gives two different labels
                ' depending on the unit.
                Return RM.GetString("Ca")


            Case "P Added (g)"
                Return RM.GetString("P")


            Case "K Added (g)"
                Return RM.GetString("K")


            Case "Mg Added (g)"
                Return RM.GetString("Mg")


            Case "S Added (g)"
                Return RM.GetString("S")


            Case "Na Added (g)"
                Return RM.GetString("Na")


            Case "Cl Added (g)"
                Return RM.GetString("Cl")


            Case "Fe Added (mg)"
                Return RM.GetString("Fe")


            Case "Zn Added (mg)"
                Return RM.GetString("Zn")


            Case "Co Added (mg)"
                Return RM.GetString("Co")


            Case "I Added (mg)"
                Return RM.GetString("I")


            Case "Mn Added (mg)"
                Return RM.GetString("Mn")


            Case "Se Added (mg)"
                Return RM.GetString("Se")


            Case "Cu Added (mg)"
                Return RM.GetString("Cu")


            Case "Vit-A Added (KIU)"
                Return RM.GetString("Vit-A")


            Case "Vit-D Added (KIU)"
                Return RM.GetString("Vit-D")


            Case "Vit-E Added (IU)"
                Return RM.GetString("Vit-E")


            Case "Inputted RUP (g)", "Inputted RUP (%CP)", "Inputted RUP (%DM)"
                ' A comma-separated Case matches any one of its values, so all three RUP bases
                ' return the same "Inputted RUP" text.
                Return RM.GetString("Inputted RUP")


            Case "Inputted RDP (g)", "Inputted RDP (%CP)", "Inputted RDP (%DM)"
                Return RM.GetString("Inputted RDP")


            Case "Urea (g)"
                Return RM.GetString("Urea")


            Case "Vegetable Fat (g)"
                Return RM.GetString("Vegetable Fat")


            Case "Animal Protein (g)"
                Return RM.GetString("Animal Protein")


            Case "Inputted NEg (Mcal)"
                Return RM.GetString("Inputted NEg")


            Case "Inputted NEg (Mcal/kg)", "Inputted NEg (MJ/kg)", "Inputted NEg (Mcal/lb)", "Inputted NEg (MJ/lb)"
                ' Four energy-density unit spellings share this Case; any other spelling, for
                ' example "Mcal/Kg" with a capital K, does not match here and needs a Case of its
                ' own like the NEm and NEl ones below.
                Return RM.GetString("Inputted NEg")


            Case "Inputted NEm (Mcal)"
                Return RM.GetString("Inputted NEm")


            Case "Inputted NEm (Mcal/Kg)"
                ' This case text uses "Kg" with a capital K, and under case-sensitive matching
                ' only that exact spelling reaches the "Inputted NEm" key.
                Return RM.GetString("Inputted NEm")


            Case "Inputted NEl (Mcal)"
                Return RM.GetString("Inputted NEl")


            Case "Inputted NEl (Mcal/Kg)"
                Return RM.GetString("Inputted NEl")


            Case "Inputted TDN (g)"
                Return RM.GetString("Inputted TDN")


            Case "Organic Fe (mg)"
                ' From here the feed additive, drug and toxin outputs each have a single unit
                ' form, and the key is the name with its parenthesised unit removed.
                Return RM.GetString("Organic Fe")


            Case "Carotene (mg)"
                Return RM.GetString("Carotene")


            Case "Beta Carotene (mg)"
                Return RM.GetString("Beta Carotene")


            Case "Thiamine (mg)"
                Return RM.GetString("Thiamine")


            Case "Amprolium (mg)"
                Return RM.GetString("Amprolium")


            Case "Bambermycin (mg)"
                Return RM.GetString("Bambermycin")


            Case "Fenbendazole (mg)"
                Return RM.GetString("Fenbendazole")


            Case "MGA (mg)"
                Return RM.GetString("MGA")


            Case "Neomycin Base (mg)"
                Return RM.GetString("Neomycin Base")


            Case "Rabon (mg)"
                Return RM.GetString("Rabon")


            Case "Rumatel (mg)"
                Return RM.GetString("Rumatel")


            Case "Tylosin (mg)"
                Return RM.GetString("Tylosin")


            Case "Tilmicosin (mg)"
                Return RM.GetString("Tilmicosin")


            Case "EDDI (mg)"
                Return RM.GetString("EDDI")


            Case "Altosid (mg)"
                Return RM.GetString("Altosid")


            Case "Clarifly (mg)"
                Return RM.GetString("Clarifly")


            Case "Zilpaterol (mg)"
                Return RM.GetString("Zilpaterol")


            Case "Natural Vit E (IU)"
                Return RM.GetString("Natural Vit E")


            Case "Gosypol (mg)"
                ' The key is used with the same spelling as the case text, so any change to one
                ' must be matched in the other.
                Return RM.GetString("Gosypol")


            Case "DHA (g)"
                Return RM.GetString("DHA")


            Case "EPA (g)"
                Return RM.GetString("EPA")


            Case "DHA:EPA Ratio"
                Return RM.GetString("DHA:EPA Ratio")


            Case "DPA (g)"
                Return RM.GetString("DPA")


            Case "Molybdenum (mg)", "Molybdenum (ppm)"
                ' Both unit forms of molybdenum share this Case through the comma list.
                Return RM.GetString("Molybdenum")


            Case "Aflatoxin B1 (mg)"
                Return RM.GetString("Aflatoxin B1")


            Case "Aflatoxin B2 (mg)"
                Return RM.GetString("Aflatoxin B2")


            Case "Aflatoxin G1 (mg)"
                Return RM.GetString("Aflatoxin G1")


            Case "Aflatoxin G2 (mg)"
                Return RM.GetString("Aflatoxin G2")


            Case "Vomitoxin (mg)"
                Return RM.GetString("Vomitoxin")


            Case "DON 3-Acetyl (mg)"
                Return RM.GetString("DON 3-Acetyl")


            Case "DON 15-Acetyl (mg)"
                Return RM.GetString("DON 15-Acetyl")


            Case "Zearalenone (mg)"
                Return RM.GetString("Zearalenone")


            Case "Ochratoxin (mg)"
                Return RM.GetString("Ochratoxin")


            Case "T2 (mg)"
                Return RM.GetString("T2")


            Case "Fumonisin B1 (mg)"
                Return RM.GetString("Fumonisin B1")


            Case "Fumonisin B2 (mg)"
                Return RM.GetString("Fumonisin B2")


            Case "Fumonisin B3 (mg)"
                Return RM.GetString("Fumonisin B3")


            Case "Mold (CFU)"
                ' CFU-based counts are handled the same way as mass units: the key is the name
                ' without the suffix.
                Return RM.GetString("Mold")


            Case "Ergot (mg)"
                Return RM.GetString("Ergot")


            Case "Slaframine (mg)"
                Return RM.GetString("Slaframine")


            Case "Patulin (mg)"
                Return RM.GetString("Patulin")


            Case "Citrinin (CFU)"
                Return RM.GetString("Citrinin")


            Case "Inputted P Avail (g)"
                Return RM.GetString("Inputted P Avail")


            Case "uNDF (g)"
                Return RM.GetString("uNDF")

            Case "C18:2 Intake (g)"
                Return RM.GetString("C18:2 Intake")

            Case "C18:3 Intake (g)"
                Return RM.GetString("C18:3 Intake")

            Case "C16:0 to C18:1 (c+t) Intake"
                Return RM.GetString("C16:0 to C18:1 (c+t) Intake")

            Case "RUFAL Intake (g)"
                Return RM.GetString("RUFAL Intake")


            Case "Urea (kg)"
                ' "Urea (kg)" returns the same key as "Urea (g)" above, so the mass scale is not
                ' visible in the label.
                Return RM.GetString("Urea")


            Case "RUP (g)", "RUP (%CP)", "RUP (%DM)"
                ' These non-inputted RUP and RDP names use separate keys from the "Inputted" ones
                ' above, so the two families remain distinguishable after their units are removed.
                Return RM.GetString("RUP")


            Case "RDP (g)", "RDP (%CP)", "RDP (%DM)"
                Return RM.GetString("RDP")


            Case "Forage NDF (%DM)"
                Return RM.GetString("Forage NDF")


            Case "Lignin (%DM)"
                Return RM.GetString("Lignin")


            Case "uNDF (%DM)"
                Return RM.GetString("uNDF")


            Case "Ca Added (%DM)"
                ' Unlike the gram-based "Added" cases above, these %DM and ppm cases keep "Added"
                ' in the key, so "Ca Added (%DM)" and "Ca Added (g)" give different labels.
                Return RM.GetString("Ca Added")


            Case "P Added (%DM)"
                Return RM.GetString("P Added")


            Case "K Added (%DM)"
                Return RM.GetString("K Added")


            Case "Mg Added (%DM)"
                Return RM.GetString("Mg Added")


            Case "S Added (%DM)"
                Return RM.GetString("S Added")


            Case "Na Added (%DM)"
                Return RM.GetString("Na Added")


            Case "Cl Added (%DM)"
                Return RM.GetString("Cl Added")


            Case "Fe Added (ppm)"
                Return RM.GetString("Fe Added")


            Case "Zn Added (ppm)"
                Return RM.GetString("Zn Added")


            Case "Co Added (ppm)"
                Return RM.GetString("Co Added")


            Case "I Added (ppm)"
                Return RM.GetString("I Added")


            Case "Mn Added (ppm)"
                Return RM.GetString("Mn Added")


            Case "Se Added (ppm)"
                Return RM.GetString("Se Added")


            Case "Cu Added (ppm)"
                Return RM.GetString("Cu Added")


            Case "Vit-A Added (KIU/kg)"
                Return RM.GetString("Vit-A Added")


            Case "Vit-D Added (KIU/kg)"
                Return RM.GetString("Vit-D Added")


            Case "Vit-E Added (IU/kg)"
                Return RM.GetString("Vit-E Added")


            Case "Milk Urea (mg/dl)"
                Return RM.GetString("Milk Urea")


            Case "Total NDF (%BW)"
                Return RM.GetString("Total NDF")


            Case "MET:ME"
                ' Each amino acid to ME ratio name is its own key; the ratio separator and "ME"
                ' stay in the label.
                Return RM.GetString("MET:ME")


            Case "LYS:ME"
                Return RM.GetString("LYS:ME")


            Case "ARG:ME"
                Return RM.GetString("ARG:ME")


            Case "THR:ME"
                Return RM.GetString("THR:ME")


            Case "LEU:ME"
                Return RM.GetString("LEU:ME")


            Case "ILE:ME"
                Return RM.GetString("ILE:ME")


            Case "VAL:ME"
                Return RM.GetString("VAL:ME")


            Case "HIS:ME"
                Return RM.GetString("HIS:ME")


            Case "PHE:ME"
                Return RM.GetString("PHE:ME")


            Case "TRP:ME"
                Return RM.GetString("TRP:ME")


            Case "EAA:ME"
                Return RM.GetString("EAA:ME")


            Case "Milk Production (%BW)"
                Return RM.GetString("Milk Production")


            Case "ECM", "ECM (%BW)"
                ' The bare "ECM" and its %BW form share one Case and so one label.
                Return RM.GetString("ECM")


            Case "Feed Efficiency"
                Return RM.GetString("Feed Efficiency")


            Case "Concentrate Intake (%BW)"
                Return RM.GetString("Concentrate Intake")


            Case "EAA (g)"
                Return RM.GetString("EAA")


            Case "Total EAA Req. (g)"
                Return RM.GetString("Total EAA Req.")


            Case "CH4 (Mcal)"
                Return RM.GetString("CH4")


            Case "Butyric"
                ' Three forms of Butyric, bare, grams and %DM, are listed as separate Cases that
                ' all return the same key.
                Return RM.GetString("Butyric")


            Case "Butyric (g)"
                Return RM.GetString("Butyric")


            Case "Butyric (%DM)"
                Return RM.GetString("Butyric")


            Case "Acetic (%DM)"
                Return RM.GetString("Acetic")


            Case "Propionic (%DM)"
                Return RM.GetString("Propionic")


            Case "uNDF (%BW)"
                Return RM.GetString("uNDF")


            Case "CHO-C (%DM)"
                Return RM.GetString("CHO-C")


            Case "dNDF-12HR (%NDF)"
                ' The hour figure is part of each key, so the 12, 30, 72, 120 and 240 hour
                ' digestibility outputs stay distinct while only the "(%NDF)" or "(%BW)" basis is
                ' removed.
                Return RM.GetString("dNDF-12HR")


            Case "dNDF-30HR (%NDF)"
                Return RM.GetString("dNDF-30HR")


            Case "dNDF-72HR (%NDF)"
                Return RM.GetString("dNDF-72HR")


            Case "dNDF-120HR (%NDF)"
                Return RM.GetString("dNDF-120HR")


            Case "dNDF-240HR (%NDF)"
                Return RM.GetString("dNDF-240HR")


            Case "uNDF-12HR (%BW)"
                Return RM.GetString("uNDF-12HR")


            Case "uNDF-30HR (%BW)"
                Return RM.GetString("uNDF-30HR")


            Case "uNDF-72HR (%BW)"
                Return RM.GetString("uNDF-72HR")


            Case "uNDF-120HR (%BW)"
                Return RM.GetString("uNDF-120HR")


            Case "uNDF-240HR (%BW)"
                Return RM.GetString("uNDF-240HR")


            Case "Allowable Milk (%BW)"
                Return RM.GetString("Allowable Milk")


            Case "aNDFom"
                Return RM.GetString("aNDFom")


            Case "C16:0 Intake (g)"
                Return RM.GetString("C16:0 Intake")


            Case "TFA (%DM)"
                Return RM.GetString("TFA")


            Case "Forage uNDF-30HR"
                ' The forage uNDF and dNDF names have no unit suffix, so the key equals the case
                ' text.
                Return RM.GetString("Forage uNDF-30HR")

            Case "Forage dNDF-30HR"
                Return RM.GetString("Forage dNDF-30HR")

            Case "Forage"
                ' Bare "Forage" and "Forage (%DM)" near the top both return the "Forage" key.
                Return RM.GetString("Forage")


            Case "Microbial MP (%MP)"
                Return RM.GetString("Microbial MP")


            Case "ME Milk:Feed"
                ' ME and MP Milk:Feed, and ME and MP "ADG + Preg", each use a key identical to the
                ' case text.
                Return RM.GetString("ME Milk:Feed")


            Case "MP Milk:Feed"
                Return RM.GetString("MP Milk:Feed")


            Case "ME ADG + Preg"
                Return RM.GetString("ME ADG + Preg")


            Case "MP ADG + Preg"
                Return RM.GetString("MP ADG + Preg")


            Case Else

                ' An unlisted name is returned as passed, so its unit suffix, if any, stays in the
                ' displayed text rather than being removed or replaced.
                Return OutputName

        End Select


    End Function


End Module

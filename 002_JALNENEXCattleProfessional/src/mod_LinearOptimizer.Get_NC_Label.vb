' Turns an output key into the display label shown for it, adding unit text that depends on two
' user settings: My.Settings.Metric picks kg or lb, and My.Settings.EnergyUnits picks Mcal or MJ.
' Most label text comes from RM.GetString. Some labels use one lookup key that already holds its
' unit. Others join two lookups with a space, so one unit fragment such as "(%Rqd)" or "(g)" is
' shared by many labels. The settings are read on every call, so a label built before a setting
' changes keeps its old units.
Imports System.Text
Imports JALNENEX.Cattle.BaseClass

Partial Module mod_LinearOptimizer
    ''' <summary>
    ''' Gets its result from a single Select Case on the exact key. Each branch returns at once. A
    ''' key not listed here is handed back unchanged rather than raising an error, so the caller
    ''' always receives a string to show.
    ''' </summary>
    Function Get_NC_Label(OutputName As String) As String

        ' Keys are literal strings. How case is matched follows the project's Option Compare
        ' setting, so a key spelled differently from the one listed here falls to Case Else and
        ' shows raw. Every Case value below is distinct, so order does not change which branch
        ' runs.
        Select Case OutputName
            ' Intake labels are per day in the mass unit chosen by Metric: True gives the kg
            ' lookup key, and anything else gives the lbs one.
            Case "DMI" : If My.Settings.Metric = True Then Return RM.GetString("Dry Matter Intake (kg/day)") Else Return RM.GetString("Dry Matter Intake (lbs/day)")
            Case "DMI_NRC" : If My.Settings.Metric = True Then Return RM.GetString("DMI (NRC Predicted) (kg/day)") Else Return RM.GetString("DMI (NRC Predicted) (lbs/day)")

            ' Joining two lookups means the "(%Rqd)" fragment is looked up once and reused by ME,
            ' MP, LYS and MET. Editing that one entry changes all four labels.
            Case "ME" : Return RM.GetString("ME") & " " & RM.GetString("(%Rqd)")
            Case "MP" : Return RM.GetString("MP") & " " & RM.GetString("(%Rqd)")
            ' Unlike ME and MP, this lookup key already contains "(%Rqd)", so changes to the
            ' shared fragment do not reach it.
            Case "Rumen NH3" : Return RM.GetString("Rumen NH3 (%Rqd)")
            Case "Peptides" : Return RM.GetString("Peptides (%Rqd)")
            Case "NFC" : Return RM.GetString("NFC (%DM)")
            Case "peNDF" : Return RM.GetString("peNDF (%DM)")
            Case "Lactic" : Return RM.GetString("Lactic (%DM)")
            Case "Sugar" : Return RM.GetString("Sugar (%DM)")
            Case "Starch" : Return RM.GetString("Starch (%DM)")
            ' The key is abbreviated and the label text differs from it, so a label cannot be used
            ' to find its key again. The same holds for "Ferm. CHO" below.
            Case "Sol. Fiber" : Return RM.GetString("Soluble Fiber (%DM)")
            Case "Ferm. CHO" : Return RM.GetString("Fermentable CHO (%CHO)")
            Case "DTC_BCS" : Return RM.GetString("Days To Change BCS")
            Case "MUN" : Return RM.GetString("MUN (mg/dl)")

            ' EnergyUnits is appended as the raw setting value and does not go through RM. With
            ' EnergyUnits "MJ" the label ends in " (MJ)" whatever the lookup returns.
            Case "Urea Cost" : Return RM.GetString("Urea Cost") & " (" & My.Settings.EnergyUnits & ")"
            Case "EE" : Return RM.GetString("EE (%DM)")
            Case "LCFA" : Return RM.GetString("LCFA (%DM)")
            Case "Total UNSAT" : Return RM.GetString("Total Unsaturate (%DM)")

            ' The key already carries "(%Rqd)", but the label is built from the bare "LYS" lookup
            ' plus the shared fragment. A caller can therefore pass the full key text.
            Case "LYS (%Rqd)" : Return RM.GetString("LYS") & " " & RM.GetString("(%Rqd)")
            Case "LYS (%MP)" : Return RM.GetString("LYS (%MP)")
            Case "MET (%Rqd)" : Return RM.GetString("MET") & " " & RM.GetString("(%Rqd)")
            Case "MET (%MP)" : Return RM.GetString("MET (%MP)")
            Case "LYS:MET" : Return RM.GetString("LYS:MET")
            Case "RDP" : Return RM.GetString("RDP (%DM)")
            ' The same lookup is reached from the "SP (%CP)" key further down, so both keys show
            ' an identical label.
            Case "SP" : Return RM.GetString("SP (%CP)")

            ' Nested single-line If: the first Else belongs to the inner Metric test and the
            ' second to the EnergyUnits test. Worked example: EnergyUnits "MJ" with Metric False
            ' fails the "Mcal" test and then the Metric test, giving the "ME (MJ/lb)" lookup. Any
            ' EnergyUnits value other than exactly "Mcal" takes the MJ branch.
            Case "ME Conc." : If My.Settings.EnergyUnits = "Mcal" Then If My.Settings.Metric = True Then Return RM.GetString("ME (Mcal/kg)") Else Return RM.GetString("ME (Mcal/lb)") Else If My.Settings.Metric = True Then Return RM.GetString("ME (MJ/kg)") Else Return RM.GetString("ME (MJ/lb)")
            Case "NEl Conc." : If My.Settings.EnergyUnits = "Mcal" Then If My.Settings.Metric = True Then Return RM.GetString("NEl (Mcal/kg)") Else Return RM.GetString("NEl (Mcal/lb)") Else If My.Settings.Metric = True Then Return RM.GetString("NEl (MJ/kg)") Else Return RM.GetString("NEl (MJ/lb)")
            Case "NEg Conc." : If My.Settings.EnergyUnits = "Mcal" Then If My.Settings.Metric = True Then Return RM.GetString("NEg (Mcal/kg)") Else Return RM.GetString("NEg (Mcal/lb)") Else If My.Settings.Metric = True Then Return RM.GetString("NEg (MJ/kg)") Else Return RM.GetString("NEg (MJ/lb)")
            Case "NEm Conc." : If My.Settings.EnergyUnits = "Mcal" Then If My.Settings.Metric = True Then Return RM.GetString("NEm (Mcal/kg)") Else Return RM.GetString("NEm (Mcal/lb)") Else If My.Settings.Metric = True Then Return RM.GetString("NEm (MJ/kg)") Else Return RM.GetString("NEm (MJ/lb)")
            Case "Ash" : Return RM.GetString("Ash (%DM)")
            ' The cost label carries no currency or unit text of its own; only the lookup decides
            ' what is shown.
            Case "Cost" : Return RM.GetString("Cost/hd")
            Case "IOFC" : Return RM.GetString("IOFC")

            ' These keys already include their unit, and each maps to a lookup key of the same or
            ' near-same text.
            Case "Forage (%DM)" : Return RM.GetString("Forage (%DM)")
            Case "ForageNDF (%BW)" : Return RM.GetString("Forage NDF (%BW)")
            Case "ForageNDF (%NDF)" : Return RM.GetString("Forage NDF (%NDF)")
            Case "NDF (%DM)" : Return RM.GetString("NDF (%DM)")
            Case "ADF (%DM)" : Return RM.GetString("ADF (%DM)")
            Case "TDN (%)" : Return RM.GetString("TDN (%)")
            Case "CP (%)" : Return RM.GetString("CP (%)")
            Case "SP (%CP)" : Return RM.GetString("SP (%CP)")
            ' This is an energy total, so only EnergyUnits matters and Metric is not read. The
            ' "Conc" key on the next line is a concentration and reads both settings.
            Case "NEl_3X" : If My.Settings.EnergyUnits = "Mcal" Then Return RM.GetString("NEl-3X (Mcal)") Else Return RM.GetString("NEl-3X (MJ)")
            Case "NEl_3X Conc" : If My.Settings.EnergyUnits = "Mcal" Then If My.Settings.Metric = True Then Return RM.GetString("NEl-3X (Mcal/kg)") Else Return RM.GetString("NEl-3X (Mcal/lb)") Else If My.Settings.Metric = True Then Return RM.GetString("NEl-3X (MJ/kg)") Else Return RM.GetString("NEl-3X (MJ/lb)")
            Case "DM (%)" : Return RM.GetString("DM (%)")
            Case "CHO-C" : Return RM.GetString("CHO-C (g)")

            ' Macro-mineral keys are percentages of dry matter, and their labels do not change
            ' with either setting.
            Case "Ca (%DM)" : Return RM.GetString("Ca (%DM)")
            Case "P (%DM)" : Return RM.GetString("P (%DM)")
            Case "K (%DM)" : Return RM.GetString("K (%DM)")
            Case "Mg (%DM)" : Return RM.GetString("Mg (%DM)")
            Case "S (%DM)" : Return RM.GetString("S (%DM)")
            Case "Na (%DM)" : Return RM.GetString("Na (%DM)")
            Case "Cl (%DM)" : Return RM.GetString("Cl (%DM)")

            ' Trace minerals use fixed ppm labels, which also ignore Metric.
            Case "Fe (ppm)" : Return RM.GetString("Fe (ppm)")
            Case "Zn (ppm)" : Return RM.GetString("Zn (ppm)")
            Case "Co (ppm)" : Return RM.GetString("Co (ppm)")
            Case "I (ppm)" : Return RM.GetString("I (ppm)")
            Case "Mn (ppm)" : Return RM.GetString("Mn (ppm)")
            Case "Se (ppm)" : Return RM.GetString("Se (ppm)")
            Case "Cu (ppm)" : Return RM.GetString("Cu (ppm)")

            ' Vitamin concentrations are per kg when Metric is True and per lb otherwise. Vit-E
            ' uses IU where Vit-A and Vit-D use KIU.
            Case "Vit-A" : If My.Settings.Metric = True Then Return RM.GetString("Vit-A (KIU/kg)") Else Return RM.GetString("Vit-A (KIU/lb)")
            Case "Vit-D" : If My.Settings.Metric = True Then Return RM.GetString("Vit-D (KIU/kg)") Else Return RM.GetString("Vit-D (KIU/lb)")
            Case "Vit-E" : If My.Settings.Metric = True Then Return RM.GetString("Vit-E (IU/kg)") Else Return RM.GetString("Vit-E (IU/lb)")

            ' These keys pass their own text straight to the lookup.
            Case "Biotin (ppm)" : Return RM.GetString("Biotin (ppm)")
            Case "Niacin (%DM)" : Return RM.GetString("Niacin (%DM)")
            Case "Chromium (ppm)" : Return RM.GetString("Chromium (ppm)")
            Case "Choline (ppm)" : Return RM.GetString("Choline (ppm)")

            ' Feed-additive keys give both a per-day and a ppm form. Each form is a separate key
            ' with a fixed label.
            Case "Monensin (mg/day)" : Return RM.GetString("Monensin (mg/day)")
            Case "Monensin (ppm)" : Return RM.GetString("Monensin (ppm)")
            Case "Bovatec (mg/day)" : Return RM.GetString("Bovatec (mg/day)")
            Case "Salt (%DM)" : Return RM.GetString("Salt (%DM)")
            Case "DCAD1 (meq/kg)" : Return RM.GetString("DCAD1 (meq/kg)")
            Case "DCAD2 (meq/kg)" : Return RM.GetString("DCAD2 (meq/kg)")

            ' The labels spell out the element name, while the keys use the element symbol.
            Case "Org_Zn (%Zn)" : Return RM.GetString("Org. Zinc (%Zn)")
            Case "Org_Se (%Se)" : Return RM.GetString("Org. Selenium (%Se)")
            Case "Org_Co (%Co)" : Return RM.GetString("Org. Cobalt (%Co)")
            Case "Org_Mn (%Mn)" : Return RM.GetString("Org. Manganese (%Mn)")
            Case "Org_Cu (%Cu)" : Return RM.GetString("Org. Copper (%Cu)")
            Case "Org_Chromium (%Chromium)" : Return RM.GetString("Org. Chromium (%Chromium)")

            ' Added-amount labels keep fixed gram units and do not switch with Metric, unlike the
            ' vitamin concentrations above.
            Case "Ca Added (g)" : Return RM.GetString("Ca Added (g)")
            Case "P Added (g)" : Return RM.GetString("P Added (g)")
            Case "K Added (g)" : Return RM.GetString("K Added (g)")
            Case "Mg Added (g)" : Return RM.GetString("Mg Added (g)")
            Case "S Added (g)" : Return RM.GetString("S Added (g)")
            Case "Na Added (g)" : Return RM.GetString("Na Added (g)")
            Case "Cl Added (g)" : Return RM.GetString("Cl Added (g)")

            ' Trace mineral additions are labelled in milligrams, again regardless of Metric.
            Case "Fe Added (mg)" : Return RM.GetString("Fe Added (mg)")
            Case "Zn Added (mg)" : Return RM.GetString("Zn Added (mg)")
            Case "Co Added (mg)" : Return RM.GetString("Co Added (mg)")
            Case "I Added (mg)" : Return RM.GetString("I Added (mg)")
            Case "Mn Added (mg)" : Return RM.GetString("Mn Added (mg)")
            Case "Se Added (mg)" : Return RM.GetString("Se Added (mg)")
            Case "Cu Added (mg)" : Return RM.GetString("Cu Added (mg)")

            ' These fixed KIU and IU labels do not follow Metric, while the "Vit-A", "Vit-D" and
            ' "Vit-E" concentration labels above do.
            Case "Vit-A Added (KIU)" : Return RM.GetString("Vit-A Added (KIU)")
            Case "Vit-D Added (KIU)" : Return RM.GetString("Vit-D Added (KIU)")
            Case "Vit-E Added (IU)" : Return RM.GetString("Vit-E Added (IU)")

            ' From here on each label joins a name lookup with a separate unit lookup. The unit
            ' fragment is shared across entries, so "(g)" and "(mg)" are each translated once.
            Case "RUP" : Return RM.GetString("RUP") & " " & RM.GetString("(g)")
            Case "Urea" : Return RM.GetString("Urea") & " " & RM.GetString("(g)")
            Case "Vegetable_Fat" : Return RM.GetString("Vegetable Fat") & " " & RM.GetString("(g)")
            Case "Animal_Protein" : Return RM.GetString("Animal Protein") & " " & RM.GetString("(g)")
            ' Inputted energy totals follow EnergyUnits only, as NEl_3X does.
            Case "Inputted_NEg" : If My.Settings.EnergyUnits = "Mcal" Then Return RM.GetString("Inputted NEg (Mcal)") Else Return RM.GetString("Inputted NEg (MJ)")
            Case "Inputted_NEm" : If My.Settings.EnergyUnits = "Mcal" Then Return RM.GetString("Inputted NEm (Mcal)") Else Return RM.GetString("Inputted NEm (MJ)")

            ' The TDN amount shares the same "(g)" fragment as the other inputted amounts.
            Case "Inputted_TDN" : Return RM.GetString("Inputted TDN") & " " & RM.GetString("(g)")
            Case "Organic_Fe" : Return RM.GetString("Organic Fe") & " " & RM.GetString("(mg)")
            Case "Carotene" : Return RM.GetString("Carotene") & " " & RM.GetString("(mg)")
            Case "Beta_Carotene" : Return RM.GetString("Beta Carotene") & " " & RM.GetString("(g)")
            Case "Thiamine" : Return RM.GetString("Thiamine") & " " & RM.GetString("(g)")
            Case "Amprolium" : Return RM.GetString("Amprolium") & " " & RM.GetString("(g)")
            Case "Bambermycin" : Return RM.GetString("Bambermycin") & " " & RM.GetString("(g)")
            Case "Fenbendazole" : Return RM.GetString("Fenbendazole") & " " & RM.GetString("(g)")
            Case "MGA" : Return RM.GetString("MGA") & " " & RM.GetString("(mg)")
            Case "Neomycin_Base" : Return RM.GetString("Neomycin Base") & " " & RM.GetString("(g)")
            Case "Rabon" : Return RM.GetString("Rabon") & " " & RM.GetString("(g)")
            Case "Rumatel" : Return RM.GetString("Rumatel") & " " & RM.GetString("(g)")
            Case "Tylosin" : Return RM.GetString("Tylosin") & " " & RM.GetString("(g)")
            Case "Tilmicosin" : Return RM.GetString("Tilmicosin") & " " & RM.GetString("(g)")
            Case "EDDI" : Return RM.GetString("EDDI") & " " & RM.GetString("(mg)")
            Case "Altosid" : Return RM.GetString("Altosid") & " " & RM.GetString("(g)")
            Case "Clarifly" : Return RM.GetString("Clarifly") & " " & RM.GetString("(g)")
            Case "Zilpaterol" : Return RM.GetString("Zilpaterol") & " " & RM.GetString("(g)")

            ' Natural Vit E is labelled in IU through its own unit lookup.
            Case "Natural_Vit_E" : Return RM.GetString("Natural Vit E") & " " & RM.GetString("(IU)")
            Case "TSI" : Return RM.GetString("TSI") & " " & RM.GetString("(g)")
            Case "Gosypol" : Return RM.GetString("Gosypol") & " " & RM.GetString("(g)")
            Case "DHA" : Return RM.GetString("DHA") & " " & RM.GetString("(g)")
            Case "EPA" : Return RM.GetString("EPA") & " " & RM.GetString("(g)")
            Case "Molybdenum" : Return RM.GetString("Molybdenum") & " " & RM.GetString("(mg)")

            ' Mycotoxin labels use the shared "(mg)" fragment, and the keys swap underscores for
            ' spaces or hyphens in the name.
            Case "Aflatoxin_B1" : Return RM.GetString("Aflatoxin B1") & " " & RM.GetString("(mg)")
            Case "Aflatoxin_B2" : Return RM.GetString("Aflatoxin B2") & " " & RM.GetString("(mg)")
            Case "Aflatoxin_G1" : Return RM.GetString("Aflatoxin G1") & " " & RM.GetString("(mg)")
            Case "Aflatoxin_G2" : Return RM.GetString("Aflatoxin G2") & " " & RM.GetString("(mg)")
            Case "Vomitoxin" : Return RM.GetString("Vomitoxin") & " " & RM.GetString("(mg)")
            Case "DON_3_Acetyl" : Return RM.GetString("DON 3-Acetyl") & " " & RM.GetString("(mg)")
            Case "DON_15_Acetyl" : Return RM.GetString("DON 15-Acetyl") & " " & RM.GetString("(mg)")
            Case "Zearalenone" : Return RM.GetString("Zearalenone") & " " & RM.GetString("(mg)")
            Case "Ochratoxin" : Return RM.GetString("Ochratoxin") & " " & RM.GetString("(mg)")
            Case "T2" : Return RM.GetString("T2") & " " & RM.GetString("(mg)")
            Case "Fumonisin_B1" : Return RM.GetString("Fumonisin B1") & " " & RM.GetString("(mg)")
            Case "Fumonisin_B2" : Return RM.GetString("Fumonisin B2") & " " & RM.GetString("(mg)")
            Case "Fumonisin_B3" : Return RM.GetString("Fumonisin B3") & " " & RM.GetString("(mg)")
            ' Mold uses a "(CFU)" unit fragment instead of a mass unit.
            Case "Mold" : Return RM.GetString("Mold") & " " & RM.GetString("(CFU)")
            Case "Ergot" : Return RM.GetString("Ergot") & " " & RM.GetString("(mg)")
            Case "Slaframine" : Return RM.GetString("Slaframine") & " " & RM.GetString("(mg)")
            Case "Patulin" : Return RM.GetString("Patulin") & " " & RM.GetString("(mg)")
            Case "Citrinin" : Return RM.GetString("Citrinin") & " " & RM.GetString("(CFU)")

            ' The key and the name lookup differ: "P_Avail" is shown through the "Inputted P
            ' Avail" lookup.
            Case "P_Avail" : Return RM.GetString("Inputted P Avail") & " " & RM.GetString("(g)")

            ' Fiber and starch digestibility amounts are labelled in grams.
            Case "uNDF" : Return RM.GetString("uNDF") & " " & RM.GetString("(g)")
            Case "dNDF24" : Return RM.GetString("dNDF24") & " " & RM.GetString("(g)")
            Case "dStarch2" : Return RM.GetString("dStarch2") & " " & RM.GetString("(g)")
            Case "dStarch7" : Return RM.GetString("dStarch7") & " " & RM.GetString("(g)")

            ' Fatty-acid keys carry "(g)" in their text, but the label is built from the key
            ' without it plus the shared "(g)" fragment. Each lookup key is the output key minus "
            ' (g)".
            Case "C12:0 Intake (g)" : Return RM.GetString("C12:0 Intake") & " " & RM.GetString("(g)")
            Case "C14:0 Intake (g)" : Return RM.GetString("C14:0 Intake") & " " & RM.GetString("(g)")
            Case "C16:0 Intake (g)" : Return RM.GetString("C16:0 Intake") & " " & RM.GetString("(g)")
            Case "C16:1 Intake (g)" : Return RM.GetString("C16:1 Intake") & " " & RM.GetString("(g)")
            Case "C18:0 Intake (g)" : Return RM.GetString("C18:0 Intake") & " " & RM.GetString("(g)")
            Case "C18:1 Trans Intake (g)" : Return RM.GetString("C18:1 Trans Intake") & " " & RM.GetString("(g)")
            Case "C18:1 Cis Intake (g)" : Return RM.GetString("C18:1 Cis Intake") & " " & RM.GetString("(g)")
            Case "C18:2 Intake (g)" : Return RM.GetString("C18:2 Intake") & " " & RM.GetString("(g)")
            Case "C18:3 Intake (g)" : Return RM.GetString("C18:3 Intake") & " " & RM.GetString("(g)")
            Case "C18:4 Intake (g)" : Return RM.GetString("C18:4 Intake") & " " & RM.GetString("(g)")
            Case "Other Lipid Intake (g)" : Return RM.GetString("Other Lipid Intake") & " " & RM.GetString("(g)")

            ' Same pattern as the fatty-acid intakes above: the unit is stripped from the key and
            ' added back through the shared fragment.
            Case "IntTFA Intake (g)" : Return RM.GetString("IntTFA Intake") & " " & RM.GetString("(g)")
            Case "LCFA Intake (g)" : Return RM.GetString("LCFA Intake") & " " & RM.GetString("(g)")
            Case "RUFAL Intake (g)" : Return RM.GetString("RUFAL Intake") & " " & RM.GetString("(g)")

            ' Any key not listed here, including one added elsewhere without a matching Case, is
            ' shown as its raw text. A Nothing key matches none of the non-empty Case values, so
            ' Nothing is returned.
            Case Else
                Return OutputName
        End Select
    End Function

End Module

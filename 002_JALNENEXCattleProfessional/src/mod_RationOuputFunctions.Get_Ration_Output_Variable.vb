Imports JALNENEX.Cattle.Professional.ModGlobal
Partial Module mod_RationOuputFunctions

    ''' <summary>
    ''' Maps one displayed result label to the fixed name of its output column. The incoming label
    ''' must be built the same way as the Case values here: same lookup keys, same unit text, same
    ''' spacing and brackets. Otherwise it falls through to Case Else.
    ''' </summary>
    Public Function Get_Ration_Output_Variable(Label As String) As String




        ' Case values are compared top to bottom and the first match wins. If two labels come out
        ' identical in some language, only the earlier mapping can be reached, so moving a Case
        ' can change which column such a label lands in. Every Case value is rebuilt on each call
        ' from GetString and My.Settings, and nothing is cached. A label near the end costs
        ' hundreds of lookups, and whatever those calls return at call time decides what matches.
        Select Case Label
            'Milk Feed DB Main

            Case mod_RegionalSettingsCode.RM.GetString("Inputted Milk Production")
                ' Returned names are plain literals, so the column name stays the same in every
                ' display language.
                Get_Ration_Output_Variable = "Inputted Milk Production"
            ' The inputted and actual milk labels are separate Cases and go to separate columns,
            ' so a label built from the "Actual Milk Production" key lands in "Actual Milk
            ' Production" and never in the inputted column. Here the returned string equals the
            ' lookup key. Changing the text behind the key changes which label matches, but not
            ' the column name that comes back.
            Case mod_RegionalSettingsCode.RM.GetString("Actual Milk Production")
                Get_Ration_Output_Variable = "Actual Milk Production"
            ' "IOFC" and "IOpurFC" are looked up as keys like every other label in this part. A
            ' caller that passes the short code untranslated matches only when GetString returns
            ' that same text at call time.
            Case mod_RegionalSettingsCode.RM.GetString("IOFC")
                Get_Ration_Output_Variable = "IOFC"
            ' The returned name is the key itself, so this column is named "IOpurFC" in every
            ' display language, even when the label shown on screen is a translation.
            Case mod_RegionalSettingsCode.RM.GetString("IOpurFC")
                Get_Ration_Output_Variable = "IOpurFC"
            ' In English the label "Cost/hd" matches here and gives "Cost". The "Purchased
            ' Cost/hd" label is its own Case and gives "PurchasedCost", so the two costs never
            ' share a column, although both drop the "/hd" part.
            Case mod_RegionalSettingsCode.RM.GetString("Cost/hd")
                Get_Ration_Output_Variable = "Cost"
            ' The kg and lb forms share one returned name, so the column is the same whichever
            ' weight unit the screen uses, and the name does not record the unit. The GetString
            ' arguments, spelled "Inputed" here, are kept exactly as written. Editing one alters
            ' the label this Case is compared against.
            Case mod_RegionalSettingsCode.RM.GetString("Cost/kg Inputed ADG"), mod_RegionalSettingsCode.RM.GetString("Cost/lb Inputed ADG")
                Get_Ration_Output_Variable = "Cost per ADG"
            Case mod_RegionalSettingsCode.RM.GetString("Purchased Cost/hd")
                ' Returns "PurchasedCost" without a space, and the "/hd" part of the label is
                ' dropped, as it is for "Cost".
                Get_Ration_Output_Variable = "PurchasedCost"
            ' "DM (%)" comes back as its own key text, brackets included, while most %DM nutrient
            ' labels below drop the unit ("NFC (%DM)" gives "NFC"). No single rule turns a label
            ' into its column name, so each Case has to be read on its own.
            Case mod_RegionalSettingsCode.RM.GetString("DM (%)")
                Get_Ration_Output_Variable = "DM (%)"
            ' Either weight unit gives "DMI". In English, "Dry Matter Intake (lbs/day)" returns
            ' "DMI". The %BW intake label on the next Case is built from the short "DMI" key, not
            ' from these keys, so editing the text behind these keys does not affect the %BW
            ' mapping.
            Case mod_RegionalSettingsCode.RM.GetString("Dry Matter Intake (kg/day)"), mod_RegionalSettingsCode.RM.GetString("Dry Matter Intake (lbs/day)")
                Get_Ration_Output_Variable = "DMI"
            ' Composite labels are joined from separate lookups with exactly one space, giving
            ' "DMI (%BW)" in English. A label assembled with other spacing, or taken as one
            ' translated phrase, will not match.
            Case mod_RegionalSettingsCode.RM.GetString("DMI") + " " + mod_RegionalSettingsCode.RM.GetString("(%BW)")
                Get_Ration_Output_Variable = "DMI (%BW)"

            ' The NRC-predicted intake stays apart from the inputted intake. Both weight forms
            ' return "DMI_NRC", with an underscore, while the Case above returns plain "DMI".
            Case mod_RegionalSettingsCode.RM.GetString("DMI (NRC Predicted) (kg/day)"), mod_RegionalSettingsCode.RM.GetString("DMI (NRC Predicted) (lbs/day)")
                Get_Ration_Output_Variable = "DMI_NRC"

            ' Returns "ForageNDF (%BW)" without a space, while the %DM form further down returns
            ' "Forage NDF (%DM)". Returned names are written out per Case rather than derived from
            ' the label, so each must be checked against the column it feeds.
            Case mod_RegionalSettingsCode.RM.GetString("Forage NDF (%BW)")
                Get_Ration_Output_Variable = "ForageNDF (%BW)"
            ' "Forage (%DM)" is a single key and comes back unchanged. It is a different column
            ' from "ForageNDF (%BW)" on the Case above and from the forage weight forms near the
            ' end.
            Case mod_RegionalSettingsCode.RM.GetString("Forage (%DM)")
                Get_Ration_Output_Variable = "Forage (%DM)"

            ' Milk, Gain and percent forms of the ME allowable label, in both weight units, all
            ' return "ME Prod". Once mapped, these variants cannot be told apart.
            Case mod_RegionalSettingsCode.RM.GetString("ME Allowable Milk (kg/day)"), mod_RegionalSettingsCode.RM.GetString("ME Allowable Milk (lbs/day)"), mod_RegionalSettingsCode.RM.GetString("ME Allowable Gain (kg/day)"), mod_RegionalSettingsCode.RM.GetString("ME Allowable Gain (lbs/day)"), mod_RegionalSettingsCode.RM.GetString("ME Allowable Milk/Gain (%)")
                Get_Ration_Output_Variable = "ME Prod"

            ' All five MP allowable forms return "MP Prod", the same merging as for ME above.
            Case mod_RegionalSettingsCode.RM.GetString("MP Allowable Milk (kg/day)"), mod_RegionalSettingsCode.RM.GetString("MP Allowable Milk (lbs/day)"), mod_RegionalSettingsCode.RM.GetString("MP Allowable Gain (kg/day)"), mod_RegionalSettingsCode.RM.GetString("MP Allowable Gain (lbs/day)"), mod_RegionalSettingsCode.RM.GetString("MP Allowable Milk/Gain (%)")
                Get_Ration_Output_Variable = "MP Prod"

            ' Joined from the "ME" lookup, one space and the "(%Rqd)" lookup, giving "ME (%Rqd)"
            ' in English, which returns bare "ME". That keeps it apart from "ME Conc." (per-weight
            ' energy labels) and "ME Prod" (allowable labels), so the three ME results sit in
            ' three columns.
            Case mod_RegionalSettingsCode.RM.GetString("ME") + " " + mod_RegionalSettingsCode.RM.GetString("(%Rqd)")
                Get_Ration_Output_Variable = "ME"
            ' Joined the same way as the ME form. "MP (%Rqd)" returns "MP", a column apart from
            ' "MP Prod" and from "MP Supply (g)".
            Case mod_RegionalSettingsCode.RM.GetString("MP") + " " + mod_RegionalSettingsCode.RM.GetString("(%Rqd)")
                Get_Ration_Output_Variable = "MP"
            ' Each unit form is built as name + " (" + unit + ")", so the MJ/kg variant reads "ME
            ' req. per predicted DMI (MJ/kg)" in English. All four forms return the same name,
            ' which says "per kg" whatever unit was shown.
            Case mod_RegionalSettingsCode.RM.GetString("ME req. per predicted DMI") + " (" + mod_RegionalSettingsCode.RM.GetString("Mcal/kg") + ")", mod_RegionalSettingsCode.RM.GetString("ME req. per predicted DMI") + " (" + mod_RegionalSettingsCode.RM.GetString("Mcal/lb") + ")", mod_RegionalSettingsCode.RM.GetString("ME req. per predicted DMI") + " (" + mod_RegionalSettingsCode.RM.GetString("MJ/kg") + ")", mod_RegionalSettingsCode.RM.GetString("ME req. per predicted DMI") + " (" + mod_RegionalSettingsCode.RM.GetString("MJ/lb") + ")"
                Get_Ration_Output_Variable = "ME req. per kg predicted DMI"
            ' Joined as name + " (" + unit + ")" like the ME form above. In English, "MP req. per
            ' predicted DMI (g/lb)" is the text compared here.
            Case mod_RegionalSettingsCode.RM.GetString("MP req. per predicted DMI") + " (" + mod_RegionalSettingsCode.RM.GetString("g/kg") + ")", mod_RegionalSettingsCode.RM.GetString("MP req. per predicted DMI") + " (" + mod_RegionalSettingsCode.RM.GetString("g/lb") + ")"
                ' Both the g/kg and g/lb forms return the "per kg" name.
                Get_Ration_Output_Variable = "MP req. per kg predicted DMI"
            ' "MP Supply (g)" returns its key text. The next Case uses keys with a lowercase
            ' "supply" but returns "MP Supply (g/DMI)" with a capital S. Returned names do not
            ' follow the capitals of their keys, and keys must be kept exactly as written.
            Case mod_RegionalSettingsCode.RM.GetString("MP Supply (g)")
                Get_Ration_Output_Variable = "MP Supply (g)"
            ' Both weight forms return "MP Supply (g/DMI)", which names no weight unit.
            Case mod_RegionalSettingsCode.RM.GetString("MP supply (g/kg DMI)"), mod_RegionalSettingsCode.RM.GetString("MP supply (g/lb DMI)")
                Get_Ration_Output_Variable = "MP Supply (g/DMI)"
            ' Rumen NH3 and Peptides are "%Rqd" labels whose returned names drop the unit. The
            ' mineral and amino acid "%Rqd" labels further down keep it ("Ca (%Rqd)"). A new %Rqd
            ' label has to match the form of whichever column it feeds.
            Case mod_RegionalSettingsCode.RM.GetString("Rumen NH3 (%Rqd)")
                Get_Ration_Output_Variable = "Rumen NH3"
            Case mod_RegionalSettingsCode.RM.GetString("Peptides (%Rqd)")
                Get_Ration_Output_Variable = "Peptides"
            ' NFC, peNDF, Lactic, Sugar and Starch are single-key %DM labels that return their
            ' name without the unit.
            Case mod_RegionalSettingsCode.RM.GetString("NFC (%DM)")
                Get_Ration_Output_Variable = "NFC"
            Case mod_RegionalSettingsCode.RM.GetString("peNDF (%DM)")
                Get_Ration_Output_Variable = "peNDF"
            ' Joined from "peCHO C" and the "%DM" key, with the code adding " (" and ")", so
            ' English gives "peCHO C (%DM)". Here the brackets come from the code. In the Sugar +
            ' Starch join below the brackets sit inside the "(%DM)" key. The "%DM" and "(%DM)"
            ' keys are different lookups.
            Case mod_RegionalSettingsCode.RM.GetString("peCHO C") + " (" + mod_RegionalSettingsCode.RM.GetString("%DM") + ")"
                Get_Ration_Output_Variable = "peCHO C"
            Case mod_RegionalSettingsCode.RM.GetString("Lactic (%DM)")
                Get_Ration_Output_Variable = "Lactic"
            Case mod_RegionalSettingsCode.RM.GetString("Sugar (%DM)")
                Get_Ration_Output_Variable = "Sugar"
            Case mod_RegionalSettingsCode.RM.GetString("Starch (%DM)")
                Get_Ration_Output_Variable = "Starch"
            ' Built from "Sugar", the literal " + ", "Starch", one space and the "(%DM)" key,
            ' giving "Sugar + Starch (%DM)" in English. It returns "Sugar + Starch" without the
            ' unit. In English its text differs from the single-key "Sugar (%DM)" and "Starch
            ' (%DM)" labels above, so those earlier Cases do not take it.
            Case mod_RegionalSettingsCode.RM.GetString("Sugar") + " + " + mod_RegionalSettingsCode.RM.GetString("Starch") + " " + mod_RegionalSettingsCode.RM.GetString("(%DM)")
                Get_Ration_Output_Variable = "Sugar + Starch"
            ' "Soluble Fiber (%DM)" returns the shortened "Sol. Fiber". The fermentable form
            ' further down keeps its unit as "Ferm. Sol. Fiber (%DM)", so the two are distinct
            ' columns.
            Case mod_RegionalSettingsCode.RM.GetString("Soluble Fiber (%DM)")
                Get_Ration_Output_Variable = "Sol. Fiber"
            ' "CHO-C (g)" is looked up here. The "CHO-C (%DM)" label near the end is a plain
            ' literal, so the gram form follows the display language while the %DM form matches
            ' only that exact English text.
            Case mod_RegionalSettingsCode.RM.GetString("CHO-C (g)")
                Get_Ration_Output_Variable = "CHO-C"
            ' "Fermentable CHO (%CHO)" returns the short "Ferm. CHO". The next Case returns "Ferm.
            ' CHO (%DM)". The two names differ only by the trailing unit, so adding a column under
            ' either needs care.
            Case mod_RegionalSettingsCode.RM.GetString("Fermentable CHO (%CHO)")
                Get_Ration_Output_Variable = "Ferm. CHO"
            ' From here to "Ferm. Sol. Fiber (%DM)", each Ferm. label returns its own text with
            ' the unit kept.
            Case mod_RegionalSettingsCode.RM.GetString("Ferm. CHO (%DM)")
                Get_Ration_Output_Variable = "Ferm. CHO (%DM)"
            Case mod_RegionalSettingsCode.RM.GetString("Ferm. Fiber (%DM)")
                Get_Ration_Output_Variable = "Ferm. Fiber (%DM)"
            Case mod_RegionalSettingsCode.RM.GetString("Ferm. Starch (%DM)")
                Get_Ration_Output_Variable = "Ferm. Starch (%DM)"
            ' The %Starch form of fermentable starch is a separate column from the %DM form on the
            ' Case above, although both start with "Ferm. Starch".
            Case mod_RegionalSettingsCode.RM.GetString("Ferm. Starch (%Starch)")
                Get_Ration_Output_Variable = "Ferm. Starch (%Starch)"
            Case mod_RegionalSettingsCode.RM.GetString("Ferm. Sugar (%DM)")
                Get_Ration_Output_Variable = "Ferm. Sugar (%DM)"
            Case mod_RegionalSettingsCode.RM.GetString("Ferm. Sol. Fiber (%DM)")
                Get_Ration_Output_Variable = "Ferm. Sol. Fiber (%DM)"
            ' "Days To Change BCS" returns the short "DTC_BCS", an underscore name like "DMI_NRC",
            ' "NEl_3X" and the "Org_" mineral names.
            Case mod_RegionalSettingsCode.RM.GetString("Days To Change BCS")
                Get_Ration_Output_Variable = "DTC_BCS"
            ' "MUN (mg/dl)" returns "MUN". "Milk Urea (mg/dl)" near the end returns its full text.
            ' The two labels go to different columns.
            Case mod_RegionalSettingsCode.RM.GetString("MUN (mg/dl)")
                Get_Ration_Output_Variable = "MUN"
            ' This label embeds My.Settings.EnergyUnits as stored, without translation. It only
            ' matches a label built with the same setting value. After the setting changes, labels
            ' made under the old value fall through and come back unchanged.
            Case mod_RegionalSettingsCode.RM.GetString("Urea Cost") + " (" + My.Settings.EnergyUnits + ")"
                Get_Ration_Output_Variable = "Urea Cost"
            ' EE, LCFA and Total Unsaturate drop the %DM unit. "Total Unsaturate (%DM)" returns
            ' the uppercase "Total UNSAT".
            Case mod_RegionalSettingsCode.RM.GetString("EE (%DM)")
                Get_Ration_Output_Variable = "EE"
            Case mod_RegionalSettingsCode.RM.GetString("LCFA (%DM)")
                Get_Ration_Output_Variable = "LCFA"
            Case mod_RegionalSettingsCode.RM.GetString("Total Unsaturate (%DM)")
                Get_Ration_Output_Variable = "Total UNSAT"
            ' The lysine and methionine labels here are single keys, so "LYS (g)" is one lookup.
            ' The other amino acids further down are joined from a code key and a unit key ("ARG"
            ' + " " + "(g)"). In English both styles give text of the same shape, but they depend
            ' on different keys: changing the text behind "(g)" affects only the joined labels.
            Case mod_RegionalSettingsCode.RM.GetString("LYS (%MP)")
                Get_Ration_Output_Variable = "LYS (%MP)"
            Case mod_RegionalSettingsCode.RM.GetString("MET (%MP)")
                Get_Ration_Output_Variable = "MET (%MP)"
            ' "LYS:MET" returns its text unchanged. The ratios to ME near the end ("LYS:ME",
            ' "MET:ME") are separate keys and separate columns.
            Case mod_RegionalSettingsCode.RM.GetString("LYS:MET")
                Get_Ration_Output_Variable = "LYS:MET"
            Case mod_RegionalSettingsCode.RM.GetString("LYS (%Rqd)")
                Get_Ration_Output_Variable = "LYS (%Rqd)"
            Case mod_RegionalSettingsCode.RM.GetString("MET (%Rqd)")
                Get_Ration_Output_Variable = "MET (%Rqd)"
            ' The gram amounts of lysine and methionine come back with the unit kept, as do their
            ' %MP and %Rqd forms above, giving six columns for the two acids.
            Case mod_RegionalSettingsCode.RM.GetString("LYS (g)")
                Get_Ration_Output_Variable = "LYS (g)"
            Case mod_RegionalSettingsCode.RM.GetString("MET (g)")
                Get_Ration_Output_Variable = "MET (g)"
            ' Predicted and actual milk protein and fat labels keep their full text, unit
            ' included, as column names. Predicted protein has both g and % columns. For the
            ' actual values this method maps only the gram forms.
            Case mod_RegionalSettingsCode.RM.GetString("Predicted Milk True Protein (g)")
                Get_Ration_Output_Variable = "Predicted Milk True Protein (g)"
            Case mod_RegionalSettingsCode.RM.GetString("Actual Milk True Protein (g)")
                Get_Ration_Output_Variable = "Actual Milk True Protein (g)"
            Case mod_RegionalSettingsCode.RM.GetString("Predicted Milk True Protein (%)")
                Get_Ration_Output_Variable = "Predicted Milk True Protein (%)"
            Case mod_RegionalSettingsCode.RM.GetString("Predicted Milk Fat (g)")
                Get_Ration_Output_Variable = "Predicted Milk Fat (g)"
            Case mod_RegionalSettingsCode.RM.GetString("Actual Milk Fat (g)")
                Get_Ration_Output_Variable = "Actual Milk Fat (g)"
            Case mod_RegionalSettingsCode.RM.GetString("Predicted Milk Fat (%)")
                Get_Ration_Output_Variable = "Predicted Milk Fat (%)"
            ' Each weight form is joined from the name and a bracketed unit lookup with one space.
            ' Both return the unit-free name.
            Case mod_RegionalSettingsCode.RM.GetString("Predicted Milk Production") + " " + mod_RegionalSettingsCode.RM.GetString("(kg/day)"), mod_RegionalSettingsCode.RM.GetString("Predicted Milk Production") + " " + mod_RegionalSettingsCode.RM.GetString("(lbs/day)")
                Get_Ration_Output_Variable = "Predicted Milk Production"
            ' In English this compares against "Component Yield (Fat+Protein) (kg/day)", which has
            ' the key's own brackets followed by the unit's. It returns the name without the unit,
            ' and the lbs form does the same.
            Case mod_RegionalSettingsCode.RM.GetString("Component Yield (Fat+Protein)") + " " + mod_RegionalSettingsCode.RM.GetString("(kg/day)"), mod_RegionalSettingsCode.RM.GetString("Component Yield (Fat+Protein)") + " " + mod_RegionalSettingsCode.RM.GetString("(lbs/day)")
                Get_Ration_Output_Variable = "Component Yield (Fat+Protein)"
            ' The %BW form joins the same name with the "(%BW)" key. Its returned name adds "%BW"
            ' after a space, without brackets: "Component Yield (Fat+Protein) %BW". That keeps it
            ' apart from the weight column above.
            Case mod_RegionalSettingsCode.RM.GetString("Component Yield (Fat+Protein)") + " " + mod_RegionalSettingsCode.RM.GetString("(%BW)"), mod_RegionalSettingsCode.RM.GetString("Component Yield (Fat+Protein)") + " " + mod_RegionalSettingsCode.RM.GetString("(%BW)")
                Get_Ration_Output_Variable = "Component Yield (Fat+Protein) %BW"
            ' The casein yield label is joined with the "(g)" key and returns the name without the
            ' unit.
            Case mod_RegionalSettingsCode.RM.GetString("JALNENEX Casein Yield") + " " + mod_RegionalSettingsCode.RM.GetString("(g)")
                Get_Ration_Output_Variable = "JALNENEX Casein Yield"
            ' The GetString arguments keep the "Chedder" spelling exactly. The returned name drops
            ' the unit part.
            Case mod_RegionalSettingsCode.RM.GetString("JALNENEX VS Cheddar Yield") + " " + mod_RegionalSettingsCode.RM.GetString("(kg Chedder/100 kg Milk)"), mod_RegionalSettingsCode.RM.GetString("JALNENEX VS Cheddar Yield") + " " + mod_RegionalSettingsCode.RM.GetString("(lbs Chedder/100 lbs Milk)")
                Get_Ration_Output_Variable = "JALNENEX VS Cheddar Yield"
            ' The three rumen pH labels each return their key text and fill three columns. The
            ' hours label keeps its "<" sign and its spaces in the column name.
            Case mod_RegionalSettingsCode.RM.GetString("CNCPS Rumen pH")
                Get_Ration_Output_Variable = "CNCPS Rumen pH"
            Case mod_RegionalSettingsCode.RM.GetString("JALNENEX Rumen pH")
                Get_Ration_Output_Variable = "JALNENEX Rumen pH"
            Case mod_RegionalSettingsCode.RM.GetString("JALNENEX Rumen pH < 5.8 Hrs")
                Get_Ration_Output_Variable = "JALNENEX Rumen pH < 5.8 Hrs"
            ' "SP (%CP)" returns "SP", dropping the unit in the same way as NFC and EE.
            Case mod_RegionalSettingsCode.RM.GetString("SP (%CP)")
                Get_Ration_Output_Variable = "SP"
            Case mod_RegionalSettingsCode.RM.GetString("ME (Mcal/kg)"), mod_RegionalSettingsCode.RM.GetString("ME (Mcal/lb)"), mod_RegionalSettingsCode.RM.GetString("ME (MJ/kg)"), mod_RegionalSettingsCode.RM.GetString("ME (MJ/lb)")
                ' Every energy and weight form returns "ME Conc.", with the period. The NEl, NEg
                ' and NEm Cases below follow the same pattern.
                Get_Ration_Output_Variable = "ME Conc."
            ' In English, "NEl (MJ/lb)" returns "NEl Conc.". The NEg and NEm Cases below work the
            ' same way, so every unit form of an energy value shares one column. These differ from
            ' the "Inputted NE..." labels near the end, whose returned names carry a Mcal unit.
            Case mod_RegionalSettingsCode.RM.GetString("NEl (Mcal/kg)"), mod_RegionalSettingsCode.RM.GetString("NEl (Mcal/lb)"), mod_RegionalSettingsCode.RM.GetString("NEl (MJ/kg)"), mod_RegionalSettingsCode.RM.GetString("NEl (MJ/lb)")
                Get_Ration_Output_Variable = "NEl Conc."
            Case mod_RegionalSettingsCode.RM.GetString("NEg (Mcal/kg)"), mod_RegionalSettingsCode.RM.GetString("NEg (Mcal/lb)"), mod_RegionalSettingsCode.RM.GetString("NEg (MJ/kg)"), mod_RegionalSettingsCode.RM.GetString("NEg (MJ/lb)")
                Get_Ration_Output_Variable = "NEg Conc."
            Case mod_RegionalSettingsCode.RM.GetString("NEm (Mcal/kg)"), mod_RegionalSettingsCode.RM.GetString("NEm (Mcal/lb)"), mod_RegionalSettingsCode.RM.GetString("NEm (MJ/kg)"), mod_RegionalSettingsCode.RM.GetString("NEm (MJ/lb)")
                Get_Ration_Output_Variable = "NEm Conc."
            ' "Ash (%DM)" returns "Ash". The next Case returns "ForageNDF (%NDF)", with no space
            ' after "Forage", like the %BW form earlier.
            Case mod_RegionalSettingsCode.RM.GetString("Ash (%DM)")
                Get_Ration_Output_Variable = "Ash"
            Case mod_RegionalSettingsCode.RM.GetString("Forage NDF (%NDF)")
                Get_Ration_Output_Variable = "ForageNDF (%NDF)"
            Case mod_RegionalSettingsCode.RM.GetString("aNDFom (%DM)")
                ' The aNDFom %DM label returns "NDF (%DM)". The aNDFom weight forms lower down
                ' return "aNDFom".
                Get_Ration_Output_Variable = "NDF (%DM)"
            ' ADF, TDN and CP keep their full text, brackets included, as the column name.
            Case mod_RegionalSettingsCode.RM.GetString("ADF (%DM)")
                Get_Ration_Output_Variable = "ADF (%DM)"
            Case mod_RegionalSettingsCode.RM.GetString("TDN (%)")
                Get_Ration_Output_Variable = "TDN (%)"
            Case mod_RegionalSettingsCode.RM.GetString("CP (%)")
                Get_Ration_Output_Variable = "CP (%)"
            ' NEl-3X labels return names with an underscore. The total goes to "NEl_3X" in either
            ' energy unit.
            Case mod_RegionalSettingsCode.RM.GetString("NEl-3X (Mcal)"), mod_RegionalSettingsCode.RM.GetString("NEl-3X (MJ)")
                Get_Ration_Output_Variable = "NEl_3X"
            ' The per-weight forms return "NEl_3X Conc" without the trailing period that the other
            ' concentration names carry. Returned text is kept exactly.
            Case mod_RegionalSettingsCode.RM.GetString("NEl-3X (Mcal/kg)"), mod_RegionalSettingsCode.RM.GetString("NEl-3X (Mcal/lb)"), mod_RegionalSettingsCode.RM.GetString("NEl-3X (MJ/kg)"), mod_RegionalSettingsCode.RM.GetString("NEl-3X (MJ/lb)")
                Get_Ration_Output_Variable = "NEl_3X Conc"
            ' Monensin per day and in ppm go to two columns, and Lasalocid below is split the same
            ' way. Chlortetracycline is also split in two, but each of its labels is joined from a
            ' name key and a bracketed unit key.
            Case mod_RegionalSettingsCode.RM.GetString("Monensin (mg/day)")
                Get_Ration_Output_Variable = "Monensin (mg/day)"
            Case mod_RegionalSettingsCode.RM.GetString("Monensin (ppm)")
                Get_Ration_Output_Variable = "Monensin (ppm)"
            ' "DCAD1 (meq/kg)" here and "DCAD2 (meq/kg)" further down are separate keys and
            ' separate columns. Both keep "meq/kg" in the name.
            Case mod_RegionalSettingsCode.RM.GetString("DCAD1 (meq/kg)")
                Get_Ration_Output_Variable = "DCAD1 (meq/kg)"
            ' From here through Vit-E, each requirement label returns its own key text, so the
            ' column name equals the English label ("Zn (%Rqd)" gives "Zn (%Rqd)"). The %DM, ppm,
            ' g and mg mineral blocks below follow the same pattern.
            Case mod_RegionalSettingsCode.RM.GetString("Ca (%Rqd)")
                Get_Ration_Output_Variable = "Ca (%Rqd)"
            Case mod_RegionalSettingsCode.RM.GetString("P (%Rqd)")
                Get_Ration_Output_Variable = "P (%Rqd)"
            Case mod_RegionalSettingsCode.RM.GetString("K (%Rqd)")
                Get_Ration_Output_Variable = "K (%Rqd)"
            Case mod_RegionalSettingsCode.RM.GetString("Mg (%Rqd)")
                Get_Ration_Output_Variable = "Mg (%Rqd)"
            Case mod_RegionalSettingsCode.RM.GetString("S (%Rqd)")
                Get_Ration_Output_Variable = "S (%Rqd)"
            Case mod_RegionalSettingsCode.RM.GetString("Na (%Rqd)")
                Get_Ration_Output_Variable = "Na (%Rqd)"
            Case mod_RegionalSettingsCode.RM.GetString("Cl (%Rqd)")
                Get_Ration_Output_Variable = "Cl (%Rqd)"
            Case mod_RegionalSettingsCode.RM.GetString("Fe (%Rqd)")
                Get_Ration_Output_Variable = "Fe (%Rqd)"
            Case mod_RegionalSettingsCode.RM.GetString("Zn (%Rqd)")
                Get_Ration_Output_Variable = "Zn (%Rqd)"
            Case mod_RegionalSettingsCode.RM.GetString("Co (%Rqd)")
                Get_Ration_Output_Variable = "Co (%Rqd)"
            Case mod_RegionalSettingsCode.RM.GetString("I (%Rqd)")
                Get_Ration_Output_Variable = "I (%Rqd)"
            Case mod_RegionalSettingsCode.RM.GetString("Mn (%Rqd)")
                Get_Ration_Output_Variable = "Mn (%Rqd)"
            Case mod_RegionalSettingsCode.RM.GetString("Se (%Rqd)")
                Get_Ration_Output_Variable = "Se (%Rqd)"
            Case mod_RegionalSettingsCode.RM.GetString("Cu (%Rqd)")
                Get_Ration_Output_Variable = "Cu (%Rqd)"
            Case mod_RegionalSettingsCode.RM.GetString("Vit-A (%Rqd)")
                Get_Ration_Output_Variable = "Vit-A (%Rqd)"
            Case mod_RegionalSettingsCode.RM.GetString("Vit-D (%Rqd)")
                Get_Ration_Output_Variable = "Vit-D (%Rqd)"
            Case mod_RegionalSettingsCode.RM.GetString("Vit-E (%Rqd)")
                Get_Ration_Output_Variable = "Vit-E (%Rqd)"
            ' Macro minerals come in %DM here and trace minerals in ppm, each returning its own
            ' text. A mineral therefore has one column per unit: "Zn (ppm)" and "Zn (mg)" are
            ' different columns.
            Case mod_RegionalSettingsCode.RM.GetString("Ca (%DM)")
                Get_Ration_Output_Variable = "Ca (%DM)"
            Case mod_RegionalSettingsCode.RM.GetString("P (%DM)")
                Get_Ration_Output_Variable = "P (%DM)"
            Case mod_RegionalSettingsCode.RM.GetString("K (%DM)")
                Get_Ration_Output_Variable = "K (%DM)"
            Case mod_RegionalSettingsCode.RM.GetString("Mg (%DM)")
                Get_Ration_Output_Variable = "Mg (%DM)"
            Case mod_RegionalSettingsCode.RM.GetString("S (%DM)")
                Get_Ration_Output_Variable = "S (%DM)"
            Case mod_RegionalSettingsCode.RM.GetString("Na (%DM)")
                Get_Ration_Output_Variable = "Na (%DM)"
            Case mod_RegionalSettingsCode.RM.GetString("Cl (%DM)")
                Get_Ration_Output_Variable = "Cl (%DM)"
            Case mod_RegionalSettingsCode.RM.GetString("Fe (ppm)")
                Get_Ration_Output_Variable = "Fe (ppm)"
            Case mod_RegionalSettingsCode.RM.GetString("Zn (ppm)")
                Get_Ration_Output_Variable = "Zn (ppm)"
            Case mod_RegionalSettingsCode.RM.GetString("Co (ppm)")
                Get_Ration_Output_Variable = "Co (ppm)"
            Case mod_RegionalSettingsCode.RM.GetString("I (ppm)")
                Get_Ration_Output_Variable = "I (ppm)"
            Case mod_RegionalSettingsCode.RM.GetString("Mn (ppm)")
                Get_Ration_Output_Variable = "Mn (ppm)"
            Case mod_RegionalSettingsCode.RM.GetString("Se (ppm)")
                Get_Ration_Output_Variable = "Se (ppm)"
            Case mod_RegionalSettingsCode.RM.GetString("Cu (ppm)")
                Get_Ration_Output_Variable = "Cu (ppm)"
            ' Unlike the ppm labels, the vitamin concentration labels drop the unit: "Vit-A
            ' (KIU/kg)" and "Vit-A (KIU/lb)" both give "Vit-A". The daily totals a few Cases
            ' below, such as "Vit-A (KIU)", keep the unit, so concentration and total are two
            ' columns.
            Case mod_RegionalSettingsCode.RM.GetString("Vit-A (KIU/kg)"), mod_RegionalSettingsCode.RM.GetString("Vit-A (KIU/lb)")
                Get_Ration_Output_Variable = "Vit-A"
            Case mod_RegionalSettingsCode.RM.GetString("Vit-D (KIU/kg)"), mod_RegionalSettingsCode.RM.GetString("Vit-D (KIU/lb)")
                Get_Ration_Output_Variable = "Vit-D"
            Case mod_RegionalSettingsCode.RM.GetString("Vit-E (IU/kg)"), mod_RegionalSettingsCode.RM.GetString("Vit-E (IU/lb)")
                Get_Ration_Output_Variable = "Vit-E"
            ' Daily mineral amounts come in grams for the macro minerals and milligrams for the
            ' trace minerals. Each label returns its own text.
            Case mod_RegionalSettingsCode.RM.GetString("Ca (g)")
                Get_Ration_Output_Variable = "Ca (g)"
            Case mod_RegionalSettingsCode.RM.GetString("P (g)")
                Get_Ration_Output_Variable = "P (g)"
            Case mod_RegionalSettingsCode.RM.GetString("K (g)")
                Get_Ration_Output_Variable = "K (g)"
            Case mod_RegionalSettingsCode.RM.GetString("Mg (g)")
                Get_Ration_Output_Variable = "Mg (g)"
            Case mod_RegionalSettingsCode.RM.GetString("S (g)")
                Get_Ration_Output_Variable = "S (g)"
            Case mod_RegionalSettingsCode.RM.GetString("Na (g)")
                Get_Ration_Output_Variable = "Na (g)"
            Case mod_RegionalSettingsCode.RM.GetString("Cl (g)")
                Get_Ration_Output_Variable = "Cl (g)"
            Case mod_RegionalSettingsCode.RM.GetString("Fe (mg)")
                Get_Ration_Output_Variable = "Fe (mg)"
            Case mod_RegionalSettingsCode.RM.GetString("Zn (mg)")
                Get_Ration_Output_Variable = "Zn (mg)"
            Case mod_RegionalSettingsCode.RM.GetString("Co (mg)")
                Get_Ration_Output_Variable = "Co (mg)"
            Case mod_RegionalSettingsCode.RM.GetString("I (mg)")
                Get_Ration_Output_Variable = "I (mg)"
            Case mod_RegionalSettingsCode.RM.GetString("Mn (mg)")
                Get_Ration_Output_Variable = "Mn (mg)"
            Case mod_RegionalSettingsCode.RM.GetString("Se (mg)")
                Get_Ration_Output_Variable = "Se (mg)"
            Case mod_RegionalSettingsCode.RM.GetString("Cu (mg)")
                Get_Ration_Output_Variable = "Cu (mg)"
            Case mod_RegionalSettingsCode.RM.GetString("Vit-A (KIU)")
                Get_Ration_Output_Variable = "Vit-A (KIU)"
            Case mod_RegionalSettingsCode.RM.GetString("Vit-D (KIU)")
                Get_Ration_Output_Variable = "Vit-D (KIU)"
            Case mod_RegionalSettingsCode.RM.GetString("Vit-E (IU)")
                Get_Ration_Output_Variable = "Vit-E (IU)"
            ' Biotin, Niacin, Chromium and Choline keep their unit in the name. Niacin is the only
            ' one of the four given as %DM, and the other three use ppm.
            Case mod_RegionalSettingsCode.RM.GetString("Biotin (ppm)")
                Get_Ration_Output_Variable = "Biotin (ppm)"
            Case mod_RegionalSettingsCode.RM.GetString("Niacin (%DM)")
                Get_Ration_Output_Variable = "Niacin (%DM)"
            Case mod_RegionalSettingsCode.RM.GetString("Chromium (ppm)")
                Get_Ration_Output_Variable = "Chromium (ppm)"
            Case mod_RegionalSettingsCode.RM.GetString("Choline (ppm)")
                Get_Ration_Output_Variable = "Choline (ppm)"
            Case mod_RegionalSettingsCode.RM.GetString("Lasalocid (mg/day)")
                Get_Ration_Output_Variable = "Lasalocid (mg/day)"
            Case mod_RegionalSettingsCode.RM.GetString("Lasalocid (ppm)")
                Get_Ration_Output_Variable = "Lasalocid (ppm)"
            ' Joined as the name key, one space and a bracketed unit key, giving
            ' "Chlortetracycline (mg/day)" in English. The returned name is written out as that
            ' English text, so the column is the same whatever language the label arrives in.
            Case mod_RegionalSettingsCode.RM.GetString("Chlortetracycline") + " " + mod_RegionalSettingsCode.RM.GetString("(mg/day)")
                Get_Ration_Output_Variable = "Chlortetracycline (mg/day)"
            Case mod_RegionalSettingsCode.RM.GetString("Chlortetracycline") + " " + mod_RegionalSettingsCode.RM.GetString("(ppm)")
                Get_Ration_Output_Variable = "Chlortetracycline (ppm)"
            Case mod_RegionalSettingsCode.RM.GetString("Salt (%DM)")
                Get_Ration_Output_Variable = "Salt (%DM)"
            Case mod_RegionalSettingsCode.RM.GetString("DCAD2 (meq/kg)")
                Get_Ration_Output_Variable = "DCAD2 (meq/kg)"
            Case mod_RegionalSettingsCode.RM.GetString("Org. Zinc (%Zn)")
                ' Organic mineral labels return names with "_" and the element symbol, so "Org.
                ' Zinc (%Zn)" gives "Org_Zn (%Zn)".
                Get_Ration_Output_Variable = "Org_Zn (%Zn)"
            ' Selenium, Cobalt, Manganese and Copper follow the Zinc pattern: the element is
            ' spelled out in the key and shortened to its symbol in the returned name.
            Case mod_RegionalSettingsCode.RM.GetString("Org. Selenium (%Se)")
                Get_Ration_Output_Variable = "Org_Se (%Se)"
            Case mod_RegionalSettingsCode.RM.GetString("Org. Cobalt (%Co)")
                Get_Ration_Output_Variable = "Org_Co (%Co)"
            Case mod_RegionalSettingsCode.RM.GetString("Org. Manganese (%Mn)")
                Get_Ration_Output_Variable = "Org_Mn (%Mn)"
            Case mod_RegionalSettingsCode.RM.GetString("Org. Copper (%Cu)")
                Get_Ration_Output_Variable = "Org_Cu (%Cu)"
            ' The chromium form keeps the full word in both places, returning "Org_Chromium
            ' (%Chromium)" where the others use a symbol.
            Case mod_RegionalSettingsCode.RM.GetString("Org. Chromium (%Chromium)")
                Get_Ration_Output_Variable = "Org_Chromium (%Chromium)"
            ' Amino acid labels are joined from a three-letter code key, one space and a bracketed
            ' unit key. The same eight codes appear in each of three unit groups, %MP, %Rqd and g,
            ' giving 24 Cases that each return their English text.
            Case mod_RegionalSettingsCode.RM.GetString("ARG") + " " + mod_RegionalSettingsCode.RM.GetString("(%MP)")
                Get_Ration_Output_Variable = "ARG (%MP)"
            Case mod_RegionalSettingsCode.RM.GetString("THR") + " " + mod_RegionalSettingsCode.RM.GetString("(%MP)")
                Get_Ration_Output_Variable = "THR (%MP)"
            Case mod_RegionalSettingsCode.RM.GetString("LEU") + " " + mod_RegionalSettingsCode.RM.GetString("(%MP)")
                Get_Ration_Output_Variable = "LEU (%MP)"
            Case mod_RegionalSettingsCode.RM.GetString("ILE") + " " + mod_RegionalSettingsCode.RM.GetString("(%MP)")
                Get_Ration_Output_Variable = "ILE (%MP)"
            Case mod_RegionalSettingsCode.RM.GetString("VAL") + " " + mod_RegionalSettingsCode.RM.GetString("(%MP)")
                Get_Ration_Output_Variable = "VAL (%MP)"
            Case mod_RegionalSettingsCode.RM.GetString("HIS") + " " + mod_RegionalSettingsCode.RM.GetString("(%MP)")
                Get_Ration_Output_Variable = "HIS (%MP)"
            Case mod_RegionalSettingsCode.RM.GetString("PHE") + " " + mod_RegionalSettingsCode.RM.GetString("(%MP)")
                Get_Ration_Output_Variable = "PHE (%MP)"
            Case mod_RegionalSettingsCode.RM.GetString("TRP") + " " + mod_RegionalSettingsCode.RM.GetString("(%MP)")
                Get_Ration_Output_Variable = "TRP (%MP)"
            ' These are the same eight codes with the "(%Rqd)" key. The "ME (%Rqd)" and "MP
            ' (%Rqd)" Cases above use the same unit key with a different name key. In English the
            ' texts differ, so the earlier Cases do not take these labels.
            Case mod_RegionalSettingsCode.RM.GetString("ARG") + " " + mod_RegionalSettingsCode.RM.GetString("(%Rqd)")
                Get_Ration_Output_Variable = "ARG (%Rqd)"
            Case mod_RegionalSettingsCode.RM.GetString("THR") + " " + mod_RegionalSettingsCode.RM.GetString("(%Rqd)")
                Get_Ration_Output_Variable = "THR (%Rqd)"
            Case mod_RegionalSettingsCode.RM.GetString("LEU") + " " + mod_RegionalSettingsCode.RM.GetString("(%Rqd)")
                Get_Ration_Output_Variable = "LEU (%Rqd)"
            Case mod_RegionalSettingsCode.RM.GetString("ILE") + " " + mod_RegionalSettingsCode.RM.GetString("(%Rqd)")
                Get_Ration_Output_Variable = "ILE (%Rqd)"
            Case mod_RegionalSettingsCode.RM.GetString("VAL") + " " + mod_RegionalSettingsCode.RM.GetString("(%Rqd)")
                Get_Ration_Output_Variable = "VAL (%Rqd)"
            Case mod_RegionalSettingsCode.RM.GetString("HIS") + " " + mod_RegionalSettingsCode.RM.GetString("(%Rqd)")
                Get_Ration_Output_Variable = "HIS (%Rqd)"
            Case mod_RegionalSettingsCode.RM.GetString("PHE") + " " + mod_RegionalSettingsCode.RM.GetString("(%Rqd)")
                Get_Ration_Output_Variable = "PHE (%Rqd)"
            Case mod_RegionalSettingsCode.RM.GetString("TRP") + " " + mod_RegionalSettingsCode.RM.GetString("(%Rqd)")
                Get_Ration_Output_Variable = "TRP (%Rqd)"
            ' The gram forms share the "(g)" key with many joined labels in this method, such as
            ' Urea, DHA and Inputted RUP. Any change to the text behind "(g)" shifts all of them
            ' together.
            Case mod_RegionalSettingsCode.RM.GetString("ARG") + " " + mod_RegionalSettingsCode.RM.GetString("(g)")
                Get_Ration_Output_Variable = "ARG (g)"
            Case mod_RegionalSettingsCode.RM.GetString("THR") + " " + mod_RegionalSettingsCode.RM.GetString("(g)")
                Get_Ration_Output_Variable = "THR (g)"
            Case mod_RegionalSettingsCode.RM.GetString("LEU") + " " + mod_RegionalSettingsCode.RM.GetString("(g)")
                Get_Ration_Output_Variable = "LEU (g)"
            Case mod_RegionalSettingsCode.RM.GetString("ILE") + " " + mod_RegionalSettingsCode.RM.GetString("(g)")
                Get_Ration_Output_Variable = "ILE (g)"
            Case mod_RegionalSettingsCode.RM.GetString("VAL") + " " + mod_RegionalSettingsCode.RM.GetString("(g)")
                Get_Ration_Output_Variable = "VAL (g)"
            Case mod_RegionalSettingsCode.RM.GetString("HIS") + " " + mod_RegionalSettingsCode.RM.GetString("(g)")
                Get_Ration_Output_Variable = "HIS (g)"
            Case mod_RegionalSettingsCode.RM.GetString("PHE") + " " + mod_RegionalSettingsCode.RM.GetString("(g)")
                Get_Ration_Output_Variable = "PHE (g)"
            Case mod_RegionalSettingsCode.RM.GetString("TRP") + " " + mod_RegionalSettingsCode.RM.GetString("(g)")
                Get_Ration_Output_Variable = "TRP (g)"
            Case mod_RegionalSettingsCode.RM.GetString("Milk Fever Risk (%)")    ' Inputs and Outputs
                Get_Ration_Output_Variable = "Milk Fever Risk (%)"
            ' Both water intake labels join the name with a bracketed unit key and return the name
            ' without the unit, so kg and lbs readings share one column.
            Case mod_RegionalSettingsCode.RM.GetString("Drinking Water Intake") + " " + mod_RegionalSettingsCode.RM.GetString("(kg/day)"), mod_RegionalSettingsCode.RM.GetString("Drinking Water Intake") + " " + mod_RegionalSettingsCode.RM.GetString("(lbs/day)")    ' Inputs and Outputs
                Get_Ration_Output_Variable = "Drinking Water Intake"
            Case mod_RegionalSettingsCode.RM.GetString("Total Water Intake") + " " + mod_RegionalSettingsCode.RM.GetString("(kg/day)"), mod_RegionalSettingsCode.RM.GetString("Total Water Intake") + " " + mod_RegionalSettingsCode.RM.GetString("(lbs/day)")    ' Inputs and Outputs
                Get_Ration_Output_Variable = "Total Water Intake"
            ' Manure N and P are joined with the "(g)" key, and their returned names keep "(g)"
            ' written out.
            Case mod_RegionalSettingsCode.RM.GetString("Total Manure N") + " " + mod_RegionalSettingsCode.RM.GetString("(g)")    ' Inputs and Outputs
                Get_Ration_Output_Variable = "Total Manure N (g)"
            Case mod_RegionalSettingsCode.RM.GetString("Total Manure P") + " " + mod_RegionalSettingsCode.RM.GetString("(g)")    ' Inputs and Outputs
                Get_Ration_Output_Variable = "Total Manure P (g)"
            ' Each "Added" label in this block returns its own text, in g for the macro minerals
            ' and mg for the trace minerals. The "Added (%DM)" and "Added (ppm)" forms further
            ' down are separate Cases and separate columns.
            Case mod_RegionalSettingsCode.RM.GetString("Ca Added (g)")
                Get_Ration_Output_Variable = "Ca Added (g)"
            Case mod_RegionalSettingsCode.RM.GetString("P Added (g)")
                Get_Ration_Output_Variable = "P Added (g)"
            Case mod_RegionalSettingsCode.RM.GetString("K Added (g)")
                Get_Ration_Output_Variable = "K Added (g)"
            Case mod_RegionalSettingsCode.RM.GetString("Mg Added (g)")
                Get_Ration_Output_Variable = "Mg Added (g)"
            Case mod_RegionalSettingsCode.RM.GetString("S Added (g)")
                Get_Ration_Output_Variable = "S Added (g)"
            Case mod_RegionalSettingsCode.RM.GetString("Na Added (g)")
                Get_Ration_Output_Variable = "Na Added (g)"
            Case mod_RegionalSettingsCode.RM.GetString("Cl Added (g)")
                Get_Ration_Output_Variable = "Cl Added (g)"
            Case mod_RegionalSettingsCode.RM.GetString("Fe Added (mg)")
                Get_Ration_Output_Variable = "Fe Added (mg)"
            Case mod_RegionalSettingsCode.RM.GetString("Zn Added (mg)")
                Get_Ration_Output_Variable = "Zn Added (mg)"
            Case mod_RegionalSettingsCode.RM.GetString("Co Added (mg)")
                Get_Ration_Output_Variable = "Co Added (mg)"
            Case mod_RegionalSettingsCode.RM.GetString("I Added (mg)")
                Get_Ration_Output_Variable = "I Added (mg)"
            Case mod_RegionalSettingsCode.RM.GetString("Mn Added (mg)")
                Get_Ration_Output_Variable = "Mn Added (mg)"
            Case mod_RegionalSettingsCode.RM.GetString("Se Added (mg)")
                Get_Ration_Output_Variable = "Se Added (mg)"
            Case mod_RegionalSettingsCode.RM.GetString("Cu Added (mg)")
                Get_Ration_Output_Variable = "Cu Added (mg)"
            ' The vitamin "Added" totals keep KIU or IU in the name. The per-weight "Added" forms
            ' near the end send both kg and lbs labels to the "/kg" name.
            Case mod_RegionalSettingsCode.RM.GetString("Vit-A Added (KIU)")
                Get_Ration_Output_Variable = "Vit-A Added (KIU)"
            Case mod_RegionalSettingsCode.RM.GetString("Vit-D Added (KIU)")
                Get_Ration_Output_Variable = "Vit-D Added (KIU)"
            Case mod_RegionalSettingsCode.RM.GetString("Vit-E Added (IU)")
                Get_Ration_Output_Variable = "Vit-E Added (IU)"

            ' Inputted RUP and RDP labels are joined from a name lookup, one space, and a unit
            ' lookup. The g, %CP and %DM forms go to separate columns.
            Case mod_RegionalSettingsCode.RM.GetString("Inputted RUP") + " " + mod_RegionalSettingsCode.RM.GetString("(g)")
                Get_Ration_Output_Variable = "Inputted RUP (g)"
            Case mod_RegionalSettingsCode.RM.GetString("Inputted RDP") + " " + mod_RegionalSettingsCode.RM.GetString("(g)")
                Get_Ration_Output_Variable = "Inputted RDP (g)"
            ' All six inputted protein forms reuse the two name keys. Changing the text behind
            ' "Inputted RUP" therefore changes the labels for its g, %CP and %DM forms together.
            Case mod_RegionalSettingsCode.RM.GetString("Inputted RUP") + " " + mod_RegionalSettingsCode.RM.GetString("(%CP)")
                Get_Ration_Output_Variable = "Inputted RUP (%CP)"
            Case mod_RegionalSettingsCode.RM.GetString("Inputted RUP") + " " + mod_RegionalSettingsCode.RM.GetString("(%DM)")
                Get_Ration_Output_Variable = "Inputted RUP (%DM)"
            Case mod_RegionalSettingsCode.RM.GetString("Inputted RDP") + " " + mod_RegionalSettingsCode.RM.GetString("(%CP)")
                Get_Ration_Output_Variable = "Inputted RDP (%CP)"
            Case mod_RegionalSettingsCode.RM.GetString("Inputted RDP") + " " + mod_RegionalSettingsCode.RM.GetString("(%DM)")
                Get_Ration_Output_Variable = "Inputted RDP (%DM)"
            ' "Urea" + " " + "(g)" gives "Urea (g)" in English. The kg and lbs form near the end
            ' returns "Urea (kg)", and "Urea Cost" is another Case again.
            Case mod_RegionalSettingsCode.RM.GetString("Urea") + " " + mod_RegionalSettingsCode.RM.GetString("(g)")
                Get_Ration_Output_Variable = "Urea (g)"
            ' Vegetable Fat and Animal Protein follow the same join of a name key, one space and
            ' the "(g)" key.
            Case mod_RegionalSettingsCode.RM.GetString("Vegetable Fat") + " " + mod_RegionalSettingsCode.RM.GetString("(g)")
                Get_Ration_Output_Variable = "Vegetable Fat (g)"
            Case mod_RegionalSettingsCode.RM.GetString("Animal Protein") + " " + mod_RegionalSettingsCode.RM.GetString("(g)")
                Get_Ration_Output_Variable = "Animal Protein (g)"
            ' Unlike the inputted NEm and NEl per-weight Cases below, these NEg labels are single
            ' keys that hold the whole label, unit included.
            Case mod_RegionalSettingsCode.RM.GetString("Inputted NEg (Mcal)"), mod_RegionalSettingsCode.RM.GetString("Inputted NEg (MJ)")
                ' The MJ label also returns the "Mcal" name, so the column name does not follow
                ' the displayed energy unit.
                Get_Ration_Output_Variable = "Inputted NEg (Mcal)"
            Case mod_RegionalSettingsCode.RM.GetString("Inputted NEg (Mcal/kg)"), mod_RegionalSettingsCode.RM.GetString("Inputted NEg (MJ/kg)"), mod_RegionalSettingsCode.RM.GetString("Inputted NEg (Mcal/lb)"), mod_RegionalSettingsCode.RM.GetString("Inputted NEg (MJ/lb)")
                ' All four energy and weight forms return "Inputted NEg (Mcal/kg)", whatever unit
                ' the label showed.
                Get_Ration_Output_Variable = "Inputted NEg (Mcal/kg)"

            ' Both the Mcal and the MJ label return the "Mcal" name. The returned name stays fixed
            ' while the displayed energy unit varies. This Case uses one key holding the whole
            ' label, whereas the per-weight NEm Case below joins name and unit from separate
            ' lookups.
            Case mod_RegionalSettingsCode.RM.GetString("Inputted NEm (Mcal)"), mod_RegionalSettingsCode.RM.GetString("Inputted NEm (MJ)")
                Get_Ration_Output_Variable = "Inputted NEm (Mcal)"
            ' Joined as "Inputted NEm" + " (" + unit + ")". All four unit forms return one name,
            ' kept exactly as written with "Kg" and not brought into line with the "Mcal/kg"
            ' spelling of the Inputted NEg Case above.
            Case mod_RegionalSettingsCode.RM.GetString("Inputted NEm") + " (" + mod_RegionalSettingsCode.RM.GetString("Mcal/kg") + ")", mod_RegionalSettingsCode.RM.GetString("Inputted NEm") + " (" + mod_RegionalSettingsCode.RM.GetString("Mcal/lb") + ")", mod_RegionalSettingsCode.RM.GetString("Inputted NEm") + " (" + mod_RegionalSettingsCode.RM.GetString("MJ/kg") + ")", mod_RegionalSettingsCode.RM.GetString("Inputted NEm") + " (" + mod_RegionalSettingsCode.RM.GetString("MJ/lb") + ")"
                Get_Ration_Output_Variable = "Inputted NEm (Mcal/Kg)"
            ' Joined from "Inputted NEl" and a unit lookup in brackets. The MJ form also returns
            ' the "Mcal" name.
            Case mod_RegionalSettingsCode.RM.GetString("Inputted NEl") + " (" + mod_RegionalSettingsCode.RM.GetString("Mcal") + ")", mod_RegionalSettingsCode.RM.GetString("Inputted NEl") + " (" + mod_RegionalSettingsCode.RM.GetString("MJ") + ")"
                Get_Ration_Output_Variable = "Inputted NEl (Mcal)"
            ' All four unit forms return one name, kept exactly as written with "Kg".
            Case mod_RegionalSettingsCode.RM.GetString("Inputted NEl") + " (" + mod_RegionalSettingsCode.RM.GetString("Mcal/kg") + ")", mod_RegionalSettingsCode.RM.GetString("Inputted NEl") + " (" + mod_RegionalSettingsCode.RM.GetString("Mcal/lb") + ")", mod_RegionalSettingsCode.RM.GetString("Inputted NEl") + " (" + mod_RegionalSettingsCode.RM.GetString("MJ/kg") + ")", mod_RegionalSettingsCode.RM.GetString("Inputted NEl") + " (" + mod_RegionalSettingsCode.RM.GetString("MJ/lb") + ")"
                Get_Ration_Output_Variable = "Inputted NEl (Mcal/Kg)"
            ' From here through the additives and vitamins, labels are joined as a name key, one
            ' space and a bracketed unit key, mostly "(mg)". Each returns the English text of that
            ' join: "Tylosin" + " " + "(mg)" gives "Tylosin (mg)".
            Case mod_RegionalSettingsCode.RM.GetString("Inputted TDN") + " " + mod_RegionalSettingsCode.RM.GetString("(g)")
                Get_Ration_Output_Variable = "Inputted TDN (g)"
            Case mod_RegionalSettingsCode.RM.GetString("Organic Fe") + " " + mod_RegionalSettingsCode.RM.GetString("(mg)")
                Get_Ration_Output_Variable = "Organic Fe (mg)"
            Case mod_RegionalSettingsCode.RM.GetString("Carotene") + " " + mod_RegionalSettingsCode.RM.GetString("(mg)")
                Get_Ration_Output_Variable = "Carotene (mg)"
            Case mod_RegionalSettingsCode.RM.GetString("Beta Carotene") + " " + mod_RegionalSettingsCode.RM.GetString("(mg)")
                Get_Ration_Output_Variable = "Beta Carotene (mg)"
            Case mod_RegionalSettingsCode.RM.GetString("Thiamine") + " " + mod_RegionalSettingsCode.RM.GetString("(mg)")
                Get_Ration_Output_Variable = "Thiamine (mg)"
            Case mod_RegionalSettingsCode.RM.GetString("Amprolium") + " " + mod_RegionalSettingsCode.RM.GetString("(mg)")
                Get_Ration_Output_Variable = "Amprolium (mg)"
            Case mod_RegionalSettingsCode.RM.GetString("Bambermycin") + " " + mod_RegionalSettingsCode.RM.GetString("(mg)")
                Get_Ration_Output_Variable = "Bambermycin (mg)"
            Case mod_RegionalSettingsCode.RM.GetString("Fenbendazole") + " " + mod_RegionalSettingsCode.RM.GetString("(mg)")
                Get_Ration_Output_Variable = "Fenbendazole (mg)"
            Case mod_RegionalSettingsCode.RM.GetString("MGA") + " " + mod_RegionalSettingsCode.RM.GetString("(mg)")
                Get_Ration_Output_Variable = "MGA (mg)"
            Case mod_RegionalSettingsCode.RM.GetString("Neomycin Base") + " " + mod_RegionalSettingsCode.RM.GetString("(mg)")
                Get_Ration_Output_Variable = "Neomycin Base (mg)"
            Case mod_RegionalSettingsCode.RM.GetString("Rabon") + " " + mod_RegionalSettingsCode.RM.GetString("(mg)")
                Get_Ration_Output_Variable = "Rabon (mg)"
            Case mod_RegionalSettingsCode.RM.GetString("Rumatel") + " " + mod_RegionalSettingsCode.RM.GetString("(mg)")
                Get_Ration_Output_Variable = "Rumatel (mg)"
            Case mod_RegionalSettingsCode.RM.GetString("Tylosin") + " " + mod_RegionalSettingsCode.RM.GetString("(mg)")
                Get_Ration_Output_Variable = "Tylosin (mg)"
            Case mod_RegionalSettingsCode.RM.GetString("Tilmicosin") + " " + mod_RegionalSettingsCode.RM.GetString("(mg)")
                Get_Ration_Output_Variable = "Tilmicosin (mg)"
            Case mod_RegionalSettingsCode.RM.GetString("EDDI") + " " + mod_RegionalSettingsCode.RM.GetString("(mg)")
                Get_Ration_Output_Variable = "EDDI (mg)"
            Case mod_RegionalSettingsCode.RM.GetString("Altosid") + " " + mod_RegionalSettingsCode.RM.GetString("(mg)")
                Get_Ration_Output_Variable = "Altosid (mg)"
            Case mod_RegionalSettingsCode.RM.GetString("Clarifly") + " " + mod_RegionalSettingsCode.RM.GetString("(mg)")
                Get_Ration_Output_Variable = "Clarifly (mg)"
            Case mod_RegionalSettingsCode.RM.GetString("Zilpaterol") + " " + mod_RegionalSettingsCode.RM.GetString("(mg)")
                Get_Ration_Output_Variable = "Zilpaterol (mg)"
            ' Natural Vit E uses the "(IU)" key. Its returned "Natural Vit E (IU)" is a separate
            ' column from "Vit-E (IU)" and "Vit-E Added (IU)".
            Case mod_RegionalSettingsCode.RM.GetString("Natural Vit E") + " " + mod_RegionalSettingsCode.RM.GetString("(IU)")
                Get_Ration_Output_Variable = "Natural Vit E (IU)"
            Case mod_RegionalSettingsCode.RM.GetString("Gosypol") + " " + mod_RegionalSettingsCode.RM.GetString("(mg)")
                Get_Ration_Output_Variable = "Gosypol (mg)"
            ' DHA, EPA and DPA are joined with the "(g)" key. "DHA:EPA Ratio" is a single key with
            ' no unit.
            Case mod_RegionalSettingsCode.RM.GetString("DHA") + " " + mod_RegionalSettingsCode.RM.GetString("(g)")
                Get_Ration_Output_Variable = "DHA (g)"
            Case mod_RegionalSettingsCode.RM.GetString("EPA") + " " + mod_RegionalSettingsCode.RM.GetString("(g)")
                Get_Ration_Output_Variable = "EPA (g)"
            Case mod_RegionalSettingsCode.RM.GetString("DHA:EPA Ratio")
                Get_Ration_Output_Variable = "DHA:EPA Ratio"
            Case mod_RegionalSettingsCode.RM.GetString("DPA") + " " + mod_RegionalSettingsCode.RM.GetString("(g)")
                Get_Ration_Output_Variable = "DPA (g)"

            ' Molybdenum in mg is joined from lookups here. "Molybdenum (ppm)" near the end is a
            ' plain literal, so only the mg label follows the display language.
            Case mod_RegionalSettingsCode.RM.GetString("Molybdenum") + " " + mod_RegionalSettingsCode.RM.GetString("(mg)")
                Get_Ration_Output_Variable = "Molybdenum (mg)"
            ' The mycotoxin labels from here to Citrinin are joined as a name key plus a bracketed
            ' unit key. Most use "(mg)", while Mold and Citrinin use "(CFU)". Each returns the
            ' English text of its join.
            Case mod_RegionalSettingsCode.RM.GetString("Aflatoxin B1") + " " + mod_RegionalSettingsCode.RM.GetString("(mg)")
                Get_Ration_Output_Variable = "Aflatoxin B1 (mg)"
            Case mod_RegionalSettingsCode.RM.GetString("Aflatoxin B2") + " " + mod_RegionalSettingsCode.RM.GetString("(mg)")
                Get_Ration_Output_Variable = "Aflatoxin B2 (mg)"
            Case mod_RegionalSettingsCode.RM.GetString("Aflatoxin G1") + " " + mod_RegionalSettingsCode.RM.GetString("(mg)")
                Get_Ration_Output_Variable = "Aflatoxin G1 (mg)"
            Case mod_RegionalSettingsCode.RM.GetString("Aflatoxin G2") + " " + mod_RegionalSettingsCode.RM.GetString("(mg)")
                Get_Ration_Output_Variable = "Aflatoxin G2 (mg)"
            Case mod_RegionalSettingsCode.RM.GetString("Vomitoxin") + " " + mod_RegionalSettingsCode.RM.GetString("(mg)")
                Get_Ration_Output_Variable = "Vomitoxin (mg)"
            Case mod_RegionalSettingsCode.RM.GetString("DON 3-Acetyl") + " " + mod_RegionalSettingsCode.RM.GetString("(mg)")
                Get_Ration_Output_Variable = "DON 3-Acetyl (mg)"
            Case mod_RegionalSettingsCode.RM.GetString("DON 15-Acetyl") + " " + mod_RegionalSettingsCode.RM.GetString("(mg)")
                Get_Ration_Output_Variable = "DON 15-Acetyl (mg)"
            Case mod_RegionalSettingsCode.RM.GetString("Zearalenone") + " " + mod_RegionalSettingsCode.RM.GetString("(mg)")
                Get_Ration_Output_Variable = "Zearalenone (mg)"
            Case mod_RegionalSettingsCode.RM.GetString("Ochratoxin") + " " + mod_RegionalSettingsCode.RM.GetString("(mg)")
                Get_Ration_Output_Variable = "Ochratoxin (mg)"
            Case mod_RegionalSettingsCode.RM.GetString("T2") + " " + mod_RegionalSettingsCode.RM.GetString("(mg)")
                Get_Ration_Output_Variable = "T2 (mg)"
            Case mod_RegionalSettingsCode.RM.GetString("Fumonisin B1") + " " + mod_RegionalSettingsCode.RM.GetString("(mg)")
                Get_Ration_Output_Variable = "Fumonisin B1 (mg)"
            Case mod_RegionalSettingsCode.RM.GetString("Fumonisin B2") + " " + mod_RegionalSettingsCode.RM.GetString("(mg)")
                Get_Ration_Output_Variable = "Fumonisin B2 (mg)"
            Case mod_RegionalSettingsCode.RM.GetString("Fumonisin B3") + " " + mod_RegionalSettingsCode.RM.GetString("(mg)")
                Get_Ration_Output_Variable = "Fumonisin B3 (mg)"
            Case mod_RegionalSettingsCode.RM.GetString("Mold") + " " + mod_RegionalSettingsCode.RM.GetString("(CFU)")
                Get_Ration_Output_Variable = "Mold (CFU)"
            Case mod_RegionalSettingsCode.RM.GetString("Ergot") + " " + mod_RegionalSettingsCode.RM.GetString("(mg)")
                Get_Ration_Output_Variable = "Ergot (mg)"
            Case mod_RegionalSettingsCode.RM.GetString("Slaframine") + " " + mod_RegionalSettingsCode.RM.GetString("(mg)")
                Get_Ration_Output_Variable = "Slaframine (mg)"
            Case mod_RegionalSettingsCode.RM.GetString("Patulin") + " " + mod_RegionalSettingsCode.RM.GetString("(mg)")
                Get_Ration_Output_Variable = "Patulin (mg)"
            Case mod_RegionalSettingsCode.RM.GetString("Citrinin") + " " + mod_RegionalSettingsCode.RM.GetString("(CFU)")
                Get_Ration_Output_Variable = "Citrinin (CFU)"

            Case mod_RegionalSettingsCode.RM.GetString("P Avail") + " " + mod_RegionalSettingsCode.RM.GetString("(g)")
                ' The returned name adds "Inputted" in front, although the label has no such
                ' prefix.
                Get_Ration_Output_Variable = "Inputted P Avail (g)"
            ' "uNDF" + " " + "(g)" gives "uNDF (g)". The %DM form below is a single key and the
            ' %BW form near the end is a literal, so the three uNDF columns are each matched a
            ' different way.
            Case mod_RegionalSettingsCode.RM.GetString("uNDF") + " " + mod_RegionalSettingsCode.RM.GetString("(g)")
                Get_Ration_Output_Variable = "uNDF (g)"

            ' C18:2, C18:3 and RUFAL intakes are joined with the "(g)" key. "C16:0 to C18:1 (c+t)
            ' Intake" is a single key with no unit in its name. "C16:0 Intake (g)" near the end is
            ' a single key with the unit.
            Case mod_RegionalSettingsCode.RM.GetString("C18:2 Intake") + " " + mod_RegionalSettingsCode.RM.GetString("(g)")
                Get_Ration_Output_Variable = "C18:2 Intake (g)"
            Case mod_RegionalSettingsCode.RM.GetString("C18:3 Intake") + " " + mod_RegionalSettingsCode.RM.GetString("(g)")
                Get_Ration_Output_Variable = "C18:3 Intake (g)"
            Case mod_RegionalSettingsCode.RM.GetString("C16:0 to C18:1 (c+t) Intake")
                Get_Ration_Output_Variable = "C16:0 to C18:1 (c+t) Intake"
            Case mod_RegionalSettingsCode.RM.GetString("RUFAL Intake") + " " + mod_RegionalSettingsCode.RM.GetString("(g)")
                Get_Ration_Output_Variable = "RUFAL Intake (g)"
            ' The lbs form also returns "Urea (kg)". This is a separate column from "Urea (g)"
            ' above.
            Case mod_RegionalSettingsCode.RM.GetString("Urea") + " " + mod_RegionalSettingsCode.RM.GetString("(kg)"), mod_RegionalSettingsCode.RM.GetString("Urea") + " " + mod_RegionalSettingsCode.RM.GetString("(lbs)")
                Get_Ration_Output_Variable = "Urea (kg)"
            ' The single-key "RUP (g)" label is a separate column from "Inputted RUP (g)" above,
            ' which is joined from two lookups. Both can be present at once.
            Case mod_RegionalSettingsCode.RM.GetString("RUP (g)")
                ' The six single-key RUP and RDP labels from here each return their own text.
                Get_Ration_Output_Variable = "RUP (g)"
            Case mod_RegionalSettingsCode.RM.GetString("RDP (g)")
                Get_Ration_Output_Variable = "RDP (g)"
            Case mod_RegionalSettingsCode.RM.GetString("RUP (%CP)")
                Get_Ration_Output_Variable = "RUP (%CP)"
            Case mod_RegionalSettingsCode.RM.GetString("RUP (%DM)")
                Get_Ration_Output_Variable = "RUP (%DM)"
            Case mod_RegionalSettingsCode.RM.GetString("RDP (%CP)")
                Get_Ration_Output_Variable = "RDP (%CP)"
            Case mod_RegionalSettingsCode.RM.GetString("RDP (%DM)")
                Get_Ration_Output_Variable = "RDP (%DM)"
            Case mod_RegionalSettingsCode.RM.GetString("Forage NDF (%DM)")
                Get_Ration_Output_Variable = "Forage NDF (%DM)"
            ' Lignin and uNDF in %DM keep their full text as the column name.
            Case mod_RegionalSettingsCode.RM.GetString("Lignin (%DM)")
                Get_Ration_Output_Variable = "Lignin (%DM)"
            Case mod_RegionalSettingsCode.RM.GetString("uNDF (%DM)")
                Get_Ration_Output_Variable = "uNDF (%DM)"

            ' This block mirrors the g and mg "Added" block above, with macro minerals in %DM and
            ' trace minerals in ppm. Each label returns its own text.
            Case mod_RegionalSettingsCode.RM.GetString("Ca Added (%DM)")
                Get_Ration_Output_Variable = "Ca Added (%DM)"
            Case mod_RegionalSettingsCode.RM.GetString("P Added (%DM)")
                Get_Ration_Output_Variable = "P Added (%DM)"
            Case mod_RegionalSettingsCode.RM.GetString("K Added (%DM)")
                Get_Ration_Output_Variable = "K Added (%DM)"
            Case mod_RegionalSettingsCode.RM.GetString("Mg Added (%DM)")
                Get_Ration_Output_Variable = "Mg Added (%DM)"
            Case mod_RegionalSettingsCode.RM.GetString("S Added (%DM)")
                Get_Ration_Output_Variable = "S Added (%DM)"
            Case mod_RegionalSettingsCode.RM.GetString("Na Added (%DM)")
                Get_Ration_Output_Variable = "Na Added (%DM)"
            Case mod_RegionalSettingsCode.RM.GetString("Cl Added (%DM)")
                Get_Ration_Output_Variable = "Cl Added (%DM)"
            Case mod_RegionalSettingsCode.RM.GetString("Fe Added (ppm)")
                Get_Ration_Output_Variable = "Fe Added (ppm)"
            Case mod_RegionalSettingsCode.RM.GetString("Zn Added (ppm)")
                Get_Ration_Output_Variable = "Zn Added (ppm)"
            Case mod_RegionalSettingsCode.RM.GetString("Co Added (ppm)")
                Get_Ration_Output_Variable = "Co Added (ppm)"
            Case mod_RegionalSettingsCode.RM.GetString("I Added (ppm)")
                Get_Ration_Output_Variable = "I Added (ppm)"
            Case mod_RegionalSettingsCode.RM.GetString("Mn Added (ppm)")
                Get_Ration_Output_Variable = "Mn Added (ppm)"
            Case mod_RegionalSettingsCode.RM.GetString("Se Added (ppm)")
                Get_Ration_Output_Variable = "Se Added (ppm)"
            Case mod_RegionalSettingsCode.RM.GetString("Cu Added (ppm)")
                Get_Ration_Output_Variable = "Cu Added (ppm)"
            ' The lbs form also returns the "/kg" name, as do the Vit-D and Vit-E Cases below.
            Case mod_RegionalSettingsCode.RM.GetString("Vit-A Added (KIU/kg)"), mod_RegionalSettingsCode.RM.GetString("Vit-A Added (KIU/lbs)")
                Get_Ration_Output_Variable = "Vit-A Added (KIU/kg)"
            Case mod_RegionalSettingsCode.RM.GetString("Vit-D Added (KIU/kg)"), mod_RegionalSettingsCode.RM.GetString("Vit-D Added (KIU/lbs)")
                Get_Ration_Output_Variable = "Vit-D Added (KIU/kg)"
            Case mod_RegionalSettingsCode.RM.GetString("Vit-E Added (IU/kg)"), mod_RegionalSettingsCode.RM.GetString("Vit-E Added (IU/lbs)")
                Get_Ration_Output_Variable = "Vit-E Added (IU/kg)"
            ' "Milk Urea (mg/dl)" returns its full text and is a separate column from "MUN".
            Case mod_RegionalSettingsCode.RM.GetString("Milk Urea (mg/dl)")
                Get_Ration_Output_Variable = "Milk Urea (mg/dl)"
            ' "Total NDF (%BW)" is its own column, apart from "ForageNDF (%BW)" above.
            Case mod_RegionalSettingsCode.RM.GetString("Total NDF (%BW)")
                Get_Ration_Output_Variable = "Total NDF (%BW)"
            ' Each amino acid's ratio to ME is a single key that returns its own text, ending with
            ' "EAA:ME". These are separate from the %MP, %Rqd and g columns of the same acids.
            Case mod_RegionalSettingsCode.RM.GetString("MET:ME")
                Get_Ration_Output_Variable = "MET:ME"
            Case mod_RegionalSettingsCode.RM.GetString("LYS:ME")
                Get_Ration_Output_Variable = "LYS:ME"
            Case mod_RegionalSettingsCode.RM.GetString("ARG:ME")
                Get_Ration_Output_Variable = "ARG:ME"
            Case mod_RegionalSettingsCode.RM.GetString("THR:ME")
                Get_Ration_Output_Variable = "THR:ME"
            Case mod_RegionalSettingsCode.RM.GetString("LEU:ME")
                Get_Ration_Output_Variable = "LEU:ME"
            Case mod_RegionalSettingsCode.RM.GetString("ILE:ME")
                Get_Ration_Output_Variable = "ILE:ME"
            Case mod_RegionalSettingsCode.RM.GetString("VAL:ME")
                Get_Ration_Output_Variable = "VAL:ME"
            Case mod_RegionalSettingsCode.RM.GetString("HIS:ME")
                Get_Ration_Output_Variable = "HIS:ME"
            Case mod_RegionalSettingsCode.RM.GetString("PHE:ME")
                Get_Ration_Output_Variable = "PHE:ME"
            Case mod_RegionalSettingsCode.RM.GetString("TRP:ME")
                Get_Ration_Output_Variable = "TRP:ME"
            Case mod_RegionalSettingsCode.RM.GetString("EAA:ME")
                Get_Ration_Output_Variable = "EAA:ME"


            'Milk Feed DB Secondary

            Case "Milk Production (%BW)"
                Get_Ration_Output_Variable = "Milk Production (%BW)"
            ' The bare literal "ECM" and both translated unit forms map to one column, so the
            ' label may arrive either way.
            Case "ECM", mod_RegionalSettingsCode.RM.GetString("ECM") + " (" + mod_RegionalSettingsCode.RM.GetString("kg/day") + ")", mod_RegionalSettingsCode.RM.GetString("ECM") + " (" + mod_RegionalSettingsCode.RM.GetString("lbs/day") + ")"
                Get_Ration_Output_Variable = "ECM"
            ' "ECM (%BW)" is a literal, while the weight forms of ECM above are looked up.
            Case "ECM (%BW)"
                Get_Ration_Output_Variable = "ECM (%BW)"
            ' Looked up, and the returned "Feed Efficiency" drops the "(ECM/DMI)" part of the
            ' label.
            Case mod_RegionalSettingsCode.RM.GetString("Feed Efficiency (ECM/DMI)")
                Get_Ration_Output_Variable = "Feed Efficiency"
            ' Concentrate intake, EAA amounts and CH4 are literals, each returned unchanged. "EAA
            ' (g)" and "Total EAA Req. (g)" are two columns.
            Case "Concentrate Intake (%BW)"
                Get_Ration_Output_Variable = "Concentrate Intake (%BW)"
            Case "EAA (g)"
                Get_Ration_Output_Variable = "EAA (g)"
            Case "Total EAA Req. (g)"
                Get_Ration_Output_Variable = "Total EAA Req. (g)"
            Case "CH4 (Mcal)"
                Get_Ration_Output_Variable = "CH4 (Mcal)"
            ' The kg and lbs literals return "Butyric". The translated "(g)" form just below
            ' returns the separate "Butyric (g)" column, so the two stay apart.
            Case "Butyric (lbs)", "Butyric (kg)"
                Get_Ration_Output_Variable = "Butyric"
            Case mod_RegionalSettingsCode.RM.GetString("Butyric") + " " + mod_RegionalSettingsCode.RM.GetString("(g)")
                Get_Ration_Output_Variable = "Butyric (g)"
            ' Joined as name + " (" + "%DM" lookup + ")", unlike the space-only joins used for the
            ' "(g)" forms. The Acetic and Propionic Cases follow the same pattern.
            Case mod_RegionalSettingsCode.RM.GetString("Butyric") + " (" + mod_RegionalSettingsCode.RM.GetString("%DM") + ")"
                Get_Ration_Output_Variable = "Butyric (%DM)"
            ' Acetic and Propionic follow the Butyric %DM join, so in English they compare against
            ' "Acetic (%DM)" and "Propionic (%DM)".
            Case mod_RegionalSettingsCode.RM.GetString("Acetic") + " (" + mod_RegionalSettingsCode.RM.GetString("%DM") + ")"
                Get_Ration_Output_Variable = "Acetic (%DM)"
            Case mod_RegionalSettingsCode.RM.GetString("Propionic") + " (" + mod_RegionalSettingsCode.RM.GetString("%DM") + ")"
                Get_Ration_Output_Variable = "Propionic (%DM)"
            ' "uNDF (%BW)", "CHO-C (%DM)" and the hour-based fiber labels below are literals
            ' returned unchanged. The hour count is part of the text, so "dNDF-30HR (%NDF)" and
            ' "uNDF-30HR (%BW)" are two columns.
            Case "uNDF (%BW)"
                Get_Ration_Output_Variable = "uNDF (%BW)"
            Case "CHO-C (%DM)"
                Get_Ration_Output_Variable = "CHO-C (%DM)"
            ' The dNDF labels are in %NDF and the uNDF labels in %BW, with five hour values for
            ' each.
            Case "dNDF-12HR (%NDF)"
                Get_Ration_Output_Variable = "dNDF-12HR (%NDF)"
            Case "dNDF-30HR (%NDF)"
                Get_Ration_Output_Variable = "dNDF-30HR (%NDF)"
            Case "dNDF-72HR (%NDF)"
                Get_Ration_Output_Variable = "dNDF-72HR (%NDF)"
            Case "dNDF-120HR (%NDF)"
                Get_Ration_Output_Variable = "dNDF-120HR (%NDF)"
            Case "dNDF-240HR (%NDF)"
                Get_Ration_Output_Variable = "dNDF-240HR (%NDF)"
            Case "uNDF-12HR (%BW)"
                Get_Ration_Output_Variable = "uNDF-12HR (%BW)"
            Case "uNDF-30HR (%BW)"
                Get_Ration_Output_Variable = "uNDF-30HR (%BW)"
            Case "uNDF-72HR (%BW)"
                Get_Ration_Output_Variable = "uNDF-72HR (%BW)"
            Case "uNDF-120HR (%BW)"
                Get_Ration_Output_Variable = "uNDF-120HR (%BW)"
            Case "uNDF-240HR (%BW)"
                Get_Ration_Output_Variable = "uNDF-240HR (%BW)"
            Case "Molybdenum (ppm)"
                Get_Ration_Output_Variable = "Molybdenum (ppm)"
            ' Looked up, and the full text is kept. This column is separate from the "ME Prod" and
            ' "MP Prod" allowable columns.
            Case mod_RegionalSettingsCode.RM.GetString("Allowable Milk (%BW)")
                Get_Ration_Output_Variable = "Allowable Milk (%BW)"
            ' The kg and lbs forms return plain "aNDFom", a different column from the "NDF (%DM)"
            ' that the aNDFom %DM label maps to.
            Case mod_RegionalSettingsCode.RM.GetString("aNDFom") + " (" + mod_RegionalSettingsCode.RM.GetString("kg") + ")", mod_RegionalSettingsCode.RM.GetString("aNDFom") + " (" + mod_RegionalSettingsCode.RM.GetString("lbs") + ")"
                Get_Ration_Output_Variable = "aNDFom"
            ' A single key with the unit kept in the returned name, apart from the combined C16:0
            ' to C18:1 intake above.
            Case mod_RegionalSettingsCode.RM.GetString("C16:0 Intake (g)")
                Get_Ration_Output_Variable = "C16:0 Intake (g)"
            Case mod_RegionalSettingsCode.RM.GetString("TFA (%DM)")
                Get_Ration_Output_Variable = "TFA (%DM)"
            ' Both weight forms return the unit-free "Forage uNDF-30HR". The two Forage Cases
            ' below do the same.
            Case mod_RegionalSettingsCode.RM.GetString("Forage uNDF-30HR") + " (" + mod_RegionalSettingsCode.RM.GetString("kg") + ")", mod_RegionalSettingsCode.RM.GetString("Forage uNDF-30HR") + " (" + mod_RegionalSettingsCode.RM.GetString("lbs") + ")"
                Get_Ration_Output_Variable = "Forage uNDF-30HR"
            Case mod_RegionalSettingsCode.RM.GetString("Forage dNDF-30HR") + " (" + mod_RegionalSettingsCode.RM.GetString("kg") + ")", mod_RegionalSettingsCode.RM.GetString("Forage dNDF-30HR") + " (" + mod_RegionalSettingsCode.RM.GetString("lbs") + ")"
                Get_Ration_Output_Variable = "Forage dNDF-30HR"
            ' The "kg" and "lbs" keys used here hold bare units, and the code adds the brackets.
            ' The Urea Case above uses the "(kg)" and "(lbs)" keys, which carry their own
            ' brackets, so the two pairs of keys are not interchangeable.
            Case mod_RegionalSettingsCode.RM.GetString("Forage") + " (" + mod_RegionalSettingsCode.RM.GetString("kg") + ")", mod_RegionalSettingsCode.RM.GetString("Forage") + " (" + mod_RegionalSettingsCode.RM.GetString("lbs") + ")"
                Get_Ration_Output_Variable = "Forage"
            ' "Microbial MP (%MP)" keeps its unit in the returned name.
            Case mod_RegionalSettingsCode.RM.GetString("Microbial MP (%MP)")
                Get_Ration_Output_Variable = "Microbial MP (%MP)"
            ' The Milk:Feed and ADG + Preg labels for ME and MP return their own text. They are
            ' separate from the "ME Prod" and "MP Prod" allowable columns.
            Case mod_RegionalSettingsCode.RM.GetString("ME Milk:Feed")
                Get_Ration_Output_Variable = "ME Milk:Feed"
            Case mod_RegionalSettingsCode.RM.GetString("MP Milk:Feed")
                Get_Ration_Output_Variable = "MP Milk:Feed"
            Case mod_RegionalSettingsCode.RM.GetString("ME ADG + Preg")
                Get_Ration_Output_Variable = "ME ADG + Preg"
            Case mod_RegionalSettingsCode.RM.GetString("MP ADG + Preg")
                Get_Ration_Output_Variable = "MP ADG + Preg"
            Case Else
                ' A label that no Case matches comes back unchanged. A caller therefore cannot
                ' tell an unmapped label from one already in internal form, and a label that does
                ' not line up with any Case reaches the output under its on-screen text.
                Get_Ration_Output_Variable = Label
        End Select

    End Function

End Module

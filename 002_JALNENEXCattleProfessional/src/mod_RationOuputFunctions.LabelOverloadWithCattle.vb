' Turns an output-name key into the display label for a ration output column or row. Most keys map
' to one fixed key passed to RM.GetString. Others pick among key variants using My.Settings.Metric
' (kg versus lb) and My.Settings.EnergyUnits (Mcal versus MJ), or the animal type of the cattle
' passed in. Composite labels are built by joining several RM.GetString results with spaces or
' parentheses. Settings are read fresh on every call, so a label always reflects the settings at
' the moment it is requested. Names with no matching case come back unchanged.
Option Explicit On

Partial Module mod_RationOuputFunctions

    ''' <summary>
    ''' C is read only by the "ME Prod" and "MP Prod" cases, so any other output can be labelled
    ''' with C as Nothing. OutputName is the key the rest of the ration output code uses for a
    ''' value; the function returns the first matching Case's text and never falls through to a
    ''' later case.
    ''' </summary>
    Public Function Get_Ration_Output_Label(ByVal C As JALNENEX.Cattle_Class_Library.clsCattle, ByVal OutputName As String) As String

        ' Every branch returns at once. A Nothing OutputName matches no case, because VB compares
        ' Nothing as an empty string and no Case string is empty. It therefore reaches Case Else
        ' and is returned as Nothing.
        Select Case OutputName
            ' For plain cases like this the lookup key is the OutputName itself. An output that
            ' needs no translation or unit handling can be left out entirely, and Case Else will
            ' show its raw name.
            Case "Animal Type" : Return RM.GetString("Animal Type")
            Case "Calving Interval" : Return RM.GetString("Calving Interval")
            Case "Inputted Milk Production" : Return RM.GetString("Inputted Milk Production")
            Case "Actual Milk Production" : Return RM.GetString("Actual Milk Production")
            Case "IOFC" : Return RM.GetString("IOFC")
            Case "IOpurFC" : Return RM.GetString("IOpurFC")
            ' Here the lookup key differs from the OutputName ("Cost" fetches "Cost/hd"). Changing
            ' either string alone would break the pairing: callers send "Cost", while the
            ' displayed text comes from the "Cost/hd" key.
            Case "Cost" : Return RM.GetString("Cost/hd")
            ' Only the unit in the key changes. With Metric True the label comes from "Cost/kg
            ' Inputted ADG", and with Metric False from "Cost/lb Inputted ADG".
            Case "Cost per ADG" : If My.Settings.Metric Then : Return RM.GetString("Cost/kg Inputted ADG") : Else : Return RM.GetString("Cost/lb Inputted ADG") : End If
            Case "PurchasedCost" : Return RM.GetString("Purchased Cost/hd")
            Case "DM (%)" : Return RM.GetString("DM (%)")
            ' Example: with Metric False, "DMI" yields the text for "Dry Matter Intake (lbs/day)".
            ' The intake value itself is not converted here; only the label's unit text follows
            ' the setting.
            Case "DMI" : If My.Settings.Metric Then : Return RM.GetString("Dry Matter Intake (kg/day)") : Else : Return RM.GetString("Dry Matter Intake (lbs/day)") : End If
            ' The label is built from two separate lookups, the text for "DMI", a space, then the
            ' text for "(%BW)". Both keys must therefore resolve on their own.
            Case "DMI (%BW)" : Return RM.GetString("DMI") & " " & RM.GetString("(%BW)")
            ' Same Metric switch as "DMI", but with the keys for the predicted-intake label.
            Case "DMI_NRC" : If My.Settings.Metric Then : Return RM.GetString("DMI (NRC Predicted) (kg/day)") : Else : Return RM.GetString("DMI (NRC Predicted) (lbs/day)") : End If
            Case "ForageNDF (%BW)" : Return RM.GetString("Forage NDF (%BW)")
            Case "Forage (%DM)" : Return RM.GetString("Forage (%DM)")
            ' Three inputs choose among four labels: whether C is given, whether its animal type
            ' mentions lactation (milk versus gain), and Metric (kg versus lbs).
            Case "ME Prod"
                ' When no animal is supplied, the Else branch below defaults to the milk wording
                ' rather than gain.
                If C IsNot Nothing Then
                    ' String.Contains is ordinal and case-sensitive, so "Lactating Cow" selects
                    ' the milk label but "lactating" in lower case does not. Any type without that
                    ' word, such as a growing animal, gets the gain label. If C is given,
                    ' AnimalType must not be Nothing, because Contains on Nothing throws a
                    ' NullReferenceException.
                    If C.AnimalType.Contains("Lactating") = True Then
                        If My.Settings.Metric = True Then
                            Return RM.GetString("ME Allowable Milk (kg/day)")
                        Else
                            Return RM.GetString("ME Allowable Milk (lbs/day)")
                        End If
                    Else
                        If My.Settings.Metric = True Then
                            Return RM.GetString("ME Allowable Gain (kg/day)")
                        Else
                            Return RM.GetString("ME Allowable Gain (lbs/day)")
                        End If
                    End If
                Else
                    ' Example: C is Nothing and Metric is True, so the result is the text for "ME
                    ' Allowable Milk (kg/day)", even though no animal type was checked.
                    If My.Settings.Metric = True Then
                        Return RM.GetString("ME Allowable Milk (kg/day)")
                    Else
                        Return RM.GetString("ME Allowable Milk (lbs/day)")
                    End If
                End If

            ' Mirrors "ME Prod" branch for branch, with "MP" keys. If the animal-type test or the
            ' null default changes in one, the labels for the two outputs only stay parallel if
            ' the other changes too.
            Case "MP Prod"
                If C IsNot Nothing Then
                    If C.AnimalType.Contains("Lactating") = True Then
                        If My.Settings.Metric = True Then
                            Return RM.GetString("MP Allowable Milk (kg/day)")
                        Else
                            Return RM.GetString("MP Allowable Milk (lbs/day)")
                        End If
                    Else
                        If My.Settings.Metric = True Then
                            Return RM.GetString("MP Allowable Gain (kg/day)")
                        Else
                            Return RM.GetString("MP Allowable Gain (lbs/day)")
                        End If
                    End If
                Else
                    If My.Settings.Metric = True Then
                        Return RM.GetString("MP Allowable Milk (kg/day)")
                    Else
                        Return RM.GetString("MP Allowable Milk (lbs/day)")
                    End If
                End If
            ' The text for "ME" and the text for "(%Rqd)" are joined by a space. The same "(%Rqd)"
            ' key is reused by "MP" and the amino acid cases below.
            Case "ME" : Return RM.GetString("ME") & " " & RM.GetString("(%Rqd)")
            Case "MP" : Return RM.GetString("MP") & " " & RM.GetString("(%Rqd)")
            ' The OutputName always says "kg", but the label's unit follows both settings.
            ' EnergyUnits must equal "Mcal" for the Mcal labels, and any other value gives MJ.
            ' Example: EnergyUnits "MJ" with Metric False gives the text for "ME req. per
            ' predicted DMI", then " (", the text for "MJ/lb", then ")".
            Case "ME req. per kg predicted DMI"
                If My.Settings.EnergyUnits = "Mcal" Then
                    If My.Settings.Metric = True Then
                        Return RM.GetString("ME req. per predicted DMI") & " (" & RM.GetString("Mcal/kg") & ")"
                    Else
                        Return RM.GetString("ME req. per predicted DMI") & " (" & RM.GetString("Mcal/lb") & ")"
                    End If
                Else
                    If My.Settings.Metric = True Then
                        Return RM.GetString("ME req. per predicted DMI") & " (" & RM.GetString("MJ/kg") & ")"
                    Else
                        Return RM.GetString("ME req. per predicted DMI") & " (" & RM.GetString("MJ/lb") & ")"
                    End If
                End If
            ' Protein is in grams whatever the energy setting, so only Metric is read. The choice
            ' is between the "g/kg" and "g/lb" unit keys inside the added parentheses.
            Case "MP req. per kg predicted DMI"
                If My.Settings.Metric = True Then
                    Return RM.GetString("MP req. per predicted DMI") & " (" & RM.GetString("g/kg") & ")"
                Else
                    Return RM.GetString("MP req. per predicted DMI") & " (" & RM.GetString("g/lb") & ")"
                End If
            ' Fixed gram label; unlike the per-DMI supply below, it reads no setting.
            Case "MP Supply (g)" : Return RM.GetString("MP Supply (g)")
            ' The denominator follows Metric ("g/kg DMI" versus "g/lb DMI"). The whole label is a
            ' single key rather than a joined one.
            Case "MP Supply (g/DMI)"
                If My.Settings.Metric = True Then
                    Return RM.GetString("MP supply (g/kg DMI)")
                Else
                    Return RM.GetString("MP supply (g/lb DMI)")
                End If
            ' The key adds "(%Rqd)" to the OutputName, so it must be passed as "Rumen NH3 (%Rqd)"
            ' and not as the bare name.
            Case "Rumen NH3" : Return RM.GetString("Rumen NH3 (%Rqd)")
            Case "Peptides" : Return RM.GetString("Peptides (%Rqd)")
            Case "NFC" : Return RM.GetString("NFC (%DM)")
            Case "peNDF" : Return RM.GetString("peNDF (%DM)")
            ' The parentheses are written here around the text for "%DM". Other cases instead use
            ' a "(%DM)" key that already includes them, so both "%DM" and "(%DM)" keys are in use.
            Case "peCHO C" : Return RM.GetString("peCHO C") & " (" & RM.GetString("%DM") & ")"
            Case "Lactic" : Return RM.GetString("Lactic (%DM)")
            Case "Sugar" : Return RM.GetString("Sugar (%DM)")
            Case "Starch" : Return RM.GetString("Starch (%DM)")
            ' Three lookups joined as Sugar text, " + ", Starch text, a space, then "(%DM)" text.
            ' For example, if each key returns itself, the result is "Sugar + Starch (%DM)".
            Case "Sugar + Starch" : Return RM.GetString("Sugar") & " + " & RM.GetString("Starch") & " " & RM.GetString("(%DM)")
            Case "Sol. Fiber" : Return RM.GetString("Soluble Fiber (%DM)")
            ' Fixed gram label; the %DM form of the same nutrient is handled by the separate
            ' "CHO-C (%DM)" case further down.
            Case "CHO-C" : Return RM.GetString("CHO-C (g)")
            ' "Ferm. CHO" is shown as a share of carbohydrate. The variants that follow are
            ' expressed per dry matter, or per starch for one of them.
            Case "Ferm. CHO" : Return RM.GetString("Fermentable CHO (%CHO)")
            Case "Ferm. CHO (%DM)" : Return RM.GetString("Ferm. CHO (%DM)")
            Case "Ferm. Fiber (%DM)" : Return RM.GetString("Ferm. Fiber (%DM)")
            Case "Ferm. Starch (%DM)" : Return RM.GetString("Ferm. Starch (%DM)")
            Case "Ferm. Starch (%Starch)" : Return RM.GetString("Ferm. Starch (%Starch)")
            Case "Ferm. Sugar (%DM)" : Return RM.GetString("Ferm. Sugar (%DM)")
            Case "Ferm. Sol. Fiber (%DM)" : Return RM.GetString("Ferm. Sol. Fiber (%DM)")
            ' Short internal key mapped to a spelled-out lookup key.
            Case "DTC_BCS" : Return RM.GetString("Days To Change BCS")
            Case "MUN" : Return RM.GetString("MUN (mg/dl)")
            ' The unit in parentheses is the raw EnergyUnits setting, not passed through
            ' RM.GetString. With EnergyUnits "Mcal", the result is the text for "Urea Cost"
            ' followed by " (Mcal)".
            Case "Urea Cost" : Return RM.GetString("Urea Cost") & " (" & My.Settings.EnergyUnits & ")"
            Case "EE" : Return RM.GetString("EE (%DM)")
            Case "LCFA" : Return RM.GetString("LCFA (%DM)")
            Case "Total UNSAT" : Return RM.GetString("Total Unsaturate (%DM)")
            ' The lysine and methionine labels use single keys that already carry their units. The
            ' other amino acids below are assembled from a name key plus a unit key.
            Case "LYS (%MP)" : Return RM.GetString("LYS (%MP)")
            Case "MET (%MP)" : Return RM.GetString("MET (%MP)")
            Case "LYS:MET" : Return RM.GetString("LYS:MET")
            Case "LYS (%Rqd)" : Return RM.GetString("LYS (%Rqd)")
            Case "MET (%Rqd)" : Return RM.GetString("MET (%Rqd)")
            Case "LYS (g)" : Return RM.GetString("LYS (g)")
            Case "MET (g)" : Return RM.GetString("MET (g)")
            ' Milk component labels carry fixed gram or percent units and read no setting.
            Case "Predicted Milk True Protein (g)" : Return RM.GetString("Predicted Milk True Protein (g)")
            Case "Actual Milk True Protein (g)" : Return RM.GetString("Actual Milk True Protein (g)")
            Case "Predicted Milk True Protein (%)" : Return RM.GetString("Predicted Milk True Protein (%)")
            Case "Predicted Milk Fat (g)" : Return RM.GetString("Predicted Milk Fat (g)")
            Case "Actual Milk Fat (g)" : Return RM.GetString("Actual Milk Fat (g)")
            Case "Predicted Milk Fat (%)" : Return RM.GetString("Predicted Milk Fat (%)")
            ' The unit suffix is its own key, "(kg/day)" or "(lbs/day)", joined to the name with a
            ' space.
            Case "Predicted Milk Production" : If My.Settings.Metric Then : Return RM.GetString("Predicted Milk Production") & " " & RM.GetString("(kg/day)") : Else : Return RM.GetString("Predicted Milk Production") & " " & RM.GetString("(lbs/day)") : End If
            Case "Component Yield (Fat+Protein)" : If My.Settings.Metric Then : Return RM.GetString("Component Yield (Fat+Protein)") & " " & RM.GetString("(kg/day)") : Else : Return RM.GetString("Component Yield (Fat+Protein)") & " " & RM.GetString("(lbs/day)") : End If
            ' Both branches build the same label, from the component-yield text and the "(%BW)"
            ' text. The Metric setting therefore does not change this output.
            Case "Component Yield (Fat+Protein) %BW" : If My.Settings.Metric Then : Return RM.GetString("Component Yield (Fat+Protein)") & " " & RM.GetString("(%BW)") : Else : Return RM.GetString("Component Yield (Fat+Protein)") & " " & RM.GetString("(%BW)") : End If
            Case "JALNENEX Casein Yield" : Return RM.GetString("JALNENEX Casein Yield (g)")
            ' The unit keys are spelled as written here. Translations have to exist under these
            ' exact strings for either branch to resolve.
            Case "JALNENEX VS Cheddar Yield" : If My.Settings.Metric Then : Return RM.GetString("JALNENEX VS Cheddar Yield") & " " & RM.GetString("(kg Chedder/100 kg Milk)") : Else : Return RM.GetString("JALNENEX VS Cheddar Yield") & " " & RM.GetString("(lbs Chedder/100 lbs Milk)") : End If
            ' The two rumen pH predictions and the hours-below-threshold figure read no setting.
            Case "CNCPS Rumen pH" : Return RM.GetString("CNCPS Rumen pH")
            Case "JALNENEX Rumen pH" : Return RM.GetString("JALNENEX Rumen pH")
            Case "JALNENEX Rumen pH < 5.8 Hrs" : Return RM.GetString("JALNENEX Rumen pH < 5.8 Hrs")
            Case "SP" : Return RM.GetString("SP (%CP)")
            ' Nested on one line: the outer test is EnergyUnits, the inner test is Metric.
            ' Example: EnergyUnits "MJ" with Metric True gives the text for "ME (MJ/kg)", and
            ' "Mcal" with Metric False gives "ME (Mcal/lb)".
            Case "ME Conc." : If My.Settings.EnergyUnits = "Mcal" Then : If My.Settings.Metric Then : Return RM.GetString("ME (Mcal/kg)") : Else : Return RM.GetString("ME (Mcal/lb)") : End If : Else : If My.Settings.Metric Then : Return RM.GetString("ME (MJ/kg)") : Else : Return RM.GetString("ME (MJ/lb)") : End If : End If
            ' Same two-level choice as "ME Conc.", applied here and on the next two lines to the
            ' NEl, NEg and NEm concentration labels.
            Case "NEl Conc." : If My.Settings.EnergyUnits = "Mcal" Then : If My.Settings.Metric Then : Return RM.GetString("NEl (Mcal/kg)") : Else : Return RM.GetString("NEl (Mcal/lb)") : End If : Else : If My.Settings.Metric Then : Return RM.GetString("NEl (MJ/kg)") : Else : Return RM.GetString("NEl (MJ/lb)") : End If : End If
            Case "NEg Conc." : If My.Settings.EnergyUnits = "Mcal" Then : If My.Settings.Metric Then : Return RM.GetString("NEg (Mcal/kg)") : Else : Return RM.GetString("NEg (Mcal/lb)") : End If : Else : If My.Settings.Metric Then : Return RM.GetString("NEg (MJ/kg)") : Else : Return RM.GetString("NEg (MJ/lb)") : End If : End If
            Case "NEm Conc." : If My.Settings.EnergyUnits = "Mcal" Then : If My.Settings.Metric Then : Return RM.GetString("NEm (Mcal/kg)") : Else : Return RM.GetString("NEm (Mcal/lb)") : End If : Else : If My.Settings.Metric Then : Return RM.GetString("NEm (MJ/kg)") : Else : Return RM.GetString("NEm (MJ/lb)") : End If : End If
            Case "Ash" : Return RM.GetString("Ash (%DM)")
            Case "ForageNDF (%NDF)" : Return RM.GetString("Forage NDF (%NDF)")
            ' The OutputName says "NDF", but the label comes from the "aNDFom (%DM)" key.
            Case "NDF (%DM)" : Return RM.GetString("aNDFom (%DM)")
            Case "ADF (%DM)" : Return RM.GetString("ADF (%DM)")
            Case "TDN (%)" : Return RM.GetString("TDN (%)")
            Case "CP (%)" : Return RM.GetString("CP (%)")
            ' A total energy amount, so only the energy unit is chosen; no per-mass unit is
            ' involved.
            Case "NEl_3X" : If My.Settings.EnergyUnits = "Mcal" Then : Return RM.GetString("NEl-3X (Mcal)") : Else : Return RM.GetString("NEl-3X (MJ)") : End If
            ' Concentration form of the line above, with the same EnergyUnits-then-Metric nesting
            ' as the other "Conc." cases.
            Case "NEl_3X Conc" : If My.Settings.EnergyUnits = "Mcal" Then : If My.Settings.Metric Then : Return RM.GetString("NEl-3X (Mcal/kg)") : Else : Return RM.GetString("NEl-3X (Mcal/lb)") : End If : Else : If My.Settings.Metric Then : Return RM.GetString("NEl-3X (MJ/kg)") : Else : Return RM.GetString("NEl-3X (MJ/lb)") : End If : End If
            Case "Monensin (mg/day)" : Return RM.GetString("Monensin (mg/day)")
            Case "Monensin (ppm)" : Return RM.GetString("Monensin (ppm)")
            ' Fixed label; a second DCAD figure has its own "DCAD2 (meq/kg)" case further down.
            Case "DCAD1 (meq/kg)" : Return RM.GetString("DCAD1 (meq/kg)")

            ' Each mineral and vitamin "% of requirement" key is identical to its OutputName, so
            ' none of these read a setting.
            Case "Ca (%Rqd)" : Return RM.GetString("Ca (%Rqd)")
            Case "P (%Rqd)" : Return RM.GetString("P (%Rqd)")
            Case "K (%Rqd)" : Return RM.GetString("K (%Rqd)")
            Case "Mg (%Rqd)" : Return RM.GetString("Mg (%Rqd)")
            Case "S (%Rqd)" : Return RM.GetString("S (%Rqd)")
            Case "Na (%Rqd)" : Return RM.GetString("Na (%Rqd)")
            Case "Cl (%Rqd)" : Return RM.GetString("Cl (%Rqd)")
            Case "Fe (%Rqd)" : Return RM.GetString("Fe (%Rqd)")
            Case "Zn (%Rqd)" : Return RM.GetString("Zn (%Rqd)")
            Case "Co (%Rqd)" : Return RM.GetString("Co (%Rqd)")
            Case "I (%Rqd)" : Return RM.GetString("I (%Rqd)")
            Case "Mn (%Rqd)" : Return RM.GetString("Mn (%Rqd)")
            Case "Se (%Rqd)" : Return RM.GetString("Se (%Rqd)")
            Case "Cu (%Rqd)" : Return RM.GetString("Cu (%Rqd)")
            Case "Vit-A (%Rqd)" : Return RM.GetString("Vit-A (%Rqd)")
            Case "Vit-D (%Rqd)" : Return RM.GetString("Vit-D (%Rqd)")
            Case "Vit-E (%Rqd)" : Return RM.GetString("Vit-E (%Rqd)")

            ' Macro minerals are labelled in %DM and trace minerals in ppm. The units are part of
            ' the key, so no setting is read.
            Case "Ca (%DM)" : Return RM.GetString("Ca (%DM)")
            Case "P (%DM)" : Return RM.GetString("P (%DM)")
            Case "K (%DM)" : Return RM.GetString("K (%DM)")
            Case "Mg (%DM)" : Return RM.GetString("Mg (%DM)")
            Case "S (%DM)" : Return RM.GetString("S (%DM)")
            Case "Na (%DM)" : Return RM.GetString("Na (%DM)")
            Case "Cl (%DM)" : Return RM.GetString("Cl (%DM)")
            Case "Fe (ppm)" : Return RM.GetString("Fe (ppm)")
            Case "Zn (ppm)" : Return RM.GetString("Zn (ppm)")
            Case "Co (ppm)" : Return RM.GetString("Co (ppm)")
            Case "I (ppm)" : Return RM.GetString("I (ppm)")
            Case "Mn (ppm)" : Return RM.GetString("Mn (ppm)")
            Case "Se (ppm)" : Return RM.GetString("Se (ppm)")
            Case "Cu (ppm)" : Return RM.GetString("Cu (ppm)")

            ' The three vitamin concentrations switch between per-kg and per-lb keys on Metric;
            ' the daily totals further down carry fixed units.
            Case "Vit-A" : If My.Settings.Metric Then : Return RM.GetString("Vit-A (KIU/kg)") : Else : Return RM.GetString("Vit-A (KIU/lb)") : End If
            Case "Vit-D" : If My.Settings.Metric Then : Return RM.GetString("Vit-D (KIU/kg)") : Else : Return RM.GetString("Vit-D (KIU/lb)") : End If
            Case "Vit-E" : If My.Settings.Metric Then : Return RM.GetString("Vit-E (IU/kg)") : Else : Return RM.GetString("Vit-E (IU/lb)") : End If
            ' Daily mineral amounts: macro minerals in grams, trace minerals in milligrams, all
            ' fixed.
            Case "Ca (g)" : Return RM.GetString("Ca (g)")
            Case "P (g)" : Return RM.GetString("P (g)")
            Case "K (g)" : Return RM.GetString("K (g)")
            Case "Mg (g)" : Return RM.GetString("Mg (g)")
            Case "S (g)" : Return RM.GetString("S (g)")
            Case "Na (g)" : Return RM.GetString("Na (g)")
            Case "Cl (g)" : Return RM.GetString("Cl (g)")
            Case "Fe (mg)" : Return RM.GetString("Fe (mg)")
            Case "Zn (mg)" : Return RM.GetString("Zn (mg)")
            Case "Co (mg)" : Return RM.GetString("Co (mg)")
            Case "I (mg)" : Return RM.GetString("I (mg)")
            Case "Mn (mg)" : Return RM.GetString("Mn (mg)")
            Case "Se (mg)" : Return RM.GetString("Se (mg)")
            Case "Cu (mg)" : Return RM.GetString("Cu (mg)")
            Case "Vit-A (KIU)" : Return RM.GetString("Vit-A (KIU)")
            Case "Vit-D (KIU)" : Return RM.GetString("Vit-D (KIU)")
            Case "Vit-E (IU)" : Return RM.GetString("Vit-E (IU)")
            ' Additive concentrations with fixed units in a single key.
            Case "Biotin (ppm)" : Return RM.GetString("Biotin (ppm)")
            Case "Niacin (%DM)" : Return RM.GetString("Niacin (%DM)")
            Case "Chromium (ppm)" : Return RM.GetString("Chromium (ppm)")
            Case "Choline (ppm)" : Return RM.GetString("Choline (ppm)")

            ' Lasalocid has separate per-day and ppm outputs, plus a plain "(mg)" total further
            ' down.
            Case "Lasalocid (mg/day)" : Return RM.GetString("Lasalocid (mg/day)")
            Case "Lasalocid (ppm)" : Return RM.GetString("Lasalocid (ppm)")
            ' Assembled from the drug-name key and a separate unit key, unlike the single-key
            ' Lasalocid labels above.
            Case "Chlortetracycline (mg/day)" : Return RM.GetString("Chlortetracycline") & " " & RM.GetString("(mg/day)")
            Case "Chlortetracycline (ppm)" : Return RM.GetString("Chlortetracycline") & " " & RM.GetString("(ppm)")
            Case "Salt (%DM)" : Return RM.GetString("Salt (%DM)")
            Case "DCAD2 (meq/kg)" : Return RM.GetString("DCAD2 (meq/kg)")
            ' These keys use underscores and symbols, but the lookup keys spell the element out,
            ' for example "Org_Zn (%Zn)" fetches "Org. Zinc (%Zn)".
            Case "Org_Zn (%Zn)" : Return RM.GetString("Org. Zinc (%Zn)")
            Case "Org_Se (%Se)" : Return RM.GetString("Org. Selenium (%Se)")
            Case "Org_Co (%Co)" : Return RM.GetString("Org. Cobalt (%Co)")
            Case "Org_Mn (%Mn)" : Return RM.GetString("Org. Manganese (%Mn)")
            Case "Org_Cu (%Cu)" : Return RM.GetString("Org. Copper (%Cu)")
            Case "Org_Chromium (%Chromium)" : Return RM.GetString("Org. Chromium (%Chromium)")

            ' Amino acid name and unit are separate keys joined by a space. All eight labels here
            ' share one "(%MP)" key, and the next two groups likewise share "(%Rqd)" and "(g)".
            Case "ARG (%MP)" : Return RM.GetString("ARG") & " " & RM.GetString("(%MP)")
            Case "THR (%MP)" : Return RM.GetString("THR") & " " & RM.GetString("(%MP)")
            Case "LEU (%MP)" : Return RM.GetString("LEU") & " " & RM.GetString("(%MP)")
            Case "ILE (%MP)" : Return RM.GetString("ILE") & " " & RM.GetString("(%MP)")
            Case "VAL (%MP)" : Return RM.GetString("VAL") & " " & RM.GetString("(%MP)")
            Case "HIS (%MP)" : Return RM.GetString("HIS") & " " & RM.GetString("(%MP)")
            Case "PHE (%MP)" : Return RM.GetString("PHE") & " " & RM.GetString("(%MP)")
            Case "TRP (%MP)" : Return RM.GetString("TRP") & " " & RM.GetString("(%MP)")

            ' Same assembly as the %MP group, now expressed against requirement.
            Case "ARG (%Rqd)" : Return RM.GetString("ARG") & " " & RM.GetString("(%Rqd)")
            Case "THR (%Rqd)" : Return RM.GetString("THR") & " " & RM.GetString("(%Rqd)")
            Case "LEU (%Rqd)" : Return RM.GetString("LEU") & " " & RM.GetString("(%Rqd)")
            Case "ILE (%Rqd)" : Return RM.GetString("ILE") & " " & RM.GetString("(%Rqd)")
            Case "VAL (%Rqd)" : Return RM.GetString("VAL") & " " & RM.GetString("(%Rqd)")
            Case "HIS (%Rqd)" : Return RM.GetString("HIS") & " " & RM.GetString("(%Rqd)")
            Case "PHE (%Rqd)" : Return RM.GetString("PHE") & " " & RM.GetString("(%Rqd)")
            Case "TRP (%Rqd)" : Return RM.GetString("TRP") & " " & RM.GetString("(%Rqd)")

            ' Same assembly in grams.
            Case "ARG (g)" : Return RM.GetString("ARG") & " " & RM.GetString("(g)")
            Case "THR (g)" : Return RM.GetString("THR") & " " & RM.GetString("(g)")
            Case "LEU (g)" : Return RM.GetString("LEU") & " " & RM.GetString("(g)")
            Case "ILE (g)" : Return RM.GetString("ILE") & " " & RM.GetString("(g)")
            Case "VAL (g)" : Return RM.GetString("VAL") & " " & RM.GetString("(g)")
            Case "HIS (g)" : Return RM.GetString("HIS") & " " & RM.GetString("(g)")
            Case "PHE (g)" : Return RM.GetString("PHE") & " " & RM.GetString("(g)")
            Case "TRP (g)" : Return RM.GetString("TRP") & " " & RM.GetString("(g)")

            Case "Milk Fever Risk (%)" : Return RM.GetString("Milk Fever Risk (%)")
            ' Both water intake labels switch their unit key on Metric; the manure totals that
            ' follow are fixed grams.
            Case "Drinking Water Intake" : If My.Settings.Metric Then : Return RM.GetString("Drinking Water Intake") & " " & RM.GetString("(kg/day)") : Else : Return RM.GetString("Drinking Water Intake") & " " & RM.GetString("(lbs/day)") : End If
            Case "Total Water Intake" : If My.Settings.Metric Then : Return RM.GetString("Total Water Intake") & " " & RM.GetString("(kg/day)") : Else : Return RM.GetString("Total Water Intake") & " " & RM.GetString("(lbs/day)") : End If
            Case "Total Manure N (g)" : Return RM.GetString("Total Manure N") & " " & RM.GetString("(g)")
            Case "Total Manure P (g)" : Return RM.GetString("Total Manure P") & " " & RM.GetString("(g)")
            ' Added-mineral daily amounts: grams for macro minerals, milligrams for trace
            ' minerals, IU or KIU for vitamins. No setting is read.
            Case "Ca Added (g)" : Return RM.GetString("Ca Added (g)")
            Case "P Added (g)" : Return RM.GetString("P Added (g)")
            Case "K Added (g)" : Return RM.GetString("K Added (g)")
            Case "Mg Added (g)" : Return RM.GetString("Mg Added (g)")
            Case "S Added (g)" : Return RM.GetString("S Added (g)")
            Case "Na Added (g)" : Return RM.GetString("Na Added (g)")
            Case "Cl Added (g)" : Return RM.GetString("Cl Added (g)")
            Case "Fe Added (mg)" : Return RM.GetString("Fe Added (mg)")
            Case "Zn Added (mg)" : Return RM.GetString("Zn Added (mg)")
            Case "Co Added (mg)" : Return RM.GetString("Co Added (mg)")
            Case "I Added (mg)" : Return RM.GetString("I Added (mg)")
            Case "Mn Added (mg)" : Return RM.GetString("Mn Added (mg)")
            Case "Se Added (mg)" : Return RM.GetString("Se Added (mg)")
            Case "Cu Added (mg)" : Return RM.GetString("Cu Added (mg)")
            Case "Vit-A Added (KIU)" : Return RM.GetString("Vit-A Added (KIU)")
            Case "Vit-D Added (KIU)" : Return RM.GetString("Vit-D Added (KIU)")
            Case "Vit-E Added (IU)" : Return RM.GetString("Vit-E Added (IU)")
            ' The "Inputted" protein labels join a name key and a unit key. The non-inputted
            ' RUP/RDP labels further down use single keys.
            Case "Inputted RUP (g)" : Return RM.GetString("Inputted RUP") & " " & RM.GetString("(g)")
            Case "Inputted RDP (g)" : Return RM.GetString("Inputted RDP") & " " & RM.GetString("(g)")
            Case "Inputted RUP (%CP)" : Return RM.GetString("Inputted RUP") & " " & RM.GetString("(%CP)")
            Case "Inputted RUP (%DM)" : Return RM.GetString("Inputted RUP") & " " & RM.GetString("(%DM)")
            Case "Inputted RDP (%CP)" : Return RM.GetString("Inputted RDP") & " " & RM.GetString("(%CP)")
            Case "Inputted RDP (%DM)" : Return RM.GetString("Inputted RDP") & " " & RM.GetString("(%DM)")
            Case "Urea (g)" : Return RM.GetString("Urea") & " " & RM.GetString("(g)")
            Case "Vegetable Fat (g)" : Return RM.GetString("Vegetable Fat") & " " & RM.GetString("(g)")
            Case "Animal Protein (g)" : Return RM.GetString("Animal Protein") & " " & RM.GetString("(g)")

            ' The OutputName keeps "Mcal" even when EnergyUnits selects the MJ label. Callers pass
            ' this same key regardless of the setting.
            Case "Inputted NEg (Mcal)"
                If My.Settings.EnergyUnits = "Mcal" Then
                    Return RM.GetString("Inputted NEg (Mcal)")
                Else
                    Return RM.GetString("Inputted NEg (MJ)")
                End If
            ' Here the outer test is Metric and the inner test is EnergyUnits, the reverse of the
            ' "Conc." cases, though the four outcomes are the same. Example: Metric False with
            ' EnergyUnits "MJ" gives the text for "Inputted NEg (MJ/lb)".
            Case "Inputted NEg (Mcal/kg)"
                If My.Settings.Metric = True Then
                    If My.Settings.EnergyUnits = "Mcal" Then
                        Return RM.GetString("Inputted NEg (Mcal/kg)")
                    Else
                        Return RM.GetString("Inputted NEg (MJ/kg)")
                    End If
                Else
                    If My.Settings.EnergyUnits = "Mcal" Then
                        Return RM.GetString("Inputted NEg (Mcal/lb)")
                    Else
                        Return RM.GetString("Inputted NEg (MJ/lb)")
                    End If
                End If
            ' Same energy-unit switch as the NEg total above.
            Case "Inputted NEm (Mcal)"
                If My.Settings.EnergyUnits = "Mcal" Then
                    Return RM.GetString("Inputted NEm (Mcal)")
                Else
                    Return RM.GetString("Inputted NEm (MJ)")
                End If
            ' The key spells "Kg" with a capital K, unlike the NEg key above, so callers must send
            ' it that way. The label is built from a name key plus a separate unit key rather than
            ' one full key.
            Case "Inputted NEm (Mcal/Kg)"
                If My.Settings.EnergyUnits = "Mcal" Then
                    If My.Settings.Metric = True Then
                        Return RM.GetString("Inputted NEm") & " (" & RM.GetString("Mcal/kg") & ")"
                    Else
                        Return RM.GetString("Inputted NEm") & " (" & RM.GetString("Mcal/lb") & ")"
                    End If
                Else
                    If My.Settings.Metric = True Then
                        Return RM.GetString("Inputted NEm") & " (" & RM.GetString("MJ/kg") & ")"
                    Else
                        Return RM.GetString("Inputted NEm") & " (" & RM.GetString("MJ/lb") & ")"
                    End If
                End If
            ' The unit is looked up on its own ("Mcal" or "MJ") and wrapped in parentheses here.
            Case "Inputted NEl (Mcal)"
                If My.Settings.EnergyUnits = "Mcal" Then
                    Return RM.GetString("Inputted NEl") & " (" & RM.GetString("Mcal") & ")"
                Else
                    Return RM.GetString("Inputted NEl") & " (" & RM.GetString("MJ") & ")"
                End If
            ' Same capital-K key form and EnergyUnits-then-Metric nesting as the NEm case above.
            Case "Inputted NEl (Mcal/Kg)"
                If My.Settings.EnergyUnits = "Mcal" Then
                    If My.Settings.Metric = True Then
                        Return RM.GetString("Inputted NEl") & " (" & RM.GetString("Mcal/kg") & ")"
                    Else
                        Return RM.GetString("Inputted NEl") & " (" & RM.GetString("Mcal/lb") & ")"
                    End If
                Else
                    If My.Settings.Metric = True Then
                        Return RM.GetString("Inputted NEl") & " (" & RM.GetString("MJ/kg") & ")"
                    Else
                        Return RM.GetString("Inputted NEl") & " (" & RM.GetString("MJ/lb") & ")"
                    End If
                End If
            ' Additive, vitamin and drug totals from here on are each built from a name key plus a
            ' fixed unit key, mostly "(mg)".
            Case "Inputted TDN (g)" : Return RM.GetString("Inputted TDN") & " " & RM.GetString("(g)")
            Case "Organic Fe (mg)" : Return RM.GetString("Organic Fe") & " " & RM.GetString("(mg)")
            Case "Carotene (mg)" : Return RM.GetString("Carotene") & " " & RM.GetString("(mg)")
            Case "Beta Carotene (mg)" : Return RM.GetString("Beta Carotene") & " " & RM.GetString("(mg)")
            Case "Thiamine (mg)" : Return RM.GetString("Thiamine") & " " & RM.GetString("(mg)")
            Case "Amprolium (mg)" : Return RM.GetString("Amprolium") & " " & RM.GetString("(mg)")
            Case "Bambermycin (mg)" : Return RM.GetString("Bambermycin") & " " & RM.GetString("(mg)")
            Case "Fenbendazole (mg)" : Return RM.GetString("Fenbendazole") & " " & RM.GetString("(mg)")
            Case "MGA (mg)" : Return RM.GetString("MGA") & " " & RM.GetString("(mg)")
            Case "Neomycin Base (mg)" : Return RM.GetString("Neomycin Base") & " " & RM.GetString("(mg)")
            Case "Rabon (mg)" : Return RM.GetString("Rabon") & " " & RM.GetString("(mg)")
            Case "Rumatel (mg)" : Return RM.GetString("Rumatel") & " " & RM.GetString("(mg)")
            Case "Tylosin (mg)" : Return RM.GetString("Tylosin") & " " & RM.GetString("(mg)")
            Case "Tilmicosin (mg)" : Return RM.GetString("Tilmicosin") & " " & RM.GetString("(mg)")
            Case "EDDI (mg)" : Return RM.GetString("EDDI") & " " & RM.GetString("(mg)")
            Case "Altosid (mg)" : Return RM.GetString("Altosid") & " " & RM.GetString("(mg)")
            Case "Clarifly (mg)" : Return RM.GetString("Clarifly") & " " & RM.GetString("(mg)")
            Case "Zilpaterol (mg)" : Return RM.GetString("Zilpaterol") & " " & RM.GetString("(mg)")
            Case "Natural Vit E (IU)" : Return RM.GetString("Natural Vit E") & " " & RM.GetString("(IU)")
            Case "Gosypol (mg)" : Return RM.GetString("Gosypol") & " " & RM.GetString("(mg)")
            ' Fatty acid amounts in grams; the DHA:EPA ratio is a single unitless key.
            Case "DHA (g)" : Return RM.GetString("DHA") & " " & RM.GetString("(g)")
            Case "EPA (g)" : Return RM.GetString("EPA") & " " & RM.GetString("(g)")
            Case "DHA:EPA Ratio" : Return RM.GetString("DHA:EPA Ratio")
            Case "DPA (g)" : Return RM.GetString("DPA") & " " & RM.GetString("(g)")
            Case "Molybdenum (mg)" : Return RM.GetString("Molybdenum") & " " & RM.GetString("(mg)")
            ' Mycotoxin amounts in mg; mold and citrinin are labelled in CFU instead.
            Case "Aflatoxin B1 (mg)" : Return RM.GetString("Aflatoxin B1") & " " & RM.GetString("(mg)")
            Case "Aflatoxin B2 (mg)" : Return RM.GetString("Aflatoxin B2") & " " & RM.GetString("(mg)")
            Case "Aflatoxin G1 (mg)" : Return RM.GetString("Aflatoxin G1") & " " & RM.GetString("(mg)")
            Case "Aflatoxin G2 (mg)" : Return RM.GetString("Aflatoxin G2") & " " & RM.GetString("(mg)")
            Case "Vomitoxin (mg)" : Return RM.GetString("Vomitoxin") & " " & RM.GetString("(mg)")
            Case "DON 3-Acetyl (mg)" : Return RM.GetString("DON 3-Acetyl") & " " & RM.GetString("(mg)")
            Case "DON 15-Acetyl (mg)" : Return RM.GetString("DON 15-Acetyl") & " " & RM.GetString("(mg)")
            Case "Zearalenone (mg)" : Return RM.GetString("Zearalenone") & " " & RM.GetString("(mg)")
            Case "Ochratoxin (mg)" : Return RM.GetString("Ochratoxin") & " " & RM.GetString("(mg)")
            Case "T2 (mg)" : Return RM.GetString("T2") & " " & RM.GetString("(mg)")
            Case "Fumonisin B1 (mg)" : Return RM.GetString("Fumonisin B1") & " " & RM.GetString("(mg)")
            Case "Fumonisin B2 (mg)" : Return RM.GetString("Fumonisin B2") & " " & RM.GetString("(mg)")
            Case "Fumonisin B3 (mg)" : Return RM.GetString("Fumonisin B3") & " " & RM.GetString("(mg)")
            Case "Mold (CFU)" : Return RM.GetString("Mold") & " " & RM.GetString("(CFU)")
            Case "Ergot (mg)" : Return RM.GetString("Ergot") & " " & RM.GetString("(mg)")
            Case "Slaframine (mg)" : Return RM.GetString("Slaframine") & " " & RM.GetString("(mg)")
            Case "Patulin (mg)" : Return RM.GetString("Patulin") & " " & RM.GetString("(mg)")
            Case "Citrinin (CFU)" : Return RM.GetString("Citrinin") & " " & RM.GetString("(CFU)")
            Case "Inputted P Avail (g)" : Return RM.GetString("Inputted P Avail") & " " & RM.GetString("(g)")

            ' Fatty acid and fibre intakes. The C16:0 to C18:1 label carries no unit key.
            Case "uNDF (g)" : Return RM.GetString("uNDF") & " " & RM.GetString("(g)")
            Case "C18:2 Intake (g)" : Return RM.GetString("C18:2 Intake") & " " & RM.GetString("(g)")
            Case "C18:3 Intake (g)" : Return RM.GetString("C18:3 Intake") & " " & RM.GetString("(g)")
            Case "C16:0 to C18:1 (c+t) Intake" : Return RM.GetString("C16:0 to C18:1 (c+t) Intake")
            Case "RUFAL Intake (g)" : Return RM.GetString("RUFAL Intake") & " " & RM.GetString("(g)")

            ' The key says "kg", but the label reads lbs when Metric is False. The separate "Urea
            ' (g)" case is always grams.
            Case "Urea (kg)"
                If My.Settings.Metric = True Then
                    Return RM.GetString("Urea") & " " & RM.GetString("(kg)")
                Else
                    Return RM.GetString("Urea") & " " & RM.GetString("(lbs)")
                End If

            ' These non-inputted protein labels use single keys, unlike the joined "Inputted"
            ' forms above.
            Case "RUP (g)" : Return RM.GetString("RUP (g)")
            Case "RDP (g)" : Return RM.GetString("RDP (g)")
            Case "RUP (%CP)" : Return RM.GetString("RUP (%CP)")
            Case "RUP (%DM)" : Return RM.GetString("RUP (%DM)")
            Case "RDP (%CP)" : Return RM.GetString("RDP (%CP)")
            Case "RDP (%DM)" : Return RM.GetString("RDP (%DM)")

            Case "Forage NDF (%DM)" : Return RM.GetString("Forage NDF (%DM)")
            Case "Lignin (%DM)" : Return RM.GetString("Lignin (%DM)")
            Case "uNDF (%DM)" : Return RM.GetString("uNDF (%DM)")

            ' Added macro minerals are labelled as %DM and added trace minerals as ppm, both
            ' fixed.
            Case "Ca Added (%DM)" : Return RM.GetString("Ca Added (%DM)")
            Case "P Added (%DM)" : Return RM.GetString("P Added (%DM)")
            Case "K Added (%DM)" : Return RM.GetString("K Added (%DM)")
            Case "Mg Added (%DM)" : Return RM.GetString("Mg Added (%DM)")
            Case "S Added (%DM)" : Return RM.GetString("S Added (%DM)")
            Case "Na Added (%DM)" : Return RM.GetString("Na Added (%DM)")
            Case "Cl Added (%DM)" : Return RM.GetString("Cl Added (%DM)")

            Case "Fe Added (ppm)" : Return RM.GetString("Fe Added (ppm)")
            Case "Zn Added (ppm)" : Return RM.GetString("Zn Added (ppm)")
            Case "Co Added (ppm)" : Return RM.GetString("Co Added (ppm)")
            Case "I Added (ppm)" : Return RM.GetString("I Added (ppm)")
            Case "Mn Added (ppm)" : Return RM.GetString("Mn Added (ppm)")
            Case "Se Added (ppm)" : Return RM.GetString("Se Added (ppm)")
            Case "Cu Added (ppm)" : Return RM.GetString("Cu Added (ppm)")

            ' The imperial key uses "lbs" ("Vit-A Added (KIU/lbs)"), whereas the plain "Vit-A"
            ' case uses "lb". Each spelling has to resolve on its own.
            Case "Vit-A Added (KIU/kg)"
                If My.Settings.Metric = True Then
                    Return RM.GetString("Vit-A Added (KIU/kg)")
                Else
                    Return RM.GetString("Vit-A Added (KIU/lbs)")
                End If

            Case "Vit-D Added (KIU/kg)"
                If My.Settings.Metric = True Then
                    Return RM.GetString("Vit-D Added (KIU/kg)")
                Else
                    Return RM.GetString("Vit-D Added (KIU/lbs)")
                End If

            Case "Vit-E Added (IU/kg)"
                If My.Settings.Metric = True Then
                    Return RM.GetString("Vit-E Added (IU/kg)")
                Else
                    Return RM.GetString("Vit-E Added (IU/lbs)")
                End If

            Case "Milk Urea (mg/dl)" : Return RM.GetString("Milk Urea (mg/dl)")
            Case "Lasalocid (mg)" : Return RM.GetString("Lasalocid (mg)")

            ' The amino-acid-to-ME ratio keys equal their OutputNames and read no setting.
            Case "Total NDF (%BW)" : Return RM.GetString("Total NDF (%BW)")
            Case "MET:ME" : Return RM.GetString("MET:ME")
            Case "LYS:ME" : Return RM.GetString("LYS:ME")
            Case "ARG:ME" : Return RM.GetString("ARG:ME")
            Case "THR:ME" : Return RM.GetString("THR:ME")
            Case "LEU:ME" : Return RM.GetString("LEU:ME")
            Case "ILE:ME" : Return RM.GetString("ILE:ME")
            Case "VAL:ME" : Return RM.GetString("VAL:ME")
            Case "HIS:ME" : Return RM.GetString("HIS:ME")
            Case "PHE:ME" : Return RM.GetString("PHE:ME")
            Case "TRP:ME" : Return RM.GetString("TRP:ME")
            Case "EAA:ME" : Return RM.GetString("EAA:ME")

            Case "Milk Production (%BW)" : Return RM.GetString("Milk Production (%BW)")
            ' Energy-corrected milk amount with the unit key chosen by Metric and wrapped in
            ' parentheses here.
            Case "ECM" : If My.Settings.Metric Then : Return RM.GetString("ECM") & " (" & RM.GetString("kg/day") & ")" : Else : Return RM.GetString("ECM") & " (" & RM.GetString("lbs/day") & ")" : End If
            Case "ECM (%BW)" : Return RM.GetString("ECM (%BW)")
            ' The OutputName omits the ratio, but the lookup key adds "(ECM/DMI)".
            Case "Feed Efficiency" : Return RM.GetString("Feed Efficiency (ECM/DMI)")
            Case "Concentrate Intake (%BW)" : Return RM.GetString("Concentrate Intake (%BW)")
            Case "EAA (g)" : Return RM.GetString("EAA (g)")
            Case "Total EAA Req. (g)" : Return RM.GetString("Total EAA Req. (g)")
            ' This label always says Mcal; unlike the energy labels above, it does not read
            ' EnergyUnits.
            Case "CH4 (Mcal)" : Return RM.GetString("CH4 (Mcal)")
            ' The bare "Butyric" output is a mass, switched between kg and lbs. The gram and %DM
            ' forms on the next lines read no setting.
            Case "Butyric" : If My.Settings.Metric Then : Return RM.GetString("Butyric") & " (" & RM.GetString("kg") & ")" : Else : Return RM.GetString("Butyric") & " (" & RM.GetString("lbs") & ")" : End If
            Case "Butyric (g)" : Return RM.GetString("Butyric") & " " & RM.GetString("(g)")
            Case "Butyric (%DM)" : Return RM.GetString("Butyric") & " (" & RM.GetString("%DM") & ")"
            Case "Acetic (%DM)" : Return RM.GetString("Acetic") & " (" & RM.GetString("%DM") & ")"
            Case "Propionic (%DM)" : Return RM.GetString("Propionic") & " (" & RM.GetString("%DM") & ")"

            ' Digestible and undigested NDF at each incubation time are fixed %NDF or %BW labels.
            Case "uNDF (%BW)" : Return RM.GetString("uNDF (%BW)")
            Case "CHO-C (%DM)" : Return RM.GetString("CHO-C (%DM)")
            Case "dNDF-12HR (%NDF)" : Return RM.GetString("dNDF-12HR (%NDF)")
            Case "dNDF-30HR (%NDF)" : Return RM.GetString("dNDF-30HR (%NDF)")
            Case "dNDF-72HR (%NDF)" : Return RM.GetString("dNDF-72HR (%NDF)")
            Case "dNDF-120HR (%NDF)" : Return RM.GetString("dNDF-120HR (%NDF)")
            Case "dNDF-240HR (%NDF)" : Return RM.GetString("dNDF-240HR (%NDF)")
            Case "uNDF-12HR (%BW)" : Return RM.GetString("uNDF-12HR (%BW)")
            Case "uNDF-30HR (%BW)" : Return RM.GetString("uNDF-30HR (%BW)")
            Case "uNDF-72HR (%BW)" : Return RM.GetString("uNDF-72HR (%BW)")
            Case "uNDF-120HR (%BW)" : Return RM.GetString("uNDF-120HR (%BW)")
            Case "uNDF-240HR (%BW)" : Return RM.GetString("uNDF-240HR (%BW)")
            Case "Molybdenum (ppm)" : Return RM.GetString("Molybdenum (ppm)")

            Case "Allowable Milk (%BW)" : Return RM.GetString("Allowable Milk (%BW)")
            ' Mass labels for aNDFom and the forage fibre outputs switch between the "kg" and
            ' "lbs" keys on Metric.
            Case "aNDFom" : If My.Settings.Metric Then : Return RM.GetString("aNDFom") & " (" & RM.GetString("kg") & ")" : Else : Return RM.GetString("aNDFom") & " (" & RM.GetString("lbs") & ")" : End If
            Case "C16:0 Intake (g)" : Return RM.GetString("C16:0 Intake (g)")
            Case "TFA (%DM)" : Return RM.GetString("TFA (%DM)")
            Case "Forage uNDF-30HR" : If My.Settings.Metric Then : Return RM.GetString("Forage uNDF-30HR") & " (" & RM.GetString("kg") & ")" : Else : Return RM.GetString("Forage uNDF-30HR") & " (" & RM.GetString("lbs") & ")" : End If
            Case "Forage dNDF-30HR" : If My.Settings.Metric Then : Return RM.GetString("Forage dNDF-30HR") & " (" & RM.GetString("kg") & ")" : Else : Return RM.GetString("Forage dNDF-30HR") & " (" & RM.GetString("lbs") & ")" : End If
            Case "Forage" : If My.Settings.Metric Then : Return RM.GetString("Forage") & " (" & RM.GetString("kg") & ")" : Else : Return RM.GetString("Forage") & " (" & RM.GetString("lbs") & ")" : End If
            ' Fixed ratio and share labels that read no setting.
            Case "Microbial MP (%MP)" : Return RM.GetString("Microbial MP (%MP)")
            Case "ME Milk:Feed" : Return RM.GetString("ME Milk:Feed")
            Case "MP Milk:Feed" : Return RM.GetString("MP Milk:Feed")
            Case "ME ADG + Preg" : Return RM.GetString("ME ADG + Preg")
            Case "MP ADG + Preg" : Return RM.GetString("MP ADG + Preg")


            ' Any unlisted OutputName is shown exactly as passed, so a misspelled key shows up as
            ' raw text instead of raising an error.
            Case Else : Return OutputName
        End Select

    End Function

End Module

' Turns a custom-report column key into the heading text shown for that column. Each key is looked
' up through RM.GetString, and measured quantities get a unit chosen from My.Settings.Metric (kg
' or lbs) and My.Settings.EnergyUnits (Mcal or MJ). The work runs in two stages. A Select Case
' covers most keys and falls back to returning the key itself; an If/ElseIf chain then overwrites
' that fallback for a second set of keys. The cattle argument is read only for two production
' columns, where the animal type picks milk or gain wording. Settings are read again on every
' call, so each heading reflects the settings at that moment.
Partial Module CustomReport_Functions

    ''' <summary>
    ''' Returns the heading for OutputName. C may be Nothing, and it is read only under "ME Prod"
    ''' and "MP Prod". Keys are compared as whole strings, with no trimming or normalising. A key
    ''' that differs in spacing or punctuation, such as "Forage NDF (%BW)" against the listed
    ''' "ForageNDF (%BW)", does not match that case and ends in the fallback.
    ''' </summary>
    Public Function Get_CR_Input_Output_Label(ByVal C As JALNENEX.Cattle_Class_Library.clsCattle, ByVal OutputName As String) As String

        ' Every branch of the Select Case assigns this, Case Else included. It therefore always
        ' holds a value before the If chain below runs, and that chain only replaces it, never
        ' reads it.
        Dim OutputLabel As String

        ' Three label shapes recur below. The first is a single lookup whose key already carries
        ' the unit, such as "MUN (mg/dl)". The second joins a name lookup and a unit lookup with a
        ' space, where the unit key includes its parentheses, such as "(g)". The third wraps a
        ' bare unit key, such as "kg", in " (" and ")" built here. A new key must reuse a shape
        ' whose resource entries exist.
        Select Case OutputName
            ' Plain inputs come first: the resource key equals the report key, so the heading is
            ' the translated text with no unit or setting involved.
            Case "Name"
                OutputLabel = RM.GetString("Name")
            Case "Barn/Lot"
                OutputLabel = RM.GetString("Barn/Lot")
            Case "Recipe"
                OutputLabel = RM.GetString("Recipe")
            Case "Animal Type"
                OutputLabel = RM.GetString("Animal Type")
            Case "Calving Interval"
                OutputLabel = RM.GetString("Calving Interval")
            Case "Number of Animals"
                OutputLabel = RM.GetString("Number of Animals")
            Case "Days In Cycle"
                OutputLabel = RM.GetString("Days In Cycle")
            Case "Age (months)"
                OutputLabel = RM.GetString("Age (months)")
            Case "Days Pregnant"
                OutputLabel = RM.GetString("Days Pregnant")
            Case "Days Since Calving"
                OutputLabel = RM.GetString("Days Since Calving")
            Case "Lactation Number"
                OutputLabel = RM.GetString("Lactation Number")
            ' Weight headings test My.Settings.Metric and add the matching bare unit key inside
            ' parentheses built here. With Metric True the result is the "Calf Birth Weight" text,
            ' then " (", then the "kg" text, then ")". With Metric False the "lbs" key is used
            ' instead.
            Case "Calf Birth Weight"
                If My.Settings.Metric = True Then
                    OutputLabel = RM.GetString("Calf Birth Weight") & " (" & RM.GetString("kg") & ")"
                Else
                    OutputLabel = RM.GetString("Calf Birth Weight") & " (" & RM.GetString("lbs") & ")"
                End If
            Case "Age of First Calving (months)"
                OutputLabel = RM.GetString("Age of First Calving (months)")
            ' Milk yield uses the per-day unit keys "kg/day" or "lbs/day", not the plain weight
            ' keys used for birth and body weights.
            Case "Milk Production"
                If My.Settings.Metric = True Then
                    OutputLabel = RM.GetString("Milk Production") & " (" & RM.GetString("kg/day") & ")"
                Else
                    OutputLabel = RM.GetString("Milk Production") & " (" & RM.GetString("lbs/day") & ")"
                End If
            Case "Milk Fat"
                OutputLabel = RM.GetString("Milk Fat")
            Case "Milk True Protein"
                OutputLabel = RM.GetString("Milk True Protein")
            Case "Milk Crude Protein"
                OutputLabel = RM.GetString("Milk Crude Protein")
            Case "Milk Lactose"
                OutputLabel = RM.GetString("Milk Lactose")
            ' Each BCS scale is its own key with the range written into the text. No unit or
            ' setting applies, and the caller picks the scale by the key it passes.
            Case "BCS (1-9)"
                OutputLabel = RM.GetString("BCS (1-9)")
            Case "BCS (1-5)"
                OutputLabel = RM.GetString("BCS (1-5)")
            Case "Target BCS (1-9)"
                OutputLabel = RM.GetString("Target BCS (1-9)")
            Case "Target BCS (1-5)"
                OutputLabel = RM.GetString("Target BCS (1-5)")
            Case "Days To Reach Target BCS"
                OutputLabel = RM.GetString("Days To Reach Target BCS")
            Case "Breed Type"
                OutputLabel = RM.GetString("Breed Type")
            Case "Breeding System"
                OutputLabel = RM.GetString("Breeding System")
            Case "Primary Breed"
                OutputLabel = RM.GetString("Primary Breed")
            Case "Secondary Breed"
                OutputLabel = RM.GetString("Secondary Breed")
            Case "Tertiary Breed"
                OutputLabel = RM.GetString("Tertiary Breed")
            Case "Additive"
                OutputLabel = RM.GetString("Additive")
            ' Length follows the same Metric switch, but between "cm" and "inches". Those unit
            ' keys are looked up, so they appear translated in the heading.
            Case "Hair Depth"
                If My.Settings.Metric = True Then
                    OutputLabel = RM.GetString("Hair Depth") & " (" & RM.GetString("cm") & ")"
                Else
                    OutputLabel = RM.GetString("Hair Depth") & " (" & RM.GetString("inches") & ")"
                End If
            Case "Coat Condition"
                OutputLabel = RM.GetString("Coat Condition")
            Case "Panting"
                OutputLabel = RM.GetString("Panting")
            Case "Scale Weight?"
                OutputLabel = RM.GetString("Scale Weight?")
            Case "How To Compute Gain?"
                OutputLabel = RM.GetString("How To Compute Gain?")
            ' From here to "Final FBW", ten weight headings share one pattern and differ only in
            ' the name key. Each needs its own name entry plus the shared "kg" and "lbs" entries.
            Case "Mean SBW"
                If My.Settings.Metric = True Then
                    OutputLabel = RM.GetString("Mean SBW") & " (" & RM.GetString("kg") & ")"
                Else
                    OutputLabel = RM.GetString("Mean SBW") & " (" & RM.GetString("lbs") & ")"
                End If
            Case "Mean FBW"
                If My.Settings.Metric = True Then
                    OutputLabel = RM.GetString("Mean FBW") & " (" & RM.GetString("kg") & ")"
                Else
                    OutputLabel = RM.GetString("Mean FBW") & " (" & RM.GetString("lbs") & ")"
                End If
            Case "Mature SBW"
                If My.Settings.Metric = True Then
                    OutputLabel = RM.GetString("Mature SBW") & " (" & RM.GetString("kg") & ")"
                Else
                    OutputLabel = RM.GetString("Mature SBW") & " (" & RM.GetString("lbs") & ")"
                End If
            Case "Mature FBW"
                If My.Settings.Metric = True Then
                    OutputLabel = RM.GetString("Mature FBW") & " (" & RM.GetString("kg") & ")"
                Else
                    OutputLabel = RM.GetString("Mature FBW") & " (" & RM.GetString("lbs") & ")"
                End If
            Case "Period-In SBW"
                If My.Settings.Metric = True Then
                    OutputLabel = RM.GetString("Period-In SBW") & " (" & RM.GetString("kg") & ")"
                Else
                    OutputLabel = RM.GetString("Period-In SBW") & " (" & RM.GetString("lbs") & ")"
                End If
            Case "Period-Out SBW"
                If My.Settings.Metric = True Then
                    OutputLabel = RM.GetString("Period-Out SBW") & " (" & RM.GetString("kg") & ")"
                Else
                    OutputLabel = RM.GetString("Period-Out SBW") & " (" & RM.GetString("lbs") & ")"
                End If
            Case "Period-In FBW"
                If My.Settings.Metric = True Then
                    OutputLabel = RM.GetString("Period-In FBW") & " (" & RM.GetString("kg") & ")"
                Else
                    OutputLabel = RM.GetString("Period-In FBW") & " (" & RM.GetString("lbs") & ")"
                End If
            Case "Period-Out FBW"
                If My.Settings.Metric = True Then
                    OutputLabel = RM.GetString("Period-Out FBW") & " (" & RM.GetString("kg") & ")"
                Else
                    OutputLabel = RM.GetString("Period-Out FBW") & " (" & RM.GetString("lbs") & ")"
                End If
            Case "Final SBW"
                If My.Settings.Metric = True Then
                    OutputLabel = RM.GetString("Final SBW") & " (" & RM.GetString("kg") & ")"
                Else
                    OutputLabel = RM.GetString("Final SBW") & " (" & RM.GetString("lbs") & ")"
                End If
            Case "Final FBW"
                If My.Settings.Metric = True Then
                    OutputLabel = RM.GetString("Final FBW") & " (" & RM.GetString("kg") & ")"
                Else
                    OutputLabel = RM.GetString("Final FBW") & " (" & RM.GetString("lbs") & ")"
                End If
            ' Day counts carry no unit suffix, unlike the weights around them.
            Case "Days In Period"
                OutputLabel = RM.GetString("Days In Period")
            ' Gain is a rate, so like milk production it takes the per-day unit keys rather than
            ' "kg" or "lbs".
            Case "ADG"
                If My.Settings.Metric = True Then
                    OutputLabel = RM.GetString("ADG") & " (" & RM.GetString("kg/day") & ")"
                Else
                    OutputLabel = RM.GetString("ADG") & " (" & RM.GetString("lbs/day") & ")"
                End If
            Case "Final Body Fat"
                OutputLabel = RM.GetString("Final Body Fat")
            Case "IOFC"
                OutputLabel = RM.GetString("IOFC")
            ' Here the report key and resource key differ: "Cost" reads the "Cost/hd" entry and
            ' "PurchasedCost" reads "Purchased Cost/hd". Renaming either resource entry means
            ' editing this mapping, not the report key.
            Case "Cost"
                OutputLabel = RM.GetString("Cost/hd")
            Case "PurchasedCost"
                OutputLabel = RM.GetString("Purchased Cost/hd")
            Case "DM (%)"
                OutputLabel = RM.GetString("DM (%)")
            ' Intake headings keep the whole phrase, unit included, in one resource key per unit
            ' system. Both "Dry Matter Intake (kg/day)" and "Dry Matter Intake (lbs/day)" must
            ' exist, or one setting gets no proper heading.
            Case "DMI"
                If My.Settings.Metric = True Then
                    OutputLabel = RM.GetString("Dry Matter Intake (kg/day)")
                Else
                    OutputLabel = RM.GetString("Dry Matter Intake (lbs/day)")
                End If
            ' The short report keys "DMI_NRC" and "Pred_DMI" expand to longer resource keys, again
            ' one per unit system.
            Case "DMI_NRC"
                If My.Settings.Metric = True Then
                    OutputLabel = RM.GetString("DMI (NRC Predicted) (kg/day)")
                Else
                    OutputLabel = RM.GetString("DMI (NRC Predicted) (lbs/day)")
                End If
            Case "Pred_DMI"
                If My.Settings.Metric = True Then
                    OutputLabel = RM.GetString("Predicted DMI (kg/day)")
                Else
                    OutputLabel = RM.GetString("Predicted DMI (lbs/day)")
                End If
            ' The unspaced report key maps to the spaced resource key "Forage NDF (%BW)". The
            ' spaced report key "Forage NDF (%DM)" is a separate key handled in the If chain
            ' below.
            Case "ForageNDF (%BW)"
                OutputLabel = RM.GetString("Forage NDF (%BW)")
            Case "Forage (%DM)"
                OutputLabel = RM.GetString("Forage (%DM)")
            ' The heading depends on the animal. With C set, an AnimalType containing "Lactating"
            ' gives the allowable-milk text and anything else gives allowable-gain. For example,
            ' "Lactating Cow" yields milk and "Dry Cow" yields gain. String.Contains is ordinal
            ' and case-sensitive, so "lactating" in lower case yields gain. AnimalType must not be
            ' Nothing here, because calling Contains on it would throw.
            Case "ME Prod"
                ' When no animal is passed, the Else branch further down chooses the wording, so a
                ' Nothing argument is accepted for this key.
                If C IsNot Nothing Then
                    If C.AnimalType.Contains("Lactating") = True Then
                        If My.Settings.Metric = True Then
                            OutputLabel = RM.GetString("ME Allowable Milk (kg/day)")
                        Else
                            OutputLabel = RM.GetString("ME Allowable Milk (lbs/day)")
                        End If
                    Else
                        If My.Settings.Metric = True Then
                            OutputLabel = RM.GetString("ME Allowable Gain (kg/day)")
                        Else
                            OutputLabel = RM.GetString("ME Allowable Gain (lbs/day)")
                        End If
                    End If
                Else
                    ' With no animal to inspect, milk wording is the default, still switched by
                    ' Metric between the kg and lbs resource keys.
                    If My.Settings.Metric = True Then
                        OutputLabel = RM.GetString("ME Allowable Milk (kg/day)")
                    Else
                        OutputLabel = RM.GetString("ME Allowable Milk (lbs/day)")
                    End If
                End If
            ' Mirrors "ME Prod" using MP resource keys, with the same Contains test and the same
            ' milk default when C is Nothing. A change to the animal rule has to be made in both
            ' branches to keep the two headings consistent.
            Case "MP Prod"
                If C IsNot Nothing Then
                    If C.AnimalType.Contains("Lactating") = True Then
                        If My.Settings.Metric = True Then
                            OutputLabel = RM.GetString("MP Allowable Milk (kg/day)")
                        Else
                            OutputLabel = RM.GetString("MP Allowable Milk (lbs/day)")
                        End If
                    Else
                        If My.Settings.Metric = True Then
                            OutputLabel = RM.GetString("MP Allowable Gain (kg/day)")
                        Else
                            OutputLabel = RM.GetString("MP Allowable Gain (lbs/day)")
                        End If
                    End If
                Else
                    If My.Settings.Metric = True Then
                        OutputLabel = RM.GetString("MP Allowable Milk (kg/day)")
                    Else
                        OutputLabel = RM.GetString("MP Allowable Milk (lbs/day)")
                    End If
                End If
            ' These join the name text to the shared "(%Rqd)" key with a space. The amino acid
            ' headings further down reuse that same unit key.
            Case "ME"
                OutputLabel = RM.GetString("ME") & " " & RM.GetString("(%Rqd)")
            Case "MP"
                OutputLabel = RM.GetString("MP") & " " & RM.GetString("(%Rqd)")
            ' The energy unit comes straight from My.Settings.EnergyUnits without a lookup, so the
            ' suffix shows the setting's raw text. With the setting "Mcal", the heading is the "ME
            ' Bal" text followed by " (Mcal)".
            Case "ME Bal"
                OutputLabel = RM.GetString("ME Bal") & " (" & My.Settings.EnergyUnits & ")"
            ' Protein balance is always in grams, so no setting is consulted.
            Case "MP Bal"
                OutputLabel = RM.GetString("MP Bal") & " " & RM.GetString("(g)")
            Case "MP Supply (g)"
                OutputLabel = RM.GetString("MP Supply (g)")
            Case "MP Bact"
                OutputLabel = RM.GetString("MP Bact") & " " & RM.GetString("(g)")
            ' Unlike its neighbours, this case builds the parentheses here around the bare "g/day"
            ' key instead of using a parenthesised unit key.
            Case "MP from RUP"
                OutputLabel = RM.GetString("MP from RUP") & " (" & RM.GetString("g/day") & ")"
            Case "RUP Bact"
                OutputLabel = RM.GetString("RUP Bact") & " " & RM.GetString("(g)")
            ' This key, without a trailing dot, switches only on Metric and always uses the Mcal
            ' unit keys, whatever EnergyUnits holds. The dotted key "ME Conc." further down is a
            ' separate case that also follows EnergyUnits.
            Case "ME Conc"
                If My.Settings.Metric = True Then
                    OutputLabel = RM.GetString("ME Conc.") & " " & RM.GetString("(Mcal/kg)")
                Else
                    OutputLabel = RM.GetString("ME Conc.") & " " & RM.GetString("(Mcal/lb)")
                End If
            ' From "Rumen NH3" to "Ferm. CHO", short report keys map to longer resource keys that
            ' already contain their unit. For example, "Sol. Fiber" reads "Soluble Fiber (%DM)".
            Case "Rumen NH3"
                OutputLabel = RM.GetString("Rumen NH3 (%Rqd)")
            Case "Peptides"
                OutputLabel = RM.GetString("Peptides (%Rqd)")
            Case "NFC"
                OutputLabel = RM.GetString("NFC (%DM)")
            Case "peNDF"
                OutputLabel = RM.GetString("peNDF (%DM)")
            Case "Lactic"
                OutputLabel = RM.GetString("Lactic (%DM)")
            Case "Sugar"
                OutputLabel = RM.GetString("Sugar (%DM)")
            Case "Starch"
                OutputLabel = RM.GetString("Starch (%DM)")
            Case "Sol. Fiber"
                OutputLabel = RM.GetString("Soluble Fiber (%DM)")
            Case "CHO-C"
                OutputLabel = RM.GetString("CHO-C (g)")
            Case "Ferm. CHO"
                OutputLabel = RM.GetString("Fermentable CHO (%CHO)")
            ' "DTC_BCS" reads the "Days To Change BCS" entry, which is distinct from the "Days To
            ' Reach Target BCS" key above.
            Case "DTC_BCS"
                OutputLabel = RM.GetString("Days To Change BCS")
            Case "MUN"
                OutputLabel = RM.GetString("MUN (mg/dl)")
            ' Like "ME Bal", the suffix is the raw EnergyUnits text in parentheses rather than a
            ' translated unit.
            Case "Urea Cost"
                OutputLabel = RM.GetString("Urea Cost") & " (" & My.Settings.EnergyUnits & ")"
            Case "EE"
                OutputLabel = RM.GetString("EE (%DM)")
            Case "LCFA"
                OutputLabel = RM.GetString("LCFA (%DM)")
            ' "Total UNSAT" reads the %DM entry, while the two "(g)" keys read gram entries. These
            ' are three separate resource keys.
            Case "Total UNSAT"
                OutputLabel = RM.GetString("Total Unsaturate (%DM)")
            Case "Total UNSAT (g)"
                OutputLabel = RM.GetString("Total Unsaturate (g)")
            Case "Total SAT (g)"
                OutputLabel = RM.GetString("Total Saturate (g)")
            ' Lysine and methionine have a whole-key entry for each basis. Most amino acids below
            ' instead combine a shared name key with a unit key.
            Case "LYS (%Rqd)"
                OutputLabel = RM.GetString("LYS (%Rqd)")
            Case "LYS (%MP)"
                OutputLabel = RM.GetString("LYS (%MP)")
            Case "LYS (g)"
                OutputLabel = RM.GetString("LYS (g)")
            Case "MET (%Rqd)"
                OutputLabel = RM.GetString("MET (%Rqd)")
            Case "MET (%MP)"
                OutputLabel = RM.GetString("MET (%MP)")
            Case "MET (g)"
                OutputLabel = RM.GetString("MET (g)")
            Case "LYS:MET"
                OutputLabel = RM.GetString("LYS:MET")
            Case "aNDFom (%DM)"
                OutputLabel = RM.GetString("aNDFom (%DM)")
            ' The two pH models and the pH-threshold column are separate keys. The "< 5.8" text is
            ' part of the key and must match exactly.
            Case "CNCPS Rumen pH"
                OutputLabel = RM.GetString("CNCPS Rumen pH")
            Case "JALNENEX Rumen pH"
                OutputLabel = RM.GetString("JALNENEX Rumen pH")
            Case "JALNENEX Rumen pH < 5.8"
                OutputLabel = RM.GetString("JALNENEX Rumen pH < 5.8")
            ' Bare "RDP" reads the "RDP (%DM)" entry, the same entry the explicit "RDP (%DM)" key
            ' in the If chain reads. Both report keys therefore give the same heading from one
            ' resource entry.
            Case "RDP"
                OutputLabel = RM.GetString("RDP (%DM)")
            Case "SP"
                OutputLabel = RM.GetString("SP (%CP)")
            ' Energy concentrations choose among four resource keys. EnergyUnits equal to "Mcal"
            ' picks Mcal and any other value picks MJ; Metric then picks per kg or per lb. For
            ' example, EnergyUnits "MJ" with Metric False gives the "ME (MJ/lb)" entry.
            Case "ME Conc."
                If My.Settings.EnergyUnits = "Mcal" Then
                    If My.Settings.Metric = True Then
                        OutputLabel = RM.GetString("ME (Mcal/kg)")
                    Else
                        OutputLabel = RM.GetString("ME (Mcal/lb)")
                    End If
                Else
                    If My.Settings.Metric = True Then
                        OutputLabel = RM.GetString("ME (MJ/kg)")
                    Else
                        OutputLabel = RM.GetString("ME (MJ/lb)")
                    End If
                End If
            ' NEl, NEg and NEm repeat the same four-way choice as "ME Conc.", so each needs all
            ' four unit variants among the resource entries.
            Case "NEl Conc."
                If My.Settings.EnergyUnits = "Mcal" Then
                    If My.Settings.Metric = True Then
                        OutputLabel = RM.GetString("NEl (Mcal/kg)")
                    Else
                        OutputLabel = RM.GetString("NEl (Mcal/lb)")
                    End If
                Else
                    If My.Settings.Metric = True Then
                        OutputLabel = RM.GetString("NEl (MJ/kg)")
                    Else
                        OutputLabel = RM.GetString("NEl (MJ/lb)")
                    End If
                End If
            Case "NEg Conc."
                If My.Settings.EnergyUnits = "Mcal" Then
                    If My.Settings.Metric = True Then
                        OutputLabel = RM.GetString("NEg (Mcal/kg)")
                    Else
                        OutputLabel = RM.GetString("NEg (Mcal/lb)")
                    End If
                Else
                    If My.Settings.Metric = True Then
                        OutputLabel = RM.GetString("NEg (MJ/kg)")
                    Else
                        OutputLabel = RM.GetString("NEg (MJ/lb)")
                    End If
                End If
            Case "NEm Conc."
                If My.Settings.EnergyUnits = "Mcal" Then
                    If My.Settings.Metric = True Then
                        OutputLabel = RM.GetString("NEm (Mcal/kg)")
                    Else
                        OutputLabel = RM.GetString("NEm (Mcal/lb)")
                    End If
                Else
                    If My.Settings.Metric = True Then
                        OutputLabel = RM.GetString("NEm (MJ/kg)")
                    Else
                        OutputLabel = RM.GetString("NEm (MJ/lb)")
                    End If
                End If
            ' Feed composition keys read whole-key entries with no setting involved. "ForageNDF
            ' (%NDF)" again maps the unspaced report key to the spaced resource key.
            Case "Ash"
                OutputLabel = RM.GetString("Ash (%DM)")
            Case "ForageNDF (%NDF)"
                OutputLabel = RM.GetString("Forage NDF (%NDF)")
            Case "NDF (%DM)"
                OutputLabel = RM.GetString("NDF (%DM)")
            Case "ADF (%DM)"
                OutputLabel = RM.GetString("ADF (%DM)")
            Case "TDN (%)"
                OutputLabel = RM.GetString("TDN (%)")
            Case "CP (%)"
                OutputLabel = RM.GetString("CP (%)")
            ' This total uses energy units only, with no per-weight part, so it has two variants.
            ' "NEl_3X Conc" just below has four.
            Case "NEl_3X"
                If My.Settings.EnergyUnits = "Mcal" Then
                    OutputLabel = RM.GetString("NEl-3X (Mcal)")
                Else
                    OutputLabel = RM.GetString("NEl-3X (MJ)")
                End If
            Case "NEl_3X Conc"
                If My.Settings.EnergyUnits = "Mcal" Then
                    If My.Settings.Metric = True Then
                        OutputLabel = RM.GetString("NEl-3X (Mcal/kg)")
                    Else
                        OutputLabel = RM.GetString("NEl-3X (Mcal/lb)")
                    End If
                Else
                    If My.Settings.Metric = True Then
                        OutputLabel = RM.GetString("NEl-3X (MJ/kg)")
                    Else
                        OutputLabel = RM.GetString("NEl-3X (MJ/lb)")
                    End If
                End If
            ' Additive keys pass through unchanged as resource keys with their unit built in, so
            ' the daily and ppm forms are separate entries.
            Case "Monensin (mg/day)"
                OutputLabel = RM.GetString("Monensin (mg/day)")
            Case "Monensin (ppm)"
                OutputLabel = RM.GetString("Monensin (ppm)")
            Case "DCAD1 (meq/kg)"
                OutputLabel = RM.GetString("DCAD1 (meq/kg)")
            ' Mineral and vitamin headings come in blocks by basis: %Rqd first, then %DM and ppm,
            ' then g and mg totals. Each is one whole-key lookup, so adding an element means one
            ' case per block plus its resource entries.
            Case "Ca (%Rqd)"
                OutputLabel = RM.GetString("Ca (%Rqd)")
            Case "P (%Rqd)"
                OutputLabel = RM.GetString("P (%Rqd)")
            Case "K (%Rqd)"
                OutputLabel = RM.GetString("K (%Rqd)")
            Case "Mg (%Rqd)"
                OutputLabel = RM.GetString("Mg (%Rqd)")
            Case "S (%Rqd)"
                OutputLabel = RM.GetString("S (%Rqd)")
            Case "Na (%Rqd)"
                OutputLabel = RM.GetString("Na (%Rqd)")
            Case "Cl (%Rqd)"
                OutputLabel = RM.GetString("Cl (%Rqd)")
            Case "Fe (%Rqd)"
                OutputLabel = RM.GetString("Fe (%Rqd)")
            Case "Zn (%Rqd)"
                OutputLabel = RM.GetString("Zn (%Rqd)")
            Case "Co (%Rqd)"
                OutputLabel = RM.GetString("Co (%Rqd)")
            Case "I (%Rqd)"
                OutputLabel = RM.GetString("I (%Rqd)")
            Case "Mn (%Rqd)"
                OutputLabel = RM.GetString("Mn (%Rqd)")
            Case "Se (%Rqd)"
                OutputLabel = RM.GetString("Se (%Rqd)")
            Case "Cu (%Rqd)"
                OutputLabel = RM.GetString("Cu (%Rqd)")
            Case "Vit-A (%Rqd)"
                OutputLabel = RM.GetString("Vit-A (%Rqd)")
            Case "Vit-D (%Rqd)"
                OutputLabel = RM.GetString("Vit-D (%Rqd)")
            Case "Vit-E (%Rqd)"
                OutputLabel = RM.GetString("Vit-E (%Rqd)")
            ' Macro minerals are given as %DM and trace minerals as ppm. The unit sits in the key,
            ' so Metric has no effect.
            Case "Ca (%DM)"
                OutputLabel = RM.GetString("Ca (%DM)")
            Case "P (%DM)"
                OutputLabel = RM.GetString("P (%DM)")
            Case "K (%DM)"
                OutputLabel = RM.GetString("K (%DM)")
            Case "Mg (%DM)"
                OutputLabel = RM.GetString("Mg (%DM)")
            Case "S (%DM)"
                OutputLabel = RM.GetString("S (%DM)")
            Case "Na (%DM)"
                OutputLabel = RM.GetString("Na (%DM)")
            Case "Cl (%DM)"
                OutputLabel = RM.GetString("Cl (%DM)")
            Case "Fe (ppm)"
                OutputLabel = RM.GetString("Fe (ppm)")
            Case "Zn (ppm)"
                OutputLabel = RM.GetString("Zn (ppm)")
            Case "Co (ppm)"
                OutputLabel = RM.GetString("Co (ppm)")
            Case "I (ppm)"
                OutputLabel = RM.GetString("I (ppm)")
            Case "Mn (ppm)"
                OutputLabel = RM.GetString("Mn (ppm)")
            Case "Se (ppm)"
                OutputLabel = RM.GetString("Se (ppm)")
            Case "Cu (ppm)"
                OutputLabel = RM.GetString("Cu (ppm)")
            ' Vitamin concentrations switch on Metric between per-kg and per-lb keys. The total
            ' forms such as "Vit-A (KIU)" below have no weight basis and need no switch.
            Case "Vit-A"
                If My.Settings.Metric = True Then
                    OutputLabel = RM.GetString("Vit-A (KIU/kg)")
                Else
                    OutputLabel = RM.GetString("Vit-A (KIU/lb)")
                End If
            Case "Vit-D"
                If My.Settings.Metric = True Then
                    OutputLabel = RM.GetString("Vit-D (KIU/kg)")
                Else
                    OutputLabel = RM.GetString("Vit-D (KIU/lb)")
                End If
            Case "Vit-E"
                If My.Settings.Metric = True Then
                    OutputLabel = RM.GetString("Vit-E (IU/kg)")
                Else
                    OutputLabel = RM.GetString("Vit-E (IU/lb)")
                End If
            ' Daily totals use grams for macro minerals and milligrams for trace minerals, fixed
            ' in the key.
            Case "Ca (g)"
                OutputLabel = RM.GetString("Ca (g)")
            Case "P (g)"
                OutputLabel = RM.GetString("P (g)")
            Case "K (g)"
                OutputLabel = RM.GetString("K (g)")
            Case "Mg (g)"
                OutputLabel = RM.GetString("Mg (g)")
            Case "S (g)"
                OutputLabel = RM.GetString("S (g)")
            Case "Na (g)"
                OutputLabel = RM.GetString("Na (g)")
            Case "Cl (g)"
                OutputLabel = RM.GetString("Cl (g)")
            Case "Fe (mg)"
                OutputLabel = RM.GetString("Fe (mg)")
            Case "Zn (mg)"
                OutputLabel = RM.GetString("Zn (mg)")
            Case "Co (mg)"
                OutputLabel = RM.GetString("Co (mg)")
            Case "I (mg)"
                OutputLabel = RM.GetString("I (mg)")
            Case "Mn (mg)"
                OutputLabel = RM.GetString("Mn (mg)")
            Case "Se (mg)"
                OutputLabel = RM.GetString("Se (mg)")
            Case "Cu (mg)"
                OutputLabel = RM.GetString("Cu (mg)")
            Case "Vit-A (KIU)"
                OutputLabel = RM.GetString("Vit-A (KIU)")
            Case "Vit-D (KIU)"
                OutputLabel = RM.GetString("Vit-D (KIU)")
            Case "Vit-E (IU)"
                OutputLabel = RM.GetString("Vit-E (IU)")
            ' Supplement and additive concentrations are whole-key lookups whose unit text is part
            ' of the entry.
            Case "Biotin (ppm)"
                OutputLabel = RM.GetString("Biotin (ppm)")
            Case "Niacin (%DM)"
                OutputLabel = RM.GetString("Niacin (%DM)")
            Case "Chromium (ppm)"
                OutputLabel = RM.GetString("Chromium (ppm)")
            Case "Choline (ppm)"
                OutputLabel = RM.GetString("Choline (ppm)")
            Case "Bovatec (mg/day)"
                OutputLabel = RM.GetString("Bovatec (mg/day)")
            Case "Bovatec (ppm)"
                OutputLabel = RM.GetString("Bovatec (ppm)")
            ' Unlike Bovatec above, this drug is split into a name key and a unit key. "(mg/day)"
            ' and "(ppm)" are therefore looked up as their own entries.
            Case "Chlortetracycline (mg/day)"
                OutputLabel = RM.GetString("Chlortetracycline") & " " & RM.GetString("(mg/day)")
            Case "Chlortetracycline (ppm)"
                OutputLabel = RM.GetString("Chlortetracycline") & " " & RM.GetString("(ppm)")
            Case "Salt (%DM)"
                OutputLabel = RM.GetString("Salt (%DM)")
            Case "DCAD2 (meq/kg)"
                OutputLabel = RM.GetString("DCAD2 (meq/kg)")
            ' Underscore report keys map to spelled-out resource keys. For example, "Org_Zn (%Zn)"
            ' reads "Org. Zinc (%Zn)", so the report key and the resource key can change
            ' independently.
            Case "Org_Zn (%Zn)"
                OutputLabel = RM.GetString("Org. Zinc (%Zn)")
            Case "Org_Se (%Se)"
                OutputLabel = RM.GetString("Org. Selenium (%Se)")
            Case "Org_Co (%Co)"
                OutputLabel = RM.GetString("Org. Cobalt (%Co)")
            Case "Org_Mn (%Mn)"
                OutputLabel = RM.GetString("Org. Manganese (%Mn)")
            Case "Org_Cu (%Cu)"
                OutputLabel = RM.GetString("Org. Copper (%Cu)")
            Case "Org_Chromium (%Chromium)"
                OutputLabel = RM.GetString("Org. Chromium (%Chromium)")
            ' These amino acids build headings from a name key and a unit key. The "ARG" entry
            ' serves the %MP, %Rqd and g forms alike. For example, "THR (g)" becomes the "THR"
            ' text, a space, then the "(g)" text.
            Case "ARG (%MP)"
                OutputLabel = RM.GetString("ARG") & " " & RM.GetString("(%MP)")
            Case "THR (%MP)"
                OutputLabel = RM.GetString("THR") & " " & RM.GetString("(%MP)")
            Case "LEU (%MP)"
                OutputLabel = RM.GetString("LEU") & " " & RM.GetString("(%MP)")
            Case "ILE (%MP)"
                OutputLabel = RM.GetString("ILE") & " " & RM.GetString("(%MP)")
            Case "VAL (%MP)"
                OutputLabel = RM.GetString("VAL") & " " & RM.GetString("(%MP)")
            Case "HIS (%MP)"
                OutputLabel = RM.GetString("HIS") & " " & RM.GetString("(%MP)")
            Case "PHE (%MP)"
                OutputLabel = RM.GetString("PHE") & " " & RM.GetString("(%MP)")
            Case "TRP (%MP)"
                OutputLabel = RM.GetString("TRP") & " " & RM.GetString("(%MP)")
            ' Same name keys as the %MP block, joined to the "(%Rqd)" unit key already used by
            ' "ME" and "MP".
            Case "ARG (%Rqd)"
                OutputLabel = RM.GetString("ARG") & " " & RM.GetString("(%Rqd)")
            Case "THR (%Rqd)"
                OutputLabel = RM.GetString("THR") & " " & RM.GetString("(%Rqd)")
            Case "LEU (%Rqd)"
                OutputLabel = RM.GetString("LEU") & " " & RM.GetString("(%Rqd)")
            Case "ILE (%Rqd)"
                OutputLabel = RM.GetString("ILE") & " " & RM.GetString("(%Rqd)")
            Case "VAL (%Rqd)"
                OutputLabel = RM.GetString("VAL") & " " & RM.GetString("(%Rqd)")
            Case "HIS (%Rqd)"
                OutputLabel = RM.GetString("HIS") & " " & RM.GetString("(%Rqd)")
            Case "PHE (%Rqd)"
                OutputLabel = RM.GetString("PHE") & " " & RM.GetString("(%Rqd)")
            Case "TRP (%Rqd)"
                OutputLabel = RM.GetString("TRP") & " " & RM.GetString("(%Rqd)")
            ' The gram block again reuses the name keys, joined to the shared "(g)" entry.
            Case "ARG (g)"
                OutputLabel = RM.GetString("ARG") & " " & RM.GetString("(g)")
            Case "THR (g)"
                OutputLabel = RM.GetString("THR") & " " & RM.GetString("(g)")
            Case "LEU (g)"
                OutputLabel = RM.GetString("LEU") & " " & RM.GetString("(g)")
            Case "ILE (g)"
                OutputLabel = RM.GetString("ILE") & " " & RM.GetString("(g)")
            Case "VAL (g)"
                OutputLabel = RM.GetString("VAL") & " " & RM.GetString("(g)")
            Case "HIS (g)"
                OutputLabel = RM.GetString("HIS") & " " & RM.GetString("(g)")
            Case "PHE (g)"
                OutputLabel = RM.GetString("PHE") & " " & RM.GetString("(g)")
            Case "TRP (g)"
                OutputLabel = RM.GetString("TRP") & " " & RM.GetString("(g)")

            ' Any key not listed returns the raw OutputName, so "Foo" returns "Foo". Keys handled
            ' only by the If chain also pass through here, and the chain then replaces this value.
            Case Else
                OutputLabel = OutputName
        End Select
        ' A second lookup table runs after the Select Case on every call. None of its keys is a
        ' case above, so for its keys the Select Case fell to Case Else and this chain replaces
        ' the raw name. For every other key no condition matches and the label is kept. A key
        ' added to both tables would take this chain's heading, because it runs last.
        If OutputName = "Milk Fever Risk (%)" Then
            OutputLabel = RM.GetString("Milk Fever Risk (%)")
        ElseIf OutputName = "Predicted Milk True Protein (g)" Then
            OutputLabel = RM.GetString("Predicted Milk True Protein (g)")
        ElseIf OutputName = "Actual Milk True Protein (g)" Then
            OutputLabel = RM.GetString("Actual Milk True Protein (g)")
        ElseIf OutputName = "Predicted Milk True Protein (%)" Then
            OutputLabel = RM.GetString("Predicted Milk True Protein (%)")
        ElseIf OutputName = "Predicted Milk Fat (g)" Then
            OutputLabel = RM.GetString("Predicted Milk Fat (g)")
        ElseIf OutputName = "Actual Milk Fat (g)" Then
            OutputLabel = RM.GetString("Actual Milk Fat (g)")
        ElseIf OutputName = "Predicted Milk Fat (%)" Then
            OutputLabel = RM.GetString("Predicted Milk Fat (%)")
        ElseIf OutputName = "Predicted Milk Production" Then
            If My.Settings.Metric = True Then
                OutputLabel = RM.GetString("Predicted Milk Production") & " " & RM.GetString("(kg/day)")
            Else
                OutputLabel = RM.GetString("Predicted Milk Production") & " " & RM.GetString("(lbs/day)")
            End If
        ElseIf OutputName = "JALNENEX Casein Yield" Then
            OutputLabel = RM.GetString("JALNENEX Casein Yield") & " " & RM.GetString("(g)")
        ElseIf OutputName = "JALNENEX VS Cheddar Yield" Then
            If My.Settings.Metric = True Then
                OutputLabel = RM.GetString("JALNENEX VS Cheddar Yield") & " " & RM.GetString("(kg Chedder/100 kg Milk)")
            Else
                OutputLabel = RM.GetString("JALNENEX VS Cheddar Yield") & " " & RM.GetString("(lbs Chedder/100 lbs Milk)")
            End If
        ElseIf OutputName = "Drinking Water Intake" Then
            If My.Settings.Metric = True Then
                OutputLabel = RM.GetString("Drinking Water Intake") & " " & RM.GetString("(kg/day)")
            Else
                OutputLabel = RM.GetString("Drinking Water Intake") & " " & RM.GetString("(lbs/day)")
            End If
        ElseIf OutputName = "Total Water Intake" Then
            If My.Settings.Metric = True Then
                OutputLabel = RM.GetString("Total Water Intake") & " " & RM.GetString("(kg/day)")
            Else
                OutputLabel = RM.GetString("Total Water Intake") & " " & RM.GetString("(lbs/day)")
            End If

        ElseIf OutputName = "Total Manure N (g)" Then
            ' Manure totals are fixed in grams, whatever Metric holds.
            OutputLabel = RM.GetString("Total Manure N") & " " & RM.GetString("(g)")
        ElseIf OutputName = "Total Manure P (g)" Then
            OutputLabel = RM.GetString("Total Manure P") & " " & RM.GetString("(g)")
        ElseIf OutputName = "Ca Added (g)" Then
            ' The "Added" totals read one whole key each: grams for macro minerals, milligrams for
            ' trace minerals, and KIU or IU for vitamins, matching the unit in the report key.
            OutputLabel = RM.GetString("Ca Added (g)")
        ElseIf OutputName = "P Added (g)" Then
            OutputLabel = RM.GetString("P Added (g)")
        ElseIf OutputName = "K Added (g)" Then
            OutputLabel = RM.GetString("K Added (g)")
        ElseIf OutputName = "Mg Added (g)" Then
            OutputLabel = RM.GetString("Mg Added (g)")
        ElseIf OutputName = "S Added (g)" Then
            OutputLabel = RM.GetString("S Added (g)")
        ElseIf OutputName = "Na Added (g)" Then
            OutputLabel = RM.GetString("Na Added (g)")
        ElseIf OutputName = "Cl Added (g)" Then
            OutputLabel = RM.GetString("Cl Added (g)")
        ElseIf OutputName = "Fe Added (mg)" Then
            OutputLabel = RM.GetString("Fe Added (mg)")
        ElseIf OutputName = "Zn Added (mg)" Then
            OutputLabel = RM.GetString("Zn Added (mg)")
        ElseIf OutputName = "Co Added (mg)" Then
            OutputLabel = RM.GetString("Co Added (mg)")
        ElseIf OutputName = "I Added (mg)" Then
            OutputLabel = RM.GetString("I Added (mg)")
        ElseIf OutputName = "Mn Added (mg)" Then
            OutputLabel = RM.GetString("Mn Added (mg)")
        ElseIf OutputName = "Se Added (mg)" Then
            OutputLabel = RM.GetString("Se Added (mg)")
        ElseIf OutputName = "Cu Added (mg)" Then
            OutputLabel = RM.GetString("Cu Added (mg)")
        ElseIf OutputName = "Vit-A Added (KIU)" Then
            OutputLabel = RM.GetString("Vit-A Added (KIU)")
        ElseIf OutputName = "Vit-D Added (KIU)" Then
            OutputLabel = RM.GetString("Vit-D Added (KIU)")
        ElseIf OutputName = "Vit-E Added (IU)" Then
            OutputLabel = RM.GetString("Vit-E Added (IU)")
        ElseIf OutputName = "Inputted RUP (g)" Then
            ' Inputted protein fractions split name and basis. "Inputted RUP" and "Inputted RDP"
            ' are each one key reused across the g, %CP and %DM forms.
            OutputLabel = RM.GetString("Inputted RUP") & " " & RM.GetString("(g)")
        ElseIf OutputName = "Inputted RDP (g)" Then
            OutputLabel = RM.GetString("Inputted RDP") & " " & RM.GetString("(g)")
        ElseIf OutputName = "Inputted RUP (%CP)" Then
            OutputLabel = RM.GetString("Inputted RUP") & " " & RM.GetString("(%CP)")
        ElseIf OutputName = "Inputted RUP (%DM)" Then
            OutputLabel = RM.GetString("Inputted RUP") & " " & RM.GetString("(%DM)")
        ElseIf OutputName = "Inputted RDP (%CP)" Then
            OutputLabel = RM.GetString("Inputted RDP") & " " & RM.GetString("(%CP)")
        ElseIf OutputName = "Inputted RDP (%DM)" Then
            OutputLabel = RM.GetString("Inputted RDP") & " " & RM.GetString("(%DM)")
        ElseIf OutputName = "Urea (g)" Then
            ' "Urea (g)" always yields grams. "Urea (kg)" further down follows Metric instead.
            OutputLabel = RM.GetString("Urea") & " " & RM.GetString("(g)")
        ElseIf OutputName = "Vegetable Fat (g)" Then
            OutputLabel = RM.GetString("Vegetable Fat") & " " & RM.GetString("(g)")
        ElseIf OutputName = "Animal Protein (g)" Then
            OutputLabel = RM.GetString("Animal Protein") & " " & RM.GetString("(g)")
        ElseIf OutputName = "Inputted NEg (Mcal)" Then
            ' The report key names Mcal, but the heading follows EnergyUnits: any setting other
            ' than "Mcal" reads the MJ resource key. A caller passing "Inputted NEg (Mcal)" can
            ' therefore receive an MJ heading.
            If My.Settings.EnergyUnits = "Mcal" Then
                OutputLabel = RM.GetString("Inputted NEg (Mcal)")
            Else
                OutputLabel = RM.GetString("Inputted NEg (MJ)")
            End If
        ElseIf OutputName = "Inputted NEm (Mcal)" Then
            If My.Settings.EnergyUnits = "Mcal" Then
                OutputLabel = RM.GetString("Inputted NEm (Mcal)")
            Else
                OutputLabel = RM.GetString("Inputted NEm (MJ)")
            End If
        ElseIf OutputName = "Inputted TDN (g)" Then
            ' Inputted TDN is fixed in grams through the shared "(g)" entry.
            OutputLabel = RM.GetString("Inputted TDN") & " " & RM.GetString("(g)")
        ElseIf OutputName = "Organic Fe (mg)" Then
            ' From here through "Citrinin", each additive, drug or mycotoxin heading is a name key
            ' plus a shared parenthesised unit key, mostly "(mg)". "Mold" and "Citrinin" use
            ' "(CFU)" and "Natural Vit E" uses "(IU)".
            OutputLabel = RM.GetString("Organic Fe") & " " & RM.GetString("(mg)")
        ElseIf OutputName = "Carotene (mg)" Then
            OutputLabel = RM.GetString("Carotene") & " " & RM.GetString("(mg)")
        ElseIf OutputName = "Beta Carotene (mg)" Then
            OutputLabel = RM.GetString("Beta Carotene") & " " & RM.GetString("(mg)")
        ElseIf OutputName = "Thiamine (mg)" Then
            OutputLabel = RM.GetString("Thiamine") & " " & RM.GetString("(mg)")
        ElseIf OutputName = "Amprolium (mg)" Then
            OutputLabel = RM.GetString("Amprolium") & " " & RM.GetString("(mg)")
        ElseIf OutputName = "Bambermycin (mg)" Then
            OutputLabel = RM.GetString("Bambermycin") & " " & RM.GetString("(mg)")
        ElseIf OutputName = "Fenbendazole (mg)" Then
            OutputLabel = RM.GetString("Fenbendazole") & " " & RM.GetString("(mg)")
        ElseIf OutputName = "MGA (mg)" Then
            OutputLabel = RM.GetString("MGA") & " " & RM.GetString("(mg)")
        ElseIf OutputName = "Neomycin Base (mg)" Then
            OutputLabel = RM.GetString("Neomycin Base") & " " & RM.GetString("(mg)")
        ElseIf OutputName = "Rabon (mg)" Then
            OutputLabel = RM.GetString("Rabon") & " " & RM.GetString("(mg)")
        ElseIf OutputName = "Rumatel (mg)" Then
            OutputLabel = RM.GetString("Rumatel") & " " & RM.GetString("(mg)")
        ElseIf OutputName = "Tylosin (mg)" Then
            OutputLabel = RM.GetString("Tylosin") & " " & RM.GetString("(mg)")
        ElseIf OutputName = "Tilmicosin (mg)" Then
            OutputLabel = RM.GetString("Tilmicosin") & " " & RM.GetString("(mg)")
        ElseIf OutputName = "EDDI (mg)" Then
            OutputLabel = RM.GetString("EDDI") & " " & RM.GetString("(mg)")
        ElseIf OutputName = "Altosid (mg)" Then
            OutputLabel = RM.GetString("Altosid") & " " & RM.GetString("(mg)")
        ElseIf OutputName = "Clarifly (mg)" Then
            OutputLabel = RM.GetString("Clarifly") & " " & RM.GetString("(mg)")
        ElseIf OutputName = "Zilpaterol (mg)" Then
            OutputLabel = RM.GetString("Zilpaterol") & " " & RM.GetString("(mg)")
        ElseIf OutputName = "Natural Vit E (IU)" Then
            OutputLabel = RM.GetString("Natural Vit E") & " " & RM.GetString("(IU)")
        ElseIf OutputName = "Gosypol (mg)" Then
            OutputLabel = RM.GetString("Gosypol") & " " & RM.GetString("(mg)")
        ElseIf OutputName = "DHA (g)" Then
            OutputLabel = RM.GetString("DHA") & " " & RM.GetString("(g)")
        ElseIf OutputName = "EPA (g)" Then
            OutputLabel = RM.GetString("EPA") & " " & RM.GetString("(g)")
        ElseIf OutputName = "Molybdenum (mg)" Then
            OutputLabel = RM.GetString("Molybdenum") & " " & RM.GetString("(mg)")
        ElseIf OutputName = "Aflatoxin B1 (mg)" Then
            OutputLabel = RM.GetString("Aflatoxin B1") & " " & RM.GetString("(mg)")
        ElseIf OutputName = "Aflatoxin B2 (mg)" Then
            OutputLabel = RM.GetString("Aflatoxin B2") & " " & RM.GetString("(mg)")
        ElseIf OutputName = "Aflatoxin G1 (mg)" Then
            OutputLabel = RM.GetString("Aflatoxin G1") & " " & RM.GetString("(mg)")
        ElseIf OutputName = "Aflatoxin G2 (mg)" Then
            OutputLabel = RM.GetString("Aflatoxin G2") & " " & RM.GetString("(mg)")
        ElseIf OutputName = "Vomitoxin (mg)" Then
            OutputLabel = RM.GetString("Vomitoxin") & " " & RM.GetString("(mg)")
        ElseIf OutputName = "DON 3-Acetyl (mg)" Then
            OutputLabel = RM.GetString("DON 3-Acetyl") & " " & RM.GetString("(mg)")
        ElseIf OutputName = "DON 15-Acetyl (mg)" Then
            OutputLabel = RM.GetString("DON 15-Acetyl") & " " & RM.GetString("(mg)")
        ElseIf OutputName = "Zearalenone (mg)" Then
            OutputLabel = RM.GetString("Zearalenone") & " " & RM.GetString("(mg)")
        ElseIf OutputName = "Ochratoxin (mg)" Then
            OutputLabel = RM.GetString("Ochratoxin") & " " & RM.GetString("(mg)")
        ElseIf OutputName = "T2 (mg)" Then
            OutputLabel = RM.GetString("T2") & " " & RM.GetString("(mg)")
        ElseIf OutputName = "Fumonisin B1 (mg)" Then
            OutputLabel = RM.GetString("Fumonisin B1") & " " & RM.GetString("(mg)")
        ElseIf OutputName = "Fumonisin B2 (mg)" Then
            OutputLabel = RM.GetString("Fumonisin B2") & " " & RM.GetString("(mg)")
        ElseIf OutputName = "Fumonisin B3 (mg)" Then
            OutputLabel = RM.GetString("Fumonisin B3") & " " & RM.GetString("(mg)")
        ElseIf OutputName = "Mold (CFU)" Then
            OutputLabel = RM.GetString("Mold") & " " & RM.GetString("(CFU)")
        ElseIf OutputName = "Ergot (mg)" Then
            OutputLabel = RM.GetString("Ergot") & " " & RM.GetString("(mg)")
        ElseIf OutputName = "Slaframine (mg)" Then
            OutputLabel = RM.GetString("Slaframine") & " " & RM.GetString("(mg)")
        ElseIf OutputName = "Patulin (mg)" Then
            OutputLabel = RM.GetString("Patulin") & " " & RM.GetString("(mg)")
        ElseIf OutputName = "Citrinin (CFU)" Then
            OutputLabel = RM.GetString("Citrinin") & " " & RM.GetString("(CFU)")
        ElseIf OutputName = "Inputted P Avail (g)" Then
            ' Available phosphorus input is fixed in grams.
            OutputLabel = RM.GetString("Inputted P Avail") & " " & RM.GetString("(g)")
        ElseIf OutputName = "uNDF (g)" Then
            OutputLabel = RM.GetString("uNDF") & " " & RM.GetString("(g)")
        ElseIf OutputName = "C18:2 Intake (g)" Then
            ' Fatty acid intakes combine a name key with the shared "(g)" entry, so adding another
            ' fatty acid needs only its name entry.
            OutputLabel = RM.GetString("C18:2 Intake") & " " & RM.GetString("(g)")
        ElseIf OutputName = "C18:3 Intake (g)" Then
            OutputLabel = RM.GetString("C18:3 Intake") & " " & RM.GetString("(g)")
        ElseIf OutputName = "RUFAL Intake (g)" Then
            OutputLabel = RM.GetString("RUFAL Intake") & " " & RM.GetString("(g)")
        ElseIf OutputName = "Urea (kg)" Then
            ' Although the key names kg, Metric False gives the "(lbs)" unit. The heading's unit
            ' can therefore differ from the unit in the report key.
            If My.Settings.Metric = True Then
                OutputLabel = RM.GetString("Urea") & " " & RM.GetString("(kg)")
            Else
                OutputLabel = RM.GetString("Urea") & " " & RM.GetString("(lbs)")
            End If
        ElseIf OutputName = "RUP (g)" Then
            ' These explicit-basis protein keys each read their own whole entry. "RDP (%DM)" reads
            ' the same entry as the bare "RDP" case above.
            OutputLabel = RM.GetString("RUP (g)")
        ElseIf OutputName = "RDP (g)" Then
            OutputLabel = RM.GetString("RDP (g)")
        ElseIf OutputName = "RUP (%CP)" Then
            OutputLabel = RM.GetString("RUP (%CP)")
        ElseIf OutputName = "RUP (%DM)" Then
            OutputLabel = RM.GetString("RUP (%DM)")
        ElseIf OutputName = "RDP (%CP)" Then
            OutputLabel = RM.GetString("RDP (%CP)")
        ElseIf OutputName = "RDP (%DM)" Then
            OutputLabel = RM.GetString("RDP (%DM)")
        ElseIf OutputName = "Forage NDF (%DM)" Then
            ' This spaced key differs from "ForageNDF (%BW)" and "ForageNDF (%NDF)" in the Select
            ' Case; all three read spaced resource keys.
            OutputLabel = RM.GetString("Forage NDF (%DM)")
        ElseIf OutputName = "Lignin (%DM)" Then
            ' Lignin and uNDF concentrations are whole-key lookups on a %DM basis, with no setting
            ' involved.
            OutputLabel = RM.GetString("Lignin (%DM)")
        ElseIf OutputName = "uNDF (%DM)" Then
            OutputLabel = RM.GetString("uNDF (%DM)")
        ElseIf OutputName = "Ca Added (%DM)" Then
            ' Concentration forms of the added minerals are fixed: %DM for macro minerals and ppm
            ' for trace minerals.
            OutputLabel = RM.GetString("Ca Added (%DM)")
        ElseIf OutputName = "P Added (%DM)" Then
            OutputLabel = RM.GetString("P Added (%DM)")
        ElseIf OutputName = "K Added (%DM)" Then
            OutputLabel = RM.GetString("K Added (%DM)")
        ElseIf OutputName = "Mg Added (%DM)" Then
            OutputLabel = RM.GetString("Mg Added (%DM)")
        ElseIf OutputName = "S Added (%DM)" Then
            OutputLabel = RM.GetString("S Added (%DM)")
        ElseIf OutputName = "Na Added (%DM)" Then
            OutputLabel = RM.GetString("Na Added (%DM)")
        ElseIf OutputName = "Cl Added (%DM)" Then
            OutputLabel = RM.GetString("Cl Added (%DM)")
        ElseIf OutputName = "Fe Added (ppm)" Then
            OutputLabel = RM.GetString("Fe Added (ppm)")
        ElseIf OutputName = "Zn Added (ppm)" Then
            OutputLabel = RM.GetString("Zn Added (ppm)")
        ElseIf OutputName = "Co Added (ppm)" Then
            OutputLabel = RM.GetString("Co Added (ppm)")
        ElseIf OutputName = "I Added (ppm)" Then
            OutputLabel = RM.GetString("I Added (ppm)")
        ElseIf OutputName = "Mn Added (ppm)" Then
            OutputLabel = RM.GetString("Mn Added (ppm)")
        ElseIf OutputName = "Se Added (ppm)" Then
            OutputLabel = RM.GetString("Se Added (ppm)")
        ElseIf OutputName = "Cu Added (ppm)" Then
            OutputLabel = RM.GetString("Cu Added (ppm)")
        ElseIf OutputName = "Vit-A Added (KIU/kg)" Then
            ' The report key always says per kg, but Metric False reads the "/lbs" resource key.
            ' For example, "Vit-E Added (IU/kg)" with Metric False reads "Vit-E Added (IU/lbs)".
            If My.Settings.Metric = True Then
                OutputLabel = RM.GetString("Vit-A Added (KIU/kg)")
            Else
                OutputLabel = RM.GetString("Vit-A Added (KIU/lbs)")
            End If
        ElseIf OutputName = "Vit-D Added (KIU/kg)" Then
            If My.Settings.Metric = True Then
                OutputLabel = RM.GetString("Vit-D Added (KIU/kg)")
            Else
                OutputLabel = RM.GetString("Vit-D Added (KIU/lbs)")
            End If
        ElseIf OutputName = "Vit-E Added (IU/kg)" Then
            If My.Settings.Metric = True Then
                OutputLabel = RM.GetString("Vit-E Added (IU/kg)")
            Else
                OutputLabel = RM.GetString("Vit-E Added (IU/lbs)")
            End If
        ElseIf OutputName = "Milk Urea (mg/dl)" Then
            ' The remaining keys are whole-key lookups with fixed units, so they ignore both
            ' settings.
            OutputLabel = RM.GetString("Milk Urea (mg/dl)")
        ElseIf OutputName = "Ferm. CHO (%DM)" Then
            OutputLabel = RM.GetString("Ferm. CHO (%DM)")
        ElseIf OutputName = "Lasalocid (mg)" Then
            ' Lasalocid has separate daily and ppm entries, like Monensin and Bovatec in the
            ' Select Case.
            OutputLabel = RM.GetString("Lasalocid (mg)")
        ElseIf OutputName = "Lasalocid (ppm)" Then
            OutputLabel = RM.GetString("Lasalocid (ppm)")
        ElseIf OutputName = "MET:ME" Then
            ' Amino acid to energy ratios have no unit and read their whole key unchanged.
            OutputLabel = RM.GetString("MET:ME")
        ElseIf OutputName = "LYS:ME" Then
            OutputLabel = RM.GetString("LYS:ME")
        End If

        ' Returns the translated heading, or OutputName itself when neither table recognised the
        ' key. A result equal to OutputName may mean an unknown key or a translation identical to
        ' the key.
        Return OutputLabel

    End Function

End Module

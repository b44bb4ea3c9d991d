Imports SprightlySoft
Imports JALNENEX.cSharedFunctions
Imports JALNENEX.cJALNENEXDataModule
Imports JALNENEX.TempDataDictionaries
Partial Module mod_RationOuputFunctions


    ''' <summary>
    ''' Returns the display label for one ration output identifier. The identifiers are fixed match
    ''' keys. A unit written inside an identifier, such as "Urea (kg)" or "Inputted NEg (Mcal)",
    ''' does not decide the unit of the label. Each branch reads My.Settings.Metric and
    ''' My.Settings.EnergyUnits at call time and picks the unit from those. Nothing here is stored,
    ''' so every call reflects the current settings.
    ''' </summary>
    Public Function Get_Ration_Output_Label(ByVal OutputName As String) As String

        ' Each Case string must match the identifier exactly as callers produce it. A difference
        ' in spelling, spacing or punctuation falls through to Case Else, which shows the raw
        ' identifier untranslated and without unit switching.
        Select Case OutputName

            ' Each branch makes exactly one assignment to the function name, and VB returns that
            ' value when End Function is reached. No Return or Exit Function appears anywhere, so
            ' a new branch needs only its own single assignment. The Select does the routing, so
            ' the order of the Case lines does not change which text a given identifier receives.
            Case "Inputted Milk Production"
                ' Here the identifier and the key passed to RM.GetString are the same text.
                ' Renaming this identifier means changing both the Case string and the key unless
                ' the old key is meant to stay. The "Actual Milk Production" branch below is a
                ' separate identifier with its own key, so neither can stand in for the other.
                Get_Ration_Output_Label = RM.GetString("Inputted Milk Production")

            Case "Actual Milk Production"
                Get_Ration_Output_Label = RM.GetString("Actual Milk Production")

            ' The identifier is passed unchanged as the key, with no unit added and no setting
            ' read. The label therefore does not change when Metric or EnergyUnits changes.
            Case "IOFC"
                Get_Ration_Output_Label = RM.GetString("IOFC")

            ' This identifier differs from "IOFC" only by its inner letters. It still needs its
            ' own exact Case string and its own key. A caller that sends either text reaches only
            ' the branch whose string matches it.
            Case "IOpurFC"
                Get_Ration_Output_Label = RM.GetString("IOpurFC")

            Case "Cost"
                ' The identifier "Cost" is labelled per head, so the lookup key differs from the
                ' identifier.
                Get_Ration_Output_Label = RM.GetString("Cost/hd")

            Case "Cost per ADG"
                ' Metric = True selects the kg key, and any other value selects the lb key. The
                ' label says "Inputted ADG" although the identifier does not.
                If My.Settings.Metric = True Then
                    Get_Ration_Output_Label = RM.GetString("Cost/kg Inputted ADG")
                Else
                    ' The imperial key ends in the singular "lb". The intake keys further down end
                    ' in "lbs/day", so the two plural forms are not interchangeable and each key
                    ' must be copied exactly as written.
                    Get_Ration_Output_Label = RM.GetString("Cost/lb Inputted ADG")
                End If

            ' The identifier has no space in "PurchasedCost", while the key "Purchased Cost/hd"
            ' has one. A caller sending "Purchased Cost" would fall through to Case Else and get
            ' the raw text back.
            Case "PurchasedCost"
                Get_Ration_Output_Label = RM.GetString("Purchased Cost/hd")

            Case "DM (%)"
                ' A percent of dry matter is the same in both unit systems, so this branch reads
                ' neither setting, and the result depends only on what RM.GetString returns for
                ' the key.
                Get_Ration_Output_Label = RM.GetString("DM (%)")

            ' This identifier carries no unit. Only the Metric setting decides between kg/day and
            ' lbs/day.
            Case "DMI" '0.0
                If My.Settings.Metric = True Then
                    ' The whole unit sits inside one key here, not in a name key joined to a
                    ' separate unit key. A translation therefore has to supply the full "Dry
                    ' Matter Intake (kg/day)" text.
                    Get_Ration_Output_Label = RM.GetString("Dry Matter Intake (kg/day)")
                Else
                    ' Any Metric value other than True lands here, and the key ends in the plural
                    ' "lbs/day". This differs from the singular "lb" used for the cost key above.
                    Get_Ration_Output_Label = RM.GetString("Dry Matter Intake (lbs/day)")
                End If

            Case "DMI (%BW)" '0.0 %
                ' The label is built from two looked-up pieces joined by one literal space. The
                ' parentheses belong to the key "(%BW)" itself, so that key must exist with its
                ' parentheses.
                Get_Ration_Output_Label = RM.GetString("DMI") & " " & RM.GetString("(%BW)")

            ' The trailing comment names lbs, but the label follows the Metric setting, as it does
            ' for "DMI".
            Case "DMI_NRC" '0.0 lbs
                If My.Settings.Metric = True Then
                    ' Both the kg and lbs variants are single whole keys that include "(NRC
                    ' Predicted)". A missing entry for either one affects only the unit system
                    ' that uses it.
                    Get_Ration_Output_Label = RM.GetString("DMI (NRC Predicted) (kg/day)")
                Else
                    Get_Ration_Output_Label = RM.GetString("DMI (NRC Predicted) (lbs/day)")
                End If

            ' The identifier has no space after "Forage", while the label key does. "Forage NDF
            ' (%DM)" further down is a separate identifier that does have the space.
            Case "ForageNDF (%BW)" '%BW
                Get_Ration_Output_Label = RM.GetString("Forage NDF (%BW)")

            Case "Forage (%DM)" ' %DM
                ' "Forage (%DM)" is a fixed percent and reads no setting. The bare "Forage"
                ' identifier near the end is a mass whose label follows Metric, so the two must
                ' not be merged.
                Get_Ration_Output_Label = RM.GetString("Forage (%DM)")

            ' The label key reads "Allowable Milk/Gain", not "Prod", so the key and the identifier
            ' differ.
            Case "ME Prod" ' %
                Get_Ration_Output_Label = RM.GetString("ME Allowable Milk/Gain (%)")

            Case "MP Prod" ' %
                ' This mirrors "ME Prod". The identifier says "Prod", while the key says "MP
                ' Allowable Milk/Gain (%)", so changing one does not change the other.
                Get_Ration_Output_Label = RM.GetString("MP Allowable Milk/Gain (%)")

            ' The bare "ME" identifier is a percent of requirement. The energy concentration is
            ' the separate identifier "ME Conc.", whose units follow the settings.
            Case "ME" ' %Rqd
                Get_Ration_Output_Label = RM.GetString("ME") & " " & RM.GetString("(%Rqd)")

            Case "MP" '%Rqd
                ' The two keys are joined by one literal space, and the "(%Rqd)" key carries its
                ' own parentheses. If RM.GetString returned each key unchanged, the label would
                ' read "MP (%Rqd)".
                Get_Ration_Output_Label = RM.GetString("MP") & " " & RM.GetString("(%Rqd)")

            ' The identifier says "kg", but the label follows both settings, which gives four
            ' outcomes. EnergyUnits is compared exactly against "Mcal", and any other value yields
            ' the MJ key. For example, with Metric True and EnergyUnits "MJ" the result is the
            ' lookup of "ME req. per predicted DMI", then " (", then the lookup of "MJ/kg", then
            ' ")". Here the parentheses are literal, so the unit keys must exist without
            ' parentheses.
            Case "ME req. per kg predicted DMI"
                If My.Settings.EnergyUnits = "Mcal" Then
                    ' Metric is tested only after EnergyUnits has matched "Mcal", so this inner
                    ' test chooses between the Mcal/kg and Mcal/lb unit keys.
                    If My.Settings.Metric = True Then
                        ' The name key drops "kg" from the identifier, and the unit comes from a
                        ' separate key placed inside literal parentheses. The key "ME req. per
                        ' predicted DMI" is therefore shared by all four outcomes.
                        Get_Ration_Output_Label = RM.GetString("ME req. per predicted DMI") & " (" & RM.GetString("Mcal/kg") & ")"
                    Else
                        Get_Ration_Output_Label = RM.GetString("ME req. per predicted DMI") & " (" & RM.GetString("Mcal/lb") & ")"
                    End If
                Else
                    ' Every EnergyUnits value that is not equal to "Mcal" reaches this branch, so
                    ' any other stored value is labelled with the MJ unit keys.
                    If My.Settings.Metric = True Then
                        Get_Ration_Output_Label = RM.GetString("ME req. per predicted DMI") & " (" & RM.GetString("MJ/kg") & ")"
                    Else
                        Get_Ration_Output_Label = RM.GetString("ME req. per predicted DMI") & " (" & RM.GetString("MJ/lb") & ")"
                    End If
                End If

            ' Grams of protein do not depend on EnergyUnits, so only Metric is tested.
            Case "MP req. per kg predicted DMI"
                If My.Settings.Metric = True Then
                    ' As a worked case, with Metric True and each key returned unchanged, the
                    ' result is "MP req. per predicted DMI (g/kg)". That is the name, then " (",
                    ' then "g/kg", then ")".
                    Get_Ration_Output_Label = RM.GetString("MP req. per predicted DMI") & " (" & RM.GetString("g/kg") & ")"
                Else
                    Get_Ration_Output_Label = RM.GetString("MP req. per predicted DMI") & " (" & RM.GetString("g/lb") & ")"
                End If

            Case "MP Supply (g)"
                ' A total in grams stays in grams in both unit systems, so no setting is read. The
                ' per-DMI variant below is the one that switches.
                Get_Ration_Output_Label = RM.GetString("MP Supply (g)")

            ' The identifier stays "g/DMI" in both unit systems. The label key alone switches
            ' between g/kg and g/lb.
            Case "MP Supply (g/DMI)"
                If My.Settings.Metric = True Then
                    ' The metric key has a lower-case "supply", unlike the identifier's "Supply".
                    ' The key must be passed exactly as written here, whatever case the identifier
                    ' uses.
                    Get_Ration_Output_Label = RM.GetString("MP supply (g/kg DMI)")
                Else
                    Get_Ration_Output_Label = RM.GetString("MP supply (g/lb DMI)")
                End If

            Case "Rumen NH3"
                ' The identifier has no unit, and the label key adds "%Rqd".
                Get_Ration_Output_Label = RM.GetString("Rumen NH3 (%Rqd)")

            Case "Peptides"
                ' As with "Rumen NH3", the unit "%Rqd" exists only in the key, not in the
                ' identifier the caller sends.
                Get_Ration_Output_Label = RM.GetString("Peptides (%Rqd)")

            Case "NFC"
                ' The unit "%DM" is added by the key. A caller sending "NFC (%DM)" would not match
                ' this Case and would get that raw text back from Case Else.
                Get_Ration_Output_Label = RM.GetString("NFC (%DM)")

            Case "peNDF"
                ' The identifier is bare and the key adds "(%DM)". This follows the same pattern
                ' as "NFC".
                Get_Ration_Output_Label = RM.GetString("peNDF (%DM)")

            ' The literal " (" and ")" surround the key "%DM" here. Elsewhere the key "(%DM)"
            ' already includes its parentheses, so both key forms must exist.
            Case "peCHO C" 'New 20140501
                Get_Ration_Output_Label = RM.GetString("peCHO C") & " (" & RM.GetString("%DM") & ")"

            Case "Lactic" 'New 20140501
                ' The key contains the unit inside one string. The plain "Lactic" has no separate
                ' key in this function.
                Get_Ration_Output_Label = RM.GetString("Lactic (%DM)")

            ' The key "Sugar (%DM)" differs from the plain "Sugar" key used by the "Sugar +
            ' Starch" branch, so a translation needs both forms.
            Case "Sugar" 'New 20140501
                Get_Ration_Output_Label = RM.GetString("Sugar (%DM)")

            ' The key "Starch (%DM)" is likewise separate from the plain "Starch" key used in the
            ' combined label below.
            Case "Starch" 'New 20140501
                Get_Ration_Output_Label = RM.GetString("Starch (%DM)")

            Case "Sugar + Starch" 'New 20140501
                ' Three lookups joined by a literal " + " and a literal space. With a typical
                ' translation this gives "Sugar + Starch (%DM)".
                Get_Ration_Output_Label = RM.GetString("Sugar") & " + " & RM.GetString("Starch") & " " & RM.GetString("(%DM)")

            Case "Sol. Fiber"
                ' The identifier is abbreviated, while the key is spelled out as "Soluble Fiber
                ' (%DM)". This branch is what maps one text to the other.
                Get_Ration_Output_Label = RM.GetString("Soluble Fiber (%DM)")

            Case "CHO-C"
                ' A bare "CHO-C" is labelled in grams. "CHO-C (%DM)" further down is a separate
                ' identifier with its own whole key.
                Get_Ration_Output_Label = RM.GetString("CHO-C (g)")

            Case "Ferm. CHO"
                ' The label adds the unit "%CHO", which the identifier does not show. "Ferm. CHO
                ' (%DM)" below is a separate identifier.
                Get_Ration_Output_Label = RM.GetString("Fermentable CHO (%CHO)")

            Case "Ferm. CHO (%DM)"
                ' From here through "Ferm. Sol. Fiber (%DM)", each identifier equals its key, and
                ' each unit is fixed.
                Get_Ration_Output_Label = RM.GetString("Ferm. CHO (%DM)")

            Case "Ferm. Fiber (%DM)"
                Get_Ration_Output_Label = RM.GetString("Ferm. Fiber (%DM)")

            Case "Ferm. Starch (%DM)"
                Get_Ration_Output_Label = RM.GetString("Ferm. Starch (%DM)")

            Case "Ferm. Starch (%Starch)"
                Get_Ration_Output_Label = RM.GetString("Ferm. Starch (%Starch)")

            Case "Ferm. Sugar (%DM)"
                Get_Ration_Output_Label = RM.GetString("Ferm. Sugar (%DM)")

            Case "Ferm. Sol. Fiber (%DM)"
                Get_Ration_Output_Label = RM.GetString("Ferm. Sol. Fiber (%DM)")

            Case "DTC_BCS"
                ' The identifier uses an underscore and an abbreviation. The key is the
                ' spelled-out wording with no unit, and no setting is read.
                Get_Ration_Output_Label = RM.GetString("Days To Change BCS")

            Case "MUN"
                ' The unit "mg/dl" is added by the key. "Milk Urea (mg/dl)" near the end is a
                ' separate identifier with its own key.
                Get_Ration_Output_Label = RM.GetString("MUN (mg/dl)")

            Case "Urea Cost"
                ' The current EnergyUnits setting text is appended inside literal parentheses
                ' without going through RM.GetString. It therefore appears exactly as stored, and
                ' only the name part can be translated.
                Get_Ration_Output_Label = RM.GetString("Urea Cost") & " (" & My.Settings.EnergyUnits & ")"

            Case "EE"
                ' The identifier is bare and the key adds "(%DM)". The same holds for "LCFA"
                ' below.
                Get_Ration_Output_Label = RM.GetString("EE (%DM)")

            Case "LCFA"
                Get_Ration_Output_Label = RM.GetString("LCFA (%DM)")

            Case "Total UNSAT"
                ' The abbreviated identifier "Total UNSAT" maps to the spelled-out key "Total
                ' Unsaturate (%DM)".
                Get_Ration_Output_Label = RM.GetString("Total Unsaturate (%DM)")

            Case "LYS (%MP)"
                ' LYS and MET in %MP each use one whole key. The other amino acids further down
                ' split the name and the unit into two keys, so the two groups need different
                ' resource entries.
                Get_Ration_Output_Label = RM.GetString("LYS (%MP)")

            Case "MET (%MP)"
                Get_Ration_Output_Label = RM.GetString("MET (%MP)")

            Case "LYS:MET"
                ' This is a ratio with no unit, so the identifier is also the key and no setting
                ' is read.
                Get_Ration_Output_Label = RM.GetString("LYS:MET")

            Case "LYS (%Rqd)"
                Get_Ration_Output_Label = RM.GetString("LYS (%Rqd)")

            Case "MET (%Rqd)"
                Get_Ration_Output_Label = RM.GetString("MET (%Rqd)")

            Case "LYS (g)"
                ' LYS and MET grams use whole keys. The other amino acids in grams join a name key
                ' to the shared "(g)" key.
                Get_Ration_Output_Label = RM.GetString("LYS (g)")

            Case "MET (g)"
                Get_Ration_Output_Label = RM.GetString("MET (g)")

            Case "Predicted Milk True Protein (g)"
                ' The milk protein and milk fat identifiers, in grams and percent, all use fixed
                ' units and pass their identifier unchanged as the key.
                Get_Ration_Output_Label = RM.GetString("Predicted Milk True Protein (g)")

            Case "Actual Milk True Protein (g)"
                Get_Ration_Output_Label = RM.GetString("Actual Milk True Protein (g)")

            Case "Predicted Milk True Protein (%)"
                Get_Ration_Output_Label = RM.GetString("Predicted Milk True Protein (%)")

            Case "Predicted Milk Fat (g)"
                Get_Ration_Output_Label = RM.GetString("Predicted Milk Fat (g)")

            Case "Actual Milk Fat (g)"
                Get_Ration_Output_Label = RM.GetString("Actual Milk Fat (g)")

            Case "Predicted Milk Fat (%)"
                Get_Ration_Output_Label = RM.GetString("Predicted Milk Fat (%)")

            Case "Predicted Milk Production"
                If My.Settings.Metric = True Then
                    ' The "(kg/day)" key includes its parentheses and is joined by a space. "ECM"
                    ' further down uses "kg/day" without parentheses inside literal ones, so both
                    ' key forms must exist.
                    Get_Ration_Output_Label = RM.GetString("Predicted Milk Production") & " " & RM.GetString("(kg/day)")
                Else
                    Get_Ration_Output_Label = RM.GetString("Predicted Milk Production") & " " & RM.GetString("(lbs/day)")
                End If

            Case "Component Yield (Fat+Protein)"
                If My.Settings.Metric = True Then
                    ' Here "(Fat+Protein)" is part of the name key itself, and the unit key
                    ' follows after one space.
                    Get_Ration_Output_Label = RM.GetString("Component Yield (Fat+Protein)") & " " & RM.GetString("(kg/day)")
                Else
                    Get_Ration_Output_Label = RM.GetString("Component Yield (Fat+Protein)") & " " & RM.GetString("(lbs/day)")
                End If

            Case "Component Yield (Fat+Protein) %BW"
                If My.Settings.Metric = True Then
                    ' Either value of Metric passes the same two keys here, so this label is the
                    ' same in both unit systems.
                    Get_Ration_Output_Label = RM.GetString("Component Yield (Fat+Protein)") & " " & RM.GetString("(%BW)")
                Else
                    Get_Ration_Output_Label = RM.GetString("Component Yield (Fat+Protein)") & " " & RM.GetString("(%BW)")
                End If

            Case "JALNENEX Casein Yield"
                ' The bare identifier maps to a key that adds "(g)", and no setting is read.
                Get_Ration_Output_Label = RM.GetString("JALNENEX Casein Yield (g)")

            Case "JALNENEX VS Cheddar Yield"
                If My.Settings.Metric = True Then
                    ' The name key and the unit key are joined by one space, and the unit keys
                    ' include their own parentheses. Each unit key must be copied character for
                    ' character as written.
                    Get_Ration_Output_Label = RM.GetString("JALNENEX VS Cheddar Yield") & " " & RM.GetString("(kg Chedder/100 kg Milk)")
                Else
                    Get_Ration_Output_Label = RM.GetString("JALNENEX VS Cheddar Yield") & " " & RM.GetString("(lbs Chedder/100 lbs Milk)")
                End If

            Case "CNCPS Rumen pH"
                ' The identifier is also the key and carries no unit. The "JALNENEX Rumen pH"
                ' identifier below is separate.
                Get_Ration_Output_Label = RM.GetString("CNCPS Rumen pH")

            Case "JALNENEX Rumen pH"
                Get_Ration_Output_Label = RM.GetString("JALNENEX Rumen pH")

            Case "JALNENEX Rumen pH < 5.8 Hrs" 'new 20140501
                ' The whole identifier, including the "<" sign, the number and the spaces, is
                ' passed unchanged as the key.
                Get_Ration_Output_Label = RM.GetString("JALNENEX Rumen pH < 5.8 Hrs")

            Case "RDP (%DM)"
                Get_Ration_Output_Label = RM.GetString("RDP (%DM)")

            Case "SP" ' %CP
                ' The identifier is bare and the key adds "(%CP)". The unit appears only in the
                ' label.
                Get_Ration_Output_Label = RM.GetString("SP (%CP)")

            ' The unit is inside each of the four whole keys, unlike the split lookups used for
            ' "ME req. per kg predicted DMI". EnergyUnits is the outer test and Metric the inner
            ' one. Any EnergyUnits value other than "Mcal" gives the MJ keys.
            Case "ME Conc."
                If My.Settings.EnergyUnits = "Mcal" Then
                    ' As a worked case, with EnergyUnits "Mcal" and Metric False, this test fails
                    ' and the key "ME (Mcal/lb)" is used.
                    If My.Settings.Metric = True Then
                        Get_Ration_Output_Label = RM.GetString("ME (Mcal/kg)")
                    Else
                        Get_Ration_Output_Label = RM.GetString("ME (Mcal/lb)")
                    End If
                Else
                    If My.Settings.Metric = True Then
                        Get_Ration_Output_Label = RM.GetString("ME (MJ/kg)")
                    Else
                        Get_Ration_Output_Label = RM.GetString("ME (MJ/lb)")
                    End If
                End If

            ' Same four-way choice as "ME Conc.", and each combination needs its own key.
            Case "NEl Conc."
                If My.Settings.EnergyUnits = "Mcal" Then
                    If My.Settings.Metric = True Then
                        Get_Ration_Output_Label = RM.GetString("NEl (Mcal/kg)")
                    Else
                        Get_Ration_Output_Label = RM.GetString("NEl (Mcal/lb)")
                    End If
                Else
                    If My.Settings.Metric = True Then
                        ' With any EnergyUnits value other than "Mcal" and Metric True, the result
                        ' comes from "NEl (MJ/kg)".
                        Get_Ration_Output_Label = RM.GetString("NEl (MJ/kg)")
                    Else
                        Get_Ration_Output_Label = RM.GetString("NEl (MJ/lb)")
                    End If
                End If

            ' Same four-way choice as "ME Conc.".
            Case "NEg Conc."
                If My.Settings.EnergyUnits = "Mcal" Then
                    If My.Settings.Metric = True Then
                        ' Each combination names its own whole key, so adding a new energy unit
                        ' would need new keys and a new branch in each of the four concentration
                        ' cases.
                        Get_Ration_Output_Label = RM.GetString("NEg (Mcal/kg)")
                    Else
                        Get_Ration_Output_Label = RM.GetString("NEg (Mcal/lb)")
                    End If
                Else
                    If My.Settings.Metric = True Then
                        Get_Ration_Output_Label = RM.GetString("NEg (MJ/kg)")
                    Else
                        Get_Ration_Output_Label = RM.GetString("NEg (MJ/lb)")
                    End If
                End If

            ' Same four-way choice as "ME Conc.".
            Case "NEm Conc."
                If My.Settings.EnergyUnits = "Mcal" Then
                    If My.Settings.Metric = True Then
                        Get_Ration_Output_Label = RM.GetString("NEm (Mcal/kg)")
                    Else
                        Get_Ration_Output_Label = RM.GetString("NEm (Mcal/lb)")
                    End If
                Else
                    If My.Settings.Metric = True Then
                        Get_Ration_Output_Label = RM.GetString("NEm (MJ/kg)")
                    Else
                        Get_Ration_Output_Label = RM.GetString("NEm (MJ/lb)")
                    End If
                End If

            Case "Ash"
                ' The identifier is bare and the key adds "(%DM)".
                Get_Ration_Output_Label = RM.GetString("Ash (%DM)")

            Case "ForageNDF (%NDF)"
                ' The identifier has no space in "ForageNDF" and the key has one. This is the same
                ' pattern as "ForageNDF (%BW)" near the top.
                Get_Ration_Output_Label = RM.GetString("Forage NDF (%NDF)")

            Case "NDF (%DM)"
                ' The identifier "NDF (%DM)" is shown with the "aNDFom (%DM)" key.
                Get_Ration_Output_Label = RM.GetString("aNDFom (%DM)")

            Case "ADF (%DM)"
                Get_Ration_Output_Label = RM.GetString("ADF (%DM)")

            Case "TDN (%)"
                ' TDN and CP percents use fixed units and pass their identifier unchanged as the
                ' key.
                Get_Ration_Output_Label = RM.GetString("TDN (%)")

            Case "CP (%)"
                Get_Ration_Output_Label = RM.GetString("CP (%)")

            ' The total follows only EnergyUnits. "NEl_3X Conc" below is per unit of feed, so it
            ' also follows Metric.
            Case "NEl_3X"
                If My.Settings.EnergyUnits = "Mcal" Then
                    ' The key uses a hyphen in "NEl-3X", while the identifier uses an underscore,
                    ' so the identifier cannot simply be passed through unchanged.
                    Get_Ration_Output_Label = RM.GetString("NEl-3X (Mcal)")
                Else
                    Get_Ration_Output_Label = RM.GetString("NEl-3X (MJ)")
                End If

            ' The identifier has no trailing period, unlike "NEl Conc.". Callers must use this
            ' exact form.
            Case "NEl_3X Conc"
                If My.Settings.EnergyUnits = "Mcal" Then
                    If My.Settings.Metric = True Then
                        ' As a worked case, with EnergyUnits "Mcal" and Metric True, the key is
                        ' "NEl-3X (Mcal/kg)". With Metric False, it is "NEl-3X (Mcal/lb)".
                        Get_Ration_Output_Label = RM.GetString("NEl-3X (Mcal/kg)")
                    Else
                        Get_Ration_Output_Label = RM.GetString("NEl-3X (Mcal/lb)")
                    End If
                Else
                    If My.Settings.Metric = True Then
                        Get_Ration_Output_Label = RM.GetString("NEl-3X (MJ/kg)")
                    Else
                        Get_Ration_Output_Label = RM.GetString("NEl-3X (MJ/lb)")
                    End If
                End If

            Case "Monensin (mg/day)"
                ' The additive identifiers in mg/day and ppm are fixed units and pass their
                ' identifier unchanged as the key.
                Get_Ration_Output_Label = RM.GetString("Monensin (mg/day)")

            Case "Monensin (ppm)"
                Get_Ration_Output_Label = RM.GetString("Monensin (ppm)")

            Case "DCAD1 (meq/kg)"
                ' "DCAD1" and "DCAD2" further down are separate identifiers, each with its own
                ' key.
                Get_Ration_Output_Label = RM.GetString("DCAD1 (meq/kg)")

            Case "Ca (%Rqd)"
                ' From here through "Vit-E (%Rqd)", each mineral and vitamin identifier is its own
                ' key, and no setting is read.
                Get_Ration_Output_Label = RM.GetString("Ca (%Rqd)")

            Case "P (%Rqd)"
                Get_Ration_Output_Label = RM.GetString("P (%Rqd)")

            Case "K (%Rqd)"
                Get_Ration_Output_Label = RM.GetString("K (%Rqd)")

            Case "Mg (%Rqd)"
                Get_Ration_Output_Label = RM.GetString("Mg (%Rqd)")

            Case "S (%Rqd)"
                Get_Ration_Output_Label = RM.GetString("S (%Rqd)")

            Case "Na (%Rqd)"
                Get_Ration_Output_Label = RM.GetString("Na (%Rqd)")

            Case "Cl (%Rqd)"
                Get_Ration_Output_Label = RM.GetString("Cl (%Rqd)")

            Case "Fe (%Rqd)"
                Get_Ration_Output_Label = RM.GetString("Fe (%Rqd)")

            Case "Zn (%Rqd)"
                Get_Ration_Output_Label = RM.GetString("Zn (%Rqd)")

            Case "Co (%Rqd)"
                Get_Ration_Output_Label = RM.GetString("Co (%Rqd)")

            Case "I (%Rqd)"
                Get_Ration_Output_Label = RM.GetString("I (%Rqd)")

            Case "Mn (%Rqd)"
                Get_Ration_Output_Label = RM.GetString("Mn (%Rqd)")

            Case "Se (%Rqd)"
                Get_Ration_Output_Label = RM.GetString("Se (%Rqd)")

            Case "Cu (%Rqd)"
                Get_Ration_Output_Label = RM.GetString("Cu (%Rqd)")

            Case "Vit-A (%Rqd)"
                Get_Ration_Output_Label = RM.GetString("Vit-A (%Rqd)")

            Case "Vit-D (%Rqd)"
                Get_Ration_Output_Label = RM.GetString("Vit-D (%Rqd)")

            Case "Vit-E (%Rqd)"
                Get_Ration_Output_Label = RM.GetString("Vit-E (%Rqd)")

            Case "Ca (%DM)"
                ' The %DM macromineral identifiers are passed unchanged as keys. The "Added (%DM)"
                ' forms near the end are separate identifiers.
                Get_Ration_Output_Label = RM.GetString("Ca (%DM)")

            Case "P (%DM)"
                Get_Ration_Output_Label = RM.GetString("P (%DM)")

            Case "K (%DM)"
                Get_Ration_Output_Label = RM.GetString("K (%DM)")

            Case "Mg (%DM)"
                Get_Ration_Output_Label = RM.GetString("Mg (%DM)")

            Case "S (%DM)"
                Get_Ration_Output_Label = RM.GetString("S (%DM)")

            Case "Na (%DM)"
                Get_Ration_Output_Label = RM.GetString("Na (%DM)")

            Case "Cl (%DM)"
                Get_Ration_Output_Label = RM.GetString("Cl (%DM)")

            Case "Fe (ppm)"
                ' The ppm trace mineral identifiers are fixed and pass unchanged. Their "Added
                ' (ppm)" counterparts come later.
                Get_Ration_Output_Label = RM.GetString("Fe (ppm)")

            Case "Zn (ppm)"
                Get_Ration_Output_Label = RM.GetString("Zn (ppm)")

            Case "Co (ppm)"
                Get_Ration_Output_Label = RM.GetString("Co (ppm)")

            Case "I (ppm)"
                Get_Ration_Output_Label = RM.GetString("I (ppm)")

            Case "Mn (ppm)"
                Get_Ration_Output_Label = RM.GetString("Mn (ppm)")

            Case "Se (ppm)"
                Get_Ration_Output_Label = RM.GetString("Se (ppm)")

            Case "Cu (ppm)"
                Get_Ration_Output_Label = RM.GetString("Cu (ppm)")

            ' The imperial key ends in "lb" here. The "Vit-A Added (KIU/kg)" case uses keys ending
            ' in "lbs", and each key must be copied exactly.
            Case "Vit-A"
                If My.Settings.Metric = True Then
                    Get_Ration_Output_Label = RM.GetString("Vit-A (KIU/kg)")
                Else
                    Get_Ration_Output_Label = RM.GetString("Vit-A (KIU/lb)")
                End If

            Case "Vit-D"
                ' This follows the same Metric switch as "Vit-A", with keys ending in the singular
                ' "lb".
                If My.Settings.Metric = True Then
                    Get_Ration_Output_Label = RM.GetString("Vit-D (KIU/kg)")
                Else
                    Get_Ration_Output_Label = RM.GetString("Vit-D (KIU/lb)")
                End If

            Case "Vit-E"
                ' The unit is IU, not KIU, but otherwise this switches on Metric the same way as
                ' "Vit-A" and "Vit-D".
                If My.Settings.Metric = True Then
                    Get_Ration_Output_Label = RM.GetString("Vit-E (IU/kg)")
                Else
                    Get_Ration_Output_Label = RM.GetString("Vit-E (IU/lb)")
                End If

            Case "Ca (g)"
                ' Gram totals of macrominerals use fixed units, and each identifier is its own
                ' key.
                Get_Ration_Output_Label = RM.GetString("Ca (g)")

            Case "P (g)"
                Get_Ration_Output_Label = RM.GetString("P (g)")

            Case "K (g)"
                Get_Ration_Output_Label = RM.GetString("K (g)")

            Case "Mg (g)"
                Get_Ration_Output_Label = RM.GetString("Mg (g)")

            Case "S (g)"
                Get_Ration_Output_Label = RM.GetString("S (g)")

            Case "Na (g)"
                Get_Ration_Output_Label = RM.GetString("Na (g)")

            Case "Cl (g)"
                Get_Ration_Output_Label = RM.GetString("Cl (g)")

            Case "Fe (mg)"
                ' Milligram totals of trace minerals use fixed units, and each identifier is its
                ' own key.
                Get_Ration_Output_Label = RM.GetString("Fe (mg)")

            Case "Zn (mg)"
                Get_Ration_Output_Label = RM.GetString("Zn (mg)")

            Case "Co (mg)"
                Get_Ration_Output_Label = RM.GetString("Co (mg)")

            Case "I (mg)"
                Get_Ration_Output_Label = RM.GetString("I (mg)")

            Case "Mn (mg)"
                Get_Ration_Output_Label = RM.GetString("Mn (mg)")

            Case "Se (mg)"
                Get_Ration_Output_Label = RM.GetString("Se (mg)")

            Case "Cu (mg)"
                Get_Ration_Output_Label = RM.GetString("Cu (mg)")

            Case "Vit-A (KIU)"
                ' Per-animal vitamin totals use fixed units. The bare "Vit-A", "Vit-D" and "Vit-E"
                ' identifiers above are the per-feed forms that follow Metric.
                Get_Ration_Output_Label = RM.GetString("Vit-A (KIU)")

            Case "Vit-D (KIU)"
                Get_Ration_Output_Label = RM.GetString("Vit-D (KIU)")

            Case "Vit-E (IU)"
                Get_Ration_Output_Label = RM.GetString("Vit-E (IU)")

            Case "Biotin (ppm)"
                ' These identifiers already contain their unit and are passed unchanged as keys,
                ' with no setting read.
                Get_Ration_Output_Label = RM.GetString("Biotin (ppm)")

            Case "Niacin (%DM)"
                Get_Ration_Output_Label = RM.GetString("Niacin (%DM)")

            Case "Chromium (ppm)"
                Get_Ration_Output_Label = RM.GetString("Chromium (ppm)")

            Case "Choline (ppm)"
                Get_Ration_Output_Label = RM.GetString("Choline (ppm)")

            Case "Lasalocid (mg/day)"
                Get_Ration_Output_Label = RM.GetString("Lasalocid (mg/day)")

            Case "Lasalocid (ppm)"
                Get_Ration_Output_Label = RM.GetString("Lasalocid (ppm)")

            Case "Chlortetracycline (mg/day)"
                ' The name and the "(mg/day)" unit are separate keys joined by a space. The
                ' "(ppm)" case below reuses the same name key.
                Get_Ration_Output_Label = RM.GetString("Chlortetracycline") & " " & RM.GetString("(mg/day)")

            Case "Chlortetracycline (ppm)"
                ' This reuses the name key from the mg/day branch and joins it to a separate
                ' "(ppm)" key.
                Get_Ration_Output_Label = RM.GetString("Chlortetracycline") & " " & RM.GetString("(ppm)")

            Case "Salt (%DM)"
                ' The identifier is also the key, and the unit is fixed.
                Get_Ration_Output_Label = RM.GetString("Salt (%DM)")


            Case "DCAD2 (meq/kg)"
                Get_Ration_Output_Label = RM.GetString("DCAD2 (meq/kg)")

            Case "Org_Zn (%Zn)"
                ' The identifier uses "Org_" and an element symbol, while the key spells out
                ' "Org." and the element name. This holds for each organic mineral branch down to
                ' Chromium.
                Get_Ration_Output_Label = RM.GetString("Org. Zinc (%Zn)")

            Case "Org_Se (%Se)"
                Get_Ration_Output_Label = RM.GetString("Org. Selenium (%Se)")

            Case "Org_Co (%Co)"
                Get_Ration_Output_Label = RM.GetString("Org. Cobalt (%Co)")

            Case "Org_Mn (%Mn)"
                Get_Ration_Output_Label = RM.GetString("Org. Manganese (%Mn)")

            Case "Org_Cu (%Cu)"
                Get_Ration_Output_Label = RM.GetString("Org. Copper (%Cu)")

            Case "Org_Chromium (%Chromium)"
                Get_Ration_Output_Label = RM.GetString("Org. Chromium (%Chromium)")

            Case "ARG (%MP)"
                ' Each amino acid name key is shared by its %MP, %Rqd and gram branches. One entry
                ' per name therefore serves all three, joined to the unit keys "(%MP)", "(%Rqd)"
                ' or "(g)".
                Get_Ration_Output_Label = RM.GetString("ARG") & " " & RM.GetString("(%MP)")

            Case "THR (%MP)"
                Get_Ration_Output_Label = RM.GetString("THR") & " " & RM.GetString("(%MP)")

            Case "LEU (%MP)"
                Get_Ration_Output_Label = RM.GetString("LEU") & " " & RM.GetString("(%MP)")

            Case "ILE (%MP)"
                Get_Ration_Output_Label = RM.GetString("ILE") & " " & RM.GetString("(%MP)")

            Case "VAL (%MP)"
                Get_Ration_Output_Label = RM.GetString("VAL") & " " & RM.GetString("(%MP)")

            Case "HIS (%MP)"
                Get_Ration_Output_Label = RM.GetString("HIS") & " " & RM.GetString("(%MP)")

            Case "PHE (%MP)"
                Get_Ration_Output_Label = RM.GetString("PHE") & " " & RM.GetString("(%MP)")

            Case "TRP (%MP)"
                Get_Ration_Output_Label = RM.GetString("TRP") & " " & RM.GetString("(%MP)")

            Case "ARG (%Rqd)"
                ' This is the %Rqd group for the same amino acids. The name keys are reused and
                ' only the unit key changes.
                Get_Ration_Output_Label = RM.GetString("ARG") & " " & RM.GetString("(%Rqd)")

            Case "THR (%Rqd)"
                Get_Ration_Output_Label = RM.GetString("THR") & " " & RM.GetString("(%Rqd)")

            Case "LEU (%Rqd)"
                Get_Ration_Output_Label = RM.GetString("LEU") & " " & RM.GetString("(%Rqd)")

            Case "ILE (%Rqd)"
                Get_Ration_Output_Label = RM.GetString("ILE") & " " & RM.GetString("(%Rqd)")

            Case "VAL (%Rqd)"
                Get_Ration_Output_Label = RM.GetString("VAL") & " " & RM.GetString("(%Rqd)")

            Case "HIS (%Rqd)"
                Get_Ration_Output_Label = RM.GetString("HIS") & " " & RM.GetString("(%Rqd)")

            Case "PHE (%Rqd)"
                Get_Ration_Output_Label = RM.GetString("PHE") & " " & RM.GetString("(%Rqd)")

            Case "TRP (%Rqd)"
                Get_Ration_Output_Label = RM.GetString("TRP") & " " & RM.GetString("(%Rqd)")

            Case "ARG (g)"
                ' This is the gram group, with the same name keys joined to "(g)" by one space.
                Get_Ration_Output_Label = RM.GetString("ARG") & " " & RM.GetString("(g)")

            Case "THR (g)"
                Get_Ration_Output_Label = RM.GetString("THR") & " " & RM.GetString("(g)")

            Case "LEU (g)"
                Get_Ration_Output_Label = RM.GetString("LEU") & " " & RM.GetString("(g)")

            Case "ILE (g)"
                Get_Ration_Output_Label = RM.GetString("ILE") & " " & RM.GetString("(g)")

            Case "VAL (g)"
                Get_Ration_Output_Label = RM.GetString("VAL") & " " & RM.GetString("(g)")

            Case "HIS (g)"
                Get_Ration_Output_Label = RM.GetString("HIS") & " " & RM.GetString("(g)")

            Case "PHE (g)"
                Get_Ration_Output_Label = RM.GetString("PHE") & " " & RM.GetString("(g)")

            Case "TRP (g)"
                Get_Ration_Output_Label = RM.GetString("TRP") & " " & RM.GetString("(g)")

            Case "Milk Fever Risk (%)"
                ' The identifier is also the key, and no setting is read.
                Get_Ration_Output_Label = RM.GetString("Milk Fever Risk (%)")

            Case "Drinking Water Intake"
                If My.Settings.Metric = True Then
                    ' The water intakes use the "(kg/day)" and "(lbs/day)" keys with parentheses,
                    ' joined to the name by one space.
                    Get_Ration_Output_Label = RM.GetString("Drinking Water Intake") & " " & RM.GetString("(kg/day)")
                Else
                    Get_Ration_Output_Label = RM.GetString("Drinking Water Intake") & " " & RM.GetString("(lbs/day)")
                End If

            Case "Total Water Intake"
                If My.Settings.Metric = True Then
                    Get_Ration_Output_Label = RM.GetString("Total Water Intake") & " " & RM.GetString("(kg/day)")
                Else
                    Get_Ration_Output_Label = RM.GetString("Total Water Intake") & " " & RM.GetString("(lbs/day)")
                End If

            ' The label key drops the unit from the identifier and adds it back through the
            ' separate "(g)" key.
            Case "Total Manure N (g)"
                Get_Ration_Output_Label = RM.GetString("Total Manure N") & " " & RM.GetString("(g)")

            Case "Total Manure P (g)"
                ' This uses the same split as "Total Manure N (g)": a name key plus the shared
                ' "(g)" key.
                Get_Ration_Output_Label = RM.GetString("Total Manure P") & " " & RM.GetString("(g)")

            Case "Ca Added (g)"
                ' The "Added" gram identifiers are whole keys. The amounts in mg, KIU and IU below
                ' follow the same one-key pattern.
                Get_Ration_Output_Label = RM.GetString("Ca Added (g)")

            Case "P Added (g)"
                Get_Ration_Output_Label = RM.GetString("P Added (g)")

            Case "K Added (g)"
                Get_Ration_Output_Label = RM.GetString("K Added (g)")

            Case "Mg Added (g)"
                Get_Ration_Output_Label = RM.GetString("Mg Added (g)")

            Case "S Added (g)"
                Get_Ration_Output_Label = RM.GetString("S Added (g)")

            Case "Na Added (g)"
                Get_Ration_Output_Label = RM.GetString("Na Added (g)")

            Case "Cl Added (g)"
                Get_Ration_Output_Label = RM.GetString("Cl Added (g)")

            Case "Fe Added (mg)"
                Get_Ration_Output_Label = RM.GetString("Fe Added (mg)")

            Case "Zn Added (mg)"
                Get_Ration_Output_Label = RM.GetString("Zn Added (mg)")

            Case "Co Added (mg)"
                Get_Ration_Output_Label = RM.GetString("Co Added (mg)")

            Case "I Added (mg)"
                Get_Ration_Output_Label = RM.GetString("I Added (mg)")

            Case "Mn Added (mg)"
                Get_Ration_Output_Label = RM.GetString("Mn Added (mg)")

            Case "Se Added (mg)"
                Get_Ration_Output_Label = RM.GetString("Se Added (mg)")

            Case "Cu Added (mg)"
                Get_Ration_Output_Label = RM.GetString("Cu Added (mg)")

            Case "Vit-A Added (KIU)"
                ' The added vitamin totals are fixed units. The per-kg forms near the end switch
                ' on Metric.
                Get_Ration_Output_Label = RM.GetString("Vit-A Added (KIU)")

            Case "Vit-D Added (KIU)"
                Get_Ration_Output_Label = RM.GetString("Vit-D Added (KIU)")

            Case "Vit-E Added (IU)"
                Get_Ration_Output_Label = RM.GetString("Vit-E Added (IU)")

            Case "Inputted RUP (g)"
                ' The "Inputted RUP" and "Inputted RDP" name keys are shared across the g, %CP and
                ' %DM branches. The plain "RUP (g)" and similar further down use whole keys
                ' instead.
                Get_Ration_Output_Label = RM.GetString("Inputted RUP") & " " & RM.GetString("(g)")

            Case "Inputted RDP (g)"
                Get_Ration_Output_Label = RM.GetString("Inputted RDP") & " " & RM.GetString("(g)")

            Case "Inputted RUP (%CP)"
                Get_Ration_Output_Label = RM.GetString("Inputted RUP") & " " & RM.GetString("(%CP)")

            Case "Inputted RUP (%DM)"
                Get_Ration_Output_Label = RM.GetString("Inputted RUP") & " " & RM.GetString("(%DM)")

            Case "Inputted RDP (%CP)"
                Get_Ration_Output_Label = RM.GetString("Inputted RDP") & " " & RM.GetString("(%CP)")

            Case "Inputted RDP (%DM)"
                Get_Ration_Output_Label = RM.GetString("Inputted RDP") & " " & RM.GetString("(%DM)")

            ' Grams stay grams in both systems. "Urea (kg)" further down is a separate identifier
            ' that does switch units.
            Case "Urea (g)"
                Get_Ration_Output_Label = RM.GetString("Urea") & " " & RM.GetString("(g)")

            Case "Vegetable Fat (g)"
                ' This is a name key joined to "(g)" by one space. "Animal Protein" below follows
                ' the same pattern.
                Get_Ration_Output_Label = RM.GetString("Vegetable Fat") & " " & RM.GetString("(g)")

            Case "Animal Protein (g)"
                Get_Ration_Output_Label = RM.GetString("Animal Protein") & " " & RM.GetString("(g)")

            ' The identifier names Mcal, but the label switches to the MJ key whenever EnergyUnits
            ' is not "Mcal".
            Case "Inputted NEg (Mcal)"
                If My.Settings.EnergyUnits = "Mcal" Then
                    Get_Ration_Output_Label = RM.GetString("Inputted NEg (Mcal)")
                Else
                    Get_Ration_Output_Label = RM.GetString("Inputted NEg (MJ)")
                End If

            ' Metric is the outer test and EnergyUnits the inner one, reversed from "ME Conc.".
            ' The four outcomes are the same either way.
            Case "Inputted NEg (Mcal/kg)"
                If My.Settings.Metric = True Then
                    If My.Settings.EnergyUnits = "Mcal" Then
                        Get_Ration_Output_Label = RM.GetString("Inputted NEg (Mcal/kg)")
                    Else
                        Get_Ration_Output_Label = RM.GetString("Inputted NEg (MJ/kg)")
                    End If
                Else
                    If My.Settings.EnergyUnits = "Mcal" Then
                        Get_Ration_Output_Label = RM.GetString("Inputted NEg (Mcal/lb)")
                    Else
                        Get_Ration_Output_Label = RM.GetString("Inputted NEg (MJ/lb)")
                    End If
                End If

            ' Like "Inputted NEg (Mcal)", the label switches to MJ despite the identifier.
            Case "Inputted NEm (Mcal)"
                If My.Settings.EnergyUnits = "Mcal" Then
                    Get_Ration_Output_Label = RM.GetString("Inputted NEm (Mcal)")
                Else
                    Get_Ration_Output_Label = RM.GetString("Inputted NEm (MJ)")
                End If

            ' The identifier is spelled "Mcal/Kg" with a capital K, unlike "Inputted NEg
            ' (Mcal/kg)". Callers must send this exact spelling. The unit is a separate key inside
            ' literal parentheses.
            Case "Inputted NEm (Mcal/Kg)"
                If My.Settings.EnergyUnits = "Mcal" Then
                    If My.Settings.Metric = True Then
                        Get_Ration_Output_Label = RM.GetString("Inputted NEm") & " (" & RM.GetString("Mcal/kg") & ")"
                    Else
                        Get_Ration_Output_Label = RM.GetString("Inputted NEm") & " (" & RM.GetString("Mcal/lb") & ")"
                    End If
                Else
                    If My.Settings.Metric = True Then
                        Get_Ration_Output_Label = RM.GetString("Inputted NEm") & " (" & RM.GetString("MJ/kg") & ")"
                    Else
                        Get_Ration_Output_Label = RM.GetString("Inputted NEm") & " (" & RM.GetString("MJ/lb") & ")"
                    End If
                End If

            ' This uses the separate unit keys "Mcal" and "MJ" with literal parentheses, where the
            ' NEg and NEm totals use whole keys that already contain the unit.
            Case "Inputted NEl (Mcal)"
                If My.Settings.EnergyUnits = "Mcal" Then
                    Get_Ration_Output_Label = RM.GetString("Inputted NEl") & " (" & RM.GetString("Mcal") & ")"
                Else
                    Get_Ration_Output_Label = RM.GetString("Inputted NEl") & " (" & RM.GetString("MJ") & ")"
                End If

            ' The identifier again uses a capital K. Both settings are applied, giving four
            ' outcomes.
            Case "Inputted NEl (Mcal/Kg)"
                If My.Settings.EnergyUnits = "Mcal" Then
                    ' As a worked case, with EnergyUnits "Mcal" and Metric False, the result is
                    ' "Inputted NEl", then " (", then the value for "Mcal/lb", then ")".
                    If My.Settings.Metric = True Then
                        Get_Ration_Output_Label = RM.GetString("Inputted NEl") & " (" & RM.GetString("Mcal/kg") & ")"
                    Else
                        Get_Ration_Output_Label = RM.GetString("Inputted NEl") & " (" & RM.GetString("Mcal/lb") & ")"
                    End If
                Else
                    If My.Settings.Metric = True Then
                        Get_Ration_Output_Label = RM.GetString("Inputted NEl") & " (" & RM.GetString("MJ/kg") & ")"
                    Else
                        Get_Ration_Output_Label = RM.GetString("Inputted NEl") & " (" & RM.GetString("MJ/lb") & ")"
                    End If
                End If

            Case "Inputted TDN (g)"
                ' This is a name key plus "(g)". From here through "Zilpaterol (mg)", each
                ' additive joins its name key to the shared "(mg)" key.
                Get_Ration_Output_Label = RM.GetString("Inputted TDN") & " " & RM.GetString("(g)")

            Case "Organic Fe (mg)"
                Get_Ration_Output_Label = RM.GetString("Organic Fe") & " " & RM.GetString("(mg)")

            Case "Carotene (mg)"
                Get_Ration_Output_Label = RM.GetString("Carotene") & " " & RM.GetString("(mg)")

            Case "Beta Carotene (mg)"
                Get_Ration_Output_Label = RM.GetString("Beta Carotene") & " " & RM.GetString("(mg)")

            Case "Thiamine (mg)"
                Get_Ration_Output_Label = RM.GetString("Thiamine") & " " & RM.GetString("(mg)")

            Case "Amprolium (mg)"
                Get_Ration_Output_Label = RM.GetString("Amprolium") & " " & RM.GetString("(mg)")

            Case "Bambermycin (mg)"
                Get_Ration_Output_Label = RM.GetString("Bambermycin") & " " & RM.GetString("(mg)")

            Case "Fenbendazole (mg)"
                Get_Ration_Output_Label = RM.GetString("Fenbendazole") & " " & RM.GetString("(mg)")

            Case "MGA (mg)"
                Get_Ration_Output_Label = RM.GetString("MGA") & " " & RM.GetString("(mg)")

            Case "Neomycin Base (mg)"
                Get_Ration_Output_Label = RM.GetString("Neomycin Base") & " " & RM.GetString("(mg)")

            Case "Rabon (mg)"
                Get_Ration_Output_Label = RM.GetString("Rabon") & " " & RM.GetString("(mg)")

            Case "Rumatel (mg)"
                Get_Ration_Output_Label = RM.GetString("Rumatel") & " " & RM.GetString("(mg)")

            Case "Tylosin (mg)"
                Get_Ration_Output_Label = RM.GetString("Tylosin") & " " & RM.GetString("(mg)")

            Case "Tilmicosin (mg)"
                Get_Ration_Output_Label = RM.GetString("Tilmicosin") & " " & RM.GetString("(mg)")

            Case "EDDI (mg)"
                Get_Ration_Output_Label = RM.GetString("EDDI") & " " & RM.GetString("(mg)")

            Case "Altosid (mg)"
                Get_Ration_Output_Label = RM.GetString("Altosid") & " " & RM.GetString("(mg)")

            Case "Clarifly (mg)"
                Get_Ration_Output_Label = RM.GetString("Clarifly") & " " & RM.GetString("(mg)")

            Case "Zilpaterol (mg)"
                Get_Ration_Output_Label = RM.GetString("Zilpaterol") & " " & RM.GetString("(mg)")

            Case "Natural Vit E (IU)"
                ' The unit key is "(IU)" rather than "(mg)". The name key uses "Vit E" without a
                ' hyphen, unlike the "Vit-E" keys above.
                Get_Ration_Output_Label = RM.GetString("Natural Vit E") & " " & RM.GetString("(IU)")

            Case "Gosypol (mg)"
                Get_Ration_Output_Label = RM.GetString("Gosypol") & " " & RM.GetString("(mg)")

            Case "DHA (g)"
                ' DHA, EPA and DPA grams are each a name key joined to "(g)".
                Get_Ration_Output_Label = RM.GetString("DHA") & " " & RM.GetString("(g)")

            Case "EPA (g)"
                Get_Ration_Output_Label = RM.GetString("EPA") & " " & RM.GetString("(g)")

            Case "DHA:EPA Ratio"
                ' The ratio identifier is one whole key with no unit, so no setting is read.
                Get_Ration_Output_Label = RM.GetString("DHA:EPA Ratio")

            Case "DPA (g)"
                Get_Ration_Output_Label = RM.GetString("DPA") & " " & RM.GetString("(g)")

            Case "Molybdenum (mg)"
                ' "Molybdenum (mg)" splits the name from the unit. "Molybdenum (ppm)" near the end
                ' is a separate identifier with one whole key.
                Get_Ration_Output_Label = RM.GetString("Molybdenum") & " " & RM.GetString("(mg)")

            Case "Aflatoxin B1 (mg)"
                ' From here through "Citrinin (CFU)", each identifier is rebuilt as a name key
                ' plus a unit key. The unit key is "(mg)" except for the two "(CFU)" cases.
                Get_Ration_Output_Label = RM.GetString("Aflatoxin B1") & " " & RM.GetString("(mg)")

            Case "Aflatoxin B2 (mg)"
                Get_Ration_Output_Label = RM.GetString("Aflatoxin B2") & " " & RM.GetString("(mg)")

            Case "Aflatoxin G1 (mg)"
                Get_Ration_Output_Label = RM.GetString("Aflatoxin G1") & " " & RM.GetString("(mg)")

            Case "Aflatoxin G2 (mg)"
                Get_Ration_Output_Label = RM.GetString("Aflatoxin G2") & " " & RM.GetString("(mg)")

            Case "Vomitoxin (mg)"
                Get_Ration_Output_Label = RM.GetString("Vomitoxin") & " " & RM.GetString("(mg)")

            Case "DON 3-Acetyl (mg)"
                Get_Ration_Output_Label = RM.GetString("DON 3-Acetyl") & " " & RM.GetString("(mg)")

            Case "DON 15-Acetyl (mg)"
                Get_Ration_Output_Label = RM.GetString("DON 15-Acetyl") & " " & RM.GetString("(mg)")

            Case "Zearalenone (mg)"
                Get_Ration_Output_Label = RM.GetString("Zearalenone") & " " & RM.GetString("(mg)")

            Case "Ochratoxin (mg)"
                Get_Ration_Output_Label = RM.GetString("Ochratoxin") & " " & RM.GetString("(mg)")

            Case "T2 (mg)"
                Get_Ration_Output_Label = RM.GetString("T2") & " " & RM.GetString("(mg)")

            Case "Fumonisin B1 (mg)"
                Get_Ration_Output_Label = RM.GetString("Fumonisin B1") & " " & RM.GetString("(mg)")

            Case "Fumonisin B2 (mg)"
                Get_Ration_Output_Label = RM.GetString("Fumonisin B2") & " " & RM.GetString("(mg)")

            Case "Fumonisin B3 (mg)"
                Get_Ration_Output_Label = RM.GetString("Fumonisin B3") & " " & RM.GetString("(mg)")

            Case "Mold (CFU)"
                ' The unit key here is "(CFU)", not "(mg)". "Citrinin" below also uses "(CFU)".
                Get_Ration_Output_Label = RM.GetString("Mold") & " " & RM.GetString("(CFU)")

            Case "Ergot (mg)"
                Get_Ration_Output_Label = RM.GetString("Ergot") & " " & RM.GetString("(mg)")

            Case "Slaframine (mg)"
                Get_Ration_Output_Label = RM.GetString("Slaframine") & " " & RM.GetString("(mg)")

            Case "Patulin (mg)"
                Get_Ration_Output_Label = RM.GetString("Patulin") & " " & RM.GetString("(mg)")

            Case "Citrinin (CFU)"
                Get_Ration_Output_Label = RM.GetString("Citrinin") & " " & RM.GetString("(CFU)")

            Case "Inputted P Avail (g)"
                ' This is a name key plus "(g)", and no setting is read.
                Get_Ration_Output_Label = RM.GetString("Inputted P Avail") & " " & RM.GetString("(g)")

            Case "uNDF (g)"
                ' "uNDF (g)" splits the name from the unit. "uNDF (%DM)" and "uNDF (%BW)" further
                ' down use whole keys.
                Get_Ration_Output_Label = RM.GetString("uNDF") & " " & RM.GetString("(g)")

            Case "C18:2 Intake (g)"
                ' The fatty acid intakes in grams join a name key to "(g)". "C16:0 Intake (g)"
                ' near the end instead uses one whole key.
                Get_Ration_Output_Label = RM.GetString("C18:2 Intake") & " " & RM.GetString("(g)")

            Case "C18:3 Intake (g)"
                Get_Ration_Output_Label = RM.GetString("C18:3 Intake") & " " & RM.GetString("(g)")

            Case "C16:0 to C18:1 (c+t) Intake"
                ' The parentheses "(c+t)" belong to the key text itself, and no unit key is
                ' appended.
                Get_Ration_Output_Label = RM.GetString("C16:0 to C18:1 (c+t) Intake")

            Case "RUFAL Intake (g)"
                Get_Ration_Output_Label = RM.GetString("RUFAL Intake") & " " & RM.GetString("(g)")

            ' The identifier says kg, but when Metric is not True the label uses the "(lbs)" key.
            Case "Urea (kg)"
                If My.Settings.Metric = True Then
                    ' As a worked case, with Metric True and keys returned unchanged, the label is
                    ' "Urea (kg)". Otherwise it is "Urea (lbs)".
                    Get_Ration_Output_Label = RM.GetString("Urea") & " " & RM.GetString("(kg)")
                Else
                    Get_Ration_Output_Label = RM.GetString("Urea") & " " & RM.GetString("(lbs)")
                End If

            Case "RUP (g)"
                ' These RUP and RDP identifiers are whole keys. They are separate from the
                ' "Inputted" forms, which split the name and the unit.
                Get_Ration_Output_Label = RM.GetString("RUP (g)")

            Case "RDP (g)"
                Get_Ration_Output_Label = RM.GetString("RDP (g)")

            Case "RUP (%CP)"
                Get_Ration_Output_Label = RM.GetString("RUP (%CP)")

            Case "RUP (%DM)"
                Get_Ration_Output_Label = RM.GetString("RUP (%DM)")

            Case "RDP (%CP)"
                Get_Ration_Output_Label = RM.GetString("RDP (%CP)")

            Case "Forage NDF (%DM)"
                ' This identifier has a space after "Forage", so it is distinct from "ForageNDF
                ' (%BW)" and "ForageNDF (%NDF)".
                Get_Ration_Output_Label = RM.GetString("Forage NDF (%DM)")

            Case "Lignin (%DM)"
                Get_Ration_Output_Label = RM.GetString("Lignin (%DM)")

            Case "uNDF (%DM)"
                Get_Ration_Output_Label = RM.GetString("uNDF (%DM)")

            Case "Ca Added (%DM)"
                ' The "Added (%DM)" macromineral identifiers are whole keys and are separate from
                ' the "Added (g)" forms above.
                Get_Ration_Output_Label = RM.GetString("Ca Added (%DM)")

            Case "P Added (%DM)"
                Get_Ration_Output_Label = RM.GetString("P Added (%DM)")

            Case "K Added (%DM)"
                Get_Ration_Output_Label = RM.GetString("K Added (%DM)")

            Case "Mg Added (%DM)"
                Get_Ration_Output_Label = RM.GetString("Mg Added (%DM)")

            Case "S Added (%DM)"
                Get_Ration_Output_Label = RM.GetString("S Added (%DM)")

            Case "Na Added (%DM)"
                Get_Ration_Output_Label = RM.GetString("Na Added (%DM)")

            Case "Cl Added (%DM)"
                Get_Ration_Output_Label = RM.GetString("Cl Added (%DM)")

            Case "Fe Added (ppm)"
                ' The "Added (ppm)" trace mineral identifiers are whole keys and are separate from
                ' the "Added (mg)" forms above.
                Get_Ration_Output_Label = RM.GetString("Fe Added (ppm)")

            Case "Zn Added (ppm)"
                Get_Ration_Output_Label = RM.GetString("Zn Added (ppm)")

            Case "Co Added (ppm)"
                Get_Ration_Output_Label = RM.GetString("Co Added (ppm)")

            Case "I Added (ppm)"
                Get_Ration_Output_Label = RM.GetString("I Added (ppm)")

            Case "Mn Added (ppm)"
                Get_Ration_Output_Label = RM.GetString("Mn Added (ppm)")

            Case "Se Added (ppm)"
                Get_Ration_Output_Label = RM.GetString("Se Added (ppm)")

            Case "Cu Added (ppm)"
                Get_Ration_Output_Label = RM.GetString("Cu Added (ppm)")

            ' The identifier says "KIU/kg", but the imperial label key ends in "KIU/lbs".
            Case "Vit-A Added (KIU/kg)"
                If My.Settings.Metric = True Then
                    Get_Ration_Output_Label = RM.GetString("Vit-A Added (KIU/kg)")
                Else
                    Get_Ration_Output_Label = RM.GetString("Vit-A Added (KIU/lbs)")
                End If

            ' Same pattern as "Vit-A Added (KIU/kg)", with the imperial key ending in "lbs".
            Case "Vit-D Added (KIU/kg)"
                If My.Settings.Metric = True Then
                    Get_Ration_Output_Label = RM.GetString("Vit-D Added (KIU/kg)")
                Else
                    Get_Ration_Output_Label = RM.GetString("Vit-D Added (KIU/lbs)")
                End If

            ' Same pattern, with IU in place of KIU.
            Case "Vit-E Added (IU/kg)"
                If My.Settings.Metric = True Then
                    Get_Ration_Output_Label = RM.GetString("Vit-E Added (IU/kg)")
                Else
                    Get_Ration_Output_Label = RM.GetString("Vit-E Added (IU/lbs)")
                End If

            Case "Milk Urea (mg/dl)" 'Implemented 20060201
                ' This identifier is separate from "MUN", although both carry mg/dl in their keys.
                Get_Ration_Output_Label = RM.GetString("Milk Urea (mg/dl)")

            Case "Total NDF (%BW)" 'Implemented 20101216
                ' The identifier is also the key. It is a percent of body weight, so no setting is
                ' read.
                Get_Ration_Output_Label = RM.GetString("Total NDF (%BW)")

            Case "MET:ME"
                ' From here through "EAA:ME", each ratio identifier is passed unchanged as the
                ' key, with no unit.
                Get_Ration_Output_Label = RM.GetString("MET:ME")

            Case "LYS:ME"
                Get_Ration_Output_Label = RM.GetString("LYS:ME")

            Case "ARG:ME"
                Get_Ration_Output_Label = RM.GetString("ARG:ME")

            Case "THR:ME"
                Get_Ration_Output_Label = RM.GetString("THR:ME")

            Case "LEU:ME"
                Get_Ration_Output_Label = RM.GetString("LEU:ME")

            Case "ILE:ME"
                Get_Ration_Output_Label = RM.GetString("ILE:ME")

            Case "VAL:ME"
                Get_Ration_Output_Label = RM.GetString("VAL:ME")

            Case "HIS:ME"
                Get_Ration_Output_Label = RM.GetString("HIS:ME")

            Case "PHE:ME"
                Get_Ration_Output_Label = RM.GetString("PHE:ME")

            Case "TRP:ME"
                Get_Ration_Output_Label = RM.GetString("TRP:ME")

            Case "EAA:ME"
                Get_Ration_Output_Label = RM.GetString("EAA:ME")

            Case "Milk Production (%BW)"
                ' A percent of body weight is unit-free, so the identifier is also the key.
                Get_Ration_Output_Label = RM.GetString("Milk Production (%BW)")

            ' ECM switches units here. "ECM (%BW)" below is fixed because it is relative to body
            ' weight.
            Case "ECM"
                If My.Settings.Metric = True Then
                    ' As a worked case, with Metric True, the result is "ECM", then " (", then the
                    ' value for "kg/day", then ")". The "kg/day" key has no parentheses of its
                    ' own.
                    Get_Ration_Output_Label = RM.GetString("ECM") & " (" & RM.GetString("kg/day") & ")"
                Else
                    Get_Ration_Output_Label = RM.GetString("ECM") & " (" & RM.GetString("lbs/day") & ")"
                End If

            Case "ECM (%BW)"
                Get_Ration_Output_Label = RM.GetString("ECM (%BW)")

            ' The label key names the ratio ECM/DMI, which the identifier does not show.
            Case "Feed Efficiency"
                Get_Ration_Output_Label = RM.GetString("Feed Efficiency (ECM/DMI)")

            Case "Concentrate Intake (%BW)"
                ' The identifiers from here through "Total EAA Req. (g)" use fixed units and pass
                ' unchanged as keys.
                Get_Ration_Output_Label = RM.GetString("Concentrate Intake (%BW)")

            Case "EAA (g)"
                Get_Ration_Output_Label = RM.GetString("EAA (g)")

            Case "Total EAA Req. (g)"
                Get_Ration_Output_Label = RM.GetString("Total EAA Req. (g)")

            Case "CH4 (Mcal)"
                ' This key names Mcal in a fixed way and does not read EnergyUnits, unlike the
                ' "Inputted" energy totals above.
                Get_Ration_Output_Label = RM.GetString("CH4 (Mcal)")

            ' "Butyric" with no unit is a mass in kg or lbs. The "(g)" and "(%DM)" variants below
            ' are separate identifiers with fixed units.
            Case "Butyric"
                If My.Settings.Metric = True Then
                    Get_Ration_Output_Label = RM.GetString("Butyric") & " (" & RM.GetString("kg") & ")"
                Else
                    Get_Ration_Output_Label = RM.GetString("Butyric") & " (" & RM.GetString("lbs") & ")"
                End If

            Case "Butyric (g)"
                ' The same "Butyric" name key is reused here with the "(g)" key, which has its own
                ' parentheses.
                Get_Ration_Output_Label = RM.GetString("Butyric") & " " & RM.GetString("(g)")

            Case "Butyric (%DM)"
                ' This uses the "%DM" key without parentheses, inside literal ones. Acetic and
                ' Propionic below follow the same pattern.
                Get_Ration_Output_Label = RM.GetString("Butyric") & " (" & RM.GetString("%DM") & ")"

            Case "Acetic (%DM)"
                Get_Ration_Output_Label = RM.GetString("Acetic") & " (" & RM.GetString("%DM") & ")"

            Case "Propionic (%DM)"
                Get_Ration_Output_Label = RM.GetString("Propionic") & " (" & RM.GetString("%DM") & ")"

            Case "uNDF (%BW)"
                Get_Ration_Output_Label = RM.GetString("uNDF (%BW)")

            Case "CHO-C (%DM)"
                Get_Ration_Output_Label = RM.GetString("CHO-C (%DM)")

            Case "dNDF-12HR (%NDF)"
                ' Each dNDF identifier differs only by its number, so each needs its own Case and
                ' its own whole key.
                Get_Ration_Output_Label = RM.GetString("dNDF-12HR (%NDF)")

            Case "dNDF-30HR (%NDF)"
                Get_Ration_Output_Label = RM.GetString("dNDF-30HR (%NDF)")

            Case "dNDF-72HR (%NDF)"
                Get_Ration_Output_Label = RM.GetString("dNDF-72HR (%NDF)")

            Case "dNDF-120HR (%NDF)"
                Get_Ration_Output_Label = RM.GetString("dNDF-120HR (%NDF)")

            Case "dNDF-240HR (%NDF)"
                Get_Ration_Output_Label = RM.GetString("dNDF-240HR (%NDF)")

            Case "uNDF-12HR (%BW)"
                ' Each uNDF %BW identifier differs only by its number and passes unchanged as its
                ' key.
                Get_Ration_Output_Label = RM.GetString("uNDF-12HR (%BW)")

            Case "uNDF-30HR (%BW)"
                Get_Ration_Output_Label = RM.GetString("uNDF-30HR (%BW)")

            Case "uNDF-72HR (%BW)"
                Get_Ration_Output_Label = RM.GetString("uNDF-72HR (%BW)")

            Case "uNDF-120HR (%BW)"
                Get_Ration_Output_Label = RM.GetString("uNDF-120HR (%BW)")

            Case "uNDF-240HR (%BW)"
                Get_Ration_Output_Label = RM.GetString("uNDF-240HR (%BW)")

            Case "Molybdenum (ppm)"
                ' This is a whole key with ppm, distinct from the split "Molybdenum (mg)" branch.
                Get_Ration_Output_Label = RM.GetString("Molybdenum (ppm)")

            Case "Allowable Milk (%BW)"
                ' A percent of body weight is unit-free, so the identifier is also the key.
                Get_Ration_Output_Label = RM.GetString("Allowable Milk (%BW)")

            ' The bare "aNDFom" identifier is a mass that follows Metric. It is separate from "NDF
            ' (%DM)", whose label is "aNDFom (%DM)".
            Case "aNDFom"
                If My.Settings.Metric = True Then
                    ' As a worked case, with Metric False, the result is "aNDFom", then " (", then
                    ' the value for "lbs", then ")".
                    Get_Ration_Output_Label = RM.GetString("aNDFom") & " (" & RM.GetString("kg") & ")"
                Else
                    Get_Ration_Output_Label = RM.GetString("aNDFom") & " (" & RM.GetString("lbs") & ")"
                End If

            Case "C16:0 Intake (g)"
                ' This is one whole key, unlike the C18:2 and C18:3 intakes, which split the name
                ' from "(g)".
                Get_Ration_Output_Label = RM.GetString("C16:0 Intake (g)")

            Case "TFA (%DM)"
                Get_Ration_Output_Label = RM.GetString("TFA (%DM)")

            ' The uNDF and dNDF forage identifiers carry no unit. Metric alone chooses between the
            ' kg and lbs keys.
            Case "Forage uNDF-30HR"
                If My.Settings.Metric = True Then
                    Get_Ration_Output_Label = RM.GetString("Forage uNDF-30HR") & " (" & RM.GetString("kg") & ")"
                Else
                    Get_Ration_Output_Label = RM.GetString("Forage uNDF-30HR") & " (" & RM.GetString("lbs") & ")"
                End If

            Case "Forage dNDF-30HR"
                ' This mirrors "Forage uNDF-30HR" with its own name key. Metric alone picks the
                ' "kg" or "lbs" key.
                If My.Settings.Metric = True Then
                    Get_Ration_Output_Label = RM.GetString("Forage dNDF-30HR") & " (" & RM.GetString("kg") & ")"
                Else
                    Get_Ration_Output_Label = RM.GetString("Forage dNDF-30HR") & " (" & RM.GetString("lbs") & ")"
                End If

            ' "Forage" is a mass in kg or lbs. "Forage (%DM)" near the top is a separate
            ' identifier with a fixed unit.
            Case "Forage"
                If My.Settings.Metric = True Then
                    Get_Ration_Output_Label = RM.GetString("Forage") & " (" & RM.GetString("kg") & ")"
                Else
                    Get_Ration_Output_Label = RM.GetString("Forage") & " (" & RM.GetString("lbs") & ")"
                End If

            Case "Microbial MP (%MP)"
                ' The identifiers from here to the end of the list are passed unchanged as keys,
                ' and no setting is read.
                Get_Ration_Output_Label = RM.GetString("Microbial MP (%MP)")

            Case "ME Milk:Feed"
                ' The "Milk:Feed" and "ADG + Preg" identifiers differ only in their "ME" or "MP"
                ' prefix, and each needs its own Case.
                Get_Ration_Output_Label = RM.GetString("ME Milk:Feed")

            Case "MP Milk:Feed"
                Get_Ration_Output_Label = RM.GetString("MP Milk:Feed")

            Case "ME ADG + Preg"
                Get_Ration_Output_Label = RM.GetString("ME ADG + Preg")

            Case "MP ADG + Preg"
                Get_Ration_Output_Label = RM.GetString("MP ADG + Preg")

            ' An unmatched identifier is returned unchanged, so a new output with no Case still
            ' appears, only untranslated and without unit switching. A Nothing argument matches no
            ' Case and comes back as Nothing.
            Case Else
                ' RM.GetString is not called on this path, so nothing it does can affect the
                ' result for an unmatched identifier.
                Get_Ration_Output_Label = OutputName
        End Select

    End Function

End Module

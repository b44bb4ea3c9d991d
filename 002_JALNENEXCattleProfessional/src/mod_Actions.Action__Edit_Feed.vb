' Translates a single feed edit from a grid column label into a stored field name and a stored
' value, then hands it to the farm or feedbank edit routine. Action__Edit_Feed first matches the
' label against a fixed set of column headers, some of which embed the current currency unit from
' settings. It converts the old and new values with the Retrieve* helpers or CBool where the
' column needs it, and applies a Factor scaling to three %DM columns. It then picks the target by
' FeedLocation and passes along the caller and the undo and recipe-refresh flags, so undo records
' and screen updates are made by the routine it dispatches to.
Partial Module mod_Actions
    ''' <summary>
    ''' Takes the edit as both the original and the new value so that the undo step created
    ''' downstream can restore the converted old value. Name, Source, SourceID and Mill_ID together
    ''' identify the feed. Factor only matters for the ADIP, NDIP and Lignin columns, and it
    ''' defaults to 100, which leaves them unscaled.
    ''' </summary>
    Public Function Action__Edit_Feed(FeedLocation As String, Name As String, Source As String, SourceID As String,
                                          Mill_ID As String, Variable As String, orgValue As Object, newValue As Object,
                                          Caller As Action_Caller, Optional Factor As Single = 100, Optional Create_Undo_Action As Boolean = True,
                                          Optional Update_Recipes_Screen As Boolean = True) As String
        'Feed Name, Source, SourceID, Mill_ID, Last Update, Edited By, Base Price (ton/MT), Working Price (ton/MT), Feed Type, Purchased, On Farm,  _
        'Density (lbs/cu. ft), Vit-A (KIU/lb), Vit-D (KIU/lb), Vit-E (IU/lb), NEL (Mcal/lb), LDC Default Amount (lbs), LBC Default Amount (lbs), _
        'DC Default Amount (lbs), RH Default Amount (lbs), GF Default Amount (lbs), LDC Opt. Min (lbs), LDC Opt. Max (lbs), LBC Opt. Min (lbs), LBC Opt. Max (lbs), _

        'put the new var names in
        Dim newVar = Variable

        ' Working copies start as the raw inputs, so any label that only needs renaming, or that
        ' matches no case, passes its values through untouched.
        Dim _orgValue As Object = orgValue
        Dim _newValue As Object = newValue

        Dim FeedID = GetFeedID(Name, Source, SourceID, Mill_ID)
        Dim FeedbankPassword As String = Feedbanks_PWD

        ' Maps the display header to the stored field name. newVar was preset to Variable, so a
        ' label that matches no case is passed on under its own name. Cases that list the internal
        ' name next to the headers accept either form and give the same conversion.
        Select Case Variable
            Case "Feed Name"
                newVar = "FeedName"

            Case "Source"
                newVar = "Source"

            Case "Source ID"
                newVar = "SourceID"

            Case "Mill ID"
                newVar = "Mill_ID"

            Case "Last Update"
                newVar = "LastUpdate"

            Case "Edited By"
                newVar = "EditedBy"

            ' These labels are built at run time from My.Settings.CurrencyUnits, so only headers
            ' that use the current unit match. Both the /MT and /ton forms go through
            ' RetrievePerTon, so both values reach storage in the same form whichever header the
            ' grid showed.
            Case "Base Price (" & My.Settings.CurrencyUnits & "/MT)", "Base Price (" & My.Settings.CurrencyUnits & "/ton)", "BasePrice"
                _orgValue = RetrievePerTon(orgValue)
                _newValue = RetrievePerTon(newValue)
                newVar = "BasePrice"

            ' The bare "Working Price" label is accepted as well, and it is converted exactly like
            ' the unit-qualified headers.
            Case "Working Price (" & My.Settings.CurrencyUnits & "/MT)", "Working Price (" & My.Settings.CurrencyUnits & "/ton)", "WorkingPrice",
                 "Working Price"
                _orgValue = RetrievePerTon(orgValue)
                _newValue = RetrievePerTon(newValue)
                newVar = "WorkingPrice"
            ' Check-box columns arrive as Objects and are coerced with CBool before storage. A
            ' value CBool cannot convert throws here, before any dispatch happens.
            Case "Independent Working Price"
                _orgValue = CBool(orgValue)
                _newValue = CBool(newValue)
                newVar = "IndependentWorkingPrice"

            Case "Feed Type"
                newVar = "FeedType"

            ' No rename is needed, because newVar already holds "Purchased" from its initial
            ' value. Only the Boolean coercion applies.
            Case "Purchased"
                _orgValue = CBool(orgValue)
                _newValue = CBool(newValue)

            Case "On Farm"
                newVar = "OnFarm"
                _orgValue = CBool(orgValue)
                _newValue = CBool(newValue)

            ' The label is matched as spelled and, with no rename, is stored under that same
            ' spelling.
            Case "Availalbe"
                _orgValue = CBool(orgValue)
                _newValue = CBool(newValue)

            ' Both density headers go through the same RetrieveKGPerCubicMeter call, so the stored
            ' value does not depend on which unit the header displayed.
            Case "Density (kg/cu. m)", "Density (lbs/cu. ft)"
                newVar = "Density"
                _orgValue = RetrieveKGPerCubicMeter(orgValue)
                _newValue = RetrieveKGPerCubicMeter(newValue)

            ' One case handles all six vitamin headers. After the shared per-weight conversion,
            ' Contains picks the field; for example "Vit-D (KIU/lb)" fails the Vit-A test, passes
            ' the Vit-D test and becomes "VitD". Anything else in this case falls to "VitE".
            Case "Vit-A (KIU/kg)", "Vit-A (KIU/lb)", "Vit-D (KIU/kg)", "Vit-D (KIU/lb)", "Vit-E (IU/kg)", "Vit-E (IU/lb)"
                _orgValue = RetrievePerWeight(orgValue)
                _newValue = RetrievePerWeight(newValue)
                If Variable.Contains("Vit-A") Then
                    newVar = "VitA"
                ElseIf Variable.Contains("Vit-D") Then
                    newVar = "VitD"
                Else
                    newVar = "VitE"
                End If

            ' Energy values are per-weight quantities, so they use RetrievePerWeight rather than
            ' RetrieveWeight.
            Case "NEl-3X (Mcal/kg)", "NEl-3X (Mcal/lb)"
                newVar = "NEl_3X"
                _orgValue = RetrievePerWeight(orgValue)
                _newValue = RetrievePerWeight(newValue)

            Case "Inputted NEg (Mcal/kg)"
                newVar = "Inputted_NEg"
                _orgValue = RetrievePerWeight(orgValue)
                _newValue = RetrievePerWeight(newValue)

            Case "Inputted NEm (Mcal/kg)"
                newVar = "Inputted_NEm"
                _orgValue = RetrievePerWeight(orgValue)
                _newValue = RetrievePerWeight(newValue)

            ' Default amounts and the optimisation Min/Max bounds below are absolute weights, so
            ' each is converted with RetrieveWeight in both its kg and lbs form.
            Case "LDC Default Amount (kg)", "LDC Default Amount (lbs)", "LDC_DefaultAmt"

                newVar = "LDC_DefaultAmt"
                _orgValue = RetrieveWeight(orgValue)
                _newValue = RetrieveWeight(newValue)

            Case "LBC Default Amount (kg)", "LBC Default Amount (lbs)", "LBC_DefaultAmt"
                newVar = "LBC_DefaultAmt"
                _orgValue = RetrieveWeight(orgValue)
                _newValue = RetrieveWeight(newValue)

            Case "DC Default Amount (kg)", "DC Default Amount (lbs)", "DC_DefaultAmt"
                newVar = "DC_DefaultAmt"
                _orgValue = RetrieveWeight(orgValue)
                _newValue = RetrieveWeight(newValue)

            Case "RH Default Amount (kg)", "RH Default Amount (lbs)", "RH_DefaultAmt"
                newVar = "RH_DefaultAmt"
                _orgValue = RetrieveWeight(orgValue)
                _newValue = RetrieveWeight(newValue)

            Case "GF Default Amount (kg)", "GF Default Amount (lbs)", "GF_DefaultAmt"
                newVar = "GF_DefaultAmt"
                _orgValue = RetrieveWeight(orgValue)
                _newValue = RetrieveWeight(newValue)

            Case "DP Default Amount (kg)", "DP Default Amount (lbs)", "DP_DefaultAmt"
                newVar = "DP_DefaultAmt"
                _orgValue = RetrieveWeight(orgValue)
                _newValue = RetrieveWeight(newValue)

            ' The Min and Max bounds are converted independently. Nothing here checks that Min
            ' stays at or below Max after an edit.
            Case "LDC Opt. Min (kg)", "LDC Opt. Min (lbs)", "LDC_Opt_Min"
                newVar = "LDC_Opt_Min"
                _orgValue = RetrieveWeight(orgValue)
                _newValue = RetrieveWeight(newValue)

            Case "LDC Opt. Max (kg)", "LDC Opt. Max (lbs)", "LDC_Opt_Max"
                newVar = "LDC_Opt_Max"
                _orgValue = RetrieveWeight(orgValue)
                _newValue = RetrieveWeight(newValue)

            Case "LBC Opt. Min (kg)", "LBC Opt. Min (lbs)", "LBC_Opt_Min"
                newVar = "LBC_Opt_Min"
                _orgValue = RetrieveWeight(orgValue)
                _newValue = RetrieveWeight(newValue)

            Case "LBC Opt. Max (kg)", "LBC Opt. Max (lbs)", "LBC_Opt_Max"
                newVar = "LBC_Opt_Max"
                _orgValue = RetrieveWeight(orgValue)
                _newValue = RetrieveWeight(newValue)

            Case "DC Opt. Min (kg)", "DC Opt. Min (lbs)", "DC_Opt_Min"
                newVar = "DC_Opt_Min"
                _orgValue = RetrieveWeight(orgValue)
                _newValue = RetrieveWeight(newValue)

            Case "DC Opt. Max (kg)", "DC Opt. Max (lbs)", "DC_Opt_Max"
                newVar = "DC_Opt_Max"
                _orgValue = RetrieveWeight(orgValue)
                _newValue = RetrieveWeight(newValue)

            Case "RH Opt. Min (kg)", "RH Opt. Min (lbs)", "RH_Opt_Min"
                newVar = "RH_Opt_Min"
                _orgValue = RetrieveWeight(orgValue)
                _newValue = RetrieveWeight(newValue)

            Case "RH Opt. Max (kg)", "RH Opt. Max (lbs)", "RH_Opt_Max"
                newVar = "RH_Opt_Max"
                _orgValue = RetrieveWeight(orgValue)
                _newValue = RetrieveWeight(newValue)

            Case "GF Opt. Min (kg)", "GF Opt. Min (lbs)", "GF_Opt_Min"
                newVar = "GF_Opt_Min"
                _orgValue = RetrieveWeight(orgValue)
                _newValue = RetrieveWeight(newValue)

            Case "GF Opt. Max (kg)", "GF Opt. Max (lbs)", "GF_Opt_Max"
                newVar = "GF_Opt_Max"
                _orgValue = RetrieveWeight(orgValue)
                _newValue = RetrieveWeight(newValue)

            Case "DP Opt. Min (kg)", "DP Opt. Min (lbs)", "DP_Opt_Min"
                newVar = "DP_Opt_Min"
                _orgValue = RetrieveWeight(orgValue)
                _newValue = RetrieveWeight(newValue)

            Case "DP Opt. Max (kg)", "DP Opt. Max (lbs)", "DP_Opt_Max"
                newVar = "DP_Opt_Max"
                _orgValue = RetrieveWeight(orgValue)
                _newValue = RetrieveWeight(newValue)
            ' From here on, additive, mycotoxin and digestibility columns are renamed only, and
            ' their values reach storage exactly as entered. The target names are copied as
            ' written; some, such as "Beta Agonist", keep a space.
            Case "Monensin (ppm)"
                newVar = "Monensin"
            Case "Lasalocid (ppm)"
                newVar = "Lasalocid"
            Case "Decoquinate (ppm)"
                newVar = "Decoquinate"
            Case "Yeast (10^6 cfu/kg)"
                newVar = "Yeast"
            Case "Beta Agonist (ppm)"
                newVar = "Beta Agonist"
            Case "Virginiamycin (ppm)"
                newVar = "Virginiamycin"
            Case "Aureomycin (ppm)"
                newVar = "Aureomycin"
            Case "Chlortetracycline (ppm)"
                newVar = "Chlortetracycline"
            Case "Oxytetracycline (ppm)"
                newVar = "Oxytetracycline"
            Case "Salinomycin (ppm)"
                newVar = "Salinomycin"
            Case "Zinc Bacitracin (ppm)"
                newVar = "Zinc Bacitracin"
            Case "Enzymes (act/kg)"
                newVar = "Enzymes"
            Case "Toxin Binders (act/kg)"
                newVar = "Toxin Binders"
            Case "Flavor (%DM)"
                newVar = "Flavor"
            Case "RUP (%DM)"
                newVar = "RUP"
            Case "Urea (%DM)"
                newVar = "Urea"
            Case "Vegetable Fat (%EE)"
                newVar = "Vegetable_Fat"
            Case "Animal Protein (%CP)"
                newVar = "Animal_Protein"
            Case "Inputted TDN (%DM)"
                newVar = "Inputted_TDN"
            Case "Salt (%DM)"
                newVar = "Salt"
            Case "Organic Fe (%Fe)"
                newVar = "Organic_Fe"
            Case "Carotene (ppm)"
                newVar = "Carotene"
            Case "Beta Carotene (%DM)"
                newVar = "Beta_Carotene"
            Case "Thiamine (%DM)"
                newVar = "Thiamine"
            Case "Amprolium (%DM)"
                newVar = "Amprolium"
            Case "Bambermycin (g/kg)"
                newVar = "Bambermycin"
            Case "Fenbendazole (%DM)"
                newVar = "Fenbendazole"
            Case "MGA (ppm)"
                newVar = "MGA"
            Case "Neomycin Base (g/kg)"
                newVar = "Neomycin_Base"
            Case "Rabon (%DM)"
                newVar = "Rabon"
            Case "Rumatel (%DM)"
                newVar = "Rumatel"
            Case "Tylosin (g/kg)"
                newVar = "Tylosin"
            Case "Tilmicosin (g/kg)"
                newVar = "Tilmicosin"
            Case "EDDI (ppm)"
                newVar = "EDDI"
            Case "Altosid (%DM)"
                newVar = "Altosid"
            Case "Clarifly (%DM)"
                newVar = "Clarifly"
            Case "Zilpaterol (g/kg)"
                newVar = "Zilpaterol"
            Case "Natural Vit E (%E)"
                newVar = "Natural_Vit_E"
            Case "TSI (%DM)"
                newVar = "TSI"
            Case "Gosypol (%DM)"
                newVar = "Gosypol"
            Case "DHA (%TFA)"
                newVar = "DHA"
            Case "EPA (%DM)"
                newVar = "EPA"
            Case "Molybdenum (ppm)"
                newVar = "Molybdenum"
            Case "Aflatoxin B1 (ppb)"
                newVar = "Aflatoxin_B1"
            Case "Aflatoxin B2 (ppb)"
                newVar = "Aflatoxin_B2"
            Case "Aflatoxin G1 (ppb)"
                newVar = "Aflatoxin_G1"
            Case "Aflatoxin G2 (ppb)"
                newVar = "Aflatoxin_G2"
            Case "Vomitoxin (ppb)"
                newVar = "Vomitoxin"
            Case "DON 3-Acetyl (ppm)"
                newVar = "DON_3_Acetyl"
            Case "DON 15-Acetyl (ppm)"
                newVar = "DON_15_Acetyl"
            Case "Zearalenone (ppm)"
                newVar = "Zearalenone"
            Case "Ochratoxin (ppm)"
                newVar = "Ochratoxin"
            Case "T2 (ppm)"
                newVar = "T2"
            Case "Fumonisin B1 (ppm)"
                newVar = "Fumonisin_B1"
            Case "Fumonisin B2 (ppm)"
                newVar = "Fumonisin_B2"
            Case "Fumonisin B3 (ppm)"
                newVar = "Fumonisin_B3"
            Case "Mold (CFU/g)"
                newVar = "Mold"
            Case "Ergot (ppm)"
                newVar = "Ergot"
            Case "Slaframine (ppm)"
                newVar = "Slaframine"
            Case "Patulin (ppm)"
                newVar = "Patulin"
            Case "Citrinin (CFU/g)"
                newVar = "Citrinin"
            Case "Inputted P Avail (%DM)"
                newVar = "P_Avail"
            Case "uNDF (%DM)"
                newVar = "uNDF"
            Case "dNDF24 (%NDF)"
                newVar = "dNDF24"
            Case "dStarch2 (%Starch)"
                newVar = "dStarch2"
            Case "dStarch7 (%Starch)"
                newVar = "dStarch7"
            ' This label maps to itself, so it behaves the same as an unmatched label.
            Case "ALT_ID_4"
                newVar = "ALT_ID_4"
        End Select

        '%DM values are adjusted based on the factor
        Select Case newVar
            Case "ADIP (%DM)"
                newVar = "ADIP"
                _orgValue = CSng(orgValue) / (Factor / 100)
                _newValue = CSng(newValue) / (Factor / 100)
            Case "NDIP (%DM)"
                newVar = "NDIP"
                _orgValue = CSng(orgValue) / (Factor / 100)
                _newValue = CSng(newValue) / (Factor / 100)
            Case "Lignin (%DM)"
                newVar = "Lignin"
                _orgValue = CSng(orgValue) / (Factor / 100)
                _newValue = CSng(newValue) / (Factor / 100)
        End Select

        ' Dispatch depends on the location string. The exact value "Farm" edits the farm feed
        ' list. Any path containing ".jalnenex_feedbank" edits that feedbank file. Any other
        ' location leaves nothing edited. Only the farm branch forwards Update_Recipes_Screen.
        If FeedLocation = "Farm" Then
            Action__Edit_Farm_Feed(Name, Source, SourceID, Mill_ID, newVar, _orgValue, _newValue, Caller, Create_Undo_Action, Update_Recipes_Screen)
        ElseIf FeedLocation.Contains(".jalnenex_feedbank") Then
            Action__Edit_Feedbank_Feed(FeedLocation, Name, Source, SourceID, Mill_ID, newVar, _orgValue, _newValue, Caller, Create_Undo_Action)
        End If

        ' "OK" is returned whether or not a branch above ran, so callers cannot use the result to
        ' tell that an unrecognised location was skipped.
        Return "OK"
    End Function

End Module

Imports JALNENEX.SharedClass

Partial Public Class clsCattle

    ''' <summary>
    ''' Maps the Output label to a shared nutrient name and its units. It then fills NutConts with
    ''' each source's daily per-head amount and CostPerNut with cost per unit, both keyed the same
    ''' way. Notes is written only for ME, MP and DCAD; for any other label the caller's value is
    ''' left as it was.
    ''' </summary>
    Public Sub Get_Nutrient_Contributions(ByVal Output As String, ByRef Nutrient As String, ByRef NutrientUnits As String, _
                           ByRef NutConts As Dictionary(Of String, Single), ByRef CostPerNut As Dictionary(Of String, Single), ByRef Notes As String)

        ' Keyed by feed ID, so recipe feed IDs must be unique or Dictionary.Add throws
        ' ArgumentException. When the recipe is empty this stays empty and every cost per nutrient
        ' comes out 0.
        Dim dblFdCosts As New Dictionary(Of String, Single)
        ' Holds the current feed ID in every loop below and, in the final loop, the key being
        ' priced. It is set again before each use, so no value carries over from one loop to the
        ' next.
        Dim sTempFdID As String
        ' Receives _Ration.Cost for a feed. It is filled in the caching loop and again in the
        ' Cost/hd and Purchased Cost/hd branches, where that same cost becomes the stored
        ' contribution.
        Dim sngTempCostPerTon As Single
        ' Holds the per-feed figure in the ME, MP and single amino acid branches. Each of those
        ' branches assigns it fresh for every feed before storing it.
        Dim sngNutCont As Single
        ' Fresh dictionaries replace whatever the caller passed in, so results never mix with
        ' earlier calls.
        NutConts = New Dictionary(Of String, Single)
        ' CostPerNut is filled only by the last Select Case, with one entry per NutConts key. On
        ' the unknown-label path the method exits before that, so the caller gets this new
        ' dictionary empty while NutConts is Nothing.
        CostPerNut = New Dictionary(Of String, Single)

        ' With no recipe feeds nothing is cached, and every later branch that walks the recipe
        ' adds nothing. EAA reads only _GIT and _Reserves, so it still adds its ten entries.
        If _Ration.Recipe.Feeds.Count > 0 Then
            For i As Integer = 0 To _Ration.Recipe.Feeds.Count - 1
                ' FeedID(i) turns a recipe position into the ID that keys dblFdCosts, NutConts and
                ' CostPerNut. Every per-feed value below is therefore matched up by ID, not by
                ' position.
                sTempFdID = _Ration.Recipe.FeedID(i)
                ' The cost is cached by ID for the final cost-per-nutrient division.
                sngTempCostPerTon = _Ration.Cost(sTempFdID)
                dblFdCosts.Add(sTempFdID, sngTempCostPerTon)
            Next i
        End If

        ' Several labels collapse to one nutrient. The units describe the absolute daily amount
        ' being broken down, not the label's own form, so %DM, ppm and %Rqd labels map to kg, g,
        ' mg or similar.
        Select Case Output
            ' Output "Cost" sets Nutrient to "Cost/hd". That name has no Case of its own in the
            ' second Select Case, so it reaches Case Else, where the literal "Cost/hd" is tested.
            ' The two strings must stay equal.
            Case "Cost"
                Nutrient = "Cost/hd"
                NutrientUnits = "$"
            ' "Purchased Cost/hd" here must likewise equal the string tested in Case Else. If they
            ' differ, purchased cost falls through to the plain-feed path and is passed to
            ' Get_Nutrient_Contribution_Value as a nutrient name.
            Case "PurchasedCost"
                Nutrient = "Purchased Cost/hd"
                NutrientUnits = "$"
            ' All five labels, including the NDF and %BW forms, yield the nutrient "Forage" in kg.
            ' The per-feed breakdown is therefore identical whichever of them is chosen.
            Case "ForageNDF (%BW)", "Forage (%DM)", "ForageNDF (%NDF)", "Forage NDF (%DM)", "Forage"
                Nutrient = "Forage"
                NutrientUnits = "kg"
            ' The concentration and net-energy labels all map to "ME". The second Select Case then
            ' sends them to the ME branch, which multiplies _Opt_ME_Conc by DM fed whatever energy
            ' form the label names.
            Case "ME", "ME Conc.", "NEl Conc.", "NEg Conc.", "NEm Conc.", "NEl_3X", "NEl_3X Conc", "ME (%Rqd)"
                Nutrient = "ME"
                NutrientUnits = "Mcal"
                Notes = "The computation model calculates the total Metabolizable Energy for the whole diet.  These ME values are estimates."
            ' All three MP labels reach the MP branch, which adds the feed and bacterial MP
            ' concentrations for each feed before scaling by DM fed.
            Case "MP", "MP Supply (g)", "MP (%Rqd)"
                Nutrient = "MP"
                NutrientUnits = "g"
                Notes = "The computation model calculates the total Metabolizable Protein for the whole diet.  These MP values are estimates."
            Case "NFC"
                Nutrient = "NFC"
                NutrientUnits = "g"
            Case "peNDF"
                Nutrient = "peNDF"
                NutrientUnits = "kg"
            Case "NDF (%DM)", "NDF", "aNDFom"
                Nutrient = "NDF"
                NutrientUnits = "kg"
            Case "ADF (%DM)", "ADF"
                Nutrient = "ADF"
                NutrientUnits = "kg"
            Case "Lactic"
                Nutrient = "Lactic"
                NutrientUnits = "g"
            Case "Sugar"
                Nutrient = "Sugar"
                NutrientUnits = "g"
            Case "Starch"
                Nutrient = "Starch"
                NutrientUnits = "g"
            Case "Sol. Fiber"
                Nutrient = "Sol. Fiber"
                NutrientUnits = "g"
            Case "CHO-C"
                Nutrient = "CHO-C"
                NutrientUnits = "g"
            Case "Ferm. CHO", "Ferm. CHO (%DM)"
                Nutrient = "Ferm. CHO"
                NutrientUnits = "g"
            Case "Ferm. Fiber (%DM)"
                Nutrient = "Ferm. Fiber"
                NutrientUnits = "g"
            Case "Ferm. Starch (%DM)", "Ferm. Starch (%Starch)"
                Nutrient = "Ferm. Starch"
                NutrientUnits = "g"
            Case "Ferm. Sugar (%DM)"
                Nutrient = "Ferm. Sugar"
                NutrientUnits = "g"
            Case "Ferm. Sol. Fiber (%DM)"
                Nutrient = "Ferm. Sol. Fiber"
                NutrientUnits = "g"
            Case "EE"
                Nutrient = "EE"
                NutrientUnits = "g"
            Case "LCFA"
                Nutrient = "LCFA"
                NutrientUnits = "g"
            Case "Total UNSAT"
                Nutrient = "Total UNSAT"
                NutrientUnits = "g"
            ' The MET labels set Nutrient to "MET", which the second Select Case matches to the
            ' two-pass split using _GIT.AA_to_MP(0). The amino acids from MET to TRP below take
            ' indices 0 to 9 in the order they appear here.
            Case "MET (%Rqd)", "MET (%MP)", "MET (g)"
                Nutrient = "MET"
                NutrientUnits = "g"
            Case "LYS (%Rqd)", "LYS (%MP)", "LYS (g)"
                Nutrient = "LYS"
                NutrientUnits = "g"
            Case "ARG (%Rqd)", "ARG (%MP)", "ARG (g)"
                Nutrient = "ARG"
                NutrientUnits = "g"
            Case "THR (%Rqd)", "THR (%MP)", "THR (g)"
                Nutrient = "THR"
                NutrientUnits = "g"
            Case "LEU (%Rqd)", "LEU (%MP)", "LEU (g)"
                Nutrient = "LEU"
                NutrientUnits = "g"
            Case "ILE (%Rqd)", "ILE (%MP)", "ILE (g)"
                Nutrient = "ILE"
                NutrientUnits = "g"
            ' Labels must match exactly under the default binary Option Compare, so a label with
            ' different casing needs its own entry.
            Case "VAL (%Rqd)", "VAL (%MP)", "VAL (g)", "Val (g)"
                Nutrient = "VAL"
                NutrientUnits = "g"
            Case "HIS (%Rqd)", "HIS (%MP)", "HIS (g)"
                Nutrient = "HIS"
                NutrientUnits = "g"
            Case "PHE (%Rqd)", "PHE (%MP)", "PHE (g)"
                Nutrient = "PHE"
                NutrientUnits = "g"
            Case "TRP (%Rqd)", "TRP (%MP)", "TRP (g)"
                Nutrient = "TRP"
                NutrientUnits = "g"
            ' Ca, K, Mg, S, Na and Cl here, and Fe, Zn, Mn and Cu further down, are the names for
            ' which an active water source adds its own entry after the feeds. P and the other
            ' minerals get feed entries only.
            Case "Ca (%Rqd)", "Ca (%DM)", "Ca (g)"
                Nutrient = "Ca"
                NutrientUnits = "g"
            Case "P (%Rqd)", "P (%DM)", "P (g)"
                Nutrient = "P"
                NutrientUnits = "g"
            Case "K (%Rqd)", "K (%DM)", "K (g)"
                Nutrient = "K"
                NutrientUnits = "g"
            Case "Mg (%Rqd)", "Mg (%DM)", "Mg (g)"
                Nutrient = "Mg"
                NutrientUnits = "g"
            Case "S (%Rqd)", "S (%DM)", "S (g)"
                Nutrient = "S"
                NutrientUnits = "g"
            Case "Na (%Rqd)", "Na (%DM)", "Na (g)"
                Nutrient = "Na"
                NutrientUnits = "g"
            Case "Cl (%Rqd)", "Cl (%DM)", "Cl (g)"
                Nutrient = "Cl"
                NutrientUnits = "g"
            ' The ppm and %Rqd labels for trace minerals still yield mg, following the
            ' absolute-amount rule noted above the Select Case.
            Case "Fe (%Rqd)", "Fe (ppm)", "Fe (mg)"
                Nutrient = "Fe"
                NutrientUnits = "mg"
            Case "Zn (%Rqd)", "Zn (ppm)", "Zn (mg)"
                Nutrient = "Zn"
                NutrientUnits = "mg"
            Case "Co (%Rqd)", "Co (ppm)", "Co (mg)"
                Nutrient = "Co"
                NutrientUnits = "mg"
            Case "I (%Rqd)", "I (ppm)", "I (mg)"
                Nutrient = "I"
                NutrientUnits = "mg"
            Case "Mn (%Rqd)", "Mn (ppm)", "Mn (mg)"
                Nutrient = "Mn"
                NutrientUnits = "mg"
            Case "Se (%Rqd)", "Se (ppm)", "Se (mg)"
                Nutrient = "Se"
                NutrientUnits = "mg"
            Case "Cu (%Rqd)", "Cu (ppm)", "Cu (mg)"
                Nutrient = "Cu"
                NutrientUnits = "mg"
            ' Every vitamin label maps to KIU or IU. None of them has a dedicated branch later, so
            ' all go through Case Else.
            Case "Vit-A (%Rqd)", "Vit-A", "Vit-A (KIU)"
                Nutrient = "Vit-A"
                NutrientUnits = "KIU"
            Case "Vit-D (%Rqd)", "Vit-D", "Vit-D (KIU)"
                Nutrient = "Vit-D"
                NutrientUnits = "KIU"
            Case "Vit-E (%Rqd)", "Vit-E", "Vit-E (IU)"
                Nutrient = "Vit-E"
                NutrientUnits = "IU"
            ' RDP is reached from "RDP" and "RDP (%DM)" here, and from "RDP (%CP)" and "RDP (g)"
            ' in later clauses. Select Case stops at the first matching clause, so a label listed
            ' in two clauses would only ever reach the first.
            Case "RDP", "RDP (%DM)"
                Nutrient = "RDP"
                NutrientUnits = "g"
            Case "SP"
                Nutrient = "SP"
                NutrientUnits = "kg"
            Case "Ash"
                Nutrient = "Ash"
                NutrientUnits = "g"
            ' "TDN (%)" gives g while "CP (%)" below gives kg. The unit string is returned to the
            ' caller only and plays no part in any calculation in this method.
            Case "TDN (%)"
                Nutrient = "TDN"
                NutrientUnits = "g"
            Case "CP (%)"
                Nutrient = "CP"
                NutrientUnits = "kg"
            Case "Monensin (mg/day)", "Monensin (ppm)"
                Nutrient = "Monensin"
                NutrientUnits = "mg"
            ' Both DCAD nutrient names contain "DCAD", and Case Else tests for that text to keep
            ' zero and negative contributions. Any new nutrient name containing that text would be
            ' treated the same way.
            Case "DCAD1 (meq/kg)"
                Nutrient = "DCAD1"
                NutrientUnits = "meq"
                ' This text is for display only; the contributions themselves come from
                ' Get_Nutrient_Contribution_Value.
                Notes = "DCAD1 = ((435 * Na) + (256 * K)) - ((282 * Cl) + (624 * S))"
            Case "DCAD2 (meq/kg)"
                Nutrient = "DCAD2"
                NutrientUnits = "meq"
                Notes = "DCAD2 = ((0.15 * 500 * Ca) + (0.15 * 823 * Mg) + (435 * Na) + (256 * K)) - ((282 * Cl) + (0.6 * 624 * S) + (0.5 * 968 * P))"
            Case "Biotin (%DM)", "Biotin (ppm)"
                Nutrient = "Biotin"
                NutrientUnits = "mg"
            Case "Niacin (%DM)"
                Nutrient = "Niacin"
                NutrientUnits = "g"
            Case "Chromium (%DM)"
                Nutrient = "Chromium"
                NutrientUnits = "g"
            Case "Choline (%DM)"
                Nutrient = "Choline"
                NutrientUnits = "g"
            ' The returned name uses "Org. " with a period where the label uses an underscore.
            ' Only the returned name is passed on to the contribution routines.
            Case "Org_Zn (%Zn)"
                Nutrient = "Org. Zn"
                NutrientUnits = "g"
            Case "Org_Se (%Se)"
                Nutrient = "Org. Se"
                NutrientUnits = "g"
            Case "Org_Co (%Co)"
                Nutrient = "Org. Co"
                NutrientUnits = "g"
            Case "Org_Mn (%Mn)"
                Nutrient = "Org. Mn"
                NutrientUnits = "g"
            Case "Org_Cu (%Cu)"
                Nutrient = "Org. Cu"
                NutrientUnits = "g"
            Case "Org_Chromium (%Chromium)"
                Nutrient = "Org. Chromium"
                NutrientUnits = "g"
            ' Each fatty acid intake label maps one to one, and the nutrient name is the label
            ' without its "(g)" suffix.
            Case "C12:0 Intake (g)"
                Nutrient = "C12:0 Intake"
                NutrientUnits = "g"
            Case "C14:0 Intake (g)"
                Nutrient = "C14:0 Intake"
                NutrientUnits = "g"
            Case "C16:0 Intake (g)"
                Nutrient = "C16:0 Intake"
                NutrientUnits = "g"
            Case "C16:1 Intake (g)"
                Nutrient = "C16:1 Intake"
                NutrientUnits = "g"
            Case "C18:0 Intake (g)"
                Nutrient = "C18:0 Intake"
                NutrientUnits = "g"
            Case "C18:1 Trans Intake (g)"
                Nutrient = "C18:1 Trans Intake"
                NutrientUnits = "g"
            Case "C18:1 Cis Intake (g)"
                Nutrient = "C18:1 Cis Intake"
                NutrientUnits = "g"
            Case "C18:2 Intake (g)"
                Nutrient = "C18:2 Intake"
                NutrientUnits = "g"
            Case "C18:3 Intake (g)"
                Nutrient = "C18:3 Intake"
                NutrientUnits = "g"
            Case "C18:4 Intake (g)"
                Nutrient = "C18:4 Intake"
                NutrientUnits = "g"
            Case "Other Lipid Intake (g)"
                Nutrient = "Other Lipid Intake"
                NutrientUnits = "g"
            Case "IntTFA Intake (g)"
                Nutrient = "IntTFA Intake"
                NutrientUnits = "g"
            Case "LCFA Intake (g)"
                Nutrient = "LCFA Intake"
                NutrientUnits = "g"
            Case "RUFAL Intake (g)"
                Nutrient = "RUFAL Intake"
                NutrientUnits = "g"
            ' Both urea labels yield g, so a caller showing "Urea (kg)" receives gram units from
            ' this method.
            Case "Urea (kg)", "Urea (g)"
                Nutrient = "Urea"
                NutrientUnits = "g"
            Case "Amprolium (mg)"
                Nutrient = "Amprolium"
                NutrientUnits = "mg"
            Case "Bambermycin (mg)"
                Nutrient = "Bambermycin"
                NutrientUnits = "mg"
            Case "Fenbendazole (mg)"
                Nutrient = "Fenbendazole"
                NutrientUnits = "mg"
            Case "MGA (mg)"
                Nutrient = "MGA"
                NutrientUnits = "mg"
            Case "Neomycin Base (mg)"
                Nutrient = "Neomycin Base"
                NutrientUnits = "mg"
            Case "Rabon (mg)"
                Nutrient = "Rabon"
                NutrientUnits = "mg"
            Case "Rumatel (mg)"
                Nutrient = "Rumatel"
                NutrientUnits = "mg"
            Case "Tylosin (mg)"
                Nutrient = "Tylosin"
                NutrientUnits = "mg"
            Case "Tilmicosin (mg)"
                Nutrient = "Tilmicosin"
                NutrientUnits = "mg"
            Case "EDDI (mg)"
                Nutrient = "EDDI"
                NutrientUnits = "mg"
            Case "Altosid (mg)"
                Nutrient = "Altosid"
                NutrientUnits = "mg"
            Case "Clarifly (mg)"
                Nutrient = "Clarifly"
                NutrientUnits = "mg"
            Case "Zilpaterol (mg)"
                Nutrient = "Zilpaterol"
                NutrientUnits = "mg"
            Case "Gosypol (mg)"
                Nutrient = "Gosypol"
                NutrientUnits = "mg"
            Case "DHA (g)"
                Nutrient = "DHA"
                NutrientUnits = "g"
            Case "EPA (g)"
                Nutrient = "EPA"
                NutrientUnits = "g"
            Case "DPA (g)"
                Nutrient = "DPA"
                NutrientUnits = "g"
            Case "Salt (%DM)"
                Nutrient = "Salt"
                NutrientUnits = "g"
            Case "Vegetable Fat (g)"
                Nutrient = "Vegetable Fat"
                NutrientUnits = "g"
            ' Inputted NEg and NEm keep Mcal. Their Nutrient is not "ME", so they go through Case
            ' Else rather than the ME branch.
            Case "Inputted NEg (Mcal)"
                Nutrient = "Inputted NEg"
                NutrientUnits = "Mcal"
            Case "Inputted NEm (Mcal)"
                Nutrient = "Inputted NEm"
                NutrientUnits = "Mcal"
            Case "Inputted TDN (g)", "Inputted TDN (%DM)"
                Nutrient = "Inputted TDN"
                NutrientUnits = "g"
            Case "Inputted RUP (g)", "Inputted RUP (%CP)", "Inputted RUP (%DM)"
                Nutrient = "Inputted RUP"
                NutrientUnits = "g"
            Case "Inputted RDP (g)", "Inputted RDP (%CP)", "Inputted RDP (%DM)"
                Nutrient = "Inputted RDP"
                NutrientUnits = "g"
            Case "Animal Protein (g)"
                Nutrient = "Animal Protein"
                NutrientUnits = "g"
            Case "RUP (%DM)", "RUP (%CP)"
                Nutrient = "RUP"
                NutrientUnits = "g"
            Case "RDP (%CP)"
                Nutrient = "RDP"
                NutrientUnits = "g"
            ' "EAA (g)" is the only label that gives "EAA". The EAA branch and the -999 marker in
            ' the last Select Case are therefore always reached together.
            Case "EAA (g)"
                Nutrient = "EAA"
                NutrientUnits = "g"
            Case "TFA (%DM)"
                Nutrient = "TFA"
                NutrientUnits = "g"
            Case "Forage uNDF-30HR"
                Nutrient = "Forage uNDF-30HR"
                NutrientUnits = "g"
            Case "Forage dNDF-30HR"
                Nutrient = "Forage dNDF-30HR"
                NutrientUnits = "g"
            Case "Aflatoxin B1 (mg)"
                Nutrient = "Aflatoxin B1"
                NutrientUnits = "mg"
            Case "Aflatoxin B2 (mg)"
                Nutrient = "Aflatoxin B2"
                NutrientUnits = "mg"
            Case "Aflatoxin G1 (mg)"
                Nutrient = "Aflatoxin G1"
                NutrientUnits = "mg"
            Case "Aflatoxin G2 (mg)"
                Nutrient = "Aflatoxin G2"
                NutrientUnits = "mg"
            Case "Vomitoxin (mg)"
                Nutrient = "Vomitoxin"
                NutrientUnits = "mg"
            Case "DON 3-Acetyl (mg)"
                Nutrient = "DON 3-Acetyl"
                NutrientUnits = "mg"
            Case "DON 15-Acetyl (mg)"
                Nutrient = "DON 15-Acetyl"
                NutrientUnits = "mg"
            Case "Zearalenone (mg)"
                Nutrient = "Zearalenone"
                NutrientUnits = "mg"
            Case "Ochratoxin (mg)"
                Nutrient = "Ochratoxin"
                NutrientUnits = "mg"
            Case "T2 (mg)"
                Nutrient = "T2"
                NutrientUnits = "mg"
            Case "Fumonisin B1 (mg)"
                Nutrient = "Fumonisin B1"
                NutrientUnits = "mg"
            Case "Fumonisin B2 (mg)"
                Nutrient = "Fumonisin B2"
                NutrientUnits = "mg"
            Case "Fumonisin B3 (mg)"
                Nutrient = "Fumonisin B3"
                NutrientUnits = "mg"
            ' Mold and, further down, Citrinin report CFU. The unit is passed back unchanged and
            ' is not used in the sums.
            Case "Mold (CFU)"
                Nutrient = "Mold"
                NutrientUnits = "CFU"
            Case "Ergot (mg)"
                Nutrient = "Ergot"
                NutrientUnits = "mg"
            Case "Slaframine (mg)"
                Nutrient = "Slaframine"
                NutrientUnits = "mg"
            Case "Patulin (mg)"
                Nutrient = "Patulin"
                NutrientUnits = "mg"
            Case "Citrinin (CFU)"
                Nutrient = "Citrinin"
                NutrientUnits = "CFU"
            ' The two Lasalocid labels give identical results from separate Case clauses, as do
            ' the Molybdenum and Chlortetracycline pairs below.
            Case "Lasalocid (mg/day)"
                Nutrient = "Lasalocid"
                NutrientUnits = "mg"
            Case "Lasalocid (ppm)"
                Nutrient = "Lasalocid"
                NutrientUnits = "mg"
            Case "Organic Fe (mg)"
                Nutrient = "Organic Fe"
                NutrientUnits = "mg"
            Case "Carotene (mg)"
                Nutrient = "Carotene"
                NutrientUnits = "mg"
            Case "Beta Carotene (mg)"
                Nutrient = "Beta Carotene"
                NutrientUnits = "mg"
            Case "Thiamine (mg)"
                Nutrient = "Thiamine"
                NutrientUnits = "mg"
            Case "Natural Vit E (IU)"
                Nutrient = "Natural Vit E"
                NutrientUnits = "IU"
            Case "RUP (g)"
                Nutrient = "RUP"
                NutrientUnits = "g"
            Case "RDP (g)"
                Nutrient = "RDP"
                NutrientUnits = "g"
            Case "Lignin (%DM)"
                Nutrient = "Lignin"
                NutrientUnits = "kg"
            Case "uNDF (%DM)"
                Nutrient = "uNDF"
                NutrientUnits = "kg"
            Case "Molybdenum (mg)"
                Nutrient = "Molybdenum"
                NutrientUnits = "mg"
            Case "Molybdenum (ppm)"
                Nutrient = "Molybdenum"
                NutrientUnits = "mg"
            Case "Chlortetracycline (mg/day)"
                Nutrient = "Chlortetracycline"
                NutrientUnits = "mg"
            Case "Chlortetracycline (ppm)"
                Nutrient = "Chlortetracycline"
                NutrientUnits = "mg"
            ' A label not matched above clears Nutrient and NutrientUnits. The empty Nutrient then
            ' sends the second Select Case to its "" branch.
            Case Else
                Nutrient = ""
                NutrientUnits = ""
        End Select

        ' This switch is on the shared name set above, so every alias of a nutrient takes the same
        ' path.
        Select Case Nutrient
            ' ME and MP are built per recipe item from concentrations and DM fed. The composite
            ' adjustment used in Case Else is not applied, so a composite is treated like any
            ' other recipe item here.
            Case "ME", "MP"
                If _Ration.Recipe.Feeds.Count > 0 Then
                    For i As Integer = 0 To _Ration.Recipe.Feeds.Count - 1
                        sTempFdID = _Ration.Recipe.FeedID(i)
                        sngNutCont = 0
                        If Nutrient = "ME" Then
                            ' The contribution is the feed's concentration times the DM fed.
                            ' Example: 2.8 times 10 gives 28.
                            sngNutCont = _Opt_ME_Conc(sTempFdID) * _Ration.DMFed(sTempFdID)
                        Else
                            ' MP counts both the feed's own MP and the bacterial MP it supports.
                            sngNutCont = ((_Opt_MP_Feed_Conc(sTempFdID)) + (_Opt_MP_Bact_Conc(sTempFdID))) * _Ration.DMFed(sTempFdID)
                        End If
                        ' Contributions below 0.01, including negative ones, are left out, so not
                        ' every recipe feed appears as a key for ME or MP.
                        If sngNutCont >= 0.01 Then NutConts.Add(sTempFdID, sngNutCont)
                    Next i
                End If
            ' The keys here are amino acid names, not feed IDs, so the caller gets ten entries
            ' describing total supply rather than a per-feed breakdown. dblFdCosts never holds
            ' these keys.
            Case "EAA"
                Dim sngNutCont_Temp As Single
                ' The order of this array pairs each name with index i of AA_Abs and
                ' Target_BCS_Loss_Rel_AA. It also matches the AA_to_MP indices 0 to 9 used by the
                ' single amino acid branches below.
                Dim AAS As String() = New String() {"MET", "LYS", "ARG", "THR", "LEU", "ILE", "VAL", "HIS", "PHE", "TRP"}
                ' The bound of 9 is tied to the ten names in AAS, so adding an amino acid means
                ' changing both.
                For i As Integer = 0 To 9
                    ' Adds the absorbed amount from the lower tract to the reserve-related amount,
                    ' for one amino acid per index.
                    sngNutCont_Temp = _GIT.LowerTract.AA_Abs(i) + _Reserves.Target_BCS_Loss_Rel_AA(i)
                    ' No cut-off is applied, so zero or negative sums are stored as they are.
                    NutConts.Add(AAS(i), sngNutCont_Temp)
                Next i
            ' MET takes two passes. The first totals the MET carried by feed MP across all feeds;
            ' the second gives each feed its share of the whole MET supply.
            Case "MET"
                ' Each Case block is its own scope, so every amino acid branch declares its own
                ' sngTempAA, starting at 0.
                Dim sngTempAA As Single = 0
                ' The loop is bounded by _Ration.Feeds.Count but indexes Recipe.FeedID, so the two
                ' counts must agree. The same applies to every amino acid branch below.
                If _Ration.Feeds.Count > 0 Then
                    For i As Integer = 0 To _Ration.Feeds.Count - 1
                        sTempFdID = _Ration.Recipe.FeedID(i)
                        ' Each term is MET concentration times feed MP concentration times DM fed.
                        ' The second pass uses the same product as its numerator, so the shares
                        ' add up to the whole supply.
                        sngTempAA += _Opt_MET_Conc(sTempFdID) * _Opt_MP_Feed_Conc(sTempFdID) * _Ration.DMFed(sTempFdID)
                    Next i
                End If
                ' The second pass runs over Recipe.Feeds, while the first ran over _Ration.Feeds.
                If _Ration.Recipe.Feeds.Count > 0 Then
                    For i As Integer = 0 To _Ration.Recipe.Feeds.Count - 1
                        sTempFdID = _Ration.Recipe.FeedID(i)
                        ' Splits the total MET supply, AA_to_MP(0) percent of _MP_Total_Supply,
                        ' across feeds in proportion to each feed's MET from feed MP. Example: a
                        ' feed gives 30 of a 120 total, AA_to_MP(0) is 2.2 and supply is 2000, so
                        ' the whole is 44 and this feed gets 11. When no feed carries MET,
                        ' sngTempAA is 0 and Single 0/0 gives NaN, which is stored without raising
                        ' an error. Unlike ME and MP, no cut-off is applied, so every recipe feed
                        ' gets a key.
                        sngNutCont = ((_Opt_MET_Conc(sTempFdID) * _Opt_MP_Feed_Conc(sTempFdID) * _Ration.DMFed(sTempFdID)) / sngTempAA) * ((_GIT.AA_to_MP(0) / 100) * _MP_Total_Supply)
                        ' Add throws ArgumentException on a repeated feed ID, although the cost
                        ' cache above would already have thrown for that repeat.
                        NutConts.Add(sTempFdID, sngNutCont)
                    Next i
                End If
            ' Same two-pass split as MET, using _Opt_LYS_Conc and AA_to_MP(1). An all-zero total
            ' again gives NaN for each feed.
            Case "LYS"
                Dim sngTempAA As Single = 0
                If _Ration.Feeds.Count > 0 Then
                    For i As Integer = 0 To _Ration.Feeds.Count - 1
                        sTempFdID = _Ration.Recipe.FeedID(i)
                        sngTempAA += _Opt_LYS_Conc(sTempFdID) * _Opt_MP_Feed_Conc(sTempFdID) * _Ration.DMFed(sTempFdID)
                    Next i
                End If
                If _Ration.Recipe.Feeds.Count > 0 Then
                    For i As Integer = 0 To _Ration.Recipe.Feeds.Count - 1
                        sTempFdID = _Ration.Recipe.FeedID(i)
                        sngNutCont = ((_Opt_LYS_Conc(sTempFdID) * _Opt_MP_Feed_Conc(sTempFdID) * _Ration.DMFed(sTempFdID)) / sngTempAA) * ((_GIT.AA_to_MP(1) / 100) * _MP_Total_Supply)
                        NutConts.Add(sTempFdID, sngNutCont)
                    Next i
                End If
            ' Same two-pass split as MET, using _Opt_ARG_Conc and AA_to_MP(2).
            Case "ARG"
                Dim sngTempAA As Single = 0
                If _Ration.Feeds.Count > 0 Then
                    For i As Integer = 0 To _Ration.Feeds.Count - 1
                        sTempFdID = _Ration.Recipe.FeedID(i)
                        sngTempAA += _Opt_ARG_Conc(sTempFdID) * _Opt_MP_Feed_Conc(sTempFdID) * _Ration.DMFed(sTempFdID)
                    Next i
                End If
                If _Ration.Recipe.Feeds.Count > 0 Then
                    For i As Integer = 0 To _Ration.Recipe.Feeds.Count - 1
                        sTempFdID = _Ration.Recipe.FeedID(i)
                        sngNutCont = ((_Opt_ARG_Conc(sTempFdID) * _Opt_MP_Feed_Conc(sTempFdID) * _Ration.DMFed(sTempFdID)) / sngTempAA) * ((_GIT.AA_to_MP(2) / 100) * _MP_Total_Supply)
                        NutConts.Add(sTempFdID, sngNutCont)
                    Next i
                End If
            ' Same two-pass split as MET, using _Opt_THR_Conc and AA_to_MP(3).
            Case "THR"
                Dim sngTempAA As Single = 0
                If _Ration.Feeds.Count > 0 Then
                    For i As Integer = 0 To _Ration.Feeds.Count - 1
                        sTempFdID = _Ration.Recipe.FeedID(i)
                        sngTempAA += _Opt_THR_Conc(sTempFdID) * _Opt_MP_Feed_Conc(sTempFdID) * _Ration.DMFed(sTempFdID)
                    Next i
                End If
                If _Ration.Recipe.Feeds.Count > 0 Then
                    For i As Integer = 0 To _Ration.Recipe.Feeds.Count - 1
                        sTempFdID = _Ration.Recipe.FeedID(i)
                        sngNutCont = ((_Opt_THR_Conc(sTempFdID) * _Opt_MP_Feed_Conc(sTempFdID) * _Ration.DMFed(sTempFdID)) / sngTempAA) * ((_GIT.AA_to_MP(3) / 100) * _MP_Total_Supply)
                        NutConts.Add(sTempFdID, sngNutCont)
                    Next i
                End If
            ' Same two-pass split as MET, using _Opt_LEU_Conc and AA_to_MP(4).
            Case "LEU"
                Dim sngTempAA As Single = 0
                If _Ration.Feeds.Count > 0 Then
                    For i As Integer = 0 To _Ration.Feeds.Count - 1
                        sTempFdID = _Ration.Recipe.FeedID(i)
                        sngTempAA += _Opt_LEU_Conc(sTempFdID) * _Opt_MP_Feed_Conc(sTempFdID) * _Ration.DMFed(sTempFdID)
                    Next i
                End If
                If _Ration.Recipe.Feeds.Count > 0 Then
                    For i As Integer = 0 To _Ration.Recipe.Feeds.Count - 1
                        sTempFdID = _Ration.Recipe.FeedID(i)
                        sngNutCont = ((_Opt_LEU_Conc(sTempFdID) * _Opt_MP_Feed_Conc(sTempFdID) * _Ration.DMFed(sTempFdID)) / sngTempAA) * ((_GIT.AA_to_MP(4) / 100) * _MP_Total_Supply)
                        NutConts.Add(sTempFdID, sngNutCont)
                    Next i
                End If
            ' Same two-pass split as MET, using _Opt_ILE_Conc and AA_to_MP(5).
            Case "ILE"
                Dim sngTempAA As Single = 0
                If _Ration.Feeds.Count > 0 Then
                    For i As Integer = 0 To _Ration.Feeds.Count - 1
                        sTempFdID = _Ration.Recipe.FeedID(i)
                        sngTempAA += _Opt_ILE_Conc(sTempFdID) * _Opt_MP_Feed_Conc(sTempFdID) * _Ration.DMFed(sTempFdID)
                    Next i
                End If
                If _Ration.Recipe.Feeds.Count > 0 Then
                    For i As Integer = 0 To _Ration.Recipe.Feeds.Count - 1
                        sTempFdID = _Ration.Recipe.FeedID(i)
                        sngNutCont = ((_Opt_ILE_Conc(sTempFdID) * _Opt_MP_Feed_Conc(sTempFdID) * _Ration.DMFed(sTempFdID)) / sngTempAA) * ((_GIT.AA_to_MP(5) / 100) * _MP_Total_Supply)
                        NutConts.Add(sTempFdID, sngNutCont)
                    Next i
                End If
            ' Same two-pass split as MET, using _Opt_VAL_Conc and AA_to_MP(6).
            Case "VAL"
                Dim sngTempAA As Single = 0
                If _Ration.Feeds.Count > 0 Then
                    For i As Integer = 0 To _Ration.Feeds.Count - 1
                        sTempFdID = _Ration.Recipe.FeedID(i)
                        sngTempAA += _Opt_VAL_Conc(sTempFdID) * _Opt_MP_Feed_Conc(sTempFdID) * _Ration.DMFed(sTempFdID)
                    Next i
                End If
                If _Ration.Recipe.Feeds.Count > 0 Then
                    For i As Integer = 0 To _Ration.Recipe.Feeds.Count - 1
                        sTempFdID = _Ration.Recipe.FeedID(i)
                        sngNutCont = ((_Opt_VAL_Conc(sTempFdID) * _Opt_MP_Feed_Conc(sTempFdID) * _Ration.DMFed(sTempFdID)) / sngTempAA) * ((_GIT.AA_to_MP(6) / 100) * _MP_Total_Supply)
                        NutConts.Add(sTempFdID, sngNutCont)
                    Next i
                End If
            ' Same two-pass split as MET, using _Opt_HIS_Conc and AA_to_MP(7).
            Case "HIS"
                Dim sngTempAA As Single = 0
                If _Ration.Feeds.Count > 0 Then
                    For i As Integer = 0 To _Ration.Feeds.Count - 1
                        sTempFdID = _Ration.Recipe.FeedID(i)
                        sngTempAA += _Opt_HIS_Conc(sTempFdID) * _Opt_MP_Feed_Conc(sTempFdID) * _Ration.DMFed(sTempFdID)
                    Next i
                End If
                If _Ration.Recipe.Feeds.Count > 0 Then
                    For i As Integer = 0 To _Ration.Recipe.Feeds.Count - 1
                        sTempFdID = _Ration.Recipe.FeedID(i)
                        sngNutCont = ((_Opt_HIS_Conc(sTempFdID) * _Opt_MP_Feed_Conc(sTempFdID) * _Ration.DMFed(sTempFdID)) / sngTempAA) * ((_GIT.AA_to_MP(7) / 100) * _MP_Total_Supply)
                        NutConts.Add(sTempFdID, sngNutCont)
                    Next i
                End If
            ' Same two-pass split as MET, using _Opt_PHE_Conc and AA_to_MP(8).
            Case "PHE"
                Dim sngTempAA As Single = 0
                If _Ration.Feeds.Count > 0 Then
                    For i As Integer = 0 To _Ration.Feeds.Count - 1
                        sTempFdID = _Ration.Recipe.FeedID(i)
                        sngTempAA += _Opt_PHE_Conc(sTempFdID) * _Opt_MP_Feed_Conc(sTempFdID) * _Ration.DMFed(sTempFdID)
                    Next i
                End If
                If _Ration.Recipe.Feeds.Count > 0 Then
                    For i As Integer = 0 To _Ration.Recipe.Feeds.Count - 1
                        sTempFdID = _Ration.Recipe.FeedID(i)
                        sngNutCont = ((_Opt_PHE_Conc(sTempFdID) * _Opt_MP_Feed_Conc(sTempFdID) * _Ration.DMFed(sTempFdID)) / sngTempAA) * ((_GIT.AA_to_MP(8) / 100) * _MP_Total_Supply)
                        NutConts.Add(sTempFdID, sngNutCont)
                    Next i
                End If
            ' Same two-pass split as MET, using _Opt_TRP_Conc and AA_to_MP(9).
            Case "TRP"
                Dim sngTempAA As Single = 0
                If _Ration.Feeds.Count > 0 Then
                    For i As Integer = 0 To _Ration.Feeds.Count - 1
                        sTempFdID = _Ration.Recipe.FeedID(i)
                        sngTempAA += _Opt_TRP_Conc(sTempFdID) * _Opt_MP_Feed_Conc(sTempFdID) * _Ration.DMFed(sTempFdID)
                    Next i
                End If
                If _Ration.Recipe.Feeds.Count > 0 Then
                    For i As Integer = 0 To _Ration.Recipe.Feeds.Count - 1
                        sTempFdID = _Ration.Recipe.FeedID(i)
                        sngNutCont = ((_Opt_TRP_Conc(sTempFdID) * _Opt_MP_Feed_Conc(sTempFdID) * _Ration.DMFed(sTempFdID)) / sngTempAA) * ((_GIT.AA_to_MP(9) / 100) * _MP_Total_Supply)
                        NutConts.Add(sTempFdID, sngNutCont)
                    Next i
                End If
            ' An unmatched label ends here. NutConts is Nothing, CostPerNut is empty, Nutrient and
            ' NutrientUnits are empty strings and Notes is untouched, so callers must test
            ' NutConts for Nothing before using it.
            Case ""
                NutConts = Nothing
                Exit Sub
            ' Every other nutrient, including both cost outputs, is handled here. Cost outputs
            ' store each feed's cost. Other nutrients split each plain feed's figure by its direct
            ' share of DM, and composites get their own figure.
            Case Else
                ' Composites are gathered first so that each plain feed can be checked against all
                ' of them in the loop below.
                Dim lstCompFeeds As New List(Of clsComposite)
                ' lstCompFeedIDs runs parallel to lstCompFeeds, so entry idx of each refers to the
                ' same composite. The perDM lookup below relies on this.
                Dim lstCompFeedIDs As New List(Of String)
                If _Ration.Recipe.Feeds.Count > 0 Then
                    For i As Integer = 0 To _Ration.Recipe.Feeds.Count - 1
                        sTempFdID = _Ration.Recipe.FeedID(i)
                        If TypeOf _Ration.Recipe(sTempFdID) Is clsComposite Then
                            ' The stored object is built by the clsComposite constructor from the
                            ' recipe item. It is this object that
                            ' Get_Percent_Contribution_Of_Feed_In_Comp inspects later.
                            lstCompFeeds.Add(New clsComposite(DirectCast(_Ration.Recipe(sTempFdID), clsComposite)))
                            lstCompFeedIDs.Add(sTempFdID)
                        End If
                    Next i
                End If
                ' The water block sits inside this guard, so an empty recipe yields no water entry
                ' even when a water source is switched on.
                If _Ration.Recipe.Feeds.Count > 0 Then
                    For i As Integer = 0 To _Ration.Recipe.Feeds.Count - 1
                        sTempFdID = _Ration.Recipe.FeedID(i)
                        ' Cost/hd keeps only feeds with a positive cost. Zero-cost feeds get no
                        ' key.
                        If Nutrient = "Cost/hd" Then
                            ' For Cost/hd the stored value is the feed's cost itself. In the final
                            ' loop these keys get -999 rather than a ratio.
                            sngTempCostPerTon = _Ration.Cost(sTempFdID)
                            If sngTempCostPerTon > 0 Then
                                NutConts.Add(sTempFdID, sngTempCostPerTon)
                            End If
                        ElseIf Nutrient = "Purchased Cost/hd" Then
                            Dim bFeedPurchased As Boolean
                            ' This looks the item up by index, not by ID. Anything that is not
                            ' clsFeed is cast to clsComposite, so every recipe item must be one of
                            ' the two or DirectCast throws InvalidCastException.
                            If TypeOf _Ration.Recipe(i) Is clsFeed Then
                                bFeedPurchased = DirectCast(_Ration.Recipe(i), clsFeed).Purchased
                            Else
                                bFeedPurchased = DirectCast(_Ration.Recipe(i), clsComposite).Purchased
                            End If

                            ' Non-purchased items are left out entirely, not stored as 0.
                            If bFeedPurchased Then
                                ' A purchased item is stored with its cost, kept only when
                                ' positive, exactly as in the Cost/hd branch.
                                sngTempCostPerTon = _Ration.Cost(sTempFdID)
                                If sngTempCostPerTon > 0 Then
                                    NutConts.Add(sTempFdID, sngTempCostPerTon)
                                End If
                            End If
                        ElseIf TypeOf _Ration.Recipe(sTempFdID) Is clsFeed Then
                            ' For a plain feed the figure comes from
                            ' Get_Nutrient_Contribution_Value and may be NaN. The composite share
                            ' computed below scales it down.
                            Dim sngNutContFeed As Single = Get_Nutrient_Contribution_Value(Nutrient, sTempFdID)
                            ' perDM is the feed's own share of ration DM, read by ID, and forms
                            ' the numerator of the scaling ratio below.
                            Dim sngFeedConc As Single = _Ration.Recipe.perDM(sTempFdID)

                            Dim sngTotalCompConc As Single = 0
                            Dim sngFdNutContAfterComp As Single

                            ' A NaN contribution leaves the feed out of NutConts entirely, so it
                            ' gets neither a contribution nor a cost-per-nutrient entry.
                            If Not Single.IsNaN(sngNutContFeed) Then
                                If lstCompFeeds.Count > 0 Then
                                    For idx As Integer = 0 To lstCompFeeds.Count - 1
                                        ' The percentage is converted to a fraction so it can
                                        ' multiply a DM share.
                                        Dim sngCompitionAdjustor As Single = Get_Percent_Contribution_Of_Feed_In_Comp(lstCompFeeds(idx), sTempFdID) / 100.0!
                                        ' Sums, over all composites, each composite's perDM times
                                        ' the fraction of this feed inside it. Example: one
                                        ' composite at 30 perDM holding 50% of this feed adds 15.
                                        sngTotalCompConc += _Ration.Recipe.perDM(lstCompFeedIDs(idx)) * sngCompitionAdjustor
                                    Next idx
                                End If

                                ' Only a feed that appears inside some composite is scaled.
                                ' Example: sngFeedConc of 20, sngTotalCompConc of 15 and a
                                ' contribution of 100 give 100 * 20 / 35, about 57.1, so the feed
                                ' keeps only the part matching its direct share of DM.
                                If sngTotalCompConc > 0 Then
                                    '                   % of ration dm consisting         * % of feed that appears inside composites 
                                    sngFdNutContAfterComp = sngNutContFeed * (sngFeedConc / (sngFeedConc + sngTotalCompConc))
                                Else
                                    ' With no composite containing the feed, the total stays 0 and
                                    ' the contribution is kept unchanged.
                                    sngFdNutContAfterComp = sngNutContFeed
                                End If

                                ' DCAD is a cation minus anion balance, so a feed's contribution
                                ' can be zero or negative and is still kept. Every other nutrient
                                ' keeps positive values only.
                                If Nutrient.Contains("DCAD") Then
                                    NutConts.Add(sTempFdID, sngFdNutContAfterComp)
                                Else
                                    If sngFdNutContAfterComp > 0 Then
                                        NutConts.Add(sTempFdID, sngFdNutContAfterComp)
                                    End If
                                End If
                            End If
                        Else
                            ' Any recipe item that is not a clsFeed is treated as a composite
                            ' here, and DirectCast throws InvalidCastException for any other type.
                            Dim tempComp As New clsComposite(DirectCast(_Ration.Recipe(sTempFdID), clsComposite))

                            Dim sngCompNutCont As Single
                            ' The composite's contribution is computed by its own routine from its
                            ' share of ration DM. This line takes perDM by index, while the
                            ' plain-feed branch takes it by ID.
                            sngCompNutCont = Get_Composite_Nutrient_Contribution(Nutrient, tempComp, _Ration.Recipe.perDM(i), Nothing, Nothing, Nothing, Nothing)
                            ' NaN results are dropped, and the same DCAD and positive-value rules
                            ' used for plain feeds apply.
                            If Not Single.IsNaN(sngCompNutCont) Then
                                If Nutrient.Contains("DCAD") Then
                                    NutConts.Add(sTempFdID, sngCompNutCont)
                                Else
                                    If sngCompNutCont > 0 Then NutConts.Add(sTempFdID, sngCompNutCont)
                                End If
                            End If
                        End If
                    Next i

                    'add water
                    If Not IsNothing(_WaterSource) Then
                        ' Water is added only when a source exists and is switched on, and only
                        ' for the ten minerals listed. Its key is the source name, so it must not
                        ' equal any feed ID or Dictionary.Add throws. It has no entry in
                        ' dblFdCosts, so its cost per nutrient is 0.
                        If _Use_WaterSource Then

                            ' This matches on Nutrient, so any alias that maps to one of these ten
                            ' minerals also gets the water entry. Other nutrients add nothing.
                            Select Case Nutrient
                                Case "Cl"
                                    ' _GIT supplies the water amount for the mineral. No composite
                                    ' scaling or positive filter applies, so a 0 or negative value
                                    ' is stored as it is.
                                    NutConts.Add(_WaterSource.Name, _GIT.WaterSource_Cl)
                                Case "S"
                                    NutConts.Add(_WaterSource.Name, _GIT.WaterSource_S)
                                Case "Ca"
                                    NutConts.Add(_WaterSource.Name, _GIT.WaterSource_Ca)
                                Case "Mg"
                                    NutConts.Add(_WaterSource.Name, _GIT.WaterSource_Mg)
                                Case "Na"
                                    NutConts.Add(_WaterSource.Name, _GIT.WaterSource_Na)
                                Case "K"
                                    NutConts.Add(_WaterSource.Name, _GIT.WaterSource_K)
                                Case "Fe"
                                    NutConts.Add(_WaterSource.Name, _GIT.WaterSource_Fe)
                                Case "Zn"
                                    NutConts.Add(_WaterSource.Name, _GIT.WaterSource_Zn)
                                Case "Cu"
                                    NutConts.Add(_WaterSource.Name, _GIT.WaterSource_Cu)
                                Case "Mn"
                                    NutConts.Add(_WaterSource.Name, _GIT.WaterSource_Mn)
                            End Select
                        End If
                    End If
                End If
        End Select

        ' Holds the cost per unit for one key before it is added to CostPerNut.
        Dim sngTempNutCont As Single

        ' This switch is on Output, not Nutrient. Cost outputs and the per-amino-acid EAA list get
        ' -999 as a marker instead of a ratio, because dividing a cost by itself or by an amino
        ' acid amount has no meaning here.
        Select Case Output
            ' For these outputs the NutConts values are costs or amino acid totals, not nutrient
            ' amounts, so every key gets -999 in CostPerNut.
            Case "Cost", "PurchasedCost", "EAA (g)"
                For Each kvpNutCont As KeyValuePair(Of String, Single) In NutConts
                    CostPerNut.Add(kvpNutCont.Key, -999)
                Next
            Case Else
                ' Every NutConts key, water included, gets a CostPerNut entry, so both
                ' dictionaries end with the same key set.
                For Each kvpNutCont As KeyValuePair(Of String, Single) In NutConts
                    sTempFdID = kvpNutCont.Key
                    ' Cost per unit of nutrient is the feed's cost divided by its contribution.
                    ' Example: 0.50 over 25 g gives 0.02 per g. Keys with no cost, such as water,
                    ' or with no positive contribution get 0, which also avoids dividing by zero.
                    If NutConts(sTempFdID) > 0 AndAlso dblFdCosts.ContainsKey(sTempFdID) Then
                        ' A NaN contribution fails the > 0 test, so an amino acid feed with a NaN
                        ' share gets a cost per nutrient of 0.
                        sngTempNutCont = dblFdCosts(sTempFdID) / NutConts(sTempFdID)
                    Else
                        sngTempNutCont = 0
                    End If
                    CostPerNut.Add(sTempFdID, sngTempNutCont)
                Next
        End Select

    End Sub

End Class

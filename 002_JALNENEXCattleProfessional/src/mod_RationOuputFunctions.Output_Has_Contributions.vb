' Decides whether a ration output, given only by its display label, is in a fixed set of labels,
' returning True for members and False for everything else. The whole decision rests on one string
' comparison against a hard-coded list, with no state, lookups or side effects, so calls may
' happen in any order and as often as needed. Supporting a new output label means adding its exact
' text to the list of cases.
Partial Module mod_RationOuputFunctions

    ''' <summary>
    ''' The label must be spelled exactly as it appears in the case list, including spaces,
    ''' parentheses, percent signs, units and capitals. There is no trimming or normalising first,
    ''' so "Ca (g) " with a trailing space does not match. Nothing compares equal to an empty string
    ''' in Visual Basic, and no listed label is empty, so Nothing or "" returns False.
    ''' </summary>
    Public Function Output_Has_Contributions(ByVal Output As String) As Boolean
        ' Select Case compares strings under the project's Option Compare setting. With the
        ' default binary mode the match is case-sensitive, so "Ca (g)" returns True but "ca (g)"
        ' falls through to the Else branch and returns False.
        Select Case Output
            ' The labels are one comma-separated case clause, and matching any single entry is
            ' enough. Several entries differ only slightly and are separate strings, for example
            ' "Forage NDF (%DM)" versus "ForageNDF (%NDF)", "VAL (g)" versus "Val (g)", and
            ' "NEl_3X Conc" (no period) versus "ME Conc." (with period). Both capitalisations of
            ' the valine gram label are listed, so either spelling returns True even under
            ' case-sensitive comparison. Removing or changing the spelling of one entry changes
            ' the result only for that exact text. The list spans costs, energy, protein, amino
            ' acids, minerals, vitamins, fatty-acid intakes, additives and mycotoxins, and each
            ' unit form of a nutrient, such as %Rqd, %DM and g, is its own entry.
            Case "Cost", "PurchasedCost" _
                , "ForageNDF (%BW)", "Forage (%DM)", "ForageNDF (%NDF)" _
                    , "ME", "ME Conc.", "NEl Conc.", "NEg Conc.", "NEm Conc.", "NEl_3X", "NEl_3X Conc", "ME (%Rqd)" _
                    , "MP", "MP Supply (g)", "MP (%Rqd)", "NFC", "peNDF", "NDF (%DM)", "ADF (%DM)" _
                        , "Lactic", "Sugar", "Starch", "Sol. Fiber", "CHO-C", "Ferm. CHO", "Ferm. CHO (%DM)", "Ferm. Fiber (%DM)" _
                        , "Ferm. Starch (%DM)", "Ferm. Starch (%Starch)", "Ferm. Sugar (%DM)", "Ferm. Sol. Fiber (%DM)", "EE", "LCFA", "Total UNSAT" _
                            , "MET (%Rqd)", "MET (%MP)", "MET (g)", "LYS (%Rqd)", "LYS (%MP)", "LYS (g)", "ARG (%Rqd)", "ARG (%MP)", "ARG (g)" _
                                , "THR (%Rqd)", "THR (%MP)", "THR (g)", "LEU (%Rqd)", "LEU (%MP)", "LEU (g)", "ILE (%Rqd)", "ILE (%MP)" _
                                    , "ILE (g)", "VAL (%Rqd)", "VAL (%MP)", "VAL (g)", "Val (g)", "HIS (%Rqd)", "HIS (%MP)", "HIS (g)" _
                                        , "PHE (%Rqd)", "PHE (%MP)", "PHE (g)", "TRP (%Rqd)", "TRP (%MP)", "TRP (g)" _
                                            , "Ca (%Rqd)", "Ca (%DM)", "Ca (g)", "P (%Rqd)", "P (%DM)", "P (g)" _
                                                , "K (%Rqd)", "K (%DM)", "K (g)", "Mg (%Rqd)", "Mg (%DM)", "Mg (g)" _
                                                    , "S (%Rqd)", "S (%DM)", "S (g)", "Na (%Rqd)", "Na (%DM)", "Na (g)" _
                                                        , "Cl (%Rqd)", "Cl (%DM)", "Cl (g)", "Fe (%Rqd)", "Fe (ppm)", "Fe (mg)" _
                                                            , "Zn (%Rqd)", "Zn (ppm)", "Zn (mg)", "Co (%Rqd)", "Co (ppm)", "Co (mg)" _
                                                                , "I (%Rqd)", "I (ppm)", "I (mg)", "Mn (%Rqd)", "Mn (ppm)", "Mn (mg)" _
                                                                    , "Se (%Rqd)", "Se (ppm)", "Se (mg)", "Cu (%Rqd)", "Cu (ppm)", "Cu (mg)" _
                                                                        , "Vit-A (%Rqd)", "Vit-A", "Vit-A (KIU)", "Vit-D (%Rqd)", "Vit-D", "Vit-D (KIU)", "Vit-E (%Rqd)", "Vit-E", "Vit-E (IU)" _
                                                                            , "RDP (%DM)", "SP", "Ash", "TDN (%)", "CP (%)", "Monensin (mg/day)", "Monensin (ppm)" _
                                                                                , "DCAD1 (meq/kg)", "DCAD2 (meq/kg)", "Biotin (ppm)", "Niacin (%DM)", "Chromium (ppm)", "Choline (ppm)" _
                                                                                    , "Org_Zn (%Zn)", "Org_Se (%Se)", "Org_Co (%Co)", "Org_Mn (%Mn)", "Org_Cu (%Cu)", "Org_Chromium (%Chromium)" _
                                                                                        , "C16:0 Intake (g)", "C18:2 Intake (g)", "C18:3 Intake (g)", "RUFAL Intake (g)", "Urea (g)", "Urea (kg)" _
                                                                                            , "Forage NDF (%DM)", "Salt (%DM)", "Vegetable Fat (g)", "Inputted NEg (Mcal)", "Inputted NEg (Mcal/kg)" _
                                                                                                , "Inputted NEm (Mcal)", "Inputted TDN (g)", "Inputted TDN (%DM)" _
                                                                                                    , "Inputted RUP (g)", "Inputted RDP (g)" _
                                                                                                        , "Inputted RUP (%CP)", "Inputted RUP (%DM)", "Inputted RDP (%CP)", "Inputted RDP (%DM)" _
                                                                                                            , "Animal Protein (g)", "DHA (g)", "EPA (g)", "DPA (g)", "RUP (%DM)", "RUP (%CP)", "RDP (%CP)", "EAA (g)" _
                                                                                                                , "aNDFom", "TFA (%DM)", "Forage uNDF-30HR", "Forage dNDF-30HR", "Forage", "Aflatoxin B1 (mg)", "Aflatoxin B2 (mg)", "Aflatoxin G1 (mg)" _
                                                                                                                    , "Aflatoxin G2 (mg)", "Vomitoxin (mg)" _
                                                                                                                        , "DON 3-Acetyl (mg)", "DON 15-Acetyl (mg)", "Zearalenone (mg)", "Ochratoxin (mg)" _
                                                                                                                            , "T2 (mg)", "Fumonisin B1 (mg)" _
                                                                                                                                , "Fumonisin B2 (mg)", "Fumonisin B3 (mg)", "Mold (CFU)", "Ergot (mg)", "Slaframine (mg)" _
                                                                                                                                    , "Patulin (mg)", "Citrinin (CFU)", "Lasalocid (mg/day)" _
                                                                                                                                        , "Lasalocid (ppm)", "Organic Fe (mg)", "Carotene (mg)", "Beta Carotene (mg)", "Thiamine (mg)" _
                                                                                                                                            , "Amprolium (mg)", "Bambermycin (mg)", "Fenbendazole (mg)", "MGA (mg)", "Neomycin Base (mg)" _
                                                                                                                                                , "Rabon (mg)", "Rumatel (mg)", "Tylosin (mg)", "Tilmicosin (mg)", "EDDI (mg)", "Altosid (mg)", "Clarifly (mg)" _
                                                                                                                                                    , "Zilpaterol (mg)", "Natural Vit E (IU)", "Gosypol (mg)", "RUP (g)", "RDP (g)", "Lignin (%DM)", "uNDF (%DM)" _
                                                                                                                                                        , "Molybdenum (mg)", "Molybdenum (ppm)", "Chlortetracycline (mg/day)", "Chlortetracycline (ppm)" _
                                                                                                                                                            , "C12:0 Intake (g)", "C14:0 Intake (g)", "C16:1 Intake (g)", "C18:0 Intake (g)", "C18:1 Trans Intake (g)", "C18:1 Cis Intake (g)", "C18:4 Intake (g)", "Other Lipid Intake (g)", "IntTFA Intake (g)", "LCFA Intake (g)"
                ' The result is set by assigning to the function name rather than by Return.
                ' Execution then leaves the Select block and reaches End Function with this value
                ' in place.
                Output_Has_Contributions = True
            ' Every label not spelled exactly as one of the entries above lands here. That
            ' includes new outputs that have not been added to the list, near-miss spellings,
            ' different casing under binary comparison, and empty or Nothing input.
            Case Else
                ' False is an explicit default here, so an unrecognised label never leaves the
                ' result unset.
                Output_Has_Contributions = False
        End Select
    End Function

End Module

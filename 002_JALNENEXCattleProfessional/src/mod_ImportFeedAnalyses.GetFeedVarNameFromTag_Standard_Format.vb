' Converts a feed-analysis tag into the labelled variable name the rest of the import code works
' with, usually the nutrient plus its unit basis, such as "(%DM)", "(%CP)", "(ppm)" or "(%TFA)".
' The function keeps no state and reads nothing else in the module, so callers can use it in any
' order and as often as they like. Several tags resolve to one shared label, so the label alone
' does not tell you which tag produced it, and any tag not listed is passed back unchanged.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb


Partial Module mod_ImportFeedAnalyses
    'Made into more versatile function since other functions use this repetitively.
    Public Function GetFeedVarNameFromTag_Standard_Format(ByVal Tag As String) As String
        'Make sure not to include any special characters here
        Select Case Tag
            Case "DM" : GetFeedVarNameFromTag_Standard_Format = "DM (%)"
            Case "Propionic" : GetFeedVarNameFromTag_Standard_Format = "Propionic (%DM)"
            Case "SP_CP" : GetFeedVarNameFromTag_Standard_Format = "SP (%CP)"
            ' Both fat tags give the same Ether Extract label, so if a source supplies both, they
            ' land on one variable.
            Case "Fat_EE", "Fat_AH" : GetFeedVarNameFromTag_Standard_Format = "Ether Extract (%DM)"
            Case "ADF" : GetFeedVarNameFromTag_Standard_Format = "ADF (%DM)"
            ' "NDF_OM" and plain "NDF" are not told apart here; both become the single NDF (%DM)
            ' label.
            Case "NDF_OM", "NDF" : GetFeedVarNameFromTag_Standard_Format = "NDF (%DM)"
            Case "Lignin_NDF" : GetFeedVarNameFromTag_Standard_Format = "Lignin (%NDF)"
            Case "VitA_KIU_kg" : GetFeedVarNameFromTag_Standard_Format = "Vit-A (KIU/kg)"
            Case "VitD_KIU_kg" : GetFeedVarNameFromTag_Standard_Format = "Vit-D (KIU/kg)"
            Case "VitE_IU_kg" : GetFeedVarNameFromTag_Standard_Format = "Vit-E (IU/kg)"
            ' Rate tags go to the carbohydrate-pool labels rather than their nutrient names: the
            ' NDF rate becomes the CHO-B3 kd in %/hr, and Starchkd below becomes CHO-B1.
            Case "NDFkd" : GetFeedVarNameFromTag_Standard_Format = "CHO-B3 kd (%/hr)"
            Case "ADICP_CP" : GetFeedVarNameFromTag_Standard_Format = "ADIP (%CP)"
            Case "NDICP_CP" : GetFeedVarNameFromTag_Standard_Format = "NDIP (%CP)"
            Case "peNDF_NDF" : GetFeedVarNameFromTag_Standard_Format = "peNDF (%NDF)"
            Case "Starchkd" : GetFeedVarNameFromTag_Standard_Format = "CHO-B1 kd (%/hr)"
            ' These two sugar tags sit in separate cases but return the same string, so they
            ' behave exactly like one combined case.
            Case "Sugar_ESC" : GetFeedVarNameFromTag_Standard_Format = "Sugar (%DM)"
            Case "Sugar_WSC" : GetFeedVarNameFromTag_Standard_Format = "Sugar (%DM)"
            Case "Starch" : GetFeedVarNameFromTag_Standard_Format = "Starch (%DM)"
            Case "Ash" : GetFeedVarNameFromTag_Standard_Format = "Ash (%DM)"
            Case "Ca" : GetFeedVarNameFromTag_Standard_Format = "Ca (%DM)"
            Case "P" : GetFeedVarNameFromTag_Standard_Format = "P (%DM)"
            Case "Mg" : GetFeedVarNameFromTag_Standard_Format = "Mg (%DM)"
            Case "K" : GetFeedVarNameFromTag_Standard_Format = "K (%DM)"
            Case "S" : GetFeedVarNameFromTag_Standard_Format = "S (%DM)"
            Case "Na" : GetFeedVarNameFromTag_Standard_Format = "Na (%DM)"
            Case "Cl" : GetFeedVarNameFromTag_Standard_Format = "Cl (%DM)"
            ' The unit changes here: the macro-minerals above are labelled as %DM, while the trace
            ' minerals from Fe down to Co are labelled as ppm.
            Case "Fe" : GetFeedVarNameFromTag_Standard_Format = "Fe (ppm)"
            Case "Zn" : GetFeedVarNameFromTag_Standard_Format = "Zn (ppm)"
            Case "Cu" : GetFeedVarNameFromTag_Standard_Format = "Cu (ppm)"
            Case "Mn" : GetFeedVarNameFromTag_Standard_Format = "Mn (ppm)"
            Case "Se" : GetFeedVarNameFromTag_Standard_Format = "Se (ppm)"
            Case "Co" : GetFeedVarNameFromTag_Standard_Format = "Co (ppm)"
            ' Amino acid tags keep their %CP basis, but the three-letter code is upper-cased in
            ' the result, for example "Lys_CP" becomes "LYS (%CP)".
            Case "Met_CP" : GetFeedVarNameFromTag_Standard_Format = "MET (%CP)"
            Case "Lys_CP" : GetFeedVarNameFromTag_Standard_Format = "LYS (%CP)"
            Case "Arg_CP" : GetFeedVarNameFromTag_Standard_Format = "ARG (%CP)"
            Case "Thr_CP" : GetFeedVarNameFromTag_Standard_Format = "THR (%CP)"
            Case "Leu_CP" : GetFeedVarNameFromTag_Standard_Format = "LEU (%CP)"
            Case "Ile_CP" : GetFeedVarNameFromTag_Standard_Format = "ILE (%CP)"
            Case "Val_CP" : GetFeedVarNameFromTag_Standard_Format = "VAL (%CP)"
            Case "His_CP" : GetFeedVarNameFromTag_Standard_Format = "HIS (%CP)"
            Case "Phe_CP" : GetFeedVarNameFromTag_Standard_Format = "PHE (%CP)"
            Case "Trp_CP" : GetFeedVarNameFromTag_Standard_Format = "TRP (%CP)"
            ' The fatty acid labels split the tag's digits into chain length and double-bond
            ' count, so "C181_TFA" gives "C18:1 (%TFA)" and "C120_TFA" gives "C12:0 (%TFA)".
            Case "C120_TFA" : GetFeedVarNameFromTag_Standard_Format = "C12:0 (%TFA)"
            Case "C140_TFA" : GetFeedVarNameFromTag_Standard_Format = "C14:0 (%TFA)"
            Case "C160_TFA" : GetFeedVarNameFromTag_Standard_Format = "C16:0 (%TFA)"
            Case "C161_TFA" : GetFeedVarNameFromTag_Standard_Format = "C16:1 (%TFA)"
            Case "C180_TFA" : GetFeedVarNameFromTag_Standard_Format = "C18:0 (%TFA)"
            Case "C181_TFA" : GetFeedVarNameFromTag_Standard_Format = "C18:1 (%TFA)"
            Case "C182_TFA" : GetFeedVarNameFromTag_Standard_Format = "C18:2 (%TFA)"
            Case "C183_TFA" : GetFeedVarNameFromTag_Standard_Format = "C18:3 (%TFA)"
            Case "C184_TFA" : GetFeedVarNameFromTag_Standard_Format = "C18:4 (%TFA)"
            Case "OtherFA_TFA" : GetFeedVarNameFromTag_Standard_Format = "Other Lipid (%TFA)"
            ' Unlike the NEg and NEm tags further down, this energy tag maps to a label with no
            ' unit and no "Inputted" prefix.
            Case "Mcal_Nel" : GetFeedVarNameFromTag_Standard_Format = "NEl_3X"
            ' The 2 mm and 4 mm variants of each starch digestibility time point collapse into one
            ' label, so the grind size is lost after mapping.
            Case "rSTRD_IV_2hr_2mm", "rSTRD_IV_2hr_4mm" : GetFeedVarNameFromTag_Standard_Format = "dStarch2 (%Starch)"
            Case "rSTRD_IV_7hr_2mm", "rSTRD_IV_7hr_4mm" : GetFeedVarNameFromTag_Standard_Format = "dStarch7 (%Starch)"
            ' Each NDF digestibility time point keeps its own label, so the 12, 30, 72, 120 and
            ' 240 hour values stay distinct.
            Case "NDFDom_IV_12hr" : GetFeedVarNameFromTag_Standard_Format = "dNDF_12HR"
            Case "NDFDom_IV_30hr" : GetFeedVarNameFromTag_Standard_Format = "dNDF_30HR"
            Case "NDFDom_IV_72hr" : GetFeedVarNameFromTag_Standard_Format = "dNDF_72HR"
            Case "NDFDom_IV_120hr" : GetFeedVarNameFromTag_Standard_Format = "dNDF_120HR"
            Case "NDFDom_IV_240hr" : GetFeedVarNameFromTag_Standard_Format = "dNDF_240HR"
            Case "IUN_N" : GetFeedVarNameFromTag_Standard_Format = "IUN_Ross"
            ' Molybdenum and chromium labels spell out the element name instead of using the
            ' symbol, as the other minerals do.
            Case "Mo" : GetFeedVarNameFromTag_Standard_Format = "Molybdenum (ppm)"
            Case "Cr" : GetFeedVarNameFromTag_Standard_Format = "Chromium (ppm)"
            ' Aflatoxin labels carry ppb, while the DON, T2 and zearalenone labels below carry
            ' ppm.
            Case "AFBb1" : GetFeedVarNameFromTag_Standard_Format = "Aflatoxin B1 (ppb)"
            Case "AFBb2" : GetFeedVarNameFromTag_Standard_Format = "Aflatoxin B2 (ppb)"
            Case "AFBg1" : GetFeedVarNameFromTag_Standard_Format = "Aflatoxin G1 (ppb)"
            Case "AFBg2" : GetFeedVarNameFromTag_Standard_Format = "Aflatoxin G2 (ppb)"
            Case "DON_3Ac" : GetFeedVarNameFromTag_Standard_Format = "DON 3-Acetyl (ppm)"
            Case "DON_15Ac" : GetFeedVarNameFromTag_Standard_Format = "DON 15-Acetyl (ppm)"
            Case "T2tox" : GetFeedVarNameFromTag_Standard_Format = "T2 (ppm)"
            Case "ZEA" : GetFeedVarNameFromTag_Standard_Format = "Zearalenone (ppm)"
            Case "Mold" : GetFeedVarNameFromTag_Standard_Format = "Mold (CFU/g)"
            ' Two spellings are accepted for each of NEg and NEm, and both land on the same
            ' "Inputted" label.
            Case "Mcal_Neg", "NEGMcalkg" : GetFeedVarNameFromTag_Standard_Format = "Inputted NEg (Mcal/kg)"
            Case "Mcal_Nem", "NEMMcalkg" : GetFeedVarNameFromTag_Standard_Format = "Inputted NEm (Mcal/kg)"
            Case "TDN" : GetFeedVarNameFromTag_Standard_Format = "Inputted TDN (%DM)"
            ' The TFA basis decides the target: the %EE tag stays separate, while "TFA_DM" and
            ' bare "TFA" share the %DM label.
            Case "TFA_EE" : GetFeedVarNameFromTag_Standard_Format = "TFA (%EE)"
            Case "TFA_DM", "TFA" : GetFeedVarNameFromTag_Standard_Format = "TFA (%DM)"
            Case "RUP" : GetFeedVarNameFromTag_Standard_Format = "Inputted RUP"
            ' This case returns the same text that the Case Else fallback would give.
            Case "NPN" : GetFeedVarNameFromTag_Standard_Format = "NPN"
            Case "Acetic" : GetFeedVarNameFromTag_Standard_Format = "Acetic (%DM)"
            Case "Butyric" : GetFeedVarNameFromTag_Standard_Format = "Butyric (%DM)"
            Case "Lactic" : GetFeedVarNameFromTag_Standard_Format = "Lactic (%DM)"
            ' "iNDF" and "uNDF" merge into one uNDF label, while the "uNDF_For_CHO_C" tag on the
            ' next line stays separate and returns itself.
            Case "iNDF", "uNDF" : GetFeedVarNameFromTag_Standard_Format = "uNDF (%DM)"
            Case "uNDF_For_CHO_C" : GetFeedVarNameFromTag_Standard_Format = "uNDF_For_CHO_C"
            ' The bare "DON" tag becomes "Vomitoxin", which keeps it apart from the 3-Acetyl and
            ' 15-Acetyl DON labels above.
            Case "DON" : GetFeedVarNameFromTag_Standard_Format = "Vomitoxin"
            ' The calibration tags drop their "CB" suffix or are renamed, for example "GPNCB"
            ' becomes "GPN" and "NDFCB" becomes "Calibrate_Fiber".
            Case "StarchCB" : GetFeedVarNameFromTag_Standard_Format = "Calibrate_Starch"
            Case "NDFCB" : GetFeedVarNameFromTag_Standard_Format = "Calibrate_Fiber"
            Case "GPNCB" : GetFeedVarNameFromTag_Standard_Format = "GPN"
            Case "FPNCB" : GetFeedVarNameFromTag_Standard_Format = "FPN"
            ' Any tag that matches no case, including an empty one, is returned exactly as given.
            ' A misspelled tag therefore passes through silently rather than failing.
            Case Else : GetFeedVarNameFromTag_Standard_Format = Tag
        End Select
    End Function
End Module

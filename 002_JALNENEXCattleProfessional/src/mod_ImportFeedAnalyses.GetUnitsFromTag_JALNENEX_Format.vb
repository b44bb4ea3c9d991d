' Turns a feed-analysis column tag into the unit label shown beside it, in parentheses. Most tags
' map to a fixed label, but price and energy labels depend on the user's metric, currency and
' energy-unit settings.
#Region "Imports"
Imports System.Reflection
Imports Microsoft.Office.Interop
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO
Imports System.Data.OleDb
Imports System.Windows.Forms
#End Region


Partial Module mod_ImportFeedAnalyses
#Region "Functions - Misc"
#Region "Get Feed Analysis Units From Tag (JALNENEX Format)"
    ''' <summary>
    ''' Matches the tag against fixed string lists. Some tags share a stem but differ in basis, so
    ''' the exact suffix decides the unit.
    ''' </summary>
    Public Function GetUnitsFromTag_JALNENEX_Format(ByVal Tag As String) As String
        Select Case Tag
            ' Identifier and descriptive columns carry no unit. They return the same empty string
            ' as an unknown tag, so callers cannot tell the two apart.
            Case "Date", "Sample Date", "SampleDate", "Sample_Date", "Sample ID", _
            "FeedType", "AdjFactor"
                Return ""
            Case "UnitPrice"
                ' With CurrencyUnits "$" this gives "($/MT)" when Metric is True and "($/ton)"
                ' otherwise.
                If My.Settings.Metric = True Then
                    Return "(" & My.Settings.CurrencyUnits & "/MT)"
                Else
                    Return "(" & My.Settings.CurrencyUnits & "/ton)"
                End If
            Case "DM", "pef"
                Return "(%)"
            Case "Conc", "Forage", "CP", "ADIP_DM", "NDIP_DM", "NFC", "Acetic", "Propionic", "Butyric", _
            "Lactic", "OtherOas", "Sugar", "Starch", "SolFiber", "ADF", "NDF", "Lignin_DM", _
            "EE", "Ash", "Leu_DM", "Ile_DM", "Val_DM", "TFA_DM", "Glycerol", "Pigment", _
            "Ca", "P", "Mg", "K", "S", "Na", "Cl", _
            "CHO_A1_ID", "CHO_A2_ID", "CHO_A3_ID", "CHO_A4_ID", "CHO_B1_ID", "CHO_B2_ID", "CHO_B3_ID", "CHO_C_ID", _
            "Prt_A1_ID", "Prt_A2_ID", "Prt_B1_ID", "Prt_B2_ID", "Prt_C_ID", "Fat_ID", "Ash_ID", _
            "C12_0_ID", "C14_0_ID", "C16_0_ID", "C16_1_ID", "C18_0_ID", "C18_1_Trans_ID", "C18_1_Cis_ID", "C18_2_ID", "C18_3_ID", "OtherLipid_ID", _
            "Niacin", "Biotin", "Choline", "Chromium", "Flavor"
                ' Tags ending in _ID land here on a dry-matter basis, while their _kd counterparts
                ' further down are rates. The _DM variants of Leu, Ile and Val are also here,
                ' unlike the bare names, which return "(%CP)".
                Return "(%DM)"
            Case "SP", "ADIP", "NDIP"
                Return "(%CP)"
            ' These are expressed relative to the SP tag, which itself is relative to CP.
            Case "NPN", "Ammonia"
                Return "(%SP)"
            Case "Lignin"
                Return "(%NDF)"
            Case "Met", "Lys", "Arg", _
            "Thr", "Leu", "Ile", _
            "Val", "His", "Phe", _
            "Trp"
                Return "(%CP)"
            Case "TFA_EE"
                Return "(%EE)"
            ' The bare fatty-acid tags are relative to the TFA tag, while the same names with _ID
            ' are "(%DM)".
            Case "C12_0", "C14_0", "C16_0", "C16_1", "C18_0", "C18_1_Trans", "C18_1_Cis", "C18_2", "C18_3", "OtherLipid"
                Return "(%TFA)"
            Case "Fe", "Zn", "Cu", "Mn", "Se", "Co", "I", "Monensin", "Lasalocid", "Decoquinate", "Beta_Agonist", "Virginiamycin", "Aureomycin", _
            "Chlortetracycline", "Oxytetracycline", "Salinomycin", "Zinc_Bacitracin"
                Return "(ppm)"
            Case "VitA", "VitD"
                Return "(KIU/kg)"
            Case "VitE"
                Return "(IU/kg)"
            Case "CHO_A1_kd", "CHO_A2_kd", "CHO_A3_kd", "CHO_A4_kd", "CHO_B1_kd", "CHO_B2_kd", "CHO_B3_kd", "CHO_C_kd", _
            "Prt_A1_kd", "Prt_A2_kd", "Prt_B1_kd", "Prt_B2_kd", "Prt_C_kd", "LipolysisRate"
                Return "(%/hr)"
            ' Bioavailability is a unitless fraction, grams available per gram supplied.
            Case "Ca_BioAvail", "P_BioAvail", "Mg_BioAvail", "K_BioAvail", "S_BioAvail", "Na_BioAvail", "Cl_BioAvail", _
            "Fe_BioAvail", "Zn_BioAvail", "Cu_BioAvail", "Mn_BioAvail", "Se_BioAvail", "Co_BioAvail", "I_BioAvail", _
            "VitA_BioAvail", "VitD_BioAvail", "VitE_BioAvail"
                Return "(g/g)"
            Case "Yeast"
                Return "(10^6 cfu/kg)"
            ' Each Org_ tag reports its share of the matching mineral tag.
            Case "Org_Chromium"
                Return "(%Chromium)"
            Case "Org_Zinc"
                Return "(%Zinc)"
            Case "Org_Copper"
                Return "(%Copper)"
            Case "Org_Manganese"
                Return "(%Manganese)"
            Case "Org_Selenium"
                Return "(%Selenium)"
            Case "Org_Cobalt"
                Return "(%Cobalt)"
            Case "Enzymes", "Toxin_Binders"
                Return "(act/kg)"
            Case "Inputted_DCAD1", "Inputted_DCAD2"
                Return "(meq/kg)"
            Case "NEL3X"
                ' Two settings give four labels. Any EnergyUnits other than exactly "Mcal" falls
                ' to MJ, so EnergyUnits "MJ" with Metric False returns "(MJ/lb)".
                If My.Settings.EnergyUnits = "Mcal" Then
                    If My.Settings.Metric = True Then
                        Return "(Mcal/kg)"
                    Else
                        Return "(Mcal/lb)"
                    End If
                Else
                    If My.Settings.Metric = True Then
                        Return "(MJ/kg)"
                    Else
                        Return "(MJ/lb)"
                    End If
                End If
            ' Tags not listed above fall through to an empty label rather than an error.
            Case Else
                Return ""
        End Select
    End Function
#End Region
#End Region
End Module

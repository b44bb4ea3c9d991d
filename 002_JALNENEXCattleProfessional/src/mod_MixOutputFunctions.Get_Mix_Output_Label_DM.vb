' Builds the display label for one output value of a mix from its internal key, by matching the
' key in a single Select Case and joining the name text and the bracketed unit text, both fetched
' through RM.GetString. Most keys get a fixed basis or unit such as (%DM), (%CP), (%TFA), (ppm) or
' (g/g). A few keys read My.Settings.Metric, My.Settings.EnergyUnits or My.Settings.CurrencyUnits,
' so their labels follow whatever those settings hold at the moment of the call. Nothing is stored
' between calls, and a key that matches no case is handed back as it came in.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Module mod_MixOutputFunctions

    ''' <summary>
    ''' Most cases build the result as name &amp; " " &amp; unit, where both parts are separate
    ''' RM.GetString lookups and the unit text already carries its own brackets. For example, "CP"
    ''' gives RM.GetString("CP") &amp; " " &amp; RM.GetString("(%DM)"). Every branch, including each
    ''' nested If/Else and the Case Else, assigns the function name, so every key leaves with a
    ''' value set. Adding an output means adding a Case here with a text key that RM.GetString can
    ''' resolve.
    ''' </summary>
    Public Function Get_Mix_Output_Label_DM(ByVal OutputName As String) As String

        ' Select Case stops at the first Case whose string equals OutputName, so the order of the
        ' cases below does not matter unless a key is repeated.
        Select Case OutputName

            ' Price is the only label that takes text directly from My.Settings.CurrencyUnits,
            ' without a lookup, and it adds its parentheses and slash as literals. With Metric
            ' True and CurrencyUnits "$", the result is Price text & " ($/" & MT text & ")".
            Case "Price"
                ' Any Metric value other than True, including False, takes the Else branch and
                ' uses the ton unit.
                If My.Settings.Metric = True Then
                    Get_Mix_Output_Label_DM = RM.GetString("Price") & " (" & My.Settings.CurrencyUnits & "/" & RM.GetString("MT") & ")"
                Else
                    Get_Mix_Output_Label_DM = RM.GetString("Price") & " (" & My.Settings.CurrencyUnits & "/" & RM.GetString("Ton") & ")"
                End If

            ' DM uses the literal " (%)" rather than a looked-up bracket, because the dry matter
            ' value is not expressed against another basis.
            Case "DM"
                Get_Mix_Output_Label_DM = RM.GetString("DM") & " (%)"

            Case "Conc"
                Get_Mix_Output_Label_DM = RM.GetString("Conc") & " " & RM.GetString("(%DM)")

            Case "Forage"
                Get_Mix_Output_Label_DM = RM.GetString("Forage") & " " & RM.GetString("(%DM)")

            Case "CP"
                Get_Mix_Output_Label_DM = RM.GetString("CP") & " " & RM.GetString("(%DM)")

            Case "SP"
                ' Soluble protein is labelled against crude protein (%CP), not against dry matter,
                ' unlike CP itself.
                Get_Mix_Output_Label_DM = RM.GetString("SP") & " " & RM.GetString("(%CP)")

            ' The key NPN is labelled with the "Ammonia" text, and its basis is %SP. That puts it
            ' two levels down the chain: percent of SP, which is itself percent of CP.
            Case "NPN"
                Get_Mix_Output_Label_DM = RM.GetString("Ammonia") & " " & RM.GetString("(%SP)")

            ' The "_DM" suffix marks the same nutrient shown on a dry-matter basis. NH3_DM,
            ' ADIP_DM, NDIP_DM, Lignin_DM and TFA_DM reuse their base name text and change only
            ' the bracketed unit.
            Case "NH3_DM"
                Get_Mix_Output_Label_DM = RM.GetString("NH3") & " " & RM.GetString("(%DM)")

            ' ADIP and NDIP without a suffix are expressed against crude protein. The "_DM"
            ' variants that follow use the same name text with (%DM).
            Case "ADIP"
                Get_Mix_Output_Label_DM = RM.GetString("ADIP") & " " & RM.GetString("(%CP)")

            Case "ADIP_DM"
                Get_Mix_Output_Label_DM = RM.GetString("ADIP") & " " & RM.GetString("(%DM)")

            Case "NDIP"
                Get_Mix_Output_Label_DM = RM.GetString("NDIP") & " " & RM.GetString("(%CP)")

            Case "NDIP_DM"
                Get_Mix_Output_Label_DM = RM.GetString("NDIP") & " " & RM.GetString("(%DM)")

            Case "NFC"
                Get_Mix_Output_Label_DM = RM.GetString("NFC") & " " & RM.GetString("(%DM)")

            Case "Acetic"
                Get_Mix_Output_Label_DM = RM.GetString("Acetic") & " " & RM.GetString("(%DM)")

            Case "Propionic"
                Get_Mix_Output_Label_DM = RM.GetString("Propionic") & " " & RM.GetString("(%DM)")

            Case "Butyric"
                Get_Mix_Output_Label_DM = RM.GetString("Butyric") & " " & RM.GetString("(%DM)")

            Case "Lactic"
                Get_Mix_Output_Label_DM = RM.GetString("Lactic") & " " & RM.GetString("(%DM)")

            Case "OtherOas"
                Get_Mix_Output_Label_DM = RM.GetString("OtherOas") & " " & RM.GetString("(%DM)")

            Case "Sugar"
                Get_Mix_Output_Label_DM = RM.GetString("Sugar") & " " & RM.GetString("(%DM)")

            Case "Starch"
                Get_Mix_Output_Label_DM = RM.GetString("Starch") & " " & RM.GetString("(%DM)")

            Case "SolFiber"
                Get_Mix_Output_Label_DM = RM.GetString("SolFiber") & " " & RM.GetString("(%DM)")

            Case "ADF"
                Get_Mix_Output_Label_DM = RM.GetString("ADF") & " " & RM.GetString("(%DM)")

            Case "NDF"
                Get_Mix_Output_Label_DM = RM.GetString("NDF") & " " & RM.GetString("(%DM)")

            Case "peNDF"
                Get_Mix_Output_Label_DM = RM.GetString("peNDF") & " " & RM.GetString("(%DM)")

            ' Plain Lignin is given as a share of NDF. Lignin_DM, just below, gives the same name
            ' as a share of dry matter.
            Case "Lignin"
                Get_Mix_Output_Label_DM = RM.GetString("Lignin") & " " & RM.GetString("(%NDF)")

            Case "Lignin_DM"
                Get_Mix_Output_Label_DM = RM.GetString("Lignin") & " " & RM.GetString("(%DM)")

            Case "Ash"
                Get_Mix_Output_Label_DM = RM.GetString("Ash") & " " & RM.GetString("(%DM)")

            ' The short amino-acid keys from Met to Trp are labelled as %CP. The spelled-out keys
            ' Leucine, Isoleucine and Valine further down are separate cases labelled as %DM, so
            ' "Leu" and "Leucine" produce different bases.
            Case "Met"
                Get_Mix_Output_Label_DM = RM.GetString("Met") & " " & RM.GetString("(%CP)")

            Case "Lys"
                Get_Mix_Output_Label_DM = RM.GetString("Lys") & " " & RM.GetString("(%CP)")

            Case "Arg"
                Get_Mix_Output_Label_DM = RM.GetString("Arg") & " " & RM.GetString("(%CP)")

            Case "Thr"
                Get_Mix_Output_Label_DM = RM.GetString("Thr") & " " & RM.GetString("(%CP)")

            Case "Leu"
                Get_Mix_Output_Label_DM = RM.GetString("Leu") & " " & RM.GetString("(%CP)")

            Case "Ile"
                Get_Mix_Output_Label_DM = RM.GetString("Ile") & " " & RM.GetString("(%CP)")

            Case "Val"
                Get_Mix_Output_Label_DM = RM.GetString("Val") & " " & RM.GetString("(%CP)")

            Case "His"
                Get_Mix_Output_Label_DM = RM.GetString("His") & " " & RM.GetString("(%CP)")

            Case "Phe"
                Get_Mix_Output_Label_DM = RM.GetString("Phe") & " " & RM.GetString("(%CP)")

            Case "Trp"
                Get_Mix_Output_Label_DM = RM.GetString("Trp") & " " & RM.GetString("(%CP)")

            ' These long-form keys do not share a Case with their short forms ("Leu", "Ile",
            ' "Val"), so each pair needs its own entry if a unit changes.
            Case "Leucine"
                Get_Mix_Output_Label_DM = RM.GetString("Leucine") & " " & RM.GetString("(%DM)")

            Case "Isoleucine"
                Get_Mix_Output_Label_DM = RM.GetString("Isoleucine") & " " & RM.GetString("(%DM)")

            Case "Valine"
                Get_Mix_Output_Label_DM = RM.GetString("Valine") & " " & RM.GetString("(%DM)")

            Case "EE"
                Get_Mix_Output_Label_DM = RM.GetString("EE") & " " & RM.GetString("(%DM)")

            ' TFA_EE and TFA_DM share the "TFA" name text. They differ only in the basis: ether
            ' extract here, dry matter in the next case.
            Case "TFA_EE"
                Get_Mix_Output_Label_DM = RM.GetString("TFA") & " " & RM.GetString("(%EE)")

            Case "TFA_DM"
                Get_Mix_Output_Label_DM = RM.GetString("TFA") & " " & RM.GetString("(%DM)")

            Case "Glycerol"
                Get_Mix_Output_Label_DM = RM.GetString("Glycerol") & " " & RM.GetString("(%DM)")

            Case "Pigment"
                Get_Mix_Output_Label_DM = RM.GetString("Pigment") & " " & RM.GetString("(%DM)")

            ' Fatty-acid keys use underscores ("C12_0"), but the text keys passed to RM.GetString
            ' use colons and spaces ("C12:0", "C18:1 Trans"). Both spellings must be kept in step
            ' when a fatty acid is added. All of them, plus OtherLipid, are expressed as %TFA.
            Case "C12_0"
                Get_Mix_Output_Label_DM = RM.GetString("C12:0") & " " & RM.GetString("(%TFA)")

            Case "C14_0"
                Get_Mix_Output_Label_DM = RM.GetString("C14:0") & " " & RM.GetString("(%TFA)")

            Case "C16_0"
                Get_Mix_Output_Label_DM = RM.GetString("C16:0") & " " & RM.GetString("(%TFA)")

            Case "C16_1"
                Get_Mix_Output_Label_DM = RM.GetString("C16:1") & " " & RM.GetString("(%TFA)")

            Case "C18_0"
                Get_Mix_Output_Label_DM = RM.GetString("C18:0") & " " & RM.GetString("(%TFA)")

            Case "C18_1_Trans"
                Get_Mix_Output_Label_DM = RM.GetString("C18:1 Trans") & " " & RM.GetString("(%TFA)")

            Case "C18_1_Cis"
                Get_Mix_Output_Label_DM = RM.GetString("C18:1 Cis") & " " & RM.GetString("(%TFA)")

            Case "C18_2"
                Get_Mix_Output_Label_DM = RM.GetString("C18:2") & " " & RM.GetString("(%TFA)")

            Case "C18_3"
                Get_Mix_Output_Label_DM = RM.GetString("C18:3") & " " & RM.GetString("(%TFA)")

            Case "OtherLipid"
                Get_Mix_Output_Label_DM = RM.GetString("Other Lipid") & " " & RM.GetString("(%TFA)")

            ' NEl_3X fetches four complete labels with the unit already inside the text, chosen by
            ' two settings. EnergyUnits must equal "Mcal" exactly; any other value, including an
            ' empty one, falls to the MJ branch. For example, EnergyUnits "Mcal" with Metric False
            ' returns RM.GetString("NEl-3X (Mcal/lb)").
            Case "NEl_3X"
                If My.Settings.EnergyUnits = "Mcal" Then
                    If My.Settings.Metric = True Then
                        Get_Mix_Output_Label_DM = RM.GetString("NEl-3X (Mcal/kg)")
                    Else
                        Get_Mix_Output_Label_DM = RM.GetString("NEl-3X (Mcal/lb)")
                    End If
                Else
                    If My.Settings.Metric = True Then
                        Get_Mix_Output_Label_DM = RM.GetString("NEl-3X (MJ/kg)")
                    Else
                        Get_Mix_Output_Label_DM = RM.GetString("NEl-3X (MJ/lb)")
                    End If
                End If

            Case "Ca"
                Get_Mix_Output_Label_DM = RM.GetString("Ca") & " " & RM.GetString("(%DM)")

            Case "P"
                Get_Mix_Output_Label_DM = RM.GetString("P") & " " & RM.GetString("(%DM)")

            Case "Mg"
                Get_Mix_Output_Label_DM = RM.GetString("Mg") & " " & RM.GetString("(%DM)")

            Case "K"
                Get_Mix_Output_Label_DM = RM.GetString("K") & " " & RM.GetString("(%DM)")

            Case "S"
                Get_Mix_Output_Label_DM = RM.GetString("S") & " " & RM.GetString("(%DM)")

            Case "Na"
                Get_Mix_Output_Label_DM = RM.GetString("Na") & " " & RM.GetString("(%DM)")

            Case "Cl"
                Get_Mix_Output_Label_DM = RM.GetString("Cl") & " " & RM.GetString("(%DM)")

            Case "Fe"
                Get_Mix_Output_Label_DM = RM.GetString("Fe") & " " & RM.GetString("(ppm)")

            Case "Zn"
                Get_Mix_Output_Label_DM = RM.GetString("Zn") & " " & RM.GetString("(ppm)")

            Case "Cu"
                Get_Mix_Output_Label_DM = RM.GetString("Cu") & " " & RM.GetString("(ppm)")

            Case "Mn"
                Get_Mix_Output_Label_DM = RM.GetString("Mn") & " " & RM.GetString("(ppm)")

            Case "Se"
                Get_Mix_Output_Label_DM = RM.GetString("Se") & " " & RM.GetString("(ppm)")

            Case "Co"
                Get_Mix_Output_Label_DM = RM.GetString("Co") & " " & RM.GetString("(ppm)")

            Case "I"
                Get_Mix_Output_Label_DM = RM.GetString("I") & " " & RM.GetString("(ppm)")

            ' The VitA, VitD and VitE labels are looked up as whole strings with the unit
            ' embedded. VitA and VitD use KIU, VitE uses IU, and each is per kg or per lb
            ' according to Metric.
            Case "VitA"
                If My.Settings.Metric = True Then
                    Get_Mix_Output_Label_DM = RM.GetString("Vit-A (KIU/kg)")
                Else
                    Get_Mix_Output_Label_DM = RM.GetString("Vit-A (KIU/lb)")
                End If

            Case "VitD"
                If My.Settings.Metric = True Then
                    Get_Mix_Output_Label_DM = RM.GetString("Vit-D (KIU/kg)")
                Else
                    Get_Mix_Output_Label_DM = RM.GetString("Vit-D (KIU/lb)")
                End If
            Case "VitE"
                If My.Settings.Metric = True Then
                    Get_Mix_Output_Label_DM = RM.GetString("Vit-E (IU/kg)")
                Else
                    Get_Mix_Output_Label_DM = RM.GetString("Vit-E (IU/lb)")
                End If

            Case "Ca_BioAvail"
                Get_Mix_Output_Label_DM = RM.GetString("Ca Bio Avail") & " " & RM.GetString("(g/g)")

            Case "P_BioAvail"
                Get_Mix_Output_Label_DM = RM.GetString("P Bio Avail") & " " & RM.GetString("(g/g)")

            Case "Mg_BioAvail"
                Get_Mix_Output_Label_DM = RM.GetString("Mg Bio Avail") & " " & RM.GetString("(g/g)")

            Case "K_BioAvail"
                Get_Mix_Output_Label_DM = RM.GetString("K Bio Avail") & " " & RM.GetString("(g/g)")

            Case "S_BioAvail"
                Get_Mix_Output_Label_DM = RM.GetString("S Bio Avail") & " " & RM.GetString("(g/g)")

            Case "Na_BioAvail"
                Get_Mix_Output_Label_DM = RM.GetString("Na Bio Avail") & " " & RM.GetString("(g/g)")

            Case "Cl_BioAvail"
                Get_Mix_Output_Label_DM = RM.GetString("Cl Bio Avail") & " " & RM.GetString("(g/g)")

            Case "Fe_BioAvail"
                Get_Mix_Output_Label_DM = RM.GetString("Fe Bio Avail") & " " & RM.GetString("(g/g)")

            Case "Zn_BioAvail"
                Get_Mix_Output_Label_DM = RM.GetString("Zn Bio Avail") & " " & RM.GetString("(mg/mg)")

            Case "Cu_BioAvail"
                Get_Mix_Output_Label_DM = RM.GetString("Cu Bio Avail") & " " & RM.GetString("(mg/mg)")

            Case "Mn_BioAvail"
                Get_Mix_Output_Label_DM = RM.GetString("Mn Bio Avail") & " " & RM.GetString("(mg/mg)")

            Case "Se_BioAvail"
                Get_Mix_Output_Label_DM = RM.GetString("Se Bio Avail") & " " & RM.GetString("(mg/mg)")

            Case "Co_BioAvail"
                Get_Mix_Output_Label_DM = RM.GetString("Co Bio Avail") & " " & RM.GetString("(mg/mg)")

            Case "I_BioAvail"
                Get_Mix_Output_Label_DM = RM.GetString("I Bio Avail") & " " & RM.GetString("(mg/mg)")

            ' The vitamin bioavailability labels keep the hyphenated "Vit-" name form used by the
            ' VitA/VitD/VitE cases, not the "Vit. " form used by the *_Added cases.
            Case "VitA_BioAvail"
                Get_Mix_Output_Label_DM = RM.GetString("Vit-A Bio Avail") & " " & RM.GetString("(IU/IU)")

            Case "VitD_BioAvail"
                Get_Mix_Output_Label_DM = RM.GetString("Vit-D Bio Avail") & " " & RM.GetString("(IU/IU)")

            Case "VitE_BioAvail"
                Get_Mix_Output_Label_DM = RM.GetString("Vit-E Bio Avail") & " " & RM.GetString("(IU/IU)")

            Case "Monensin"
                Get_Mix_Output_Label_DM = RM.GetString("Monensin") & " " & RM.GetString("(ppm)")

            Case "Lasalocid"
                Get_Mix_Output_Label_DM = RM.GetString("Lasalocid") & " " & RM.GetString("(ppm)")

            Case "Decoquinate"
                Get_Mix_Output_Label_DM = RM.GetString("Decoquinate") & " " & RM.GetString("(ppm)")

            ' The Yeast unit text is fixed per kg and is not switched by Metric, unlike the
            ' vitamin labels.
            Case "Yeast"
                Get_Mix_Output_Label_DM = RM.GetString("Yeast") & " " & RM.GetString("(10^6 cfu/kg)")

            Case "Beta_Agonist"
                Get_Mix_Output_Label_DM = RM.GetString("Beta Agonist") & " " & RM.GetString("(ppm)")

            Case "Virginiamycin"
                Get_Mix_Output_Label_DM = RM.GetString("Virginiamycin") & " " & RM.GetString("(ppm)")

            Case "Aureomycin"
                Get_Mix_Output_Label_DM = RM.GetString("Aureomycin") & " " & RM.GetString("(ppm)")

            Case "Chlortetracycline"
                Get_Mix_Output_Label_DM = RM.GetString("Chlortetracycline") & " " & RM.GetString("(ppm)")

            Case "Oxytetracycline"
                Get_Mix_Output_Label_DM = RM.GetString("Oxytetracycline") & " " & RM.GetString("(ppm)")

            Case "Salinomycin"
                Get_Mix_Output_Label_DM = RM.GetString("Salinomycin") & " " & RM.GetString("(ppm)")

            Case "Zinc_Bacitracin"
                Get_Mix_Output_Label_DM = RM.GetString("Zinc Bacitracin") & " " & RM.GetString("(ppm)")

            Case "Niacin"
                Get_Mix_Output_Label_DM = RM.GetString("Niacin") & " " & RM.GetString("(%DM)")

            Case "Biotin"
                Get_Mix_Output_Label_DM = RM.GetString("Biotin") & " " & RM.GetString("(ppm)")

            Case "Choline"
                Get_Mix_Output_Label_DM = RM.GetString("Choline") & " " & RM.GetString("(ppm)")

            Case "Chromium"
                Get_Mix_Output_Label_DM = RM.GetString("Chromium") & " " & RM.GetString("(ppm)")

            ' The Org_* keys express the organic form as a percent of its parent mineral. For
            ' example, Org_Zinc becomes "Organic Zinc" followed by the "(%Zn)" text, and
            ' Org_Chromium uses "(%Chromium)".
            Case "Org_Chromium"
                Get_Mix_Output_Label_DM = RM.GetString("Organic Chromium") & " " & RM.GetString("(%Chromium)")

            Case "Org_Zinc"
                Get_Mix_Output_Label_DM = RM.GetString("Organic Zinc") & " " & RM.GetString("(%Zn)")

            Case "Org_Copper"
                Get_Mix_Output_Label_DM = RM.GetString("Organic Copper") & " " & RM.GetString("(%Cu)")

            Case "Org_Manganese"
                Get_Mix_Output_Label_DM = RM.GetString("Organic Manganese") & " " & RM.GetString("(%Mn)")

            Case "Org_Selenium"
                Get_Mix_Output_Label_DM = RM.GetString("Organic Selenium") & " " & RM.GetString("(%Se)")

            Case "Org_Cobalt"
                Get_Mix_Output_Label_DM = RM.GetString("Organic Cobalt") & " " & RM.GetString("(%Co)")

            ' Enzymes and Toxin_Binders share the "(act/kg)" unit text, which is fixed per kg
            ' regardless of Metric.
            Case "Enzymes"
                Get_Mix_Output_Label_DM = RM.GetString("Enzymes") & " " & RM.GetString("(act/kg)")

            Case "Toxin_Binders"
                Get_Mix_Output_Label_DM = RM.GetString("Toxin Binders") & " " & RM.GetString("(act/kg)")

            Case "Flavor"
                Get_Mix_Output_Label_DM = RM.GetString("Flavor") & " " & RM.GetString("(%DM)")

            ' DCAD1 and DCAD2 join name and unit with two spaces rather than one, so their labels
            ' differ in spacing from the rest.
            Case "DCAD1"
                Get_Mix_Output_Label_DM = RM.GetString("DCAD1") & "  " & RM.GetString("(meq/kg)")

            Case "DCAD2"
                Get_Mix_Output_Label_DM = RM.GetString("DCAD2") & "  " & RM.GetString("(meq/kg)")

            ' The Inputted_DCAD keys return only the name text, with no unit appended.
            Case "Inputted_DCAD1"
                Get_Mix_Output_Label_DM = RM.GetString("Inputted DCAD1")

            Case "Inputted_DCAD2"
                Get_Mix_Output_Label_DM = RM.GetString("Inputted DCAD2")


            ' The *_Added mineral keys follow the same unit split as the base minerals: %DM for Ca
            ' through Cl, ppm for Fe through I.
            Case "Ca_Added"
                Get_Mix_Output_Label_DM = RM.GetString("Ca Added") & " " & RM.GetString("(%DM)")

            Case "P_Added"
                Get_Mix_Output_Label_DM = RM.GetString("P Added") & " " & RM.GetString("(%DM)")

            Case "Mg_Added"
                Get_Mix_Output_Label_DM = RM.GetString("Mg Added") & " " & RM.GetString("(%DM)")

            Case "K_Added"
                Get_Mix_Output_Label_DM = RM.GetString("K Added") & " " & RM.GetString("(%DM)")

            Case "S_Added"
                Get_Mix_Output_Label_DM = RM.GetString("S Added") & " " & RM.GetString("(%DM)")

            Case "Na_Added"
                Get_Mix_Output_Label_DM = RM.GetString("Na Added") & " " & RM.GetString("(%DM)")

            Case "Cl_Added"
                Get_Mix_Output_Label_DM = RM.GetString("Cl Added") & " " & RM.GetString("(%DM)")

            Case "Fe_Added"
                Get_Mix_Output_Label_DM = RM.GetString("Fe Added") & " " & RM.GetString("(ppm)")

            Case "Zn_Added"
                Get_Mix_Output_Label_DM = RM.GetString("Zn Added") & " " & RM.GetString("(ppm)")

            Case "Cu_Added"
                Get_Mix_Output_Label_DM = RM.GetString("Cu Added") & " " & RM.GetString("(ppm)")

            Case "Mn_Added"
                Get_Mix_Output_Label_DM = RM.GetString("Mn Added") & " " & RM.GetString("(ppm)")

            Case "Se_Added"
                Get_Mix_Output_Label_DM = RM.GetString("Se Added") & " " & RM.GetString("(ppm)")

            Case "Co_Added"
                Get_Mix_Output_Label_DM = RM.GetString("Co Added") & " " & RM.GetString("(ppm)")

            Case "I_Added"
                Get_Mix_Output_Label_DM = RM.GetString("I Added") & " " & RM.GetString("(ppm)")

            ' Unlike the VitA case, the *_Added vitamin cases fetch the name and the unit as two
            ' lookups and wrap the unit in literal parentheses. So "KIU/kg" and "KIU/lb" here are
            ' different text keys from the combined "Vit-A (KIU/kg)".
            Case "VitA_Added"
                If My.Settings.Metric = True Then
                    Get_Mix_Output_Label_DM = RM.GetString("Vit. A Added") & " (" & RM.GetString("KIU/kg") & ")"
                Else
                    Get_Mix_Output_Label_DM = RM.GetString("Vit. A Added") & " (" & RM.GetString("KIU/lb") & ")"
                End If

            ' VitD_Added mirrors VitA_Added: KIU per kg when Metric is True, per lb otherwise.
            Case "VitD_Added"
                If My.Settings.Metric = True Then
                    Get_Mix_Output_Label_DM = RM.GetString("Vit. D Added") & " (" & RM.GetString("KIU/kg") & ")"
                Else
                    Get_Mix_Output_Label_DM = RM.GetString("Vit. D Added") & " (" & RM.GetString("KIU/lb") & ")"
                End If
            ' VitE_Added uses IU rather than KIU, matching the unit of the plain VitE label.
            Case "VitE_Added"
                If My.Settings.Metric = True Then
                    Get_Mix_Output_Label_DM = RM.GetString("Vit. E Added") & " (" & RM.GetString("IU/kg") & ")"
                Else
                    Get_Mix_Output_Label_DM = RM.GetString("Vit. E Added") & " (" & RM.GetString("IU/lb") & ")"
                End If

            Case "Niacin_Added"
                Get_Mix_Output_Label_DM = RM.GetString("Niacin Added") & " " & RM.GetString("(%DM)")

            Case "Choline_Added"
                Get_Mix_Output_Label_DM = RM.GetString("Choline Added") & " " & RM.GetString("(ppm)")

            ' The Inputted_* keys label values entered directly rather than derived. RUP and TDN
            ' take (%DM), and the energy ones take an energy unit.
            Case "Inputted_RUP"
                Get_Mix_Output_Label_DM = RM.GetString("Inputted RUP") & " " & RM.GetString("(%DM)")

            Case "Urea"
                Get_Mix_Output_Label_DM = RM.GetString("Urea") & " " & RM.GetString("(%DM)")

            ' Vegetable_Fat is a share of ether extract and Animal_Protein a share of crude
            ' protein, not of dry matter.
            Case "Vegetable_Fat"
                Get_Mix_Output_Label_DM = RM.GetString("Vegetable Fat") & " " & RM.GetString("(%EE)")

            Case "Animal_Protein"
                Get_Mix_Output_Label_DM = RM.GetString("Animal Protein") & " " & RM.GetString("(%CP)")

            ' Inputted_NEg uses the same two-setting choice as NEl_3X, but it builds the label
            ' from a name lookup plus a separate unit lookup in literal parentheses. EnergyUnits
            ' "Mcal" with Metric True gives "Inputted NEg" text & " (" & "Mcal/kg" text & ")"; any
            ' EnergyUnits other than "Mcal" gives an MJ unit.
            Case "Inputted_NEg"
                If My.Settings.EnergyUnits = "Mcal" Then
                    If My.Settings.Metric = True Then
                        Get_Mix_Output_Label_DM = RM.GetString("Inputted NEg") & " (" & RM.GetString("Mcal/kg") & ")"
                    Else
                        Get_Mix_Output_Label_DM = RM.GetString("Inputted NEg") & " (" & RM.GetString("Mcal/lb") & ")"
                    End If
                Else
                    If My.Settings.Metric = True Then
                        Get_Mix_Output_Label_DM = RM.GetString("Inputted NEg") & " (" & RM.GetString("MJ/kg") & ")"
                    Else
                        Get_Mix_Output_Label_DM = RM.GetString("Inputted NEg") & " (" & RM.GetString("MJ/lb") & ")"
                    End If
                End If

            ' Inputted_NEm repeats the Inputted_NEg logic exactly, with only the name text
            ' changed. A change to the energy-unit rule must be made in both cases and in NEl_3X.
            Case "Inputted_NEm"
                If My.Settings.EnergyUnits = "Mcal" Then
                    If My.Settings.Metric = True Then
                        Get_Mix_Output_Label_DM = RM.GetString("Inputted NEm") & " (" & RM.GetString("Mcal/kg") & ")"
                    Else
                        Get_Mix_Output_Label_DM = RM.GetString("Inputted NEm") & " (" & RM.GetString("Mcal/lb") & ")"
                    End If
                Else
                    If My.Settings.Metric = True Then
                        Get_Mix_Output_Label_DM = RM.GetString("Inputted NEm") & " (" & RM.GetString("MJ/kg") & ")"
                    Else
                        Get_Mix_Output_Label_DM = RM.GetString("Inputted NEm") & " (" & RM.GetString("MJ/lb") & ")"
                    End If
                End If

            Case "Inputted_TDN"
                Get_Mix_Output_Label_DM = RM.GetString("Inputted TDN") & " " & RM.GetString("(%DM)")


            Case "Salt"
                Get_Mix_Output_Label_DM = RM.GetString("Salt") & " " & RM.GetString("(%DM)")

            ' This key is spelled Organic_Fe rather than following the Org_* pattern used above. A
            ' caller passing an Org_-style iron key would reach Case Else and get the raw key
            ' back.
            Case "Organic_Fe"
                Get_Mix_Output_Label_DM = RM.GetString("Organic Iron") & " " & RM.GetString("(%Fe)")

            Case "Carotene"
                Get_Mix_Output_Label_DM = RM.GetString("Carotene") & " " & RM.GetString("(ppm)")

            Case "Beta_Carotene"
                Get_Mix_Output_Label_DM = RM.GetString("Beta Carotene") & " " & RM.GetString("(%DM)")

            Case "Thiamine"
                Get_Mix_Output_Label_DM = RM.GetString("Thiamine") & " " & RM.GetString("(%DM)")

            Case "Amprolium"
                Get_Mix_Output_Label_DM = RM.GetString("Amprolium") & " " & RM.GetString("(%DM)")

            ' The (g/kg) units on Bambermycin, Neomycin_Base, Tylosin, Tilmicosin and Zilpaterol
            ' are fixed per kg and do not follow Metric.
            Case "Bambermycin"
                Get_Mix_Output_Label_DM = RM.GetString("Bambermycin") & " " & RM.GetString("(g/kg)")

            Case "Fenbendazole"
                Get_Mix_Output_Label_DM = RM.GetString("Fenbendazole") & " " & RM.GetString("(%DM)")

            Case "MGA"
                Get_Mix_Output_Label_DM = RM.GetString("MGA") & " " & RM.GetString("(ppm)")

            Case "Neomycin_Base"
                Get_Mix_Output_Label_DM = RM.GetString("Neomycin Base") & " " & RM.GetString("(g/kg)")

            Case "Rabon"
                Get_Mix_Output_Label_DM = RM.GetString("Rabon") & " " & RM.GetString("(%DM)")

            Case "Rumatel"
                Get_Mix_Output_Label_DM = RM.GetString("Rumatel") & " " & RM.GetString("(%DM)")

            Case "Tylosin"
                Get_Mix_Output_Label_DM = RM.GetString("Tylosin") & " " & RM.GetString("(g/kg)")

            Case "Tilmicosin"
                Get_Mix_Output_Label_DM = RM.GetString("Tilmicosin") & " " & RM.GetString("(g/kg)")


            Case "EDDI"
                Get_Mix_Output_Label_DM = RM.GetString("EDDI") & " " & RM.GetString("(ppm)")

            Case "Altosid"
                Get_Mix_Output_Label_DM = RM.GetString("Altosid") & " " & RM.GetString("(%DM)")

            Case "Clarifly"
                Get_Mix_Output_Label_DM = RM.GetString("Clarifly") & " " & RM.GetString("(%DM)")

            Case "Zilpaterol"
                Get_Mix_Output_Label_DM = RM.GetString("Zilpaterol") & " " & RM.GetString("(g/kg)")

            ' Natural_Vit_E is expressed as a percent of vitamin E via the "(%E)" text, not of dry
            ' matter.
            Case "Natural_Vit_E"
                Get_Mix_Output_Label_DM = RM.GetString("Natural Vit. E") & " " & RM.GetString("(%E)")

            Case "TSI"
                Get_Mix_Output_Label_DM = RM.GetString("TSI") & " " & RM.GetString("(%DM)")

            Case "Gosypol"
                Get_Mix_Output_Label_DM = RM.GetString("Gosypol") & " " & RM.GetString("(%DM)")

            Case "DHA"
                Get_Mix_Output_Label_DM = RM.GetString("DHA") & " " & RM.GetString("(%DM)")

            Case "EPA"
                Get_Mix_Output_Label_DM = RM.GetString("EPA") & " " & RM.GetString("(%DM)")

            Case "Molybdenum"
                Get_Mix_Output_Label_DM = RM.GetString("Molybdenum") & " " & RM.GetString("(ppm)")


            ' The mycotoxin keys do not share one unit. The aflatoxins, Vomitoxin, Fumonisin_B2
            ' and Fumonisin_B3 use (ppb), most others use (ppm), and Mold and Citrinin use
            ' (CFU/g), so each case must be checked individually when changing units.
            Case "Aflatoxin_B1"
                Get_Mix_Output_Label_DM = RM.GetString("Aflatoxin B1") & " " & RM.GetString("(ppb)")

            Case "Aflatoxin_B2"
                Get_Mix_Output_Label_DM = RM.GetString("Aflatoxin B2") & " " & RM.GetString("(ppb)")

            Case "Aflatoxin_G1"
                Get_Mix_Output_Label_DM = RM.GetString("Aflatoxin G1") & " " & RM.GetString("(ppb)")

            Case "Aflatoxin_G2"
                Get_Mix_Output_Label_DM = RM.GetString("Aflatoxin G2") & " " & RM.GetString("(ppb)")

            Case "Vomitoxin"
                Get_Mix_Output_Label_DM = RM.GetString("Vomitoxin") & " " & RM.GetString("(ppb)")

            Case "DON_3_Acetyl"
                Get_Mix_Output_Label_DM = RM.GetString("DON 3 Acetyl") & " " & RM.GetString("(ppm)")

            Case "DON_15_Acetyl"
                Get_Mix_Output_Label_DM = RM.GetString("DON 15 Acetyl") & " " & RM.GetString("(ppm)")

            Case "Zearalenone"
                Get_Mix_Output_Label_DM = RM.GetString("Zearalenone") & " " & RM.GetString("(ppm)")

            Case "Ochratoxin"
                Get_Mix_Output_Label_DM = RM.GetString("Ochratoxin") & " " & RM.GetString("(ppm)")

            Case "T2"
                Get_Mix_Output_Label_DM = RM.GetString("T2") & " " & RM.GetString("(ppm)")

            ' Fumonisin_B1 is labelled in ppm, while B2 and B3 below are labelled in ppb.
            Case "Fumonisin_B1"
                Get_Mix_Output_Label_DM = RM.GetString("Fumonisin B1") & " " & RM.GetString("(ppm)")

            Case "Fumonisin_B2"
                Get_Mix_Output_Label_DM = RM.GetString("Fumonisin B2") & " " & RM.GetString("(ppb)")

            Case "Fumonisin_B3"
                Get_Mix_Output_Label_DM = RM.GetString("Fumonisin B3") & " " & RM.GetString("(ppb)")

            Case "Mold"
                Get_Mix_Output_Label_DM = RM.GetString("Mold") & " " & RM.GetString("(CFU/g)")

            Case "Ergot"
                Get_Mix_Output_Label_DM = RM.GetString("Ergot") & " " & RM.GetString("(ppm)")

            Case "Slaframine"
                Get_Mix_Output_Label_DM = RM.GetString("Slaframine") & " " & RM.GetString("(ppm)")

            Case "Patulin"
                Get_Mix_Output_Label_DM = RM.GetString("Patulin") & " " & RM.GetString("(ppm)")

            Case "Citrinin"
                Get_Mix_Output_Label_DM = RM.GetString("Citrinin") & " " & RM.GetString("(CFU/g)")

            ' P_Avail uses the "P Available" text with (%DM). It is separate from P_BioAvail,
            ' which is a (g/g) ratio.
            Case "P_Avail"
                Get_Mix_Output_Label_DM = RM.GetString("P Available") & " " & RM.GetString("(%DM)")

            Case "uNDF"
                Get_Mix_Output_Label_DM = RM.GetString("uNDF") & " " & RM.GetString("(%DM)")

            ' dNDF_x and the dNDF_*HR keys return only the name text with no unit appended; any
            ' unit must already be inside the looked-up text.
            Case "dNDF_x"
                Get_Mix_Output_Label_DM = RM.GetString("dNDF x")

            ' dStarch2 and dStarch7 are expressed as a share of starch, with the hour marker
            ' carried in the name text ("dStarch 2hr").
            Case "dStarch2"
                Get_Mix_Output_Label_DM = RM.GetString("dStarch 2hr") & " " & RM.GetString("(%Starch)")

            Case "dStarch7"
                Get_Mix_Output_Label_DM = RM.GetString("dStarch 7hr") & " " & RM.GetString("(%Starch)")

            Case "dNDF_12HR"
                Get_Mix_Output_Label_DM = RM.GetString("dNDF 12HR")

            Case "dNDF_30HR"
                Get_Mix_Output_Label_DM = RM.GetString("dNDF 30HR")

            Case "dNDF_72HR"
                Get_Mix_Output_Label_DM = RM.GetString("dNDF 72HR")

            Case "dNDF_120HR"
                Get_Mix_Output_Label_DM = RM.GetString("dNDF 120HR")

            Case "dNDF_240HR"
                Get_Mix_Output_Label_DM = RM.GetString("dNDF 240HR")

            ' RUN_Ross, IUN_Ross and CHO_C also return a bare name lookup with no bracketed unit.
            Case "RUN_Ross"
                Get_Mix_Output_Label_DM = RM.GetString("RUN Ross")

            Case "IUN_Ross"
                Get_Mix_Output_Label_DM = RM.GetString("IUN Ross")

            Case "CHO_C"
                Get_Mix_Output_Label_DM = RM.GetString("CHO C")

            ' An unmatched key is returned as given, without passing through RM.GetString. A new
            ' output shows its raw internal key until a Case is added for it, and an empty
            ' OutputName comes back empty.
            Case Else
                Get_Mix_Output_Label_DM = OutputName

        End Select

    End Function

End Module

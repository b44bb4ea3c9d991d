' Turns an internal output key into the display label for a mix output on an as-fed basis. One
' function matches the key against a fixed set of string cases. It builds the label from one or
' two RM.GetString lookups: a name part and, for most keys, a bracketed unit part joined by a
' space. A few cases read My.Settings.Metric, My.Settings.EnergyUnits or
' My.Settings.CurrencyUnits, so the same key can give different text as those settings change. A
' key that matches no case is returned unchanged.
Option Strict Off
Option Explicit On

''' <summary>
''' Module members are implicitly shared, so the function can be called by its bare name from code
''' in the same project that can see this module.
''' </summary>
Module mod_MixOutputFunctions

  ''' <summary>
  ''' Each Case assigns the label to the function name instead of using Return. Select Case leaves
  ''' after the first matching arm, so exactly one assignment runs per call. Settings are read on
  ''' every call, so calling again after a units change gives the new units.
  ''' </summary>
  Public Function Get_Mix_Output_Label_AsFed(ByVal OutputName As String) As String

    ' The case labels are output keys, not the strings passed to RM.GetString. Several arms look
    ' up a different name from their key: NPN uses "Ammonia", and C12_0 uses "C12:0". Renaming a
    ' case and renaming the string it looks up are therefore separate edits.
    Select Case OutputName

      ' Price is the only label that puts a setting's own value into the text. The currency comes
      ' straight from My.Settings.CurrencyUnits without a lookup, and only the mass denominator
      ' goes through RM.GetString.
      Case "Price"
        ' Metric picks the denominator: True gives the "MT" entry and False gives the "Ton" entry.
        ' For example, Metric True with CurrencyUnits "USD" gives RM.GetString("Price") & " (USD/"
        ' & RM.GetString("MT") & ")". Here the brackets and slash are literal, unlike most arms,
        ' where the whole bracketed suffix is a lookup key.
        If My.Settings.Metric Then
          Get_Mix_Output_Label_AsFed = RM.GetString("Price") & " (" & My.Settings.CurrencyUnits & "/" & RM.GetString("MT") & ")"
        Else
          Get_Mix_Output_Label_AsFed = RM.GetString("Price") & " (" & My.Settings.CurrencyUnits & "/" & RM.GetString("Ton") & ")"
        End If

      ' DM appends a literal " (%)" instead of looking up a bracketed suffix key, so its unit text
      ' never goes through RM.GetString.
      Case "DM"
        Get_Mix_Output_Label_AsFed = RM.GetString("DM") & " (%)"
      ' Most arms from here on share one shape: a name lookup, one space, then a whole bracketed
      ' suffix key such as "(%AF)" passed to RM.GetString. A new output of this kind usually needs
      ' one more arm of the same shape.
      Case "Conc"
        Get_Mix_Output_Label_AsFed = RM.GetString("Conc") & " " & RM.GetString("(%AF)")
      Case "Forage"
        Get_Mix_Output_Label_AsFed = RM.GetString("Forage") & " " & RM.GetString("(%AF)")
      ' CP takes "(%AF)", while the protein fractions after it (SP, ADIP, NDIP and the short
      ' amino-acid keys) take "(%CP)". Their labels therefore name CP as the base rather than the
      ' as-fed amount.
      Case "CP"
        Get_Mix_Output_Label_AsFed = RM.GetString("CP") & " " & RM.GetString("(%AF)")
      Case "SP"
        Get_Mix_Output_Label_AsFed = RM.GetString("SP") & " " & RM.GetString("(%CP)")
      ' The NPN key is shown under the "Ammonia" name with a "(%SP)" suffix, so its label text
      ' does not repeat the key.
      Case "NPN"
        Get_Mix_Output_Label_AsFed = RM.GetString("Ammonia") & " " & RM.GetString("(%SP)")
      ' Every key ending in _DM in this function (NH3_DM, ADIP_DM, NDIP_DM, Lignin_DM, TFA_DM)
      ' gets the "(%AF)" suffix, and each looks up its name without the _DM part.
      Case "NH3_DM"
        Get_Mix_Output_Label_AsFed = RM.GetString("NH3") & " " & RM.GetString("(%AF)")
      ' ADIP and ADIP_DM share the "ADIP" name lookup and differ only after the space: "(%CP)"
      ' versus "(%AF)". NDIP, Lignin and TFA follow the same split.
      Case "ADIP"
        Get_Mix_Output_Label_AsFed = RM.GetString("ADIP") & " " & RM.GetString("(%CP)")
      Case "ADIP_DM"
        Get_Mix_Output_Label_AsFed = RM.GetString("ADIP") & " " & RM.GetString("(%AF)")
      Case "NDIP"
        Get_Mix_Output_Label_AsFed = RM.GetString("NDIP") & " " & RM.GetString("(%CP)")
      Case "NDIP_DM"
        Get_Mix_Output_Label_AsFed = RM.GetString("NDIP") & " " & RM.GetString("(%AF)")
      Case "NFC"
        Get_Mix_Output_Label_AsFed = RM.GetString("NFC") & " " & RM.GetString("(%AF)")
      Case "Acetic"
        Get_Mix_Output_Label_AsFed = RM.GetString("Acetic") & " " & RM.GetString("(%AF)")
      Case "Propionic"
        Get_Mix_Output_Label_AsFed = RM.GetString("Propionic") & " " & RM.GetString("(%AF)")
      Case "Butyric"
        Get_Mix_Output_Label_AsFed = RM.GetString("Butyric") & " " & RM.GetString("(%AF)")
      Case "Lactic"
        Get_Mix_Output_Label_AsFed = RM.GetString("Lactic") & " " & RM.GetString("(%AF)")
      Case "OtherOas"
        Get_Mix_Output_Label_AsFed = RM.GetString("OtherOas") & " " & RM.GetString("(%AF)")
      Case "Sugar"
        Get_Mix_Output_Label_AsFed = RM.GetString("Sugar") & " " & RM.GetString("(%AF)")
      Case "Starch"
        Get_Mix_Output_Label_AsFed = RM.GetString("Starch") & " " & RM.GetString("(%AF)")
      Case "SolFiber"
        Get_Mix_Output_Label_AsFed = RM.GetString("SolFiber") & " " & RM.GetString("(%AF)")
      Case "ADF"
        Get_Mix_Output_Label_AsFed = RM.GetString("ADF") & " " & RM.GetString("(%AF)")
      Case "NDF"
        Get_Mix_Output_Label_AsFed = RM.GetString("NDF") & " " & RM.GetString("(%AF)")
      Case "peNDF"
        Get_Mix_Output_Label_AsFed = RM.GetString("peNDF") & " " & RM.GetString("(%AF)")
      ' Lignin is labelled relative to NDF with "(%NDF)". Lignin_DM, just below, reuses the same
      ' name lookup with "(%AF)".
      Case "Lignin"
        Get_Mix_Output_Label_AsFed = RM.GetString("Lignin") & " " & RM.GetString("(%NDF)")
      Case "Lignin_DM"
        Get_Mix_Output_Label_AsFed = RM.GetString("Lignin") & " " & RM.GetString("(%AF)")
      Case "Ash"
        Get_Mix_Output_Label_AsFed = RM.GetString("Ash") & " " & RM.GetString("(%AF)")
      ' The short amino-acid keys, Met through Trp, all use "(%CP)". The spelled-out keys Leucine,
      ' Isoleucine and Valine further down are separate outputs with "(%AF)", so "Leu" and
      ' "Leucine" give different labels.
      Case "Met"
        Get_Mix_Output_Label_AsFed = RM.GetString("Met") & " " & RM.GetString("(%CP)")
      Case "Lys"
        Get_Mix_Output_Label_AsFed = RM.GetString("Lys") & " " & RM.GetString("(%CP)")
      Case "Arg"
        Get_Mix_Output_Label_AsFed = RM.GetString("Arg") & " " & RM.GetString("(%CP)")
      Case "Thr"
        Get_Mix_Output_Label_AsFed = RM.GetString("Thr") & " " & RM.GetString("(%CP)")
      Case "Leu"
        Get_Mix_Output_Label_AsFed = RM.GetString("Leu") & " " & RM.GetString("(%CP)")
      Case "Ile"
        Get_Mix_Output_Label_AsFed = RM.GetString("Ile") & " " & RM.GetString("(%CP)")
      Case "Val"
        Get_Mix_Output_Label_AsFed = RM.GetString("Val") & " " & RM.GetString("(%CP)")
      Case "His"
        Get_Mix_Output_Label_AsFed = RM.GetString("His") & " " & RM.GetString("(%CP)")
      Case "Phe"
        Get_Mix_Output_Label_AsFed = RM.GetString("Phe") & " " & RM.GetString("(%CP)")
      Case "Trp"
        Get_Mix_Output_Label_AsFed = RM.GetString("Trp") & " " & RM.GetString("(%CP)")
      Case "Leucine"
        Get_Mix_Output_Label_AsFed = RM.GetString("Leucine") & " " & RM.GetString("(%AF)")
      Case "Isoleucine"
        Get_Mix_Output_Label_AsFed = RM.GetString("Isoleucine") & " " & RM.GetString("(%AF)")
      Case "Valine"
        Get_Mix_Output_Label_AsFed = RM.GetString("Valine") & " " & RM.GetString("(%AF)")
      Case "EE"
        Get_Mix_Output_Label_AsFed = RM.GetString("EE") & " " & RM.GetString("(%AF)")
      ' TFA_EE uses the "(%EE)" suffix. TFA_DM, below it, reuses the same "TFA" name with "(%AF)".
      Case "TFA_EE"
        Get_Mix_Output_Label_AsFed = RM.GetString("TFA") & " " & RM.GetString("(%EE)")
      Case "TFA_DM"
        Get_Mix_Output_Label_AsFed = RM.GetString("TFA") & " " & RM.GetString("(%AF)")
      Case "Glycerol"
        Get_Mix_Output_Label_AsFed = RM.GetString("Glycerol") & " " & RM.GetString("(%AF)")
      Case "Pigment"
        Get_Mix_Output_Label_AsFed = RM.GetString("Pigment") & " " & RM.GetString("(%AF)")

      ' Fatty-acid keys turn the underscore into a colon in the name lookup, so C16_1 looks up
      ' "C16:1" and C18_1_Trans looks up "C18:1 Trans". Every arm in this group, OtherLipid
      ' included, ends with "(%TFA)".
      Case "C12_0"
        Get_Mix_Output_Label_AsFed = RM.GetString("C12:0") & " " & RM.GetString("(%TFA)")
      Case "C14_0"
        Get_Mix_Output_Label_AsFed = RM.GetString("C14:0") & " " & RM.GetString("(%TFA)")
      Case "C16_0"
        Get_Mix_Output_Label_AsFed = RM.GetString("C16:0") & " " & RM.GetString("(%TFA)")
      Case "C16_1"
        Get_Mix_Output_Label_AsFed = RM.GetString("C16:1") & " " & RM.GetString("(%TFA)")
      Case "C18_0"
        Get_Mix_Output_Label_AsFed = RM.GetString("C18:0") & " " & RM.GetString("(%TFA)")
      Case "C18_1_Trans"
        Get_Mix_Output_Label_AsFed = RM.GetString("C18:1 Trans") & " " & RM.GetString("(%TFA)")
      Case "C18_1_Cis"
        Get_Mix_Output_Label_AsFed = RM.GetString("C18:1 Cis") & " " & RM.GetString("(%TFA)")
      Case "C18_2"
        Get_Mix_Output_Label_AsFed = RM.GetString("C18:2") & " " & RM.GetString("(%TFA)")
      Case "C18_3"
        Get_Mix_Output_Label_AsFed = RM.GetString("C18:3") & " " & RM.GetString("(%TFA)")
      Case "OtherLipid"
        Get_Mix_Output_Label_AsFed = RM.GetString("Other Lipid") & " " & RM.GetString("(%TFA)")

      ' NEl_3X fetches the whole label, unit included, as one entry. That means four separate
      ' entries cover the four energy-unit and mass combinations, instead of a name plus a suffix.
      Case "NEl_3X"
        ' EnergyUnits must equal "Mcal" exactly to take the first branch, and any other value
        ' falls to the MJ entries. Metric then picks kg when True or lb when False. For example,
        ' EnergyUnits "MJ" with Metric False gives the "NEl-3X (MJ/lb)" entry.
        If My.Settings.EnergyUnits = "Mcal" Then
          If My.Settings.Metric Then
            Get_Mix_Output_Label_AsFed = RM.GetString("NEl-3X (Mcal/kg)")
          Else
            Get_Mix_Output_Label_AsFed = RM.GetString("NEl-3X (Mcal/lb)")
          End If
        Else
          If My.Settings.Metric Then
            Get_Mix_Output_Label_AsFed = RM.GetString("NEl-3X (MJ/kg)")
          Else
            Get_Mix_Output_Label_AsFed = RM.GetString("NEl-3X (MJ/lb)")
          End If
        End If

      ' Ca through Cl use "(%AF)", while Fe through I, below, use "(ppm)". These suffixes are
      ' fixed keys and do not change with Metric.
      Case "Ca"
        Get_Mix_Output_Label_AsFed = RM.GetString("Ca") & " " & RM.GetString("(%AF)")
      Case "P"
        Get_Mix_Output_Label_AsFed = RM.GetString("P") & " " & RM.GetString("(%AF)")
      Case "Mg"
        Get_Mix_Output_Label_AsFed = RM.GetString("Mg") & " " & RM.GetString("(%AF)")
      Case "K"
        Get_Mix_Output_Label_AsFed = RM.GetString("K") & " " & RM.GetString("(%AF)")
      Case "S"
        Get_Mix_Output_Label_AsFed = RM.GetString("S") & " " & RM.GetString("(%AF)")
      Case "Na"
        Get_Mix_Output_Label_AsFed = RM.GetString("Na") & " " & RM.GetString("(%AF)")
      Case "Cl"
        Get_Mix_Output_Label_AsFed = RM.GetString("Cl") & " " & RM.GetString("(%AF)")
      Case "Fe"
        Get_Mix_Output_Label_AsFed = RM.GetString("Fe") & " " & RM.GetString("(ppm)")
      Case "Zn"
        Get_Mix_Output_Label_AsFed = RM.GetString("Zn") & " " & RM.GetString("(ppm)")
      Case "Cu"
        Get_Mix_Output_Label_AsFed = RM.GetString("Cu") & " " & RM.GetString("(ppm)")
      Case "Mn"
        Get_Mix_Output_Label_AsFed = RM.GetString("Mn") & " " & RM.GetString("(ppm)")
      Case "Se"
        Get_Mix_Output_Label_AsFed = RM.GetString("Se") & " " & RM.GetString("(ppm)")
      Case "Co"
        Get_Mix_Output_Label_AsFed = RM.GetString("Co") & " " & RM.GetString("(ppm)")
      Case "I"
        Get_Mix_Output_Label_AsFed = RM.GetString("I") & " " & RM.GetString("(ppm)")
      ' Vitamins A, D and E fetch the whole label in one lookup, like NEl_3X, and only Metric
      ' varies the entry: True picks the per-kg text and False the per-lb text. A and D use KIU,
      ' while E uses IU.
      Case "VitA"
        If My.Settings.Metric Then
          Get_Mix_Output_Label_AsFed = RM.GetString("Vit-A (KIU/kg)")
        Else
          Get_Mix_Output_Label_AsFed = RM.GetString("Vit-A (KIU/lb)")
        End If
      Case "VitD"
        If My.Settings.Metric Then
          Get_Mix_Output_Label_AsFed = RM.GetString("Vit-D (KIU/kg)")
        Else
          Get_Mix_Output_Label_AsFed = RM.GetString("Vit-D (KIU/lb)")
        End If
      Case "VitE"
        If My.Settings.Metric Then
          Get_Mix_Output_Label_AsFed = RM.GetString("Vit-E (IU/kg)")
        Else
          Get_Mix_Output_Label_AsFed = RM.GetString("Vit-E (IU/lb)")
        End If

      Case "Ca_BioAvail"
        Get_Mix_Output_Label_AsFed = RM.GetString("Ca Bio Avail") & " " & RM.GetString("(g/g)")
      Case "P_BioAvail"
        Get_Mix_Output_Label_AsFed = RM.GetString("P Bio Avail") & " " & RM.GetString("(g/g)")
      Case "Mg_BioAvail"
        Get_Mix_Output_Label_AsFed = RM.GetString("Mg Bio Avail") & " " & RM.GetString("(g/g)")
      Case "K_BioAvail"
        Get_Mix_Output_Label_AsFed = RM.GetString("K Bio Avail") & " " & RM.GetString("(g/g)")
      Case "S_BioAvail"
        Get_Mix_Output_Label_AsFed = RM.GetString("S Bio Avail") & " " & RM.GetString("(g/g)")
      Case "Na_BioAvail"
        Get_Mix_Output_Label_AsFed = RM.GetString("Na Bio Avail") & " " & RM.GetString("(g/g)")
      Case "Cl_BioAvail"
        Get_Mix_Output_Label_AsFed = RM.GetString("Cl Bio Avail") & " " & RM.GetString("(g/g)")
      Case "Fe_BioAvail"
        Get_Mix_Output_Label_AsFed = RM.GetString("Fe Bio Avail") & " " & RM.GetString("(g/g)")
      Case "Zn_BioAvail"
        Get_Mix_Output_Label_AsFed = RM.GetString("Zn Bio Avail") & " " & RM.GetString("(mg/mg)")
      Case "Cu_BioAvail"
        Get_Mix_Output_Label_AsFed = RM.GetString("Cu Bio Avail") & " " & RM.GetString("(mg/mg)")
      Case "Mn_BioAvail"
        Get_Mix_Output_Label_AsFed = RM.GetString("Mn Bio Avail") & " " & RM.GetString("(mg/mg)")
      Case "Se_BioAvail"
        Get_Mix_Output_Label_AsFed = RM.GetString("Se Bio Avail") & " " & RM.GetString("(mg/mg)")
      Case "Co_BioAvail"
        Get_Mix_Output_Label_AsFed = RM.GetString("Co Bio Avail") & " " & RM.GetString("(mg/mg)")
      Case "I_BioAvail"
        Get_Mix_Output_Label_AsFed = RM.GetString("I Bio Avail") & " " & RM.GetString("(mg/mg)")
      Case "VitA_BioAvail"
        Get_Mix_Output_Label_AsFed = RM.GetString("Vit-A Bio Avail") & " " & RM.GetString("(IU/IU)")
      Case "VitD_BioAvail"
        Get_Mix_Output_Label_AsFed = RM.GetString("Vit-D Bio Avail") & " " & RM.GetString("(IU/IU)")
      Case "VitE_BioAvail"
        Get_Mix_Output_Label_AsFed = RM.GetString("Vit-E Bio Avail") & " " & RM.GetString("(IU/IU)")

      ' Most additive keys use "(ppm)". Underscores in keys such as Beta_Agonist and
      ' Zinc_Bacitracin become spaces in the name lookup.
      Case "Monensin"
        Get_Mix_Output_Label_AsFed = RM.GetString("Monensin") & " " & RM.GetString("(ppm)")
      Case "Lasalocid"
        Get_Mix_Output_Label_AsFed = RM.GetString("Lasalocid") & " " & RM.GetString("(ppm)")
      Case "Decoquinate"
        Get_Mix_Output_Label_AsFed = RM.GetString("Decoquinate") & " " & RM.GetString("(ppm)")
      ' Yeast has a fixed "(10^6 cfu/kg)" suffix that ignores the Metric setting, unlike the
      ' vitamin arms.
      Case "Yeast"
        Get_Mix_Output_Label_AsFed = RM.GetString("Yeast") & " " & RM.GetString("(10^6 cfu/kg)")
      Case "Beta_Agonist"
        Get_Mix_Output_Label_AsFed = RM.GetString("Beta Agonist") & " " & RM.GetString("(ppm)")
      Case "Virginiamycin"
        Get_Mix_Output_Label_AsFed = RM.GetString("Virginiamycin") & " " & RM.GetString("(ppm)")
      Case "Aureomycin"
        Get_Mix_Output_Label_AsFed = RM.GetString("Aureomycin") & " " & RM.GetString("(ppm)")
      Case "Chlortetracycline"
        Get_Mix_Output_Label_AsFed = RM.GetString("Chlortetracycline") & " " & RM.GetString("(ppm)")
      Case "Oxytetracycline"
        Get_Mix_Output_Label_AsFed = RM.GetString("Oxytetracycline") & " " & RM.GetString("(ppm)")
      Case "Salinomycin"
        Get_Mix_Output_Label_AsFed = RM.GetString("Salinomycin") & " " & RM.GetString("(ppm)")
      Case "Zinc_Bacitracin"
        Get_Mix_Output_Label_AsFed = RM.GetString("Zinc Bacitracin") & " " & RM.GetString("(ppm)")
      Case "Niacin"
        Get_Mix_Output_Label_AsFed = RM.GetString("Niacin") & " " & RM.GetString("(%AF)")
      Case "Biotin"
        Get_Mix_Output_Label_AsFed = RM.GetString("Biotin") & " " & RM.GetString("(ppm)")
      Case "Choline"
        Get_Mix_Output_Label_AsFed = RM.GetString("Choline") & " " & RM.GetString("(ppm)")
      Case "Chromium"
        Get_Mix_Output_Label_AsFed = RM.GetString("Chromium") & " " & RM.GetString("(ppm)")
      ' Each Org_ arm takes a suffix naming a parent element ("(%Chromium)", "(%Zn)", "(%Cu)" and
      ' so on) rather than the as-fed base. The Org_ prefix becomes "Organic " in the name lookup.
      Case "Org_Chromium"
        Get_Mix_Output_Label_AsFed = RM.GetString("Organic Chromium") & " " & RM.GetString("(%Chromium)")
      Case "Org_Zinc"
        Get_Mix_Output_Label_AsFed = RM.GetString("Organic Zinc") & " " & RM.GetString("(%Zn)")
      Case "Org_Copper"
        Get_Mix_Output_Label_AsFed = RM.GetString("Organic Copper") & " " & RM.GetString("(%Cu)")
      Case "Org_Manganese"
        Get_Mix_Output_Label_AsFed = RM.GetString("Organic Manganese") & " " & RM.GetString("(%Mn)")
      Case "Org_Selenium"
        Get_Mix_Output_Label_AsFed = RM.GetString("Organic Selenium") & " " & RM.GetString("(%Se)")
      Case "Org_Cobalt"
        Get_Mix_Output_Label_AsFed = RM.GetString("Organic Cobalt") & " " & RM.GetString("(%Co)")
      Case "Enzymes"
        Get_Mix_Output_Label_AsFed = RM.GetString("Enzymes") & " " & RM.GetString("(act/kg)")
      Case "Toxin_Binders"
        Get_Mix_Output_Label_AsFed = RM.GetString("Toxin Binders") & " " & RM.GetString("(act/kg)")
      Case "Flavor"
        Get_Mix_Output_Label_AsFed = RM.GetString("Flavor") & " " & RM.GetString("(%AF)")

      ' DCAD1 and DCAD2 join the name and "(meq/kg)" with two spaces instead of one, so their
      ' spacing differs from every other two-part label here.
      Case "DCAD1"
        Get_Mix_Output_Label_AsFed = RM.GetString("DCAD1") & "  " & RM.GetString("(meq/kg)")
      Case "DCAD2"
        Get_Mix_Output_Label_AsFed = RM.GetString("DCAD2") & "  " & RM.GetString("(meq/kg)")

      ' The inputted DCAD keys return only the name lookup, with no unit suffix.
      Case "Inputted_DCAD1"
        Get_Mix_Output_Label_AsFed = RM.GetString("Inputted DCAD1")
      Case "Inputted_DCAD2"
        Get_Mix_Output_Label_AsFed = RM.GetString("Inputted DCAD2")

      ' The added-mineral arms follow the base mineral units: "(%AF)" for Ca through Cl and
      ' "(ppm)" for Fe through I. Each has its own "X Added" name lookup.
      Case "Ca_Added"
        Get_Mix_Output_Label_AsFed = RM.GetString("Ca Added") & " " & RM.GetString("(%AF)")
      Case "P_Added"
        Get_Mix_Output_Label_AsFed = RM.GetString("P Added") & " " & RM.GetString("(%AF)")
      Case "Mg_Added"
        Get_Mix_Output_Label_AsFed = RM.GetString("Mg Added") & " " & RM.GetString("(%AF)")
      Case "K_Added"
        Get_Mix_Output_Label_AsFed = RM.GetString("K Added") & " " & RM.GetString("(%AF)")
      Case "S_Added"
        Get_Mix_Output_Label_AsFed = RM.GetString("S Added") & " " & RM.GetString("(%AF)")
      Case "Na_Added"
        Get_Mix_Output_Label_AsFed = RM.GetString("Na Added") & " " & RM.GetString("(%AF)")
      Case "Cl_Added"
        Get_Mix_Output_Label_AsFed = RM.GetString("Cl Added") & " " & RM.GetString("(%AF)")
      Case "Fe_Added"
        Get_Mix_Output_Label_AsFed = RM.GetString("Fe Added") & " " & RM.GetString("(ppm)")
      Case "Zn_Added"
        Get_Mix_Output_Label_AsFed = RM.GetString("Zn Added") & " " & RM.GetString("(ppm)")
      Case "Cu_Added"
        Get_Mix_Output_Label_AsFed = RM.GetString("Cu Added") & " " & RM.GetString("(ppm)")
      Case "Mn_Added"
        Get_Mix_Output_Label_AsFed = RM.GetString("Mn Added") & " " & RM.GetString("(ppm)")
      Case "Se_Added"
        Get_Mix_Output_Label_AsFed = RM.GetString("Se Added") & " " & RM.GetString("(ppm)")
      Case "Co_Added"
        Get_Mix_Output_Label_AsFed = RM.GetString("Co Added") & " " & RM.GetString("(ppm)")
      Case "I_Added"
        Get_Mix_Output_Label_AsFed = RM.GetString("I Added") & " " & RM.GetString("(ppm)")

      ' The added-vitamin arms work differently from VitA, VitD and VitE above. They write the
      ' brackets literally and look up only the unit ("KIU/kg", "KIU/lb", "IU/kg", "IU/lb"), so
      ' these unit strings are separate lookup keys from the whole-label vitamin entries.
      Case "VitA_Added"
        If My.Settings.Metric Then
          Get_Mix_Output_Label_AsFed = RM.GetString("Vit. A Added") & " (" & RM.GetString("KIU/kg") & ")"
        Else
          Get_Mix_Output_Label_AsFed = RM.GetString("Vit. A Added") & " (" & RM.GetString("KIU/lb") & ")"
        End If

      Case "VitD_Added"
        If My.Settings.Metric Then
          Get_Mix_Output_Label_AsFed = RM.GetString("Vit. D Added") & " (" & RM.GetString("KIU/kg") & ")"
        Else
          Get_Mix_Output_Label_AsFed = RM.GetString("Vit. D Added") & " (" & RM.GetString("KIU/lb") & ")"
        End If

      Case "VitE_Added"
        If My.Settings.Metric Then
          Get_Mix_Output_Label_AsFed = RM.GetString("Vit. E Added") & " (" & RM.GetString("IU/kg") & ")"
        Else
          Get_Mix_Output_Label_AsFed = RM.GetString("Vit. E Added") & " (" & RM.GetString("IU/lb") & ")"
        End If

      Case "Niacin_Added"
        Get_Mix_Output_Label_AsFed = RM.GetString("Niacin Added") & " " & RM.GetString("(%AF)")
      Case "Choline_Added"
        Get_Mix_Output_Label_AsFed = RM.GetString("Choline Added") & " " & RM.GetString("(ppm)")

      ' The inputted and ingredient keys here keep the name-plus-suffix shape. Vegetable_Fat is
      ' labelled relative to EE and Animal_Protein relative to CP.
      Case "Inputted_RUP"
        Get_Mix_Output_Label_AsFed = RM.GetString("Inputted RUP") & " " & RM.GetString("(%AF)")
      Case "Urea"
        Get_Mix_Output_Label_AsFed = RM.GetString("Urea") & " " & RM.GetString("(%AF)")
      Case "Vegetable_Fat"
        Get_Mix_Output_Label_AsFed = RM.GetString("Vegetable Fat") & " " & RM.GetString("(%EE)")
      Case "Animal_Protein"
        Get_Mix_Output_Label_AsFed = RM.GetString("Animal Protein") & " " & RM.GetString("(%CP)")

      ' Inputted NEg, and Inputted NEm below, combine both settings like NEl_3X. They build the
      ' label from a name lookup plus a separately looked-up unit inside literal brackets. For
      ' example, EnergyUnits "Mcal" with Metric True gives RM.GetString("Inputted NEg") & " (" &
      ' RM.GetString("Mcal/kg") & ")".
      Case "Inputted_NEg"
        If My.Settings.EnergyUnits = "Mcal" Then
          If My.Settings.Metric Then
            Get_Mix_Output_Label_AsFed = RM.GetString("Inputted NEg") & " (" & RM.GetString("Mcal/kg") & ")"
          Else
            Get_Mix_Output_Label_AsFed = RM.GetString("Inputted NEg") & " (" & RM.GetString("Mcal/lb") & ")"
          End If
        Else
          If My.Settings.Metric Then
            Get_Mix_Output_Label_AsFed = RM.GetString("Inputted NEg") & " (" & RM.GetString("MJ/kg") & ")"
          Else
            Get_Mix_Output_Label_AsFed = RM.GetString("Inputted NEg") & " (" & RM.GetString("MJ/lb") & ")"
          End If
        End If

      Case "Inputted_NEm"
        If My.Settings.EnergyUnits = "Mcal" Then
          If My.Settings.Metric Then
            Get_Mix_Output_Label_AsFed = RM.GetString("Inputted NEm") & " (" & RM.GetString("Mcal/kg") & ")"
          Else
            Get_Mix_Output_Label_AsFed = RM.GetString("Inputted NEm") & " (" & RM.GetString("Mcal/lb") & ")"
          End If
        Else
          If My.Settings.Metric Then
            Get_Mix_Output_Label_AsFed = RM.GetString("Inputted NEm") & " (" & RM.GetString("MJ/kg") & ")"
          Else
            Get_Mix_Output_Label_AsFed = RM.GetString("Inputted NEm") & " (" & RM.GetString("MJ/lb") & ")"
          End If
        End If

      ' Inputted TDN has no unit choice and always takes "(%AF)".
      Case "Inputted_TDN"
        Get_Mix_Output_Label_AsFed = RM.GetString("Inputted TDN") & " " & RM.GetString("(%AF)")

      Case "Salt"
        Get_Mix_Output_Label_AsFed = RM.GetString("Salt") & " " & RM.GetString("(%AF)")
      ' Organic_Fe looks up the "Organic Iron" name with a "(%Fe)" suffix, like the Org_ arms. Its
      ' key spelling differs from theirs, though, so it must be matched exactly as written.
      Case "Organic_Fe"
        Get_Mix_Output_Label_AsFed = RM.GetString("Organic Iron") & " " & RM.GetString("(%Fe)")
      Case "Carotene"
        Get_Mix_Output_Label_AsFed = RM.GetString("Carotene") & " " & RM.GetString("(ppm)")
      Case "Beta_Carotene"
        Get_Mix_Output_Label_AsFed = RM.GetString("Beta Carotene") & " " & RM.GetString("(%AF)")
      Case "Thiamine"
        Get_Mix_Output_Label_AsFed = RM.GetString("Thiamine") & " " & RM.GetString("(%AF)")
      Case "Amprolium"
        Get_Mix_Output_Label_AsFed = RM.GetString("Amprolium") & " " & RM.GetString("(%AF)")
      Case "Bambermycin"
        Get_Mix_Output_Label_AsFed = RM.GetString("Bambermycin") & " " & RM.GetString("(g/kg)")
      Case "Fenbendazole"
        Get_Mix_Output_Label_AsFed = RM.GetString("Fenbendazole") & " " & RM.GetString("(%AF)")
      Case "MGA"
        Get_Mix_Output_Label_AsFed = RM.GetString("MGA") & " " & RM.GetString("(ppm)")
      Case "Neomycin_Base"
        Get_Mix_Output_Label_AsFed = RM.GetString("Neomycin Base") & " " & RM.GetString("(g/kg)")
      Case "Rabon"
        Get_Mix_Output_Label_AsFed = RM.GetString("Rabon") & " " & RM.GetString("(%AF)")
      Case "Rumatel"
        Get_Mix_Output_Label_AsFed = RM.GetString("Rumatel") & " " & RM.GetString("(%AF)")
      Case "Tylosin"
        Get_Mix_Output_Label_AsFed = RM.GetString("Tylosin") & " " & RM.GetString("(g/kg)")
      Case "Tilmicosin"
        Get_Mix_Output_Label_AsFed = RM.GetString("Tilmicosin") & " " & RM.GetString("(g/kg)")
      Case "EDDI"
        Get_Mix_Output_Label_AsFed = RM.GetString("EDDI") & " " & RM.GetString("(ppm)")
      Case "Altosid"
        Get_Mix_Output_Label_AsFed = RM.GetString("Altosid") & " " & RM.GetString("(%AF)")
      Case "Clarifly"
        Get_Mix_Output_Label_AsFed = RM.GetString("Clarifly") & " " & RM.GetString("(%AF)")
      Case "Zilpaterol"
        Get_Mix_Output_Label_AsFed = RM.GetString("Zilpaterol") & " " & RM.GetString("(g/kg)")
      Case "Natural_Vit_E"
        Get_Mix_Output_Label_AsFed = RM.GetString("Natural Vit. E") & " " & RM.GetString("(%E)")
      Case "TSI"
        Get_Mix_Output_Label_AsFed = RM.GetString("TSI") & " " & RM.GetString("(%AF)")
      Case "Gosypol"
        Get_Mix_Output_Label_AsFed = RM.GetString("Gosypol") & " " & RM.GetString("(%AF)")
      Case "DHA"
        Get_Mix_Output_Label_AsFed = RM.GetString("DHA") & " " & RM.GetString("(%AF)")
      Case "EPA"
        Get_Mix_Output_Label_AsFed = RM.GetString("EPA") & " " & RM.GetString("(%AF)")
      Case "Molybdenum"
        Get_Mix_Output_Label_AsFed = RM.GetString("Molybdenum") & " " & RM.GetString("(ppm)")
      ' Toxin keys choose between "(ppb)" and "(ppm)" one by one. Aflatoxins and Vomitoxin use
      ' ppb, and DON, Zearalenone and Fumonisin B1 use ppm. Fumonisin B2 and B3 use ppb, so units
      ' must be checked arm by arm.
      Case "Aflatoxin_B1"
        Get_Mix_Output_Label_AsFed = RM.GetString("Aflatoxin B1") & " " & RM.GetString("(ppb)")
      Case "Aflatoxin_B2"
        Get_Mix_Output_Label_AsFed = RM.GetString("Aflatoxin B2") & " " & RM.GetString("(ppb)")
      Case "Aflatoxin_G1"
        Get_Mix_Output_Label_AsFed = RM.GetString("Aflatoxin G1") & " " & RM.GetString("(ppb)")
      Case "Aflatoxin_G2"
        Get_Mix_Output_Label_AsFed = RM.GetString("Aflatoxin G2") & " " & RM.GetString("(ppb)")
      Case "Vomitoxin"
        Get_Mix_Output_Label_AsFed = RM.GetString("Vomitoxin") & " " & RM.GetString("(ppb)")
      Case "DON_3_Acetyl"
        Get_Mix_Output_Label_AsFed = RM.GetString("DON 3 Acetyl") & " " & RM.GetString("(ppm)")
      Case "DON_15_Acetyl"
        Get_Mix_Output_Label_AsFed = RM.GetString("DON 15 Acetyl") & " " & RM.GetString("(ppm)")
      Case "Zearalenone"
        Get_Mix_Output_Label_AsFed = RM.GetString("Zearalenone") & " " & RM.GetString("(ppm)")
      Case "Ochratoxin"
        Get_Mix_Output_Label_AsFed = RM.GetString("Ochratoxin") & " " & RM.GetString("(ppm)")
      Case "T2"
        Get_Mix_Output_Label_AsFed = RM.GetString("T2") & " " & RM.GetString("(ppm)")
      Case "Fumonisin_B1"
        Get_Mix_Output_Label_AsFed = RM.GetString("Fumonisin B1") & " " & RM.GetString("(ppm)")
      Case "Fumonisin_B2"
        Get_Mix_Output_Label_AsFed = RM.GetString("Fumonisin B2") & " " & RM.GetString("(ppb)")
      Case "Fumonisin_B3"
        Get_Mix_Output_Label_AsFed = RM.GetString("Fumonisin B3") & " " & RM.GetString("(ppb)")
      Case "Mold"
        Get_Mix_Output_Label_AsFed = RM.GetString("Mold") & " " & RM.GetString("(CFU/g)")
      Case "Ergot"
        Get_Mix_Output_Label_AsFed = RM.GetString("Ergot") & " " & RM.GetString("(ppm)")
      Case "Slaframine"
        Get_Mix_Output_Label_AsFed = RM.GetString("Slaframine") & " " & RM.GetString("(ppm)")
      Case "Patulin"
        Get_Mix_Output_Label_AsFed = RM.GetString("Patulin") & " " & RM.GetString("(ppm)")
      Case "Citrinin"
        Get_Mix_Output_Label_AsFed = RM.GetString("Citrinin") & " " & RM.GetString("(CFU/g)")
      Case "P_Avail"
        Get_Mix_Output_Label_AsFed = RM.GetString("P Available") & " " & RM.GetString("(%AF)")
      Case "uNDF"
        Get_Mix_Output_Label_AsFed = RM.GetString("uNDF") & " " & RM.GetString("(%AF)")
      ' dNDF_x returns only its name lookup, with no unit.
      Case "dNDF_x"
        Get_Mix_Output_Label_AsFed = RM.GetString("dNDF x")
      ' dStarch2 and dStarch7 are labelled relative to starch, and their name lookups spell out
      ' the hour. For example, dStarch2 looks up "dStarch 2hr".
      Case "dStarch2"
        Get_Mix_Output_Label_AsFed = RM.GetString("dStarch 2hr") & " " & RM.GetString("(%Starch)")
      Case "dStarch7"
        Get_Mix_Output_Label_AsFed = RM.GetString("dStarch 7hr") & " " & RM.GetString("(%Starch)")
      ' The timed dNDF keys, and RUN_Ross, IUN_Ross and CHO_C after them, return only their name
      ' lookup. The underscore becomes a space, so dNDF_30HR looks up "dNDF 30HR".
      Case "dNDF_12HR"
        Get_Mix_Output_Label_AsFed = RM.GetString("dNDF 12HR")
      Case "dNDF_30HR"
        Get_Mix_Output_Label_AsFed = RM.GetString("dNDF 30HR")
      Case "dNDF_72HR"
        Get_Mix_Output_Label_AsFed = RM.GetString("dNDF 72HR")
      Case "dNDF_120HR"
        Get_Mix_Output_Label_AsFed = RM.GetString("dNDF 120HR")
      Case "dNDF_240HR"
        Get_Mix_Output_Label_AsFed = RM.GetString("dNDF 240HR")
      Case "RUN_Ross"
        Get_Mix_Output_Label_AsFed = RM.GetString("RUN Ross")
      Case "IUN_Ross"
        Get_Mix_Output_Label_AsFed = RM.GetString("IUN Ross")
      Case "CHO_C"
        Get_Mix_Output_Label_AsFed = RM.GetString("CHO C")
      ' Any key not listed, including an empty string, is returned exactly as passed in. An
      ' unrecognised output therefore still gets a visible label, equal to its raw key, instead of
      ' causing an error in this function.
      Case Else
        Get_Mix_Output_Label_AsFed = OutputName
    End Select

  End Function

End Module

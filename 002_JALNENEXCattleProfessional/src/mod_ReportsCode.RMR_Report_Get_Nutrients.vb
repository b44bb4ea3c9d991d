''' <summary>
''' Builds the nutrient table for a composite feed as four parallel lists, where row i is Labels(i),
''' Units(i), DM_Values(i) and AF_Values(i). RMR_Report_Get_Nutrients reads most composition values
''' straight from the composite's properties. It takes RUP and the net energy concentrations from C,
''' keyed by the composite's ID. Each as-fed figure is built from the dry-matter figure and the
''' composite's DM fraction, which is computed once at the top. Unit text and some value conversions
''' depend on My.Settings.Metric and My.Settings.EnergyUnits.
''' </summary>
Module mod_ReportsCode


  ''' <summary>
  ''' The four ByRef lists are replaced rather than appended to, so whatever the caller passed in is
  ''' discarded and its variables hold fresh lists on return. Every row adds exactly one entry to
  ''' each of the four lists. Adding, removing or reordering a row means changing all four together,
  ''' or the indexes of every later row drift apart.
  ''' </summary>
  Public Sub RMR_Report_Get_Nutrients(ByVal C As Cattle_Class_Library.clsCattle, ByVal CompFeed As Cattle_Class_Library.clsComposite, ByRef Labels As List(Of String), ByRef Units As List(Of String), ByRef DM_Values As List(Of Single), ByRef AF_Values As List(Of Single))
    ' This is the fraction that turns a dry-matter value into an as-fed value; for DM = 45 it is
    ' 0.45.
    Dim DMTODMAC As Single
    Dim FeedId As String
    Try
      ' DM is a percentage, so dividing by 100 gives the fraction, e.g. 45 / 100 = 0.45.
      DMTODMAC = CompFeed.DM / 100

    Catch ex As Exception
      ' If reading CompFeed.DM throws, the factor falls back to 0. Every as-fed entry that
      ' multiplies by DMTODMAC then comes out as 0 instead of the report stopping here.
      DMTODMAC = 0.0
    End Try

    ' With fresh lists, index 0 is Crude Protein and the rows follow the order of the Add calls
    ' below.
    Labels = New List(Of String)
    Units = New List(Of String)
    DM_Values = New List(Of Single)
    AF_Values = New List(Of Single)

    ' For the protein rows, with CP = 16 and DM = 45, DM_Values gets 16 and AF_Values gets 16 *
    ' 0.45 = 7.2.
    Labels.Add(RM.GetString("Crude Protein"))
    Units.Add(RM.GetString("%"))
    DM_Values.Add(CompFeed.CP)
    AF_Values.Add(CompFeed.CP * DMTODMAC)
    Labels.Add(RM.GetString("Sol. CP"))
    Units.Add(RM.GetString("%CP"))
    DM_Values.Add(CompFeed.SP)
    AF_Values.Add(CompFeed.SP * DMTODMAC)

    ' The ID is read once so that every per-feed lookup on C below uses the same key.
    FeedId = CompFeed.ID

    Labels.Add(RM.GetString("RUP"))
    Units.Add(RM.GetString("%CP"))
    ' C.Opt_per_RUP_CP returns a fraction of CP, which is scaled here to a percent; 0.35 becomes
    ' 35.
    DM_Values.Add(C.Opt_per_RUP_CP(FeedId) * 100)
    AF_Values.Add(C.Opt_per_RUP_CP(FeedId) * 100 * DMTODMAC)
    Labels.Add(RM.GetString("RDP"))
    Units.Add(RM.GetString("%CP"))
    ' RDP is the rest of CP after RUP, so on a DM basis the two rows always add up to 100. With
    ' RUP at 35, RDP is 65, and at DM 45 their as-fed values are 15.75 and 29.25.
    DM_Values.Add(100 - C.Opt_per_RUP_CP(FeedId) * 100)
    AF_Values.Add((100 - C.Opt_per_RUP_CP(FeedId) * 100) * DMTODMAC)

    Labels.Add(RM.GetString("Fat Total"))
    Units.Add(RM.GetString("%DM"))
    DM_Values.Add(CompFeed.EE)
    AF_Values.Add(CompFeed.EE * DMTODMAC)
    Labels.Add(RM.GetString("Fat Veg Unpr"))
    Units.Add(RM.GetString("%DM"))
    DM_Values.Add(CompFeed.Vegetable_Fat)
    AF_Values.Add(CompFeed.Vegetable_Fat * DMTODMAC)

    Labels.Add(RM.GetString("ADF"))
    Units.Add(RM.GetString("%DM"))
    DM_Values.Add(CompFeed.ADF)
    AF_Values.Add(CompFeed.ADF * DMTODMAC)
    Labels.Add(RM.GetString("aNDFom"))
    Units.Add(RM.GetString("%DM"))
    DM_Values.Add(CompFeed.NDF)
    AF_Values.Add(CompFeed.NDF * DMTODMAC)

    Labels.Add(RM.GetString("NEl"))
    ' Only the exact string "Mcal" selects Mcal units; any other setting value shows MJ. Metric
    ' picks kg over lb. The same nested choice is repeated for NEg and NEm, so a change to the
    ' unit rules has to be made in all three places.
    If My.Settings.EnergyUnits = "Mcal" Then
      If My.Settings.Metric Then
        Units.Add(RM.GetString("Mcal/kg"))
      Else
        Units.Add(RM.GetString("Mcal/lb"))
      End If
    Else
      If My.Settings.Metric Then
        Units.Add(RM.GetString("MJ/kg"))
      Else
        Units.Add(RM.GetString("MJ/lb"))
      End If
    End If


    ' The concentration from C goes through DisplayPerWeight and then DisplayEnergy before the DM
    ' factor is applied. The unit text chosen above must stay in step with these conversions.
    DM_Values.Add(DisplayEnergy(DisplayPerWeight(C.Opt_NEl_Conc(FeedId))))
    AF_Values.Add(DisplayEnergy(DisplayPerWeight(C.Opt_NEl_Conc(FeedId))) * DMTODMAC)
    Labels.Add(RM.GetString("NEg"))
    If My.Settings.EnergyUnits = "Mcal" Then
      If My.Settings.Metric Then
        Units.Add(RM.GetString("Mcal/kg"))
      Else
        Units.Add(RM.GetString("Mcal/lb"))
      End If
    Else
      If My.Settings.Metric Then
        Units.Add(RM.GetString("MJ/kg"))
      Else
        Units.Add(RM.GetString("MJ/lb"))
      End If
    End If
    DM_Values.Add(DisplayEnergy(DisplayPerWeight(C.Opt_NEg_Conc(FeedId))))
    AF_Values.Add(DisplayEnergy(DisplayPerWeight(C.Opt_NEg_Conc(FeedId))) * DMTODMAC)

    ' NEm follows the same unit choice and conversion chain as NEl and NEg.
    Labels.Add(RM.GetString("NEm"))
    If My.Settings.EnergyUnits = "Mcal" Then
      If My.Settings.Metric Then
        Units.Add(RM.GetString("Mcal/kg"))
      Else
        Units.Add(RM.GetString("Mcal/lb"))
      End If
    Else
      If My.Settings.Metric Then
        Units.Add(RM.GetString("MJ/kg"))
      Else
        Units.Add(RM.GetString("MJ/lb"))
      End If
    End If
    DM_Values.Add(DisplayEnergy(DisplayPerWeight(C.Opt_NEm_Conc(FeedId))))
    AF_Values.Add(DisplayEnergy(DisplayPerWeight(C.Opt_NEm_Conc(FeedId))) * DMTODMAC)
    ' From Ash through DCAD, each row is a plain composite property shown unchanged on the DM side
    ' and multiplied by the factor for AF.
    Labels.Add(RM.GetString("Ash"))
    Units.Add(RM.GetString("%DM"))
    DM_Values.Add(CompFeed.Ash)
    AF_Values.Add(CompFeed.Ash * DMTODMAC)
    Labels.Add(RM.GetString("Ca"))
    Units.Add(RM.GetString("%DM"))
    DM_Values.Add(CompFeed.Ca)
    AF_Values.Add(CompFeed.Ca * DMTODMAC)
    Labels.Add(RM.GetString("P"))
    Units.Add(RM.GetString("%DM"))
    DM_Values.Add(CompFeed.P)
    AF_Values.Add(CompFeed.P * DMTODMAC)
    Labels.Add(RM.GetString("Salt"))
    Units.Add(RM.GetString("%DM"))
    DM_Values.Add(CompFeed.Salt)
    AF_Values.Add(CompFeed.Salt * DMTODMAC)
    Labels.Add(RM.GetString("Na"))
    Units.Add(RM.GetString("%DM"))
    DM_Values.Add(CompFeed.Na)
    AF_Values.Add(CompFeed.Na * DMTODMAC)
    Labels.Add(RM.GetString("Cl"))
    Units.Add(RM.GetString("%DM"))
    DM_Values.Add(CompFeed.Cl)
    AF_Values.Add(CompFeed.Cl * DMTODMAC)
    Labels.Add(RM.GetString("Mg"))
    Units.Add(RM.GetString("%DM"))
    DM_Values.Add(CompFeed.Mg)
    AF_Values.Add(CompFeed.Mg * DMTODMAC)
    Labels.Add(RM.GetString("K"))
    Units.Add(RM.GetString("%DM"))
    DM_Values.Add(CompFeed.K)
    AF_Values.Add(CompFeed.K * DMTODMAC)
    Labels.Add(RM.GetString("S"))
    Units.Add(RM.GetString("%DM"))
    DM_Values.Add(CompFeed.S)
    AF_Values.Add(CompFeed.S * DMTODMAC)
    ' Trace minerals come in groups per element: added, total and, for Co, Cu, Mn, Se and Zn, an
    ' organic row. All are in ppm, and each comes from its own property, so no row is derived from
    ' another here.
    Labels.Add(RM.GetString("Co Added"))
    Units.Add(RM.GetString("ppm"))
    DM_Values.Add(CompFeed.Co_Added)
    AF_Values.Add(CompFeed.Co_Added * DMTODMAC)
    Labels.Add(RM.GetString("Co Total"))
    Units.Add(RM.GetString("ppm"))
    DM_Values.Add(CompFeed.Co)
    AF_Values.Add(CompFeed.Co * DMTODMAC)
    Labels.Add(RM.GetString("Organic Co"))
    Units.Add(RM.GetString("ppm"))
    DM_Values.Add(CompFeed.Org_Cobalt)
    AF_Values.Add(CompFeed.Org_Cobalt * DMTODMAC)
    Labels.Add(RM.GetString("Cu Added"))
    Units.Add(RM.GetString("ppm"))
    DM_Values.Add(CompFeed.Cu_Added)
    AF_Values.Add(CompFeed.Cu_Added * DMTODMAC)
    Labels.Add(RM.GetString("Cu Total"))
    Units.Add(RM.GetString("ppm"))
    DM_Values.Add(CompFeed.Cu)
    AF_Values.Add(CompFeed.Cu * DMTODMAC)
    Labels.Add(RM.GetString("Organic Cu"))
    Units.Add(RM.GetString("ppm"))
    DM_Values.Add(CompFeed.Org_Copper)
    AF_Values.Add(CompFeed.Org_Copper * DMTODMAC)
    Labels.Add(RM.GetString("I Added"))
    Units.Add(RM.GetString("ppm"))
    DM_Values.Add(CompFeed.I_Added)
    AF_Values.Add(CompFeed.I_Added * DMTODMAC)
    Labels.Add(RM.GetString("I Total"))
    Units.Add(RM.GetString("ppm"))
    DM_Values.Add(CompFeed.I)
    AF_Values.Add(CompFeed.I * DMTODMAC)
    Labels.Add(RM.GetString("Fe Added"))
    Units.Add(RM.GetString("ppm"))
    DM_Values.Add(CompFeed.Fe_Added)
    AF_Values.Add(CompFeed.Fe_Added * DMTODMAC)
    Labels.Add(RM.GetString("Fe Total"))
    Units.Add(RM.GetString("ppm"))
    DM_Values.Add(CompFeed.Fe)
    AF_Values.Add(CompFeed.Fe * DMTODMAC)
    Labels.Add(RM.GetString("Mn Added"))
    Units.Add(RM.GetString("ppm"))
    DM_Values.Add(CompFeed.Mn_Added)
    AF_Values.Add(CompFeed.Mn_Added * DMTODMAC)
    Labels.Add(RM.GetString("Mn Total"))
    Units.Add(RM.GetString("ppm"))
    DM_Values.Add(CompFeed.Mn)
    AF_Values.Add(CompFeed.Mn * DMTODMAC)
    Labels.Add(RM.GetString("Organic Mn"))
    Units.Add(RM.GetString("ppm"))
    DM_Values.Add(CompFeed.Org_Manganese)
    AF_Values.Add(CompFeed.Org_Manganese * DMTODMAC)
    Labels.Add(RM.GetString("Se Added"))
    Units.Add(RM.GetString("ppm"))
    DM_Values.Add(CompFeed.Se_Added)
    AF_Values.Add(CompFeed.Se_Added * DMTODMAC)
    Labels.Add(RM.GetString("Se Total"))
    Units.Add(RM.GetString("ppm"))
    DM_Values.Add(CompFeed.Se)
    AF_Values.Add(CompFeed.Se * DMTODMAC)
    Labels.Add(RM.GetString("Organic Se"))
    Units.Add(RM.GetString("ppm"))
    DM_Values.Add(CompFeed.Org_Selenium)
    AF_Values.Add(CompFeed.Org_Selenium * DMTODMAC)
    Labels.Add(RM.GetString("Zn Added"))
    Units.Add(RM.GetString("ppm"))
    DM_Values.Add(CompFeed.Zn_Added)
    AF_Values.Add(CompFeed.Zn_Added * DMTODMAC)
    Labels.Add(RM.GetString("Zn Total"))
    Units.Add(RM.GetString("ppm"))
    DM_Values.Add(CompFeed.Zn)
    AF_Values.Add(CompFeed.Zn * DMTODMAC)
    Labels.Add(RM.GetString("Organic Zn"))
    Units.Add(RM.GetString("ppm"))
    DM_Values.Add(CompFeed.Org_Zinc)
    AF_Values.Add(CompFeed.Org_Zinc * DMTODMAC)
    Labels.Add(RM.GetString("DCAD"))
    Units.Add(RM.GetString("Meq/kg"))
    DM_Values.Add(CompFeed.DCAD1)
    AF_Values.Add(CompFeed.DCAD1 * DMTODMAC)
    ' From here on, most vitamin and additive rows pass the raw value through DisplayPerWeight.
    ' The per-kg or per-lb unit is chosen from My.Settings.Metric.
    Labels.Add(RM.GetString("Vit A Added"))
    If My.Settings.Metric Then
      Units.Add(RM.GetString("KIU/kg"))
    Else
      Units.Add(RM.GetString("KIU/lb"))
    End If
    DM_Values.Add(DisplayPerWeight(CompFeed.VitA_Added))
    AF_Values.Add(DisplayPerWeight(CompFeed.VitA_Added) * DMTODMAC)
    Labels.Add(RM.GetString("Vit D Added"))
    If My.Settings.Metric Then
      Units.Add(RM.GetString("KIU/kg"))
    Else
      Units.Add(RM.GetString("KIU/lb"))
    End If
    DM_Values.Add(DisplayPerWeight(CompFeed.VitD_Added))
    AF_Values.Add(DisplayPerWeight(CompFeed.VitD_Added) * DMTODMAC)
    Labels.Add(RM.GetString("Vit E Added"))
    If My.Settings.Metric Then
      Units.Add(RM.GetString("IU/kg"))
    Else
      Units.Add(RM.GetString("IU/lb"))
    End If
    DM_Values.Add(DisplayPerWeight(CompFeed.VitE_Added))
    AF_Values.Add(DisplayPerWeight(CompFeed.VitE_Added) * DMTODMAC)
    Labels.Add(RM.GetString("Niacin Added"))
    If My.Settings.Metric Then
      Units.Add(RM.GetString("mg/kg"))
    Else
      Units.Add(RM.GetString("mg/lb"))
    End If
    ' Niacin is multiplied by 10000 before conversion. For the AF entry, the product Niacin_Added
    ' * 10000 * DMTODMAC is converted as one value.
    DM_Values.Add(DisplayPerWeight(CompFeed.Niacin_Added * 10000))
    AF_Values.Add(DisplayPerWeight(CompFeed.Niacin_Added * 10000 * DMTODMAC))
    Labels.Add(RM.GetString("Choline Added"))
    If My.Settings.Metric Then
      Units.Add(RM.GetString("mg/kg"))
    Else
      Units.Add(RM.GetString("mg/lb"))
    End If
    DM_Values.Add(DisplayPerWeight(CompFeed.Choline_Added))
    ' As with niacin, the DM factor is applied before DisplayPerWeight rather than to its result.
    AF_Values.Add(DisplayPerWeight(CompFeed.Choline_Added * DMTODMAC))
    Labels.Add(RM.GetString("Dry Matter"))
    Units.Add(RM.GetString("%"))
    DM_Values.Add(CompFeed.DM)
    ' No as-fed value is computed for dry matter. AF_Values gets the fixed value -999 at this
    ' index, and any code formatting the AF column receives it as it is.
    AF_Values.Add(-999)
    Labels.Add(RM.GetString("NFC"))
    Units.Add(RM.GetString("%DM"))
    DM_Values.Add(CompFeed.NFC)
    AF_Values.Add(CompFeed.NFC * DMTODMAC)
    Labels.Add(RM.GetString("Sugar (A4)"))
    Units.Add(RM.GetString("%DM"))
    DM_Values.Add(CompFeed.Sugar)
    AF_Values.Add(CompFeed.Sugar * DMTODMAC)
    Labels.Add(RM.GetString("Starch (B1)"))
    Units.Add(RM.GetString("%DM"))
    DM_Values.Add(CompFeed.Starch)
    AF_Values.Add(CompFeed.Starch * DMTODMAC)
    Labels.Add(RM.GetString("Sol. Fiber (B2)"))
    Units.Add(RM.GetString("%DM"))
    DM_Values.Add(CompFeed.SolFiber)
    AF_Values.Add(CompFeed.SolFiber * DMTODMAC)
    Labels.Add(RM.GetString("ADFIP"))
    Units.Add(RM.GetString("%DM"))
    DM_Values.Add(CompFeed.ADIP)
    AF_Values.Add(CompFeed.ADIP * DMTODMAC)
    Labels.Add(RM.GetString("NDFIP"))
    Units.Add(RM.GetString("%DM"))
    DM_Values.Add(CompFeed.NDIP)
    AF_Values.Add(CompFeed.NDIP * DMTODMAC)

    Labels.Add(RM.GetString("peNDF"))
    Units.Add(RM.GetString("%NDF"))
    DM_Values.Add(CompFeed.peNDF)
    ' This peNDF row keeps the value relative to NDF. It shares its label text with the next row,
    ' so only the unit column tells the two apart.
    AF_Values.Add(CompFeed.peNDF * DMTODMAC)

    Labels.Add(RM.GetString("peNDF"))
    Units.Add(RM.GetString("%DM"))
    ' This row restates peNDF on a DM basis: peNDF is a percent of NDF, so multiplying by NDF/100
    ' gives a percent of DM. For example, peNDF 80 with NDF 30 gives 24, which is 10.8 as fed at
    ' DM 45.
    DM_Values.Add(CompFeed.peNDF * (CompFeed.NDF / 100))
    AF_Values.Add(CompFeed.peNDF * (CompFeed.NDF / 100) * DMTODMAC)

    Labels.Add(RM.GetString("Lignin"))
    Units.Add(RM.GetString("%DM"))
    DM_Values.Add(CompFeed.Lignin_DM)
    AF_Values.Add(CompFeed.Lignin_DM * DMTODMAC)
    Labels.Add(RM.GetString("Monensin"))
    If My.Settings.Metric Then
      Units.Add(RM.GetString("mg/kg"))
    Else
      Units.Add(RM.GetString("mg/lb"))
    End If
    ' The feed additive rows that follow use mg per kg or lb. Each converts the raw property and
    ' then applies the DM factor to the converted result.
    DM_Values.Add(DisplayPerWeight(CompFeed.Monensin))
    AF_Values.Add(DisplayPerWeight(CompFeed.Monensin) * DMTODMAC)
    Labels.Add(RM.GetString("Chlortetracycline"))
    If My.Settings.Metric Then
      Units.Add(RM.GetString("mg/kg"))
    Else
      Units.Add(RM.GetString("mg/lb"))
    End If
    DM_Values.Add(DisplayPerWeight(CompFeed.Chlortetracycline))
    AF_Values.Add(DisplayPerWeight(CompFeed.Chlortetracycline) * DMTODMAC)
    Labels.Add(RM.GetString("Decoquinate"))
    If My.Settings.Metric Then
      Units.Add(RM.GetString("mg/kg"))
    Else
      Units.Add(RM.GetString("mg/lb"))
    End If
    DM_Values.Add(DisplayPerWeight(CompFeed.Decoquinate))
    AF_Values.Add(DisplayPerWeight(CompFeed.Decoquinate) * DMTODMAC)
    Labels.Add(RM.GetString("Lasalocid"))
    If My.Settings.Metric Then
      Units.Add(RM.GetString("mg/kg"))
    Else
      Units.Add(RM.GetString("mg/lb"))
    End If
    DM_Values.Add(DisplayPerWeight(CompFeed.Lasalocid))
    AF_Values.Add(DisplayPerWeight(CompFeed.Lasalocid) * DMTODMAC)
    Labels.Add(RM.GetString("MGA"))
    If My.Settings.Metric Then
      Units.Add(RM.GetString("mg/kg"))
    Else
      Units.Add(RM.GetString("mg/lb"))
    End If
    DM_Values.Add(DisplayPerWeight(CompFeed.MGA))
    AF_Values.Add(DisplayPerWeight(CompFeed.MGA) * DMTODMAC)
    Labels.Add(RM.GetString("Oxytetracycline"))
    If My.Settings.Metric Then
      Units.Add(RM.GetString("mg/kg"))
    Else
      Units.Add(RM.GetString("mg/lb"))
    End If
    DM_Values.Add(DisplayPerWeight(CompFeed.Oxytetracycline))
    AF_Values.Add(DisplayPerWeight(CompFeed.Oxytetracycline) * DMTODMAC)
    Labels.Add(RM.GetString("Tylosin"))
    If My.Settings.Metric Then
      Units.Add(RM.GetString("mg/kg"))
    Else
      Units.Add(RM.GetString("mg/lb"))
    End If
    ' Tylosin is scaled by 1000. The DM entry multiplies before DisplayPerWeight, and the AF entry
    ' multiplies after it.
    DM_Values.Add(DisplayPerWeight(CompFeed.Tylosin * 1000))
    AF_Values.Add(DisplayPerWeight(CompFeed.Tylosin) * 1000 * DMTODMAC)
    Labels.Add(RM.GetString("Biotin"))
    If My.Settings.Metric Then
      Units.Add(RM.GetString("mg/kg"))
    Else
      Units.Add(RM.GetString("mg/lb"))
    End If
    DM_Values.Add(DisplayPerWeight(CompFeed.Biotin))
    ' Biotin is the last row. Its AF entry converts the product Biotin * DMTODMAC, like the niacin
    ' and choline rows.
    AF_Values.Add(DisplayPerWeight(CompFeed.Biotin * DMTODMAC))
  End Sub

End Module

' Builds the label, unit and value lists that the ration report shows for one animal. One list
' holds the daily nutrient amounts supplied, and the other holds the diet analysis, mostly as
' concentrations. Both routines read the same clsCattle object, its Ration and its GIT totals.
' Each row adds exactly one item to each list, so index i of Labels, Units and Values always
' describes the same row. Where a divisor is zero or negative, the value -999 is stored instead of
' a ratio.
Option Strict Off
Option Explicit On

Imports JALNENEX.Cattle_Class_Library.MathFunctions
Imports C1.C1Excel
Imports C1.C1Report
Imports C1.Win
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports System.Windows.Forms
Imports System.Reflection

Partial Module mod_ReportsCode

    ''' <summary>
    ''' Fills the three lists with daily amounts. Weights go through DisplayWeight with a kg or lbs
    ''' unit chosen from My.Settings.Metric, protein fractions and minerals are stored as GIT totals
    ''' labelled g, and fibre fractions are shares of TotalDMFed. Labels and units are looked up
    ''' through RM.GetString.
    ''' </summary>
    Public Sub RR_Report_Get_Nutrient_Amounts(ByVal C As Cattle_Class_Library.clsCattle, ByRef Labels As List(Of String),
                                              ByRef Units As List(Of String), ByRef Values As List(Of Single))

        ' The ByRef lists are replaced with new instances rather than cleared, so the caller's
        ' variables end up pointing at these and any lists passed in are dropped.
        Labels = New List(Of String)
        Units = New List(Of String)
        ' Values is a List(Of Single), and with Option Strict Off any Double arithmetic below is
        ' narrowed to Single implicitly when added.
        Values = New List(Of Single)

        With C
            Labels.Add(RM.GetString("As-Fed Intake"))
            ' Only the unit text is chosen here, while the number is whatever DisplayWeight
            ' returns, so any change to how DisplayWeight scales weights must keep matching this
            ' kg or lbs choice.
            If My.Settings.Metric = True Then
                Units.Add(RM.GetString("kg"))
            Else
                Units.Add(RM.GetString("lbs"))
            End If
            Values.Add(DisplayWeight(.Ration.TotalAsFed))

            Labels.Add(RM.GetString("DM Intake"))
            If My.Settings.Metric = True Then
                Units.Add(RM.GetString("kg"))
            Else
                Units.Add(RM.GetString("lbs"))
            End If
            Values.Add(DisplayWeight(.TotalDMFed))

            Labels.Add(RM.GetString("Crude Protein"))
            If My.Settings.Metric = True Then
                Units.Add(RM.GetString("kg"))
            Else
                Units.Add(RM.GetString("lbs"))
            End If
            Values.Add(DisplayWeight(.GIT.Total_CP_Intake))

            Labels.Add(RM.GetString("RUP"))
            Units.Add(RM.GetString("g"))
            Values.Add(.GIT.Total_RUP)

            Labels.Add(RM.GetString("RDP"))
            Units.Add(RM.GetString("g"))
            Values.Add(.GIT.Total_RDP)

            ' Soluble protein as a share of crude protein, guarded on Total_CP_Intake rather than
            ' on dry matter. Example: Total_SP_Intake 0.9 and Total_CP_Intake 3 give 0.9 / 3 * 100
            ' = 30 %CP.
            Labels.Add(RM.GetString("Sol. CP"))
            Units.Add(RM.GetString("%CP"))
            If .GIT.Total_CP_Intake > 0 Then
                Values.Add(.GIT.Total_SP_Intake / .GIT.Total_CP_Intake * 100)
            Else
                ' -999 is an ordinary number in Values, so code that sums, charts or rounds the
                ' values has to recognise it as a row with no ratio.
                Values.Add(-999)
            End If

            ' Same label as the row above, told apart only by its %DM unit, so a lookup by label
            ' text alone finds the first one.
            Labels.Add(RM.GetString("Sol. CP"))
            Units.Add(RM.GetString("%DM"))
            If .TotalDMFed > 0 Then
                Values.Add(.GIT.Total_SP_Intake / .TotalDMFed * 100)
            Else
                Values.Add(-999)
            End If

            Labels.Add(RM.GetString("Urea"))
            Units.Add(RM.GetString("g"))
            Values.Add(.GIT.Urea_Total)

            ' Fibre rows take each intake total as a share of TotalDMFed. Example:
            ' Total_ADF_Intake 5 with TotalDMFed 20 gives 5 / 20 * 100 = 25 %DM, and a TotalDMFed
            ' of 0 or below stores -999 instead.
            Labels.Add(RM.GetString("ADF"))
            Units.Add(RM.GetString("%DM"))
            If .TotalDMFed > 0 Then
                Values.Add(.GIT.Total_ADF_Intake / .TotalDMFed * 100)
            Else
                Values.Add(-999)
            End If

            Labels.Add(RM.GetString("aNDFom"))
            Units.Add(RM.GetString("%DM"))
            If .TotalDMFed > 0 Then
                Values.Add(.GIT.Total_NDF_Intake / .TotalDMFed * 100)
            Else
                Values.Add(-999)
            End If

            Labels.Add(RM.GetString("Forage"))
            Units.Add(RM.GetString("%DM"))
            If .TotalDMFed > 0 Then
                Values.Add(.GIT.Total_Forage_Intake / .TotalDMFed * 100)
            Else
                Values.Add(-999)
            End If

            Labels.Add(RM.GetString("Forage NDF"))
            Units.Add(RM.GetString("%DM"))
            If .TotalDMFed > 0 Then
                Values.Add(.GIT.Total_ForageNDF_Intake / .TotalDMFed * 100)
            Else
                Values.Add(-999)
            End If

            Labels.Add(RM.GetString("peNDF"))
            Units.Add(RM.GetString("%DM"))
            If .TotalDMFed > 0 Then
                Values.Add(.GIT.Total_peNDF_Intake / .TotalDMFed * 100)
            Else
                Values.Add(-999)
            End If

            Labels.Add(RM.GetString("Lignin"))
            Units.Add(RM.GetString("%DM"))
            If .TotalDMFed > 0 Then
                Values.Add(.GIT.Total_Lignin_perDM_Intake / .TotalDMFed * 100)
            Else
                Values.Add(-999)
            End If

            Labels.Add(RM.GetString("NFC"))
            Units.Add(RM.GetString("g"))
            Values.Add(.GIT.Total_NFC_Intake)

            ' The sum of the two GIT totals, labelled g like the NFC row above.
            Labels.Add(RM.GetString("NFC + NDIP"))
            Units.Add(RM.GetString("g"))
            Values.Add(.GIT.Total_NFC_Intake + .GIT.Total_NDIP_Intake)

            ' Carbohydrate fraction amounts multiply a per-DM concentration by TotalDMFed before
            ' DisplayWeight. Example: a concentration of 0.25 and TotalDMFed 20 give 5 before
            ' display. A zero TotalDMFed just yields 0, so no guard is used.
            Labels.Add(RM.GetString("Sil. Acids (A1)"))
            If My.Settings.Metric = True Then
                Units.Add(RM.GetString("kg"))
            Else
                Units.Add(RM.GetString("lbs"))
            End If
            Values.Add(DisplayWeight(.GIT.CHO_A1_Conc * .TotalDMFed))

            Labels.Add(RM.GetString("Sugar (A2)"))
            If My.Settings.Metric = True Then
                Units.Add(RM.GetString("kg"))
            Else
                Units.Add(RM.GetString("lbs"))
            End If
            Values.Add(DisplayWeight(.GIT.CHO_A4_Conc * .TotalDMFed))

            Labels.Add(RM.GetString("Starch (B1)"))
            If My.Settings.Metric = True Then
                Units.Add(RM.GetString("kg"))
            Else
                Units.Add(RM.GetString("lbs"))
            End If
            Values.Add(DisplayWeight(.GIT.CHO_B1_Conc * .TotalDMFed))

            Labels.Add(RM.GetString("Sol. Fiber (B2)"))
            If My.Settings.Metric = True Then
                Units.Add(RM.GetString("kg"))
            Else
                Units.Add(RM.GetString("lbs"))
            End If
            Values.Add(DisplayWeight(.GIT.CHO_B2_Conc * .TotalDMFed))

            ' Uses the diet concentration directly, so unlike the other %DM rows it does not
            ' divide by TotalDMFed. Example: DietEEConc 0.04 is stored as 4.
            Labels.Add(RM.GetString("Fat Total"))
            Units.Add(RM.GetString("%DM"))
            Values.Add(.GIT.DietEEConc * 100)

            Labels.Add(RM.GetString("Fat Veg Unpr"))
            Units.Add(RM.GetString("%DM"))
            If .TotalDMFed > 0 Then
                Values.Add(.GIT.Vegetable_Fat_Total / .TotalDMFed * 100)
            Else
                Values.Add(-999)
            End If

            ' Energy amounts are concentration times TotalDMFed and are not passed through
            ' DisplayWeight, so the unit stays Mcal. Example: NEl_Conc 1.6 and TotalDMFed 20 give
            ' 32 Mcal.
            Labels.Add(RM.GetString("NEl"))
            Units.Add(RM.GetString("Mcal"))
            Values.Add(.GIT.NEl_Conc * .TotalDMFed)

            Labels.Add(RM.GetString("NEg"))
            Units.Add(RM.GetString("Mcal"))
            Values.Add(.GIT.NEg_Conc * .TotalDMFed)

            Labels.Add(RM.GetString("NEm"))
            Units.Add(RM.GetString("Mcal"))
            Values.Add(.GIT.NEm_Conc * .TotalDMFed)

            ' Macro-mineral totals are stored as GIT holds them, labelled g.
            Labels.Add(RM.GetString("Ca"))
            Units.Add(RM.GetString("g"))
            Values.Add(.GIT.Ca_Total)

            Labels.Add(RM.GetString("P"))
            Units.Add(RM.GetString("g"))
            Values.Add(.GIT.P_Total)

            Labels.Add(RM.GetString("Mg"))
            Units.Add(RM.GetString("g"))
            Values.Add(.GIT.Mg_Total)

            Labels.Add(RM.GetString("K"))
            Units.Add(RM.GetString("g"))
            Values.Add(.GIT.K_Total)

            Labels.Add(RM.GetString("S"))
            Units.Add(RM.GetString("g"))
            Values.Add(.GIT.S_Total)

            ' DCAD2 comes straight from the animal object, whereas the analyses list reports
            ' DCAD1.
            Labels.Add(RM.GetString("DCAD2"))
            Units.Add(RM.GetString("meq/kg"))
            Values.Add(.DCAD2)
        End With
    End Sub

    ''' <summary>
    ''' Fills the three lists with the ration analysis, as percentages of dry matter, ppm, or daily
    ''' vitamin and additive amounts. AnimalType selects allowable-milk or allowable-gain rows, so
    ''' the row count is the same either way but the meaning of those two rows changes.
    ''' </summary>
    Public Sub RR_Report_Get_Nutrient_Analyses(ByVal C As Cattle_Class_Library.clsCattle, ByRef Labels As List(Of String),
                                               ByRef Units As List(Of String), ByRef Values As List(Of Single))

        ' Same replacement of the ByRef lists as in RR_Report_Get_Nutrient_Amounts.
        Labels = New List(Of String)
        Units = New List(Of String)
        Values = New List(Of Single)

        With C
            Labels.Add(RM.GetString("Dry Matter"))
            Units.Add(RM.GetString("%"))
            ' Dry matter percent divides TotalDMFed by the as-fed total that the recipe returns
            ' for that much dry matter. Example: 20 against 40 as fed gives 50 %.
            If .TotalDMFed > 0 Then
                Values.Add(.TotalDMFed / .Ration.Recipe.Get_TotalAsFed(.TotalDMFed) * 100)
            Else
                Values.Add(-999)
            End If

            Labels.Add(RM.GetString("Crude Protein"))
            Units.Add(RM.GetString("%"))
            If .TotalDMFed > 0 Then
                Values.Add(.GIT.Total_CP_Intake / .TotalDMFed * 100)
            Else
                Values.Add(-999)
            End If

            ' GIT holds these protein shares as fractions, so they are scaled by 100. RUP and RDP
            ' each appear twice, once per unit.
            Labels.Add(RM.GetString("RUP"))
            Units.Add(RM.GetString("%CP"))
            Values.Add(.GIT.per_RUP_of_CP * 100)

            Labels.Add(RM.GetString("RUP"))
            Units.Add(RM.GetString("%DM"))
            Values.Add(.GIT.per_RUP_of_DM * 100)

            Labels.Add(RM.GetString("RDP"))
            Units.Add(RM.GetString("%CP"))
            Values.Add(.GIT.per_RDP_of_CP * 100)

            Labels.Add(RM.GetString("RDP"))
            Units.Add(RM.GetString("%DM"))
            Values.Add(.GIT.per_RDP_of_DM * 100)

            Labels.Add(RM.GetString("Sol. CP"))
            Units.Add(RM.GetString("%CP"))
            If .GIT.Total_CP_Intake > 0 Then
                Values.Add(.GIT.Total_SP_Intake / .GIT.Total_CP_Intake * 100)
            Else
                Values.Add(-999)
            End If

            Labels.Add(RM.GetString("Urea"))
            If My.Settings.Metric = True Then
                Units.Add(RM.GetString("kg"))
            Else
                Units.Add(RM.GetString("lbs"))
            End If
            ' The amounts list labels Urea_Total in g, so dividing by 1000 brings it to the kg
            ' scale before DisplayWeight. Example: 150 becomes 0.15.
            Values.Add(DisplayWeight(.GIT.Urea_Total / 1000))

            Labels.Add(RM.GetString("MP Supply"))
            Units.Add(RM.GetString("g"))
            Values.Add(.MP_Total_Supply)

            Labels.Add(RM.GetString("LYS"))
            Units.Add(RM.GetString("%MP"))
            ' AA_to_MP is indexed by the library's AA enumeration, and its result is stored
            ' without scaling under a %MP label.
            Values.Add(.GIT.AA_to_MP(Cattle_Class_Library.AA.LYS))

            Labels.Add(RM.GetString("MET"))
            Units.Add(RM.GetString("%MP"))
            Values.Add(.GIT.AA_to_MP(Cattle_Class_Library.AA.MET))

            Labels.Add(RM.GetString("LYS:MET"))
            Units.Add("-")
            ' Ratio of the two %MP values above. Example: LYS 6.6 and MET 2.2 give 3.
            Values.Add(.GIT.AA_to_MP(Cattle_Class_Library.AA.LYS) / .GIT.AA_to_MP(Cattle_Class_Library.AA.MET))

            ' Case-sensitive substring match on AnimalType, so any type whose text contains
            ' Lactating takes the milk branch.
            If C.AnimalType.Contains("Lactating") = True Then
                Labels.Add(RM.GetString("ME Allowable Milk"))
                If My.Settings.Metric = True Then
                    Units.Add(RM.GetString("(kg/day)"))
                Else
                    Units.Add(RM.GetString("(lbs/day)"))
                End If
                Values.Add(DisplayWeight(.ME_AllowableMilk))
            Else
                ' Added as literal text, not through RM.GetString, so this label does not follow
                ' the loaded resources.
                Labels.Add("ME Allowable Gain")
                If My.Settings.Metric = True Then
                    Units.Add(RM.GetString("(kg/day)"))
                Else
                    Units.Add(RM.GetString("(lbs/day)"))
                End If
                Values.Add(DisplayWeight(.ME_AllowableGain))
            End If

            ' Same AnimalType test as above, so the ME and MP rows always come from the same
            ' branch.
            If C.AnimalType.Contains("Lactating") = True Then
                Labels.Add(RM.GetString("MP Allowable Milk"))
                If My.Settings.Metric = True Then
                    Units.Add(RM.GetString("(kg/day)"))
                Else
                    Units.Add(RM.GetString("(lbs/day)"))
                End If
                Values.Add(DisplayWeight(.MP_AllowableMilk))
            Else
                Labels.Add("MP Allowable Gain")
                If My.Settings.Metric = True Then
                    Units.Add(RM.GetString("(kg/day)"))
                Else
                    Units.Add(RM.GetString("(lbs/day)"))
                End If
                Values.Add(DisplayWeight(.MP_AllowableGain))
            End If

            Labels.Add(RM.GetString("aNDFom"))
            Units.Add(RM.GetString("%DM"))
            If .TotalDMFed > 0 Then
                Values.Add(.GIT.Total_NDF_Intake / .TotalDMFed * 100)
            Else
                Values.Add(-999)
            End If

            Labels.Add(RM.GetString("ADF"))
            Units.Add(RM.GetString("%DM"))
            If .TotalDMFed > 0 Then
                Values.Add(.GIT.Total_ADF_Intake / .TotalDMFed * 100)
            Else
                Values.Add(-999)
            End If

            Labels.Add(RM.GetString("Forage"))
            Units.Add(RM.GetString("%DM"))
            If .TotalDMFed > 0 Then
                Values.Add(.GIT.Total_Forage_Intake / .TotalDMFed * 100)
            Else
                Values.Add(-999)
            End If

            Labels.Add(RM.GetString("Forage NDF"))
            Units.Add(RM.GetString("%DM"))
            If .TotalDMFed > 0 Then
                Values.Add(.GIT.Total_ForageNDF_Intake / .TotalDMFed * 100)
            Else
                Values.Add(-999)
            End If

            Labels.Add(RM.GetString("peNDF"))
            Units.Add(RM.GetString("%DM"))
            If .TotalDMFed > 0 Then
                Values.Add(.GIT.Total_peNDF_Intake / .TotalDMFed * 100)
            Else
                Values.Add(-999)
            End If

            Labels.Add(RM.GetString("Lignin"))
            Units.Add(RM.GetString("%DM"))
            If .TotalDMFed > 0 Then
                Values.Add(.GIT.Total_Lignin_perDM_Intake / .TotalDMFed * 100)
            Else
                Values.Add(-999)
            End If

            ' NFC is divided by 1000 before its share of dry matter is taken, while the amounts
            ' list shows Total_NFC_Intake unscaled. Example: 4000 with TotalDMFed 20 gives 4000 /
            ' 1000 / 20 * 100 = 20 %.
            Labels.Add(RM.GetString("NFC"))
            Units.Add(RM.GetString("%"))
            If .TotalDMFed > 0 Then
                Values.Add(.GIT.Total_NFC_Intake / 1000 / .TotalDMFed * 100)
            Else
                Values.Add(-999)
            End If

            ' These rows scale GIT per-DM concentrations by 100 directly, so they need no
            ' TotalDMFed guard.
            Labels.Add(RM.GetString("Sugar (A2)"))
            Units.Add(RM.GetString("%DM"))
            Values.Add(.GIT.CHO_A4_Conc * 100)

            Labels.Add(RM.GetString("Starch (B1)"))
            Units.Add(RM.GetString("%DM"))
            Values.Add(.GIT.CHO_B1_Conc * 100)

            Labels.Add(RM.GetString("Sol. Fiber (B2)"))
            Units.Add(RM.GetString("%DM"))
            Values.Add(.GIT.CHO_B2_Conc * 100)

            ' Sums the four rumen RDC totals, divides by 1000, then takes the share of dry matter.
            ' Example: totals summing to 8000 with TotalDMFed 20 give 8000 / 1000 / 20 * 100 = 40
            ' %DM.
            Labels.Add(RM.GetString("Fermentable CHO"))
            Units.Add(RM.GetString("%DM"))
            If .TotalDMFed > 0 Then
                Values.Add((.GIT.Rumen.TotalRDCA4 + .GIT.Rumen.TotalRDCB1 + .GIT.Rumen.TotalRDCB2 + .GIT.Rumen.TotalRDCB3) / 1000 / .TotalDMFed * 100)
            Else
                Values.Add(-999)
            End If

            Labels.Add(RM.GetString("Fat Total"))
            Units.Add(RM.GetString("%DM"))
            If .TotalDMFed > 0 Then
                Values.Add(.GIT.Total_EE_Intake / 1000 / .TotalDMFed * 100)
            Else
                Values.Add(-999)
            End If

            ' ME is a concentration, so it goes through DisplayPerWeight rather than
            ' DisplayWeight, with a per-kg or per-lb unit chosen by My.Settings.Metric.
            Labels.Add(RM.GetString("ME"))
            If My.Settings.Metric = True Then
                Units.Add(RM.GetString("Mcal/kg"))
            Else
                Units.Add(RM.GetString("Mcal/lb"))
            End If
            Values.Add(DisplayPerWeight(.GIT.ME_Conc))

            ' Each macro-mineral total is divided by 1000, then by TotalDMFed, then scaled to
            ' percent. Example: Ca_Total 100 with TotalDMFed 20 gives 100 / 1000 / 20 * 100 = 0.5
            ' %DM.
            Labels.Add(RM.GetString("Ca"))
            Units.Add(RM.GetString("%DM"))
            If .TotalDMFed > 0 Then
                Values.Add(.GIT.Ca_Total / 1000 / .TotalDMFed * 100)
            Else
                Values.Add(-999)
            End If

            Labels.Add(RM.GetString("P"))
            Units.Add(RM.GetString("%DM"))
            If .TotalDMFed > 0 Then
                Values.Add(.GIT.P_Total / 1000 / .TotalDMFed * 100)
            Else
                Values.Add(-999)
            End If

            Labels.Add(RM.GetString("Mg"))
            Units.Add(RM.GetString("%DM"))
            If .TotalDMFed > 0 Then
                Values.Add(.GIT.Mg_Total / 1000 / .TotalDMFed * 100)
            Else
                Values.Add(-999)
            End If

            Labels.Add(RM.GetString("K"))
            Units.Add(RM.GetString("%DM"))
            If .TotalDMFed > 0 Then
                Values.Add(.GIT.K_Total / 1000 / .TotalDMFed * 100)
            Else
                Values.Add(-999)
            End If

            Labels.Add(RM.GetString("S"))
            Units.Add(RM.GetString("%DM"))
            If .TotalDMFed > 0 Then
                Values.Add(.GIT.S_Total / 1000 / .TotalDMFed * 100)
            Else
                Values.Add(-999)
            End If

            Labels.Add(RM.GetString("Na"))
            Units.Add(RM.GetString("%DM"))
            If .TotalDMFed > 0 Then
                Values.Add(.GIT.Na_Total / 1000 / .TotalDMFed * 100)
            Else
                Values.Add(-999)
            End If

            Labels.Add(RM.GetString("Cl"))
            Units.Add(RM.GetString("%DM"))
            If .TotalDMFed > 0 Then
                Values.Add(.GIT.Cl_Total / 1000 / .TotalDMFed * 100)
            Else
                Values.Add(-999)
            End If

            ' per_Salt is stored as given, without the 100 scaling used for the GIT fractions
            ' above.
            Labels.Add(RM.GetString("Salt"))
            Units.Add(RM.GetString("%DM"))
            Values.Add(.GIT.per_Salt)

            Labels.Add(RM.GetString("DCAD1"))
            Units.Add(RM.GetString("meq/kg"))
            Values.Add(.DCAD1)

            ' Trace minerals are read from GIT ppm totals and stored unchanged.
            Labels.Add(RM.GetString("Co"))
            Units.Add(RM.GetString("ppm"))
            Values.Add(.GIT.ppm_Co_Total)

            Labels.Add(RM.GetString("Cu"))
            Units.Add(RM.GetString("ppm"))
            Values.Add(.GIT.ppm_Cu_Total)

            Labels.Add(RM.GetString("I"))
            Units.Add(RM.GetString("ppm"))
            Values.Add(.GIT.ppm_I_Total)

            Labels.Add(RM.GetString("Fe"))
            Units.Add(RM.GetString("ppm"))
            Values.Add(.GIT.ppm_Fe_Total)

            Labels.Add(RM.GetString("Mn"))
            Units.Add(RM.GetString("ppm"))
            Values.Add(.GIT.ppm_Mn_Total)

            Labels.Add(RM.GetString("Zn"))
            Units.Add(RM.GetString("ppm"))
            Values.Add(.GIT.ppm_Zn_Total)

            ' Selenium added is divided by TotalDMFed with no 100 scaling. Example: Se_Added 6 and
            ' TotalDMFed 20 give 0.3 ppm.
            Labels.Add(RM.GetString("Se Added"))
            Units.Add(RM.GetString("ppm"))
            If .TotalDMFed > 0 Then
                Values.Add(.GIT.Se_Added / .TotalDMFed)
            Else
                Values.Add(-999)
            End If

            ' Vitamin rows turn the per-kg concentration into a daily amount by multiplying by
            ' TotalDMFed. Example: KIU_kg_VitA_Total 5 and TotalDMFed 20 give 100 KIU/day.
            Labels.Add(RM.GetString("Vit A"))
            Units.Add(RM.GetString("KIU/day"))
            Values.Add(.GIT.KIU_kg_VitA_Total * .TotalDMFed)

            Labels.Add(RM.GetString("Vit D"))
            Units.Add(RM.GetString("KIU/day"))
            Values.Add(.GIT.KIU_kg_VitD_Total * .TotalDMFed)

            Labels.Add(RM.GetString("Vit E"))
            Units.Add(RM.GetString("IU/day"))
            Values.Add(.GIT.IU_kg_VitE_Total * .TotalDMFed)

            ' Additive totals are stored as GIT holds them, labelled mg/day.
            Labels.Add(RM.GetString("Monensin"))
            Units.Add(RM.GetString("mg/day"))
            Values.Add(.GIT.Monensin_Total)

            Labels.Add(RM.GetString("Lasalocid"))
            Units.Add(RM.GetString("mg/day"))
            Values.Add(.GIT.Lasalocid_Total)

        End With
    End Sub
End Module

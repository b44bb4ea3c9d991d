' Turns a set of ration shots (clsCattle objects) into chart-ready series. One chosen variable
' becomes the X list and each dependent variable becomes a parallel Y list. Analyze_Ration_Shots
' pulls every value from one of two lookups, chosen by Is_Feed: a feed's recipe amount from
' Get_Ration_Shot_Feed_Amount, or a named model result from Get_Ration_Shot_Output_Value. It then
' sorts the points by X while keeping each Y series aligned. The other helpers read the shared
' Farm object and My.Settings to pick a per-feed number format string and the unit text for ration
' amounts.
Imports JALNENEX.Cattle_Class_Library

Module mod_RationShotsAnalysis


    ''' <summary>
    ''' Fills the four ByRef outputs so that X(i) and Ys(h)(i) describe the same ration shot and
    ''' Y_Labels(h) names Ys(h). Work is done only with at least two shots, a non-empty independent
    ''' name and at least one dependent variable. Otherwise the outputs stay freshly emptied.
    ''' DM_Basis is passed through to feed lookups only, so it has no effect on output-value
    ''' variables.
    ''' </summary>
    Public Sub Analyze_Ration_Shots(ByVal RationShots As List(Of clsCattle), ByVal IndependentVar As RSA_Variable, ByVal DependentVars As List(Of RSA_Variable), ByRef X_Label As String, ByRef X As List(Of Single), ByRef Y_Labels As List(Of String), ByRef Ys As List(Of List(Of Single)), Optional ByVal DM_Basis As Boolean = True)
        Dim h, i As Integer
        Dim n As Single

        ' Outputs are reset before any check, so every early return hands the caller empty lists
        ' rather than data from an earlier call.
        X_Label = ""
        X = New List(Of Single)
        Y_Labels = New List(Of String)
        Ys = New List(Of List(Of Single))

        'Make sure list is not empty and that there are at least two ration shots
        If Not IsNothing(RationShots) AndAlso RationShots.Count >= 2 AndAlso IndependentVar.Name <> "" AndAlso DependentVars.Count <> 0 Then

            'Make sure all dependent variables are not empty
            For i = 0 To DependentVars.Count - 1
                ' Leaving here happens before any label or series is created, so a single unnamed
                ' dependent variable makes the whole result empty.
                If DependentVars(i).Name = "" Then Exit Sub
            Next

            If IndependentVar.Is_Feed Then
                X_Label = IndependentVar.Name
            Else
                X_Label = IndependentVar.Name
            End If

            ' One label and one empty series are created per dependent variable, in the same
            ' order, so index h means the same thing in DependentVars, Y_Labels and Ys.
            For h = 0 To DependentVars.Count - 1
                If DependentVars(h).Is_Feed Then
                    Y_Labels.Add(DependentVars(h).Name)
                Else
                    Y_Labels.Add(DependentVars(h).Name)
                End If
                Ys.Add(New List(Of Single))
            Next

            ' Each shot adds exactly one value to X and one to every Ys(h), so all lists end with
            ' RationShots.Count entries, in shot order until the sort below.
            For i = 0 To RationShots.Count - 1
                If IndependentVar.Is_Feed Then
                    X.Add(Get_Ration_Shot_Feed_Amount(RationShots(i), IndependentVar.Name, DM_Basis))
                Else
                    X.Add(Get_Ration_Shot_Output_Value(RationShots(i), IndependentVar.Name))
                End If

                For h = 0 To DependentVars.Count - 1
                    If DependentVars(h).Is_Feed Then
                        Ys(h).Add(Get_Ration_Shot_Feed_Amount(RationShots(i), DependentVars(h).Name, DM_Basis))
                    Else
                        Ys(h).Add(Get_Ration_Shot_Output_Value(RationShots(i), DependentVars(h).Name))
                    End If
                Next
            Next
            ' Bubble sort on X, ascending. Every swap repeats the same swap in each Y series so
            ' points stay paired. Example: X=[3,1,2], Y=[30,10,20]; the k=2 pass swaps at j=0 and
            ' j=1, giving X=[1,2,3], Y=[10,20,30]; the k=1 pass finds nothing to swap. The strict
            ' > keeps shots with equal X in their original order.
            For k = X.Count - 1 To 0 Step -1
                For j = 0 To k - 1
                    If X(j) > X(j + 1) Then
                        n = X(j)
                        X(j) = X(j + 1)
                        X(j + 1) = n
                        For h = 0 To DependentVars.Count - 1
                            n = Ys(h)(j)
                            Ys(h)(j) = Ys(h)(j + 1)
                            Ys(h)(j + 1) = n
                        Next
                    End If
                Next
            Next
        End If
    End Sub

    ''' <summary>
    ''' Asks the shot's recipe for the amount of FeedID at the shot's TotalDMFed, on dry-matter or
    ''' as-fed basis, and passes it through DisplayWeight. When RS_C is Nothing no Return runs, so
    ''' the function yields the Single default of 0.
    ''' </summary>
    Public Function Get_Ration_Shot_Feed_Amount(ByVal RS_C As clsCattle, ByVal FeedID As String, Optional ByVal DM_Basis As Boolean = True) As Single
        If Not IsNothing(RS_C) Then
            If DM_Basis Then
                Return DisplayWeight(RS_C.Ration.Recipe.Get_DMamt(FeedID, RS_C.TotalDMFed))
            Else
                Return DisplayWeight(RS_C.Ration.Recipe.Get_AFamt(FeedID, RS_C.TotalDMFed))
            End If
        End If
    End Function

    ''' <summary>
    ''' Maps an output name to one number from the shot, its GIT model or its rumen model. Names
    ''' that match no Case return the starting -999. Unlike the feed lookup, RS_C is used without a
    ''' Nothing check, so callers must pass a shot.
    ''' </summary>
    Public Function Get_Ration_Shot_Output_Value(ByVal RS_C As clsCattle, ByVal Output As String) As Single
        ' -999 marks "no value". Several cases below also set it when their denominator is not
        ' positive.
        Dim n As Single = -999.0!

        With RS_C
            Select Case Output
                Case "IOFC"
                    ' IOFC takes milk prices, premiums, deductions and animal value from the
                    ' shared Farm object, so the result changes with the farm settings, not only
                    ' with the shot.
                    n = .IOFC(Farm.UseMilkComponentPricing, Farm.NetMilkPrice, Farm.ProteinPrice, Farm.FatPrice, Farm.OtherSolidsPrice, Farm.TotalPremiums, Farm.TotalDeductions, Farm.ppd, Farm.NetAnimalValue)
                Case "Cost"
                    ' A shot with no recipe reports a cost of 0, not the -999 marker.
                    If Not IsNothing(.Ration.Recipe) Then
                        n = .Ration.Recipe.TotalCost(.TotalDMFed)
                    Else
                        n = 0.0!
                    End If
                Case "DM (%)"
                    If .TotalDMFed > 0 Then
                        ' Dry matter percent of the as-fed ration, e.g. 20 dry matter fed against
                        ' 40 as fed gives 20 / 40 * 100 = 50.
                        n = .TotalDMFed / .Ration.Recipe.Get_TotalAsFed(.TotalDMFed) * 100
                    Else
                        n = -999.0!
                    End If
                Case "DMI"
                    n = DisplayWeight(.TotalDMFed)
                ' Gives the same value as "DMI"; both names stay accepted.
                Case "DMI_NRC"
                    n = DisplayWeight(.TotalDMFed)
                Case "ForageNDF (%BW)"
                    ' Forage NDF intake as a percent of FBW. The guard avoids dividing by a zero
                    ' or negative FBW.
                    If .FBW > 0 Then
                        n = .GIT.Total_ForageNDF_Intake / .FBW * 100
                    Else
                        n = -999.0!
                    End If
                Case "Forage (%DM)"
                    n = .GIT.Total_Forage_Intake / .TotalDMFed * 100
                Case "ME Prod"
                    ' AnimalType containing "Lactating" selects the milk-allowable figure. Every
                    ' other type gets the gain-allowable one. The same rule is used for MP Prod
                    ' below.
                    If .AnimalType.Contains("Lactating") Then
                        n = DisplayWeight(.ME_AllowableMilk)
                    Else
                        n = DisplayWeight(.ME_AllowableGain)
                    End If
                Case "MP Prod"
                    If .AnimalType.Contains("Lactating") Then
                        n = DisplayWeight(.MP_AllowableMilk)
                    Else
                        n = DisplayWeight(.MP_AllowableGain)
                    End If
                Case "ME"
                    ' Supply as a percent of requirement, e.g. supply 52 against requirement 50
                    ' gives 104. MP below works the same way.
                    n = .MEng_Total_Supply / .MEng_Total_Req * 100
                Case "MP"
                    n = .MP_Total_Supply / .MP_Total_Req * 100
                Case "MP Supply (g)"
                    n = .MP_Total_Supply
                Case "Rumen NH3"
                    n = .GIT.Rumen.perNH3Req
                Case "Peptides"
                    n = .GIT.Rumen.perPepReq
                Case "NFC"
                    ' This intake total is divided by 1000 before forming a percent of TotalDMFed,
                    ' e.g. 8000 / 1000 / 20 * 100 = 40. peNDF, NDF, ADF and CP are divided without
                    ' that factor, so each case must keep its own scaling.
                    n = .GIT.Total_NFC_Intake / 1000 / .TotalDMFed * 100
                Case "peNDF"
                    n = .GIT.Total_peNDF_Intake / .TotalDMFed * 100
                Case "NDF (%DM)"
                    If .TotalDMFed > 0 Then
                        n = .GIT.Total_NDF_Intake / .TotalDMFed * 100
                    Else
                        n = -999.0!
                    End If
                Case "ADF (%DM)"
                    If .TotalDMFed > 0 Then
                        n = .GIT.Total_ADF_Intake / .TotalDMFed * 100
                    Else
                        n = -999.0!
                    End If
                Case "Lactic"
                    n = .GIT.CHO_A2_Conc * 100
                Case "Sugar"
                    n = .GIT.CHO_A4_Conc * 100
                Case "Starch"
                    n = .GIT.CHO_B1_Conc * 100
                Case "Sol. Fiber"
                    n = .GIT.CHO_B2_Conc * 100
                Case "CHO-C"
                    ' A zero or negative CHO-C intake is reported as -999 rather than 0.
                    If .GIT.Total_CHO_C_Intake > 0 Then
                        n = .GIT.Total_CHO_C_Intake
                    Else
                        n = -999.0!
                    End If
                Case "Ferm. CHO"
                    ' Fermentable carbohydrate as a percent of total carbohydrate intake, not of
                    ' dry matter. The fermentable total carries the same /1000 scaling.
                    n = .GIT.Rumen.Total_FermentableCHO / 1000 / .GIT.Total_CHO_Intake * 100
                Case "Ferm. CHO (%DM)"
                    ' The sum of the four rumen-degraded fractions A4, B1, B2 and B3 as a percent
                    ' of DM. The next four cases each report one term, so they add up to this
                    ' value.
                    n = (.GIT.Rumen.TotalRDCA4 + .GIT.Rumen.TotalRDCB1 + .GIT.Rumen.TotalRDCB2 + .GIT.Rumen.TotalRDCB3) / 1000 / .TotalDMFed * 100
                Case "Ferm. Fiber (%DM)"
                    n = .GIT.Rumen.TotalRDCB3 / 1000 / .TotalDMFed * 100
                Case "Ferm. Starch (%DM)"
                    n = .GIT.Rumen.TotalRDCB1 / 1000 / .TotalDMFed * 100
                Case "Ferm. Sugar (%DM)"
                    n = .GIT.Rumen.TotalRDCA4 / 1000 / .TotalDMFed * 100
                Case "Ferm. Sol. Fiber (%DM)"
                    n = .GIT.Rumen.TotalRDCB2 / 1000 / .TotalDMFed * 100
                Case "DTC_BCS"
                    n = .Days_To_Change_BCS
                Case "MUN"
                    n = .MUN
                Case "Urea Cost"
                    n = DisplayEnergy(.Urea_Cost)
                Case "EE"
                    n = .GIT.Total_EE_Intake / 1000 / .TotalDMFed * 100
                Case "LCFA"
                    n = .GIT.Total_LCFA_Intake / 1000 / .TotalDMFed * 100
                Case "Total UNSAT"
                    ' Dividing by TotalDMFed * 1000 is the same scaling as /1000/TotalDMFed used
                    ' in the EE and LCFA cases.
                    n = (.GIT.Total_C16_1_Intake + .GIT.Total_C18_1_Trans_Intake + .GIT.Total_C18_1_Cis_Intake + .GIT.Total_C18_2_Intake + .GIT.Total_C18_3_Intake) / (.TotalDMFed * 1000) * 100
                Case "MET (%Rqd)"
                    ' AA_per_Req and AA_to_MP share one index order, 0 to 9: MET, LYS, ARG, THR,
                    ' LEU, ILE, VAL, HIS, PHE, TRP. The %Rqd, %MP and (g) blocks all rely on it,
                    ' so a change to the order must be made in all three.
                    n = .AA_per_Req(0)
                Case "LYS (%Rqd)"
                    n = .AA_per_Req(1)
                Case "ARG (%Rqd)"
                    n = .AA_per_Req(2)
                Case "THR (%Rqd)"
                    n = .AA_per_Req(3)
                Case "LEU (%Rqd)"
                    n = .AA_per_Req(4)
                Case "ILE (%Rqd)"
                    n = .AA_per_Req(5)
                Case "VAL (%Rqd)"
                    n = .AA_per_Req(6)
                Case "HIS (%Rqd)"
                    n = .AA_per_Req(7)
                Case "PHE (%Rqd)"
                    n = .AA_per_Req(8)
                Case "TRP (%Rqd)"
                    n = .AA_per_Req(9)
                Case "MET (%MP)"
                    n = .GIT.AA_to_MP(0)
                Case "LYS (%MP)"
                    n = .GIT.AA_to_MP(1)
                Case "ARG (%MP)"
                    n = .GIT.AA_to_MP(2)
                Case "THR (%MP)"
                    n = .GIT.AA_to_MP(3)
                Case "LEU (%MP)"
                    n = .GIT.AA_to_MP(4)
                Case "ILE (%MP)"
                    n = .GIT.AA_to_MP(5)
                Case "VAL (%MP)"
                    n = .GIT.AA_to_MP(6)
                Case "HIS (%MP)"
                    n = .GIT.AA_to_MP(7)
                Case "PHE (%MP)"
                    n = .GIT.AA_to_MP(8)
                Case "TRP (%MP)"
                    n = .GIT.AA_to_MP(9)
                Case "MET (g)"
                    ' Grams come from the amino acid's percent of MP times total MP supply, e.g.
                    ' 2.5 / 100 * 2000 = 50.
                    n = .GIT.AA_to_MP(0) / 100 * .MP_Total_Supply
                Case "LYS (g)"
                    n = .GIT.AA_to_MP(1) / 100 * .MP_Total_Supply
                Case "ARG (g)"
                    n = .GIT.AA_to_MP(2) / 100 * .MP_Total_Supply
                Case "THR (g)"
                    n = .GIT.AA_to_MP(3) / 100 * .MP_Total_Supply
                Case "LEU (g)"
                    n = .GIT.AA_to_MP(4) / 100 * .MP_Total_Supply
                Case "ILE (g)"
                    n = .GIT.AA_to_MP(5) / 100 * .MP_Total_Supply
                ' Both spellings of the valine name map to the same value, so either can be used
                ' as a variable name.
                Case "VAL (g)", "Val (g)"
                    n = .GIT.AA_to_MP(6) / 100 * .MP_Total_Supply
                Case "HIS (g)"
                    n = .GIT.AA_to_MP(7) / 100 * .MP_Total_Supply
                Case "PHE (g)"
                    n = .GIT.AA_to_MP(8) / 100 * .MP_Total_Supply
                Case "TRP (g)"
                    n = .GIT.AA_to_MP(9) / 100 * .MP_Total_Supply
                Case "LYS:MET"
                    ' Ratio of two percent-of-MP values, e.g. 7.0 / 2.2 gives about 3.18.
                    n = .GIT.AA_to_MP(1) / .GIT.AA_to_MP(0)
                Case "Predicted Milk True Protein (g)"
                    n = .Pred_Milk_Protein_Yield_g
                Case "Actual Milk True Protein (g)"
                    n = .Actual_Milk_Protein_Yield_g
                Case "Predicted Milk True Protein (%)"
                    n = .Pred_Milk_Protein_Yield_per
                Case "Predicted Milk Fat (g)"
                    n = .Pred_Milk_Fat_Yield_g
                Case "Actual Milk Fat (g)"
                    n = .Actual_Milk_Fat_Yield_g
                Case "Predicted Milk Fat (%)"
                    n = .Pred_Milk_Fat_Yield_per
                Case "Predicted Milk Production"
                    n = DisplayWeight(.Pred_Milk_Yield)
                Case "JALNENEX Casein Yield"
                    n = .JALNENEX_Casein_Yield_g
                Case "JALNENEX VS Cheddar Yield"
                    n = .JALNENEX_VS_Cheddar_Yield
                Case "CNCPS Rumen pH"
                    n = .GIT.Rumen.pH
                Case "JALNENEX Rumen pH"
                    n = .GIT.Rumen.JALNENEX_pH
                Case "JALNENEX Rumen pH < 5.8 Hrs"
                    n = .GIT.Rumen.JALNENEX_pH_Hrs_Below_5_8
                Case "RDP"
                    n = .GIT.per_RDP_of_DM * 100
                Case "SP"
                    ' Soluble protein as a percent of crude protein intake, not of dry matter.
                    n = .GIT.Total_SP_Intake / .GIT.Total_CP_Intake * 100
                Case "ME Conc."
                    ' Energy concentrations go through DisplayPerWeight first, then DisplayEnergy.
                    ' The NEl_3X Conc case below repeats this order.
                    n = DisplayEnergy(DisplayPerWeight(.GIT.ME_Conc))
                Case "NEl Conc."
                    n = DisplayEnergy(DisplayPerWeight(.GIT.NEl_Conc))
                Case "NEg Conc."
                    n = DisplayEnergy(DisplayPerWeight(.GIT.NEg_Conc))
                Case "NEm Conc."
                    n = DisplayEnergy(DisplayPerWeight(.GIT.NEm_Conc))
                Case "Ash"
                    n = .GIT.AshConc * 100
                Case "ForageNDF (%NDF)"
                    If .GIT.Total_NDF_Intake > 0 Then
                        n = .GIT.Total_ForageNDF_Intake / .GIT.Total_NDF_Intake * 100
                    Else
                        n = -999.0!
                    End If
                Case "TDN (%)"
                    If .TotalDMFed > 0 Then
                        n = .GIT.TotalAppTDN / 1000 / .TotalDMFed * 100
                    Else
                        n = -999.0!
                    End If
                Case "CP (%)"
                    If .TotalDMFed > 0 Then
                        n = .GIT.Total_CP_Intake / .TotalDMFed * 100
                    Else
                        n = -999.0!
                    End If
                Case "NEl_3X"
                    n = DisplayEnergy(.GIT.Total_NEl_3X_Intake)
                Case "NEl_3X Conc"
                    n = DisplayEnergy(DisplayPerWeight(.GIT.NEl_3X_Conc))
                Case "Monensin (mg/day)"
                    n = .GIT.Monensin_Total
                Case "Monensin (ppm)"
                    ' Daily monensin total divided by dry matter fed, with no display conversion
                    ' applied.
                    n = .GIT.Monensin_Total / .TotalDMFed
                Case "DCAD1 (meq/kg)"
                    n = .DCAD1
                Case "Ca (%Rqd)"
                    ' The %Rqd cases scale a requirement ratio by 100, e.g. 1.15 becomes 115.
                    n = .per_Ca_Req * 100
                Case "P (%Rqd)"
                    n = .per_P_Req * 100
                Case "K (%Rqd)"
                    n = .per_K_Req * 100
                Case "Mg (%Rqd)"
                    n = .per_Mg_Req * 100
                Case "S (%Rqd)"
                    n = .per_S_Req * 100
                Case "Na (%Rqd)"
                    n = .per_Na_Req * 100
                Case "Cl (%Rqd)"
                    n = .per_Cl_Req * 100
                Case "Fe (%Rqd)"
                    n = .per_Fe_Req * 100
                Case "Zn (%Rqd)"
                    n = .per_Zn_Req * 100
                Case "Co (%Rqd)"
                    n = .per_Co_Req * 100
                Case "I (%Rqd)"
                    n = .per_I_Req * 100
                Case "Mn (%Rqd)"
                    n = .per_Mn_Req * 100
                Case "Se (%Rqd)"
                    n = .per_Se_Req * 100
                Case "Cu (%Rqd)"
                    n = .per_Cu_Req * 100
                Case "Vit-A (%Rqd)"
                    n = .per_VitA_Req * 100
                Case "Vit-D (%Rqd)"
                    n = .per_VitD_Req * 100
                Case "Vit-E (%Rqd)"
                    n = .per_VitE_Req * 100
                Case "Ca (%DM)"
                    ' The %DM and ppm mineral cases return the GIT totals as stored, with no ×100
                    ' like the %Rqd block above.
                    n = .GIT.per_Ca_Total
                Case "P (%DM)"
                    n = .GIT.per_P_Total
                Case "K (%DM)"
                    n = .GIT.per_K_Total
                Case "Mg (%DM)"
                    n = .GIT.per_Mg_Total
                Case "S (%DM)"
                    n = .GIT.per_S_Total
                Case "Na (%DM)"
                    n = .GIT.per_Na_Total
                Case "Cl (%DM)"
                    n = .GIT.per_Cl_Total
                Case "Fe (ppm)"
                    n = .GIT.ppm_Fe_Total
                Case "Zn (ppm)"
                    n = .GIT.ppm_Zn_Total
                Case "Co (ppm)"
                    n = .GIT.ppm_Co_Total
                Case "I (ppm)"
                    n = .GIT.ppm_I_Total
                Case "Mn (ppm)"
                    n = .GIT.ppm_Mn_Total
                Case "Se (ppm)"
                    n = .GIT.ppm_Se_Total
                Case "Cu (ppm)"
                    n = .GIT.ppm_Cu_Total
                Case "Vit-A"
                    ' Per-weight vitamin levels go through DisplayPerWeight. The "(KIU)" and
                    ' "(IU)" cases below instead multiply the same levels by TotalDMFed to give a
                    ' daily amount, with no display conversion.
                    n = DisplayPerWeight(.GIT.KIU_kg_VitA_Total)
                Case "Vit-D"
                    n = DisplayPerWeight(.GIT.KIU_kg_VitD_Total)
                Case "Vit-E"
                    n = DisplayPerWeight(.GIT.IU_kg_VitE_Total)
                Case "Ca (g)"
                    n = .GIT.Ca_Total
                Case "P (g)"
                    n = .GIT.P_Total
                Case "K (g)"
                    n = .GIT.K_Total
                Case "Mg (g)"
                    n = .GIT.Mg_Total
                Case "S (g)"
                    n = .GIT.S_Total
                Case "Na (g)"
                    n = .GIT.Na_Total
                Case "Cl (g)"
                    n = .GIT.Cl_Total
                Case "Fe (mg)"
                    n = .GIT.Fe_Total
                Case "Zn (mg)"
                    n = .GIT.Zn_Total
                Case "Co (mg)"
                    n = .GIT.Co_Total
                Case "I (mg)"
                    n = .GIT.I_Total
                Case "Mn (mg)"
                    n = .GIT.Mn_Total
                Case "Se (mg)"
                    n = .GIT.Se_Total
                Case "Cu (mg)"
                    n = .GIT.Cu_Total
                Case "Vit-A (KIU)"
                    n = .GIT.KIU_kg_VitA_Total * .TotalDMFed
                Case "Vit-D (KIU)"
                    n = .GIT.KIU_kg_VitD_Total * .TotalDMFed
                Case "Vit-E (IU)"
                    n = .GIT.IU_kg_VitE_Total * .TotalDMFed
                Case "Biotin (ppm)"
                    n = .GIT.Biotin_DietConc
                Case "Niacin (%DM)"
                    n = .GIT.per_Niacin_Total
                Case "Chromium (ppm)"
                    n = .GIT.Chromium_DietConc
                Case "Choline (ppm)"
                    n = .GIT.Choline_DietConc
                Case "Bovatec (mg/day)"
                    n = 999.0!
                Case "Bovatec (ppm)"
                    n = 999.0!
                Case "Chlortetracycline (mg/day)"
                    n = 999.0!
                Case "Chlortetracycline (ppm)"
                    n = 999.0!
                Case "Salt (%DM)"
                    n = 999.0!
                Case "DCAD2 (meq/kg)"
                    n = .DCAD2
                Case "Org_Zn (%Zn)"
                    n = .GIT.per_Org_Zinc
                Case "Org_Se (%Se)"
                    n = .GIT.per_Org_Selenium
                Case "Org_Co (%Co)"
                    n = .GIT.per_Org_Cobalt
                Case "Org_Mn (%Mn)"
                    n = .GIT.per_Org_Manganese
                Case "Org_Cu (%Cu)"
                    n = .GIT.per_Org_Copper
                Case "Org_Chromium (%Chromium)"
                    n = .GIT.per_Org_Chromium
                Case "Milk Fever Risk (%)"
                    n = .Milk_Fever_Risk
                Case "Drinking Water Intake"
                    ' Both water figures use DisplayWeight, the same scaling as DMI and feed
                    ' amounts.
                    n = DisplayWeight(.GIT.Predicted_Free_Water_Intake)
                Case "Total Water Intake"
                    n = DisplayWeight(.GIT.Total_Water_Intake)
            End Select
        End With

        Return n

    End Function

    ''' <summary>
    ''' Picks the decimal format string for a feed's amount column by category. A composite feed
    ''' always uses the composite format. Otherwise FeedType is tested in order Forage, Min/Vit,
    ''' Additive, so a type containing both "Forage" and "Min/Vit" counts as forage. Additives share
    ''' the Min/Vit format, and any other type uses the concentrate format.
    ''' </summary>
    Public Function Get_Ration_Shot_Feed_Amount_Format_String(ByVal FeedID As String) As String
        Dim Category As String

        If Not Farm(FeedID).IsComposite Then
            Category = Farm(FeedID).FeedType
            If Category.Contains("Forage") Then
                Category = "Forage"
            ElseIf Category.Contains("Min/Vit") Then
                Category = "MinVit"
            ElseIf Category.Contains("Additive") Then
                Category = "MinVit"
            Else
                Category = "Conc"
            End If
        Else
            Category = "Composite"
        End If

        Select Case Category
            Case "Forage"
                Return My.Settings.ForagesDecimalStr
            Case "Conc"
                Return My.Settings.ConcDecimalStr
            Case "MinVit"
                Return My.Settings.MinVitDecimalStr
            Case "Composite"
                Return My.Settings.CompositesDecimalStr
            Case Else
                Return My.Settings.MinVitDecimalStr
        End Select
    End Function


    ''' <summary>
    ''' Returns the RM string for "kg/day" when My.Settings.Metric is set, else the one for
    ''' "lbs/day". It labels the amounts that DisplayWeight produces.
    ''' </summary>
    Public Function Get_Ration_Amount_Units() As String

        If My.Settings.Metric Then
            Return RM.GetString("kg/day")
        Else
            Return RM.GetString("lbs/day")
        End If

    End Function

End Module

' Fills the ration-output grid on the results form with one row per visible output and two
' columns, the original ration and the optimized ration, for the animal group picked by location
' and name. Visible output names are first collected from the original animal; those names set the
' row count and labels and are then used to look up the same outputs on both animals. Each animal
' is evaluated, each output value is worked out by a large Select Case on the output name, and
' each cell is colored by comparing the value with that output's target and safe bounds. The
' grid's final formatting is applied only after every cell has been written.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Partial Public Class frmInventory_MGO
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "
    ''' <summary>
    ''' Location and Name together pick one group; the same pair is passed to every lookup below, so
    ''' the title, the original animal and the optimized animal all refer to the same group.
    ''' </summary>
    Public Sub SetUp_Results_RationOutputs(ByVal Location As String, ByVal Name As String)
        ' Original and Optimized are the two animals compared side by side; their order in lCattle
        ' below decides that Original fills column 0 and Optimized fills column 1.
        Dim Original As Cattle_Class_Library.clsCattle = MGO.Get_inv_OrgCattle(Location, Name)
        Dim Optimized As Cattle_Class_Library.clsCattle = MGO.Get_inv_OptCattle(Location, Name)

        ' Row counts the visible outputs and becomes the sheet's row count, while iRow is the
        ' zero-based row currently being written and is reset to -1 before each pass.
        Dim Row As Integer = 0
        Dim iRow As Integer = -1
        Dim iOutput As String
        Dim avail As Cattle_Class_Library.RationOutput
        ' Alerts is set only when a value misses the green range, and Ranges holds the green-range
        ' result that decides the cell color.
        Dim Alerts As Boolean
        Dim Ranges As Boolean
        ' lvalue is the displayed value; the four bound variables hold the target and safe limits
        ' that the color test compares it with, and they are reloaded from each output's record on
        ' every row.
        Dim lvalue As Single
        Dim lminvalue As Single
        Dim lminsafe As Single
        Dim lmaxvalue As Single
        Dim lmaxsafe As Single
        ' Names of the outputs to display, kept in the original animal's order; visibility is read
        ' from the original animal only, and the optimized animal is looked up by these same
        ' names.
        Dim lVisibleOutputs As New List(Of String)
        Dim c As Cattle_Class_Library.clsCattle

        ' Heading is the localized "Ration Outputs" text followed by the group identifier in
        ' parentheses.
        lblRationOutputs.Text = RM.GetString("Ration Outputs") & " (" & GetSimplestGroupID(Location, Name) & ")"
        fpOptROs.HorizontalScrollBarPolicy = ScrollBarPolicy.AsNeeded


        With fpOptROs.ActiveSheet
            .ColumnHeader.Visible = True
            .RowHeader.Visible = True
            .AlternatingRows(0).BackColor = My.Settings.OddRowColor
            .AlternatingRows(1).BackColor = My.Settings.EvenRowColor
            .RowHeader.AutoText = HeaderAutoText.Blank
            .RowHeader.DefaultStyle.Renderer = ecr
            ' Exactly two data columns, original and optimized.
            .Columns.Count = 2

            'get a list of the visisble outputs
            For jk As Integer = 0 To Original.RecipeOutputs.Count - 1
                ' Only outputs flagged visible get a row; the others are skipped completely and
                ' never evaluated.
                If Original.RecipeOutputs(jk).Visible = True Then
                    Row = Row + 1
                    lVisibleOutputs.Add(Original.RecipeOutputs(jk).Output)
                End If
            Next
            ' The row count has to be set before any row is labeled or filled, or the row indexes
            ' used below would be out of range.
            .Rows.Count = Row

            iRow = -1
            ' Second pass over the same list in the same order, so row iRow lines up with
            ' lVisibleOutputs(iRow), the order the value loop uses later.
            For ii As Integer = 0 To Original.RecipeOutputs.Count - 1
                avail = CType(Original.RecipeOutputs(ii), Cattle_Class_Library.RationOutput)
                iOutput = avail.Output
                If lVisibleOutputs.Contains(iOutput) = True Then
                    iRow = iRow + 1

                    .Rows(iRow).Label = Get_Ration_Output_Label(Original, iOutput)
                    ' The tag keeps a copy of the row label so the label text stays on the row
                    ' itself.
                    .Rows(iRow).Tag = .Rows(iRow).Label
                End If
            Next

            Dim lCattle As New List(Of Cattle_Class_Library.clsCattle)
            lCattle.Add(Original)
            lCattle.Add(Optimized)

            .Columns(0).Label = RM.GetString("Original")
            .Columns(1).Label = RM.GetString("Optimized")

            ' Outer loop over the two animals; jj is both the index into lCattle and the grid
            ' column that animal's values go to.
            For jj As Integer = 0 To lCattle.Count - 1
                c = lCattle.Item(jj)
                ' Each animal is evaluated before any of its values are read, so every reading
                ' below comes after that call and not from whatever state the object held before.
                c.Evaluate()

                iRow = -1
                For jk As Integer = 0 To lVisibleOutputs.Count - 1
                    ' RecipeOutputs is indexed here by output name rather than by position, so the
                    ' optimized animal's outputs may be stored in a different order and still land
                    ' on the matching row.
                    avail = c.RecipeOutputs(lVisibleOutputs.Item(jk))
                    iOutput = avail.Output

                    iRow = iRow + 1
                    ' Bounds are reloaded from this output's record on every row, so cases below
                    ' that rescale them never carry their rescaled bounds into the next row.
                    lminsafe = avail.SafeMinVal
                    lminvalue = avail.MinVal
                    lmaxvalue = avail.MaxVal
                    lmaxsafe = avail.SafeMaxVal

                    With c
                        Select Case iOutput
                            ' Income over feed cost uses the farm-wide milk pricing, premium,
                            ' deduction and animal-value settings together with this animal's
                            ' results.
                            Case "IOFC" : lvalue = .IOFC(Farm.UseMilkComponentPricing, _
                                                                Farm.NetMilkPrice, _
                                                                Farm.ProteinPrice, _
                                                                Farm.FatPrice, _
                                                                Farm.OtherSolidsPrice, _
                                                                Farm.TotalPremiums, _
                                                                Farm.TotalDeductions, _
                                                                Farm.ppd, _
                                                                Farm.NetAnimalValue)
                            ' An animal without a recipe is shown with a cost of 0 instead of
                            ' reading from a missing recipe.
                            Case "Cost" : If .Ration.Recipe Is Nothing = False Then lvalue = .Ration.Recipe.TotalCost(.TotalDMFed) Else lvalue = 0
                            ' Dry matter percent is DM fed over the recipe's as-fed total for that
                            ' DM, for example 20 DM over 40 as-fed gives 50; with no DM fed the
                            ' value is -999.
                            Case "DM (%)" : If .TotalDMFed > 0 Then lvalue = .TotalDMFed / (.Ration.Recipe.Get_TotalAsFed(.TotalDMFed)) * 100 Else lvalue = -999

                            ' Both the value and all four bounds go through DisplayWeight, so
                            ' intake and limits are compared in the same display unit.
                            Case "DMI" : lvalue = DisplayWeight(.TotalDMFed) : lminsafe = DisplayWeight(avail.SafeMinVal) : lminvalue = DisplayWeight(avail.MinVal) : lmaxvalue = DisplayWeight(avail.MaxVal) : lmaxsafe = DisplayWeight(avail.SafeMaxVal)
                            Case "DMI_NRC" : lvalue = DisplayWeight(.TotalDMFed) : lminsafe = DisplayWeight(avail.SafeMinVal) : lminvalue = DisplayWeight(avail.MinVal) : lmaxvalue = DisplayWeight(avail.MaxVal) : lmaxsafe = DisplayWeight(avail.SafeMaxVal)


                            ' Forage NDF is shown as a percent of FBW, and an FBW of zero or less
                            ' gives -999 instead of a division by zero.
                            Case "ForageNDF (%BW)" : If .FBW > 0 Then lvalue = .GIT.Total_ForageNDF_Intake / .FBW * 100 Else lvalue = -999
                            Case "Forage (%DM)" : lvalue = .GIT.Total_Forage_Intake / .TotalDMFed * 100
                            ' Lactating animals compare the energy-allowable milk with their milk
                            ' production and others compare the energy-allowable gain with ADG;
                            ' the bounds are stored as percentages of that production, so a MinVal
                            ' of 90 with a displayed production of 40 becomes a lower limit of 36.
                            Case "ME Prod" : If .AnimalType.Contains("Lactating") = True Then lvalue = DisplayWeight(.ME_AllowableMilk) : lminsafe = avail.SafeMinVal / 100 * DisplayWeight(.MilkProduction) : lminvalue = avail.MinVal / 100 * DisplayWeight(.MilkProduction) : lmaxvalue = avail.MaxVal / 100 * DisplayWeight(.MilkProduction) : lmaxsafe = avail.SafeMaxVal / 100 * DisplayWeight(.MilkProduction) Else lvalue = DisplayWeight(.ME_AllowableGain) : lminsafe = avail.SafeMinVal / 100 * DisplayWeight(.ADG) : lminvalue = avail.MinVal / 100 * DisplayWeight(.ADG) : lmaxvalue = avail.MaxVal / 100 * DisplayWeight(.ADG) : lmaxsafe = avail.SafeMaxVal / 100 * DisplayWeight(.ADG)
                            ' Same scheme as the energy line above, using the protein-allowable
                            ' milk or gain and the same percentage-of-production bounds.
                            Case "MP Prod" : If .AnimalType.Contains("Lactating") = True Then lvalue = DisplayWeight(.MP_AllowableMilk) : lminsafe = avail.SafeMinVal / 100 * DisplayWeight(.MilkProduction) : lminvalue = avail.MinVal / 100 * DisplayWeight(.MilkProduction) : lmaxvalue = avail.MaxVal / 100 * DisplayWeight(.MilkProduction) : lmaxsafe = avail.SafeMaxVal / 100 * DisplayWeight(.MilkProduction) Else lvalue = DisplayWeight(.MP_AllowableGain) : lminsafe = avail.SafeMinVal / 100 * DisplayWeight(.ADG) : lminvalue = avail.MinVal / 100 * DisplayWeight(.ADG) : lmaxvalue = avail.MaxVal / 100 * DisplayWeight(.ADG) : lmaxsafe = avail.SafeMaxVal / 100 * DisplayWeight(.ADG)

                            ' Supply as a percent of requirement, for example a supply of 30
                            ' against a requirement of 25 gives 120.
                            Case "ME" : lvalue = .MEng_Total_Supply / .MEng_Total_Req * 100
                            Case "MP" : lvalue = .MP_Total_Supply / .MP_Total_Req * 100
                            Case "MP Supply (g)" : lvalue = .MP_Total_Supply
                            Case "Rumen NH3" : lvalue = .GIT.Rumen.perNH3Req
                            Case "Peptides" : lvalue = .GIT.Rumen.perPepReq

                            ' NFC intake is divided by 1000 before the ratio, putting it on the
                            ' same scale as TotalDMFed; 8000 over 20 DM fed gives 8 / 20 * 100 =
                            ' 40 percent.
                            Case "NFC" : lvalue = .GIT.Total_NFC_Intake / 1000 / .TotalDMFed * 100
                            Case "peNDF" : lvalue = .GIT.Total_peNDF_Intake / .TotalDMFed * 100
                            Case "NDF (%DM)" : If .TotalDMFed > 0 Then lvalue = .GIT.Total_NDF_Intake / .TotalDMFed * 100 Else lvalue = -999
                            Case "ADF (%DM)" : If .TotalDMFed > 0 Then lvalue = .GIT.Total_ADF_Intake / .TotalDMFed * 100 Else lvalue = -999
                            Case "Lactic" : lvalue = .GIT.CHO_A2_Conc * 100
                            Case "Sugar" : lvalue = .GIT.CHO_A4_Conc * 100
                            Case "Starch" : lvalue = .GIT.CHO_B1_Conc * 100
                            Case "Sol. Fiber" : lvalue = .GIT.CHO_B2_Conc * 100

                            ' A carbohydrate C intake of zero or less is shown as -999 instead of
                            ' 0.
                            Case "CHO-C" : If .GIT.Total_CHO_C_Intake > 0 Then lvalue = .GIT.Total_CHO_C_Intake Else lvalue = -999
                            ' Fermentable carbohydrate is given as a percent of total carbohydrate
                            ' intake, not of dry matter, after the same division by 1000.
                            Case "Ferm. CHO" : lvalue = .GIT.Rumen.Total_FermentableCHO / 1000 / .GIT.Total_CHO_Intake * 100
                            ' The fermentable total here is the sum of the four rumen pools
                            ' listed, each also reported on its own in the lines that follow.
                            Case "Ferm. CHO (%DM)" : lvalue = (.GIT.Rumen.TotalRDCA4 + .GIT.Rumen.TotalRDCB1 + .GIT.Rumen.TotalRDCB2 + .GIT.Rumen.TotalRDCB3) / 1000 / .TotalDMFed * 100
                            Case "Ferm. Fiber (%DM)" : lvalue = .GIT.Rumen.TotalRDCB3 / 1000 / .TotalDMFed * 100
                            Case "Ferm. Starch (%DM)" : lvalue = .GIT.Rumen.TotalRDCB1 / 1000 / .TotalDMFed * 100
                            Case "Ferm. Sugar (%DM)" : lvalue = .GIT.Rumen.TotalRDCA4 / 1000 / .TotalDMFed * 100
                            Case "Ferm. Sol. Fiber (%DM)" : lvalue = .GIT.Rumen.TotalRDCB2 / 1000 / .TotalDMFed * 100

                            Case "DTC_BCS" : lvalue = .Days_To_Change_BCS
                            Case "MUN" : lvalue = .MUN
                            Case "Urea Cost" : lvalue = DisplayEnergy(.Urea_Cost)


                            Case "EE" : lvalue = .GIT.Total_EE_Intake / 1000 / .TotalDMFed * 100
                            Case "LCFA" : lvalue = .GIT.Total_LCFA_Intake / 1000 / .TotalDMFed * 100


                            Case "Total UNSAT" : lvalue = (.GIT.Total_C16_1_Intake + .GIT.Total_C18_1_Trans_Intake + .GIT.Total_C18_1_Cis_Intake + .GIT.Total_C18_2_Intake + .GIT.Total_C18_3_Intake) / (.TotalDMFed * 1000) * 100

                            ' Index 0 to 9 runs MET, LYS, ARG, THR, LEU, ILE, VAL, HIS, PHE, TRP,
                            ' the same order used for the percent-of-MP and gram cases below.
                            Case "MET (%Rqd)" : lvalue = .AA_per_Req(0)
                            Case "LYS (%Rqd)" : lvalue = .AA_per_Req(1)
                            Case "ARG (%Rqd)" : lvalue = .AA_per_Req(2)
                            Case "THR (%Rqd)" : lvalue = .AA_per_Req(3)
                            Case "LEU (%Rqd)" : lvalue = .AA_per_Req(4)
                            Case "ILE (%Rqd)" : lvalue = .AA_per_Req(5)
                            Case "VAL (%Rqd)" : lvalue = .AA_per_Req(6)
                            Case "HIS (%Rqd)" : lvalue = .AA_per_Req(7)
                            Case "PHE (%Rqd)" : lvalue = .AA_per_Req(8)
                            Case "TRP (%Rqd)" : lvalue = .AA_per_Req(9)

                            Case "MET (%MP)" : lvalue = .GIT.AA_to_MP(0)
                            Case "LYS (%MP)" : lvalue = .GIT.AA_to_MP(1)
                            Case "ARG (%MP)" : lvalue = .GIT.AA_to_MP(2)
                            Case "THR (%MP)" : lvalue = .GIT.AA_to_MP(3)
                            Case "LEU (%MP)" : lvalue = .GIT.AA_to_MP(4)
                            Case "ILE (%MP)" : lvalue = .GIT.AA_to_MP(5)
                            Case "VAL (%MP)" : lvalue = .GIT.AA_to_MP(6)
                            Case "HIS (%MP)" : lvalue = .GIT.AA_to_MP(7)
                            Case "PHE (%MP)" : lvalue = .GIT.AA_to_MP(8)
                            Case "TRP (%MP)" : lvalue = .GIT.AA_to_MP(9)

                            ' Grams come from the amino acid's percent of MP times total MP
                            ' supply; 2.5 percent of a supply of 2000 gives 50.
                            Case "MET (g)" : lvalue = .GIT.AA_to_MP(0) / 100 * .MP_Total_Supply
                            Case "LYS (g)" : lvalue = .GIT.AA_to_MP(1) / 100 * .MP_Total_Supply
                            Case "ARG (g)" : lvalue = .GIT.AA_to_MP(2) / 100 * .MP_Total_Supply
                            Case "THR (g)" : lvalue = .GIT.AA_to_MP(3) / 100 * .MP_Total_Supply
                            Case "LEU (g)" : lvalue = .GIT.AA_to_MP(4) / 100 * .MP_Total_Supply
                            Case "ILE (g)" : lvalue = .GIT.AA_to_MP(5) / 100 * .MP_Total_Supply
                            ' Both spellings of the valine name are accepted and give the same
                            ' value.
                            Case "VAL (g)", "Val (g)" : lvalue = .GIT.AA_to_MP(6) / 100 * .MP_Total_Supply
                            Case "HIS (g)" : lvalue = .GIT.AA_to_MP(7) / 100 * .MP_Total_Supply
                            Case "PHE (g)" : lvalue = .GIT.AA_to_MP(8) / 100 * .MP_Total_Supply
                            Case "TRP (g)" : lvalue = .GIT.AA_to_MP(9) / 100 * .MP_Total_Supply

                            ' Ratio of the lysine share to the methionine share of MP, with no
                            ' percent scaling.
                            Case "LYS:MET" : lvalue = .GIT.AA_to_MP(1) / .GIT.AA_to_MP(0)

                            Case "Predicted Milk True Protein (g)" : lvalue = .Pred_Milk_Protein_Yield_g
                            Case "Actual Milk True Protein (g)" : lvalue = .Actual_Milk_Protein_Yield_g

                            Case "Predicted Milk True Protein (%)" : lvalue = .Pred_Milk_Protein_Yield_per

                            Case "Predicted Milk Fat (g)" : lvalue = .Pred_Milk_Fat_Yield_g
                            Case "Actual Milk Fat (g)" : lvalue = .Actual_Milk_Fat_Yield_g

                            Case "Predicted Milk Fat (%)" : lvalue = .Pred_Milk_Fat_Yield_per

                            Case "Predicted Milk Production" : lvalue = DisplayWeight(.Pred_Milk_Yield)

                            Case "JALNENEX Casein Yield" : lvalue = .JALNENEX_Casein_Yield_g
                            Case "JALNENEX VS Cheddar Yield" : lvalue = .JALNENEX_VS_Cheddar_Yield

                            Case "CNCPS Rumen pH" : lvalue = .GIT.Rumen.pH
                            Case "JALNENEX Rumen pH" : lvalue = .GIT.Rumen.JALNENEX_pH
                            Case "JALNENEX Rumen pH < 5.8 Hrs" : lvalue = .GIT.Rumen.JALNENEX_pH_Hrs_Below_5_8

                            Case "RDP" : lvalue = .GIT.per_RDP_of_DM * 100
                            Case "SP" : lvalue = .GIT.Total_SP_Intake / .GIT.Total_CP_Intake * 100
                            ' Energy densities go through DisplayPerWeight and then DisplayEnergy,
                            ' so both the per-weight unit and the energy unit follow the display
                            ' settings.
                            Case "ME Conc." : lvalue = DisplayEnergy(DisplayPerWeight(.GIT.ME_Conc))
                            Case "NEl Conc." : lvalue = DisplayEnergy(DisplayPerWeight(.GIT.NEl_Conc))
                            Case "NEg Conc." : lvalue = DisplayEnergy(DisplayPerWeight(.GIT.NEg_Conc))
                            Case "NEm Conc." : lvalue = DisplayEnergy(DisplayPerWeight(.GIT.NEm_Conc))

                            Case "Ash" : lvalue = .GIT.AshConc * 100
                            ' The percent of NDF that comes from forage, shown as -999 when total
                            ' NDF intake is zero or less.
                            Case "ForageNDF (%NDF)" : If .GIT.Total_NDF_Intake > 0 Then lvalue = .GIT.Total_ForageNDF_Intake / .GIT.Total_NDF_Intake * 100 Else lvalue = -999

                            ' TDN intake is divided by 1000 before the ratio, as with the other
                            ' carbohydrate and fat percentages.
                            Case "TDN (%)" : If .TotalDMFed > 0 Then lvalue = .GIT.TotalAppTDN / 1000 / .TotalDMFed * 100 Else lvalue = -999
                            Case "CP (%)" : If .TotalDMFed > 0 Then lvalue = .GIT.Total_CP_Intake / .TotalDMFed * 100 Else lvalue = -999

                            Case "NEl_3X" : lvalue = DisplayEnergy(.GIT.Total_NEl_3X_Intake)
                            Case "NEl_3X Conc" : lvalue = DisplayEnergy(DisplayPerWeight(.GIT.NEl_3X_Conc))

                            Case "Monensin (mg/day)" : lvalue = .GIT.Monensin_Total
                            ' Daily monensin is divided by the DM fed to give a concentration,
                            ' while the line above shows the daily total.
                            Case "Monensin (ppm)" : lvalue = .GIT.Monensin_Total / .TotalDMFed


                            Case "DCAD1 (meq/kg)" : lvalue = .DCAD1

                            ' These requirement fields are fractions, so 1.1 is shown as 110
                            ' percent of requirement.
                            Case "Ca (%Rqd)" : lvalue = .per_Ca_Req * 100
                            Case "P (%Rqd)" : lvalue = .per_P_Req * 100
                            Case "K (%Rqd)" : lvalue = .per_K_Req * 100
                            Case "Mg (%Rqd)" : lvalue = .per_Mg_Req * 100
                            Case "S (%Rqd)" : lvalue = .per_S_Req * 100

                            Case "Na (%Rqd)" : lvalue = .per_Na_Req * 100
                            Case "Cl (%Rqd)" : lvalue = .per_Cl_Req * 100
                            Case "Fe (%Rqd)" : lvalue = .per_Fe_Req * 100
                            Case "Zn (%Rqd)" : lvalue = .per_Zn_Req * 100
                            Case "Co (%Rqd)" : lvalue = .per_Co_Req * 100
                            Case "I (%Rqd)" : lvalue = .per_I_Req * 100
                            Case "Mn (%Rqd)" : lvalue = .per_Mn_Req * 100
                            Case "Se (%Rqd)" : lvalue = .per_Se_Req * 100
                            Case "Cu (%Rqd)" : lvalue = .per_Cu_Req * 100

                            Case "Vit-A (%Rqd)" : lvalue = .per_VitA_Req * 100
                            Case "Vit-D (%Rqd)" : lvalue = .per_VitD_Req * 100
                            Case "Vit-E (%Rqd)" : lvalue = .per_VitE_Req * 100

                            Case "Ca (%DM)" : lvalue = .GIT.per_Ca_Total
                            Case "P (%DM)" : lvalue = .GIT.per_P_Total
                            Case "K (%DM)" : lvalue = .GIT.per_K_Total
                            Case "Mg (%DM)" : lvalue = .GIT.per_Mg_Total
                            Case "S (%DM)" : lvalue = .GIT.per_S_Total
                            Case "Na (%DM)" : lvalue = .GIT.per_Na_Total
                            Case "Cl (%DM)" : lvalue = .GIT.per_Cl_Total

                            Case "Fe (ppm)" : lvalue = .GIT.ppm_Fe_Total
                            Case "Zn (ppm)" : lvalue = .GIT.ppm_Zn_Total
                            Case "Co (ppm)" : lvalue = .GIT.ppm_Co_Total
                            Case "I (ppm)" : lvalue = .GIT.ppm_I_Total
                            Case "Mn (ppm)" : lvalue = .GIT.ppm_Mn_Total
                            Case "Se (ppm)" : lvalue = .GIT.ppm_Se_Total
                            Case "Cu (ppm)" : lvalue = .GIT.ppm_Cu_Total

                            Case "Vit-A" : lvalue = DisplayPerWeight(.GIT.KIU_kg_VitA_Total)
                            Case "Vit-D" : lvalue = DisplayPerWeight(.GIT.KIU_kg_VitD_Total)
                            Case "Vit-E" : lvalue = DisplayPerWeight(.GIT.IU_kg_VitE_Total)

                            Case "Ca (g)" : lvalue = .GIT.Ca_Total
                            Case "P (g)" : lvalue = .GIT.P_Total
                            Case "K (g)" : lvalue = .GIT.K_Total
                            Case "Mg (g)" : lvalue = .GIT.Mg_Total
                            Case "S (g)" : lvalue = .GIT.S_Total
                            Case "Na (g)" : lvalue = .GIT.Na_Total
                            Case "Cl (g)" : lvalue = .GIT.Cl_Total

                            Case "Fe (mg)" : lvalue = .GIT.Fe_Total
                            Case "Zn (mg)" : lvalue = .GIT.Zn_Total
                            Case "Co (mg)" : lvalue = .GIT.Co_Total
                            Case "I (mg)" : lvalue = .GIT.I_Total
                            Case "Mn (mg)" : lvalue = .GIT.Mn_Total
                            Case "Se (mg)" : lvalue = .GIT.Se_Total
                            Case "Cu (mg)" : lvalue = .GIT.Cu_Total

                            ' The vitamin totals are per kg of diet, so multiplying by TotalDMFed
                            ' turns them into daily amounts.
                            Case "Vit-A (KIU)" : lvalue = .GIT.KIU_kg_VitA_Total * .TotalDMFed
                            Case "Vit-D (KIU)" : lvalue = .GIT.KIU_kg_VitD_Total * .TotalDMFed
                            Case "Vit-E (IU)" : lvalue = .GIT.IU_kg_VitE_Total * .TotalDMFed

                            Case "Biotin (ppm)" : lvalue = .GIT.Biotin_DietConc
                            Case "Niacin (%DM)" : lvalue = .GIT.per_Niacin_Total
                            Case "Chromium (ppm)" : lvalue = .GIT.Chromium_DietConc
                            Case "Choline (ppm)" : lvalue = .GIT.Choline_DietConc
                            Case "Bovatec (mg/day)" : lvalue = 999
                            Case "Bovatec (ppm)" : lvalue = 999
                            Case "Chlortetracycline (mg/day)" : lvalue = 999
                            Case "Chlortetracycline (ppm)" : lvalue = 999
                            Case "Salt (%DM)" : lvalue = 999
                            Case "DCAD2 (meq/kg)" : lvalue = .DCAD2

                            Case "Org_Zn (%Zn)" : lvalue = .GIT.per_Org_Zinc
                            Case "Org_Se (%Se)" : lvalue = .GIT.per_Org_Selenium
                            Case "Org_Co (%Co)" : lvalue = .GIT.per_Org_Cobalt
                            Case "Org_Mn (%Mn)" : lvalue = .GIT.per_Org_Manganese
                            Case "Org_Cu (%Cu)" : lvalue = .GIT.per_Org_Copper
                            Case "Org_Chromium (%Chromium)" : lvalue = .GIT.per_Org_Chromium

                            Case "Milk Fever Risk (%)" : lvalue = .Milk_Fever_Risk

                            Case "Drinking Water Intake" : lvalue = DisplayWeight(.GIT.Predicted_Free_Water_Intake)
                            Case "Total Water Intake" : lvalue = DisplayWeight(.GIT.Total_Water_Intake)

                            ' Output names not listed above are shown as 0 with placeholder bounds
                            ' of 0 to 100.
                            Case Else : lvalue = 0 : lminsafe = 0 : lminvalue = 0 : lmaxvalue = 100 : lmaxsafe = 100 : Ranges = False
                        End Select
                    End With
                    ' A minimum bound of -999 marks an output with no range to check, and such
                    ' cells are always shown green; otherwise the value is tested first against
                    ' the target bounds and then, only if it misses them, against the safe bounds.
                    If lminvalue <> -999 Then
                        Ranges = ValueInGreen(lvalue, lminvalue, lmaxvalue)
                        If Ranges = False Then Alerts = ValueInYellow(lvalue, lminsafe, lmaxsafe)
                    Else
                        Ranges = True
                    End If

                    ' Cells use the two-decimal cell type and are locked, so the grid shows
                    ' results without letting them be edited.
                    .Cells(iRow, jj).CellType = Decimal2Cell
                    .Cells(iRow, jj).Value = lvalue
                    .Cells(iRow, jj).HorizontalAlignment = CellHorizontalAlignment.Center
                    .Cells(iRow, jj).Locked = True

                    ' Green means within the target range, dark goldenrod means outside the target
                    ' range but within the safe range, and red means outside both.
                    If Ranges = True Then
                        .Cells(iRow, jj).ForeColor = Color.Green
                    ElseIf Alerts = True Then
                        .Cells(iRow, jj).ForeColor = Color.DarkGoldenrod
                    Else
                        .Cells(iRow, jj).ForeColor = Color.Red
                    End If
                Next
            Next


        End With

        ' Final formatting runs once, after both columns have been filled.
        Format_Results_RationOutputs()
    End Sub


#End Region
End Class

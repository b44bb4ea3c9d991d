' Builds a print-preview table of an animal's ration outputs, one row per visible entry in
' C.RecipeOutputs, each showing a label, a lower bound, a computed value, an upper bound and an
' optional LOW/HIGH/OK grade. For each output it first copies the stored bounds, then a large
' Select Case on the output's key string computes the value from C, its GIT and rumen members and
' the global Farm prices, and may also rewrite the bounds. The value is graded against the bounds
' and written into the next free row. Once all outputs are processed, column widths, alignment,
' row heights and grid lines are set for the whole table.
' My.Settings.ShowRationResultsReportStatus is read in the header, in each data row and in the
' layout step, and all of these must agree on whether a fifth column exists.
Option Strict Off
Option Explicit On

Imports C1.C1Preview
Imports VB = Microsoft.VisualBasic
Imports System.Text
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win

Partial Module mod_ReportsCode

#Region "Print Standards Report"

    ''' <summary>
    ''' Returns a new RenderTable built from C, the global Farm pricing values and My.Settings, and
    ''' the caller places the result. Row 0 holds the headers and rows 1 to n hold only the visible
    ''' outputs, so n can be smaller than C.RecipeOutputs.Count.
    ''' </summary>
    Public Function RecipeOutputsTable(ByRef Doc As C1.C1Preview.C1PrintDocument, ByVal C As JALNENEX.Cattle_Class_Library.clsCattle) As C1.C1Preview.RenderTable
        Dim t As C1.C1Preview.RenderTable = New C1.C1Preview.RenderTable
        ' Row cursor for the table. It starts on the header row and is advanced just before each
        ' visible output is written, so the first output lands on row 1 and hidden outputs leave
        ' no blank rows between the others.
        Dim iRow As Integer = 0
        With t
            ' Sets a table-wide 8 pt regular face in the program's font. The header loop below
            ' applies the same font to each header cell again.
            .Style.Font = New System.Drawing.Font(My.Settings.ProgramFont.Name, 8, System.Drawing.FontStyle.Regular)
            ' Header text comes from RM.GetString keys. Column indices are fixed: 0 is the label,
            ' 1 the lower bound, 2 the value, 3 the upper bound and 4 the grade, and the data rows
            ' write to the same indices.
            .Cells(0, 0).Text = RM.GetString("Output")
            .Cells(0, 1).Text = RM.GetString("Min")
            .Cells(0, 2).Text = RM.GetString("Value")
            .Cells(0, 3).Text = RM.GetString("Max")
            ' The Status header is written only when the status setting is on. The loop below
            ' styles column 4 only in that case too.
            If My.Settings.ShowRationResultsReportStatus = True Then .Cells(0, 4).Text = RM.GetString("Status")
            For i As Integer = 0 To If(My.Settings.ShowRationResultsReportStatus = True, 4, 3)
                .Cells(0, i).Style.TextAlignHorz = AlignHorzEnum.Center
                .Cells(0, i).Style.TextAlignVert = AlignVertEnum.Center
                .Cells(0, i).Style.Font = New System.Drawing.Font(My.Settings.ProgramFont.Name, 8, System.Drawing.FontStyle.Regular)
            Next

            ' These are declared once outside the loop and overwritten for every visible row.
            ' RecipeOutput, SRO, Min and Max are set at the top of each pass, and every Case
            ' branch (including Case Else) assigns Val. The grading block always assigns Status,
            ' so no value carries over from the previous output.
            Dim RecipeOutput, SRO, Status As String
            Dim Min, Val, Max As Single

            ' When the list is empty the table keeps only its header row. The sizing step below
            ' still gives that row its 0.4 inch height.
            If C.RecipeOutputs.Count > 0 Then
                For Output As Integer = 0 To C.RecipeOutputs.Count - 1
                    Dim RO As JALNENEX.Cattle_Class_Library.RationOutput = C.RecipeOutputs(Output)
                    ' The key matched by the Select Case below. Only an exact string match reaches
                    ' a specific case, and any unmatched key falls to Case Else.
                    RecipeOutput = RO.Output

                    ' The display label is looked up for every output, even hidden ones. Case Else
                    ' later replaces it with the raw key.
                    SRO = Get_Ration_Output_Label(C, RecipeOutput)

                    ' Bounds come from the stored output before its case runs. Most cases keep
                    ' them, but DMI, DMI_NRC, ME Prod, MP Prod and Case Else replace them. A bound
                    ' equal to -999 is printed as " - ", and when both bounds are -999 the grade
                    ' is "-".
                    Min = RO.MinVal
                    Max = RO.MaxVal
                    ' A hidden output computes nothing and takes no row, but the loop still
                    ' reaches the DoEvents call at the bottom for it.
                    If RO.Visible = True Then
                        iRow = iRow + 1
                        ' Inside this nested With, a leading dot means C, not the table. The cell
                        ' writes therefore sit after End With, where the dot refers to t again.
                        With C
                            Select Case RecipeOutput
                                ' IOFC and IOpurFC receive the same nine Farm pricing arguments in
                                ' the same order; only the method on C differs.
                                Case "IOFC" : Val = .IOFC(Farm.UseMilkComponentPricing, Farm.NetMilkPrice, Farm.ProteinPrice, Farm.FatPrice, Farm.OtherSolidsPrice, Farm.TotalPremiums, Farm.TotalDeductions, Farm.ppd, Farm.NetAnimalValue)
                                Case "IOpurFC" : Val = .IOpurFC(Farm.UseMilkComponentPricing, Farm.NetMilkPrice, Farm.ProteinPrice, Farm.FatPrice, Farm.OtherSolidsPrice, Farm.TotalPremiums, Farm.TotalDeductions, Farm.ppd, Farm.NetAnimalValue)
                                ' When the ration has no recipe, the cost is shown as 0 instead of
                                ' calling into the recipe.
                                Case "Cost" : If .Ration.Recipe Is Nothing = False Then Val = .Ration.Recipe.TotalCost(.TotalDMFed) Else Val = 0
                                Case "PurchasedCost" : If .Ration.Recipe Is Nothing = False Then Val = .Ration.Recipe.TotalPurchasedCost(.Ration.TotalDMFed) Else Val = 0
                                ' Dry matter fed as a percent of the recipe's as-fed total. For
                                ' example, 25 fed against an as-fed total of 50 gives 25 / 50 *
                                ' 100 = 50. When TotalDMFed is not positive the value is -999.
                                Case "DM (%)" : If .TotalDMFed > 0 Then Val = .TotalDMFed / .Ration.Recipe.Get_TotalAsFed(.TotalDMFed) * 100 Else Val = -999
                                ' The value and both bounds pass through DisplayWeight, so the
                                ' comparison in the grading step happens on one display scale
                                ' rather than mixing converted and stored numbers.
                                Case "DMI" : Val = DisplayWeight(.TotalDMFed) : Min = DisplayWeight(RO.MinVal) : Max = DisplayWeight(RO.MaxVal)
                                Case "DMI_NRC" : Val = DisplayWeight(.PredDMI_NRC) : Min = DisplayWeight(RO.MinVal) : Max = DisplayWeight(RO.MaxVal)
                                Case "ForageNDF (%BW)" : If .FBW > 0 Then Val = .GIT.Total_ForageNDF_Intake / .FBW * 100 Else Val = -999
                                Case "Forage (%DM)" : If .TotalDMFed > 0 Then Val = .GIT.Total_Forage_Intake / .TotalDMFed * 100 Else Val = -999
                                ' Here the stored bounds are read as percentages of a target.
                                ' Lactating animals use MilkProduction and others use ADG. For
                                ' example, MinVal 90, MaxVal 110 and a milk production of 40 give
                                ' Min 36 and Max 44 (before DisplayWeight), checked against the
                                ' ME-allowable milk. The choice rests on a case-sensitive
                                ' substring test of AnimalType.
                                Case "ME Prod" : If .AnimalType.Contains("Lactating") Then Val = DisplayWeight(.ME_AllowableMilk) : Min = RO.MinVal / 100 * DisplayWeight(.MilkProduction) : Max = RO.MaxVal / 100 * DisplayWeight(.MilkProduction) Else Val = DisplayWeight(.ME_AllowableGain) : Min = RO.MinVal / 100 * DisplayWeight(.ADG) : Max = RO.MaxVal / 100 * DisplayWeight(.ADG)
                                ' Follows the same pattern as ME Prod, using the MP-allowable milk
                                ' or gain. Its bounds are again a percentage of MilkProduction or
                                ' ADG.
                                Case "MP Prod" : If .AnimalType.Contains("Lactating") Then Val = DisplayWeight(.MP_AllowableMilk) : Min = RO.MinVal / 100 * DisplayWeight(.MilkProduction) : Max = RO.MaxVal / 100 * DisplayWeight(.MilkProduction) Else Val = DisplayWeight(.MP_AllowableGain) : Min = RO.MinVal / 100 * DisplayWeight(.ADG) : Max = RO.MaxVal / 100 * DisplayWeight(.ADG)
                                ' Supply is expressed as a percent of requirement. For example, a
                                ' supply of 60 against a requirement of 50 gives 120.
                                Case "ME" : Val = .MEng_Total_Supply / .MEng_Total_Req * 100
                                Case "MP" : Val = .MP_Total_Supply / .MP_Total_Req * 100
                                Case "MP Supply (g)" : Val = .MP_Total_Supply
                                Case "Rumen NH3" : Val = .GIT.Rumen.perNH3Req
                                Case "Peptides" : Val = .GIT.Rumen.perPepReq
                                ' The intake is divided by 1000 before being divided by
                                ' TotalDMFed. For example, 8000 and 20 give 8000 / 1000 / 20 * 100
                                ' = 40. The -999 fallback lands in the value column and prints as
                                ' "-999.00", because only the bounds are swapped for " - ".
                                Case "NFC" : If .TotalDMFed > 0 Then Val = .GIT.Total_NFC_Intake / 1000 / .TotalDMFed * 100 Else Val = -999
                                Case "peNDF" : If .TotalDMFed > 0 Then Val = .GIT.Total_peNDF_Intake / .TotalDMFed * 100 Else Val = -999
                                ' NDF, ADF, forage, forage NDF and CP intakes are divided by
                                ' TotalDMFed directly, with no division by 1000, unlike the NFC,
                                ' EE, LCFA and fermentable cases.
                                Case "NDF (%DM)" : If .TotalDMFed > 0 Then Val = .GIT.Total_NDF_Intake / .TotalDMFed * 100 Else Val = -999
                                Case "ADF (%DM)" : If .TotalDMFed > 0 Then Val = .GIT.Total_ADF_Intake / .TotalDMFed * 100 Else Val = -999
                                ' The CHO fraction concentrations are multiplied by 100 so they
                                ' read as percentages.
                                Case "Lactic" : Val = .GIT.CHO_A2_Conc * 100
                                Case "Sugar" : Val = .GIT.CHO_A4_Conc * 100
                                Case "Starch" : Val = .GIT.CHO_B1_Conc * 100
                                Case "Sol. Fiber" : Val = .GIT.CHO_B2_Conc * 100
                                ' This is the raw CHO-C intake rather than a ratio. Zero or
                                ' negative intakes show -999.
                                Case "CHO-C" : If .GIT.Total_CHO_C_Intake > 0 Then Val = .GIT.Total_CHO_C_Intake Else Val = -999
                                ' The denominator is total CHO intake rather than dry matter, so
                                ' this value is a share of carbohydrate. The "(%DM)" variant on
                                ' the next line divides by TotalDMFed instead.
                                Case "Ferm. CHO" : Val = .GIT.Rumen.Total_FermentableCHO / 1000 / .GIT.Total_CHO_Intake * 100
                                Case "Ferm. CHO (%DM)" : If .TotalDMFed > 0 Then Val = .GIT.Rumen.Total_FermentableCHO / 1000 / .TotalDMFed * 100 Else Val = -999
                                Case "Ferm. Fiber (%DM)" : If .TotalDMFed > 0 Then Val = .GIT.Rumen.TotalRDCB3 / 1000 / .TotalDMFed * 100 Else Val = -999
                                Case "Ferm. Starch (%DM)" : If .TotalDMFed > 0 Then Val = .GIT.Rumen.TotalRDCB1 / 1000 / .TotalDMFed * 100 Else Val = -999
                                Case "Ferm. Sugar (%DM)" : If .TotalDMFed > 0 Then Val = .GIT.Rumen.TotalRDCA4 / 1000 / .TotalDMFed * 100 Else Val = -999
                                Case "Ferm. Sol. Fiber (%DM)" : If .TotalDMFed > 0 Then Val = .GIT.Rumen.TotalRDCB2 / 1000 / .TotalDMFed * 100 Else Val = -999
                                Case "DTC_BCS" : Val = .Days_To_Change_BCS
                                Case "MUN" : Val = .MUN
                                Case "Urea Cost" : Val = DisplayEnergy(.Urea_Cost)
                                Case "EE" : If .TotalDMFed > 0 Then Val = .GIT.Total_EE_Intake / 1000 / .TotalDMFed * 100 Else Val = -999
                                Case "LCFA" : If .TotalDMFed > 0 Then Val = .GIT.Total_LCFA_Intake / 1000 / .TotalDMFed * 100 Else Val = -999
                                ' Five fatty-acid intakes are summed and divided by TotalDMFed *
                                ' 1000. For example, a sum of 400 with 20 fed gives 400 / 20000 *
                                ' 100 = 2.
                                Case "Total UNSAT" : If .TotalDMFed > 0 Then Val = (.GIT.Total_C16_1_Intake + .GIT.Total_C18_1_Trans_Intake + .GIT.Total_C18_1_Cis_Intake + .GIT.Total_C18_2_Intake + .GIT.Total_C18_3_Intake) / (.TotalDMFed * 1000) * 100 Else Val = -999
                                ' Indices 0 to 9 of AA_per_Req follow the order MET, LYS, ARG,
                                ' THR, LEU, ILE, VAL, HIS, PHE, TRP. GIT.AA_to_MP is read in the
                                ' same order below.
                                Case "MET (%Rqd)" : Val = .AA_per_Req(0)
                                Case "LYS (%Rqd)" : Val = .AA_per_Req(1)
                                Case "ARG (%Rqd)" : Val = .AA_per_Req(2)
                                Case "THR (%Rqd)" : Val = .AA_per_Req(3)
                                Case "LEU (%Rqd)" : Val = .AA_per_Req(4)
                                Case "ILE (%Rqd)" : Val = .AA_per_Req(5)
                                Case "VAL (%Rqd)" : Val = .AA_per_Req(6)
                                Case "HIS (%Rqd)" : Val = .AA_per_Req(7)
                                Case "PHE (%Rqd)" : Val = .AA_per_Req(8)
                                Case "TRP (%Rqd)" : Val = .AA_per_Req(9)

                                Case "MET (%MP)" : Val = .GIT.AA_to_MP(0)
                                Case "LYS (%MP)" : Val = .GIT.AA_to_MP(1)
                                Case "ARG (%MP)" : Val = .GIT.AA_to_MP(2)
                                Case "THR (%MP)" : Val = .GIT.AA_to_MP(3)
                                Case "LEU (%MP)" : Val = .GIT.AA_to_MP(4)
                                Case "ILE (%MP)" : Val = .GIT.AA_to_MP(5)
                                Case "VAL (%MP)" : Val = .GIT.AA_to_MP(6)
                                Case "HIS (%MP)" : Val = .GIT.AA_to_MP(7)
                                Case "PHE (%MP)" : Val = .GIT.AA_to_MP(8)
                                Case "TRP (%MP)" : Val = .GIT.AA_to_MP(9)

                                ' Grams are taken as a percent of the MP supply. For example,
                                ' AA_to_MP(0) = 2.2 and MP_Total_Supply = 2500 give 2.2 / 100 *
                                ' 2500 = 55.
                                Case "MET (g)" : Val = .GIT.AA_to_MP(0) / 100 * .MP_Total_Supply
                                Case "LYS (g)" : Val = .GIT.AA_to_MP(1) / 100 * .MP_Total_Supply
                                Case "ARG (g)" : Val = .GIT.AA_to_MP(2) / 100 * .MP_Total_Supply
                                Case "THR (g)" : Val = .GIT.AA_to_MP(3) / 100 * .MP_Total_Supply
                                Case "LEU (g)" : Val = .GIT.AA_to_MP(4) / 100 * .MP_Total_Supply
                                Case "ILE (g)" : Val = .GIT.AA_to_MP(5) / 100 * .MP_Total_Supply
                                ' Both spellings are listed so that either stored key reaches this
                                ' case instead of Case Else.
                                Case "VAL (g)", "Val (g)" : Val = .GIT.AA_to_MP(6) / 100 * .MP_Total_Supply
                                Case "HIS (g)" : Val = .GIT.AA_to_MP(7) / 100 * .MP_Total_Supply
                                Case "PHE (g)" : Val = .GIT.AA_to_MP(8) / 100 * .MP_Total_Supply
                                Case "TRP (g)" : Val = .GIT.AA_to_MP(9) / 100 * .MP_Total_Supply

                                ' This is a ratio of two percent-of-MP entries. For example, LYS
                                ' 6.6 and MET 2.2 give 3.
                                Case "LYS:MET" : Val = .GIT.AA_to_MP(1) / .GIT.AA_to_MP(0)

                                Case "Predicted Milk True Protein (g)" : Val = .Pred_Milk_Protein_Yield_g
                                Case "Actual Milk True Protein (g)" : Val = .Actual_Milk_Protein_Yield_g
                                Case "Predicted Milk True Protein (%)" : Val = .Pred_Milk_Protein_Yield_per
                                Case "Predicted Milk Fat (g)" : Val = .Pred_Milk_Fat_Yield_g
                                Case "Actual Milk Fat (g)" : Val = .Actual_Milk_Fat_Yield_g
                                Case "Predicted Milk Fat (%)" : Val = .Pred_Milk_Fat_Yield_per
                                Case "Predicted Milk Production" : Val = DisplayWeight(.Pred_Milk_Yield)
                                Case "JALNENEX Casein Yield" : Val = .JALNENEX_Casein_Yield_g

                                Case "JALNENEX VS Cheddar Yield" : Val = .JALNENEX_VS_Cheddar_Yield
                                Case "CNCPS Rumen pH" : Val = .GIT.Rumen.pH
                                Case "JALNENEX Rumen pH" : Val = .GIT.Rumen.JALNENEX_pH
                                Case "JALNENEX Rumen pH < 5.8 Hrs" : Val = .GIT.Rumen.JALNENEX_pH_Hrs_Below_5_8
                                ' Soluble protein intake as a percent of CP intake.
                                Case "SP" : Val = .GIT.Total_SP_Intake / .GIT.Total_CP_Intake * 100
                                Case "ME Conc." : Val = DisplayEnergy(DisplayPerWeight(.GIT.ME_Conc))
                                Case "NEl Conc." : Val = DisplayEnergy(DisplayPerWeight(.GIT.NEl_Conc))
                                Case "NEg Conc." : Val = DisplayEnergy(DisplayPerWeight(.GIT.NEg_Conc))
                                Case "NEm Conc." : Val = DisplayEnergy(DisplayPerWeight(.GIT.NEm_Conc))
                                Case "Ash" : Val = .GIT.AshConc * 100
                                Case "ForageNDF (%NDF)" : If .GIT.Total_NDF_Intake > 0 Then Val = .GIT.Total_ForageNDF_Intake / .GIT.Total_NDF_Intake * 100 Else Val = -999
                                Case "TDN (%)" : If .TotalDMFed > 0 Then Val = .GIT.TotalAppTDN / 1000 / .TotalDMFed * 100 Else Val = -999
                                Case "CP (%)" : If .TotalDMFed > 0 Then Val = .GIT.Total_CP_Intake / .TotalDMFed * 100 Else Val = -999
                                Case "NEl_3X" : Val = DisplayEnergy(.GIT.Total_NEl_3X_Intake)
                                Case "NEl_3X Conc" : Val = DisplayEnergy(DisplayPerWeight(.GIT.NEl_3X_Conc))
                                Case "Monensin (mg/day)" : Val = .GIT.Monensin_Total
                                ' Total monensin is divided by TotalDMFed with no scaling. For
                                ' example, 400 over 20 gives 20.
                                Case "Monensin (ppm)" : If .TotalDMFed > 0 Then Val = .GIT.Monensin_Total / .TotalDMFed Else Val = -999
                                Case "DCAD1 (meq/kg)" : Val = .DCAD1
                                ' Requirement ratios are stored as fractions and scaled here. For
                                ' example, 1.05 is shown as 105.
                                Case "Ca (%Rqd)" : Val = .per_Ca_Req * 100
                                Case "P (%Rqd)" : Val = .per_P_Req * 100
                                Case "K (%Rqd)" : Val = .per_K_Req * 100
                                Case "Mg (%Rqd)" : Val = .per_Mg_Req * 100
                                Case "S (%Rqd)" : Val = .per_S_Req * 100
                                Case "Na (%Rqd)" : Val = .per_Na_Req * 100
                                Case "Cl (%Rqd)" : Val = .per_Cl_Req * 100
                                Case "Fe (%Rqd)" : Val = .per_Fe_Req * 100
                                Case "Zn (%Rqd)" : Val = .per_Zn_Req * 100
                                Case "Co (%Rqd)" : Val = .per_Co_Req * 100
                                Case "I (%Rqd)" : Val = .per_I_Req * 100
                                Case "Mn (%Rqd)" : Val = .per_Mn_Req * 100
                                Case "Se (%Rqd)" : Val = .per_Se_Req * 100
                                Case "Cu (%Rqd)" : Val = .per_Cu_Req * 100
                                Case "Vit-A (%Rqd)" : Val = .per_VitA_Req * 100
                                Case "Vit-D (%Rqd)" : Val = .per_VitD_Req * 100
                                Case "Vit-E (%Rqd)" : Val = .per_VitE_Req * 100

                                ' The %DM, ppm and vitamin concentration values are shown as
                                ' stored, without the ×100 used for the %Rqd rows above.
                                Case "Ca (%DM)" : Val = .GIT.per_Ca_Total
                                Case "P (%DM)" : Val = .GIT.per_P_Total
                                Case "K (%DM)" : Val = .GIT.per_K_Total
                                Case "Mg (%DM)" : Val = .GIT.per_Mg_Total
                                Case "S (%DM)" : Val = .GIT.per_S_Total
                                Case "Na (%DM)" : Val = .GIT.per_Na_Total
                                Case "Cl (%DM)" : Val = .GIT.per_Cl_Total
                                Case "Fe (ppm)" : Val = .GIT.ppm_Fe_Total
                                Case "Zn (ppm)" : Val = .GIT.ppm_Zn_Total
                                Case "Co (ppm)" : Val = .GIT.ppm_Co_Total
                                Case "I (ppm)" : Val = .GIT.ppm_I_Total
                                Case "Mn (ppm)" : Val = .GIT.ppm_Mn_Total
                                Case "Se (ppm)" : Val = .GIT.ppm_Se_Total
                                Case "Cu (ppm)" : Val = .GIT.ppm_Cu_Total
                                ' Vitamin concentrations go through DisplayPerWeight, the same
                                ' helper used for the energy concentrations.
                                Case "Vit-A" : Val = DisplayPerWeight(.GIT.KIU_kg_VitA_Total)
                                Case "Vit-D" : Val = DisplayPerWeight(.GIT.KIU_kg_VitD_Total)
                                Case "Vit-E" : Val = DisplayPerWeight(.GIT.IU_kg_VitE_Total)

                                Case "Ca (g)" : Val = .GIT.Ca_Total
                                Case "P (g)" : Val = .GIT.P_Total
                                Case "K (g)" : Val = .GIT.K_Total
                                Case "Mg (g)" : Val = .GIT.Mg_Total
                                Case "S (g)" : Val = .GIT.S_Total
                                Case "Na (g)" : Val = .GIT.Na_Total
                                Case "Cl (g)" : Val = .GIT.Cl_Total
                                Case "Fe (mg)" : Val = .GIT.Fe_Total
                                Case "Zn (mg)" : Val = .GIT.Zn_Total
                                Case "Co (mg)" : Val = .GIT.Co_Total
                                Case "I (mg)" : Val = .GIT.I_Total
                                Case "Mn (mg)" : Val = .GIT.Mn_Total
                                Case "Se (mg)" : Val = .GIT.Se_Total
                                Case "Cu (mg)" : Val = .GIT.Cu_Total
                                ' A per-kg concentration times TotalDMFed gives a daily total. For
                                ' example, 5 × 20 = 100.
                                Case "Vit-A (KIU)" : Val = .GIT.KIU_kg_VitA_Total * .TotalDMFed
                                Case "Vit-D (KIU)" : Val = .GIT.KIU_kg_VitD_Total * .TotalDMFed
                                Case "Vit-E (IU)" : Val = .GIT.IU_kg_VitE_Total * .TotalDMFed

                                Case "Biotin (ppm)"
                                    Val = .GIT.Biotin_DietConc
                                Case "Niacin (%DM)" : Val = .GIT.per_Niacin_Total
                                Case "Chromium (ppm)" : Val = .GIT.Chromium_DietConc
                                Case "Choline (ppm)" : Val = .GIT.Choline_DietConc
                                ' These four keys always put 999 in the value column. They are
                                ' then graded against the row's stored bounds like any other
                                ' value.
                                Case "Bovatec (mg/day)", "Bovatec (ppm)", "Chlortetracycline (mg/day)", "Chlortetracycline (ppm)"
                                    Val = 999
                                Case "Salt (%DM)" : Val = .GIT.per_Salt

                                Case "DCAD2 (meq/kg)" : Val = .DCAD2

                                Case "Org_Zn (%Zn)" : Val = .GIT.per_Org_Zinc
                                Case "Org_Se (%Se)" : Val = .GIT.per_Org_Selenium
                                Case "Org_Co (%Co)" : Val = .GIT.per_Org_Cobalt
                                Case "Org_Mn (%Mn)" : Val = .GIT.per_Org_Manganese
                                Case "Org_Cu (%Cu)" : Val = .GIT.per_Org_Copper
                                Case "Org_Chromium (%Chromium)" : Val = .GIT.per_Org_Chromium

                                ' Milk fever risk is shown as stored, without scaling.
                                Case "Milk Fever Risk (%)" : Val = .Milk_Fever_Risk

                                Case "Drinking Water Intake" : Val = DisplayWeight(.GIT.Predicted_Free_Water_Intake)
                                Case "Total Water Intake" : Val = DisplayWeight(.GIT.Total_Water_Intake)

                                ' Manure nitrogen is the sum of the fecal and urinary figures.
                                Case "Total Manure N (g)" : Val = .Fecal_N + .Urinary_N
                                Case "Total Manure P (g)" : Val = .Manure_P
                                Case "Ca Added (g)" : Val = .GIT.Ca_Added
                                Case "P Added (g)" : Val = .GIT.P_Added
                                Case "K Added (g)" : Val = .GIT.K_Added
                                Case "Mg Added (g)" : Val = .GIT.Mg_Added
                                Case "S Added (g)" : Val = .GIT.S_Added
                                Case "Na Added (g)" : Val = .GIT.Na_Added
                                Case "Cl Added (g)" : Val = .GIT.Cl_Added
                                Case "Fe Added (mg)" : Val = .GIT.Fe_Added
                                Case "Zn Added (mg)" : Val = .GIT.Zn_Added
                                Case "Co Added (mg)" : Val = .GIT.Co_Added
                                Case "I Added (mg)" : Val = .GIT.I_Added
                                Case "Mn Added (mg)" : Val = .GIT.Mn_Added
                                Case "Se Added (mg)" : Val = .GIT.Se_Added
                                Case "Cu Added (mg)" : Val = .GIT.Cu_Added
                                Case "Vit-A Added (KIU)" : Val = .GIT.VitA_Added
                                Case "Vit-D Added (KIU)" : Val = .GIT.VitD_Added
                                Case "Vit-E Added (IU)" : Val = .GIT.VitE_Added
                                ' The inputted RUP and RDP percent fields are shown as stored,
                                ' while the modelled RUP and RDP ratios further down are
                                ' multiplied by 100.
                                Case "Inputted RUP (g)" : Val = .GIT.Total_Inputted_RUP
                                Case "Inputted RDP (g)" : Val = .GIT.Total_Inputted_RDP
                                Case "Inputted RUP (%CP)" : Val = .GIT.per_Inputted_RUP_of_CP
                                Case "Inputted RUP (%DM)" : Val = .GIT.per_Inputted_RUP_of_DM
                                Case "Inputted RDP (%CP)" : Val = .GIT.per_Inputted_RDP_of_CP
                                Case "Inputted RDP (%DM)" : Val = .GIT.per_Inputted_RDP_of_DM
                                Case "Urea (g)" : Val = .GIT.Urea_Total
                                Case "Vegetable Fat (g)" : Val = .GIT.Vegetable_Fat_Total
                                Case "Animal Protein (g)" : Val = .GIT.Animal_Protein_Total
                                Case "Inputted NEg (Mcal)" : Val = DisplayEnergy(.GIT.Inputted_NEg_Total)
                                Case "Inputted NEm (Mcal)" : Val = DisplayEnergy(.GIT.Inputted_NEm_Total)
                                Case "Inputted TDN (g)" : Val = .GIT.Inputted_TDN_Total

                                'Antibiotic & Vitamin Additives
                                Case "Organic Fe (mg)" : Val = .GIT.Organic_Fe_Total
                                Case "Carotene (mg)" : Val = .GIT.Carotene_Total
                                Case "Beta Carotene (mg)" : Val = .GIT.Beta_Carotene_Total
                                Case "Thiamine (mg)" : Val = .GIT.Thiamine_Total
                                Case "Amprolium (mg)" : Val = .GIT.Amprolium_Total
                                Case "Bambermycin (mg)" : Val = .GIT.Bambermycin_Total
                                Case "Fenbendazole (mg)" : Val = .GIT.Fenbendazole_Total
                                Case "MGA (mg)" : Val = .GIT.MGA_Total
                                Case "Neomycin Base (mg)" : Val = .GIT.Neomycin_Base_Total
                                Case "Rabon (mg)" : Val = .GIT.Rabon_Total
                                Case "Rumatel (mg)" : Val = .GIT.Rumatel_Total
                                Case "Tylosin (mg)" : Val = .GIT.Tylosin_Total
                                Case "Tilmicosin (mg)" : Val = .GIT.Tilmicosin_Total
                                Case "EDDI (mg)" : Val = .GIT.EDDI_Total
                                Case "Altosid (mg)" : Val = .GIT.Altosid_Total
                                Case "Clarifly (mg)" : Val = .GIT.Clarifly_Total
                                Case "Zilpaterol (mg)" : Val = .GIT.Zilpaterol_Total
                                Case "Natural Vit E (IU)" : Val = .GIT.Natural_Vit_E_Total

                                'Feedstuff Additive Compounds
                                Case "Gosypol (mg)" : Val = .GIT.Gosypol_Total
                                Case "DHA (g)" : Val = .GIT.DHA_Total
                                Case "EPA (g)" : Val = .GIT.EPA_Total
                                Case "Molybdenum (mg)" : Val = .GIT.Molybdenum_Total

                                'Feedstuff Bacteria and Mold Toxin Levels
                                Case "Aflatoxin B1 (mg)" : Val = .GIT.Aflatoxin_B1_Total
                                Case "Aflatoxin B2 (mg)" : Val = .GIT.Aflatoxin_B2_Total
                                Case "Aflatoxin G1 (mg)" : Val = .GIT.Aflatoxin_G1_Total
                                Case "Aflatoxin G2 (mg)" : Val = .GIT.Aflatoxin_G2_Total
                                Case "Vomitoxin (mg)" : Val = .GIT.Vomitoxin_Total
                                Case "DON 3-Acetyl (mg)" : Val = .GIT.DON_3_Acetyl_Total
                                Case "DON 15-Acetyl (mg)" : Val = .GIT.DON_15_Acetyl_Total
                                Case "Zearalenone (mg)" : Val = .GIT.Zearalenone_Total
                                Case "Ochratoxin (mg)" : Val = .GIT.Ochratoxin_Total
                                Case "T2 (mg)" : Val = .GIT.T2_Total
                                Case "Fumonisin B1 (mg)" : Val = .GIT.Fumonisin_B1_Total
                                Case "Fumonisin B2 (mg)" : Val = .GIT.Fumonisin_B2_Total
                                Case "Fumonisin B3 (mg)" : Val = .GIT.Fumonisin_B3_Total
                                Case "Mold (CFU)" : Val = .GIT.Mold_Total
                                Case "Ergot (mg)" : Val = .GIT.Ergot_Total
                                Case "Slaframine (mg)" : Val = .GIT.Slaframine_Total
                                Case "Patulin (mg)" : Val = .GIT.Patulin_Total
                                Case "Citrinin (CFU)" : Val = .GIT.Citrinin_Total

                                Case "Inputted P Avail (g)" : Val = .GIT.P_Avail_Inputted_Total
                                Case "uNDF (g)" : Val = .GIT.uNDF_Total
                                Case "C18:2 Intake (g)" : Val = .GIT.Total_C18_2_Intake
                                Case "C18:3 Intake (g)" : Val = .GIT.Total_C18_3_Intake
                                ' Unlike Total UNSAT, this sum leaves out C16:1 and adds four
                                ' intakes only. It is shown as grams without dividing by dry
                                ' matter.
                                Case "RUFAL Intake (g)" : Val = .GIT.Total_C18_1_Cis_Intake + .GIT.Total_C18_1_Trans_Intake + .GIT.Total_C18_2_Intake + .GIT.Total_C18_3_Intake

                                ' This is the same total shown by "Urea (g)", divided by 1000
                                ' before DisplayWeight.
                                Case "Urea (kg)" : Val = DisplayWeight(.GIT.Urea_Total / 1000)
                                Case "RUP (g)" : Val = .GIT.Total_RUP
                                Case "RDP (g)" : Val = .GIT.Total_RDP
                                ' The modelled RUP and RDP ratios are fractions, so they are
                                ' multiplied by 100 here.
                                Case "RUP (%CP)" : Val = .GIT.per_RUP_of_CP * 100
                                Case "RUP (%DM)" : Val = .GIT.per_RUP_of_DM * 100
                                Case "RDP (%CP)" : Val = .GIT.per_RDP_of_CP * 100
                                Case "RDP (%DM)" : Val = .GIT.per_RDP_of_DM * 100

                                ' This block falls back to 0 rather than -999 when TotalDMFed is
                                ' 0. That 0 is then graded against the row's bounds like a real
                                ' value.
                                Case "Forage NDF (%DM)" : If .TotalDMFed > 0 Then Val = .GIT.Total_ForageNDF_Intake / .TotalDMFed * 100 Else Val = 0
                                Case "Lignin (%DM)" : If .TotalDMFed > 0 Then Val = .GIT.Lignin_perDM_Conc * 100 Else Val = 0
                                Case "uNDF (%DM)" : If .TotalDMFed > 0 Then Val = .GIT.uNDF_Total / 1000 / .TotalDMFed * 100 Else Val = 0

                                ' For example, 200 added with 20 fed gives 200 / 1000 / 20 * 100 =
                                ' 1.
                                Case "Ca Added (%DM)" : If .TotalDMFed > 0 Then Val = .GIT.Ca_Added / 1000 / .TotalDMFed * 100 Else Val = 0
                                Case "P Added (%DM)" : If .TotalDMFed > 0 Then Val = .GIT.P_Added / 1000 / .TotalDMFed * 100 Else Val = 0
                                Case "K Added (%DM)" : If .TotalDMFed > 0 Then Val = .GIT.K_Added / 1000 / .TotalDMFed * 100 Else Val = 0
                                Case "Mg Added (%DM)" : If .TotalDMFed > 0 Then Val = .GIT.Mg_Added / 1000 / .TotalDMFed * 100 Else Val = 0
                                Case "S Added (%DM)" : If .TotalDMFed > 0 Then Val = .GIT.S_Added / 1000 / .TotalDMFed * 100 Else Val = 0
                                Case "Na Added (%DM)" : If .TotalDMFed > 0 Then Val = .GIT.Na_Added / 1000 / .TotalDMFed * 100 Else Val = 0
                                Case "Cl Added (%DM)" : If .TotalDMFed > 0 Then Val = .GIT.Cl_Added / 1000 / .TotalDMFed * 100 Else Val = 0
                                ' The ppm rows divide the added amount by TotalDMFed with no ×100.
                                ' For example, 1000 added over 20 fed gives 50.
                                Case "Fe Added (ppm)" : If .TotalDMFed > 0 Then Val = .GIT.Fe_Added / .TotalDMFed Else Val = 0
                                Case "Zn Added (ppm)" : If .TotalDMFed > 0 Then Val = .GIT.Zn_Added / .TotalDMFed Else Val = 0
                                Case "Co Added (ppm)" : If .TotalDMFed > 0 Then Val = .GIT.Co_Added / .TotalDMFed Else Val = 0
                                Case "I Added (ppm)" : If .TotalDMFed > 0 Then Val = .GIT.I_Added / .TotalDMFed Else Val = 0
                                Case "Mn Added (ppm)" : If .TotalDMFed > 0 Then Val = .GIT.Mn_Added / .TotalDMFed Else Val = 0
                                Case "Se Added (ppm)" : If .TotalDMFed > 0 Then Val = .GIT.Se_Added / .TotalDMFed Else Val = 0
                                Case "Cu Added (ppm)" : If .TotalDMFed > 0 Then Val = .GIT.Cu_Added / .TotalDMFed Else Val = 0
                                ' The added vitamin amount per unit of dry matter fed is then
                                ' passed through DisplayPerWeight like the other per-weight
                                ' concentrations.
                                Case "Vit-A Added (KIU/kg)" : If .TotalDMFed > 0 Then Val = DisplayPerWeight(.GIT.VitA_Added / .TotalDMFed) Else Val = 0
                                Case "Vit-D Added (KIU/kg)" : If .TotalDMFed > 0 Then Val = DisplayPerWeight(.GIT.VitD_Added / .TotalDMFed) Else Val = 0
                                Case "Vit-E Added (IU/kg)" : If .TotalDMFed > 0 Then Val = DisplayPerWeight(.GIT.VitE_Added / .TotalDMFed) Else Val = 0
                                Case "Milk Urea (mg/dl)" : Val = .Milk_Urea

                                ' Body-weight percentages divide by FBW. For example, an NDF
                                ' intake of 9 and an FBW of 600 give 1.5.
                                Case "Total NDF (%BW)" : Val = .GIT.Total_NDF_Intake / .FBW * 100
                                ' Grams of the amino acid (computed as in the gram rows) are
                                ' divided by the ME supply.
                                Case "MET:ME" : Val = .GIT.AA_to_MP(0) / 100 * .MP_Total_Supply / .MEng_Total_Supply
                                Case "LYS:ME" : Val = .GIT.AA_to_MP(1) / 100 * .MP_Total_Supply / .MEng_Total_Supply

                                Case "Milk Production (%BW)" : Val = .MilkProduction / .FBW * 100

                                ' ECM is shown through DisplayWeight, but the %BW row divides the
                                ' unconverted ECM by FBW.
                                Case "ECM" : Val = DisplayWeight(.MG.Energy_Corrected_Milk)
                                Case "ECM (%BW)" : Val = .MG.Energy_Corrected_Milk / .FBW * 100

                                Case "Concentrate Intake (%BW)" : Val = .GIT.Total_Conc_Intake / .FBW * 100
                                Case "EAA (g)" : Val = .EAA
                                Case "Total EAA Req. (g)" : Val = .EAA_Req
                                Case "CH4 (Mcal)" : Val = .CH4_Mcal
                                Case "Butyric" : Val = .GIT.Total_Butyric_Intake

                                ' This has the same shape as the uNDF (%DM) row but uses FBW as
                                ' the denominator.
                                Case "uNDF (%BW)" : Val = .GIT.uNDF_Total / 1000 / .FBW * 100
                                Case "CHO-C (%DM)" : If .TotalDMFed > 0 Then Val = .GIT.Total_CHO_C_Intake / 1000 / .TotalDMFed * 100 Else Val = -999

                                ' The digested-NDF total is divided by 1000 before being divided
                                ' by Total_NDF_Intake. For example, 4000 and 8 give 4000 / 1000 /
                                ' 8 * 100 = 50. A zero NDF intake gives -999.
                                Case "dNDF-12HR (%NDF)" : If .GIT.Total_NDF_Intake > 0 Then Val = .GIT.dNDF_12HR_Total / 1000 / .GIT.Total_NDF_Intake * 100 Else Val = -999
                                Case "dNDF-30HR (%NDF)" : If .GIT.Total_NDF_Intake > 0 Then Val = .GIT.dNDF_30HR_Total / 1000 / .GIT.Total_NDF_Intake * 100 Else Val = -999
                                Case "dNDF-72HR (%NDF)" : If .GIT.Total_NDF_Intake > 0 Then Val = .GIT.dNDF_72HR_Total / 1000 / .GIT.Total_NDF_Intake * 100 Else Val = -999
                                Case "dNDF-120HR (%NDF)" : If .GIT.Total_NDF_Intake > 0 Then Val = .GIT.dNDF_120HR_Total / 1000 / .GIT.Total_NDF_Intake * 100 Else Val = -999
                                Case "dNDF-240HR (%NDF)" : If .GIT.Total_NDF_Intake > 0 Then Val = .GIT.dNDF_240HR_Total / 1000 / .GIT.Total_NDF_Intake * 100 Else Val = -999

                                ' The undigested-NDF totals over FBW use the same /1000 step. For
                                ' example, 3000 with FBW 600 gives 0.5.
                                Case "uNDF-12HR (%BW)" : If .FBW > 0 Then Val = .GIT.uNDF_12HR_Total / 1000 / .FBW * 100 Else Val = -999
                                Case "uNDF-30HR (%BW)" : If .FBW > 0 Then Val = .GIT.uNDF_30HR_Total / 1000 / .FBW * 100 Else Val = -999
                                Case "uNDF-72HR (%BW)" : If .FBW > 0 Then Val = .GIT.uNDF_72HR_Total / 1000 / .FBW * 100 Else Val = -999
                                Case "uNDF-120HR (%BW)" : If .FBW > 0 Then Val = .GIT.uNDF_120HR_Total / 1000 / .FBW * 100 Else Val = -999
                                Case "uNDF-240HR (%BW)" : If .FBW > 0 Then Val = .GIT.uNDF_240HR_Total / 1000 / .FBW * 100 Else Val = -999

                                Case "Molybdenum (ppm)" : If .TotalDMFed > 0 Then Val = .GIT.Molybdenum_Total / .TotalDMFed Else Val = -999

                                ' Inputted and actual milk production both go through
                                ' DisplayWeight, as predicted milk production does.
                                Case "Inputted Milk Production" : Val = DisplayWeight(.MilkProduction)

                                Case "Actual Milk Production" : Val = DisplayWeight(.Actual_MilkProduction)

                                ' An unknown key prints under its raw name, with value 0 and
                                ' bounds 0 to 100. Because 0 is not below 0, the grade comes out
                                ' as OK.
                                Case Else : SRO = RecipeOutput : Val = 0 : Min = 0 : Max = 100
                            End Select

                            ' The dash is used only when both bounds are -999. If just one is -999
                            ' the comparison still runs against it. For example, Min -999, Max 5
                            ' and Val 6 give HIGH. A value exactly equal to a bound is OK, because
                            ' both tests are strict.
                            If Min = -999 And Max = -999 Then
                                Status = "-"
                            Else
                                If Val < Min Then
                                    Status = RM.GetString("LOW_uc")
                                ElseIf Val > Max Then
                                    Status = RM.GetString("HIGH_uc")
                                Else
                                    Status = RM.GetString("OK")
                                End If
                            End If
                        End With

                        ' Numbers are formatted to two decimals; for example, 36 becomes "36.00".
                        ' A bound of -999 prints as " - ", while a value of -999 prints as
                        ' "-999.00".
                        .Cells(iRow, 0).Text = SRO
                        If Min <> -999 Then .Cells(iRow, 1).Text = Format(Min, "0.00") Else .Cells(iRow, 1).Text = " - "
                        .Cells(iRow, 2).Text = Format(Val, "0.00")
                        If Max <> -999 Then .Cells(iRow, 3).Text = Format(Max, "0.00") Else .Cells(iRow, 3).Text = " - "
                        ' This writes to column 4 under the same setting as the header, so the
                        ' status column is either filled in every data row or left out of the
                        ' table.
                        If My.Settings.ShowRationResultsReportStatus = True Then .Cells(iRow, 4).Text = Status

                        ' Left padding indents the label, and right padding on the three number
                        ' columns keeps digits off the grid line. This pairs with the right
                        ' alignment chosen in the status layout.
                        .Cells(iRow, 0).CellStyle.Padding.Left = New C1.C1Preview.Unit(0.25, C1.C1Preview.UnitTypeEnum.Inch)
                        .Cells(iRow, 1).CellStyle.Padding.Right = New C1.C1Preview.Unit(0.25, C1.C1Preview.UnitTypeEnum.Inch)
                        .Cells(iRow, 2).CellStyle.Padding.Right = New C1.C1Preview.Unit(0.25, C1.C1Preview.UnitTypeEnum.Inch)
                        .Cells(iRow, 3).CellStyle.Padding.Right = New C1.C1Preview.Unit(0.25, C1.C1Preview.UnitTypeEnum.Inch)
                    End If

                    ' Pumps pending window messages once per output, hidden ones included, while
                    ' the report is being built.
                    System.Windows.Forms.Application.DoEvents()

                Next
            End If

            ' With the status column the widths are 5 + 4 × 1.5 = 11 inches. Without it they are 5
            ' + 3 × 2 = 11 inches. Both totals match the fixed 11 inch table width set below.
            If My.Settings.ShowRationResultsReportStatus = True Then
                .Cols(0).Width = New C1.C1Preview.Unit(5, C1.C1Preview.UnitTypeEnum.Inch)
                .Cols(1).Width = New C1.C1Preview.Unit(1.5, C1.C1Preview.UnitTypeEnum.Inch)
                .Cols(2).Width = New C1.C1Preview.Unit(1.5, C1.C1Preview.UnitTypeEnum.Inch)
                .Cols(3).Width = New C1.C1Preview.Unit(1.5, C1.C1Preview.UnitTypeEnum.Inch)
                .Cols(4).Width = New C1.C1Preview.Unit(1.5, C1.C1Preview.UnitTypeEnum.Inch)
                ' In the status layout the labels are left-aligned, the numbers right-aligned and
                ' the grade centered.
                CType(.Cols(0), C1.C1Preview.TableVector).Style.TextAlignHorz = AlignHorzEnum.Left
                CType(.Cols(1), C1.C1Preview.TableVector).Style.TextAlignHorz = AlignHorzEnum.Right
                CType(.Cols(2), C1.C1Preview.TableVector).Style.TextAlignHorz = AlignHorzEnum.Right
                CType(.Cols(3), C1.C1Preview.TableVector).Style.TextAlignHorz = AlignHorzEnum.Right
                CType(.Cols(4), C1.C1Preview.TableVector).Style.TextAlignHorz = AlignHorzEnum.Center
            Else
                .Cols(0).Width = New C1.C1Preview.Unit(5, C1.C1Preview.UnitTypeEnum.Inch)
                .Cols(1).Width = New C1.C1Preview.Unit(2, C1.C1Preview.UnitTypeEnum.Inch)
                .Cols(2).Width = New C1.C1Preview.Unit(2, C1.C1Preview.UnitTypeEnum.Inch)
                .Cols(3).Width = New C1.C1Preview.Unit(2, C1.C1Preview.UnitTypeEnum.Inch)
                ' Without the status column every column is centered, including the labels, even
                ' though the padding set per row stays in place.
                CType(.Cols(0), C1.C1Preview.TableVector).Style.TextAlignHorz = AlignHorzEnum.Center
                CType(.Cols(1), C1.C1Preview.TableVector).Style.TextAlignHorz = AlignHorzEnum.Center
                CType(.Cols(2), C1.C1Preview.TableVector).Style.TextAlignHorz = AlignHorzEnum.Center
                CType(.Cols(3), C1.C1Preview.TableVector).Style.TextAlignHorz = AlignHorzEnum.Center
            End If

            ' Accumulates the table height at 0.4 inch per row.
            Dim CumHeight As Single = 0
            ' Covers every row created by the cell writes above, header included. For example, a
            ' header plus 20 visible outputs gives 21 rows and a height of 8.4 inches.
            For i As Integer = 0 To .Rows.Count - 1
                .Rows(i).Height = New C1.C1Preview.Unit(0.4, C1.C1Preview.UnitTypeEnum.Inch)
                CumHeight = CumHeight + 0.4
            Next
            ' The table size is fixed explicitly: 11 inches wide, and as tall as the summed row
            ' heights.
            .Width = New C1.C1Preview.Unit(11, C1.C1Preview.UnitTypeEnum.Inch)
            .Height = New C1.C1Preview.Unit(CumHeight, C1.C1Preview.UnitTypeEnum.Inch)

            ' Draws black grid lines around and between every cell.
            .Style.GridLines.All = New C1.C1Preview.LineDef(System.Drawing.Color.Black)

        End With
        ' The table is returned unattached, and the caller places it in the document.
        Return t
    End Function

#End Region

End Module

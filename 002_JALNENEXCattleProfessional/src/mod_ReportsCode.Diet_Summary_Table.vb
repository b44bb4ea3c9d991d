' Builds the diet summary table for a cattle report as a C1 Preview RenderTable and returns it to
' the caller for placement in a document. The left block, columns 0 to 6, lists each ingredient of
' the animal's ration with its price, dry matter and daily as-fed and dry-matter intake, and then
' the intake totals. The right block, columns 7 to 9, lists diet values on a dry-matter basis
' beside the same values scaled to an as-fed basis, and DS_Option chooses which groups of rows
' appear there. Both blocks share one row counter; the right block restarts at row 0 and writes
' only to its own columns. Column widths, row heights and cell spans are set last, once the final
' row and column counts are known.
Option Strict Off
Option Explicit On

Imports C1.C1Preview
Imports C1.C1Preview.RenderLine
Imports System.Reflection
Imports FarPoint.Win.Spread


Partial Module mod_ReportsCode

#Region "Nutrient Analysis, Cost and Diet Summary Report"

    ''' <summary>
    ''' DS_Option 0 gives the nutrient rows and 1 gives the mineral and vitamin rows. Option 2 gives
    ''' both, stacked with a blank row between them, and 3 or more leaves columns 7 to 9 empty,
    ''' header included.
    ''' </summary>
    Public Function Diet_Summary_Table(ByRef Doc As C1PrintDocument, ByVal C As Cattle_Class_Library.clsCattle, ByVal DS_Option As Integer) As RenderTable
        Dim RT As New RenderTable
        Dim FeedID, FeedName As String
        ' col_num is passed as the first index to Cells, so it counts rows, not columns. T_Header
        ' keeps the row of the intake totals, and the span step at the end uses it to find where
        ' the ingredient block stops.
        Dim col_num, T_Header As Integer
        ' The ration is built from the animal's recipe and total dry matter fed. Intake amounts
        ' and cost come from R, while nutrient concentrations come from C.GIT.
        Dim R As New Cattle_Class_Library.clsRation(C.Ration.Recipe, C.TotalDMFed)
        ' Underlined copy of the program font, used for every header cell in both blocks.
        Dim Underline_Font As New Font(My.Settings.ProgramFont, FontStyle.Underline)

        With RT
            ' The table text keeps the program's font family but is fixed at 8 point regular so
            ' that ten columns fit the page width.
            .Style.Font = New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular)

            col_num = 0

            .Cells(0, col_num).Text = RM.GetString("Ingredient")

            ' The price label follows the Metric setting, as the weight labels below do, so its
            ' unit stays in step with the intake columns.
            If My.Settings.Metric Then
                .Cells(0, 1).Text = RM.GetString("Cost") & " (" & My.Settings.CurrencyUnits & RM.GetString("/MT") & ")"
            Else
                .Cells(0, 1).Text = RM.GetString("Cost") & " (" & My.Settings.CurrencyUnits & RM.GetString("/Ton") & ")"
            End If

            ' Column 2 holds each feed's dry-matter percentage. Columns 3 and 4 hold its daily
            ' as-fed and dry-matter amounts.
            .Cells(0, 2).Text = RM.GetString("DM") & " " & RM.GetString("(%)")
            'Feed Intake Cols - Cols 3-5


            If My.Settings.Metric Then 'Feed intake per day Cols - Cols 3-5

                .Cells(0, 3).Text = RM.GetString("AF") & " " & RM.GetString("(kg/day)")
                .Cells(0, 4).Text = RM.GetString("DM") & " " & RM.GetString("(kg/day)")
            Else
                .Cells(0, 3).Text = RM.GetString("AF") & " " & RM.GetString("(lbs/day)")
                .Cells(0, 4).Text = RM.GetString("DM") & " " & RM.GetString("(lbs/day)")
            End If

            ' Columns 5 and 6 give each ingredient's share of the total as-fed and dry-matter
            ' intake.
            .Cells(0, 5).Text = RM.GetString("% AF")
            .Cells(0, 6).Text = RM.GetString("% DM")

            'Format first row
            For c3 As Integer = 0 To 6
                ' Only the seven left-block headers are styled in this loop. The right-block
                ' headers get their underline one by one further down.
                .Cells(0, c3).Style.Font = Underline_Font
                .Cells(0, c3).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
            Next

            If Not (R Is Nothing) Then
                ' TAF holds the dry-matter total and TMF the as-fed total; both are divisors for
                ' the share columns. Example: a feed with 8 kg DM in a TAF of 20 kg shows 40.00
                ' under % DM.
                Dim TAF As Single = R.TotalDMFed
                Dim TMF As Single = R.TotalAsFed
                For jj As Integer = 0 To R.NumFeeds - 1
                    ' An entry may be a single feed or a composite. Both expose ID and Name, which
                    ' are read through the matching type.
                    If TypeOf R.Feeds(jj) Is Cattle_Class_Library.clsFeed Then
                        FeedID = CType(R.Feeds(jj), Cattle_Class_Library.clsFeed).ID
                        FeedName = CType(R.Feeds(jj), Cattle_Class_Library.clsFeed).Name
                    ElseIf TypeOf R.Feeds(jj) Is Cattle_Class_Library.clsComposite Then
                        FeedID = CType(R.Feeds(jj), Cattle_Class_Library.clsComposite).ID
                        FeedName = CType(R.Feeds(jj), Cattle_Class_Library.clsComposite).Name
                    End If
                    ' Feed rows begin at row 1 under the header, one row per feed in ration order.
                    col_num += 1
                    .Cells(col_num, 0).Text = " " & FeedName
                    .Cells(col_num, 0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center

                    ' The price comes from the farm feed list keyed by ID, not from the ration.
                    ' Every per-feed value on this row is looked up by FeedID rather than by the
                    ' loop index jj.
                    .Cells(col_num, 1).Text = Format(DisplayPerTon(Farm(FeedID).WorkingPrice), "0.00")
                    .Cells(col_num, 2).Text = Format(R.Feeds(FeedID).DM, "0.00")
                    ' Both weight columns pass through DisplayWeight, so their values match the kg
                    ' or lbs header picked above.
                    .Cells(col_num, 3).Text = Format(DisplayWeight(R.AsFed(FeedID)), "0.00")
                    .Cells(col_num, 4).Text = Format(DisplayWeight(R.DMFed(FeedID)), "0.00")
                    .Cells(col_num, 5).Text = Format(R.AsFed(FeedID) / TMF * 100, "0.00")
                    .Cells(col_num, 6).Text = Format(R.DMFed(FeedID) / TAF * 100, "0.00")
                    'Format ration
                    For c3 As Integer = 1 To 6
                        .Cells(col_num, c3).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                    Next
                Next

                ' One blank row is skipped, and the intake totals go under columns 3 and 4. With 4
                ' feeds the totals land on row 6, and T_Header becomes 6.
                col_num += 2
                .Cells(col_num, 3).Text = Format(DisplayWeight(TMF), "0.00")
                .Cells(col_num, 4).Text = Format(DisplayWeight(TAF), "0.00")
                T_Header = col_num
            End If

            'The last 3 cols hold the nutrient analysis, cost and diet summary tables
            Dim cc2 As Integer = 7
            ' For options 0 to 2 the right-block header goes on row 0. Resetting col_num lets the
            ' following rows start at row 1, level with the first ingredient.
            If DS_Option < 3 Then
                col_num = 0
                .Cells(col_num, cc2).Text = RM.GetString("Nutrient")
                .Cells(col_num, cc2).Style.Font = Underline_Font

                .Cells(col_num, cc2 + 1).Text = RM.GetString("DM")
                .Cells(col_num, cc2 + 1).Style.Font = Underline_Font

                .Cells(col_num, cc2 + 2).Text = RM.GetString("AF")
                .Cells(col_num, cc2 + 2).Style.Font = Underline_Font
            End If

            ' These three parallel lists hold one entry per output row: the label, the dry-matter
            ' value and the as-fed value. They must grow together, because the write loop reads
            ' all three at the same index.
            Dim ItemNames As New ArrayList
            Dim TotVals As New ArrayList
            Dim D_Factors As New ArrayList
            Dim DM_Factor As Single

            ' DM_Factor turns dry-matter concentrations into as-fed ones. Example: 20 kg DM in 40
            ' kg as fed gives 0.5, so CP of 0.16 shows 16.00 on DM and 8.00 as fed. With zero
            ' as-fed intake the factor is 0, and every scaled as-fed value becomes 0.00 instead of
            ' the result of a division by zero.
            If Not IsNothing(R) Then
                If R.TotalAsFed > 0 Then
                    DM_Factor = R.TotalDMFed / R.TotalAsFed
                Else
                    DM_Factor = 0
                End If
            Else
                DM_Factor = 0
            End If

            ' The C.GIT concentrations are fractions, so each is multiplied by 100 for display.
            ' The dry-matter row is 100 by definition on the DM basis.
            If DS_Option = 0 Or DS_Option = 2 Then
                ItemNames.Add(RM.GetString("DM (%)"))
                TotVals.Add("100.00")
                D_Factors.Add(Format(100 * DM_Factor, "0.00"))
                ItemNames.Add(RM.GetString("Forage") & " " & RM.GetString("(%)"))
                TotVals.Add(Format(C.GIT.ForageConc * 100, "0.00"))
                D_Factors.Add(Format(C.GIT.ForageConc * DM_Factor * 100, "0.00"))

                ItemNames.Add(RM.GetString("CP (%)"))
                TotVals.Add(Format(C.GIT.DietCPConc * 100, "0.00"))
                D_Factors.Add(Format(C.GIT.DietCPConc * DM_Factor * 100, "0.00"))

                ' A ratio to CP, to NDF or to body weight does not change with the feed's
                ' moisture. Rows like this one repeat the DM value in the as-fed column instead of
                ' applying DM_Factor.
                ItemNames.Add(RM.GetString("RUP") & " " & RM.GetString("(%CP)"))
                TotVals.Add(Format(C.GIT.per_RUP_of_CP * 100, "0.00"))
                D_Factors.Add(Format(C.GIT.per_RUP_of_CP * 100, "0.00"))

                ItemNames.Add(RM.GetString("RDP") & " " & RM.GetString("(%CP)"))
                TotVals.Add(Format(C.GIT.per_RDP_of_CP * 100, "0.00"))
                D_Factors.Add(Format(C.GIT.per_RDP_of_CP * 100, "0.00"))

                ItemNames.Add(RM.GetString("RDP") & " " & RM.GetString("(%DM)"))
                TotVals.Add(Format(C.GIT.per_RDP_of_DM * 100, "0.00"))
                D_Factors.Add(Format(C.GIT.per_RDP_of_DM * DM_Factor * 100, "0.00"))

                ItemNames.Add(RM.GetString("SP") & " " & RM.GetString("(%CP)"))
                TotVals.Add(Format(C.GIT.per_SP_of_CP * 100, "0.00"))
                D_Factors.Add(Format(C.GIT.per_SP_of_CP * 100, "0.00"))

                ' Energy rows convert the per-mass basis with DisplayPerWeight and the energy unit
                ' with DisplayEnergy. The label is built from the matching unit helpers, so the
                ' number and its unit follow the same settings.
                ItemNames.Add(RM.GetString("ME") & " (" & Get_Energy_Units() & perkgORlb() & ")")
                TotVals.Add(Format(DisplayEnergy(DisplayPerWeight(C.GIT.ME_Conc)), "0.00"))
                D_Factors.Add(Format(DisplayEnergy(DisplayPerWeight(C.GIT.ME_Conc * DM_Factor)), "0.00"))

                ItemNames.Add(RM.GetString("NEl") & " (" & Get_Energy_Units() & perkgORlb() & ")")
                TotVals.Add(Format(DisplayEnergy(DisplayPerWeight(C.GIT.NEl_Conc)), "0.00"))
                D_Factors.Add(Format(DisplayEnergy(DisplayPerWeight(C.GIT.NEl_Conc * DM_Factor)), "0.00"))

                ItemNames.Add(RM.GetString("NEm") & " (" & Get_Energy_Units() & perkgORlb() & ")")
                TotVals.Add(Format(DisplayEnergy(DisplayPerWeight(C.GIT.NEm_Conc)), "0.00"))
                D_Factors.Add(Format(DisplayEnergy(DisplayPerWeight(C.GIT.NEm_Conc * DM_Factor)), "0.00"))

                ItemNames.Add(RM.GetString("NEg") & " (" & Get_Energy_Units() & perkgORlb() & ")")
                TotVals.Add(Format(DisplayEnergy(DisplayPerWeight(C.GIT.NEg_Conc)), "0.00"))
                D_Factors.Add(Format(DisplayEnergy(DisplayPerWeight(C.GIT.NEg_Conc * DM_Factor)), "0.00"))

                ItemNames.Add(RM.GetString("ADF") & " " & RM.GetString("(%DM)"))
                TotVals.Add(Format(C.GIT.ADFConc * 100, "0.00"))
                D_Factors.Add(Format(C.GIT.ADFConc * DM_Factor * 100, "0.00"))

                ItemNames.Add(RM.GetString("aNDFom") & " " & RM.GetString("(%DM)"))
                TotVals.Add(Format(C.GIT.NDFConc * 100, "0.00"))
                D_Factors.Add(Format(C.GIT.NDFConc * DM_Factor * 100, "0.00"))

                ItemNames.Add(RM.GetString("Forage NDF") & " " & RM.GetString("(%NDF)"))
                TotVals.Add(Format(C.GIT.per_Forage_of_NDF * 100, "0.00"))
                D_Factors.Add(Format(C.GIT.per_Forage_of_NDF * 100, "0.00"))

                ItemNames.Add(RM.GetString("Forage NDF") & " " & RM.GetString("(%)"))
                TotVals.Add(Format(C.GIT.ForageNDFConc * 100, "0.00"))
                D_Factors.Add(Format(C.GIT.ForageNDFConc * DM_Factor * 100, "0.00"))

                ItemNames.Add(RM.GetString("Forage NDF") & " " & RM.GetString("(%BW)"))
                TotVals.Add(Format(C.GIT.per_Forage_of_BW * 100, "0.00"))
                D_Factors.Add(Format(C.GIT.per_Forage_of_BW * 100, "0.00"))

                ItemNames.Add(RM.GetString("peNDF") & " " & RM.GetString("(%)"))
                TotVals.Add(Format(C.GIT.peNDFConc * 100, "0.00"))
                D_Factors.Add(Format(C.GIT.peNDFConc * DM_Factor * 100, "0.00"))

                ItemNames.Add(RM.GetString("Lignin") & " " & RM.GetString("(%NDF)"))
                TotVals.Add(Format(C.GIT.LigninConc * 100, "0.00"))
                D_Factors.Add(Format(C.GIT.LigninConc * 100, "0.00"))

                ItemNames.Add(RM.GetString("Lignin") & " " & RM.GetString("(%DM)"))
                TotVals.Add(Format(C.GIT.Lignin_perDM_Conc * 100, "0.00"))
                D_Factors.Add(Format(C.GIT.Lignin_perDM_Conc * DM_Factor * 100, "0.00"))

                ItemNames.Add(RM.GetString("NFC") & " " & RM.GetString("(%)"))
                TotVals.Add(Format(C.GIT.DietNFCConc * 100, "0.00"))
                D_Factors.Add(Format(C.GIT.DietNFCConc * DM_Factor * 100, "0.00"))

                ItemNames.Add(RM.GetString("Lactic") & " " & RM.GetString("(%)"))
                TotVals.Add(Format(C.GIT.LacticConc * 100, "0.00"))
                D_Factors.Add(Format(C.GIT.LacticConc * DM_Factor * 100, "0.00"))

                ItemNames.Add(RM.GetString("Silage Acids") & " " & RM.GetString("(%)"))
                TotVals.Add(Format(C.GIT.SilAcidConc * 100, "0.00"))
                D_Factors.Add(Format(C.GIT.SilAcidConc * DM_Factor * 100, "0.00"))

                ItemNames.Add(RM.GetString("Other Acids") & " " & RM.GetString("(%)"))
                TotVals.Add(Format(C.GIT.OtherOAsConc * 100, "0.00"))
                D_Factors.Add(Format(C.GIT.OtherOAsConc * DM_Factor * 100, "0.00"))

                ItemNames.Add(RM.GetString("Sugar") & " " & RM.GetString("(%)"))
                TotVals.Add(Format(C.GIT.SugarConc * 100, "0.00"))
                D_Factors.Add(Format(C.GIT.SugarConc * DM_Factor * 100, "0.00"))

                ItemNames.Add(RM.GetString("Starch") & " " & RM.GetString("(%)"))
                TotVals.Add(Format(C.GIT.StarchConc * 100, "0.00"))
                D_Factors.Add(Format(C.GIT.StarchConc * DM_Factor * 100, "0.00"))

                ItemNames.Add(RM.GetString("Sol. Fiber") & " " & RM.GetString("(%)"))
                TotVals.Add(Format(C.GIT.SolFiberConc * 100, "0.00"))
                D_Factors.Add(Format(C.GIT.SolFiberConc * DM_Factor * 100, "0.00"))

                ItemNames.Add(RM.GetString("EE") & " " & RM.GetString("(%)"))
                TotVals.Add(Format(C.GIT.DietEEConc * 100, "0.00"))
                D_Factors.Add(Format(C.GIT.DietEEConc * DM_Factor * 100, "0.00"))

                ItemNames.Add(RM.GetString("LCFA") & " " & RM.GetString("(%)"))
                TotVals.Add(Format(C.GIT.LCFAConc * 100, "0.00"))
                D_Factors.Add(Format(C.GIT.LCFAConc * DM_Factor * 100, "0.00"))

                ItemNames.Add(RM.GetString("Ash") & " " & RM.GetString("(%)"))
                TotVals.Add(Format(C.GIT.AshConc * 100, "0.00"))
                D_Factors.Add(Format(C.GIT.AshConc * DM_Factor * 100, "0.00"))

                ' Daily ration cost has no as-fed form, so its third column shows a dash. Without
                ' a ration the cost reads 0.00.
                ItemNames.Add(RM.GetString("Cost") & " (" & My.Settings.CurrencyUnits & RM.GetString("/day") & ")")
                If Not (IsNothing(R)) Then
                    TotVals.Add(Format(R.TotalCost, "0.00"))
                    D_Factors.Add("--")
                Else
                    TotVals.Add("0.00")
                    D_Factors.Add("--")
                End If


                ' The collected rows are written into columns 7 to 9, continuing from the header
                ' row. The extra increment after the loop leaves a blank row before the mineral
                ' block when option 2 adds one.
                For i3 As Integer = 0 To ItemNames.Count - 1
                    col_num += 1
                    .Cells(col_num, cc2).Text = " " & ItemNames(i3)
                    .Cells(col_num, cc2 + 1).Text = TotVals(i3)
                    .Cells(col_num, cc2 + 1).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center

                    .Cells(col_num, cc2 + 2).Text = D_Factors(i3)
                    .Cells(col_num, cc2 + 2).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                Next
                col_num += 1
            End If

            If DS_Option = 1 Or DS_Option = 2 Then
                ' The lists are replaced, so the mineral block starts with no nutrient entries.
                ' For option 1, col_num is still 0 from the header reset, so the minerals begin at
                ' row 1.
                ItemNames = New ArrayList : TotVals = New ArrayList : D_Factors = New ArrayList
                ItemNames.Add(RM.GetString("DM") & " " & RM.GetString("(%)"))
                TotVals.Add("100.00")
                D_Factors.Add(Format(100 * DM_Factor, "0.00"))


                ItemNames.Add(RM.GetString("Ca") & " " & RM.GetString("(%)"))
                ' Mineral totals are already percentages or ppm. They are shown as they are,
                ' without the factor of 100 used for the nutrient fractions.
                TotVals.Add(Format(C.GIT.per_Ca_Total, "0.00"))
                D_Factors.Add(Format(C.GIT.per_Ca_Total * DM_Factor, "0.00"))

                ItemNames.Add(RM.GetString("P") & " " & RM.GetString("(%)"))
                TotVals.Add(Format(C.GIT.per_P_Total, "0.00"))
                D_Factors.Add(Format(C.GIT.per_P_Total * DM_Factor, "0.00"))

                ItemNames.Add(RM.GetString("Mg") & " " & RM.GetString("(%)"))
                TotVals.Add(Format(C.GIT.per_Mg_Total, "0.00"))
                D_Factors.Add(Format(C.GIT.per_Mg_Total * DM_Factor, "0.00"))

                ItemNames.Add(RM.GetString("K") & " " & RM.GetString("(%)"))
                TotVals.Add(Format(C.GIT.per_K_Total, "0.00"))
                D_Factors.Add(Format(C.GIT.per_K_Total * DM_Factor, "0.00"))

                ItemNames.Add(RM.GetString("S") & " " & RM.GetString("(%)"))
                TotVals.Add(Format(C.GIT.per_S_Total, "0.00"))
                D_Factors.Add(Format(C.GIT.per_S_Total * DM_Factor, "0.00"))

                ItemNames.Add(RM.GetString("Na") & " " & RM.GetString("(%)"))
                TotVals.Add(Format(C.GIT.per_Na_Total, "0.00"))
                D_Factors.Add(Format(C.GIT.per_Na_Total * DM_Factor, "0.00"))

                ItemNames.Add(RM.GetString("Cl") & " " & RM.GetString("(%)"))
                TotVals.Add(Format(C.GIT.per_Cl_Total, "0.00"))
                D_Factors.Add(Format(C.GIT.per_Cl_Total * DM_Factor, "0.00"))

                ItemNames.Add(RM.GetString("Fe") & "  " & RM.GetString("(ppm)"))
                TotVals.Add(Format(C.GIT.ppm_Fe_Total, "0.00"))
                D_Factors.Add(Format(C.GIT.ppm_Fe_Total * DM_Factor, "0.00"))

                ItemNames.Add(RM.GetString("Zn") & "  " & RM.GetString("(ppm)"))
                TotVals.Add(Format(C.GIT.ppm_Zn_Total, "0.00"))
                D_Factors.Add(Format(C.GIT.ppm_Zn_Total * DM_Factor, "0.00"))

                ItemNames.Add(RM.GetString("Cu") & "  " & RM.GetString("(ppm)"))
                TotVals.Add(Format(C.GIT.ppm_Cu_Total, "0.00"))
                D_Factors.Add(Format(C.GIT.ppm_Cu_Total * DM_Factor, "0.00"))

                ItemNames.Add(RM.GetString("Mn") & "  " & RM.GetString("(ppm)"))
                TotVals.Add(Format(C.GIT.ppm_Mn_Total, "0.00"))
                D_Factors.Add(Format(C.GIT.ppm_Mn_Total * DM_Factor, "0.00"))

                ItemNames.Add(RM.GetString("Se") & "  " & RM.GetString("(ppm)"))
                TotVals.Add(Format(C.GIT.ppm_Se_Total, "0.00"))
                D_Factors.Add(Format(C.GIT.ppm_Se_Total * DM_Factor, "0.00"))

                ItemNames.Add(RM.GetString("Co") & "  " & RM.GetString("(ppm)"))
                TotVals.Add(Format(C.GIT.ppm_Co_Total, "0.00"))
                D_Factors.Add(Format(C.GIT.ppm_Co_Total * DM_Factor, "0.00"))

                ItemNames.Add(RM.GetString("I") & "  " & RM.GetString("(ppm)"))
                TotVals.Add(Format(C.GIT.ppm_I_Total, "0.00"))
                D_Factors.Add(Format(C.GIT.ppm_I_Total * DM_Factor, "0.00"))


                ItemNames.Add("Vit-A (" & RM.GetString("KIU") & perkgORlb() & ")")
                ' Vitamin values are per kilogram or per pound, to match the perkgORlb label, and
                ' are shown with one decimal.
                TotVals.Add(Format(DisplayPerWeight(C.GIT.KIU_kg_VitA_Total), "0.0"))
                D_Factors.Add(Format(DisplayPerWeight(C.GIT.KIU_kg_VitA_Total * DM_Factor), "0.0"))

                ItemNames.Add("Vit-D (" & RM.GetString("KIU") & perkgORlb() & ")")
                TotVals.Add(Format(DisplayPerWeight(C.GIT.KIU_kg_VitD_Total), "0.0"))
                D_Factors.Add(Format(DisplayPerWeight(C.GIT.KIU_kg_VitD_Total * DM_Factor), "0.0"))

                ItemNames.Add("Vit-E (" & RM.GetString("IU") & perkgORlb() & ")")
                TotVals.Add(Format(DisplayPerWeight(C.GIT.IU_kg_VitE_Total), "0.0"))
                D_Factors.Add(Format(DisplayPerWeight(C.GIT.IU_kg_VitE_Total * DM_Factor), "0.0"))

                ItemNames.Add(RM.GetString("DCAD1") & " " & RM.GetString("(meq/kg)"))
                ' Both DCAD values are read from the animal object itself rather than from C.GIT
                ' and are shown as whole numbers.
                TotVals.Add(Format(C.DCAD1, "0"))
                D_Factors.Add(Format(C.DCAD1 * DM_Factor, "0"))

                ItemNames.Add(RM.GetString("DCAD2") & " " & RM.GetString("(meq/kg)"))
                TotVals.Add(Format(C.DCAD2, "0"))
                D_Factors.Add(Format(C.DCAD2 * DM_Factor, "0"))

                For i3 As Integer = 0 To ItemNames.Count - 1
                    col_num += 1
                    .Cells(col_num, cc2).Text = " " & ItemNames(i3)
                    .Cells(col_num, cc2 + 1).Text = TotVals(i3)
                    .Cells(col_num, cc2 + 1).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center

                    .Cells(col_num, cc2 + 2).Text = D_Factors(i3)
                    .Cells(col_num, cc2 + 2).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                Next
            End If

            '----------------------------------------------------------------------------------------
            Dim Rcols As Integer
            ' The column count follows the highest column written. Fewer than 8 means no
            ' right-block cell was set, so the ingredient column is widened. The widths add up to
            ' the table width: 5.5 + 2.0 + 5 × 1.5 = 15 cm, and 4.5 + 2.0 + 1.5 + 4 × 1.25 + 3.0 +
            ' 2 × 1.5 = 19 cm.
            Select Case .Cols.Count
                Case Is < 8
                    Rcols = 15
                    .Cols(0).Width = New Unit(5.5, UnitTypeEnum.Cm)
                    .Cols(1).Width = New Unit(2.0, UnitTypeEnum.Cm)
                    .Cols(2).Width = New Unit(1.5, UnitTypeEnum.Cm)
                    .Cols(3).Width = New Unit(1.5, UnitTypeEnum.Cm)
                    .Cols(4).Width = New Unit(1.5, UnitTypeEnum.Cm)
                    .Cols(5).Width = New Unit(1.5, UnitTypeEnum.Cm)
                    .Cols(6).Width = New Unit(1.5, UnitTypeEnum.Cm)
                Case Else
                    Rcols = 19
                    .Cols(0).Width = New Unit(4.5, UnitTypeEnum.Cm)
                    .Cols(1).Width = New Unit(2.0, UnitTypeEnum.Cm)
                    .Cols(2).Width = New Unit(1.5, UnitTypeEnum.Cm)
                    .Cols(3).Width = New Unit(1.25, UnitTypeEnum.Cm)
                    .Cols(4).Width = New Unit(1.25, UnitTypeEnum.Cm)
                    .Cols(5).Width = New Unit(1.25, UnitTypeEnum.Cm)
                    .Cols(6).Width = New Unit(1.25, UnitTypeEnum.Cm)
                    .Cols(7).Width = New Unit(3.0, UnitTypeEnum.Cm)
                    .Cols(8).Width = New Unit(1.5, UnitTypeEnum.Cm)
                    .Cols(9).Width = New Unit(1.5, UnitTypeEnum.Cm)
            End Select

            ' Every column is centered horizontally. Columns 0 and 7 hold the ingredient and
            ' nutrient labels, which also carry a leading space.
            For c3 As Integer = 0 To .Cols.Count - 1
                If c3 = 0 Or c3 = 7 Then
                    .Cols(c3).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center 'Ration ID or Name
                Else
                    .Cols(c3).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                End If
            Next

            ' Each row is fixed at 0.4 cm, and the table height is the sum of the rows, so 30 rows
            ' give 12 cm.
            Dim TotHgt As Single = 0
            For r3 As Integer = 0 To .Rows.Count - 1
                .Rows(r3).Height = New Unit(0.4, UnitTypeEnum.Cm)
                TotHgt += 0.4
            Next

            ' The width uses Rcols from the case above, so the table edge matches the sum of its
            ' column widths.
            .Width = New Unit(Rcols, UnitTypeEnum.Cm)
            .Height = New Unit(TotHgt, UnitTypeEnum.Cm)

            ' Black grid lines are drawn on every cell, the blank separator rows included.
            .Style.GridLines.All = New C1.C1Preview.LineDef(Color.Black)
            ' When the right block runs past the totals row, the empty left area below it is
            ' merged. Each lower row's first cell spans the seven ingredient columns, and the
            ' first of those cells also spans every remaining row, leaving one blank block.
            ' Example: with totals on row 6 and 32 rows, rows 7 to 31 merge, a span of 25 rows.
            If .Rows.Count - 1 > T_Header Then
                For rr As Integer = T_Header + 1 To .Rows.Count - 1
                    .Cells(rr, 0).SpanCols = 7
                Next
                .Cells(T_Header + 1, 0).SpanRows = .Rows.Count - (T_Header + 1)
            End If
        End With

        ' The finished table is returned without being added to Doc, so the caller decides where
        ' it goes.
        Return RT

    End Function


#End Region
End Module

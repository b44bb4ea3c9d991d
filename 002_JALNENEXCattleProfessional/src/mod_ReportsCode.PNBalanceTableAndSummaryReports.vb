' Builds the phosphorus and nitrogen balance table and lays out two multi-table summary pages on a
' C1 print document. The two page builders share one pattern. They add a title and a summary block
' to the body flow, then use the ByRef curX/curY values as a centimetre cursor to place tables in
' side-by-side columns. TempY saves the top of the current column so that each new column restarts
' there. The cattle object supplies every figure. A clsRation rebuilt from its recipe and total
' dry matter supplies the cost line, which is skipped if that construction throws.
Imports System.Drawing.Printing
Imports C1.C1Preview
Imports JALNENEX.Cattle_Class_Library
Imports XSD = dotCattle_to_Feedsheets

Partial Module mod_ReportsCode

    ''' <summary>
    ''' Returns a 9-row by 5-column table. The first column holds labels, columns 1-2 hold
    ''' phosphorus in g/d and % of intake, and columns 3-4 hold nitrogen. Every value is
    ''' pre-formatted to one decimal before any cell is filled.
    ''' </summary>
    Public Function P_N_Table(ByRef Doc As C1.C1Preview.C1PrintDocument, ByVal C As clsCattle) As RenderTable
        ' The intake row is the reference for every percentage, so its own share is fixed at 100.0
        ' instead of being computed.
        Dim P_Intake As String = Format(C.Total_P_Intake, "0.0")
        Dim P_Intake_Percent As String = Format(100, "0.0")
        Dim N_Intake As String = Format(C.Total_N_Intake, "0.0")
        Dim N_Intake_Percent As String = Format(100, "0.0")
        Dim P_Growth As String = Format(C.Growth_P_Req, "0.0")
        ' Each share divides the fraction by the matching total intake and scales by 100. For
        ' example, 6.0 growth P against 40.0 P intake formats as "15.0".
        Dim P_Growth_Percent As String = Format((C.Growth_P_Req / C.Total_P_Intake) * 100, "0.0")
        ' The nitrogen rows for growth, pregnancy and milk read the Fecal_*_N members, while the
        ' urine row reads Urinary_N.
        Dim N_Growth As String = Format(C.Fecal_Growth_N, "0.0")
        Dim N_Growth_Percent As String = Format((C.Fecal_Growth_N / C.Total_N_Intake) * 100, "0.0")
        Dim P_Preg As String = Format(C.Preg_P_Req, "0.0")
        Dim P_Preg_Percent As String = Format((C.Preg_P_Req / C.Total_P_Intake) * 100, "0.0")
        Dim N_Preg As String = Format(C.Fecal_Preg_N, "0.0")
        Dim N_Preg_Percent As String = Format((C.Fecal_Preg_N / C.Total_N_Intake) * 100, "0.0")
        Dim P_Milk As String = Format(C.Lact_P_Req, "0.0")
        Dim P_Milk_Percent As String = Format((C.Lact_P_Req / C.Total_P_Intake) * 100, "0.0")
        Dim N_Milk As String = Format(C.Fecal_Milk_N, "0.0")
        Dim N_Milk_Percent As String = Format((C.Fecal_Milk_N / C.Total_N_Intake) * 100, "0.0")
        Dim P_Urine As String = Format(C.Urine_P_Req, "0.0")
        Dim P_Urine_Percent As String = Format((C.Urine_P_Req / C.Total_P_Intake) * 100, "0.0")
        Dim N_Urine As String = Format(C.Urinary_N, "0.0")
        Dim N_Urine_Percent As String = Format((C.Urinary_N / C.Total_N_Intake) * 100, "0.0")
        Dim P_Feces As String = Format(C.Fecal_P, "0.0")
        Dim P_Feces_Percent As String = Format((C.Fecal_P / C.Total_P_Intake) * 100, "0.0")
        Dim N_Feces As String = Format(C.Fecal_N, "0.0")
        Dim N_Feces_Percent As String = Format((C.Fecal_N / C.Total_N_Intake) * 100, "0.0")
        Dim P_Manure As String = Format(C.Manure_P, "0.0")
        Dim P_Manure_Percent As String = Format((C.Manure_P / C.Total_P_Intake) * 100, "0.0")
        Dim N_Manure As String = Format(C.Manure_N, "0.0")
        Dim N_Manure_Percent As String = Format((C.Manure_N / C.Total_N_Intake) * 100, "0.0")

        ' Built from the program font with only the Underline style, and used to mark the
        ' column-caption row.
        Dim Bold As New Font(My.Settings.ProgramFont, FontStyle.Underline)

        Dim R = New clsRation(C.Ration.Recipe, C.TotalDMFed)

        Dim Row As Integer = 0
        Dim OuterTable As New C1.C1Preview.RenderTable
        With OuterTable
            ' Table-wide default of the program font at 8 pt regular. Cells without their own
            ' style inherit it.
            .Style.Font = New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular)

            ' Top header row: column 0 is blank, and each element name spans two columns so it
            ' sits over its g/d and % pair.
            With .Cells(Row, 0)
                .Text = ""
            End With
            With .Cells(Row, 1)
                .Text = RM.GetString("Phosphorus")
                .SpanCols = 2
            End With
            With .Cells(Row, 3)
                .Text = RM.GetString("Nitrogen")
                .SpanCols = 2
            End With

            ' Caption row using the underlined font. The g/d and % Intake captions repeat for the
            ' P pair and the N pair.
            Row += 1
            With .Cells(Row, 0)
                .Text = RM.GetString("Fraction")
                .Style.Font = Bold
            End With
            With .Cells(Row, 1)
                .Text = RM.GetString("g/d")
                .Style.Font = Bold
            End With
            With .Cells(Row, 2)
                .Text = RM.GetString("% Intake")
                .Style.Font = Bold
            End With
            With .Cells(Row, 3)
                .Text = RM.GetString("g/d")
                .Style.Font = Bold
            End With
            With .Cells(Row, 4)
                .Text = RM.GetString("% Intake")
                .Style.Font = Bold
            End With

            ' Data rows follow in a fixed order: intake, growth, pregnancy, milk, urine, feces,
            ' manure. Each row fills its five cells in the same column order as the captions.
            Row += 1
            With .Cells(Row, 0)
                .Text = RM.GetString("Intake")
            End With
            With .Cells(Row, 1)
                .Text = P_Intake
            End With
            With .Cells(Row, 2)
                .Text = P_Intake_Percent
            End With
            With .Cells(Row, 3)
                .Text = N_Intake
            End With
            With .Cells(Row, 4)
                .Text = N_Intake_Percent
            End With

            Row += 1
            With .Cells(Row, 0)
                .Text = RM.GetString("Growth")
            End With
            With .Cells(Row, 1)
                .Text = P_Growth
            End With
            With .Cells(Row, 2)
                .Text = P_Growth_Percent
            End With
            With .Cells(Row, 3)
                .Text = N_Growth
            End With
            With .Cells(Row, 4)
                .Text = N_Growth_Percent
            End With

            Row += 1
            With .Cells(Row, 0)
                .Text = RM.GetString("Pregnancy")
            End With
            With .Cells(Row, 1)
                .Text = P_Preg
            End With
            With .Cells(Row, 2)
                .Text = P_Preg_Percent
            End With
            With .Cells(Row, 3)
                .Text = N_Preg
            End With
            With .Cells(Row, 4)
                .Text = N_Preg_Percent
            End With

            Row += 1
            With .Cells(Row, 0)
                .Text = RM.GetString("Milk")
            End With
            With .Cells(Row, 1)
                .Text = P_Milk
            End With
            With .Cells(Row, 2)
                .Text = P_Milk_Percent
            End With
            With .Cells(Row, 3)
                .Text = N_Milk
            End With
            With .Cells(Row, 4)
                .Text = N_Milk_Percent
            End With

            Row += 1
            With .Cells(Row, 0)
                .Text = RM.GetString("Urine")
            End With
            With .Cells(Row, 1)
                .Text = P_Urine
            End With
            With .Cells(Row, 2)
                .Text = P_Urine_Percent
            End With
            With .Cells(Row, 3)
                .Text = N_Urine
            End With
            With .Cells(Row, 4)
                .Text = N_Urine_Percent
            End With

            Row += 1
            With .Cells(Row, 0)
                .Text = RM.GetString("Feces")
            End With
            With .Cells(Row, 1)
                .Text = P_Feces
            End With
            With .Cells(Row, 2)
                .Text = P_Feces_Percent
            End With
            With .Cells(Row, 3)
                .Text = N_Feces
            End With
            With .Cells(Row, 4)
                .Text = N_Feces_Percent
            End With

            Row += 1
            With .Cells(Row, 0)
                .Text = RM.GetString("Manure")
            End With
            With .Cells(Row, 1)
                .Text = P_Manure
            End With
            With .Cells(Row, 2)
                .Text = P_Manure_Percent
            End With
            With .Cells(Row, 3)
                .Text = N_Manure
            End With
            With .Cells(Row, 4)
                .Text = N_Manure_Percent
            End With

            ' Every column, labels included, is centred.
            For i As Integer = 0 To 4
                .Cols(i).Style.TextAlignHorz = AlignHorzEnum.Center
            Next

            ' Column widths of 4 + 3 + 3 + 3 + 3 cm add up to the 16 cm table width set below.
            .Cols(0).Width = New C1.C1Preview.Unit(4, UnitTypeEnum.Cm)
            .Cols(1).Width = New C1.C1Preview.Unit(3, UnitTypeEnum.Cm)
            .Cols(2).Width = New C1.C1Preview.Unit(3, UnitTypeEnum.Cm)
            .Cols(3).Width = New C1.C1Preview.Unit(3, UnitTypeEnum.Cm)
            .Cols(4).Width = New C1.C1Preview.Unit(3, UnitTypeEnum.Cm)


            ' Every row is given 0.5 cm, and H sums those heights. With 9 rows the table height
            ' comes to 4.5 cm, so callers can read an accurate Height.
            Dim H As Single = 0
            For i As Integer = 0 To .Rows.Count - 1
                .Rows(i).Height = New C1.C1Preview.Unit(0.5, UnitTypeEnum.Cm)
                H += 0.5
            Next

            .Width = New C1.C1Preview.Unit(16, UnitTypeEnum.Cm)
            .Height = New C1.C1Preview.Unit(H, UnitTypeEnum.Cm)

            ' Draws black grid lines around and between all cells.
            .Style.GridLines.All = New C1.C1Preview.LineDef(Color.Black)
        End With

        Return OuterTable
    End Function

    ''' <summary>
    ''' Diet summary page. Column one holds the ration table with the cost line under it. Column two
    ''' holds the macro-nutrient table. Column three stacks the minerals table over the additives
    ''' table. An optional signature block follows.
    ''' </summary>
    Sub DietSummary(ByVal Doc As C1.C1Preview.C1PrintDocument, ByVal C As clsCattle, ByRef curX As Single, ByRef curY As Single)
        With Doc
            Dim Title As C1.C1Preview.RenderTable = New C1.C1Preview.RenderTable
            Dim Summary As C1.C1Preview.RenderTable = New C1.C1Preview.RenderTable

            ' Title, a 0.5 cm spacer and the summary are added to the body flow, ahead of the
            ' tables that are positioned later.
            Title = ReportTitle(Doc, RM.GetString("Diet Summary"), curX, curY, -1)
            Summary = mod_ReportsCode.Summary(Doc, C, curX, curY, -1)

            .Body.Children.Add(Title)
            .Body.Children.Add(New C1.C1Preview.RenderEmpty(New C1.C1Preview.Unit(0.5, UnitTypeEnum.Cm)))
            .Body.Children.Add(Summary)

            Dim Ration As C1.C1Preview.RenderTable = New C1.C1Preview.RenderTable

            Dim DMFeeding As C1.C1Preview.RenderTable = New C1.C1Preview.RenderTable
            Dim Mineral As C1.C1Preview.RenderTable = New C1.C1Preview.RenderTable
            Dim Additive_Vit As C1.C1Preview.RenderTable = New C1.C1Preview.RenderTable

            ' TempY records the top edge shared by all columns. Each column change resets curY to
            ' it.
            Dim TempY As Single = curY

            ' The ration table is placed at the current cursor. Its height only moves the cursor
            ' when the table has rows, so an empty ration takes no space.
            Ration = OPSRation(Doc, C, 1.0F, My.Settings.OPS_Ration_Show_Cost_per_Head, False, True)
            Ration.X = New C1.C1Preview.Unit(curX, UnitTypeEnum.Cm)
            Ration.Y = New C1.C1Preview.Unit(curY, UnitTypeEnum.Cm)

            ' The cost text goes 0.5 cm below the ration table. With an empty ration it sits at
            ' the column top.
            If Ration.Rows.Count > 0 Then curY += Ration.Height.Value + 0.5

            Dim tbCost As New C1.C1Preview.RenderText

            Dim R As clsRation
            ' Any exception while building the ration leaves R as Nothing. That suppresses the
            ' cost line but not the rest of the page.
            Try
                R = New clsRation(C.Ration.Recipe, C.TotalDMFed)
            Catch ex As Exception
                R = Nothing
            End Try

            If R IsNot Nothing Then
                ' The ration's cost per ton goes through DisplayPerTon and is then shown with two
                ' decimals after the currency setting.
                Dim CostperMT As Single = DisplayPerTon(R.TotalCostPerTon)

                ' Only the label text depends on the Metric setting. The same converted number is
                ' shown in both branches.
                If My.Settings.Metric Then
                    tbCost.Text = " " & RM.GetString("Cost/MT As-Fed") & ":  " & My.Settings.CurrencyUnits & Format(CostperMT, "0.00")
                Else
                    tbCost.Text = " " & RM.GetString("Cost/ton As-Fed") & ":  " & My.Settings.CurrencyUnits & Format(CostperMT, "0.00")
                End If
                tbCost.Style.Font = New Font(My.Settings.ProgramFont.Name, 12)
                tbCost.X = New C1.C1Preview.Unit(curX, UnitTypeEnum.Cm)
                tbCost.Y = New C1.C1Preview.Unit(curY, UnitTypeEnum.Cm)
            End If

            ' The cursor moves right by the ration width plus a 0.25 cm gap only when the ration
            ' has rows. Otherwise the next table takes the first column.
            If Ration.Rows.Count > 0 Then curX += (Ration.Width.Value + 0.25F) : curY = TempY

            DMFeeding = DietSummaryMacros(Doc, C)
            DMFeeding.X = New C1.C1Preview.Unit(curX, UnitTypeEnum.Cm)
            DMFeeding.Y = New C1.C1Preview.Unit(curY, UnitTypeEnum.Cm)
            ' After the macro table the cursor again moves right by its width plus 0.25 cm and
            ' returns to the column top.
            curX += (DMFeeding.Width.Value + 0.25F) : curY = TempY

            Mineral = DietSummaryMinerals(Doc, C)
            Mineral.X = New C1.C1Preview.Unit(curX, UnitTypeEnum.Cm)
            Mineral.Y = New C1.C1Preview.Unit(curY, UnitTypeEnum.Cm)
            ' The minerals table opens the third column, and curY drops below it so the additives
            ' stack underneath.
            curY += (Mineral.Height.Value + 0.25F)

            Additive_Vit = AdditivesTable(Doc, C, True, False)
            Additive_Vit.X = New C1.C1Preview.Unit(curX, UnitTypeEnum.Cm)
            Additive_Vit.Y = New C1.C1Preview.Unit(curY, UnitTypeEnum.Cm)
            ' curX changes by the additives width minus 8 cm. A 6 cm wide additives table moves
            ' the cursor 2 cm left, and curY ends 0.25 cm below the additives.
            curX -= 8 - Additive_Vit.Width.Value : curY += (Additive_Vit.Height.Value + 0.25F)

            ' Tables are added only after all positions are computed. The ration and cost text are
            ' skipped under the same conditions used when placing them.
            If Ration.Rows.Count > 0 Then .Body.Children.Add(Ration)
            If R IsNot Nothing Then .Body.Children.Add(tbCost)
            .Body.Children.Add(DMFeeding)
            .Body.Children.Add(Mineral)
            .Body.Children.Add(Additive_Vit)

            ' The signature block is appended only when the DietSummary signature setting is on.
            If My.Settings.Signature_DietSummary Then
                Dim Sig As New C1.C1Preview.RenderTable

                Sig = Signature_Block(Doc, 1, 23)

                .Body.Children.Add(Sig)
            End If
        End With
    End Sub

    ''' <summary>
    ''' One-page summary. Column one stacks nutrient balances, diet values and excretion. Column two
    ''' holds diet concentrations. Column three holds the ration and the cost line, and an optional
    ''' signature block follows.
    ''' </summary>
    Sub OnePageSummary(ByRef Doc As C1.C1Preview.C1PrintDocument, ByVal C As clsCattle, ByRef curX As Single, ByRef curY As Single)
        With Doc
            Dim Title As C1.C1Preview.RenderTable = New C1.C1Preview.RenderTable
            Dim Summary As C1.C1Preview.RenderTable = New C1.C1Preview.RenderTable

            Title = ReportTitle(Doc, RM.GetString("One Page Summary"), curX, curY, -1)
            Summary = mod_ReportsCode.Summary(Doc, C, curX, curY, -1)

            .Body.Children.Add(Title)
            .Body.Children.Add(New C1.C1Preview.RenderEmpty(New C1.C1Preview.Unit(0.5, UnitTypeEnum.Cm)))
            .Body.Children.Add(Summary)

            Dim Ration As C1.C1Preview.RenderTable = New C1.C1Preview.RenderTable

            Dim Nutrients As C1.C1Preview.RenderTable = New C1.C1Preview.RenderTable
            Dim DietValues As C1.C1Preview.RenderTable = New C1.C1Preview.RenderTable
            Dim Excretion As C1.C1Preview.RenderTable = New C1.C1Preview.RenderTable
            Dim DMFeeding As C1.C1Preview.RenderTable = New C1.C1Preview.RenderTable

            Dim TempY As Single = curY

            ' Tables in the first column are separated by 0.3 cm gaps. Excretion is the last table
            ' there, so its height never moves the cursor.
            Nutrients = OPSNutrientBalances(Doc, C)
            Nutrients.X = New C1.C1Preview.Unit(curX, UnitTypeEnum.Cm)
            Nutrients.Y = New C1.C1Preview.Unit(curY, UnitTypeEnum.Cm)
            curY += (Nutrients.Height.Value + 0.3)

            DietValues = OPSDietValues(Doc, C)
            DietValues.X = New C1.C1Preview.Unit(curX, UnitTypeEnum.Cm)
            DietValues.Y = New C1.C1Preview.Unit(curY, UnitTypeEnum.Cm)
            curY += (DietValues.Height.Value + 0.3)

            Excretion = OPSExcretion(Doc, C)
            Excretion.X = New C1.C1Preview.Unit(curX, UnitTypeEnum.Cm)
            Excretion.Y = New C1.C1Preview.Unit(curY, UnitTypeEnum.Cm)

            ' The width of the first column comes from the nutrient balance table alone. The
            ' cursor then returns to the shared top edge.
            curX += (Nutrients.Width.Value + 0.25F) : curY = TempY

            DMFeeding = OPSDietConcentrations(Doc, C)
            DMFeeding.X = New C1.C1Preview.Unit(curX, UnitTypeEnum.Cm)
            DMFeeding.Y = New C1.C1Preview.Unit(curY, UnitTypeEnum.Cm)
            curX += (DMFeeding.Width.Value + 0.25F) : curY = TempY

            ' Same ration call as the diet summary page, except 1.1 is passed where that page
            ' passes 1.0.
            Ration = OPSRation(Doc, C, 1.1F, My.Settings.OPS_Ration_Show_Cost_per_Head, False, True)
            Ration.X = New C1.C1Preview.Unit(curX, UnitTypeEnum.Cm)
            Ration.Y = New C1.C1Preview.Unit(curY, UnitTypeEnum.Cm)

            ' As on the diet summary page, the cost line sits 0.5 cm under a non-empty ration, or
            ' at the column top if the ration is empty.
            If Ration.Rows.Count > 0 Then curY += Ration.Height.Value + 0.5

            Dim tbCost As New C1.C1Preview.RenderText

            Dim R As clsRation
            ' A failed ration build hides only the cost line.
            Try
                R = New clsRation(C.Ration.Recipe, C.TotalDMFed)
            Catch ex As Exception
                R = Nothing
            End Try

            If R IsNot Nothing Then
                Dim CostperMT As Single = DisplayPerTon(R.TotalCostPerTon)

                If My.Settings.Metric Then
                    tbCost.Text = " " & RM.GetString("Cost/MT As-Fed") & ":  " & My.Settings.CurrencyUnits & Format(CostperMT, "0.00")
                Else
                    tbCost.Text = " " & RM.GetString("Cost/ton As-Fed") & ":  " & My.Settings.CurrencyUnits & Format(CostperMT, "0.00")
                End If
                ' Here the cost text uses 10 pt instead of 12 pt and is given an explicit 2 cm
                ' height.
                tbCost.Style.Font = New Font(My.Settings.ProgramFont.Name, 10)
                tbCost.X = New C1.C1Preview.Unit(curX, UnitTypeEnum.Cm)
                tbCost.Y = New C1.C1Preview.Unit(curY, UnitTypeEnum.Cm)
                tbCost.Height = New C1.C1Preview.Unit(2, UnitTypeEnum.Cm)
            End If

            ' The three first-column tables and the concentrations table are always added. The
            ' ration and cost line are conditional, as they were when placed.
            .Body.Children.Add(Nutrients)
            .Body.Children.Add(DietValues)
            .Body.Children.Add(Excretion)
            .Body.Children.Add(DMFeeding)
            If Ration.Rows.Count > 0 Then .Body.Children.Add(Ration)
            If R IsNot Nothing Then .Body.Children.Add(tbCost)

            ' The signature block is appended only when the one-page-summary signature setting is
            ' on. It is called with different arguments than on the diet summary page.
            If My.Settings.Signature_OPS Then
                Dim Sig As New C1.C1Preview.RenderTable

                Sig = Signature_Block(Doc, 13, 23)

                .Body.Children.Add(Sig)
            End If
        End With
    End Sub

End Module

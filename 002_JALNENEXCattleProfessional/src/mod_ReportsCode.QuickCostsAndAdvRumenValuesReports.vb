' Adds two printable reports for one animal to a C1PrintDocument: a quick costs summary and an
' advanced rumen values report. Each report adds a title table, a half-character spacer and a
' summary table to the document body. It then places further render objects at character-unit
' coordinates taken from curX and curY, which are passed by reference, so the caller sees the
' cursor as it was moved. The cost report sets the ration table and, to its right, text lines with
' costs and income values. The rumen report sets two fixed-size two-column tables side by side.
' Both add a signature block last when their setting is on.
#Region "Imports"

Imports C1.C1Preview
Imports JALNENEX.Cattle_Class_Library
Imports System.math
Imports System.Drawing
Imports System.Drawing.Printing
Imports MathNet
Imports MathNet.Numerics
Imports MathNet.Numerics.LinearAlgebra
Imports MathNet.Numerics.LinearAlgebra.Double

#End Region

Partial Module mod_ReportsCode


#Region "Quick Costs Summary"

    ''' <summary>
    ''' Lays out the ration table and cost lines side by side, but adds them to Doc.Body only after
    ''' all are positioned, so auto-flow cannot pull in unrelated components; curX and curY are left
    ''' advanced for the caller.
    ''' </summary>
    Public Sub QuickCostsSummary(ByRef Doc As C1PrintDocument, ByVal C As clsCattle, ByRef curX As Single, ByRef curY As Single)

        With Doc
            Dim RPT_Title As New RenderTable
            Dim RPT_Summary As New RenderTable

            ' Title and summary are both built first, then added in order title, spacer, summary,
            ' so they stack down the body above the positioned content.
            RPT_Title = ReportTitle(Doc, RM.GetString("Quick Costs Summary Report"), curX, curY, -1)
            RPT_Summary = Summary(Doc, C, curX, curY, -1)

            .Body.Children.Add(RPT_Title)    'add the title
            .Body.Children.Add(New RenderEmpty(New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Character)))
            .Body.Children.Add(RPT_Summary)  'Add the summary table

            ' Add Ration----------------------------------------------------------------------------
            Dim RPT_Ration As New RenderTable
            ' The half-character drop gives the row where the ration table starts; the cost text
            ' lines start on this same curY, so their first line is level with the table's top.
            curY = curY + 0.5
            RPT_Ration = OPSRation(Doc, C, 1.25, True, True, True)
            RPT_Ration.X = New C1.C1Preview.Unit(curX, C1.C1Preview.UnitTypeEnum.Character)
            RPT_Ration.Y = New C1.C1Preview.Unit(curY, C1.C1Preview.UnitTypeEnum.Character)
            ' curX moves past the ration table only when it has rows, so the cost text goes beside
            ' a real table and starts at the original curX when the table is empty; e.g. curX 2
            ' with a table width of 20 gives 23.
            If RPT_Ration.Rows.Count > 0 Then curX += RPT_Ration.Width.Value + 1

            '---------------------------------------------------------------------------------------
            'Add Ration Costs----------------------------------------------------------------------

            'Define the objects
            Dim Ration As clsRation = Nothing
            Dim txtCost As New RenderText
            Dim txtIOFC As New RenderText
            Dim txtIOPurFC As New RenderText
            Dim txtMilkCost As New RenderText

            Dim TonValue As Single
            Dim IOFC As Single
            Dim IOPurFC As Single
            Dim MilkToCoverFeed As Single

            ' Any exception while building the ration from the recipe and total DM fed leaves
            ' Ration as Nothing; the whole cost block is then skipped, and none of the four text
            ' objects are added later.
            Try           'Create a new ration --------------------------------------------------------------------
                Ration = New clsRation(C.Ration.Recipe, C.TotalDMFed)
            Catch ex As Exception
                Ration = Nothing
            End Try

            If Not Ration Is Nothing Then
                If My.Settings.Metric = True Then
                    TonValue = Ration.TotalCostPerTon
                Else
                    TonValue = 0.907 * Ration.TotalCostPerTon
                End If

                'Calculate IOFC's 
                IOFC = C.IOFC(Farm.UseMilkComponentPricing, Farm.NetMilkPrice, Farm.ProteinPrice, Farm.FatPrice, Farm.OtherSolidsPrice, Farm.TotalPremiums, Farm.TotalDeductions, Farm.ppd, Farm.NetAnimalValue)
                IOPurFC = C.IOpurFC(Farm.UseMilkComponentPricing, Farm.NetMilkPrice, Farm.ProteinPrice, Farm.FatPrice, Farm.OtherSolidsPrice, Farm.TotalPremiums, Farm.TotalDeductions, Farm.ppd, Farm.NetAnimalValue)
                'Calculate the Milk to Cover Feed Costs/
                MilkToCoverFeed = DisplayWeight(Ration.TotalCost / Farm.NetMilkPrice)                     'Lbs per day per lb Milk

                'Populate the objects
                TonValue = DisplayPerTon(Ration.TotalCostPerTon)

                ' Only the label depends on the metric setting; the number shown is TonValue from
                ' DisplayPerTon either way.
                If My.Settings.Metric = True Then
                    txtCost.Text = " " & RM.GetString("Cost/MT As-Fed") & ":  " & My.Settings.CurrencyUnits & Format(TonValue, "0.00")
                Else
                    txtCost.Text = " " & RM.GetString("Cost/ton As-Fed") & ":  " & My.Settings.CurrencyUnits & Format(TonValue, "0.00")
                End If
                ' Every cost line uses the 12-point program font and the same curX, so the lines
                ' form a column to the right of the ration table.
                txtCost.Style.Font = New Font(My.Settings.ProgramFont.Name, 12)
                txtCost.X = New C1.C1Preview.Unit(curX, C1.C1Preview.UnitTypeEnum.Character)
                txtCost.Y = New C1.C1Preview.Unit(curY, C1.C1Preview.UnitTypeEnum.Character)

                ' Each line sits 0.75 characters below the one before; starting at curY 3.5, the
                ' lines land at 3.5, 4.25, 5.0 and 5.75.
                curY += 0.75

                ' Text is placed but not yet added to the body; adding waits until every object is
                ' positioned.
                txtIOFC.Text = RM.GetString("IOFC") & ":  " & My.Settings.CurrencyUnits & Format(IOFC, "0.00")
                txtIOFC.Style.Font = New Font(My.Settings.ProgramFont.Name, 12)
                txtIOFC.X = New C1.C1Preview.Unit(curX, C1.C1Preview.UnitTypeEnum.Character)
                txtIOFC.Y = New C1.C1Preview.Unit(curY, C1.C1Preview.UnitTypeEnum.Character)

                curY += 0.75

                txtIOPurFC.Text = RM.GetString("IOpurFC") & ":  " & My.Settings.CurrencyUnits & Format(IOPurFC, "0.00")
                txtIOPurFC.Style.Font = New Font(My.Settings.ProgramFont.Name, 12)
                txtIOPurFC.X = New C1.C1Preview.Unit(curX, C1.C1Preview.UnitTypeEnum.Character)
                txtIOPurFC.Y = New C1.C1Preview.Unit(curY, C1.C1Preview.UnitTypeEnum.Character)

                curY += 0.75

                ' An infinite ratio from the division above is printed as N/A rather than being
                ' formatted as a number.
                If Not Single.IsInfinity(MilkToCoverFeed) Then
                    If My.Settings.Metric = True Then
                        ' The weight unit label follows the metric setting, the same as the cost
                        ' label.
                        txtMilkCost.Text = RM.GetString("Milk to Cover Feed Costs") & ":  " & Format(MilkToCoverFeed, "0.00") & " " & RM.GetString("kg")
                    Else
                        txtMilkCost.Text = RM.GetString("Milk to Cover Feed Costs") & ":  " & Format(MilkToCoverFeed, "0.00") & " " & RM.GetString("lbs")
                    End If
                Else
                    txtMilkCost.Text = RM.GetString("Milk to Cover Feed Costs") & ":  " & RM.GetString("N/A")
                End If


                ' The milk line is always built and positioned, even for animals that will not
                ' show it, so its place in the column stays fixed.
                txtMilkCost.Style.Font = New Font(My.Settings.ProgramFont.Name, 12)
                txtMilkCost.X = New C1.C1Preview.Unit(curX, C1.C1Preview.UnitTypeEnum.Character)
                txtMilkCost.Y = New C1.C1Preview.Unit(curY, C1.C1Preview.UnitTypeEnum.Character)

            End If

            '-------------------------------------------------------------------------------------------------------------------------------------
            'NOTE:  THE RENDER OBJECTS SHOULD NOT BE ADDED UNTIL ALL THE COMPONENTS ARE CREATED IF THE OBJECTS ARE LINKED.  OTHERWISE, UNRELATED
            'COMPONENTS MAY BE ADDED DUE TO THE AUTO-FLOW FEATURE.
            'ADD THE RENDER OBJECTS TO THE DOCUMENT AFTER EVERYTHING IS LINED UP

            If RPT_Ration.Rows.Count > 0 Then .Body.Children.Add(RPT_Ration)

            ' Adding happens only now, after the ration table and every text line have their X and
            ' Y, and the text lines go in top-to-bottom order.
            If Not Ration Is Nothing Then
                .Body.Children.Add(txtCost)
                .Body.Children.Add(txtIOFC)
                .Body.Children.Add(txtIOPurFC)
                ' The animal type is matched as an exact string, so only these two values show the
                ' milk-to-cover-feed line; any other spelling leaves it out.
                Select Case C.AnimalType
                    Case "Lactating Dairy Cow", "Lactating Beef Cow"
                        .Body.Children.Add(txtMilkCost)
                End Select
            End If

            'ADD THE SIGNATURE-------------------------------------------------------------------------------------------------

            If My.Settings.Signature_QuickCostsSummary = True Then
                ' The signature block is added after everything else, so it follows the report
                ' content in the body.
                With Doc
                    Dim RPT_SigBlock As New RenderTable
                    RPT_SigBlock = Signature_Block(Doc, 1.0, 23)
                    .Body.Children.Add(RPT_SigBlock)
                End With
            End If

        End With
    End Sub

#End Region

#Region "Advanced Rumen Values Report"

    ''' <summary>
    ''' Doc is passed by value, but it is an object reference, so the children added here appear in
    ''' the caller's document.
    ''' </summary>
    Public Sub AdvRumenValuesReport(ByVal Doc As C1PrintDocument, ByVal C As clsCattle, ByRef curX As Single, ByRef curY As Single)

        With Doc
            Dim RPT_Title As New RenderTable
            Dim RPT_Summary As New RenderTable

            RPT_Title = ReportTitle(Doc, RM.GetString("Advanced Rumen Values Report"), curX, curY, -1)
            RPT_Summary = Summary(Doc, C, curX, curY, -1)

            .Body.Children.Add(RPT_Title)    'add the title
            .Body.Children.Add(New RenderEmpty(New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Character)))
            .Body.Children.Add(RPT_Summary)  'Add the summary table
            '---------------------------------------------------------------------------------------

            ' Add Values----------------------------------------------------------------------------
            Dim RPT_Table_1 As New RenderTable
            Dim RPT_Table_2 As New RenderTable
            ' ColY keeps the starting row, so the second table can be put on the same row as the
            ' first and the two tables sit side by side.
            Dim ColY As Single = curY

            RPT_Table_1 = AdvRumenValues_1(Doc, C)
            RPT_Table_1.X = New C1.C1Preview.Unit(curX, C1.C1Preview.UnitTypeEnum.Character)
            RPT_Table_1.Y = New C1.C1Preview.Unit(curY, C1.C1Preview.UnitTypeEnum.Character)
            ' The second table starts half a character right of the first; the first table's width
            ' is fixed at 9 characters, so curX grows by 9.5, e.g. from 1 to 10.5, and stays there
            ' for the caller.
            curX += RPT_Table_1.Width.Value + 0.5
            curY = ColY

            ' curY has been reset to ColY, so this table's top lines up with the first table's
            ' top.
            RPT_Table_2 = AdvRumenValues_2(Doc, C)
            RPT_Table_2.X = New C1.C1Preview.Unit(curX, C1.C1Preview.UnitTypeEnum.Character)
            RPT_Table_2.Y = New C1.C1Preview.Unit(curY, C1.C1Preview.UnitTypeEnum.Character)

            ' Both tables are added only after both are positioned, for the same auto-flow reason
            ' given in the cost report.
            .Body.Children.Add(RPT_Table_1)    'add the table
            .Body.Children.Add(RPT_Table_2)    'add the table

            '---------------------------------------------------------------------------------------
            'ADD THE SIGNATURE
            If My.Settings.Signature_Advanced_Rumen_Values = True Then
                With Doc
                    Dim RPT_SigBlock As New RenderTable
                    RPT_SigBlock = Signature_Block(Doc, 1.0, 23)
                    .Body.Children.Add(RPT_SigBlock)
                End With
            End If

        End With

    End Sub  'Public Sub Advanced Rumen Values Report()

    ''' <summary>
    ''' Builds a localized label and value for each rumen item into two lists, then writes them as
    ''' rows of a two-column table; it returns the table by assigning to the function name.
    ''' </summary>
    Function AdvRumenValues_1(ByVal Doc As C1PrintDocument, ByVal C As clsCattle) As RenderTable

        AdvRumenValues_1 = New RenderTable(Doc)

        ' The two lists are paired by index: row i shows TitleArray(i) next to DataArray(i), so
        ' every label must be added together with its value or the later rows shift.
        Dim TitleArray As New ArrayList
        Dim DataArray As New ArrayList

        TitleArray.Add(RM.GetString("kp Forage"))
        ' Values are preformatted to two decimals here, so the table cells hold only strings.
        DataArray.Add(Format(C.GIT.Rumen.kpForage, "0.00"))

        TitleArray.Add(RM.GetString("kp Conc"))
        DataArray.Add(Format(C.GIT.Rumen.kpConc, "0.00"))

        TitleArray.Add(RM.GetString("kp Liquid"))
        DataArray.Add(Format(C.GIT.Rumen.kpLiquid, "0.00"))

        TitleArray.Add(RM.GetString("Total RDCA1") & " " & RM.GetString("(g)"))
        DataArray.Add(Format(C.GIT.Rumen.TotalRDCA1, "0.00"))

        TitleArray.Add(RM.GetString("Total RDCA2") & " " & RM.GetString("(g)"))
        DataArray.Add(Format(C.GIT.Rumen.TotalRDCA2, "0.00"))

        TitleArray.Add(RM.GetString("Total RDCA3") & " " & RM.GetString("(g)"))
        DataArray.Add(Format(C.GIT.Rumen.TotalRDCA3, "0.00"))

        TitleArray.Add(RM.GetString("Total RDCA4") & " " & RM.GetString("(g)"))
        DataArray.Add(Format(C.GIT.Rumen.TotalRDCA4, "0.00"))

        TitleArray.Add(RM.GetString("Total RDCB1") & " " & RM.GetString("(g)"))
        DataArray.Add(Format(C.GIT.Rumen.TotalRDCB1, "0.00"))

        TitleArray.Add(RM.GetString("Total RDCB2") & " " & RM.GetString("(g)"))
        DataArray.Add(Format(C.GIT.Rumen.TotalRDCB2, "0.00"))

        TitleArray.Add(RM.GetString("Total RDCB3") & " " & RM.GetString("(g)"))
        DataArray.Add(Format(C.GIT.Rumen.TotalPool_RDCB3, "0.00"))

        TitleArray.Add(RM.GetString("Total RDCC") & " " & RM.GetString("(g)"))
        DataArray.Add(Format(C.GIT.Rumen.TotalRDCC, "0.00"))

        TitleArray.Add(RM.GetString("Total RDPA1") & " " & RM.GetString("(g)"))
        DataArray.Add(Format(C.GIT.Rumen.TotalRDPA, "0.00"))

        TitleArray.Add(RM.GetString("Total RDPA2") & " " & RM.GetString("(g)"))
        DataArray.Add(Format(C.GIT.Rumen.TotalRDPB1, "0.00"))

        TitleArray.Add(RM.GetString("Total RDPB1") & " " & RM.GetString("(g)"))
        DataArray.Add(Format(C.GIT.Rumen.TotalRDPB2, "0.00"))

        TitleArray.Add(RM.GetString("Total RDPB2") & " " & RM.GetString("(g)"))
        DataArray.Add(Format(C.GIT.Rumen.TotalRDPB3, "0.00"))

        TitleArray.Add(RM.GetString("Total RDPC") & " " & RM.GetString("(g)"))
        DataArray.Add(Format(C.GIT.Rumen.TotalRDPC, "0.00"))

        TitleArray.Add(RM.GetString("Total Energy Allowable") & " - " & RM.GetString("FC Bact") & " " & RM.GetString("(g)"))
        DataArray.Add(Format(C.GIT.Rumen.Total_EnergyAllow_FCBact, "0.00"))

        TitleArray.Add(RM.GetString("Total Energy Allowable") & " - " & RM.GetString("NFC Bact") & " " & RM.GetString("(g)"))
        DataArray.Add(Format(C.GIT.Rumen.Total_EnergyAllow_NFCBact, "0.00"))

        With AdvRumenValues_1
 
            ' The 8-point font set on the table is inherited by every cell unless a column or cell
            ' overrides it.
            .Style.Font = New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular)

            ' Indexing Cells creates the rows as they are needed, so the row count equals the
            ' number of labels; that is 18 here.
            For i As Integer = 0 To TitleArray.Count - 1
                .Cells(i, 0).Text = TitleArray(i)
                .Cells(i, 1).Text = DataArray(i)
            Next

            ' The column widths of 6 and 3 characters add up to the 9-character table width set
            ' below, so the columns fill the table exactly.
            .Cols(0).Width = New C1.C1Preview.Unit(6, C1.C1Preview.UnitTypeEnum.Character)
            .Cols(1).Width = New C1.C1Preview.Unit(3, C1.C1Preview.UnitTypeEnum.Character)
            .Cols(0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Left
            .Cols(1).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Right

            ' The padding keeps left-aligned labels and right-aligned numbers off the grid lines
            ' by a quarter character.
            .Cols(0).CellStyle.Padding.Left = New C1.C1Preview.Unit(0.25, C1.C1Preview.UnitTypeEnum.Character)
            .Cols(1).CellStyle.Padding.Right = New C1.C1Preview.Unit(0.25, C1.C1Preview.UnitTypeEnum.Character)

            Dim totalHeight As Single = 0
            ' Every row is fixed at half a character, and totalHeight adds the same amount for
            ' each, so the table height matches its rows: 18 rows give 9 characters.
            For i As Integer = 0 To .Rows.Count - 1
                .Rows(i).Height = New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Character)
                totalHeight += 0.5
            Next

            'Set the width
            .Width = New C1.C1Preview.Unit(9, C1.C1Preview.UnitTypeEnum.Character)
            ' An explicit height lets the caller's layout know the table's full extent; a row
            ' added without updating this loop would not be counted.
            .Height = New C1.C1Preview.Unit(totalHeight, C1.C1Preview.UnitTypeEnum.Character)
            ' Black grid lines on all edges draw every cell border.
            .Style.GridLines.All = New C1.C1Preview.LineDef(Color.Black)
     
        End With

    End Function

    ''' <summary>
    ''' Builds the second rumen table in the same layout as the first: nitrogen and ammonia supply,
    ''' bacterial yields, degraded and escaped amounts, then four amino acid rows from the lower
    ''' tract.
    ''' </summary>
    Function AdvRumenValues_2(ByVal Doc As C1PrintDocument, ByVal C As clsCattle) As RenderTable

        AdvRumenValues_2 = New RenderTable(Doc)

        ' These are parallel lists again; the label and value for each row must be added in step.
        Dim TitleArray As New ArrayList
        Dim DataArray As New ArrayList

        TitleArray.Add(RM.GetString("N Intake") & " " & RM.GetString("(g)"))
        ' Rumen values use two decimals; the amino acid rows at the end use one.
        DataArray.Add(Format(C.GIT.Rumen.N_Intake, "0.00"))

        TitleArray.Add(RM.GetString("Dietary NH3") & " " & RM.GetString("(g)"))
        DataArray.Add(Format(C.GIT.Rumen.Diet_NH3, "0.00"))

        TitleArray.Add(RM.GetString("Recycled NH3") & " " & RM.GetString("(g)"))
        DataArray.Add(Format(C.GIT.Rumen.Recycled_NH3, "0.00"))

        TitleArray.Add(RM.GetString("Peptide NH3") & " " & RM.GetString("(g)"))
        DataArray.Add(Format(C.GIT.Rumen.Peptide_NH3, "0.00"))

        TitleArray.Add(RM.GetString("NH3 Supply") & " " & RM.GetString("(g)"))
        DataArray.Add(Format(C.GIT.Rumen.NH3_Supply, "0.00"))

        TitleArray.Add(RM.GetString("FC Bact") & " - " & RM.GetString("NH3 Available") & " " & RM.GetString("(g)"))
        DataArray.Add(Format(C.GIT.Rumen.FCBact_NH3_Available, "0.00"))

        TitleArray.Add(RM.GetString("FC Bact") & " - " & RM.GetString("NH3 Required") & " " & RM.GetString("(g)"))
        DataArray.Add(Format(C.GIT.Rumen.FCBact_NH3_Required, "0.00"))

        TitleArray.Add(RM.GetString("NFC Bact") & " - " & RM.GetString("NH3 Required") & " " & RM.GetString("(g)"))
        DataArray.Add(Format(C.GIT.Rumen.NFCBact_NH3_Required, "0.00"))

        TitleArray.Add(RM.GetString("N Allowable Bact") & " " & RM.GetString("(g)"))
        DataArray.Add(Format(C.GIT.Rumen.N_Allowable_Bact, "0.00"))

        TitleArray.Add(RM.GetString("Total Rumen N Available") & " " & RM.GetString("(g)"))
        DataArray.Add(Format(C.GIT.Rumen.Total_N_Available, "0.00"))

        TitleArray.Add(RM.GetString("Total Rumen N Required") & " " & RM.GetString("(g)"))
        DataArray.Add(Format(C.GIT.Rumen.Total_N_Required, "0.00"))

        TitleArray.Add(RM.GetString("Total FC Bacterial Yield") & " " & RM.GetString("(g)"))
        DataArray.Add(Format(C.GIT.Rumen.TotalFCBact, "0.00"))

        TitleArray.Add(RM.GetString("Total NFC Bacterial Yield") & " " & RM.GetString("(g)"))
        DataArray.Add(Format(C.GIT.Rumen.TotalNFCBact, "0.00"))

        TitleArray.Add(RM.GetString("Bacterial NFC N Yield") & " " & RM.GetString("(g)"))
        DataArray.Add(Format(C.GIT.Rumen.Bact_NFC_N, "0.00"))

        TitleArray.Add(RM.GetString("Total Bacterial N Yield") & " " & RM.GetString("(g)"))
        DataArray.Add(Format(C.GIT.Rumen.Bacterial_N, "0.00"))

        TitleArray.Add(RM.GetString("Rumen CHO Degraded") & " " & RM.GetString("(g)"))
        DataArray.Add(Format(C.GIT.Rumen.CHO_Degraded, "0.00"))

        TitleArray.Add(RM.GetString("Rumen Protein Degraded") & " " & RM.GetString("(g)"))
        DataArray.Add(Format(C.GIT.Rumen.Protein_Degraded, "0.00"))

        TitleArray.Add(RM.GetString("Rumen CHO Escape") & " " & RM.GetString("(g)"))
        DataArray.Add(Format(C.GIT.Rumen.CHO_Escape, "0.00"))

        TitleArray.Add(RM.GetString("Rumen Protein Escape") & " " & RM.GetString("(g)"))
        DataArray.Add(Format(C.GIT.Rumen.Protein_Escape, "0.00"))

        ' The amino acid rows read AA_Abs at indices 0, 1, 7 and 3 in that order; changing an
        ' index changes which absorbed value appears under which label.
        TitleArray.Add(RM.GetString("MP") & " - " & RM.GetString("MET") & " " & RM.GetString("(g)"))
        DataArray.Add(Format(C.GIT.LowerTract.AA_Abs(0), "0.0"))

        TitleArray.Add(RM.GetString("MP") & " - " & RM.GetString("LYS") & " " & RM.GetString("(g)"))
        DataArray.Add(Format(C.GIT.LowerTract.AA_Abs(1), "0.0"))

        TitleArray.Add(RM.GetString("MP") & " - " & RM.GetString("HIS") & " " & RM.GetString("(g)"))
        DataArray.Add(Format(C.GIT.LowerTract.AA_Abs(7), "0.0"))

        TitleArray.Add(RM.GetString("MP") & " - " & RM.GetString("THR") & " " & RM.GetString("(g)"))
        DataArray.Add(Format(C.GIT.LowerTract.AA_Abs(3), "0.0"))

        With AdvRumenValues_2
            ' The font, alignment and padding match the first table, so the two tables look the
            ' same side by side.
            .Style.Font = New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular)

            ' With 23 labels, this loop creates 23 rows.
            For i As Integer = 0 To TitleArray.Count - 1
                .Cells(i, 0).Text = TitleArray(i)
                .Cells(i, 1).Text = DataArray(i)
            Next

            ' The widths add up to the same 9 characters as the first table, which the caller's
            ' 0.5-character gap relies on.
            .Cols(0).Width = New C1.C1Preview.Unit(6, C1.C1Preview.UnitTypeEnum.Character)
            .Cols(1).Width = New C1.C1Preview.Unit(3, C1.C1Preview.UnitTypeEnum.Character)
            .Cols(0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Left
            .Cols(1).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Right

            .Cols(0).CellStyle.Padding.Left = New C1.C1Preview.Unit(0.25, C1.C1Preview.UnitTypeEnum.Character)
            .Cols(1).CellStyle.Padding.Right = New C1.C1Preview.Unit(0.25, C1.C1Preview.UnitTypeEnum.Character)

            Dim totalHeight As Single = 0
            ' With 23 rows at half a character each, totalHeight comes to 11.5 characters, so this
            ' table is taller than the first.
            For i As Integer = 0 To .Rows.Count - 1
                .Rows(i).Height = New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Character)
                totalHeight += 0.5
            Next

            'Set the width
            .Width = New C1.C1Preview.Unit(9, C1.C1Preview.UnitTypeEnum.Character)
            ' The height is set from the summed rows so that it covers every row, including the
            ' amino acid rows.
            .Height = New C1.C1Preview.Unit(totalHeight, C1.C1Preview.UnitTypeEnum.Character)
            ' Grid lines match the first table.
            .Style.GridLines.All = New C1.C1Preview.LineDef(Color.Black)

        End With

    End Function

#End Region

End Module

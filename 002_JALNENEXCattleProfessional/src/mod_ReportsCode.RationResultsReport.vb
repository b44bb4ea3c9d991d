' Lays out the "Ration Outputs" section of a cattle report in a C1PrintDocument. A title table, a
' half-inch spacer and a summary table go into the body flow first. The ration table and the
' recipe outputs table are then placed side by side at absolute inch positions. The as-fed cost
' line goes under the ration table, followed by an optional signature block and an optional page
' break. curX and curY are ByRef, so the caller gets back the updated layout position.
Option Strict Off
Option Explicit On

Imports System.Drawing.Imaging
Imports System.Math
Imports System.Text


#If Not _42Compatibility Then
Imports System.Drawing.Printing
#End If

Imports JALNENEX.Cattle_Class_Library
Imports C1.Win.C1Chart
Imports C1.C1Preview

Partial Module mod_ReportsCode

#Region "Ration Results Report"


#Region "Life Cycle Cost Results Report"

#End Region

#Region "Ration Outputs"




    Sub RationResultsReport(ByRef Doc As C1PrintDocument, C As clsCattle, ByRef curX As Single, ByRef curY As Single, Optional ByVal AddPageBreak As Boolean = False)
        With Doc
            'Rendered Tables
            Dim RT As New RenderTable
            Dim RT2 As New RenderTable

            ' The tables returned here replace the empty RenderTables created by the Dim lines.
            RT = ReportTitle(Doc, RM.GetString("Ration Outputs") & " (" & C.Name & ")", curX, curY, -1)
            RT2 = Summary(Doc, C, curX, curY, -1)

            .Body.Children.Add(RT)

            .Body.Children.Add(New RenderEmpty(New Unit(0.5, UnitTypeEnum.Inch)))

            .Body.Children.Add(RT2)


            curX = 0.75

            'Render the Tables

            Dim RT3 As New RenderTable
            Dim RT4 As New RenderTable


            ' Keep the 0.75 inch start so the cost line is placed at the ration table's left edge.
            Dim TempX As Single = curX

            RT3 = OPSRation(Doc, C, 1, My.Settings.OPS_Ration_Show_Cost_per_Head, False, True)

            RT3.X = New Unit(curX, UnitTypeEnum.Inch)
            RT3.Y = New Unit(curY, UnitTypeEnum.Inch)

            ' RT4 starts a quarter inch right of RT3; for example, a 3.5-wide RT3 puts RT4 at 0.75
            ' + 3.5 + 0.25 = 4.5.
            curX = curX + (RT3.Width.Value + 0.25)

            RT4 = RecipeOutputsTable(Doc, C)

            RT4.X = New Unit(curX, UnitTypeEnum.Inch)
            RT4.Y = New Unit(curY, UnitTypeEnum.Inch)

            ' curY moves down by RT3's height only, so the cost line lands under the ration table
            ' whatever RT4's height is.
            curY = curY + (RT3.Height.Value + 0.3)

            Dim RT6 As New RenderText()

            Dim RationCostPerTon As Single
            ' With no ration, RT6 is never filled, positioned or added.
            If C.Ration IsNot Nothing Then
                RationCostPerTon = DisplayPerTon(C.Ration.TotalCostPerTon)

                ' Only the label changes with the metric setting; the value always comes from
                ' DisplayPerTon.
                If My.Settings.Metric = True Then
                    RT6.Text = " " & RM.GetString("Cost/MT As-Fed") & ":  " & My.Settings.CurrencyUnits & Format(RationCostPerTon, "0.00")
                Else
                    RT6.Text = " " & RM.GetString("Cost/ton As-Fed") & ":  " & My.Settings.CurrencyUnits & Format(RationCostPerTon, "0.00")
                End If
                RT6.Style.Font = New Font(My.Settings.ProgramFont.Name, 10)

                RT6.X = New Unit(TempX, UnitTypeEnum.Inch)
                RT6.Y = New Unit(curY, UnitTypeEnum.Inch)
            End If

            .Body.Children.Add(RT3)

            If C.Ration IsNot Nothing Then .Body.Children.Add(RT6)

            .Body.Children.Add(RT4)

            If My.Settings.Signature_RationOutputs = True Then

                Dim RT5 As New RenderTable
                RT5 = Signature_Block(Doc, 1, 23)


                .Body.Children.Add(RT5)

            End If

            'Page Break
            If AddPageBreak = True Then
                ' An empty element with BreakBefore set makes the content that follows start on a
                ' new page.
                Dim PG As New RenderEmpty
                PG.BreakBefore = BreakEnum.Page
                .Body.Children.Add(PG)
            End If

        End With

    End Sub
#End Region

#End Region


End Module

' Builds print-preview content for a cattle nutrition report from a clsCattle object. AATable
' returns a self-contained amino-acid RenderTable that the caller must place into a document.
' MET_E_P_Report appends content directly to Doc's body in order: title, spacer, summary, a table
' from MET_E_P_Table, spacer, and an optional signature block. curX and curY are passed by
' reference, so position changes made here or by the helpers carry back to the caller.
Imports C1.C1Excel
Imports C1.C1Preview
Imports C1.C1Preview.Export
Imports C1.Win.C1Chart.Extended

Imports JALNENEX.Cattle_Class_Library
Imports JALNENEX.Cattle.BusinessLogic

Imports System.Drawing.Printing
Imports System.Data.OleDb


Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model

Imports System.Text
Imports System.Math


Partial Module mod_ReportsCode
    ''' <summary>
    ''' Rows 0-2 hold headings and rows 3-12 hold ten amino acids. Loop index I (0-9) maps to row
    ''' I+3, so the cattle arrays are read in the row-label order MET, LYS, ARG, THR, LEU, ILE, VAL,
    ''' HIS, PHE and TRP. Doc is accepted, but nothing is added to it here.
    ''' </summary>
    Public Function AATable(ByRef Doc As C1.C1Preview.C1PrintDocument, ByVal C As clsCattle) As RenderTable
        Dim Tbl As New RenderTable, RowCount As Single
        With Tbl
            .Style.Font = New Drawing.Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular)

            ' The corner cell above the amino-acid labels has no text and spans all three heading
            ' rows.
            .Cells(0, 0).SpanRows = 3
            ' Group headings span columns 3-5, 6-9 and 10-12. Columns 1-2 have no group heading in
            ' row 0.
            .Cells(0, 3).Text = RM.GetString("MP")
            .Cells(0, 3).SpanCols = 3
            .Cells(0, 6).Text = RM.GetString("MP AA Supply")
            .Cells(0, 6).SpanCols = 4
            .Cells(0, 10).Text = RM.GetString("Duodenal AA Flow")
            .Cells(0, 10).SpanCols = 3

            .Cells(1, 1).Text = RM.GetString("Recommended") : .Cells(2, 1).Text = ""
            .Cells(1, 2).Text = RM.GetString("Rulquin Ratio") : .Cells(2, 2).Text = ""
            .Cells(1, 3).Text = RM.GetString("%Rqd (Factorial)") : .Cells(2, 3).Text = ""
            .Cells(1, 4).Text = RM.GetString("Balance") & vbCrLf & RM.GetString("(g/day)") : .Cells(2, 4).Text = ""
            .Cells(1, 5).Text = RM.GetString("Rqd") & vbCrLf & RM.GetString("(g/day)") : .Cells(2, 5).Text = ""
            .Cells(1, 6).Text = RM.GetString("Total") & vbCrLf & RM.GetString("(g/day)") : .Cells(2, 6).Text = ""
            .Cells(1, 7).Text = RM.GetString("Tissue") & " * " & RM.GetString("(g/day)") : .Cells(2, 7).Text = ""
            .Cells(1, 8).Text = RM.GetString("Bact") & vbCrLf & RM.GetString("(g/day)") : .Cells(2, 8).Text = ""
            .Cells(1, 9).Text = RM.GetString("RUP") & vbCrLf & RM.GetString("(g/day)") : .Cells(2, 9).Text = ""
            .Cells(1, 10).Text = RM.GetString("Total") & vbCrLf & RM.GetString("(g/day)") : .Cells(2, 10).Text = ""
            .Cells(1, 11).Text = RM.GetString("Bact") & vbCrLf & RM.GetString("(g/day)") : .Cells(2, 11).Text = ""
            .Cells(1, 12).Text = RM.GetString("RUP") & vbCrLf & RM.GetString("(g/day)") : .Cells(2, 12).Text = ""
            ' Each column heading covers rows 1 and 2, so the empty row-2 cells are hidden under
            ' the spans.
            For I As Integer = 1 To 12
                .Cells(1, I).SpanRows = 2
            Next

            .Cells(3, 0).Text = RM.GetString("MET") : .Cells(4, 0).Text = RM.GetString("LYS")
            .Cells(5, 0).Text = RM.GetString("ARG") : .Cells(6, 0).Text = RM.GetString("THR")
            .Cells(7, 0).Text = RM.GetString("LEU") : .Cells(8, 0).Text = RM.GetString("ILE")
            .Cells(9, 0).Text = RM.GetString("VAL") : .Cells(10, 0).Text = RM.GetString("HIS")
            .Cells(11, 0).Text = RM.GetString("PHE") : .Cells(12, 0).Text = RM.GetString("TRP")

            ' The recommended ranges are fixed text and do not come from C.
            .Cells(3, 1).Text = Format(2.1, "0.0") & " - " & Format(2.35, "0.00") : .Cells(4, 1).Text = Format(6.15, "0.00") & " - " & Format(7.2, "0.0")
            .Cells(5, 1).Text = "> " & Format(5, "0") : .Cells(6, 1).Text = "> " & Format(4.6, "0.0")
            .Cells(7, 1).Text = "< " & Format(8.7, "0.0") : .Cells(8, 1).Text = Format(4.7, "0.0") & " - " & Format(5, "0.0")
            .Cells(9, 1).Text = "> " & Format(5.8, "0.0") : .Cells(10, 1).Text = Format(2.5, "0.0") & " - " & Format(3.1, "0.0")
            .Cells(11, 1).Text = Format(4.9, "0.0") & " - " & Format(5.1, "0.0") : .Cells(12, 1).Text = "< " & Format(1.4, "0.0")

            For I As Integer = 0 To 9
                .Cells(I + 3, 2).Text = Format(C.GIT.AA_to_MP(I), "0.00")
                ' The percentage is rounded to a whole number, so 98.6 prints as "99%".
                .Cells(I + 3, 3).Text = Format(C.AA_per_Req(I), "0") & "%"
                .Cells(I + 3, 4).Text = Format(C.AA_MP_Balance(I), "0.0")
                .Cells(I + 3, 5).Text = Format(C.AA_MP_Req(I), "0.0")
                ' The total is lower-tract absorption plus the tissue figure shown in column 7.
                ' For example, 40.0 plus 2.5 prints as 42.5.
                .Cells(I + 3, 6).Text = Format(C.GIT.LowerTract.AA_Abs(I) + C.Reserves.Target_BCS_Loss_Rel_AA(I), "0.0")
                .Cells(I + 3, 7).Text = Format(C.Reserves.Target_BCS_Loss_Rel_AA(I), "0.0")
                .Cells(I + 3, 8).Text = Format(C.GIT.LowerTract.AA_NCW_Abs(I), "0.0")
                .Cells(I + 3, 9).Text = Format(C.GIT.LowerTract.AA_Feed_Abs(I), "0.0")
                .Cells(I + 3, 10).Text = Format(C.GIT.LowerTract.AA_Flow(I), "0.0")
                .Cells(I + 3, 11).Text = Format(C.GIT.LowerTract.AA_Bact_Flow(I), "0.0")
                .Cells(I + 3, 12).Text = Format(C.GIT.LowerTract.AA_Feed_Flow(I), "0.0")
            Next

            ' Column 1 is 2 in wide, columns 0 and 6-12 are 1.375 in, and columns 2-5 are 1.5 in.
            ' The total is 18.875 in, which fits the 19 in table width set below.
            For I As Integer = 0 To 12
                Select Case I
                    Case 1
                        .Cols(I).Width = New Unit(2, UnitTypeEnum.Inch)
                    Case 0, 6, 7, 8, 9, 10, 11, 12
                        .Cols(I).Width = New Unit(1.375, UnitTypeEnum.Inch)
                    Case Else
                        .Cols(I).Width = New Unit(1.5, UnitTypeEnum.Inch)
                End Select
                .Cols(I).Style.TextAlignHorz = AlignHorzEnum.Center
                .Cols(I).Style.TextAlignVert = AlignVertEnum.Center
            Next I
            ' RowCount adds 0.5 in for each row. With rows 0-12 that gives 13 × 0.5 = 6.5 in,
            ' which becomes the table height.
            RowCount = 0
            For I As Integer = 0 To .Rows.Count - 1
                .Rows(I).Height = New Unit(0.5, UnitTypeEnum.Inch)
                RowCount = RowCount + 0.5
            Next

            .Width = New Unit(19, UnitTypeEnum.Inch)
            .Height = New Unit(RowCount, UnitTypeEnum.Inch)
            .Style.GridLines.All = New C1.C1Preview.LineDef(Color.Black)
        End With
        AATable = Tbl
    End Function
    ''' <summary>
    ''' Title and summary are added before the main table. The table's Y therefore uses curY as it
    ''' stands after ReportTitle and Summary have received it by reference.
    ''' </summary>
    Public Sub MET_E_P_Report(ByRef Doc As C1.C1Preview.C1PrintDocument, ByVal C As clsCattle, ByRef curX As Single, ByRef curY As Single)
        With Doc
            Dim T As New RenderTable, T2 As New RenderTable
            T = mod_ReportsCode.ReportTitle(Doc, RM.GetString("Met. E & P Evaluation"), curX, curY, -1)
            T2 = mod_ReportsCode.Summary(Doc, C, curX, curY, -1)
            .Body.Children.Add(T)
            ' A half-inch spacer separates the title from the summary.
            .Body.Children.Add(New C1.C1Preview.RenderEmpty(New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Inch)))
            .Body.Children.Add(T2)

            Dim Tbl As New RenderTable
            ' curX is overwritten with a fixed left offset. Because it is ByRef, the caller also
            ' sees 1.295 after the call.
            curX = 1.295
            Tbl = MET_E_P_Table(Doc, C)
            Tbl.X = New Unit(curX, UnitTypeEnum.Inch) : Tbl.Y = New Unit(curY, UnitTypeEnum.Inch)
            .Body.Children.Add(Tbl)
            .Body.Children.Add(New C1.C1Preview.RenderEmpty(New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Inch)))
            ' The signature block is appended only when the Signature_Met_E_P setting is True.
            ' Otherwise the report ends with the spacer after the table.
            If My.Settings.Signature_Met_E_P = True Then
                Dim S As New RenderTable
                S = Signature_Block(Doc, 1, 23)
                .Body.Children.Add(S)
            End If
        End With
    End Sub
End Module

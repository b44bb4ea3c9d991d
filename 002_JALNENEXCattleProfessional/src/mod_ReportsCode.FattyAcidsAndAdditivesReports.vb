' Builds two printed cattle reports on a C1PrintDocument, one for fatty acid digestion and one for
' additives. Each report sub appends to Doc.Body, in order, a title table, a half-centimetre
' spacer, a summary table, the report's own table and, when the matching user setting is on, a
' signature block. FattyAcidsReport gets its table from FattyAcidsTable, which reads the digestion
' results already held in the cattle object C and turns them into formatted cell text;
' AdditivesReport gets its table from AdditivesTable. curX and curY are passed by reference, so
' the positions assigned here carry back to the caller.
Option Strict Off
Option Explicit On

Partial Module mod_ReportsCode
    ''' <summary>
    ''' Appends the complete fatty acids report to Doc; the order of the Add calls below is the
    ''' order in which the parts appear in the body.
    ''' </summary>
    Public Sub FattyAcidsReport(ByVal Doc As C1.C1Preview.C1PrintDocument, ByVal C As JALNENEX.Cattle_Class_Library.clsCattle, ByRef curX As Single, ByRef curY As Single)

        With Doc
            Dim RT As New C1.C1Preview.RenderTable
            Dim RTSum As New C1.C1Preview.RenderTable

            ' ReportTitle and Summary both receive curX and curY by reference before the fatty
            ' acid table is placed, so that table is positioned with whatever curY holds after
            ' these two calls.
            RT = ReportTitle(Doc, RM.GetString("Fatty Acids Report"), curX, curY) 'Does not include a data source
            RTSum = Summary(Doc, C, curX, curY)
            .Body.Children.Add(RT)
            .Body.Children.Add(New C1.C1Preview.RenderEmpty(New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Cm)))
            .Body.Children.Add(RTSum)

            Dim TotalFattyAcidsTable As New C1.C1Preview.RenderTable
            ' Because curX is ByRef, the caller also sees 1.295 after this sub returns.
            curX = 1.295
            TotalFattyAcidsTable = FattyAcidsTable(Doc, C)
            ' Both coordinates are in centimetres, matching the Cm units used for every spacer and
            ' size in this module.
            TotalFattyAcidsTable.X = New C1.C1Preview.Unit(curX, C1.C1Preview.UnitTypeEnum.Cm)
            TotalFattyAcidsTable.Y = New C1.C1Preview.Unit(curY, C1.C1Preview.UnitTypeEnum.Cm)
            .Body.Children.Add(TotalFattyAcidsTable)
            .Body.Children.Add(New C1.C1Preview.RenderEmpty(New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Cm)))

            ' The signature block is optional and controlled only by the Signature_FattyAcids user
            ' setting.
            If My.Settings.Signature_FattyAcids = True Then
                Dim SignatureTable As New C1.C1Preview.RenderTable
                SignatureTable = Signature_Block(Doc, 1, 23)
                .Body.Children.Add(SignatureTable)
            End If

        End With 'Doc
    End Sub
    ''' <summary>
    ''' Builds a 15-row by 7-column grid: two header rows, ten fatty acid rows (2 to 11), a Ration
    ''' totals row (12), an empty row (13) and a Total Unsaturate row (14). Columns follow the acid
    ''' through the gut: intake, lipolysed, duodenal, absorbed, fecal, then digested as a percentage
    ''' of duodenal. It only reads values from C and does not change it.
    ''' </summary>
    Public Function FattyAcidsTable(ByVal Doc As C1.C1Preview.C1PrintDocument, ByVal C As JALNENEX.Cattle_Class_Library.clsCattle) As C1.C1Preview.RenderTable
        Dim RT As New C1.C1Preview.RenderTable

        With RT
            .Style.Font = New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular)

            ' The Fatty Acid label spans both header rows so that row 1 can carry the units line
            ' under the numeric columns.
            .Cells(0, 0).SpanRows = 2
            .Cells(0, 0).Text = RM.GetString("Fatty Acid")
            .Cells(0, 1).Text = RM.GetString("Intake")
            .Cells(0, 2).Text = RM.GetString("Lipolysed")
            .Cells(0, 3).Text = RM.GetString("Duodenal")
            .Cells(0, 4).Text = RM.GetString("Absorbed")
            .Cells(0, 5).Text = RM.GetString("Fecal")
            .Cells(0, 6).Text = RM.GetString("Digested")
            ' A single "grams/day" label spans columns 1 to 5, since all five are in grams per
            ' day; column 6 gets its own percentage unit label.
            .Cells(1, 1).Text = "(" & RM.GetString("grams/day") & ")"
            .Cells(1, 1).SpanCols = 5
            .Cells(1, 6).Text = "(" & RM.GetString("% Duodenal") & ")"
            .Cells(2, 0).Text = RM.GetString("C12:0")
            .Cells(3, 0).Text = RM.GetString("C14:0")
            .Cells(4, 0).Text = RM.GetString("C16:0")
            .Cells(5, 0).Text = RM.GetString("C16:1")
            .Cells(6, 0).Text = RM.GetString("C18:0")
            .Cells(7, 0).Text = RM.GetString("C18:1 Trans")
            .Cells(8, 0).Text = RM.GetString("C18:1 Cis")
            .Cells(9, 0).Text = RM.GetString("C18:2")
            .Cells(10, 0).Text = RM.GetString("C18:3")
            .Cells(11, 0).Text = RM.GetString("Other") 'Other unsaturates are all monounsaturated as far as we are concerned
            .Cells(12, 0).Text = RM.GetString("Ration")
            ' Row 13 is never given text, so it prints as a blank spacer row between Ration and
            ' Total Unsaturate.
            .Cells(14, 0).Text = RM.GetString("Total Unsaturate")

            ' Sums only the C16:1, both C18:1, C18:2 and C18:3 intakes; this total is shown only
            ' in the intake column of row 14.
            Dim Unsats As Single = C.GIT.Total_C16_1_Intake + C.GIT.Total_C18_1_Trans_Intake _
                + C.GIT.Total_C18_1_Cis_Intake + C.GIT.Total_C18_2_Intake + C.GIT.Total_C18_3_Intake
            ' Format with "0.00" rounds to two decimals, for example 12.345 prints as "12.35".
            .Cells(2, 1).Text = Format(C.GIT.Total_C12_0_Intake, "0.00")
            .Cells(3, 1).Text = Format(C.GIT.Total_C14_0_Intake, "0.00")
            .Cells(4, 1).Text = Format(C.GIT.Total_C16_0_Intake, "0.00")
            .Cells(5, 1).Text = Format(C.GIT.Total_C16_1_Intake, "0.00")
            .Cells(6, 1).Text = Format(C.GIT.Total_C18_0_Intake, "0.00")
            .Cells(7, 1).Text = Format(C.GIT.Total_C18_1_Trans_Intake, "0.00")
            .Cells(8, 1).Text = Format(C.GIT.Total_C18_1_Cis_Intake, "0.00")
            .Cells(9, 1).Text = Format(C.GIT.Total_C18_2_Intake, "0.00")
            .Cells(10, 1).Text = Format(C.GIT.Total_C18_3_Intake, "0.00")
            .Cells(11, 1).Text = Format(C.GIT.Total_OtherLipid_Intake, "0.00")
            .Cells(12, 1).Text = Format(C.GIT.Total_LCFA_Intake, "0.00")
            .Cells(14, 1).Text = Format(Unsats, "0.00")
            ' In the Ration row the lipolysed column shows the rumen free fatty acid total rather
            ' than a sum of the rows above.
            .Cells(2, 2).Text = Format(C.GIT.Rumen.Total_Lipolysis_C12_0, "0.00")
            .Cells(3, 2).Text = Format(C.GIT.Rumen.Total_Lipolysis_C14_0, "0.00")
            .Cells(4, 2).Text = Format(C.GIT.Rumen.Total_Lipolysis_C16_0, "0.00")
            .Cells(5, 2).Text = Format(C.GIT.Rumen.Total_Lipolysis_C16_1, "0.00")
            .Cells(6, 2).Text = Format(C.GIT.Rumen.Total_Lipolysis_C18_0, "0.00")
            .Cells(7, 2).Text = Format(C.GIT.Rumen.Total_Lipolysis_C18_1_Trans, "0.00")
            .Cells(8, 2).Text = Format(C.GIT.Rumen.Total_Lipolysis_C18_1_Cis, "0.00")
            .Cells(9, 2).Text = Format(C.GIT.Rumen.Total_Lipolysis_C18_2, "0.00")
            .Cells(10, 2).Text = Format(C.GIT.Rumen.Total_Lipolysis_C18_3, "0.00")
            .Cells(11, 2).Text = Format(C.GIT.Rumen.Total_Lipolysis_Other, "0.00")
            .Cells(12, 2).Text = Format(C.GIT.Rumen.Total_Lipolysis_RumenFFA, "0.00")
            ' Duodenal and absorbed columns read per-acid totals from C.GIT.LowerTract, and each
            ' Ration row cell takes that object's own total FA value.
            .Cells(2, 3).Text = Format(C.GIT.LowerTract.Total_Duodenal_C12_0, "0.00")
            .Cells(3, 3).Text = Format(C.GIT.LowerTract.Total_Duodenal_C14_0, "0.00")
            .Cells(4, 3).Text = Format(C.GIT.LowerTract.Total_Duodenal_C16_0, "0.00")
            .Cells(5, 3).Text = Format(C.GIT.LowerTract.Total_Duodenal_C16_1, "0.00")
            .Cells(6, 3).Text = Format(C.GIT.LowerTract.Total_Duodenal_C18_0, "0.00")
            .Cells(7, 3).Text = Format(C.GIT.LowerTract.Total_Duodenal_C18_1_Trans, "0.00")
            .Cells(8, 3).Text = Format(C.GIT.LowerTract.Total_Duodenal_C18_1_Cis, "0.00")
            .Cells(9, 3).Text = Format(C.GIT.LowerTract.Total_Duodenal_C18_2, "0.00")
            .Cells(10, 3).Text = Format(C.GIT.LowerTract.Total_Duodenal_C18_3, "0.00")
            .Cells(11, 3).Text = Format(C.GIT.LowerTract.Total_Duodenal_Other, "0.00")
            .Cells(12, 3).Text = Format(C.GIT.LowerTract.Total_Duodenal_FA, "0.00")
            .Cells(2, 4).Text = Format(C.GIT.LowerTract.Total_Absorbed_C12_0, "0.00")
            .Cells(3, 4).Text = Format(C.GIT.LowerTract.Total_Absorbed_C14_0, "0.00")
            .Cells(4, 4).Text = Format(C.GIT.LowerTract.Total_Absorbed_C16_0, "0.00")
            .Cells(5, 4).Text = Format(C.GIT.LowerTract.Total_Absorbed_C16_1, "0.00")
            .Cells(6, 4).Text = Format(C.GIT.LowerTract.Total_Absorbed_C18_0, "0.00")
            .Cells(7, 4).Text = Format(C.GIT.LowerTract.Total_Absorbed_C18_1_Trans, "0.00")
            .Cells(8, 4).Text = Format(C.GIT.LowerTract.Total_Absorbed_C18_1_Cis, "0.00")
            .Cells(9, 4).Text = Format(C.GIT.LowerTract.Total_Absorbed_C18_2, "0.00")
            .Cells(10, 4).Text = Format(C.GIT.LowerTract.Total_Absorbed_C18_3, "0.00")
            .Cells(11, 4).Text = Format(C.GIT.LowerTract.Total_Absorbed_Other, "0.00")
            .Cells(12, 4).Text = Format(C.GIT.LowerTract.Total_Absorbed_FA, "0.00")


            Dim FeedC18_0 As Single = 0
            With C.GIT.Fecal
                FeedC18_0 = .FeedAbsEE - .Glycerol_Abs - .Pigment_Abs
            End With
            .Cells(12, 5).Text = Format(FeedC18_0, "0.00")

            ' Fecal values come from C.GIT.Fecal; unlike the other columns, the Ration cell for
            ' this column is computed in this method.
            .Cells(2, 5).Text = Format(C.GIT.Fecal.Fecal_C12_0, "0.00")
            .Cells(3, 5).Text = Format(C.GIT.Fecal.Fecal_C14_0, "0.00")
            .Cells(4, 5).Text = Format(C.GIT.Fecal.Fecal_C16_0, "0.00")
            .Cells(5, 5).Text = Format(C.GIT.Fecal.Fecal_C16_1, "0.00")
            .Cells(6, 5).Text = Format(C.GIT.Fecal.Fecal_C18_0, "0.00")
            .Cells(7, 5).Text = Format(C.GIT.Fecal.Fecal_C18_1_Trans, "0.00")
            .Cells(8, 5).Text = Format(C.GIT.Fecal.Fecal_C18_1_Cis, "0.00")
            .Cells(9, 5).Text = Format(C.GIT.Fecal.Fecal_C18_2, "0.00")
            .Cells(10, 5).Text = Format(C.GIT.Fecal.Fecal_C18_3, "0.00")
            .Cells(11, 5).Text = Format(C.GIT.Fecal.Fecal_Other, "0.00")
            Dim TotalFecalFA As Single = 0
            With C.GIT.Fecal
                TotalFecalFA = .Fecal_C12_0 + .Fecal_C14_0 + .Fecal_C16_0 + .Fecal_C16_1 + .Fecal_C18_0 + .Fecal_C18_1_Trans _
                    + .Fecal_C18_1_Cis + .Fecal_C18_2 + .Fecal_C18_3 + .Fecal_Other
            End With
            ' This assignment runs last for cell (12, 5), so the Ration fecal cell shows the sum
            ' of the ten fecal values, for example 1.2 + 3.4 + ... over rows 2 to 11.
            .Cells(12, 5).Text = Format(TotalFecalFA, "0.00")

            'UPDATED 4.11 - Removed total duodenal from % duodenal calculations
            Dim C12_0_Percent As Single = C.GIT.LowerTract.Total_Absorbed_C12_0 / C.GIT.LowerTract.Total_Duodenal_C12_0
            ' Each ratio divides the absorbed amount by the duodenal amount of the same acid,
            ' giving digestibility as a fraction of what reached the duodenum.
            Dim C14_0_Percent As Single = C.GIT.LowerTract.Total_Absorbed_C14_0 / C.GIT.LowerTract.Total_Duodenal_C14_0
            Dim C16_0_Percent As Single = C.GIT.LowerTract.Total_Absorbed_C16_0 / C.GIT.LowerTract.Total_Duodenal_C16_0
            Dim C16_1_Percent As Single = C.GIT.LowerTract.Total_Absorbed_C16_1 / C.GIT.LowerTract.Total_Duodenal_C16_1
            Dim C18_0_Percent As Single = C.GIT.LowerTract.Total_Absorbed_C18_0 / C.GIT.LowerTract.Total_Duodenal_C18_0
            Dim C18_1_Trans_Percent As Single = C.GIT.LowerTract.Total_Absorbed_C18_1_Trans / C.GIT.LowerTract.Total_Duodenal_C18_1_Trans
            Dim C18_1_Cis_Percent As Single = C.GIT.LowerTract.Total_Absorbed_C18_1_Cis / C.GIT.LowerTract.Total_Duodenal_C18_1_Cis
            Dim C18_2_Percent As Single = C.GIT.LowerTract.Total_Absorbed_C18_2 / C.GIT.LowerTract.Total_Duodenal_C18_2
            Dim C18_3_Percent As Single = C.GIT.LowerTract.Total_Absorbed_C18_3 / C.GIT.LowerTract.Total_Duodenal_C18_3
            Dim C19_Other_Percent As Single = C.GIT.LowerTract.Total_Absorbed_Other / C.GIT.LowerTract.Total_Duodenal_Other
            ' Despite its name, this ratio uses total absorbed over total duodenal fatty acid and
            ' is shown in the Ration row, not in the Total Unsaturate row.
            Dim Total_Unsat_Percent As Single = C.GIT.LowerTract.Total_Absorbed_FA / C.GIT.LowerTract.Total_Duodenal_FA
            ' The "0%" format multiplies by 100 and rounds to a whole number, so a ratio of 0.853
            ' prints as "85%".
            .Cells(2, 6).Text = Format(C12_0_Percent, "0%")
            .Cells(3, 6).Text = Format(C14_0_Percent, "0%")
            .Cells(4, 6).Text = Format(C16_0_Percent, "0%")
            .Cells(5, 6).Text = Format(C16_1_Percent, "0%")
            .Cells(6, 6).Text = Format(C18_0_Percent, "0%")
            .Cells(7, 6).Text = Format(C18_1_Trans_Percent, "0%")
            .Cells(8, 6).Text = Format(C18_1_Cis_Percent, "0%")
            .Cells(9, 6).Text = Format(C18_2_Percent, "0%")
            .Cells(10, 6).Text = Format(C18_3_Percent, "0%")
            .Cells(11, 6).Text = Format(C19_Other_Percent, "0%")
            .Cells(12, 6).Text = Format(Total_Unsat_Percent, "0%")

            ' Widths add up to 3 + 3.5 + 5 × 2.5 = 19 cm, the same 19 cm given to the table width
            ' below, so the columns fill the table exactly.
            For i As Integer = 0 To 6
                Select Case i
                    Case 0
                        .Cols(i).Width = New C1.C1Preview.Unit(3, C1.C1Preview.UnitTypeEnum.Cm)
                    Case 1
                        .Cols(i).Width = New C1.C1Preview.Unit(3.5, C1.C1Preview.UnitTypeEnum.Cm)
                    Case 2, 3, 4, 5
                        .Cols(i).Width = New C1.C1Preview.Unit(2.5, C1.C1Preview.UnitTypeEnum.Cm)
                    Case 6
                        .Cols(i).Width = New C1.C1Preview.Unit(2.5, C1.C1Preview.UnitTypeEnum.Cm)
                End Select
                .Cols(i).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                .Cols(i).Style.TextAlignVert = C1.C1Preview.AlignVertEnum.Center
            Next

            Dim MyHeight As Single = 0
            ' Rows.Count covers every row index touched above (0 to 14), so 15 rows at 0.5 cm give
            ' a table height of 7.5 cm.
            For i As Integer = 0 To .Rows.Count - 1
                .Rows(i).Height = New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Cm)
                MyHeight += 0.5
            Next

            .Width = New C1.C1Preview.Unit(19, C1.C1Preview.UnitTypeEnum.Cm)
            .Height = New C1.C1Preview.Unit(MyHeight, C1.C1Preview.UnitTypeEnum.Cm)
            ' A black grid is drawn on all cell borders, including those of the blank row 13.
            .Style.GridLines.All = New C1.C1Preview.LineDef(Color.Black)

        End With 'RT
        ' The caller sets the X and Y position of the returned table; none is set here.
        Return RT
    End Function
    ''' <summary>
    ''' Appends the complete additives report to Doc with the same title, spacer and summary
    ''' sequence as the fatty acids report, but with different table offsets.
    ''' </summary>
    Public Sub AdditivesReport(ByRef Doc As C1.C1Preview.C1PrintDocument, ByVal C As JALNENEX.Cattle_Class_Library.clsCattle, ByRef curX As Single, ByRef curY As Single)

        With Doc
            Dim RT As New C1.C1Preview.RenderTable
            Dim RTSum As New C1.C1Preview.RenderTable

            RT = ReportTitle(Doc, RM.GetString("Additives Report"), curX, curY) 'Does not include a data source
            RTSum = Summary(Doc, C, curX, curY)
            .Body.Children.Add(RT)
            .Body.Children.Add(New C1.C1Preview.RenderEmpty(New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Cm)))
            .Body.Children.Add(RTSum)

            Dim AdditivesReportTable As New C1.C1Preview.RenderTable
            ' Unlike the fatty acids report, the table here starts at 1.5 cm and curY is advanced
            ' by 0.5 cm first; both changes reach the caller through ByRef.
            curX = 1.5
            curY += 0.5
            ' The table contents come entirely from AdditivesTable; this sub only positions the
            ' result and adds it to the body.
            AdditivesReportTable = AdditivesTable(Doc, C, False, True)
            AdditivesReportTable.X = New C1.C1Preview.Unit(curX, C1.C1Preview.UnitTypeEnum.Cm)
            AdditivesReportTable.Y = New C1.C1Preview.Unit(curY, C1.C1Preview.UnitTypeEnum.Cm)
            .Body.Children.Add(AdditivesReportTable)

            ' The signature block is appended only when the Signature_Additives user setting is
            ' True, using the same Signature_Block arguments as the fatty acids report.
            If My.Settings.Signature_Additives = True Then
                Dim SignatureTable As New C1.C1Preview.RenderTable
                SignatureTable = Signature_Block(Doc, 1, 23)
                .Body.Children.Add(SignatureTable)
            End If
        End With 'Doc
    End Sub

End Module

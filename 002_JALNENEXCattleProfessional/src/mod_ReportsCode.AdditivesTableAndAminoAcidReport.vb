' Builds the additives and amino acid parts of a cattle diet report with the C1 print preview
' library. AdditivesTable reads each additive's total and diet concentration from the animal's GIT
' object and returns a three-column, fixed-size RenderTable that the caller must place and add to
' the document itself. AminoAcidReport instead writes straight into Doc's body: a title, a
' summary, the AATable result, a footnote, a LYS:MET ratio line and an optional signature. It also
' moves the caller's curX/curY cursor by reference so later content can continue below.
Imports JALNENEX.Cattle_Class_Library
Imports C1.C1Preview

Partial Public Module mod_ReportsCode

    ''' <summary>
    ''' Returns a new table and never touches Doc. SmallVersion shortens the headers and narrows the
    ''' table. FullList adds rows 15 to 27 after the fourteen additive rows that are always present.
    ''' Row 0 is the header row.
    ''' </summary>
    Public Function AdditivesTable(ByRef Doc As C1PrintDocument, ByVal C As clsCattle, Optional ByVal SmallVersion As Boolean = False, Optional ByVal FullList As Boolean = True) As RenderTable
        Dim Result As New RenderTable

        With Result
            'Set base font
            If Not SmallVersion Then
                .Style.Font = New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular)
            Else
                .Style.Font = New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular)
            End If

            ' The short headers are used in the small version because its value columns are only
            ' 1.5 inches wide.
            If Not SmallVersion Then
                .Cells(0, 0).Text = RM.GetString("Additive")
                .Cells(0, 1).Text = RM.GetString("Total Dietary Amount")
                .Cells(0, 2).Text = RM.GetString("Diet Concentration")
                .Cells(0, 2).SpanCols = 1
            Else
                .Cells(0, 0).Text = RM.GetString("Additive")
                .Cells(0, 1).Text = RM.GetString("Total")
                .Cells(0, 2).Text = RM.GetString("Diet Conc.")
                .Cells(0, 2).SpanCols = 1
            End If

            'Center text Additive
            .Cells(0, 0).Style.TextAlignHorz = AlignHorzEnum.Center
            .Cells(0, 1).Style.TextAlignHorz = AlignHorzEnum.Center
            .Cells(0, 2).Style.TextAlignHorz = AlignHorzEnum.Center

            'add fields for additives
            .Cells(1, 0).Text = RM.GetString("Monensin")
            ' Row indices tie the three columns together. Row n in column 0 names the additive
            ' whose figures are written at row n in columns 1 and 2, so adding or moving an
            ' additive means changing all three blocks together.
            .Cells(2, 0).Text = RM.GetString("Lasalocid")
            .Cells(3, 0).Text = RM.GetString("Decoquinate")
            .Cells(4, 0).Text = RM.GetString("Yeast")
            .Cells(5, 0).Text = RM.GetString("Beta Agonist")
            .Cells(6, 0).Text = RM.GetString("Virginiamycin")
            .Cells(7, 0).Text = RM.GetString("Aureomycin")
            .Cells(8, 0).Text = RM.GetString("Chlortetracycline")
            .Cells(9, 0).Text = RM.GetString("Oxytetracycline")
            .Cells(10, 0).Text = RM.GetString("Salinomycin")
            .Cells(11, 0).Text = RM.GetString("Zinc Bacitracin")
            .Cells(12, 0).Text = RM.GetString("Enzymes")
            .Cells(13, 0).Text = RM.GetString("Toxin Binders")
            .Cells(14, 0).Text = RM.GetString("Flavor")
            ' The table only has as many rows as cells have been written. Without FullList it ends
            ' at row 14, and the height loop further down then counts 15 rows instead of 28.
            If FullList Then
                .Cells(15, 0).Text = RM.GetString("Amprolium")
                .Cells(16, 0).Text = RM.GetString("Bambermycin")
                .Cells(17, 0).Text = RM.GetString("Fenbendazole")
                .Cells(18, 0).Text = RM.GetString("MGA")
                .Cells(19, 0).Text = RM.GetString("Neomycin Base")
                .Cells(20, 0).Text = RM.GetString("Rabon")
                .Cells(21, 0).Text = RM.GetString("Rumatel")
                .Cells(22, 0).Text = RM.GetString("Tylosin")
                .Cells(23, 0).Text = RM.GetString("Tilmicosin")
                .Cells(24, 0).Text = RM.GetString("EDDI")
                .Cells(25, 0).Text = RM.GetString("Altosid")
                .Cells(26, 0).Text = RM.GetString("Clarifly")
                .Cells(27, 0).Text = RM.GetString("Zilpaterol")
            End If

            ' Totals use the "0.00" format followed by a space and a unit, so 3.1 becomes "3.10
            ' mg". Units differ by additive: Yeast is in 10^6 cfu, Enzymes in act, Flavor in kg,
            ' and EDDI and Zilpaterol in g.
            .Cells(1, 1).Text = Format(C.GIT.Monensin_Total, "0.00") & " " & RM.GetString("mg")
            .Cells(2, 1).Text = Format(C.GIT.Lasalocid_Total, "0.00") & " " & RM.GetString("mg")
            .Cells(3, 1).Text = Format(C.GIT.Decoquinate_Total, "0.00") & " " & RM.GetString("mg")
            .Cells(4, 1).Text = Format(C.GIT.Yeast_Total, "0.00") & " " & RM.GetString("10^6 cfu")
            .Cells(5, 1).Text = Format(C.GIT.Beta_Agonist_Total, "0.00") & " " & RM.GetString("mg")
            .Cells(6, 1).Text = Format(C.GIT.Virginiamycin_Total, "0.00") & " " & RM.GetString("mg")
            .Cells(7, 1).Text = Format(C.GIT.Aureomycin_Total, "0.00") & " " & RM.GetString("mg")
            .Cells(8, 1).Text = Format(C.GIT.Chlortetracycline_Total, "0.00") & " " & RM.GetString("mg")
            .Cells(9, 1).Text = Format(C.GIT.Oxytetracycline_Total, "0.00") & " " & RM.GetString("mg")
            .Cells(10, 1).Text = Format(C.GIT.Salinomycin_Total, "0.00") & " " & RM.GetString("mg")
            .Cells(11, 1).Text = Format(C.GIT.Zinc_Bacitracin_Total, "0.00") & " " & RM.GetString("mg")
            .Cells(12, 1).Text = Format(C.GIT.Enzymes_Total, "0.00") & " " & RM.GetString("act")
            .Cells(13, 1).Text = Format(C.GIT.Toxin_Binders_Total, "0.00") & " " & RM.GetString("mg")
            .Cells(14, 1).Text = Format(C.GIT.Flavor_Total, "0.00") & " " & RM.GetString("kg")
            If FullList Then
                .Cells(15, 1).Text = Format(C.GIT.Amprolium_Total, "0.00") & " " & RM.GetString("mg")
                .Cells(16, 1).Text = Format(C.GIT.Bambermycin_Total, "0.00") & " " & RM.GetString("mg")
                .Cells(17, 1).Text = Format(C.GIT.Fenbendazole_Total, "0.00") & " " & RM.GetString("mg")
                .Cells(18, 1).Text = Format(C.GIT.MGA_Total, "0.00") & " " & RM.GetString("mg")
                .Cells(19, 1).Text = Format(C.GIT.Neomycin_Base_Total, "0.00") & " " & RM.GetString("mg")
                .Cells(20, 1).Text = Format(C.GIT.Rabon_Total, "0.00") & " " & RM.GetString("mg")
                .Cells(21, 1).Text = Format(C.GIT.Rumatel_Total, "0.00") & " " & RM.GetString("mg")
                .Cells(22, 1).Text = Format(C.GIT.Tylosin_Total, "0.00") & " " & RM.GetString("mg")
                .Cells(23, 1).Text = Format(C.GIT.Tilmicosin_Total, "0.00") & " " & RM.GetString("mg")
                .Cells(24, 1).Text = Format(C.GIT.EDDI_Total, "0.00") & " " & RM.GetString("g")
                .Cells(25, 1).Text = Format(C.GIT.Altosid_Total, "0.00") & " " & RM.GetString("mg")
                .Cells(26, 1).Text = Format(C.GIT.Clarifly_Total, "0.00") & " " & RM.GetString("mg")
                .Cells(27, 1).Text = Format(C.GIT.Zilpaterol_Total, "0.00") & " " & RM.GetString("g")
            End If

            ' Concentrations follow the same row order and format. Most are in ppm, but Yeast is
            ' per kg, Enzymes is act/kg, Flavor is %DM, and EDDI and Zilpaterol are g/kg.
            .Cells(1, 2).Text = Format(C.GIT.Monensin_DietConc, "0.00") & " " & RM.GetString("ppm")
            .Cells(2, 2).Text = Format(C.GIT.Lasalocid_DietConc, "0.00") & " " & RM.GetString("ppm")
            .Cells(3, 2).Text = Format(C.GIT.Decoquinate_DietConc, "0.00") & " " & RM.GetString("ppm")
            .Cells(4, 2).Text = Format(C.GIT.Yeast_DietConc, "0.00") & " " & RM.GetString("10^6 cfu/kg")
            .Cells(5, 2).Text = Format(C.GIT.Beta_Agonist_DietConc, "0.00") & " " & RM.GetString("ppm")
            .Cells(6, 2).Text = Format(C.GIT.Virginiamycin_DietConc, "0.00") & " " & RM.GetString("ppm")
            .Cells(7, 2).Text = Format(C.GIT.Aureomycin_DietConc, "0.00") & " " & RM.GetString("ppm")
            .Cells(8, 2).Text = Format(C.GIT.Chlortetracycline_DietConc, "0.00") & " " & RM.GetString("ppm")
            .Cells(9, 2).Text = Format(C.GIT.Oxytetracycline_DietConc, "0.00") & " " & RM.GetString("ppm")
            .Cells(10, 2).Text = Format(C.GIT.Salinomycin_DietConc, "0.00") & " " & RM.GetString("ppm")
            .Cells(11, 2).Text = Format(C.GIT.Zinc_Bacitracin_DietConc, "0.00") & " " & RM.GetString("ppm")
            .Cells(12, 2).Text = Format(C.GIT.Enzymes_DietConc, "0.00") & " " & RM.GetString("act/kg")
            .Cells(13, 2).Text = Format(C.GIT.Toxin_Binders_DietConc, "0.00") & " " & RM.GetString("ppm")
            .Cells(14, 2).Text = Format(C.GIT.Flavor_DietConc, "0.00") & " " & RM.GetString("%DM")
            If FullList Then
                .Cells(15, 2).Text = Format(C.GIT.Amprolium_DietConc, "0.00") & " " & RM.GetString("ppm")
                .Cells(16, 2).Text = Format(C.GIT.Bambermycin_DietConc, "0.00") & " " & RM.GetString("ppm")
                .Cells(17, 2).Text = Format(C.GIT.Fenbendazole_DietConc, "0.00") & " " & RM.GetString("ppm")
                .Cells(18, 2).Text = Format(C.GIT.MGA_DietConc, "0.00") & " " & RM.GetString("ppm")
                .Cells(19, 2).Text = Format(C.GIT.Neomycin_Base_DietConc, "0.00") & " " & RM.GetString("ppm")
                .Cells(20, 2).Text = Format(C.GIT.Rabon_DietConc, "0.00") & " " & RM.GetString("ppm")
                .Cells(21, 2).Text = Format(C.GIT.Rumatel_DietConc, "0.00") & " " & RM.GetString("ppm")
                .Cells(22, 2).Text = Format(C.GIT.Tylosin_DietConc, "0.00") & " " & RM.GetString("ppm")
                .Cells(23, 2).Text = Format(C.GIT.Tilmicosin_DietConc, "0.00") & " " & RM.GetString("ppm")
                .Cells(24, 2).Text = Format(C.GIT.EDDI_DietConc, "0.00") & " " & RM.GetString("g/kg")
                .Cells(25, 2).Text = Format(C.GIT.Altosid_DietConc, "0.00") & " " & RM.GetString("ppm")
                .Cells(26, 2).Text = Format(C.GIT.Clarifly_DietConc, "0.00") & " " & RM.GetString("ppm")
                .Cells(27, 2).Text = Format(C.GIT.Zilpaterol_DietConc, "0.00") & " " & RM.GetString("g/kg")
            End If

            'Set Column Width
            If Not SmallVersion Then
                ' Column widths add up to the overall width set below. The full version is 3 × 4 =
                ' 12 inches and the small version is 2.5 + 1.5 + 1.5 = 5.5 inches. Changing one
                ' without the other leaves the table and its columns out of step.
                .Cols(0).Width = New Unit(4, UnitTypeEnum.Inch)
                .Cols(1).Width = New Unit(4, UnitTypeEnum.Inch)
                .Cols(2).Width = New Unit(4, UnitTypeEnum.Inch)
            Else
                .Cols(0).Width = New Unit(2.5, UnitTypeEnum.Inch)
                .Cols(1).Width = New Unit(1.5, UnitTypeEnum.Inch)
                .Cols(2).Width = New Unit(1.5, UnitTypeEnum.Inch)
            End If

            'align text
            .Cols(0).Style.TextAlignHorz = AlignHorzEnum.Left
            ' The number columns are right-aligned so the two-decimal values line up. The 0.1-inch
            ' padding keeps text off the grid lines on the side it is aligned to.
            .Cols(1).Style.TextAlignHorz = AlignHorzEnum.Right
            .Cols(2).Style.TextAlignHorz = AlignHorzEnum.Right

            'indent text
            .Cols(0).CellStyle.Padding.Left = New Unit(0.1, UnitTypeEnum.Inch)
            .Cols(1).CellStyle.Padding.Right = New Unit(0.1, UnitTypeEnum.Inch)
            .Cols(2).CellStyle.Padding.Right = New Unit(0.1, UnitTypeEnum.Inch)

            'Set row height
            Dim TotalHeight As Single = 0
            ' Every row, header included, gets 0.5 inch, and TotalHeight adds the same amount each
            ' time. A full list of 28 rows gives 14 inches, and the short list of 15 rows gives
            ' 7.5 inches.
            For i = 0 To .Rows.Count - 1
                .Rows(i).Height = New Unit(0.5, UnitTypeEnum.Inch)
                .Rows(i).Style.TextAlignVert = AlignVertEnum.Center
                TotalHeight += 0.5
            Next

            'Set overall table widths
            If Not SmallVersion Then
                .Width = New Unit(12, UnitTypeEnum.Inch)
            Else
                .Width = New Unit(5.5, UnitTypeEnum.Inch)
            End If
            ' An explicit height lets a caller read Height.Value to move a vertical cursor past
            ' the table, the same way AminoAcidReport does with its amino acid table.
            .Height = New Unit(TotalHeight, UnitTypeEnum.Inch)

            ' Black grid lines are drawn on every cell border of the table.
            .Style.GridLines.All = New LineDef(Color.Black)
        End With

        Return Result

    End Function

    ''' <summary>
    ''' curX and curY are passed by reference. After the call, curX is 1.295 and curY has moved past
    ''' the amino acid table and the footnote, pointing at the top of the ratio line.
    ''' </summary>
    Public Sub AminoAcidReport(ByRef Doc As C1PrintDocument, ByVal C As clsCattle, ByRef curX As Single, ByRef curY As Single)
        With Doc
            Dim Title As New RenderTable
            Dim SummaryTable As New RenderTable
            ' The title and summary go into the body flow in call order, with a 0.5-inch empty
            ' block between them. Only the later items get an explicit X and Y from the cursor.
            Title = ReportTitle(Doc, RM.GetString("Amino Acid Report"), curX, curY)
            SummaryTable = Summary(Doc, C, curX, curY)
            .Body.Children.Add(Title)
            .Body.Children.Add(New RenderEmpty(New Unit(0.5, UnitTypeEnum.Inch)))
            .Body.Children.Add(SummaryTable)

            Dim minStart As New RenderTable
            ' The horizontal position is fixed here whatever value was passed in, so the caller's
            ' curX is overwritten.
            curX = 1.295
            minStart = AATable(Doc, C)
            minStart.X = New Unit(curX, UnitTypeEnum.Inch)
            minStart.Y = New Unit(curY, UnitTypeEnum.Inch)
            ' The cursor moves by the table's own height plus a 0.5-inch gap. For example,
            ' starting at curY 3 with a 7.5-inch table gives 11. This depends on AATable giving
            ' its table an explicit height.
            curY = curY + minStart.Height.Value + 0.5
            .Body.Children.Add(minStart)

            Dim Footnote As New RenderText
            Footnote.Text = "* " & RM.GetString("These values are included in the calculations.")
            Footnote.Style.Font = New Font(My.Settings.ProgramFont.Name, 12)
            Footnote.X = New Unit(curX, UnitTypeEnum.Inch)
            Footnote.Y = New Unit(curY, UnitTypeEnum.Inch)
            ' Leaves 2 inches between the top of the footnote and the ratio line placed below it.
            curY = curY + 2
            .Body.Children.Add(Footnote)

            Dim LYS_MET As String = RM.GetString("LYS:MET") & " :  "
            ' The ratio is AA_to_MP(1) divided by AA_to_MP(0), for example 6.6 / 2.2 shown as
            ' "3.00". A zero or negative element 0 gives N/A instead, which also avoids dividing
            ' by zero.
            If C.GIT.AA_to_MP(0) > 0 Then
                LYS_MET = LYS_MET & Format(C.GIT.AA_to_MP(1) / C.GIT.AA_to_MP(0), "0.00")
            Else
                LYS_MET = LYS_MET & RM.GetString("N/A")
            End If

            Dim LYS_MET_Text As New RenderText
            LYS_MET_Text.Text = LYS_MET
            LYS_MET_Text.Style.Font = New Font(My.Settings.ProgramFont.Name, 12)
            LYS_MET_Text.X = New Unit(curX, UnitTypeEnum.Inch)
            LYS_MET_Text.Y = New Unit(curY, UnitTypeEnum.Inch)
            ' curY is not moved past this line, so anything the caller places at the returned curY
            ' will sit on the ratio text.
            .Body.Children.Add(LYS_MET_Text)

            ' The signature block is only added when the Signature_AminoAcids setting is on. It
            ' comes after the ratio line in body order, and its placement comes from
            ' Signature_Block.
            If My.Settings.Signature_AminoAcids Then
                Dim sig As New RenderTable
                sig = Signature_Block(Doc, 1, 23)
                .Body.Children.Add(sig)
            End If
        End With
    End Sub

End Module

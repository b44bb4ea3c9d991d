' Builds two parts of a C1 print report for one cattle record. The first is a bordered
' three-column table of mycotoxin totals and dietary concentrations, read from the GIT object of a
' clsCattle. The second is a ration report that appends a series of render objects to the body of
' a C1PrintDocument. MycotoxinsTable returns its table for the caller to place, while
' Ration_Report adds its sections itself, in page order, taking them from other builders in
' mod_ReportsCode and separating them with fixed-height empty blocks. All visible text, including
' unit suffixes, passes through RM.GetString.
Imports C1.C1Preview
Imports JALNENEX.Cattle_Class_Library
Partial Module mod_ReportsCode


#Region "GIT Report"
    ''' <summary>
    ''' Row 0 holds the headers and rows 1 to 18 each name one toxin. Column 1 takes the total and
    ''' column 2 the dietary concentration, each formatted to two decimals and followed by a unit,
    ''' so a total of 1.5 prints as "1.50 mg".
    ''' </summary>
    Public Function MycotoxinsTable(ByRef Doc As C1PrintDocument, C As clsCattle) As RenderTable
        Dim RT As New RenderTable

        With RT
            .Style.Font = New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular)
            ' Each header cell is centered individually here, while the column-wide alignments set
            ' further down cover the value rows.
            .Cells(0, 0).Text = RM.GetString("Mycotoxin")
            .Cells(0, 1).Text = RM.GetString("Total Dietary Amount")
            .Cells(0, 2).Text = RM.GetString("Dietary Concentration")
            .Cells(0, 0).Style.TextAlignHorz = AlignHorzEnum.Center
            .Cells(0, 1).Style.TextAlignHorz = AlignHorzEnum.Center
            .Cells(0, 2).Style.TextAlignHorz = AlignHorzEnum.Center
            .Cells(1, 0).Text = RM.GetString("Aflatoxin B1")
            .Cells(2, 0).Text = RM.GetString("Aflatoxin B2")
            .Cells(3, 0).Text = RM.GetString("Aflatoxin G1")
            .Cells(4, 0).Text = RM.GetString("Aflatoxin G2")
            .Cells(5, 0).Text = RM.GetString("Vomitoxin")
            .Cells(6, 0).Text = RM.GetString("DON 3-Acetyl")
            .Cells(7, 0).Text = RM.GetString("DON 15-Acetyl")
            .Cells(8, 0).Text = RM.GetString("Zearalenone")
            .Cells(9, 0).Text = RM.GetString("Ochratoxin")
            .Cells(10, 0).Text = RM.GetString("T2")
            .Cells(11, 0).Text = RM.GetString("Fumonisin B1")
            .Cells(12, 0).Text = RM.GetString("Fumonisin B2")
            .Cells(13, 0).Text = RM.GetString("Fumonisin B3")
            ' Mold and Citrinin add the "(CFU)" resource to their names, matching the CFU units
            ' used in their value cells rather than mg.
            .Cells(14, 0).Text = RM.GetString("Mold") & " " & RM.GetString("(CFU)")
            .Cells(15, 0).Text = RM.GetString("Ergot")
            .Cells(16, 0).Text = RM.GetString("Slaframine")
            .Cells(17, 0).Text = RM.GetString("Patulin")
            .Cells(18, 0).Text = RM.GetString("Citrinin") & " " & RM.GetString("(CFU)")
            ' Labels are written whether or not C is given, so a Nothing C still yields all 19
            ' rows with names and leaves the value cells empty instead of failing.
            If IsNothing(C) = False Then
                ' Totals carry the "mg" suffix, except rows 14 (Mold) and 18 (Citrinin), which use
                ' "CFU".
                .Cells(1, 1).Text = Format(C.GIT.Aflatoxin_B1_Total, "0.00") & " " & RM.GetString("mg")
                .Cells(2, 1).Text = Format(C.GIT.Aflatoxin_B2_Total, "0.00") & " " & RM.GetString("mg")
                .Cells(3, 1).Text = Format(C.GIT.Aflatoxin_G1_Total, "0.00") & " " & RM.GetString("mg")
                .Cells(4, 1).Text = Format(C.GIT.Aflatoxin_G2_Total, "0.00") & " " & RM.GetString("mg")
                .Cells(5, 1).Text = Format(C.GIT.Vomitoxin_Total, "0.00") & " " & RM.GetString("mg")
                .Cells(6, 1).Text = Format(C.GIT.DON_3_Acetyl_Total, "0.00") & " " & RM.GetString("mg")
                .Cells(7, 1).Text = Format(C.GIT.DON_15_Acetyl_Total, "0.00") & " " & RM.GetString("mg")
                .Cells(8, 1).Text = Format(C.GIT.Zearalenone_Total, "0.00") & " " & RM.GetString("mg")
                .Cells(9, 1).Text = Format(C.GIT.Ochratoxin_Total, "0.00") & " " & RM.GetString("mg")
                .Cells(10, 1).Text = Format(C.GIT.T2_Total, "0.00") & " " & RM.GetString("mg")
                .Cells(11, 1).Text = Format(C.GIT.Fumonisin_B1_Total, "0.00") & " " & RM.GetString("mg")
                .Cells(12, 1).Text = Format(C.GIT.Fumonisin_B2_Total, "0.00") & " " & RM.GetString("mg")
                .Cells(13, 1).Text = Format(C.GIT.Fumonisin_B3_Total, "0.00") & " " & RM.GetString("mg")
                .Cells(14, 1).Text = Format(C.GIT.Mold_Total, "0.00") & " " & RM.GetString("CFU")
                .Cells(15, 1).Text = Format(C.GIT.Ergot_Total, "0.00") & " " & RM.GetString("mg")
                .Cells(16, 1).Text = Format(C.GIT.Slaframine_Total, "0.00") & " " & RM.GetString("mg")
                .Cells(17, 1).Text = Format(C.GIT.Patulin_Total, "0.00") & " " & RM.GetString("mg")
                .Cells(18, 1).Text = Format(C.GIT.Citrinin_Total, "0.00") & " " & RM.GetString("CFU")
                ' Concentration units vary by row: ppb for rows 1 to 5, "mg/kg" for rows 6 to 17
                ' except 14, and the "^^CFU/kg" resource key for rows 14 and 18. Changing a row
                ' means keeping its label, total and concentration units in line.
                .Cells(1, 2).Text = Format(C.GIT.Aflatoxin_B1_DietConc, "0.00") & " " & RM.GetString("ppb")
                .Cells(2, 2).Text = Format(C.GIT.Aflatoxin_B2_DietConc, "0.00") & " " & RM.GetString("ppb")
                .Cells(3, 2).Text = Format(C.GIT.Aflatoxin_G1_DietConc, "0.00") & " " & RM.GetString("ppb")
                .Cells(4, 2).Text = Format(C.GIT.Aflatoxin_G2_DietConc, "0.00") & " " & RM.GetString("ppb")
                .Cells(5, 2).Text = Format(C.GIT.Vomitoxin_DietConc, "0.00") & " " & RM.GetString("ppb")
                .Cells(6, 2).Text = Format(C.GIT.DON_3_Acetyl_DietConc, "0.00") & " " & RM.GetString("mg/kg")
                .Cells(7, 2).Text = Format(C.GIT.DON_15_Acetyl_DietConc, "0.00") & " " & RM.GetString("mg/kg")
                .Cells(8, 2).Text = Format(C.GIT.Zearalenone_DietConc, "0.00") & " " & RM.GetString("mg/kg")
                .Cells(9, 2).Text = Format(C.GIT.Ochratoxin_DietConc, "0.00") & " " & RM.GetString("mg/kg")
                .Cells(10, 2).Text = Format(C.GIT.T2_DietConc, "0.00") & " " & RM.GetString("mg/kg")
                .Cells(11, 2).Text = Format(C.GIT.Fumonisin_B1_DietConc, "0.00") & " " & RM.GetString("mg/kg")
                .Cells(12, 2).Text = Format(C.GIT.Fumonisin_B2_DietConc, "0.00") & " " & RM.GetString("mg/kg")
                .Cells(13, 2).Text = Format(C.GIT.Fumonisin_B3_DietConc, "0.00") & " " & RM.GetString("mg/kg")
                .Cells(14, 2).Text = Format(C.GIT.Mold_DietConc, "0.00") & " " & RM.GetString("^^CFU/kg")
                .Cells(15, 2).Text = Format(C.GIT.Ergot_DietConc, "0.00") & " " & RM.GetString("mg/kg")
                .Cells(16, 2).Text = Format(C.GIT.Slaframine_DietConc, "0.00") & " " & RM.GetString("mg/kg")
                .Cells(17, 2).Text = Format(C.GIT.Patulin_DietConc, "0.00") & " " & RM.GetString("mg/kg")
                .Cells(18, 2).Text = Format(C.GIT.Citrinin_DietConc, "0.00") & " " & RM.GetString("^^CFU/kg")
            End If
            ' The three 5 cm columns add up to the 15 cm table width set below.
            .Cols(0).Width = New Unit(5, UnitTypeEnum.Cm)
            .Cols(1).Width = New Unit(5, UnitTypeEnum.Cm)
            .Cols(2).Width = New Unit(5, UnitTypeEnum.Cm)
            .Cols(0).Style.TextAlignHorz = AlignHorzEnum.Left
            .Cols(1).Style.TextAlignHorz = AlignHorzEnum.Right
            .Cols(2).Style.TextAlignHorz = AlignHorzEnum.Right
            .Cols(0).CellStyle.Padding.Left = New Unit(0.1, UnitTypeEnum.Cm)
            .Cols(1).CellStyle.Padding.Right = New Unit(0.1, UnitTypeEnum.Cm)
            .Cols(2).CellStyle.Padding.Right = New Unit(0.1, UnitTypeEnum.Cm)
            ' Each row is fixed at 0.5 cm and TotalHeight grows by the same amount per row, so the
            ' declared height matches the rows. With the 19 label rows always present, it comes to
            ' 9.5 cm.
            Dim TotalHeight As Single = 0
            For i = 0 To .Rows.Count - 1
                .Rows(i).Height = New Unit(0.5, UnitTypeEnum.Cm)
                .Rows(i).Style.TextAlignVert = AlignVertEnum.Center
                TotalHeight += 0.5
            Next
            .Width = New Unit(15, UnitTypeEnum.Cm)
            .Height = New Unit(TotalHeight, UnitTypeEnum.Cm)
            ' Black grid lines frame every cell, header included.
            .Style.GridLines.All = New LineDef(Color.Black)
        End With
        Return RT
    End Function
#End Region
#Region "Ration Report"
    ''' <summary>
    ''' Sections are added to Doc.Body in a fixed order: title, 0.5 cm gap, summary, 0.5 cm gap,
    ''' optional ingredient detail with a 1 cm gap, the nutrient amounts table with a 1 cm gap, the
    ''' nutrient analysis table, and finally any recipe notes.
    ''' </summary>
    Public Sub Ration_Report(ByVal Doc As C1PrintDocument, ByVal C As clsCattle, ByRef curX As Single, ByRef curY As Single)

        With Doc
            Dim Report_Title_Table As New RenderTable
            Dim Summary_Table As New RenderTable
            ' The title joins the localized "Ration Report" text with C.Name and, when a recipe
            ' exists, its name. For a cattle named "Steer 12" on recipe "Finisher" it reads
            ' "Ration Report:  Steer 12 - Finisher"; with no recipe it stops after the name.
            Report_Title_Table = mod_ReportsCode.Report_Title_Table(Doc, RM.GetString("Ration Report") & ":  " & C.Name & If(IsNothing(C.Ration.Recipe), "", " - " & C.Ration.Recipe.Name))
            Summary_Table = mod_ReportsCode.Summary_Table(Doc, C)

            .Body.Children.Add(Report_Title_Table)
            .Body.Children.Add(New RenderEmpty(New Unit(0.5, UnitTypeEnum.Cm)))
            .Body.Children.Add(Summary_Table)
            .Body.Children.Add(New RenderEmpty(New Unit(0.5, UnitTypeEnum.Cm)))

            Dim RR_Ingredient_Detail_Table As New RenderTable
            RR_Ingredient_Detail_Table = mod_ReportsCode.RR_Ingredient_Detail_Table(Doc, C)

            ' The ingredient table and its trailing 1 cm gap are added only when the builder
            ' returns an object, so a Nothing result leaves no empty space.
            If RR_Ingredient_Detail_Table IsNot Nothing Then
                .Body.Children.Add(RR_Ingredient_Detail_Table)
                .Body.Children.Add(New RenderEmpty(New Unit(1, UnitTypeEnum.Cm)))
            End If

            ' The same three lists serve both nutrient sections. Each table builder receives
            ' whatever the preceding Get call leaves in them, so the amounts step must come before
            ' its table, and the analyses step before its own.
            Dim Nutrients As List(Of String)
            Dim Units As List(Of String)
            Dim Values As List(Of Single)

            ' VB reads this as (CompanyID = "Syvetia") = False, so the amounts table is left out
            ' only for that one ID.
            If CompanyID = "Syvetia" = False Then

                mod_ReportsCode.RR_Report_Get_Nutrient_Amounts(C, Nutrients, Units, Values)
                Dim nutrient_Amounts_Table As New RenderTable
                nutrient_Amounts_Table = mod_ReportsCode.RR_Nutrient_Amounts_Table(Doc, C, Nutrients, Units, Values)

                .Body.Children.Add(nutrient_Amounts_Table)
                .Body.Children.Add(New RenderEmpty(New Unit(1, UnitTypeEnum.Cm)))

            End If

            ' The analysis table is added in every case, with no gap after it, so the notes block
            ' below brings its own spacing.
            mod_ReportsCode.RR_Report_Get_Nutrient_Analyses(C, Nutrients, Units, Values)
            Dim nutrient_Analysis_Table As New RenderTable
            nutrient_Analysis_Table = RR_Nutrient_Analysis_Table(Doc, C, Nutrients, Units, Values)
            .Body.Children.Add(nutrient_Analysis_Table)

            ' Notes appear only when C and its recipe both exist.
            If IsNothing(C) = False Then
                If IsNothing(C.Ration.Recipe) = False Then
                    Dim Note As String = Trim(C.Ration.Recipe.Notes)
                    ' Trim makes notes made only of whitespace count as empty, so they produce no
                    ' block.
                    If Note <> "" Then
                        Dim NoteText As New RenderText(Note, New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular))
                        NoteText.Style.FlowAlign = FlowAlignEnum.Near
                        NoteText.Style.TextAlignHorz = AlignHorzEnum.Left
                        ' The 1 cm empty block separates the note text from the analysis table
                        ' above it.
                        Dim Note_Heading As New RenderEmpty(New Unit(1, UnitTypeEnum.Cm))
                        .Body.Children.Add(Note_Heading)
                        .Body.Children.Add(NoteText)
                    End If
                End If
            End If

        End With

    End Sub
#End Region

End Module

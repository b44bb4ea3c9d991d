' Builds a print-preview table of feces, urine and manure amounts, with their N, P and K content,
' for each cattle group, each location and the whole farm. Two header rows come first. Each
' location with cattle then gets a block of rows from the farm database lookups: a title, its
' groups and a total. The farm rows are read only after Farm.Evaluate runs over every collected
' location. Every value goes through DisplayWeight or DisplayTon before formatting, and fixed
' column widths and row heights set the table's size.
#Region " Imports "

Imports JALNENEX.Cattle_Class_Library
Imports C1.C1Preview

#End Region

Partial Module mod_ReportsCode

#Region " Excel Report Tables "

    ''' <summary>
    ''' Returns a new RenderTable filled from the global Farm and the My.Settings values, and it
    ''' does not add that table to Doc. Row 0 holds the top-level headings and row 1 holds the N/P/K
    ''' subheadings.
    ''' </summary>
    Function ExcretionTable_NEW(ByRef Doc As C1.C1Preview.C1PrintDocument) As RenderTable
        Dim Table As New RenderTable
        With Table

            ' The table uses the user's program font family at a fixed 8 point size, so the 13
            ' columns fit their narrow widths.
            .Style.Font = New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular)

            ' The same unit suffix is added to all three nutrient headings, so the units shown
            ' there follow the Metric setting.
            Dim unit As String
            If My.Settings.Metric Then
                unit = RM.GetString("(total kg)")
            Else
                unit = RM.GetString("(total lbs)")
            End If

            ' Columns 0 to 3 hold single headings, and columns 4–6, 7–9 and 10–12 hold the fecal,
            ' urine and manure N/P/K triples. Each triple sits under a heading that spans three
            ' columns.
            .Cells(0, 0).Text = RM.GetString("Barn/Lot & Group") & vbNewLine & RM.GetString("(# in group)")
            .Cells(0, 1).Text = RM.GetString("Feces")
            .Cells(0, 2).Text = RM.GetString("Urine")
            .Cells(0, 3).Text = RM.GetString("Manure")
            .Cells(0, 4).Text = RM.GetString("Fecal") & " " & unit : .Cells(0, 4).SpanCols = 3
            .Cells(1, 4).Text = RM.GetString("N")
            .Cells(1, 5).Text = RM.GetString("P")
            .Cells(1, 6).Text = RM.GetString("K")
            .Cells(0, 7).Text = RM.GetString("Urine") & " " & unit : .Cells(0, 7).SpanCols = 3
            .Cells(1, 7).Text = RM.GetString("N")
            .Cells(1, 8).Text = RM.GetString("P")
            .Cells(1, 9).Text = RM.GetString("K")
            .Cells(0, 10).Text = RM.GetString("Manure") & " " & unit : .Cells(0, 10).SpanCols = 3
            .Cells(1, 10).Text = RM.GetString("N")
            .Cells(1, 11).Text = RM.GetString("P")
            .Cells(1, 12).Text = RM.GetString("K")

            ' Columns 0 to 3 span both header rows, so their headings line up with the two-level
            ' nutrient headings beside them.
            For col As Integer = 0 To 3
                .Cells(0, col).SpanRows = 2
            Next

            ' Locations collects every location, including those without cattle, for the
            ' Farm.Evaluate call below. Because i is increased before each write, the first data
            ' row is 3 and row 2 stays blank.
            Dim Locations As New List(Of clsLocation)
            Dim i As Integer = 2

            ' fill in the barns
            For Each Location_Name As String In Farm.Location_Names

                ' The location is added to the list before the cattle check, so empty locations
                ' still count in the farm evaluation.
                Dim Barn As clsLocation = FarmDB_Get_Location_Object(Location_Name)
                Locations.Add(Barn)

                ' A location without cattle writes nothing, but i still advances at the end of the
                ' loop, which leaves an extra blank row.
                If Barn.CattleNames.Count > 0 Then
                    ' Example: starting at i = 2, a location with two groups puts its title in row
                    ' 3, the groups in rows 4 and 5, and its total in row 6. Row 7 is left blank,
                    ' so the next title goes in row 8.
                    i += 1 : .Cells(i, 0).Text = " " & Location_Name : .Cells(i, 0).Style.TextAlignHorz = AlignHorzEnum.Left
                    For Each Group_Name As String In Barn.CattleNames
                        ' Each group is looked up by the location's name and the group's name, in
                        ' the order given by CattleNames.
                        Dim Group As clsCattle = FarmDB_Get_Cattle(Barn.Name, Group_Name)
                        i += 1
                        .Cells(i, 0).Text = Group.Name & " (" & Group.NumAnimals & ")"

                        ' "#,##0" rounds to whole units and adds thousands separators, so 12345.6
                        ' shows as "12,346".
                        .Cells(i, 1).Text = Format(DisplayWeight(Group.GrpWetFeces), "#,##0")
                        .Cells(i, 2).Text = Format(DisplayWeight(Group.GrpUrine), "#,##0")
                        .Cells(i, 3).Text = Format(DisplayWeight(Group.GrpManure), "#,##0")

                        .Cells(i, 4).Text = Format(DisplayWeight(Group.GrpFecal_N), "#,##0")
                        .Cells(i, 5).Text = Format(DisplayWeight(Group.GrpFecal_P), "#,##0")
                        .Cells(i, 6).Text = Format(DisplayWeight(Group.GrpFecal_K), "#,##0")
                        .Cells(i, 7).Text = Format(DisplayWeight(Group.GrpUrine_N), "#,##0")
                        .Cells(i, 8).Text = Format(DisplayWeight(Group.GrpUrine_P), "#,##0")
                        .Cells(i, 9).Text = Format(DisplayWeight(Group.GrpUrine_K), "#,##0")
                        .Cells(i, 10).Text = Format(DisplayWeight(Group.GrpManure_N), "#,##0")
                        .Cells(i, 11).Text = Format(DisplayWeight(Group.GrpManure_P), "#,##0")
                        .Cells(i, 12).Text = Format(DisplayWeight(Group.GrpManure_K), "#,##0")

                    Next

                    i += 1
                    ' The location total row uses the location object's own aggregate values, not
                    ' sums of the group rows above it.
                    .Cells(i, 0).Text = Location_Name & RM.GetString("Total") & " (" & Barn.NumAnimals & ")"

                    .Cells(i, 1).Text = Format(DisplayWeight(Barn.WetFeces), "#,##0")
                    .Cells(i, 2).Text = Format(DisplayWeight(Barn.Urine), "#,##0")
                    .Cells(i, 3).Text = Format(DisplayWeight(Barn.Manure), "#,##0")

                    .Cells(i, 4).Text = Format(DisplayWeight(Barn.Fecal_N), "#,##0")
                    .Cells(i, 5).Text = Format(DisplayWeight(Barn.Fecal_P), "#,##0")
                    .Cells(i, 6).Text = Format(DisplayWeight(Barn.Fecal_K), "#,##0")
                    .Cells(i, 7).Text = Format(DisplayWeight(Barn.Urine_N), "#,##0")
                    .Cells(i, 8).Text = Format(DisplayWeight(Barn.Urine_P), "#,##0")
                    .Cells(i, 9).Text = Format(DisplayWeight(Barn.Urine_K), "#,##0")
                    .Cells(i, 10).Text = Format(DisplayWeight(Barn.Manure_N), "#,##0")
                    .Cells(i, 11).Text = Format(DisplayWeight(Barn.Manure_P), "#,##0")
                    .Cells(i, 12).Text = Format(DisplayWeight(Barn.Manure_K), "#,##0")

                End If

                ' This increment runs for every location and gives a blank separator row after
                ' each one.
                i += 1
            Next

            ' call evaluate again to put totals into this object
            Farm.Evaluate(Locations)

            ' Farm is re-evaluated with the location list just before this point, so the farm
            ' values read below reflect the same locations listed above.
            i += 1 : .Cells(i, 0).Text = " " & RM.GetString("Farm Totals") : .Cells(i, 0).Style.TextAlignHorz = AlignHorzEnum.Left

            i += 1
            ' The row label states the weight unit that DisplayWeight uses for the figures in this
            ' row.
            If My.Settings.Metric Then
                .Cells(i, 0).Text = RM.GetString("kg per Cycle")
            Else
                .Cells(i, 0).Text = RM.GetString("lbs per Cycle")
            End If

            ' The farm rows keep the column order of the group and location rows: three totals,
            ' then the fecal, urine and manure N/P/K columns.
            .Cells(i, 1).Text = Format(DisplayWeight(Farm.WetFeces), "#,##0")
            .Cells(i, 2).Text = Format(DisplayWeight(Farm.Urine), "#,##0")
            .Cells(i, 3).Text = Format(DisplayWeight(Farm.Manure), "#,##0")

            .Cells(i, 4).Text = Format(DisplayWeight(Farm.Fecal_N), "#,##0")
            .Cells(i, 5).Text = Format(DisplayWeight(Farm.Fecal_P), "#,##0")
            .Cells(i, 6).Text = Format(DisplayWeight(Farm.Fecal_K), "#,##0")
            .Cells(i, 7).Text = Format(DisplayWeight(Farm.Urine_N), "#,##0")
            .Cells(i, 8).Text = Format(DisplayWeight(Farm.Urine_P), "#,##0")
            .Cells(i, 9).Text = Format(DisplayWeight(Farm.Urine_K), "#,##0")
            .Cells(i, 10).Text = Format(DisplayWeight(Farm.Manure_N), "#,##0")
            .Cells(i, 11).Text = Format(DisplayWeight(Farm.Manure_P), "#,##0")
            .Cells(i, 12).Text = Format(DisplayWeight(Farm.Manure_K), "#,##0")

            i += 1
            ' This row shows the per-cycle tonnages through DisplayTon, rounded to whole numbers.
            .Cells(i, 0).Text = RM.GetString("Tons per Cycle")

            .Cells(i, 1).Text = Format(DisplayTon(Farm.WetFeces_TonsPerCycle), "#,##0")
            .Cells(i, 2).Text = Format(DisplayTon(Farm.Urine_TonsPerCycle), "#,##0")
            .Cells(i, 3).Text = Format(DisplayTon(Farm.Manure_TonsPerCycle), "#,##0")

            .Cells(i, 4).Text = Format(DisplayTon(Farm.Fecal_N_TonsPerCycle), "#,##0")
            .Cells(i, 5).Text = Format(DisplayTon(Farm.Fecal_P_TonsPerCycle), "#,##0")
            .Cells(i, 6).Text = Format(DisplayTon(Farm.Fecal_K_TonsPerCycle), "#,##0")
            .Cells(i, 7).Text = Format(DisplayTon(Farm.Urine_N_TonsPerCycle), "#,##0")
            .Cells(i, 8).Text = Format(DisplayTon(Farm.Urine_P_TonsPerCycle), "#,##0")
            .Cells(i, 9).Text = Format(DisplayTon(Farm.Urine_K_TonsPerCycle), "#,##0")
            .Cells(i, 10).Text = Format(DisplayTon(Farm.Manure_N_TonsPerCycle), "#,##0")
            .Cells(i, 11).Text = Format(DisplayTon(Farm.Manure_P_TonsPerCycle), "#,##0")
            .Cells(i, 12).Text = Format(DisplayTon(Farm.Manure_K_TonsPerCycle), "#,##0")

            i += 1
            .Cells(i, 0).Text = RM.GetString("Tons/Animal Unit Per Cycle")

            ' Per-animal-unit values use "0.00", so 0.456 shows as "0.46" rather than rounding to
            ' "0".
            .Cells(i, 1).Text = Format(DisplayTon(Farm.WetFeces_TonsPerAUPerCycle), "0.00")
            .Cells(i, 2).Text = Format(DisplayTon(Farm.Urine_TonsPerAUPerCycle), "0.00")
            .Cells(i, 3).Text = Format(DisplayTon(Farm.Manure_TonsPerAUPerCycle), "0.00")

            .Cells(i, 4).Text = Format(DisplayTon(Farm.Fecal_N_TonsPerAUPerCycle), "0.00")
            .Cells(i, 5).Text = Format(DisplayTon(Farm.Fecal_P_TonsPerAUPerCycle), "0.00")
            .Cells(i, 6).Text = Format(DisplayTon(Farm.Fecal_K_TonsPerAUPerCycle), "0.00")
            .Cells(i, 7).Text = Format(DisplayTon(Farm.Urine_N_TonsPerAUPerCycle), "0.00")
            .Cells(i, 8).Text = Format(DisplayTon(Farm.Urine_P_TonsPerAUPerCycle), "0.00")
            .Cells(i, 9).Text = Format(DisplayTon(Farm.Urine_K_TonsPerAUPerCycle), "0.00")
            .Cells(i, 10).Text = Format(DisplayTon(Farm.Manure_N_TonsPerAUPerCycle), "0.00")
            .Cells(i, 11).Text = Format(DisplayTon(Farm.Manure_P_TonsPerAUPerCycle), "0.00")
            .Cells(i, 12).Text = Format(DisplayTon(Farm.Manure_K_TonsPerAUPerCycle), "0.00")

            ' The widths add up to 3 + 3 × 1.5 + 9 × 1.3 = 19.2 cm, which matches the table width
            ' set below. Changing any of them needs that width changed too.
            For col As Integer = 0 To 12
                Select Case col
                    Case 0 : .Cols(col).Width = New Unit(3, UnitTypeEnum.Cm)
                    Case 1, 2, 3 : .Cols(col).Width = New Unit(1.5, UnitTypeEnum.Cm)
                    Case Else : .Cols(col).Width = New Unit(1.3, UnitTypeEnum.Cm)
                End Select
                .Cols(col).Style.TextAlignHorz = AlignHorzEnum.Center
                .Cols(col).Style.TextAlignVert = AlignVertEnum.Center
            Next

            ' Rows.Count covers every row up to the highest one written, blank rows included. Each
            ' row is 0.5 cm, so 20 rows give a 10 cm table height.
            Dim ht As Single = 0
            For row As Integer = 0 To .Rows.Count - 1
                .Rows(row).Height = New Unit(0.5, UnitTypeEnum.Cm)
                ht += 0.5
            Next

            .Width = New Unit(19.2, UnitTypeEnum.Cm)
            .Height = New Unit(ht, UnitTypeEnum.Cm)
            ' Black grid lines are drawn on all cells, including the blank separator rows.
            .Style.GridLines.All = New LineDef(Color.Black)

        End With
        ' The caller decides where the returned table is placed in the document.
        Return Table
    End Function

#End Region

End Module

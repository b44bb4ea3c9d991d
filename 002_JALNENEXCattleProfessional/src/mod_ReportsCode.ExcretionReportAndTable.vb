' Builds the printed excretion report for the farm. ExcretionReport adds a title, a
' half-centimetre spacer and then a table from ExcretionTable_NEW placed at a fixed left edge.
' ExcretionTable lays out a ten-column grid of feces, urine and manure amounts with their nitrogen
' and phosphorus: it walks every farm location, listing each cattle group the location holds and
' then the location total. After collecting all locations it passes them to Farm.Evaluate and
' appends farm-wide rows per cycle, in tons per cycle and in tons per animal unit per cycle.
Imports JALNENEX.Cattle_Class_Library

Partial Module mod_ReportsCode
    ''' <summary>
    ''' Creates the excretion report
    ''' </summary>
    Public Sub ExcretionReport(ByRef Doc As C1.C1Preview.C1PrintDocument, ByRef curX As Single, ByRef curY As Single)
        With Doc
            Dim RT As New C1.C1Preview.RenderTable
            'TITLE of report
            RT = ReportTitle(Doc, RM.GetString("Excretion Report"), curX, curY, -1)
            .Body.Children.Add(RT)
            'Add space between
            .Body.Children.Add(New C1.C1Preview.RenderEmpty(New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Cm)))
            RT = New C1.C1Preview.RenderTable
            ' Because curX is ByRef, the caller also sees 1.295 after this returns, and the
            ' table's left edge is fixed here rather than taken from the title.
            curX = 1.295
            RT = ExcretionTable_NEW(Doc)
            'Add the location of the top left corner of the table
            RT.X = New C1.C1Preview.Unit(curX, C1.C1Preview.UnitTypeEnum.Cm)
            ' The table is placed at whatever curY holds after it has been passed to ReportTitle.
            RT.Y = New C1.C1Preview.Unit(curY, C1.C1Preview.UnitTypeEnum.Cm)


            .Body.Children.Add(RT)

        End With
    End Sub

    ''' <summary>
    ''' Returns a new ten-column table. Rows 0 and 1 are headers, then come per-location blocks,
    ''' then four farm-total rows, with every cell filled as formatted text.
    ''' </summary>
    Public Function ExcretionTable(ByRef Doc As C1.C1Preview.C1PrintDocument) As C1.C1Preview.RenderTable
        Dim tbl As New C1.C1Preview.RenderTable
        With tbl
            'Set the font for the table
            .Style.Font = New Drawing.Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular)
            Dim U As String
            ' The unit label follows the same Metric setting that chooses the "kg" or "lbs"
            ' farm-total label further down.
            If My.Settings.Metric Then U = RM.GetString("(total kg)") Else U = RM.GetString("(total lbs)")
            .Cells(0, 0).Text = RM.GetString("Barn/Lot & Group") & vbCrLf & RM.GetString("(# in group)")
            .Cells(0, 1).Text = RM.GetString("Feces")
            .Cells(0, 2).Text = RM.GetString("Urine")
            .Cells(0, 3).Text = RM.GetString("Manure")
            .Cells(0, 4).Text = RM.GetString("Fecal N")
            .Cells(0, 5).Text = RM.GetString("Urine N")
            .Cells(0, 6).Text = RM.GetString("Manure N")
            .Cells(0, 7).Text = RM.GetString("Fecal P")
            .Cells(0, 8).Text = RM.GetString("Urine P")
            .Cells(0, 9).Text = RM.GetString("Manure P")

            .Cells(1, 1).Text = U
            .Cells(1, 2).Text = U
            .Cells(1, 3).Text = U
            .Cells(1, 4).Text = U
            ' The N and P unit cells each span three columns (4 to 6 and 7 to 9), so each nutrient
            ' group shares one unit label. Cell (1,0) is covered by the two-row span of the first
            ' header cell.
            .Cells(1, 4).SpanCols = 3
            .Cells(1, 7).Text = U
            .Cells(1, 7).SpanCols = 3

            Dim loc As clsLocation
            Dim CN As clsCattle

            'Span the first header cell into two rows
            .Cells(0, 0).SpanRows = 2

            Dim L As New List(Of clsLocation)
            ' r is incremented before each write, so row 2 stays blank. For example, a location
            ' with two groups takes its heading at row 3, the groups at rows 4 and 5, the total at
            ' 6, and the trailing increment leaves row 7 blank before the next location.
            Dim r As Integer = 2
            For Each locname As String In Farm.Location_Names
                loc = FarmDB_Get_Location_Object(locname)
                L.Add(loc)
                ' A location with no cattle gets no heading or total, but it is still added to L
                ' and still advances r by one at the end of the loop.
                If loc.CattleNames.Count > 0 Then
                    r += 1
                    .Cells(r, 0).Text = " " & locname
                    .Cells(r, 0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Left
                    For Each Cid As String In loc.CattleNames
                        CN = FarmDB_Get_Cattle(loc.Name, Cid)
                        r += 1
                        .Cells(r, 0).Text = CN.Name & " (" & CN.NumAnimals & ")"
                        .Cells(r, 1).Text = Format(DisplayWeight(CN.GrpWetFeces), "#,##0")
                        .Cells(r, 2).Text = Format(DisplayWeight(CN.GrpUrine), "#,##0")
                        .Cells(r, 3).Text = Format(DisplayWeight(CN.GrpManure), "#,##0")
                        .Cells(r, 4).Text = Format(DisplayWeight(CN.GrpFecal_N), "#,##0")
                        .Cells(r, 5).Text = Format(DisplayWeight(CN.GrpUrine_N), "#,##0")
                        .Cells(r, 6).Text = Format(DisplayWeight(CN.GrpManure_N), "#,##0")
                        .Cells(r, 7).Text = Format(DisplayWeight(CN.GrpFecal_P), "#,##0")
                        .Cells(r, 8).Text = Format(DisplayWeight(CN.GrpUrine_P), "#,##0")
                        .Cells(r, 9).Text = Format(DisplayWeight(CN.GrpManure_P), "#,##0")
                    Next
                    'Show location totals
                    r += 1
                    .Cells(r, 0).Text = locname & RM.GetString("Total") & " (" & loc.NumAnimals & ")"
                    .Cells(r, 1).Text = Format(DisplayWeight(loc.WetFeces), "#,##0")
                    .Cells(r, 2).Text = Format(DisplayWeight(loc.Urine), "#,##0")
                    .Cells(r, 3).Text = Format(DisplayWeight(loc.Manure), "#,##0")
                    .Cells(r, 4).Text = Format(DisplayWeight(loc.Fecal_N), "#,##0")
                    .Cells(r, 5).Text = Format(DisplayWeight(loc.Urine_N), "#,##0")
                    .Cells(r, 6).Text = Format(DisplayWeight(loc.Manure_N), "#,##0")
                    .Cells(r, 7).Text = Format(DisplayWeight(loc.Fecal_P), "#,##0")
                    .Cells(r, 8).Text = Format(DisplayWeight(loc.Urine_P), "#,##0")
                    .Cells(r, 9).Text = Format(DisplayWeight(loc.Manure_P), "#,##0")
                End If
                ' This increment runs for every location name and is the gap left below each
                ' block.
                r += 1
            Next

            ' L holds every location, with or without cattle, and the Farm properties read below
            ' are read only after this call.
            Farm.Evaluate(L)
            'Farm Totals
            r += 1
            .Cells(r, 0).Text = " " & RM.GetString("Farm Totals")
            .Cells(r, 0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Left
            r += 1
            If My.Settings.Metric Then .Cells(r, 0).Text = RM.GetString("kg per Cycle") Else .Cells(r, 0).Text = RM.GetString("lbs per Cycle")
            .Cells(r, 1).Text = Format(DisplayWeight(Farm.WetFeces), "#,##0")
            .Cells(r, 2).Text = Format(DisplayWeight(Farm.Urine), "#,##0")
            .Cells(r, 3).Text = Format(DisplayWeight(Farm.Manure), "#,##0")
            .Cells(r, 4).Text = Format(DisplayWeight(Farm.Fecal_N), "#,##0")
            .Cells(r, 5).Text = Format(DisplayWeight(Farm.Urine_N), "#,##0")
            .Cells(r, 6).Text = Format(DisplayWeight(Farm.Manure_N), "#,##0")
            .Cells(r, 7).Text = Format(DisplayWeight(Farm.Fecal_P), "#,##0")
            .Cells(r, 8).Text = Format(DisplayWeight(Farm.Urine_P), "#,##0")
            .Cells(r, 9).Text = Format(DisplayWeight(Farm.Manure_P), "#,##0")
            r += 1
            ' Whole-number formatting rounds the values, so 1234.6 shows as "1,235".
            .Cells(r, 0).Text = RM.GetString("Tons per Cycle")
            .Cells(r, 1).Text = Format(DisplayTon(Farm.WetFeces_TonsPerCycle), "#,##0")
            .Cells(r, 2).Text = Format(DisplayTon(Farm.Urine_TonsPerCycle), "#,##0")
            .Cells(r, 3).Text = Format(DisplayTon(Farm.Manure_TonsPerCycle), "#,##0")
            .Cells(r, 4).Text = Format(DisplayTon(Farm.Fecal_N_TonsPerCycle), "#,##0")
            .Cells(r, 5).Text = Format(DisplayTon(Farm.Urine_N_TonsPerCycle), "#,##0")
            .Cells(r, 6).Text = Format(DisplayTon(Farm.Manure_N_TonsPerCycle), "#,##0")
            .Cells(r, 7).Text = Format(DisplayTon(Farm.Fecal_P_TonsPerCycle), "#,##0")
            .Cells(r, 8).Text = Format(DisplayTon(Farm.Urine_P_TonsPerCycle), "#,##0")
            .Cells(r, 9).Text = Format(DisplayTon(Farm.Manure_P_TonsPerCycle), "#,##0")
            r += 1
            ' Per-animal-unit values are smaller, so this row uses two decimals instead of whole
            ' numbers.
            .Cells(r, 0).Text = RM.GetString("Tons/Animal Unit Per Cycle")
            .Cells(r, 1).Text = Format(DisplayTon(Farm.WetFeces_TonsPerAUPerCycle), "0.00")
            .Cells(r, 2).Text = Format(DisplayTon(Farm.Urine_TonsPerAUPerCycle), "0.00")
            .Cells(r, 3).Text = Format(DisplayTon(Farm.Manure_TonsPerAUPerCycle), "0.00")
            .Cells(r, 4).Text = Format(DisplayTon(Farm.Fecal_N_TonsPerAUPerCycle), "0.00")
            .Cells(r, 5).Text = Format(DisplayTon(Farm.Urine_N_TonsPerAUPerCycle), "0.00")
            .Cells(r, 6).Text = Format(DisplayTon(Farm.Manure_N_TonsPerAUPerCycle), "0.00")
            .Cells(r, 7).Text = Format(DisplayTon(Farm.Fecal_P_TonsPerAUPerCycle), "0.00")
            .Cells(r, 8).Text = Format(DisplayTon(Farm.Urine_P_TonsPerAUPerCycle), "0.00")
            .Cells(r, 9).Text = Format(DisplayTon(Farm.Manure_P_TonsPerAUPerCycle), "0.00")

            ' The widths are 4 cm for column 0, 1.8 cm for columns 4, 6 and 9, and 1.6 cm for the
            ' other six. This adds up to 4 + 5.4 + 9.6 = 19 cm, which matches the table width set
            ' below.
            For c As Integer = 0 To 9
                Select Case c
                    Case 0
                        .Cols(c).Width = New C1.C1Preview.Unit(4, C1.C1Preview.UnitTypeEnum.Cm)
                    Case 4, 6, 9
                        .Cols(c).Width = New C1.C1Preview.Unit(1.8, C1.C1Preview.UnitTypeEnum.Cm)
                    Case Else
                        .Cols(c).Width = New C1.C1Preview.Unit(1.6, C1.C1Preview.UnitTypeEnum.Cm)
                End Select
                .Cols(c).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                .Cols(c).Style.TextAlignVert = C1.C1Preview.AlignVertEnum.Center
            Next
            'Set row heights
            Dim totheight As Single = 0
            ' r is reused as the loop variable. Each row is 0.5 cm, so totheight is 0.5 times the
            ' row count; 20 rows give 10 cm.
            For r = 0 To .Rows.Count - 1
                .Rows(r).Height = New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Cm)
                totheight += 0.5
            Next

            ' The fixed 19 cm width equals the sum of the column widths, and the height comes from
            ' the row count above.
            .Width = New C1.C1Preview.Unit(19, C1.C1Preview.UnitTypeEnum.Cm)
            .Height = New C1.C1Preview.Unit(totheight, C1.C1Preview.UnitTypeEnum.Cm)
            .Style.GridLines.All = New C1.C1Preview.LineDef(Drawing.Color.Black)
        End With
        Return tbl
    End Function
End Module

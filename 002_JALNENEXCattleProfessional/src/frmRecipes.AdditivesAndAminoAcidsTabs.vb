' Fills two read-only output sheets of the fpOutputs grid for the recipe form: sheet 4 lists feed
' additives and sheet 5 lists amino acid supply against requirement. Both methods follow the same
' sequence. They hide the headers, freeze the label area, set the grid size, clear it, write
' localized labels through RM, fill values from workingC when it is set, then size the columns and
' tag the final row "Last Row". Labels and fixed reference values are written even when workingC
' is Nothing, so the tabs can be laid out before any animal data exists. Because each call clears
' the sheet first, calling either method again refreshes its tab without leaving stale cells
' behind.
Imports JALNENEX.Cattle_Class_Library
Imports FarPoint.Win.Spread

Partial Public Class frmRecipes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the additives table with one row per additive: column 0 holds the name, column 1 the
    ''' total daily amount and column 2 the concentration in the diet. Column 3 is sized into the
    ''' grid but never written.
    ''' </summary>
    Public Sub SetUp_Additives_Tab()
        ' The sheet is picked by position, so this method depends on the additives tab staying at
        ' index 4 in fpOutputs.
        Dim tmpSheet As SheetView = Me.fpOutputs.Sheets(4)

        tmpSheet.ColumnHeader.Visible = False
        tmpSheet.RowHeader.Visible = False
        ' Freezing one row and one column keeps the headings and additive names in view while the
        ' user scrolls.
        tmpSheet.FrozenColumnCount = 1
        tmpSheet.FrozenRowCount = 1

        ' One heading row plus 27 additive rows, so the last additive lands on row 27, the row
        ' tagged at the end.
        tmpSheet.Rows.Count = 28

        tmpSheet.Columns.Count = 4

        ' Clears the whole grid first so that values from an earlier recipe cannot stay behind,
        ' for example when workingC is now Nothing.
        tmpSheet.ClearRange(0, 0, tmpSheet.Rows.Count, tmpSheet.Columns.Count, False)

        tmpSheet.Cells(0, 0).Text = RM.GetString("Additive")
        tmpSheet.Cells(0, 1).Text = RM.GetString("Total Dietary Amount")
        tmpSheet.Cells(0, 2).Text = RM.GetString("Diet Concentration")

        ' The row of each name here must match the row used for that additive in both value blocks
        ' below. Inserting an additive means shifting all three blocks and the row count together.
        tmpSheet.Cells(1, 0).Text = RM.GetString("Monensin")
        tmpSheet.Cells(2, 0).Text = RM.GetString("Lasalocid")
        tmpSheet.Cells(3, 0).Text = RM.GetString("Decoquinate")
        tmpSheet.Cells(4, 0).Text = RM.GetString("Yeast")
        tmpSheet.Cells(5, 0).Text = RM.GetString("Beta Agonist")
        tmpSheet.Cells(6, 0).Text = RM.GetString("Virginiamycin")
        tmpSheet.Cells(7, 0).Text = RM.GetString("Aureomycin")
        tmpSheet.Cells(8, 0).Text = RM.GetString("Chlortetracycline")
        tmpSheet.Cells(9, 0).Text = RM.GetString("Oxytetracycline")
        tmpSheet.Cells(10, 0).Text = RM.GetString("Salinomycin")
        tmpSheet.Cells(11, 0).Text = RM.GetString("Zinc Bacitracin")
        tmpSheet.Cells(12, 0).Text = RM.GetString("Enzymes")
        tmpSheet.Cells(13, 0).Text = RM.GetString("Toxin Binders")
        tmpSheet.Cells(14, 0).Text = RM.GetString("Flavor")
        tmpSheet.Cells(15, 0).Text = RM.GetString("Amprolium")
        tmpSheet.Cells(16, 0).Text = RM.GetString("Bambermycin")
        tmpSheet.Cells(17, 0).Text = RM.GetString("Fenbendazole")
        tmpSheet.Cells(18, 0).Text = RM.GetString("MGA")
        tmpSheet.Cells(19, 0).Text = RM.GetString("Neomycin Base")
        tmpSheet.Cells(20, 0).Text = RM.GetString("Rabon")
        tmpSheet.Cells(21, 0).Text = RM.GetString("Rumatel")
        tmpSheet.Cells(22, 0).Text = RM.GetString("Tylosin")
        tmpSheet.Cells(23, 0).Text = RM.GetString("Tilmicosin")
        tmpSheet.Cells(24, 0).Text = RM.GetString("EDDI")
        tmpSheet.Cells(25, 0).Text = RM.GetString("Altosid")
        tmpSheet.Cells(26, 0).Text = RM.GetString("Clarifly")
        tmpSheet.Cells(27, 0).Text = RM.GetString("Zilpaterol")

        ' Without a working animal only the names and headings are shown and both value columns
        ' stay empty.
        If Not IsNothing(workingC) Then
            ' Each total is printed with two decimals followed by a localized unit, e.g. a
            ' Monensin_Total of 150.5 shows as "150.50 mg". The unit differs per row, such as cfu
            ' for yeast, act for enzymes and kg for flavor, so each line's unit must be kept with
            ' its property.
            tmpSheet.Cells(1, 1).Text = Format(workingC.GIT.Monensin_Total, "0.00") & " " & RM.GetString("mg")
            tmpSheet.Cells(2, 1).Text = Format(workingC.GIT.Lasalocid_Total, "0.00") & " " & RM.GetString("mg")
            tmpSheet.Cells(3, 1).Text = Format(workingC.GIT.Decoquinate_Total, "0.00") & " " & RM.GetString("mg")
            tmpSheet.Cells(4, 1).Text = Format(workingC.GIT.Yeast_Total, "0.00") & " " & RM.GetString("10^6 cfu")
            tmpSheet.Cells(5, 1).Text = Format(workingC.GIT.Beta_Agonist_Total, "0.00") & " " & RM.GetString("mg")
            tmpSheet.Cells(6, 1).Text = Format(workingC.GIT.Virginiamycin_Total, "0.00") & " " & RM.GetString("mg")
            tmpSheet.Cells(7, 1).Text = Format(workingC.GIT.Aureomycin_Total, "0.00") & " " & RM.GetString("mg")
            tmpSheet.Cells(8, 1).Text = Format(workingC.GIT.Chlortetracycline_Total, "0.00") & " " & RM.GetString("mg")
            tmpSheet.Cells(9, 1).Text = Format(workingC.GIT.Oxytetracycline_Total, "0.00") & " " & RM.GetString("mg")
            tmpSheet.Cells(10, 1).Text = Format(workingC.GIT.Salinomycin_Total, "0.00") & " " & RM.GetString("mg")
            tmpSheet.Cells(11, 1).Text = Format(workingC.GIT.Zinc_Bacitracin_Total, "0.00") & " " & RM.GetString("mg")
            tmpSheet.Cells(12, 1).Text = Format(workingC.GIT.Enzymes_Total, "0.00") & " " & RM.GetString("act")
            tmpSheet.Cells(13, 1).Text = Format(workingC.GIT.Toxin_Binders_Total, "0.00") & " " & RM.GetString("mg")
            tmpSheet.Cells(14, 1).Text = Format(workingC.GIT.Flavor_Total, "0.00") & " " & RM.GetString("kg")
            tmpSheet.Cells(15, 1).Text = Format(workingC.GIT.Amprolium_Total, "0.00") & " " & RM.GetString("mg")
            tmpSheet.Cells(16, 1).Text = Format(workingC.GIT.Bambermycin_Total, "0.00") & " " & RM.GetString("mg")
            tmpSheet.Cells(17, 1).Text = Format(workingC.GIT.Fenbendazole_Total, "0.00") & " " & RM.GetString("mg")
            tmpSheet.Cells(18, 1).Text = Format(workingC.GIT.MGA_Total, "0.00") & " " & RM.GetString("cfu")
            tmpSheet.Cells(19, 1).Text = Format(workingC.GIT.Neomycin_Base_Total, "0.00") & " " & RM.GetString("mg")
            tmpSheet.Cells(20, 1).Text = Format(workingC.GIT.Rabon_Total, "0.00") & " " & RM.GetString("mg")
            tmpSheet.Cells(21, 1).Text = Format(workingC.GIT.Rumatel_Total, "0.00") & " " & RM.GetString("mg")
            tmpSheet.Cells(22, 1).Text = Format(workingC.GIT.Tylosin_Total, "0.00") & " " & RM.GetString("mg")
            tmpSheet.Cells(23, 1).Text = Format(workingC.GIT.Tilmicosin_Total, "0.00") & " " & RM.GetString("mg")
            tmpSheet.Cells(24, 1).Text = Format(workingC.GIT.EDDI_Total, "0.00") & " " & RM.GetString("g")
            tmpSheet.Cells(25, 1).Text = Format(workingC.GIT.Altosid_Total, "0.00") & " " & RM.GetString("mg")
            tmpSheet.Cells(26, 1).Text = Format(workingC.GIT.Clarifly_Total, "0.00") & " " & RM.GetString("mg")
            tmpSheet.Cells(27, 1).Text = Format(workingC.GIT.Zilpaterol_Total, "0.00") & " " & RM.GetString("g")

            ' The concentration column pairs each _DietConc property with its own unit, mostly
            ' ppm, with per-kg or %DM forms on the rows whose totals use other units.
            tmpSheet.Cells(1, 2).Text = Format(workingC.GIT.Monensin_DietConc, "0.00") & " " & RM.GetString("ppm")
            tmpSheet.Cells(2, 2).Text = Format(workingC.GIT.Lasalocid_DietConc, "0.00") & " " & RM.GetString("ppm")
            tmpSheet.Cells(3, 2).Text = Format(workingC.GIT.Decoquinate_DietConc, "0.00") & " " & RM.GetString("ppm")
            tmpSheet.Cells(4, 2).Text = Format(workingC.GIT.Yeast_DietConc, "0.00") & " " & RM.GetString("10^6 cfu/kg")
            tmpSheet.Cells(5, 2).Text = Format(workingC.GIT.Beta_Agonist_DietConc, "0.00") & " " & RM.GetString("ppm")
            tmpSheet.Cells(6, 2).Text = Format(workingC.GIT.Virginiamycin_DietConc, "0.00") & " " & RM.GetString("ppm")
            tmpSheet.Cells(7, 2).Text = Format(workingC.GIT.Aureomycin_DietConc, "0.00") & " " & RM.GetString("ppm")
            tmpSheet.Cells(8, 2).Text = Format(workingC.GIT.Chlortetracycline_DietConc, "0.00") & " " & RM.GetString("ppm")
            tmpSheet.Cells(9, 2).Text = Format(workingC.GIT.Oxytetracycline_DietConc, "0.00") & " " & RM.GetString("ppm")
            tmpSheet.Cells(10, 2).Text = Format(workingC.GIT.Salinomycin_DietConc, "0.00") & " " & RM.GetString("ppm")
            tmpSheet.Cells(11, 2).Text = Format(workingC.GIT.Zinc_Bacitracin_DietConc, "0.00") & " " & RM.GetString("ppm")
            tmpSheet.Cells(12, 2).Text = Format(workingC.GIT.Enzymes_DietConc, "0.00") & " " & RM.GetString("act/kg")
            tmpSheet.Cells(13, 2).Text = Format(workingC.GIT.Toxin_Binders_DietConc, "0.00") & " " & RM.GetString("ppm")
            tmpSheet.Cells(14, 2).Text = Format(workingC.GIT.Flavor_DietConc, "0.00") & " " & RM.GetString("%DM")
            tmpSheet.Cells(15, 2).Text = Format(workingC.GIT.Amprolium_DietConc, "0.00") & " " & RM.GetString("ppm")
            tmpSheet.Cells(16, 2).Text = Format(workingC.GIT.Bambermycin_DietConc, "0.00") & " " & RM.GetString("ppm")
            tmpSheet.Cells(17, 2).Text = Format(workingC.GIT.Fenbendazole_DietConc, "0.00") & " " & RM.GetString("ppm")
            tmpSheet.Cells(18, 2).Text = Format(workingC.GIT.MGA_DietConc, "0.00") & " " & RM.GetString("cfu/kg")
            tmpSheet.Cells(19, 2).Text = Format(workingC.GIT.Neomycin_Base_DietConc, "0.00") & " " & RM.GetString("ppm")
            tmpSheet.Cells(20, 2).Text = Format(workingC.GIT.Rabon_DietConc, "0.00") & " " & RM.GetString("ppm")
            tmpSheet.Cells(21, 2).Text = Format(workingC.GIT.Rumatel_DietConc, "0.00") & " " & RM.GetString("ppm")
            tmpSheet.Cells(22, 2).Text = Format(workingC.GIT.Tylosin_DietConc, "0.00") & " " & RM.GetString("ppm")
            tmpSheet.Cells(23, 2).Text = Format(workingC.GIT.Tilmicosin_DietConc, "0.00") & " " & RM.GetString("ppm")
            tmpSheet.Cells(24, 2).Text = Format(workingC.GIT.EDDI_DietConc, "0.00") & " " & RM.GetString("g/kg")
            tmpSheet.Cells(25, 2).Text = Format(workingC.GIT.Altosid_DietConc, "0.00") & " " & RM.GetString("ppm")
            tmpSheet.Cells(26, 2).Text = Format(workingC.GIT.Clarifly_DietConc, "0.00") & " " & RM.GetString("ppm")
            tmpSheet.Cells(27, 2).Text = Format(workingC.GIT.Zilpaterol_DietConc, "0.00") & " " & RM.GetString("g/kg")
        End If

        ' Only columns 0 to 2 get a width, 1.3 times their preferred width. For example, a
        ' preferred width of 100 becomes 130. All three are centred both ways.
        For i As Integer = 0 To 2
            tmpSheet.Columns(i).Width = 1.3 * tmpSheet.Columns(i).GetPreferredWidth
            tmpSheet.Columns(i).HorizontalAlignment = CellHorizontalAlignment.Center
            tmpSheet.Columns(i).VerticalAlignment = CellVerticalAlignment.Center
        Next

        ' Tags the final data row with "Last Row"; the amino acid tab tags its footnote row the
        ' same way.
        tmpSheet.Rows(27).Tag = "Last Row"
        tmpSheet = Nothing

        ' Runs after the sheet's rows, widths and tag have all been set.
        Call AppearanceFunctions.ExtendColumn(fpOutputs, 999, 4, False)

    End Sub

    ''' <summary>
    ''' Builds a 10-row amino acid table under a three-row heading block. It shows recommended
    ''' ratios, metabolizable protein balance, supply split by source, duodenal flow and
    ''' amino-acid-to-energy ratios, followed by a footnote row.
    ''' </summary>
    Public Sub SetUp_Amino_Acids_Tab()
        ' Selected by position, like the additives tab, so the amino acid tab must stay at index
        ' 5.
        Dim tmpSheet As SheetView = Me.fpOutputs.Sheets(5)

        tmpSheet.ColumnHeader.Visible = False
        tmpSheet.RowHeader.Visible = False
        tmpSheet.FrozenColumnCount = 1
        ' Three frozen rows cover the group headings in row 0 and the subheadings, which span rows
        ' 1 and 2.
        tmpSheet.FrozenRowCount = 3


        ' Rows 0-2 are headings, rows 3-12 hold the ten amino acids, row 13 is left empty and row
        ' 14 holds the footnote.
        tmpSheet.Rows.Count = 15

        ' Only columns 0 to 15 are written, and column 13 sits unlabelled between the flow group
        ' and the AA:ME group.
        tmpSheet.Columns.Count = 17

        tmpSheet.ClearRange(0, 0, tmpSheet.Rows.Count, tmpSheet.Columns.Count, False)

        ' Group headings in row 0 span their subcolumns: MP over columns 3-5, MP AA Supply over
        ' 6-9, Duodenal AA Flow over 10-12 and AA:ME over 14-15. Columns 1 and 2 get no group
        ' heading.
        tmpSheet.Cells(0, 3).Text = RM.GetString("MP") & " " & RM.GetString("(g/day)")
        ' The empty corner cell spans all three heading rows above the amino acid names.
        tmpSheet.Cells(0, 0).RowSpan = 3
        tmpSheet.Cells(0, 3).ColumnSpan = 3

        tmpSheet.Cells(0, 6).Text = RM.GetString("MP AA Supply") & " " & RM.GetString("(g/day)")
        tmpSheet.Cells(0, 6).ColumnSpan = 4

        tmpSheet.Cells(0, 10).Text = RM.GetString("Duodenal AA Flow") & " " & RM.GetString("(g/day)")
        tmpSheet.Cells(0, 10).ColumnSpan = 3

        tmpSheet.Cells(0, 14).Text = RM.GetString("AA:ME") & " " & RM.GetString("(g/Mcal)")
        tmpSheet.Cells(0, 14).ColumnSpan = 2

        ' Each subheading goes in row 1, and its row 2 cell is blanked because the loop below
        ' merges rows 1 and 2.
        tmpSheet.Cells(1, 1).Text = RM.GetString("Recommended")
        tmpSheet.Cells(2, 1).Text = ""
        tmpSheet.Cells(1, 2).Text = RM.GetString("Rulq. Ratio")
        tmpSheet.Cells(2, 2).Text = ""
        tmpSheet.Cells(1, 3).Text = RM.GetString("% Rqd")
        tmpSheet.Cells(2, 3).Text = ""
        tmpSheet.Cells(1, 4).Text = RM.GetString("Balance")
        tmpSheet.Cells(2, 4).Text = ""
        tmpSheet.Cells(1, 5).Text = RM.GetString("Rqd")
        tmpSheet.Cells(2, 5).Text = ""
        tmpSheet.Cells(1, 6).Text = RM.GetString("Total")
        tmpSheet.Cells(2, 6).Text = ""
        tmpSheet.Cells(1, 7).Text = RM.GetString("Tissue") & " *"
        tmpSheet.Cells(2, 7).Text = ""
        tmpSheet.Cells(1, 8).Text = RM.GetString("Bact")
        tmpSheet.Cells(2, 8).Text = ""
        tmpSheet.Cells(1, 9).Text = RM.GetString("RUP")
        tmpSheet.Cells(2, 9).Text = ""
        tmpSheet.Cells(1, 10).Text = RM.GetString("Total")
        tmpSheet.Cells(2, 10).Text = ""
        tmpSheet.Cells(1, 11).Text = RM.GetString("Bact")
        tmpSheet.Cells(2, 11).Text = ""
        tmpSheet.Cells(1, 12).Text = RM.GetString("RUP")
        tmpSheet.Cells(2, 12).Text = ""
        tmpSheet.Cells(1, 14).Text = RM.GetString("Actual")
        tmpSheet.Cells(2, 14).Text = ""
        tmpSheet.Cells(1, 15).Text = RM.GetString("Recommended")
        tmpSheet.Cells(2, 15).Text = ""

        ' Merges rows 1 and 2 for every column from 1 to 15, including blank column 13, so the
        ' heading block looks uniform.
        For i As Integer = 1 To 15
            tmpSheet.Cells(1, i).RowSpan = 2
        Next

        ' The label order MET, LYS, ARG, THR, LEU, ILE, VAL, HIS, PHE, TRP fixes the meaning of
        ' array indexes 0-9 in the value loop, so every array read there must follow this order.
        tmpSheet.Cells(3, 0).Text = RM.GetString("MET")
        tmpSheet.Cells(4, 0).Text = RM.GetString("LYS")
        tmpSheet.Cells(5, 0).Text = RM.GetString("ARG")
        tmpSheet.Cells(6, 0).Text = RM.GetString("THR")
        tmpSheet.Cells(7, 0).Text = RM.GetString("LEU")
        tmpSheet.Cells(8, 0).Text = RM.GetString("ILE")
        tmpSheet.Cells(9, 0).Text = RM.GetString("VAL")
        tmpSheet.Cells(10, 0).Text = RM.GetString("HIS")
        tmpSheet.Cells(11, 0).Text = RM.GetString("PHE")
        tmpSheet.Cells(12, 0).Text = RM.GetString("TRP")


        ' Recommended ranges are fixed text, not computed, and are written whether or not workingC
        ' is set. A range shows as "low - high", and a single bound shows as "> x" or "< x".
        tmpSheet.Cells(3, 1).Text = Format(2.1, "0.0") & " - " & Format(2.35, "0.00")
        tmpSheet.Cells(4, 1).Text = Format(6.15, "0.00") & " - " & Format(7.2, "0.0")
        tmpSheet.Cells(5, 1).Text = "> " & Format(5, "0")
        tmpSheet.Cells(6, 1).Text = "> " & Format(4.6, "0.0")
        tmpSheet.Cells(7, 1).Text = "< " & Format(8.7, "0.0")
        tmpSheet.Cells(8, 1).Text = Format(4.7, "0.0") & " - " & Format(5, "0.0")
        tmpSheet.Cells(9, 1).Text = "> " & Format(5.8, "0.0")
        tmpSheet.Cells(10, 1).Text = Format(2.5, "0.0") & " - " & Format(3.1, "0.0")
        tmpSheet.Cells(11, 1).Text = Format(4.9, "0.0") & " - " & Format(5.1, "0.0")
        tmpSheet.Cells(12, 1).Text = "< " & Format(1.4, "0.0")

        If Not IsNothing(workingC) Then
            ' Index i maps to sheet row i + 3. For example, index 0 (MET) lands on row 3 and index
            ' 9 (TRP) on row 12.
            For i As Integer = 0 To 9
                tmpSheet.Cells(i + 3, 2).Text = Format(workingC.GIT.AA_to_MP(i), "0.00")
                tmpSheet.Cells(i + 3, 3).Text = Format(workingC.AA_per_Req(i), "0") & "%"
                tmpSheet.Cells(i + 3, 4).Text = Format(workingC.AA_MP_Balance(i), "0.0")
                tmpSheet.Cells(i + 3, 5).Text = Format(workingC.AA_MP_Req(i), "0.0")
                ' Total MP amino acid supply is the amount absorbed in the lower tract plus the
                ' amount released from the target body condition loss. That second amount is also
                ' shown alone in column 7, the asterisked Tissue column.
                tmpSheet.Cells(i + 3, 6).Text = Format(workingC.GIT.LowerTract.AA_Abs(i) + workingC.Reserves.Target_BCS_Loss_Rel_AA(i), "0.0")
                tmpSheet.Cells(i + 3, 7).Text = Format(workingC.Reserves.Target_BCS_Loss_Rel_AA(i), "0.0")
                tmpSheet.Cells(i + 3, 8).Text = Format(workingC.GIT.LowerTract.AA_NCW_Abs(i), "0.0")
                tmpSheet.Cells(i + 3, 9).Text = Format(workingC.GIT.LowerTract.AA_Feed_Abs(i), "0.0")
                tmpSheet.Cells(i + 3, 10).Text = Format(workingC.GIT.LowerTract.AA_Flow(i), "0.0")
                tmpSheet.Cells(i + 3, 11).Text = Format(workingC.GIT.LowerTract.AA_Bact_Flow(i), "0.0")
                tmpSheet.Cells(i + 3, 12).Text = Format(workingC.GIT.LowerTract.AA_Feed_Flow(i), "0.0")
                ' AA:ME converts the amino acid share of MP, a percentage, into grams per Mcal.
                ' For example, a share of 2.2 with 1000 g MP and 25 Mcal ME gives 2.2 / 100 * 1000
                ' / 25 = 0.88.
                tmpSheet.Cells(i + 3, 14).Text = Format(workingC.GIT.AA_to_MP(i) / 100 * workingC.MP_Total_Supply / workingC.MEng_Total_Supply, "0.00")
            Next
        End If


        ' Recommended AA:ME values are fixed constants in the same amino acid order as rows 3-12,
        ' and they are shown even without a working animal.
        tmpSheet.Cells(3, 15).Text = Format(1.14, "0.00")
        tmpSheet.Cells(4, 15).Text = Format(3.03, "0.00")
        tmpSheet.Cells(5, 15).Text = Format(2.04, "0.00")
        tmpSheet.Cells(6, 15).Text = Format(2.14, "0.00")
        tmpSheet.Cells(7, 15).Text = Format(3.42, "0.00")
        tmpSheet.Cells(8, 15).Text = Format(2.16, "0.00")
        tmpSheet.Cells(9, 15).Text = Format(2.48, "0.00")
        tmpSheet.Cells(10, 15).Text = Format(0.91, "0.00")
        tmpSheet.Cells(11, 15).Text = Format(2.15, "0.00")
        tmpSheet.Cells(12, 15).Text = Format(0.59, "0.00")

        ' The footnote explains the asterisk on the Tissue heading. It spans seven columns and is
        ' left aligned so its text is not clipped by the narrow first column.
        tmpSheet.Cells(14, 0).Text = "* " & RM.GetString("These values are included in the calculations.")
        tmpSheet.Cells(14, 0).HorizontalAlignment = CellHorizontalAlignment.Left
        tmpSheet.Cells(14, 0).ColumnSpan = 7

        ' Widths are estimated as factor times text length times font size rather than measured.
        ' For example, a three-character heading in a size 8 font with factor 2 gives 2 * 3 * 8 =
        ' 48. Column 16 is not touched by this loop.
        For iCol As Integer = 0 To 15
            Select Case iCol
                Case 0
                    ' Column 0 is sized from the first amino acid name in row 3, because its
                    ' heading cell is empty.
                    tmpSheet.Columns(iCol).Width = CInt(2 * tmpSheet.Cells(3, iCol).Text.Length * Me.fpOutputs.Font.Size)
                Case 5
                    tmpSheet.Columns(iCol).Width = CInt(2 * tmpSheet.Cells(1, iCol).Text.Length * Me.fpOutputs.Font.Size)
                Case 7
                    tmpSheet.Columns(iCol).Width = CInt(1.1 * tmpSheet.Cells(1, iCol).Text.Length * Me.fpOutputs.Font.Size)
                Case 6, 8
                    tmpSheet.Columns(iCol).Width = CInt(1.4 * tmpSheet.Cells(1, iCol).Text.Length * Me.fpOutputs.Font.Size)
                Case 9
                    tmpSheet.Columns(iCol).Width = CInt(2 * tmpSheet.Cells(1, iCol).Text.Length * Me.fpOutputs.Font.Size)
                Case 10, 11, 12
                    tmpSheet.Columns(iCol).Width = CInt(1.9 * tmpSheet.Cells(1, iCol).Text.Length * Me.fpOutputs.Font.Size)
                Case 14, 15
                    tmpSheet.Columns(iCol).Width = CInt(1.1 * tmpSheet.Cells(1, iCol).Text.Length * Me.fpOutputs.Font.Size)
                Case Else
                    tmpSheet.Columns(iCol).Width = CInt(1.1 * tmpSheet.Cells(1, iCol).Text.Length * Me.fpOutputs.Font.Size)
            End Select
            tmpSheet.Columns(iCol).HorizontalAlignment = CellHorizontalAlignment.Center
            tmpSheet.Columns(iCol).VerticalAlignment = CellVerticalAlignment.Center
        Next

        ' Marks the footnote row as the sheet's last row, in line with the additives tab.
        tmpSheet.Rows(14).Tag = "Last Row"
        tmpSheet = Nothing

    End Sub

End Class

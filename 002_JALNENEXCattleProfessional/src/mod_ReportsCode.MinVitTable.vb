Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports C1.C1Preview
Imports combit.ListLabel25
Imports System.Drawing
Partial Module mod_ReportsCode
	
	''' <summary>
	''' Builds the 12-column mineral and vitamin grid from the values already held on C. Rows 0-1
	''' are a two-level header and rows 2-24 are one nutrient each. Every column block below writes
	''' the same row order, so a row added or moved here must be changed in every block, and in the
	''' loop bounds further down.
	''' </summary>
	Public Function MinVitTable(ByRef Doc As C1PrintDocument, ByVal C As JALNENEX.Cattle_Class_Library.clsCattle) As RenderTable
        ' The function's result variable is set to a fresh table before anything else, so every
        ' line in the With block below fills that one object and the caller receives whatever the
        ' block has built by the time it ends.
        MinVitTable = New RenderTable
        With MinVitTable
            ' Only the family name is read from the ProgramFont setting. The size is fixed at 9
            ' points and the style at regular, so the table still prints at 9 point regular
            ' whatever size or style that setting holds.
            .Style.Font = New System.Drawing.Font(My.Settings.ProgramFont.Name, 9, FontStyle.Regular)
            .Cells(0, 0).Text = RM.GetString("Nutrient")
            ' Every header given SpanRows = 2 covers the row 1 cell beneath it, so nothing is
            ' written to row 1 in columns 0-5, 10 and 11. Only columns 6-9 carry text in row 1.
            .Cells(0, 0).SpanRows = 2
            .Cells(0, 0).Style.TextAlignVert = AlignVertEnum.Center
            ' Column 1's header spans both header rows and also columns 1-2. Row 1 of columns 1
            ' and 2 therefore lies under this one cell.
            .Cells(0, 1).Text = RM.GetString("Diet Concentration")
            .Cells(0, 1).SpanRows = 2
            ' Spans two columns because column 1 holds the number and column 2 its unit. Rows 2-24
            ' keep that pairing.
            .Cells(0, 1).SpanCols = 2
            .Cells(0, 1).Style.TextAlignVert = AlignVertEnum.Center
            ' Diet Intake, Added and Water Intake are each a single column with no unit column
            ' beside them. Their units are not printed anywhere in the table.
            .Cells(0, 3).Text = RM.GetString("Diet Intake")
            .Cells(0, 3).SpanRows = 2
            .Cells(0, 3).Style.TextAlignVert = AlignVertEnum.Center
            .Cells(0, 4).Text = RM.GetString("Added")
            .Cells(0, 4).SpanRows = 2
            .Cells(0, 4).Style.TextAlignVert = AlignVertEnum.Center
            .Cells(0, 5).Text = RM.GetString("Water Intake")
            .Cells(0, 5).SpanRows = 2
            .Cells(0, 5).Style.TextAlignVert = AlignVertEnum.Center
            ' Unlike the headers around it, Absorbed sets no SpanRows, so it occupies row 0 only
            ' and leaves row 1 free for its three sub-headers. It also gets no vertical alignment
            ' here; the later loop over rows 0-24 centres it anyway.
            .Cells(0, 6).Text = RM.GetString("Absorbed")
            ' The Absorbed header spans columns 6-9 over Supplied, Rqd and Balance. Balance in
            ' turn spans 8-9 because column 9 holds the unit for columns 6-8 and is not a separate
            ' figure.
            .Cells(0, 6).SpanCols = 4
            ' These sub-headers sit in row 1 directly under the Absorbed span and line up with the
            ' body columns 6, 7 and 8 that follow.
            .Cells(1, 6).Text = RM.GetString("Supplied")
            .Cells(1, 6).Style.TextAlignVert = AlignVertEnum.Center
            .Cells(1, 7).Text = RM.GetString("Rqd")
            .Cells(1, 7).Style.TextAlignVert = AlignVertEnum.Center
            .Cells(1, 8).Text = RM.GetString("Balance")
            .Cells(1, 8).SpanCols = 2
            .Cells(1, 8).Style.TextAlignVert = AlignVertEnum.Center
            .Cells(0, 10).Text = RM.GetString("%Rqd")
            .Cells(0, 10).SpanRows = 2
            .Cells(0, 10).Style.TextAlignVert = AlignVertEnum.Center
            ' The text " (% Total)" is appended as fixed text after the looked-up label, so only
            ' the first part of this header comes from the lookup.
            .Cells(0, 11).Text = RM.GetString("Organic") & " (% Total)"
            .Cells(0, 11).SpanRows = 2
            .Cells(0, 11).Style.TextAlignVert = AlignVertEnum.Center
            ' Runs over all 12 columns of both header rows, including cells hidden under a span,
            ' so centring holds whichever cell the span shows.
            For x As Integer = 0 To 11
                .Cells(0, x).Style.TextAlignHorz = AlignHorzEnum.Center
                .Cells(1, x).Style.TextAlignHorz = AlignHorzEnum.Center
            Next
            ' Column 0 fixes the row order for the whole table. Every later block uses these same
            ' indices, so row 9 is Fe in each column and row 24 is chromium.
            .Cells(2, 0).Text = RM.GetString("Ca")
            .Cells(3, 0).Text = RM.GetString("P")
            .Cells(4, 0).Text = RM.GetString("Mg")
            .Cells(5, 0).Text = RM.GetString("K")
            .Cells(6, 0).Text = RM.GetString("S")
            .Cells(7, 0).Text = RM.GetString("Na")
            .Cells(8, 0).Text = RM.GetString("Cl")
            .Cells(9, 0).Text = RM.GetString("Fe")
            .Cells(10, 0).Text = RM.GetString("Zn")
            .Cells(11, 0).Text = RM.GetString("Cu")
            .Cells(12, 0).Text = RM.GetString("Mn")
            .Cells(13, 0).Text = RM.GetString("Se")
            .Cells(14, 0).Text = RM.GetString("Co")
            .Cells(15, 0).Text = RM.GetString("I")
            .Cells(16, 0).Text = RM.GetString("Vit-A")
            .Cells(17, 0).Text = RM.GetString("Vit-D")
            .Cells(18, 0).Text = RM.GetString("Vit-E")
            .Cells(19, 0).Text = RM.GetString("DCAD1")
            .Cells(20, 0).Text = RM.GetString("DCAD2")
            .Cells(21, 0).Text = RM.GetString("Niacin")
            .Cells(22, 0).Text = RM.GetString("Biotin")
            .Cells(23, 0).Text = RM.GetString("Choline")
            .Cells(24, 0).Text = RM.GetString("Chromium")

            ' Concentrations are printed with two decimals through the "0.00" format. For example,
            ' 0.6789 shows as "0.68" and 1 shows as "1.00". Rows 2-8 read the per_ properties and
            ' rows 9-15 read the ppm_ properties, which matches the %DM and ppm labels written to
            ' column 2.
            .Cells(2, 1).Text = Format(C.GIT.per_Ca_Total, "0.00")
            .Cells(3, 1).Text = Format(C.GIT.per_P_Total, "0.00")
            .Cells(4, 1).Text = Format(C.GIT.per_Mg_Total, "0.00")
            .Cells(5, 1).Text = Format(C.GIT.per_K_Total, "0.00")
            .Cells(6, 1).Text = Format(C.GIT.per_S_Total, "0.00")
            .Cells(7, 1).Text = Format(C.GIT.per_Na_Total, "0.00")
            .Cells(8, 1).Text = Format(C.GIT.per_Cl_Total, "0.00")
            .Cells(9, 1).Text = Format(C.GIT.ppm_Fe_Total, "0.00")
            .Cells(10, 1).Text = Format(C.GIT.ppm_Zn_Total, "0.00")
            .Cells(11, 1).Text = Format(C.GIT.ppm_Cu_Total, "0.00")
            .Cells(12, 1).Text = Format(C.GIT.ppm_Mn_Total, "0.00")
            .Cells(13, 1).Text = Format(C.GIT.ppm_Se_Total, "0.00")
            .Cells(14, 1).Text = Format(C.GIT.ppm_Co_Total, "0.00")
            .Cells(15, 1).Text = Format(C.GIT.ppm_I_Total, "0.00")
            ' Both branches format the vitamin values the same way through DisplayPerWeight. The
            ' metric setting changes only the unit labels at rows 16-18 of column 2, so those
            ' labels and this conversion have to agree.
            If My.Settings.Metric = True Then
                ' Each vitamin value passes through DisplayPerWeight first, and only its result is
                ' rounded to two decimals.
                .Cells(16, 1).Text = Format(DisplayPerWeight(C.GIT.KIU_kg_VitA_Total), "0.00")
                .Cells(17, 1).Text = Format(DisplayPerWeight(C.GIT.KIU_kg_VitD_Total), "0.00")
                .Cells(18, 1).Text = Format(DisplayPerWeight(C.GIT.IU_kg_VitE_Total), "0.00")
            Else
                .Cells(16, 1).Text = Format(DisplayPerWeight(C.GIT.KIU_kg_VitA_Total), "0.00")
                .Cells(17, 1).Text = Format(DisplayPerWeight(C.GIT.KIU_kg_VitD_Total), "0.00")
                .Cells(18, 1).Text = Format(DisplayPerWeight(C.GIT.IU_kg_VitE_Total), "0.00")
            End If
            ' DCAD is shown as a whole number in meq/kg. Its rows show "-" in every later column,
            ' since it has no intake, supply or requirement here.
            .Cells(19, 1).Text = Format(C.DCAD1, "0")
            .Cells(20, 1).Text = Format(C.DCAD2, "0")
            ' Rows 21-24 read two kinds of source: niacin comes from a per_ total, while biotin,
            ' choline and chromium come from _DietConc properties. The unit labels at rows 21-24
            ' of column 2 follow this split, with %DM for niacin and ppm for the other three.
            .Cells(21, 1).Text = Format(C.GIT.per_Niacin_Total, "0.00")
            .Cells(22, 1).Text = Format(C.GIT.Biotin_DietConc, "0.00")
            .Cells(23, 1).Text = Format(C.GIT.Choline_DietConc, "0.00")
            .Cells(24, 1).Text = Format(C.GIT.Chromium_DietConc, "0.00")

            ' Unit labels for column 1. Rows 2-8 are macrominerals in %DM, rows 9-15 trace
            ' minerals in ppm, and rows 16-18 vitamins per unit of weight.
            .Cells(2, 2).Text = RM.GetString("%DM")
            .Cells(3, 2).Text = RM.GetString("%DM")
            .Cells(4, 2).Text = RM.GetString("%DM")
            .Cells(5, 2).Text = RM.GetString("%DM")
            .Cells(6, 2).Text = RM.GetString("%DM")
            .Cells(7, 2).Text = RM.GetString("%DM")
            .Cells(8, 2).Text = RM.GetString("%DM")
            .Cells(9, 2).Text = RM.GetString("ppm")
            .Cells(10, 2).Text = RM.GetString("ppm")
            .Cells(11, 2).Text = RM.GetString("ppm")
            .Cells(12, 2).Text = RM.GetString("ppm")
            .Cells(13, 2).Text = RM.GetString("ppm")
            .Cells(14, 2).Text = RM.GetString("ppm")
            .Cells(15, 2).Text = RM.GetString("ppm")
            If My.Settings.Metric = True Then
                .Cells(16, 2).Text = RM.GetString("KIU/kg")
                .Cells(17, 2).Text = RM.GetString("KIU/kg")
                .Cells(18, 2).Text = RM.GetString("IU/kg")
            Else
                .Cells(16, 2).Text = RM.GetString("KIU/lb")
                .Cells(17, 2).Text = RM.GetString("KIU/lb")
                .Cells(18, 2).Text = RM.GetString("IU/lb")
            End If
            ' The DCAD unit is written as its own label even though column 1 already shows the
            ' figure as a whole number.
            .Cells(19, 2).Text = RM.GetString("meq/kg")
            .Cells(20, 2).Text = RM.GetString("meq/kg")
            .Cells(21, 2).Text = RM.GetString("%DM")
            .Cells(22, 2).Text = RM.GetString("ppm")
            .Cells(23, 2).Text = RM.GetString("ppm")
            .Cells(24, 2).Text = RM.GetString("ppm")

            ' Diet Intake reads the _Diet_Total properties for rows 2-18 and prints two decimals.
            ' Its unit is not given in the table.
            .Cells(2, 3).Text = Format(C.GIT.Ca_Diet_Total, "0.00")
            .Cells(3, 3).Text = Format(C.GIT.P_Diet_Total, "0.00")
            .Cells(4, 3).Text = Format(C.GIT.Mg_Diet_Total, "0.00")
            .Cells(5, 3).Text = Format(C.GIT.K_Diet_Total, "0.00")
            .Cells(6, 3).Text = Format(C.GIT.S_Diet_Total, "0.00")
            .Cells(7, 3).Text = Format(C.GIT.Na_Diet_Total, "0.00")
            .Cells(8, 3).Text = Format(C.GIT.Cl_Diet_Total, "0.00")
            .Cells(9, 3).Text = Format(C.GIT.Fe_Diet_Total, "0.00")
            .Cells(10, 3).Text = Format(C.GIT.Zn_Diet_Total, "0.00")
            .Cells(11, 3).Text = Format(C.GIT.Cu_Diet_Total, "0.00")
            .Cells(12, 3).Text = Format(C.GIT.Mn_Diet_Total, "0.00")
            .Cells(13, 3).Text = Format(C.GIT.Se_Diet_Total, "0.00")
            .Cells(14, 3).Text = Format(C.GIT.Co_Diet_Total, "0.00")
            .Cells(15, 3).Text = Format(C.GIT.I_Diet_Total, "0.00")
            .Cells(16, 3).Text = Format(C.GIT.VitA_Diet_Total, "0.00")
            .Cells(17, 3).Text = Format(C.GIT.VitD_Diet_Total, "0.00")
            .Cells(18, 3).Text = Format(C.GIT.VitE_Diet_Total, "0.00")
            ' A literal "-" is written rather than a formatted zero, so the DCAD rows show a dash
            ' in every column after the unit column.
            .Cells(19, 3).Text = "-"
            .Cells(20, 3).Text = "-"
            ' Niacin intake is multiplied by 1000 before display. For example, 0.025 shows as
            ' "25.00".
            .Cells(21, 3).Text = Format(C.GIT.Niacin_Total * 1000, "0.00")
            ' Biotin, choline and chromium intakes are printed as stored. Only niacin in row 21 is
            ' scaled before display.
            .Cells(22, 3).Text = Format(C.GIT.Biotin_Total, "0.00")
            .Cells(23, 3).Text = Format(C.GIT.Choline_Total, "0.00")
            .Cells(24, 3).Text = Format(C.GIT.Chromium_Total, "0.00")

            ' Added reads one _Added property per mineral or vitamin for rows 2-18, each rounded
            ' to two decimals.
            .Cells(2, 4).Text = Format(C.GIT.Ca_Added, "0.00")
            .Cells(3, 4).Text = Format(C.GIT.P_Added, "0.00")
            .Cells(4, 4).Text = Format(C.GIT.Mg_Added, "0.00")
            .Cells(5, 4).Text = Format(C.GIT.K_Added, "0.00")
            .Cells(6, 4).Text = Format(C.GIT.S_Added, "0.00")
            .Cells(7, 4).Text = Format(C.GIT.Na_Added, "0.00")
            .Cells(8, 4).Text = Format(C.GIT.Cl_Added, "0.00")
            .Cells(9, 4).Text = Format(C.GIT.Fe_Added, "0.00")
            .Cells(10, 4).Text = Format(C.GIT.Zn_Added, "0.00")
            .Cells(11, 4).Text = Format(C.GIT.Cu_Added, "0.00")
            .Cells(12, 4).Text = Format(C.GIT.Mn_Added, "0.00")
            .Cells(13, 4).Text = Format(C.GIT.Se_Added, "0.00")
            .Cells(14, 4).Text = Format(C.GIT.Co_Added, "0.00")
            .Cells(15, 4).Text = Format(C.GIT.I_Added, "0.00")
            .Cells(16, 4).Text = Format(C.GIT.VitA_Added, "0.00")
            .Cells(17, 4).Text = Format(C.GIT.VitD_Added, "0.00")
            .Cells(18, 4).Text = Format(C.GIT.VitE_Added, "0.00")
            ' Added amounts exist only for the minerals and vitamins in rows 2-18. DCAD and the
            ' extra nutrients in rows 19-24 get "-".
            .Cells(19, 4).Text = "-"
            .Cells(20, 4).Text = "-"
            .Cells(21, 4).Text = "-"
            .Cells(22, 4).Text = "-"
            .Cells(23, 4).Text = "-"
            .Cells(24, 4).Text = "-"

            ' Water supplies no value for P, Mg, Se, Co, I, the vitamins or the later rows, so
            ' those cells show "-" instead of zero.
            .Cells(2, 5).Text = Format(C.GIT.WaterSource_Ca, "0.00")
                .Cells(3, 5).Text = "-"
                .Cells(4, 5).Text = "-"
            ' Water values are filled for Ca, K, S, Na, Cl, Fe, Zn, Cu and Mn, nine rows in all.
            ' Each one uses the same two-decimal format as the diet columns.
            .Cells(5, 5).Text = Format(C.GIT.WaterSource_K, "0.00")
            .Cells(6, 5).Text = Format(C.GIT.WaterSource_S, "0.00")
            .Cells(7, 5).Text = Format(C.GIT.WaterSource_Na, "0.00")
            .Cells(8, 5).Text = Format(C.GIT.WaterSource_Cl, "0.00")
            .Cells(9, 5).Text = Format(C.GIT.WaterSource_Fe, "0.00")
            .Cells(10, 5).Text = Format(C.GIT.WaterSource_Zn, "0.00")
            .Cells(11, 5).Text = Format(C.GIT.WaterSource_Cu, "0.00")
            .Cells(12, 5).Text = Format(C.GIT.WaterSource_Mn, "0.00")
            .Cells(13, 5).Text = "-"
            .Cells(14, 5).Text = "-"
            .Cells(15, 5).Text = "-"
            .Cells(16, 5).Text = "-"
            .Cells(17, 5).Text = "-"
            .Cells(18, 5).Text = "-"
            .Cells(19, 5).Text = "-"
            .Cells(20, 5).Text = "-"
            .Cells(21, 5).Text = "-"
            .Cells(22, 5).Text = "-"
            .Cells(23, 5).Text = "-"
            .Cells(24, 5).Text = "-"

            ' Supplied, under the Absorbed header, reads the _Total_Avail properties. Its unit is
            ' shared with Rqd and Balance through column 9.
            .Cells(2, 6).Text = Format(C.GIT.Ca_Total_Avail, "0.00")
            .Cells(3, 6).Text = Format(C.GIT.P_Total_Avail, "0.00")
            .Cells(4, 6).Text = Format(C.GIT.Mg_Total_Avail, "0.00")
            .Cells(5, 6).Text = Format(C.GIT.K_Total_Avail, "0.00")
            .Cells(6, 6).Text = Format(C.GIT.S_Total_Avail, "0.00")
            .Cells(7, 6).Text = Format(C.GIT.Na_Total_Avail, "0.00")
            .Cells(8, 6).Text = Format(C.GIT.Cl_Total_Avail, "0.00")
            .Cells(9, 6).Text = Format(C.GIT.Fe_Total_Avail, "0.00")
            .Cells(10, 6).Text = Format(C.GIT.Zn_Total_Avail, "0.00")
            .Cells(11, 6).Text = Format(C.GIT.Cu_Total_Avail, "0.00")
            .Cells(12, 6).Text = Format(C.GIT.Mn_Total_Avail, "0.00")
            .Cells(13, 6).Text = Format(C.GIT.Se_Total_Avail, "0.00")
            .Cells(14, 6).Text = Format(C.GIT.Co_Total_Avail, "0.00")
            .Cells(15, 6).Text = Format(C.GIT.I_Total_Avail, "0.00")
            .Cells(16, 6).Text = Format(C.GIT.VitA_Total_Avail, "0.00")
            .Cells(17, 6).Text = Format(C.GIT.VitD_Total_Avail, "0.00")
            .Cells(18, 6).Text = Format(C.GIT.VitE_Total_Avail, "0.00")
            ' Rows 19-24 get dashes in columns 6 through 10, so every body cell holds some text
            ' and the grid has no blank cells.
            .Cells(19, 6).Text = "-"
            .Cells(20, 6).Text = "-"
            .Cells(21, 6).Text = "-"
            .Cells(22, 6).Text = "-"
            .Cells(23, 6).Text = "-"
            .Cells(24, 6).Text = "-"

            ' Requirements, like supply and balance, are daily amounts in the units given in
            ' column 9 of the same row.
            .Cells(2, 7).Text = Format(C.Total_Ca_Req, "0.00")
            .Cells(3, 7).Text = Format(C.Total_P_Req, "0.00")
            .Cells(4, 7).Text = Format(C.Total_Mg_Req, "0.00")
            .Cells(5, 7).Text = Format(C.Total_K_Req, "0.00")
            .Cells(6, 7).Text = Format(C.Total_S_Req, "0.00")
            .Cells(7, 7).Text = Format(C.Total_Na_Req, "0.00")
            .Cells(8, 7).Text = Format(C.Total_Cl_Req, "0.00")
            .Cells(9, 7).Text = Format(C.Total_Fe_Req, "0.00")
            .Cells(10, 7).Text = Format(C.Total_Zn_Req, "0.00")
            .Cells(11, 7).Text = Format(C.Total_Cu_Req, "0.00")
            .Cells(12, 7).Text = Format(C.Total_Mn_Req, "0.00")
            .Cells(13, 7).Text = Format(C.Total_Se_Req, "0.00")
            .Cells(14, 7).Text = Format(C.Total_Co_Req, "0.00")
            .Cells(15, 7).Text = Format(C.Total_I_Req, "0.00")
            .Cells(16, 7).Text = Format(C.Total_VitA_Req, "0.00")
            .Cells(17, 7).Text = Format(C.Total_VitD_Req, "0.00")
            .Cells(18, 7).Text = Format(C.Total_VitE_Req, "0.00")
            ' Requirements exist only for rows 2-18 in this table, so the DCAD and extra-nutrient
            ' rows get dashes here as well.
            .Cells(19, 7).Text = "-"
            .Cells(20, 7).Text = "-"
            .Cells(21, 7).Text = "-"
            .Cells(22, 7).Text = "-"
            .Cells(23, 7).Text = "-"
            .Cells(24, 7).Text = "-"

            ' Balance is read directly from C rather than from C.GIT. The "0.00" format keeps the
            ' sign, so a shortfall of -3.456 shows as "-3.46". In the body, column 8 holds only
            ' the figure and column 9 its unit. The two-column span exists only in header row 1.
            .Cells(2, 8).Text = Format(C.Ca_Balance, "0.00")
            .Cells(3, 8).Text = Format(C.P_Balance, "0.00")
            .Cells(4, 8).Text = Format(C.Mg_Balance, "0.00")
            .Cells(5, 8).Text = Format(C.K_Balance, "0.00")
            .Cells(6, 8).Text = Format(C.S_Balance, "0.00")
            .Cells(7, 8).Text = Format(C.Na_Balance, "0.00")
            .Cells(8, 8).Text = Format(C.Cl_Balance, "0.00")
            .Cells(9, 8).Text = Format(C.Fe_Balance, "0.00")
            .Cells(10, 8).Text = Format(C.Zn_Balance, "0.00")
            .Cells(11, 8).Text = Format(C.Cu_Balance, "0.00")
            .Cells(12, 8).Text = Format(C.Mn_Balance, "0.00")
            .Cells(13, 8).Text = Format(C.Se_Balance, "0.00")
            .Cells(14, 8).Text = Format(C.Co_Balance, "0.00")
            .Cells(15, 8).Text = Format(C.I_Balance, "0.00")
            .Cells(16, 8).Text = Format(C.VitA_Balance, "0.00")
            .Cells(17, 8).Text = Format(C.VitD_Balance, "0.00")
            .Cells(18, 8).Text = Format(C.VitE_Balance, "0.00")
            .Cells(19, 8).Text = "-"
            .Cells(20, 8).Text = "-"
            .Cells(21, 8).Text = "-"
            .Cells(22, 8).Text = "-"
            .Cells(23, 8).Text = "-"
            .Cells(24, 8).Text = "-"

            ' One unit column serves Supplied, Rqd and Balance: g/day for macrominerals, mg/day
            ' for trace minerals, KIU/day or IU/day for vitamins.
            .Cells(2, 9).Text = RM.GetString("g/day")
            .Cells(3, 9).Text = RM.GetString("g/day")
            .Cells(4, 9).Text = RM.GetString("g/day")
            .Cells(5, 9).Text = RM.GetString("g/day")
            .Cells(6, 9).Text = RM.GetString("g/day")
            .Cells(7, 9).Text = RM.GetString("g/day")
            .Cells(8, 9).Text = RM.GetString("g/day")
            .Cells(9, 9).Text = RM.GetString("mg/day")
            .Cells(10, 9).Text = RM.GetString("mg/day")
            .Cells(11, 9).Text = RM.GetString("mg/day")
            .Cells(12, 9).Text = RM.GetString("mg/day")
            .Cells(13, 9).Text = RM.GetString("mg/day")
            .Cells(14, 9).Text = RM.GetString("mg/day")
            .Cells(15, 9).Text = RM.GetString("mg/day")
            .Cells(16, 9).Text = RM.GetString("KIU/day")
            .Cells(17, 9).Text = RM.GetString("KIU/day")
            .Cells(18, 9).Text = RM.GetString("IU/day")
            ' The rows without Supplied, Rqd or Balance figures also get a dash in the unit
            ' column, keeping that column in step with columns 6-8.
            .Cells(19, 9).Text = "-"
            .Cells(20, 9).Text = "-"
            .Cells(21, 9).Text = "-"
            .Cells(22, 9).Text = "-"
            .Cells(23, 9).Text = "-"
            .Cells(24, 9).Text = "-"

            ' per_X_Req is a fraction of the requirement. It is scaled to percent and rounded to a
            ' whole number, so 0.954 shows as "95".
            .Cells(2, 10).Text = Format(C.per_Ca_Req * 100, "0")
            .Cells(3, 10).Text = Format(C.per_P_Req * 100, "0")
            .Cells(4, 10).Text = Format(C.per_Mg_Req * 100, "0")
            .Cells(5, 10).Text = Format(C.per_K_Req * 100, "0")
            .Cells(6, 10).Text = Format(C.per_S_Req * 100, "0")
            .Cells(7, 10).Text = Format(C.per_Na_Req * 100, "0")
            .Cells(8, 10).Text = Format(C.per_Cl_Req * 100, "0")
            .Cells(9, 10).Text = Format(C.per_Fe_Req * 100, "0")
            .Cells(10, 10).Text = Format(C.per_Zn_Req * 100, "0")
            .Cells(11, 10).Text = Format(C.per_Cu_Req * 100, "0")
            .Cells(12, 10).Text = Format(C.per_Mn_Req * 100, "0")
            .Cells(13, 10).Text = Format(C.per_Se_Req * 100, "0")
            .Cells(14, 10).Text = Format(C.per_Co_Req * 100, "0")
            .Cells(15, 10).Text = Format(C.per_I_Req * 100, "0")
            .Cells(16, 10).Text = Format(C.per_VitA_Req * 100, "0")
            .Cells(17, 10).Text = Format(C.per_VitD_Req * 100, "0")
            .Cells(18, 10).Text = Format(C.per_VitE_Req * 100, "0")
            ' No percentage is computed for rows 19-24, which matches the dashes in the Rqd and
            ' Balance columns of those rows.
            .Cells(19, 10).Text = "-"
            .Cells(20, 10).Text = "-"
            .Cells(21, 10).Text = "-"
            .Cells(22, 10).Text = "-"
            .Cells(23, 10).Text = "-"
            .Cells(24, 10).Text = "-"

            ' The macromineral rows 2-8 have no organic share and print dashes.
            .Cells(2, 11).Text = "-"
            .Cells(3, 11).Text = "-"
            .Cells(4, 11).Text = "-"
            .Cells(5, 11).Text = "-"
            .Cells(6, 11).Text = "-"
            .Cells(7, 11).Text = "-"
            .Cells(8, 11).Text = "-"
            ' An organic share is reported only for Fe, Zn, Cu, Mn, Se, Co and, in row 24,
            ' chromium. All other rows show "-".
            .Cells(9, 11).Text = Format(C.GIT.per_Organic_Fe, "0.00")
            ' The organic values are printed as stored, with two decimals. Unlike the %Rqd column,
            ' they are not multiplied by 100.
            .Cells(10, 11).Text = Format(C.GIT.per_Org_Zinc, "0.00")
            .Cells(11, 11).Text = Format(C.GIT.per_Org_Copper, "0.00")
            .Cells(12, 11).Text = Format(C.GIT.per_Org_Manganese, "0.00")
            .Cells(13, 11).Text = Format(C.GIT.per_Org_Selenium, "0.00")
            .Cells(14, 11).Text = Format(C.GIT.per_Org_Cobalt, "0.00")
            ' Iodine in row 15, the vitamins and rows 19-23 show dashes. Row 24 below is the one
            ' later row that still gets a value.
            .Cells(15, 11).Text = "-"
            .Cells(16, 11).Text = "-"
            .Cells(17, 11).Text = "-"
            .Cells(18, 11).Text = "-"
            .Cells(19, 11).Text = "-"
            .Cells(20, 11).Text = "-"
            .Cells(21, 11).Text = "-"
            .Cells(22, 11).Text = "-"
            .Cells(23, 11).Text = "-"
            ' Chromium is the only row from 19 to 24 with a figure in this column, even though it
            ' shows dashes in columns 4-10.
            .Cells(24, 11).Text = Format(C.GIT.per_Org_Chromium, "0.00")

            ' Column widths add up to 20 in: 2 + 1.5×5 + 2 + 1.5×4 + 2.5. That total must match
            ' the table width set below, so change both together.
            For x As Integer = 0 To 11
                ' Each index from 0 to 11 has its own case, so every column gets an explicit
                ' width. An index with no case would keep the width the table gives it by default.
                Select Case x
                    Case 0
                        ' Column 0 holds the nutrient names and is 2 in wide. Column 6 matches it
                        ' at 2 in, and column 11, under the Organic header, is the widest at 2.5
                        ' in.
                        .Cols(x).Width = New Unit(2, UnitTypeEnum.Inch)
                    Case 1
                        .Cols(x).Width = New Unit(1.5, UnitTypeEnum.Inch)
                    Case 2
                        .Cols(x).Width = New Unit(1.5, UnitTypeEnum.Inch)
                    Case 3
                        .Cols(x).Width = New Unit(1.5, UnitTypeEnum.Inch)
                    Case 4
                        .Cols(x).Width = New Unit(1.5, UnitTypeEnum.Inch)
                    Case 5
                        .Cols(x).Width = New Unit(1.5, UnitTypeEnum.Inch)
                    Case 6
                        .Cols(x).Width = New Unit(2, UnitTypeEnum.Inch)
                    Case 7
                        .Cols(x).Width = New Unit(1.5, UnitTypeEnum.Inch)
                    Case 8
                        .Cols(x).Width = New Unit(1.5, UnitTypeEnum.Inch)
                    Case 9
                        .Cols(x).Width = New Unit(1.5, UnitTypeEnum.Inch)
                    Case 10
                        .Cols(x).Width = New Unit(1.5, UnitTypeEnum.Inch)
                    Case 11
                        .Cols(x).Width = New Unit(2.5, UnitTypeEnum.Inch)
                End Select
            Next
            ' The bound 24 is the last nutrient row. A row added past it would keep the default
            ' vertical alignment and padding.
            For x As Integer = 0 To 11
                For y As Integer = 0 To 24
                    ' This pass reapplies vertical centring to the header rows and sets it for the
                    ' first time on body rows 2-24. With 0.1 in of padding on each side, a 1.5 in
                    ' column leaves 1.3 in for text.
                    .Cells(y, x).Style.TextAlignVert = AlignVertEnum.Center
                    .Cells(y, x).CellStyle.Padding.Left = New Unit(0.1, UnitTypeEnum.Inch)
                    .Cells(y, x).CellStyle.Padding.Right = New Unit(0.1, UnitTypeEnum.Inch)
                Next
            Next
            ' Unit columns 2 and 9 are left-aligned so each unit reads directly after its
            ' right-aligned number.
            .Cols(0).Style.TextAlignHorz = AlignHorzEnum.Left
            ' Number columns are right-aligned so decimal points line up down each column, since
            ' every value in a column uses the same format.
            .Cols(1).Style.TextAlignHorz = AlignHorzEnum.Right
            .Cols(2).Style.TextAlignHorz = AlignHorzEnum.Left
            .Cols(3).Style.TextAlignHorz = AlignHorzEnum.Right
            .Cols(4).Style.TextAlignHorz = AlignHorzEnum.Right
            .Cols(5).Style.TextAlignHorz = AlignHorzEnum.Right
            .Cols(6).Style.TextAlignHorz = AlignHorzEnum.Right
            .Cols(7).Style.TextAlignHorz = AlignHorzEnum.Right
            .Cols(8).Style.TextAlignHorz = AlignHorzEnum.Right
            .Cols(9).Style.TextAlignHorz = AlignHorzEnum.Left
            .Cols(10).Style.TextAlignHorz = AlignHorzEnum.Right
            .Cols(11).Style.TextAlignHorz = AlignHorzEnum.Right

            ' A zero-width white left border is set on columns 2 and 9. The grid lines applied at
            ' the end of the method are set separately.
            .Cols(2).Style.Borders.Left = New LineDef(New Unit(0, UnitTypeEnum.Inch), Color.White)
            .Cols(9).Style.Borders.Left = New LineDef(New Unit(0, UnitTypeEnum.Inch), Color.White)
            ' The height is accumulated as a Single so that the fractional 0.5 in steps are kept
            ' exactly.
            Dim Height As Single = 0
            ' Every row is 0.5 in tall and the total is summed in step, so 25 rows give a 12.5 in
            ' table height.
            For i As Integer = 0 To .Rows.Count - 1
                ' The loop runs over whatever rows exist at this point, so the height always
                ' matches the row count and needs no separate change when rows are added.
                .Rows(i).Height = New Unit(0.5, UnitTypeEnum.Inch)
                Height = Height + 0.5
            Next
            ' Fixed at the sum of the column widths above.
            .Width = New Unit(20, UnitTypeEnum.Inch)
            ' The table height is set from the running sum rather than a constant. For 25 rows it
            ' comes to 12.5 in.
            .Height = New Unit(Height, UnitTypeEnum.Inch)
            ' Grid lines are applied last, as one black LineDef on all borders, after the white
            ' left borders set on columns 2 and 9.
            .Style.GridLines.All = New LineDef(System.Drawing.Color.Black)
        End With
    End Function

   
End Module

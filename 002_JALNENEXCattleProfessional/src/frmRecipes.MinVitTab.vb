' Builds a mineral and vitamin report on the fourth sheet of the fpOutputs spreadsheet control in
' the recipe form. SetUp_MinVit_Tab resets that sheet to a fixed grid and writes a two-row header
' with merged cells. It then lists 23 nutrient labels down the first column. When workingC is set,
' it fills each nutrient row with values read from workingC and its GIT member, formatted as text
' and often followed by a localized unit label from RM, and puts "-" where a column has no value
' for that nutrient. Finally it sizes columns 0 to 9 to their content and calls
' AppearanceFunctions.ExtendColumn on the control.
Imports JALNENEX.Cattle_Class_Library
Imports FarPoint.Win.Spread

Partial Public Class frmRecipes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the sheet from scratch on every call, so it can be run again after the working data
    ''' changes. When workingC is Nothing, the earlier clear leaves only the headers and nutrient
    ''' labels. Row and column positions are hard-coded here, so the label block and every value
    ''' block must keep the same row order: a nutrient moved in one block but not the others would
    ''' show another nutrient's numbers.
    ''' </summary>
    Sub SetUp_MinVit_Tab()
        With fpOutputs.Sheets(3)
            .ColumnHeader.Visible = False
            .RowHeader.Visible = False
            ' The first column holds the nutrient names and the first two rows hold the header, so
            ' freezing them keeps both in view while the user scrolls the values.
            .FrozenColumnCount = 1
            .FrozenRowCount = 2
            ' 25 rows are two header rows plus one row for each of the 23 nutrients at indices 2
            ' to 24; values are written into columns 0 to 9.
            .Rows.Count = 25
            .Columns.Count = 11
            ' Clears the whole grid first so that no value from an earlier call stays visible,
            ' which matters most when workingC is Nothing and no values get written below.
            .ClearRange(0, 0, .Rows.Count, .Columns.Count, False)
            .Cells(0, 0).Text = RM.GetString("Nutrient")
            ' Single-level headings span rows 0 and 1, so they line up with the two-level
            ' "Absorbed" group beside them.
            .Cells(0, 0).RowSpan = 2
            .Cells(0, 1).Text = RM.GetString("Diet Concentration")
            .Cells(0, 1).RowSpan = 2
            .Cells(0, 2).Text = RM.GetString("Diet Intake")
            .Cells(0, 2).RowSpan = 2
            .Cells(0, 3).Text = RM.GetString("Added")
            .Cells(0, 3).RowSpan = 2
            .Cells(0, 4).Text = RM.GetString("Water Intake")
            .Cells(0, 4).RowSpan = 2
            .Cells(0, 5).Text = RM.GetString("Absorbed")
            ' "Absorbed" spans columns 5 to 7 in row 0, and its three subheadings Supplied, Rqd
            ' and Balance sit under it in row 1. That is why this heading gets a ColumnSpan
            ' instead of a RowSpan.
            .Cells(0, 5).ColumnSpan = 3
            .Cells(1, 5).Text = RM.GetString("Supplied")
            .Cells(1, 6).Text = RM.GetString("Rqd")
            .Cells(1, 7).Text = RM.GetString("Balance")
            .Cells(0, 8).Text = RM.GetString("%Rqd")
            .Cells(0, 8).RowSpan = 2
            .Cells(0, 9).Text = RM.GetString("Organic (%Total)")
            .Cells(0, 9).RowSpan = 2

            ' Nutrient rows start at index 2, directly under the two header rows. The row index
            ' set here decides which workingC value lands beside each label in every block below:
            ' for example Ca is row 2, Fe row 9, Vit-A row 16 and Chromium row 24.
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



            ' Every value cell depends on workingC, so without it the sheet shows only headings
            ' and labels.
            If Not IsNothing(workingC) Then
                ' Column 1 shows diet concentration with two decimals. Macro minerals in rows 2 to
                ' 8 carry a %DM label, and trace minerals in rows 9 to 15 carry a ppm label.
                .Cells(2, 1).Text = Format(workingC.GIT.per_Ca_Total, "0.00") + " " + RM.GetString("%DM") ' Diet Concentration
                .Cells(3, 1).Text = Format(workingC.GIT.per_P_Total, "0.00") + " " + RM.GetString("%DM")
                .Cells(4, 1).Text = Format(workingC.GIT.per_Mg_Total, "0.00") + " " + RM.GetString("%DM")
                .Cells(5, 1).Text = Format(workingC.GIT.per_K_Total, "0.00") + " " + RM.GetString("%DM")
                .Cells(6, 1).Text = Format(workingC.GIT.per_S_Total, "0.00") + " " + RM.GetString("%DM")
                .Cells(7, 1).Text = Format(workingC.GIT.per_Na_Total, "0.00") + " " + RM.GetString("%DM")
                .Cells(8, 1).Text = Format(workingC.GIT.per_Cl_Total, "0.00") + " " + RM.GetString("%DM")
                .Cells(9, 1).Text = Format(workingC.GIT.ppm_Fe_Total, "0.00") + " " + RM.GetString("ppm")
                .Cells(10, 1).Text = Format(workingC.GIT.ppm_Zn_Total, "0.00") + " " + RM.GetString("ppm")
                .Cells(11, 1).Text = Format(workingC.GIT.ppm_Cu_Total, "0.00") + " " + RM.GetString("ppm")
                .Cells(12, 1).Text = Format(workingC.GIT.ppm_Mn_Total, "0.00") + " " + RM.GetString("ppm")
                .Cells(13, 1).Text = Format(workingC.GIT.ppm_Se_Total, "0.00") + " " + RM.GetString("ppm")
                .Cells(14, 1).Text = Format(workingC.GIT.ppm_Co_Total, "0.00") + " " + RM.GetString("ppm")
                .Cells(15, 1).Text = Format(workingC.GIT.ppm_I_Total, "0.00") + " " + RM.GetString("ppm")
                ' The vitamin rows read the same GIT properties in both branches and pass each
                ' through DisplayPerWeight. In this code the Metric setting only chooses whether
                ' the label says per kg or per lb.
                If My.Settings.Metric Then
                    .Cells(16, 1).Text = Format(DisplayPerWeight(workingC.GIT.KIU_kg_VitA_Total), "0.00") + " " + RM.GetString("KIU/kg")
                    .Cells(17, 1).Text = Format(DisplayPerWeight(workingC.GIT.KIU_kg_VitD_Total), "0.00") + " " + RM.GetString("KIU/kg")
                    .Cells(18, 1).Text = Format(DisplayPerWeight(workingC.GIT.IU_kg_VitE_Total), "0.00") + " " + RM.GetString("IU/kg")
                Else
                    .Cells(16, 1).Text = Format(DisplayPerWeight(workingC.GIT.KIU_kg_VitA_Total), "0.00") + " " + RM.GetString("KIU/lb")
                    .Cells(17, 1).Text = Format(DisplayPerWeight(workingC.GIT.KIU_kg_VitD_Total), "0.00") + " " + RM.GetString("KIU/lb")
                    .Cells(18, 1).Text = Format(DisplayPerWeight(workingC.GIT.IU_kg_VitE_Total), "0.00") + " " + RM.GetString("IU/lb")
                End If
                ' DCAD values use the "0" format, so they show as whole numbers, for example 123.6
                ' shows as "124 meq/kg". Every other cell in these two rows is "-".
                .Cells(19, 1).Text = Format(workingC.DCAD1, "0") + " " + RM.GetString("meq/kg")
                .Cells(20, 1).Text = Format(workingC.DCAD2, "0") + " " + RM.GetString("meq/kg")
                ' Niacin concentration is labelled %DM, while biotin, choline and chromium read
                ' their *_DietConc properties and are labelled ppm.
                .Cells(21, 1).Text = Format(workingC.GIT.per_Niacin_Total, "0.00") + " " + RM.GetString("%DM")
                .Cells(22, 1).Text = Format(workingC.GIT.Biotin_DietConc, "0.00") + " " + RM.GetString("ppm")
                .Cells(23, 1).Text = Format(workingC.GIT.Choline_DietConc, "0.00") + " " + RM.GetString("ppm")
                .Cells(24, 1).Text = Format(workingC.GIT.Chromium_DietConc, "0.00") + " " + RM.GetString("ppm")

                ' Column 2, diet intake, is formatted to two decimals with no unit label.
                .Cells(2, 2).Text = Format(workingC.GIT.Ca_Diet_Total, "0.00") ' Diet Intake
                .Cells(3, 2).Text = Format(workingC.GIT.P_Diet_Total, "0.00")
                .Cells(4, 2).Text = Format(workingC.GIT.Mg_Diet_Total, "0.00")
                .Cells(5, 2).Text = Format(workingC.GIT.K_Diet_Total, "0.00")
                .Cells(6, 2).Text = Format(workingC.GIT.S_Diet_Total, "0.00")
                .Cells(7, 2).Text = Format(workingC.GIT.Na_Diet_Total, "0.00")
                .Cells(8, 2).Text = Format(workingC.GIT.Cl_Diet_Total, "0.00")
                .Cells(9, 2).Text = Format(workingC.GIT.Fe_Diet_Total, "0.00")
                .Cells(10, 2).Text = Format(workingC.GIT.Zn_Diet_Total, "0.00")
                .Cells(11, 2).Text = Format(workingC.GIT.Cu_Diet_Total, "0.00")
                .Cells(12, 2).Text = Format(workingC.GIT.Mn_Diet_Total, "0.00")
                .Cells(13, 2).Text = Format(workingC.GIT.Se_Diet_Total, "0.00")
                .Cells(14, 2).Text = Format(workingC.GIT.Co_Diet_Total, "0.00")
                .Cells(15, 2).Text = Format(workingC.GIT.I_Diet_Total, "0.00")
                .Cells(16, 2).Text = Format(workingC.GIT.VitA_Diet_Total, "0.00")
                .Cells(17, 2).Text = Format(workingC.GIT.VitD_Diet_Total, "0.00")
                .Cells(18, 2).Text = Format(workingC.GIT.VitE_Diet_Total, "0.00")
                .Cells(19, 2).Text = "-" ' DCAD1
                .Cells(20, 2).Text = "-" ' DCAD2
                ' Niacin intake is multiplied by 1000 before formatting, so a stored 0.0125
                ' displays as "12.50". No other intake value is scaled here.
                .Cells(21, 2).Text = Format(workingC.GIT.Niacin_Total * 1000, "0.00")
                .Cells(22, 2).Text = Format(workingC.GIT.Biotin_Total, "0.00")
                .Cells(23, 2).Text = Format(workingC.GIT.Choline_Total, "0.00")
                .Cells(24, 2).Text = Format(workingC.GIT.Chromium_Total, "0.00")


                ' Column 3, added amounts, has values only for the 17 minerals and vitamins in
                ' rows 2 to 18. The DCAD and the four rows after them show "-".
                .Cells(2, 3).Text = Format(workingC.GIT.Ca_Added, "0.00") ' Added
                .Cells(3, 3).Text = Format(workingC.GIT.P_Added, "0.00")
                .Cells(4, 3).Text = Format(workingC.GIT.Mg_Added, "0.00")
                .Cells(5, 3).Text = Format(workingC.GIT.K_Added, "0.00")
                .Cells(6, 3).Text = Format(workingC.GIT.S_Added, "0.00")
                .Cells(7, 3).Text = Format(workingC.GIT.Na_Added, "0.00")
                .Cells(8, 3).Text = Format(workingC.GIT.Cl_Added, "0.00")
                .Cells(9, 3).Text = Format(workingC.GIT.Fe_Added, "0.00")
                .Cells(10, 3).Text = Format(workingC.GIT.Zn_Added, "0.00")
                .Cells(11, 3).Text = Format(workingC.GIT.Cu_Added, "0.00")
                .Cells(12, 3).Text = Format(workingC.GIT.Mn_Added, "0.00")
                .Cells(13, 3).Text = Format(workingC.GIT.Se_Added, "0.00")
                .Cells(14, 3).Text = Format(workingC.GIT.Co_Added, "0.00")
                .Cells(15, 3).Text = Format(workingC.GIT.I_Added, "0.00")
                .Cells(16, 3).Text = Format(workingC.GIT.VitA_Added, "0.00")
                .Cells(17, 3).Text = Format(workingC.GIT.VitD_Added, "0.00")
                .Cells(18, 3).Text = Format(workingC.GIT.VitE_Added, "0.00")
                .Cells(19, 3).Text = "-" ' DCAD 1
                .Cells(20, 3).Text = "-" ' DCAD 2
                .Cells(21, 3).Text = "-" ' Niacin
                .Cells(22, 3).Text = "-" ' Biotin
                .Cells(23, 3).Text = "-" ' Choline
                .Cells(24, 3).Text = "-" ' Chromium


                ' Column 4, water intake, has values only for Ca, K, S, Na, Cl, Fe, Zn, Cu and Mn.
                ' Every other row in this column shows "-".
                .Cells(2, 4).Text = Format(workingC.GIT.WaterSource_Ca, "0.00") ' Water Intake
                .Cells(3, 4).Text = "-"
                .Cells(4, 4).Text = "-"
                .Cells(5, 4).Text = Format(workingC.GIT.WaterSource_K, "0.00")
                .Cells(6, 4).Text = Format(workingC.GIT.WaterSource_S, "0.00")
                .Cells(7, 4).Text = Format(workingC.GIT.WaterSource_Na, "0.00")
                .Cells(8, 4).Text = Format(workingC.GIT.WaterSource_Cl, "0.00")
                .Cells(9, 4).Text = Format(workingC.GIT.WaterSource_Fe, "0.00")
                .Cells(10, 4).Text = Format(workingC.GIT.WaterSource_Zn, "0.00")
                .Cells(11, 4).Text = Format(workingC.GIT.WaterSource_Cu, "0.00")
                .Cells(12, 4).Text = Format(workingC.GIT.WaterSource_Mn, "0.00")
                .Cells(13, 4).Text = "-"
                .Cells(14, 4).Text = "-"
                .Cells(15, 4).Text = "-"
                .Cells(16, 4).Text = "-"
                .Cells(17, 4).Text = "-"
                .Cells(18, 4).Text = "-"
                .Cells(19, 4).Text = "-" ' DCAD 1
                .Cells(20, 4).Text = "-" ' DCAD 2
                .Cells(21, 4).Text = "-" ' Niacin
                .Cells(22, 4).Text = "-" ' Biotin
                .Cells(23, 4).Text = "-" ' Choline
                .Cells(24, 4).Text = "-" ' Chromium


                ' Column 5, the Supplied part of the Absorbed group, shows the available amount
                ' for the 17 minerals and vitamins and "-" for rows 19 to 24.
                .Cells(2, 5).Text = Format(workingC.GIT.Ca_Total_Avail, "0.00") ' Absorbed
                .Cells(3, 5).Text = Format(workingC.GIT.P_Total_Avail, "0.00")
                .Cells(4, 5).Text = Format(workingC.GIT.Mg_Total_Avail, "0.00")
                .Cells(5, 5).Text = Format(workingC.GIT.K_Total_Avail, "0.00")
                .Cells(6, 5).Text = Format(workingC.GIT.S_Total_Avail, "0.00")
                .Cells(7, 5).Text = Format(workingC.GIT.Na_Total_Avail, "0.00")
                .Cells(8, 5).Text = Format(workingC.GIT.Cl_Total_Avail, "0.00")
                .Cells(9, 5).Text = Format(workingC.GIT.Fe_Total_Avail, "0.00")
                .Cells(10, 5).Text = Format(workingC.GIT.Zn_Total_Avail, "0.00")
                .Cells(11, 5).Text = Format(workingC.GIT.Cu_Total_Avail, "0.00")
                .Cells(12, 5).Text = Format(workingC.GIT.Mn_Total_Avail, "0.00")
                .Cells(13, 5).Text = Format(workingC.GIT.Se_Total_Avail, "0.00")
                .Cells(14, 5).Text = Format(workingC.GIT.Co_Total_Avail, "0.00")
                .Cells(15, 5).Text = Format(workingC.GIT.I_Total_Avail, "0.00")
                .Cells(16, 5).Text = Format(workingC.GIT.VitA_Total_Avail, "0.00")
                .Cells(17, 5).Text = Format(workingC.GIT.VitD_Total_Avail, "0.00")
                .Cells(18, 5).Text = Format(workingC.GIT.VitE_Total_Avail, "0.00")
                .Cells(19, 5).Text = "-" ' DCAD 1
                .Cells(20, 5).Text = "-" ' DCAD 2
                .Cells(21, 5).Text = "-" ' Niacin
                .Cells(22, 5).Text = "-" ' Biotin
                .Cells(23, 5).Text = "-" ' Choline
                .Cells(24, 5).Text = "-" ' Chromium


                ' Column 6, required amounts, reads its totals from workingC itself rather than
                ' from workingC.GIT, as the balance and percentage columns also do.
                .Cells(2, 6).Text = Format(workingC.Total_Ca_Req, "0.00") ' Rqd
                .Cells(3, 6).Text = Format(workingC.Total_P_Req, "0.00")
                .Cells(4, 6).Text = Format(workingC.Total_Mg_Req, "0.00")
                .Cells(5, 6).Text = Format(workingC.Total_K_Req, "0.00")
                .Cells(6, 6).Text = Format(workingC.Total_S_Req, "0.00")
                .Cells(7, 6).Text = Format(workingC.Total_Na_Req, "0.00")
                .Cells(8, 6).Text = Format(workingC.Total_Cl_Req, "0.00")
                .Cells(9, 6).Text = Format(workingC.Total_Fe_Req, "0.00")
                .Cells(10, 6).Text = Format(workingC.Total_Zn_Req, "0.00")
                .Cells(11, 6).Text = Format(workingC.Total_Cu_Req, "0.00")
                .Cells(12, 6).Text = Format(workingC.Total_Mn_Req, "0.00")
                .Cells(13, 6).Text = Format(workingC.Total_Se_Req, "0.00")
                .Cells(14, 6).Text = Format(workingC.Total_Co_Req, "0.00")
                .Cells(15, 6).Text = Format(workingC.Total_I_Req, "0.00")
                .Cells(16, 6).Text = Format(workingC.Total_VitA_Req, "0.00")
                .Cells(17, 6).Text = Format(workingC.Total_VitD_Req, "0.00")
                .Cells(18, 6).Text = Format(workingC.Total_VitE_Req, "0.00")
                .Cells(19, 6).Text = "-" ' DCAD 1
                .Cells(20, 6).Text = "-" ' DCAD 2
                .Cells(21, 6).Text = "-" ' Niacin
                .Cells(22, 6).Text = "-" ' Biotin
                .Cells(23, 6).Text = "-" ' Choline
                .Cells(24, 6).Text = "-" ' Chromium


                ' The balance unit follows the row group. Rows 2 to 8 are labelled g/day, rows 9
                ' to 15 mg/day, Vit-A and Vit-D KIU/day, and Vit-E IU/day.
                .Cells(2, 7).Text = Format(workingC.Ca_Balance, "0.00") + " " + RM.GetString("g/day")
                .Cells(3, 7).Text = Format(workingC.P_Balance, "0.00") + " " + RM.GetString("g/day")
                .Cells(4, 7).Text = Format(workingC.Mg_Balance, "0.00") + " " + RM.GetString("g/day")
                .Cells(5, 7).Text = Format(workingC.K_Balance, "0.00") + " " + RM.GetString("g/day")
                .Cells(6, 7).Text = Format(workingC.S_Balance, "0.00") + " " + RM.GetString("g/day")
                .Cells(7, 7).Text = Format(workingC.Na_Balance, "0.00") + " " + RM.GetString("g/day")
                .Cells(8, 7).Text = Format(workingC.Cl_Balance, "0.00") + " " + RM.GetString("g/day")
                .Cells(9, 7).Text = Format(workingC.Fe_Balance, "0.00") + " " + RM.GetString("mg/day")
                .Cells(10, 7).Text = Format(workingC.Zn_Balance, "0.00") + " " + RM.GetString("mg/day")
                .Cells(11, 7).Text = Format(workingC.Cu_Balance, "0.00") + " " + RM.GetString("mg/day")
                .Cells(12, 7).Text = Format(workingC.Mn_Balance, "0.00") + " " + RM.GetString("mg/day")
                .Cells(13, 7).Text = Format(workingC.Se_Balance, "0.00") + " " + RM.GetString("mg/day")
                .Cells(14, 7).Text = Format(workingC.Co_Balance, "0.00") + " " + RM.GetString("mg/day")
                .Cells(15, 7).Text = Format(workingC.I_Balance, "0.00") + " " + RM.GetString("mg/day")
                .Cells(16, 7).Text = Format(workingC.VitA_Balance, "0.00") + " " + RM.GetString("KIU/day")
                .Cells(17, 7).Text = Format(workingC.VitD_Balance, "0.00") + " " + RM.GetString("KIU/day")
                .Cells(18, 7).Text = Format(workingC.VitE_Balance, "0.00") + " " + RM.GetString("IU/day")
                .Cells(19, 7).Text = "-"
                .Cells(20, 7).Text = "-"
                .Cells(21, 7).Text = "-"
                .Cells(22, 7).Text = "-"
                .Cells(23, 7).Text = "-"
                .Cells(24, 7).Text = "-"


                ' The "0%" format multiplies by 100 and rounds to a whole number, so these
                ' properties are read as fractions: for example 0.954 shows as "95%" and 1.2 shows
                ' as "120%".
                .Cells(2, 8).Text = Format(workingC.per_Ca_Req, "0%") ' As %Rqd
                .Cells(3, 8).Text = Format(workingC.per_P_Req, "0%")
                .Cells(4, 8).Text = Format(workingC.per_Mg_Req, "0%")
                .Cells(5, 8).Text = Format(workingC.per_K_Req, "0%")
                .Cells(6, 8).Text = Format(workingC.per_S_Req, "0%")
                .Cells(7, 8).Text = Format(workingC.per_Na_Req, "0%")
                .Cells(8, 8).Text = Format(workingC.per_Cl_Req, "0%")
                .Cells(9, 8).Text = Format(workingC.per_Fe_Req, "0%")
                .Cells(10, 8).Text = Format(workingC.per_Zn_Req, "0%")
                .Cells(11, 8).Text = Format(workingC.per_Cu_Req, "0%")
                .Cells(12, 8).Text = Format(workingC.per_Mn_Req, "0%")
                .Cells(13, 8).Text = Format(workingC.per_Se_Req, "0%")
                .Cells(14, 8).Text = Format(workingC.per_Co_Req, "0%")
                .Cells(15, 8).Text = Format(workingC.per_I_Req, "0%")
                .Cells(16, 8).Text = Format(workingC.per_VitA_Req, "0%")
                .Cells(17, 8).Text = Format(workingC.per_VitD_Req, "0%")
                .Cells(18, 8).Text = Format(workingC.per_VitE_Req, "0%")
                .Cells(19, 8).Text = "-"
                .Cells(20, 8).Text = "-"
                .Cells(21, 8).Text = "-"
                .Cells(22, 8).Text = "-"
                .Cells(23, 8).Text = "-"
                .Cells(24, 8).Text = "-"

                ' Column 9, the organic share of the total, has values only for Fe, Zn, Cu, Mn,
                ' Se, Co and Chromium. Unlike column 8, "%" is appended as text with no scaling,
                ' so a value of 12.5 shows as "12.50%".
                .Cells(2, 9).Text = "-"
                .Cells(3, 9).Text = "-"
                .Cells(4, 9).Text = "-"
                .Cells(5, 9).Text = "-"
                .Cells(6, 9).Text = "-"
                .Cells(7, 9).Text = "-"
                .Cells(8, 9).Text = "-"
                .Cells(9, 9).Text = Format(workingC.GIT.per_Organic_Fe, "0.00") + "%"
                .Cells(10, 9).Text = Format(workingC.GIT.per_Org_Zinc, "0.00") + "%"
                .Cells(11, 9).Text = Format(workingC.GIT.per_Org_Copper, "0.00") + "%"
                .Cells(12, 9).Text = Format(workingC.GIT.per_Org_Manganese, "0.00") + "%"
                .Cells(13, 9).Text = Format(workingC.GIT.per_Org_Selenium, "0.00") + "%"
                .Cells(14, 9).Text = Format(workingC.GIT.per_Org_Cobalt, "0.00") + "%"
                .Cells(15, 9).Text = "-"
                .Cells(16, 9).Text = "-"
                .Cells(17, 9).Text = "-"
                .Cells(18, 9).Text = "-"
                .Cells(19, 9).Text = "-"
                .Cells(20, 9).Text = "-"
                .Cells(21, 9).Text = "-"
                .Cells(22, 9).Text = "-"
                .Cells(23, 9).Text = "-"
                .Cells(24, 9).Text = Format(workingC.GIT.per_Org_Chromium, "0.00") + "%"
            End If

            ' Width is set from each column's preferred width after all text has been written,
            ' because that width depends on the longest content. The 1.05 factor adds a small
            ' margin, for example a preferred width of 80 becomes 84. Only columns 0 to 9 are
            ' sized and centred.
            For i = 0 To 9
                .Columns(i).Width = 1.05 * .Columns(i).GetPreferredWidth
                .Columns(i).HorizontalAlignment = CellHorizontalAlignment.Center
                .Columns(i).VerticalAlignment = CellVerticalAlignment.Center
            Next

            ' Tags the final nutrient row, index 24, so it can be identified by its tag rather
            ' than by its position.
            .Rows(24).Tag = "Last Row"

        End With

        ' Runs last, after this sheet's contents, widths and alignment are all set.
        AppearanceFunctions.ExtendColumn(fpOutputs, 999, 3, False)


    End Sub

End Class

' Fills the weighted-averages grid on the composites form with the composite's nutrient, price,
' vitamin and additive values. SetUp_Weighted_Averages first has Comp compute its weighted
' averages. It then writes a 15-row list into columns 0 and 1 and a 32-row list into columns 3 and
' 4, with column 2 left as a narrow gap. When PwdProtected or HasPwdProtectedFds is set, most
' value cells hold an upper-cased "Locked" text instead of a number. The Composites_WAs_Option
' setting decides which lists are visible and how many rows remain; the visible width is then
' stored in OutputsWid before SetUp_Weighted_Averages_Excess_Rows runs.
Imports FarPoint.Win.Spread

Partial Public Class frmComposites
    Inherits System.Windows.Forms.Form

    ' Font last created for the weighted-averages grid by SetUp_Weighted_Averages.
    Private mWeightedAveragesFont As Font

    ''' <summary>
    ''' Rebuilds the whole grid from Comp on each call, so it can be called again after the
    ''' composite changes. Font, row count, column visibility, widths, row tags and OutputsWid are
    ''' all set here, in that order.
    ''' </summary>
    Public Sub SetUp_Weighted_Averages()
        '-------------------------------------------
        'sets up the form to show the weighted averages
        '-------------------------------------------
        If IsNothing(Comp) Then Exit Sub
        ' Final number of grid rows. It is set from rowIndex after the left and/or right list,
        ' depending on Composites_WAs_Option, and stays 0 until one of those Select Case branches
        ' assigns it.
        Dim r As Integer

        ' Protection applies if either flag is set. Either one switches the fill to the branch
        ' that hides most values behind the "Locked" text.
        Dim [protected] As Boolean = False
        If PwdProtected OrElse HasPwdProtectedFds Then
            [protected] = True
        End If

        ' Must run before any Comp property is read below, or the cells would show averages from
        ' an earlier state of the composite.
        Comp.ComputeWeightedAverages()

        ' The grid font takes only the family name of the program font and uses a fixed 8-point
        ' size, whatever size the setting holds.
        Dim tf As Font = New Font(My.MySettings.Default.ProgramFont.Name, 8)
        fpWeightedAverages.Font = tf
        ' The grid is moved to the new font first, and only then is the font from the previous
        ' call disposed. This way the grid never points at a disposed font, and repeated calls do
        ' not pile up undisposed Font objects.
        If mWeightedAveragesFont IsNot Nothing Then mWeightedAveragesFont.Dispose()
        mWeightedAveragesFont = tf

        ' The horizontal bar is kept on so the grid's height does not change as columns are shown
        ' or hidden; the vertical bar appears only when rows overflow.
        fpWeightedAverages.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        fpWeightedAverages.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
        fpWeightedAverages.FocusRenderer = noFocus

        Dim wa_size As Integer = 0

        ' Column layout used throughout: 0 = left label, 1 = left value, 2 = spacer, 3 = right
        ' label, 4 = right value.
        With fpWeightedAverages.Sheets(0)
            .ColumnHeader.Visible = False
            ' 50 rows is enough room for the longer right-hand list (32 rows). The count is cut
            ' down to the real number of rows once both lists are written.
            .Rows.Count = 50
            .Columns.Count = 5

            ' AlternatingRows(0) and (1) give even-index and odd-index rows their colours, so the
            ' settings' odd/even names line up with rows counted from 1.
            .AlternatingRows(0).BackColor = My.MySettings.Default.OddRowColor
            .AlternatingRows(1).BackColor = My.MySettings.Default.EvenRowColor

            Dim rowIndex As Integer

            ' Unprotected path: every row shows its computed value. Each label is a translated
            ' name joined to a translated unit in parentheses.
            If Not [protected] Then
                rowIndex = 0
                ' rowIndex counts down the left list from 0. After the 15 entries below (DM
                ' through Price) it ends at 15.
                .Cells(rowIndex, 0).Value = RM.GetString("DM") & " " & RM.GetString("(%)")
                ' Values are written as two-decimal strings. For example 7 becomes "7.00" and
                ' 12.3456 becomes "12.35", so the cell holds text rather than a number.
                .Cells(rowIndex, 1).Value = Format(Comp.DM, "0.00")
                rowIndex += 1

                .Cells(rowIndex, 0).Value = RM.GetString("Forage") & " " & RM.GetString("(%DM)")
                .Cells(rowIndex, 1).Value = Format(Comp.Forage, "0.00")
                rowIndex += 1

                .Cells(rowIndex, 0).Value = RM.GetString("CP") & " " & RM.GetString("(%DM)")
                .Cells(rowIndex, 1).Value = Format(Comp.CP, "0.00")
                rowIndex += 1

                .Cells(rowIndex, 0).Value = RM.GetString("SP") & " " & RM.GetString("(%CP)")
                .Cells(rowIndex, 1).Value = Format(Comp.SP, "0.00")
                rowIndex += 1

                .Cells(rowIndex, 0).Value = RM.GetString("ADF") & " " & RM.GetString("(%DM)")
                .Cells(rowIndex, 1).Value = Format(Comp.ADF, "0.00")
                rowIndex += 1

                .Cells(rowIndex, 0).Value = RM.GetString("aNDFom") & " " & RM.GetString("(%DM)")
                .Cells(rowIndex, 1).Value = Format(Comp.NDF, "0.00")
                rowIndex += 1

                .Cells(rowIndex, 0).Value = RM.GetString("peNDF") & " " & RM.GetString("(%DM)")
                .Cells(rowIndex, 1).Value = Format(Comp.peNDF, "0.00")
                rowIndex += 1

                ' Unlike its neighbours, the "(%NDF)" unit is a literal here rather than a
                ' resource string, so it is not translated.
                .Cells(rowIndex, 0).Value = RM.GetString("Lignin") & " (%NDF)"
                .Cells(rowIndex, 1).Value = Format(Comp.Lignin, "0.00")
                rowIndex += 1

                .Cells(rowIndex, 0).Value = RM.GetString("NFC") & " " & RM.GetString("(%DM)")
                .Cells(rowIndex, 1).Value = Format(Comp.NFC, "0.00")
                rowIndex += 1

                .Cells(rowIndex, 0).Value = RM.GetString("Sugar") & " " & RM.GetString("(%DM)")
                .Cells(rowIndex, 1).Value = Format(Comp.Sugar, "0.00")
                rowIndex += 1

                .Cells(rowIndex, 0).Value = RM.GetString("Starch") & " " & RM.GetString("(%DM)")
                .Cells(rowIndex, 1).Value = Format(Comp.Starch, "0.00")
                rowIndex += 1

                .Cells(rowIndex, 0).Value = RM.GetString("Sol. Fiber") & " " & RM.GetString("(%DM)")
                .Cells(rowIndex, 1).Value = Format(Comp.SolFiber, "0.00")
                rowIndex += 1

                .Cells(rowIndex, 0).Value = RM.GetString("Ether Extract") & " " & RM.GetString("(%DM)")
                .Cells(rowIndex, 1).Value = Format(Comp.EE, "0.00")
                rowIndex += 1

                .Cells(rowIndex, 0).Value = RM.GetString("Ash") & " " & RM.GetString("(%DM)")
                .Cells(rowIndex, 1).Value = Format(Comp.Ash, "0.00")
                rowIndex += 1

                ' The price unit follows the Metric setting, per metric tonne or per ton. The
                ' value itself is passed through DisplayPerTon so it matches the unit in the
                ' label.
                If My.MySettings.Default.Metric Then
                    .Cells(rowIndex, 0).Value = RM.GetString("Price") & " (" & My.MySettings.Default.CurrencyUnits & RM.GetString("/MT") & ")"
                Else
                    .Cells(rowIndex, 0).Value = RM.GetString("Price") & " (" & My.MySettings.Default.CurrencyUnits & RM.GetString("/Ton") & ")"
                End If
                .Cells(rowIndex, 1).Value = Format(DisplayPerTon(Comp.WorkingPrice), "0.00")
                rowIndex += 1

                ' For options 0 and 2 the left list sets the row count. At this point rowIndex is
                ' 15, so r becomes 15.
                Select Case My.MySettings.Default.Composites_WAs_Option
                    Case 0, 2
                        r = rowIndex
                End Select

                ' The right list starts again at row 0 so that the two lists sit side by side. DM
                ' is repeated as its first row.
                rowIndex = 0
                .Cells(rowIndex, 3).Value = RM.GetString("DM") & " " & RM.GetString("(%)")
                .Cells(rowIndex, 4).Value = Format(Comp.DM, "0.00")
                rowIndex += 1

                .Cells(rowIndex, 3).Value = RM.GetString("Ca") & " " & RM.GetString("(%DM)")
                .Cells(rowIndex, 4).Value = Format(Comp.Ca, "0.00")
                rowIndex += 1

                .Cells(rowIndex, 3).Value = RM.GetString("P") & " " & RM.GetString("(%DM)")
                .Cells(rowIndex, 4).Value = Format(Comp.P, "0.00")
                rowIndex += 1

                .Cells(rowIndex, 3).Value = RM.GetString("Mg") & " " & RM.GetString("(%DM)")
                .Cells(rowIndex, 4).Value = Format(Comp.Mg, "0.00")
                rowIndex += 1

                .Cells(rowIndex, 3).Value = RM.GetString("K") & " " & RM.GetString("(%DM)")
                .Cells(rowIndex, 4).Value = Format(Comp.K, "0.00")
                rowIndex += 1

                .Cells(rowIndex, 3).Value = RM.GetString("S") & " " & RM.GetString("(%DM)")
                .Cells(rowIndex, 4).Value = Format(Comp.S, "0.00")
                rowIndex += 1

                .Cells(rowIndex, 3).Value = RM.GetString("Na") & " " & RM.GetString("(%DM)")
                .Cells(rowIndex, 4).Value = Format(Comp.Na, "0.00")
                rowIndex += 1

                .Cells(rowIndex, 3).Value = RM.GetString("Cl") & " " & RM.GetString("(%DM)")
                .Cells(rowIndex, 4).Value = Format(Comp.Cl, "0.00")
                rowIndex += 1

                ' The ppm and vitamin labels in this list join name and unit with two spaces,
                ' while the left list uses one.
                .Cells(rowIndex, 3).Value = RM.GetString("Fe") & "  " & RM.GetString("(ppm)")
                .Cells(rowIndex, 4).Value = Format(Comp.Fe, "0.00")
                rowIndex += 1

                .Cells(rowIndex, 3).Value = RM.GetString("Zn") & "  " & RM.GetString("(ppm)")
                .Cells(rowIndex, 4).Value = Format(Comp.Zn, "0.00")
                rowIndex += 1

                .Cells(rowIndex, 3).Value = RM.GetString("Cu") & "  " & RM.GetString("(ppm)")
                .Cells(rowIndex, 4).Value = Format(Comp.Cu, "0.00")
                rowIndex += 1

                .Cells(rowIndex, 3).Value = RM.GetString("Mn") & "  " & RM.GetString("(ppm)")
                .Cells(rowIndex, 4).Value = Format(Comp.Mn, "0.00")
                rowIndex += 1

                .Cells(rowIndex, 3).Value = RM.GetString("Se") & "  " & RM.GetString("(ppm)")
                .Cells(rowIndex, 4).Value = Format(Comp.Se, "0.00")
                rowIndex += 1

                .Cells(rowIndex, 3).Value = RM.GetString("Co") & "  " & RM.GetString("(ppm)")
                .Cells(rowIndex, 4).Value = Format(Comp.Co, "0.00")
                rowIndex += 1

                .Cells(rowIndex, 3).Value = RM.GetString("I") & "  " & RM.GetString("(ppm)")
                .Cells(rowIndex, 4).Value = Format(Comp.I, "0.00")
                rowIndex += 1

                ' The three vitamin rows choose a per-kg or per-lb unit from the Metric setting.
                ' Their values go through DisplayPerWeight so number and unit agree.
                If My.MySettings.Default.Metric Then
                    .Cells(rowIndex, 3).Value = RM.GetString("Vit-A") & "  (" & RM.GetString("KIU/kg") & ")"
                Else
                    .Cells(rowIndex, 3).Value = RM.GetString("Vit-A") & "  (" & RM.GetString("KIU/lb") & ")"
                End If
                .Cells(rowIndex, 4).Value = Format(DisplayPerWeight(Comp.VitA), "0.00")
                rowIndex += 1

                If My.MySettings.Default.Metric Then
                    .Cells(rowIndex, 3).Value = RM.GetString("Vit-D") & "  (" & RM.GetString("KIU/kg") & ")"
                Else
                    .Cells(rowIndex, 3).Value = RM.GetString("Vit-D") & "  (" & RM.GetString("KIU/lb") & ")"
                End If
                .Cells(rowIndex, 4).Value = Format(DisplayPerWeight(Comp.VitD), "0.00")
                rowIndex += 1

                If My.MySettings.Default.Metric Then
                    .Cells(rowIndex, 3).Value = RM.GetString("Vit-E") & "  (" & RM.GetString("IU/kg") & ")"
                Else
                    .Cells(rowIndex, 3).Value = RM.GetString("Vit-E") & "  (" & RM.GetString("IU/lb") & ")"
                End If
                .Cells(rowIndex, 4).Value = Format(DisplayPerWeight(Comp.VitE), "0.00")
                rowIndex += 1

                ' The additive rows from here on use fixed units (ppm, 10^6 cfu/kg, act/kg, %DM)
                ' that do not depend on the Metric setting. Their values are formatted without any
                ' unit conversion.
                .Cells(rowIndex, 3).Value = RM.GetString("Monensin") & "  " & RM.GetString("(ppm)")
                .Cells(rowIndex, 4).Value = Format(Comp.Monensin, "0.00")
                rowIndex += 1

                .Cells(rowIndex, 3).Value = RM.GetString("Lasalocid") & "  " & RM.GetString("(ppm)")
                .Cells(rowIndex, 4).Value = Format(Comp.Lasalocid, "0.00")
                rowIndex += 1

                .Cells(rowIndex, 3).Value = RM.GetString("Decoquinate") & "  " & RM.GetString("(ppm)")
                .Cells(rowIndex, 4).Value = Format(Comp.Decoquinate, "0.00")
                rowIndex += 1

                ' Yeast is labelled per kg in both metric and imperial modes, and its value is not
                ' converted.
                .Cells(rowIndex, 3).Value = RM.GetString("Yeast") & "  (" & RM.GetString("10^6 cfu/kg") & ")"
                .Cells(rowIndex, 4).Value = Format(Comp.Yeast, "0.00")
                rowIndex += 1

                .Cells(rowIndex, 3).Value = RM.GetString("Beta Agonist") & "  " & RM.GetString("(ppm)")
                .Cells(rowIndex, 4).Value = Format(Comp.Beta_Agonist, "0.00")
                rowIndex += 1

                .Cells(rowIndex, 3).Value = RM.GetString("Virginiamycin") & "  " & RM.GetString("(ppm)")
                .Cells(rowIndex, 4).Value = Format(Comp.Virginiamycin, "0.00")
                rowIndex += 1

                .Cells(rowIndex, 3).Value = RM.GetString("Aureomycin") & "  " & RM.GetString("(ppm)")
                .Cells(rowIndex, 4).Value = Format(Comp.Aureomycin, "0.00")
                rowIndex += 1

                .Cells(rowIndex, 3).Value = RM.GetString("Chlortetracycline") & "  " & RM.GetString("(ppm)")
                .Cells(rowIndex, 4).Value = Format(Comp.Chlortetracycline, "0.00")
                rowIndex += 1

                .Cells(rowIndex, 3).Value = RM.GetString("Oxytetracycline") & "  " & RM.GetString("(ppm)")
                .Cells(rowIndex, 4).Value = Format(Comp.Oxytetracycline, "0.00")
                rowIndex += 1

                .Cells(rowIndex, 3).Value = RM.GetString("Salinomycin") & "  " & RM.GetString("(ppm)")
                .Cells(rowIndex, 4).Value = Format(Comp.Salinomycin, "0.00")
                rowIndex += 1

                .Cells(rowIndex, 3).Value = RM.GetString("Zinc Bacitracin") & "  " & RM.GetString("(ppm)")
                .Cells(rowIndex, 4).Value = Format(Comp.Zinc_Bacitracin, "0.00")
                rowIndex += 1

                .Cells(rowIndex, 3).Value = RM.GetString("Enzymes") & " (" & RM.GetString("act/kg") & ")"
                .Cells(rowIndex, 4).Value = Format(Comp.Enzymes, "0.00")
                rowIndex += 1

                .Cells(rowIndex, 3).Value = RM.GetString("Toxin Binders") & " (" & RM.GetString("act/kg") & ")"
                .Cells(rowIndex, 4).Value = Format(Comp.Toxin_Binders, "0.00")
                rowIndex += 1

                ' Flavor is the 32nd and last right-hand row, so rowIndex leaves this branch at
                ' 32.
                .Cells(rowIndex, 3).Value = RM.GetString("Flavor") & " " & RM.GetString("(%DM)")
                .Cells(rowIndex, 4).Value = Format(Comp.Flavor, "0.00")
                rowIndex += 1

            Else
                ' Protected path: same labels and row order as above, so both paths end with the
                ' same row counts (15 left, 32 right). Only some cells differ, and those get the
                ' "Locked" text.
                rowIndex = 0
                .Cells(rowIndex, 0).Value = RM.GetString("DM") & " " & RM.GetString("(%)")
                .Cells(rowIndex, 1).Value = Format(Comp.DM, "0.00")
                rowIndex += 1

                .Cells(rowIndex, 0).Value = RM.GetString("Forage") & " " & RM.GetString("(%DM)")
                ' Locked cells are filled through Text with the upper-cased resource string, not a
                ' formatted number. In the left list only DM, CP, aNDFom, Ether Extract, Ash and
                ' Price still show values.
                .Cells(rowIndex, 1).Text = RM.GetString("Locked").ToUpper
                rowIndex += 1

                .Cells(rowIndex, 0).Value = RM.GetString("CP") & " " & RM.GetString("(%DM)")
                .Cells(rowIndex, 1).Value = Format(Comp.CP, "0.00")
                rowIndex += 1

                .Cells(rowIndex, 0).Value = RM.GetString("SP") & " " & RM.GetString("(%CP)")
                .Cells(rowIndex, 1).Text = RM.GetString("Locked").ToUpper
                rowIndex += 1

                .Cells(rowIndex, 0).Value = RM.GetString("ADF") & " " & RM.GetString("(%DM)")
                .Cells(rowIndex, 1).Text = RM.GetString("Locked").ToUpper
                rowIndex += 1

                .Cells(rowIndex, 0).Value = RM.GetString("aNDFom") & " " & RM.GetString("(%DM)")
                .Cells(rowIndex, 1).Value = Format(Comp.NDF, "0.00")
                rowIndex += 1

                .Cells(rowIndex, 0).Value = RM.GetString("peNDF") & " " & RM.GetString("(%DM)")
                .Cells(rowIndex, 1).Text = RM.GetString("Locked").ToUpper
                rowIndex += 1

                .Cells(rowIndex, 0).Value = RM.GetString("Lignin") & " (%NDF)"
                .Cells(rowIndex, 1).Text = RM.GetString("Locked").ToUpper
                rowIndex += 1

                .Cells(rowIndex, 0).Value = RM.GetString("NFC") & " " & RM.GetString("(%DM)")
                .Cells(rowIndex, 1).Text = RM.GetString("Locked").ToUpper
                rowIndex += 1

                .Cells(rowIndex, 0).Value = RM.GetString("Sugar") & " " & RM.GetString("(%DM)")
                .Cells(rowIndex, 1).Text = RM.GetString("Locked").ToUpper
                rowIndex += 1

                .Cells(rowIndex, 0).Value = RM.GetString("Starch") & " " & RM.GetString("(%DM)")
                .Cells(rowIndex, 1).Text = RM.GetString("Locked").ToUpper
                rowIndex += 1

                .Cells(rowIndex, 0).Value = RM.GetString("Sol. Fiber") & " " & RM.GetString("(%DM)")
                .Cells(rowIndex, 1).Text = RM.GetString("Locked").ToUpper
                rowIndex += 1

                .Cells(rowIndex, 0).Value = RM.GetString("Ether Extract") & " " & RM.GetString("(%DM)")
                .Cells(rowIndex, 1).Value = Format(Comp.EE, "0.00")
                rowIndex += 1

                .Cells(rowIndex, 0).Value = RM.GetString("Ash") & " " & RM.GetString("(%DM)")
                .Cells(rowIndex, 1).Value = Format(Comp.Ash, "0.00")
                rowIndex += 1

                If My.MySettings.Default.Metric Then
                    .Cells(rowIndex, 0).Value = RM.GetString("Price") & " (" & My.MySettings.Default.CurrencyUnits & RM.GetString("/MT") & ")"
                Else
                    .Cells(rowIndex, 0).Value = RM.GetString("Price") & " (" & My.MySettings.Default.CurrencyUnits & RM.GetString("/Ton") & ")"
                End If
                ' Price stays visible when protected and uses the same metric/ton handling as the
                ' unprotected path.
                .Cells(rowIndex, 1).Value = Format(DisplayPerTon(Comp.WorkingPrice), "0.00")
                rowIndex += 1

                ' Same row-count rule as the unprotected path: for options 0 and 2, r becomes 15
                ' here.
                Select Case My.MySettings.Default.Composites_WAs_Option
                    Case 0, 2
                        r = rowIndex
                End Select

                rowIndex = 0
                .Cells(rowIndex, 3).Value = RM.GetString("DM") & " " & RM.GetString("(%)")
                ' DM is the only value left visible in the protected right list; every row after
                ' it shows the "Locked" text.
                .Cells(rowIndex, 4).Value = Format(Comp.DM, "0.00")
                rowIndex += 1

                .Cells(rowIndex, 3).Value = RM.GetString("Ca") & " " & RM.GetString("(%DM)")
                .Cells(rowIndex, 4).Text = RM.GetString("Locked").ToUpper
                rowIndex += 1

                .Cells(rowIndex, 3).Value = RM.GetString("P") & " " & RM.GetString("(%DM)")
                .Cells(rowIndex, 4).Text = RM.GetString("Locked").ToUpper
                rowIndex += 1

                .Cells(rowIndex, 3).Value = RM.GetString("Mg") & " " & RM.GetString("(%DM)")
                .Cells(rowIndex, 4).Text = RM.GetString("Locked").ToUpper
                rowIndex += 1

                .Cells(rowIndex, 3).Value = RM.GetString("K") & " " & RM.GetString("(%DM)")
                .Cells(rowIndex, 4).Text = RM.GetString("Locked").ToUpper
                rowIndex += 1

                .Cells(rowIndex, 3).Value = RM.GetString("S") & " " & RM.GetString("(%DM)")
                .Cells(rowIndex, 4).Text = RM.GetString("Locked").ToUpper
                rowIndex += 1

                .Cells(rowIndex, 3).Value = RM.GetString("Na") & " " & RM.GetString("(%DM)")
                .Cells(rowIndex, 4).Text = RM.GetString("Locked").ToUpper
                rowIndex += 1

                .Cells(rowIndex, 3).Value = RM.GetString("Cl") & " " & RM.GetString("(%DM)")
                .Cells(rowIndex, 4).Text = RM.GetString("Locked").ToUpper
                rowIndex += 1

                .Cells(rowIndex, 3).Value = RM.GetString("Fe") & "  " & RM.GetString("(ppm)")
                .Cells(rowIndex, 4).Text = RM.GetString("Locked").ToUpper
                rowIndex += 1

                .Cells(rowIndex, 3).Value = RM.GetString("Zn") & "  " & RM.GetString("(ppm)")
                .Cells(rowIndex, 4).Text = RM.GetString("Locked").ToUpper
                rowIndex += 1

                .Cells(rowIndex, 3).Value = RM.GetString("Cu") & "  " & RM.GetString("(ppm)")
                .Cells(rowIndex, 4).Text = RM.GetString("Locked").ToUpper
                rowIndex += 1

                .Cells(rowIndex, 3).Value = RM.GetString("Mn") & "  " & RM.GetString("(ppm)")
                .Cells(rowIndex, 4).Text = RM.GetString("Locked").ToUpper
                rowIndex += 1

                .Cells(rowIndex, 3).Value = RM.GetString("Se") & "  " & RM.GetString("(ppm)")
                .Cells(rowIndex, 4).Text = RM.GetString("Locked").ToUpper
                rowIndex += 1

                .Cells(rowIndex, 3).Value = RM.GetString("Co") & "  " & RM.GetString("(ppm)")
                .Cells(rowIndex, 4).Text = RM.GetString("Locked").ToUpper
                rowIndex += 1

                .Cells(rowIndex, 3).Value = RM.GetString("I") & "  " & RM.GetString("(ppm)")
                .Cells(rowIndex, 4).Text = RM.GetString("Locked").ToUpper
                rowIndex += 1

                If My.MySettings.Default.Metric Then
                    .Cells(rowIndex, 3).Value = RM.GetString("Vit-A") & "  (" & RM.GetString("KIU/kg") & ")"
                Else
                    .Cells(rowIndex, 3).Value = RM.GetString("Vit-A") & "  (" & RM.GetString("KIU/lb") & ")"
                End If
                .Cells(rowIndex, 4).Text = RM.GetString("Locked").ToUpper
                rowIndex += 1

                If My.MySettings.Default.Metric Then
                    .Cells(rowIndex, 3).Value = RM.GetString("Vit-D") & "  (" & RM.GetString("KIU/kg") & ")"
                Else
                    .Cells(rowIndex, 3).Value = RM.GetString("Vit-D") & "  (" & RM.GetString("KIU/lb") & ")"
                End If
                .Cells(rowIndex, 4).Text = RM.GetString("Locked").ToUpper
                rowIndex += 1

                If My.MySettings.Default.Metric Then
                    .Cells(rowIndex, 3).Value = RM.GetString("Vit-E") & "  (" & RM.GetString("IU/kg") & ")"
                Else
                    .Cells(rowIndex, 3).Value = RM.GetString("Vit-E") & "  (" & RM.GetString("IU/lb") & ")"
                End If
                .Cells(rowIndex, 4).Text = RM.GetString("Locked").ToUpper
                rowIndex += 1

                .Cells(rowIndex, 3).Value = RM.GetString("Monensin") & "  " & RM.GetString("(ppm)")
                .Cells(rowIndex, 4).Text = RM.GetString("Locked").ToUpper
                rowIndex += 1

                .Cells(rowIndex, 3).Value = RM.GetString("Lasalocid") & "  " & RM.GetString("(ppm)")
                .Cells(rowIndex, 4).Text = RM.GetString("Locked").ToUpper
                rowIndex += 1

                .Cells(rowIndex, 3).Value = RM.GetString("Decoquinate") & "  " & RM.GetString("(ppm)")
                .Cells(rowIndex, 4).Text = RM.GetString("Locked").ToUpper
                rowIndex += 1

                .Cells(rowIndex, 3).Value = RM.GetString("Yeast") & "  (" & RM.GetString("10^6 cfu/kg") & ")"
                .Cells(rowIndex, 4).Text = RM.GetString("Locked").ToUpper
                rowIndex += 1

                .Cells(rowIndex, 3).Value = RM.GetString("Beta Agonist") & "  " & RM.GetString("(ppm)")
                .Cells(rowIndex, 4).Text = RM.GetString("Locked").ToUpper
                rowIndex += 1

                .Cells(rowIndex, 3).Value = RM.GetString("Virginiamycin") & "  " & RM.GetString("(ppm)")
                .Cells(rowIndex, 4).Text = RM.GetString("Locked").ToUpper
                rowIndex += 1

                .Cells(rowIndex, 3).Value = RM.GetString("Aureomycin") & "  " & RM.GetString("(ppm)")
                .Cells(rowIndex, 4).Text = RM.GetString("Locked").ToUpper
                rowIndex += 1

                .Cells(rowIndex, 3).Value = RM.GetString("Chlortetracycline") & "  " & RM.GetString("(ppm)")
                .Cells(rowIndex, 4).Text = RM.GetString("Locked").ToUpper
                rowIndex += 1

                .Cells(rowIndex, 3).Value = RM.GetString("Oxytetracycline") & "  " & RM.GetString("(ppm)")
                .Cells(rowIndex, 4).Text = RM.GetString("Locked").ToUpper
                rowIndex += 1

                .Cells(rowIndex, 3).Value = RM.GetString("Salinomycin") & "  " & RM.GetString("(ppm)")
                .Cells(rowIndex, 4).Text = RM.GetString("Locked").ToUpper
                rowIndex += 1

                .Cells(rowIndex, 3).Value = RM.GetString("Zinc Bacitracin") & "  " & RM.GetString("(ppm)")
                .Cells(rowIndex, 4).Text = RM.GetString("Locked").ToUpper
                rowIndex += 1

                .Cells(rowIndex, 3).Value = RM.GetString("Enzymes") & " (" & RM.GetString("act/kg") & ")"
                .Cells(rowIndex, 4).Text = RM.GetString("Locked").ToUpper
                rowIndex += 1

                .Cells(rowIndex, 3).Value = RM.GetString("Toxin Binders") & " (" & RM.GetString("act/kg") & ")"
                .Cells(rowIndex, 4).Text = RM.GetString("Locked").ToUpper
                rowIndex += 1

                .Cells(rowIndex, 3).Value = RM.GetString("Flavor") & " " & RM.GetString("(%DM)")
                .Cells(rowIndex, 4).Text = RM.GetString("Locked").ToUpper
                rowIndex += 1

            End If

            ' For options 1 and 2 the right list can raise the row count. Traced: option 0 keeps r
            ' = 15; option 1 starts from r = 0 and gets 32; option 2 goes from 15 to 32 because 32
            ' > 15.
            Select Case My.MySettings.Default.Composites_WAs_Option
                Case 1, 2
                    If rowIndex > r Then
                        r = rowIndex
                    End If
            End Select

            ' Cuts the grid from 50 rows to the computed count. Under option 0 this drops
            ' right-hand rows 15 to 31, but those columns are hidden in that mode anyway.
            .Rows.Count = r
            ' Clears the tag on every row but the last, so a "Last Row" tag left by an earlier
            ' call with more rows does not remain on an inner row.
            For i = 0 To r - 2
                .Rows(i).Tag = ""
            Next
            ' Marks the final row by its tag. Tags are read by text, so the exact "Last Row"
            ' string matters.
            .Rows(r - 1).Tag = "Last Row"

            '------------------------------------------------------------------------------
            'set column visibilities
            '------------------------------------------------------------------------------
            Select Case My.MySettings.Default.Composites_WAs_Option
                ' Option 0 shows only the left list.
                Case 0
                    .Columns(0).Visible = True
                    .Columns(1).Visible = True
                    .Columns(2).Visible = False
                    .Columns(3).Visible = False
                    .Columns(4).Visible = False
                ' Option 1 shows only the right list. The spacer is also hidden, so no gap appears
                ' before it.
                Case 1
                    .Columns(0).Visible = False
                    .Columns(1).Visible = False
                    .Columns(2).Visible = False
                    .Columns(3).Visible = True
                    .Columns(4).Visible = True
                ' Option 2 shows both lists with the spacer column between them.
                Case 2
                    .Columns(0).Visible = True
                    .Columns(1).Visible = True
                    .Columns(2).Visible = True
                    .Columns(3).Visible = True
                    .Columns(4).Visible = True
            End Select

            ' Each data column is sized to 1.5 times its content's preferred width, which leaves
            ' padding. For example, a preferred width of 80 gives 120.
            .Columns(0).Width = 1.5 * .Columns(0).GetPreferredWidth
            .Columns(1).Width = 1.5 * .Columns(1).GetPreferredWidth
            ' The spacer column gets a fixed narrow width, since it holds no content to measure.
            .Columns(2).Width = 10
            .Columns(3).Width = 1.5 * .Columns(3).GetPreferredWidth
            .Columns(4).Width = 1.5 * .Columns(4).GetPreferredWidth

            ' All five columns are locked, so the grid is read-only display and the user cannot
            ' edit any value or the "Locked" text.
            .Columns(0).Locked = True
            .Columns(1).Locked = True
            .Columns(2).Locked = True
            .Columns(3).Locked = True
            .Columns(4).Locked = True

            ' Column 2 is passed to ExtendAllColumns in a list together with the grid, start index
            ' 0 and two True flags. This runs after the widths above are set.
            Dim cols As New List(Of Integer)
            cols.Add(2)
            ExtendAllColumns(fpWeightedAverages, 0, cols, True, True)

            ' The width is summed only after ExtendAllColumns, so any width it changed is counted.
            wa_size = 0
            ' Hidden columns are skipped, so the total matches what the chosen option actually
            ' shows.
            For i = 0 To .Columns.Count - 1
                If .Columns(i).Visible Then
                    wa_size += .Columns(i).Width
                End If
            Next
            ' The vertical scroll bar's width is added so the visible columns are not covered when
            ' that bar appears.
            wa_size += GetSpreadVerticalScrollWidth(fpWeightedAverages)

            ' OutputsWid is never below 300. For example, visible widths 120 + 90 plus a 17-pixel
            ' scroll bar give 227, so 300 is stored; a total of 450 is stored as is.
            OutputsWid = Math.Max(wa_size, 300)
        End With

        ' Called last, after the row count, row tags, column visibility and widths of this grid
        ' are final.
        SetUp_Weighted_Averages_Excess_Rows()

    End Sub

End Class

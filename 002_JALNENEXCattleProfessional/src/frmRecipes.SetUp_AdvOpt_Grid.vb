' Builds the advanced-options results grid: column 0 holds row labels, column 1 the current
' ration, and each further column one candidate solution from AdvOpt_Rations, up to
' nudAdvOpt_MaxSolutions columns. Rows follow a fixed order: a header row, a unit row, one row per
' feed in AdvOpt_FCs, a blank row, the total, the cost and IOFC rows, a blank row, one row per
' constraint in advOpt.NCs, a blank row, then Gen# and Fitness. The current-ration pass lays out
' the labels first, and the solution loop then restarts at AdvOpt_firstRow and advances the row
' counter by the same steps, so both passes must stay in step. Along the way it records
' AdvOpt_StartCol, AdvOpt_firstRow, AdvOpt_ResultsRow and the AdvOpt_org_* starting values, then
' trims the sheet and calls SetUp_AdvOpt_Excess_Rows.
#Region "Imports statements"
Imports JALNENEX.Cattle
Imports JALNENEX.Cattle.Professional.My.Resources
Imports JALNENEX.Cattle_Class_Library

Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

Imports c1chart = C1.Win.C1Chart
Imports c1report = C1.C1Report
Imports System.Math

Imports MathNet.Numerics.Interpolation

#End Region

Partial Public Class frmRecipes
    Inherits Form

#Region "Earlier Results"

#Region "Advanced Options"

    Public Sub SetUp_AdvOpt_Grid()

        ' Layout stays suspended until the end of the method; the early exit in the as-fed total
        ' Try block also resumes it, so every path that leaves the method pairs with this call.
        fpAdvOpt_Results.SuspendLayout()

        ' Only the font family comes from the program setting; the size is fixed at 8 points for
        ' this grid.
        fpAdvOpt_Results.Font = New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular)
        fpAdvOpt_Results.Sheets(0).GrayAreaBackColor = Color.White
        fpAdvOpt_Results.InterfaceRenderer = ei
        fpAdvOpt_Results.FocusRenderer = noFocus

        With fpAdvOpt_Results.Sheets(0)
            .RowHeaderVisible = False
            .ColumnHeaderVisible = False
            ' Setting the row count to zero first throws away every row left by an earlier call,
            ' so the 500 fresh rows start empty; the sheet is cut down to the real row count near
            ' the end.
            .Rows.Count = 0
            .Rows.Count = 500

            .AlternatingRows(0).BackColor = My.Settings.OddRowColor
            .AlternatingRows(1).BackColor = My.Settings.EvenRowColor

            Dim r As Integer = 0

            .Cells(r, 0).Text = RM.GetString("Feed")
            .Cells(r, 0).Locked = True
            .Cells(r, 1).Text = RM.GetString("Current Ration")
            .Cells(r, 1).Locked = True
            r += 1
            ' The unit row's label depends on the DM radio button and the metric setting, giving
            ' four combinations such as "DM Fed (kg/day)" or "As-Fed (lbs/day)".
            If radAdvOpt_DM.Checked Then
                If My.Settings.Metric Then
                    .Cells(r, 1).Text = RM.GetString("DM Fed") & " " & RM.GetString("(kg/day)")
                Else
                    .Cells(r, 1).Text = RM.GetString("DM Fed") & " " & RM.GetString("(lbs/day)")
                End If
            Else
                If My.Settings.Metric Then
                    .Cells(r, 1).Text = RM.GetString("As-Fed") & " " & RM.GetString("(kg/day)")
                Else
                    .Cells(r, 1).Text = RM.GetString("As-Fed") & " " & RM.GetString("(lbs/day)")
                End If
            End If
            ' The unit label spans the current-ration column plus one column per stored ration;
            ' with 3 rations the span is 4 and covers columns 1 to 4.
            If AdvOpt_Rations.Count > 0 Then
                .Cells(r, 1).ColumnSpan = AdvOpt_Rations.Count + 1
            Else
                .Cells(r, 1).ColumnSpan = 1
            End If
            ' Solution columns begin at column 2, right after the label and current-ration
            ' columns; colIndex later starts one below this and is increased before each use.
            AdvOpt_StartCol = 2
            r += 1
            ' The first feed row is row 2; the solution loop returns to this row for each column
            ' so its feed amounts line up with the labels written here.
            AdvOpt_firstRow = r
            Dim ID As String = ""
            Dim amt As Double = 0.0
            Dim DMI As New List(Of Single)
            Dim feedType As String
            Dim decimalStr As String
            Dim cellType As NumberCellType
            ' maxDecimal holds the widest precision seen across the feed rows, so the Total row
            ' can show as many decimals as its most precise feed.
            Dim maxDecimal As Integer = 0
            Dim bestCellType As NumberCellType
            If AdvOpt_FCs.Count > 0 Then
                For I As Integer = 0 To AdvOpt_FCs.Count - 1
                    ID = AdvOpt_FCs(I).FeedID
                    ' The displayed amount follows the results-in-DM setting, while the DMI list
                    ' below always gets the dry-matter amount, so cost and IOFC helpers get DM
                    ' figures in either mode.
                    If My.Settings.AdvOpt_ResultsInDM Then
                        amt = AdvOpt_C.Ration.Recipe.Get_DMamt(ID, AdvOpt_C.TotalDMFed)
                    Else
                        amt = AdvOpt_C.Ration.Recipe.Get_AFamt(ID, AdvOpt_C.TotalDMFed)
                    End If
                    DMI.Add(AdvOpt_C.Ration.Recipe.Get_DMamt(ID, AdvOpt_C.TotalDMFed))
                    ' Composite feeds skip the type check and end up in the Case Else branch
                    ' below, so they take the min/vit decimal format. Forage is tested first, so a
                    ' type containing both "Forage" and "Min/Vit" counts as forage, and additives
                    ' are grouped with min/vit.
                    If Not Farm(ID).IsComposite Then
                        feedType = Farm(ID).FeedType
                        If feedType.Contains("Forage") Then
                            feedType = "Forage"
                        ElseIf feedType.Contains("Min/Vit") Then
                            feedType = "MinVit"
                        ElseIf feedType.Contains("Additive") Then
                            feedType = "MinVit"
                        Else
                            feedType = "Conc"
                        End If
                    Else
                        feedType = "Composite"
                    End If
                    Select Case feedType
                        Case "Forage"
                            decimalStr = My.Settings.ForagesDecimalStr
                        Case "Conc"
                            decimalStr = My.Settings.ConcDecimalStr
                        Case Else
                            decimalStr = My.Settings.MinVitDecimalStr
                    End Select
                    ' A format string of "0" gives a whole-number cell and leaves maxDecimal
                    ' unchanged; any string not listed here falls to six decimals.
                    Select Case decimalStr
                        Case "0"
                            cellType = Decimal0Cell
                        Case "0.0"
                            cellType = Decimal1Cell
                            If maxDecimal < 1 Then
                                maxDecimal = 1
                            End If
                        Case "0.00"
                            cellType = Decimal2Cell
                            If maxDecimal < 2 Then
                                maxDecimal = 2
                            End If
                        Case "0.000"
                            cellType = Decimal3Cell
                            If maxDecimal < 3 Then
                                maxDecimal = 3
                            End If
                        Case "0.0000"
                            cellType = Decimal4Cell
                            If maxDecimal < 4 Then
                                maxDecimal = 4
                            End If
                        Case "0.00000"
                            cellType = Decimal5Cell
                            If maxDecimal < 5 Then
                                maxDecimal = 5
                            End If
                        Case Else
                            cellType = Decimal6Cell
                            If maxDecimal < 6 Then
                                maxDecimal = 6
                            End If
                    End Select
                    ' The visible text is the feed name, and the feed ID is kept in the cell's
                    ' Tag.
                    .Cells(r, 0).Text = GetFeedName(ID)
                    .Cells(r, 0).Tag = ID
                    .Cells(r, 1).CellType = cellType
                    .Cells(r, 1).Value = DisplayWeight(amt)
                    r += 1
                    ' DoEvents runs once per feed row so the form keeps handling messages while a
                    ' long feed list is written.
                    Application.DoEvents()
                Next
            End If
            ' Precision for the Total cell is picked once, after the current-ration pass. Example:
            ' forage "0.0", concentrate "0.00" and min/vit "0.000" give maxDecimal 3 and
            ' Decimal3Cell. The solution columns reuse this cell type for their totals.
            Select Case maxDecimal
                Case 0
                    bestCellType = Decimal0Cell
                Case 1
                    bestCellType = Decimal1Cell
                Case 2
                    bestCellType = Decimal2Cell
                Case 3
                    bestCellType = Decimal3Cell
                Case 4
                    bestCellType = Decimal4Cell
                Case 5
                    bestCellType = Decimal5Cell
                Case Else
                    bestCellType = Decimal6Cell
            End Select
            ' The increment leaves one blank row between the last feed and the Total row.
            r += 1
            .Cells(r, 0).Text = RM.GetString("Total")
            .Cells(r, 0).Locked = True
            .Cells(r, 1).CellType = bestCellType
            If My.Settings.AdvOpt_ResultsInDM Then
                .Cells(r, 1).Value = DisplayWeight(AdvOpt_C.TotalDMFed)
                ' The stored starting total uses the same basis as the displayed total: DM here,
                ' as-fed in the branch below.
                AdvOpt_org_TotalDMFed = AdvOpt_C.TotalDMFed
            Else
                ' If the as-fed total cannot be computed, the message is shown and the method
                ' returns right away, so the rows below Total and all solution columns stay
                ' unfilled.
                Try
                    .Cells(r, 1).Value = DisplayWeight(AdvOpt_C.Ration.Recipe.Get_TotalAsFed(AdvOpt_C.TotalDMFed))
                    AdvOpt_org_TotalDMFed = AdvOpt_C.Ration.Recipe.Get_TotalAsFed(AdvOpt_C.TotalDMFed)
                Catch ex As Exception
                    MsgBox(ex.Message)
                    fpAdvOpt_Results.ResumeLayout()
                    Exit Sub
                End Try
            End If
            .Cells(r, 1).Locked = True
            r += 1
            ' This flag chooses between two layouts: two rows (ration cost and predicted IOFC) or
            ' four rows (adjusted cost, adjusted IOFC, actual cost, actual IOFC). The solution
            ' loop checks the same flag, so both passes produce the same number of rows.
            Dim cost_IOFC_Display As Boolean = True
            If cost_IOFC_Display Then
                ' AdvOpt_ResultsRow points at the cost row when minimizing and at the IOFC row
                ' below it otherwise. Example: with 3 feeds the cost row is 7, so it becomes 7 or
                ' 8.
                If AdvOpt_OptMinimization Then AdvOpt_ResultsRow = r Else AdvOpt_ResultsRow = r + 1
                .Cells(r, 0).Text = RM.GetString("Ration Cost")
                .Cells(r, 1).CellType = Decimal2Cell
                .Cells(r, 1).Value = AdvOpt_curRationCost
                AdvOpt_org_RationCost = AdvOpt_curRationCost
                r += 1
                .Cells(r, 0).Text = RM.GetString("Income Over Feed Cost") & " (" & RM.GetString("Predicted") & ")"
                .Cells(r, 1).CellType = IOFCCell
                ' The IOFC is computed twice with the same arguments: once for the cell and once
                ' for the stored starting value.
                .Cells(r, 1).Value = AdvOpt_C.IOFC(UseMilkCompPricing, NetMilkPrice, ProteinPrice, FatPrice, OtherSolidsPrice, TotalPremiums, TotalDeductions, ppd, NetAnimalValue)
                AdvOpt_org_IOFC = AdvOpt_C.IOFC(UseMilkCompPricing, NetMilkPrice, ProteinPrice, FatPrice, OtherSolidsPrice, TotalPremiums, TotalDeductions, ppd, NetAnimalValue)
            Else
                If AdvOpt_OptMinimization Then AdvOpt_ResultsRow = r Else AdvOpt_ResultsRow = r + 1
                .Cells(r, 0).Text = RM.GetString("Adjusted Ration Cost")
                .Cells(r, 1).CellType = Decimal2Cell
                ' In the four-row layout AdvOpt_ResultsRow is assigned twice, and the second
                ' assignment, based on the actual-cost row, is the one kept.
                .Cells(r, 1).Value = AdvOpt_GetOptRationCost(dmi, False)
                AdvOpt_org_AdjRationCost = AdvOpt_GetOptRationCost(dmi, False)
                .Cells(r, 0).Locked = True
                .Cells(r, 1).Locked = True
                r += 1
                .Cells(r, 0).Text = RM.GetString("Adjusted Income Over Feed Cost") & " (" & RM.GetString("Predicted") & ")"
                .Cells(r, 1).CellType = IOFCCell
                .Cells(r, 1).Value = AdvOpt_GetOptIOFC(dmi, UseMilkCompPricing, NetMilkPrice, ProteinPrice, FatPrice, OtherSolidsPrice,
                                          TotalPremiums, TotalDeductions, ppd, NetAnimalValue, False)
                AdvOpt_org_AdjIOFC = AdvOpt_GetOptIOFC(dmi, UseMilkCompPricing, NetMilkPrice, ProteinPrice, FatPrice, OtherSolidsPrice,
                                          TotalPremiums, TotalDeductions, ppd, NetAnimalValue, False)
                .Cells(r, 0).Locked = True
                .Cells(r, 1).Locked = True
                r += 1
                If AdvOpt_OptMinimization Then AdvOpt_ResultsRow = r Else AdvOpt_ResultsRow = r + 1
                .Cells(r, 0).Text = RM.GetString("Actual Ration Cost")
                .Cells(r, 1).CellType = Decimal2Cell
                .Cells(r, 1).Value = AdvOpt_curRationCost
                AdvOpt_org_RationCost = AdvOpt_curRationCost
                .Cells(r, 0).Locked = True
                .Cells(r, 1).Locked = True
                r += 1
                .Cells(r, 0).Text = RM.GetString("Actual Income Over Feed Cost")
                .Cells(r, 1).CellType = IOFCCell
                .Cells(r, 1).Value = AdvOpt_C.IOFC(UseMilkCompPricing, NetMilkPrice, ProteinPrice, FatPrice, OtherSolidsPrice, TotalPremiums, TotalDeductions, ppd, NetAnimalValue)
                AdvOpt_org_IOFC = AdvOpt_C.IOFC(UseMilkCompPricing, NetMilkPrice, ProteinPrice, FatPrice, OtherSolidsPrice, TotalPremiums, TotalDeductions, ppd, NetAnimalValue)
                .Cells(r, 0).Locked = True
                .Cells(r, 1).Locked = True
            End If
            ' This blank, locked row separates the cost and IOFC block from the constraint rows;
            ' the solution loop skips it with its own increment.
            r += 1
            .Cells(r, 0).Locked = True
            .Cells(r, 1).Locked = True
            ' Each constraint row is labelled with its display name from Get_NC_Label, and an IOFC
            ' label gets "(Predicted)" added. The row counter is increased before each write, so
            ' the first constraint sits just below the blank row.
            If Not IsNothing(advOpt) AndAlso advOpt.NCs.Count > 0 Then
                Dim nc_label As String
                For nci As Integer = 0 To advOpt.NCs.Count - 1
                    r += 1
                    nc_label = Get_NC_Label(advOpt.NCs(nci).Name)
                    If nc_label = RM.GetString("IOFC") Then
                        nc_label = RM.GetString("IOFC") & " (" & RM.GetString("Predicted") & ")"
                    End If
                    .Cells(r, 0).CellType = TextCell
                    .Cells(r, 0).Text = nc_label
                    .Cells(r, 1).CellType = Decimal2Cell
                    ' Labels that match either adjusted-IOFC string have no value in the
                    ' current-ration column; every other constraint gets its value from AdvOpt_C.
                    Select Case nc_label
                        Case RM.GetString("Adjusted IOFC")
                        Case RM.GetString("Adjusted Income Over Feed Cost")
                        Case Else
                            .Cells(r, 1).Value = Get_Ration_Output_Value(advOpt.NCs(nci).Name, AdvOpt_C)
                    End Select
                Next
            End If

            ' One blank locked row comes after the constraints; the solution loop jumps over it
            ' with its r += 2.
            r += 1
            .Cells(r, 0).Locked = True
            .Cells(r, 1).Locked = True

            r += 1
            .Cells(r, 0).Text = RM.GetString("Gen#")
            .Cells(r, 1).text = RM.GetString("N/A")
            .Cells(r, 0).Locked = True
            .Cells(r, 1).Locked = True

            r += 1
            .Cells(r, 0).Text = RM.GetString("Fitness")
            .Cells(r, 1).text = RM.GetString("N/A")
            .Cells(r, 0).Locked = True
            .Cells(r, 1).Locked = True

            ' Freezing the first column keeps the labels visible while the solution columns scroll
            ' sideways.
            .FrozenColumnCount = 1

            ' c is one past the Fitness row, so it equals the number of rows actually used. It
            ' must be saved here because the clearing loop below reuses r as its loop variable.
            r += 1
            Dim c As Integer = r

            ' There are two fixed columns plus one slot per allowed solution. Every slot is
            ' blanked and locked over all 500 working rows, so slots with no ration behind them
            ' stay empty.
            .Columns.Count = 2 + nudAdvOpt_MaxSolutions.Value
            For col As Integer = 2 To .Columns.Count - 1
                For r = 0 To .Rows.Count - 1
                    .Cells(r, col).Text = ""
                    .Cells(r, col).Locked = True
                Next
            Next

            Dim colIndex As Integer = AdvOpt_StartCol - 1

            If AdvOpt_Rations.Count > 0 Then

                ' Only the first MaxSolutions rations are shown; with fewer rations than slots,
                ' the remaining columns stay as cleared above.
                For a As Integer = 0 To Min(AdvOpt_Rations.Count, nudAdvOpt_MaxSolutions.Value) - 1
                    Dim T As New clsRation(AdvOpt_Rations(a))
                    Dim TotalDMFed As Single = T.TotalDMFed
                    Dim totalAFFed As Single = T.TotalAsFed
                    Dim dmamt, DMIamt As Single
                    Dim solDMI As New List(Of Single)
                    ' C_temp starts from AdvOpt_C and then gets this solution's recipe and total
                    ' DM, and this column's IOFC and ration-output values are read from it.
                    Dim C_temp As New clsCattle(AdvOpt_C, "N/A", True)
                    C_temp.Set_Ration_Info(T.Recipe, TotalDMFed)
                    r = AdvOpt_firstRow
                    colIndex += 1
                    ' Each solution column header is a one-state button captioned from 1, so the
                    ' ration at index 0 shows as "Solution #1". It is unlocked so it can be
                    ' clicked, unlike the rest of the column.
                    Dim button1 As New ButtonCellType()
                    button1.TwoState = False
                    button1.Text = RM.GetString("Solution #") & a + 1
                    button1.TextDown = RM.GetString("Solution #") & a + 1
                    fpAdvOpt_Results.Sheets(0).Cells(0, colIndex).CellType = button1
                    fpAdvOpt_Results.Sheets(0).Cells(0, colIndex).Locked = False
                    If AdvOpt_FCs.Count > 0 Then
                        For I As Integer = 0 To AdvOpt_FCs.Count - 1
                            ID = AdvOpt_FCs(I).FeedID
                            ' As in the first pass, the cell shows DM or as-fed according to the
                            ' setting, and the Tag always keeps the dry-matter amount. solDMI
                            ' collects the same DM amounts for the adjusted IOFC of this solution.
                            If My.Settings.AdvOpt_ResultsInDM Then
                                dmamt = T.Recipe.Get_DMamt(ID, TotalDMFed)
                                DMIamt = dmamt
                            Else
                                dmamt = T.Recipe.Get_AFamt(ID, TotalDMFed)
                                DMIamt = T.Recipe.Get_DMamt(ID, TotalDMFed)
                            End If
                            solDMI.Add(DMIamt)
                            If Not Farm(ID).IsComposite Then
                                feedType = Farm(ID).FeedType
                                If feedType.Contains("Forage") Then
                                    feedType = "Forage"
                                ElseIf feedType.Contains("Min/Vit") Then
                                    feedType = "MinVit"
                                ElseIf feedType.Contains("Additive") Then
                                    feedType = "MinVit"
                                Else
                                    feedType = "Conc"
                                End If
                            Else
                                feedType = "Composite"
                            End If
                            Select Case feedType
                                Case "Forage"
                                    decimalStr = My.Settings.ForagesDecimalStr
                                Case "Conc"
                                    decimalStr = My.Settings.ConcDecimalStr
                                Case Else
                                    decimalStr = My.Settings.MinVitDecimalStr
                            End Select
                            Select Case decimalStr
                                Case "0"
                                    cellType = Decimal0Cell
                                Case "0.0"
                                    cellType = Decimal1Cell
                                    If maxDecimal < 1 Then
                                        maxDecimal = 1
                                    End If
                                Case "0.00"
                                    cellType = Decimal2Cell
                                    If maxDecimal < 2 Then
                                        maxDecimal = 2
                                    End If
                                Case "0.000"
                                    cellType = Decimal3Cell
                                    If maxDecimal < 3 Then
                                        maxDecimal = 3
                                    End If
                                Case "0.0000"
                                    cellType = Decimal4Cell
                                    If maxDecimal < 4 Then
                                        maxDecimal = 4
                                    End If
                                Case "0.00000"
                                    cellType = Decimal5Cell
                                    If maxDecimal < 5 Then
                                        maxDecimal = 5
                                    End If
                                Case Else
                                    cellType = Decimal6Cell
                                    If maxDecimal < 6 Then
                                        maxDecimal = 6
                                    End If
                            End Select
                            .Cells(r, colIndex).CellType = cellType
                            .Cells(r, colIndex).Value = DisplayWeight(dmamt)
                            .Cells(r, colIndex).Tag = DMIamt
                            r += 1
                        Next
                    End If

                    ' One step over the blank row puts the solution's total on the same row as the
                    ' Total label; it uses the precision chosen from the current ration.
                    r += 1
                    .Cells(r, colIndex).CellType = bestCellType
                    If My.Settings.AdvOpt_ResultsInDM Then
                        .Cells(r, colIndex).Value = DisplayWeight(TotalDMFed)
                    Else
                        .Cells(r, colIndex).Value = DisplayWeight(totalAFFed)
                    End If
                    .Cells(r, colIndex).Locked = True

                    r += 1
                    ' Cost and IOFC rows follow the same two-row or four-row layout as the label
                    ' column. The IOFC values here use the Farm pricing properties, while the
                    ' current-ration column uses the form-level pricing values.
                    If cost_IOFC_Display Then
                        .Cells(r, colIndex).CellType = Decimal2Cell
                        .Cells(r, colIndex).Value = T.TotalCost
                        .Cells(r, colIndex).Locked = True

                        r += 1
                        .Cells(r, colIndex).CellType = IOFCCell
                        .Cells(r, colIndex).Value = C_temp.IOFC(Farm.UseMilkComponentPricing, Farm.NetMilkPrice, Farm.ProteinPrice, Farm.FatPrice, Farm.OtherSolidsPrice, Farm.TotalPremiums, Farm.TotalDeductions, Farm.ppd, Farm.NetAnimalValue)
                        .Cells(r, colIndex).Locked = True
                    Else
                        .Cells(r, colIndex).CellType = Decimal2Cell
                        .Cells(r, colIndex).Value = AdvOpt_GetOptRationCost(DMI, False)
                        .Cells(r, colIndex).Locked = True

                        r += 1
                        .Cells(r, colIndex).CellType = IOFCCell
                        .Cells(r, colIndex).Value = AdvOpt_GetOptIOFC(solDMI, UseMilkCompPricing, NetMilkPrice, ProteinPrice, FatPrice, OtherSolidsPrice, TotalPremiums, TotalDeductions, ppd, NetAnimalValue, False)
                        .Cells(r, colIndex).Locked = True


                        r += 1
                        .Cells(r, colIndex).CellType = Decimal2Cell
                        .Cells(r, colIndex).Value = T.TotalCost
                        .Cells(r, colIndex).Locked = True

                        r += 1
                        .Cells(r, colIndex).CellType = IOFCCell
                        .Cells(r, colIndex).Value = C_temp.IOFC(Farm.UseMilkComponentPricing, Farm.NetMilkPrice, Farm.ProteinPrice, Farm.FatPrice, Farm.OtherSolidsPrice, Farm.TotalPremiums, Farm.TotalDeductions, Farm.ppd, Farm.NetAnimalValue)
                        .Cells(r, colIndex).Locked = True
                    End If

                    ' This step matches the blank separator row; each constraint then increases r
                    ' before it is written, so its values line up with the labels.
                    r += 1
                    If Not IsNothing(advOpt) AndAlso advOpt.NCs.Count > 0 Then
                        Dim nc_label As String
                        Dim nc_value As Single
                        Dim ro As RationOutput
                        For nci As Integer = 0 To advOpt.NCs.Count - 1
                            r += 1
                            nc_label = advOpt.NCs(nci).Name
                            ' The value and its limits are looked up by the raw constraint name,
                            ' while the label column shows the name returned by Get_NC_Label.
                            nc_value = Get_Ration_Output_Value(nc_label, C_temp)
                            ro = C_temp.RecipeOutputs(nc_label)

                            Dim ss_Min_val, ss_Max_val, s_Min_val, s_Max_val As Single
                            ' The two DMI outputs convert their limits with DisplayWeight, the
                            ' same as the value. ME Prod and MP Prod limits are percentages of
                            ' milk production for lactating animals, or of ADG otherwise. Example:
                            ' MinVal 90 with a displayed production of 40 gives a lower limit of
                            ' 36.
                            Select Case nc_label
                                Case "DMI"
                                    ss_Min_val = DisplayWeight(ro.SafeMinVal)
                                    s_Min_val = DisplayWeight(ro.MinVal)
                                    s_Max_val = DisplayWeight(ro.MaxVal)
                                    ss_Max_val = DisplayWeight(ro.SafeMaxVal)
                                Case "DMI_NRC"
                                    ss_Min_val = DisplayWeight(ro.SafeMinVal)
                                    s_Min_val = DisplayWeight(ro.MinVal)
                                    s_Max_val = DisplayWeight(ro.MaxVal)
                                    ss_Max_val = DisplayWeight(ro.SafeMaxVal)
                                Case "ME Prod"
                                    If C_temp.AnimalType.Contains("Lactating") Then
                                        ss_Min_val = (ro.SafeMinVal / 100) * DisplayWeight(C_temp.MilkProduction)
                                        s_Min_val = (ro.MinVal / 100) * DisplayWeight(C_temp.MilkProduction)
                                        s_Max_val = (ro.MaxVal / 100) * DisplayWeight(C_temp.MilkProduction)
                                        ss_Max_val = (ro.SafeMaxVal / 100) * DisplayWeight(C_temp.MilkProduction)
                                    Else
                                        ss_Min_val = (ro.SafeMinVal / 100) * DisplayWeight(C_temp.ADG)
                                        s_Min_val = (ro.MinVal / 100) * DisplayWeight(C_temp.ADG)
                                        s_Max_val = (ro.MaxVal / 100) * DisplayWeight(C_temp.ADG)
                                        ss_Max_val = (ro.SafeMaxVal / 100) * DisplayWeight(C_temp.ADG)
                                    End If
                                Case "MP Prod"
                                    If C_temp.AnimalType.Contains("Lactating") Then
                                        ss_Min_val = (ro.SafeMinVal / 100) * DisplayWeight(C_temp.MilkProduction)
                                        s_Min_val = (ro.MinVal / 100) * DisplayWeight(C_temp.MilkProduction)
                                        s_Max_val = (ro.MaxVal / 100) * DisplayWeight(C_temp.MilkProduction)
                                        ss_Max_val = (ro.SafeMaxVal / 100) * DisplayWeight(C_temp.MilkProduction)
                                    Else
                                        ss_Min_val = (ro.SafeMinVal / 100) * DisplayWeight(C_temp.ADG)
                                        s_Min_val = (ro.MinVal / 100) * DisplayWeight(C_temp.ADG)
                                        s_Max_val = (ro.MaxVal / 100) * DisplayWeight(C_temp.ADG)
                                        ss_Max_val = (ro.SafeMaxVal / 100) * DisplayWeight(C_temp.ADG)
                                    End If
                                Case Else
                                    ss_Min_val = ro.SafeMinVal
                                    s_Min_val = ro.MinVal
                                    s_Max_val = ro.MaxVal
                                    ss_Max_val = ro.SafeMaxVal
                            End Select
                            'Return True if No Min/Max is defined for this ration output
                            'Or if it is defined and the ration is in range
                            Dim inRange As Boolean
                            Dim inYellowRange As Boolean
                            ' Only MinVal is checked against -999. When limits exist, green means
                            ' inside MinVal to MaxVal, dark goldenrod means outside that but
                            ' inside the safe limits, and red means outside both. inYellowRange is
                            ' only computed when the value is outside the green range.
                            If ro.MinVal <> -999 Then
                                inRange = ValueInGreen(nc_value, s_Min_val, s_Max_val)
                                If Not inRange Then
                                    inYellowRange = ValueInYellow(nc_value, ss_Min_val, ss_Max_val)
                                End If
                            Else
                                inRange = True 'value is meaningless because no Min Max is defined; so inRange = true just avoids any highlighting
                            End If
                            .Cells(r, colIndex).CellType = Decimal2Cell
                            .Cells(r, colIndex).Value = nc_value
                            If Not inRange Then
                                If inYellowRange Then
                                    .Cells(r, colIndex).ForeColor = Color.DarkGoldenrod
                                Else
                                    .Cells(r, colIndex).ForeColor = Color.Red
                                End If
                            Else
                                .Cells(r, colIndex).ForeColor = Color.Green
                            End If
                        Next
                    End If
                    ' Jumping two rows skips the blank row after the constraints and lands on the
                    ' Gen# row. Generation and fitness are read from the sorted trial at the same
                    ' index as the ration shown in this column.
                    r += 2
                    .Cells(r, colIndex).CellType = Decimal0Cell
                    .Cells(r, colIndex).Value = advOpt.SortedTrials(a).Generation
                    .Cells(r, colIndex).Locked = True

                    r += 1
                    .Cells(r, colIndex).CellType = Decimal0Cell
                    ' Fitness is shown with zero decimals.
                    .Cells(r, colIndex).Value = advOpt.SortedTrials(a).Fitness
                    .Cells(r, colIndex).Locked = True
                Next
            Else
                ' With no stored rations, each solution slot gets an empty, locked text header.
                ' Its row colours are set one cell at a time using the same alternation as the
                ' sheet: row 0 gets the odd colour and row 1 the even colour.
                For I As Integer = 0 To CInt(nudAdvOpt_MaxSolutions.Value) - 1
                    colIndex += 1
                    fpAdvOpt_Results.Sheets(0).Cells(0, colIndex).CellType = textCell
                    fpAdvOpt_Results.Sheets(0).Cells(0, colIndex).Text = ""
                    fpAdvOpt_Results.Sheets(0).Cells(0, colIndex).Locked = True
                    For row As Integer = 0 To fpAdvOpt_Results.Sheets(0).Rows.Count - 1
                        If row Mod 2 <> 0 Then
                            fpAdvOpt_Results.Sheets(0).Cells(row, colIndex).BackColor = My.Settings.EvenRowColor
                        Else
                            fpAdvOpt_Results.Sheets(0).Cells(row, colIndex).BackColor = My.Settings.OddRowColor
                        End If
                    Next
                Next
            End If

            ' Freezing the first row as well keeps the solution buttons and the current-ration
            ' header visible while scrolling down.
            .FrozenColumnCount = 1
            .FrozenRowCount = 1
            Dim totalWidth As Integer = 0
            For col As Integer = 0 To .Columns.Count - 1
                ' Each column is made 25% wider than its preferred width and centred.
                .Columns(col).Width = 1.25 * .Columns(col).GetPreferredWidth
                .Columns(col).HorizontalAlignment = CellHorizontalAlignment.Center
                totalWidth += .Columns(col).Width + fpAdvOpt_Results.BorderStyle
            Next

            ' The sheet is cut from 500 working rows to the rows in use, so the Fitness row
            ' becomes the last row.
            .Rows.Count = c

            ' Only the final row gets the "Last Row" tag, and the tags of all earlier rows are
            ' cleared so none left from a previous layout remains.
            .Rows(c - 1).Tag = "Last Row"
            For I As Integer = 0 To c - 2
                .Rows(I).Tag = ""
            Next
            fpAdvOpt_Results.HorizontalScrollBarPolicy = ScrollBarPolicy.AsNeeded
            fpAdvOpt_Results.VerticalScrollBarPolicy = ScrollBarPolicy.AsNeeded
            ' SetUp_AdvOpt_Excess_Rows runs last, after the row count has been trimmed and the
            ' tags set, and while layout is still suspended.
            Call SetUp_AdvOpt_Excess_Rows()
        End With
        fpAdvOpt_Results.ResumeLayout()
    End Sub

#End Region

#End Region

End Class

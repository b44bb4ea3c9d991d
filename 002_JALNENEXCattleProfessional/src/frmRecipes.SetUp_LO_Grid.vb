' Fills the optimization results grid so the original ration, the optimized ration, feed prices
' and shadow prices sit side by side, with the nutrient constraints below. SetUp_LO_Grid writes
' the header rows, one row per feed, totals, cost and income rows, and one row per constraint. It
' then trims the sheet to the rows used and tags the final row "Last Row". SetUp_LO_Excess_Rows
' relies on that tag to pad the grid with blank rows from SetUp_Blank_LO_Row. Form fields such as
' FCs, NCs, workingC, optC, ObjTill, ObjFrom, Duals and optCosts must be filled before the grid is
' built; optC is Nothing when there is no optimized result.
Imports System.Resources
Imports JALNENEX.Cattle_Class_Library
Imports FarPoint.Win.Spread.Model
Partial Public Class frmRecipes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the whole results sheet top to bottom, with c as the running row index. When optC is
    ''' Nothing, the optimized, shadow and dual columns are left blank instead of filled.
    ''' </summary>
    Public Sub SetUp_LO_Grid() 'use full name to indicate which decimal0cell is being used
        ' A single plain text cell type is reused for every cell that shows blank or left-aligned
        ' text instead of a number.
        Dim newLeft As New FarPoint.Win.Spread.CellType.TextCellType()
        ' Layout stays suspended while hundreds of cells change; every exit path, including the
        ' two error exits, resumes it.
        fpOptResults.SuspendLayout()
        If optRecipe IsNot Nothing Then
            ' optRation is rebuilt from the current optimized recipe here because the
            ' adjusted-cost branch below copies it.
            optRation = New clsRation(optRecipe, optTotalDMFed)
        End If
        fpOptResults.Font = My.Settings.ProgramFont

        With fpOptResults.Sheets(0)
            .RowHeaderVisible = False
            .ColumnHeaderVisible = False
            .Columns.Count = 6
            ' 300 rows are a working maximum while rows are written; the count is cut back to the
            ' rows actually used near the end.
            .Rows.Count = 300
            ' Freezing two rows keeps the column titles and the unit row in view while scrolling.
            .FrozenRowCount = 2
            .AlternatingRows(0).BackColor = My.Settings.OddRowColor
            .AlternatingRows(1).BackColor = My.Settings.EvenRowColor

            Dim c As Integer = 0
            ' Row 0 holds the column titles; every cell is locked so the results cannot be edited.
            .Cells(c, 0).Text = RM.GetString("Feed") & "/" & RM.GetString("Constraint")
            .Cells(c, 0).Locked = True
            .Cells(c, 1).Text = RM.GetString("Original Ration")
            .Cells(c, 1).Locked = True
            .Cells(c, 2).Text = RM.GetString("Optimized Ration")
            .Cells(c, 2).Locked = True
            .Cells(c, 3).Text = RM.GetString("Price")
            .Cells(c, 3).Locked = True
            .Cells(c, 4).Text = RM.GetString("Shadow (Low)")
            .Cells(c, 4).Locked = True
            .Cells(c, 5).Text = RM.GetString("Shadow (High)")
            .Cells(c, 5).Locked = True
            c += 1

            ' Row 1 labels the amount columns with the basis and unit, for example "As-Fed
            ' (kg/day)" when As-Fed is chosen and metric units are on.
            If radDM.Checked Then
                If My.Settings.Metric Then
                    .Cells(c, 1).Text = RM.GetString("DM Fed") & " " & RM.GetString("(kg/day)")
                Else
                    .Cells(c, 1).Text = RM.GetString("DM Fed") & " " & RM.GetString("(lbs/day)")
                End If
            Else
                If My.Settings.Metric Then
                    .Cells(c, 1).Text = RM.GetString("As-Fed") & " " & RM.GetString("(kg/day)")
                Else
                    .Cells(c, 1).Text = RM.GetString("As-Fed") & " " & RM.GetString("(lbs/day)")
                End If
            End If
            If My.Settings.Metric Then
                .Cells(c, 3).Text = My.Settings.CurrencyUnits & RM.GetString("/MT")
            Else
                .Cells(c, 3).Text = My.Settings.CurrencyUnits & RM.GetString("/Ton")
            End If
            .Cells(c, 1).Locked = True
            ' The unit label spans the original and optimized columns (1 and 2), and the price
            ' unit spans the price and both shadow columns (3 to 5).
            .Cells(c, 1).ColumnSpan = 2
            .Cells(c, 3).Locked = True
            .Cells(c, 3).ColumnSpan = 3
            ' Skipping two rows leaves row 2 empty, so the first feed lands on row 3 and firstRow
            ' records that.
            c += 2
            firstRow = c


            'Feeds
            Dim variableName As String = ""
            Dim origAMT As Double = 0
            ' workingAmount is always a dry-matter amount, even when the displayed amounts are
            ' as-fed.
            Dim workingAmount As Single
            Dim optAmt As Double = 0
            Dim workingAmounts As New List(Of Single)
            Dim feedFormat As String
            Dim decimalCell As FarPoint.Win.Spread.CellType.NumberCellType
            Dim maxFeedDecimals As Integer = 0
            Dim feedDecimalCell As FarPoint.Win.Spread.CellType.NumberCellType
            Dim workingPrice As Single
            ' FLindex starts at -1 and advances only for selected feeds, so ObjTill and ObjFrom
            ' are indexed by position among selected feeds. With Selected flags True, False, True,
            ' feeds 0 and 2 read index 0 and index 1.
            Dim FLindex As Integer = -1
            Dim LowObjParam As Single
            Dim HighObjParam As Single
            Dim useSens As Boolean
            If FCs.Count > 0 Then
                For i = 0 To FCs.Count - 1
                    ' Each FCs entry becomes one grid row, in FCs order.
                    variableName = FCs(i).FeedID
                    workingPrice = Farm(variableName).WorkingPrice
                    ' The displayed amounts follow the Opt_ResultsInDM setting, while the
                    ' dry-matter amounts gathered below feed the adjusted income calculation.
                    If My.Settings.Opt_ResultsInDM Then
                        origAMT = workingC.Ration.Recipe.Get_DMamt(variableName, workingC.TotalDMFed)
                    Else
                        origAMT = workingC.Ration.Recipe.Get_AFamt(variableName, workingC.TotalDMFed)
                    End If
                    workingAmount = workingC.Ration.Recipe.Get_DMamt(variableName, workingC.TotalDMFed)
                    ' workingAmounts stays aligned with FCs order, one entry per feed, and is
                    ' later passed to GetOptIOFC for the original ration.
                    workingAmounts.Add(workingAmount)
                    If optC IsNot Nothing Then
                        If My.Settings.Opt_ResultsInDM Then
                            optAmt = optC.Ration.Recipe.Get_DMamt(variableName, optTotalDMFed)
                        Else
                            optAmt = optC.Ration.Recipe.Get_AFamt(variableName, optTotalDMFed)
                        End If
                        optDMamts.Add(optC.Ration.Recipe.Get_DMamt(variableName, optTotalDMFed))
                        ' The optimized dry-matter amount is kept in the cell tag as a Single,
                        ' separately from the displayed value, which may be as-fed; the tag is an
                        ' empty string when there is no optimized result.
                        .Cells(c, 2).Tag = CSng(optC.Ration.Recipe.Get_DMamt(variableName, optTotalDMFed))
                    Else
                        ' -999 acts as a marker: it fails the optAmt >= 0 test further down, so
                        ' the optimized and shadow cells of this row are blanked.
                        optAmt = -999
                        .Cells(c, 2).Tag = ""
                    End If
                    If Not IsNothing(optC) Then
                        If FCs(i).Selected Then 'only get sensitivity information for selected feeds
                            FLindex += 1
                            ' A feed with a positive optimized amount shows the upper limit from
                            ' ObjTill in the High column. A feed at zero shows the lower limit
                            ' from ObjFrom in the Low column. Both values are divided by the
                            ' feed's CostFactor.
                            If optAmt > 0 Then 'use ObjTill for feeds in ration
                                useSens = True
                                HighObjParam = ObjTill(FLindex) * (1 / FCs(i).CostFactor)
                                ' -999999 fills the side that is not shown; only the side chosen
                                ' by useSens is written to the grid.
                                LowObjParam = -999999
                            Else 'use ObjFrom for feeds not included in the ration
                                useSens = False
                                HighObjParam = -999999
                                LowObjParam = ObjFrom(FLindex) * (1 / FCs(i).CostFactor)
                            End If
                        End If
                    End If
                    ' Composites and feeds whose type mentions neither Forage, Min/Vit nor
                    ' Additive fall through to the concentrate or Case Else branches below.
                    ' "Composite" matches no named case, so it takes the Min/Vit decimal setting.
                    If Farm(variableName).IsComposite Then
                        feedFormat = "Composite"
                    Else
                        feedFormat = Farm(variableName).FeedType
                        If feedFormat.Contains("Forage") Then
                            feedFormat = "Forage"
                        ElseIf feedFormat.Contains("Min/Vit") Then
                            feedFormat = "MinVit"
                        ElseIf feedFormat.Contains("Additive") Then
                            feedFormat = "MinVit"
                        Else
                            feedFormat = "Conc"
                        End If
                    End If
                    Dim sNumberFormat As String
                    Select Case feedFormat
                        Case "Forage"
                            sNumberFormat = My.Settings.ForagesDecimalStr
                        Case "Conc"
                            sNumberFormat = My.Settings.ConcDecimalStr
                        Case Else 'Min/Vit
                            sNumberFormat = My.Settings.MinVitDecimalStr
                    End Select
                    ' The format string picks a number cell type with that many decimals, and
                    ' maxFeedDecimals keeps the largest count seen. For example, feeds formatted
                    ' "0.0", "0.00" and "0.000" give 3. Any string not listed maps to six
                    ' decimals.
                    Select Case sNumberFormat
                        Case "0"
                            decimalCell = Decimal0Cell
                        Case "0.0"
                            decimalCell = Decimal1Cell
                            If maxFeedDecimals < 1 Then maxFeedDecimals = 1
                        Case "0.00"
                            decimalCell = Decimal2Cell
                            If maxFeedDecimals < 2 Then maxFeedDecimals = 2
                        Case "0.000"
                            decimalCell = Decimal3Cell
                            If maxFeedDecimals < 3 Then maxFeedDecimals = 3
                        Case "0.0000"
                            decimalCell = Decimal4Cell
                            If maxFeedDecimals < 4 Then maxFeedDecimals = 4
                        Case "0.00000"
                            decimalCell = Decimal5Cell
                            If maxFeedDecimals < 5 Then maxFeedDecimals = 5
                        Case Else
                            decimalCell = Decimal6Cell
                            If maxFeedDecimals < 6 Then maxFeedDecimals = 6
                    End Select

                    ' Unselected feeds keep their row but are drawn struck through, so they stay
                    ' visible without looking part of the optimization.
                    Dim strikeOutFont As New Font(fpOptResults.Font, FontStyle.Strikeout)

                    If FCs(i).Selected Then
                        .Rows(c).Font = fpOptResults.Font
                    Else
                        .Rows(c).Font = strikeOutFont
                    End If
                    .Cells(c, 0).Value = GetFeedName(variableName)
                    .Cells(c, 0).Tag = variableName
                    .Cells(c, 0).Locked = True
                    .Cells(c, 1).CellType = decimalCell
                    .Cells(c, 1).Value = DisplayWeight(origAMT)
                    .Cells(c, 1).Locked = True
                    ' Prices always show two decimals, converted for display by DisplayPerTon.
                    .Cells(c, 3).CellType = Decimal2Cell
                    .Cells(c, 3).Value = DisplayPerTon(workingPrice)
                    .Cells(c, 3).Locked = True
                    ' A zero optimized amount still passes this test and shows 0 with its shadow
                    ' price; only the -999 marker blanks the row.
                    If optAmt >= 0 Then
                        .Cells(c, 2).CellType = decimalCell
                        .Cells(c, 2).Value = DisplayWeight(optAmt)
                        .Cells(c, 2).Locked = True
                        If FCs(i).Selected Then
                            If useSens Then
                                ' With useSens set, only the High column (5) gets a price and the
                                ' Low column is blanked; the else branch does the reverse.
                                .Cells(c, 4).CellType = newLeft
                                .Cells(c, 4).Text = ""
                                .Cells(c, 4).Locked = True
                                .Cells(c, 5).CellType = Decimal2Cell
                                .Cells(c, 5).Value = DisplayPerTon(HighObjParam)
                                .Cells(c, 5).Locked = True
                            Else
                                .Cells(c, 4).CellType = Decimal2Cell
                                .Cells(c, 4).Value = DisplayPerTon(LowObjParam)
                                .Cells(c, 4).Locked = True
                                .Cells(c, 5).CellType = newLeft
                                .Cells(c, 5).Text = ""
                                .Cells(c, 5).Locked = True
                            End If
                        Else
                            ' Unselected feeds have no sensitivity entry, so both shadow cells are
                            ' left blank.
                            .Cells(c, 4).CellType = newLeft
                            .Cells(c, 4).Text = ""
                            .Cells(c, 4).Locked = True
                            .Cells(c, 5).CellType = newLeft
                            .Cells(c, 5).Text = ""
                            .Cells(c, 5).Locked = True
                        End If
                    Else
                        .Cells(c, 2).CellType = newLeft
                        .Cells(c, 2).Text = ""
                        .Cells(c, 2).Locked = True
                        .Cells(c, 4).CellType = newLeft
                        .Cells(c, 4).Text = ""
                        .Cells(c, 4).Locked = True
                        .Cells(c, 5).CellType = newLeft
                        .Cells(c, 5).Text = ""
                        .Cells(c, 5).Locked = True
                    End If
                    c += 1
                Next
            End If
            ' The totals use the largest decimal count among all feed rows, so the total shows as
            ' much precision as the most precise feed. With no feeds it stays at 0 decimals.
            Select Case maxFeedDecimals
                Case Is = 0
                    feedDecimalCell = Decimal0Cell
                Case Is = 1
                    feedDecimalCell = Decimal1Cell
                Case Is = 2
                    feedDecimalCell = Decimal2Cell
                Case Is = 3
                    feedDecimalCell = Decimal3Cell
                Case Is = 4
                    feedDecimalCell = Decimal4Cell
                Case Is = 5
                    feedDecimalCell = Decimal5Cell
                Case Else
                    feedDecimalCell = Decimal6Cell
            End Select
            ' Blank separator row between the feed list and the totals.
            .Cells(c, 0).Text = ""
            .Cells(c, 0).Locked = True
            .Cells(c, 1).Text = ""
            .Cells(c, 1).Locked = True
            .Cells(c, 2).Text = ""
            .Cells(c, 2).Locked = True
            .Cells(c, 3).Text = ""
            c += 1

            'total DM fed
            .Cells(c, 0).Text = RM.GetString("Total")
            .Cells(c, 0).Locked = True
            .Cells(c, 1).CellType = feedDecimalCell
            ' In dry-matter mode the total is TotalDMFed itself; otherwise it is converted to
            ' as-fed through the recipe.
            If My.Settings.Opt_ResultsInDM Then
                .Cells(c, 1).Value = DisplayWeight(workingC.TotalDMFed)
                org_TotalDMFed = workingC.TotalDMFed
            Else

                ' If the as-fed conversion throws, the message is shown and the method returns
                ' early. The sheet is left with its 300 working rows and without the "Last Row"
                ' tag or padding.
                Try
                    .Cells(c, 1).Value = DisplayWeight(workingC.Ration.Recipe.Get_TotalAsFed(workingC.TotalDMFed))
                    org_TotalDMFed = workingC.Ration.Recipe.Get_TotalAsFed(workingC.TotalDMFed)
                Catch ex As Exception

                    MsgBox(ex.Message)
                    fpOptResults.ResumeLayout()
                    Exit Sub
                End Try
            End If
            .Cells(c, 1).Locked = True


            'total DM fed
            If optC IsNot Nothing Then
                .Cells(c, 2).CellType = feedDecimalCell
                If My.Settings.Opt_ResultsInDM Then
                    .Cells(c, 2).Value = DisplayWeight(optTotalDMFed)
                Else
                    Try
                        .Cells(c, 2).Value = DisplayWeight(optC.Ration.Recipe.Get_TotalAsFed(optTotalDMFed))
                    Catch ex As Exception

                        MsgBox(ex.Message)
                        fpOptResults.ResumeLayout()
                        Exit Sub
                    End Try
                End If

                .Cells(c, 2).Locked = True
            Else
                .Cells(c, 2).CellType = newLeft
                .Cells(c, 2).Text = ""
                .Cells(c, 2).Locked = True
            End If
            .Cells(c, 3).Text = ""
            c += 1

            ' When costs are unchanged, two rows follow: ration cost and income over feed cost.
            ' Otherwise four rows follow, with adjusted cost and adjusted income ahead of the same
            ' two rows.
            If CostsUnchanged() Then
                ' ResultsRow points at the row of the first cost line in this branch.
                ResultsRow = c
                .Cells(c, 0).Text = RM.GetString("Ration Cost")
                .Cells(c, 1).CellType = Decimal2Cell
                .Cells(c, 1).Value = workingC.Ration.Recipe.TotalCost(workingC.TotalDMFed)
                If optC IsNot Nothing Then
                    .Cells(c, 2).CellType = Decimal2Cell
                    .Cells(c, 2).Value = optC.Ration.Recipe.TotalCost(optTotalDMFed)
                Else
                    .Cells(c, 2).CellType = newLeft
                    .Cells(c, 2).Text = ""
                    .Cells(c, 2).Locked = True
                End If
                .Cells(c, 3).Text = ""
                c += 1
                .Cells(c, 0).Text = RM.GetString("Income Over Feed Cost")
                .Cells(c, 1).CellType = Decimal2Cell
                .Cells(c, 1).Value = workingC.IOFC(UseMilkCompPricing, NetMilkPrice, ProteinPrice, FatPrice,
                                                   OtherSolidsPrice, TotalPremiums, TotalDeductions, ppd, NetAnimalValue)
                If optC IsNot Nothing Then
                    .Cells(c, 2).CellType = Decimal2Cell
                    .Cells(c, 2).Value = optC.IOFC(UseMilkCompPricing, NetMilkPrice, ProteinPrice, FatPrice,
                                                   OtherSolidsPrice, TotalPremiums, TotalDeductions, ppd, NetAnimalValue)
                Else
                    .Cells(c, 2).CellType = newLeft
                    .Cells(c, 2).Text = ""
                    .Cells(c, 2).Locked = True
                End If
                .Cells(c, 3).Text = ""
            Else
                'adjust price for results
                ResultsRow = c
                ' The copy lets prices be swapped without touching workingC. optCosts(i) is
                ' applied by position, so optCosts must line up with workingC.Ration.Feeds and be
                ' at least as long.
                Dim orgRation As New clsRation(workingC.Ration)
                Dim adjOptRation As clsRation
                If workingC.Ration.Feeds.Count > 0 Then
                    For i = 0 To workingC.Ration.Feeds.Count - 1
                        ' The cast depends on whether the entry is a plain feed or a composite,
                        ' since each type exposes its own WorkingPrice.
                        If TypeOf workingC.Ration.Feeds(i) Is clsFeed Then
                            CType(orgRation.Feeds(i), clsFeed).WorkingPrice = optCosts(i)
                        Else
                            CType(orgRation.Feeds(i), clsComposite).WorkingPrice = optCosts(i)
                        End If
                    Next
                End If
                If optC IsNot Nothing Then
                    ' The optimized copy is indexed with workingC's feed count and types, so
                    ' optRation must hold the same feeds in the same order.
                    adjOptRation = New clsRation(optRation)
                    If workingC.Ration.Feeds.Count > 0 Then
                        For i = 0 To workingC.Ration.Feeds.Count - 1
                            If TypeOf workingC.Ration.Feeds(i) Is clsFeed Then
                                CType(adjOptRation.Feeds(i), clsFeed).WorkingPrice = optCosts(i)
                            Else
                                CType(adjOptRation.Feeds(i), clsComposite).WorkingPrice = optCosts(i)
                            End If
                        Next
                    End If
                End If
                .Cells(c, 0).Text = RM.GetString("Adjusted Ration Cost")
                .Cells(c, 1).CellType = Decimal2Cell
                ' The adjusted rows take their cost from the repriced ration copies rather than
                ' from the recipes.
                .Cells(c, 1).Value = orgRation.TotalCost
                If optC IsNot Nothing Then
                    .Cells(c, 2).CellType = Decimal2Cell
                    .Cells(c, 2).Value = adjOptRation.TotalCost
                Else
                    .Cells(c, 2).CellType = newLeft
                    .Cells(c, 2).Text = ""
                    .Cells(c, 2).Locked = True
                End If
                .Cells(c, 3).Text = ""
                .Cells(c, 0).Locked = True
                .Cells(c, 1).Locked = True
                .Cells(c, 2).Locked = True
                c += 1
                .Cells(c, 0).Text = RM.GetString("Adjusted Income Over Feed Cost")
                .Cells(c, 1).CellType = Decimal2Cell
                ' The adjusted income uses the dry-matter amounts collected per feed:
                ' workingAmounts for the original and optDMamts for the optimized ration.
                .Cells(c, 1).Value = GetOptIOFC(workingC, workingAmounts, UseMilkCompPricing, NetMilkPrice, ProteinPrice, FatPrice,
                                               OtherSolidsPrice, TotalPremiums, TotalDeductions, NetAnimalValue)
                If optC IsNot Nothing Then

                    .Cells(c, 2).CellType = Decimal2Cell
                    .Cells(c, 2).Value = GetOptIOFC(optC, optDMamts, UseMilkCompPricing, NetMilkPrice, ProteinPrice, FatPrice,
                                                   OtherSolidsPrice, TotalPremiums, TotalDeductions, NetAnimalValue)
                Else
                    .Cells(c, 2).CellType = newLeft
                    .Cells(c, 2).Text = ""
                    .Cells(c, 2).Locked = True
                End If
                .Cells(c, 3).Text = ""
                .Cells(c, 0).Locked = True
                .Cells(c, 1).Locked = True
                .Cells(c, 2).Locked = True
                c += 1

                ' ResultsRow is reassigned so it ends on the unadjusted Ration Cost row, below the
                ' two adjusted rows.
                ResultsRow = c
                .Cells(c, 0).Text = RM.GetString("Ration Cost")
                .Cells(c, 1).CellType = Decimal2Cell
                .Cells(c, 1).Value = workingC.Ration.Recipe.TotalCost(workingC.TotalDMFed)
                If optC IsNot Nothing Then
                    .Cells(c, 2).CellType = Decimal2Cell
                    .Cells(c, 2).Value = optC.Ration.Recipe.TotalCost(optTotalDMFed)
                Else
                    .Cells(c, 2).CellType = newLeft
                    .Cells(c, 2).Text = ""
                    .Cells(c, 2).Locked = True
                End If
                .Cells(c, 3).Text = ""
                .Cells(c, 0).Locked = True
                .Cells(c, 1).Locked = True
                .Cells(c, 2).Locked = True
                c += 1
                .Cells(c, 0).Text = RM.GetString("Income Over Feed Cost")
                .Cells(c, 1).CellType = Decimal2Cell
                .Cells(c, 1).Value = workingC.IOFC(UseMilkCompPricing, NetMilkPrice, ProteinPrice, FatPrice,
                                                   OtherSolidsPrice, TotalPremiums, TotalDeductions, ppd, NetAnimalValue)
                If optC IsNot Nothing Then
                    .Cells(c, 2).CellType = Decimal2Cell
                    .Cells(c, 2).Value = optC.IOFC(UseMilkCompPricing, NetMilkPrice, ProteinPrice, FatPrice,
                                                   OtherSolidsPrice, TotalPremiums, TotalDeductions, ppd, NetAnimalValue)
                Else
                    .Cells(c, 2).CellType = newLeft
                    .Cells(c, 2).Text = ""
                    .Cells(c, 2).Locked = True
                End If
                .Cells(c, 3).Text = ""
                .Cells(c, 0).Locked = True
                .Cells(c, 1).Locked = True
                .Cells(c, 2).Locked = True
            End If

            'two empty rows
            c += 1
            ' Two blank rows separate the cost section from the constraint section.
            .Cells(c, 0).Text = ""
            .Cells(c, 0).Locked = True
            .Cells(c, 1).Text = ""
            .Cells(c, 1).Locked = True
            .Cells(c, 2).Text = ""
            .Cells(c, 2).Locked = True
            .Cells(c, 3).Text = ""
            c += 1
            .Cells(c, 0).Text = ""
            .Cells(c, 0).Locked = True
            .Cells(c, 1).Text = ""
            .Cells(c, 1).Locked = True
            .Cells(c, 2).Text = ""
            .Cells(c, 2).Locked = True
            .Cells(c, 3).Text = ""

            ' Duals holds two entries per constraint, read in NCs order. DualsIndex starts at -1
            ' so the first constraint reads entries 0 and 1, the second reads 2 and 3, and so on.
            Dim DualsIndex As Integer = -1

            'constituents
            For i = 0 To NCs.Count - 1
                c += 1
                ' Each nutrient constraint gets one row, starting two rows below the last cost
                ' row.
                .Cells(c, 0).Text = Get_NC_Label(NCs(i).Name)
                .Cells(c, 0).Locked = True
                Dim val As String = GetNutrientValue(NCs(i), workingC)
                ' GetNutrientValue returns a string whose first character is set aside and whose
                ' remainder is parsed as a number. The text must therefore have at least two
                ' characters, with the rest numeric.
                Dim symbol As String = val.ElementAt(0)
                Dim temp As String = val.Remove(0, 1)
                workingAmount = CSng(temp)
                ' Nutrient values are always written as text with two decimals, independent of the
                ' feed decimal settings.
                .Cells(c, 1).Text = Format(workingAmount, "0.00")
                .Cells(c, 1).Locked = True
                If optC IsNot Nothing Then
                    Dim value As String = GetNutrientValue(NCs(i), optC)
                    symbol = value.ElementAt(0)
                    temp = value.Remove(0, 1)
                    workingAmount = CSng(temp)
                    .Cells(c, 2).Text = Format(workingAmount, "0.00")
                    .Cells(c, 2).Locked = True
                Else
                    .Cells(c, 2).Text = ""
                    .Cells(c, 2).Locked = True
                End If
                'duals
                If optC IsNot Nothing Then
                    DualsIndex += 1
                    .Cells(c, 4).Text = ""
                    .Cells(c, 5).Text = ""
                    ' A nonzero even-indexed dual marks the Low column (4) with "X", and a nonzero
                    ' odd-indexed dual marks the High column (5). For constraint 1, Duals(2) marks
                    ' Low and Duals(3) marks High.
                    If Duals(DualsIndex) <> 0 Then
                        If DualsIndex Mod 2 = 0 Then
                            .Cells(c, 4).Text = "X"
                        Else
                            .Cells(c, 5).Text = "X"
                        End If
                    End If
                    DualsIndex += 1
                    If Duals(DualsIndex) <> 0 Then
                        If DualsIndex Mod 2 = 0 Then
                            .Cells(c, 4).Text = "X"
                        Else
                            .Cells(c, 5).Text = "X"
                        End If
                    End If
                Else
                    .Cells(c, 4).Text = ""
                    .Cells(c, 5).Text = ""
                End If
            Next


            ' c now sits one past the last written row, so it equals the number of rows the report
            ' uses.
            c += 1
            Dim reportSize As Integer = c

            For i = 0 To .Columns.Count - 1
                ' Each column is made a quarter wider than its preferred width, which gives the
                ' text some margin.
                .Columns(i).Width = 1.25 * .Columns(i).GetPreferredWidth
                .Columns(i).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            Next
            ' Rows beyond the report are dropped from the 300 working rows.
            .Rows.Count = reportSize

            ' Only the final row gets the "Last Row" tag; SetUp_LO_Excess_Rows counts rows up to
            ' it and pads after it.
            For r = 0 To .Rows.Count - 1
                If r < .Rows.Count - 1 Then
                    .Rows(r).Tag = ""
                Else
                    .Rows(r).Tag = "Last Row"
                End If
            Next

            'Don't display shadow prices unless they want
            If My.Settings.Opt_Show_Shadow_Prices = True Then
                .Columns(4).Visible = True
                .Columns(5).Visible = True
            Else
                .Columns(4).Visible = False
                .Columns(5).Visible = False
            End If

            ExtendColumn(fpOptResults, 0, 0, False)
            ' Padding must run after the trimming and tagging above, because it counts rows up to
            ' the tagged row and adds rows after it.
            SetUp_LO_Excess_Rows()
        End With
        ' With no optimized result, txtInfo is cleared as well.
        If IsNothing(optC) Then txtInfo.Text = ""
        fpOptResults.ResumeLayout()
    End Sub


    ''' <summary>
    ''' This pads the grid with blank rows so it fills the visible area. Only visible rows up to
    ''' and including the tagged row are counted. For example, if 40 rows fit
    ''' and 30 are counted, 10 blank rows are added after the tagged row.
    ''' </summary>
    Public Sub SetUp_LO_Excess_Rows()
        ' RowsNeeded is the number of rows that fit in the control's visible area, as reported by
        ' NumRowsToFit.
        Dim RowsNeeded As Integer = NumRowsToFit(fpOptResults)
        If fpOptResults.Sheets(0).Rows.Count > 0 Then
            Dim LastRow As Integer
            Dim NumRows As Integer = 0
            For r = 0 To fpOptResults.Sheets(0).Rows.Count - 1
                ' The count stops at the first row tagged "Last Row" and includes it if visible;
                ' hidden rows are never counted.
                If CStr(fpOptResults.Sheets(0).Rows(r).Tag) <> "Last Row" Then
                    If fpOptResults.Sheets(0).Rows(r).Visible Then
                        NumRows += 1
                    End If
                Else
                    If fpOptResults.Sheets(0).Rows(r).Visible Then NumRows += 1
                    LastRow = r
                    Exit For
                End If
            Next

            If NumRows < RowsNeeded Then
                ' Adding rows at the end places the new rows right after the tagged row. For
                ' example, if LastRow is 20 and 10 rows are missing, rows 21 to 30 are filled
                ' blank.
                fpOptResults.Sheets(0).Rows.Count += (RowsNeeded - NumRows)
                For r = LastRow + 1 To LastRow + 1 + (RowsNeeded - NumRows) - 1
                    SetUp_Blank_LO_Row(r)
                Next
                ' Once padded to fit exactly, the grid has nothing to scroll, so the bar is
                ' hidden; a report that already fills the area gets a bar only when needed.
                fpOptResults.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
            Else
                fpOptResults.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
            End If
        Else
            ' An empty sheet is filled entirely with blank rows and, unlike the padded branch
            ' above, keeps its vertical scroll bar.
            fpOptResults.Sheets(0).Rows.Count = RowsNeeded
            For r = 0 To RowsNeeded - 1
                SetUp_Blank_LO_Row(r)
            Next
            fpOptResults.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
        End If
    End Sub
    ''' <summary>
    ''' Blanks one row across all columns with the shared text cell type, growing the sheet first
    ''' when Row lies past its end, for example to 11 rows for Row 10.
    ''' </summary>
    Public Sub SetUp_Blank_LO_Row(ByVal Row As Integer)
        Dim newLeft As New FarPoint.Win.Spread.CellType.TextCellType()
        With fpOptResults.Sheets(0)
            If .Rows.Count - 1 < Row Then
                .Rows.Count = Row + 1
            End If
            For c = 0 To .Columns.Count - 1
                .Cells(Row, c).CellType = newLeft
                ' Each cell gets a single space and is locked, so padding rows cannot be typed
                ' into.
                .Cells(Row, c).Text = " "
                .Cells(Row, c).Locked = True
            Next
        End With
    End Sub

End Class

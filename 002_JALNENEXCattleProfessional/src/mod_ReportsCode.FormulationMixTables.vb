' Builds two C1 preview RenderTable blocks for a ration report from one composite feed. The
' ingredient table first works out per-ingredient as-fed, dry-matter and per-ton figures into
' lists that share CompFeed.Feeds indexing. It then lays out a title, a two-row header, one row
' per printed ingredient and a bold totals row. The nutrient table places parallel label, unit, DM
' and as-fed lists into three side-by-side column groups, filled top to bottom. Both return
' Nothing for a missing or empty composite, take units, fonts and cost display from My.Settings,
' and give each row 0.5 cm so table height is row count times 0.5.
Imports JALNENEX.Cattle_Class_Library
Imports C1.C1Preview

Partial Module mod_ReportsCode

    ''' <summary>
    ''' Returns a new table whose columns are source ID, name, as-fed amount, ingredient DM percent,
    ''' dry-matter amount, percent of as-fed, as-fed per standard ton and price. TotalAF is the
    ''' batch as-fed weight that each ingredient's AFper share is applied to. NumDecimalPlaces picks
    ''' the number format for every figure except price, which always uses two decimals.
    ''' </summary>
    Public Function RMR_Ingredient_Detail_Table(ByRef Doc As C1PrintDocument, ByVal CompFeed As clsComposite, ByVal TotalAF As Single, Optional ByVal NumDecimalPlaces As Integer = 4, Optional ByVal Exclude_Zero_Inclusion As Boolean = True) As RenderTable

        RMR_Ingredient_Detail_Table = New RenderTable

        Dim myDMAllotted As Single
        Dim myIngred_AF As Single
        Dim myIngred_DM As Single
        Dim myTotalAF As Single
        Dim myPrice As Single

        ' These lists are filled in Feeds order, so one index names the same ingredient in every
        ' list. myAFAmount holds dry-matter amounts, not as-fed amounts, and myAFCalcAmount holds
        ' the as-fed amounts.
        Dim myAFAmount As New List(Of Single)
        Dim myPriceAmount As New List(Of Single)
        Dim myDMAmount As New List(Of Single)
        Dim myAFCalcAmount As New List(Of Single)
        Dim myPercentAF As New List(Of Single)
        Dim myPercentDM As New List(Of Single)
        Dim myAFPC As New List(Of Single)
        Dim myTotalDMAmount As Single = 0
        Dim myTotalComputedAF As Single = 0
        Dim myTotalDMPerCent As Single = 0

        Dim myStandardTonPoundsAF As Single
        Dim myTotalComputedAFPC As Single = 0
        Dim myTotalAFPerCent As Single = 0
        Dim myRowIndex As Integer = 0
        Dim sFormat As String

        ' The empty-feed check must come before the loops, which index the lists by feed position.
        If IsNothing(CompFeed) Then Return Nothing
        If CompFeed.Feeds.Count = 0 Then Return Nothing

        ' The standard ton is 1000 (kg per metric tonne) or 2000 (lbs per ton), and the per-ton
        ' column and its total are scaled by it.
        If My.Settings.Metric = True Then
            myStandardTonPoundsAF = 1000
        Else
            myStandardTonPoundsAF = 2000
        End If

        ' Only 0 through 8 decimal places have a format string here.
        Select Case NumDecimalPlaces
            Case 0
                sFormat = "0"
            Case 1
                sFormat = "0.0"
            Case 2
                sFormat = "0.00"
            Case 3
                sFormat = "0.000"
            Case 4
                sFormat = "0.0000"
            Case 5
                sFormat = "0.00000"
            Case 6
                sFormat = "0.000000"
            Case 7
                sFormat = "0.0000000"
            Case 8
                sFormat = "0.00000000"
        End Select

        ' First pass collects per-ingredient amounts and the dry-matter total that the second pass
        ' divides by.
        For myCtr As Integer = 0 To CompFeed.Feeds.Count - 1

            ' Feeds may hold single feeds or nested composites, and both supply a DM percent and a
            ' working price.
            If TypeOf (CompFeed.Feeds(myCtr)) Is clsFeed Then
                myIngred_DM = CType(CompFeed.Feeds(myCtr), clsFeed).DM
                myPrice = CType(CompFeed.Feeds(myCtr), clsFeed).WorkingPrice
            ElseIf TypeOf (CompFeed.Feeds(myCtr)) Is clsComposite Then
                myIngred_DM = CType(CompFeed.Feeds(myCtr), clsComposite).DM
                myPrice = CType(CompFeed.Feeds(myCtr), clsComposite).WorkingPrice
            End If

            Dim myName = CompFeed.FeedName(myCtr)

            ' Example: an ingredient at 25 AFper in a TotalAF of 40 gets 0.25 * 40 = 10 as-fed.
            myIngred_AF = (CompFeed.AFper(myCtr) / 100) * TotalAF

            ' Continuing the example, 10 as-fed at 80 percent DM gives 10 * 80 / 100 = 8 of dry
            ' matter.
            myDMAllotted = (myIngred_AF * myIngred_DM) / 100.0!

            myDMAmount.Add(myIngred_DM)
            myAFAmount.Add(myDMAllotted)
            myAFCalcAmount.Add(myIngred_AF)
            myPriceAmount.Add(myPrice)

            myTotalDMAmount += myDMAllotted

        Next

        ' Second pass needs the finished myTotalDMAmount, so it cannot be merged into the first
        ' loop.
        For mywtArrayIndex As Integer = 0 To myAFAmount.Count - 1

            ' Each ingredient's share of total dry matter. If the total is 8 and this ingredient
            ' is 2, the share is 25.
            myTotalDMPerCent = (myAFAmount(mywtArrayIndex) / myTotalDMAmount) * 100.0!
            ' This recovers the AFper value from the computed amount. 10 of 40 gives 25, and the
            ' running total of these should come to about 100.
            myTotalComputedAF = (myAFCalcAmount(mywtArrayIndex) / TotalAF) * 100.0!

            myPercentDM.Add(myTotalDMPerCent)
            myPercentAF.Add(myTotalComputedAF)

            myTotalComputedAFPC += myTotalDMPerCent
            myTotalAFPerCent += myTotalComputedAF

            ' Scales the as-fed percent to one standard ton. Continuing the example, 25 percent of
            ' 2000 is 500 lbs/Ton, or 250 kg/MT in metric.
            myTotalAF = (myTotalComputedAF / 100.0!) * myStandardTonPoundsAF

            myAFPC.Add(myTotalAF)

        Next

        ' Row 0 holds the title and row 1 stays empty as a spacer. The header starts at row 2.
        With RMR_Ingredient_Detail_Table
            .Style.Font = New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular)

            If My.Settings.Metric = True Then
                .Cells.Item(myRowIndex, 0).Text = RM.GetString("Ingredient Detail") & "  (" & RM.GetString("Metric") & ")"
            Else
                .Cells.Item(myRowIndex, 0).Text = RM.GetString("Ingredient Detail") & "  (" & RM.GetString("Imperial") & ")"
            End If

            ' The title spans all eight columns so it is not clipped by the narrow source ID
            ' column.
            .Cells.Item(myRowIndex, 0).SpanCols = 8
            .Cells.Item(myRowIndex, 0).Style.Font = New Font(My.Settings.ProgramFont.Name, 10, FontStyle.Bold)

            myRowIndex += 2

            'add the header 1 for first row of table
            .Cells.Item(myRowIndex, 2).Text = RM.GetString("As-Fed") & vbCrLf & RM.GetString("Amount")
            .Cells.Item(myRowIndex, 2).Style.GridLines.Bottom = New LineDef(Color.Black)
            .Cells.Item(myRowIndex, 2).Style.TextAlignHorz = AlignHorzEnum.Right

            .Cells.Item(myRowIndex, 3).Text = RM.GetString("Ingredient") & vbCrLf & RM.GetString("DM Percent")
            .Cells.Item(myRowIndex, 3).Style.GridLines.Bottom = New LineDef(Color.Black)
            .Cells.Item(myRowIndex, 3).Style.TextAlignHorz = AlignHorzEnum.Right

            .Cells.Item(myRowIndex, 4).Text = RM.GetString("Dry Matter") & vbCrLf & RM.GetString("Amount")
            .Cells.Item(myRowIndex, 4).Style.GridLines.Bottom = New LineDef(Color.Black)
            .Cells.Item(myRowIndex, 4).Style.TextAlignHorz = AlignHorzEnum.Right

            .Cells.Item(myRowIndex, 5).Text = RM.GetString("% of") & "    " & vbCrLf & RM.GetString("As-Fed")
            .Cells.Item(myRowIndex, 5).Style.GridLines.Bottom = New LineDef(Color.Black)
            .Cells.Item(myRowIndex, 5).Style.TextAlignHorz = AlignHorzEnum.Right


            If My.Settings.Metric = True Then
                .Cells.Item(myRowIndex, 6).Text = RM.GetString("As-Fed") & vbCrLf & "(" & RM.GetString("kg/MT") & ")"
            Else
                .Cells.Item(myRowIndex, 6).Text = RM.GetString("As-Fed") & vbCrLf & "(" & RM.GetString("lbs/Ton") & ")"
            End If
            .Cells.Item(myRowIndex, 6).Style.GridLines.Bottom = New LineDef(Color.Black)
            .Cells.Item(myRowIndex, 6).Style.TextAlignHorz = AlignHorzEnum.Right

            If My.Settings.Metric = True Then
                .Cells.Item(myRowIndex, 7).Text = My.Settings.CurrencyUnits & RM.GetString("/MT")
            Else
                .Cells.Item(myRowIndex, 7).Text = My.Settings.CurrencyUnits & RM.GetString("/Ton")
            End If

            .Cells.Item(myRowIndex, 7).Style.GridLines.Bottom = New LineDef(Color.Black)
            .Cells.Item(myRowIndex, 7).Style.TextAlignHorz = AlignHorzEnum.Right


            'set the RowSpan for these columns
            For i As Integer = 0 To 7

                ' Each header cell covers rows 2 and 3 so the two-line captions fit. Row 3
                ' therefore gets no data.
                .Cells.Item(myRowIndex, i).SpanRows = 2

            Next

            ' myRowIndex now points at row 3, and each data row increments before writing, so the
            ' first ingredient lands on row 4 below the spanned header.
            myRowIndex += 1

            'add data to table
            For myIndex As Integer = 0 To CompFeed.Feeds.Count - 1

                ' With exclusion on, a feed is printed only when its dry-matter amount is
                ' positive. An ingredient with as-fed weight but 0 percent DM is therefore left
                ' out too.
                If Exclude_Zero_Inclusion = False Or (Exclude_Zero_Inclusion = True And myAFAmount(myIndex) > 0) Then

                    ' Incrementing only inside the filter keeps printed rows contiguous when feeds
                    ' are skipped.
                    myRowIndex += 1

                    .Cells.Item(myRowIndex, 0).Text = CompFeed.SourceID(myIndex)
                    .Cells.Item(myRowIndex, 0).Style.TextAlignHorz = AlignHorzEnum.Left

                    .Cells.Item(myRowIndex, 1).Text = CompFeed.FeedName(myIndex)
                    .Cells.Item(myRowIndex, 1).Style.TextAlignHorz = AlignHorzEnum.Left

                    ' As-fed and dry-matter weights go through DisplayWeight before formatting.
                    ' The percent and per-ton columns are formatted as computed.
                    .Cells.Item(myRowIndex, 2).Text = Format(DisplayWeight(myAFCalcAmount(myIndex)), sFormat)
                    .Cells.Item(myRowIndex, 2).Style.TextAlignHorz = AlignHorzEnum.Right

                    .Cells.Item(myRowIndex, 3).Text = Format(myDMAmount(myIndex), sFormat)
                    .Cells.Item(myRowIndex, 3).Style.TextAlignHorz = AlignHorzEnum.Right

                    .Cells.Item(myRowIndex, 4).Text = Format(DisplayWeight(myAFAmount(myIndex)), sFormat)
                    .Cells.Item(myRowIndex, 4).Style.TextAlignHorz = AlignHorzEnum.Right

                    .Cells.Item(myRowIndex, 5).Text = Format(myPercentAF(myIndex), sFormat)
                    .Cells.Item(myRowIndex, 5).Style.TextAlignHorz = AlignHorzEnum.Right

                    .Cells.Item(myRowIndex, 6).Text = Format(myAFPC(myIndex), sFormat)
                    .Cells.Item(myRowIndex, 6).Style.TextAlignHorz = AlignHorzEnum.Right

                    ' Price goes through DisplayPerTon and is shown with two decimals whatever
                    ' NumDecimalPlaces is.
                    .Cells.Item(myRowIndex, 7).Text = Format(DisplayPerTon(myPriceAmount(myIndex)), "0.00")
                    .Cells.Item(myRowIndex, 7).Style.TextAlignHorz = AlignHorzEnum.Right

                    ' The closing underline goes on the row of the last feed that is printed.
                    If myIndex = CompFeed.Feeds.Count - 1 OrElse (Exclude_Zero_Inclusion = True AndAlso myIndex = myAFAmount.FindLastIndex(Function(a) a > 0)) Then

                        'make the line under last type of result
                        .Cells.Item(myRowIndex, 2).Style.GridLines.Bottom = New LineDef(Color.Black)
                        .Cells.Item(myRowIndex, 3).Style.GridLines.Bottom = New LineDef(Color.Black)
                        .Cells.Item(myRowIndex, 4).Style.GridLines.Bottom = New LineDef(Color.Black)
                        .Cells.Item(myRowIndex, 5).Style.GridLines.Bottom = New LineDef(Color.Black)
                        .Cells.Item(myRowIndex, 6).Style.GridLines.Bottom = New LineDef(Color.Black)
                        .Cells.Item(myRowIndex, 7).Style.GridLines.Bottom = New LineDef(Color.Black)

                    End If

                End If

            Next

            ' The totals row directly follows the last printed ingredient, under the closing
            ' underline.
            myRowIndex += 1

            .Cells.Item(myRowIndex, 2).Text = Format(DisplayWeight(TotalAF), sFormat)
            .Cells.Item(myRowIndex, 2).Style.TextAlignHorz = AlignHorzEnum.Right
            .Cells.Item(myRowIndex, 2).Style.Font = New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Bold)

            ' The dry-matter total includes every feed, even ones hidden by the zero-inclusion
            ' filter.
            .Cells.Item(myRowIndex, 4).Text = Format(DisplayWeight(myTotalDMAmount), sFormat)
            .Cells.Item(myRowIndex, 4).Style.TextAlignHorz = AlignHorzEnum.Right
            .Cells.Item(myRowIndex, 4).Style.Font = New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Bold)

            .Cells.Item(myRowIndex, 5).Text = Format(myTotalAFPerCent, sFormat)
            .Cells.Item(myRowIndex, 5).Style.TextAlignHorz = AlignHorzEnum.Right
            .Cells.Item(myRowIndex, 5).Style.Font = New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Bold)
            ' The per-ton total is printed as the standard ton itself (1000 or 2000), not as a sum
            ' of the per-ton column.
            .Cells.Item(myRowIndex, 6).Text = Format(myStandardTonPoundsAF, sFormat)
            .Cells.Item(myRowIndex, 6).Style.TextAlignHorz = AlignHorzEnum.Right
            .Cells.Item(myRowIndex, 6).Style.Font = New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Bold)

            ' When cost per head is shown, all six numeric columns get 1.75 cm. Otherwise the
            ' price column is collapsed and the other five widen to 2.1 cm.
            If My.Settings.OPS_Ration_Show_Cost_per_Head = True Then

                For myColIndex As Integer = 0 To 7
                    Select Case myColIndex
                        Case 0
                            .Cols(myColIndex).Width = New Unit(2, UnitTypeEnum.Cm)
                        Case 1
                            .Cols(myColIndex).Width = New Unit(6.5, UnitTypeEnum.Cm)
                        Case Else
                            .Cols(myColIndex).Width = New Unit(1.75, UnitTypeEnum.Cm)

                    End Select
                    .Cols(myColIndex).Style.TextAlignHorz = AlignHorzEnum.Center
                    .Cols(myColIndex).Style.TextAlignVert = AlignVertEnum.Center
                Next
            Else

                For myColIndex As Integer = 0 To 7
                    Select Case myColIndex
                        Case 0
                            .Cols(myColIndex).Width = New Unit(2, UnitTypeEnum.Cm)
                        Case 1
                            .Cols(myColIndex).Width = New Unit(6.5, UnitTypeEnum.Cm)
                        Case 7
                            ' A zero width hides the price column while its cells stay filled.
                            .Cols(myColIndex).Width = New Unit(0, UnitTypeEnum.Cm)
                        Case Else
                            .Cols(myColIndex).Width = New Unit(2.1, UnitTypeEnum.Cm)

                    End Select
                    .Cols(myColIndex).Style.TextAlignHorz = AlignHorzEnum.Center
                    .Cols(myColIndex).Style.TextAlignVert = AlignVertEnum.Center
                Next

            End If

            ' Every row, including the empty spacer and the header's second row, gets 0.5 cm, and
            ' the table height is summed to match.
            Dim myTableHeight As Single = 0
            For myRow As Integer = 0 To .Rows.Count - 1
                .Rows(myRow).Height = New Unit(0.5, UnitTypeEnum.Cm)
                myTableHeight += 0.5
            Next

            .Width = New Unit(19, UnitTypeEnum.Cm)
            .Height = New Unit(myTableHeight, UnitTypeEnum.Cm)

        End With

    End Function

    ''' <summary>
    ''' Returns a table of nutrient values in three column groups of five columns: label with unit,
    ''' DM value, as-fed value and two narrow spacers. Labels, Units, DM_Values and AF_Values are
    ''' read at the same index, so they must be the same length. A negative value prints as a
    ''' centered dash.
    ''' </summary>
    Public Function RMR_Nutrient_Analysis_Table(ByRef Doc As C1PrintDocument, ByVal CompFeed As clsComposite, ByVal Labels As List(Of String), ByVal Units As List(Of String), ByVal DM_Values As List(Of Single), ByVal AF_Values As List(Of Single), Optional ByVal NumDecimalPlaces As Integer = 4) As RenderTable

        RMR_Nutrient_Analysis_Table = New RenderTable

        Dim R As Integer = 0
        Dim C As Integer = 0
        Dim rowNum As Integer

        Dim sFormat As String

        If IsNothing(CompFeed) Then Return Nothing
        If CompFeed.Feeds.Count = 0 Then Return Nothing
        ' An empty label list would give zero data rows, so no table is built.
        If Labels.Count = 0 Then Return Nothing

        'In a table on the report dipslay 3 comparisons in a row.
        'compute how many set of 3 are needed
        If Labels.Count Mod 3 = 0 Then
            ' The "/" operator divides as Double and the assignment rounds to Integer. Example: 9
            ' labels give 3 rows, and 7 labels give 7 \ 3 + 1, which is 3.
            rowNum = Labels.Count / 3
        Else
            ' Integer division plus one rounds up. Example: 7 labels give 7 \ 3 + 1 = 3 rows.
            rowNum = (Labels.Count \ 3) + 1
        End If

        ' Only 0 through 8 decimal places have a format string here.
        Select Case NumDecimalPlaces
            Case 0
                sFormat = "0"
            Case 1
                sFormat = "0.0"
            Case 2
                sFormat = "0.00"
            Case 3
                sFormat = "0.000"
            Case 4
                sFormat = "0.0000"
            Case 5
                sFormat = "0.00000"
            Case 6
                sFormat = "0.000000"
            Case 7
                sFormat = "0.0000000"
            Case 8
                sFormat = "0.00000000"
        End Select
        With RMR_Nutrient_Analysis_Table
            .Style.Font = New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular)

            ' The title spans all 13 columns of the three groups.
            .Cells.Item(R, C).Text = RM.GetString("Nutrient Analysis")
            .Cells.Item(R, C).SpanCols = 13
            .Cells.Item(R, C).Style.Font = New Font(My.Settings.ProgramFont.Name, 10, FontStyle.Bold)
            ' Row 1 stays empty as a spacer, and row 2 carries the DM and As-Fed captions above
            ' each group's value columns.
            R += 2

            'Add the table header
            .Cells.Item(R, 1).Text = RM.GetString("DM")
            .Cells.Item(R, 1).Style.TextAlignHorz = AlignHorzEnum.Right
            .Cells.Item(R, 1).Style.Font = New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Underline)
            .Cells.Item(R, 2).Text = RM.GetString("As-Fed")
            .Cells.Item(R, 2).Style.TextAlignHorz = AlignHorzEnum.Right
            .Cells.Item(R, 2).Style.Font = New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Underline)

            .Cells.Item(R, 6).Text = RM.GetString("DM")
            .Cells.Item(R, 6).Style.TextAlignHorz = AlignHorzEnum.Right
            .Cells.Item(R, 6).Style.Font = New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Underline)
            .Cells.Item(R, 7).Text = RM.GetString("As-Fed")
            .Cells.Item(R, 7).Style.TextAlignHorz = AlignHorzEnum.Right
            .Cells.Item(R, 7).Style.Font = New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Underline)

            .Cells.Item(R, 11).Text = RM.GetString("DM")
            .Cells.Item(R, 11).Style.TextAlignHorz = AlignHorzEnum.Right
            .Cells.Item(R, 11).Style.Font = New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Underline)
            .Cells.Item(R, 12).Text = RM.GetString("As-Fed")
            .Cells.Item(R, 12).Style.TextAlignHorz = AlignHorzEnum.Right
            .Cells.Item(R, 12).Style.Font = New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Underline)

            R += 1

            ' Data rows start at row 3. Each group restarts here when the previous one has filled
            ' rowNum rows.
            Dim myFirstDataRowIndex As Integer = R

            ' Filling runs down a group and then across. With 7 labels and rowNum 3, labels 0 to 2
            ' go in columns 0 to 2, labels 3 to 5 in columns 5 to 7, and label 6 in columns 10 to
            ' 12.
            For Index As Integer = 0 To Labels.Count - 1

                'continue to next set
                If R > (rowNum + myFirstDataRowIndex - 1) Then
                    ' Moving C by 5 jumps past the current group's three data columns and its two
                    ' spacer columns.
                    R = myFirstDataRowIndex
                    C += 5
                End If

                .Cells.Item(R, C).Text = Labels(Index) & " (" & Units(Index) & ")"
                .Cells.Item(R, C).Style.TextAlignHorz = AlignHorzEnum.Left
                ' Negative values print as a centered dash instead of a number.
                If DM_Values(Index) >= 0 Then
                    .Cells.Item(R, C + 1).Text = Format(DM_Values(Index), sFormat)
                    .Cells.Item(R, C + 1).Style.TextAlignHorz = AlignHorzEnum.Right
                Else
                    .Cells.Item(R, C + 1).Text = "-"
                    .Cells.Item(R, C + 1).Style.TextAlignHorz = AlignHorzEnum.Center
                End If
                If AF_Values(Index) >= 0 Then
                    .Cells.Item(R, C + 2).Text = Format(AF_Values(Index), sFormat)
                    .Cells.Item(R, C + 2).Style.TextAlignHorz = AlignHorzEnum.Right
                Else
                    .Cells.Item(R, C + 2).Text = "-"
                    .Cells.Item(R, C + 2).Style.TextAlignHorz = AlignHorzEnum.Center
                End If

                R += 1

            Next

            ' Groups start at columns 0, 5 and 10. The last label column is wider, and the last
            ' group's value columns are 1.9 cm against 1.5 cm in the first two.
            For C = 0 To 12
                Select Case C
                    Case 0, 5
                        .Cols(C).Width = New Unit(3.2, UnitTypeEnum.Cm)
                    Case 10
                        .Cols(C).Width = New Unit(3.6, UnitTypeEnum.Cm)
                    Case 1, 6
                        .Cols(C).Width = New Unit(1.5, UnitTypeEnum.Cm)
                    Case 2, 7
                        .Cols(C).Width = New Unit(1.5, UnitTypeEnum.Cm)
                    Case 3, 4, 8, 9
                        ' Spacer columns are 0.15 cm wide, just enough to hold the separator
                        ' border.
                        .Cols(C).Width = New Unit(0.15, UnitTypeEnum.Cm)
                    Case 11, 12
                        .Cols(C).Width = New Unit(1.9, UnitTypeEnum.Cm)
                End Select
                .Cols(C).Style.TextAlignHorz = AlignHorzEnum.Center
                .Cols(C).Style.TextAlignVert = AlignVertEnum.Center
            Next
            ' Right borders on columns 3 and 8 draw vertical rules between the first and second
            ' groups and between the second and third.
            .Cols(3).Style.Borders.Right = New LineDef(Color.Black)
            .Cols(8).Style.Borders.Right = New LineDef(Color.Black)

            ' Each row, including the title and spacer rows, is 0.5 cm high, and the table height
            ' is the same sum.
            Dim myTableHeight As Single = 0
            For myRow As Integer = 0 To .Rows.Count - 1
                .Rows(myRow).Height = New Unit(0.5, UnitTypeEnum.Cm)
                myTableHeight += 0.5
            Next

            .Width = New Unit(19.8, UnitTypeEnum.Cm)
            .Height = New Unit(myTableHeight, UnitTypeEnum.Cm)

        End With

    End Function

End Module

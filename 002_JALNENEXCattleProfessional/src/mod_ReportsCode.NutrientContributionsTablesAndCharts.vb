' Builds the nutrient contribution part of a cattle report as C1 preview objects. It makes a table
' of how much each ration feed, or each amino acid in the "EAA (g)" case, supplies of the chosen
' outputs, a one-column table of charts, and a list of chart images with matching notes. All three
' functions get their numbers from the cattle object's Get_Nutrient_Contributions for each output
' name. They keep only rows whose amount is above zero, in recipe order, with the active water
' source last. Chart drawing goes to Nutrient_Contributions_Chart with a fixed colour list, and
' the table builder advances the NutrientContributionsReport progress bar, when that form exists,
' as it fetches data and writes rows.
Partial Module mod_ReportsCode

    ''' <summary>
    ''' Returns Nothing instead of an empty table when the animal, ration, recipe, feed list, dry
    ''' matter fed or output list is missing or empty. With several outputs the table has one column
    ''' per nutrient. With exactly one it has an amount column, a "% of Total" column and, when
    ''' costs exist, a cost column. OutputLabels is not read here.
    ''' </summary>
    Public Function Nutrient_Contributions_Table(ByVal C As JALNENEX.Cattle_Class_Library.clsCattle, ByVal OutputLabels As List(Of String), ByVal OutputNames As List(Of String)) As C1.C1Preview.RenderTable

        If IsNothing(C) Then Return Nothing
        If IsNothing(C.Ration) Then Return Nothing
        If IsNothing(C.Ration.Recipe) Then Return Nothing
        If C.Ration.Feeds.Count = 0 Then Return Nothing
        If C.TotalDMFed = 0 Then Return Nothing
        If IsNothing(OutputNames) Then Return Nothing
        If OutputNames.Count = 0 Then Return Nothing

        'get contribution data for all nutrients
        Dim Out1 As String
        Dim OutType As String
        Dim NutrientName As String
        Dim MeasurementUnits As String
        Dim Contributions As Dictionary(Of String, Single)
        Dim Costs As Dictionary(Of String, Single)
        Dim Note As String
        Dim NutrientNames As List(Of String)
        Dim CompareBy As List(Of String)
        Dim ContributionData As List(Of Dictionary(Of String, Single))
        Dim NoteList As List(Of String)
        Dim NutID As String
        Dim AA_ID As String
        Dim TotalContribution As Single
        Dim ThisContribution As Single
        Dim PercentContribution As Single
        Dim PercentOfTotalInt As Dictionary(Of String, Single)
        Dim SingleOutput As Boolean
        Dim ShowCost As Boolean
        Dim ColumnTotal As Single
        Dim ColNum As Integer
        Dim RowNum As Integer
        Dim TotalRows As Integer
        Dim q As Integer
        Dim i As Integer, j As Integer
        Dim AminoAcids As String()
        Dim Feeds As List(Of String)

        NutrientNames = New List(Of String)
        CompareBy = New List(Of String)
        ContributionData = New List(Of Dictionary(Of String, Single))
        NoteList = New List(Of String)
        Feeds = New List(Of String)
        TotalContribution = 0
        PercentOfTotalInt = New Dictionary(Of String, Single)
        ' Rows are feeds unless the only requested output is "EAA (g)", in which case the loop
        ' below switches the rows to amino acids.
        OutType = "Feed"

        For q = 0 To OutputNames.Count - 1

            Out1 = OutputNames(q)
            ' "EAA (g)" selects amino-acid mode only when it is the sole output. Next to other
            ' outputs it is skipped, so NutrientNames can end up shorter than OutputNames.
            If Out1 = "EAA (g)" And OutputNames.Count = 1 Then
                OutType = "AA"
            ElseIf Out1 = "EAA (g)" Then
                Continue For
            End If

            ' Fills the display name, units, per-key amounts, per-key costs and note for this
            ' output. The four lists below stay index-aligned, so table column i + 1 later reads
            ' entry i of each.
            C.Get_Nutrient_Contributions(Out1, NutrientName, MeasurementUnits, Contributions, Costs, Note)

            NutrientNames.Add(NutrientName)
            CompareBy.Add(MeasurementUnits)
            ContributionData.Add(Contributions)
            NoteList.Add(Note)

            ' One progress step per fetched output; the row loops below add more steps.
            If Not IsNothing(NutrientContributionsReport) Then NutrientContributionsReport.ProgressBar.Value += 1
        Next

        'find total for all feeds
        SingleOutput = False

        ' Percentages are only needed in single mode, and Contributions here still holds the
        ' dictionary from the loop's only pass. The total adds every value, zero and negative ones
        ' included, so amounts of 3 and 1 give a total of 4 and percentages of 75 and 25.
        If OutputNames.Count = 1 Then
            SingleOutput = True
            For Each kvp In Contributions
                ThisContribution = kvp.Value
                TotalContribution += ThisContribution
            Next

            If OutType = "Feed" Then
                For Each kvp In Contributions
                    NutID = kvp.Key
                    ThisContribution = kvp.Value
                    ' Only positive amounts get a key, which matches the rule that decides the
                    ' rows below, so the percentage lookup made while writing rows finds an entry.
                    If ThisContribution > 0 Then
                        PercentContribution = ThisContribution / TotalContribution * 100
                        PercentOfTotalInt.Add(NutID, PercentContribution)
                    End If
                Next
            Else
                For Each kvp In Contributions
                    AA_ID = kvp.Key
                    ThisContribution = kvp.Value
                    If ThisContribution > 0 Then
                        PercentContribution = ThisContribution / TotalContribution * 100
                        PercentOfTotalInt.Add(AA_ID, PercentContribution)
                    End If
                Next
            End If

        End If

        ' A recipe feed becomes a row when any fetched nutrient gives it a positive amount. Rows
        ' follow recipe order, and the inner loop stops at the first such nutrient so each feed is
        ' added only once.
        If OutType = "Feed" Then
            'Output by Ration name
            For i = 0 To C.Ration.Recipe.Feeds.Count - 1
                ' FeedID(i) is the key the contribution and cost dictionaries are indexed by, and
                ' GetFeedName turns it into the row label later.
                NutID = C.Ration.Recipe.FeedID(i)

                'Check to see if this feed is to be reported and skip it if it is not
                If ContributionData.Count > 0 Then

                    For j = 0 To ContributionData.Count - 1
                        If ContributionData(j).ContainsKey(NutID) Then
                            If ContributionData(j).Item(NutID) > 0 Then
                                Feeds.Add(NutID)
                                Exit For
                            End If
                        End If
                    Next
                End If
            Next
            ' The water source is appended after the recipe feeds, so when present it is always
            ' the last row. It is only added when its use is switched on and, like a feed, when any
            ' reported nutrient gets a positive amount from it.
            If Not IsNothing(C.WaterSource) AndAlso C.Use_WaterSource AndAlso ContributionData.Exists(Function(D) D.ContainsKey(C.WaterSource.Name) _
            AndAlso D.Item(C.WaterSource.Name) > 0) Then
                Feeds.Add(C.WaterSource.Name)
            End If

        Else
            'Output by Nutrient
            AminoAcids = {"MET", "LYS", "ARG", "THR", "LEU", "ILE", "VAL", "HIS", "PHE", "TRP"}
            For i = 0 To AminoAcids.Count - 1

                AA_ID = AminoAcids(i)
                'Check to see if this amino acid is being reported above and skip it if it is not
                If ContributionData.Count > 0 Then
                    For j = 0 To ContributionData.Count - 1
                        If ContributionData(j).ContainsKey(AA_ID) Then
                            If ContributionData(j).Item(AA_ID) > 0 Then
                                Feeds.Add(AA_ID)
                                Exit For
                            End If
                        End If
                    Next
                End If
            Next
        End If

        'Show the cost column only if cost information exists for at least one of the reported feeds
        ShowCost = False
        ' The cost column exists only in single mode. A "$" output and the "EAA (g)" view both
        ' leave it off. Otherwise one reported row with a key in Costs is enough to turn it on.
        If SingleOutput Then
            If CompareBy(0) = "$" Then
                ShowCost = False
            ElseIf Out1 = "EAA (g)" Then
                ShowCost = False
            Else
                ShowCost = False
                If Feeds.Count > 0 Then
                    For j = 0 To Feeds.Count - 1
                        If Costs.Keys.Contains(Feeds(j)) Then
                            ShowCost = True
                            Exit For
                        End If
                    Next
                End If

            End If
        End If

        Dim Amino_Acids_tbl As C1.C1Preview.RenderTable = New C1.C1Preview.RenderTable()
        ColumnTotal = 0
        With Amino_Acids_tbl
            .Style.Font = New System.Drawing.Font(My.Settings.ProgramFont.Name, 8, Drawing.FontStyle.Regular)
            'Column header for each Output

            For i = -1 To NutrientNames.Count - 1

                'Always start with a fresh copy of these variables
                If i >= 0 Then
                    NutrientName = NutrientNames(i)
                    MeasurementUnits = CompareBy(i)
                    Contributions = ContributionData(i)
                    Note = NoteList(i)

                    ' The header shows "$" units as the configured currency text. CompareBy keeps
                    ' "$", so the ShowCost check above is not affected.
                    If MeasurementUnits = "$" Then
                        MeasurementUnits = My.Settings.CurrencyUnits
                    End If
                    ColNum = i + 1
                    .Cells(0, ColNum).Text = NutrientName & " (" & MeasurementUnits & ")"
                    .Cells(0, ColNum).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                    .Cells(0, ColNum).Style.TextAlignVert = C1.C1Preview.AlignVertEnum.Center

                End If


                'If more than one nutrient is selected, then there will be one column for each nutrient
                If SingleOutput = False Then
                    For j = 0 To Feeds.Count - 1
                        NutID = Feeds(j)

                        'Write header line for each feed
                        RowNum = j + 1
                        If i < 0 Then

                            If OutType = "Feed" Then
                                .Cells(RowNum, 0).Text = GetFeedName(NutID) & "  "
                                .Cells(RowNum, 0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Left

                            Else
                                ' Amino acid labels are resource strings looked up by the short
                                ' code and are centred, while feed names come from GetFeedName and
                                ' are left aligned.
                                .Cells(RowNum, 0).Text = RM.GetString(NutID) & "  "
                                .Cells(RowNum, 0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                            End If

                            .Cells(RowNum, 0).Style.TextAlignVert = C1.C1Preview.AlignVertEnum.Center
                            .Cells(RowNum, 0).Style.Padding.Left = New C1.C1Preview.Unit(0.1, C1.C1Preview.UnitTypeEnum.Cm)
                            .Cells(RowNum, 0).Style.Padding.Right = New C1.C1Preview.Unit(0.3, C1.C1Preview.UnitTypeEnum.Cm)

                        Else

                            ' Reset for every row so that a feed missing from this nutrient's
                            ' dictionary prints a dash instead of the previous row's amount.
                            ThisContribution = 0

                            If Contributions.ContainsKey(NutID) Then
                                ThisContribution = Contributions(NutID)
                                If ThisContribution <= 0 Then ThisContribution = 0
                            End If

                            If ThisContribution > 0 Then
                                .Cells(RowNum, ColNum).Text = Format(ThisContribution, "0.000")
                                .Cells(RowNum, ColNum).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                                .Cells(RowNum, ColNum).Style.TextAlignVert = C1.C1Preview.AlignVertEnum.Center
                                .Cells(RowNum, ColNum).Style.Padding.Right = New C1.C1Preview.Unit(1, C1.C1Preview.UnitTypeEnum.Cm)
                            Else
                                .Cells(RowNum, ColNum).Text = "-"
                                .Cells(RowNum, ColNum).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                                .Cells(RowNum, ColNum).Style.TextAlignVert = C1.C1Preview.AlignVertEnum.Center
                            End If

                        End If


                        ' Progress advances once per row on every pass, including the label pass,
                        ' so a multi-output table adds rows × (outputs + 1) steps.
                        If Not IsNothing(NutrientContributionsReport) Then NutrientContributionsReport.ProgressBar.Value += 1

                    Next j
                Else

                    'If only one nutrient is selected, then there will be up to four columns
                    .Cells(0, 2).Text = RM.GetString("% of Total")
                    .Cells(0, 2).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                    .Cells(0, 2).Style.TextAlignVert = C1.C1Preview.AlignVertEnum.Center

                    'The fourth column will only be provided if at least one ingredient cost information has been provided
                    If ShowCost = True Then
                        'Header for cost column
                        If MeasurementUnits <> "g" Then
                            ' For gram outputs the header reads per 100 g, and the row values
                            ' below are multiplied by 100 to match. For example, a cost of 0.012
                            ' per g shows as 1.20.
                            .Cells(0, 3).Text = My.Settings.CurrencyUnits & "/" & MeasurementUnits
                        Else
                            .Cells(0, 3).Text = My.Settings.CurrencyUnits & "/100g"
                        End If
                        .Cells(0, 3).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                        .Cells(0, 3).Style.TextAlignVert = C1.C1Preview.AlignVertEnum.Center

                    End If

                    ' In single mode each row holds the label in column 0, the amount in 1, the
                    ' percentage in 2 and, if shown, the cost in 3.
                    For j = 0 To Feeds.Count - 1
                        NutID = Feeds(j)
                        RowNum = j + 1

                        'Write header line for each feed
                        If OutType = "Feed" Then
                            .Cells(RowNum, 0).Text = GetFeedName(NutID) & "  "
                            .Cells(RowNum, 0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Left
                        Else
                            .Cells(RowNum, 0).Text = RM.GetString(NutID) & "  "
                            .Cells(RowNum, 0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                        End If
                        .Cells(RowNum, 0).Style.TextAlignVert = C1.C1Preview.AlignVertEnum.Center
                        .Cells(RowNum, 0).Style.Padding.Left = New C1.C1Preview.Unit(0.1, C1.C1Preview.UnitTypeEnum.Cm)
                        .Cells(RowNum, 0).Style.Padding.Right = New C1.C1Preview.Unit(0.3, C1.C1Preview.UnitTypeEnum.Cm)

                        ' Both values are reset so a row whose key is absent prints dashes instead
                        ' of the previous row's numbers.
                        ThisContribution = 0
                        PercentContribution = 0

                        If Contributions.ContainsKey(NutID) Then
                            ThisContribution = Contributions.Item(NutID)
                            ' Every row in Feeds got in because it has a positive value in this
                            ' sole dictionary, so PercentOfTotalInt has a key for it.
                            PercentContribution = PercentOfTotalInt(NutID)

                            If ThisContribution <= 0 Then
                                ThisContribution = 0
                                PercentContribution = 0
                            End If
                        End If

                        If ThisContribution > 0 Then
                            .Cells(RowNum, 1).Text = Format(ThisContribution, "0.000")
                            .Cells(RowNum, 1).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                            .Cells(RowNum, 1).Style.TextAlignVert = C1.C1Preview.AlignVertEnum.Center
                            .Cells(RowNum, 1).Style.Padding.Right = New C1.C1Preview.Unit(1, C1.C1Preview.UnitTypeEnum.Cm)

                            .Cells(RowNum, 2).Text = Format(PercentContribution, "0.00")
                            .Cells(RowNum, 2).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                            .Cells(RowNum, 2).Style.TextAlignVert = C1.C1Preview.AlignVertEnum.Center
                            .Cells(RowNum, 2).Style.Padding.Right = New C1.C1Preview.Unit(1, C1.C1Preview.UnitTypeEnum.Cm)

                            If ShowCost = True Then
                                If MeasurementUnits <> "g" Then
                                    .Cells(RowNum, 3).Text = Format(Costs(NutID), "0.00")
                                Else
                                    .Cells(RowNum, 3).Text = Format(100 * Costs(NutID), "0.00")
                                End If
                                .Cells(RowNum, 3).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                                .Cells(RowNum, 3).Style.TextAlignVert = C1.C1Preview.AlignVertEnum.Center
                                .Cells(RowNum, 3).Style.Padding.Right = New C1.C1Preview.Unit(1, C1.C1Preview.UnitTypeEnum.Cm)
                            End If
                        Else
                            .Cells(RowNum, 1).Text = "-"
                            .Cells(RowNum, 1).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                            .Cells(RowNum, 1).Style.TextAlignVert = C1.C1Preview.AlignVertEnum.Center

                            .Cells(RowNum, 2).Text = "-"
                            .Cells(RowNum, 2).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                            .Cells(RowNum, 2).Style.TextAlignVert = C1.C1Preview.AlignVertEnum.Center

                            If ShowCost = True Then
                                .Cells(RowNum, 3).Text = "-"
                                .Cells(RowNum, 3).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                                .Cells(RowNum, 3).Style.TextAlignVert = C1.C1Preview.AlignVertEnum.Center
                            End If
                        End If

                        If Not IsNothing(NutrientContributionsReport) Then NutrientContributionsReport.ProgressBar.Value += 1
                    Next j
                End If

                ' After the last pass RowNum equals the number of rows written, or 0 when Feeds is
                ' empty because it was never assigned.
                TotalRows = RowNum

            Next i

            'Sum total for each nutrient's column
            'Skip a row
            TotalRows = TotalRows + 2
            ' Totals go two rows below the last data row, leaving one blank row. With 4 data rows,
            ' for example, the totals sit in row 6.
            .Cells(TotalRows, 0).Text = RM.GetString("Total")
            If OutType = "Feed" Then
                .Cells(TotalRows, 0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Left
            Else
                .Cells(TotalRows, 0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
            End If
            .Cells(TotalRows, 0).Style.TextAlignVert = C1.C1Preview.AlignVertEnum.Center
            .Cells(TotalRows, 0).Style.Padding.Left = New C1.C1Preview.Unit(0.1, C1.C1Preview.UnitTypeEnum.Cm)
            .Cells(TotalRows, 0).Style.Padding.Right = New C1.C1Preview.Unit(0.3, C1.C1Preview.UnitTypeEnum.Cm)

            ' The total adds the formatted text of each nutrient's column, so it sums the
            ' three-decimal rounded values and skips "-" cells.
            For ColNum = 1 To NutrientNames.Count
                ColumnTotal = 0
                For j = 1 To Feeds.Count
                    ' In single mode only column 1 is summed here; the percentage column gets the
                    ' fixed value below and the cost column gets no total. Shown values 1.234 and
                    ' 2.000 total 3.234 whatever the unrounded amounts were.
                    If IsNumeric(.Cells(j, ColNum).Text) Then
                        ColumnTotal += CSng(.Cells(j, ColNum).Text)
                    End If
                Next
                .Cells(TotalRows, ColNum).Text = Format(ColumnTotal, "0.000")
                .Cells(TotalRows, ColNum).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                .Cells(TotalRows, ColNum).Style.TextAlignVert = C1.C1Preview.AlignVertEnum.Center
                .Cells(TotalRows, ColNum).Style.Padding.Right = New C1.C1Preview.Unit(1, C1.C1Preview.UnitTypeEnum.Cm)
            Next

            ' A single nutrient's second column is its "% of Total".
            If SingleOutput Then
                ' The percentage total is written as the constant 100.00 instead of being added up
                ' from the rounded cells.
                .Cells(TotalRows, 2).Text = Format(100, "0.00")
                .Cells(TotalRows, 2).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                .Cells(TotalRows, 2).Style.TextAlignVert = C1.C1Preview.AlignVertEnum.Center
                .Cells(TotalRows, 2).Style.Padding.Right = New C1.C1Preview.Unit(1, C1.C1Preview.UnitTypeEnum.Cm)
            End If

            ' Marks row 0 and column 0 as page headers so the nutrient header row and the label
            ' column repeat when the table breaks across pages.
            .RowGroups(0, 1).Header = C1.C1Preview.TableHeaderEnum.Page


            .ColGroups(0, 1).Header = C1.C1Preview.TableHeaderEnum.Page
            'Define the desired column widths and row heights
            Dim ColWidth As Single = 0
            ' The table width is the sum of the column widths: 5.5 cm for labels plus 2.5 cm for
            ' each other column. Three nutrient columns give 5.5 + 3 × 2.5 = 13 cm.
            .Cols(0).Width = New C1.C1Preview.Unit(5.5, C1.C1Preview.UnitTypeEnum.Cm)
            ColWidth = ColWidth + 5.5
            For j = 1 To .Cols.Count - 1
                .Cols(j).Width = New C1.C1Preview.Unit(2.5, C1.C1Preview.UnitTypeEnum.Cm)
                ColWidth = ColWidth + 2.5
            Next

            'Row Heights
            Dim TotalHeight As Single = 0
            ' The header row is 1 cm and every other row, including the blank spacer, is 0.5 cm.
            ' Four data rows plus the spacer and the total make 7 rows, so 1 + 6 × 0.5 = 4 cm.
            .Rows(0).Height = New C1.C1Preview.Unit(1, C1.C1Preview.UnitTypeEnum.Cm)
            TotalHeight += 1
            For j = 1 To .Rows.Count - 1
                .Rows(j).Height = New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Cm)
                TotalHeight = TotalHeight + 0.5
            Next

            .Width = New C1.C1Preview.Unit(ColWidth, C1.C1Preview.UnitTypeEnum.Cm)
            .Height = New C1.C1Preview.Unit(TotalHeight, C1.C1Preview.UnitTypeEnum.Cm)

            .Style.GridLines.All = New C1.C1Preview.LineDef(System.Drawing.Color.Black)
        End With

        If Not IsNothing(NutrientContributionsReport) Then NutrientContributionsReport.ProgressBar.Value += 1

        Return Amino_Acids_tbl


    End Function

    ''' <summary>
    ''' Builds a one-column table with one chart per output that has at least one positive
    ''' contributor. Outputs without one add no row, so row indexes need not match OutputNames.
    ''' There are no early exits here, so C, its ration and its recipe must be present. "EAA (g)" is
    ''' fetched like any other output.
    ''' </summary>
    Public Function Nutrient_Contributions_Charts_Table(ByVal C As JALNENEX.Cattle_Class_Library.clsCattle, ByVal OutputLabels As List(Of String), ByVal OutputNames As List(Of String)) As C1.C1Preview.RenderTable

        ' Twenty colours, with LightGreen listed twice, handed to Nutrient_Contributions_Chart;
        ' how they are assigned to contributors is decided there.
        Dim ChartColors As New List(Of Color)
        ChartColors.Add(Color.Magenta)
        ChartColors.Add(Color.LightBlue)
        ChartColors.Add(Color.LightSalmon)
        ChartColors.Add(Color.LightYellow)
        ChartColors.Add(Color.OliveDrab)
        ChartColors.Add(Color.LightPink)
        ChartColors.Add(Color.Aquamarine)
        ChartColors.Add(Color.LavenderBlush)
        ChartColors.Add(Color.LightGoldenrodYellow)
        ChartColors.Add(Color.LightSteelBlue)
        ChartColors.Add(Color.LightGreen)
        ChartColors.Add(Color.MediumTurquoise)
        ChartColors.Add(Color.Cornsilk)
        ChartColors.Add(Color.LightGray)
        ChartColors.Add(Color.LightGreen)
        ChartColors.Add(Color.Orange)
        ChartColors.Add(Color.SeaGreen)
        ChartColors.Add(Color.Wheat)
        ChartColors.Add(Color.Red)
        ChartColors.Add(Color.Tan)

        Dim Feeds As List(Of String)
        Dim MeasurementUnits As String
        Dim Contributions As Dictionary(Of String, Single)
        Dim Costs As Dictionary(Of String, Single)
        Dim NutrientOL As String
        Dim DataCompareUnits As String
        Dim q As Integer
        Dim Note As String
        Dim NutID As String

        Dim Amino_Acids_charts_table As C1.C1Preview.RenderTable = New C1.C1Preview.RenderTable

        '*****Include Charts Summarizing This Data*****
        Dim RowNum As Integer = -1

        For q = 0 To OutputNames.Count - 1
            Feeds = New List(Of String)
            NutrientOL = OutputNames(q)
            ' The second and third values filled here sit in the positions the table builder reads
            ' as name and units. They are passed on to the chart function in that same order.
            C.Get_Nutrient_Contributions(NutrientOL, MeasurementUnits, DataCompareUnits,
                                                Contributions, Costs, Note)

            ' The row rule from the table is applied per output. A recipe feed, or the water
            ' source when it is set and switched on, joins only with a positive amount for this
            ' nutrient, so each chart lists just its own contributors.
            For i = 0 To C.Ration.Recipe.Feeds.Count - 1
                NutID = C.Ration.Recipe.FeedID(i)
                If Contributions.Keys.Contains(NutID) AndAlso Contributions.Item(NutID) > 0 Then
                    Feeds.Add(NutID)
                End If
            Next
            If Not IsNothing(C.WaterSource) AndAlso C.Use_WaterSource AndAlso Contributions.Keys.Contains(C.WaterSource.Name) _
            AndAlso Contributions.Item(C.WaterSource.Name) > 0 Then
                Feeds.Add(C.WaterSource.Name)
            End If

            ' No chart and no table row are made when nothing contributes, for example for a
            ' nutrient that no feed in the ration supplies.
            If Feeds.Count > 0 Then

                Dim Img As New C1.C1Preview.RenderImage
                Img.Image = Nutrient_Contributions_Chart(Feeds, ChartColors, NutrientOL, MeasurementUnits, DataCompareUnits, Contributions, Note)

                ' The image object is 15 × 10 cm, but the cell settings stretch it both ways and
                ' centre it to fill its 10 cm row.
                Img.Width = New C1.C1Preview.Unit(15, C1.C1Preview.UnitTypeEnum.Cm)
                Img.Height = New C1.C1Preview.Unit(10, C1.C1Preview.UnitTypeEnum.Cm)
                If Not IsNothing(Img) Then
                    RowNum += 1
                    Amino_Acids_charts_table.Cells(RowNum, 0).Style.ImageAlign.StretchHorz = True
                    Amino_Acids_charts_table.Cells(RowNum, 0).Style.ImageAlign.StretchVert = True
                    Amino_Acids_charts_table.Cells(RowNum, 0).Style.ImageAlign.AlignHorz = C1.C1Preview.ImageAlignHorzEnum.Center
                    Amino_Acids_charts_table.Cells(RowNum, 0).Style.ImageAlign.AlignVert = C1.C1Preview.ImageAlignVertEnum.Center
                    Amino_Acids_charts_table.Cells(RowNum, 0).RenderObject = Img
                End If

            End If

        Next q

        ' Fixed column sizing with the last column stretched on the page. Each row is 10 cm, so
        ' three charts give a table 30 cm high.
        With Amino_Acids_charts_table
            .Width = New C1.C1Preview.Unit(20, C1.C1Preview.UnitTypeEnum.Cm)
            .ColumnSizingMode = C1.C1Preview.TableSizingModeEnum.Fixed
            .StretchColumns = C1.C1Preview.StretchTableEnum.LastVectorOnPage
            Dim TotalHeight As Single = 0
            For RowNum = 0 To .Rows.Count - 1
                .Rows(RowNum).Height = New C1.C1Preview.Unit(10, C1.C1Preview.UnitTypeEnum.Cm)
                TotalHeight = TotalHeight + 10
            Next
            .Height = New C1.C1Preview.Unit(TotalHeight, C1.C1Preview.UnitTypeEnum.Cm)
            .Style.GridLines.All = New C1.C1Preview.LineDef(System.Drawing.Color.Black)
        End With

        Return Amino_Acids_charts_table

    End Function

    ''' <summary>
    ''' Returns the chart bitmaps and fills Notes in parallel, so Notes(k) belongs to Images(k).
    ''' Notes is replaced with a new list on each call. Outputs with no positive contributor are
    ''' left out of both lists, and OutputLabels is not read.
    ''' </summary>
    Public Function Nutrient_Contributions_Charts(ByVal C As JALNENEX.Cattle_Class_Library.clsCattle, ByVal OutputLabels As List(Of String), ByVal OutputNames As List(Of String), ByRef Notes As List(Of String)) As List(Of Image)
        'Updated 9/20/13 to add the ability to write the full text of the notes from a report that are placed below each graphic
        Notes = New List(Of String)

        Dim Feeds As List(Of String)
        Dim MeasurementUnits As String
        Dim Contributions As Dictionary(Of String, Single)
        Dim Costs As Dictionary(Of String, Single)
        Dim NutrientOL As String
        Dim DataCompareUnits As String
        Dim q As Integer
        Dim Note As String

        Dim NutID As String
        Dim Images As New List(Of Image)
        Dim ChartColors As New List(Of Color)
        ChartColors.Add(Color.Magenta)
        ChartColors.Add(Color.LightBlue)
        ChartColors.Add(Color.LightSalmon)
        ChartColors.Add(Color.LightYellow)
        ChartColors.Add(Color.OliveDrab)
        ChartColors.Add(Color.LightPink)
        ChartColors.Add(Color.Aquamarine)
        ChartColors.Add(Color.LavenderBlush)
        ChartColors.Add(Color.LightGoldenrodYellow)
        ChartColors.Add(Color.LightSteelBlue)
        ChartColors.Add(Color.LightGreen)
        ChartColors.Add(Color.MediumTurquoise)
        ChartColors.Add(Color.Cornsilk)
        ChartColors.Add(Color.LightGray)
        ChartColors.Add(Color.LightGreen)
        ChartColors.Add(Color.Orange)
        ChartColors.Add(Color.SeaGreen)
        ChartColors.Add(Color.Wheat)
        ChartColors.Add(Color.Red)
        ChartColors.Add(Color.Tan)

        '*****Include Charts Summarizing This Data*****

        For q = 0 To OutputNames.Count - 1
            Feeds = New List(Of String)
            NutrientOL = OutputNames(q)
            C.Get_Nutrient_Contributions(NutrientOL, MeasurementUnits, DataCompareUnits,
                                                Contributions, Costs, Note)

            ' Contributor rows are chosen the same way as in Nutrient_Contributions_Charts_Table:
            ' recipe feeds with a positive amount for this output, then the water source when it
            ' qualifies.
            For i = 0 To C.Ration.Recipe.Feeds.Count - 1
                NutID = C.Ration.Recipe.FeedID(i)
                If Contributions.Keys.Contains(NutID) AndAlso Contributions.Item(NutID) > 0 Then
                    Feeds.Add(NutID)
                End If
            Next

            If Not IsNothing(C.WaterSource) AndAlso C.Use_WaterSource AndAlso Contributions.Keys.Contains(C.WaterSource.Name) _
            AndAlso Contributions.Item(C.WaterSource.Name) > 0 Then
                Feeds.Add(C.WaterSource.Name)
            End If

            If Feeds.Count > 0 Then

                Dim tmpImg As New C1.C1Preview.RenderImage
                tmpImg.Image = Nutrient_Contributions_Chart(Feeds, ChartColors, NutrientOL, MeasurementUnits, DataCompareUnits, Contributions, Note)

                ' The 20 × 10 cm size is set on the RenderImage wrapper, but only its Image goes
                ' into the returned list.
                tmpImg.Width = New C1.C1Preview.Unit(20, C1.C1Preview.UnitTypeEnum.Cm)
                tmpImg.Height = New C1.C1Preview.Unit(10, C1.C1Preview.UnitTypeEnum.Cm)
                If Not IsNothing(tmpImg) Then
                    ' The note is added in the same step as the image so the two lists keep
                    ' matching indexes.
                    Notes.Add(Note)
                    Images.Add(tmpImg.Image)
                End If

            End If

        Next q

        Return Images

    End Function

End Module

' Builds three C1 preview RenderTable objects for a ration report from a clsCattle and its Ration:
' an ingredient detail grid and two nutrient listings laid out in side-by-side blocks. Each
' function returns Nothing when the cattle object or its ration is missing. The ingredient grid
' also returns Nothing when the ration has no feeds, and the nutrient tables do so when no labels
' are given, so callers must check the result before adding it to a document. The ingredient grid
' first gathers per-feed figures into parallel lists indexed by feed position, then derives
' percentages from their totals, and only then writes cells. All three tables set every row to 0.5
' cm, set the table height to the sum of the rows, and choose column widths that add up exactly to
' the table's fixed width.
Imports C1.C1Preview
Imports JALNENEX.Cattle_Class_Library
Partial Module mod_ReportsCode

    ''' <summary>
    ''' Returns a grid with a two-row header, one row per shown feed across columns 0-9, and a bold
    ''' totals row. Header units and the factor below follow My.Settings.Metric.
    ''' </summary>
    Public Function RR_Ingredient_Detail_Table(ByRef Doc As C1.C1Preview.C1PrintDocument, ByVal C As clsCattle) As C1.C1Preview.RenderTable
        Dim T As New C1.C1Preview.RenderTable

        Dim DM, AsFed, AsFedPer, CostPerUnit, Cost, DMFed, As_Fed_Total_CP As Single

        Dim DMs As New List(Of Single)
        Dim AsFeds As New List(Of Single)
        Dim AsFedPers As New List(Of Single)
        Dim AFPers As New List(Of Single)
        Dim CostPerUnits As New List(Of Single)
        Dim Costs As New List(Of Single)
        Dim CostPers As New List(Of Single)
        Dim AsFedTons As New List(Of Single)
        Dim As_Fed_Total_CPs As New List(Of Single)

        Dim Ingredient_Text As String = ""

        Dim TotalFed As Single = 0.0
        Dim TotalAsFed As Single = 0.0
        Dim TotalAsFedPer As Single = 0.0
        Dim TotalDMPer As Single = 0.0

        Dim Value_Multiplier As Single = 0

        If IsNothing(C) Then Return Nothing
        If IsNothing(C.Ration) Then Return Nothing
        If C.Ration.NumFeeds = 0 Then Return Nothing

        ' Value_Multiplier is 1000 when metric and 2000 otherwise, and it scales each as-fed share
        ' in the second loop.
        If My.Settings.Metric Then
            Value_Multiplier = 1000
        Else
            Value_Multiplier = 2000
        End If

        TotalAsFed = C.Ration.TotalAsFed

        ' Feeds may hold clsFeed or clsComposite items, and the name, DM and WorkingPrice are read
        ' through the matching cast. Every list filled here is indexed by feed position, so entry
        ' i of each list belongs to Feeds(i), which the row loop further down relies on.
        For IX As Integer = 0 To C.Ration.Feeds.Count - 1

            If TypeOf (C.Ration.Feeds(IX)) Is clsFeed Then
                Ingredient_Text = CType(C.Ration.Feeds(IX), clsFeed).Name : DM = CType(C.Ration.Feeds(IX), clsFeed).DM : CostPerUnit = CType(C.Ration.Feeds(IX), clsFeed).WorkingPrice
            ElseIf TypeOf (C.Ration.Feeds(IX)) Is clsComposite Then
                Ingredient_Text = CType(C.Ration.Feeds(IX), clsComposite).Name : DM = CType(C.Ration.Feeds(IX), clsComposite).DM : CostPerUnit = CType(C.Ration.Feeds(IX), clsComposite).WorkingPrice
            End If

            Cost = C.Ration.Cost(IX) : AsFed = C.Ration.AsFed(IX) : DMFed = C.Ration.DMFed(IX) : DMs.Add(DM)

            ' AsFeds receives the dry-matter-fed amount and AsFedTons the as-fed amount; the
            ' display code reads them under these names.
            AsFeds.Add(DMFed) : AsFedTons.Add(AsFed) : Costs.Add(Cost) : CostPerUnits.Add(CostPerUnit)
            CostPers.Add(If(C.Ration.TotalCost <> 0, (Cost / C.Ration.TotalCost) * 100, 0))
            ' A zero total cost gives a share of 0 rather than NaN or infinity from the Single
            ' division.
            TotalFed += DMFed
        Next

        ' This pass must follow the first loop because it needs the finished TotalFed. DM is
        ' reused here as each feed's share of total dry matter fed and is stored in AsFedPers: for
        ' example, 2.5 out of 10 gives 25. AFPers holds the feed's share of the ration's
        ' TotalAsFed. A zero total yields 0 instead of a division by zero.
        For i As Integer = 0 To AsFeds.Count - 1

            DM = If(TotalFed <> 0, (AsFeds(i) / TotalFed) * 100, 0) : AsFedPer = If(TotalAsFed <> 0, (AsFedTons(i) / TotalAsFed) * 100, 0) : AsFedPers.Add(DM) : AFPers.Add(AsFedPer)

            TotalDMPer += DM : TotalAsFedPer += AsFedPer

            ' The as-fed share is turned into an amount per multiplier, e.g. a 25% share with the
            ' non-metric factor gives 0.25 × 2000 = 500.
            As_Fed_Total_CP = (AsFedPer / 100) * Value_Multiplier : As_Fed_Total_CPs.Add(As_Fed_Total_CP)

        Next


        Dim rowi As Integer = 0


        With T


            .Style.Font = New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular)

            ' Columns 0 and 1 get no header text. Headers for columns 2-9 sit in row 0.
            If My.Settings.Metric Then .Cells(rowi, 2).Text = RM.GetString("As-Fed") & vbCrLf & RM.GetString("kg") Else .Cells(rowi, 2).Text = RM.GetString("As-Fed") & vbCrLf & RM.GetString("lbs")
            .Cells(rowi, 2).Style.GridLines.Bottom = New C1.C1Preview.LineDef(Color.Black) : .Cells(rowi, 2).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center

            .Cells(rowi, 3).Text = RM.GetString("Ingredient") & vbCrLf & RM.GetString("DM Per.") : .Cells(rowi, 3).Style.GridLines.Bottom = New LineDef(Color.Black) : .Cells(rowi, 3).Style.TextAlignHorz = AlignHorzEnum.Center

            If My.Settings.Metric Then .Cells(rowi, 4).Text = RM.GetString("DM Fed") & vbCrLf & RM.GetString("kg") Else .Cells(rowi, 4).Text = RM.GetString("DM Fed") & vbCrLf & RM.GetString("lbs")
            .Cells(rowi, 4).Style.GridLines.Bottom = New LineDef(Color.Black) : .Cells(rowi, 4).Style.TextAlignHorz = AlignHorzEnum.Center

            .Cells(rowi, 5).Text = RM.GetString("Ingr.") & vbCrLf & RM.GetString("Cost") : .Cells(rowi, 5).Style.GridLines.Bottom = New LineDef(Color.Black) : .Cells(rowi, 5).Style.TextAlignHorz = AlignHorzEnum.Center

            If My.Settings.Metric Then .Cells(rowi, 6).Text = My.Settings.CurrencyUnits & RM.GetString("/MT") Else .Cells(rowi, 6).Text = My.Settings.CurrencyUnits & RM.GetString("/Ton")
            .Cells(rowi, 6).Style.GridLines.Bottom = New LineDef(Color.Black) : .Cells(rowi, 6).Style.TextAlignHorz = AlignHorzEnum.Center

            .Cells(rowi, 7).Text = RM.GetString("%DM") : .Cells(rowi, 7).Style.GridLines.Bottom = New LineDef(Color.Black) : .Cells(rowi, 7).Style.TextAlignHorz = AlignHorzEnum.Center

            .Cells(rowi, 8).Text = RM.GetString("%AF") : .Cells(rowi, 8).Style.GridLines.Bottom = New LineDef(Color.Black) : .Cells(rowi, 8).Style.TextAlignHorz = AlignHorzEnum.Center

            .Cells(rowi, 9).Text = RM.GetString("% " & "Cost") : .Cells(rowi, 9).Style.GridLines.Bottom = New LineDef(Color.Black) : .Cells(rowi, 9).Style.TextAlignHorz = AlignHorzEnum.Center

            .Rows(rowi).Style.GridLines.Bottom = New LineDef(Color.Black)

            ' Each header cell spans rows 0 and 1. This is why rowi is moved to 1 here and is
            ' increased again before every data row, which places the first feed in row 2.
            For i As Integer = 0 To 9 : .Cells(rowi, i).SpanRows = 2
            Next

            rowi += 1

            Dim My_ID As String = ""

            For i As Integer = 0 To C.Ration.Feeds.Count - 1
                My_ID = C.Ration.Feeds(i).ID

                ' With the setting on, every feed gets a row; with it off, only feeds whose dry
                ' matter fed is above zero appear. A skipped feed still counts in the totals and
                ' percentages computed above.
                If (My.Settings.Show_Unfed_Recipe_Feeds_On_Reports) OrElse (Not My.Settings.Show_Unfed_Recipe_Feeds_On_Reports AndAlso AsFeds(i) > 0) Then

                    rowi += 1

                    .Cells(rowi, 0).Text = C.Ration.Feeds(i).SourceID : .Cells(rowi, 0).Style.TextAlignHorz = AlignHorzEnum.Near
                    .Cells(rowi, 1).Text = C.Ration.Feeds(i).Name : .Cells(rowi, 1).Style.TextAlignHorz = AlignHorzEnum.Near

                    .Cells(rowi, 2).Text = Format(DisplayWeight(AsFedTons(i)), "0.0000") : .Cells(rowi, 2).Style.TextAlignHorz = AlignHorzEnum.Center
                    .Cells(rowi, 3).Text = Format((DMs(i)), "0.0000") : .Cells(rowi, 3).Style.TextAlignHorz = AlignHorzEnum.Center
                    .Cells(rowi, 4).Text = Format(DisplayWeight(AsFeds(i)), "0.0000") : .Cells(rowi, 4).Style.TextAlignHorz = AlignHorzEnum.Center
                    .Cells(rowi, 5).Text = Format((Costs(i)), "0.00") : .Cells(rowi, 5).Style.TextAlignHorz = AlignHorzEnum.Center
                    .Cells(rowi, 6).Text = Format(DisplayPerTon(CostPerUnits(i)), "0.00") : .Cells(rowi, 6).Style.TextAlignHorz = AlignHorzEnum.Center
                    .Cells(rowi, 7).Text = Format(((AsFedPers(i))), "0.0000") : .Cells(rowi, 7).Style.TextAlignHorz = AlignHorzEnum.Center
                    .Cells(rowi, 8).Text = Format(((AFPers(i))), "0.0000") : .Cells(rowi, 8).Style.TextAlignHorz = AlignHorzEnum.Center
                    .Cells(rowi, 9).Text = Format(((CostPers(i))), "0.0000") : .Cells(rowi, 9).Style.TextAlignHorz = AlignHorzEnum.Center


                End If

                ' The closing rule is drawn on the row written last. That row belongs to an
                ' earlier feed when the final feed was skipped, or is header row 1 when no feed
                ' was shown.
                If i = C.Ration.Feeds.Count - 1 Then
                    For col As Integer = 2 To 9
                        .Cells(rowi, col).Style.GridLines.Bottom = New LineDef(Color.Black)
                    Next
                End If

            Next

            ' The totals row takes TotalAsFed and TotalCost from the ration itself, while TotalFed
            ' is the sum of per-feed dry matter fed. All three totals therefore include feeds
            ' hidden from the grid.
            rowi += 1

            .Cells(rowi, 2).Text = Format(DisplayWeight(TotalAsFed), "0.0000") : .Cells(rowi, 2).Style.TextAlignHorz = AlignHorzEnum.Center : .Cells(rowi, 2).Style.Font = New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Bold)
            .Cells(rowi, 4).Text = Format(DisplayWeight(TotalFed), "0.0000") : .Cells(rowi, 4).Style.TextAlignHorz = AlignHorzEnum.Center : .Cells(rowi, 4).Style.Font = New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Bold)
            .Cells(rowi, 5).Text = Format((C.Ration.TotalCost), "0.00") : .Cells(rowi, 5).Style.TextAlignHorz = AlignHorzEnum.Center : .Cells(rowi, 5).Style.Font = New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Bold)


            ' Both layouts add up to the 19 cm table width. With costs shown, the widths are 1.5 +
            ' 5.5 + 8 × 1.5 = 19. With costs hidden, the cost columns 5, 6 and 9 collapse to zero
            ' and the widths are 1.5 + 5.5 + 5 × 2.4 = 19.
            If My.Settings.OPS_Ration_Show_Cost_per_Head Then
                For Col As Integer = 0 To 9
                    Select Case Col
                        Case 0
                            .Cols(Col).Width = New C1.C1Preview.Unit(1.5, C1.C1Preview.UnitTypeEnum.Cm)
                        Case 1
                            .Cols(Col).Width = New C1.C1Preview.Unit(5.5, C1.C1Preview.UnitTypeEnum.Cm)
                        Case Else
                            .Cols(Col).Width = New C1.C1Preview.Unit(1.5, C1.C1Preview.UnitTypeEnum.Cm)
                    End Select
                    .Cols(Col).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center : .Cols(Col).Style.TextAlignVert = C1.C1Preview.AlignVertEnum.Center
                Next
            Else
                For Col As Integer = 0 To 9
                    Select Case Col
                        Case 0
                            .Cols(Col).Width = New C1.C1Preview.Unit(1.5, C1.C1Preview.UnitTypeEnum.Cm)
                        Case 1
                            .Cols(Col).Width = New C1.C1Preview.Unit(5.5, C1.C1Preview.UnitTypeEnum.Cm)
                        Case 5, 6, 9
                            .Cols(Col).Width = New C1.C1Preview.Unit(0, C1.C1Preview.UnitTypeEnum.Cm)
                        Case Else
                            .Cols(Col).Width = New C1.C1Preview.Unit(2.4, C1.C1Preview.UnitTypeEnum.Cm)
                    End Select
                    .Cols(Col).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center : .Cols(Col).Style.TextAlignVert = C1.C1Preview.AlignVertEnum.Center
                Next
            End If

            Dim TableHeight As Single = 0.0

            ' Every row, including the spanned header row and the totals row, is 0.5 cm tall. For
            ' example, three shown feeds use rows 0-5, which gives a height of 3 cm.
            For Row As Integer = 0 To .Rows.Count - 1 : .Rows(Row).Height = New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Cm) : TableHeight += 0.5
            Next

            .Width = New Unit(19, UnitTypeEnum.Cm)
            .Height = New Unit(TableHeight, UnitTypeEnum.Cm)
        End With

        Return T

    End Function

    ''' <summary>
    ''' Lays out label, unit and value triples in up to three side-by-side blocks under a bold
    ''' heading. Labels, Units and Values are read by the same index, so Units and Values need at
    ''' least as many entries as Labels.
    ''' </summary>
    Public Function RR_Nutrient_Amounts_Table(ByRef Doc As C1.C1Preview.C1PrintDocument, ByVal C As clsCattle,
                                              ByVal Labels As List(Of String), ByVal Units As List(Of String),
                                              ByVal Values As List(Of Single)) As C1.C1Preview.RenderTable
        Dim T As New C1.C1Preview.RenderTable
        Dim i As Integer = 0
        Dim c_i As Integer = 0

        If IsNothing(C) Then Return Nothing
        If IsNothing(C.Ration) Then Return Nothing
        If Labels.Count = 0 Then Return Nothing


        ' Labels.Count / 3 is floating division, and the assignment to Integer rounds the result.
        ' So 9 labels give 3 rows per block, and 7 labels give 7/3 + 1 ≈ 3.33 → 3, making blocks
        ' of 3, 3 and 1. With 8 labels the result is ≈ 3.67 → 4, making blocks of 4 and 4. For any
        ' count, checked by remainder, the labels fit within three blocks.
        Dim Lines_per_Col As Integer = 0
        If Labels.Count Mod 3 = 0 Then
            Lines_per_Col = Labels.Count / 3
        Else
            Lines_per_Col = Labels.Count / 3 + 1
        End If

        With T

            .Style.Font = New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular)

            .Cells(i, 0).Text = RM.GetString("Nutrient Amounts")
            .Cells(i, 0).SpanCols = 13 : .Cells(i, 0).Style.Font = New Font(My.Settings.ProgramFont.Name, 10, FontStyle.Bold)
            ' Advancing by two leaves row 1 blank between the heading and the first data row.
            i += 2

            Dim First_Row_After_Heading As Integer = i

            For ii As Integer = 0 To Labels.Count - 1
                ' When the current block is full, filling returns to the first data row and moves
                ' five columns right. Blocks therefore start at columns 0, 5 and 10, leaving
                ' columns 3-4 and 8-9 as spacers.
                If i >= First_Row_After_Heading + Lines_per_Col Then
                    i = First_Row_After_Heading
                    c_i += 5
                End If
                .Cells(i, c_i).Text = Labels(ii) : .Cells(i, c_i).Style.TextAlignHorz = AlignHorzEnum.Near
                .Cells(i, c_i + 1).Text = Units(ii) : .Cells(i, c_i + 1).Style.TextAlignHorz = AlignHorzEnum.Near
                .Cells(i, c_i + 2).Text = Format(Values(ii), "0.0000") : .Cells(i, c_i + 2).Style.TextAlignHorz = AlignHorzEnum.Center
                i += 1

            Next

            ' Each block is 3 + 1.25 + 1.5 = 5.75 cm wide. Three blocks plus four 0.5 cm spacers
            ' make 19.25 cm, the width set below.
            For col As Integer = 0 To 12

                Select Case col
                    Case 0, 5, 10 : .Cols(col).Width = New C1.C1Preview.Unit(3, C1.C1Preview.UnitTypeEnum.Cm)
                    Case 1, 6, 11 : .Cols(col).Width = New C1.C1Preview.Unit(1.25, C1.C1Preview.UnitTypeEnum.Cm)
                    Case 2, 7, 12 : .Cols(col).Width = New C1.C1Preview.Unit(1.5, C1.C1Preview.UnitTypeEnum.Cm)
                    Case 3, 4, 8, 9 : .Cols(col).Width = New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Cm)
                End Select
                .Cols(col).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center : .Cols(col).Style.TextAlignVert = C1.C1Preview.AlignVertEnum.Center
            Next

            ' Right borders on spacer columns 3 and 8 draw vertical separators between the blocks.
            .Cols(3).Style.Borders.Right = New LineDef(Color.Black) : .Cols(8).Style.Borders.Right = New LineDef(Color.Black)

            Dim TableHeight As Single = 0.0

            ' The height covers the heading, the blank row and the tallest block. For example, 9
            ' labels use rows 0-4, which gives 2.5 cm.
            For Row As Integer = 0 To .Rows.Count - 1 : .Rows(Row).Height = New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Cm) : TableHeight += 0.5
            Next

            .Width = New Unit(19.25, UnitTypeEnum.Cm)
            .Height = New Unit(TableHeight, UnitTypeEnum.Cm)
        End With
        Return T
    End Function
    ''' <summary>
    ''' Built the same way as RR_Nutrient_Amounts_Table, with the same rows-per-block rule, block
    ''' placement, widths and separators; only the heading text differs.
    ''' </summary>
    Public Function RR_Nutrient_Analysis_Table(ByRef Doc As C1.C1Preview.C1PrintDocument, ByVal C As clsCattle,
                                               ByVal Labels As List(Of String), ByVal Units As List(Of String),
                                               ByVal Values As List(Of Single)) As C1.C1Preview.RenderTable
        Dim T As New C1.C1Preview.RenderTable
        Dim i As Integer = 0
        Dim c_i As Integer = 0
        If IsNothing(C) Then Return Nothing
        If IsNothing(C.Ration) Then Return Nothing
        If Labels.Count = 0 Then Return Nothing


        Dim Lines_per_Col As Integer = 0
        If Labels.Count Mod 3 = 0 Then
            Lines_per_Col = Labels.Count / 3
        Else
            Lines_per_Col = Labels.Count / 3 + 1
        End If


        With T

            .Style.Font = New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular)

            .Cells(i, 0).Text = RM.GetString("Nutrient Analysis")
            .Cells(i, 0).SpanCols = 13 : .Cells(i, 0).Style.Font = New Font(My.Settings.ProgramFont.Name, 10, FontStyle.Bold)
            i += 2

            Dim First_Row_After_Heading As Integer = i

            For ii As Integer = 0 To Labels.Count - 1
                If i >= First_Row_After_Heading + Lines_per_Col Then
                    i = First_Row_After_Heading
                    c_i += 5
                End If
                .Cells(i, c_i).Text = Labels(ii) : .Cells(i, c_i).Style.TextAlignHorz = AlignHorzEnum.Near
                .Cells(i, c_i + 1).Text = Units(ii) : .Cells(i, c_i + 1).Style.TextAlignHorz = AlignHorzEnum.Near
                .Cells(i, c_i + 2).Text = Format(Values(ii), "0.0000") : .Cells(i, c_i + 2).Style.TextAlignHorz = AlignHorzEnum.Center
                i += 1
            Next

            For col As Integer = 0 To 12

                Select Case col
                    Case 0, 5, 10 : .Cols(col).Width = New C1.C1Preview.Unit(3, C1.C1Preview.UnitTypeEnum.Cm)
                    Case 1, 6, 11 : .Cols(col).Width = New C1.C1Preview.Unit(1.25, C1.C1Preview.UnitTypeEnum.Cm)
                    Case 2, 7, 12 : .Cols(col).Width = New C1.C1Preview.Unit(1.5, C1.C1Preview.UnitTypeEnum.Cm)
                    Case 3, 4, 8, 9 : .Cols(col).Width = New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Cm)
                End Select
                .Cols(col).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center : .Cols(col).Style.TextAlignVert = C1.C1Preview.AlignVertEnum.Center
            Next

            .Cols(3).Style.Borders.Right = New LineDef(Color.Black) : .Cols(8).Style.Borders.Right = New LineDef(Color.Black)

            Dim TableHeight As Single = 0.0

            For Row As Integer = 0 To .Rows.Count - 1 : .Rows(Row).Height = New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Cm) : TableHeight += 0.5
            Next

            .Width = New Unit(19.25, UnitTypeEnum.Cm)
            .Height = New Unit(TableHeight, UnitTypeEnum.Cm)
        End With

        Return T
    End Function
End Module

' Builds the printed diet summary for one animal and the ration table it relies on. OPSRation
' turns a clsRation, scaled from the animal's recipe to its total dry matter fed, into a C1
' RenderTable. It has a spanned title, spanned headers, one row per shown feed and a totals row,
' and its column and table widths are sized from WidFactor. DietSummary_dotC adds a title and
' summary, then places the ration table, a cost line and the macro, mineral, additive and milk
' tables side by side and stacked. It does this by moving the ByRef curX and curY cursors, so the
' caller continues from the final position.
Option Strict Off
Option Explicit On

Imports JALNENEX.Cattle_Class_Library
Imports C1.C1Preview
Imports combit.ListLabel25
Imports combit.ListLabel25.DataProviders
Imports combit.ListLabel25.DataProviders.DataTable
Imports JALNENEX.Cattle_Class_Library.fn
Imports JALNENEX.Cattle_Class_Library.val
Imports JALNENEX.EOPCAItem
Imports GrapeCity.Documents.Excel
Imports JALNENEX.Cattle_Class_Library.clsMISC
Imports JALNENEX.Cattle_Class_Library.clsSIRE.BV
Imports JALNENEX.Cattle_Class_Library.clsVitamin

Partial Module mod_ReportsCode

#Region "==================================================== OPS Ration Function ===================================================="


    ''' <summary>
    ''' Returns the table even on failure: if the clsRation constructor throws, the caller gets a
    ''' new, empty RenderTable, and DietSummary_dotC treats that as "nothing to place" through its
    ''' Rows.Count &gt; 0 checks. The four optional flags only change which columns show and their
    ''' widths; WidFactor scales every width, including the ingredient column.
    ''' </summary>
    Public Function OPSRation(ByRef Doc As C1PrintDocument,
                              ByVal C As clsCattle,
                              Optional ByVal WidFactor As Single = 1,
                              Optional ByVal Show_Cost_per_Head As Boolean = False,
                              Optional ByVal Show_Price_per_Ton As Boolean = False,
                              Optional ByVal Show_Grid_Lines As Boolean = True) As RenderTable

        Dim Feed As String = ""
        Dim CurrentTable As New RenderTable(Doc)
        Dim ID As String
        Dim I As Integer
        Dim longest As String = ""
        ' Ingredient column width in inches, also passed to Text_For_Width so long feed IDs are
        ' cut to fit the same column.
        Dim width As Single = 3.49 * WidFactor
        ' Number format for the current feed's weight cells, chosen per feed category below.
        Dim fstr As String

        Dim Ration As clsRation
        Try
            ' The ration is rebuilt here from the recipe and the animal's total DM fed, so every
            ' amount in the table is for this animal, not the raw recipe.
            Ration = New clsRation(C.Ration.Recipe, C.TotalDMFed)
        Catch ex As Exception
            Return CurrentTable
        End Try

        If Ration Is Nothing Then Return CurrentTable

        ID = ""

        With CurrentTable
            .Style.Font = New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular)

            ' Rows 0-1 hold the title spanning the visible columns (6 with the price column, else
            ' 5). Rows 2-3 hold headers that each span two rows, so feed data starts at row 4.
            .Cells(0, 0).Text = RM.GetString("Ration Fed")
            If Show_Price_per_Ton Then
                .Cells(0, 0).SpanCols = 6
            Else
                .Cells(0, 0).SpanCols = 5
            End If
            .Cells(0, 0).SpanRows = 2
            .Cells(0, 0).Style.TextAlignHorz = AlignHorzEnum.Center
            .Cells(0, 0).Style.TextAlignVert = AlignVertEnum.Center
            .Cells(0, 0).Style.Font = New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular)

            .Cells(2, 0).Text = RM.GetString("Ingredient")
            .Cells(2, 1).Text = My.Settings.CurrencyUnits & RM.GetString("/hd")
            .Cells(2, 2).Text = RM.GetString("%DM")
            If My.Settings.Metric Then
                .Cells(2, 3).Text = RM.GetString("DM") & vbNewLine & RM.GetString("kg/day")
                .Cells(2, 4).Text = RM.GetString("AF") & vbNewLine & RM.GetString("kg/day")
            Else
                .Cells(2, 3).Text = RM.GetString("DM") & vbNewLine & RM.GetString("lbs/day")
                .Cells(2, 4).Text = RM.GetString("AF") & vbNewLine & RM.GetString("lbs/day")
            End If
            ' The column 5 header is always written, even when the price column is later hidden
            ' and given zero width.
            If My.Settings.Metric Then
                .Cells(2, 5).Text = RM.GetString("Price") & vbNewLine & My.Settings.CurrencyUnits & "/MT"
            Else
                .Cells(2, 5).Text = RM.GetString("Price") & vbNewLine & My.Settings.CurrencyUnits & "/Ton"
            End If

            .Cells(2, 0).Style.TextAlignHorz = AlignHorzEnum.Center

            .Cells(2, 2).Style.TextAlignHorz = AlignHorzEnum.Center
            .Cells(2, 3).Style.TextAlignHorz = AlignHorzEnum.Center
            .Cells(2, 4).Style.TextAlignHorz = AlignHorzEnum.Center

            .Cells(2, 0).SpanRows = 2
            .Cells(2, 2).SpanRows = 2
            .Cells(2, 3).SpanRows = 2
            .Cells(2, 4).SpanRows = 2

            .Cells(2, 1).Style.TextAlignHorz = AlignHorzEnum.Center
            .Cells(2, 1).SpanRows = 2

            .Cells(2, 5).Style.TextAlignHorz = AlignHorzEnum.Center
            .Cells(2, 5).SpanRows = 2

            ' Clears padding on the title and header rows (0-3, columns 0-5); the column padding
            ' set further down still applies to data cells.
            For I1 As Integer = 0 To 3
                For j As Integer = 0 To 5
                    .Cells(I1, j).CellStyle.Padding.All = New Unit(0, UnitTypeEnum.Inch)
                Next
            Next

            Dim RowCnt As Integer = 0
            ' CurRow is increased before each write, so the first shown feed lands on row 4, just
            ' under the two-row headers.
            Dim CurRow As Integer = 3

            If Not Ration Is Nothing Then
                For I = 0 To Ration.NumFeeds - 1
                    ' Plain feeds are grouped by text in FeedType: "Forage" first, then "Min/Vit"
                    ' or "Additive" both map to MinVit, and anything else is Conc. Composites get
                    ' their own group. Any other item type is skipped and adds no row.
                    If TypeOf Ration.Feeds(I) Is clsFeed Then
                        ID = CType(Ration.Feeds(I), clsFeed).ID
                        Feed = CType(Ration.Feeds(I), clsFeed).FeedType
                        If Feed.Contains("Forage") Then
                            Feed = "Forage"
                        ElseIf Feed.Contains("Min/Vit") Then
                            Feed = "MinVit"
                        ElseIf Feed.Contains("Additive") Then
                            Feed = "MinVit"
                        Else
                            Feed = "Conc"
                        End If
                    ElseIf TypeOf Ration.Feeds(I) Is clsComposite Then
                        ID = CType(Ration.Feeds(I), clsComposite).ID
                        Feed = "Composite"
                    Else
                        Continue For
                    End If
                    Select Case Feed
                        Case "Forage"
                            fstr = My.Settings.ForagesDecimalStr
                        Case "Conc"
                            fstr = My.Settings.ConcDecimalStr
                        Case "MinVit"
                            fstr = My.Settings.MinVitDecimalStr
                        Case "Composite"
                            fstr = My.Settings.CompositesDecimalStr
                        Case Else
                            fstr = My.Settings.MinVitDecimalStr
                    End Select
                    ' Keeps the longest decimal format string seen so far; the totals row uses it
                    ' so totals show at least as many decimals as any feed row. This includes
                    ' feeds hidden by the filter below.
                    If fstr.Length > longest.Length Then longest = fstr

                    'Only show feeds that were NOT recipe feeds if the ration contains a value.
                    If My.Settings.Show_Unfed_Recipe_Feeds_On_Reports OrElse
                        (My.Settings.Show_Unfed_Recipe_Feeds_On_Reports = False AndAlso Ration.DMFed(ID) > 0) Then
                        CurRow = CurRow + 1
                        RowCnt = RowCnt + 1
                        ' Each shown feed also adds one to RowCnt. RowCnt and CurRow stay in step,
                        ' so the totals row below is always the row just after the last feed.
                        .Cells(CurRow, 0).Text = Text_For_Width(GetSimplestFeedID(ID), .Style.Font, width)
                        .Cells(CurRow, 1).Text = Format(Ration.Cost(ID), "0.00")
                        ' %DM and price come from the recipe entry for the same ID, not from the
                        ' scaled ration. Anything that is not a clsFeed is cast to clsComposite.
                        If TypeOf C.Ration.Recipe.Feeds(ID) Is clsFeed Then
                            .Cells(CurRow, 2).Text = Format(CType(C.Ration.Recipe.Feeds(ID), clsFeed).DM, "0.0")
                        Else
                            .Cells(CurRow, 2).Text = Format(CType(C.Ration.Recipe.Feeds(ID), clsComposite).DM, "0.0")
                        End If
                        .Cells(CurRow, 3).Text = Format(DisplayWeight(Ration.DMFed(ID)), fstr)
                        .Cells(CurRow, 4).Text = Format(DisplayWeight(Ration.AsFed(ID)), fstr)
                        ' Price cells are only filled when the price column is requested. Cost per
                        ' head is always filled and only hidden later through column visibility.
                        If Show_Price_per_Ton Then
                            If TypeOf C.Ration.Recipe.Feeds(ID) Is clsFeed Then
                                .Cells(CurRow, 5).Text = Format(DisplayPerTon(CType(C.Ration.Recipe.Feeds(ID), clsFeed).WorkingPrice), "0.0")
                            Else
                                .Cells(CurRow, 5).Text = Format(DisplayPerTon(CType(C.Ration.Recipe.Feeds(ID), clsComposite).WorkingPrice), "0.0")
                            End If
                        End If
                    End If

                Next I
                ' Totals go at RowCnt + 4. For example, three shown feeds fill rows 4-6 and totals
                ' land on row 7. With no shown feeds, totals sit on row 4.
                .Cells(RowCnt + 4, 0).Text = RM.GetString("Totals")
                .Cells(RowCnt + 4, 1).Text = Format(Ration.TotalCost, "0.00")
                .Cells(RowCnt + 4, 2).Text = Format(Ration.Total_DM_per, "0.0")
                .Cells(RowCnt + 4, 3).Text = Format(DisplayWeight(Ration.TotalDMFed), longest)
                .Cells(RowCnt + 4, 4).Text = Format(DisplayWeight(Ration.TotalAsFed), longest)
            End If
            ' The four branches cover every combination of the two flags. A hidden column is set
            ' both invisible and to zero width, so it takes no space in the table width set below.
            If Show_Cost_per_Head And Show_Price_per_Ton Then
                .Cols(1).Visible = True
                .Cols(5).Visible = True
                .Cols(0).Width = New Unit(width, UnitTypeEnum.Inch)
                .Cols(1).Width = New Unit(1.1 * WidFactor, UnitTypeEnum.Inch)
                .Cols(2).Width = New Unit(1.0 * WidFactor, UnitTypeEnum.Inch)
                .Cols(3).Width = New Unit(1.5 * WidFactor, UnitTypeEnum.Inch)
                .Cols(4).Width = New Unit(1.5 * WidFactor, UnitTypeEnum.Inch)
                .Cols(5).Width = New Unit(1.0 * WidFactor, UnitTypeEnum.Inch)
            ElseIf Not Show_Cost_per_Head And Not Show_Price_per_Ton Then
                .Cols(1).Visible = False
                .Cols(5).Visible = False
                .Cols(0).Width = New Unit(width, UnitTypeEnum.Inch)
                .Cols(1).Width = New Unit(0, UnitTypeEnum.Inch)
                .Cols(2).Width = New Unit(1.0 * WidFactor, UnitTypeEnum.Inch)
                .Cols(3).Width = New Unit(1.5 * WidFactor, UnitTypeEnum.Inch)
                .Cols(4).Width = New Unit(1.5 * WidFactor, UnitTypeEnum.Inch)
                .Cols(5).Width = New Unit(0, UnitTypeEnum.Inch)
            ElseIf Show_Cost_per_Head Then
                .Cols(1).Visible = True
                .Cols(5).Visible = False
                .Cols(0).Width = New Unit(width, UnitTypeEnum.Inch)
                .Cols(1).Width = New Unit(1.1 * WidFactor, UnitTypeEnum.Inch)
                .Cols(2).Width = New Unit(1.0 * WidFactor, UnitTypeEnum.Inch)
                .Cols(3).Width = New Unit(1.5 * WidFactor, UnitTypeEnum.Inch)
                .Cols(4).Width = New Unit(1.5 * WidFactor, UnitTypeEnum.Inch)
                .Cols(5).Width = New Unit(0, UnitTypeEnum.Inch)
            Else
                .Cols(1).Visible = False
                .Cols(5).Visible = True
                .Cols(0).Width = New Unit(width, UnitTypeEnum.Inch)
                .Cols(1).Width = New Unit(0, UnitTypeEnum.Inch)
                .Cols(2).Width = New Unit(1.0 * WidFactor, UnitTypeEnum.Inch)
                .Cols(3).Width = New Unit(1.5 * WidFactor, UnitTypeEnum.Inch)
                .Cols(4).Width = New Unit(1.5 * WidFactor, UnitTypeEnum.Inch)
                .Cols(5).Width = New Unit(1.0 * WidFactor, UnitTypeEnum.Inch)
            End If
            .Cols(0).Style.TextAlignHorz = AlignHorzEnum.Left
            .Cols(1).Style.TextAlignHorz = AlignHorzEnum.Right
            .Cols(2).Style.TextAlignHorz = AlignHorzEnum.Right
            .Cols(3).Style.TextAlignHorz = AlignHorzEnum.Right
            .Cols(4).Style.TextAlignHorz = AlignHorzEnum.Right
            .Cols(0).Style.TextAlignVert = AlignVertEnum.Center
            .Cols(1).Style.TextAlignVert = AlignVertEnum.Center
            .Cols(2).Style.TextAlignVert = AlignVertEnum.Center
            .Cols(3).Style.TextAlignVert = AlignVertEnum.Center
            .Cols(4).Style.TextAlignVert = AlignVertEnum.Center

            .Cols(0).CellStyle.Padding.Left = New Unit(0.1, UnitTypeEnum.Inch)
            .Cols(1).CellStyle.Padding.Right = New Unit(0.1, UnitTypeEnum.Inch)
            .Cols(2).CellStyle.Padding.Right = New Unit(0.1, UnitTypeEnum.Inch)
            .Cols(3).CellStyle.Padding.Right = New Unit(0.1, UnitTypeEnum.Inch)
            .Cols(4).CellStyle.Padding.Right = New Unit(0.1, UnitTypeEnum.Inch)

            ' Column 5 alignment and padding are only set when the price column is shown. Columns
            ' 0-4 are always styled.
            If Show_Price_per_Ton Then
                .Cols(5).Style.TextAlignHorz = AlignHorzEnum.Right
                .Cols(5).Style.TextAlignVert = AlignVertEnum.Center
                .Cols(5).CellStyle.Padding.Right = New Unit(0.1, UnitTypeEnum.Inch)
            End If
            ' Row heights are 0.25 inch for the title rows, 0.5 for the header rows and 0.75 for
            ' every feed and totals row. The total is kept in ht for the table height. For
            ' example, three feeds give 0.5 + 1.0 + 4 × 0.75 = 4.5 inches.
            Dim ht As Single = 0
            For I = 0 To .Rows.Count - 1
                Select Case I
                    Case 0, 1
                        .Rows(I).Height = New Unit(0.25, UnitTypeEnum.Inch)
                        ht += 0.25
                    Case 2, 3
                        .Rows(I).Height = New Unit(0.5, UnitTypeEnum.Inch)
                        ht += 0.5
                    Case Else
                        .Rows(I).Height = New Unit(0.75, UnitTypeEnum.Inch)
                        ht += 0.75
                End Select
            Next

            ' Each table width equals the sum of its visible column widths:
            ' 3.49+1.1+1.0+1.5+1.5+1.0 = 9.59 with both flags, 7.49 with neither, 8.59 with cost
            ' only and 8.49 with price only. These must change together with the column widths
            ' above.
            If Show_Cost_per_Head And Show_Price_per_Ton Then
                .Width = New Unit(9.59 * WidFactor, UnitTypeEnum.Inch)
            ElseIf Not Show_Cost_per_Head And Not Show_Price_per_Ton Then
                .Width = New Unit(7.49 * WidFactor, UnitTypeEnum.Inch)
            ElseIf Show_Cost_per_Head Then
                .Width = New Unit(8.59 * WidFactor, UnitTypeEnum.Inch)
            Else
                .Width = New Unit(8.49 * WidFactor, UnitTypeEnum.Inch)
            End If

            .Height = New Unit(ht, UnitTypeEnum.Inch)

            If Show_Grid_Lines Then
                .Style.GridLines.All = New LineDef(Color.Black)
            Else
                ' With grid lines off, lines are drawn in white rather than removed.
                .Style.GridLines.All = New LineDef(Color.White)
            End If
        End With
        Return CurrentTable
    End Function

#End Region

#Region "==================================================== Diet Summary  Function ===================================================="

    ''' <summary>
    ''' Adds its elements to Doc.Body in a fixed order. The ration, macro, mineral, additive and
    ''' milk tables get explicit X/Y in inches worked out from curX and curY. Both cursors are
    ''' ByRef, so their final values go back to the caller.
    ''' </summary>
    Public Sub DietSummary_dotC(ByRef Doc As C1PrintDocument,
                                ByVal C As clsCattle,
                                ByRef curX As Single,
                                ByRef curY As Single)

        Dim D As C1PrintDocument = Doc
        Dim T As New RenderTable
        Dim T1 As New RenderTable


        ' ReportTitle and Summary are given curX and curY and may move them before the
        ' side-by-side tables are placed.
        T = ReportTitle(Doc, RM.GetString("Diet Summary"), curX, curY, -1)

        T1 = Summary(Doc, C, curX, curY, -1)

        D.Body.Children.Add(T)
        D.Body.Children.Add(New RenderEmpty(New Unit(0.5, UnitTypeEnum.Inch)))
        D.Body.Children.Add(T1)

        Dim ORCostTabSumm As New RenderTable
        Dim ORDietTab As New RenderTable
        Dim ORDietMacro As New RenderTable
        Dim ORDietMiner As New RenderTable
        Dim ORDietMilk As New RenderTable

        ' TempY records the top edge of the tables, so each column of tables can start back at the
        ' same height.
        Dim TempY As Single = curY

        ' The ration table always leaves out the price-per-ton column and always draws grid lines.
        ' Cost per head follows the OPS setting.
        ORCostTabSumm = OPSRation(Doc, C, 1, My.Settings.OPS_Ration_Show_Cost_per_Head, False, True)

        ORCostTabSumm.X = New Unit(curX, UnitTypeEnum.Inch)
        ORCostTabSumm.Y = New Unit(curY, UnitTypeEnum.Inch)
        ' Only a non-empty ration table moves the cursor down, to 0.5 inch below the table, where
        ' the cost-per-ton line goes. If the table is empty, that line sits at TempY.
        If ORCostTabSumm.Rows.Count > 0 Then curY = curY + ORCostTabSumm.Height.Value + 0.5

        Dim RT As New RenderText
        Dim Ration As clsRation
        Try
            ' The ration is rebuilt here for the cost-per-ton figure. If construction fails, the
            ' cost line is neither set up nor added.
            Ration = New clsRation(C.Ration.Recipe, C.TotalDMFed)
        Catch ex As Exception
            Ration = Nothing
        End Try

        If Not Ration Is Nothing Then
            Dim CostPerTon As Single
            CostPerTon = DisplayPerTon(Ration.TotalCostPerTon)

            If My.Settings.Metric Then
                RT.Text = " " & RM.GetString("Cost/MT As-Fed") & ":  " & My.Settings.CurrencyUnits & Format(CostPerTon, "0.00")
            Else
                RT.Text = " " & RM.GetString("Cost/ton As-Fed") & ":  " & My.Settings.CurrencyUnits & Format(CostPerTon, "0.00")
            End If

            RT.Style.Font = New Font(My.Settings.ProgramFont.Name, 12)
            RT.X = New Unit(curX, UnitTypeEnum.Inch)
            RT.Y = New Unit(curY, UnitTypeEnum.Inch)
        End If
        ' After a non-empty ration table, the next column starts 0.25 inch to its right and back
        ' at the top edge.
        If ORCostTabSumm.Rows.Count > 0 Then
            curX = curX + ORCostTabSumm.Width.Value + 0.25
            curY = TempY
        End If
        ORDietTab = DietSummaryMacros(Doc, C)
        ORDietTab.X = New Unit(curX, UnitTypeEnum.Inch)
        ORDietTab.Y = New Unit(curY, UnitTypeEnum.Inch)
        ' The mineral table is placed 0.25 inch to the right of the macro table, back at TempY.
        curX = curX + ORDietTab.Width.Value + 0.25
        curY = TempY
        ORDietMacro = DietSummaryMinerals(Doc, C)
        ORDietMacro.X = New Unit(curX, UnitTypeEnum.Inch)
        ORDietMacro.Y = New Unit(curY, UnitTypeEnum.Inch)
        curY = curY + ORDietMacro.Height.Value + 0.25
        ' The additives table stacks under the minerals table with a 0.25 inch gap, at the same X.
        ORDietMiner = AdditivesTable(Doc, C, True, True)
        ORDietMiner.X = New Unit(curX, UnitTypeEnum.Inch)
        ORDietMiner.Y = New Unit(curY, UnitTypeEnum.Inch)
        ' curX moves left by how much the additives table falls short of 8 inches, for the milk
        ' table and the caller. For example, a 6-inch additives table moves curX 2 inches left.
        curX = curX - (8 - ORDietMiner.Width.Value)
        curY = curY + ORDietMiner.Height.Value + 0.25

        ORDietMilk = DietSummaryMilkDetails(Doc, C)
        ORDietMilk.X = New Unit(curX, UnitTypeEnum.Inch)
        ORDietMilk.Y = New Unit(curY, UnitTypeEnum.Inch)

        ' Children go into the body only now, after all positions are set. The ration table is
        ' skipped when it has no rows, and the milk table is skipped unless the animal has milk
        ' production above zero, even though its position was already set.
        If ORCostTabSumm.Rows.Count > 0 Then D.Body.Children.Add(ORCostTabSumm)
        If Not Ration Is Nothing Then
            D.Body.Children.Add(RT)
        End If
        D.Body.Children.Add(ORDietTab)
        D.Body.Children.Add(ORDietMacro)
        D.Body.Children.Add(ORDietMiner)
        If C.MilkProduction > 0 Then D.Body.Children.Add(ORDietMilk)

    End Sub


#End Region


End Module

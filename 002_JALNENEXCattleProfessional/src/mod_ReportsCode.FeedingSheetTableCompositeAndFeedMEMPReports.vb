' Builds C1 print-preview content for feed reports: a generic feeding-sheet table, a
' composite-feed mix report opened in its own report window, and a feed energy/protein section
' added to a caller's document. CreateCompositeReport sets up the page layout, logos, header text
' and optional signature, then gets its mix table from CompositeReportTable.
' Feed_ME_MP_Values_Report writes into a document the caller owns and moves the caller's curX/curY
' as it places content. All positions and sizes are set in inches through Unit values.
Imports C1.C1Preview
Imports C1.C1Preview.RenderObject

Imports System.Drawing.Printing
Imports System.Math
Imports System.Text

Imports JALNENEX.Cattle_Class_Library
Imports JALNENEX.cmDeclarations
Imports JALNENEX.cmFeedsMasterList
Imports JALNENEX.WinC955
Imports JALNENEX.cmFeedLibrary
Imports System.Security.AccessControl
Imports C1.C1Preview.Rendering
Imports System
Imports System.Windows.Forms
Imports C1.Win.C1Report
Imports JALNENEX.Cattle.Professional.mod_CalculationFunctions
Imports JALNENEX.Cattle.Professional.mod_Main
Imports JALNENEX.Cattle.Professional.Localization
Imports JALNENEX.Cattle.Professional.mod_RegionalSettingsCode
Imports JALNENEX.Cattle.Professional.mod_ReportFunctions
Imports JALNENEX.Cattle.Professional.mod_Report_Paths
Imports JALNENEX.Cattle.Professional.mod_ConversionFunctions
Imports System.Runtime.CompilerServices
Imports System.DirectoryServices.ActiveDirectory
Imports C1.C1Preview.Native
Imports System.CodeDom.Compiler
Imports System.Security.Cryptography
Imports System.Resources

Partial Module mod_ReportsCode

    ''' <summary>
    ''' Lays out a grid with two fixed header columns, filled from ColHeader, to the left of the
    ''' data columns, filled from TableData and offset by two. RowHeader sits in a banner across the
    ''' top of the data columns.
    ''' </summary>
    Public Function Feeding_Sheet_Table(ByRef Doc As C1PrintDocument, TableFont As Font, ColHeader As List(Of List(Of String)), RowHeader As String, TableData As List(Of List(Of String))) As RenderTable
        Dim Table As New RenderTable(Doc)
        Dim RowNum, ColNum As Integer
        Dim RowCount As Integer = TableData.Count
        ' The data column count comes from the first data row, so TableData must hold at least one
        ' row and every row must be at least that long.
        Dim ColCount As Integer = TableData.Item(0).Count
        With Table
            .Style.Font = New Font(TableFont.Name, TableFont.Size, FontStyle.Regular)
            ' Each ColHeader entry supplies the text for columns 0 and 1 of one table row, so each
            ' entry needs at least two items; only the first two rows are bold.
            For i = 0 To ColHeader.Count - 1
                For j = 0 To 1
                    .Cells(i, j).Text = ColHeader.Item(i).Item(j)
                    .Cells(i, j).CellStyle.Padding.All = New Unit(0.07, UnitTypeEnum.Inch)
                    If i < 2 Then
                        .Cells(i, j).Style.Font = New Font(TableFont.Name, TableFont.Size, FontStyle.Bold)
                    End If
                Next
            Next
            ' The banner in row 0 spans every data column, so data row 0 goes into table row 1 to
            ' leave row 0 to the banner.
            .Cells(0, 2).Text = RowHeader
            .Cells(0, 2).SpanCols = ColCount
            .Cells(0, 2).Style.TextAlignHorz = AlignHorzEnum.Center
            .Cells(0, 2).Style.Font = New Font(TableFont.Name, TableFont.Size, FontStyle.Bold)
            For Row = 0 To RowCount - 1
                RowNum = Row + 1
                For Col = 0 To ColCount - 1
                    ColNum = Col + 2
                    .Cells(RowNum, ColNum).Text = TableData.Item(Row).Item(Col)
                    .Cells(RowNum, ColNum).CellStyle.Padding.All = New Unit(0.07, UnitTypeEnum.Inch)
                    ' Table row 1 holds the first data row, which is bolded as the data column
                    ' headings.
                    If RowNum = 1 Then
                        .Cells(RowNum, ColNum).Style.Font = New Font(TableFont.Name, TableFont.Size, FontStyle.Bold)
                    End If
                Next
            Next
            .Cols(0).Style.TextAlignHorz = AlignHorzEnum.Left
            For hCol = 1 To .Cols.Count - 1
                .Cols(hCol).Style.TextAlignHorz = AlignHorzEnum.Right
            Next
            Dim Widths As List(Of Single) = New List(Of Single)
            Dim Width As Single
            Dim MeasureString As String
            Dim CalcLength As Integer
            ' Each column's width comes from its longest text measured in TableFont: (measured
            ' width / 40), rounded to one decimal, plus 0.2 inch. For example, a measured width of
            ' 80 gives 2.0 + 0.2 = 2.2 inches.
            For iCol = 0 To .Cols.Count - 1
                MeasureString = ""
                CalcLength = 0
                Select Case iCol
                    ' Column 1 is sized from a fixed sample number rather than from its contents,
                    ' so every table gets the same width for it.
                    Case 1
                        MeasureString = "12345.67890"
                        CalcLength = 11
                    Case 2
                        ' Row 0 is skipped for column 2 because that cell holds the spanning
                        ' banner text, which would otherwise widen only the first data column.
                        For jRow = 1 To .Rows.Count - 1
                            If .Cells(jRow, iCol).Text.Length > CalcLength Then
                                MeasureString = .Cells(jRow, iCol).Text
                                CalcLength = .Cells(jRow, iCol).Text.Length
                            End If
                        Next
                    Case Else
                        For jRow = 0 To .Rows.Count - 1
                            If .Cells(jRow, iCol).Text.Length > CalcLength Then
                                MeasureString = .Cells(jRow, iCol).Text
                                CalcLength = .Cells(jRow, iCol).Text.Length
                            End If
                        Next
                End Select
                Width = C1PrintDocument.MeasurementGraphics.MeasureString(MeasureString, TableFont).Width
                Widths.Add(Round(Width / 40, 1) + 0.2)
            Next
            Dim TotalWidth As Single = 0
            For col = 0 To .Cols.Count - 1
                Width = Widths.Item(col)
                TotalWidth += Width
                .Cols(col).Width = New Unit(Width, UnitTypeEnum.Inch)
                .Cols(col).Style.TextAlignVert = AlignVertEnum.Center
                ' The first column is left-aligned and padded on the left, and the other columns
                ' are right-aligned and padded on the right, so text keeps clear of the grid
                ' lines.
                If col = 0 Then
                    .Cols(0).CellStyle.Padding.Left = New Unit(0.1, UnitTypeEnum.Inch)
                Else
                    .Cols(col).CellStyle.Padding.Right = New Unit(0.1, UnitTypeEnum.Inch)
                End If
            Next
            .Width = New Unit(TotalWidth, UnitTypeEnum.Inch)
            .Style.GridLines.Top = New LineDef(Color.Black)
            .Style.GridLines.Bottom = New LineDef(Color.Black)
            .Style.GridLines.Left = New LineDef(Color.Black)
            .Style.GridLines.Right = New LineDef(Color.Black)
            ' Row rules start at row 1, so the banner row gets no line between itself and the data
            ' headings.
            For hRw = 1 To .Rows.Count - 1
                .Rows(hRw).Style.GridLines.Bottom = New LineDef(Color.Black)
            Next hRw
            ' Right borders go only on odd columns (1, 3, 5, …), which groups the data columns
            ' into pairs: 2–3, 4–5 and so on.
            For i = 1 To .Cols.Count - 1 Step 2
                .Cols(i).Style.GridLines.Right = New LineDef(Color.Black)
            Next
            ' The shading setting maps 0 to white, 1 to a faint grey and any other value to light
            ' grey.
            Dim SettingsResult As Integer = My.Settings.FeedingSheet_Report_Column_Shading
            Dim ScoreShadeColor As Color
            Select Case SettingsResult
                Case 0
                    ScoreShadeColor = Color.White
                Case 1
                    ScoreShadeColor = Color.WhiteSmoke
                Case Else
                    ScoreShadeColor = Color.LightGray
            End Select
            ' Stepping by 4 shades every other column pair (2–3, 6–7, 10–11…), so shaded and plain
            ' pairs alternate. The two header rows of each shaded pair are reset to white.
            For ShadeIndex = 2 To .Cols.Count - 1 Step 4
                .Cols(ShadeIndex).Style.BackColor = ScoreShadeColor
                .Cols(ShadeIndex + 1).Style.BackColor = ScoreShadeColor
                .Cells(0, ShadeIndex).Style.BackColor = Color.White
                .Cells(1, ShadeIndex).Style.BackColor = Color.White
                .Cells(0, ShadeIndex + 1).Style.BackColor = Color.White
                .Cells(1, ShadeIndex + 1).Style.BackColor = Color.White
            Next
        End With
        Return Table
    End Function

    ''' <summary>
    ''' Opens a new report window, as a child of the main form, showing one composite feed's mix:
    ''' title, farm, date, optional user name, the mix table and an optional signature block.
    ''' </summary>
    Public Sub CreateCompositeReport(CompFeed As clsComposite)
        Dim Report As New frmReport
        Report.MdiParent = MainForm
        ' When an image cannot be assigned, the logo is cleared instead of failing the report.
        If ProgramLogo IsNot Nothing Then
            Try
                Report.picLogo.Image = ProgramLogo
            Catch ex As Exception
                Report.picLogo.Image = Nothing
            End Try
        Else
            Report.picLogo.Image = Nothing
        End If
        If SecondaryProgramLogo IsNot Nothing Then
            Try
                Report.picSecondaryLogo.Image = SecondaryProgramLogo
            Catch ex As Exception
                Report.picSecondaryLogo.Image = Nothing
            End Try
        Else
            Report.picSecondaryLogo.Image = Nothing
        End If
        Dim mydoc As C1PrintDocument = Report.Doc
        Report.Doc.Clear()
        Dim myheader As New RenderTable
        Dim myfooter As RenderText = Nothing
        Dim imgHeader As New C1.C1Preview.RenderImage
        imgHeader.Image = Report.picLogo.Image
        Dim imgSecondaryHeader As New C1.C1Preview.RenderImage
        imgSecondaryHeader.Image = Report.picSecondaryLogo.Image
        myheader = Get_Report_Header(imgHeader, imgSecondaryHeader)
        myfooter = Get_Report_Footer()
        Dim CurY As Single = 2.5
        Dim layout As New C1.C1Preview.PageLayout()
        layout.PageSettings = New C1PageSettings
        ' The page header is used only if the built header table has rows, and the footer only if
        ' one was returned.
        If myheader.Rows.Count > 0 Then
            layout.PageHeader = myheader
        End If
        If Not myfooter Is Nothing Then
            layout.PageFooter = myfooter
        End If
        layout.PageSettings.TopMargin = New Unit(0.635, UnitTypeEnum.Inch)
        layout.PageSettings.BottomMargin = New Unit(0.635, UnitTypeEnum.Inch)
        layout.PageSettings.LeftMargin = New Unit(0.635, UnitTypeEnum.Inch)
        layout.PageSettings.RightMargin = New Unit(0.635, UnitTypeEnum.Inch)
        Dim CurX As Single = 0.635
        ' The watermark is applied to the layout before the layout is given to the document, so
        ' every page uses it.
        Apply_Watermark(layout)
        mydoc.PageLayout = layout
        ' The zoom setting is stored as a percentage and converted to a factor, so 100 gives 1.0.
        Report.PrintPreview.PreviewPane.ZoomFactor = CDbl(My.Settings.DefaultZoom) / 100
        Report.Text = CompFeed.Name & " " & RM.GetString("Mix Report")
        Dim Title As New RenderTable
        Title = ReportTitle(mydoc, CompFeed.Name & " " & RM.GetString("Mix Report"), CurX, CurY, -1)
        With mydoc
            .Body.Children.Add(Title)
            ' Text lines after the title are indented 1.295 inches and spaced 0.5 inch apart,
            ' starting half an inch below the title's Y of 2.5.
            CurX = 1.295
            CurY += 0.5
            'Add farm name
            Dim FarmName As New RenderText
            FarmName.Text = RM.GetString("Farm") & ":  " & Farm.Name
            FarmName.Style.Font = New Font(My.Settings.ProgramFont.Name, 12)
            FarmName.X = New Unit(CurX, UnitTypeEnum.Inch)
            FarmName.Y = New Unit(CurY, UnitTypeEnum.Inch)
            CurY += 0.5
            .Body.Children.Add(FarmName)
            'Add Date Created
            Dim Flag As New RenderText
            Flag.Text = RM.GetString("Date") & ":  " & Format(Now, "Long Date")
            Flag.Style.Font = New Font(My.Settings.ProgramFont.Name, 12)
            Flag.X = New Unit(CurX, UnitTypeEnum.Inch)
            Flag.Y = New Unit(CurY, UnitTypeEnum.Inch)
            CurY += 0.5
            .Body.Children.Add(Flag)
            'Add the user name
            If My.Settings.UserName <> "" Then
                Dim UserName As New RenderText
                UserName.Text = RM.GetString("User Name") & ":  " & My.Settings.UserName
                UserName.Style.Font = New Font(My.Settings.ProgramFont.Name, 12)
                UserName.X = New Unit(CurX, UnitTypeEnum.Inch)
                UserName.Y = New Unit(CurY, UnitTypeEnum.Inch)
                CurY += 1
                .Body.Children.Add(UserName)
            Else
                ' With or without a user name, CurY advances by 1, so the mix table lands at the
                ' same place either way. Farm is at 3.0, date at 3.5, the user line at 4.0 and the
                ' table at 5.0.
                CurY = CurY + 1
            End If
            'Add Mix information
            Dim MixInfo As New RenderTable
            ' CompositeReportTable returns Nothing for a missing composite or one with no feeds,
            ' and then no mix table is added.
            MixInfo = CompositeReportTable(mydoc, CompFeed)
            If MixInfo IsNot Nothing Then
                MixInfo.X = New Unit(CurX, UnitTypeEnum.Inch)
                MixInfo.Y = New Unit(CurY, UnitTypeEnum.Inch)
                ' The first two rows, the spanned column headings, are marked as a page header so
                ' they repeat when the mix table runs onto more pages.
                MixInfo.RowGroups(0, 2).Header = TableHeaderEnum.Page
                .Body.Children.Add(MixInfo)
            End If
            ' The signature block goes at a fixed position of 1 inch across and 23 inches down,
            ' not below the table.
            If My.Settings.Signature_Composite_Analysis_Report Then
                'Add Signature Block
                Dim SigBlock As New RenderTable
                Dim MargX As Single = 1
                Dim MargY As Single = 23
                SigBlock = Signature_Block(mydoc, MargX, MargY)
                .Body.Children.Add(SigBlock)
            End If
        End With
        ' The window opens at 85% of the main form's client area.
        Report.Size = New Size(0.85 * MainForm.ClientSize.Width, 0.85 * MainForm.ClientSize.Height)
        Report.Show()
    End Sub

    ''' <summary>
    ''' Returns a table of each feed's dry-matter weight, as-fed weight, dry-matter share and as-fed
    ''' share in a batch of fixed as-fed size, with a totals row. It returns Nothing when there is
    ''' no composite or it has no feeds.
    ''' </summary>
    Public Function CompositeReportTable(ByRef Doc As C1PrintDocument, CompFeed As clsComposite) As RenderTable
        Dim Table As New RenderTable
        Dim CumDM, CumAF, TotAF As Single
        Dim TotCompDMWt As ArrayList = New ArrayList
        Dim TotCompAFWt As ArrayList = New ArrayList
        Dim PerFeedDM As ArrayList = New ArrayList
        Dim PerFeedAF As ArrayList = New ArrayList
        Dim CumCompDMWt As Single = 0
        Dim CumCompAFWt As Single = 0
        Dim CumPerFeedDM As Single = 0
        Dim CumPerFeedAF As Single = 0
        Dim Metric As Boolean = My.Settings.Metric
        If IsNothing(CompFeed) Then Return Nothing
        If CompFeed.Feeds.Count = 0 Then Return Nothing
        Dim FeedDM As Single
        ' TotAF is the as-fed batch size every ingredient weight is scaled to, and it depends on
        ' the unit setting.
        If Metric Then
            TotAF = 1000
        Else
            TotAF = 907.0295
        End If
        For iFeed = 0 To CompFeed.Feeds.Count - 1
            ' The dry-matter fraction comes from the item's DM percentage, whether the item is a
            ' single feed or a nested composite.
            If TypeOf CompFeed.Feeds(iFeed) Is clsFeed Then
                CumDM = DirectCast(CompFeed.Feeds(iFeed), clsFeed).DM / 100
            ElseIf TypeOf CompFeed.Feeds(iFeed) Is clsComposite Then
                CumDM = DirectCast(CompFeed.Feeds(iFeed), clsComposite).DM / 100
            End If
            Dim FeedName As String = CompFeed.FeedName(iFeed)
            ' As-fed weight is the feed's AFper share of the batch, and the dry weight is that
            ' times the DM fraction. Metric example: feed A at 60% with DM 90 gives 600 and 540,
            ' and feed B at 40% with DM 25 gives 400 and 100.
            CumAF = (CompFeed.AFper(iFeed) / 100) * (TotAF)
            CumCompAFWt = CumAF * CumDM
            TotCompDMWt.Add(CumCompAFWt)
            PerFeedAF.Add(CumAF)
            ' Despite its name, CumCompAFWt holds the dry-matter weight, so TotCompDMWt collects
            ' the dry weights and CumCompDMWt sums them (640 in the example).
            CumCompDMWt += CumCompAFWt
        Next
        ' This second pass needs the finished dry total. TotCompAFWt gets each dry-matter share
        ' (A: 540/640 = 84.375%, B: 15.625%), and PerFeedDM gets each as-fed share (60% and 40%),
        ' which goes back to AFper.
        For jFeed = 0 To TotCompDMWt.Count - 1
            CumDM = TotCompDMWt(jFeed) / CumCompDMWt * 100
            FeedDM = PerFeedAF(jFeed) / TotAF * 100
            TotCompAFWt.Add(CumDM)
            PerFeedDM.Add(FeedDM)
            CumPerFeedDM += CumDM
            CumPerFeedAF += FeedDM
        Next
        With Table
            .Style.Font = New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular)
            .Cells(0, 0).Text = RM.GetString("Feed Name")
            If My.Settings.Metric Then
                .Cells(0, 1).Text = RM.GetString("kg") & " (" & RM.GetString("DM") & ")"
                .Cells(0, 2).Text = RM.GetString("kg") & " (" & RM.GetString("AF") & ")"
            Else
                .Cells(0, 1).Text = RM.GetString("lbs") & " (" & RM.GetString("DM") & ")"
                .Cells(0, 2).Text = RM.GetString("lbs") & " (" & RM.GetString("AF") & ")"
            End If
            .Cells(0, 3).Text = RM.GetString("%DM")
            .Cells(0, 4).Text = RM.GetString("%AF")
            ' Each heading spans two rows, so feed rows start at row 2 and the RowGroups(0, 2)
            ' page header set by the caller covers the whole heading.
            For i = 0 To 4
                .Cells(0, i).SpanRows = 2
            Next i
            For Rw = 0 To CompFeed.Feeds.Count - 1
                .Cells(Rw + 2, 0).Text = CompFeed.FeedName(Rw)
                ' Values are taken by index, so the order of the lists built above must match the
                ' order of CompFeed.Feeds.
                .Cells(Rw + 2, 1).Text = Format(DisplayWeight(CType(TotCompDMWt.Item(Rw), Single)), "0.000")
                .Cells(Rw + 2, 2).Text = Format(DisplayWeight(CType(PerFeedAF.Item(Rw), Single)), "0.000")
                .Cells(Rw + 2, 3).Text = Format(TotCompAFWt.Item(Rw), "0.000")
                .Cells(Rw + 2, 4).Text = Format(PerFeedDM.Item(Rw), "0.000")
            Next
            Dim TotalRow As Integer = CompFeed.Feeds.Count + 2
            .Cells(TotalRow, 0).Text = RM.GetString("Total")
            .Cells(TotalRow, 1).Text = Format(DisplayWeight(CumCompDMWt), "0.000")
            ' The as-fed total shows the fixed batch size TotAF, not a sum of the per-feed as-fed
            ' weights.
            .Cells(TotalRow, 2).Text = Format(DisplayWeight(TotAF), "0.000")
            .Cells(TotalRow, 3).Text = Format(CumPerFeedDM, "0.000")
            .Cells(TotalRow, 4).Text = Format(CumPerFeedAF, "0.000")
            For i = 0 To 4
                .Cells(TotalRow, i).SpanRows = 2
            Next
            ' Column widths of 9 + 4 × 2.5 inches add up to the 19-inch table width set below.
            For RCnt = 0 To 4
                If RCnt = 0 Then
                    .Cols(RCnt).Width = New Unit(9, UnitTypeEnum.Inch)
                Else
                    .Cols(RCnt).Width = New Unit(2.5, UnitTypeEnum.Inch)
                End If
                .Cols(RCnt).Style.TextAlignHorz = AlignHorzEnum.Center
                .Cols(RCnt).Style.TextAlignVert = AlignVertEnum.Center
            Next
            Dim TotalHeight As Single = 0
            ' Every row is 0.5 inch high, and the table height is their sum.
            For Row = 0 To .Rows.Count - 1
                .Rows(Row).Height = New Unit(0.5, UnitTypeEnum.Inch)
                TotalHeight += 0.5
            Next
            .Width = New Unit(19, UnitTypeEnum.Inch)
            .Height = New Unit(TotalHeight, UnitTypeEnum.Inch)
            .Style.GridLines.All = New LineDef(Color.Black)
        End With
        Return Table
    End Function
    ''' <summary>
    ''' Adds the feed energy, protein and NH3 section to Doc. Because curX and curY are passed
    ''' ByRef, the caller sees where the section ended.
    ''' </summary>
    Public Sub Feed_ME_MP_Values_Report(ByRef Doc As C1PrintDocument, C As clsCattle, ByRef curX As Single, ByRef curY As Single)
        With Doc
            Dim Title As New RenderTable
            Dim SummaryTable As New RenderTable
            Title = ReportTitle(Doc, RM.GetString("Feed Energy, Protein & NH3 Values Report"), curX, curY, -1)
            ' The title, a half-inch spacer and the summary flow in order. The values table and
            ' the notes are then placed at fixed positions.
            SummaryTable = Summary(Doc, C, curX, curY, -1)
            .Body.Children.Add(Title)
            .Body.Children.Add(New RenderEmpty(New Unit(0.5, UnitTypeEnum.Inch)))
            .Body.Children.Add(SummaryTable)
            Dim AllTable As New RenderTable
            curX = 1.295
            AllTable = Feed_ME_MP_Values_Table(Doc, C)
            AllTable.X = New Unit(curX, UnitTypeEnum.Inch)
            AllTable.Y = New Unit(curY, UnitTypeEnum.Inch)
            ' curY moves past the table's height plus a 0.5-inch gap, so the notes text starts
            ' below the table.
            curY = curY + AllTable.Height.Value + 0.5
            .Body.Children.Add(AllTable)
            Dim MPNote As String = "*  " & RM.GetString("MP is calculated as the sum of microbial + feed") & vbCrLf &
                                vbCrLf & "*  " & RM.GetString("All_Table_Values_Estimates_Msg")
            Dim MPSummary As New RenderText
            MPSummary.Text = MPNote
            MPSummary.Style.Font = New Font(My.Settings.ProgramFont.Name, 12)
            MPSummary.X = New Unit(curX, UnitTypeEnum.Inch)
            MPSummary.Y = New Unit(curY, UnitTypeEnum.Inch)
            ' curY is moved a further 2 inches to allow for the two-paragraph note, so later
            ' content from the caller starts below it.
            curY = curY + 2
            .Body.Children.Add(MPSummary)
            ' As in the composite report, the signature block goes at the fixed position (1, 23)
            ' in inches.
            If My.Settings.Signature_Feed_ME_MP Then
                'Add Signature Block
                Dim SigBlock As New RenderTable
                SigBlock = Signature_Block(Doc, 1, 23)
                .Body.Children.Add(SigBlock)
            End If
        End With
    End Sub

End Module

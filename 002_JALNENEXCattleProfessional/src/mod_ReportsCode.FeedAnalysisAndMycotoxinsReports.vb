' Builds two print-preview reports with the C1 preview library: a feed analysis report shown in
' its own child window of the main form, and a mycotoxins section added to a document the caller
' supplies. The feed report copies the column labels, row labels and filled top rows of a
' spreadsheet sheet into string lists, then passes them to Feed_Analysis_Table, which lays them
' out as a bordered table sized to its text. Lab and sample details go in a page header, with an
' extra logo row when a logo is available. MycotoxinsReport adds to an existing document and sets
' the curX and curY positions it receives by reference, so the caller sees the new position.
Option Strict On
Option Explicit On
Imports JALNENEX.Cattle_Class_Library
Imports C1.C1Preview
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports SprightlySoftAWS
Imports System.Math

Partial Module mod_ReportsCode
#Region "Feed Analysis Report"
    ''' <summary>
    ''' Builds the whole report and shows it in a new child window, so each call opens another
    ''' preview. FeedID appears in the title through GetSimplestFeedID. The sheet's first three
    ''' columns and its filled top rows are what gets printed.
    ''' </summary>
    Public Sub Create_Feed_Analysis_Report(ByVal FeedID As String, ByVal LabName As String, ByVal Account As String, _
                                           ByVal SampleID As String, ByVal SampleDate As String, ByVal FS As FarPoint.Win.Spread.SheetView)
        ' An empty sheet produces no window at all, not an empty report.
        If FS.Columns.Count = 0 Then Exit Sub
        If FS.Rows.Count = 0 Then Exit Sub

        Dim frm As New frmReport
        frm.MdiParent = MainForm

        'Get the program logo
        If ProgramLogo IsNot Nothing Then
            ' If assigning the logo throws, the image is left as Nothing, and the text-only header
            ' layout below is used.
            Try
                frm.picLogo.Image = ProgramLogo
            Catch ex As Exception
                frm.picLogo.Image = Nothing
            End Try
        Else
            frm.picLogo.Image = Nothing
        End If

        Dim Doc As c1.C1Preview.C1PrintDocument
        Doc = frm.Doc
        frm.Doc.Clear()
        Dim HeaderTable As New C1.C1Preview.RenderTable
        Dim FooterText As C1.C1Preview.RenderText
        FooterText = Nothing
        Dim HeaderImage As New C1.C1Preview.RenderImage
        HeaderImage.Image = frm.picLogo.Image

        'If the logo exists, use a 2-column, 6-row table . . .
        If frm.picLogo.Image IsNot Nothing Then
            'First row is the program logo
            HeaderTable.Cells(0, 0).Style.ImageAlign.StretchHorz = True
            HeaderTable.Cells(0, 0).Style.ImageAlign.StretchVert = True
            HeaderTable.Cells(0, 0).Style.ImageAlign.AlignHorz = ImageAlignHorzEnum.Center
            HeaderTable.Cells(0, 0).Style.ImageAlign.AlignVert = ImageAlignVertEnum.Center
            HeaderTable.Cells(0, 0).RenderObject = HeaderImage
            HeaderTable.Cells(0, 0).SpanCols = 2
            HeaderTable.Cells(1, 0).Text = " "
            HeaderTable.Cells(1, 0).SpanCols = 2
            HeaderTable.Cells(2, 0).Text = RM.GetString("Feed Analysis Report") + "  (" & GetSimplestFeedID(FeedID) & ")"
            HeaderTable.Cells(2, 0).SpanCols = 2
            HeaderTable.Cells(2, 0).Style.TextAlignHorz = AlignHorzEnum.Center
            HeaderTable.Cells(2, 0).Style.Font = New Font(My.Settings.ProgramFont.Name, 14, FontStyle.Bold)
            HeaderTable.Cells(3, 0).Text = RM.GetString("Lab Name") & ":  " & LabName
            HeaderTable.Cells(4, 0).Text = RM.GetString("Account") & ":  " & Account
            HeaderTable.Cells(5, 0).Text = RM.GetString("Date") & ":  " & Now().ToShortDateString
            HeaderTable.Cells(3, 1).Text = RM.GetString("Sample ID") & ":  " & SampleID
            HeaderTable.Cells(4, 1).Text = RM.GetString("Sample Date") & ":  " & SampleDate
            ' Rows 3 to 5 hold the lab, account and print date on the left, and the sample ID and
            ' sample date on the right. Row 5 on the right is left blank.
            For j As Integer = 3 To 5
                HeaderTable.Cells(j, 0).Style.Font = New Font(My.Settings.ProgramFont.Name, 12, FontStyle.Regular)
                HeaderTable.Cells(j, 0).Style.TextAlignHorz = AlignHorzEnum.Center
                HeaderTable.Cells(j, 0).Style.TextAlignVert = AlignVertEnum.Center
                HeaderTable.Cells(j, 1).Style.Font = New Font(My.Settings.ProgramFont.Name, 12, FontStyle.Regular)
                HeaderTable.Cells(j, 1).Style.TextAlignHorz = AlignHorzEnum.Center
                HeaderTable.Cells(j, 1).Style.TextAlignVert = AlignVertEnum.Center
            Next
            HeaderTable.Cells(5, 1).Text = ""
            HeaderTable.Height = New Unit(6, UnitTypeEnum.Cm)
            HeaderTable.Rows(0).Height = New Unit(2, UnitTypeEnum.Cm)
            HeaderTable.Rows(1).Height = New Unit(0.75, UnitTypeEnum.Cm)
            HeaderTable.Rows(2).Height = New Unit(0.75, UnitTypeEnum.Cm)
            HeaderTable.Rows(3).Height = New Unit(0.75, UnitTypeEnum.Cm)
            HeaderTable.Rows(4).Height = New Unit(1, UnitTypeEnum.Cm)
            HeaderTable.Rows(5).Height = New Unit(0.75, UnitTypeEnum.Cm)
        Else
            ' Without a logo, the title takes row 0 and the details take rows 2 to 4. Row 5 gets a
            ' single space so the six-row height layout still applies.
            HeaderTable.Cells(0, 0).Text = RM.GetString("Feed Analysis Report") + "  (" & GetSimplestFeedID(FeedID) & ")"
            HeaderTable.Cells(0, 0).SpanCols = 2
            HeaderTable.Cells(0, 0).Style.TextAlignHorz = AlignHorzEnum.Center
            HeaderTable.Cells(0, 0).Style.Font = New Font(My.Settings.ProgramFont.Name, 14, FontStyle.Bold)
            HeaderTable.Cells(1, 0).Text = " "
            HeaderTable.Cells(1, 0).SpanCols = 2
            HeaderTable.Cells(2, 0).Text = RM.GetString("Lab Name") & ":  " & LabName
            HeaderTable.Cells(3, 0).Text = RM.GetString("Account") & ":  " & Account
            HeaderTable.Cells(4, 0).Text = RM.GetString("Date") & ":  " & Now().ToShortDateString
            HeaderTable.Cells(2, 1).Text = RM.GetString("Sample ID") & ":  " & SampleID
            HeaderTable.Cells(3, 1).Text = RM.GetString("Sample Date") & ":  " & SampleDate
            For j As Integer = 2 To 4
                HeaderTable.Cells(j, 0).Style.Font = New Font(My.Settings.ProgramFont.Name, 12, FontStyle.Regular)
                HeaderTable.Cells(j, 0).Style.TextAlignHorz = AlignHorzEnum.Center
                HeaderTable.Cells(j, 0).Style.TextAlignVert = AlignVertEnum.Center
                HeaderTable.Cells(j, 1).Style.Font = New Font(My.Settings.ProgramFont.Name, 12, FontStyle.Regular)
                HeaderTable.Cells(j, 1).Style.TextAlignHorz = AlignHorzEnum.Center
                HeaderTable.Cells(j, 1).Style.TextAlignVert = AlignVertEnum.Center
            Next
            HeaderTable.Cells(5, 0).Text = " "
            HeaderTable.Height = New Unit(6, UnitTypeEnum.Cm)
            HeaderTable.Rows(0).Height = New Unit(2, UnitTypeEnum.Cm)
            HeaderTable.Rows(1).Height = New Unit(0.75, UnitTypeEnum.Cm)
            HeaderTable.Rows(2).Height = New Unit(0.75, UnitTypeEnum.Cm)
            HeaderTable.Rows(3).Height = New Unit(0.75, UnitTypeEnum.Cm)
            HeaderTable.Rows(4).Height = New Unit(1, UnitTypeEnum.Cm)
            HeaderTable.Rows(5).Height = New Unit(0.75, UnitTypeEnum.Cm)
        End If
        ' A fresh layout is built on each call rather than reusing earlier page settings.
        pl = New C1.C1Preview.PageLayout()
        pl.PageSettings = New C1PageSettings()

        'Then set the settings to this layout.
        If HeaderTable.Rows.Count > 0 Then pl.PageHeader = HeaderTable
        If FooterText IsNot Nothing Then pl.PageFooter = FooterText
        ' Margins of 0.635 cm all round in portrait. The bottom margin doubles to 1.27 cm when the
        ' disclaimer setting is on.
        pl.PageSettings.TopMargin = New Unit(0.635, UnitTypeEnum.Cm)

        pl.PageSettings.Landscape = False
        If My.Settings.UseDisclaimer = False Then
            pl.PageSettings.BottomMargin = New Unit(0.635, UnitTypeEnum.Cm)
        Else
            pl.PageSettings.BottomMargin = New Unit(1.27, UnitTypeEnum.Cm)
        End If
        pl.PageSettings.LeftMargin = New Unit(0.635, UnitTypeEnum.Cm)
        pl.PageSettings.RightMargin = New Unit(0.635, UnitTypeEnum.Cm)

        'Finally, set the PageLayout property of Doc to 
        'the layout defined by this function.
        Doc.PageLayout = pl
        Dim TableFont As Font = My.Settings.ProgramFont

        'Ready the variables for the table.
        Dim ColHeaders As New List(Of String)
        Dim RowHeaders As New List(Of String)
        Dim DataRows As Integer = 0
        'Get the row headers.
        For i As Integer = 0 To FS.Rows.Count - 1
            If Trim(FS.Cells(i, 0).Text) = "" Then Exit For
            RowHeaders.Add(FS.Rows(i).Label)
            DataRows += 1
        Next
        'And now the column headers.
        For i As Integer = 0 To 2
            ColHeaders.Add(FS.Columns(i).Label)
        Next
        'Read the data from FS into the TableData array
        Dim TableData As New List(Of List(Of String))
        ' Each row becomes a list of three cell texts. Values are copied as displayed text, not as
        ' numbers.
        For i As Integer = 0 To DataRows - 1
            Dim line As New List(Of String)
            For j As Integer = 0 To 2
                line.Add(FS.Cells(i, j).Text)
            Next
            TableData.Add(line)
        Next
        'INFUSE DATA INTO REPORT
        Dim FATable As New C1.C1Preview.RenderTable
        ' The returned table replaces the empty one created on the line above.
        FATable = Feed_Analysis_Table(Doc, TableFont, ColHeaders, RowHeaders, TableData)
        ' Centering works against the table width, which Feed_Analysis_Table sets to the sum of
        ' its column widths.
        FATable.Style.FlowAlign = C1.C1Preview.FlowAlignEnum.Center
        ' Lets the table break across pages when it is taller than one page.
        FATable.SplitVertBehavior = C1.C1Preview.SplitBehaviorEnum.SplitIfLarge
        ' Adds a 0.5 cm gap between the page header and the table.
        Doc.Body.Children.Add(New C1.C1Preview.RenderEmpty(New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Cm)))
        Doc.Body.Children.Add(FATable)
        ' DefaultZoom is a percentage, so 100 gives a zoom factor of 1.0. The zoom is set before
        ' Generate lays out the pages.
        frm.PrintPreview.PreviewPane.ZoomFactor = CDbl(My.Settings.DefaultZoom) / 100
        Doc.Generate()
        ' Appends the title to whatever caption the form already has.
        frm.Text &= RM.GetString("Feed Analysis Report") + "  (" & GetSimplestFeedID(FeedID) & ")"
        ' Sizes the window relative to the main form's client area. For example, a 1000 x 800 area
        ' gives an 850 x 704 window.
        frm.Size = New Drawing.Size(CInt(0.85 * MainForm.ClientSize.Width), CInt(0.88 * MainForm.ClientSize.Height))
        frm.Show()
    End Sub
    ''' <summary>
    ''' Returns a table whose row 0 holds the column headers and whose column 0 holds the row
    ''' headers. Data cell TableData(i)(j) goes to cell (i + 1, j + 1), so the top-left corner cell
    ''' stays empty.
    ''' </summary>
    Public Function Feed_Analysis_Table(ByRef Doc As C1.C1Preview.C1PrintDocument, ByVal TableFont As Font, ByVal ColHeaders As List(Of String), _
                               ByVal RowHeaders As List(Of String), ByVal TableData As List(Of List(Of String))) As C1.C1Preview.RenderTable
        Dim Tbl As New C1.C1Preview.RenderTable(Doc)
        Dim r As Integer
        Dim c, DataCols As Integer
        ' DataCols counts the data rows (the outer list), despite its name.
        DataCols = TableData.Count
        ' Every data row is assumed to have as many entries as the first. An empty TableData gives
        ' RCn = 0, so only the headers are filled.
        Dim RCn As Integer = If(TableData.Count > 0, TableData(0).Count, 0)
        With Tbl
            .Style.Font = New Font(TableFont.Name, TableFont.Size, FontStyle.Regular)
            'Add the row headers
            For i As Integer = 0 To RowHeaders.Count - 1
                .Cells(i + 1, 0).Text = RowHeaders(i)
                .Cells(i + 1, 0).CellStyle.Padding.All = New Unit(0.07, C1.C1Preview.UnitTypeEnum.Cm)
                .Cells(i + 1, 0).Style.TextAlignHorz = AlignHorzEnum.Right
            Next
            'Next across top are the column headers
            For i As Integer = 0 To ColHeaders.Count - 1
                .Cells(0, i + 1).Text = ColHeaders(i)
                .Cells(0, i + 1).CellStyle.Padding.All = New Unit(0.07, C1.C1Preview.UnitTypeEnum.Cm)
                .Cells(0, i + 1).Style.TextAlignHorz = AlignHorzEnum.Center
            Next
            'Then the data
            For i As Integer = 0 To DataCols - 1
                r = CInt(i + 1)
                For j As Integer = 0 To RCn - 1
                    c = CInt(j + 1)
                    .Cells(r, c).Text = TableData(i)(j)
                    .Cells(r, c).Style.TextAlignHorz = AlignHorzEnum.Center
                    .Cells(r, c).CellStyle.Padding.All = New Unit(0.07, C1.C1Preview.UnitTypeEnum.Cm)
                Next
            Next
            'Set the alignment for the individual cols
            .Cols(0).Style.TextAlignHorz = AlignHorzEnum.Right
            For i As Integer = 1 To .Cols.Count - 1
                .Cols(i).Style.TextAlignHorz = AlignHorzEnum.Center
            Next
            'Set the column width dynamically
            Dim Widths As New List(Of Single)
            ' Each column's width comes from its longest text, counted in characters. On a tie,
            ' the first longest text found is kept because the comparison is strict.
            For i As Integer = 0 To .Cols.Count - 1
                Dim LongestW As String = ""
                Dim PLengthW As Integer = 0
                For t As Integer = 0 To .Rows.Count - 1
                    If .Cells(t, i).Text.Length > PLengthW Then
                        LongestW = .Cells(t, i).Text
                        PLengthW = .Cells(t, i).Text.Length
                    End If
                Next
                'Then bump it out a little.
                Dim W As Single = c1PrintDocument.MeasurementGraphics.MeasureString(LongestW, TableFont).Width
                Widths.Add(CSng(Math.Round(CDbl(W / 40), 1) + 0.2))
            Next

            'Finally, set the column widths, as computed.
            Dim ResultWidth As Single = 0
            ' The running total becomes the table width set after this loop.
            For i As Integer = 0 To .Cols.Count - 1
                Dim lWidth As Single = Widths(i)
                ResultWidth += lWidth
                .Cols(i).Width = New Unit(lWidth, UnitTypeEnum.Cm)
                .Cols(i).Style.TextAlignVert = AlignVertEnum.Center

                'Then add padding to either side.
                If i = 0 Then
                    .Cols(0).CellStyle.Padding.Left = New Unit(0.1, UnitTypeEnum.Cm)
                Else
                    .Cols(i).CellStyle.Padding.Right = New Unit(0.1, UnitTypeEnum.Cm)
                End If
            Next
            .Width = New Unit(ResultWidth, UnitTypeEnum.Cm)
            ' The outer border, a bottom line under every row and a right line after every column
            ' together draw a full grid.
            .Style.GridLines.Top = New LineDef(Drawing.Color.Black)
            .Style.GridLines.Bottom = New LineDef(Drawing.Color.Black)
            .Style.GridLines.Left = New LineDef(Drawing.Color.Black)
            .Style.GridLines.Right = New LineDef(Drawing.Color.Black)
            For i As Integer = 0 To .Rows.Count - 1
                .Rows(i).Style.GridLines.Bottom = New LineDef(Drawing.Color.Black)
            Next
            For i As Integer = 0 To .Cols.Count - 1
                .Cols(i).Style.GridLines.Right = New LineDef(Drawing.Color.Black)
            Next
        End With
        Return Tbl
    End Function
#End Region

    ''' <summary>
    ''' Appends a title, a summary and a mycotoxins table for the given animal record to Doc. It
    ''' also appends a signature block when that setting is enabled.
    ''' </summary>
    Public Sub MycotoxinsReport(ByRef Doc As c1.C1Preview.C1PrintDocument, ByVal C As clsCattle, ByRef curX As Single, ByRef curY As Single)
        With Doc
            Dim TitleTable As New C1.C1Preview.RenderTable
            Dim SummaryTable As New C1.C1Preview.RenderTable
            ' Both helpers receive curX and curY by reference. The curY value they leave is the
            ' base for the mycotoxins table's position below.
            TitleTable = ReportTitle(Doc, RM.GetString("Mycotoxins Report"), curX, curY, -1)
            SummaryTable = Summary(Doc, C, curX, curY, -1)
            .Body.Children.Add(TitleTable)
            ' Adds a 0.5 cm gap between the title and the summary.
            .Body.Children.Add(New C1.C1Preview.RenderEmpty(New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Cm)))
            .Body.Children.Add(SummaryTable)
            Dim MycoTable As New C1.C1Preview.RenderTable
            ' The mycotoxins table is placed at a fixed 1.5 cm from the left and 0.5 cm below the
            ' current curY. The caller also keeps these updated values, because curX and curY are
            ' passed by reference.
            curX = 1.5
            curY = CSng(curY + 0.5)
            MycoTable = MycotoxinsTable(Doc, C)
            MycoTable.X = New C1.C1Preview.Unit(curX, C1.C1Preview.UnitTypeEnum.Cm)
            MycoTable.Y = New C1.C1Preview.Unit(curY, C1.C1Preview.UnitTypeEnum.Cm)
            .Body.Children.Add(MycoTable)
            ' The signature block is added only when the Signature_Additives setting is true.
            ' Otherwise the section ends with the mycotoxins table.
            If My.Settings.Signature_Additives Then
                Dim SigBlock As New C1.C1Preview.RenderTable
                SigBlock = Signature_Block(Doc, 1, 23)
                .Body.Children.Add(SigBlock)
            End If
        End With
    End Sub


End Module

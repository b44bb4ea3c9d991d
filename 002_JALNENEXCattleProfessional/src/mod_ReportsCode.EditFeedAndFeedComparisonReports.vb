' Builds and shows print previews of two grid sheets: the edit feed dialog and the feed comparison
' tool. Each Create_ procedure follows the same path: it builds a page header from the optional
' program logo, a title and the date, then sets page margins and copies visible labelled rows from
' the sheet into parallel header and data lists. It passes those lists to a table builder and adds
' the returned table to the document body. It then generates the document and opens the report
' form sized to the main form. The lists must stay in step: row header i labels data row i.
Imports C1.C1Preview
Imports System.Drawing.Printing

Partial Module mod_ReportsCode

    ''' <summary>
    ''' Returns without a report when the sheet has no rows or columns. Otherwise the sheet must
    ''' have at least four columns, because columns 1 to 3 are read unconditionally below.
    ''' </summary>
    Public Sub Create_Edit_Feed_Dialog_Report(ByRef Parent As Form, ByVal FeedID As String, ByVal FS As FarPoint.Win.Spread.SheetView)
        If FS.Columns.Count = 0 Then Exit Sub
        If FS.Rows.Count = 0 Then Exit Sub
        Dim frmRpt = New frmReport

        ' If assigning the logo fails, the image is left as Nothing, so the text-only header
        ' branch below is taken instead of failing the report.
        If Not ProgramLogo Is Nothing Then
            Try
                frmRpt.picLogo.Image = ProgramLogo
            Catch ex As Exception
                frmRpt.picLogo.Image = Nothing
            End Try
        Else
            frmRpt.picLogo.Image = Nothing
        End If

        Dim Doc As C1PrintDocument = frmRpt.Doc
        ' Clears anything left in the form's document so only this report's content is generated.
        frmRpt.Doc.Clear()

        Dim Htable As New RenderTable
        Dim Ftable As RenderText = Nothing

        Dim LImg As New RenderImage
        LImg.Image = frmRpt.picLogo.Image

        ' With a logo the header has four rows: 2 in logo, 0.75 in blank spacer, title, date (4.25
        ' in total). Without one it has only title and date (2.75 in). Every cell spans both
        ' columns.
        If Not frmRpt.picLogo.Image Is Nothing Then
            Htable.Cells(0, 0).Style.ImageAlign.StretchHorz = True
            Htable.Cells(0, 0).Style.ImageAlign.StretchVert = True
            Htable.Cells(0, 0).Style.ImageAlign.AlignHorz = ImageAlignHorzEnum.Center
            Htable.Cells(0, 0).Style.ImageAlign.AlignVert = ImageAlignVertEnum.Center
            Htable.Cells(0, 0).RenderObject = LImg
            Htable.Cells(0, 0).SpanCols = 2
            Htable.Cells(1, 0).Text = " "
            Htable.Cells(1, 0).SpanCols = 2
            Htable.Cells(2, 0).Text = RM.GetString("Edit Feed Dialog Report") & "  (" & GetSimplestFeedID(FeedID) & ")"
            Htable.Cells(2, 0).SpanCols = 2
            Htable.Cells(2, 0).Style.TextAlignHorz = AlignHorzEnum.Center
            Htable.Cells(2, 0).Style.Font = New Font(My.Settings.ProgramFont.Name, 14, FontStyle.Bold)
            Htable.Cells(3, 0).Text = RM.GetString("Date") & ":  " & Now.ToShortDateString
            Htable.Cells(3, 0).SpanCols = 2
            Htable.Cells(3, 0).Style.TextAlignHorz = AlignHorzEnum.Center
            Htable.Cells(3, 0).Style.Font = New Font(My.Settings.ProgramFont.Name, 12, FontStyle.Bold)
            Htable.Height = New Unit(4.25, UnitTypeEnum.Inch)
            Htable.Rows(0).Height = New Unit(2, UnitTypeEnum.Inch)
            Htable.Rows(1).Height = New Unit(0.75, UnitTypeEnum.Inch)
            Htable.Rows(2).Height = New Unit(0.75, UnitTypeEnum.Inch)
            Htable.Rows(3).Height = New Unit(0.75, UnitTypeEnum.Inch)
        Else
            Htable.Cells(0, 0).Text = RM.GetString("Edit Feed Dialog Report") & "  (" & GetSimplestFeedID(FeedID) & ")"
            Htable.Cells(0, 0).SpanCols = 2
            Htable.Cells(0, 0).Style.TextAlignHorz = AlignHorzEnum.Center
            Htable.Cells(0, 0).Style.Font = New Font(My.Settings.ProgramFont.Name, 14, FontStyle.Bold)
            Htable.Cells(1, 0).Text = RM.GetString("Date") & ":  " & Now.ToShortDateString
            Htable.Cells(1, 0).SpanCols = 2
            Htable.Cells(1, 0).Style.TextAlignHorz = AlignHorzEnum.Center
            Htable.Cells(1, 0).Style.Font = New Font(My.Settings.ProgramFont.Name, 12, FontStyle.Bold)
            Htable.Height = New Unit(2.75, UnitTypeEnum.Inch)
            Htable.Rows(0).Height = New Unit(2, UnitTypeEnum.Inch)
            Htable.Rows(1).Height = New Unit(0.75, UnitTypeEnum.Inch)
        End If

        ' Replaces the shared pl layout on each call, so settings from an earlier report do not
        ' carry over.
        pl = New PageLayout
        pl.PageSettings = New C1PageSettings

        ' The header table is assigned as the page header, so it is rendered at the top of every
        ' page the report flows onto.
        If Htable.Rows.Count > 0 Then pl.PageHeader = Htable
        If Not Ftable Is Nothing Then pl.PageFooter = Ftable

        pl.PageSettings.TopMargin = New Unit(0.635, UnitTypeEnum.Inch)
        pl.PageSettings.Landscape = False
        ' With the disclaimer setting on, the bottom margin doubles from 0.635 in to 1.27 in. The
        ' other margins stay at 0.635 in.
        If My.Settings.UseDisclaimer = False Then
            pl.PageSettings.BottomMargin = New Unit(0.635, UnitTypeEnum.Inch)
        Else
            pl.PageSettings.BottomMargin = New Unit(1.27, UnitTypeEnum.Inch)
        End If

        pl.PageSettings.LeftMargin = New Unit(0.635, UnitTypeEnum.Inch)
        pl.PageSettings.RightMargin = New Unit(0.635, UnitTypeEnum.Inch)
        Doc.PageLayout = pl

        Dim fnt As Font = My.Settings.ProgramFont  'use program font consistently

        Dim ColHeaders As New List(Of String)
        Dim RowHeaders As New List(Of String)

        Dim i, j As Integer
        ' Collects row labels from column 0 and stops at the first blank label, so rows after a
        ' gap are never reported. Button cells and hidden rows are skipped, but the scan continues
        ' past them.
        For i = 0 To FS.Rows.Count - 1
            If Trim(FS.Cells(i, 0).Text) = "" Then
                Exit For
            Else
                If Not TypeOf FS.Cells(i, 0).CellType Is FarPoint.Win.Spread.CellType.ButtonCellType Then
                    If FS.Rows(i).Visible Then RowHeaders.Add(FS.Cells(i, 0).Text)
                End If
            End If
        Next

        ' Only sheet columns 1 to 3 become report columns. Column 0 supplies the row labels
        ' instead.
        For j = 1 To 3
            ColHeaders.Add(FS.Columns(j).Label)
        Next

        Dim TableData As New List(Of List(Of String))
        ' This uses exactly the same stop and skip tests as the label loop above. Any change must
        ' be made to both loops, or labels and data rows will pair up wrongly.
        For i = 0 To FS.Rows.Count - 1
            If Trim(FS.Cells(i, 0).Text) = "" Then
                Exit For
            Else
                Dim temp As New List(Of String)
                If Not TypeOf FS.Cells(i, 0).CellType Is FarPoint.Win.Spread.CellType.ButtonCellType Then
                    If FS.Rows(i).Visible Then
                        For j = 1 To 3
                            temp.Add(FS.Cells(i, j).Text)
                        Next
                        TableData.Add(temp)
                    End If
                End If
            End If
        Next

        ' The returned table is centred horizontally and may split across pages when it is taller
        ' than the remaining space.
        Dim MainTable As New RenderTable
        MainTable = Edit_Feed_Dialog_Table(Doc, fnt, ColHeaders, RowHeaders, TableData)
        MainTable.Style.FlowAlign = FlowAlignEnum.Center
        MainTable.SplitVertBehavior = SplitBehaviorEnum.Allow
        ' A 0.5 in empty block separates the page header from the table on the first page.
        Dim tspacer As New RenderEmpty(New Unit(0.5, UnitTypeEnum.Inch))
        Doc.Body.Children.Add(tspacer)
        Doc.Body.Children.Add(MainTable)
        ' DefaultZoom is a percentage, so a setting of 125 gives a zoom factor of 1.25. It is set
        ' before Generate, so the preview opens at that zoom.
        frmRpt.PrintPreview.PreviewPane.ZoomFactor = My.Settings.DefaultZoom / 100
        Doc.Generate()
        ' Appends to the form's existing caption rather than replacing it.
        frmRpt.Text &= RM.GetString("Edit Feed Dialog Report") & "  (" & GetSimplestFeedID(FeedID) & ")"
        ' The form takes 85% of the main form's client width and 88% of its height. For example,
        ' 1600x900 gives 1360x792.
        frmRpt.Size = New Size(0.85 * MainForm.ClientSize.Width, 0.88 * MainForm.ClientSize.Height)
        frmRpt.Show()
    End Sub

    ''' <summary>
    ''' Lays out a grid with headers in row 0 and labels in column 0, leaving cell (0,0) empty. Data
    ''' cell (r, c) comes from TableData(r-1)(c-1). The column count is taken from the first data
    ''' row, so every row is assumed to be at least that long. With no data rows, only the headers
    ''' are filled.
    ''' </summary>
    Public Function Edit_Feed_Dialog_Table(ByRef Doc As C1PrintDocument, ByVal TableFont As Font, ByVal ColHeaders As List(Of String), ByVal RowHeaders As List(Of String), ByVal TableData As List(Of List(Of String))) As RenderTable
        ' get counts and create table
        Edit_Feed_Dialog_Table = New RenderTable(Doc)

        Dim RowsCount As Integer = TableData.Count
        Dim ColumnsCount As Integer = If(TableData.Count > 0, TableData(0).Count, 0)
        Dim i, j As Integer

        With Edit_Feed_Dialog_Table
            .Style.Font = New Font(TableFont.Name, TableFont.Size, FontStyle.Regular)
            ' Populate Headers
            For i = 0 To RowHeaders.Count - 1
                .Cells(i + 1, 0).Text = RowHeaders(i)
                .Cells(i + 1, 0).CellStyle.Padding.All = New Unit(0.07, UnitTypeEnum.Inch)
                .Cells(i + 1, 0).Style.TextAlignHorz = AlignHorzEnum.Right
            Next

            For j = 0 To ColHeaders.Count - 1
                .Cells(0, j + 1).Text = ColHeaders(j)
                .Cells(0, j + 1).CellStyle.Padding.All = New Unit(0.07, UnitTypeEnum.Inch)
                .Cells(0, j + 1).Style.TextAlignHorz = AlignHorzEnum.Center
            Next

            ' Populate Body
            Dim r, c As Integer
            ' The loop offsets indices by one so data sits below the header row and right of the
            ' label column.
            For i = 0 To RowsCount - 1
                ' add the first column of Headers
                r = CInt(i + 1)
                For j = 0 To ColumnsCount - 1
                    ' add the data
                    c = CInt(j + 1)
                    .Cells(r, c).Text = TableData(r - 1).Item(c - 1)
                    .Cells(r, c).Style.TextAlignHorz = AlignHorzEnum.Center
                    .Cells(r, c).CellStyle.Padding.All = New Unit(0.07, UnitTypeEnum.Inch)
                Next
            Next
        End With

        With Edit_Feed_Dialog_Table
            ' Label text is right-aligned and every other column is centred. These column styles
            ' repeat the per-cell alignment set above.
            .Cols(0).Style.TextAlignHorz = AlignHorzEnum.Right
            For i = 1 To .Cols.Count - 1
                .Cols(i).Style.TextAlignHorz = AlignHorzEnum.Center
            Next

            Dim colwidths As New List(Of Single)
            ' The longest string in each column, counted by characters, is measured in the table
            ' font. Width in inches is that measurement divided by 40, rounded to one decimal,
            ' plus 0.2. For example, a width of 120 gives 3.0 + 0.2 = 3.2 in.
            For i = 0 To .Cols.Count - 1
                Dim tempstring As String = ""
                Dim tlength As Integer = 0
                For j = 0 To .Rows.Count - 1
                    If .Cells(j, i).Text.Length > tlength Then
                        tempstring = .Cells(j, i).Text
                        tlength = .Cells(j, i).Text.Length
                    End If
                Next
                Dim txtWid As Single = C1PrintDocument.MeasurementGraphics.MeasureString(tempstring, TableFont).Width
                colwidths.Add(Math.Round((txtWid / 40), 1) + 0.2)
            Next

            ' as a last possible action here, set all column widths in a manner consistent with the calculation above
            Dim tablewidth As Single = 0
            ' The table width is the sum of the column widths, so the table is exactly as wide as
            ' its columns and centring it in the page flow works.
            For i = 0 To .Cols.Count - 1
                Dim h As Single = colwidths(i)
                tablewidth += h
                .Cols(i).Width = New Unit(h, UnitTypeEnum.Inch)
                .Cols(i).Style.TextAlignVert = AlignVertEnum.Center
                ' Column 0 gets extra left padding and the other columns get extra right padding.
                If i = 0 Then
                    .Cols(0).CellStyle.Padding.Left = New Unit(0.1, UnitTypeEnum.Inch)
                Else
                    .Cols(i).CellStyle.Padding.Right = New Unit(0.1, UnitTypeEnum.Inch)
                End If
            Next
            .Width = New Unit(tablewidth, UnitTypeEnum.Inch)

            ' set gridlines: border around the table, 1 on bottom of each row, 1 on the right of each column
            .Style.GridLines.Top = New LineDef(Color.Black)
            ' These lines draw an outer border, then a line under every row and to the right of
            ' every column, forming a full grid.
            .Style.GridLines.Bottom = New LineDef(Color.Black)
            .Style.GridLines.Left = New LineDef(Color.Black)
            .Style.GridLines.Right = New LineDef(Color.Black)
            For i = 0 To .Rows.Count - 1
                .Rows(i).Style.GridLines.Bottom = New LineDef(Color.Black)
            Next
            For i = 0 To .Cols.Count - 1
                .Cols(i).Style.GridLines.Right = New LineDef(Color.Black)
            Next
        End With
    End Function

    ''' <summary>
    ''' Mirrors the edit feed report, but copies every sheet column after column 0. The table is
    ''' built by Feed_Comparison_Tool_Table, and the date is part of the title instead of a separate
    ''' row.
    ''' </summary>
    Public Sub Create_Feed_Comparison_Tool_Report(ByRef Parent As Form, ByVal FS As FarPoint.Win.Spread.SheetView)
        If FS.Columns.Count = 0 Then Exit Sub
        If FS.Rows.Count = 0 Then Exit Sub
        Dim frmRpt = New frmReport

        ' If assigning the logo fails, the image is left as Nothing, so the header falls back to
        ' the title-only layout.
        If Not ProgramLogo Is Nothing Then
            Try
                frmRpt.picLogo.Image = ProgramLogo
            Catch ex As Exception
                frmRpt.picLogo.Image = Nothing
            End Try
        Else
            frmRpt.picLogo.Image = Nothing
        End If

        Dim Doc As C1PrintDocument = frmRpt.Doc
        frmRpt.Doc.Clear()

        Dim Htable As New RenderTable
        Dim Ftable As RenderText = Nothing

        Dim LImg As New RenderImage
        LImg.Image = frmRpt.picLogo.Image

        ' With a logo the header is a 2 in logo row, a 0.75 in spacer and a 0.75 in title with the
        ' date in parentheses. A fourth 0.5 in row makes the total 4 in. Without a logo the title
        ' row and a 0.5 in row total 2.5 in.
        If Not frmRpt.picLogo.Image Is Nothing Then
            Htable.Cells(0, 0).Style.ImageAlign.StretchHorz = True
            Htable.Cells(0, 0).Style.ImageAlign.StretchVert = True
            Htable.Cells(0, 0).Style.ImageAlign.AlignHorz = ImageAlignHorzEnum.Center
            Htable.Cells(0, 0).Style.ImageAlign.AlignVert = ImageAlignVertEnum.Center
            Htable.Cells(0, 0).RenderObject = LImg
            Htable.Cells(0, 0).SpanCols = 2
            Htable.Cells(1, 0).Text = " "
            Htable.Cells(1, 0).SpanCols = 2
            Htable.Cells(2, 0).Text = RM.GetString("Feed Comparison Report") & "  (" & Now.ToShortDateString & ")"
            Htable.Cells(2, 0).SpanCols = 2
            Htable.Cells(2, 0).Style.TextAlignHorz = AlignHorzEnum.Center
            Htable.Cells(2, 0).Style.Font = New Font(My.Settings.ProgramFont.Name, 14, FontStyle.Bold)
            Htable.Height = New Unit(4, UnitTypeEnum.Inch)
            Htable.Rows(0).Height = New Unit(2, UnitTypeEnum.Inch)
            Htable.Rows(1).Height = New Unit(0.75, UnitTypeEnum.Inch)
            Htable.Rows(2).Height = New Unit(0.75, UnitTypeEnum.Inch)
            Htable.Rows(3).Height = New Unit(0.5, UnitTypeEnum.Inch)
        Else
            Htable.Cells(0, 0).Text = RM.GetString("Feed Comparison Report") & "  (" & Now.ToShortDateString & ")"
            Htable.Cells(0, 0).SpanCols = 2
            Htable.Cells(0, 0).Style.TextAlignHorz = AlignHorzEnum.Center
            Htable.Cells(0, 0).Style.Font = New Font(My.Settings.ProgramFont.Name, 14, FontStyle.Bold)
            Htable.Height = New Unit(2.5, UnitTypeEnum.Inch)
            Htable.Rows(0).Height = New Unit(2, UnitTypeEnum.Inch)
            Htable.Rows(1).Height = New Unit(0.5, UnitTypeEnum.Inch)
        End If

        pl = New PageLayout
        pl.PageSettings = New C1PageSettings

        If Htable.Rows.Count > 0 Then pl.PageHeader = Htable
        If Not Ftable Is Nothing Then pl.PageFooter = Ftable

        pl.PageSettings.TopMargin = New Unit(0.635, UnitTypeEnum.Inch)
        pl.PageSettings.Landscape = False
        ' As in the edit feed report, the disclaimer setting doubles the bottom margin to 1.27 in.
        If My.Settings.UseDisclaimer = False Then
            pl.PageSettings.BottomMargin = New Unit(0.635, UnitTypeEnum.Inch)
        Else
            pl.PageSettings.BottomMargin = New Unit(1.27, UnitTypeEnum.Inch)
        End If

        pl.PageSettings.LeftMargin = New Unit(0.635, UnitTypeEnum.Inch)
        pl.PageSettings.RightMargin = New Unit(0.635, UnitTypeEnum.Inch)
        Doc.PageLayout = pl

        Dim fnt As Font = My.Settings.ProgramFont  'use program font consistently

        Dim ColHeaders As New List(Of String)
        Dim RowHeaders As New List(Of String)

        Dim i, j As Integer
        ' The stop and skip rules are the same as in the edit feed report: the scan stops at the
        ' first blank label, and button cells and hidden rows are skipped.
        For i = 0 To FS.Rows.Count - 1
            If Trim(FS.Cells(i, 0).Text) = "" Then
                Exit For
            Else
                If Not TypeOf FS.Cells(i, 0).CellType Is FarPoint.Win.Spread.CellType.ButtonCellType Then
                    If FS.Rows(i).Visible Then RowHeaders.Add(FS.Cells(i, 0).Text)
                End If
            End If
        Next

        ' All columns from 1 onward become report columns, so the table widens with the sheet.
        For j = 1 To FS.Columns.Count - 1
            ColHeaders.Add(FS.Columns(j).Label)
        Next

        Dim TableData As New List(Of List(Of String))
        ' This must use the same stop and skip tests as the label loop so that labels and data
        ' rows stay paired.
        For i = 0 To FS.Rows.Count - 1
            If Trim(FS.Cells(i, 0).Text) = "" Then
                Exit For
            Else
                Dim temp As New List(Of String)
                If Not TypeOf FS.Cells(i, 0).CellType Is FarPoint.Win.Spread.CellType.ButtonCellType Then
                    If FS.Rows(i).Visible Then
                        For j = 1 To FS.Columns.Count - 1
                            temp.Add(FS.Cells(i, j).Text)
                        Next
                        TableData.Add(temp)
                    End If
                End If
            End If
        Next

        Dim MainTable As New RenderTable
        ' Layout of the table comes from Feed_Comparison_Tool_Table. Here it is only centred,
        ' allowed to split across pages and placed after a 0.5 in spacer.
        MainTable = Feed_Comparison_Tool_Table(Doc, fnt, ColHeaders, RowHeaders, TableData)
        MainTable.Style.FlowAlign = FlowAlignEnum.Center
        MainTable.SplitVertBehavior = SplitBehaviorEnum.Allow
        Dim tspacer As New RenderEmpty(New Unit(0.5, UnitTypeEnum.Inch))
        Doc.Body.Children.Add(tspacer)
        Doc.Body.Children.Add(MainTable)
        frmRpt.PrintPreview.PreviewPane.ZoomFactor = My.Settings.DefaultZoom / 100
        Doc.Generate()
        ' The caption gets only the report name, without a feed identifier.
        frmRpt.Text &= RM.GetString("Feed Comparison Report")
        ' As before, the form is 85% by 88% of the main form's client area.
        frmRpt.Size = New Size(0.85 * MainForm.ClientSize.Width, 0.88 * MainForm.ClientSize.Height)
        frmRpt.Show()
    End Sub

End Module

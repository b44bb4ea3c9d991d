' Stands in for FarPoint Spread (FarPoint.Win.Spread.PrintInfo and the spread's printing): prints a sheet, or a block
' of it, over as many pages as it needs, with the page header and footer its print codes describe.
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Drawing.Printing

Namespace FarPoint.Win.Spread

    ''' <summary>Page margins in hundredths of an inch.</summary>
    Public Class PrintMargin
        ''' <summary>
        ''' Holds the print settings and prints a sheet through a PrintDocument: Run sets
        ''' orientation and margins, can show a print dialog first, then previews or prints.
        ''' BeginPrint clears the page state, so the first PrintPage call runs Paginate. Paginate
        ''' keeps the visible rows and columns, narrowed by a cell range or by the last filled cell
        ''' when those settings ask for it. Split then packs them into column groups and row groups
        ''' that fit the body, and each page is one column group crossed with one row group, running
        ''' through every row group of a column group before the next. PrintPage paints the header,
        ''' row-header and data cells through the spread's PaintCell, advances the page counter and
        ''' sets HasMorePages. DrawBand splits the header and footer print codes into left, centre
        ''' and right texts, and each text takes the font in force at its first non-space character.
        ''' </summary>
        Public Property Left As Integer = 50
        Public Property Right As Integer = 50
        Public Property Top As Integer = 50
        Public Property Bottom As Integer = 50
        Public Property Header As Integer = 25
        Public Property Footer As Integer = 25
    End Class

    ''' <summary>How a sheet prints. Header and Footer take print codes: /l, /c and /r start the left, centre and right
    ''' parts; /fn"name", /fz"size", /fb1 or /fb0 and /fu1 or /fu0 set the font; /p is the page, /pc the page count and /ds the date.</summary>
    Public Class PrintInfo
        Public Property Header As String = ""
        Public Property Footer As String = ""
        Public Property Margin As New PrintMargin
        Public Property Orientation As PrintOrientation
        Public Property PrintType As PrintType
        Public Property RowStart As Integer
        Public Property RowEnd As Integer
        Public Property ColStart As Integer
        Public Property ColEnd As Integer
        Public Property ShowColumnHeader As PrintHeader
        Public Property ShowRowHeader As PrintHeader
        Public Property ShowGrid As Boolean = True
        Public Property ShowBorder As Boolean = True
        ''' <summary>Print only up to the last row and column that hold data.</summary>
        Public Property UseMax As Boolean
        Public Property Preview As Boolean
        Public Property ShowPrintDialog As Boolean
        Public Property Centering As Centering
    End Class

    Friend Class SheetPrinter
        Private ReadOnly mSpread As FpSpread, mSheet As SheetView, mInfo As PrintInfo
        Private mRows, mCols As List(Of Integer)
        Private mPages As List(Of Rectangle)
        Private mPage As Integer

        Friend Sub New(spread As FpSpread, sheet As SheetView)
            mSpread = spread : mSheet = sheet : mInfo = If(sheet.PrintInfo, New PrintInfo)
        End Sub

        Friend Sub Run()
            Using doc As New PrintDocument
                doc.DocumentName = mSheet.SheetName
                doc.DefaultPageSettings.Landscape = mInfo.Orientation = PrintOrientation.Landscape
                doc.DefaultPageSettings.Margins = New Margins(mInfo.Margin.Left, mInfo.Margin.Right, mInfo.Margin.Top, mInfo.Margin.Bottom)
                AddHandler doc.BeginPrint, Sub(s, e)
                                               mPage = 0 : mPages = Nothing
                                           End Sub
                AddHandler doc.PrintPage, AddressOf PrintPage
                If mInfo.ShowPrintDialog Then
                    Using dlg As New PrintDialog With {.Document = doc, .UseEXDialog = True}
                        If dlg.ShowDialog(mSpread.FindForm()) <> DialogResult.OK Then Return
                    End Using
                End If
                If mInfo.Preview Then
                    Using pv As New PrintPreviewDialog With {.Document = doc}
                        pv.ShowDialog(mSpread.FindForm())
                    End Using
                Else
                    doc.Print()
                End If
            End Using
        End Sub

        ''' <summary>The rows and columns to print, and the pages they fall on (X, Y: first column and row list index; Width, Height: counts).</summary>
        Private Sub Paginate(bounds As Rectangle)
            Dim r0 As Integer = 0, r1 As Integer = mSheet.RowCount - 1, c0 As Integer = 0, c1 As Integer = mSheet.ColumnCount - 1
            If mInfo.PrintType = PrintType.CellRange Then
                r0 = mInfo.RowStart : r1 = Math.Min(r1, mInfo.RowEnd) : c0 = mInfo.ColStart : c1 = Math.Min(c1, mInfo.ColEnd)
            End If
            If mInfo.UseMax Then
                Dim maxR As Integer = -1, maxC As Integer = -1
                For r As Integer = r0 To r1
                    Dim d = mSheet.RowList(r).Cells
                    If d Is Nothing Then Continue For
                    For Each kv In d
                        If kv.Value.Value IsNot Nothing AndAlso kv.Key >= c0 AndAlso kv.Key <= c1 Then maxR = r : maxC = Math.Max(maxC, kv.Key)
                    Next
                Next
                r1 = Math.Min(r1, maxR) : c1 = Math.Min(c1, maxC)
            End If
            mRows = New List(Of Integer) : mCols = New List(Of Integer)
            For r As Integer = r0 To r1
                If mSheet.RowList(r).Visible Then mRows.Add(r)
            Next
            For c As Integer = c0 To c1
                If mSheet.ColList(c).Visible Then mCols.Add(c)
            Next
            Dim hdrW As Integer = If(mInfo.ShowRowHeader = PrintHeader.Show AndAlso mSheet.RowHeaderVisible, Enumerable.Range(0, mSheet.HdrCols.Count).Sum(Function(c) mSheet.ColWidth(SheetArea.RowHeader, c)), 0)
            Dim hdrH As Integer = If(mInfo.ShowColumnHeader = PrintHeader.Show AndAlso mSheet.ColumnHeaderVisible, Enumerable.Range(0, mSheet.HdrRows.Count).Sum(Function(r) mSheet.RowHeight(SheetArea.ColumnHeader, r)), 0)
            Dim colGroups As New List(Of Point), rowGroups As New List(Of Point)
            Split(mCols, Function(c) mSheet.ColWidth(SheetArea.Data, c), bounds.Width - hdrW, colGroups)
            Split(mRows, Function(r) mSheet.RowHeight(SheetArea.Data, r), bounds.Height - hdrH, rowGroups)
            mPages = New List(Of Rectangle)
            For Each cg In colGroups
                For Each rg In rowGroups
                    mPages.Add(New Rectangle(cg.X, rg.X, cg.Y, rg.Y))
                Next
            Next
            If mPages.Count = 0 Then mPages.Add(New Rectangle(0, 0, 0, 0))
        End Sub

        Private Shared Sub Split(items As List(Of Integer), size As Func(Of Integer, Integer), room As Integer, groups As List(Of Point))
            Dim start As Integer = 0, used As Integer = 0
            For i As Integer = 0 To items.Count - 1
                Dim s As Integer = size(items(i))
                If used + s > room AndAlso i > start Then groups.Add(New Point(start, i - start)) : start = i : used = 0
                used += s
            Next
            If items.Count > start Then groups.Add(New Point(start, items.Count - start))
        End Sub

        Private Sub PrintPage(sender As Object, e As PrintPageEventArgs)
            Dim g As Graphics = e.Graphics
            Dim mb As Rectangle = e.MarginBounds
            Dim headBand As Integer = If(String.IsNullOrEmpty(mInfo.Header), 0, 30), footBand As Integer = If(String.IsNullOrEmpty(mInfo.Footer), 0, 30)
            Dim body As New Rectangle(mb.X, mb.Y + headBand, mb.Width, mb.Height - headBand - footBand)
            If mPages Is Nothing Then Paginate(body)
            Dim pg As Rectangle = mPages(mPage)
            Dim hdrW As Integer = 0, hdrH As Integer = 0
            Dim showRH As Boolean = mInfo.ShowRowHeader = PrintHeader.Show AndAlso mSheet.RowHeaderVisible
            Dim showCH As Boolean = mInfo.ShowColumnHeader = PrintHeader.Show AndAlso mSheet.ColumnHeaderVisible
            If showRH Then hdrW = Enumerable.Range(0, mSheet.HdrCols.Count).Sum(Function(c) mSheet.ColWidth(SheetArea.RowHeader, c))
            If showCH Then hdrH = Enumerable.Range(0, mSheet.HdrRows.Count).Sum(Function(r) mSheet.RowHeight(SheetArea.ColumnHeader, r))
            Dim cols As List(Of Integer) = mCols.GetRange(pg.X, pg.Width), rows As List(Of Integer) = mRows.GetRange(pg.Y, pg.Height)
            Dim width As Integer = hdrW + cols.Sum(Function(c) mSheet.ColWidth(SheetArea.Data, c))
            Dim x0 As Integer = body.X + If(mInfo.Centering = Centering.Horizontal, Math.Max(0, (body.Width - width) \ 2), 0)
            Dim y0 As Integer = body.Y
            Dim x As Integer, y As Integer = y0
            If showCH Then
                For hr As Integer = 0 To mSheet.HdrRows.Count - 1
                    x = x0
                    Dim h As Integer = mSheet.RowHeight(SheetArea.ColumnHeader, hr)
                    For hc As Integer = 0 To If(showRH, mSheet.HdrCols.Count - 1, -1)
                        Dim w As Integer = mSheet.ColWidth(SheetArea.RowHeader, hc)
                        mSpread.PaintCell(g, mSheet, SheetArea.Corner, hr, hc, New Rectangle(x, y, w, h)) : x += w
                    Next
                    For Each c In cols
                        Dim w As Integer = mSheet.ColWidth(SheetArea.Data, c)
                        mSpread.PaintCell(g, mSheet, SheetArea.ColumnHeader, hr, c, New Rectangle(x, y, w, h)) : x += w
                    Next
                    y += h
                Next
            End If
            For Each r In rows
                x = x0
                Dim h As Integer = mSheet.RowHeight(SheetArea.Data, r)
                For hc As Integer = 0 To If(showRH, mSheet.HdrCols.Count - 1, -1)
                    Dim w As Integer = mSheet.ColWidth(SheetArea.RowHeader, hc)
                    mSpread.PaintCell(g, mSheet, SheetArea.RowHeader, r, hc, New Rectangle(x, y, w, h)) : x += w
                Next
                For Each c In cols
                    Dim w As Integer = mSheet.ColWidth(SheetArea.Data, c)
                    mSpread.PaintCell(g, mSheet, SheetArea.Data, r, c, New Rectangle(x, y, w, h), mInfo.ShowGrid) : x += w
                Next
                y += h
            Next
            If mInfo.ShowBorder Then g.DrawRectangle(Pens.Black, x0, y0, width - 1, y - y0 - 1)
            mPage += 1
            DrawBand(g, mInfo.Header, New Rectangle(mb.X, mb.Y, mb.Width, headBand))
            DrawBand(g, mInfo.Footer, New Rectangle(mb.X, mb.Bottom - footBand, mb.Width, footBand))
            e.HasMorePages = mPage < mPages.Count
        End Sub

        ''' <summary>Draws a page header or footer written in print codes.</summary>
        Private Sub DrawBand(g As Graphics, codes As String, band As Rectangle)
            If String.IsNullOrEmpty(codes) OrElse band.Height <= 0 Then Return
            Dim texts As String() = {"", "", ""}
            Dim fonts(2) As Font
            Dim sect As Integer = 0
            Dim fontName As String = mSpread.Font.Name, size As Single = 10, bold As Boolean, under As Boolean
            Dim i As Integer = 0
            While i < codes.Length
                If codes(i) = "/"c AndAlso i + 1 < codes.Length Then
                    Dim rest As String = codes.Substring(i + 1)
                    If rest.StartsWith("pc") Then
                        texts(sect) &= mPages.Count.ToString() : i += 3 : Continue While
                    ElseIf rest.StartsWith("p") Then
                        texts(sect) &= mPage.ToString() : i += 2 : Continue While
                    ElseIf rest.StartsWith("ds") Then
                        texts(sect) &= Date.Today.ToShortDateString() : i += 3 : Continue While
                    ElseIf rest.StartsWith("fn""") OrElse rest.StartsWith("fz""") Then
                        Dim q As Integer = codes.IndexOf(""""c, i + 4)
                        If q < 0 Then q = codes.Length
                        Dim v As String = codes.Substring(i + 4, q - i - 4)
                        If rest.StartsWith("fn") Then fontName = v Else Single.TryParse(v, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, size)
                        i = q + 1 : Continue While
                    ElseIf rest.StartsWith("fb") OrElse rest.StartsWith("fu") Then
                        Dim onOff As Boolean = rest.Length > 2 AndAlso rest(2) = "1"c
                        If rest.StartsWith("fb") Then bold = onOff Else under = onOff
                        i += 4 : Continue While
                    ElseIf rest(0) = "l"c OrElse rest(0) = "c"c OrElse rest(0) = "r"c Then
                        sect = "lcr".IndexOf(rest(0)) : i += 2 : Continue While
                    End If
                End If
                If fonts(sect) Is Nothing AndAlso codes(i) <> " "c Then
                    fonts(sect) = New Font(fontName, size, If(bold, FontStyle.Bold, FontStyle.Regular) Or If(under, FontStyle.Underline, FontStyle.Regular))
                End If
                texts(sect) &= codes(i)
                i += 1
            End While
            For s As Integer = 0 To 2
                If texts(s).Trim() = "" Then Continue For
                Using f As Font = If(fonts(s), New Font(fontName, size))
                    Using sf As New StringFormat With {.LineAlignment = StringAlignment.Center,
                        .Alignment = If(s = 0, StringAlignment.Near, If(s = 1, StringAlignment.Center, StringAlignment.Far))}
                        g.DrawString(texts(s).Trim(), f, Brushes.Black, band, sf)
                    End Using
                End Using
            Next
        End Sub
    End Class

End Namespace

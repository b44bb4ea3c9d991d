' Stand-in for ComponentOne C1.C1Preview (C1.Win.C1Preview.4.dll): the layout that
' C1PrintDocument.Generate runs. Body objects are stacked top to bottom (or left to right when the
' document's Stacking says so); an object with X or Y set is placed there, measured from the
' paper's top left corner. Tables split between rows onto further pages and repeat their header
' rows; a table wider than the page is split between columns into parts on further pages when it
' asks to be, each part led by its header columns, and is otherwise narrowed to fit the page. Every
' page gets the page layout's watermark, header and footer. The result is a list of drawing steps per page, in points.
Imports System.Drawing

Namespace C1.C1Preview

    Friend Class DocLayout
        Private Shared ReadOnly _g As Graphics = C1PrintDocument.MeasurementGraphics
        Private ReadOnly _doc As C1PrintDocument
        Private ReadOnly _layout As PageLayout
        Private ReadOnly _pages As New List(Of DocPage)
        Private _page As DocPage
        Private _pageW, _pageH, _topMargin, _bottomEdge As Single
        Private _left, _right, _top, _bottom, _headerH, _footerH As Single
        Private _curX, _curY, _lineBottom As Single
        Private _hasContent, _breakPending As Boolean

        Private Class TableGeo
            Public ColW() As Single
            Public RowH() As Single
            Public Covered As HashSet(Of Long)
            Public Function Total() As Single
                Dim s As Single = 0
                For Each h As Single In RowH : s += h : Next
                Return s
            End Function
        End Class

        Private Shared ReadOnly _worldFonts As New Dictionary(Of Font, Font)

        ''' <summary>
        ''' The font sized in world units (one unit is one point), so that text scales with the
        ''' transform that the preview, the printer and the page pictures set, as lines and images do.
        ''' </summary>
        Private Shared Function WorldFont(f As Font) As Font
            SyncLock _worldFonts
                Dim wf As Font = Nothing
                If Not _worldFonts.TryGetValue(f, wf) Then
                    wf = New Font(f.FontFamily, f.SizeInPoints, f.Style, GraphicsUnit.World)
                    _worldFonts(f) = wf
                End If
                Return wf
            End SyncLock
        End Function

        Friend Sub New(doc As C1PrintDocument)
            _doc = doc
            _layout = doc.PageLayout
        End Sub

        Private ReadOnly Property BodyWidth As Single
            Get
                Return _right - _left
            End Get
        End Property

        Friend Function Run() As List(Of DocPage)
            Dim ps As C1PageSettings = _layout.PageSettings
            _pageW = CSng(ps.Width.ToPoints())
            _pageH = CSng(ps.Height.ToPoints())
            _left = CSng(ps.LeftMargin.ToPoints(_pageW))
            _right = _pageW - CSng(ps.RightMargin.ToPoints(_pageW))
            _topMargin = CSng(ps.TopMargin.ToPoints(_pageH))
            _bottomEdge = _pageH - CSng(ps.BottomMargin.ToPoints(_pageH))
            If _layout.PageHeader IsNot Nothing Then _headerH = HeightOf(_layout.PageHeader, WidthOf(_layout.PageHeader, BodyWidth))
            If _layout.PageFooter IsNot Nothing Then _footerH = HeightOf(_layout.PageFooter, WidthOf(_layout.PageFooter, BodyWidth))
            _top = _topMargin + _headerH
            _bottom = Math.Max(_bottomEdge - _footerH, _top + 36)
            NewPage()
            For Each o As RenderObject In _doc.Body.Children
                Place(o)
            Next
            Return _pages
        End Function

        Private Sub NewPage()
            _page = New DocPage With {.WidthPt = _pageW, .HeightPt = _pageH}
            _pages.Add(_page)
            Dim wm As RenderObject = _layout.Watermark
            If wm IsNot Nothing Then
                Dim x As Single = If(wm.X.IsAuto, _left, CSng(wm.X.ToPoints(_pageW)))
                Dim y As Single = If(wm.Y.IsAuto, _topMargin, CSng(wm.Y.ToPoints(_pageH)))
                Dim w As Single = WidthOf(wm, _pageW - x)
                DrawObject(wm, x, y, w, HeightOf(wm, w))
            End If
            If _layout.PageHeader IsNot Nothing Then DrawObject(_layout.PageHeader, _left, _topMargin, WidthOf(_layout.PageHeader, BodyWidth), _headerH)
            If _layout.PageFooter IsNot Nothing Then DrawObject(_layout.PageFooter, _left, _bottomEdge - _footerH, WidthOf(_layout.PageFooter, BodyWidth), _footerH)
            _curX = _left
            _curY = _top
            _lineBottom = _top
            _hasContent = False
            _breakPending = False
        End Sub

        ' ---- placing body objects ----

        Private Sub Place(o As RenderObject)
            If _breakPending OrElse (o.BreakBefore = BreakEnum.Page AndAlso _hasContent) Then NewPage()
            Dim leftToRight As Boolean = _doc.Stacking <> StackingRulesEnum.BlockTopToBottom
            Dim x As Single = If(Not o.X.IsAuto, CSng(o.X.ToPoints(_pageW)), If(leftToRight, _curX, _left))
            Dim w As Single = WidthOf(o, _right - x)
            If o.X.IsAuto Then
                If leftToRight Then
                    If _curX > _left AndAlso _curX + w > _right + 0.5F Then
                        _curX = _left
                        _curY = _lineBottom
                        x = _left
                        w = WidthOf(o, _right - x)
                    End If
                ElseIf o.Style.FlowAlign = FlowAlignEnum.Center Then
                    x = _left + (BodyWidth - w) / 2
                ElseIf o.Style.FlowAlign = FlowAlignEnum.Far Then
                    x = _right - w
                End If
            End If
            Dim y As Single = If(o.Y.IsAuto, _curY, Math.Max(CSng(o.Y.ToPoints(_pageH)), _top))
            Dim startPages As Integer = _pages.Count
            Dim endY As Single
            If TypeOf o Is RenderTable Then
                endY = PlaceTable(DirectCast(o, RenderTable), x, y, w)
            Else
                Dim h As Single = HeightOf(o, w)
                If y + h > _bottom AndAlso y > _top + 0.5F Then
                    NewPage()
                    y = _top
                End If
                DrawObject(o, x, y, w, h)
                endY = y + h
            End If
            _hasContent = True
            If _pages.Count <> startPages Then
                _curX = If(leftToRight, x + w, _left)
                _curY = If(leftToRight, _top, endY)
                _lineBottom = endY
            ElseIf leftToRight Then
                _curX = x + w
                _lineBottom = Math.Max(_lineBottom, endY)
            Else
                _curY = Math.Max(_curY, endY)
            End If
            If o.BreakAfter = BreakEnum.Page Then _breakPending = True
        End Sub

        Private Function PlaceTable(t As RenderTable, x As Single, y As Single, w As Single) As Single
            Dim geo As TableGeo = Geometry(t, Nominal(t, w))
            Dim total As Single = geo.Total()
            Dim bodyH As Single = _bottom - _top
            If y + total > _bottom AndAlso y > _top + 0.5F Then
                If t.SplitVertBehavior = SplitBehaviorEnum.Never OrElse (t.SplitVertBehavior = SplitBehaviorEnum.SplitIfLarge AndAlso total <= bodyH) Then
                    NewPage()
                    y = _top
                End If
            End If
            Dim hdr As Integer = Math.Min(t.HeaderRowCount, t.RowCount)
            Dim startPages As Integer = _pages.Count
            Dim cy As Single
            Dim parts As List(Of TableGeo) = ColumnParts(t, geo, x)
            For Each part As TableGeo In parts
                ' Each part after the first starts on a page of its own.
                If part IsNot parts(0) Then
                    NewPage()
                    y = _top
                End If
                Dim rows As New List(Of Integer)
                Dim hdrInSeg As Integer = 0
                Dim segTop As Single = y
                cy = y
                For r As Integer = 0 To t.RowCount - 1
                    If cy + part.RowH(r) > _bottom Then
                        If rows.Count > hdrInSeg Then
                            DrawTableRows(t, part, rows, x, segTop)
                            NewPage()
                            rows = New List(Of Integer)
                            segTop = _top
                            cy = _top
                            hdrInSeg = 0
                            If r >= hdr Then
                                For h As Integer = 0 To hdr - 1
                                    rows.Add(h)
                                    cy += part.RowH(h)
                                Next
                                hdrInSeg = hdr
                            End If
                        ElseIf rows.Count = 0 AndAlso cy > _top + 0.5F Then
                            NewPage()
                            segTop = _top
                            cy = _top
                        End If
                    End If
                    rows.Add(r)
                    cy += part.RowH(r)
                Next
                DrawTableRows(t, part, rows, x, segTop)
            Next
            If _pages.Count = startPages AndAlso Not t.Height.IsAuto Then cy = Math.Max(cy, y + CSng(t.Height.ToPoints(bodyH)))
            Return cy
        End Function

        ''' <summary>
        ''' A table that asks to split across pages, and is wider than the room from
        ''' <paramref name="x"/> to the body's right edge, is laid out in parts: each holds its header
        ''' columns and the next columns that fit (at least one), the others standing at width 0.
        ''' Any other table is one part.
        ''' </summary>
        Private Function ColumnParts(t As RenderTable, geo As TableGeo, x As Single) As List(Of TableGeo)
            Dim room As Single = _right - x + 0.5F
            Dim hdr As Integer = Math.Min(t.HeaderColCount, t.ColCount)
            If Not SplitsHorz(t) OrElse geo.ColW.Sum() <= room OrElse hdr = t.ColCount Then Return New List(Of TableGeo) From {geo}
            Dim hdrW As Single = geo.ColW.Take(hdr).Sum()
            Dim parts As New List(Of TableGeo)
            Dim part As TableGeo = Nothing
            Dim used As Single
            For c As Integer = hdr To t.ColCount - 1
                If part Is Nothing OrElse (used + geo.ColW(c) > room AndAlso used > hdrW) Then
                    part = New TableGeo With {.ColW = New Single(t.ColCount - 1) {}, .RowH = geo.RowH, .Covered = geo.Covered}
                    Array.Copy(geo.ColW, part.ColW, hdr)
                    parts.Add(part)
                    used = hdrW
                End If
                part.ColW(c) = geo.ColW(c)
                used += geo.ColW(c)
            Next
            Return parts
        End Function

        Private Shared Function SplitsHorz(t As RenderTable) As Boolean
            Return t.SplitHorzBehavior = SplitBehaviorEnum.SplitIfNeeded OrElse t.SplitHorzBehavior = SplitBehaviorEnum.Always
        End Function

        ' ---- sizes ----

        ''' <summary>The width a table is given: its container's, its own, or (below 0) its natural width.</summary>
        Private Function Nominal(t As RenderTable, avail As Single) As Single
            If t.Width Is RenderObject.ParentWidth Then Return Math.Max(avail, 0)
            Return If(t.Width.IsAuto, -1, CSng(t.Width.ToPoints(BodyWidth)))
        End Function

        ''' <summary>The width an object takes; a table takes the sum of its columns.</summary>
        Private Function WidthOf(o As RenderObject, avail As Single) As Single
            If TypeOf o Is RenderTable Then
                Dim geo As TableGeo = Geometry(DirectCast(o, RenderTable), Nominal(DirectCast(o, RenderTable), avail))
                Dim s As Single = 0
                For Each cw As Single In geo.ColW : s += cw : Next
                Return s
            End If
            If o.Width Is RenderObject.ParentWidth Then Return Math.Max(avail, 0)
            If Not o.Width.IsAuto Then Return CSng(o.Width.ToPoints(BodyWidth))
            If TypeOf o Is RenderText Then
                Dim pad As RectangleF = Padding({o.Style}, 0)
                Return Math.Min(MeasureText(DirectCast(o, RenderText).Text, o.Style.Font, -1, False).Width + pad.Left + pad.Right, Math.Max(avail, 0))
            ElseIf TypeOf o Is RenderImage Then
                Dim img As Image = DirectCast(o, RenderImage).Image
                If img Is Nothing Then Return 0
                Dim nat As SizeF = NaturalSize(img)
                If Not o.Height.IsAuto Then Return nat.Width * CSng(o.Height.ToPoints(_bottom - _top)) / nat.Height
                Return nat.Width
            End If
            ' Any object that is not a table, text or image and has no set size takes no width
            ' here (HeightOf also gives it no height, and DrawInBox draws nothing for it), whereas
            ' C1 lays out its other render objects, such as RenderArea, by their content.
            Return 0
        End Function

        Private Function HeightOf(o As RenderObject, w As Single) As Single
            Dim given As Single = If(o.Height.IsAuto, 0, CSng(o.Height.ToPoints(_bottom - _top)))
            If TypeOf o Is RenderTable Then Return Math.Max(Geometry(DirectCast(o, RenderTable), Nominal(DirectCast(o, RenderTable), w)).Total(), given)
            If Not o.Height.IsAuto Then Return given
            If TypeOf o Is RenderText Then
                Dim pad As RectangleF = Padding({o.Style}, 0)
                Dim wrap As Boolean = If(o.Style.WordWrap, True)
                Return MeasureText(DirectCast(o, RenderText).Text, o.Style.Font, w - pad.Left - pad.Right, wrap).Height + pad.Top + pad.Bottom
            ElseIf TypeOf o Is RenderImage Then
                Dim img As Image = DirectCast(o, RenderImage).Image
                If img Is Nothing Then Return 0
                Dim nat As SizeF = NaturalSize(img)
                Return If(nat.Width > 0, nat.Height * w / nat.Width, 0)
            End If
            Return 0
        End Function

        Private Shared Function NaturalSize(img As Image) As SizeF
            Dim rx As Single = If(img.HorizontalResolution > 0, img.HorizontalResolution, 96)
            Dim ry As Single = If(img.VerticalResolution > 0, img.VerticalResolution, 96)
            Return New SizeF(img.Width * 72 / rx, img.Height * 72 / ry)
        End Function

        Private Shared Function MeasureText(text As String, font As Font, width As Single, wrap As Boolean) As SizeF
            Using sf As New StringFormat()
                If Not wrap OrElse width <= 0 Then sf.FormatFlags = StringFormatFlags.NoWrap
                SyncLock _g
                    If String.IsNullOrEmpty(text) Then Return New SizeF(0, WorldFont(font).GetHeight(_g))
                    Return _g.MeasureString(text, WorldFont(font), New SizeF(If(wrap AndAlso width > 0, width, 100000.0F), 100000.0F), sf)
                End SyncLock
            End Using
        End Function

        ' ---- tables ----

        ''' <summary>The styles a cell's look is taken from, the nearest first.</summary>
        Private Shared Function CellStyles(t As RenderTable, r As Integer, c As Integer) As List(Of Style)
            Dim list As New List(Of Style)
            Dim cell As TableCell = t.Cells.Find(r, c)
            If cell IsNot Nothing Then list.Add(cell.Style) : list.Add(cell.CellStyle)
            Dim row As TableRow = t.Rows.Find(r)
            If row IsNot Nothing Then list.Add(row.Style) : list.Add(row.CellStyle)
            Dim col As TableCol = t.Cols.Find(c)
            If col IsNot Nothing Then list.Add(col.Style) : list.Add(col.CellStyle)
            list.Add(t.CellStyle)
            list.Add(t.Style)
            Return list
        End Function

        Private Shared Function FontOf(styles As IEnumerable(Of Style)) As Font
            For Each s As Style In styles
                If s.FontSet IsNot Nothing Then Return s.FontSet
            Next
            Return Style.DefaultFont
        End Function

        ''' <summary>Padding in points as (left, top, right, bottom); the table's own Style is not a cell padding.</summary>
        Private Shared Function Padding(styles As IList(Of Style), skipLast As Integer) As RectangleF
            Dim v(3) As Single
            For side As Integer = 0 To 3
                For i As Integer = 0 To styles.Count - 1 - skipLast
                    Dim sp As Spacing = styles(i).Padding
                    Dim u As Unit = If(side = 0, sp.Left, If(side = 1, sp.Top, If(side = 2, sp.Right, sp.Bottom)))
                    If u IsNot Nothing Then v(side) = CSng(u.ToPoints()) : Exit For
                Next
            Next
            Return RectangleF.FromLTRB(v(0), v(1), v(2), v(3))
        End Function

        Private Shared Function CellTextFormat(styles As IEnumerable(Of Style), ByRef wrap As Boolean) As StringFormat
            Dim ah As AlignHorzEnum? = Nothing, av As AlignVertEnum? = Nothing, ww As Boolean? = Nothing
            For Each s As Style In styles
                If ah Is Nothing Then ah = s.TextAlignHorz
                If av Is Nothing Then av = s.TextAlignVert
                If ww Is Nothing Then ww = s.WordWrap
            Next
            wrap = If(ww, True)
            Return MakeFormat(If(ah, AlignHorzEnum.Left), If(av, AlignVertEnum.Top), wrap)
        End Function

        Private Shared Function MakeFormat(ah As AlignHorzEnum, av As AlignVertEnum, wrap As Boolean) As StringFormat
            Dim sf As New StringFormat(StringFormatFlags.NoClip)
            If Not wrap Then sf.FormatFlags = sf.FormatFlags Or StringFormatFlags.NoWrap
            sf.Alignment = If(ah = AlignHorzEnum.Center, StringAlignment.Center, If(ah = AlignHorzEnum.Right, StringAlignment.Far, StringAlignment.Near))
            ' Only Center moves text down in its box here, so a bottom vertical alignment is drawn
            ' at the top, unlike C1, which places such text against the bottom of its box.
            sf.LineAlignment = If(av = AlignVertEnum.Center, StringAlignment.Center, StringAlignment.Near)
            Return sf
        End Function

        Private Shared Function Key(r As Integer, c As Integer) As Long
            Return CLng(r) << 32 Or CLng(c)
        End Function

        ''' <summary>Column widths and row heights for a table <paramref name="width"/> wide (below 0: its natural width).</summary>
        Private ReadOnly _geoCache As New Dictionary(Of RenderTable, KeyValuePair(Of Single, TableGeo))

        Private Function Geometry(t As RenderTable, width As Single) As TableGeo
            Dim known As KeyValuePair(Of Single, TableGeo)
            If _geoCache.TryGetValue(t, known) AndAlso known.Key = width Then Return known.Value
            Dim geo As TableGeo = NewGeometry(t, width)
            _geoCache(t) = New KeyValuePair(Of Single, TableGeo)(width, geo)
            Return geo
        End Function

        Private Function NewGeometry(t As RenderTable, width As Single) As TableGeo
            Dim nR As Integer = t.RowCount, nC As Integer = t.ColCount
            Dim geo As New TableGeo With {.ColW = New Single(nC - 1) {}, .RowH = New Single(nR - 1) {}, .Covered = New HashSet(Of Long)}
            For Each cell As TableCell In t.Cells.All
                For r As Integer = cell.Row To cell.Row + cell.SpanRows - 1
                    For c As Integer = cell.Col To cell.Col + cell.SpanCols - 1
                        If r <> cell.Row OrElse c <> cell.Col Then geo.Covered.Add(Key(r, c))
                    Next
                Next
            Next
            Dim fixedSum As Single = 0
            Dim autoCols As New List(Of Integer)
            For c As Integer = 0 To nC - 1
                Dim col As TableCol = t.Cols.Find(c)
                If col IsNot Nothing AndAlso Not col.Visible Then
                    geo.ColW(c) = 0
                ElseIf col IsNot Nothing AndAlso Not col.Width.IsAuto Then
                    geo.ColW(c) = CSng(col.Width.ToPoints(Math.Max(width, 0)))
                    fixedSum += geo.ColW(c)
                Else
                    autoCols.Add(c)
                End If
            Next
            If autoCols.Count > 0 Then
                Dim share As Single = (width - fixedSum) / autoCols.Count
                For Each c As Integer In autoCols
                    geo.ColW(c) = If(width >= 0 AndAlso share > 0, share, NaturalColWidth(t, geo, c))
                Next
            End If
            ' A table wider than the page that does not ask to split is fitted from where it starts to the body's right edge: its columns narrowed in proportion.
            Dim fit As Single = If(SplitsHorz(t), 1, (_right - If(t.X.IsAuto, _left, CSng(t.X.ToPoints(_pageW)))) / Math.Max(geo.ColW.Sum(), 1))
            If fit < 1 Then
                For c As Integer = 0 To nC - 1 : geo.ColW(c) *= fit : Next
            End If
            For r As Integer = 0 To nR - 1
                Dim row As TableRow = t.Rows.Find(r)
                If row IsNot Nothing AndAlso Not row.Height.IsAuto Then
                    geo.RowH(r) = CSng(row.Height.ToPoints(_bottom - _top))
                    ' A narrowed table's row grows to hold the text that wraps in its narrowed cells.
                    If fit < 1 Then geo.RowH(r) = Math.Max(geo.RowH(r), MeasuredRowHeight(t, geo, r))
                Else
                    geo.RowH(r) = MeasuredRowHeight(t, geo, r)
                End If
            Next
            Return geo
        End Function

        Private Function NaturalColWidth(t As RenderTable, geo As TableGeo, c As Integer) As Single
            Dim best As Single = 6
            For r As Integer = 0 To t.RowCount - 1
                Dim cell As TableCell = t.Cells.Find(r, c)
                If cell Is Nothing OrElse cell.SpanCols > 1 Then Continue For
                Dim styles As List(Of Style) = CellStyles(t, r, c)
                Dim pad As RectangleF = Padding(styles, 1)
                Dim f As Font = FontOf(styles)
                Dim w As Single = MeasureText(cell.Text, f, -1, False).Width
                If cell.RenderObject IsNot Nothing Then w = Math.Max(w, WidthOf(cell.RenderObject, 0))
                ' Half an em to spare: text drawn at the preview's, the pictures' or the printer's resolution runs up to that much wider than measured.
                best = Math.Max(best, w + pad.Left + pad.Right + f.SizeInPoints / 2)
            Next
            Return best
        End Function

        Private Function MeasuredRowHeight(t As RenderTable, geo As TableGeo, r As Integer) As Single
            Dim best As Single = 0
            For c As Integer = 0 To t.ColCount - 1
                If geo.Covered.Contains(Key(r, c)) OrElse geo.ColW(c) <= 0 Then Continue For
                Dim cell As TableCell = t.Cells.Find(r, c)
                Dim styles As List(Of Style) = CellStyles(t, r, c)
                Dim pad As RectangleF = Padding(styles, 1)
                If cell IsNot Nothing AndAlso cell.SpanRows > 1 Then Continue For
                Dim cw As Single = 0
                For k As Integer = c To c + If(cell Is Nothing, 1, cell.SpanCols) - 1
                    If k < geo.ColW.Length Then cw += geo.ColW(k)
                Next
                Dim wrap As Boolean
                CellTextFormat(styles, wrap).Dispose()
                Dim h As Single = MeasureText(If(cell Is Nothing, "", cell.Text), FontOf(styles), cw - pad.Left - pad.Right, wrap).Height
                If cell IsNot Nothing AndAlso cell.RenderObject IsNot Nothing Then h = Math.Max(h, HeightOf(cell.RenderObject, cw - pad.Left - pad.Right))
                best = Math.Max(best, h + pad.Top + pad.Bottom)
            Next
            Return best
        End Function

        ''' <summary>The line on one side (0 left, 1 top, 2 right, 3 bottom) of the cell block r1..r2, c1..c2.</summary>
        Private Shared Function SideLine(t As RenderTable, r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer, side As Integer, firstRow As Integer) As LineDef
            Dim pick = Function(l As LineDefs) As LineDef
                           Dim s As LineDef = If(side = 0, l.Left, If(side = 1, l.Top, If(side = 2, l.Right, l.Bottom)))
                           Return If(s, l.All)
                       End Function
            Dim cell As TableCell = t.Cells.Find(r1, c1)
            Dim vectors As New List(Of TableVector)
            vectors.Add(t.Rows.Find(If(side = 3, r2, r1)))
            vectors.Add(t.Cols.Find(If(side = 2, c2, c1)))
            Dim found As LineDef = Nothing
            If cell IsNot Nothing Then found = If(If(pick(cell.Style.Borders), pick(cell.Style.GridLines)), If(pick(cell.CellStyle.Borders), pick(cell.CellStyle.GridLines)))
            For Each v As TableVector In vectors
                If found Is Nothing AndAlso v IsNot Nothing Then found = If(If(pick(v.Style.Borders), pick(v.Style.GridLines)), If(pick(v.CellStyle.Borders), pick(v.CellStyle.GridLines)))
            Next
            If found Is Nothing Then found = t.Style.GridLines.All
            Dim outer As Boolean = (side = 0 AndAlso c1 = 0) OrElse (side = 1 AndAlso r1 = firstRow) OrElse (side = 2 AndAlso c2 >= t.ColCount - 1) OrElse (side = 3 AndAlso r2 >= t.RowCount - 1)
            If found Is Nothing AndAlso outer Then found = If(pick(t.Style.Borders), If(side = 0, t.Style.GridLines.Left, If(side = 1, t.Style.GridLines.Top, If(side = 2, t.Style.GridLines.Right, t.Style.GridLines.Bottom))))
            Return found
        End Function

        ''' <summary>The cell of row <paramref name="r"/> that spans over column <paramref name="c"/> from a column before it, or Nothing.</summary>
        Private Shared Function SpanOver(t As RenderTable, r As Integer, c As Integer) As TableCell
            For Each o As TableCell In t.Cells.All
                If o.Row = r AndAlso o.Col < c AndAlso o.Col + o.SpanCols > c Then Return o
            Next
            Return Nothing
        End Function

        ''' <summary>Draws the given rows of a table (in order) from the top <paramref name="y"/>.</summary>
        Private Sub DrawTableRows(t As RenderTable, geo As TableGeo, rows As List(Of Integer), x As Single, y As Single)
            If rows.Count = 0 Then Return
            Dim rowY As New Dictionary(Of Integer, Single)
            Dim cy As Single = y
            For Each r As Integer In rows
                rowY(r) = cy
                cy += geo.RowH(r)
            Next
            Dim colX(t.ColCount) As Single
            For c As Integer = 0 To t.ColCount - 1
                colX(c + 1) = colX(c) + geo.ColW(c)
            Next
            Dim boxes As New List(Of Tuple(Of Integer, Integer, Integer, Integer, RectangleF))
            For Each r As Integer In rows
                For c As Integer = 0 To t.ColCount - 1
                    If geo.ColW(c) <= 0 Then Continue For
                    Dim cell As TableCell = t.Cells.Find(r, c)
                    If geo.Covered.Contains(Key(r, c)) Then
                        ' A cell spanning from columns that another part holds is drawn from its first column in this one.
                        cell = SpanOver(t, r, c)
                        If cell Is Nothing OrElse geo.ColW.Skip(cell.Col).Take(c - cell.Col).Sum() > 0 Then Continue For
                    End If
                    Dim r2 As Integer = r + If(cell Is Nothing, 1, cell.SpanRows) - 1
                    Dim c2 As Integer = Math.Min(If(cell Is Nothing, c, cell.Col + cell.SpanCols - 1), t.ColCount - 1)
                    Dim h As Single = 0
                    For k As Integer = r To r2
                        If rowY.ContainsKey(k) Then h += geo.RowH(k)
                    Next
                    boxes.Add(Tuple.Create(r, If(cell Is Nothing, c, cell.Col), r2, c2, New RectangleF(x + colX(c), rowY(r), colX(c2 + 1) - colX(c), h)))
                Next
            Next
            For Each b In boxes
                Dim back As Color? = Nothing
                For Each s As Style In CellStyles(t, b.Item1, b.Item2)
                    If back Is Nothing Then back = s.BackColor
                Next
                If back IsNot Nothing Then AddFill(_page, back.Value, b.Item5)
            Next
            For Each b In boxes
                Dim cell As TableCell = t.Cells.Find(b.Item1, b.Item2)
                If cell Is Nothing Then Continue For
                Dim styles As List(Of Style) = CellStyles(t, b.Item1, b.Item2)
                Dim pad As RectangleF = Padding(styles, 1)
                Dim inner As RectangleF = RectangleF.FromLTRB(b.Item5.Left + pad.Left, b.Item5.Top + pad.Top, b.Item5.Right - pad.Right, b.Item5.Bottom - pad.Bottom)
                If cell.RenderObject IsNot Nothing Then DrawInBox(cell.RenderObject, inner, cell.Style.ImageAlign)
                If cell.Text <> "" Then
                    Dim wrap As Boolean
                    Dim fore As Color? = Nothing
                    For Each s As Style In styles
                        If fore Is Nothing Then fore = s.TextColor
                    Next
                    AddText(_page, cell.Text, FontOf(styles), If(fore, Color.Black), inner, CellTextFormat(styles, wrap))
                End If
            Next
            Dim firstRow As Integer = rows(0)
            For Each b In boxes
                Dim r As RectangleF = b.Item5
                Dim sides As PointF()() = {New PointF() {New PointF(r.Left, r.Top), New PointF(r.Left, r.Bottom)},
                                           New PointF() {New PointF(r.Left, r.Top), New PointF(r.Right, r.Top)},
                                           New PointF() {New PointF(r.Right, r.Top), New PointF(r.Right, r.Bottom)},
                                           New PointF() {New PointF(r.Left, r.Bottom), New PointF(r.Right, r.Bottom)}}
                For side As Integer = 0 To 3
                    Dim ld As LineDef = SideLine(t, b.Item1, b.Item2, b.Item3, b.Item4, side, firstRow)
                    If ld IsNot Nothing Then AddLine(_page, ld, sides(side)(0), sides(side)(1))
                Next
            Next
        End Sub

        ' ---- drawing ----

        Private Sub DrawObject(o As RenderObject, x As Single, y As Single, w As Single, h As Single)
            Dim box As New RectangleF(x, y, w, h)
            If o.Style.BackColor IsNot Nothing Then AddFill(_page, o.Style.BackColor.Value, box)
            If TypeOf o Is RenderTable Then
                Dim t As RenderTable = DirectCast(o, RenderTable)
                Dim all As New List(Of Integer)
                For r As Integer = 0 To t.RowCount - 1 : all.Add(r) : Next
                DrawTableRows(t, Geometry(t, Nominal(t, w)), all, x, y)
            Else
                DrawInBox(o, box, o.Style.ImageAlign)
            End If
        End Sub

        ''' <summary>Draws text or an image inside a box (a table cell's inner box, or the object's own).</summary>
        Private Sub DrawInBox(o As RenderObject, box As RectangleF, align As ImageAlign)
            If TypeOf o Is RenderText Then
                Dim pad As RectangleF = Padding({o.Style}, 0)
                Dim inner As RectangleF = RectangleF.FromLTRB(box.Left + pad.Left, box.Top + pad.Top, box.Right - pad.Right, box.Bottom - pad.Bottom)
                AddText(_page, DirectCast(o, RenderText).Text, o.Style.Font, If(o.Style.TextColor, Color.Black), inner,
                        MakeFormat(If(o.Style.TextAlignHorz, AlignHorzEnum.Left), If(o.Style.TextAlignVert, AlignVertEnum.Top), If(o.Style.WordWrap, True)))
            ElseIf TypeOf o Is RenderImage AndAlso DirectCast(o, RenderImage).Image IsNot Nothing Then
                Dim img As Image = DirectCast(o, RenderImage).Image
                Dim nat As SizeF = NaturalSize(img)
                Dim w As Single = nat.Width, h As Single = nat.Height
                ' Any stretch keeps the image's aspect ratio here, scaling both sides by the same
                ' factor until one side fits the box, whereas C1 stretches each direction on its
                ' own when the ImageAlign's KeepAspectRatio is off.
                If align.StretchHorz OrElse align.StretchVert OrElse w > box.Width OrElse h > box.Height OrElse o.Width IsNot Unit.Auto OrElse Not o.Height.IsAuto Then
                    Dim k As Single = Math.Min(box.Width / w, box.Height / h)
                    w *= k
                    h *= k
                End If
                ' Every horizontal alignment other than Left centres the image here, and every
                ' vertical one other than Top centres it too, so Right and Bottom draw centred,
                ' unlike C1, which puts such an image against the right or bottom edge of its box.
                Dim ix As Single = If(align.AlignHorz = ImageAlignHorzEnum.Left, box.Left, box.Left + (box.Width - w) / 2)
                Dim iy As Single = If(align.AlignVert = ImageAlignVertEnum.Top, box.Top, box.Top + (box.Height - h) / 2)
                AddImage(_page, img, New RectangleF(ix, iy, w, h))
            ElseIf TypeOf o Is RenderTable Then
                DrawObject(o, box.X, box.Y, box.Width, box.Height)
            End If
        End Sub

        Private Shared Sub AddText(page As DocPage, text As String, f As Font, color As Color, box As RectangleF, sf As StringFormat)
            If box.Width <= 0 OrElse box.Height <= 0 Then Return
            Dim font As Font = WorldFont(f)
            page.Ops.Add(Sub(g)
                             Using b As New SolidBrush(color)
                                 g.DrawString(text, font, b, box, sf)
                             End Using
                         End Sub)
        End Sub

        Private Shared Sub AddFill(page As DocPage, color As Color, box As RectangleF)
            If box.Width <= 0 OrElse box.Height <= 0 Then Return
            page.Ops.Add(Sub(g)
                             Using b As New SolidBrush(color)
                                 g.FillRectangle(b, box)
                             End Using
                         End Sub)
        End Sub

        Private Shared Sub AddLine(page As DocPage, ld As LineDef, a As PointF, b As PointF)
            Dim w As Single = CSng(ld.Width.ToPoints())
            If w <= 0 Then Return
            page.Ops.Add(Sub(g)
                             Using p As New Pen(ld.Color, w)
                                 g.DrawLine(p, a, b)
                             End Using
                         End Sub)
        End Sub

        Private Shared Sub AddImage(page As DocPage, img As Image, box As RectangleF)
            If box.Width <= 0 OrElse box.Height <= 0 Then Return
            page.Ops.Add(Sub(g) g.DrawImage(img, box))
        End Sub
    End Class

End Namespace

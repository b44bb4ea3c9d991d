' Stands in for FarPoint Spread (FarPoint.Win.Spread.SheetView): one sheet of a spread, with its cell store, rows,
' columns, headers, spans, selection, sorting and printing settings.
Imports System.Drawing
Imports System.Windows.Forms
Imports FarPoint.Win.Spread.CellType

Namespace FarPoint.Win.Spread

    ''' <summary>The parts of a sheet that hold cells.</summary>
    Friend Enum SheetArea
        Data = 0
        ColumnHeader = 1
        RowHeader = 2
        Corner = 3
        ColumnFooter = 4
        FilterBar = 5
    End Enum

    ''' <summary>One stored cell.</summary>
    Friend Class CellData
        Public Value As Object
        Public Note As String
        Public Tag As Object
        Public ReadOnly Style As New StyleInfo
        Public ColumnSpan As Integer = 1, RowSpan As Integer = 1
    End Class

    ''' <summary>One row or column: its size, visibility, tag, styles and (for rows) the cells in it.</summary>
    Friend Class LineData
        Public Size As Single = -1
        Public Visible As Boolean = True
        Public Tag As Object
        Public Resizable As Boolean = True
        Public AllowAutoSort As Boolean
        Public ShowSortIndicator As Boolean = True
        Public SortAscending As Boolean?
        Public VisualStyles As FarPoint.Win.VisualStyles
        Public ReadOnly Style As New StyleInfo
        Public ReadOnly HeaderStyle As New StyleInfo
        ''' <summary>Rows: data cells by column. Columns: column header cells by header row. Header lines: unused.</summary>
        Public Cells As Dictionary(Of Integer, CellData)
        ''' <summary>Rows: row header cells by header column.</summary>
        Public HeaderCells As Dictionary(Of Integer, CellData)
    End Class

    Public Class SheetView
        Implements System.ComponentModel.ISupportInitialize

        Friend RowList As New List(Of LineData), ColList As New List(Of LineData)
        Friend HdrRows As New List(Of LineData), HdrCols As New List(Of LineData)
        Friend CornerCells As New Dictionary(Of Integer, CellData)
        Friend RowDefault, ColDefault, HdrRowDefault, HdrColDefault, FooterRowDefault, FooterColDefault As LineData
        Friend Selections As New List(Of Rectangle)
        Friend Owner As FpSpread
        Private mRowHeaderAutoText, mColumnHeaderAutoText As HeaderAutoText
        Private mActiveSkin As SheetSkin
        Private mActiveRow, mActiveCol As Integer
        ''' <summary>The first scrolled row and column shown by the spread.</summary>
        Friend TopRow, LeftColumn As Integer

        Public Sub New()
            Reset()
        End Sub

        ''' <summary>Puts the sheet back to an empty sheet of 500 rows and 26 columns with default styles.</summary>
        Public Sub Reset()
            RowList.Clear() : ColList.Clear() : HdrRows.Clear() : HdrCols.Clear() : CornerCells.Clear() : Selections.Clear()
            RowDefault = New LineData With {.Size = 20} : ColDefault = New LineData With {.Size = 60}
            HdrRowDefault = New LineData With {.Size = 20} : HdrColDefault = New LineData With {.Size = 35}
            FooterRowDefault = New LineData : FooterColDefault = New LineData
            DefaultStyle = New StyleInfo : SheetCornerStyle = New StyleInfo
            ColumnFooterSheetCornerStyle = New StyleInfo : FilterBarHeaderStyle = New StyleInfo
            ColumnHeader = New SheetHeader(Me, SheetArea.ColumnHeader) : RowHeader = New SheetHeader(Me, SheetArea.RowHeader)
            SheetCorner = New SheetHeader(Me, SheetArea.Corner) : ColumnFooter = New SheetHeader(Me, SheetArea.ColumnFooter)
            FilterBar = New SheetHeader(Me, SheetArea.FilterBar)
            AlternatingRows = New AlternatingRows(Me)
            mColumnHeaderAutoText = HeaderAutoText.Letters : mRowHeaderAutoText = HeaderAutoText.Numbers
            ColumnHeaderVisible = True : RowHeaderVisible = True
            Protect = True : Visible = True
            SelectionPolicy = Model.SelectionPolicy.Range
            HorizontalGridLine = New GridLine(GridLineType.Flat) : VerticalGridLine = New GridLine(GridLineType.Flat)
            GrayAreaBackColor = Color.Empty : LockForeColor = Color.Empty
            FrozenColumnCount = 0 : FrozenRowCount = 0 : FrozenTrailingRowCount = 0
            mActiveRow = 0 : mActiveCol = 0 : TopRow = 0 : LeftColumn = 0
            SetCount(HdrRows, 1) : SetCount(HdrCols, 1)
            RowCount = 500 : ColumnCount = 26
            Invalidate()
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

#Region "Counts, rows and columns"
        Friend Shared Sub SetCount(list As List(Of LineData), n As Integer)
            If n < 0 Then n = 0
            If list.Count > n Then list.RemoveRange(n, list.Count - n)
            While list.Count < n : list.Add(New LineData) : End While
        End Sub

        Public Property RowCount As Integer
            Get
                Return RowList.Count
            End Get
            Set(value As Integer)
                SetCount(RowList, value) : Invalidate()
            End Set
        End Property

        Public Property ColumnCount As Integer
            Get
                Return ColList.Count
            End Get
            Set(value As Integer)
                If value < ColList.Count Then RemoveColumns(value, ColList.Count - value) Else SetCount(ColList, value)
                Invalidate()
            End Set
        End Property

        Public Sub AddRows(row As Integer, count As Integer)
            For i As Integer = 1 To count : RowList.Insert(row, New LineData) : Next
            If mActiveRow >= row AndAlso mActiveRow < RowList.Count - count Then mActiveRow += count
            Invalidate()
        End Sub

        Public Sub RemoveRows(row As Integer, count As Integer)
            RowList.RemoveRange(row, Math.Min(count, RowList.Count - row))
            If mActiveRow >= RowList.Count Then mActiveRow = Math.Max(0, RowList.Count - 1)
            Invalidate()
        End Sub

        Public Sub AddColumns(column As Integer, count As Integer)
            For i As Integer = 1 To count : ColList.Insert(column, New LineData) : Next
            For Each rd In RowList
                rd.Cells = ShiftKeys(rd.Cells, column, count)
            Next
            Invalidate()
        End Sub

        Public Sub RemoveColumns(column As Integer, count As Integer)
            count = Math.Min(count, ColList.Count - column)
            If count <= 0 Then Return
            ColList.RemoveRange(column, count)
            For Each rd In RowList
                If rd.Cells Is Nothing Then Continue For
                For c As Integer = column To column + count - 1 : rd.Cells.Remove(c) : Next
                rd.Cells = ShiftKeys(rd.Cells, column + count, -count)
            Next
            If mActiveCol >= ColList.Count Then mActiveCol = Math.Max(0, ColList.Count - 1)
            Invalidate()
        End Sub

        Private Shared Function ShiftKeys(d As Dictionary(Of Integer, CellData), from As Integer, by As Integer) As Dictionary(Of Integer, CellData)
            If d Is Nothing Then Return Nothing
            Dim n As New Dictionary(Of Integer, CellData)
            For Each kv In d
                n(If(kv.Key >= from, kv.Key + by, kv.Key)) = kv.Value
            Next
            Return n
        End Function

        ''' <summary>Moves a row, with its cells, header cells and styles, to another position.</summary>
        Public Sub MoveRow(fromRow As Integer, toRow As Integer, moveSpans As Boolean)
            ' The moveSpans argument is ignored here: only the row's own entry moves, carrying its
            ' cells, and spans are left as they are. In FarPoint Spread, moveSpans decides whether
            ' spans move with the row.
            Dim rd As LineData = RowList(fromRow)
            RowList.RemoveAt(fromRow)
            RowList.Insert(toRow, rd)
            Invalidate()
        End Sub

        Friend Sub MoveColumn(fromCol As Integer, toCol As Integer)
            Dim cd As LineData = ColList(fromCol)
            ColList.RemoveAt(fromCol) : ColList.Insert(toCol, cd)
            For Each rd In RowList
                If rd.Cells Is Nothing Then Continue For
                Dim moved As CellData = Nothing
                Dim had As Boolean = rd.Cells.TryGetValue(fromCol, moved)
                rd.Cells.Remove(fromCol)
                Dim n As New Dictionary(Of Integer, CellData)
                For Each kv In rd.Cells
                    Dim k As Integer = kv.Key
                    If k > fromCol Then k -= 1
                    If k >= toCol Then k += 1
                    n(k) = kv.Value
                Next
                If had Then n(toCol) = moved
                rd.Cells = n
            Next
            Invalidate()
        End Sub

        ''' <summary>Rows are flat here: no row has child rows, so there is nothing to expand.</summary>
        Public Sub SetRowExpandable(row As Integer, expandable As Boolean)
        End Sub

        Public ReadOnly Property Rows As Rows
            Get
                Return New Rows(Me, SheetArea.Data)
            End Get
        End Property

        Public ReadOnly Property Columns As Columns
            Get
                Return New Columns(Me, SheetArea.Data)
            End Get
        End Property

        Public ReadOnly Property Cells As Cells
            Get
                Return New Cells(Me, SheetArea.Data)
            End Get
        End Property
#End Region

#Region "Sheet settings"
        Public Property SheetName As String = "Sheet1"
        Public Property Tag As Object
        Public Property Visible As Boolean
        ''' <summary>When True, locked cells can't be edited.</summary>
        Public Property Protect As Boolean
        Public Property ReferenceStyle As Model.ReferenceStyle
        Public Property SelectionPolicy As Model.SelectionPolicy
        Public Property SelectionUnit As Model.SelectionUnit
        Public Property GrayAreaBackColor As Color
        ''' <summary>Text colour of locked cells.</summary>
        Public Property LockForeColor As Color
        Public Property HorizontalGridLine As GridLine
        Public Property VerticalGridLine As GridLine
        Public Property FrozenColumnCount As Integer
        Public Property FrozenRowCount As Integer
        ''' <summary>Rows at the bottom that keep their place when the sheet is sorted.</summary>
        Public Property FrozenTrailingRowCount As Integer
        Public Property PrintInfo As New PrintInfo
        Public Property DefaultStyle As StyleInfo
        Public Property SheetCornerStyle As StyleInfo
        Public Property ColumnFooterSheetCornerStyle As StyleInfo
        Public Property FilterBarHeaderStyle As StyleInfo
        Public Property ColumnHeader As SheetHeader
        Public Property RowHeader As SheetHeader
        Public Property SheetCorner As SheetHeader
        Public Property ColumnFooter As SheetHeader
        Public Property FilterBar As SheetHeader
        Public Property AlternatingRows As AlternatingRows
        Public Property ColumnHeaderVisible As Boolean
        Public Property RowHeaderVisible As Boolean

        ''' <summary>The sheet this one is a child of; sheets here have no child sheets, so this is Nothing.</summary>
        Public ReadOnly Property Parent As SheetView
            Get
                Return Nothing
            End Get
        End Property

        Public Property ColumnHeaderAutoText As HeaderAutoText
            Get
                Return mColumnHeaderAutoText
            End Get
            Set(value As HeaderAutoText)
                mColumnHeaderAutoText = value : Invalidate()
            End Set
        End Property

        Public Property RowHeaderAutoText As HeaderAutoText
            Get
                Return mRowHeaderAutoText
            End Get
            Set(value As HeaderAutoText)
                mRowHeaderAutoText = value : Invalidate()
            End Set
        End Property

        Public Property ActiveSkin As SheetSkin
            Get
                Return mActiveSkin
            End Get
            Set(value As SheetSkin)
                mActiveSkin = value
                If value IsNot Nothing Then value.Apply(Me)
                Invalidate()
            End Set
        End Property

        Friend Sub Invalidate()
            If Owner IsNot Nothing Then Owner.SheetChanged(Me)
        End Sub
#End Region

#Region "Active cell and selection"
        Public Property ActiveRowIndex As Integer
            Get
                Return mActiveRow
            End Get
            Set(value As Integer)
                mActiveRow = value : Invalidate()
            End Set
        End Property

        Public Property ActiveColumnIndex As Integer
            Get
                Return mActiveCol
            End Get
            Set(value As Integer)
                mActiveCol = value : Invalidate()
            End Set
        End Property

        ''' <summary>The active cell, or Nothing when the sheet has no rows or columns.</summary>
        Public ReadOnly Property ActiveCell As Cell
            Get
                If mActiveRow < 0 OrElse mActiveRow >= RowCount OrElse mActiveCol < 0 OrElse mActiveCol >= ColumnCount Then Return Nothing
                Return New Cell(Me, SheetArea.Data, mActiveRow, mActiveCol, mActiveRow, mActiveCol)
            End Get
        End Property

        Public Sub SetActiveCell(row As Integer, column As Integer)
            mActiveRow = row : mActiveCol = column
            If Owner IsNot Nothing AndAlso Owner.ActiveSheet Is Me Then Owner.StopCellEditing()
            Invalidate()
        End Sub

        Public Sub AddSelection(row As Integer, column As Integer, rowCount As Integer, columnCount As Integer)
            If SelectionPolicy = Model.SelectionPolicy.Single Then Selections.Clear()
            Selections.Add(New Rectangle(column, row, columnCount, rowCount))
            Invalidate()
        End Sub

        Public Sub ClearSelection()
            Selections.Clear() : Invalidate()
        End Sub

        Friend Function IsSelected(r As Integer, c As Integer) As Boolean
            For Each s In Selections
                If r >= s.Y AndAlso r < s.Y + s.Height AndAlso c >= s.X AndAlso c < s.X + s.Width Then Return True
            Next
            Return False
        End Function
#End Region

#Region "Cell store"
        ''' <summary>The stored cell of an area, made when create is True.</summary>
        Friend Function GetCellData(area As SheetArea, r As Integer, c As Integer, create As Boolean) As CellData
            Dim d As Dictionary(Of Integer, CellData) = Nothing, key As Integer
            Select Case area
                Case SheetArea.Data
                    If r < 0 OrElse r >= RowList.Count OrElse c < 0 Then Return Nothing
                    d = RowList(r).Cells : key = c
                    If d Is Nothing AndAlso create Then d = New Dictionary(Of Integer, CellData) : RowList(r).Cells = d
                Case SheetArea.ColumnHeader
                    If c < 0 OrElse c >= ColList.Count OrElse r < 0 Then Return Nothing
                    d = ColList(c).Cells : key = r
                    If d Is Nothing AndAlso create Then d = New Dictionary(Of Integer, CellData) : ColList(c).Cells = d
                Case SheetArea.RowHeader
                    If r < 0 OrElse r >= RowList.Count OrElse c < 0 Then Return Nothing
                    d = RowList(r).HeaderCells : key = c
                    If d Is Nothing AndAlso create Then d = New Dictionary(Of Integer, CellData) : RowList(r).HeaderCells = d
                Case SheetArea.Corner
                    d = CornerCells : key = r * 1000 + c
                Case Else
                    Return Nothing
            End Select
            If d Is Nothing Then Return Nothing
            Dim cd As CellData = Nothing
            If Not d.TryGetValue(key, cd) AndAlso create Then cd = New CellData : d(key) = cd
            Return cd
        End Function

        ''' <summary>The styles that apply to a cell, most particular first.</summary>
        Friend Function StyleChain(area As SheetArea, r As Integer, c As Integer) As List(Of StyleInfo)
            Dim l As New List(Of StyleInfo)
            Dim cd As CellData = GetCellData(area, r, c, False)
            If cd IsNot Nothing Then l.Add(cd.Style)
            Select Case area
                Case SheetArea.Data
                    If r >= 0 AndAlso r < RowList.Count Then l.Add(RowList(r).Style)
                    If c >= 0 AndAlso c < ColList.Count Then l.Add(ColList(c).Style)
                    If AlternatingRows.Count > 0 AndAlso r >= 0 Then l.Add(AlternatingRows.Item(r Mod AlternatingRows.Count).Style)
                    l.Add(DefaultStyle)
                Case SheetArea.ColumnHeader
                    If r >= 0 AndAlso r < HdrRows.Count Then l.Add(HdrRows(r).Style)
                    If c >= 0 AndAlso c < ColList.Count Then l.Add(ColList(c).HeaderStyle)
                    l.Add(ColumnHeader.DefaultStyle)
                Case SheetArea.RowHeader
                    If r >= 0 AndAlso r < RowList.Count Then l.Add(RowList(r).HeaderStyle)
                    If c >= 0 AndAlso c < HdrCols.Count Then l.Add(HdrCols(c).Style)
                    l.Add(RowHeader.DefaultStyle)
                Case SheetArea.Corner
                    l.Add(SheetCornerStyle)
            End Select
            Return l
        End Function

        Friend Function EffCellType(area As SheetArea, r As Integer, c As Integer) As BaseCellType
            For Each s In StyleChain(area, r, c)
                If s.CellType IsNot Nothing Then Return s.CellType
            Next
            Return Nothing
        End Function

        Friend Function EffLocked(area As SheetArea, r As Integer, c As Integer) As Boolean
            For Each s In StyleChain(area, r, c)
                If s.mLocked.HasValue Then Return s.mLocked.Value
            Next
            Return False
        End Function

        Friend Function EffBackColor(area As SheetArea, r As Integer, c As Integer) As Color
            For Each s In StyleChain(area, r, c)
                If Not s.BackColor.IsEmpty Then Return s.BackColor
            Next
            Return If(area = SheetArea.Data, SystemColors.Window, SystemColors.Control)
        End Function

        Friend Function EffForeColor(area As SheetArea, r As Integer, c As Integer) As Color
            Dim chain = StyleChain(area, r, c)
            If area = SheetArea.Data AndAlso Protect AndAlso EffLocked(area, r, c) Then
                For Each s In chain
                    If Not s.LockForeColor.IsEmpty Then Return s.LockForeColor
                Next
                If Not LockForeColor.IsEmpty Then Return LockForeColor
            End If
            For Each s In chain
                If Not s.ForeColor.IsEmpty Then Return s.ForeColor
            Next
            Return If(area = SheetArea.Data, SystemColors.WindowText, SystemColors.ControlText)
        End Function

        Friend Function EffFont(area As SheetArea, r As Integer, c As Integer) As Font
            For Each s In StyleChain(area, r, c)
                If s.Font IsNot Nothing Then Return s.Font
            Next
            If Owner IsNot Nothing Then Return Owner.Font
            Return Control.DefaultFont
        End Function

        Friend Function EffHAlign(area As SheetArea, r As Integer, c As Integer) As CellHorizontalAlignment
            For Each s In StyleChain(area, r, c)
                If s.mHAlign.HasValue AndAlso s.mHAlign.Value <> CellHorizontalAlignment.General Then Return s.mHAlign.Value
            Next
            Return CellHorizontalAlignment.General
        End Function

        Friend Function EffVAlign(area As SheetArea, r As Integer, c As Integer) As CellVerticalAlignment
            For Each s In StyleChain(area, r, c)
                If s.mVAlign.HasValue AndAlso s.mVAlign.Value <> CellVerticalAlignment.General Then Return s.mVAlign.Value
            Next
            Return CellVerticalAlignment.General
        End Function

        Friend Function EffStyle(Of T)(area As SheetArea, r As Integer, c As Integer, pick As Func(Of StyleInfo, T)) As T
            For Each s In StyleChain(area, r, c)
                Dim v As T = pick(s)
                If v IsNot Nothing Then Return v
            Next
            Return Nothing
        End Function

        ''' <summary>A cell's text, as its cell type shows its value; with autoText, header cells without text give the
        ''' automatic text they show.</summary>
        Friend Function GetText(area As SheetArea, r As Integer, c As Integer, Optional autoText As Boolean = False) As String
            Dim cd As CellData = GetCellData(area, r, c, False)
            Dim ct As BaseCellType = EffCellType(area, r, c)
            Dim v As Object = If(cd Is Nothing, Nothing, cd.Value)
            Dim t As String = If(ct Is Nothing, BaseCellType.FormatGeneral(v), ct.Format(v))
            If autoText AndAlso String.IsNullOrEmpty(t) AndAlso ct Is Nothing Then
                If area = SheetArea.ColumnHeader AndAlso r = HdrRows.Count - 1 Then
                    If mColumnHeaderAutoText = HeaderAutoText.Letters Then Return ColumnLetters(c)
                    If mColumnHeaderAutoText = HeaderAutoText.Numbers Then Return CStr(c + 1)
                ElseIf area = SheetArea.RowHeader AndAlso c = HdrCols.Count - 1 Then
                    If mRowHeaderAutoText = HeaderAutoText.Numbers Then Return CStr(r + 1)
                    If mRowHeaderAutoText = HeaderAutoText.Letters Then Return ColumnLetters(r)
                End If
            End If
            Return t
        End Function

        Friend Shared Function ColumnLetters(c As Integer) As String
            Dim s As String = ""
            c += 1
            While c > 0
                Dim m As Integer = (c - 1) Mod 26
                s = ChrW(65 + m) & s
                c = (c - m - 1) \ 26
            End While
            Return s
        End Function

        ''' <summary>Stores text in a cell as the value its cell type reads from it.</summary>
        Friend Sub SetText(area As SheetArea, r As Integer, c As Integer, text As String)
            Dim ct As BaseCellType = EffCellType(area, r, c)
            Dim cd As CellData = GetCellData(area, r, c, True)
            If cd Is Nothing Then Return
            cd.Value = If(ct Is Nothing, BaseCellType.ParseGeneral(text), ct.Parse(text))
            Invalidate()
        End Sub

        Public Function GetCellType(row As Integer, column As Integer) As BaseCellType
            Return EffCellType(SheetArea.Data, row, column)
        End Function

        ''' <summary>Empties a block of cells: only their values when dataOnly is True, else values, styles, notes and spans.</summary>
        Public Sub ClearRange(row As Integer, column As Integer, rowCount As Integer, columnCount As Integer, dataOnly As Boolean)
            For r As Integer = Math.Max(0, row) To Math.Min(RowList.Count, row + rowCount) - 1
                Dim d As Dictionary(Of Integer, CellData) = RowList(r).Cells
                If d Is Nothing Then Continue For
                For c As Integer = column To column + columnCount - 1
                    Dim cd As CellData = Nothing
                    If Not d.TryGetValue(c, cd) Then Continue For
                    If dataOnly Then cd.Value = Nothing Else d.Remove(c)
                Next
            Next
            Invalidate()
        End Sub

        Friend Shared Function Key(r As Integer, c As Integer) As Long
            Return (CLng(r) << 24) Or CLng(c And &HFFFFFF)
        End Function

        ''' <summary>For each cell covered by a span of an area, the anchor cell of the span (X = column, Y = row).</summary>
        Friend Function BuildSpans(area As SheetArea) As Dictionary(Of Long, Point)
            Dim m As New Dictionary(Of Long, Point)
            Dim add = Sub(r As Integer, c As Integer, cd As CellData)
                          If cd.RowSpan <= 1 AndAlso cd.ColumnSpan <= 1 Then Return
                          For rr As Integer = r To r + cd.RowSpan - 1
                              For cc As Integer = c To c + cd.ColumnSpan - 1
                                  m(Key(rr, cc)) = New Point(c, r)
                              Next
                          Next
                      End Sub
            Select Case area
                Case SheetArea.Data, SheetArea.RowHeader
                    For r As Integer = 0 To RowList.Count - 1
                        Dim d = If(area = SheetArea.Data, RowList(r).Cells, RowList(r).HeaderCells)
                        If d Is Nothing Then Continue For
                        For Each kv In d : add(r, kv.Key, kv.Value) : Next
                    Next
                Case SheetArea.ColumnHeader
                    For c As Integer = 0 To ColList.Count - 1
                        If ColList(c).Cells Is Nothing Then Continue For
                        For Each kv In ColList(c).Cells : add(kv.Key, c, kv.Value) : Next
                    Next
            End Select
            Return m
        End Function
#End Region

#Region "Sizes"
        Friend Function RowHeight(area As SheetArea, r As Integer) As Integer
            Dim l As LineData = If(area = SheetArea.ColumnHeader, HdrRows(r), RowList(r))
            Dim def As LineData = If(area = SheetArea.ColumnHeader, HdrRowDefault, RowDefault)
            Return CInt(If(l.Size >= 0, l.Size, def.Size))
        End Function

        Friend Function ColWidth(area As SheetArea, c As Integer) As Integer
            Dim l As LineData = If(area = SheetArea.RowHeader, HdrCols(c), ColList(c))
            Dim def As LineData = If(area = SheetArea.RowHeader, HdrColDefault, ColDefault)
            Return CInt(If(l.Size >= 0, l.Size, def.Size))
        End Function

        ''' <summary>The width the widest text of a column needs. Every row counts: the callers pass False for
        ''' ignoreSpans and ignoreHiddenRows.</summary>
        Public Function GetPreferredColumnWidth(column As Integer, Optional ignoreHeaders As Boolean = False,
                                                Optional ignoreSpans As Boolean = False, Optional ignoreHiddenRows As Boolean = False) As Single
            ' Neither ignoreSpans nor ignoreHiddenRows is passed on, so both are ignored here. In
            ' FarPoint Spread, setting them to True leaves spanned cells and hidden rows out of
            ' the measured width.
            Return PreferredWidth(SheetArea.Data, column, ignoreHeaders)
        End Function

        Friend Function PreferredWidth(area As SheetArea, column As Integer, ignoreHeaders As Boolean) As Single
            Dim w As Integer = 0
            Dim cellArea As SheetArea = If(area = SheetArea.RowHeader, SheetArea.RowHeader, SheetArea.Data)
            For r As Integer = 0 To RowList.Count - 1
                w = Math.Max(w, MeasureCell(cellArea, r, column).Width)
            Next
            If Not ignoreHeaders AndAlso area <> SheetArea.RowHeader Then
                For r As Integer = 0 To HdrRows.Count - 1
                    w = Math.Max(w, MeasureCell(SheetArea.ColumnHeader, r, column).Width)
                Next
            End If
            Return w
        End Function

        Friend Function MeasureCell(area As SheetArea, r As Integer, c As Integer, Optional wrapWidth As Integer = 0) As Size
            Dim t As String = GetText(area, r, c, True)
            Dim ct As BaseCellType = EffCellType(area, r, c)
            Dim pad As Integer = 4
            If ct IsNot Nothing Then pad += ct.ExtraWidth
            If String.IsNullOrEmpty(t) Then Return New Size(pad, 0)
            Dim f As Font = EffFont(area, r, c)
            Dim flags As TextFormatFlags = TextFormatFlags.NoPrefix
            Dim sz As Size
            If wrapWidth > 0 Then
                sz = TextRenderer.MeasureText(t, f, New Size(wrapWidth - 4, Integer.MaxValue), flags Or TextFormatFlags.WordBreak)
            Else
                sz = TextRenderer.MeasureText(t, f, Size.Empty, flags)
            End If
            Return New Size(sz.Width + pad, sz.Height + 4)
        End Function

        Friend Function PreferredHeight(area As SheetArea, r As Integer) As Single
            Dim h As Integer = 0
            If area = SheetArea.ColumnHeader Then
                For c As Integer = 0 To ColList.Count - 1
                    If ColList(c).Visible Then h = Math.Max(h, MeasureCell(area, r, c, If(HeaderWraps(area), ColWidth(area, c), 0)).Height)
                Next
            Else
                For c As Integer = 0 To ColList.Count - 1
                    If ColList(c).Visible Then h = Math.Max(h, MeasureCell(SheetArea.Data, r, c, If(CellWraps(r, c), ColWidth(SheetArea.Data, c), 0)).Height)
                Next
                For c As Integer = 0 To HdrCols.Count - 1
                    h = Math.Max(h, MeasureCell(SheetArea.RowHeader, r, c, If(HeaderWraps(SheetArea.RowHeader), ColWidth(SheetArea.RowHeader, c), 0)).Height)
                Next
            End If
            Return Math.Max(h, 16)
        End Function

        Friend Function HeaderWraps(area As SheetArea) As Boolean
            Dim rend As Object = If(area = SheetArea.ColumnHeader, ColumnHeader.DefaultStyle.Renderer, RowHeader.DefaultStyle.Renderer)
            If TypeOf rend Is EnhancedColumnHeaderRenderer Then Return CType(rend, EnhancedColumnHeaderRenderer).WordWrap
            If TypeOf rend Is EnhancedRowHeaderRenderer Then Return CType(rend, EnhancedRowHeaderRenderer).WordWrap
            Return True
        End Function

        Friend Function CellWraps(r As Integer, c As Integer) As Boolean
            Dim ct As EditBaseCellType = TryCast(EffCellType(SheetArea.Data, r, c), EditBaseCellType)
            Return ct IsNot Nothing AndAlso ct.WordWrap
        End Function
#End Region

#Region "Sorting"
        Public Sub SetColumnAllowAutoSort(column As Integer, value As Boolean)
            ColList(column).AllowAutoSort = value
        End Sub

        ''' <summary>Sorts the rows by one column, leaving the frozen trailing rows at the bottom, and marks the column as sorted.</summary>
        Public Sub AutoSortColumn(column As Integer, ascending As Boolean)
            SortForAutoSort(column, ascending, False)
            For Each cd In ColList : cd.SortAscending = Nothing : Next
            ColList(column).SortAscending = ascending
            Invalidate()
        End Sub

        Friend Sub SortForAutoSort(column As Integer, ascending As Boolean, sortTrailing As Boolean)
            Dim n As Integer = RowList.Count - If(sortTrailing, 0, Math.Max(0, FrozenTrailingRowCount))
            SortRows(0, n, {New SortInfo(column, ascending)})
        End Sub

        ''' <summary>Sorts rows start to start + count - 1 by the given keys; entries that are Nothing are skipped.</summary>
        Public Sub SortRows(start As Integer, count As Integer, sortInfo As SortInfo())
            If count <= 1 OrElse start < 0 OrElse start + count > RowList.Count Then
                count = Math.Min(count, RowList.Count - Math.Max(0, start))
                If count <= 1 Then Return
            End If
            Dim keys = sortInfo.Where(Function(k) k IsNot Nothing).ToList()
            Dim part As List(Of LineData) = RowList.GetRange(start, count)
            Dim ordered = part.Select(Function(rd, i) New KeyValuePair(Of Integer, LineData)(i, rd)).ToList()
            ordered.Sort(Function(a, b)
                             For Each k In keys
                                 Dim va As Object = CellValue(a.Value, k.Index), vb As Object = CellValue(b.Value, k.Index)
                                 Dim res As Integer = CompareValues(va, vb, k.Comparer)
                                 If res <> 0 Then
                                     If va Is Nothing OrElse vb Is Nothing Then Return res
                                     Return If(k.Ascending, res, -res)
                                 End If
                             Next
                             Return a.Key.CompareTo(b.Key)
                         End Function)
            For i As Integer = 0 To count - 1 : RowList(start + i) = ordered(i).Value : Next
            Invalidate()
        End Sub

        Private Shared Function CellValue(rd As LineData, c As Integer) As Object
            Dim cd As CellData = Nothing
            If rd.Cells Is Nothing OrElse Not rd.Cells.TryGetValue(c, cd) Then Return Nothing
            If TypeOf cd.Value Is String AndAlso CStr(cd.Value) = "" Then Return Nothing
            Return cd.Value
        End Function

        ''' <summary>Empty cells sort last; numbers compare as numbers, anything else as text.</summary>
        Private Shared Function CompareValues(a As Object, b As Object, cmp As IComparer) As Integer
            If a Is Nothing AndAlso b Is Nothing Then Return 0
            If a Is Nothing Then Return 1
            If b Is Nothing Then Return -1
            If IsNumericValue(a) AndAlso IsNumericValue(b) Then Return Convert.ToDouble(a).CompareTo(Convert.ToDouble(b))
            If a.GetType() Is b.GetType() Then
                Try
                    Return If(cmp, Comparer.Default).Compare(a, b)
                Catch ex As ArgumentException
                End Try
            End If
            Return If(cmp, Comparer.Default).Compare(a.ToString(), b.ToString())
        End Function

        Friend Shared Function IsNumericValue(v As Object) As Boolean
            Return TypeOf v Is Double OrElse TypeOf v Is Single OrElse TypeOf v Is Integer OrElse TypeOf v Is Long OrElse
                TypeOf v Is Decimal OrElse TypeOf v Is Short OrElse TypeOf v Is Byte
        End Function
#End Region

    End Class

    ''' <summary>A column header, row header, sheet corner, column footer or filter bar of a sheet.</summary>
    Public Class SheetHeader
        Private ReadOnly mSheet As SheetView, mArea As SheetArea
        Public Property DefaultStyle As New StyleInfo
        Friend Sub New(sheet As SheetView, area As SheetArea)
            mSheet = sheet : mArea = area
        End Sub

        Public Property Visible As Boolean
            Get
                ' For the sheet corner, column footer and filter bar, this getter always gives
                ' False, and the setter stores nothing and only repaints. In FarPoint Spread,
                ' ColumnFooter.Visible actually shows or hides the column footer.
                Return If(mArea = SheetArea.RowHeader, mSheet.RowHeaderVisible, mArea = SheetArea.ColumnHeader AndAlso mSheet.ColumnHeaderVisible)
            End Get
            Set(value As Boolean)
                If mArea = SheetArea.RowHeader Then mSheet.RowHeaderVisible = value
                If mArea = SheetArea.ColumnHeader Then mSheet.ColumnHeaderVisible = value
                mSheet.Invalidate()
            End Set
        End Property

        Public Property AutoText As HeaderAutoText
            Get
                Return If(mArea = SheetArea.RowHeader, mSheet.RowHeaderAutoText, mSheet.ColumnHeaderAutoText)
            End Get
            Set(value As HeaderAutoText)
                If mArea = SheetArea.RowHeader Then mSheet.RowHeaderAutoText = value Else mSheet.ColumnHeaderAutoText = value
            End Set
        End Property

        ''' <summary>Header rows; for the row header, the sheet's rows.</summary>
        Public Property RowCount As Integer
            Get
                Select Case mArea
                    Case SheetArea.RowHeader : Return mSheet.RowCount
                    Case SheetArea.ColumnHeader, SheetArea.Corner : Return mSheet.HdrRows.Count
                End Select
                Return 0
            End Get
            Set(value As Integer)
                If mArea = SheetArea.RowHeader Then mSheet.RowCount = value
                If mArea = SheetArea.ColumnHeader OrElse mArea = SheetArea.Corner Then SheetView.SetCount(mSheet.HdrRows, value)
                mSheet.Invalidate()
            End Set
        End Property

        ''' <summary>Header columns; for the column header, the sheet's columns.</summary>
        Public Property ColumnCount As Integer
            Get
                Select Case mArea
                    Case SheetArea.ColumnHeader : Return mSheet.ColumnCount
                    Case SheetArea.RowHeader, SheetArea.Corner : Return mSheet.HdrCols.Count
                End Select
                Return 0
            End Get
            Set(value As Integer)
                If mArea = SheetArea.ColumnHeader Then mSheet.ColumnCount = value
                If mArea = SheetArea.RowHeader OrElse mArea = SheetArea.Corner Then SheetView.SetCount(mSheet.HdrCols, value)
                mSheet.Invalidate()
            End Set
        End Property

        Public ReadOnly Property Cells As Cells
            Get
                Return New Cells(mSheet, mArea)
            End Get
        End Property

        Public ReadOnly Property Columns As Columns
            Get
                Return New Columns(mSheet, mArea)
            End Get
        End Property

        Public ReadOnly Property Rows As Rows
            Get
                Return New Rows(mSheet, mArea)
            End Get
        End Property
    End Class

    ''' <summary>The colours that repeat down the rows of a sheet.</summary>
    Public Class AlternatingRows
        Private ReadOnly mSheet As SheetView
        Private ReadOnly mRows As New List(Of AlternatingRow)
        Friend Sub New(sheet As SheetView)
            mSheet = sheet : Count = 2
        End Sub
        Public Property Count As Integer
            Get
                Return mRows.Count
            End Get
            Set(value As Integer)
                While mRows.Count > value : mRows.RemoveAt(mRows.Count - 1) : End While
                While mRows.Count < value : mRows.Add(New AlternatingRow(mSheet)) : End While
            End Set
        End Property
        Default Public ReadOnly Property Item(index As Integer) As AlternatingRow
            Get
                Return mRows(index)
            End Get
        End Property
        Public Function [Get](index As Integer) As AlternatingRow
            Return mRows(index)
        End Function
    End Class

    Public Class AlternatingRow
        Private ReadOnly mSheet As SheetView
        Friend ReadOnly Style As New StyleInfo
        Friend Sub New(sheet As SheetView)
            mSheet = sheet
        End Sub
        Public Property BackColor As Color
            Get
                Return Style.BackColor
            End Get
            Set(value As Color)
                Style.BackColor = value : mSheet.Invalidate()
            End Set
        End Property
    End Class

    ''' <summary>One key of a sort: a column, its direction and how values compare.</summary>
    Public Class SortInfo
        Friend ReadOnly Index As Integer, Ascending As Boolean, Comparer As IComparer
        Public Sub New(index As Integer, ascending As Boolean, Optional comparer As IComparer = Nothing)
            Me.Index = index : Me.Ascending = ascending : Me.Comparer = comparer
        End Sub
    End Class

End Namespace

' Stands in for FarPoint Spread (FarPoint.Win.Spread): Cell, Row and Column views on a sheet's store and the
' Cells, Rows and Columns collections that hand them out.
Imports System.Drawing
Imports FarPoint.Win.Spread.CellType

Namespace FarPoint.Win.Spread

    ''' <summary>The cells of one area of a sheet, by row and column.</summary>
    Public Class Cells
        Private ReadOnly mSheet As SheetView, mArea As SheetArea
        Friend Sub New(sheet As SheetView, area As SheetArea)
            mSheet = sheet : mArea = area
        End Sub
        Default Public ReadOnly Property Item(row As Integer, column As Integer) As Cell
            Get
                Return New Cell(mSheet, mArea, row, column, row, column)
            End Get
        End Property
        ''' <summary>A block of cells from (row, column) to (row2, column2); what is set on it is set on every cell.</summary>
        Default Public ReadOnly Property Item(row As Integer, column As Integer, row2 As Integer, column2 As Integer) As Cell
            Get
                Return New Cell(mSheet, mArea, row, column, row2, column2)
            End Get
        End Property
    End Class

    ''' <summary>A cell, or a block of cells, of a sheet.</summary>
    Public Class Cell
        Private ReadOnly mSheet As SheetView, mArea As SheetArea
        Private ReadOnly mRow, mCol, mRow2, mCol2 As Integer

        Friend Sub New(sheet As SheetView, area As SheetArea, row As Integer, col As Integer, row2 As Integer, col2 As Integer)
            mSheet = sheet : mArea = area : mRow = row : mCol = col : mRow2 = Math.Max(row, row2) : mCol2 = Math.Max(col, col2)
        End Sub

        Private Function Data() As CellData
            Return mSheet.GetCellData(mArea, mRow, mCol, True)
        End Function

        Private Sub ForAll(action As Action(Of CellData))
            For r As Integer = mRow To mRow2
                For c As Integer = mCol To mCol2
                    Dim cd As CellData = mSheet.GetCellData(mArea, r, c, True)
                    If cd IsNot Nothing Then action(cd)
                Next
            Next
            mSheet.Invalidate()
        End Sub

        Private Sub ForAllStyles(action As Action(Of StyleInfo))
            ForAll(Sub(cd) action(cd.Style))
        End Sub

        Public Property Value As Object
            Get
                Dim cd As CellData = mSheet.GetCellData(mArea, mRow, mCol, False)
                Return If(cd Is Nothing, Nothing, cd.Value)
            End Get
            Set(value As Object)
                ForAll(Sub(cd) cd.Value = value)
            End Set
        End Property

        ''' <summary>The value as the cell type shows it; set, it is read back into the value by the cell type.</summary>
        Public Property Text As String
            Get
                Return mSheet.GetText(mArea, mRow, mCol)
            End Get
            Set(value As String)
                For r As Integer = mRow To mRow2
                    For c As Integer = mCol To mCol2
                        mSheet.SetText(mArea, r, c, value)
                    Next
                Next
            End Set
        End Property

        Public Sub ResetValue()
            ForAll(Sub(cd) cd.Value = Nothing)
        End Sub

        Public Sub ResetText()
            ForAll(Sub(cd) cd.Value = Nothing)
        End Sub

        Public Property Note As String
            Get
                Dim cd As CellData = mSheet.GetCellData(mArea, mRow, mCol, False)
                Return If(cd Is Nothing, Nothing, cd.Note)
            End Get
            Set(value As String)
                ForAll(Sub(cd) cd.Note = value)
            End Set
        End Property

        Public Property Tag As Object
            Get
                Dim cd As CellData = mSheet.GetCellData(mArea, mRow, mCol, False)
                Return If(cd Is Nothing, Nothing, cd.Tag)
            End Get
            Set(value As Object)
                ForAll(Sub(cd) cd.Tag = value)
            End Set
        End Property

        Public Property CellType As BaseCellType
            Get
                Return mSheet.EffCellType(mArea, mRow, mCol)
            End Get
            Set(value As BaseCellType)
                ForAllStyles(Sub(s) s.CellType = value)
            End Set
        End Property

        Public Property Locked As Boolean
            Get
                Return mSheet.EffLocked(mArea, mRow, mCol)
            End Get
            Set(value As Boolean)
                ForAllStyles(Sub(s) s.Locked = value)
            End Set
        End Property

        Public Property BackColor As Color
            Get
                Return mSheet.EffStyle(mArea, mRow, mCol, Function(s) If(s.BackColor.IsEmpty, CType(Nothing, Color?), s.BackColor)).GetValueOrDefault(Color.Empty)
            End Get
            Set(value As Color)
                ForAllStyles(Sub(s) s.BackColor = value)
            End Set
        End Property

        Public Sub ResetBackColor()
            ForAllStyles(Sub(s) s.BackColor = Color.Empty)
        End Sub

        Public Property ForeColor As Color
            Get
                Return mSheet.EffStyle(mArea, mRow, mCol, Function(s) If(s.ForeColor.IsEmpty, CType(Nothing, Color?), s.ForeColor)).GetValueOrDefault(Color.Empty)
            End Get
            Set(value As Color)
                ForAllStyles(Sub(s) s.ForeColor = value)
            End Set
        End Property

        ''' <summary>Text colour of the cell while it is locked.</summary>
        Public Property LockForeColor As Color
            Get
                Return Data().Style.LockForeColor
            End Get
            Set(value As Color)
                ForAllStyles(Sub(s) s.LockForeColor = value)
            End Set
        End Property

        Public Property Font As Font
            Get
                Return mSheet.EffFont(mArea, mRow, mCol)
            End Get
            Set(value As Font)
                ForAllStyles(Sub(s) s.Font = value)
            End Set
        End Property

        Public Property HorizontalAlignment As CellHorizontalAlignment
            Get
                Return mSheet.EffHAlign(mArea, mRow, mCol)
            End Get
            Set(value As CellHorizontalAlignment)
                ForAllStyles(Sub(s) s.HorizontalAlignment = value)
            End Set
        End Property

        Public Property VerticalAlignment As CellVerticalAlignment
            Get
                Return mSheet.EffVAlign(mArea, mRow, mCol)
            End Get
            Set(value As CellVerticalAlignment)
                ForAllStyles(Sub(s) s.VerticalAlignment = value)
            End Set
        End Property

        Public Property Border As FarPoint.Win.IBorder
            Get
                Return mSheet.EffStyle(mArea, mRow, mCol, Function(s) s.Border)
            End Get
            Set(value As FarPoint.Win.IBorder)
                ForAllStyles(Sub(s) s.Border = value)
            End Set
        End Property

        Public Property CellPadding As CellPadding
            Get
                Return mSheet.EffStyle(mArea, mRow, mCol, Function(s) s.Padding)
            End Get
            Set(value As CellPadding)
                ForAllStyles(Sub(s) s.Padding = value)
            End Set
        End Property

        ''' <summary>Space, in pixels, before the text.</summary>
        Public Property TextIndent As Integer
            Get
                Return mSheet.EffStyle(mArea, mRow, mCol, Function(s) s.TextIndent).GetValueOrDefault(0)
            End Get
            Set(value As Integer)
                ForAllStyles(Sub(s) s.TextIndent = value)
            End Set
        End Property

        Public Property NoteStyle As NoteStyle
            Get
                Return Data().Style.NoteStyle.GetValueOrDefault(NoteStyle.PopupNote)
            End Get
            Set(value As NoteStyle)
                ForAllStyles(Sub(s) s.NoteStyle = value)
            End Set
        End Property

        Public Property NoteIndicatorColor As Color
            Get
                Return Data().Style.NoteIndicatorColor
            End Get
            Set(value As Color)
                ForAllStyles(Sub(s) s.NoteIndicatorColor = value)
            End Set
        End Property

        Public Property NoteIndicatorSize As Size
            Get
                Return Data().Style.NoteIndicatorSize
            End Get
            Set(value As Size)
                ForAllStyles(Sub(s) s.NoteIndicatorSize = value)
            End Set
        End Property

        Public Property VisualStyles As FarPoint.Win.VisualStyles
            Get
                Return Data().Style.VisualStyles
            End Get
            Set(value As FarPoint.Win.VisualStyles)
                ForAllStyles(Sub(s) s.VisualStyles = value)
            End Set
        End Property

        ''' <summary>How many columns the cell covers.</summary>
        Public Property ColumnSpan As Integer
            Get
                Return Data().ColumnSpan
            End Get
            Set(value As Integer)
                Data().ColumnSpan = Math.Max(1, value) : mSheet.Invalidate()
            End Set
        End Property

        Public Property RowSpan As Integer
            Get
                Return Data().RowSpan
            End Get
            Set(value As Integer)
                Data().RowSpan = Math.Max(1, value) : mSheet.Invalidate()
            End Set
        End Property

        Public ReadOnly Property Row As Row
            Get
                Return New Row(mSheet, mArea, mRow, mRow)
            End Get
        End Property

        Public ReadOnly Property Column As Column
            Get
                Return New Column(mSheet, mArea, mCol, mCol)
            End Get
        End Property
    End Class

    ''' <summary>The rows of one area of a sheet.</summary>
    Public Class Rows
        Private ReadOnly mSheet As SheetView, mArea As SheetArea
        Friend Sub New(sheet As SheetView, area As SheetArea)
            mSheet = sheet : mArea = area
        End Sub
        Default Public ReadOnly Property Item(index As Integer) As Row
            Get
                Return New Row(mSheet, mArea, index, index)
            End Get
        End Property
        Default Public ReadOnly Property Item(index As Integer, index2 As Integer) As Row
            Get
                Return New Row(mSheet, mArea, index, index2)
            End Get
        End Property
        ''' <summary>The row whose Tag is the given key.</summary>
        Default Public ReadOnly Property Item(key As String) As Row
            Get
                For i As Integer = 0 To mSheet.RowList.Count - 1
                    If mSheet.RowList(i).Tag IsNot Nothing AndAlso mSheet.RowList(i).Tag.ToString() = key Then Return Item(i)
                Next
                Throw New ArgumentException("No row is tagged " & key)
            End Get
        End Property
        Public Function [Get](index As Integer) As Row
            Return Item(index)
        End Function
        Public ReadOnly Property [Default] As Row
            Get
                Return New Row(mSheet, mArea, -1, -1)
            End Get
        End Property
        Public Property Count As Integer
            Get
                ' This stub keeps no footer rows: Count reads 0 for the column footer, and setting
                ' it changes the data rows' count instead. In Spread the column footer has rows of
                ' its own.
                Return If(mArea = SheetArea.ColumnHeader, mSheet.HdrRows.Count, If(mArea = SheetArea.ColumnFooter, 0, mSheet.RowCount))
            End Get
            Set(value As Integer)
                If mArea = SheetArea.ColumnHeader Then SheetView.SetCount(mSheet.HdrRows, value) Else mSheet.RowCount = value
                mSheet.Invalidate()
            End Set
        End Property
        Public Sub Add(row As Integer, count As Integer)
            ' The area is ignored here, so rows always go into the data area, even when this Rows
            ' belongs to the column header. In Spread, adding to the header's rows adds header
            ' rows.
            mSheet.AddRows(row, count)
        End Sub
        Public Sub Clear()
            mSheet.RowCount = 0
        End Sub
    End Class

    ''' <summary>The columns of one area of a sheet.</summary>
    Public Class Columns
        Implements IEnumerable
        Private ReadOnly mSheet As SheetView, mArea As SheetArea
        Friend Sub New(sheet As SheetView, area As SheetArea)
            mSheet = sheet : mArea = area
        End Sub
        Default Public ReadOnly Property Item(index As Integer) As Column
            Get
                Return New Column(mSheet, mArea, index, index)
            End Get
        End Property
        Default Public ReadOnly Property Item(index As Integer, index2 As Integer) As Column
            Get
                Return New Column(mSheet, mArea, index, index2)
            End Get
        End Property
        ''' <summary>The column whose Tag is the given key.</summary>
        Default Public ReadOnly Property Item(key As String) As Column
            Get
                For i As Integer = 0 To mSheet.ColList.Count - 1
                    If mSheet.ColList(i).Tag IsNot Nothing AndAlso mSheet.ColList(i).Tag.ToString() = key Then Return Item(i)
                Next
                Throw New ArgumentException("No column is tagged " & key)
            End Get
        End Property
        Public Function [Get](index As Integer) As Column
            Return Item(index)
        End Function
        Public ReadOnly Property [Default] As Column
            Get
                Return New Column(mSheet, mArea, -1, -1)
            End Get
        End Property
        Public Property Count As Integer
            Get
                Return If(mArea = SheetArea.RowHeader, mSheet.HdrCols.Count, mSheet.ColumnCount)
            End Get
            Set(value As Integer)
                If mArea = SheetArea.RowHeader Then SheetView.SetCount(mSheet.HdrCols, value) Else mSheet.ColumnCount = value
                mSheet.Invalidate()
            End Set
        End Property
        Public Sub Remove(index As Integer, count As Integer)
            ' As with Rows.Add, the area is ignored, and the data columns are removed even for the
            ' row header's columns. Spread would remove row-header columns there.
            mSheet.RemoveColumns(index, count)
        End Sub
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Enumerable.Range(0, Count).Select(Function(i) Item(i)).ToList().GetEnumerator()
        End Function
    End Class

    ''' <summary>What a Row and a Column share: a row or column, or a run of them, of one area of a sheet.</summary>
    Public MustInherit Class SheetLine
        Friend ReadOnly mSheet As SheetView, mArea As SheetArea, mIndex, mIndex2 As Integer

        Friend Sub New(sheet As SheetView, area As SheetArea, index As Integer, index2 As Integer)
            mSheet = sheet : mArea = area : mIndex = index : mIndex2 = Math.Max(index, index2)
        End Sub

        ''' <summary>Line i of the area; -1 gives the area's default line.</summary>
        Friend MustOverride Function Line(i As Integer) As LineData

        ''' <summary>The style of line i in its area: the header's own for the header that runs along the lines.</summary>
        Friend MustOverride Function Style(i As Integer) As StyleInfo

        Friend Sub ForAll(action As Action(Of LineData))
            For i As Integer = mIndex To mIndex2 : action(Line(i)) : Next
            mSheet.Invalidate()
        End Sub

        Friend Sub ForAllStyles(action As Action(Of StyleInfo))
            For i As Integer = mIndex To mIndex2 : action(Style(i)) : Next
            mSheet.Invalidate()
        End Sub

        ''' <summary>The row's height or the column's width: its own, else the area's default.</summary>
        Friend ReadOnly Property Size As Single
            Get
                Return If(Line(mIndex).Size >= 0, Line(mIndex).Size, Line(-1).Size)
            End Get
        End Property

        Public ReadOnly Property Index As Integer
            Get
                Return mIndex
            End Get
        End Property

        Public Property Visible As Boolean
            Get
                Return Line(mIndex).Visible
            End Get
            Set(value As Boolean)
                ForAll(Sub(l) l.Visible = value)
            End Set
        End Property

        Public Property Resizable As Boolean
            Get
                Return Line(mIndex).Resizable
            End Get
            Set(value As Boolean)
                ForAll(Sub(l) l.Resizable = value)
            End Set
        End Property

        Public Property Tag As Object
            Get
                Return Line(mIndex).Tag
            End Get
            Set(value As Object)
                ForAll(Sub(l) l.Tag = value)
            End Set
        End Property

        Public Property VisualStyles As FarPoint.Win.VisualStyles
            Get
                Return Line(mIndex).VisualStyles
            End Get
            Set(value As FarPoint.Win.VisualStyles)
                ForAll(Sub(l) l.VisualStyles = value)
            End Set
        End Property

        Public Property CellType As BaseCellType
            Get
                Return Style(mIndex).CellType
            End Get
            Set(value As BaseCellType)
                ForAllStyles(Sub(s) s.CellType = value)
            End Set
        End Property

        Public Property Locked As Boolean
            Get
                Return Style(mIndex).Locked
            End Get
            Set(value As Boolean)
                ForAllStyles(Sub(s) s.Locked = value)
            End Set
        End Property

        Public Property BackColor As Color
            Get
                Return Style(mIndex).BackColor
            End Get
            Set(value As Color)
                ForAllStyles(Sub(s) s.BackColor = value)
            End Set
        End Property

        Public Property ForeColor As Color
            Get
                Return Style(mIndex).ForeColor
            End Get
            Set(value As Color)
                ForAllStyles(Sub(s) s.ForeColor = value)
            End Set
        End Property

        Public Property HorizontalAlignment As CellHorizontalAlignment
            Get
                Return Style(mIndex).HorizontalAlignment
            End Get
            Set(value As CellHorizontalAlignment)
                ForAllStyles(Sub(s) s.HorizontalAlignment = value)
            End Set
        End Property

        Public Property VerticalAlignment As CellVerticalAlignment
            Get
                Return Style(mIndex).VerticalAlignment
            End Get
            Set(value As CellVerticalAlignment)
                ForAllStyles(Sub(s) s.VerticalAlignment = value)
            End Set
        End Property
    End Class

    ''' <summary>A row, or a run of rows, of one area of a sheet.</summary>
    Public Class Row
        Inherits SheetLine

        Friend Sub New(sheet As SheetView, area As SheetArea, index As Integer, index2 As Integer)
            MyBase.New(sheet, area, index, index2)
        End Sub

        Friend Overrides Function Line(i As Integer) As LineData
            If i < 0 Then
                Return If(mArea = SheetArea.ColumnHeader, mSheet.HdrRowDefault, If(mArea = SheetArea.ColumnFooter, mSheet.FooterRowDefault, mSheet.RowDefault))
            End If
            Return If(mArea = SheetArea.ColumnHeader, mSheet.HdrRows(i), mSheet.RowList(i))
        End Function

        Friend Overrides Function Style(i As Integer) As StyleInfo
            Return If(mArea = SheetArea.RowHeader, Line(i).HeaderStyle, Line(i).Style)
        End Function

        Public Property Height As Single
            Get
                Return Size
            End Get
            Set(value As Single)
                ForAll(Sub(l) l.Size = value)
            End Set
        End Property

        Public Function GetPreferredHeight() As Single
            Return mSheet.PreferredHeight(mArea, mIndex)
        End Function

        ''' <summary>The text of the row's header cell next to the data.</summary>
        Public Property Label As String
            Get
                Return mSheet.GetText(SheetArea.RowHeader, mIndex, Math.Max(0, mSheet.HdrCols.Count - 1))
            End Get
            Set(value As String)
                For i As Integer = mIndex To mIndex2
                    mSheet.GetCellData(SheetArea.RowHeader, i, Math.Max(0, mSheet.HdrCols.Count - 1), True).Value = value
                Next
                mSheet.Invalidate()
            End Set
        End Property

        Public Sub ResetBackColor()
            BackColor = Color.Empty
        End Sub

        Public Property Font As Font
            Get
                Return If(Style(mIndex).Font, mSheet.EffFont(SheetArea.Data, -1, -1))
            End Get
            Set(value As Font)
                ForAllStyles(Sub(s) s.Font = value)
            End Set
        End Property
    End Class

    ''' <summary>A column, or a run of columns, of one area of a sheet.</summary>
    Public Class Column
        Inherits SheetLine

        Friend Sub New(sheet As SheetView, area As SheetArea, index As Integer, index2 As Integer)
            MyBase.New(sheet, area, index, index2)
        End Sub

        Friend Overrides Function Line(i As Integer) As LineData
            If i < 0 Then
                Return If(mArea = SheetArea.RowHeader, mSheet.HdrColDefault, If(mArea = SheetArea.ColumnFooter, mSheet.FooterColDefault, mSheet.ColDefault))
            End If
            Return If(mArea = SheetArea.RowHeader, mSheet.HdrCols(i), mSheet.ColList(i))
        End Function

        Friend Overrides Function Style(i As Integer) As StyleInfo
            Return If(mArea = SheetArea.ColumnHeader, Line(i).HeaderStyle, Line(i).Style)
        End Function

        Public Property Width As Single
            Get
                Return Size
            End Get
            Set(value As Single)
                ForAll(Sub(l) l.Size = Math.Max(0, value))
            End Set
        End Property

        ''' <summary>The width the widest text of the column needs, headers included.</summary>
        Public Function GetPreferredWidth() As Single
            Return mSheet.PreferredWidth(mArea, mIndex, False)
        End Function

        ''' <summary>A click on the column's header sorts the sheet by it.</summary>
        Public Property AllowAutoSort As Boolean
            Get
                Return Line(mIndex).AllowAutoSort
            End Get
            Set(value As Boolean)
                ForAll(Sub(l) l.AllowAutoSort = value)
            End Set
        End Property

        Public Property ShowSortIndicator As Boolean
            Get
                Return Line(mIndex).ShowSortIndicator
            End Get
            Set(value As Boolean)
                ForAll(Sub(l) l.ShowSortIndicator = value)
            End Set
        End Property

        ''' <summary>The text of the column's header cell next to the data.</summary>
        Public Property Label As String
            Get
                Return mSheet.GetText(SheetArea.ColumnHeader, Math.Max(0, mSheet.HdrRows.Count - 1), mIndex)
            End Get
            Set(value As String)
                For i As Integer = mIndex To mIndex2
                    mSheet.GetCellData(SheetArea.ColumnHeader, Math.Max(0, mSheet.HdrRows.Count - 1), i, True).Value = value
                Next
                mSheet.Invalidate()
            End Set
        End Property

        Public Sub Remove()
            mSheet.RemoveColumns(mIndex, mIndex2 - mIndex + 1)
        End Sub
    End Class

    ''' <summary>The sheets of a spread.</summary>
    Public Class SheetViewCollection
        Implements IEnumerable
        Private ReadOnly mSpread As FpSpread
        Private ReadOnly mList As New List(Of SheetView)
        Friend Sub New(spread As FpSpread)
            mSpread = spread
        End Sub
        Default Public ReadOnly Property Item(index As Integer) As SheetView
            Get
                Return mList(index)
            End Get
        End Property
        Default Public ReadOnly Property Item(name As String) As SheetView
            Get
                Return mList.First(Function(s) s.SheetName = name)
            End Get
        End Property
        ''' <summary>Setting it drops the sheets past the new count, or adds blank ones.</summary>
        Public Property Count As Integer
            Get
                Return mList.Count
            End Get
            Set(value As Integer)
                While mList.Count > value
                    mList(mList.Count - 1).Owner = Nothing : mList.RemoveAt(mList.Count - 1)
                End While
                While mList.Count < value
                    Dim s As New SheetView : s.Owner = mSpread : mList.Add(s)
                End While
                mSpread.SheetsChanged()
            End Set
        End Property
        Friend Function IndexOf(sheet As SheetView) As Integer
            Return mList.IndexOf(sheet)
        End Function
        Public Sub Add(sheet As SheetView)
            sheet.Owner = mSpread : mList.Add(sheet)
            mSpread.SheetsChanged()
        End Sub
        Public Sub AddRange(sheets As SheetView())
            For Each s In sheets : s.Owner = mSpread : mList.Add(s) : Next
            mSpread.SheetsChanged()
        End Sub
        Public Sub Remove(sheet As SheetView)
            If mList.Remove(sheet) Then sheet.Owner = Nothing
            mSpread.SheetsChanged()
        End Sub
        Public Sub Clear()
            For Each s In mList : s.Owner = Nothing : Next
            mList.Clear()
            mSpread.SheetsChanged()
        End Sub
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return mList.GetEnumerator()
        End Function
    End Class

End Namespace

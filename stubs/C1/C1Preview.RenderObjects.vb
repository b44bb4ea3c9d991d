' Stand-in for ComponentOne C1.C1Preview (C1.Win.C1Preview.4.dll): the render objects that report
' code adds to a print document (text, images, empty blocks, tables with cells, rows, columns,
' spans and header groups). They only hold what the code sets; C1PrintDocument.Generate lays them
' out onto pages.
Imports System.Drawing

Namespace C1.C1Preview

    Public Class RenderObject
        ''' <summary>The width an object takes when none is set: the width of its container.</summary>
        Friend Shared ReadOnly ParentWidth As New Unit(100, UnitTypeEnum.Percent)

        ''' <summary>Position on the page, measured from the paper's top left corner; Auto follows the flow.</summary>
        Public Property X As Unit = Unit.Auto
        Public Property Y As Unit = Unit.Auto
        Public Property Width As Unit = Unit.Auto
        Public Property Height As Unit = Unit.Auto
        Public ReadOnly Property Style As New Style
        Public Property BreakBefore As BreakEnum
        Public Property BreakAfter As BreakEnum
        Public Property SplitHorzBehavior As SplitBehaviorEnum = SplitBehaviorEnum.Never
        Public Property SplitVertBehavior As SplitBehaviorEnum = SplitBehaviorEnum.SplitIfNeeded
    End Class

    Public Class RenderText
        Inherits RenderObject
        Public Property Text As String = ""

        Public Sub New()
            Width = ParentWidth
        End Sub

        Public Sub New(text As String)
            Me.New()
            Me.Text = text
        End Sub

        Public Sub New(text As String, font As Font)
            Me.New(text)
            Style.Font = font
        End Sub
    End Class

    ''' <summary>
    ''' Only the RenderText text and style are held here, with no content collection of its own. In
    ''' C1Preview, RenderParagraph keeps its text as a list of paragraph objects in Content.
    ''' </summary>
    Public Class RenderParagraph
        Inherits RenderText
    End Class

    Public Class RenderImage
        Inherits RenderObject
        Public Property Image As Image
    End Class

    Public Class RenderEmpty
        Inherits RenderObject

        Public Sub New()
        End Sub

        Public Sub New(height As Unit)
            Me.Height = height
        End Sub

        Public Sub New(width As Unit, height As Unit)
            Me.Width = width
            Me.Height = height
        End Sub
    End Class

    ''' <summary>A container of render objects, stacked in the order they are added.</summary>
    Public Class RenderArea
        Inherits RenderObject
        Public ReadOnly Property Children As New RenderObjectCollection
    End Class

    Public Class RenderObjectCollection
        Inherits List(Of RenderObject)
    End Class

    ' ---- tables ----

    ''' <summary>A row or a column of a table: the style of its cells and whether it shows.</summary>
    Public Class TableVector
        Public ReadOnly Property Style As New Style
        Public ReadOnly Property CellStyle As New Style
        Public Property Visible As Boolean = True
    End Class

    Public Class TableRow
        Inherits TableVector
        Public Property Height As Unit = Unit.Auto
    End Class

    Public Class TableCol
        Inherits TableVector
        Public Property Width As Unit = Unit.Auto
    End Class

    Public Class TableCell
        Private ReadOnly _table As RenderTable
        Friend ReadOnly Row As Integer
        Friend ReadOnly Col As Integer
        Private _spanRows As Integer = 1
        Private _spanCols As Integer = 1

        Friend Sub New(table As RenderTable, row As Integer, col As Integer)
            _table = table
            Me.Row = row
            Me.Col = col
        End Sub

        Public Property Text As String = ""
        Public Property Tag As Object
        Public Property RenderObject As RenderObject
        Public ReadOnly Property Style As New Style
        Public ReadOnly Property CellStyle As New Style

        Public Property SpanRows As Integer
            Get
                Return _spanRows
            End Get
            Set(value As Integer)
                _spanRows = Math.Max(1, value)
                _table.Extend(Row + _spanRows, 0)
            End Set
        End Property

        Public Property SpanCols As Integer
            Get
                Return _spanCols
            End Get
            Set(value As Integer)
                _spanCols = Math.Max(1, value)
                _table.Extend(0, Col + _spanCols)
            End Set
        End Property
    End Class

    Public Class TableCellCollection
        Private ReadOnly _table As RenderTable
        Private ReadOnly _cells As New Dictionary(Of Long, TableCell)

        Friend Sub New(table As RenderTable)
            _table = table
        End Sub

        ''' <summary>The cell at row, col; reaching a cell makes the table at least that large.</summary>
        Default Public ReadOnly Property Item(row As Integer, col As Integer) As TableCell
            Get
                Dim key As Long = CLng(row) << 32 Or CLng(col)
                Dim cell As TableCell = Nothing
                If Not _cells.TryGetValue(key, cell) Then
                    cell = New TableCell(_table, row, col)
                    _cells(key) = cell
                    _table.Extend(row + 1, col + 1)
                End If
                Return cell
            End Get
        End Property

        ''' <summary>The cell at row, col if the code has reached it, else Nothing.</summary>
        Friend Function Find(row As Integer, col As Integer) As TableCell
            Dim cell As TableCell = Nothing
            _cells.TryGetValue(CLng(row) << 32 Or CLng(col), cell)
            Return cell
        End Function

        Friend ReadOnly Property All As IEnumerable(Of TableCell)
            Get
                Return _cells.Values
            End Get
        End Property
    End Class

    Public Class TableVectorCollection(Of T As {TableVector, New})
        Private ReadOnly _table As RenderTable
        Private ReadOnly _isRows As Boolean
        Private ReadOnly _items As New Dictionary(Of Integer, T)

        Friend Sub New(table As RenderTable, isRows As Boolean)
            _table = table
            _isRows = isRows
        End Sub

        Default Public ReadOnly Property Item(index As Integer) As T
            Get
                Dim v As T = Nothing
                If Not _items.TryGetValue(index, v) Then
                    v = New T()
                    _items(index) = v
                    If _isRows Then _table.Extend(index + 1, 0) Else _table.Extend(0, index + 1)
                End If
                Return v
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return If(_isRows, _table.RowCount, _table.ColCount)
            End Get
        End Property

        Friend Function Find(index As Integer) As T
            Dim v As T = Nothing
            _items.TryGetValue(index, v)
            Return v
        End Function
    End Class

    ''' <summary>A run of rows or columns; Header makes the run repeat on every page.</summary>
    Public Class TableVectorGroup
        Friend ReadOnly Start As Integer
        Friend ReadOnly Count As Integer
        Public Property Header As TableHeaderEnum

        Friend Sub New(start As Integer, count As Integer)
            Me.Start = start
            Me.Count = count
        End Sub
    End Class

    Public Class TableVectorGroupCollection
        Friend ReadOnly Groups As New List(Of TableVectorGroup)

        Default Public ReadOnly Property Item(start As Integer, count As Integer) As TableVectorGroup
            Get
                For Each g As TableVectorGroup In Groups
                    If g.Start = start AndAlso g.Count = count Then Return g
                Next
                Dim ng As New TableVectorGroup(start, count)
                Groups.Add(ng)
                Return ng
            End Get
        End Property
    End Class

    Public Class RenderTable
        Inherits RenderObject

        Friend RowCount As Integer
        Friend ColCount As Integer

        Public ReadOnly Property Cells As TableCellCollection
        Public ReadOnly Property Rows As TableVectorCollection(Of TableRow)
        Public ReadOnly Property Cols As TableVectorCollection(Of TableCol)
        Public ReadOnly Property RowGroups As New TableVectorGroupCollection
        Public ReadOnly Property ColGroups As New TableVectorGroupCollection
        Public ReadOnly Property CellStyle As New Style
        Public Property ColumnSizingMode As TableSizingModeEnum
        Public Property RowSizingMode As TableSizingModeEnum
        Public Property StretchColumns As StretchTableEnum
        Public Property StretchRows As StretchTableEnum

        Public Sub New()
            Cells = New TableCellCollection(Me)
            Rows = New TableVectorCollection(Of TableRow)(Me, True)
            Cols = New TableVectorCollection(Of TableCol)(Me, False)
            Width = ParentWidth
        End Sub

        Public Sub New(doc As C1PrintDocument)
            Me.New()
        End Sub

        Friend Sub Extend(rows As Integer, cols As Integer)
            If rows > RowCount Then RowCount = rows
            If cols > ColCount Then ColCount = cols
        End Sub

        ''' <summary>The number of leading rows that repeat at the top of every page.</summary>
        Friend ReadOnly Property HeaderRowCount As Integer
            Get
                Return Leading(RowGroups)
            End Get
        End Property

        ''' <summary>The number of leading columns that repeat at the left of every part of a table split across pages.</summary>
        Friend ReadOnly Property HeaderColCount As Integer
            Get
                Return Leading(ColGroups)
            End Get
        End Property

        Private Shared Function Leading(groups As TableVectorGroupCollection) As Integer
            Dim n As Integer = 0
            For Each g As TableVectorGroup In groups.Groups
                If g.Start = 0 AndAlso g.Header <> TableHeaderEnum.None Then n = Math.Max(n, g.Count)
            Next
            Return n
        End Function
    End Class

End Namespace

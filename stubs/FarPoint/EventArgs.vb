' Stands in for FarPoint Spread (FarPoint.Win.Spread): the arguments of the events the spread raises.

Namespace FarPoint.Win.Spread

    Public Class CellClickEventArgs
        Inherits EventArgs
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As Integer
        Public ReadOnly Property RowHeader As Boolean
        Public ReadOnly Property ColumnHeader As Boolean
        ''' <summary>Set to True to stop the spread acting on the click.</summary>
        Public Property Cancel As Boolean
        Friend Sub New(row As Integer, column As Integer, rowHeader As Boolean, columnHeader As Boolean)
            Me.Row = row : Me.Column = column : Me.RowHeader = rowHeader : Me.ColumnHeader = columnHeader
        End Sub
    End Class

    Public Class EditorNotifyEventArgs
        Inherits EventArgs
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As Integer
        Friend Sub New(row As Integer, column As Integer)
            Me.Row = row : Me.Column = column
        End Sub
    End Class

    Public Class ChangeEventArgs
        Inherits EventArgs
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As Integer
        Friend Sub New(row As Integer, column As Integer)
            Me.Row = row : Me.Column = column
        End Sub
    End Class

    Public Class EnterCellEventArgs
        Inherits EventArgs
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As Integer
        Friend Sub New(row As Integer, column As Integer)
            Me.Row = row : Me.Column = column
        End Sub
    End Class

    ''' <summary>The cell being left.</summary>
    Public Class LeaveCellEventArgs
        Inherits EventArgs
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As Integer
        Friend Sub New(row As Integer, column As Integer)
            Me.Row = row : Me.Column = column
        End Sub
    End Class

    Public Class DragMoveEventArgs
        Inherits EventArgs
        ''' <summary>Set to True to refuse the drag.</summary>
        Public Property Cancel As Boolean
    End Class

    ''' <summary>A row or column moved from FromIndex to the place before ToIndex (as counted before the move).</summary>
    Public Class DragMoveCompletedEventArgs
        Inherits EventArgs
        Public ReadOnly Property FromIndex As Integer
        Public ReadOnly Property ToIndex As Integer
        Friend Sub New(fromIndex As Integer, toIndex As Integer)
            Me.FromIndex = fromIndex : Me.ToIndex = toIndex
        End Sub
    End Class

    Public Class AutoSortingColumnEventArgs
        Inherits EventArgs
        Public ReadOnly Property Column As Integer
        Public ReadOnly Property Ascending As Boolean
        Public Property Cancel As Boolean
        ''' <summary>When False, the sheet's frozen trailing rows stay at the bottom.</summary>
        Public Property SortTrailingFrozenRows As Boolean = True
        Friend Sub New(column As Integer, ascending As Boolean)
            Me.Column = column : Me.Ascending = ascending
        End Sub
    End Class

    Public Class AutoSortedColumnEventArgs
        Inherits EventArgs
    End Class

    Public Class ActiveSheetChangingEventArgs
        Inherits EventArgs
        Public Property Cancel As Boolean
    End Class

    ''' <summary>Asks for the tip of the cell under the mouse: set ShowTip and TipText.</summary>
    Public Class TextTipFetchEventArgs
        Inherits EventArgs
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As Integer
        Public ReadOnly Property ColumnHeader As Boolean
        Public Property ShowTip As Boolean
        Public Property TipText As String
        Friend Sub New(row As Integer, column As Integer, columnHeader As Boolean, tipText As String)
            Me.Row = row : Me.Column = column : Me.ColumnHeader = columnHeader : Me.TipText = tipText
        End Sub
    End Class

    Public Class SubEditorOpeningEventArgs
        Inherits EventArgs
        Public Property Cancel As Boolean
    End Class

End Namespace

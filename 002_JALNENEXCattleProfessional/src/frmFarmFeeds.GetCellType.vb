Imports FarPoint.Win.Spread.CellType

Partial Public Class frmFarmFeeds
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The number cell type for a feed value column: counts (ppb, CFU/g) show whole numbers and
    ''' every other value two decimals, as on the other feed screens. The shared cell types are
    ''' the ones set up at start-up (SetUpCellFormatting).
    ''' </summary>
    Private Function GetCellType(ByVal Variable As String) As NumberCellType
        If Variable.Contains("(ppb)") OrElse Variable.Contains("(CFU/g)") Then
            Return Decimal0Cell
        End If
        Return Decimal2Cell
    End Function

End Class

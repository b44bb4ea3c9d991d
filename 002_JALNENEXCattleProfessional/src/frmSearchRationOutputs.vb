''' <summary>
''' Finds a ration output by any part of its label. Picking one raises RO_Selected with
''' Selected_RO (the label) and Selected_RO_Index (its position in the list given, which is the
''' output's row on the outputs grid).
''' </summary>
Public Class frmSearchRationOutputs
    Inherits frmSearchList

    Public Event RO_Selected(ByVal sender As Object, ByVal e As EventArgs)

    Public Selected_RO As String = ""
    Public Selected_RO_Index As Integer = -1

    Public Sub New(ByVal RO_Labels As List(Of String), ByVal X As Integer, ByVal Y As Integer)
        Labels = RO_Labels
        Set_Position(X, Y)
    End Sub

    Public Sub SetUp()
        Start_Search(RM.GetString("Search Ration Outputs"), RM.GetString("Select"))
    End Sub

    Protected Overrides Sub Picked(ByVal i As Integer)
        Selected_RO_Index = i
        Selected_RO = Labels(i)
        RaiseEvent RO_Selected(Me, EventArgs.Empty)
    End Sub

End Class

''' <summary>
''' Finds a mix output by any part of its label. Picking one raises MO_Selected with
''' Selected_MO (the label) and Selected_MO_Index (its position in the list given, which is the
''' output's row on the mix outputs grid).
''' </summary>
Public Class frmSearchMixOutputs
    Inherits frmSearchList

    Public Event MO_Selected(ByVal sender As Object, ByVal e As EventArgs)

    Public Selected_MO As String = ""
    Public Selected_MO_Index As Integer = -1

    Public Sub New(ByVal MO_Labels As List(Of String), ByVal X As Integer, ByVal Y As Integer)
        Labels = MO_Labels
        Set_Position(X, Y)
    End Sub

    Public Sub SetUp()
        Start_Search(RM.GetString("Search Mix Outputs"), RM.GetString("Select"))
    End Sub

    Protected Overrides Sub Picked(ByVal i As Integer)
        Selected_MO_Index = i
        Selected_MO = Labels(i)
        RaiseEvent MO_Selected(Me, EventArgs.Empty)
    End Sub

End Class

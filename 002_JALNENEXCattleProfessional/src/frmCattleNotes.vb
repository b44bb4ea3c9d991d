''' <summary>
''' Shows the notes of each cattle group (or, with Cattle False, each sheep and goat group); the
''' selected group's notes can be edited and are saved through Action__Edit_Cattle.
''' </summary>
Public Class frmCattleNotes
    Inherits frmNotes

    Private LocationNames As New List(Of String)
    Private GroupNames As New List(Of String)

    Public Sub New(ByVal Cattle As Boolean)
        Start_List("Group Notes", "Groups")
        For Each L As Loc In Farm.Locations
            For Each G As Cattle_Group In L.Cattle_Groups
                Dim IsSheepGoat As Boolean = G.AnimalType.Contains("Sheep") OrElse G.AnimalType.Contains("Goat")
                If IsSheepGoat <> Cattle Then
                    LocationNames.Add(L.Name)
                    GroupNames.Add(G.Name)
                    lstItems.Items.Add(L.Name & " - " & G.Name)
                End If
            Next
        Next
        If lstItems.Items.Count > 0 Then lstItems.SelectedIndex = 0
    End Sub

    Protected Overrides Function Get_Notes(ByVal Index As Integer) As String
        Return Farm.Locations(LocationNames(Index)).Get_Group(GroupNames(Index)).Notes
    End Function

    Protected Overrides Sub Save_Notes(ByVal Index As Integer, ByVal orgNotes As String, ByVal newNotes As String)
        Action__Edit_Cattle(LocationNames(Index), GroupNames(Index), "Notes", orgNotes, newNotes)
    End Sub

End Class

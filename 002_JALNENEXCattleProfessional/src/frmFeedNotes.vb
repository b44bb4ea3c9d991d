''' <summary>
''' Shows the notes of each farm feed; the selected feed's notes can be edited and are saved
''' through Action__Edit_Farm_Feed.
''' </summary>
Public Class frmFeedNotes
    Inherits frmNotes

    Private FeedIDs As New List(Of String)

    Public Sub New()
        Start_List("Feed Notes", "Farm Feeds")
        For Each ID As String In Farm.FeedIDs
            FeedIDs.Add(ID)
            lstItems.Items.Add(GetSimplestFeedID(ID))
        Next
        If lstItems.Items.Count > 0 Then lstItems.SelectedIndex = 0
    End Sub

    Protected Overrides Function Get_Notes(ByVal Index As Integer) As String
        Return Farm(FeedIDs(Index)).Notes
    End Function

    Protected Overrides Sub Save_Notes(ByVal Index As Integer, ByVal orgNotes As String, ByVal newNotes As String)
        Dim ID As String = FeedIDs(Index)
        Action__Edit_Farm_Feed(GetFeedName(ID), GetSource(ID), GetSourceID(ID), GetMill_ID(ID), "Notes", orgNotes, newNotes, Action_Caller.Farm_Feeds_Screen)
    End Sub

End Class

''' <summary>
''' Lets the user put the farm's mixes in a new order. The mixes keep their places among the
''' other farm feeds and take the new order among themselves; OK stores the farm feed order
''' through Reorder_Farm_Feeds and raises MixReordered.
''' </summary>
Public Class frmReorderComposites
    Inherits frmReorderList

    Public Event MixReordered(ByVal sender As Object, ByVal e As EventArgs)

    Public Sub New(ByVal MixIDs As List(Of String))
        Start_List(RM.GetString("Reorder Mixes"), "Select a mix and move it up or down.")
        For Each ID As String In MixIDs
            Add_Item(GetSimplestFeedID(ID), ID)
        Next
    End Sub

    Protected Overrides Sub Apply()
        ' The farm's feed list is walked in order; each slot that holds one of the listed mixes
        ' takes the next mix in the new order. Example: A, M1, B, M2 with M2 moved up gives
        ' A, M2, B, M1.
        Dim MixIDs As List(Of String) = Ordered(Of String)()
        Dim FeedIDs As New List(Of String)
        Dim Ranks As New List(Of Integer)
        Dim NextMix As Integer = 0
        For i As Integer = 0 To Farm.FeedIDs.Count - 1
            Dim ID As String = Farm.FeedIDs(i)
            If MixIDs.Contains(ID) AndAlso NextMix < MixIDs.Count Then
                ID = MixIDs(NextMix)
                NextMix += 1
            End If
            FeedIDs.Add(ID)
            Ranks.Add(i)
        Next
        Reorder_Farm_Feeds(FeedIDs, Ranks)
        RaiseEvent MixReordered(Me, EventArgs.Empty)
    End Sub

End Class

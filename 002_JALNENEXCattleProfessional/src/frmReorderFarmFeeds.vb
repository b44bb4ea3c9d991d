''' <summary>
''' Lets the user put all of the farm's feeds in a new order. OK stores it through
''' Reorder_Farm_Feeds, which reorders the farm and its database.
''' </summary>
Public Class frmReorderFarmFeeds
    Inherits frmReorderList

    Public Sub New()
        Start_List(RM.GetString("Reorder Farm Feeds"), "Select a feed and move it up or down.")
        For Each ID As String In Farm.FeedIDs
            Add_Item(GetSimplestFeedID(ID), ID)
        Next
    End Sub

    Protected Overrides Sub Apply()
        Reorder_Farm_Feeds(Ordered(Of String)(), Ranks())
    End Sub

End Class

Imports JALNENEX.Cattle_Class_Library

''' <summary>
''' Lets the user put the feeds of a group's recipe in a new order. OK stores the order through
''' Action__Reorder_Recipe_Feeds, which also refreshes the recipe screens showing the recipe.
''' </summary>
Public Class frmReorderRecipeFeeds
    Inherits frmReorderList

    Private C As clsCattle

    Public Sub New(ByVal C As clsCattle)
        Me.C = C
    End Sub

    Public Sub SetUp()
        Start_List(RM.GetString("Reorder Recipe Feeds") & " - " & C.RecipeName, "Select a feed and move it up or down.")
        For i As Integer = 0 To C.Ration.Recipe.Feeds.Count - 1
            Add_Item(GetSimplestFeedID(C.Ration.Recipe.FeedID(i)), C.Ration.Recipe.FeedID(i))
        Next
    End Sub

    Protected Overrides Sub Apply()
        Action__Reorder_Recipe_Feeds(C.RecipeName, Ordered(Of String)(), Ranks(), Action_Caller.Reorder_Recipe_Feeds, True)
    End Sub

End Class

''' <summary>
''' Lets the user put the farm's recipes in a new order. OK stores the order through
''' Action__Reorder_Recipes and raises RecipesReordered; Cancel, or closing the window, raises
''' RecipesReorderCanceled.
''' </summary>
Public Class frmReorderRecipes
    Inherits frmReorderList

    Public Event RecipesReordered(ByVal sender As Object, ByVal e As EventArgs)
    Public Event RecipesReorderCanceled(ByVal sender As Object, ByVal e As EventArgs)

    Private Reordered As Boolean = False

    Public Sub SetUp()
        Start_List(RM.GetString("Reorder Recipes"), "Select a recipe and move it up or down.")
        If Farm.Recipes IsNot Nothing Then
            For Each RecipeName As String In Farm.Recipes
                Add_Item(RecipeName, RecipeName)
            Next
        End If
    End Sub

    Protected Overrides Sub Apply()
        ' The whole list goes in its new order, each name with its new position.
        Action__Reorder_Recipes(Ordered(Of String)(), Ranks(), Action_Caller.Reorder_Recipes, True)
        Reordered = True
        RaiseEvent RecipesReordered(Me, EventArgs.Empty)
    End Sub

    Private Sub frmReorderRecipes_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        If Not Reordered Then RaiseEvent RecipesReorderCanceled(Me, EventArgs.Empty)
    End Sub

End Class

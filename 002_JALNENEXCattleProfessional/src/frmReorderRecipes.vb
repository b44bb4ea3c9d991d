''' <summary>
''' Lets the user put the farm's recipes in a new order. OK stores the order through
''' Action__Reorder_Recipes and raises RecipesReordered; Cancel, or closing the window, raises
''' RecipesReorderCanceled.
''' </summary>
Public Class frmReorderRecipes

    Public Event RecipesReordered(ByVal sender As Object, ByVal e As EventArgs)
    Public Event RecipesReorderCanceled(ByVal sender As Object, ByVal e As EventArgs)

    Private Reordered As Boolean = False

    Public Sub SetUp()
        Text = RM.GetString("Reorder Recipes")
        lblInstructions.Text = RM.GetString("Select a recipe and move it up or down.")
        btnUp.Text = RM.GetString("Move Up")
        btnDown.Text = RM.GetString("Move Down")
        btnOK.Text = RM.GetString("OK")
        btnCancel.Text = RM.GetString("Cancel")

        lstItems.Items.Clear()
        If Farm.Recipes IsNot Nothing Then
            For Each RecipeName As String In Farm.Recipes
                lstItems.Items.Add(RecipeName)
            Next
        End If
        If lstItems.Items.Count > 0 Then lstItems.SelectedIndex = 0
    End Sub

    Private Sub Move_Selected(ByVal Offset As Integer)
        Dim i As Integer = lstItems.SelectedIndex
        If i < 0 OrElse i + Offset < 0 OrElse i + Offset >= lstItems.Items.Count Then Exit Sub
        Dim Itm As Object = lstItems.Items(i)
        lstItems.Items.RemoveAt(i)
        lstItems.Items.Insert(i + Offset, Itm)
        lstItems.SelectedIndex = i + Offset
    End Sub

    Private Sub btnUp_Click(sender As Object, e As EventArgs) Handles btnUp.Click
        Move_Selected(-1)
    End Sub

    Private Sub btnDown_Click(sender As Object, e As EventArgs) Handles btnDown.Click
        Move_Selected(1)
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        ' The whole list goes in its new order, each name with its new position.
        Dim RecipeNames As New List(Of String)
        Dim Ranks As New List(Of Integer)
        For i As Integer = 0 To lstItems.Items.Count - 1
            RecipeNames.Add(CStr(lstItems.Items(i)))
            Ranks.Add(i)
        Next
        Action__Reorder_Recipes(RecipeNames, Ranks, Action_Caller.Reorder_Recipes, True)
        Reordered = True
        RaiseEvent RecipesReordered(Me, EventArgs.Empty)
        Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Close()
    End Sub

    Private Sub frmReorderRecipes_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        If Not Reordered Then RaiseEvent RecipesReorderCanceled(Me, EventArgs.Empty)
    End Sub

End Class

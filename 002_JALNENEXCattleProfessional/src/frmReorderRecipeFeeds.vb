Imports JALNENEX.Cattle_Class_Library

''' <summary>
''' Lets the user put the feeds of a group's recipe in a new order. OK stores the order through
''' Action__Reorder_Recipe_Feeds, which also refreshes the recipe screens showing the recipe.
''' </summary>
Public Class frmReorderRecipeFeeds

    Private C As clsCattle
    Private FeedIDs As List(Of String)

    Public Sub New(ByVal C As clsCattle)
        InitializeComponent()
        Me.C = C
    End Sub

    Public Sub SetUp()
        Text = RM.GetString("Reorder Recipe Feeds") & " - " & C.RecipeName
        lblInstructions.Text = RM.GetString("Select a feed and move it up or down.")
        btnUp.Text = RM.GetString("Move Up")
        btnDown.Text = RM.GetString("Move Down")
        btnOK.Text = RM.GetString("OK")
        btnCancel.Text = RM.GetString("Cancel")

        FeedIDs = New List(Of String)
        lstItems.Items.Clear()
        For i As Integer = 0 To C.Ration.Recipe.Feeds.Count - 1
            FeedIDs.Add(C.Ration.Recipe.FeedID(i))
            lstItems.Items.Add(GetSimplestFeedID(C.Ration.Recipe.FeedID(i)))
        Next
        If lstItems.Items.Count > 0 Then lstItems.SelectedIndex = 0
    End Sub

    Private Sub Move_Selected(ByVal Offset As Integer)
        Dim i As Integer = lstItems.SelectedIndex
        If i < 0 OrElse i + Offset < 0 OrElse i + Offset >= lstItems.Items.Count Then Exit Sub
        Dim Itm As Object = lstItems.Items(i)
        Dim ID As String = FeedIDs(i)
        lstItems.Items.RemoveAt(i)
        FeedIDs.RemoveAt(i)
        lstItems.Items.Insert(i + Offset, Itm)
        FeedIDs.Insert(i + Offset, ID)
        lstItems.SelectedIndex = i + Offset
    End Sub

    Private Sub btnUp_Click(sender As Object, e As EventArgs) Handles btnUp.Click
        Move_Selected(-1)
    End Sub

    Private Sub btnDown_Click(sender As Object, e As EventArgs) Handles btnDown.Click
        Move_Selected(1)
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        ' Each feed ID goes with its new position in the recipe.
        Dim Ranks As New List(Of Integer)
        For i As Integer = 0 To FeedIDs.Count - 1
            Ranks.Add(i)
        Next
        Action__Reorder_Recipe_Feeds(C.RecipeName, FeedIDs, Ranks, Action_Caller.Reorder_Recipe_Feeds, True)
        Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Close()
    End Sub

End Class

''' <summary>
''' Lets the user put all of the farm's feeds in a new order. OK stores it through
''' Reorder_Farm_Feeds, which reorders the farm and its database.
''' </summary>
Public Class frmReorderFarmFeeds

    Private FeedIDs As List(Of String)

    Public Sub New()
        InitializeComponent()

        Text = RM.GetString("Reorder Farm Feeds")
        lblInstructions.Text = RM.GetString("Select a feed and move it up or down.")
        btnUp.Text = RM.GetString("Move Up")
        btnDown.Text = RM.GetString("Move Down")
        btnOK.Text = RM.GetString("OK")
        btnCancel.Text = RM.GetString("Cancel")

        FeedIDs = New List(Of String)(Farm.FeedIDs)
        For Each ID As String In FeedIDs
            lstItems.Items.Add(GetSimplestFeedID(ID))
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
        Dim Ranks As New List(Of Integer)
        For i As Integer = 0 To FeedIDs.Count - 1
            Ranks.Add(i)
        Next
        Reorder_Farm_Feeds(FeedIDs, Ranks)
        Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Close()
    End Sub

End Class

''' <summary>
''' Lists the farm's feeds for the user to tick several to add to a mix at once. Add leaves
''' them in FeedIDs_Added and raises Feeds_Added.
''' </summary>
Public Class frmComposites_AddMultipleFeeds

    Public Event Feeds_Added(ByVal sender As Object, ByVal e As EventArgs)

    Public FeedIDs_Added As New List(Of String)

    Private FeedIDs As New List(Of String)

    Public Sub New()
        InitializeComponent()

        Text = RM.GetString("Add Feeds to Mix")
        lblFeeds.Text = RM.GetString("Tick the feeds to add") & ":"
        btnAdd.Text = RM.GetString("Add")
        btnCancel.Text = RM.GetString("Cancel")

        For Each ID As String In Farm.FeedIDs
            FeedIDs.Add(ID)
            clbFeeds.Items.Add(GetSimplestFeedID(ID))
        Next
    End Sub

    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        FeedIDs_Added = New List(Of String)
        For Each i As Integer In clbFeeds.CheckedIndices
            FeedIDs_Added.Add(FeedIDs(i))
        Next
        Close()
        If FeedIDs_Added.Count > 0 Then RaiseEvent Feeds_Added(Me, EventArgs.Empty)
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Close()
    End Sub

End Class

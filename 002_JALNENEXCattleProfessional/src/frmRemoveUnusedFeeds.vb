''' <summary>
''' Lists the farm feeds used in no recipe and no mix (water sources aside); the checked ones are
''' removed through Action__Delete_Unused_Farm_Feeds.
''' </summary>
Public Class frmRemoveUnusedFeeds

    Private FeedIDs As New List(Of String)

    Public Sub New()
        InitializeComponent()
        Me.Text = RM.GetString("Remove Unused Feeds")
        lblFeeds.Text = RM.GetString("These farm feeds are not used in any recipe or mix. Check the ones to remove.")
        btnAll.Text = RM.GetString("Select All")
        btnRemove.Text = RM.GetString("Remove")
        btnCancel.Text = RM.GetString("Cancel")
        For Each ID As String In Farm.FeedIDs
            If GetSourceID(ID) = "WATER" AndAlso GetSource(ID) = "JALNENEX" Then Continue For
            If FarmDB_Get_Recipes_with_FeedID(GetFeedName(ID), GetSource(ID), GetSourceID(ID), GetMill_ID(ID)).Count > 0 Then Continue For
            If FarmDB_Get_CompIDs_That_Contain(ID, Sim_CN).Count > 0 Then Continue For
            FeedIDs.Add(ID)
            clbFeeds.Items.Add(GetSimplestFeedID(ID))
        Next
        btnRemove.Enabled = FeedIDs.Count > 0
    End Sub

    Private Sub btnAll_Click(sender As Object, e As EventArgs) Handles btnAll.Click
        For i As Integer = 0 To clbFeeds.Items.Count - 1
            clbFeeds.SetItemChecked(i, True)
        Next
    End Sub

    Private Sub btnRemove_Click(sender As Object, e As EventArgs) Handles btnRemove.Click
        Dim ToRemove As New List(Of String)
        For Each i As Integer In clbFeeds.CheckedIndices
            ToRemove.Add(FeedIDs(i))
        Next
        If ToRemove.Count = 0 Then Exit Sub
        If MsgBox(RM.GetString("Remove the checked feeds from the farm?"), MsgBoxStyle.YesNo + MsgBoxStyle.Question, Me.Text) <> MsgBoxResult.Yes Then Exit Sub
        Action__Delete_Unused_Farm_Feeds(ToRemove)
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class

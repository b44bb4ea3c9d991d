''' <summary>
''' Lists the farm feeds used in no recipe and no mix (water sources aside); the checked ones are
''' removed through Action__Delete_Unused_Farm_Feeds.
''' </summary>
Public Class frmRemoveUnusedFeeds
    Inherits frmFeedChecklist

    ''' <summary>
    ''' Kept in step with the grid rows, so a row's Index picks its feed ID when removing.
    ''' </summary>
    Private FeedIDs As New List(Of String)

    Public Sub New()
        Start_List("Remove Unused Feeds", "These farm feeds are not used in any recipe or mix. Check the ones to remove.", "Remove", "Cancel", "Feed")
        btnAll.Visible = True
        For Each ID As String In Farm.FeedIDs
            ' JALNENEX water sources are never offered for removal.
            If GetSourceID(ID) = "WATER" AndAlso GetSource(ID) = "JALNENEX" Then Continue For
            If FarmDB_Get_Recipes_with_FeedID(GetFeedName(ID), GetSource(ID), GetSourceID(ID), GetMill_ID(ID)).Count > 0 Then Continue For
            If FarmDB_Get_CompIDs_That_Contain(ID, Sim_CN).Count > 0 Then Continue For
            FeedIDs.Add(ID)
            dgvFeeds.Rows.Add(False, GetSimplestFeedID(ID))
        Next
        btnOK.Enabled = FeedIDs.Count > 0
    End Sub

    Private Sub btnRemove_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Dim ToRemove As List(Of String) = Checked_Rows().Select(Function(R) FeedIDs(R.Index)).ToList()
        ' With nothing checked the window stays open and nothing is asked.
        If ToRemove.Count = 0 Then Exit Sub
        If MsgBox(RM.GetString("Remove the checked feeds from the farm?"), MsgBoxStyle.YesNo + MsgBoxStyle.Question, Me.Text) <> MsgBoxResult.Yes Then Exit Sub
        Action__Delete_Unused_Farm_Feeds(ToRemove)
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class

''' <summary>
''' Unlocks the password-protected feeds among the farm feeds handed to SetUp: each listed feed
''' whose password is the one entered, or is among the saved feed passwords, loses its password.
''' </summary>
Public Class frmUnlockAllFarmFeeds

    ''' <summary>
    ''' Holds feed IDs in the same order as the lstFeeds items, so an index in one list is the same
    ''' index in the other.
    ''' </summary>
    Private Locked_FeedIDs As New List(Of String)

    Public Sub SetUp(ByVal FeedIDs As List(Of String))
        Me.Text = RM.GetString("Unlock All Farm Feeds")
        lblInfo.Text = RM.GetString("Password-protected feeds") & ":"
        lblPassword.Text = RM.GetString("Password") & ":"
        btnUnlock.Text = RM.GetString("Unlock")
        btnClose.Text = RM.GetString("Close")
        Locked_FeedIDs.Clear()
        lstFeeds.Items.Clear()
        For Each FeedID As String In FeedIDs
            ' Only feeds with a non-empty PWD are listed.
            If Farm(FeedID).PWD <> "" Then
                Locked_FeedIDs.Add(FeedID)
                lstFeeds.Items.Add(GetSimplestFeedID(FeedID))
            End If
        Next
        btnUnlock.Enabled = Locked_FeedIDs.Count > 0
    End Sub

    Private Sub btnUnlock_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUnlock.Click
        Dim Entered_Hash As String = GetFeedPasswordHash(txtPassword.Text)
        Dim Unlocked As New List(Of String)
        For Each FeedID As String In Locked_FeedIDs
            Dim Feed As Fd = Farm(FeedID)
            ' An empty password box never matches by hash. A feed can still be unlocked when its
            ' stored password is among the saved ones.
            If (txtPassword.Text <> "" AndAlso Feed.PWD = Entered_Hash) OrElse Feed_Password_Present(Feed.PWD) Then
                ' Changes the feed's password from its current value to empty.
                Action__Set_Feed_Password(Feed.Name, Feed.Source, Feed.SourceID, Feed.Mill_ID, Feed.PWD, "", Action_Caller.Unlock_All_Feeds_Screen, True)
                Unlocked.Add(FeedID)
            End If
        Next
        For Each FeedID As String In Unlocked
            ' The item is removed from the list box first, while IndexOf can still find the feed's
            ' position in Locked_FeedIDs.
            lstFeeds.Items.RemoveAt(Locked_FeedIDs.IndexOf(FeedID))
            Locked_FeedIDs.Remove(FeedID)
        Next
        txtPassword.Text = ""
        btnUnlock.Enabled = Locked_FeedIDs.Count > 0
        ' Reports zero when no feed matched.
        MsgBox(Unlocked.Count & " " & RM.GetString("feed(s) unlocked."), MsgBoxStyle.Information, Me.Text)
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class

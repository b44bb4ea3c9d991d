''' <summary>
''' Lists the farm's feeds with the recipe's feeds ticked. The user ticks feeds to add and
''' clears feeds to remove; OK fills FeedIDs_Added and FeedIDs_Removed, closes the window and
''' raises Selections_Made when either holds a feed.
''' </summary>
Public Class frmAdd_Remove_Ration_Feeds
    Inherits frmTickFeeds

    Public Event Selections_Made(ByVal sender As Object, ByVal e As EventArgs)

    Public FarmFds As New List(Of Fd)
    Public RecipeFds As New List(Of Fd)
    Public RecipeUnFed_Fds As New List(Of String)

    Public FeedIDs_Added As New List(Of String)
    Public FeedIDs_Removed As New List(Of String)

    Private FeedIDs As New List(Of String)
    Private RecipeFeedIDs As New List(Of String)

    Public Sub SetUp()
        Set_Texts(RM.GetString("Add/Remove Ration Feeds"), RM.GetString("Tick the feeds to include in this ration") & ":", RM.GetString("OK"))
        AcceptButton = btnOK

        RecipeFeedIDs.Clear()
        For Each F As Fd In RecipeFds
            RecipeFeedIDs.Add(F.ID)
        Next

        FeedIDs.Clear()
        clbFeeds.Items.Clear()
        For Each F As Fd In FarmFds
            FeedIDs.Add(F.ID)
            Dim Label As String = GetSimplestFeedID(F.ID)
            If RecipeUnFed_Fds.Contains(F.ID) Then Label &= "  (" & RM.GetString("UNFED") & ")"
            clbFeeds.Items.Add(Label, RecipeFeedIDs.Contains(F.ID))
        Next
    End Sub

    Protected Overrides Sub Apply()
        FeedIDs_Added = New List(Of String)
        FeedIDs_Removed = New List(Of String)
        For i As Integer = 0 To FeedIDs.Count - 1
            Dim InRecipe As Boolean = RecipeFeedIDs.Contains(FeedIDs(i))
            If clbFeeds.GetItemChecked(i) AndAlso Not InRecipe Then FeedIDs_Added.Add(FeedIDs(i))
            If Not clbFeeds.GetItemChecked(i) AndAlso InRecipe Then FeedIDs_Removed.Add(FeedIDs(i))
        Next
        Close()
        If FeedIDs_Added.Count > 0 OrElse FeedIDs_Removed.Count > 0 Then
            RaiseEvent Selections_Made(Me, EventArgs.Empty)
        End If
    End Sub

End Class

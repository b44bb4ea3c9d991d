''' <summary>
''' Lists a mix's feeds, each with its type, for the user to tick the ones to take out. Remove
''' leaves them in selected_FeedIDs and raises FeedsRemoved; the caller takes them out of the mix
''' and closes this window when that succeeds.
''' </summary>
Public Class frmRemoveFeeds
    Inherits frmTickFeeds

    Public Event FeedsRemoved(ByVal sender As Object, ByVal e As EventArgs)

    Public selected_FeedIDs As New List(Of String)

    Private FeedIDs As List(Of String)

    Public Sub New(ByVal FeedIDs As List(Of String), ByVal FeedTypes As List(Of String))
        Me.FeedIDs = FeedIDs
        Set_Texts(RM.GetString("Remove Feeds"), RM.GetString("Tick the feeds to remove") & ":", RM.GetString("Remove"))

        For i As Integer = 0 To FeedIDs.Count - 1
            If i < FeedTypes.Count Then
                clbFeeds.Items.Add(GetSimplestFeedID(FeedIDs(i)) & "   (" & FeedTypes(i) & ")")
            Else
                clbFeeds.Items.Add(GetSimplestFeedID(FeedIDs(i)))
            End If
        Next
    End Sub

    Protected Overrides Sub Apply()
        selected_FeedIDs = New List(Of String)
        For Each i As Integer In clbFeeds.CheckedIndices
            selected_FeedIDs.Add(FeedIDs(i))
        Next
        If selected_FeedIDs.Count = 0 Then
            MsgBox(RM.GetString("Please tick at least one feed to remove."), MsgBoxStyle.Information, Text)
            Exit Sub
        End If
        RaiseEvent FeedsRemoved(Me, EventArgs.Empty)
    End Sub

End Class

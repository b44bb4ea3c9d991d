''' <summary>
''' Shows the notes of each farm feed; the selected feed's notes can be edited and are saved
''' through Action__Edit_Farm_Feed. Leaving a changed note asks whether to save it.
''' </summary>
Public Class frmFeedNotes

    Private FeedIDs As New List(Of String)
    Private curIndex As Integer = -1
    Private orgNotes As String = ""

    Public Sub New()
        InitializeComponent()
        Me.Text = RM.GetString("Feed Notes")
        lblList.Text = RM.GetString("Farm Feeds")
        lblNotes.Text = RM.GetString("Notes")
        btnSave.Text = RM.GetString("Save")
        btnClose.Text = RM.GetString("Close")
        For i As Integer = 0 To Farm.FeedIDs.Count - 1
            FeedIDs.Add(Farm.FeedIDs(i))
            lstFeeds.Items.Add(GetSimplestFeedID(Farm.FeedIDs(i)))
        Next
        txtNotes.Enabled = False
        btnSave.Enabled = False
        If lstFeeds.Items.Count > 0 Then lstFeeds.SelectedIndex = 0
    End Sub

    Private Function Save_If_Changed(ByVal Ask As Boolean) As Boolean
        If curIndex < 0 OrElse txtNotes.Text = orgNotes Then Return True
        If Ask Then
            Select Case MsgBox(RM.GetString("Save the changes to the notes of") & " " & GetSimplestFeedID(FeedIDs(curIndex)) & "?", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question, Me.Text)
                Case MsgBoxResult.Cancel : Return False
                Case MsgBoxResult.No : Return True
            End Select
        End If
        Dim ID As String = FeedIDs(curIndex)
        Action__Edit_Farm_Feed(GetFeedName(ID), GetSource(ID), GetSourceID(ID), GetMill_ID(ID), "Notes", orgNotes, txtNotes.Text, Action_Caller.Farm_Feeds_Screen)
        orgNotes = txtNotes.Text
        Return True
    End Function

    Private Sub lstFeeds_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstFeeds.SelectedIndexChanged
        If lstFeeds.SelectedIndex = curIndex Then Exit Sub
        If Not Save_If_Changed(True) Then
            lstFeeds.SelectedIndex = curIndex
            Exit Sub
        End If
        curIndex = lstFeeds.SelectedIndex
        If curIndex >= 0 Then
            orgNotes = Farm(FeedIDs(curIndex)).Notes
            If IsNothing(orgNotes) Then orgNotes = ""
            txtNotes.Text = orgNotes
            txtNotes.Enabled = True
        Else
            txtNotes.Text = ""
            txtNotes.Enabled = False
        End If
        btnSave.Enabled = False
    End Sub

    Private Sub txtNotes_TextChanged(sender As Object, e As EventArgs) Handles txtNotes.TextChanged
        btnSave.Enabled = curIndex >= 0 AndAlso txtNotes.Text <> orgNotes
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Save_If_Changed(False)
        btnSave.Enabled = False
    End Sub

    Private Sub frmFeedNotes_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Not Save_If_Changed(True) Then e.Cancel = True
    End Sub

End Class

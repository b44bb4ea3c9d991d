''' <summary>
''' The notes screen that the feed and group notes screens share: the items are listed on the
''' left and the selected item's notes can be edited on the right. Leaving a changed note asks
''' whether to save it; each screen lists its items and reads and saves their notes.
''' </summary>
Public Class frmNotes

    Private curIndex As Integer = -1
    Private orgNotes As String = ""

    ''' <summary>
    ''' Sets the window's texts; the items are listed after this with lstItems.Items.Add.
    ''' </summary>
    Protected Sub Start_List(ByVal Title As String, ByVal ListLabel As String)
        Me.Text = RM.GetString(Title)
        lblList.Text = RM.GetString(ListLabel)
        lblNotes.Text = RM.GetString("Notes")
        btnSave.Text = RM.GetString("Save")
        btnClose.Text = RM.GetString("Close")
        txtNotes.Enabled = False
        btnSave.Enabled = False
    End Sub

    ''' <summary>
    ''' The notes of item Index.
    ''' </summary>
    Protected Overridable Function Get_Notes(ByVal Index As Integer) As String
        Return ""
    End Function

    ''' <summary>
    ''' Stores the changed notes of item Index.
    ''' </summary>
    Protected Overridable Sub Save_Notes(ByVal Index As Integer, ByVal orgNotes As String, ByVal newNotes As String)
    End Sub

    Private Function Save_If_Changed(ByVal Ask As Boolean) As Boolean
        If curIndex < 0 OrElse txtNotes.Text = orgNotes Then Return True
        If Ask Then
            Select Case MsgBox(RM.GetString("Save the changes to the notes of") & " " & CStr(lstItems.Items(curIndex)) & "?", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question, Me.Text)
                Case MsgBoxResult.Cancel : Return False
                Case MsgBoxResult.No : Return True
            End Select
        End If
        Save_Notes(curIndex, orgNotes, txtNotes.Text)
        orgNotes = txtNotes.Text
        Return True
    End Function

    Private Sub lstItems_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstItems.SelectedIndexChanged
        If lstItems.SelectedIndex = curIndex Then Exit Sub
        If Not Save_If_Changed(True) Then
            lstItems.SelectedIndex = curIndex
            Exit Sub
        End If
        curIndex = lstItems.SelectedIndex
        If curIndex >= 0 Then
            orgNotes = If(Get_Notes(curIndex), "")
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

    Private Sub frmNotes_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Not Save_If_Changed(True) Then e.Cancel = True
    End Sub

End Class

''' <summary>
''' Shows the notes of each cattle group (or, with Cattle False, each sheep and goat group); the
''' selected group's notes can be edited and are saved through Action__Edit_Cattle.
''' </summary>
Public Class frmCattleNotes

    Private LocationNames As New List(Of String)
    Private GroupNames As New List(Of String)
    Private curIndex As Integer = -1
    Private orgNotes As String = ""

    Public Sub New(ByVal Cattle As Boolean)
        InitializeComponent()
        Me.Text = RM.GetString("Group Notes")
        lblList.Text = RM.GetString("Groups")
        lblNotes.Text = RM.GetString("Notes")
        btnSave.Text = RM.GetString("Save")
        btnClose.Text = RM.GetString("Close")
        For Each L As Loc In Farm.Locations
            For Each G As Cattle_Group In L.Cattle_Groups
                Dim IsSheepGoat As Boolean = G.AnimalType.Contains("Sheep") OrElse G.AnimalType.Contains("Goat")
                If IsSheepGoat <> Cattle Then
                    LocationNames.Add(L.Name)
                    GroupNames.Add(G.Name)
                    lstGroups.Items.Add(L.Name & " - " & G.Name)
                End If
            Next
        Next
        txtNotes.Enabled = False
        btnSave.Enabled = False
        If lstGroups.Items.Count > 0 Then lstGroups.SelectedIndex = 0
    End Sub

    Private Function Save_If_Changed(ByVal Ask As Boolean) As Boolean
        If curIndex < 0 OrElse txtNotes.Text = orgNotes Then Return True
        If Ask Then
            Select Case MsgBox(RM.GetString("Save the changes to the notes of") & " " & CStr(lstGroups.Items(curIndex)) & "?", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question, Me.Text)
                Case MsgBoxResult.Cancel : Return False
                Case MsgBoxResult.No : Return True
            End Select
        End If
        Action__Edit_Cattle(LocationNames(curIndex), GroupNames(curIndex), "Notes", orgNotes, txtNotes.Text)
        orgNotes = txtNotes.Text
        Return True
    End Function

    Private Sub lstGroups_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstGroups.SelectedIndexChanged
        If lstGroups.SelectedIndex = curIndex Then Exit Sub
        If Not Save_If_Changed(True) Then
            lstGroups.SelectedIndex = curIndex
            Exit Sub
        End If
        curIndex = lstGroups.SelectedIndex
        If curIndex >= 0 Then
            orgNotes = Farm.Locations(LocationNames(curIndex)).Get_Group(GroupNames(curIndex)).Notes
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

    Private Sub frmCattleNotes_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Not Save_If_Changed(True) Then e.Cancel = True
    End Sub

End Class

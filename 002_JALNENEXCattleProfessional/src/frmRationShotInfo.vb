''' <summary>
''' Asks for the name and notes of a new ration shot. OK raises RationShotInfoSet with RS_Name
''' and RS_Notes; the recipe screen then takes the shot and closes this window.
''' </summary>
Public Class frmRationShotInfo

    Public Event RationShotInfoSet(ByVal sender As Object, ByVal e As EventArgs)

    Public RS_Name As String
    Public RS_Notes As String

    Public Sub New(ByVal Location As String, ByVal RS_Name As String, ByVal RS_Notes As String)
        InitializeComponent()
        Me.RS_Name = RS_Name
        Me.RS_Notes = RS_Notes

        Text = RM.GetString("Ration Shot") & " - " & Location
        lblName.Text = RM.GetString("Name") & ":"
        lblNotes.Text = RM.GetString("Notes") & ":"
        btnOK.Text = RM.GetString("OK")
        btnCancel.Text = RM.GetString("Cancel")
        txtName.Text = RS_Name
        txtNotes.Text = RS_Notes
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If Trim(txtName.Text) = "" Then
            MsgBox(RM.GetString("Please enter a name for this ration shot."), MsgBoxStyle.Information, Text)
            Exit Sub
        End If
        RS_Name = Trim(txtName.Text)
        RS_Notes = txtNotes.Text
        RaiseEvent RationShotInfoSet(Me, EventArgs.Empty)
        Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Close()
    End Sub

End Class

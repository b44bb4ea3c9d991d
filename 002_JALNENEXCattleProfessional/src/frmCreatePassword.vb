''' <summary>
''' Asks for a new password twice. OK raises PasswordCreated once both entries match and are not
''' empty; Cancel closes without raising it, so the callers' password stays "".
''' </summary>
Public Class frmCreatePassword

    Public Event PasswordCreated As EventHandler

    Public Property Password As String = ""

    Public Sub New(ByVal PasswordName As String)
        InitializeComponent()
        Me.Text = PasswordName
        lblPassword.Text = RM.GetString("Password") & ":"
        lblConfirm.Text = RM.GetString("Confirm Password") & ":"
        btnOK.Text = RM.GetString("OK")
        btnCancel.Text = RM.GetString("Cancel")
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If txtPassword.Text = "" Then
            MsgBox(RM.GetString("Please enter a password."), MsgBoxStyle.Information, Me.Text)
            Exit Sub
        End If
        If txtPassword.Text <> txtConfirm.Text Then
            MsgBox(RM.GetString("The passwords do not match.") & "  " & RM.GetString("Please try again."), MsgBoxStyle.Information, Me.Text)
            txtConfirm.Text = ""
            txtConfirm.Focus()
            Exit Sub
        End If
        Password = txtPassword.Text
        RaiseEvent PasswordCreated(Me, EventArgs.Empty)
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

End Class

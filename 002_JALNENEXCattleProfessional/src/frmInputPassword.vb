''' <summary>
''' Asks for a password. OK and Cancel both raise PasswordEntered before the dialog closes: OK
''' with the text entered, Cancel with "CANCEL", which the callers check for. Closing the window
''' any other way raises nothing.
''' </summary>
Public Class frmInputPassword

    Public Event PasswordEntered As EventHandler

    Public Property Password As String = ""

    Public Sub New(ByVal PasswordName As String)
        InitializeComponent()
        Me.Text = PasswordName
        lblPrompt.Text = RM.GetString("Please enter the password") & " (" & PasswordName & "):"
        btnOK.Text = RM.GetString("OK")
        btnCancel.Text = RM.GetString("Cancel")
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Password = txtPassword.Text
        RaiseEvent PasswordEntered(Me, EventArgs.Empty)
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Password = "CANCEL"
        RaiseEvent PasswordEntered(Me, EventArgs.Empty)
        Me.Close()
    End Sub

End Class

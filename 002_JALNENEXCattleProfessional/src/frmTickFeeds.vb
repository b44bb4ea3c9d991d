''' <summary>
''' The ticked list of feeds that the add and remove feed dialogs share: OK calls Apply, which
''' each dialog overrides; Cancel closes the window.
''' </summary>
Public Class frmTickFeeds

    Protected Sub Set_Texts(ByVal Title As String, ByVal Prompt As String, ByVal OK_Text As String)
        Text = Title
        lblFeeds.Text = Prompt
        btnOK.Text = OK_Text
        btnCancel.Text = RM.GetString("Cancel")
    End Sub

    Protected Overridable Sub Apply()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Apply()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Close()
    End Sub

End Class

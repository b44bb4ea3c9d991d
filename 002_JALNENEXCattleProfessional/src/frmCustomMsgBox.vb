''' <summary>
''' A message box for messages too long for MsgBox (lists of feeds): the text scrolls, and OK or
''' Cancel is returned by ShowDialog.
''' </summary>
Public Class frmCustomMsgBox

    Public Sub New(ByVal Title As String, ByVal Message As String)
        InitializeComponent()
        Me.Text = Title
        txtMessage.Text = Message.Replace(vbTab, "    ")
        txtMessage.Select(0, 0)
        btnOK.Text = RM.GetString("OK")
        btnCancel.Text = RM.GetString("Cancel")
    End Sub

End Class

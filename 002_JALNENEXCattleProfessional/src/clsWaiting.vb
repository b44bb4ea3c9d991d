''' <summary>
''' A small "please wait" window shown while a long action runs on the UI thread. Show puts it
''' up and paints it at once; Close takes it down.
''' </summary>
Public Class clsWaiting
    Private WaitForm As Form
    Private lblHeader As Label
    Private lblMessage As Label

    Public Sub New(ByVal Title As String, ByVal Header As String, ByVal Message As String)
        WaitForm = New Form
        With WaitForm
            .Text = RM.GetString(Title)
            .FormBorderStyle = FormBorderStyle.FixedDialog
            .ControlBox = False
            .ShowInTaskbar = False
            .StartPosition = FormStartPosition.CenterScreen
            .ClientSize = New Size(320, 90)
            .TopMost = True
        End With
        lblHeader = New Label With {.Text = RM.GetString(Header), .Font = New Font("Segoe UI", 10.0!, FontStyle.Bold),
                                    .AutoSize = False, .Bounds = New Rectangle(12, 12, 296, 28)}
        lblMessage = New Label With {.Text = RM.GetString(Message), .AutoSize = False, .Bounds = New Rectangle(12, 48, 296, 28)}
        WaitForm.Controls.Add(lblHeader)
        WaitForm.Controls.Add(lblMessage)
    End Sub

    Public Sub Show()
        WaitForm.Show()
        ' The work that follows runs on this thread, so the window is painted now.
        WaitForm.Refresh()
        Application.DoEvents()
    End Sub

    Public Sub Close()
        WaitForm.Close()
        WaitForm.Dispose()
    End Sub
End Class

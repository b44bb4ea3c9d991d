''' <summary>
''' Shows the optimizer flowchart picture; opened, not modal, from the recipe screen's Optimizer
''' Flowchart button.
''' </summary>
Public Class frmOptFlowchart

    Private Sub frmOptFlowchart_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = RM.GetString("Optimizer Flowchart")
        btnClose.Text = RM.GetString("Close")
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class

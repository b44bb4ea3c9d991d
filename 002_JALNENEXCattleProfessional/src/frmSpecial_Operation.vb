''' <summary>
''' The Special Operations dialog. The user picks an operation and passes the request code shown
''' here to JALNENEX, who sends back the operation code that Process_Special_Op checks against it.
''' A new request code is made each time the dialog opens.
''' </summary>
Public Class frmSpecial_Operation

    Private OpRequestCode As String

    Private Sub frmSpecial_Operation_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = RM.GetString("Special Operations")
        lblOperation.Text = RM.GetString("Operation") & ":"
        lblRequestCode.Text = RM.GetString("Request Code") & ":"
        lblOpCode.Text = RM.GetString("Operation Code") & ":"
        btnProcess.Text = RM.GetString("Process")
        btnClose.Text = RM.GetString("Close")

        cboOperation.Items.Clear()
        cboOperation.Items.AddRange(New String() {"Reset All", "Reset Settings", "Reset License", "SFG", "Custom_Report_Designer", "Sheep/Goats"})
        cboOperation.SelectedIndex = 0

        OpRequestCode = Guid.NewGuid.ToString("N").Substring(0, 8).ToUpper
        txtRequestCode.Text = OpRequestCode
    End Sub

    Private Sub btnProcess_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnProcess.Click
        Dim Result As String = Process_Special_Op(CStr(cboOperation.SelectedItem), OpRequestCode, Trim(txtOpCode.Text))
        Select Case Result
            Case "CANCEL"
            Case "INVALID"
                MsgBox(RM.GetString("The operation code is not valid for this request code."), MsgBoxStyle.Information, RM.GetString("Invalid Operation Code"))
            Case "INVALID DATE"
                MsgBox(RM.GetString("The operation code has expired."), MsgBoxStyle.Information, RM.GetString("Invalid Operation Code"))
            Case Else
                MsgBox(Result, MsgBoxStyle.Information, RM.GetString("Special Operations"))
                Me.Close()
        End Select
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class

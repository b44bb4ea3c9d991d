<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSpecial_Operation
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblOperation = New System.Windows.Forms.Label()
        Me.cboOperation = New System.Windows.Forms.ComboBox()
        Me.lblRequestCode = New System.Windows.Forms.Label()
        Me.txtRequestCode = New System.Windows.Forms.TextBox()
        Me.lblOpCode = New System.Windows.Forms.Label()
        Me.txtOpCode = New System.Windows.Forms.TextBox()
        Me.btnProcess = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblOperation
        '
        Me.lblOperation.Location = New System.Drawing.Point(12, 15)
        Me.lblOperation.Name = "lblOperation"
        Me.lblOperation.Size = New System.Drawing.Size(110, 21)
        Me.lblOperation.TabIndex = 0
        Me.lblOperation.Text = "Operation:"
        Me.lblOperation.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboOperation
        '
        Me.cboOperation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOperation.Location = New System.Drawing.Point(128, 15)
        Me.cboOperation.Name = "cboOperation"
        Me.cboOperation.Size = New System.Drawing.Size(260, 21)
        Me.cboOperation.TabIndex = 1
        '
        'lblRequestCode
        '
        Me.lblRequestCode.Location = New System.Drawing.Point(12, 47)
        Me.lblRequestCode.Name = "lblRequestCode"
        Me.lblRequestCode.Size = New System.Drawing.Size(110, 21)
        Me.lblRequestCode.TabIndex = 2
        Me.lblRequestCode.Text = "Request Code:"
        Me.lblRequestCode.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtRequestCode
        '
        Me.txtRequestCode.Location = New System.Drawing.Point(128, 47)
        Me.txtRequestCode.Name = "txtRequestCode"
        Me.txtRequestCode.ReadOnly = True
        Me.txtRequestCode.Size = New System.Drawing.Size(260, 20)
        Me.txtRequestCode.TabIndex = 3
        '
        'lblOpCode
        '
        Me.lblOpCode.Location = New System.Drawing.Point(12, 79)
        Me.lblOpCode.Name = "lblOpCode"
        Me.lblOpCode.Size = New System.Drawing.Size(110, 21)
        Me.lblOpCode.TabIndex = 4
        Me.lblOpCode.Text = "Operation Code:"
        Me.lblOpCode.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtOpCode
        '
        Me.txtOpCode.Location = New System.Drawing.Point(128, 79)
        Me.txtOpCode.Name = "txtOpCode"
        Me.txtOpCode.Size = New System.Drawing.Size(260, 20)
        Me.txtOpCode.TabIndex = 5
        '
        'btnProcess
        '
        Me.btnProcess.Location = New System.Drawing.Point(232, 115)
        Me.btnProcess.Name = "btnProcess"
        Me.btnProcess.Size = New System.Drawing.Size(75, 24)
        Me.btnProcess.TabIndex = 6
        Me.btnProcess.Text = "Process"
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Location = New System.Drawing.Point(313, 115)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 24)
        Me.btnClose.TabIndex = 7
        Me.btnClose.Text = "Close"
        '
        'frmSpecial_Operation
        '
        Me.AcceptButton = Me.btnProcess
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(404, 151)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnProcess)
        Me.Controls.Add(Me.txtOpCode)
        Me.Controls.Add(Me.lblOpCode)
        Me.Controls.Add(Me.txtRequestCode)
        Me.Controls.Add(Me.lblRequestCode)
        Me.Controls.Add(Me.cboOperation)
        Me.Controls.Add(Me.lblOperation)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSpecial_Operation"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Special Operations"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblOperation As System.Windows.Forms.Label
    Friend WithEvents cboOperation As System.Windows.Forms.ComboBox
    Friend WithEvents lblRequestCode As System.Windows.Forms.Label
    Friend WithEvents txtRequestCode As System.Windows.Forms.TextBox
    Friend WithEvents lblOpCode As System.Windows.Forms.Label
    Friend WithEvents txtOpCode As System.Windows.Forms.TextBox
    Friend WithEvents btnProcess As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDMT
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblGroup = New System.Windows.Forms.Label()
        Me.lblFarmID = New System.Windows.Forms.Label()
        Me.lblUserID = New System.Windows.Forms.Label()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblGroup
        '
        Me.lblGroup.Location = New System.Drawing.Point(12, 12)
        Me.lblGroup.Size = New System.Drawing.Size(360, 17)
        Me.lblGroup.Text = "Group:"
        Me.lblGroup.Name = "lblGroup"
        Me.lblGroup.TabIndex = 0
        '
        'lblFarmID
        '
        Me.lblFarmID.Location = New System.Drawing.Point(12, 35)
        Me.lblFarmID.Size = New System.Drawing.Size(360, 17)
        Me.lblFarmID.Text = "Farm Tracker ID:"
        Me.lblFarmID.Name = "lblFarmID"
        Me.lblFarmID.TabIndex = 1
        '
        'lblUserID
        '
        Me.lblUserID.Location = New System.Drawing.Point(12, 58)
        Me.lblUserID.Size = New System.Drawing.Size(360, 17)
        Me.lblUserID.Text = "Dairy Margin Tracker ID:"
        Me.lblUserID.Name = "lblUserID"
        Me.lblUserID.TabIndex = 2
        '
        'lblStatus
        '
        Me.lblStatus.Location = New System.Drawing.Point(12, 84)
        Me.lblStatus.Size = New System.Drawing.Size(360, 30)
        Me.lblStatus.Text = ""
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.TabIndex = 3
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(297, 115)
        Me.btnClose.Size = New System.Drawing.Size(75, 25)
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        Me.btnClose.Name = "btnClose"
        Me.btnClose.TabIndex = 4
        '
        'frmDMT
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(384, 150)
        Me.Controls.Add(Me.lblGroup)
        Me.Controls.Add(Me.lblFarmID)
        Me.Controls.Add(Me.lblUserID)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.btnClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.CancelButton = Me.btnClose
        Me.Name = "frmDMT"
        Me.Text = "Dairy Margin Tracker"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblGroup As System.Windows.Forms.Label
    Friend WithEvents lblFarmID As System.Windows.Forms.Label
    Friend WithEvents lblUserID As System.Windows.Forms.Label
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetOptFCs_Factor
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
        Me.lblFactor = New System.Windows.Forms.Label()
        Me.nudFactor = New System.Windows.Forms.NumericUpDown()
        Me.radDM = New System.Windows.Forms.RadioButton()
        Me.radAF = New System.Windows.Forms.RadioButton()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        CType(Me.nudFactor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblFactor
        '
        Me.lblFactor.Location = New System.Drawing.Point(12, 14)
        Me.lblFactor.Size = New System.Drawing.Size(230, 17)
        Me.lblFactor.Text = "Allowed change from the amounts fed (%):"
        Me.lblFactor.Name = "lblFactor"
        Me.lblFactor.TabIndex = 0
        '
        'nudFactor
        '
        Me.nudFactor.Location = New System.Drawing.Point(248, 12)
        Me.nudFactor.Size = New System.Drawing.Size(74, 20)
        Me.nudFactor.DecimalPlaces = 1
        Me.nudFactor.Maximum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.nudFactor.Value = New Decimal(New Integer() {20, 0, 0, 0})
        Me.nudFactor.Name = "nudFactor"
        Me.nudFactor.TabIndex = 1
        '
        'radDM
        '
        Me.radDM.Location = New System.Drawing.Point(15, 45)
        Me.radDM.Size = New System.Drawing.Size(140, 17)
        Me.radDM.Text = "DM Basis"
        Me.radDM.Checked = True
        Me.radDM.TabStop = True
        Me.radDM.UseVisualStyleBackColor = True
        Me.radDM.Name = "radDM"
        Me.radDM.TabIndex = 2
        '
        'radAF
        '
        Me.radAF.Location = New System.Drawing.Point(15, 68)
        Me.radAF.Size = New System.Drawing.Size(140, 17)
        Me.radAF.Text = "As-Fed Basis"
        Me.radAF.UseVisualStyleBackColor = True
        Me.radAF.Name = "radAF"
        Me.radAF.TabIndex = 3
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(166, 95)
        Me.btnOK.Size = New System.Drawing.Size(75, 25)
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        Me.btnOK.Name = "btnOK"
        Me.btnOK.TabIndex = 4
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(247, 95)
        Me.btnCancel.Size = New System.Drawing.Size(75, 25)
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.TabIndex = 5
        '
        'frmSetOptFCs_Factor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(334, 130)
        Me.Controls.Add(Me.lblFactor)
        Me.Controls.Add(Me.nudFactor)
        Me.Controls.Add(Me.radDM)
        Me.Controls.Add(Me.radAF)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.Name = "frmSetOptFCs_Factor"
        Me.Text = "Set Feed Constraints to Current Ration"
        CType(Me.nudFactor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblFactor As System.Windows.Forms.Label
    Friend WithEvents nudFactor As System.Windows.Forms.NumericUpDown
    Friend WithEvents radDM As System.Windows.Forms.RadioButton
    Friend WithEvents radAF As System.Windows.Forms.RadioButton
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class

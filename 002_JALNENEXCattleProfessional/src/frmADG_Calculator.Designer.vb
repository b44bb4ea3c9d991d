<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmADG_Calculator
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
        Me.lblStartWeight = New System.Windows.Forms.Label()
        Me.nudStartWeight = New System.Windows.Forms.NumericUpDown()
        Me.lblEndWeight = New System.Windows.Forms.Label()
        Me.nudEndWeight = New System.Windows.Forms.NumericUpDown()
        Me.lblDays = New System.Windows.Forms.Label()
        Me.nudDays = New System.Windows.Forms.NumericUpDown()
        Me.lblADG = New System.Windows.Forms.Label()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        CType(Me.nudStartWeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudEndWeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudDays, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblStartWeight
        '
        Me.lblStartWeight.Location = New System.Drawing.Point(15, 18)
        Me.lblStartWeight.Size = New System.Drawing.Size(200, 20)
        Me.lblStartWeight.Name = "lblStartWeight"
        Me.lblStartWeight.AutoSize = True
        '
        'nudStartWeight
        '
        Me.nudStartWeight.Location = New System.Drawing.Point(230, 15)
        Me.nudStartWeight.Size = New System.Drawing.Size(130, 22)
        Me.nudStartWeight.Name = "nudStartWeight"
        Me.nudStartWeight.Maximum = 5000D
        Me.nudStartWeight.DecimalPlaces = 1
        '
        'lblEndWeight
        '
        Me.lblEndWeight.Location = New System.Drawing.Point(15, 50)
        Me.lblEndWeight.Size = New System.Drawing.Size(200, 20)
        Me.lblEndWeight.Name = "lblEndWeight"
        Me.lblEndWeight.AutoSize = True
        '
        'nudEndWeight
        '
        Me.nudEndWeight.Location = New System.Drawing.Point(230, 47)
        Me.nudEndWeight.Size = New System.Drawing.Size(130, 22)
        Me.nudEndWeight.Name = "nudEndWeight"
        Me.nudEndWeight.Maximum = 5000D
        Me.nudEndWeight.DecimalPlaces = 1
        '
        'lblDays
        '
        Me.lblDays.Location = New System.Drawing.Point(15, 82)
        Me.lblDays.Size = New System.Drawing.Size(200, 20)
        Me.lblDays.Name = "lblDays"
        Me.lblDays.AutoSize = True
        '
        'nudDays
        '
        Me.nudDays.Location = New System.Drawing.Point(230, 79)
        Me.nudDays.Size = New System.Drawing.Size(130, 22)
        Me.nudDays.Name = "nudDays"
        Me.nudDays.Minimum = 1D
        Me.nudDays.Maximum = 1000D
        Me.nudDays.Value = 1D
        '
        'lblADG
        '
        Me.lblADG.Location = New System.Drawing.Point(15, 120)
        Me.lblADG.Size = New System.Drawing.Size(345, 20)
        Me.lblADG.Name = "lblADG"
        Me.lblADG.AutoSize = False
        Me.lblADG.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        '
        'btnApply
        '
        Me.btnApply.Location = New System.Drawing.Point(160, 185)
        Me.btnApply.Size = New System.Drawing.Size(100, 28)
        Me.btnApply.Name = "btnApply"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(265, 185)
        Me.btnCancel.Size = New System.Drawing.Size(95, 28)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        '
        'frmADG_Calculator
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(380, 230)
        Me.Controls.Add(Me.lblStartWeight)
        Me.Controls.Add(Me.nudStartWeight)
        Me.Controls.Add(Me.lblEndWeight)
        Me.Controls.Add(Me.nudEndWeight)
        Me.Controls.Add(Me.lblDays)
        Me.Controls.Add(Me.nudDays)
        Me.Controls.Add(Me.lblADG)
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.btnCancel)
        Me.AcceptButton = Me.btnApply
        Me.CancelButton = Me.btnCancel
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmADG_Calculator"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ADG Calculator"
        CType(Me.nudStartWeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudEndWeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudDays, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblStartWeight As System.Windows.Forms.Label
    Friend WithEvents nudStartWeight As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblEndWeight As System.Windows.Forms.Label
    Friend WithEvents nudEndWeight As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblDays As System.Windows.Forms.Label
    Friend WithEvents nudDays As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblADG As System.Windows.Forms.Label
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmParametrics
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
        Me.grpVariable1 = New System.Windows.Forms.GroupBox()
        Me.cboVariable1 = New System.Windows.Forms.ComboBox()
        Me.lblMin1 = New System.Windows.Forms.Label()
        Me.nudMin1 = New System.Windows.Forms.NumericUpDown()
        Me.lblMax1 = New System.Windows.Forms.Label()
        Me.nudMax1 = New System.Windows.Forms.NumericUpDown()
        Me.lblInc1 = New System.Windows.Forms.Label()
        Me.nudInc1 = New System.Windows.Forms.NumericUpDown()
        Me.grpVariable2 = New System.Windows.Forms.GroupBox()
        Me.chkVariable2 = New System.Windows.Forms.CheckBox()
        Me.cboVariable2 = New System.Windows.Forms.ComboBox()
        Me.lblMin2 = New System.Windows.Forms.Label()
        Me.nudMin2 = New System.Windows.Forms.NumericUpDown()
        Me.lblMax2 = New System.Windows.Forms.Label()
        Me.nudMax2 = New System.Windows.Forms.NumericUpDown()
        Me.lblInc2 = New System.Windows.Forms.Label()
        Me.nudInc2 = New System.Windows.Forms.NumericUpDown()
        Me.chkPlaceVariablesFirst = New System.Windows.Forms.CheckBox()
        Me.chkClearRationShots = New System.Windows.Forms.CheckBox()
        Me.prgRuns = New System.Windows.Forms.ProgressBar()
        Me.btnRun = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.grpVariable1.SuspendLayout()
        Me.grpVariable2.SuspendLayout()
        CType(Me.nudMin1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudMax1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudInc1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudMin2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudMax2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudInc2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpVariable1
        '
        Me.grpVariable1.Controls.Add(Me.cboVariable1)
        Me.grpVariable1.Controls.Add(Me.lblMin1)
        Me.grpVariable1.Controls.Add(Me.nudMin1)
        Me.grpVariable1.Controls.Add(Me.lblMax1)
        Me.grpVariable1.Controls.Add(Me.nudMax1)
        Me.grpVariable1.Controls.Add(Me.lblInc1)
        Me.grpVariable1.Controls.Add(Me.nudInc1)
        Me.grpVariable1.Location = New System.Drawing.Point(12, 12)
        Me.grpVariable1.Name = "grpVariable1"
        Me.grpVariable1.Size = New System.Drawing.Size(420, 90)
        Me.grpVariable1.TabIndex = 0
        Me.grpVariable1.TabStop = False
        Me.grpVariable1.Text = "Variable 1"
        '
        'cboVariable1
        '
        Me.cboVariable1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVariable1.FormattingEnabled = True
        Me.cboVariable1.Location = New System.Drawing.Point(10, 22)
        Me.cboVariable1.Name = "cboVariable1"
        Me.cboVariable1.Size = New System.Drawing.Size(400, 21)
        Me.cboVariable1.TabIndex = 1
        '
        'lblMin1
        '
        Me.lblMin1.AutoSize = True
        Me.lblMin1.Location = New System.Drawing.Point(10, 56)
        Me.lblMin1.Name = "lblMin1"
        Me.lblMin1.Size = New System.Drawing.Size(54, 13)
        Me.lblMin1.TabIndex = 2
        Me.lblMin1.Text = "Min"
        '
        'nudMin1
        '
        Me.nudMin1.DecimalPlaces = 3
        Me.nudMin1.Location = New System.Drawing.Point(68, 53)
        Me.nudMin1.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.nudMin1.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudMin1.Name = "nudMin1"
        Me.nudMin1.Size = New System.Drawing.Size(72, 20)
        Me.nudMin1.TabIndex = 3
        '
        'lblMax1
        '
        Me.lblMax1.AutoSize = True
        Me.lblMax1.Location = New System.Drawing.Point(146, 56)
        Me.lblMax1.Name = "lblMax1"
        Me.lblMax1.Size = New System.Drawing.Size(54, 13)
        Me.lblMax1.TabIndex = 4
        Me.lblMax1.Text = "Max"
        '
        'nudMax1
        '
        Me.nudMax1.DecimalPlaces = 3
        Me.nudMax1.Location = New System.Drawing.Point(204, 53)
        Me.nudMax1.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.nudMax1.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudMax1.Name = "nudMax1"
        Me.nudMax1.Size = New System.Drawing.Size(72, 20)
        Me.nudMax1.TabIndex = 5
        '
        'lblInc1
        '
        Me.lblInc1.AutoSize = True
        Me.lblInc1.Location = New System.Drawing.Point(282, 56)
        Me.lblInc1.Name = "lblInc1"
        Me.lblInc1.Size = New System.Drawing.Size(54, 13)
        Me.lblInc1.TabIndex = 6
        Me.lblInc1.Text = "Increment"
        '
        'nudInc1
        '
        Me.nudInc1.DecimalPlaces = 3
        Me.nudInc1.Location = New System.Drawing.Point(340, 53)
        Me.nudInc1.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.nudInc1.Minimum = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.nudInc1.Name = "nudInc1"
        Me.nudInc1.Size = New System.Drawing.Size(72, 20)
        Me.nudInc1.TabIndex = 7
        Me.nudInc1.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'grpVariable2
        '
        Me.grpVariable2.Controls.Add(Me.chkVariable2)
        Me.grpVariable2.Controls.Add(Me.cboVariable2)
        Me.grpVariable2.Controls.Add(Me.lblMin2)
        Me.grpVariable2.Controls.Add(Me.nudMin2)
        Me.grpVariable2.Controls.Add(Me.lblMax2)
        Me.grpVariable2.Controls.Add(Me.nudMax2)
        Me.grpVariable2.Controls.Add(Me.lblInc2)
        Me.grpVariable2.Controls.Add(Me.nudInc2)
        Me.grpVariable2.Location = New System.Drawing.Point(12, 112)
        Me.grpVariable2.Name = "grpVariable2"
        Me.grpVariable2.Size = New System.Drawing.Size(420, 90)
        Me.grpVariable2.TabIndex = 1
        Me.grpVariable2.TabStop = False
        Me.grpVariable2.Text = ""
        '
        'chkVariable2
        '
        Me.chkVariable2.AutoSize = True
        Me.chkVariable2.Location = New System.Drawing.Point(10, 0)
        Me.chkVariable2.Name = "chkVariable2"
        Me.chkVariable2.Size = New System.Drawing.Size(80, 17)
        Me.chkVariable2.TabIndex = 0
        Me.chkVariable2.Text = "Variable 2"
        Me.chkVariable2.UseVisualStyleBackColor = True
        '
        'cboVariable2
        '
        Me.cboVariable2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVariable2.FormattingEnabled = True
        Me.cboVariable2.Location = New System.Drawing.Point(10, 22)
        Me.cboVariable2.Name = "cboVariable2"
        Me.cboVariable2.Size = New System.Drawing.Size(400, 21)
        Me.cboVariable2.TabIndex = 1
        '
        'lblMin2
        '
        Me.lblMin2.AutoSize = True
        Me.lblMin2.Location = New System.Drawing.Point(10, 56)
        Me.lblMin2.Name = "lblMin2"
        Me.lblMin2.Size = New System.Drawing.Size(54, 13)
        Me.lblMin2.TabIndex = 2
        Me.lblMin2.Text = "Min"
        '
        'nudMin2
        '
        Me.nudMin2.DecimalPlaces = 3
        Me.nudMin2.Location = New System.Drawing.Point(68, 53)
        Me.nudMin2.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.nudMin2.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudMin2.Name = "nudMin2"
        Me.nudMin2.Size = New System.Drawing.Size(72, 20)
        Me.nudMin2.TabIndex = 3
        '
        'lblMax2
        '
        Me.lblMax2.AutoSize = True
        Me.lblMax2.Location = New System.Drawing.Point(146, 56)
        Me.lblMax2.Name = "lblMax2"
        Me.lblMax2.Size = New System.Drawing.Size(54, 13)
        Me.lblMax2.TabIndex = 4
        Me.lblMax2.Text = "Max"
        '
        'nudMax2
        '
        Me.nudMax2.DecimalPlaces = 3
        Me.nudMax2.Location = New System.Drawing.Point(204, 53)
        Me.nudMax2.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.nudMax2.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudMax2.Name = "nudMax2"
        Me.nudMax2.Size = New System.Drawing.Size(72, 20)
        Me.nudMax2.TabIndex = 5
        '
        'lblInc2
        '
        Me.lblInc2.AutoSize = True
        Me.lblInc2.Location = New System.Drawing.Point(282, 56)
        Me.lblInc2.Name = "lblInc2"
        Me.lblInc2.Size = New System.Drawing.Size(54, 13)
        Me.lblInc2.TabIndex = 6
        Me.lblInc2.Text = "Increment"
        '
        'nudInc2
        '
        Me.nudInc2.DecimalPlaces = 3
        Me.nudInc2.Location = New System.Drawing.Point(340, 53)
        Me.nudInc2.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.nudInc2.Minimum = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.nudInc2.Name = "nudInc2"
        Me.nudInc2.Size = New System.Drawing.Size(72, 20)
        Me.nudInc2.TabIndex = 7
        Me.nudInc2.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'chkPlaceVariablesFirst
        '
        Me.chkPlaceVariablesFirst.AutoSize = True
        Me.chkPlaceVariablesFirst.Location = New System.Drawing.Point(12, 212)
        Me.chkPlaceVariablesFirst.Name = "chkPlaceVariablesFirst"
        Me.chkPlaceVariablesFirst.Size = New System.Drawing.Size(250, 17)
        Me.chkPlaceVariablesFirst.TabIndex = 2
        Me.chkPlaceVariablesFirst.Text = "List the variables first in the ration outputs"
        Me.chkPlaceVariablesFirst.UseVisualStyleBackColor = True
        '
        'chkClearRationShots
        '
        Me.chkClearRationShots.AutoSize = True
        Me.chkClearRationShots.Location = New System.Drawing.Point(12, 235)
        Me.chkClearRationShots.Name = "chkClearRationShots"
        Me.chkClearRationShots.Size = New System.Drawing.Size(180, 17)
        Me.chkClearRationShots.TabIndex = 3
        Me.chkClearRationShots.Text = "Clear the current ration shots"
        Me.chkClearRationShots.UseVisualStyleBackColor = True
        '
        'prgRuns
        '
        Me.prgRuns.Location = New System.Drawing.Point(12, 262)
        Me.prgRuns.Name = "prgRuns"
        Me.prgRuns.Size = New System.Drawing.Size(420, 18)
        Me.prgRuns.TabIndex = 4
        '
        'btnRun
        '
        Me.btnRun.Location = New System.Drawing.Point(276, 290)
        Me.btnRun.Name = "btnRun"
        Me.btnRun.Size = New System.Drawing.Size(75, 25)
        Me.btnRun.TabIndex = 5
        Me.btnRun.Text = "Run"
        Me.btnRun.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(357, 290)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 25)
        Me.btnClose.TabIndex = 6
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'frmParametrics
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(444, 325)
        Me.Controls.Add(Me.grpVariable1)
        Me.Controls.Add(Me.grpVariable2)
        Me.Controls.Add(Me.chkPlaceVariablesFirst)
        Me.Controls.Add(Me.chkClearRationShots)
        Me.Controls.Add(Me.prgRuns)
        Me.Controls.Add(Me.btnRun)
        Me.Controls.Add(Me.btnClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmParametrics"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Parametric Optimization"
        CType(Me.nudMin1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudMax1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudInc1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudMin2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudMax2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudInc2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpVariable1.ResumeLayout(False)
        Me.grpVariable1.PerformLayout()
        Me.grpVariable2.ResumeLayout(False)
        Me.grpVariable2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents grpVariable1 As System.Windows.Forms.GroupBox
    Friend WithEvents cboVariable1 As System.Windows.Forms.ComboBox
    Friend WithEvents lblMin1 As System.Windows.Forms.Label
    Friend WithEvents nudMin1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblMax1 As System.Windows.Forms.Label
    Friend WithEvents nudMax1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblInc1 As System.Windows.Forms.Label
    Friend WithEvents nudInc1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents grpVariable2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkVariable2 As System.Windows.Forms.CheckBox
    Friend WithEvents cboVariable2 As System.Windows.Forms.ComboBox
    Friend WithEvents lblMin2 As System.Windows.Forms.Label
    Friend WithEvents nudMin2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblMax2 As System.Windows.Forms.Label
    Friend WithEvents nudMax2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblInc2 As System.Windows.Forms.Label
    Friend WithEvents nudInc2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkPlaceVariablesFirst As System.Windows.Forms.CheckBox
    Friend WithEvents chkClearRationShots As System.Windows.Forms.CheckBox
    Friend WithEvents prgRuns As System.Windows.Forms.ProgressBar
    Friend WithEvents btnRun As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class

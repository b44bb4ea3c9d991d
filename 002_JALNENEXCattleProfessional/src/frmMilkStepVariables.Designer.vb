<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMilkStepVariables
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
        Me.lblMilkProduction = New System.Windows.Forms.Label()
        Me.nudMilkProduction = New System.Windows.Forms.NumericUpDown()
        Me.lblFeed = New System.Windows.Forms.Label()
        Me.cboFeed = New System.Windows.Forms.ComboBox()
        Me.lblStepSize = New System.Windows.Forms.Label()
        Me.nudStepSize = New System.Windows.Forms.NumericUpDown()
        Me.lblSteps = New System.Windows.Forms.Label()
        Me.nudSteps = New System.Windows.Forms.NumericUpDown()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        CType(Me.nudMilkProduction, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudStepSize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudSteps, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblMilkProduction
        '
        Me.lblMilkProduction.Location = New System.Drawing.Point(12, 14)
        Me.lblMilkProduction.Size = New System.Drawing.Size(172, 17)
        Me.lblMilkProduction.Text = "Milk Production:"
        Me.lblMilkProduction.Name = "lblMilkProduction"
        Me.lblMilkProduction.TabIndex = 0
        '
        'nudMilkProduction
        '
        Me.nudMilkProduction.Location = New System.Drawing.Point(190, 12)
        Me.nudMilkProduction.Size = New System.Drawing.Size(90, 20)
        Me.nudMilkProduction.DecimalPlaces = 1
        Me.nudMilkProduction.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudMilkProduction.Name = "nudMilkProduction"
        Me.nudMilkProduction.TabIndex = 1
        '
        'lblFeed
        '
        Me.lblFeed.Location = New System.Drawing.Point(12, 42)
        Me.lblFeed.Size = New System.Drawing.Size(172, 17)
        Me.lblFeed.Text = "Milk Step Feed:"
        Me.lblFeed.Name = "lblFeed"
        Me.lblFeed.TabIndex = 2
        '
        'cboFeed
        '
        Me.cboFeed.Location = New System.Drawing.Point(190, 39)
        Me.cboFeed.Size = New System.Drawing.Size(192, 21)
        Me.cboFeed.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFeed.FormattingEnabled = True
        Me.cboFeed.Name = "cboFeed"
        Me.cboFeed.TabIndex = 3
        '
        'lblStepSize
        '
        Me.lblStepSize.Location = New System.Drawing.Point(12, 70)
        Me.lblStepSize.Size = New System.Drawing.Size(172, 17)
        Me.lblStepSize.Text = "Milk per Step:"
        Me.lblStepSize.Name = "lblStepSize"
        Me.lblStepSize.TabIndex = 4
        '
        'nudStepSize
        '
        Me.nudStepSize.Location = New System.Drawing.Point(190, 68)
        Me.nudStepSize.Size = New System.Drawing.Size(90, 20)
        Me.nudStepSize.DecimalPlaces = 1
        Me.nudStepSize.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudStepSize.Name = "nudStepSize"
        Me.nudStepSize.TabIndex = 5
        '
        'lblSteps
        '
        Me.lblSteps.Location = New System.Drawing.Point(12, 98)
        Me.lblSteps.Size = New System.Drawing.Size(172, 17)
        Me.lblSteps.Text = "Number of Steps:"
        Me.lblSteps.Name = "lblSteps"
        Me.lblSteps.TabIndex = 6
        '
        'nudSteps
        '
        Me.nudSteps.Location = New System.Drawing.Point(190, 96)
        Me.nudSteps.Size = New System.Drawing.Size(90, 20)
        Me.nudSteps.DecimalPlaces = 0
        Me.nudSteps.Maximum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.nudSteps.Name = "nudSteps"
        Me.nudSteps.TabIndex = 7
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(226, 127)
        Me.btnOK.Size = New System.Drawing.Size(75, 25)
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        Me.btnOK.Name = "btnOK"
        Me.btnOK.TabIndex = 8
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(307, 127)
        Me.btnCancel.Size = New System.Drawing.Size(75, 25)
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.TabIndex = 9
        '
        'frmMilkStepVariables
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(394, 162)
        Me.Controls.Add(Me.lblMilkProduction)
        Me.Controls.Add(Me.nudMilkProduction)
        Me.Controls.Add(Me.lblFeed)
        Me.Controls.Add(Me.cboFeed)
        Me.Controls.Add(Me.lblStepSize)
        Me.Controls.Add(Me.nudStepSize)
        Me.Controls.Add(Me.lblSteps)
        Me.Controls.Add(Me.nudSteps)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.Name = "frmMilkStepVariables"
        Me.Text = "Milk Step Variables"
        CType(Me.nudMilkProduction, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudStepSize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudSteps, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblMilkProduction As System.Windows.Forms.Label
    Friend WithEvents nudMilkProduction As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblFeed As System.Windows.Forms.Label
    Friend WithEvents cboFeed As System.Windows.Forms.ComboBox
    Friend WithEvents lblStepSize As System.Windows.Forms.Label
    Friend WithEvents nudStepSize As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblSteps As System.Windows.Forms.Label
    Friend WithEvents nudSteps As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAdvOpt_Settings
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
        Me.lblPopulationNumber = New System.Windows.Forms.Label()
        Me.nudPopulationNumber = New System.Windows.Forms.NumericUpDown()
        Me.lblTournamentSize = New System.Windows.Forms.Label()
        Me.nudTournamentSize = New System.Windows.Forms.NumericUpDown()
        Me.lblCrossover = New System.Windows.Forms.Label()
        Me.nudCrossover = New System.Windows.Forms.NumericUpDown()
        Me.lblMutation = New System.Windows.Forms.Label()
        Me.nudMutation = New System.Windows.Forms.NumericUpDown()
        Me.lblGenerations = New System.Windows.Forms.Label()
        Me.nudGenerations = New System.Windows.Forms.NumericUpDown()
        Me.lblRandomSeed = New System.Windows.Forms.Label()
        Me.nudRandomSeed = New System.Windows.Forms.NumericUpDown()
        Me.chkIncludeCurrentRation = New System.Windows.Forms.CheckBox()
        Me.chkUse_DMI_Sensitivity = New System.Windows.Forms.CheckBox()
        Me.nudDMI_Sensitivity = New System.Windows.Forms.NumericUpDown()
        Me.lblOptimizerSensitivity = New System.Windows.Forms.Label()
        Me.nudOptimizerSensitivity = New System.Windows.Forms.NumericUpDown()
        Me.btnDefaults = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        CType(Me.nudPopulationNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudTournamentSize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudCrossover, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudMutation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudGenerations, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudRandomSeed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudDMI_Sensitivity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudOptimizerSensitivity, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblPopulationNumber
        '
        Me.lblPopulationNumber.Location = New System.Drawing.Point(12, 15)
        Me.lblPopulationNumber.Size = New System.Drawing.Size(180, 17)
        Me.lblPopulationNumber.Text = "Population Number:"
        Me.lblPopulationNumber.Name = "lblPopulationNumber"
        Me.lblPopulationNumber.TabIndex = 0
        '
        'nudPopulationNumber
        '
        Me.nudPopulationNumber.Location = New System.Drawing.Point(200, 12)
        Me.nudPopulationNumber.Size = New System.Drawing.Size(100, 20)
        Me.nudPopulationNumber.DecimalPlaces = 0
        Me.nudPopulationNumber.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudPopulationNumber.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.nudPopulationNumber.Name = "nudPopulationNumber"
        Me.nudPopulationNumber.TabIndex = 1
        '
        'lblTournamentSize
        '
        Me.lblTournamentSize.Location = New System.Drawing.Point(12, 43)
        Me.lblTournamentSize.Size = New System.Drawing.Size(180, 17)
        Me.lblTournamentSize.Text = "Tournament Size:"
        Me.lblTournamentSize.Name = "lblTournamentSize"
        Me.lblTournamentSize.TabIndex = 2
        '
        'nudTournamentSize
        '
        Me.nudTournamentSize.Location = New System.Drawing.Point(200, 40)
        Me.nudTournamentSize.Size = New System.Drawing.Size(100, 20)
        Me.nudTournamentSize.DecimalPlaces = 0
        Me.nudTournamentSize.Maximum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.nudTournamentSize.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.nudTournamentSize.Name = "nudTournamentSize"
        Me.nudTournamentSize.TabIndex = 3
        '
        'lblCrossover
        '
        Me.lblCrossover.Location = New System.Drawing.Point(12, 71)
        Me.lblCrossover.Size = New System.Drawing.Size(180, 17)
        Me.lblCrossover.Text = "Crossover (%):"
        Me.lblCrossover.Name = "lblCrossover"
        Me.lblCrossover.TabIndex = 4
        '
        'nudCrossover
        '
        Me.nudCrossover.Location = New System.Drawing.Point(200, 68)
        Me.nudCrossover.Size = New System.Drawing.Size(100, 20)
        Me.nudCrossover.DecimalPlaces = 0
        Me.nudCrossover.Maximum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.nudCrossover.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudCrossover.Name = "nudCrossover"
        Me.nudCrossover.TabIndex = 5
        '
        'lblMutation
        '
        Me.lblMutation.Location = New System.Drawing.Point(12, 99)
        Me.lblMutation.Size = New System.Drawing.Size(180, 17)
        Me.lblMutation.Text = "Mutation (%):"
        Me.lblMutation.Name = "lblMutation"
        Me.lblMutation.TabIndex = 6
        '
        'nudMutation
        '
        Me.nudMutation.Location = New System.Drawing.Point(200, 96)
        Me.nudMutation.Size = New System.Drawing.Size(100, 20)
        Me.nudMutation.DecimalPlaces = 0
        Me.nudMutation.Maximum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.nudMutation.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudMutation.Name = "nudMutation"
        Me.nudMutation.TabIndex = 7
        '
        'lblGenerations
        '
        Me.lblGenerations.Location = New System.Drawing.Point(12, 127)
        Me.lblGenerations.Size = New System.Drawing.Size(180, 17)
        Me.lblGenerations.Text = "Generations:"
        Me.lblGenerations.Name = "lblGenerations"
        Me.lblGenerations.TabIndex = 8
        '
        'nudGenerations
        '
        Me.nudGenerations.Location = New System.Drawing.Point(200, 124)
        Me.nudGenerations.Size = New System.Drawing.Size(100, 20)
        Me.nudGenerations.DecimalPlaces = 0
        Me.nudGenerations.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudGenerations.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudGenerations.Name = "nudGenerations"
        Me.nudGenerations.TabIndex = 9
        '
        'lblRandomSeed
        '
        Me.lblRandomSeed.Location = New System.Drawing.Point(12, 155)
        Me.lblRandomSeed.Size = New System.Drawing.Size(180, 17)
        Me.lblRandomSeed.Text = "Random Seed:"
        Me.lblRandomSeed.Name = "lblRandomSeed"
        Me.lblRandomSeed.TabIndex = 10
        '
        'nudRandomSeed
        '
        Me.nudRandomSeed.Location = New System.Drawing.Point(200, 152)
        Me.nudRandomSeed.Size = New System.Drawing.Size(100, 20)
        Me.nudRandomSeed.DecimalPlaces = 0
        Me.nudRandomSeed.Maximum = New Decimal(New Integer() {1000000000, 0, 0, 0})
        Me.nudRandomSeed.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudRandomSeed.Name = "nudRandomSeed"
        Me.nudRandomSeed.TabIndex = 11
        '
        'chkIncludeCurrentRation
        '
        Me.chkIncludeCurrentRation.Location = New System.Drawing.Point(12, 180)
        Me.chkIncludeCurrentRation.Size = New System.Drawing.Size(300, 17)
        Me.chkIncludeCurrentRation.Text = "Include the current ration in the first generation"
        Me.chkIncludeCurrentRation.UseVisualStyleBackColor = True
        Me.chkIncludeCurrentRation.Name = "chkIncludeCurrentRation"
        Me.chkIncludeCurrentRation.TabIndex = 12
        '
        'chkUse_DMI_Sensitivity
        '
        Me.chkUse_DMI_Sensitivity.Location = New System.Drawing.Point(12, 208)
        Me.chkUse_DMI_Sensitivity.Size = New System.Drawing.Size(180, 17)
        Me.chkUse_DMI_Sensitivity.Text = "Use DMI Sensitivity:"
        Me.chkUse_DMI_Sensitivity.UseVisualStyleBackColor = True
        Me.chkUse_DMI_Sensitivity.Name = "chkUse_DMI_Sensitivity"
        Me.chkUse_DMI_Sensitivity.TabIndex = 13
        '
        'nudDMI_Sensitivity
        '
        Me.nudDMI_Sensitivity.Location = New System.Drawing.Point(200, 206)
        Me.nudDMI_Sensitivity.Size = New System.Drawing.Size(100, 20)
        Me.nudDMI_Sensitivity.DecimalPlaces = 0
        Me.nudDMI_Sensitivity.Maximum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.nudDMI_Sensitivity.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudDMI_Sensitivity.Name = "nudDMI_Sensitivity"
        Me.nudDMI_Sensitivity.TabIndex = 14
        '
        'lblOptimizerSensitivity
        '
        Me.lblOptimizerSensitivity.Location = New System.Drawing.Point(12, 237)
        Me.lblOptimizerSensitivity.Size = New System.Drawing.Size(180, 17)
        Me.lblOptimizerSensitivity.Text = "Optimizer Sensitivity:"
        Me.lblOptimizerSensitivity.Name = "lblOptimizerSensitivity"
        Me.lblOptimizerSensitivity.TabIndex = 15
        '
        'nudOptimizerSensitivity
        '
        Me.nudOptimizerSensitivity.Location = New System.Drawing.Point(200, 234)
        Me.nudOptimizerSensitivity.Size = New System.Drawing.Size(100, 20)
        Me.nudOptimizerSensitivity.DecimalPlaces = 2
        Me.nudOptimizerSensitivity.Maximum = New Decimal(New Integer() {25, 0, 0, 0})
        Me.nudOptimizerSensitivity.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudOptimizerSensitivity.Name = "nudOptimizerSensitivity"
        Me.nudOptimizerSensitivity.TabIndex = 16
        '
        'btnDefaults
        '
        Me.btnDefaults.Location = New System.Drawing.Point(12, 270)
        Me.btnDefaults.Size = New System.Drawing.Size(75, 25)
        Me.btnDefaults.Text = "Defaults"
        Me.btnDefaults.UseVisualStyleBackColor = True
        Me.btnDefaults.Name = "btnDefaults"
        Me.btnDefaults.TabIndex = 17
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(144, 270)
        Me.btnOK.Size = New System.Drawing.Size(75, 25)
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        Me.btnOK.Name = "btnOK"
        Me.btnOK.TabIndex = 18
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(225, 270)
        Me.btnCancel.Size = New System.Drawing.Size(75, 25)
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.TabIndex = 19
        '
        'frmAdvOpt_Settings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(312, 305)
        Me.Controls.Add(Me.lblPopulationNumber)
        Me.Controls.Add(Me.nudPopulationNumber)
        Me.Controls.Add(Me.lblTournamentSize)
        Me.Controls.Add(Me.nudTournamentSize)
        Me.Controls.Add(Me.lblCrossover)
        Me.Controls.Add(Me.nudCrossover)
        Me.Controls.Add(Me.lblMutation)
        Me.Controls.Add(Me.nudMutation)
        Me.Controls.Add(Me.lblGenerations)
        Me.Controls.Add(Me.nudGenerations)
        Me.Controls.Add(Me.lblRandomSeed)
        Me.Controls.Add(Me.nudRandomSeed)
        Me.Controls.Add(Me.chkIncludeCurrentRation)
        Me.Controls.Add(Me.chkUse_DMI_Sensitivity)
        Me.Controls.Add(Me.nudDMI_Sensitivity)
        Me.Controls.Add(Me.lblOptimizerSensitivity)
        Me.Controls.Add(Me.nudOptimizerSensitivity)
        Me.Controls.Add(Me.btnDefaults)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.Name = "frmAdvOpt_Settings"
        Me.Text = "Advanced Optimizer Settings"
        CType(Me.nudPopulationNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudTournamentSize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudCrossover, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudMutation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudGenerations, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudRandomSeed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudDMI_Sensitivity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudOptimizerSensitivity, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblPopulationNumber As System.Windows.Forms.Label
    Friend WithEvents nudPopulationNumber As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblTournamentSize As System.Windows.Forms.Label
    Friend WithEvents nudTournamentSize As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblCrossover As System.Windows.Forms.Label
    Friend WithEvents nudCrossover As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblMutation As System.Windows.Forms.Label
    Friend WithEvents nudMutation As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblGenerations As System.Windows.Forms.Label
    Friend WithEvents nudGenerations As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblRandomSeed As System.Windows.Forms.Label
    Friend WithEvents nudRandomSeed As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkIncludeCurrentRation As System.Windows.Forms.CheckBox
    Friend WithEvents chkUse_DMI_Sensitivity As System.Windows.Forms.CheckBox
    Friend WithEvents nudDMI_Sensitivity As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblOptimizerSensitivity As System.Windows.Forms.Label
    Friend WithEvents nudOptimizerSensitivity As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnDefaults As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmComposites_DefaultAmounts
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
        Me.lblLDC = New System.Windows.Forms.Label()
        Me.nudLDC = New System.Windows.Forms.NumericUpDown()
        Me.lblLBC = New System.Windows.Forms.Label()
        Me.nudLBC = New System.Windows.Forms.NumericUpDown()
        Me.lblDC = New System.Windows.Forms.Label()
        Me.nudDC = New System.Windows.Forms.NumericUpDown()
        Me.lblRH = New System.Windows.Forms.Label()
        Me.nudRH = New System.Windows.Forms.NumericUpDown()
        Me.lblGF = New System.Windows.Forms.Label()
        Me.nudGF = New System.Windows.Forms.NumericUpDown()
        Me.lblDP = New System.Windows.Forms.Label()
        Me.nudDP = New System.Windows.Forms.NumericUpDown()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        CType(Me.nudLDC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudLBC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudDC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudRH, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudGF, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudDP, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblLDC
        '
        Me.lblLDC.Location = New System.Drawing.Point(12, 15)
        Me.lblLDC.Size = New System.Drawing.Size(200, 17)
        Me.lblLDC.Text = "Lactating Dairy Cow:"
        Me.lblLDC.Name = "lblLDC"
        Me.lblLDC.TabIndex = 0
        '
        'nudLDC
        '
        Me.nudLDC.Location = New System.Drawing.Point(218, 12)
        Me.nudLDC.Size = New System.Drawing.Size(90, 20)
        Me.nudLDC.DecimalPlaces = 2
        Me.nudLDC.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nudLDC.Name = "nudLDC"
        Me.nudLDC.TabIndex = 1
        '
        'lblLBC
        '
        Me.lblLBC.Location = New System.Drawing.Point(12, 43)
        Me.lblLBC.Size = New System.Drawing.Size(200, 17)
        Me.lblLBC.Text = "Lactating Beef Cow:"
        Me.lblLBC.Name = "lblLBC"
        Me.lblLBC.TabIndex = 2
        '
        'nudLBC
        '
        Me.nudLBC.Location = New System.Drawing.Point(218, 40)
        Me.nudLBC.Size = New System.Drawing.Size(90, 20)
        Me.nudLBC.DecimalPlaces = 2
        Me.nudLBC.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nudLBC.Name = "nudLBC"
        Me.nudLBC.TabIndex = 3
        '
        'lblDC
        '
        Me.lblDC.Location = New System.Drawing.Point(12, 71)
        Me.lblDC.Size = New System.Drawing.Size(200, 17)
        Me.lblDC.Text = "Dry Cow:"
        Me.lblDC.Name = "lblDC"
        Me.lblDC.TabIndex = 4
        '
        'nudDC
        '
        Me.nudDC.Location = New System.Drawing.Point(218, 68)
        Me.nudDC.Size = New System.Drawing.Size(90, 20)
        Me.nudDC.DecimalPlaces = 2
        Me.nudDC.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nudDC.Name = "nudDC"
        Me.nudDC.TabIndex = 5
        '
        'lblRH
        '
        Me.lblRH.Location = New System.Drawing.Point(12, 99)
        Me.lblRH.Size = New System.Drawing.Size(200, 17)
        Me.lblRH.Text = "Replacement Heifer:"
        Me.lblRH.Name = "lblRH"
        Me.lblRH.TabIndex = 6
        '
        'nudRH
        '
        Me.nudRH.Location = New System.Drawing.Point(218, 96)
        Me.nudRH.Size = New System.Drawing.Size(90, 20)
        Me.nudRH.DecimalPlaces = 2
        Me.nudRH.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nudRH.Name = "nudRH"
        Me.nudRH.TabIndex = 7
        '
        'lblGF
        '
        Me.lblGF.Location = New System.Drawing.Point(12, 127)
        Me.lblGF.Size = New System.Drawing.Size(200, 17)
        Me.lblGF.Text = "Growing/Finishing:"
        Me.lblGF.Name = "lblGF"
        Me.lblGF.TabIndex = 8
        '
        'nudGF
        '
        Me.nudGF.Location = New System.Drawing.Point(218, 124)
        Me.nudGF.Size = New System.Drawing.Size(90, 20)
        Me.nudGF.DecimalPlaces = 2
        Me.nudGF.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nudGF.Name = "nudGF"
        Me.nudGF.TabIndex = 9
        '
        'lblDP
        '
        Me.lblDP.Location = New System.Drawing.Point(12, 155)
        Me.lblDP.Size = New System.Drawing.Size(200, 17)
        Me.lblDP.Text = "Dual Purpose:"
        Me.lblDP.Name = "lblDP"
        Me.lblDP.TabIndex = 10
        '
        'nudDP
        '
        Me.nudDP.Location = New System.Drawing.Point(218, 152)
        Me.nudDP.Size = New System.Drawing.Size(90, 20)
        Me.nudDP.DecimalPlaces = 2
        Me.nudDP.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nudDP.Name = "nudDP"
        Me.nudDP.TabIndex = 11
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(152, 188)
        Me.btnOK.Size = New System.Drawing.Size(75, 25)
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        Me.btnOK.Name = "btnOK"
        Me.btnOK.TabIndex = 12
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(233, 188)
        Me.btnCancel.Size = New System.Drawing.Size(75, 25)
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.TabIndex = 13
        '
        'frmComposites_DefaultAmounts
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(320, 223)
        Me.Controls.Add(Me.lblLDC)
        Me.Controls.Add(Me.nudLDC)
        Me.Controls.Add(Me.lblLBC)
        Me.Controls.Add(Me.nudLBC)
        Me.Controls.Add(Me.lblDC)
        Me.Controls.Add(Me.nudDC)
        Me.Controls.Add(Me.lblRH)
        Me.Controls.Add(Me.nudRH)
        Me.Controls.Add(Me.lblGF)
        Me.Controls.Add(Me.nudGF)
        Me.Controls.Add(Me.lblDP)
        Me.Controls.Add(Me.nudDP)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.Name = "frmComposites_DefaultAmounts"
        Me.Text = "Default Amounts"
        CType(Me.nudLDC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLBC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudDC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudRH, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudGF, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudDP, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblLDC As System.Windows.Forms.Label
    Friend WithEvents nudLDC As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblLBC As System.Windows.Forms.Label
    Friend WithEvents nudLBC As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblDC As System.Windows.Forms.Label
    Friend WithEvents nudDC As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblRH As System.Windows.Forms.Label
    Friend WithEvents nudRH As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblGF As System.Windows.Forms.Label
    Friend WithEvents nudGF As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblDP As System.Windows.Forms.Label
    Friend WithEvents nudDP As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class

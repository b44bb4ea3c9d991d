<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCHO_B3_kd_Calculator_2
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
        Me.radSingle = New System.Windows.Forms.RadioButton()
        Me.lblLignin = New System.Windows.Forms.Label()
        Me.lblDNDF_x = New System.Windows.Forms.Label()
        Me.nudDNDF_x = New System.Windows.Forms.NumericUpDown()
        Me.lblHours = New System.Windows.Forms.Label()
        Me.nudHours = New System.Windows.Forms.NumericUpDown()
        Me.radTimed = New System.Windows.Forms.RadioButton()
        Me.lblT1 = New System.Windows.Forms.Label()
        Me.nudT1 = New System.Windows.Forms.NumericUpDown()
        Me.lblT2 = New System.Windows.Forms.Label()
        Me.nudT2 = New System.Windows.Forms.NumericUpDown()
        Me.lblT3 = New System.Windows.Forms.Label()
        Me.nudT3 = New System.Windows.Forms.NumericUpDown()
        Me.lblResult = New System.Windows.Forms.Label()
        Me.btnCalculate = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        CType(Me.nudDNDF_x, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudHours, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudT1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudT2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudT3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'radSingle
        '
        Me.radSingle.Location = New System.Drawing.Point(12, 12)
        Me.radSingle.Size = New System.Drawing.Size(420, 17)
        Me.radSingle.Text = "From lignin and one in vitro NDF digestibility"
        Me.radSingle.UseVisualStyleBackColor = True
        Me.radSingle.Name = "radSingle"
        Me.radSingle.TabIndex = 0
        '
        'lblLignin
        '
        Me.lblLignin.Location = New System.Drawing.Point(30, 36)
        Me.lblLignin.Size = New System.Drawing.Size(300, 17)
        Me.lblLignin.Text = "Lignin (%DM):"
        Me.lblLignin.Name = "lblLignin"
        Me.lblLignin.TabIndex = 1
        '
        'lblDNDF_x
        '
        Me.lblDNDF_x.Location = New System.Drawing.Point(30, 60)
        Me.lblDNDF_x.Size = New System.Drawing.Size(250, 17)
        Me.lblDNDF_x.Text = "NDF digestibility (%NDF):"
        Me.lblDNDF_x.Name = "lblDNDF_x"
        Me.lblDNDF_x.TabIndex = 2
        '
        'nudDNDF_x
        '
        Me.nudDNDF_x.Location = New System.Drawing.Point(290, 57)
        Me.nudDNDF_x.Size = New System.Drawing.Size(80, 20)
        Me.nudDNDF_x.DecimalPlaces = 1
        Me.nudDNDF_x.Maximum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.nudDNDF_x.Name = "nudDNDF_x"
        Me.nudDNDF_x.TabIndex = 3
        '
        'lblHours
        '
        Me.lblHours.Location = New System.Drawing.Point(30, 86)
        Me.lblHours.Size = New System.Drawing.Size(250, 17)
        Me.lblHours.Text = "In vitro hours:"
        Me.lblHours.Name = "lblHours"
        Me.lblHours.TabIndex = 4
        '
        'nudHours
        '
        Me.nudHours.Location = New System.Drawing.Point(290, 83)
        Me.nudHours.Size = New System.Drawing.Size(80, 20)
        Me.nudHours.DecimalPlaces = 1
        Me.nudHours.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.nudHours.Name = "nudHours"
        Me.nudHours.TabIndex = 5
        '
        'radTimed
        '
        Me.radTimed.Location = New System.Drawing.Point(12, 116)
        Me.radTimed.Size = New System.Drawing.Size(420, 17)
        Me.radTimed.Text = "From three in vitro NDF digestibilities"
        Me.radTimed.UseVisualStyleBackColor = True
        Me.radTimed.Name = "radTimed"
        Me.radTimed.TabIndex = 6
        '
        'lblT1
        '
        Me.lblT1.Location = New System.Drawing.Point(30, 142)
        Me.lblT1.Size = New System.Drawing.Size(250, 17)
        Me.lblT1.Text = "NDF digestibility at time 1:"
        Me.lblT1.Name = "lblT1"
        Me.lblT1.TabIndex = 7
        '
        'nudT1
        '
        Me.nudT1.Location = New System.Drawing.Point(290, 139)
        Me.nudT1.Size = New System.Drawing.Size(80, 20)
        Me.nudT1.DecimalPlaces = 1
        Me.nudT1.Maximum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.nudT1.Name = "nudT1"
        Me.nudT1.TabIndex = 8
        '
        'lblT2
        '
        Me.lblT2.Location = New System.Drawing.Point(30, 168)
        Me.lblT2.Size = New System.Drawing.Size(250, 17)
        Me.lblT2.Text = "NDF digestibility at time 2:"
        Me.lblT2.Name = "lblT2"
        Me.lblT2.TabIndex = 9
        '
        'nudT2
        '
        Me.nudT2.Location = New System.Drawing.Point(290, 165)
        Me.nudT2.Size = New System.Drawing.Size(80, 20)
        Me.nudT2.DecimalPlaces = 1
        Me.nudT2.Maximum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.nudT2.Name = "nudT2"
        Me.nudT2.TabIndex = 10
        '
        'lblT3
        '
        Me.lblT3.Location = New System.Drawing.Point(30, 194)
        Me.lblT3.Size = New System.Drawing.Size(250, 17)
        Me.lblT3.Text = "NDF digestibility at time 3:"
        Me.lblT3.Name = "lblT3"
        Me.lblT3.TabIndex = 11
        '
        'nudT3
        '
        Me.nudT3.Location = New System.Drawing.Point(290, 191)
        Me.nudT3.Size = New System.Drawing.Size(80, 20)
        Me.nudT3.DecimalPlaces = 1
        Me.nudT3.Maximum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.nudT3.Name = "nudT3"
        Me.nudT3.TabIndex = 12
        '
        'lblResult
        '
        Me.lblResult.Location = New System.Drawing.Point(12, 228)
        Me.lblResult.Size = New System.Drawing.Size(250, 17)
        Me.lblResult.Text = "CHO-B3 kd (%/hr):"
        Me.lblResult.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblResult.Name = "lblResult"
        Me.lblResult.TabIndex = 13
        '
        'btnCalculate
        '
        Me.btnCalculate.Location = New System.Drawing.Point(12, 256)
        Me.btnCalculate.Size = New System.Drawing.Size(85, 25)
        Me.btnCalculate.Text = "Calculate"
        Me.btnCalculate.UseVisualStyleBackColor = True
        Me.btnCalculate.Name = "btnCalculate"
        Me.btnCalculate.TabIndex = 14
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(276, 256)
        Me.btnOK.Size = New System.Drawing.Size(75, 25)
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        Me.btnOK.Name = "btnOK"
        Me.btnOK.TabIndex = 15
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(357, 256)
        Me.btnCancel.Size = New System.Drawing.Size(75, 25)
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.TabIndex = 16
        '
        'frmCHO_B3_kd_Calculator_2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(444, 292)
        Me.Controls.Add(Me.radSingle)
        Me.Controls.Add(Me.lblLignin)
        Me.Controls.Add(Me.lblDNDF_x)
        Me.Controls.Add(Me.nudDNDF_x)
        Me.Controls.Add(Me.lblHours)
        Me.Controls.Add(Me.nudHours)
        Me.Controls.Add(Me.radTimed)
        Me.Controls.Add(Me.lblT1)
        Me.Controls.Add(Me.nudT1)
        Me.Controls.Add(Me.lblT2)
        Me.Controls.Add(Me.nudT2)
        Me.Controls.Add(Me.lblT3)
        Me.Controls.Add(Me.nudT3)
        Me.Controls.Add(Me.lblResult)
        Me.Controls.Add(Me.btnCalculate)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.Name = "frmCHO_B3_kd_Calculator_2"
        Me.Text = "CHO-B3 kd Calculator"
        CType(Me.nudDNDF_x, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudHours, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudT1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudT2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudT3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents radSingle As System.Windows.Forms.RadioButton
    Friend WithEvents lblLignin As System.Windows.Forms.Label
    Friend WithEvents lblDNDF_x As System.Windows.Forms.Label
    Friend WithEvents nudDNDF_x As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblHours As System.Windows.Forms.Label
    Friend WithEvents nudHours As System.Windows.Forms.NumericUpDown
    Friend WithEvents radTimed As System.Windows.Forms.RadioButton
    Friend WithEvents lblT1 As System.Windows.Forms.Label
    Friend WithEvents nudT1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblT2 As System.Windows.Forms.Label
    Friend WithEvents nudT2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblT3 As System.Windows.Forms.Label
    Friend WithEvents nudT3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblResult As System.Windows.Forms.Label
    Friend WithEvents btnCalculate As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class

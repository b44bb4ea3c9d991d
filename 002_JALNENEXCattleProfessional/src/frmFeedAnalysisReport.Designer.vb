<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFeedAnalysisReport
    Inherits frmReportOptions

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.chkNutrients = New System.Windows.Forms.CheckBox()
        Me.chkMinerals = New System.Windows.Forms.CheckBox()
        Me.chkVitamins = New System.Windows.Forms.CheckBox()
        Me.chkAsFed = New System.Windows.Forms.CheckBox()
        Me.chkNotes = New System.Windows.Forms.CheckBox()
        Me.lblDecimals = New System.Windows.Forms.Label()
        Me.nudDecimals = New System.Windows.Forms.NumericUpDown()
        CType(Me.nudDecimals, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkNutrients
        '
        Me.chkNutrients.Location = New System.Drawing.Point(20, 15)
        Me.chkNutrients.Size = New System.Drawing.Size(290, 20)
        Me.chkNutrients.Name = "chkNutrients"
        Me.chkNutrients.Checked = True
        Me.chkNutrients.AutoSize = True
        '
        'chkMinerals
        '
        Me.chkMinerals.Location = New System.Drawing.Point(20, 40)
        Me.chkMinerals.Size = New System.Drawing.Size(290, 20)
        Me.chkMinerals.Name = "chkMinerals"
        Me.chkMinerals.Checked = True
        Me.chkMinerals.AutoSize = True
        '
        'chkVitamins
        '
        Me.chkVitamins.Location = New System.Drawing.Point(20, 65)
        Me.chkVitamins.Size = New System.Drawing.Size(290, 20)
        Me.chkVitamins.Name = "chkVitamins"
        Me.chkVitamins.Checked = True
        Me.chkVitamins.AutoSize = True
        '
        'chkAsFed
        '
        Me.chkAsFed.Location = New System.Drawing.Point(20, 90)
        Me.chkAsFed.Size = New System.Drawing.Size(290, 20)
        Me.chkAsFed.Name = "chkAsFed"
        Me.chkAsFed.Checked = True
        Me.chkAsFed.AutoSize = True
        '
        'chkNotes
        '
        Me.chkNotes.Location = New System.Drawing.Point(20, 115)
        Me.chkNotes.Size = New System.Drawing.Size(290, 20)
        Me.chkNotes.Name = "chkNotes"
        Me.chkNotes.Checked = True
        Me.chkNotes.AutoSize = True
        '
        'lblDecimals
        '
        Me.lblDecimals.Location = New System.Drawing.Point(20, 147)
        Me.lblDecimals.Size = New System.Drawing.Size(160, 20)
        Me.lblDecimals.Name = "lblDecimals"
        Me.lblDecimals.AutoSize = True
        '
        'nudDecimals
        '
        Me.nudDecimals.Location = New System.Drawing.Point(190, 145)
        Me.nudDecimals.Size = New System.Drawing.Size(120, 22)
        Me.nudDecimals.Name = "nudDecimals"
        Me.nudDecimals.Minimum = 0D
        Me.nudDecimals.Maximum = 6D
        Me.nudDecimals.Value = 2D
        '
        'frmFeedAnalysisReport
        '
        Me.ClientSize = New System.Drawing.Size(330, 250)
        Me.Controls.Add(Me.chkNutrients)
        Me.Controls.Add(Me.chkMinerals)
        Me.Controls.Add(Me.chkVitamins)
        Me.Controls.Add(Me.chkAsFed)
        Me.Controls.Add(Me.chkNotes)
        Me.Controls.Add(Me.lblDecimals)
        Me.Controls.Add(Me.nudDecimals)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFeedAnalysisReport"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Feed Analysis Report"
        CType(Me.nudDecimals, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkNutrients As System.Windows.Forms.CheckBox
    Friend WithEvents chkMinerals As System.Windows.Forms.CheckBox
    Friend WithEvents chkVitamins As System.Windows.Forms.CheckBox
    Friend WithEvents chkAsFed As System.Windows.Forms.CheckBox
    Friend WithEvents chkNotes As System.Windows.Forms.CheckBox
    Friend WithEvents lblDecimals As System.Windows.Forms.Label
    Friend WithEvents nudDecimals As System.Windows.Forms.NumericUpDown
End Class

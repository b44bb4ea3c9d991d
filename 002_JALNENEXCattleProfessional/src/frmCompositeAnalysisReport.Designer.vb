<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCompositeAnalysisReport
    Inherits frmReportOptions

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.chkFeeds = New System.Windows.Forms.CheckBox()
        Me.chkAnalysis = New System.Windows.Forms.CheckBox()
        Me.chkNotes = New System.Windows.Forms.CheckBox()
        Me.chkSourceIDs = New System.Windows.Forms.CheckBox()
        Me.chkCosts = New System.Windows.Forms.CheckBox()
        Me.lblAFAmt = New System.Windows.Forms.Label()
        Me.nudAFAmt = New System.Windows.Forms.NumericUpDown()
        Me.lblDecimals = New System.Windows.Forms.Label()
        Me.nudDecimals = New System.Windows.Forms.NumericUpDown()
        Me.lblSortBy = New System.Windows.Forms.Label()
        Me.cboSortBy = New System.Windows.Forms.ComboBox()
        Me.lblOrderBy = New System.Windows.Forms.Label()
        Me.cboOrderBy = New System.Windows.Forms.ComboBox()
        CType(Me.nudAFAmt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudDecimals, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkFeeds
        '
        Me.chkFeeds.Location = New System.Drawing.Point(20, 15)
        Me.chkFeeds.Size = New System.Drawing.Size(300, 20)
        Me.chkFeeds.Name = "chkFeeds"
        Me.chkFeeds.Checked = True
        Me.chkFeeds.AutoSize = True
        '
        'chkAnalysis
        '
        Me.chkAnalysis.Location = New System.Drawing.Point(20, 40)
        Me.chkAnalysis.Size = New System.Drawing.Size(300, 20)
        Me.chkAnalysis.Name = "chkAnalysis"
        Me.chkAnalysis.Checked = True
        Me.chkAnalysis.AutoSize = True
        '
        'chkNotes
        '
        Me.chkNotes.Location = New System.Drawing.Point(20, 65)
        Me.chkNotes.Size = New System.Drawing.Size(300, 20)
        Me.chkNotes.Name = "chkNotes"
        Me.chkNotes.Checked = True
        Me.chkNotes.AutoSize = True
        '
        'chkSourceIDs
        '
        Me.chkSourceIDs.Location = New System.Drawing.Point(20, 90)
        Me.chkSourceIDs.Size = New System.Drawing.Size(300, 20)
        Me.chkSourceIDs.Name = "chkSourceIDs"
        Me.chkSourceIDs.AutoSize = True
        '
        'chkCosts
        '
        Me.chkCosts.Location = New System.Drawing.Point(20, 115)
        Me.chkCosts.Size = New System.Drawing.Size(300, 20)
        Me.chkCosts.Name = "chkCosts"
        Me.chkCosts.AutoSize = True
        '
        'lblAFAmt
        '
        Me.lblAFAmt.Location = New System.Drawing.Point(20, 147)
        Me.lblAFAmt.Size = New System.Drawing.Size(170, 20)
        Me.lblAFAmt.Name = "lblAFAmt"
        Me.lblAFAmt.AutoSize = True
        '
        'nudAFAmt
        '
        Me.nudAFAmt.Location = New System.Drawing.Point(200, 145)
        Me.nudAFAmt.Size = New System.Drawing.Size(130, 22)
        Me.nudAFAmt.Name = "nudAFAmt"
        Me.nudAFAmt.Maximum = 100000D
        Me.nudAFAmt.DecimalPlaces = 1
        Me.nudAFAmt.Value = 1000D
        '
        'lblDecimals
        '
        Me.lblDecimals.Location = New System.Drawing.Point(20, 177)
        Me.lblDecimals.Size = New System.Drawing.Size(170, 20)
        Me.lblDecimals.Name = "lblDecimals"
        Me.lblDecimals.AutoSize = True
        '
        'nudDecimals
        '
        Me.nudDecimals.Location = New System.Drawing.Point(200, 175)
        Me.nudDecimals.Size = New System.Drawing.Size(130, 22)
        Me.nudDecimals.Name = "nudDecimals"
        Me.nudDecimals.Minimum = 0D
        Me.nudDecimals.Maximum = 8D
        Me.nudDecimals.Value = 2D
        '
        'lblSortBy
        '
        Me.lblSortBy.Location = New System.Drawing.Point(20, 207)
        Me.lblSortBy.Size = New System.Drawing.Size(170, 20)
        Me.lblSortBy.Name = "lblSortBy"
        Me.lblSortBy.AutoSize = True
        '
        'cboSortBy
        '
        Me.cboSortBy.Location = New System.Drawing.Point(200, 205)
        Me.cboSortBy.Size = New System.Drawing.Size(130, 22)
        Me.cboSortBy.Name = "cboSortBy"
        Me.cboSortBy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'lblOrderBy
        '
        Me.lblOrderBy.Location = New System.Drawing.Point(20, 237)
        Me.lblOrderBy.Size = New System.Drawing.Size(170, 20)
        Me.lblOrderBy.Name = "lblOrderBy"
        Me.lblOrderBy.AutoSize = True
        '
        'cboOrderBy
        '
        Me.cboOrderBy.Location = New System.Drawing.Point(200, 235)
        Me.cboOrderBy.Size = New System.Drawing.Size(130, 22)
        Me.cboOrderBy.Name = "cboOrderBy"
        Me.cboOrderBy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'frmCompositeAnalysisReport
        '
        Me.ClientSize = New System.Drawing.Size(360, 330)
        Me.Controls.Add(Me.chkFeeds)
        Me.Controls.Add(Me.chkAnalysis)
        Me.Controls.Add(Me.chkNotes)
        Me.Controls.Add(Me.chkSourceIDs)
        Me.Controls.Add(Me.chkCosts)
        Me.Controls.Add(Me.lblAFAmt)
        Me.Controls.Add(Me.nudAFAmt)
        Me.Controls.Add(Me.lblDecimals)
        Me.Controls.Add(Me.nudDecimals)
        Me.Controls.Add(Me.lblSortBy)
        Me.Controls.Add(Me.cboSortBy)
        Me.Controls.Add(Me.lblOrderBy)
        Me.Controls.Add(Me.cboOrderBy)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCompositeAnalysisReport"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Mix Analysis Report"
        CType(Me.nudAFAmt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudDecimals, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkFeeds As System.Windows.Forms.CheckBox
    Friend WithEvents chkAnalysis As System.Windows.Forms.CheckBox
    Friend WithEvents chkNotes As System.Windows.Forms.CheckBox
    Friend WithEvents chkSourceIDs As System.Windows.Forms.CheckBox
    Friend WithEvents chkCosts As System.Windows.Forms.CheckBox
    Friend WithEvents lblAFAmt As System.Windows.Forms.Label
    Friend WithEvents nudAFAmt As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblDecimals As System.Windows.Forms.Label
    Friend WithEvents nudDecimals As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblSortBy As System.Windows.Forms.Label
    Friend WithEvents cboSortBy As System.Windows.Forms.ComboBox
    Friend WithEvents lblOrderBy As System.Windows.Forms.Label
    Friend WithEvents cboOrderBy As System.Windows.Forms.ComboBox
End Class

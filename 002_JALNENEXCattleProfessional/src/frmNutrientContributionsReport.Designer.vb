<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNutrientContributionsReport
    Inherits frmReportOptions

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblNutrients = New System.Windows.Forms.Label()
        Me.clbNutrients = New System.Windows.Forms.CheckedListBox()
        Me.chkCharts = New System.Windows.Forms.CheckBox()
        Me.chkLandscape = New System.Windows.Forms.CheckBox()
        Me.ProgressBar = New System.Windows.Forms.ProgressBar()
        Me.SuspendLayout()
        '
        'lblNutrients
        '
        Me.lblNutrients.Location = New System.Drawing.Point(20, 12)
        Me.lblNutrients.Size = New System.Drawing.Size(300, 18)
        Me.lblNutrients.Name = "lblNutrients"
        Me.lblNutrients.AutoSize = True
        '
        'clbNutrients
        '
        Me.clbNutrients.Location = New System.Drawing.Point(20, 32)
        Me.clbNutrients.Size = New System.Drawing.Size(300, 320)
        Me.clbNutrients.Name = "clbNutrients"
        Me.clbNutrients.CheckOnClick = True
        Me.clbNutrients.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        '
        'chkCharts
        '
        Me.chkCharts.Location = New System.Drawing.Point(20, 362)
        Me.chkCharts.Size = New System.Drawing.Size(200, 20)
        Me.chkCharts.Name = "chkCharts"
        Me.chkCharts.Checked = True
        Me.chkCharts.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.chkCharts.AutoSize = True
        '
        'chkLandscape
        '
        Me.chkLandscape.Location = New System.Drawing.Point(20, 385)
        Me.chkLandscape.Size = New System.Drawing.Size(200, 20)
        Me.chkLandscape.Name = "chkLandscape"
        Me.chkLandscape.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.chkLandscape.AutoSize = True
        '
        'ProgressBar
        '
        Me.ProgressBar.Location = New System.Drawing.Point(20, 410)
        Me.ProgressBar.Size = New System.Drawing.Size(300, 16)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Visible = False
        Me.ProgressBar.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        '
        'frmNutrientContributionsReport
        '
        Me.ClientSize = New System.Drawing.Size(340, 470)
        Me.Controls.Add(Me.lblNutrients)
        Me.Controls.Add(Me.clbNutrients)
        Me.Controls.Add(Me.chkCharts)
        Me.Controls.Add(Me.chkLandscape)
        Me.Controls.Add(Me.ProgressBar)
        Me.Name = "frmNutrientContributionsReport"
        Me.Text = "Nutrient Contributions Report"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblNutrients As System.Windows.Forms.Label
    Friend WithEvents clbNutrients As System.Windows.Forms.CheckedListBox
    Friend WithEvents chkCharts As System.Windows.Forms.CheckBox
    Friend WithEvents chkLandscape As System.Windows.Forms.CheckBox
    Friend WithEvents ProgressBar As System.Windows.Forms.ProgressBar
End Class

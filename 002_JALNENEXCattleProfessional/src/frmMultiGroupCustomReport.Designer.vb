<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMultiGroupCustomReport
    Inherits frmReportOptions

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblReport = New System.Windows.Forms.Label()
        Me.cboReport = New System.Windows.Forms.ComboBox()
        Me.lblGroups = New System.Windows.Forms.Label()
        Me.clbGroups = New System.Windows.Forms.CheckedListBox()
        Me.chkLandscape = New System.Windows.Forms.CheckBox()
        Me.ProgressBar = New DevComponents.DotNetBar.Controls.ProgressBarX()
        Me.SuspendLayout()
        '
        'lblReport
        '
        Me.lblReport.Location = New System.Drawing.Point(20, 15)
        Me.lblReport.Size = New System.Drawing.Size(120, 20)
        Me.lblReport.Name = "lblReport"
        Me.lblReport.AutoSize = True
        '
        'cboReport
        '
        Me.cboReport.Location = New System.Drawing.Point(140, 12)
        Me.cboReport.Size = New System.Drawing.Size(220, 22)
        Me.cboReport.Name = "cboReport"
        Me.cboReport.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'lblGroups
        '
        Me.lblGroups.Location = New System.Drawing.Point(20, 45)
        Me.lblGroups.Size = New System.Drawing.Size(340, 18)
        Me.lblGroups.Name = "lblGroups"
        Me.lblGroups.AutoSize = True
        '
        'clbGroups
        '
        Me.clbGroups.Location = New System.Drawing.Point(20, 65)
        Me.clbGroups.Size = New System.Drawing.Size(340, 290)
        Me.clbGroups.Name = "clbGroups"
        Me.clbGroups.CheckOnClick = True
        Me.clbGroups.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        '
        'chkLandscape
        '
        Me.chkLandscape.Location = New System.Drawing.Point(20, 365)
        Me.chkLandscape.Size = New System.Drawing.Size(200, 20)
        Me.chkLandscape.Name = "chkLandscape"
        Me.chkLandscape.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.chkLandscape.AutoSize = True
        '
        'ProgressBar
        '
        Me.ProgressBar.Location = New System.Drawing.Point(20, 390)
        Me.ProgressBar.Size = New System.Drawing.Size(340, 18)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Visible = False
        Me.ProgressBar.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        '
        'frmMultiGroupCustomReport
        '
        Me.ClientSize = New System.Drawing.Size(380, 450)
        Me.Controls.Add(Me.lblReport)
        Me.Controls.Add(Me.cboReport)
        Me.Controls.Add(Me.lblGroups)
        Me.Controls.Add(Me.clbGroups)
        Me.Controls.Add(Me.chkLandscape)
        Me.Controls.Add(Me.ProgressBar)
        Me.Name = "frmMultiGroupCustomReport"
        Me.Text = "Multi-Group Custom Report"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblReport As System.Windows.Forms.Label
    Friend WithEvents cboReport As System.Windows.Forms.ComboBox
    Friend WithEvents lblGroups As System.Windows.Forms.Label
    Friend WithEvents clbGroups As System.Windows.Forms.CheckedListBox
    Friend WithEvents chkLandscape As System.Windows.Forms.CheckBox
    Friend WithEvents ProgressBar As DevComponents.DotNetBar.Controls.ProgressBarX
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGrpCompReport
    Inherits frmReportOptions

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblGroups = New System.Windows.Forms.Label()
        Me.clbGroups = New System.Windows.Forms.CheckedListBox()
        Me.ProgressBar = New System.Windows.Forms.ProgressBar()
        Me.btnAll = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblGroups
        '
        Me.lblGroups.Location = New System.Drawing.Point(20, 12)
        Me.lblGroups.Size = New System.Drawing.Size(340, 18)
        Me.lblGroups.Name = "lblGroups"
        Me.lblGroups.AutoSize = True
        '
        'clbGroups
        '
        Me.clbGroups.Location = New System.Drawing.Point(20, 32)
        Me.clbGroups.Size = New System.Drawing.Size(340, 300)
        Me.clbGroups.Name = "clbGroups"
        Me.clbGroups.CheckOnClick = True
        Me.clbGroups.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        '
        'ProgressBar
        '
        Me.ProgressBar.Location = New System.Drawing.Point(20, 342)
        Me.ProgressBar.Size = New System.Drawing.Size(340, 16)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Visible = False
        Me.ProgressBar.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        '
        'btnAll
        '
        Me.btnAll.Location = New System.Drawing.Point(20, 377)
        Me.btnAll.Size = New System.Drawing.Size(90, 28)
        Me.btnAll.Name = "btnAll"
        Me.btnAll.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        '
        'frmGrpCompReport
        '
        Me.ClientSize = New System.Drawing.Size(380, 420)
        Me.Controls.Add(Me.lblGroups)
        Me.Controls.Add(Me.clbGroups)
        Me.Controls.Add(Me.ProgressBar)
        Me.Controls.Add(Me.btnAll)
        Me.Name = "frmGrpCompReport"
        Me.Text = "Group Ration Comparison Report"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblGroups As System.Windows.Forms.Label
    Friend WithEvents clbGroups As System.Windows.Forms.CheckedListBox
    Friend WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents btnAll As System.Windows.Forms.Button
End Class

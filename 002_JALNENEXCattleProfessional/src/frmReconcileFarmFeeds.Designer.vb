<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReconcileFarmFeeds
    Inherits frmFeedChecklist

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.chkShowAll = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'chkShowAll
        '
        Me.chkShowAll.Location = New System.Drawing.Point(12, 424)
        Me.chkShowAll.Size = New System.Drawing.Size(250, 20)
        Me.chkShowAll.Name = "chkShowAll"
        Me.chkShowAll.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.chkShowAll.AutoSize = True
        '
        'frmReconcileFarmFeeds
        '
        Me.Controls.Add(Me.chkShowAll)
        Me.Name = "frmReconcileFarmFeeds"
        Me.Text = "Reconcile Farm Feeds"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkShowAll As System.Windows.Forms.CheckBox
End Class

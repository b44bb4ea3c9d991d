<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReconcileCompanyFeedbanks
    Inherits frmFeedChecklist

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.prgReconcile = New System.Windows.Forms.ProgressBar()
        Me.SuspendLayout()
        '
        'prgReconcile
        '
        Me.prgReconcile.Location = New System.Drawing.Point(12, 396)
        Me.prgReconcile.Size = New System.Drawing.Size(736, 16)
        Me.prgReconcile.Name = "prgReconcile"
        Me.prgReconcile.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.prgReconcile.Visible = False
        '
        'frmReconcileCompanyFeedbanks
        '
        Me.Controls.Add(Me.prgReconcile)
        Me.Name = "frmReconcileCompanyFeedbanks"
        Me.Text = "Reconcile Company Feedbanks"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents prgReconcile As System.Windows.Forms.ProgressBar
End Class

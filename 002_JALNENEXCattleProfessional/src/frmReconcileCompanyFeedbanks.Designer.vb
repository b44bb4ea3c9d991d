<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReconcileCompanyFeedbanks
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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.dgvFeeds = New System.Windows.Forms.DataGridView()
        Me.prgReconcile = New System.Windows.Forms.ProgressBar()
        Me.btnAll = New System.Windows.Forms.Button()
        Me.btnReconcile = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        CType(Me.dgvFeeds, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblInfo
        '
        Me.lblInfo.Location = New System.Drawing.Point(12, 10)
        Me.lblInfo.Size = New System.Drawing.Size(736, 36)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.AutoSize = False
        Me.lblInfo.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        '
        'dgvFeeds
        '
        Me.dgvFeeds.Location = New System.Drawing.Point(12, 48)
        Me.dgvFeeds.Size = New System.Drawing.Size(736, 340)
        Me.dgvFeeds.Name = "dgvFeeds"
        Me.dgvFeeds.AllowUserToAddRows = False
        Me.dgvFeeds.AllowUserToDeleteRows = False
        Me.dgvFeeds.RowHeadersVisible = False
        Me.dgvFeeds.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        '
        'prgReconcile
        '
        Me.prgReconcile.Location = New System.Drawing.Point(12, 396)
        Me.prgReconcile.Size = New System.Drawing.Size(736, 16)
        Me.prgReconcile.Name = "prgReconcile"
        Me.prgReconcile.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.prgReconcile.Visible = False
        '
        'btnAll
        '
        Me.btnAll.Location = New System.Drawing.Point(12, 418)
        Me.btnAll.Size = New System.Drawing.Size(90, 28)
        Me.btnAll.Name = "btnAll"
        Me.btnAll.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        '
        'btnReconcile
        '
        Me.btnReconcile.Location = New System.Drawing.Point(548, 418)
        Me.btnReconcile.Size = New System.Drawing.Size(100, 28)
        Me.btnReconcile.Name = "btnReconcile"
        Me.btnReconcile.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(654, 418)
        Me.btnCancel.Size = New System.Drawing.Size(94, 28)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        '
        'frmReconcileCompanyFeedbanks
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(760, 460)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.dgvFeeds)
        Me.Controls.Add(Me.prgReconcile)
        Me.Controls.Add(Me.btnAll)
        Me.Controls.Add(Me.btnReconcile)
        Me.Controls.Add(Me.btnCancel)
        Me.CancelButton = Me.btnCancel
        Me.Name = "frmReconcileCompanyFeedbanks"
        Me.ShowIcon = False
        Me.Text = "Reconcile Company Feedbanks"
        CType(Me.dgvFeeds, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents dgvFeeds As System.Windows.Forms.DataGridView
    Friend WithEvents prgReconcile As System.Windows.Forms.ProgressBar
    Friend WithEvents btnAll As System.Windows.Forms.Button
    Friend WithEvents btnReconcile As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFeedChecklist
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
        Me.btnAll = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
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
        'btnAll
        '
        Me.btnAll.Location = New System.Drawing.Point(12, 418)
        Me.btnAll.Size = New System.Drawing.Size(90, 28)
        Me.btnAll.Name = "btnAll"
        Me.btnAll.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.btnAll.Visible = False
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(548, 418)
        Me.btnOK.Size = New System.Drawing.Size(100, 28)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(654, 418)
        Me.btnClose.Size = New System.Drawing.Size(94, 28)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        '
        'frmFeedChecklist
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(760, 460)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.dgvFeeds)
        Me.Controls.Add(Me.btnAll)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnClose)
        Me.CancelButton = Me.btnClose
        Me.Name = "frmFeedChecklist"
        Me.ShowIcon = False
        CType(Me.dgvFeeds, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents dgvFeeds As System.Windows.Forms.DataGridView
    Friend WithEvents btnAll As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDownloading_FTP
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
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.prgDownload = New System.Windows.Forms.ProgressBar()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.Location = New System.Drawing.Point(15, 12)
        Me.lblTitle.Size = New System.Drawing.Size(370, 20)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.AutoSize = False
        '
        'lblDescription
        '
        Me.lblDescription.Location = New System.Drawing.Point(15, 35)
        Me.lblDescription.Size = New System.Drawing.Size(370, 20)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.AutoSize = False
        '
        'prgDownload
        '
        Me.prgDownload.Location = New System.Drawing.Point(15, 60)
        Me.prgDownload.Size = New System.Drawing.Size(370, 20)
        Me.prgDownload.Name = "prgDownload"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(290, 92)
        Me.btnCancel.Size = New System.Drawing.Size(95, 28)
        Me.btnCancel.Name = "btnCancel"
        '
        'frmDownloading_FTP
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(400, 130)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblDescription)
        Me.Controls.Add(Me.prgDownload)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDownloading_FTP"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Downloading"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents prgDownload As System.Windows.Forms.ProgressBar
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class

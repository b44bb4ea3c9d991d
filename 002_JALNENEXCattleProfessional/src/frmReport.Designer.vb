<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReport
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
        Me.PrintPreview = New C1.Win.C1Preview.C1PrintPreviewControl()
        Me.Doc = New C1.C1Preview.C1PrintDocument()
        Me.picLogo = New System.Windows.Forms.PictureBox()
        Me.picSecondaryLogo = New System.Windows.Forms.PictureBox()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSecondaryLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PrintPreview
        '
        Me.PrintPreview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrintPreview.Location = New System.Drawing.Point(0, 0)
        Me.PrintPreview.Name = "PrintPreview"
        Me.PrintPreview.NavigationPanelVisible = False
        Me.PrintPreview.PreviewPane.Document = Me.Doc
        Me.PrintPreview.Size = New System.Drawing.Size(800, 600)
        Me.PrintPreview.TabIndex = 0
        '
        'picLogo
        '
        Me.picLogo.Location = New System.Drawing.Point(0, 0)
        Me.picLogo.Name = "picLogo"
        Me.picLogo.Size = New System.Drawing.Size(100, 50)
        Me.picLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picLogo.Visible = False
        '
        'picSecondaryLogo
        '
        Me.picSecondaryLogo.Location = New System.Drawing.Point(100, 0)
        Me.picSecondaryLogo.Name = "picSecondaryLogo"
        Me.picSecondaryLogo.Size = New System.Drawing.Size(100, 50)
        Me.picSecondaryLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picSecondaryLogo.Visible = False
        '
        'frmReport
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 600)
        Me.Controls.Add(Me.PrintPreview)
        Me.Controls.Add(Me.picLogo)
        Me.Controls.Add(Me.picSecondaryLogo)
        Me.Name = "frmReport"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSecondaryLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PrintPreview As C1.Win.C1Preview.C1PrintPreviewControl
    Friend WithEvents Doc As C1.C1Preview.C1PrintDocument
    Friend WithEvents picLogo As System.Windows.Forms.PictureBox
    Friend WithEvents picSecondaryLogo As System.Windows.Forms.PictureBox
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExportMixes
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblMixes = New System.Windows.Forms.Label()
        Me.clbMixes = New System.Windows.Forms.CheckedListBox()
        Me.btnSelectAll = New System.Windows.Forms.Button()
        Me.btnClearAll = New System.Windows.Forms.Button()
        Me.btnExport = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.sfdExport = New System.Windows.Forms.SaveFileDialog()
        Me.SuspendLayout()
        '
        'lblMixes
        '
        Me.lblMixes.Location = New System.Drawing.Point(12, 9)
        Me.lblMixes.Size = New System.Drawing.Size(340, 17)
        Me.lblMixes.Text = "Tick the mixes to export:"
        Me.lblMixes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMixes.Name = "lblMixes"
        Me.lblMixes.TabIndex = 0
        '
        'clbMixes
        '
        Me.clbMixes.Location = New System.Drawing.Point(12, 29)
        Me.clbMixes.Size = New System.Drawing.Size(340, 300)
        Me.clbMixes.CheckOnClick = True
        Me.clbMixes.FormattingEnabled = True
        Me.clbMixes.IntegralHeight = False
        Me.clbMixes.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.clbMixes.Name = "clbMixes"
        Me.clbMixes.TabIndex = 1
        '
        'btnSelectAll
        '
        Me.btnSelectAll.Location = New System.Drawing.Point(12, 335)
        Me.btnSelectAll.Size = New System.Drawing.Size(90, 25)
        Me.btnSelectAll.Text = "Select All"
        Me.btnSelectAll.UseVisualStyleBackColor = True
        Me.btnSelectAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSelectAll.Name = "btnSelectAll"
        Me.btnSelectAll.TabIndex = 2
        '
        'btnClearAll
        '
        Me.btnClearAll.Location = New System.Drawing.Point(108, 335)
        Me.btnClearAll.Size = New System.Drawing.Size(90, 25)
        Me.btnClearAll.Text = "Clear All"
        Me.btnClearAll.UseVisualStyleBackColor = True
        Me.btnClearAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnClearAll.Name = "btnClearAll"
        Me.btnClearAll.TabIndex = 3
        '
        'btnExport
        '
        Me.btnExport.Location = New System.Drawing.Point(196, 367)
        Me.btnExport.Size = New System.Drawing.Size(75, 25)
        Me.btnExport.Text = "Export"
        Me.btnExport.UseVisualStyleBackColor = True
        Me.btnExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.TabIndex = 4
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(277, 367)
        Me.btnClose.Size = New System.Drawing.Size(75, 25)
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.TabIndex = 5
        '
        'sfdExport
        '
        Me.sfdExport.DefaultExt = "xml"
        '
        'frmExportMixes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(364, 402)
        Me.Controls.Add(Me.lblMixes)
        Me.Controls.Add(Me.clbMixes)
        Me.Controls.Add(Me.btnSelectAll)
        Me.Controls.Add(Me.btnClearAll)
        Me.Controls.Add(Me.btnExport)
        Me.Controls.Add(Me.btnClose)
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.CancelButton = Me.btnClose
        Me.Name = "frmExportMixes"
        Me.Text = "Export Mixes"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblMixes As System.Windows.Forms.Label
    Friend WithEvents clbMixes As System.Windows.Forms.CheckedListBox
    Friend WithEvents btnSelectAll As System.Windows.Forms.Button
    Friend WithEvents btnClearAll As System.Windows.Forms.Button
    Friend WithEvents btnExport As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents sfdExport As System.Windows.Forms.SaveFileDialog
End Class

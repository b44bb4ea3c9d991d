<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportFeeds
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
        Me.lblFeedbank = New System.Windows.Forms.Label()
        Me.cboFeedbank = New System.Windows.Forms.ComboBox()
        Me.clbFeeds = New System.Windows.Forms.CheckedListBox()
        Me.btnAll = New System.Windows.Forms.Button()
        Me.btnImport = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblFeedbank
        '
        Me.lblFeedbank.Location = New System.Drawing.Point(12, 12)
        Me.lblFeedbank.Size = New System.Drawing.Size(80, 20)
        Me.lblFeedbank.Name = "lblFeedbank"
        Me.lblFeedbank.AutoSize = True
        '
        'cboFeedbank
        '
        Me.cboFeedbank.Location = New System.Drawing.Point(95, 9)
        Me.cboFeedbank.Size = New System.Drawing.Size(353, 22)
        Me.cboFeedbank.Name = "cboFeedbank"
        Me.cboFeedbank.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFeedbank.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        '
        'clbFeeds
        '
        Me.clbFeeds.Location = New System.Drawing.Point(12, 40)
        Me.clbFeeds.Size = New System.Drawing.Size(436, 408)
        Me.clbFeeds.Name = "clbFeeds"
        Me.clbFeeds.CheckOnClick = True
        Me.clbFeeds.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.clbFeeds.IntegralHeight = False
        '
        'btnAll
        '
        Me.btnAll.Location = New System.Drawing.Point(12, 458)
        Me.btnAll.Size = New System.Drawing.Size(90, 28)
        Me.btnAll.Name = "btnAll"
        Me.btnAll.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        '
        'btnImport
        '
        Me.btnImport.Location = New System.Drawing.Point(258, 458)
        Me.btnImport.Size = New System.Drawing.Size(95, 28)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(358, 458)
        Me.btnClose.Size = New System.Drawing.Size(90, 28)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        '
        'frmImportFeeds
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(460, 500)
        Me.Controls.Add(Me.lblFeedbank)
        Me.Controls.Add(Me.cboFeedbank)
        Me.Controls.Add(Me.clbFeeds)
        Me.Controls.Add(Me.btnAll)
        Me.Controls.Add(Me.btnImport)
        Me.Controls.Add(Me.btnClose)
        Me.CancelButton = Me.btnClose
        Me.Name = "frmImportFeeds"
        Me.ShowIcon = False
        Me.Text = "Import Feeds"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblFeedbank As System.Windows.Forms.Label
    Friend WithEvents cboFeedbank As System.Windows.Forms.ComboBox
    Friend WithEvents clbFeeds As System.Windows.Forms.CheckedListBox
    Friend WithEvents btnAll As System.Windows.Forms.Button
    Friend WithEvents btnImport As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class

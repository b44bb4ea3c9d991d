<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRemoveUnusedFeeds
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
        Me.lblFeeds = New System.Windows.Forms.Label()
        Me.clbFeeds = New System.Windows.Forms.CheckedListBox()
        Me.btnAll = New System.Windows.Forms.Button()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblFeeds
        '
        Me.lblFeeds.Location = New System.Drawing.Point(12, 10)
        Me.lblFeeds.Size = New System.Drawing.Size(396, 36)
        Me.lblFeeds.Name = "lblFeeds"
        Me.lblFeeds.AutoSize = False
        '
        'clbFeeds
        '
        Me.clbFeeds.Location = New System.Drawing.Point(12, 48)
        Me.clbFeeds.Size = New System.Drawing.Size(396, 360)
        Me.clbFeeds.Name = "clbFeeds"
        Me.clbFeeds.CheckOnClick = True
        Me.clbFeeds.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.clbFeeds.IntegralHeight = False
        '
        'btnAll
        '
        Me.btnAll.Location = New System.Drawing.Point(12, 420)
        Me.btnAll.Size = New System.Drawing.Size(90, 28)
        Me.btnAll.Name = "btnAll"
        Me.btnAll.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        '
        'btnRemove
        '
        Me.btnRemove.Location = New System.Drawing.Point(218, 420)
        Me.btnRemove.Size = New System.Drawing.Size(95, 28)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(318, 420)
        Me.btnCancel.Size = New System.Drawing.Size(90, 28)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        '
        'frmRemoveUnusedFeeds
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(420, 460)
        Me.Controls.Add(Me.lblFeeds)
        Me.Controls.Add(Me.clbFeeds)
        Me.Controls.Add(Me.btnAll)
        Me.Controls.Add(Me.btnRemove)
        Me.Controls.Add(Me.btnCancel)
        Me.CancelButton = Me.btnCancel
        Me.Name = "frmRemoveUnusedFeeds"
        Me.ShowIcon = False
        Me.Text = "Remove Unused Feeds"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblFeeds As System.Windows.Forms.Label
    Friend WithEvents clbFeeds As System.Windows.Forms.CheckedListBox
    Friend WithEvents btnAll As System.Windows.Forms.Button
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class

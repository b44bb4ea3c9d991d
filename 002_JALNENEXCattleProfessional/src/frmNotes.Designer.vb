<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNotes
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
        Me.lblList = New System.Windows.Forms.Label()
        Me.lstItems = New System.Windows.Forms.ListBox()
        Me.lblNotes = New System.Windows.Forms.Label()
        Me.txtNotes = New System.Windows.Forms.TextBox()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblList
        '
        Me.lblList.Location = New System.Drawing.Point(12, 10)
        Me.lblList.Size = New System.Drawing.Size(250, 18)
        Me.lblList.Name = "lblList"
        Me.lblList.AutoSize = True
        '
        'lstItems
        '
        Me.lstItems.Location = New System.Drawing.Point(12, 30)
        Me.lstItems.Size = New System.Drawing.Size(250, 340)
        Me.lstItems.Name = "lstItems"
        Me.lstItems.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Bottom, System.Windows.Forms.AnchorStyles)
        Me.lstItems.IntegralHeight = False
        '
        'lblNotes
        '
        Me.lblNotes.Location = New System.Drawing.Point(275, 10)
        Me.lblNotes.Size = New System.Drawing.Size(350, 18)
        Me.lblNotes.Name = "lblNotes"
        Me.lblNotes.AutoSize = True
        '
        'txtNotes
        '
        Me.txtNotes.Location = New System.Drawing.Point(275, 30)
        Me.txtNotes.Size = New System.Drawing.Size(353, 340)
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.Multiline = True
        Me.txtNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNotes.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtNotes.AcceptsReturn = True
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(448, 380)
        Me.btnSave.Size = New System.Drawing.Size(90, 28)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(544, 380)
        Me.btnClose.Size = New System.Drawing.Size(84, 28)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        '
        'frmNotes
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(640, 420)
        Me.Controls.Add(Me.lblList)
        Me.Controls.Add(Me.lstItems)
        Me.Controls.Add(Me.lblNotes)
        Me.Controls.Add(Me.txtNotes)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnClose)
        Me.CancelButton = Me.btnClose
        Me.Name = "frmNotes"
        Me.ShowIcon = False
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblList As System.Windows.Forms.Label
    Friend WithEvents lstItems As System.Windows.Forms.ListBox
    Friend WithEvents lblNotes As System.Windows.Forms.Label
    Friend WithEvents txtNotes As System.Windows.Forms.TextBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class

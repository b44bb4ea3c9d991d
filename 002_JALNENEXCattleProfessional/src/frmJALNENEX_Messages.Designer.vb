<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmJALNENEX_Messages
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
        Me.splMessages = New System.Windows.Forms.SplitContainer()
        Me.lstMessages = New System.Windows.Forms.ListBox()
        Me.rtbMessage = New System.Windows.Forms.RichTextBox()
        Me.pnlBottom = New System.Windows.Forms.Panel()
        Me.btnOpenPDF = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.splMessages.Panel1.SuspendLayout()
        Me.splMessages.Panel2.SuspendLayout()
        Me.splMessages.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'splMessages
        '
        Me.splMessages.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splMessages.Location = New System.Drawing.Point(0, 0)
        Me.splMessages.Name = "splMessages"
        '
        'splMessages.Panel1
        '
        Me.splMessages.Panel1.Controls.Add(Me.lstMessages)
        '
        'splMessages.Panel2
        '
        Me.splMessages.Panel2.Controls.Add(Me.rtbMessage)
        Me.splMessages.Size = New System.Drawing.Size(784, 425)
        Me.splMessages.SplitterDistance = 260
        Me.splMessages.TabIndex = 0
        '
        'lstMessages
        '
        Me.lstMessages.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstMessages.IntegralHeight = False
        Me.lstMessages.Location = New System.Drawing.Point(0, 0)
        Me.lstMessages.Name = "lstMessages"
        Me.lstMessages.Size = New System.Drawing.Size(260, 425)
        Me.lstMessages.TabIndex = 0
        '
        'rtbMessage
        '
        Me.rtbMessage.BackColor = System.Drawing.Color.White
        Me.rtbMessage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtbMessage.Location = New System.Drawing.Point(0, 0)
        Me.rtbMessage.Name = "rtbMessage"
        Me.rtbMessage.ReadOnly = True
        Me.rtbMessage.Size = New System.Drawing.Size(520, 425)
        Me.rtbMessage.TabIndex = 0
        Me.rtbMessage.Text = ""
        '
        'pnlBottom
        '
        Me.pnlBottom.Controls.Add(Me.btnOpenPDF)
        Me.pnlBottom.Controls.Add(Me.btnClose)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 425)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(784, 36)
        Me.pnlBottom.TabIndex = 1
        '
        'btnOpenPDF
        '
        Me.btnOpenPDF.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOpenPDF.Location = New System.Drawing.Point(616, 6)
        Me.btnOpenPDF.Name = "btnOpenPDF"
        Me.btnOpenPDF.Size = New System.Drawing.Size(75, 24)
        Me.btnOpenPDF.TabIndex = 0
        Me.btnOpenPDF.Text = "Open"
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Location = New System.Drawing.Point(697, 6)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 24)
        Me.btnClose.TabIndex = 1
        Me.btnClose.Text = "Close"
        '
        'frmJALNENEX_Messages
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(784, 461)
        Me.Controls.Add(Me.splMessages)
        Me.Controls.Add(Me.pnlBottom)
        Me.MinimizeBox = False
        Me.Name = "frmJALNENEX_Messages"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.splMessages.Panel1.ResumeLayout(False)
        Me.splMessages.Panel2.ResumeLayout(False)
        Me.splMessages.ResumeLayout(False)
        Me.pnlBottom.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents splMessages As System.Windows.Forms.SplitContainer
    Friend WithEvents lstMessages As System.Windows.Forms.ListBox
    Friend WithEvents rtbMessage As System.Windows.Forms.RichTextBox
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents btnOpenPDF As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class

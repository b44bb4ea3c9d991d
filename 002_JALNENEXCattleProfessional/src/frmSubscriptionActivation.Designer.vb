<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSubscriptionActivation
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
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.lblSubscription = New System.Windows.Forms.Label()
        Me.txtSubscription = New System.Windows.Forms.TextBox()
        Me.lblEmail = New System.Windows.Forms.Label()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.lnkPortal = New System.Windows.Forms.LinkLabel()
        Me.btnActivate = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblMessage
        '
        Me.lblMessage.Location = New System.Drawing.Point(12, 9)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(420, 90)
        Me.lblMessage.TabIndex = 0
        '
        'lblSubscription
        '
        Me.lblSubscription.Location = New System.Drawing.Point(12, 106)
        Me.lblSubscription.Name = "lblSubscription"
        Me.lblSubscription.Size = New System.Drawing.Size(120, 20)
        Me.lblSubscription.TabIndex = 1
        Me.lblSubscription.Text = "Subscription Code:"
        Me.lblSubscription.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtSubscription
        '
        Me.txtSubscription.Location = New System.Drawing.Point(138, 106)
        Me.txtSubscription.Name = "txtSubscription"
        Me.txtSubscription.Size = New System.Drawing.Size(294, 20)
        Me.txtSubscription.TabIndex = 2
        '
        'lblEmail
        '
        Me.lblEmail.Location = New System.Drawing.Point(12, 132)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.Size = New System.Drawing.Size(120, 20)
        Me.lblEmail.TabIndex = 3
        Me.lblEmail.Text = "Email:"
        Me.lblEmail.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(138, 132)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(294, 20)
        Me.txtEmail.TabIndex = 4
        '
        'lnkPortal
        '
        Me.lnkPortal.Location = New System.Drawing.Point(12, 162)
        Me.lnkPortal.Name = "lnkPortal"
        Me.lnkPortal.Size = New System.Drawing.Size(420, 20)
        Me.lnkPortal.TabIndex = 5
        Me.lnkPortal.TabStop = True
        '
        'btnActivate
        '
        Me.btnActivate.Location = New System.Drawing.Point(276, 190)
        Me.btnActivate.Name = "btnActivate"
        Me.btnActivate.Size = New System.Drawing.Size(75, 24)
        Me.btnActivate.TabIndex = 6
        Me.btnActivate.Text = "Activate"
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Location = New System.Drawing.Point(357, 190)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 24)
        Me.btnClose.TabIndex = 7
        Me.btnClose.Text = "Close"
        '
        'frmSubscriptionActivation
        '
        Me.AcceptButton = Me.btnActivate
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(444, 226)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnActivate)
        Me.Controls.Add(Me.lnkPortal)
        Me.Controls.Add(Me.txtEmail)
        Me.Controls.Add(Me.lblEmail)
        Me.Controls.Add(Me.txtSubscription)
        Me.Controls.Add(Me.lblSubscription)
        Me.Controls.Add(Me.lblMessage)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSubscriptionActivation"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Subscription Activation"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents lblSubscription As System.Windows.Forms.Label
    Friend WithEvents txtSubscription As System.Windows.Forms.TextBox
    Friend WithEvents lblEmail As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents lnkPortal As System.Windows.Forms.LinkLabel
    Friend WithEvents btnActivate As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class

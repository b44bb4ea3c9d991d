<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFeedbankManager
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
        Me.btnNewFeedbank = New System.Windows.Forms.Button()
        Me.clbFeedbankFeeds = New System.Windows.Forms.CheckedListBox()
        Me.btnToFarm = New System.Windows.Forms.Button()
        Me.btnDeleteFeedbankFeed = New System.Windows.Forms.Button()
        Me.lblFarmFeeds = New System.Windows.Forms.Label()
        Me.clbFarmFeeds = New System.Windows.Forms.CheckedListBox()
        Me.btnToFeedbank = New System.Windows.Forms.Button()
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
        Me.cboFeedbank.Size = New System.Drawing.Size(250, 22)
        Me.cboFeedbank.Name = "cboFeedbank"
        Me.cboFeedbank.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'btnNewFeedbank
        '
        Me.btnNewFeedbank.Location = New System.Drawing.Point(350, 8)
        Me.btnNewFeedbank.Size = New System.Drawing.Size(90, 24)
        Me.btnNewFeedbank.Name = "btnNewFeedbank"
        '
        'clbFeedbankFeeds
        '
        Me.clbFeedbankFeeds.Location = New System.Drawing.Point(12, 40)
        Me.clbFeedbankFeeds.Size = New System.Drawing.Size(428, 430)
        Me.clbFeedbankFeeds.Name = "clbFeedbankFeeds"
        Me.clbFeedbankFeeds.CheckOnClick = True
        Me.clbFeedbankFeeds.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Bottom, System.Windows.Forms.AnchorStyles)
        Me.clbFeedbankFeeds.IntegralHeight = False
        '
        'btnToFarm
        '
        Me.btnToFarm.Location = New System.Drawing.Point(12, 478)
        Me.btnToFarm.Size = New System.Drawing.Size(140, 28)
        Me.btnToFarm.Name = "btnToFarm"
        Me.btnToFarm.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        '
        'btnDeleteFeedbankFeed
        '
        Me.btnDeleteFeedbankFeed.Location = New System.Drawing.Point(158, 478)
        Me.btnDeleteFeedbankFeed.Size = New System.Drawing.Size(140, 28)
        Me.btnDeleteFeedbankFeed.Name = "btnDeleteFeedbankFeed"
        Me.btnDeleteFeedbankFeed.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        '
        'lblFarmFeeds
        '
        Me.lblFarmFeeds.Location = New System.Drawing.Point(460, 12)
        Me.lblFarmFeeds.Size = New System.Drawing.Size(428, 20)
        Me.lblFarmFeeds.Name = "lblFarmFeeds"
        Me.lblFarmFeeds.AutoSize = True
        '
        'clbFarmFeeds
        '
        Me.clbFarmFeeds.Location = New System.Drawing.Point(460, 40)
        Me.clbFarmFeeds.Size = New System.Drawing.Size(428, 430)
        Me.clbFarmFeeds.Name = "clbFarmFeeds"
        Me.clbFarmFeeds.CheckOnClick = True
        Me.clbFarmFeeds.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.clbFarmFeeds.IntegralHeight = False
        '
        'btnToFeedbank
        '
        Me.btnToFeedbank.Location = New System.Drawing.Point(460, 478)
        Me.btnToFeedbank.Size = New System.Drawing.Size(140, 28)
        Me.btnToFeedbank.Name = "btnToFeedbank"
        Me.btnToFeedbank.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(788, 478)
        Me.btnClose.Size = New System.Drawing.Size(100, 28)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        '
        'frmFeedbankManager
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(900, 520)
        Me.Controls.Add(Me.lblFeedbank)
        Me.Controls.Add(Me.cboFeedbank)
        Me.Controls.Add(Me.btnNewFeedbank)
        Me.Controls.Add(Me.clbFeedbankFeeds)
        Me.Controls.Add(Me.btnToFarm)
        Me.Controls.Add(Me.btnDeleteFeedbankFeed)
        Me.Controls.Add(Me.lblFarmFeeds)
        Me.Controls.Add(Me.clbFarmFeeds)
        Me.Controls.Add(Me.btnToFeedbank)
        Me.Controls.Add(Me.btnClose)
        Me.Name = "frmFeedbankManager"
        Me.ShowIcon = False
        Me.Text = "Feedbank Manager"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblFeedbank As System.Windows.Forms.Label
    Friend WithEvents cboFeedbank As System.Windows.Forms.ComboBox
    Friend WithEvents btnNewFeedbank As System.Windows.Forms.Button
    Friend WithEvents clbFeedbankFeeds As System.Windows.Forms.CheckedListBox
    Friend WithEvents btnToFarm As System.Windows.Forms.Button
    Friend WithEvents btnDeleteFeedbankFeed As System.Windows.Forms.Button
    Friend WithEvents lblFarmFeeds As System.Windows.Forms.Label
    Friend WithEvents clbFarmFeeds As System.Windows.Forms.CheckedListBox
    Friend WithEvents btnToFeedbank As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmManagementConsole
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
        Me.picLogo = New System.Windows.Forms.PictureBox()
        Me.lblCurrentFarm = New System.Windows.Forms.Label()
        Me.lblFarms = New System.Windows.Forms.Label()
        Me.lstFarms = New System.Windows.Forms.ListBox()
        Me.pnlButtons = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnOpenFarm = New System.Windows.Forms.Button()
        Me.btnBrowseFarm = New System.Windows.Forms.Button()
        Me.btnCreateFarm = New System.Windows.Forms.Button()
        Me.btnSettings = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlButtons.SuspendLayout()
        Me.SuspendLayout()
        '
        'picLogo
        '
        Me.picLogo.Dock = System.Windows.Forms.DockStyle.Top
        Me.picLogo.Location = New System.Drawing.Point(0, 0)
        Me.picLogo.Name = "picLogo"
        Me.picLogo.Size = New System.Drawing.Size(584, 100)
        Me.picLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picLogo.TabIndex = 0
        Me.picLogo.TabStop = False
        '
        'lblCurrentFarm
        '
        Me.lblCurrentFarm.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblCurrentFarm.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblCurrentFarm.Location = New System.Drawing.Point(0, 100)
        Me.lblCurrentFarm.Name = "lblCurrentFarm"
        Me.lblCurrentFarm.Padding = New System.Windows.Forms.Padding(6, 0, 0, 0)
        Me.lblCurrentFarm.Size = New System.Drawing.Size(584, 24)
        Me.lblCurrentFarm.TabIndex = 1
        Me.lblCurrentFarm.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFarms
        '
        Me.lblFarms.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblFarms.Location = New System.Drawing.Point(0, 124)
        Me.lblFarms.Name = "lblFarms"
        Me.lblFarms.Padding = New System.Windows.Forms.Padding(6, 0, 0, 0)
        Me.lblFarms.Size = New System.Drawing.Size(584, 24)
        Me.lblFarms.TabIndex = 2
        Me.lblFarms.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lstFarms
        '
        Me.lstFarms.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstFarms.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lstFarms.IntegralHeight = False
        Me.lstFarms.Location = New System.Drawing.Point(0, 148)
        Me.lstFarms.Name = "lstFarms"
        Me.lstFarms.Size = New System.Drawing.Size(584, 177)
        Me.lstFarms.TabIndex = 3
        '
        'pnlButtons
        '
        Me.pnlButtons.Controls.Add(Me.btnClose)
        Me.pnlButtons.Controls.Add(Me.btnSettings)
        Me.pnlButtons.Controls.Add(Me.btnCreateFarm)
        Me.pnlButtons.Controls.Add(Me.btnBrowseFarm)
        Me.pnlButtons.Controls.Add(Me.btnOpenFarm)
        Me.pnlButtons.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlButtons.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.pnlButtons.Location = New System.Drawing.Point(0, 325)
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.Padding = New System.Windows.Forms.Padding(3)
        Me.pnlButtons.Size = New System.Drawing.Size(584, 36)
        Me.pnlButtons.TabIndex = 4
        '
        'btnOpenFarm
        '
        Me.btnOpenFarm.Name = "btnOpenFarm"
        Me.btnOpenFarm.Size = New System.Drawing.Size(100, 26)
        Me.btnOpenFarm.TabIndex = 0
        Me.btnOpenFarm.Text = "Open Farm"
        '
        'btnBrowseFarm
        '
        Me.btnBrowseFarm.Name = "btnBrowseFarm"
        Me.btnBrowseFarm.Size = New System.Drawing.Size(100, 26)
        Me.btnBrowseFarm.TabIndex = 1
        Me.btnBrowseFarm.Text = "Browse..."
        '
        'btnCreateFarm
        '
        Me.btnCreateFarm.Name = "btnCreateFarm"
        Me.btnCreateFarm.Size = New System.Drawing.Size(100, 26)
        Me.btnCreateFarm.TabIndex = 2
        Me.btnCreateFarm.Text = "Create Farm"
        '
        'btnSettings
        '
        Me.btnSettings.Name = "btnSettings"
        Me.btnSettings.Size = New System.Drawing.Size(100, 26)
        Me.btnSettings.TabIndex = 3
        Me.btnSettings.Text = "Settings"
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(100, 26)
        Me.btnClose.TabIndex = 4
        Me.btnClose.Text = "Close"
        '
        'frmManagementConsole
        '
        Me.AcceptButton = Me.btnOpenFarm
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(584, 361)
        Me.Controls.Add(Me.lstFarms)
        Me.Controls.Add(Me.pnlButtons)
        Me.Controls.Add(Me.lblFarms)
        Me.Controls.Add(Me.lblCurrentFarm)
        Me.Controls.Add(Me.picLogo)
        Me.MinimizeBox = False
        Me.Name = "frmManagementConsole"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Home (Management Console)"
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlButtons.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents picLogo As System.Windows.Forms.PictureBox
    Friend WithEvents lblCurrentFarm As System.Windows.Forms.Label
    Friend WithEvents lblFarms As System.Windows.Forms.Label
    Friend WithEvents lstFarms As System.Windows.Forms.ListBox
    Friend WithEvents pnlButtons As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnOpenFarm As System.Windows.Forms.Button
    Friend WithEvents btnBrowseFarm As System.Windows.Forms.Button
    Friend WithEvents btnCreateFarm As System.Windows.Forms.Button
    Friend WithEvents btnSettings As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class

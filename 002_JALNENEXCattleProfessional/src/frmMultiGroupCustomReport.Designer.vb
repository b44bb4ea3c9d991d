<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMultiGroupCustomReport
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
        Me.lblReport = New System.Windows.Forms.Label()
        Me.cboReport = New System.Windows.Forms.ComboBox()
        Me.lblGroups = New System.Windows.Forms.Label()
        Me.clbGroups = New System.Windows.Forms.CheckedListBox()
        Me.chkLandscape = New System.Windows.Forms.CheckBox()
        Me.ProgressBar = New DevComponents.DotNetBar.Controls.ProgressBarX()
        Me.btnCreate = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblReport
        '
        Me.lblReport.Location = New System.Drawing.Point(20, 15)
        Me.lblReport.Size = New System.Drawing.Size(120, 20)
        Me.lblReport.Name = "lblReport"
        Me.lblReport.AutoSize = True
        '
        'cboReport
        '
        Me.cboReport.Location = New System.Drawing.Point(140, 12)
        Me.cboReport.Size = New System.Drawing.Size(220, 22)
        Me.cboReport.Name = "cboReport"
        Me.cboReport.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'lblGroups
        '
        Me.lblGroups.Location = New System.Drawing.Point(20, 45)
        Me.lblGroups.Size = New System.Drawing.Size(340, 18)
        Me.lblGroups.Name = "lblGroups"
        Me.lblGroups.AutoSize = True
        '
        'clbGroups
        '
        Me.clbGroups.Location = New System.Drawing.Point(20, 65)
        Me.clbGroups.Size = New System.Drawing.Size(340, 290)
        Me.clbGroups.Name = "clbGroups"
        Me.clbGroups.CheckOnClick = True
        Me.clbGroups.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        '
        'chkLandscape
        '
        Me.chkLandscape.Location = New System.Drawing.Point(20, 365)
        Me.chkLandscape.Size = New System.Drawing.Size(200, 20)
        Me.chkLandscape.Name = "chkLandscape"
        Me.chkLandscape.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.chkLandscape.AutoSize = True
        '
        'ProgressBar
        '
        Me.ProgressBar.Location = New System.Drawing.Point(20, 390)
        Me.ProgressBar.Size = New System.Drawing.Size(340, 18)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Visible = False
        Me.ProgressBar.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        '
        'btnCreate
        '
        Me.btnCreate.Location = New System.Drawing.Point(170, 412)
        Me.btnCreate.Size = New System.Drawing.Size(100, 28)
        Me.btnCreate.Name = "btnCreate"
        Me.btnCreate.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(280, 412)
        Me.btnCancel.Size = New System.Drawing.Size(80, 28)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        '
        'frmMultiGroupCustomReport
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(380, 450)
        Me.Controls.Add(Me.lblReport)
        Me.Controls.Add(Me.cboReport)
        Me.Controls.Add(Me.lblGroups)
        Me.Controls.Add(Me.clbGroups)
        Me.Controls.Add(Me.chkLandscape)
        Me.Controls.Add(Me.ProgressBar)
        Me.Controls.Add(Me.btnCreate)
        Me.Controls.Add(Me.btnCancel)
        Me.AcceptButton = Me.btnCreate
        Me.CancelButton = Me.btnCancel
        Me.Name = "frmMultiGroupCustomReport"
        Me.ShowIcon = False
        Me.Text = "Multi-Group Custom Report"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblReport As System.Windows.Forms.Label
    Friend WithEvents cboReport As System.Windows.Forms.ComboBox
    Friend WithEvents lblGroups As System.Windows.Forms.Label
    Friend WithEvents clbGroups As System.Windows.Forms.CheckedListBox
    Friend WithEvents chkLandscape As System.Windows.Forms.CheckBox
    Friend WithEvents ProgressBar As DevComponents.DotNetBar.Controls.ProgressBarX
    Friend WithEvents btnCreate As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCSVImportCreateCattleGroup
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
        Me.lblName = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.lblType = New System.Windows.Forms.Label()
        Me.cboType = New System.Windows.Forms.ComboBox()
        Me.btnCreate = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblName
        '
        Me.lblName.Location = New System.Drawing.Point(15, 18)
        Me.lblName.Size = New System.Drawing.Size(110, 20)
        Me.lblName.Name = "lblName"
        Me.lblName.AutoSize = True
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(130, 15)
        Me.txtName.Size = New System.Drawing.Size(215, 22)
        Me.txtName.Name = "txtName"
        '
        'lblType
        '
        Me.lblType.Location = New System.Drawing.Point(15, 50)
        Me.lblType.Size = New System.Drawing.Size(110, 20)
        Me.lblType.Name = "lblType"
        Me.lblType.AutoSize = True
        '
        'cboType
        '
        Me.cboType.Location = New System.Drawing.Point(130, 47)
        Me.cboType.Size = New System.Drawing.Size(215, 22)
        Me.cboType.Name = "cboType"
        Me.cboType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'btnCreate
        '
        Me.btnCreate.Location = New System.Drawing.Point(150, 95)
        Me.btnCreate.Size = New System.Drawing.Size(95, 28)
        Me.btnCreate.Name = "btnCreate"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(250, 95)
        Me.btnCancel.Size = New System.Drawing.Size(95, 28)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        '
        'frmCSVImportCreateCattleGroup
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(360, 140)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.lblType)
        Me.Controls.Add(Me.cboType)
        Me.Controls.Add(Me.btnCreate)
        Me.Controls.Add(Me.btnCancel)
        Me.AcceptButton = Me.btnCreate
        Me.CancelButton = Me.btnCancel
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCSVImportCreateCattleGroup"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Create New Group"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents lblType As System.Windows.Forms.Label
    Friend WithEvents cboType As System.Windows.Forms.ComboBox
    Friend WithEvents btnCreate As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class

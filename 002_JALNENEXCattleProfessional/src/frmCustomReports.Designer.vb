<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCustomReports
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
        Me.lblReport = New System.Windows.Forms.Label()
        Me.cboReport = New System.Windows.Forms.ComboBox()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.btnCopy = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.lblAvailable = New System.Windows.Forms.Label()
        Me.lstAvailable = New System.Windows.Forms.ListBox()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.lblReportOutputs = New System.Windows.Forms.Label()
        Me.lstReportOutputs = New System.Windows.Forms.ListBox()
        Me.btnUp = New System.Windows.Forms.Button()
        Me.btnDown = New System.Windows.Forms.Button()
        Me.chkShowRation = New System.Windows.Forms.CheckBox()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblReport
        '
        Me.lblReport.Location = New System.Drawing.Point(12, 15)
        Me.lblReport.Size = New System.Drawing.Size(60, 17)
        Me.lblReport.Text = "Report:"
        Me.lblReport.Name = "lblReport"
        Me.lblReport.TabIndex = 0
        '
        'cboReport
        '
        Me.cboReport.Location = New System.Drawing.Point(78, 12)
        Me.cboReport.Size = New System.Drawing.Size(260, 21)
        Me.cboReport.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboReport.FormattingEnabled = True
        Me.cboReport.Name = "cboReport"
        Me.cboReport.TabIndex = 1
        '
        'btnNew
        '
        Me.btnNew.Location = New System.Drawing.Point(346, 10)
        Me.btnNew.Size = New System.Drawing.Size(75, 25)
        Me.btnNew.Text = "New"
        Me.btnNew.UseVisualStyleBackColor = True
        Me.btnNew.Name = "btnNew"
        Me.btnNew.TabIndex = 2
        '
        'btnCopy
        '
        Me.btnCopy.Location = New System.Drawing.Point(427, 10)
        Me.btnCopy.Size = New System.Drawing.Size(75, 25)
        Me.btnCopy.Text = "Copy"
        Me.btnCopy.UseVisualStyleBackColor = True
        Me.btnCopy.Name = "btnCopy"
        Me.btnCopy.TabIndex = 3
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(508, 10)
        Me.btnDelete.Size = New System.Drawing.Size(75, 25)
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.UseVisualStyleBackColor = True
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.TabIndex = 4
        '
        'lblAvailable
        '
        Me.lblAvailable.Location = New System.Drawing.Point(12, 45)
        Me.lblAvailable.Size = New System.Drawing.Size(240, 17)
        Me.lblAvailable.Text = "Available Inputs and Outputs:"
        Me.lblAvailable.Name = "lblAvailable"
        Me.lblAvailable.TabIndex = 5
        '
        'lstAvailable
        '
        Me.lstAvailable.Location = New System.Drawing.Point(12, 65)
        Me.lstAvailable.Size = New System.Drawing.Size(240, 330)
        Me.lstAvailable.FormattingEnabled = True
        Me.lstAvailable.IntegralHeight = False
        Me.lstAvailable.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lstAvailable.Name = "lstAvailable"
        Me.lstAvailable.TabIndex = 6
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(260, 120)
        Me.btnAdd.Size = New System.Drawing.Size(90, 25)
        Me.btnAdd.Text = "Add >"
        Me.btnAdd.UseVisualStyleBackColor = True
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.TabIndex = 7
        '
        'btnRemove
        '
        Me.btnRemove.Location = New System.Drawing.Point(260, 151)
        Me.btnRemove.Size = New System.Drawing.Size(90, 25)
        Me.btnRemove.Text = "< Remove"
        Me.btnRemove.UseVisualStyleBackColor = True
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.TabIndex = 8
        '
        'lblReportOutputs
        '
        Me.lblReportOutputs.Location = New System.Drawing.Point(358, 45)
        Me.lblReportOutputs.Size = New System.Drawing.Size(234, 17)
        Me.lblReportOutputs.Text = "In this Report:"
        Me.lblReportOutputs.Name = "lblReportOutputs"
        Me.lblReportOutputs.TabIndex = 9
        '
        'lstReportOutputs
        '
        Me.lstReportOutputs.Location = New System.Drawing.Point(358, 65)
        Me.lstReportOutputs.Size = New System.Drawing.Size(234, 299)
        Me.lstReportOutputs.FormattingEnabled = True
        Me.lstReportOutputs.IntegralHeight = False
        Me.lstReportOutputs.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstReportOutputs.Name = "lstReportOutputs"
        Me.lstReportOutputs.TabIndex = 10
        '
        'btnUp
        '
        Me.btnUp.Location = New System.Drawing.Point(358, 370)
        Me.btnUp.Size = New System.Drawing.Size(90, 25)
        Me.btnUp.Text = "Move Up"
        Me.btnUp.UseVisualStyleBackColor = True
        Me.btnUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.TabIndex = 11
        '
        'btnDown
        '
        Me.btnDown.Location = New System.Drawing.Point(454, 370)
        Me.btnDown.Size = New System.Drawing.Size(90, 25)
        Me.btnDown.Text = "Move Down"
        Me.btnDown.UseVisualStyleBackColor = True
        Me.btnDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.TabIndex = 12
        '
        'chkShowRation
        '
        Me.chkShowRation.Location = New System.Drawing.Point(12, 405)
        Me.chkShowRation.Size = New System.Drawing.Size(240, 17)
        Me.chkShowRation.Text = "Show the ration"
        Me.chkShowRation.UseVisualStyleBackColor = True
        Me.chkShowRation.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkShowRation.Name = "chkShowRation"
        Me.chkShowRation.TabIndex = 13
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(436, 415)
        Me.btnSave.Size = New System.Drawing.Size(75, 25)
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.TabIndex = 14
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(517, 415)
        Me.btnClose.Size = New System.Drawing.Size(75, 25)
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.TabIndex = 15
        '
        'frmCustomReports
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(604, 452)
        Me.Controls.Add(Me.lblReport)
        Me.Controls.Add(Me.cboReport)
        Me.Controls.Add(Me.btnNew)
        Me.Controls.Add(Me.btnCopy)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.lblAvailable)
        Me.Controls.Add(Me.lstAvailable)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnRemove)
        Me.Controls.Add(Me.lblReportOutputs)
        Me.Controls.Add(Me.lstReportOutputs)
        Me.Controls.Add(Me.btnUp)
        Me.Controls.Add(Me.btnDown)
        Me.Controls.Add(Me.chkShowRation)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnClose)
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.CancelButton = Me.btnClose
        Me.MinimumSize = New System.Drawing.Size(620, 400)
        Me.Name = "frmCustomReports"
        Me.Text = "Custom Reports"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblReport As System.Windows.Forms.Label
    Friend WithEvents cboReport As System.Windows.Forms.ComboBox
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents btnCopy As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents lblAvailable As System.Windows.Forms.Label
    Friend WithEvents lstAvailable As System.Windows.Forms.ListBox
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents lblReportOutputs As System.Windows.Forms.Label
    Friend WithEvents lstReportOutputs As System.Windows.Forms.ListBox
    Friend WithEvents btnUp As System.Windows.Forms.Button
    Friend WithEvents btnDown As System.Windows.Forms.Button
    Friend WithEvents chkShowRation As System.Windows.Forms.CheckBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class

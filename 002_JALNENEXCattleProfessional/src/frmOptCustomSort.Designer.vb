<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOptCustomSort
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
        Me.lblAvailable = New System.Windows.Forms.Label()
        Me.lstAvailable = New System.Windows.Forms.ListBox()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.lblSortOrder = New System.Windows.Forms.Label()
        Me.lstSortOrder = New System.Windows.Forms.ListBox()
        Me.btnUp = New System.Windows.Forms.Button()
        Me.btnDown = New System.Windows.Forms.Button()
        Me.btnDirection = New System.Windows.Forms.Button()
        Me.chkOnlyValidTrials = New System.Windows.Forms.CheckBox()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblAvailable
        '
        Me.lblAvailable.Location = New System.Drawing.Point(12, 9)
        Me.lblAvailable.Size = New System.Drawing.Size(200, 17)
        Me.lblAvailable.Text = "Sort on:"
        Me.lblAvailable.Name = "lblAvailable"
        Me.lblAvailable.TabIndex = 0
        '
        'lstAvailable
        '
        Me.lstAvailable.Location = New System.Drawing.Point(12, 29)
        Me.lstAvailable.Size = New System.Drawing.Size(200, 250)
        Me.lstAvailable.FormattingEnabled = True
        Me.lstAvailable.IntegralHeight = False
        Me.lstAvailable.Name = "lstAvailable"
        Me.lstAvailable.TabIndex = 1
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(220, 60)
        Me.btnAdd.Size = New System.Drawing.Size(90, 25)
        Me.btnAdd.Text = "Add >"
        Me.btnAdd.UseVisualStyleBackColor = True
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.TabIndex = 2
        '
        'btnRemove
        '
        Me.btnRemove.Location = New System.Drawing.Point(220, 91)
        Me.btnRemove.Size = New System.Drawing.Size(90, 25)
        Me.btnRemove.Text = "< Remove"
        Me.btnRemove.UseVisualStyleBackColor = True
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.TabIndex = 3
        '
        'lblSortOrder
        '
        Me.lblSortOrder.Location = New System.Drawing.Point(318, 9)
        Me.lblSortOrder.Size = New System.Drawing.Size(214, 17)
        Me.lblSortOrder.Text = "Sort order:"
        Me.lblSortOrder.Name = "lblSortOrder"
        Me.lblSortOrder.TabIndex = 4
        '
        'lstSortOrder
        '
        Me.lstSortOrder.Location = New System.Drawing.Point(318, 29)
        Me.lstSortOrder.Size = New System.Drawing.Size(214, 188)
        Me.lstSortOrder.FormattingEnabled = True
        Me.lstSortOrder.IntegralHeight = False
        Me.lstSortOrder.Name = "lstSortOrder"
        Me.lstSortOrder.TabIndex = 5
        '
        'btnUp
        '
        Me.btnUp.Location = New System.Drawing.Point(318, 223)
        Me.btnUp.Size = New System.Drawing.Size(70, 25)
        Me.btnUp.Text = "Move Up"
        Me.btnUp.UseVisualStyleBackColor = True
        Me.btnUp.Name = "btnUp"
        Me.btnUp.TabIndex = 6
        '
        'btnDown
        '
        Me.btnDown.Location = New System.Drawing.Point(392, 223)
        Me.btnDown.Size = New System.Drawing.Size(70, 25)
        Me.btnDown.Text = "Move Down"
        Me.btnDown.UseVisualStyleBackColor = True
        Me.btnDown.Name = "btnDown"
        Me.btnDown.TabIndex = 7
        '
        'btnDirection
        '
        Me.btnDirection.Location = New System.Drawing.Point(466, 223)
        Me.btnDirection.Size = New System.Drawing.Size(66, 25)
        Me.btnDirection.Text = "Asc./Desc."
        Me.btnDirection.UseVisualStyleBackColor = True
        Me.btnDirection.Name = "btnDirection"
        Me.btnDirection.TabIndex = 8
        '
        'chkOnlyValidTrials
        '
        Me.chkOnlyValidTrials.Location = New System.Drawing.Point(12, 290)
        Me.chkOnlyValidTrials.Size = New System.Drawing.Size(300, 17)
        Me.chkOnlyValidTrials.Text = "Only show valid trials"
        Me.chkOnlyValidTrials.UseVisualStyleBackColor = True
        Me.chkOnlyValidTrials.Name = "chkOnlyValidTrials"
        Me.chkOnlyValidTrials.TabIndex = 9
        '
        'btnApply
        '
        Me.btnApply.Location = New System.Drawing.Point(376, 317)
        Me.btnApply.Size = New System.Drawing.Size(75, 25)
        Me.btnApply.Text = "Apply"
        Me.btnApply.UseVisualStyleBackColor = True
        Me.btnApply.Name = "btnApply"
        Me.btnApply.TabIndex = 10
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(457, 317)
        Me.btnCancel.Size = New System.Drawing.Size(75, 25)
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.TabIndex = 11
        '
        'frmOptCustomSort
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(544, 352)
        Me.Controls.Add(Me.lblAvailable)
        Me.Controls.Add(Me.lstAvailable)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnRemove)
        Me.Controls.Add(Me.lblSortOrder)
        Me.Controls.Add(Me.lstSortOrder)
        Me.Controls.Add(Me.btnUp)
        Me.Controls.Add(Me.btnDown)
        Me.Controls.Add(Me.btnDirection)
        Me.Controls.Add(Me.chkOnlyValidTrials)
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.AcceptButton = Me.btnApply
        Me.CancelButton = Me.btnCancel
        Me.Name = "frmOptCustomSort"
        Me.Text = "Sort Solutions"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblAvailable As System.Windows.Forms.Label
    Friend WithEvents lstAvailable As System.Windows.Forms.ListBox
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents lblSortOrder As System.Windows.Forms.Label
    Friend WithEvents lstSortOrder As System.Windows.Forms.ListBox
    Friend WithEvents btnUp As System.Windows.Forms.Button
    Friend WithEvents btnDown As System.Windows.Forms.Button
    Friend WithEvents btnDirection As System.Windows.Forms.Button
    Friend WithEvents chkOnlyValidTrials As System.Windows.Forms.CheckBox
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class

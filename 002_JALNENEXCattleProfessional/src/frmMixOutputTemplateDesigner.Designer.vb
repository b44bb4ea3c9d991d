<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMixOutputTemplateDesigner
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
        Me.lblTemplate = New System.Windows.Forms.Label()
        Me.cboTemplate = New System.Windows.Forms.ComboBox()
        Me.btnCreate = New System.Windows.Forms.Button()
        Me.btnCopy = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.dgvOutputs = New System.Windows.Forms.DataGridView()
        Me.colOutput = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSafeMin = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colMin = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colMax = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSafeMax = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colInOpt = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colVisible = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.btnUp = New System.Windows.Forms.Button()
        Me.btnDown = New System.Windows.Forms.Button()
        Me.lblAvailable = New System.Windows.Forms.Label()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.lstAvailable = New System.Windows.Forms.ListBox()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        CType(Me.dgvOutputs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblTemplate
        '
        Me.lblTemplate.Location = New System.Drawing.Point(12, 15)
        Me.lblTemplate.Size = New System.Drawing.Size(70, 17)
        Me.lblTemplate.Text = "Template:"
        Me.lblTemplate.Name = "lblTemplate"
        Me.lblTemplate.TabIndex = 0
        '
        'cboTemplate
        '
        Me.cboTemplate.Location = New System.Drawing.Point(88, 12)
        Me.cboTemplate.Size = New System.Drawing.Size(260, 21)
        Me.cboTemplate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTemplate.FormattingEnabled = True
        Me.cboTemplate.Name = "cboTemplate"
        Me.cboTemplate.TabIndex = 1
        '
        'btnCreate
        '
        Me.btnCreate.Location = New System.Drawing.Point(356, 10)
        Me.btnCreate.Size = New System.Drawing.Size(75, 25)
        Me.btnCreate.Text = "Create"
        Me.btnCreate.UseVisualStyleBackColor = True
        Me.btnCreate.Name = "btnCreate"
        Me.btnCreate.TabIndex = 2
        '
        'btnCopy
        '
        Me.btnCopy.Location = New System.Drawing.Point(437, 10)
        Me.btnCopy.Size = New System.Drawing.Size(75, 25)
        Me.btnCopy.Text = "Copy"
        Me.btnCopy.UseVisualStyleBackColor = True
        Me.btnCopy.Name = "btnCopy"
        Me.btnCopy.TabIndex = 3
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(518, 10)
        Me.btnDelete.Size = New System.Drawing.Size(75, 25)
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.UseVisualStyleBackColor = True
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.TabIndex = 4
        '
        'dgvOutputs
        '
        Me.dgvOutputs.Location = New System.Drawing.Point(12, 45)
        Me.dgvOutputs.Size = New System.Drawing.Size(640, 500)
        Me.dgvOutputs.AllowUserToAddRows = False
        Me.dgvOutputs.AllowUserToDeleteRows = False
        Me.dgvOutputs.AllowUserToResizeRows = False
        Me.dgvOutputs.RowHeadersVisible = False
        Me.dgvOutputs.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvOutputs.MultiSelect = False
        Me.dgvOutputs.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colOutput, Me.colSafeMin, Me.colMin, Me.colMax, Me.colSafeMax, Me.colInOpt, Me.colVisible})
        Me.dgvOutputs.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvOutputs.Name = "dgvOutputs"
        Me.dgvOutputs.TabIndex = 5
        '
        'colOutput
        '
        Me.colOutput.HeaderText = "Output"
        Me.colOutput.ReadOnly = True
        Me.colOutput.Width = 220
        Me.colOutput.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colOutput.Name = "colOutput"
        '
        'colSafeMin
        '
        Me.colSafeMin.HeaderText = "Safe Min"
        Me.colSafeMin.Width = 70
        Me.colSafeMin.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colSafeMin.Name = "colSafeMin"
        '
        'colMin
        '
        Me.colMin.HeaderText = "Min"
        Me.colMin.Width = 70
        Me.colMin.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colMin.Name = "colMin"
        '
        'colMax
        '
        Me.colMax.HeaderText = "Max"
        Me.colMax.Width = 70
        Me.colMax.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colMax.Name = "colMax"
        '
        'colSafeMax
        '
        Me.colSafeMax.HeaderText = "Safe Max"
        Me.colSafeMax.Width = 70
        Me.colSafeMax.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colSafeMax.Name = "colSafeMax"
        '
        'colInOpt
        '
        Me.colInOpt.HeaderText = "In Opt."
        Me.colInOpt.Width = 55
        Me.colInOpt.Name = "colInOpt"
        '
        'colVisible
        '
        Me.colVisible.HeaderText = "Show"
        Me.colVisible.Width = 55
        Me.colVisible.Name = "colVisible"
        '
        'btnRemove
        '
        Me.btnRemove.Location = New System.Drawing.Point(12, 551)
        Me.btnRemove.Size = New System.Drawing.Size(75, 25)
        Me.btnRemove.Text = "Remove"
        Me.btnRemove.UseVisualStyleBackColor = True
        Me.btnRemove.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.TabIndex = 6
        '
        'btnUp
        '
        Me.btnUp.Location = New System.Drawing.Point(93, 551)
        Me.btnUp.Size = New System.Drawing.Size(75, 25)
        Me.btnUp.Text = "Move Up"
        Me.btnUp.UseVisualStyleBackColor = True
        Me.btnUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.TabIndex = 7
        '
        'btnDown
        '
        Me.btnDown.Location = New System.Drawing.Point(174, 551)
        Me.btnDown.Size = New System.Drawing.Size(75, 25)
        Me.btnDown.Text = "Move Down"
        Me.btnDown.UseVisualStyleBackColor = True
        Me.btnDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.TabIndex = 8
        '
        'lblAvailable
        '
        Me.lblAvailable.Location = New System.Drawing.Point(740, 45)
        Me.lblAvailable.Size = New System.Drawing.Size(232, 17)
        Me.lblAvailable.Text = "Other Mix Outputs:"
        Me.lblAvailable.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAvailable.Name = "lblAvailable"
        Me.lblAvailable.TabIndex = 9
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(662, 65)
        Me.btnAdd.Size = New System.Drawing.Size(70, 25)
        Me.btnAdd.Text = "< Add"
        Me.btnAdd.UseVisualStyleBackColor = True
        Me.btnAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.TabIndex = 10
        '
        'lstAvailable
        '
        Me.lstAvailable.Location = New System.Drawing.Point(740, 65)
        Me.lstAvailable.Size = New System.Drawing.Size(232, 480)
        Me.lstAvailable.FormattingEnabled = True
        Me.lstAvailable.IntegralHeight = False
        Me.lstAvailable.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstAvailable.Name = "lstAvailable"
        Me.lstAvailable.TabIndex = 11
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(816, 588)
        Me.btnSave.Size = New System.Drawing.Size(75, 25)
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.TabIndex = 12
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(897, 588)
        Me.btnClose.Size = New System.Drawing.Size(75, 25)
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.TabIndex = 13
        '
        'frmMixOutputTemplateDesigner
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(984, 625)
        Me.Controls.Add(Me.lblTemplate)
        Me.Controls.Add(Me.cboTemplate)
        Me.Controls.Add(Me.btnCreate)
        Me.Controls.Add(Me.btnCopy)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.dgvOutputs)
        Me.Controls.Add(Me.btnRemove)
        Me.Controls.Add(Me.btnUp)
        Me.Controls.Add(Me.btnDown)
        Me.Controls.Add(Me.lblAvailable)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.lstAvailable)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnClose)
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.CancelButton = Me.btnClose
        Me.MinimumSize = New System.Drawing.Size(800, 400)
        Me.Name = "frmMixOutputTemplateDesigner"
        Me.Text = "Mix Outputs Template Designer"
        CType(Me.dgvOutputs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblTemplate As System.Windows.Forms.Label
    Friend WithEvents cboTemplate As System.Windows.Forms.ComboBox
    Friend WithEvents btnCreate As System.Windows.Forms.Button
    Friend WithEvents btnCopy As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents dgvOutputs As System.Windows.Forms.DataGridView
    Friend WithEvents colOutput As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSafeMin As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMin As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMax As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSafeMax As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colInOpt As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents colVisible As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents btnUp As System.Windows.Forms.Button
    Friend WithEvents btnDown As System.Windows.Forms.Button
    Friend WithEvents lblAvailable As System.Windows.Forms.Label
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents lstAvailable As System.Windows.Forms.ListBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class

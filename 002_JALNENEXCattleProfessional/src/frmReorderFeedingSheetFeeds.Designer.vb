<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReorderFeedingSheetFeeds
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
        Me.dgvFeeds = New System.Windows.Forms.DataGridView()
        Me.colFeedName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAFAmount = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTopdress = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colExclude = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.btnUp = New System.Windows.Forms.Button()
        Me.btnDown = New System.Windows.Forms.Button()
        Me.btnRecipeOrder = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        CType(Me.dgvFeeds, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgvFeeds
        '
        Me.dgvFeeds.Location = New System.Drawing.Point(12, 12)
        Me.dgvFeeds.Size = New System.Drawing.Size(400, 307)
        Me.dgvFeeds.AllowUserToAddRows = False
        Me.dgvFeeds.AllowUserToDeleteRows = False
        Me.dgvFeeds.AllowUserToResizeRows = False
        Me.dgvFeeds.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvFeeds.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colFeedName, Me.colAFAmount, Me.colTopdress, Me.colExclude})
        Me.dgvFeeds.RowHeadersVisible = False
        Me.dgvFeeds.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvFeeds.MultiSelect = False
        Me.dgvFeeds.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvFeeds.Name = "dgvFeeds"
        Me.dgvFeeds.TabIndex = 0
        '
        'colFeedName
        '
        Me.colFeedName.HeaderText = "Feed"
        Me.colFeedName.ReadOnly = True
        Me.colFeedName.Width = 170
        Me.colFeedName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colFeedName.Name = "colFeedName"
        '
        'colAFAmount
        '
        Me.colAFAmount.HeaderText = "As Fed"
        Me.colAFAmount.ReadOnly = True
        Me.colAFAmount.Width = 70
        Me.colAFAmount.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colAFAmount.Name = "colAFAmount"
        '
        'colTopdress
        '
        Me.colTopdress.HeaderText = "Topdress (%)"
        Me.colTopdress.Width = 80
        Me.colTopdress.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colTopdress.Name = "colTopdress"
        '
        'colExclude
        '
        Me.colExclude.HeaderText = "Exclude"
        Me.colExclude.Width = 60
        Me.colExclude.Name = "colExclude"
        '
        'btnUp
        '
        Me.btnUp.Location = New System.Drawing.Point(424, 12)
        Me.btnUp.Size = New System.Drawing.Size(90, 25)
        Me.btnUp.Text = "Move Up"
        Me.btnUp.UseVisualStyleBackColor = True
        Me.btnUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.TabIndex = 1
        '
        'btnDown
        '
        Me.btnDown.Location = New System.Drawing.Point(424, 43)
        Me.btnDown.Size = New System.Drawing.Size(90, 25)
        Me.btnDown.Text = "Move Down"
        Me.btnDown.UseVisualStyleBackColor = True
        Me.btnDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.TabIndex = 2
        '
        'btnRecipeOrder
        '
        Me.btnRecipeOrder.Location = New System.Drawing.Point(424, 84)
        Me.btnRecipeOrder.Size = New System.Drawing.Size(90, 25)
        Me.btnRecipeOrder.Text = "Recipe Order"
        Me.btnRecipeOrder.UseVisualStyleBackColor = True
        Me.btnRecipeOrder.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRecipeOrder.Name = "btnRecipeOrder"
        Me.btnRecipeOrder.TabIndex = 3
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(358, 330)
        Me.btnOK.Size = New System.Drawing.Size(75, 25)
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.TabIndex = 4
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(439, 330)
        Me.btnCancel.Size = New System.Drawing.Size(75, 25)
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.TabIndex = 5
        '
        'frmReorderFeedingSheetFeeds
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(524, 367)
        Me.Controls.Add(Me.dgvFeeds)
        Me.Controls.Add(Me.btnUp)
        Me.Controls.Add(Me.btnDown)
        Me.Controls.Add(Me.btnRecipeOrder)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.CancelButton = Me.btnCancel
        Me.MinimumSize = New System.Drawing.Size(420, 260)
        Me.Name = "frmReorderFeedingSheetFeeds"
        Me.Text = "Reorder Feeding Sheet Feeds"
        CType(Me.dgvFeeds, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents dgvFeeds As System.Windows.Forms.DataGridView
    Friend WithEvents colFeedName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colAFAmount As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colTopdress As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colExclude As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents btnUp As System.Windows.Forms.Button
    Friend WithEvents btnDown As System.Windows.Forms.Button
    Friend WithEvents btnRecipeOrder As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class

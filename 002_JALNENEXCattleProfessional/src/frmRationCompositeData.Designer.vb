<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRationCompositeData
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
        Me.colDMper = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDMamt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAFamt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        CType(Me.dgvFeeds, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgvFeeds
        '
        Me.dgvFeeds.Location = New System.Drawing.Point(0, 0)
        Me.dgvFeeds.Size = New System.Drawing.Size(464, 226)
        Me.dgvFeeds.AllowUserToAddRows = False
        Me.dgvFeeds.AllowUserToDeleteRows = False
        Me.dgvFeeds.AllowUserToResizeRows = False
        Me.dgvFeeds.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvFeeds.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colFeedName, Me.colDMper, Me.colDMamt, Me.colAFamt})
        Me.dgvFeeds.RowHeadersVisible = False
        Me.dgvFeeds.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvFeeds.Name = "dgvFeeds"
        Me.dgvFeeds.TabIndex = 0
        '
        'colFeedName
        '
        Me.colFeedName.HeaderText = "Feed"
        Me.colFeedName.ReadOnly = True
        Me.colFeedName.Width = 190
        Me.colFeedName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colFeedName.Name = "colFeedName"
        '
        'colDMper
        '
        Me.colDMper.HeaderText = "DM (% of Mix)"
        Me.colDMper.ReadOnly = True
        Me.colDMper.Width = 80
        Me.colDMper.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colDMper.Name = "colDMper"
        '
        'colDMamt
        '
        Me.colDMamt.HeaderText = "DM"
        Me.colDMamt.Width = 80
        Me.colDMamt.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colDMamt.Name = "colDMamt"
        '
        'colAFamt
        '
        Me.colAFamt.HeaderText = "As Fed"
        Me.colAFamt.ReadOnly = True
        Me.colAFamt.Width = 80
        Me.colAFamt.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colAFamt.Name = "colAFamt"
        '
        'lblTotal
        '
        Me.lblTotal.Location = New System.Drawing.Point(6, 236)
        Me.lblTotal.Size = New System.Drawing.Size(280, 17)
        Me.lblTotal.Text = "Total:"
        Me.lblTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.TabIndex = 1
        '
        'btnApply
        '
        Me.btnApply.Location = New System.Drawing.Point(296, 231)
        Me.btnApply.Size = New System.Drawing.Size(75, 25)
        Me.btnApply.Text = "Apply"
        Me.btnApply.UseVisualStyleBackColor = True
        Me.btnApply.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.TabIndex = 2
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(377, 231)
        Me.btnClose.Size = New System.Drawing.Size(75, 25)
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.TabIndex = 3
        '
        'frmRationCompositeData
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(464, 262)
        Me.Controls.Add(Me.dgvFeeds)
        Me.Controls.Add(Me.lblTotal)
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.btnClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.CancelButton = Me.btnClose
        Me.Name = "frmRationCompositeData"
        Me.Text = "Mix"
        CType(Me.dgvFeeds, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents dgvFeeds As System.Windows.Forms.DataGridView
    Friend WithEvents colFeedName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDMper As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDMamt As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colAFamt As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class

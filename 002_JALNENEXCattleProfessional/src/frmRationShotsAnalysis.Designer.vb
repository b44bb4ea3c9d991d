<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRationShotsAnalysis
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
        Me.lblX = New System.Windows.Forms.Label()
        Me.cboX = New System.Windows.Forms.ComboBox()
        Me.lblY = New System.Windows.Forms.Label()
        Me.clbY = New System.Windows.Forms.CheckedListBox()
        Me.chkDM_Basis = New System.Windows.Forms.CheckBox()
        Me.btnAnalyze = New System.Windows.Forms.Button()
        Me.dgvResults = New System.Windows.Forms.DataGridView()
        Me.btnClose = New System.Windows.Forms.Button()
        CType(Me.dgvResults, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblX
        '
        Me.lblX.Location = New System.Drawing.Point(12, 9)
        Me.lblX.Size = New System.Drawing.Size(220, 17)
        Me.lblX.Text = "Independent Variable:"
        Me.lblX.Name = "lblX"
        Me.lblX.TabIndex = 0
        '
        'cboX
        '
        Me.cboX.Location = New System.Drawing.Point(12, 29)
        Me.cboX.Size = New System.Drawing.Size(220, 21)
        Me.cboX.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboX.FormattingEnabled = True
        Me.cboX.Name = "cboX"
        Me.cboX.TabIndex = 1
        '
        'lblY
        '
        Me.lblY.Location = New System.Drawing.Point(12, 58)
        Me.lblY.Size = New System.Drawing.Size(220, 17)
        Me.lblY.Text = "Dependent Variables:"
        Me.lblY.Name = "lblY"
        Me.lblY.TabIndex = 2
        '
        'clbY
        '
        Me.clbY.Location = New System.Drawing.Point(12, 78)
        Me.clbY.Size = New System.Drawing.Size(220, 290)
        Me.clbY.CheckOnClick = True
        Me.clbY.FormattingEnabled = True
        Me.clbY.IntegralHeight = False
        Me.clbY.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.clbY.Name = "clbY"
        Me.clbY.TabIndex = 3
        '
        'chkDM_Basis
        '
        Me.chkDM_Basis.Location = New System.Drawing.Point(12, 376)
        Me.chkDM_Basis.Size = New System.Drawing.Size(220, 17)
        Me.chkDM_Basis.Text = "Feed amounts on a DM basis"
        Me.chkDM_Basis.UseVisualStyleBackColor = True
        Me.chkDM_Basis.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkDM_Basis.Name = "chkDM_Basis"
        Me.chkDM_Basis.TabIndex = 4
        '
        'btnAnalyze
        '
        Me.btnAnalyze.Location = New System.Drawing.Point(12, 406)
        Me.btnAnalyze.Size = New System.Drawing.Size(90, 25)
        Me.btnAnalyze.Text = "Analyze"
        Me.btnAnalyze.UseVisualStyleBackColor = True
        Me.btnAnalyze.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAnalyze.Name = "btnAnalyze"
        Me.btnAnalyze.TabIndex = 5
        '
        'dgvResults
        '
        Me.dgvResults.Location = New System.Drawing.Point(244, 12)
        Me.dgvResults.Size = New System.Drawing.Size(488, 388)
        Me.dgvResults.AllowUserToAddRows = False
        Me.dgvResults.AllowUserToDeleteRows = False
        Me.dgvResults.ReadOnly = True
        Me.dgvResults.RowHeadersVisible = False
        Me.dgvResults.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvResults.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.dgvResults.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvResults.Name = "dgvResults"
        Me.dgvResults.TabIndex = 6
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(657, 415)
        Me.btnClose.Size = New System.Drawing.Size(75, 25)
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.TabIndex = 7
        '
        'frmRationShotsAnalysis
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(744, 452)
        Me.Controls.Add(Me.lblX)
        Me.Controls.Add(Me.cboX)
        Me.Controls.Add(Me.lblY)
        Me.Controls.Add(Me.clbY)
        Me.Controls.Add(Me.chkDM_Basis)
        Me.Controls.Add(Me.btnAnalyze)
        Me.Controls.Add(Me.dgvResults)
        Me.Controls.Add(Me.btnClose)
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.CancelButton = Me.btnClose
        Me.MinimumSize = New System.Drawing.Size(600, 400)
        Me.Name = "frmRationShotsAnalysis"
        Me.Text = "Ration Shots Analysis"
        CType(Me.dgvResults, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblX As System.Windows.Forms.Label
    Friend WithEvents cboX As System.Windows.Forms.ComboBox
    Friend WithEvents lblY As System.Windows.Forms.Label
    Friend WithEvents clbY As System.Windows.Forms.CheckedListBox
    Friend WithEvents chkDM_Basis As System.Windows.Forms.CheckBox
    Friend WithEvents btnAnalyze As System.Windows.Forms.Button
    Friend WithEvents dgvResults As System.Windows.Forms.DataGridView
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class

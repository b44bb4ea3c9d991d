<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMixFormulationReport
    Inherits frmReportOptions

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.chkIngredients = New System.Windows.Forms.CheckBox()
        Me.chkNutrients = New System.Windows.Forms.CheckBox()
        Me.chkNotes = New System.Windows.Forms.CheckBox()
        Me.lblAsFed = New System.Windows.Forms.Label()
        Me.lblDecimals = New System.Windows.Forms.Label()
        Me.nudDecimals = New System.Windows.Forms.NumericUpDown()
        Me.lblSortBy = New System.Windows.Forms.Label()
        Me.cboSortBy = New System.Windows.Forms.ComboBox()
        Me.lblOrderBy = New System.Windows.Forms.Label()
        Me.cboOrderBy = New System.Windows.Forms.ComboBox()
        CType(Me.nudDecimals, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkIngredients
        '
        Me.chkIngredients.Location = New System.Drawing.Point(20, 15)
        Me.chkIngredients.Size = New System.Drawing.Size(300, 20)
        Me.chkIngredients.Name = "chkIngredients"
        Me.chkIngredients.Checked = True
        Me.chkIngredients.AutoSize = True
        '
        'chkNutrients
        '
        Me.chkNutrients.Location = New System.Drawing.Point(20, 40)
        Me.chkNutrients.Size = New System.Drawing.Size(300, 20)
        Me.chkNutrients.Name = "chkNutrients"
        Me.chkNutrients.Checked = True
        Me.chkNutrients.AutoSize = True
        '
        'chkNotes
        '
        Me.chkNotes.Location = New System.Drawing.Point(20, 65)
        Me.chkNotes.Size = New System.Drawing.Size(300, 20)
        Me.chkNotes.Name = "chkNotes"
        Me.chkNotes.Checked = True
        Me.chkNotes.AutoSize = True
        '
        'lblAsFed
        '
        Me.lblAsFed.Location = New System.Drawing.Point(20, 97)
        Me.lblAsFed.Size = New System.Drawing.Size(320, 20)
        Me.lblAsFed.Name = "lblAsFed"
        Me.lblAsFed.AutoSize = True
        '
        'lblDecimals
        '
        Me.lblDecimals.Location = New System.Drawing.Point(20, 127)
        Me.lblDecimals.Size = New System.Drawing.Size(170, 20)
        Me.lblDecimals.Name = "lblDecimals"
        Me.lblDecimals.AutoSize = True
        '
        'nudDecimals
        '
        Me.nudDecimals.Location = New System.Drawing.Point(200, 125)
        Me.nudDecimals.Size = New System.Drawing.Size(130, 22)
        Me.nudDecimals.Name = "nudDecimals"
        Me.nudDecimals.Minimum = 0D
        Me.nudDecimals.Maximum = 8D
        Me.nudDecimals.Value = 4D
        '
        'lblSortBy
        '
        Me.lblSortBy.Location = New System.Drawing.Point(20, 157)
        Me.lblSortBy.Size = New System.Drawing.Size(170, 20)
        Me.lblSortBy.Name = "lblSortBy"
        Me.lblSortBy.AutoSize = True
        '
        'cboSortBy
        '
        Me.cboSortBy.Location = New System.Drawing.Point(200, 155)
        Me.cboSortBy.Size = New System.Drawing.Size(130, 22)
        Me.cboSortBy.Name = "cboSortBy"
        Me.cboSortBy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'lblOrderBy
        '
        Me.lblOrderBy.Location = New System.Drawing.Point(20, 187)
        Me.lblOrderBy.Size = New System.Drawing.Size(170, 20)
        Me.lblOrderBy.Name = "lblOrderBy"
        Me.lblOrderBy.AutoSize = True
        '
        'cboOrderBy
        '
        Me.cboOrderBy.Location = New System.Drawing.Point(200, 185)
        Me.cboOrderBy.Size = New System.Drawing.Size(130, 22)
        Me.cboOrderBy.Name = "cboOrderBy"
        Me.cboOrderBy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'frmMixFormulationReport
        '
        Me.ClientSize = New System.Drawing.Size(360, 270)
        Me.Controls.Add(Me.chkIngredients)
        Me.Controls.Add(Me.chkNutrients)
        Me.Controls.Add(Me.chkNotes)
        Me.Controls.Add(Me.lblAsFed)
        Me.Controls.Add(Me.lblDecimals)
        Me.Controls.Add(Me.nudDecimals)
        Me.Controls.Add(Me.lblSortBy)
        Me.Controls.Add(Me.cboSortBy)
        Me.Controls.Add(Me.lblOrderBy)
        Me.Controls.Add(Me.cboOrderBy)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMixFormulationReport"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Mix Formulation Report"
        CType(Me.nudDecimals, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkIngredients As System.Windows.Forms.CheckBox
    Friend WithEvents chkNutrients As System.Windows.Forms.CheckBox
    Friend WithEvents chkNotes As System.Windows.Forms.CheckBox
    Friend WithEvents lblAsFed As System.Windows.Forms.Label
    Friend WithEvents lblDecimals As System.Windows.Forms.Label
    Friend WithEvents nudDecimals As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblSortBy As System.Windows.Forms.Label
    Friend WithEvents cboSortBy As System.Windows.Forms.ComboBox
    Friend WithEvents lblOrderBy As System.Windows.Forms.Label
    Friend WithEvents cboOrderBy As System.Windows.Forms.ComboBox
End Class

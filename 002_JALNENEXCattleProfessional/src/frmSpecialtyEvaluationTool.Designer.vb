<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSpecialtyEvaluationTool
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

    'The controls are declared in frmSpecialtyEvaluationTool.vb.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Doc = New C1.C1Preview.C1PrintDocument()
        Me.commandCheckBox = New DevComponents.DotNetBar.Command(Me.components)
        Me.tabMain = New System.Windows.Forms.TabControl()
        Me.tbpEvaluation = New System.Windows.Forms.TabPage()
        Me.tlpEvaluation = New System.Windows.Forms.TableLayoutPanel()
        Me.tlpSelect = New System.Windows.Forms.TableLayoutPanel()
        Me.lblEvaluate = New System.Windows.Forms.Label()
        Me.cboSelect = New System.Windows.Forms.ComboBox()
        Me.chkSnapshot = New System.Windows.Forms.CheckBox()
        Me.linkCompanyInfo = New System.Windows.Forms.LinkLabel()
        Me.splRation = New System.Windows.Forms.SplitContainer()
        Me.tlpRecipe = New System.Windows.Forms.TableLayoutPanel()
        Me.fpRecipe = New FarPoint.Win.Spread.FpSpread()
        Me.fpRecipe_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.tlpOutputs = New System.Windows.Forms.TableLayoutPanel()
        Me.fpOutputs = New FarPoint.Win.Spread.FpSpread()
        Me.RecipeOutputs = New FarPoint.Win.Spread.SheetView()
        Me.panInfo = New System.Windows.Forms.Panel()
        Me.lblxInfo = New DevComponents.DotNetBar.LabelX()
        Me.tlpEvaluationBottom = New System.Windows.Forms.TableLayoutPanel()
        Me.btnAccept = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.tbpReport = New System.Windows.Forms.TabPage()
        Me.PrintPreview = New C1.Win.C1Preview.C1PrintPreviewControl()
        Me.tabMain.SuspendLayout()
        Me.tbpEvaluation.SuspendLayout()
        Me.tlpEvaluation.SuspendLayout()
        Me.tlpSelect.SuspendLayout()
        Me.splRation.Panel1.SuspendLayout()
        Me.splRation.Panel2.SuspendLayout()
        Me.splRation.SuspendLayout()
        Me.tlpRecipe.SuspendLayout()
        CType(Me.fpRecipe, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpRecipe_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tlpOutputs.SuspendLayout()
        CType(Me.fpOutputs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RecipeOutputs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panInfo.SuspendLayout()
        Me.tlpEvaluationBottom.SuspendLayout()
        Me.tbpReport.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabMain
        '
        Me.tabMain.Controls.Add(Me.tbpEvaluation)
        Me.tabMain.Controls.Add(Me.tbpReport)
        Me.tabMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabMain.Location = New System.Drawing.Point(0, 0)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.Size = New System.Drawing.Size(1184, 661)
        Me.tabMain.TabIndex = 0
        '
        'tbpEvaluation
        '
        Me.tbpEvaluation.Controls.Add(Me.tlpEvaluation)
        Me.tbpEvaluation.Location = New System.Drawing.Point(4, 22)
        Me.tbpEvaluation.Name = "tbpEvaluation"
        Me.tbpEvaluation.Size = New System.Drawing.Size(1176, 635)
        Me.tbpEvaluation.TabIndex = 0
        Me.tbpEvaluation.Text = "Evaluation"
        Me.tbpEvaluation.UseVisualStyleBackColor = True
        '
        'tlpEvaluation
        '
        Me.tlpEvaluation.ColumnCount = 1
        Me.tlpEvaluation.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpEvaluation.Controls.Add(Me.tlpSelect, 0, 0)
        Me.tlpEvaluation.Controls.Add(Me.splRation, 0, 1)
        Me.tlpEvaluation.Controls.Add(Me.tlpEvaluationBottom, 0, 2)
        Me.tlpEvaluation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpEvaluation.Location = New System.Drawing.Point(0, 0)
        Me.tlpEvaluation.Name = "tlpEvaluation"
        Me.tlpEvaluation.RowCount = 3
        Me.tlpEvaluation.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.tlpEvaluation.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpEvaluation.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpEvaluation.Size = New System.Drawing.Size(1176, 635)
        Me.tlpEvaluation.TabIndex = 0
        '
        'tlpSelect
        '
        Me.tlpSelect.ColumnCount = 4
        Me.tlpSelect.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.tlpSelect.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 280.0!))
        Me.tlpSelect.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 200.0!))
        Me.tlpSelect.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpSelect.Controls.Add(Me.lblEvaluate, 0, 0)
        Me.tlpSelect.Controls.Add(Me.cboSelect, 1, 0)
        Me.tlpSelect.Controls.Add(Me.chkSnapshot, 2, 0)
        Me.tlpSelect.Controls.Add(Me.linkCompanyInfo, 3, 0)
        Me.tlpSelect.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpSelect.Name = "tlpSelect"
        Me.tlpSelect.RowCount = 1
        Me.tlpSelect.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpSelect.TabIndex = 0
        '
        'lblEvaluate
        '
        Me.lblEvaluate.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblEvaluate.AutoSize = True
        Me.lblEvaluate.Name = "lblEvaluate"
        Me.lblEvaluate.TabIndex = 0
        Me.lblEvaluate.Text = "Evaluate:"
        '
        'cboSelect
        '
        Me.cboSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboSelect.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSelect.FormattingEnabled = True
        Me.cboSelect.Name = "cboSelect"
        Me.cboSelect.TabIndex = 1
        '
        'chkSnapshot
        '
        Me.chkSnapshot.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkSnapshot.AutoSize = True
        Me.chkSnapshot.Name = "chkSnapshot"
        Me.chkSnapshot.TabIndex = 2
        Me.chkSnapshot.Text = "Show Snapshot Columns"
        Me.chkSnapshot.UseVisualStyleBackColor = True
        '
        'linkCompanyInfo
        '
        Me.linkCompanyInfo.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.linkCompanyInfo.AutoSize = True
        Me.linkCompanyInfo.Name = "linkCompanyInfo"
        Me.linkCompanyInfo.TabIndex = 3
        Me.linkCompanyInfo.TabStop = True
        Me.linkCompanyInfo.Visible = False
        '
        'splRation
        '
        Me.splRation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splRation.Name = "splRation"
        Me.splRation.Panel1.Controls.Add(Me.tlpRecipe)
        Me.splRation.Panel2.Controls.Add(Me.tlpOutputs)
        Me.splRation.Size = New System.Drawing.Size(1170, 554)
        Me.splRation.SplitterDistance = 585
        Me.splRation.TabIndex = 1
        '
        'tlpRecipe
        '
        Me.tlpRecipe.ColumnCount = 1
        Me.tlpRecipe.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpRecipe.Controls.Add(Me.fpRecipe, 0, 0)
        Me.tlpRecipe.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpRecipe.Name = "tlpRecipe"
        Me.tlpRecipe.RowCount = 1
        Me.tlpRecipe.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpRecipe.TabIndex = 0
        '
        'fpRecipe
        '
        Me.fpRecipe.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fpRecipe.Name = "fpRecipe"
        Me.fpRecipe.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.fpRecipe_Sheet1})
        Me.fpRecipe.TabIndex = 0
        '
        'fpRecipe_Sheet1
        '
        Me.fpRecipe_Sheet1.Reset()
        Me.fpRecipe_Sheet1.SheetName = "Sheet1"
        '
        'tlpOutputs
        '
        Me.tlpOutputs.ColumnCount = 1
        Me.tlpOutputs.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpOutputs.Controls.Add(Me.panInfo, 0, 0)
        Me.tlpOutputs.Controls.Add(Me.fpOutputs, 0, 1)
        Me.tlpOutputs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpOutputs.Name = "tlpOutputs"
        Me.tlpOutputs.RowCount = 2
        Me.tlpOutputs.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpOutputs.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpOutputs.TabIndex = 0
        '
        'panInfo
        '
        Me.panInfo.Controls.Add(Me.lblxInfo)
        Me.panInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInfo.Name = "panInfo"
        Me.panInfo.TabIndex = 0
        '
        'lblxInfo
        '
        Me.lblxInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblxInfo.Name = "lblxInfo"
        Me.lblxInfo.TabIndex = 0
        '
        'fpOutputs
        '
        Me.fpOutputs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fpOutputs.Name = "fpOutputs"
        Me.fpOutputs.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.RecipeOutputs})
        Me.fpOutputs.TabIndex = 1
        '
        'RecipeOutputs
        '
        Me.RecipeOutputs.Reset()
        Me.RecipeOutputs.SheetName = "Ration Outputs"
        '
        'tlpEvaluationBottom
        '
        Me.tlpEvaluationBottom.ColumnCount = 3
        Me.tlpEvaluationBottom.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpEvaluationBottom.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 230.0!))
        Me.tlpEvaluationBottom.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 230.0!))
        Me.tlpEvaluationBottom.Controls.Add(Me.btnAccept, 1, 0)
        Me.tlpEvaluationBottom.Controls.Add(Me.btnCancel, 2, 0)
        Me.tlpEvaluationBottom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpEvaluationBottom.Name = "tlpEvaluationBottom"
        Me.tlpEvaluationBottom.RowCount = 1
        Me.tlpEvaluationBottom.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpEvaluationBottom.TabIndex = 2
        '
        'btnAccept
        '
        Me.btnAccept.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnAccept.Name = "btnAccept"
        Me.btnAccept.TabIndex = 0
        Me.btnAccept.Text = "Accept Feed Amounts and Return"
        Me.btnAccept.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Exit Without Changing Ration"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'tbpReport
        '
        Me.tbpReport.Controls.Add(Me.PrintPreview)
        Me.tbpReport.Location = New System.Drawing.Point(4, 22)
        Me.tbpReport.Name = "tbpReport"
        Me.tbpReport.Size = New System.Drawing.Size(1176, 635)
        Me.tbpReport.TabIndex = 1
        Me.tbpReport.Text = "Report"
        Me.tbpReport.UseVisualStyleBackColor = True
        '
        'PrintPreview
        '
        Me.PrintPreview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrintPreview.Name = "PrintPreview"
        Me.PrintPreview.PreviewPane.Document = Me.Doc
        Me.PrintPreview.TabIndex = 0
        '
        'frmSpecialtyEvaluationTool
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1184, 661)
        Me.Controls.Add(Me.tabMain)
        Me.MinimizeBox = False
        Me.Name = "frmSpecialtyEvaluationTool"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "JALNENEX Specialty Evaluation Tool"
        Me.tabMain.ResumeLayout(False)
        Me.tbpEvaluation.ResumeLayout(False)
        Me.tlpEvaluation.ResumeLayout(False)
        Me.tlpSelect.ResumeLayout(False)
        Me.tlpSelect.PerformLayout()
        Me.splRation.Panel1.ResumeLayout(False)
        Me.splRation.Panel2.ResumeLayout(False)
        Me.splRation.ResumeLayout(False)
        Me.tlpRecipe.ResumeLayout(False)
        CType(Me.fpRecipe, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpRecipe_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tlpOutputs.ResumeLayout(False)
        CType(Me.fpOutputs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RecipeOutputs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panInfo.ResumeLayout(False)
        Me.tlpEvaluationBottom.ResumeLayout(False)
        Me.tbpReport.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class

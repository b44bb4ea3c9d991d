Partial Class frmRecipes
    Inherits System.Windows.Forms.Form

    'The third part of the designer's set-up: the last output sheets, and the Ration Shots,
    'Opt. Feed Constraints, Optimizer and Adv. Optimizer tabs.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Me.CHOFerm.ColumnFooter.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.CHOFerm.RowHeader.Columns.Default.Resizable = False
        Me.CHOFerm.Rows.Default.Height = 21.0!
        Me.CHOFerm.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'PRTDig
        '
        Me.PRTDig.Reset()
        Me.PRTDig.SheetName = "Prt Dig"
        Me.PRTDig.RowHeader.Columns.Default.Resizable = False
        Me.PRTDig.Rows.Default.Height = 21.0!
        Me.PRTDig.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'FattyAcids
        '
        Me.FattyAcids.Reset()
        Me.FattyAcids.SheetName = "Fatty Acids"
        Me.FattyAcids.RowHeader.Columns.Default.Resizable = False
        Me.FattyAcids.Rows.Default.Height = 21.0!
        Me.FattyAcids.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'Mycotoxins
        '
        Me.Mycotoxins.Reset()
        Me.Mycotoxins.SheetName = "Mycotoxins"
        Me.Mycotoxins.RowHeader.Columns.Default.Resizable = False
        Me.Mycotoxins.Rows.Default.Height = 21.0!
        Me.Mycotoxins.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'tbpRationShots
        '
        Me.tbpRationShots.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tbpRationShots.Controls.Add(Me.splRationShots)
        Me.tbpRationShots.Controls.Add(Me.tlpRS_DM_AsFed)
        Me.tbpRationShots.Controls.Add(Me.lblNoRationShots)
        Me.tbpRationShots.Location = New System.Drawing.Point(4, 29)
        Me.tbpRationShots.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tbpRationShots.Name = "tbpRationShots"
        Me.tbpRationShots.Size = New System.Drawing.Size(1174, 461)
        Me.tbpRationShots.TabIndex = 2
        Me.tbpRationShots.Tag = "Ration Shots"
        Me.tbpRationShots.Text = "Ration Shots (Empty)"
        '
        'splRationShots
        '
        Me.splRationShots.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splRationShots.Location = New System.Drawing.Point(0, 0)
        Me.splRationShots.Name = "splRationShots"
        Me.splRationShots.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.splRationShots.Panel1.Controls.Add(Me.fp_RS_Groups)
        Me.splRationShots.Panel2.Controls.Add(Me.fp_RS_Outputs)
        Me.splRationShots.Size = New System.Drawing.Size(1174, 426)
        Me.splRationShots.SplitterDistance = 200
        Me.splRationShots.TabIndex = 0
        '
        'fp_RS_Groups
        '
        Me.fp_RS_Groups.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fp_RS_Groups.Location = New System.Drawing.Point(0, 0)
        Me.fp_RS_Groups.Name = "fp_RS_Groups"
        Me.fp_RS_Groups.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.fp_RS_Groups_Sheet1})
        Me.fp_RS_Groups.TabIndex = 0
        '
        'fp_RS_Groups_Sheet1
        '
        Me.fp_RS_Groups_Sheet1.Reset()
        Me.fp_RS_Groups_Sheet1.SheetName = "Sheet1"
        Me.fp_RS_Groups_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'fp_RS_Outputs
        '
        Me.fp_RS_Outputs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fp_RS_Outputs.Location = New System.Drawing.Point(0, 0)
        Me.fp_RS_Outputs.Name = "fp_RS_Outputs"
        Me.fp_RS_Outputs.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.fp_RS_Outputs_Sheet1})
        Me.fp_RS_Outputs.TabIndex = 0
        '
        'fp_RS_Outputs_Sheet1
        '
        Me.fp_RS_Outputs_Sheet1.Reset()
        Me.fp_RS_Outputs_Sheet1.SheetName = "Sheet1"
        Me.fp_RS_Outputs_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'tlpRS_DM_AsFed
        '
        Me.tlpRS_DM_AsFed.ColumnCount = 5
        Me.tlpRS_DM_AsFed.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.tlpRS_DM_AsFed.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.tlpRS_DM_AsFed.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpRS_DM_AsFed.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 160.0!))
        Me.tlpRS_DM_AsFed.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 160.0!))
        Me.tlpRS_DM_AsFed.Controls.Add(Me.radRS_DM_Basis, 0, 0)
        Me.tlpRS_DM_AsFed.Controls.Add(Me.radRS_AF_Basis, 1, 0)
        Me.tlpRS_DM_AsFed.Controls.Add(Me.btnAnalyzeRationShots, 3, 0)
        Me.tlpRS_DM_AsFed.Controls.Add(Me.btnPrintRationShots, 4, 0)
        Me.tlpRS_DM_AsFed.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.tlpRS_DM_AsFed.Location = New System.Drawing.Point(0, 426)
        Me.tlpRS_DM_AsFed.Name = "tlpRS_DM_AsFed"
        Me.tlpRS_DM_AsFed.RowCount = 1
        Me.tlpRS_DM_AsFed.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpRS_DM_AsFed.Size = New System.Drawing.Size(1174, 35)
        Me.tlpRS_DM_AsFed.TabIndex = 1
        '
        'radRS_DM_Basis
        '
        Me.radRS_DM_Basis.AutoSize = True
        Me.radRS_DM_Basis.Dock = System.Windows.Forms.DockStyle.Fill
        Me.radRS_DM_Basis.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radRS_DM_Basis.Name = "radRS_DM_Basis"
        Me.radRS_DM_Basis.TabIndex = 0
        Me.radRS_DM_Basis.Text = "Dry Matter"
        Me.radRS_DM_Basis.UseVisualStyleBackColor = True
        '
        'radRS_AF_Basis
        '
        Me.radRS_AF_Basis.AutoSize = True
        Me.radRS_AF_Basis.Dock = System.Windows.Forms.DockStyle.Fill
        Me.radRS_AF_Basis.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radRS_AF_Basis.Name = "radRS_AF_Basis"
        Me.radRS_AF_Basis.TabIndex = 1
        Me.radRS_AF_Basis.Text = "As-Fed"
        Me.radRS_AF_Basis.UseVisualStyleBackColor = True
        '
        'btnAnalyzeRationShots
        '
        Me.btnAnalyzeRationShots.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnAnalyzeRationShots.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAnalyzeRationShots.Margin = New System.Windows.Forms.Padding(4)
        Me.btnAnalyzeRationShots.Name = "btnAnalyzeRationShots"
        Me.btnAnalyzeRationShots.TabIndex = 2
        Me.btnAnalyzeRationShots.Text = "Analyze"
        Me.btnAnalyzeRationShots.UseVisualStyleBackColor = True
        '
        'btnPrintRationShots
        '
        Me.btnPrintRationShots.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnPrintRationShots.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrintRationShots.Margin = New System.Windows.Forms.Padding(4)
        Me.btnPrintRationShots.Name = "btnPrintRationShots"
        Me.btnPrintRationShots.TabIndex = 3
        Me.btnPrintRationShots.Text = "Print Ration Shots"
        Me.btnPrintRationShots.UseVisualStyleBackColor = True
        '
        'lblNoRationShots
        '
        Me.lblNoRationShots.AutoSize = True
        Me.lblNoRationShots.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNoRationShots.Location = New System.Drawing.Point(480, 200)
        Me.lblNoRationShots.Name = "lblNoRationShots"
        Me.lblNoRationShots.TabIndex = 2
        Me.lblNoRationShots.Text = "Ration Shots Album Empty"
        '
        'tbpOptFCs
        '
        Me.tbpOptFCs.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tbpOptFCs.Controls.Add(Me.tlpOptFCs)
        Me.tbpOptFCs.Location = New System.Drawing.Point(4, 29)
        Me.tbpOptFCs.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tbpOptFCs.Name = "tbpOptFCs"
        Me.tbpOptFCs.Size = New System.Drawing.Size(1174, 461)
        Me.tbpOptFCs.TabIndex = 3
        Me.tbpOptFCs.Tag = "Opt. Feed Constraints"
        Me.tbpOptFCs.Text = "Opt. Feed Constraints"
        '
        'tlpOptFCs
        '
        Me.tlpOptFCs.ColumnCount = 3
        Me.tlpOptFCs.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpOptFCs.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 260.0!))
        Me.tlpOptFCs.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 320.0!))
        Me.tlpOptFCs.Controls.Add(Me.fpOptFCs, 0, 0)
        Me.tlpOptFCs.Controls.Add(Me.btnResetOptFeedCosts, 1, 1)
        Me.tlpOptFCs.Controls.Add(Me.btnSetFeedCosts_to_OptFeedCosts, 2, 1)
        Me.tlpOptFCs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpOptFCs.Location = New System.Drawing.Point(0, 0)
        Me.tlpOptFCs.Name = "tlpOptFCs"
        Me.tlpOptFCs.RowCount = 2
        Me.tlpOptFCs.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpOptFCs.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tlpOptFCs.Size = New System.Drawing.Size(1174, 461)
        Me.tlpOptFCs.TabIndex = 0
        Me.tlpOptFCs.SetColumnSpan(Me.fpOptFCs, 3)
        '
        'fpOptFCs
        '
        Me.fpOptFCs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fpOptFCs.Name = "fpOptFCs"
        Me.fpOptFCs.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.fpOptFCs_Sheet1})
        Me.fpOptFCs.TabIndex = 0
        '
        'fpOptFCs_Sheet1
        '
        Me.fpOptFCs_Sheet1.Reset()
        Me.fpOptFCs_Sheet1.SheetName = "Sheet1"
        Me.fpOptFCs_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'btnResetOptFeedCosts
        '
        Me.btnResetOptFeedCosts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnResetOptFeedCosts.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnResetOptFeedCosts.Margin = New System.Windows.Forms.Padding(4)
        Me.btnResetOptFeedCosts.Name = "btnResetOptFeedCosts"
        Me.btnResetOptFeedCosts.TabIndex = 1
        Me.btnResetOptFeedCosts.Text = "Reset Optimizer Feed Costs"
        Me.btnResetOptFeedCosts.UseVisualStyleBackColor = True
        '
        'btnSetFeedCosts_to_OptFeedCosts
        '
        Me.btnSetFeedCosts_to_OptFeedCosts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnSetFeedCosts_to_OptFeedCosts.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSetFeedCosts_to_OptFeedCosts.Margin = New System.Windows.Forms.Padding(4)
        Me.btnSetFeedCosts_to_OptFeedCosts.Name = "btnSetFeedCosts_to_OptFeedCosts"
        Me.btnSetFeedCosts_to_OptFeedCosts.TabIndex = 2
        Me.btnSetFeedCosts_to_OptFeedCosts.Text = "Set Farm Feed Costs to Optimizer Feed Costs"
        Me.btnSetFeedCosts_to_OptFeedCosts.UseVisualStyleBackColor = True
        '
        'tbpOptimizer
        '
        Me.tbpOptimizer.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tbpOptimizer.Controls.Add(Me.tlpLO)
        Me.tbpOptimizer.Location = New System.Drawing.Point(4, 29)
        Me.tbpOptimizer.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tbpOptimizer.Name = "tbpOptimizer"
        Me.tbpOptimizer.Size = New System.Drawing.Size(1174, 461)
        Me.tbpOptimizer.TabIndex = 4
        Me.tbpOptimizer.Tag = "Optimizer"
        Me.tbpOptimizer.Text = "Optimizer"
        '
        'tlpLO
        '
        Me.tlpLO.ColumnCount = 5
        Me.tlpLO.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 0.0!))
        Me.tlpLO.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.tlpLO.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 75.0!))
        Me.tlpLO.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpLO.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 220.0!))
        Me.tlpLO.Controls.Add(Me.btnxOptFlowchart, 1, 0)
        Me.tlpLO.Controls.Add(Me.btnxOptGuide, 2, 0)
        Me.tlpLO.Controls.Add(Me.fpOptResults, 3, 0)
        Me.tlpLO.Controls.Add(Me.lblResultsDataType, 4, 0)
        Me.tlpLO.Controls.Add(Me.radDM, 4, 1)
        Me.tlpLO.Controls.Add(Me.radAF, 4, 2)
        Me.tlpLO.Controls.Add(Me.lblNumIterations, 4, 3)
        Me.tlpLO.Controls.Add(Me.nudNumIterations, 4, 4)
        Me.tlpLO.Controls.Add(Me.btnOptimize, 4, 5)
        Me.tlpLO.Controls.Add(Me.btnAddRationShot, 4, 6)
        Me.tlpLO.Controls.Add(Me.btnAccept, 4, 7)
        Me.tlpLO.Controls.Add(Me.btnAcceptAndReturn, 4, 8)
        Me.tlpLO.Controls.Add(Me.txtInfo, 4, 10)
        Me.tlpLO.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpLO.Location = New System.Drawing.Point(0, 0)
        Me.tlpLO.Name = "tlpLO"
        Me.tlpLO.RowCount = 11
        Me.tlpLO.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpLO.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpLO.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpLO.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpLO.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpLO.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpLO.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpLO.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpLO.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpLO.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpLO.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpLO.Size = New System.Drawing.Size(1174, 461)
        Me.tlpLO.TabIndex = 0
        Me.tlpLO.SetRowSpan(Me.fpOptResults, 11)
        '
        'btnxOptFlowchart
        '
        Me.btnxOptFlowchart.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnxOptFlowchart.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnxOptFlowchart.Margin = New System.Windows.Forms.Padding(4)
        Me.btnxOptFlowchart.Name = "btnxOptFlowchart"
        Me.btnxOptFlowchart.Size = New System.Drawing.Size(110, 24)
        Me.btnxOptFlowchart.TabIndex = 0
        Me.btnxOptFlowchart.Text = "Optimizer Flowchart"
        '
        'btnxOptGuide
        '
        Me.btnxOptGuide.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnxOptGuide.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnxOptGuide.Margin = New System.Windows.Forms.Padding(4)
        Me.btnxOptGuide.Name = "btnxOptGuide"
        Me.btnxOptGuide.Size = New System.Drawing.Size(67, 24)
        Me.btnxOptGuide.TabIndex = 1
        Me.btnxOptGuide.Text = "Optimizer Guide"
        '
        'fpOptResults
        '
        Me.fpOptResults.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fpOptResults.Name = "fpOptResults"
        Me.fpOptResults.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.fpOptResults_Sheet1})
        Me.fpOptResults.TabIndex = 2
        '
        'fpOptResults_Sheet1
        '
        Me.fpOptResults_Sheet1.Reset()
        Me.fpOptResults_Sheet1.SheetName = "Results"
        Me.fpOptResults_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'lblResultsDataType
        '
        Me.lblResultsDataType.AutoSize = True
        Me.lblResultsDataType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblResultsDataType.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblResultsDataType.Name = "lblResultsDataType"
        Me.lblResultsDataType.TabIndex = 3
        Me.lblResultsDataType.Text = "Results Display Type"
        Me.lblResultsDataType.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblNumIterations
        '
        Me.lblNumIterations.AutoSize = True
        Me.lblNumIterations.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblNumIterations.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumIterations.Name = "lblNumIterations"
        Me.lblNumIterations.TabIndex = 6
        Me.lblNumIterations.Text = "Optimizer Iterations"
        Me.lblNumIterations.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'radDM
        '
        Me.radDM.AutoSize = True
        Me.radDM.Dock = System.Windows.Forms.DockStyle.Fill
        Me.radDM.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radDM.Margin = New System.Windows.Forms.Padding(40, 3, 3, 3)
        Me.radDM.Name = "radDM"
        Me.radDM.TabIndex = 4
        Me.radDM.Text = "Dry Matter"
        Me.radDM.UseVisualStyleBackColor = True
        '
        'radAF
        '
        Me.radAF.AutoSize = True
        Me.radAF.Dock = System.Windows.Forms.DockStyle.Fill
        Me.radAF.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radAF.Margin = New System.Windows.Forms.Padding(40, 3, 3, 3)
        Me.radAF.Name = "radAF"
        Me.radAF.TabIndex = 5
        Me.radAF.Text = "As-Fed"
        Me.radAF.UseVisualStyleBackColor = True
        '
        'nudNumIterations
        '
        Me.nudNumIterations.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.nudNumIterations.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudNumIterations.Maximum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.nudNumIterations.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudNumIterations.Name = "nudNumIterations"
        Me.nudNumIterations.Size = New System.Drawing.Size(80, 22)
        Me.nudNumIterations.TabIndex = 7
        Me.nudNumIterations.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'btnOptimize
        '
        Me.btnOptimize.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnOptimize.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOptimize.Margin = New System.Windows.Forms.Padding(20, 2, 20, 2)
        Me.btnOptimize.Name = "btnOptimize"
        Me.btnOptimize.TabIndex = 8
        Me.btnOptimize.Text = "Optimize"
        Me.btnOptimize.UseVisualStyleBackColor = True
        '
        'btnAddRationShot
        '
        Me.btnAddRationShot.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnAddRationShot.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAddRationShot.Margin = New System.Windows.Forms.Padding(20, 2, 20, 2)
        Me.btnAddRationShot.Name = "btnAddRationShot"
        Me.btnAddRationShot.TabIndex = 9
        Me.btnAddRationShot.Text = "Take Ration Shot"
        Me.btnAddRationShot.UseVisualStyleBackColor = True
        '
        'btnAccept
        '
        Me.btnAccept.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnAccept.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAccept.Margin = New System.Windows.Forms.Padding(20, 2, 20, 2)
        Me.btnAccept.Name = "btnAccept"
        Me.btnAccept.TabIndex = 10
        Me.btnAccept.Text = "Accept Solution"
        Me.btnAccept.UseVisualStyleBackColor = True
        '
        'btnAcceptAndReturn
        '
        Me.btnAcceptAndReturn.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnAcceptAndReturn.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAcceptAndReturn.Margin = New System.Windows.Forms.Padding(20, 2, 20, 2)
        Me.btnAcceptAndReturn.Name = "btnAcceptAndReturn"
        Me.btnAcceptAndReturn.TabIndex = 11
        Me.btnAcceptAndReturn.Text = "Accept and Return"
        Me.btnAcceptAndReturn.UseVisualStyleBackColor = True
        '
        'txtInfo
        '
        Me.txtInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtInfo.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInfo.Multiline = True
        Me.txtInfo.Name = "txtInfo"
        Me.txtInfo.ReadOnly = True
        Me.txtInfo.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtInfo.TabIndex = 12
        '
        'tbpAdvOpt
        '
        Me.tbpAdvOpt.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tbpAdvOpt.Controls.Add(Me.tlpAdvOpt)
        Me.tbpAdvOpt.Location = New System.Drawing.Point(4, 29)
        Me.tbpAdvOpt.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tbpAdvOpt.Name = "tbpAdvOpt"
        Me.tbpAdvOpt.Size = New System.Drawing.Size(1174, 461)
        Me.tbpAdvOpt.TabIndex = 5
        Me.tbpAdvOpt.Tag = "Adv. Optimizer"
        Me.tbpAdvOpt.Text = "Adv. Optimizer"
        '
        'tlpAdvOpt
        '
        Me.tlpAdvOpt.ColumnCount = 2
        Me.tlpAdvOpt.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpAdvOpt.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 300.0!))
        Me.tlpAdvOpt.Controls.Add(Me.splAdvOpt, 0, 0)
        Me.tlpAdvOpt.Controls.Add(Me.tlpAdvOpt_OptType, 1, 0)
        Me.tlpAdvOpt.Controls.Add(Me.panAdvOpt_NumSolutions, 1, 1)
        Me.tlpAdvOpt.Controls.Add(Me.panAdvOpt_ResultsDispalyType, 1, 2)
        Me.tlpAdvOpt.Controls.Add(Me.btnAdvOpt_Settings, 1, 3)
        Me.tlpAdvOpt.Controls.Add(Me.btnAdvOpt_QS_Guide, 1, 4)
        Me.tlpAdvOpt.Controls.Add(Me.lblAdvOpt_NumTrials, 1, 6)
        Me.tlpAdvOpt.Controls.Add(Me.lblAdvOpt_NumSolutions, 1, 7)
        Me.tlpAdvOpt.Controls.Add(Me.btnAdvOpt_Optimize, 1, 9)
        Me.tlpAdvOpt.Controls.Add(Me.btnAdvOpt_SortSolutions, 1, 10)
        Me.tlpAdvOpt.Controls.Add(Me.lblAdvOpt_LowestCost, 1, 11)
        Me.tlpAdvOpt.Controls.Add(Me.lblAdvOpt_HighestIOFC, 1, 12)
        Me.tlpAdvOpt.Controls.Add(Me.btnAdvOpt_AddRationShot, 1, 13)
        Me.tlpAdvOpt.Controls.Add(Me.btnAdvOpt_Accept, 1, 14)
        Me.tlpAdvOpt.Controls.Add(Me.btnAdvOpt_AcceptAndReturn, 1, 15)
        Me.tlpAdvOpt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpAdvOpt.Location = New System.Drawing.Point(0, 0)
        Me.tlpAdvOpt.Name = "tlpAdvOpt"
        Me.tlpAdvOpt.RowCount = 18
        Me.tlpAdvOpt.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 39.0!))
        Me.tlpAdvOpt.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 41.0!))
        Me.tlpAdvOpt.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 37.0!))
        Me.tlpAdvOpt.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpAdvOpt.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpAdvOpt.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 29.0!))
        Me.tlpAdvOpt.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tlpAdvOpt.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tlpAdvOpt.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 46.0!))
        Me.tlpAdvOpt.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpAdvOpt.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpAdvOpt.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tlpAdvOpt.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tlpAdvOpt.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpAdvOpt.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpAdvOpt.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpAdvOpt.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpAdvOpt.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.tlpAdvOpt.Size = New System.Drawing.Size(1174, 461)
        Me.tlpAdvOpt.TabIndex = 0
        '
        'btnAdvOpt_Settings
        '
        Me.btnAdvOpt_Settings.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnAdvOpt_Settings.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAdvOpt_Settings.Margin = New System.Windows.Forms.Padding(30, 0, 30, 4)
        Me.btnAdvOpt_Settings.Name = "btnAdvOpt_Settings"
        '
        'btnAdvOpt_SortSolutions
        '
        Me.btnAdvOpt_SortSolutions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnAdvOpt_SortSolutions.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAdvOpt_SortSolutions.Margin = New System.Windows.Forms.Padding(30, 0, 30, 4)
        Me.btnAdvOpt_SortSolutions.Name = "btnAdvOpt_SortSolutions"
        Me.btnAdvOpt_SortSolutions.TabIndex = 104
        Me.btnAdvOpt_SortSolutions.Text = "Sort Solutions"
        Me.btnAdvOpt_SortSolutions.UseVisualStyleBackColor = True
        '
        'btnAdvOpt_AddRationShot
        '
        Me.btnAdvOpt_AddRationShot.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnAdvOpt_AddRationShot.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAdvOpt_AddRationShot.Margin = New System.Windows.Forms.Padding(30, 0, 30, 4)
        Me.btnAdvOpt_AddRationShot.Name = "btnAdvOpt_AddRationShot"
        Me.btnAdvOpt_AddRationShot.TabIndex = 105
        Me.btnAdvOpt_AddRationShot.Text = "Take Ration Shot"
        Me.btnAdvOpt_AddRationShot.UseVisualStyleBackColor = True
        '
        'btnAdvOpt_Accept
        '
        Me.btnAdvOpt_Accept.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnAdvOpt_Accept.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAdvOpt_Accept.Margin = New System.Windows.Forms.Padding(30, 0, 30, 4)
        Me.btnAdvOpt_Accept.Name = "btnAdvOpt_Accept"
        Me.btnAdvOpt_Accept.TabIndex = 106
        Me.btnAdvOpt_Accept.Text = "Accept Solution"
        Me.btnAdvOpt_Accept.UseVisualStyleBackColor = True
        '
        'btnAdvOpt_AcceptAndReturn
        '
        Me.btnAdvOpt_AcceptAndReturn.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnAdvOpt_AcceptAndReturn.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAdvOpt_AcceptAndReturn.Margin = New System.Windows.Forms.Padding(30, 0, 30, 4)
        Me.btnAdvOpt_AcceptAndReturn.Name = "btnAdvOpt_AcceptAndReturn"
        Me.btnAdvOpt_AcceptAndReturn.TabIndex = 107
        Me.btnAdvOpt_AcceptAndReturn.Text = "Accept and Return"
        Me.btnAdvOpt_AcceptAndReturn.UseVisualStyleBackColor = True
        '
        'lblAdvOpt_LowestCost
        '
        Me.lblAdvOpt_LowestCost.AutoSize = True
        Me.lblAdvOpt_LowestCost.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblAdvOpt_LowestCost.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdvOpt_LowestCost.Margin = New System.Windows.Forms.Padding(4)
        Me.lblAdvOpt_LowestCost.Name = "lblAdvOpt_LowestCost"
        Me.lblAdvOpt_LowestCost.TabIndex = 108
        Me.lblAdvOpt_LowestCost.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAdvOpt_HighestIOFC
        '
        Me.lblAdvOpt_HighestIOFC.AutoSize = True
        Me.lblAdvOpt_HighestIOFC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblAdvOpt_HighestIOFC.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdvOpt_HighestIOFC.Margin = New System.Windows.Forms.Padding(4)
        Me.lblAdvOpt_HighestIOFC.Name = "lblAdvOpt_HighestIOFC"
        Me.lblAdvOpt_HighestIOFC.TabIndex = 109
        Me.lblAdvOpt_HighestIOFC.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    End Sub

End Class

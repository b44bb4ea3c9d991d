Partial Class frmRecipes
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        '
        'btnAdvOpt_Settings
        '
        Me.btnAdvOpt_Settings.Size = New System.Drawing.Size(240, 26)
        Me.btnAdvOpt_Settings.TabIndex = 93
        Me.btnAdvOpt_Settings.Text = "Set Advanced Settings"
        Me.btnAdvOpt_Settings.UseVisualStyleBackColor = True
        '
        'lblAdvOpt_NumSolutions
        '
        Me.lblAdvOpt_NumSolutions.AutoSize = True
        Me.lblAdvOpt_NumSolutions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblAdvOpt_NumSolutions.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdvOpt_NumSolutions.Location = New System.Drawing.Point(878, 231)
        Me.lblAdvOpt_NumSolutions.Margin = New System.Windows.Forms.Padding(4)
        Me.lblAdvOpt_NumSolutions.Name = "lblAdvOpt_NumSolutions"
        Me.lblAdvOpt_NumSolutions.Size = New System.Drawing.Size(292, 17)
        Me.lblAdvOpt_NumSolutions.TabIndex = 92
        Me.lblAdvOpt_NumSolutions.Text = "# Solutions"
        Me.lblAdvOpt_NumSolutions.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAdvOpt_NumTrials
        '
        Me.lblAdvOpt_NumTrials.AutoSize = True
        Me.lblAdvOpt_NumTrials.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblAdvOpt_NumTrials.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdvOpt_NumTrials.Location = New System.Drawing.Point(878, 206)
        Me.lblAdvOpt_NumTrials.Margin = New System.Windows.Forms.Padding(4)
        Me.lblAdvOpt_NumTrials.Name = "lblAdvOpt_NumTrials"
        Me.lblAdvOpt_NumTrials.Size = New System.Drawing.Size(292, 17)
        Me.lblAdvOpt_NumTrials.TabIndex = 91
        Me.lblAdvOpt_NumTrials.Text = "# Trials"
        Me.lblAdvOpt_NumTrials.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'panAdvOpt_ResultsDispalyType
        '
        Me.panAdvOpt_ResultsDispalyType.Controls.Add(Me.radAdvOpt_AF)
        Me.panAdvOpt_ResultsDispalyType.Controls.Add(Me.radAdvOpt_DM)
        Me.panAdvOpt_ResultsDispalyType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panAdvOpt_ResultsDispalyType.Location = New System.Drawing.Point(877, 80)
        Me.panAdvOpt_ResultsDispalyType.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.panAdvOpt_ResultsDispalyType.Name = "panAdvOpt_ResultsDispalyType"
        Me.panAdvOpt_ResultsDispalyType.Size = New System.Drawing.Size(294, 35)
        Me.panAdvOpt_ResultsDispalyType.TabIndex = 90
        '
        'radAdvOpt_AF
        '
        Me.radAdvOpt_AF.AutoSize = True
        Me.radAdvOpt_AF.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radAdvOpt_AF.Location = New System.Drawing.Point(187, 9)
        Me.radAdvOpt_AF.Margin = New System.Windows.Forms.Padding(4)
        Me.radAdvOpt_AF.Name = "radAdvOpt_AF"
        Me.radAdvOpt_AF.Size = New System.Drawing.Size(73, 23)
        Me.radAdvOpt_AF.TabIndex = 4
        Me.radAdvOpt_AF.TabStop = True
        Me.radAdvOpt_AF.Text = "As-Fed"
        Me.radAdvOpt_AF.UseVisualStyleBackColor = True
        '
        'radAdvOpt_DM
        '
        Me.radAdvOpt_DM.AutoSize = True
        Me.radAdvOpt_DM.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radAdvOpt_DM.Location = New System.Drawing.Point(37, 9)
        Me.radAdvOpt_DM.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.radAdvOpt_DM.Name = "radAdvOpt_DM"
        Me.radAdvOpt_DM.Size = New System.Drawing.Size(98, 23)
        Me.radAdvOpt_DM.TabIndex = 3
        Me.radAdvOpt_DM.TabStop = True
        Me.radAdvOpt_DM.Text = "Dry Matter"
        Me.radAdvOpt_DM.UseVisualStyleBackColor = True
        '
        'panAdvOpt_NumSolutions
        '
        Me.panAdvOpt_NumSolutions.Controls.Add(Me.nudAdvOpt_MaxSolutions)
        Me.panAdvOpt_NumSolutions.Controls.Add(Me.lblAdvOpt_NumSolutionsLabel)
        Me.panAdvOpt_NumSolutions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panAdvOpt_NumSolutions.Location = New System.Drawing.Point(877, 39)
        Me.panAdvOpt_NumSolutions.Margin = New System.Windows.Forms.Padding(3, 0, 3, 2)
        Me.panAdvOpt_NumSolutions.Name = "panAdvOpt_NumSolutions"
        Me.panAdvOpt_NumSolutions.Size = New System.Drawing.Size(294, 37)
        Me.panAdvOpt_NumSolutions.TabIndex = 89
        '
        'nudAdvOpt_MaxSolutions
        '
        Me.nudAdvOpt_MaxSolutions.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudAdvOpt_MaxSolutions.Location = New System.Drawing.Point(185, 7)
        Me.nudAdvOpt_MaxSolutions.Margin = New System.Windows.Forms.Padding(4, 0, 4, 4)
        Me.nudAdvOpt_MaxSolutions.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudAdvOpt_MaxSolutions.Name = "nudAdvOpt_MaxSolutions"
        Me.nudAdvOpt_MaxSolutions.Size = New System.Drawing.Size(83, 25)
        Me.nudAdvOpt_MaxSolutions.TabIndex = 58
        Me.nudAdvOpt_MaxSolutions.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudAdvOpt_MaxSolutions.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'lblAdvOpt_NumSolutionsLabel
        '
        Me.lblAdvOpt_NumSolutionsLabel.AutoSize = True
        Me.lblAdvOpt_NumSolutionsLabel.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdvOpt_NumSolutionsLabel.Location = New System.Drawing.Point(19, 10)
        Me.lblAdvOpt_NumSolutionsLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblAdvOpt_NumSolutionsLabel.Name = "lblAdvOpt_NumSolutionsLabel"
        Me.lblAdvOpt_NumSolutionsLabel.Size = New System.Drawing.Size(156, 19)
        Me.lblAdvOpt_NumSolutionsLabel.TabIndex = 57
        Me.lblAdvOpt_NumSolutionsLabel.Text = "Num. Solutions to Show"
        '
        'btnAdvOpt_Optimize
        '
        Me.btnAdvOpt_Optimize.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnAdvOpt_Optimize.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAdvOpt_Optimize.Location = New System.Drawing.Point(904, 302)
        Me.btnAdvOpt_Optimize.Margin = New System.Windows.Forms.Padding(30, 0, 30, 4)
        Me.btnAdvOpt_Optimize.Name = "btnAdvOpt_Optimize"
        Me.btnAdvOpt_Optimize.Size = New System.Drawing.Size(240, 26)
        Me.btnAdvOpt_Optimize.TabIndex = 87
        Me.btnAdvOpt_Optimize.Text = "Optimize"
        Me.btnAdvOpt_Optimize.UseVisualStyleBackColor = True
        '
        'splAdvOpt
        '
        Me.splAdvOpt.BackColor = System.Drawing.Color.SteelBlue
        Me.splAdvOpt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splAdvOpt.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splAdvOpt.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.splAdvOpt.Location = New System.Drawing.Point(3, 2)
        Me.splAdvOpt.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.splAdvOpt.Name = "splAdvOpt"
        Me.splAdvOpt.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splAdvOpt.Panel1
        '
        Me.splAdvOpt.Panel1.Controls.Add(Me.fpAdvOpt_Results)
        Me.splAdvOpt.Panel1MinSize = 250
        '
        'splAdvOpt.Panel2
        '
        Me.splAdvOpt.Panel2.Controls.Add(Me.tlpAdvOpt_NCs)
        Me.splAdvOpt.Panel2MinSize = 100
        Me.tlpAdvOpt.SetRowSpan(Me.splAdvOpt, 18)
        Me.splAdvOpt.Size = New System.Drawing.Size(868, 453)
        Me.splAdvOpt.SplitterDistance = 349
        Me.splAdvOpt.TabIndex = 99
        '
        'fpAdvOpt_Results
        '
        Me.fpAdvOpt_Results.AccessibleDescription = "fpAdvOpt_Results, Sheet1, Row 0, Column 0, "
        Me.fpAdvOpt_Results.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fpAdvOpt_Results.Location = New System.Drawing.Point(0, 0)
        Me.fpAdvOpt_Results.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.fpAdvOpt_Results.Name = "fpAdvOpt_Results"
        Me.fpAdvOpt_Results.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.fpAdvOpt_Results_Sheet1})
        Me.fpAdvOpt_Results.Size = New System.Drawing.Size(868, 349)
        Me.fpAdvOpt_Results.TabIndex = 1
        '
        'fpAdvOpt_Results_Sheet1
        '
        Me.fpAdvOpt_Results_Sheet1.Reset()
        Me.fpAdvOpt_Results_Sheet1.SheetName = "Sheet1"
        Me.fpAdvOpt_Results_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        '
        'ColumnFooter.DefaultStyle
        '
        Me.fpAdvOpt_Results_Sheet1.ColumnFooter.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpAdvOpt_Results_Sheet1.ColumnFooter.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpAdvOpt_Results_Sheet1.ColumnFooter.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.fpAdvOpt_Results_Sheet1.ColumnFooter.DefaultStyle.Parent = "ColumnHeaderDefaultEnhanced"
        Me.fpAdvOpt_Results_Sheet1.ColumnFooter.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        '
        'ColumnFooterSheetCornerStyle
        '
        Me.fpAdvOpt_Results_Sheet1.ColumnFooterSheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.fpAdvOpt_Results_Sheet1.ColumnFooterSheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpAdvOpt_Results_Sheet1.ColumnFooterSheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.fpAdvOpt_Results_Sheet1.ColumnFooterSheetCornerStyle.Parent = "CornerFooterDefaultEnhanced"
        Me.fpAdvOpt_Results_Sheet1.ColumnFooterSheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        '
        'ColumnHeader.DefaultStyle
        '
        Me.fpAdvOpt_Results_Sheet1.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpAdvOpt_Results_Sheet1.ColumnHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpAdvOpt_Results_Sheet1.ColumnHeader.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.fpAdvOpt_Results_Sheet1.ColumnHeader.DefaultStyle.Parent = "ColumnHeaderDefaultEnhanced"
        Me.fpAdvOpt_Results_Sheet1.ColumnHeader.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        '
        'DefaultStyle
        '
        Me.fpAdvOpt_Results_Sheet1.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpAdvOpt_Results_Sheet1.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpAdvOpt_Results_Sheet1.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.fpAdvOpt_Results_Sheet1.DefaultStyle.Parent = "DataAreaDefault"
        Me.fpAdvOpt_Results_Sheet1.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        '
        'FilterBar.DefaultStyle
        '
        Me.fpAdvOpt_Results_Sheet1.FilterBar.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpAdvOpt_Results_Sheet1.FilterBar.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpAdvOpt_Results_Sheet1.FilterBar.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.fpAdvOpt_Results_Sheet1.FilterBar.DefaultStyle.Parent = "FilterBarDefaultEnhanced"
        Me.fpAdvOpt_Results_Sheet1.FilterBar.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        '
        'FilterBarHeaderStyle
        '
        Me.fpAdvOpt_Results_Sheet1.FilterBarHeaderStyle.BackColor = System.Drawing.Color.Empty
        Me.fpAdvOpt_Results_Sheet1.FilterBarHeaderStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpAdvOpt_Results_Sheet1.FilterBarHeaderStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.fpAdvOpt_Results_Sheet1.FilterBarHeaderStyle.Parent = "RowHeaderDefaultEnhanced"
        Me.fpAdvOpt_Results_Sheet1.FilterBarHeaderStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        '
        'RowHeader.DefaultStyle
        '
        Me.fpAdvOpt_Results_Sheet1.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpAdvOpt_Results_Sheet1.RowHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpAdvOpt_Results_Sheet1.RowHeader.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.fpAdvOpt_Results_Sheet1.RowHeader.DefaultStyle.Parent = "RowHeaderDefaultEnhanced"
        Me.fpAdvOpt_Results_Sheet1.RowHeader.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.fpAdvOpt_Results_Sheet1.Rows.Default.Height = 21.0!
        Me.fpAdvOpt_Results_Sheet1.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Range
        '
        'SheetCornerStyle
        '
        Me.fpAdvOpt_Results_Sheet1.SheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.fpAdvOpt_Results_Sheet1.SheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpAdvOpt_Results_Sheet1.SheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.fpAdvOpt_Results_Sheet1.SheetCornerStyle.Parent = "CornerDefaultEnhanced"
        Me.fpAdvOpt_Results_Sheet1.SheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.fpAdvOpt_Results_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'tlpAdvOpt_NCs
        '
        Me.tlpAdvOpt_NCs.AutoSize = True
        Me.tlpAdvOpt_NCs.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tlpAdvOpt_NCs.ColumnCount = 2
        Me.tlpAdvOpt_NCs.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 75.0!))
        Me.tlpAdvOpt_NCs.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpAdvOpt_NCs.Controls.Add(Me.lblAdvOpt_MinMaxFitness, 1, 4)
        Me.tlpAdvOpt_NCs.Controls.Add(Me.lblAdvOpt_LastGen_AvgFitness, 1, 3)
        Me.tlpAdvOpt_NCs.Controls.Add(Me.lblAdvOpt_AvgFitness, 1, 2)
        Me.tlpAdvOpt_NCs.Controls.Add(Me.lblAdvOpt_GenerationNum, 1, 1)
        Me.tlpAdvOpt_NCs.Controls.Add(Me.lblAdvOpt_OptStatus, 1, 0)
        Me.tlpAdvOpt_NCs.Controls.Add(Me.fpAdvOpt_NCs, 0, 1)
        Me.tlpAdvOpt_NCs.Controls.Add(Me.lblAdvOpt_NCs, 0, 0)
        Me.tlpAdvOpt_NCs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpAdvOpt_NCs.Location = New System.Drawing.Point(0, 0)
        Me.tlpAdvOpt_NCs.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpAdvOpt_NCs.Name = "tlpAdvOpt_NCs"
        Me.tlpAdvOpt_NCs.RowCount = 6
        Me.tlpAdvOpt_NCs.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.tlpAdvOpt_NCs.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.tlpAdvOpt_NCs.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.tlpAdvOpt_NCs.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.tlpAdvOpt_NCs.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.tlpAdvOpt_NCs.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpAdvOpt_NCs.Size = New System.Drawing.Size(868, 100)
        Me.tlpAdvOpt_NCs.TabIndex = 0
        '
        'lblAdvOpt_MinMaxFitness
        '
        Me.lblAdvOpt_MinMaxFitness.AutoSize = True
        Me.lblAdvOpt_MinMaxFitness.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblAdvOpt_MinMaxFitness.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdvOpt_MinMaxFitness.Location = New System.Drawing.Point(655, 116)
        Me.lblAdvOpt_MinMaxFitness.Margin = New System.Windows.Forms.Padding(4)
        Me.lblAdvOpt_MinMaxFitness.Name = "lblAdvOpt_MinMaxFitness"
        Me.lblAdvOpt_MinMaxFitness.Size = New System.Drawing.Size(209, 20)
        Me.lblAdvOpt_MinMaxFitness.TabIndex = 106
        Me.lblAdvOpt_MinMaxFitness.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAdvOpt_LastGen_AvgFitness
        '
        Me.lblAdvOpt_LastGen_AvgFitness.AutoSize = True
        Me.lblAdvOpt_LastGen_AvgFitness.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblAdvOpt_LastGen_AvgFitness.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdvOpt_LastGen_AvgFitness.Location = New System.Drawing.Point(655, 88)
        Me.lblAdvOpt_LastGen_AvgFitness.Margin = New System.Windows.Forms.Padding(4)
        Me.lblAdvOpt_LastGen_AvgFitness.Name = "lblAdvOpt_LastGen_AvgFitness"
        Me.lblAdvOpt_LastGen_AvgFitness.Size = New System.Drawing.Size(209, 20)
        Me.lblAdvOpt_LastGen_AvgFitness.TabIndex = 105
        Me.lblAdvOpt_LastGen_AvgFitness.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAdvOpt_AvgFitness
        '
        Me.lblAdvOpt_AvgFitness.AutoSize = True
        Me.lblAdvOpt_AvgFitness.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblAdvOpt_AvgFitness.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdvOpt_AvgFitness.Location = New System.Drawing.Point(655, 60)
        Me.lblAdvOpt_AvgFitness.Margin = New System.Windows.Forms.Padding(4)
        Me.lblAdvOpt_AvgFitness.Name = "lblAdvOpt_AvgFitness"
        Me.lblAdvOpt_AvgFitness.Size = New System.Drawing.Size(209, 20)
        Me.lblAdvOpt_AvgFitness.TabIndex = 104
        Me.lblAdvOpt_AvgFitness.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAdvOpt_GenerationNum
        '
        Me.lblAdvOpt_GenerationNum.AutoSize = True
        Me.lblAdvOpt_GenerationNum.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblAdvOpt_GenerationNum.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdvOpt_GenerationNum.Location = New System.Drawing.Point(655, 32)
        Me.lblAdvOpt_GenerationNum.Margin = New System.Windows.Forms.Padding(4)
        Me.lblAdvOpt_GenerationNum.Name = "lblAdvOpt_GenerationNum"
        Me.lblAdvOpt_GenerationNum.Size = New System.Drawing.Size(209, 20)
        Me.lblAdvOpt_GenerationNum.TabIndex = 102
        Me.lblAdvOpt_GenerationNum.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAdvOpt_OptStatus
        '
        Me.lblAdvOpt_OptStatus.AutoSize = True
        Me.lblAdvOpt_OptStatus.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblAdvOpt_OptStatus.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblAdvOpt_OptStatus.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdvOpt_OptStatus.Location = New System.Drawing.Point(651, 0)
        Me.lblAdvOpt_OptStatus.Margin = New System.Windows.Forms.Padding(0)
        Me.lblAdvOpt_OptStatus.Name = "lblAdvOpt_OptStatus"
        Me.lblAdvOpt_OptStatus.Size = New System.Drawing.Size(217, 28)
        Me.lblAdvOpt_OptStatus.TabIndex = 4
        Me.lblAdvOpt_OptStatus.Text = "Optimizer Status Values"
        Me.lblAdvOpt_OptStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'fpAdvOpt_NCs
        '
        Me.fpAdvOpt_NCs.AccessibleDescription = "fpAdvOpt_Results, Sheet1, Row 0, Column 0, "
        Me.fpAdvOpt_NCs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fpAdvOpt_NCs.Location = New System.Drawing.Point(3, 30)
        Me.fpAdvOpt_NCs.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.fpAdvOpt_NCs.Name = "fpAdvOpt_NCs"
        Me.tlpAdvOpt_NCs.SetRowSpan(Me.fpAdvOpt_NCs, 5)
        Me.fpAdvOpt_NCs.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.fpAdvOpt_NCs_Sheet1})
        Me.fpAdvOpt_NCs.Size = New System.Drawing.Size(645, 68)
        Me.fpAdvOpt_NCs.TabIndex = 2
        '
        'fpAdvOpt_NCs_Sheet1
        '
        Me.fpAdvOpt_NCs_Sheet1.Reset()
        Me.fpAdvOpt_NCs_Sheet1.SheetName = "Sheet1"
        Me.fpAdvOpt_NCs_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        '
        'ColumnFooter.DefaultStyle
        '
        Me.fpAdvOpt_NCs_Sheet1.ColumnFooter.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpAdvOpt_NCs_Sheet1.ColumnFooter.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpAdvOpt_NCs_Sheet1.ColumnFooter.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.fpAdvOpt_NCs_Sheet1.ColumnFooter.DefaultStyle.Parent = "ColumnHeaderDefaultEnhanced"
        Me.fpAdvOpt_NCs_Sheet1.ColumnFooter.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        '
        'ColumnFooterSheetCornerStyle
        '
        Me.fpAdvOpt_NCs_Sheet1.ColumnFooterSheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.fpAdvOpt_NCs_Sheet1.ColumnFooterSheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpAdvOpt_NCs_Sheet1.ColumnFooterSheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.fpAdvOpt_NCs_Sheet1.ColumnFooterSheetCornerStyle.Parent = "CornerFooterDefaultEnhanced"
        Me.fpAdvOpt_NCs_Sheet1.ColumnFooterSheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        '
        'ColumnHeader.DefaultStyle
        '
        Me.fpAdvOpt_NCs_Sheet1.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpAdvOpt_NCs_Sheet1.ColumnHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpAdvOpt_NCs_Sheet1.ColumnHeader.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.fpAdvOpt_NCs_Sheet1.ColumnHeader.DefaultStyle.Parent = "ColumnHeaderDefaultEnhanced"
        Me.fpAdvOpt_NCs_Sheet1.ColumnHeader.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        '
        'DefaultStyle
        '
        Me.fpAdvOpt_NCs_Sheet1.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpAdvOpt_NCs_Sheet1.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpAdvOpt_NCs_Sheet1.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.fpAdvOpt_NCs_Sheet1.DefaultStyle.Parent = "DataAreaDefault"
        Me.fpAdvOpt_NCs_Sheet1.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        '
        'FilterBar.DefaultStyle
        '
        Me.fpAdvOpt_NCs_Sheet1.FilterBar.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpAdvOpt_NCs_Sheet1.FilterBar.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpAdvOpt_NCs_Sheet1.FilterBar.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.fpAdvOpt_NCs_Sheet1.FilterBar.DefaultStyle.Parent = "FilterBarDefaultEnhanced"
        Me.fpAdvOpt_NCs_Sheet1.FilterBar.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        '
        'FilterBarHeaderStyle
        '
        Me.fpAdvOpt_NCs_Sheet1.FilterBarHeaderStyle.BackColor = System.Drawing.Color.Empty
        Me.fpAdvOpt_NCs_Sheet1.FilterBarHeaderStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpAdvOpt_NCs_Sheet1.FilterBarHeaderStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.fpAdvOpt_NCs_Sheet1.FilterBarHeaderStyle.Parent = "RowHeaderDefaultEnhanced"
        Me.fpAdvOpt_NCs_Sheet1.FilterBarHeaderStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        '
        'RowHeader.DefaultStyle
        '
        Me.fpAdvOpt_NCs_Sheet1.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpAdvOpt_NCs_Sheet1.RowHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpAdvOpt_NCs_Sheet1.RowHeader.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.fpAdvOpt_NCs_Sheet1.RowHeader.DefaultStyle.Parent = "RowHeaderDefaultEnhanced"
        Me.fpAdvOpt_NCs_Sheet1.RowHeader.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.fpAdvOpt_NCs_Sheet1.Rows.Default.Height = 21.0!
        Me.fpAdvOpt_NCs_Sheet1.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Range
        '
        'SheetCornerStyle
        '
        Me.fpAdvOpt_NCs_Sheet1.SheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.fpAdvOpt_NCs_Sheet1.SheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpAdvOpt_NCs_Sheet1.SheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.fpAdvOpt_NCs_Sheet1.SheetCornerStyle.Parent = "CornerDefaultEnhanced"
        Me.fpAdvOpt_NCs_Sheet1.SheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.fpAdvOpt_NCs_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'lblAdvOpt_NCs
        '
        Me.lblAdvOpt_NCs.AutoSize = True
        Me.lblAdvOpt_NCs.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblAdvOpt_NCs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblAdvOpt_NCs.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdvOpt_NCs.Location = New System.Drawing.Point(0, 0)
        Me.lblAdvOpt_NCs.Margin = New System.Windows.Forms.Padding(0)
        Me.lblAdvOpt_NCs.Name = "lblAdvOpt_NCs"
        Me.lblAdvOpt_NCs.Size = New System.Drawing.Size(651, 28)
        Me.lblAdvOpt_NCs.TabIndex = 3
        Me.lblAdvOpt_NCs.Text = "Nutrient Constraint Details"
        Me.lblAdvOpt_NCs.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tlpAdvOpt_OptType
        '
        Me.tlpAdvOpt_OptType.ColumnCount = 2
        Me.tlpAdvOpt_OptType.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.tlpAdvOpt_OptType.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.tlpAdvOpt_OptType.Controls.Add(Me.cboSearchType, 0, 0)
        Me.tlpAdvOpt_OptType.Controls.Add(Me.lblAdvOpt_SearchType, 0, 0)
        Me.tlpAdvOpt_OptType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpAdvOpt_OptType.Location = New System.Drawing.Point(874, 0)
        Me.tlpAdvOpt_OptType.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpAdvOpt_OptType.Name = "tlpAdvOpt_OptType"
        Me.tlpAdvOpt_OptType.RowCount = 1
        Me.tlpAdvOpt_OptType.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpAdvOpt_OptType.Size = New System.Drawing.Size(300, 39)
        Me.tlpAdvOpt_OptType.TabIndex = 102
        '
        'cboSearchType
        '
        Me.cboSearchType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboSearchType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSearchType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSearchType.FormattingEnabled = True
        Me.cboSearchType.Location = New System.Drawing.Point(129, 7)
        Me.cboSearchType.Margin = New System.Windows.Forms.Padding(9, 7, 27, 7)
        Me.cboSearchType.Name = "cboSearchType"
        Me.cboSearchType.Size = New System.Drawing.Size(144, 24)
        Me.cboSearchType.TabIndex = 59
        '
        'lblAdvOpt_SearchType
        '
        Me.lblAdvOpt_SearchType.AutoSize = True
        Me.lblAdvOpt_SearchType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblAdvOpt_SearchType.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdvOpt_SearchType.Location = New System.Drawing.Point(4, 4)
        Me.lblAdvOpt_SearchType.Margin = New System.Windows.Forms.Padding(4)
        Me.lblAdvOpt_SearchType.Name = "lblAdvOpt_SearchType"
        Me.lblAdvOpt_SearchType.Size = New System.Drawing.Size(112, 31)
        Me.lblAdvOpt_SearchType.TabIndex = 58
        Me.lblAdvOpt_SearchType.Text = "Search Type"
        Me.lblAdvOpt_SearchType.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnAdvOpt_QS_Guide
        '
        Me.btnAdvOpt_QS_Guide.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnAdvOpt_QS_Guide.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAdvOpt_QS_Guide.Location = New System.Drawing.Point(904, 147)
        Me.btnAdvOpt_QS_Guide.Margin = New System.Windows.Forms.Padding(30, 0, 30, 4)
        Me.btnAdvOpt_QS_Guide.Name = "btnAdvOpt_QS_Guide"
        Me.btnAdvOpt_QS_Guide.Size = New System.Drawing.Size(240, 26)
        Me.btnAdvOpt_QS_Guide.TabIndex = 103
        Me.btnAdvOpt_QS_Guide.Text = "Advanced Optimizer Guide"
        Me.btnAdvOpt_QS_Guide.UseVisualStyleBackColor = True
        '
        'tbpBatchReport
        '
        Me.tbpBatchReport.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tbpBatchReport.Controls.Add(Me.tlpBatchReport)
        Me.tbpBatchReport.Location = New System.Drawing.Point(4, 29)
        Me.tbpBatchReport.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tbpBatchReport.Name = "tbpBatchReport"
        Me.tbpBatchReport.Size = New System.Drawing.Size(1174, 461)
        Me.tbpBatchReport.TabIndex = 5
        Me.tbpBatchReport.Tag = "Batch Report"
        Me.tbpBatchReport.Text = "Batch Report"
        Me.tbpBatchReport.UseVisualStyleBackColor = True
        '
        'tlpBatchReport
        '
        Me.tlpBatchReport.AutoSize = True
        Me.tlpBatchReport.BackColor = System.Drawing.Color.Transparent
        Me.tlpBatchReport.ColumnCount = 5
        Me.tlpBatchReport.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 36.4!))
        Me.tlpBatchReport.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 1.2!))
        Me.tlpBatchReport.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.6!))
        Me.tlpBatchReport.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 1.2!))
        Me.tlpBatchReport.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.6!))
        Me.tlpBatchReport.Controls.Add(Me.lblRounding, 4, 0)
        Me.tlpBatchReport.Controls.Add(Me.lblNumUnitColumns, 0, 4)
        Me.tlpBatchReport.Controls.Add(Me.lblFeedingFractions, 2, 0)
        Me.tlpBatchReport.Controls.Add(Me.lblBatchSheetType, 0, 0)
        Me.tlpBatchReport.Controls.Add(Me.cboBatchSheetType, 0, 1)
        Me.tlpBatchReport.Controls.Add(Me.btnViewBatchSheet, 4, 8)
        Me.tlpBatchReport.Controls.Add(Me.fpFeedingFractions, 2, 1)
        Me.tlpBatchReport.Controls.Add(Me.fpFeedInfo, 0, 7)
        Me.tlpBatchReport.Controls.Add(Me.fpBatchInfo, 0, 2)
        Me.tlpBatchReport.Controls.Add(Me.fpRounding, 4, 1)
        Me.tlpBatchReport.Controls.Add(Me.tlpBatchSheet_NumUnitCols, 0, 5)
        Me.tlpBatchReport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpBatchReport.Location = New System.Drawing.Point(0, 0)
        Me.tlpBatchReport.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tlpBatchReport.Name = "tlpBatchReport"
        Me.tlpBatchReport.RowCount = 9
        Me.tlpBatchReport.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.tlpBatchReport.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 42.0!))
        Me.tlpBatchReport.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.tlpBatchReport.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 39.0!))
        Me.tlpBatchReport.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tlpBatchReport.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 38.0!))
        Me.tlpBatchReport.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 14.0!))
        Me.tlpBatchReport.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpBatchReport.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 199.0!))
        Me.tlpBatchReport.Size = New System.Drawing.Size(1174, 461)
        Me.tlpBatchReport.TabIndex = 0
        '
        'lblRounding
        '
        Me.lblRounding.AutoSize = True
        Me.lblRounding.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblRounding.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRounding.Location = New System.Drawing.Point(818, 0)
        Me.lblRounding.Margin = New System.Windows.Forms.Padding(4, 0, 4, 4)
        Me.lblRounding.Name = "lblRounding"
        Me.lblRounding.Size = New System.Drawing.Size(352, 30)
        Me.lblRounding.TabIndex = 62
        Me.lblRounding.Text = "Rounding"
        Me.lblRounding.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblNumUnitColumns
        '
        Me.lblNumUnitColumns.AutoSize = True
        Me.lblNumUnitColumns.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblNumUnitColumns.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumUnitColumns.Location = New System.Drawing.Point(4, 138)
        Me.lblNumUnitColumns.Margin = New System.Windows.Forms.Padding(4, 0, 4, 4)
        Me.lblNumUnitColumns.Name = "lblNumUnitColumns"
        Me.lblNumUnitColumns.Size = New System.Drawing.Size(419, 28)
        Me.lblNumUnitColumns.TabIndex = 61
        Me.lblNumUnitColumns.Text = "Number of Unit Columns"
        Me.lblNumUnitColumns.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblFeedingFractions
        '
        Me.lblFeedingFractions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFeedingFractions.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFeedingFractions.Location = New System.Drawing.Point(445, 0)
        Me.lblFeedingFractions.Margin = New System.Windows.Forms.Padding(4, 0, 4, 4)
        Me.lblFeedingFractions.Name = "lblFeedingFractions"
        Me.lblFeedingFractions.Size = New System.Drawing.Size(351, 30)
        Me.lblFeedingFractions.TabIndex = 51
        Me.lblFeedingFractions.Text = "Feeding Fractions"
        Me.lblFeedingFractions.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblBatchSheetType
        '
        Me.lblBatchSheetType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblBatchSheetType.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBatchSheetType.Location = New System.Drawing.Point(4, 0)
        Me.lblBatchSheetType.Margin = New System.Windows.Forms.Padding(4, 0, 4, 4)
        Me.lblBatchSheetType.Name = "lblBatchSheetType"
        Me.lblBatchSheetType.Size = New System.Drawing.Size(419, 30)
        Me.lblBatchSheetType.TabIndex = 43
        Me.lblBatchSheetType.Text = "Base Batch Sheet On"
        Me.lblBatchSheetType.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'cboBatchSheetType
        '
        Me.cboBatchSheetType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboBatchSheetType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBatchSheetType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboBatchSheetType.Location = New System.Drawing.Point(40, 39)
        Me.cboBatchSheetType.Margin = New System.Windows.Forms.Padding(40, 5, 40, 4)
        Me.cboBatchSheetType.MaxDropDownItems = 2
        Me.cboBatchSheetType.Name = "cboBatchSheetType"
        Me.cboBatchSheetType.Size = New System.Drawing.Size(347, 28)
        Me.cboBatchSheetType.TabIndex = 44
        '
        'btnViewBatchSheet
        '
        Me.btnViewBatchSheet.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnViewBatchSheet.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnViewBatchSheet.Location = New System.Drawing.Point(825, 272)
        Me.btnViewBatchSheet.Margin = New System.Windows.Forms.Padding(11, 10, 11, 10)
        Me.btnViewBatchSheet.Name = "btnViewBatchSheet"
        Me.btnViewBatchSheet.Size = New System.Drawing.Size(338, 50)
        Me.btnViewBatchSheet.TabIndex = 55
        Me.btnViewBatchSheet.Text = "View Batch Sheet"
        '
        'fpFeedingFractions
        '
        Me.fpFeedingFractions.AccessibleDescription = ""
        Me.fpFeedingFractions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fpFeedingFractions.Location = New System.Drawing.Point(444, 36)
        Me.fpFeedingFractions.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.fpFeedingFractions.Name = "fpFeedingFractions"
        Me.tlpBatchReport.SetRowSpan(Me.fpFeedingFractions, 5)
        Me.fpFeedingFractions.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.fpFeedingFractions_Sheet1})
        Me.fpFeedingFractions.Size = New System.Drawing.Size(353, 170)
        Me.fpFeedingFractions.TabIndex = 63
        '
        'fpFeedingFractions_Sheet1
        '
        Me.fpFeedingFractions_Sheet1.Reset()
        Me.fpFeedingFractions_Sheet1.SheetName = "Sheet1"
        Me.fpFeedingFractions_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        '
        'ColumnFooter.DefaultStyle
        '
        Me.fpFeedingFractions_Sheet1.ColumnFooter.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeedingFractions_Sheet1.ColumnFooter.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        '
        'ColumnFooterSheetCornerStyle
        '
        Me.fpFeedingFractions_Sheet1.ColumnFooterSheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeedingFractions_Sheet1.ColumnFooterSheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        '
        'ColumnHeader.DefaultStyle
        '
        Me.fpFeedingFractions_Sheet1.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeedingFractions_Sheet1.ColumnHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeedingFractions_Sheet1.ColumnHeader.Visible = False
        '
        'FilterBarHeaderStyle
        '
        Me.fpFeedingFractions_Sheet1.FilterBarHeaderStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeedingFractions_Sheet1.FilterBarHeaderStyle.ForeColor = System.Drawing.Color.Empty
        '
        'RowHeader.DefaultStyle
        '
        Me.fpFeedingFractions_Sheet1.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeedingFractions_Sheet1.RowHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeedingFractions_Sheet1.RowHeader.Visible = False
        Me.fpFeedingFractions_Sheet1.Rows.Default.Height = 21.0!
        Me.fpFeedingFractions_Sheet1.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Range
        '
        'SheetCornerStyle
        '
        Me.fpFeedingFractions_Sheet1.SheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeedingFractions_Sheet1.SheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeedingFractions_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'fpFeedInfo
        '
        Me.fpFeedInfo.AccessibleDescription = ""
        Me.tlpBatchReport.SetColumnSpan(Me.fpFeedInfo, 4)
        Me.fpFeedInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fpFeedInfo.Location = New System.Drawing.Point(3, 224)
        Me.fpFeedInfo.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.fpFeedInfo.Name = "fpFeedInfo"
        Me.tlpBatchReport.SetRowSpan(Me.fpFeedInfo, 2)
        Me.fpFeedInfo.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.fpFeedInfo_Sheet1})
        Me.fpFeedInfo.Size = New System.Drawing.Size(808, 235)
        Me.fpFeedInfo.TabIndex = 65
        '
        'fpFeedInfo_Sheet1
        '
        Me.fpFeedInfo_Sheet1.Reset()
        Me.fpFeedInfo_Sheet1.SheetName = "Sheet1"
        Me.fpFeedInfo_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        '
        'ColumnFooter.DefaultStyle
        '
        Me.fpFeedInfo_Sheet1.ColumnFooter.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeedInfo_Sheet1.ColumnFooter.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        '
        'ColumnFooterSheetCornerStyle
        '
        Me.fpFeedInfo_Sheet1.ColumnFooterSheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeedInfo_Sheet1.ColumnFooterSheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        '
        'ColumnHeader.DefaultStyle
        '
        Me.fpFeedInfo_Sheet1.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeedInfo_Sheet1.ColumnHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeedInfo_Sheet1.ColumnHeader.Visible = False
        '
        'FilterBarHeaderStyle
        '
        Me.fpFeedInfo_Sheet1.FilterBarHeaderStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeedInfo_Sheet1.FilterBarHeaderStyle.ForeColor = System.Drawing.Color.Empty
        '
        'RowHeader.DefaultStyle
        '
        Me.fpFeedInfo_Sheet1.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeedInfo_Sheet1.RowHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeedInfo_Sheet1.RowHeader.Visible = False
        Me.fpFeedInfo_Sheet1.Rows.Default.Height = 21.0!
        Me.fpFeedInfo_Sheet1.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Range
        '
        'SheetCornerStyle
        '
        Me.fpFeedInfo_Sheet1.SheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeedInfo_Sheet1.SheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeedInfo_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'fpBatchInfo
        '
        Me.fpBatchInfo.AccessibleDescription = ""
        Me.fpBatchInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fpBatchInfo.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.fpBatchInfo.Location = New System.Drawing.Point(3, 78)
        Me.fpBatchInfo.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.fpBatchInfo.Name = "fpBatchInfo"
        Me.tlpBatchReport.SetRowSpan(Me.fpBatchInfo, 2)
        Me.fpBatchInfo.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.fpBatchInfo_Sheet1})
        Me.fpBatchInfo.Size = New System.Drawing.Size(421, 58)
        Me.fpBatchInfo.TabIndex = 66
        Me.fpBatchInfo.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        '
        'fpBatchInfo_Sheet1
        '
        Me.fpBatchInfo_Sheet1.Reset()
        Me.fpBatchInfo_Sheet1.SheetName = "Sheet1"
        Me.fpBatchInfo_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.fpBatchInfo_Sheet1.RowCount = 2
        '
        'ColumnFooter.DefaultStyle
        '
        Me.fpBatchInfo_Sheet1.ColumnFooter.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpBatchInfo_Sheet1.ColumnFooter.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        '
        'ColumnFooterSheetCornerStyle
        '
        Me.fpBatchInfo_Sheet1.ColumnFooterSheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.fpBatchInfo_Sheet1.ColumnFooterSheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        '
        'ColumnHeader.DefaultStyle
        '
        Me.fpBatchInfo_Sheet1.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpBatchInfo_Sheet1.ColumnHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpBatchInfo_Sheet1.ColumnHeader.Visible = False
        '
        'FilterBarHeaderStyle
        '
        Me.fpBatchInfo_Sheet1.FilterBarHeaderStyle.BackColor = System.Drawing.Color.Empty
        Me.fpBatchInfo_Sheet1.FilterBarHeaderStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpBatchInfo_Sheet1.GrayAreaBackColor = System.Drawing.Color.White
        '
        'RowHeader.DefaultStyle
        '
        Me.fpBatchInfo_Sheet1.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpBatchInfo_Sheet1.RowHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpBatchInfo_Sheet1.RowHeader.Visible = False
        Me.fpBatchInfo_Sheet1.Rows.Default.Height = 21.0!
        Me.fpBatchInfo_Sheet1.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Range
        '
        'SheetCornerStyle
        '
        Me.fpBatchInfo_Sheet1.SheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.fpBatchInfo_Sheet1.SheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpBatchInfo_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'fpRounding
        '
        Me.fpRounding.AccessibleDescription = ""
        Me.fpRounding.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fpRounding.Location = New System.Drawing.Point(817, 36)
        Me.fpRounding.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.fpRounding.Name = "fpRounding"
        Me.tlpBatchReport.SetRowSpan(Me.fpRounding, 5)
        Me.fpRounding.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.fpRounding_Sheet1})
        Me.fpRounding.Size = New System.Drawing.Size(354, 170)
        Me.fpRounding.TabIndex = 64
        '
        'fpRounding_Sheet1
        '
        Me.fpRounding_Sheet1.Reset()
        Me.fpRounding_Sheet1.SheetName = "Sheet1"
        Me.fpRounding_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        '
        'ColumnFooter.DefaultStyle
        '
        Me.fpRounding_Sheet1.ColumnFooter.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpRounding_Sheet1.ColumnFooter.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        '
        'ColumnFooterSheetCornerStyle
        '
        Me.fpRounding_Sheet1.ColumnFooterSheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.fpRounding_Sheet1.ColumnFooterSheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        '
        'ColumnHeader.DefaultStyle
        '
        Me.fpRounding_Sheet1.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpRounding_Sheet1.ColumnHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpRounding_Sheet1.ColumnHeader.Visible = False
        '
        'FilterBarHeaderStyle
        '
        Me.fpRounding_Sheet1.FilterBarHeaderStyle.BackColor = System.Drawing.Color.Empty
        Me.fpRounding_Sheet1.FilterBarHeaderStyle.ForeColor = System.Drawing.Color.Empty
        '
        'RowHeader.DefaultStyle
        '
        Me.fpRounding_Sheet1.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpRounding_Sheet1.RowHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpRounding_Sheet1.RowHeader.Visible = False
        Me.fpRounding_Sheet1.Rows.Default.Height = 21.0!
        Me.fpRounding_Sheet1.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Range
        '
        'SheetCornerStyle
        '
        Me.fpRounding_Sheet1.SheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.fpRounding_Sheet1.SheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpRounding_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'tlpBatchSheet_NumUnitCols
        '
        Me.tlpBatchSheet_NumUnitCols.ColumnCount = 3
        Me.tlpBatchSheet_NumUnitCols.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpBatchSheet_NumUnitCols.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 179.0!))
        Me.tlpBatchSheet_NumUnitCols.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpBatchSheet_NumUnitCols.Controls.Add(Me.nudNumUnitColumns, 1, 0)
        Me.tlpBatchSheet_NumUnitCols.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpBatchSheet_NumUnitCols.Location = New System.Drawing.Point(0, 170)
        Me.tlpBatchSheet_NumUnitCols.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpBatchSheet_NumUnitCols.Name = "tlpBatchSheet_NumUnitCols"
        Me.tlpBatchSheet_NumUnitCols.RowCount = 1
        Me.tlpBatchSheet_NumUnitCols.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpBatchSheet_NumUnitCols.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 38.0!))
        Me.tlpBatchSheet_NumUnitCols.Size = New System.Drawing.Size(427, 38)
        Me.tlpBatchSheet_NumUnitCols.TabIndex = 67
        '
        'nudNumUnitColumns
        '
        Me.nudNumUnitColumns.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudNumUnitColumns.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudNumUnitColumns.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nudNumUnitColumns.Location = New System.Drawing.Point(128, 6)
        Me.nudNumUnitColumns.Margin = New System.Windows.Forms.Padding(4, 6, 4, 4)
        Me.nudNumUnitColumns.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudNumUnitColumns.Name = "nudNumUnitColumns"
        Me.nudNumUnitColumns.Size = New System.Drawing.Size(171, 26)
        Me.nudNumUnitColumns.TabIndex = 59
        Me.nudNumUnitColumns.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudNumUnitColumns.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'tbpFeedingSheet
        '
        Me.tbpFeedingSheet.Controls.Add(Me.tlpFeedingSheet)
        Me.tbpFeedingSheet.Location = New System.Drawing.Point(4, 29)
        Me.tbpFeedingSheet.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tbpFeedingSheet.Name = "tbpFeedingSheet"
        Me.tbpFeedingSheet.Size = New System.Drawing.Size(1174, 461)
        Me.tbpFeedingSheet.TabIndex = 8
        Me.tbpFeedingSheet.Tag = "Feeding Sheet"
        Me.tbpFeedingSheet.Text = "Feeding Sheet"
        Me.tbpFeedingSheet.UseVisualStyleBackColor = True
        '
        'tlpFeedingSheet
        '
        Me.tlpFeedingSheet.ColumnCount = 18
        Me.tlpFeedingSheet.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.tlpFeedingSheet.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 89.0!))
        Me.tlpFeedingSheet.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.5!))
        Me.tlpFeedingSheet.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 89.0!))
        Me.tlpFeedingSheet.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.5!))
        Me.tlpFeedingSheet.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 76.0!))
        Me.tlpFeedingSheet.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.5!))
        Me.tlpFeedingSheet.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 99.0!))
        Me.tlpFeedingSheet.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.5!))
        Me.tlpFeedingSheet.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 99.0!))
        Me.tlpFeedingSheet.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpFeedingSheet.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 107.0!))
        Me.tlpFeedingSheet.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 89.0!))
        Me.tlpFeedingSheet.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 107.0!))
    End Sub

End Class

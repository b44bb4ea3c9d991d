Partial Public Class frmRecipes
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRecipes))
        Me.tlpFeedingSheet.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 89.0!))
        Me.tlpFeedingSheet.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpFeedingSheet.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 151.0!))
        Me.tlpFeedingSheet.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.tlpFeedingSheet.Controls.Add(Me.tlpFeedingSheetNotes, 0, 4)
        Me.tlpFeedingSheet.Controls.Add(Me.lblBy, 1, 0)
        Me.tlpFeedingSheet.Controls.Add(Me.lblNumOrAmt, 3, 0)
        Me.tlpFeedingSheet.Controls.Add(Me.lblDailyIntake, 5, 0)
        Me.tlpFeedingSheet.Controls.Add(Me.lblIncrement, 7, 0)
        Me.tlpFeedingSheet.Controls.Add(Me.lblNumIncrements, 9, 0)
        Me.tlpFeedingSheet.Controls.Add(Me.cboBy, 1, 2)
        Me.tlpFeedingSheet.Controls.Add(Me.nudNumOrAmt, 3, 2)
        Me.tlpFeedingSheet.Controls.Add(Me.nudDailyIntake, 5, 2)
        Me.tlpFeedingSheet.Controls.Add(Me.nudIncrement, 7, 2)
        Me.tlpFeedingSheet.Controls.Add(Me.nudNumIncrements, 9, 2)
        Me.tlpFeedingSheet.Controls.Add(Me.fpFeedingSheet, 0, 3)
        Me.tlpFeedingSheet.Controls.Add(Me.lblFeedingSheet_Rounding, 11, 0)
        Me.tlpFeedingSheet.Controls.Add(Me.lblForages, 11, 1)
        Me.tlpFeedingSheet.Controls.Add(Me.lblConcentrates, 11, 2)
        Me.tlpFeedingSheet.Controls.Add(Me.lblMinerals, 13, 1)
        Me.tlpFeedingSheet.Controls.Add(Me.lblComposites, 13, 2)
        Me.tlpFeedingSheet.Controls.Add(Me.cboForageRounding, 12, 1)
        Me.tlpFeedingSheet.Controls.Add(Me.cboConcentrateRounding, 12, 2)
        Me.tlpFeedingSheet.Controls.Add(Me.cboMineralRounding, 14, 1)
        Me.tlpFeedingSheet.Controls.Add(Me.cboCompositesRounding, 14, 2)
        Me.tlpFeedingSheet.Controls.Add(Me.tlpSpanishFeedingSheetCheck, 16, 4)
        Me.tlpFeedingSheet.Controls.Add(Me.lblSpanishFeedingSheets, 16, 0)
        Me.tlpFeedingSheet.Controls.Add(Me.chkSpanishFeedingSheets, 16, 2)
        Me.tlpFeedingSheet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpFeedingSheet.Location = New System.Drawing.Point(0, 0)
        Me.tlpFeedingSheet.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tlpFeedingSheet.Name = "tlpFeedingSheet"
        Me.tlpFeedingSheet.RowCount = 5
        Me.tlpFeedingSheet.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.tlpFeedingSheet.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.tlpFeedingSheet.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.tlpFeedingSheet.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpFeedingSheet.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 96.0!))
        Me.tlpFeedingSheet.Size = New System.Drawing.Size(1174, 461)
        Me.tlpFeedingSheet.TabIndex = 0
        '
        'tlpFeedingSheetNotes
        '
        Me.tlpFeedingSheetNotes.ColumnCount = 8
        Me.tlpFeedingSheet.SetColumnSpan(Me.tlpFeedingSheetNotes, 15)
        Me.tlpFeedingSheetNotes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 89.0!))
        Me.tlpFeedingSheetNotes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpFeedingSheetNotes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 9.0!))
        Me.tlpFeedingSheetNotes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 156.0!))
        Me.tlpFeedingSheetNotes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 9.0!))
        Me.tlpFeedingSheetNotes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 156.0!))
        Me.tlpFeedingSheetNotes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 9.0!))
        Me.tlpFeedingSheetNotes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 133.0!))
        Me.tlpFeedingSheetNotes.Controls.Add(Me.lblNotes, 0, 0)
        Me.tlpFeedingSheetNotes.Controls.Add(Me.txtFeedingSheetNotes, 1, 0)
        Me.tlpFeedingSheetNotes.Controls.Add(Me.btnNotes_Save, 7, 0)
        Me.tlpFeedingSheetNotes.Controls.Add(Me.btnNotes_Cancel, 7, 1)
        Me.tlpFeedingSheetNotes.Controls.Add(Me.chkAddFeedSheetNotesToReport, 3, 1)
        Me.tlpFeedingSheetNotes.Controls.Add(Me.lblAddFeedSheetNotesToReport, 3, 0)
        Me.tlpFeedingSheetNotes.Controls.Add(Me.lblFeedsheetsPrintMode, 5, 0)
        Me.tlpFeedingSheetNotes.Controls.Add(Me.cboFeedsheetsPrintMode, 5, 1)
        Me.tlpFeedingSheetNotes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpFeedingSheetNotes.Location = New System.Drawing.Point(3, 367)
        Me.tlpFeedingSheetNotes.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tlpFeedingSheetNotes.Name = "tlpFeedingSheetNotes"
        Me.tlpFeedingSheetNotes.RowCount = 1
        Me.tlpFeedingSheetNotes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpFeedingSheetNotes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpFeedingSheetNotes.Size = New System.Drawing.Size(951, 92)
        Me.tlpFeedingSheetNotes.TabIndex = 56
        '
        'lblNotes
        '
        Me.lblNotes.AutoSize = True
        Me.lblNotes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblNotes.Location = New System.Drawing.Point(4, 4)
        Me.lblNotes.Margin = New System.Windows.Forms.Padding(4)
        Me.lblNotes.Name = "lblNotes"
        Me.tlpFeedingSheetNotes.SetRowSpan(Me.lblNotes, 2)
        Me.lblNotes.Size = New System.Drawing.Size(81, 84)
        Me.lblNotes.TabIndex = 0
        Me.lblNotes.Text = "Notes"
        Me.lblNotes.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtFeedingSheetNotes
        '
        Me.txtFeedingSheetNotes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtFeedingSheetNotes.Location = New System.Drawing.Point(93, 4)
        Me.txtFeedingSheetNotes.Margin = New System.Windows.Forms.Padding(4)
        Me.txtFeedingSheetNotes.Multiline = True
        Me.txtFeedingSheetNotes.Name = "txtFeedingSheetNotes"
        Me.tlpFeedingSheetNotes.SetRowSpan(Me.txtFeedingSheetNotes, 2)
        Me.txtFeedingSheetNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtFeedingSheetNotes.Size = New System.Drawing.Size(382, 84)
        Me.txtFeedingSheetNotes.TabIndex = 1
        '
        'btnNotes_Save
        '
        Me.btnNotes_Save.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnNotes_Save.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNotes_Save.Location = New System.Drawing.Point(827, 10)
        Me.btnNotes_Save.Margin = New System.Windows.Forms.Padding(9, 10, 9, 10)
        Me.btnNotes_Save.Name = "btnNotes_Save"
        Me.btnNotes_Save.Size = New System.Drawing.Size(115, 26)
        Me.btnNotes_Save.TabIndex = 2
        Me.btnNotes_Save.Text = "Save"
        Me.btnNotes_Save.UseVisualStyleBackColor = True
        '
        'btnNotes_Cancel
        '
        Me.btnNotes_Cancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnNotes_Cancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNotes_Cancel.Location = New System.Drawing.Point(827, 56)
        Me.btnNotes_Cancel.Margin = New System.Windows.Forms.Padding(9, 10, 9, 10)
        Me.btnNotes_Cancel.Name = "btnNotes_Cancel"
        Me.btnNotes_Cancel.Size = New System.Drawing.Size(115, 26)
        Me.btnNotes_Cancel.TabIndex = 3
        Me.btnNotes_Cancel.Text = "Cancel"
        Me.btnNotes_Cancel.UseVisualStyleBackColor = True
        '
        'chkAddFeedSheetNotesToReport
        '
        Me.chkAddFeedSheetNotesToReport.AutoSize = True
        Me.chkAddFeedSheetNotesToReport.CheckAlign = System.Drawing.ContentAlignment.TopCenter
        Me.chkAddFeedSheetNotesToReport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkAddFeedSheetNotesToReport.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAddFeedSheetNotesToReport.Location = New System.Drawing.Point(491, 51)
        Me.chkAddFeedSheetNotesToReport.Margin = New System.Windows.Forms.Padding(3, 5, 3, 2)
        Me.chkAddFeedSheetNotesToReport.Name = "chkAddFeedSheetNotesToReport"
        Me.chkAddFeedSheetNotesToReport.Size = New System.Drawing.Size(150, 39)
        Me.chkAddFeedSheetNotesToReport.TabIndex = 4
        Me.chkAddFeedSheetNotesToReport.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.chkAddFeedSheetNotesToReport.UseVisualStyleBackColor = True
        '
        'lblAddFeedSheetNotesToReport
        '
        Me.lblAddFeedSheetNotesToReport.AutoSize = True
        Me.lblAddFeedSheetNotesToReport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblAddFeedSheetNotesToReport.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAddFeedSheetNotesToReport.Location = New System.Drawing.Point(491, 2)
        Me.lblAddFeedSheetNotesToReport.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.lblAddFeedSheetNotesToReport.Name = "lblAddFeedSheetNotesToReport"
        Me.lblAddFeedSheetNotesToReport.Size = New System.Drawing.Size(150, 42)
        Me.lblAddFeedSheetNotesToReport.TabIndex = 5
        Me.lblAddFeedSheetNotesToReport.Text = "Add Feedsheet Notes to Report"
        Me.lblAddFeedSheetNotesToReport.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblFeedsheetsPrintMode
        '
        Me.lblFeedsheetsPrintMode.AutoSize = True
        Me.lblFeedsheetsPrintMode.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFeedsheetsPrintMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.lblFeedsheetsPrintMode.Location = New System.Drawing.Point(657, 4)
        Me.lblFeedsheetsPrintMode.Margin = New System.Windows.Forms.Padding(4)
        Me.lblFeedsheetsPrintMode.Name = "lblFeedsheetsPrintMode"
        Me.lblFeedsheetsPrintMode.Size = New System.Drawing.Size(148, 38)
        Me.lblFeedsheetsPrintMode.TabIndex = 6
        Me.lblFeedsheetsPrintMode.Text = "Print Mode"
        Me.lblFeedsheetsPrintMode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboFeedsheetsPrintMode
        '
        Me.cboFeedsheetsPrintMode.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboFeedsheetsPrintMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFeedsheetsPrintMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboFeedsheetsPrintMode.FormattingEnabled = True
        Me.cboFeedsheetsPrintMode.Location = New System.Drawing.Point(656, 46)
        Me.cboFeedsheetsPrintMode.Margin = New System.Windows.Forms.Padding(3, 0, 3, 2)
        Me.cboFeedsheetsPrintMode.Name = "cboFeedsheetsPrintMode"
        Me.cboFeedsheetsPrintMode.Size = New System.Drawing.Size(150, 24)
        Me.cboFeedsheetsPrintMode.TabIndex = 7
        '
        'lblBy
        '
        Me.lblBy.AutoSize = True
        Me.lblBy.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBy.Location = New System.Drawing.Point(22, 5)
        Me.lblBy.Margin = New System.Windows.Forms.Padding(5)
        Me.lblBy.Name = "lblBy"
        Me.tlpFeedingSheet.SetRowSpan(Me.lblBy, 2)
        Me.lblBy.Size = New System.Drawing.Size(79, 58)
        Me.lblBy.TabIndex = 0
        Me.lblBy.Text = "By"
        Me.lblBy.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblNumOrAmt
        '
        Me.lblNumOrAmt.AutoSize = True
        Me.lblNumOrAmt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblNumOrAmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumOrAmt.Location = New System.Drawing.Point(124, 5)
        Me.lblNumOrAmt.Margin = New System.Windows.Forms.Padding(5)
        Me.lblNumOrAmt.Name = "lblNumOrAmt"
        Me.tlpFeedingSheet.SetRowSpan(Me.lblNumOrAmt, 2)
        Me.lblNumOrAmt.Size = New System.Drawing.Size(79, 58)
        Me.lblNumOrAmt.TabIndex = 1
        Me.lblNumOrAmt.Text = "Amount (kg)"
        Me.lblNumOrAmt.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDailyIntake
        '
        Me.lblDailyIntake.AutoSize = True
        Me.lblDailyIntake.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDailyIntake.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDailyIntake.Location = New System.Drawing.Point(226, 5)
        Me.lblDailyIntake.Margin = New System.Windows.Forms.Padding(5)
        Me.lblDailyIntake.Name = "lblDailyIntake"
        Me.tlpFeedingSheet.SetRowSpan(Me.lblDailyIntake, 2)
        Me.lblDailyIntake.Size = New System.Drawing.Size(66, 58)
        Me.lblDailyIntake.TabIndex = 2
        Me.lblDailyIntake.Text = "Daily Intake (%)"
        Me.lblDailyIntake.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblIncrement
        '
        Me.lblIncrement.AutoSize = True
        Me.lblIncrement.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblIncrement.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIncrement.Location = New System.Drawing.Point(315, 5)
        Me.lblIncrement.Margin = New System.Windows.Forms.Padding(5)
        Me.lblIncrement.Name = "lblIncrement"
        Me.tlpFeedingSheet.SetRowSpan(Me.lblIncrement, 2)
        Me.lblIncrement.Size = New System.Drawing.Size(89, 58)
        Me.lblIncrement.TabIndex = 3
        Me.lblIncrement.Text = "Increment"
        Me.lblIncrement.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblNumIncrements
        '
        Me.lblNumIncrements.AutoSize = True
        Me.lblNumIncrements.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblNumIncrements.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumIncrements.Location = New System.Drawing.Point(427, 5)
        Me.lblNumIncrements.Margin = New System.Windows.Forms.Padding(5)
        Me.lblNumIncrements.Name = "lblNumIncrements"
        Me.tlpFeedingSheet.SetRowSpan(Me.lblNumIncrements, 2)
        Me.lblNumIncrements.Size = New System.Drawing.Size(89, 58)
        Me.lblNumIncrements.TabIndex = 4
        Me.lblNumIncrements.Text = "Number of Increments"
        Me.lblNumIncrements.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboBy
        '
        Me.cboBy.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboBy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboBy.FormattingEnabled = True
        Me.cboBy.Items.AddRange(New Object() {"Cow", "Amount"})
        Me.cboBy.Location = New System.Drawing.Point(22, 73)
        Me.cboBy.Margin = New System.Windows.Forms.Padding(5)
        Me.cboBy.Name = "cboBy"
        Me.cboBy.Size = New System.Drawing.Size(79, 24)
        Me.cboBy.TabIndex = 5
        '
        'nudNumOrAmt
        '
        Me.nudNumOrAmt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudNumOrAmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudNumOrAmt.Location = New System.Drawing.Point(124, 73)
        Me.nudNumOrAmt.Margin = New System.Windows.Forms.Padding(5)
        Me.nudNumOrAmt.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nudNumOrAmt.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudNumOrAmt.Name = "nudNumOrAmt"
        Me.nudNumOrAmt.Size = New System.Drawing.Size(79, 22)
        Me.nudNumOrAmt.TabIndex = 6
        Me.nudNumOrAmt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudNumOrAmt.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'nudDailyIntake
        '
        Me.nudDailyIntake.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudDailyIntake.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudDailyIntake.Location = New System.Drawing.Point(226, 73)
        Me.nudDailyIntake.Margin = New System.Windows.Forms.Padding(5)
        Me.nudDailyIntake.Maximum = New Decimal(New Integer() {400, 0, 0, 0})
        Me.nudDailyIntake.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudDailyIntake.Name = "nudDailyIntake"
        Me.nudDailyIntake.Size = New System.Drawing.Size(66, 22)
        Me.nudDailyIntake.TabIndex = 7
        Me.nudDailyIntake.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudDailyIntake.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'nudIncrement
        '
        Me.nudIncrement.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudIncrement.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudIncrement.Location = New System.Drawing.Point(315, 73)
        Me.nudIncrement.Margin = New System.Windows.Forms.Padding(5)
        Me.nudIncrement.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudIncrement.Name = "nudIncrement"
        Me.nudIncrement.Size = New System.Drawing.Size(89, 22)
        Me.nudIncrement.TabIndex = 8
        Me.nudIncrement.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudIncrement.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'nudNumIncrements
        '
        Me.nudNumIncrements.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudNumIncrements.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudNumIncrements.Increment = New Decimal(New Integer() {2, 0, 0, 0})
        Me.nudNumIncrements.Location = New System.Drawing.Point(427, 73)
        Me.nudNumIncrements.Margin = New System.Windows.Forms.Padding(5)
        Me.nudNumIncrements.Maximum = New Decimal(New Integer() {9, 0, 0, 0})
        Me.nudNumIncrements.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudNumIncrements.Name = "nudNumIncrements"
        Me.nudNumIncrements.Size = New System.Drawing.Size(89, 22)
        Me.nudNumIncrements.TabIndex = 9
        Me.nudNumIncrements.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudNumIncrements.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'fpFeedingSheet
        '
        Me.fpFeedingSheet.AccessibleDescription = "fpFeedingSheet, Sheet1, Row 0, Column 0, "
        Me.fpFeedingSheet.AllowRowMove = True
        Me.tlpFeedingSheet.SetColumnSpan(Me.fpFeedingSheet, 18)
        Me.fpFeedingSheet.ContextMenuStrip = Me.FeedingSheetContextMenuStrip
        Me.fpFeedingSheet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fpFeedingSheet.Location = New System.Drawing.Point(3, 106)
        Me.fpFeedingSheet.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.fpFeedingSheet.Name = "fpFeedingSheet"
        Me.fpFeedingSheet.SelectionBlockOptions = CType((FarPoint.Win.Spread.SelectionBlockOptions.Cells Or FarPoint.Win.Spread.SelectionBlockOptions.Sheet), FarPoint.Win.Spread.SelectionBlockOptions)
        Me.fpFeedingSheet.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.fpFeedingSheet_Sheet1})
        Me.fpFeedingSheet.Size = New System.Drawing.Size(1168, 255)
        Me.fpFeedingSheet.TabIndex = 10
        '
        'FeedingSheetContextMenuStrip
        '
        Me.FeedingSheetContextMenuStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.FeedingSheetContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.con_tsmReorderFeedingSheetFeeds})
        Me.FeedingSheetContextMenuStrip.Name = "FeedingSheetContextMenuStrip"
        Me.FeedingSheetContextMenuStrip.Size = New System.Drawing.Size(174, 28)
        '
        'con_tsmReorderFeedingSheetFeeds
        '
        Me.con_tsmReorderFeedingSheetFeeds.Name = "con_tsmReorderFeedingSheetFeeds"
        Me.con_tsmReorderFeedingSheetFeeds.Size = New System.Drawing.Size(173, 24)
        Me.con_tsmReorderFeedingSheetFeeds.Text = "Reorder Feeds"
        '
        'fpFeedingSheet_Sheet1
        '
        Me.fpFeedingSheet_Sheet1.Reset()
        Me.fpFeedingSheet_Sheet1.SheetName = "Sheet1"
        Me.fpFeedingSheet_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        '
        'fpFeedingSheet_Sheet1.ColumnFooter.DefaultStyle
        '
        Me.fpFeedingSheet_Sheet1.ColumnFooter.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeedingSheet_Sheet1.ColumnFooter.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        '
        'fpFeedingSheet_Sheet1.ColumnFooterSheetCornerStyle
        '
        Me.fpFeedingSheet_Sheet1.ColumnFooterSheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeedingSheet_Sheet1.ColumnFooterSheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeedingSheet_Sheet1.ColumnHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        '
        'fpFeedingSheet_Sheet1.ColumnHeader.DefaultStyle
        '
        Me.fpFeedingSheet_Sheet1.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeedingSheet_Sheet1.ColumnHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        '
        'fpFeedingSheet_Sheet1.FilterBarHeaderStyle
        '
        Me.fpFeedingSheet_Sheet1.FilterBarHeaderStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeedingSheet_Sheet1.FilterBarHeaderStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeedingSheet_Sheet1.RowHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        '
        'fpFeedingSheet_Sheet1.RowHeader.DefaultStyle
        '
        Me.fpFeedingSheet_Sheet1.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeedingSheet_Sheet1.RowHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeedingSheet_Sheet1.Rows.Default.Height = 21.0!
        Me.fpFeedingSheet_Sheet1.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Range
        '
        'fpFeedingSheet_Sheet1.SheetCornerStyle
        '
        Me.fpFeedingSheet_Sheet1.SheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeedingSheet_Sheet1.SheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeedingSheet_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'lblFeedingSheet_Rounding
        '
        Me.lblFeedingSheet_Rounding.AutoSize = True
        Me.tlpFeedingSheet.SetColumnSpan(Me.lblFeedingSheet_Rounding, 4)
        Me.lblFeedingSheet_Rounding.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFeedingSheet_Rounding.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFeedingSheet_Rounding.Location = New System.Drawing.Point(570, 5)
        Me.lblFeedingSheet_Rounding.Margin = New System.Windows.Forms.Padding(5)
        Me.lblFeedingSheet_Rounding.Name = "lblFeedingSheet_Rounding"
        Me.lblFeedingSheet_Rounding.Size = New System.Drawing.Size(382, 24)
        Me.lblFeedingSheet_Rounding.TabIndex = 11
        Me.lblFeedingSheet_Rounding.Text = "Rounding"
        Me.lblFeedingSheet_Rounding.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblForages
        '
        Me.lblForages.AutoSize = True
        Me.lblForages.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblForages.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblForages.Location = New System.Drawing.Point(570, 39)
        Me.lblForages.Margin = New System.Windows.Forms.Padding(5)
        Me.lblForages.Name = "lblForages"
        Me.lblForages.Size = New System.Drawing.Size(97, 24)
        Me.lblForages.TabIndex = 12
        Me.lblForages.Text = "Forages"
        Me.lblForages.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblConcentrates
        '
        Me.lblConcentrates.AutoSize = True
        Me.lblConcentrates.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblConcentrates.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConcentrates.Location = New System.Drawing.Point(568, 73)
        Me.lblConcentrates.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.lblConcentrates.Name = "lblConcentrates"
        Me.lblConcentrates.Size = New System.Drawing.Size(101, 24)
        Me.lblConcentrates.TabIndex = 13
        Me.lblConcentrates.Text = "Concentrates"
        Me.lblConcentrates.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMinerals
        '
        Me.lblMinerals.AutoSize = True
        Me.lblMinerals.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblMinerals.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMinerals.Location = New System.Drawing.Point(766, 39)
        Me.lblMinerals.Margin = New System.Windows.Forms.Padding(5)
        Me.lblMinerals.Name = "lblMinerals"
        Me.lblMinerals.Size = New System.Drawing.Size(97, 24)
        Me.lblMinerals.TabIndex = 14
        Me.lblMinerals.Text = "Minerals"
        Me.lblMinerals.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblComposites
        '
        Me.lblComposites.AutoSize = True
        Me.lblComposites.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblComposites.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComposites.Location = New System.Drawing.Point(766, 73)
        Me.lblComposites.Margin = New System.Windows.Forms.Padding(5)
        Me.lblComposites.Name = "lblComposites"
        Me.lblComposites.Size = New System.Drawing.Size(97, 24)
        Me.lblComposites.TabIndex = 15
        Me.lblComposites.Text = "Composites"
        Me.lblComposites.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboForageRounding
        '
        Me.cboForageRounding.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboForageRounding.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboForageRounding.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboForageRounding.FormattingEnabled = True
        Me.cboForageRounding.Location = New System.Drawing.Point(677, 39)
        Me.cboForageRounding.Margin = New System.Windows.Forms.Padding(5)
        Me.cboForageRounding.Name = "cboForageRounding"
        Me.cboForageRounding.Size = New System.Drawing.Size(79, 24)
        Me.cboForageRounding.TabIndex = 16
        '
        'cboConcentrateRounding
        '
        Me.cboConcentrateRounding.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboConcentrateRounding.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboConcentrateRounding.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboConcentrateRounding.FormattingEnabled = True
        Me.cboConcentrateRounding.Location = New System.Drawing.Point(677, 73)
        Me.cboConcentrateRounding.Margin = New System.Windows.Forms.Padding(5)
        Me.cboConcentrateRounding.Name = "cboConcentrateRounding"
        Me.cboConcentrateRounding.Size = New System.Drawing.Size(79, 24)
        Me.cboConcentrateRounding.TabIndex = 17
        '
        'cboMineralRounding
        '
        Me.cboMineralRounding.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboMineralRounding.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMineralRounding.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboMineralRounding.FormattingEnabled = True
        Me.cboMineralRounding.Location = New System.Drawing.Point(873, 39)
        Me.cboMineralRounding.Margin = New System.Windows.Forms.Padding(5)
        Me.cboMineralRounding.Name = "cboMineralRounding"
        Me.cboMineralRounding.Size = New System.Drawing.Size(79, 24)
        Me.cboMineralRounding.TabIndex = 18
        '
        'cboCompositesRounding
        '
        Me.cboCompositesRounding.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboCompositesRounding.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCompositesRounding.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCompositesRounding.FormattingEnabled = True
        Me.cboCompositesRounding.Location = New System.Drawing.Point(873, 73)
        Me.cboCompositesRounding.Margin = New System.Windows.Forms.Padding(5)
        Me.cboCompositesRounding.Name = "cboCompositesRounding"
        Me.cboCompositesRounding.Size = New System.Drawing.Size(79, 24)
        Me.cboCompositesRounding.TabIndex = 19
        '
        'tlpSpanishFeedingSheetCheck
        '
        Me.tlpSpanishFeedingSheetCheck.ColumnCount = 1
        Me.tlpSpanishFeedingSheetCheck.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpSpanishFeedingSheetCheck.Controls.Add(Me.btnPrintFeedingSheet, 0, 0)
        Me.tlpSpanishFeedingSheetCheck.Controls.Add(Me.btnFeedingSheet_SetFont, 0, 1)
        Me.tlpSpanishFeedingSheetCheck.Controls.Add(Me.btnReorderFeedingSheetFeeds, 0, 2)
        Me.tlpSpanishFeedingSheetCheck.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpSpanishFeedingSheetCheck.Location = New System.Drawing.Point(1001, 365)
        Me.tlpSpanishFeedingSheetCheck.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpSpanishFeedingSheetCheck.Name = "tlpSpanishFeedingSheetCheck"
        Me.tlpSpanishFeedingSheetCheck.RowCount = 3
        Me.tlpSpanishFeedingSheetCheck.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpSpanishFeedingSheetCheck.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpSpanishFeedingSheetCheck.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpSpanishFeedingSheetCheck.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 16.0!))
        Me.tlpSpanishFeedingSheetCheck.Size = New System.Drawing.Size(151, 96)
        Me.tlpSpanishFeedingSheetCheck.TabIndex = 57
        '
        'btnPrintFeedingSheet
        '
        Me.btnPrintFeedingSheet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnPrintFeedingSheet.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrintFeedingSheet.Location = New System.Drawing.Point(3, 4)
        Me.btnPrintFeedingSheet.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnPrintFeedingSheet.Name = "btnPrintFeedingSheet"
        Me.btnPrintFeedingSheet.Size = New System.Drawing.Size(145, 24)
        Me.btnPrintFeedingSheet.TabIndex = 25
        Me.btnPrintFeedingSheet.Text = "Print"
        Me.btnPrintFeedingSheet.UseVisualStyleBackColor = True
        '
        'btnFeedingSheet_SetFont
        '
        Me.btnFeedingSheet_SetFont.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnFeedingSheet_SetFont.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFeedingSheet_SetFont.Location = New System.Drawing.Point(3, 36)
        Me.btnFeedingSheet_SetFont.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnFeedingSheet_SetFont.Name = "btnFeedingSheet_SetFont"
        Me.btnFeedingSheet_SetFont.Size = New System.Drawing.Size(145, 24)
        Me.btnFeedingSheet_SetFont.TabIndex = 24
        Me.btnFeedingSheet_SetFont.Text = "Set Font"
        Me.btnFeedingSheet_SetFont.UseVisualStyleBackColor = True
        '
        'btnReorderFeedingSheetFeeds
        '
        Me.btnReorderFeedingSheetFeeds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnReorderFeedingSheetFeeds.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnReorderFeedingSheetFeeds.Location = New System.Drawing.Point(3, 68)
        Me.btnReorderFeedingSheetFeeds.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnReorderFeedingSheetFeeds.Name = "btnReorderFeedingSheetFeeds"
        Me.btnReorderFeedingSheetFeeds.Size = New System.Drawing.Size(145, 24)
        Me.btnReorderFeedingSheetFeeds.TabIndex = 23
        Me.btnReorderFeedingSheetFeeds.Text = "Reorder Feeds"
        Me.btnReorderFeedingSheetFeeds.UseVisualStyleBackColor = True
        '
        'lblSpanishFeedingSheets
        '
        Me.lblSpanishFeedingSheets.AutoSize = True
        Me.lblSpanishFeedingSheets.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSpanishFeedingSheets.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSpanishFeedingSheets.Location = New System.Drawing.Point(1004, 2)
        Me.lblSpanishFeedingSheets.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.lblSpanishFeedingSheets.Name = "lblSpanishFeedingSheets"
        Me.tlpFeedingSheet.SetRowSpan(Me.lblSpanishFeedingSheets, 2)
        Me.lblSpanishFeedingSheets.Size = New System.Drawing.Size(145, 64)
        Me.lblSpanishFeedingSheets.TabIndex = 58
        Me.lblSpanishFeedingSheets.Text = "Print Feeding Sheets in Spanish"
        Me.lblSpanishFeedingSheets.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkSpanishFeedingSheets
        '
        Me.chkSpanishFeedingSheets.AutoSize = True
        Me.chkSpanishFeedingSheets.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkSpanishFeedingSheets.Dock = System.Windows.Forms.DockStyle.Top
        Me.chkSpanishFeedingSheets.Location = New System.Drawing.Point(1004, 72)
        Me.chkSpanishFeedingSheets.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chkSpanishFeedingSheets.Name = "chkSpanishFeedingSheets"
        Me.chkSpanishFeedingSheets.Size = New System.Drawing.Size(145, 17)
        Me.chkSpanishFeedingSheets.TabIndex = 59
        Me.chkSpanishFeedingSheets.UseVisualStyleBackColor = True
        '
        'tbpReports
        '
        Me.tbpReports.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tbpReports.Controls.Add(Me.tlpReportsTab)
        Me.tbpReports.Location = New System.Drawing.Point(4, 29)
        Me.tbpReports.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tbpReports.Name = "tbpReports"
        Me.tbpReports.Size = New System.Drawing.Size(1174, 461)
        Me.tbpReports.TabIndex = 7
        Me.tbpReports.Tag = "Reports"
        Me.tbpReports.Text = "Reports"
        Me.tbpReports.UseVisualStyleBackColor = True
        '
        'tlpReportsTab
        '
        Me.tlpReportsTab.BackColor = System.Drawing.Color.Transparent
        Me.tlpReportsTab.ColumnCount = 4
        Me.tlpReportsTab.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 173.0!))
        Me.tlpReportsTab.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 173.0!))
        Me.tlpReportsTab.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpReportsTab.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 251.0!))
        Me.tlpReportsTab.Controls.Add(Me.tlpFarmReports, 0, 10)
        Me.tlpReportsTab.Controls.Add(Me.lblFarmReports, 0, 9)
        Me.tlpReportsTab.Controls.Add(Me.btnClearAll_CustomReports, 1, 6)
        Me.tlpReportsTab.Controls.Add(Me.btnSelectAll_CustomReports, 0, 6)
        Me.tlpReportsTab.Controls.Add(Me.clbCustomReports, 0, 5)
        Me.tlpReportsTab.Controls.Add(Me.btnCreateSeparateReportWindow, 2, 11)
        Me.tlpReportsTab.Controls.Add(Me.btnClearAll_Reports, 1, 2)
        Me.tlpReportsTab.Controls.Add(Me.btnSelectAll_Reports, 0, 2)
        Me.tlpReportsTab.Controls.Add(Me.clbReports, 0, 1)
        Me.tlpReportsTab.Controls.Add(Me.panPP, 2, 0)
        Me.tlpReportsTab.Controls.Add(Me.chkNavPanel, 3, 11)
        Me.tlpReportsTab.Controls.Add(Me.btnCustomReports, 0, 7)
        Me.tlpReportsTab.Controls.Add(Me.lblGroupReports, 0, 0)
        Me.tlpReportsTab.Controls.Add(Me.lblCustomReports, 0, 4)
        Me.tlpReportsTab.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpReportsTab.Location = New System.Drawing.Point(0, 0)
        Me.tlpReportsTab.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tlpReportsTab.Name = "tlpReportsTab"
        Me.tlpReportsTab.RowCount = 12
        Me.tlpReportsTab.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tlpReportsTab.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 65.0!))
        Me.tlpReportsTab.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tlpReportsTab.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpReportsTab.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tlpReportsTab.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 35.0!))
        Me.tlpReportsTab.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tlpReportsTab.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tlpReportsTab.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpReportsTab.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tlpReportsTab.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.tlpReportsTab.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 52.0!))
        Me.tlpReportsTab.Size = New System.Drawing.Size(1174, 461)
        Me.tlpReportsTab.TabIndex = 32
        '
        'tlpFarmReports
        '
        Me.tlpFarmReports.ColumnCount = 7
        Me.tlpReportsTab.SetColumnSpan(Me.tlpFarmReports, 2)
        Me.tlpFarmReports.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpFarmReports.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 116.0!))
        Me.tlpFarmReports.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpFarmReports.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 116.0!))
        Me.tlpFarmReports.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpFarmReports.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 116.0!))
        Me.tlpFarmReports.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpFarmReports.Controls.Add(Me.btnMultiGroupReport, 1, 0)
        Me.tlpFarmReports.Controls.Add(Me.btnGroupRationComparisonReport, 3, 0)
        Me.tlpFarmReports.Controls.Add(Me.btnMultiGroupCustomReport, 5, 0)
        Me.tlpFarmReports.Location = New System.Drawing.Point(3, 382)
        Me.tlpFarmReports.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tlpFarmReports.Name = "tlpFarmReports"
        Me.tlpFarmReports.RowCount = 1
        Me.tlpReportsTab.SetRowSpan(Me.tlpFarmReports, 2)
        Me.tlpFarmReports.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpFarmReports.Size = New System.Drawing.Size(340, 76)
        Me.tlpFarmReports.TabIndex = 49
        '
        'btnMultiGroupReport
        '
        Me.btnMultiGroupReport.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMultiGroupReport.Location = New System.Drawing.Point(2, 4)
        Me.btnMultiGroupReport.Margin = New System.Windows.Forms.Padding(4)
        Me.btnMultiGroupReport.Name = "btnMultiGroupReport"
        Me.btnMultiGroupReport.Size = New System.Drawing.Size(105, 68)
        Me.btnMultiGroupReport.TabIndex = 56
        Me.btnMultiGroupReport.Text = "Multi-Group Report"
        Me.btnMultiGroupReport.UseVisualStyleBackColor = True
        '
        'btnGroupRationComparisonReport
        '
        Me.btnGroupRationComparisonReport.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGroupRationComparisonReport.Location = New System.Drawing.Point(116, 4)
        Me.btnGroupRationComparisonReport.Margin = New System.Windows.Forms.Padding(4)
        Me.btnGroupRationComparisonReport.Name = "btnGroupRationComparisonReport"
        Me.btnGroupRationComparisonReport.Size = New System.Drawing.Size(105, 68)
        Me.btnGroupRationComparisonReport.TabIndex = 55
        Me.btnGroupRationComparisonReport.Text = "Group/Ration Comparison Report"
        Me.btnGroupRationComparisonReport.UseVisualStyleBackColor = True
        '
        'btnMultiGroupCustomReport
        '
        Me.btnMultiGroupCustomReport.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMultiGroupCustomReport.Location = New System.Drawing.Point(230, 4)
        Me.btnMultiGroupCustomReport.Margin = New System.Windows.Forms.Padding(4)
        Me.btnMultiGroupCustomReport.Name = "btnMultiGroupCustomReport"
        Me.btnMultiGroupCustomReport.Size = New System.Drawing.Size(107, 68)
        Me.btnMultiGroupCustomReport.TabIndex = 54
        Me.btnMultiGroupCustomReport.Text = "Multi-Group Custom Report"
        Me.btnMultiGroupCustomReport.UseVisualStyleBackColor = True
        '
        'lblFarmReports
        '
        Me.tlpReportsTab.SetColumnSpan(Me.lblFarmReports, 2)
        Me.lblFarmReports.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFarmReports.Location = New System.Drawing.Point(4, 352)
        Me.lblFarmReports.Margin = New System.Windows.Forms.Padding(4)
        Me.lblFarmReports.Name = "lblFarmReports"
        Me.lblFarmReports.Size = New System.Drawing.Size(338, 24)
        Me.lblFarmReports.TabIndex = 46
        Me.lblFarmReports.Text = "Farm-Level Reports"
        Me.lblFarmReports.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnClearAll_CustomReports
        '
        Me.btnClearAll_CustomReports.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnClearAll_CustomReports.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnClearAll_CustomReports.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClearAll_CustomReports.Location = New System.Drawing.Point(182, 268)
        Me.btnClearAll_CustomReports.Margin = New System.Windows.Forms.Padding(9, 4, 9, 4)
        Me.btnClearAll_CustomReports.Name = "btnClearAll_CustomReports"
        Me.btnClearAll_CustomReports.Size = New System.Drawing.Size(155, 24)
        Me.btnClearAll_CustomReports.TabIndex = 45
        Me.btnClearAll_CustomReports.Text = "Clear All"
        Me.btnClearAll_CustomReports.UseVisualStyleBackColor = True
        '
        'btnSelectAll_CustomReports
        '
        Me.btnSelectAll_CustomReports.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSelectAll_CustomReports.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnSelectAll_CustomReports.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSelectAll_CustomReports.Location = New System.Drawing.Point(9, 268)
        Me.btnSelectAll_CustomReports.Margin = New System.Windows.Forms.Padding(9, 4, 9, 4)
        Me.btnSelectAll_CustomReports.Name = "btnSelectAll_CustomReports"
        Me.btnSelectAll_CustomReports.Size = New System.Drawing.Size(155, 24)
        Me.btnSelectAll_CustomReports.TabIndex = 44
        Me.btnSelectAll_CustomReports.Text = "Select All"
        Me.btnSelectAll_CustomReports.UseVisualStyleBackColor = True
        '
        'clbCustomReports
        '
        Me.clbCustomReports.CheckOnClick = True
        Me.tlpReportsTab.SetColumnSpan(Me.clbCustomReports, 2)
        Me.clbCustomReports.Dock = System.Windows.Forms.DockStyle.Fill
        Me.clbCustomReports.FormattingEnabled = True
        Me.clbCustomReports.Location = New System.Drawing.Point(3, 214)
        Me.clbCustomReports.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.clbCustomReports.Name = "clbCustomReports"
        Me.clbCustomReports.Size = New System.Drawing.Size(340, 48)
        Me.clbCustomReports.TabIndex = 43
        '
        'btnCreateSeparateReportWindow
        '
        Me.btnCreateSeparateReportWindow.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCreateSeparateReportWindow.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnCreateSeparateReportWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCreateSeparateReportWindow.Location = New System.Drawing.Point(371, 418)
        Me.btnCreateSeparateReportWindow.Margin = New System.Windows.Forms.Padding(25, 10, 25, 10)
        Me.btnCreateSeparateReportWindow.Name = "btnCreateSeparateReportWindow"
        Me.btnCreateSeparateReportWindow.Size = New System.Drawing.Size(527, 33)
        Me.btnCreateSeparateReportWindow.TabIndex = 35
        Me.btnCreateSeparateReportWindow.Text = "Open Separate &Report Window"
        Me.btnCreateSeparateReportWindow.UseVisualStyleBackColor = True
        '
        'btnClearAll_Reports
        '
        Me.btnClearAll_Reports.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnClearAll_Reports.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnClearAll_Reports.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClearAll_Reports.Location = New System.Drawing.Point(182, 132)
        Me.btnClearAll_Reports.Margin = New System.Windows.Forms.Padding(9, 4, 9, 4)
        Me.btnClearAll_Reports.Name = "btnClearAll_Reports"
        Me.btnClearAll_Reports.Size = New System.Drawing.Size(155, 24)
        Me.btnClearAll_Reports.TabIndex = 34
        Me.btnClearAll_Reports.Text = "Clear All"
        Me.btnClearAll_Reports.UseVisualStyleBackColor = True
        '
        'btnSelectAll_Reports
        '
        Me.btnSelectAll_Reports.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSelectAll_Reports.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnSelectAll_Reports.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSelectAll_Reports.Location = New System.Drawing.Point(9, 132)
        Me.btnSelectAll_Reports.Margin = New System.Windows.Forms.Padding(9, 4, 9, 4)
        Me.btnSelectAll_Reports.Name = "btnSelectAll_Reports"
        Me.btnSelectAll_Reports.Size = New System.Drawing.Size(155, 24)
        Me.btnSelectAll_Reports.TabIndex = 33
        Me.btnSelectAll_Reports.Text = "Select All"
        Me.btnSelectAll_Reports.UseVisualStyleBackColor = True
        '
        'clbReports
        '
        Me.clbReports.CheckOnClick = True
        Me.tlpReportsTab.SetColumnSpan(Me.clbReports, 2)
        Me.clbReports.Dock = System.Windows.Forms.DockStyle.Fill
        Me.clbReports.FormattingEnabled = True
        Me.clbReports.Location = New System.Drawing.Point(3, 34)
        Me.clbReports.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.clbReports.Name = "clbReports"
        Me.clbReports.Size = New System.Drawing.Size(340, 92)
        Me.clbReports.TabIndex = 37
        '
        'panPP
        '
        Me.tlpReportsTab.SetColumnSpan(Me.panPP, 2)
        Me.panPP.Controls.Add(Me.picSecondaryLogo)
        Me.panPP.Controls.Add(Me.picSignature)
        Me.panPP.Controls.Add(Me.picLogo)
        Me.panPP.Controls.Add(Me.PrintPreview)
        Me.panPP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panPP.Location = New System.Drawing.Point(349, 2)
        Me.panPP.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.panPP.Name = "panPP"
        Me.tlpReportsTab.SetRowSpan(Me.panPP, 11)
        Me.panPP.Size = New System.Drawing.Size(822, 404)
        Me.panPP.TabIndex = 38
        '
        'picSecondaryLogo
        '
        Me.picSecondaryLogo.Location = New System.Drawing.Point(560, 170)
        Me.picSecondaryLogo.Margin = New System.Windows.Forms.Padding(4)
        Me.picSecondaryLogo.Name = "picSecondaryLogo"
        Me.picSecondaryLogo.Size = New System.Drawing.Size(109, 98)
        Me.picSecondaryLogo.TabIndex = 40
        Me.picSecondaryLogo.TabStop = False
        Me.picSecondaryLogo.Visible = False
        '
        'picSignature
        '
        Me.picSignature.Location = New System.Drawing.Point(109, 258)
        Me.picSignature.Margin = New System.Windows.Forms.Padding(4)
        Me.picSignature.Name = "picSignature"
        Me.picSignature.Size = New System.Drawing.Size(109, 98)
        Me.picSignature.TabIndex = 39
        Me.picSignature.TabStop = False
        Me.picSignature.Visible = False
        '
        'picLogo
        '
        Me.picLogo.Location = New System.Drawing.Point(37, 74)
        Me.picLogo.Margin = New System.Windows.Forms.Padding(4)
        Me.picLogo.Name = "picLogo"
        Me.picLogo.Size = New System.Drawing.Size(109, 98)
        Me.picLogo.TabIndex = 7
        Me.picLogo.TabStop = False
        Me.picLogo.Visible = False
        '
        'PrintPreview
        '
        Me.PrintPreview.AvailablePreviewActions = CType(1937243954L, C1.Win.C1Preview.C1PreviewActionFlags)
        Me.PrintPreview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrintPreview.Location = New System.Drawing.Point(0, 0)
        Me.PrintPreview.Margin = New System.Windows.Forms.Padding(4)
        Me.PrintPreview.Name = "PrintPreview"
        Me.PrintPreview.NavigationPanelVisible = False
        Me.PrintPreview.PreviewPane.Document = Me.Doc
        Me.PrintPreview.PreviewPane.ExportOptions.Content = New C1.Win.C1Preview.ExporterOptions() {New C1.Win.C1Preview.ExporterOptions("PdfExportProvider", "C1.C1Preview.Export.PdfOptionsForm", True, True, False)}
        Me.PrintPreview.PreviewPane.ExportOptions.DefaultFormatKey = "PdfExportProvider"
        Me.PrintPreview.PreviewPane.IntegrateExternalTools = True
        Me.PrintPreview.PreviewPane.ShowRulers = C1.Win.C1Preview.ShowRulersFlags.None
        Me.PrintPreview.PreviewPane.TabIndex = 0
        Me.PrintPreview.Size = New System.Drawing.Size(822, 404)
        Me.PrintPreview.StatusBarVisible = False
        Me.PrintPreview.TabIndex = 38
        Me.PrintPreview.Text = "C1PrintPreviewControl1"
        '
        'PrintPreview.ToolBars.File.Open
        '
        Me.PrintPreview.ToolBars.File.Open.Image = CType(resources.GetObject("PrintPreview.ToolBars.File.Open.Image"), System.Drawing.Image)
        Me.PrintPreview.ToolBars.File.Open.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintPreview.ToolBars.File.Open.Name = "btnFileOpen"
        Me.PrintPreview.ToolBars.File.Open.Size = New System.Drawing.Size(32, 22)
        Me.PrintPreview.ToolBars.File.Open.Tag = "C1PreviewActionEnum.FileOpen"
        Me.PrintPreview.ToolBars.File.Open.ToolTipText = "Open File"
        Me.PrintPreview.ToolBars.File.Open.Visible = False
        '
        'PrintPreview.ToolBars.File.Parameters
        '
        Me.PrintPreview.ToolBars.File.Parameters.Image = CType(resources.GetObject("PrintPreview.ToolBars.File.Parameters.Image"), System.Drawing.Image)
        Me.PrintPreview.ToolBars.File.Parameters.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintPreview.ToolBars.File.Parameters.Name = "btnParameters"
        Me.PrintPreview.ToolBars.File.Parameters.Size = New System.Drawing.Size(29, 24)
        Me.PrintPreview.ToolBars.File.Parameters.Tag = "C1PreviewActionEnum.Parameters"
        Me.PrintPreview.ToolBars.File.Parameters.ToolTipText = "Report Parameters"
        Me.PrintPreview.ToolBars.File.Parameters.Visible = False
    End Sub

End Class

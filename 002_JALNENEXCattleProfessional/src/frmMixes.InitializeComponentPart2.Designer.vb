Imports FarPoint.Win.Spread

Partial Class frmMixes
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart2()
        Me.con_tsmResetOutputsToJALNENEXDefaults.Name = "con_tsmResetOutputsToJALNENEXDefaults"
        Me.con_tsmResetOutputsToJALNENEXDefaults.Size = New System.Drawing.Size(341, 24)
        Me.con_tsmResetOutputsToJALNENEXDefaults.Text = "Reset Outputs to JALNENEX Defaults"
        Me.con_tsmResetOutputsOrderToJALNENEXDefaults.Name = "con_tsmResetOutputsOrderToJALNENEXDefaults"
        Me.con_tsmResetOutputsOrderToJALNENEXDefaults.Size = New System.Drawing.Size(341, 24)
        Me.con_tsmResetOutputsOrderToJALNENEXDefaults.Text = "Reset Outputs Order to JALNENEX Default"
        '
        'SheetView1
        '
        Me.SheetView1.Reset()
        Me.SheetView1.SheetName = "Mix Outputs"
        Me.SheetView1.ReferenceStyle = CType(1, FarPoint.Win.Spread.Model.ReferenceStyle)
        Me.SheetView1.ColumnFooter.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.SheetView1.ColumnFooter.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.SheetView1.ColumnFooterSheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.SheetView1.ColumnFooterSheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.SheetView1.ColumnFooterSheetCornerStyle.HorizontalAlignment = CType(0, FarPoint.Win.Spread.CellHorizontalAlignment)
        Me.SheetView1.ColumnFooterSheetCornerStyle.Parent = "CornerFooterDefaultEnhanced"
        Me.SheetView1.ColumnFooterSheetCornerStyle.VerticalAlignment = CType(0, FarPoint.Win.Spread.CellVerticalAlignment)
        Me.SheetView1.ColumnHeader.AutoText = CType(0, FarPoint.Win.Spread.HeaderAutoText)
        Me.SheetView1.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.SheetView1.ColumnHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.SheetView1.FilterBarHeaderStyle.BackColor = System.Drawing.Color.Empty
        Me.SheetView1.FilterBarHeaderStyle.ForeColor = System.Drawing.Color.Empty
        Me.SheetView1.FilterBarHeaderStyle.HorizontalAlignment = CType(0, FarPoint.Win.Spread.CellHorizontalAlignment)
        Me.SheetView1.FilterBarHeaderStyle.Parent = "RowHeaderDefaultEnhanced"
        Me.SheetView1.FilterBarHeaderStyle.VerticalAlignment = CType(0, FarPoint.Win.Spread.CellVerticalAlignment)
        Me.SheetView1.RowHeader.AutoText = CType(0, FarPoint.Win.Spread.HeaderAutoText)
        Me.SheetView1.RowHeader.Columns.Default.Resizable = False
        Me.SheetView1.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.SheetView1.RowHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.SheetView1.Rows.Default.Height = 21.0!
        Me.SheetView1.SelectionPolicy = CType(1, FarPoint.Win.Spread.Model.SelectionPolicy)
        Me.SheetView1.SheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.SheetView1.SheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.SheetView1.ReferenceStyle = CType(0, FarPoint.Win.Spread.Model.ReferenceStyle)
        '
        'tlpImportFeeds
        '
        Me.tlpImportFeeds.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tlpImportFeeds.ColumnCount = 6
        Me.tlpImportFeeds.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpImportFeeds.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpImportFeeds.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpImportFeeds.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpImportFeeds.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpImportFeeds.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpImportFeeds.Controls.Add(Me.cboSearchIn, 0, 1)
        Me.tlpImportFeeds.Controls.Add(Me.lblSearchIn, 0, 0)
        Me.tlpImportFeeds.Controls.Add(Me.prgAvailableFeeds, 0, 3)
        Me.tlpImportFeeds.Controls.Add(Me.fpFeedbankFeeds, 0, 2)
        Me.tlpImportFeeds.Controls.Add(Me.cboFeedType_FeedbankFeeds, 4, 1)
        Me.tlpImportFeeds.Controls.Add(Me.lblFeedType_Search, 4, 0)
        Me.tlpImportFeeds.Controls.Add(Me.lblSearchFor, 2, 0)
        Me.tlpImportFeeds.Controls.Add(Me.txtSearchFor, 2, 1)
        Me.tlpImportFeeds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpImportFeeds.Location = New System.Drawing.Point(375, 4)
        Me.tlpImportFeeds.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tlpImportFeeds.Name = "tlpImportFeeds"
        Me.tlpImportFeeds.RowCount = 4
        Me.tlpImportFeeds.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpImportFeeds.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 39.0!))
        Me.tlpImportFeeds.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpImportFeeds.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 14.0!))
        Me.tlpImportFeeds.Size = New System.Drawing.Size(336, 486)
        Me.tlpImportFeeds.TabIndex = 63
        '
        'cboSearchIn
        '
        Me.tlpImportFeeds.SetColumnSpan(Me.cboSearchIn, 2)
        Me.cboSearchIn.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboSearchIn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSearchIn.FormattingEnabled = True
        Me.cboSearchIn.Location = New System.Drawing.Point(5, 36)
        Me.cboSearchIn.Margin = New System.Windows.Forms.Padding(5, 6, 5, 5)
        Me.cboSearchIn.Name = "cboSearchIn"
        Me.cboSearchIn.Size = New System.Drawing.Size(100, 31)
        Me.cboSearchIn.TabIndex = 47
        '
        'lblSearchIn
        '
        Me.lblSearchIn.AutoSize = True
        Me.tlpImportFeeds.SetColumnSpan(Me.lblSearchIn, 2)
        Me.lblSearchIn.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSearchIn.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearchIn.ForeColor = System.Drawing.Color.Black
        Me.lblSearchIn.Location = New System.Drawing.Point(5, 5)
        Me.lblSearchIn.Margin = New System.Windows.Forms.Padding(5)
        Me.lblSearchIn.Name = "lblSearchIn"
        Me.lblSearchIn.Size = New System.Drawing.Size(100, 20)
        Me.lblSearchIn.TabIndex = 46
        Me.lblSearchIn.Text = "Search In"
        Me.lblSearchIn.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'prgAvailableFeeds
        '
        Me.tlpImportFeeds.SetColumnSpan(Me.prgAvailableFeeds, 6)
        Me.prgAvailableFeeds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.prgAvailableFeeds.Location = New System.Drawing.Point(3, 476)
        Me.prgAvailableFeeds.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.prgAvailableFeeds.Name = "prgAvailableFeeds"
        Me.prgAvailableFeeds.Size = New System.Drawing.Size(330, 6)
        Me.prgAvailableFeeds.TabIndex = 44
        '
        'fpFeedbankFeeds
        '
        Me.fpFeedbankFeeds.AccessibleDescription = ""
        Me.fpFeedbankFeeds.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tlpImportFeeds.SetColumnSpan(Me.fpFeedbankFeeds, 6)
        Me.fpFeedbankFeeds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fpFeedbankFeeds.EditModePermanent = True
        Me.fpFeedbankFeeds.EditModeReplace = True
        Me.fpFeedbankFeeds.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.fpFeedbankFeeds.Location = New System.Drawing.Point(5, 74)
        Me.fpFeedbankFeeds.Margin = New System.Windows.Forms.Padding(5)
        Me.fpFeedbankFeeds.Name = "fpFeedbankFeeds"
        Me.fpFeedbankFeeds.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.fpFeedbankFeeds_Sheet1})
        Me.fpFeedbankFeeds.Size = New System.Drawing.Size(326, 393)
        Me.fpFeedbankFeeds.TabIndex = 43
        Me.fpFeedbankFeeds.TabStripPolicy = FarPoint.Win.Spread.TabStripPolicy.Always
        Me.fpFeedbankFeeds.TabStripRatio = 0.9R
        Me.fpFeedbankFeeds.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.fpFeedbankFeeds.VisualStyles = FarPoint.Win.VisualStyles.[On]
        '
        'fpFeedbankFeeds_Sheet1
        '
        Me.fpFeedbankFeeds_Sheet1.Reset()
        Me.fpFeedbankFeeds_Sheet1.SheetName = "Sheet1"
        Me.fpFeedbankFeeds_Sheet1.ReferenceStyle = CType(1, FarPoint.Win.Spread.Model.ReferenceStyle)
        Me.fpFeedbankFeeds_Sheet1.ActiveSkin = New FarPoint.Win.Spread.SheetSkin("dotCattleSkin", System.Drawing.Color.White, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Color.LightGray, FarPoint.Win.Spread.GridLines.Both, System.Drawing.Color.WhiteSmoke, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Color.Empty, False, False, False, False, False, True, False, True, "HeaderDefault", "", "HeaderDefault", "DataAreaDefault", "HeaderDefault")
        Me.fpFeedbankFeeds_Sheet1.ColumnFooter.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.[Auto]
        Me.fpFeedbankFeeds_Sheet1.ColumnFooter.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeedbankFeeds_Sheet1.ColumnFooter.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeedbankFeeds_Sheet1.ColumnFooter.DefaultStyle.HorizontalAlignment = CType(0, FarPoint.Win.Spread.CellHorizontalAlignment)
        Me.fpFeedbankFeeds_Sheet1.ColumnFooter.DefaultStyle.VerticalAlignment = CType(0, FarPoint.Win.Spread.CellVerticalAlignment)
        Me.fpFeedbankFeeds_Sheet1.ColumnFooter.DefaultStyle.VisualStyles = FarPoint.Win.VisualStyles.[Auto]
        Me.fpFeedbankFeeds_Sheet1.ColumnFooter.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.[Auto]
        Me.fpFeedbankFeeds_Sheet1.ColumnFooterSheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeedbankFeeds_Sheet1.ColumnFooterSheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeedbankFeeds_Sheet1.ColumnFooterSheetCornerStyle.HorizontalAlignment = CType(0, FarPoint.Win.Spread.CellHorizontalAlignment)
        Me.fpFeedbankFeeds_Sheet1.ColumnFooterSheetCornerStyle.Parent = "HeaderDefault"
        Me.fpFeedbankFeeds_Sheet1.ColumnFooterSheetCornerStyle.VerticalAlignment = CType(0, FarPoint.Win.Spread.CellVerticalAlignment)
        Me.fpFeedbankFeeds_Sheet1.ColumnFooterSheetCornerStyle.VisualStyles = FarPoint.Win.VisualStyles.[Auto]
        Me.fpFeedbankFeeds_Sheet1.ColumnHeader.AutoText = CType(0, FarPoint.Win.Spread.HeaderAutoText)
        Me.fpFeedbankFeeds_Sheet1.ColumnHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.[Off]
        Me.fpFeedbankFeeds_Sheet1.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fpFeedbankFeeds_Sheet1.ColumnHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeedbankFeeds_Sheet1.ColumnHeader.DefaultStyle.HorizontalAlignment = CType(0, FarPoint.Win.Spread.CellHorizontalAlignment)
        Me.fpFeedbankFeeds_Sheet1.ColumnHeader.DefaultStyle.Locked = False
        Me.fpFeedbankFeeds_Sheet1.ColumnHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.fpFeedbankFeeds_Sheet1.ColumnHeader.DefaultStyle.VerticalAlignment = CType(0, FarPoint.Win.Spread.CellVerticalAlignment)
        Me.fpFeedbankFeeds_Sheet1.ColumnHeader.DefaultStyle.VisualStyles = FarPoint.Win.VisualStyles.[Off]
        Me.fpFeedbankFeeds_Sheet1.ColumnHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.[Off]
        Me.fpFeedbankFeeds_Sheet1.FilterBar.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeedbankFeeds_Sheet1.FilterBar.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeedbankFeeds_Sheet1.FilterBar.DefaultStyle.HorizontalAlignment = CType(0, FarPoint.Win.Spread.CellHorizontalAlignment)
        Me.fpFeedbankFeeds_Sheet1.FilterBar.DefaultStyle.Parent = "FilterBarEnhanced"
        Me.fpFeedbankFeeds_Sheet1.FilterBar.DefaultStyle.VerticalAlignment = CType(0, FarPoint.Win.Spread.CellVerticalAlignment)
        Me.fpFeedbankFeeds_Sheet1.FilterBar.DefaultStyle.VisualStyles = FarPoint.Win.VisualStyles.[Auto]
        Me.fpFeedbankFeeds_Sheet1.FilterBarHeaderStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeedbankFeeds_Sheet1.FilterBarHeaderStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeedbankFeeds_Sheet1.FilterBarHeaderStyle.HorizontalAlignment = CType(0, FarPoint.Win.Spread.CellHorizontalAlignment)
        Me.fpFeedbankFeeds_Sheet1.FilterBarHeaderStyle.Parent = "RowHeaderEnhanced"
        Me.fpFeedbankFeeds_Sheet1.FilterBarHeaderStyle.VerticalAlignment = CType(0, FarPoint.Win.Spread.CellVerticalAlignment)
        Me.fpFeedbankFeeds_Sheet1.FilterBarHeaderStyle.VisualStyles = FarPoint.Win.VisualStyles.[Auto]
        Me.fpFeedbankFeeds_Sheet1.RowHeader.AutoText = CType(0, FarPoint.Win.Spread.HeaderAutoText)
        Me.fpFeedbankFeeds_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.fpFeedbankFeeds_Sheet1.RowHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.[Off]
        Me.fpFeedbankFeeds_Sheet1.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fpFeedbankFeeds_Sheet1.RowHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeedbankFeeds_Sheet1.RowHeader.DefaultStyle.HorizontalAlignment = CType(0, FarPoint.Win.Spread.CellHorizontalAlignment)
        Me.fpFeedbankFeeds_Sheet1.RowHeader.DefaultStyle.Locked = False
        Me.fpFeedbankFeeds_Sheet1.RowHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.fpFeedbankFeeds_Sheet1.RowHeader.DefaultStyle.VerticalAlignment = CType(0, FarPoint.Win.Spread.CellVerticalAlignment)
        Me.fpFeedbankFeeds_Sheet1.RowHeader.DefaultStyle.VisualStyles = FarPoint.Win.VisualStyles.[Off]
        Me.fpFeedbankFeeds_Sheet1.RowHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.[Off]
        Me.fpFeedbankFeeds_Sheet1.Rows.Default.Height = 21.0!
        Me.fpFeedbankFeeds_Sheet1.SelectionPolicy = CType(1, FarPoint.Win.Spread.Model.SelectionPolicy)
        Me.fpFeedbankFeeds_Sheet1.SheetCornerStyle.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fpFeedbankFeeds_Sheet1.SheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeedbankFeeds_Sheet1.SheetCornerStyle.HorizontalAlignment = CType(0, FarPoint.Win.Spread.CellHorizontalAlignment)
        Me.fpFeedbankFeeds_Sheet1.SheetCornerStyle.Locked = False
        Me.fpFeedbankFeeds_Sheet1.SheetCornerStyle.Parent = "HeaderDefault"
        Me.fpFeedbankFeeds_Sheet1.SheetCornerStyle.VerticalAlignment = CType(0, FarPoint.Win.Spread.CellVerticalAlignment)
        Me.fpFeedbankFeeds_Sheet1.SheetCornerStyle.VisualStyles = FarPoint.Win.VisualStyles.[Off]
        Me.fpFeedbankFeeds_Sheet1.ReferenceStyle = CType(0, FarPoint.Win.Spread.Model.ReferenceStyle)
        '
        'cboFeedType_FeedbankFeeds
        '
        Me.tlpImportFeeds.SetColumnSpan(Me.cboFeedType_FeedbankFeeds, 2)
        Me.cboFeedType_FeedbankFeeds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboFeedType_FeedbankFeeds.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFeedType_FeedbankFeeds.FormattingEnabled = True
        Me.cboFeedType_FeedbankFeeds.Location = New System.Drawing.Point(225, 36)
        Me.cboFeedType_FeedbankFeeds.Margin = New System.Windows.Forms.Padding(5, 6, 5, 5)
        Me.cboFeedType_FeedbankFeeds.Name = "cboFeedType_FeedbankFeeds"
        Me.cboFeedType_FeedbankFeeds.Size = New System.Drawing.Size(106, 31)
        Me.cboFeedType_FeedbankFeeds.TabIndex = 2
        '
        'lblFeedType_Search
        '
        Me.lblFeedType_Search.AutoSize = True
        Me.tlpImportFeeds.SetColumnSpan(Me.lblFeedType_Search, 2)
        Me.lblFeedType_Search.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFeedType_Search.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFeedType_Search.ForeColor = System.Drawing.Color.Black
        Me.lblFeedType_Search.Location = New System.Drawing.Point(225, 5)
        Me.lblFeedType_Search.Margin = New System.Windows.Forms.Padding(5)
        Me.lblFeedType_Search.Name = "lblFeedType_Search"
        Me.lblFeedType_Search.Size = New System.Drawing.Size(106, 20)
        Me.lblFeedType_Search.TabIndex = 2
        Me.lblFeedType_Search.Text = "Feed Type"
        Me.lblFeedType_Search.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblSearchFor
        '
        Me.lblSearchFor.AutoSize = True
        Me.tlpImportFeeds.SetColumnSpan(Me.lblSearchFor, 2)
        Me.lblSearchFor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSearchFor.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearchFor.ForeColor = System.Drawing.Color.Black
        Me.lblSearchFor.Location = New System.Drawing.Point(115, 5)
        Me.lblSearchFor.Margin = New System.Windows.Forms.Padding(5)
        Me.lblSearchFor.Name = "lblSearchFor"
        Me.lblSearchFor.Size = New System.Drawing.Size(100, 20)
        Me.lblSearchFor.TabIndex = 0
        Me.lblSearchFor.Text = "Search For"
        Me.lblSearchFor.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'txtSearchFor
        '
        Me.tlpImportFeeds.SetColumnSpan(Me.txtSearchFor, 2)
        Me.txtSearchFor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtSearchFor.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSearchFor.Location = New System.Drawing.Point(115, 36)
        Me.txtSearchFor.Margin = New System.Windows.Forms.Padding(5, 6, 5, 5)
        Me.txtSearchFor.Name = "txtSearchFor"
        Me.txtSearchFor.Size = New System.Drawing.Size(100, 27)
        Me.txtSearchFor.TabIndex = 1
        '
        'btnImport
        '
        Me.btnImport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnImport.Font = New System.Drawing.Font("Courier New", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImport.Location = New System.Drawing.Point(344, 2)
        Me.btnImport.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(25, 490)
        Me.btnImport.TabIndex = 2
        Me.btnImport.Text = "IMPORT"
        Me.btnImport.UseVisualStyleBackColor = True
        '
        'tbpDefaultAmounts
        '
        Me.tbpDefaultAmounts.Controls.Add(Me.fpCompData)
        Me.tbpDefaultAmounts.Location = New System.Drawing.Point(4, 32)
        Me.tbpDefaultAmounts.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tbpDefaultAmounts.Name = "tbpDefaultAmounts"
        Me.tbpDefaultAmounts.Size = New System.Drawing.Size(1401, 498)
        Me.tbpDefaultAmounts.TabIndex = 5
        Me.tbpDefaultAmounts.Tag = "Default Amounts"
        Me.tbpDefaultAmounts.Text = "Default Amounts"
        Me.tbpDefaultAmounts.UseVisualStyleBackColor = True
        '
        'fpCompData
        '
        Me.fpCompData.AccessibleDescription = ""
        Me.fpCompData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fpCompData.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.fpCompData.Location = New System.Drawing.Point(0, 0)
        Me.fpCompData.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.fpCompData.Name = "fpCompData"
        Me.fpCompData.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.fpCompData_Sheet1})
        Me.fpCompData.Size = New System.Drawing.Size(1401, 498)
        Me.fpCompData.TabIndex = 2
        '
        'fpCompData_Sheet1
        '
        Me.fpCompData_Sheet1.Reset()
        Me.fpCompData_Sheet1.SheetName = "Sheet1"
        Me.fpCompData_Sheet1.ReferenceStyle = CType(1, FarPoint.Win.Spread.Model.ReferenceStyle)
        Me.fpCompData_Sheet1.ColumnFooter.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpCompData_Sheet1.ColumnFooter.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpCompData_Sheet1.ColumnFooterSheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.fpCompData_Sheet1.ColumnFooterSheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpCompData_Sheet1.ColumnFooterSheetCornerStyle.HorizontalAlignment = CType(0, FarPoint.Win.Spread.CellHorizontalAlignment)
        Me.fpCompData_Sheet1.ColumnFooterSheetCornerStyle.Parent = "CornerFooterDefaultEnhanced"
        Me.fpCompData_Sheet1.ColumnFooterSheetCornerStyle.VerticalAlignment = CType(0, FarPoint.Win.Spread.CellVerticalAlignment)
        Me.fpCompData_Sheet1.ColumnHeader.AutoText = CType(0, FarPoint.Win.Spread.HeaderAutoText)
        Me.fpCompData_Sheet1.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpCompData_Sheet1.ColumnHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpCompData_Sheet1.FilterBarHeaderStyle.BackColor = System.Drawing.Color.Empty
        Me.fpCompData_Sheet1.FilterBarHeaderStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpCompData_Sheet1.FilterBarHeaderStyle.HorizontalAlignment = CType(0, FarPoint.Win.Spread.CellHorizontalAlignment)
        Me.fpCompData_Sheet1.FilterBarHeaderStyle.Parent = "RowHeaderDefaultEnhanced"
        Me.fpCompData_Sheet1.FilterBarHeaderStyle.VerticalAlignment = CType(0, FarPoint.Win.Spread.CellVerticalAlignment)
        Me.fpCompData_Sheet1.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpCompData_Sheet1.RowHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpCompData_Sheet1.RowHeader.Visible = False
        Me.fpCompData_Sheet1.Rows.Default.Height = 21.0!
        Me.fpCompData_Sheet1.SelectionPolicy = CType(1, FarPoint.Win.Spread.Model.SelectionPolicy)
        Me.fpCompData_Sheet1.SheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.fpCompData_Sheet1.SheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpCompData_Sheet1.ReferenceStyle = CType(0, FarPoint.Win.Spread.Model.ReferenceStyle)
        '
        'tbpNotes
        '
        Me.tbpNotes.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tbpNotes.Controls.Add(Me.tlpNotes)
        Me.tbpNotes.Location = New System.Drawing.Point(4, 32)
        Me.tbpNotes.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tbpNotes.Name = "tbpNotes"
        Me.tbpNotes.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tbpNotes.Size = New System.Drawing.Size(1401, 498)
        Me.tbpNotes.TabIndex = 1
        Me.tbpNotes.Tag = "Notes"
        Me.tbpNotes.Text = "Notes"
        '
        'tlpNotes
        '
        Me.tlpNotes.ColumnCount = 5
        Me.tlpNotes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.tlpNotes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.tlpNotes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.tlpNotes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpNotes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.tlpNotes.Controls.Add(Me.txtNotes, 1, 1)
        Me.tlpNotes.Controls.Add(Me.btnNotes_Cancel, 3, 4)
        Me.tlpNotes.Controls.Add(Me.btnNotes_Save, 3, 2)
        Me.tlpNotes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpNotes.Location = New System.Drawing.Point(3, 2)
        Me.tlpNotes.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tlpNotes.Name = "tlpNotes"
        Me.tlpNotes.RowCount = 7
        Me.tlpNotes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.tlpNotes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 35.0!))
        Me.tlpNotes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 48.0!))
        Me.tlpNotes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.tlpNotes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 48.0!))
        Me.tlpNotes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 35.0!))
        Me.tlpNotes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.tlpNotes.Size = New System.Drawing.Size(1395, 494)
        Me.tlpNotes.TabIndex = 0
        '
        'txtNotes
        '
        Me.txtNotes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtNotes.Location = New System.Drawing.Point(140, 43)
        Me.txtNotes.Margin = New System.Windows.Forms.Padding(4)
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.tlpNotes.SetRowSpan(Me.txtNotes, 5)
        Me.txtNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNotes.Size = New System.Drawing.Size(812, 405)
        Me.txtNotes.TabIndex = 5
        '
        'btnNotes_Cancel
        '
        Me.btnNotes_Cancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnNotes_Cancel.Location = New System.Drawing.Point(992, 272)
        Me.btnNotes_Cancel.Margin = New System.Windows.Forms.Padding(9, 7, 9, 7)
        Me.btnNotes_Cancel.Name = "btnNotes_Cancel"
        Me.btnNotes_Cancel.Size = New System.Drawing.Size(255, 34)
        Me.btnNotes_Cancel.TabIndex = 4
        Me.btnNotes_Cancel.Text = "Cancel"
        Me.btnNotes_Cancel.UseVisualStyleBackColor = True
        '
        'btnNotes_Save
        '
        Me.btnNotes_Save.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnNotes_Save.Location = New System.Drawing.Point(992, 185)
        Me.btnNotes_Save.Margin = New System.Windows.Forms.Padding(9, 7, 9, 7)
        Me.btnNotes_Save.Name = "btnNotes_Save"
        Me.btnNotes_Save.Size = New System.Drawing.Size(255, 34)
        Me.btnNotes_Save.TabIndex = 3
        Me.btnNotes_Save.Text = "Save"
        Me.btnNotes_Save.UseVisualStyleBackColor = True
        '
        'tbpOptimizer
        '
        Me.tbpOptimizer.Controls.Add(Me.tlpOptimizerTab)
        Me.tbpOptimizer.Location = New System.Drawing.Point(4, 32)
        Me.tbpOptimizer.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tbpOptimizer.Name = "tbpOptimizer"
        Me.tbpOptimizer.Size = New System.Drawing.Size(1401, 498)
        Me.tbpOptimizer.TabIndex = 2
        Me.tbpOptimizer.Tag = "Optimizer"
        Me.tbpOptimizer.Text = "Optimizer"
        Me.tbpOptimizer.UseVisualStyleBackColor = True
        '
        'tlpOptimizerTab
        '
        Me.tlpOptimizerTab.ColumnCount = 3
        Me.tlpOptimizerTab.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.tlpOptimizerTab.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 31.0!))
        Me.tlpOptimizerTab.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.tlpOptimizerTab.Controls.Add(Me.fpMixOutputs2, 0, 0)
        Me.tlpOptimizerTab.Controls.Add(Me.btnOutputs2, 0, 0)
        Me.tlpOptimizerTab.Controls.Add(Me.tlpOptimizer, 0, 0)
        Me.tlpOptimizerTab.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpOptimizerTab.Location = New System.Drawing.Point(0, 0)
        Me.tlpOptimizerTab.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tlpOptimizerTab.Name = "tlpOptimizerTab"
        Me.tlpOptimizerTab.RowCount = 1
        Me.tlpOptimizerTab.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpOptimizerTab.Size = New System.Drawing.Size(1401, 498)
        Me.tlpOptimizerTab.TabIndex = 2
        '
        'fpMixOutputs2
        '
        Me.fpMixOutputs2.AccessibleDescription = "fpOutputs2, Mix Outputs, Row 0, Column 0, "
        Me.fpMixOutputs2.BackColor = System.Drawing.SystemColors.Control
        Me.fpMixOutputs2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fpMixOutputs2.Location = New System.Drawing.Point(856, 2)
        Me.fpMixOutputs2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.fpMixOutputs2.Name = "fpMixOutputs2"
        Me.fpMixOutputs2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fpMixOutputs2.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.SheetView3})
        Me.fpMixOutputs2.Size = New System.Drawing.Size(542, 494)
        Me.fpMixOutputs2.TabIndex = 5
        Me.fpMixOutputs2.TabStripInsertTab = False
        Me.fpMixOutputs2.TabStripPlacement = FarPoint.Win.Spread.TabStripPlacement.Bottom
        '
        'SheetView3
        '
        Me.SheetView3.Reset()
        Me.SheetView3.SheetName = "Mix Outputs"
        Me.SheetView3.ReferenceStyle = CType(1, FarPoint.Win.Spread.Model.ReferenceStyle)
        Me.SheetView3.ColumnFooter.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.SheetView3.ColumnFooter.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.SheetView3.ColumnFooter.DefaultStyle.HorizontalAlignment = CType(0, FarPoint.Win.Spread.CellHorizontalAlignment)
        Me.SheetView3.ColumnFooter.DefaultStyle.Parent = "ColumnHeaderDefaultEnhanced"
        Me.SheetView3.ColumnFooter.DefaultStyle.VerticalAlignment = CType(0, FarPoint.Win.Spread.CellVerticalAlignment)
        Me.SheetView3.ColumnFooterSheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.SheetView3.ColumnFooterSheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.SheetView3.ColumnFooterSheetCornerStyle.HorizontalAlignment = CType(0, FarPoint.Win.Spread.CellHorizontalAlignment)
        Me.SheetView3.ColumnFooterSheetCornerStyle.Parent = "CornerFooterDefaultEnhanced"
        Me.SheetView3.ColumnFooterSheetCornerStyle.VerticalAlignment = CType(0, FarPoint.Win.Spread.CellVerticalAlignment)
        Me.SheetView3.ColumnHeader.AutoText = CType(0, FarPoint.Win.Spread.HeaderAutoText)
        Me.SheetView3.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.SheetView3.ColumnHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.SheetView3.ColumnHeader.DefaultStyle.HorizontalAlignment = CType(0, FarPoint.Win.Spread.CellHorizontalAlignment)
        Me.SheetView3.ColumnHeader.DefaultStyle.Parent = "ColumnHeaderDefaultEnhanced"
        Me.SheetView3.ColumnHeader.DefaultStyle.VerticalAlignment = CType(0, FarPoint.Win.Spread.CellVerticalAlignment)
        Me.SheetView3.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.SheetView3.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.SheetView3.DefaultStyle.HorizontalAlignment = CType(0, FarPoint.Win.Spread.CellHorizontalAlignment)
        Me.SheetView3.DefaultStyle.Parent = "DataAreaDefault"
        Me.SheetView3.DefaultStyle.VerticalAlignment = CType(0, FarPoint.Win.Spread.CellVerticalAlignment)
        Me.SheetView3.FilterBar.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.SheetView3.FilterBar.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.SheetView3.FilterBar.DefaultStyle.HorizontalAlignment = CType(0, FarPoint.Win.Spread.CellHorizontalAlignment)
        Me.SheetView3.FilterBar.DefaultStyle.Parent = "FilterBarDefaultEnhanced"
        Me.SheetView3.FilterBar.DefaultStyle.VerticalAlignment = CType(0, FarPoint.Win.Spread.CellVerticalAlignment)
        Me.SheetView3.FilterBarHeaderStyle.BackColor = System.Drawing.Color.Empty
        Me.SheetView3.FilterBarHeaderStyle.ForeColor = System.Drawing.Color.Empty
        Me.SheetView3.FilterBarHeaderStyle.HorizontalAlignment = CType(0, FarPoint.Win.Spread.CellHorizontalAlignment)
        Me.SheetView3.FilterBarHeaderStyle.Parent = "RowHeaderDefaultEnhanced"
        Me.SheetView3.FilterBarHeaderStyle.VerticalAlignment = CType(0, FarPoint.Win.Spread.CellVerticalAlignment)
        Me.SheetView3.RowHeader.AutoText = CType(0, FarPoint.Win.Spread.HeaderAutoText)
        Me.SheetView3.RowHeader.Columns.Default.Resizable = False
        Me.SheetView3.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.SheetView3.RowHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.SheetView3.RowHeader.DefaultStyle.HorizontalAlignment = CType(0, FarPoint.Win.Spread.CellHorizontalAlignment)
        Me.SheetView3.RowHeader.DefaultStyle.Parent = "RowHeaderDefaultEnhanced"
        Me.SheetView3.RowHeader.DefaultStyle.VerticalAlignment = CType(0, FarPoint.Win.Spread.CellVerticalAlignment)
        Me.SheetView3.Rows.Default.Height = 21.0!
        Me.SheetView3.SelectionPolicy = CType(1, FarPoint.Win.Spread.Model.SelectionPolicy)
        Me.SheetView3.SheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.SheetView3.SheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.SheetView3.SheetCornerStyle.HorizontalAlignment = CType(0, FarPoint.Win.Spread.CellHorizontalAlignment)
        Me.SheetView3.SheetCornerStyle.Parent = "CornerDefaultEnhanced"
        Me.SheetView3.SheetCornerStyle.VerticalAlignment = CType(0, FarPoint.Win.Spread.CellVerticalAlignment)
        Me.SheetView3.ReferenceStyle = CType(0, FarPoint.Win.Spread.Model.ReferenceStyle)
        '
        'btnOutputs2
        '
        Me.btnOutputs2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnOutputs2.Font = New System.Drawing.Font("Courier New", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOutputs2.Location = New System.Drawing.Point(825, 2)
        Me.btnOutputs2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnOutputs2.Name = "btnOutputs2"
        Me.btnOutputs2.Size = New System.Drawing.Size(25, 494)
        Me.btnOutputs2.TabIndex = 3
        Me.btnOutputs2.Text = "OUTPUTS"
        Me.btnOutputs2.UseVisualStyleBackColor = True
        '
        'tlpOptimizer
        '
        Me.tlpOptimizer.ColumnCount = 7
        Me.tlpOptimizer.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpOptimizer.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 156.0!))
        Me.tlpOptimizer.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpOptimizer.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 156.0!))
        Me.tlpOptimizer.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpOptimizer.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 156.0!))
        Me.tlpOptimizer.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpOptimizer.Controls.Add(Me.fpOptFCs, 0, 0)
        Me.tlpOptimizer.Controls.Add(Me.btnAccept, 5, 2)
        Me.tlpOptimizer.Controls.Add(Me.btnOptimize, 5, 1)
        Me.tlpOptimizer.Controls.Add(Me.lblBasis, 1, 1)
        Me.tlpOptimizer.Controls.Add(Me.cboBasis, 1, 2)
        Me.tlpOptimizer.Controls.Add(Me.lblDesignAFAmt, 3, 1)
        Me.tlpOptimizer.Controls.Add(Me.nudDesignAFAmt, 3, 2)
        Me.tlpOptimizer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpOptimizer.Location = New System.Drawing.Point(3, 2)
        Me.tlpOptimizer.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tlpOptimizer.Name = "tlpOptimizer"
        Me.tlpOptimizer.RowCount = 3
        Me.tlpOptimizer.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpOptimizer.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpOptimizer.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpOptimizer.Size = New System.Drawing.Size(816, 494)
        Me.tlpOptimizer.TabIndex = 2
        '
        'fpOptFCs
        '
        Me.fpOptFCs.AccessibleDescription = "fpRecipe, Sheet1, Row 0, Column 0, "
        Me.fpOptFCs.BackColor = System.Drawing.SystemColors.Control
        Me.tlpOptimizer.SetColumnSpan(Me.fpOptFCs, 7)
        Me.fpOptFCs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fpOptFCs.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.fpOptFCs.Location = New System.Drawing.Point(3, 2)
        Me.fpOptFCs.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.fpOptFCs.Name = "fpOptFCs"
        Me.fpOptFCs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fpOptFCs.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.fpOptFCs_Sheet1})
        Me.fpOptFCs.Size = New System.Drawing.Size(810, 410)
        Me.fpOptFCs.TabIndex = 5
        '
        'fpOptFCs_Sheet1
        '
        Me.fpOptFCs_Sheet1.Reset()
        Me.fpOptFCs_Sheet1.SheetName = "Sheet1"
        Me.fpOptFCs_Sheet1.ReferenceStyle = CType(1, FarPoint.Win.Spread.Model.ReferenceStyle)
        Me.fpOptFCs_Sheet1.ColumnFooter.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpOptFCs_Sheet1.ColumnFooter.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpOptFCs_Sheet1.ColumnFooterSheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.fpOptFCs_Sheet1.ColumnFooterSheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpOptFCs_Sheet1.ColumnFooterSheetCornerStyle.HorizontalAlignment = CType(0, FarPoint.Win.Spread.CellHorizontalAlignment)
        Me.fpOptFCs_Sheet1.ColumnFooterSheetCornerStyle.Parent = "CornerFooterDefaultEnhanced"
        Me.fpOptFCs_Sheet1.ColumnFooterSheetCornerStyle.VerticalAlignment = CType(0, FarPoint.Win.Spread.CellVerticalAlignment)
        Me.fpOptFCs_Sheet1.ColumnHeader.AutoText = CType(0, FarPoint.Win.Spread.HeaderAutoText)
        Me.fpOptFCs_Sheet1.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpOptFCs_Sheet1.ColumnHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpOptFCs_Sheet1.FilterBarHeaderStyle.BackColor = System.Drawing.Color.Empty
        Me.fpOptFCs_Sheet1.FilterBarHeaderStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpOptFCs_Sheet1.FilterBarHeaderStyle.HorizontalAlignment = CType(0, FarPoint.Win.Spread.CellHorizontalAlignment)
        Me.fpOptFCs_Sheet1.FilterBarHeaderStyle.Parent = "RowHeaderDefaultEnhanced"
        Me.fpOptFCs_Sheet1.FilterBarHeaderStyle.VerticalAlignment = CType(0, FarPoint.Win.Spread.CellVerticalAlignment)
        Me.fpOptFCs_Sheet1.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpOptFCs_Sheet1.RowHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpOptFCs_Sheet1.RowHeader.Visible = False
        Me.fpOptFCs_Sheet1.Rows.Default.Height = 21.0!
        Me.fpOptFCs_Sheet1.SelectionPolicy = CType(1, FarPoint.Win.Spread.Model.SelectionPolicy)
        Me.fpOptFCs_Sheet1.SheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.fpOptFCs_Sheet1.SheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpOptFCs_Sheet1.ReferenceStyle = CType(0, FarPoint.Win.Spread.Model.ReferenceStyle)
        '
        'btnAccept
        '
        Me.btnAccept.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnAccept.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.btnAccept.Location = New System.Drawing.Point(582, 458)
        Me.btnAccept.Margin = New System.Windows.Forms.Padding(9, 4, 9, 12)
        Me.btnAccept.Name = "btnAccept"
        Me.btnAccept.Size = New System.Drawing.Size(138, 24)
        Me.btnAccept.TabIndex = 8
        Me.btnAccept.Text = "Accept Solution"
        Me.btnAccept.UseVisualStyleBackColor = True
        '
        'btnOptimize
        '
        Me.btnOptimize.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnOptimize.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.btnOptimize.Location = New System.Drawing.Point(582, 426)
        Me.btnOptimize.Margin = New System.Windows.Forms.Padding(9, 12, 9, 4)
        Me.btnOptimize.Name = "btnOptimize"
        Me.btnOptimize.Size = New System.Drawing.Size(138, 24)
        Me.btnOptimize.TabIndex = 9
        Me.btnOptimize.Text = "Optimize"
        Me.btnOptimize.UseVisualStyleBackColor = True
        '
        'lblBasis
        '
        Me.lblBasis.AutoSize = True
        Me.lblBasis.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblBasis.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.lblBasis.Location = New System.Drawing.Point(96, 418)
        Me.lblBasis.Margin = New System.Windows.Forms.Padding(9, 4, 9, 4)
        Me.lblBasis.Name = "lblBasis"
        Me.lblBasis.Size = New System.Drawing.Size(138, 32)
        Me.lblBasis.TabIndex = 10
        Me.lblBasis.Text = "Display Basis"
        Me.lblBasis.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'cboBasis
        '
        Me.cboBasis.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboBasis.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBasis.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.cboBasis.FormattingEnabled = True
        Me.cboBasis.Location = New System.Drawing.Point(96, 458)
        Me.cboBasis.Margin = New System.Windows.Forms.Padding(9, 4, 9, 12)
        Me.cboBasis.Name = "cboBasis"
        Me.cboBasis.Size = New System.Drawing.Size(138, 25)
        Me.cboBasis.TabIndex = 11
        '
        'lblDesignAFAmt
        '
        Me.lblDesignAFAmt.AutoSize = True
        Me.lblDesignAFAmt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDesignAFAmt.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.lblDesignAFAmt.Location = New System.Drawing.Point(334, 418)
        Me.lblDesignAFAmt.Margin = New System.Windows.Forms.Padding(4)
        Me.lblDesignAFAmt.Name = "lblDesignAFAmt"
        Me.lblDesignAFAmt.Size = New System.Drawing.Size(148, 32)
        Me.lblDesignAFAmt.TabIndex = 12
        Me.lblDesignAFAmt.Text = "Design AF Amount"
        Me.lblDesignAFAmt.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'nudDesignAFAmt
        '
        Me.nudDesignAFAmt.DecimalPlaces = 2
        Me.nudDesignAFAmt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudDesignAFAmt.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.nudDesignAFAmt.Location = New System.Drawing.Point(339, 458)
        Me.nudDesignAFAmt.Margin = New System.Windows.Forms.Padding(9, 4, 9, 12)
        Me.nudDesignAFAmt.Maximum = New Decimal(New Integer() {10000000, 0, 0, 0})
        Me.nudDesignAFAmt.Name = "nudDesignAFAmt"
        Me.nudDesignAFAmt.Size = New System.Drawing.Size(138, 25)
        Me.nudDesignAFAmt.TabIndex = 13
        Me.nudDesignAFAmt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudDesignAFAmt.Value = New Decimal(New Integer() {100000, 0, 0, 0})
        '
        'tbpMixAnalysisReport
        '
        Me.tbpMixAnalysisReport.Controls.Add(Me.tlpReport_MA)
        Me.tbpMixAnalysisReport.Location = New System.Drawing.Point(4, 32)
        Me.tbpMixAnalysisReport.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tbpMixAnalysisReport.Name = "tbpMixAnalysisReport"
        Me.tbpMixAnalysisReport.Size = New System.Drawing.Size(1401, 498)
        Me.tbpMixAnalysisReport.TabIndex = 4
        Me.tbpMixAnalysisReport.Tag = "Mix Analysis Report"
        Me.tbpMixAnalysisReport.Text = "Mix Analysis Report"
        Me.tbpMixAnalysisReport.UseVisualStyleBackColor = True
        '
        'tlpReport_MA
        '
        Me.tlpReport_MA.ColumnCount = 2
        Me.tlpReport_MA.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 400.0!))
        Me.tlpReport_MA.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpReport_MA.Controls.Add(Me.tlpCompositeAnalysisReport, 0, 0)
        Me.tlpReport_MA.Controls.Add(Me.panReport_MA, 1, 0)
        Me.tlpReport_MA.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpReport_MA.Location = New System.Drawing.Point(0, 0)
        Me.tlpReport_MA.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tlpReport_MA.Name = "tlpReport_MA"
        Me.tlpReport_MA.RowCount = 1
        Me.tlpReport_MA.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpReport_MA.Size = New System.Drawing.Size(1401, 498)
        Me.tlpReport_MA.TabIndex = 2
        '
        'tlpCompositeAnalysisReport
        '
        Me.tlpCompositeAnalysisReport.ColumnCount = 3
        Me.tlpCompositeAnalysisReport.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33332!))
        Me.tlpCompositeAnalysisReport.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.tlpCompositeAnalysisReport.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.tlpCompositeAnalysisReport.Controls.Add(Me.tlpOptions, 0, 0)
        Me.tlpCompositeAnalysisReport.Controls.Add(Me.tlpReportNotes_MA, 0, 2)
        Me.tlpCompositeAnalysisReport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpCompositeAnalysisReport.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.tlpCompositeAnalysisReport.Location = New System.Drawing.Point(0, 0)
        Me.tlpCompositeAnalysisReport.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpCompositeAnalysisReport.Name = "tlpCompositeAnalysisReport"
        Me.tlpCompositeAnalysisReport.RowCount = 3
        Me.tlpCompositeAnalysisReport.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 320.0!))
        Me.tlpCompositeAnalysisReport.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpCompositeAnalysisReport.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpCompositeAnalysisReport.Size = New System.Drawing.Size(400, 498)
        Me.tlpCompositeAnalysisReport.TabIndex = 2
        '
        'tlpOptions
        '
        Me.tlpOptions.ColumnCount = 10
        Me.tlpCompositeAnalysisReport.SetColumnSpan(Me.tlpOptions, 3)
        Me.tlpOptions.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.tlpOptions.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.tlpOptions.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.tlpOptions.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.tlpOptions.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.tlpOptions.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.tlpOptions.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.tlpOptions.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.tlpOptions.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.tlpOptions.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.tlpOptions.Controls.Add(Me.chkExclude_Zero_Inclusion_Feeds_MA, 1, 14)
        Me.tlpOptions.Controls.Add(Me.chkShowSourceIDs_MA, 5, 0)
        Me.tlpOptions.Controls.Add(Me.chkWA_MA, 1, 12)
        Me.tlpOptions.Controls.Add(Me.chkConstFeedCost_MA, 1, 10)
        Me.tlpOptions.Controls.Add(Me.nudNumDecPlaces_MA, 6, 8)
        Me.tlpOptions.Controls.Add(Me.lblNumDecPlaces_MA, 1, 8)
        Me.tlpOptions.Controls.Add(Me.nudAFAmt_MA, 5, 6)
        Me.tlpOptions.Controls.Add(Me.lblAFAmt_MA, 2, 6)
        Me.tlpOptions.Controls.Add(Me.cboOrder_MA, 4, 4)
        Me.tlpOptions.Controls.Add(Me.lblOrder_MA, 2, 4)
        Me.tlpOptions.Controls.Add(Me.cboSortBy_MA, 4, 2)
        Me.tlpOptions.Controls.Add(Me.lblSortBy_MA, 2, 2)
        Me.tlpOptions.Controls.Add(Me.chkCF_MA, 0, 0)
        Me.tlpOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpOptions.Location = New System.Drawing.Point(3, 3)
        Me.tlpOptions.Name = "tlpOptions"
        Me.tlpOptions.RowCount = 16
        Me.tlpOptions.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tlpOptions.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 8.0!))
        Me.tlpOptions.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tlpOptions.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 4.0!))
        Me.tlpOptions.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tlpOptions.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpOptions.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tlpOptions.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 4.0!))
        Me.tlpOptions.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tlpOptions.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 4.0!))
        Me.tlpOptions.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tlpOptions.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 4.0!))
        Me.tlpOptions.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tlpOptions.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 4.0!))
    End Sub

End Class

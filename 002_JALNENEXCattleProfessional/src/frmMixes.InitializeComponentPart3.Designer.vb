Partial Class frmMixes
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMixes))
        Me.tlpOptions.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tlpOptions.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpOptions.Size = New System.Drawing.Size(394, 314)
        Me.tlpOptions.TabIndex = 27
        '
        'chkExclude_Zero_Inclusion_Feeds_MA
        '
        Me.chkExclude_Zero_Inclusion_Feeds_MA.AutoSize = True
        Me.chkExclude_Zero_Inclusion_Feeds_MA.BackColor = System.Drawing.Color.Transparent
        Me.chkExclude_Zero_Inclusion_Feeds_MA.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkExclude_Zero_Inclusion_Feeds_MA.Checked = True
        Me.chkExclude_Zero_Inclusion_Feeds_MA.CheckState = System.Windows.Forms.CheckState.Checked
        Me.tlpOptions.SetColumnSpan(Me.chkExclude_Zero_Inclusion_Feeds_MA, 8)
        Me.chkExclude_Zero_Inclusion_Feeds_MA.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkExclude_Zero_Inclusion_Feeds_MA.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkExclude_Zero_Inclusion_Feeds_MA.Location = New System.Drawing.Point(61, 271)
        Me.chkExclude_Zero_Inclusion_Feeds_MA.Margin = New System.Windows.Forms.Padding(22, 4, 22, 4)
        Me.chkExclude_Zero_Inclusion_Feeds_MA.Name = "chkExclude_Zero_Inclusion_Feeds_MA"
        Me.chkExclude_Zero_Inclusion_Feeds_MA.Size = New System.Drawing.Size(268, 24)
        Me.chkExclude_Zero_Inclusion_Feeds_MA.TabIndex = 24
        Me.chkExclude_Zero_Inclusion_Feeds_MA.Text = "Exclude Feeds with Zero Inclusion"
        Me.chkExclude_Zero_Inclusion_Feeds_MA.UseVisualStyleBackColor = False
        '
        'chkShowSourceIDs_MA
        '
        Me.chkShowSourceIDs_MA.AutoSize = True
        Me.chkShowSourceIDs_MA.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tlpOptions.SetColumnSpan(Me.chkShowSourceIDs_MA, 5)
        Me.chkShowSourceIDs_MA.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkShowSourceIDs_MA.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowSourceIDs_MA.Location = New System.Drawing.Point(217, 4)
        Me.chkShowSourceIDs_MA.Margin = New System.Windows.Forms.Padding(22, 4, 18, 4)
        Me.chkShowSourceIDs_MA.Name = "chkShowSourceIDs_MA"
        Me.chkShowSourceIDs_MA.Size = New System.Drawing.Size(159, 24)
        Me.chkShowSourceIDs_MA.TabIndex = 23
        Me.chkShowSourceIDs_MA.Text = "Show Source-IDs"
        Me.chkShowSourceIDs_MA.UseVisualStyleBackColor = True
        '
        'chkWA_MA
        '
        Me.chkWA_MA.AutoSize = True
        Me.chkWA_MA.BackColor = System.Drawing.Color.Transparent
        Me.chkWA_MA.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkWA_MA.Checked = True
        Me.chkWA_MA.CheckState = System.Windows.Forms.CheckState.Checked
        Me.tlpOptions.SetColumnSpan(Me.chkWA_MA, 8)
        Me.chkWA_MA.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkWA_MA.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkWA_MA.Location = New System.Drawing.Point(61, 235)
        Me.chkWA_MA.Margin = New System.Windows.Forms.Padding(22, 4, 22, 4)
        Me.chkWA_MA.Name = "chkWA_MA"
        Me.chkWA_MA.Size = New System.Drawing.Size(268, 24)
        Me.chkWA_MA.TabIndex = 21
        Me.chkWA_MA.Text = "Nutrient Weighted Averages"
        Me.chkWA_MA.UseVisualStyleBackColor = False
        '
        'chkConstFeedCost_MA
        '
        Me.chkConstFeedCost_MA.AutoSize = True
        Me.chkConstFeedCost_MA.BackColor = System.Drawing.Color.Transparent
        Me.chkConstFeedCost_MA.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkConstFeedCost_MA.Checked = True
        Me.chkConstFeedCost_MA.CheckState = System.Windows.Forms.CheckState.Checked
        Me.tlpOptions.SetColumnSpan(Me.chkConstFeedCost_MA, 8)
        Me.chkConstFeedCost_MA.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkConstFeedCost_MA.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkConstFeedCost_MA.Location = New System.Drawing.Point(61, 199)
        Me.chkConstFeedCost_MA.Margin = New System.Windows.Forms.Padding(22, 4, 22, 4)
        Me.chkConstFeedCost_MA.Name = "chkConstFeedCost_MA"
        Me.chkConstFeedCost_MA.Size = New System.Drawing.Size(268, 24)
        Me.chkConstFeedCost_MA.TabIndex = 20
        Me.chkConstFeedCost_MA.Text = "Constituent Feed Costs"
        Me.chkConstFeedCost_MA.UseVisualStyleBackColor = False
        '
        'nudNumDecPlaces_MA
        '
        Me.tlpOptions.SetColumnSpan(Me.nudNumDecPlaces_MA, 2)
        Me.nudNumDecPlaces_MA.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudNumDecPlaces_MA.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudNumDecPlaces_MA.Location = New System.Drawing.Point(238, 165)
        Me.nudNumDecPlaces_MA.Margin = New System.Windows.Forms.Padding(4, 6, 13, 4)
        Me.nudNumDecPlaces_MA.Maximum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.nudNumDecPlaces_MA.Name = "nudNumDecPlaces_MA"
        Me.nudNumDecPlaces_MA.Size = New System.Drawing.Size(61, 23)
        Me.nudNumDecPlaces_MA.TabIndex = 19
        Me.nudNumDecPlaces_MA.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudNumDecPlaces_MA.Value = New Decimal(New Integer() {4, 0, 0, 0})
        '
        'lblNumDecPlaces_MA
        '
        Me.lblNumDecPlaces_MA.AutoSize = True
        Me.tlpOptions.SetColumnSpan(Me.lblNumDecPlaces_MA, 5)
        Me.lblNumDecPlaces_MA.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblNumDecPlaces_MA.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumDecPlaces_MA.Location = New System.Drawing.Point(43, 163)
        Me.lblNumDecPlaces_MA.Margin = New System.Windows.Forms.Padding(4)
        Me.lblNumDecPlaces_MA.Name = "lblNumDecPlaces_MA"
        Me.lblNumDecPlaces_MA.Size = New System.Drawing.Size(187, 24)
        Me.lblNumDecPlaces_MA.TabIndex = 18
        Me.lblNumDecPlaces_MA.Text = "Number of Decimal Places"
        Me.lblNumDecPlaces_MA.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'nudAFAmt_MA
        '
        Me.tlpOptions.SetColumnSpan(Me.nudAFAmt_MA, 3)
        Me.nudAFAmt_MA.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudAFAmt_MA.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudAFAmt_MA.Increment = New Decimal(New Integer() {100, 0, 0, 0})
        Me.nudAFAmt_MA.Location = New System.Drawing.Point(199, 129)
        Me.nudAFAmt_MA.Margin = New System.Windows.Forms.Padding(4, 6, 13, 4)
        Me.nudAFAmt_MA.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.nudAFAmt_MA.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudAFAmt_MA.Name = "nudAFAmt_MA"
        Me.nudAFAmt_MA.Size = New System.Drawing.Size(100, 23)
        Me.nudAFAmt_MA.TabIndex = 14
        Me.nudAFAmt_MA.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudAFAmt_MA.Value = New Decimal(New Integer() {1000, 0, 0, 0})
        '
        'lblAFAmt_MA
        '
        Me.lblAFAmt_MA.AutoSize = True
        Me.tlpOptions.SetColumnSpan(Me.lblAFAmt_MA, 3)
        Me.lblAFAmt_MA.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblAFAmt_MA.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAFAmt_MA.Location = New System.Drawing.Point(82, 127)
        Me.lblAFAmt_MA.Margin = New System.Windows.Forms.Padding(4)
        Me.lblAFAmt_MA.Name = "lblAFAmt_MA"
        Me.lblAFAmt_MA.Size = New System.Drawing.Size(109, 24)
        Me.lblAFAmt_MA.TabIndex = 13
        Me.lblAFAmt_MA.Text = "kg As-Fed"
        Me.lblAFAmt_MA.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboOrder_MA
        '
        Me.tlpOptions.SetColumnSpan(Me.cboOrder_MA, 4)
        Me.cboOrder_MA.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboOrder_MA.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOrder_MA.Enabled = False
        Me.cboOrder_MA.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboOrder_MA.FormattingEnabled = True
        Me.cboOrder_MA.Items.AddRange(New Object() {"Ascending", "Descending"})
        Me.cboOrder_MA.Location = New System.Drawing.Point(161, 82)
        Me.cboOrder_MA.Margin = New System.Windows.Forms.Padding(5, 6, 5, 5)
        Me.cboOrder_MA.Name = "cboOrder_MA"
        Me.cboOrder_MA.Size = New System.Drawing.Size(146, 24)
        Me.cboOrder_MA.TabIndex = 6
        '
        'lblOrder_MA
        '
        Me.lblOrder_MA.AutoSize = True
        Me.tlpOptions.SetColumnSpan(Me.lblOrder_MA, 2)
        Me.lblOrder_MA.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblOrder_MA.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOrder_MA.Location = New System.Drawing.Point(82, 80)
        Me.lblOrder_MA.Margin = New System.Windows.Forms.Padding(4)
        Me.lblOrder_MA.Name = "lblOrder_MA"
        Me.lblOrder_MA.Size = New System.Drawing.Size(70, 24)
        Me.lblOrder_MA.TabIndex = 5
        Me.lblOrder_MA.Text = "Order"
        Me.lblOrder_MA.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboSortBy_MA
        '
        Me.tlpOptions.SetColumnSpan(Me.cboSortBy_MA, 4)
        Me.cboSortBy_MA.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboSortBy_MA.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSortBy_MA.Enabled = False
        Me.cboSortBy_MA.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSortBy_MA.FormattingEnabled = True
        Me.cboSortBy_MA.Items.AddRange(New Object() {"Feed Name", "Dry Matter Amount", "As-Fed Amount"})
        Me.cboSortBy_MA.Location = New System.Drawing.Point(161, 46)
        Me.cboSortBy_MA.Margin = New System.Windows.Forms.Padding(5, 6, 5, 5)
        Me.cboSortBy_MA.Name = "cboSortBy_MA"
        Me.cboSortBy_MA.Size = New System.Drawing.Size(146, 24)
        Me.cboSortBy_MA.TabIndex = 4
        '
        'lblSortBy_MA
        '
        Me.lblSortBy_MA.AutoSize = True
        Me.tlpOptions.SetColumnSpan(Me.lblSortBy_MA, 2)
        Me.lblSortBy_MA.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSortBy_MA.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSortBy_MA.Location = New System.Drawing.Point(82, 44)
        Me.lblSortBy_MA.Margin = New System.Windows.Forms.Padding(4)
        Me.lblSortBy_MA.Name = "lblSortBy_MA"
        Me.lblSortBy_MA.Size = New System.Drawing.Size(70, 24)
        Me.lblSortBy_MA.TabIndex = 3
        Me.lblSortBy_MA.Text = "Sort By"
        Me.lblSortBy_MA.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkCF_MA
        '
        Me.chkCF_MA.AutoSize = True
        Me.chkCF_MA.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tlpOptions.SetColumnSpan(Me.chkCF_MA, 4)
        Me.chkCF_MA.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkCF_MA.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCF_MA.Location = New System.Drawing.Point(18, 4)
        Me.chkCF_MA.Margin = New System.Windows.Forms.Padding(18, 4, 4, 4)
        Me.chkCF_MA.Name = "chkCF_MA"
        Me.chkCF_MA.Size = New System.Drawing.Size(134, 24)
        Me.chkCF_MA.TabIndex = 2
        Me.chkCF_MA.Text = "Ingredients"
        Me.chkCF_MA.UseVisualStyleBackColor = True
        '
        'tlpReportNotes_MA
        '
        Me.tlpReportNotes_MA.ColumnCount = 2
        Me.tlpCompositeAnalysisReport.SetColumnSpan(Me.tlpReportNotes_MA, 3)
        Me.tlpReportNotes_MA.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 49.99998!))
        Me.tlpReportNotes_MA.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.00002!))
        Me.tlpReportNotes_MA.Controls.Add(Me.chkMixNotes_MA, 0, 4)
        Me.tlpReportNotes_MA.Controls.Add(Me.txtNotes_MA, 0, 1)
        Me.tlpReportNotes_MA.Controls.Add(Me.btnCancelNote_MA, 1, 2)
        Me.tlpReportNotes_MA.Controls.Add(Me.btnSaveNote_MA, 0, 2)
        Me.tlpReportNotes_MA.Controls.Add(Me.lblNotes_MA, 0, 0)
        Me.tlpReportNotes_MA.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpReportNotes_MA.Location = New System.Drawing.Point(0, 340)
        Me.tlpReportNotes_MA.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpReportNotes_MA.Name = "tlpReportNotes_MA"
        Me.tlpReportNotes_MA.RowCount = 6
        Me.tlpReportNotes_MA.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.tlpReportNotes_MA.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpReportNotes_MA.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tlpReportNotes_MA.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 8.0!))
        Me.tlpReportNotes_MA.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tlpReportNotes_MA.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 8.0!))
        Me.tlpReportNotes_MA.Size = New System.Drawing.Size(400, 158)
        Me.tlpReportNotes_MA.TabIndex = 29
        '
        'chkMixNotes_MA
        '
        Me.chkMixNotes_MA.AutoSize = True
        Me.chkMixNotes_MA.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tlpReportNotes_MA.SetColumnSpan(Me.chkMixNotes_MA, 2)
        Me.chkMixNotes_MA.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkMixNotes_MA.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkMixNotes_MA.Location = New System.Drawing.Point(111, 120)
        Me.chkMixNotes_MA.Margin = New System.Windows.Forms.Padding(111, 2, 111, 2)
        Me.chkMixNotes_MA.Name = "chkMixNotes_MA"
        Me.chkMixNotes_MA.Size = New System.Drawing.Size(178, 28)
        Me.chkMixNotes_MA.TabIndex = 29
        Me.chkMixNotes_MA.Text = "Include Mix Notes"
        Me.chkMixNotes_MA.UseVisualStyleBackColor = True
        '
        'txtNotes_MA
        '
        Me.tlpReportNotes_MA.SetColumnSpan(Me.txtNotes_MA, 2)
        Me.txtNotes_MA.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtNotes_MA.Location = New System.Drawing.Point(4, 32)
        Me.txtNotes_MA.Margin = New System.Windows.Forms.Padding(4)
        Me.txtNotes_MA.Multiline = True
        Me.txtNotes_MA.Name = "txtNotes_MA"
        Me.txtNotes_MA.Size = New System.Drawing.Size(392, 42)
        Me.txtNotes_MA.TabIndex = 28
        '
        'btnCancelNote_MA
        '
        Me.btnCancelNote_MA.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnCancelNote_MA.Location = New System.Drawing.Point(235, 82)
        Me.btnCancelNote_MA.Margin = New System.Windows.Forms.Padding(36, 4, 36, 4)
        Me.btnCancelNote_MA.Name = "btnCancelNote_MA"
        Me.btnCancelNote_MA.Size = New System.Drawing.Size(129, 24)
        Me.btnCancelNote_MA.TabIndex = 27
        Me.btnCancelNote_MA.Text = "Cancel"
        Me.btnCancelNote_MA.UseVisualStyleBackColor = True
        '
        'btnSaveNote_MA
        '
        Me.btnSaveNote_MA.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnSaveNote_MA.Location = New System.Drawing.Point(36, 82)
        Me.btnSaveNote_MA.Margin = New System.Windows.Forms.Padding(36, 4, 36, 4)
        Me.btnSaveNote_MA.Name = "btnSaveNote_MA"
        Me.btnSaveNote_MA.Size = New System.Drawing.Size(127, 24)
        Me.btnSaveNote_MA.TabIndex = 26
        Me.btnSaveNote_MA.Text = "Save"
        Me.btnSaveNote_MA.UseVisualStyleBackColor = True
        '
        'lblNotes_MA
        '
        Me.lblNotes_MA.AutoSize = True
        Me.tlpReportNotes_MA.SetColumnSpan(Me.lblNotes_MA, 2)
        Me.lblNotes_MA.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblNotes_MA.Location = New System.Drawing.Point(4, 4)
        Me.lblNotes_MA.Margin = New System.Windows.Forms.Padding(4)
        Me.lblNotes_MA.Name = "lblNotes_MA"
        Me.lblNotes_MA.Size = New System.Drawing.Size(392, 20)
        Me.lblNotes_MA.TabIndex = 30
        Me.lblNotes_MA.Text = "Notes"
        Me.lblNotes_MA.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'panReport_MA
        '
        Me.panReport_MA.Controls.Add(Me.picSecondaryLogo_MA)
        Me.panReport_MA.Controls.Add(Me.picLogo_MA)
        Me.panReport_MA.Controls.Add(Me.PrintPreview_MA)
        Me.panReport_MA.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panReport_MA.Location = New System.Drawing.Point(400, 0)
        Me.panReport_MA.Margin = New System.Windows.Forms.Padding(0)
        Me.panReport_MA.Name = "panReport_MA"
        Me.panReport_MA.Size = New System.Drawing.Size(1001, 498)
        Me.panReport_MA.TabIndex = 3
        '
        'picSecondaryLogo_MA
        '
        Me.picSecondaryLogo_MA.Location = New System.Drawing.Point(354, 206)
        Me.picSecondaryLogo_MA.Margin = New System.Windows.Forms.Padding(4)
        Me.picSecondaryLogo_MA.Name = "picSecondaryLogo_MA"
        Me.picSecondaryLogo_MA.Size = New System.Drawing.Size(111, 98)
        Me.picSecondaryLogo_MA.TabIndex = 24
        Me.picSecondaryLogo_MA.TabStop = False
        Me.picSecondaryLogo_MA.Visible = False
        '
        'picLogo_MA
        '
        Me.picLogo_MA.Location = New System.Drawing.Point(124, 106)
        Me.picLogo_MA.Margin = New System.Windows.Forms.Padding(4)
        Me.picLogo_MA.Name = "picLogo_MA"
        Me.picLogo_MA.Size = New System.Drawing.Size(113, 87)
        Me.picLogo_MA.TabIndex = 23
        Me.picLogo_MA.TabStop = False
        Me.picLogo_MA.Visible = False
        '
        'PrintPreview_MA
        '
        Me.PrintPreview_MA.AvailablePreviewActions = CType(1937243954L, C1.Win.C1Preview.C1PreviewActionFlags)
        Me.PrintPreview_MA.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrintPreview_MA.Location = New System.Drawing.Point(0, 0)
        Me.PrintPreview_MA.Margin = New System.Windows.Forms.Padding(4)
        Me.PrintPreview_MA.Name = "PrintPreview_MA"
        Me.PrintPreview_MA.NavigationPanelVisible = False
        '
        'PrintPreview_MA.PreviewPane
        '
        Me.PrintPreview_MA.PreviewPane.Document = Doc
        Me.PrintPreview_MA.PreviewPane.ExportOptions.Content = New C1.Win.C1Preview.ExporterOptions() {New C1.Win.C1Preview.ExporterOptions("PdfExportProvider", "C1.C1Preview.Export.PdfOptionsForm", True, True, False)}
        Me.PrintPreview_MA.PreviewPane.ExportOptions.DefaultFormatKey = "PdfExportProvider"
        Me.PrintPreview_MA.PreviewPane.IntegrateExternalTools = True
        Me.PrintPreview_MA.PreviewPane.ShowPageOutline = False
        Me.PrintPreview_MA.PreviewPane.ShowRulers = CType(0, C1.Win.C1Preview.ShowRulersFlags)
        Me.PrintPreview_MA.PreviewPane.TabIndex = 0
        Me.PrintPreview_MA.Size = New System.Drawing.Size(1001, 498)
        Me.PrintPreview_MA.TabIndex = 25
        Me.PrintPreview_MA.Text = "C1PrintPreviewControl1"
        Me.PrintPreview_MA.ToolBars.File.Open.Image = CType(resources.GetObject("PrintPreview_MA.ToolBars.File.Open.Image"), System.Drawing.Image)
        Me.PrintPreview_MA.ToolBars.File.Open.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintPreview_MA.ToolBars.File.Open.Name = "btnFileOpen"
        Me.PrintPreview_MA.ToolBars.File.Open.Size = New System.Drawing.Size(32, 22)
        Me.PrintPreview_MA.ToolBars.File.Open.Tag = "C1PreviewActionEnum.FileOpen"
        Me.PrintPreview_MA.ToolBars.File.Open.ToolTipText = "Open File"
        Me.PrintPreview_MA.ToolBars.File.Open.Visible = False
        Me.PrintPreview_MA.ToolBars.File.Parameters.Image = CType(resources.GetObject("PrintPreview_MA.ToolBars.File.Parameters.Image"), System.Drawing.Image)
        Me.PrintPreview_MA.ToolBars.File.Parameters.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintPreview_MA.ToolBars.File.Parameters.Name = "btnParameters"
        Me.PrintPreview_MA.ToolBars.File.Parameters.Size = New System.Drawing.Size(29, 24)
        Me.PrintPreview_MA.ToolBars.File.Parameters.Tag = "C1PreviewActionEnum.Parameters"
        Me.PrintPreview_MA.ToolBars.File.Parameters.ToolTipText = "Report Parameters"
        Me.PrintPreview_MA.ToolBars.File.Parameters.Visible = False
        Me.PrintPreview_MA.ToolBars.File.Print.Image = CType(resources.GetObject("PrintPreview_MA.ToolBars.File.Print.Image"), System.Drawing.Image)
        Me.PrintPreview_MA.ToolBars.File.Print.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintPreview_MA.ToolBars.File.Print.Name = "btnPrint"
        Me.PrintPreview_MA.ToolBars.File.Print.Size = New System.Drawing.Size(29, 24)
        Me.PrintPreview_MA.ToolBars.File.Print.Tag = "C1PreviewActionEnum.Print"
        Me.PrintPreview_MA.ToolBars.File.Print.ToolTipText = "Print"
        Me.PrintPreview_MA.ToolBars.File.PrintLayout.Image = CType(resources.GetObject("PrintPreview_MA.ToolBars.File.PrintLayout.Image"), System.Drawing.Image)
        Me.PrintPreview_MA.ToolBars.File.PrintLayout.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintPreview_MA.ToolBars.File.PrintLayout.Name = "btnPrintLayout"
        Me.PrintPreview_MA.ToolBars.File.PrintLayout.Size = New System.Drawing.Size(29, 24)
        Me.PrintPreview_MA.ToolBars.File.PrintLayout.Tag = "C1PreviewActionEnum.PrintLayout"
        Me.PrintPreview_MA.ToolBars.File.PrintLayout.ToolTipText = "Print Layout"
        Me.PrintPreview_MA.ToolBars.File.PrintLayout.Visible = False
        Me.PrintPreview_MA.ToolBars.File.Reflow.Image = CType(resources.GetObject("PrintPreview_MA.ToolBars.File.Reflow.Image"), System.Drawing.Image)
        Me.PrintPreview_MA.ToolBars.File.Reflow.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintPreview_MA.ToolBars.File.Reflow.Name = "btnReflow"
        Me.PrintPreview_MA.ToolBars.File.Reflow.Size = New System.Drawing.Size(23, 22)
        Me.PrintPreview_MA.ToolBars.File.Reflow.Tag = "C1PreviewActionEnum.Reflow"
        Me.PrintPreview_MA.ToolBars.File.Reflow.ToolTipText = "Reflow"
        Me.PrintPreview_MA.ToolBars.File.Reflow.Visible = False
        Me.PrintPreview_MA.ToolBars.File.Stop.Image = CType(resources.GetObject("PrintPreview_MA.ToolBars.File.Stop.Image"), System.Drawing.Image)
        Me.PrintPreview_MA.ToolBars.File.Stop.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintPreview_MA.ToolBars.File.Stop.Name = "btnStop"
        Me.PrintPreview_MA.ToolBars.File.Stop.Size = New System.Drawing.Size(29, 24)
        Me.PrintPreview_MA.ToolBars.File.Stop.Tag = "C1PreviewActionEnum.Stop"
        Me.PrintPreview_MA.ToolBars.File.Stop.ToolTipText = "Stop"
        Me.PrintPreview_MA.ToolBars.File.Stop.Visible = False
        Me.PrintPreview_MA.ToolBars.Navigation.GoFirst.Image = CType(resources.GetObject("PrintPreview_MA.ToolBars.Navigation.GoFirst.Image"), System.Drawing.Image)
        Me.PrintPreview_MA.ToolBars.Navigation.GoFirst.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintPreview_MA.ToolBars.Navigation.GoFirst.Name = "btnGoFirst"
        Me.PrintPreview_MA.ToolBars.Navigation.GoFirst.Size = New System.Drawing.Size(29, 24)
        Me.PrintPreview_MA.ToolBars.Navigation.GoFirst.Tag = "C1PreviewActionEnum.GoFirst"
        Me.PrintPreview_MA.ToolBars.Navigation.GoFirst.ToolTipText = "Go To First Page"
        Me.PrintPreview_MA.ToolBars.Navigation.GoLast.Image = CType(resources.GetObject("PrintPreview_MA.ToolBars.Navigation.GoLast.Image"), System.Drawing.Image)
        Me.PrintPreview_MA.ToolBars.Navigation.GoLast.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintPreview_MA.ToolBars.Navigation.GoLast.Name = "btnGoLast"
        Me.PrintPreview_MA.ToolBars.Navigation.GoLast.Size = New System.Drawing.Size(29, 24)
        Me.PrintPreview_MA.ToolBars.Navigation.GoLast.Tag = "C1PreviewActionEnum.GoLast"
        Me.PrintPreview_MA.ToolBars.Navigation.GoLast.ToolTipText = "Go To Last Page"
        Me.PrintPreview_MA.ToolBars.Navigation.GoNext.Image = CType(resources.GetObject("PrintPreview_MA.ToolBars.Navigation.GoNext.Image"), System.Drawing.Image)
        Me.PrintPreview_MA.ToolBars.Navigation.GoNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintPreview_MA.ToolBars.Navigation.GoNext.Name = "btnGoNext"
        Me.PrintPreview_MA.ToolBars.Navigation.GoNext.Size = New System.Drawing.Size(29, 24)
        Me.PrintPreview_MA.ToolBars.Navigation.GoNext.Tag = "C1PreviewActionEnum.GoNext"
        Me.PrintPreview_MA.ToolBars.Navigation.GoNext.ToolTipText = "Go To Next Page"
        Me.PrintPreview_MA.ToolBars.Navigation.GoPrev.Image = CType(resources.GetObject("PrintPreview_MA.ToolBars.Navigation.GoPrev.Image"), System.Drawing.Image)
        Me.PrintPreview_MA.ToolBars.Navigation.GoPrev.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintPreview_MA.ToolBars.Navigation.GoPrev.Name = "btnGoPrev"
        Me.PrintPreview_MA.ToolBars.Navigation.GoPrev.Size = New System.Drawing.Size(29, 24)
        Me.PrintPreview_MA.ToolBars.Navigation.GoPrev.Tag = "C1PreviewActionEnum.GoPrev"
        Me.PrintPreview_MA.ToolBars.Navigation.GoPrev.ToolTipText = "Go To Previous Page"
        Me.PrintPreview_MA.ToolBars.Navigation.HistoryNext.Image = CType(resources.GetObject("PrintPreview_MA.ToolBars.Navigation.HistoryNext.Image"), System.Drawing.Image)
        Me.PrintPreview_MA.ToolBars.Navigation.HistoryNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintPreview_MA.ToolBars.Navigation.HistoryNext.Name = "btnHistoryNext"
        Me.PrintPreview_MA.ToolBars.Navigation.HistoryNext.Size = New System.Drawing.Size(39, 24)
        Me.PrintPreview_MA.ToolBars.Navigation.HistoryNext.Tag = "C1PreviewActionEnum.HistoryNext"
        Me.PrintPreview_MA.ToolBars.Navigation.HistoryNext.ToolTipText = "Next View"
        Me.PrintPreview_MA.ToolBars.Navigation.HistoryPrev.Image = CType(resources.GetObject("PrintPreview_MA.ToolBars.Navigation.HistoryPrev.Image"), System.Drawing.Image)
        Me.PrintPreview_MA.ToolBars.Navigation.HistoryPrev.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintPreview_MA.ToolBars.Navigation.HistoryPrev.Name = "btnHistoryPrev"
        Me.PrintPreview_MA.ToolBars.Navigation.HistoryPrev.Size = New System.Drawing.Size(39, 24)
        Me.PrintPreview_MA.ToolBars.Navigation.HistoryPrev.Tag = "C1PreviewActionEnum.HistoryPrev"
        Me.PrintPreview_MA.ToolBars.Navigation.HistoryPrev.ToolTipText = "Previous View"
        Me.PrintPreview_MA.ToolBars.Navigation.NavigationPane.Image = CType(resources.GetObject("PrintPreview_MA.ToolBars.Navigation.NavigationPane.Image"), System.Drawing.Image)
        Me.PrintPreview_MA.ToolBars.Navigation.NavigationPane.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintPreview_MA.ToolBars.Navigation.NavigationPane.Name = "btnNavigationPane"
        Me.PrintPreview_MA.ToolBars.Navigation.NavigationPane.Size = New System.Drawing.Size(29, 26)
        Me.PrintPreview_MA.ToolBars.Navigation.NavigationPane.Tag = "C1PreviewActionEnum.NavigationPane"
        Me.PrintPreview_MA.ToolBars.Navigation.NavigationPane.ToolTipText = "Navigation Pane"
        Me.PrintPreview_MA.ToolBars.Navigation.NavigationPane.Visible = False
        Me.PrintPreview_MA.ToolBars.Navigation.ToolStrip.Dock = System.Windows.Forms.DockStyle.None
        Me.PrintPreview_MA.ToolBars.Navigation.ToolStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.PrintPreview_MA.ToolBars.Navigation.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PrintPreview_MA.ToolBars.Navigation.NavigationPane, Me.PrintPreview_MA.ToolBars.Navigation.PageNo, Me.PrintPreview_MA.ToolBars.Navigation.GoFirst, Me.PrintPreview_MA.ToolBars.Navigation.GoPrev, Me.PrintPreview_MA.ToolBars.Navigation.LblPage, Me.PrintPreview_MA.ToolBars.Navigation.LblOfPages, Me.PrintPreview_MA.ToolBars.Navigation.GoNext, Me.PrintPreview_MA.ToolBars.Navigation.GoLast, Me.PrintPreview_MA.ToolBars.Navigation.HistoryPrev, Me.PrintPreview_MA.ToolBars.Navigation.HistoryNext})
        Me.PrintPreview_MA.ToolBars.Navigation.ToolStrip.Location = New System.Drawing.Point(278, 0)
        Me.PrintPreview_MA.ToolBars.Navigation.ToolStrip.Name = "navigationStrip"
        Me.PrintPreview_MA.ToolBars.Navigation.ToolStrip.Size = New System.Drawing.Size(331, 27)
        Me.PrintPreview_MA.ToolBars.Navigation.ToolStrip.TabIndex = 2
        Me.PrintPreview_MA.ToolBars.Navigation.ToolTipPageNo = Nothing
        Me.PrintPreview_MA.ToolBars.Search.CloseSearch.Image = CType(resources.GetObject("PrintPreview_MA.ToolBars.Search.CloseSearch.Image"), System.Drawing.Image)
        Me.PrintPreview_MA.ToolBars.Search.CloseSearch.Name = "btnCloseSearch"
        Me.PrintPreview_MA.ToolBars.Search.CloseSearch.Size = New System.Drawing.Size(23, 22)
        Me.PrintPreview_MA.ToolBars.Search.CloseSearch.Tag = "C1PreviewActionEnum.CloseSearch"
        Me.PrintPreview_MA.ToolBars.Search.CloseSearch.ToolTipText = "Close"
        Me.PrintPreview_MA.ToolBars.Search.CloseSearch.Visible = False
        Me.PrintPreview_MA.ToolBars.Search.MatchCase.Name = "btnMatchCase"
        Me.PrintPreview_MA.ToolBars.Search.MatchCase.Size = New System.Drawing.Size(107, 22)
        Me.PrintPreview_MA.ToolBars.Search.MatchCase.Tag = "C1PreviewActionEnum.MatchCase"
        Me.PrintPreview_MA.ToolBars.Search.MatchCase.Text = "Match Case"
        Me.PrintPreview_MA.ToolBars.Search.MatchCase.ToolTipText = "Search with case sensitivity"
        Me.PrintPreview_MA.ToolBars.Search.MatchCase.Visible = False
        Me.PrintPreview_MA.ToolBars.Search.MatchWholeWord.Name = "btnMatchWholeWord"
        Me.PrintPreview_MA.ToolBars.Search.MatchWholeWord.Size = New System.Drawing.Size(77, 22)
        Me.PrintPreview_MA.ToolBars.Search.MatchWholeWord.Tag = "C1PreviewActionEnum.MatchWholeWord"
        Me.PrintPreview_MA.ToolBars.Search.MatchWholeWord.Text = "Whole Word"
        Me.PrintPreview_MA.ToolBars.Search.MatchWholeWord.ToolTipText = "Match whole word only"
        Me.PrintPreview_MA.ToolBars.Search.MatchWholeWord.Visible = False
        Me.PrintPreview_MA.ToolBars.Search.SearchLabel.Name = "lblSearch"
        Me.PrintPreview_MA.ToolBars.Search.SearchLabel.Size = New System.Drawing.Size(50, 22)
        Me.PrintPreview_MA.ToolBars.Search.SearchLabel.Tag = "C1PreviewActionEnum.SearchLabel"
        Me.PrintPreview_MA.ToolBars.Search.SearchLabel.Text = "Find:"
        Me.PrintPreview_MA.ToolBars.Search.SearchLabel.Visible = False
        Me.PrintPreview_MA.ToolBars.Search.SearchNext.Image = CType(resources.GetObject("PrintPreview_MA.ToolBars.Search.SearchNext.Image"), System.Drawing.Image)
        Me.PrintPreview_MA.ToolBars.Search.SearchNext.Name = "btnSearchNext"
        Me.PrintPreview_MA.ToolBars.Search.SearchNext.Size = New System.Drawing.Size(23, 22)
        Me.PrintPreview_MA.ToolBars.Search.SearchNext.Tag = "C1PreviewActionEnum.SearchNext"
        Me.PrintPreview_MA.ToolBars.Search.SearchNext.ToolTipText = "Search Next"
        Me.PrintPreview_MA.ToolBars.Search.SearchNext.Visible = False
        Me.PrintPreview_MA.ToolBars.Search.SearchPrevious.Image = CType(resources.GetObject("PrintPreview_MA.ToolBars.Search.SearchPrevious.Image"), System.Drawing.Image)
        Me.PrintPreview_MA.ToolBars.Search.SearchPrevious.Name = "btnSearchPrevious"
        Me.PrintPreview_MA.ToolBars.Search.SearchPrevious.Size = New System.Drawing.Size(23, 22)
        Me.PrintPreview_MA.ToolBars.Search.SearchPrevious.Tag = "C1PreviewActionEnum.SearchPrevious"
        Me.PrintPreview_MA.ToolBars.Search.SearchPrevious.ToolTipText = "Search Previous"
        Me.PrintPreview_MA.ToolBars.Search.SearchPrevious.Visible = False
        Me.PrintPreview_MA.ToolBars.Search.SearchText.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.PrintPreview_MA.ToolBars.Search.SearchText.Name = "txtSearchText"
        Me.PrintPreview_MA.ToolBars.Search.SearchText.Size = New System.Drawing.Size(200, 25)
        Me.PrintPreview_MA.ToolBars.Search.SearchText.Tag = "C1PreviewActionEnum.SearchText"
        Me.PrintPreview_MA.ToolBars.Search.SearchText.Visible = False
        Me.PrintPreview_MA.ToolBars.Search.ToolStrip.Dock = System.Windows.Forms.DockStyle.None
        Me.PrintPreview_MA.ToolBars.Search.ToolStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.PrintPreview_MA.ToolBars.Search.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PrintPreview_MA.ToolBars.Search.SearchLabel, Me.PrintPreview_MA.ToolBars.Search.SearchText, Me.PrintPreview_MA.ToolBars.Search.SearchNext, Me.PrintPreview_MA.ToolBars.Search.SearchPrevious, Me.PrintPreview_MA.ToolBars.Search.MatchCase, Me.PrintPreview_MA.ToolBars.Search.MatchWholeWord, Me.PrintPreview_MA.ToolBars.Search.CloseSearch})
        Me.PrintPreview_MA.ToolBars.Search.ToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.PrintPreview_MA.ToolBars.Search.ToolStrip.Name = "searchStrip"
        Me.PrintPreview_MA.ToolBars.Search.ToolStrip.Size = New System.Drawing.Size(444, 25)
        Me.PrintPreview_MA.ToolBars.Search.ToolStrip.TabIndex = 6
        Me.PrintPreview_MA.ToolBars.Search.ToolStrip.Tag = "C1PreviewSearchToolStrip"
        Me.PrintPreview_MA.ToolBars.Search.ToolStrip.Visible = False
        Me.PrintPreview_MA.ToolBars.Text.Find.Image = CType(resources.GetObject("PrintPreview_MA.ToolBars.Text.Find.Image"), System.Drawing.Image)
        Me.PrintPreview_MA.ToolBars.Text.Find.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintPreview_MA.ToolBars.Text.Find.Name = "btnFind"
        Me.PrintPreview_MA.ToolBars.Text.Find.Size = New System.Drawing.Size(29, 24)
        Me.PrintPreview_MA.ToolBars.Text.Find.Tag = "C1PreviewActionEnum.Find"
        Me.PrintPreview_MA.ToolBars.Text.Find.ToolTipText = "Find Text"
        Me.PrintPreview_MA.ToolBars.Text.Hand.Image = CType(resources.GetObject("PrintPreview_MA.ToolBars.Text.Hand.Image"), System.Drawing.Image)
        Me.PrintPreview_MA.ToolBars.Text.Hand.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintPreview_MA.ToolBars.Text.Hand.Name = "btnHandTool"
        Me.PrintPreview_MA.ToolBars.Text.Hand.Size = New System.Drawing.Size(29, 24)
        Me.PrintPreview_MA.ToolBars.Text.Hand.Tag = "C1PreviewActionEnum.HandTool"
        Me.PrintPreview_MA.ToolBars.Text.Hand.ToolTipText = "Hand Tool"
        Me.PrintPreview_MA.ToolBars.Zoom.ToolStrip.Dock = System.Windows.Forms.DockStyle.None
        Me.PrintPreview_MA.ToolBars.Zoom.ToolStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.PrintPreview_MA.ToolBars.Zoom.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PrintPreview_MA.ToolBars.Zoom.ZoomTool, Me.PrintPreview_MA.ToolBars.Zoom.ZoomOut, Me.PrintPreview_MA.ToolBars.Zoom.ZoomFactor, Me.PrintPreview_MA.ToolBars.Zoom.ZoomIn, Me.PrintPreview_MA.ToolBars.Zoom.DropZoomFactor})
        Me.PrintPreview_MA.ToolBars.Zoom.ToolStrip.Location = New System.Drawing.Point(104, 0)
        Me.PrintPreview_MA.ToolBars.Zoom.ToolStrip.Name = "zoomStrip"
        Me.PrintPreview_MA.ToolBars.Zoom.ToolStrip.Size = New System.Drawing.Size(174, 27)
        Me.PrintPreview_MA.ToolBars.Zoom.ToolStrip.TabIndex = 1
        Me.PrintPreview_MA.ToolBars.Zoom.ToolTipToolZoomIn = Nothing
        Me.PrintPreview_MA.ToolBars.Zoom.ToolTipToolZoomOut = Nothing
        Me.PrintPreview_MA.ToolBars.Zoom.ToolTipZoomFactor = Nothing
        Me.PrintPreview_MA.ToolBars.Zoom.ZoomInTool.Image = CType(resources.GetObject("PrintPreview_MA.ToolBars.Zoom.ZoomInTool.Image"), System.Drawing.Image)
        Me.PrintPreview_MA.ToolBars.Zoom.ZoomInTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintPreview_MA.ToolBars.Zoom.ZoomInTool.Name = "itemZoomInTool"
        Me.PrintPreview_MA.ToolBars.Zoom.ZoomInTool.Size = New System.Drawing.Size(193, 26)
        Me.PrintPreview_MA.ToolBars.Zoom.ZoomInTool.Tag = "C1PreviewActionEnum.ZoomInTool"
        Me.PrintPreview_MA.ToolBars.Zoom.ZoomInTool.Text = "Zoom In Tool"
        Me.PrintPreview_MA.ToolBars.Zoom.ZoomOutTool.Image = CType(resources.GetObject("PrintPreview_MA.ToolBars.Zoom.ZoomOutTool.Image"), System.Drawing.Image)
        Me.PrintPreview_MA.ToolBars.Zoom.ZoomOutTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintPreview_MA.ToolBars.Zoom.ZoomOutTool.Name = "itemZoomOutTool"
        Me.PrintPreview_MA.ToolBars.Zoom.ZoomOutTool.Size = New System.Drawing.Size(193, 26)
        Me.PrintPreview_MA.ToolBars.Zoom.ZoomOutTool.Tag = "C1PreviewActionEnum.ZoomOutTool"
        Me.PrintPreview_MA.ToolBars.Zoom.ZoomOutTool.Text = "Zoom Out Tool"
        '
        'Doc
        '
        Me.Doc.DocumentInfo.Author = "Alex Sample"
        Me.Doc.DocumentInfo.Comment = "This document was created with JALNENEX.Cattle"
        Me.Doc.DocumentInfo.Company = "JALNENEX"
        Me.Doc.DocumentInfo.Creator = "C1Reports Engine version 2.6.20111.54306"
        '
        'tbpMixFormulationReport
        '
        Me.tbpMixFormulationReport.Controls.Add(Me.tlpReport_MF)
        Me.tbpMixFormulationReport.Location = New System.Drawing.Point(4, 32)
        Me.tbpMixFormulationReport.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tbpMixFormulationReport.Name = "tbpMixFormulationReport"
        Me.tbpMixFormulationReport.Size = New System.Drawing.Size(1401, 498)
        Me.tbpMixFormulationReport.TabIndex = 7
        Me.tbpMixFormulationReport.Tag = "Mix Formulation Report"
        Me.tbpMixFormulationReport.Text = "Mix Formulation Report"
        Me.tbpMixFormulationReport.UseVisualStyleBackColor = True
        '
        'tlpReport_MF
        '
        Me.tlpReport_MF.ColumnCount = 2
        Me.tlpReport_MF.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 400.0!))
        Me.tlpReport_MF.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpReport_MF.Controls.Add(Me.tlpMixFormulationReportOptions, 0, 0)
        Me.tlpReport_MF.Controls.Add(Me.Panel1, 1, 0)
        Me.tlpReport_MF.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpReport_MF.Location = New System.Drawing.Point(0, 0)
        Me.tlpReport_MF.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tlpReport_MF.Name = "tlpReport_MF"
        Me.tlpReport_MF.RowCount = 1
        Me.tlpReport_MF.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpReport_MF.Size = New System.Drawing.Size(1401, 498)
        Me.tlpReport_MF.TabIndex = 3
        '
        'tlpMixFormulationReportOptions
        '
        Me.tlpMixFormulationReportOptions.ColumnCount = 3
        Me.tlpMixFormulationReportOptions.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33332!))
        Me.tlpMixFormulationReportOptions.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.tlpMixFormulationReportOptions.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.tlpMixFormulationReportOptions.Controls.Add(Me.tlpMixFormulationReport_Upper, 0, 0)
        Me.tlpMixFormulationReportOptions.Controls.Add(Me.TableLayoutPanel4, 0, 2)
        Me.tlpMixFormulationReportOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpMixFormulationReportOptions.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.tlpMixFormulationReportOptions.Location = New System.Drawing.Point(0, 0)
        Me.tlpMixFormulationReportOptions.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpMixFormulationReportOptions.Name = "tlpMixFormulationReportOptions"
        Me.tlpMixFormulationReportOptions.RowCount = 3
        Me.tlpMixFormulationReportOptions.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 320.0!))
        Me.tlpMixFormulationReportOptions.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpMixFormulationReportOptions.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpMixFormulationReportOptions.Size = New System.Drawing.Size(400, 498)
        Me.tlpMixFormulationReportOptions.TabIndex = 2
        '
        'tlpMixFormulationReport_Upper
        '
        Me.tlpMixFormulationReport_Upper.ColumnCount = 10
        Me.tlpMixFormulationReportOptions.SetColumnSpan(Me.tlpMixFormulationReport_Upper, 3)
        Me.tlpMixFormulationReport_Upper.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.tlpMixFormulationReport_Upper.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.tlpMixFormulationReport_Upper.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.tlpMixFormulationReport_Upper.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.tlpMixFormulationReport_Upper.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.tlpMixFormulationReport_Upper.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.tlpMixFormulationReport_Upper.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.tlpMixFormulationReport_Upper.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.tlpMixFormulationReport_Upper.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.tlpMixFormulationReport_Upper.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.tlpMixFormulationReport_Upper.Controls.Add(Me.chkExclude_Zero_Inclusion_Feeds_MF, 1, 13)
        Me.tlpMixFormulationReport_Upper.Controls.Add(Me.cboRation_MF, 0, 1)
        Me.tlpMixFormulationReport_Upper.Controls.Add(Me.lblRation_MF, 0, 0)
        Me.tlpMixFormulationReport_Upper.Controls.Add(Me.chkIngredientDetail_MF, 2, 3)
        Me.tlpMixFormulationReport_Upper.Controls.Add(Me.chkNutrientAnalysis_MF, 2, 9)
        Me.tlpMixFormulationReport_Upper.Controls.Add(Me.nudNumDecPlaces_MF, 6, 11)
        Me.tlpMixFormulationReport_Upper.Controls.Add(Me.lblNumDecPlaces_MF, 1, 11)
        Me.tlpMixFormulationReport_Upper.Controls.Add(Me.cboOrder_MF, 4, 7)
        Me.tlpMixFormulationReport_Upper.Controls.Add(Me.lblOrder_MF, 2, 7)
        Me.tlpMixFormulationReport_Upper.Controls.Add(Me.cboSortBy_MF, 4, 5)
        Me.tlpMixFormulationReport_Upper.Controls.Add(Me.lblSortBy_MF, 2, 5)
        Me.tlpMixFormulationReport_Upper.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpMixFormulationReport_Upper.Location = New System.Drawing.Point(3, 3)
        Me.tlpMixFormulationReport_Upper.Name = "tlpMixFormulationReport_Upper"
        Me.tlpMixFormulationReport_Upper.RowCount = 15
        Me.tlpMixFormulationReportOptions.SetRowSpan(Me.tlpMixFormulationReport_Upper, 2)
        Me.tlpMixFormulationReport_Upper.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.tlpMixFormulationReport_Upper.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tlpMixFormulationReport_Upper.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpMixFormulationReport_Upper.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tlpMixFormulationReport_Upper.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpMixFormulationReport_Upper.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tlpMixFormulationReport_Upper.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 4.0!))
        Me.tlpMixFormulationReport_Upper.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tlpMixFormulationReport_Upper.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 4.0!))
        Me.tlpMixFormulationReport_Upper.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tlpMixFormulationReport_Upper.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 4.0!))
        Me.tlpMixFormulationReport_Upper.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tlpMixFormulationReport_Upper.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 4.0!))
        Me.tlpMixFormulationReport_Upper.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tlpMixFormulationReport_Upper.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpMixFormulationReport_Upper.Size = New System.Drawing.Size(394, 334)
        Me.tlpMixFormulationReport_Upper.TabIndex = 27
        '
        'chkExclude_Zero_Inclusion_Feeds_MF
        '
        Me.chkExclude_Zero_Inclusion_Feeds_MF.AutoSize = True
        Me.chkExclude_Zero_Inclusion_Feeds_MF.BackColor = System.Drawing.Color.Transparent
        Me.chkExclude_Zero_Inclusion_Feeds_MF.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkExclude_Zero_Inclusion_Feeds_MF.Checked = True
        Me.chkExclude_Zero_Inclusion_Feeds_MF.CheckState = System.Windows.Forms.CheckState.Checked
        Me.tlpMixFormulationReport_Upper.SetColumnSpan(Me.chkExclude_Zero_Inclusion_Feeds_MF, 8)
        Me.chkExclude_Zero_Inclusion_Feeds_MF.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkExclude_Zero_Inclusion_Feeds_MF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkExclude_Zero_Inclusion_Feeds_MF.Location = New System.Drawing.Point(61, 284)
        Me.chkExclude_Zero_Inclusion_Feeds_MF.Margin = New System.Windows.Forms.Padding(22, 4, 22, 4)
        Me.chkExclude_Zero_Inclusion_Feeds_MF.Name = "chkExclude_Zero_Inclusion_Feeds_MF"
        Me.chkExclude_Zero_Inclusion_Feeds_MF.Size = New System.Drawing.Size(268, 24)
        Me.chkExclude_Zero_Inclusion_Feeds_MF.TabIndex = 25
        Me.chkExclude_Zero_Inclusion_Feeds_MF.Text = "Exclude Feeds with Zero Inclusion"
        Me.chkExclude_Zero_Inclusion_Feeds_MF.UseVisualStyleBackColor = False
        '
        'cboRation_MF
        '
        Me.tlpMixFormulationReport_Upper.SetColumnSpan(Me.cboRation_MF, 10)
        Me.cboRation_MF.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboRation_MF.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRation_MF.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboRation_MF.FormattingEnabled = True
        Me.cboRation_MF.Location = New System.Drawing.Point(27, 32)
        Me.cboRation_MF.Margin = New System.Windows.Forms.Padding(27, 4, 27, 4)
        Me.cboRation_MF.Name = "cboRation_MF"
        Me.cboRation_MF.Size = New System.Drawing.Size(340, 25)
        Me.cboRation_MF.TabIndex = 24
        '
        'lblRation_MF
        '
        Me.lblRation_MF.AutoSize = True
        Me.tlpMixFormulationReport_Upper.SetColumnSpan(Me.lblRation_MF, 10)
        Me.lblRation_MF.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblRation_MF.Location = New System.Drawing.Point(4, 4)
        Me.lblRation_MF.Margin = New System.Windows.Forms.Padding(4)
        Me.lblRation_MF.Name = "lblRation_MF"
        Me.lblRation_MF.Size = New System.Drawing.Size(386, 20)
        Me.lblRation_MF.TabIndex = 23
        Me.lblRation_MF.Text = "Ration"
        Me.lblRation_MF.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkIngredientDetail_MF
        '
        Me.chkIngredientDetail_MF.AutoSize = True
        Me.chkIngredientDetail_MF.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkIngredientDetail_MF.Checked = True
        Me.chkIngredientDetail_MF.CheckState = System.Windows.Forms.CheckState.Checked
        Me.tlpMixFormulationReport_Upper.SetColumnSpan(Me.chkIngredientDetail_MF, 6)
        Me.chkIngredientDetail_MF.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkIngredientDetail_MF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIngredientDetail_MF.Location = New System.Drawing.Point(82, 86)
        Me.chkIngredientDetail_MF.Margin = New System.Windows.Forms.Padding(4)
        Me.chkIngredientDetail_MF.Name = "chkIngredientDetail_MF"
        Me.chkIngredientDetail_MF.Size = New System.Drawing.Size(226, 24)
        Me.chkIngredientDetail_MF.TabIndex = 22
        Me.chkIngredientDetail_MF.Text = "Ingredient Detail"
        Me.chkIngredientDetail_MF.UseVisualStyleBackColor = True
        '
        'chkNutrientAnalysis_MF
        '
        Me.chkNutrientAnalysis_MF.AutoSize = True
        Me.chkNutrientAnalysis_MF.BackColor = System.Drawing.Color.Transparent
        Me.chkNutrientAnalysis_MF.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNutrientAnalysis_MF.Checked = True
        Me.chkNutrientAnalysis_MF.CheckState = System.Windows.Forms.CheckState.Checked
        Me.tlpMixFormulationReport_Upper.SetColumnSpan(Me.chkNutrientAnalysis_MF, 6)
        Me.chkNutrientAnalysis_MF.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkNutrientAnalysis_MF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkNutrientAnalysis_MF.Location = New System.Drawing.Point(82, 212)
        Me.chkNutrientAnalysis_MF.Margin = New System.Windows.Forms.Padding(4)
        Me.chkNutrientAnalysis_MF.Name = "chkNutrientAnalysis_MF"
        Me.chkNutrientAnalysis_MF.Size = New System.Drawing.Size(226, 24)
        Me.chkNutrientAnalysis_MF.TabIndex = 21
        Me.chkNutrientAnalysis_MF.Text = "Show Nutrient Analysis"
        Me.chkNutrientAnalysis_MF.UseVisualStyleBackColor = False
        '
        'nudNumDecPlaces_MF
        '
        Me.tlpMixFormulationReport_Upper.SetColumnSpan(Me.nudNumDecPlaces_MF, 2)
        Me.nudNumDecPlaces_MF.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudNumDecPlaces_MF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudNumDecPlaces_MF.Location = New System.Drawing.Point(238, 250)
        Me.nudNumDecPlaces_MF.Margin = New System.Windows.Forms.Padding(4, 6, 4, 4)
        Me.nudNumDecPlaces_MF.Maximum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.nudNumDecPlaces_MF.Name = "nudNumDecPlaces_MF"
        Me.nudNumDecPlaces_MF.Size = New System.Drawing.Size(70, 23)
        Me.nudNumDecPlaces_MF.TabIndex = 19
        Me.nudNumDecPlaces_MF.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudNumDecPlaces_MF.Value = New Decimal(New Integer() {4, 0, 0, 0})
        '
        'lblNumDecPlaces_MF
        '
        Me.lblNumDecPlaces_MF.AutoSize = True
        Me.tlpMixFormulationReport_Upper.SetColumnSpan(Me.lblNumDecPlaces_MF, 5)
        Me.lblNumDecPlaces_MF.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblNumDecPlaces_MF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumDecPlaces_MF.Location = New System.Drawing.Point(43, 248)
        Me.lblNumDecPlaces_MF.Margin = New System.Windows.Forms.Padding(4)

    End Sub

End Class

Partial Class frmRecipes
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart2()

        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRecipes))

        'tlpRecipeSelection
        '
        Me.tlpRecipeSelection.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpRecipeSelection.Location = New System.Drawing.Point(0, 0)
        Me.tlpRecipeSelection.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpRecipeSelection.Name = "tlpRecipeSelection"
        Me.tlpRecipeSelection.RowCount = 2
        Me.tlpRecipeSelection.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpRecipeSelection.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpRecipeSelection.Size = New System.Drawing.Size(494, 80)
        Me.tlpRecipeSelection.TabIndex = 4
        '
        'lblCattle
        '
        Me.lblCattle.AutoSize = True
        Me.lblCattle.ContextMenuStrip = Me.RecipesContextMenuStrip
        Me.lblCattle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCattle.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCattle.Location = New System.Drawing.Point(5, 45)
        Me.lblCattle.Margin = New System.Windows.Forms.Padding(5)
        Me.lblCattle.Name = "lblCattle"
        Me.lblCattle.Size = New System.Drawing.Size(90, 30)
        Me.lblCattle.TabIndex = 3
        Me.lblCattle.Text = "Cattle"
        Me.lblCattle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RecipesContextMenuStrip
        '
        Me.RecipesContextMenuStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.RecipesContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.con_tsmCreateRecipe, Me.ToolStripSeparator14, Me.con_tsmAddRemoveFeeds, Me.con_tsmCreateComposite, Me.ToolStripSeparator15, Me.con_tsmAssignRecipe, Me.con_tsmSelectRecipe, Me.ToolStripSeparator16, Me.con_tsmCopyRecipe, Me.con_tsmRenameRecipe, Me.ToolStripSeparator19, Me.con_tsmReorderRecipeFeeds, Me.ToolStripSeparator22, Me.con_tsmTakeRationShot, Me.con_tsmResetRationShots, Me.ToolStripSeparator17, Me.con_tsmRationResultsReport, Me.con_tsmSimpleRecipeReport, Me.con_tsmSumResReport, Me.ToolStripSeparator23, Me.con_tsmDeleteRecipe, Me.tsm_UMC_Sep, Me.con_tsmReMixComposite, Me.tsm_MilkStep_Sep, Me.con_tsmSetMilkStepVariables})
        Me.RecipesContextMenuStrip.Name = "LocationsContextMenuStrip"
        Me.RecipesContextMenuStrip.Size = New System.Drawing.Size(319, 474)
        '
        'con_tsmCreateRecipe
        '
        Me.con_tsmCreateRecipe.Image = CType(resources.GetObject("con_tsmCreateRecipe.Image"), System.Drawing.Image)
        Me.con_tsmCreateRecipe.Name = "con_tsmCreateRecipe"
        Me.con_tsmCreateRecipe.Size = New System.Drawing.Size(318, 26)
        Me.con_tsmCreateRecipe.Text = "Create New Recipe For ..."
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(315, 6)
        '
        'con_tsmAddRemoveFeeds
        '
        Me.con_tsmAddRemoveFeeds.Name = "con_tsmAddRemoveFeeds"
        Me.con_tsmAddRemoveFeeds.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.con_tsmAddRemoveFeeds.Size = New System.Drawing.Size(318, 26)
        Me.con_tsmAddRemoveFeeds.Text = "Add/Remove Feeds"
        '
        'con_tsmCreateComposite
        '
        Me.con_tsmCreateComposite.Name = "con_tsmCreateComposite"
        Me.con_tsmCreateComposite.Size = New System.Drawing.Size(318, 26)
        Me.con_tsmCreateComposite.Text = "Create Composite From This Recipe"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(315, 6)
        '
        'con_tsmAssignRecipe
        '
        Me.con_tsmAssignRecipe.Name = "con_tsmAssignRecipe"
        Me.con_tsmAssignRecipe.Size = New System.Drawing.Size(318, 26)
        Me.con_tsmAssignRecipe.Text = "Feed This Recipe To ..."
        '
        'con_tsmSelectRecipe
        '
        Me.con_tsmSelectRecipe.Name = "con_tsmSelectRecipe"
        Me.con_tsmSelectRecipe.Size = New System.Drawing.Size(318, 26)
        Me.con_tsmSelectRecipe.Text = "Go To Recipe For ..."
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStripSeparator16.Size = New System.Drawing.Size(315, 6)
        '
        'con_tsmCopyRecipe
        '
        Me.con_tsmCopyRecipe.Image = CType(resources.GetObject("con_tsmCopyRecipe.Image"), System.Drawing.Image)
        Me.con_tsmCopyRecipe.Name = "con_tsmCopyRecipe"
        Me.con_tsmCopyRecipe.Size = New System.Drawing.Size(318, 26)
        Me.con_tsmCopyRecipe.Text = "Copy This Recipe and Feed To ..."
        '
        'con_tsmRenameRecipe
        '
        Me.con_tsmRenameRecipe.Name = "con_tsmRenameRecipe"
        Me.con_tsmRenameRecipe.Size = New System.Drawing.Size(318, 26)
        Me.con_tsmRenameRecipe.Text = "Rename This Recipe"
        '
        'ToolStripSeparator19
        '
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        Me.ToolStripSeparator19.Size = New System.Drawing.Size(315, 6)
        '
        'con_tsmReorderRecipeFeeds
        '
        Me.con_tsmReorderRecipeFeeds.Name = "con_tsmReorderRecipeFeeds"
        Me.con_tsmReorderRecipeFeeds.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.con_tsmReorderRecipeFeeds.Size = New System.Drawing.Size(318, 26)
        Me.con_tsmReorderRecipeFeeds.Text = "Reorder Recipe Feeds"
        '
        'ToolStripSeparator22
        '
        Me.ToolStripSeparator22.Name = "ToolStripSeparator22"
        Me.ToolStripSeparator22.Size = New System.Drawing.Size(315, 6)
        '
        'con_tsmTakeRationShot
        '
        Me.con_tsmTakeRationShot.Name = "con_tsmTakeRationShot"
        Me.con_tsmTakeRationShot.Size = New System.Drawing.Size(318, 26)
        Me.con_tsmTakeRationShot.Text = "Take Ration Shot"
        '
        'con_tsmResetRationShots
        '
        Me.con_tsmResetRationShots.Name = "con_tsmResetRationShots"
        Me.con_tsmResetRationShots.Size = New System.Drawing.Size(318, 26)
        Me.con_tsmResetRationShots.Text = "Reset Ration Shots"
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        Me.ToolStripSeparator17.Size = New System.Drawing.Size(315, 6)
        '
        'con_tsmRationResultsReport
        '
        Me.con_tsmRationResultsReport.Name = "con_tsmRationResultsReport"
        Me.con_tsmRationResultsReport.Size = New System.Drawing.Size(318, 26)
        Me.con_tsmRationResultsReport.Text = "View Ration Results Report"
        '
        'con_tsmSimpleRecipeReport
        '
        Me.con_tsmSimpleRecipeReport.Name = "con_tsmSimpleRecipeReport"
        Me.con_tsmSimpleRecipeReport.Size = New System.Drawing.Size(318, 26)
        Me.con_tsmSimpleRecipeReport.Text = "View Simple Recipe Report"
        '
        'con_tsmSumResReport
        '
        Me.con_tsmSumResReport.Name = "con_tsmSumResReport"
        Me.con_tsmSumResReport.Size = New System.Drawing.Size(318, 26)
        Me.con_tsmSumResReport.Text = "View Summary Results Report (v.1)"
        '
        'ToolStripSeparator23
        '
        Me.ToolStripSeparator23.Name = "ToolStripSeparator23"
        Me.ToolStripSeparator23.Size = New System.Drawing.Size(315, 6)
        '
        'con_tsmDeleteRecipe
        '
        Me.con_tsmDeleteRecipe.Image = CType(resources.GetObject("con_tsmDeleteRecipe.Image"), System.Drawing.Image)
        Me.con_tsmDeleteRecipe.Name = "con_tsmDeleteRecipe"
        Me.con_tsmDeleteRecipe.Size = New System.Drawing.Size(318, 26)
        Me.con_tsmDeleteRecipe.Text = "Delete This Recipe"
        '
        'tsm_UMC_Sep
        '
        Me.tsm_UMC_Sep.Name = "tsm_UMC_Sep"
        Me.tsm_UMC_Sep.Size = New System.Drawing.Size(315, 6)
        '
        'con_tsmReMixComposite
        '
        Me.con_tsmReMixComposite.Name = "con_tsmReMixComposite"
        Me.con_tsmReMixComposite.Size = New System.Drawing.Size(318, 26)
        Me.con_tsmReMixComposite.Text = "Re-Mix Composite"
        '
        'tsm_MilkStep_Sep
        '
        Me.tsm_MilkStep_Sep.Name = "tsm_MilkStep_Sep"
        Me.tsm_MilkStep_Sep.Size = New System.Drawing.Size(315, 6)
        '
        'con_tsmSetMilkStepVariables
        '
        Me.con_tsmSetMilkStepVariables.Name = "con_tsmSetMilkStepVariables"
        Me.con_tsmSetMilkStepVariables.Size = New System.Drawing.Size(318, 26)
        Me.con_tsmSetMilkStepVariables.Text = "Set Milk Step Variables"
        '
        'lblRecipe
        '
        Me.lblRecipe.AutoSize = True
        Me.lblRecipe.ContextMenuStrip = Me.RecipesContextMenuStrip
        Me.lblRecipe.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblRecipe.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRecipe.Location = New System.Drawing.Point(5, 5)
        Me.lblRecipe.Margin = New System.Windows.Forms.Padding(5)
        Me.lblRecipe.Name = "lblRecipe"
        Me.lblRecipe.Size = New System.Drawing.Size(90, 30)
        Me.lblRecipe.TabIndex = 1
        Me.lblRecipe.Text = "Recipe"
        Me.lblRecipe.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboRecipe
        '
        Me.cboRecipe.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboRecipe.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRecipe.FormattingEnabled = True
        Me.cboRecipe.Location = New System.Drawing.Point(104, 6)
        Me.cboRecipe.Margin = New System.Windows.Forms.Padding(4, 6, 9, 4)
        Me.cboRecipe.Name = "cboRecipe"
        Me.cboRecipe.Size = New System.Drawing.Size(381, 28)
        Me.cboRecipe.TabIndex = 4
        '
        'cboFedTo
        '
        Me.cboFedTo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboFedTo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFedTo.FormattingEnabled = True
        Me.cboFedTo.Location = New System.Drawing.Point(104, 46)
        Me.cboFedTo.Margin = New System.Windows.Forms.Padding(4, 6, 9, 4)
        Me.cboFedTo.Name = "cboFedTo"
        Me.cboFedTo.Size = New System.Drawing.Size(381, 28)
        Me.cboFedTo.TabIndex = 5
        '
        'tlpOutputsCapture
        '
        Me.tlpOutputsCapture.ColumnCount = 2
        Me.tlpOutputsCapture.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 67.0!))
        Me.tlpOutputsCapture.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.0!))
        Me.tlpOutputsCapture.Controls.Add(Me.btnOutputs_Capture, 1, 0)
        Me.tlpOutputsCapture.Controls.Add(Me.lblOutputsStatus, 0, 0)
        Me.tlpOutputsCapture.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpOutputsCapture.Location = New System.Drawing.Point(3, 399)
        Me.tlpOutputsCapture.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tlpOutputsCapture.Name = "tlpOutputsCapture"
        Me.tlpOutputsCapture.RowCount = 1
        Me.tlpOutputsCapture.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpOutputsCapture.Size = New System.Drawing.Size(488, 56)
        Me.tlpOutputsCapture.TabIndex = 6
        '
        'btnOutputs_Capture
        '
        Me.btnOutputs_Capture.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnOutputs_Capture.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOutputs_Capture.Location = New System.Drawing.Point(331, 10)
        Me.btnOutputs_Capture.Margin = New System.Windows.Forms.Padding(5, 10, 5, 10)
        Me.btnOutputs_Capture.Name = "btnOutputs_Capture"
        Me.btnOutputs_Capture.Size = New System.Drawing.Size(152, 36)
        Me.btnOutputs_Capture.TabIndex = 0
        Me.btnOutputs_Capture.Text = "Make Active"
        Me.btnOutputs_Capture.UseVisualStyleBackColor = True
        '
        'lblOutputsStatus
        '
        Me.lblOutputsStatus.AutoSize = True
        Me.lblOutputsStatus.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblOutputsStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOutputsStatus.Location = New System.Drawing.Point(4, 4)
        Me.lblOutputsStatus.Margin = New System.Windows.Forms.Padding(4)
        Me.lblOutputsStatus.Name = "lblOutputsStatus"
        Me.lblOutputsStatus.Size = New System.Drawing.Size(318, 48)
        Me.lblOutputsStatus.TabIndex = 1
        Me.lblOutputsStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tlpOutputs
        '
        Me.tlpOutputs.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tlpOutputs.ColumnCount = 3
        Me.tlpOutputs.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpOutputs.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 29.0!))
        Me.tlpOutputs.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpOutputs.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 19.0!))
        Me.tlpOutputs.Controls.Add(Me.tlpImportFeeds, 2, 0)
        Me.tlpOutputs.Controls.Add(Me.btnImportFeeds, 1, 0)
        Me.tlpOutputs.Controls.Add(Me.fpOutputs, 0, 0)
        Me.tlpOutputs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpOutputs.Location = New System.Drawing.Point(0, 0)
        Me.tlpOutputs.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tlpOutputs.Name = "tlpOutputs"
        Me.tlpOutputs.RowCount = 3
        Me.tlpOutputs.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.tlpOutputs.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpOutputs.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 39.0!))
        Me.tlpOutputs.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 16.0!))
        Me.tlpOutputs.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 16.0!))
        Me.tlpOutputs.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 16.0!))
        Me.tlpOutputs.Size = New System.Drawing.Size(667, 457)
        Me.tlpOutputs.TabIndex = 3
        '
        'tlpImportFeeds
        '
        Me.tlpImportFeeds.BackColor = System.Drawing.Color.Transparent
        Me.tlpImportFeeds.ColumnCount = 6
        Me.tlpImportFeeds.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpImportFeeds.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpImportFeeds.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpImportFeeds.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpImportFeeds.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpImportFeeds.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpImportFeeds.Controls.Add(Me.btnRemoveUnFedFeeds, 3, 4)
        Me.tlpImportFeeds.Controls.Add(Me.cboSearchIn, 0, 1)
        Me.tlpImportFeeds.Controls.Add(Me.lblSearchIn, 0, 0)
        Me.tlpImportFeeds.Controls.Add(Me.btnTransferAll, 0, 4)
        Me.tlpImportFeeds.Controls.Add(Me.prgAvailableFeeds, 0, 3)
        Me.tlpImportFeeds.Controls.Add(Me.fpFeedbankFeeds, 0, 2)
        Me.tlpImportFeeds.Controls.Add(Me.cboFeedType_FeedbankFeeds, 4, 1)
        Me.tlpImportFeeds.Controls.Add(Me.lblFeedType_Search, 4, 0)
        Me.tlpImportFeeds.Controls.Add(Me.lblSearchFor, 2, 0)
        Me.tlpImportFeeds.Controls.Add(Me.txtSearchFor, 2, 1)
        Me.tlpImportFeeds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpImportFeeds.Location = New System.Drawing.Point(351, 4)
        Me.tlpImportFeeds.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tlpImportFeeds.Name = "tlpImportFeeds"
        Me.tlpImportFeeds.RowCount = 5
        Me.tlpOutputs.SetRowSpan(Me.tlpImportFeeds, 3)
        Me.tlpImportFeeds.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpImportFeeds.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 39.0!))
        Me.tlpImportFeeds.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpImportFeeds.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 14.0!))
        Me.tlpImportFeeds.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tlpImportFeeds.Size = New System.Drawing.Size(313, 449)
        Me.tlpImportFeeds.TabIndex = 39
        '
        'btnRemoveUnFedFeeds
        '
        Me.tlpImportFeeds.SetColumnSpan(Me.btnRemoveUnFedFeeds, 3)
        Me.btnRemoveUnFedFeeds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnRemoveUnFedFeeds.Location = New System.Drawing.Point(167, 404)
        Me.btnRemoveUnFedFeeds.Margin = New System.Windows.Forms.Padding(11, 5, 11, 14)
        Me.btnRemoveUnFedFeeds.Name = "btnRemoveUnFedFeeds"
        Me.btnRemoveUnFedFeeds.Size = New System.Drawing.Size(135, 31)
        Me.btnRemoveUnFedFeeds.TabIndex = 48
        Me.btnRemoveUnFedFeeds.Text = "Remove Unfed"
        Me.btnRemoveUnFedFeeds.UseVisualStyleBackColor = True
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
        Me.cboSearchIn.Size = New System.Drawing.Size(94, 28)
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
        Me.lblSearchIn.Size = New System.Drawing.Size(94, 20)
        Me.lblSearchIn.TabIndex = 46
        Me.lblSearchIn.Text = "Search In"
        Me.lblSearchIn.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnTransferAll
        '
        Me.tlpImportFeeds.SetColumnSpan(Me.btnTransferAll, 3)
        Me.btnTransferAll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnTransferAll.Location = New System.Drawing.Point(11, 404)
        Me.btnTransferAll.Margin = New System.Windows.Forms.Padding(11, 5, 11, 14)
        Me.btnTransferAll.Name = "btnTransferAll"
        Me.btnTransferAll.Size = New System.Drawing.Size(134, 31)
        Me.btnTransferAll.TabIndex = 45
        Me.btnTransferAll.Text = "Transfer All"
        Me.btnTransferAll.UseVisualStyleBackColor = True
        '
        'prgAvailableFeeds
        '
        Me.tlpImportFeeds.SetColumnSpan(Me.prgAvailableFeeds, 6)
        Me.prgAvailableFeeds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.prgAvailableFeeds.Location = New System.Drawing.Point(3, 389)
        Me.prgAvailableFeeds.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.prgAvailableFeeds.Name = "prgAvailableFeeds"
        Me.prgAvailableFeeds.Size = New System.Drawing.Size(307, 6)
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
        Me.fpFeedbankFeeds.Size = New System.Drawing.Size(303, 306)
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
        Me.fpFeedbankFeeds_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.fpFeedbankFeeds_Sheet1.ColumnFooter.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.fpFeedbankFeeds_Sheet1.ColumnFooter.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeedbankFeeds_Sheet1.ColumnFooter.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeedbankFeeds_Sheet1.ColumnFooter.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.fpFeedbankFeeds_Sheet1.ColumnFooter.DefaultStyle.Parent = "ColumnHeaderDefaultEnhanced"
        Me.fpFeedbankFeeds_Sheet1.ColumnFooter.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.fpFeedbankFeeds_Sheet1.ColumnFooter.DefaultStyle.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.fpFeedbankFeeds_Sheet1.ColumnFooter.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.fpFeedbankFeeds_Sheet1.ColumnFooterSheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeedbankFeeds_Sheet1.ColumnFooterSheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeedbankFeeds_Sheet1.ColumnFooterSheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.fpFeedbankFeeds_Sheet1.ColumnFooterSheetCornerStyle.Parent = "HeaderDefault"
        Me.fpFeedbankFeeds_Sheet1.ColumnFooterSheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.fpFeedbankFeeds_Sheet1.ColumnFooterSheetCornerStyle.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.fpFeedbankFeeds_Sheet1.ColumnHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.fpFeedbankFeeds_Sheet1.ColumnHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.fpFeedbankFeeds_Sheet1.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fpFeedbankFeeds_Sheet1.ColumnHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeedbankFeeds_Sheet1.ColumnHeader.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.fpFeedbankFeeds_Sheet1.ColumnHeader.DefaultStyle.Locked = False
        Me.fpFeedbankFeeds_Sheet1.ColumnHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.fpFeedbankFeeds_Sheet1.ColumnHeader.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.fpFeedbankFeeds_Sheet1.ColumnHeader.DefaultStyle.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.fpFeedbankFeeds_Sheet1.ColumnHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.fpFeedbankFeeds_Sheet1.FilterBar.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeedbankFeeds_Sheet1.FilterBar.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeedbankFeeds_Sheet1.FilterBar.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.fpFeedbankFeeds_Sheet1.FilterBar.DefaultStyle.Parent = "FilterBarEnhanced"
        Me.fpFeedbankFeeds_Sheet1.FilterBar.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.fpFeedbankFeeds_Sheet1.FilterBar.DefaultStyle.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.fpFeedbankFeeds_Sheet1.FilterBarHeaderStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeedbankFeeds_Sheet1.FilterBarHeaderStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeedbankFeeds_Sheet1.FilterBarHeaderStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.fpFeedbankFeeds_Sheet1.FilterBarHeaderStyle.Parent = "RowHeaderEnhanced"
        Me.fpFeedbankFeeds_Sheet1.FilterBarHeaderStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.fpFeedbankFeeds_Sheet1.FilterBarHeaderStyle.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.fpFeedbankFeeds_Sheet1.RowHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.fpFeedbankFeeds_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.fpFeedbankFeeds_Sheet1.RowHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.fpFeedbankFeeds_Sheet1.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fpFeedbankFeeds_Sheet1.RowHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeedbankFeeds_Sheet1.RowHeader.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.fpFeedbankFeeds_Sheet1.RowHeader.DefaultStyle.Locked = False
        Me.fpFeedbankFeeds_Sheet1.RowHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.fpFeedbankFeeds_Sheet1.RowHeader.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.fpFeedbankFeeds_Sheet1.RowHeader.DefaultStyle.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.fpFeedbankFeeds_Sheet1.RowHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.fpFeedbankFeeds_Sheet1.Rows.Default.Height = 21.0!
        Me.fpFeedbankFeeds_Sheet1.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Range
        Me.fpFeedbankFeeds_Sheet1.SheetCornerStyle.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fpFeedbankFeeds_Sheet1.SheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeedbankFeeds_Sheet1.SheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.fpFeedbankFeeds_Sheet1.SheetCornerStyle.Locked = False
        Me.fpFeedbankFeeds_Sheet1.SheetCornerStyle.Parent = "HeaderDefault"
        Me.fpFeedbankFeeds_Sheet1.SheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.fpFeedbankFeeds_Sheet1.SheetCornerStyle.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.fpFeedbankFeeds_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'cboFeedType_FeedbankFeeds
        '
        Me.tlpImportFeeds.SetColumnSpan(Me.cboFeedType_FeedbankFeeds, 2)
        Me.cboFeedType_FeedbankFeeds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboFeedType_FeedbankFeeds.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFeedType_FeedbankFeeds.FormattingEnabled = True
        Me.cboFeedType_FeedbankFeeds.Location = New System.Drawing.Point(213, 36)
        Me.cboFeedType_FeedbankFeeds.Margin = New System.Windows.Forms.Padding(5, 6, 5, 5)
        Me.cboFeedType_FeedbankFeeds.Name = "cboFeedType_FeedbankFeeds"
        Me.cboFeedType_FeedbankFeeds.Size = New System.Drawing.Size(95, 28)
        Me.cboFeedType_FeedbankFeeds.TabIndex = 2
        '
        'lblFeedType_Search
        '
        Me.lblFeedType_Search.AutoSize = True
        Me.tlpImportFeeds.SetColumnSpan(Me.lblFeedType_Search, 2)
        Me.lblFeedType_Search.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFeedType_Search.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFeedType_Search.ForeColor = System.Drawing.Color.Black
        Me.lblFeedType_Search.Location = New System.Drawing.Point(213, 5)
        Me.lblFeedType_Search.Margin = New System.Windows.Forms.Padding(5)
        Me.lblFeedType_Search.Name = "lblFeedType_Search"
        Me.lblFeedType_Search.Size = New System.Drawing.Size(95, 20)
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
        Me.lblSearchFor.Location = New System.Drawing.Point(109, 5)
        Me.lblSearchFor.Margin = New System.Windows.Forms.Padding(5)
        Me.lblSearchFor.Name = "lblSearchFor"
        Me.lblSearchFor.Size = New System.Drawing.Size(94, 20)
        Me.lblSearchFor.TabIndex = 0
        Me.lblSearchFor.Text = "Search For"
        Me.lblSearchFor.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'txtSearchFor
        '
        Me.tlpImportFeeds.SetColumnSpan(Me.txtSearchFor, 2)
        Me.txtSearchFor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtSearchFor.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSearchFor.Location = New System.Drawing.Point(109, 36)
        Me.txtSearchFor.Margin = New System.Windows.Forms.Padding(5, 6, 5, 5)
        Me.txtSearchFor.Name = "txtSearchFor"
        Me.txtSearchFor.Size = New System.Drawing.Size(94, 27)
        Me.txtSearchFor.TabIndex = 1
        '
        'btnImportFeeds
        '
        Me.btnImportFeeds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnImportFeeds.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.btnImportFeeds.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImportFeeds.Location = New System.Drawing.Point(322, 0)
        Me.btnImportFeeds.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.btnImportFeeds.Name = "btnImportFeeds"
        Me.tlpOutputs.SetRowSpan(Me.btnImportFeeds, 3)
        Me.btnImportFeeds.Size = New System.Drawing.Size(23, 457)
        Me.btnImportFeeds.TabIndex = 38
        Me.btnImportFeeds.Text = "IMPORT "
        Me.btnImportFeeds.UseVisualStyleBackColor = True
        '
        'fpOutputs
        '
        Me.fpOutputs.AccessibleDescription = "fpOutputs, Ration Outputs, Row 0, Column 0, "
        Me.fpOutputs.BackColor = System.Drawing.SystemColors.Control
        Me.fpOutputs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fpOutputs.Location = New System.Drawing.Point(3, 2)
        Me.fpOutputs.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.fpOutputs.Name = "fpOutputs"
        Me.fpOutputs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tlpOutputs.SetRowSpan(Me.fpOutputs, 3)
        Me.fpOutputs.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.RecipeOutputs, Me.AA_Supp_Tool, Me.CNCPS, Me.MinVit, Me.Additives, Me.AminoAcids, Me.Met_E_P, Me.P_E, Me.PrtPools, Me.CHOPools, Me.CHOFerm, Me.PRTDig, Me.FattyAcids, Me.Mycotoxins})
        Me.fpOutputs.Size = New System.Drawing.Size(313, 453)
        Me.fpOutputs.TabIndex = 1
        Me.fpOutputs.TabStripInsertTab = False
        Me.fpOutputs.TabStripPlacement = FarPoint.Win.Spread.TabStripPlacement.Bottom
        Me.fpOutputs.ActiveSheetIndex = 13
        '
        'RecipeOutputs
        '
        Me.RecipeOutputs.Reset()
        Me.RecipeOutputs.SheetName = "Ration Outputs"
        Me.RecipeOutputs.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.RecipeOutputs.ColumnFooter.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.RecipeOutputs.ColumnFooter.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.RecipeOutputs.ColumnFooterSheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.RecipeOutputs.ColumnFooterSheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.RecipeOutputs.ColumnHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.RecipeOutputs.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.RecipeOutputs.ColumnHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.RecipeOutputs.FilterBarHeaderStyle.BackColor = System.Drawing.Color.Empty
        Me.RecipeOutputs.FilterBarHeaderStyle.ForeColor = System.Drawing.Color.Empty
        Me.RecipeOutputs.RowHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.RecipeOutputs.RowHeader.Columns.Default.Resizable = False
        Me.RecipeOutputs.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.RecipeOutputs.RowHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.RecipeOutputs.Rows.Default.Height = 21.0!
        Me.RecipeOutputs.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Range
        Me.RecipeOutputs.SheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.RecipeOutputs.SheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.RecipeOutputs.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'AA_Supp_Tool
        '
        Me.AA_Supp_Tool.Reset()
        Me.AA_Supp_Tool.SheetName = "AA Supp. Tool"
        Me.AA_Supp_Tool.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.AA_Supp_Tool.ActiveColumnIndex = 15
        Me.AA_Supp_Tool.ActiveRowIndex = 10
        Me.AA_Supp_Tool.ColumnFooter.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.AA_Supp_Tool.ColumnFooter.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.AA_Supp_Tool.ColumnFooterSheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.AA_Supp_Tool.ColumnFooterSheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.AA_Supp_Tool.ColumnHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.AA_Supp_Tool.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.AA_Supp_Tool.ColumnHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.AA_Supp_Tool.ColumnHeader.Visible = False
        Me.AA_Supp_Tool.FilterBarHeaderStyle.BackColor = System.Drawing.Color.Empty
        Me.AA_Supp_Tool.FilterBarHeaderStyle.ForeColor = System.Drawing.Color.Empty
        Me.AA_Supp_Tool.GrayAreaBackColor = System.Drawing.Color.White
        Me.AA_Supp_Tool.RowHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.AA_Supp_Tool.RowHeader.Columns.Default.Resizable = False
        Me.AA_Supp_Tool.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.AA_Supp_Tool.RowHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.AA_Supp_Tool.RowHeader.Visible = False
        Me.AA_Supp_Tool.Rows.Default.Height = 21.0!
        Me.AA_Supp_Tool.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Range
        Me.AA_Supp_Tool.SheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.AA_Supp_Tool.SheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.AA_Supp_Tool.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'CNCPS
        '
        Me.CNCPS.Reset()
        Me.CNCPS.SheetName = "CNCPS"
        Me.CNCPS.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.CNCPS.ColumnFooter.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.CNCPS.ColumnFooter.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.CNCPS.ColumnFooterSheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.CNCPS.ColumnFooterSheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.CNCPS.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.CNCPS.ColumnHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.CNCPS.FilterBarHeaderStyle.BackColor = System.Drawing.Color.Empty
        Me.CNCPS.FilterBarHeaderStyle.ForeColor = System.Drawing.Color.Empty
        Me.CNCPS.RowHeader.Columns.Default.Resizable = False
        Me.CNCPS.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.CNCPS.RowHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.CNCPS.Rows.Default.Height = 21.0!
        Me.CNCPS.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Range
        Me.CNCPS.SheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.CNCPS.SheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.CNCPS.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'MinVit
        '
        Me.MinVit.Reset()
        Me.MinVit.SheetName = "Min & Vit"
        Me.MinVit.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.MinVit.ColumnFooter.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.MinVit.ColumnFooter.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.MinVit.ColumnFooterSheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.MinVit.ColumnFooterSheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.MinVit.ColumnHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.MinVit.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.MinVit.ColumnHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.MinVit.FilterBarHeaderStyle.BackColor = System.Drawing.Color.Empty
        Me.MinVit.FilterBarHeaderStyle.ForeColor = System.Drawing.Color.Empty
        Me.MinVit.RowHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.MinVit.RowHeader.Columns.Default.Resizable = False
        Me.MinVit.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.MinVit.RowHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.MinVit.Rows.Default.Height = 21.0!
        Me.MinVit.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Range
        Me.MinVit.SheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.MinVit.SheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.MinVit.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'Additives
        '
        Me.Additives.Reset()
        Me.Additives.SheetName = "Additives"
        Me.Additives.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.Additives.ColumnFooter.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.Additives.ColumnFooter.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.Additives.ColumnFooterSheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.Additives.ColumnFooterSheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.Additives.ColumnHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.Additives.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.Additives.ColumnHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.Additives.FilterBarHeaderStyle.BackColor = System.Drawing.Color.Empty
        Me.Additives.FilterBarHeaderStyle.ForeColor = System.Drawing.Color.Empty
        Me.Additives.RowHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.Additives.RowHeader.Columns.Default.Resizable = False
        Me.Additives.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.Additives.RowHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.Additives.Rows.Default.Height = 21.0!
        Me.Additives.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Range
        Me.Additives.SheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.Additives.SheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.Additives.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'AminoAcids
        '
        Me.AminoAcids.Reset()
        Me.AminoAcids.SheetName = "Amino Acids"
        Me.AminoAcids.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.AminoAcids.ColumnFooter.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.AminoAcids.ColumnFooter.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.AminoAcids.ColumnFooterSheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.AminoAcids.ColumnFooterSheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.AminoAcids.ColumnHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.AminoAcids.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.AminoAcids.ColumnHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.AminoAcids.FilterBarHeaderStyle.BackColor = System.Drawing.Color.Empty
        Me.AminoAcids.FilterBarHeaderStyle.ForeColor = System.Drawing.Color.Empty
        Me.AminoAcids.RowHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.AminoAcids.RowHeader.Columns.Default.Resizable = False
        Me.AminoAcids.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.AminoAcids.RowHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.AminoAcids.Rows.Default.Height = 21.0!
        Me.AminoAcids.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Range
        Me.AminoAcids.SheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.AminoAcids.SheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.AminoAcids.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'Met_E_P
        '
        Me.Met_E_P.Reset()
        Me.Met_E_P.SheetName = "Met E & P"
        Me.Met_E_P.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.Met_E_P.ColumnFooter.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.Met_E_P.ColumnFooter.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.Met_E_P.ColumnFooterSheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.Met_E_P.ColumnFooterSheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.Met_E_P.ColumnHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.Met_E_P.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.Met_E_P.ColumnHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.Met_E_P.FilterBarHeaderStyle.BackColor = System.Drawing.Color.Empty
        Me.Met_E_P.FilterBarHeaderStyle.ForeColor = System.Drawing.Color.Empty
        Me.Met_E_P.RowHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.Met_E_P.RowHeader.Columns.Default.Resizable = False
        Me.Met_E_P.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.Met_E_P.RowHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.Met_E_P.Rows.Default.Height = 21.0!
        Me.Met_E_P.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Range
        Me.Met_E_P.SheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.Met_E_P.SheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.Met_E_P.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'P_E
        '
        Me.P_E.Reset()
        Me.P_E.SheetName = "P & E"
        Me.P_E.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.P_E.ColumnFooter.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.P_E.ColumnFooter.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.P_E.ColumnFooterSheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.P_E.ColumnFooterSheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.P_E.ColumnHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.P_E.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.P_E.ColumnHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.P_E.FilterBarHeaderStyle.BackColor = System.Drawing.Color.Empty
        Me.P_E.FilterBarHeaderStyle.ForeColor = System.Drawing.Color.Empty
        Me.P_E.RowHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.P_E.RowHeader.Columns.Default.Resizable = False
        Me.P_E.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.P_E.RowHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.P_E.Rows.Default.Height = 21.0!
        Me.P_E.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Range
        Me.P_E.SheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.P_E.SheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.P_E.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'PrtPools
        '
        Me.PrtPools.Reset()
        Me.PrtPools.SheetName = "PRT Pools"
        Me.PrtPools.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.PrtPools.ColumnFooter.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.PrtPools.ColumnFooter.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.PrtPools.ColumnFooterSheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.PrtPools.ColumnFooterSheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.PrtPools.ColumnHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.PrtPools.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.PrtPools.ColumnHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.PrtPools.FilterBarHeaderStyle.BackColor = System.Drawing.Color.Empty
        Me.PrtPools.FilterBarHeaderStyle.ForeColor = System.Drawing.Color.Empty
        Me.PrtPools.RowHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.PrtPools.RowHeader.Columns.Default.Resizable = False
        Me.PrtPools.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.PrtPools.RowHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.PrtPools.Rows.Default.Height = 21.0!
        Me.PrtPools.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Range
        Me.PrtPools.SheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.PrtPools.SheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.PrtPools.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'CHOPools
        '
        Me.CHOPools.Reset()
        Me.CHOPools.SheetName = "CHO Pools"
        Me.CHOPools.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.CHOPools.ColumnFooter.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.CHOPools.ColumnFooter.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.CHOPools.ColumnFooterSheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.CHOPools.ColumnFooterSheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.CHOPools.ColumnHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.CHOPools.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.CHOPools.ColumnHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.CHOPools.FilterBarHeaderStyle.BackColor = System.Drawing.Color.Empty
        Me.CHOPools.FilterBarHeaderStyle.ForeColor = System.Drawing.Color.Empty
        Me.CHOPools.RowHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.CHOPools.RowHeader.Columns.Default.Resizable = False
        Me.CHOPools.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.CHOPools.RowHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.CHOPools.Rows.Default.Height = 21.0!
        Me.CHOPools.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Range
        Me.CHOPools.SheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.CHOPools.SheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.CHOPools.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'CHOFerm
        '
        Me.CHOFerm.Reset()
        Me.CHOFerm.SheetName = "CHO Ferm"
        Me.CHOFerm.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.CHOFerm.ColumnFooter.DefaultStyle.BackColor = System.Drawing.Color.Empty
    End Sub

End Class

Partial Class frmScreenViewingOptions
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        '
        'lblRationTabs
        '
        Me.lblRationTabs.TabIndex = 2
        Me.lblRationTabs.Text = "Ration Tabs"
        Me.lblRationTabs.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'lblRecipeScreenTabs
        '
        Me.lblRecipeScreenTabs.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblRecipeScreenTabs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblRecipeScreenTabs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRecipeScreenTabs.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblRecipeScreenTabs.Location = New System.Drawing.Point(3, 3)
        Me.lblRecipeScreenTabs.Name = "lblRecipeScreenTabs"
        Me.lblRecipeScreenTabs.Size = New System.Drawing.Size(376, 44)
        Me.lblRecipeScreenTabs.TabIndex = 1
        Me.lblRecipeScreenTabs.Text = "Recipe Screen Tabs"
        Me.lblRecipeScreenTabs.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'clbRecipeScreenTabs
        '
        Me.clbRecipeScreenTabs.CheckOnClick = True
        Me.clbRecipeScreenTabs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.clbRecipeScreenTabs.FormattingEnabled = True
        Me.clbRecipeScreenTabs.Items.AddRange(New Object() {"Ration", "Ration Shots", "Optimizer Feed Constraints", "Optimizer", "Advanced Optimizer", "Batch Report", "Feeding Sheet", "Reports", "Notes", "Reports 2"})
        Me.clbRecipeScreenTabs.Location = New System.Drawing.Point(10, 50)
        Me.clbRecipeScreenTabs.Margin = New System.Windows.Forms.Padding(10, 0, 10, 10)
        Me.clbRecipeScreenTabs.Name = "clbRecipeScreenTabs"
        Me.clbRecipeScreenTabs.Size = New System.Drawing.Size(362, 250)
        Me.clbRecipeScreenTabs.TabIndex = 3
        '
        'tlpRecipeScreenTabButtons
        '
        Me.tlpRecipeScreenTabButtons.ColumnCount = 2
        Me.tlpRecipeScreenTabButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpRecipeScreenTabButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpRecipeScreenTabButtons.Controls.Add(Me.btnRecipeTabs_SelectAll, 0, 0)
        Me.tlpRecipeScreenTabButtons.Controls.Add(Me.btnRecipeTabs_ClearAll, 1, 0)
        Me.tlpRecipeScreenTabButtons.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpRecipeScreenTabButtons.Location = New System.Drawing.Point(0, 310)
        Me.tlpRecipeScreenTabButtons.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpRecipeScreenTabButtons.Name = "tlpRecipeScreenTabButtons"
        Me.tlpRecipeScreenTabButtons.RowCount = 1
        Me.tlpRecipeScreenTabButtons.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpRecipeScreenTabButtons.Size = New System.Drawing.Size(382, 50)
        Me.tlpRecipeScreenTabButtons.TabIndex = 9
        '
        'btnRecipeTabs_SelectAll
        '
        Me.btnRecipeTabs_SelectAll.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnRecipeTabs_SelectAll.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnRecipeTabs_SelectAll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnRecipeTabs_SelectAll.Location = New System.Drawing.Point(10, 5)
        Me.btnRecipeTabs_SelectAll.Margin = New System.Windows.Forms.Padding(10, 5, 10, 15)
        Me.btnRecipeTabs_SelectAll.Name = "btnRecipeTabs_SelectAll"
        Me.btnRecipeTabs_SelectAll.Size = New System.Drawing.Size(171, 30)
        Me.btnRecipeTabs_SelectAll.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnRecipeTabs_SelectAll.TabIndex = 0
        Me.btnRecipeTabs_SelectAll.Text = "Select All"
        '
        'btnRecipeTabs_ClearAll
        '
        Me.btnRecipeTabs_ClearAll.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnRecipeTabs_ClearAll.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnRecipeTabs_ClearAll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnRecipeTabs_ClearAll.Location = New System.Drawing.Point(201, 5)
        Me.btnRecipeTabs_ClearAll.Margin = New System.Windows.Forms.Padding(10, 5, 10, 15)
        Me.btnRecipeTabs_ClearAll.Name = "btnRecipeTabs_ClearAll"
        Me.btnRecipeTabs_ClearAll.Size = New System.Drawing.Size(171, 30)
        Me.btnRecipeTabs_ClearAll.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnRecipeTabs_ClearAll.TabIndex = 1
        Me.btnRecipeTabs_ClearAll.Text = "Clear All"
        '
        'stiRecipes
        '
        Me.stiRecipes.AttachedControl = Me.SuperTabControlPanel4
        Me.stiRecipes.GlobalItem = False
        Me.stiRecipes.Name = "stiRecipes"
        Me.stiRecipes.Text = "Recipe Screen Options"
        '
        'SuperTabControlPanel3
        '
        Me.SuperTabControlPanel3.Controls.Add(Me.panFeeds)
        Me.SuperTabControlPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SuperTabControlPanel3.Location = New System.Drawing.Point(314, 0)
        Me.SuperTabControlPanel3.Name = "SuperTabControlPanel3"
        Me.SuperTabControlPanel3.Size = New System.Drawing.Size(764, 745)
        Me.SuperTabControlPanel3.TabIndex = 0
        Me.SuperTabControlPanel3.TabItem = Me.stiFeeds
        '
        'panFeeds
        '
        Me.panFeeds.CanvasColor = System.Drawing.SystemColors.Control
        Me.panFeeds.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.panFeeds.Controls.Add(Me.tlpFeeds)
        Me.panFeeds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panFeeds.Location = New System.Drawing.Point(0, 0)
        Me.panFeeds.Name = "panFeeds"
        Me.panFeeds.Size = New System.Drawing.Size(764, 745)
        Me.panFeeds.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.panFeeds.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.panFeeds.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.panFeeds.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.panFeeds.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.panFeeds.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.panFeeds.Style.GradientAngle = 90
        Me.panFeeds.TabIndex = 0
        '
        'tlpFeeds
        '
        Me.tlpFeeds.ColumnCount = 2
        Me.tlpFeeds.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpFeeds.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpFeeds.Controls.Add(Me.tlpEditFeedDialogButtons, 1, 3)
        Me.tlpFeeds.Controls.Add(Me.chkShowNonCompanyFeedbanks, 0, 7)
        Me.tlpFeeds.Controls.Add(Me.chkShowJALNENEXFeedbank, 0, 7)
        Me.tlpFeeds.Controls.Add(Me.lblMyFeedbanksOptions, 0, 6)
        Me.tlpFeeds.Controls.Add(Me.clbEditFeedsDialog, 1, 2)
        Me.tlpFeeds.Controls.Add(Me.lblEditFeedDialogOptions, 1, 1)
        Me.tlpFeeds.Controls.Add(Me.lblFeedsOptions, 0, 0)
        Me.tlpFeeds.Controls.Add(Me.lblExpandedFeedsTabs, 0, 1)
        Me.tlpFeeds.Controls.Add(Me.clbExpandedFeeds, 0, 2)
        Me.tlpFeeds.Controls.Add(Me.chkShowExpandedFeeds, 0, 4)
        Me.tlpFeeds.Controls.Add(Me.tlpExpFeedsButtons, 0, 3)
        Me.tlpFeeds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpFeeds.Location = New System.Drawing.Point(0, 0)
        Me.tlpFeeds.Name = "tlpFeeds"
        Me.tlpFeeds.RowCount = 9
        Me.tlpFeeds.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tlpFeeds.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tlpFeeds.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpFeeds.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tlpFeeds.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tlpFeeds.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpFeeds.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tlpFeeds.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tlpFeeds.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpFeeds.Size = New System.Drawing.Size(764, 745)
        Me.tlpFeeds.TabIndex = 0
        '
        'tlpEditFeedDialogButtons
        '
        Me.tlpEditFeedDialogButtons.ColumnCount = 2
        Me.tlpEditFeedDialogButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpEditFeedDialogButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpEditFeedDialogButtons.Controls.Add(Me.btnEditFeedDialog_SelectAll, 0, 0)
        Me.tlpEditFeedDialogButtons.Controls.Add(Me.btnEditFeedDialog_ClearAll, 1, 0)
        Me.tlpEditFeedDialogButtons.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpEditFeedDialogButtons.Location = New System.Drawing.Point(382, 302)
        Me.tlpEditFeedDialogButtons.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpEditFeedDialogButtons.Name = "tlpEditFeedDialogButtons"
        Me.tlpEditFeedDialogButtons.RowCount = 1
        Me.tlpEditFeedDialogButtons.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpEditFeedDialogButtons.Size = New System.Drawing.Size(382, 50)
        Me.tlpEditFeedDialogButtons.TabIndex = 10
        '
        'btnEditFeedDialog_SelectAll
        '
        Me.btnEditFeedDialog_SelectAll.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnEditFeedDialog_SelectAll.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnEditFeedDialog_SelectAll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnEditFeedDialog_SelectAll.Location = New System.Drawing.Point(10, 5)
        Me.btnEditFeedDialog_SelectAll.Margin = New System.Windows.Forms.Padding(10, 5, 10, 15)
        Me.btnEditFeedDialog_SelectAll.Name = "btnEditFeedDialog_SelectAll"
        Me.btnEditFeedDialog_SelectAll.Size = New System.Drawing.Size(171, 30)
        Me.btnEditFeedDialog_SelectAll.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnEditFeedDialog_SelectAll.TabIndex = 0
        Me.btnEditFeedDialog_SelectAll.Text = "Select All"
        '
        'btnEditFeedDialog_ClearAll
        '
        Me.btnEditFeedDialog_ClearAll.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnEditFeedDialog_ClearAll.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnEditFeedDialog_ClearAll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnEditFeedDialog_ClearAll.Location = New System.Drawing.Point(201, 5)
        Me.btnEditFeedDialog_ClearAll.Margin = New System.Windows.Forms.Padding(10, 5, 10, 15)
        Me.btnEditFeedDialog_ClearAll.Name = "btnEditFeedDialog_ClearAll"
        Me.btnEditFeedDialog_ClearAll.Size = New System.Drawing.Size(171, 30)
        Me.btnEditFeedDialog_ClearAll.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnEditFeedDialog_ClearAll.TabIndex = 1
        Me.btnEditFeedDialog_ClearAll.Text = "Clear All"
        '
        'chkShowNonCompanyFeedbanks
        '
        Me.chkShowNonCompanyFeedbanks.AutoSize = True
        Me.chkShowNonCompanyFeedbanks.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkShowNonCompanyFeedbanks.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkShowNonCompanyFeedbanks.ForeColor = System.Drawing.Color.MidnightBlue
        Me.chkShowNonCompanyFeedbanks.Location = New System.Drawing.Point(40, 502)
        Me.chkShowNonCompanyFeedbanks.Margin = New System.Windows.Forms.Padding(40, 10, 40, 10)
        Me.chkShowNonCompanyFeedbanks.Name = "chkShowNonCompanyFeedbanks"
        Me.chkShowNonCompanyFeedbanks.Size = New System.Drawing.Size(302, 30)
        Me.chkShowNonCompanyFeedbanks.TabIndex = 8
        Me.chkShowNonCompanyFeedbanks.Text = "Show Non-Company Feedbanks"
        Me.chkShowNonCompanyFeedbanks.UseVisualStyleBackColor = True
        '
        'chkShowJALNENEXFeedbank
        '
        Me.chkShowJALNENEXFeedbank.AutoSize = True
        Me.chkShowJALNENEXFeedbank.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkShowJALNENEXFeedbank.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkShowJALNENEXFeedbank.ForeColor = System.Drawing.Color.MidnightBlue
        Me.chkShowJALNENEXFeedbank.Location = New System.Drawing.Point(422, 502)
        Me.chkShowJALNENEXFeedbank.Margin = New System.Windows.Forms.Padding(40, 10, 40, 10)
        Me.chkShowJALNENEXFeedbank.Name = "chkShowJALNENEXFeedbank"
        Me.chkShowJALNENEXFeedbank.Size = New System.Drawing.Size(302, 30)
        Me.chkShowJALNENEXFeedbank.TabIndex = 7
        Me.chkShowJALNENEXFeedbank.Text = "Show JALNENEX Feeds Feedbank"
        Me.chkShowJALNENEXFeedbank.UseVisualStyleBackColor = True
        '
        'lblMyFeedbanksOptions
        '
        Me.lblMyFeedbanksOptions.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.tlpFeeds.SetColumnSpan(Me.lblMyFeedbanksOptions, 2)
        Me.lblMyFeedbanksOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblMyFeedbanksOptions.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMyFeedbanksOptions.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblMyFeedbanksOptions.Location = New System.Drawing.Point(3, 445)
        Me.lblMyFeedbanksOptions.Name = "lblMyFeedbanksOptions"
        Me.lblMyFeedbanksOptions.Size = New System.Drawing.Size(758, 44)
        Me.lblMyFeedbanksOptions.TabIndex = 6
        Me.lblMyFeedbanksOptions.Text = "'My Feedbanks' Options"
        Me.lblMyFeedbanksOptions.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'clbEditFeedsDialog
        '
        Me.clbEditFeedsDialog.CheckOnClick = True
        Me.clbEditFeedsDialog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.clbEditFeedsDialog.FormattingEnabled = True
        Me.clbEditFeedsDialog.Items.AddRange(New Object() {"General Info", "Common Edits", "Minerals/Vitamins", "Additives", "Amino Acids", "Fatty Acids", "Rates", "Min/Vit Bio-Availabilities", "Intestinal Digestibilities", "Tabular Values", "Mycotoxins", "Other Inputs", "Fat Model Inputs", "Optimizer Defaults", "Default Amounts"})
        Me.clbEditFeedsDialog.Location = New System.Drawing.Point(385, 103)
        Me.clbEditFeedsDialog.Name = "clbEditFeedsDialog"
        Me.clbEditFeedsDialog.Size = New System.Drawing.Size(376, 196)
        Me.clbEditFeedsDialog.TabIndex = 4
        '
        'lblEditFeedDialogOptions
        '
        Me.lblEditFeedDialogOptions.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblEditFeedDialogOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblEditFeedDialogOptions.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEditFeedDialogOptions.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblEditFeedDialogOptions.Location = New System.Drawing.Point(385, 53)
        Me.lblEditFeedDialogOptions.Name = "lblEditFeedDialogOptions"
        Me.lblEditFeedDialogOptions.Size = New System.Drawing.Size(376, 44)
        Me.lblEditFeedDialogOptions.TabIndex = 2
        Me.lblEditFeedDialogOptions.Text = "Edit Feed Dialog Options"
        Me.lblEditFeedDialogOptions.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'lblFeedsOptions
        '
        Me.lblFeedsOptions.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.tlpFeeds.SetColumnSpan(Me.lblFeedsOptions, 2)
        Me.lblFeedsOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFeedsOptions.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFeedsOptions.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblFeedsOptions.Location = New System.Drawing.Point(3, 3)
        Me.lblFeedsOptions.Name = "lblFeedsOptions"
        Me.lblFeedsOptions.Size = New System.Drawing.Size(758, 44)
        Me.lblFeedsOptions.TabIndex = 0
        Me.lblFeedsOptions.Text = "Feeds Screen Options"
        Me.lblFeedsOptions.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'lblExpandedFeedsTabs
        '
        Me.lblExpandedFeedsTabs.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblExpandedFeedsTabs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblExpandedFeedsTabs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExpandedFeedsTabs.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblExpandedFeedsTabs.Location = New System.Drawing.Point(3, 53)
        Me.lblExpandedFeedsTabs.Name = "lblExpandedFeedsTabs"
        Me.lblExpandedFeedsTabs.Size = New System.Drawing.Size(376, 44)
        Me.lblExpandedFeedsTabs.TabIndex = 1
        Me.lblExpandedFeedsTabs.Text = "Expanded Feeds Tabs"
        Me.lblExpandedFeedsTabs.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'clbExpandedFeeds
        '
        Me.clbExpandedFeeds.CheckOnClick = True
        Me.clbExpandedFeeds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.clbExpandedFeeds.FormattingEnabled = True
        Me.clbExpandedFeeds.Items.AddRange(New Object() {"Quick View", "Protein", "Carbohydrates", "Fat", "Amino Acids", "Macro Minerals", "Micro Minerals", "Vitamins", "Rates", "Intestinal Dig. - CHO/PRT", "Intestinal Dig. - Fatty Acids", "Additives", "Bio-Availabilities", "Tabular Values", "Mycotoxins", "Other Inputs", "Optimizer Defaults", "Default Amounts"})
        Me.clbExpandedFeeds.Location = New System.Drawing.Point(3, 103)
        Me.clbExpandedFeeds.Name = "clbExpandedFeeds"
        Me.clbExpandedFeeds.Size = New System.Drawing.Size(376, 196)
        Me.clbExpandedFeeds.TabIndex = 3
        '
        'chkShowExpandedFeeds
        '
        Me.chkShowExpandedFeeds.AutoSize = True
        Me.chkShowExpandedFeeds.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkShowExpandedFeeds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkShowExpandedFeeds.ForeColor = System.Drawing.Color.MidnightBlue
        Me.chkShowExpandedFeeds.Location = New System.Drawing.Point(40, 362)
        Me.chkShowExpandedFeeds.Margin = New System.Windows.Forms.Padding(40, 10, 40, 10)
        Me.chkShowExpandedFeeds.Name = "chkShowExpandedFeeds"
        Me.chkShowExpandedFeeds.Size = New System.Drawing.Size(302, 30)
        Me.chkShowExpandedFeeds.TabIndex = 5
        Me.chkShowExpandedFeeds.Text = "Show Expanded Feeds Option"
        Me.chkShowExpandedFeeds.UseVisualStyleBackColor = True
        '
        'tlpExpFeedsButtons
        '
        Me.tlpExpFeedsButtons.ColumnCount = 2
        Me.tlpExpFeedsButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpExpFeedsButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpExpFeedsButtons.Controls.Add(Me.btnFeedsExpanded_SelectAll, 0, 0)
        Me.tlpExpFeedsButtons.Controls.Add(Me.btnFeedsExpanded_ClearAll, 1, 0)
        Me.tlpExpFeedsButtons.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpExpFeedsButtons.Location = New System.Drawing.Point(0, 302)
        Me.tlpExpFeedsButtons.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpExpFeedsButtons.Name = "tlpExpFeedsButtons"
        Me.tlpExpFeedsButtons.RowCount = 1
        Me.tlpExpFeedsButtons.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpExpFeedsButtons.Size = New System.Drawing.Size(382, 50)
        Me.tlpExpFeedsButtons.TabIndex = 9
        '
        'btnFeedsExpanded_SelectAll
        '
        Me.btnFeedsExpanded_SelectAll.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnFeedsExpanded_SelectAll.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnFeedsExpanded_SelectAll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnFeedsExpanded_SelectAll.Location = New System.Drawing.Point(10, 5)
        Me.btnFeedsExpanded_SelectAll.Margin = New System.Windows.Forms.Padding(10, 5, 10, 15)
        Me.btnFeedsExpanded_SelectAll.Name = "btnFeedsExpanded_SelectAll"
        Me.btnFeedsExpanded_SelectAll.Size = New System.Drawing.Size(171, 30)
        Me.btnFeedsExpanded_SelectAll.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnFeedsExpanded_SelectAll.TabIndex = 0
        Me.btnFeedsExpanded_SelectAll.Text = "Select All"
        '
        'btnFeedsExpanded_ClearAll
        '
        Me.btnFeedsExpanded_ClearAll.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnFeedsExpanded_ClearAll.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btnFeedsExpanded_ClearAll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnFeedsExpanded_ClearAll.Location = New System.Drawing.Point(201, 5)
        Me.btnFeedsExpanded_ClearAll.Margin = New System.Windows.Forms.Padding(10, 5, 10, 15)
        Me.btnFeedsExpanded_ClearAll.Name = "btnFeedsExpanded_ClearAll"
        Me.btnFeedsExpanded_ClearAll.Size = New System.Drawing.Size(171, 30)
        Me.btnFeedsExpanded_ClearAll.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnFeedsExpanded_ClearAll.TabIndex = 1
        Me.btnFeedsExpanded_ClearAll.Text = "Clear All"
        '
        'stiFeeds
        '
        Me.stiFeeds.AttachedControl = Me.SuperTabControlPanel3
        Me.stiFeeds.GlobalItem = False
        Me.stiFeeds.Name = "stiFeeds"
        Me.stiFeeds.Text = "Feeds / My Feedbanks Screen Options"
        '
        'SuperTabControlPanel9
        '
        Me.SuperTabControlPanel9.Controls.Add(Me.panRecipesSettings)
        Me.SuperTabControlPanel9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SuperTabControlPanel9.Location = New System.Drawing.Point(325, 0)
        Me.SuperTabControlPanel9.Name = "SuperTabControlPanel9"
        Me.SuperTabControlPanel9.Size = New System.Drawing.Size(753, 745)
        Me.SuperTabControlPanel9.TabIndex = 0
        '
        'panRecipesSettings
        '
        Me.panRecipesSettings.CanvasColor = System.Drawing.SystemColors.Control
        Me.panRecipesSettings.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.panRecipesSettings.Controls.Add(Me.tlpRecipes)
        Me.panRecipesSettings.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panRecipesSettings.Location = New System.Drawing.Point(0, 0)
        Me.panRecipesSettings.Name = "panRecipesSettings"
        Me.panRecipesSettings.Size = New System.Drawing.Size(753, 745)
        Me.panRecipesSettings.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.panRecipesSettings.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.panRecipesSettings.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.panRecipesSettings.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.panRecipesSettings.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.panRecipesSettings.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.panRecipesSettings.Style.GradientAngle = 90
        Me.panRecipesSettings.TabIndex = 0
        '
        'tlpRecipes
        '
        Me.tlpRecipes.BackColor = System.Drawing.Color.Transparent
        Me.tlpRecipes.ColumnCount = 14
        Me.tlpRecipes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.142858!))
        Me.tlpRecipes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.142857!))
        Me.tlpRecipes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.142857!))
        Me.tlpRecipes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.142857!))
        Me.tlpRecipes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.142857!))
        Me.tlpRecipes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.142857!))
        Me.tlpRecipes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.142857!))
        Me.tlpRecipes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.142857!))
        Me.tlpRecipes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.142857!))
        Me.tlpRecipes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.142857!))
        Me.tlpRecipes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.142857!))
        Me.tlpRecipes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.142857!))
        Me.tlpRecipes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.142857!))
        Me.tlpRecipes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.142857!))
        Me.tlpRecipes.Controls.Add(Me.chkMultipleRecipeScreens, 13, 4)
        Me.tlpRecipes.Controls.Add(Me.lblAllowMultipleRecipeScreens, 7, 4)
        Me.tlpRecipes.Controls.Add(Me.chkConfirmSanpshotWorkingSwitch, 13, 12)
        Me.tlpRecipes.Controls.Add(Me.chkShowSnapshotColumns, 13, 10)
        Me.tlpRecipes.Controls.Add(Me.chkSpanishFeedingSheets, 13, 8)
        Me.tlpRecipes.Controls.Add(Me.grpPredDMI_Equation, 7, 1)
        Me.tlpRecipes.Controls.Add(Me.lblFeedingSheet_AltColumnShading, 7, 6)
        Me.tlpRecipes.Controls.Add(Me.cboFeedingSheet_AltColumnShading, 12, 6)
        Me.tlpRecipes.Controls.Add(Me.lblSpanishFeedingSheets, 7, 8)
        Me.tlpRecipes.Controls.Add(Me.lblShowSnapshotColumns, 7, 10)
        Me.tlpRecipes.Controls.Add(Me.lblConfirmSanpshotWorkingSwitch, 7, 12)
        Me.tlpRecipes.Controls.Add(Me.grpRationAmountColumns, 0, 1)
        Me.tlpRecipes.Controls.Add(Me.grpRationShots, 0, 4)
        Me.tlpRecipes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpRecipes.Location = New System.Drawing.Point(0, 0)
        Me.tlpRecipes.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tlpRecipes.Name = "tlpRecipes"
        Me.tlpRecipes.RowCount = 14
        Me.tlpRecipes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpRecipes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 90.0!))
        Me.tlpRecipes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.tlpRecipes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpRecipes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.tlpRecipes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpRecipes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.tlpRecipes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpRecipes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.tlpRecipes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpRecipes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.tlpRecipes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpRecipes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.tlpRecipes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpRecipes.Size = New System.Drawing.Size(753, 745)
        Me.tlpRecipes.TabIndex = 1
        '
        'chkMultipleRecipeScreens
        '
        Me.chkMultipleRecipeScreens.AutoSize = True
        Me.chkMultipleRecipeScreens.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkMultipleRecipeScreens.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkMultipleRecipeScreens.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMultipleRecipeScreens.Location = New System.Drawing.Point(695, 216)
        Me.chkMultipleRecipeScreens.Margin = New System.Windows.Forms.Padding(6)
        Me.chkMultipleRecipeScreens.Name = "chkMultipleRecipeScreens"
        Me.chkMultipleRecipeScreens.Size = New System.Drawing.Size(52, 58)
        Me.chkMultipleRecipeScreens.TabIndex = 143
        Me.chkMultipleRecipeScreens.UseVisualStyleBackColor = True
        '
        'lblAllowMultipleRecipeScreens
        '
        Me.lblAllowMultipleRecipeScreens.AutoSize = True
        Me.tlpRecipes.SetColumnSpan(Me.lblAllowMultipleRecipeScreens, 6)
        Me.lblAllowMultipleRecipeScreens.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblAllowMultipleRecipeScreens.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblAllowMultipleRecipeScreens.Location = New System.Drawing.Point(376, 215)
        Me.lblAllowMultipleRecipeScreens.Margin = New System.Windows.Forms.Padding(5)
        Me.lblAllowMultipleRecipeScreens.Name = "lblAllowMultipleRecipeScreens"
        Me.lblAllowMultipleRecipeScreens.Size = New System.Drawing.Size(308, 60)
        Me.lblAllowMultipleRecipeScreens.TabIndex = 142
        Me.lblAllowMultipleRecipeScreens.Text = "Allow Multiple Recipes Screens"
        Me.lblAllowMultipleRecipeScreens.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkConfirmSanpshotWorkingSwitch
        '
        Me.chkConfirmSanpshotWorkingSwitch.AutoSize = True
        Me.chkConfirmSanpshotWorkingSwitch.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkConfirmSanpshotWorkingSwitch.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkConfirmSanpshotWorkingSwitch.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkConfirmSanpshotWorkingSwitch.Location = New System.Drawing.Point(695, 576)
        Me.chkConfirmSanpshotWorkingSwitch.Margin = New System.Windows.Forms.Padding(6)
        Me.chkConfirmSanpshotWorkingSwitch.Name = "chkConfirmSanpshotWorkingSwitch"
        Me.chkConfirmSanpshotWorkingSwitch.Size = New System.Drawing.Size(52, 58)
        Me.chkConfirmSanpshotWorkingSwitch.TabIndex = 133
        Me.chkConfirmSanpshotWorkingSwitch.UseVisualStyleBackColor = True
        '
        'chkShowSnapshotColumns
        '
        Me.chkShowSnapshotColumns.AutoSize = True
        Me.chkShowSnapshotColumns.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkShowSnapshotColumns.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkShowSnapshotColumns.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowSnapshotColumns.Location = New System.Drawing.Point(695, 486)
        Me.chkShowSnapshotColumns.Margin = New System.Windows.Forms.Padding(6)
        Me.chkShowSnapshotColumns.Name = "chkShowSnapshotColumns"
        Me.chkShowSnapshotColumns.Size = New System.Drawing.Size(52, 58)
        Me.chkShowSnapshotColumns.TabIndex = 132
        Me.chkShowSnapshotColumns.UseVisualStyleBackColor = True
        '
        'chkSpanishFeedingSheets
        '
        Me.chkSpanishFeedingSheets.AutoSize = True
        Me.chkSpanishFeedingSheets.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkSpanishFeedingSheets.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkSpanishFeedingSheets.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSpanishFeedingSheets.Location = New System.Drawing.Point(695, 396)
        Me.chkSpanishFeedingSheets.Margin = New System.Windows.Forms.Padding(6)
        Me.chkSpanishFeedingSheets.Name = "chkSpanishFeedingSheets"
        Me.chkSpanishFeedingSheets.Size = New System.Drawing.Size(52, 58)
        Me.chkSpanishFeedingSheets.TabIndex = 130
        Me.chkSpanishFeedingSheets.UseVisualStyleBackColor = True
        '
        'grpPredDMI_Equation
        '
        Me.tlpRecipes.SetColumnSpan(Me.grpPredDMI_Equation, 7)
        Me.grpPredDMI_Equation.Controls.Add(Me.tlpPredDMI_Equation)
        Me.grpPredDMI_Equation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpPredDMI_Equation.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.grpPredDMI_Equation.ForeColor = System.Drawing.Color.MidnightBlue
        Me.grpPredDMI_Equation.Location = New System.Drawing.Point(374, 23)
        Me.grpPredDMI_Equation.Name = "grpPredDMI_Equation"
        Me.tlpRecipes.SetRowSpan(Me.grpPredDMI_Equation, 2)
        Me.grpPredDMI_Equation.Size = New System.Drawing.Size(376, 144)
        Me.grpPredDMI_Equation.TabIndex = 127
        Me.grpPredDMI_Equation.TabStop = False
        Me.grpPredDMI_Equation.Text = "Predicted Dry Matter Intake Equation"
        '
        'tlpPredDMI_Equation
        '
        Me.tlpPredDMI_Equation.ColumnCount = 3
        Me.tlpPredDMI_Equation.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpPredDMI_Equation.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpPredDMI_Equation.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpPredDMI_Equation.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpPredDMI_Equation.Controls.Add(Me.radPredDMI_CNCPS, 1, 0)
        Me.tlpPredDMI_Equation.Controls.Add(Me.radPredDMI_NRC, 1, 1)
        Me.tlpPredDMI_Equation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpPredDMI_Equation.Location = New System.Drawing.Point(3, 26)
        Me.tlpPredDMI_Equation.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tlpPredDMI_Equation.Name = "tlpPredDMI_Equation"
        Me.tlpPredDMI_Equation.Padding = New System.Windows.Forms.Padding(0, 6, 0, 0)
        Me.tlpPredDMI_Equation.RowCount = 2
        Me.tlpPredDMI_Equation.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpPredDMI_Equation.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpPredDMI_Equation.Size = New System.Drawing.Size(370, 115)
        Me.tlpPredDMI_Equation.TabIndex = 0
        '
        'radPredDMI_CNCPS
        '
        Me.radPredDMI_CNCPS.AutoSize = True
        Me.radPredDMI_CNCPS.Checked = True
        Me.radPredDMI_CNCPS.Dock = System.Windows.Forms.DockStyle.Fill
        Me.radPredDMI_CNCPS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.radPredDMI_CNCPS.Location = New System.Drawing.Point(112, 11)
        Me.radPredDMI_CNCPS.Margin = New System.Windows.Forms.Padding(20, 5, 20, 5)
        Me.radPredDMI_CNCPS.Name = "radPredDMI_CNCPS"
        Me.radPredDMI_CNCPS.Size = New System.Drawing.Size(145, 44)
        Me.radPredDMI_CNCPS.TabIndex = 0
        Me.radPredDMI_CNCPS.TabStop = True
        Me.radPredDMI_CNCPS.Text = "CNCPS"
        Me.radPredDMI_CNCPS.UseVisualStyleBackColor = True
        '
        'radPredDMI_NRC
        '
        Me.radPredDMI_NRC.AutoSize = True
        Me.radPredDMI_NRC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.radPredDMI_NRC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.radPredDMI_NRC.Location = New System.Drawing.Point(112, 65)
        Me.radPredDMI_NRC.Margin = New System.Windows.Forms.Padding(20, 5, 20, 5)
        Me.radPredDMI_NRC.Name = "radPredDMI_NRC"
        Me.radPredDMI_NRC.Size = New System.Drawing.Size(145, 45)
        Me.radPredDMI_NRC.TabIndex = 1
        Me.radPredDMI_NRC.Text = "NRC"
        Me.radPredDMI_NRC.UseVisualStyleBackColor = True
        '
        'lblFeedingSheet_AltColumnShading
        '
        Me.tlpRecipes.SetColumnSpan(Me.lblFeedingSheet_AltColumnShading, 5)
        Me.lblFeedingSheet_AltColumnShading.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFeedingSheet_AltColumnShading.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblFeedingSheet_AltColumnShading.Location = New System.Drawing.Point(376, 305)
        Me.lblFeedingSheet_AltColumnShading.Margin = New System.Windows.Forms.Padding(5)
        Me.lblFeedingSheet_AltColumnShading.Name = "lblFeedingSheet_AltColumnShading"
        Me.lblFeedingSheet_AltColumnShading.Size = New System.Drawing.Size(255, 60)
        Me.lblFeedingSheet_AltColumnShading.TabIndex = 128
        Me.lblFeedingSheet_AltColumnShading.Text = "Feeding Sheet Report - Alternate Column Shading"
        Me.lblFeedingSheet_AltColumnShading.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboFeedingSheet_AltColumnShading
        '
        Me.tlpRecipes.SetColumnSpan(Me.cboFeedingSheet_AltColumnShading, 2)
        Me.cboFeedingSheet_AltColumnShading.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboFeedingSheet_AltColumnShading.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFeedingSheet_AltColumnShading.FormattingEnabled = True
        Me.cboFeedingSheet_AltColumnShading.Location = New System.Drawing.Point(641, 321)
        Me.cboFeedingSheet_AltColumnShading.Margin = New System.Windows.Forms.Padding(5, 21, 5, 5)
        Me.cboFeedingSheet_AltColumnShading.Name = "cboFeedingSheet_AltColumnShading"
        Me.cboFeedingSheet_AltColumnShading.Size = New System.Drawing.Size(107, 28)
        Me.cboFeedingSheet_AltColumnShading.TabIndex = 129
        '
        'lblSpanishFeedingSheets
        '
        Me.lblSpanishFeedingSheets.AutoSize = True
        Me.tlpRecipes.SetColumnSpan(Me.lblSpanishFeedingSheets, 6)
        Me.lblSpanishFeedingSheets.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSpanishFeedingSheets.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblSpanishFeedingSheets.Location = New System.Drawing.Point(376, 395)
        Me.lblSpanishFeedingSheets.Margin = New System.Windows.Forms.Padding(5)
        Me.lblSpanishFeedingSheets.Name = "lblSpanishFeedingSheets"
        Me.lblSpanishFeedingSheets.Size = New System.Drawing.Size(308, 60)
        Me.lblSpanishFeedingSheets.TabIndex = 136
        Me.lblSpanishFeedingSheets.Text = "Print Feeding Sheets in Spanish"
        Me.lblSpanishFeedingSheets.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblShowSnapshotColumns
        '
        Me.lblShowSnapshotColumns.AutoSize = True
        Me.tlpRecipes.SetColumnSpan(Me.lblShowSnapshotColumns, 6)
        Me.lblShowSnapshotColumns.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblShowSnapshotColumns.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblShowSnapshotColumns.Location = New System.Drawing.Point(376, 485)
        Me.lblShowSnapshotColumns.Margin = New System.Windows.Forms.Padding(5)
        Me.lblShowSnapshotColumns.Name = "lblShowSnapshotColumns"
        Me.lblShowSnapshotColumns.Size = New System.Drawing.Size(308, 60)
        Me.lblShowSnapshotColumns.TabIndex = 138
        Me.lblShowSnapshotColumns.Text = "Show Snapshot Column(s)"
        Me.lblShowSnapshotColumns.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblConfirmSanpshotWorkingSwitch
        '
        Me.lblConfirmSanpshotWorkingSwitch.AutoSize = True
        Me.tlpRecipes.SetColumnSpan(Me.lblConfirmSanpshotWorkingSwitch, 6)
        Me.lblConfirmSanpshotWorkingSwitch.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblConfirmSanpshotWorkingSwitch.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblConfirmSanpshotWorkingSwitch.Location = New System.Drawing.Point(376, 575)
        Me.lblConfirmSanpshotWorkingSwitch.Margin = New System.Windows.Forms.Padding(5)
        Me.lblConfirmSanpshotWorkingSwitch.Name = "lblConfirmSanpshotWorkingSwitch"
        Me.lblConfirmSanpshotWorkingSwitch.Size = New System.Drawing.Size(308, 60)
        Me.lblConfirmSanpshotWorkingSwitch.TabIndex = 139
        Me.lblConfirmSanpshotWorkingSwitch.Text = "Confirm Transfers Between Snapshots and Working Columns"
        Me.lblConfirmSanpshotWorkingSwitch.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'grpRationAmountColumns
        '
        Me.tlpRecipes.SetColumnSpan(Me.grpRationAmountColumns, 7)
        Me.grpRationAmountColumns.Controls.Add(Me.tlpRationAmountColumns)
        Me.grpRationAmountColumns.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpRationAmountColumns.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!)
        Me.grpRationAmountColumns.ForeColor = System.Drawing.Color.MidnightBlue
        Me.grpRationAmountColumns.Location = New System.Drawing.Point(3, 23)
        Me.grpRationAmountColumns.Name = "grpRationAmountColumns"
        Me.tlpRecipes.SetRowSpan(Me.grpRationAmountColumns, 2)
        Me.grpRationAmountColumns.Size = New System.Drawing.Size(365, 144)
        Me.grpRationAmountColumns.TabIndex = 140
        Me.grpRationAmountColumns.TabStop = False
        Me.grpRationAmountColumns.Text = "Ration Amount Columns"
        '
        'tlpRationAmountColumns
        '
        Me.tlpRationAmountColumns.ColumnCount = 5
        Me.tlpRationAmountColumns.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpRationAmountColumns.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.tlpRationAmountColumns.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.tlpRationAmountColumns.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.tlpRationAmountColumns.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.tlpRationAmountColumns.Controls.Add(Me.chkShowAFAmounts, 1, 3)
        Me.tlpRationAmountColumns.Controls.Add(Me.chkShowDMAmounts, 1, 1)
        Me.tlpRationAmountColumns.Controls.Add(Me.chkShowDMPers, 3, 1)
        Me.tlpRationAmountColumns.Controls.Add(Me.chkShowAFPers, 3, 3)
        Me.tlpRationAmountColumns.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpRationAmountColumns.Location = New System.Drawing.Point(3, 27)
        Me.tlpRationAmountColumns.Name = "tlpRationAmountColumns"
        Me.tlpRationAmountColumns.RowCount = 5
        Me.tlpRationAmountColumns.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpRationAmountColumns.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.tlpRationAmountColumns.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.tlpRationAmountColumns.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.tlpRationAmountColumns.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpRationAmountColumns.Size = New System.Drawing.Size(359, 114)
        Me.tlpRationAmountColumns.TabIndex = 0
        '
        'chkShowAFAmounts
        '
        Me.chkShowAFAmounts.AutoSize = True
        Me.chkShowAFAmounts.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkShowAFAmounts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkShowAFAmounts.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.chkShowAFAmounts.Location = New System.Drawing.Point(24, 68)
        Me.chkShowAFAmounts.Margin = New System.Windows.Forms.Padding(5)
        Me.chkShowAFAmounts.Name = "chkShowAFAmounts"
        Me.chkShowAFAmounts.Size = New System.Drawing.Size(140, 25)
        Me.chkShowAFAmounts.TabIndex = 48
        Me.chkShowAFAmounts.Text = "As-Fed"
        Me.chkShowAFAmounts.UseVisualStyleBackColor = True
        '
        'chkShowDMAmounts
        '
        Me.chkShowDMAmounts.AutoSize = True
        Me.chkShowDMAmounts.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkShowDMAmounts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkShowDMAmounts.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.chkShowDMAmounts.Location = New System.Drawing.Point(24, 19)
        Me.chkShowDMAmounts.Margin = New System.Windows.Forms.Padding(5)
        Me.chkShowDMAmounts.Name = "chkShowDMAmounts"
        Me.chkShowDMAmounts.Size = New System.Drawing.Size(140, 25)
        Me.chkShowDMAmounts.TabIndex = 47
        Me.chkShowDMAmounts.Text = "Dry Matter"
        Me.chkShowDMAmounts.UseVisualStyleBackColor = True
        '
        'chkShowDMPers
        '
        Me.chkShowDMPers.AutoSize = True
        Me.chkShowDMPers.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkShowDMPers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkShowDMPers.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.chkShowDMPers.Location = New System.Drawing.Point(193, 19)
        Me.chkShowDMPers.Margin = New System.Windows.Forms.Padding(5)
        Me.chkShowDMPers.Name = "chkShowDMPers"
        Me.chkShowDMPers.Size = New System.Drawing.Size(140, 25)
        Me.chkShowDMPers.TabIndex = 46
        Me.chkShowDMPers.Text = "% Dry Matter"
        Me.chkShowDMPers.UseVisualStyleBackColor = True
        '
        'chkShowAFPers
        '
        Me.chkShowAFPers.AutoSize = True
        Me.chkShowAFPers.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkShowAFPers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkShowAFPers.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.chkShowAFPers.Location = New System.Drawing.Point(193, 68)
        Me.chkShowAFPers.Margin = New System.Windows.Forms.Padding(5)
        Me.chkShowAFPers.Name = "chkShowAFPers"
        Me.chkShowAFPers.Size = New System.Drawing.Size(140, 25)
        Me.chkShowAFPers.TabIndex = 45
        Me.chkShowAFPers.Text = "% As-Fed"
        Me.chkShowAFPers.UseVisualStyleBackColor = True
        '
        'grpRationShots
        '
        Me.tlpRecipes.SetColumnSpan(Me.grpRationShots, 7)
        Me.grpRationShots.Controls.Add(Me.tlp_RationShots)
        Me.grpRationShots.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpRationShots.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!)
        Me.grpRationShots.ForeColor = System.Drawing.Color.MidnightBlue
        Me.grpRationShots.Location = New System.Drawing.Point(3, 213)
        Me.grpRationShots.Name = "grpRationShots"
        Me.tlpRecipes.SetRowSpan(Me.grpRationShots, 7)
        Me.grpRationShots.Size = New System.Drawing.Size(365, 334)
        Me.grpRationShots.TabIndex = 141
        Me.grpRationShots.TabStop = False
        Me.grpRationShots.Text = "Ration Shots"
        '
        'tlp_RationShots
        '
        Me.tlp_RationShots.ColumnCount = 3
        Me.tlp_RationShots.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 65.0!))
        Me.tlp_RationShots.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 35.0!))
        Me.tlp_RationShots.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 69.0!))
        Me.tlp_RationShots.Controls.Add(Me.lblUpdateRS_Feeds, 0, 4)
        Me.tlp_RationShots.Controls.Add(Me.chkUpdateRS_Feeds, 2, 4)
        Me.tlp_RationShots.Controls.Add(Me.lblShowRationShotsWarning, 0, 2)
        Me.tlp_RationShots.Controls.Add(Me.chkShowRationShotsWarning, 2, 2)
        Me.tlp_RationShots.Controls.Add(Me.chkAutoCreateFirstRationShot, 2, 0)
        Me.tlp_RationShots.Controls.Add(Me.lblAutoCreateFirstRationShot, 0, 0)
        Me.tlp_RationShots.Controls.Add(Me.lblRationShotSound, 0, 6)
        Me.tlp_RationShots.Controls.Add(Me.cboRationShotSound, 1, 6)
        Me.tlp_RationShots.Controls.Add(Me.btnPlayRationShotSound, 0, 8)
        Me.tlp_RationShots.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp_RationShots.Location = New System.Drawing.Point(3, 27)
        Me.tlp_RationShots.Name = "tlp_RationShots"
        Me.tlp_RationShots.RowCount = 9
        Me.tlp_RationShots.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.tlp_RationShots.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlp_RationShots.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.tlp_RationShots.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlp_RationShots.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.tlp_RationShots.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlp_RationShots.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlp_RationShots.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlp_RationShots.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tlp_RationShots.Size = New System.Drawing.Size(359, 304)
        Me.tlp_RationShots.TabIndex = 0
        '
        'lblUpdateRS_Feeds
        '
        Me.lblUpdateRS_Feeds.AutoSize = True
        Me.tlp_RationShots.SetColumnSpan(Me.lblUpdateRS_Feeds, 2)
        Me.lblUpdateRS_Feeds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblUpdateRS_Feeds.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.lblUpdateRS_Feeds.Location = New System.Drawing.Point(5, 132)
        Me.lblUpdateRS_Feeds.Margin = New System.Windows.Forms.Padding(5, 8, 5, 5)
        Me.lblUpdateRS_Feeds.Name = "lblUpdateRS_Feeds"
        Me.lblUpdateRS_Feeds.Size = New System.Drawing.Size(279, 22)
        Me.lblUpdateRS_Feeds.TabIndex = 140
        Me.lblUpdateRS_Feeds.Text = "Update Feed Edits On Ration Shots"
        Me.lblUpdateRS_Feeds.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkUpdateRS_Feeds
        '
        Me.chkUpdateRS_Feeds.AutoSize = True
        Me.chkUpdateRS_Feeds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkUpdateRS_Feeds.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkUpdateRS_Feeds.Location = New System.Drawing.Point(295, 134)
        Me.chkUpdateRS_Feeds.Margin = New System.Windows.Forms.Padding(6, 10, 6, 6)
        Me.chkUpdateRS_Feeds.Name = "chkUpdateRS_Feeds"
        Me.chkUpdateRS_Feeds.Size = New System.Drawing.Size(58, 19)
        Me.chkUpdateRS_Feeds.TabIndex = 139
        Me.chkUpdateRS_Feeds.UseVisualStyleBackColor = True
        '
        'lblShowRationShotsWarning
        '
        Me.lblShowRationShotsWarning.AutoSize = True
        Me.tlp_RationShots.SetColumnSpan(Me.lblShowRationShotsWarning, 2)
        Me.lblShowRationShotsWarning.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblShowRationShotsWarning.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.lblShowRationShotsWarning.Location = New System.Drawing.Point(5, 70)
        Me.lblShowRationShotsWarning.Margin = New System.Windows.Forms.Padding(5, 8, 5, 5)
        Me.lblShowRationShotsWarning.Name = "lblShowRationShotsWarning"
        Me.lblShowRationShotsWarning.Size = New System.Drawing.Size(279, 22)
        Me.lblShowRationShotsWarning.TabIndex = 138
        Me.lblShowRationShotsWarning.Text = "Show Ration Shots Loss Warning" & ChrW(13) & ChrW(10)
        Me.lblShowRationShotsWarning.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkShowRationShotsWarning
        '
        Me.chkShowRationShotsWarning.AutoSize = True
        Me.chkShowRationShotsWarning.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkShowRationShotsWarning.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowRationShotsWarning.Location = New System.Drawing.Point(295, 72)
        Me.chkShowRationShotsWarning.Margin = New System.Windows.Forms.Padding(6, 10, 6, 6)
        Me.chkShowRationShotsWarning.Name = "chkShowRationShotsWarning"
        Me.chkShowRationShotsWarning.Size = New System.Drawing.Size(58, 19)
        Me.chkShowRationShotsWarning.TabIndex = 137
        Me.chkShowRationShotsWarning.UseVisualStyleBackColor = True
        '
        'chkAutoCreateFirstRationShot
        '
        Me.chkAutoCreateFirstRationShot.AutoSize = True
        Me.chkAutoCreateFirstRationShot.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkAutoCreateFirstRationShot.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAutoCreateFirstRationShot.Location = New System.Drawing.Point(294, 10)
        Me.chkAutoCreateFirstRationShot.Margin = New System.Windows.Forms.Padding(5, 10, 5, 5)
        Me.chkAutoCreateFirstRationShot.Name = "chkAutoCreateFirstRationShot"
        Me.chkAutoCreateFirstRationShot.Size = New System.Drawing.Size(60, 20)
        Me.chkAutoCreateFirstRationShot.TabIndex = 136
    End Sub

End Class

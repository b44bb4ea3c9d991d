Partial Class frmSettingsFileGenerator
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Me.tlpRationTabsButtons.Size = New System.Drawing.Size(341, 40)
        Me.tlpRationTabsButtons.TabIndex = 10
        '
        'btnRationTabs_SelectAll
        '
        Me.btnRationTabs_SelectAll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnRationTabs_SelectAll.Location = New System.Drawing.Point(9, 8)
        Me.btnRationTabs_SelectAll.Margin = New System.Windows.Forms.Padding(9, 8, 9, 8)
        Me.btnRationTabs_SelectAll.Name = "btnRationTabs_SelectAll"
        Me.btnRationTabs_SelectAll.Size = New System.Drawing.Size(152, 24)
        Me.btnRationTabs_SelectAll.TabIndex = 2
        Me.btnRationTabs_SelectAll.Text = "Select All"
        Me.btnRationTabs_SelectAll.UseVisualStyleBackColor = True
        '
        'btnRationTabs_ClearAll
        '
        Me.btnRationTabs_ClearAll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnRationTabs_ClearAll.Location = New System.Drawing.Point(179, 8)
        Me.btnRationTabs_ClearAll.Margin = New System.Windows.Forms.Padding(9, 8, 9, 8)
        Me.btnRationTabs_ClearAll.Name = "btnRationTabs_ClearAll"
        Me.btnRationTabs_ClearAll.Size = New System.Drawing.Size(153, 24)
        Me.btnRationTabs_ClearAll.TabIndex = 3
        Me.btnRationTabs_ClearAll.Text = "Clear All"
        Me.btnRationTabs_ClearAll.UseVisualStyleBackColor = True
        '
        'clbRationTabs
        '
        Me.clbRationTabs.CheckOnClick = True
        Me.clbRationTabs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.clbRationTabs.FormattingEnabled = True
        Me.clbRationTabs.Items.AddRange(New Object() {"Ration Outputs", "AA Supp. Tool", "CNCPS", "Min/Vit", "Additives", "Amino Acids", "Met E & P", "P & E", "PRT Pools", "CHO Pools", "CHO Ferm", "PRT Dig", "Fatty Acids", "Mycotoxins"})
        Me.clbRationTabs.Location = New System.Drawing.Point(9, 272)
        Me.clbRationTabs.Margin = New System.Windows.Forms.Padding(9, 0, 9, 8)
        Me.clbRationTabs.Name = "clbRationTabs"
        Me.clbRationTabs.Size = New System.Drawing.Size(323, 124)
        Me.clbRationTabs.TabIndex = 4
        '
        'lblRationTabs
        '
        Me.lblRationTabs.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblRationTabs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblRationTabs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRationTabs.ForeColor = System.Drawing.Color.Black
        Me.lblRationTabs.Location = New System.Drawing.Point(3, 234)
        Me.lblRationTabs.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.lblRationTabs.Name = "lblRationTabs"
        Me.lblRationTabs.Size = New System.Drawing.Size(335, 36)
        Me.lblRationTabs.TabIndex = 2
        Me.lblRationTabs.Text = "Ration Tabs"
        Me.lblRationTabs.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'lblRecipeScreenTabs
        '
        Me.lblRecipeScreenTabs.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblRecipeScreenTabs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblRecipeScreenTabs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRecipeScreenTabs.ForeColor = System.Drawing.Color.Black
        Me.lblRecipeScreenTabs.Location = New System.Drawing.Point(3, 2)
        Me.lblRecipeScreenTabs.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.lblRecipeScreenTabs.Name = "lblRecipeScreenTabs"
        Me.lblRecipeScreenTabs.Size = New System.Drawing.Size(335, 36)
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
        Me.clbRecipeScreenTabs.Location = New System.Drawing.Point(9, 40)
        Me.clbRecipeScreenTabs.Margin = New System.Windows.Forms.Padding(9, 0, 9, 8)
        Me.clbRecipeScreenTabs.Name = "clbRecipeScreenTabs"
        Me.clbRecipeScreenTabs.Size = New System.Drawing.Size(323, 124)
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
        Me.tlpRecipeScreenTabButtons.Location = New System.Drawing.Point(0, 172)
        Me.tlpRecipeScreenTabButtons.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpRecipeScreenTabButtons.Name = "tlpRecipeScreenTabButtons"
        Me.tlpRecipeScreenTabButtons.RowCount = 1
        Me.tlpRecipeScreenTabButtons.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpRecipeScreenTabButtons.Size = New System.Drawing.Size(341, 40)
        Me.tlpRecipeScreenTabButtons.TabIndex = 9
        '
        'btnRecipeTabs_SelectAll
        '
        Me.btnRecipeTabs_SelectAll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnRecipeTabs_SelectAll.Location = New System.Drawing.Point(9, 8)
        Me.btnRecipeTabs_SelectAll.Margin = New System.Windows.Forms.Padding(9, 8, 9, 8)
        Me.btnRecipeTabs_SelectAll.Name = "btnRecipeTabs_SelectAll"
        Me.btnRecipeTabs_SelectAll.Size = New System.Drawing.Size(152, 24)
        Me.btnRecipeTabs_SelectAll.TabIndex = 2
        Me.btnRecipeTabs_SelectAll.Text = "Select All"
        Me.btnRecipeTabs_SelectAll.UseVisualStyleBackColor = True
        '
        'btnRecipeTabs_ClearAll
        '
        Me.btnRecipeTabs_ClearAll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnRecipeTabs_ClearAll.Location = New System.Drawing.Point(179, 8)
        Me.btnRecipeTabs_ClearAll.Margin = New System.Windows.Forms.Padding(9, 8, 9, 8)
        Me.btnRecipeTabs_ClearAll.Name = "btnRecipeTabs_ClearAll"
        Me.btnRecipeTabs_ClearAll.Size = New System.Drawing.Size(153, 24)
        Me.btnRecipeTabs_ClearAll.TabIndex = 3
        Me.btnRecipeTabs_ClearAll.Text = "Clear All"
        Me.btnRecipeTabs_ClearAll.UseVisualStyleBackColor = True
        '
        'txtCustomReportsLabel
        '
        Me.txtCustomReportsLabel.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtCustomReportsLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCustomReportsLabel.Location = New System.Drawing.Point(22, 542)
        Me.txtCustomReportsLabel.Margin = New System.Windows.Forms.Padding(22, 2, 22, 2)
        Me.txtCustomReportsLabel.Name = "txtCustomReportsLabel"
        Me.txtCustomReportsLabel.Size = New System.Drawing.Size(297, 26)
        Me.txtCustomReportsLabel.TabIndex = 15
        '
        'chkShowCustomReports
        '
        Me.chkShowCustomReports.AutoSize = True
        Me.chkShowCustomReports.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkShowCustomReports.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkShowCustomReports.ForeColor = System.Drawing.Color.Black
        Me.chkShowCustomReports.Location = New System.Drawing.Point(377, 502)
        Me.chkShowCustomReports.Margin = New System.Windows.Forms.Padding(36, 2, 36, 2)
        Me.chkShowCustomReports.Name = "chkShowCustomReports"
        Me.tlpRecipes2.SetRowSpan(Me.chkShowCustomReports, 2)
        Me.chkShowCustomReports.Size = New System.Drawing.Size(269, 76)
        Me.chkShowCustomReports.TabIndex = 16
        Me.chkShowCustomReports.Text = "Show Add/Edit/Remove Custom Reports Button"
        Me.chkShowCustomReports.UseVisualStyleBackColor = True
        '
        'stiRecipes
        '
        Me.stiRecipes.AttachedControl = Me.SuperTabControlPanel4
        Me.stiRecipes.GlobalItem = False
        Me.stiRecipes.Name = "stiRecipes"
        Me.stiRecipes.Text = "Recipe Screen Options"
        '
        'SuperTabControlPanel5
        '
        Me.SuperTabControlPanel5.Controls.Add(Me.tlpCompanyInfo)
        Me.SuperTabControlPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SuperTabControlPanel5.Location = New System.Drawing.Point(276, 0)
        Me.SuperTabControlPanel5.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.SuperTabControlPanel5.Name = "SuperTabControlPanel5"
        Me.SuperTabControlPanel5.Size = New System.Drawing.Size(682, 596)
        Me.SuperTabControlPanel5.TabIndex = 0
        Me.SuperTabControlPanel5.TabItem = Me.stiCompanyInfo
        '
        'tlpCompanyInfo
        '
        Me.tlpCompanyInfo.ColumnCount = 5
        Me.tlpCompanyInfo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 200.0!))
        Me.tlpCompanyInfo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 156.0!))
        Me.tlpCompanyInfo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 156.0!))
        Me.tlpCompanyInfo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 156.0!))
        Me.tlpCompanyInfo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpCompanyInfo.Controls.Add(Me.txtSecondaryCompanyID, 1, 2)
        Me.tlpCompanyInfo.Controls.Add(Me.lblSecondaryCompanyID, 0, 2)
        Me.tlpCompanyInfo.Controls.Add(Me.chkSetCompanyID, 1, 3)
        Me.tlpCompanyInfo.Controls.Add(Me.chkUseRegionalSettings, 0, 11)
        Me.tlpCompanyInfo.Controls.Add(Me.cboLanguage, 1, 12)
        Me.tlpCompanyInfo.Controls.Add(Me.lblLanguage, 0, 12)
        Me.tlpCompanyInfo.Controls.Add(Me.txtCompanyID, 1, 1)
        Me.tlpCompanyInfo.Controls.Add(Me.lblCompanyID, 0, 1)
        Me.tlpCompanyInfo.Controls.Add(Me.txtCompanyFax, 1, 9)
        Me.tlpCompanyInfo.Controls.Add(Me.txtCompanyPhone, 1, 7)
        Me.tlpCompanyInfo.Controls.Add(Me.lblCompanyFax, 0, 9)
        Me.tlpCompanyInfo.Controls.Add(Me.lblCompanyPhone, 0, 7)
        Me.tlpCompanyInfo.Controls.Add(Me.lblCompanyName, 0, 5)
        Me.tlpCompanyInfo.Controls.Add(Me.txtCompanyName, 1, 5)
        Me.tlpCompanyInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpCompanyInfo.Location = New System.Drawing.Point(0, 0)
        Me.tlpCompanyInfo.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tlpCompanyInfo.Name = "tlpCompanyInfo"
        Me.tlpCompanyInfo.RowCount = 16
        Me.tlpCompanyInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 8.0!))
        Me.tlpCompanyInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpCompanyInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpCompanyInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpCompanyInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpCompanyInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpCompanyInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 16.0!))
        Me.tlpCompanyInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpCompanyInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 16.0!))
        Me.tlpCompanyInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpCompanyInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpCompanyInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpCompanyInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpCompanyInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpCompanyInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpCompanyInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpCompanyInfo.Size = New System.Drawing.Size(682, 596)
        Me.tlpCompanyInfo.TabIndex = 1
        '
        'txtSecondaryCompanyID
        '
        Me.tlpCompanyInfo.SetColumnSpan(Me.txtSecondaryCompanyID, 3)
        Me.txtSecondaryCompanyID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtSecondaryCompanyID.Enabled = False
        Me.txtSecondaryCompanyID.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSecondaryCompanyID.Location = New System.Drawing.Point(204, 56)
        Me.txtSecondaryCompanyID.Margin = New System.Windows.Forms.Padding(4, 8, 44, 4)
        Me.txtSecondaryCompanyID.Name = "txtSecondaryCompanyID"
        Me.txtSecondaryCompanyID.Size = New System.Drawing.Size(420, 26)
        Me.txtSecondaryCompanyID.TabIndex = 41
        Me.txtSecondaryCompanyID.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblSecondaryCompanyID
        '
        Me.lblSecondaryCompanyID.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblSecondaryCompanyID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSecondaryCompanyID.ForeColor = System.Drawing.Color.Black
        Me.lblSecondaryCompanyID.Location = New System.Drawing.Point(4, 52)
        Me.lblSecondaryCompanyID.Margin = New System.Windows.Forms.Padding(4)
        Me.lblSecondaryCompanyID.Name = "lblSecondaryCompanyID"
        Me.lblSecondaryCompanyID.Size = New System.Drawing.Size(192, 32)
        Me.lblSecondaryCompanyID.TabIndex = 40
        Me.lblSecondaryCompanyID.Text = "Secondary Company ID"
        Me.lblSecondaryCompanyID.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'chkSetCompanyID
        '
        Me.chkSetCompanyID.AutoSize = True
        Me.chkSetCompanyID.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tlpCompanyInfo.SetColumnSpan(Me.chkSetCompanyID, 2)
        Me.chkSetCompanyID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkSetCompanyID.ForeColor = System.Drawing.Color.Black
        Me.chkSetCompanyID.Location = New System.Drawing.Point(236, 92)
        Me.chkSetCompanyID.Margin = New System.Windows.Forms.Padding(36, 4, 36, 4)
        Me.chkSetCompanyID.Name = "chkSetCompanyID"
        Me.chkSetCompanyID.Size = New System.Drawing.Size(240, 32)
        Me.chkSetCompanyID.TabIndex = 1
        Me.chkSetCompanyID.Text = "Set Company ID"
        Me.chkSetCompanyID.UseVisualStyleBackColor = True
        '
        'chkUseRegionalSettings
        '
        Me.chkUseRegionalSettings.AutoSize = True
        Me.chkUseRegionalSettings.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tlpCompanyInfo.SetColumnSpan(Me.chkUseRegionalSettings, 4)
        Me.chkUseRegionalSettings.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkUseRegionalSettings.ForeColor = System.Drawing.Color.Black
        Me.chkUseRegionalSettings.Location = New System.Drawing.Point(44, 363)
        Me.chkUseRegionalSettings.Margin = New System.Windows.Forms.Padding(44, 3, 44, 3)
        Me.chkUseRegionalSettings.Name = "chkUseRegionalSettings"
        Me.chkUseRegionalSettings.Size = New System.Drawing.Size(580, 34)
        Me.chkUseRegionalSettings.TabIndex = 39
        Me.chkUseRegionalSettings.Text = "Select Language Based on Windows Regional Settings"
        Me.chkUseRegionalSettings.UseVisualStyleBackColor = True
        '
        'cboLanguage
        '
        Me.tlpCompanyInfo.SetColumnSpan(Me.cboLanguage, 3)
        Me.cboLanguage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboLanguage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLanguage.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboLanguage.FormattingEnabled = True
        Me.cboLanguage.Items.AddRange(New Object() {"English", "Spanish", "Portuguese", "French (Canadian)"})
        Me.cboLanguage.Location = New System.Drawing.Point(204, 409)
        Me.cboLanguage.Margin = New System.Windows.Forms.Padding(4, 9, 89, 4)
        Me.cboLanguage.Name = "cboLanguage"
        Me.cboLanguage.Size = New System.Drawing.Size(375, 24)
        Me.cboLanguage.TabIndex = 38
        '
        'lblLanguage
        '
        Me.lblLanguage.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblLanguage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblLanguage.ForeColor = System.Drawing.Color.Black
        Me.lblLanguage.Location = New System.Drawing.Point(4, 404)
        Me.lblLanguage.Margin = New System.Windows.Forms.Padding(4)
        Me.lblLanguage.Name = "lblLanguage"
        Me.lblLanguage.Size = New System.Drawing.Size(192, 32)
        Me.lblLanguage.TabIndex = 19
        Me.lblLanguage.Text = "Language"
        Me.lblLanguage.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'txtCompanyID
        '
        Me.tlpCompanyInfo.SetColumnSpan(Me.txtCompanyID, 3)
        Me.txtCompanyID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtCompanyID.Enabled = False
        Me.txtCompanyID.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCompanyID.Location = New System.Drawing.Point(204, 16)
        Me.txtCompanyID.Margin = New System.Windows.Forms.Padding(4, 8, 44, 4)
        Me.txtCompanyID.Name = "txtCompanyID"
        Me.txtCompanyID.Size = New System.Drawing.Size(420, 26)
        Me.txtCompanyID.TabIndex = 16
        Me.txtCompanyID.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblCompanyID
        '
        Me.lblCompanyID.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblCompanyID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCompanyID.ForeColor = System.Drawing.Color.Black
        Me.lblCompanyID.Location = New System.Drawing.Point(4, 12)
        Me.lblCompanyID.Margin = New System.Windows.Forms.Padding(4)
        Me.lblCompanyID.Name = "lblCompanyID"
        Me.lblCompanyID.Size = New System.Drawing.Size(192, 32)
        Me.lblCompanyID.TabIndex = 15
        Me.lblCompanyID.Text = "Company ID"
        Me.lblCompanyID.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'txtCompanyFax
        '
        Me.tlpCompanyInfo.SetColumnSpan(Me.txtCompanyFax, 3)
        Me.txtCompanyFax.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtCompanyFax.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCompanyFax.Location = New System.Drawing.Point(204, 288)
        Me.txtCompanyFax.Margin = New System.Windows.Forms.Padding(4, 8, 44, 4)
        Me.txtCompanyFax.Name = "txtCompanyFax"
        Me.txtCompanyFax.Size = New System.Drawing.Size(420, 26)
        Me.txtCompanyFax.TabIndex = 14
        Me.txtCompanyFax.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCompanyPhone
        '
        Me.tlpCompanyInfo.SetColumnSpan(Me.txtCompanyPhone, 3)
        Me.txtCompanyPhone.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtCompanyPhone.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCompanyPhone.Location = New System.Drawing.Point(204, 232)
        Me.txtCompanyPhone.Margin = New System.Windows.Forms.Padding(4, 8, 44, 4)
        Me.txtCompanyPhone.Name = "txtCompanyPhone"
        Me.txtCompanyPhone.Size = New System.Drawing.Size(420, 26)
        Me.txtCompanyPhone.TabIndex = 13
        Me.txtCompanyPhone.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblCompanyFax
        '
        Me.lblCompanyFax.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblCompanyFax.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCompanyFax.ForeColor = System.Drawing.Color.Black
        Me.lblCompanyFax.Location = New System.Drawing.Point(4, 284)
        Me.lblCompanyFax.Margin = New System.Windows.Forms.Padding(4)
        Me.lblCompanyFax.Name = "lblCompanyFax"
        Me.lblCompanyFax.Size = New System.Drawing.Size(192, 32)
        Me.lblCompanyFax.TabIndex = 12
        Me.lblCompanyFax.Text = "Company Fax"
        Me.lblCompanyFax.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'lblCompanyPhone
        '
        Me.lblCompanyPhone.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblCompanyPhone.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCompanyPhone.ForeColor = System.Drawing.Color.Black
        Me.lblCompanyPhone.Location = New System.Drawing.Point(4, 228)
        Me.lblCompanyPhone.Margin = New System.Windows.Forms.Padding(4)
        Me.lblCompanyPhone.Name = "lblCompanyPhone"
        Me.lblCompanyPhone.Size = New System.Drawing.Size(192, 32)
        Me.lblCompanyPhone.TabIndex = 11
        Me.lblCompanyPhone.Text = "Company Phone"
        Me.lblCompanyPhone.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'lblCompanyName
        '
        Me.lblCompanyName.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblCompanyName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCompanyName.ForeColor = System.Drawing.Color.Black
        Me.lblCompanyName.Location = New System.Drawing.Point(4, 172)
        Me.lblCompanyName.Margin = New System.Windows.Forms.Padding(4)
        Me.lblCompanyName.Name = "lblCompanyName"
        Me.lblCompanyName.Size = New System.Drawing.Size(192, 32)
        Me.lblCompanyName.TabIndex = 9
        Me.lblCompanyName.Text = "Company Name"
        Me.lblCompanyName.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'txtCompanyName
        '
        Me.tlpCompanyInfo.SetColumnSpan(Me.txtCompanyName, 3)
        Me.txtCompanyName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtCompanyName.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCompanyName.Location = New System.Drawing.Point(204, 176)
        Me.txtCompanyName.Margin = New System.Windows.Forms.Padding(4, 8, 44, 4)
        Me.txtCompanyName.Name = "txtCompanyName"
        Me.txtCompanyName.Size = New System.Drawing.Size(420, 26)
        Me.txtCompanyName.TabIndex = 10
        Me.txtCompanyName.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'stiCompanyInfo
        '
        Me.stiCompanyInfo.AttachedControl = Me.SuperTabControlPanel5
        Me.stiCompanyInfo.GlobalItem = False
        Me.stiCompanyInfo.Name = "stiCompanyInfo"
        Me.stiCompanyInfo.Text = "Company Information"
        '
        'SuperTabControlPanel2
        '
        Me.SuperTabControlPanel2.Controls.Add(Me.tlpFarmsLocationsCattle)
        Me.SuperTabControlPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SuperTabControlPanel2.Location = New System.Drawing.Point(276, 0)
        Me.SuperTabControlPanel2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.SuperTabControlPanel2.Name = "SuperTabControlPanel2"
        Me.SuperTabControlPanel2.Size = New System.Drawing.Size(682, 596)
        Me.SuperTabControlPanel2.TabIndex = 0
        Me.SuperTabControlPanel2.TabItem = Me.stiFarmLocationsCattle
        '
        'tlpFarmsLocationsCattle
        '
        Me.tlpFarmsLocationsCattle.ColumnCount = 1
        Me.tlpFarmsLocationsCattle.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpFarmsLocationsCattle.Controls.Add(Me.lblFarmScreenOptions, 0, 0)
        Me.tlpFarmsLocationsCattle.Controls.Add(Me.lblLocationsScreenOptions, 0, 3)
        Me.tlpFarmsLocationsCattle.Controls.Add(Me.lblCattleScreenOptions, 0, 6)
        Me.tlpFarmsLocationsCattle.Controls.Add(Me.tlpFarmScreenOptions, 0, 1)
        Me.tlpFarmsLocationsCattle.Controls.Add(Me.tlpLocationScreenOptions, 0, 4)
        Me.tlpFarmsLocationsCattle.Controls.Add(Me.tlpCattleScreenOptions, 0, 7)
        Me.tlpFarmsLocationsCattle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpFarmsLocationsCattle.Location = New System.Drawing.Point(0, 0)
        Me.tlpFarmsLocationsCattle.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tlpFarmsLocationsCattle.Name = "tlpFarmsLocationsCattle"
        Me.tlpFarmsLocationsCattle.RowCount = 9
        Me.tlpFarmsLocationsCattle.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpFarmsLocationsCattle.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.tlpFarmsLocationsCattle.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpFarmsLocationsCattle.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpFarmsLocationsCattle.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpFarmsLocationsCattle.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.tlpFarmsLocationsCattle.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpFarmsLocationsCattle.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpFarmsLocationsCattle.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.tlpFarmsLocationsCattle.Size = New System.Drawing.Size(682, 596)
        Me.tlpFarmsLocationsCattle.TabIndex = 1
        '
        'lblFarmScreenOptions
        '
        Me.lblFarmScreenOptions.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblFarmScreenOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFarmScreenOptions.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFarmScreenOptions.ForeColor = System.Drawing.Color.Black
        Me.lblFarmScreenOptions.Location = New System.Drawing.Point(3, 2)
        Me.lblFarmScreenOptions.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.lblFarmScreenOptions.Name = "lblFarmScreenOptions"
        Me.lblFarmScreenOptions.Size = New System.Drawing.Size(676, 36)
        Me.lblFarmScreenOptions.TabIndex = 0
        Me.lblFarmScreenOptions.Text = "Farm-Level Report Options"
        Me.lblFarmScreenOptions.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'lblLocationsScreenOptions
        '
        Me.lblLocationsScreenOptions.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblLocationsScreenOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblLocationsScreenOptions.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLocationsScreenOptions.ForeColor = System.Drawing.Color.Black
        Me.lblLocationsScreenOptions.Location = New System.Drawing.Point(3, 227)
        Me.lblLocationsScreenOptions.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.lblLocationsScreenOptions.Name = "lblLocationsScreenOptions"
        Me.lblLocationsScreenOptions.Size = New System.Drawing.Size(676, 36)
        Me.lblLocationsScreenOptions.TabIndex = 1
        Me.lblLocationsScreenOptions.Text = "Locations Screen Options"
        Me.lblLocationsScreenOptions.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'lblCattleScreenOptions
        '
        Me.lblCattleScreenOptions.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblCattleScreenOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCattleScreenOptions.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCattleScreenOptions.ForeColor = System.Drawing.Color.Black
        Me.lblCattleScreenOptions.Location = New System.Drawing.Point(3, 412)
        Me.lblCattleScreenOptions.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.lblCattleScreenOptions.Name = "lblCattleScreenOptions"
        Me.lblCattleScreenOptions.Size = New System.Drawing.Size(676, 36)
        Me.lblCattleScreenOptions.TabIndex = 2
        Me.lblCattleScreenOptions.Text = "Cattle Screen Options"
        Me.lblCattleScreenOptions.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'tlpFarmScreenOptions
        '
        Me.tlpFarmScreenOptions.ColumnCount = 3
        Me.tlpFarmScreenOptions.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpFarmScreenOptions.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpFarmScreenOptions.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpFarmScreenOptions.Controls.Add(Me.chkShowMultiGroupReport, 0, 0)
        Me.tlpFarmScreenOptions.Controls.Add(Me.chkShowGroupRationComparisonReport, 1, 0)
        Me.tlpFarmScreenOptions.Controls.Add(Me.chkShowMultiGroupCustomReport, 2, 0)
        Me.tlpFarmScreenOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpFarmScreenOptions.Location = New System.Drawing.Point(0, 40)
        Me.tlpFarmScreenOptions.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpFarmScreenOptions.Name = "tlpFarmScreenOptions"
        Me.tlpFarmScreenOptions.RowCount = 1
        Me.tlpFarmScreenOptions.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpFarmScreenOptions.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.tlpFarmScreenOptions.Size = New System.Drawing.Size(682, 80)
        Me.tlpFarmScreenOptions.TabIndex = 3
        '
        'chkShowMultiGroupReport
        '
        Me.chkShowMultiGroupReport.AutoSize = True
        Me.chkShowMultiGroupReport.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkShowMultiGroupReport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkShowMultiGroupReport.ForeColor = System.Drawing.Color.Black
        Me.chkShowMultiGroupReport.Location = New System.Drawing.Point(18, 4)
        Me.chkShowMultiGroupReport.Margin = New System.Windows.Forms.Padding(18, 4, 18, 4)
        Me.chkShowMultiGroupReport.Name = "chkShowMultiGroupReport"
        Me.chkShowMultiGroupReport.Size = New System.Drawing.Size(191, 72)
        Me.chkShowMultiGroupReport.TabIndex = 0
        Me.chkShowMultiGroupReport.Text = "Show Multi-Group Report"
        Me.chkShowMultiGroupReport.UseVisualStyleBackColor = True
        '
        'chkShowGroupRationComparisonReport
        '
        Me.chkShowGroupRationComparisonReport.AutoSize = True
        Me.chkShowGroupRationComparisonReport.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkShowGroupRationComparisonReport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkShowGroupRationComparisonReport.ForeColor = System.Drawing.Color.Black
        Me.chkShowGroupRationComparisonReport.Location = New System.Drawing.Point(245, 4)
        Me.chkShowGroupRationComparisonReport.Margin = New System.Windows.Forms.Padding(18, 4, 18, 4)
        Me.chkShowGroupRationComparisonReport.Name = "chkShowGroupRationComparisonReport"
        Me.chkShowGroupRationComparisonReport.Size = New System.Drawing.Size(191, 72)
        Me.chkShowGroupRationComparisonReport.TabIndex = 1
        Me.chkShowGroupRationComparisonReport.Text = "Show Group/Ration Comparison Report"
        Me.chkShowGroupRationComparisonReport.UseVisualStyleBackColor = True
        '
        'chkShowMultiGroupCustomReport
        '
        Me.chkShowMultiGroupCustomReport.AutoSize = True
        Me.chkShowMultiGroupCustomReport.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkShowMultiGroupCustomReport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkShowMultiGroupCustomReport.ForeColor = System.Drawing.Color.Black
        Me.chkShowMultiGroupCustomReport.Location = New System.Drawing.Point(472, 4)
        Me.chkShowMultiGroupCustomReport.Margin = New System.Windows.Forms.Padding(18, 4, 18, 4)
        Me.chkShowMultiGroupCustomReport.Name = "chkShowMultiGroupCustomReport"
        Me.chkShowMultiGroupCustomReport.Size = New System.Drawing.Size(192, 72)
        Me.chkShowMultiGroupCustomReport.TabIndex = 2
        Me.chkShowMultiGroupCustomReport.Text = "Show Multi-Group Custom Report"
        Me.chkShowMultiGroupCustomReport.UseVisualStyleBackColor = True
        '
        'tlpLocationScreenOptions
        '
        Me.tlpLocationScreenOptions.ColumnCount = 3
        Me.tlpLocationScreenOptions.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpLocationScreenOptions.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpLocationScreenOptions.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpLocationScreenOptions.Controls.Add(Me.chkLocationsShowFullInputs, 1, 0)
        Me.tlpLocationScreenOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpLocationScreenOptions.Location = New System.Drawing.Point(0, 265)
        Me.tlpLocationScreenOptions.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpLocationScreenOptions.Name = "tlpLocationScreenOptions"
        Me.tlpLocationScreenOptions.RowCount = 1
        Me.tlpLocationScreenOptions.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpLocationScreenOptions.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpLocationScreenOptions.Size = New System.Drawing.Size(682, 40)
        Me.tlpLocationScreenOptions.TabIndex = 4
        '
        'chkLocationsShowFullInputs
        '
        Me.chkLocationsShowFullInputs.AutoSize = True
        Me.chkLocationsShowFullInputs.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkLocationsShowFullInputs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkLocationsShowFullInputs.ForeColor = System.Drawing.Color.Black
        Me.chkLocationsShowFullInputs.Location = New System.Drawing.Point(236, 4)
        Me.chkLocationsShowFullInputs.Margin = New System.Windows.Forms.Padding(9, 4, 9, 4)
        Me.chkLocationsShowFullInputs.Name = "chkLocationsShowFullInputs"
        Me.chkLocationsShowFullInputs.Size = New System.Drawing.Size(209, 32)
        Me.chkLocationsShowFullInputs.TabIndex = 0
        Me.chkLocationsShowFullInputs.Text = "Show Full Inputs List"
        Me.chkLocationsShowFullInputs.UseVisualStyleBackColor = True
        '
        'tlpCattleScreenOptions
        '
        Me.tlpCattleScreenOptions.ColumnCount = 3
        Me.tlpCattleScreenOptions.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpCattleScreenOptions.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpCattleScreenOptions.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpCattleScreenOptions.Controls.Add(Me.chkCattleShowFullInputs, 1, 0)
        Me.tlpCattleScreenOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpCattleScreenOptions.Location = New System.Drawing.Point(0, 450)
        Me.tlpCattleScreenOptions.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpCattleScreenOptions.Name = "tlpCattleScreenOptions"
        Me.tlpCattleScreenOptions.RowCount = 1
        Me.tlpCattleScreenOptions.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpCattleScreenOptions.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpCattleScreenOptions.Size = New System.Drawing.Size(682, 40)
        Me.tlpCattleScreenOptions.TabIndex = 5
        '
        'chkCattleShowFullInputs
        '
        Me.chkCattleShowFullInputs.AutoSize = True
        Me.chkCattleShowFullInputs.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkCattleShowFullInputs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkCattleShowFullInputs.ForeColor = System.Drawing.Color.Black
        Me.chkCattleShowFullInputs.Location = New System.Drawing.Point(236, 4)
        Me.chkCattleShowFullInputs.Margin = New System.Windows.Forms.Padding(9, 4, 9, 4)
        Me.chkCattleShowFullInputs.Name = "chkCattleShowFullInputs"
        Me.chkCattleShowFullInputs.Size = New System.Drawing.Size(209, 32)
        Me.chkCattleShowFullInputs.TabIndex = 1
        Me.chkCattleShowFullInputs.Text = "Show Full Inputs List"
        Me.chkCattleShowFullInputs.UseVisualStyleBackColor = True
        '
        'stiFarmLocationsCattle
        '
        Me.stiFarmLocationsCattle.AttachedControl = Me.SuperTabControlPanel2
        Me.stiFarmLocationsCattle.GlobalItem = False
        Me.stiFarmLocationsCattle.Name = "stiFarmLocationsCattle"
        Me.stiFarmLocationsCattle.Text = "Farm / Locations / Cattle Screen Options"
        '
        'SuperTabControlPanel11
        '
        Me.SuperTabControlPanel11.Controls.Add(Me.tlpReconciling)
        Me.SuperTabControlPanel11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SuperTabControlPanel11.Location = New System.Drawing.Point(276, 0)
        Me.SuperTabControlPanel11.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.SuperTabControlPanel11.Name = "SuperTabControlPanel11"
        Me.SuperTabControlPanel11.Size = New System.Drawing.Size(682, 596)
        Me.SuperTabControlPanel11.TabIndex = 0
        Me.SuperTabControlPanel11.TabItem = Me.stiReconciling
        '
        'tlpReconciling
        '
        Me.tlpReconciling.ColumnCount = 1
        Me.tlpReconciling.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpReconciling.Controls.Add(Me.chkFarm_Feeds_Reconciling, 0, 2)
        Me.tlpReconciling.Controls.Add(Me.tlpFeedbanks_Reconciling, 0, 1)
        Me.tlpReconciling.Controls.Add(Me.tlpFeedPricing_Reconciling, 0, 0)
        Me.tlpReconciling.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpReconciling.Location = New System.Drawing.Point(0, 0)
        Me.tlpReconciling.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tlpReconciling.Name = "tlpReconciling"
        Me.tlpReconciling.RowCount = 3
        Me.tlpReconciling.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.tlpReconciling.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.tlpReconciling.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpReconciling.Size = New System.Drawing.Size(682, 596)
        Me.tlpReconciling.TabIndex = 0
        '
        'chkFarm_Feeds_Reconciling
        '
        Me.chkFarm_Feeds_Reconciling.AutoSize = True
        Me.chkFarm_Feeds_Reconciling.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkFarm_Feeds_Reconciling.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkFarm_Feeds_Reconciling.Location = New System.Drawing.Point(22, 559)
        Me.chkFarm_Feeds_Reconciling.Margin = New System.Windows.Forms.Padding(22, 4, 22, 4)
        Me.chkFarm_Feeds_Reconciling.Name = "chkFarm_Feeds_Reconciling"
        Me.chkFarm_Feeds_Reconciling.Size = New System.Drawing.Size(638, 33)
        Me.chkFarm_Feeds_Reconciling.TabIndex = 3
        Me.chkFarm_Feeds_Reconciling.Text = "Automatically Reconcile Farm Feeds Against Company Feedbanks"
        Me.chkFarm_Feeds_Reconciling.UseVisualStyleBackColor = True
        '
        'tlpFeedbanks_Reconciling
        '
        Me.tlpFeedbanks_Reconciling.ColumnCount = 5
        Me.tlpFeedbanks_Reconciling.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpFeedbanks_Reconciling.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpFeedbanks_Reconciling.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpFeedbanks_Reconciling.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpFeedbanks_Reconciling.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpFeedbanks_Reconciling.Controls.Add(Me.btnFeedbanks_TestConnection, 0, 12)
        Me.tlpFeedbanks_Reconciling.Controls.Add(Me.btnRemoveFeedbank, 0, 10)
        Me.tlpFeedbanks_Reconciling.Controls.Add(Me.btnAddFeedbank, 0, 8)
        Me.tlpFeedbanks_Reconciling.Controls.Add(Me.lstFeedbanks, 0, 7)
        Me.tlpFeedbanks_Reconciling.Controls.Add(Me.txtFeedbanks_Password, 1, 5)
        Me.tlpFeedbanks_Reconciling.Controls.Add(Me.txtFeedbanks_UserName, 1, 4)
        Me.tlpFeedbanks_Reconciling.Controls.Add(Me.txtFeedbanks_Directory, 1, 3)
        Me.tlpFeedbanks_Reconciling.Controls.Add(Me.txtFeedbanks_ServerAddress, 1, 2)
        Me.tlpFeedbanks_Reconciling.Controls.Add(Me.lblFeedbanks_Directory, 0, 3)
        Me.tlpFeedbanks_Reconciling.Controls.Add(Me.lblFeedbanks_Password, 0, 5)
        Me.tlpFeedbanks_Reconciling.Controls.Add(Me.lblFeedbanks_UserName, 0, 4)
        Me.tlpFeedbanks_Reconciling.Controls.Add(Me.lblFeedbanks_ServerAddress, 0, 2)
        Me.tlpFeedbanks_Reconciling.Controls.Add(Me.lblFeedbanks_Reconciling, 0, 0)
        Me.tlpFeedbanks_Reconciling.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpFeedbanks_Reconciling.Location = New System.Drawing.Point(0, 222)
        Me.tlpFeedbanks_Reconciling.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpFeedbanks_Reconciling.Name = "tlpFeedbanks_Reconciling"
        Me.tlpFeedbanks_Reconciling.RowCount = 14
        Me.tlpFeedbanks_Reconciling.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tlpFeedbanks_Reconciling.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.tlpFeedbanks_Reconciling.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.tlpFeedbanks_Reconciling.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.tlpFeedbanks_Reconciling.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.tlpFeedbanks_Reconciling.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.tlpFeedbanks_Reconciling.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpFeedbanks_Reconciling.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpFeedbanks_Reconciling.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tlpFeedbanks_Reconciling.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpFeedbanks_Reconciling.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tlpFeedbanks_Reconciling.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpFeedbanks_Reconciling.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tlpFeedbanks_Reconciling.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpFeedbanks_Reconciling.Size = New System.Drawing.Size(682, 333)
        Me.tlpFeedbanks_Reconciling.TabIndex = 1
        '
        'btnFeedbanks_TestConnection
        '
        Me.tlpFeedbanks_Reconciling.SetColumnSpan(Me.btnFeedbanks_TestConnection, 2)
        Me.btnFeedbanks_TestConnection.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnFeedbanks_TestConnection.Location = New System.Drawing.Point(421, 293)
        Me.btnFeedbanks_TestConnection.Margin = New System.Windows.Forms.Padding(13, 4, 13, 4)
        Me.btnFeedbanks_TestConnection.Name = "btnFeedbanks_TestConnection"
        Me.btnFeedbanks_TestConnection.Size = New System.Drawing.Size(248, 28)
        Me.btnFeedbanks_TestConnection.TabIndex = 36
        Me.btnFeedbanks_TestConnection.Text = "Test Connection"
        Me.btnFeedbanks_TestConnection.UseVisualStyleBackColor = True
        '
        'btnRemoveFeedbank
        '
        Me.tlpFeedbanks_Reconciling.SetColumnSpan(Me.btnRemoveFeedbank, 2)
        Me.btnRemoveFeedbank.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnRemoveFeedbank.Location = New System.Drawing.Point(421, 237)
        Me.btnRemoveFeedbank.Margin = New System.Windows.Forms.Padding(13, 4, 13, 4)
        Me.btnRemoveFeedbank.Name = "btnRemoveFeedbank"
        Me.btnRemoveFeedbank.Size = New System.Drawing.Size(248, 28)
        Me.btnRemoveFeedbank.TabIndex = 35
        Me.btnRemoveFeedbank.Text = "Remove Selected Feedbank"
        Me.btnRemoveFeedbank.UseVisualStyleBackColor = True
        '
        'btnAddFeedbank
        '
        Me.tlpFeedbanks_Reconciling.SetColumnSpan(Me.btnAddFeedbank, 2)
        Me.btnAddFeedbank.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnAddFeedbank.Location = New System.Drawing.Point(421, 181)
        Me.btnAddFeedbank.Margin = New System.Windows.Forms.Padding(13, 4, 13, 4)
        Me.btnAddFeedbank.Name = "btnAddFeedbank"
        Me.btnAddFeedbank.Size = New System.Drawing.Size(248, 28)
        Me.btnAddFeedbank.TabIndex = 34
        Me.btnAddFeedbank.Text = "Add Feedbank to List"
        Me.btnAddFeedbank.UseVisualStyleBackColor = True
        '
        'lstFeedbanks
        '
        Me.tlpFeedbanks_Reconciling.SetColumnSpan(Me.lstFeedbanks, 3)
        Me.lstFeedbanks.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstFeedbanks.FormattingEnabled = True
        Me.lstFeedbanks.ItemHeight = 16
        Me.lstFeedbanks.Location = New System.Drawing.Point(9, 165)
        Me.lstFeedbanks.Margin = New System.Windows.Forms.Padding(9, 8, 9, 8)
        Me.lstFeedbanks.Name = "lstFeedbanks"
        Me.tlpFeedbanks_Reconciling.SetRowSpan(Me.lstFeedbanks, 7)
        Me.lstFeedbanks.Size = New System.Drawing.Size(390, 160)
        Me.lstFeedbanks.TabIndex = 33
        '
        'txtFeedbanks_Password
        '
        Me.tlpFeedbanks_Reconciling.SetColumnSpan(Me.txtFeedbanks_Password, 4)
        Me.txtFeedbanks_Password.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtFeedbanks_Password.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFeedbanks_Password.Location = New System.Drawing.Point(139, 125)
        Me.txtFeedbanks_Password.Margin = New System.Windows.Forms.Padding(3, 2, 9, 2)
        Me.txtFeedbanks_Password.Name = "txtFeedbanks_Password"
        Me.txtFeedbanks_Password.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtFeedbanks_Password.Size = New System.Drawing.Size(534, 26)
        Me.txtFeedbanks_Password.TabIndex = 32
        '
        'txtFeedbanks_UserName
        '
        Me.tlpFeedbanks_Reconciling.SetColumnSpan(Me.txtFeedbanks_UserName, 4)
        Me.txtFeedbanks_UserName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtFeedbanks_UserName.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFeedbanks_UserName.Location = New System.Drawing.Point(139, 97)
        Me.txtFeedbanks_UserName.Margin = New System.Windows.Forms.Padding(3, 2, 9, 2)
        Me.txtFeedbanks_UserName.Name = "txtFeedbanks_UserName"
        Me.txtFeedbanks_UserName.Size = New System.Drawing.Size(534, 26)
        Me.txtFeedbanks_UserName.TabIndex = 31
        '
        'txtFeedbanks_Directory
        '
        Me.tlpFeedbanks_Reconciling.SetColumnSpan(Me.txtFeedbanks_Directory, 4)
        Me.txtFeedbanks_Directory.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtFeedbanks_Directory.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFeedbanks_Directory.Location = New System.Drawing.Point(139, 69)
        Me.txtFeedbanks_Directory.Margin = New System.Windows.Forms.Padding(3, 2, 9, 2)
        Me.txtFeedbanks_Directory.Name = "txtFeedbanks_Directory"
        Me.txtFeedbanks_Directory.Size = New System.Drawing.Size(534, 26)
        Me.txtFeedbanks_Directory.TabIndex = 30
        '
        'txtFeedbanks_ServerAddress
        '
        Me.tlpFeedbanks_Reconciling.SetColumnSpan(Me.txtFeedbanks_ServerAddress, 4)
        Me.txtFeedbanks_ServerAddress.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtFeedbanks_ServerAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFeedbanks_ServerAddress.Location = New System.Drawing.Point(139, 41)
        Me.txtFeedbanks_ServerAddress.Margin = New System.Windows.Forms.Padding(3, 2, 9, 2)
        Me.txtFeedbanks_ServerAddress.Name = "txtFeedbanks_ServerAddress"
        Me.txtFeedbanks_ServerAddress.Size = New System.Drawing.Size(534, 26)
        Me.txtFeedbanks_ServerAddress.TabIndex = 29
        '
        'lblFeedbanks_Directory
        '
        Me.lblFeedbanks_Directory.AutoSize = True
        Me.lblFeedbanks_Directory.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFeedbanks_Directory.Location = New System.Drawing.Point(4, 71)
        Me.lblFeedbanks_Directory.Margin = New System.Windows.Forms.Padding(4)
        Me.lblFeedbanks_Directory.Name = "lblFeedbanks_Directory"
        Me.lblFeedbanks_Directory.Size = New System.Drawing.Size(128, 20)
        Me.lblFeedbanks_Directory.TabIndex = 28
        Me.lblFeedbanks_Directory.Text = "Directory"
        Me.lblFeedbanks_Directory.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFeedbanks_Password
        '
        Me.lblFeedbanks_Password.AutoSize = True
        Me.lblFeedbanks_Password.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFeedbanks_Password.Location = New System.Drawing.Point(4, 127)
        Me.lblFeedbanks_Password.Margin = New System.Windows.Forms.Padding(4)
        Me.lblFeedbanks_Password.Name = "lblFeedbanks_Password"
        Me.lblFeedbanks_Password.Size = New System.Drawing.Size(128, 20)
        Me.lblFeedbanks_Password.TabIndex = 26
        Me.lblFeedbanks_Password.Text = "Password"
        Me.lblFeedbanks_Password.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFeedbanks_UserName
        '
        Me.lblFeedbanks_UserName.AutoSize = True
        Me.lblFeedbanks_UserName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFeedbanks_UserName.Location = New System.Drawing.Point(4, 99)
        Me.lblFeedbanks_UserName.Margin = New System.Windows.Forms.Padding(4)
        Me.lblFeedbanks_UserName.Name = "lblFeedbanks_UserName"
        Me.lblFeedbanks_UserName.Size = New System.Drawing.Size(128, 20)
        Me.lblFeedbanks_UserName.TabIndex = 25
        Me.lblFeedbanks_UserName.Text = "User Name"
        Me.lblFeedbanks_UserName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFeedbanks_ServerAddress
        '
        Me.lblFeedbanks_ServerAddress.AutoSize = True
        Me.lblFeedbanks_ServerAddress.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFeedbanks_ServerAddress.Location = New System.Drawing.Point(4, 43)
        Me.lblFeedbanks_ServerAddress.Margin = New System.Windows.Forms.Padding(4)
        Me.lblFeedbanks_ServerAddress.Name = "lblFeedbanks_ServerAddress"
        Me.lblFeedbanks_ServerAddress.Size = New System.Drawing.Size(128, 20)
        Me.lblFeedbanks_ServerAddress.TabIndex = 24
        Me.lblFeedbanks_ServerAddress.Text = "Server Address"
        Me.lblFeedbanks_ServerAddress.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFeedbanks_Reconciling
        '
        Me.lblFeedbanks_Reconciling.AutoSize = True
        Me.tlpFeedbanks_Reconciling.SetColumnSpan(Me.lblFeedbanks_Reconciling, 5)
        Me.lblFeedbanks_Reconciling.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFeedbanks_Reconciling.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Underline)
        Me.lblFeedbanks_Reconciling.Location = New System.Drawing.Point(4, 4)
        Me.lblFeedbanks_Reconciling.Margin = New System.Windows.Forms.Padding(4)
        Me.lblFeedbanks_Reconciling.Name = "lblFeedbanks_Reconciling"
    End Sub

End Class

Partial Class frmSettings
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.  Do not modify it
    'using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        '
        'lblAutoChecks
        '
        Me.lblAutoChecks.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAutoChecks.Location = New System.Drawing.Point(195, 290)
        Me.lblAutoChecks.Margin = New System.Windows.Forms.Padding(3)
        Me.lblAutoChecks.Name = "lblAutoChecks"
        Me.lblAutoChecks.Size = New System.Drawing.Size(442, 34)
        Me.lblAutoChecks.TabIndex = 146
        Me.lblAutoChecks.Text = "Automatic Checks (Recommended)"
        Me.lblAutoChecks.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnView_Latest_Announcements
        '
        Me.tlpStartUpSettings.SetColumnSpan(Me.btnView_Latest_Announcements, 5)
        Me.btnView_Latest_Announcements.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnView_Latest_Announcements.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnView_Latest_Announcements.Location = New System.Drawing.Point(453, 174)
        Me.btnView_Latest_Announcements.Margin = New System.Windows.Forms.Padding(5, 20, 5, 20)
        Me.btnView_Latest_Announcements.Name = "btnView_Latest_Announcements"
        Me.tlpStartUpSettings.SetRowSpan(Me.btnView_Latest_Announcements, 2)
        Me.btnView_Latest_Announcements.Size = New System.Drawing.Size(310, 40)
        Me.btnView_Latest_Announcements.TabIndex = 83
        Me.btnView_Latest_Announcements.Text = "View Latest Announcement"
        Me.btnView_Latest_Announcements.UseVisualStyleBackColor = True
        '
        'cboAnnouncements_Check_Rate
        '
        Me.tlpStartUpSettings.SetColumnSpan(Me.cboAnnouncements_Check_Rate, 5)
        Me.cboAnnouncements_Check_Rate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboAnnouncements_Check_Rate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAnnouncements_Check_Rate.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboAnnouncements_Check_Rate.FormattingEnabled = True
        Me.cboAnnouncements_Check_Rate.Location = New System.Drawing.Point(69, 199)
        Me.cboAnnouncements_Check_Rate.Margin = New System.Windows.Forms.Padding(5)
        Me.cboAnnouncements_Check_Rate.Name = "cboAnnouncements_Check_Rate"
        Me.cboAnnouncements_Check_Rate.Size = New System.Drawing.Size(310, 25)
        Me.cboAnnouncements_Check_Rate.TabIndex = 82
        '
        'lblAnnouncements_Check_Rate
        '
        Me.lblAnnouncements_Check_Rate.AutoSize = True
        Me.tlpStartUpSettings.SetColumnSpan(Me.lblAnnouncements_Check_Rate, 5)
        Me.lblAnnouncements_Check_Rate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblAnnouncements_Check_Rate.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAnnouncements_Check_Rate.Location = New System.Drawing.Point(69, 159)
        Me.lblAnnouncements_Check_Rate.Margin = New System.Windows.Forms.Padding(5)
        Me.lblAnnouncements_Check_Rate.Name = "lblAnnouncements_Check_Rate"
        Me.lblAnnouncements_Check_Rate.Size = New System.Drawing.Size(310, 30)
        Me.lblAnnouncements_Check_Rate.TabIndex = 81
        Me.lblAnnouncements_Check_Rate.Text = "JALNENEX Announcements Check Rate"
        Me.lblAnnouncements_Check_Rate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkAutoOpenTree
        '
        Me.chkAutoOpenTree.AutoSize = True
        Me.chkAutoOpenTree.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tlpStartUpSettings.SetColumnSpan(Me.chkAutoOpenTree, 5)
        Me.chkAutoOpenTree.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkAutoOpenTree.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAutoOpenTree.Location = New System.Drawing.Point(468, 36)
        Me.chkAutoOpenTree.Margin = New System.Windows.Forms.Padding(20, 15, 20, 5)
        Me.chkAutoOpenTree.Name = "chkAutoOpenTree"
        Me.tlpStartUpSettings.SetRowSpan(Me.chkAutoOpenTree, 2)
        Me.chkAutoOpenTree.Size = New System.Drawing.Size(280, 60)
        Me.chkAutoOpenTree.TabIndex = 80
        Me.chkAutoOpenTree.Text = "Automatically Open Tree on Farm Load"
        Me.chkAutoOpenTree.UseVisualStyleBackColor = True
        '
        'cboDefaultOpeningScreen
        '
        Me.tlpStartUpSettings.SetColumnSpan(Me.cboDefaultOpeningScreen, 5)
        Me.cboDefaultOpeningScreen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboDefaultOpeningScreen.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDefaultOpeningScreen.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboDefaultOpeningScreen.FormattingEnabled = True
        Me.cboDefaultOpeningScreen.Location = New System.Drawing.Point(70, 67)
        Me.cboDefaultOpeningScreen.Margin = New System.Windows.Forms.Padding(6)
        Me.cboDefaultOpeningScreen.Name = "cboDefaultOpeningScreen"
        Me.cboDefaultOpeningScreen.Size = New System.Drawing.Size(308, 25)
        Me.cboDefaultOpeningScreen.TabIndex = 76
        '
        'lblDefaultOpeningScreen
        '
        Me.lblDefaultOpeningScreen.AutoSize = True
        Me.tlpStartUpSettings.SetColumnSpan(Me.lblDefaultOpeningScreen, 5)
        Me.lblDefaultOpeningScreen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDefaultOpeningScreen.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDefaultOpeningScreen.Location = New System.Drawing.Point(69, 26)
        Me.lblDefaultOpeningScreen.Margin = New System.Windows.Forms.Padding(5)
        Me.lblDefaultOpeningScreen.Name = "lblDefaultOpeningScreen"
        Me.lblDefaultOpeningScreen.Size = New System.Drawing.Size(310, 30)
        Me.lblDefaultOpeningScreen.TabIndex = 75
        Me.lblDefaultOpeningScreen.Text = "Default Opening Screen"
        Me.lblDefaultOpeningScreen.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'stiStartupSettings
        '
        Me.stiStartupSettings.AttachedControl = Me.SuperTabControlPanel3
        Me.stiStartupSettings.GlobalItem = False
        Me.stiStartupSettings.Name = "stiStartupSettings"
        Me.stiStartupSettings.Text = "Start-Up Settings"
        '
        'SuperTabControlPanel2
        '
        Me.SuperTabControlPanel2.Controls.Add(Me.tlpProgramSettings)
        Me.SuperTabControlPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SuperTabControlPanel2.Location = New System.Drawing.Point(144, 0)
        Me.SuperTabControlPanel2.Name = "SuperTabControlPanel2"
        Me.SuperTabControlPanel2.Size = New System.Drawing.Size(841, 634)
        Me.SuperTabControlPanel2.TabIndex = 0
        Me.SuperTabControlPanel2.TabItem = Me.stiProgramSettings
        '
        'tlpProgramSettings
        '
        Me.tlpProgramSettings.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tlpProgramSettings.ColumnCount = 1
        Me.tlpProgramSettings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpProgramSettings.Controls.Add(Me.tlpGridRowColors, 0, 4)
        Me.tlpProgramSettings.Controls.Add(Me.tlpUnits_Formats, 0, 2)
        Me.tlpProgramSettings.Controls.Add(Me.tlpFontsColors, 0, 0)
        Me.tlpProgramSettings.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpProgramSettings.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tlpProgramSettings.Location = New System.Drawing.Point(0, 0)
        Me.tlpProgramSettings.Name = "tlpProgramSettings"
        Me.tlpProgramSettings.RowCount = 6
        Me.tlpProgramSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.51282!))
        Me.tlpProgramSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 2.564103!))
        Me.tlpProgramSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 35.89743!))
        Me.tlpProgramSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 2.564103!))
        Me.tlpProgramSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 35.89743!))
        Me.tlpProgramSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 2.564103!))
        Me.tlpProgramSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpProgramSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpProgramSettings.Size = New System.Drawing.Size(841, 634)
        Me.tlpProgramSettings.TabIndex = 0
        '
        'tlpGridRowColors
        '
        Me.tlpGridRowColors.ColumnCount = 8
        Me.tlpGridRowColors.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpGridRowColors.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 140.0!))
        Me.tlpGridRowColors.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.tlpGridRowColors.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpGridRowColors.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 200.0!))
        Me.tlpGridRowColors.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpGridRowColors.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 175.0!))
        Me.tlpGridRowColors.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpGridRowColors.Controls.Add(Me.lblGridRowColors, 0, 1)
        Me.tlpGridRowColors.Controls.Add(Me.btnRowColorsDefaults, 6, 3)
        Me.tlpGridRowColors.Controls.Add(Me.lblEvenRowColor, 1, 4)
        Me.tlpGridRowColors.Controls.Add(Me.lblOddRowColor, 1, 3)
        Me.tlpGridRowColors.Controls.Add(Me.panOddRowColor, 2, 3)
        Me.tlpGridRowColors.Controls.Add(Me.panEvenRowColor, 2, 4)
        Me.tlpGridRowColors.Controls.Add(Me.btnOddRowColor, 4, 3)
        Me.tlpGridRowColors.Controls.Add(Me.btnEvenRowColor, 4, 4)
        Me.tlpGridRowColors.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpGridRowColors.Location = New System.Drawing.Point(3, 394)
        Me.tlpGridRowColors.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.tlpGridRowColors.Name = "tlpGridRowColors"
        Me.tlpGridRowColors.RowCount = 6
        Me.tlpGridRowColors.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpGridRowColors.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.tlpGridRowColors.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 15.0!))
        Me.tlpGridRowColors.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpGridRowColors.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpGridRowColors.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpGridRowColors.Size = New System.Drawing.Size(835, 217)
        Me.tlpGridRowColors.TabIndex = 134
        '
        'lblGridRowColors
        '
        Me.lblGridRowColors.AutoSize = True
        Me.tlpGridRowColors.SetColumnSpan(Me.lblGridRowColors, 8)
        Me.lblGridRowColors.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblGridRowColors.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGridRowColors.Location = New System.Drawing.Point(5, 48)
        Me.lblGridRowColors.Margin = New System.Windows.Forms.Padding(5)
        Me.lblGridRowColors.Name = "lblGridRowColors"
        Me.lblGridRowColors.Size = New System.Drawing.Size(825, 25)
        Me.lblGridRowColors.TabIndex = 132
        Me.lblGridRowColors.Text = "Grid Row Colors"
        Me.lblGridRowColors.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnRowColorsDefaults
        '
        Me.btnRowColorsDefaults.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnRowColorsDefaults.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRowColorsDefaults.Location = New System.Drawing.Point(590, 108)
        Me.btnRowColorsDefaults.Margin = New System.Windows.Forms.Padding(5, 15, 5, 15)
        Me.btnRowColorsDefaults.Name = "btnRowColorsDefaults"
        Me.tlpGridRowColors.SetRowSpan(Me.btnRowColorsDefaults, 2)
        Me.btnRowColorsDefaults.Size = New System.Drawing.Size(165, 50)
        Me.btnRowColorsDefaults.TabIndex = 131
        Me.btnRowColorsDefaults.Text = "Use Default Grid Row Colors"
        Me.btnRowColorsDefaults.UseVisualStyleBackColor = True
        '
        'lblEvenRowColor
        '
        Me.lblEvenRowColor.AutoSize = True
        Me.lblEvenRowColor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblEvenRowColor.Location = New System.Drawing.Point(78, 138)
        Me.lblEvenRowColor.Margin = New System.Windows.Forms.Padding(5, 5, 5, 7)
        Me.lblEvenRowColor.Name = "lblEvenRowColor"
        Me.lblEvenRowColor.Size = New System.Drawing.Size(130, 28)
        Me.lblEvenRowColor.TabIndex = 9
        Me.lblEvenRowColor.Text = "Even Row Color"
        Me.lblEvenRowColor.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblOddRowColor
        '
        Me.lblOddRowColor.AutoSize = True
        Me.lblOddRowColor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblOddRowColor.Location = New System.Drawing.Point(78, 98)
        Me.lblOddRowColor.Margin = New System.Windows.Forms.Padding(5, 5, 5, 7)
        Me.lblOddRowColor.Name = "lblOddRowColor"
        Me.lblOddRowColor.Size = New System.Drawing.Size(130, 28)
        Me.lblOddRowColor.TabIndex = 7
        Me.lblOddRowColor.Text = "Odd Row Color"
        Me.lblOddRowColor.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'panOddRowColor
        '
        Me.panOddRowColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.panOddRowColor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panOddRowColor.Location = New System.Drawing.Point(218, 98)
        Me.panOddRowColor.Margin = New System.Windows.Forms.Padding(5)
        Me.panOddRowColor.Name = "panOddRowColor"
        Me.panOddRowColor.Size = New System.Drawing.Size(90, 30)
        Me.panOddRowColor.TabIndex = 10
        '
        'panEvenRowColor
        '
        Me.panEvenRowColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.panEvenRowColor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panEvenRowColor.Location = New System.Drawing.Point(218, 138)
        Me.panEvenRowColor.Margin = New System.Windows.Forms.Padding(5)
        Me.panEvenRowColor.Name = "panEvenRowColor"
        Me.panEvenRowColor.Size = New System.Drawing.Size(90, 30)
        Me.panEvenRowColor.TabIndex = 11
        '
        'btnOddRowColor
        '
        Me.btnOddRowColor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnOddRowColor.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOddRowColor.Location = New System.Drawing.Point(359, 98)
        Me.btnOddRowColor.Margin = New System.Windows.Forms.Padding(10, 5, 10, 8)
        Me.btnOddRowColor.Name = "btnOddRowColor"
        Me.btnOddRowColor.Size = New System.Drawing.Size(180, 27)
        Me.btnOddRowColor.TabIndex = 12
        Me.btnOddRowColor.Text = "Set Odd Row Color"
        Me.btnOddRowColor.UseVisualStyleBackColor = True
        '
        'btnEvenRowColor
        '
        Me.btnEvenRowColor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnEvenRowColor.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEvenRowColor.Location = New System.Drawing.Point(359, 138)
        Me.btnEvenRowColor.Margin = New System.Windows.Forms.Padding(10, 5, 10, 3)
        Me.btnEvenRowColor.Name = "btnEvenRowColor"
        Me.btnEvenRowColor.Size = New System.Drawing.Size(180, 32)
        Me.btnEvenRowColor.TabIndex = 13
        Me.btnEvenRowColor.Text = "Set Even Row Color"
        Me.btnEvenRowColor.UseVisualStyleBackColor = True
        '
        'tlpUnits_Formats
        '
        Me.tlpUnits_Formats.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tlpUnits_Formats.ColumnCount = 8
        Me.tlpUnits_Formats.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.tlpUnits_Formats.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 165.0!))
        Me.tlpUnits_Formats.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.tlpUnits_Formats.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpUnits_Formats.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.tlpUnits_Formats.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.tlpUnits_Formats.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 15.0!))
        Me.tlpUnits_Formats.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.tlpUnits_Formats.Controls.Add(Me.lblFeedDecimalFormats, 4, 1)
        Me.tlpUnits_Formats.Controls.Add(Me.txtMinorCurrencyUnits, 2, 5)
        Me.tlpUnits_Formats.Controls.Add(Me.lblMinorCurrency, 1, 5)
        Me.tlpUnits_Formats.Controls.Add(Me.lblEnergy, 1, 3)
        Me.tlpUnits_Formats.Controls.Add(Me.lblMetric, 1, 2)
        Me.tlpUnits_Formats.Controls.Add(Me.cboUnits, 2, 2)
        Me.tlpUnits_Formats.Controls.Add(Me.cboEnergyUnits, 2, 3)
        Me.tlpUnits_Formats.Controls.Add(Me.lblCurrency, 1, 4)
        Me.tlpUnits_Formats.Controls.Add(Me.txtCurrencyUnits, 2, 4)
        Me.tlpUnits_Formats.Controls.Add(Me.cboForageDecFormat, 5, 2)
        Me.tlpUnits_Formats.Controls.Add(Me.lblForages, 4, 2)
        Me.tlpUnits_Formats.Controls.Add(Me.lblConcentrates, 4, 3)
        Me.tlpUnits_Formats.Controls.Add(Me.lblMinerals, 4, 4)
        Me.tlpUnits_Formats.Controls.Add(Me.lblComposites, 4, 5)
        Me.tlpUnits_Formats.Controls.Add(Me.cboCompDecFormat, 5, 5)
        Me.tlpUnits_Formats.Controls.Add(Me.cboMinDecFormat, 5, 4)
        Me.tlpUnits_Formats.Controls.Add(Me.cboConcDecFormat, 5, 3)
        Me.tlpUnits_Formats.Controls.Add(Me.lblUnits, 1, 1)
        Me.tlpUnits_Formats.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpUnits_Formats.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.tlpUnits_Formats.Location = New System.Drawing.Point(0, 146)
        Me.tlpUnits_Formats.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpUnits_Formats.Name = "tlpUnits_Formats"
        Me.tlpUnits_Formats.RowCount = 7
        Me.tlpUnits_Formats.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpUnits_Formats.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpUnits_Formats.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpUnits_Formats.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpUnits_Formats.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpUnits_Formats.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpUnits_Formats.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpUnits_Formats.Size = New System.Drawing.Size(841, 227)
        Me.tlpUnits_Formats.TabIndex = 133
        '
        'lblFeedDecimalFormats
        '
        Me.lblFeedDecimalFormats.AutoSize = True
        Me.tlpUnits_Formats.SetColumnSpan(Me.lblFeedDecimalFormats, 3)
        Me.lblFeedDecimalFormats.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFeedDecimalFormats.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFeedDecimalFormats.Location = New System.Drawing.Point(450, 21)
        Me.lblFeedDecimalFormats.Margin = New System.Windows.Forms.Padding(3)
        Me.lblFeedDecimalFormats.Name = "lblFeedDecimalFormats"
        Me.lblFeedDecimalFormats.Size = New System.Drawing.Size(279, 24)
        Me.lblFeedDecimalFormats.TabIndex = 84
        Me.lblFeedDecimalFormats.Text = "Feed Decimal Formats"
        Me.lblFeedDecimalFormats.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtMinorCurrencyUnits
        '
        Me.txtMinorCurrencyUnits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtMinorCurrencyUnits.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMinorCurrencyUnits.Location = New System.Drawing.Point(279, 173)
        Me.txtMinorCurrencyUnits.Margin = New System.Windows.Forms.Padding(6, 5, 6, 5)
        Me.txtMinorCurrencyUnits.Name = "txtMinorCurrencyUnits"
        Me.txtMinorCurrencyUnits.Size = New System.Drawing.Size(108, 25)
        Me.txtMinorCurrencyUnits.TabIndex = 70
        Me.txtMinorCurrencyUnits.Text = "¢"
        Me.txtMinorCurrencyUnits.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblMinorCurrency
        '
        Me.lblMinorCurrency.AutoSize = True
        Me.lblMinorCurrency.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblMinorCurrency.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMinorCurrency.Location = New System.Drawing.Point(114, 174)
        Me.lblMinorCurrency.Margin = New System.Windows.Forms.Padding(6)
        Me.lblMinorCurrency.Name = "lblMinorCurrency"
        Me.lblMinorCurrency.Size = New System.Drawing.Size(153, 28)
        Me.lblMinorCurrency.TabIndex = 69
        Me.lblMinorCurrency.Text = "Minor Currency Unit"
        Me.lblMinorCurrency.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblEnergy
        '
        Me.lblEnergy.AutoSize = True
        Me.lblEnergy.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblEnergy.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEnergy.Location = New System.Drawing.Point(114, 94)
        Me.lblEnergy.Margin = New System.Windows.Forms.Padding(6)
        Me.lblEnergy.Name = "lblEnergy"
        Me.lblEnergy.Size = New System.Drawing.Size(153, 28)
        Me.lblEnergy.TabIndex = 36
        Me.lblEnergy.Text = "Energy"
        Me.lblEnergy.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblMetric
        '
        Me.lblMetric.AutoSize = True
        Me.lblMetric.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblMetric.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMetric.Location = New System.Drawing.Point(114, 54)
        Me.lblMetric.Margin = New System.Windows.Forms.Padding(6)
        Me.lblMetric.Name = "lblMetric"
        Me.lblMetric.Size = New System.Drawing.Size(153, 28)
        Me.lblMetric.TabIndex = 34
        Me.lblMetric.Text = "Metric/English"
        Me.lblMetric.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboUnits
        '
        Me.cboUnits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboUnits.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboUnits.FormattingEnabled = True
        Me.cboUnits.Location = New System.Drawing.Point(279, 54)
        Me.cboUnits.Margin = New System.Windows.Forms.Padding(6)
        Me.cboUnits.Name = "cboUnits"
        Me.cboUnits.Size = New System.Drawing.Size(108, 25)
        Me.cboUnits.TabIndex = 37
        '
        'cboEnergyUnits
        '
        Me.cboEnergyUnits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboEnergyUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEnergyUnits.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboEnergyUnits.FormattingEnabled = True
        Me.cboEnergyUnits.Items.AddRange(New Object() {"Mcal", "MJ"})
        Me.cboEnergyUnits.Location = New System.Drawing.Point(279, 94)
        Me.cboEnergyUnits.Margin = New System.Windows.Forms.Padding(6)
        Me.cboEnergyUnits.Name = "cboEnergyUnits"
        Me.cboEnergyUnits.Size = New System.Drawing.Size(108, 25)
        Me.cboEnergyUnits.TabIndex = 39
        '
        'lblCurrency
        '
        Me.lblCurrency.AutoSize = True
        Me.lblCurrency.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCurrency.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrency.Location = New System.Drawing.Point(114, 134)
        Me.lblCurrency.Margin = New System.Windows.Forms.Padding(6)
        Me.lblCurrency.Name = "lblCurrency"
        Me.lblCurrency.Size = New System.Drawing.Size(153, 28)
        Me.lblCurrency.TabIndex = 35
        Me.lblCurrency.Text = "Currency Unit"
        Me.lblCurrency.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtCurrencyUnits
        '
        Me.txtCurrencyUnits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtCurrencyUnits.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCurrencyUnits.Location = New System.Drawing.Point(279, 133)
        Me.txtCurrencyUnits.Margin = New System.Windows.Forms.Padding(6, 5, 6, 5)
        Me.txtCurrencyUnits.Name = "txtCurrencyUnits"
        Me.txtCurrencyUnits.Size = New System.Drawing.Size(108, 25)
        Me.txtCurrencyUnits.TabIndex = 38
        Me.txtCurrencyUnits.Text = "$"
        Me.txtCurrencyUnits.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboForageDecFormat
        '
        Me.cboForageDecFormat.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboForageDecFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboForageDecFormat.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboForageDecFormat.FormattingEnabled = True
        Me.cboForageDecFormat.Location = New System.Drawing.Point(573, 54)
        Me.cboForageDecFormat.Margin = New System.Windows.Forms.Padding(6)
        Me.cboForageDecFormat.Name = "cboForageDecFormat"
        Me.cboForageDecFormat.Size = New System.Drawing.Size(138, 25)
        Me.cboForageDecFormat.TabIndex = 50
        '
        'lblForages
        '
        Me.lblForages.AutoSize = True
        Me.lblForages.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblForages.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblForages.Location = New System.Drawing.Point(453, 54)
        Me.lblForages.Margin = New System.Windows.Forms.Padding(6)
        Me.lblForages.Name = "lblForages"
        Me.lblForages.Size = New System.Drawing.Size(108, 28)
        Me.lblForages.TabIndex = 49
        Me.lblForages.Text = "Forages"
        Me.lblForages.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblConcentrates
        '
        Me.lblConcentrates.AutoSize = True
        Me.lblConcentrates.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblConcentrates.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConcentrates.Location = New System.Drawing.Point(453, 94)
        Me.lblConcentrates.Margin = New System.Windows.Forms.Padding(6)
        Me.lblConcentrates.Name = "lblConcentrates"
        Me.lblConcentrates.Size = New System.Drawing.Size(108, 28)
        Me.lblConcentrates.TabIndex = 51
        Me.lblConcentrates.Text = "Concentrates"
        Me.lblConcentrates.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblMinerals
        '
        Me.lblMinerals.AutoSize = True
        Me.lblMinerals.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblMinerals.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMinerals.Location = New System.Drawing.Point(453, 134)
        Me.lblMinerals.Margin = New System.Windows.Forms.Padding(6)
        Me.lblMinerals.Name = "lblMinerals"
        Me.lblMinerals.Size = New System.Drawing.Size(108, 28)
        Me.lblMinerals.TabIndex = 52
        Me.lblMinerals.Text = "Minerals"
        Me.lblMinerals.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblComposites
        '
        Me.lblComposites.AutoSize = True
        Me.lblComposites.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblComposites.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComposites.Location = New System.Drawing.Point(453, 174)
        Me.lblComposites.Margin = New System.Windows.Forms.Padding(6)
        Me.lblComposites.Name = "lblComposites"
        Me.lblComposites.Size = New System.Drawing.Size(108, 28)
        Me.lblComposites.TabIndex = 53
        Me.lblComposites.Text = "Composites"
        Me.lblComposites.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboCompDecFormat
        '
        Me.cboCompDecFormat.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboCompDecFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCompDecFormat.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCompDecFormat.FormattingEnabled = True
        Me.cboCompDecFormat.Location = New System.Drawing.Point(573, 174)
        Me.cboCompDecFormat.Margin = New System.Windows.Forms.Padding(6)
        Me.cboCompDecFormat.Name = "cboCompDecFormat"
        Me.cboCompDecFormat.Size = New System.Drawing.Size(138, 25)
        Me.cboCompDecFormat.TabIndex = 56
        '
        'cboMinDecFormat
        '
        Me.cboMinDecFormat.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboMinDecFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMinDecFormat.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboMinDecFormat.FormattingEnabled = True
        Me.cboMinDecFormat.Location = New System.Drawing.Point(573, 134)
        Me.cboMinDecFormat.Margin = New System.Windows.Forms.Padding(6)
        Me.cboMinDecFormat.Name = "cboMinDecFormat"
        Me.cboMinDecFormat.Size = New System.Drawing.Size(138, 25)
        Me.cboMinDecFormat.TabIndex = 55
        '
        'cboConcDecFormat
        '
        Me.cboConcDecFormat.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboConcDecFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboConcDecFormat.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboConcDecFormat.FormattingEnabled = True
        Me.cboConcDecFormat.Location = New System.Drawing.Point(573, 94)
        Me.cboConcDecFormat.Margin = New System.Windows.Forms.Padding(6)
        Me.cboConcDecFormat.Name = "cboConcDecFormat"
        Me.cboConcDecFormat.Size = New System.Drawing.Size(138, 25)
        Me.cboConcDecFormat.TabIndex = 54
        '
        'lblUnits
        '
        Me.lblUnits.AutoSize = True
        Me.tlpUnits_Formats.SetColumnSpan(Me.lblUnits, 2)
        Me.lblUnits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblUnits.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUnits.Location = New System.Drawing.Point(111, 21)
        Me.lblUnits.Margin = New System.Windows.Forms.Padding(3)
        Me.lblUnits.Name = "lblUnits"
        Me.lblUnits.Size = New System.Drawing.Size(279, 24)
        Me.lblUnits.TabIndex = 83
        Me.lblUnits.Text = "Units"
        Me.lblUnits.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tlpFontsColors
        '
        Me.tlpFontsColors.ColumnCount = 4
        Me.tlpFontsColors.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 15.0!))
        Me.tlpFontsColors.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.tlpFontsColors.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.tlpFontsColors.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 15.0!))
        Me.tlpFontsColors.Controls.Add(Me.btnProgramFont, 2, 3)
        Me.tlpFontsColors.Controls.Add(Me.txtProgramFont, 1, 3)
        Me.tlpFontsColors.Controls.Add(Me.lblProgramFont, 1, 1)
        Me.tlpFontsColors.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpFontsColors.Location = New System.Drawing.Point(0, 0)
        Me.tlpFontsColors.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpFontsColors.Name = "tlpFontsColors"
        Me.tlpFontsColors.RowCount = 5
        Me.tlpFontsColors.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpFontsColors.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpFontsColors.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.tlpFontsColors.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpFontsColors.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpFontsColors.Size = New System.Drawing.Size(841, 130)
        Me.tlpFontsColors.TabIndex = 132
        '
        'btnProgramFont
        '
        Me.btnProgramFont.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnProgramFont.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnProgramFont.Location = New System.Drawing.Point(591, 70)
        Me.btnProgramFont.Margin = New System.Windows.Forms.Padding(5)
        Me.btnProgramFont.Name = "btnProgramFont"
        Me.btnProgramFont.Size = New System.Drawing.Size(140, 30)
        Me.btnProgramFont.TabIndex = 127
        Me.btnProgramFont.Text = "Set Font"
        Me.btnProgramFont.UseVisualStyleBackColor = True
        '
        'txtProgramFont
        '
        Me.txtProgramFont.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtProgramFont.Enabled = False
        Me.txtProgramFont.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProgramFont.Location = New System.Drawing.Point(113, 70)
        Me.txtProgramFont.Margin = New System.Windows.Forms.Padding(10, 5, 10, 5)
        Me.txtProgramFont.Name = "txtProgramFont"
        Me.txtProgramFont.Size = New System.Drawing.Size(463, 25)
        Me.txtProgramFont.TabIndex = 126
        '
        'lblProgramFont
        '
        Me.lblProgramFont.AutoSize = True
        Me.tlpFontsColors.SetColumnSpan(Me.lblProgramFont, 2)
        Me.lblProgramFont.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblProgramFont.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProgramFont.Location = New System.Drawing.Point(108, 30)
        Me.lblProgramFont.Margin = New System.Windows.Forms.Padding(5)
        Me.lblProgramFont.Name = "lblProgramFont"
        Me.lblProgramFont.Size = New System.Drawing.Size(623, 20)
        Me.lblProgramFont.TabIndex = 125
        Me.lblProgramFont.Text = "Program Font"
        Me.lblProgramFont.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'stiProgramSettings
        '
        Me.stiProgramSettings.AttachedControl = Me.SuperTabControlPanel2
        Me.stiProgramSettings.GlobalItem = False
        Me.stiProgramSettings.Name = "stiProgramSettings"
        Me.stiProgramSettings.Text = "Program Settings"
        Me.stiProgramSettings.TextAlignment = New System.Nullable(Of DevComponents.DotNetBar.eItemAlignment)(DevComponents.DotNetBar.eItemAlignment.Near)
        '
        'SuperTabControlPanel7
        '
        Me.SuperTabControlPanel7.Controls.Add(Me.tlpReconciling)
        Me.SuperTabControlPanel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SuperTabControlPanel7.Location = New System.Drawing.Point(144, 0)
        Me.SuperTabControlPanel7.Name = "SuperTabControlPanel7"
        Me.SuperTabControlPanel7.Size = New System.Drawing.Size(841, 634)
        Me.SuperTabControlPanel7.TabIndex = 0
        Me.SuperTabControlPanel7.TabItem = Me.stiReconciling
        '
        'tlpReconciling
        '
        Me.tlpReconciling.ColumnCount = 1
        Me.tlpReconciling.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpReconciling.Controls.Add(Me.tlpFeedbanks, 0, 1)
        Me.tlpReconciling.Controls.Add(Me.tlpFeedPricing, 0, 0)
        Me.tlpReconciling.Controls.Add(Me.tlpFarmFeedReconciling, 0, 2)
        Me.tlpReconciling.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpReconciling.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.tlpReconciling.Location = New System.Drawing.Point(0, 0)
        Me.tlpReconciling.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tlpReconciling.Name = "tlpReconciling"
        Me.tlpReconciling.RowCount = 3
        Me.tlpReconciling.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.tlpReconciling.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 45.0!))
        Me.tlpReconciling.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 15.0!))
        Me.tlpReconciling.Size = New System.Drawing.Size(841, 634)
        Me.tlpReconciling.TabIndex = 1
        '
        'tlpFeedbanks
        '
        Me.tlpFeedbanks.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tlpFeedbanks.ColumnCount = 5
        Me.tlpFeedbanks.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33332!))
        Me.tlpFeedbanks.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 250.0!))
        Me.tlpFeedbanks.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.tlpFeedbanks.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 326.0!))
        Me.tlpFeedbanks.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.tlpFeedbanks.Controls.Add(Me.lblFeedbanks_Reconciling, 0, 0)
        Me.tlpFeedbanks.Controls.Add(Me.btnFeedbanks_Test_Reconcile, 1, 8)
        Me.tlpFeedbanks.Controls.Add(Me.lblFeedbanks_Status, 0, 2)
        Me.tlpFeedbanks.Controls.Add(Me.btnSet_Feedbanks_Reconcile_Info, 1, 4)
        Me.tlpFeedbanks.Controls.Add(Me.btnClear_Feedbanks_Reconcile_Info, 1, 6)
        Me.tlpFeedbanks.Controls.Add(Me.lstFeedbanks, 3, 5)
        Me.tlpFeedbanks.Controls.Add(Me.lblFeedbanks, 3, 4)
        Me.tlpFeedbanks.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpFeedbanks.Location = New System.Drawing.Point(0, 253)
        Me.tlpFeedbanks.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpFeedbanks.Name = "tlpFeedbanks"
        Me.tlpFeedbanks.RowCount = 10
        Me.tlpFeedbanks.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.tlpFeedbanks.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpFeedbanks.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.tlpFeedbanks.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpFeedbanks.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.tlpFeedbanks.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpFeedbanks.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.tlpFeedbanks.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpFeedbanks.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.tlpFeedbanks.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpFeedbanks.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpFeedbanks.Size = New System.Drawing.Size(841, 285)
        Me.tlpFeedbanks.TabIndex = 1
        '
        'lblFeedbanks_Reconciling
        '
        Me.lblFeedbanks_Reconciling.AutoSize = True
        Me.tlpFeedbanks.SetColumnSpan(Me.lblFeedbanks_Reconciling, 5)
        Me.lblFeedbanks_Reconciling.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFeedbanks_Reconciling.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFeedbanks_Reconciling.Location = New System.Drawing.Point(4, 5)
        Me.lblFeedbanks_Reconciling.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.lblFeedbanks_Reconciling.Name = "lblFeedbanks_Reconciling"
        Me.lblFeedbanks_Reconciling.Size = New System.Drawing.Size(833, 25)
        Me.lblFeedbanks_Reconciling.TabIndex = 0
        Me.lblFeedbanks_Reconciling.Text = "Feedbanks Reconciling"
        Me.lblFeedbanks_Reconciling.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnFeedbanks_Test_Reconcile
        '
        Me.btnFeedbanks_Test_Reconcile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnFeedbanks_Test_Reconcile.Location = New System.Drawing.Point(93, 233)
        Me.btnFeedbanks_Test_Reconcile.Margin = New System.Windows.Forms.Padding(5, 5, 5, 0)
        Me.btnFeedbanks_Test_Reconcile.Name = "btnFeedbanks_Test_Reconcile"
        Me.btnFeedbanks_Test_Reconcile.Size = New System.Drawing.Size(240, 30)
        Me.btnFeedbanks_Test_Reconcile.TabIndex = 6
        Me.btnFeedbanks_Test_Reconcile.Text = "Test Connection"
        Me.btnFeedbanks_Test_Reconcile.UseVisualStyleBackColor = True
        '
        'lblFeedbanks_Status
        '
        Me.lblFeedbanks_Status.AutoSize = True
        Me.tlpFeedbanks.SetColumnSpan(Me.lblFeedbanks_Status, 5)
        Me.lblFeedbanks_Status.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFeedbanks_Status.Location = New System.Drawing.Point(20, 62)
        Me.lblFeedbanks_Status.Margin = New System.Windows.Forms.Padding(20, 5, 20, 5)
        Me.lblFeedbanks_Status.Name = "lblFeedbanks_Status"
        Me.lblFeedbanks_Status.Size = New System.Drawing.Size(801, 25)
        Me.lblFeedbanks_Status.TabIndex = 12
        Me.lblFeedbanks_Status.Text = "FTP Server and File Information for Feedbanks Reconciling NOT Set"
        Me.lblFeedbanks_Status.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnSet_Feedbanks_Reconcile_Info
        '
        Me.btnSet_Feedbanks_Reconcile_Info.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnSet_Feedbanks_Reconcile_Info.Location = New System.Drawing.Point(93, 119)
        Me.btnSet_Feedbanks_Reconcile_Info.Margin = New System.Windows.Forms.Padding(5, 5, 5, 0)
        Me.btnSet_Feedbanks_Reconcile_Info.Name = "btnSet_Feedbanks_Reconcile_Info"
        Me.btnSet_Feedbanks_Reconcile_Info.Size = New System.Drawing.Size(240, 30)
        Me.btnSet_Feedbanks_Reconcile_Info.TabIndex = 13
        Me.btnSet_Feedbanks_Reconcile_Info.Text = "Set FTP/File Info"
        Me.btnSet_Feedbanks_Reconcile_Info.UseVisualStyleBackColor = True
        '
        'btnClear_Feedbanks_Reconcile_Info
        '
        Me.btnClear_Feedbanks_Reconcile_Info.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnClear_Feedbanks_Reconcile_Info.Location = New System.Drawing.Point(93, 176)
        Me.btnClear_Feedbanks_Reconcile_Info.Margin = New System.Windows.Forms.Padding(5, 5, 5, 0)
        Me.btnClear_Feedbanks_Reconcile_Info.Name = "btnClear_Feedbanks_Reconcile_Info"
        Me.btnClear_Feedbanks_Reconcile_Info.Size = New System.Drawing.Size(240, 30)
        Me.btnClear_Feedbanks_Reconcile_Info.TabIndex = 14
        Me.btnClear_Feedbanks_Reconcile_Info.Text = "Clear FTP/File Info"
        Me.btnClear_Feedbanks_Reconcile_Info.UseVisualStyleBackColor = True
        '
        'lstFeedbanks
        '
        Me.lstFeedbanks.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstFeedbanks.FormattingEnabled = True
        Me.lstFeedbanks.ItemHeight = 17
        Me.lstFeedbanks.Location = New System.Drawing.Point(431, 154)
        Me.lstFeedbanks.Margin = New System.Windows.Forms.Padding(5, 5, 5, 0)
        Me.lstFeedbanks.Name = "lstFeedbanks"
        Me.tlpFeedbanks.SetRowSpan(Me.lstFeedbanks, 4)
        Me.lstFeedbanks.Size = New System.Drawing.Size(316, 109)
        Me.lstFeedbanks.TabIndex = 15
        '
        'lblFeedbanks
        '
        Me.lblFeedbanks.AutoSize = True
        Me.lblFeedbanks.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFeedbanks.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.lblFeedbanks.Location = New System.Drawing.Point(430, 119)
        Me.lblFeedbanks.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.lblFeedbanks.Name = "lblFeedbanks"
        Me.lblFeedbanks.Size = New System.Drawing.Size(318, 25)
        Me.lblFeedbanks.TabIndex = 16
        Me.lblFeedbanks.Text = "Feedbanks"
        Me.lblFeedbanks.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tlpFeedPricing
        '
        Me.tlpFeedPricing.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tlpFeedPricing.ColumnCount = 5
        Me.tlpFeedPricing.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33332!))
        Me.tlpFeedPricing.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 250.0!))
        Me.tlpFeedPricing.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.tlpFeedPricing.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 250.0!))
        Me.tlpFeedPricing.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.tlpFeedPricing.Controls.Add(Me.lbl_FPs_Reconcile, 0, 0)
        Me.tlpFeedPricing.Controls.Add(Me.lblFPs_Reconcile_Type, 1, 6)
        Me.tlpFeedPricing.Controls.Add(Me.btnFPs_Test_Reconcile, 3, 6)
        Me.tlpFeedPricing.Controls.Add(Me.cboFPs_Reconcile_Type, 1, 7)
        Me.tlpFeedPricing.Controls.Add(Me.lblFPs_Status, 0, 2)
        Me.tlpFeedPricing.Controls.Add(Me.btnSet_FPs_Reconcile_Info, 1, 4)
        Me.tlpFeedPricing.Controls.Add(Me.btnClear_FPs_Reconcile_Info, 3, 4)
        Me.tlpFeedPricing.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpFeedPricing.Location = New System.Drawing.Point(0, 0)
        Me.tlpFeedPricing.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpFeedPricing.Name = "tlpFeedPricing"
        Me.tlpFeedPricing.RowCount = 9
        Me.tlpFeedPricing.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.tlpFeedPricing.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.tlpFeedPricing.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.tlpFeedPricing.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpFeedPricing.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.tlpFeedPricing.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpFeedPricing.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.tlpFeedPricing.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.tlpFeedPricing.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpFeedPricing.Size = New System.Drawing.Size(841, 253)
        Me.tlpFeedPricing.TabIndex = 0
        '
        'lbl_FPs_Reconcile
        '
        Me.lbl_FPs_Reconcile.AutoSize = True
        Me.tlpFeedPricing.SetColumnSpan(Me.lbl_FPs_Reconcile, 5)
        Me.lbl_FPs_Reconcile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_FPs_Reconcile.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_FPs_Reconcile.Location = New System.Drawing.Point(4, 5)
        Me.lbl_FPs_Reconcile.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.lbl_FPs_Reconcile.Name = "lbl_FPs_Reconcile"
        Me.lbl_FPs_Reconcile.Size = New System.Drawing.Size(833, 25)
        Me.lbl_FPs_Reconcile.TabIndex = 0
        Me.lbl_FPs_Reconcile.Text = "Feed Price Reconciling"
        Me.lbl_FPs_Reconcile.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblFPs_Reconcile_Type
        '
        Me.lblFPs_Reconcile_Type.AutoSize = True
        Me.lblFPs_Reconcile_Type.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFPs_Reconcile_Type.Location = New System.Drawing.Point(117, 154)
        Me.lblFPs_Reconcile_Type.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.lblFPs_Reconcile_Type.Name = "lblFPs_Reconcile_Type"
        Me.lblFPs_Reconcile_Type.Size = New System.Drawing.Size(242, 25)
        Me.lblFPs_Reconcile_Type.TabIndex = 5
        Me.lblFPs_Reconcile_Type.Text = "Reconcile Type"
        Me.lblFPs_Reconcile_Type.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnFPs_Test_Reconcile
        '
        Me.btnFPs_Test_Reconcile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnFPs_Test_Reconcile.Location = New System.Drawing.Point(481, 169)
        Me.btnFPs_Test_Reconcile.Margin = New System.Windows.Forms.Padding(5, 20, 5, 20)
        Me.btnFPs_Test_Reconcile.Name = "btnFPs_Test_Reconcile"
        Me.tlpFeedPricing.SetRowSpan(Me.btnFPs_Test_Reconcile, 2)
        Me.btnFPs_Test_Reconcile.Size = New System.Drawing.Size(240, 30)
        Me.btnFPs_Test_Reconcile.TabIndex = 6
        Me.btnFPs_Test_Reconcile.Text = "Test Connection"
        Me.btnFPs_Test_Reconcile.UseVisualStyleBackColor = True
        '
        'cboFPs_Reconcile_Type
        '
        Me.cboFPs_Reconcile_Type.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboFPs_Reconcile_Type.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFPs_Reconcile_Type.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.cboFPs_Reconcile_Type.FormattingEnabled = True
        Me.cboFPs_Reconcile_Type.Location = New System.Drawing.Point(117, 186)
        Me.cboFPs_Reconcile_Type.Margin = New System.Windows.Forms.Padding(4, 2, 4, 5)
        Me.cboFPs_Reconcile_Type.Name = "cboFPs_Reconcile_Type"
        Me.cboFPs_Reconcile_Type.Size = New System.Drawing.Size(242, 25)
        Me.cboFPs_Reconcile_Type.TabIndex = 11
        '
        'lblFPs_Status
        '
        Me.lblFPs_Status.AutoSize = True
        Me.tlpFeedPricing.SetColumnSpan(Me.lblFPs_Status, 5)
        Me.lblFPs_Status.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFPs_Status.Location = New System.Drawing.Point(20, 50)
        Me.lblFPs_Status.Margin = New System.Windows.Forms.Padding(20, 5, 20, 5)
        Me.lblFPs_Status.Name = "lblFPs_Status"
        Me.lblFPs_Status.Size = New System.Drawing.Size(801, 25)
        Me.lblFPs_Status.TabIndex = 12
        Me.lblFPs_Status.Text = "FTP Server and File Information for Feed Price Reconciling NOT Set"
        Me.lblFPs_Status.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnSet_FPs_Reconcile_Info
        '
        Me.btnSet_FPs_Reconcile_Info.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnSet_FPs_Reconcile_Info.Location = New System.Drawing.Point(118, 102)
        Me.btnSet_FPs_Reconcile_Info.Margin = New System.Windows.Forms.Padding(5, 5, 5, 0)
        Me.btnSet_FPs_Reconcile_Info.Name = "btnSet_FPs_Reconcile_Info"
        Me.btnSet_FPs_Reconcile_Info.Size = New System.Drawing.Size(240, 30)
        Me.btnSet_FPs_Reconcile_Info.TabIndex = 13
        Me.btnSet_FPs_Reconcile_Info.Text = "Set FTP/File Info"
        Me.btnSet_FPs_Reconcile_Info.UseVisualStyleBackColor = True
        '
        'btnClear_FPs_Reconcile_Info
        '
        Me.btnClear_FPs_Reconcile_Info.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnClear_FPs_Reconcile_Info.Location = New System.Drawing.Point(481, 102)
        Me.btnClear_FPs_Reconcile_Info.Margin = New System.Windows.Forms.Padding(5, 5, 5, 0)
        Me.btnClear_FPs_Reconcile_Info.Name = "btnClear_FPs_Reconcile_Info"
        Me.btnClear_FPs_Reconcile_Info.Size = New System.Drawing.Size(240, 30)
        Me.btnClear_FPs_Reconcile_Info.TabIndex = 14
        Me.btnClear_FPs_Reconcile_Info.Text = "Clear FTP/File Info"
        Me.btnClear_FPs_Reconcile_Info.UseVisualStyleBackColor = True
        '
        'tlpFarmFeedReconciling
        '
        Me.tlpFarmFeedReconciling.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tlpFarmFeedReconciling.ColumnCount = 3
        Me.tlpFarmFeedReconciling.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 15.0!))
        Me.tlpFarmFeedReconciling.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.tlpFarmFeedReconciling.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 15.0!))
        Me.tlpFarmFeedReconciling.Controls.Add(Me.lblFarm_Feeds_Reconciling, 0, 1)
        Me.tlpFarmFeedReconciling.Controls.Add(Me.chkFarm_Feeds_Reconciling, 1, 3)
        Me.tlpFarmFeedReconciling.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpFarmFeedReconciling.Location = New System.Drawing.Point(3, 540)
        Me.tlpFarmFeedReconciling.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tlpFarmFeedReconciling.Name = "tlpFarmFeedReconciling"
        Me.tlpFarmFeedReconciling.RowCount = 5
        Me.tlpFarmFeedReconciling.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpFarmFeedReconciling.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.tlpFarmFeedReconciling.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
    End Sub

End Class

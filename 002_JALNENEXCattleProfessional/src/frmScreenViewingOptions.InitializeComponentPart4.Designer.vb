Partial Class frmScreenViewingOptions
  Inherits System.Windows.Forms.Form

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()>
  Private Sub InitializeComponentPart4()
    '
    'btnEvenRowColor
    '
    Me.btnEvenRowColor.Dock = System.Windows.Forms.DockStyle.Fill
    Me.btnEvenRowColor.Location = New System.Drawing.Point(280, 66)
    Me.btnEvenRowColor.Margin = New System.Windows.Forms.Padding(10)
    Me.btnEvenRowColor.Name = "btnEvenRowColor"
    Me.btnEvenRowColor.Size = New System.Drawing.Size(268, 36)
    Me.btnEvenRowColor.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
    Me.btnEvenRowColor.TabIndex = 15
    Me.btnEvenRowColor.Text = "Set Even Row Color"
    '
    'lblGridRowColors
    '
    Me.lblGridRowColors.AutoSize = True
    Me.tlpProgramSettings.SetColumnSpan(Me.lblGridRowColors, 16)
    Me.lblGridRowColors.Dock = System.Windows.Forms.DockStyle.Fill
    Me.lblGridRowColors.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblGridRowColors.ForeColor = System.Drawing.Color.MidnightBlue
    Me.lblGridRowColors.Location = New System.Drawing.Point(6, 545)
    Me.lblGridRowColors.Margin = New System.Windows.Forms.Padding(6)
    Me.lblGridRowColors.Name = "lblGridRowColors"
    Me.lblGridRowColors.Size = New System.Drawing.Size(741, 28)
    Me.lblGridRowColors.TabIndex = 130
    Me.lblGridRowColors.Text = "Grid Row Colors"
    Me.lblGridRowColors.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'txtProgramFont
    '
    Me.tlpProgramSettings.SetColumnSpan(Me.txtProgramFont, 8)
    Me.txtProgramFont.Dock = System.Windows.Forms.DockStyle.Fill
    Me.txtProgramFont.Enabled = False
    Me.txtProgramFont.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtProgramFont.Location = New System.Drawing.Point(193, 456)
    Me.txtProgramFont.Margin = New System.Windows.Forms.Padding(5, 10, 5, 5)
    Me.txtProgramFont.Name = "txtProgramFont"
    Me.txtProgramFont.Size = New System.Drawing.Size(366, 31)
    Me.txtProgramFont.TabIndex = 126
    '
    'lblProgramFont
    '
    Me.lblProgramFont.AutoSize = True
    Me.tlpProgramSettings.SetColumnSpan(Me.lblProgramFont, 4)
    Me.lblProgramFont.Dock = System.Windows.Forms.DockStyle.Fill
    Me.lblProgramFont.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblProgramFont.ForeColor = System.Drawing.Color.MidnightBlue
    Me.lblProgramFont.Location = New System.Drawing.Point(6, 452)
    Me.lblProgramFont.Margin = New System.Windows.Forms.Padding(6)
    Me.lblProgramFont.Name = "lblProgramFont"
    Me.lblProgramFont.Size = New System.Drawing.Size(176, 38)
    Me.lblProgramFont.TabIndex = 125
    Me.lblProgramFont.Text = "Program Font"
    Me.lblProgramFont.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'lblAutoUpdateCheckOption
    '
    Me.lblAutoUpdateCheckOption.AutoSize = True
    Me.tlpProgramSettings.SetColumnSpan(Me.lblAutoUpdateCheckOption, 9)
    Me.lblAutoUpdateCheckOption.Dock = System.Windows.Forms.DockStyle.Fill
    Me.lblAutoUpdateCheckOption.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblAutoUpdateCheckOption.ForeColor = System.Drawing.Color.MidnightBlue
    Me.lblAutoUpdateCheckOption.Location = New System.Drawing.Point(335, 249)
    Me.lblAutoUpdateCheckOption.Margin = New System.Windows.Forms.Padding(6)
    Me.lblAutoUpdateCheckOption.Name = "lblAutoUpdateCheckOption"
    Me.lblAutoUpdateCheckOption.Size = New System.Drawing.Size(412, 28)
    Me.lblAutoUpdateCheckOption.TabIndex = 61
    Me.lblAutoUpdateCheckOption.Text = "Automatic Update Check Setting"
    Me.lblAutoUpdateCheckOption.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'lblEnergy
    '
    Me.lblEnergy.AutoSize = True
    Me.tlpProgramSettings.SetColumnSpan(Me.lblEnergy, 4)
    Me.lblEnergy.Dock = System.Windows.Forms.DockStyle.Fill
    Me.lblEnergy.ForeColor = System.Drawing.Color.MidnightBlue
    Me.lblEnergy.Location = New System.Drawing.Point(6, 86)
    Me.lblEnergy.Margin = New System.Windows.Forms.Padding(6, 6, 0, 6)
    Me.lblEnergy.Name = "lblEnergy"
    Me.lblEnergy.Size = New System.Drawing.Size(182, 28)
    Me.lblEnergy.TabIndex = 36
    Me.lblEnergy.Text = "Energy"
    Me.lblEnergy.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'lblMetric
    '
    Me.lblMetric.AutoSize = True
    Me.tlpProgramSettings.SetColumnSpan(Me.lblMetric, 4)
    Me.lblMetric.Dock = System.Windows.Forms.DockStyle.Fill
    Me.lblMetric.ForeColor = System.Drawing.Color.MidnightBlue
    Me.lblMetric.Location = New System.Drawing.Point(0, 46)
    Me.lblMetric.Margin = New System.Windows.Forms.Padding(0, 6, 0, 6)
    Me.lblMetric.Name = "lblMetric"
    Me.lblMetric.Size = New System.Drawing.Size(188, 28)
    Me.lblMetric.TabIndex = 34
    Me.lblMetric.Text = "Metric/English"
    Me.lblMetric.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'lblUnits
    '
    Me.lblUnits.AutoSize = True
    Me.tlpProgramSettings.SetColumnSpan(Me.lblUnits, 7)
    Me.lblUnits.Dock = System.Windows.Forms.DockStyle.Fill
    Me.lblUnits.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblUnits.ForeColor = System.Drawing.Color.MidnightBlue
    Me.lblUnits.Location = New System.Drawing.Point(6, 6)
    Me.lblUnits.Margin = New System.Windows.Forms.Padding(6)
    Me.lblUnits.Name = "lblUnits"
    Me.lblUnits.Size = New System.Drawing.Size(317, 28)
    Me.lblUnits.TabIndex = 33
    Me.lblUnits.Text = "Units"
    Me.lblUnits.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'cboUnits
    '
    Me.tlpProgramSettings.SetColumnSpan(Me.cboUnits, 4)
    Me.cboUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboUnits.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cboUnits.FormattingEnabled = True
    Me.cboUnits.Items.AddRange(New Object() {"Metric", "English"})
    Me.cboUnits.Location = New System.Drawing.Point(194, 46)
    Me.cboUnits.Margin = New System.Windows.Forms.Padding(6, 6, 11, 6)
    Me.cboUnits.Name = "cboUnits"
    Me.cboUnits.Size = New System.Drawing.Size(98, 28)
    Me.cboUnits.TabIndex = 37
    '
    'cboEnergyUnits
    '
    Me.tlpProgramSettings.SetColumnSpan(Me.cboEnergyUnits, 4)
    Me.cboEnergyUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboEnergyUnits.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cboEnergyUnits.FormattingEnabled = True
    Me.cboEnergyUnits.Items.AddRange(New Object() {"Mcal", "MJ"})
    Me.cboEnergyUnits.Location = New System.Drawing.Point(194, 86)
    Me.cboEnergyUnits.Margin = New System.Windows.Forms.Padding(6, 6, 11, 6)
    Me.cboEnergyUnits.Name = "cboEnergyUnits"
    Me.cboEnergyUnits.Size = New System.Drawing.Size(98, 28)
    Me.cboEnergyUnits.TabIndex = 39
    '
    'lblCurrency
    '
    Me.lblCurrency.AutoSize = True
    Me.tlpProgramSettings.SetColumnSpan(Me.lblCurrency, 4)
    Me.lblCurrency.Dock = System.Windows.Forms.DockStyle.Fill
    Me.lblCurrency.ForeColor = System.Drawing.Color.MidnightBlue
    Me.lblCurrency.Location = New System.Drawing.Point(6, 126)
    Me.lblCurrency.Margin = New System.Windows.Forms.Padding(6, 6, 0, 6)
    Me.lblCurrency.Name = "lblCurrency"
    Me.lblCurrency.Size = New System.Drawing.Size(182, 28)
    Me.lblCurrency.TabIndex = 35
    Me.lblCurrency.Text = "Currency"
    Me.lblCurrency.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'txtCurrencyUnits
    '
    Me.tlpProgramSettings.SetColumnSpan(Me.txtCurrencyUnits, 3)
    Me.txtCurrencyUnits.Dock = System.Windows.Forms.DockStyle.Fill
    Me.txtCurrencyUnits.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtCurrencyUnits.Location = New System.Drawing.Point(194, 124)
    Me.txtCurrencyUnits.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
    Me.txtCurrencyUnits.Name = "txtCurrencyUnits"
    Me.txtCurrencyUnits.Size = New System.Drawing.Size(129, 31)
    Me.txtCurrencyUnits.TabIndex = 38
    Me.txtCurrencyUnits.Text = "$"
    Me.txtCurrencyUnits.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    '
    'lblFeedDecimalFormats
    '
    Me.lblFeedDecimalFormats.AutoSize = True
    Me.tlpProgramSettings.SetColumnSpan(Me.lblFeedDecimalFormats, 8)
    Me.lblFeedDecimalFormats.Dock = System.Windows.Forms.DockStyle.Fill
    Me.lblFeedDecimalFormats.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblFeedDecimalFormats.ForeColor = System.Drawing.Color.MidnightBlue
    Me.lblFeedDecimalFormats.Location = New System.Drawing.Point(382, 6)
    Me.lblFeedDecimalFormats.Margin = New System.Windows.Forms.Padding(6)
    Me.lblFeedDecimalFormats.Name = "lblFeedDecimalFormats"
    Me.lblFeedDecimalFormats.Size = New System.Drawing.Size(365, 28)
    Me.lblFeedDecimalFormats.TabIndex = 48
    Me.lblFeedDecimalFormats.Text = "Feed Decimal Formats"
    Me.lblFeedDecimalFormats.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'cboForageDecFormat
    '
    Me.tlpProgramSettings.SetColumnSpan(Me.cboForageDecFormat, 3)
    Me.cboForageDecFormat.Dock = System.Windows.Forms.DockStyle.Fill
    Me.cboForageDecFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboForageDecFormat.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cboForageDecFormat.FormattingEnabled = True
    Me.cboForageDecFormat.Location = New System.Drawing.Point(570, 46)
    Me.cboForageDecFormat.Margin = New System.Windows.Forms.Padding(6, 6, 0, 6)
    Me.cboForageDecFormat.Name = "cboForageDecFormat"
    Me.cboForageDecFormat.Size = New System.Drawing.Size(135, 28)
    Me.cboForageDecFormat.TabIndex = 50
    '
    'lblForages
    '
    Me.lblForages.AutoSize = True
    Me.tlpProgramSettings.SetColumnSpan(Me.lblForages, 4)
    Me.lblForages.Dock = System.Windows.Forms.DockStyle.Fill
    Me.lblForages.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!)
    Me.lblForages.ForeColor = System.Drawing.Color.MidnightBlue
    Me.lblForages.Location = New System.Drawing.Point(382, 46)
    Me.lblForages.Margin = New System.Windows.Forms.Padding(6)
    Me.lblForages.Name = "lblForages"
    Me.lblForages.Size = New System.Drawing.Size(176, 28)
    Me.lblForages.TabIndex = 49
    Me.lblForages.Text = "Forages"
    Me.lblForages.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'lblConcentrates
    '
    Me.lblConcentrates.AutoSize = True
    Me.tlpProgramSettings.SetColumnSpan(Me.lblConcentrates, 4)
    Me.lblConcentrates.Dock = System.Windows.Forms.DockStyle.Fill
    Me.lblConcentrates.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblConcentrates.ForeColor = System.Drawing.Color.MidnightBlue
    Me.lblConcentrates.Location = New System.Drawing.Point(382, 86)
    Me.lblConcentrates.Margin = New System.Windows.Forms.Padding(6)
    Me.lblConcentrates.Name = "lblConcentrates"
    Me.lblConcentrates.Size = New System.Drawing.Size(176, 28)
    Me.lblConcentrates.TabIndex = 51
    Me.lblConcentrates.Text = "Concentrates"
    Me.lblConcentrates.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'lblMinerals
    '
    Me.lblMinerals.AutoSize = True
    Me.tlpProgramSettings.SetColumnSpan(Me.lblMinerals, 4)
    Me.lblMinerals.Dock = System.Windows.Forms.DockStyle.Fill
    Me.lblMinerals.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblMinerals.ForeColor = System.Drawing.Color.MidnightBlue
    Me.lblMinerals.Location = New System.Drawing.Point(382, 126)
    Me.lblMinerals.Margin = New System.Windows.Forms.Padding(6)
    Me.lblMinerals.Name = "lblMinerals"
    Me.lblMinerals.Size = New System.Drawing.Size(176, 28)
    Me.lblMinerals.TabIndex = 52
    Me.lblMinerals.Text = "Minerals"
    Me.lblMinerals.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'lblComposites
    '
    Me.lblComposites.AutoSize = True
    Me.tlpProgramSettings.SetColumnSpan(Me.lblComposites, 4)
    Me.lblComposites.Dock = System.Windows.Forms.DockStyle.Fill
    Me.lblComposites.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblComposites.ForeColor = System.Drawing.Color.MidnightBlue
    Me.lblComposites.Location = New System.Drawing.Point(382, 166)
    Me.lblComposites.Margin = New System.Windows.Forms.Padding(6)
    Me.lblComposites.Name = "lblComposites"
    Me.lblComposites.Size = New System.Drawing.Size(176, 28)
    Me.lblComposites.TabIndex = 53
    Me.lblComposites.Text = "Composites"
    Me.lblComposites.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'cboCompDecFormat
    '
    Me.tlpProgramSettings.SetColumnSpan(Me.cboCompDecFormat, 3)
    Me.cboCompDecFormat.Dock = System.Windows.Forms.DockStyle.Fill
    Me.cboCompDecFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboCompDecFormat.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cboCompDecFormat.FormattingEnabled = True
    Me.cboCompDecFormat.Location = New System.Drawing.Point(570, 166)
    Me.cboCompDecFormat.Margin = New System.Windows.Forms.Padding(6, 6, 0, 6)
    Me.cboCompDecFormat.Name = "cboCompDecFormat"
    Me.cboCompDecFormat.Size = New System.Drawing.Size(135, 28)
    Me.cboCompDecFormat.TabIndex = 56
    '
    'cboMinDecFormat
    '
    Me.tlpProgramSettings.SetColumnSpan(Me.cboMinDecFormat, 3)
    Me.cboMinDecFormat.Dock = System.Windows.Forms.DockStyle.Fill
    Me.cboMinDecFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboMinDecFormat.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cboMinDecFormat.FormattingEnabled = True
    Me.cboMinDecFormat.Location = New System.Drawing.Point(570, 126)
    Me.cboMinDecFormat.Margin = New System.Windows.Forms.Padding(6, 6, 0, 6)
    Me.cboMinDecFormat.Name = "cboMinDecFormat"
    Me.cboMinDecFormat.Size = New System.Drawing.Size(135, 28)
    Me.cboMinDecFormat.TabIndex = 55
    '
    'cboConcDecFormat
    '
    Me.tlpProgramSettings.SetColumnSpan(Me.cboConcDecFormat, 3)
    Me.cboConcDecFormat.Dock = System.Windows.Forms.DockStyle.Fill
    Me.cboConcDecFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboConcDecFormat.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cboConcDecFormat.FormattingEnabled = True
    Me.cboConcDecFormat.Location = New System.Drawing.Point(570, 86)
    Me.cboConcDecFormat.Margin = New System.Windows.Forms.Padding(6, 6, 0, 6)
    Me.cboConcDecFormat.Name = "cboConcDecFormat"
    Me.cboConcDecFormat.Size = New System.Drawing.Size(135, 28)
    Me.cboConcDecFormat.TabIndex = 54
    '
    'lblWeightVariableOptions
    '
    Me.lblWeightVariableOptions.AutoSize = True
    Me.tlpProgramSettings.SetColumnSpan(Me.lblWeightVariableOptions, 7)
    Me.lblWeightVariableOptions.Dock = System.Windows.Forms.DockStyle.Fill
    Me.lblWeightVariableOptions.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblWeightVariableOptions.ForeColor = System.Drawing.Color.MidnightBlue
    Me.lblWeightVariableOptions.Location = New System.Drawing.Point(6, 249)
    Me.lblWeightVariableOptions.Margin = New System.Windows.Forms.Padding(6)
    Me.lblWeightVariableOptions.Name = "lblWeightVariableOptions"
    Me.lblWeightVariableOptions.Size = New System.Drawing.Size(317, 28)
    Me.lblWeightVariableOptions.TabIndex = 46
    Me.lblWeightVariableOptions.Text = "Weight Variable Options"
    Me.lblWeightVariableOptions.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'chkShowSBW
    '
    Me.chkShowSBW.AutoSize = True
    Me.chkShowSBW.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.tlpProgramSettings.SetColumnSpan(Me.chkShowSBW, 7)
    Me.chkShowSBW.Dock = System.Windows.Forms.DockStyle.Fill
    Me.chkShowSBW.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.chkShowSBW.ForeColor = System.Drawing.Color.MidnightBlue
    Me.chkShowSBW.Location = New System.Drawing.Point(28, 289)
    Me.chkShowSBW.Margin = New System.Windows.Forms.Padding(28, 6, 39, 6)
    Me.chkShowSBW.Name = "chkShowSBW"
    Me.chkShowSBW.Size = New System.Drawing.Size(262, 28)
    Me.chkShowSBW.TabIndex = 45
    Me.chkShowSBW.Text = "Show SBW Variables"
    Me.chkShowSBW.UseVisualStyleBackColor = True
    '
    'chkShowFBW
    '
    Me.chkShowFBW.AutoSize = True
    Me.chkShowFBW.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.tlpProgramSettings.SetColumnSpan(Me.chkShowFBW, 7)
    Me.chkShowFBW.Dock = System.Windows.Forms.DockStyle.Fill
    Me.chkShowFBW.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.chkShowFBW.ForeColor = System.Drawing.Color.MidnightBlue
    Me.chkShowFBW.Location = New System.Drawing.Point(28, 329)
    Me.chkShowFBW.Margin = New System.Windows.Forms.Padding(28, 6, 39, 6)
    Me.chkShowFBW.Name = "chkShowFBW"
    Me.chkShowFBW.Size = New System.Drawing.Size(262, 28)
    Me.chkShowFBW.TabIndex = 47
    Me.chkShowFBW.Text = "Show FBW Variables"
    Me.chkShowFBW.UseVisualStyleBackColor = True
    '
    'radOnProgramOpen
    '
    Me.radOnProgramOpen.AutoSize = True
    Me.tlpProgramSettings.SetColumnSpan(Me.radOnProgramOpen, 4)
    Me.radOnProgramOpen.Dock = System.Windows.Forms.DockStyle.Fill
    Me.radOnProgramOpen.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.radOnProgramOpen.ForeColor = System.Drawing.Color.MidnightBlue
    Me.radOnProgramOpen.Location = New System.Drawing.Point(382, 289)
    Me.radOnProgramOpen.Margin = New System.Windows.Forms.Padding(6)
    Me.radOnProgramOpen.Name = "radOnProgramOpen"
    Me.radOnProgramOpen.Size = New System.Drawing.Size(176, 28)
    Me.radOnProgramOpen.TabIndex = 63
    Me.radOnProgramOpen.Text = "On Program Start"
    Me.radOnProgramOpen.UseVisualStyleBackColor = True
    '
    'radEveryDay
    '
    Me.radEveryDay.AutoSize = True
    Me.radEveryDay.Checked = True
    Me.tlpProgramSettings.SetColumnSpan(Me.radEveryDay, 4)
    Me.radEveryDay.Dock = System.Windows.Forms.DockStyle.Fill
    Me.radEveryDay.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.radEveryDay.ForeColor = System.Drawing.Color.MidnightBlue
    Me.radEveryDay.Location = New System.Drawing.Point(382, 329)
    Me.radEveryDay.Margin = New System.Windows.Forms.Padding(6)
    Me.radEveryDay.Name = "radEveryDay"
    Me.radEveryDay.Size = New System.Drawing.Size(176, 28)
    Me.radEveryDay.TabIndex = 64
    Me.radEveryDay.TabStop = True
    Me.radEveryDay.Text = "Every Day"
    Me.radEveryDay.UseVisualStyleBackColor = True
    '
    'radEvery7Days
    '
    Me.radEvery7Days.AutoSize = True
    Me.tlpProgramSettings.SetColumnSpan(Me.radEvery7Days, 4)
    Me.radEvery7Days.Dock = System.Windows.Forms.DockStyle.Fill
    Me.radEvery7Days.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.radEvery7Days.ForeColor = System.Drawing.Color.MidnightBlue
    Me.radEvery7Days.Location = New System.Drawing.Point(382, 369)
    Me.radEvery7Days.Margin = New System.Windows.Forms.Padding(6)
    Me.radEvery7Days.Name = "radEvery7Days"
    Me.radEvery7Days.Size = New System.Drawing.Size(176, 28)
    Me.radEvery7Days.TabIndex = 65
    Me.radEvery7Days.Text = "Every 7 Days"
    Me.radEvery7Days.UseVisualStyleBackColor = True
    '
    'radEvery30Days
    '
    Me.radEvery30Days.AutoSize = True
    Me.tlpProgramSettings.SetColumnSpan(Me.radEvery30Days, 4)
    Me.radEvery30Days.Dock = System.Windows.Forms.DockStyle.Fill
    Me.radEvery30Days.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.radEvery30Days.ForeColor = System.Drawing.Color.MidnightBlue
    Me.radEvery30Days.Location = New System.Drawing.Point(570, 289)
    Me.radEvery30Days.Margin = New System.Windows.Forms.Padding(6)
    Me.radEvery30Days.Name = "radEvery30Days"
    Me.radEvery30Days.Size = New System.Drawing.Size(177, 28)
    Me.radEvery30Days.TabIndex = 66
    Me.radEvery30Days.Text = "Every 30 Days"
    Me.radEvery30Days.UseVisualStyleBackColor = True
    '
    'radNever
    '
    Me.radNever.AutoSize = True
    Me.tlpProgramSettings.SetColumnSpan(Me.radNever, 4)
    Me.radNever.Dock = System.Windows.Forms.DockStyle.Fill
    Me.radNever.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.radNever.ForeColor = System.Drawing.Color.MidnightBlue
    Me.radNever.Location = New System.Drawing.Point(570, 329)
    Me.radNever.Margin = New System.Windows.Forms.Padding(6)
    Me.radNever.Name = "radNever"
    Me.radNever.Size = New System.Drawing.Size(177, 28)
    Me.radNever.TabIndex = 62
    Me.radNever.Text = "Never"
    Me.radNever.UseVisualStyleBackColor = True
    '
    'btnProgramFont
    '
    Me.btnProgramFont.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
    Me.btnProgramFont.ColorTable = DevComponents.DotNetBar.eButtonColor.Magenta
    Me.tlpProgramSettings.SetColumnSpan(Me.btnProgramFont, 4)
    Me.btnProgramFont.Dock = System.Windows.Forms.DockStyle.Fill
    Me.btnProgramFont.Location = New System.Drawing.Point(569, 451)
    Me.btnProgramFont.Margin = New System.Windows.Forms.Padding(5, 5, 15, 5)
    Me.btnProgramFont.Name = "btnProgramFont"
    Me.btnProgramFont.Size = New System.Drawing.Size(169, 40)
    Me.btnProgramFont.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
    Me.btnProgramFont.TabIndex = 129
    Me.btnProgramFont.Text = "Set Font"
    '
    'btnRowColorDefaults
    '
    Me.btnRowColorDefaults.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
    Me.btnRowColorDefaults.ColorTable = DevComponents.DotNetBar.eButtonColor.Magenta
    Me.tlpProgramSettings.SetColumnSpan(Me.btnRowColorDefaults, 4)
    Me.btnRowColorDefaults.Dock = System.Windows.Forms.DockStyle.Fill
    Me.btnRowColorDefaults.Location = New System.Drawing.Point(584, 599)
    Me.btnRowColorDefaults.Margin = New System.Windows.Forms.Padding(20)
    Me.btnRowColorDefaults.Name = "btnRowColorDefaults"
    Me.tlpProgramSettings.SetRowSpan(Me.btnRowColorDefaults, 3)
    Me.btnRowColorDefaults.Size = New System.Drawing.Size(149, 80)
    Me.btnRowColorDefaults.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
    Me.btnRowColorDefaults.TabIndex = 132
    Me.btnRowColorDefaults.Text = "Use Default Grid Row Colors"
    '
    'SuperTabControlPanel5
    '
    Me.SuperTabControlPanel5.Controls.Add(Me.panCompanyInfo)
    Me.SuperTabControlPanel5.Dock = System.Windows.Forms.DockStyle.Fill
    Me.SuperTabControlPanel5.Location = New System.Drawing.Point(325, 0)
    Me.SuperTabControlPanel5.Name = "SuperTabControlPanel5"
    Me.SuperTabControlPanel5.Size = New System.Drawing.Size(753, 745)
    Me.SuperTabControlPanel5.TabIndex = 0
    '
    'panCompanyInfo
    '
    Me.panCompanyInfo.CanvasColor = System.Drawing.SystemColors.Control
    Me.panCompanyInfo.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
    Me.panCompanyInfo.Controls.Add(Me.tlpCompanyInfo)
    Me.panCompanyInfo.Dock = System.Windows.Forms.DockStyle.Fill
    Me.panCompanyInfo.Location = New System.Drawing.Point(0, 0)
    Me.panCompanyInfo.Name = "panCompanyInfo"
    Me.panCompanyInfo.Size = New System.Drawing.Size(753, 745)
    Me.panCompanyInfo.Style.Alignment = System.Drawing.StringAlignment.Center
    Me.panCompanyInfo.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
    Me.panCompanyInfo.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
    Me.panCompanyInfo.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
    Me.panCompanyInfo.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
    Me.panCompanyInfo.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
    Me.panCompanyInfo.Style.GradientAngle = 90
    Me.panCompanyInfo.TabIndex = 0
    '
    'tlpCompanyInfo
    '
    Me.tlpCompanyInfo.ColumnCount = 5
    Me.tlpCompanyInfo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 175.0!))
    Me.tlpCompanyInfo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 175.0!))
    Me.tlpCompanyInfo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 175.0!))
    Me.tlpCompanyInfo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 175.0!))
    Me.tlpCompanyInfo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    Me.tlpCompanyInfo.Controls.Add(Me.chkSetCompanyID, 1, 2)
    Me.tlpCompanyInfo.Controls.Add(Me.chkUseRegionalSettings, 0, 10)
    Me.tlpCompanyInfo.Controls.Add(Me.cboLanguage, 1, 11)
    Me.tlpCompanyInfo.Controls.Add(Me.LabelX1, 0, 11)
    Me.tlpCompanyInfo.Controls.Add(Me.txtCompanyID, 1, 1)
    Me.tlpCompanyInfo.Controls.Add(Me.lblCompanyID, 0, 1)
    Me.tlpCompanyInfo.Controls.Add(Me.txtCompanyFax, 1, 8)
    Me.tlpCompanyInfo.Controls.Add(Me.txtCompanyPhone, 1, 6)
    Me.tlpCompanyInfo.Controls.Add(Me.lblCompanyFax, 0, 8)
    Me.tlpCompanyInfo.Controls.Add(Me.lblCompanyPhone, 0, 6)
    Me.tlpCompanyInfo.Controls.Add(Me.lblCompanyName, 0, 4)
    Me.tlpCompanyInfo.Controls.Add(Me.txtCompanyName, 1, 4)
    Me.tlpCompanyInfo.Dock = System.Windows.Forms.DockStyle.Fill
    Me.tlpCompanyInfo.Location = New System.Drawing.Point(0, 0)
    Me.tlpCompanyInfo.Name = "tlpCompanyInfo"
    Me.tlpCompanyInfo.RowCount = 15
    Me.tlpCompanyInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
    Me.tlpCompanyInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
    Me.tlpCompanyInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
    Me.tlpCompanyInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
    Me.tlpCompanyInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
    Me.tlpCompanyInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
    Me.tlpCompanyInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
    Me.tlpCompanyInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
    Me.tlpCompanyInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
    Me.tlpCompanyInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
    Me.tlpCompanyInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
    Me.tlpCompanyInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
    Me.tlpCompanyInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
    Me.tlpCompanyInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    Me.tlpCompanyInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
    Me.tlpCompanyInfo.Size = New System.Drawing.Size(753, 745)
    Me.tlpCompanyInfo.TabIndex = 0
    '
    'chkSetCompanyID
    '
    Me.chkSetCompanyID.AutoSize = True
    Me.chkSetCompanyID.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.tlpCompanyInfo.SetColumnSpan(Me.chkSetCompanyID, 2)
    Me.chkSetCompanyID.Dock = System.Windows.Forms.DockStyle.Fill
    Me.chkSetCompanyID.ForeColor = System.Drawing.Color.MidnightBlue
    Me.chkSetCompanyID.Location = New System.Drawing.Point(215, 65)
    Me.chkSetCompanyID.Margin = New System.Windows.Forms.Padding(40, 5, 40, 5)
    Me.chkSetCompanyID.Name = "chkSetCompanyID"
    Me.chkSetCompanyID.Size = New System.Drawing.Size(270, 40)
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
    Me.chkUseRegionalSettings.ForeColor = System.Drawing.Color.MidnightBlue
    Me.chkUseRegionalSettings.Location = New System.Drawing.Point(50, 404)
    Me.chkUseRegionalSettings.Margin = New System.Windows.Forms.Padding(50, 4, 50, 4)
    Me.chkUseRegionalSettings.Name = "chkUseRegionalSettings"
    Me.chkUseRegionalSettings.Size = New System.Drawing.Size(600, 42)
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
    Me.cboLanguage.Location = New System.Drawing.Point(180, 461)
    Me.cboLanguage.Margin = New System.Windows.Forms.Padding(5, 11, 100, 5)
    Me.cboLanguage.Name = "cboLanguage"
    Me.cboLanguage.Size = New System.Drawing.Size(420, 28)
    Me.cboLanguage.TabIndex = 38
    '
    'LabelX1
    '
    Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.LabelX1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.LabelX1.ForeColor = System.Drawing.Color.MidnightBlue
    Me.LabelX1.Location = New System.Drawing.Point(5, 455)
    Me.LabelX1.Margin = New System.Windows.Forms.Padding(5)
    Me.LabelX1.Name = "LabelX1"
    Me.LabelX1.Size = New System.Drawing.Size(165, 40)
    Me.LabelX1.TabIndex = 19
    Me.LabelX1.Text = "Language"
    Me.LabelX1.TextAlignment = System.Drawing.StringAlignment.Far
    '
    'txtCompanyID
    '
    Me.tlpCompanyInfo.SetColumnSpan(Me.txtCompanyID, 3)
    Me.txtCompanyID.Dock = System.Windows.Forms.DockStyle.Fill
    Me.txtCompanyID.Enabled = False
    Me.txtCompanyID.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtCompanyID.Location = New System.Drawing.Point(180, 20)
    Me.txtCompanyID.Margin = New System.Windows.Forms.Padding(5, 10, 50, 5)
    Me.txtCompanyID.Name = "txtCompanyID"
    Me.txtCompanyID.Size = New System.Drawing.Size(470, 30)
    Me.txtCompanyID.TabIndex = 16
    Me.txtCompanyID.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    '
    'lblCompanyID
    '
    Me.lblCompanyID.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.lblCompanyID.Dock = System.Windows.Forms.DockStyle.Fill
    Me.lblCompanyID.ForeColor = System.Drawing.Color.MidnightBlue
    Me.lblCompanyID.Location = New System.Drawing.Point(5, 15)
    Me.lblCompanyID.Margin = New System.Windows.Forms.Padding(5)
    Me.lblCompanyID.Name = "lblCompanyID"
    Me.lblCompanyID.Size = New System.Drawing.Size(165, 40)
    Me.lblCompanyID.TabIndex = 15
    Me.lblCompanyID.Text = "Company ID"
    Me.lblCompanyID.TextAlignment = System.Drawing.StringAlignment.Far
    '
    'txtCompanyFax
    '
    Me.tlpCompanyInfo.SetColumnSpan(Me.txtCompanyFax, 3)
    Me.txtCompanyFax.Dock = System.Windows.Forms.DockStyle.Fill
    Me.txtCompanyFax.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtCompanyFax.Location = New System.Drawing.Point(180, 310)
    Me.txtCompanyFax.Margin = New System.Windows.Forms.Padding(5, 10, 50, 5)
    Me.txtCompanyFax.Name = "txtCompanyFax"
    Me.txtCompanyFax.Size = New System.Drawing.Size(470, 30)
    Me.txtCompanyFax.TabIndex = 14
    Me.txtCompanyFax.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    '
    'txtCompanyPhone
    '
    Me.tlpCompanyInfo.SetColumnSpan(Me.txtCompanyPhone, 3)
    Me.txtCompanyPhone.Dock = System.Windows.Forms.DockStyle.Fill
    Me.txtCompanyPhone.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtCompanyPhone.Location = New System.Drawing.Point(180, 240)
    Me.txtCompanyPhone.Margin = New System.Windows.Forms.Padding(5, 10, 50, 5)
    Me.txtCompanyPhone.Name = "txtCompanyPhone"
    Me.txtCompanyPhone.Size = New System.Drawing.Size(470, 30)
    Me.txtCompanyPhone.TabIndex = 13
    Me.txtCompanyPhone.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    '
    'lblCompanyFax
    '
    Me.lblCompanyFax.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.lblCompanyFax.Dock = System.Windows.Forms.DockStyle.Fill
    Me.lblCompanyFax.ForeColor = System.Drawing.Color.MidnightBlue
    Me.lblCompanyFax.Location = New System.Drawing.Point(5, 305)
    Me.lblCompanyFax.Margin = New System.Windows.Forms.Padding(5)
    Me.lblCompanyFax.Name = "lblCompanyFax"
    Me.lblCompanyFax.Size = New System.Drawing.Size(165, 40)
    Me.lblCompanyFax.TabIndex = 12
    Me.lblCompanyFax.Text = "Company Fax"
    Me.lblCompanyFax.TextAlignment = System.Drawing.StringAlignment.Far
    '
    'lblCompanyPhone
    '
    Me.lblCompanyPhone.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.lblCompanyPhone.Dock = System.Windows.Forms.DockStyle.Fill
    Me.lblCompanyPhone.ForeColor = System.Drawing.Color.MidnightBlue
    Me.lblCompanyPhone.Location = New System.Drawing.Point(5, 235)
    Me.lblCompanyPhone.Margin = New System.Windows.Forms.Padding(5)
    Me.lblCompanyPhone.Name = "lblCompanyPhone"
    Me.lblCompanyPhone.Size = New System.Drawing.Size(165, 40)
    Me.lblCompanyPhone.TabIndex = 11
    Me.lblCompanyPhone.Text = "Company Phone"
    Me.lblCompanyPhone.TextAlignment = System.Drawing.StringAlignment.Far
    '
    'lblCompanyName
    '
    Me.lblCompanyName.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.lblCompanyName.Dock = System.Windows.Forms.DockStyle.Fill
    Me.lblCompanyName.ForeColor = System.Drawing.Color.MidnightBlue
    Me.lblCompanyName.Location = New System.Drawing.Point(5, 165)
    Me.lblCompanyName.Margin = New System.Windows.Forms.Padding(5)
    Me.lblCompanyName.Name = "lblCompanyName"
    Me.lblCompanyName.Size = New System.Drawing.Size(165, 40)
    Me.lblCompanyName.TabIndex = 9
    Me.lblCompanyName.Text = "Company Name"
    Me.lblCompanyName.TextAlignment = System.Drawing.StringAlignment.Far
    '
    'txtCompanyName
    '
    Me.tlpCompanyInfo.SetColumnSpan(Me.txtCompanyName, 3)
    Me.txtCompanyName.Dock = System.Windows.Forms.DockStyle.Fill
    Me.txtCompanyName.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtCompanyName.Location = New System.Drawing.Point(180, 170)
    Me.txtCompanyName.Margin = New System.Windows.Forms.Padding(5, 10, 50, 5)
    Me.txtCompanyName.Name = "txtCompanyName"
    Me.txtCompanyName.Size = New System.Drawing.Size(470, 30)
    Me.txtCompanyName.TabIndex = 10
    Me.txtCompanyName.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    '
    'SuperTabControlPanel1
    '
    Me.SuperTabControlPanel1.Controls.Add(Me.panGeneral)
    Me.SuperTabControlPanel1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.SuperTabControlPanel1.Location = New System.Drawing.Point(325, 0)
    Me.SuperTabControlPanel1.Name = "SuperTabControlPanel1"
    Me.SuperTabControlPanel1.Size = New System.Drawing.Size(753, 745)
    Me.SuperTabControlPanel1.TabIndex = 1
    '
    'panGeneral
    '
    Me.panGeneral.CanvasColor = System.Drawing.SystemColors.GradientInactiveCaption
    Me.panGeneral.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
    Me.panGeneral.Controls.Add(Me.tlpGeneral)
    Me.panGeneral.Dock = System.Windows.Forms.DockStyle.Fill
    Me.panGeneral.Location = New System.Drawing.Point(0, 0)
    Me.panGeneral.Name = "panGeneral"
    Me.panGeneral.Size = New System.Drawing.Size(753, 745)
    Me.panGeneral.Style.Alignment = System.Drawing.StringAlignment.Center
    Me.panGeneral.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
    Me.panGeneral.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
    Me.panGeneral.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
    Me.panGeneral.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
    Me.panGeneral.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
    Me.panGeneral.Style.GradientAngle = 90
    Me.panGeneral.TabIndex = 0
    '
    'tlpGeneral
    '
    Me.tlpGeneral.ColumnCount = 5
    Me.tlpGeneral.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 166.0!))
    Me.tlpGeneral.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 166.0!))
    Me.tlpGeneral.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    Me.tlpGeneral.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 126.0!))
    Me.tlpGeneral.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 206.0!))
    Me.tlpGeneral.Controls.Add(Me.btnSaveSettingsFile, 3, 14)
    Me.tlpGeneral.Controls.Add(Me.btnApplySettings, 3, 16)
    Me.tlpGeneral.Controls.Add(Me.btnImportCurrentSettings, 3, 7)
    Me.tlpGeneral.Controls.Add(Me.btnDefaultSettings, 0, 7)
    Me.tlpGeneral.Controls.Add(Me.btnClearPassword, 3, 11)
    Me.tlpGeneral.Controls.Add(Me.btnSaveSettingsFileAs, 3, 15)
    Me.tlpGeneral.Controls.Add(Me.txtPassword, 3, 10)
    Me.tlpGeneral.Controls.Add(Me.lblSettingsFiles, 0, 0)
    Me.tlpGeneral.Controls.Add(Me.btnLoadSettingsFile, 4, 2)
    Me.tlpGeneral.Controls.Add(Me.btnDeleteSettingsFile, 4, 4)
    Me.tlpGeneral.Controls.Add(Me.lstSettingsFiles, 0, 1)
    Me.tlpGeneral.Controls.Add(Me.lblExpirationDate, 0, 9)
    Me.tlpGeneral.Controls.Add(Me.lblPassword, 3, 9)
    Me.tlpGeneral.Controls.Add(Me.calExpirationDate, 0, 10)
    Me.tlpGeneral.Controls.Add(Me.chkNoExpiration, 0, 16)
    Me.tlpGeneral.Dock = System.Windows.Forms.DockStyle.Fill
    Me.tlpGeneral.ForeColor = System.Drawing.Color.MidnightBlue
    Me.tlpGeneral.Location = New System.Drawing.Point(0, 0)
    Me.tlpGeneral.Name = "tlpGeneral"
    Me.tlpGeneral.RowCount = 18
    Me.tlpGeneral.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
    Me.tlpGeneral.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
    Me.tlpGeneral.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
    Me.tlpGeneral.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
    Me.tlpGeneral.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
    Me.tlpGeneral.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
    Me.tlpGeneral.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
    Me.tlpGeneral.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
    Me.tlpGeneral.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 65.0!))
    Me.tlpGeneral.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
    Me.tlpGeneral.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
    Me.tlpGeneral.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
    Me.tlpGeneral.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
    Me.tlpGeneral.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
    Me.tlpGeneral.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
    Me.tlpGeneral.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
    Me.tlpGeneral.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
    Me.tlpGeneral.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    Me.tlpGeneral.Size = New System.Drawing.Size(753, 745)
    Me.tlpGeneral.TabIndex = 0
    '
    'btnSaveSettingsFile
    '
    Me.btnSaveSettingsFile.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
    Me.btnSaveSettingsFile.ColorTable = DevComponents.DotNetBar.eButtonColor.Magenta
    Me.tlpGeneral.SetColumnSpan(Me.btnSaveSettingsFile, 2)
    Me.btnSaveSettingsFile.Dock = System.Windows.Forms.DockStyle.Fill
    Me.btnSaveSettingsFile.Location = New System.Drawing.Point(446, 560)
    Me.btnSaveSettingsFile.Margin = New System.Windows.Forms.Padding(25, 5, 25, 10)
    Me.btnSaveSettingsFile.Name = "btnSaveSettingsFile"
    Me.btnSaveSettingsFile.Size = New System.Drawing.Size(282, 35)
    Me.btnSaveSettingsFile.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
    Me.btnSaveSettingsFile.TabIndex = 19
    Me.btnSaveSettingsFile.Text = "Save Settings File"
    '
    'btnApplySettings
    '
    Me.btnApplySettings.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
    Me.btnApplySettings.ColorTable = DevComponents.DotNetBar.eButtonColor.Magenta
    Me.tlpGeneral.SetColumnSpan(Me.btnApplySettings, 2)
    Me.btnApplySettings.Dock = System.Windows.Forms.DockStyle.Fill
    Me.btnApplySettings.Location = New System.Drawing.Point(446, 660)
    Me.btnApplySettings.Margin = New System.Windows.Forms.Padding(25, 5, 25, 10)
    Me.btnApplySettings.Name = "btnApplySettings"
    Me.btnApplySettings.Size = New System.Drawing.Size(282, 35)
    Me.btnApplySettings.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
    Me.btnApplySettings.TabIndex = 18
    Me.btnApplySettings.Text = "Apply These Settings Now"
    '
    'btnImportCurrentSettings
    '
    Me.btnImportCurrentSettings.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
    Me.btnImportCurrentSettings.ColorTable = DevComponents.DotNetBar.eButtonColor.Magenta
    Me.tlpGeneral.SetColumnSpan(Me.btnImportCurrentSettings, 2)
    Me.btnImportCurrentSettings.Dock = System.Windows.Forms.DockStyle.Fill
    Me.btnImportCurrentSettings.Location = New System.Drawing.Point(446, 215)
    Me.btnImportCurrentSettings.Margin = New System.Windows.Forms.Padding(25, 5, 25, 5)
    Me.btnImportCurrentSettings.Name = "btnImportCurrentSettings"
    Me.btnImportCurrentSettings.Size = New System.Drawing.Size(282, 40)
    Me.btnImportCurrentSettings.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
    Me.btnImportCurrentSettings.TabIndex = 17
    Me.btnImportCurrentSettings.Text = "Import Current .Pro Settings"
    '
    'btnDefaultSettings
    '
    Me.btnDefaultSettings.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
    Me.btnDefaultSettings.ColorTable = DevComponents.DotNetBar.eButtonColor.Magenta
    Me.tlpGeneral.SetColumnSpan(Me.btnDefaultSettings, 2)
    Me.btnDefaultSettings.Dock = System.Windows.Forms.DockStyle.Fill
    Me.btnDefaultSettings.Location = New System.Drawing.Point(25, 215)
    Me.btnDefaultSettings.Margin = New System.Windows.Forms.Padding(25, 5, 25, 5)
    Me.btnDefaultSettings.Name = "btnDefaultSettings"
    Me.btnDefaultSettings.Size = New System.Drawing.Size(282, 40)
    Me.btnDefaultSettings.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
    Me.btnDefaultSettings.TabIndex = 16
    Me.btnDefaultSettings.Text = "Reset All Settings to Default Values"
    '
    'btnClearPassword
    '
    Me.btnClearPassword.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
    Me.btnClearPassword.ColorTable = DevComponents.DotNetBar.eButtonColor.Magenta
    Me.tlpGeneral.SetColumnSpan(Me.btnClearPassword, 2)
    Me.btnClearPassword.Dock = System.Windows.Forms.DockStyle.Fill
    Me.btnClearPassword.Location = New System.Drawing.Point(471, 410)
    Me.btnClearPassword.Margin = New System.Windows.Forms.Padding(50, 5, 50, 5)
    Me.btnClearPassword.Name = "btnClearPassword"
    Me.btnClearPassword.Size = New System.Drawing.Size(232, 40)
    Me.btnClearPassword.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
    Me.btnClearPassword.TabIndex = 15
    Me.btnClearPassword.Text = "Clear Password"
    '
    'btnSaveSettingsFileAs
    '
    Me.btnSaveSettingsFileAs.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
    Me.btnSaveSettingsFileAs.ColorTable = DevComponents.DotNetBar.eButtonColor.Magenta
    Me.tlpGeneral.SetColumnSpan(Me.btnSaveSettingsFileAs, 2)
    Me.btnSaveSettingsFileAs.Dock = System.Windows.Forms.DockStyle.Fill
    Me.btnSaveSettingsFileAs.Location = New System.Drawing.Point(446, 610)
    Me.btnSaveSettingsFileAs.Margin = New System.Windows.Forms.Padding(25, 5, 25, 10)
    Me.btnSaveSettingsFileAs.Name = "btnSaveSettingsFileAs"
    Me.btnSaveSettingsFileAs.Size = New System.Drawing.Size(282, 35)
    Me.btnSaveSettingsFileAs.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
    Me.btnSaveSettingsFileAs.TabIndex = 13
    Me.btnSaveSettingsFileAs.Text = "Save Settings File As..."
    '
    'txtPassword
    '
    Me.tlpGeneral.SetColumnSpan(Me.txtPassword, 2)
    Me.txtPassword.Dock = System.Windows.Forms.DockStyle.Fill
    Me.txtPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtPassword.Location = New System.Drawing.Point(436, 370)
    Me.txtPassword.Margin = New System.Windows.Forms.Padding(15, 5, 15, 5)
    Me.txtPassword.Name = "txtPassword"
    Me.txtPassword.Size = New System.Drawing.Size(302, 30)
    Me.txtPassword.TabIndex = 9
    Me.txtPassword.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    '
    'lblSettingsFiles
    '
    Me.lblSettingsFiles.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.tlpGeneral.SetColumnSpan(Me.lblSettingsFiles, 4)
    Me.lblSettingsFiles.Dock = System.Windows.Forms.DockStyle.Fill
    Me.lblSettingsFiles.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblSettingsFiles.ForeColor = System.Drawing.Color.MidnightBlue
    Me.lblSettingsFiles.Location = New System.Drawing.Point(5, 5)
    Me.lblSettingsFiles.Margin = New System.Windows.Forms.Padding(5)
    Me.lblSettingsFiles.Name = "lblSettingsFiles"
    Me.lblSettingsFiles.Size = New System.Drawing.Size(537, 30)
    Me.lblSettingsFiles.TabIndex = 0
    Me.lblSettingsFiles.Text = "Settings Files"
    Me.lblSettingsFiles.TextAlignment = System.Drawing.StringAlignment.Center
    '
    'btnLoadSettingsFile
    '
    Me.btnLoadSettingsFile.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
    Me.btnLoadSettingsFile.ColorTable = DevComponents.DotNetBar.eButtonColor.Magenta
    Me.btnLoadSettingsFile.Dock = System.Windows.Forms.DockStyle.Fill
    Me.btnLoadSettingsFile.Location = New System.Drawing.Point(552, 65)
    Me.btnLoadSettingsFile.Margin = New System.Windows.Forms.Padding(5, 5, 15, 5)
    Me.btnLoadSettingsFile.Name = "btnLoadSettingsFile"
    Me.btnLoadSettingsFile.Size = New System.Drawing.Size(186, 40)
    Me.btnLoadSettingsFile.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
    Me.btnLoadSettingsFile.TabIndex = 2
    Me.btnLoadSettingsFile.Text = "Load Settings File"
    '
    'btnDeleteSettingsFile
    '
    Me.btnDeleteSettingsFile.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
  End Sub

End Class

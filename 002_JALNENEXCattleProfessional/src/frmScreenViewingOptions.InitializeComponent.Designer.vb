Partial Class frmScreenViewingOptions
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.stcSettings = New DevComponents.DotNetBar.SuperTabControl
        Me.SuperTabControlPanel2 = New DevComponents.DotNetBar.SuperTabControlPanel
        Me.panFarmLocationsCattle = New DevComponents.DotNetBar.PanelEx
        Me.tlpFarmsLocationsCattle = New System.Windows.Forms.TableLayoutPanel
        Me.lblFarmScreenOptions = New DevComponents.DotNetBar.LabelX
        Me.lblLocationsScreenOptions = New DevComponents.DotNetBar.LabelX
        Me.lblCattleScreenOptions = New DevComponents.DotNetBar.LabelX
        Me.tlpFarmScreenOptions = New System.Windows.Forms.TableLayoutPanel
        Me.chkShowMultiGroupReport = New System.Windows.Forms.CheckBox
        Me.chkShowGroupRationComparisonReport = New System.Windows.Forms.CheckBox
        Me.chkShowMultiGroupCustomReport = New System.Windows.Forms.CheckBox
        Me.tlpLocationScreenOptions = New System.Windows.Forms.TableLayoutPanel
        Me.chkLocationsShowFullInputs = New System.Windows.Forms.CheckBox
        Me.tlpCattleScreenOptions = New System.Windows.Forms.TableLayoutPanel
        Me.chkCattleShowFullInputs = New System.Windows.Forms.CheckBox
        Me.stiFarmLocationsCattle = New DevComponents.DotNetBar.SuperTabItem
        Me.SuperTabControlPanel4 = New DevComponents.DotNetBar.SuperTabControlPanel
        Me.panRecipes = New DevComponents.DotNetBar.PanelEx
        Me.tlpRecipes2 = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.btnRecipeToolbarButtons_SelectAll = New DevComponents.DotNetBar.ButtonX
        Me.btnRecipeToolbarButtons_ClearAll = New DevComponents.DotNetBar.ButtonX
        Me.clbRecipeToolbarButtons = New System.Windows.Forms.CheckedListBox
        Me.lblRecipeToolbarButtons = New DevComponents.DotNetBar.LabelX
        Me.tlpReports = New System.Windows.Forms.TableLayoutPanel
        Me.btnReports_SelectAll = New DevComponents.DotNetBar.ButtonX
        Me.btnReports_ClearAll = New DevComponents.DotNetBar.ButtonX
        Me.clbReports = New System.Windows.Forms.CheckedListBox
        Me.lblReports = New DevComponents.DotNetBar.LabelX
        Me.tlpRationTabsButtons = New System.Windows.Forms.TableLayoutPanel
        Me.btnRationTabs_SelectAll = New DevComponents.DotNetBar.ButtonX
        Me.btnRationTabs_ClearAll = New DevComponents.DotNetBar.ButtonX
        Me.clbRationTabs = New System.Windows.Forms.CheckedListBox
        Me.lblRationTabs = New DevComponents.DotNetBar.LabelX
        Me.lblRecipeScreenTabs = New DevComponents.DotNetBar.LabelX
        Me.clbRecipeScreenTabs = New System.Windows.Forms.CheckedListBox
        Me.tlpRecipeScreenTabButtons = New System.Windows.Forms.TableLayoutPanel
        Me.btnRecipeTabs_SelectAll = New DevComponents.DotNetBar.ButtonX
        Me.btnRecipeTabs_ClearAll = New DevComponents.DotNetBar.ButtonX
        Me.stiRecipes = New DevComponents.DotNetBar.SuperTabItem
        Me.SuperTabControlPanel3 = New DevComponents.DotNetBar.SuperTabControlPanel
        Me.panFeeds = New DevComponents.DotNetBar.PanelEx
        Me.tlpFeeds = New System.Windows.Forms.TableLayoutPanel
        Me.tlpEditFeedDialogButtons = New System.Windows.Forms.TableLayoutPanel
        Me.btnEditFeedDialog_SelectAll = New DevComponents.DotNetBar.ButtonX
        Me.btnEditFeedDialog_ClearAll = New DevComponents.DotNetBar.ButtonX
        Me.chkShowNonCompanyFeedbanks = New System.Windows.Forms.CheckBox
        Me.chkShowJALNENEXFeedbank = New System.Windows.Forms.CheckBox
        Me.lblMyFeedbanksOptions = New DevComponents.DotNetBar.LabelX
        Me.clbEditFeedsDialog = New System.Windows.Forms.CheckedListBox
        Me.lblEditFeedDialogOptions = New DevComponents.DotNetBar.LabelX
        Me.lblFeedsOptions = New DevComponents.DotNetBar.LabelX
        Me.lblExpandedFeedsTabs = New DevComponents.DotNetBar.LabelX
        Me.clbExpandedFeeds = New System.Windows.Forms.CheckedListBox
        Me.chkShowExpandedFeeds = New System.Windows.Forms.CheckBox
        Me.tlpExpFeedsButtons = New System.Windows.Forms.TableLayoutPanel
        Me.btnFeedsExpanded_SelectAll = New DevComponents.DotNetBar.ButtonX
        Me.btnFeedsExpanded_ClearAll = New DevComponents.DotNetBar.ButtonX
        Me.stiFeeds = New DevComponents.DotNetBar.SuperTabItem
        Me.SuperTabControlPanel9 = New DevComponents.DotNetBar.SuperTabControlPanel
        Me.panRecipesSettings = New DevComponents.DotNetBar.PanelEx
        Me.tlpRecipes = New System.Windows.Forms.TableLayoutPanel
        Me.chkMultipleRecipeScreens = New System.Windows.Forms.CheckBox
        Me.lblAllowMultipleRecipeScreens = New System.Windows.Forms.Label
        Me.chkConfirmSanpshotWorkingSwitch = New System.Windows.Forms.CheckBox
        Me.chkShowSnapshotColumns = New System.Windows.Forms.CheckBox
        Me.chkSpanishFeedingSheets = New System.Windows.Forms.CheckBox
        Me.grpPredDMI_Equation = New System.Windows.Forms.GroupBox
        Me.tlpPredDMI_Equation = New System.Windows.Forms.TableLayoutPanel
        Me.radPredDMI_CNCPS = New System.Windows.Forms.RadioButton
        Me.radPredDMI_NRC = New System.Windows.Forms.RadioButton
        Me.lblFeedingSheet_AltColumnShading = New System.Windows.Forms.Label
        Me.cboFeedingSheet_AltColumnShading = New System.Windows.Forms.ComboBox
        Me.lblSpanishFeedingSheets = New System.Windows.Forms.Label
        Me.lblShowSnapshotColumns = New System.Windows.Forms.Label
        Me.lblConfirmSanpshotWorkingSwitch = New System.Windows.Forms.Label
        Me.grpRationAmountColumns = New System.Windows.Forms.GroupBox
        Me.tlpRationAmountColumns = New System.Windows.Forms.TableLayoutPanel
        Me.chkShowAFAmounts = New System.Windows.Forms.CheckBox
        Me.chkShowDMAmounts = New System.Windows.Forms.CheckBox
        Me.chkShowDMPers = New System.Windows.Forms.CheckBox
        Me.chkShowAFPers = New System.Windows.Forms.CheckBox
        Me.grpRationShots = New System.Windows.Forms.GroupBox
        Me.tlp_RationShots = New System.Windows.Forms.TableLayoutPanel
        Me.lblUpdateRS_Feeds = New System.Windows.Forms.Label
        Me.chkUpdateRS_Feeds = New System.Windows.Forms.CheckBox
        Me.lblShowRationShotsWarning = New System.Windows.Forms.Label
        Me.chkShowRationShotsWarning = New System.Windows.Forms.CheckBox
        Me.chkAutoCreateFirstRationShot = New System.Windows.Forms.CheckBox
        Me.lblAutoCreateFirstRationShot = New System.Windows.Forms.Label
        Me.lblRationShotSound = New System.Windows.Forms.Label
        Me.cboRationShotSound = New System.Windows.Forms.ComboBox
        Me.btnPlayRationShotSound = New DevComponents.DotNetBar.ButtonX
        Me.SuperTabControlPanel8 = New DevComponents.DotNetBar.SuperTabControlPanel
        Me.panFeedsSettings = New DevComponents.DotNetBar.PanelEx
        Me.tlpFeedsSettings = New System.Windows.Forms.TableLayoutPanel
        Me.chkAutoUpdateOptFCs = New System.Windows.Forms.CheckBox
        Me.chkShowLastUpdateDateColumn = New System.Windows.Forms.CheckBox
        Me.chkAutoReconcileFarmFeeds = New System.Windows.Forms.CheckBox
        Me.chkAutoOverwriteExistingFeeds = New System.Windows.Forms.CheckBox
        Me.chkConfirmFeedRemoval = New System.Windows.Forms.CheckBox
        Me.chkConfirmFeedUnlocking = New System.Windows.Forms.CheckBox
        Me.tlpFeedPasswords = New System.Windows.Forms.TableLayoutPanel
        Me.lstFeedPasswords = New System.Windows.Forms.ListBox
        Me.btnAddFeedPassword = New DevComponents.DotNetBar.ButtonX
        Me.btnRemoveFeedPassword = New DevComponents.DotNetBar.ButtonX
        Me.lblFeedPasswords = New DevComponents.DotNetBar.LabelX
        Me.SuperTabControlPanel7 = New DevComponents.DotNetBar.SuperTabControlPanel
        Me.panReportsSettings = New DevComponents.DotNetBar.PanelEx
        Me.tlpReportSettings = New System.Windows.Forms.TableLayoutPanel
        Me.chkUseCompanyLogo = New System.Windows.Forms.CheckBox
        Me.chkShow_CR_Grid_Lines = New System.Windows.Forms.CheckBox
        Me.lblDisclaimer = New System.Windows.Forms.Label
        Me.lblZoom = New System.Windows.Forms.Label
        Me.cboZoom = New System.Windows.Forms.ComboBox
        Me.lblHeader = New System.Windows.Forms.Label
        Me.cboHeader = New System.Windows.Forms.ComboBox
        Me.cboFooter = New System.Windows.Forms.ComboBox
        Me.lblFooter = New System.Windows.Forms.Label
        Me.txtDisclaimer = New System.Windows.Forms.TextBox
        Me.chkShowRationResultsReportStatus = New System.Windows.Forms.CheckBox
        Me.chkShowUnfedFeedsOnReports = New System.Windows.Forms.CheckBox
        Me.chkUseDisclaimer = New System.Windows.Forms.CheckBox
        Me.chkRationGrid_ShowCostPerHead = New System.Windows.Forms.CheckBox
        Me.btnEditDisclaimer = New DevComponents.DotNetBar.ButtonX
        Me.btnUseDefaultDisclaimer = New DevComponents.DotNetBar.ButtonX
        Me.SuperTabControlPanel6 = New DevComponents.DotNetBar.SuperTabControlPanel
        Me.panProgramSettings = New DevComponents.DotNetBar.PanelEx
        Me.tlpProgramSettings = New System.Windows.Forms.TableLayoutPanel
        Me.tlpGridRowColors = New System.Windows.Forms.TableLayoutPanel
        Me.lblEvenRowColor = New System.Windows.Forms.Label
        Me.lblOddRowColor = New System.Windows.Forms.Label
        Me.panOddRowColor = New System.Windows.Forms.Panel
        Me.panEvenRowColor = New System.Windows.Forms.Panel
        Me.btnOddRowColor = New DevComponents.DotNetBar.ButtonX
        Me.btnEvenRowColor = New DevComponents.DotNetBar.ButtonX
        Me.lblGridRowColors = New System.Windows.Forms.Label
        Me.txtProgramFont = New System.Windows.Forms.TextBox
        Me.lblProgramFont = New System.Windows.Forms.Label
        Me.lblAutoUpdateCheckOption = New System.Windows.Forms.Label
        Me.lblEnergy = New System.Windows.Forms.Label
        Me.lblMetric = New System.Windows.Forms.Label
        Me.lblUnits = New System.Windows.Forms.Label
        Me.cboUnits = New System.Windows.Forms.ComboBox
        Me.cboEnergyUnits = New System.Windows.Forms.ComboBox
        Me.lblCurrency = New System.Windows.Forms.Label
        Me.txtCurrencyUnits = New System.Windows.Forms.TextBox
        Me.lblFeedDecimalFormats = New System.Windows.Forms.Label
        Me.cboForageDecFormat = New System.Windows.Forms.ComboBox
        Me.lblForages = New System.Windows.Forms.Label
        Me.lblConcentrates = New System.Windows.Forms.Label
        Me.lblMinerals = New System.Windows.Forms.Label
        Me.lblComposites = New System.Windows.Forms.Label
        Me.cboCompDecFormat = New System.Windows.Forms.ComboBox
        Me.cboMinDecFormat = New System.Windows.Forms.ComboBox
        Me.cboConcDecFormat = New System.Windows.Forms.ComboBox
        Me.lblWeightVariableOptions = New System.Windows.Forms.Label
        Me.chkShowSBW = New System.Windows.Forms.CheckBox
        Me.chkShowFBW = New System.Windows.Forms.CheckBox
        Me.radOnProgramOpen = New System.Windows.Forms.RadioButton
        Me.radEveryDay = New System.Windows.Forms.RadioButton
        Me.radEvery7Days = New System.Windows.Forms.RadioButton
        Me.radEvery30Days = New System.Windows.Forms.RadioButton
        Me.radNever = New System.Windows.Forms.RadioButton
        Me.btnProgramFont = New DevComponents.DotNetBar.ButtonX
        Me.btnRowColorDefaults = New DevComponents.DotNetBar.ButtonX
        Me.SuperTabControlPanel5 = New DevComponents.DotNetBar.SuperTabControlPanel
        Me.panCompanyInfo = New DevComponents.DotNetBar.PanelEx
        Me.tlpCompanyInfo = New System.Windows.Forms.TableLayoutPanel
        Me.chkSetCompanyID = New System.Windows.Forms.CheckBox
        Me.chkUseRegionalSettings = New System.Windows.Forms.CheckBox
        Me.cboLanguage = New System.Windows.Forms.ComboBox
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX
        Me.txtCompanyID = New System.Windows.Forms.TextBox
        Me.lblCompanyID = New DevComponents.DotNetBar.LabelX
        Me.txtCompanyFax = New System.Windows.Forms.TextBox
        Me.txtCompanyPhone = New System.Windows.Forms.TextBox
        Me.lblCompanyFax = New DevComponents.DotNetBar.LabelX
        Me.lblCompanyPhone = New DevComponents.DotNetBar.LabelX
        Me.lblCompanyName = New DevComponents.DotNetBar.LabelX
        Me.txtCompanyName = New System.Windows.Forms.TextBox
        Me.SuperTabControlPanel1 = New DevComponents.DotNetBar.SuperTabControlPanel
        Me.panGeneral = New DevComponents.DotNetBar.PanelEx
        Me.tlpGeneral = New System.Windows.Forms.TableLayoutPanel
        Me.btnSaveSettingsFile = New DevComponents.DotNetBar.ButtonX
        Me.btnApplySettings = New DevComponents.DotNetBar.ButtonX
        Me.btnImportCurrentSettings = New DevComponents.DotNetBar.ButtonX
        Me.btnDefaultSettings = New DevComponents.DotNetBar.ButtonX
        Me.btnClearPassword = New DevComponents.DotNetBar.ButtonX
        Me.btnSaveSettingsFileAs = New DevComponents.DotNetBar.ButtonX
        Me.txtPassword = New System.Windows.Forms.TextBox
        Me.lblSettingsFiles = New DevComponents.DotNetBar.LabelX
        Me.btnLoadSettingsFile = New DevComponents.DotNetBar.ButtonX
        Me.btnDeleteSettingsFile = New DevComponents.DotNetBar.ButtonX
        Me.lstSettingsFiles = New System.Windows.Forms.ListBox
        Me.lblExpirationDate = New DevComponents.DotNetBar.LabelX
        Me.lblPassword = New DevComponents.DotNetBar.LabelX
        Me.calExpirationDate = New System.Windows.Forms.MonthCalendar
        Me.chkNoExpiration = New System.Windows.Forms.CheckBox
        Me.SuperTabControlPanel10 = New DevComponents.DotNetBar.SuperTabControlPanel
        Me.panROTs_and_CustomReports = New DevComponents.DotNetBar.PanelEx
        Me.tlpROTs_and_CustomReports = New System.Windows.Forms.TableLayoutPanel
        Me.lblCustomReports = New DevComponents.DotNetBar.LabelX
        Me.lblROTs = New DevComponents.DotNetBar.LabelX
        Me.btnAdd_ROT = New DevComponents.DotNetBar.ButtonX
        Me.btnRemove_ROT = New DevComponents.DotNetBar.ButtonX
        Me.btnAdd_CustomReport = New DevComponents.DotNetBar.ButtonX
        Me.btnRemove_CustomReport = New DevComponents.DotNetBar.ButtonX
        Me.lstROTs = New System.Windows.Forms.ListBox
        Me.lstCustomReports = New System.Windows.Forms.ListBox
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog
        Me.FontDialog = New System.Windows.Forms.FontDialog
        Me.ColorDialog = New System.Windows.Forms.ColorDialog
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog
        CType(Me.stcSettings, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.stcSettings.SuspendLayout()
        Me.SuperTabControlPanel2.SuspendLayout()
        Me.panFarmLocationsCattle.SuspendLayout()
        Me.tlpFarmsLocationsCattle.SuspendLayout()
        Me.tlpFarmScreenOptions.SuspendLayout()
        Me.tlpLocationScreenOptions.SuspendLayout()
        Me.tlpCattleScreenOptions.SuspendLayout()
        Me.SuperTabControlPanel4.SuspendLayout()
        Me.panRecipes.SuspendLayout()
        Me.tlpRecipes2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.tlpReports.SuspendLayout()
        Me.tlpRationTabsButtons.SuspendLayout()
        Me.tlpRecipeScreenTabButtons.SuspendLayout()
        Me.SuperTabControlPanel3.SuspendLayout()
        Me.panFeeds.SuspendLayout()
        Me.tlpFeeds.SuspendLayout()
        Me.tlpEditFeedDialogButtons.SuspendLayout()
        Me.tlpExpFeedsButtons.SuspendLayout()
        Me.SuperTabControlPanel9.SuspendLayout()
        Me.panRecipesSettings.SuspendLayout()
        Me.tlpRecipes.SuspendLayout()
        Me.grpPredDMI_Equation.SuspendLayout()
        Me.tlpPredDMI_Equation.SuspendLayout()
        Me.grpRationAmountColumns.SuspendLayout()
        Me.tlpRationAmountColumns.SuspendLayout()
        Me.grpRationShots.SuspendLayout()
        Me.tlp_RationShots.SuspendLayout()
        Me.SuperTabControlPanel8.SuspendLayout()
        Me.panFeedsSettings.SuspendLayout()
        Me.tlpFeedsSettings.SuspendLayout()
        Me.tlpFeedPasswords.SuspendLayout()
        Me.SuperTabControlPanel7.SuspendLayout()
        Me.panReportsSettings.SuspendLayout()
        Me.tlpReportSettings.SuspendLayout()
        Me.SuperTabControlPanel6.SuspendLayout()
        Me.panProgramSettings.SuspendLayout()
        Me.tlpProgramSettings.SuspendLayout()
        Me.tlpGridRowColors.SuspendLayout()
        Me.SuperTabControlPanel5.SuspendLayout()
        Me.panCompanyInfo.SuspendLayout()
        Me.tlpCompanyInfo.SuspendLayout()
        Me.SuperTabControlPanel1.SuspendLayout()
        Me.panGeneral.SuspendLayout()
        Me.tlpGeneral.SuspendLayout()
        Me.SuperTabControlPanel10.SuspendLayout()
        Me.panROTs_and_CustomReports.SuspendLayout()
        Me.tlpROTs_and_CustomReports.SuspendLayout()
        Me.SuspendLayout()
        '
        'stcSettings
        '
        '
        '
        '
        Me.stcSettings.ControlBox.CloseBox.Name = ""
        '
        '
        '
        Me.stcSettings.ControlBox.MenuBox.Name = ""
        Me.stcSettings.ControlBox.Name = ""
        Me.stcSettings.ControlBox.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.stcSettings.ControlBox.MenuBox, Me.stcSettings.ControlBox.CloseBox})
        Me.stcSettings.Controls.Add(Me.SuperTabControlPanel2)
        Me.stcSettings.Controls.Add(Me.SuperTabControlPanel4)
        Me.stcSettings.Controls.Add(Me.SuperTabControlPanel3)
        Me.stcSettings.Controls.Add(Me.SuperTabControlPanel9)
        Me.stcSettings.Controls.Add(Me.SuperTabControlPanel8)
        Me.stcSettings.Controls.Add(Me.SuperTabControlPanel7)
        Me.stcSettings.Controls.Add(Me.SuperTabControlPanel6)
        Me.stcSettings.Controls.Add(Me.SuperTabControlPanel5)
        Me.stcSettings.Controls.Add(Me.SuperTabControlPanel1)
        Me.stcSettings.Controls.Add(Me.SuperTabControlPanel10)
        Me.stcSettings.Dock = System.Windows.Forms.DockStyle.Fill
        Me.stcSettings.Location = New System.Drawing.Point(0, 0)
        Me.stcSettings.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.stcSettings.Name = "stcSettings"
        Me.stcSettings.ReorderTabsEnabled = True
        Me.stcSettings.SelectedTabFont = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        Me.stcSettings.SelectedTabIndex = 0
        Me.stcSettings.Size = New System.Drawing.Size(1078, 745)
        Me.stcSettings.TabAlignment = DevComponents.DotNetBar.eTabStripAlignment.Left
        Me.stcSettings.TabFont = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.stcSettings.TabIndex = 0
        Me.stcSettings.Tabs.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.stiFarmLocationsCattle, Me.stiFeeds, Me.stiRecipes})
        Me.stcSettings.TabStyle = DevComponents.DotNetBar.eSuperTabStyle.Office2010BackstageBlue
        Me.stcSettings.TabVerticalSpacing = 15
        Me.stcSettings.Text = "SuperTabControl1"
        '
        'SuperTabControlPanel2
        '
        Me.SuperTabControlPanel2.Controls.Add(Me.panFarmLocationsCattle)
        Me.SuperTabControlPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SuperTabControlPanel2.Location = New System.Drawing.Point(325, 0)
        Me.SuperTabControlPanel2.Name = "SuperTabControlPanel2"
        Me.SuperTabControlPanel2.Size = New System.Drawing.Size(753, 745)
        Me.SuperTabControlPanel2.TabIndex = 0
        Me.SuperTabControlPanel2.TabItem = Me.stiFarmLocationsCattle
        '
        'panFarmLocationsCattle
        '
        Me.panFarmLocationsCattle.CanvasColor = System.Drawing.SystemColors.Control
        Me.panFarmLocationsCattle.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2003
        Me.panFarmLocationsCattle.Controls.Add(Me.tlpFarmsLocationsCattle)
        Me.panFarmLocationsCattle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panFarmLocationsCattle.Location = New System.Drawing.Point(0, 0)
        Me.panFarmLocationsCattle.Name = "panFarmLocationsCattle"
        Me.panFarmLocationsCattle.Size = New System.Drawing.Size(753, 745)
        Me.panFarmLocationsCattle.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.panFarmLocationsCattle.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.panFarmLocationsCattle.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.panFarmLocationsCattle.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.panFarmLocationsCattle.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.panFarmLocationsCattle.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.panFarmLocationsCattle.Style.GradientAngle = 90
        Me.panFarmLocationsCattle.TabIndex = 0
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
        Me.tlpFarmsLocationsCattle.Name = "tlpFarmsLocationsCattle"
        Me.tlpFarmsLocationsCattle.RowCount = 9
        Me.tlpFarmsLocationsCattle.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tlpFarmsLocationsCattle.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.tlpFarmsLocationsCattle.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpFarmsLocationsCattle.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tlpFarmsLocationsCattle.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tlpFarmsLocationsCattle.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.tlpFarmsLocationsCattle.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tlpFarmsLocationsCattle.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tlpFarmsLocationsCattle.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.tlpFarmsLocationsCattle.Size = New System.Drawing.Size(753, 745)
        Me.tlpFarmsLocationsCattle.TabIndex = 0
        '
        'lblFarmScreenOptions
        '
        '
        '
        '
        Me.lblFarmScreenOptions.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblFarmScreenOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFarmScreenOptions.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFarmScreenOptions.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblFarmScreenOptions.Location = New System.Drawing.Point(3, 3)
        Me.lblFarmScreenOptions.Name = "lblFarmScreenOptions"
        Me.lblFarmScreenOptions.Size = New System.Drawing.Size(747, 44)
        Me.lblFarmScreenOptions.TabIndex = 0
        Me.lblFarmScreenOptions.Text = "Farm-Level Report Options"
        Me.lblFarmScreenOptions.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'lblLocationsScreenOptions
        '
        '
        '
        '
        Me.lblLocationsScreenOptions.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblLocationsScreenOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblLocationsScreenOptions.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLocationsScreenOptions.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblLocationsScreenOptions.Location = New System.Drawing.Point(3, 284)
        Me.lblLocationsScreenOptions.Name = "lblLocationsScreenOptions"
        Me.lblLocationsScreenOptions.Size = New System.Drawing.Size(747, 44)
        Me.lblLocationsScreenOptions.TabIndex = 1
        Me.lblLocationsScreenOptions.Text = "Barns/Lots Screen Options"
        Me.lblLocationsScreenOptions.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'lblCattleScreenOptions
        '
        '
        '
        '
        Me.lblCattleScreenOptions.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblCattleScreenOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCattleScreenOptions.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCattleScreenOptions.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblCattleScreenOptions.Location = New System.Drawing.Point(3, 515)
        Me.lblCattleScreenOptions.Name = "lblCattleScreenOptions"
        Me.lblCattleScreenOptions.Size = New System.Drawing.Size(747, 44)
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
        Me.tlpFarmScreenOptions.Location = New System.Drawing.Point(0, 50)
        Me.tlpFarmScreenOptions.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpFarmScreenOptions.Name = "tlpFarmScreenOptions"
        Me.tlpFarmScreenOptions.RowCount = 1
        Me.tlpFarmScreenOptions.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpFarmScreenOptions.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.tlpFarmScreenOptions.Size = New System.Drawing.Size(753, 100)
        Me.tlpFarmScreenOptions.TabIndex = 3
        '
        'chkShowMultiGroupReport
        '
        Me.chkShowMultiGroupReport.AutoSize = True
        Me.chkShowMultiGroupReport.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkShowMultiGroupReport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkShowMultiGroupReport.ForeColor = System.Drawing.Color.MidnightBlue
        Me.chkShowMultiGroupReport.Location = New System.Drawing.Point(20, 5)
        Me.chkShowMultiGroupReport.Margin = New System.Windows.Forms.Padding(20, 5, 20, 5)
        Me.chkShowMultiGroupReport.Name = "chkShowMultiGroupReport"
        Me.chkShowMultiGroupReport.Size = New System.Drawing.Size(211, 90)
        Me.chkShowMultiGroupReport.TabIndex = 0
        Me.chkShowMultiGroupReport.Text = "Show Multi-Group Report"
        Me.chkShowMultiGroupReport.UseVisualStyleBackColor = True
        '
        'chkShowGroupRationComparisonReport
        '
        Me.chkShowGroupRationComparisonReport.AutoSize = True
        Me.chkShowGroupRationComparisonReport.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkShowGroupRationComparisonReport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkShowGroupRationComparisonReport.ForeColor = System.Drawing.Color.MidnightBlue
        Me.chkShowGroupRationComparisonReport.Location = New System.Drawing.Point(271, 5)
        Me.chkShowGroupRationComparisonReport.Margin = New System.Windows.Forms.Padding(20, 5, 20, 5)
        Me.chkShowGroupRationComparisonReport.Name = "chkShowGroupRationComparisonReport"
        Me.chkShowGroupRationComparisonReport.Size = New System.Drawing.Size(211, 90)
        Me.chkShowGroupRationComparisonReport.TabIndex = 1
        Me.chkShowGroupRationComparisonReport.Text = "Show Group/Ration Comparison Report"
        Me.chkShowGroupRationComparisonReport.UseVisualStyleBackColor = True
        '
        'chkShowMultiGroupCustomReport
        '
        Me.chkShowMultiGroupCustomReport.AutoSize = True
        Me.chkShowMultiGroupCustomReport.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkShowMultiGroupCustomReport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkShowMultiGroupCustomReport.ForeColor = System.Drawing.Color.MidnightBlue
        Me.chkShowMultiGroupCustomReport.Location = New System.Drawing.Point(522, 5)
        Me.chkShowMultiGroupCustomReport.Margin = New System.Windows.Forms.Padding(20, 5, 20, 5)
        Me.chkShowMultiGroupCustomReport.Name = "chkShowMultiGroupCustomReport"
        Me.chkShowMultiGroupCustomReport.Size = New System.Drawing.Size(211, 90)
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
        Me.tlpLocationScreenOptions.Location = New System.Drawing.Point(0, 331)
        Me.tlpLocationScreenOptions.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpLocationScreenOptions.Name = "tlpLocationScreenOptions"
        Me.tlpLocationScreenOptions.RowCount = 1
        Me.tlpLocationScreenOptions.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpLocationScreenOptions.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tlpLocationScreenOptions.Size = New System.Drawing.Size(753, 50)
        Me.tlpLocationScreenOptions.TabIndex = 4
        '
        'chkLocationsShowFullInputs
        '
        Me.chkLocationsShowFullInputs.AutoSize = True
        Me.chkLocationsShowFullInputs.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkLocationsShowFullInputs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkLocationsShowFullInputs.ForeColor = System.Drawing.Color.MidnightBlue
        Me.chkLocationsShowFullInputs.Location = New System.Drawing.Point(261, 5)
        Me.chkLocationsShowFullInputs.Margin = New System.Windows.Forms.Padding(10, 5, 10, 5)
        Me.chkLocationsShowFullInputs.Name = "chkLocationsShowFullInputs"
        Me.chkLocationsShowFullInputs.Size = New System.Drawing.Size(231, 40)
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
        Me.tlpCattleScreenOptions.Location = New System.Drawing.Point(0, 562)
        Me.tlpCattleScreenOptions.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpCattleScreenOptions.Name = "tlpCattleScreenOptions"
        Me.tlpCattleScreenOptions.RowCount = 1
        Me.tlpCattleScreenOptions.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpCattleScreenOptions.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tlpCattleScreenOptions.Size = New System.Drawing.Size(753, 50)
        Me.tlpCattleScreenOptions.TabIndex = 5
        '
        'chkCattleShowFullInputs
        '
        Me.chkCattleShowFullInputs.AutoSize = True
        Me.chkCattleShowFullInputs.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkCattleShowFullInputs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkCattleShowFullInputs.ForeColor = System.Drawing.Color.MidnightBlue
        Me.chkCattleShowFullInputs.Location = New System.Drawing.Point(261, 5)
        Me.chkCattleShowFullInputs.Margin = New System.Windows.Forms.Padding(10, 5, 10, 5)
        Me.chkCattleShowFullInputs.Name = "chkCattleShowFullInputs"
        Me.chkCattleShowFullInputs.Size = New System.Drawing.Size(231, 40)
        Me.chkCattleShowFullInputs.TabIndex = 1
        Me.chkCattleShowFullInputs.Text = "Show Full Inputs List"
        Me.chkCattleShowFullInputs.UseVisualStyleBackColor = True
        '
        'stiFarmLocationsCattle
        '
        Me.stiFarmLocationsCattle.AttachedControl = Me.SuperTabControlPanel2
        Me.stiFarmLocationsCattle.GlobalItem = False
        Me.stiFarmLocationsCattle.Name = "stiFarmLocationsCattle"
        Me.stiFarmLocationsCattle.Text = "Farm, Barns/Lots,  Cattle Screen Options"
        '
        'SuperTabControlPanel4
        '
        Me.SuperTabControlPanel4.Controls.Add(Me.panRecipes)
        Me.SuperTabControlPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SuperTabControlPanel4.Location = New System.Drawing.Point(314, 0)
        Me.SuperTabControlPanel4.Name = "SuperTabControlPanel4"
        Me.SuperTabControlPanel4.Size = New System.Drawing.Size(764, 745)
        Me.SuperTabControlPanel4.TabIndex = 0
        Me.SuperTabControlPanel4.TabItem = Me.stiRecipes
        '
        'panRecipes
        '
        Me.panRecipes.CanvasColor = System.Drawing.SystemColors.Control
        Me.panRecipes.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2003
        Me.panRecipes.Controls.Add(Me.tlpRecipes2)
        Me.panRecipes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panRecipes.Location = New System.Drawing.Point(0, 0)
        Me.panRecipes.Name = "panRecipes"
        Me.panRecipes.Size = New System.Drawing.Size(764, 745)
        Me.panRecipes.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.panRecipes.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.panRecipes.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.panRecipes.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.panRecipes.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.panRecipes.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.panRecipes.Style.GradientAngle = 90
        Me.panRecipes.TabIndex = 0
        '
        'tlpRecipes2
        '
        Me.tlpRecipes2.ColumnCount = 2
        Me.tlpRecipes2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpRecipes2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpRecipes2.Controls.Add(Me.TableLayoutPanel1, 1, 2)
        Me.tlpRecipes2.Controls.Add(Me.clbRecipeToolbarButtons, 1, 1)
        Me.tlpRecipes2.Controls.Add(Me.lblRecipeToolbarButtons, 1, 0)
        Me.tlpRecipes2.Controls.Add(Me.tlpReports, 1, 6)
        Me.tlpRecipes2.Controls.Add(Me.clbReports, 1, 5)
        Me.tlpRecipes2.Controls.Add(Me.lblReports, 1, 4)
        Me.tlpRecipes2.Controls.Add(Me.tlpRationTabsButtons, 0, 6)
        Me.tlpRecipes2.Controls.Add(Me.clbRationTabs, 0, 5)
        Me.tlpRecipes2.Controls.Add(Me.lblRationTabs, 0, 4)
        Me.tlpRecipes2.Controls.Add(Me.lblRecipeScreenTabs, 0, 0)
        Me.tlpRecipes2.Controls.Add(Me.clbRecipeScreenTabs, 0, 1)
        Me.tlpRecipes2.Controls.Add(Me.tlpRecipeScreenTabButtons, 0, 2)
        Me.tlpRecipes2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpRecipes2.Location = New System.Drawing.Point(0, 0)
        Me.tlpRecipes2.Name = "tlpRecipes2"
        Me.tlpRecipes2.RowCount = 7
        Me.tlpRecipes2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tlpRecipes2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpRecipes2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tlpRecipes2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tlpRecipes2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tlpRecipes2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpRecipes2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tlpRecipes2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpRecipes2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpRecipes2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpRecipes2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpRecipes2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpRecipes2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpRecipes2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpRecipes2.Size = New System.Drawing.Size(764, 745)
        Me.tlpRecipes2.TabIndex = 1
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnRecipeToolbarButtons_SelectAll, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnRecipeToolbarButtons_ClearAll, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(382, 310)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(382, 50)
        Me.TableLayoutPanel1.TabIndex = 22
        '
        'btnRecipeToolbarButtons_SelectAll
        '
        Me.btnRecipeToolbarButtons_SelectAll.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnRecipeToolbarButtons_SelectAll.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnRecipeToolbarButtons_SelectAll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnRecipeToolbarButtons_SelectAll.Location = New System.Drawing.Point(10, 10)
        Me.btnRecipeToolbarButtons_SelectAll.Margin = New System.Windows.Forms.Padding(10)
        Me.btnRecipeToolbarButtons_SelectAll.Name = "btnRecipeToolbarButtons_SelectAll"
        Me.btnRecipeToolbarButtons_SelectAll.Size = New System.Drawing.Size(171, 30)
        Me.btnRecipeToolbarButtons_SelectAll.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2003
        Me.btnRecipeToolbarButtons_SelectAll.TabIndex = 0
        Me.btnRecipeToolbarButtons_SelectAll.Text = "Select All"
        '
        'btnRecipeToolbarButtons_ClearAll
        '
        Me.btnRecipeToolbarButtons_ClearAll.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnRecipeToolbarButtons_ClearAll.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnRecipeToolbarButtons_ClearAll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnRecipeToolbarButtons_ClearAll.Location = New System.Drawing.Point(201, 10)
        Me.btnRecipeToolbarButtons_ClearAll.Margin = New System.Windows.Forms.Padding(10)
        Me.btnRecipeToolbarButtons_ClearAll.Name = "btnRecipeToolbarButtons_ClearAll"
        Me.btnRecipeToolbarButtons_ClearAll.Size = New System.Drawing.Size(171, 30)
        Me.btnRecipeToolbarButtons_ClearAll.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2003
        Me.btnRecipeToolbarButtons_ClearAll.TabIndex = 1
        Me.btnRecipeToolbarButtons_ClearAll.Text = "Clear All"
        '
        'clbRecipeToolbarButtons
        '
        Me.clbRecipeToolbarButtons.CheckOnClick = True
        Me.clbRecipeToolbarButtons.Dock = System.Windows.Forms.DockStyle.Fill
        Me.clbRecipeToolbarButtons.FormattingEnabled = True
        Me.clbRecipeToolbarButtons.Items.AddRange(New Object() {"Ration Shot", "Manage Recipes", "Manage Feeds", "Optimizer", "Manage Composites", "R.O. Templates", "Opt. FCs", "Print Output", "Snapshots"})
        Me.clbRecipeToolbarButtons.Location = New System.Drawing.Point(392, 50)
        Me.clbRecipeToolbarButtons.Margin = New System.Windows.Forms.Padding(10, 0, 10, 10)
        Me.clbRecipeToolbarButtons.Name = "clbRecipeToolbarButtons"
        Me.clbRecipeToolbarButtons.Size = New System.Drawing.Size(362, 250)
        Me.clbRecipeToolbarButtons.TabIndex = 21
        '
        'lblRecipeToolbarButtons
        '
        '
        '
        '
        Me.lblRecipeToolbarButtons.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblRecipeToolbarButtons.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblRecipeToolbarButtons.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRecipeToolbarButtons.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblRecipeToolbarButtons.Location = New System.Drawing.Point(385, 3)
        Me.lblRecipeToolbarButtons.Name = "lblRecipeToolbarButtons"
        Me.lblRecipeToolbarButtons.Size = New System.Drawing.Size(376, 44)
        Me.lblRecipeToolbarButtons.TabIndex = 20
        Me.lblRecipeToolbarButtons.Text = "Recipes Toolbar Buttons"
        Me.lblRecipeToolbarButtons.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'tlpReports
        '
        Me.tlpReports.ColumnCount = 2
        Me.tlpReports.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpReports.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpReports.Controls.Add(Me.btnReports_SelectAll, 0, 0)
        Me.tlpReports.Controls.Add(Me.btnReports_ClearAll, 1, 0)
        Me.tlpReports.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpReports.Location = New System.Drawing.Point(382, 695)
        Me.tlpReports.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpReports.Name = "tlpReports"
        Me.tlpReports.RowCount = 1
        Me.tlpReports.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpReports.Size = New System.Drawing.Size(382, 50)
        Me.tlpReports.TabIndex = 13
        '
        'btnReports_SelectAll
        '
        Me.btnReports_SelectAll.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnReports_SelectAll.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnReports_SelectAll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnReports_SelectAll.Location = New System.Drawing.Point(10, 5)
        Me.btnReports_SelectAll.Margin = New System.Windows.Forms.Padding(10, 5, 10, 15)
        Me.btnReports_SelectAll.Name = "btnReports_SelectAll"
        Me.btnReports_SelectAll.Size = New System.Drawing.Size(171, 30)
        Me.btnReports_SelectAll.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2003
        Me.btnReports_SelectAll.TabIndex = 0
        Me.btnReports_SelectAll.Text = "Select All"
        '
        'btnReports_ClearAll
        '
        Me.btnReports_ClearAll.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnReports_ClearAll.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnReports_ClearAll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnReports_ClearAll.Location = New System.Drawing.Point(201, 5)
        Me.btnReports_ClearAll.Margin = New System.Windows.Forms.Padding(10, 5, 10, 15)
        Me.btnReports_ClearAll.Name = "btnReports_ClearAll"
        Me.btnReports_ClearAll.Size = New System.Drawing.Size(171, 30)
        Me.btnReports_ClearAll.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2003
        Me.btnReports_ClearAll.TabIndex = 1
        Me.btnReports_ClearAll.Text = "Clear All"
        '
        'clbReports
        '
        Me.clbReports.CheckOnClick = True
        Me.clbReports.Dock = System.Windows.Forms.DockStyle.Fill
        Me.clbReports.FormattingEnabled = True
        Me.clbReports.Items.AddRange(New Object() {"One Page Summary", "Diet Summary", "Quick Costs Summary", "Ration Report", "Ration Outputs", "CNCPS Report", "Min/Vit Report", "Amino Acids Report", "Fatty Acids Report", "Additives Report", "Mycotoxins Report", "Met. Energy & Protein Evaluation", "Mass Balance Report", "Simple Recipe Report", "Summary Results Report (v. 1)", "Advanced Rumen Values Report", "Recipe Notes"})
        Me.clbReports.Location = New System.Drawing.Point(392, 435)
        Me.clbReports.Margin = New System.Windows.Forms.Padding(10, 0, 10, 10)
        Me.clbReports.Name = "clbReports"
        Me.clbReports.Size = New System.Drawing.Size(362, 250)
        Me.clbReports.TabIndex = 12
        '
        'lblReports
        '
        '
        '
        '
        Me.lblReports.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblReports.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblReports.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReports.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblReports.Location = New System.Drawing.Point(385, 388)
        Me.lblReports.Name = "lblReports"
        Me.lblReports.Size = New System.Drawing.Size(376, 44)
        Me.lblReports.TabIndex = 11
        Me.lblReports.Text = "Reports"
        Me.lblReports.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'tlpRationTabsButtons
        '
        Me.tlpRationTabsButtons.ColumnCount = 2
        Me.tlpRationTabsButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpRationTabsButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpRationTabsButtons.Controls.Add(Me.btnRationTabs_SelectAll, 0, 0)
        Me.tlpRationTabsButtons.Controls.Add(Me.btnRationTabs_ClearAll, 1, 0)
        Me.tlpRationTabsButtons.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpRationTabsButtons.Location = New System.Drawing.Point(0, 695)
        Me.tlpRationTabsButtons.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpRationTabsButtons.Name = "tlpRationTabsButtons"
        Me.tlpRationTabsButtons.RowCount = 1
        Me.tlpRationTabsButtons.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpRationTabsButtons.Size = New System.Drawing.Size(382, 50)
        Me.tlpRationTabsButtons.TabIndex = 10
        '
        'btnRationTabs_SelectAll
        '
        Me.btnRationTabs_SelectAll.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnRationTabs_SelectAll.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnRationTabs_SelectAll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnRationTabs_SelectAll.Location = New System.Drawing.Point(10, 5)
        Me.btnRationTabs_SelectAll.Margin = New System.Windows.Forms.Padding(10, 5, 10, 15)
        Me.btnRationTabs_SelectAll.Name = "btnRationTabs_SelectAll"
        Me.btnRationTabs_SelectAll.Size = New System.Drawing.Size(171, 30)
        Me.btnRationTabs_SelectAll.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2003
        Me.btnRationTabs_SelectAll.TabIndex = 0
        Me.btnRationTabs_SelectAll.Text = "Select All"
        '
        'btnRationTabs_ClearAll
        '
        Me.btnRationTabs_ClearAll.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnRationTabs_ClearAll.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnRationTabs_ClearAll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnRationTabs_ClearAll.Location = New System.Drawing.Point(201, 5)
        Me.btnRationTabs_ClearAll.Margin = New System.Windows.Forms.Padding(10, 5, 10, 15)
        Me.btnRationTabs_ClearAll.Name = "btnRationTabs_ClearAll"
        Me.btnRationTabs_ClearAll.Size = New System.Drawing.Size(171, 30)
        Me.btnRationTabs_ClearAll.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2003
        Me.btnRationTabs_ClearAll.TabIndex = 1
        Me.btnRationTabs_ClearAll.Text = "Clear All"
        '
        'clbRationTabs
        '
        Me.clbRationTabs.CheckOnClick = True
        Me.clbRationTabs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.clbRationTabs.FormattingEnabled = True
        Me.clbRationTabs.Items.AddRange(New Object() {"Ration Outputs", "AA Supp. Tool", "CNCPS", "Min/Vit", "Additives", "Amino Acids", "Met E & P", "P & E", "PRT Pools", "CHO Pools", "CHO Ferm", "PRT Dig", "Fatty Acids", "Mycotoxins"})
        Me.clbRationTabs.Location = New System.Drawing.Point(10, 435)
        Me.clbRationTabs.Margin = New System.Windows.Forms.Padding(10, 0, 10, 10)
        Me.clbRationTabs.Name = "clbRationTabs"
        Me.clbRationTabs.Size = New System.Drawing.Size(362, 250)
        Me.clbRationTabs.TabIndex = 4
        '
        'lblRationTabs
        '
        '
        '
        '
        Me.lblRationTabs.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblRationTabs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblRationTabs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRationTabs.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblRationTabs.Location = New System.Drawing.Point(3, 388)
        Me.lblRationTabs.Name = "lblRationTabs"
        Me.lblRationTabs.Size = New System.Drawing.Size(376, 44)
        Me.InitializeComponentPart2()
        Me.InitializeComponentPart3()
        Me.InitializeComponentPart4()
        Me.InitializeComponentPart5()

    End Sub

End Class

Partial Class frmSettingsFileGenerator
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        stcSettings = New DevComponents.DotNetBar.SuperTabControl()
        SuperTabControlPanel1 = New DevComponents.DotNetBar.SuperTabControlPanel()
        tlpGeneral = New TableLayoutPanel()
        btnApplySettings = New Button()
        btnSaveSettingsFileAs = New Button()
        txtPassword = New TextBox()
        lblSettingsFiles = New DevComponents.DotNetBar.LabelX()
        lstSettingsFiles = New ListBox()
        lblExpirationDate = New DevComponents.DotNetBar.LabelX()
        lblPassword = New DevComponents.DotNetBar.LabelX()
        calExpirationDate = New MonthCalendar()
        chkNoExpiration = New CheckBox()
        btnLoadSettingsFile = New Button()
        btnDeleteSettingsFile = New Button()
        btnDefaultSettings = New Button()
        btnImportCurrentSettings = New Button()
        btnClearPassword = New Button()
        btnSaveSettingsFile = New Button()
        stiSettingsFileInfo = New DevComponents.DotNetBar.SuperTabItem()
        SuperTabControlPanel4 = New DevComponents.DotNetBar.SuperTabControlPanel()
        tlpRecipes2 = New TableLayoutPanel()
        lblRecipeToolbarButtons = New DevComponents.DotNetBar.LabelX()
        clbRecipeToolbarButtons = New CheckedListBox()
        TableLayoutPanel1 = New TableLayoutPanel()
        btnRecipeToolbarButtons_SelectAll = New Button()
        btnRecipeToolbarButtons_ClearAll = New Button()
        lblCustomReportsLabel = New DevComponents.DotNetBar.LabelX()
        tlpReports = New TableLayoutPanel()
        btnReports_SelectAll = New Button()
        btnReports_ClearAll = New Button()
        clbReports = New CheckedListBox()
        lblReports = New DevComponents.DotNetBar.LabelX()
        tlpRationTabsButtons = New TableLayoutPanel()
        btnRationTabs_SelectAll = New Button()
        btnRationTabs_ClearAll = New Button()
        clbRationTabs = New CheckedListBox()
        lblRationTabs = New DevComponents.DotNetBar.LabelX()
        lblRecipeScreenTabs = New DevComponents.DotNetBar.LabelX()
        clbRecipeScreenTabs = New CheckedListBox()
        tlpRecipeScreenTabButtons = New TableLayoutPanel()
        btnRecipeTabs_SelectAll = New Button()
        btnRecipeTabs_ClearAll = New Button()
        txtCustomReportsLabel = New TextBox()
        chkShowCustomReports = New CheckBox()
        stiRecipes = New DevComponents.DotNetBar.SuperTabItem()
        SuperTabControlPanel5 = New DevComponents.DotNetBar.SuperTabControlPanel()
        tlpCompanyInfo = New TableLayoutPanel()
        txtSecondaryCompanyID = New TextBox()
        lblSecondaryCompanyID = New DevComponents.DotNetBar.LabelX()
        chkSetCompanyID = New CheckBox()
        chkUseRegionalSettings = New CheckBox()
        cboLanguage = New ComboBox()
        lblLanguage = New DevComponents.DotNetBar.LabelX()
        txtCompanyID = New TextBox()
        lblCompanyID = New DevComponents.DotNetBar.LabelX()
        txtCompanyFax = New TextBox()
        txtCompanyPhone = New TextBox()
        lblCompanyFax = New DevComponents.DotNetBar.LabelX()
        lblCompanyPhone = New DevComponents.DotNetBar.LabelX()
        lblCompanyName = New DevComponents.DotNetBar.LabelX()
        txtCompanyName = New TextBox()
        stiCompanyInfo = New DevComponents.DotNetBar.SuperTabItem()
        SuperTabControlPanel2 = New DevComponents.DotNetBar.SuperTabControlPanel()
        tlpFarmsLocationsCattle = New TableLayoutPanel()
        lblFarmScreenOptions = New DevComponents.DotNetBar.LabelX()
        lblLocationsScreenOptions = New DevComponents.DotNetBar.LabelX()
        lblCattleScreenOptions = New DevComponents.DotNetBar.LabelX()
        tlpFarmScreenOptions = New TableLayoutPanel()
        chkShowMultiGroupReport = New CheckBox()
        chkShowGroupRationComparisonReport = New CheckBox()
        chkShowMultiGroupCustomReport = New CheckBox()
        tlpLocationScreenOptions = New TableLayoutPanel()
        chkLocationsShowFullInputs = New CheckBox()
        tlpCattleScreenOptions = New TableLayoutPanel()
        chkCattleShowFullInputs = New CheckBox()
        stiFarmLocationsCattle = New DevComponents.DotNetBar.SuperTabItem()
        SuperTabControlPanel11 = New DevComponents.DotNetBar.SuperTabControlPanel()
        tlpReconciling = New TableLayoutPanel()
        chkFarm_Feeds_Reconciling = New CheckBox()
        tlpFeedbanks_Reconciling = New TableLayoutPanel()
        btnFeedbanks_TestConnection = New Button()
        btnRemoveFeedbank = New Button()
        btnAddFeedbank = New Button()
        lstFeedbanks = New ListBox()
        txtFeedbanks_Password = New TextBox()
        txtFeedbanks_UserName = New TextBox()
        txtFeedbanks_Directory = New TextBox()
        txtFeedbanks_ServerAddress = New TextBox()
        lblFeedbanks_Directory = New Label()
        lblFeedbanks_Password = New Label()
        lblFeedbanks_UserName = New Label()
        lblFeedbanks_ServerAddress = New Label()
        lblFeedbanks_Reconciling = New Label()
        tlpFeedPricing_Reconciling = New TableLayoutPanel()
        cboFPs_Reconcile_Type = New ComboBox()
        lblFPs_Reconcile_Type = New Label()
        btnFPs_TestConnection = New Button()
        txtFPs_FileName = New TextBox()
        txtFPs_Password = New TextBox()
        txtFPs_UserName = New TextBox()
        txtFPs_Directory = New TextBox()
        txtFPs_ServerAddress = New TextBox()
        lblFPs_Directory = New Label()
        lblFPs_FileName = New Label()
        lblFPs_Password = New Label()
        lblFPs_UserName = New Label()
        lblFPs_ServerAddress = New Label()
        lblFeedPricing_Reconciling = New Label()
        stiReconciling = New DevComponents.DotNetBar.SuperTabItem()
        SuperTabControlPanel12 = New DevComponents.DotNetBar.SuperTabControlPanel()
        tlpCustomReports = New TableLayoutPanel()
        btnRemove_CustomReport = New Button()
        btnAdd_CustomReport = New Button()
        lstCustomReports = New ListBox()
        lblCustomReports = New DevComponents.DotNetBar.LabelX()
        stiCustomReportOptions = New DevComponents.DotNetBar.SuperTabItem()
        SuperTabControlPanel13 = New DevComponents.DotNetBar.SuperTabControlPanel()
        tlpENV_ACT_Templates = New TableLayoutPanel()
        tlpACT_Templates = New TableLayoutPanel()
        lblACT_Templates = New DevComponents.DotNetBar.LabelX()
        lstACT_Templates = New ListBox()
        btnAdd_ACT_Template = New Button()
        btnRemove_ACT_Template = New Button()
        tlpENV_Templates = New TableLayoutPanel()
        lblENV_Templates = New DevComponents.DotNetBar.LabelX()
        lstENV_Templates = New ListBox()
        btnAdd_ENV_Template = New Button()
        btnRemove_ENV_Template = New Button()
        stiENV_ACT_Templates = New DevComponents.DotNetBar.SuperTabItem()
        SuperTabControlPanel10 = New DevComponents.DotNetBar.SuperTabControlPanel()
        tlpROTs = New TableLayoutPanel()
        tlpRO_Templates = New TableLayoutPanel()
        lblDefaultROs = New Label()
        lblDefault_LDC_ROs = New Label()
        lblDefault_LBC_ROs = New Label()
        lblDefault_DC_ROs = New Label()
        lblDefault_RH_ROs = New Label()
        lblDefault_GF_ROs = New Label()
        lblDefault_DP_ROs = New Label()
        cbo_LDC_Default_RO_Template = New ComboBox()
        cbo_LBC_Default_RO_Template = New ComboBox()
        cbo_DC_Default_RO_Template = New ComboBox()
        cbo_RH_Default_RO_Template = New ComboBox()
        cbo_GF_Default_RO_Template = New ComboBox()
        cbo_DP_Default_RO_Template = New ComboBox()
        lblROTs = New DevComponents.DotNetBar.LabelX()
        lstROTs = New ListBox()
        btnAdd_ROT = New Button()
        btnRemove_ROT = New Button()
        stiROTs = New DevComponents.DotNetBar.SuperTabItem()
        SuperTabControlPanel3 = New DevComponents.DotNetBar.SuperTabControlPanel()
        tlpFeeds = New TableLayoutPanel()
        tlpEditFeedDialogButtons = New TableLayoutPanel()
        btnEditFeedDialog_SelectAll = New Button()
        btnEditFeedDialog_ClearAll = New Button()
        chkShowNonCompanyFeedbanks = New CheckBox()
        chkShowJALNENEXFeedbank = New CheckBox()
        lblMyFeedbanksOptions = New DevComponents.DotNetBar.LabelX()
        clbEditFeedsDialog = New CheckedListBox()
        lblEditFeedDialogOptions = New DevComponents.DotNetBar.LabelX()
        lblFeedsOptions = New DevComponents.DotNetBar.LabelX()
        lblExpandedFeedsTabs = New DevComponents.DotNetBar.LabelX()
        clbExpandedFeeds = New CheckedListBox()
        chkShowExpandedFeeds = New CheckBox()
        tlpExpFeedsButtons = New TableLayoutPanel()
        btnFeedsExpanded_SelectAll = New Button()
        btnFeedsExpanded_ClearAll = New Button()
        stiFeeds = New DevComponents.DotNetBar.SuperTabItem()
        SuperTabControlPanel9 = New DevComponents.DotNetBar.SuperTabControlPanel()
        tlpRecipes = New TableLayoutPanel()
        chkMultipleRecipeScreens = New CheckBox()
        lblAllowMultipleRecipeScreens = New Label()
        chkConfirmSanpshotWorkingSwitch = New CheckBox()
        chkShowSnapshotColumns = New CheckBox()
        chkSpanishFeedingSheets = New CheckBox()
        grpPredDMI_Equation = New GroupBox()
        tlpPredDMI_Equation = New TableLayoutPanel()
        radPredDMI_CNCPS = New RadioButton()
        radPredDMI_NRC = New RadioButton()
        lblFeedingSheet_AltColumnShading = New Label()
        cboFeedingSheet_AltColumnShading = New ComboBox()
        lblSpanishFeedingSheets = New Label()
        lblShowSnapshotColumns = New Label()
        lblConfirmSanpshotWorkingSwitch = New Label()
        grpRationAmountColumns = New GroupBox()
        tlpRationAmountColumns = New TableLayoutPanel()
        chkShowAFAmounts = New CheckBox()
        chkShowDMAmounts = New CheckBox()
        chkShowDMPers = New CheckBox()
        chkShowAFPers = New CheckBox()
        grpRationShots = New GroupBox()
        tlp_RationShots = New TableLayoutPanel()
        lblUpdateRS_Feeds = New Label()
        chkUpdateRS_Feeds = New CheckBox()
        lblShowRationShotsWarning = New Label()
        chkShowRationShotsWarning = New CheckBox()
        chkAutoCreateFirstRationShot = New CheckBox()
        lblAutoCreateFirstRationShot = New Label()
        lblRationShotSound = New Label()
        cboRationShotSound = New ComboBox()
        btnPlayRationShotSound = New Button()
        stiRecipesSettings = New DevComponents.DotNetBar.SuperTabItem()
        SuperTabControlPanel8 = New DevComponents.DotNetBar.SuperTabControlPanel()
        tlpFeedsSettings = New TableLayoutPanel()
        chkAutoUpdateOptFCs = New CheckBox()
        chkShowLastUpdateDateColumn = New CheckBox()
        chkAutoOverwriteExistingFeeds = New CheckBox()
        chkConfirmFeedRemoval = New CheckBox()
        chkConfirmFeedUnlocking = New CheckBox()
        tlpFeedPasswords = New TableLayoutPanel()
        lstFeedPasswords = New ListBox()
        lblFeedPasswords = New DevComponents.DotNetBar.LabelX()
        btnAddFeedPassword = New Button()
        btnRemoveFeedPassword = New Button()
        stiFeedsSettings = New DevComponents.DotNetBar.SuperTabItem()
        SuperTabControlPanel7 = New DevComponents.DotNetBar.SuperTabControlPanel()
        tlpReportSettings = New TableLayoutPanel()
        chkUseCompanyLogo = New CheckBox()
        chkShow_CR_Grid_Lines = New CheckBox()
        lblDisclaimer = New Label()
        lblZoom = New Label()
        cboZoom = New ComboBox()
        lblHeader = New Label()
        cboHeader = New ComboBox()
        cboFooter = New ComboBox()
        lblFooter = New Label()
        txtDisclaimer = New TextBox()
        chkShowRationResultsReportStatus = New CheckBox()
        chkShowUnfedFeedsOnReports = New CheckBox()
        chkUseDisclaimer = New CheckBox()
        chkRationGrid_ShowCostPerHead = New CheckBox()
        btnEditDisclaimer = New Button()
        btnUseDefaultDisclaimer = New Button()
        stiReportSettings = New DevComponents.DotNetBar.SuperTabItem()
        SuperTabControlPanel6 = New DevComponents.DotNetBar.SuperTabControlPanel()
        tlpProgramSettings = New TableLayoutPanel()
        chk_Milk_Price_CWT = New CheckBox()
        chk_Milk_Price_Minor = New CheckBox()
        lblMilkPriceOptions = New Label()
        txtMinorCurrencyUnits = New TextBox()
        lblMinorCurrency = New Label()
        tlpGridRowColors = New TableLayoutPanel()
        btnEvenRowColor = New Button()
        btnOddRowColor = New Button()
        lblEvenRowColor = New Label()
        lblOddRowColor = New Label()
        panOddRowColor = New Panel()
        panEvenRowColor = New Panel()
        lblGridRowColors = New Label()
        txtProgramFont = New TextBox()
        lblProgramFont = New Label()
        lblEnergy = New Label()
        lblMetric = New Label()
        lblUnits = New Label()
        cboUnits = New ComboBox()
        cboEnergyUnits = New ComboBox()
        lblCurrency = New Label()
        txtCurrencyUnits = New TextBox()
        lblFeedDecimalFormats = New Label()
        cboForageDecFormat = New ComboBox()
        lblForages = New Label()
        lblConcentrates = New Label()
        lblMinerals = New Label()
        lblComposites = New Label()
        cboCompDecFormat = New ComboBox()
        cboMinDecFormat = New ComboBox()
        cboConcDecFormat = New ComboBox()
        lblWeightVariableOptions = New Label()
        chkShowSBW = New CheckBox()
        chkShowFBW = New CheckBox()
        btnProgramFont = New Button()
        btnRowColorDefaults = New Button()
        stiProgramSettings = New DevComponents.DotNetBar.SuperTabItem()
        SaveFileDialog = New SaveFileDialog()
        FontDialog = New FontDialog()
        ColorDialog = New ColorDialog()
        ToolTip = New ToolTip(components)
        OpenFileDialog = New OpenFileDialog()
        CType(stcSettings, System.ComponentModel.ISupportInitialize).BeginInit()
        stcSettings.SuspendLayout()
        SuperTabControlPanel1.SuspendLayout()
        tlpGeneral.SuspendLayout()
        SuperTabControlPanel4.SuspendLayout()
        tlpRecipes2.SuspendLayout()
        TableLayoutPanel1.SuspendLayout()
        tlpReports.SuspendLayout()
        tlpRationTabsButtons.SuspendLayout()
        tlpRecipeScreenTabButtons.SuspendLayout()
        SuperTabControlPanel5.SuspendLayout()
        tlpCompanyInfo.SuspendLayout()
        SuperTabControlPanel2.SuspendLayout()
        tlpFarmsLocationsCattle.SuspendLayout()
        tlpFarmScreenOptions.SuspendLayout()
        tlpLocationScreenOptions.SuspendLayout()
        tlpCattleScreenOptions.SuspendLayout()
        SuperTabControlPanel11.SuspendLayout()
        tlpReconciling.SuspendLayout()
        tlpFeedbanks_Reconciling.SuspendLayout()
        tlpFeedPricing_Reconciling.SuspendLayout()
        SuperTabControlPanel12.SuspendLayout()
        tlpCustomReports.SuspendLayout()
        SuperTabControlPanel13.SuspendLayout()
        tlpENV_ACT_Templates.SuspendLayout()
        tlpACT_Templates.SuspendLayout()
        tlpENV_Templates.SuspendLayout()
        SuperTabControlPanel10.SuspendLayout()
        tlpROTs.SuspendLayout()
        tlpRO_Templates.SuspendLayout()
        SuperTabControlPanel3.SuspendLayout()
        tlpFeeds.SuspendLayout()
        tlpEditFeedDialogButtons.SuspendLayout()
        tlpExpFeedsButtons.SuspendLayout()
        SuperTabControlPanel9.SuspendLayout()
        tlpRecipes.SuspendLayout()
        grpPredDMI_Equation.SuspendLayout()
        tlpPredDMI_Equation.SuspendLayout()
        grpRationAmountColumns.SuspendLayout()
        tlpRationAmountColumns.SuspendLayout()
        grpRationShots.SuspendLayout()
        tlp_RationShots.SuspendLayout()
        SuperTabControlPanel8.SuspendLayout()
        tlpFeedsSettings.SuspendLayout()
        tlpFeedPasswords.SuspendLayout()
        SuperTabControlPanel7.SuspendLayout()
        tlpReportSettings.SuspendLayout()
        SuperTabControlPanel6.SuspendLayout()
        tlpProgramSettings.SuspendLayout()
        tlpGridRowColors.SuspendLayout()
        SuspendLayout()
        ' 
        ' stcSettings
        ' 
        stcSettings.ControlBox.CloseBox.Name = ""
        ' 
        ' 
        ' 
        stcSettings.ControlBox.MenuBox.Name = ""
        stcSettings.ControlBox.Name = ""
        stcSettings.ControlBox.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {stcSettings.ControlBox.MenuBox, stcSettings.ControlBox.CloseBox})
        stcSettings.Controls.Add(SuperTabControlPanel1)
        stcSettings.Controls.Add(SuperTabControlPanel4)
        stcSettings.Controls.Add(SuperTabControlPanel5)
        stcSettings.Controls.Add(SuperTabControlPanel2)
        stcSettings.Controls.Add(SuperTabControlPanel11)
        stcSettings.Controls.Add(SuperTabControlPanel12)
        stcSettings.Controls.Add(SuperTabControlPanel13)
        stcSettings.Controls.Add(SuperTabControlPanel10)
        stcSettings.Controls.Add(SuperTabControlPanel3)
        stcSettings.Controls.Add(SuperTabControlPanel9)
        stcSettings.Controls.Add(SuperTabControlPanel8)
        stcSettings.Controls.Add(SuperTabControlPanel7)
        stcSettings.Controls.Add(SuperTabControlPanel6)
        stcSettings.Dock = DockStyle.Fill
        stcSettings.Location = New Point(0, 0)
        stcSettings.Name = "stcSettings"
        stcSettings.ReorderTabsEnabled = True
        stcSettings.SelectedTabFont = New Font("Microsoft Sans Serif", 8F, FontStyle.Bold)
        stcSettings.SelectedTabIndex = 0
        stcSettings.Size = New Size(958, 602)
        stcSettings.TabAlignment = DevComponents.DotNetBar.eTabStripAlignment.Left
        stcSettings.TabFont = New Font("Microsoft Sans Serif", 8F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        stcSettings.TabIndex = 0
        stcSettings.Tabs.AddRange(New DevComponents.DotNetBar.BaseItem() {stiSettingsFileInfo, stiCompanyInfo, stiProgramSettings, stiReportSettings, stiFeedsSettings, stiRecipesSettings, stiFeeds, stiRecipes, stiROTs, stiENV_ACT_Templates, stiCustomReportOptions, stiReconciling, stiFarmLocationsCattle})
        stcSettings.TabStyle = DevComponents.DotNetBar.eSuperTabStyle.Office2010BackstageBlue
        stcSettings.TabVerticalSpacing = 15
        stcSettings.Text = "SuperTabControl1"
        ' 
        ' SuperTabControlPanel1
        ' 
        SuperTabControlPanel1.Controls.Add(tlpGeneral)
        SuperTabControlPanel1.Dock = DockStyle.Fill
        SuperTabControlPanel1.Location = New Point(272, 0)
        SuperTabControlPanel1.Margin = New Padding(3, 2, 3, 2)
        SuperTabControlPanel1.Name = "SuperTabControlPanel1"
        SuperTabControlPanel1.Size = New Size(686, 602)
        SuperTabControlPanel1.TabIndex = 1
        SuperTabControlPanel1.TabItem = stiSettingsFileInfo
        ' 
        ' tlpGeneral
        ' 
        tlpGeneral.BackColor = Color.WhiteSmoke
        tlpGeneral.ColumnCount = 5
        tlpGeneral.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 148F))
        tlpGeneral.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 148F))
        tlpGeneral.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        tlpGeneral.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 112F))
        tlpGeneral.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 183F))
        tlpGeneral.Controls.Add(btnApplySettings, 3, 16)
        tlpGeneral.Controls.Add(btnSaveSettingsFileAs, 3, 15)
        tlpGeneral.Controls.Add(txtPassword, 3, 10)
        tlpGeneral.Controls.Add(lblSettingsFiles, 0, 0)
        tlpGeneral.Controls.Add(lstSettingsFiles, 0, 1)
        tlpGeneral.Controls.Add(lblExpirationDate, 0, 9)
        tlpGeneral.Controls.Add(lblPassword, 3, 9)
        tlpGeneral.Controls.Add(calExpirationDate, 0, 10)
        tlpGeneral.Controls.Add(chkNoExpiration, 0, 16)
        tlpGeneral.Controls.Add(btnLoadSettingsFile, 4, 2)
        tlpGeneral.Controls.Add(btnDeleteSettingsFile, 4, 4)
        tlpGeneral.Controls.Add(btnDefaultSettings, 0, 7)
        tlpGeneral.Controls.Add(btnImportCurrentSettings, 3, 7)
        tlpGeneral.Controls.Add(btnClearPassword, 3, 11)
        tlpGeneral.Controls.Add(btnSaveSettingsFile, 3, 14)
        tlpGeneral.Dock = DockStyle.Fill
        tlpGeneral.ForeColor = Color.Black
        tlpGeneral.Location = New Point(0, 0)
        tlpGeneral.Margin = New Padding(3, 2, 3, 2)
        tlpGeneral.Name = "tlpGeneral"
        tlpGeneral.RowCount = 18
        tlpGeneral.RowStyles.Add(New RowStyle(SizeType.Absolute, 32F))
        tlpGeneral.RowStyles.Add(New RowStyle(SizeType.Absolute, 16F))
        tlpGeneral.RowStyles.Add(New RowStyle(SizeType.Absolute, 40F))
        tlpGeneral.RowStyles.Add(New RowStyle(SizeType.Absolute, 16F))
        tlpGeneral.RowStyles.Add(New RowStyle(SizeType.Absolute, 40F))
        tlpGeneral.RowStyles.Add(New RowStyle(SizeType.Absolute, 16F))
        tlpGeneral.RowStyles.Add(New RowStyle(SizeType.Absolute, 8F))
        tlpGeneral.RowStyles.Add(New RowStyle(SizeType.Absolute, 40F))
        tlpGeneral.RowStyles.Add(New RowStyle(SizeType.Absolute, 52F))
        tlpGeneral.RowStyles.Add(New RowStyle(SizeType.Absolute, 32F))
        tlpGeneral.RowStyles.Add(New RowStyle(SizeType.Absolute, 32F))
        tlpGeneral.RowStyles.Add(New RowStyle(SizeType.Absolute, 40F))
        tlpGeneral.RowStyles.Add(New RowStyle(SizeType.Absolute, 40F))
        tlpGeneral.RowStyles.Add(New RowStyle(SizeType.Absolute, 40F))
        tlpGeneral.RowStyles.Add(New RowStyle(SizeType.Absolute, 40F))
        tlpGeneral.RowStyles.Add(New RowStyle(SizeType.Absolute, 40F))
        tlpGeneral.RowStyles.Add(New RowStyle(SizeType.Absolute, 40F))
        tlpGeneral.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        tlpGeneral.Size = New Size(686, 602)
        tlpGeneral.TabIndex = 1
        ' 
        ' btnApplySettings
        ' 
        tlpGeneral.SetColumnSpan(btnApplySettings, 2)
        btnApplySettings.Dock = DockStyle.Fill
        btnApplySettings.Location = New Point(413, 532)
        btnApplySettings.Margin = New Padding(22, 8, 22, 4)
        btnApplySettings.Name = "btnApplySettings"
        btnApplySettings.Size = New Size(251, 28)
        btnApplySettings.TabIndex = 27
        btnApplySettings.Text = "Apply These Settings Now"
        btnApplySettings.UseVisualStyleBackColor = True
        ' 
        ' btnSaveSettingsFileAs
        ' 
        tlpGeneral.SetColumnSpan(btnSaveSettingsFileAs, 2)
        btnSaveSettingsFileAs.Dock = DockStyle.Fill
        btnSaveSettingsFileAs.Location = New Point(413, 492)
        btnSaveSettingsFileAs.Margin = New Padding(22, 8, 22, 4)
        btnSaveSettingsFileAs.Name = "btnSaveSettingsFileAs"
        btnSaveSettingsFileAs.Size = New Size(251, 28)
        btnSaveSettingsFileAs.TabIndex = 26
        btnSaveSettingsFileAs.Text = "Save Settings File As..."
        btnSaveSettingsFileAs.UseVisualStyleBackColor = True
        ' 
        ' txtPassword
        ' 
        tlpGeneral.SetColumnSpan(txtPassword, 2)
        txtPassword.Dock = DockStyle.Fill
        txtPassword.Font = New Font("Microsoft Sans Serif", 10F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        txtPassword.Location = New Point(404, 296)
        txtPassword.Margin = New Padding(13, 4, 13, 4)
        txtPassword.Name = "txtPassword"
        txtPassword.Size = New Size(269, 26)
        txtPassword.TabIndex = 9
        txtPassword.TextAlign = HorizontalAlignment.Center
        ' 
        ' lblSettingsFiles
        ' 
        lblSettingsFiles.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        tlpGeneral.SetColumnSpan(lblSettingsFiles, 4)
        lblSettingsFiles.Dock = DockStyle.Fill
        lblSettingsFiles.Font = New Font("Microsoft Sans Serif", 10F, FontStyle.Underline, GraphicsUnit.Point, CByte(0))
        lblSettingsFiles.ForeColor = Color.Black
        lblSettingsFiles.Location = New Point(4, 4)
        lblSettingsFiles.Margin = New Padding(4)
        lblSettingsFiles.Name = "lblSettingsFiles"
        lblSettingsFiles.Size = New Size(495, 24)
        lblSettingsFiles.TabIndex = 0
        lblSettingsFiles.Text = "Settings Files"
        lblSettingsFiles.TextAlignment = StringAlignment.Center
        ' 
        ' lstSettingsFiles
        ' 
        tlpGeneral.SetColumnSpan(lstSettingsFiles, 4)
        lstSettingsFiles.Dock = DockStyle.Fill
        lstSettingsFiles.Font = New Font("Microsoft Sans Serif", 8F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        lstSettingsFiles.FormattingEnabled = True
        lstSettingsFiles.ItemHeight = 16
        lstSettingsFiles.Location = New Point(9, 36)
        lstSettingsFiles.Margin = New Padding(9, 4, 9, 4)
        lstSettingsFiles.Name = "lstSettingsFiles"
        tlpGeneral.SetRowSpan(lstSettingsFiles, 5)
        lstSettingsFiles.Size = New Size(485, 120)
        lstSettingsFiles.TabIndex = 4
        ' 
        ' lblExpirationDate
        ' 
        lblExpirationDate.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        tlpGeneral.SetColumnSpan(lblExpirationDate, 2)
        lblExpirationDate.Dock = DockStyle.Fill
        lblExpirationDate.Font = New Font("Microsoft Sans Serif", 10F, FontStyle.Underline, GraphicsUnit.Point, CByte(0))
        lblExpirationDate.ForeColor = Color.Black
        lblExpirationDate.Location = New Point(4, 264)
        lblExpirationDate.Margin = New Padding(4)
        lblExpirationDate.Name = "lblExpirationDate"
        lblExpirationDate.Size = New Size(288, 24)
        lblExpirationDate.TabIndex = 6
        lblExpirationDate.Text = "Expiration Date"
        lblExpirationDate.TextAlignment = StringAlignment.Center
        ' 
        ' lblPassword
        ' 
        lblPassword.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        tlpGeneral.SetColumnSpan(lblPassword, 2)
        lblPassword.Dock = DockStyle.Fill
        lblPassword.Font = New Font("Microsoft Sans Serif", 10F, FontStyle.Underline, GraphicsUnit.Point, CByte(0))
        lblPassword.ForeColor = Color.Black
        lblPassword.Location = New Point(395, 264)
        lblPassword.Margin = New Padding(4)
        lblPassword.Name = "lblPassword"
        lblPassword.Size = New Size(287, 24)
        lblPassword.TabIndex = 7
        lblPassword.Text = "Settings File Password"
        lblPassword.TextAlignment = StringAlignment.Center
        ' 
        ' calExpirationDate
        ' 
        tlpGeneral.SetColumnSpan(calExpirationDate, 2)
        calExpirationDate.Dock = DockStyle.Fill
        calExpirationDate.Font = New Font("Microsoft Sans Serif", 10F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        calExpirationDate.Location = New Point(9, 300)
        calExpirationDate.Margin = New Padding(9, 8, 9, 8)
        calExpirationDate.MaxSelectionCount = 1
        calExpirationDate.Name = "calExpirationDate"
        calExpirationDate.TabIndex = 10
        ' 
        ' chkNoExpiration
        ' 
        chkNoExpiration.AutoSize = True
        chkNoExpiration.CheckAlign = ContentAlignment.MiddleRight
        tlpGeneral.SetColumnSpan(chkNoExpiration, 2)
        chkNoExpiration.Dock = DockStyle.Fill
        chkNoExpiration.Location = New Point(18, 524)
        chkNoExpiration.Margin = New Padding(18, 0, 18, 4)
        chkNoExpiration.Name = "chkNoExpiration"
        chkNoExpiration.Size = New Size(260, 36)
        chkNoExpiration.TabIndex = 11
        chkNoExpiration.Text = "Settings File Does Not Expire"
        chkNoExpiration.UseVisualStyleBackColor = True
        ' 
        ' btnLoadSettingsFile
        ' 
        btnLoadSettingsFile.Dock = DockStyle.Fill
        btnLoadSettingsFile.Location = New Point(507, 52)
        btnLoadSettingsFile.Margin = New Padding(4, 4, 13, 4)
        btnLoadSettingsFile.Name = "btnLoadSettingsFile"
        btnLoadSettingsFile.Size = New Size(166, 32)
        btnLoadSettingsFile.TabIndex = 20
        btnLoadSettingsFile.Text = "Load Settings File"
        btnLoadSettingsFile.UseVisualStyleBackColor = True
        ' 
        ' btnDeleteSettingsFile
        ' 
        btnDeleteSettingsFile.Dock = DockStyle.Fill
        btnDeleteSettingsFile.Location = New Point(507, 108)
        btnDeleteSettingsFile.Margin = New Padding(4, 4, 13, 4)
        btnDeleteSettingsFile.Name = "btnDeleteSettingsFile"
        btnDeleteSettingsFile.Size = New Size(166, 32)
        btnDeleteSettingsFile.TabIndex = 21
        btnDeleteSettingsFile.Text = "Delete Settings File"
        btnDeleteSettingsFile.UseVisualStyleBackColor = True
        ' 
        ' btnDefaultSettings
        ' 
        tlpGeneral.SetColumnSpan(btnDefaultSettings, 2)
        btnDefaultSettings.Dock = DockStyle.Fill
        btnDefaultSettings.Location = New Point(22, 172)
        btnDefaultSettings.Margin = New Padding(22, 4, 9, 4)
        btnDefaultSettings.Name = "btnDefaultSettings"
        btnDefaultSettings.Size = New Size(265, 32)
        btnDefaultSettings.TabIndex = 22
        btnDefaultSettings.Text = "Reset All Settings to Default Values"
        btnDefaultSettings.UseVisualStyleBackColor = True
        ' 
        ' btnImportCurrentSettings
        ' 
        tlpGeneral.SetColumnSpan(btnImportCurrentSettings, 2)
        btnImportCurrentSettings.Dock = DockStyle.Fill
        btnImportCurrentSettings.Location = New Point(400, 172)
        btnImportCurrentSettings.Margin = New Padding(9, 4, 22, 4)
        btnImportCurrentSettings.Name = "btnImportCurrentSettings"
        btnImportCurrentSettings.Size = New Size(264, 32)
        btnImportCurrentSettings.TabIndex = 23
        btnImportCurrentSettings.Text = "Import Current .Pro Settings"
        btnImportCurrentSettings.UseVisualStyleBackColor = True
        ' 
        ' btnClearPassword
        ' 
        tlpGeneral.SetColumnSpan(btnClearPassword, 2)
        btnClearPassword.Dock = DockStyle.Fill
        btnClearPassword.Location = New Point(427, 328)
        btnClearPassword.Margin = New Padding(36, 4, 36, 8)
        btnClearPassword.Name = "btnClearPassword"
        btnClearPassword.Size = New Size(223, 28)
        btnClearPassword.TabIndex = 24
        btnClearPassword.Text = "Clear Password"
        btnClearPassword.UseVisualStyleBackColor = True
        ' 
        ' btnSaveSettingsFile
        ' 
        tlpGeneral.SetColumnSpan(btnSaveSettingsFile, 2)
        btnSaveSettingsFile.Dock = DockStyle.Fill
        btnSaveSettingsFile.Location = New Point(413, 452)
        btnSaveSettingsFile.Margin = New Padding(22, 8, 22, 4)
        btnSaveSettingsFile.Name = "btnSaveSettingsFile"
        btnSaveSettingsFile.Size = New Size(251, 28)
        btnSaveSettingsFile.TabIndex = 25
        btnSaveSettingsFile.Text = "Save Settings File"
        btnSaveSettingsFile.UseVisualStyleBackColor = True
        ' 
        ' stiSettingsFileInfo
        ' 
        stiSettingsFileInfo.AttachedControl = SuperTabControlPanel1
        stiSettingsFileInfo.GlobalItem = False
        stiSettingsFileInfo.Name = "stiSettingsFileInfo"
        stiSettingsFileInfo.Text = "Settings File Information"
        ' 
        ' SuperTabControlPanel4
        ' 
        SuperTabControlPanel4.Controls.Add(tlpRecipes2)
        SuperTabControlPanel4.Dock = DockStyle.Fill
        SuperTabControlPanel4.Location = New Point(276, 0)
        SuperTabControlPanel4.Margin = New Padding(3, 2, 3, 2)
        SuperTabControlPanel4.Name = "SuperTabControlPanel4"
        SuperTabControlPanel4.Size = New Size(682, 596)
        SuperTabControlPanel4.TabIndex = 0
        SuperTabControlPanel4.TabItem = stiRecipes
        ' 
        ' tlpRecipes2
        ' 
        tlpRecipes2.ColumnCount = 2
        tlpRecipes2.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        tlpRecipes2.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        tlpRecipes2.Controls.Add(lblRecipeToolbarButtons, 1, 0)
        tlpRecipes2.Controls.Add(clbRecipeToolbarButtons, 1, 1)
        tlpRecipes2.Controls.Add(TableLayoutPanel1, 1, 2)
        tlpRecipes2.Controls.Add(lblCustomReportsLabel, 0, 9)
        tlpRecipes2.Controls.Add(tlpReports, 1, 6)
        tlpRecipes2.Controls.Add(clbReports, 1, 5)
        tlpRecipes2.Controls.Add(lblReports, 1, 4)
        tlpRecipes2.Controls.Add(tlpRationTabsButtons, 0, 6)
        tlpRecipes2.Controls.Add(clbRationTabs, 0, 5)
        tlpRecipes2.Controls.Add(lblRationTabs, 0, 4)
        tlpRecipes2.Controls.Add(lblRecipeScreenTabs, 0, 0)
        tlpRecipes2.Controls.Add(clbRecipeScreenTabs, 0, 1)
        tlpRecipes2.Controls.Add(tlpRecipeScreenTabButtons, 0, 2)
        tlpRecipes2.Controls.Add(txtCustomReportsLabel, 0, 10)
        tlpRecipes2.Controls.Add(chkShowCustomReports, 1, 9)
        tlpRecipes2.Dock = DockStyle.Fill
        tlpRecipes2.Location = New Point(0, 0)
        tlpRecipes2.Margin = New Padding(3, 2, 3, 2)
        tlpRecipes2.Name = "tlpRecipes2"
        tlpRecipes2.RowCount = 12
        tlpRecipes2.RowStyles.Add(New RowStyle(SizeType.Absolute, 40F))
        tlpRecipes2.RowStyles.Add(New RowStyle(SizeType.Percent, 50F))
        tlpRecipes2.RowStyles.Add(New RowStyle(SizeType.Absolute, 40F))
        tlpRecipes2.RowStyles.Add(New RowStyle(SizeType.Absolute, 20F))
        tlpRecipes2.RowStyles.Add(New RowStyle(SizeType.Absolute, 40F))
        tlpRecipes2.RowStyles.Add(New RowStyle(SizeType.Percent, 50F))
        tlpRecipes2.RowStyles.Add(New RowStyle(SizeType.Absolute, 40F))
        tlpRecipes2.RowStyles.Add(New RowStyle(SizeType.Absolute, 40F))
        tlpRecipes2.RowStyles.Add(New RowStyle(SizeType.Absolute, 16F))
        tlpRecipes2.RowStyles.Add(New RowStyle(SizeType.Absolute, 40F))
        tlpRecipes2.RowStyles.Add(New RowStyle(SizeType.Absolute, 40F))
        tlpRecipes2.RowStyles.Add(New RowStyle(SizeType.Absolute, 16F))
        tlpRecipes2.Size = New Size(682, 596)
        tlpRecipes2.TabIndex = 2
        ' 
        ' lblRecipeToolbarButtons
        ' 
        lblRecipeToolbarButtons.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        lblRecipeToolbarButtons.Dock = DockStyle.Fill
        lblRecipeToolbarButtons.Font = New Font("Microsoft Sans Serif", 8F, FontStyle.Underline, GraphicsUnit.Point, CByte(0))
        lblRecipeToolbarButtons.ForeColor = Color.Black
        lblRecipeToolbarButtons.Location = New Point(344, 2)
        lblRecipeToolbarButtons.Margin = New Padding(3, 2, 3, 2)
        lblRecipeToolbarButtons.Name = "lblRecipeToolbarButtons"
        lblRecipeToolbarButtons.Size = New Size(335, 36)
        lblRecipeToolbarButtons.TabIndex = 19
        lblRecipeToolbarButtons.Text = "Recipes Toolbar Buttons"
        lblRecipeToolbarButtons.TextAlignment = StringAlignment.Center
        ' 
        ' clbRecipeToolbarButtons
        ' 
        clbRecipeToolbarButtons.CheckOnClick = True
        clbRecipeToolbarButtons.Dock = DockStyle.Fill
        clbRecipeToolbarButtons.FormattingEnabled = True
        clbRecipeToolbarButtons.Items.AddRange(New Object() {"Ration Shot", "Manage Recipes", "Manage Feeds", "Optimizer", "Manage Composites", "R.O. Templates", "Opt. FCs", "Print Output", "Snapshots"})
        clbRecipeToolbarButtons.Location = New Point(350, 40)
        clbRecipeToolbarButtons.Margin = New Padding(9, 0, 9, 8)
        clbRecipeToolbarButtons.Name = "clbRecipeToolbarButtons"
        clbRecipeToolbarButtons.Size = New Size(323, 124)
        clbRecipeToolbarButtons.TabIndex = 18
        ' 
        ' TableLayoutPanel1
        ' 
        TableLayoutPanel1.ColumnCount = 2
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        TableLayoutPanel1.Controls.Add(btnRecipeToolbarButtons_SelectAll, 0, 0)
        TableLayoutPanel1.Controls.Add(btnRecipeToolbarButtons_ClearAll, 1, 0)
        TableLayoutPanel1.Dock = DockStyle.Fill
        TableLayoutPanel1.Location = New Point(341, 172)
        TableLayoutPanel1.Margin = New Padding(0)
        TableLayoutPanel1.Name = "TableLayoutPanel1"
        TableLayoutPanel1.RowCount = 1
        TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.Percent, 50F))
        TableLayoutPanel1.Size = New Size(341, 40)
        TableLayoutPanel1.TabIndex = 17
        ' 
        ' btnRecipeToolbarButtons_SelectAll
        ' 
        btnRecipeToolbarButtons_SelectAll.Dock = DockStyle.Fill
        btnRecipeToolbarButtons_SelectAll.Location = New Point(9, 8)
        btnRecipeToolbarButtons_SelectAll.Margin = New Padding(9, 8, 9, 8)
        btnRecipeToolbarButtons_SelectAll.Name = "btnRecipeToolbarButtons_SelectAll"
        btnRecipeToolbarButtons_SelectAll.Size = New Size(152, 24)
        btnRecipeToolbarButtons_SelectAll.TabIndex = 2
        btnRecipeToolbarButtons_SelectAll.Text = "Select All"
        btnRecipeToolbarButtons_SelectAll.UseVisualStyleBackColor = True
        ' 
        ' btnRecipeToolbarButtons_ClearAll
        ' 
        btnRecipeToolbarButtons_ClearAll.Dock = DockStyle.Fill
        btnRecipeToolbarButtons_ClearAll.Location = New Point(179, 8)
        btnRecipeToolbarButtons_ClearAll.Margin = New Padding(9, 8, 9, 8)
        btnRecipeToolbarButtons_ClearAll.Name = "btnRecipeToolbarButtons_ClearAll"
        btnRecipeToolbarButtons_ClearAll.Size = New Size(153, 24)
        btnRecipeToolbarButtons_ClearAll.TabIndex = 3
        btnRecipeToolbarButtons_ClearAll.Text = "Clear All"
        btnRecipeToolbarButtons_ClearAll.UseVisualStyleBackColor = True
        ' 
        ' lblCustomReportsLabel
        ' 
        lblCustomReportsLabel.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        lblCustomReportsLabel.Dock = DockStyle.Fill
        lblCustomReportsLabel.Font = New Font("Microsoft Sans Serif", 8F, FontStyle.Underline, GraphicsUnit.Point, CByte(0))
        lblCustomReportsLabel.ForeColor = Color.Black
        lblCustomReportsLabel.Location = New Point(3, 502)
        lblCustomReportsLabel.Margin = New Padding(3, 2, 3, 2)
        lblCustomReportsLabel.Name = "lblCustomReportsLabel"
        lblCustomReportsLabel.Size = New Size(335, 36)
        lblCustomReportsLabel.TabIndex = 14
        lblCustomReportsLabel.Text = "Custom Reports Label"
        lblCustomReportsLabel.TextAlignment = StringAlignment.Center
        ' 
        ' tlpReports
        ' 
        tlpReports.ColumnCount = 2
        tlpReports.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        tlpReports.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        tlpReports.Controls.Add(btnReports_SelectAll, 0, 0)
        tlpReports.Controls.Add(btnReports_ClearAll, 1, 0)
        tlpReports.Dock = DockStyle.Fill
        tlpReports.Location = New Point(341, 404)
        tlpReports.Margin = New Padding(0)
        tlpReports.Name = "tlpReports"
        tlpReports.RowCount = 1
        tlpReports.RowStyles.Add(New RowStyle(SizeType.Percent, 50F))
        tlpReports.Size = New Size(341, 40)
        tlpReports.TabIndex = 13
        ' 
        ' btnReports_SelectAll
        ' 
        btnReports_SelectAll.Dock = DockStyle.Fill
        btnReports_SelectAll.Location = New Point(9, 8)
        btnReports_SelectAll.Margin = New Padding(9, 8, 9, 8)
        btnReports_SelectAll.Name = "btnReports_SelectAll"
        btnReports_SelectAll.Size = New Size(152, 24)
        btnReports_SelectAll.TabIndex = 2
        btnReports_SelectAll.Text = "Select All"
        btnReports_SelectAll.UseVisualStyleBackColor = True
        ' 
        ' btnReports_ClearAll
        ' 
        btnReports_ClearAll.Dock = DockStyle.Fill
        btnReports_ClearAll.Location = New Point(179, 8)
        btnReports_ClearAll.Margin = New Padding(9, 8, 9, 8)
        btnReports_ClearAll.Name = "btnReports_ClearAll"
        btnReports_ClearAll.Size = New Size(153, 24)
        btnReports_ClearAll.TabIndex = 3
        btnReports_ClearAll.Text = "Clear All"
        btnReports_ClearAll.UseVisualStyleBackColor = True
        ' 
        ' clbReports
        ' 
        clbReports.CheckOnClick = True
        clbReports.Dock = DockStyle.Fill
        clbReports.FormattingEnabled = True
        clbReports.Items.AddRange(New Object() {"One Page Summary", "Diet Summary", "Quick Costs Summary", "Ration Report", "Ration Outputs", "CNCPS Report", "Min/Vit Report", "Amino Acids Report", "Fatty Acids Report", "Additives Report", "Mycotoxins Report", "Met. Energy & Protein Evaluation", "Mass Balance Report", "Simple Recipe Report", "Summary Results Report (v. 1)", "Advanced Rumen Values Report", "Recipe Notes"})
        clbReports.Location = New Point(350, 272)
        clbReports.Margin = New Padding(9, 0, 9, 8)
        clbReports.Name = "clbReports"
        clbReports.Size = New Size(323, 124)
        clbReports.TabIndex = 12
        ' 
        ' lblReports
        ' 
        lblReports.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        lblReports.Dock = DockStyle.Fill
        lblReports.Font = New Font("Microsoft Sans Serif", 8F, FontStyle.Underline, GraphicsUnit.Point, CByte(0))
        lblReports.ForeColor = Color.Black
        lblReports.Location = New Point(344, 234)
        lblReports.Margin = New Padding(3, 2, 3, 2)
        lblReports.Name = "lblReports"
        lblReports.Size = New Size(335, 36)
        lblReports.TabIndex = 11
        lblReports.Text = "Reports"
        lblReports.TextAlignment = StringAlignment.Center
        ' 
        ' tlpRationTabsButtons
        ' 
        tlpRationTabsButtons.ColumnCount = 2
        tlpRationTabsButtons.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        tlpRationTabsButtons.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        tlpRationTabsButtons.Controls.Add(btnRationTabs_SelectAll, 0, 0)
        tlpRationTabsButtons.Controls.Add(btnRationTabs_ClearAll, 1, 0)
        tlpRationTabsButtons.Dock = DockStyle.Fill
        tlpRationTabsButtons.Location = New Point(0, 404)
        tlpRationTabsButtons.Margin = New Padding(0)
        tlpRationTabsButtons.Name = "tlpRationTabsButtons"
        tlpRationTabsButtons.RowCount = 1
        tlpRationTabsButtons.RowStyles.Add(New RowStyle(SizeType.Percent, 50F))
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
        InitializeComponentPart6()
    End Sub

End Class

Partial Class frmSettings
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.stcSettings = New DevComponents.DotNetBar.SuperTabControl()
        Me.SuperTabControlPanel4 = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.tabScreenSettings = New System.Windows.Forms.TabControl()
        Me.tbpFarmCattle = New System.Windows.Forms.TabPage()
        Me.tlpFarmCattle = New System.Windows.Forms.TableLayoutPanel()
        Me.tlpFarm = New System.Windows.Forms.TableLayoutPanel()
        Me.lblFarmScreen = New System.Windows.Forms.Label()
        Me.chk_Milk_Price_CWT = New System.Windows.Forms.CheckBox()
        Me.chk_Milk_Price_Minor = New System.Windows.Forms.CheckBox()
        Me.lblMilkPriceOptions = New System.Windows.Forms.Label()
        Me.tlpCattle = New System.Windows.Forms.TableLayoutPanel()
        Me.lblCattleScreenOptions = New System.Windows.Forms.Label()
        Me.chkPeriodDates = New System.Windows.Forms.CheckBox()
        Me.chkShowFBW = New System.Windows.Forms.CheckBox()
        Me.chkShowSBW = New System.Windows.Forms.CheckBox()
        Me.lblWeightVariableOptions = New System.Windows.Forms.Label()
        Me.tbpFeeds = New System.Windows.Forms.TabPage()
        Me.tlpFeeds = New System.Windows.Forms.TableLayoutPanel()
        Me.chkUseDMPricing = New System.Windows.Forms.CheckBox()
        Me.grpOptionalMixesColumns = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.chkMixesShowDMPers = New System.Windows.Forms.CheckBox()
        Me.chkMixesShowAFPers = New System.Windows.Forms.CheckBox()
        Me.chkNewMixesScreen = New System.Windows.Forms.CheckBox()
        Me.chkFeeds_Show_Complete_Feed_ID = New System.Windows.Forms.CheckBox()
        Me.chkAutoUpdateOptFCs = New System.Windows.Forms.CheckBox()
        Me.chkShowLastUpdateDateColumn = New System.Windows.Forms.CheckBox()
        Me.chkAutoOverwriteExistingFeeds = New System.Windows.Forms.CheckBox()
        Me.chkConfirmFeedRemoval = New System.Windows.Forms.CheckBox()
        Me.chkConfirmFeedUnlocking = New System.Windows.Forms.CheckBox()
        Me.tbpAnalysesImport = New System.Windows.Forms.TabPage()
        Me.tlpLabInputs = New System.Windows.Forms.TableLayoutPanel()
        Me.chkUseSugar_WSC = New System.Windows.Forms.CheckBox()
        Me.lblAnalysisFile_DecimalSeparator = New System.Windows.Forms.Label()
        Me.lblLab = New System.Windows.Forms.Label()
        Me.cboLab = New System.Windows.Forms.ComboBox()
        Me.cboAnalysisFile_DecimalSeparator = New System.Windows.Forms.ComboBox()
        Me.grpDefaultAnalysisRename = New System.Windows.Forms.GroupBox()
        Me.tlpDefaultRenaming = New System.Windows.Forms.TableLayoutPanel()
        Me.radFeedAnalysisName = New System.Windows.Forms.RadioButton()
        Me.radCurrentFeedName = New System.Windows.Forms.RadioButton()
        Me.tbpFeedPasswords = New System.Windows.Forms.TabPage()
        Me.tlpFeedPasswords = New System.Windows.Forms.TableLayoutPanel()
        Me.lblFeedPasswords = New System.Windows.Forms.Label()
        Me.lblPrimaryFeedPassword = New System.Windows.Forms.Label()
        Me.txtPrimaryFeedPassword = New System.Windows.Forms.TextBox()
        Me.chkUsePrimaryAsDefault = New System.Windows.Forms.CheckBox()
        Me.lblGlobalPasswordInfo = New System.Windows.Forms.Label()
        Me.btnSetGlobalPassword = New System.Windows.Forms.Button()
        Me.btnClearGlobalPassword = New System.Windows.Forms.Button()
        Me.btnSetPrimaryFeedPassword = New System.Windows.Forms.Button()
        Me.btnClearPrimaryFeedPassword = New System.Windows.Forms.Button()
        Me.lstFeedPasswords = New System.Windows.Forms.ListBox()
        Me.btnShowHidePasswords = New System.Windows.Forms.Button()
        Me.btnAddFeedPassword = New System.Windows.Forms.Button()
        Me.btnRemoveFeedPassword = New System.Windows.Forms.Button()
        Me.btnMakePrimary = New System.Windows.Forms.Button()
        Me.tbpRecipes = New System.Windows.Forms.TabPage()
        Me.tlpRecipes = New System.Windows.Forms.TableLayoutPanel()
        Me.chkShowCostColumn = New System.Windows.Forms.CheckBox()
        Me.lblShowCostColumn = New System.Windows.Forms.Label()
        Me.chkShow_Outputs_Capture = New System.Windows.Forms.CheckBox()
        Me.chkAddRationFeed_Include_Feedbanks = New System.Windows.Forms.CheckBox()
        Me.lblAddRationFeed_Include_Feedbanks = New System.Windows.Forms.Label()
        Me.chkMultipleRecipeScreens = New System.Windows.Forms.CheckBox()
        Me.lblAllowMultipleRecipeScreens = New System.Windows.Forms.Label()
        Me.chkConfirmSanpshotWorkingSwitch = New System.Windows.Forms.CheckBox()
        Me.chkShowSnapshotColumns = New System.Windows.Forms.CheckBox()
        Me.chkSpanishFeedingSheets = New System.Windows.Forms.CheckBox()
        Me.lblSpanishFeedingSheets = New System.Windows.Forms.Label()
        Me.lblShowSnapshotColumns = New System.Windows.Forms.Label()
        Me.lblConfirmSanpshotWorkingSwitch = New System.Windows.Forms.Label()
        Me.grpRationAmountColumns = New System.Windows.Forms.GroupBox()
        Me.tlpRationAmountColumns = New System.Windows.Forms.TableLayoutPanel()
        Me.chkShowAFAmounts = New System.Windows.Forms.CheckBox()
        Me.chkShowDMAmounts = New System.Windows.Forms.CheckBox()
        Me.chkShowDMPers = New System.Windows.Forms.CheckBox()
        Me.chkShowAFPers = New System.Windows.Forms.CheckBox()
        Me.grpRationShots = New System.Windows.Forms.GroupBox()
        Me.tlp_RationShots = New System.Windows.Forms.TableLayoutPanel()
        Me.chkRationShotDialog = New System.Windows.Forms.CheckBox()
        Me.lblRationShotDialog = New System.Windows.Forms.Label()
        Me.cboRationShotsFormat = New System.Windows.Forms.ComboBox()
        Me.lblRationShotsFormat = New System.Windows.Forms.Label()
        Me.lblShowRationShotsWarning = New System.Windows.Forms.Label()
        Me.chkShowRationShotsWarning = New System.Windows.Forms.CheckBox()
        Me.chkAutoCreateFirstRationShot = New System.Windows.Forms.CheckBox()
        Me.lblAutoCreateFirstRationShot = New System.Windows.Forms.Label()
        Me.lblRationShotSound = New System.Windows.Forms.Label()
        Me.cboRationShotSound = New System.Windows.Forms.ComboBox()
        Me.btnPlayRationShotSound = New System.Windows.Forms.Button()
        Me.lblRecipes_Max_Feed_Length = New System.Windows.Forms.Label()
        Me.nudRecipes_Max_Feed_Length = New System.Windows.Forms.NumericUpDown()
        Me.tbpROTs = New System.Windows.Forms.TabPage()
        Me.tlpRO_Templates = New System.Windows.Forms.TableLayoutPanel()
        Me.cbo_LG_Default_RO_Template = New System.Windows.Forms.ComboBox()
        Me.cbo_DS_Default_RO_Template = New System.Windows.Forms.ComboBox()
        Me.cbo_LS_Default_RO_Template = New System.Windows.Forms.ComboBox()
        Me.cbo_GS_Default_RO_Template = New System.Windows.Forms.ComboBox()
        Me.cbo_DG_Default_RO_Template = New System.Windows.Forms.ComboBox()
        Me.cbo_GG_Default_RO_Template = New System.Windows.Forms.ComboBox()
        Me.lblDefault_LG_ROs = New System.Windows.Forms.Label()
        Me.lblDefault_DS_ROs = New System.Windows.Forms.Label()
        Me.lblDefault_LS_ROs = New System.Windows.Forms.Label()
        Me.lblDefault_GS_ROs = New System.Windows.Forms.Label()
        Me.lblDefault_GG_ROs = New System.Windows.Forms.Label()
        Me.lblDefault_DG_ROs = New System.Windows.Forms.Label()
        Me.lblDefaultROs = New System.Windows.Forms.Label()
        Me.lblDefault_LDC_ROs = New System.Windows.Forms.Label()
        Me.lblDefault_LBC_ROs = New System.Windows.Forms.Label()
        Me.lblDefault_DC_ROs = New System.Windows.Forms.Label()
        Me.lblDefault_RH_ROs = New System.Windows.Forms.Label()
        Me.lblDefault_GF_ROs = New System.Windows.Forms.Label()
        Me.lblDefault_DP_ROs = New System.Windows.Forms.Label()
        Me.btnOpen_RO_Templates_Designer = New System.Windows.Forms.Button()
        Me.cbo_LDC_Default_RO_Template = New System.Windows.Forms.ComboBox()
        Me.cbo_LBC_Default_RO_Template = New System.Windows.Forms.ComboBox()
        Me.cbo_DC_Default_RO_Template = New System.Windows.Forms.ComboBox()
        Me.cbo_RH_Default_RO_Template = New System.Windows.Forms.ComboBox()
        Me.cbo_GF_Default_RO_Template = New System.Windows.Forms.ComboBox()
        Me.cbo_DP_Default_RO_Template = New System.Windows.Forms.ComboBox()
        Me.tbpOptimizer = New System.Windows.Forms.TabPage()
        Me.tlpOptSettings = New System.Windows.Forms.TableLayoutPanel()
        Me.nudOptimizerSensitivity_AdvOpt = New System.Windows.Forms.NumericUpDown()
        Me.lblOptimizerSensitivity_AdvOpt = New System.Windows.Forms.Label()
        Me.nudDMI_Sensitivity = New System.Windows.Forms.NumericUpDown()
        Me.lblDMI_Sensitivity = New System.Windows.Forms.Label()
        Me.chkUse_DMI_Sensitivity = New System.Windows.Forms.CheckBox()
        Me.chkShowShadowPrices = New System.Windows.Forms.CheckBox()
        Me.nudOptimizerSensitivity = New System.Windows.Forms.NumericUpDown()
        Me.lblOptimizerSensitivity = New System.Windows.Forms.Label()
        Me.chkAdvOptShowAmtChanges = New System.Windows.Forms.CheckBox()
        Me.chkShowOptimizerHelpButtons = New System.Windows.Forms.CheckBox()
        Me.lblNumIterations = New System.Windows.Forms.Label()
        Me.nudNumIterations = New System.Windows.Forms.NumericUpDown()
        Me.lblStandardOptimizerSettings = New System.Windows.Forms.Label()
        Me.lblAdvancedOptimizerSettings = New System.Windows.Forms.Label()
        Me.tbpCalibrate = New System.Windows.Forms.TabPage()
        Me.tlp3rdParty = New System.Windows.Forms.TableLayoutPanel()
        Me.grpDMT = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnSetDMT_ID = New System.Windows.Forms.Button()
        Me.lblDMT_ID = New System.Windows.Forms.Label()
        Me.txtDMT_ID = New System.Windows.Forms.TextBox()
        Me.chkDMT = New System.Windows.Forms.CheckBox()
        Me.grpCalibrate = New System.Windows.Forms.GroupBox()
        Me.tlpCalibrate = New System.Windows.Forms.TableLayoutPanel()
        Me.lblCalibrateInfo = New System.Windows.Forms.Label()
        Me.btnSetCalibrateID = New System.Windows.Forms.Button()
        Me.lblCalibrateID = New System.Windows.Forms.Label()
        Me.txtCalibrateID = New System.Windows.Forms.TextBox()
        Me.chkCalibrate = New System.Windows.Forms.CheckBox()
        Me.tbpAdvOpt = New System.Windows.Forms.TabPage()
        Me.tlpAdvOpt_Settings = New System.Windows.Forms.TableLayoutPanel()
        Me.chkIncludeCurrentRation = New System.Windows.Forms.CheckBox()
        Me.lblPopulationNumber = New System.Windows.Forms.Label()
        Me.lblTournamentSize = New System.Windows.Forms.Label()
        Me.lblCrossover = New System.Windows.Forms.Label()
        Me.lblMutation = New System.Windows.Forms.Label()
        Me.lblGenerations = New System.Windows.Forms.Label()
        Me.lblRandomSeed = New System.Windows.Forms.Label()
        Me.nudPopulationNumber = New System.Windows.Forms.NumericUpDown()
        Me.nudTournamentSize = New System.Windows.Forms.NumericUpDown()
        Me.nudCrossover = New System.Windows.Forms.NumericUpDown()
        Me.nudMutation = New System.Windows.Forms.NumericUpDown()
        Me.nudGenerations = New System.Windows.Forms.NumericUpDown()
        Me.nudRandomSeed = New System.Windows.Forms.NumericUpDown()
        Me.tlpDefaultBtn = New System.Windows.Forms.TableLayoutPanel()
        Me.btnRestoreDefaults = New System.Windows.Forms.Button()
        Me.tbpJALNENEX = New System.Windows.Forms.TabPage()
        Me.tlpJALNENEX = New System.Windows.Forms.TableLayoutPanel()
        Me.chkNewLO_UseBaseRecipe = New System.Windows.Forms.CheckBox()
        Me.chkUseNewLO = New System.Windows.Forms.CheckBox()
        Me.txtTestSettings = New System.Windows.Forms.TextBox()
        Me.lblTestSettings = New System.Windows.Forms.Label()
        Me.chkJALNENEX_Testing_Mode = New System.Windows.Forms.CheckBox()
        Me.stiScreenSettings = New DevComponents.DotNetBar.SuperTabItem()
        Me.SuperTabControlPanel1 = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.tlpUserInfo = New System.Windows.Forms.TableLayoutPanel()
        Me.fpUserInfo = New FarPoint.Win.Spread.FpSpread()
        Me.fpUserInfo_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.btnSetUserID = New System.Windows.Forms.Button()
        Me.txtUserID = New System.Windows.Forms.TextBox()
        Me.lblUserID = New System.Windows.Forms.Label()
        Me.stiUserInfo = New DevComponents.DotNetBar.SuperTabItem()
        Me.SuperTabControlPanel3 = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.tlpStartUpSettings = New System.Windows.Forms.TableLayoutPanel()
        Me.chkAutoCheck_JALNENEX_EU_Feeds = New System.Windows.Forms.CheckBox()
        Me.chkAutoCheck_Users_Guide = New System.Windows.Forms.CheckBox()
        Me.chkAutoCheck_JALNENEX_Tropical = New System.Windows.Forms.CheckBox()
        Me.chkAutoCheck_JALNENEX_Commercial = New System.Windows.Forms.CheckBox()
        Me.chkAutoCheck_JALNENEX_Feeds = New System.Windows.Forms.CheckBox()
        Me.lblAutoChecks = New System.Windows.Forms.Label()
        Me.btnView_Latest_Announcements = New System.Windows.Forms.Button()
        Me.cboAnnouncements_Check_Rate = New System.Windows.Forms.ComboBox()
        Me.lblAnnouncements_Check_Rate = New System.Windows.Forms.Label()
        Me.chkAutoOpenTree = New System.Windows.Forms.CheckBox()
        Me.cboDefaultOpeningScreen = New System.Windows.Forms.ComboBox()
        Me.lblDefaultOpeningScreen = New System.Windows.Forms.Label()
        Me.stiStartupSettings = New DevComponents.DotNetBar.SuperTabItem()
        Me.SuperTabControlPanel2 = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.tlpProgramSettings = New System.Windows.Forms.TableLayoutPanel()
        Me.tlpGridRowColors = New System.Windows.Forms.TableLayoutPanel()
        Me.lblGridRowColors = New System.Windows.Forms.Label()
        Me.btnRowColorsDefaults = New System.Windows.Forms.Button()
        Me.lblEvenRowColor = New System.Windows.Forms.Label()
        Me.lblOddRowColor = New System.Windows.Forms.Label()
        Me.panOddRowColor = New System.Windows.Forms.Panel()
        Me.panEvenRowColor = New System.Windows.Forms.Panel()
        Me.btnOddRowColor = New System.Windows.Forms.Button()
        Me.btnEvenRowColor = New System.Windows.Forms.Button()
        Me.tlpUnits_Formats = New System.Windows.Forms.TableLayoutPanel()
        Me.lblFeedDecimalFormats = New System.Windows.Forms.Label()
        Me.txtMinorCurrencyUnits = New System.Windows.Forms.TextBox()
        Me.lblMinorCurrency = New System.Windows.Forms.Label()
        Me.lblEnergy = New System.Windows.Forms.Label()
        Me.lblMetric = New System.Windows.Forms.Label()
        Me.cboUnits = New System.Windows.Forms.ComboBox()
        Me.cboEnergyUnits = New System.Windows.Forms.ComboBox()
        Me.lblCurrency = New System.Windows.Forms.Label()
        Me.txtCurrencyUnits = New System.Windows.Forms.TextBox()
        Me.cboForageDecFormat = New System.Windows.Forms.ComboBox()
        Me.lblForages = New System.Windows.Forms.Label()
        Me.lblConcentrates = New System.Windows.Forms.Label()
        Me.lblMinerals = New System.Windows.Forms.Label()
        Me.lblComposites = New System.Windows.Forms.Label()
        Me.cboCompDecFormat = New System.Windows.Forms.ComboBox()
        Me.cboMinDecFormat = New System.Windows.Forms.ComboBox()
        Me.cboConcDecFormat = New System.Windows.Forms.ComboBox()
        Me.lblUnits = New System.Windows.Forms.Label()
        Me.tlpFontsColors = New System.Windows.Forms.TableLayoutPanel()
        Me.btnProgramFont = New System.Windows.Forms.Button()
        Me.txtProgramFont = New System.Windows.Forms.TextBox()
        Me.lblProgramFont = New System.Windows.Forms.Label()
        Me.stiProgramSettings = New DevComponents.DotNetBar.SuperTabItem()
        Me.SuperTabControlPanel7 = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.tlpReconciling = New System.Windows.Forms.TableLayoutPanel()
        Me.tlpFeedbanks = New System.Windows.Forms.TableLayoutPanel()
        Me.lblFeedbanks_Reconciling = New System.Windows.Forms.Label()
        Me.btnFeedbanks_Test_Reconcile = New System.Windows.Forms.Button()
        Me.lblFeedbanks_Status = New System.Windows.Forms.Label()
        Me.btnSet_Feedbanks_Reconcile_Info = New System.Windows.Forms.Button()
        Me.btnClear_Feedbanks_Reconcile_Info = New System.Windows.Forms.Button()
        Me.lstFeedbanks = New System.Windows.Forms.ListBox()
        Me.lblFeedbanks = New System.Windows.Forms.Label()
        Me.tlpFeedPricing = New System.Windows.Forms.TableLayoutPanel()
        Me.lbl_FPs_Reconcile = New System.Windows.Forms.Label()
        Me.lblFPs_Reconcile_Type = New System.Windows.Forms.Label()
        Me.btnFPs_Test_Reconcile = New System.Windows.Forms.Button()
        Me.cboFPs_Reconcile_Type = New System.Windows.Forms.ComboBox()
        Me.lblFPs_Status = New System.Windows.Forms.Label()
        Me.btnSet_FPs_Reconcile_Info = New System.Windows.Forms.Button()
        Me.btnClear_FPs_Reconcile_Info = New System.Windows.Forms.Button()
        Me.tlpFarmFeedReconciling = New System.Windows.Forms.TableLayoutPanel()
        Me.lblFarm_Feeds_Reconciling = New System.Windows.Forms.Label()
        Me.chkFarm_Feeds_Reconciling = New System.Windows.Forms.CheckBox()
        Me.stiReconciling = New DevComponents.DotNetBar.SuperTabItem()
        Me.SuperTabControlPanel8 = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.tlpAdvancedSettings = New System.Windows.Forms.TableLayoutPanel()
        Me.tlpLanguage = New System.Windows.Forms.TableLayoutPanel()
        Me.cboLanguage = New System.Windows.Forms.ComboBox()
        Me.chkUseRegionalSettings = New System.Windows.Forms.CheckBox()
        Me.lblLanguage = New System.Windows.Forms.Label()
        Me.tlpOtherOptions = New System.Windows.Forms.TableLayoutPanel()
        Me.lblAdvancedSettings = New System.Windows.Forms.Label()
        Me.chkAutoCompactFarmFiles = New System.Windows.Forms.CheckBox()
        Me.chkConfirmSave = New System.Windows.Forms.CheckBox()
        Me.chkSaveReminderOnExit = New System.Windows.Forms.CheckBox()
        Me.chkAutoSave = New System.Windows.Forms.CheckBox()
        Me.tlpJALNENEXCattleProLocations = New System.Windows.Forms.TableLayoutPanel()
        Me.btn_Set_JALNENEX_Pro_Folder_Manually = New System.Windows.Forms.Button()
        Me.btn_Backup_JALNENEX_Pro_Folder = New System.Windows.Forms.Button()
        Me.btn_Set_JALNENEX_Pro_Folder = New System.Windows.Forms.Button()
        Me.lblJALNENEXFolder = New System.Windows.Forms.Label()
        Me.lblJALNENEXFolderLocation = New System.Windows.Forms.Label()
        Me.tlpImportSettings = New System.Windows.Forms.TableLayoutPanel()
        Me.lblSpecialOps = New System.Windows.Forms.Label()
        Me.btnImportSettings = New System.Windows.Forms.Button()
        Me.tlpAccessCompanyID = New System.Windows.Forms.TableLayoutPanel()
        Me.btnSetAccessCompanyID = New System.Windows.Forms.Button()
        Me.txtAccessCompanyID = New System.Windows.Forms.TextBox()
        Me.lblAccessCompanyID = New System.Windows.Forms.Label()
        Me.stiAdvancedSettings = New DevComponents.DotNetBar.SuperTabItem()
        Me.SuperTabControlPanel10 = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.tlpCalculationSettings = New System.Windows.Forms.TableLayoutPanel()
        Me.chkAlwaysUseDairyMineralReqsSupply = New System.Windows.Forms.CheckBox()
        Me.grpPredDMI_Equation = New System.Windows.Forms.GroupBox()
        Me.tlpPredDMI_Equation = New System.Windows.Forms.TableLayoutPanel()
        Me.radPredDMI_CNCPS = New System.Windows.Forms.RadioButton()
        Me.radPredDMI_NRC = New System.Windows.Forms.RadioButton()
        Me.chkAutoCompute_CHO_B3_kd_Rates = New System.Windows.Forms.CheckBox()
        Me.chkPredDMI_GrowingAnimal_Bias_Adj = New System.Windows.Forms.CheckBox()
        Me.stiCalculationSettings = New DevComponents.DotNetBar.SuperTabItem()
        Me.SuperTabControlPanel9 = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.tlpCompanySettings = New System.Windows.Forms.TableLayoutPanel()
        Me.picSecondaryCompanyLogo = New System.Windows.Forms.PictureBox()
        Me.lblSecondaryCompanyLogo = New System.Windows.Forms.Label()
        Me.btnNoLogo = New System.Windows.Forms.Button()
        Me.btnUseLogo = New System.Windows.Forms.Button()
        Me.picCompanyLogo = New System.Windows.Forms.PictureBox()
        Me.lblCompanyLogo = New System.Windows.Forms.Label()
        Me.btnSetSecondaryCompanyID = New System.Windows.Forms.Button()
        Me.txtSecondaryCompanyID = New System.Windows.Forms.TextBox()
        Me.lblSecondaryCompanyID = New System.Windows.Forms.Label()
        Me.lblCompanyID = New System.Windows.Forms.Label()
        Me.txtCompanyID = New System.Windows.Forms.TextBox()
        Me.btnSetCompanyID = New System.Windows.Forms.Button()
        Me.stiCompanyInfo = New DevComponents.DotNetBar.SuperTabItem()
        Me.SuperTabControlPanel5 = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.tlpReports = New System.Windows.Forms.TableLayoutPanel()
        Me.cboFeedingSheet_AltColumnShading = New System.Windows.Forms.ComboBox()
        Me.lblFeedingSheet_AltColumnShading = New System.Windows.Forms.Label()
        Me.chkShow_CR_Grid_Lines = New System.Windows.Forms.CheckBox()
        Me.lblZoom = New System.Windows.Forms.Label()
        Me.cboZoom = New System.Windows.Forms.ComboBox()
        Me.lblHeader = New System.Windows.Forms.Label()
        Me.cboHeader = New System.Windows.Forms.ComboBox()
        Me.cboFooter = New System.Windows.Forms.ComboBox()
        Me.lblFooter = New System.Windows.Forms.Label()
        Me.chkShowRationResultsReportStatus = New System.Windows.Forms.CheckBox()
        Me.chkShowUnfedFeedsOnReports = New System.Windows.Forms.CheckBox()
        Me.chkRationGrid_ShowCostPerHead = New System.Windows.Forms.CheckBox()
        Me.chkShow_Feed_Price_Column_On_Custom_Report = New System.Windows.Forms.CheckBox()
        Me.lblCustomReportTags = New System.Windows.Forms.Label()
        Me.txtCustomReportTags = New System.Windows.Forms.TextBox()
        Me.btnDownload_JALNENEX_Reports = New System.Windows.Forms.Button()
        Me.lblHeaderFooterInfo = New System.Windows.Forms.Label()
        Me.stiReportSettings = New DevComponents.DotNetBar.SuperTabItem()
        Me.SuperTabControlPanel11 = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.tlpDisclaimers = New System.Windows.Forms.TableLayoutPanel()
        Me.tlpMixesDisclaimer = New System.Windows.Forms.TableLayoutPanel()
        Me.btnEditMixesDisclaimer = New System.Windows.Forms.Button()
        Me.btnUseDefaultMixesDisclaimer = New System.Windows.Forms.Button()
        Me.chkUseMixesDisclaimer = New System.Windows.Forms.CheckBox()
        Me.txtMixesDisclaimer = New System.Windows.Forms.TextBox()
        Me.lblMixesDisclaimer = New System.Windows.Forms.Label()
        Me.tlpGeneralDisclaimer = New System.Windows.Forms.TableLayoutPanel()
        Me.btnEditDisclaimer = New System.Windows.Forms.Button()
        Me.btnUseDefaultDisclaimer = New System.Windows.Forms.Button()
        Me.chkUseDisclaimer = New System.Windows.Forms.CheckBox()
        Me.txtDisclaimer = New System.Windows.Forms.TextBox()
        Me.lblDisclaimer = New System.Windows.Forms.Label()
        Me.stiDisclaimers = New DevComponents.DotNetBar.SuperTabItem()
        Me.SuperTabControlPanel6 = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.tlpSignature = New System.Windows.Forms.TableLayoutPanel()
        Me.cboSignatureBlock_1 = New System.Windows.Forms.ComboBox()
        Me.cboSignatureBlock_2 = New System.Windows.Forms.ComboBox()
        Me.lblSignatureBlock_2 = New System.Windows.Forms.Label()
        Me.lblSignatureBlock_1 = New System.Windows.Forms.Label()
        Me.btnRemoveSignature = New System.Windows.Forms.Button()
        Me.picSignature = New System.Windows.Forms.PictureBox()
        Me.btnSelectSignature = New System.Windows.Forms.Button()
        Me.lblAppendSignatureTo = New System.Windows.Forms.Label()
        Me.clbSignature_Reports = New System.Windows.Forms.CheckedListBox()
        Me.stiReportsSignature = New DevComponents.DotNetBar.SuperTabItem()
        Me.FontDialog = New System.Windows.Forms.FontDialog()
        Me.ColorDialog = New System.Windows.Forms.ColorDialog()
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.FolderBrowser = New System.Windows.Forms.FolderBrowserDialog()
        CType(Me.stcSettings, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.stcSettings.SuspendLayout()
        Me.SuperTabControlPanel4.SuspendLayout()
        Me.tabScreenSettings.SuspendLayout()
        Me.tbpFarmCattle.SuspendLayout()
        Me.tlpFarmCattle.SuspendLayout()
        Me.tlpFarm.SuspendLayout()
        Me.tlpCattle.SuspendLayout()
        Me.tbpFeeds.SuspendLayout()
        Me.tlpFeeds.SuspendLayout()
        Me.grpOptionalMixesColumns.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.tbpAnalysesImport.SuspendLayout()
        Me.tlpLabInputs.SuspendLayout()
        Me.grpDefaultAnalysisRename.SuspendLayout()
        Me.tlpDefaultRenaming.SuspendLayout()
        Me.tbpFeedPasswords.SuspendLayout()
        Me.tlpFeedPasswords.SuspendLayout()
        Me.tbpRecipes.SuspendLayout()
        Me.tlpRecipes.SuspendLayout()
        Me.grpRationAmountColumns.SuspendLayout()
        Me.tlpRationAmountColumns.SuspendLayout()
        Me.grpRationShots.SuspendLayout()
        Me.tlp_RationShots.SuspendLayout()
        CType(Me.nudRecipes_Max_Feed_Length, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbpROTs.SuspendLayout()
        Me.tlpRO_Templates.SuspendLayout()
        Me.tbpOptimizer.SuspendLayout()
        Me.tlpOptSettings.SuspendLayout()
        CType(Me.nudOptimizerSensitivity_AdvOpt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudDMI_Sensitivity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudOptimizerSensitivity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudNumIterations, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbpCalibrate.SuspendLayout()
        Me.tlp3rdParty.SuspendLayout()
        Me.grpDMT.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.grpCalibrate.SuspendLayout()
        Me.tlpCalibrate.SuspendLayout()
        Me.tbpAdvOpt.SuspendLayout()
        Me.tlpAdvOpt_Settings.SuspendLayout()
        CType(Me.nudPopulationNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudTournamentSize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudCrossover, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudMutation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudGenerations, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudRandomSeed, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tlpDefaultBtn.SuspendLayout()
        Me.tbpJALNENEX.SuspendLayout()
        Me.tlpJALNENEX.SuspendLayout()
        Me.SuperTabControlPanel1.SuspendLayout()
        Me.tlpUserInfo.SuspendLayout()
        CType(Me.fpUserInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpUserInfo_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuperTabControlPanel3.SuspendLayout()
        Me.tlpStartUpSettings.SuspendLayout()
        Me.SuperTabControlPanel2.SuspendLayout()
        Me.tlpProgramSettings.SuspendLayout()
        Me.tlpGridRowColors.SuspendLayout()
        Me.tlpUnits_Formats.SuspendLayout()
        Me.tlpFontsColors.SuspendLayout()
        Me.SuperTabControlPanel7.SuspendLayout()
        Me.tlpReconciling.SuspendLayout()
        Me.tlpFeedbanks.SuspendLayout()
        Me.tlpFeedPricing.SuspendLayout()
        Me.tlpFarmFeedReconciling.SuspendLayout()
        Me.SuperTabControlPanel8.SuspendLayout()
        Me.tlpAdvancedSettings.SuspendLayout()
        Me.tlpLanguage.SuspendLayout()
        Me.tlpOtherOptions.SuspendLayout()
        Me.tlpJALNENEXCattleProLocations.SuspendLayout()
        Me.tlpImportSettings.SuspendLayout()
        Me.tlpAccessCompanyID.SuspendLayout()
        Me.SuperTabControlPanel10.SuspendLayout()
        Me.tlpCalculationSettings.SuspendLayout()
        Me.grpPredDMI_Equation.SuspendLayout()
        Me.tlpPredDMI_Equation.SuspendLayout()
        Me.SuperTabControlPanel9.SuspendLayout()
        Me.tlpCompanySettings.SuspendLayout()
        CType(Me.picSecondaryCompanyLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picCompanyLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuperTabControlPanel5.SuspendLayout()
        Me.tlpReports.SuspendLayout()
        Me.SuperTabControlPanel11.SuspendLayout()
        Me.tlpDisclaimers.SuspendLayout()
        Me.tlpMixesDisclaimer.SuspendLayout()
        Me.tlpGeneralDisclaimer.SuspendLayout()
        Me.SuperTabControlPanel6.SuspendLayout()
        Me.tlpSignature.SuspendLayout()
        CType(Me.picSignature, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.stcSettings.Controls.Add(Me.SuperTabControlPanel1)
        Me.stcSettings.Controls.Add(Me.SuperTabControlPanel4)
        Me.stcSettings.Controls.Add(Me.SuperTabControlPanel3)
        Me.stcSettings.Controls.Add(Me.SuperTabControlPanel2)
        Me.stcSettings.Controls.Add(Me.SuperTabControlPanel7)
        Me.stcSettings.Controls.Add(Me.SuperTabControlPanel8)
        Me.stcSettings.Controls.Add(Me.SuperTabControlPanel10)
        Me.stcSettings.Controls.Add(Me.SuperTabControlPanel9)
        Me.stcSettings.Controls.Add(Me.SuperTabControlPanel5)
        Me.stcSettings.Controls.Add(Me.SuperTabControlPanel11)
        Me.stcSettings.Controls.Add(Me.SuperTabControlPanel6)
        Me.stcSettings.Dock = System.Windows.Forms.DockStyle.Fill
        Me.stcSettings.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.stcSettings.Location = New System.Drawing.Point(0, 0)
        Me.stcSettings.Name = "stcSettings"
        Me.stcSettings.ReorderTabsEnabled = False
        Me.stcSettings.SelectedTabFont = New System.Drawing.Font("Segoe UI", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.stcSettings.SelectedTabIndex = 0
        Me.stcSettings.Size = New System.Drawing.Size(985, 634)
        Me.stcSettings.TabAlignment = DevComponents.DotNetBar.eTabStripAlignment.Left
        Me.stcSettings.TabFont = New System.Drawing.Font("Segoe UI", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.stcSettings.TabIndex = 0
        Me.stcSettings.Tabs.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.stiUserInfo, Me.stiCompanyInfo, Me.stiProgramSettings, Me.stiStartupSettings, Me.stiScreenSettings, Me.stiReportSettings, Me.stiDisclaimers, Me.stiReportsSignature, Me.stiReconciling, Me.stiAdvancedSettings, Me.stiCalculationSettings})
        Me.stcSettings.TabStyle = DevComponents.DotNetBar.eSuperTabStyle.Office2010BackstageBlue
        Me.stcSettings.TabVerticalSpacing = 10
        '
        'SuperTabControlPanel4
        '
        Me.SuperTabControlPanel4.Controls.Add(Me.tabScreenSettings)
        Me.SuperTabControlPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SuperTabControlPanel4.Location = New System.Drawing.Point(144, 0)
        Me.SuperTabControlPanel4.Name = "SuperTabControlPanel4"
        Me.SuperTabControlPanel4.Size = New System.Drawing.Size(841, 634)
        Me.SuperTabControlPanel4.TabIndex = 0
        Me.SuperTabControlPanel4.TabItem = Me.stiScreenSettings
        '
        'tabScreenSettings
        '
        Me.tabScreenSettings.Controls.Add(Me.tbpFarmCattle)
        Me.tabScreenSettings.Controls.Add(Me.tbpFeeds)
        Me.tabScreenSettings.Controls.Add(Me.tbpAnalysesImport)
        Me.tabScreenSettings.Controls.Add(Me.tbpFeedPasswords)
        Me.tabScreenSettings.Controls.Add(Me.tbpRecipes)
        Me.tabScreenSettings.Controls.Add(Me.tbpROTs)
        Me.tabScreenSettings.Controls.Add(Me.tbpOptimizer)
        Me.tabScreenSettings.Controls.Add(Me.tbpCalibrate)
        Me.tabScreenSettings.Controls.Add(Me.tbpAdvOpt)
        Me.tabScreenSettings.Controls.Add(Me.tbpJALNENEX)
        Me.tabScreenSettings.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabScreenSettings.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabScreenSettings.Location = New System.Drawing.Point(0, 0)
        Me.tabScreenSettings.Name = "tabScreenSettings"
        Me.tabScreenSettings.SelectedIndex = 0
        Me.tabScreenSettings.Size = New System.Drawing.Size(841, 634)
        Me.tabScreenSettings.TabIndex = 0
        '
        'tbpFarmCattle
        '
        Me.tbpFarmCattle.Controls.Add(Me.tlpFarmCattle)
        Me.tbpFarmCattle.Location = New System.Drawing.Point(4, 26)
        Me.tbpFarmCattle.Name = "tbpFarmCattle"
        Me.tbpFarmCattle.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpFarmCattle.Size = New System.Drawing.Size(833, 604)
        Me.tbpFarmCattle.TabIndex = 0
        Me.tbpFarmCattle.Text = "Farm / Cattle"
        Me.tbpFarmCattle.UseVisualStyleBackColor = True
        '
        'tlpFarmCattle
        '
        Me.tlpFarmCattle.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tlpFarmCattle.ColumnCount = 1
        Me.tlpFarmCattle.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpFarmCattle.Controls.Add(Me.tlpFarm, 0, 0)
        Me.tlpFarmCattle.Controls.Add(Me.tlpCattle, 0, 2)
        Me.tlpFarmCattle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpFarmCattle.Location = New System.Drawing.Point(3, 3)
        Me.tlpFarmCattle.Name = "tlpFarmCattle"
        Me.tlpFarmCattle.RowCount = 3
        Me.tlpFarmCattle.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.tlpFarmCattle.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.tlpFarmCattle.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 55.0!))
        Me.tlpFarmCattle.Size = New System.Drawing.Size(827, 598)
        Me.tlpFarmCattle.TabIndex = 0
        '
        'tlpFarm
        '
        Me.tlpFarm.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tlpFarm.ColumnCount = 3
        Me.tlpFarm.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpFarm.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 400.0!))
        Me.tlpFarm.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpFarm.Controls.Add(Me.lblFarmScreen, 1, 0)
        Me.tlpFarm.Controls.Add(Me.chk_Milk_Price_CWT, 1, 5)
        Me.tlpFarm.Controls.Add(Me.chk_Milk_Price_Minor, 1, 4)
        Me.tlpFarm.Controls.Add(Me.lblMilkPriceOptions, 1, 2)
        Me.tlpFarm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpFarm.Location = New System.Drawing.Point(0, 0)
        Me.tlpFarm.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpFarm.Name = "tlpFarm"
        Me.tlpFarm.RowCount = 6
        Me.tlpFarm.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpFarm.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpFarm.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpFarm.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.tlpFarm.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpFarm.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpFarm.Size = New System.Drawing.Size(827, 239)
        Me.tlpFarm.TabIndex = 0
        '
        'lblFarmScreen
        '
        Me.lblFarmScreen.AutoSize = True
        Me.lblFarmScreen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFarmScreen.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFarmScreen.Location = New System.Drawing.Point(219, 6)
        Me.lblFarmScreen.Margin = New System.Windows.Forms.Padding(6)
        Me.lblFarmScreen.Name = "lblFarmScreen"
        Me.lblFarmScreen.Size = New System.Drawing.Size(388, 28)
        Me.lblFarmScreen.TabIndex = 77
        Me.lblFarmScreen.Text = "Farm Screen Options"
        Me.lblFarmScreen.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chk_Milk_Price_CWT
        '
        Me.chk_Milk_Price_CWT.AutoSize = True
        Me.chk_Milk_Price_CWT.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chk_Milk_Price_CWT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chk_Milk_Price_CWT.Location = New System.Drawing.Point(238, 155)
        Me.chk_Milk_Price_CWT.Margin = New System.Windows.Forms.Padding(25, 5, 25, 5)
        Me.chk_Milk_Price_CWT.Name = "chk_Milk_Price_CWT"
        Me.chk_Milk_Price_CWT.Size = New System.Drawing.Size(350, 79)
        Me.chk_Milk_Price_CWT.TabIndex = 76
        Me.chk_Milk_Price_CWT.Text = "Show Milk Price - cwt Units"
        Me.chk_Milk_Price_CWT.UseVisualStyleBackColor = True
        '
        'chk_Milk_Price_Minor
        '
        Me.chk_Milk_Price_Minor.AutoSize = True
        Me.chk_Milk_Price_Minor.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chk_Milk_Price_Minor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chk_Milk_Price_Minor.Location = New System.Drawing.Point(238, 115)
        Me.chk_Milk_Price_Minor.Margin = New System.Windows.Forms.Padding(25, 5, 25, 5)
        Me.chk_Milk_Price_Minor.Name = "chk_Milk_Price_Minor"
        Me.chk_Milk_Price_Minor.Size = New System.Drawing.Size(350, 30)
        Me.chk_Milk_Price_Minor.TabIndex = 75
        Me.chk_Milk_Price_Minor.Text = "Show Milk Price - Minor Currency Units"
        Me.chk_Milk_Price_Minor.UseVisualStyleBackColor = True
        '
        'lblMilkPriceOptions
        '
        Me.lblMilkPriceOptions.AutoSize = True
        Me.lblMilkPriceOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblMilkPriceOptions.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMilkPriceOptions.Location = New System.Drawing.Point(219, 66)
        Me.lblMilkPriceOptions.Margin = New System.Windows.Forms.Padding(6)
        Me.lblMilkPriceOptions.Name = "lblMilkPriceOptions"
        Me.lblMilkPriceOptions.Size = New System.Drawing.Size(388, 28)
        Me.lblMilkPriceOptions.TabIndex = 74
        Me.lblMilkPriceOptions.Text = "Milk Price Options"
        Me.lblMilkPriceOptions.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tlpCattle
        '
        Me.tlpCattle.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tlpCattle.ColumnCount = 4
        Me.tlpCattle.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.tlpCattle.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.tlpCattle.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.tlpCattle.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.tlpCattle.Controls.Add(Me.lblCattleScreenOptions, 1, 0)
        Me.tlpCattle.Controls.Add(Me.chkPeriodDates, 2, 4)
        Me.tlpCattle.Controls.Add(Me.chkShowFBW, 1, 5)
        Me.tlpCattle.Controls.Add(Me.chkShowSBW, 1, 4)
        Me.tlpCattle.Controls.Add(Me.lblWeightVariableOptions, 1, 2)
        Me.tlpCattle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpCattle.Location = New System.Drawing.Point(0, 268)
        Me.tlpCattle.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpCattle.Name = "tlpCattle"
        Me.tlpCattle.RowCount = 9
        Me.tlpCattle.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpCattle.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpCattle.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpCattle.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.tlpCattle.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpCattle.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpCattle.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpCattle.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpCattle.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpCattle.Size = New System.Drawing.Size(827, 330)
        Me.tlpCattle.TabIndex = 1
        '
        'lblCattleScreenOptions
        '
        Me.lblCattleScreenOptions.AutoSize = True
        Me.tlpCattle.SetColumnSpan(Me.lblCattleScreenOptions, 2)
        Me.lblCattleScreenOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCattleScreenOptions.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCattleScreenOptions.Location = New System.Drawing.Point(88, 6)
        Me.lblCattleScreenOptions.Margin = New System.Windows.Forms.Padding(6)
        Me.lblCattleScreenOptions.Name = "lblCattleScreenOptions"
        Me.lblCattleScreenOptions.Size = New System.Drawing.Size(648, 28)
        Me.lblCattleScreenOptions.TabIndex = 75
        Me.lblCattleScreenOptions.Text = "Cattle Screen Options"
        Me.lblCattleScreenOptions.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkPeriodDates
        '
        Me.chkPeriodDates.AutoSize = True
        Me.chkPeriodDates.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkPeriodDates.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkPeriodDates.Location = New System.Drawing.Point(437, 116)
        Me.chkPeriodDates.Margin = New System.Windows.Forms.Padding(25, 6, 25, 6)
        Me.chkPeriodDates.Name = "chkPeriodDates"
        Me.tlpCattle.SetRowSpan(Me.chkPeriodDates, 2)
        Me.chkPeriodDates.Size = New System.Drawing.Size(280, 68)
        Me.chkPeriodDates.TabIndex = 69
        Me.chkPeriodDates.Text = "Show Period Start/End Dates on Cattle Inputs"
        Me.chkPeriodDates.UseVisualStyleBackColor = True
        '
        'chkShowFBW
        '
        Me.chkShowFBW.AutoSize = True
        Me.chkShowFBW.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkShowFBW.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkShowFBW.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.chkShowFBW.Location = New System.Drawing.Point(107, 156)
        Me.chkShowFBW.Margin = New System.Windows.Forms.Padding(25, 6, 25, 6)
        Me.chkShowFBW.Name = "chkShowFBW"
        Me.chkShowFBW.Size = New System.Drawing.Size(280, 28)
        Me.chkShowFBW.TabIndex = 49
        Me.chkShowFBW.Text = "Show FBW Variables"
        Me.chkShowFBW.UseVisualStyleBackColor = True
        '
        'chkShowSBW
        '
        Me.chkShowSBW.AutoSize = True
        Me.chkShowSBW.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkShowSBW.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkShowSBW.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.chkShowSBW.Location = New System.Drawing.Point(107, 116)
        Me.chkShowSBW.Margin = New System.Windows.Forms.Padding(25, 6, 25, 6)
        Me.chkShowSBW.Name = "chkShowSBW"
        Me.chkShowSBW.Size = New System.Drawing.Size(280, 28)
        Me.chkShowSBW.TabIndex = 48
        Me.chkShowSBW.Text = "Show SBW Variables"
        Me.chkShowSBW.UseVisualStyleBackColor = True
        '
        'lblWeightVariableOptions
        '
        Me.lblWeightVariableOptions.AutoSize = True
        Me.tlpCattle.SetColumnSpan(Me.lblWeightVariableOptions, 2)
        Me.lblWeightVariableOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblWeightVariableOptions.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWeightVariableOptions.Location = New System.Drawing.Point(88, 66)
        Me.lblWeightVariableOptions.Margin = New System.Windows.Forms.Padding(6)
        Me.lblWeightVariableOptions.Name = "lblWeightVariableOptions"
        Me.lblWeightVariableOptions.Size = New System.Drawing.Size(648, 28)
        Me.lblWeightVariableOptions.TabIndex = 47
        Me.lblWeightVariableOptions.Text = "Weight Variable Options"
        Me.lblWeightVariableOptions.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tbpFeeds
        '
        Me.tbpFeeds.Controls.Add(Me.tlpFeeds)
        Me.tbpFeeds.Location = New System.Drawing.Point(4, 26)
        Me.tbpFeeds.Name = "tbpFeeds"
        Me.tbpFeeds.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpFeeds.Size = New System.Drawing.Size(833, 604)
        Me.tbpFeeds.TabIndex = 1
        Me.tbpFeeds.Text = "Feeds/Mixes"
        Me.tbpFeeds.UseVisualStyleBackColor = True
        '
        'tlpFeeds
        '
        Me.tlpFeeds.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tlpFeeds.ColumnCount = 5
        Me.tlpFeeds.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpFeeds.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 325.0!))
        Me.tlpFeeds.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpFeeds.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 325.0!))
        Me.tlpFeeds.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpFeeds.Controls.Add(Me.chkUseDMPricing, 3, 10)
        Me.tlpFeeds.Controls.Add(Me.grpOptionalMixesColumns, 1, 10)
        Me.tlpFeeds.Controls.Add(Me.chkNewMixesScreen, 1, 7)
        Me.tlpFeeds.Controls.Add(Me.chkFeeds_Show_Complete_Feed_ID, 3, 7)
        Me.tlpFeeds.Controls.Add(Me.chkAutoUpdateOptFCs, 1, 4)
        Me.tlpFeeds.Controls.Add(Me.chkShowLastUpdateDateColumn, 3, 4)
        Me.tlpFeeds.Controls.Add(Me.chkAutoOverwriteExistingFeeds, 3, 1)
        Me.tlpFeeds.Controls.Add(Me.chkConfirmFeedRemoval, 1, 2)
        Me.tlpFeeds.Controls.Add(Me.chkConfirmFeedUnlocking, 1, 1)
        Me.tlpFeeds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpFeeds.Location = New System.Drawing.Point(3, 3)
        Me.tlpFeeds.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpFeeds.Name = "tlpFeeds"
        Me.tlpFeeds.RowCount = 13
        Me.tlpFeeds.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.tlpFeeds.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.tlpFeeds.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.tlpFeeds.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.tlpFeeds.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.tlpFeeds.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.tlpFeeds.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.tlpFeeds.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.tlpFeeds.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.tlpFeeds.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpFeeds.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tlpFeeds.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tlpFeeds.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpFeeds.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpFeeds.Size = New System.Drawing.Size(827, 598)
        Me.tlpFeeds.TabIndex = 1
        '
        'chkUseDMPricing
        '
        Me.chkUseDMPricing.AutoSize = True
        Me.chkUseDMPricing.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkUseDMPricing.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkUseDMPricing.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.chkUseDMPricing.Location = New System.Drawing.Point(467, 356)
        Me.chkUseDMPricing.Margin = New System.Windows.Forms.Padding(10, 5, 10, 5)
        Me.chkUseDMPricing.Name = "chkUseDMPricing"
        Me.tlpFeeds.SetRowSpan(Me.chkUseDMPricing, 2)
        Me.chkUseDMPricing.Size = New System.Drawing.Size(305, 90)
        Me.chkUseDMPricing.TabIndex = 142
        Me.chkUseDMPricing.Text = "Use Dry Matter Pricing"
        Me.chkUseDMPricing.UseVisualStyleBackColor = True
        '
        'grpOptionalMixesColumns
        '
        Me.grpOptionalMixesColumns.Controls.Add(Me.TableLayoutPanel1)
        Me.grpOptionalMixesColumns.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpOptionalMixesColumns.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpOptionalMixesColumns.Location = New System.Drawing.Point(47, 353)
        Me.grpOptionalMixesColumns.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.grpOptionalMixesColumns.Name = "grpOptionalMixesColumns"
        Me.grpOptionalMixesColumns.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tlpFeeds.SetRowSpan(Me.grpOptionalMixesColumns, 2)
        Me.grpOptionalMixesColumns.Size = New System.Drawing.Size(319, 96)
        Me.grpOptionalMixesColumns.TabIndex = 141
        Me.grpOptionalMixesColumns.TabStop = False
        Me.grpOptionalMixesColumns.Text = "Mixes Screen - Optional Columns"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 5
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.TableLayoutPanel1.Controls.Add(Me.chkMixesShowDMPers, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.chkMixesShowAFPers, 3, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 20)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(313, 74)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'chkMixesShowDMPers
        '
        Me.chkMixesShowDMPers.AutoSize = True
        Me.chkMixesShowDMPers.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkMixesShowDMPers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkMixesShowDMPers.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMixesShowDMPers.Location = New System.Drawing.Point(14, 24)
        Me.chkMixesShowDMPers.Margin = New System.Windows.Forms.Padding(10, 5, 10, 5)
        Me.chkMixesShowDMPers.Name = "chkMixesShowDMPers"
        Me.chkMixesShowDMPers.Size = New System.Drawing.Size(130, 25)
        Me.chkMixesShowDMPers.TabIndex = 46
        Me.chkMixesShowDMPers.Text = "% Dry Matter"
        Me.chkMixesShowDMPers.UseVisualStyleBackColor = True
        '
        'chkMixesShowAFPers
        '
        Me.chkMixesShowAFPers.AutoSize = True
        Me.chkMixesShowAFPers.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkMixesShowAFPers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkMixesShowAFPers.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMixesShowAFPers.Location = New System.Drawing.Point(168, 24)
        Me.chkMixesShowAFPers.Margin = New System.Windows.Forms.Padding(10, 5, 10, 5)
        Me.chkMixesShowAFPers.Name = "chkMixesShowAFPers"
        Me.chkMixesShowAFPers.Size = New System.Drawing.Size(130, 25)
        Me.chkMixesShowAFPers.TabIndex = 45
        Me.chkMixesShowAFPers.Text = "% As-Fed"
        Me.chkMixesShowAFPers.UseVisualStyleBackColor = True
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
        InitializeComponentPart6()
        InitializeComponentPart7()
        InitializeComponentPart8()
    End Sub

End Class

Partial Class frmRecipes
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.OutputsContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.con_tsmShowAllOutputs = New System.Windows.Forms.ToolStripMenuItem()
        Me.con_tsmShowSafeMinMax = New System.Windows.Forms.ToolStripMenuItem()
        Me.con_tsmShowWarningSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.con_tsmSearch_ROs = New System.Windows.Forms.ToolStripMenuItem()
        Me.con_tsmReorderROs = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.con_tsmSetAsDefaults = New System.Windows.Forms.ToolStripMenuItem()
        Me.con_tsmApplyDefaults = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.con_tsmResetOutputsToJALNENEXDefaults = New System.Windows.Forms.ToolStripMenuItem()
        Me.con_tsmResetOutputsOrderToJALNENEXDefaults = New System.Windows.Forms.ToolStripMenuItem()
        Me.con_tsmSep_RO_Templates = New System.Windows.Forms.ToolStripSeparator()
        Me.con_tsmApplyROTemplate = New System.Windows.Forms.ToolStripMenuItem()
        Me.con_tsmParametricsSep = New System.Windows.Forms.ToolStripSeparator()
        Me.con_tsmPerformOpt_w_Parametrics = New System.Windows.Forms.ToolStripMenuItem()
        Me.con_tsmNutrContsSep = New System.Windows.Forms.ToolStripSeparator()
        Me.con_tsmNutrContsReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.CompositeFeedsContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmAddCompositeFeed = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmRemoveCompositeFeed = New System.Windows.Forms.ToolStripMenuItem()
        Me.RecipeFeedsContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmMoveRecipeFeedUp = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmMoveRecipeFeedDown = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmDCsep = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmDecomposeComposite = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmRemoveRecipeFeed = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmRemoveFeedFromFarm = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmSepEditFeed = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmEditFeed = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlpReports = New System.Windows.Forms.TableLayoutPanel()
        Me.btnViewReports = New System.Windows.Forms.Button()
        Me.btnSelectAll = New System.Windows.Forms.Button()
        Me.btnClearAll = New System.Windows.Forms.Button()
        Me.tabGroup = New System.Windows.Forms.TabControl()
        Me.tbpRation = New System.Windows.Forms.TabPage()
        Me.splRation = New System.Windows.Forms.SplitContainer()
        Me.tlpRecipe = New System.Windows.Forms.TableLayoutPanel()
        Me.fpRecipe = New FarPoint.Win.Spread.FpSpread()
        Me.fpRecipe_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.tlpRecipeSelection = New System.Windows.Forms.TableLayoutPanel()
        Me.lblCattle = New System.Windows.Forms.Label()
        Me.RecipesContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.con_tsmCreateRecipe = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.con_tsmAddRemoveFeeds = New System.Windows.Forms.ToolStripMenuItem()
        Me.con_tsmCreateComposite = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.con_tsmAssignRecipe = New System.Windows.Forms.ToolStripMenuItem()
        Me.con_tsmSelectRecipe = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
        Me.con_tsmCopyRecipe = New System.Windows.Forms.ToolStripMenuItem()
        Me.con_tsmRenameRecipe = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator()
        Me.con_tsmReorderRecipeFeeds = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator22 = New System.Windows.Forms.ToolStripSeparator()
        Me.con_tsmTakeRationShot = New System.Windows.Forms.ToolStripMenuItem()
        Me.con_tsmResetRationShots = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator()
        Me.con_tsmRationResultsReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.con_tsmSimpleRecipeReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.con_tsmSumResReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator23 = New System.Windows.Forms.ToolStripSeparator()
        Me.con_tsmDeleteRecipe = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsm_UMC_Sep = New System.Windows.Forms.ToolStripSeparator()
        Me.con_tsmReMixComposite = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsm_MilkStep_Sep = New System.Windows.Forms.ToolStripSeparator()
        Me.con_tsmSetMilkStepVariables = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblRecipe = New System.Windows.Forms.Label()
        Me.cboRecipe = New System.Windows.Forms.ComboBox()
        Me.cboFedTo = New System.Windows.Forms.ComboBox()
        Me.tlpOutputsCapture = New System.Windows.Forms.TableLayoutPanel()
        Me.btnOutputs_Capture = New System.Windows.Forms.Button()
        Me.lblOutputsStatus = New System.Windows.Forms.Label()
        Me.tlpOutputs = New System.Windows.Forms.TableLayoutPanel()
        Me.tlpImportFeeds = New System.Windows.Forms.TableLayoutPanel()
        Me.btnRemoveUnFedFeeds = New System.Windows.Forms.Button()
        Me.cboSearchIn = New System.Windows.Forms.ComboBox()
        Me.lblSearchIn = New System.Windows.Forms.Label()
        Me.btnTransferAll = New System.Windows.Forms.Button()
        Me.prgAvailableFeeds = New System.Windows.Forms.ProgressBar()
        Me.fpFeedbankFeeds = New FarPoint.Win.Spread.FpSpread()
        Me.fpFeedbankFeeds_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.cboFeedType_FeedbankFeeds = New System.Windows.Forms.ComboBox()
        Me.lblFeedType_Search = New System.Windows.Forms.Label()
        Me.lblSearchFor = New System.Windows.Forms.Label()
        Me.txtSearchFor = New System.Windows.Forms.TextBox()
        Me.btnImportFeeds = New System.Windows.Forms.Button()
        Me.fpOutputs = New FarPoint.Win.Spread.FpSpread()
        Me.RecipeOutputs = New FarPoint.Win.Spread.SheetView()
        Me.AA_Supp_Tool = New FarPoint.Win.Spread.SheetView()
        Me.CNCPS = New FarPoint.Win.Spread.SheetView()
        Me.MinVit = New FarPoint.Win.Spread.SheetView()
        Me.Additives = New FarPoint.Win.Spread.SheetView()
        Me.AminoAcids = New FarPoint.Win.Spread.SheetView()
        Me.Met_E_P = New FarPoint.Win.Spread.SheetView()
        Me.P_E = New FarPoint.Win.Spread.SheetView()
        Me.PrtPools = New FarPoint.Win.Spread.SheetView()
        Me.CHOPools = New FarPoint.Win.Spread.SheetView()
        Me.CHOFerm = New FarPoint.Win.Spread.SheetView()
        Me.PRTDig = New FarPoint.Win.Spread.SheetView()
        Me.FattyAcids = New FarPoint.Win.Spread.SheetView()
        Me.Mycotoxins = New FarPoint.Win.Spread.SheetView()
        Me.tbpRationShots = New System.Windows.Forms.TabPage()
        Me.splRationShots = New System.Windows.Forms.SplitContainer()
        Me.fp_RS_Groups = New FarPoint.Win.Spread.FpSpread()
        Me.fp_RS_Groups_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.tlpRS_DM_AsFed = New System.Windows.Forms.TableLayoutPanel()
        Me.radRS_AF_Basis = New System.Windows.Forms.RadioButton()
        Me.radRS_DM_Basis = New System.Windows.Forms.RadioButton()
        Me.btnPrintRationShots = New System.Windows.Forms.Button()
        Me.btnAnalyzeRationShots = New System.Windows.Forms.Button()
        Me.fp_RS_Outputs = New FarPoint.Win.Spread.FpSpread()
        Me.fp_RS_Outputs_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.lblNoRationShots = New System.Windows.Forms.Label()
        Me.tbpOptFCs = New System.Windows.Forms.TabPage()
        Me.tlpOptFCs = New System.Windows.Forms.TableLayoutPanel()
        Me.btnSetFeedCosts_to_OptFeedCosts = New System.Windows.Forms.Button()
        Me.fpOptFCs = New FarPoint.Win.Spread.FpSpread()
        Me.fpOptFCs_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.btnResetOptFeedCosts = New System.Windows.Forms.Button()
        Me.tbpOptimizer = New System.Windows.Forms.TabPage()
        Me.tlpLO = New System.Windows.Forms.TableLayoutPanel()
        Me.btnxOptGuide = New DevComponents.DotNetBar.ButtonX()
        Me.nudNumIterations = New System.Windows.Forms.NumericUpDown()
        Me.lblNumIterations = New System.Windows.Forms.Label()
        Me.radAF = New System.Windows.Forms.RadioButton()
        Me.radDM = New System.Windows.Forms.RadioButton()
        Me.btnAcceptAndReturn = New System.Windows.Forms.Button()
        Me.btnAddRationShot = New System.Windows.Forms.Button()
        Me.fpOptResults = New FarPoint.Win.Spread.FpSpread()
        Me.fpOptResults_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.btnOptimize = New System.Windows.Forms.Button()
        Me.btnAccept = New System.Windows.Forms.Button()
        Me.txtInfo = New System.Windows.Forms.TextBox()
        Me.lblResultsDataType = New System.Windows.Forms.Label()
        Me.btnxOptFlowchart = New DevComponents.DotNetBar.ButtonX()
        Me.tbpAdvOpt = New System.Windows.Forms.TabPage()
        Me.tlpAdvOpt = New System.Windows.Forms.TableLayoutPanel()
        Me.btnAdvOpt_SortSolutions = New System.Windows.Forms.Button()
        Me.lblAdvOpt_HighestIOFC = New System.Windows.Forms.Label()
        Me.lblAdvOpt_LowestCost = New System.Windows.Forms.Label()
        Me.btnAdvOpt_AcceptAndReturn = New System.Windows.Forms.Button()
        Me.btnAdvOpt_Accept = New System.Windows.Forms.Button()
        Me.btnAdvOpt_AddRationShot = New System.Windows.Forms.Button()
        Me.btnAdvOpt_Settings = New System.Windows.Forms.Button()
        Me.lblAdvOpt_NumSolutions = New System.Windows.Forms.Label()
        Me.lblAdvOpt_NumTrials = New System.Windows.Forms.Label()
        Me.panAdvOpt_ResultsDispalyType = New System.Windows.Forms.Panel()
        Me.radAdvOpt_AF = New System.Windows.Forms.RadioButton()
        Me.radAdvOpt_DM = New System.Windows.Forms.RadioButton()
        Me.panAdvOpt_NumSolutions = New System.Windows.Forms.Panel()
        Me.nudAdvOpt_MaxSolutions = New System.Windows.Forms.NumericUpDown()
        Me.lblAdvOpt_NumSolutionsLabel = New System.Windows.Forms.Label()
        Me.btnAdvOpt_Optimize = New System.Windows.Forms.Button()
        Me.splAdvOpt = New System.Windows.Forms.SplitContainer()
        Me.fpAdvOpt_Results = New FarPoint.Win.Spread.FpSpread()
        Me.fpAdvOpt_Results_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.tlpAdvOpt_NCs = New System.Windows.Forms.TableLayoutPanel()
        Me.lblAdvOpt_MinMaxFitness = New System.Windows.Forms.Label()
        Me.lblAdvOpt_LastGen_AvgFitness = New System.Windows.Forms.Label()
        Me.lblAdvOpt_AvgFitness = New System.Windows.Forms.Label()
        Me.lblAdvOpt_GenerationNum = New System.Windows.Forms.Label()
        Me.lblAdvOpt_OptStatus = New System.Windows.Forms.Label()
        Me.fpAdvOpt_NCs = New FarPoint.Win.Spread.FpSpread()
        Me.fpAdvOpt_NCs_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.lblAdvOpt_NCs = New System.Windows.Forms.Label()
        Me.tlpAdvOpt_OptType = New System.Windows.Forms.TableLayoutPanel()
        Me.cboSearchType = New System.Windows.Forms.ComboBox()
        Me.lblAdvOpt_SearchType = New System.Windows.Forms.Label()
        Me.btnAdvOpt_QS_Guide = New System.Windows.Forms.Button()
        Me.tbpBatchReport = New System.Windows.Forms.TabPage()
        Me.tlpBatchReport = New System.Windows.Forms.TableLayoutPanel()
        Me.lblRounding = New System.Windows.Forms.Label()
        Me.lblNumUnitColumns = New System.Windows.Forms.Label()
        Me.lblFeedingFractions = New System.Windows.Forms.Label()
        Me.lblBatchSheetType = New System.Windows.Forms.Label()
        Me.cboBatchSheetType = New System.Windows.Forms.ComboBox()
        Me.btnViewBatchSheet = New System.Windows.Forms.Button()
        Me.fpFeedingFractions = New FarPoint.Win.Spread.FpSpread()
        Me.fpFeedingFractions_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.fpFeedInfo = New FarPoint.Win.Spread.FpSpread()
        Me.fpFeedInfo_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.fpBatchInfo = New FarPoint.Win.Spread.FpSpread()
        Me.fpBatchInfo_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.fpRounding = New FarPoint.Win.Spread.FpSpread()
        Me.fpRounding_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.tlpBatchSheet_NumUnitCols = New System.Windows.Forms.TableLayoutPanel()
        Me.nudNumUnitColumns = New System.Windows.Forms.NumericUpDown()
        Me.tbpFeedingSheet = New System.Windows.Forms.TabPage()
        Me.tlpFeedingSheet = New System.Windows.Forms.TableLayoutPanel()
        Me.tlpFeedingSheetNotes = New System.Windows.Forms.TableLayoutPanel()
        Me.lblNotes = New System.Windows.Forms.Label()
        Me.txtFeedingSheetNotes = New System.Windows.Forms.TextBox()
        Me.btnNotes_Save = New System.Windows.Forms.Button()
        Me.btnNotes_Cancel = New System.Windows.Forms.Button()
        Me.chkAddFeedSheetNotesToReport = New System.Windows.Forms.CheckBox()
        Me.lblAddFeedSheetNotesToReport = New System.Windows.Forms.Label()
        Me.lblFeedsheetsPrintMode = New System.Windows.Forms.Label()
        Me.cboFeedsheetsPrintMode = New System.Windows.Forms.ComboBox()
        Me.lblBy = New System.Windows.Forms.Label()
        Me.lblNumOrAmt = New System.Windows.Forms.Label()
        Me.lblDailyIntake = New System.Windows.Forms.Label()
        Me.lblIncrement = New System.Windows.Forms.Label()
        Me.lblNumIncrements = New System.Windows.Forms.Label()
        Me.cboBy = New System.Windows.Forms.ComboBox()
        Me.nudNumOrAmt = New System.Windows.Forms.NumericUpDown()
        Me.nudDailyIntake = New System.Windows.Forms.NumericUpDown()
        Me.nudIncrement = New System.Windows.Forms.NumericUpDown()
        Me.nudNumIncrements = New System.Windows.Forms.NumericUpDown()
        Me.fpFeedingSheet = New FarPoint.Win.Spread.FpSpread()
        Me.FeedingSheetContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.con_tsmReorderFeedingSheetFeeds = New System.Windows.Forms.ToolStripMenuItem()
        Me.fpFeedingSheet_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.lblFeedingSheet_Rounding = New System.Windows.Forms.Label()
        Me.lblForages = New System.Windows.Forms.Label()
        Me.lblConcentrates = New System.Windows.Forms.Label()
        Me.lblMinerals = New System.Windows.Forms.Label()
        Me.lblComposites = New System.Windows.Forms.Label()
        Me.cboForageRounding = New System.Windows.Forms.ComboBox()
        Me.cboConcentrateRounding = New System.Windows.Forms.ComboBox()
        Me.cboMineralRounding = New System.Windows.Forms.ComboBox()
        Me.cboCompositesRounding = New System.Windows.Forms.ComboBox()
        Me.tlpSpanishFeedingSheetCheck = New System.Windows.Forms.TableLayoutPanel()
        Me.btnPrintFeedingSheet = New System.Windows.Forms.Button()
        Me.btnFeedingSheet_SetFont = New System.Windows.Forms.Button()
        Me.btnReorderFeedingSheetFeeds = New System.Windows.Forms.Button()
        Me.lblSpanishFeedingSheets = New System.Windows.Forms.Label()
        Me.chkSpanishFeedingSheets = New System.Windows.Forms.CheckBox()
        Me.tbpReports = New System.Windows.Forms.TabPage()
        Me.tlpReportsTab = New System.Windows.Forms.TableLayoutPanel()
        Me.tlpFarmReports = New System.Windows.Forms.TableLayoutPanel()
        Me.btnMultiGroupReport = New System.Windows.Forms.Button()
        Me.btnGroupRationComparisonReport = New System.Windows.Forms.Button()
        Me.btnMultiGroupCustomReport = New System.Windows.Forms.Button()
        Me.lblFarmReports = New System.Windows.Forms.Label()
        Me.btnClearAll_CustomReports = New System.Windows.Forms.Button()
        Me.btnSelectAll_CustomReports = New System.Windows.Forms.Button()
        Me.clbCustomReports = New System.Windows.Forms.CheckedListBox()
        Me.btnCreateSeparateReportWindow = New System.Windows.Forms.Button()
        Me.btnClearAll_Reports = New System.Windows.Forms.Button()
        Me.btnSelectAll_Reports = New System.Windows.Forms.Button()
        Me.clbReports = New System.Windows.Forms.CheckedListBox()
        Me.panPP = New System.Windows.Forms.Panel()
        Me.picSecondaryLogo = New System.Windows.Forms.PictureBox()
        Me.picSignature = New System.Windows.Forms.PictureBox()
        Me.picLogo = New System.Windows.Forms.PictureBox()
        Me.PrintPreview = New C1.Win.C1Preview.C1PrintPreviewControl()
        Me.Doc = New C1.C1Preview.C1PrintDocument()
        Me.chkNavPanel = New System.Windows.Forms.CheckBox()
        Me.btnCustomReports = New System.Windows.Forms.Button()
        Me.lblGroupReports = New System.Windows.Forms.Label()
        Me.lblCustomReports = New System.Windows.Forms.Label()
        Me.tbpNotes = New System.Windows.Forms.TabPage()
        Me.tlpNotes = New System.Windows.Forms.TableLayoutPanel()
        Me.txtNotes = New System.Windows.Forms.TextBox()
        Me.btnSaveNotes = New System.Windows.Forms.Button()
        Me.tpbCustomReports = New System.Windows.Forms.TabPage()
        Me.tlpMain = New System.Windows.Forms.TableLayoutPanel()
        Me.lblCustomReport2 = New System.Windows.Forms.Label()
        Me.btnDesigner = New System.Windows.Forms.Button()
        Me.lstReports = New System.Windows.Forms.ListBox()
        Me.LLPreviewControl = New combit.ListLabel25.ListLabelPreviewControl(Me.components)
        Me.btnDeleteReport = New System.Windows.Forms.Button()
        Me.btnDownloadCustomReports = New System.Windows.Forms.Button()
        Me.tbpCalibrate = New System.Windows.Forms.TabPage()
        Me.tlpCalibrate = New System.Windows.Forms.TableLayoutPanel()
        Me.lblCalibrate_ActualDMI = New System.Windows.Forms.Label()
        Me.dtpCalibrate_ProductionEffectiveDate = New System.Windows.Forms.DateTimePicker()
        Me.lblCalibrate_ProductionEffectiveDate = New System.Windows.Forms.Label()
        Me.dtpCalibrate_ProposedDate = New System.Windows.Forms.DateTimePicker()
        Me.lblCalibrate_ProposedDate = New System.Windows.Forms.Label()
        Me.btnCalibrate_SaveAsProposed = New System.Windows.Forms.Button()
        Me.lblCalibrate_Send_Title = New System.Windows.Forms.Label()
        Me.lblRUNDF_Score = New System.Windows.Forms.Label()
        Me.lblRDS_Score = New System.Windows.Forms.Label()
        Me.lblRUNDF_Score_Title = New System.Windows.Forms.Label()
        Me.lblRDS_Score_Title = New System.Windows.Forms.Label()
        Me.lblCalibrateCattle = New System.Windows.Forms.Label()
        Me.lblCalibrateCattleTitle = New System.Windows.Forms.Label()
        Me.lblCalibrateRecipe = New System.Windows.Forms.Label()
        Me.lblCalibrateRecipeTitle = New System.Windows.Forms.Label()
        Me.lblCalibrateTitle = New System.Windows.Forms.Label()
        Me.picCalibrateLogo = New System.Windows.Forms.PictureBox()
        Me.lblCalibrateFarmIDTitle = New System.Windows.Forms.Label()
        Me.lblCalibrateFarmID = New System.Windows.Forms.Label()
        Me.btnCalibrate_SaveAsActual = New System.Windows.Forms.Button()
        Me.fpCalibrate = New FarPoint.Win.Spread.FpSpread()
        Me.fpCalibrate_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.lblCalibrate_ActualDate = New System.Windows.Forms.Label()
        Me.dtpCalibrate_ActualDate = New System.Windows.Forms.DateTimePicker()
        Me.nudCalibrate_ActualDMI = New System.Windows.Forms.NumericUpDown()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.RecipesOptionsMenuStrip = New System.Windows.Forms.MenuStrip()
        Me.RecipeOptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmAutoEvaluate = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmCreateRecipe = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmAddRemoveFeeds = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmCreateComposite = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmAssignRecipe = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmSelectRecipe = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmCopyRecipe = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmRenameRecipe = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmReorderRecipeFeeds = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmRationResultsReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmSimpleRecipeReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmSumResReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmDeleteRecipe = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmCloseForm = New System.Windows.Forms.ToolStripMenuItem()
        Me.dnbmRecipes = New DevComponents.DotNetBar.DotNetBarManager(Me.components)
        Me.DockSite4 = New DevComponents.DotNetBar.DockSite()
        Me.DockSite1 = New DevComponents.DotNetBar.DockSite()
        Me.DockSite2 = New DevComponents.DotNetBar.DockSite()
        Me.DockSite8 = New DevComponents.DotNetBar.DockSite()
        Me.DockSite5 = New DevComponents.DotNetBar.DockSite()
        Me.DockSite6 = New DevComponents.DotNetBar.DockSite()
        Me.DockSite7 = New DevComponents.DotNetBar.DockSite()
        Me.barRecipes = New DevComponents.DotNetBar.Bar()
        Me.cbtnRationShot = New DevComponents.DotNetBar.ButtonItem()
        Me.cbtnManageRecipes = New DevComponents.DotNetBar.ButtonItem()
        Me.tbtnCreateRecipe = New DevComponents.DotNetBar.ButtonItem()
        Me.tbtnFeedThisRecipeTo = New DevComponents.DotNetBar.ButtonItem()
        Me.tbtnGoToRecipeFor = New DevComponents.DotNetBar.ButtonItem()
        Me.tbtnCopyThisRecipeAndFeedTo = New DevComponents.DotNetBar.ButtonItem()
        Me.tbtnRenameRecipe = New DevComponents.DotNetBar.ButtonItem()
        Me.tbtnDeleteRecipe = New DevComponents.DotNetBar.ButtonItem()
        Me.cbtnManageFeeds = New DevComponents.DotNetBar.ButtonItem()
        Me.cbtnAddRemoveFeeds = New DevComponents.DotNetBar.ButtonItem()
        Me.cbtnReorderRationFeeds = New DevComponents.DotNetBar.ButtonItem()
        Me.cbtnDeleteFeed = New DevComponents.DotNetBar.ButtonItem()
        Me.tbtnDeleteFromRecipe = New DevComponents.DotNetBar.ButtonItem()
        Me.tbtnDeleteFromFarm = New DevComponents.DotNetBar.ButtonItem()
        Me.cbtnRemoveUnfedFeeds = New DevComponents.DotNetBar.ButtonItem()
        Me.cbtnOptimizeInRecipe = New DevComponents.DotNetBar.ButtonItem()
        Me.tbtnRunOptimizer = New DevComponents.DotNetBar.ButtonItem()
        Me.tbtnParametrics = New DevComponents.DotNetBar.ButtonItem()
        Me.tbtnSetFeedConstraints = New DevComponents.DotNetBar.ButtonItem()
        Me.tbtnOptFCs_DM = New DevComponents.DotNetBar.ButtonItem()
        Me.tbtnOptFCs_AF = New DevComponents.DotNetBar.ButtonItem()
        Me.cbtnManageComposites = New DevComponents.DotNetBar.ButtonItem()
        Me.tbtnCreateComposite = New DevComponents.DotNetBar.ButtonItem()
        Me.tbtnDecomposeComposite = New DevComponents.DotNetBar.ButtonItem()
        Me.tbtnRemixComposite = New DevComponents.DotNetBar.ButtonItem()
        Me.tbtnCompositeReport = New DevComponents.DotNetBar.ButtonItem()
        Me.tbtnRationMixReport = New DevComponents.DotNetBar.ButtonItem()
        Me.cbtnManageOutputs = New DevComponents.DotNetBar.ButtonItem()
        Me.cbtnShowAllOutputs = New DevComponents.DotNetBar.ButtonItem()
        Me.cbtnShowSafeMinMax = New DevComponents.DotNetBar.ButtonItem()
        Me.cbtnShowWarningSettings = New DevComponents.DotNetBar.ButtonItem()
        Me.cbtnApply_RO_Template = New DevComponents.DotNetBar.ButtonItem()
        Me.cbtnSearch_ROs = New DevComponents.DotNetBar.ButtonItem()
        Me.cbtnReorderROs = New DevComponents.DotNetBar.ButtonItem()
        Me.cbtnSetAsDefaults = New DevComponents.DotNetBar.ButtonItem()
        Me.cbtnApplyDefaults = New DevComponents.DotNetBar.ButtonItem()
        Me.cbtnResetOutputsToJALNENEXDefaults = New DevComponents.DotNetBar.ButtonItem()
        Me.cbtnResetOutputsOrderToJALNENEXDefaults = New DevComponents.DotNetBar.ButtonItem()
        Me.cbtnNutrContsReport = New DevComponents.DotNetBar.ButtonItem()
        Me.cbtnTools = New DevComponents.DotNetBar.ButtonItem()
        Me.tbtnSpecialtyAnalysisTool = New DevComponents.DotNetBar.ButtonItem()
        Me.tbtnDMT = New DevComponents.DotNetBar.ButtonItem()
        Me.tbtnRobotFeeding = New DevComponents.DotNetBar.ButtonItem()
        Me.cbtnPrintOutput = New DevComponents.DotNetBar.ButtonItem()
        Me.contSanpshots = New DevComponents.DotNetBar.ItemContainer()
        Me.lblSnapshots = New DevComponents.DotNetBar.LabelItem()
        Me.sbtnSnapshots = New DevComponents.DotNetBar.SwitchButtonItem()
        Me.cbtnResetOptFeedCosts = New DevComponents.DotNetBar.ButtonItem()
        Me.cbtnSetFeedCostsToOptCosts = New DevComponents.DotNetBar.ButtonItem()
        Me.cbtnOptimize = New DevComponents.DotNetBar.ButtonItem()
        Me.cbtnOptRationShot = New DevComponents.DotNetBar.ButtonItem()
        Me.cbtnAcceptOptSolution = New DevComponents.DotNetBar.ButtonItem()
        Me.cbtnAcceptOptReturn = New DevComponents.DotNetBar.ButtonItem()
        Me.cbtnBlank = New DevComponents.DotNetBar.ButtonItem()
        Me.DockSite3 = New DevComponents.DotNetBar.DockSite()
        Me.RationShotsWarning_CheckBox = New DevComponents.DotNetBar.Command(Me.components)
        Me.RemoveRationShotsMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.con_tsmRemoveRationShot = New System.Windows.Forms.ToolStripMenuItem()
        Me.FontDialog = New System.Windows.Forms.FontDialog()
        Me.Opt_FC_Costs_Explanation_Checkbox = New DevComponents.DotNetBar.Command(Me.components)
        Me.ppdFeedAnalysis = New C1.Win.C1Preview.C1PrintPreviewDialog()
        Me.No_Recipes_Message_CheckBox = New DevComponents.DotNetBar.Command(Me.components)
        Me.ColorDialog = New System.Windows.Forms.ColorDialog()
        Me.barToolbarController = New DevComponents.DotNetBar.Bar()
        Me.tlblBlan = New DevComponents.DotNetBar.LabelItem()
        Me.tbtnUp = New DevComponents.DotNetBar.ButtonItem()
        Me.tbtnDown = New DevComponents.DotNetBar.ButtonItem()
        Me.commandCheckBox = New DevComponents.DotNetBar.Command(Me.components)
        Me.cmsNoOptCost = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmNoOptCost = New System.Windows.Forms.ToolStripMenuItem()
        Me.OutputsContextMenuStrip.SuspendLayout()
        Me.CompositeFeedsContextMenuStrip.SuspendLayout()
        Me.RecipeFeedsContextMenuStrip.SuspendLayout()
        Me.tlpReports.SuspendLayout()
        Me.tabGroup.SuspendLayout()
        Me.tbpRation.SuspendLayout()
        CType(Me.splRation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splRation.Panel1.SuspendLayout()
        Me.splRation.Panel2.SuspendLayout()
        Me.splRation.SuspendLayout()
        Me.tlpRecipe.SuspendLayout()
        CType(Me.fpRecipe, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpRecipe_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tlpRecipeSelection.SuspendLayout()
        Me.RecipesContextMenuStrip.SuspendLayout()
        Me.tlpOutputsCapture.SuspendLayout()
        Me.tlpOutputs.SuspendLayout()
        Me.tlpImportFeeds.SuspendLayout()
        CType(Me.fpFeedbankFeeds, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpFeedbankFeeds_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpOutputs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RecipeOutputs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AA_Supp_Tool, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CNCPS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MinVit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Additives, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AminoAcids, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Met_E_P, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P_E, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PrtPools, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CHOPools, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CHOFerm, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PRTDig, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FattyAcids, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Mycotoxins, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbpRationShots.SuspendLayout()
        CType(Me.splRationShots, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splRationShots.Panel1.SuspendLayout()
        Me.splRationShots.Panel2.SuspendLayout()
        Me.splRationShots.SuspendLayout()
        CType(Me.fp_RS_Groups, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fp_RS_Groups_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tlpRS_DM_AsFed.SuspendLayout()
        CType(Me.fp_RS_Outputs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fp_RS_Outputs_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbpOptFCs.SuspendLayout()
        Me.tlpOptFCs.SuspendLayout()
        CType(Me.fpOptFCs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpOptFCs_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbpOptimizer.SuspendLayout()
        Me.tlpLO.SuspendLayout()
        CType(Me.nudNumIterations, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpOptResults, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpOptResults_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbpAdvOpt.SuspendLayout()
        Me.tlpAdvOpt.SuspendLayout()
        Me.panAdvOpt_ResultsDispalyType.SuspendLayout()
        Me.panAdvOpt_NumSolutions.SuspendLayout()
        CType(Me.nudAdvOpt_MaxSolutions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.splAdvOpt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splAdvOpt.Panel1.SuspendLayout()
        Me.splAdvOpt.Panel2.SuspendLayout()
        Me.splAdvOpt.SuspendLayout()
        CType(Me.fpAdvOpt_Results, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpAdvOpt_Results_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tlpAdvOpt_NCs.SuspendLayout()
        CType(Me.fpAdvOpt_NCs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpAdvOpt_NCs_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tlpAdvOpt_OptType.SuspendLayout()
        Me.tbpBatchReport.SuspendLayout()
        Me.tlpBatchReport.SuspendLayout()
        CType(Me.fpFeedingFractions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpFeedingFractions_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpFeedInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpFeedInfo_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpBatchInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpBatchInfo_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpRounding, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpRounding_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tlpBatchSheet_NumUnitCols.SuspendLayout()
        CType(Me.nudNumUnitColumns, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbpFeedingSheet.SuspendLayout()
        Me.tlpFeedingSheet.SuspendLayout()
        Me.tlpFeedingSheetNotes.SuspendLayout()
        CType(Me.nudNumOrAmt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudDailyIntake, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudIncrement, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudNumIncrements, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpFeedingSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FeedingSheetContextMenuStrip.SuspendLayout()
        CType(Me.fpFeedingSheet_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tlpSpanishFeedingSheetCheck.SuspendLayout()
        Me.tbpReports.SuspendLayout()
        Me.tlpReportsTab.SuspendLayout()
        Me.tlpFarmReports.SuspendLayout()
        Me.panPP.SuspendLayout()
        CType(Me.picSecondaryLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSignature, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PrintPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PrintPreview.PreviewPane, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PrintPreview.SuspendLayout()
        CType(Me.Doc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbpNotes.SuspendLayout()
        Me.tlpNotes.SuspendLayout()
        Me.tpbCustomReports.SuspendLayout()
        Me.tlpMain.SuspendLayout()
        Me.tbpCalibrate.SuspendLayout()
        Me.tlpCalibrate.SuspendLayout()
        CType(Me.picCalibrateLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpCalibrate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpCalibrate_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudCalibrate_ActualDMI, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RecipesOptionsMenuStrip.SuspendLayout()
        Me.DockSite7.SuspendLayout()
        CType(Me.barRecipes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RemoveRationShotsMenuStrip.SuspendLayout()
        CType(Me.ppdFeedAnalysis.PrintPreviewControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ppdFeedAnalysis.PrintPreviewControl.PreviewPane, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ppdFeedAnalysis.PrintPreviewControl.SuspendLayout()
        Me.ppdFeedAnalysis.SuspendLayout()
        CType(Me.barToolbarController, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsNoOptCost.SuspendLayout()
        Me.SuspendLayout()
        '
        'OutputsContextMenuStrip
        '
        Me.OutputsContextMenuStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.OutputsContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.con_tsmShowAllOutputs, Me.con_tsmShowSafeMinMax, Me.con_tsmShowWarningSettings, Me.ToolStripSeparator1, Me.con_tsmSearch_ROs, Me.con_tsmReorderROs, Me.ToolStripSeparator6, Me.con_tsmSetAsDefaults, Me.con_tsmApplyDefaults, Me.ToolStripSeparator3, Me.con_tsmResetOutputsToJALNENEXDefaults, Me.con_tsmResetOutputsOrderToJALNENEXDefaults, Me.con_tsmSep_RO_Templates, Me.con_tsmApplyROTemplate, Me.con_tsmParametricsSep, Me.con_tsmPerformOpt_w_Parametrics, Me.con_tsmNutrContsSep, Me.con_tsmNutrContsReport})
        Me.OutputsContextMenuStrip.Name = "OutputsContextMenuStrip"
        Me.OutputsContextMenuStrip.Size = New System.Drawing.Size(342, 328)
        '
        'con_tsmShowAllOutputs
        '
        Me.con_tsmShowAllOutputs.Name = "con_tsmShowAllOutputs"
        Me.con_tsmShowAllOutputs.Size = New System.Drawing.Size(341, 24)
        Me.con_tsmShowAllOutputs.Text = "Show All Outputs"
        '
        'con_tsmShowSafeMinMax
        '
        Me.con_tsmShowSafeMinMax.Name = "con_tsmShowSafeMinMax"
        Me.con_tsmShowSafeMinMax.Size = New System.Drawing.Size(341, 24)
        Me.con_tsmShowSafeMinMax.Text = "Show Safe Min/Max Values"
        '
        'con_tsmShowWarningSettings
        '
        Me.con_tsmShowWarningSettings.Name = "con_tsmShowWarningSettings"
        Me.con_tsmShowWarningSettings.Size = New System.Drawing.Size(341, 24)
        Me.con_tsmShowWarningSettings.Text = "Show Warning Settings"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(338, 6)
        '
        'con_tsmSearch_ROs
        '
        Me.con_tsmSearch_ROs.Name = "con_tsmSearch_ROs"
        Me.con_tsmSearch_ROs.Size = New System.Drawing.Size(341, 24)
        Me.con_tsmSearch_ROs.Text = "Search Ration Outputs"
        '
        'con_tsmReorderROs
        '
        Me.con_tsmReorderROs.Name = "con_tsmReorderROs"
        Me.con_tsmReorderROs.Size = New System.Drawing.Size(341, 24)
        Me.con_tsmReorderROs.Text = "Reorder Ration Outputs"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(338, 6)
        '
        'con_tsmSetAsDefaults
        '
        Me.con_tsmSetAsDefaults.Name = "con_tsmSetAsDefaults"
        Me.con_tsmSetAsDefaults.Size = New System.Drawing.Size(341, 24)
        Me.con_tsmSetAsDefaults.Text = "Set Current Outputs as Default"
        '
        'con_tsmApplyDefaults
        '
        Me.con_tsmApplyDefaults.Name = "con_tsmApplyDefaults"
        Me.con_tsmApplyDefaults.Size = New System.Drawing.Size(341, 24)
        Me.con_tsmApplyDefaults.Text = "Apply Default Outputs to Current Group"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(338, 6)
        '
        'con_tsmResetOutputsToJALNENEXDefaults
        '
        Me.con_tsmResetOutputsToJALNENEXDefaults.Name = "con_tsmResetOutputsToJALNENEXDefaults"
        Me.con_tsmResetOutputsToJALNENEXDefaults.Size = New System.Drawing.Size(341, 24)
        Me.con_tsmResetOutputsToJALNENEXDefaults.Text = "Reset Outputs to JALNENEX Defaults"
        '
        'con_tsmResetOutputsOrderToJALNENEXDefaults
        '
        Me.con_tsmResetOutputsOrderToJALNENEXDefaults.Name = "con_tsmResetOutputsOrderToJALNENEXDefaults"
        Me.con_tsmResetOutputsOrderToJALNENEXDefaults.Size = New System.Drawing.Size(341, 24)
        Me.con_tsmResetOutputsOrderToJALNENEXDefaults.Text = "Reset Outputs Order to JALNENEX Default"
        '
        'con_tsmSep_RO_Templates
        '
        Me.con_tsmSep_RO_Templates.Name = "con_tsmSep_RO_Templates"
        Me.con_tsmSep_RO_Templates.Size = New System.Drawing.Size(338, 6)
        '
        'con_tsmApplyROTemplate
        '
        Me.con_tsmApplyROTemplate.Name = "con_tsmApplyROTemplate"
        Me.con_tsmApplyROTemplate.Size = New System.Drawing.Size(341, 24)
        Me.con_tsmApplyROTemplate.Text = "Apply Ration Outputs Template"
        '
        'con_tsmParametricsSep
        '
        Me.con_tsmParametricsSep.Name = "con_tsmParametricsSep"
        Me.con_tsmParametricsSep.Size = New System.Drawing.Size(338, 6)
        '
        'con_tsmPerformOpt_w_Parametrics
        '
        Me.con_tsmPerformOpt_w_Parametrics.Name = "con_tsmPerformOpt_w_Parametrics"
        Me.con_tsmPerformOpt_w_Parametrics.Size = New System.Drawing.Size(341, 24)
        Me.con_tsmPerformOpt_w_Parametrics.Text = "Perform Optimization with Parametrics"
        '
        'con_tsmNutrContsSep
        '
        Me.con_tsmNutrContsSep.Name = "con_tsmNutrContsSep"
        Me.con_tsmNutrContsSep.Size = New System.Drawing.Size(338, 6)
        '
        'con_tsmNutrContsReport
        '
        Me.con_tsmNutrContsReport.Name = "con_tsmNutrContsReport"
        Me.con_tsmNutrContsReport.Size = New System.Drawing.Size(341, 24)
        Me.con_tsmNutrContsReport.Text = "Create Multiple Nutrients Report"
        '
        'CompositeFeedsContextMenuStrip
        '
        Me.CompositeFeedsContextMenuStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.CompositeFeedsContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmAddCompositeFeed, Me.tsmRemoveCompositeFeed})
        Me.CompositeFeedsContextMenuStrip.Name = "RationFeedsContextMenuStrip"
        Me.CompositeFeedsContextMenuStrip.Size = New System.Drawing.Size(283, 52)
        '
        'tsmAddCompositeFeed
        '
        Me.tsmAddCompositeFeed.Name = "tsmAddCompositeFeed"
        Me.tsmAddCompositeFeed.Size = New System.Drawing.Size(282, 24)
        Me.tsmAddCompositeFeed.Text = "Add Feed To Composite"
        '
        'tsmRemoveCompositeFeed
        '
        Me.tsmRemoveCompositeFeed.Name = "tsmRemoveCompositeFeed"
        Me.tsmRemoveCompositeFeed.Size = New System.Drawing.Size(282, 24)
        Me.tsmRemoveCompositeFeed.Text = "Remove Feed From Composite"
        '
        'RecipeFeedsContextMenuStrip
        '
        Me.RecipeFeedsContextMenuStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.RecipeFeedsContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmMoveRecipeFeedUp, Me.tsmMoveRecipeFeedDown, Me.tsmDCsep, Me.tsmDecomposeComposite, Me.ToolStripSeparator9, Me.tsmRemoveRecipeFeed, Me.tsmRemoveFeedFromFarm, Me.tsmSepEditFeed, Me.tsmEditFeed})
        Me.RecipeFeedsContextMenuStrip.Name = "RationFeedsContextMenuStrip"
        Me.RecipeFeedsContextMenuStrip.Size = New System.Drawing.Size(256, 166)
        '
        'tsmMoveRecipeFeedUp
        '
        Me.tsmMoveRecipeFeedUp.Name = "tsmMoveRecipeFeedUp"
        Me.tsmMoveRecipeFeedUp.Size = New System.Drawing.Size(255, 24)
        Me.tsmMoveRecipeFeedUp.Text = "Move Feed Up"
        '
        'tsmMoveRecipeFeedDown
        '
        Me.tsmMoveRecipeFeedDown.Name = "tsmMoveRecipeFeedDown"
        Me.tsmMoveRecipeFeedDown.Size = New System.Drawing.Size(255, 24)
        Me.tsmMoveRecipeFeedDown.Text = "Move Feed Down"
        '
        'tsmDCsep
        '
        Me.tsmDCsep.Name = "tsmDCsep"
        Me.tsmDCsep.Size = New System.Drawing.Size(252, 6)
        '
        'tsmDecomposeComposite
        '
        Me.tsmDecomposeComposite.Name = "tsmDecomposeComposite"
        Me.tsmDecomposeComposite.Size = New System.Drawing.Size(255, 24)
        Me.tsmDecomposeComposite.Text = "Decompose Composite"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(252, 6)
        '
        'tsmRemoveRecipeFeed
        '
        Me.tsmRemoveRecipeFeed.Name = "tsmRemoveRecipeFeed"
        Me.tsmRemoveRecipeFeed.Size = New System.Drawing.Size(255, 24)
        Me.tsmRemoveRecipeFeed.Text = "Remove Feed From Recipe"
        '
        'tsmRemoveFeedFromFarm
        '
        Me.tsmRemoveFeedFromFarm.Name = "tsmRemoveFeedFromFarm"
        Me.tsmRemoveFeedFromFarm.Size = New System.Drawing.Size(255, 24)
        Me.tsmRemoveFeedFromFarm.Text = "Remove Feed From Farm"
        '
        'tsmSepEditFeed
        '
        Me.tsmSepEditFeed.Name = "tsmSepEditFeed"
        Me.tsmSepEditFeed.Size = New System.Drawing.Size(252, 6)
        '
        'tsmEditFeed
        '
        Me.tsmEditFeed.Name = "tsmEditFeed"
        Me.tsmEditFeed.Size = New System.Drawing.Size(255, 24)
        Me.tsmEditFeed.Text = "Edit Feed"
        '
        'tlpReports
        '
        Me.tlpReports.ColumnCount = 2
        Me.tlpReports.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpReports.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpReports.Controls.Add(Me.btnViewReports, 0, 2)
        Me.tlpReports.Controls.Add(Me.btnSelectAll, 0, 0)
        Me.tlpReports.Controls.Add(Me.btnClearAll, 1, 1)
        Me.tlpReports.Location = New System.Drawing.Point(3, 23)
        Me.tlpReports.Name = "tlpReports"
        Me.tlpReports.RowCount = 3
        Me.tlpReports.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpReports.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 45.0!))
        Me.tlpReports.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 45.0!))
        Me.tlpReports.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpReports.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpReports.Size = New System.Drawing.Size(348, 393)
        Me.tlpReports.TabIndex = 8
        '
        'btnViewReports
        '
        Me.btnViewReports.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tlpReports.SetColumnSpan(Me.btnViewReports, 2)
        Me.btnViewReports.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnViewReports.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnViewReports.Location = New System.Drawing.Point(50, 353)
        Me.btnViewReports.Margin = New System.Windows.Forms.Padding(50, 5, 50, 5)
        Me.btnViewReports.Name = "btnViewReports"
        Me.btnViewReports.Size = New System.Drawing.Size(248, 35)
        Me.btnViewReports.TabIndex = 16
        Me.btnViewReports.UseVisualStyleBackColor = True
        '
        'btnSelectAll
        '
        Me.btnSelectAll.BackColor = System.Drawing.Color.Red
        Me.btnSelectAll.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSelectAll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnSelectAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSelectAll.Location = New System.Drawing.Point(5, 5)
        Me.btnSelectAll.Margin = New System.Windows.Forms.Padding(5)
        Me.btnSelectAll.Name = "btnSelectAll"
        Me.btnSelectAll.Size = New System.Drawing.Size(164, 293)
        Me.btnSelectAll.TabIndex = 14
        Me.btnSelectAll.Text = "Select All"
        Me.btnSelectAll.UseVisualStyleBackColor = False
        '
        'btnClearAll
        '
        Me.btnClearAll.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnClearAll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnClearAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClearAll.Location = New System.Drawing.Point(179, 308)
        Me.btnClearAll.Margin = New System.Windows.Forms.Padding(5)
        Me.btnClearAll.Name = "btnClearAll"
        Me.btnClearAll.Size = New System.Drawing.Size(164, 35)
        Me.btnClearAll.TabIndex = 15
        Me.btnClearAll.Text = "Clear All"
        Me.btnClearAll.UseVisualStyleBackColor = True
        '
        'tabGroup
        '
        Me.tabGroup.Controls.Add(Me.tbpRation)
        Me.tabGroup.Controls.Add(Me.tbpRationShots)
        Me.tabGroup.Controls.Add(Me.tbpOptFCs)
        Me.tabGroup.Controls.Add(Me.tbpOptimizer)
        Me.tabGroup.Controls.Add(Me.tbpAdvOpt)
        Me.tabGroup.Controls.Add(Me.tbpBatchReport)
        Me.tabGroup.Controls.Add(Me.tbpFeedingSheet)
        Me.tabGroup.Controls.Add(Me.tbpReports)
        Me.tabGroup.Controls.Add(Me.tbpNotes)
        Me.tabGroup.Controls.Add(Me.tpbCustomReports)
        Me.tabGroup.Controls.Add(Me.tbpCalibrate)
        Me.tabGroup.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabGroup.Location = New System.Drawing.Point(0, 87)
        Me.tabGroup.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tabGroup.Name = "tabGroup"
        Me.tabGroup.SelectedIndex = 0
        Me.tabGroup.Size = New System.Drawing.Size(1182, 494)
        Me.tabGroup.TabIndex = 25
        '
        'tbpRation
        '
        Me.tbpRation.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tbpRation.Controls.Add(Me.splRation)
        Me.tbpRation.Location = New System.Drawing.Point(4, 29)
        Me.tbpRation.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tbpRation.Name = "tbpRation"
        Me.tbpRation.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tbpRation.Size = New System.Drawing.Size(1174, 461)
        Me.tbpRation.TabIndex = 1
        Me.tbpRation.Tag = "Ration"
        Me.tbpRation.Text = "Ration"
        Me.tbpRation.UseVisualStyleBackColor = True
        '
        'splRation
        '
        Me.splRation.BackColor = System.Drawing.Color.SteelBlue
        Me.splRation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splRation.Location = New System.Drawing.Point(3, 2)
        Me.splRation.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.splRation.Name = "splRation"
        '
        'splRation.Panel1
        '
        Me.splRation.Panel1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.splRation.Panel1.Controls.Add(Me.tlpRecipe)
        Me.splRation.Panel1MinSize = 200
        '
        'splRation.Panel2
        '
        Me.splRation.Panel2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.splRation.Panel2.Controls.Add(Me.tlpOutputs)
        Me.splRation.Size = New System.Drawing.Size(1168, 457)
        Me.splRation.SplitterDistance = 494
        Me.splRation.SplitterWidth = 7
        Me.splRation.TabIndex = 3
        '
        'tlpRecipe
        '
        Me.tlpRecipe.ColumnCount = 1
        Me.tlpRecipe.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpRecipe.Controls.Add(Me.fpRecipe, 0, 1)
        Me.tlpRecipe.Controls.Add(Me.tlpRecipeSelection, 0, 0)
        Me.tlpRecipe.Controls.Add(Me.tlpOutputsCapture, 0, 2)
        Me.tlpRecipe.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpRecipe.Location = New System.Drawing.Point(0, 0)
        Me.tlpRecipe.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tlpRecipe.Name = "tlpRecipe"
        Me.tlpRecipe.RowCount = 3
        Me.tlpRecipe.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.tlpRecipe.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpRecipe.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.tlpRecipe.Size = New System.Drawing.Size(494, 457)
        Me.tlpRecipe.TabIndex = 0
        '
        'fpRecipe
        '
        Me.fpRecipe.AccessibleDescription = "fpRecipe, Sheet1, Row 0, Column 0, "
        Me.fpRecipe.BackColor = System.Drawing.SystemColors.Control
        Me.fpRecipe.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fpRecipe.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.fpRecipe.Location = New System.Drawing.Point(3, 82)
        Me.fpRecipe.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.fpRecipe.Name = "fpRecipe"
        Me.fpRecipe.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fpRecipe.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.fpRecipe_Sheet1})
        Me.fpRecipe.Size = New System.Drawing.Size(488, 313)
        Me.fpRecipe.TabIndex = 5
        '
        'fpRecipe_Sheet1
        '
        Me.fpRecipe_Sheet1.Reset()
        Me.fpRecipe_Sheet1.SheetName = "Sheet1"
        Me.fpRecipe_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.fpRecipe_Sheet1.ColumnFooter.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpRecipe_Sheet1.ColumnFooter.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpRecipe_Sheet1.ColumnFooterSheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.fpRecipe_Sheet1.ColumnFooterSheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpRecipe_Sheet1.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpRecipe_Sheet1.ColumnHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpRecipe_Sheet1.FilterBarHeaderStyle.BackColor = System.Drawing.Color.Empty
        Me.fpRecipe_Sheet1.FilterBarHeaderStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpRecipe_Sheet1.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpRecipe_Sheet1.RowHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpRecipe_Sheet1.RowHeader.Visible = False
        Me.fpRecipe_Sheet1.Rows.Default.Height = 21.0!
        Me.fpRecipe_Sheet1.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Range
        Me.fpRecipe_Sheet1.SheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.fpRecipe_Sheet1.SheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpRecipe_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'tlpRecipeSelection
        '
        Me.tlpRecipeSelection.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tlpRecipeSelection.ColumnCount = 2
        Me.tlpRecipeSelection.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.tlpRecipeSelection.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpRecipeSelection.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpRecipeSelection.Controls.Add(Me.lblCattle, 0, 1)
        Me.tlpRecipeSelection.Controls.Add(Me.lblRecipe, 0, 0)
        Me.tlpRecipeSelection.Controls.Add(Me.cboRecipe, 1, 0)
        Me.tlpRecipeSelection.Controls.Add(Me.cboFedTo, 1, 1)
        Call Me.InitializeComponentPart2()
        Call Me.InitializeComponentPart3()
        Call Me.InitializeComponentPart4()
        Call Me.InitializeComponentPart5()
        Call Me.InitializeComponentPart6()
        Call Me.InitializeComponentPart7()
        Call Me.InitializeComponentPart8()
    End Sub


End Class

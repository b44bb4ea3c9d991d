Imports DevComponents.DotNetBar
Imports FarPoint.Win.Spread
Imports System.ComponentModel

Partial Class frmMixes
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMixes))
        Me.barMixes = New DevComponents.DotNetBar.Bar()
        Me.cboMixFeeds = New DevComponents.DotNetBar.ComboBoxItem()
        Me.tbtnCreateMix = New DevComponents.DotNetBar.ButtonItem()
        Me.cbtnManageMixes = New DevComponents.DotNetBar.ButtonItem()
        Me.tbtnMnuCreateMix = New DevComponents.DotNetBar.ButtonItem()
        Me.tbtnMnuCopyMix = New DevComponents.DotNetBar.ButtonItem()
        Me.tbtnReorderMixes = New DevComponents.DotNetBar.ButtonItem()
        Me.tbtnExportMixes = New DevComponents.DotNetBar.ButtonItem()
        Me.tbtnRenameMix = New DevComponents.DotNetBar.ButtonItem()
        Me.tbtnReorderMixFeeds = New DevComponents.DotNetBar.ButtonItem()
        Me.tbtnRemoveMixFeeds = New DevComponents.DotNetBar.ButtonItem()
        Me.tbtnDeleteMix = New DevComponents.DotNetBar.ButtonItem()
        Me.cbtnMO_Templates = New DevComponents.DotNetBar.ButtonItem()
        Me.cbtnOptimize = New DevComponents.DotNetBar.ButtonItem()
        Me.cont_OptFCs = New DevComponents.DotNetBar.ItemContainer()
        Me.sbtnOptFCs_DM = New DevComponents.DotNetBar.SwitchButtonItem()
        Me.sbtnOptFCs_AF = New DevComponents.DotNetBar.SwitchButtonItem()
        Me.cont_Sanpshots = New DevComponents.DotNetBar.ItemContainer()
        Me.lblSnapshots = New DevComponents.DotNetBar.LabelItem()
        Me.sbtnSnapshots = New DevComponents.DotNetBar.SwitchButtonItem()
        Me.cont_OutputsBasis = New DevComponents.DotNetBar.ItemContainer()
        Me.lblOutputsBasis = New DevComponents.DotNetBar.LabelItem()
        Me.sbtnOutputsBasis = New DevComponents.DotNetBar.SwitchButtonItem()
        Me.tabMix = New System.Windows.Forms.TabControl()
        Me.tbpMix = New System.Windows.Forms.TabPage()
        Me.splMixes = New System.Windows.Forms.SplitContainer()
        Me.tlpMix = New System.Windows.Forms.TableLayoutPanel()
        Me.tlpBatchFloatInfo = New System.Windows.Forms.TableLayoutPanel()
        Me.lblFloatIngredient = New System.Windows.Forms.Label()
        Me.lblBatchSizeBasis = New System.Windows.Forms.Label()
        Me.nudBatchSize = New System.Windows.Forms.NumericUpDown()
        Me.lblBatchSize = New System.Windows.Forms.Label()
        Me.radDM = New System.Windows.Forms.RadioButton()
        Me.radAsFed = New System.Windows.Forms.RadioButton()
        Me.cboFloatIngredient = New System.Windows.Forms.ComboBox()
        Me.fpMixFeeds = New FarPoint.Win.Spread.FpSpread()
        Me.cmsCompFeeds = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmRemoveFeedID = New System.Windows.Forms.ToolStripMenuItem()
        Me.sepRemoveMultipleFeeds = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmRemoveMultipleFeeds = New System.Windows.Forms.ToolStripMenuItem()
        Me.fpMixFeeds_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.tlpPrice = New System.Windows.Forms.TableLayoutPanel()
        Me.lblPrice = New System.Windows.Forms.Label()
        Me.nudPrice = New System.Windows.Forms.NumericUpDown()
        Me.chkIndWorkingPrice = New System.Windows.Forms.CheckBox()
        Me.tlpSaveChanges = New System.Windows.Forms.TableLayoutPanel()
        Me.btnSaveChanges = New System.Windows.Forms.Button()
        Me.btnReset = New System.Windows.Forms.Button()
        Me.tlpMixProgress = New System.Windows.Forms.TableLayoutPanel()
        Me.prgMixProgress = New System.Windows.Forms.ProgressBar()
        Me.lblMixProgress = New System.Windows.Forms.Label()
        Me.tlpMixOutputs = New System.Windows.Forms.TableLayoutPanel()
        Me.fpMixOutputs = New FarPoint.Win.Spread.FpSpread()
        Me.OutputsContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.con_tsmShowAllOutputs = New System.Windows.Forms.ToolStripMenuItem()
        Me.con_tsmShowSafeMinMax = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.con_tsmSearch_MOs = New System.Windows.Forms.ToolStripMenuItem()
        Me.con_tsmReorderMOs = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.con_tsmSetAsDefaults = New System.Windows.Forms.ToolStripMenuItem()
        Me.con_tsmApplyDefaults = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.con_tsmResetOutputsToJALNENEXDefaults = New System.Windows.Forms.ToolStripMenuItem()
        Me.con_tsmResetOutputsOrderToJALNENEXDefaults = New System.Windows.Forms.ToolStripMenuItem()
        Me.SheetView1 = New FarPoint.Win.Spread.SheetView()
        Me.tlpImportFeeds = New System.Windows.Forms.TableLayoutPanel()
        Me.cboSearchIn = New System.Windows.Forms.ComboBox()
        Me.lblSearchIn = New System.Windows.Forms.Label()
        Me.prgAvailableFeeds = New System.Windows.Forms.ProgressBar()
        Me.fpFeedbankFeeds = New FarPoint.Win.Spread.FpSpread()
        Me.fpFeedbankFeeds_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.cboFeedType_FeedbankFeeds = New System.Windows.Forms.ComboBox()
        Me.lblFeedType_Search = New System.Windows.Forms.Label()
        Me.lblSearchFor = New System.Windows.Forms.Label()
        Me.txtSearchFor = New System.Windows.Forms.TextBox()
        Me.btnImport = New System.Windows.Forms.Button()
        Me.tbpDefaultAmounts = New System.Windows.Forms.TabPage()
        Me.fpCompData = New FarPoint.Win.Spread.FpSpread()
        Me.fpCompData_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.tbpNotes = New System.Windows.Forms.TabPage()
        Me.tlpNotes = New System.Windows.Forms.TableLayoutPanel()
        Me.txtNotes = New System.Windows.Forms.TextBox()
        Me.btnNotes_Cancel = New System.Windows.Forms.Button()
        Me.btnNotes_Save = New System.Windows.Forms.Button()
        Me.tbpOptimizer = New System.Windows.Forms.TabPage()
        Me.tlpOptimizerTab = New System.Windows.Forms.TableLayoutPanel()
        Me.fpMixOutputs2 = New FarPoint.Win.Spread.FpSpread()
        Me.SheetView3 = New FarPoint.Win.Spread.SheetView()
        Me.btnOutputs2 = New System.Windows.Forms.Button()
        Me.tlpOptimizer = New System.Windows.Forms.TableLayoutPanel()
        Me.fpOptFCs = New FarPoint.Win.Spread.FpSpread()
        Me.fpOptFCs_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.btnAccept = New System.Windows.Forms.Button()
        Me.btnOptimize = New System.Windows.Forms.Button()
        Me.lblBasis = New System.Windows.Forms.Label()
        Me.cboBasis = New System.Windows.Forms.ComboBox()
        Me.lblDesignAFAmt = New System.Windows.Forms.Label()
        Me.nudDesignAFAmt = New System.Windows.Forms.NumericUpDown()
        Me.tbpMixAnalysisReport = New System.Windows.Forms.TabPage()
        Me.tlpReport_MA = New System.Windows.Forms.TableLayoutPanel()
        Me.tlpCompositeAnalysisReport = New System.Windows.Forms.TableLayoutPanel()
        Me.tlpOptions = New System.Windows.Forms.TableLayoutPanel()
        Me.chkExclude_Zero_Inclusion_Feeds_MA = New System.Windows.Forms.CheckBox()
        Me.chkShowSourceIDs_MA = New System.Windows.Forms.CheckBox()
        Me.chkWA_MA = New System.Windows.Forms.CheckBox()
        Me.chkConstFeedCost_MA = New System.Windows.Forms.CheckBox()
        Me.nudNumDecPlaces_MA = New System.Windows.Forms.NumericUpDown()
        Me.lblNumDecPlaces_MA = New System.Windows.Forms.Label()
        Me.nudAFAmt_MA = New System.Windows.Forms.NumericUpDown()
        Me.lblAFAmt_MA = New System.Windows.Forms.Label()
        Me.cboOrder_MA = New System.Windows.Forms.ComboBox()
        Me.lblOrder_MA = New System.Windows.Forms.Label()
        Me.cboSortBy_MA = New System.Windows.Forms.ComboBox()
        Me.lblSortBy_MA = New System.Windows.Forms.Label()
        Me.chkCF_MA = New System.Windows.Forms.CheckBox()
        Me.tlpReportNotes_MA = New System.Windows.Forms.TableLayoutPanel()
        Me.chkMixNotes_MA = New System.Windows.Forms.CheckBox()
        Me.txtNotes_MA = New System.Windows.Forms.TextBox()
        Me.btnCancelNote_MA = New System.Windows.Forms.Button()
        Me.btnSaveNote_MA = New System.Windows.Forms.Button()
        Me.lblNotes_MA = New System.Windows.Forms.Label()
        Me.panReport_MA = New System.Windows.Forms.Panel()
        Me.picSecondaryLogo_MA = New System.Windows.Forms.PictureBox()
        Me.picLogo_MA = New System.Windows.Forms.PictureBox()
        Me.PrintPreview_MA = New C1.Win.C1Preview.C1PrintPreviewControl()
        Me.Doc = New C1.C1Preview.C1PrintDocument()
        Me.tbpMixFormulationReport = New System.Windows.Forms.TabPage()
        Me.tlpReport_MF = New System.Windows.Forms.TableLayoutPanel()
        Me.tlpMixFormulationReportOptions = New System.Windows.Forms.TableLayoutPanel()
        Me.tlpMixFormulationReport_Upper = New System.Windows.Forms.TableLayoutPanel()
        Me.chkExclude_Zero_Inclusion_Feeds_MF = New System.Windows.Forms.CheckBox()
        Me.cboRation_MF = New System.Windows.Forms.ComboBox()
        Me.lblRation_MF = New System.Windows.Forms.Label()
        Me.chkIngredientDetail_MF = New System.Windows.Forms.CheckBox()
        Me.chkNutrientAnalysis_MF = New System.Windows.Forms.CheckBox()
        Me.nudNumDecPlaces_MF = New System.Windows.Forms.NumericUpDown()
        Me.lblNumDecPlaces_MF = New System.Windows.Forms.Label()
        Me.cboOrder_MF = New System.Windows.Forms.ComboBox()
        Me.lblOrder_MF = New System.Windows.Forms.Label()
        Me.cboSortBy_MF = New System.Windows.Forms.ComboBox()
        Me.lblSortBy_MF = New System.Windows.Forms.Label()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.chkMixNotes_MF = New System.Windows.Forms.CheckBox()
        Me.txtNotes_MF = New System.Windows.Forms.TextBox()
        Me.btnCancelNote_MF = New System.Windows.Forms.Button()
        Me.btnSaveNote_MF = New System.Windows.Forms.Button()
        Me.lblNotes_MF = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.picSecondaryLogo_MF = New System.Windows.Forms.PictureBox()
        Me.picLogo_MF = New System.Windows.Forms.PictureBox()
        Me.PrintPreview_MF = New C1.Win.C1Preview.C1PrintPreviewControl()
        Me.tbpPreview = New System.Windows.Forms.TabPage()
        Me.tlpPreview = New System.Windows.Forms.TableLayoutPanel()
        Me.tlpPreviewRation = New System.Windows.Forms.TableLayoutPanel()
        Me.lblRation = New System.Windows.Forms.Label()
        Me.cboRation = New System.Windows.Forms.ComboBox()
        Me.fpRecipe = New FarPoint.Win.Spread.FpSpread()
        Me.fpRecipe_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.fpOutputs = New FarPoint.Win.Spread.FpSpread()
        Me.fpOutputs_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.lblPreviewWarning = New System.Windows.Forms.Label()
        Me.ppdFeedAnalysis = New C1.Win.C1Preview.C1PrintPreviewDialog()
        Me.commandCheckBox = New DevComponents.DotNetBar.Command(Me.components)
        CType(Me.barMixes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabMix.SuspendLayout()
        Me.tbpMix.SuspendLayout()
        CType(Me.splMixes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splMixes.Panel1.SuspendLayout()
        Me.splMixes.Panel2.SuspendLayout()
        Me.splMixes.SuspendLayout()
        Me.tlpMix.SuspendLayout()
        Me.tlpBatchFloatInfo.SuspendLayout()
        CType(Me.nudBatchSize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpMixFeeds, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsCompFeeds.SuspendLayout()
        CType(Me.fpMixFeeds_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tlpPrice.SuspendLayout()
        CType(Me.nudPrice, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tlpSaveChanges.SuspendLayout()
        Me.tlpMixProgress.SuspendLayout()
        Me.tlpMixOutputs.SuspendLayout()
        CType(Me.fpMixOutputs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.OutputsContextMenuStrip.SuspendLayout()
        CType(Me.SheetView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tlpImportFeeds.SuspendLayout()
        CType(Me.fpFeedbankFeeds, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpFeedbankFeeds_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbpDefaultAmounts.SuspendLayout()
        CType(Me.fpCompData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpCompData_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbpNotes.SuspendLayout()
        Me.tlpNotes.SuspendLayout()
        Me.tbpOptimizer.SuspendLayout()
        Me.tlpOptimizerTab.SuspendLayout()
        CType(Me.fpMixOutputs2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SheetView3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tlpOptimizer.SuspendLayout()
        CType(Me.fpOptFCs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpOptFCs_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudDesignAFAmt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbpMixAnalysisReport.SuspendLayout()
        Me.tlpReport_MA.SuspendLayout()
        Me.tlpCompositeAnalysisReport.SuspendLayout()
        Me.tlpOptions.SuspendLayout()
        CType(Me.nudNumDecPlaces_MA, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudAFAmt_MA, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tlpReportNotes_MA.SuspendLayout()
        Me.panReport_MA.SuspendLayout()
        CType(Me.picSecondaryLogo_MA, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picLogo_MA, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PrintPreview_MA, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PrintPreview_MA.PreviewPane, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PrintPreview_MA.SuspendLayout()
        CType(Me.Doc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbpMixFormulationReport.SuspendLayout()
        Me.tlpReport_MF.SuspendLayout()
        Me.tlpMixFormulationReportOptions.SuspendLayout()
        Me.tlpMixFormulationReport_Upper.SuspendLayout()
        CType(Me.nudNumDecPlaces_MF, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.picSecondaryLogo_MF, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picLogo_MF, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PrintPreview_MF, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PrintPreview_MF.PreviewPane, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PrintPreview_MF.SuspendLayout()
        Me.tbpPreview.SuspendLayout()
        Me.tlpPreview.SuspendLayout()
        Me.tlpPreviewRation.SuspendLayout()
        CType(Me.fpRecipe, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpRecipe_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpOutputs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpOutputs_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ppdFeedAnalysis.PrintPreviewControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ppdFeedAnalysis.PrintPreviewControl.PreviewPane, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ppdFeedAnalysis.PrintPreviewControl.SuspendLayout()
        Me.ppdFeedAnalysis.SuspendLayout()
        Me.SuspendLayout()
        '
        'barMixes
        '
        Me.barMixes.AntiAlias = True
        Me.barMixes.Dock = System.Windows.Forms.DockStyle.Top
        Me.barMixes.DoubleClickBehavior = DevComponents.DotNetBar.eDoubleClickBarBehavior.Auto
        Me.barMixes.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.barMixes.IsMaximized = False
        Me.barMixes.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.cboMixFeeds, Me.tbtnCreateMix, Me.cbtnManageMixes, Me.cbtnMO_Templates, Me.cbtnOptimize, Me.cont_OptFCs, Me.cont_Sanpshots, Me.cont_OutputsBasis})
        Me.barMixes.ItemSpacing = 30
        Me.barMixes.Location = New System.Drawing.Point(0, 0)
        Me.barMixes.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.barMixes.Name = "barMixes"
        Me.barMixes.Size = New System.Drawing.Size(1409, 61)
        Me.barMixes.Stretch = True
        Me.barMixes.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2016
        Me.barMixes.TabIndex = 0
        Me.barMixes.TabStop = False
        Me.barMixes.Text = "Bar1"
        '
        'cboMixFeeds
        '
        Me.cboMixFeeds.ComboWidth = 300
        Me.cboMixFeeds.DropDownHeight = 106
        Me.cboMixFeeds.ItemHeight = 22
        Me.cboMixFeeds.Name = "cboMixFeeds"
        '
        'tbtnCreateMix
        '
        Me.tbtnCreateMix.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.tbtnCreateMix.Image = CType(resources.GetObject("tbtnCreateMix.Image"), System.Drawing.Image)
        Me.tbtnCreateMix.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.tbtnCreateMix.Name = "tbtnCreateMix"
        Me.tbtnCreateMix.Text = "Create Mix"
        '
        'cbtnManageMixes
        '
        Me.cbtnManageMixes.AutoExpandOnClick = True
        Me.cbtnManageMixes.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.cbtnManageMixes.Image = CType(resources.GetObject("cbtnManageMixes.Image"), System.Drawing.Image)
        Me.cbtnManageMixes.ImagePaddingHorizontal = 1
        Me.cbtnManageMixes.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.cbtnManageMixes.Name = "cbtnManageMixes"
        Me.cbtnManageMixes.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.tbtnMnuCreateMix, Me.tbtnMnuCopyMix, Me.tbtnReorderMixes, Me.tbtnExportMixes, Me.tbtnRenameMix, Me.tbtnReorderMixFeeds, Me.tbtnRemoveMixFeeds, Me.tbtnDeleteMix})
        Me.cbtnManageMixes.Text = "Manage Mixes"
        '
        'tbtnMnuCreateMix
        '
        Me.tbtnMnuCreateMix.Name = "tbtnMnuCreateMix"
        Me.tbtnMnuCreateMix.Text = "Create Mix"
        '
        'tbtnMnuCopyMix
        '
        Me.tbtnMnuCopyMix.Name = "tbtnMnuCopyMix"
        Me.tbtnMnuCopyMix.Text = "Copy Mix"
        '
        'tbtnReorderMixes
        '
        Me.tbtnReorderMixes.BeginGroup = True
        Me.tbtnReorderMixes.Name = "tbtnReorderMixes"
        Me.tbtnReorderMixes.Text = "Reorder Mixes"
        '
        'tbtnExportMixes
        '
        Me.tbtnExportMixes.Name = "tbtnExportMixes"
        Me.tbtnExportMixes.Text = "Export Mixes"
        '
        'tbtnRenameMix
        '
        Me.tbtnRenameMix.BeginGroup = True
        Me.tbtnRenameMix.Name = "tbtnRenameMix"
        Me.tbtnRenameMix.Text = "Rename Mix"
        '
        'tbtnReorderMixFeeds
        '
        Me.tbtnReorderMixFeeds.BeginGroup = True
        Me.tbtnReorderMixFeeds.Name = "tbtnReorderMixFeeds"
        Me.tbtnReorderMixFeeds.Text = "Reorder Mix Feeds"
        '
        'tbtnRemoveMixFeeds
        '
        Me.tbtnRemoveMixFeeds.Name = "tbtnRemoveMixFeeds"
        Me.tbtnRemoveMixFeeds.Text = "Remove Mix Feeds"
        '
        'tbtnDeleteMix
        '
        Me.tbtnDeleteMix.BeginGroup = True
        Me.tbtnDeleteMix.Name = "tbtnDeleteMix"
        Me.tbtnDeleteMix.Text = "Delete Mix"
        '
        'cbtnMO_Templates
        '
        Me.cbtnMO_Templates.AutoExpandOnClick = True
        Me.cbtnMO_Templates.Image = CType(resources.GetObject("cbtnMO_Templates.Image"), System.Drawing.Image)
        Me.cbtnMO_Templates.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.cbtnMO_Templates.Name = "cbtnMO_Templates"
        Me.cbtnMO_Templates.Text = "Templates"
        '
        'cbtnOptimize
        '
        Me.cbtnOptimize.AutoExpandOnClick = True
        Me.cbtnOptimize.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.cbtnOptimize.Image = CType(resources.GetObject("cbtnOptimize.Image"), System.Drawing.Image)
        Me.cbtnOptimize.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.cbtnOptimize.Name = "cbtnOptimize"
        Me.cbtnOptimize.Text = "Optimize"
        '
        'cont_OptFCs
        '
        Me.cont_OptFCs.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.cont_OptFCs.ItemSpacing = 10
        Me.cont_OptFCs.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.cont_OptFCs.Name = "cont_OptFCs"
        Me.cont_OptFCs.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.sbtnOptFCs_DM, Me.sbtnOptFCs_AF})
        Me.cont_OptFCs.TitleMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.cont_OptFCs.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.cont_OptFCs.VerticalItemAlignment = DevComponents.DotNetBar.eVerticalItemsAlignment.Middle
        '
        'sbtnOptFCs_DM
        '
        Me.sbtnOptFCs_DM.ButtonWidth = 110
        Me.sbtnOptFCs_DM.Margin.Right = 5
        Me.sbtnOptFCs_DM.Name = "sbtnOptFCs_DM"
        Me.sbtnOptFCs_DM.OffText = "HIDE"
        Me.sbtnOptFCs_DM.OnText = "SHOW"
        Me.sbtnOptFCs_DM.Stretch = True
        Me.sbtnOptFCs_DM.SwitchWidth = 20
        Me.sbtnOptFCs_DM.Text = "Opt. FCs (DM)"
        Me.sbtnOptFCs_DM.TextColor = System.Drawing.Color.Black
        '
        'sbtnOptFCs_AF
        '
        Me.sbtnOptFCs_AF.ButtonWidth = 110
        Me.sbtnOptFCs_AF.Margin.Right = 5
        Me.sbtnOptFCs_AF.Name = "sbtnOptFCs_AF"
        Me.sbtnOptFCs_AF.OffText = "HIDE"
        Me.sbtnOptFCs_AF.OnText = "SHOW"
        Me.sbtnOptFCs_AF.Stretch = True
        Me.sbtnOptFCs_AF.SwitchWidth = 20
        Me.sbtnOptFCs_AF.Text = "Opt. FCs (AF)"
        Me.sbtnOptFCs_AF.TextColor = System.Drawing.Color.Black
        '
        'cont_Sanpshots
        '
        Me.cont_Sanpshots.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.cont_Sanpshots.HorizontalItemAlignment = DevComponents.DotNetBar.eHorizontalItemsAlignment.Center
        Me.cont_Sanpshots.ItemSpacing = 5
        Me.cont_Sanpshots.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.cont_Sanpshots.Name = "cont_Sanpshots"
        Me.cont_Sanpshots.ResizeItemsToFit = False
        Me.cont_Sanpshots.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.lblSnapshots, Me.sbtnSnapshots})
        Me.cont_Sanpshots.TitleMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.cont_Sanpshots.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'lblSnapshots
        '
        Me.lblSnapshots.ForeColor = System.Drawing.Color.Black
        Me.lblSnapshots.Name = "lblSnapshots"
        Me.lblSnapshots.PaddingTop = 8
        Me.lblSnapshots.Text = "Snapshots"
        '
        'sbtnSnapshots
        '
        Me.sbtnSnapshots.Name = "sbtnSnapshots"
        Me.sbtnSnapshots.Stretch = True
        Me.sbtnSnapshots.SwitchWidth = 20
        '
        'cont_OutputsBasis
        '
        Me.cont_OutputsBasis.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.cont_OutputsBasis.HorizontalItemAlignment = DevComponents.DotNetBar.eHorizontalItemsAlignment.Center
        Me.cont_OutputsBasis.ItemSpacing = 5
        Me.cont_OutputsBasis.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.cont_OutputsBasis.Name = "cont_OutputsBasis"
        Me.cont_OutputsBasis.ResizeItemsToFit = False
        Me.cont_OutputsBasis.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.lblOutputsBasis, Me.sbtnOutputsBasis})
        Me.cont_OutputsBasis.TitleMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.cont_OutputsBasis.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'lblOutputsBasis
        '
        Me.lblOutputsBasis.ForeColor = System.Drawing.Color.Black
        Me.lblOutputsBasis.Name = "lblOutputsBasis"
        Me.lblOutputsBasis.PaddingTop = 8
        Me.lblOutputsBasis.Text = "Outputs Basis"
        '
        'sbtnOutputsBasis
        '
        Me.sbtnOutputsBasis.ButtonWidth = 100
        Me.sbtnOutputsBasis.Name = "sbtnOutputsBasis"
        Me.sbtnOutputsBasis.OffText = "DM"
        Me.sbtnOutputsBasis.OnText = "As-Fed"
        Me.sbtnOutputsBasis.Stretch = True
        Me.sbtnOutputsBasis.SwitchWidth = 20
        '
        'tabMix
        '
        Me.tabMix.Controls.Add(Me.tbpMix)
        Me.tabMix.Controls.Add(Me.tbpDefaultAmounts)
        Me.tabMix.Controls.Add(Me.tbpNotes)
        Me.tabMix.Controls.Add(Me.tbpOptimizer)
        Me.tabMix.Controls.Add(Me.tbpMixAnalysisReport)
        Me.tabMix.Controls.Add(Me.tbpMixFormulationReport)
        Me.tabMix.Controls.Add(Me.tbpPreview)
        Me.tabMix.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabMix.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabMix.Location = New System.Drawing.Point(0, 61)
        Me.tabMix.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tabMix.Name = "tabMix"
        Me.tabMix.SelectedIndex = 0
        Me.tabMix.Size = New System.Drawing.Size(1409, 534)
        Me.tabMix.TabIndex = 1
        '
        'tbpMix
        '
        Me.tbpMix.Controls.Add(Me.splMixes)
        Me.tbpMix.Location = New System.Drawing.Point(4, 32)
        Me.tbpMix.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tbpMix.Name = "tbpMix"
        Me.tbpMix.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tbpMix.Size = New System.Drawing.Size(1401, 498)
        Me.tbpMix.TabIndex = 0
        Me.tbpMix.Tag = "Mix"
        Me.tbpMix.Text = "Mix"
        Me.tbpMix.UseVisualStyleBackColor = True
        '
        'splMixes
        '
        Me.splMixes.BackColor = System.Drawing.Color.SteelBlue
        Me.splMixes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splMixes.Location = New System.Drawing.Point(3, 2)
        Me.splMixes.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.splMixes.Name = "splMixes"
        '
        'splMixes.Panel1
        '
        Me.splMixes.Panel1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.splMixes.Panel1.Controls.Add(Me.tlpMix)
        Me.splMixes.Panel1MinSize = 200
        '
        'splMixes.Panel2
        '
        Me.splMixes.Panel2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.splMixes.Panel2.Controls.Add(Me.tlpMixOutputs)
        Me.splMixes.Size = New System.Drawing.Size(1395, 494)
        Me.splMixes.SplitterDistance = 674
        Me.splMixes.SplitterWidth = 7
        Me.splMixes.TabIndex = 5
        '
        'tlpMix
        '
        Me.tlpMix.ColumnCount = 1
        Me.tlpMix.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpMix.Controls.Add(Me.tlpBatchFloatInfo, 0, 0)
        Me.tlpMix.Controls.Add(Me.fpMixFeeds, 0, 1)
        Me.tlpMix.Controls.Add(Me.tlpPrice, 0, 4)
        Me.tlpMix.Controls.Add(Me.tlpSaveChanges, 0, 2)
        Me.tlpMix.Controls.Add(Me.tlpMixProgress, 0, 5)
        Me.tlpMix.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpMix.Location = New System.Drawing.Point(0, 0)
        Me.tlpMix.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tlpMix.Name = "tlpMix"
        Me.tlpMix.RowCount = 6
        Me.tlpMix.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 64.0!))
        Me.tlpMix.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpMix.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpMix.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 8.0!))
        Me.tlpMix.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 44.0!))
        Me.tlpMix.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpMix.Size = New System.Drawing.Size(674, 494)
        Me.tlpMix.TabIndex = 0
        '
        'tlpBatchFloatInfo
        '
        Me.tlpBatchFloatInfo.ColumnCount = 8
        Me.tlpBatchFloatInfo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpBatchFloatInfo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 133.0!))
        Me.tlpBatchFloatInfo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpBatchFloatInfo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 111.0!))
        Me.tlpBatchFloatInfo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 111.0!))
        Me.tlpBatchFloatInfo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpBatchFloatInfo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 267.0!))
        Me.tlpBatchFloatInfo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpBatchFloatInfo.Controls.Add(Me.lblFloatIngredient, 6, 0)
        Me.tlpBatchFloatInfo.Controls.Add(Me.lblBatchSizeBasis, 3, 0)
        Me.tlpBatchFloatInfo.Controls.Add(Me.nudBatchSize, 1, 1)
        Me.tlpBatchFloatInfo.Controls.Add(Me.lblBatchSize, 1, 0)
        Me.tlpBatchFloatInfo.Controls.Add(Me.radDM, 3, 1)
        Me.tlpBatchFloatInfo.Controls.Add(Me.radAsFed, 4, 1)
        Me.tlpBatchFloatInfo.Controls.Add(Me.cboFloatIngredient, 6, 1)
        Me.tlpBatchFloatInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpBatchFloatInfo.Location = New System.Drawing.Point(0, 0)
        Me.tlpBatchFloatInfo.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpBatchFloatInfo.Name = "tlpBatchFloatInfo"
        Me.tlpBatchFloatInfo.RowCount = 2
        Me.tlpBatchFloatInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpBatchFloatInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpBatchFloatInfo.Size = New System.Drawing.Size(674, 64)
        Me.tlpBatchFloatInfo.TabIndex = 8
        '
        'lblFloatIngredient
        '
        Me.lblFloatIngredient.AutoSize = True
        Me.lblFloatIngredient.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFloatIngredient.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFloatIngredient.Location = New System.Drawing.Point(398, 1)
        Me.lblFloatIngredient.Margin = New System.Windows.Forms.Padding(4, 1, 4, 4)
        Me.lblFloatIngredient.Name = "lblFloatIngredient"
        Me.lblFloatIngredient.Size = New System.Drawing.Size(259, 27)
        Me.lblFloatIngredient.TabIndex = 50
        Me.lblFloatIngredient.Text = "Float Ingredient"
        Me.lblFloatIngredient.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblBatchSizeBasis
        '
        Me.lblBatchSizeBasis.AutoSize = True
        Me.tlpBatchFloatInfo.SetColumnSpan(Me.lblBatchSizeBasis, 2)
        Me.lblBatchSizeBasis.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblBatchSizeBasis.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBatchSizeBasis.Location = New System.Drawing.Point(163, 1)
        Me.lblBatchSizeBasis.Margin = New System.Windows.Forms.Padding(4, 1, 4, 4)
        Me.lblBatchSizeBasis.Name = "lblBatchSizeBasis"
        Me.lblBatchSizeBasis.Size = New System.Drawing.Size(214, 27)
        Me.lblBatchSizeBasis.TabIndex = 49
        Me.lblBatchSizeBasis.Text = "Batch Size Basis"
        Me.lblBatchSizeBasis.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'nudBatchSize
        '
        Me.nudBatchSize.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudBatchSize.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudBatchSize.Location = New System.Drawing.Point(22, 32)
        Me.nudBatchSize.Margin = New System.Windows.Forms.Padding(9, 0, 9, 8)
        Me.nudBatchSize.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.nudBatchSize.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudBatchSize.Name = "nudBatchSize"
        Me.nudBatchSize.Size = New System.Drawing.Size(115, 25)
        Me.nudBatchSize.TabIndex = 46
        Me.nudBatchSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudBatchSize.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'lblBatchSize
        '
        Me.lblBatchSize.AutoSize = True
        Me.lblBatchSize.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblBatchSize.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBatchSize.Location = New System.Drawing.Point(17, 1)
        Me.lblBatchSize.Margin = New System.Windows.Forms.Padding(4, 1, 4, 4)
        Me.lblBatchSize.Name = "lblBatchSize"
        Me.lblBatchSize.Size = New System.Drawing.Size(125, 27)
        Me.lblBatchSize.TabIndex = 0
        Me.lblBatchSize.Text = "Batch Size"
        Me.lblBatchSize.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'radDM
        '
        Me.radDM.AutoSize = True
        Me.radDM.Dock = System.Windows.Forms.DockStyle.Fill
        Me.radDM.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.radDM.Location = New System.Drawing.Point(168, 32)
        Me.radDM.Margin = New System.Windows.Forms.Padding(9, 0, 13, 4)
        Me.radDM.Name = "radDM"
        Me.radDM.Size = New System.Drawing.Size(89, 28)
        Me.radDM.TabIndex = 47
        Me.radDM.TabStop = True
        Me.radDM.Text = "DM"
        Me.radDM.UseVisualStyleBackColor = True
        '
        'radAsFed
        '
        Me.radAsFed.AutoSize = True
        Me.radAsFed.Dock = System.Windows.Forms.DockStyle.Fill
        Me.radAsFed.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.radAsFed.Location = New System.Drawing.Point(274, 32)
        Me.radAsFed.Margin = New System.Windows.Forms.Padding(4, 0, 4, 4)
        Me.radAsFed.Name = "radAsFed"
        Me.radAsFed.Size = New System.Drawing.Size(103, 28)
        Me.radAsFed.TabIndex = 48
        Me.radAsFed.TabStop = True
        Me.radAsFed.Text = "As-Fed"
        Me.radAsFed.UseVisualStyleBackColor = True
        '
        'cboFloatIngredient
        '
        Me.cboFloatIngredient.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboFloatIngredient.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFloatIngredient.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.cboFloatIngredient.FormattingEnabled = True
        Me.cboFloatIngredient.Location = New System.Drawing.Point(398, 32)
        Me.cboFloatIngredient.Margin = New System.Windows.Forms.Padding(4, 0, 4, 4)
        Me.cboFloatIngredient.Name = "cboFloatIngredient"
        Me.cboFloatIngredient.Size = New System.Drawing.Size(259, 25)
        Me.cboFloatIngredient.TabIndex = 51
        '
        'fpMixFeeds
        '
        Me.fpMixFeeds.AccessibleDescription = "fpRecipe, Sheet1, Row 0, Column 0, "
        Me.fpMixFeeds.BackColor = System.Drawing.SystemColors.Control
        Me.fpMixFeeds.ContextMenuStrip = Me.cmsCompFeeds
        Me.fpMixFeeds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fpMixFeeds.EditModePermanent = True
        Me.fpMixFeeds.EditModeReplace = True
        Me.fpMixFeeds.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.fpMixFeeds.Location = New System.Drawing.Point(3, 66)
        Me.fpMixFeeds.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.fpMixFeeds.Name = "fpMixFeeds"
        Me.fpMixFeeds.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fpMixFeeds.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.fpMixFeeds_Sheet1})
        Me.fpMixFeeds.Size = New System.Drawing.Size(668, 314)
        Me.fpMixFeeds.TabIndex = 5
        '
        'cmsCompFeeds
        '
        Me.cmsCompFeeds.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.cmsCompFeeds.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmRemoveFeedID, Me.sepRemoveMultipleFeeds, Me.tsmRemoveMultipleFeeds})
        Me.cmsCompFeeds.Name = "ContextMenuStrip"
        Me.cmsCompFeeds.Size = New System.Drawing.Size(248, 58)
        '
        'tsmRemoveFeedID
        '
        Me.tsmRemoveFeedID.Name = "tsmRemoveFeedID"
        Me.tsmRemoveFeedID.Size = New System.Drawing.Size(247, 24)
        Me.tsmRemoveFeedID.Text = "Remove Constituent Feed"
        '
        'sepRemoveMultipleFeeds
        '
        Me.sepRemoveMultipleFeeds.Name = "sepRemoveMultipleFeeds"
        Me.sepRemoveMultipleFeeds.Size = New System.Drawing.Size(244, 6)
        '
        'tsmRemoveMultipleFeeds
        '
        Me.tsmRemoveMultipleFeeds.Name = "tsmRemoveMultipleFeeds"
        Me.tsmRemoveMultipleFeeds.Size = New System.Drawing.Size(247, 24)
        Me.tsmRemoveMultipleFeeds.Text = "Remove Multiple Feeds"
        '
        'fpMixFeeds_Sheet1
        '
        Me.fpMixFeeds_Sheet1.Reset()
        Me.fpMixFeeds_Sheet1.SheetName = "Sheet1"
        Me.fpMixFeeds_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        CType(Me.fpMixFeeds_Sheet1.ColumnFooter.DefaultStyle, GrapeCity.Spreadsheet.Win.BaseStyleInfo).BackColor = System.Drawing.Color.Empty
        CType(Me.fpMixFeeds_Sheet1.ColumnFooter.DefaultStyle, GrapeCity.Spreadsheet.Win.BaseStyleInfo).ForeColor = System.Drawing.Color.Empty
        CType(Me.fpMixFeeds_Sheet1.ColumnFooterSheetCornerStyle, GrapeCity.Spreadsheet.Win.BaseStyleInfo).BackColor = System.Drawing.Color.Empty
        CType(Me.fpMixFeeds_Sheet1.ColumnFooterSheetCornerStyle, GrapeCity.Spreadsheet.Win.BaseStyleInfo).ForeColor = System.Drawing.Color.Empty
        Me.fpMixFeeds_Sheet1.ColumnFooterSheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.fpMixFeeds_Sheet1.ColumnFooterSheetCornerStyle.Parent = "CornerFooterDefaultEnhanced"
        Me.fpMixFeeds_Sheet1.ColumnFooterSheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.fpMixFeeds_Sheet1.ColumnHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        CType(Me.fpMixFeeds_Sheet1.ColumnHeader.DefaultStyle, GrapeCity.Spreadsheet.Win.BaseStyleInfo).BackColor = System.Drawing.Color.Empty
        CType(Me.fpMixFeeds_Sheet1.ColumnHeader.DefaultStyle, GrapeCity.Spreadsheet.Win.BaseStyleInfo).ForeColor = System.Drawing.Color.Empty
        CType(Me.fpMixFeeds_Sheet1.FilterBarHeaderStyle, GrapeCity.Spreadsheet.Win.BaseStyleInfo).BackColor = System.Drawing.Color.Empty
        CType(Me.fpMixFeeds_Sheet1.FilterBarHeaderStyle, GrapeCity.Spreadsheet.Win.BaseStyleInfo).ForeColor = System.Drawing.Color.Empty
        Me.fpMixFeeds_Sheet1.FilterBarHeaderStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.fpMixFeeds_Sheet1.FilterBarHeaderStyle.Parent = "RowHeaderDefaultEnhanced"
        Me.fpMixFeeds_Sheet1.FilterBarHeaderStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        CType(Me.fpMixFeeds_Sheet1.RowHeader.DefaultStyle, GrapeCity.Spreadsheet.Win.BaseStyleInfo).BackColor = System.Drawing.Color.Empty
        CType(Me.fpMixFeeds_Sheet1.RowHeader.DefaultStyle, GrapeCity.Spreadsheet.Win.BaseStyleInfo).ForeColor = System.Drawing.Color.Empty
        Me.fpMixFeeds_Sheet1.RowHeader.Visible = False
        Me.fpMixFeeds_Sheet1.Rows.Default.Height = 21.0!
        Me.fpMixFeeds_Sheet1.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Range
        CType(Me.fpMixFeeds_Sheet1.SheetCornerStyle, GrapeCity.Spreadsheet.Win.BaseStyleInfo).BackColor = System.Drawing.Color.Empty
        CType(Me.fpMixFeeds_Sheet1.SheetCornerStyle, GrapeCity.Spreadsheet.Win.BaseStyleInfo).ForeColor = System.Drawing.Color.Empty
        Me.fpMixFeeds_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'tlpPrice
        '
        Me.tlpPrice.ColumnCount = 6
        Me.tlpPrice.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpPrice.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 356.0!))
        Me.tlpPrice.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.tlpPrice.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 67.0!))
        Me.tlpPrice.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 110.0!))
        Me.tlpPrice.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpPrice.Controls.Add(Me.lblPrice, 3, 1)
        Me.tlpPrice.Controls.Add(Me.nudPrice, 4, 1)
        Me.tlpPrice.Controls.Add(Me.chkIndWorkingPrice, 1, 1)
        Me.tlpPrice.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpPrice.Location = New System.Drawing.Point(0, 430)
        Me.tlpPrice.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpPrice.Name = "tlpPrice"
        Me.tlpPrice.RowCount = 3
        Me.tlpPrice.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpPrice.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tlpPrice.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpPrice.Size = New System.Drawing.Size(674, 44)
        Me.tlpPrice.TabIndex = 6
        '
        'lblPrice
        '
        Me.lblPrice.AutoSize = True
        Me.lblPrice.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblPrice.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrice.Location = New System.Drawing.Point(442, 8)
        Me.lblPrice.Margin = New System.Windows.Forms.Padding(4)
        Me.lblPrice.Name = "lblPrice"
        Me.lblPrice.Size = New System.Drawing.Size(59, 28)
        Me.lblPrice.TabIndex = 46
        Me.lblPrice.Text = "Price"
        Me.lblPrice.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'nudPrice
        '
        Me.nudPrice.DecimalPlaces = 2
        Me.nudPrice.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudPrice.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudPrice.Location = New System.Drawing.Point(514, 11)
        Me.nudPrice.Margin = New System.Windows.Forms.Padding(9, 7, 9, 7)
        Me.nudPrice.Maximum = New Decimal(New Integer() {1000000000, 0, 0, 0})
        Me.nudPrice.Name = "nudPrice"
        Me.nudPrice.Size = New System.Drawing.Size(92, 25)
        Me.nudPrice.TabIndex = 45
        Me.nudPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'chkIndWorkingPrice
        '
        Me.chkIndWorkingPrice.AutoCheck = False
        Me.chkIndWorkingPrice.AutoSize = True
        Me.chkIndWorkingPrice.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkIndWorkingPrice.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkIndWorkingPrice.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIndWorkingPrice.Location = New System.Drawing.Point(63, 8)
        Me.chkIndWorkingPrice.Margin = New System.Windows.Forms.Padding(4)
        Me.chkIndWorkingPrice.Name = "chkIndWorkingPrice"
        Me.chkIndWorkingPrice.Size = New System.Drawing.Size(348, 28)
        Me.chkIndWorkingPrice.TabIndex = 44
        Me.chkIndWorkingPrice.Text = "Auto-Compute Mix Price?"
        Me.chkIndWorkingPrice.UseVisualStyleBackColor = True
        '
        'tlpSaveChanges
        '
        Me.tlpSaveChanges.ColumnCount = 5
        Me.tlpSaveChanges.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpSaveChanges.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 178.0!))
        Me.tlpSaveChanges.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpSaveChanges.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 178.0!))
        Me.tlpSaveChanges.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpSaveChanges.Controls.Add(Me.btnSaveChanges, 1, 0)
        Me.tlpSaveChanges.Controls.Add(Me.btnReset, 3, 0)
        Me.tlpSaveChanges.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpSaveChanges.Location = New System.Drawing.Point(0, 382)
        Me.tlpSaveChanges.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpSaveChanges.Name = "tlpSaveChanges"
        Me.tlpSaveChanges.RowCount = 1
        Me.tlpSaveChanges.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpSaveChanges.Size = New System.Drawing.Size(674, 40)
        Me.tlpSaveChanges.TabIndex = 7
        '
        'btnSaveChanges
        '
        Me.btnSaveChanges.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnSaveChanges.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaveChanges.Location = New System.Drawing.Point(110, 4)
        Me.btnSaveChanges.Margin = New System.Windows.Forms.Padding(4)
        Me.btnSaveChanges.Name = "btnSaveChanges"
        Me.btnSaveChanges.Size = New System.Drawing.Size(170, 32)
        Me.btnSaveChanges.TabIndex = 0
        Me.btnSaveChanges.Text = "Save Changes"
        Me.btnSaveChanges.UseVisualStyleBackColor = True
        '
        'btnReset
        '
        Me.btnReset.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnReset.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.btnReset.Location = New System.Drawing.Point(394, 4)
        Me.btnReset.Margin = New System.Windows.Forms.Padding(4)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(170, 32)
        Me.btnReset.TabIndex = 1
        Me.btnReset.Text = "Reset"
        Me.btnReset.UseVisualStyleBackColor = True
        '
        'tlpMixProgress
        '
        Me.tlpMixProgress.ColumnCount = 2
        Me.tlpMixProgress.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 61.96078!))
        Me.tlpMixProgress.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 38.03922!))
        Me.tlpMixProgress.Controls.Add(Me.prgMixProgress, 0, 0)
        Me.tlpMixProgress.Controls.Add(Me.lblMixProgress, 1, 0)
        Me.tlpMixProgress.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpMixProgress.Location = New System.Drawing.Point(0, 474)
        Me.tlpMixProgress.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpMixProgress.Name = "tlpMixProgress"
        Me.tlpMixProgress.RowCount = 1
        Me.tlpMixProgress.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpMixProgress.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpMixProgress.Size = New System.Drawing.Size(674, 20)
        Me.tlpMixProgress.TabIndex = 9
        '
        'prgMixProgress
        '
        Me.prgMixProgress.Dock = System.Windows.Forms.DockStyle.Fill
        Me.prgMixProgress.Location = New System.Drawing.Point(4, 4)
        Me.prgMixProgress.Margin = New System.Windows.Forms.Padding(4)
        Me.prgMixProgress.Name = "prgMixProgress"
        Me.prgMixProgress.Size = New System.Drawing.Size(409, 12)
        Me.prgMixProgress.TabIndex = 10
        '
        'lblMixProgress
        '
        Me.lblMixProgress.AutoSize = True
        Me.lblMixProgress.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblMixProgress.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMixProgress.Location = New System.Drawing.Point(420, 1)
        Me.lblMixProgress.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.lblMixProgress.Name = "lblMixProgress"
        Me.lblMixProgress.Size = New System.Drawing.Size(251, 18)
        Me.lblMixProgress.TabIndex = 11
        Me.lblMixProgress.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tlpMixOutputs
        '
        Me.tlpMixOutputs.ColumnCount = 3
        Me.tlpMixOutputs.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpMixOutputs.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 31.0!))
        Me.tlpMixOutputs.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpMixOutputs.Controls.Add(Me.fpMixOutputs, 0, 0)
        Me.tlpMixOutputs.Controls.Add(Me.tlpImportFeeds, 2, 0)
        Me.tlpMixOutputs.Controls.Add(Me.btnImport, 1, 0)
        Me.tlpMixOutputs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpMixOutputs.Location = New System.Drawing.Point(0, 0)
        Me.tlpMixOutputs.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tlpMixOutputs.Name = "tlpMixOutputs"
        Me.tlpMixOutputs.RowCount = 1
        Me.tlpMixOutputs.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpMixOutputs.Size = New System.Drawing.Size(714, 494)
        Me.tlpMixOutputs.TabIndex = 0
        '
        'fpMixOutputs
        '
        Me.fpMixOutputs.AccessibleDescription = "fpOutputs, Mix Outputs, Row 0, Column 0, "
        Me.fpMixOutputs.BackColor = System.Drawing.SystemColors.Control
        Me.fpMixOutputs.ContextMenuStrip = Me.OutputsContextMenuStrip
        Me.fpMixOutputs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fpMixOutputs.EditModePermanent = True
        Me.fpMixOutputs.EditModeReplace = True
        Me.fpMixOutputs.Location = New System.Drawing.Point(3, 2)
        Me.fpMixOutputs.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.fpMixOutputs.Name = "fpMixOutputs"
        Me.fpMixOutputs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fpMixOutputs.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.SheetView1})
        Me.fpMixOutputs.Size = New System.Drawing.Size(335, 490)
        Me.fpMixOutputs.TabIndex = 64
        Me.fpMixOutputs.TabStripInsertTab = False
        Me.fpMixOutputs.TabStripPlacement = FarPoint.Win.Spread.TabStripPlacement.Top
        '
        'OutputsContextMenuStrip
        '
        Me.OutputsContextMenuStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.OutputsContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.con_tsmShowAllOutputs, Me.con_tsmShowSafeMinMax, Me.ToolStripSeparator1, Me.con_tsmSearch_MOs, Me.con_tsmReorderMOs, Me.ToolStripSeparator6, Me.con_tsmSetAsDefaults, Me.con_tsmApplyDefaults, Me.ToolStripSeparator3, Me.con_tsmResetOutputsToJALNENEXDefaults, Me.con_tsmResetOutputsOrderToJALNENEXDefaults})
        Me.OutputsContextMenuStrip.Name = "OutputsContextMenuStrip"
        Me.OutputsContextMenuStrip.Size = New System.Drawing.Size(342, 214)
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
        Me.con_tsmShowSafeMinMax.Visible = False
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(338, 6)
        '
        'con_tsmSearch_MOs
        '
        Me.con_tsmSearch_MOs.Name = "con_tsmSearch_MOs"
        Me.con_tsmSearch_MOs.Size = New System.Drawing.Size(341, 24)
        Me.con_tsmSearch_MOs.Text = "Search Mix Outputs"
        '
        'con_tsmReorderMOs
        '
        Me.con_tsmReorderMOs.Name = "con_tsmReorderMOs"
        Me.con_tsmReorderMOs.Size = New System.Drawing.Size(341, 24)
        Me.con_tsmReorderMOs.Text = "Reorder Mix Outputs"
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
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
    End Sub

End Class

Partial Class frmFarmFeeds
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFarmFeeds))
        Dim TipAppearance2 As FarPoint.Win.Spread.TipAppearance = New FarPoint.Win.Spread.TipAppearance()
        Me.FeedsBar = New DevComponents.DotNetBar.Bar()
        Me.tbtnFeedbankManager = New DevComponents.DotNetBar.ButtonItem()
        Me.tbtnWaterSources = New DevComponents.DotNetBar.ButtonItem()
        Me.tbtnCopyFeed = New DevComponents.DotNetBar.ButtonItem()
        Me.tbtnDeleteFeed = New DevComponents.DotNetBar.ButtonItem()
        Me.tbtnReorderFeeds = New DevComponents.DotNetBar.ButtonItem()
        Me.tbtnCalculate = New DevComponents.DotNetBar.ButtonItem()
        Me.tbtnCHO_B3_kd = New DevComponents.DotNetBar.ButtonItem()
        Me.tbtnFeedComparisonTool = New DevComponents.DotNetBar.ButtonItem()
        Me.tbtnImportFeedAnalyses = New DevComponents.DotNetBar.ButtonItem()
        Me.tbtnFeedNotes = New DevComponents.DotNetBar.ButtonItem()
        Me.tbtnUnlockAllFeeds = New DevComponents.DotNetBar.ButtonItem()
        Me.tbtnRemoveUnusedFeeds = New DevComponents.DotNetBar.ButtonItem()
        Me.tbtnReconcile = New DevComponents.DotNetBar.ButtonItem()
        Me.tbtnTagAltIDs = New DevComponents.DotNetBar.ButtonItem()
        Me.tbtnAA_Conversion_Tool = New DevComponents.DotNetBar.ButtonItem()
        Me.tbtnFeedPricingAnalysis = New DevComponents.DotNetBar.ButtonItem()
        Me.FarmFeedsContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.con_tsmFeedID = New System.Windows.Forms.ToolStripMenuItem()
        Me.con_tsmSepFeedID_1 = New System.Windows.Forms.ToolStripSeparator()
        Me.con_tsmSepFeedID_2 = New System.Windows.Forms.ToolStripSeparator()
        Me.con_tsmCopyFeed = New System.Windows.Forms.ToolStripMenuItem()
        Me.con_tsmUnlockFeed = New System.Windows.Forms.ToolStripMenuItem()
        Me.con_tsmSepUnlockFeed = New System.Windows.Forms.ToolStripSeparator()
        Me.con_tsmReorderFarmFeeds = New System.Windows.Forms.ToolStripMenuItem()
        Me.con_tsmSepReorderFeeds = New System.Windows.Forms.ToolStripSeparator()
        Me.con_tsmDeleteMultipleFeeds = New System.Windows.Forms.ToolStripMenuItem()
        Me.con_tsmSepDeleteMultipleFeeds = New System.Windows.Forms.ToolStripSeparator()
        Me.con_tsmPwdProtectFeed = New System.Windows.Forms.ToolStripMenuItem()
        Me.con_tsmSepPwdProtectFeed = New System.Windows.Forms.ToolStripSeparator()
        Me.con_tsmCreateAnalysisReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.con_tsmBinaryFileSep = New System.Windows.Forms.ToolStripSeparator()
        Me.con_tsmCreateBinaryFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.con_tsmRecipesFedIn = New System.Windows.Forms.ToolStripMenuItem()
        Me.ppdFeedAnalysis = New C1.Win.C1Preview.C1PrintPreviewDialog()
        Me.Doc = New C1.C1Preview.C1PrintDocument()
        Me.panexFarmFeeds = New DevComponents.DotNetBar.PanelEx()
        Me.tlpFarmFeeds = New System.Windows.Forms.TableLayoutPanel()
        Me.btnImportFeeds = New System.Windows.Forms.Button()
        Me.tlpImportFeeds = New System.Windows.Forms.TableLayoutPanel()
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
        Me.tlpColumnsToShow = New System.Windows.Forms.TableLayoutPanel()
        Me.chkFBs_Mill_ID = New System.Windows.Forms.CheckBox()
        Me.lblFBs_Mill_ID = New System.Windows.Forms.Label()
        Me.lblFBs_Feedbank = New System.Windows.Forms.Label()
        Me.lblFBs_FeedType = New System.Windows.Forms.Label()
        Me.lblFBs_SourceID = New System.Windows.Forms.Label()
        Me.chkFBs_Feedbank = New System.Windows.Forms.CheckBox()
        Me.chkFBs_FeedType = New System.Windows.Forms.CheckBox()
        Me.chkFBs_SourceID = New System.Windows.Forms.CheckBox()
        Me.tlpFeeds = New System.Windows.Forms.TableLayoutPanel()
        Me.lblFeedType = New System.Windows.Forms.Label()
        Me.cboFeedType = New System.Windows.Forms.ComboBox()
        Me.fpFeeds_Simple = New FarPoint.Win.Spread.FpSpread()
        Me.fpFeeds_Simple_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.tlpFeeds_Expanded = New System.Windows.Forms.TableLayoutPanel()
        Me.lblMassCheck = New System.Windows.Forms.Label()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.fpFeeds_Expanded = New FarPoint.Win.Spread.FpSpread()
        Me.fpFeeds_Expanded_QuickView = New FarPoint.Win.Spread.SheetView()
        Me.fpFeeds_Expanded_PRT = New FarPoint.Win.Spread.SheetView()
        Me.fpFeeds_Expanded_CHO = New FarPoint.Win.Spread.SheetView()
        Me.fpFeeds_Expanded_Fat = New FarPoint.Win.Spread.SheetView()
        Me.fpFeeds_Expanded_AA = New FarPoint.Win.Spread.SheetView()
        Me.fpFeeds_Expanded_MacroMin = New FarPoint.Win.Spread.SheetView()
        Me.fpFeeds_Expanded_MicroMin = New FarPoint.Win.Spread.SheetView()
        Me.fpFeeds_Expanded_VIT = New FarPoint.Win.Spread.SheetView()
        Me.fpFeeds_Expanded_Rates = New FarPoint.Win.Spread.SheetView()
        Me.fpFeeds_Expanded_IDs = New FarPoint.Win.Spread.SheetView()
        Me.fpFeeds_Expanded_IDs_FAs = New FarPoint.Win.Spread.SheetView()
        Me.fpFeeds_Expanded_Additives = New FarPoint.Win.Spread.SheetView()
        Me.fpFeeds_Expanded_BioAvails = New FarPoint.Win.Spread.SheetView()
        Me.fpFeeds_Expanded_TabularValues = New FarPoint.Win.Spread.SheetView()
        Me.fpFeeds_Expanded_Mycotoxins = New FarPoint.Win.Spread.SheetView()
        Me.fpFeeds_Expanded_Other = New FarPoint.Win.Spread.SheetView()
        Me.fpFeeds_Expanded_OptDefaults = New FarPoint.Win.Spread.SheetView()
        Me.fpFeeds_Expanded_DefaultAmounts = New FarPoint.Win.Spread.SheetView()
        Me.chkExpandedView = New System.Windows.Forms.CheckBox()
        Me.commandCheckBox = New DevComponents.DotNetBar.Command(Me.components)
        CType(Me.FeedsBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FarmFeedsContextMenuStrip.SuspendLayout()
        CType(Me.ppdFeedAnalysis.PrintPreviewControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ppdFeedAnalysis.PrintPreviewControl.PreviewPane, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ppdFeedAnalysis.PrintPreviewControl.SuspendLayout()
        Me.ppdFeedAnalysis.SuspendLayout()
        CType(Me.Doc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panexFarmFeeds.SuspendLayout()
        Me.tlpFarmFeeds.SuspendLayout()
        Me.tlpImportFeeds.SuspendLayout()
        CType(Me.fpFeedbankFeeds, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpFeedbankFeeds_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tlpColumnsToShow.SuspendLayout()
        Me.tlpFeeds.SuspendLayout()
        CType(Me.fpFeeds_Simple, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpFeeds_Simple_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tlpFeeds_Expanded.SuspendLayout()
        CType(Me.fpFeeds_Expanded, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpFeeds_Expanded_QuickView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpFeeds_Expanded_PRT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpFeeds_Expanded_CHO, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpFeeds_Expanded_Fat, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpFeeds_Expanded_AA, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpFeeds_Expanded_MacroMin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpFeeds_Expanded_MicroMin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpFeeds_Expanded_VIT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpFeeds_Expanded_Rates, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpFeeds_Expanded_IDs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpFeeds_Expanded_IDs_FAs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpFeeds_Expanded_Additives, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpFeeds_Expanded_BioAvails, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpFeeds_Expanded_TabularValues, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpFeeds_Expanded_Mycotoxins, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpFeeds_Expanded_Other, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpFeeds_Expanded_OptDefaults, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpFeeds_Expanded_DefaultAmounts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'FeedsBar
        '
        Me.FeedsBar.AccessibleDescription = "Feeds (FeedsBar)"
        Me.FeedsBar.AccessibleName = "Feeds"
        Me.FeedsBar.AccessibleRole = System.Windows.Forms.AccessibleRole.ToolBar
        Me.FeedsBar.CanUndock = False
        Me.FeedsBar.Dock = System.Windows.Forms.DockStyle.Top
        Me.FeedsBar.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.FeedsBar.ImageSize = CType(1, DevComponents.DotNetBar.eBarImageSize)
        Me.FeedsBar.IsMaximized = False
        Me.FeedsBar.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.tbtnFeedbankManager, Me.tbtnWaterSources, Me.tbtnCopyFeed, Me.tbtnDeleteFeed, Me.tbtnReorderFeeds, Me.tbtnCalculate, Me.tbtnFeedComparisonTool, Me.tbtnImportFeedAnalyses, Me.tbtnFeedNotes, Me.tbtnUnlockAllFeeds, Me.tbtnRemoveUnusedFeeds, Me.tbtnReconcile, Me.tbtnTagAltIDs, Me.tbtnAA_Conversion_Tool, Me.tbtnFeedPricingAnalysis})
        Me.FeedsBar.ItemSpacing = 10
        Me.FeedsBar.Location = New System.Drawing.Point(0, 0)
        Me.FeedsBar.Name = "FeedsBar"
        Me.FeedsBar.Size = New System.Drawing.Size(1777, 61)
        Me.FeedsBar.Stretch = True
        Me.FeedsBar.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.FeedsBar.TabIndex = 1
        Me.FeedsBar.TabStop = False
        Me.FeedsBar.Text = "Feeds"
        '
        'tbtnFeedbankManager
        '
        Me.tbtnFeedbankManager.BeginGroup = True
        Me.tbtnFeedbankManager.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.tbtnFeedbankManager.Image = My.Resources.Resources.DatabaseTable
        Me.tbtnFeedbankManager.ImagePaddingHorizontal = 5
        Me.tbtnFeedbankManager.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.tbtnFeedbankManager.Name = "tbtnFeedbankManager"
        Me.tbtnFeedbankManager.Stretch = True
        Me.tbtnFeedbankManager.Text = "My Feedbanks"
        '
        'tbtnWaterSources
        '
        Me.tbtnWaterSources.BeginGroup = True
        Me.tbtnWaterSources.Image = CType(resources.GetObject("tbtnWaterSources.Image"), System.Drawing.Image)
        Me.tbtnWaterSources.ImagePaddingHorizontal = 5
        Me.tbtnWaterSources.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.tbtnWaterSources.Name = "tbtnWaterSources"
        Me.tbtnWaterSources.Stretch = True
        Me.tbtnWaterSources.Text = "Water Sources"
        '
        'tbtnCopyFeed
        '
        Me.tbtnCopyFeed.AutoExpandOnClick = True
        Me.tbtnCopyFeed.BeginGroup = True
        Me.tbtnCopyFeed.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.tbtnCopyFeed.Image = CType(resources.GetObject("tbtnCopyFeed.Image"), System.Drawing.Image)
        Me.tbtnCopyFeed.ImagePaddingHorizontal = 5
        Me.tbtnCopyFeed.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.tbtnCopyFeed.Name = "tbtnCopyFeed"
        Me.tbtnCopyFeed.Stretch = True
        Me.tbtnCopyFeed.Text = "Copy"
        '
        'tbtnDeleteFeed
        '
        Me.tbtnDeleteFeed.AutoExpandOnClick = True
        Me.tbtnDeleteFeed.BeginGroup = True
        Me.tbtnDeleteFeed.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.tbtnDeleteFeed.Image = CType(resources.GetObject("tbtnDeleteFeed.Image"), System.Drawing.Image)
        Me.tbtnDeleteFeed.ImagePaddingHorizontal = 5
        Me.tbtnDeleteFeed.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.tbtnDeleteFeed.Name = "tbtnDeleteFeed"
        Me.tbtnDeleteFeed.Stretch = True
        Me.tbtnDeleteFeed.Text = "Delete"
        '
        'tbtnReorderFeeds
        '
        Me.tbtnReorderFeeds.BeginGroup = True
        Me.tbtnReorderFeeds.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.tbtnReorderFeeds.Image = CType(resources.GetObject("tbtnReorderFeeds.Image"), System.Drawing.Image)
        Me.tbtnReorderFeeds.ImagePaddingHorizontal = 5
        Me.tbtnReorderFeeds.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.tbtnReorderFeeds.Name = "tbtnReorderFeeds"
        Me.tbtnReorderFeeds.Stretch = True
        Me.tbtnReorderFeeds.Text = "Reorder"
        '
        'tbtnCalculate
        '
        Me.tbtnCalculate.AutoExpandOnClick = True
        Me.tbtnCalculate.BeginGroup = True
        Me.tbtnCalculate.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.tbtnCalculate.Image = My.Resources.Resources.Calc
        Me.tbtnCalculate.ImagePaddingHorizontal = 5
        Me.tbtnCalculate.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.tbtnCalculate.Name = "tbtnCalculate"
        Me.tbtnCalculate.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.tbtnCHO_B3_kd})
        Me.tbtnCalculate.Text = "Calculate"
        '
        'tbtnCHO_B3_kd
        '
        Me.tbtnCHO_B3_kd.Name = "tbtnCHO_B3_kd"
        Me.tbtnCHO_B3_kd.Text = "CHO-B3 kd"
        '
        'tbtnFeedComparisonTool
        '
        Me.tbtnFeedComparisonTool.BeginGroup = True
        Me.tbtnFeedComparisonTool.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.tbtnFeedComparisonTool.Image = CType(resources.GetObject("tbtnFeedComparisonTool.Image"), System.Drawing.Image)
        Me.tbtnFeedComparisonTool.ImagePaddingHorizontal = 5
        Me.tbtnFeedComparisonTool.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.tbtnFeedComparisonTool.Name = "tbtnFeedComparisonTool"
        Me.tbtnFeedComparisonTool.Stretch = True
        Me.tbtnFeedComparisonTool.Text = "Feed Comparison Tool"
        '
        'tbtnImportFeedAnalyses
        '
        Me.tbtnImportFeedAnalyses.BeginGroup = True
        Me.tbtnImportFeedAnalyses.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.tbtnImportFeedAnalyses.Image = CType(resources.GetObject("tbtnImportFeedAnalyses.Image"), System.Drawing.Image)
        Me.tbtnImportFeedAnalyses.ImagePaddingHorizontal = 5
        Me.tbtnImportFeedAnalyses.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.tbtnImportFeedAnalyses.Name = "tbtnImportFeedAnalyses"
        Me.tbtnImportFeedAnalyses.Stretch = True
        Me.tbtnImportFeedAnalyses.Text = "Import Analyses"
        '
        'tbtnFeedNotes
        '
        Me.tbtnFeedNotes.BeginGroup = True
        Me.tbtnFeedNotes.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.tbtnFeedNotes.Image = CType(resources.GetObject("tbtnFeedNotes.Image"), System.Drawing.Image)
        Me.tbtnFeedNotes.ImagePaddingHorizontal = 5
        Me.tbtnFeedNotes.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.tbtnFeedNotes.Name = "tbtnFeedNotes"
        Me.tbtnFeedNotes.Stretch = True
        Me.tbtnFeedNotes.Text = "Notes"
        '
        'tbtnUnlockAllFeeds
        '
        Me.tbtnUnlockAllFeeds.BeginGroup = True
        Me.tbtnUnlockAllFeeds.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.tbtnUnlockAllFeeds.Image = CType(resources.GetObject("tbtnUnlockAllFeeds.Image"), System.Drawing.Image)
        Me.tbtnUnlockAllFeeds.ImagePaddingHorizontal = 5
        Me.tbtnUnlockAllFeeds.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.tbtnUnlockAllFeeds.Name = "tbtnUnlockAllFeeds"
        Me.tbtnUnlockAllFeeds.Text = "Unlock All"
        '
        'tbtnRemoveUnusedFeeds
        '
        Me.tbtnRemoveUnusedFeeds.BeginGroup = True
        Me.tbtnRemoveUnusedFeeds.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.tbtnRemoveUnusedFeeds.Image = CType(resources.GetObject("tbtnRemoveUnusedFeeds.Image"), System.Drawing.Image)
        Me.tbtnRemoveUnusedFeeds.ImagePaddingHorizontal = 5
        Me.tbtnRemoveUnusedFeeds.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.tbtnRemoveUnusedFeeds.Name = "tbtnRemoveUnusedFeeds"
        Me.tbtnRemoveUnusedFeeds.Stretch = True
        Me.tbtnRemoveUnusedFeeds.Text = "Delete Unused Feeds"
        '
        'tbtnReconcile
        '
        Me.tbtnReconcile.BeginGroup = True
        Me.tbtnReconcile.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.tbtnReconcile.Image = CType(resources.GetObject("tbtnReconcile.Image"), System.Drawing.Image)
        Me.tbtnReconcile.ImagePaddingHorizontal = 5
        Me.tbtnReconcile.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.tbtnReconcile.Name = "tbtnReconcile"
        Me.tbtnReconcile.Stretch = True
        Me.tbtnReconcile.Text = "Reconcile Feeds"
        '
        'tbtnTagAltIDs
        '
        Me.tbtnTagAltIDs.BeginGroup = True
        Me.tbtnTagAltIDs.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.tbtnTagAltIDs.Image = CType(resources.GetObject("tbtnTagAltIDs.Image"), System.Drawing.Image)
        Me.tbtnTagAltIDs.ImagePaddingHorizontal = 5
        Me.tbtnTagAltIDs.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.tbtnTagAltIDs.Name = "tbtnTagAltIDs"
        Me.tbtnTagAltIDs.Stretch = True
        Me.tbtnTagAltIDs.Text = "Tags && Alt. IDs"
        '
        'tbtnAA_Conversion_Tool
        '
        Me.tbtnAA_Conversion_Tool.BeginGroup = True
        Me.tbtnAA_Conversion_Tool.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.tbtnAA_Conversion_Tool.Image = CType(resources.GetObject("tbtnAA_Conversion_Tool.Image"), System.Drawing.Image)
        Me.tbtnAA_Conversion_Tool.ImagePaddingHorizontal = 5
        Me.tbtnAA_Conversion_Tool.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.tbtnAA_Conversion_Tool.Name = "tbtnAA_Conversion_Tool"
        Me.tbtnAA_Conversion_Tool.Text = "A.A. Conversion Tool"
        Me.tbtnAA_Conversion_Tool.Visible = False
        '
        'tbtnFeedPricingAnalysis
        '
        Me.tbtnFeedPricingAnalysis.BeginGroup = True
        Me.tbtnFeedPricingAnalysis.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.tbtnFeedPricingAnalysis.Image = CType(resources.GetObject("tbtnFeedPricingAnalysis.Image"), System.Drawing.Image)
        Me.tbtnFeedPricingAnalysis.ImagePaddingHorizontal = 5
        Me.tbtnFeedPricingAnalysis.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.tbtnFeedPricingAnalysis.Name = "tbtnFeedPricingAnalysis"
        Me.tbtnFeedPricingAnalysis.Stretch = True
        Me.tbtnFeedPricingAnalysis.Text = "Feed Pricing Analysis"
        '
        'FarmFeedsContextMenuStrip
        '
        Me.FarmFeedsContextMenuStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.FarmFeedsContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.con_tsmFeedID, Me.con_tsmSepFeedID_1, Me.con_tsmSepFeedID_2, Me.con_tsmCopyFeed, Me.con_tsmUnlockFeed, Me.con_tsmSepUnlockFeed, Me.con_tsmReorderFarmFeeds, Me.con_tsmSepReorderFeeds, Me.con_tsmDeleteMultipleFeeds, Me.con_tsmSepDeleteMultipleFeeds, Me.con_tsmPwdProtectFeed, Me.con_tsmSepPwdProtectFeed, Me.con_tsmCreateAnalysisReport, Me.con_tsmBinaryFileSep, Me.con_tsmCreateBinaryFile, Me.ToolStripSeparator1, Me.con_tsmRecipesFedIn})
        Me.FarmFeedsContextMenuStrip.Name = "FarmFeedsContextMenuStrip"
        Me.FarmFeedsContextMenuStrip.Size = New System.Drawing.Size(275, 268)
        '
        'con_tsmFeedID
        '
        Me.con_tsmFeedID.Name = "con_tsmFeedID"
        Me.con_tsmFeedID.Size = New System.Drawing.Size(274, 24)
        Me.con_tsmFeedID.Text = "Feed-ID"
        '
        'con_tsmSepFeedID_1
        '
        Me.con_tsmSepFeedID_1.Name = "con_tsmSepFeedID_1"
        Me.con_tsmSepFeedID_1.Size = New System.Drawing.Size(271, 6)
        '
        'con_tsmSepFeedID_2
        '
        Me.con_tsmSepFeedID_2.Name = "con_tsmSepFeedID_2"
        Me.con_tsmSepFeedID_2.Size = New System.Drawing.Size(271, 6)
        '
        'con_tsmCopyFeed
        '
        Me.con_tsmCopyFeed.Name = "con_tsmCopyFeed"
        Me.con_tsmCopyFeed.Size = New System.Drawing.Size(274, 24)
        Me.con_tsmCopyFeed.Text = "Copy Feed"
        '
        'con_tsmUnlockFeed
        '
        Me.con_tsmUnlockFeed.Name = "con_tsmUnlockFeed"
        Me.con_tsmUnlockFeed.Size = New System.Drawing.Size(274, 24)
        Me.con_tsmUnlockFeed.Text = "Unlock Feed"
        '
        'con_tsmSepUnlockFeed
        '
        Me.con_tsmSepUnlockFeed.Name = "con_tsmSepUnlockFeed"
        Me.con_tsmSepUnlockFeed.Size = New System.Drawing.Size(271, 6)
        '
        'con_tsmReorderFarmFeeds
        '
        Me.con_tsmReorderFarmFeeds.Name = "con_tsmReorderFarmFeeds"
        Me.con_tsmReorderFarmFeeds.Size = New System.Drawing.Size(274, 24)
        Me.con_tsmReorderFarmFeeds.Text = "Reorder Farm Feeds"
        '
        'con_tsmSepReorderFeeds
        '
        Me.con_tsmSepReorderFeeds.Name = "con_tsmSepReorderFeeds"
        Me.con_tsmSepReorderFeeds.Size = New System.Drawing.Size(271, 6)
        '
        'con_tsmDeleteMultipleFeeds
        '
        Me.con_tsmDeleteMultipleFeeds.Name = "con_tsmDeleteMultipleFeeds"
        Me.con_tsmDeleteMultipleFeeds.Size = New System.Drawing.Size(274, 24)
        Me.con_tsmDeleteMultipleFeeds.Text = "Remove Multiple Feeds"
        Me.con_tsmDeleteMultipleFeeds.Visible = False
        '
        'con_tsmSepDeleteMultipleFeeds
        '
        Me.con_tsmSepDeleteMultipleFeeds.Name = "con_tsmSepDeleteMultipleFeeds"
        Me.con_tsmSepDeleteMultipleFeeds.Size = New System.Drawing.Size(271, 6)
        Me.con_tsmSepDeleteMultipleFeeds.Visible = False
        '
        'con_tsmPwdProtectFeed
        '
        Me.con_tsmPwdProtectFeed.Name = "con_tsmPwdProtectFeed"
        Me.con_tsmPwdProtectFeed.Size = New System.Drawing.Size(274, 24)
        Me.con_tsmPwdProtectFeed.Text = "Password Protect Feed"
        '
        'con_tsmSepPwdProtectFeed
        '
        Me.con_tsmSepPwdProtectFeed.Name = "con_tsmSepPwdProtectFeed"
        Me.con_tsmSepPwdProtectFeed.Size = New System.Drawing.Size(271, 6)
        '
        'con_tsmCreateAnalysisReport
        '
        Me.con_tsmCreateAnalysisReport.Name = "con_tsmCreateAnalysisReport"
        Me.con_tsmCreateAnalysisReport.Size = New System.Drawing.Size(274, 24)
        Me.con_tsmCreateAnalysisReport.Text = "Create Analysis Report"
        '
        'con_tsmBinaryFileSep
        '
        Me.con_tsmBinaryFileSep.Name = "con_tsmBinaryFileSep"
        Me.con_tsmBinaryFileSep.Size = New System.Drawing.Size(271, 6)
        '
        'con_tsmCreateBinaryFile
        '
        Me.con_tsmCreateBinaryFile.Name = "con_tsmCreateBinaryFile"
        Me.con_tsmCreateBinaryFile.Size = New System.Drawing.Size(274, 24)
        Me.con_tsmCreateBinaryFile.Text = "Create Binary File of this Feed"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(271, 6)
        '
        'con_tsmRecipesFedIn
        '
        Me.con_tsmRecipesFedIn.Name = "con_tsmRecipesFedIn"
        Me.con_tsmRecipesFedIn.Size = New System.Drawing.Size(274, 24)
        Me.con_tsmRecipesFedIn.Text = "Recipes Fed In"
        '
        'ppdFeedAnalysis
        '
        Me.ppdFeedAnalysis.ClientSize = New System.Drawing.Size(630, 414)
        Me.ppdFeedAnalysis.Icon = CType(resources.GetObject("ppdFeedAnalysis.Icon"), System.Drawing.Icon)
        Me.ppdFeedAnalysis.Name = "C1PrintPreviewDialog"
        Me.ppdFeedAnalysis.PrintPreviewControl.AvailablePreviewActions = CType(326131746L, C1.Win.C1Preview.C1PreviewActionFlags)
        Me.ppdFeedAnalysis.PrintPreviewControl.NavigationPanelVisible = False
        Me.ppdFeedAnalysis.PrintPreviewControl.PreviewPane.Document = Me.Doc
        Me.ppdFeedAnalysis.PrintPreviewControl.PreviewPane.IntegrateExternalTools = True
        Me.ppdFeedAnalysis.PrintPreviewControl.PreviewPane.ShowPageOutline = False
        Me.ppdFeedAnalysis.PrintPreviewControl.PreviewPane.ShowRulers = CType(0, C1.Win.C1Preview.ShowRulersFlags)
        Me.ppdFeedAnalysis.PrintPreviewControl.PreviewPane.TabIndex = 0
        Me.ppdFeedAnalysis.PrintPreviewControl.PreviewPane.ZoomFactor = 0.9R
        Me.ppdFeedAnalysis.PrintPreviewControl.PreviewPane.ZoomMode = CType(4, C1.Win.C1Preview.ZoomModeEnum)
        Me.ppdFeedAnalysis.PrintPreviewControl.Text = "Feed Analysis"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.File.Open.Image = CType(resources.GetObject("ppdFeedAnalysis.PrintPreviewControl.ToolBars.File.Open.Image"), System.Drawing.Image)
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.File.Open.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.File.Open.Name = "btnFileOpen"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.File.Open.Size = New System.Drawing.Size(32, 22)
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.File.Open.Tag = "C1PreviewActionEnum.FileOpen"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.File.Open.ToolTipText = "Open File"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.File.Open.Visible = False
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.File.PageSetup.Image = CType(resources.GetObject("ppdFeedAnalysis.PrintPreviewControl.ToolBars.File.PageSetup.Image"), System.Drawing.Image)
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.File.PageSetup.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.File.PageSetup.Name = "btnPageSetup"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.File.PageSetup.Size = New System.Drawing.Size(23, 22)
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.File.PageSetup.Tag = "C1PreviewActionEnum.PageSetup"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.File.PageSetup.ToolTipText = "Page Setup"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.File.PageSetup.Visible = False
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.File.Parameters.Image = CType(resources.GetObject("ppdFeedAnalysis.PrintPreviewControl.ToolBars.File.Parameters.Image"), System.Drawing.Image)
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.File.Parameters.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.File.Parameters.Name = "btnParameters"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.File.Parameters.Size = New System.Drawing.Size(29, 24)
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.File.Parameters.Tag = "C1PreviewActionEnum.Parameters"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.File.Parameters.ToolTipText = "Report Parameters"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.File.Parameters.Visible = False
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.File.Print.Image = CType(resources.GetObject("ppdFeedAnalysis.PrintPreviewControl.ToolBars.File.Print.Image"), System.Drawing.Image)
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.File.Print.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.File.Print.Name = "btnPrint"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.File.Print.Size = New System.Drawing.Size(29, 24)
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.File.Print.Tag = "C1PreviewActionEnum.Print"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.File.Print.ToolTipText = "Print"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.File.PrintLayout.Image = CType(resources.GetObject("ppdFeedAnalysis.PrintPreviewControl.ToolBars.File.PrintLayout.Image"), System.Drawing.Image)
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.File.PrintLayout.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.File.PrintLayout.Name = "btnPrintLayout"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.File.PrintLayout.Size = New System.Drawing.Size(29, 24)
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.File.PrintLayout.Tag = "C1PreviewActionEnum.PrintLayout"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.File.PrintLayout.ToolTipText = "Print Layout"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.File.PrintLayout.Visible = False
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.File.Reflow.Image = CType(resources.GetObject("ppdFeedAnalysis.PrintPreviewControl.ToolBars.File.Reflow.Image"), System.Drawing.Image)
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.File.Reflow.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.File.Reflow.Name = "btnReflow"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.File.Reflow.Size = New System.Drawing.Size(23, 22)
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.File.Reflow.Tag = "C1PreviewActionEnum.Reflow"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.File.Reflow.ToolTipText = "Reflow"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.File.Reflow.Visible = False
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.File.Stop.Image = CType(resources.GetObject("ppdFeedAnalysis.PrintPreviewControl.ToolBars.File.Stop.Image"), System.Drawing.Image)
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.File.Stop.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.File.Stop.Name = "btnStop"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.File.Stop.Size = New System.Drawing.Size(29, 24)
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.File.Stop.Tag = "C1PreviewActionEnum.Stop"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.File.Stop.ToolTipText = "Stop"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.File.Stop.Visible = False
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.GoFirst.Image = CType(resources.GetObject("ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.GoFirst.Image"), System.Drawing.Image)
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.GoFirst.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.GoFirst.Name = "btnGoFirst"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.GoFirst.Size = New System.Drawing.Size(23, 28)
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.GoFirst.Tag = "C1PreviewActionEnum.GoFirst"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.GoFirst.ToolTipText = "Go To First Page"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.GoFirst.Visible = False
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.GoLast.Image = CType(resources.GetObject("ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.GoLast.Image"), System.Drawing.Image)
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.GoLast.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.GoLast.Name = "btnGoLast"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.GoLast.Size = New System.Drawing.Size(23, 28)
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.GoLast.Tag = "C1PreviewActionEnum.GoLast"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.GoLast.ToolTipText = "Go To Last Page"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.GoLast.Visible = False
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.GoNext.Image = CType(resources.GetObject("ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.GoNext.Image"), System.Drawing.Image)
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.GoNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.GoNext.Name = "btnGoNext"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.GoNext.Size = New System.Drawing.Size(29, 24)
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.GoNext.Tag = "C1PreviewActionEnum.GoNext"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.GoNext.ToolTipText = "Go To Next Page"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.GoPrev.Image = CType(resources.GetObject("ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.GoPrev.Image"), System.Drawing.Image)
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.GoPrev.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.GoPrev.Name = "btnGoPrev"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.GoPrev.Size = New System.Drawing.Size(29, 24)
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.GoPrev.Tag = "C1PreviewActionEnum.GoPrev"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.GoPrev.ToolTipText = "Go To Previous Page"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.HistoryNext.Image = CType(resources.GetObject("ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.HistoryNext.Image"), System.Drawing.Image)
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.HistoryNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.HistoryNext.Name = "btnHistoryNext"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.HistoryNext.Size = New System.Drawing.Size(32, 28)
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.HistoryNext.Tag = "C1PreviewActionEnum.HistoryNext"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.HistoryNext.ToolTipText = "Next View"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.HistoryNext.Visible = False
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.HistoryPrev.Image = CType(resources.GetObject("ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.HistoryPrev.Image"), System.Drawing.Image)
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.HistoryPrev.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.HistoryPrev.Name = "btnHistoryPrev"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.HistoryPrev.Size = New System.Drawing.Size(32, 28)
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.HistoryPrev.Tag = "C1PreviewActionEnum.HistoryPrev"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.HistoryPrev.ToolTipText = "Previous View"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.HistoryPrev.Visible = False
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.LblOfPages.Name = "lblOfPages"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.LblOfPages.Size = New System.Drawing.Size(44, 28)
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.LblOfPages.Tag = "C1PreviewActionEnum.GoPageCount"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.LblOfPages.Text = "of 0"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.LblOfPages.Visible = False
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.LblPage.Name = "lblPage"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.LblPage.Size = New System.Drawing.Size(51, 28)
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.LblPage.Tag = "C1PreviewActionEnum.GoPageLabel"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.LblPage.Text = "Page"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.LblPage.Visible = False
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.NavigationPane.Image = CType(resources.GetObject("ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.NavigationPane.Image"), System.Drawing.Image)
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.NavigationPane.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.NavigationPane.Name = "btnNavigationPane"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.NavigationPane.Size = New System.Drawing.Size(29, 26)
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.NavigationPane.Tag = "C1PreviewActionEnum.NavigationPane"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.NavigationPane.ToolTipText = "Navigation Pane"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.NavigationPane.Visible = False
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.PageNo.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.PageNo.Name = "txtPageNo"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.PageNo.Size = New System.Drawing.Size(34, 31)
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.PageNo.Tag = "C1PreviewActionEnum.GoPageNumber"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.PageNo.Text = "1"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.PageNo.Visible = False
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.ToolTipPageNo = Nothing
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Page.Continuous.Image = CType(resources.GetObject("ppdFeedAnalysis.PrintPreviewControl.ToolBars.Page.Continuous.Image"), System.Drawing.Image)
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Page.Continuous.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Page.Continuous.Name = "btnPageContinuous"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Page.Continuous.Size = New System.Drawing.Size(23, 22)
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Page.Continuous.Tag = "C1PreviewActionEnum.PageContinuous"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Page.Continuous.ToolTipText = "Continuous View"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Page.Continuous.Visible = False
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Page.Facing.Image = CType(resources.GetObject("ppdFeedAnalysis.PrintPreviewControl.ToolBars.Page.Facing.Image"), System.Drawing.Image)
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Page.Facing.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Page.Facing.Name = "btnPageFacing"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Page.Facing.Size = New System.Drawing.Size(23, 22)
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Page.Facing.Tag = "C1PreviewActionEnum.PageFacing"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Page.Facing.ToolTipText = "Pages Facing View"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Page.Facing.Visible = False
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Page.FacingContinuous.Image = CType(resources.GetObject("ppdFeedAnalysis.PrintPreviewControl.ToolBars.Page.FacingContinuous.Image"), System.Drawing.Image)
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Page.FacingContinuous.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Page.FacingContinuous.Name = "btnPageFacingContinuous"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Page.FacingContinuous.Size = New System.Drawing.Size(23, 22)
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Page.FacingContinuous.Tag = "C1PreviewActionEnum.PageFacingContinuous"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Page.FacingContinuous.ToolTipText = "Pages Facing Continuous View"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Page.FacingContinuous.Visible = False
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Page.Single.Image = CType(resources.GetObject("ppdFeedAnalysis.PrintPreviewControl.ToolBars.Page.Single.Image"), System.Drawing.Image)
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Page.Single.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Page.Single.Name = "btnPageSingle"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Page.Single.Size = New System.Drawing.Size(23, 22)
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Page.Single.Tag = "C1PreviewActionEnum.PageSingle"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Page.Single.ToolTipText = "Single Page View"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Page.Single.Visible = False
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Search.CloseSearch.Image = CType(resources.GetObject("ppdFeedAnalysis.PrintPreviewControl.ToolBars.Search.CloseSearch.Image"), System.Drawing.Image)
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Search.CloseSearch.Name = "btnCloseSearch"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Search.CloseSearch.Size = New System.Drawing.Size(23, 22)
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Search.CloseSearch.Tag = "C1PreviewActionEnum.CloseSearch"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Search.CloseSearch.ToolTipText = "Close"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Search.CloseSearch.Visible = False
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Search.MatchCase.Name = "btnMatchCase"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Search.MatchCase.Size = New System.Drawing.Size(107, 22)
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Search.MatchCase.Tag = "C1PreviewActionEnum.MatchCase"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Search.MatchCase.Text = "Match Case"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Search.MatchCase.ToolTipText = "Search with case sensitivity"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Search.MatchCase.Visible = False
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Search.MatchWholeWord.Name = "btnMatchWholeWord"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Search.MatchWholeWord.Size = New System.Drawing.Size(77, 22)
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Search.MatchWholeWord.Tag = "C1PreviewActionEnum.MatchWholeWord"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Search.MatchWholeWord.Text = "Whole Word"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Search.MatchWholeWord.ToolTipText = "Match whole word only"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Search.MatchWholeWord.Visible = False
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Search.SearchLabel.Name = "lblSearch"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Search.SearchLabel.Size = New System.Drawing.Size(50, 22)
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Search.SearchLabel.Tag = "C1PreviewActionEnum.SearchLabel"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Search.SearchLabel.Text = "Find:"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Search.SearchLabel.Visible = False
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Search.SearchNext.Image = CType(resources.GetObject("ppdFeedAnalysis.PrintPreviewControl.ToolBars.Search.SearchNext.Image"), System.Drawing.Image)
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Search.SearchNext.Name = "btnSearchNext"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Search.SearchNext.Size = New System.Drawing.Size(23, 22)
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Search.SearchNext.Tag = "C1PreviewActionEnum.SearchNext"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Search.SearchNext.ToolTipText = "Search Next"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Search.SearchNext.Visible = False
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Search.SearchPrevious.Image = CType(resources.GetObject("ppdFeedAnalysis.PrintPreviewControl.ToolBars.Search.SearchPrevious.Image"), System.Drawing.Image)
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Search.SearchPrevious.Name = "btnSearchPrevious"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Search.SearchPrevious.Size = New System.Drawing.Size(23, 22)
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Search.SearchPrevious.Tag = "C1PreviewActionEnum.SearchPrevious"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Search.SearchPrevious.ToolTipText = "Search Previous"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Search.SearchPrevious.Visible = False
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Search.SearchText.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Search.SearchText.Name = "txtSearchText"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Search.SearchText.Size = New System.Drawing.Size(200, 25)
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Search.SearchText.Tag = "C1PreviewActionEnum.SearchText"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Search.SearchText.Visible = False
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Text.Find.Image = CType(resources.GetObject("ppdFeedAnalysis.PrintPreviewControl.ToolBars.Text.Find.Image"), System.Drawing.Image)
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Text.Find.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Text.Find.Name = "btnFind"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Text.Find.Size = New System.Drawing.Size(23, 22)
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Text.Find.Tag = "C1PreviewActionEnum.Find"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Text.Find.ToolTipText = "Find Text"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Text.Find.Visible = False
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Text.Hand.Image = CType(resources.GetObject("ppdFeedAnalysis.PrintPreviewControl.ToolBars.Text.Hand.Image"), System.Drawing.Image)
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Text.Hand.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Text.Hand.Name = "btnHandTool"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Text.Hand.Size = New System.Drawing.Size(29, 24)
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Text.Hand.Tag = "C1PreviewActionEnum.HandTool"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Text.Hand.ToolTipText = "Hand Tool"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Text.SelectText.Image = CType(resources.GetObject("ppdFeedAnalysis.PrintPreviewControl.ToolBars.Text.SelectText.Image"), System.Drawing.Image)
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Text.SelectText.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Text.SelectText.Name = "btnSelectTextTool"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Text.SelectText.Size = New System.Drawing.Size(23, 22)
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Text.SelectText.Tag = "C1PreviewActionEnum.SelectTextTool"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Text.SelectText.ToolTipText = "Text Select Tool"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Text.SelectText.Visible = False
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Zoom.ToolTipToolZoomIn = Nothing
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Zoom.ToolTipToolZoomOut = Nothing
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Zoom.ToolTipZoomFactor = Nothing
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Zoom.ZoomInTool.Image = CType(resources.GetObject("ppdFeedAnalysis.PrintPreviewControl.ToolBars.Zoom.ZoomInTool.Image"), System.Drawing.Image)
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Zoom.ZoomInTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Zoom.ZoomInTool.Name = "itemZoomInTool"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Zoom.ZoomInTool.Size = New System.Drawing.Size(193, 26)
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Zoom.ZoomInTool.Tag = "C1PreviewActionEnum.ZoomInTool"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Zoom.ZoomInTool.Text = "Zoom In Tool"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Zoom.ZoomOutTool.Image = CType(resources.GetObject("ppdFeedAnalysis.PrintPreviewControl.ToolBars.Zoom.ZoomOutTool.Image"), System.Drawing.Image)
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Zoom.ZoomOutTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Zoom.ZoomOutTool.Name = "itemZoomOutTool"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Zoom.ZoomOutTool.Size = New System.Drawing.Size(193, 26)
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Zoom.ZoomOutTool.Tag = "C1PreviewActionEnum.ZoomOutTool"
        Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Zoom.ZoomOutTool.Text = "Zoom Out Tool"
        Me.ppdFeedAnalysis.ShowInTaskbar = False
        Me.ppdFeedAnalysis.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Auto
        Me.ppdFeedAnalysis.Text = "Feed Analysis Report"
        '
        'Doc
        '
        Me.Doc.DocumentInfo.Creator = "C1Reports Engine version 2.6.20111.54306"
        '
        'panexFarmFeeds
        '
        Me.panexFarmFeeds.CanvasColor = System.Drawing.SystemColors.Control
        Me.panexFarmFeeds.ColorSchemeStyle = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.panexFarmFeeds.Controls.Add(Me.tlpFarmFeeds)
        Me.panexFarmFeeds.DisabledBackColor = System.Drawing.Color.Empty
        Me.panexFarmFeeds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panexFarmFeeds.Location = New System.Drawing.Point(0, 61)
        Me.panexFarmFeeds.Name = "panexFarmFeeds"
        Me.panexFarmFeeds.Size = New System.Drawing.Size(1777, 494)
        Me.panexFarmFeeds.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.panexFarmFeeds.Style.BackColor1.Color = System.Drawing.Color.WhiteSmoke
        Me.panexFarmFeeds.Style.BackColor2.Color = System.Drawing.Color.WhiteSmoke
        Me.panexFarmFeeds.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.panexFarmFeeds.Style.BorderColor.ColorSchemePart = CType(53, DevComponents.DotNetBar.eColorSchemePart)
        Me.panexFarmFeeds.Style.ForeColor.ColorSchemePart = CType(54, DevComponents.DotNetBar.eColorSchemePart)
        Me.panexFarmFeeds.Style.GradientAngle = 90
        Me.panexFarmFeeds.TabIndex = 3
        '
        'tlpFarmFeeds
        '
        Me.tlpFarmFeeds.ColumnCount = 3
        Me.tlpFarmFeeds.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpFarmFeeds.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpFarmFeeds.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpFarmFeeds.Controls.Add(Me.btnImportFeeds, 1, 0)
        Me.tlpFarmFeeds.Controls.Add(Me.tlpImportFeeds, 0, 0)
        Me.tlpFarmFeeds.Controls.Add(Me.tlpFeeds, 2, 0)
        Me.tlpFarmFeeds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpFarmFeeds.Location = New System.Drawing.Point(0, 0)
        Me.tlpFarmFeeds.Name = "tlpFarmFeeds"
        Me.tlpFarmFeeds.RowCount = 2
        Me.tlpFarmFeeds.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpFarmFeeds.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpFarmFeeds.Size = New System.Drawing.Size(1777, 494)
        Me.tlpFarmFeeds.TabIndex = 7
        '
        'btnImportFeeds
        '
        Me.btnImportFeeds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnImportFeeds.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.btnImportFeeds.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImportFeeds.Location = New System.Drawing.Point(870, 0)
        Me.btnImportFeeds.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.btnImportFeeds.Name = "btnImportFeeds"
        Me.tlpFarmFeeds.SetRowSpan(Me.btnImportFeeds, 2)
        Me.btnImportFeeds.Size = New System.Drawing.Size(36, 494)
        Me.btnImportFeeds.TabIndex = 37
        Me.btnImportFeeds.Text = "IMPORT "
        Me.btnImportFeeds.UseVisualStyleBackColor = True
        '
        'tlpImportFeeds
        '
        Me.tlpImportFeeds.BackColor = System.Drawing.Color.Transparent
        Me.tlpImportFeeds.ColumnCount = 9
        Me.tlpImportFeeds.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.tlpImportFeeds.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.tlpImportFeeds.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.tlpImportFeeds.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.tlpImportFeeds.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.tlpImportFeeds.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.tlpImportFeeds.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.tlpImportFeeds.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.tlpImportFeeds.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.tlpImportFeeds.Controls.Add(Me.cboSearchIn, 0, 1)
        Me.tlpImportFeeds.Controls.Add(Me.lblSearchIn, 0, 0)
        Me.tlpImportFeeds.Controls.Add(Me.btnTransferAll, 0, 4)
        Me.tlpImportFeeds.Controls.Add(Me.prgAvailableFeeds, 0, 3)
        Me.tlpImportFeeds.Controls.Add(Me.fpFeedbankFeeds, 0, 2)
        Me.tlpImportFeeds.Controls.Add(Me.cboFeedType_FeedbankFeeds, 6, 1)
        Me.tlpImportFeeds.Controls.Add(Me.lblFeedType_Search, 6, 0)
        Me.tlpImportFeeds.Controls.Add(Me.lblSearchFor, 3, 0)
        Me.tlpImportFeeds.Controls.Add(Me.txtSearchFor, 3, 1)
        Me.tlpImportFeeds.Controls.Add(Me.tlpColumnsToShow, 3, 4)
        Me.tlpImportFeeds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpImportFeeds.Location = New System.Drawing.Point(3, 3)
        Me.tlpImportFeeds.Name = "tlpImportFeeds"
        Me.tlpImportFeeds.RowCount = 5
        Me.tlpFarmFeeds.SetRowSpan(Me.tlpImportFeeds, 2)
        Me.tlpImportFeeds.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpImportFeeds.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpImportFeeds.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpImportFeeds.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 15.0!))
        Me.tlpImportFeeds.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.tlpImportFeeds.Size = New System.Drawing.Size(862, 488)
        Me.tlpImportFeeds.TabIndex = 36
        '
        'cboSearchIn
        '
        Me.tlpImportFeeds.SetColumnSpan(Me.cboSearchIn, 3)
        Me.cboSearchIn.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboSearchIn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSearchIn.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSearchIn.FormattingEnabled = True
        Me.cboSearchIn.Location = New System.Drawing.Point(5, 36)
        Me.cboSearchIn.Margin = New System.Windows.Forms.Padding(5, 6, 5, 5)
        Me.cboSearchIn.Name = "cboSearchIn"
        Me.cboSearchIn.Size = New System.Drawing.Size(275, 28)
        Me.cboSearchIn.TabIndex = 47
        '
        'lblSearchIn
        '
        Me.lblSearchIn.AutoSize = True
        Me.tlpImportFeeds.SetColumnSpan(Me.lblSearchIn, 3)
        Me.lblSearchIn.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSearchIn.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearchIn.ForeColor = System.Drawing.Color.Black
        Me.lblSearchIn.Location = New System.Drawing.Point(5, 5)
        Me.lblSearchIn.Margin = New System.Windows.Forms.Padding(5)
        Me.lblSearchIn.Name = "lblSearchIn"
        Me.lblSearchIn.Size = New System.Drawing.Size(275, 20)
        Me.lblSearchIn.TabIndex = 46
        Me.lblSearchIn.Text = "Search In"
        Me.lblSearchIn.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnTransferAll
        '
        Me.tlpImportFeeds.SetColumnSpan(Me.btnTransferAll, 3)
        Me.btnTransferAll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnTransferAll.Location = New System.Drawing.Point(5, 438)
        Me.btnTransferAll.Margin = New System.Windows.Forms.Padding(5, 10, 5, 10)
        Me.btnTransferAll.Name = "btnTransferAll"
        Me.btnTransferAll.Size = New System.Drawing.Size(275, 40)
        Me.btnTransferAll.TabIndex = 45
        Me.btnTransferAll.Text = "Transfer All"
        Me.btnTransferAll.UseVisualStyleBackColor = True
        '
        'prgAvailableFeeds
        '
        Me.tlpImportFeeds.SetColumnSpan(Me.prgAvailableFeeds, 8)
        Me.prgAvailableFeeds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.prgAvailableFeeds.Location = New System.Drawing.Point(3, 416)
        Me.prgAvailableFeeds.Name = "prgAvailableFeeds"
        Me.prgAvailableFeeds.Size = New System.Drawing.Size(754, 9)
        Me.prgAvailableFeeds.TabIndex = 44
        '
        'fpFeedbankFeeds
        '
        Me.fpFeedbankFeeds.AccessibleDescription = ""
        Me.fpFeedbankFeeds.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tlpImportFeeds.SetColumnSpan(Me.fpFeedbankFeeds, 9)
        Me.fpFeedbankFeeds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fpFeedbankFeeds.EditModePermanent = True
        Me.fpFeedbankFeeds.EditModeReplace = True
        Me.fpFeedbankFeeds.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.fpFeedbankFeeds.Location = New System.Drawing.Point(5, 75)
        Me.fpFeedbankFeeds.Margin = New System.Windows.Forms.Padding(5)
        Me.fpFeedbankFeeds.Name = "fpFeedbankFeeds"
        Me.fpFeedbankFeeds.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.fpFeedbankFeeds_Sheet1})
        Me.fpFeedbankFeeds.Size = New System.Drawing.Size(852, 333)
        Me.fpFeedbankFeeds.TabIndex = 43
        Me.fpFeedbankFeeds.TabStripPolicy = FarPoint.Win.Spread.TabStripPolicy.Always
        Me.fpFeedbankFeeds.TabStripRatio = 0.9R
        TipAppearance2.BackColor = System.Drawing.SystemColors.Info
        TipAppearance2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        TipAppearance2.ForeColor = System.Drawing.SystemColors.InfoText
        Me.fpFeedbankFeeds.TextTipAppearance = TipAppearance2
        Me.fpFeedbankFeeds.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.fpFeedbankFeeds.VisualStyles = FarPoint.Win.VisualStyles.On
        '
        'fpFeedbankFeeds_Sheet1
        '
        Me.fpFeedbankFeeds_Sheet1.Reset()
        Me.fpFeedbankFeeds_Sheet1.SheetName = "Sheet1"
        Me.fpFeedbankFeeds_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.fpFeedbankFeeds_Sheet1.ActiveSkin = New FarPoint.Win.Spread.SheetSkin("dotCattleSkin", System.Drawing.Color.White, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Color.LightGray, FarPoint.Win.Spread.GridLines.Both, System.Drawing.Color.WhiteSmoke, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Color.Empty, False, False, False, False, False, True, False, True, "HeaderDefault", "", "HeaderDefault", "DataAreaDefault", "HeaderDefault")
        Me.fpFeedbankFeeds_Sheet1.ColumnFooter.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.fpFeedbankFeeds_Sheet1.ColumnFooter.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeedbankFeeds_Sheet1.ColumnFooter.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeedbankFeeds_Sheet1.ColumnFooter.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.fpFeedbankFeeds_Sheet1.ColumnFooter.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.fpFeedbankFeeds_Sheet1.ColumnFooter.DefaultStyle.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.fpFeedbankFeeds_Sheet1.ColumnFooter.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.fpFeedbankFeeds_Sheet1.ColumnFooterSheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeedbankFeeds_Sheet1.ColumnFooterSheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeedbankFeeds_Sheet1.ColumnFooterSheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.fpFeedbankFeeds_Sheet1.ColumnFooterSheetCornerStyle.Parent = "HeaderDefault"
        Me.fpFeedbankFeeds_Sheet1.ColumnFooterSheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.fpFeedbankFeeds_Sheet1.ColumnFooterSheetCornerStyle.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.fpFeedbankFeeds_Sheet1.ColumnHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.fpFeedbankFeeds_Sheet1.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fpFeedbankFeeds_Sheet1.ColumnHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeedbankFeeds_Sheet1.ColumnHeader.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.fpFeedbankFeeds_Sheet1.ColumnHeader.DefaultStyle.Locked = False
        Me.fpFeedbankFeeds_Sheet1.ColumnHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.fpFeedbankFeeds_Sheet1.ColumnHeader.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.fpFeedbankFeeds_Sheet1.ColumnHeader.DefaultStyle.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.fpFeedbankFeeds_Sheet1.ColumnHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.fpFeedbankFeeds_Sheet1.FilterBar.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeedbankFeeds_Sheet1.FilterBar.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeedbankFeeds_Sheet1.FilterBar.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.fpFeedbankFeeds_Sheet1.FilterBar.DefaultStyle.Parent = "FilterBarEnhanced"
        Me.fpFeedbankFeeds_Sheet1.FilterBar.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.fpFeedbankFeeds_Sheet1.FilterBar.DefaultStyle.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.fpFeedbankFeeds_Sheet1.FilterBarHeaderStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeedbankFeeds_Sheet1.FilterBarHeaderStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeedbankFeeds_Sheet1.FilterBarHeaderStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.fpFeedbankFeeds_Sheet1.FilterBarHeaderStyle.Parent = "RowHeaderEnhanced"
        Me.fpFeedbankFeeds_Sheet1.FilterBarHeaderStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.fpFeedbankFeeds_Sheet1.FilterBarHeaderStyle.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.fpFeedbankFeeds_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.fpFeedbankFeeds_Sheet1.RowHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.fpFeedbankFeeds_Sheet1.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fpFeedbankFeeds_Sheet1.RowHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeedbankFeeds_Sheet1.RowHeader.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.fpFeedbankFeeds_Sheet1.RowHeader.DefaultStyle.Locked = False
        Me.fpFeedbankFeeds_Sheet1.RowHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.fpFeedbankFeeds_Sheet1.RowHeader.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.fpFeedbankFeeds_Sheet1.RowHeader.DefaultStyle.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.fpFeedbankFeeds_Sheet1.RowHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.fpFeedbankFeeds_Sheet1.Rows.Default.Height = 21.0!
        Me.fpFeedbankFeeds_Sheet1.SelectionPolicy = CType(1, FarPoint.Win.Spread.Model.SelectionPolicy)
        Me.fpFeedbankFeeds_Sheet1.SheetCornerStyle.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fpFeedbankFeeds_Sheet1.SheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeedbankFeeds_Sheet1.SheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.fpFeedbankFeeds_Sheet1.SheetCornerStyle.Locked = False
        Me.fpFeedbankFeeds_Sheet1.SheetCornerStyle.Parent = "HeaderDefault"
        Me.fpFeedbankFeeds_Sheet1.SheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.fpFeedbankFeeds_Sheet1.SheetCornerStyle.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.fpFeedbankFeeds_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'cboFeedType_FeedbankFeeds
        '
        Me.tlpImportFeeds.SetColumnSpan(Me.cboFeedType_FeedbankFeeds, 3)
        Me.cboFeedType_FeedbankFeeds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboFeedType_FeedbankFeeds.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFeedType_FeedbankFeeds.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboFeedType_FeedbankFeeds.FormattingEnabled = True
        Me.cboFeedType_FeedbankFeeds.Location = New System.Drawing.Point(575, 36)
        Me.cboFeedType_FeedbankFeeds.Margin = New System.Windows.Forms.Padding(5, 6, 5, 5)
        Me.cboFeedType_FeedbankFeeds.Name = "cboFeedType_FeedbankFeeds"
        Me.cboFeedType_FeedbankFeeds.Size = New System.Drawing.Size(282, 28)
        Me.cboFeedType_FeedbankFeeds.TabIndex = 2
        '
        'lblFeedType_Search
        '
        Me.lblFeedType_Search.AutoSize = True
        Me.tlpImportFeeds.SetColumnSpan(Me.lblFeedType_Search, 3)
        Me.lblFeedType_Search.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFeedType_Search.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFeedType_Search.ForeColor = System.Drawing.Color.Black
        Me.lblFeedType_Search.Location = New System.Drawing.Point(575, 5)
        Me.lblFeedType_Search.Margin = New System.Windows.Forms.Padding(5)
        Me.lblFeedType_Search.Name = "lblFeedType_Search"
        Me.lblFeedType_Search.Size = New System.Drawing.Size(282, 20)
        Me.lblFeedType_Search.TabIndex = 2
        Me.lblFeedType_Search.Text = "Feed Type"
        Me.lblFeedType_Search.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblSearchFor
        '
        Me.lblSearchFor.AutoSize = True
        Me.tlpImportFeeds.SetColumnSpan(Me.lblSearchFor, 3)
        Me.lblSearchFor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSearchFor.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearchFor.ForeColor = System.Drawing.Color.Black
        Me.lblSearchFor.Location = New System.Drawing.Point(290, 5)
        Me.lblSearchFor.Margin = New System.Windows.Forms.Padding(5)
        Me.lblSearchFor.Name = "lblSearchFor"
        Me.lblSearchFor.Size = New System.Drawing.Size(275, 20)
        Me.lblSearchFor.TabIndex = 0
        Me.lblSearchFor.Text = "Search For"
        Me.lblSearchFor.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'txtSearchFor
        '
        Me.tlpImportFeeds.SetColumnSpan(Me.txtSearchFor, 3)
        Me.txtSearchFor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtSearchFor.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSearchFor.Location = New System.Drawing.Point(290, 36)
        Me.txtSearchFor.Margin = New System.Windows.Forms.Padding(5, 6, 5, 5)
        Me.txtSearchFor.Name = "txtSearchFor"
        Me.txtSearchFor.Size = New System.Drawing.Size(275, 27)
        Me.txtSearchFor.TabIndex = 1
        '
        'tlpColumnsToShow
        '
        Me.tlpColumnsToShow.ColumnCount = 4
        Me.tlpImportFeeds.SetColumnSpan(Me.tlpColumnsToShow, 6)
        Me.tlpColumnsToShow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpColumnsToShow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpColumnsToShow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpColumnsToShow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpColumnsToShow.Controls.Add(Me.chkFBs_Mill_ID, 3, 1)
        Me.tlpColumnsToShow.Controls.Add(Me.lblFBs_Mill_ID, 3, 0)
        Me.tlpColumnsToShow.Controls.Add(Me.lblFBs_Feedbank, 0, 0)
        Me.tlpColumnsToShow.Controls.Add(Me.lblFBs_FeedType, 1, 0)
        Me.tlpColumnsToShow.Controls.Add(Me.lblFBs_SourceID, 2, 0)
        Me.tlpColumnsToShow.Controls.Add(Me.chkFBs_Feedbank, 0, 1)
        Me.tlpColumnsToShow.Controls.Add(Me.chkFBs_FeedType, 1, 1)
        Me.tlpColumnsToShow.Controls.Add(Me.chkFBs_SourceID, 2, 1)
        Me.tlpColumnsToShow.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpColumnsToShow.Location = New System.Drawing.Point(285, 428)
        Me.tlpColumnsToShow.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpColumnsToShow.Name = "tlpColumnsToShow"
        Me.tlpColumnsToShow.RowCount = 2
        Me.tlpColumnsToShow.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpColumnsToShow.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpColumnsToShow.Size = New System.Drawing.Size(577, 60)
        Me.tlpColumnsToShow.TabIndex = 48
        '
        'chkFBs_Mill_ID
        '
        Me.chkFBs_Mill_ID.AutoSize = True
        Me.chkFBs_Mill_ID.CheckAlign = System.Drawing.ContentAlignment.TopCenter
        Me.chkFBs_Mill_ID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkFBs_Mill_ID.Location = New System.Drawing.Point(435, 33)
        Me.chkFBs_Mill_ID.Name = "chkFBs_Mill_ID"
        Me.chkFBs_Mill_ID.Size = New System.Drawing.Size(139, 24)
        Me.chkFBs_Mill_ID.TabIndex = 8
        Me.chkFBs_Mill_ID.UseVisualStyleBackColor = True
        '
        'lblFBs_Mill_ID
        '
        Me.lblFBs_Mill_ID.AutoSize = True
        Me.lblFBs_Mill_ID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFBs_Mill_ID.Location = New System.Drawing.Point(433, 1)
        Me.lblFBs_Mill_ID.Margin = New System.Windows.Forms.Padding(1, 1, 1, 5)
        Me.lblFBs_Mill_ID.Name = "lblFBs_Mill_ID"
        Me.lblFBs_Mill_ID.Size = New System.Drawing.Size(143, 24)
        Me.lblFBs_Mill_ID.TabIndex = 7
        Me.lblFBs_Mill_ID.Text = "Source ID"
        Me.lblFBs_Mill_ID.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblFBs_Feedbank
        '
        Me.lblFBs_Feedbank.AutoSize = True
        Me.lblFBs_Feedbank.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFBs_Feedbank.Location = New System.Drawing.Point(1, 1)
        Me.lblFBs_Feedbank.Margin = New System.Windows.Forms.Padding(1, 1, 1, 5)
        Me.lblFBs_Feedbank.Name = "lblFBs_Feedbank"
        Me.lblFBs_Feedbank.Size = New System.Drawing.Size(142, 24)
        Me.lblFBs_Feedbank.TabIndex = 1
        Me.lblFBs_Feedbank.Text = "Feedbank"
        Me.lblFBs_Feedbank.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblFBs_FeedType
        '
        Me.lblFBs_FeedType.AutoSize = True
        Me.lblFBs_FeedType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFBs_FeedType.Location = New System.Drawing.Point(145, 1)
        Me.lblFBs_FeedType.Margin = New System.Windows.Forms.Padding(1, 1, 1, 5)
        Me.lblFBs_FeedType.Name = "lblFBs_FeedType"
        Me.lblFBs_FeedType.Size = New System.Drawing.Size(142, 24)
        Me.lblFBs_FeedType.TabIndex = 2
        Me.lblFBs_FeedType.Text = "Feed Type"
        Me.lblFBs_FeedType.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblFBs_SourceID
        '
        Me.lblFBs_SourceID.AutoSize = True
        Me.lblFBs_SourceID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFBs_SourceID.Location = New System.Drawing.Point(289, 1)
        Me.lblFBs_SourceID.Margin = New System.Windows.Forms.Padding(1, 1, 1, 5)
        Me.lblFBs_SourceID.Name = "lblFBs_SourceID"
        Me.lblFBs_SourceID.Size = New System.Drawing.Size(142, 24)
        Me.lblFBs_SourceID.TabIndex = 3
        Me.lblFBs_SourceID.Text = "Source ID"
        Me.lblFBs_SourceID.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'chkFBs_Feedbank
        '
        Me.chkFBs_Feedbank.AutoSize = True
        Me.chkFBs_Feedbank.CheckAlign = System.Drawing.ContentAlignment.TopCenter
        Me.chkFBs_Feedbank.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkFBs_Feedbank.Location = New System.Drawing.Point(3, 33)
        Me.chkFBs_Feedbank.Name = "chkFBs_Feedbank"
        Me.chkFBs_Feedbank.Size = New System.Drawing.Size(138, 24)
        Me.chkFBs_Feedbank.TabIndex = 4
        Me.chkFBs_Feedbank.UseVisualStyleBackColor = True
        '
        'chkFBs_FeedType
        '
        Me.chkFBs_FeedType.AutoSize = True
        Me.chkFBs_FeedType.CheckAlign = System.Drawing.ContentAlignment.TopCenter
        Me.chkFBs_FeedType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkFBs_FeedType.Location = New System.Drawing.Point(147, 33)
        Me.chkFBs_FeedType.Name = "chkFBs_FeedType"
        Me.chkFBs_FeedType.Size = New System.Drawing.Size(138, 24)
        Me.chkFBs_FeedType.TabIndex = 5
        Me.chkFBs_FeedType.UseVisualStyleBackColor = True
        '
        'chkFBs_SourceID
        '
        Me.chkFBs_SourceID.AutoSize = True
        Me.chkFBs_SourceID.CheckAlign = System.Drawing.ContentAlignment.TopCenter
        Me.chkFBs_SourceID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkFBs_SourceID.Location = New System.Drawing.Point(291, 33)
        Me.chkFBs_SourceID.Name = "chkFBs_SourceID"
        Me.chkFBs_SourceID.Size = New System.Drawing.Size(138, 24)
        Me.chkFBs_SourceID.TabIndex = 6
        Me.chkFBs_SourceID.UseVisualStyleBackColor = True
        '
        'tlpFeeds
        '
        Me.tlpFeeds.ColumnCount = 6
        Me.tlpFeeds.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpFeeds.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.tlpFeeds.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 175.0!))
        Me.tlpFeeds.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpFeeds.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.tlpFeeds.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpFeeds.Controls.Add(Me.lblFeedType, 0, 0)
        Me.tlpFeeds.Controls.Add(Me.cboFeedType, 2, 0)
        Me.tlpFeeds.Controls.Add(Me.fpFeeds_Simple, 0, 1)
        Me.tlpFeeds.Controls.Add(Me.tlpFeeds_Expanded, 0, 2)
        Me.tlpFeeds.Controls.Add(Me.chkExpandedView, 4, 0)
        Me.tlpFeeds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpFeeds.Location = New System.Drawing.Point(911, 3)
        Me.tlpFeeds.Name = "tlpFeeds"
        Me.tlpFeeds.RowCount = 3
        Me.tlpFarmFeeds.SetRowSpan(Me.tlpFeeds, 2)
        Me.tlpFeeds.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpFeeds.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpFeeds.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpFeeds.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpFeeds.Size = New System.Drawing.Size(863, 488)
        Me.tlpFeeds.TabIndex = 7
        '
        'lblFeedType
        '
        Me.lblFeedType.AutoSize = True
        Me.tlpFeeds.SetColumnSpan(Me.lblFeedType, 2)
        Me.lblFeedType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFeedType.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFeedType.ForeColor = System.Drawing.Color.Black
        Me.lblFeedType.Location = New System.Drawing.Point(5, 5)
        Me.lblFeedType.Margin = New System.Windows.Forms.Padding(5)
        Me.lblFeedType.Name = "lblFeedType"
        Me.lblFeedType.Size = New System.Drawing.Size(199, 30)
        Me.lblFeedType.TabIndex = 41
        Me.lblFeedType.Text = "Feed Type"
        Me.lblFeedType.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboFeedType
        '
        Me.cboFeedType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboFeedType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFeedType.FormattingEnabled = True
        Me.cboFeedType.Location = New System.Drawing.Point(214, 8)
        Me.cboFeedType.Margin = New System.Windows.Forms.Padding(5, 8, 5, 5)
        Me.cboFeedType.Name = "cboFeedType"
        Me.cboFeedType.Size = New System.Drawing.Size(165, 24)
        Me.cboFeedType.TabIndex = 38
        '
        'fpFeeds_Simple
        '
        Me.fpFeeds_Simple.AccessibleDescription = ""
        Me.tlpFeeds.SetColumnSpan(Me.fpFeeds_Simple, 6)
        Me.fpFeeds_Simple.ContextMenuStrip = Me.FarmFeedsContextMenuStrip
        Me.fpFeeds_Simple.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fpFeeds_Simple.EditModePermanent = True
        Me.fpFeeds_Simple.EditModeReplace = True
        Me.fpFeeds_Simple.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.fpFeeds_Simple.Location = New System.Drawing.Point(3, 43)
        Me.fpFeeds_Simple.Name = "fpFeeds_Simple"
        Me.fpFeeds_Simple.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.fpFeeds_Simple_Sheet1})
        Me.fpFeeds_Simple.Size = New System.Drawing.Size(857, 218)
        Me.fpFeeds_Simple.TabIndex = 36
        Me.fpFeeds_Simple.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'fpFeeds_Simple_Sheet1
        '
        Me.fpFeeds_Simple_Sheet1.Reset()
        Me.fpFeeds_Simple_Sheet1.SheetName = "Sheet1"
        Me.fpFeeds_Simple_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.fpFeeds_Simple_Sheet1.ColumnFooter.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Simple_Sheet1.ColumnFooter.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Simple_Sheet1.ColumnFooterSheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Simple_Sheet1.ColumnFooterSheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Simple_Sheet1.ColumnHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.fpFeeds_Simple_Sheet1.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Simple_Sheet1.ColumnHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Simple_Sheet1.FilterBarHeaderStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Simple_Sheet1.FilterBarHeaderStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Simple_Sheet1.RowHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.fpFeeds_Simple_Sheet1.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Simple_Sheet1.RowHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Simple_Sheet1.Rows.Default.Height = 21.0!
        Me.fpFeeds_Simple_Sheet1.SelectionPolicy = CType(1, FarPoint.Win.Spread.Model.SelectionPolicy)
        Me.fpFeeds_Simple_Sheet1.SheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Simple_Sheet1.SheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Simple_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'tlpFeeds_Expanded
        '
        Me.tlpFeeds_Expanded.ColumnCount = 2
        Me.tlpFeeds.SetColumnSpan(Me.tlpFeeds_Expanded, 6)
        Me.tlpFeeds_Expanded.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpFeeds_Expanded.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpFeeds_Expanded.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpFeeds_Expanded.Controls.Add(Me.lblMassCheck, 1, 1)
        Me.tlpFeeds_Expanded.Controls.Add(Me.lblInfo, 0, 1)
        Me.tlpFeeds_Expanded.Controls.Add(Me.fpFeeds_Expanded, 0, 0)
        Me.tlpFeeds_Expanded.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpFeeds_Expanded.Location = New System.Drawing.Point(3, 267)
        Me.tlpFeeds_Expanded.Name = "tlpFeeds_Expanded"
        Me.tlpFeeds_Expanded.RowCount = 2
        Me.tlpFeeds_Expanded.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpFeeds_Expanded.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tlpFeeds_Expanded.Size = New System.Drawing.Size(857, 218)
        Me.tlpFeeds_Expanded.TabIndex = 40
        '
        'lblMassCheck
        '
        Me.lblMassCheck.AutoSize = True
        Me.lblMassCheck.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblMassCheck.ForeColor = System.Drawing.Color.Black
        Me.lblMassCheck.Location = New System.Drawing.Point(431, 196)
        Me.lblMassCheck.Margin = New System.Windows.Forms.Padding(3)
        Me.lblMassCheck.Name = "lblMassCheck"
        Me.lblMassCheck.Size = New System.Drawing.Size(423, 19)
        Me.lblMassCheck.TabIndex = 43
        Me.lblMassCheck.Text = "Mass Check = 100%"
        Me.lblMassCheck.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblMassCheck.Visible = False
        '
        'lblInfo
        '
        Me.lblInfo.AutoSize = True
        Me.lblInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblInfo.ForeColor = System.Drawing.Color.Black
        Me.lblInfo.Location = New System.Drawing.Point(3, 196)
        Me.lblInfo.Margin = New System.Windows.Forms.Padding(3)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(422, 19)
        Me.lblInfo.TabIndex = 42
        Me.lblInfo.Text = "Info"
        Me.lblInfo.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblInfo.Visible = False
        '
        'fpFeeds_Expanded
        '
        Me.fpFeeds_Expanded.AccessibleDescription = "fpFeeds_Expanded, Other, Row 0, Column 0, "
        Me.tlpFeeds_Expanded.SetColumnSpan(Me.fpFeeds_Expanded, 2)
        Me.fpFeeds_Expanded.ContextMenuStrip = Me.FarmFeedsContextMenuStrip
        Me.fpFeeds_Expanded.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fpFeeds_Expanded.EditModePermanent = True
        Me.fpFeeds_Expanded.EditModeReplace = True
        Me.fpFeeds_Expanded.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fpFeeds_Expanded.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.fpFeeds_Expanded.Location = New System.Drawing.Point(3, 3)
        Me.fpFeeds_Expanded.Name = "fpFeeds_Expanded"
        Me.fpFeeds_Expanded.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Cells Or FarPoint.Win.Spread.SelectionBlockOptions.Columns
        Me.fpFeeds_Expanded.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.fpFeeds_Expanded_QuickView, Me.fpFeeds_Expanded_PRT, Me.fpFeeds_Expanded_CHO, Me.fpFeeds_Expanded_Fat, Me.fpFeeds_Expanded_AA, Me.fpFeeds_Expanded_MacroMin, Me.fpFeeds_Expanded_MicroMin, Me.fpFeeds_Expanded_VIT, Me.fpFeeds_Expanded_Rates, Me.fpFeeds_Expanded_IDs, Me.fpFeeds_Expanded_IDs_FAs, Me.fpFeeds_Expanded_Additives, Me.fpFeeds_Expanded_BioAvails, Me.fpFeeds_Expanded_TabularValues, Me.fpFeeds_Expanded_Mycotoxins, Me.fpFeeds_Expanded_Other, Me.fpFeeds_Expanded_OptDefaults, Me.fpFeeds_Expanded_DefaultAmounts})
        Me.fpFeeds_Expanded.Size = New System.Drawing.Size(851, 187)
        Me.fpFeeds_Expanded.TabIndex = 41
        Me.fpFeeds_Expanded.TabStop = False
        Me.fpFeeds_Expanded.TabStripInsertTab = False
        Me.fpFeeds_Expanded.TabStripPlacement = FarPoint.Win.Spread.TabStripPlacement.Bottom
        Me.fpFeeds_Expanded.TabStripPolicy = FarPoint.Win.Spread.TabStripPolicy.AsNeeded
        Me.fpFeeds_Expanded.TabStripRatio = 1.0R
        Me.fpFeeds_Expanded.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'fpFeeds_Expanded_QuickView
        '
        Me.fpFeeds_Expanded_QuickView.Reset()
        Me.fpFeeds_Expanded_QuickView.SheetName = "Quick View"
        Me.fpFeeds_Expanded_QuickView.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.fpFeeds_Expanded_QuickView.ColumnFooter.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_QuickView.ColumnFooter.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_QuickView.ColumnFooterSheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_QuickView.ColumnFooterSheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_QuickView.ColumnHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.fpFeeds_Expanded_QuickView.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_QuickView.ColumnHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_QuickView.FilterBarHeaderStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_QuickView.FilterBarHeaderStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_QuickView.RowHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.fpFeeds_Expanded_QuickView.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_QuickView.RowHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_QuickView.Rows.Default.Height = 21.0!
        Me.fpFeeds_Expanded_QuickView.SelectionPolicy = CType(1, FarPoint.Win.Spread.Model.SelectionPolicy)
        Me.fpFeeds_Expanded_QuickView.SheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_QuickView.SheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_QuickView.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'fpFeeds_Expanded_PRT
        '
        Me.fpFeeds_Expanded_PRT.Reset()
        Me.fpFeeds_Expanded_PRT.SheetName = "PRT"
        Me.fpFeeds_Expanded_PRT.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.fpFeeds_Expanded_PRT.ColumnFooter.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_PRT.ColumnFooter.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_PRT.ColumnFooterSheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_PRT.ColumnFooterSheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_PRT.ColumnHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.fpFeeds_Expanded_PRT.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_PRT.ColumnHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_PRT.FilterBarHeaderStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_PRT.FilterBarHeaderStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_PRT.RowHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.fpFeeds_Expanded_PRT.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_PRT.RowHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_PRT.Rows.Default.Height = 21.0!
        Me.fpFeeds_Expanded_PRT.SelectionPolicy = CType(1, FarPoint.Win.Spread.Model.SelectionPolicy)
        Me.fpFeeds_Expanded_PRT.SheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_PRT.SheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_PRT.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'fpFeeds_Expanded_CHO
        '
        Me.fpFeeds_Expanded_CHO.Reset()
        Me.fpFeeds_Expanded_CHO.SheetName = "CHO"
        Me.fpFeeds_Expanded_CHO.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.fpFeeds_Expanded_CHO.ColumnFooter.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_CHO.ColumnFooter.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_CHO.ColumnFooterSheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_CHO.ColumnFooterSheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_CHO.ColumnHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.fpFeeds_Expanded_CHO.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_CHO.ColumnHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_CHO.FilterBarHeaderStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_CHO.FilterBarHeaderStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_CHO.RowHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.fpFeeds_Expanded_CHO.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_CHO.RowHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_CHO.Rows.Default.Height = 21.0!
        Me.fpFeeds_Expanded_CHO.SelectionPolicy = CType(1, FarPoint.Win.Spread.Model.SelectionPolicy)
        Me.fpFeeds_Expanded_CHO.SheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_CHO.SheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_CHO.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'fpFeeds_Expanded_Fat
        '
        Me.fpFeeds_Expanded_Fat.Reset()
        Me.fpFeeds_Expanded_Fat.SheetName = "Fat"
        Me.fpFeeds_Expanded_Fat.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.fpFeeds_Expanded_Fat.ColumnFooter.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_Fat.ColumnFooter.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_Fat.ColumnFooterSheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_Fat.ColumnFooterSheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_Fat.ColumnHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.fpFeeds_Expanded_Fat.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_Fat.ColumnHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_Fat.FilterBarHeaderStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_Fat.FilterBarHeaderStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_Fat.RowHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.fpFeeds_Expanded_Fat.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_Fat.RowHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_Fat.Rows.Default.Height = 21.0!
        Me.fpFeeds_Expanded_Fat.SelectionPolicy = CType(1, FarPoint.Win.Spread.Model.SelectionPolicy)
        Me.fpFeeds_Expanded_Fat.SheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_Fat.SheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_Fat.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'fpFeeds_Expanded_AA
        '
        Me.fpFeeds_Expanded_AA.Reset()
        Me.fpFeeds_Expanded_AA.SheetName = "AA"
        Me.fpFeeds_Expanded_AA.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.fpFeeds_Expanded_AA.ColumnFooter.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_AA.ColumnFooter.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_AA.ColumnFooterSheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_AA.ColumnFooterSheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_AA.ColumnHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.fpFeeds_Expanded_AA.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_AA.ColumnHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_AA.FilterBarHeaderStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_AA.FilterBarHeaderStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_AA.RowHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.fpFeeds_Expanded_AA.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_AA.RowHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_AA.Rows.Default.Height = 21.0!
        Me.fpFeeds_Expanded_AA.SelectionPolicy = CType(1, FarPoint.Win.Spread.Model.SelectionPolicy)
        Me.fpFeeds_Expanded_AA.SheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_AA.SheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_AA.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'fpFeeds_Expanded_MacroMin
        '
        Me.fpFeeds_Expanded_MacroMin.Reset()
        Me.fpFeeds_Expanded_MacroMin.SheetName = "Macro Min."
        Me.fpFeeds_Expanded_MacroMin.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.fpFeeds_Expanded_MacroMin.ColumnFooter.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_MacroMin.ColumnFooter.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_MacroMin.ColumnFooterSheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_MacroMin.ColumnFooterSheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_MacroMin.ColumnHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.fpFeeds_Expanded_MacroMin.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_MacroMin.ColumnHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_MacroMin.FilterBarHeaderStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_MacroMin.FilterBarHeaderStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_MacroMin.RowHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.fpFeeds_Expanded_MacroMin.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_MacroMin.RowHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_MacroMin.Rows.Default.Height = 21.0!
        Me.fpFeeds_Expanded_MacroMin.SelectionPolicy = CType(1, FarPoint.Win.Spread.Model.SelectionPolicy)
        Me.fpFeeds_Expanded_MacroMin.SheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_MacroMin.SheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_MacroMin.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'fpFeeds_Expanded_MicroMin
        '
        Me.fpFeeds_Expanded_MicroMin.Reset()
        Me.fpFeeds_Expanded_MicroMin.SheetName = "Micro Min."
        Me.fpFeeds_Expanded_MicroMin.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.fpFeeds_Expanded_MicroMin.ColumnFooter.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_MicroMin.ColumnFooter.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_MicroMin.ColumnFooterSheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_MicroMin.ColumnFooterSheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_MicroMin.ColumnHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.fpFeeds_Expanded_MicroMin.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_MicroMin.ColumnHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_MicroMin.FilterBarHeaderStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_MicroMin.FilterBarHeaderStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_MicroMin.RowHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.fpFeeds_Expanded_MicroMin.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_MicroMin.RowHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_MicroMin.Rows.Default.Height = 21.0!
        Me.fpFeeds_Expanded_MicroMin.SelectionPolicy = CType(1, FarPoint.Win.Spread.Model.SelectionPolicy)
        Me.fpFeeds_Expanded_MicroMin.SheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_MicroMin.SheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_MicroMin.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'fpFeeds_Expanded_VIT
        '
        Me.fpFeeds_Expanded_VIT.Reset()
        Me.fpFeeds_Expanded_VIT.SheetName = "VIT"
        Me.fpFeeds_Expanded_VIT.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.fpFeeds_Expanded_VIT.ColumnFooter.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_VIT.ColumnFooter.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_VIT.ColumnFooterSheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_VIT.ColumnFooterSheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_VIT.ColumnHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.fpFeeds_Expanded_VIT.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_VIT.ColumnHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_VIT.FilterBarHeaderStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_VIT.FilterBarHeaderStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_VIT.RowHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.fpFeeds_Expanded_VIT.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_VIT.RowHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_VIT.Rows.Default.Height = 21.0!
        Me.fpFeeds_Expanded_VIT.SelectionPolicy = CType(1, FarPoint.Win.Spread.Model.SelectionPolicy)
        Me.fpFeeds_Expanded_VIT.SheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_VIT.SheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_VIT.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'fpFeeds_Expanded_Rates
        '
        Me.fpFeeds_Expanded_Rates.Reset()
        Me.fpFeeds_Expanded_Rates.SheetName = "Rates"
        Me.fpFeeds_Expanded_Rates.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.fpFeeds_Expanded_Rates.ColumnFooter.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_Rates.ColumnFooter.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_Rates.ColumnFooterSheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_Rates.ColumnFooterSheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_Rates.ColumnHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.fpFeeds_Expanded_Rates.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_Rates.ColumnHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_Rates.FilterBarHeaderStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_Rates.FilterBarHeaderStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_Rates.RowHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.fpFeeds_Expanded_Rates.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_Rates.RowHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_Rates.Rows.Default.Height = 21.0!
        Me.fpFeeds_Expanded_Rates.SelectionPolicy = CType(1, FarPoint.Win.Spread.Model.SelectionPolicy)
        Me.fpFeeds_Expanded_Rates.SheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_Rates.SheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_Rates.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'fpFeeds_Expanded_IDs
        '
        Me.fpFeeds_Expanded_IDs.Reset()
        Me.fpFeeds_Expanded_IDs.SheetName = "IDs - CHO & PRT"
        Me.fpFeeds_Expanded_IDs.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.fpFeeds_Expanded_IDs.ColumnFooter.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_IDs.ColumnFooter.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_IDs.ColumnFooterSheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_IDs.ColumnFooterSheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_IDs.ColumnHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.fpFeeds_Expanded_IDs.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_IDs.ColumnHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_IDs.FilterBarHeaderStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_IDs.FilterBarHeaderStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_IDs.RowHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.fpFeeds_Expanded_IDs.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_IDs.RowHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_IDs.Rows.Default.Height = 21.0!
        Me.fpFeeds_Expanded_IDs.SelectionPolicy = CType(1, FarPoint.Win.Spread.Model.SelectionPolicy)
        Me.fpFeeds_Expanded_IDs.SheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_IDs.SheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_IDs.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'fpFeeds_Expanded_IDs_FAs
        '
        Me.fpFeeds_Expanded_IDs_FAs.Reset()
        Me.fpFeeds_Expanded_IDs_FAs.SheetName = "IDs - FAs"
        Me.fpFeeds_Expanded_IDs_FAs.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.fpFeeds_Expanded_IDs_FAs.ColumnFooter.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_IDs_FAs.ColumnFooter.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_IDs_FAs.ColumnFooterSheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_IDs_FAs.ColumnFooterSheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_IDs_FAs.ColumnHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.fpFeeds_Expanded_IDs_FAs.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_IDs_FAs.ColumnHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_IDs_FAs.FilterBarHeaderStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_IDs_FAs.FilterBarHeaderStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_IDs_FAs.RowHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.fpFeeds_Expanded_IDs_FAs.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_IDs_FAs.RowHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_IDs_FAs.Rows.Default.Height = 21.0!
        Me.fpFeeds_Expanded_IDs_FAs.SelectionPolicy = CType(1, FarPoint.Win.Spread.Model.SelectionPolicy)
        Me.fpFeeds_Expanded_IDs_FAs.SheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_IDs_FAs.SheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_IDs_FAs.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'fpFeeds_Expanded_Additives
        '
        Me.fpFeeds_Expanded_Additives.Reset()
        Me.fpFeeds_Expanded_Additives.SheetName = "Additives"
        Me.fpFeeds_Expanded_Additives.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.fpFeeds_Expanded_Additives.ColumnFooter.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_Additives.ColumnFooter.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_Additives.ColumnFooterSheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_Additives.ColumnFooterSheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_Additives.ColumnHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.fpFeeds_Expanded_Additives.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_Additives.ColumnHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_Additives.FilterBarHeaderStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_Additives.FilterBarHeaderStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_Additives.RowHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.fpFeeds_Expanded_Additives.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_Additives.RowHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_Additives.Rows.Default.Height = 21.0!
        Me.fpFeeds_Expanded_Additives.SelectionPolicy = CType(1, FarPoint.Win.Spread.Model.SelectionPolicy)
        Me.fpFeeds_Expanded_Additives.SheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_Additives.SheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_Additives.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'fpFeeds_Expanded_BioAvails
        '
        Me.fpFeeds_Expanded_BioAvails.Reset()
        Me.fpFeeds_Expanded_BioAvails.SheetName = "BioAvails"
        Me.fpFeeds_Expanded_BioAvails.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.fpFeeds_Expanded_BioAvails.ColumnFooter.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_BioAvails.ColumnFooter.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_BioAvails.ColumnFooterSheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_BioAvails.ColumnFooterSheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_BioAvails.ColumnHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.fpFeeds_Expanded_BioAvails.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_BioAvails.ColumnHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_BioAvails.FilterBarHeaderStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_BioAvails.FilterBarHeaderStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_BioAvails.RowHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.fpFeeds_Expanded_BioAvails.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_BioAvails.RowHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_BioAvails.Rows.Default.Height = 21.0!
        Me.fpFeeds_Expanded_BioAvails.SelectionPolicy = CType(1, FarPoint.Win.Spread.Model.SelectionPolicy)
        Me.fpFeeds_Expanded_BioAvails.SheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_BioAvails.SheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_BioAvails.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'fpFeeds_Expanded_TabularValues
        '
        Me.fpFeeds_Expanded_TabularValues.Reset()
        Me.fpFeeds_Expanded_TabularValues.SheetName = "Tabular Values"
        Me.fpFeeds_Expanded_TabularValues.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.fpFeeds_Expanded_TabularValues.ColumnFooter.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_TabularValues.ColumnFooter.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_TabularValues.ColumnFooterSheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_TabularValues.ColumnFooterSheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_TabularValues.ColumnHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.fpFeeds_Expanded_TabularValues.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_TabularValues.ColumnHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_TabularValues.FilterBarHeaderStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_TabularValues.FilterBarHeaderStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_TabularValues.RowHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.fpFeeds_Expanded_TabularValues.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_TabularValues.RowHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_TabularValues.Rows.Default.Height = 21.0!
        Me.fpFeeds_Expanded_TabularValues.SelectionPolicy = CType(1, FarPoint.Win.Spread.Model.SelectionPolicy)
        Me.fpFeeds_Expanded_TabularValues.SheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_TabularValues.SheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_TabularValues.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'fpFeeds_Expanded_Mycotoxins
        '
        Me.fpFeeds_Expanded_Mycotoxins.Reset()
        Me.fpFeeds_Expanded_Mycotoxins.SheetName = "Mycotoxins"
        Me.fpFeeds_Expanded_Mycotoxins.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.fpFeeds_Expanded_Mycotoxins.ColumnFooter.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_Mycotoxins.ColumnFooter.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_Mycotoxins.ColumnFooterSheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_Mycotoxins.ColumnFooterSheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_Mycotoxins.ColumnHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.fpFeeds_Expanded_Mycotoxins.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_Mycotoxins.ColumnHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_Mycotoxins.FilterBarHeaderStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_Mycotoxins.FilterBarHeaderStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_Mycotoxins.RowHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.fpFeeds_Expanded_Mycotoxins.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_Mycotoxins.RowHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_Mycotoxins.Rows.Default.Height = 21.0!
        Me.fpFeeds_Expanded_Mycotoxins.SelectionPolicy = CType(1, FarPoint.Win.Spread.Model.SelectionPolicy)
        Me.fpFeeds_Expanded_Mycotoxins.SheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_Mycotoxins.SheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_Mycotoxins.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'fpFeeds_Expanded_Other
        '
        Me.fpFeeds_Expanded_Other.Reset()
        Me.fpFeeds_Expanded_Other.SheetName = "Other"
        Me.fpFeeds_Expanded_Other.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.fpFeeds_Expanded_Other.ColumnFooter.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_Other.ColumnFooter.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_Other.ColumnFooterSheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_Other.ColumnFooterSheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_Other.ColumnHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.fpFeeds_Expanded_Other.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_Other.ColumnHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_Other.FilterBarHeaderStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_Other.FilterBarHeaderStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_Other.RowHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.fpFeeds_Expanded_Other.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_Other.RowHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_Other.Rows.Default.Height = 21.0!
        Me.fpFeeds_Expanded_Other.SelectionPolicy = CType(1, FarPoint.Win.Spread.Model.SelectionPolicy)
        Me.fpFeeds_Expanded_Other.SheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_Other.SheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_Other.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'fpFeeds_Expanded_OptDefaults
        '
        Me.fpFeeds_Expanded_OptDefaults.Reset()
        Me.fpFeeds_Expanded_OptDefaults.SheetName = "Opt Defaults"
        Me.fpFeeds_Expanded_OptDefaults.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.fpFeeds_Expanded_OptDefaults.ColumnFooter.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_OptDefaults.ColumnFooter.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_OptDefaults.ColumnFooterSheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_OptDefaults.ColumnFooterSheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_OptDefaults.ColumnHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.fpFeeds_Expanded_OptDefaults.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_OptDefaults.ColumnHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_OptDefaults.FilterBarHeaderStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_OptDefaults.FilterBarHeaderStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_OptDefaults.RowHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.fpFeeds_Expanded_OptDefaults.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_OptDefaults.RowHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_OptDefaults.Rows.Default.Height = 21.0!
        Me.fpFeeds_Expanded_OptDefaults.SelectionPolicy = CType(1, FarPoint.Win.Spread.Model.SelectionPolicy)
        Me.fpFeeds_Expanded_OptDefaults.SheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_OptDefaults.SheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_OptDefaults.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'fpFeeds_Expanded_DefaultAmounts
        '
        Me.fpFeeds_Expanded_DefaultAmounts.Reset()
        Me.fpFeeds_Expanded_DefaultAmounts.SheetName = "Default Amounts"
        Me.fpFeeds_Expanded_DefaultAmounts.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.fpFeeds_Expanded_DefaultAmounts.ColumnFooter.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_DefaultAmounts.ColumnFooter.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_DefaultAmounts.ColumnFooterSheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_DefaultAmounts.ColumnFooterSheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_DefaultAmounts.ColumnHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.fpFeeds_Expanded_DefaultAmounts.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_DefaultAmounts.ColumnHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_DefaultAmounts.FilterBarHeaderStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_DefaultAmounts.FilterBarHeaderStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_DefaultAmounts.RowHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.fpFeeds_Expanded_DefaultAmounts.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_DefaultAmounts.RowHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_DefaultAmounts.Rows.Default.Height = 21.0!
        Me.fpFeeds_Expanded_DefaultAmounts.SelectionPolicy = CType(1, FarPoint.Win.Spread.Model.SelectionPolicy)
        Me.fpFeeds_Expanded_DefaultAmounts.SheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_DefaultAmounts.SheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeeds_Expanded_DefaultAmounts.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'chkExpandedView
        '
        Me.chkExpandedView.AutoSize = True
        Me.chkExpandedView.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkExpandedView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkExpandedView.ForeColor = System.Drawing.Color.Black
        Me.chkExpandedView.Location = New System.Drawing.Point(608, 5)
        Me.chkExpandedView.Margin = New System.Windows.Forms.Padding(5)
        Me.chkExpandedView.Name = "chkExpandedView"
        Me.chkExpandedView.Size = New System.Drawing.Size(140, 30)
        Me.chkExpandedView.TabIndex = 42
        Me.chkExpandedView.Text = "Expanded View"
        Me.chkExpandedView.UseVisualStyleBackColor = True
        '
        'commandCheckBox
        '
        Me.commandCheckBox.Name = "commandCheckBox"
        Me.commandCheckBox.Text = "Don't show this message again."
        '
        'frmFarmFeeds
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1777, 555)
        Me.Controls.Add(Me.panexFarmFeeds)
        Me.Controls.Add(Me.FeedsBar)
        Me.MinimumSize = New System.Drawing.Size(998, 597)
        Me.Name = "frmFarmFeeds"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Feeds"
        CType(Me.FeedsBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FarmFeedsContextMenuStrip.ResumeLayout(False)
        CType(Me.ppdFeedAnalysis.PrintPreviewControl.PreviewPane, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ppdFeedAnalysis.PrintPreviewControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ppdFeedAnalysis.PrintPreviewControl.ResumeLayout(False)
        Me.ppdFeedAnalysis.PrintPreviewControl.PerformLayout()
        Me.ppdFeedAnalysis.ResumeLayout(False)
        CType(Me.Doc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panexFarmFeeds.ResumeLayout(False)
        Me.tlpFarmFeeds.ResumeLayout(False)
        Me.tlpImportFeeds.ResumeLayout(False)
        Me.tlpImportFeeds.PerformLayout()
        CType(Me.fpFeedbankFeeds, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpFeedbankFeeds_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tlpColumnsToShow.ResumeLayout(False)
        Me.tlpColumnsToShow.PerformLayout()
        Me.tlpFeeds.ResumeLayout(False)
        Me.tlpFeeds.PerformLayout()
        CType(Me.fpFeeds_Simple, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpFeeds_Simple_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tlpFeeds_Expanded.ResumeLayout(False)
        Me.tlpFeeds_Expanded.PerformLayout()
        CType(Me.fpFeeds_Expanded, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpFeeds_Expanded_QuickView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpFeeds_Expanded_PRT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpFeeds_Expanded_CHO, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpFeeds_Expanded_Fat, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpFeeds_Expanded_AA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpFeeds_Expanded_MacroMin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpFeeds_Expanded_MicroMin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpFeeds_Expanded_VIT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpFeeds_Expanded_Rates, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpFeeds_Expanded_IDs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpFeeds_Expanded_IDs_FAs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpFeeds_Expanded_Additives, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpFeeds_Expanded_BioAvails, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpFeeds_Expanded_TabularValues, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpFeeds_Expanded_Mycotoxins, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpFeeds_Expanded_Other, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpFeeds_Expanded_OptDefaults, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpFeeds_Expanded_DefaultAmounts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class

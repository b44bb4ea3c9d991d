Imports combit
Imports DevComponents.DotNetBar

Partial Class frmRecipes
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart7()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRecipes))
        Me.tsmAutoEvaluate.CheckState = System.Windows.Forms.CheckState.Checked
        Me.tsmAutoEvaluate.Name = "tsmAutoEvaluate"
        Me.tsmAutoEvaluate.Size = New System.Drawing.Size(328, 26)
        Me.tsmAutoEvaluate.Text = "Auto-Evaluate"
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        Me.ToolStripSeparator18.Size = New System.Drawing.Size(325, 6)
        '
        'tsmCreateRecipe
        '
        Me.tsmCreateRecipe.Image = CType(resources.GetObject("tsmCreateRecipe.Image"), System.Drawing.Image)
        Me.tsmCreateRecipe.Name = "tsmCreateRecipe"
        Me.tsmCreateRecipe.Size = New System.Drawing.Size(328, 26)
        Me.tsmCreateRecipe.Text = "Create New Recipe For ..."
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(325, 6)
        '
        'tsmAddRemoveFeeds
        '
        Me.tsmAddRemoveFeeds.Name = "tsmAddRemoveFeeds"
        Me.tsmAddRemoveFeeds.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.tsmAddRemoveFeeds.Size = New System.Drawing.Size(328, 26)
        Me.tsmAddRemoveFeeds.Text = "Add/Remove Feeds"
        '
        'tsmCreateComposite
        '
        Me.tsmCreateComposite.Name = "tsmCreateComposite"
        Me.tsmCreateComposite.Size = New System.Drawing.Size(328, 26)
        Me.tsmCreateComposite.Text = "Create Composite From This Recipe"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(325, 6)
        '
        'tsmAssignRecipe
        '
        Me.tsmAssignRecipe.Name = "tsmAssignRecipe"
        Me.tsmAssignRecipe.Size = New System.Drawing.Size(328, 26)
        Me.tsmAssignRecipe.Text = "Feed This Recipe To ..."
        '
        'tsmSelectRecipe
        '
        Me.tsmSelectRecipe.Name = "tsmSelectRecipe"
        Me.tsmSelectRecipe.Size = New System.Drawing.Size(328, 26)
        Me.tsmSelectRecipe.Text = "Go To Recipe For ..."
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(325, 6)
        '
        'tsmCopyRecipe
        '
        Me.tsmCopyRecipe.Image = CType(resources.GetObject("tsmCopyRecipe.Image"), System.Drawing.Image)
        Me.tsmCopyRecipe.Name = "tsmCopyRecipe"
        Me.tsmCopyRecipe.Size = New System.Drawing.Size(328, 26)
        Me.tsmCopyRecipe.Text = "Copy This  Recipe and Feed To ..."
        '
        'tsmRenameRecipe
        '
        Me.tsmRenameRecipe.Name = "tsmRenameRecipe"
        Me.tsmRenameRecipe.Size = New System.Drawing.Size(328, 26)
        Me.tsmRenameRecipe.Text = "Rename This Recipe"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(325, 6)
        '
        'tsmReorderRecipeFeeds
        '
        Me.tsmReorderRecipeFeeds.Name = "tsmReorderRecipeFeeds"
        Me.tsmReorderRecipeFeeds.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.tsmReorderRecipeFeeds.Size = New System.Drawing.Size(328, 26)
        Me.tsmReorderRecipeFeeds.Text = "Reorder Recipe Feeds"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(325, 6)
        '
        'tsmRationResultsReport
        '
        Me.tsmRationResultsReport.Name = "tsmRationResultsReport"
        Me.tsmRationResultsReport.Size = New System.Drawing.Size(328, 26)
        Me.tsmRationResultsReport.Text = "View Ration Results Report"
        '
        'tsmSimpleRecipeReport
        '
        Me.tsmSimpleRecipeReport.Name = "tsmSimpleRecipeReport"
        Me.tsmSimpleRecipeReport.Size = New System.Drawing.Size(328, 26)
        Me.tsmSimpleRecipeReport.Text = "View Simple Recipe Report"
        '
        'tsmSumResReport
        '
        Me.tsmSumResReport.Name = "tsmSumResReport"
        Me.tsmSumResReport.Size = New System.Drawing.Size(328, 26)
        Me.tsmSumResReport.Text = "View Summary Results Report"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(325, 6)
        '
        'tsmDeleteRecipe
        '
        Me.tsmDeleteRecipe.Image = CType(resources.GetObject("tsmDeleteRecipe.Image"), System.Drawing.Image)
        Me.tsmDeleteRecipe.Name = "tsmDeleteRecipe"
        Me.tsmDeleteRecipe.Size = New System.Drawing.Size(328, 26)
        Me.tsmDeleteRecipe.Text = "DeleteThis Recipe"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(325, 6)
        '
        'tsmCloseForm
        '
        Me.tsmCloseForm.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.tsmCloseForm.MergeIndex = 3
        Me.tsmCloseForm.Name = "tsmCloseForm"
        Me.tsmCloseForm.Size = New System.Drawing.Size(328, 26)
        Me.tsmCloseForm.Text = "Close Recipes"
        '
        'dnbmRecipes
        '
        Me.dnbmRecipes.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.F1)
        Me.dnbmRecipes.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlC)
        Me.dnbmRecipes.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlA)
        Me.dnbmRecipes.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlV)
        Me.dnbmRecipes.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlX)
        Me.dnbmRecipes.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlZ)
        Me.dnbmRecipes.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlY)
        Me.dnbmRecipes.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.Del)
        Me.dnbmRecipes.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.Ins)
        Me.dnbmRecipes.BottomDockSite = Me.DockSite4
        Me.dnbmRecipes.EnableFullSizeDock = False
        Me.dnbmRecipes.LeftDockSite = Me.DockSite1
        Me.dnbmRecipes.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.dnbmRecipes.ParentForm = Me
        Me.dnbmRecipes.RightDockSite = Me.DockSite2
        Me.dnbmRecipes.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.dnbmRecipes.ToolbarBottomDockSite = Me.DockSite8
        Me.dnbmRecipes.ToolbarLeftDockSite = Me.DockSite5
        Me.dnbmRecipes.ToolbarRightDockSite = Me.DockSite6
        Me.dnbmRecipes.ToolbarTopDockSite = Me.DockSite7
        Me.dnbmRecipes.TopDockSite = Me.DockSite3
        '
        'DockSite4
        '
        Me.DockSite4.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.DockSite4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.DockSite4.DocumentDockContainer = New DevComponents.DotNetBar.DocumentDockContainer
        Me.DockSite4.Location = New System.Drawing.Point(0, 581)
        Me.DockSite4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DockSite4.Name = "DockSite4"
        Me.DockSite4.Size = New System.Drawing.Size(1182, 0)
        Me.DockSite4.TabIndex = 31
        Me.DockSite4.TabStop = False
        '
        'DockSite1
        '
        Me.DockSite1.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.DockSite1.Dock = System.Windows.Forms.DockStyle.Left
        Me.DockSite1.DocumentDockContainer = New DevComponents.DotNetBar.DocumentDockContainer
        Me.DockSite1.Location = New System.Drawing.Point(0, 64)
        Me.DockSite1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DockSite1.Name = "DockSite1"
        Me.DockSite1.Size = New System.Drawing.Size(0, 517)
        Me.DockSite1.TabIndex = 28
        Me.DockSite1.TabStop = False
        '
        'DockSite2
        '
        Me.DockSite2.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.DockSite2.Dock = System.Windows.Forms.DockStyle.Right
        Me.DockSite2.DocumentDockContainer = New DevComponents.DotNetBar.DocumentDockContainer
        Me.DockSite2.Location = New System.Drawing.Point(1182, 64)
        Me.DockSite2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DockSite2.Name = "DockSite2"
        Me.DockSite2.Size = New System.Drawing.Size(0, 517)
        Me.DockSite2.TabIndex = 29
        Me.DockSite2.TabStop = False
        '
        'DockSite8
        '
        Me.DockSite8.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.DockSite8.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.DockSite8.Location = New System.Drawing.Point(0, 581)
        Me.DockSite8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DockSite8.Name = "DockSite8"
        Me.DockSite8.Size = New System.Drawing.Size(1182, 0)
        Me.DockSite8.TabIndex = 35
        Me.DockSite8.TabStop = False
        '
        'DockSite5
        '
        Me.DockSite5.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.DockSite5.Dock = System.Windows.Forms.DockStyle.Left
        Me.DockSite5.Location = New System.Drawing.Point(0, 64)
        Me.DockSite5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DockSite5.Name = "DockSite5"
        Me.DockSite5.Size = New System.Drawing.Size(0, 517)
        Me.DockSite5.TabIndex = 32
        Me.DockSite5.TabStop = False
        '
        'DockSite6
        '
        Me.DockSite6.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.DockSite6.Dock = System.Windows.Forms.DockStyle.Right
        Me.DockSite6.Location = New System.Drawing.Point(1182, 64)
        Me.DockSite6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DockSite6.Name = "DockSite6"
        Me.DockSite6.Size = New System.Drawing.Size(0, 517)
        Me.DockSite6.TabIndex = 33
        Me.DockSite6.TabStop = False
        '
        'DockSite7
        '
        Me.DockSite7.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.DockSite7.Controls.Add(Me.barRecipes)
        Me.DockSite7.Dock = System.Windows.Forms.DockStyle.Top
        Me.DockSite7.Location = New System.Drawing.Point(0, 0)
        Me.DockSite7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DockSite7.Name = "DockSite7"
        Me.DockSite7.Size = New System.Drawing.Size(1182, 64)
        Me.DockSite7.TabIndex = 34
        Me.DockSite7.TabStop = False
        '
        'barRecipes
        '
        Me.barRecipes.AccessibleDescription = "Bar1 (barRecipes)"
        Me.barRecipes.AccessibleName = "Bar1"
        Me.barRecipes.AccessibleRole = System.Windows.Forms.AccessibleRole.ToolBar
        Me.barRecipes.Dock = System.Windows.Forms.DockStyle.Top
        Me.barRecipes.DockSide = DevComponents.DotNetBar.eDockSide.Top
        Me.barRecipes.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.barRecipes.ImageSize = DevComponents.DotNetBar.eBarImageSize.Medium
        Me.barRecipes.IsMaximized = False
        Me.barRecipes.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.cbtnRationShot, Me.cbtnManageRecipes, Me.cbtnManageFeeds, Me.cbtnOptimizeInRecipe, Me.cbtnManageComposites, Me.cbtnManageOutputs, Me.cbtnTools, Me.cbtnPrintOutput, Me.contSanpshots, Me.cbtnResetOptFeedCosts, Me.cbtnSetFeedCostsToOptCosts, Me.cbtnOptimize, Me.cbtnOptRationShot, Me.cbtnAcceptOptSolution, Me.cbtnAcceptOptReturn, Me.cbtnBlank})
        Me.barRecipes.ItemSpacing = 5
        Me.barRecipes.Location = New System.Drawing.Point(0, 0)
        Me.barRecipes.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.barRecipes.Name = "barRecipes"
        Me.barRecipes.Size = New System.Drawing.Size(1182, 79)
        Me.barRecipes.Stretch = True
        Me.barRecipes.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.barRecipes.TabIndex = 0
        Me.barRecipes.TabStop = False
        '
        'cbtnRationShot
        '
        Me.cbtnRationShot.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.cbtnRationShot.Image = CType(resources.GetObject("cbtnRationShot.Image"), System.Drawing.Image)
        Me.cbtnRationShot.ImagePaddingHorizontal = 1
        Me.cbtnRationShot.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.cbtnRationShot.Name = "cbtnRationShot"
        Me.cbtnRationShot.Stretch = True
        Me.cbtnRationShot.Text = "Ration Shot"
        '
        'cbtnManageRecipes
        '
        Me.cbtnManageRecipes.AutoExpandOnClick = True
        Me.cbtnManageRecipes.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.cbtnManageRecipes.Image = CType(resources.GetObject("cbtnManageRecipes.Image"), System.Drawing.Image)
        Me.cbtnManageRecipes.ImagePaddingHorizontal = 1
        Me.cbtnManageRecipes.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.cbtnManageRecipes.Name = "cbtnManageRecipes"
        Me.cbtnManageRecipes.Stretch = True
        Me.cbtnManageRecipes.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.tbtnCreateRecipe, Me.tbtnFeedThisRecipeTo, Me.tbtnGoToRecipeFor, Me.tbtnCopyThisRecipeAndFeedTo, Me.tbtnRenameRecipe, Me.tbtnDeleteRecipe})
        Me.cbtnManageRecipes.Text = "Manage Recipes"
        '
        'tbtnCreateRecipe
        '
        Me.tbtnCreateRecipe.Name = "tbtnCreateRecipe"
        Me.tbtnCreateRecipe.Text = "Create Recipe"
        '
        'tbtnFeedThisRecipeTo
        '
        Me.tbtnFeedThisRecipeTo.BeginGroup = True
        Me.tbtnFeedThisRecipeTo.Name = "tbtnFeedThisRecipeTo"
        Me.tbtnFeedThisRecipeTo.Text = "Feed This Recipe To..."
        '
        'tbtnGoToRecipeFor
        '
        Me.tbtnGoToRecipeFor.Name = "tbtnGoToRecipeFor"
        Me.tbtnGoToRecipeFor.Text = "Go To Recipe For..."
        '
        'tbtnCopyThisRecipeAndFeedTo
        '
        Me.tbtnCopyThisRecipeAndFeedTo.Name = "tbtnCopyThisRecipeAndFeedTo"
        Me.tbtnCopyThisRecipeAndFeedTo.Text = "Copy This Recipe And Feed To..."
        '
        'tbtnRenameRecipe
        '
        Me.tbtnRenameRecipe.BeginGroup = True
        Me.tbtnRenameRecipe.Name = "tbtnRenameRecipe"
        Me.tbtnRenameRecipe.Text = "Rename Recipe"
        '
        'tbtnDeleteRecipe
        '
        Me.tbtnDeleteRecipe.Name = "tbtnDeleteRecipe"
        Me.tbtnDeleteRecipe.Text = "Delete Recipe"
        '
        'cbtnManageFeeds
        '
        Me.cbtnManageFeeds.AutoExpandOnClick = True
        Me.cbtnManageFeeds.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.cbtnManageFeeds.Image = My.Resources.Resources.Carbohydrates
        Me.cbtnManageFeeds.ImagePaddingHorizontal = 1
        Me.cbtnManageFeeds.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.cbtnManageFeeds.Name = "cbtnManageFeeds"
        Me.cbtnManageFeeds.Stretch = True
        Me.cbtnManageFeeds.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.cbtnAddRemoveFeeds, Me.cbtnReorderRationFeeds, Me.cbtnDeleteFeed, Me.cbtnRemoveUnfedFeeds})
        Me.cbtnManageFeeds.Text = "Manage Feeds"
        '
        'cbtnAddRemoveFeeds
        '
        Me.cbtnAddRemoveFeeds.ImagePaddingHorizontal = 1
        Me.cbtnAddRemoveFeeds.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.cbtnAddRemoveFeeds.Name = "cbtnAddRemoveFeeds"
        Me.cbtnAddRemoveFeeds.Stretch = True
        Me.cbtnAddRemoveFeeds.Text = "Add/Remove Feeds"
        '
        'cbtnReorderRationFeeds
        '
        Me.cbtnReorderRationFeeds.ImagePaddingHorizontal = 1
        Me.cbtnReorderRationFeeds.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.cbtnReorderRationFeeds.Name = "cbtnReorderRationFeeds"
        Me.cbtnReorderRationFeeds.Stretch = True
        Me.cbtnReorderRationFeeds.Text = "Reorder Feeds"
        '
        'cbtnDeleteFeed
        '
        Me.cbtnDeleteFeed.AutoExpandOnClick = True
        Me.cbtnDeleteFeed.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.cbtnDeleteFeed.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.cbtnDeleteFeed.Name = "cbtnDeleteFeed"
        Me.cbtnDeleteFeed.Stretch = True
        Me.cbtnDeleteFeed.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.tbtnDeleteFromRecipe, Me.tbtnDeleteFromFarm})
        Me.cbtnDeleteFeed.Text = "Delete Feed"
        '
        'tbtnDeleteFromRecipe
        '
        Me.tbtnDeleteFromRecipe.BeginGroup = True
        Me.tbtnDeleteFromRecipe.Name = "tbtnDeleteFromRecipe"
        Me.tbtnDeleteFromRecipe.Text = "Delete From Recipe..."
        '
        'tbtnDeleteFromFarm
        '
        Me.tbtnDeleteFromFarm.Name = "tbtnDeleteFromFarm"
        Me.tbtnDeleteFromFarm.Text = "Delete From Farm..."
        '
        'cbtnRemoveUnfedFeeds
        '
        Me.cbtnRemoveUnfedFeeds.BeginGroup = True
        Me.cbtnRemoveUnfedFeeds.Name = "cbtnRemoveUnfedFeeds"
        Me.cbtnRemoveUnfedFeeds.Text = "Remove Un-Fed Feeds"
        '
        'cbtnOptimizeInRecipe
        '
        Me.cbtnOptimizeInRecipe.AutoExpandOnClick = True
        Me.cbtnOptimizeInRecipe.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.cbtnOptimizeInRecipe.Image = CType(resources.GetObject("cbtnOptimizeInRecipe.Image"), System.Drawing.Image)
        Me.cbtnOptimizeInRecipe.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.cbtnOptimizeInRecipe.Name = "cbtnOptimizeInRecipe"
        Me.cbtnOptimizeInRecipe.Stretch = True
        Me.cbtnOptimizeInRecipe.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.tbtnRunOptimizer, Me.tbtnParametrics, Me.tbtnSetFeedConstraints, Me.tbtnOptFCs_DM, Me.tbtnOptFCs_AF})
        Me.cbtnOptimizeInRecipe.Text = "Optimizer Options"
        '
        'tbtnRunOptimizer
        '
        Me.tbtnRunOptimizer.Name = "tbtnRunOptimizer"
        Me.tbtnRunOptimizer.Text = "Run Standard Optimizer"
        '
        'tbtnParametrics
        '
        Me.tbtnParametrics.Name = "tbtnParametrics"
        Me.tbtnParametrics.Text = "Optimize with Parametrics"
        '
        'tbtnSetFeedConstraints
        '
        Me.tbtnSetFeedConstraints.BeginGroup = True
        Me.tbtnSetFeedConstraints.Name = "tbtnSetFeedConstraints"
        Me.tbtnSetFeedConstraints.Text = "Set All Feed Constraints"
        Me.tbtnSetFeedConstraints.Visible = False
        '
        'tbtnOptFCs_DM
        '
        Me.tbtnOptFCs_DM.BeginGroup = True
        Me.tbtnOptFCs_DM.Name = "tbtnOptFCs_DM"
        Me.tbtnOptFCs_DM.Text = "Opt. FCs (DM)"
        '
        'tbtnOptFCs_AF
        '
        Me.tbtnOptFCs_AF.Name = "tbtnOptFCs_AF"
        Me.tbtnOptFCs_AF.Text = "Opt. FCs (AF)"
        '
        'cbtnManageComposites
        '
        Me.cbtnManageComposites.AutoExpandOnClick = True
        Me.cbtnManageComposites.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.cbtnManageComposites.Image = CType(resources.GetObject("cbtnManageComposites.Image"), System.Drawing.Image)
        Me.cbtnManageComposites.ImagePaddingHorizontal = 1
        Me.cbtnManageComposites.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.cbtnManageComposites.Name = "cbtnManageComposites"
        Me.cbtnManageComposites.Stretch = True
        Me.cbtnManageComposites.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.tbtnCreateComposite, Me.tbtnDecomposeComposite, Me.tbtnRemixComposite, Me.tbtnCompositeReport, Me.tbtnRationMixReport})
        Me.cbtnManageComposites.Text = "Manage Composites"
        '
        'tbtnCreateComposite
        '
        Me.tbtnCreateComposite.Name = "tbtnCreateComposite"
        Me.tbtnCreateComposite.Text = "Create"
        '
        'tbtnDecomposeComposite
        '
        Me.tbtnDecomposeComposite.Name = "tbtnDecomposeComposite"
        Me.tbtnDecomposeComposite.Text = "Decompose"
        '
        'tbtnRemixComposite
        '
        Me.tbtnRemixComposite.Name = "tbtnRemixComposite"
        Me.tbtnRemixComposite.Text = "Remix"
        '
        'tbtnCompositeReport
        '
        Me.tbtnCompositeReport.Name = "tbtnCompositeReport"
        Me.tbtnCompositeReport.Text = "Composite Report"
        '
        'tbtnRationMixReport
        '
        Me.tbtnRationMixReport.Name = "tbtnRationMixReport"
        Me.tbtnRationMixReport.Text = "Formulation Mix Report"
        '
        'cbtnManageOutputs
        '
        Me.cbtnManageOutputs.AutoExpandOnClick = True
        Me.cbtnManageOutputs.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.cbtnManageOutputs.Image = CType(resources.GetObject("cbtnManageOutputs.Image"), System.Drawing.Image)
        Me.cbtnManageOutputs.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.cbtnManageOutputs.Name = "cbtnManageOutputs"
        Me.cbtnManageOutputs.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.cbtnShowAllOutputs, Me.cbtnShowSafeMinMax, Me.cbtnShowWarningSettings, Me.cbtnApply_RO_Template, Me.cbtnSearch_ROs, Me.cbtnReorderROs, Me.cbtnSetAsDefaults, Me.cbtnApplyDefaults, Me.cbtnResetOutputsToJALNENEXDefaults, Me.cbtnResetOutputsOrderToJALNENEXDefaults, Me.cbtnNutrContsReport})
        Me.cbtnManageOutputs.Text = "Manage Outputs"
        '
        'cbtnShowAllOutputs
        '
        Me.cbtnShowAllOutputs.Name = "cbtnShowAllOutputs"
        Me.cbtnShowAllOutputs.Text = "Show All Outputs"
        '
        'cbtnShowSafeMinMax
        '
        Me.cbtnShowSafeMinMax.Name = "cbtnShowSafeMinMax"
        Me.cbtnShowSafeMinMax.Text = "Show Safe Min/Max Values"
        '
        'cbtnShowWarningSettings
        '
        Me.cbtnShowWarningSettings.Name = "cbtnShowWarningSettings"
        Me.cbtnShowWarningSettings.Text = "Show Warning Settings"
        '
        'cbtnApply_RO_Template
        '
        Me.cbtnApply_RO_Template.BeginGroup = True
        Me.cbtnApply_RO_Template.Name = "cbtnApply_RO_Template"
        Me.cbtnApply_RO_Template.Text = "R.O. Templates"
        '
        'cbtnSearch_ROs
        '
        Me.cbtnSearch_ROs.BeginGroup = True
        Me.cbtnSearch_ROs.Name = "cbtnSearch_ROs"
        Me.cbtnSearch_ROs.Text = "Search Ration Outputs"
        '
        'cbtnReorderROs
        '
        Me.cbtnReorderROs.FontBold = True
        Me.cbtnReorderROs.Name = "cbtnReorderROs"
        Me.cbtnReorderROs.Text = "Reorder Ration Outputs"
        '
        'cbtnSetAsDefaults
        '
        Me.cbtnSetAsDefaults.BeginGroup = True
        Me.cbtnSetAsDefaults.Name = "cbtnSetAsDefaults"
        Me.cbtnSetAsDefaults.Text = "Set Current Outputs as Default"
        '
        'cbtnApplyDefaults
        '
        Me.cbtnApplyDefaults.Name = "cbtnApplyDefaults"
        Me.cbtnApplyDefaults.Text = "Apply Default Outputs to Current Group"
        '
        'cbtnResetOutputsToJALNENEXDefaults
        '
        Me.cbtnResetOutputsToJALNENEXDefaults.BeginGroup = True
        Me.cbtnResetOutputsToJALNENEXDefaults.Name = "cbtnResetOutputsToJALNENEXDefaults"
        Me.cbtnResetOutputsToJALNENEXDefaults.Text = "Reset Outputs to JALNENEX Defaults"
        '
        'cbtnResetOutputsOrderToJALNENEXDefaults
        '
        Me.cbtnResetOutputsOrderToJALNENEXDefaults.Name = "cbtnResetOutputsOrderToJALNENEXDefaults"
        Me.cbtnResetOutputsOrderToJALNENEXDefaults.Text = "Reset Outputs Order to JALNENEX Default"
        '
        'cbtnNutrContsReport
        '
        Me.cbtnNutrContsReport.BeginGroup = True
        Me.cbtnNutrContsReport.Name = "cbtnNutrContsReport"
        Me.cbtnNutrContsReport.Text = "Create Multiple Nutrients Report"
        '
        'cbtnTools
        '
        Me.cbtnTools.AutoExpandOnClick = True
        Me.cbtnTools.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.cbtnTools.Image = CType(resources.GetObject("cbtnTools.Image"), System.Drawing.Image)
        Me.cbtnTools.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.cbtnTools.Name = "cbtnTools"
        Me.cbtnTools.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.tbtnSpecialtyAnalysisTool, Me.tbtnDMT, Me.tbtnRobotFeeding})
        Me.cbtnTools.Text = "Recipe Tools"
        '
        'tbtnSpecialtyAnalysisTool
        '
        Me.tbtnSpecialtyAnalysisTool.BeginGroup = True
        Me.tbtnSpecialtyAnalysisTool.Name = "tbtnSpecialtyAnalysisTool"
        Me.tbtnSpecialtyAnalysisTool.Text = "Specialty Analysis Tool"
        '
        'tbtnDMT
        '
        Me.tbtnDMT.BeginGroup = True
        Me.tbtnDMT.Name = "tbtnDMT"
        Me.tbtnDMT.Text = "Dairy Margin Tracker Tool Access"
        '
        'tbtnRobotFeeding
        '
        Me.tbtnRobotFeeding.Name = "tbtnRobotFeeding"
        Me.tbtnRobotFeeding.Text = "Component/Robot Feeding Tool"
        '
        'cbtnPrintOutput
        '
        Me.cbtnPrintOutput.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.cbtnPrintOutput.Image = CType(resources.GetObject("cbtnPrintOutput.Image"), System.Drawing.Image)
        Me.cbtnPrintOutput.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.cbtnPrintOutput.Name = "cbtnPrintOutput"
        Me.cbtnPrintOutput.Stretch = True
        Me.cbtnPrintOutput.Text = "Print Output"
        '
        'contSanpshots
        '
        Me.contSanpshots.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.contSanpshots.HorizontalItemAlignment = DevComponents.DotNetBar.eHorizontalItemsAlignment.Center
        Me.contSanpshots.ItemSpacing = 10
        Me.contSanpshots.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.contSanpshots.Name = "contSanpshots"
        Me.contSanpshots.ResizeItemsToFit = False
        Me.contSanpshots.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.lblSnapshots, Me.sbtnSnapshots})
        Me.contSanpshots.TitleMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.contSanpshots.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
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
        'cbtnResetOptFeedCosts
        '
        Me.cbtnResetOptFeedCosts.ImagePaddingHorizontal = 1
        Me.cbtnResetOptFeedCosts.Name = "cbtnResetOptFeedCosts"
        Me.cbtnResetOptFeedCosts.Text = "Reset Costs"
        '
        'cbtnSetFeedCostsToOptCosts
        '
        Me.cbtnSetFeedCostsToOptCosts.ImagePaddingHorizontal = 1
        Me.cbtnSetFeedCostsToOptCosts.Name = "cbtnSetFeedCostsToOptCosts"
        Me.cbtnSetFeedCostsToOptCosts.Text = "Set Costs"
        '
        'cbtnOptimize
        '
        Me.cbtnOptimize.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.cbtnOptimize.Image = CType(resources.GetObject("cbtnOptimize.Image"), System.Drawing.Image)
        Me.cbtnOptimize.ImagePaddingHorizontal = 1
        Me.cbtnOptimize.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.cbtnOptimize.Name = "cbtnOptimize"
        Me.cbtnOptimize.Stretch = True
        Me.cbtnOptimize.Text = "Optimize"
        '
        'cbtnOptRationShot
        '
        Me.cbtnOptRationShot.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.cbtnOptRationShot.Image = CType(resources.GetObject("cbtnOptRationShot.Image"), System.Drawing.Image)
        Me.cbtnOptRationShot.ImagePaddingHorizontal = 1
        Me.cbtnOptRationShot.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.cbtnOptRationShot.Name = "cbtnOptRationShot"
        Me.cbtnOptRationShot.Stretch = True
        Me.cbtnOptRationShot.Text = "Ration Shot"
        '
        'cbtnAcceptOptSolution
        '
        Me.cbtnAcceptOptSolution.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.cbtnAcceptOptSolution.Image = CType(resources.GetObject("cbtnAcceptOptSolution.Image"), System.Drawing.Image)
        Me.cbtnAcceptOptSolution.ImagePaddingHorizontal = 1
        Me.cbtnAcceptOptSolution.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.cbtnAcceptOptSolution.Name = "cbtnAcceptOptSolution"
        Me.cbtnAcceptOptSolution.Stretch = True
        Me.cbtnAcceptOptSolution.Text = "Accept Solution"
        '
        'cbtnAcceptOptReturn
        '
        Me.cbtnAcceptOptReturn.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.cbtnAcceptOptReturn.Image = CType(resources.GetObject("cbtnAcceptOptReturn.Image"), System.Drawing.Image)
        Me.cbtnAcceptOptReturn.ImagePaddingHorizontal = 1
        Me.cbtnAcceptOptReturn.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.cbtnAcceptOptReturn.Name = "cbtnAcceptOptReturn"
        Me.cbtnAcceptOptReturn.Stretch = True
        Me.cbtnAcceptOptReturn.Text = "Acc and Return"
        '
        'cbtnBlank
        '
        Me.cbtnBlank.Name = "cbtnBlank"
        Me.cbtnBlank.Stretch = True
        Me.cbtnBlank.Text = "BLANK"
        '
        'DockSite3
        '
        Me.DockSite3.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.DockSite3.Dock = System.Windows.Forms.DockStyle.Top
        Me.DockSite3.DocumentDockContainer = New DevComponents.DotNetBar.DocumentDockContainer
        Me.DockSite3.Location = New System.Drawing.Point(0, 64)
        Me.DockSite3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DockSite3.Name = "DockSite3"
        Me.DockSite3.Size = New System.Drawing.Size(1182, 0)
        Me.DockSite3.TabIndex = 30
        Me.DockSite3.TabStop = False
        '
        'RationShotsWarning_CheckBox
        '
        Me.RationShotsWarning_CheckBox.Name = "RationShotsWarning_CheckBox"
        Me.RationShotsWarning_CheckBox.Text = "Don't show this warning again."
        '
        'RemoveRationShotsMenuStrip
        '
        Me.RemoveRationShotsMenuStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.RemoveRationShotsMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.con_tsmRemoveRationShot})
        Me.RemoveRationShotsMenuStrip.Name = "RemoveRationShotsMenuStrip"
        Me.RemoveRationShotsMenuStrip.Size = New System.Drawing.Size(214, 28)
        '
        'con_tsmRemoveRationShot
        '
        Me.con_tsmRemoveRationShot.Name = "con_tsmRemoveRationShot"
        Me.con_tsmRemoveRationShot.Size = New System.Drawing.Size(213, 24)
        Me.con_tsmRemoveRationShot.Text = "Remove Ration Shot"
        '
        'Opt_FC_Costs_Explanation_Checkbox
        '
        Me.Opt_FC_Costs_Explanation_Checkbox.Name = "Opt_FC_Costs_Explanation_Checkbox"
        Me.Opt_FC_Costs_Explanation_Checkbox.Text = "Don't show this message again."
        '
        'ppdFeedAnalysis
        '
        Me.ppdFeedAnalysis.ClientSize = New System.Drawing.Size(631, 369)
        Me.ppdFeedAnalysis.Icon = CType(resources.GetObject("ppdFeedAnalysis.Icon"), System.Drawing.Icon)
        Me.ppdFeedAnalysis.Name = "C1PrintPreviewDialog"
        Me.ppdFeedAnalysis.PrintPreviewControl.AvailablePreviewActions = CType(326131746, C1.Win.C1Preview.C1PreviewActionFlags)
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
    End Sub

End Class

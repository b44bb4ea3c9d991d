Partial Class frmInventory_MGO
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInventory_MGO))
        Me.timRecipesChanged = New System.Windows.Forms.Timer(Me.components)
        Me.tabMain = New System.Windows.Forms.TabControl()
        Me.tbpRecipes = New System.Windows.Forms.TabPage()
        Me.tlpRecipes = New System.Windows.Forms.TableLayoutPanel()
        Me.grpFeedBasis = New System.Windows.Forms.GroupBox()
        Me.radAsFed = New System.Windows.Forms.RadioButton()
        Me.radDM = New System.Windows.Forms.RadioButton()
        Me.fpRecipes = New FarPoint.Win.Spread.FpSpread()
        Me.fpRecipes_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.btnRecipes_SelectAll = New System.Windows.Forms.Button()
        Me.btnRecipes_ClearAll = New System.Windows.Forms.Button()
        Me.prgInitializing = New System.Windows.Forms.ProgressBar()
        Me.lblInitializing = New System.Windows.Forms.Label()
        Me.tbpInventoryInputs = New System.Windows.Forms.TabPage()
        Me.tlp_InventoryInputs = New System.Windows.Forms.TableLayoutPanel()
        Me.fpInventoryInputs = New FarPoint.Win.Spread.FpSpread()
        Me.fpInventoryInputs_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.tbpOptimize = New System.Windows.Forms.TabPage()
        Me.tlpOptimize = New System.Windows.Forms.TableLayoutPanel()
        Me.btnOptimize_wo_Inventory = New System.Windows.Forms.Button()
        Me.fpRations = New FarPoint.Win.Spread.FpSpread()
        Me.fpRations_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.txtMessage = New System.Windows.Forms.TextBox()
        Me.btnOptimize = New System.Windows.Forms.Button()
        Me.btnAcceptSolutions = New System.Windows.Forms.Button()
        Me.grpOptGroupsView = New System.Windows.Forms.GroupBox()
        Me.rad_Opt_Optimized = New System.Windows.Forms.RadioButton()
        Me.rad_Opt_Original = New System.Windows.Forms.RadioButton()
        Me.tbpInventoryOutputs = New System.Windows.Forms.TabPage()
        Me.tlpInventoryOutputs = New System.Windows.Forms.TableLayoutPanel()
        Me.grpInventoryOutputs = New System.Windows.Forms.GroupBox()
        Me.rad_IO_Optimized = New System.Windows.Forms.RadioButton()
        Me.rad_IO_Original = New System.Windows.Forms.RadioButton()
        Me.btnView_IO_Report = New System.Windows.Forms.Button()
        Me.fpInventoryOutputs = New FarPoint.Win.Spread.FpSpread()
        Me.fpInventoryOutputs_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.tbpResults = New System.Windows.Forms.TabPage()
        Me.tlpResults = New System.Windows.Forms.TableLayoutPanel()
        Me.lblGroups = New System.Windows.Forms.Label()
        Me.lblRations = New System.Windows.Forms.Label()
        Me.lblRationOutputs = New System.Windows.Forms.Label()
        Me.fpOptRations = New FarPoint.Win.Spread.FpSpread()
        Me.fpOptRations_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.fpOptROs = New FarPoint.Win.Spread.FpSpread()
        Me.fpOptROs_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.btnPrintResults = New System.Windows.Forms.Button()
        Me.flpGroups = New System.Windows.Forms.FlowLayoutPanel()
        Me.ppdInvOutputs = New C1.Win.C1Preview.C1PrintPreviewDialog()
        Me.DocInvOutputs = New C1.C1Preview.C1PrintDocument()
        Me.ppdResults = New C1.Win.C1Preview.C1PrintPreviewDialog()
        Me.DocResults = New C1.C1Preview.C1PrintDocument()
        Me.tabMain.SuspendLayout()
        Me.tbpRecipes.SuspendLayout()
        Me.tlpRecipes.SuspendLayout()
        Me.grpFeedBasis.SuspendLayout()
        CType(Me.fpRecipes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpRecipes_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbpInventoryInputs.SuspendLayout()
        Me.tlp_InventoryInputs.SuspendLayout()
        CType(Me.fpInventoryInputs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpInventoryInputs_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbpOptimize.SuspendLayout()
        Me.tlpOptimize.SuspendLayout()
        CType(Me.fpRations, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpRations_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpOptGroupsView.SuspendLayout()
        Me.tbpInventoryOutputs.SuspendLayout()
        Me.tlpInventoryOutputs.SuspendLayout()
        Me.grpInventoryOutputs.SuspendLayout()
        CType(Me.fpInventoryOutputs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpInventoryOutputs_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbpResults.SuspendLayout()
        Me.tlpResults.SuspendLayout()
        CType(Me.fpOptRations, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpOptRations_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpOptROs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpOptROs_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ppdInvOutputs.PrintPreviewControl.SuspendLayout()
        Me.ppdInvOutputs.SuspendLayout()
        Me.ppdResults.PrintPreviewControl.SuspendLayout()
        Me.ppdResults.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabMain
        '
        Me.tabMain.Controls.Add(Me.tbpRecipes)
        Me.tabMain.Controls.Add(Me.tbpInventoryInputs)
        Me.tabMain.Controls.Add(Me.tbpOptimize)
        Me.tabMain.Controls.Add(Me.tbpInventoryOutputs)
        Me.tabMain.Controls.Add(Me.tbpResults)
        Me.tabMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabMain.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabMain.Location = New System.Drawing.Point(0, 0)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.Size = New System.Drawing.Size(894, 555)
        Me.tabMain.TabIndex = 2
        '
        'tbpRecipes
        '
        Me.tbpRecipes.Controls.Add(Me.tlpRecipes)
        Me.tbpRecipes.Location = New System.Drawing.Point(4, 29)
        Me.tbpRecipes.Name = "tbpRecipes"
        Me.tbpRecipes.Size = New System.Drawing.Size(886, 522)
        Me.tbpRecipes.TabIndex = 5
        Me.tbpRecipes.Text = "Recipes"
        Me.tbpRecipes.UseVisualStyleBackColor = True
        '
        'tlpRecipes
        '
        Me.tlpRecipes.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tlpRecipes.ColumnCount = 6
        Me.tlpRecipes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.tlpRecipes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpRecipes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpRecipes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpRecipes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 220.0!))
        Me.tlpRecipes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.tlpRecipes.Controls.Add(Me.grpFeedBasis, 4, 1)
        Me.tlpRecipes.Controls.Add(Me.fpRecipes, 1, 0)
        Me.tlpRecipes.Controls.Add(Me.btnRecipes_SelectAll, 4, 4)
        Me.tlpRecipes.Controls.Add(Me.btnRecipes_ClearAll, 4, 6)
        Me.tlpRecipes.Controls.Add(Me.prgInitializing, 1, 9)
        Me.tlpRecipes.Controls.Add(Me.lblInitializing, 1, 8)
        Me.tlpRecipes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpRecipes.Location = New System.Drawing.Point(0, 0)
        Me.tlpRecipes.Name = "tlpRecipes"
        Me.tlpRecipes.RowCount = 10
        Me.tlpRecipes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.tlpRecipes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 48.0!))
        Me.tlpRecipes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 81.0!))
        Me.tlpRecipes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 37.0!))
        Me.tlpRecipes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.tlpRecipes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 15.0!))
        Me.tlpRecipes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.tlpRecipes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.tlpRecipes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 45.0!))
        Me.tlpRecipes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 15.0!))
        Me.tlpRecipes.Size = New System.Drawing.Size(886, 522)
        Me.tlpRecipes.TabIndex = 4
        '
        'grpFeedBasis
        '
        Me.grpFeedBasis.Controls.Add(Me.radAsFed)
        Me.grpFeedBasis.Controls.Add(Me.radDM)
        Me.grpFeedBasis.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpFeedBasis.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpFeedBasis.Location = New System.Drawing.Point(666, 58)
        Me.grpFeedBasis.Margin = New System.Windows.Forms.Padding(10)
        Me.grpFeedBasis.Name = "grpFeedBasis"
        Me.grpFeedBasis.Padding = New System.Windows.Forms.Padding(2)
        Me.tlpRecipes.SetRowSpan(Me.grpFeedBasis, 2)
        Me.grpFeedBasis.Size = New System.Drawing.Size(200, 109)
        Me.grpFeedBasis.TabIndex = 8
        Me.grpFeedBasis.TabStop = False
        Me.grpFeedBasis.Text = "Feed Basis"
        '
        'radAsFed
        '
        Me.radAsFed.AutoSize = True
        Me.radAsFed.Location = New System.Drawing.Point(45, 65)
        Me.radAsFed.Name = "radAsFed"
        Me.radAsFed.Size = New System.Drawing.Size(83, 24)
        Me.radAsFed.TabIndex = 1
        Me.radAsFed.TabStop = True
        Me.radAsFed.Text = "As Fed"
        Me.radAsFed.UseVisualStyleBackColor = True
        '
        'radDM
        '
        Me.radDM.AutoSize = True
        Me.radDM.Location = New System.Drawing.Point(45, 35)
        Me.radDM.Name = "radDM"
        Me.radDM.Size = New System.Drawing.Size(110, 24)
        Me.radDM.TabIndex = 0
        Me.radDM.TabStop = True
        Me.radDM.Text = "Dry Matter"
        Me.radDM.UseVisualStyleBackColor = True
        '
        'fpRecipes
        '
        Me.fpRecipes.AccessibleDescription = ""
        Me.tlpRecipes.SetColumnSpan(Me.fpRecipes, 2)
        Me.fpRecipes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fpRecipes.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fpRecipes.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.fpRecipes.Location = New System.Drawing.Point(13, 3)
        Me.fpRecipes.Name = "fpRecipes"
        Me.tlpRecipes.SetRowSpan(Me.fpRecipes, 8)
        Me.fpRecipes.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.fpRecipes_Sheet1})
        Me.fpRecipes.Size = New System.Drawing.Size(610, 455)
        Me.fpRecipes.TabIndex = 2
        Me.fpRecipes.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'fpRecipes_Sheet1
        '
        Me.fpRecipes_Sheet1.Reset()
        Me.fpRecipes_Sheet1.SheetName = "Sheet1"
        Me.fpRecipes_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.fpRecipes_Sheet1.ColumnHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.fpRecipes_Sheet1.RowHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.fpRecipes_Sheet1.RowHeader.Visible = False
        Me.fpRecipes_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'btnRecipes_SelectAll
        '
        Me.btnRecipes_SelectAll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnRecipes_SelectAll.Location = New System.Drawing.Point(666, 224)
        Me.btnRecipes_SelectAll.Margin = New System.Windows.Forms.Padding(10)
        Me.btnRecipes_SelectAll.Name = "btnRecipes_SelectAll"
        Me.btnRecipes_SelectAll.Size = New System.Drawing.Size(200, 40)
        Me.btnRecipes_SelectAll.TabIndex = 9
        Me.btnRecipes_SelectAll.Text = "Select All"
        Me.btnRecipes_SelectAll.UseVisualStyleBackColor = True
        '
        'btnRecipes_ClearAll
        '
        Me.btnRecipes_ClearAll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnRecipes_ClearAll.Location = New System.Drawing.Point(666, 299)
        Me.btnRecipes_ClearAll.Margin = New System.Windows.Forms.Padding(10)
        Me.btnRecipes_ClearAll.Name = "btnRecipes_ClearAll"
        Me.btnRecipes_ClearAll.Size = New System.Drawing.Size(200, 40)
        Me.btnRecipes_ClearAll.TabIndex = 10
        Me.btnRecipes_ClearAll.Text = "Clear All"
        Me.btnRecipes_ClearAll.UseVisualStyleBackColor = True
        '
        'prgInitializing
        '
        Me.tlpRecipes.SetColumnSpan(Me.prgInitializing, 4)
        Me.prgInitializing.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.prgInitializing.Location = New System.Drawing.Point(14, 510)
        Me.prgInitializing.Margin = New System.Windows.Forms.Padding(4)
        Me.prgInitializing.Name = "prgInitializing"
        Me.prgInitializing.Size = New System.Drawing.Size(858, 8)
        Me.prgInitializing.TabIndex = 12
        Me.prgInitializing.Visible = False
        '
        'lblInitializing
        '
        Me.lblInitializing.AutoSize = True
        Me.tlpRecipes.SetColumnSpan(Me.lblInitializing, 4)
        Me.lblInitializing.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblInitializing.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInitializing.Location = New System.Drawing.Point(15, 466)
        Me.lblInitializing.Margin = New System.Windows.Forms.Padding(5)
        Me.lblInitializing.Name = "lblInitializing"
        Me.lblInitializing.Size = New System.Drawing.Size(856, 35)
        Me.lblInitializing.TabIndex = 13
        Me.lblInitializing.Text = "Initializing"
        Me.lblInitializing.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'tbpInventoryInputs
        '
        Me.tbpInventoryInputs.Controls.Add(Me.tlp_InventoryInputs)
        Me.tbpInventoryInputs.Location = New System.Drawing.Point(4, 29)
        Me.tbpInventoryInputs.Name = "tbpInventoryInputs"
        Me.tbpInventoryInputs.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpInventoryInputs.Size = New System.Drawing.Size(886, 522)
        Me.tbpInventoryInputs.TabIndex = 0
        Me.tbpInventoryInputs.Text = "Inventory Inputs"
        Me.tbpInventoryInputs.UseVisualStyleBackColor = True
        '
        'tlp_InventoryInputs
        '
        Me.tlp_InventoryInputs.ColumnCount = 3
        Me.tlp_InventoryInputs.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlp_InventoryInputs.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 175.0!))
        Me.tlp_InventoryInputs.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlp_InventoryInputs.Controls.Add(Me.fpInventoryInputs, 0, 0)
        Me.tlp_InventoryInputs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp_InventoryInputs.Location = New System.Drawing.Point(3, 3)
        Me.tlp_InventoryInputs.Name = "tlp_InventoryInputs"
        Me.tlp_InventoryInputs.RowCount = 1
        Me.tlp_InventoryInputs.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp_InventoryInputs.Size = New System.Drawing.Size(880, 516)
        Me.tlp_InventoryInputs.TabIndex = 1
        '
        'fpInventoryInputs
        '
        Me.fpInventoryInputs.AccessibleDescription = ""
        Me.tlp_InventoryInputs.SetColumnSpan(Me.fpInventoryInputs, 3)
        Me.fpInventoryInputs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fpInventoryInputs.EditModePermanent = True
        Me.fpInventoryInputs.EditModeReplace = True
        Me.fpInventoryInputs.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.fpInventoryInputs.Location = New System.Drawing.Point(3, 3)
        Me.fpInventoryInputs.Name = "fpInventoryInputs"
        Me.fpInventoryInputs.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.fpInventoryInputs_Sheet1})
        Me.fpInventoryInputs.Size = New System.Drawing.Size(874, 510)
        Me.fpInventoryInputs.TabIndex = 1
        Me.fpInventoryInputs.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'fpInventoryInputs_Sheet1
        '
        Me.fpInventoryInputs_Sheet1.Reset()
        Me.fpInventoryInputs_Sheet1.SheetName = "Sheet1"
        Me.fpInventoryInputs_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.fpInventoryInputs_Sheet1.ColumnHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.fpInventoryInputs_Sheet1.RowHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.fpInventoryInputs_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'tbpOptimize
        '
        Me.tbpOptimize.Controls.Add(Me.tlpOptimize)
        Me.tbpOptimize.Location = New System.Drawing.Point(4, 29)
        Me.tbpOptimize.Name = "tbpOptimize"
        Me.tbpOptimize.Size = New System.Drawing.Size(886, 522)
        Me.tbpOptimize.TabIndex = 2
        Me.tbpOptimize.Text = "Optimize"
        Me.tbpOptimize.UseVisualStyleBackColor = True
        '
        'tlpOptimize
        '
        Me.tlpOptimize.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tlpOptimize.ColumnCount = 9
        Me.tlpOptimize.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.tlpOptimize.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 190.0!))
        Me.tlpOptimize.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 80.0!))
        Me.tlpOptimize.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 210.0!))
        Me.tlpOptimize.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.tlpOptimize.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 175.0!))
        Me.tlpOptimize.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.tlpOptimize.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 275.0!))
        Me.tlpOptimize.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpOptimize.Controls.Add(Me.btnOptimize_wo_Inventory, 3, 2)
        Me.tlpOptimize.Controls.Add(Me.fpRations, 0, 0)
        Me.tlpOptimize.Controls.Add(Me.txtMessage, 7, 0)
        Me.tlpOptimize.Controls.Add(Me.btnOptimize, 3, 1)
        Me.tlpOptimize.Controls.Add(Me.btnAcceptSolutions, 5, 1)
        Me.tlpOptimize.Controls.Add(Me.grpOptGroupsView, 1, 1)
        Me.tlpOptimize.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpOptimize.Location = New System.Drawing.Point(0, 0)
        Me.tlpOptimize.Name = "tlpOptimize"
        Me.tlpOptimize.RowCount = 3
        Me.tlpOptimize.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpOptimize.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 55.0!))
        Me.tlpOptimize.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 55.0!))
        Me.tlpOptimize.Size = New System.Drawing.Size(886, 522)
        Me.tlpOptimize.TabIndex = 0
        '
        'btnOptimize_wo_Inventory
        '
        Me.btnOptimize_wo_Inventory.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnOptimize_wo_Inventory.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOptimize_wo_Inventory.Location = New System.Drawing.Point(209, 472)
        Me.btnOptimize_wo_Inventory.Margin = New System.Windows.Forms.Padding(5)
        Me.btnOptimize_wo_Inventory.Name = "btnOptimize_wo_Inventory"
        Me.btnOptimize_wo_Inventory.Size = New System.Drawing.Size(200, 45)
        Me.btnOptimize_wo_Inventory.TabIndex = 8
        Me.btnOptimize_wo_Inventory.Text = "Optimize w/o Inventory Constraints"
        Me.btnOptimize_wo_Inventory.UseVisualStyleBackColor = True
        '
        'fpRations
        '
        Me.fpRations.AccessibleDescription = ""
        Me.tlpOptimize.SetColumnSpan(Me.fpRations, 6)
        Me.fpRations.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fpRations.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fpRations.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.fpRations.Location = New System.Drawing.Point(3, 3)
        Me.fpRations.Name = "fpRations"
        Me.fpRations.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.fpRations_Sheet1})
        Me.fpRations.Size = New System.Drawing.Size(593, 406)
        Me.fpRations.TabIndex = 7
        Me.fpRations.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'fpRations_Sheet1
        '
        Me.fpRations_Sheet1.Reset()
        Me.fpRations_Sheet1.SheetName = "Sheet1"
        Me.fpRations_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.fpRations_Sheet1.ColumnHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.fpRations_Sheet1.RowHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.fpRations_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'txtMessage
        '
        Me.tlpOptimize.SetColumnSpan(Me.txtMessage, 2)
        Me.txtMessage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtMessage.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMessage.Location = New System.Drawing.Point(612, 3)
        Me.txtMessage.Multiline = True
        Me.txtMessage.Name = "txtMessage"
        Me.tlpOptimize.SetRowSpan(Me.txtMessage, 2)
        Me.txtMessage.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMessage.Size = New System.Drawing.Size(271, 461)
        Me.txtMessage.TabIndex = 6
        '
        'btnOptimize
        '
        Me.btnOptimize.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnOptimize.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOptimize.Location = New System.Drawing.Point(209, 417)
        Me.btnOptimize.Margin = New System.Windows.Forms.Padding(5)
        Me.btnOptimize.Name = "btnOptimize"
        Me.btnOptimize.Size = New System.Drawing.Size(200, 45)
        Me.btnOptimize.TabIndex = 5
        Me.btnOptimize.Text = "Optimize"
        Me.btnOptimize.UseVisualStyleBackColor = True
        '
        'btnAcceptSolutions
        '
        Me.btnAcceptSolutions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnAcceptSolutions.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAcceptSolutions.Location = New System.Drawing.Point(434, 437)
        Me.btnAcceptSolutions.Margin = New System.Windows.Forms.Padding(10, 25, 10, 25)
        Me.btnAcceptSolutions.Name = "btnAcceptSolutions"
        Me.tlpOptimize.SetRowSpan(Me.btnAcceptSolutions, 2)
        Me.btnAcceptSolutions.Size = New System.Drawing.Size(155, 60)
        Me.btnAcceptSolutions.TabIndex = 4
        Me.btnAcceptSolutions.Text = "Accept Solution"
        Me.btnAcceptSolutions.UseVisualStyleBackColor = True
        '
        'grpOptGroupsView
        '
        Me.grpOptGroupsView.Controls.Add(Me.rad_Opt_Optimized)
        Me.grpOptGroupsView.Controls.Add(Me.rad_Opt_Original)
        Me.grpOptGroupsView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpOptGroupsView.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpOptGroupsView.Location = New System.Drawing.Point(13, 415)
        Me.grpOptGroupsView.Margin = New System.Windows.Forms.Padding(3, 3, 3, 7)
        Me.grpOptGroupsView.Name = "grpOptGroupsView"
        Me.grpOptGroupsView.Padding = New System.Windows.Forms.Padding(2)
        Me.tlpOptimize.SetRowSpan(Me.grpOptGroupsView, 2)
        Me.grpOptGroupsView.Size = New System.Drawing.Size(184, 100)
        Me.grpOptGroupsView.TabIndex = 2
        Me.grpOptGroupsView.TabStop = False
        Me.grpOptGroupsView.Text = "Groups View"
        '
        'rad_Opt_Optimized
        '
        Me.rad_Opt_Optimized.AutoSize = True
        Me.rad_Opt_Optimized.Location = New System.Drawing.Point(25, 61)
        Me.rad_Opt_Optimized.Name = "rad_Opt_Optimized"
        Me.rad_Opt_Optimized.Size = New System.Drawing.Size(106, 24)
        Me.rad_Opt_Optimized.TabIndex = 1
        Me.rad_Opt_Optimized.TabStop = True
        Me.rad_Opt_Optimized.Text = "Optimized"
        Me.rad_Opt_Optimized.UseVisualStyleBackColor = True
        '
        'rad_Opt_Original
        '
        Me.rad_Opt_Original.AutoSize = True
        Me.rad_Opt_Original.Location = New System.Drawing.Point(25, 28)
        Me.rad_Opt_Original.Name = "rad_Opt_Original"
        Me.rad_Opt_Original.Size = New System.Drawing.Size(88, 24)
        Me.rad_Opt_Original.TabIndex = 0
        Me.rad_Opt_Original.TabStop = True
        Me.rad_Opt_Original.Text = "Original"
        Me.rad_Opt_Original.UseVisualStyleBackColor = True
        '
        'tbpInventoryOutputs
        '
        Me.tbpInventoryOutputs.Controls.Add(Me.tlpInventoryOutputs)
        Me.tbpInventoryOutputs.Location = New System.Drawing.Point(4, 29)
        Me.tbpInventoryOutputs.Name = "tbpInventoryOutputs"
        Me.tbpInventoryOutputs.Size = New System.Drawing.Size(886, 522)
        Me.tbpInventoryOutputs.TabIndex = 3
        Me.tbpInventoryOutputs.Text = "Inventory Outputs"
        Me.tbpInventoryOutputs.UseVisualStyleBackColor = True
        '
        'tlpInventoryOutputs
        '
        Me.tlpInventoryOutputs.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tlpInventoryOutputs.ColumnCount = 2
        Me.tlpInventoryOutputs.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpInventoryOutputs.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 200.0!))
        Me.tlpInventoryOutputs.Controls.Add(Me.grpInventoryOutputs, 1, 1)
        Me.tlpInventoryOutputs.Controls.Add(Me.btnView_IO_Report, 1, 3)
        Me.tlpInventoryOutputs.Controls.Add(Me.fpInventoryOutputs, 0, 0)
        Me.tlpInventoryOutputs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpInventoryOutputs.Location = New System.Drawing.Point(0, 0)
        Me.tlpInventoryOutputs.Name = "tlpInventoryOutputs"
        Me.tlpInventoryOutputs.RowCount = 5
        Me.tlpInventoryOutputs.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpInventoryOutputs.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 96.0!))
        Me.tlpInventoryOutputs.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpInventoryOutputs.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.tlpInventoryOutputs.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpInventoryOutputs.Size = New System.Drawing.Size(886, 522)
        Me.tlpInventoryOutputs.TabIndex = 0
        '
        'grpInventoryOutputs
        '
        Me.grpInventoryOutputs.Controls.Add(Me.rad_IO_Optimized)
        Me.grpInventoryOutputs.Controls.Add(Me.rad_IO_Original)
        Me.grpInventoryOutputs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpInventoryOutputs.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpInventoryOutputs.Location = New System.Drawing.Point(689, 84)
        Me.grpInventoryOutputs.Margin = New System.Windows.Forms.Padding(3, 3, 3, 5)
        Me.grpInventoryOutputs.Name = "grpInventoryOutputs"
        Me.grpInventoryOutputs.Padding = New System.Windows.Forms.Padding(2)
        Me.grpInventoryOutputs.Size = New System.Drawing.Size(194, 88)
        Me.grpInventoryOutputs.TabIndex = 3
        Me.grpInventoryOutputs.TabStop = False
        Me.grpInventoryOutputs.Text = "Groups View"
        '
        'rad_IO_Optimized
        '
        Me.rad_IO_Optimized.AutoSize = True
        Me.rad_IO_Optimized.Location = New System.Drawing.Point(41, 55)
        Me.rad_IO_Optimized.Name = "rad_IO_Optimized"
        Me.rad_IO_Optimized.Size = New System.Drawing.Size(106, 24)
        Me.rad_IO_Optimized.TabIndex = 1
        Me.rad_IO_Optimized.TabStop = True
        Me.rad_IO_Optimized.Text = "Optimized"
        Me.rad_IO_Optimized.UseVisualStyleBackColor = True
        '
        'rad_IO_Original
        '
        Me.rad_IO_Original.AutoSize = True
        Me.rad_IO_Original.Location = New System.Drawing.Point(41, 24)
        Me.rad_IO_Original.Name = "rad_IO_Original"
        Me.rad_IO_Original.Size = New System.Drawing.Size(88, 24)
        Me.rad_IO_Original.TabIndex = 0
        Me.rad_IO_Original.TabStop = True
        Me.rad_IO_Original.Text = "Original"
        Me.rad_IO_Original.UseVisualStyleBackColor = True
        '
        'btnView_IO_Report
        '
        Me.btnView_IO_Report.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnView_IO_Report.Location = New System.Drawing.Point(696, 268)
        Me.btnView_IO_Report.Margin = New System.Windows.Forms.Padding(10)
        Me.btnView_IO_Report.Name = "btnView_IO_Report"
        Me.btnView_IO_Report.Size = New System.Drawing.Size(180, 80)
        Me.btnView_IO_Report.TabIndex = 4
        Me.btnView_IO_Report.Text = "View Inventory Outputs Report"
        Me.btnView_IO_Report.UseVisualStyleBackColor = True
        '
        'fpInventoryOutputs
        '
        Me.fpInventoryOutputs.AccessibleDescription = ""
        Me.fpInventoryOutputs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fpInventoryOutputs.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.fpInventoryOutputs.Location = New System.Drawing.Point(3, 3)
        Me.fpInventoryOutputs.Name = "fpInventoryOutputs"
        Me.tlpInventoryOutputs.SetRowSpan(Me.fpInventoryOutputs, 5)
        Me.fpInventoryOutputs.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.fpInventoryOutputs_Sheet1})
        Me.fpInventoryOutputs.Size = New System.Drawing.Size(680, 516)
        Me.fpInventoryOutputs.TabIndex = 5
        Me.fpInventoryOutputs.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'fpInventoryOutputs_Sheet1
        '
        Me.fpInventoryOutputs_Sheet1.Reset()
        Me.fpInventoryOutputs_Sheet1.SheetName = "Sheet1"
        Me.fpInventoryOutputs_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.fpInventoryOutputs_Sheet1.ColumnHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.fpInventoryOutputs_Sheet1.RowHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.fpInventoryOutputs_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'tbpResults
        '
        Me.tbpResults.Controls.Add(Me.tlpResults)
        Me.tbpResults.Location = New System.Drawing.Point(4, 29)
        Me.tbpResults.Name = "tbpResults"
        Me.tbpResults.Size = New System.Drawing.Size(886, 522)
        Me.tbpResults.TabIndex = 4
        Me.tbpResults.Text = "Results"
        Me.tbpResults.UseVisualStyleBackColor = True
        '
        'tlpResults
        '
        Me.tlpResults.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tlpResults.ColumnCount = 26
        Me.tlpResults.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 15.0!))
        Me.tlpResults.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 4.761905!))
        Me.tlpResults.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 4.761905!))
        Me.tlpResults.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 4.761905!))
        Me.tlpResults.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 4.761905!))
        Me.tlpResults.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 4.761905!))
        Me.tlpResults.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 15.0!))
        Me.tlpResults.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 4.761905!))
        Me.tlpResults.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 4.761905!))
        Me.tlpResults.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 4.761905!))
        Me.tlpResults.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 4.761905!))
        Me.tlpResults.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 4.761905!))
        Me.tlpResults.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 4.761905!))
        Me.tlpResults.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 4.761905!))
        Me.tlpResults.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 15.0!))
        Me.tlpResults.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 4.761905!))
        Me.tlpResults.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 4.761905!))
        Me.tlpResults.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 4.761905!))
        Me.tlpResults.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 4.761905!))
        Me.tlpResults.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 4.761905!))
        Me.tlpResults.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 15.0!))
        Me.tlpResults.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 4.761905!))
        Me.tlpResults.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 4.761905!))
        Me.tlpResults.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 4.761905!))
        Me.tlpResults.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 4.761905!))
        Me.tlpResults.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.tlpResults.Controls.Add(Me.lblGroups, 1, 0)
        Me.tlpResults.Controls.Add(Me.lblRations, 7, 0)
        Me.tlpResults.Controls.Add(Me.lblRationOutputs, 15, 0)
        Me.tlpResults.Controls.Add(Me.fpOptRations, 7, 1)
        Me.tlpResults.Controls.Add(Me.fpOptROs, 15, 1)
        Me.tlpResults.Controls.Add(Me.btnPrintResults, 10, 3)
        Me.tlpResults.Controls.Add(Me.flpGroups, 1, 1)
        Me.tlpResults.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpResults.Location = New System.Drawing.Point(0, 0)
        Me.tlpResults.Name = "tlpResults"
        Me.tlpResults.RowCount = 4
        Me.tlpResults.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.tlpResults.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpResults.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpResults.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.tlpResults.Size = New System.Drawing.Size(886, 522)
        Me.tlpResults.TabIndex = 0
        '
        'lblGroups
        '
        Me.lblGroups.AutoSize = True
        Me.tlpResults.SetColumnSpan(Me.lblGroups, 5)
        Me.lblGroups.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblGroups.Location = New System.Drawing.Point(20, 5)
        Me.lblGroups.Margin = New System.Windows.Forms.Padding(5, 5, 5, 0)
        Me.lblGroups.Name = "lblGroups"
        Me.lblGroups.Size = New System.Drawing.Size(180, 30)
        Me.lblGroups.TabIndex = 0
        Me.lblGroups.Text = "Groups"
        Me.lblGroups.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRations
        '
        Me.lblRations.AutoSize = True
        Me.tlpResults.SetColumnSpan(Me.lblRations, 7)
        Me.lblRations.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblRations.Location = New System.Drawing.Point(225, 5)
        Me.lblRations.Margin = New System.Windows.Forms.Padding(5, 5, 5, 0)
        Me.lblRations.Name = "lblRations"
        Me.lblRations.Size = New System.Drawing.Size(256, 30)
        Me.lblRations.TabIndex = 1
        Me.lblRations.Text = "Rations"
        Me.lblRations.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRationOutputs
        '
        Me.lblRationOutputs.AutoSize = True
        Me.tlpResults.SetColumnSpan(Me.lblRationOutputs, 10)
        Me.lblRationOutputs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblRationOutputs.Location = New System.Drawing.Point(506, 5)
        Me.lblRationOutputs.Margin = New System.Windows.Forms.Padding(5, 5, 5, 0)
        Me.lblRationOutputs.Name = "lblRationOutputs"
        Me.lblRationOutputs.Size = New System.Drawing.Size(347, 30)
        Me.lblRationOutputs.TabIndex = 2
        Me.lblRationOutputs.Text = "Ration Outputs"
        Me.lblRationOutputs.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'fpOptRations
        '
        Me.fpOptRations.AccessibleDescription = ""
        Me.tlpResults.SetColumnSpan(Me.fpOptRations, 7)
        Me.fpOptRations.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fpOptRations.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fpOptRations.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.fpOptRations.Location = New System.Drawing.Point(223, 38)
        Me.fpOptRations.Name = "fpOptRations"
        Me.fpOptRations.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.fpOptRations_Sheet1})
        Me.fpOptRations.Size = New System.Drawing.Size(260, 401)
        Me.fpOptRations.TabIndex = 4
        Me.fpOptRations.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'fpOptRations_Sheet1
        '
        Me.fpOptRations_Sheet1.Reset()
        Me.fpOptRations_Sheet1.SheetName = "Sheet1"
        Me.fpOptRations_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.fpOptRations_Sheet1.ColumnHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.fpOptRations_Sheet1.RowHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.fpOptRations_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'fpOptROs
        '
        Me.fpOptROs.AccessibleDescription = ""
        Me.tlpResults.SetColumnSpan(Me.fpOptROs, 10)
        Me.fpOptROs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fpOptROs.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fpOptROs.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.fpOptROs.Location = New System.Drawing.Point(504, 38)
        Me.fpOptROs.Name = "fpOptROs"
        Me.fpOptROs.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.fpOptROs_Sheet1})
        Me.fpOptROs.Size = New System.Drawing.Size(351, 401)
        Me.fpOptROs.TabIndex = 5
        Me.fpOptROs.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'fpOptROs_Sheet1
        '
        Me.fpOptROs_Sheet1.Reset()
        Me.fpOptROs_Sheet1.SheetName = "Sheet1"
        Me.fpOptROs_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.fpOptROs_Sheet1.ColumnHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.fpOptROs_Sheet1.RowHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.fpOptROs_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'btnPrintResults
        '
        Me.tlpResults.SetColumnSpan(Me.btnPrintResults, 9)
        Me.btnPrintResults.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnPrintResults.Location = New System.Drawing.Point(344, 472)
        Me.btnPrintResults.Margin = New System.Windows.Forms.Padding(10)
        Me.btnPrintResults.Name = "btnPrintResults"
        Me.btnPrintResults.Size = New System.Drawing.Size(299, 40)
        Me.btnPrintResults.TabIndex = 6
        Me.btnPrintResults.Text = "Print Results"
        Me.btnPrintResults.UseVisualStyleBackColor = True
        '
        'flpGroups
        '
        Me.flpGroups.AutoScroll = True
        Me.tlpResults.SetColumnSpan(Me.flpGroups, 5)
        Me.flpGroups.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpGroups.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.flpGroups.Location = New System.Drawing.Point(18, 38)
        Me.flpGroups.Name = "flpGroups"
        Me.flpGroups.Size = New System.Drawing.Size(184, 401)
        Me.flpGroups.TabIndex = 7
        '
        'ppdInvOutputs
        '
        Me.ppdInvOutputs.ClientSize = New System.Drawing.Size(630, 414)
        Me.ppdInvOutputs.Icon = CType(resources.GetObject("ppdInvOutputs.Icon"), System.Drawing.Icon)
        Me.ppdInvOutputs.Name = "C1PrintPreviewDialog"
        '
        'ppdInvOutputs.PrintPreviewControl
        '
        Me.ppdInvOutputs.PrintPreviewControl.AvailablePreviewActions = CType(326131746L, C1.Win.C1Preview.C1PreviewActionFlags)
        Me.ppdInvOutputs.PrintPreviewControl.NavigationPanelVisible = False
        '
        'ppdInvOutputs.PrintPreviewControl.PreviewOutlineView
        '
        Me.ppdInvOutputs.PrintPreviewControl.PreviewOutlineView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ppdInvOutputs.PrintPreviewControl.PreviewOutlineView.LineColor = System.Drawing.Color.Empty
        Me.ppdInvOutputs.PrintPreviewControl.PreviewOutlineView.Location = New System.Drawing.Point(0, 0)
        Me.ppdInvOutputs.PrintPreviewControl.PreviewOutlineView.Name = "OutlineView"
        Me.ppdInvOutputs.PrintPreviewControl.PreviewOutlineView.Size = New System.Drawing.Size(162, 527)
        Me.ppdInvOutputs.PrintPreviewControl.PreviewOutlineView.TabIndex = 0
        Me.ppdInvOutputs.PrintPreviewControl.PreviewPane.Document = Me.DocInvOutputs
        Me.ppdInvOutputs.PrintPreviewControl.PreviewPane.ExportOptions.Content = New C1.Win.C1Preview.ExporterOptions() {New C1.Win.C1Preview.ExporterOptions("C1dExportProvider", "C1.C1Preview.Export.C1dOptionsForm", False, False, False), New C1.Win.C1Preview.ExporterOptions("RtfExportProvider", "C1.C1Preview.Export.RtfOptionsForm", False, True, True), New C1.Win.C1Preview.ExporterOptions("TiffExportProvider", "C1.C1Preview.Export.ImagesOptionsForm", False, True, True), New C1.Win.C1Preview.ExporterOptions("PngExportProvider", "C1.C1Preview.Export.ImagesOptionsForm", False, True, True), New C1.Win.C1Preview.ExporterOptions("JpegExportProvider", "C1.C1Preview.Export.ImagesOptionsForm", False, True, True), New C1.Win.C1Preview.ExporterOptions("GifExportProvider", "C1.C1Preview.Export.ImagesOptionsForm", False, True, True), New C1.Win.C1Preview.ExporterOptions("BmpExportProvider", "C1.C1Preview.Export.ImagesOptionsForm", False, True, True)}
        Me.ppdInvOutputs.PrintPreviewControl.PreviewPane.IntegrateExternalTools = True
        Me.ppdInvOutputs.PrintPreviewControl.PreviewPane.ShowPageOutline = False
        Me.ppdInvOutputs.PrintPreviewControl.PreviewPane.ShowRulers = C1.Win.C1Preview.ShowRulersFlags.None
        Me.ppdInvOutputs.PrintPreviewControl.PreviewPane.TabIndex = 0
        Me.ppdInvOutputs.PrintPreviewControl.PreviewPane.ZoomFactor = 0.9R
        Me.ppdInvOutputs.PrintPreviewControl.PreviewPane.ZoomMode = CType(4, C1.Win.C1Preview.ZoomModeEnum)
        '
        'ppdInvOutputs.PrintPreviewControl.PreviewTextSearchPanel
        '
        Me.ppdInvOutputs.PrintPreviewControl.PreviewTextSearchPanel.Dock = System.Windows.Forms.DockStyle.Right
        Me.ppdInvOutputs.PrintPreviewControl.PreviewTextSearchPanel.Location = New System.Drawing.Point(516, 0)
        Me.ppdInvOutputs.PrintPreviewControl.PreviewTextSearchPanel.MinimumSize = New System.Drawing.Size(200, 240)
        Me.ppdInvOutputs.PrintPreviewControl.PreviewTextSearchPanel.Name = "PreviewTextSearchPanel"
        Me.ppdInvOutputs.PrintPreviewControl.PreviewTextSearchPanel.Size = New System.Drawing.Size(200, 494)
        Me.ppdInvOutputs.PrintPreviewControl.PreviewTextSearchPanel.TabIndex = 0
        Me.ppdInvOutputs.PrintPreviewControl.PreviewTextSearchPanel.Visible = False
        '
        'ppdInvOutputs.PrintPreviewControl.PreviewThumbnailView
        '
        Me.ppdInvOutputs.PrintPreviewControl.PreviewThumbnailView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ppdInvOutputs.PrintPreviewControl.PreviewThumbnailView.Location = New System.Drawing.Point(0, 0)
        Me.ppdInvOutputs.PrintPreviewControl.PreviewThumbnailView.Name = "ThumbnailView"
        Me.ppdInvOutputs.PrintPreviewControl.PreviewThumbnailView.Size = New System.Drawing.Size(165, 464)
        Me.ppdInvOutputs.PrintPreviewControl.PreviewThumbnailView.TabIndex = 0
        Me.ppdInvOutputs.PrintPreviewControl.PreviewThumbnailView.UseImageAsThumbnail = False
        Me.ppdInvOutputs.PrintPreviewControl.Text = "Feed Analysis"
        '
        'ppdInvOutputs.PrintPreviewControl.ToolBars.File.Open
        '
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.File.Open.Image = CType(resources.GetObject("ppdInvOutputs.PrintPreviewControl.ToolBars.File.Open.Image"), System.Drawing.Image)
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.File.Open.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.File.Open.Name = "btnFileOpen"
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.File.Open.Size = New System.Drawing.Size(32, 22)
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.File.Open.Tag = "C1PreviewActionEnum.FileOpen"
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.File.Open.ToolTipText = "Open File"
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.File.Open.Visible = False
        '
        'ppdInvOutputs.PrintPreviewControl.ToolBars.File.PageSetup
        '
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.File.PageSetup.Image = CType(resources.GetObject("ppdInvOutputs.PrintPreviewControl.ToolBars.File.PageSetup.Image"), System.Drawing.Image)
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.File.PageSetup.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.File.PageSetup.Name = "btnPageSetup"
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.File.PageSetup.Size = New System.Drawing.Size(23, 22)
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.File.PageSetup.Tag = "C1PreviewActionEnum.PageSetup"
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.File.PageSetup.ToolTipText = "Page Setup"
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.File.PageSetup.Visible = False
        '
        'ppdInvOutputs.PrintPreviewControl.ToolBars.File.Print
        '
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.File.Print.Image = CType(resources.GetObject("ppdInvOutputs.PrintPreviewControl.ToolBars.File.Print.Image"), System.Drawing.Image)
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.File.Print.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.File.Print.Name = "btnPrint"
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.File.Print.Size = New System.Drawing.Size(23, 22)
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.File.Print.Tag = "C1PreviewActionEnum.Print"
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.File.Print.ToolTipText = "Print"
        '
        'ppdInvOutputs.PrintPreviewControl.ToolBars.File.Reflow
        '
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.File.Reflow.Image = CType(resources.GetObject("ppdInvOutputs.PrintPreviewControl.ToolBars.File.Reflow.Image"), System.Drawing.Image)
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.File.Reflow.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.File.Reflow.Name = "btnReflow"
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.File.Reflow.Size = New System.Drawing.Size(23, 22)
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.File.Reflow.Tag = "C1PreviewActionEnum.Reflow"
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.File.Reflow.ToolTipText = "Reflow"
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.File.Reflow.Visible = False
        '
        'ppdInvOutputs.PrintPreviewControl.ToolBars.File.Save
        '
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.File.Save.Image = CType(resources.GetObject("ppdInvOutputs.PrintPreviewControl.ToolBars.File.Save.Image"), System.Drawing.Image)
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.File.Save.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.File.Save.Name = "btnFileSave"
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.File.Save.Size = New System.Drawing.Size(23, 22)
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.File.Save.Tag = "C1PreviewActionEnum.FileSave"
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.File.Save.ToolTipText = "Save File"
        '
        'ppdInvOutputs.PrintPreviewControl.ToolBars.Navigation.GoFirst
        '
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Navigation.GoFirst.Image = CType(resources.GetObject("ppdInvOutputs.PrintPreviewControl.ToolBars.Navigation.GoFirst.Image"), System.Drawing.Image)
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Navigation.GoFirst.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Navigation.GoFirst.Name = "btnGoFirst"
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Navigation.GoFirst.Size = New System.Drawing.Size(23, 24)
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Navigation.GoFirst.Tag = "C1PreviewActionEnum.GoFirst"
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Navigation.GoFirst.ToolTipText = "Go To First Page"
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Navigation.GoFirst.Visible = False
        '
        'ppdInvOutputs.PrintPreviewControl.ToolBars.Navigation.GoLast
        '
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Navigation.GoLast.Image = CType(resources.GetObject("ppdInvOutputs.PrintPreviewControl.ToolBars.Navigation.GoLast.Image"), System.Drawing.Image)
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Navigation.GoLast.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Navigation.GoLast.Name = "btnGoLast"
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Navigation.GoLast.Size = New System.Drawing.Size(23, 24)
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Navigation.GoLast.Tag = "C1PreviewActionEnum.GoLast"
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Navigation.GoLast.ToolTipText = "Go To Last Page"
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Navigation.GoLast.Visible = False
        '
        'ppdInvOutputs.PrintPreviewControl.ToolBars.Navigation.GoNext
        '
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Navigation.GoNext.Image = CType(resources.GetObject("ppdInvOutputs.PrintPreviewControl.ToolBars.Navigation.GoNext.Image"), System.Drawing.Image)
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Navigation.GoNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Navigation.GoNext.Name = "btnGoNext"
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Navigation.GoNext.Size = New System.Drawing.Size(23, 22)
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Navigation.GoNext.Tag = "C1PreviewActionEnum.GoNext"
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Navigation.GoNext.ToolTipText = "Go To Next Page"
        '
        'ppdInvOutputs.PrintPreviewControl.ToolBars.Navigation.GoPrev
        '
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Navigation.GoPrev.Image = CType(resources.GetObject("ppdInvOutputs.PrintPreviewControl.ToolBars.Navigation.GoPrev.Image"), System.Drawing.Image)
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Navigation.GoPrev.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Navigation.GoPrev.Name = "btnGoPrev"
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Navigation.GoPrev.Size = New System.Drawing.Size(23, 22)
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Navigation.GoPrev.Tag = "C1PreviewActionEnum.GoPrev"
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Navigation.GoPrev.ToolTipText = "Go To Previous Page"
        '
        'ppdInvOutputs.PrintPreviewControl.ToolBars.Navigation.HistoryNext
        '
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Navigation.HistoryNext.Image = CType(resources.GetObject("ppdInvOutputs.PrintPreviewControl.ToolBars.Navigation.HistoryNext.Image"), System.Drawing.Image)
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Navigation.HistoryNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Navigation.HistoryNext.Name = "btnHistoryNext"
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Navigation.HistoryNext.Size = New System.Drawing.Size(32, 24)
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Navigation.HistoryNext.Tag = "C1PreviewActionEnum.HistoryNext"
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Navigation.HistoryNext.ToolTipText = "Next View"
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Navigation.HistoryNext.Visible = False
        '
        'ppdInvOutputs.PrintPreviewControl.ToolBars.Navigation.HistoryPrev
        '
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Navigation.HistoryPrev.Image = CType(resources.GetObject("ppdInvOutputs.PrintPreviewControl.ToolBars.Navigation.HistoryPrev.Image"), System.Drawing.Image)
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Navigation.HistoryPrev.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Navigation.HistoryPrev.Name = "btnHistoryPrev"
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Navigation.HistoryPrev.Size = New System.Drawing.Size(32, 24)
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Navigation.HistoryPrev.Tag = "C1PreviewActionEnum.HistoryPrev"
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Navigation.HistoryPrev.ToolTipText = "Previous View"
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Navigation.HistoryPrev.Visible = False
        '
        'ppdInvOutputs.PrintPreviewControl.ToolBars.Navigation.LblOfPages
        '
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Navigation.LblOfPages.Name = "lblOfPages"
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Navigation.LblOfPages.Size = New System.Drawing.Size(35, 24)
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Navigation.LblOfPages.Tag = "C1PreviewActionEnum.GoPageCount"
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Navigation.LblOfPages.Text = "of 0"
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Navigation.LblOfPages.Visible = False
        '
        'ppdInvOutputs.PrintPreviewControl.ToolBars.Navigation.LblPage
        '
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Navigation.LblPage.Name = "lblPage"
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Navigation.LblPage.Size = New System.Drawing.Size(42, 24)
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Navigation.LblPage.Tag = "C1PreviewActionEnum.GoPageLabel"
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Navigation.LblPage.Text = "Page"
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Navigation.LblPage.Visible = False
        '
        'ppdInvOutputs.PrintPreviewControl.ToolBars.Navigation.PageNo
        '
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Navigation.PageNo.Name = "txtPageNo"
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Navigation.PageNo.Size = New System.Drawing.Size(34, 27)
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Navigation.PageNo.Tag = "C1PreviewActionEnum.GoPageNumber"
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Navigation.PageNo.Text = "1"
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Navigation.PageNo.Visible = False
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Navigation.ToolTipPageNo = Nothing
        '
        'ppdInvOutputs.PrintPreviewControl.ToolBars.Page.Continuous
        '
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Page.Continuous.Checked = True
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Page.Continuous.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Page.Continuous.Image = CType(resources.GetObject("ppdInvOutputs.PrintPreviewControl.ToolBars.Page.Continuous.Image"), System.Drawing.Image)
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Page.Continuous.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Page.Continuous.Name = "btnPageContinuous"
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Page.Continuous.Size = New System.Drawing.Size(23, 22)
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Page.Continuous.Tag = "C1PreviewActionEnum.PageContinuous"
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Page.Continuous.ToolTipText = "Continuous View"
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Page.Continuous.Visible = False
        '
        'ppdInvOutputs.PrintPreviewControl.ToolBars.Page.Facing
        '
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Page.Facing.Image = CType(resources.GetObject("ppdInvOutputs.PrintPreviewControl.ToolBars.Page.Facing.Image"), System.Drawing.Image)
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Page.Facing.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Page.Facing.Name = "btnPageFacing"
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Page.Facing.Size = New System.Drawing.Size(23, 22)
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Page.Facing.Tag = "C1PreviewActionEnum.PageFacing"
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Page.Facing.ToolTipText = "Pages Facing View"
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Page.Facing.Visible = False
        '
        'ppdInvOutputs.PrintPreviewControl.ToolBars.Page.FacingContinuous
        '
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Page.FacingContinuous.Image = CType(resources.GetObject("ppdInvOutputs.PrintPreviewControl.ToolBars.Page.FacingContinuous.Image"), System.Drawing.Image)
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Page.FacingContinuous.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Page.FacingContinuous.Name = "btnPageFacingContinuous"
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Page.FacingContinuous.Size = New System.Drawing.Size(23, 22)
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Page.FacingContinuous.Tag = "C1PreviewActionEnum.PageFacingContinuous"
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Page.FacingContinuous.ToolTipText = "Pages Facing Continuous View"
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Page.FacingContinuous.Visible = False
        '
        'ppdInvOutputs.PrintPreviewControl.ToolBars.Page.Single
        '
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Page.Single.Image = CType(resources.GetObject("ppdInvOutputs.PrintPreviewControl.ToolBars.Page.Single.Image"), System.Drawing.Image)
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Page.Single.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Page.Single.Name = "btnPageSingle"
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Page.Single.Size = New System.Drawing.Size(23, 22)
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Page.Single.Tag = "C1PreviewActionEnum.PageSingle"
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Page.Single.ToolTipText = "Single Page View"
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Page.Single.Visible = False
        '
        'ppdInvOutputs.PrintPreviewControl.ToolBars.Text.Hand
        '
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Text.Hand.Checked = True
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Text.Hand.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Text.Hand.Image = CType(resources.GetObject("ppdInvOutputs.PrintPreviewControl.ToolBars.Text.Hand.Image"), System.Drawing.Image)
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Text.Hand.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Text.Hand.Name = "btnHandTool"
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Text.Hand.Size = New System.Drawing.Size(23, 22)
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Text.Hand.Tag = "C1PreviewActionEnum.HandTool"
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Text.Hand.ToolTipText = "Hand Tool"
        '
        'ppdInvOutputs.PrintPreviewControl.ToolBars.Zoom.DropZoomFactor
        '
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Zoom.DropZoomFactor.Name = "dropZoomFactor"
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Zoom.DropZoomFactor.Size = New System.Drawing.Size(13, 24)
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Zoom.DropZoomFactor.Tag = "C1PreviewActionEnum.ZoomFactor"
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Zoom.ToolTipZoomFactor = Nothing
        '
        'ppdInvOutputs.PrintPreviewControl.ToolBars.Zoom.ZoomFactor
        '
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Zoom.ZoomFactor.Name = "txtZoomFactor"
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Zoom.ZoomFactor.Size = New System.Drawing.Size(34, 27)
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Zoom.ZoomFactor.Tag = "C1PreviewActionEnum.ZoomFactor"
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Zoom.ZoomFactor.Text = "100%"
        '
        'ppdInvOutputs.PrintPreviewControl.ToolBars.Zoom.ZoomIn
        '
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Zoom.ZoomIn.Image = CType(resources.GetObject("ppdInvOutputs.PrintPreviewControl.ToolBars.Zoom.ZoomIn.Image"), System.Drawing.Image)
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Zoom.ZoomIn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Zoom.ZoomIn.Name = "btnZoomIn"
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Zoom.ZoomIn.Size = New System.Drawing.Size(23, 24)
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Zoom.ZoomIn.Tag = "C1PreviewActionEnum.ZoomIn"
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Zoom.ZoomIn.ToolTipText = "Zoom In"
        '
        'ppdInvOutputs.PrintPreviewControl.ToolBars.Zoom.ZoomOut
        '
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Zoom.ZoomOut.Image = CType(resources.GetObject("ppdInvOutputs.PrintPreviewControl.ToolBars.Zoom.ZoomOut.Image"), System.Drawing.Image)
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Zoom.ZoomOut.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Zoom.ZoomOut.Name = "btnZoomOut"
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Zoom.ZoomOut.Size = New System.Drawing.Size(23, 24)
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Zoom.ZoomOut.Tag = "C1PreviewActionEnum.ZoomOut"
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Zoom.ZoomOut.ToolTipText = "Zoom Out"
        '
        'ppdInvOutputs.PrintPreviewControl.ToolBars.Zoom.ZoomTool
        '
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Zoom.ZoomTool.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Zoom.ZoomInTool, Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Zoom.ZoomOutTool})
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Zoom.ZoomTool.Image = CType(resources.GetObject("ppdInvOutputs.PrintPreviewControl.ToolBars.Zoom.ZoomTool.Image"), System.Drawing.Image)
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Zoom.ZoomTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Zoom.ZoomTool.Name = "btnZoomTool"
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Zoom.ZoomTool.Size = New System.Drawing.Size(32, 24)
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Zoom.ZoomTool.Tag = "C1PreviewActionEnum.ZoomInTool"
        Me.ppdInvOutputs.PrintPreviewControl.ToolBars.Zoom.ZoomTool.ToolTipText = "Zoom In Tool"
        Me.ppdInvOutputs.ShowInTaskbar = False
        Me.ppdInvOutputs.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Auto
        Me.ppdInvOutputs.Text = "Feed Analysis Report"
        '
        'DocInvOutputs
        '
        Me.DocInvOutputs.DocumentInfo.Creator = "C1Reports Engine version 2.6.20103.54206"
        Me.DocInvOutputs.PageLayouts.Default.PageSettings = New C1.C1Preview.C1PageSettings(False, "850inhs", "1100inhs", "100inhs", "100inhs", "100inhs", "100inhs", System.Drawing.Printing.PaperSourceKind.Upper, 0, Nothing, System.Drawing.Printing.PrinterResolutionKind.Custom, 0, 0)
        Me.DocInvOutputs.TagsInputDialogClass = Nothing
        '
        'ppdResults
        '
        Me.ppdResults.ClientSize = New System.Drawing.Size(630, 414)
        Me.ppdResults.Icon = CType(resources.GetObject("ppdResults.Icon"), System.Drawing.Icon)
        Me.ppdResults.Name = "C1PrintPreviewDialog"
        '
        'ppdResults.PrintPreviewControl
        '
        Me.ppdResults.PrintPreviewControl.AvailablePreviewActions = CType(326131746L, C1.Win.C1Preview.C1PreviewActionFlags)
        Me.ppdResults.PrintPreviewControl.NavigationPanelVisible = False
        '
        'ppdResults.PrintPreviewControl.PreviewOutlineView
        '
        Me.ppdResults.PrintPreviewControl.PreviewOutlineView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ppdResults.PrintPreviewControl.PreviewOutlineView.LineColor = System.Drawing.Color.Empty
        Me.ppdResults.PrintPreviewControl.PreviewOutlineView.Location = New System.Drawing.Point(0, 0)
        Me.ppdResults.PrintPreviewControl.PreviewOutlineView.Name = "OutlineView"
        Me.ppdResults.PrintPreviewControl.PreviewOutlineView.Size = New System.Drawing.Size(162, 527)
        Me.ppdResults.PrintPreviewControl.PreviewOutlineView.TabIndex = 0
        Me.ppdResults.PrintPreviewControl.PreviewPane.Document = Me.DocResults
        Me.ppdResults.PrintPreviewControl.PreviewPane.ExportOptions.Content = New C1.Win.C1Preview.ExporterOptions() {New C1.Win.C1Preview.ExporterOptions("C1dExportProvider", "C1.C1Preview.Export.C1dOptionsForm", False, False, False), New C1.Win.C1Preview.ExporterOptions("RtfExportProvider", "C1.C1Preview.Export.RtfOptionsForm", False, True, True), New C1.Win.C1Preview.ExporterOptions("TiffExportProvider", "C1.C1Preview.Export.ImagesOptionsForm", False, True, True), New C1.Win.C1Preview.ExporterOptions("PngExportProvider", "C1.C1Preview.Export.ImagesOptionsForm", False, True, True), New C1.Win.C1Preview.ExporterOptions("JpegExportProvider", "C1.C1Preview.Export.ImagesOptionsForm", False, True, True), New C1.Win.C1Preview.ExporterOptions("GifExportProvider", "C1.C1Preview.Export.ImagesOptionsForm", False, True, True), New C1.Win.C1Preview.ExporterOptions("BmpExportProvider", "C1.C1Preview.Export.ImagesOptionsForm", False, True, True)}
        Me.ppdResults.PrintPreviewControl.PreviewPane.IntegrateExternalTools = True
        Me.ppdResults.PrintPreviewControl.PreviewPane.ShowPageOutline = False
        Me.ppdResults.PrintPreviewControl.PreviewPane.ShowRulers = C1.Win.C1Preview.ShowRulersFlags.None
        Me.ppdResults.PrintPreviewControl.PreviewPane.TabIndex = 0
        Me.ppdResults.PrintPreviewControl.PreviewPane.ZoomFactor = 0.9R
        Me.ppdResults.PrintPreviewControl.PreviewPane.ZoomMode = CType(4, C1.Win.C1Preview.ZoomModeEnum)
        '
        'ppdResults.PrintPreviewControl.PreviewTextSearchPanel
        '
        Me.ppdResults.PrintPreviewControl.PreviewTextSearchPanel.Dock = System.Windows.Forms.DockStyle.Right
        Me.ppdResults.PrintPreviewControl.PreviewTextSearchPanel.Location = New System.Drawing.Point(516, 0)
        Me.ppdResults.PrintPreviewControl.PreviewTextSearchPanel.MinimumSize = New System.Drawing.Size(200, 240)
        Me.ppdResults.PrintPreviewControl.PreviewTextSearchPanel.Name = "PreviewTextSearchPanel"
        Me.ppdResults.PrintPreviewControl.PreviewTextSearchPanel.Size = New System.Drawing.Size(200, 494)
        Me.ppdResults.PrintPreviewControl.PreviewTextSearchPanel.TabIndex = 0
        Me.ppdResults.PrintPreviewControl.PreviewTextSearchPanel.Visible = False
        '
        'ppdResults.PrintPreviewControl.PreviewThumbnailView
        '
        Me.ppdResults.PrintPreviewControl.PreviewThumbnailView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ppdResults.PrintPreviewControl.PreviewThumbnailView.Location = New System.Drawing.Point(0, 0)
        Me.ppdResults.PrintPreviewControl.PreviewThumbnailView.Name = "ThumbnailView"
        Me.ppdResults.PrintPreviewControl.PreviewThumbnailView.Size = New System.Drawing.Size(165, 464)
        Me.ppdResults.PrintPreviewControl.PreviewThumbnailView.TabIndex = 0
        Me.ppdResults.PrintPreviewControl.PreviewThumbnailView.UseImageAsThumbnail = False
        Me.ppdResults.PrintPreviewControl.Text = "Feed Analysis"
        '
        'ppdResults.PrintPreviewControl.ToolBars.File.Open
        '
        Me.ppdResults.PrintPreviewControl.ToolBars.File.Open.Image = CType(resources.GetObject("ppdResults.PrintPreviewControl.ToolBars.File.Open.Image"), System.Drawing.Image)
        Me.ppdResults.PrintPreviewControl.ToolBars.File.Open.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ppdResults.PrintPreviewControl.ToolBars.File.Open.Name = "btnFileOpen"
        Me.ppdResults.PrintPreviewControl.ToolBars.File.Open.Size = New System.Drawing.Size(32, 22)
        Me.ppdResults.PrintPreviewControl.ToolBars.File.Open.Tag = "C1PreviewActionEnum.FileOpen"
        Me.ppdResults.PrintPreviewControl.ToolBars.File.Open.ToolTipText = "Open File"
        Me.ppdResults.PrintPreviewControl.ToolBars.File.Open.Visible = False
        '
        'ppdResults.PrintPreviewControl.ToolBars.File.PageSetup
        '
        Me.ppdResults.PrintPreviewControl.ToolBars.File.PageSetup.Image = CType(resources.GetObject("ppdResults.PrintPreviewControl.ToolBars.File.PageSetup.Image"), System.Drawing.Image)
        Me.ppdResults.PrintPreviewControl.ToolBars.File.PageSetup.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ppdResults.PrintPreviewControl.ToolBars.File.PageSetup.Name = "btnPageSetup"
        Me.ppdResults.PrintPreviewControl.ToolBars.File.PageSetup.Size = New System.Drawing.Size(23, 22)
        Me.ppdResults.PrintPreviewControl.ToolBars.File.PageSetup.Tag = "C1PreviewActionEnum.PageSetup"
        Me.ppdResults.PrintPreviewControl.ToolBars.File.PageSetup.ToolTipText = "Page Setup"
        Me.ppdResults.PrintPreviewControl.ToolBars.File.PageSetup.Visible = False
        '
        'ppdResults.PrintPreviewControl.ToolBars.File.Print
        '
        Me.ppdResults.PrintPreviewControl.ToolBars.File.Print.Image = CType(resources.GetObject("ppdResults.PrintPreviewControl.ToolBars.File.Print.Image"), System.Drawing.Image)
        Me.ppdResults.PrintPreviewControl.ToolBars.File.Print.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ppdResults.PrintPreviewControl.ToolBars.File.Print.Name = "btnPrint"
        Me.ppdResults.PrintPreviewControl.ToolBars.File.Print.Size = New System.Drawing.Size(23, 22)
        Me.ppdResults.PrintPreviewControl.ToolBars.File.Print.Tag = "C1PreviewActionEnum.Print"
        Me.ppdResults.PrintPreviewControl.ToolBars.File.Print.ToolTipText = "Print"
        '
        'ppdResults.PrintPreviewControl.ToolBars.File.Reflow
        '
        Me.ppdResults.PrintPreviewControl.ToolBars.File.Reflow.Image = CType(resources.GetObject("ppdResults.PrintPreviewControl.ToolBars.File.Reflow.Image"), System.Drawing.Image)
        Me.ppdResults.PrintPreviewControl.ToolBars.File.Reflow.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ppdResults.PrintPreviewControl.ToolBars.File.Reflow.Name = "btnReflow"
        Me.ppdResults.PrintPreviewControl.ToolBars.File.Reflow.Size = New System.Drawing.Size(23, 22)
        Me.ppdResults.PrintPreviewControl.ToolBars.File.Reflow.Tag = "C1PreviewActionEnum.Reflow"
        Me.ppdResults.PrintPreviewControl.ToolBars.File.Reflow.ToolTipText = "Reflow"
        Me.ppdResults.PrintPreviewControl.ToolBars.File.Reflow.Visible = False
        '
        'ppdResults.PrintPreviewControl.ToolBars.File.Save
        '
        Me.ppdResults.PrintPreviewControl.ToolBars.File.Save.Image = CType(resources.GetObject("ppdResults.PrintPreviewControl.ToolBars.File.Save.Image"), System.Drawing.Image)
        Me.ppdResults.PrintPreviewControl.ToolBars.File.Save.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ppdResults.PrintPreviewControl.ToolBars.File.Save.Name = "btnFileSave"
        Me.ppdResults.PrintPreviewControl.ToolBars.File.Save.Size = New System.Drawing.Size(23, 22)
        Me.ppdResults.PrintPreviewControl.ToolBars.File.Save.Tag = "C1PreviewActionEnum.FileSave"
        Me.ppdResults.PrintPreviewControl.ToolBars.File.Save.ToolTipText = "Save File"
        '
        'ppdResults.PrintPreviewControl.ToolBars.Navigation.GoFirst
        '
        Me.ppdResults.PrintPreviewControl.ToolBars.Navigation.GoFirst.Image = CType(resources.GetObject("ppdResults.PrintPreviewControl.ToolBars.Navigation.GoFirst.Image"), System.Drawing.Image)
        Me.ppdResults.PrintPreviewControl.ToolBars.Navigation.GoFirst.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ppdResults.PrintPreviewControl.ToolBars.Navigation.GoFirst.Name = "btnGoFirst"
        Me.ppdResults.PrintPreviewControl.ToolBars.Navigation.GoFirst.Size = New System.Drawing.Size(23, 24)
        Me.ppdResults.PrintPreviewControl.ToolBars.Navigation.GoFirst.Tag = "C1PreviewActionEnum.GoFirst"
        Me.ppdResults.PrintPreviewControl.ToolBars.Navigation.GoFirst.ToolTipText = "Go To First Page"
        Me.ppdResults.PrintPreviewControl.ToolBars.Navigation.GoFirst.Visible = False
        '
        'ppdResults.PrintPreviewControl.ToolBars.Navigation.GoLast
        '
        Me.ppdResults.PrintPreviewControl.ToolBars.Navigation.GoLast.Image = CType(resources.GetObject("ppdResults.PrintPreviewControl.ToolBars.Navigation.GoLast.Image"), System.Drawing.Image)
        Me.ppdResults.PrintPreviewControl.ToolBars.Navigation.GoLast.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ppdResults.PrintPreviewControl.ToolBars.Navigation.GoLast.Name = "btnGoLast"
        Me.ppdResults.PrintPreviewControl.ToolBars.Navigation.GoLast.Size = New System.Drawing.Size(23, 24)
        Me.ppdResults.PrintPreviewControl.ToolBars.Navigation.GoLast.Tag = "C1PreviewActionEnum.GoLast"
        Me.ppdResults.PrintPreviewControl.ToolBars.Navigation.GoLast.ToolTipText = "Go To Last Page"
        Me.ppdResults.PrintPreviewControl.ToolBars.Navigation.GoLast.Visible = False
        '
        'ppdResults.PrintPreviewControl.ToolBars.Navigation.GoNext
        '
        Me.ppdResults.PrintPreviewControl.ToolBars.Navigation.GoNext.Image = CType(resources.GetObject("ppdResults.PrintPreviewControl.ToolBars.Navigation.GoNext.Image"), System.Drawing.Image)
        Me.ppdResults.PrintPreviewControl.ToolBars.Navigation.GoNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ppdResults.PrintPreviewControl.ToolBars.Navigation.GoNext.Name = "btnGoNext"
        Me.ppdResults.PrintPreviewControl.ToolBars.Navigation.GoNext.Size = New System.Drawing.Size(23, 22)
        Me.ppdResults.PrintPreviewControl.ToolBars.Navigation.GoNext.Tag = "C1PreviewActionEnum.GoNext"
        Me.ppdResults.PrintPreviewControl.ToolBars.Navigation.GoNext.ToolTipText = "Go To Next Page"
        '
        'ppdResults.PrintPreviewControl.ToolBars.Navigation.GoPrev
        '
        Me.ppdResults.PrintPreviewControl.ToolBars.Navigation.GoPrev.Image = CType(resources.GetObject("ppdResults.PrintPreviewControl.ToolBars.Navigation.GoPrev.Image"), System.Drawing.Image)
        Me.ppdResults.PrintPreviewControl.ToolBars.Navigation.GoPrev.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ppdResults.PrintPreviewControl.ToolBars.Navigation.GoPrev.Name = "btnGoPrev"
        Me.ppdResults.PrintPreviewControl.ToolBars.Navigation.GoPrev.Size = New System.Drawing.Size(23, 22)
        Me.ppdResults.PrintPreviewControl.ToolBars.Navigation.GoPrev.Tag = "C1PreviewActionEnum.GoPrev"
        Me.ppdResults.PrintPreviewControl.ToolBars.Navigation.GoPrev.ToolTipText = "Go To Previous Page"
        '
        'ppdResults.PrintPreviewControl.ToolBars.Navigation.HistoryNext
        '
        Me.ppdResults.PrintPreviewControl.ToolBars.Navigation.HistoryNext.Image = CType(resources.GetObject("ppdResults.PrintPreviewControl.ToolBars.Navigation.HistoryNext.Image"), System.Drawing.Image)
        Me.ppdResults.PrintPreviewControl.ToolBars.Navigation.HistoryNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ppdResults.PrintPreviewControl.ToolBars.Navigation.HistoryNext.Name = "btnHistoryNext"
        Me.ppdResults.PrintPreviewControl.ToolBars.Navigation.HistoryNext.Size = New System.Drawing.Size(32, 24)
        Me.ppdResults.PrintPreviewControl.ToolBars.Navigation.HistoryNext.Tag = "C1PreviewActionEnum.HistoryNext"
        Me.ppdResults.PrintPreviewControl.ToolBars.Navigation.HistoryNext.ToolTipText = "Next View"
        Me.ppdResults.PrintPreviewControl.ToolBars.Navigation.HistoryNext.Visible = False
        '
        'ppdResults.PrintPreviewControl.ToolBars.Navigation.HistoryPrev
        '
        Me.ppdResults.PrintPreviewControl.ToolBars.Navigation.HistoryPrev.Image = CType(resources.GetObject("ppdResults.PrintPreviewControl.ToolBars.Navigation.HistoryPrev.Image"), System.Drawing.Image)
        Me.ppdResults.PrintPreviewControl.ToolBars.Navigation.HistoryPrev.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ppdResults.PrintPreviewControl.ToolBars.Navigation.HistoryPrev.Name = "btnHistoryPrev"
        Me.ppdResults.PrintPreviewControl.ToolBars.Navigation.HistoryPrev.Size = New System.Drawing.Size(32, 24)
        Me.ppdResults.PrintPreviewControl.ToolBars.Navigation.HistoryPrev.Tag = "C1PreviewActionEnum.HistoryPrev"
        Me.ppdResults.PrintPreviewControl.ToolBars.Navigation.HistoryPrev.ToolTipText = "Previous View"
        Me.ppdResults.PrintPreviewControl.ToolBars.Navigation.HistoryPrev.Visible = False
        '
        'ppdResults.PrintPreviewControl.ToolBars.Navigation.LblOfPages
        '
        Me.ppdResults.PrintPreviewControl.ToolBars.Navigation.LblOfPages.Name = "lblOfPages"
        Me.ppdResults.PrintPreviewControl.ToolBars.Navigation.LblOfPages.Size = New System.Drawing.Size(35, 24)
        Me.ppdResults.PrintPreviewControl.ToolBars.Navigation.LblOfPages.Tag = "C1PreviewActionEnum.GoPageCount"
        Me.ppdResults.PrintPreviewControl.ToolBars.Navigation.LblOfPages.Text = "of 0"
        Me.ppdResults.PrintPreviewControl.ToolBars.Navigation.LblOfPages.Visible = False
        '
        'ppdResults.PrintPreviewControl.ToolBars.Navigation.LblPage
        '
        Me.ppdResults.PrintPreviewControl.ToolBars.Navigation.LblPage.Name = "lblPage"
        Me.ppdResults.PrintPreviewControl.ToolBars.Navigation.LblPage.Size = New System.Drawing.Size(42, 24)
        Me.ppdResults.PrintPreviewControl.ToolBars.Navigation.LblPage.Tag = "C1PreviewActionEnum.GoPageLabel"
        Me.ppdResults.PrintPreviewControl.ToolBars.Navigation.LblPage.Text = "Page"
        Me.ppdResults.PrintPreviewControl.ToolBars.Navigation.LblPage.Visible = False
        '
        'ppdResults.PrintPreviewControl.ToolBars.Navigation.PageNo
        '
        Me.ppdResults.PrintPreviewControl.ToolBars.Navigation.PageNo.Name = "txtPageNo"
        Me.ppdResults.PrintPreviewControl.ToolBars.Navigation.PageNo.Size = New System.Drawing.Size(34, 27)
        Me.ppdResults.PrintPreviewControl.ToolBars.Navigation.PageNo.Tag = "C1PreviewActionEnum.GoPageNumber"
        Me.ppdResults.PrintPreviewControl.ToolBars.Navigation.PageNo.Text = "1"
        Me.ppdResults.PrintPreviewControl.ToolBars.Navigation.PageNo.Visible = False
        Me.ppdResults.PrintPreviewControl.ToolBars.Navigation.ToolTipPageNo = Nothing
        '
        'ppdResults.PrintPreviewControl.ToolBars.Page.Continuous
        '
        Me.ppdResults.PrintPreviewControl.ToolBars.Page.Continuous.Checked = True
        Me.ppdResults.PrintPreviewControl.ToolBars.Page.Continuous.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ppdResults.PrintPreviewControl.ToolBars.Page.Continuous.Image = CType(resources.GetObject("ppdResults.PrintPreviewControl.ToolBars.Page.Continuous.Image"), System.Drawing.Image)
        Me.ppdResults.PrintPreviewControl.ToolBars.Page.Continuous.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ppdResults.PrintPreviewControl.ToolBars.Page.Continuous.Name = "btnPageContinuous"
        Me.ppdResults.PrintPreviewControl.ToolBars.Page.Continuous.Size = New System.Drawing.Size(23, 22)
        Me.ppdResults.PrintPreviewControl.ToolBars.Page.Continuous.Tag = "C1PreviewActionEnum.PageContinuous"
        Me.ppdResults.PrintPreviewControl.ToolBars.Page.Continuous.ToolTipText = "Continuous View"
        Me.ppdResults.PrintPreviewControl.ToolBars.Page.Continuous.Visible = False
        '
        'ppdResults.PrintPreviewControl.ToolBars.Page.Facing
        '
        Me.ppdResults.PrintPreviewControl.ToolBars.Page.Facing.Image = CType(resources.GetObject("ppdResults.PrintPreviewControl.ToolBars.Page.Facing.Image"), System.Drawing.Image)
        Me.ppdResults.PrintPreviewControl.ToolBars.Page.Facing.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ppdResults.PrintPreviewControl.ToolBars.Page.Facing.Name = "btnPageFacing"
        Me.ppdResults.PrintPreviewControl.ToolBars.Page.Facing.Size = New System.Drawing.Size(23, 22)
        Me.ppdResults.PrintPreviewControl.ToolBars.Page.Facing.Tag = "C1PreviewActionEnum.PageFacing"
        Me.ppdResults.PrintPreviewControl.ToolBars.Page.Facing.ToolTipText = "Pages Facing View"
        Me.ppdResults.PrintPreviewControl.ToolBars.Page.Facing.Visible = False
        '
        'ppdResults.PrintPreviewControl.ToolBars.Page.FacingContinuous
        '
        Me.ppdResults.PrintPreviewControl.ToolBars.Page.FacingContinuous.Image = CType(resources.GetObject("ppdResults.PrintPreviewControl.ToolBars.Page.FacingContinuous.Image"), System.Drawing.Image)
        Me.ppdResults.PrintPreviewControl.ToolBars.Page.FacingContinuous.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ppdResults.PrintPreviewControl.ToolBars.Page.FacingContinuous.Name = "btnPageFacingContinuous"
        Me.ppdResults.PrintPreviewControl.ToolBars.Page.FacingContinuous.Size = New System.Drawing.Size(23, 22)
        Me.ppdResults.PrintPreviewControl.ToolBars.Page.FacingContinuous.Tag = "C1PreviewActionEnum.PageFacingContinuous"
        Me.ppdResults.PrintPreviewControl.ToolBars.Page.FacingContinuous.ToolTipText = "Pages Facing Continuous View"
        Me.ppdResults.PrintPreviewControl.ToolBars.Page.FacingContinuous.Visible = False
        '
        'ppdResults.PrintPreviewControl.ToolBars.Page.Single
        '
        Me.ppdResults.PrintPreviewControl.ToolBars.Page.Single.Image = CType(resources.GetObject("ppdResults.PrintPreviewControl.ToolBars.Page.Single.Image"), System.Drawing.Image)
        Me.ppdResults.PrintPreviewControl.ToolBars.Page.Single.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ppdResults.PrintPreviewControl.ToolBars.Page.Single.Name = "btnPageSingle"
        Me.ppdResults.PrintPreviewControl.ToolBars.Page.Single.Size = New System.Drawing.Size(23, 22)
        Me.ppdResults.PrintPreviewControl.ToolBars.Page.Single.Tag = "C1PreviewActionEnum.PageSingle"
        Me.ppdResults.PrintPreviewControl.ToolBars.Page.Single.ToolTipText = "Single Page View"
        Me.ppdResults.PrintPreviewControl.ToolBars.Page.Single.Visible = False
        '
        'ppdResults.PrintPreviewControl.ToolBars.Text.Hand
        '
        Me.ppdResults.PrintPreviewControl.ToolBars.Text.Hand.Checked = True
        Me.ppdResults.PrintPreviewControl.ToolBars.Text.Hand.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ppdResults.PrintPreviewControl.ToolBars.Text.Hand.Image = CType(resources.GetObject("ppdResults.PrintPreviewControl.ToolBars.Text.Hand.Image"), System.Drawing.Image)
        Me.ppdResults.PrintPreviewControl.ToolBars.Text.Hand.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ppdResults.PrintPreviewControl.ToolBars.Text.Hand.Name = "btnHandTool"
        Me.ppdResults.PrintPreviewControl.ToolBars.Text.Hand.Size = New System.Drawing.Size(23, 22)
        Me.ppdResults.PrintPreviewControl.ToolBars.Text.Hand.Tag = "C1PreviewActionEnum.HandTool"
        Me.ppdResults.PrintPreviewControl.ToolBars.Text.Hand.ToolTipText = "Hand Tool"
        '
        'ppdResults.PrintPreviewControl.ToolBars.Zoom.DropZoomFactor
        '
        Me.ppdResults.PrintPreviewControl.ToolBars.Zoom.DropZoomFactor.Name = "dropZoomFactor"
        Me.ppdResults.PrintPreviewControl.ToolBars.Zoom.DropZoomFactor.Size = New System.Drawing.Size(13, 24)
        Me.ppdResults.PrintPreviewControl.ToolBars.Zoom.DropZoomFactor.Tag = "C1PreviewActionEnum.ZoomFactor"
        Me.ppdResults.PrintPreviewControl.ToolBars.Zoom.ToolTipZoomFactor = Nothing
        '
        'ppdResults.PrintPreviewControl.ToolBars.Zoom.ZoomFactor
        '
        Me.ppdResults.PrintPreviewControl.ToolBars.Zoom.ZoomFactor.Name = "txtZoomFactor"
        Me.ppdResults.PrintPreviewControl.ToolBars.Zoom.ZoomFactor.Size = New System.Drawing.Size(34, 27)
        Me.ppdResults.PrintPreviewControl.ToolBars.Zoom.ZoomFactor.Tag = "C1PreviewActionEnum.ZoomFactor"
        Me.ppdResults.PrintPreviewControl.ToolBars.Zoom.ZoomFactor.Text = "100%"
        '
        'ppdResults.PrintPreviewControl.ToolBars.Zoom.ZoomIn
        '
        Me.ppdResults.PrintPreviewControl.ToolBars.Zoom.ZoomIn.Image = CType(resources.GetObject("ppdResults.PrintPreviewControl.ToolBars.Zoom.ZoomIn.Image"), System.Drawing.Image)
        Me.ppdResults.PrintPreviewControl.ToolBars.Zoom.ZoomIn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ppdResults.PrintPreviewControl.ToolBars.Zoom.ZoomIn.Name = "btnZoomIn"
        Me.ppdResults.PrintPreviewControl.ToolBars.Zoom.ZoomIn.Size = New System.Drawing.Size(23, 24)
        Me.ppdResults.PrintPreviewControl.ToolBars.Zoom.ZoomIn.Tag = "C1PreviewActionEnum.ZoomIn"
        Me.ppdResults.PrintPreviewControl.ToolBars.Zoom.ZoomIn.ToolTipText = "Zoom In"
        '
        'ppdResults.PrintPreviewControl.ToolBars.Zoom.ZoomOut
        '
        Me.ppdResults.PrintPreviewControl.ToolBars.Zoom.ZoomOut.Image = CType(resources.GetObject("ppdResults.PrintPreviewControl.ToolBars.Zoom.ZoomOut.Image"), System.Drawing.Image)
        Me.ppdResults.PrintPreviewControl.ToolBars.Zoom.ZoomOut.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ppdResults.PrintPreviewControl.ToolBars.Zoom.ZoomOut.Name = "btnZoomOut"
        Me.ppdResults.PrintPreviewControl.ToolBars.Zoom.ZoomOut.Size = New System.Drawing.Size(23, 24)
        Me.ppdResults.PrintPreviewControl.ToolBars.Zoom.ZoomOut.Tag = "C1PreviewActionEnum.ZoomOut"
        Me.ppdResults.PrintPreviewControl.ToolBars.Zoom.ZoomOut.ToolTipText = "Zoom Out"
        '
        'ppdResults.PrintPreviewControl.ToolBars.Zoom.ZoomTool
        '
        Me.ppdResults.PrintPreviewControl.ToolBars.Zoom.ZoomTool.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ppdResults.PrintPreviewControl.ToolBars.Zoom.ZoomInTool, Me.ppdResults.PrintPreviewControl.ToolBars.Zoom.ZoomOutTool})
        Me.ppdResults.PrintPreviewControl.ToolBars.Zoom.ZoomTool.Image = CType(resources.GetObject("ppdResults.PrintPreviewControl.ToolBars.Zoom.ZoomTool.Image"), System.Drawing.Image)
        Me.ppdResults.PrintPreviewControl.ToolBars.Zoom.ZoomTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ppdResults.PrintPreviewControl.ToolBars.Zoom.ZoomTool.Name = "btnZoomTool"
        Me.ppdResults.PrintPreviewControl.ToolBars.Zoom.ZoomTool.Size = New System.Drawing.Size(32, 24)
        Me.ppdResults.PrintPreviewControl.ToolBars.Zoom.ZoomTool.Tag = "C1PreviewActionEnum.ZoomInTool"
        Me.ppdResults.PrintPreviewControl.ToolBars.Zoom.ZoomTool.ToolTipText = "Zoom In Tool"
        Me.ppdResults.ShowInTaskbar = False
        Me.ppdResults.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Auto
        Me.ppdResults.Text = "Feed Analysis Report"
        '
        'DocResults
        '
        Me.DocResults.DocumentInfo.Creator = "C1Reports Engine version 2.6.20103.54206"
        Me.DocResults.PageLayouts.Default.PageSettings = New C1.C1Preview.C1PageSettings(False, "850inhs", "1100inhs", "100inhs", "100inhs", "100inhs", "100inhs", System.Drawing.Printing.PaperSourceKind.Upper, 0, Nothing, System.Drawing.Printing.PrinterResolutionKind.Custom, 0, 0)
        Me.DocResults.TagsInputDialogClass = Nothing
        '
        'frmInventory_MGO
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(894, 555)
        Me.Controls.Add(Me.tabMain)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(800, 600)
        Me.Name = "frmInventory_MGO"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Inventory & Multi-Group Optimizer"
        Me.tabMain.ResumeLayout(False)
        Me.tbpRecipes.ResumeLayout(False)
        Me.tlpRecipes.ResumeLayout(False)
        Me.tlpRecipes.PerformLayout()
        Me.grpFeedBasis.ResumeLayout(False)
        Me.grpFeedBasis.PerformLayout()
        CType(Me.fpRecipes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpRecipes_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbpInventoryInputs.ResumeLayout(False)
        Me.tlp_InventoryInputs.ResumeLayout(False)
        CType(Me.fpInventoryInputs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpInventoryInputs_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbpOptimize.ResumeLayout(False)
        Me.tlpOptimize.ResumeLayout(False)
        Me.tlpOptimize.PerformLayout()
        CType(Me.fpRations, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpRations_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpOptGroupsView.ResumeLayout(False)
        Me.grpOptGroupsView.PerformLayout()
        Me.tbpInventoryOutputs.ResumeLayout(False)
        Me.tlpInventoryOutputs.ResumeLayout(False)
        Me.grpInventoryOutputs.ResumeLayout(False)
        Me.grpInventoryOutputs.PerformLayout()
        CType(Me.fpInventoryOutputs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpInventoryOutputs_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbpResults.ResumeLayout(False)
        Me.tlpResults.ResumeLayout(False)
        Me.tlpResults.PerformLayout()
        CType(Me.fpOptRations, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpOptRations_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpOptROs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpOptROs_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ppdInvOutputs.PrintPreviewControl.ResumeLayout(False)
        Me.ppdInvOutputs.PrintPreviewControl.PerformLayout()
        Me.ppdInvOutputs.ResumeLayout(False)
        Me.ppdResults.PrintPreviewControl.ResumeLayout(False)
        Me.ppdResults.PrintPreviewControl.PerformLayout()
        Me.ppdResults.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class

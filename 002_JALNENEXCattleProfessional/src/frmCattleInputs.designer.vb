Partial Class frmCattleInputs
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCattleInputs))
        Me.fpCattleInputs = New FarPoint.Win.Spread.FpSpread()
        Me.CIContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.con_tsmCreateNewCattleGroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.con_tsmRenameCattleGroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.con_tsmCutCattleGroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.con_tsmCopyCattleGroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.con_tsmPasteCattleGroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.con_tsmDeleteCattleGroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.con_tsmActivitySep = New System.Windows.Forms.ToolStripSeparator()
        Me.con_tsmADGCalculator = New System.Windows.Forms.ToolStripMenuItem()
        Me.con_tsmMilkCalc_Sep = New System.Windows.Forms.ToolStripSeparator()
        Me.con_tsmMilkCalculator = New System.Windows.Forms.ToolStripMenuItem()
        Me.fpCattleInputs_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.MenuStrip = New System.Windows.Forms.MenuStrip()
        Me.CIOptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmCreateNewCattleGroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmRenameCattleGroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmCutCattleGroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmCopyCattleGroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmPasteCattleGroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmDeleteCattleGroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmCloseForm = New System.Windows.Forms.ToolStripMenuItem()
        Me.dnbmCattle = New DevComponents.DotNetBar.DotNetBarManager(Me.components)
        Me.DockSite4 = New DevComponents.DotNetBar.DockSite()
        Me.DockSite1 = New DevComponents.DotNetBar.DockSite()
        Me.DockSite2 = New DevComponents.DotNetBar.DockSite()
        Me.DockSite8 = New DevComponents.DotNetBar.DockSite()
        Me.DockSite5 = New DevComponents.DotNetBar.DockSite()
        Me.DockSite6 = New DevComponents.DotNetBar.DockSite()
        Me.DockSite7 = New DevComponents.DotNetBar.DockSite()
        Me.CattleBar = New DevComponents.DotNetBar.Bar()
        Me.tbtnCreateGroup = New DevComponents.DotNetBar.ButtonItem()
        Me.tbtnRenameGroup = New DevComponents.DotNetBar.ButtonItem()
        Me.tbtnCopyCattleGroup = New DevComponents.DotNetBar.ButtonItem()
        Me.tbtnCutCattleGroup = New DevComponents.DotNetBar.ButtonItem()
        Me.tbtnPasteCattleGroup = New DevComponents.DotNetBar.ButtonItem()
        Me.tbtnReorderCattle = New DevComponents.DotNetBar.ButtonItem()
        Me.tbtnDeleteGroup = New DevComponents.DotNetBar.ButtonItem()
        Me.tbtnADGCalculator = New DevComponents.DotNetBar.ButtonItem()
        Me.tbtnWaterSources = New DevComponents.DotNetBar.ButtonItem()
        Me.tbtnCattleNotes = New DevComponents.DotNetBar.ButtonItem()
        Me.DockSite3 = New DevComponents.DotNetBar.DockSite()
        CType(Me.fpCattleInputs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CIContextMenuStrip.SuspendLayout()
        CType(Me.fpCattleInputs_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip.SuspendLayout()
        Me.DockSite7.SuspendLayout()
        CType(Me.CattleBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'fpCattleInputs
        '
        Me.fpCattleInputs.AccessibleDescription = ""
        Me.fpCattleInputs.ContextMenuStrip = Me.CIContextMenuStrip
        Me.fpCattleInputs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fpCattleInputs.Location = New System.Drawing.Point(0, 62)
        Me.fpCattleInputs.Name = "fpCattleInputs"
        Me.fpCattleInputs.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.fpCattleInputs_Sheet1})
        Me.fpCattleInputs.Size = New System.Drawing.Size(1284, 529)
        Me.fpCattleInputs.TabIndex = 0
        Me.fpCattleInputs.TabStripInsertTab = False
        '
        'CIContextMenuStrip
        '
        Me.CIContextMenuStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.CIContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.con_tsmCreateNewCattleGroup, Me.con_tsmRenameCattleGroup, Me.ToolStripSeparator2, Me.con_tsmCutCattleGroup, Me.con_tsmCopyCattleGroup, Me.con_tsmPasteCattleGroup, Me.ToolStripSeparator1, Me.con_tsmDeleteCattleGroup, Me.con_tsmActivitySep, Me.con_tsmADGCalculator, Me.con_tsmMilkCalc_Sep, Me.con_tsmMilkCalculator})
        Me.CIContextMenuStrip.Name = "LocationsContextMenuStrip"
        Me.CIContextMenuStrip.Size = New System.Drawing.Size(301, 236)
        '
        'con_tsmCreateNewCattleGroup
        '
        Me.con_tsmCreateNewCattleGroup.Image = CType(resources.GetObject("con_tsmCreateNewCattleGroup.Image"), System.Drawing.Image)
        Me.con_tsmCreateNewCattleGroup.ImageTransparentColor = System.Drawing.Color.Black
        Me.con_tsmCreateNewCattleGroup.MergeIndex = 0
        Me.con_tsmCreateNewCattleGroup.Name = "con_tsmCreateNewCattleGroup"
        Me.con_tsmCreateNewCattleGroup.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.con_tsmCreateNewCattleGroup.Size = New System.Drawing.Size(300, 26)
        Me.con_tsmCreateNewCattleGroup.Text = "&Create New Cattle Group"
        '
        'con_tsmRenameCattleGroup
        '
        Me.con_tsmRenameCattleGroup.Name = "con_tsmRenameCattleGroup"
        Me.con_tsmRenameCattleGroup.Size = New System.Drawing.Size(300, 26)
        Me.con_tsmRenameCattleGroup.Text = "Rename Cattle Group"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(297, 6)
        '
        'con_tsmCutCattleGroup
        '
        Me.con_tsmCutCattleGroup.Image = CType(resources.GetObject("con_tsmCutCattleGroup.Image"), System.Drawing.Image)
        Me.con_tsmCutCattleGroup.ImageTransparentColor = System.Drawing.Color.Black
        Me.con_tsmCutCattleGroup.Name = "con_tsmCutCattleGroup"
        Me.con_tsmCutCattleGroup.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.con_tsmCutCattleGroup.Size = New System.Drawing.Size(300, 26)
        Me.con_tsmCutCattleGroup.Text = "Cu&t Cattle Group"
        '
        'con_tsmCopyCattleGroup
        '
        Me.con_tsmCopyCattleGroup.Image = CType(resources.GetObject("con_tsmCopyCattleGroup.Image"), System.Drawing.Image)
        Me.con_tsmCopyCattleGroup.ImageTransparentColor = System.Drawing.Color.Black
        Me.con_tsmCopyCattleGroup.Name = "con_tsmCopyCattleGroup"
        Me.con_tsmCopyCattleGroup.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.con_tsmCopyCattleGroup.Size = New System.Drawing.Size(300, 26)
        Me.con_tsmCopyCattleGroup.Text = "&Copy Cattle Group"
        '
        'con_tsmPasteCattleGroup
        '
        Me.con_tsmPasteCattleGroup.Image = CType(resources.GetObject("con_tsmPasteCattleGroup.Image"), System.Drawing.Image)
        Me.con_tsmPasteCattleGroup.ImageTransparentColor = System.Drawing.Color.Black
        Me.con_tsmPasteCattleGroup.Name = "con_tsmPasteCattleGroup"
        Me.con_tsmPasteCattleGroup.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.con_tsmPasteCattleGroup.Size = New System.Drawing.Size(300, 26)
        Me.con_tsmPasteCattleGroup.Text = "&Paste Cattle Group"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(297, 6)
        '
        'con_tsmDeleteCattleGroup
        '
        Me.con_tsmDeleteCattleGroup.Image = CType(resources.GetObject("con_tsmDeleteCattleGroup.Image"), System.Drawing.Image)
        Me.con_tsmDeleteCattleGroup.Name = "con_tsmDeleteCattleGroup"
        Me.con_tsmDeleteCattleGroup.Size = New System.Drawing.Size(300, 26)
        Me.con_tsmDeleteCattleGroup.Text = "Delete Cattle Group"
        '
        'con_tsmActivitySep
        '
        Me.con_tsmActivitySep.Name = "con_tsmActivitySep"
        Me.con_tsmActivitySep.Size = New System.Drawing.Size(297, 6)
        '
        'con_tsmADGCalculator
        '
        Me.con_tsmADGCalculator.Name = "con_tsmADGCalculator"
        Me.con_tsmADGCalculator.Size = New System.Drawing.Size(300, 26)
        Me.con_tsmADGCalculator.Text = "ADG Calculator"
        '
        'con_tsmMilkCalc_Sep
        '
        Me.con_tsmMilkCalc_Sep.Name = "con_tsmMilkCalc_Sep"
        Me.con_tsmMilkCalc_Sep.Size = New System.Drawing.Size(297, 6)
        '
        'con_tsmMilkCalculator
        '
        Me.con_tsmMilkCalculator.Name = "con_tsmMilkCalculator"
        Me.con_tsmMilkCalculator.Size = New System.Drawing.Size(300, 26)
        Me.con_tsmMilkCalculator.Text = "Run Beef Milk Calculator"
        '
        'fpCattleInputs_Sheet1
        '
        Me.fpCattleInputs_Sheet1.Reset()
        Me.fpCattleInputs_Sheet1.SheetName = "Sheet1"
        Me.fpCattleInputs_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.fpCattleInputs_Sheet1.ColumnFooter.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpCattleInputs_Sheet1.ColumnFooter.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpCattleInputs_Sheet1.ColumnFooterSheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.fpCattleInputs_Sheet1.ColumnFooterSheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpCattleInputs_Sheet1.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpCattleInputs_Sheet1.ColumnHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpCattleInputs_Sheet1.FilterBarHeaderStyle.BackColor = System.Drawing.Color.Empty
        Me.fpCattleInputs_Sheet1.FilterBarHeaderStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpCattleInputs_Sheet1.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpCattleInputs_Sheet1.RowHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpCattleInputs_Sheet1.Rows.Default.Height = 21.0!
        Me.fpCattleInputs_Sheet1.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Range
        Me.fpCattleInputs_Sheet1.SheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.fpCattleInputs_Sheet1.SheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpCattleInputs_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'MenuStrip
        '
        Me.MenuStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CIOptionsToolStripMenuItem})
        Me.MenuStrip.Location = New System.Drawing.Point(0, 78)
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Size = New System.Drawing.Size(1131, 26)
        Me.MenuStrip.TabIndex = 7
        Me.MenuStrip.Text = "MenuStrip"
        Me.MenuStrip.Visible = False
        '
        'CIOptionsToolStripMenuItem
        '
        Me.CIOptionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmCreateNewCattleGroup, Me.tsmRenameCattleGroup, Me.ToolStripSeparator5, Me.tsmCutCattleGroup, Me.tsmCopyCattleGroup, Me.tsmPasteCattleGroup, Me.ToolStripSeparator3, Me.tsmDeleteCattleGroup, Me.ToolStripSeparator4, Me.tsmCloseForm})
        Me.CIOptionsToolStripMenuItem.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.CIOptionsToolStripMenuItem.MergeIndex = 3
        Me.CIOptionsToolStripMenuItem.Name = "CIOptionsToolStripMenuItem"
        Me.CIOptionsToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.CIOptionsToolStripMenuItem.Text = "Cattle Inputs Options"
        '
        'tsmCreateNewCattleGroup
        '
        Me.tsmCreateNewCattleGroup.Image = CType(resources.GetObject("tsmCreateNewCattleGroup.Image"), System.Drawing.Image)
        Me.tsmCreateNewCattleGroup.ImageTransparentColor = System.Drawing.Color.Black
        Me.tsmCreateNewCattleGroup.MergeIndex = 0
        Me.tsmCreateNewCattleGroup.Name = "tsmCreateNewCattleGroup"
        Me.tsmCreateNewCattleGroup.Size = New System.Drawing.Size(265, 26)
        Me.tsmCreateNewCattleGroup.Text = "&Create New Cattle Group"
        '
        'tsmRenameCattleGroup
        '
        Me.tsmRenameCattleGroup.Name = "tsmRenameCattleGroup"
        Me.tsmRenameCattleGroup.Size = New System.Drawing.Size(265, 26)
        Me.tsmRenameCattleGroup.Text = "Rename Cattle Group"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(262, 6)
        '
        'tsmCutCattleGroup
        '
        Me.tsmCutCattleGroup.Image = CType(resources.GetObject("tsmCutCattleGroup.Image"), System.Drawing.Image)
        Me.tsmCutCattleGroup.ImageTransparentColor = System.Drawing.Color.Black
        Me.tsmCutCattleGroup.Name = "tsmCutCattleGroup"
        Me.tsmCutCattleGroup.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.tsmCutCattleGroup.Size = New System.Drawing.Size(265, 26)
        Me.tsmCutCattleGroup.Text = "Cu&t Cattle Group"
        '
        'tsmCopyCattleGroup
        '
        Me.tsmCopyCattleGroup.Image = CType(resources.GetObject("tsmCopyCattleGroup.Image"), System.Drawing.Image)
        Me.tsmCopyCattleGroup.ImageTransparentColor = System.Drawing.Color.Black
        Me.tsmCopyCattleGroup.Name = "tsmCopyCattleGroup"
        Me.tsmCopyCattleGroup.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.tsmCopyCattleGroup.Size = New System.Drawing.Size(265, 26)
        Me.tsmCopyCattleGroup.Text = "&Copy Cattle Group"
        '
        'tsmPasteCattleGroup
        '
        Me.tsmPasteCattleGroup.Image = CType(resources.GetObject("tsmPasteCattleGroup.Image"), System.Drawing.Image)
        Me.tsmPasteCattleGroup.ImageTransparentColor = System.Drawing.Color.Black
        Me.tsmPasteCattleGroup.Name = "tsmPasteCattleGroup"
        Me.tsmPasteCattleGroup.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.tsmPasteCattleGroup.Size = New System.Drawing.Size(265, 26)
        Me.tsmPasteCattleGroup.Text = "&Paste Cattle Group"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(262, 6)
        '
        'tsmDeleteCattleGroup
        '
        Me.tsmDeleteCattleGroup.Image = CType(resources.GetObject("tsmDeleteCattleGroup.Image"), System.Drawing.Image)
        Me.tsmDeleteCattleGroup.Name = "tsmDeleteCattleGroup"
        Me.tsmDeleteCattleGroup.Size = New System.Drawing.Size(265, 26)
        Me.tsmDeleteCattleGroup.Text = "Delete Cattle Group"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(262, 6)
        '
        'tsmCloseForm
        '
        Me.tsmCloseForm.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.tsmCloseForm.MergeIndex = 3
        Me.tsmCloseForm.Name = "tsmCloseForm"
        Me.tsmCloseForm.Size = New System.Drawing.Size(265, 26)
        Me.tsmCloseForm.Text = "Close Cattle Inputs"
        '
        'dnbmCattle
        '
        Me.dnbmCattle.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.F1)
        Me.dnbmCattle.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlC)
        Me.dnbmCattle.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlA)
        Me.dnbmCattle.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlV)
        Me.dnbmCattle.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlX)
        Me.dnbmCattle.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlZ)
        Me.dnbmCattle.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlY)
        Me.dnbmCattle.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.Del)
        Me.dnbmCattle.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.Ins)
        Me.dnbmCattle.BottomDockSite = Me.DockSite4
        Me.dnbmCattle.EnableFullSizeDock = False
        Me.dnbmCattle.LeftDockSite = Me.DockSite1
        Me.dnbmCattle.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
        Me.dnbmCattle.ParentForm = Me
        Me.dnbmCattle.RightDockSite = Me.DockSite2
        Me.dnbmCattle.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.dnbmCattle.ToolbarBottomDockSite = Me.DockSite8
        Me.dnbmCattle.ToolbarLeftDockSite = Me.DockSite5
        Me.dnbmCattle.ToolbarRightDockSite = Me.DockSite6
        Me.dnbmCattle.ToolbarTopDockSite = Me.DockSite7
        Me.dnbmCattle.TopDockSite = Me.DockSite3
        '
        'DockSite4
        '
        Me.DockSite4.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.DockSite4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.DockSite4.DocumentDockContainer = New DevComponents.DotNetBar.DocumentDockContainer()
        Me.DockSite4.Location = New System.Drawing.Point(0, 591)
        Me.DockSite4.Name = "DockSite4"
        Me.DockSite4.Size = New System.Drawing.Size(1284, 0)
        Me.DockSite4.TabIndex = 11
        Me.DockSite4.TabStop = False
        '
        'DockSite1
        '
        Me.DockSite1.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.DockSite1.Dock = System.Windows.Forms.DockStyle.Left
        Me.DockSite1.DocumentDockContainer = New DevComponents.DotNetBar.DocumentDockContainer()
        Me.DockSite1.Location = New System.Drawing.Point(0, 62)
        Me.DockSite1.Name = "DockSite1"
        Me.DockSite1.Size = New System.Drawing.Size(0, 529)
        Me.DockSite1.TabIndex = 8
        Me.DockSite1.TabStop = False
        '
        'DockSite2
        '
        Me.DockSite2.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.DockSite2.Dock = System.Windows.Forms.DockStyle.Right
        Me.DockSite2.DocumentDockContainer = New DevComponents.DotNetBar.DocumentDockContainer()
        Me.DockSite2.Location = New System.Drawing.Point(1284, 62)
        Me.DockSite2.Name = "DockSite2"
        Me.DockSite2.Size = New System.Drawing.Size(0, 529)
        Me.DockSite2.TabIndex = 9
        Me.DockSite2.TabStop = False
        '
        'DockSite8
        '
        Me.DockSite8.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.DockSite8.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.DockSite8.Location = New System.Drawing.Point(0, 591)
        Me.DockSite8.Name = "DockSite8"
        Me.DockSite8.Size = New System.Drawing.Size(1284, 0)
        Me.DockSite8.TabIndex = 15
        Me.DockSite8.TabStop = False
        '
        'DockSite5
        '
        Me.DockSite5.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.DockSite5.Dock = System.Windows.Forms.DockStyle.Left
        Me.DockSite5.Location = New System.Drawing.Point(0, 62)
        Me.DockSite5.Name = "DockSite5"
        Me.DockSite5.Size = New System.Drawing.Size(0, 529)
        Me.DockSite5.TabIndex = 12
        Me.DockSite5.TabStop = False
        '
        'DockSite6
        '
        Me.DockSite6.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.DockSite6.Dock = System.Windows.Forms.DockStyle.Right
        Me.DockSite6.Location = New System.Drawing.Point(1284, 62)
        Me.DockSite6.Name = "DockSite6"
        Me.DockSite6.Size = New System.Drawing.Size(0, 529)
        Me.DockSite6.TabIndex = 13
        Me.DockSite6.TabStop = False
        '
        'DockSite7
        '
        Me.DockSite7.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.DockSite7.Controls.Add(Me.CattleBar)
        Me.DockSite7.Dock = System.Windows.Forms.DockStyle.Top
        Me.DockSite7.Location = New System.Drawing.Point(0, 0)
        Me.DockSite7.Name = "DockSite7"
        Me.DockSite7.Size = New System.Drawing.Size(1284, 62)
        Me.DockSite7.TabIndex = 14
        Me.DockSite7.TabStop = False
        '
        'CattleBar
        '
        Me.CattleBar.AccessibleDescription = "Bar1 (CattleBar)"
        Me.CattleBar.AccessibleName = "Bar1"
        Me.CattleBar.AccessibleRole = System.Windows.Forms.AccessibleRole.ToolBar
        Me.CattleBar.Dock = System.Windows.Forms.DockStyle.Top
        Me.CattleBar.DockSide = DevComponents.DotNetBar.eDockSide.Top
        Me.CattleBar.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.CattleBar.ImageSize = DevComponents.DotNetBar.eBarImageSize.Medium
        Me.CattleBar.IsMaximized = False
        Me.CattleBar.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.tbtnCreateGroup, Me.tbtnRenameGroup, Me.tbtnCopyCattleGroup, Me.tbtnCutCattleGroup, Me.tbtnPasteCattleGroup, Me.tbtnReorderCattle, Me.tbtnDeleteGroup, Me.tbtnADGCalculator, Me.tbtnWaterSources, Me.tbtnCattleNotes})
        Me.CattleBar.ItemSpacing = 5
        Me.CattleBar.Location = New System.Drawing.Point(0, 0)
        Me.CattleBar.Name = "CattleBar"
        Me.CattleBar.Size = New System.Drawing.Size(1284, 61)
        Me.CattleBar.Stretch = True
        Me.CattleBar.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.CattleBar.TabIndex = 0
        Me.CattleBar.TabStop = False
        Me.CattleBar.Text = "Bar1"
        '
        'tbtnCreateGroup
        '
        Me.tbtnCreateGroup.AutoExpandOnClick = True
        Me.tbtnCreateGroup.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.tbtnCreateGroup.Image = CType(resources.GetObject("tbtnCreateGroup.Image"), System.Drawing.Image)
        Me.tbtnCreateGroup.ImagePaddingHorizontal = 25
        Me.tbtnCreateGroup.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.tbtnCreateGroup.Name = "tbtnCreateGroup"
        Me.tbtnCreateGroup.Text = "Create Cattle Group"
        '
        'tbtnRenameGroup
        '
        Me.tbtnRenameGroup.AutoExpandOnClick = True
        Me.tbtnRenameGroup.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.tbtnRenameGroup.Image = CType(resources.GetObject("tbtnRenameGroup.Image"), System.Drawing.Image)
        Me.tbtnRenameGroup.ImagePaddingHorizontal = 25
        Me.tbtnRenameGroup.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.tbtnRenameGroup.Name = "tbtnRenameGroup"
        Me.tbtnRenameGroup.Text = "Rename Cattle Group"
        '
        'tbtnCopyCattleGroup
        '
        Me.tbtnCopyCattleGroup.AutoExpandOnClick = True
        Me.tbtnCopyCattleGroup.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.tbtnCopyCattleGroup.Image = CType(resources.GetObject("tbtnCopyCattleGroup.Image"), System.Drawing.Image)
        Me.tbtnCopyCattleGroup.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.tbtnCopyCattleGroup.Name = "tbtnCopyCattleGroup"
        Me.tbtnCopyCattleGroup.Text = "Copy Cattle Group"
        '
        'tbtnCutCattleGroup
        '
        Me.tbtnCutCattleGroup.AutoExpandOnClick = True
        Me.tbtnCutCattleGroup.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.tbtnCutCattleGroup.Image = CType(resources.GetObject("tbtnCutCattleGroup.Image"), System.Drawing.Image)
        Me.tbtnCutCattleGroup.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.tbtnCutCattleGroup.Name = "tbtnCutCattleGroup"
        Me.tbtnCutCattleGroup.Text = "Cut Cattle Group"
        '
        'tbtnPasteCattleGroup
        '
        Me.tbtnPasteCattleGroup.AutoExpandOnClick = True
        Me.tbtnPasteCattleGroup.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.tbtnPasteCattleGroup.Image = CType(resources.GetObject("tbtnPasteCattleGroup.Image"), System.Drawing.Image)
        Me.tbtnPasteCattleGroup.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.tbtnPasteCattleGroup.Name = "tbtnPasteCattleGroup"
        Me.tbtnPasteCattleGroup.Text = "Paste Cattle Group"
        '
        'tbtnReorderCattle
        '
        Me.tbtnReorderCattle.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.tbtnReorderCattle.Image = CType(resources.GetObject("tbtnReorderCattle.Image"), System.Drawing.Image)
        Me.tbtnReorderCattle.ImagePaddingHorizontal = 25
        Me.tbtnReorderCattle.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.tbtnReorderCattle.Name = "tbtnReorderCattle"
        Me.tbtnReorderCattle.Text = "Reorder"
        '
        'tbtnDeleteGroup
        '
        Me.tbtnDeleteGroup.AutoExpandOnClick = True
        Me.tbtnDeleteGroup.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.tbtnDeleteGroup.Image = CType(resources.GetObject("tbtnDeleteGroup.Image"), System.Drawing.Image)
        Me.tbtnDeleteGroup.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.tbtnDeleteGroup.Name = "tbtnDeleteGroup"
        Me.tbtnDeleteGroup.Text = "Delete Cattle Group"
        '
        'tbtnADGCalculator
        '
        Me.tbtnADGCalculator.AutoExpandOnClick = True
        Me.tbtnADGCalculator.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.tbtnADGCalculator.Image = CType(resources.GetObject("tbtnADGCalculator.Image"), System.Drawing.Image)
        Me.tbtnADGCalculator.ImagePaddingHorizontal = 25
        Me.tbtnADGCalculator.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.tbtnADGCalculator.Name = "tbtnADGCalculator"
        Me.tbtnADGCalculator.Text = "ADG Calculator"
        '
        'tbtnWaterSources
        '
        Me.tbtnWaterSources.Image = CType(resources.GetObject("tbtnWaterSources.Image"), System.Drawing.Image)
        Me.tbtnWaterSources.ImagePaddingHorizontal = 5
        Me.tbtnWaterSources.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.tbtnWaterSources.Name = "tbtnWaterSources"
        Me.tbtnWaterSources.Text = "Water Sources"
        '
        'tbtnCattleNotes
        '
        Me.tbtnCattleNotes.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.tbtnCattleNotes.Image = CType(resources.GetObject("tbtnCattleNotes.Image"), System.Drawing.Image)
        Me.tbtnCattleNotes.ImagePaddingHorizontal = 5
        Me.tbtnCattleNotes.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.tbtnCattleNotes.Name = "tbtnCattleNotes"
        Me.tbtnCattleNotes.Stretch = True
        Me.tbtnCattleNotes.Text = "Notes"
        '
        'DockSite3
        '
        Me.DockSite3.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.DockSite3.Dock = System.Windows.Forms.DockStyle.Top
        Me.DockSite3.DocumentDockContainer = New DevComponents.DotNetBar.DocumentDockContainer()
        Me.DockSite3.Location = New System.Drawing.Point(0, 62)
        Me.DockSite3.Name = "DockSite3"
        Me.DockSite3.Size = New System.Drawing.Size(1284, 0)
        Me.DockSite3.TabIndex = 10
        Me.DockSite3.TabStop = False
        '
        'frmCattleInputs
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1284, 591)
        Me.Controls.Add(Me.DockSite2)
        Me.Controls.Add(Me.DockSite1)
        Me.Controls.Add(Me.fpCattleInputs)
        Me.Controls.Add(Me.MenuStrip)
        Me.Controls.Add(Me.DockSite3)
        Me.Controls.Add(Me.DockSite4)
        Me.Controls.Add(Me.DockSite5)
        Me.Controls.Add(Me.DockSite6)
        Me.Controls.Add(Me.DockSite7)
        Me.Controls.Add(Me.DockSite8)
        Me.Name = "frmCattleInputs"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "frmCattleInputs"
        CType(Me.fpCattleInputs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CIContextMenuStrip.ResumeLayout(False)
        CType(Me.fpCattleInputs_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.DockSite7.ResumeLayout(False)
        CType(Me.CattleBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class

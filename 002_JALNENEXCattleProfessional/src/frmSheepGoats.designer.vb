Partial Class frmSheepGoats
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSheepGoats))
        Me.fpSheepGoats = New FarPoint.Win.Spread.FpSpread()
        Me.CIContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.con_tsmCreateNewGroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.con_tsmRenameGroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.con_tsmCutGroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.con_tsmCopyGroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.con_tsmPasteGroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.con_tsmDeleteGroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.con_tsmActivitySep = New System.Windows.Forms.ToolStripSeparator()
        Me.fpSheepGoats_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.MenuStrip = New System.Windows.Forms.MenuStrip()
        Me.CIOptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmCreateNewGroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmRenameGroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmCutGroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmCopyGroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmPasteGroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmDeleteGroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmCloseForm = New System.Windows.Forms.ToolStripMenuItem()
        Me.dnbmSheep_Goats = New DevComponents.DotNetBar.DotNetBarManager(Me.components)
        Me.DockSite4 = New DevComponents.DotNetBar.DockSite()
        Me.DockSite1 = New DevComponents.DotNetBar.DockSite()
        Me.DockSite2 = New DevComponents.DotNetBar.DockSite()
        Me.DockSite8 = New DevComponents.DotNetBar.DockSite()
        Me.DockSite5 = New DevComponents.DotNetBar.DockSite()
        Me.DockSite6 = New DevComponents.DotNetBar.DockSite()
        Me.DockSite7 = New DevComponents.DotNetBar.DockSite()
        Me.Sheep_Goat_Bar = New DevComponents.DotNetBar.Bar()
        Me.tbtnCreateGroup = New DevComponents.DotNetBar.ButtonItem()
        Me.tbtnRenameGroup = New DevComponents.DotNetBar.ButtonItem()
        Me.tbtnCopyGroup = New DevComponents.DotNetBar.ButtonItem()
        Me.tbtnCutGroup = New DevComponents.DotNetBar.ButtonItem()
        Me.tbtnPasteGroup = New DevComponents.DotNetBar.ButtonItem()
        Me.tbtnReorderCattle = New DevComponents.DotNetBar.ButtonItem()
        Me.tbtnDeleteGroup = New DevComponents.DotNetBar.ButtonItem()
        Me.tbtnWaterSources = New DevComponents.DotNetBar.ButtonItem()
        Me.tbtnADGCalculator = New DevComponents.DotNetBar.ButtonItem()
        Me.tbtnCattleNotes = New DevComponents.DotNetBar.ButtonItem()
        Me.DockSite3 = New DevComponents.DotNetBar.DockSite()
        CType(Me.fpSheepGoats, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CIContextMenuStrip.SuspendLayout()
        CType(Me.fpSheepGoats_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip.SuspendLayout()
        Me.DockSite7.SuspendLayout()
        CType(Me.Sheep_Goat_Bar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'fpSheepGoats
        '
        Me.fpSheepGoats.AccessibleDescription = ""
        Me.fpSheepGoats.ContextMenuStrip = Me.CIContextMenuStrip
        Me.fpSheepGoats.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fpSheepGoats.Location = New System.Drawing.Point(0, 62)
        Me.fpSheepGoats.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.fpSheepGoats.Name = "fpSheepGoats"
        Me.fpSheepGoats.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.fpSheepGoats_Sheet1})
        Me.fpSheepGoats.Size = New System.Drawing.Size(1284, 529)
        Me.fpSheepGoats.TabIndex = 0
        Me.fpSheepGoats.TabStripInsertTab = False
        '
        'CIContextMenuStrip
        '
        Me.CIContextMenuStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.CIContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.con_tsmCreateNewGroup, Me.con_tsmRenameGroup, Me.ToolStripSeparator2, Me.con_tsmCutGroup, Me.con_tsmCopyGroup, Me.con_tsmPasteGroup, Me.ToolStripSeparator1, Me.con_tsmDeleteGroup, Me.con_tsmActivitySep})
        Me.CIContextMenuStrip.Name = "LocationsContextMenuStrip"
        Me.CIContextMenuStrip.Size = New System.Drawing.Size(258, 178)
        '
        'con_tsmCreateNewGroup
        '
        Me.con_tsmCreateNewGroup.Image = CType(resources.GetObject("con_tsmCreateNewGroup.Image"), System.Drawing.Image)
        Me.con_tsmCreateNewGroup.ImageTransparentColor = System.Drawing.Color.Black
        Me.con_tsmCreateNewGroup.MergeIndex = 0
        Me.con_tsmCreateNewGroup.Name = "con_tsmCreateNewGroup"
        Me.con_tsmCreateNewGroup.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.con_tsmCreateNewGroup.Size = New System.Drawing.Size(257, 26)
        Me.con_tsmCreateNewGroup.Text = "&Create New Group"
        '
        'con_tsmRenameGroup
        '
        Me.con_tsmRenameGroup.Name = "con_tsmRenameGroup"
        Me.con_tsmRenameGroup.Size = New System.Drawing.Size(257, 26)
        Me.con_tsmRenameGroup.Text = "Rename Group"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(254, 6)
        '
        'con_tsmCutGroup
        '
        Me.con_tsmCutGroup.Image = CType(resources.GetObject("con_tsmCutGroup.Image"), System.Drawing.Image)
        Me.con_tsmCutGroup.ImageTransparentColor = System.Drawing.Color.Black
        Me.con_tsmCutGroup.Name = "con_tsmCutGroup"
        Me.con_tsmCutGroup.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.con_tsmCutGroup.Size = New System.Drawing.Size(257, 26)
        Me.con_tsmCutGroup.Text = "Cu&t Group"
        '
        'con_tsmCopyGroup
        '
        Me.con_tsmCopyGroup.Image = CType(resources.GetObject("con_tsmCopyGroup.Image"), System.Drawing.Image)
        Me.con_tsmCopyGroup.ImageTransparentColor = System.Drawing.Color.Black
        Me.con_tsmCopyGroup.Name = "con_tsmCopyGroup"
        Me.con_tsmCopyGroup.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.con_tsmCopyGroup.Size = New System.Drawing.Size(257, 26)
        Me.con_tsmCopyGroup.Text = "&Copy Group"
        '
        'con_tsmPasteGroup
        '
        Me.con_tsmPasteGroup.Image = CType(resources.GetObject("con_tsmPasteGroup.Image"), System.Drawing.Image)
        Me.con_tsmPasteGroup.ImageTransparentColor = System.Drawing.Color.Black
        Me.con_tsmPasteGroup.Name = "con_tsmPasteGroup"
        Me.con_tsmPasteGroup.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.con_tsmPasteGroup.Size = New System.Drawing.Size(257, 26)
        Me.con_tsmPasteGroup.Text = "&Paste Group"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(254, 6)
        '
        'con_tsmDeleteGroup
        '
        Me.con_tsmDeleteGroup.Image = CType(resources.GetObject("con_tsmDeleteGroup.Image"), System.Drawing.Image)
        Me.con_tsmDeleteGroup.Name = "con_tsmDeleteGroup"
        Me.con_tsmDeleteGroup.Size = New System.Drawing.Size(257, 26)
        Me.con_tsmDeleteGroup.Text = "Delete Group"
        '
        'con_tsmActivitySep
        '
        Me.con_tsmActivitySep.Name = "con_tsmActivitySep"
        Me.con_tsmActivitySep.Size = New System.Drawing.Size(254, 6)
        '
        'fpSheepGoats_Sheet1
        '
        Me.fpSheepGoats_Sheet1.Reset()
        Me.fpSheepGoats_Sheet1.SheetName = "Sheet1"
        Me.fpSheepGoats_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.fpSheepGoats_Sheet1.ColumnFooter.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpSheepGoats_Sheet1.ColumnFooter.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpSheepGoats_Sheet1.ColumnFooterSheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.fpSheepGoats_Sheet1.ColumnFooterSheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpSheepGoats_Sheet1.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpSheepGoats_Sheet1.ColumnHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpSheepGoats_Sheet1.FilterBarHeaderStyle.BackColor = System.Drawing.Color.Empty
        Me.fpSheepGoats_Sheet1.FilterBarHeaderStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpSheepGoats_Sheet1.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpSheepGoats_Sheet1.RowHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpSheepGoats_Sheet1.Rows.Default.Height = 21.0!
        Me.fpSheepGoats_Sheet1.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Range
        Me.fpSheepGoats_Sheet1.SheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.fpSheepGoats_Sheet1.SheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpSheepGoats_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'MenuStrip
        '
        Me.MenuStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CIOptionsToolStripMenuItem})
        Me.MenuStrip.Location = New System.Drawing.Point(0, 79)
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Padding = New System.Windows.Forms.Padding(8, 1, 0, 1)
        Me.MenuStrip.Size = New System.Drawing.Size(1284, 26)
        Me.MenuStrip.TabIndex = 7
        Me.MenuStrip.Text = "MenuStrip"
        Me.MenuStrip.Visible = False
        '
        'CIOptionsToolStripMenuItem
        '
        Me.CIOptionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmCreateNewGroup, Me.tsmRenameGroup, Me.ToolStripSeparator5, Me.tsmCutGroup, Me.tsmCopyGroup, Me.tsmPasteGroup, Me.ToolStripSeparator3, Me.tsmDeleteGroup, Me.ToolStripSeparator4, Me.tsmCloseForm})
        Me.CIOptionsToolStripMenuItem.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.CIOptionsToolStripMenuItem.MergeIndex = 3
        Me.CIOptionsToolStripMenuItem.Name = "CIOptionsToolStripMenuItem"
        Me.CIOptionsToolStripMenuItem.Size = New System.Drawing.Size(202, 24)
        Me.CIOptionsToolStripMenuItem.Text = "Sheep/Goat Inputs Options"
        '
        'tsmCreateNewGroup
        '
        Me.tsmCreateNewGroup.Image = CType(resources.GetObject("tsmCreateNewGroup.Image"), System.Drawing.Image)
        Me.tsmCreateNewGroup.ImageTransparentColor = System.Drawing.Color.Black
        Me.tsmCreateNewGroup.MergeIndex = 0
        Me.tsmCreateNewGroup.Name = "tsmCreateNewGroup"
        Me.tsmCreateNewGroup.Size = New System.Drawing.Size(255, 26)
        Me.tsmCreateNewGroup.Text = "&Create New Group"
        '
        'tsmRenameGroup
        '
        Me.tsmRenameGroup.Name = "tsmRenameGroup"
        Me.tsmRenameGroup.Size = New System.Drawing.Size(255, 26)
        Me.tsmRenameGroup.Text = "Rename Group"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(252, 6)
        '
        'tsmCutGroup
        '
        Me.tsmCutGroup.Image = CType(resources.GetObject("tsmCutGroup.Image"), System.Drawing.Image)
        Me.tsmCutGroup.ImageTransparentColor = System.Drawing.Color.Black
        Me.tsmCutGroup.Name = "tsmCutGroup"
        Me.tsmCutGroup.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.tsmCutGroup.Size = New System.Drawing.Size(255, 26)
        Me.tsmCutGroup.Text = "Cu&t Group"
        '
        'tsmCopyGroup
        '
        Me.tsmCopyGroup.Image = CType(resources.GetObject("tsmCopyGroup.Image"), System.Drawing.Image)
        Me.tsmCopyGroup.ImageTransparentColor = System.Drawing.Color.Black
        Me.tsmCopyGroup.Name = "tsmCopyGroup"
        Me.tsmCopyGroup.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.tsmCopyGroup.Size = New System.Drawing.Size(255, 26)
        Me.tsmCopyGroup.Text = "&Copy Group"
        '
        'tsmPasteGroup
        '
        Me.tsmPasteGroup.Image = CType(resources.GetObject("tsmPasteGroup.Image"), System.Drawing.Image)
        Me.tsmPasteGroup.ImageTransparentColor = System.Drawing.Color.Black
        Me.tsmPasteGroup.Name = "tsmPasteGroup"
        Me.tsmPasteGroup.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.tsmPasteGroup.Size = New System.Drawing.Size(255, 26)
        Me.tsmPasteGroup.Text = "&Paste Group"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(252, 6)
        '
        'tsmDeleteGroup
        '
        Me.tsmDeleteGroup.Image = CType(resources.GetObject("tsmDeleteGroup.Image"), System.Drawing.Image)
        Me.tsmDeleteGroup.Name = "tsmDeleteGroup"
        Me.tsmDeleteGroup.Size = New System.Drawing.Size(255, 26)
        Me.tsmDeleteGroup.Text = "Delete Group"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(252, 6)
        '
        'tsmCloseForm
        '
        Me.tsmCloseForm.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.tsmCloseForm.MergeIndex = 3
        Me.tsmCloseForm.Name = "tsmCloseForm"
        Me.tsmCloseForm.Size = New System.Drawing.Size(255, 26)
        Me.tsmCloseForm.Text = "Close Sheep/Goat Inputs"
        '
        'dnbmSheep_Goats
        '
        Me.dnbmSheep_Goats.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.F1)
        Me.dnbmSheep_Goats.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlC)
        Me.dnbmSheep_Goats.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlA)
        Me.dnbmSheep_Goats.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlV)
        Me.dnbmSheep_Goats.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlX)
        Me.dnbmSheep_Goats.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlZ)
        Me.dnbmSheep_Goats.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlY)
        Me.dnbmSheep_Goats.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.Del)
        Me.dnbmSheep_Goats.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.Ins)
        Me.dnbmSheep_Goats.BottomDockSite = Me.DockSite4
        Me.dnbmSheep_Goats.EnableFullSizeDock = False
        Me.dnbmSheep_Goats.LeftDockSite = Me.DockSite1
        Me.dnbmSheep_Goats.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.dnbmSheep_Goats.ParentForm = Me
        Me.dnbmSheep_Goats.RightDockSite = Me.DockSite2
        Me.dnbmSheep_Goats.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.dnbmSheep_Goats.ToolbarBottomDockSite = Me.DockSite8
        Me.dnbmSheep_Goats.ToolbarLeftDockSite = Me.DockSite5
        Me.dnbmSheep_Goats.ToolbarRightDockSite = Me.DockSite6
        Me.dnbmSheep_Goats.ToolbarTopDockSite = Me.DockSite7
        Me.dnbmSheep_Goats.TopDockSite = Me.DockSite3
        '
        'DockSite4
        '
        Me.DockSite4.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.DockSite4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.DockSite4.DocumentDockContainer = New DevComponents.DotNetBar.DocumentDockContainer()
        Me.DockSite4.Location = New System.Drawing.Point(0, 591)
        Me.DockSite4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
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
        Me.DockSite1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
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
        Me.DockSite2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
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
        Me.DockSite8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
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
        Me.DockSite5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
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
        Me.DockSite6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DockSite6.Name = "DockSite6"
        Me.DockSite6.Size = New System.Drawing.Size(0, 529)
        Me.DockSite6.TabIndex = 13
        Me.DockSite6.TabStop = False
        '
        'DockSite7
        '
        Me.DockSite7.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.DockSite7.Controls.Add(Me.Sheep_Goat_Bar)
        Me.DockSite7.Dock = System.Windows.Forms.DockStyle.Top
        Me.DockSite7.Location = New System.Drawing.Point(0, 0)
        Me.DockSite7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DockSite7.Name = "DockSite7"
        Me.DockSite7.Size = New System.Drawing.Size(1284, 62)
        Me.DockSite7.TabIndex = 14
        Me.DockSite7.TabStop = False
        '
        'Sheep_Goat_Bar
        '
        Me.Sheep_Goat_Bar.AccessibleDescription = "Bar1 (CattleBar)"
        Me.Sheep_Goat_Bar.AccessibleName = "Bar1"
        Me.Sheep_Goat_Bar.AccessibleRole = System.Windows.Forms.AccessibleRole.ToolBar
        Me.Sheep_Goat_Bar.Dock = System.Windows.Forms.DockStyle.Top
        Me.Sheep_Goat_Bar.DockSide = DevComponents.DotNetBar.eDockSide.Top
        Me.Sheep_Goat_Bar.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Sheep_Goat_Bar.ImageSize = DevComponents.DotNetBar.eBarImageSize.Medium
        Me.Sheep_Goat_Bar.IsMaximized = False
        Me.Sheep_Goat_Bar.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.tbtnCreateGroup, Me.tbtnRenameGroup, Me.tbtnCopyGroup, Me.tbtnCutGroup, Me.tbtnPasteGroup, Me.tbtnReorderCattle, Me.tbtnDeleteGroup, Me.tbtnADGCalculator, Me.tbtnWaterSources, Me.tbtnCattleNotes})
        Me.Sheep_Goat_Bar.ItemSpacing = 5
        Me.Sheep_Goat_Bar.Location = New System.Drawing.Point(0, 0)
        Me.Sheep_Goat_Bar.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Sheep_Goat_Bar.Name = "Sheep_Goat_Bar"
        Me.Sheep_Goat_Bar.Size = New System.Drawing.Size(1284, 61)
        Me.Sheep_Goat_Bar.Stretch = True
        Me.Sheep_Goat_Bar.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.Sheep_Goat_Bar.TabIndex = 0
        Me.Sheep_Goat_Bar.TabStop = False
        Me.Sheep_Goat_Bar.Text = "Bar1"
        '
        'tbtnCreateGroup
        '
        Me.tbtnCreateGroup.AutoExpandOnClick = True
        Me.tbtnCreateGroup.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.tbtnCreateGroup.Image = CType(resources.GetObject("tbtnCreateGroup.Image"), System.Drawing.Image)
        Me.tbtnCreateGroup.ImagePaddingHorizontal = 25
        Me.tbtnCreateGroup.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.tbtnCreateGroup.Name = "tbtnCreateGroup"
        Me.tbtnCreateGroup.Text = "Create Group"
        '
        'tbtnRenameGroup
        '
        Me.tbtnRenameGroup.AutoExpandOnClick = True
        Me.tbtnRenameGroup.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.tbtnRenameGroup.Image = CType(resources.GetObject("tbtnRenameGroup.Image"), System.Drawing.Image)
        Me.tbtnRenameGroup.ImagePaddingHorizontal = 25
        Me.tbtnRenameGroup.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.tbtnRenameGroup.Name = "tbtnRenameGroup"
        Me.tbtnRenameGroup.Text = "Rename Group"
        '
        'tbtnCopyGroup
        '
        Me.tbtnCopyGroup.AutoExpandOnClick = True
        Me.tbtnCopyGroup.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.tbtnCopyGroup.Image = CType(resources.GetObject("tbtnCopyGroup.Image"), System.Drawing.Image)
        Me.tbtnCopyGroup.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.tbtnCopyGroup.Name = "tbtnCopyGroup"
        Me.tbtnCopyGroup.Text = "Copy Group"
        '
        'tbtnCutGroup
        '
        Me.tbtnCutGroup.AutoExpandOnClick = True
        Me.tbtnCutGroup.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.tbtnCutGroup.Image = CType(resources.GetObject("tbtnCutGroup.Image"), System.Drawing.Image)
        Me.tbtnCutGroup.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.tbtnCutGroup.Name = "tbtnCutGroup"
        Me.tbtnCutGroup.Text = "Cut Group"
        '
        'tbtnPasteGroup
        '
        Me.tbtnPasteGroup.AutoExpandOnClick = True
        Me.tbtnPasteGroup.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.tbtnPasteGroup.Image = CType(resources.GetObject("tbtnPasteGroup.Image"), System.Drawing.Image)
        Me.tbtnPasteGroup.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.tbtnPasteGroup.Name = "tbtnPasteGroup"
        Me.tbtnPasteGroup.Text = "Paste Group"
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
        Me.tbtnDeleteGroup.Text = "Delete Group"
        '
        'tbtnWaterSources
        '
        Me.tbtnWaterSources.Image = CType(resources.GetObject("tbtnWaterSources.Image"), System.Drawing.Image)
        Me.tbtnWaterSources.ImagePaddingHorizontal = 5
        Me.tbtnWaterSources.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.tbtnWaterSources.Name = "tbtnWaterSources"
        Me.tbtnWaterSources.Text = "Water Sources"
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
        Me.DockSite3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DockSite3.Name = "DockSite3"
        Me.DockSite3.Size = New System.Drawing.Size(1284, 0)
        Me.DockSite3.TabIndex = 10
        Me.DockSite3.TabStop = False
        '
        'frmSheepGoats
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1284, 591)
        Me.Controls.Add(Me.DockSite2)
        Me.Controls.Add(Me.DockSite1)
        Me.Controls.Add(Me.fpSheepGoats)
        Me.Controls.Add(Me.MenuStrip)
        Me.Controls.Add(Me.DockSite3)
        Me.Controls.Add(Me.DockSite4)
        Me.Controls.Add(Me.DockSite5)
        Me.Controls.Add(Me.DockSite6)
        Me.Controls.Add(Me.DockSite7)
        Me.Controls.Add(Me.DockSite8)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frmSheepGoats"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Sheep & Goats"
        CType(Me.fpSheepGoats, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CIContextMenuStrip.ResumeLayout(False)
        CType(Me.fpSheepGoats_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.DockSite7.ResumeLayout(False)
        CType(Me.Sheep_Goat_Bar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class

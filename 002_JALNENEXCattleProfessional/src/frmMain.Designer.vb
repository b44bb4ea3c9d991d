<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.dnbmMain = New DevComponents.DotNetBar.DotNetBarManager(Me.components)
        Me.DockSite4 = New DevComponents.DotNetBar.DockSite()
        Me.DockSite1 = New DevComponents.DotNetBar.DockSite()
        Me.DockSite2 = New DevComponents.DotNetBar.DockSite()
        Me.DockSite8 = New DevComponents.DotNetBar.DockSite()
        Me.DockSite5 = New DevComponents.DotNetBar.DockSite()
        Me.DockSite6 = New DevComponents.DotNetBar.DockSite()
        Me.DockSite7 = New DevComponents.DotNetBar.DockSite()
        Me.DockSite3 = New DevComponents.DotNetBar.DockSite()
        Me.MenuBar = New DevComponents.DotNetBar.Bar()
        Me.mnuBtnFile = New DevComponents.DotNetBar.ButtonItem()
        Me.mnuBtnManagementConsole = New DevComponents.DotNetBar.ButtonItem()
        Me.mnuBtnCreateFarm = New DevComponents.DotNetBar.ButtonItem()
        Me.mnuBtnOpenFarm = New DevComponents.DotNetBar.ButtonItem()
        Me.mnuBtnSave = New DevComponents.DotNetBar.ButtonItem()
        Me.mnuBtnSaveAs = New DevComponents.DotNetBar.ButtonItem()
        Me.mnuBtnImportCPMSessionFile = New DevComponents.DotNetBar.ButtonItem()
        Me.mnuBtnImport_dotDairy = New DevComponents.DotNetBar.ButtonItem()
        Me.mnuBtnImport_CNCPS = New DevComponents.DotNetBar.ButtonItem()
        Me.mnuBtnSaveAs_CNCPS = New DevComponents.DotNetBar.ButtonItem()
        Me.mnuBtnExit = New DevComponents.DotNetBar.ButtonItem()
        Me.mnuBtnView = New DevComponents.DotNetBar.ButtonItem()
        Me.mnuBtnFarm = New DevComponents.DotNetBar.ButtonItem()
        Me.mnuBtnLocations = New DevComponents.DotNetBar.ButtonItem()
        Me.mnuBtnCattle = New DevComponents.DotNetBar.ButtonItem()
        Me.mnuBtnSheepGoats = New DevComponents.DotNetBar.ButtonItem()
        Me.mnuBtnFeeds = New DevComponents.DotNetBar.ButtonItem()
        Me.mnuBtnMixes = New DevComponents.DotNetBar.ButtonItem()
        Me.mnuBtnRecipes = New DevComponents.DotNetBar.ButtonItem()
        Me.mnuBtnScreenViewing = New DevComponents.DotNetBar.ButtonItem()
        Me.mnuBtnSettingsFileGenerator = New DevComponents.DotNetBar.ButtonItem()
        Me.mnuBtnAllInOne = New DevComponents.DotNetBar.ButtonItem()
        Me.mnuBtnCapturedDataReports = New DevComponents.DotNetBar.ButtonItem()
        Me.mnuBtnToolbar = New DevComponents.DotNetBar.ButtonItem()
        Me.mnuBtnStatusBar = New DevComponents.DotNetBar.ButtonItem()
        Me.mnuBtnTools = New DevComponents.DotNetBar.ButtonItem()
        Me.mnuBtnSettings = New DevComponents.DotNetBar.ButtonItem()
        Me.mnuBtnImportFeedAnalyses = New DevComponents.DotNetBar.ButtonItem()
        Me.mnuBtnImportHerdData = New DevComponents.DotNetBar.ButtonItem()
        Me.mnuBtnReconcileFarmFeeds = New DevComponents.DotNetBar.ButtonItem()
        Me.mnuBtnReconcileFarmFeedPrices = New DevComponents.DotNetBar.ButtonItem()
        Me.mnuBtnReconcileFeedbanks = New DevComponents.DotNetBar.ButtonItem()
        Me.mnuBtnFeedCT = New DevComponents.DotNetBar.ButtonItem()
        Me.mnuBtnFeedMatching = New DevComponents.DotNetBar.ButtonItem()
        Me.mnuBtnFPA = New DevComponents.DotNetBar.ButtonItem()
        Me.mnuBtnExportToLMI = New DevComponents.DotNetBar.ButtonItem()
        Me.mnuBtnExportToFeedsheets = New DevComponents.DotNetBar.ButtonItem()
        Me.mnuBtnJALNENEXDownloads = New DevComponents.DotNetBar.ButtonItem()
        Me.mnuBtnMultiGroupOptimizer = New DevComponents.DotNetBar.ButtonItem()
        Me.mnuBtnSpecialOp = New DevComponents.DotNetBar.ButtonItem()
        Me.mnuBtnWindows = New DevComponents.DotNetBar.ButtonItem()
        Me.mnuBtnCascade = New DevComponents.DotNetBar.ButtonItem()
        Me.mnuBtnTileHorizontal = New DevComponents.DotNetBar.ButtonItem()
        Me.mnuBtnTileVertical = New DevComponents.DotNetBar.ButtonItem()
        Me.mnuBtnCloseAllWindows = New DevComponents.DotNetBar.ButtonItem()
        Me.mnuBtnArrangeIcons = New DevComponents.DotNetBar.ButtonItem()
        Me.mnuWin_Farm = New DevComponents.DotNetBar.ButtonItem()
        Me.mnuWin_Locations = New DevComponents.DotNetBar.ButtonItem()
        Me.mnuWin_Cattle = New DevComponents.DotNetBar.ButtonItem()
        Me.mnuWin_Feeds = New DevComponents.DotNetBar.ButtonItem()
        Me.mnuWin_Mixes = New DevComponents.DotNetBar.ButtonItem()
        Me.mnuWin_Recipes = New DevComponents.DotNetBar.ButtonItem()
        Me.mnuWin_Settings = New DevComponents.DotNetBar.ButtonItem()
        Me.mnuBtnHelp = New DevComponents.DotNetBar.ButtonItem()
        Me.mnuBtnViewQuickStartGuide = New DevComponents.DotNetBar.ButtonItem()
        Me.mnuBtnGoToJALNENEX = New DevComponents.DotNetBar.ButtonItem()
        Me.mnuBtnGoToBlog = New DevComponents.DotNetBar.ButtonItem()
        Me.mnuBtnGoToFacebookJALNENEX = New DevComponents.DotNetBar.ButtonItem()
        Me.mnuBtnJALNENEXRemoteSupport = New DevComponents.DotNetBar.ButtonItem()
        Me.mnuBtnCheckForUpdates = New DevComponents.DotNetBar.ButtonItem()
        Me.mnuBtnViewUpdatesList = New DevComponents.DotNetBar.ButtonItem()
        Me.mnuBtnViewJALNENEXMessages = New DevComponents.DotNetBar.ButtonItem()
        Me.mnuBtnAbout = New DevComponents.DotNetBar.ButtonItem()
        Me.Toolbar = New DevComponents.DotNetBar.Bar()
        Me.tbtnManagementConsole = New DevComponents.DotNetBar.ButtonItem()
        Me.tbtnTree = New DevComponents.DotNetBar.ButtonItem()
        Me.tbtnCreateFarm = New DevComponents.DotNetBar.ButtonItem()
        Me.tbtnOpenFarm = New DevComponents.DotNetBar.ButtonItem()
        Me.tbtnFarm = New DevComponents.DotNetBar.ButtonItem()
        Me.tbtnLocations = New DevComponents.DotNetBar.ButtonItem()
        Me.tbtnCattle = New DevComponents.DotNetBar.ButtonItem()
        Me.tbtnSheepGoats = New DevComponents.DotNetBar.ButtonItem()
        Me.tbtnFeeds = New DevComponents.DotNetBar.ButtonItem()
        Me.tbtnRecipes = New DevComponents.DotNetBar.ButtonItem()
        Me.tbtnMixes = New DevComponents.DotNetBar.ButtonItem()
        Me.swBtnUnits = New DevComponents.DotNetBar.SwitchButtonItem()
        Me.tbtnSettings = New DevComponents.DotNetBar.ButtonItem()
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.statusTimer = New System.Windows.Forms.Timer(Me.components)
        Me.StatusBar = New DevComponents.DotNetBar.Bar()
        Me.labelDateTime = New DevComponents.DotNetBar.LabelItem()
        Me.labelStatus = New DevComponents.DotNetBar.LabelItem()
        Me.lblBackgroundAppStatus = New DevComponents.DotNetBar.LabelItem()
        Me.itemProgressBar = New DevComponents.DotNetBar.ProgressBarItem()
        Me.labelVersionNum = New DevComponents.DotNetBar.LabelItem()
        Me.ButtonItem1 = New DevComponents.DotNetBar.ButtonItem()
        Me.UFL_CheckBox = New DevComponents.DotNetBar.Command(Me.components)
        CType(Me.MenuBar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Toolbar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dnbmMain
        '
        Me.dnbmMain.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.F1)
        Me.dnbmMain.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlC)
        Me.dnbmMain.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlA)
        Me.dnbmMain.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlV)
        Me.dnbmMain.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlX)
        Me.dnbmMain.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlZ)
        Me.dnbmMain.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlY)
        Me.dnbmMain.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.Del)
        Me.dnbmMain.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.Ins)
        Me.dnbmMain.BottomDockSite = Me.DockSite4
        Me.dnbmMain.EnableFullSizeDock = False
        Me.dnbmMain.LeftDockSite = Me.DockSite1
        Me.dnbmMain.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
        Me.dnbmMain.ParentForm = Nothing
        Me.dnbmMain.RightDockSite = Me.DockSite2
        Me.dnbmMain.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.dnbmMain.ToolbarBottomDockSite = Me.DockSite8
        Me.dnbmMain.ToolbarLeftDockSite = Me.DockSite5
        Me.dnbmMain.ToolbarRightDockSite = Me.DockSite6
        Me.dnbmMain.ToolbarTopDockSite = Me.DockSite7
        Me.dnbmMain.TopDockSite = Me.DockSite3
        '
        'DockSite4
        '
        Me.DockSite4.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.DockSite4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.DockSite4.DocumentDockContainer = New DevComponents.DotNetBar.DocumentDockContainer()
        Me.DockSite4.Location = New System.Drawing.Point(0, 604)
        Me.DockSite4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DockSite4.Name = "DockSite4"
        Me.DockSite4.Size = New System.Drawing.Size(1374, 0)
        Me.DockSite4.TabIndex = 18
        Me.DockSite4.TabStop = False
        '
        'DockSite1
        '
        Me.DockSite1.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.DockSite1.Dock = System.Windows.Forms.DockStyle.Left
        Me.DockSite1.DocumentDockContainer = New DevComponents.DotNetBar.DocumentDockContainer()
        Me.DockSite1.Location = New System.Drawing.Point(0, 0)
        Me.DockSite1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DockSite1.Name = "DockSite1"
        Me.DockSite1.Size = New System.Drawing.Size(0, 604)
        Me.DockSite1.TabIndex = 15
        Me.DockSite1.TabStop = False
        '
        'DockSite2
        '
        Me.DockSite2.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.DockSite2.Dock = System.Windows.Forms.DockStyle.Right
        Me.DockSite2.DocumentDockContainer = New DevComponents.DotNetBar.DocumentDockContainer()
        Me.DockSite2.Location = New System.Drawing.Point(1374, 0)
        Me.DockSite2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DockSite2.Name = "DockSite2"
        Me.DockSite2.Size = New System.Drawing.Size(0, 604)
        Me.DockSite2.TabIndex = 16
        Me.DockSite2.TabStop = False
        '
        'DockSite8
        '
        Me.DockSite8.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.DockSite8.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.DockSite8.Location = New System.Drawing.Point(0, 604)
        Me.DockSite8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DockSite8.Name = "DockSite8"
        Me.DockSite8.Size = New System.Drawing.Size(1374, 0)
        Me.DockSite8.TabIndex = 24
        Me.DockSite8.TabStop = False
        '
        'DockSite5
        '
        Me.DockSite5.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.DockSite5.Dock = System.Windows.Forms.DockStyle.Left
        Me.DockSite5.Location = New System.Drawing.Point(0, 0)
        Me.DockSite5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DockSite5.Name = "DockSite5"
        Me.DockSite5.Size = New System.Drawing.Size(0, 604)
        Me.DockSite5.TabIndex = 21
        Me.DockSite5.TabStop = False
        '
        'DockSite6
        '
        Me.DockSite6.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.DockSite6.Dock = System.Windows.Forms.DockStyle.Right
        Me.DockSite6.Location = New System.Drawing.Point(1374, 0)
        Me.DockSite6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DockSite6.Name = "DockSite6"
        Me.DockSite6.Size = New System.Drawing.Size(0, 604)
        Me.DockSite6.TabIndex = 22
        Me.DockSite6.TabStop = False
        '
        'DockSite7
        '
        Me.DockSite7.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.DockSite7.Dock = System.Windows.Forms.DockStyle.Top
        Me.DockSite7.Location = New System.Drawing.Point(0, 0)
        Me.DockSite7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DockSite7.Name = "DockSite7"
        Me.DockSite7.Size = New System.Drawing.Size(1374, 0)
        Me.DockSite7.TabIndex = 23
        Me.DockSite7.TabStop = False
        '
        'DockSite3
        '
        Me.DockSite3.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.DockSite3.Dock = System.Windows.Forms.DockStyle.Top
        Me.DockSite3.DocumentDockContainer = New DevComponents.DotNetBar.DocumentDockContainer()
        Me.DockSite3.Location = New System.Drawing.Point(0, 0)
        Me.DockSite3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DockSite3.Name = "DockSite3"
        Me.DockSite3.Size = New System.Drawing.Size(1374, 0)
        Me.DockSite3.TabIndex = 17
        Me.DockSite3.TabStop = False
        '
        'MenuBar
        '
        Me.MenuBar.AccessibleDescription = "DotNetBar Bar (MenuBar)"
        Me.MenuBar.AccessibleName = "DotNetBar Bar"
        Me.MenuBar.AccessibleRole = System.Windows.Forms.AccessibleRole.MenuBar
        Me.MenuBar.Dock = System.Windows.Forms.DockStyle.Top
        Me.MenuBar.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.MenuBar.IsMaximized = False
        Me.MenuBar.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.mnuBtnFile, Me.mnuBtnView, Me.mnuBtnTools, Me.mnuBtnWindows, Me.mnuBtnHelp})
        Me.MenuBar.ItemSpacing = 25
        Me.MenuBar.Location = New System.Drawing.Point(0, 0)
        Me.MenuBar.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MenuBar.MenuBar = True
        Me.MenuBar.Name = "MenuBar"
        Me.MenuBar.Size = New System.Drawing.Size(1374, 28)
        Me.MenuBar.Stretch = True
        Me.MenuBar.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.MenuBar.TabIndex = 13
        Me.MenuBar.TabStop = False
        Me.MenuBar.Text = "MenuBar"
        '
        'mnuBtnFile
        '
        Me.mnuBtnFile.Name = "mnuBtnFile"
        Me.mnuBtnFile.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.mnuBtnManagementConsole, Me.mnuBtnCreateFarm, Me.mnuBtnOpenFarm, Me.mnuBtnSave, Me.mnuBtnSaveAs, Me.mnuBtnImportCPMSessionFile, Me.mnuBtnImport_dotDairy, Me.mnuBtnImport_CNCPS, Me.mnuBtnSaveAs_CNCPS, Me.mnuBtnExit})
        Me.mnuBtnFile.Text = "&File   "
        '
        'mnuBtnManagementConsole
        '
        Me.mnuBtnManagementConsole.Name = "mnuBtnManagementConsole"
        Me.mnuBtnManagementConsole.Shortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlH)
        Me.mnuBtnManagementConsole.Text = "&Home (Management Console)"
        '
        'mnuBtnCreateFarm
        '
        Me.mnuBtnCreateFarm.BeginGroup = True
        Me.mnuBtnCreateFarm.Image = CType(resources.GetObject("mnuBtnCreateFarm.Image"), System.Drawing.Image)
        Me.mnuBtnCreateFarm.Name = "mnuBtnCreateFarm"
        Me.mnuBtnCreateFarm.Shortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlN)
        Me.mnuBtnCreateFarm.Text = "&Create Farm"
        '
        'mnuBtnOpenFarm
        '
        Me.mnuBtnOpenFarm.Image = CType(resources.GetObject("mnuBtnOpenFarm.Image"), System.Drawing.Image)
        Me.mnuBtnOpenFarm.Name = "mnuBtnOpenFarm"
        Me.mnuBtnOpenFarm.Shortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlO)
        Me.mnuBtnOpenFarm.Text = "&Open Farm"
        '
        'mnuBtnSave
        '
        Me.mnuBtnSave.BeginGroup = True
        Me.mnuBtnSave.Image = CType(resources.GetObject("mnuBtnSave.Image"), System.Drawing.Image)
        Me.mnuBtnSave.Name = "mnuBtnSave"
        Me.mnuBtnSave.Shortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlS)
        Me.mnuBtnSave.Text = "&Save"
        '
        'mnuBtnSaveAs
        '
        Me.mnuBtnSaveAs.Name = "mnuBtnSaveAs"
        Me.mnuBtnSaveAs.Text = "Save Farm As..."
        '
        'mnuBtnImportCPMSessionFile
        '
        Me.mnuBtnImportCPMSessionFile.BeginGroup = True
        Me.mnuBtnImportCPMSessionFile.Name = "mnuBtnImportCPMSessionFile"
        Me.mnuBtnImportCPMSessionFile.Text = "Import CPM Session File"
        '
        'mnuBtnImport_dotDairy
        '
        Me.mnuBtnImport_dotDairy.Name = "mnuBtnImport_dotDairy"
        Me.mnuBtnImport_dotDairy.Text = "Import JALNENEX.Cattle.Dairy Farm File"
        Me.mnuBtnImport_dotDairy.Visible = False
        '
        'mnuBtnImport_CNCPS
        '
        Me.mnuBtnImport_CNCPS.Name = "mnuBtnImport_CNCPS"
        Me.mnuBtnImport_CNCPS.Text = "Import CNCPS Farm File"
        Me.mnuBtnImport_CNCPS.Visible = False
        '
        'mnuBtnSaveAs_CNCPS
        '
        Me.mnuBtnSaveAs_CNCPS.BeginGroup = True
        Me.mnuBtnSaveAs_CNCPS.Name = "mnuBtnSaveAs_CNCPS"
        Me.mnuBtnSaveAs_CNCPS.Text = "Save Farm in CNCPS Format"
        Me.mnuBtnSaveAs_CNCPS.Visible = False
        '
        'mnuBtnExit
        '
        Me.mnuBtnExit.BeginGroup = True
        Me.mnuBtnExit.Image = CType(resources.GetObject("mnuBtnExit.Image"), System.Drawing.Image)
        Me.mnuBtnExit.Name = "mnuBtnExit"
        Me.mnuBtnExit.Shortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlQ)
        Me.mnuBtnExit.Text = "E&xit"
        '
        'mnuBtnView
        '
        Me.mnuBtnView.Name = "mnuBtnView"
        Me.mnuBtnView.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.mnuBtnFarm, Me.mnuBtnLocations, Me.mnuBtnCattle, Me.mnuBtnSheepGoats, Me.mnuBtnFeeds, Me.mnuBtnMixes, Me.mnuBtnRecipes, Me.mnuBtnScreenViewing, Me.mnuBtnSettingsFileGenerator, Me.mnuBtnAllInOne, Me.mnuBtnCapturedDataReports, Me.mnuBtnToolbar, Me.mnuBtnStatusBar})
        Me.mnuBtnView.Text = "&View   "
        '
        'mnuBtnFarm
        '
        Me.mnuBtnFarm.Name = "mnuBtnFarm"
        Me.mnuBtnFarm.Text = "Farm"
        '
        'mnuBtnLocations
        '
        Me.mnuBtnLocations.Name = "mnuBtnLocations"
        Me.mnuBtnLocations.Text = "Locations"
        '
        'mnuBtnCattle
        '
        Me.mnuBtnCattle.Name = "mnuBtnCattle"
        Me.mnuBtnCattle.Text = "Cattle"
        '
        'mnuBtnSheepGoats
        '
        Me.mnuBtnSheepGoats.Name = "mnuBtnSheepGoats"
        Me.mnuBtnSheepGoats.Text = "Sheep/Goats"
        '
        'mnuBtnFeeds
        '
        Me.mnuBtnFeeds.BeginGroup = True
        Me.mnuBtnFeeds.Name = "mnuBtnFeeds"
        Me.mnuBtnFeeds.Text = "Feeds"
        '
        'mnuBtnMixes
        '
        Me.mnuBtnMixes.Name = "mnuBtnMixes"
        Me.mnuBtnMixes.Text = "Mixes"
        '
        'mnuBtnRecipes
        '
        Me.mnuBtnRecipes.AutoExpandOnClick = True
        Me.mnuBtnRecipes.BeginGroup = True
        Me.mnuBtnRecipes.Name = "mnuBtnRecipes"
        Me.mnuBtnRecipes.Text = "Recipes"
        '
        'mnuBtnScreenViewing
        '
        Me.mnuBtnScreenViewing.BeginGroup = True
        Me.mnuBtnScreenViewing.Name = "mnuBtnScreenViewing"
        Me.mnuBtnScreenViewing.Text = "Screen Viewing Options"
        '
        'mnuBtnSettingsFileGenerator
        '
        Me.mnuBtnSettingsFileGenerator.Name = "mnuBtnSettingsFileGenerator"
        Me.mnuBtnSettingsFileGenerator.Text = "Settings File Generator"
        '
        'mnuBtnAllInOne
        '
        Me.mnuBtnAllInOne.BeginGroup = True
        Me.mnuBtnAllInOne.Name = "mnuBtnAllInOne"
        Me.mnuBtnAllInOne.Text = "All-In-One"
        '
        'mnuBtnCapturedDataReports
        '
        Me.mnuBtnCapturedDataReports.BeginGroup = True
        Me.mnuBtnCapturedDataReports.Name = "mnuBtnCapturedDataReports"
        Me.mnuBtnCapturedDataReports.Text = "Captured Data Reports"
        '
        'mnuBtnToolbar
        '
        Me.mnuBtnToolbar.BeginGroup = True
        Me.mnuBtnToolbar.Checked = True
        Me.mnuBtnToolbar.Name = "mnuBtnToolbar"
        Me.mnuBtnToolbar.Text = "Toolbar"
        '
        'mnuBtnStatusBar
        '
        Me.mnuBtnStatusBar.Checked = True
        Me.mnuBtnStatusBar.Name = "mnuBtnStatusBar"
        Me.mnuBtnStatusBar.Text = "Status Bar"
        '
        'mnuBtnTools
        '
        Me.mnuBtnTools.Name = "mnuBtnTools"
        Me.mnuBtnTools.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.mnuBtnSettings, Me.mnuBtnImportFeedAnalyses, Me.mnuBtnImportHerdData, Me.mnuBtnReconcileFarmFeeds, Me.mnuBtnReconcileFarmFeedPrices, Me.mnuBtnReconcileFeedbanks, Me.mnuBtnFeedCT, Me.mnuBtnFeedMatching, Me.mnuBtnFPA, Me.mnuBtnExportToLMI, Me.mnuBtnExportToFeedsheets, Me.mnuBtnJALNENEXDownloads, Me.mnuBtnMultiGroupOptimizer, Me.mnuBtnSpecialOp})
        Me.mnuBtnTools.Text = "&Tools"
        '
        'mnuBtnSettings
        '
        Me.mnuBtnSettings.BeginGroup = True
        Me.mnuBtnSettings.Name = "mnuBtnSettings"
        Me.mnuBtnSettings.Shortcuts.Add(DevComponents.DotNetBar.eShortcut.AltF1)
        Me.mnuBtnSettings.Stretch = True
        Me.mnuBtnSettings.Text = "Settings"
        '
        'mnuBtnImportFeedAnalyses
        '
        Me.mnuBtnImportFeedAnalyses.BeginGroup = True
        Me.mnuBtnImportFeedAnalyses.Name = "mnuBtnImportFeedAnalyses"
        Me.mnuBtnImportFeedAnalyses.Text = "Import Feed Analyses"
        '
        'mnuBtnImportHerdData
        '
        Me.mnuBtnImportHerdData.Name = "mnuBtnImportHerdData"
        Me.mnuBtnImportHerdData.Text = "Import Herd Data"
        '
        'mnuBtnReconcileFarmFeeds
        '
        Me.mnuBtnReconcileFarmFeeds.Name = "mnuBtnReconcileFarmFeeds"
        Me.mnuBtnReconcileFarmFeeds.Text = "Reconcile Farm Feeds"
        '
        'mnuBtnReconcileFarmFeedPrices
        '
        Me.mnuBtnReconcileFarmFeedPrices.Name = "mnuBtnReconcileFarmFeedPrices"
        Me.mnuBtnReconcileFarmFeedPrices.Text = "Reconcile Farm Feed Prices"
        '
        'mnuBtnReconcileFeedbanks
        '
        Me.mnuBtnReconcileFeedbanks.Name = "mnuBtnReconcileFeedbanks"
        Me.mnuBtnReconcileFeedbanks.Text = "Reconcile Feedbanks"
        '
        'mnuBtnFeedCT
        '
        Me.mnuBtnFeedCT.BeginGroup = True
        Me.mnuBtnFeedCT.Name = "mnuBtnFeedCT"
        Me.mnuBtnFeedCT.Text = "Feed Comparison Tool"
        '
        'mnuBtnFeedMatching
        '
        Me.mnuBtnFeedMatching.Name = "mnuBtnFeedMatching"
        Me.mnuBtnFeedMatching.Text = "Feed Matching Tool"
        '
        'mnuBtnFPA
        '
        Me.mnuBtnFPA.Name = "mnuBtnFPA"
        Me.mnuBtnFPA.Text = "Feed Pricing Analysis Tool"
        '
        'mnuBtnExportToLMI
        '
        Me.mnuBtnExportToLMI.BeginGroup = True
        Me.mnuBtnExportToLMI.Name = "mnuBtnExportToLMI"
        Me.mnuBtnExportToLMI.Text = "Export Group Data in LMI Format"
        Me.mnuBtnExportToLMI.Visible = False
        '
        'mnuBtnExportToFeedsheets
        '
        Me.mnuBtnExportToFeedsheets.Name = "mnuBtnExportToFeedsheets"
        Me.mnuBtnExportToFeedsheets.Text = "Export Data to Feedsheets Program"
        '
        'mnuBtnJALNENEXDownloads
        '
        Me.mnuBtnJALNENEXDownloads.BeginGroup = True
        Me.mnuBtnJALNENEXDownloads.Name = "mnuBtnJALNENEXDownloads"
        Me.mnuBtnJALNENEXDownloads.Text = "JALNENEX Downloads"
        '
        'mnuBtnMultiGroupOptimizer
        '
        Me.mnuBtnMultiGroupOptimizer.BeginGroup = True
        Me.mnuBtnMultiGroupOptimizer.Name = "mnuBtnMultiGroupOptimizer"
        Me.mnuBtnMultiGroupOptimizer.Text = "Inventory & Multi-Group Optimizer"
        '
        'mnuBtnSpecialOp
        '
        Me.mnuBtnSpecialOp.Name = "mnuBtnSpecialOp"
        Me.mnuBtnSpecialOp.Shortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlShiftS)
        Me.mnuBtnSpecialOp.Text = "Special Operation"
        Me.mnuBtnSpecialOp.Visible = False
        '
        'mnuBtnWindows
        '
        Me.mnuBtnWindows.Name = "mnuBtnWindows"
        Me.mnuBtnWindows.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.mnuBtnCascade, Me.mnuBtnTileHorizontal, Me.mnuBtnTileVertical, Me.mnuBtnCloseAllWindows, Me.mnuBtnArrangeIcons, Me.mnuWin_Farm, Me.mnuWin_Locations, Me.mnuWin_Cattle, Me.mnuWin_Feeds, Me.mnuWin_Mixes, Me.mnuWin_Recipes, Me.mnuWin_Settings})
        Me.mnuBtnWindows.Text = "&Windows"
        '
        'mnuBtnCascade
        '
        Me.mnuBtnCascade.BeginGroup = True
        Me.mnuBtnCascade.Name = "mnuBtnCascade"
        Me.mnuBtnCascade.Text = "Cascade"
        '
        'mnuBtnTileHorizontal
        '
        Me.mnuBtnTileHorizontal.BeginGroup = True
        Me.mnuBtnTileHorizontal.Name = "mnuBtnTileHorizontal"
        Me.mnuBtnTileHorizontal.Text = "Tile Horizontal"
        '
        'mnuBtnTileVertical
        '
        Me.mnuBtnTileVertical.Name = "mnuBtnTileVertical"
        Me.mnuBtnTileVertical.Text = "Tile Vertical"
        '
        'mnuBtnCloseAllWindows
        '
        Me.mnuBtnCloseAllWindows.BeginGroup = True
        Me.mnuBtnCloseAllWindows.Name = "mnuBtnCloseAllWindows"
        Me.mnuBtnCloseAllWindows.Text = "Close All"
        '
        'mnuBtnArrangeIcons
        '
        Me.mnuBtnArrangeIcons.BeginGroup = True
        Me.mnuBtnArrangeIcons.Name = "mnuBtnArrangeIcons"
        Me.mnuBtnArrangeIcons.Text = "Arrange Icons"
        '
        'mnuWin_Farm
        '
        Me.mnuWin_Farm.BeginGroup = True
        Me.mnuWin_Farm.Name = "mnuWin_Farm"
        Me.mnuWin_Farm.Text = "Farm"
        '
        'mnuWin_Locations
        '
        Me.mnuWin_Locations.Name = "mnuWin_Locations"
        Me.mnuWin_Locations.Text = "Locations"
        '
        'mnuWin_Cattle
        '
        Me.mnuWin_Cattle.Name = "mnuWin_Cattle"
        Me.mnuWin_Cattle.Text = "Cattle"
        '
        'mnuWin_Feeds
        '
        Me.mnuWin_Feeds.Name = "mnuWin_Feeds"
        Me.mnuWin_Feeds.Text = "Feeds"
        '
        'mnuWin_Mixes
        '
        Me.mnuWin_Mixes.Name = "mnuWin_Mixes"
        Me.mnuWin_Mixes.Text = "Mixes"
        '
        'mnuWin_Recipes
        '
        Me.mnuWin_Recipes.AutoExpandOnClick = True
        Me.mnuWin_Recipes.Name = "mnuWin_Recipes"
        Me.mnuWin_Recipes.Text = "Recipes"
        '
        'mnuWin_Settings
        '
        Me.mnuWin_Settings.Name = "mnuWin_Settings"
        Me.mnuWin_Settings.Text = "Settings"
        '
        'mnuBtnHelp
        '
        Me.mnuBtnHelp.Name = "mnuBtnHelp"
        Me.mnuBtnHelp.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.mnuBtnViewQuickStartGuide, Me.mnuBtnGoToJALNENEX, Me.mnuBtnGoToBlog, Me.mnuBtnGoToFacebookJALNENEX, Me.mnuBtnJALNENEXRemoteSupport, Me.mnuBtnCheckForUpdates, Me.mnuBtnViewUpdatesList, Me.mnuBtnViewJALNENEXMessages, Me.mnuBtnAbout})
        Me.mnuBtnHelp.Text = "&Help"
        '
        'mnuBtnViewQuickStartGuide
        '
        Me.mnuBtnViewQuickStartGuide.Name = "mnuBtnViewQuickStartGuide"
        Me.mnuBtnViewQuickStartGuide.Text = "View Quick Start Guide"
        '
        'mnuBtnGoToJALNENEX
        '
        Me.mnuBtnGoToJALNENEX.BeginGroup = True
        Me.mnuBtnGoToJALNENEX.Name = "mnuBtnGoToJALNENEX"
        Me.mnuBtnGoToJALNENEX.Text = "Link to www.vendor.example"
        '
        'mnuBtnGoToBlog
        '
        Me.mnuBtnGoToBlog.Name = "mnuBtnGoToBlog"
        Me.mnuBtnGoToBlog.Text = "Link to JALNENEX Ruminations (Blog)"
        '
        'mnuBtnGoToFacebookJALNENEX
        '
        Me.mnuBtnGoToFacebookJALNENEX.Name = "mnuBtnGoToFacebookJALNENEX"
        Me.mnuBtnGoToFacebookJALNENEX.Text = "Link to JALNENEX Facebook Page"
        '
        'mnuBtnJALNENEXRemoteSupport
        '
        Me.mnuBtnJALNENEXRemoteSupport.BeginGroup = True
        Me.mnuBtnJALNENEXRemoteSupport.Name = "mnuBtnJALNENEXRemoteSupport"
        Me.mnuBtnJALNENEXRemoteSupport.Text = "Run JALNENEX Remote Support"
        '
        'mnuBtnCheckForUpdates
        '
        Me.mnuBtnCheckForUpdates.BeginGroup = True
        Me.mnuBtnCheckForUpdates.Name = "mnuBtnCheckForUpdates"
        Me.mnuBtnCheckForUpdates.Text = "Check For Updates"
        '
        'mnuBtnViewUpdatesList
        '
        Me.mnuBtnViewUpdatesList.Name = "mnuBtnViewUpdatesList"
        Me.mnuBtnViewUpdatesList.Text = "View Updates List"
        '
        'mnuBtnViewJALNENEXMessages
        '
        Me.mnuBtnViewJALNENEXMessages.BeginGroup = True
        Me.mnuBtnViewJALNENEXMessages.Name = "mnuBtnViewJALNENEXMessages"
        Me.mnuBtnViewJALNENEXMessages.Text = "View JALNENEX Messages"
        '
        'mnuBtnAbout
        '
        Me.mnuBtnAbout.BeginGroup = True
        Me.mnuBtnAbout.Name = "mnuBtnAbout"
        Me.mnuBtnAbout.Text = "About JALNENEX.Cattle.Professional"
        '
        'Toolbar
        '
        Me.Toolbar.AccessibleDescription = "Bar2 (Toolbar)"
        Me.Toolbar.AccessibleName = "Main"
        Me.Toolbar.AccessibleRole = System.Windows.Forms.AccessibleRole.ToolBar
        Me.Toolbar.CanAutoHide = False
        Me.Toolbar.CanCustomize = False
        Me.Toolbar.CanDockBottom = False
        Me.Toolbar.CanDockLeft = False
        Me.Toolbar.CanDockRight = False
        Me.Toolbar.CanReorderTabs = False
        Me.Toolbar.CanUndock = False
        Me.Toolbar.Dock = System.Windows.Forms.DockStyle.Top
        Me.Toolbar.DockedBorderStyle = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.Toolbar.DockLine = 1
        Me.Toolbar.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Toolbar.ImageSize = DevComponents.DotNetBar.eBarImageSize.Medium
        Me.Toolbar.IsMaximized = False
        Me.Toolbar.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.tbtnManagementConsole, Me.tbtnTree, Me.tbtnCreateFarm, Me.tbtnOpenFarm, Me.tbtnFarm, Me.tbtnLocations, Me.tbtnCattle, Me.tbtnSheepGoats, Me.tbtnFeeds, Me.tbtnRecipes, Me.tbtnMixes, Me.swBtnUnits, Me.tbtnSettings})
        Me.Toolbar.ItemSpacing = 5
        Me.Toolbar.Location = New System.Drawing.Point(0, 28)
        Me.Toolbar.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Toolbar.MaximumSize = New System.Drawing.Size(0, 52)
        Me.Toolbar.Name = "Toolbar"
        Me.Toolbar.PaddingTop = 10
        Me.Toolbar.Size = New System.Drawing.Size(1374, 52)
        Me.Toolbar.Stretch = True
        Me.Toolbar.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.Toolbar.TabIndex = 14
        Me.Toolbar.TabStop = False
        Me.Toolbar.Text = "Main"
        '
        'tbtnManagementConsole
        '
        Me.tbtnManagementConsole.BeginGroup = True
        Me.tbtnManagementConsole.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.tbtnManagementConsole.ImagePaddingHorizontal = 0
        Me.tbtnManagementConsole.ImagePaddingVertical = 0
        Me.tbtnManagementConsole.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.tbtnManagementConsole.ItemAlignment = DevComponents.DotNetBar.eItemAlignment.Far
        Me.tbtnManagementConsole.Name = "tbtnManagementConsole"
        Me.tbtnManagementConsole.Stretch = True
        Me.tbtnManagementConsole.Text = "Home"
        '
        'tbtnTree
        '
        Me.tbtnTree.BeginGroup = True
        Me.tbtnTree.ImagePaddingHorizontal = 0
        Me.tbtnTree.ImagePaddingVertical = 0
        Me.tbtnTree.ImagePosition = DevComponents.DotNetBar.eImagePosition.Bottom
        Me.tbtnTree.Name = "tbtnTree"
        Me.tbtnTree.Stretch = True
        Me.tbtnTree.Text = "Tree"
        '
        'tbtnCreateFarm
        '
        Me.tbtnCreateFarm.BeginGroup = True
        Me.tbtnCreateFarm.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.TextOnlyAlways
        Me.tbtnCreateFarm.ImagePaddingHorizontal = 0
        Me.tbtnCreateFarm.ImagePaddingVertical = 0
        Me.tbtnCreateFarm.ImagePosition = DevComponents.DotNetBar.eImagePosition.Bottom
        Me.tbtnCreateFarm.Name = "tbtnCreateFarm"
        Me.tbtnCreateFarm.Stretch = True
        Me.tbtnCreateFarm.Text = "Create Farm"
        '
        'tbtnOpenFarm
        '
        Me.tbtnOpenFarm.BeginGroup = True
        Me.tbtnOpenFarm.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.TextOnlyAlways
        Me.tbtnOpenFarm.ImagePaddingHorizontal = 0
        Me.tbtnOpenFarm.ImagePaddingVertical = 0
        Me.tbtnOpenFarm.ImagePosition = DevComponents.DotNetBar.eImagePosition.Bottom
        Me.tbtnOpenFarm.Name = "tbtnOpenFarm"
        Me.tbtnOpenFarm.Stretch = True
        Me.tbtnOpenFarm.Text = "Open Farm"
        '
        'tbtnFarm
        '
        Me.tbtnFarm.BeginGroup = True
        Me.tbtnFarm.ImagePaddingHorizontal = 0
        Me.tbtnFarm.ImagePaddingVertical = 0
        Me.tbtnFarm.ImagePosition = DevComponents.DotNetBar.eImagePosition.Bottom
        Me.tbtnFarm.Name = "tbtnFarm"
        Me.tbtnFarm.Stretch = True
        Me.tbtnFarm.Text = "Farm"
        '
        'tbtnLocations
        '
        Me.tbtnLocations.BeginGroup = True
        Me.tbtnLocations.ImagePaddingHorizontal = 0
        Me.tbtnLocations.ImagePaddingVertical = 0
        Me.tbtnLocations.ImagePosition = DevComponents.DotNetBar.eImagePosition.Bottom
        Me.tbtnLocations.Name = "tbtnLocations"
        Me.tbtnLocations.Stretch = True
        Me.tbtnLocations.Text = "Barns/Lots"
        '
        'tbtnCattle
        '
        Me.tbtnCattle.BeginGroup = True
        Me.tbtnCattle.ImagePaddingHorizontal = 0
        Me.tbtnCattle.ImagePaddingVertical = 0
        Me.tbtnCattle.ImagePosition = DevComponents.DotNetBar.eImagePosition.Bottom
        Me.tbtnCattle.Name = "tbtnCattle"
        Me.tbtnCattle.Stretch = True
        Me.tbtnCattle.Text = "Cattle"
        '
        'tbtnSheepGoats
        '
        Me.tbtnSheepGoats.BeginGroup = True
        Me.tbtnSheepGoats.ImagePaddingHorizontal = 0
        Me.tbtnSheepGoats.ImagePaddingVertical = 0
        Me.tbtnSheepGoats.ImagePosition = DevComponents.DotNetBar.eImagePosition.Bottom
        Me.tbtnSheepGoats.Name = "tbtnSheepGoats"
        Me.tbtnSheepGoats.Stretch = True
        Me.tbtnSheepGoats.Text = "Sheep/Goats"
        '
        'tbtnFeeds
        '
        Me.tbtnFeeds.BeginGroup = True
        Me.tbtnFeeds.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.tbtnFeeds.ImagePaddingHorizontal = 0
        Me.tbtnFeeds.ImagePaddingVertical = 0
        Me.tbtnFeeds.ImagePosition = DevComponents.DotNetBar.eImagePosition.Bottom
        Me.tbtnFeeds.Name = "tbtnFeeds"
        Me.tbtnFeeds.Stretch = True
        Me.tbtnFeeds.Text = "Feeds"
        '
        'tbtnRecipes
        '
        Me.tbtnRecipes.AutoExpandOnClick = True
        Me.tbtnRecipes.BeginGroup = True
        Me.tbtnRecipes.ImagePaddingHorizontal = 0
        Me.tbtnRecipes.ImagePaddingVertical = 0
        Me.tbtnRecipes.ImagePosition = DevComponents.DotNetBar.eImagePosition.Bottom
        Me.tbtnRecipes.Name = "tbtnRecipes"
        Me.tbtnRecipes.Stretch = True
        Me.tbtnRecipes.Text = "Recipes"
        '
        'tbtnMixes
        '
        Me.tbtnMixes.BeginGroup = True
        Me.tbtnMixes.ImagePaddingHorizontal = 0
        Me.tbtnMixes.ImagePaddingVertical = 0
        Me.tbtnMixes.ImagePosition = DevComponents.DotNetBar.eImagePosition.Bottom
        Me.tbtnMixes.Name = "tbtnMixes"
        Me.tbtnMixes.Stretch = True
        Me.tbtnMixes.Text = "Mixes"
        '
        'swBtnUnits
        '
        Me.swBtnUnits.BeginGroup = True
        Me.swBtnUnits.ButtonHeight = 25
        Me.swBtnUnits.ButtonWidth = 110
        Me.swBtnUnits.Margin.Bottom = 25
        Me.swBtnUnits.Margin.Left = 10
        Me.swBtnUnits.Margin.Right = 10
        Me.swBtnUnits.Name = "swBtnUnits"
        Me.swBtnUnits.OffText = "English"
        Me.swBtnUnits.OnText = "Metric"
        '
        'tbtnSettings
        '
        Me.tbtnSettings.BeginGroup = True
        Me.tbtnSettings.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.TextOnlyAlways
        Me.tbtnSettings.Image = CType(resources.GetObject("tbtnSettings.Image"), System.Drawing.Image)
        Me.tbtnSettings.ImagePaddingHorizontal = 0
        Me.tbtnSettings.ImagePaddingVertical = 0
        Me.tbtnSettings.ImagePosition = DevComponents.DotNetBar.eImagePosition.Bottom
        Me.tbtnSettings.Name = "tbtnSettings"
        Me.tbtnSettings.Stretch = True
        Me.tbtnSettings.Text = "Settings"
        '
        'OpenFileDialog
        '
        '
        'SaveFileDialog
        '
        '
        'statusTimer
        '
        Me.statusTimer.Enabled = True
        Me.statusTimer.Interval = 5000
        '
        'StatusBar
        '
        Me.StatusBar.AccessibleDescription = "DotNetBar Bar (StatusBar)"
        Me.StatusBar.AccessibleName = "DotNetBar Bar"
        Me.StatusBar.AccessibleRole = System.Windows.Forms.AccessibleRole.StatusBar
        Me.StatusBar.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.StatusBar.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.StatusBar.GrabHandleStyle = DevComponents.DotNetBar.eGrabHandleStyle.ResizeHandle
        Me.StatusBar.IsMaximized = False
        Me.StatusBar.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.labelDateTime, Me.labelStatus, Me.lblBackgroundAppStatus, Me.itemProgressBar, Me.labelVersionNum})
        Me.StatusBar.ItemSpacing = 2
        Me.StatusBar.Location = New System.Drawing.Point(0, 579)
        Me.StatusBar.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.StatusBar.Name = "StatusBar"
        Me.StatusBar.Size = New System.Drawing.Size(1374, 25)
        Me.StatusBar.Stretch = True
        Me.StatusBar.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.StatusBar.TabIndex = 19
        Me.StatusBar.TabStop = False
        Me.StatusBar.Text = "StatusBar"
        '
        'labelDateTime
        '
        Me.labelDateTime.BorderType = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.labelDateTime.Name = "labelDateTime"
        Me.labelDateTime.PaddingLeft = 2
        Me.labelDateTime.PaddingRight = 2
        Me.labelDateTime.SingleLineColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.labelDateTime.Width = 275
        '
        'labelStatus
        '
        Me.labelStatus.BorderType = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.labelStatus.Name = "labelStatus"
        Me.labelStatus.PaddingLeft = 2
        Me.labelStatus.PaddingRight = 2
        Me.labelStatus.SingleLineColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.labelStatus.Stretch = True
        Me.labelStatus.Width = 200
        '
        'lblBackgroundAppStatus
        '
        Me.lblBackgroundAppStatus.BorderType = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.lblBackgroundAppStatus.Name = "lblBackgroundAppStatus"
        Me.lblBackgroundAppStatus.Width = 300
        '
        'itemProgressBar
        '
        Me.itemProgressBar.BackStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.itemProgressBar.ChunkColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.itemProgressBar.ChunkColor2 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(207, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.itemProgressBar.ChunkGradientAngle = 90.0!
        Me.itemProgressBar.MenuVisibility = DevComponents.DotNetBar.eMenuVisibility.VisibleAlways
        Me.itemProgressBar.Name = "itemProgressBar"
        Me.itemProgressBar.RecentlyUsed = False
        Me.itemProgressBar.Width = 200
        '
        'labelVersionNum
        '
        Me.labelVersionNum.BorderType = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.labelVersionNum.Name = "labelVersionNum"
        Me.labelVersionNum.Width = 75
        '
        'ButtonItem1
        '
        Me.ButtonItem1.Name = "ButtonItem1"
        Me.ButtonItem1.Text = "Feeds"
        '
        'UFL_CheckBox
        '
        Me.UFL_CheckBox.Name = "UFL_CheckBox"
        Me.UFL_CheckBox.Text = "Don't show this message again."
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1374, 604)
        Me.Controls.Add(Me.StatusBar)
        Me.Controls.Add(Me.Toolbar)
        Me.Controls.Add(Me.MenuBar)
        Me.Controls.Add(Me.DockSite3)
        Me.Controls.Add(Me.DockSite4)
        Me.Controls.Add(Me.DockSite1)
        Me.Controls.Add(Me.DockSite2)
        Me.Controls.Add(Me.DockSite5)
        Me.Controls.Add(Me.DockSite6)
        Me.Controls.Add(Me.DockSite7)
        Me.Controls.Add(Me.DockSite8)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmMain"
        Me.Text = "JALNENEX.Cattle.Professional"
        CType(Me.MenuBar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Toolbar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class

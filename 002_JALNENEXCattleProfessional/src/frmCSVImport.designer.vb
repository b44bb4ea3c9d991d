<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCSVImport
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tabMain = New System.Windows.Forms.TabControl()
        Me.tpImport = New System.Windows.Forms.TabPage()
        Me.tlpImport = New System.Windows.Forms.TableLayoutPanel()
        Me.lblSelectGroupImportFile = New System.Windows.Forms.Label()
        Me.lblSelectDataMappingFile = New System.Windows.Forms.Label()
        Me.txtImportFile = New System.Windows.Forms.TextBox()
        Me.txtDataMappingFile = New System.Windows.Forms.TextBox()
        Me.btnBrowseImportFile = New System.Windows.Forms.Button()
        Me.btnBrowseDataMapFile = New System.Windows.Forms.Button()
        Me.btnImport = New System.Windows.Forms.Button()
        Me.btnCloseImport = New System.Windows.Forms.Button()
        Me.fpsImport = New FarPoint.Win.Spread.FpSpread()
        Me.fpsImport_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.tpDataMap = New System.Windows.Forms.TabPage()
        Me.tlpDataMap = New System.Windows.Forms.TableLayoutPanel()
        Me.btnOpenDataMap = New System.Windows.Forms.Button()
        Me.btnSaveDataMap = New System.Windows.Forms.Button()
        Me.btnCreateDataMap = New System.Windows.Forms.Button()
        Me.btnDeleteDataMap = New System.Windows.Forms.Button()
        Me.btnCloseDataMap = New System.Windows.Forms.Button()
        Me.fpsDataMap = New FarPoint.Win.Spread.FpSpread()
        Me.fpsDataMap_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.tpGroupMatch = New System.Windows.Forms.TabPage()
        Me.tlpGroupMatch = New System.Windows.Forms.TableLayoutPanel()
        Me.btnCloseGroupMatch = New System.Windows.Forms.Button()
        Me.fpsGroupMatch = New FarPoint.Win.Spread.FpSpread()
        Me.fpsGroupMatch_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.tpSettings = New System.Windows.Forms.TabPage()
        Me.tlpSettings = New System.Windows.Forms.TableLayoutPanel()
        Me.lblImportUnits = New System.Windows.Forms.Label()
        Me.lblDataSeparator = New System.Windows.Forms.Label()
        Me.lblMilkProtein = New System.Windows.Forms.Label()
        Me.lblDecimal = New System.Windows.Forms.Label()
        Me.lblCalvingInt = New System.Windows.Forms.Label()
        Me.btnSaveSettings = New System.Windows.Forms.Button()
        Me.btnDiscardSettings = New System.Windows.Forms.Button()
        Me.cbUnits = New System.Windows.Forms.ComboBox()
        Me.cbMilkProtein = New System.Windows.Forms.ComboBox()
        Me.cbCalvingInt = New System.Windows.Forms.ComboBox()
        Me.cbDecimalSymbol = New System.Windows.Forms.ComboBox()
        Me.cbDataSeparator = New System.Windows.Forms.ComboBox()
        Me.ofdImportFile = New System.Windows.Forms.OpenFileDialog()
        Me.ofdDataMapFile = New System.Windows.Forms.OpenFileDialog()
        Me.tabMain.SuspendLayout()
        Me.tpImport.SuspendLayout()
        Me.tlpImport.SuspendLayout()
        CType(Me.fpsImport, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpsImport_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpDataMap.SuspendLayout()
        Me.tlpDataMap.SuspendLayout()
        CType(Me.fpsDataMap, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpsDataMap_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpGroupMatch.SuspendLayout()
        Me.tlpGroupMatch.SuspendLayout()
        CType(Me.fpsGroupMatch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpsGroupMatch_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpSettings.SuspendLayout()
        Me.tlpSettings.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabMain
        '
        Me.tabMain.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.tabMain.Controls.Add(Me.tpImport)
        Me.tabMain.Controls.Add(Me.tpDataMap)
        Me.tabMain.Controls.Add(Me.tpGroupMatch)
        Me.tabMain.Controls.Add(Me.tpSettings)
        Me.tabMain.Location = New System.Drawing.Point(12, 12)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.Size = New System.Drawing.Size(858, 579)
        Me.tabMain.TabIndex = 0
        '
        'tpImport
        '
        Me.tpImport.Controls.Add(Me.tlpImport)
        Me.tpImport.Location = New System.Drawing.Point(4, 25)
        Me.tpImport.Name = "tpImport"
        Me.tpImport.Padding = New System.Windows.Forms.Padding(3)
        Me.tpImport.Size = New System.Drawing.Size(850, 550)
        Me.tpImport.TabIndex = 0
        Me.tpImport.Text = "Import"
        Me.tpImport.UseVisualStyleBackColor = True
        '
        'tlpImport
        '
        Me.tlpImport.ColumnCount = 5
        Me.tlpImport.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 175.0!))
        Me.tlpImport.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpImport.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.tlpImport.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tlpImport.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.tlpImport.Controls.Add(Me.lblSelectGroupImportFile, 0, 1)
        Me.tlpImport.Controls.Add(Me.lblSelectDataMappingFile, 0, 3)
        Me.tlpImport.Controls.Add(Me.txtImportFile, 1, 1)
        Me.tlpImport.Controls.Add(Me.txtDataMappingFile, 1, 3)
        Me.tlpImport.Controls.Add(Me.btnBrowseImportFile, 4, 1)
        Me.tlpImport.Controls.Add(Me.btnBrowseDataMapFile, 4, 3)
        Me.tlpImport.Controls.Add(Me.btnImport, 2, 6)
        Me.tlpImport.Controls.Add(Me.btnCloseImport, 4, 6)
        Me.tlpImport.Controls.Add(Me.fpsImport, 0, 5)
        Me.tlpImport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpImport.Location = New System.Drawing.Point(3, 3)
        Me.tlpImport.Name = "tlpImport"
        Me.tlpImport.RowCount = 7
        Me.tlpImport.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tlpImport.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpImport.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tlpImport.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpImport.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpImport.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpImport.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tlpImport.Size = New System.Drawing.Size(844, 544)
        Me.tlpImport.TabIndex = 0
        '
        'lblSelectGroupImportFile
        '
        Me.lblSelectGroupImportFile.AutoSize = True
        Me.lblSelectGroupImportFile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSelectGroupImportFile.Location = New System.Drawing.Point(3, 28)
        Me.lblSelectGroupImportFile.Margin = New System.Windows.Forms.Padding(3)
        Me.lblSelectGroupImportFile.Name = "lblSelectGroupImportFile"
        Me.lblSelectGroupImportFile.Size = New System.Drawing.Size(169, 34)
        Me.lblSelectGroupImportFile.TabIndex = 0
        Me.lblSelectGroupImportFile.Text = "Select Import Text File"
        Me.lblSelectGroupImportFile.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSelectDataMappingFile
        '
        Me.lblSelectDataMappingFile.AutoSize = True
        Me.lblSelectDataMappingFile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSelectDataMappingFile.Location = New System.Drawing.Point(3, 93)
        Me.lblSelectDataMappingFile.Margin = New System.Windows.Forms.Padding(3)
        Me.lblSelectDataMappingFile.Name = "lblSelectDataMappingFile"
        Me.lblSelectDataMappingFile.Size = New System.Drawing.Size(169, 34)
        Me.lblSelectDataMappingFile.TabIndex = 1
        Me.lblSelectDataMappingFile.Text = "Select Data Mapping File"
        Me.lblSelectDataMappingFile.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtImportFile
        '
        Me.txtImportFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tlpImport.SetColumnSpan(Me.txtImportFile, 3)
        Me.txtImportFile.Location = New System.Drawing.Point(178, 34)
        Me.txtImportFile.Name = "txtImportFile"
        Me.txtImportFile.Size = New System.Drawing.Size(563, 22)
        Me.txtImportFile.TabIndex = 2
        '
        'txtDataMappingFile
        '
        Me.txtDataMappingFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tlpImport.SetColumnSpan(Me.txtDataMappingFile, 3)
        Me.txtDataMappingFile.Location = New System.Drawing.Point(178, 99)
        Me.txtDataMappingFile.Name = "txtDataMappingFile"
        Me.txtDataMappingFile.Size = New System.Drawing.Size(563, 22)
        Me.txtDataMappingFile.TabIndex = 3
        '
        'btnBrowseImportFile
        '
        Me.btnBrowseImportFile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnBrowseImportFile.Location = New System.Drawing.Point(749, 30)
        Me.btnBrowseImportFile.Margin = New System.Windows.Forms.Padding(5)
        Me.btnBrowseImportFile.Name = "btnBrowseImportFile"
        Me.btnBrowseImportFile.Size = New System.Drawing.Size(90, 30)
        Me.btnBrowseImportFile.TabIndex = 4
        Me.btnBrowseImportFile.Text = "Browse"
        Me.btnBrowseImportFile.UseVisualStyleBackColor = True
        '
        'btnBrowseDataMapFile
        '
        Me.btnBrowseDataMapFile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnBrowseDataMapFile.Location = New System.Drawing.Point(749, 95)
        Me.btnBrowseDataMapFile.Margin = New System.Windows.Forms.Padding(5)
        Me.btnBrowseDataMapFile.Name = "btnBrowseDataMapFile"
        Me.btnBrowseDataMapFile.Size = New System.Drawing.Size(90, 30)
        Me.btnBrowseDataMapFile.TabIndex = 5
        Me.btnBrowseDataMapFile.Text = "Browse"
        Me.btnBrowseDataMapFile.UseVisualStyleBackColor = True
        '
        'btnImport
        '
        Me.btnImport.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnImport.Location = New System.Drawing.Point(622, 503)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(94, 31)
        Me.btnImport.TabIndex = 7
        Me.btnImport.Text = "Import"
        Me.btnImport.UseVisualStyleBackColor = True
        '
        'btnCloseImport
        '
        Me.btnCloseImport.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCloseImport.Location = New System.Drawing.Point(747, 503)
        Me.btnCloseImport.Name = "btnCloseImport"
        Me.btnCloseImport.Size = New System.Drawing.Size(94, 31)
        Me.btnCloseImport.TabIndex = 8
        Me.btnCloseImport.Text = "Close"
        Me.btnCloseImport.UseVisualStyleBackColor = True
        '
        'fpsImport
        '
        Me.tlpImport.SetColumnSpan(Me.fpsImport, 5)
        Me.fpsImport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fpsImport.Location = New System.Drawing.Point(3, 163)
        Me.fpsImport.Name = "fpsImport"
        Me.fpsImport.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.fpsImport_Sheet1})
        Me.fpsImport.Size = New System.Drawing.Size(838, 328)
        Me.fpsImport.TabIndex = 9
        Me.fpsImport.TabStripPolicy = FarPoint.Win.Spread.TabStripPolicy.Always
        '
        'fpsImport_Sheet1
        '
        Me.fpsImport_Sheet1.Reset()
        Me.fpsImport_Sheet1.SheetName = "Sheet1"
        '
        'tpDataMap
        '
        Me.tpDataMap.Controls.Add(Me.tlpDataMap)
        Me.tpDataMap.Location = New System.Drawing.Point(4, 25)
        Me.tpDataMap.Name = "tpDataMap"
        Me.tpDataMap.Padding = New System.Windows.Forms.Padding(3)
        Me.tpDataMap.Size = New System.Drawing.Size(850, 550)
        Me.tpDataMap.TabIndex = 1
        Me.tpDataMap.Text = "Data Map"
        Me.tpDataMap.UseVisualStyleBackColor = True
        '
        'tlpDataMap
        '
        Me.tlpDataMap.ColumnCount = 4
        Me.tlpDataMap.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 167.0!))
        Me.tlpDataMap.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tlpDataMap.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpDataMap.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 126.0!))
        Me.tlpDataMap.Controls.Add(Me.btnOpenDataMap, 0, 1)
        Me.tlpDataMap.Controls.Add(Me.btnSaveDataMap, 0, 3)
        Me.tlpDataMap.Controls.Add(Me.btnCreateDataMap, 0, 5)
        Me.tlpDataMap.Controls.Add(Me.btnDeleteDataMap, 0, 7)
        Me.tlpDataMap.Controls.Add(Me.btnCloseDataMap, 3, 10)
        Me.tlpDataMap.Controls.Add(Me.fpsDataMap, 2, 1)
        Me.tlpDataMap.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpDataMap.Location = New System.Drawing.Point(3, 3)
        Me.tlpDataMap.Name = "tlpDataMap"
        Me.tlpDataMap.RowCount = 11
        Me.tlpDataMap.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tlpDataMap.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 55.0!))
        Me.tlpDataMap.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tlpDataMap.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 55.0!))
        Me.tlpDataMap.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tlpDataMap.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 55.0!))
        Me.tlpDataMap.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tlpDataMap.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 55.0!))
        Me.tlpDataMap.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpDataMap.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.tlpDataMap.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpDataMap.Size = New System.Drawing.Size(844, 544)
        Me.tlpDataMap.TabIndex = 0
        '
        'btnOpenDataMap
        '
        Me.btnOpenDataMap.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnOpenDataMap.Location = New System.Drawing.Point(5, 30)
        Me.btnOpenDataMap.Margin = New System.Windows.Forms.Padding(5)
        Me.btnOpenDataMap.Name = "btnOpenDataMap"
        Me.btnOpenDataMap.Size = New System.Drawing.Size(157, 45)
        Me.btnOpenDataMap.TabIndex = 0
        Me.btnOpenDataMap.Text = "Open Data Map File"
        Me.btnOpenDataMap.UseVisualStyleBackColor = True
        '
        'btnSaveDataMap
        '
        Me.btnSaveDataMap.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnSaveDataMap.Location = New System.Drawing.Point(5, 110)
        Me.btnSaveDataMap.Margin = New System.Windows.Forms.Padding(5)
        Me.btnSaveDataMap.Name = "btnSaveDataMap"
        Me.btnSaveDataMap.Size = New System.Drawing.Size(157, 45)
        Me.btnSaveDataMap.TabIndex = 1
        Me.btnSaveDataMap.Text = "Save Data Map File"
        Me.btnSaveDataMap.UseVisualStyleBackColor = True
        '
        'btnCreateDataMap
        '
        Me.btnCreateDataMap.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnCreateDataMap.Location = New System.Drawing.Point(5, 190)
        Me.btnCreateDataMap.Margin = New System.Windows.Forms.Padding(5)
        Me.btnCreateDataMap.Name = "btnCreateDataMap"
        Me.btnCreateDataMap.Size = New System.Drawing.Size(157, 45)
        Me.btnCreateDataMap.TabIndex = 2
        Me.btnCreateDataMap.Text = "Create Data Map File"
        Me.btnCreateDataMap.UseVisualStyleBackColor = True
        '
        'btnDeleteDataMap
        '
        Me.btnDeleteDataMap.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnDeleteDataMap.Location = New System.Drawing.Point(5, 270)
        Me.btnDeleteDataMap.Margin = New System.Windows.Forms.Padding(5)
        Me.btnDeleteDataMap.Name = "btnDeleteDataMap"
        Me.btnDeleteDataMap.Size = New System.Drawing.Size(157, 45)
        Me.btnDeleteDataMap.TabIndex = 3
        Me.btnDeleteDataMap.Text = "Delete Data Map"
        Me.btnDeleteDataMap.UseVisualStyleBackColor = True
        '
        'btnCloseDataMap
        '
        Me.btnCloseDataMap.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnCloseDataMap.Location = New System.Drawing.Point(723, 509)
        Me.btnCloseDataMap.Margin = New System.Windows.Forms.Padding(5)
        Me.btnCloseDataMap.Name = "btnCloseDataMap"
        Me.btnCloseDataMap.Size = New System.Drawing.Size(116, 30)
        Me.btnCloseDataMap.TabIndex = 4
        Me.btnCloseDataMap.Text = "Close"
        Me.btnCloseDataMap.UseVisualStyleBackColor = True
        '
        'fpsDataMap
        '
        Me.tlpDataMap.SetColumnSpan(Me.fpsDataMap, 2)
        Me.fpsDataMap.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fpsDataMap.Location = New System.Drawing.Point(195, 28)
        Me.fpsDataMap.Name = "fpsDataMap"
        Me.tlpDataMap.SetRowSpan(Me.fpsDataMap, 8)
        Me.fpsDataMap.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.fpsDataMap_Sheet1})
        Me.fpsDataMap.Size = New System.Drawing.Size(646, 463)
        Me.fpsDataMap.TabIndex = 5
        Me.fpsDataMap.TabStripPolicy = FarPoint.Win.Spread.TabStripPolicy.Always
        '
        'fpsDataMap_Sheet1
        '
        Me.fpsDataMap_Sheet1.Reset()
        Me.fpsDataMap_Sheet1.SheetName = "Sheet1"
        '
        'tpGroupMatch
        '
        Me.tpGroupMatch.Controls.Add(Me.tlpGroupMatch)
        Me.tpGroupMatch.Location = New System.Drawing.Point(4, 25)
        Me.tpGroupMatch.Name = "tpGroupMatch"
        Me.tpGroupMatch.Size = New System.Drawing.Size(850, 550)
        Me.tpGroupMatch.TabIndex = 2
        Me.tpGroupMatch.Text = "Group Match"
        Me.tpGroupMatch.UseVisualStyleBackColor = True
        '
        'tlpGroupMatch
        '
        Me.tlpGroupMatch.ColumnCount = 2
        Me.tlpGroupMatch.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpGroupMatch.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.tlpGroupMatch.Controls.Add(Me.btnCloseGroupMatch, 1, 2)
        Me.tlpGroupMatch.Controls.Add(Me.fpsGroupMatch, 0, 1)
        Me.tlpGroupMatch.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpGroupMatch.Location = New System.Drawing.Point(0, 0)
        Me.tlpGroupMatch.Name = "tlpGroupMatch"
        Me.tlpGroupMatch.RowCount = 3
        Me.tlpGroupMatch.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tlpGroupMatch.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpGroupMatch.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpGroupMatch.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpGroupMatch.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpGroupMatch.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpGroupMatch.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpGroupMatch.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpGroupMatch.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpGroupMatch.Size = New System.Drawing.Size(850, 550)
        Me.tlpGroupMatch.TabIndex = 0
        '
        'btnCloseGroupMatch
        '
        Me.btnCloseGroupMatch.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCloseGroupMatch.Location = New System.Drawing.Point(753, 518)
        Me.btnCloseGroupMatch.Name = "btnCloseGroupMatch"
        Me.btnCloseGroupMatch.Size = New System.Drawing.Size(94, 23)
        Me.btnCloseGroupMatch.TabIndex = 1
        Me.btnCloseGroupMatch.Text = "Close"
        Me.btnCloseGroupMatch.UseVisualStyleBackColor = True
        '
        'fpsGroupMatch
        '
        Me.tlpGroupMatch.SetColumnSpan(Me.fpsGroupMatch, 2)
        Me.fpsGroupMatch.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fpsGroupMatch.Location = New System.Drawing.Point(3, 28)
        Me.fpsGroupMatch.Name = "fpsGroupMatch"
        Me.fpsGroupMatch.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.fpsGroupMatch_Sheet1})
        Me.fpsGroupMatch.Size = New System.Drawing.Size(844, 479)
        Me.fpsGroupMatch.TabIndex = 2
        Me.fpsGroupMatch.TabStripPolicy = FarPoint.Win.Spread.TabStripPolicy.Always
        '
        'fpsGroupMatch_Sheet1
        '
        Me.fpsGroupMatch_Sheet1.Reset()
        Me.fpsGroupMatch_Sheet1.SheetName = "Sheet1"
        '
        'tpSettings
        '
        Me.tpSettings.Controls.Add(Me.tlpSettings)
        Me.tpSettings.Location = New System.Drawing.Point(4, 25)
        Me.tpSettings.Name = "tpSettings"
        Me.tpSettings.Size = New System.Drawing.Size(850, 550)
        Me.tpSettings.TabIndex = 3
        Me.tpSettings.Text = "Settings"
        Me.tpSettings.UseVisualStyleBackColor = True
        '
        'tlpSettings
        '
        Me.tlpSettings.ColumnCount = 9
        Me.tlpSettings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tlpSettings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.tlpSettings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tlpSettings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.tlpSettings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tlpSettings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.tlpSettings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpSettings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 175.0!))
        Me.tlpSettings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tlpSettings.Controls.Add(Me.lblImportUnits, 1, 1)
        Me.tlpSettings.Controls.Add(Me.lblDataSeparator, 3, 4)
        Me.tlpSettings.Controls.Add(Me.lblMilkProtein, 3, 1)
        Me.tlpSettings.Controls.Add(Me.lblDecimal, 1, 4)
        Me.tlpSettings.Controls.Add(Me.lblCalvingInt, 5, 1)
        Me.tlpSettings.Controls.Add(Me.btnSaveSettings, 7, 7)
        Me.tlpSettings.Controls.Add(Me.btnDiscardSettings, 7, 9)
        Me.tlpSettings.Controls.Add(Me.cbUnits, 1, 2)
        Me.tlpSettings.Controls.Add(Me.cbMilkProtein, 3, 2)
        Me.tlpSettings.Controls.Add(Me.cbCalvingInt, 5, 2)
        Me.tlpSettings.Controls.Add(Me.cbDecimalSymbol, 1, 5)
        Me.tlpSettings.Controls.Add(Me.cbDataSeparator, 3, 5)
        Me.tlpSettings.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpSettings.Location = New System.Drawing.Point(0, 0)
        Me.tlpSettings.Name = "tlpSettings"
        Me.tlpSettings.RowCount = 12
        Me.tlpSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tlpSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tlpSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tlpSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpSettings.Size = New System.Drawing.Size(850, 550)
        Me.tlpSettings.TabIndex = 0
        '
        'lblImportUnits
        '
        Me.lblImportUnits.AutoSize = True
        Me.lblImportUnits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblImportUnits.Location = New System.Drawing.Point(30, 25)
        Me.lblImportUnits.Margin = New System.Windows.Forms.Padding(5)
        Me.lblImportUnits.Name = "lblImportUnits"
        Me.lblImportUnits.Size = New System.Drawing.Size(140, 30)
        Me.lblImportUnits.TabIndex = 0
        Me.lblImportUnits.Text = "Import Units"
        Me.lblImportUnits.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblDataSeparator
        '
        Me.lblDataSeparator.AutoSize = True
        Me.lblDataSeparator.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDataSeparator.Location = New System.Drawing.Point(205, 130)
        Me.lblDataSeparator.Margin = New System.Windows.Forms.Padding(5)
        Me.lblDataSeparator.Name = "lblDataSeparator"
        Me.lblDataSeparator.Size = New System.Drawing.Size(140, 30)
        Me.lblDataSeparator.TabIndex = 4
        Me.lblDataSeparator.Text = "Data Separator"
        Me.lblDataSeparator.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblMilkProtein
        '
        Me.lblMilkProtein.AutoSize = True
        Me.lblMilkProtein.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblMilkProtein.Location = New System.Drawing.Point(205, 25)
        Me.lblMilkProtein.Margin = New System.Windows.Forms.Padding(5)
        Me.lblMilkProtein.Name = "lblMilkProtein"
        Me.lblMilkProtein.Size = New System.Drawing.Size(140, 30)
        Me.lblMilkProtein.TabIndex = 1
        Me.lblMilkProtein.Text = "Milk Protein Units"
        Me.lblMilkProtein.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblDecimal
        '
        Me.lblDecimal.AutoSize = True
        Me.lblDecimal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDecimal.Location = New System.Drawing.Point(30, 130)
        Me.lblDecimal.Margin = New System.Windows.Forms.Padding(5)
        Me.lblDecimal.Name = "lblDecimal"
        Me.lblDecimal.Size = New System.Drawing.Size(140, 30)
        Me.lblDecimal.TabIndex = 2
        Me.lblDecimal.Text = "Decimal Symbol"
        Me.lblDecimal.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblCalvingInt
        '
        Me.lblCalvingInt.AutoSize = True
        Me.lblCalvingInt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCalvingInt.Location = New System.Drawing.Point(380, 25)
        Me.lblCalvingInt.Margin = New System.Windows.Forms.Padding(5)
        Me.lblCalvingInt.Name = "lblCalvingInt"
        Me.lblCalvingInt.Size = New System.Drawing.Size(140, 30)
        Me.lblCalvingInt.TabIndex = 5
        Me.lblCalvingInt.Text = "Calving Interval"
        Me.lblCalvingInt.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnSaveSettings
        '
        Me.btnSaveSettings.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnSaveSettings.Location = New System.Drawing.Point(655, 230)
        Me.btnSaveSettings.Margin = New System.Windows.Forms.Padding(5)
        Me.btnSaveSettings.Name = "btnSaveSettings"
        Me.btnSaveSettings.Size = New System.Drawing.Size(165, 40)
        Me.btnSaveSettings.TabIndex = 10
        Me.btnSaveSettings.Text = "Save Settings"
        Me.btnSaveSettings.UseVisualStyleBackColor = True
        '
        'btnDiscardSettings
        '
        Me.btnDiscardSettings.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnDiscardSettings.Location = New System.Drawing.Point(655, 300)
        Me.btnDiscardSettings.Margin = New System.Windows.Forms.Padding(5)
        Me.btnDiscardSettings.Name = "btnDiscardSettings"
        Me.btnDiscardSettings.Size = New System.Drawing.Size(165, 40)
        Me.btnDiscardSettings.TabIndex = 11
        Me.btnDiscardSettings.Text = "Discard Changes"
        Me.btnDiscardSettings.UseVisualStyleBackColor = True
        '
        'cbUnits
        '
        Me.cbUnits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbUnits.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbUnits.FormattingEnabled = True
        Me.cbUnits.Items.AddRange(New Object() {"Metric", "English"})
        Me.cbUnits.Location = New System.Drawing.Point(28, 63)
        Me.cbUnits.Name = "cbUnits"
        Me.cbUnits.Size = New System.Drawing.Size(144, 24)
        Me.cbUnits.TabIndex = 12
        '
        'cbMilkProtein
        '
        Me.cbMilkProtein.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbMilkProtein.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMilkProtein.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbMilkProtein.FormattingEnabled = True
        Me.cbMilkProtein.Location = New System.Drawing.Point(203, 63)
        Me.cbMilkProtein.Name = "cbMilkProtein"
        Me.cbMilkProtein.Size = New System.Drawing.Size(144, 24)
        Me.cbMilkProtein.TabIndex = 13
        '
        'cbCalvingInt
        '
        Me.cbCalvingInt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbCalvingInt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCalvingInt.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbCalvingInt.FormattingEnabled = True
        Me.cbCalvingInt.Items.AddRange(New Object() {"Days", "Months"})
        Me.cbCalvingInt.Location = New System.Drawing.Point(378, 63)
        Me.cbCalvingInt.Name = "cbCalvingInt"
        Me.cbCalvingInt.Size = New System.Drawing.Size(144, 24)
        Me.cbCalvingInt.TabIndex = 14
        '
        'cbDecimalSymbol
        '
        Me.cbDecimalSymbol.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbDecimalSymbol.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDecimalSymbol.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbDecimalSymbol.FormattingEnabled = True
        Me.cbDecimalSymbol.Items.AddRange(New Object() {". (Period)", ", (Comma)", "' (Apostrophe)"})
        Me.cbDecimalSymbol.Location = New System.Drawing.Point(28, 168)
        Me.cbDecimalSymbol.Name = "cbDecimalSymbol"
        Me.cbDecimalSymbol.Size = New System.Drawing.Size(144, 24)
        Me.cbDecimalSymbol.TabIndex = 15
        '
        'cbDataSeparator
        '
        Me.cbDataSeparator.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbDataSeparator.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDataSeparator.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbDataSeparator.FormattingEnabled = True
        Me.cbDataSeparator.Location = New System.Drawing.Point(203, 168)
        Me.cbDataSeparator.Name = "cbDataSeparator"
        Me.cbDataSeparator.Size = New System.Drawing.Size(144, 24)
        Me.cbDataSeparator.TabIndex = 16
        '
        'ofdImportFile
        '
        Me.ofdImportFile.Filter = "CSV Files (*.csv)|*.csv|XML Files (*.xml)|*.xml"
        '
        'ofdDataMapFile
        '
        Me.ofdDataMapFile.Filter = "Data Map File (*.jalnenex_map)|*.jalnenex_map"
        '
        'frmCSVImport
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(894, 615)
        Me.Controls.Add(Me.tabMain)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(900, 650)
        Me.Name = "frmCSVImport"
        Me.ShowIcon = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Import Herd Data"
        Me.tabMain.ResumeLayout(False)
        Me.tpImport.ResumeLayout(False)
        Me.tlpImport.ResumeLayout(False)
        Me.tlpImport.PerformLayout()
        CType(Me.fpsImport, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpsImport_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpDataMap.ResumeLayout(False)
        Me.tlpDataMap.ResumeLayout(False)
        CType(Me.fpsDataMap, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpsDataMap_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpGroupMatch.ResumeLayout(False)
        Me.tlpGroupMatch.ResumeLayout(False)
        CType(Me.fpsGroupMatch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpsGroupMatch_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpSettings.ResumeLayout(False)
        Me.tlpSettings.ResumeLayout(False)
        Me.tlpSettings.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class

Partial Class frmImportFeedAnalyses
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim TipAppearance1 As FarPoint.Win.Spread.TipAppearance = New FarPoint.Win.Spread.TipAppearance()
        Dim TipAppearance2 As FarPoint.Win.Spread.TipAppearance = New FarPoint.Win.Spread.TipAppearance()
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.tlpOutputs = New System.Windows.Forms.TableLayoutPanel()
        Me.tlpImportFeeds = New System.Windows.Forms.TableLayoutPanel()
        Me.cboSearchIn = New System.Windows.Forms.ComboBox()
        Me.lblSearchIn = New System.Windows.Forms.Label()
        Me.btnTransferAll = New System.Windows.Forms.Button()
        Me.prgAvailableFeeds = New System.Windows.Forms.ProgressBar()
        Me.fpFeedbankFeeds = New FarPoint.Win.Spread.FpSpread()
        Me.fpFeedbankFeeds_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.cboFeedType_FeedbankFeeds = New System.Windows.Forms.ComboBox()
        Me.lblFeedType_Search = New System.Windows.Forms.Label()
        Me.lblSearchFor2 = New System.Windows.Forms.Label()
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
        Me.tlpImportFeedAnalyses = New System.Windows.Forms.TableLayoutPanel()
        Me.txtSearchFor_FarmFeeds = New System.Windows.Forms.TextBox()
        Me.lblSearchFor = New System.Windows.Forms.Label()
        Me.btnLoadAnalysisFile = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.lblLabFeed = New System.Windows.Forms.Label()
        Me.lblFarmFeed = New System.Windows.Forms.Label()
        Me.cboLabFeed = New System.Windows.Forms.ComboBox()
        Me.fpFeedData = New FarPoint.Win.Spread.FpSpread()
        Me.fpFeedData_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.lblLabSampleInfo = New System.Windows.Forms.Label()
        Me.btnTransferAnalysis = New System.Windows.Forms.Button()
        Me.btnPrintAnalysis = New System.Windows.Forms.Button()
        Me.lstFarmFeeds = New System.Windows.Forms.ListBox()
        Me.grpTransferType = New System.Windows.Forms.GroupBox()
        Me.tlpTransferType = New System.Windows.Forms.TableLayoutPanel()
        Me.radTransfer = New System.Windows.Forms.RadioButton()
        Me.radRenameTransfer = New System.Windows.Forms.RadioButton()
        Me.radCopyTransfer = New System.Windows.Forms.RadioButton()
        Me.lblName = New System.Windows.Forms.Label()
        Me.txtNewName = New System.Windows.Forms.TextBox()
        Me.btnMinVitToggle = New System.Windows.Forms.Button()
        Me.btnImportFeeds = New System.Windows.Forms.Button()
        Me.tlpOutputs.SuspendLayout()
        Me.tlpImportFeeds.SuspendLayout()
        CType(Me.fpFeedbankFeeds, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpFeedbankFeeds_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tlpColumnsToShow.SuspendLayout()
        Me.tlpImportFeedAnalyses.SuspendLayout()
        CType(Me.fpFeedData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpFeedData_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpTransferType.SuspendLayout()
        Me.tlpTransferType.SuspendLayout()
        Me.SuspendLayout()
        '
        'tlpOutputs
        '
        Me.tlpOutputs.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tlpOutputs.ColumnCount = 3
        Me.tlpOutputs.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpOutputs.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.tlpOutputs.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpOutputs.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpOutputs.Controls.Add(Me.tlpImportFeeds, 2, 0)
        Me.tlpOutputs.Controls.Add(Me.tlpImportFeedAnalyses, 0, 0)
        Me.tlpOutputs.Controls.Add(Me.btnImportFeeds, 1, 0)
        Me.tlpOutputs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpOutputs.Location = New System.Drawing.Point(0, 0)
        Me.tlpOutputs.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tlpOutputs.Name = "tlpOutputs"
        Me.tlpOutputs.RowCount = 3
        Me.tlpOutputs.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.tlpOutputs.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpOutputs.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 49.0!))
        Me.tlpOutputs.Size = New System.Drawing.Size(1326, 745)
        Me.tlpOutputs.TabIndex = 4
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
        Me.tlpImportFeeds.Controls.Add(Me.lblSearchFor2, 3, 0)
        Me.tlpImportFeeds.Controls.Add(Me.txtSearchFor, 3, 1)
        Me.tlpImportFeeds.Controls.Add(Me.tlpColumnsToShow, 3, 4)
        Me.tlpImportFeeds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpImportFeeds.Location = New System.Drawing.Point(683, 4)
        Me.tlpImportFeeds.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tlpImportFeeds.Name = "tlpImportFeeds"
        Me.tlpImportFeeds.RowCount = 5
        Me.tlpOutputs.SetRowSpan(Me.tlpImportFeeds, 3)
        Me.tlpImportFeeds.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 38.0!))
        Me.tlpImportFeeds.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tlpImportFeeds.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpImportFeeds.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 19.0!))
        Me.tlpImportFeeds.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 75.0!))
        Me.tlpImportFeeds.Size = New System.Drawing.Size(640, 737)
        Me.tlpImportFeeds.TabIndex = 41
        '
        'cboSearchIn
        '
        Me.tlpImportFeeds.SetColumnSpan(Me.cboSearchIn, 3)
        Me.cboSearchIn.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboSearchIn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSearchIn.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSearchIn.FormattingEnabled = True
        Me.cboSearchIn.Location = New System.Drawing.Point(6, 46)
        Me.cboSearchIn.Margin = New System.Windows.Forms.Padding(6, 8, 6, 6)
        Me.cboSearchIn.Name = "cboSearchIn"
        Me.cboSearchIn.Size = New System.Drawing.Size(201, 33)
        Me.cboSearchIn.TabIndex = 47
        '
        'lblSearchIn
        '
        Me.lblSearchIn.AutoSize = True
        Me.tlpImportFeeds.SetColumnSpan(Me.lblSearchIn, 3)
        Me.lblSearchIn.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSearchIn.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearchIn.ForeColor = System.Drawing.Color.Black
        Me.lblSearchIn.Location = New System.Drawing.Point(6, 6)
        Me.lblSearchIn.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.lblSearchIn.Name = "lblSearchIn"
        Me.lblSearchIn.Size = New System.Drawing.Size(201, 26)
        Me.lblSearchIn.TabIndex = 46
        Me.lblSearchIn.Text = "Search In"
        Me.lblSearchIn.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnTransferAll
        '
        Me.tlpImportFeeds.SetColumnSpan(Me.btnTransferAll, 3)
        Me.btnTransferAll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnTransferAll.Location = New System.Drawing.Point(6, 674)
        Me.btnTransferAll.Margin = New System.Windows.Forms.Padding(6, 12, 6, 12)
        Me.btnTransferAll.Name = "btnTransferAll"
        Me.btnTransferAll.Size = New System.Drawing.Size(201, 51)
        Me.btnTransferAll.TabIndex = 45
        Me.btnTransferAll.Text = "Transfer All"
        Me.btnTransferAll.UseVisualStyleBackColor = True
        '
        'prgAvailableFeeds
        '
        Me.tlpImportFeeds.SetColumnSpan(Me.prgAvailableFeeds, 8)
        Me.prgAvailableFeeds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.prgAvailableFeeds.Location = New System.Drawing.Point(3, 647)
        Me.prgAvailableFeeds.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.prgAvailableFeeds.Name = "prgAvailableFeeds"
        Me.prgAvailableFeeds.Size = New System.Drawing.Size(562, 11)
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
        Me.fpFeedbankFeeds.Location = New System.Drawing.Point(6, 94)
        Me.fpFeedbankFeeds.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.fpFeedbankFeeds.Name = "fpFeedbankFeeds"
        Me.fpFeedbankFeeds.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.fpFeedbankFeeds_Sheet1})
        Me.fpFeedbankFeeds.Size = New System.Drawing.Size(628, 543)
        Me.fpFeedbankFeeds.TabIndex = 43
        Me.fpFeedbankFeeds.TabStripPolicy = FarPoint.Win.Spread.TabStripPolicy.Always
        Me.fpFeedbankFeeds.TabStripRatio = 0.9R
        TipAppearance1.BackColor = System.Drawing.SystemColors.Info
        TipAppearance1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        TipAppearance1.ForeColor = System.Drawing.SystemColors.InfoText
        Me.fpFeedbankFeeds.TextTipAppearance = TipAppearance1
        Me.fpFeedbankFeeds.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.fpFeedbankFeeds.VisualStyles = FarPoint.Win.VisualStyles.[On]
        '
        'fpFeedbankFeeds_Sheet1
        '
        Me.fpFeedbankFeeds_Sheet1.Reset()
        Me.fpFeedbankFeeds_Sheet1.SheetName = "Sheet1"
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.fpFeedbankFeeds_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        '  Const text must be set in En-US 
        Me.fpFeedbankFeeds_Sheet1.ActiveSkin = New FarPoint.Win.Spread.SheetSkin("dotCattleSkin", System.Drawing.Color.White, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Color.LightGray, FarPoint.Win.Spread.GridLines.Both, System.Drawing.Color.WhiteSmoke, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Color.Empty, False, False, False, False, False, True, False, True, "HeaderDefault", "", "HeaderDefault", "DataAreaDefault", "HeaderDefault")
        CType(Me.fpFeedbankFeeds_Sheet1.ColumnFooter.Columns.Default, FarPoint.Win.Spread.Column).VisualStyles = FarPoint.Win.VisualStyles.[Off]
        Me.fpFeedbankFeeds_Sheet1.ColumnFooter.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.[General]
        Me.fpFeedbankFeeds_Sheet1.ColumnFooter.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.fpFeedbankFeeds_Sheet1.ColumnFooter.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.[General]
        Me.fpFeedbankFeeds_Sheet1.ColumnFooter.DefaultStyle.VisualStyles = FarPoint.Win.VisualStyles.[Off]
        CType(Me.fpFeedbankFeeds_Sheet1.ColumnFooter.Rows.Default, FarPoint.Win.Spread.Row).VisualStyles = FarPoint.Win.VisualStyles.[Off]
        Me.fpFeedbankFeeds_Sheet1.ColumnFooterSheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.[General]
        Me.fpFeedbankFeeds_Sheet1.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.fpFeedbankFeeds_Sheet1.ColumnFooterSheetCornerStyle.Parent = "HeaderDefault"
        Me.fpFeedbankFeeds_Sheet1.ColumnFooterSheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.[General]
        Me.fpFeedbankFeeds_Sheet1.ColumnFooterSheetCornerStyle.VisualStyles = FarPoint.Win.VisualStyles.[Off]
        Me.fpFeedbankFeeds_Sheet1.ColumnHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        CType(Me.fpFeedbankFeeds_Sheet1.ColumnHeader.Columns.Default, FarPoint.Win.Spread.Column).VisualStyles = FarPoint.Win.VisualStyles.[Auto]
        CType(Me.fpFeedbankFeeds_Sheet1.ColumnHeader.DefaultStyle, GrapeCity.Spreadsheet.Win.BaseStyleInfo).BackColor = System.Drawing.Color.WhiteSmoke
        Me.fpFeedbankFeeds_Sheet1.ColumnHeader.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.[General]
        CType(Me.fpFeedbankFeeds_Sheet1.ColumnHeader.DefaultStyle, GrapeCity.Spreadsheet.Win.BaseStyleInfo).Locked = False
        Me.fpFeedbankFeeds_Sheet1.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.fpFeedbankFeeds_Sheet1.ColumnHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.fpFeedbankFeeds_Sheet1.ColumnHeader.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.[General]
        Me.fpFeedbankFeeds_Sheet1.ColumnHeader.DefaultStyle.VisualStyles = FarPoint.Win.VisualStyles.[Auto]
        CType(Me.fpFeedbankFeeds_Sheet1.ColumnHeader.Rows.Default, FarPoint.Win.Spread.Row).VisualStyles = FarPoint.Win.VisualStyles.[Auto]
        Me.fpFeedbankFeeds_Sheet1.FilterBar.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.[General]
        Me.fpFeedbankFeeds_Sheet1.FilterBar.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.fpFeedbankFeeds_Sheet1.FilterBar.DefaultStyle.Parent = "FilterBarEnhanced"
        Me.fpFeedbankFeeds_Sheet1.FilterBar.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.[General]
        Me.fpFeedbankFeeds_Sheet1.FilterBar.DefaultStyle.VisualStyles = FarPoint.Win.VisualStyles.[Off]
        Me.fpFeedbankFeeds_Sheet1.FilterBarHeaderStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.[General]
        Me.fpFeedbankFeeds_Sheet1.FilterBarHeaderStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.fpFeedbankFeeds_Sheet1.FilterBarHeaderStyle.Parent = "RowHeaderEnhanced"
        Me.fpFeedbankFeeds_Sheet1.FilterBarHeaderStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.[General]
        Me.fpFeedbankFeeds_Sheet1.FilterBarHeaderStyle.VisualStyles = FarPoint.Win.VisualStyles.[Off]
        Me.fpFeedbankFeeds_Sheet1.RowHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        CType(Me.fpFeedbankFeeds_Sheet1.RowHeader.Columns.Default, FarPoint.Win.Spread.Column).Resizable = False
        CType(Me.fpFeedbankFeeds_Sheet1.RowHeader.Columns.Default, FarPoint.Win.Spread.Column).VisualStyles = FarPoint.Win.VisualStyles.[Auto]
        CType(Me.fpFeedbankFeeds_Sheet1.RowHeader.DefaultStyle, GrapeCity.Spreadsheet.Win.BaseStyleInfo).BackColor = System.Drawing.Color.WhiteSmoke
        Me.fpFeedbankFeeds_Sheet1.RowHeader.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.[General]
        CType(Me.fpFeedbankFeeds_Sheet1.RowHeader.DefaultStyle, GrapeCity.Spreadsheet.Win.BaseStyleInfo).Locked = False
        Me.fpFeedbankFeeds_Sheet1.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.fpFeedbankFeeds_Sheet1.RowHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.fpFeedbankFeeds_Sheet1.RowHeader.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.[General]
        Me.fpFeedbankFeeds_Sheet1.RowHeader.DefaultStyle.VisualStyles = FarPoint.Win.VisualStyles.[Auto]
        CType(Me.fpFeedbankFeeds_Sheet1.RowHeader.Rows.Default, FarPoint.Win.Spread.Row).VisualStyles = FarPoint.Win.VisualStyles.[Auto]
        CType(Me.fpFeedbankFeeds_Sheet1.SheetCornerStyle, GrapeCity.Spreadsheet.Win.BaseStyleInfo).BackColor = System.Drawing.Color.WhiteSmoke
        Me.fpFeedbankFeeds_Sheet1.SheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.[General]
        CType(Me.fpFeedbankFeeds_Sheet1.SheetCornerStyle, GrapeCity.Spreadsheet.Win.BaseStyleInfo).Locked = False
        Me.fpFeedbankFeeds_Sheet1.SheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.fpFeedbankFeeds_Sheet1.SheetCornerStyle.Parent = "HeaderDefault"
        Me.fpFeedbankFeeds_Sheet1.SheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.[General]
        Me.fpFeedbankFeeds_Sheet1.SheetCornerStyle.VisualStyles = FarPoint.Win.VisualStyles.[Auto]
        '  Column cell types must be set in En-US 
        '  Column headers must be set in En-US 
        '  Const text must be set in En-US 
        Me.fpFeedbankFeeds_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'cboFeedType_FeedbankFeeds
        '
        Me.tlpImportFeeds.SetColumnSpan(Me.cboFeedType_FeedbankFeeds, 3)
        Me.cboFeedType_FeedbankFeeds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboFeedType_FeedbankFeeds.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFeedType_FeedbankFeeds.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboFeedType_FeedbankFeeds.FormattingEnabled = True
        Me.cboFeedType_FeedbankFeeds.Location = New System.Drawing.Point(432, 46)
        Me.cboFeedType_FeedbankFeeds.Margin = New System.Windows.Forms.Padding(6, 8, 6, 6)
        Me.cboFeedType_FeedbankFeeds.Name = "cboFeedType_FeedbankFeeds"
        Me.cboFeedType_FeedbankFeeds.Size = New System.Drawing.Size(202, 33)
        Me.cboFeedType_FeedbankFeeds.TabIndex = 2
        '
        'lblFeedType_Search
        '
        Me.lblFeedType_Search.AutoSize = True
        Me.tlpImportFeeds.SetColumnSpan(Me.lblFeedType_Search, 3)
        Me.lblFeedType_Search.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFeedType_Search.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFeedType_Search.ForeColor = System.Drawing.Color.Black
        Me.lblFeedType_Search.Location = New System.Drawing.Point(432, 6)
        Me.lblFeedType_Search.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.lblFeedType_Search.Name = "lblFeedType_Search"
        Me.lblFeedType_Search.Size = New System.Drawing.Size(202, 26)
        Me.lblFeedType_Search.TabIndex = 2
        Me.lblFeedType_Search.Text = "Feed Type"
        Me.lblFeedType_Search.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblSearchFor2
        '
        Me.lblSearchFor2.AutoSize = True
        Me.tlpImportFeeds.SetColumnSpan(Me.lblSearchFor2, 3)
        Me.lblSearchFor2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSearchFor2.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearchFor2.ForeColor = System.Drawing.Color.Black
        Me.lblSearchFor2.Location = New System.Drawing.Point(219, 6)
        Me.lblSearchFor2.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.lblSearchFor2.Name = "lblSearchFor2"
        Me.lblSearchFor2.Size = New System.Drawing.Size(201, 26)
        Me.lblSearchFor2.TabIndex = 0
        Me.lblSearchFor2.Text = "Search For"
        Me.lblSearchFor2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'txtSearchFor
        '
        Me.tlpImportFeeds.SetColumnSpan(Me.txtSearchFor, 3)
        Me.txtSearchFor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtSearchFor.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSearchFor.Location = New System.Drawing.Point(219, 46)
        Me.txtSearchFor.Margin = New System.Windows.Forms.Padding(6, 8, 6, 6)
        Me.txtSearchFor.Name = "txtSearchFor"
        Me.txtSearchFor.Size = New System.Drawing.Size(201, 31)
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
        Me.tlpColumnsToShow.Location = New System.Drawing.Point(213, 662)
        Me.tlpColumnsToShow.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpColumnsToShow.Name = "tlpColumnsToShow"
        Me.tlpColumnsToShow.RowCount = 2
        Me.tlpColumnsToShow.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpColumnsToShow.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 38.0!))
        Me.tlpColumnsToShow.Size = New System.Drawing.Size(427, 75)
        Me.tlpColumnsToShow.TabIndex = 48
        '
        'chkFBs_Mill_ID
        '
        Me.chkFBs_Mill_ID.AutoSize = True
        Me.chkFBs_Mill_ID.CheckAlign = System.Drawing.ContentAlignment.TopCenter
        Me.chkFBs_Mill_ID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkFBs_Mill_ID.Location = New System.Drawing.Point(321, 41)
        Me.chkFBs_Mill_ID.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chkFBs_Mill_ID.Name = "chkFBs_Mill_ID"
        Me.chkFBs_Mill_ID.Size = New System.Drawing.Size(103, 30)
        Me.chkFBs_Mill_ID.TabIndex = 8
        Me.chkFBs_Mill_ID.UseVisualStyleBackColor = True
        '
        'lblFBs_Mill_ID
        '
        Me.lblFBs_Mill_ID.AutoSize = True
        Me.lblFBs_Mill_ID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFBs_Mill_ID.Location = New System.Drawing.Point(319, 1)
        Me.lblFBs_Mill_ID.Margin = New System.Windows.Forms.Padding(1, 1, 1, 6)
        Me.lblFBs_Mill_ID.Name = "lblFBs_Mill_ID"
        Me.lblFBs_Mill_ID.Size = New System.Drawing.Size(107, 30)
        Me.lblFBs_Mill_ID.TabIndex = 7
        Me.lblFBs_Mill_ID.Text = "Source ID"
        Me.lblFBs_Mill_ID.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblFBs_Feedbank
        '
        Me.lblFBs_Feedbank.AutoSize = True
        Me.lblFBs_Feedbank.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFBs_Feedbank.Location = New System.Drawing.Point(1, 1)
        Me.lblFBs_Feedbank.Margin = New System.Windows.Forms.Padding(1, 1, 1, 6)
        Me.lblFBs_Feedbank.Name = "lblFBs_Feedbank"
        Me.lblFBs_Feedbank.Size = New System.Drawing.Size(104, 30)
        Me.lblFBs_Feedbank.TabIndex = 1
        Me.lblFBs_Feedbank.Text = "Feedbank"
        Me.lblFBs_Feedbank.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblFBs_FeedType
        '
        Me.lblFBs_FeedType.AutoSize = True
        Me.lblFBs_FeedType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFBs_FeedType.Location = New System.Drawing.Point(107, 1)
        Me.lblFBs_FeedType.Margin = New System.Windows.Forms.Padding(1, 1, 1, 6)
        Me.lblFBs_FeedType.Name = "lblFBs_FeedType"
        Me.lblFBs_FeedType.Size = New System.Drawing.Size(104, 30)
        Me.lblFBs_FeedType.TabIndex = 2
        Me.lblFBs_FeedType.Text = "Feed Type"
        Me.lblFBs_FeedType.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblFBs_SourceID
        '
        Me.lblFBs_SourceID.AutoSize = True
        Me.lblFBs_SourceID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFBs_SourceID.Location = New System.Drawing.Point(213, 1)
        Me.lblFBs_SourceID.Margin = New System.Windows.Forms.Padding(1, 1, 1, 6)
        Me.lblFBs_SourceID.Name = "lblFBs_SourceID"
        Me.lblFBs_SourceID.Size = New System.Drawing.Size(104, 30)
        Me.lblFBs_SourceID.TabIndex = 3
        Me.lblFBs_SourceID.Text = "Source ID"
        Me.lblFBs_SourceID.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'chkFBs_Feedbank
        '
        Me.chkFBs_Feedbank.AutoSize = True
        Me.chkFBs_Feedbank.CheckAlign = System.Drawing.ContentAlignment.TopCenter
        Me.chkFBs_Feedbank.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkFBs_Feedbank.Location = New System.Drawing.Point(3, 41)
        Me.chkFBs_Feedbank.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chkFBs_Feedbank.Name = "chkFBs_Feedbank"
        Me.chkFBs_Feedbank.Size = New System.Drawing.Size(100, 30)
        Me.chkFBs_Feedbank.TabIndex = 4
        Me.chkFBs_Feedbank.UseVisualStyleBackColor = True
        '
        'chkFBs_FeedType
        '
        Me.chkFBs_FeedType.AutoSize = True
        Me.chkFBs_FeedType.CheckAlign = System.Drawing.ContentAlignment.TopCenter
        Me.chkFBs_FeedType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkFBs_FeedType.Location = New System.Drawing.Point(109, 41)
        Me.chkFBs_FeedType.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chkFBs_FeedType.Name = "chkFBs_FeedType"
        Me.chkFBs_FeedType.Size = New System.Drawing.Size(100, 30)
        Me.chkFBs_FeedType.TabIndex = 5
        Me.chkFBs_FeedType.UseVisualStyleBackColor = True
        '
        'chkFBs_SourceID
        '
        Me.chkFBs_SourceID.AutoSize = True
        Me.chkFBs_SourceID.CheckAlign = System.Drawing.ContentAlignment.TopCenter
        Me.chkFBs_SourceID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkFBs_SourceID.Location = New System.Drawing.Point(215, 41)
        Me.chkFBs_SourceID.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.chkFBs_SourceID.Name = "chkFBs_SourceID"
        Me.chkFBs_SourceID.Size = New System.Drawing.Size(100, 30)
        Me.chkFBs_SourceID.TabIndex = 6
        Me.chkFBs_SourceID.UseVisualStyleBackColor = True
        '
        'tlpImportFeedAnalyses
        '
        Me.tlpImportFeedAnalyses.BackColor = System.Drawing.Color.Transparent
        Me.tlpImportFeedAnalyses.ColumnCount = 8
        Me.tlpImportFeedAnalyses.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.tlpImportFeedAnalyses.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.tlpImportFeedAnalyses.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.tlpImportFeedAnalyses.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.tlpImportFeedAnalyses.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.tlpImportFeedAnalyses.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.tlpImportFeedAnalyses.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.tlpImportFeedAnalyses.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.tlpImportFeedAnalyses.Controls.Add(Me.txtSearchFor_FarmFeeds, 5, 1)
        Me.tlpImportFeedAnalyses.Controls.Add(Me.lblSearchFor, 4, 1)
        Me.tlpImportFeedAnalyses.Controls.Add(Me.btnLoadAnalysisFile, 5, 9)
        Me.tlpImportFeedAnalyses.Controls.Add(Me.btnExit, 5, 10)
        Me.tlpImportFeedAnalyses.Controls.Add(Me.lblLabFeed, 0, 0)
        Me.tlpImportFeedAnalyses.Controls.Add(Me.lblFarmFeed, 4, 0)
        Me.tlpImportFeedAnalyses.Controls.Add(Me.cboLabFeed, 0, 1)
        Me.tlpImportFeedAnalyses.Controls.Add(Me.fpFeedData, 0, 5)
        Me.tlpImportFeedAnalyses.Controls.Add(Me.lblLabSampleInfo, 0, 2)
        Me.tlpImportFeedAnalyses.Controls.Add(Me.btnTransferAnalysis, 2, 12)
        Me.tlpImportFeedAnalyses.Controls.Add(Me.btnPrintAnalysis, 5, 8)
        Me.tlpImportFeedAnalyses.Controls.Add(Me.lstFarmFeeds, 5, 2)
        Me.tlpImportFeedAnalyses.Controls.Add(Me.grpTransferType, 0, 6)
        Me.tlpImportFeedAnalyses.Controls.Add(Me.btnMinVitToggle, 5, 6)
        Me.tlpImportFeedAnalyses.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpImportFeedAnalyses.Location = New System.Drawing.Point(3, 4)
        Me.tlpImportFeedAnalyses.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tlpImportFeedAnalyses.Name = "tlpImportFeedAnalyses"
        Me.tlpImportFeedAnalyses.RowCount = 13
        Me.tlpOutputs.SetRowSpan(Me.tlpImportFeedAnalyses, 3)
        Me.tlpImportFeedAnalyses.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpImportFeedAnalyses.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tlpImportFeedAnalyses.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tlpImportFeedAnalyses.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tlpImportFeedAnalyses.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tlpImportFeedAnalyses.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpImportFeedAnalyses.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 56.0!))
        Me.tlpImportFeedAnalyses.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.tlpImportFeedAnalyses.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 56.0!))
        Me.tlpImportFeedAnalyses.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 56.0!))
        Me.tlpImportFeedAnalyses.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 56.0!))
        Me.tlpImportFeedAnalyses.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.tlpImportFeedAnalyses.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 56.0!))
        Me.tlpImportFeedAnalyses.Size = New System.Drawing.Size(640, 737)
        Me.tlpImportFeedAnalyses.TabIndex = 40
        '
        'txtSearchFor_FarmFeeds
        '
        Me.tlpImportFeedAnalyses.SetColumnSpan(Me.txtSearchFor_FarmFeeds, 3)
        Me.txtSearchFor_FarmFeeds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtSearchFor_FarmFeeds.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSearchFor_FarmFeeds.Location = New System.Drawing.Point(406, 49)
        Me.txtSearchFor_FarmFeeds.Margin = New System.Windows.Forms.Padding(6, 9, 11, 6)
        Me.txtSearchFor_FarmFeeds.Name = "txtSearchFor_FarmFeeds"
        Me.txtSearchFor_FarmFeeds.Size = New System.Drawing.Size(223, 31)
        Me.txtSearchFor_FarmFeeds.TabIndex = 18
        '
        'lblSearchFor
        '
        Me.lblSearchFor.AutoSize = True
        Me.lblSearchFor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSearchFor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.lblSearchFor.ForeColor = System.Drawing.Color.Black
        Me.lblSearchFor.Location = New System.Drawing.Point(330, 42)
        Me.lblSearchFor.Margin = New System.Windows.Forms.Padding(10, 2, 2, 2)
        Me.lblSearchFor.Name = "lblSearchFor"
        Me.lblSearchFor.Size = New System.Drawing.Size(68, 46)
        Me.lblSearchFor.TabIndex = 17
        Me.lblSearchFor.Text = "Search For:"
        Me.lblSearchFor.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnLoadAnalysisFile
        '
        Me.tlpImportFeedAnalyses.SetColumnSpan(Me.btnLoadAnalysisFile, 3)
        Me.btnLoadAnalysisFile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnLoadAnalysisFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLoadAnalysisFile.Location = New System.Drawing.Point(410, 567)
        Me.btnLoadAnalysisFile.Margin = New System.Windows.Forms.Padding(10, 10, 10, 10)
        Me.btnLoadAnalysisFile.Name = "btnLoadAnalysisFile"
        Me.btnLoadAnalysisFile.Size = New System.Drawing.Size(220, 36)
        Me.btnLoadAnalysisFile.TabIndex = 16
        Me.btnLoadAnalysisFile.Text = "Load Analysis File"
        Me.btnLoadAnalysisFile.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        Me.tlpImportFeedAnalyses.SetColumnSpan(Me.btnExit, 3)
        Me.btnExit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExit.Location = New System.Drawing.Point(410, 623)
        Me.btnExit.Margin = New System.Windows.Forms.Padding(10, 10, 10, 10)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(220, 36)
        Me.btnExit.TabIndex = 13
        Me.btnExit.Text = "Exit"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'lblLabFeed
        '
        Me.lblLabFeed.AutoSize = True
        Me.tlpImportFeedAnalyses.SetColumnSpan(Me.lblLabFeed, 4)
        Me.lblLabFeed.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblLabFeed.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabFeed.Location = New System.Drawing.Point(3, 2)
        Me.lblLabFeed.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.lblLabFeed.Name = "lblLabFeed"
        Me.lblLabFeed.Size = New System.Drawing.Size(314, 36)
        Me.lblLabFeed.TabIndex = 2
        Me.lblLabFeed.Text = "Lab Feed Analysis"
        Me.lblLabFeed.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblFarmFeed
        '
        Me.lblFarmFeed.AutoSize = True
        Me.tlpImportFeedAnalyses.SetColumnSpan(Me.lblFarmFeed, 4)
        Me.lblFarmFeed.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFarmFeed.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFarmFeed.Location = New System.Drawing.Point(323, 2)
        Me.lblFarmFeed.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.lblFarmFeed.Name = "lblFarmFeed"
        Me.lblFarmFeed.Size = New System.Drawing.Size(314, 36)
        Me.lblFarmFeed.TabIndex = 5
        Me.lblFarmFeed.Text = "Farm Feed"
        Me.lblFarmFeed.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboLabFeed
        '
        Me.tlpImportFeedAnalyses.SetColumnSpan(Me.cboLabFeed, 4)
        Me.cboLabFeed.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboLabFeed.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLabFeed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboLabFeed.FormattingEnabled = True
        Me.cboLabFeed.Location = New System.Drawing.Point(11, 48)
        Me.cboLabFeed.Margin = New System.Windows.Forms.Padding(11, 8, 11, 5)
        Me.cboLabFeed.Name = "cboLabFeed"
        Me.cboLabFeed.Size = New System.Drawing.Size(298, 28)
        Me.cboLabFeed.TabIndex = 6
        '
        'fpFeedData
        '
        Me.fpFeedData.AccessibleDescription = "fpFeedData"
        Me.fpFeedData.AllowUserFormulas = True
        Me.fpFeedData.BackColor = System.Drawing.SystemColors.Control
        Me.tlpImportFeedAnalyses.SetColumnSpan(Me.fpFeedData, 8)
        Me.fpFeedData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fpFeedData.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.fpFeedData.Location = New System.Drawing.Point(6, 246)
        Me.fpFeedData.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.fpFeedData.Name = "fpFeedData"
        Me.fpFeedData.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.fpFeedData_Sheet1})
        Me.fpFeedData.Size = New System.Drawing.Size(628, 181)
        Me.fpFeedData.TabIndex = 8
        Me.fpFeedData.TabStripPolicy = FarPoint.Win.Spread.TabStripPolicy.Always
        TipAppearance2.BackColor = System.Drawing.SystemColors.Info
        TipAppearance2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        TipAppearance2.ForeColor = System.Drawing.SystemColors.InfoText
        Me.fpFeedData.TextTipAppearance = TipAppearance2
        '
        'fpFeedData_Sheet1
        '
        Me.fpFeedData_Sheet1.Reset()
        Me.fpFeedData_Sheet1.SheetName = "Sheet1"
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.fpFeedData_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        '  Const text must be set in En-US 
        Me.fpFeedData_Sheet1.ColumnHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        CType(Me.fpFeedData_Sheet1.ColumnHeader.DefaultStyle, GrapeCity.Spreadsheet.Win.BaseStyleInfo).BackColor = System.Drawing.Color.WhiteSmoke
        Me.fpFeedData_Sheet1.ColumnHeader.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.[General]
        CType(Me.fpFeedData_Sheet1.ColumnHeader.DefaultStyle, GrapeCity.Spreadsheet.Win.BaseStyleInfo).Locked = False
        Me.fpFeedData_Sheet1.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.fpFeedData_Sheet1.ColumnHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.fpFeedData_Sheet1.ColumnHeader.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.[General]
        Me.fpFeedData_Sheet1.GrayAreaBackColor = System.Drawing.Color.White
        Me.fpFeedData_Sheet1.RowHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        CType(Me.fpFeedData_Sheet1.RowHeader.Columns.Default, FarPoint.Win.Spread.Column).Resizable = False
        CType(Me.fpFeedData_Sheet1.RowHeader.DefaultStyle, GrapeCity.Spreadsheet.Win.BaseStyleInfo).BackColor = System.Drawing.Color.WhiteSmoke
        Me.fpFeedData_Sheet1.RowHeader.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.[General]
        CType(Me.fpFeedData_Sheet1.RowHeader.DefaultStyle, GrapeCity.Spreadsheet.Win.BaseStyleInfo).Locked = False
        Me.fpFeedData_Sheet1.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.fpFeedData_Sheet1.RowHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.fpFeedData_Sheet1.RowHeader.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.[General]
        CType(Me.fpFeedData_Sheet1.SheetCornerStyle, GrapeCity.Spreadsheet.Win.BaseStyleInfo).BackColor = System.Drawing.Color.WhiteSmoke
        Me.fpFeedData_Sheet1.SheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.[General]
        CType(Me.fpFeedData_Sheet1.SheetCornerStyle, GrapeCity.Spreadsheet.Win.BaseStyleInfo).Locked = False
        Me.fpFeedData_Sheet1.SheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.fpFeedData_Sheet1.SheetCornerStyle.Parent = "HeaderDefault"
        Me.fpFeedData_Sheet1.SheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.[General]
        '  Column cell types must be set in En-US 
        '  Column headers must be set in En-US 
        '  Const text must be set in En-US 
        Me.fpFeedData_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'lblLabSampleInfo
        '
        Me.lblLabSampleInfo.AutoSize = True
        Me.tlpImportFeedAnalyses.SetColumnSpan(Me.lblLabSampleInfo, 4)
        Me.lblLabSampleInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblLabSampleInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabSampleInfo.Location = New System.Drawing.Point(11, 102)
        Me.lblLabSampleInfo.Margin = New System.Windows.Forms.Padding(11, 12, 11, 12)
        Me.lblLabSampleInfo.Name = "lblLabSampleInfo"
        Me.tlpImportFeedAnalyses.SetRowSpan(Me.lblLabSampleInfo, 3)
        Me.lblLabSampleInfo.Size = New System.Drawing.Size(298, 126)
        Me.lblLabSampleInfo.TabIndex = 11
        Me.lblLabSampleInfo.Text = "Lab Info"
        '
        'btnTransferAnalysis
        '
        Me.tlpImportFeedAnalyses.SetColumnSpan(Me.btnTransferAnalysis, 4)
        Me.btnTransferAnalysis.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnTransferAnalysis.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTransferAnalysis.Location = New System.Drawing.Point(170, 691)
        Me.btnTransferAnalysis.Margin = New System.Windows.Forms.Padding(10, 10, 10, 10)
        Me.btnTransferAnalysis.Name = "btnTransferAnalysis"
        Me.btnTransferAnalysis.Size = New System.Drawing.Size(300, 36)
        Me.btnTransferAnalysis.TabIndex = 12
        Me.btnTransferAnalysis.Text = "Import Analysis"
        Me.btnTransferAnalysis.UseVisualStyleBackColor = True
        '
        'btnPrintAnalysis
        '
        Me.tlpImportFeedAnalyses.SetColumnSpan(Me.btnPrintAnalysis, 3)
        Me.btnPrintAnalysis.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnPrintAnalysis.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrintAnalysis.Location = New System.Drawing.Point(410, 511)
        Me.btnPrintAnalysis.Margin = New System.Windows.Forms.Padding(10, 10, 10, 10)
        Me.btnPrintAnalysis.Name = "btnPrintAnalysis"
        Me.btnPrintAnalysis.Size = New System.Drawing.Size(220, 36)
        Me.btnPrintAnalysis.TabIndex = 14
        Me.btnPrintAnalysis.Text = "Print Analysis"
        Me.btnPrintAnalysis.UseVisualStyleBackColor = True
        '
        'lstFarmFeeds
        '
        Me.tlpImportFeedAnalyses.SetColumnSpan(Me.lstFarmFeeds, 3)
        Me.lstFarmFeeds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstFarmFeeds.FormattingEnabled = True
        Me.lstFarmFeeds.ItemHeight = 20
        Me.lstFarmFeeds.Location = New System.Drawing.Point(406, 92)
        Me.lstFarmFeeds.Margin = New System.Windows.Forms.Padding(6, 2, 11, 2)
        Me.lstFarmFeeds.Name = "lstFarmFeeds"
        Me.tlpImportFeedAnalyses.SetRowSpan(Me.lstFarmFeeds, 3)
        Me.lstFarmFeeds.Size = New System.Drawing.Size(223, 146)
        Me.lstFarmFeeds.TabIndex = 19
        '
        'grpTransferType
        '
        Me.tlpImportFeedAnalyses.SetColumnSpan(Me.grpTransferType, 5)
        Me.grpTransferType.Controls.Add(Me.tlpTransferType)
        Me.grpTransferType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpTransferType.Location = New System.Drawing.Point(3, 441)
        Me.grpTransferType.Margin = New System.Windows.Forms.Padding(3, 8, 3, 2)
        Me.grpTransferType.Name = "grpTransferType"
        Me.grpTransferType.Padding = New System.Windows.Forms.Padding(3, 2, 11, 2)
        Me.tlpImportFeedAnalyses.SetRowSpan(Me.grpTransferType, 5)
        Me.grpTransferType.Size = New System.Drawing.Size(394, 226)
        Me.grpTransferType.TabIndex = 20
        Me.grpTransferType.TabStop = False
        Me.grpTransferType.Text = "Transfer Operation"
        '
        'tlpTransferType
        '
        Me.tlpTransferType.ColumnCount = 2
        Me.tlpTransferType.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.tlpTransferType.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpTransferType.Controls.Add(Me.radTransfer, 0, 0)
        Me.tlpTransferType.Controls.Add(Me.radRenameTransfer, 0, 1)
        Me.tlpTransferType.Controls.Add(Me.radCopyTransfer, 0, 2)
        Me.tlpTransferType.Controls.Add(Me.lblName, 0, 3)
        Me.tlpTransferType.Controls.Add(Me.txtNewName, 1, 3)
        Me.tlpTransferType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpTransferType.Location = New System.Drawing.Point(3, 21)
        Me.tlpTransferType.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tlpTransferType.Name = "tlpTransferType"
        Me.tlpTransferType.RowCount = 4
        Me.tlpTransferType.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpTransferType.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpTransferType.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpTransferType.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpTransferType.Size = New System.Drawing.Size(380, 203)
        Me.tlpTransferType.TabIndex = 0
        '
        'radTransfer
        '
        Me.radTransfer.AutoSize = True
        Me.radTransfer.Checked = True
        Me.tlpTransferType.SetColumnSpan(Me.radTransfer, 2)
        Me.radTransfer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.radTransfer.Location = New System.Drawing.Point(10, 5)
        Me.radTransfer.Margin = New System.Windows.Forms.Padding(10, 5, 4, 5)
        Me.radTransfer.Name = "radTransfer"
        Me.radTransfer.Size = New System.Drawing.Size(366, 40)
        Me.radTransfer.TabIndex = 0
        Me.radTransfer.TabStop = True
        Me.radTransfer.Text = "Transfer Lab Analysis Values"
        Me.radTransfer.UseVisualStyleBackColor = True
        '
        'radRenameTransfer
        '
        Me.radRenameTransfer.AutoSize = True
        Me.tlpTransferType.SetColumnSpan(Me.radRenameTransfer, 2)
        Me.radRenameTransfer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.radRenameTransfer.Location = New System.Drawing.Point(10, 55)
        Me.radRenameTransfer.Margin = New System.Windows.Forms.Padding(10, 5, 4, 5)
        Me.radRenameTransfer.Name = "radRenameTransfer"
        Me.radRenameTransfer.Size = New System.Drawing.Size(366, 40)
        Me.radRenameTransfer.TabIndex = 1
        Me.radRenameTransfer.Text = "Rename Feed && Transfer Lab Analysis Values"
        Me.radRenameTransfer.UseVisualStyleBackColor = True
        '
        'radCopyTransfer
        '
        Me.radCopyTransfer.AutoSize = True
        Me.tlpTransferType.SetColumnSpan(Me.radCopyTransfer, 2)
        Me.radCopyTransfer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.radCopyTransfer.Location = New System.Drawing.Point(10, 105)
        Me.radCopyTransfer.Margin = New System.Windows.Forms.Padding(10, 5, 4, 5)
        Me.radCopyTransfer.Name = "radCopyTransfer"
        Me.radCopyTransfer.Size = New System.Drawing.Size(366, 40)
        Me.radCopyTransfer.TabIndex = 2
        Me.radCopyTransfer.Text = "Copy Feed && Transfer Lab Analysis Values"
        Me.radCopyTransfer.UseVisualStyleBackColor = True
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblName.Location = New System.Drawing.Point(10, 155)
        Me.lblName.Margin = New System.Windows.Forms.Padding(10, 5, 4, 5)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(136, 43)
        Me.lblName.TabIndex = 3
        Me.lblName.Text = "New Feed Name"
        Me.lblName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtNewName
        '
        Me.txtNewName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtNewName.Location = New System.Drawing.Point(154, 165)
        Me.txtNewName.Margin = New System.Windows.Forms.Padding(4, 15, 4, 5)
        Me.txtNewName.Name = "txtNewName"
        Me.txtNewName.Size = New System.Drawing.Size(222, 26)
        Me.txtNewName.TabIndex = 4
        '
        'btnMinVitToggle
        '
        Me.tlpImportFeedAnalyses.SetColumnSpan(Me.btnMinVitToggle, 3)
        Me.btnMinVitToggle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnMinVitToggle.Location = New System.Drawing.Point(410, 443)
        Me.btnMinVitToggle.Margin = New System.Windows.Forms.Padding(10, 10, 10, 10)
        Me.btnMinVitToggle.Name = "btnMinVitToggle"
        Me.btnMinVitToggle.Size = New System.Drawing.Size(220, 36)
        Me.btnMinVitToggle.TabIndex = 21
        Me.btnMinVitToggle.Text = "Un-Select Min/Vit"
        Me.btnMinVitToggle.UseVisualStyleBackColor = True
        '
        'btnImportFeeds
        '
        Me.btnImportFeeds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnImportFeeds.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.btnImportFeeds.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImportFeeds.Location = New System.Drawing.Point(648, 0)
        Me.btnImportFeeds.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.btnImportFeeds.Name = "btnImportFeeds"
        Me.tlpOutputs.SetRowSpan(Me.btnImportFeeds, 3)
        Me.btnImportFeeds.Size = New System.Drawing.Size(30, 745)
        Me.btnImportFeeds.TabIndex = 38
        Me.btnImportFeeds.Text = "IMPORT "
        Me.btnImportFeeds.UseVisualStyleBackColor = True
        '
        'frmImportFeedAnalyses
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1326, 745)
        Me.Controls.Add(Me.tlpOutputs)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(799, 597)
        Me.Name = "frmImportFeedAnalyses"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Import Feed Analyses"
        Me.tlpOutputs.ResumeLayout(False)
        Me.tlpImportFeeds.ResumeLayout(False)
        Me.tlpImportFeeds.PerformLayout()
        CType(Me.fpFeedbankFeeds, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpFeedbankFeeds_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tlpColumnsToShow.ResumeLayout(False)
        Me.tlpColumnsToShow.PerformLayout()
        Me.tlpImportFeedAnalyses.ResumeLayout(False)
        Me.tlpImportFeedAnalyses.PerformLayout()
        CType(Me.fpFeedData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpFeedData_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpTransferType.ResumeLayout(False)
        Me.tlpTransferType.ResumeLayout(False)
        Me.tlpTransferType.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class

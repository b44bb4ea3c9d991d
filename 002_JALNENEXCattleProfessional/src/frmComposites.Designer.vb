Partial Class frmComposites
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim TipAppearance1 As FarPoint.Win.Spread.TipAppearance = New FarPoint.Win.Spread.TipAppearance()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmComposites))
        Me.cmsCompFeeds = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmCompositeAnalysisReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.sep_RemoveFeed = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmRemoveFeedID = New System.Windows.Forms.ToolStripMenuItem()
        Me.sepRemoveMultipleFeeds = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmRemoveMultipleFeeds = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlpComposites = New System.Windows.Forms.TableLayoutPanel()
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
        Me.tlpNotes = New System.Windows.Forms.TableLayoutPanel()
        Me.lblNotes = New System.Windows.Forms.Label()
        Me.txtNotes = New System.Windows.Forms.TextBox()
        Me.btnNotes_Save = New System.Windows.Forms.Button()
        Me.btnNotes_Cancel = New System.Windows.Forms.Button()
        Me.panButtons = New System.Windows.Forms.Panel()
        Me.btnRemoveFeeds_and_Cancel = New System.Windows.Forms.Button()
        Me.btnAdjustAmounts = New System.Windows.Forms.Button()
        Me.panCompFeeds = New System.Windows.Forms.Panel()
        Me.fpCompFeeds = New FarPoint.Win.Spread.FpSpread()
        Me.fpCompFeeds_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.lblCompLocked = New System.Windows.Forms.Label()
        Me.fpWeightedAverages = New FarPoint.Win.Spread.FpSpread()
        Me.fpWeightedAverages_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.btnImport = New System.Windows.Forms.Button()
        Me.btnOutput = New System.Windows.Forms.Button()
        Me.tlpTopLeft = New System.Windows.Forms.TableLayoutPanel()
        Me.cboCompFeeds = New System.Windows.Forms.ComboBox()
        Me.lblComposite = New System.Windows.Forms.Label()
        Me.lblAFAmt = New System.Windows.Forms.Label()
        Me.nudAFAmt = New System.Windows.Forms.NumericUpDown()
        Me.lblBasis = New System.Windows.Forms.Label()
        Me.cboBasis = New System.Windows.Forms.ComboBox()
        Me.btnCreateComposite = New System.Windows.Forms.Button()
        Me.btnDeleteComposite = New System.Windows.Forms.Button()
        Me.btnRenameComposite = New System.Windows.Forms.Button()
        Me.btnReorderComposites = New System.Windows.Forms.Button()
        Me.tlpOutputOptions = New System.Windows.Forms.TableLayoutPanel()
        Me.radMacroNutrients = New System.Windows.Forms.RadioButton()
        Me.radBoth = New System.Windows.Forms.RadioButton()
        Me.radMinVit = New System.Windows.Forms.RadioButton()
        Me.tlpBottomLeft = New System.Windows.Forms.TableLayoutPanel()
        Me.btnDefaultAmounts = New System.Windows.Forms.Button()
        Me.chkIndWorkingPrice = New System.Windows.Forms.CheckBox()
        Me.btnCreateCompositeAnalysisReport = New System.Windows.Forms.Button()
        Me.tlpPrice = New System.Windows.Forms.TableLayoutPanel()
        Me.lblPrice = New System.Windows.Forms.Label()
        Me.nudPrice = New System.Windows.Forms.NumericUpDown()
        Me.ppdFeedAnalysis = New C1.Win.C1Preview.C1PrintPreviewDialog()
        Me.Doc = New C1.C1Preview.C1PrintDocument()
        Me.cmsCompFeeds.SuspendLayout()
        Me.tlpComposites.SuspendLayout()
        Me.tlpImportFeeds.SuspendLayout()
        CType(Me.fpFeedbankFeeds, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpFeedbankFeeds_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tlpNotes.SuspendLayout()
        Me.panButtons.SuspendLayout()
        Me.panCompFeeds.SuspendLayout()
        CType(Me.fpCompFeeds, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpCompFeeds_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpWeightedAverages, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpWeightedAverages_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tlpTopLeft.SuspendLayout()
        CType(Me.nudAFAmt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tlpOutputOptions.SuspendLayout()
        Me.tlpBottomLeft.SuspendLayout()
        Me.tlpPrice.SuspendLayout()
        CType(Me.nudPrice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ppdFeedAnalysis.PrintPreviewControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ppdFeedAnalysis.PrintPreviewControl.PreviewPane, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ppdFeedAnalysis.PrintPreviewControl.SuspendLayout()
        Me.ppdFeedAnalysis.SuspendLayout()
        CType(Me.Doc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmsCompFeeds
        '
        Me.cmsCompFeeds.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.cmsCompFeeds.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmCompositeAnalysisReport, Me.sep_RemoveFeed, Me.tsmRemoveFeedID, Me.sepRemoveMultipleFeeds, Me.tsmRemoveMultipleFeeds})
        Me.cmsCompFeeds.Name = "ContextMenuStrip"
        Me.cmsCompFeeds.Size = New System.Drawing.Size(304, 88)
        '
        'tsmCompositeAnalysisReport
        '
        Me.tsmCompositeAnalysisReport.Name = "tsmCompositeAnalysisReport"
        Me.tsmCompositeAnalysisReport.Size = New System.Drawing.Size(303, 24)
        Me.tsmCompositeAnalysisReport.Text = "Create Composite Analysis Report"
        '
        'sep_RemoveFeed
        '
        Me.sep_RemoveFeed.Name = "sep_RemoveFeed"
        Me.sep_RemoveFeed.Size = New System.Drawing.Size(300, 6)
        '
        'tsmRemoveFeedID
        '
        Me.tsmRemoveFeedID.Name = "tsmRemoveFeedID"
        Me.tsmRemoveFeedID.Size = New System.Drawing.Size(303, 24)
        Me.tsmRemoveFeedID.Text = "Remove Constituent Feed"
        '
        'sepRemoveMultipleFeeds
        '
        Me.sepRemoveMultipleFeeds.Name = "sepRemoveMultipleFeeds"
        Me.sepRemoveMultipleFeeds.Size = New System.Drawing.Size(300, 6)
        '
        'tsmRemoveMultipleFeeds
        '
        Me.tsmRemoveMultipleFeeds.Name = "tsmRemoveMultipleFeeds"
        Me.tsmRemoveMultipleFeeds.Size = New System.Drawing.Size(303, 24)
        Me.tsmRemoveMultipleFeeds.Text = "Remove Multiple Feeds"
        '
        'tlpComposites
        '
        Me.tlpComposites.BackColor = System.Drawing.Color.Transparent
        Me.tlpComposites.ColumnCount = 5
        Me.tlpComposites.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpComposites.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 29.0!))
        Me.tlpComposites.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 422.0!))
        Me.tlpComposites.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 300.0!))
        Me.tlpComposites.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 29.0!))
        Me.tlpComposites.Controls.Add(Me.tlpImportFeeds, 2, 0)
        Me.tlpComposites.Controls.Add(Me.tlpNotes, 0, 4)
        Me.tlpComposites.Controls.Add(Me.panButtons, 0, 2)
        Me.tlpComposites.Controls.Add(Me.panCompFeeds, 0, 1)
        Me.tlpComposites.Controls.Add(Me.fpWeightedAverages, 3, 1)
        Me.tlpComposites.Controls.Add(Me.btnImport, 1, 0)
        Me.tlpComposites.Controls.Add(Me.btnOutput, 4, 0)
        Me.tlpComposites.Controls.Add(Me.tlpTopLeft, 0, 0)
        Me.tlpComposites.Controls.Add(Me.tlpOutputOptions, 3, 0)
        Me.tlpComposites.Controls.Add(Me.tlpBottomLeft, 0, 6)
        Me.tlpComposites.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpComposites.Location = New System.Drawing.Point(0, 0)
        Me.tlpComposites.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tlpComposites.Name = "tlpComposites"
        Me.tlpComposites.RowCount = 8
        Me.tlpComposites.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 108.0!))
        Me.tlpComposites.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpComposites.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 48.0!))
        Me.tlpComposites.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 8.0!))
        Me.tlpComposites.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 96.0!))
        Me.tlpComposites.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 8.0!))
        Me.tlpComposites.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 48.0!))
        Me.tlpComposites.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 48.0!))
        Me.tlpComposites.Size = New System.Drawing.Size(1187, 641)
        Me.tlpComposites.TabIndex = 2
        '
        'tlpImportFeeds
        '
        Me.tlpImportFeeds.BackColor = System.Drawing.Color.Transparent
        Me.tlpImportFeeds.ColumnCount = 6
        Me.tlpImportFeeds.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpImportFeeds.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpImportFeeds.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpImportFeeds.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpImportFeeds.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpImportFeeds.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpImportFeeds.Controls.Add(Me.cboSearchIn, 0, 1)
        Me.tlpImportFeeds.Controls.Add(Me.lblSearchIn, 0, 0)
        Me.tlpImportFeeds.Controls.Add(Me.prgAvailableFeeds, 0, 3)
        Me.tlpImportFeeds.Controls.Add(Me.fpFeedbankFeeds, 0, 2)
        Me.tlpImportFeeds.Controls.Add(Me.cboFeedType_FeedbankFeeds, 4, 1)
        Me.tlpImportFeeds.Controls.Add(Me.lblFeedType_Search, 4, 0)
        Me.tlpImportFeeds.Controls.Add(Me.lblSearchFor, 2, 0)
        Me.tlpImportFeeds.Controls.Add(Me.txtSearchFor, 2, 1)
        Me.tlpImportFeeds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpImportFeeds.Location = New System.Drawing.Point(439, 3)
        Me.tlpImportFeeds.Name = "tlpImportFeeds"
        Me.tlpImportFeeds.RowCount = 4
        Me.tlpComposites.SetRowSpan(Me.tlpImportFeeds, 8)
        Me.tlpImportFeeds.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpImportFeeds.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpImportFeeds.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpImportFeeds.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 15.0!))
        Me.tlpImportFeeds.Size = New System.Drawing.Size(416, 635)
        Me.tlpImportFeeds.TabIndex = 56
        '
        'cboSearchIn
        '
        Me.tlpImportFeeds.SetColumnSpan(Me.cboSearchIn, 2)
        Me.cboSearchIn.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboSearchIn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSearchIn.FormattingEnabled = True
        Me.cboSearchIn.Location = New System.Drawing.Point(5, 36)
        Me.cboSearchIn.Margin = New System.Windows.Forms.Padding(5, 6, 5, 5)
        Me.cboSearchIn.Name = "cboSearchIn"
        Me.cboSearchIn.Size = New System.Drawing.Size(128, 24)
        Me.cboSearchIn.TabIndex = 47
        '
        'lblSearchIn
        '
        Me.lblSearchIn.AutoSize = True
        Me.tlpImportFeeds.SetColumnSpan(Me.lblSearchIn, 2)
        Me.lblSearchIn.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSearchIn.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearchIn.ForeColor = System.Drawing.Color.Black
        Me.lblSearchIn.Location = New System.Drawing.Point(5, 5)
        Me.lblSearchIn.Margin = New System.Windows.Forms.Padding(5)
        Me.lblSearchIn.Name = "lblSearchIn"
        Me.lblSearchIn.Size = New System.Drawing.Size(128, 20)
        Me.lblSearchIn.TabIndex = 46
        Me.lblSearchIn.Text = "Search In"
        Me.lblSearchIn.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'prgAvailableFeeds
        '
        Me.tlpImportFeeds.SetColumnSpan(Me.prgAvailableFeeds, 6)
        Me.prgAvailableFeeds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.prgAvailableFeeds.Location = New System.Drawing.Point(3, 623)
        Me.prgAvailableFeeds.Name = "prgAvailableFeeds"
        Me.prgAvailableFeeds.Size = New System.Drawing.Size(410, 9)
        Me.prgAvailableFeeds.TabIndex = 44
        '
        'fpFeedbankFeeds
        '
        Me.fpFeedbankFeeds.AccessibleDescription = ""
        Me.fpFeedbankFeeds.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tlpImportFeeds.SetColumnSpan(Me.fpFeedbankFeeds, 6)
        Me.fpFeedbankFeeds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fpFeedbankFeeds.EditModePermanent = True
        Me.fpFeedbankFeeds.EditModeReplace = True
        Me.fpFeedbankFeeds.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.fpFeedbankFeeds.Location = New System.Drawing.Point(5, 75)
        Me.fpFeedbankFeeds.Margin = New System.Windows.Forms.Padding(5)
        Me.fpFeedbankFeeds.Name = "fpFeedbankFeeds"
        Me.fpFeedbankFeeds.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.fpFeedbankFeeds_Sheet1})
        Me.fpFeedbankFeeds.Size = New System.Drawing.Size(406, 540)
        Me.fpFeedbankFeeds.TabIndex = 43
        Me.fpFeedbankFeeds.TabStripPolicy = FarPoint.Win.Spread.TabStripPolicy.Always
        Me.fpFeedbankFeeds.TabStripRatio = 0.9R
        TipAppearance1.BackColor = System.Drawing.SystemColors.Info
        TipAppearance1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        TipAppearance1.ForeColor = System.Drawing.SystemColors.InfoText
        Me.fpFeedbankFeeds.TextTipAppearance = TipAppearance1
        Me.fpFeedbankFeeds.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.fpFeedbankFeeds.VisualStyles = FarPoint.Win.VisualStyles.Off
        '
        'fpFeedbankFeeds_Sheet1
        '
        Me.fpFeedbankFeeds_Sheet1.Reset()
        Me.fpFeedbankFeeds_Sheet1.SheetName = "Sheet1"
        Me.fpFeedbankFeeds_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.fpFeedbankFeeds_Sheet1.ActiveSkin = New FarPoint.Win.Spread.SheetSkin("dotCattleSkin", System.Drawing.Color.White, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Color.LightGray, FarPoint.Win.Spread.GridLines.Both, System.Drawing.Color.WhiteSmoke, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Color.Empty, False, False, False, False, False, True, False, True, "HeaderDefault", "", "HeaderDefault", "DataAreaDefault", "HeaderDefault")
        Me.fpFeedbankFeeds_Sheet1.ColumnFooter.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.[True]
        Me.fpFeedbankFeeds_Sheet1.ColumnFooter.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeedbankFeeds_Sheet1.ColumnFooter.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeedbankFeeds_Sheet1.ColumnFooter.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.fpFeedbankFeeds_Sheet1.ColumnFooter.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.fpFeedbankFeeds_Sheet1.ColumnFooter.DefaultStyle.VisualStyles = FarPoint.Win.VisualStyles.[True]
        Me.fpFeedbankFeeds_Sheet1.ColumnFooter.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.[True]
        Me.fpFeedbankFeeds_Sheet1.ColumnFooterSheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeedbankFeeds_Sheet1.ColumnFooterSheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeedbankFeeds_Sheet1.ColumnFooterSheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.fpFeedbankFeeds_Sheet1.ColumnFooterSheetCornerStyle.Parent = "HeaderDefault"
        Me.fpFeedbankFeeds_Sheet1.ColumnFooterSheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.fpFeedbankFeeds_Sheet1.ColumnFooterSheetCornerStyle.VisualStyles = FarPoint.Win.VisualStyles.[True]
        Me.fpFeedbankFeeds_Sheet1.ColumnHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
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
        Me.fpFeedbankFeeds_Sheet1.FilterBar.DefaultStyle.VisualStyles = FarPoint.Win.VisualStyles.[True]
        Me.fpFeedbankFeeds_Sheet1.FilterBarHeaderStyle.BackColor = System.Drawing.Color.Empty
        Me.fpFeedbankFeeds_Sheet1.FilterBarHeaderStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpFeedbankFeeds_Sheet1.FilterBarHeaderStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.fpFeedbankFeeds_Sheet1.FilterBarHeaderStyle.Parent = "RowHeaderEnhanced"
        Me.fpFeedbankFeeds_Sheet1.FilterBarHeaderStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.fpFeedbankFeeds_Sheet1.FilterBarHeaderStyle.VisualStyles = FarPoint.Win.VisualStyles.[True]
        Me.fpFeedbankFeeds_Sheet1.RowHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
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
        Me.fpFeedbankFeeds_Sheet1.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Range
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
        Me.tlpImportFeeds.SetColumnSpan(Me.cboFeedType_FeedbankFeeds, 2)
        Me.cboFeedType_FeedbankFeeds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboFeedType_FeedbankFeeds.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFeedType_FeedbankFeeds.FormattingEnabled = True
        Me.cboFeedType_FeedbankFeeds.Location = New System.Drawing.Point(281, 36)
        Me.cboFeedType_FeedbankFeeds.Margin = New System.Windows.Forms.Padding(5, 6, 5, 5)
        Me.cboFeedType_FeedbankFeeds.Name = "cboFeedType_FeedbankFeeds"
        Me.cboFeedType_FeedbankFeeds.Size = New System.Drawing.Size(130, 24)
        Me.cboFeedType_FeedbankFeeds.TabIndex = 2
        '
        'lblFeedType_Search
        '
        Me.lblFeedType_Search.AutoSize = True
        Me.tlpImportFeeds.SetColumnSpan(Me.lblFeedType_Search, 2)
        Me.lblFeedType_Search.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFeedType_Search.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFeedType_Search.ForeColor = System.Drawing.Color.Black
        Me.lblFeedType_Search.Location = New System.Drawing.Point(281, 5)
        Me.lblFeedType_Search.Margin = New System.Windows.Forms.Padding(5)
        Me.lblFeedType_Search.Name = "lblFeedType_Search"
        Me.lblFeedType_Search.Size = New System.Drawing.Size(130, 20)
        Me.lblFeedType_Search.TabIndex = 2
        Me.lblFeedType_Search.Text = "Feed Type"
        Me.lblFeedType_Search.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblSearchFor
        '
        Me.lblSearchFor.AutoSize = True
        Me.tlpImportFeeds.SetColumnSpan(Me.lblSearchFor, 2)
        Me.lblSearchFor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSearchFor.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearchFor.ForeColor = System.Drawing.Color.Black
        Me.lblSearchFor.Location = New System.Drawing.Point(143, 5)
        Me.lblSearchFor.Margin = New System.Windows.Forms.Padding(5)
        Me.lblSearchFor.Name = "lblSearchFor"
        Me.lblSearchFor.Size = New System.Drawing.Size(128, 20)
        Me.lblSearchFor.TabIndex = 0
        Me.lblSearchFor.Text = "Search For"
        Me.lblSearchFor.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'txtSearchFor
        '
        Me.tlpImportFeeds.SetColumnSpan(Me.txtSearchFor, 2)
        Me.txtSearchFor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtSearchFor.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSearchFor.Location = New System.Drawing.Point(143, 36)
        Me.txtSearchFor.Margin = New System.Windows.Forms.Padding(5, 6, 5, 5)
        Me.txtSearchFor.Name = "txtSearchFor"
        Me.txtSearchFor.Size = New System.Drawing.Size(128, 27)
        Me.txtSearchFor.TabIndex = 1
        '
        'tlpNotes
        '
        Me.tlpNotes.ColumnCount = 3
        Me.tlpNotes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 89.0!))
        Me.tlpNotes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpNotes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 111.0!))
        Me.tlpNotes.Controls.Add(Me.lblNotes, 0, 0)
        Me.tlpNotes.Controls.Add(Me.txtNotes, 1, 0)
        Me.tlpNotes.Controls.Add(Me.btnNotes_Save, 2, 0)
        Me.tlpNotes.Controls.Add(Me.btnNotes_Cancel, 2, 1)
        Me.tlpNotes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpNotes.Location = New System.Drawing.Point(3, 443)
        Me.tlpNotes.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tlpNotes.Name = "tlpNotes"
        Me.tlpNotes.RowCount = 1
        Me.tlpNotes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpNotes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpNotes.Size = New System.Drawing.Size(401, 92)
        Me.tlpNotes.TabIndex = 55
        '
        'lblNotes
        '
        Me.lblNotes.AutoSize = True
        Me.lblNotes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblNotes.Location = New System.Drawing.Point(4, 4)
        Me.lblNotes.Margin = New System.Windows.Forms.Padding(4)
        Me.lblNotes.Name = "lblNotes"
        Me.tlpNotes.SetRowSpan(Me.lblNotes, 2)
        Me.lblNotes.Size = New System.Drawing.Size(81, 84)
        Me.lblNotes.TabIndex = 0
        Me.lblNotes.Text = "Notes"
        Me.lblNotes.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtNotes
        '
        Me.txtNotes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtNotes.Location = New System.Drawing.Point(93, 4)
        Me.txtNotes.Margin = New System.Windows.Forms.Padding(4)
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.tlpNotes.SetRowSpan(Me.txtNotes, 2)
        Me.txtNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNotes.Size = New System.Drawing.Size(193, 84)
        Me.txtNotes.TabIndex = 1
        '
        'btnNotes_Save
        '
        Me.btnNotes_Save.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnNotes_Save.Location = New System.Drawing.Point(299, 8)
        Me.btnNotes_Save.Margin = New System.Windows.Forms.Padding(9, 8, 9, 8)
        Me.btnNotes_Save.Name = "btnNotes_Save"
        Me.btnNotes_Save.Size = New System.Drawing.Size(93, 30)
        Me.btnNotes_Save.TabIndex = 2
        Me.btnNotes_Save.Text = "Save"
        Me.btnNotes_Save.UseVisualStyleBackColor = True
        '
        'btnNotes_Cancel
        '
        Me.btnNotes_Cancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnNotes_Cancel.Location = New System.Drawing.Point(299, 54)
        Me.btnNotes_Cancel.Margin = New System.Windows.Forms.Padding(9, 8, 9, 8)
        Me.btnNotes_Cancel.Name = "btnNotes_Cancel"
        Me.btnNotes_Cancel.Size = New System.Drawing.Size(93, 30)
        Me.btnNotes_Cancel.TabIndex = 3
        Me.btnNotes_Cancel.Text = "Cancel"
        Me.btnNotes_Cancel.UseVisualStyleBackColor = True
        '
        'panButtons
        '
        Me.panButtons.BackColor = System.Drawing.Color.Transparent
        Me.panButtons.Controls.Add(Me.btnRemoveFeeds_and_Cancel)
        Me.panButtons.Controls.Add(Me.btnAdjustAmounts)
        Me.panButtons.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panButtons.Location = New System.Drawing.Point(3, 387)
        Me.panButtons.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.panButtons.Name = "panButtons"
        Me.panButtons.Size = New System.Drawing.Size(401, 44)
        Me.panButtons.TabIndex = 53
        '
        'btnRemoveFeeds_and_Cancel
        '
        Me.btnRemoveFeeds_and_Cancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRemoveFeeds_and_Cancel.Location = New System.Drawing.Point(324, 7)
        Me.btnRemoveFeeds_and_Cancel.Margin = New System.Windows.Forms.Padding(4)
        Me.btnRemoveFeeds_and_Cancel.Name = "btnRemoveFeeds_and_Cancel"
        Me.btnRemoveFeeds_and_Cancel.Size = New System.Drawing.Size(219, 30)
        Me.btnRemoveFeeds_and_Cancel.TabIndex = 23
        Me.btnRemoveFeeds_and_Cancel.Text = "Remove Feeds"
        Me.btnRemoveFeeds_and_Cancel.UseVisualStyleBackColor = True
        Me.btnRemoveFeeds_and_Cancel.Visible = False
        '
        'btnAdjustAmounts
        '
        Me.btnAdjustAmounts.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAdjustAmounts.Location = New System.Drawing.Point(23, 7)
        Me.btnAdjustAmounts.Margin = New System.Windows.Forms.Padding(4)
        Me.btnAdjustAmounts.Name = "btnAdjustAmounts"
        Me.btnAdjustAmounts.Size = New System.Drawing.Size(219, 30)
        Me.btnAdjustAmounts.TabIndex = 20
        Me.btnAdjustAmounts.Text = "Set Amounts"
        Me.btnAdjustAmounts.UseVisualStyleBackColor = True
        '
        'panCompFeeds
        '
        Me.panCompFeeds.Controls.Add(Me.fpCompFeeds)
        Me.panCompFeeds.Controls.Add(Me.lblCompLocked)
        Me.panCompFeeds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panCompFeeds.Location = New System.Drawing.Point(3, 110)
        Me.panCompFeeds.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.panCompFeeds.Name = "panCompFeeds"
        Me.panCompFeeds.Size = New System.Drawing.Size(401, 273)
        Me.panCompFeeds.TabIndex = 45
        '
        'fpCompFeeds
        '
        Me.fpCompFeeds.AccessibleDescription = ""
        Me.fpCompFeeds.AllowDrop = True
        Me.fpCompFeeds.ContextMenuStrip = Me.cmsCompFeeds
        Me.fpCompFeeds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fpCompFeeds.EditModePermanent = True
        Me.fpCompFeeds.EditModeReplace = True
        Me.fpCompFeeds.Location = New System.Drawing.Point(0, 0)
        Me.fpCompFeeds.Margin = New System.Windows.Forms.Padding(3, 10, 3, 2)
        Me.fpCompFeeds.Name = "fpCompFeeds"
        Me.fpCompFeeds.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.fpCompFeeds_Sheet1})
        Me.fpCompFeeds.Size = New System.Drawing.Size(401, 273)
        Me.fpCompFeeds.TabIndex = 42
        '
        'fpCompFeeds_Sheet1
        '
        Me.fpCompFeeds_Sheet1.Reset()
        Me.fpCompFeeds_Sheet1.SheetName = "Sheet1"
        Me.fpCompFeeds_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.fpCompFeeds_Sheet1.ColumnFooter.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpCompFeeds_Sheet1.ColumnFooter.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpCompFeeds_Sheet1.ColumnFooterSheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.fpCompFeeds_Sheet1.ColumnFooterSheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpCompFeeds_Sheet1.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpCompFeeds_Sheet1.ColumnHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpCompFeeds_Sheet1.FilterBarHeaderStyle.BackColor = System.Drawing.Color.Empty
        Me.fpCompFeeds_Sheet1.FilterBarHeaderStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpCompFeeds_Sheet1.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpCompFeeds_Sheet1.RowHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpCompFeeds_Sheet1.RowHeader.Visible = False
        Me.fpCompFeeds_Sheet1.Rows.Default.Height = 21.0!
        Me.fpCompFeeds_Sheet1.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Range
        Me.fpCompFeeds_Sheet1.SheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.fpCompFeeds_Sheet1.SheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpCompFeeds_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'lblCompLocked
        '
        Me.lblCompLocked.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCompLocked.AutoSize = True
        Me.lblCompLocked.BackColor = System.Drawing.Color.White
        Me.lblCompLocked.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCompLocked.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCompLocked.Location = New System.Drawing.Point(44, 160)
        Me.lblCompLocked.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCompLocked.Name = "lblCompLocked"
        Me.lblCompLocked.Size = New System.Drawing.Size(452, 48)
        Me.lblCompLocked.TabIndex = 44
        Me.lblCompLocked.Text = "COMPOSITE LOCKED"
        Me.lblCompLocked.Visible = False
        '
        'fpWeightedAverages
        '
        Me.fpWeightedAverages.AccessibleDescription = ""
        Me.fpWeightedAverages.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fpWeightedAverages.Location = New System.Drawing.Point(861, 110)
        Me.fpWeightedAverages.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.fpWeightedAverages.Name = "fpWeightedAverages"
        Me.tlpComposites.SetRowSpan(Me.fpWeightedAverages, 7)
        Me.fpWeightedAverages.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.fpWeightedAverages_Sheet1})
        Me.fpWeightedAverages.Size = New System.Drawing.Size(294, 529)
        Me.fpWeightedAverages.TabIndex = 43
        '
        'fpWeightedAverages_Sheet1
        '
        Me.fpWeightedAverages_Sheet1.Reset()
        Me.fpWeightedAverages_Sheet1.SheetName = "Sheet1"
        Me.fpWeightedAverages_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.fpWeightedAverages_Sheet1.ColumnFooter.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpWeightedAverages_Sheet1.ColumnFooter.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpWeightedAverages_Sheet1.ColumnFooterSheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.fpWeightedAverages_Sheet1.ColumnFooterSheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpWeightedAverages_Sheet1.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpWeightedAverages_Sheet1.ColumnHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpWeightedAverages_Sheet1.FilterBarHeaderStyle.BackColor = System.Drawing.Color.Empty
        Me.fpWeightedAverages_Sheet1.FilterBarHeaderStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpWeightedAverages_Sheet1.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpWeightedAverages_Sheet1.RowHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpWeightedAverages_Sheet1.RowHeader.Visible = False
        Me.fpWeightedAverages_Sheet1.Rows.Default.Height = 21.0!
        Me.fpWeightedAverages_Sheet1.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Range
        Me.fpWeightedAverages_Sheet1.SheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.fpWeightedAverages_Sheet1.SheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpWeightedAverages_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'btnImport
        '
        Me.btnImport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnImport.Font = New System.Drawing.Font("Courier New", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImport.Location = New System.Drawing.Point(410, 2)
        Me.btnImport.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnImport.Name = "btnImport"
        Me.tlpComposites.SetRowSpan(Me.btnImport, 8)
        Me.btnImport.Size = New System.Drawing.Size(23, 637)
        Me.btnImport.TabIndex = 1
        Me.btnImport.Text = "IMPORT"
        Me.btnImport.UseVisualStyleBackColor = True
        '
        'btnOutput
        '
        Me.btnOutput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnOutput.Font = New System.Drawing.Font("Courier New", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOutput.Location = New System.Drawing.Point(1161, 2)
        Me.btnOutput.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnOutput.Name = "btnOutput"
        Me.tlpComposites.SetRowSpan(Me.btnOutput, 8)
        Me.btnOutput.Size = New System.Drawing.Size(23, 637)
        Me.btnOutput.TabIndex = 0
        Me.btnOutput.Text = "OUTPUT"
        Me.btnOutput.UseVisualStyleBackColor = True
        '
        'tlpTopLeft
        '
        Me.tlpTopLeft.BackColor = System.Drawing.Color.Transparent
        Me.tlpTopLeft.ColumnCount = 9
        Me.tlpTopLeft.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpTopLeft.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 111.0!))
        Me.tlpTopLeft.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpTopLeft.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 111.0!))
        Me.tlpTopLeft.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpTopLeft.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 111.0!))
        Me.tlpTopLeft.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpTopLeft.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 111.0!))
        Me.tlpTopLeft.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpTopLeft.Controls.Add(Me.cboCompFeeds, 1, 2)
        Me.tlpTopLeft.Controls.Add(Me.lblComposite, 1, 0)
        Me.tlpTopLeft.Controls.Add(Me.lblAFAmt, 5, 0)
        Me.tlpTopLeft.Controls.Add(Me.nudAFAmt, 5, 2)
        Me.tlpTopLeft.Controls.Add(Me.lblBasis, 7, 0)
        Me.tlpTopLeft.Controls.Add(Me.cboBasis, 7, 2)
        Me.tlpTopLeft.Controls.Add(Me.btnCreateComposite, 1, 5)
        Me.tlpTopLeft.Controls.Add(Me.btnDeleteComposite, 7, 5)
        Me.tlpTopLeft.Controls.Add(Me.btnRenameComposite, 3, 5)
        Me.tlpTopLeft.Controls.Add(Me.btnReorderComposites, 5, 5)
        Me.tlpTopLeft.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpTopLeft.Location = New System.Drawing.Point(0, 0)
        Me.tlpTopLeft.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpTopLeft.Name = "tlpTopLeft"
        Me.tlpTopLeft.RowCount = 7
        Me.tlpTopLeft.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpTopLeft.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpTopLeft.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpTopLeft.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpTopLeft.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 16.0!))
        Me.tlpTopLeft.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpTopLeft.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpTopLeft.Size = New System.Drawing.Size(407, 108)
        Me.tlpTopLeft.TabIndex = 49
        '
        'cboCompFeeds
        '
        Me.tlpTopLeft.SetColumnSpan(Me.cboCompFeeds, 3)
        Me.cboCompFeeds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboCompFeeds.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCompFeeds.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCompFeeds.FormattingEnabled = True
        Me.cboCompFeeds.Location = New System.Drawing.Point(4, 35)
        Me.cboCompFeeds.Margin = New System.Windows.Forms.Padding(11, 5, 11, 2)
        Me.cboCompFeeds.Name = "cboCompFeeds"
        Me.tlpTopLeft.SetRowSpan(Me.cboCompFeeds, 2)
        Me.cboCompFeeds.Size = New System.Drawing.Size(193, 24)
        Me.cboCompFeeds.TabIndex = 40
        '
        'lblComposite
        '
        Me.lblComposite.AutoSize = True
        Me.tlpTopLeft.SetColumnSpan(Me.lblComposite, 3)
        Me.lblComposite.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblComposite.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComposite.Location = New System.Drawing.Point(-3, 4)
        Me.lblComposite.Margin = New System.Windows.Forms.Padding(4)
        Me.lblComposite.Name = "lblComposite"
        Me.tlpTopLeft.SetRowSpan(Me.lblComposite, 2)
        Me.lblComposite.Size = New System.Drawing.Size(207, 22)
        Me.lblComposite.TabIndex = 41
        Me.lblComposite.Text = "Composite"
        Me.lblComposite.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblAFAmt
        '
        Me.lblAFAmt.AutoSize = True
        Me.lblAFAmt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblAFAmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAFAmt.Location = New System.Drawing.Point(205, 4)
        Me.lblAFAmt.Margin = New System.Windows.Forms.Padding(4)
        Me.lblAFAmt.Name = "lblAFAmt"
        Me.tlpTopLeft.SetRowSpan(Me.lblAFAmt, 2)
        Me.lblAFAmt.Size = New System.Drawing.Size(103, 22)
        Me.lblAFAmt.TabIndex = 43
        Me.lblAFAmt.Text = "kg As-Fed"
        Me.lblAFAmt.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'nudAFAmt
        '
        Me.nudAFAmt.DecimalPlaces = 2
        Me.nudAFAmt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudAFAmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudAFAmt.Increment = New Decimal(New Integer() {100, 0, 0, 0})
        Me.nudAFAmt.Location = New System.Drawing.Point(201, 35)
        Me.nudAFAmt.Margin = New System.Windows.Forms.Padding(0, 5, 0, 5)
        Me.nudAFAmt.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.nudAFAmt.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudAFAmt.Name = "nudAFAmt"
        Me.tlpTopLeft.SetRowSpan(Me.nudAFAmt, 2)
        Me.nudAFAmt.Size = New System.Drawing.Size(111, 26)
        Me.nudAFAmt.TabIndex = 44
        Me.nudAFAmt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudAFAmt.Value = New Decimal(New Integer() {1000, 0, 0, 0})
        '
        'lblBasis
        '
        Me.lblBasis.AutoSize = True
        Me.lblBasis.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblBasis.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBasis.Location = New System.Drawing.Point(309, 4)
        Me.lblBasis.Margin = New System.Windows.Forms.Padding(4)
        Me.lblBasis.Name = "lblBasis"
        Me.tlpTopLeft.SetRowSpan(Me.lblBasis, 2)
        Me.lblBasis.Size = New System.Drawing.Size(103, 22)
        Me.lblBasis.TabIndex = 45
        Me.lblBasis.Text = "Basis"
        Me.lblBasis.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'cboBasis
        '
        Me.cboBasis.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboBasis.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBasis.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboBasis.FormattingEnabled = True
        Me.cboBasis.Items.AddRange(New Object() {"DM", "As-Fed"})
        Me.cboBasis.Location = New System.Drawing.Point(316, 35)
        Me.cboBasis.Margin = New System.Windows.Forms.Padding(11, 5, 11, 5)
        Me.cboBasis.Name = "cboBasis"
        Me.tlpTopLeft.SetRowSpan(Me.cboBasis, 2)
        Me.cboBasis.Size = New System.Drawing.Size(89, 24)
        Me.cboBasis.TabIndex = 46
        '
        'btnCreateComposite
        '
        Me.btnCreateComposite.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnCreateComposite.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!)
        Me.btnCreateComposite.Location = New System.Drawing.Point(4, 78)
        Me.btnCreateComposite.Margin = New System.Windows.Forms.Padding(11, 2, 11, 5)
        Me.btnCreateComposite.Name = "btnCreateComposite"
        Me.tlpTopLeft.SetRowSpan(Me.btnCreateComposite, 2)
        Me.btnCreateComposite.Size = New System.Drawing.Size(89, 25)
        Me.btnCreateComposite.TabIndex = 47
        Me.btnCreateComposite.Text = "New"
        Me.btnCreateComposite.UseVisualStyleBackColor = True
        '
        'btnDeleteComposite
        '
        Me.btnDeleteComposite.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnDeleteComposite.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!)
        Me.btnDeleteComposite.Location = New System.Drawing.Point(316, 78)
        Me.btnDeleteComposite.Margin = New System.Windows.Forms.Padding(11, 2, 11, 6)
        Me.btnDeleteComposite.Name = "btnDeleteComposite"
        Me.tlpTopLeft.SetRowSpan(Me.btnDeleteComposite, 2)
        Me.btnDeleteComposite.Size = New System.Drawing.Size(89, 24)
        Me.btnDeleteComposite.TabIndex = 48
        Me.btnDeleteComposite.Text = "Delete"
        Me.btnDeleteComposite.UseVisualStyleBackColor = True
        '
        'btnRenameComposite
        '
        Me.btnRenameComposite.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnRenameComposite.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!)
        Me.btnRenameComposite.Location = New System.Drawing.Point(108, 78)
        Me.btnRenameComposite.Margin = New System.Windows.Forms.Padding(11, 2, 11, 5)
        Me.btnRenameComposite.Name = "btnRenameComposite"
        Me.tlpTopLeft.SetRowSpan(Me.btnRenameComposite, 2)
        Me.btnRenameComposite.Size = New System.Drawing.Size(89, 25)
        Me.btnRenameComposite.TabIndex = 49
        Me.btnRenameComposite.Text = "Rename"
        Me.btnRenameComposite.UseVisualStyleBackColor = True
        '
        'btnReorderComposites
        '
        Me.btnReorderComposites.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnReorderComposites.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!)
        Me.btnReorderComposites.Location = New System.Drawing.Point(212, 78)
        Me.btnReorderComposites.Margin = New System.Windows.Forms.Padding(11, 2, 11, 6)
        Me.btnReorderComposites.Name = "btnReorderComposites"
        Me.tlpTopLeft.SetRowSpan(Me.btnReorderComposites, 2)
        Me.btnReorderComposites.Size = New System.Drawing.Size(89, 24)
        Me.btnReorderComposites.TabIndex = 50
        Me.btnReorderComposites.Text = "Reorder"
        Me.btnReorderComposites.UseVisualStyleBackColor = True
        '
        'tlpOutputOptions
        '
        Me.tlpOutputOptions.BackColor = System.Drawing.Color.Transparent
        Me.tlpOutputOptions.ColumnCount = 2
        Me.tlpOutputOptions.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 69.57832!))
        Me.tlpOutputOptions.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.42169!))
        Me.tlpOutputOptions.Controls.Add(Me.radMacroNutrients, 0, 0)
        Me.tlpOutputOptions.Controls.Add(Me.radBoth, 1, 0)
        Me.tlpOutputOptions.Controls.Add(Me.radMinVit, 0, 1)
        Me.tlpOutputOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpOutputOptions.Location = New System.Drawing.Point(861, 2)
        Me.tlpOutputOptions.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tlpOutputOptions.Name = "tlpOutputOptions"
        Me.tlpOutputOptions.RowCount = 2
        Me.tlpOutputOptions.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpOutputOptions.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpOutputOptions.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tlpOutputOptions.Size = New System.Drawing.Size(294, 104)
        Me.tlpOutputOptions.TabIndex = 52
        '
        'radMacroNutrients
        '
        Me.radMacroNutrients.AutoSize = True
        Me.radMacroNutrients.Checked = True
        Me.radMacroNutrients.Dock = System.Windows.Forms.DockStyle.Fill
        Me.radMacroNutrients.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radMacroNutrients.Location = New System.Drawing.Point(11, 5)
        Me.radMacroNutrients.Margin = New System.Windows.Forms.Padding(11, 5, 5, 5)
        Me.radMacroNutrients.Name = "radMacroNutrients"
        Me.radMacroNutrients.Size = New System.Drawing.Size(188, 42)
        Me.radMacroNutrients.TabIndex = 10
        Me.radMacroNutrients.TabStop = True
        Me.radMacroNutrients.Text = "Macro Nutrients"
        Me.radMacroNutrients.UseVisualStyleBackColor = True
        '
        'radBoth
        '
        Me.radBoth.AutoSize = True
        Me.radBoth.Dock = System.Windows.Forms.DockStyle.Fill
        Me.radBoth.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radBoth.Location = New System.Drawing.Point(215, 10)
        Me.radBoth.Margin = New System.Windows.Forms.Padding(11, 10, 11, 10)
        Me.radBoth.Name = "radBoth"
        Me.tlpOutputOptions.SetRowSpan(Me.radBoth, 2)
        Me.radBoth.Size = New System.Drawing.Size(68, 84)
        Me.radBoth.TabIndex = 7
        Me.radBoth.Text = "Both"
        Me.radBoth.UseVisualStyleBackColor = True
        '
        'radMinVit
        '
        Me.radMinVit.AutoSize = True
        Me.radMinVit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.radMinVit.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radMinVit.Location = New System.Drawing.Point(11, 57)
        Me.radMinVit.Margin = New System.Windows.Forms.Padding(11, 5, 5, 5)
        Me.radMinVit.Name = "radMinVit"
        Me.radMinVit.Size = New System.Drawing.Size(188, 42)
        Me.radMinVit.TabIndex = 9
        Me.radMinVit.Text = "Minerals && Vitamins"
        Me.radMinVit.UseVisualStyleBackColor = True
        '
        'tlpBottomLeft
        '
        Me.tlpBottomLeft.BackColor = System.Drawing.Color.Transparent
        Me.tlpBottomLeft.ColumnCount = 2
        Me.tlpBottomLeft.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpBottomLeft.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 250.0!))
        Me.tlpBottomLeft.Controls.Add(Me.btnDefaultAmounts, 1, 0)
        Me.tlpBottomLeft.Controls.Add(Me.chkIndWorkingPrice, 0, 0)
        Me.tlpBottomLeft.Controls.Add(Me.btnCreateCompositeAnalysisReport, 1, 1)
        Me.tlpBottomLeft.Controls.Add(Me.tlpPrice, 0, 1)
        Me.tlpBottomLeft.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpBottomLeft.Location = New System.Drawing.Point(3, 547)
        Me.tlpBottomLeft.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tlpBottomLeft.Name = "tlpBottomLeft"
        Me.tlpBottomLeft.RowCount = 2
        Me.tlpComposites.SetRowSpan(Me.tlpBottomLeft, 2)
        Me.tlpBottomLeft.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpBottomLeft.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpBottomLeft.Size = New System.Drawing.Size(401, 92)
        Me.tlpBottomLeft.TabIndex = 51
        '
        'btnDefaultAmounts
        '
        Me.btnDefaultAmounts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnDefaultAmounts.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDefaultAmounts.Location = New System.Drawing.Point(162, 5)
        Me.btnDefaultAmounts.Margin = New System.Windows.Forms.Padding(11, 5, 11, 5)
        Me.btnDefaultAmounts.Name = "btnDefaultAmounts"
        Me.btnDefaultAmounts.Size = New System.Drawing.Size(228, 36)
        Me.btnDefaultAmounts.TabIndex = 46
        Me.btnDefaultAmounts.Text = "View/Edit Default Amounts"
        Me.btnDefaultAmounts.UseVisualStyleBackColor = True
        '
        'chkIndWorkingPrice
        '
        Me.chkIndWorkingPrice.AutoCheck = False
        Me.chkIndWorkingPrice.AutoSize = True
        Me.chkIndWorkingPrice.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkIndWorkingPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIndWorkingPrice.Location = New System.Drawing.Point(20, 5)
        Me.chkIndWorkingPrice.Margin = New System.Windows.Forms.Padding(20, 5, 10, 5)
        Me.chkIndWorkingPrice.Name = "chkIndWorkingPrice"
        Me.chkIndWorkingPrice.Size = New System.Drawing.Size(121, 36)
        Me.chkIndWorkingPrice.TabIndex = 43
        Me.chkIndWorkingPrice.Text = "Auto-Compute Composite Price?"
        Me.chkIndWorkingPrice.UseVisualStyleBackColor = True
        '
        'btnCreateCompositeAnalysisReport
        '
        Me.btnCreateCompositeAnalysisReport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnCreateCompositeAnalysisReport.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCreateCompositeAnalysisReport.Location = New System.Drawing.Point(162, 51)
        Me.btnCreateCompositeAnalysisReport.Margin = New System.Windows.Forms.Padding(11, 5, 11, 5)
        Me.btnCreateCompositeAnalysisReport.Name = "btnCreateCompositeAnalysisReport"
        Me.btnCreateCompositeAnalysisReport.Size = New System.Drawing.Size(228, 36)
        Me.btnCreateCompositeAnalysisReport.TabIndex = 44
        Me.btnCreateCompositeAnalysisReport.Text = "Composite Analysis Report"
        Me.btnCreateCompositeAnalysisReport.UseVisualStyleBackColor = True
        '
        'tlpPrice
        '
        Me.tlpPrice.ColumnCount = 3
        Me.tlpPrice.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 133.0!))
        Me.tlpPrice.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 133.0!))
        Me.tlpPrice.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpPrice.Controls.Add(Me.lblPrice, 0, 0)
        Me.tlpPrice.Controls.Add(Me.nudPrice, 1, 0)
        Me.tlpPrice.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpPrice.Location = New System.Drawing.Point(3, 49)
        Me.tlpPrice.Name = "tlpPrice"
        Me.tlpPrice.Padding = New System.Windows.Forms.Padding(3)
        Me.tlpPrice.RowCount = 1
        Me.tlpPrice.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpPrice.Size = New System.Drawing.Size(145, 40)
        Me.tlpPrice.TabIndex = 45
        '
        'lblPrice
        '
        Me.lblPrice.AutoSize = True
        Me.lblPrice.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblPrice.Location = New System.Drawing.Point(8, 8)
        Me.lblPrice.Margin = New System.Windows.Forms.Padding(5, 5, 10, 8)
        Me.lblPrice.Name = "lblPrice"
        Me.lblPrice.Size = New System.Drawing.Size(118, 21)
        Me.lblPrice.TabIndex = 1
        Me.lblPrice.Text = "Price"
        Me.lblPrice.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'nudPrice
        '
        Me.nudPrice.DecimalPlaces = 2
        Me.nudPrice.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudPrice.Location = New System.Drawing.Point(141, 10)
        Me.nudPrice.Margin = New System.Windows.Forms.Padding(5, 7, 5, 5)
        Me.nudPrice.Maximum = New Decimal(New Integer() {1000000000, 0, 0, 0})
        Me.nudPrice.Name = "nudPrice"
        Me.nudPrice.Size = New System.Drawing.Size(123, 22)
        Me.nudPrice.TabIndex = 2
        Me.nudPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ppdFeedAnalysis
        '
        Me.ppdFeedAnalysis.ClientSize = New System.Drawing.Size(630, 414)
        Me.ppdFeedAnalysis.Icon = CType(resources.GetObject("ppdFeedAnalysis.Icon"), System.Drawing.Icon)
        Me.ppdFeedAnalysis.Name = "C1PrintPreviewDialog"
        '
        'ppdFeedAnalysis.PrintPreviewControl
        '
        Me.ppdFeedAnalysis.PrintPreviewControl.AvailablePreviewActions = CType(326131746, C1.Win.C1Preview.C1PreviewActionFlags)
        Me.ppdFeedAnalysis.PrintPreviewControl.NavigationPanelVisible = False
        Me.ppdFeedAnalysis.PrintPreviewControl.PreviewPane.Document = Me.Doc
        Me.ppdFeedAnalysis.PrintPreviewControl.PreviewPane.IntegrateExternalTools = True
        Me.ppdFeedAnalysis.PrintPreviewControl.PreviewPane.ShowPageOutline = False
        Me.ppdFeedAnalysis.PrintPreviewControl.PreviewPane.ShowRulers = C1.Win.C1Preview.ShowRulersFlags.None
        Me.ppdFeedAnalysis.PrintPreviewControl.PreviewPane.TabIndex = 0
        Me.ppdFeedAnalysis.PrintPreviewControl.PreviewPane.ZoomFactor = 0.9R
        Me.ppdFeedAnalysis.PrintPreviewControl.PreviewPane.ZoomMode = C1.Win.C1Preview.ZoomModeEnum.PageWidth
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
        Me.ppdFeedAnalysis.SizeGripStyle = System.Windows.Forms.SizeGripStyle.[Auto]
        Me.ppdFeedAnalysis.Text = "Feed Analysis Report"
        '
        'Doc
        '
        Me.Doc.DocumentInfo.Creator = "C1Reports Engine version 2.6.20111.54306"
        '
        'frmComposites
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(1187, 641)
        Me.Controls.Add(Me.tlpComposites)
        Me.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.MinimumSize = New System.Drawing.Size(824, 489)
        Me.Name = "frmComposites"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Composites"
        Me.cmsCompFeeds.ResumeLayout(False)
        Me.tlpComposites.ResumeLayout(False)
        Me.tlpImportFeeds.ResumeLayout(False)
        Me.tlpImportFeeds.PerformLayout()
        CType(Me.fpFeedbankFeeds, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpFeedbankFeeds_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tlpNotes.ResumeLayout(False)
        Me.tlpNotes.PerformLayout()
        Me.panButtons.ResumeLayout(False)
        Me.panCompFeeds.ResumeLayout(False)
        Me.panCompFeeds.PerformLayout()
        CType(Me.fpCompFeeds, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpCompFeeds_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpWeightedAverages, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpWeightedAverages_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tlpTopLeft.ResumeLayout(False)
        Me.tlpTopLeft.PerformLayout()
        CType(Me.nudAFAmt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tlpOutputOptions.ResumeLayout(False)
        Me.tlpOutputOptions.PerformLayout()
        Me.tlpBottomLeft.ResumeLayout(False)
        Me.tlpBottomLeft.PerformLayout()
        Me.tlpPrice.ResumeLayout(False)
        Me.tlpPrice.PerformLayout()
        CType(Me.nudPrice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ppdFeedAnalysis.PrintPreviewControl.PreviewPane, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ppdFeedAnalysis.PrintPreviewControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ppdFeedAnalysis.PrintPreviewControl.ResumeLayout(False)
        Me.ppdFeedAnalysis.PrintPreviewControl.PerformLayout()
        Me.ppdFeedAnalysis.ResumeLayout(False)
        CType(Me.Doc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class

Partial Class frmAminoAcidConversion_v_6_5
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        Dim TipAppearance2 As FarPoint.Win.Spread.TipAppearance = New FarPoint.Win.Spread.TipAppearance()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAminoAcidConversion_v_6_5))
        Me.tlpMain = New System.Windows.Forms.TableLayoutPanel()
        Me.tlpAcknowledgement = New System.Windows.Forms.TableLayoutPanel()
        Me.chkAcknowledgement = New System.Windows.Forms.CheckBox()
        Me.btnContinue = New System.Windows.Forms.Button()
        Me.btnExitProgram = New System.Windows.Forms.Button()
        Me.fpFeeds = New FarPoint.Win.Spread.FpSpread()
        Me.FeedsContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.con_tsmFeedID = New System.Windows.Forms.ToolStripMenuItem()
        Me.fpFeeds_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.txtWarning = New System.Windows.Forms.TextBox()
        Me.expJALNENEX_Feeds = New DevComponents.DotNetBar.ExpandablePanel()
        Me.tlpJALNENEX_Feeds = New System.Windows.Forms.TableLayoutPanel()
        Me.fpFeedbankFeeds = New FarPoint.Win.Spread.FpSpread()
        Me.fpFeedbankFeeds_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.cboFeedType_FeedbankFeeds = New System.Windows.Forms.ComboBox()
        Me.lblFeedType_Search = New System.Windows.Forms.Label()
        Me.txtSearchFor = New System.Windows.Forms.TextBox()
        Me.lblSearchFor = New System.Windows.Forms.Label()
        Me.tlpFeedSummary = New System.Windows.Forms.TableLayoutPanel()
        Me.lblFeedSummary = New System.Windows.Forms.Label()
        Me.txtGeneralValues = New System.Windows.Forms.TextBox()
        Me.txtAminoAcidValues = New System.Windows.Forms.TextBox()
        Me.tlpMain.SuspendLayout()
        Me.tlpAcknowledgement.SuspendLayout()
        CType(Me.fpFeeds, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FeedsContextMenuStrip.SuspendLayout()
        CType(Me.fpFeeds_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.expJALNENEX_Feeds.SuspendLayout()
        Me.tlpJALNENEX_Feeds.SuspendLayout()
        CType(Me.fpFeedbankFeeds, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpFeedbankFeeds_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tlpFeedSummary.SuspendLayout()
        Me.SuspendLayout()
        '
        'tlpMain
        '
        Me.tlpMain.ColumnCount = 2
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 200.0!))
        Me.tlpMain.Controls.Add(Me.tlpAcknowledgement, 0, 4)
        Me.tlpMain.Controls.Add(Me.fpFeeds, 0, 3)
        Me.tlpMain.Controls.Add(Me.btnSearch, 1, 1)
        Me.tlpMain.Controls.Add(Me.txtWarning, 0, 0)
        Me.tlpMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpMain.Location = New System.Drawing.Point(0, 0)
        Me.tlpMain.Name = "tlpMain"
        Me.tlpMain.RowCount = 5
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.tlpMain.Size = New System.Drawing.Size(948, 778)
        Me.tlpMain.TabIndex = 0
        '
        'tlpAcknowledgement
        '
        Me.tlpAcknowledgement.ColumnCount = 5
        Me.tlpMain.SetColumnSpan(Me.tlpAcknowledgement, 2)
        Me.tlpAcknowledgement.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.tlpAcknowledgement.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 85.0!))
        Me.tlpAcknowledgement.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.tlpAcknowledgement.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 250.0!))
        Me.tlpAcknowledgement.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.tlpAcknowledgement.Controls.Add(Me.chkAcknowledgement, 1, 0)
        Me.tlpAcknowledgement.Controls.Add(Me.btnContinue, 3, 0)
        Me.tlpAcknowledgement.Controls.Add(Me.btnExitProgram, 3, 1)
        Me.tlpAcknowledgement.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpAcknowledgement.Location = New System.Drawing.Point(0, 628)
        Me.tlpAcknowledgement.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpAcknowledgement.Name = "tlpAcknowledgement"
        Me.tlpAcknowledgement.RowCount = 2
        Me.tlpAcknowledgement.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpAcknowledgement.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpAcknowledgement.Size = New System.Drawing.Size(948, 150)
        Me.tlpAcknowledgement.TabIndex = 0
        '
        'chkAcknowledgement
        '
        Me.chkAcknowledgement.AutoSize = True
        Me.chkAcknowledgement.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkAcknowledgement.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkAcknowledgement.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAcknowledgement.Location = New System.Drawing.Point(54, 0)
        Me.chkAcknowledgement.Margin = New System.Windows.Forms.Padding(20, 0, 20, 0)
        Me.chkAcknowledgement.Name = "chkAcknowledgement"
        Me.tlpAcknowledgement.SetRowSpan(Me.chkAcknowledgement, 2)
        Me.chkAcknowledgement.Size = New System.Drawing.Size(553, 150)
        Me.chkAcknowledgement.TabIndex = 0
        Me.chkAcknowledgement.Text = "CheckBox1"
        Me.chkAcknowledgement.UseVisualStyleBackColor = True
        '
        'btnContinue
        '
        Me.btnContinue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnContinue.Location = New System.Drawing.Point(668, 7)
        Me.btnContinue.Margin = New System.Windows.Forms.Padding(7)
        Me.btnContinue.Name = "btnContinue"
        Me.btnContinue.Size = New System.Drawing.Size(236, 61)
        Me.btnContinue.TabIndex = 1
        Me.btnContinue.Text = "Convert Values"
        Me.btnContinue.UseVisualStyleBackColor = True
        '
        'btnExitProgram
        '
        Me.btnExitProgram.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnExitProgram.Location = New System.Drawing.Point(668, 82)
        Me.btnExitProgram.Margin = New System.Windows.Forms.Padding(7)
        Me.btnExitProgram.Name = "btnExitProgram"
        Me.btnExitProgram.Size = New System.Drawing.Size(236, 61)
        Me.btnExitProgram.TabIndex = 2
        Me.btnExitProgram.Text = "Exit Program"
        Me.btnExitProgram.UseVisualStyleBackColor = True
        '
        'fpFeeds
        '
        Me.fpFeeds.AccessibleDescription = ""
        Me.tlpMain.SetColumnSpan(Me.fpFeeds, 2)
        Me.fpFeeds.ContextMenuStrip = Me.FeedsContextMenuStrip
        Me.fpFeeds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fpFeeds.EditModePermanent = True
        Me.fpFeeds.EditModeReplace = True
        Me.fpFeeds.Location = New System.Drawing.Point(3, 213)
        Me.fpFeeds.Name = "fpFeeds"
        Me.fpFeeds.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Cells
        Me.fpFeeds.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.fpFeeds_Sheet1})
        Me.fpFeeds.Size = New System.Drawing.Size(942, 412)
        Me.fpFeeds.TabIndex = 2
        '
        'FeedsContextMenuStrip
        '
        Me.FeedsContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.con_tsmFeedID})
        Me.FeedsContextMenuStrip.Name = "FarmFeedsContextMenuStrip"
        Me.FeedsContextMenuStrip.Size = New System.Drawing.Size(148, 34)
        '
        'con_tsmFeedID
        '
        Me.con_tsmFeedID.Name = "con_tsmFeedID"
        Me.con_tsmFeedID.Size = New System.Drawing.Size(147, 30)
        Me.con_tsmFeedID.Text = "Feed-ID"
        '
        'fpFeeds_Sheet1
        '
        Me.fpFeeds_Sheet1.Reset()
        Me.fpFeeds_Sheet1.SheetName = "Sheet1"
        Me.fpFeeds_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.fpFeeds_Sheet1.ColumnCount = 12
        Me.fpFeeds_Sheet1.ColumnHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.fpFeeds_Sheet1.RowHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.fpFeeds_Sheet1.RowHeader.Visible = False
        Me.fpFeeds_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'btnSearch
        '
        Me.btnSearch.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnSearch.Location = New System.Drawing.Point(763, 75)
        Me.btnSearch.Margin = New System.Windows.Forms.Padding(15, 5, 15, 5)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(170, 60)
        Me.btnSearch.TabIndex = 3
        Me.btnSearch.Text = "Search for Matches"
        Me.btnSearch.UseVisualStyleBackColor = True
        '
        'txtWarning
        '
        Me.txtWarning.BackColor = System.Drawing.SystemColors.Control
        Me.txtWarning.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtWarning.Location = New System.Drawing.Point(3, 3)
        Me.txtWarning.Multiline = True
        Me.txtWarning.Name = "txtWarning"
        Me.tlpMain.SetRowSpan(Me.txtWarning, 3)
        Me.txtWarning.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtWarning.Size = New System.Drawing.Size(742, 204)
        Me.txtWarning.TabIndex = 4
        '
        'expJALNENEX_Feeds
        '
        Me.expJALNENEX_Feeds.CanvasColor = System.Drawing.SystemColors.Control
        Me.expJALNENEX_Feeds.CollapseDirection = DevComponents.DotNetBar.eCollapseDirection.RightToLeft
        Me.expJALNENEX_Feeds.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.expJALNENEX_Feeds.Controls.Add(Me.tlpJALNENEX_Feeds)
        Me.expJALNENEX_Feeds.Dock = System.Windows.Forms.DockStyle.Right
        Me.expJALNENEX_Feeds.ExpandButtonAlignment = DevComponents.DotNetBar.eTitleButtonAlignment.Left
        Me.expJALNENEX_Feeds.Expanded = False
        Me.expJALNENEX_Feeds.ExpandedBounds = New System.Drawing.Rectangle(344, 0, 650, 711)
        Me.expJALNENEX_Feeds.ExpandOnTitleClick = True
        Me.expJALNENEX_Feeds.HideControlsWhenCollapsed = True
        Me.expJALNENEX_Feeds.Location = New System.Drawing.Point(948, 0)
        Me.expJALNENEX_Feeds.Name = "expJALNENEX_Feeds"
        Me.expJALNENEX_Feeds.Size = New System.Drawing.Size(30, 778)
        Me.expJALNENEX_Feeds.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.expJALNENEX_Feeds.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.expJALNENEX_Feeds.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.expJALNENEX_Feeds.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.expJALNENEX_Feeds.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.expJALNENEX_Feeds.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.expJALNENEX_Feeds.Style.GradientAngle = 90
        Me.expJALNENEX_Feeds.TabIndex = 1
        Me.expJALNENEX_Feeds.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.expJALNENEX_Feeds.TitleStyle.BackColor1.Color = System.Drawing.Color.WhiteSmoke
        Me.expJALNENEX_Feeds.TitleStyle.BackColor2.Color = System.Drawing.Color.LightGray
        Me.expJALNENEX_Feeds.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.expJALNENEX_Feeds.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.expJALNENEX_Feeds.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.expJALNENEX_Feeds.TitleStyle.GradientAngle = 90
        Me.expJALNENEX_Feeds.TitleText = "JALNENEX Feeds"
        '
        'tlpJALNENEX_Feeds
        '
        Me.tlpJALNENEX_Feeds.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tlpJALNENEX_Feeds.ColumnCount = 2
        Me.tlpJALNENEX_Feeds.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 125.0!))
        Me.tlpJALNENEX_Feeds.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpJALNENEX_Feeds.Controls.Add(Me.fpFeedbankFeeds, 0, 3)
        Me.tlpJALNENEX_Feeds.Controls.Add(Me.cboFeedType_FeedbankFeeds, 1, 1)
        Me.tlpJALNENEX_Feeds.Controls.Add(Me.lblFeedType_Search, 0, 1)
        Me.tlpJALNENEX_Feeds.Controls.Add(Me.txtSearchFor, 1, 0)
        Me.tlpJALNENEX_Feeds.Controls.Add(Me.lblSearchFor, 0, 0)
        Me.tlpJALNENEX_Feeds.Controls.Add(Me.tlpFeedSummary, 0, 5)
        Me.tlpJALNENEX_Feeds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpJALNENEX_Feeds.Location = New System.Drawing.Point(0, 26)
        Me.tlpJALNENEX_Feeds.Name = "tlpJALNENEX_Feeds"
        Me.tlpJALNENEX_Feeds.RowCount = 6
        Me.tlpJALNENEX_Feeds.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tlpJALNENEX_Feeds.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tlpJALNENEX_Feeds.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.tlpJALNENEX_Feeds.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpJALNENEX_Feeds.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.tlpJALNENEX_Feeds.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpJALNENEX_Feeds.Size = New System.Drawing.Size(30, 752)
        Me.tlpJALNENEX_Feeds.TabIndex = 1
        '
        'fpFeedbankFeeds
        '
        Me.fpFeedbankFeeds.AccessibleDescription = ""
        Me.fpFeedbankFeeds.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tlpJALNENEX_Feeds.SetColumnSpan(Me.fpFeedbankFeeds, 2)
        Me.fpFeedbankFeeds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fpFeedbankFeeds.EditModePermanent = True
        Me.fpFeedbankFeeds.EditModeReplace = True
        Me.fpFeedbankFeeds.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.fpFeedbankFeeds.Location = New System.Drawing.Point(6, 116)
        Me.fpFeedbankFeeds.Margin = New System.Windows.Forms.Padding(6)
        Me.fpFeedbankFeeds.Name = "fpFeedbankFeeds"
        Me.fpFeedbankFeeds.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.fpFeedbankFeeds_Sheet1})
        Me.fpFeedbankFeeds.Size = New System.Drawing.Size(18, 304)
        Me.fpFeedbankFeeds.TabIndex = 44
        Me.fpFeedbankFeeds.TabStripPolicy = FarPoint.Win.Spread.TabStripPolicy.Always
        Me.fpFeedbankFeeds.TabStripRatio = 0.9R
        TipAppearance2.BackColor = System.Drawing.SystemColors.Info
        TipAppearance2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        TipAppearance2.ForeColor = System.Drawing.SystemColors.InfoText
        Me.fpFeedbankFeeds.TextTipAppearance = TipAppearance2
        Me.fpFeedbankFeeds.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.fpFeedbankFeeds.VisualStyles = FarPoint.Win.VisualStyles.[On]
        '
        'fpFeedbankFeeds_Sheet1
        '
        Me.fpFeedbankFeeds_Sheet1.Reset()
        Me.fpFeedbankFeeds_Sheet1.SheetName = "Sheet1"
        Me.fpFeedbankFeeds_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.fpFeedbankFeeds_Sheet1.ColumnCount = 2
        Me.fpFeedbankFeeds_Sheet1.ActiveSkin = New FarPoint.Win.Spread.SheetSkin("dotCattleSkin", System.Drawing.Color.White, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Color.LightGray, FarPoint.Win.Spread.GridLines.Both, System.Drawing.Color.WhiteSmoke, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Color.Empty, False, False, False, False, False, True, False, True, "HeaderDefault", "", "HeaderDefault", "DataAreaDefault", "HeaderDefault")
        Me.fpFeedbankFeeds_Sheet1.ColumnFooter.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.fpFeedbankFeeds_Sheet1.ColumnFooter.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.fpFeedbankFeeds_Sheet1.ColumnFooter.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.fpFeedbankFeeds_Sheet1.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.fpFeedbankFeeds_Sheet1.ColumnFooterSheetCornerStyle.Parent = "HeaderDefault"
        Me.fpFeedbankFeeds_Sheet1.ColumnHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.fpFeedbankFeeds_Sheet1.ColumnHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.fpFeedbankFeeds_Sheet1.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fpFeedbankFeeds_Sheet1.ColumnHeader.DefaultStyle.Locked = False
        Me.fpFeedbankFeeds_Sheet1.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.fpFeedbankFeeds_Sheet1.ColumnHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.fpFeedbankFeeds_Sheet1.ColumnHeader.DefaultStyle.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.fpFeedbankFeeds_Sheet1.ColumnHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.fpFeedbankFeeds_Sheet1.FilterBar.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.fpFeedbankFeeds_Sheet1.FilterBar.DefaultStyle.Parent = "FilterBarEnhanced"
        Me.fpFeedbankFeeds_Sheet1.FilterBarHeaderStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.fpFeedbankFeeds_Sheet1.FilterBarHeaderStyle.Parent = "RowHeaderEnhanced"
        Me.fpFeedbankFeeds_Sheet1.RowHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.fpFeedbankFeeds_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.fpFeedbankFeeds_Sheet1.RowHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.fpFeedbankFeeds_Sheet1.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fpFeedbankFeeds_Sheet1.RowHeader.DefaultStyle.Locked = False
        Me.fpFeedbankFeeds_Sheet1.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.fpFeedbankFeeds_Sheet1.RowHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.fpFeedbankFeeds_Sheet1.RowHeader.DefaultStyle.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.fpFeedbankFeeds_Sheet1.RowHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.fpFeedbankFeeds_Sheet1.RowHeader.Visible = False
        Me.fpFeedbankFeeds_Sheet1.SheetCornerStyle.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fpFeedbankFeeds_Sheet1.SheetCornerStyle.Locked = False
        Me.fpFeedbankFeeds_Sheet1.SheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.fpFeedbankFeeds_Sheet1.SheetCornerStyle.Parent = "HeaderDefault"
        Me.fpFeedbankFeeds_Sheet1.SheetCornerStyle.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.fpFeedbankFeeds_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'cboFeedType_FeedbankFeeds
        '
        Me.cboFeedType_FeedbankFeeds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboFeedType_FeedbankFeeds.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFeedType_FeedbankFeeds.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboFeedType_FeedbankFeeds.FormattingEnabled = True
        Me.cboFeedType_FeedbankFeeds.Location = New System.Drawing.Point(131, 58)
        Me.cboFeedType_FeedbankFeeds.Margin = New System.Windows.Forms.Padding(6, 8, 6, 6)
        Me.cboFeedType_FeedbankFeeds.Name = "cboFeedType_FeedbankFeeds"
        Me.cboFeedType_FeedbankFeeds.Size = New System.Drawing.Size(1, 33)
        Me.cboFeedType_FeedbankFeeds.TabIndex = 4
        '
        'lblFeedType_Search
        '
        Me.lblFeedType_Search.AutoSize = True
        Me.lblFeedType_Search.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFeedType_Search.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFeedType_Search.ForeColor = System.Drawing.Color.Black
        Me.lblFeedType_Search.Location = New System.Drawing.Point(6, 56)
        Me.lblFeedType_Search.Margin = New System.Windows.Forms.Padding(6)
        Me.lblFeedType_Search.Name = "lblFeedType_Search"
        Me.lblFeedType_Search.Size = New System.Drawing.Size(113, 38)
        Me.lblFeedType_Search.TabIndex = 3
        Me.lblFeedType_Search.Text = "Feed Type"
        Me.lblFeedType_Search.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtSearchFor
        '
        Me.txtSearchFor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtSearchFor.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSearchFor.Location = New System.Drawing.Point(131, 8)
        Me.txtSearchFor.Margin = New System.Windows.Forms.Padding(6, 8, 6, 6)
        Me.txtSearchFor.Name = "txtSearchFor"
        Me.txtSearchFor.Size = New System.Drawing.Size(1, 31)
        Me.txtSearchFor.TabIndex = 2
        '
        'lblSearchFor
        '
        Me.lblSearchFor.AutoSize = True
        Me.lblSearchFor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSearchFor.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearchFor.ForeColor = System.Drawing.Color.Black
        Me.lblSearchFor.Location = New System.Drawing.Point(6, 6)
        Me.lblSearchFor.Margin = New System.Windows.Forms.Padding(6)
        Me.lblSearchFor.Name = "lblSearchFor"
        Me.lblSearchFor.Size = New System.Drawing.Size(113, 38)
        Me.lblSearchFor.TabIndex = 1
        Me.lblSearchFor.Text = "Search For"
        Me.lblSearchFor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tlpFeedSummary
        '
        Me.tlpFeedSummary.ColumnCount = 2
        Me.tlpJALNENEX_Feeds.SetColumnSpan(Me.tlpFeedSummary, 2)
        Me.tlpFeedSummary.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpFeedSummary.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpFeedSummary.Controls.Add(Me.lblFeedSummary, 0, 0)
        Me.tlpFeedSummary.Controls.Add(Me.txtGeneralValues, 0, 1)
        Me.tlpFeedSummary.Controls.Add(Me.txtAminoAcidValues, 1, 1)
        Me.tlpFeedSummary.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpFeedSummary.Location = New System.Drawing.Point(0, 436)
        Me.tlpFeedSummary.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpFeedSummary.Name = "tlpFeedSummary"
        Me.tlpFeedSummary.RowCount = 2
        Me.tlpFeedSummary.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.tlpFeedSummary.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpFeedSummary.Size = New System.Drawing.Size(30, 316)
        Me.tlpFeedSummary.TabIndex = 45
        '
        'lblFeedSummary
        '
        Me.lblFeedSummary.AutoSize = True
        Me.tlpFeedSummary.SetColumnSpan(Me.lblFeedSummary, 2)
        Me.lblFeedSummary.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFeedSummary.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFeedSummary.Location = New System.Drawing.Point(3, 0)
        Me.lblFeedSummary.Name = "lblFeedSummary"
        Me.lblFeedSummary.Size = New System.Drawing.Size(24, 35)
        Me.lblFeedSummary.TabIndex = 0
        Me.lblFeedSummary.Text = "Feed Summary"
        Me.lblFeedSummary.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtGeneralValues
        '
        Me.txtGeneralValues.BackColor = System.Drawing.Color.White
        Me.txtGeneralValues.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtGeneralValues.Location = New System.Drawing.Point(3, 38)
        Me.txtGeneralValues.Multiline = True
        Me.txtGeneralValues.Name = "txtGeneralValues"
        Me.txtGeneralValues.ReadOnly = True
        Me.txtGeneralValues.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtGeneralValues.Size = New System.Drawing.Size(9, 275)
        Me.txtGeneralValues.TabIndex = 3
        '
        'txtAminoAcidValues
        '
        Me.txtAminoAcidValues.BackColor = System.Drawing.Color.White
        Me.txtAminoAcidValues.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtAminoAcidValues.Location = New System.Drawing.Point(18, 38)
        Me.txtAminoAcidValues.Multiline = True
        Me.txtAminoAcidValues.Name = "txtAminoAcidValues"
        Me.txtAminoAcidValues.ReadOnly = True
        Me.txtAminoAcidValues.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtAminoAcidValues.Size = New System.Drawing.Size(9, 275)
        Me.txtAminoAcidValues.TabIndex = 4
        '
        'frmAminoAcidConversion_v_6_5
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(978, 778)
        Me.ControlBox = False
        Me.Controls.Add(Me.tlpMain)
        Me.Controls.Add(Me.expJALNENEX_Feeds)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(1000, 800)
        Me.Name = "frmAminoAcidConversion_v_6_5"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Amino Acid Conversion Tool"
        Me.tlpMain.ResumeLayout(False)
        Me.tlpMain.PerformLayout()
        Me.tlpAcknowledgement.ResumeLayout(False)
        Me.tlpAcknowledgement.PerformLayout()
        CType(Me.fpFeeds, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FeedsContextMenuStrip.ResumeLayout(False)
        CType(Me.fpFeeds_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.expJALNENEX_Feeds.ResumeLayout(False)
        Me.tlpJALNENEX_Feeds.ResumeLayout(False)
        Me.tlpJALNENEX_Feeds.PerformLayout()
        CType(Me.fpFeedbankFeeds, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpFeedbankFeeds_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tlpFeedSummary.ResumeLayout(False)
        Me.tlpFeedSummary.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class

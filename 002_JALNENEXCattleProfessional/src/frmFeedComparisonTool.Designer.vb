Partial Class frmFeedComparisonTool
    Inherits System.Windows.Forms.Form

    Friend WithEvents tlpPanel As TableLayoutPanel
    Friend WithEvents tlpBottom As TableLayoutPanel
    Friend WithEvents fpAvailableFeeds As FarPoint.Win.Spread.FpSpread
    Friend WithEvents fpAvailableFeeds_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents fpFeeds As FarPoint.Win.Spread.FpSpread
    Friend WithEvents fpFeeds_Sheet1 As FarPoint.Win.Spread.SheetView
    <Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim TipAppearance1 As FarPoint.Win.Spread.TipAppearance = New FarPoint.Win.Spread.TipAppearance()
        Me.btnHideFeeds = New System.Windows.Forms.Button()
        Me.btnShowFeeds = New System.Windows.Forms.Button()
        Me.fpFeeds_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.fpFeeds = New FarPoint.Win.Spread.FpSpread()
        Me.fpAvailableFeeds_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.fpAvailableFeeds = New FarPoint.Win.Spread.FpSpread()
        Me.tlpPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.tlpBottom = New System.Windows.Forms.TableLayoutPanel()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.btnClearList = New System.Windows.Forms.Button()
        Me.tlpFeedInfo = New System.Windows.Forms.TableLayoutPanel()
        Me.cboSource = New System.Windows.Forms.ComboBox()
        Me.lblSource = New System.Windows.Forms.Label()
        Me.txtSearchFor = New System.Windows.Forms.TextBox()
        Me.lblSearchFor = New System.Windows.Forms.Label()
        Me.cboFeedType = New System.Windows.Forms.ComboBox()
        Me.lblFeedType = New System.Windows.Forms.Label()
        Me.tlpComparisonOptions = New System.Windows.Forms.TableLayoutPanel()
        Me.chkShowComparisonColumns = New System.Windows.Forms.CheckBox()
        CType(Me.fpFeeds_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpFeeds, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpAvailableFeeds_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpAvailableFeeds, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tlpPanel.SuspendLayout()
        Me.tlpBottom.SuspendLayout()
        Me.tlpFeedInfo.SuspendLayout()
        Me.tlpComparisonOptions.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnHideFeeds
        '
        Me.btnHideFeeds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnHideFeeds.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHideFeeds.Location = New System.Drawing.Point(665, 4)
        Me.btnHideFeeds.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnHideFeeds.Name = "btnHideFeeds"
        Me.tlpPanel.SetRowSpan(Me.btnHideFeeds, 4)
        Me.btnHideFeeds.Size = New System.Drawing.Size(28, 720)
        Me.btnHideFeeds.TabIndex = 2
        Me.btnHideFeeds.Text = "HIDE"
        Me.btnHideFeeds.UseVisualStyleBackColor = True
        '
        'btnShowFeeds
        '
        Me.btnShowFeeds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnShowFeeds.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnShowFeeds.Location = New System.Drawing.Point(1074, 4)
        Me.btnShowFeeds.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnShowFeeds.Name = "btnShowFeeds"
        Me.tlpPanel.SetRowSpan(Me.btnShowFeeds, 4)
        Me.btnShowFeeds.Size = New System.Drawing.Size(28, 720)
        Me.btnShowFeeds.TabIndex = 3
        Me.btnShowFeeds.Text = "FEEDS"
        Me.btnShowFeeds.UseVisualStyleBackColor = True
        '
        'fpFeeds_Sheet1
        '
        Me.fpFeeds_Sheet1.Reset()
        Me.fpFeeds_Sheet1.SheetName = "Sheet1"
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.fpFeeds_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.fpFeeds_Sheet1.ColumnCount = 4
        Me.fpFeeds_Sheet1.ActiveSkin = New FarPoint.Win.Spread.SheetSkin("dotCattleSkin", System.Drawing.Color.White, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Color.LightGray, FarPoint.Win.Spread.GridLines.Both, System.Drawing.Color.WhiteSmoke, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Color.Empty, False, False, False, False, False, True, False, True, "HeaderDefault", "", "HeaderDefault", "DataAreaDefault", "HeaderDefault")
        CType(Me.fpFeeds_Sheet1.ColumnFooter.Columns.Default, FarPoint.Win.Spread.Column).VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.fpFeeds_Sheet1.ColumnFooter.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.fpFeeds_Sheet1.ColumnFooter.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.fpFeeds_Sheet1.ColumnFooter.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.fpFeeds_Sheet1.ColumnFooter.DefaultStyle.VisualStyles = FarPoint.Win.VisualStyles.Off
        CType(Me.fpFeeds_Sheet1.ColumnFooter.Rows.Default, FarPoint.Win.Spread.Row).VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.fpFeeds_Sheet1.ColumnFooterSheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.fpFeeds_Sheet1.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.fpFeeds_Sheet1.ColumnFooterSheetCornerStyle.Parent = "HeaderDefault"
        Me.fpFeeds_Sheet1.ColumnFooterSheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.fpFeeds_Sheet1.ColumnFooterSheetCornerStyle.VisualStyles = FarPoint.Win.VisualStyles.Off
        CType(Me.fpFeeds_Sheet1.ColumnHeader.Columns.Default, FarPoint.Win.Spread.Column).VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.fpFeeds_Sheet1.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fpFeeds_Sheet1.ColumnHeader.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.fpFeeds_Sheet1.ColumnHeader.DefaultStyle.Locked = False
        Me.fpFeeds_Sheet1.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.fpFeeds_Sheet1.ColumnHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.fpFeeds_Sheet1.ColumnHeader.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.fpFeeds_Sheet1.ColumnHeader.DefaultStyle.VisualStyles = FarPoint.Win.VisualStyles.Auto
        CType(Me.fpFeeds_Sheet1.ColumnHeader.Rows.Default, FarPoint.Win.Spread.Row).VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.fpFeeds_Sheet1.FilterBar.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.fpFeeds_Sheet1.FilterBar.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.fpFeeds_Sheet1.FilterBar.DefaultStyle.Parent = "FilterBarEnhanced"
        Me.fpFeeds_Sheet1.FilterBar.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.fpFeeds_Sheet1.FilterBar.DefaultStyle.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.fpFeeds_Sheet1.FilterBarHeaderStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.fpFeeds_Sheet1.FilterBarHeaderStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.fpFeeds_Sheet1.FilterBarHeaderStyle.Parent = "RowHeaderEnhanced"
        Me.fpFeeds_Sheet1.FilterBarHeaderStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.fpFeeds_Sheet1.FilterBarHeaderStyle.VisualStyles = FarPoint.Win.VisualStyles.Off
        CType(Me.fpFeeds_Sheet1.RowHeader.Columns.Default, FarPoint.Win.Spread.Column).Resizable = False
        CType(Me.fpFeeds_Sheet1.RowHeader.Columns.Default, FarPoint.Win.Spread.Column).VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.fpFeeds_Sheet1.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fpFeeds_Sheet1.RowHeader.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.fpFeeds_Sheet1.RowHeader.DefaultStyle.Locked = False
        Me.fpFeeds_Sheet1.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.fpFeeds_Sheet1.RowHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.fpFeeds_Sheet1.RowHeader.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.fpFeeds_Sheet1.RowHeader.DefaultStyle.VisualStyles = FarPoint.Win.VisualStyles.Auto
        CType(Me.fpFeeds_Sheet1.RowHeader.Rows.Default, FarPoint.Win.Spread.Row).VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.fpFeeds_Sheet1.SheetCornerStyle.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fpFeeds_Sheet1.SheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.fpFeeds_Sheet1.SheetCornerStyle.Locked = False
        Me.fpFeeds_Sheet1.SheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.fpFeeds_Sheet1.SheetCornerStyle.Parent = "HeaderDefault"
        Me.fpFeeds_Sheet1.SheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.fpFeeds_Sheet1.SheetCornerStyle.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.fpFeeds_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'fpFeeds
        '
        Me.fpFeeds.AccessibleDescription = ""
        Me.fpFeeds.AllowColumnMove = True
        Me.fpFeeds.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fpFeeds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fpFeeds.EditModeReplace = True
        Me.fpFeeds.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.fpFeeds.Location = New System.Drawing.Point(6, 6)
        Me.fpFeeds.Margin = New System.Windows.Forms.Padding(6)
        Me.fpFeeds.Name = "fpFeeds"
        Me.tlpPanel.SetRowSpan(Me.fpFeeds, 2)
        Me.fpFeeds.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.fpFeeds_Sheet1})
        Me.fpFeeds.Size = New System.Drawing.Size(650, 590)
        Me.fpFeeds.TabIndex = 49
        TipAppearance1.BackColor = System.Drawing.SystemColors.Info
        TipAppearance1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        TipAppearance1.ForeColor = System.Drawing.SystemColors.InfoText
        Me.fpFeeds.TextTipAppearance = TipAppearance1
        Me.fpFeeds.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.fpFeeds.VisualStyles = FarPoint.Win.VisualStyles.On
        '
        'fpAvailableFeeds_Sheet1
        '
        Me.fpAvailableFeeds_Sheet1.Reset()
        Me.fpAvailableFeeds_Sheet1.SheetName = "Sheet1"
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.fpAvailableFeeds_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.fpAvailableFeeds_Sheet1.ColumnHeader.Visible = False
        Me.fpAvailableFeeds_Sheet1.RowHeader.Visible = False
        Me.fpAvailableFeeds_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'fpAvailableFeeds
        '
        Me.fpAvailableFeeds.AccessibleDescription = ""
        Me.fpAvailableFeeds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fpAvailableFeeds.Location = New System.Drawing.Point(699, 154)
        Me.fpAvailableFeeds.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.fpAvailableFeeds.Name = "fpAvailableFeeds"
        Me.tlpPanel.SetRowSpan(Me.fpAvailableFeeds, 3)
        Me.fpAvailableFeeds.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.fpAvailableFeeds_Sheet1})
        Me.fpAvailableFeeds.Size = New System.Drawing.Size(369, 570)
        Me.fpAvailableFeeds.TabIndex = 50
        '
        'tlpPanel
        '
        Me.tlpPanel.BackColor = System.Drawing.Color.Transparent
        Me.tlpPanel.ColumnCount = 4
        Me.tlpPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.tlpPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 375.0!))
        Me.tlpPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.tlpPanel.Controls.Add(Me.tlpBottom, 0, 3)
        Me.tlpPanel.Controls.Add(Me.fpAvailableFeeds, 2, 1)
        Me.tlpPanel.Controls.Add(Me.fpFeeds, 0, 0)
        Me.tlpPanel.Controls.Add(Me.btnShowFeeds, 3, 0)
        Me.tlpPanel.Controls.Add(Me.btnHideFeeds, 1, 0)
        Me.tlpPanel.Controls.Add(Me.tlpFeedInfo, 2, 0)
        Me.tlpPanel.Controls.Add(Me.tlpComparisonOptions, 0, 2)
        Me.tlpPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpPanel.Location = New System.Drawing.Point(0, 0)
        Me.tlpPanel.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tlpPanel.Name = "tlpPanel"
        Me.tlpPanel.RowCount = 4
        Me.tlpPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.tlpPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tlpPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 76.0!))
        Me.tlpPanel.Size = New System.Drawing.Size(1105, 728)
        Me.tlpPanel.TabIndex = 0
        '
        'tlpBottom
        '
        Me.tlpBottom.BackColor = System.Drawing.Color.Transparent
        Me.tlpBottom.ColumnCount = 3
        Me.tlpBottom.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpBottom.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpBottom.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpBottom.Controls.Add(Me.btnExit, 0, 0)
        Me.tlpBottom.Controls.Add(Me.btnPrint, 0, 0)
        Me.tlpBottom.Controls.Add(Me.btnClearList, 0, 0)
        Me.tlpBottom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpBottom.Location = New System.Drawing.Point(3, 656)
        Me.tlpBottom.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tlpBottom.Name = "tlpBottom"
        Me.tlpBottom.RowCount = 1
        Me.tlpBottom.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpBottom.Size = New System.Drawing.Size(656, 68)
        Me.tlpBottom.TabIndex = 51
        '
        'btnExit
        '
        Me.btnExit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExit.Location = New System.Drawing.Point(458, 12)
        Me.btnExit.Margin = New System.Windows.Forms.Padding(22, 12, 22, 12)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(176, 44)
        Me.btnExit.TabIndex = 30
        Me.btnExit.Text = "Exit"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'btnPrint
        '
        Me.btnPrint.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnPrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrint.Location = New System.Drawing.Point(240, 12)
        Me.btnPrint.Margin = New System.Windows.Forms.Padding(22, 12, 22, 12)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(174, 44)
        Me.btnPrint.TabIndex = 29
        Me.btnPrint.Text = "Print"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'btnClearList
        '
        Me.btnClearList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnClearList.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClearList.Location = New System.Drawing.Point(22, 12)
        Me.btnClearList.Margin = New System.Windows.Forms.Padding(22, 12, 22, 12)
        Me.btnClearList.Name = "btnClearList"
        Me.btnClearList.Size = New System.Drawing.Size(174, 44)
        Me.btnClearList.TabIndex = 28
        Me.btnClearList.Text = "Clear List"
        Me.btnClearList.UseVisualStyleBackColor = True
        '
        'tlpFeedInfo
        '
        Me.tlpFeedInfo.BackColor = System.Drawing.Color.Transparent
        Me.tlpFeedInfo.ColumnCount = 2
        Me.tlpFeedInfo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.tlpFeedInfo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.tlpFeedInfo.Controls.Add(Me.cboSource, 0, 0)
        Me.tlpFeedInfo.Controls.Add(Me.lblSource, 0, 0)
        Me.tlpFeedInfo.Controls.Add(Me.txtSearchFor, 1, 2)
        Me.tlpFeedInfo.Controls.Add(Me.lblSearchFor, 0, 2)
        Me.tlpFeedInfo.Controls.Add(Me.cboFeedType, 1, 1)
        Me.tlpFeedInfo.Controls.Add(Me.lblFeedType, 0, 1)
        Me.tlpFeedInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpFeedInfo.Location = New System.Drawing.Point(699, 4)
        Me.tlpFeedInfo.Margin = New System.Windows.Forms.Padding(3, 4, 3, 0)
        Me.tlpFeedInfo.Name = "tlpFeedInfo"
        Me.tlpFeedInfo.RowCount = 3
        Me.tlpFeedInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpFeedInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.tlpFeedInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.tlpFeedInfo.Size = New System.Drawing.Size(369, 146)
        Me.tlpFeedInfo.TabIndex = 52
        '
        'cboSource
        '
        Me.cboSource.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboSource.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSource.FormattingEnabled = True
        Me.cboSource.Location = New System.Drawing.Point(158, 9)
        Me.cboSource.Margin = New System.Windows.Forms.Padding(11, 9, 11, 9)
        Me.cboSource.Name = "cboSource"
        Me.cboSource.Size = New System.Drawing.Size(200, 28)
        Me.cboSource.TabIndex = 7
        '
        'lblSource
        '
        Me.lblSource.AutoSize = True
        Me.lblSource.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSource.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSource.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblSource.Location = New System.Drawing.Point(11, 12)
        Me.lblSource.Margin = New System.Windows.Forms.Padding(11, 12, 11, 12)
        Me.lblSource.Name = "lblSource"
        Me.lblSource.Size = New System.Drawing.Size(125, 24)
        Me.lblSource.TabIndex = 6
        Me.lblSource.Text = "Source"
        Me.lblSource.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtSearchFor
        '
        Me.txtSearchFor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtSearchFor.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSearchFor.Location = New System.Drawing.Point(158, 105)
        Me.txtSearchFor.Margin = New System.Windows.Forms.Padding(11, 9, 11, 9)
        Me.txtSearchFor.Name = "txtSearchFor"
        Me.txtSearchFor.Size = New System.Drawing.Size(200, 31)
        Me.txtSearchFor.TabIndex = 5
        '
        'lblSearchFor
        '
        Me.lblSearchFor.AutoSize = True
        Me.lblSearchFor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSearchFor.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearchFor.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblSearchFor.Location = New System.Drawing.Point(11, 108)
        Me.lblSearchFor.Margin = New System.Windows.Forms.Padding(11, 12, 11, 12)
        Me.lblSearchFor.Name = "lblSearchFor"
        Me.lblSearchFor.Size = New System.Drawing.Size(125, 26)
        Me.lblSearchFor.TabIndex = 4
        Me.lblSearchFor.Text = "Search For"
        Me.lblSearchFor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboFeedType
        '
        Me.cboFeedType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboFeedType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFeedType.FormattingEnabled = True
        Me.cboFeedType.Location = New System.Drawing.Point(158, 57)
        Me.cboFeedType.Margin = New System.Windows.Forms.Padding(11, 9, 11, 9)
        Me.cboFeedType.Name = "cboFeedType"
        Me.cboFeedType.Size = New System.Drawing.Size(200, 28)
        Me.cboFeedType.TabIndex = 3
        '
        'lblFeedType
        '
        Me.lblFeedType.AutoSize = True
        Me.lblFeedType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFeedType.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFeedType.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblFeedType.Location = New System.Drawing.Point(11, 60)
        Me.lblFeedType.Margin = New System.Windows.Forms.Padding(11, 12, 11, 12)
        Me.lblFeedType.Name = "lblFeedType"
        Me.lblFeedType.Size = New System.Drawing.Size(125, 24)
        Me.lblFeedType.TabIndex = 2
        Me.lblFeedType.Text = "Feed Type"
        Me.lblFeedType.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tlpComparisonOptions
        '
        Me.tlpComparisonOptions.ColumnCount = 3
        Me.tlpComparisonOptions.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpComparisonOptions.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 300.0!))
        Me.tlpComparisonOptions.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpComparisonOptions.Controls.Add(Me.chkShowComparisonColumns, 1, 0)
        Me.tlpComparisonOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpComparisonOptions.Location = New System.Drawing.Point(0, 602)
        Me.tlpComparisonOptions.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpComparisonOptions.Name = "tlpComparisonOptions"
        Me.tlpComparisonOptions.RowCount = 1
        Me.tlpComparisonOptions.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpComparisonOptions.Size = New System.Drawing.Size(662, 50)
        Me.tlpComparisonOptions.TabIndex = 53
        '
        'chkShowComparisonColumns
        '
        Me.chkShowComparisonColumns.AutoSize = True
        Me.chkShowComparisonColumns.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkShowComparisonColumns.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkShowComparisonColumns.Location = New System.Drawing.Point(186, 5)
        Me.chkShowComparisonColumns.Margin = New System.Windows.Forms.Padding(5)
        Me.chkShowComparisonColumns.Name = "chkShowComparisonColumns"
        Me.chkShowComparisonColumns.Size = New System.Drawing.Size(290, 40)
        Me.chkShowComparisonColumns.TabIndex = 0
        Me.chkShowComparisonColumns.Text = "Show Comparison Columns"
        Me.chkShowComparisonColumns.UseVisualStyleBackColor = True
        '
        'frmFeedComparisonTool
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1105, 728)
        Me.Controls.Add(Me.tlpPanel)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MinimumSize = New System.Drawing.Size(1122, 767)
        Me.Name = "frmFeedComparisonTool"
        Me.ShowInTaskbar = False
        Me.Text = "Feed Comparison Tool"
        CType(Me.fpFeeds_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpFeeds, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpAvailableFeeds_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpAvailableFeeds, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tlpPanel.ResumeLayout(False)
        Me.tlpBottom.ResumeLayout(False)
        Me.tlpFeedInfo.ResumeLayout(False)
        Me.tlpFeedInfo.PerformLayout()
        Me.tlpComparisonOptions.ResumeLayout(False)
        Me.tlpComparisonOptions.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnHideFeeds As Button
    Friend WithEvents btnShowFeeds As Button
    Friend WithEvents btnClearList As Button
    Friend WithEvents btnExit As Button
    Friend WithEvents btnPrint As Button
    Friend WithEvents tlpFeedInfo As TableLayoutPanel
    Friend WithEvents lblFeedType As Label
    Friend WithEvents cboFeedType As ComboBox
    Friend WithEvents lblSearchFor As Label
    Friend WithEvents txtSearchFor As TextBox
    Friend WithEvents cboSource As ComboBox
    Friend WithEvents lblSource As Label
    Friend WithEvents tlpComparisonOptions As TableLayoutPanel
    Friend WithEvents chkShowComparisonColumns As CheckBox
End Class

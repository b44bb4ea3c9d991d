Partial Class frmFeedMatching
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.tlpMain = New System.Windows.Forms.TableLayoutPanel()
        Me.btnReconcileFarmFeeds = New System.Windows.Forms.Button()
        Me.btnUpdateFarmFeeds = New System.Windows.Forms.Button()
        Me.lblFeedBankHeader = New System.Windows.Forms.Label()
        Me.lblFarmHeader = New System.Windows.Forms.Label()
        Me.tlpFarmData = New System.Windows.Forms.TableLayoutPanel()
        Me.btnCreateMatchingFile = New System.Windows.Forms.Button()
        Me.btnSaveMatchingFile = New System.Windows.Forms.Button()
        Me.cboSearchInFarm = New System.Windows.Forms.ComboBox()
        Me.lblSearchForFarm = New System.Windows.Forms.Label()
        Me.lblMatchingFile = New System.Windows.Forms.Label()
        Me.lblSearchInFarm = New System.Windows.Forms.Label()
        Me.btnSelectMatchingFile = New System.Windows.Forms.Button()
        Me.txtSearchForFarm = New System.Windows.Forms.TextBox()
        Me.fpsFarmFeeds = New FarPoint.Win.Spread.FpSpread()
        Me.fpsvFarmFeeds = New FarPoint.Win.Spread.SheetView()
        Me.tlpFeedbankData = New System.Windows.Forms.TableLayoutPanel()
        Me.fpsFeedbankFeeds = New FarPoint.Win.Spread.FpSpread()
        Me.fpsvFeedbankFeeds = New FarPoint.Win.Spread.SheetView()
        Me.txtSearchForFeedbank = New System.Windows.Forms.TextBox()
        Me.cboSearchInFeedbank = New System.Windows.Forms.ComboBox()
        Me.lblSearchForFeedbank = New System.Windows.Forms.Label()
        Me.lblSearchInFeedbank = New System.Windows.Forms.Label()
        Me.lblFeedbankFile = New System.Windows.Forms.Label()
        Me.btnSelectFeedbank = New System.Windows.Forms.Button()
        Me.lblFarmFile = New System.Windows.Forms.Label()
        Me.btnSelectFarm = New System.Windows.Forms.Button()
        Me.ToolTipFMT = New System.Windows.Forms.ToolTip(Me.components)
        Me.OpenFileDialogFarmFeeds = New System.Windows.Forms.OpenFileDialog()
        Me.OpenFileDialogFeedbankFeeds = New System.Windows.Forms.OpenFileDialog()
        Me.tlpMain.SuspendLayout()
        Me.tlpFarmData.SuspendLayout()
        CType(Me.fpsFarmFeeds, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpsvFarmFeeds, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tlpFeedbankData.SuspendLayout()
        CType(Me.fpsFeedbankFeeds, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpsvFeedbankFeeds, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tlpMain
        '
        Me.tlpMain.ColumnCount = 6
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 4.0!))
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpMain.Controls.Add(Me.btnReconcileFarmFeeds, 4, 5)
        Me.tlpMain.Controls.Add(Me.btnUpdateFarmFeeds, 1, 5)
        Me.tlpMain.Controls.Add(Me.lblFeedBankHeader, 4, 1)
        Me.tlpMain.Controls.Add(Me.lblFarmHeader, 1, 1)
        Me.tlpMain.Controls.Add(Me.tlpFarmData, 1, 3)
        Me.tlpMain.Controls.Add(Me.tlpFeedbankData, 4, 3)
        Me.tlpMain.Controls.Add(Me.lblFarmFile, 2, 2)
        Me.tlpMain.Controls.Add(Me.btnSelectFarm, 1, 2)
        Me.tlpMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpMain.Location = New System.Drawing.Point(0, 0)
        Me.tlpMain.Name = "tlpMain"
        Me.tlpMain.RowCount = 7
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 4.0!))
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 4.0!))
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 4.0!))
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 4.0!))
        Me.tlpMain.Size = New System.Drawing.Size(950, 433)
        Me.tlpMain.TabIndex = 0
        '
        'btnReconcileFarmFeeds
        '
        Me.tlpMain.SetColumnSpan(Me.btnReconcileFarmFeeds, 2)
        Me.btnReconcileFarmFeeds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnReconcileFarmFeeds.Location = New System.Drawing.Point(574, 404)
        Me.btnReconcileFarmFeeds.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.btnReconcileFarmFeeds.Name = "btnReconcileFarmFeeds"
        Me.btnReconcileFarmFeeds.Size = New System.Drawing.Size(373, 25)
        Me.btnReconcileFarmFeeds.TabIndex = 12
        Me.btnReconcileFarmFeeds.Text = "Reconcile Company Feedbanks"
        Me.ToolTipFMT.SetToolTip(Me.btnReconcileFarmFeeds, "Reconcile the Farm Feeds against your Company Feedbanks")
        Me.btnReconcileFarmFeeds.UseVisualStyleBackColor = True
        '
        'btnUpdateFarmFeeds
        '
        Me.tlpMain.SetColumnSpan(Me.btnUpdateFarmFeeds, 3)
        Me.btnUpdateFarmFeeds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnUpdateFarmFeeds.Location = New System.Drawing.Point(7, 404)
        Me.btnUpdateFarmFeeds.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.btnUpdateFarmFeeds.Name = "btnUpdateFarmFeeds"
        Me.btnUpdateFarmFeeds.Size = New System.Drawing.Size(561, 25)
        Me.btnUpdateFarmFeeds.TabIndex = 11
        Me.btnUpdateFarmFeeds.Text = "Update Farm Feed IDs"
        Me.ToolTipFMT.SetToolTip(Me.btnUpdateFarmFeeds, "Update the Farm Feeds with the Name, Source, Source ID, and Mill ID from the Match" & _
        "ed Feedbank Feeds")
        Me.btnUpdateFarmFeeds.UseVisualStyleBackColor = True
        '
        'lblFeedBankHeader
        '
        Me.lblFeedBankHeader.AutoSize = True
        Me.lblFeedBankHeader.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.lblFeedBankHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tlpMain.SetColumnSpan(Me.lblFeedBankHeader, 2)
        Me.lblFeedBankHeader.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFeedBankHeader.Location = New System.Drawing.Point(574, 4)
        Me.lblFeedBankHeader.Name = "lblFeedBankHeader"
        Me.lblFeedBankHeader.Size = New System.Drawing.Size(373, 25)
        Me.lblFeedBankHeader.TabIndex = 1
        Me.lblFeedBankHeader.Text = "Feedbank Data"
        Me.lblFeedBankHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblFarmHeader
        '
        Me.lblFarmHeader.AutoSize = True
        Me.lblFarmHeader.BackColor = System.Drawing.Color.SeaShell
        Me.lblFarmHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tlpMain.SetColumnSpan(Me.lblFarmHeader, 3)
        Me.lblFarmHeader.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFarmHeader.Location = New System.Drawing.Point(7, 4)
        Me.lblFarmHeader.Name = "lblFarmHeader"
        Me.lblFarmHeader.Size = New System.Drawing.Size(561, 25)
        Me.lblFarmHeader.TabIndex = 0
        Me.lblFarmHeader.Text = "Farm Data"
        Me.lblFarmHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tlpFarmData
        '
        Me.tlpFarmData.AllowDrop = True
        Me.tlpFarmData.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.tlpFarmData.ColumnCount = 3
        Me.tlpMain.SetColumnSpan(Me.tlpFarmData, 3)
        Me.tlpFarmData.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpFarmData.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpFarmData.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpFarmData.Controls.Add(Me.btnCreateMatchingFile, 2, 0)
        Me.tlpFarmData.Controls.Add(Me.btnSaveMatchingFile, 2, 1)
        Me.tlpFarmData.Controls.Add(Me.cboSearchInFarm, 1, 1)
        Me.tlpFarmData.Controls.Add(Me.lblSearchForFarm, 0, 2)
        Me.tlpFarmData.Controls.Add(Me.lblMatchingFile, 1, 0)
        Me.tlpFarmData.Controls.Add(Me.lblSearchInFarm, 0, 1)
        Me.tlpFarmData.Controls.Add(Me.btnSelectMatchingFile, 0, 0)
        Me.tlpFarmData.Controls.Add(Me.txtSearchForFarm, 1, 2)
        Me.tlpFarmData.Controls.Add(Me.fpsFarmFeeds, 0, 3)
        Me.tlpFarmData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpFarmData.Location = New System.Drawing.Point(7, 36)
        Me.tlpFarmData.Name = "tlpFarmData"
        Me.tlpFarmData.RowCount = 4
        Me.tlpFarmData.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tlpFarmData.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tlpFarmData.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tlpFarmData.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpFarmData.Size = New System.Drawing.Size(561, 361)
        Me.tlpFarmData.TabIndex = 3
        '
        'btnCreateMatchingFile
        '
        Me.btnCreateMatchingFile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnCreateMatchingFile.Location = New System.Drawing.Point(373, 1)
        Me.btnCreateMatchingFile.Margin = New System.Windows.Forms.Padding(0)
        Me.btnCreateMatchingFile.Name = "btnCreateMatchingFile"
        Me.btnCreateMatchingFile.Size = New System.Drawing.Size(187, 25)
        Me.btnCreateMatchingFile.TabIndex = 2
        Me.btnCreateMatchingFile.Text = "Create Matching File"
        Me.ToolTipFMT.SetToolTip(Me.btnCreateMatchingFile, "Create the Matching File ")
        Me.btnCreateMatchingFile.UseVisualStyleBackColor = True
        '
        'btnSaveMatchingFile
        '
        Me.btnSaveMatchingFile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnSaveMatchingFile.Enabled = False
        Me.btnSaveMatchingFile.Location = New System.Drawing.Point(373, 27)
        Me.btnSaveMatchingFile.Margin = New System.Windows.Forms.Padding(0)
        Me.btnSaveMatchingFile.Name = "btnSaveMatchingFile"
        Me.btnSaveMatchingFile.Size = New System.Drawing.Size(187, 25)
        Me.btnSaveMatchingFile.TabIndex = 5
        Me.btnSaveMatchingFile.Text = "Save Matching File"
        Me.ToolTipFMT.SetToolTip(Me.btnSaveMatchingFile, "Save the Matching File ")
        Me.btnSaveMatchingFile.UseVisualStyleBackColor = True
        Me.btnSaveMatchingFile.Visible = False
        '
        'cboSearchInFarm
        '
        Me.cboSearchInFarm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboSearchInFarm.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSearchInFarm.FormattingEnabled = True
        Me.cboSearchInFarm.ItemHeight = 13
        Me.cboSearchInFarm.Location = New System.Drawing.Point(187, 30)
        Me.cboSearchInFarm.Margin = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.cboSearchInFarm.Name = "cboSearchInFarm"
        Me.cboSearchInFarm.Size = New System.Drawing.Size(185, 21)
        Me.cboSearchInFarm.TabIndex = 4
        Me.ToolTipFMT.SetToolTip(Me.cboSearchInFarm, "Select column to search in")
        '
        'lblSearchForFarm
        '
        Me.lblSearchForFarm.AutoSize = True
        Me.lblSearchForFarm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSearchForFarm.Location = New System.Drawing.Point(1, 53)
        Me.lblSearchForFarm.Margin = New System.Windows.Forms.Padding(0)
        Me.lblSearchForFarm.Name = "lblSearchForFarm"
        Me.lblSearchForFarm.Size = New System.Drawing.Size(185, 25)
        Me.lblSearchForFarm.TabIndex = 6
        Me.lblSearchForFarm.Text = "Search For"
        Me.lblSearchForFarm.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTipFMT.SetToolTip(Me.lblSearchForFarm, "Enter text to search for")
        '
        'lblMatchingFile
        '
        Me.lblMatchingFile.AutoSize = True
        Me.lblMatchingFile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblMatchingFile.Location = New System.Drawing.Point(187, 1)
        Me.lblMatchingFile.Margin = New System.Windows.Forms.Padding(0)
        Me.lblMatchingFile.Name = "lblMatchingFile"
        Me.lblMatchingFile.Size = New System.Drawing.Size(185, 25)
        Me.lblMatchingFile.TabIndex = 1
        Me.lblMatchingFile.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTipFMT.SetToolTip(Me.lblMatchingFile, "Current Matching File")
        '
        'lblSearchInFarm
        '
        Me.lblSearchInFarm.AutoSize = True
        Me.lblSearchInFarm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSearchInFarm.Location = New System.Drawing.Point(1, 27)
        Me.lblSearchInFarm.Margin = New System.Windows.Forms.Padding(0)
        Me.lblSearchInFarm.Name = "lblSearchInFarm"
        Me.lblSearchInFarm.Size = New System.Drawing.Size(185, 25)
        Me.lblSearchInFarm.TabIndex = 3
        Me.lblSearchInFarm.Text = "Search In"
        Me.lblSearchInFarm.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTipFMT.SetToolTip(Me.lblSearchInFarm, "Select column to search in")
        '
        'btnSelectMatchingFile
        '
        Me.btnSelectMatchingFile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnSelectMatchingFile.Location = New System.Drawing.Point(1, 1)
        Me.btnSelectMatchingFile.Margin = New System.Windows.Forms.Padding(0)
        Me.btnSelectMatchingFile.Name = "btnSelectMatchingFile"
        Me.btnSelectMatchingFile.Size = New System.Drawing.Size(185, 25)
        Me.btnSelectMatchingFile.TabIndex = 0
        Me.btnSelectMatchingFile.Text = "Select Matching File"
        Me.ToolTipFMT.SetToolTip(Me.btnSelectMatchingFile, "Select the Matching File ")
        Me.btnSelectMatchingFile.UseVisualStyleBackColor = True
        '
        'txtSearchForFarm
        '
        Me.txtSearchForFarm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtSearchForFarm.Location = New System.Drawing.Point(187, 56)
        Me.txtSearchForFarm.Margin = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.txtSearchForFarm.Name = "txtSearchForFarm"
        Me.txtSearchForFarm.Size = New System.Drawing.Size(185, 20)
        Me.txtSearchForFarm.TabIndex = 7
        Me.ToolTipFMT.SetToolTip(Me.txtSearchForFarm, "Enter text to search for")
        '
        'fpsFarmFeeds
        '
        Me.fpsFarmFeeds.AccessibleDescription = ""
        Me.tlpFarmData.SetColumnSpan(Me.fpsFarmFeeds, 3)
        Me.fpsFarmFeeds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fpsFarmFeeds.Location = New System.Drawing.Point(4, 82)
        Me.fpsFarmFeeds.Name = "fpsFarmFeeds"
        Me.fpsFarmFeeds.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.fpsvFarmFeeds})
        Me.fpsFarmFeeds.Size = New System.Drawing.Size(553, 275)
        Me.fpsFarmFeeds.TabIndex = 8
        '
        'fpsvFarmFeeds
        '
        Me.fpsvFarmFeeds.Reset()
        Me.fpsvFarmFeeds.SheetName = "Sheet1"
        Me.fpsvFarmFeeds.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.fpsvFarmFeeds.RowHeader.Visible = False
        Me.fpsvFarmFeeds.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'tlpFeedbankData
        '
        Me.tlpFeedbankData.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.tlpFeedbankData.ColumnCount = 2
        Me.tlpMain.SetColumnSpan(Me.tlpFeedbankData, 2)
        Me.tlpFeedbankData.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpFeedbankData.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpFeedbankData.Controls.Add(Me.fpsFeedbankFeeds, 0, 3)
        Me.tlpFeedbankData.Controls.Add(Me.txtSearchForFeedbank, 1, 2)
        Me.tlpFeedbankData.Controls.Add(Me.cboSearchInFeedbank, 1, 1)
        Me.tlpFeedbankData.Controls.Add(Me.lblSearchForFeedbank, 0, 2)
        Me.tlpFeedbankData.Controls.Add(Me.lblSearchInFeedbank, 0, 1)
        Me.tlpFeedbankData.Controls.Add(Me.lblFeedbankFile, 1, 0)
        Me.tlpFeedbankData.Controls.Add(Me.btnSelectFeedbank, 0, 0)
        Me.tlpFeedbankData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpFeedbankData.Location = New System.Drawing.Point(574, 36)
        Me.tlpFeedbankData.Name = "tlpFeedbankData"
        Me.tlpFeedbankData.RowCount = 4
        Me.tlpFeedbankData.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tlpFeedbankData.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tlpFeedbankData.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tlpFeedbankData.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpFeedbankData.Size = New System.Drawing.Size(373, 361)
        Me.tlpFeedbankData.TabIndex = 10
        '
        'fpsFeedbankFeeds
        '
        Me.fpsFeedbankFeeds.AccessibleDescription = ""
        Me.tlpFeedbankData.SetColumnSpan(Me.fpsFeedbankFeeds, 2)
        Me.fpsFeedbankFeeds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fpsFeedbankFeeds.Location = New System.Drawing.Point(4, 82)
        Me.fpsFeedbankFeeds.Name = "fpsFeedbankFeeds"
        Me.fpsFeedbankFeeds.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.fpsvFeedbankFeeds})
        Me.fpsFeedbankFeeds.Size = New System.Drawing.Size(365, 275)
        Me.fpsFeedbankFeeds.TabIndex = 6
        '
        'fpsvFeedbankFeeds
        '
        Me.fpsvFeedbankFeeds.Reset()
        Me.fpsvFeedbankFeeds.SheetName = "Sheet1"
        Me.fpsvFeedbankFeeds.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.fpsvFeedbankFeeds.ColumnFooterSheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.fpsvFeedbankFeeds.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.fpsvFeedbankFeeds.ColumnFooterSheetCornerStyle.Parent = "CornerFooterDefaultEnhanced"
        Me.fpsvFeedbankFeeds.ColumnFooterSheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.fpsvFeedbankFeeds.FilterBarHeaderStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.fpsvFeedbankFeeds.FilterBarHeaderStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.fpsvFeedbankFeeds.FilterBarHeaderStyle.Parent = "RowHeaderDefaultEnhanced"
        Me.fpsvFeedbankFeeds.FilterBarHeaderStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.fpsvFeedbankFeeds.RowHeader.Visible = False
        Me.fpsvFeedbankFeeds.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'txtSearchForFeedbank
        '
        Me.txtSearchForFeedbank.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtSearchForFeedbank.Location = New System.Drawing.Point(187, 56)
        Me.txtSearchForFeedbank.Margin = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.txtSearchForFeedbank.Name = "txtSearchForFeedbank"
        Me.txtSearchForFeedbank.Size = New System.Drawing.Size(185, 20)
        Me.txtSearchForFeedbank.TabIndex = 5
        Me.ToolTipFMT.SetToolTip(Me.txtSearchForFeedbank, "Enter text to search for")
        '
        'cboSearchInFeedbank
        '
        Me.cboSearchInFeedbank.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboSearchInFeedbank.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSearchInFeedbank.FormattingEnabled = True
        Me.cboSearchInFeedbank.Location = New System.Drawing.Point(187, 30)
        Me.cboSearchInFeedbank.Margin = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.cboSearchInFeedbank.Name = "cboSearchInFeedbank"
        Me.cboSearchInFeedbank.Size = New System.Drawing.Size(185, 21)
        Me.cboSearchInFeedbank.TabIndex = 3
        Me.ToolTipFMT.SetToolTip(Me.cboSearchInFeedbank, "Select column to search in")
        '
        'lblSearchForFeedbank
        '
        Me.lblSearchForFeedbank.AutoSize = True
        Me.lblSearchForFeedbank.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSearchForFeedbank.Location = New System.Drawing.Point(1, 53)
        Me.lblSearchForFeedbank.Margin = New System.Windows.Forms.Padding(0)
        Me.lblSearchForFeedbank.Name = "lblSearchForFeedbank"
        Me.lblSearchForFeedbank.Size = New System.Drawing.Size(185, 25)
        Me.lblSearchForFeedbank.TabIndex = 4
        Me.lblSearchForFeedbank.Text = "Search For"
        Me.lblSearchForFeedbank.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTipFMT.SetToolTip(Me.lblSearchForFeedbank, "Enter text to search for")
        '
        'lblSearchInFeedbank
        '
        Me.lblSearchInFeedbank.AutoSize = True
        Me.lblSearchInFeedbank.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSearchInFeedbank.Location = New System.Drawing.Point(1, 27)
        Me.lblSearchInFeedbank.Margin = New System.Windows.Forms.Padding(0)
        Me.lblSearchInFeedbank.Name = "lblSearchInFeedbank"
        Me.lblSearchInFeedbank.Size = New System.Drawing.Size(185, 25)
        Me.lblSearchInFeedbank.TabIndex = 2
        Me.lblSearchInFeedbank.Text = "Search In"
        Me.lblSearchInFeedbank.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTipFMT.SetToolTip(Me.lblSearchInFeedbank, "Select column to search in")
        '
        'lblFeedbankFile
        '
        Me.lblFeedbankFile.AutoSize = True
        Me.lblFeedbankFile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFeedbankFile.Location = New System.Drawing.Point(187, 1)
        Me.lblFeedbankFile.Margin = New System.Windows.Forms.Padding(0)
        Me.lblFeedbankFile.Name = "lblFeedbankFile"
        Me.lblFeedbankFile.Size = New System.Drawing.Size(185, 25)
        Me.lblFeedbankFile.TabIndex = 1
        Me.lblFeedbankFile.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTipFMT.SetToolTip(Me.lblFeedbankFile, "Current Feedbank File")
        '
        'btnSelectFeedbank
        '
        Me.btnSelectFeedbank.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnSelectFeedbank.Location = New System.Drawing.Point(1, 1)
        Me.btnSelectFeedbank.Margin = New System.Windows.Forms.Padding(0)
        Me.btnSelectFeedbank.Name = "btnSelectFeedbank"
        Me.btnSelectFeedbank.Size = New System.Drawing.Size(185, 25)
        Me.btnSelectFeedbank.TabIndex = 0
        Me.btnSelectFeedbank.Text = "Select Feedbank"
        Me.ToolTipFMT.SetToolTip(Me.btnSelectFeedbank, "Select the Feedbank File ")
        Me.btnSelectFeedbank.UseVisualStyleBackColor = True
        '
        'lblFarmFile
        '
        Me.lblFarmFile.AutoSize = True
        Me.lblFarmFile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFarmFile.Enabled = False
        Me.lblFarmFile.Location = New System.Drawing.Point(193, 29)
        Me.lblFarmFile.Margin = New System.Windows.Forms.Padding(0)
        Me.lblFarmFile.Name = "lblFarmFile"
        Me.lblFarmFile.Size = New System.Drawing.Size(189, 4)
        Me.lblFarmFile.TabIndex = 3
        Me.lblFarmFile.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTipFMT.SetToolTip(Me.lblFarmFile, "Current Farm File")
        Me.lblFarmFile.Visible = False
        '
        'btnSelectFarm
        '
        Me.btnSelectFarm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnSelectFarm.Enabled = False
        Me.btnSelectFarm.Location = New System.Drawing.Point(4, 29)
        Me.btnSelectFarm.Margin = New System.Windows.Forms.Padding(0)
        Me.btnSelectFarm.Name = "btnSelectFarm"
        Me.btnSelectFarm.Size = New System.Drawing.Size(189, 4)
        Me.btnSelectFarm.TabIndex = 2
        Me.btnSelectFarm.Text = "Select Farm"
        Me.ToolTipFMT.SetToolTip(Me.btnSelectFarm, "Select the Farm File ")
        Me.btnSelectFarm.UseVisualStyleBackColor = True
        Me.btnSelectFarm.Visible = False
        '
        'OpenFileDialogFarmFeeds
        '
        Me.OpenFileDialogFarmFeeds.Title = "Open Farm Feeds File"
        '
        'OpenFileDialogFeedbankFeeds
        '
        Me.OpenFileDialogFeedbankFeeds.Title = "Open Feedbank File"
        '
        'frmFeedMatching
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(950, 433)
        Me.Controls.Add(Me.tlpMain)
        Me.Name = "frmFeedMatching"
        Me.Text = "Feed Matching Tool"
        Me.tlpMain.ResumeLayout(False)
        Me.tlpMain.PerformLayout()
        Me.tlpFarmData.ResumeLayout(False)
        Me.tlpFarmData.PerformLayout()
        CType(Me.fpsFarmFeeds, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpsvFarmFeeds, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tlpFeedbankData.ResumeLayout(False)
        Me.tlpFeedbankData.PerformLayout()
        CType(Me.fpsFeedbankFeeds, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpsvFeedbankFeeds, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class

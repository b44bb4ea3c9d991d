Partial Class frmFeedPricingAnalysis
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim GeneralCellType1 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFeedPricingAnalysis))
        Me.fpsFeeds = New FarPoint.Win.Spread.FpSpread()
        Me.fpsvFeeds = New FarPoint.Win.Spread.SheetView()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblRSquared = New System.Windows.Forms.Label()
        Me.lblIntercept = New System.Windows.Forms.Label()
        Me.lblNotes = New System.Windows.Forms.Label()
        Me.txtNotes = New System.Windows.Forms.TextBox()
        Me.lblDateLastEdited = New System.Windows.Forms.Label()
        Me.txtDateLastEdited = New System.Windows.Forms.TextBox()
        Me.lblFeedPriceAnalysisResults = New System.Windows.Forms.Label()
        Me.lblSlopes = New System.Windows.Forms.Label()
        Me.txtRSquared = New System.Windows.Forms.TextBox()
        Me.txtIntercept = New System.Windows.Forms.TextBox()
        Me.lblObservations = New System.Windows.Forms.Label()
        Me.txtObservations = New System.Windows.Forms.TextBox()
        Me.txtSlopes = New System.Windows.Forms.TextBox()
        Me.lblFeedDetails = New System.Windows.Forms.Label()
        Me.lblFeedCounts = New System.Windows.Forms.Label()
        Me.lblFeedsAvailable = New System.Windows.Forms.Label()
        Me.txtFeedsAvailable = New System.Windows.Forms.TextBox()
        Me.lblFeedsSelected = New System.Windows.Forms.Label()
        Me.txtFeedsSelected = New System.Windows.Forms.TextBox()
        Me.lblFeedsUnchecked = New System.Windows.Forms.Label()
        Me.txtFeedsUnchecked = New System.Windows.Forms.TextBox()
        Me.lblFeedsRemoved = New System.Windows.Forms.Label()
        Me.txtFeedsRemoved = New System.Windows.Forms.TextBox()
        Me.lblFeedsToAnalyze = New System.Windows.Forms.Label()
        Me.txtFeedsToAnalyze = New System.Windows.Forms.TextBox()
        Me.lblFeedsSelector = New System.Windows.Forms.Label()
        Me.clbFeedsSelector = New System.Windows.Forms.CheckedListBox()
        Me.lblNutrientsSelector = New System.Windows.Forms.Label()
        Me.clbNutrientsSelector = New System.Windows.Forms.CheckedListBox()
        Me.lblShowNutrients = New System.Windows.Forms.Label()
        Me.chkShowNutrients = New System.Windows.Forms.CheckBox()
        Me.TLPFeedPriceAnalysis = New System.Windows.Forms.TableLayoutPanel()
        Me.TLPFeedPriceAnalysisResults = New System.Windows.Forms.TableLayoutPanel()
        Me.btnRestoreRemovedFeeds = New System.Windows.Forms.Button()
        Me.btnCheckAllFeeds = New System.Windows.Forms.Button()
        Me.TLPControls = New System.Windows.Forms.TableLayoutPanel()
        Me.cboFedTo = New System.Windows.Forms.ComboBox()
        Me.lblFedTo = New System.Windows.Forms.Label()
        Me.cboRecipe = New System.Windows.Forms.ComboBox()
        Me.lblRecipe = New System.Windows.Forms.Label()
        Me.TLPControlButtons = New System.Windows.Forms.TableLayoutPanel()
        Me.cboResultsDisplayType = New System.Windows.Forms.ComboBox()
        Me.lblResultsDisplayType = New System.Windows.Forms.Label()
        Me.btnAnalyzeFeeds = New System.Windows.Forms.Button()
        Me.btnPrint = New System.Windows.Forms.Button()
        CType(Me.fpsFeeds, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpsvFeeds, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TLPFeedPriceAnalysis.SuspendLayout()
        Me.TLPFeedPriceAnalysisResults.SuspendLayout()
        Me.TLPControls.SuspendLayout()
        Me.TLPControlButtons.SuspendLayout()
        Me.SuspendLayout()
        '
        'fpsFeeds
        '
        Me.fpsFeeds.AccessibleDescription = "fpsFeeds, Cattle Groups, Row 0, Column 0, "
        Me.fpsFeeds.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TLPFeedPriceAnalysis.SetColumnSpan(Me.fpsFeeds, 9)
        Me.fpsFeeds.EditModeReplace = True
        Me.fpsFeeds.Location = New System.Drawing.Point(222, 4)
        Me.fpsFeeds.Margin = New System.Windows.Forms.Padding(2)
        Me.fpsFeeds.Name = "fpsFeeds"
        Me.fpsFeeds.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.fpsvFeeds})
        Me.fpsFeeds.Size = New System.Drawing.Size(725, 331)
        Me.fpsFeeds.TabIndex = 0
        '
        'fpsvFeeds
        '
        Me.fpsvFeeds.Reset()
        Me.fpsvFeeds.SheetName = "Cattle Groups"
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.fpsvFeeds.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.fpsvFeeds.AlternatingRows.Get(0).BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.fpsvFeeds.Columns.Get(0).CellType = GeneralCellType1
        Me.fpsvFeeds.Columns.Get(0).Width = 20.0!
        Me.fpsvFeeds.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.fpsvFeeds.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.fpsvFeeds.Columns.Get(2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.fpsvFeeds.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.fpsvFeeds.Columns.Get(3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.fpsvFeeds.Columns.Get(3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.fpsvFeeds.Columns.Get(4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.fpsvFeeds.Columns.Get(4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.fpsvFeeds.Columns.Get(5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.fpsvFeeds.Columns.Get(5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.fpsvFeeds.Columns.Get(6).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.fpsvFeeds.Columns.Get(6).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.fpsvFeeds.Columns.Get(7).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.fpsvFeeds.Columns.Get(7).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.fpsvFeeds.Columns.Get(8).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.fpsvFeeds.Columns.Get(8).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.fpsvFeeds.Columns.Get(9).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.fpsvFeeds.Columns.Get(9).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.fpsvFeeds.Columns.Get(10).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.fpsvFeeds.Columns.Get(10).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        CType(Me.fpsvFeeds.RowHeader.Columns.Default, FarPoint.Win.Spread.Column).Resizable = False
        Me.fpsvFeeds.Rows.Get(0).Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.fpsvFeeds.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'lblRSquared
        '
        Me.lblRSquared.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblRSquared.Location = New System.Drawing.Point(423, 23)
        Me.lblRSquared.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblRSquared.Name = "lblRSquared"
        Me.lblRSquared.Size = New System.Drawing.Size(68, 23)
        Me.lblRSquared.TabIndex = 25
        Me.lblRSquared.Text = "R Squared"
        Me.lblRSquared.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblRSquared, "R Squared Value of Analysis")
        '
        'lblIntercept
        '
        Me.lblIntercept.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblIntercept.Location = New System.Drawing.Point(423, 46)
        Me.lblIntercept.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblIntercept.Name = "lblIntercept"
        Me.lblIntercept.Size = New System.Drawing.Size(68, 23)
        Me.lblIntercept.TabIndex = 0
        Me.lblIntercept.Text = "Intercept"
        Me.lblIntercept.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblIntercept, "Intercept Value of the Analysis")
        '
        'lblNotes
        '
        Me.lblNotes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblNotes.Location = New System.Drawing.Point(192, 46)
        Me.lblNotes.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblNotes.Name = "lblNotes"
        Me.TLPFeedPriceAnalysisResults.SetRowSpan(Me.lblNotes, 2)
        Me.lblNotes.Size = New System.Drawing.Size(68, 50)
        Me.lblNotes.TabIndex = 23
        Me.lblNotes.Text = "Notes"
        Me.lblNotes.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblNotes, "Selects a Cattle Group to work with.")
        '
        'txtNotes
        '
        Me.txtNotes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtNotes.Enabled = False
        Me.txtNotes.Location = New System.Drawing.Point(264, 48)
        Me.txtNotes.Margin = New System.Windows.Forms.Padding(2)
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.TLPFeedPriceAnalysisResults.SetRowSpan(Me.txtNotes, 2)
        Me.txtNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNotes.Size = New System.Drawing.Size(155, 46)
        Me.txtNotes.TabIndex = 24
        Me.ToolTip1.SetToolTip(Me.txtNotes, "Enter Recipe Notes.  As long as desired.")
        '
        'lblDateLastEdited
        '
        Me.lblDateLastEdited.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDateLastEdited.Location = New System.Drawing.Point(192, 23)
        Me.lblDateLastEdited.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblDateLastEdited.Name = "lblDateLastEdited"
        Me.lblDateLastEdited.Size = New System.Drawing.Size(68, 23)
        Me.lblDateLastEdited.TabIndex = 21
        Me.lblDateLastEdited.Text = "Last Updated"
        Me.lblDateLastEdited.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblDateLastEdited, "Last Updated")
        '
        'txtDateLastEdited
        '
        Me.txtDateLastEdited.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtDateLastEdited.Enabled = False
        Me.txtDateLastEdited.Location = New System.Drawing.Point(264, 25)
        Me.txtDateLastEdited.Margin = New System.Windows.Forms.Padding(2)
        Me.txtDateLastEdited.Name = "txtDateLastEdited"
        Me.txtDateLastEdited.Size = New System.Drawing.Size(155, 23)
        Me.txtDateLastEdited.TabIndex = 22
        Me.ToolTip1.SetToolTip(Me.txtDateLastEdited, "Last Updated")
        '
        'lblFeedPriceAnalysisResults
        '
        Me.lblFeedPriceAnalysisResults.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblFeedPriceAnalysisResults.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TLPFeedPriceAnalysisResults.SetColumnSpan(Me.lblFeedPriceAnalysisResults, 4)
        Me.lblFeedPriceAnalysisResults.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFeedPriceAnalysisResults.Location = New System.Drawing.Point(421, 0)
        Me.lblFeedPriceAnalysisResults.Margin = New System.Windows.Forms.Padding(0, 0, 1, 3)
        Me.lblFeedPriceAnalysisResults.Name = "lblFeedPriceAnalysisResults"
        Me.lblFeedPriceAnalysisResults.Size = New System.Drawing.Size(305, 20)
        Me.lblFeedPriceAnalysisResults.TabIndex = 2
        Me.lblFeedPriceAnalysisResults.Text = "Feed Pricing Analysis Statistics"
        Me.lblFeedPriceAnalysisResults.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblFeedPriceAnalysisResults, "Selects a Cattle Group to work with.")
        '
        'lblSlopes
        '
        Me.lblSlopes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSlopes.Location = New System.Drawing.Point(553, 23)
        Me.lblSlopes.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblSlopes.Name = "lblSlopes"
        Me.TLPFeedPriceAnalysisResults.SetRowSpan(Me.lblSlopes, 3)
        Me.lblSlopes.Size = New System.Drawing.Size(39, 73)
        Me.lblSlopes.TabIndex = 4
        Me.lblSlopes.Text = "Slopes"
        Me.lblSlopes.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblSlopes, "Slopes of the Analysis for each Nutrient")
        '
        'txtRSquared
        '
        Me.txtRSquared.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtRSquared.Enabled = False
        Me.txtRSquared.Location = New System.Drawing.Point(495, 25)
        Me.txtRSquared.Margin = New System.Windows.Forms.Padding(2)
        Me.txtRSquared.Name = "txtRSquared"
        Me.txtRSquared.Size = New System.Drawing.Size(54, 23)
        Me.txtRSquared.TabIndex = 26
        Me.ToolTip1.SetToolTip(Me.txtRSquared, "R Squared Value of Analysis")
        '
        'txtIntercept
        '
        Me.txtIntercept.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtIntercept.Enabled = False
        Me.txtIntercept.Location = New System.Drawing.Point(495, 48)
        Me.txtIntercept.Margin = New System.Windows.Forms.Padding(2)
        Me.txtIntercept.Name = "txtIntercept"
        Me.txtIntercept.Size = New System.Drawing.Size(54, 23)
        Me.txtIntercept.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtIntercept, "Intercept Value of the Analysis")
        '
        'lblObservations
        '
        Me.lblObservations.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblObservations.Location = New System.Drawing.Point(423, 69)
        Me.lblObservations.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblObservations.Name = "lblObservations"
        Me.lblObservations.Size = New System.Drawing.Size(68, 27)
        Me.lblObservations.TabIndex = 2
        Me.lblObservations.Text = "# Observations"
        Me.lblObservations.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblObservations, "Number of Observations in the Analysis")
        '
        'txtObservations
        '
        Me.txtObservations.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtObservations.Enabled = False
        Me.txtObservations.Location = New System.Drawing.Point(495, 71)
        Me.txtObservations.Margin = New System.Windows.Forms.Padding(2)
        Me.txtObservations.Name = "txtObservations"
        Me.txtObservations.Size = New System.Drawing.Size(54, 23)
        Me.txtObservations.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txtObservations, "Number of Observations in the Analysis")
        '
        'txtSlopes
        '
        Me.txtSlopes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtSlopes.Enabled = False
        Me.txtSlopes.Location = New System.Drawing.Point(596, 25)
        Me.txtSlopes.Margin = New System.Windows.Forms.Padding(2, 2, 1, 2)
        Me.txtSlopes.Multiline = True
        Me.txtSlopes.Name = "txtSlopes"
        Me.TLPFeedPriceAnalysisResults.SetRowSpan(Me.txtSlopes, 3)
        Me.txtSlopes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSlopes.Size = New System.Drawing.Size(130, 69)
        Me.txtSlopes.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.txtSlopes, "Number of Observations in the Analysis")
        '
        'lblFeedDetails
        '
        Me.lblFeedDetails.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblFeedDetails.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TLPFeedPriceAnalysisResults.SetColumnSpan(Me.lblFeedDetails, 2)
        Me.lblFeedDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFeedDetails.Location = New System.Drawing.Point(190, 0)
        Me.lblFeedDetails.Margin = New System.Windows.Forms.Padding(0, 0, 0, 3)
        Me.lblFeedDetails.Name = "lblFeedDetails"
        Me.lblFeedDetails.Size = New System.Drawing.Size(231, 20)
        Me.lblFeedDetails.TabIndex = 1
        Me.lblFeedDetails.Text = "Feed Details"
        Me.lblFeedDetails.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblFeedDetails, "Details for the Currently Selected Feed")
        '
        'lblFeedCounts
        '
        Me.lblFeedCounts.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblFeedCounts.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TLPFeedPriceAnalysisResults.SetColumnSpan(Me.lblFeedCounts, 4)
        Me.lblFeedCounts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFeedCounts.Location = New System.Drawing.Point(2, 0)
        Me.lblFeedCounts.Margin = New System.Windows.Forms.Padding(0, 0, 0, 3)
        Me.lblFeedCounts.Name = "lblFeedCounts"
        Me.lblFeedCounts.Size = New System.Drawing.Size(188, 20)
        Me.lblFeedCounts.TabIndex = 0
        Me.lblFeedCounts.Text = "Feed Counts"
        Me.lblFeedCounts.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblFeedCounts, "Details for the Currently Selected Feed")
        '
        'lblFeedsAvailable
        '
        Me.lblFeedsAvailable.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFeedsAvailable.Location = New System.Drawing.Point(4, 23)
        Me.lblFeedsAvailable.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblFeedsAvailable.Name = "lblFeedsAvailable"
        Me.lblFeedsAvailable.Size = New System.Drawing.Size(61, 23)
        Me.lblFeedsAvailable.TabIndex = 4
        Me.lblFeedsAvailable.Text = "Farm Feeds"
        Me.lblFeedsAvailable.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblFeedsAvailable, "Total number of Feeds available to the screen")
        '
        'txtFeedsAvailable
        '
        Me.txtFeedsAvailable.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtFeedsAvailable.Enabled = False
        Me.txtFeedsAvailable.Location = New System.Drawing.Point(69, 25)
        Me.txtFeedsAvailable.Margin = New System.Windows.Forms.Padding(2)
        Me.txtFeedsAvailable.Name = "txtFeedsAvailable"
        Me.txtFeedsAvailable.Size = New System.Drawing.Size(25, 23)
        Me.txtFeedsAvailable.TabIndex = 5
        Me.txtFeedsAvailable.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtFeedsAvailable, "Total number of Feeds available to the screen")
        '
        'lblFeedsSelected
        '
        Me.lblFeedsSelected.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFeedsSelected.Location = New System.Drawing.Point(98, 23)
        Me.lblFeedsSelected.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblFeedsSelected.Name = "lblFeedsSelected"
        Me.lblFeedsSelected.Size = New System.Drawing.Size(61, 23)
        Me.lblFeedsSelected.TabIndex = 6
        Me.lblFeedsSelected.Text = "By Type"
        Me.lblFeedsSelected.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblFeedsSelected, "Total number of Feeds selected using the Feed Types selector")
        '
        'txtFeedsSelected
        '
        Me.txtFeedsSelected.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtFeedsSelected.Enabled = False
        Me.txtFeedsSelected.Location = New System.Drawing.Point(163, 25)
        Me.txtFeedsSelected.Margin = New System.Windows.Forms.Padding(2)
        Me.txtFeedsSelected.Name = "txtFeedsSelected"
        Me.txtFeedsSelected.Size = New System.Drawing.Size(25, 23)
        Me.txtFeedsSelected.TabIndex = 7
        Me.txtFeedsSelected.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtFeedsSelected, "Total number of Feeds selected using the Feed Types selector")
        '
        'lblFeedsUnchecked
        '
        Me.lblFeedsUnchecked.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFeedsUnchecked.Location = New System.Drawing.Point(4, 46)
        Me.lblFeedsUnchecked.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblFeedsUnchecked.Name = "lblFeedsUnchecked"
        Me.lblFeedsUnchecked.Size = New System.Drawing.Size(61, 23)
        Me.lblFeedsUnchecked.TabIndex = 12
        Me.lblFeedsUnchecked.Text = "Unselected"
        Me.lblFeedsUnchecked.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblFeedsUnchecked, "Number of Feeds Unchecked on the grid")
        '
        'txtFeedsUnchecked
        '
        Me.txtFeedsUnchecked.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtFeedsUnchecked.Enabled = False
        Me.txtFeedsUnchecked.Location = New System.Drawing.Point(69, 48)
        Me.txtFeedsUnchecked.Margin = New System.Windows.Forms.Padding(2)
        Me.txtFeedsUnchecked.Name = "txtFeedsUnchecked"
        Me.txtFeedsUnchecked.Size = New System.Drawing.Size(25, 23)
        Me.txtFeedsUnchecked.TabIndex = 13
        Me.txtFeedsUnchecked.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtFeedsUnchecked, "Number of Feeds Unchecked on the grid")
        '
        'lblFeedsRemoved
        '
        Me.lblFeedsRemoved.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFeedsRemoved.Enabled = False
        Me.lblFeedsRemoved.Location = New System.Drawing.Point(2, 48)
        Me.lblFeedsRemoved.Margin = New System.Windows.Forms.Padding(2)
        Me.lblFeedsRemoved.Name = "lblFeedsRemoved"
        Me.lblFeedsRemoved.Size = New System.Drawing.Size(1, 19)
        Me.lblFeedsRemoved.TabIndex = 11
        Me.lblFeedsRemoved.Text = "Removed"
        Me.lblFeedsRemoved.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblFeedsRemoved, "Number of Feeds Removed from the grid")
        Me.lblFeedsRemoved.Visible = False
        '
        'txtFeedsRemoved
        '
        Me.txtFeedsRemoved.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtFeedsRemoved.Enabled = False
        Me.txtFeedsRemoved.Location = New System.Drawing.Point(2, 71)
        Me.txtFeedsRemoved.Margin = New System.Windows.Forms.Padding(2)
        Me.txtFeedsRemoved.Name = "txtFeedsRemoved"
        Me.txtFeedsRemoved.Size = New System.Drawing.Size(1, 23)
        Me.txtFeedsRemoved.TabIndex = 19
        Me.txtFeedsRemoved.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtFeedsRemoved, "Number of Feeds Removed from the grid")
        Me.txtFeedsRemoved.Visible = False
        '
        'lblFeedsToAnalyze
        '
        Me.lblFeedsToAnalyze.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFeedsToAnalyze.Location = New System.Drawing.Point(98, 46)
        Me.lblFeedsToAnalyze.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblFeedsToAnalyze.Name = "lblFeedsToAnalyze"
        Me.lblFeedsToAnalyze.Size = New System.Drawing.Size(61, 23)
        Me.lblFeedsToAnalyze.TabIndex = 15
        Me.lblFeedsToAnalyze.Text = "To Analyze"
        Me.lblFeedsToAnalyze.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblFeedsToAnalyze, "Number of Feeds to Analyze")
        '
        'txtFeedsToAnalyze
        '
        Me.txtFeedsToAnalyze.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtFeedsToAnalyze.Enabled = False
        Me.txtFeedsToAnalyze.Location = New System.Drawing.Point(163, 48)
        Me.txtFeedsToAnalyze.Margin = New System.Windows.Forms.Padding(2)
        Me.txtFeedsToAnalyze.Name = "txtFeedsToAnalyze"
        Me.txtFeedsToAnalyze.Size = New System.Drawing.Size(25, 23)
        Me.txtFeedsToAnalyze.TabIndex = 16
        Me.txtFeedsToAnalyze.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtFeedsToAnalyze, "Number of Feeds Removed from the grid")
        '
        'lblFeedsSelector
        '
        Me.lblFeedsSelector.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFeedsSelector.Location = New System.Drawing.Point(2, 54)
        Me.lblFeedsSelector.Margin = New System.Windows.Forms.Padding(2)
        Me.lblFeedsSelector.Name = "lblFeedsSelector"
        Me.lblFeedsSelector.Padding = New System.Windows.Forms.Padding(0, 0, 5, 0)
        Me.lblFeedsSelector.Size = New System.Drawing.Size(70, 138)
        Me.lblFeedsSelector.TabIndex = 4
        Me.lblFeedsSelector.Text = "Feeds Selector"
        Me.lblFeedsSelector.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblFeedsSelector, "Select a Feed Type to Analyze")
        '
        'clbFeedsSelector
        '
        Me.clbFeedsSelector.CheckOnClick = True
        Me.clbFeedsSelector.Dock = System.Windows.Forms.DockStyle.Fill
        Me.clbFeedsSelector.FormattingEnabled = True
        Me.clbFeedsSelector.IntegralHeight = False
        Me.clbFeedsSelector.Location = New System.Drawing.Point(76, 54)
        Me.clbFeedsSelector.Margin = New System.Windows.Forms.Padding(2)
        Me.clbFeedsSelector.Name = "clbFeedsSelector"
        Me.clbFeedsSelector.Size = New System.Drawing.Size(142, 138)
        Me.clbFeedsSelector.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.clbFeedsSelector, "Select Feeds to Analyze by Feed Type")
        '
        'lblNutrientsSelector
        '
        Me.lblNutrientsSelector.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblNutrientsSelector.Location = New System.Drawing.Point(3, 197)
        Me.lblNutrientsSelector.Margin = New System.Windows.Forms.Padding(3)
        Me.lblNutrientsSelector.Name = "lblNutrientsSelector"
        Me.lblNutrientsSelector.Padding = New System.Windows.Forms.Padding(0, 0, 5, 0)
        Me.lblNutrientsSelector.Size = New System.Drawing.Size(68, 136)
        Me.lblNutrientsSelector.TabIndex = 6
        Me.lblNutrientsSelector.Text = "Nutrients Selector"
        Me.lblNutrientsSelector.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblNutrientsSelector, "Selects which Nutrients to Analyze")
        '
        'clbNutrientsSelector
        '
        Me.clbNutrientsSelector.CheckOnClick = True
        Me.clbNutrientsSelector.Dock = System.Windows.Forms.DockStyle.Fill
        Me.clbNutrientsSelector.FormattingEnabled = True
        Me.clbNutrientsSelector.IntegralHeight = False
        Me.clbNutrientsSelector.Location = New System.Drawing.Point(76, 196)
        Me.clbNutrientsSelector.Margin = New System.Windows.Forms.Padding(2)
        Me.clbNutrientsSelector.Name = "clbNutrientsSelector"
        Me.clbNutrientsSelector.Size = New System.Drawing.Size(142, 138)
        Me.clbNutrientsSelector.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.clbNutrientsSelector, "Select Nutrients to Analyze")
        '
        'lblShowNutrients
        '
        Me.lblShowNutrients.AutoSize = True
        Me.lblShowNutrients.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblShowNutrients.Location = New System.Drawing.Point(3, 36)
        Me.lblShowNutrients.Margin = New System.Windows.Forms.Padding(3, 0, 3, 4)
        Me.lblShowNutrients.Name = "lblShowNutrients"
        Me.lblShowNutrients.Size = New System.Drawing.Size(103, 19)
        Me.lblShowNutrients.TabIndex = 15
        Me.lblShowNutrients.Text = "Show Nutrients"
        Me.lblShowNutrients.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblShowNutrients, "Show Nutrients on Screen and Report?")
        '
        'chkShowNutrients
        '
        Me.chkShowNutrients.AutoSize = True
        Me.chkShowNutrients.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkShowNutrients.Location = New System.Drawing.Point(111, 38)
        Me.chkShowNutrients.Margin = New System.Windows.Forms.Padding(2)
        Me.chkShowNutrients.MinimumSize = New System.Drawing.Size(100, 0)
        Me.chkShowNutrients.Name = "chkShowNutrients"
        Me.chkShowNutrients.Size = New System.Drawing.Size(105, 19)
        Me.chkShowNutrients.TabIndex = 16
        Me.chkShowNutrients.Text = "                  "
        Me.ToolTip1.SetToolTip(Me.chkShowNutrients, "Show Nutrients on Screen and Report?")
        Me.chkShowNutrients.UseVisualStyleBackColor = True
        '
        'TLPFeedPriceAnalysis
        '
        Me.TLPFeedPriceAnalysis.ColumnCount = 10
        Me.TLPFeedPriceAnalysis.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 220.0!))
        Me.TLPFeedPriceAnalysis.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TLPFeedPriceAnalysis.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 140.0!))
        Me.TLPFeedPriceAnalysis.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 90.0!))
        Me.TLPFeedPriceAnalysis.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TLPFeedPriceAnalysis.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 42.85714!))
        Me.TLPFeedPriceAnalysis.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 95.0!))
        Me.TLPFeedPriceAnalysis.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 42.85714!))
        Me.TLPFeedPriceAnalysis.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TLPFeedPriceAnalysis.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
        Me.TLPFeedPriceAnalysis.Controls.Add(Me.TLPFeedPriceAnalysisResults, 1, 2)
        Me.TLPFeedPriceAnalysis.Controls.Add(Me.fpsFeeds, 1, 1)
        Me.TLPFeedPriceAnalysis.Controls.Add(Me.TLPControls, 0, 0)
        Me.TLPFeedPriceAnalysis.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TLPFeedPriceAnalysis.Location = New System.Drawing.Point(0, 0)
        Me.TLPFeedPriceAnalysis.Name = "TLPFeedPriceAnalysis"
        Me.TLPFeedPriceAnalysis.RowCount = 4
        Me.TLPFeedPriceAnalysis.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 2.0!))
        Me.TLPFeedPriceAnalysis.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLPFeedPriceAnalysis.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TLPFeedPriceAnalysis.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 2.0!))
        Me.TLPFeedPriceAnalysis.Size = New System.Drawing.Size(949, 439)
        Me.TLPFeedPriceAnalysis.TabIndex = 33
        '
        'TLPFeedPriceAnalysisResults
        '
        Me.TLPFeedPriceAnalysisResults.ColumnCount = 11
        Me.TLPFeedPriceAnalysis.SetColumnSpan(Me.TLPFeedPriceAnalysisResults, 9)
        Me.TLPFeedPriceAnalysisResults.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 2.0!))
        Me.TLPFeedPriceAnalysisResults.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 9.0!))
        Me.TLPFeedPriceAnalysisResults.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 4.0!))
        Me.TLPFeedPriceAnalysisResults.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 9.0!))
        Me.TLPFeedPriceAnalysisResults.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 4.0!))
        Me.TLPFeedPriceAnalysisResults.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TLPFeedPriceAnalysisResults.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 22.0!))
        Me.TLPFeedPriceAnalysisResults.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TLPFeedPriceAnalysisResults.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.0!))
        Me.TLPFeedPriceAnalysisResults.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 6.0!))
        Me.TLPFeedPriceAnalysisResults.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 18.0!))
        Me.TLPFeedPriceAnalysisResults.Controls.Add(Me.btnRestoreRemovedFeeds, 0, 1)
        Me.TLPFeedPriceAnalysisResults.Controls.Add(Me.txtFeedsToAnalyze, 4, 2)
        Me.TLPFeedPriceAnalysisResults.Controls.Add(Me.lblFeedsToAnalyze, 3, 2)
        Me.TLPFeedPriceAnalysisResults.Controls.Add(Me.txtFeedsRemoved, 0, 3)
        Me.TLPFeedPriceAnalysisResults.Controls.Add(Me.lblFeedsRemoved, 0, 2)
        Me.TLPFeedPriceAnalysisResults.Controls.Add(Me.txtFeedsUnchecked, 2, 2)
        Me.TLPFeedPriceAnalysisResults.Controls.Add(Me.lblFeedsUnchecked, 1, 2)
        Me.TLPFeedPriceAnalysisResults.Controls.Add(Me.txtFeedsSelected, 4, 1)
        Me.TLPFeedPriceAnalysisResults.Controls.Add(Me.lblFeedsSelected, 3, 1)
        Me.TLPFeedPriceAnalysisResults.Controls.Add(Me.txtFeedsAvailable, 2, 1)
        Me.TLPFeedPriceAnalysisResults.Controls.Add(Me.lblFeedsAvailable, 1, 1)
        Me.TLPFeedPriceAnalysisResults.Controls.Add(Me.lblFeedCounts, 1, 0)
        Me.TLPFeedPriceAnalysisResults.Controls.Add(Me.lblFeedDetails, 5, 0)
        Me.TLPFeedPriceAnalysisResults.Controls.Add(Me.lblObservations, 7, 3)
        Me.TLPFeedPriceAnalysisResults.Controls.Add(Me.txtObservations, 8, 3)
        Me.TLPFeedPriceAnalysisResults.Controls.Add(Me.lblSlopes, 9, 1)
        Me.TLPFeedPriceAnalysisResults.Controls.Add(Me.txtRSquared, 8, 1)
        Me.TLPFeedPriceAnalysisResults.Controls.Add(Me.lblFeedPriceAnalysisResults, 7, 0)
        Me.TLPFeedPriceAnalysisResults.Controls.Add(Me.txtIntercept, 8, 2)
        Me.TLPFeedPriceAnalysisResults.Controls.Add(Me.txtNotes, 6, 2)
        Me.TLPFeedPriceAnalysisResults.Controls.Add(Me.lblNotes, 5, 2)
        Me.TLPFeedPriceAnalysisResults.Controls.Add(Me.lblRSquared, 7, 1)
        Me.TLPFeedPriceAnalysisResults.Controls.Add(Me.lblIntercept, 7, 2)
        Me.TLPFeedPriceAnalysisResults.Controls.Add(Me.txtDateLastEdited, 6, 1)
        Me.TLPFeedPriceAnalysisResults.Controls.Add(Me.txtSlopes, 10, 1)
        Me.TLPFeedPriceAnalysisResults.Controls.Add(Me.lblDateLastEdited, 5, 1)
        Me.TLPFeedPriceAnalysisResults.Controls.Add(Me.btnCheckAllFeeds, 1, 3)
        Me.TLPFeedPriceAnalysisResults.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TLPFeedPriceAnalysisResults.Location = New System.Drawing.Point(220, 339)
        Me.TLPFeedPriceAnalysisResults.Margin = New System.Windows.Forms.Padding(0, 2, 2, 2)
        Me.TLPFeedPriceAnalysisResults.Name = "TLPFeedPriceAnalysisResults"
        Me.TLPFeedPriceAnalysisResults.RowCount = 4
        Me.TLPFeedPriceAnalysisResults.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TLPFeedPriceAnalysisResults.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TLPFeedPriceAnalysisResults.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TLPFeedPriceAnalysisResults.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TLPFeedPriceAnalysisResults.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TLPFeedPriceAnalysisResults.Size = New System.Drawing.Size(727, 96)
        Me.TLPFeedPriceAnalysisResults.TabIndex = 6
        '
        'btnRestoreRemovedFeeds
        '
        Me.btnRestoreRemovedFeeds.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnRestoreRemovedFeeds.Enabled = False
        Me.btnRestoreRemovedFeeds.Location = New System.Drawing.Point(0, 25)
        Me.btnRestoreRemovedFeeds.Margin = New System.Windows.Forms.Padding(0, 2, 0, 0)
        Me.btnRestoreRemovedFeeds.Name = "btnRestoreRemovedFeeds"
        Me.btnRestoreRemovedFeeds.Size = New System.Drawing.Size(2, 14)
        Me.btnRestoreRemovedFeeds.TabIndex = 3
        Me.btnRestoreRemovedFeeds.Text = "Restore Feeds"
        Me.btnRestoreRemovedFeeds.UseVisualStyleBackColor = True
        Me.btnRestoreRemovedFeeds.Visible = False
        '
        'btnCheckAllFeeds
        '
        Me.btnCheckAllFeeds.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.TLPFeedPriceAnalysisResults.SetColumnSpan(Me.btnCheckAllFeeds, 4)
        Me.btnCheckAllFeeds.Location = New System.Drawing.Point(46, 72)
        Me.btnCheckAllFeeds.Margin = New System.Windows.Forms.Padding(0, 0, 0, 1)
        Me.btnCheckAllFeeds.MaximumSize = New System.Drawing.Size(100, 23)
        Me.btnCheckAllFeeds.Name = "btnCheckAllFeeds"
        Me.btnCheckAllFeeds.Size = New System.Drawing.Size(100, 23)
        Me.btnCheckAllFeeds.TabIndex = 18
        Me.btnCheckAllFeeds.Text = "Select All Feeds"
        Me.btnCheckAllFeeds.UseVisualStyleBackColor = True
        '
        'TLPControls
        '
        Me.TLPControls.AllowDrop = True
        Me.TLPControls.ColumnCount = 2
        Me.TLPControls.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 34.0!))
        Me.TLPControls.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 66.0!))
        Me.TLPControls.Controls.Add(Me.clbNutrientsSelector, 1, 4)
        Me.TLPControls.Controls.Add(Me.lblNutrientsSelector, 0, 4)
        Me.TLPControls.Controls.Add(Me.clbFeedsSelector, 1, 3)
        Me.TLPControls.Controls.Add(Me.cboFedTo, 1, 2)
        Me.TLPControls.Controls.Add(Me.lblFedTo, 0, 2)
        Me.TLPControls.Controls.Add(Me.cboRecipe, 1, 1)
        Me.TLPControls.Controls.Add(Me.lblRecipe, 0, 1)
        Me.TLPControls.Controls.Add(Me.TLPControlButtons, 0, 5)
        Me.TLPControls.Controls.Add(Me.lblFeedsSelector, 0, 3)
        Me.TLPControls.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TLPControls.Location = New System.Drawing.Point(0, 0)
        Me.TLPControls.Margin = New System.Windows.Forms.Padding(0)
        Me.TLPControls.Name = "TLPControls"
        Me.TLPControls.RowCount = 7
        Me.TLPFeedPriceAnalysis.SetRowSpan(Me.TLPControls, 4)
        Me.TLPControls.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 2.0!))
        Me.TLPControls.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TLPControls.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TLPControls.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TLPControls.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TLPControls.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TLPControls.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 2.0!))
        Me.TLPControls.Size = New System.Drawing.Size(220, 439)
        Me.TLPControls.TabIndex = 38
        '
        'cboFedTo
        '
        Me.cboFedTo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboFedTo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFedTo.FormattingEnabled = True
        Me.cboFedTo.Location = New System.Drawing.Point(76, 29)
        Me.cboFedTo.Margin = New System.Windows.Forms.Padding(2)
        Me.cboFedTo.Name = "cboFedTo"
        Me.cboFedTo.Size = New System.Drawing.Size(142, 25)
        Me.cboFedTo.TabIndex = 3
        '
        'lblFedTo
        '
        Me.lblFedTo.AutoSize = True
        Me.lblFedTo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFedTo.Location = New System.Drawing.Point(2, 29)
        Me.lblFedTo.Margin = New System.Windows.Forms.Padding(2)
        Me.lblFedTo.Name = "lblFedTo"
        Me.lblFedTo.Size = New System.Drawing.Size(70, 21)
        Me.lblFedTo.TabIndex = 2
        Me.lblFedTo.Text = "Cattle"
        Me.lblFedTo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboRecipe
        '
        Me.cboRecipe.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboRecipe.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRecipe.FormattingEnabled = True
        Me.cboRecipe.Location = New System.Drawing.Point(76, 4)
        Me.cboRecipe.Margin = New System.Windows.Forms.Padding(2)
        Me.cboRecipe.Name = "cboRecipe"
        Me.cboRecipe.Size = New System.Drawing.Size(142, 25)
        Me.cboRecipe.TabIndex = 1
        '
        'lblRecipe
        '
        Me.lblRecipe.AutoSize = True
        Me.lblRecipe.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblRecipe.Location = New System.Drawing.Point(2, 4)
        Me.lblRecipe.Margin = New System.Windows.Forms.Padding(2)
        Me.lblRecipe.Name = "lblRecipe"
        Me.lblRecipe.Size = New System.Drawing.Size(70, 21)
        Me.lblRecipe.TabIndex = 0
        Me.lblRecipe.Text = "Recipe"
        Me.lblRecipe.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TLPControlButtons
        '
        Me.TLPControlButtons.ColumnCount = 2
        Me.TLPControls.SetColumnSpan(Me.TLPControlButtons, 2)
        Me.TLPControlButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TLPControlButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TLPControlButtons.Controls.Add(Me.chkShowNutrients, 1, 2)
        Me.TLPControlButtons.Controls.Add(Me.lblShowNutrients, 0, 2)
        Me.TLPControlButtons.Controls.Add(Me.cboResultsDisplayType, 1, 0)
        Me.TLPControlButtons.Controls.Add(Me.lblResultsDisplayType, 0, 0)
        Me.TLPControlButtons.Controls.Add(Me.btnAnalyzeFeeds, 0, 4)
        Me.TLPControlButtons.Controls.Add(Me.btnPrint, 1, 4)
        Me.TLPControlButtons.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TLPControlButtons.Location = New System.Drawing.Point(2, 338)
        Me.TLPControlButtons.Margin = New System.Windows.Forms.Padding(2, 2, 0, 2)
        Me.TLPControlButtons.Name = "TLPControlButtons"
        Me.TLPControlButtons.RowCount = 5
        Me.TLPControlButtons.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TLPControlButtons.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TLPControlButtons.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TLPControlButtons.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TLPControlButtons.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TLPControlButtons.Size = New System.Drawing.Size(218, 96)
        Me.TLPControlButtons.TabIndex = 12
        '
        'cboResultsDisplayType
        '
        Me.cboResultsDisplayType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboResultsDisplayType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboResultsDisplayType.FormattingEnabled = True
        Me.cboResultsDisplayType.Location = New System.Drawing.Point(111, 1)
        Me.cboResultsDisplayType.Margin = New System.Windows.Forms.Padding(2, 1, 2, 2)
        Me.cboResultsDisplayType.Name = "cboResultsDisplayType"
        Me.cboResultsDisplayType.Size = New System.Drawing.Size(105, 25)
        Me.cboResultsDisplayType.TabIndex = 14
        '
        'lblResultsDisplayType
        '
        Me.lblResultsDisplayType.AutoSize = True
        Me.lblResultsDisplayType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblResultsDisplayType.Location = New System.Drawing.Point(3, 0)
        Me.lblResultsDisplayType.Margin = New System.Windows.Forms.Padding(3, 0, 3, 2)
        Me.lblResultsDisplayType.Name = "lblResultsDisplayType"
        Me.lblResultsDisplayType.Size = New System.Drawing.Size(103, 21)
        Me.lblResultsDisplayType.TabIndex = 13
        Me.lblResultsDisplayType.Text = "Results Display"
        Me.lblResultsDisplayType.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnAnalyzeFeeds
        '
        Me.btnAnalyzeFeeds.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnAnalyzeFeeds.Location = New System.Drawing.Point(4, 73)
        Me.btnAnalyzeFeeds.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.btnAnalyzeFeeds.Name = "btnAnalyzeFeeds"
        Me.btnAnalyzeFeeds.Size = New System.Drawing.Size(100, 23)
        Me.btnAnalyzeFeeds.TabIndex = 12
        Me.btnAnalyzeFeeds.Text = "Analyze"
        Me.btnAnalyzeFeeds.UseVisualStyleBackColor = True
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnPrint.Location = New System.Drawing.Point(113, 73)
        Me.btnPrint.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(100, 23)
        Me.btnPrint.TabIndex = 11
        Me.btnPrint.Text = "Print"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'frmFeedPricingAnalysis
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(949, 439)
        Me.Controls.Add(Me.TLPFeedPriceAnalysis)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmFeedPricingAnalysis"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Feed Pricing Analysis"
        CType(Me.fpsFeeds, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpsvFeeds, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TLPFeedPriceAnalysis.ResumeLayout(False)
        Me.TLPFeedPriceAnalysisResults.ResumeLayout(False)
        Me.TLPFeedPriceAnalysisResults.PerformLayout()
        Me.TLPControls.ResumeLayout(False)
        Me.TLPControls.PerformLayout()
        Me.TLPControlButtons.ResumeLayout(False)
        Me.TLPControlButtons.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class

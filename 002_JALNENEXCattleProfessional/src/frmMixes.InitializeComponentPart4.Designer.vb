Partial Class frmMixes
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMixes))
        Me.lblNumDecPlaces_MF.Name = "lblNumDecPlaces_MF"
        Me.lblNumDecPlaces_MF.Size = New System.Drawing.Size(187, 24)
        Me.lblNumDecPlaces_MF.TabIndex = 18
        Me.lblNumDecPlaces_MF.Text = "Number of Decimal Places"
        Me.lblNumDecPlaces_MF.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tlpMixFormulationReport_Upper.SetColumnSpan(Me.cboOrder_MF, 4)
        Me.cboOrder_MF.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboOrder_MF.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOrder_MF.Enabled = False
        Me.cboOrder_MF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboOrder_MF.FormattingEnabled = True
        Me.cboOrder_MF.Items.AddRange(New Object() {"Ascending", "Descending"})
        Me.cboOrder_MF.Location = New System.Drawing.Point(161, 178)
        Me.cboOrder_MF.Margin = New System.Windows.Forms.Padding(5, 6, 9, 5)
        Me.cboOrder_MF.Name = "cboOrder_MF"
        Me.cboOrder_MF.Size = New System.Drawing.Size(142, 24)
        Me.cboOrder_MF.TabIndex = 6
        '
        'lblOrder_MF
        '
        Me.lblOrder_MF.AutoSize = True
        Me.tlpMixFormulationReport_Upper.SetColumnSpan(Me.lblOrder_MF, 2)
        Me.lblOrder_MF.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblOrder_MF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOrder_MF.Location = New System.Drawing.Point(82, 176)
        Me.lblOrder_MF.Margin = New System.Windows.Forms.Padding(4, 4, 9, 4)
        Me.lblOrder_MF.Name = "lblOrder_MF"
        Me.lblOrder_MF.Size = New System.Drawing.Size(65, 24)
        Me.lblOrder_MF.TabIndex = 5
        Me.lblOrder_MF.Text = "Order"
        Me.lblOrder_MF.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboSortBy_MF
        '
        Me.tlpMixFormulationReport_Upper.SetColumnSpan(Me.cboSortBy_MF, 4)
        Me.cboSortBy_MF.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboSortBy_MF.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSortBy_MF.Enabled = False
        Me.cboSortBy_MF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSortBy_MF.FormattingEnabled = True
        Me.cboSortBy_MF.Items.AddRange(New Object() {"Feed Name", "Dry Matter Amount", "As-Fed Amount"})
        Me.cboSortBy_MF.Location = New System.Drawing.Point(161, 142)
        Me.cboSortBy_MF.Margin = New System.Windows.Forms.Padding(5, 6, 9, 5)
        Me.cboSortBy_MF.Name = "cboSortBy_MF"
        Me.cboSortBy_MF.Size = New System.Drawing.Size(142, 24)
        Me.cboSortBy_MF.TabIndex = 4
        '
        'lblSortBy_MF
        '
        Me.lblSortBy_MF.AutoSize = True
        Me.tlpMixFormulationReport_Upper.SetColumnSpan(Me.lblSortBy_MF, 2)
        Me.lblSortBy_MF.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSortBy_MF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSortBy_MF.Location = New System.Drawing.Point(82, 140)
        Me.lblSortBy_MF.Margin = New System.Windows.Forms.Padding(4, 4, 9, 4)
        Me.lblSortBy_MF.Name = "lblSortBy_MF"
        Me.lblSortBy_MF.Size = New System.Drawing.Size(65, 24)
        Me.lblSortBy_MF.TabIndex = 3
        Me.lblSortBy_MF.Text = "Sort By"
        Me.lblSortBy_MF.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 2
        Me.tlpMixFormulationReportOptions.SetColumnSpan(Me.TableLayoutPanel4, 3)
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 49.99998!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.00002!))
        Me.TableLayoutPanel4.Controls.Add(Me.chkMixNotes_MF, 0, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.txtNotes_MF, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.btnCancelNote_MF, 1, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.btnSaveNote_MF, 0, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.lblNotes_MF, 0, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(0, 340)
        Me.TableLayoutPanel4.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 6
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 8.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 8.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(400, 158)
        Me.TableLayoutPanel4.TabIndex = 29
        '
        'chkMixNotes_MF
        '
        Me.chkMixNotes_MF.AutoSize = True
        Me.chkMixNotes_MF.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.TableLayoutPanel4.SetColumnSpan(Me.chkMixNotes_MF, 2)
        Me.chkMixNotes_MF.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkMixNotes_MF.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkMixNotes_MF.Location = New System.Drawing.Point(111, 120)
        Me.chkMixNotes_MF.Margin = New System.Windows.Forms.Padding(111, 2, 111, 2)
        Me.chkMixNotes_MF.Name = "chkMixNotes_MF"
        Me.chkMixNotes_MF.Size = New System.Drawing.Size(178, 28)
        Me.chkMixNotes_MF.TabIndex = 29
        Me.chkMixNotes_MF.Text = "Include Mix Notes"
        Me.chkMixNotes_MF.UseVisualStyleBackColor = True
        '
        'txtNotes_MF
        '
        Me.TableLayoutPanel4.SetColumnSpan(Me.txtNotes_MF, 2)
        Me.txtNotes_MF.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtNotes_MF.Location = New System.Drawing.Point(4, 32)
        Me.txtNotes_MF.Margin = New System.Windows.Forms.Padding(4)
        Me.txtNotes_MF.Multiline = True
        Me.txtNotes_MF.Name = "txtNotes_MF"
        Me.txtNotes_MF.Size = New System.Drawing.Size(392, 42)
        Me.txtNotes_MF.TabIndex = 28
        '
        'btnCancelNote_MF
        '
        Me.btnCancelNote_MF.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnCancelNote_MF.Location = New System.Drawing.Point(235, 82)
        Me.btnCancelNote_MF.Margin = New System.Windows.Forms.Padding(36, 4, 36, 4)
        Me.btnCancelNote_MF.Name = "btnCancelNote_MF"
        Me.btnCancelNote_MF.Size = New System.Drawing.Size(129, 24)
        Me.btnCancelNote_MF.TabIndex = 27
        Me.btnCancelNote_MF.Text = "Cancel"
        Me.btnCancelNote_MF.UseVisualStyleBackColor = True
        '
        'btnSaveNote_MF
        '
        Me.btnSaveNote_MF.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnSaveNote_MF.Location = New System.Drawing.Point(36, 82)
        Me.btnSaveNote_MF.Margin = New System.Windows.Forms.Padding(36, 4, 36, 4)
        Me.btnSaveNote_MF.Name = "btnSaveNote_MF"
        Me.btnSaveNote_MF.Size = New System.Drawing.Size(127, 24)
        Me.btnSaveNote_MF.TabIndex = 26
        Me.btnSaveNote_MF.Text = "Save"
        Me.btnSaveNote_MF.UseVisualStyleBackColor = True
        '
        'lblNotes_MF
        '
        Me.lblNotes_MF.AutoSize = True
        Me.TableLayoutPanel4.SetColumnSpan(Me.lblNotes_MF, 2)
        Me.lblNotes_MF.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblNotes_MF.Location = New System.Drawing.Point(4, 4)
        Me.lblNotes_MF.Margin = New System.Windows.Forms.Padding(4)
        Me.lblNotes_MF.Name = "lblNotes_MF"
        Me.lblNotes_MF.Size = New System.Drawing.Size(392, 20)
        Me.lblNotes_MF.TabIndex = 30
        Me.lblNotes_MF.Text = "Notes"
        Me.lblNotes_MF.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.picSecondaryLogo_MF)
        Me.Panel1.Controls.Add(Me.picLogo_MF)
        Me.Panel1.Controls.Add(Me.PrintPreview_MF)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(400, 0)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1001, 498)
        Me.Panel1.TabIndex = 3
        '
        'picSecondaryLogo_MF
        '
        Me.picSecondaryLogo_MF.Location = New System.Drawing.Point(354, 206)
        Me.picSecondaryLogo_MF.Margin = New System.Windows.Forms.Padding(4)
        Me.picSecondaryLogo_MF.Name = "picSecondaryLogo_MF"
        Me.picSecondaryLogo_MF.Size = New System.Drawing.Size(111, 98)
        Me.picSecondaryLogo_MF.TabIndex = 24
        Me.picSecondaryLogo_MF.TabStop = False
        Me.picSecondaryLogo_MF.Visible = False
        '
        'picLogo_MF
        '
        Me.picLogo_MF.Location = New System.Drawing.Point(124, 106)
        Me.picLogo_MF.Margin = New System.Windows.Forms.Padding(4)
        Me.picLogo_MF.Name = "picLogo_MF"
        Me.picLogo_MF.Size = New System.Drawing.Size(113, 87)
        Me.picLogo_MF.TabIndex = 23
        Me.picLogo_MF.TabStop = False
        Me.picLogo_MF.Visible = False
        '
        'PrintPreview_MF
        '
        Me.PrintPreview_MF.AvailablePreviewActions = CType(1937243954, C1.Win.C1Preview.C1PreviewActionFlags)
        Me.PrintPreview_MF.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrintPreview_MF.Location = New System.Drawing.Point(0, 0)
        Me.PrintPreview_MF.Margin = New System.Windows.Forms.Padding(4)
        Me.PrintPreview_MF.Name = "PrintPreview_MF"
        Me.PrintPreview_MF.NavigationPanelVisible = False
        Me.PrintPreview_MF.PreviewPane.Document = Me.Doc
        Me.PrintPreview_MF.PreviewPane.ExportOptions.Content = New C1.Win.C1Preview.ExporterOptions() {New C1.Win.C1Preview.ExporterOptions("PdfExportProvider", "C1.C1Preview.Export.PdfOptionsForm", True, True, False)}
        Me.PrintPreview_MF.PreviewPane.ExportOptions.DefaultFormatKey = "PdfExportProvider"
        Me.PrintPreview_MF.PreviewPane.IntegrateExternalTools = True
        Me.PrintPreview_MF.PreviewPane.ShowPageOutline = False
        Me.PrintPreview_MF.PreviewPane.ShowRulers = C1.Win.C1Preview.ShowRulersFlags.None
        Me.PrintPreview_MF.PreviewPane.TabIndex = 0
        Me.PrintPreview_MF.Size = New System.Drawing.Size(1001, 498)
        Me.PrintPreview_MF.TabIndex = 25
        Me.PrintPreview_MF.Text = "C1PrintPreviewControl1"
        Me.PrintPreview_MF.ToolBars.File.Open.Image = CType(resources.GetObject("PrintPreview_MF.ToolBars.File.Open.Image"), System.Drawing.Image)
        Me.PrintPreview_MF.ToolBars.File.Open.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintPreview_MF.ToolBars.File.Open.Name = "btnFileOpen"
        Me.PrintPreview_MF.ToolBars.File.Open.Size = New System.Drawing.Size(32, 22)
        Me.PrintPreview_MF.ToolBars.File.Open.Tag = "C1PreviewActionEnum.FileOpen"
        Me.PrintPreview_MF.ToolBars.File.Open.ToolTipText = "Open File"
        Me.PrintPreview_MF.ToolBars.File.Open.Visible = False
        Me.PrintPreview_MF.ToolBars.File.Parameters.Image = CType(resources.GetObject("PrintPreview_MF.ToolBars.File.Parameters.Image"), System.Drawing.Image)
        Me.PrintPreview_MF.ToolBars.File.Parameters.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintPreview_MF.ToolBars.File.Parameters.Name = "btnParameters"
        Me.PrintPreview_MF.ToolBars.File.Parameters.Size = New System.Drawing.Size(29, 24)
        Me.PrintPreview_MF.ToolBars.File.Parameters.Tag = "C1PreviewActionEnum.Parameters"
        Me.PrintPreview_MF.ToolBars.File.Parameters.ToolTipText = "Report Parameters"
        Me.PrintPreview_MF.ToolBars.File.Parameters.Visible = False
        Me.PrintPreview_MF.ToolBars.File.Print.Image = CType(resources.GetObject("PrintPreview_MF.ToolBars.File.Print.Image"), System.Drawing.Image)
        Me.PrintPreview_MF.ToolBars.File.Print.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintPreview_MF.ToolBars.File.Print.Name = "btnPrint"
        Me.PrintPreview_MF.ToolBars.File.Print.Size = New System.Drawing.Size(29, 24)
        Me.PrintPreview_MF.ToolBars.File.Print.Tag = "C1PreviewActionEnum.Print"
        Me.PrintPreview_MF.ToolBars.File.Print.ToolTipText = "Print"
        Me.PrintPreview_MF.ToolBars.File.PrintLayout.Image = CType(resources.GetObject("PrintPreview_MF.ToolBars.File.PrintLayout.Image"), System.Drawing.Image)
        Me.PrintPreview_MF.ToolBars.File.PrintLayout.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintPreview_MF.ToolBars.File.PrintLayout.Name = "btnPrintLayout"
        Me.PrintPreview_MF.ToolBars.File.PrintLayout.Size = New System.Drawing.Size(29, 24)
        Me.PrintPreview_MF.ToolBars.File.PrintLayout.Tag = "C1PreviewActionEnum.PrintLayout"
        Me.PrintPreview_MF.ToolBars.File.PrintLayout.ToolTipText = "Print Layout"
        Me.PrintPreview_MF.ToolBars.File.PrintLayout.Visible = False
        Me.PrintPreview_MF.ToolBars.File.Reflow.Image = CType(resources.GetObject("PrintPreview_MF.ToolBars.File.Reflow.Image"), System.Drawing.Image)
        Me.PrintPreview_MF.ToolBars.File.Reflow.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintPreview_MF.ToolBars.File.Reflow.Name = "btnReflow"
        Me.PrintPreview_MF.ToolBars.File.Reflow.Size = New System.Drawing.Size(23, 22)
        Me.PrintPreview_MF.ToolBars.File.Reflow.Tag = "C1PreviewActionEnum.Reflow"
        Me.PrintPreview_MF.ToolBars.File.Reflow.ToolTipText = "Reflow"
        Me.PrintPreview_MF.ToolBars.File.Reflow.Visible = False
        Me.PrintPreview_MF.ToolBars.File.Stop.Image = CType(resources.GetObject("PrintPreview_MF.ToolBars.File.Stop.Image"), System.Drawing.Image)
        Me.PrintPreview_MF.ToolBars.File.Stop.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintPreview_MF.ToolBars.File.Stop.Name = "btnStop"
        Me.PrintPreview_MF.ToolBars.File.Stop.Size = New System.Drawing.Size(29, 24)
        Me.PrintPreview_MF.ToolBars.File.Stop.Tag = "C1PreviewActionEnum.Stop"
        Me.PrintPreview_MF.ToolBars.File.Stop.ToolTipText = "Stop"
        Me.PrintPreview_MF.ToolBars.File.Stop.Visible = False
        Me.PrintPreview_MF.ToolBars.Navigation.GoFirst.Image = CType(resources.GetObject("PrintPreview_MF.ToolBars.Navigation.GoFirst.Image"), System.Drawing.Image)
        Me.PrintPreview_MF.ToolBars.Navigation.GoFirst.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintPreview_MF.ToolBars.Navigation.GoFirst.Name = "btnGoFirst"
        Me.PrintPreview_MF.ToolBars.Navigation.GoFirst.Size = New System.Drawing.Size(29, 24)
        Me.PrintPreview_MF.ToolBars.Navigation.GoFirst.Tag = "C1PreviewActionEnum.GoFirst"
        Me.PrintPreview_MF.ToolBars.Navigation.GoFirst.ToolTipText = "Go To First Page"
        Me.PrintPreview_MF.ToolBars.Navigation.GoLast.Image = CType(resources.GetObject("PrintPreview_MF.ToolBars.Navigation.GoLast.Image"), System.Drawing.Image)
        Me.PrintPreview_MF.ToolBars.Navigation.GoLast.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintPreview_MF.ToolBars.Navigation.GoLast.Name = "btnGoLast"
        Me.PrintPreview_MF.ToolBars.Navigation.GoLast.Size = New System.Drawing.Size(29, 24)
        Me.PrintPreview_MF.ToolBars.Navigation.GoLast.Tag = "C1PreviewActionEnum.GoLast"
        Me.PrintPreview_MF.ToolBars.Navigation.GoLast.ToolTipText = "Go To Last Page"
        Me.PrintPreview_MF.ToolBars.Navigation.GoNext.Image = CType(resources.GetObject("PrintPreview_MF.ToolBars.Navigation.GoNext.Image"), System.Drawing.Image)
        Me.PrintPreview_MF.ToolBars.Navigation.GoNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintPreview_MF.ToolBars.Navigation.GoNext.Name = "btnGoNext"
        Me.PrintPreview_MF.ToolBars.Navigation.GoNext.Size = New System.Drawing.Size(29, 24)
        Me.PrintPreview_MF.ToolBars.Navigation.GoNext.Tag = "C1PreviewActionEnum.GoNext"
        Me.PrintPreview_MF.ToolBars.Navigation.GoNext.ToolTipText = "Go To Next Page"
        Me.PrintPreview_MF.ToolBars.Navigation.GoPrev.Image = CType(resources.GetObject("PrintPreview_MF.ToolBars.Navigation.GoPrev.Image"), System.Drawing.Image)
        Me.PrintPreview_MF.ToolBars.Navigation.GoPrev.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintPreview_MF.ToolBars.Navigation.GoPrev.Name = "btnGoPrev"
        Me.PrintPreview_MF.ToolBars.Navigation.GoPrev.Size = New System.Drawing.Size(29, 24)
        Me.PrintPreview_MF.ToolBars.Navigation.GoPrev.Tag = "C1PreviewActionEnum.GoPrev"
        Me.PrintPreview_MF.ToolBars.Navigation.GoPrev.ToolTipText = "Go To Previous Page"
        Me.PrintPreview_MF.ToolBars.Navigation.HistoryNext.Image = CType(resources.GetObject("PrintPreview_MF.ToolBars.Navigation.HistoryNext.Image"), System.Drawing.Image)
        Me.PrintPreview_MF.ToolBars.Navigation.HistoryNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintPreview_MF.ToolBars.Navigation.HistoryNext.Name = "btnHistoryNext"
        Me.PrintPreview_MF.ToolBars.Navigation.HistoryNext.Size = New System.Drawing.Size(39, 24)
        Me.PrintPreview_MF.ToolBars.Navigation.HistoryNext.Tag = "C1PreviewActionEnum.HistoryNext"
        Me.PrintPreview_MF.ToolBars.Navigation.HistoryNext.ToolTipText = "Next View"
        Me.PrintPreview_MF.ToolBars.Navigation.HistoryPrev.Image = CType(resources.GetObject("PrintPreview_MF.ToolBars.Navigation.HistoryPrev.Image"), System.Drawing.Image)
        Me.PrintPreview_MF.ToolBars.Navigation.HistoryPrev.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintPreview_MF.ToolBars.Navigation.HistoryPrev.Name = "btnHistoryPrev"
        Me.PrintPreview_MF.ToolBars.Navigation.HistoryPrev.Size = New System.Drawing.Size(39, 24)
        Me.PrintPreview_MF.ToolBars.Navigation.HistoryPrev.Tag = "C1PreviewActionEnum.HistoryPrev"
        Me.PrintPreview_MF.ToolBars.Navigation.HistoryPrev.ToolTipText = "Previous View"
        Me.PrintPreview_MF.ToolBars.Navigation.NavigationPane.Image = CType(resources.GetObject("PrintPreview_MF.ToolBars.Navigation.NavigationPane.Image"), System.Drawing.Image)
        Me.PrintPreview_MF.ToolBars.Navigation.NavigationPane.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintPreview_MF.ToolBars.Navigation.NavigationPane.Name = "btnNavigationPane"
        Me.PrintPreview_MF.ToolBars.Navigation.NavigationPane.Size = New System.Drawing.Size(29, 26)
        Me.PrintPreview_MF.ToolBars.Navigation.NavigationPane.Tag = "C1PreviewActionEnum.NavigationPane"
        Me.PrintPreview_MF.ToolBars.Navigation.NavigationPane.ToolTipText = "Navigation Pane"
        Me.PrintPreview_MF.ToolBars.Navigation.NavigationPane.Visible = False
        Me.PrintPreview_MF.ToolBars.Navigation.ToolStrip.Dock = System.Windows.Forms.DockStyle.None
        Me.PrintPreview_MF.ToolBars.Navigation.ToolStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.PrintPreview_MF.ToolBars.Navigation.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PrintPreview_MF.ToolBars.Navigation.NavigationPane, Me.PrintPreview_MF.ToolBars.Navigation.PageNo, Me.PrintPreview_MF.ToolBars.Navigation.GoFirst, Me.PrintPreview_MF.ToolBars.Navigation.GoPrev, Me.PrintPreview_MF.ToolBars.Navigation.LblPage, Me.PrintPreview_MF.ToolBars.Navigation.LblOfPages, Me.PrintPreview_MF.ToolBars.Navigation.GoNext, Me.PrintPreview_MF.ToolBars.Navigation.GoLast, Me.PrintPreview_MF.ToolBars.Navigation.HistoryPrev, Me.PrintPreview_MF.ToolBars.Navigation.HistoryNext})
        Me.PrintPreview_MF.ToolBars.Navigation.ToolStrip.Location = New System.Drawing.Point(278, 0)
        Me.PrintPreview_MF.ToolBars.Navigation.ToolStrip.Name = "navigationStrip"
        Me.PrintPreview_MF.ToolBars.Navigation.ToolStrip.Size = New System.Drawing.Size(331, 27)
        Me.PrintPreview_MF.ToolBars.Navigation.ToolStrip.TabIndex = 2
        Me.PrintPreview_MF.ToolBars.Navigation.ToolTipPageNo = Nothing
        Me.PrintPreview_MF.ToolBars.Search.CloseSearch.Image = CType(resources.GetObject("PrintPreview_MF.ToolBars.Search.CloseSearch.Image"), System.Drawing.Image)
        Me.PrintPreview_MF.ToolBars.Search.CloseSearch.Name = "btnCloseSearch"
        Me.PrintPreview_MF.ToolBars.Search.CloseSearch.Size = New System.Drawing.Size(23, 22)
        Me.PrintPreview_MF.ToolBars.Search.CloseSearch.Tag = "C1PreviewActionEnum.CloseSearch"
        Me.PrintPreview_MF.ToolBars.Search.CloseSearch.ToolTipText = "Close"
        Me.PrintPreview_MF.ToolBars.Search.CloseSearch.Visible = False
        Me.PrintPreview_MF.ToolBars.Search.MatchCase.Name = "btnMatchCase"
        Me.PrintPreview_MF.ToolBars.Search.MatchCase.Size = New System.Drawing.Size(107, 22)
        Me.PrintPreview_MF.ToolBars.Search.MatchCase.Tag = "C1PreviewActionEnum.MatchCase"
        Me.PrintPreview_MF.ToolBars.Search.MatchCase.Text = "Match Case"
        Me.PrintPreview_MF.ToolBars.Search.MatchCase.ToolTipText = "Search with case sensitivity"
        Me.PrintPreview_MF.ToolBars.Search.MatchCase.Visible = False
        Me.PrintPreview_MF.ToolBars.Search.MatchWholeWord.Name = "btnMatchWholeWord"
        Me.PrintPreview_MF.ToolBars.Search.MatchWholeWord.Size = New System.Drawing.Size(77, 22)
        Me.PrintPreview_MF.ToolBars.Search.MatchWholeWord.Tag = "C1PreviewActionEnum.MatchWholeWord"
        Me.PrintPreview_MF.ToolBars.Search.MatchWholeWord.Text = "Whole Word"
        Me.PrintPreview_MF.ToolBars.Search.MatchWholeWord.ToolTipText = "Match whole word only"
        Me.PrintPreview_MF.ToolBars.Search.MatchWholeWord.Visible = False
        Me.PrintPreview_MF.ToolBars.Search.SearchLabel.Name = "lblSearch"
        Me.PrintPreview_MF.ToolBars.Search.SearchLabel.Size = New System.Drawing.Size(50, 22)
        Me.PrintPreview_MF.ToolBars.Search.SearchLabel.Tag = "C1PreviewActionEnum.SearchLabel"
        Me.PrintPreview_MF.ToolBars.Search.SearchLabel.Text = "Find:"
        Me.PrintPreview_MF.ToolBars.Search.SearchLabel.Visible = False
        Me.PrintPreview_MF.ToolBars.Search.SearchNext.Image = CType(resources.GetObject("PrintPreview_MF.ToolBars.Search.SearchNext.Image"), System.Drawing.Image)
        Me.PrintPreview_MF.ToolBars.Search.SearchNext.Name = "btnSearchNext"
        Me.PrintPreview_MF.ToolBars.Search.SearchNext.Size = New System.Drawing.Size(23, 22)
        Me.PrintPreview_MF.ToolBars.Search.SearchNext.Tag = "C1PreviewActionEnum.SearchNext"
        Me.PrintPreview_MF.ToolBars.Search.SearchNext.ToolTipText = "Search Next"
        Me.PrintPreview_MF.ToolBars.Search.SearchNext.Visible = False
        Me.PrintPreview_MF.ToolBars.Search.SearchPrevious.Image = CType(resources.GetObject("PrintPreview_MF.ToolBars.Search.SearchPrevious.Image"), System.Drawing.Image)
        Me.PrintPreview_MF.ToolBars.Search.SearchPrevious.Name = "btnSearchPrevious"
        Me.PrintPreview_MF.ToolBars.Search.SearchPrevious.Size = New System.Drawing.Size(23, 22)
        Me.PrintPreview_MF.ToolBars.Search.SearchPrevious.Tag = "C1PreviewActionEnum.SearchPrevious"
        Me.PrintPreview_MF.ToolBars.Search.SearchPrevious.ToolTipText = "Search Previous"
        Me.PrintPreview_MF.ToolBars.Search.SearchPrevious.Visible = False
        Me.PrintPreview_MF.ToolBars.Search.SearchText.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.PrintPreview_MF.ToolBars.Search.SearchText.Name = "txtSearchText"
        Me.PrintPreview_MF.ToolBars.Search.SearchText.Size = New System.Drawing.Size(200, 25)
        Me.PrintPreview_MF.ToolBars.Search.SearchText.Tag = "C1PreviewActionEnum.SearchText"
        Me.PrintPreview_MF.ToolBars.Search.SearchText.Visible = False
        Me.PrintPreview_MF.ToolBars.Search.ToolStrip.Dock = System.Windows.Forms.DockStyle.None
        Me.PrintPreview_MF.ToolBars.Search.ToolStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.PrintPreview_MF.ToolBars.Search.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PrintPreview_MF.ToolBars.Search.SearchLabel, Me.PrintPreview_MF.ToolBars.Search.SearchText, Me.PrintPreview_MF.ToolBars.Search.SearchNext, Me.PrintPreview_MF.ToolBars.Search.SearchPrevious, Me.PrintPreview_MF.ToolBars.Search.MatchCase, Me.PrintPreview_MF.ToolBars.Search.MatchWholeWord, Me.PrintPreview_MF.ToolBars.Search.CloseSearch})
        Me.PrintPreview_MF.ToolBars.Search.ToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.PrintPreview_MF.ToolBars.Search.ToolStrip.Name = "searchStrip"
        Me.PrintPreview_MF.ToolBars.Search.ToolStrip.Size = New System.Drawing.Size(444, 25)
        Me.PrintPreview_MF.ToolBars.Search.ToolStrip.TabIndex = 6
        Me.PrintPreview_MF.ToolBars.Search.ToolStrip.Tag = "C1PreviewSearchToolStrip"
        Me.PrintPreview_MF.ToolBars.Search.ToolStrip.Visible = False
        Me.PrintPreview_MF.ToolBars.Text.Find.Image = CType(resources.GetObject("PrintPreview_MF.ToolBars.Text.Find.Image"), System.Drawing.Image)
        Me.PrintPreview_MF.ToolBars.Text.Find.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintPreview_MF.ToolBars.Text.Find.Name = "btnFind"
        Me.PrintPreview_MF.ToolBars.Text.Find.Size = New System.Drawing.Size(29, 24)
        Me.PrintPreview_MF.ToolBars.Text.Find.Tag = "C1PreviewActionEnum.Find"
        Me.PrintPreview_MF.ToolBars.Text.Find.ToolTipText = "Find Text"
        Me.PrintPreview_MF.ToolBars.Text.Hand.Image = CType(resources.GetObject("PrintPreview_MF.ToolBars.Text.Hand.Image"), System.Drawing.Image)
        Me.PrintPreview_MF.ToolBars.Text.Hand.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintPreview_MF.ToolBars.Text.Hand.Name = "btnHandTool"
        Me.PrintPreview_MF.ToolBars.Text.Hand.Size = New System.Drawing.Size(29, 24)
        Me.PrintPreview_MF.ToolBars.Text.Hand.Tag = "C1PreviewActionEnum.HandTool"
        Me.PrintPreview_MF.ToolBars.Text.Hand.ToolTipText = "Hand Tool"
        Me.PrintPreview_MF.ToolBars.Zoom.ToolStrip.Dock = System.Windows.Forms.DockStyle.None
        Me.PrintPreview_MF.ToolBars.Zoom.ToolStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.PrintPreview_MF.ToolBars.Zoom.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PrintPreview_MF.ToolBars.Zoom.ZoomTool, Me.PrintPreview_MF.ToolBars.Zoom.ZoomOut, Me.PrintPreview_MF.ToolBars.Zoom.ZoomFactor, Me.PrintPreview_MF.ToolBars.Zoom.ZoomIn, Me.PrintPreview_MF.ToolBars.Zoom.DropZoomFactor})
        Me.PrintPreview_MF.ToolBars.Zoom.ToolStrip.Location = New System.Drawing.Point(104, 0)
        Me.PrintPreview_MF.ToolBars.Zoom.ToolStrip.Name = "zoomStrip"
        Me.PrintPreview_MF.ToolBars.Zoom.ToolStrip.Size = New System.Drawing.Size(174, 27)
        Me.PrintPreview_MF.ToolBars.Zoom.ToolStrip.TabIndex = 1
        Me.PrintPreview_MF.ToolBars.Zoom.ToolTipToolZoomIn = Nothing
        Me.PrintPreview_MF.ToolBars.Zoom.ToolTipToolZoomOut = Nothing
        Me.PrintPreview_MF.ToolBars.Zoom.ToolTipZoomFactor = Nothing
        Me.PrintPreview_MF.ToolBars.Zoom.ZoomInTool.Image = CType(resources.GetObject("PrintPreview_MF.ToolBars.Zoom.ZoomInTool.Image"), System.Drawing.Image)
        Me.PrintPreview_MF.ToolBars.Zoom.ZoomInTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintPreview_MF.ToolBars.Zoom.ZoomInTool.Name = "itemZoomInTool"
        Me.PrintPreview_MF.ToolBars.Zoom.ZoomInTool.Size = New System.Drawing.Size(193, 26)
        Me.PrintPreview_MF.ToolBars.Zoom.ZoomInTool.Tag = "C1PreviewActionEnum.ZoomInTool"
        Me.PrintPreview_MF.ToolBars.Zoom.ZoomInTool.Text = "Zoom In Tool"
        Me.PrintPreview_MF.ToolBars.Zoom.ZoomOutTool.Image = CType(resources.GetObject("PrintPreview_MF.ToolBars.Zoom.ZoomOutTool.Image"), System.Drawing.Image)
        Me.PrintPreview_MF.ToolBars.Zoom.ZoomOutTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintPreview_MF.ToolBars.Zoom.ZoomOutTool.Name = "itemZoomOutTool"
        Me.PrintPreview_MF.ToolBars.Zoom.ZoomOutTool.Size = New System.Drawing.Size(193, 26)
        Me.PrintPreview_MF.ToolBars.Zoom.ZoomOutTool.Tag = "C1PreviewActionEnum.ZoomOutTool"
        Me.PrintPreview_MF.ToolBars.Zoom.ZoomOutTool.Text = "Zoom Out Tool"
        '
        'tbpPreview
        '
        Me.tbpPreview.Controls.Add(Me.tlpPreview)
        Me.tbpPreview.Location = New System.Drawing.Point(4, 32)
        Me.tbpPreview.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tbpPreview.Name = "tbpPreview"
        Me.tbpPreview.Size = New System.Drawing.Size(1401, 498)
        Me.tbpPreview.TabIndex = 6
        Me.tbpPreview.Tag = "Preview"
        Me.tbpPreview.Text = "Preview"
        Me.tbpPreview.UseVisualStyleBackColor = True
        '
        'tlpPreview
        '
        Me.tlpPreview.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tlpPreview.ColumnCount = 5
        Me.tlpPreview.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 2.0!))
        Me.tlpPreview.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 46.0!))
        Me.tlpPreview.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 2.0!))
        Me.tlpPreview.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 48.0!))
        Me.tlpPreview.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 2.0!))
        Me.tlpPreview.Controls.Add(Me.tlpPreviewRation, 1, 0)
        Me.tlpPreview.Controls.Add(Me.fpRecipe, 1, 1)
        Me.tlpPreview.Controls.Add(Me.fpOutputs, 3, 0)
        Me.tlpPreview.Controls.Add(Me.lblPreviewWarning, 0, 2)
        Me.tlpPreview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpPreview.Location = New System.Drawing.Point(0, 0)
        Me.tlpPreview.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tlpPreview.Name = "tlpPreview"
        Me.tlpPreview.RowCount = 3
        Me.tlpPreview.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 48.0!))
        Me.tlpPreview.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpPreview.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpPreview.Size = New System.Drawing.Size(1401, 498)
        Me.tlpPreview.TabIndex = 0
        '
        'tlpPreviewRation
        '
        Me.tlpPreviewRation.ColumnCount = 2
        Me.tlpPreviewRation.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.tlpPreviewRation.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpPreviewRation.Controls.Add(Me.lblRation, 0, 0)
        Me.tlpPreviewRation.Controls.Add(Me.cboRation, 1, 0)
        Me.tlpPreviewRation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpPreviewRation.Location = New System.Drawing.Point(28, 0)
        Me.tlpPreviewRation.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpPreviewRation.Name = "tlpPreviewRation"
        Me.tlpPreviewRation.RowCount = 1
        Me.tlpPreviewRation.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpPreviewRation.Size = New System.Drawing.Size(644, 48)
        Me.tlpPreviewRation.TabIndex = 0
        '
        'lblRation
        '
        Me.lblRation.AutoSize = True
        Me.lblRation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblRation.Location = New System.Drawing.Point(4, 4)
        Me.lblRation.Margin = New System.Windows.Forms.Padding(4)
        Me.lblRation.Name = "lblRation"
        Me.lblRation.Size = New System.Drawing.Size(72, 40)
        Me.lblRation.TabIndex = 0
        Me.lblRation.Text = "Ration"
        Me.lblRation.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboRation
        '
        Me.cboRation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboRation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRation.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboRation.FormattingEnabled = True
        Me.cboRation.Location = New System.Drawing.Point(83, 13)
        Me.cboRation.Margin = New System.Windows.Forms.Padding(3, 13, 18, 2)
        Me.cboRation.Name = "cboRation"
        Me.cboRation.Size = New System.Drawing.Size(543, 25)
        Me.cboRation.TabIndex = 1
        '
        'fpRecipe
        '
        Me.fpRecipe.AccessibleDescription = ""
        Me.fpRecipe.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fpRecipe.Location = New System.Drawing.Point(31, 50)
        Me.fpRecipe.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.fpRecipe.Name = "fpRecipe"
        Me.fpRecipe.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.fpRecipe_Sheet1})
        Me.fpRecipe.Size = New System.Drawing.Size(638, 406)
        Me.fpRecipe.TabIndex = 1
        Me.fpRecipe.Visible = False
        '
        'fpRecipe_Sheet1
        '
        Me.fpRecipe_Sheet1.Reset()
        Me.fpRecipe_Sheet1.SheetName = "Sheet1"
        'Formulas and custom names must be loaded with R1C1 reference style
        Me.fpRecipe_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.fpRecipe_Sheet1.ColumnFooter.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpRecipe_Sheet1.ColumnFooter.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpRecipe_Sheet1.ColumnFooterSheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.fpRecipe_Sheet1.ColumnFooterSheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpRecipe_Sheet1.ColumnHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.fpRecipe_Sheet1.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpRecipe_Sheet1.ColumnHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpRecipe_Sheet1.FilterBarHeaderStyle.BackColor = System.Drawing.Color.Empty
        Me.fpRecipe_Sheet1.FilterBarHeaderStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpRecipe_Sheet1.RowHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.fpRecipe_Sheet1.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpRecipe_Sheet1.RowHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpRecipe_Sheet1.Rows.Default.Height = 21.0!
        Me.fpRecipe_Sheet1.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Range
        Me.fpRecipe_Sheet1.SheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.fpRecipe_Sheet1.SheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpRecipe_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'fpOutputs
        '
        Me.fpOutputs.AccessibleDescription = ""
        Me.fpOutputs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fpOutputs.Location = New System.Drawing.Point(703, 2)
        Me.fpOutputs.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.fpOutputs.Name = "fpOutputs"
        Me.tlpPreview.SetRowSpan(Me.fpOutputs, 2)
        Me.fpOutputs.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.fpOutputs_Sheet1})
        Me.fpOutputs.Size = New System.Drawing.Size(666, 454)
        Me.fpOutputs.TabIndex = 2
        Me.fpOutputs.Visible = False
        '
        'fpOutputs_Sheet1
        '
        Me.fpOutputs_Sheet1.Reset()
        Me.fpOutputs_Sheet1.SheetName = "Sheet1"
        'Formulas and custom names must be loaded with R1C1 reference style
        Me.fpOutputs_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.fpOutputs_Sheet1.ColumnFooter.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpOutputs_Sheet1.ColumnFooter.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpOutputs_Sheet1.ColumnFooterSheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.fpOutputs_Sheet1.ColumnFooterSheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpOutputs_Sheet1.ColumnHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.fpOutputs_Sheet1.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpOutputs_Sheet1.ColumnHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpOutputs_Sheet1.FilterBarHeaderStyle.BackColor = System.Drawing.Color.Empty
        Me.fpOutputs_Sheet1.FilterBarHeaderStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpOutputs_Sheet1.RowHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.fpOutputs_Sheet1.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpOutputs_Sheet1.RowHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpOutputs_Sheet1.Rows.Default.Height = 21.0!
        Me.fpOutputs_Sheet1.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Range
        Me.fpOutputs_Sheet1.SheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.fpOutputs_Sheet1.SheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpOutputs_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'lblPreviewWarning
        '
        Me.lblPreviewWarning.AutoSize = True
        Me.tlpPreview.SetColumnSpan(Me.lblPreviewWarning, 5)
        Me.lblPreviewWarning.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblPreviewWarning.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.lblPreviewWarning.Location = New System.Drawing.Point(3, 458)
        Me.lblPreviewWarning.Name = "lblPreviewWarning"
        Me.lblPreviewWarning.Size = New System.Drawing.Size(1395, 40)
        Me.lblPreviewWarning.TabIndex = 3
        Me.lblPreviewWarning.Text = "* Preview-only.  Ration ingredients and Ration Outputs can only be edited on the " & _
            "Recipes screen."
        Me.lblPreviewWarning.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ppdFeedAnalysis
        '
        Me.ppdFeedAnalysis.ClientSize = New System.Drawing.Size(716, 543)
        Me.ppdFeedAnalysis.Icon = CType(resources.GetObject("ppdFeedAnalysis.Icon"), System.Drawing.Icon)
        Me.ppdFeedAnalysis.Name = "C1PrintPreviewDialog"
        Me.ppdFeedAnalysis.PrintPreviewControl.AvailablePreviewActions = CType(326131746, C1.Win.C1Preview.C1PreviewActionFlags)
        Me.ppdFeedAnalysis.PrintPreviewControl.NavigationPanelVisible = False
        Me.ppdFeedAnalysis.PrintPreviewControl.PreviewPane.Document = Me.Doc
        Me.ppdFeedAnalysis.PrintPreviewControl.PreviewPane.IntegrateExternalTools = True
        Me.ppdFeedAnalysis.PrintPreviewControl.PreviewPane.ShowPageOutline = False
        Me.ppdFeedAnalysis.PrintPreviewControl.PreviewPane.ShowRulers = C1.Win.C1Preview.ShowRulersFlags.None
        Me.ppdFeedAnalysis.PrintPreviewControl.PreviewPane.TabIndex = 0
        Me.ppdFeedAnalysis.PrintPreviewControl.PreviewPane.ZoomFactor = 0.9R
        Me.ppdFeedAnalysis.PrintPreviewControl.PreviewPane.ZoomMode = C1.Win.C1Preview.ZoomModeEnum.WholePage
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

    End Sub

End Class

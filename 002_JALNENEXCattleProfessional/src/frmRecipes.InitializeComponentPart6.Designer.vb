Partial Class frmRecipes
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart6()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRecipes))
        Me.PrintPreview.ToolBars.File.Print.Image = CType(resources.GetObject("PrintPreview.ToolBars.File.Print.Image"), System.Drawing.Image)
        Me.PrintPreview.ToolBars.File.Print.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintPreview.ToolBars.File.Print.Name = "btnPrint"
        Me.PrintPreview.ToolBars.File.Print.Size = New System.Drawing.Size(29, 24)
        Me.PrintPreview.ToolBars.File.Print.Tag = "C1PreviewActionEnum.Print"
        Me.PrintPreview.ToolBars.File.Print.ToolTipText = "Print"
        Me.PrintPreview.ToolBars.File.PrintLayout.Image = CType(resources.GetObject("PrintPreview.ToolBars.File.PrintLayout.Image"), System.Drawing.Image)
        Me.PrintPreview.ToolBars.File.PrintLayout.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintPreview.ToolBars.File.PrintLayout.Name = "btnPrintLayout"
        Me.PrintPreview.ToolBars.File.PrintLayout.Size = New System.Drawing.Size(29, 24)
        Me.PrintPreview.ToolBars.File.PrintLayout.Tag = "C1PreviewActionEnum.PrintLayout"
        Me.PrintPreview.ToolBars.File.PrintLayout.ToolTipText = "Print Layout"
        Me.PrintPreview.ToolBars.File.PrintLayout.Visible = False
        Me.PrintPreview.ToolBars.File.Reflow.Image = CType(resources.GetObject("PrintPreview.ToolBars.File.Reflow.Image"), System.Drawing.Image)
        Me.PrintPreview.ToolBars.File.Reflow.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintPreview.ToolBars.File.Reflow.Name = "btnReflow"
        Me.PrintPreview.ToolBars.File.Reflow.Size = New System.Drawing.Size(23, 22)
        Me.PrintPreview.ToolBars.File.Reflow.Tag = "C1PreviewActionEnum.Reflow"
        Me.PrintPreview.ToolBars.File.Reflow.ToolTipText = "Reflow"
        Me.PrintPreview.ToolBars.File.Reflow.Visible = False
        Me.PrintPreview.ToolBars.File.Stop.Image = CType(resources.GetObject("PrintPreview.ToolBars.File.Stop.Image"), System.Drawing.Image)
        Me.PrintPreview.ToolBars.File.Stop.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintPreview.ToolBars.File.Stop.Name = "btnStop"
        Me.PrintPreview.ToolBars.File.Stop.Size = New System.Drawing.Size(29, 24)
        Me.PrintPreview.ToolBars.File.Stop.Tag = "C1PreviewActionEnum.Stop"
        Me.PrintPreview.ToolBars.File.Stop.ToolTipText = "Stop"
        Me.PrintPreview.ToolBars.File.Stop.Visible = False
        Me.PrintPreview.ToolBars.Navigation.GoFirst.Image = CType(resources.GetObject("PrintPreview.ToolBars.Navigation.GoFirst.Image"), System.Drawing.Image)
        Me.PrintPreview.ToolBars.Navigation.GoFirst.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintPreview.ToolBars.Navigation.GoFirst.Name = "btnGoFirst"
        Me.PrintPreview.ToolBars.Navigation.GoFirst.Size = New System.Drawing.Size(29, 24)
        Me.PrintPreview.ToolBars.Navigation.GoFirst.Tag = "C1PreviewActionEnum.GoFirst"
        Me.PrintPreview.ToolBars.Navigation.GoFirst.ToolTipText = "Go To First Page"
        Me.PrintPreview.ToolBars.Navigation.GoLast.Image = CType(resources.GetObject("PrintPreview.ToolBars.Navigation.GoLast.Image"), System.Drawing.Image)
        Me.PrintPreview.ToolBars.Navigation.GoLast.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintPreview.ToolBars.Navigation.GoLast.Name = "btnGoLast"
        Me.PrintPreview.ToolBars.Navigation.GoLast.Size = New System.Drawing.Size(29, 24)
        Me.PrintPreview.ToolBars.Navigation.GoLast.Tag = "C1PreviewActionEnum.GoLast"
        Me.PrintPreview.ToolBars.Navigation.GoLast.ToolTipText = "Go To Last Page"
        Me.PrintPreview.ToolBars.Navigation.GoNext.Image = CType(resources.GetObject("PrintPreview.ToolBars.Navigation.GoNext.Image"), System.Drawing.Image)
        Me.PrintPreview.ToolBars.Navigation.GoNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintPreview.ToolBars.Navigation.GoNext.Name = "btnGoNext"
        Me.PrintPreview.ToolBars.Navigation.GoNext.Size = New System.Drawing.Size(29, 24)
        Me.PrintPreview.ToolBars.Navigation.GoNext.Tag = "C1PreviewActionEnum.GoNext"
        Me.PrintPreview.ToolBars.Navigation.GoNext.ToolTipText = "Go To Next Page"
        Me.PrintPreview.ToolBars.Navigation.GoPrev.Image = CType(resources.GetObject("PrintPreview.ToolBars.Navigation.GoPrev.Image"), System.Drawing.Image)
        Me.PrintPreview.ToolBars.Navigation.GoPrev.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintPreview.ToolBars.Navigation.GoPrev.Name = "btnGoPrev"
        Me.PrintPreview.ToolBars.Navigation.GoPrev.Size = New System.Drawing.Size(29, 24)
        Me.PrintPreview.ToolBars.Navigation.GoPrev.Tag = "C1PreviewActionEnum.GoPrev"
        Me.PrintPreview.ToolBars.Navigation.GoPrev.ToolTipText = "Go To Previous Page"
        Me.PrintPreview.ToolBars.Navigation.HistoryNext.Image = CType(resources.GetObject("PrintPreview.ToolBars.Navigation.HistoryNext.Image"), System.Drawing.Image)
        Me.PrintPreview.ToolBars.Navigation.HistoryNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintPreview.ToolBars.Navigation.HistoryNext.Name = "btnHistoryNext"
        Me.PrintPreview.ToolBars.Navigation.HistoryNext.Size = New System.Drawing.Size(39, 24)
        Me.PrintPreview.ToolBars.Navigation.HistoryNext.Tag = "C1PreviewActionEnum.HistoryNext"
        Me.PrintPreview.ToolBars.Navigation.HistoryNext.ToolTipText = "Next View"
        Me.PrintPreview.ToolBars.Navigation.HistoryPrev.Image = CType(resources.GetObject("PrintPreview.ToolBars.Navigation.HistoryPrev.Image"), System.Drawing.Image)
        Me.PrintPreview.ToolBars.Navigation.HistoryPrev.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintPreview.ToolBars.Navigation.HistoryPrev.Name = "btnHistoryPrev"
        Me.PrintPreview.ToolBars.Navigation.HistoryPrev.Size = New System.Drawing.Size(39, 24)
        Me.PrintPreview.ToolBars.Navigation.HistoryPrev.Tag = "C1PreviewActionEnum.HistoryPrev"
        Me.PrintPreview.ToolBars.Navigation.HistoryPrev.ToolTipText = "Previous View"
        Me.PrintPreview.ToolBars.Navigation.NavigationPane.Image = CType(resources.GetObject("PrintPreview.ToolBars.Navigation.NavigationPane.Image"), System.Drawing.Image)
        Me.PrintPreview.ToolBars.Navigation.NavigationPane.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintPreview.ToolBars.Navigation.NavigationPane.Name = "btnNavigationPane"
        Me.PrintPreview.ToolBars.Navigation.NavigationPane.Size = New System.Drawing.Size(29, 26)
        Me.PrintPreview.ToolBars.Navigation.NavigationPane.Tag = "C1PreviewActionEnum.NavigationPane"
        Me.PrintPreview.ToolBars.Navigation.NavigationPane.ToolTipText = "Navigation Pane"
        Me.PrintPreview.ToolBars.Navigation.NavigationPane.Visible = False
        Me.PrintPreview.ToolBars.Navigation.ToolTipPageNo = Nothing
        Me.PrintPreview.ToolBars.Search.CloseSearch.Image = CType(resources.GetObject("PrintPreview.ToolBars.Search.CloseSearch.Image"), System.Drawing.Image)
        Me.PrintPreview.ToolBars.Search.CloseSearch.Name = "btnCloseSearch"
        Me.PrintPreview.ToolBars.Search.CloseSearch.Size = New System.Drawing.Size(23, 22)
        Me.PrintPreview.ToolBars.Search.CloseSearch.Tag = "C1PreviewActionEnum.CloseSearch"
        Me.PrintPreview.ToolBars.Search.CloseSearch.ToolTipText = "Close"
        Me.PrintPreview.ToolBars.Search.CloseSearch.Visible = False
        Me.PrintPreview.ToolBars.Search.MatchCase.Name = "btnMatchCase"
        Me.PrintPreview.ToolBars.Search.MatchCase.Size = New System.Drawing.Size(107, 22)
        Me.PrintPreview.ToolBars.Search.MatchCase.Tag = "C1PreviewActionEnum.MatchCase"
        Me.PrintPreview.ToolBars.Search.MatchCase.Text = "Match Case"
        Me.PrintPreview.ToolBars.Search.MatchCase.ToolTipText = "Search with case sensitivity"
        Me.PrintPreview.ToolBars.Search.MatchCase.Visible = False
        Me.PrintPreview.ToolBars.Search.MatchWholeWord.Name = "btnMatchWholeWord"
        Me.PrintPreview.ToolBars.Search.MatchWholeWord.Size = New System.Drawing.Size(77, 22)
        Me.PrintPreview.ToolBars.Search.MatchWholeWord.Tag = "C1PreviewActionEnum.MatchWholeWord"
        Me.PrintPreview.ToolBars.Search.MatchWholeWord.Text = "Whole Word"
        Me.PrintPreview.ToolBars.Search.MatchWholeWord.ToolTipText = "Match whole word only"
        Me.PrintPreview.ToolBars.Search.MatchWholeWord.Visible = False
        Me.PrintPreview.ToolBars.Search.SearchLabel.Name = "lblSearch"
        Me.PrintPreview.ToolBars.Search.SearchLabel.Size = New System.Drawing.Size(50, 22)
        Me.PrintPreview.ToolBars.Search.SearchLabel.Tag = "C1PreviewActionEnum.SearchLabel"
        Me.PrintPreview.ToolBars.Search.SearchLabel.Text = "Find:"
        Me.PrintPreview.ToolBars.Search.SearchLabel.Visible = False
        Me.PrintPreview.ToolBars.Search.SearchNext.Image = CType(resources.GetObject("PrintPreview.ToolBars.Search.SearchNext.Image"), System.Drawing.Image)
        Me.PrintPreview.ToolBars.Search.SearchNext.Name = "btnSearchNext"
        Me.PrintPreview.ToolBars.Search.SearchNext.Size = New System.Drawing.Size(23, 22)
        Me.PrintPreview.ToolBars.Search.SearchNext.Tag = "C1PreviewActionEnum.SearchNext"
        Me.PrintPreview.ToolBars.Search.SearchNext.ToolTipText = "Search Next"
        Me.PrintPreview.ToolBars.Search.SearchNext.Visible = False
        Me.PrintPreview.ToolBars.Search.SearchPrevious.Image = CType(resources.GetObject("PrintPreview.ToolBars.Search.SearchPrevious.Image"), System.Drawing.Image)
        Me.PrintPreview.ToolBars.Search.SearchPrevious.Name = "btnSearchPrevious"
        Me.PrintPreview.ToolBars.Search.SearchPrevious.Size = New System.Drawing.Size(23, 22)
        Me.PrintPreview.ToolBars.Search.SearchPrevious.Tag = "C1PreviewActionEnum.SearchPrevious"
        Me.PrintPreview.ToolBars.Search.SearchPrevious.ToolTipText = "Search Previous"
        Me.PrintPreview.ToolBars.Search.SearchPrevious.Visible = False
        Me.PrintPreview.ToolBars.Search.SearchText.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.PrintPreview.ToolBars.Search.SearchText.Name = "txtSearchText"
        Me.PrintPreview.ToolBars.Search.SearchText.Size = New System.Drawing.Size(200, 25)
        Me.PrintPreview.ToolBars.Search.SearchText.Tag = "C1PreviewActionEnum.SearchText"
        Me.PrintPreview.ToolBars.Search.SearchText.Visible = False
        Me.PrintPreview.ToolBars.Text.Find.Image = CType(resources.GetObject("PrintPreview.ToolBars.Text.Find.Image"), System.Drawing.Image)
        Me.PrintPreview.ToolBars.Text.Find.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintPreview.ToolBars.Text.Find.Name = "btnFind"
        Me.PrintPreview.ToolBars.Text.Find.Size = New System.Drawing.Size(29, 24)
        Me.PrintPreview.ToolBars.Text.Find.Tag = "C1PreviewActionEnum.Find"
        Me.PrintPreview.ToolBars.Text.Find.ToolTipText = "Find Text"
        Me.PrintPreview.ToolBars.Text.Hand.Image = CType(resources.GetObject("PrintPreview.ToolBars.Text.Hand.Image"), System.Drawing.Image)
        Me.PrintPreview.ToolBars.Text.Hand.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintPreview.ToolBars.Text.Hand.Name = "btnHandTool"
        Me.PrintPreview.ToolBars.Text.Hand.Size = New System.Drawing.Size(29, 24)
        Me.PrintPreview.ToolBars.Text.Hand.Tag = "C1PreviewActionEnum.HandTool"
        Me.PrintPreview.ToolBars.Text.Hand.ToolTipText = "Hand Tool"
        Me.PrintPreview.ToolBars.Zoom.ToolTipToolZoomIn = Nothing
        Me.PrintPreview.ToolBars.Zoom.ToolTipToolZoomOut = Nothing
        Me.PrintPreview.ToolBars.Zoom.ToolTipZoomFactor = Nothing
        Me.PrintPreview.ToolBars.Zoom.ZoomInTool.Image = CType(resources.GetObject("PrintPreview.ToolBars.Zoom.ZoomInTool.Image"), System.Drawing.Image)
        Me.PrintPreview.ToolBars.Zoom.ZoomInTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintPreview.ToolBars.Zoom.ZoomInTool.Name = "itemZoomInTool"
        Me.PrintPreview.ToolBars.Zoom.ZoomInTool.Size = New System.Drawing.Size(193, 26)
        Me.PrintPreview.ToolBars.Zoom.ZoomInTool.Tag = "C1PreviewActionEnum.ZoomInTool"
        Me.PrintPreview.ToolBars.Zoom.ZoomInTool.Text = "Zoom In Tool"
        Me.PrintPreview.ToolBars.Zoom.ZoomOutTool.Image = CType(resources.GetObject("PrintPreview.ToolBars.Zoom.ZoomOutTool.Image"), System.Drawing.Image)
        Me.PrintPreview.ToolBars.Zoom.ZoomOutTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintPreview.ToolBars.Zoom.ZoomOutTool.Name = "itemZoomOutTool"
        Me.PrintPreview.ToolBars.Zoom.ZoomOutTool.Size = New System.Drawing.Size(193, 26)
        Me.PrintPreview.ToolBars.Zoom.ZoomOutTool.Tag = "C1PreviewActionEnum.ZoomOutTool"
        Me.PrintPreview.ToolBars.Zoom.ZoomOutTool.Text = "Zoom Out Tool"
        Me.Doc.DocumentInfo.Creator = "C1Reports Engine version 2.6.20103.54206"
        Me.chkNavPanel.AutoSize = True
        Me.chkNavPanel.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNavPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkNavPanel.Location = New System.Drawing.Point(934, 413)
        Me.chkNavPanel.Margin = New System.Windows.Forms.Padding(11, 5, 11, 5)
        Me.chkNavPanel.Name = "chkNavPanel"
        Me.chkNavPanel.Size = New System.Drawing.Size(229, 43)
        Me.chkNavPanel.TabIndex = 39
        Me.chkNavPanel.Text = "Show Navigation Panel"
        Me.chkNavPanel.UseVisualStyleBackColor = True
        Me.tlpReportsTab.SetColumnSpan(Me.btnCustomReports, 2)
        Me.btnCustomReports.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnCustomReports.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCustomReports.Location = New System.Drawing.Point(9, 300)
        Me.btnCustomReports.Margin = New System.Windows.Forms.Padding(9, 4, 9, 4)
        Me.btnCustomReports.Name = "btnCustomReports"
        Me.btnCustomReports.Size = New System.Drawing.Size(328, 24)
        Me.btnCustomReports.TabIndex = 40
        Me.btnCustomReports.Text = "Create/Edit/Delete Custom Reports"
        Me.btnCustomReports.UseVisualStyleBackColor = True
        Me.lblGroupReports.AutoSize = True
        Me.tlpReportsTab.SetColumnSpan(Me.lblGroupReports, 2)
        Me.lblGroupReports.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblGroupReports.Location = New System.Drawing.Point(4, 4)
        Me.lblGroupReports.Margin = New System.Windows.Forms.Padding(4)
        Me.lblGroupReports.Name = "lblGroupReports"
        Me.lblGroupReports.Size = New System.Drawing.Size(338, 24)
        Me.lblGroupReports.TabIndex = 41
        Me.lblGroupReports.Text = "Group Reports"
        Me.lblGroupReports.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.tlpReportsTab.SetColumnSpan(Me.lblCustomReports, 2)
        Me.lblCustomReports.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCustomReports.Location = New System.Drawing.Point(4, 184)
        Me.lblCustomReports.Margin = New System.Windows.Forms.Padding(4)
        Me.lblCustomReports.Name = "lblCustomReports"
        Me.lblCustomReports.Size = New System.Drawing.Size(338, 24)
        Me.lblCustomReports.TabIndex = 42
        Me.lblCustomReports.Text = "Custom Reports"
        Me.lblCustomReports.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tbpNotes
        '
        Me.tbpNotes.Controls.Add(Me.tlpNotes)
        Me.tbpNotes.Location = New System.Drawing.Point(4, 29)
        Me.tbpNotes.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tbpNotes.Name = "tbpNotes"
        Me.tbpNotes.Size = New System.Drawing.Size(1174, 461)
        Me.tbpNotes.TabIndex = 9
        Me.tbpNotes.Tag = "Notes"
        Me.tbpNotes.Text = "Notes"
        Me.tbpNotes.UseVisualStyleBackColor = True
        '
        'tlpNotes
        '
        Me.tlpNotes.ColumnCount = 3
        Me.tlpNotes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpNotes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 249.0!))
        Me.tlpNotes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpNotes.Controls.Add(Me.txtNotes, 0, 0)
        Me.tlpNotes.Controls.Add(Me.btnSaveNotes, 1, 1)
        Me.tlpNotes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpNotes.Location = New System.Drawing.Point(0, 0)
        Me.tlpNotes.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tlpNotes.Name = "tlpNotes"
        Me.tlpNotes.RowCount = 2
        Me.tlpNotes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpNotes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.tlpNotes.Size = New System.Drawing.Size(1174, 461)
        Me.tlpNotes.TabIndex = 0
        '
        'txtNotes
        '
        Me.tlpNotes.SetColumnSpan(Me.txtNotes, 3)
        Me.txtNotes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtNotes.Location = New System.Drawing.Point(20, 20)
        Me.txtNotes.Margin = New System.Windows.Forms.Padding(20)
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.Size = New System.Drawing.Size(1134, 361)
        Me.txtNotes.TabIndex = 1
        '
        'btnSaveNotes
        '
        Me.btnSaveNotes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnSaveNotes.Location = New System.Drawing.Point(471, 411)
        Me.btnSaveNotes.Margin = New System.Windows.Forms.Padding(9, 10, 9, 10)
        Me.btnSaveNotes.Name = "btnSaveNotes"
        Me.btnSaveNotes.Size = New System.Drawing.Size(231, 40)
        Me.btnSaveNotes.TabIndex = 2
        Me.btnSaveNotes.Text = "Save Notes"
        Me.btnSaveNotes.UseVisualStyleBackColor = True
        '
        'tpbCustomReports
        '
        Me.tpbCustomReports.Controls.Add(Me.tlpMain)
        Me.tpbCustomReports.Location = New System.Drawing.Point(4, 29)
        Me.tpbCustomReports.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tpbCustomReports.Name = "tpbCustomReports"
        Me.tpbCustomReports.Size = New System.Drawing.Size(1174, 461)
        Me.tpbCustomReports.TabIndex = 10
        Me.tpbCustomReports.Tag = "Reports 2"
        Me.tpbCustomReports.Text = "Reports 2"
        Me.tpbCustomReports.UseVisualStyleBackColor = True
        '
        'tlpMain
        '
        Me.tlpMain.ColumnCount = 2
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 75.0!))
        Me.tlpMain.Controls.Add(Me.lblCustomReport2, 0, 0)
        Me.tlpMain.Controls.Add(Me.btnDesigner, 0, 4)
        Me.tlpMain.Controls.Add(Me.lstReports, 0, 1)
        Me.tlpMain.Controls.Add(Me.LLPreviewControl, 1, 0)
        Me.tlpMain.Controls.Add(Me.btnDeleteReport, 0, 3)
        Me.tlpMain.Controls.Add(Me.btnDownloadCustomReports, 0, 2)
        Me.tlpMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpMain.Location = New System.Drawing.Point(0, 0)
        Me.tlpMain.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tlpMain.Name = "tlpMain"
        Me.tlpMain.RowCount = 5
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 48.0!))
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 48.0!))
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 48.0!))
        Me.tlpMain.Size = New System.Drawing.Size(1174, 461)
        Me.tlpMain.TabIndex = 1
        '
        'lblCustomReport2
        '
        Me.lblCustomReport2.AutoSize = True
        Me.lblCustomReport2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCustomReport2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCustomReport2.Location = New System.Drawing.Point(3, 0)
        Me.lblCustomReport2.Name = "lblCustomReport2"
        Me.lblCustomReport2.Size = New System.Drawing.Size(287, 34)
        Me.lblCustomReport2.TabIndex = 1
        Me.lblCustomReport2.Text = "Custom Reports"
        Me.lblCustomReport2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnDesigner
        '
        Me.btnDesigner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnDesigner.Location = New System.Drawing.Point(9, 420)
        Me.btnDesigner.Margin = New System.Windows.Forms.Padding(9, 7, 9, 7)
        Me.btnDesigner.Name = "btnDesigner"
        Me.btnDesigner.Size = New System.Drawing.Size(275, 34)
        Me.btnDesigner.TabIndex = 2
        Me.btnDesigner.Text = "Report Designer"
        Me.btnDesigner.UseVisualStyleBackColor = True
        '
        'lstReports
        '
        Me.lstReports.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstReports.FormattingEnabled = True
        Me.lstReports.ItemHeight = 20
        Me.lstReports.Location = New System.Drawing.Point(9, 41)
        Me.lstReports.Margin = New System.Windows.Forms.Padding(9, 7, 9, 7)
        Me.lstReports.Name = "lstReports"
        Me.lstReports.Size = New System.Drawing.Size(275, 269)
        Me.lstReports.TabIndex = 3
        '
        'LLPreviewControl
        '
        Me.LLPreviewControl.AllowRbuttonUsage = True
        Me.LLPreviewControl.BackColor = System.Drawing.SystemColors.Control
        Me.LLPreviewControl.CurrentPage = 0
        Me.LLPreviewControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LLPreviewControl.ForceReadOnly = False
        Me.LLPreviewControl.Language = combit.ListLabel25.LlLanguage.English
        Me.LLPreviewControl.Location = New System.Drawing.Point(296, 2)
        Me.LLPreviewControl.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.LLPreviewControl.Name = "LLPreviewControl"
        Me.tlpMain.SetRowSpan(Me.LLPreviewControl, 5)
        Me.LLPreviewControl.ShowThumbnails = False
        Me.LLPreviewControl.Size = New System.Drawing.Size(875, 457)
        Me.LLPreviewControl.SlideshowMode = False
        Me.LLPreviewControl.TabIndex = 4
        Me.LLPreviewControl.Text = "ListLabelPreviewControl1"
        Me.LLPreviewControl.ToolbarButtons.Exit = combit.ListLabel25.LlButtonState.NativeDefault
        Me.LLPreviewControl.ToolbarButtons.GotoFirst = combit.ListLabel25.LlButtonState.NativeDefault
        Me.LLPreviewControl.ToolbarButtons.GotoLast = combit.ListLabel25.LlButtonState.NativeDefault
        Me.LLPreviewControl.ToolbarButtons.GotoNext = combit.ListLabel25.LlButtonState.NativeDefault
        Me.LLPreviewControl.ToolbarButtons.GotoPrev = combit.ListLabel25.LlButtonState.NativeDefault
        Me.LLPreviewControl.ToolbarButtons.MouseModeMove = combit.ListLabel25.LlButtonState.NativeDefault
        Me.LLPreviewControl.ToolbarButtons.MouseModeZoom = combit.ListLabel25.LlButtonState.NativeDefault
        Me.LLPreviewControl.ToolbarButtons.NextFile = combit.ListLabel25.LlButtonState.NativeDefault
        Me.LLPreviewControl.ToolbarButtons.PageRange = combit.ListLabel25.LlButtonState.NativeDefault
        Me.LLPreviewControl.ToolbarButtons.PreviousFile = combit.ListLabel25.LlButtonState.NativeDefault
        Me.LLPreviewControl.ToolbarButtons.PrintAllPages = combit.ListLabel25.LlButtonState.NativeDefault
        Me.LLPreviewControl.ToolbarButtons.PrintCurrentPage = combit.ListLabel25.LlButtonState.NativeDefault
        Me.LLPreviewControl.ToolbarButtons.PrintToFax = combit.ListLabel25.LlButtonState.NativeDefault
        Me.LLPreviewControl.ToolbarButtons.SaveAs = combit.ListLabel25.LlButtonState.NativeDefault
        Me.LLPreviewControl.ToolbarButtons.SearchNext = combit.ListLabel25.LlButtonState.NativeDefault
        Me.LLPreviewControl.ToolbarButtons.SearchOptions = combit.ListLabel25.LlButtonState.NativeDefault
        Me.LLPreviewControl.ToolbarButtons.SearchStart = combit.ListLabel25.LlButtonState.NativeDefault
        Me.LLPreviewControl.ToolbarButtons.SearchText = combit.ListLabel25.LlButtonState.NativeDefault
        Me.LLPreviewControl.ToolbarButtons.SendTo = combit.ListLabel25.LlButtonState.NativeDefault
        Me.LLPreviewControl.ToolbarButtons.SlideshowMode = combit.ListLabel25.LlButtonState.NativeDefault
        Me.LLPreviewControl.ToolbarButtons.ZoomCombo = combit.ListLabel25.LlButtonState.NativeDefault
        Me.LLPreviewControl.ToolbarButtons.ZoomReset = combit.ListLabel25.LlButtonState.NativeDefault
        Me.LLPreviewControl.ToolbarButtons.ZoomRevert = combit.ListLabel25.LlButtonState.NativeDefault
        Me.LLPreviewControl.ToolbarButtons.ZoomTimes2 = combit.ListLabel25.LlButtonState.NativeDefault
        '
        'btnDeleteReport
        '
        Me.btnDeleteReport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnDeleteReport.Location = New System.Drawing.Point(9, 372)
        Me.btnDeleteReport.Margin = New System.Windows.Forms.Padding(9, 7, 9, 7)
        Me.btnDeleteReport.Name = "btnDeleteReport"
        Me.btnDeleteReport.Size = New System.Drawing.Size(275, 34)
        Me.btnDeleteReport.TabIndex = 5
        Me.btnDeleteReport.Text = "Delete Report"
        Me.btnDeleteReport.UseVisualStyleBackColor = True
        '
        'btnDownloadCustomReports
        '
        Me.btnDownloadCustomReports.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnDownloadCustomReports.Location = New System.Drawing.Point(9, 324)
        Me.btnDownloadCustomReports.Margin = New System.Windows.Forms.Padding(9, 7, 9, 7)
        Me.btnDownloadCustomReports.Name = "btnDownloadCustomReports"
        Me.btnDownloadCustomReports.Size = New System.Drawing.Size(275, 34)
        Me.btnDownloadCustomReports.TabIndex = 6
        Me.btnDownloadCustomReports.Text = "Download JALNENEX Reports"
        Me.btnDownloadCustomReports.UseVisualStyleBackColor = True
        '
        'tbpCalibrate
        '
        Me.tbpCalibrate.Controls.Add(Me.tlpCalibrate)
        Me.tbpCalibrate.Location = New System.Drawing.Point(4, 29)
        Me.tbpCalibrate.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tbpCalibrate.Name = "tbpCalibrate"
        Me.tbpCalibrate.Size = New System.Drawing.Size(1174, 461)
        Me.tbpCalibrate.TabIndex = 12
        Me.tbpCalibrate.Tag = "Calibrate"
        Me.tbpCalibrate.Text = "Calibrate"
        Me.tbpCalibrate.UseVisualStyleBackColor = True
        '
        'tlpCalibrate
        '
        Me.tlpCalibrate.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tlpCalibrate.ColumnCount = 6
        Me.tlpCalibrate.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpCalibrate.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpCalibrate.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpCalibrate.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpCalibrate.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpCalibrate.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpCalibrate.Controls.Add(Me.lblCalibrate_ActualDMI, 1, 10)
        Me.tlpCalibrate.Controls.Add(Me.dtpCalibrate_ProductionEffectiveDate, 0, 11)
        Me.tlpCalibrate.Controls.Add(Me.lblCalibrate_ProductionEffectiveDate, 0, 10)
        Me.tlpCalibrate.Controls.Add(Me.dtpCalibrate_ProposedDate, 4, 11)
        Me.tlpCalibrate.Controls.Add(Me.lblCalibrate_ProposedDate, 4, 10)
        Me.tlpCalibrate.Controls.Add(Me.btnCalibrate_SaveAsProposed, 5, 10)
        Me.tlpCalibrate.Controls.Add(Me.lblCalibrate_Send_Title, 0, 8)
        Me.tlpCalibrate.Controls.Add(Me.lblRUNDF_Score, 3, 3)
        Me.tlpCalibrate.Controls.Add(Me.lblRDS_Score, 3, 2)
        Me.tlpCalibrate.Controls.Add(Me.lblRUNDF_Score_Title, 2, 3)
        Me.tlpCalibrate.Controls.Add(Me.lblRDS_Score_Title, 2, 2)
        Me.tlpCalibrate.Controls.Add(Me.lblCalibrateCattle, 1, 4)
        Me.tlpCalibrate.Controls.Add(Me.lblCalibrateCattleTitle, 0, 4)
        Me.tlpCalibrate.Controls.Add(Me.lblCalibrateRecipe, 1, 3)
        Me.tlpCalibrate.Controls.Add(Me.lblCalibrateRecipeTitle, 0, 3)
        Me.tlpCalibrate.Controls.Add(Me.lblCalibrateTitle, 0, 0)
        Me.tlpCalibrate.Controls.Add(Me.picCalibrateLogo, 4, 0)
        Me.tlpCalibrate.Controls.Add(Me.lblCalibrateFarmIDTitle, 0, 2)
        Me.tlpCalibrate.Controls.Add(Me.lblCalibrateFarmID, 1, 2)
        Me.tlpCalibrate.Controls.Add(Me.btnCalibrate_SaveAsActual, 3, 10)
        Me.tlpCalibrate.Controls.Add(Me.fpCalibrate, 0, 6)
        Me.tlpCalibrate.Controls.Add(Me.lblCalibrate_ActualDate, 2, 10)
        Me.tlpCalibrate.Controls.Add(Me.dtpCalibrate_ActualDate, 2, 11)
        Me.tlpCalibrate.Controls.Add(Me.nudCalibrate_ActualDMI, 1, 11)
        Me.tlpCalibrate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpCalibrate.Location = New System.Drawing.Point(0, 0)
        Me.tlpCalibrate.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tlpCalibrate.Name = "tlpCalibrate"
        Me.tlpCalibrate.RowCount = 12
        Me.tlpCalibrate.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tlpCalibrate.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 7.0!))
        Me.tlpCalibrate.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.tlpCalibrate.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.tlpCalibrate.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.tlpCalibrate.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 7.0!))
        Me.tlpCalibrate.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpCalibrate.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 16.0!))
        Me.tlpCalibrate.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tlpCalibrate.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 7.0!))
        Me.tlpCalibrate.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 39.0!))
        Me.tlpCalibrate.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 46.0!))
        Me.tlpCalibrate.Size = New System.Drawing.Size(1174, 461)
        Me.tlpCalibrate.TabIndex = 0
        '
        'lblCalibrate_ActualDMI
        '
        Me.lblCalibrate_ActualDMI.AutoSize = True
        Me.lblCalibrate_ActualDMI.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCalibrate_ActualDMI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.lblCalibrate_ActualDMI.Location = New System.Drawing.Point(199, 380)
        Me.lblCalibrate_ActualDMI.Margin = New System.Windows.Forms.Padding(4)
        Me.lblCalibrate_ActualDMI.Name = "lblCalibrate_ActualDMI"
        Me.lblCalibrate_ActualDMI.Size = New System.Drawing.Size(187, 31)
        Me.lblCalibrate_ActualDMI.TabIndex = 22
        Me.lblCalibrate_ActualDMI.Text = "Actual DMI (lbs/day)"
        Me.lblCalibrate_ActualDMI.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'dtpCalibrate_ProductionEffectiveDate
        '
        Me.dtpCalibrate_ProductionEffectiveDate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtpCalibrate_ProductionEffectiveDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.dtpCalibrate_ProductionEffectiveDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpCalibrate_ProductionEffectiveDate.Location = New System.Drawing.Point(25, 415)
        Me.dtpCalibrate_ProductionEffectiveDate.Margin = New System.Windows.Forms.Padding(25, 0, 25, 4)
        Me.dtpCalibrate_ProductionEffectiveDate.Name = "dtpCalibrate_ProductionEffectiveDate"
        Me.dtpCalibrate_ProductionEffectiveDate.Size = New System.Drawing.Size(145, 23)
        Me.dtpCalibrate_ProductionEffectiveDate.TabIndex = 21
        '
        'lblCalibrate_ProductionEffectiveDate
        '
        Me.lblCalibrate_ProductionEffectiveDate.AutoSize = True
        Me.lblCalibrate_ProductionEffectiveDate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCalibrate_ProductionEffectiveDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.lblCalibrate_ProductionEffectiveDate.Location = New System.Drawing.Point(4, 380)
        Me.lblCalibrate_ProductionEffectiveDate.Margin = New System.Windows.Forms.Padding(4)
        Me.lblCalibrate_ProductionEffectiveDate.Name = "lblCalibrate_ProductionEffectiveDate"
        Me.lblCalibrate_ProductionEffectiveDate.Size = New System.Drawing.Size(187, 31)
        Me.lblCalibrate_ProductionEffectiveDate.TabIndex = 20
        Me.lblCalibrate_ProductionEffectiveDate.Text = "Production Effective Date"
        Me.lblCalibrate_ProductionEffectiveDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'dtpCalibrate_ProposedDate
        '
        Me.dtpCalibrate_ProposedDate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtpCalibrate_ProposedDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.dtpCalibrate_ProposedDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpCalibrate_ProposedDate.Location = New System.Drawing.Point(831, 415)
        Me.dtpCalibrate_ProposedDate.Margin = New System.Windows.Forms.Padding(51, 0, 5, 4)
        Me.dtpCalibrate_ProposedDate.Name = "dtpCalibrate_ProposedDate"
        Me.dtpCalibrate_ProposedDate.Size = New System.Drawing.Size(139, 23)
        Me.dtpCalibrate_ProposedDate.TabIndex = 19
        '
        'lblCalibrate_ProposedDate
        '
        Me.lblCalibrate_ProposedDate.AutoSize = True
        Me.lblCalibrate_ProposedDate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCalibrate_ProposedDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.lblCalibrate_ProposedDate.Location = New System.Drawing.Point(831, 381)
        Me.lblCalibrate_ProposedDate.Margin = New System.Windows.Forms.Padding(51, 5, 5, 5)
        Me.lblCalibrate_ProposedDate.Name = "lblCalibrate_ProposedDate"
        Me.lblCalibrate_ProposedDate.Size = New System.Drawing.Size(139, 29)
        Me.lblCalibrate_ProposedDate.TabIndex = 17
        Me.lblCalibrate_ProposedDate.Text = "Proposed Date"
        Me.lblCalibrate_ProposedDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnCalibrate_SaveAsProposed
        '
        Me.btnCalibrate_SaveAsProposed.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnCalibrate_SaveAsProposed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCalibrate_SaveAsProposed.Location = New System.Drawing.Point(986, 401)
        Me.btnCalibrate_SaveAsProposed.Margin = New System.Windows.Forms.Padding(11, 25, 40, 25)
        Me.btnCalibrate_SaveAsProposed.Name = "btnCalibrate_SaveAsProposed"
        Me.tlpCalibrate.SetRowSpan(Me.btnCalibrate_SaveAsProposed, 2)
        Me.btnCalibrate_SaveAsProposed.Size = New System.Drawing.Size(148, 35)
        Me.btnCalibrate_SaveAsProposed.TabIndex = 14
        Me.btnCalibrate_SaveAsProposed.Text = "Save As Proposed"
        Me.btnCalibrate_SaveAsProposed.UseVisualStyleBackColor = True
        '
        'lblCalibrate_Send_Title
        '
        Me.lblCalibrate_Send_Title.AutoSize = True
        Me.tlpCalibrate.SetColumnSpan(Me.lblCalibrate_Send_Title, 6)
        Me.lblCalibrate_Send_Title.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCalibrate_Send_Title.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Underline)
        Me.lblCalibrate_Send_Title.Location = New System.Drawing.Point(4, 341)
        Me.lblCalibrate_Send_Title.Margin = New System.Windows.Forms.Padding(4)
        Me.lblCalibrate_Send_Title.Name = "lblCalibrate_Send_Title"
        Me.lblCalibrate_Send_Title.Size = New System.Drawing.Size(1166, 24)
        Me.lblCalibrate_Send_Title.TabIndex = 12
        Me.lblCalibrate_Send_Title.Text = "Send Data to Calibrate Website"
        Me.lblCalibrate_Send_Title.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRUNDF_Score
        '
        Me.lblRUNDF_Score.AutoSize = True
        Me.lblRUNDF_Score.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblRUNDF_Score.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRUNDF_Score.Location = New System.Drawing.Point(589, 71)
        Me.lblRUNDF_Score.Margin = New System.Windows.Forms.Padding(4)
        Me.lblRUNDF_Score.Name = "lblRUNDF_Score"
        Me.lblRUNDF_Score.Size = New System.Drawing.Size(187, 20)
        Me.lblRUNDF_Score.TabIndex = 11
        Me.lblRUNDF_Score.Text = "126.14"
        Me.lblRUNDF_Score.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRDS_Score
        '
        Me.lblRDS_Score.AutoSize = True
        Me.lblRDS_Score.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblRDS_Score.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRDS_Score.Location = New System.Drawing.Point(589, 43)
        Me.lblRDS_Score.Margin = New System.Windows.Forms.Padding(4)
        Me.lblRDS_Score.Name = "lblRDS_Score"
        Me.lblRDS_Score.Size = New System.Drawing.Size(187, 20)
        Me.lblRDS_Score.TabIndex = 10
        Me.lblRDS_Score.Text = "126.14"
        Me.lblRDS_Score.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRUNDF_Score_Title
        '
        Me.lblRUNDF_Score_Title.AutoSize = True
        Me.lblRUNDF_Score_Title.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblRUNDF_Score_Title.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRUNDF_Score_Title.Location = New System.Drawing.Point(394, 71)
        Me.lblRUNDF_Score_Title.Margin = New System.Windows.Forms.Padding(4)
        Me.lblRUNDF_Score_Title.Name = "lblRUNDF_Score_Title"
        Me.lblRUNDF_Score_Title.Size = New System.Drawing.Size(187, 20)
        Me.lblRUNDF_Score_Title.TabIndex = 9
        Me.lblRUNDF_Score_Title.Text = "RUNDF Score:"
        Me.lblRUNDF_Score_Title.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblRDS_Score_Title
        '
        Me.lblRDS_Score_Title.AutoSize = True
        Me.lblRDS_Score_Title.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblRDS_Score_Title.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRDS_Score_Title.Location = New System.Drawing.Point(394, 43)
        Me.lblRDS_Score_Title.Margin = New System.Windows.Forms.Padding(4)
        Me.lblRDS_Score_Title.Name = "lblRDS_Score_Title"
        Me.lblRDS_Score_Title.Size = New System.Drawing.Size(187, 20)
        Me.lblRDS_Score_Title.TabIndex = 8
        Me.lblRDS_Score_Title.Text = "RDS Score:"
        Me.lblRDS_Score_Title.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCalibrateCattle
        '
        Me.lblCalibrateCattle.AutoSize = True
        Me.lblCalibrateCattle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCalibrateCattle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCalibrateCattle.Location = New System.Drawing.Point(199, 99)
        Me.lblCalibrateCattle.Margin = New System.Windows.Forms.Padding(4)
        Me.lblCalibrateCattle.Name = "lblCalibrateCattle"
        Me.lblCalibrateCattle.Size = New System.Drawing.Size(187, 20)
        Me.lblCalibrateCattle.TabIndex = 7
        Me.lblCalibrateCattle.Text = "Cattle Name"
        Me.lblCalibrateCattle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCalibrateCattleTitle
        '
        Me.lblCalibrateCattleTitle.AutoSize = True
        Me.lblCalibrateCattleTitle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCalibrateCattleTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCalibrateCattleTitle.Location = New System.Drawing.Point(4, 99)
        Me.lblCalibrateCattleTitle.Margin = New System.Windows.Forms.Padding(4)
        Me.lblCalibrateCattleTitle.Name = "lblCalibrateCattleTitle"
        Me.lblCalibrateCattleTitle.Size = New System.Drawing.Size(187, 20)
        Me.lblCalibrateCattleTitle.TabIndex = 6
        Me.lblCalibrateCattleTitle.Text = "Cattle:"
        Me.lblCalibrateCattleTitle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCalibrateRecipe
        '
        Me.lblCalibrateRecipe.AutoSize = True
        Me.lblCalibrateRecipe.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCalibrateRecipe.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCalibrateRecipe.Location = New System.Drawing.Point(199, 71)
        Me.lblCalibrateRecipe.Margin = New System.Windows.Forms.Padding(4)
        Me.lblCalibrateRecipe.Name = "lblCalibrateRecipe"
        Me.lblCalibrateRecipe.Size = New System.Drawing.Size(187, 20)
        Me.lblCalibrateRecipe.TabIndex = 5
        Me.lblCalibrateRecipe.Text = "Recipe Name"
        Me.lblCalibrateRecipe.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCalibrateRecipeTitle
        '
        Me.lblCalibrateRecipeTitle.AutoSize = True
        Me.lblCalibrateRecipeTitle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCalibrateRecipeTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCalibrateRecipeTitle.Location = New System.Drawing.Point(4, 71)
        Me.lblCalibrateRecipeTitle.Margin = New System.Windows.Forms.Padding(4)
        Me.lblCalibrateRecipeTitle.Name = "lblCalibrateRecipeTitle"
        Me.lblCalibrateRecipeTitle.Size = New System.Drawing.Size(187, 20)
        Me.lblCalibrateRecipeTitle.TabIndex = 4
        Me.lblCalibrateRecipeTitle.Text = "Recipe:"
        Me.lblCalibrateRecipeTitle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCalibrateTitle
        '
        Me.lblCalibrateTitle.AutoSize = True
        Me.tlpCalibrate.SetColumnSpan(Me.lblCalibrateTitle, 4)
        Me.lblCalibrateTitle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCalibrateTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCalibrateTitle.Location = New System.Drawing.Point(4, 4)
        Me.lblCalibrateTitle.Margin = New System.Windows.Forms.Padding(4)
        Me.lblCalibrateTitle.Name = "lblCalibrateTitle"
        Me.lblCalibrateTitle.Size = New System.Drawing.Size(772, 24)
        Me.lblCalibrateTitle.TabIndex = 0
        Me.lblCalibrateTitle.Text = "Calibrate Starch and Fiber Values"
        Me.lblCalibrateTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'picCalibrateLogo
        '
        Me.picCalibrateLogo.BackgroundImage = Global.JALNENEX.Cattle.Professional.My.Resources.Resources.Calibrate_Logo
        Me.picCalibrateLogo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tlpCalibrate.SetColumnSpan(Me.picCalibrateLogo, 2)
        Me.picCalibrateLogo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picCalibrateLogo.Location = New System.Drawing.Point(784, 4)
        Me.picCalibrateLogo.Margin = New System.Windows.Forms.Padding(4)
        Me.picCalibrateLogo.Name = "picCalibrateLogo"
        Me.tlpCalibrate.SetRowSpan(Me.picCalibrateLogo, 5)
        Me.picCalibrateLogo.Size = New System.Drawing.Size(386, 115)
        Me.picCalibrateLogo.TabIndex = 1
        Me.picCalibrateLogo.TabStop = False
        '
        'lblCalibrateFarmIDTitle
        '
        Me.lblCalibrateFarmIDTitle.AutoSize = True
        Me.lblCalibrateFarmIDTitle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCalibrateFarmIDTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCalibrateFarmIDTitle.Location = New System.Drawing.Point(4, 43)
        Me.lblCalibrateFarmIDTitle.Margin = New System.Windows.Forms.Padding(4)
        Me.lblCalibrateFarmIDTitle.Name = "lblCalibrateFarmIDTitle"
        Me.lblCalibrateFarmIDTitle.Size = New System.Drawing.Size(187, 20)
        Me.lblCalibrateFarmIDTitle.TabIndex = 2
        Me.lblCalibrateFarmIDTitle.Text = "Calibrate Farm ID:"
        Me.lblCalibrateFarmIDTitle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCalibrateFarmID
        '
        Me.lblCalibrateFarmID.AutoSize = True
        Me.lblCalibrateFarmID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCalibrateFarmID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCalibrateFarmID.Location = New System.Drawing.Point(199, 43)
        Me.lblCalibrateFarmID.Margin = New System.Windows.Forms.Padding(4)
        Me.lblCalibrateFarmID.Name = "lblCalibrateFarmID"
        Me.lblCalibrateFarmID.Size = New System.Drawing.Size(187, 20)
        Me.lblCalibrateFarmID.TabIndex = 3
        Me.lblCalibrateFarmID.Text = "Farm ID"
        Me.lblCalibrateFarmID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnCalibrate_SaveAsActual
        '
        Me.btnCalibrate_SaveAsActual.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnCalibrate_SaveAsActual.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCalibrate_SaveAsActual.Location = New System.Drawing.Point(596, 401)
        Me.btnCalibrate_SaveAsActual.Margin = New System.Windows.Forms.Padding(11, 25, 40, 25)
        Me.btnCalibrate_SaveAsActual.Name = "btnCalibrate_SaveAsActual"
        Me.tlpCalibrate.SetRowSpan(Me.btnCalibrate_SaveAsActual, 2)
        Me.btnCalibrate_SaveAsActual.Size = New System.Drawing.Size(144, 35)
        Me.btnCalibrate_SaveAsActual.TabIndex = 13
        Me.btnCalibrate_SaveAsActual.Text = "Save As Actual"
        Me.btnCalibrate_SaveAsActual.UseVisualStyleBackColor = True
        '
        'fpCalibrate
        '
        Me.fpCalibrate.AccessibleDescription = ""
        Me.tlpCalibrate.SetColumnSpan(Me.fpCalibrate, 6)
        Me.fpCalibrate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fpCalibrate.EditModePermanent = True
        Me.fpCalibrate.EditModeReplace = True
        Me.fpCalibrate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fpCalibrate.Location = New System.Drawing.Point(4, 134)
        Me.fpCalibrate.Margin = New System.Windows.Forms.Padding(4)
        Me.fpCalibrate.Name = "fpCalibrate"
        Me.fpCalibrate.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.fpCalibrate_Sheet1})
        Me.fpCalibrate.Size = New System.Drawing.Size(1166, 183)
        Me.fpCalibrate.TabIndex = 15
        '
        'fpCalibrate_Sheet1
        '
        Me.fpCalibrate_Sheet1.Reset()
        Me.fpCalibrate_Sheet1.SheetName = "Sheet1"
        Me.fpCalibrate_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.fpCalibrate_Sheet1.ColumnFooter.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpCalibrate_Sheet1.ColumnFooter.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpCalibrate_Sheet1.ColumnFooterSheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.fpCalibrate_Sheet1.ColumnFooterSheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpCalibrate_Sheet1.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpCalibrate_Sheet1.ColumnHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpCalibrate_Sheet1.FilterBarHeaderStyle.BackColor = System.Drawing.Color.Empty
        Me.fpCalibrate_Sheet1.FilterBarHeaderStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpCalibrate_Sheet1.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpCalibrate_Sheet1.RowHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpCalibrate_Sheet1.Rows.Default.Height = 21.0!
        Me.fpCalibrate_Sheet1.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Range
        Me.fpCalibrate_Sheet1.SheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.fpCalibrate_Sheet1.SheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpCalibrate_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'lblCalibrate_ActualDate
        '
        Me.lblCalibrate_ActualDate.AutoSize = True
        Me.lblCalibrate_ActualDate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCalibrate_ActualDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.lblCalibrate_ActualDate.Location = New System.Drawing.Point(441, 381)
        Me.lblCalibrate_ActualDate.Margin = New System.Windows.Forms.Padding(51, 5, 5, 5)
        Me.lblCalibrate_ActualDate.Name = "lblCalibrate_ActualDate"
        Me.lblCalibrate_ActualDate.Size = New System.Drawing.Size(139, 29)
        Me.lblCalibrate_ActualDate.TabIndex = 16
        Me.lblCalibrate_ActualDate.Text = "Actual Date"
        Me.lblCalibrate_ActualDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'dtpCalibrate_ActualDate
        '
        Me.dtpCalibrate_ActualDate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtpCalibrate_ActualDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.dtpCalibrate_ActualDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpCalibrate_ActualDate.Location = New System.Drawing.Point(441, 415)
        Me.dtpCalibrate_ActualDate.Margin = New System.Windows.Forms.Padding(51, 0, 5, 4)
        Me.dtpCalibrate_ActualDate.Name = "dtpCalibrate_ActualDate"
        Me.dtpCalibrate_ActualDate.Size = New System.Drawing.Size(139, 23)
        Me.dtpCalibrate_ActualDate.TabIndex = 18
        '
        'nudCalibrate_ActualDMI
        '
        Me.nudCalibrate_ActualDMI.DecimalPlaces = 4
        Me.nudCalibrate_ActualDMI.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudCalibrate_ActualDMI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.nudCalibrate_ActualDMI.Location = New System.Drawing.Point(220, 415)
        Me.nudCalibrate_ActualDMI.Margin = New System.Windows.Forms.Padding(25, 0, 25, 4)
        Me.nudCalibrate_ActualDMI.Name = "nudCalibrate_ActualDMI"
        Me.nudCalibrate_ActualDMI.Size = New System.Drawing.Size(145, 23)
        Me.nudCalibrate_ActualDMI.TabIndex = 23
        Me.nudCalibrate_ActualDMI.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(200, 100)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'RecipesOptionsMenuStrip
        '
        Me.RecipesOptionsMenuStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.RecipesOptionsMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RecipeOptionsToolStripMenuItem})
        Me.RecipesOptionsMenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.RecipesOptionsMenuStrip.Name = "RecipesOptionsMenuStrip"
        Me.RecipesOptionsMenuStrip.Size = New System.Drawing.Size(1209, 28)
        Me.RecipesOptionsMenuStrip.TabIndex = 27
        Me.RecipesOptionsMenuStrip.Text = "MenuStrip"
        Me.RecipesOptionsMenuStrip.Visible = False
        '
        'RecipeOptionsToolStripMenuItem
        '
        Me.RecipeOptionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmAutoEvaluate, Me.ToolStripSeparator18, Me.tsmCreateRecipe, Me.ToolStripSeparator4, Me.tsmAddRemoveFeeds, Me.tsmCreateComposite, Me.ToolStripSeparator8, Me.tsmAssignRecipe, Me.tsmSelectRecipe, Me.ToolStripSeparator5, Me.tsmCopyRecipe, Me.tsmRenameRecipe, Me.ToolStripSeparator7, Me.tsmReorderRecipeFeeds, Me.ToolStripSeparator13, Me.tsmRationResultsReport, Me.tsmSimpleRecipeReport, Me.tsmSumResReport, Me.ToolStripSeparator11, Me.tsmDeleteRecipe, Me.ToolStripSeparator12, Me.tsmCloseForm})
        Me.RecipeOptionsToolStripMenuItem.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.RecipeOptionsToolStripMenuItem.MergeIndex = 3
        Me.RecipeOptionsToolStripMenuItem.Name = "RecipeOptionsToolStripMenuItem"
        Me.RecipeOptionsToolStripMenuItem.Size = New System.Drawing.Size(124, 24)
        Me.RecipeOptionsToolStripMenuItem.Text = "Recipe Options"
        '
        'tsmAutoEvaluate
        '
        Me.tsmAutoEvaluate.Checked = True
    End Sub

End Class

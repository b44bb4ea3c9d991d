Partial Class frmMixes
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMixes))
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
        CType(Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation, C1.Win.C1Preview.C1PrintPreviewControl.PreviewToolBar).ToolStrip.Dock = System.Windows.Forms.DockStyle.None
        CType(Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation, C1.Win.C1Preview.C1PrintPreviewControl.PreviewToolBar).ToolStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
        CType(Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation, C1.Win.C1Preview.C1PrintPreviewControl.PreviewToolBar).ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.NavigationPane, Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.GoFirst, Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.GoPrev, Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.LblPage, Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.PageNo, Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.LblOfPages, Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.GoNext, Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.GoLast, Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.HistoryPrev, Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation.HistoryNext})
        CType(Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation, C1.Win.C1Preview.C1PrintPreviewControl.PreviewToolBar).ToolStrip.Location = New System.Drawing.Point(249, 0)
        CType(Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation, C1.Win.C1Preview.C1PrintPreviewControl.PreviewToolBar).ToolStrip.Name = "navigationStrip"
        CType(Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation, C1.Win.C1Preview.C1PrintPreviewControl.PreviewToolBar).ToolStrip.Size = New System.Drawing.Size(83, 27)
        CType(Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Navigation, C1.Win.C1Preview.C1PrintPreviewControl.PreviewToolBar).ToolStrip.TabIndex = 2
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
        CType(Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Search, C1.Win.C1Preview.C1PrintPreviewControl.PreviewToolBar).ToolStrip.Dock = System.Windows.Forms.DockStyle.None
        CType(Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Search, C1.Win.C1Preview.C1PrintPreviewControl.PreviewToolBar).ToolStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
        CType(Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Search, C1.Win.C1Preview.C1PrintPreviewControl.PreviewToolBar).ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Search.SearchLabel, Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Search.SearchText, Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Search.SearchNext, Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Search.SearchPrevious, Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Search.MatchCase, Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Search.MatchWholeWord, Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Search.CloseSearch})
        CType(Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Search, C1.Win.C1Preview.C1PrintPreviewControl.PreviewToolBar).ToolStrip.Location = New System.Drawing.Point(0, 0)
        CType(Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Search, C1.Win.C1Preview.C1PrintPreviewControl.PreviewToolBar).ToolStrip.Name = "searchStrip"
        CType(Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Search, C1.Win.C1Preview.C1PrintPreviewControl.PreviewToolBar).ToolStrip.Size = New System.Drawing.Size(444, 25)
        CType(Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Search, C1.Win.C1Preview.C1PrintPreviewControl.PreviewToolBar).ToolStrip.TabIndex = 6
        CType(Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Search, C1.Win.C1Preview.C1PrintPreviewControl.PreviewToolBar).ToolStrip.Tag = "C1PreviewSearchToolStrip"
        CType(Me.ppdFeedAnalysis.PrintPreviewControl.ToolBars.Search, C1.Win.C1Preview.C1PrintPreviewControl.PreviewToolBar).ToolStrip.Visible = False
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
        Me.ppdFeedAnalysis.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Auto
        '
        'commandCheckBox
        '
        commandCheckBox.Name = "commandCheckBox"
        commandCheckBox.Text = "Don't show this message again."
        '
        'frmMixes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1409, 595)
        Me.Controls.Add(Me.tabMix)
        Me.Controls.Add(Me.barMixes)
        Me.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.MinimumSize = New System.Drawing.Size(710, 479)
        Me.Name = "frmMixes"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Mixes"
        CType(Me.barMixes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabMix.ResumeLayout(False)
        Me.tbpMix.ResumeLayout(False)
        Me.splMixes.Panel1.ResumeLayout(False)
        Me.splMixes.Panel2.ResumeLayout(False)
        CType(Me.splMixes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splMixes.ResumeLayout(False)
        Me.tlpMix.ResumeLayout(False)
        Me.tlpBatchFloatInfo.ResumeLayout(False)
        Me.tlpBatchFloatInfo.PerformLayout()
        CType(Me.nudBatchSize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpMixFeeds, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsCompFeeds.ResumeLayout(False)
        CType(Me.fpMixFeeds_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tlpPrice.ResumeLayout(False)
        Me.tlpPrice.PerformLayout()
        CType(Me.nudPrice, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tlpSaveChanges.ResumeLayout(False)
        Me.tlpMixProgress.ResumeLayout(False)
        Me.tlpMixProgress.PerformLayout()
        Me.tlpMixOutputs.ResumeLayout(False)
        CType(Me.fpMixOutputs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.OutputsContextMenuStrip.ResumeLayout(False)
        CType(Me.SheetView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tlpImportFeeds.ResumeLayout(False)
        Me.tlpImportFeeds.PerformLayout()
        CType(Me.fpFeedbankFeeds, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpFeedbankFeeds_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbpDefaultAmounts.ResumeLayout(False)
        CType(Me.fpCompData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpCompData_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbpNotes.ResumeLayout(False)
        Me.tlpNotes.ResumeLayout(False)
        Me.tlpNotes.PerformLayout()
        Me.tbpOptimizer.ResumeLayout(False)
        Me.tlpOptimizerTab.ResumeLayout(False)
        CType(Me.fpMixOutputs2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SheetView3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tlpOptimizer.ResumeLayout(False)
        Me.tlpOptimizer.PerformLayout()
        CType(Me.fpOptFCs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpOptFCs_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudDesignAFAmt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbpMixAnalysisReport.ResumeLayout(False)
        Me.tlpReport_MA.ResumeLayout(False)
        Me.tlpCompositeAnalysisReport.ResumeLayout(False)
        Me.tlpOptions.ResumeLayout(False)
        Me.tlpOptions.PerformLayout()
        CType(Me.nudNumDecPlaces_MA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudAFAmt_MA, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tlpReportNotes_MA.ResumeLayout(False)
        Me.tlpReportNotes_MA.PerformLayout()
        Me.panReport_MA.ResumeLayout(False)
        CType(Me.picSecondaryLogo_MA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picLogo_MA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PrintPreview_MA.PreviewPane, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PrintPreview_MA, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PrintPreview_MA.ResumeLayout(False)
        Me.PrintPreview_MA.PerformLayout()
        CType(Me.Doc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbpMixFormulationReport.ResumeLayout(False)
        Me.tlpReport_MF.ResumeLayout(False)
        Me.tlpMixFormulationReportOptions.ResumeLayout(False)
        Me.tlpMixFormulationReport_Upper.ResumeLayout(False)
        Me.tlpMixFormulationReport_Upper.PerformLayout()
        CType(Me.nudNumDecPlaces_MF, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        CType(Me.picSecondaryLogo_MF, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picLogo_MF, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PrintPreview_MF.PreviewPane, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PrintPreview_MF, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PrintPreview_MF.ResumeLayout(False)
        Me.PrintPreview_MF.PerformLayout()
        Me.tbpPreview.ResumeLayout(False)
        Me.tlpPreview.ResumeLayout(False)
        Me.tlpPreview.PerformLayout()
        Me.tlpPreviewRation.ResumeLayout(False)
        Me.tlpPreviewRation.PerformLayout()
        CType(Me.fpRecipe, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpRecipe_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpOutputs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpOutputs_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ppdFeedAnalysis.PrintPreviewControl.PreviewPane, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ppdFeedAnalysis.PrintPreviewControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ppdFeedAnalysis.PrintPreviewControl.ResumeLayout(False)
        Me.ppdFeedAnalysis.PrintPreviewControl.PerformLayout()
        Me.ppdFeedAnalysis.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class

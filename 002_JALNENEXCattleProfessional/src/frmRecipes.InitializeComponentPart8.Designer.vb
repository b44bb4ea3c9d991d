Partial Class frmRecipes
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart8()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRecipes))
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
        Me.ppdFeedAnalysis.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Auto
        Me.ppdFeedAnalysis.Text = "Feed Analysis Report"
        '
        'No_Recipes_Message_CheckBox
        '
        Me.No_Recipes_Message_CheckBox.Name = "No_Recipes_Message_CheckBox"
        Me.No_Recipes_Message_CheckBox.Text = "Don't show this message again."
        '
        'barToolbarController
        '
        Me.barToolbarController.AntiAlias = True
        Me.barToolbarController.Dock = System.Windows.Forms.DockStyle.Top
        Me.barToolbarController.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.barToolbarController.IsMaximized = False
        Me.barToolbarController.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.tlblBlan, Me.tbtnUp, Me.tbtnDown})
        Me.barToolbarController.Location = New System.Drawing.Point(0, 64)
        Me.barToolbarController.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.barToolbarController.Name = "barToolbarController"
        Me.barToolbarController.Size = New System.Drawing.Size(1182, 23)
        Me.barToolbarController.Stretch = True
        Me.barToolbarController.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.barToolbarController.TabIndex = 36
        Me.barToolbarController.TabStop = False
        Me.barToolbarController.Text = "Bar1"
        '
        'tlblBlan
        '
        Me.tlblBlan.Name = "tlblBlan"
        Me.tlblBlan.Stretch = True
        '
        'tbtnUp
        '
        Me.tbtnUp.Name = "tbtnUp"
        Me.tbtnUp.Symbol = ChrW(&HF077)
        Me.tbtnUp.SymbolSize = 7.0!
        Me.tbtnUp.Text = "ButtonItem1"
        '
        'tbtnDown
        '
        Me.tbtnDown.Name = "tbtnDown"
        Me.tbtnDown.Symbol = ChrW(&HF078)
        Me.tbtnDown.SymbolSize = 7.0!
        Me.tbtnDown.Text = "ButtonItem2"
        '
        'commandCheckBox
        '
        Me.commandCheckBox.Name = "commandCheckBox"
        Me.commandCheckBox.Text = "Don't show this message again."
        '
        'cmsNoOptCost
        '
        Me.cmsNoOptCost.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.cmsNoOptCost.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmNoOptCost})
        Me.cmsNoOptCost.Name = "RemoveRationShotsMenuStrip"
        Me.cmsNoOptCost.Size = New System.Drawing.Size(358, 28)
        '
        'tsmNoOptCost
        '
        Me.tsmNoOptCost.Name = "tsmNoOptCost"
        Me.tsmNoOptCost.Size = New System.Drawing.Size(357, 24)
        Me.tsmNoOptCost.Text = "Optimizer Feed Costs have been removed."
        '
        'frmRecipes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(1182, 581)
        Me.Controls.Add(Me.tabGroup)
        Me.Controls.Add(Me.barToolbarController)
        Me.Controls.Add(Me.DockSite2)
        Me.Controls.Add(Me.DockSite1)
        Me.Controls.Add(Me.DockSite3)
        Me.Controls.Add(Me.DockSite4)
        Me.Controls.Add(Me.DockSite5)
        Me.Controls.Add(Me.DockSite6)
        Me.Controls.Add(Me.DockSite7)
        Me.Controls.Add(Me.DockSite8)
        Me.Controls.Add(Me.RecipesOptionsMenuStrip)
        Me.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.MinimumSize = New System.Drawing.Size(768, 543)
        Me.Name = "frmRecipes"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "frmCattle"
        Me.OutputsContextMenuStrip.ResumeLayout(False)
        Me.CompositeFeedsContextMenuStrip.ResumeLayout(False)
        Me.RecipeFeedsContextMenuStrip.ResumeLayout(False)
        Me.tlpReports.ResumeLayout(False)
        Me.tabGroup.ResumeLayout(False)
        Me.tbpRation.ResumeLayout(False)
        Me.splRation.Panel1.ResumeLayout(False)
        Me.splRation.Panel2.ResumeLayout(False)
        CType(Me.splRation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splRation.ResumeLayout(False)
        Me.tlpRecipe.ResumeLayout(False)
        CType(Me.fpRecipe, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpRecipe_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tlpRecipeSelection.ResumeLayout(False)
        Me.tlpRecipeSelection.PerformLayout()
        Me.RecipesContextMenuStrip.ResumeLayout(False)
        Me.tlpOutputsCapture.ResumeLayout(False)
        Me.tlpOutputsCapture.PerformLayout()
        Me.tlpOutputs.ResumeLayout(False)
        Me.tlpImportFeeds.ResumeLayout(False)
        Me.tlpImportFeeds.PerformLayout()
        CType(Me.fpFeedbankFeeds, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpFeedbankFeeds_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpOutputs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RecipeOutputs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AA_Supp_Tool, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CNCPS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MinVit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Additives, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AminoAcids, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Met_E_P, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P_E, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PrtPools, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CHOPools, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CHOFerm, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PRTDig, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FattyAcids, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Mycotoxins, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbpRationShots.ResumeLayout(False)
        Me.tbpRationShots.PerformLayout()
        Me.splRationShots.Panel1.ResumeLayout(False)
        Me.splRationShots.Panel2.ResumeLayout(False)
        CType(Me.splRationShots, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splRationShots.ResumeLayout(False)
        CType(Me.fp_RS_Groups, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fp_RS_Groups_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tlpRS_DM_AsFed.ResumeLayout(False)
        Me.tlpRS_DM_AsFed.PerformLayout()
        CType(Me.fp_RS_Outputs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fp_RS_Outputs_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbpOptFCs.ResumeLayout(False)
        Me.tlpOptFCs.ResumeLayout(False)
        CType(Me.fpOptFCs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpOptFCs_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbpOptimizer.ResumeLayout(False)
        Me.tlpLO.ResumeLayout(False)
        Me.tlpLO.PerformLayout()
        CType(Me.nudNumIterations, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpOptResults, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpOptResults_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbpAdvOpt.ResumeLayout(False)
        Me.tlpAdvOpt.ResumeLayout(False)
        Me.tlpAdvOpt.PerformLayout()
        Me.panAdvOpt_ResultsDispalyType.ResumeLayout(False)
        Me.panAdvOpt_ResultsDispalyType.PerformLayout()
        Me.panAdvOpt_NumSolutions.ResumeLayout(False)
        Me.panAdvOpt_NumSolutions.PerformLayout()
        CType(Me.nudAdvOpt_MaxSolutions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splAdvOpt.Panel1.ResumeLayout(False)
        Me.splAdvOpt.Panel2.ResumeLayout(False)
        Me.splAdvOpt.Panel2.PerformLayout()
        CType(Me.splAdvOpt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splAdvOpt.ResumeLayout(False)
        CType(Me.fpAdvOpt_Results, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpAdvOpt_Results_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tlpAdvOpt_NCs.ResumeLayout(False)
        Me.tlpAdvOpt_NCs.PerformLayout()
        CType(Me.fpAdvOpt_NCs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpAdvOpt_NCs_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tlpAdvOpt_OptType.ResumeLayout(False)
        Me.tlpAdvOpt_OptType.PerformLayout()
        Me.tbpBatchReport.ResumeLayout(False)
        Me.tbpBatchReport.PerformLayout()
        Me.tlpBatchReport.ResumeLayout(False)
        Me.tlpBatchReport.PerformLayout()
        CType(Me.fpFeedingFractions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpFeedingFractions_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpFeedInfo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpFeedInfo_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpBatchInfo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpBatchInfo_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpRounding, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpRounding_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tlpBatchSheet_NumUnitCols.ResumeLayout(False)
        CType(Me.nudNumUnitColumns, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbpFeedingSheet.ResumeLayout(False)
        Me.tlpFeedingSheet.ResumeLayout(False)
        Me.tlpFeedingSheet.PerformLayout()
        Me.tlpFeedingSheetNotes.ResumeLayout(False)
        Me.tlpFeedingSheetNotes.PerformLayout()
        CType(Me.nudNumOrAmt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudDailyIntake, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudIncrement, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudNumIncrements, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpFeedingSheet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FeedingSheetContextMenuStrip.ResumeLayout(False)
        CType(Me.fpFeedingSheet_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tlpSpanishFeedingSheetCheck.ResumeLayout(False)
        Me.tbpReports.ResumeLayout(False)
        Me.tlpReportsTab.ResumeLayout(False)
        Me.tlpReportsTab.PerformLayout()
        Me.tlpFarmReports.ResumeLayout(False)
        Me.panPP.ResumeLayout(False)
        CType(Me.picSecondaryLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSignature, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PrintPreview.PreviewPane, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PrintPreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PrintPreview.ResumeLayout(False)
        Me.PrintPreview.PerformLayout()
        CType(Me.Doc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbpNotes.ResumeLayout(False)
        Me.tlpNotes.ResumeLayout(False)
        Me.tlpNotes.PerformLayout()
        Me.tpbCustomReports.ResumeLayout(False)
        Me.tlpMain.ResumeLayout(False)
        Me.tlpMain.PerformLayout()
        Me.tbpCalibrate.ResumeLayout(False)
        Me.tlpCalibrate.ResumeLayout(False)
        Me.tlpCalibrate.PerformLayout()
        CType(Me.picCalibrateLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpCalibrate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpCalibrate_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudCalibrate_ActualDMI, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RecipesOptionsMenuStrip.ResumeLayout(False)
        Me.RecipesOptionsMenuStrip.PerformLayout()
        Me.DockSite7.ResumeLayout(False)
        CType(Me.barRecipes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RemoveRationShotsMenuStrip.ResumeLayout(False)
        CType(Me.ppdFeedAnalysis.PrintPreviewControl.PreviewPane, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ppdFeedAnalysis.PrintPreviewControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ppdFeedAnalysis.PrintPreviewControl.ResumeLayout(False)
        Me.ppdFeedAnalysis.PrintPreviewControl.PerformLayout()
        Me.ppdFeedAnalysis.ResumeLayout(False)
        CType(Me.barToolbarController, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsNoOptCost.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class

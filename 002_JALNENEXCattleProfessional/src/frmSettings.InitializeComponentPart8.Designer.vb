Partial Class frmSettings
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart8()
        Me.cboSignatureBlock_1.Margin = New System.Windows.Forms.Padding(6)
        Me.cboSignatureBlock_1.Name = "cboSignatureBlock_1"
        Me.cboSignatureBlock_1.Size = New System.Drawing.Size(492, 25)
        Me.cboSignatureBlock_1.TabIndex = 129
        '
        'cboSignatureBlock_2
        '
        Me.tlpSignature.SetColumnSpan(Me.cboSignatureBlock_2, 6)
        Me.cboSignatureBlock_2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboSignatureBlock_2.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSignatureBlock_2.FormattingEnabled = True
        Me.cboSignatureBlock_2.Location = New System.Drawing.Point(258, 381)
        Me.cboSignatureBlock_2.Margin = New System.Windows.Forms.Padding(6)
        Me.cboSignatureBlock_2.Name = "cboSignatureBlock_2"
        Me.cboSignatureBlock_2.Size = New System.Drawing.Size(492, 25)
        Me.cboSignatureBlock_2.TabIndex = 128
        '
        'lblSignatureBlock_2
        '
        Me.lblSignatureBlock_2.AutoSize = True
        Me.tlpSignature.SetColumnSpan(Me.lblSignatureBlock_2, 3)
        Me.lblSignatureBlock_2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSignatureBlock_2.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSignatureBlock_2.Location = New System.Drawing.Point(6, 381)
        Me.lblSignatureBlock_2.Margin = New System.Windows.Forms.Padding(6)
        Me.lblSignatureBlock_2.Name = "lblSignatureBlock_2"
        Me.lblSignatureBlock_2.Size = New System.Drawing.Size(240, 28)
        Me.lblSignatureBlock_2.TabIndex = 24
        Me.lblSignatureBlock_2.Text = "Signature Block Row #2"
        Me.lblSignatureBlock_2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSignatureBlock_1
        '
        Me.lblSignatureBlock_1.AutoSize = True
        Me.tlpSignature.SetColumnSpan(Me.lblSignatureBlock_1, 3)
        Me.lblSignatureBlock_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSignatureBlock_1.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSignatureBlock_1.Location = New System.Drawing.Point(6, 295)
        Me.lblSignatureBlock_1.Margin = New System.Windows.Forms.Padding(6)
        Me.lblSignatureBlock_1.Name = "lblSignatureBlock_1"
        Me.lblSignatureBlock_1.Size = New System.Drawing.Size(240, 28)
        Me.lblSignatureBlock_1.TabIndex = 23
        Me.lblSignatureBlock_1.Text = "Signature Block Row #1"
        Me.lblSignatureBlock_1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnRemoveSignature
        '
        Me.tlpSignature.SetColumnSpan(Me.btnRemoveSignature, 5)
        Me.btnRemoveSignature.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnRemoveSignature.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.btnRemoveSignature.Location = New System.Drawing.Point(470, 214)
        Me.btnRemoveSignature.Margin = New System.Windows.Forms.Padding(50, 6, 75, 0)
        Me.btnRemoveSignature.Name = "btnRemoveSignature"
        Me.btnRemoveSignature.Size = New System.Drawing.Size(304, 29)
        Me.btnRemoveSignature.TabIndex = 21
        Me.btnRemoveSignature.Text = "Remove Signature"
        Me.btnRemoveSignature.UseVisualStyleBackColor = True
        '
        'picSignature
        '
        Me.picSignature.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tlpSignature.SetColumnSpan(Me.picSignature, 10)
        Me.picSignature.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picSignature.Location = New System.Drawing.Point(50, 28)
        Me.picSignature.Margin = New System.Windows.Forms.Padding(50, 5, 50, 5)
        Me.picSignature.Name = "picSignature"
        Me.picSignature.Size = New System.Drawing.Size(749, 165)
        Me.picSignature.TabIndex = 1
        Me.picSignature.TabStop = False
        '
        'btnSelectSignature
        '
        Me.tlpSignature.SetColumnSpan(Me.btnSelectSignature, 5)
        Me.btnSelectSignature.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnSelectSignature.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.btnSelectSignature.Location = New System.Drawing.Point(75, 214)
        Me.btnSelectSignature.Margin = New System.Windows.Forms.Padding(75, 6, 50, 0)
        Me.btnSelectSignature.Name = "btnSelectSignature"
        Me.btnSelectSignature.Size = New System.Drawing.Size(295, 29)
        Me.btnSelectSignature.TabIndex = 2
        Me.btnSelectSignature.Text = "Select Signature"
        Me.btnSelectSignature.UseVisualStyleBackColor = True
        '
        'lblAppendSignatureTo
        '
        Me.lblAppendSignatureTo.AutoSize = True
        Me.tlpSignature.SetColumnSpan(Me.lblAppendSignatureTo, 3)
        Me.lblAppendSignatureTo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblAppendSignatureTo.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAppendSignatureTo.Location = New System.Drawing.Point(6, 467)
        Me.lblAppendSignatureTo.Margin = New System.Windows.Forms.Padding(6, 6, 20, 6)
        Me.lblAppendSignatureTo.Name = "lblAppendSignatureTo"
        Me.lblAppendSignatureTo.Size = New System.Drawing.Size(226, 138)
        Me.lblAppendSignatureTo.TabIndex = 3
        Me.lblAppendSignatureTo.Text = "Append Signature To:"
        Me.lblAppendSignatureTo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'clbSignature_Reports
        '
        Me.clbSignature_Reports.CheckOnClick = True
        Me.tlpSignature.SetColumnSpan(Me.clbSignature_Reports, 6)
        Me.clbSignature_Reports.Dock = System.Windows.Forms.DockStyle.Fill
        Me.clbSignature_Reports.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.clbSignature_Reports.FormattingEnabled = True
        Me.clbSignature_Reports.Location = New System.Drawing.Point(257, 466)
        Me.clbSignature_Reports.Margin = New System.Windows.Forms.Padding(5, 5, 6, 5)
        Me.clbSignature_Reports.Name = "clbSignature_Reports"
        Me.clbSignature_Reports.Size = New System.Drawing.Size(493, 140)
        Me.clbSignature_Reports.TabIndex = 31
        '
        'stiReportsSignature
        '
        Me.stiReportsSignature.AttachedControl = Me.SuperTabControlPanel6
        Me.stiReportsSignature.GlobalItem = False
        Me.stiReportsSignature.Name = "stiReportsSignature"
        Me.stiReportsSignature.Text = "Reports Signature"
        '
        'OpenFileDialog
        '
        Me.OpenFileDialog.FileName = "OpenFileDialog1"
        '
        'frmSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(985, 634)
        Me.Controls.Add(Me.stcSettings)
        Me.Font = New System.Drawing.Font("Segoe UI", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(950, 600)
        Me.Name = "frmSettings"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Settings & Preferences"
        CType(Me.stcSettings, System.ComponentModel.ISupportInitialize).EndInit()
        Me.stcSettings.ResumeLayout(False)
        Me.SuperTabControlPanel4.ResumeLayout(False)
        Me.tabScreenSettings.ResumeLayout(False)
        Me.tbpFarmCattle.ResumeLayout(False)
        Me.tlpFarmCattle.ResumeLayout(False)
        Me.tlpFarm.ResumeLayout(False)
        Me.tlpFarm.PerformLayout()
        Me.tlpCattle.ResumeLayout(False)
        Me.tlpCattle.PerformLayout()
        Me.tbpFeeds.ResumeLayout(False)
        Me.tlpFeeds.ResumeLayout(False)
        Me.tlpFeeds.PerformLayout()
        Me.grpOptionalMixesColumns.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.tbpAnalysesImport.ResumeLayout(False)
        Me.tlpLabInputs.ResumeLayout(False)
        Me.tlpLabInputs.PerformLayout()
        Me.grpDefaultAnalysisRename.ResumeLayout(False)
        Me.tlpDefaultRenaming.ResumeLayout(False)
        Me.tlpDefaultRenaming.PerformLayout()
        Me.tbpFeedPasswords.ResumeLayout(False)
        Me.tlpFeedPasswords.ResumeLayout(False)
        Me.tlpFeedPasswords.PerformLayout()
        Me.tbpRecipes.ResumeLayout(False)
        Me.tlpRecipes.ResumeLayout(False)
        Me.tlpRecipes.PerformLayout()
        Me.grpRationAmountColumns.ResumeLayout(False)
        Me.tlpRationAmountColumns.ResumeLayout(False)
        Me.tlpRationAmountColumns.PerformLayout()
        Me.grpRationShots.ResumeLayout(False)
        Me.tlp_RationShots.ResumeLayout(False)
        Me.tlp_RationShots.PerformLayout()
        CType(Me.nudRecipes_Max_Feed_Length, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbpROTs.ResumeLayout(False)
        Me.tlpRO_Templates.ResumeLayout(False)
        Me.tlpRO_Templates.PerformLayout()
        Me.tbpOptimizer.ResumeLayout(False)
        Me.tlpOptSettings.ResumeLayout(False)
        Me.tlpOptSettings.PerformLayout()
        CType(Me.nudOptimizerSensitivity_AdvOpt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudDMI_Sensitivity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudOptimizerSensitivity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudNumIterations, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbpCalibrate.ResumeLayout(False)
        Me.tlp3rdParty.ResumeLayout(False)
        Me.grpDMT.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.grpCalibrate.ResumeLayout(False)
        Me.tlpCalibrate.ResumeLayout(False)
        Me.tlpCalibrate.PerformLayout()
        Me.tbpAdvOpt.ResumeLayout(False)
        Me.tlpAdvOpt_Settings.ResumeLayout(False)
        Me.tlpAdvOpt_Settings.PerformLayout()
        CType(Me.nudPopulationNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudTournamentSize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudCrossover, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudMutation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudGenerations, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudRandomSeed, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tlpDefaultBtn.ResumeLayout(False)
        Me.tbpJALNENEX.ResumeLayout(False)
        Me.tlpJALNENEX.ResumeLayout(False)
        Me.tlpJALNENEX.PerformLayout()
        Me.SuperTabControlPanel1.ResumeLayout(False)
        Me.tlpUserInfo.ResumeLayout(False)
        Me.tlpUserInfo.PerformLayout()
        CType(Me.fpUserInfo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpUserInfo_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SuperTabControlPanel3.ResumeLayout(False)
        Me.tlpStartUpSettings.ResumeLayout(False)
        Me.tlpStartUpSettings.PerformLayout()
        Me.SuperTabControlPanel2.ResumeLayout(False)
        Me.tlpProgramSettings.ResumeLayout(False)
        Me.tlpGridRowColors.ResumeLayout(False)
        Me.tlpGridRowColors.PerformLayout()
        Me.tlpUnits_Formats.ResumeLayout(False)
        Me.tlpUnits_Formats.PerformLayout()
        Me.tlpFontsColors.ResumeLayout(False)
        Me.tlpFontsColors.PerformLayout()
        Me.SuperTabControlPanel7.ResumeLayout(False)
        Me.tlpReconciling.ResumeLayout(False)
        Me.tlpFeedbanks.ResumeLayout(False)
        Me.tlpFeedbanks.PerformLayout()
        Me.tlpFeedPricing.ResumeLayout(False)
        Me.tlpFeedPricing.PerformLayout()
        Me.tlpFarmFeedReconciling.ResumeLayout(False)
        Me.tlpFarmFeedReconciling.PerformLayout()
        Me.SuperTabControlPanel8.ResumeLayout(False)
        Me.tlpAdvancedSettings.ResumeLayout(False)
        Me.tlpLanguage.ResumeLayout(False)
        Me.tlpLanguage.PerformLayout()
        Me.tlpOtherOptions.ResumeLayout(False)
        Me.tlpOtherOptions.PerformLayout()
        Me.tlpJALNENEXCattleProLocations.ResumeLayout(False)
        Me.tlpJALNENEXCattleProLocations.PerformLayout()
        Me.tlpImportSettings.ResumeLayout(False)
        Me.tlpAccessCompanyID.ResumeLayout(False)
        Me.tlpAccessCompanyID.PerformLayout()
        Me.SuperTabControlPanel10.ResumeLayout(False)
        Me.tlpCalculationSettings.ResumeLayout(False)
        Me.tlpCalculationSettings.PerformLayout()
        Me.grpPredDMI_Equation.ResumeLayout(False)
        Me.tlpPredDMI_Equation.ResumeLayout(False)
        Me.tlpPredDMI_Equation.PerformLayout()
        Me.SuperTabControlPanel9.ResumeLayout(False)
        Me.tlpCompanySettings.ResumeLayout(False)
        Me.tlpCompanySettings.PerformLayout()
        CType(Me.picSecondaryCompanyLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picCompanyLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SuperTabControlPanel5.ResumeLayout(False)
        Me.tlpReports.ResumeLayout(False)
        Me.tlpReports.PerformLayout()
        Me.SuperTabControlPanel11.ResumeLayout(False)
        Me.tlpDisclaimers.ResumeLayout(False)
        Me.tlpMixesDisclaimer.ResumeLayout(False)
        Me.tlpMixesDisclaimer.PerformLayout()
        Me.tlpGeneralDisclaimer.ResumeLayout(False)
        Me.tlpGeneralDisclaimer.PerformLayout()
        Me.SuperTabControlPanel6.ResumeLayout(False)
        Me.tlpSignature.ResumeLayout(False)
        Me.tlpSignature.PerformLayout()
        CType(Me.picSignature, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class

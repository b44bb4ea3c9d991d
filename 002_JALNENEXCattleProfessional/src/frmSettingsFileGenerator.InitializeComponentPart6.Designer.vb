Partial Class frmSettingsFileGenerator
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart6()
        Me.lblForages.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!)
        Me.lblForages.ForeColor = System.Drawing.Color.Black
        Me.lblForages.Location = New System.Drawing.Point(341, 37)
        Me.lblForages.Margin = New System.Windows.Forms.Padding(5)
        Me.lblForages.Name = "lblForages"
        Me.lblForages.Size = New System.Drawing.Size(158, 22)
        Me.lblForages.TabIndex = 49
        Me.lblForages.Text = "Forages"
        Me.lblForages.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblConcentrates
        '
        Me.lblConcentrates.AutoSize = True
        Me.tlpProgramSettings.SetColumnSpan(Me.lblConcentrates, 4)
        Me.lblConcentrates.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblConcentrates.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConcentrates.ForeColor = System.Drawing.Color.Black
        Me.lblConcentrates.Location = New System.Drawing.Point(341, 69)
        Me.lblConcentrates.Margin = New System.Windows.Forms.Padding(5)
        Me.lblConcentrates.Name = "lblConcentrates"
        Me.lblConcentrates.Size = New System.Drawing.Size(158, 22)
        Me.lblConcentrates.TabIndex = 51
        Me.lblConcentrates.Text = "Concentrates"
        Me.lblConcentrates.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblMinerals
        '
        Me.lblMinerals.AutoSize = True
        Me.tlpProgramSettings.SetColumnSpan(Me.lblMinerals, 4)
        Me.lblMinerals.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblMinerals.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMinerals.ForeColor = System.Drawing.Color.Black
        Me.lblMinerals.Location = New System.Drawing.Point(341, 101)
        Me.lblMinerals.Margin = New System.Windows.Forms.Padding(5)
        Me.lblMinerals.Name = "lblMinerals"
        Me.lblMinerals.Size = New System.Drawing.Size(158, 22)
        Me.lblMinerals.TabIndex = 52
        Me.lblMinerals.Text = "Minerals"
        Me.lblMinerals.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblComposites
        '
        Me.lblComposites.AutoSize = True
        Me.tlpProgramSettings.SetColumnSpan(Me.lblComposites, 4)
        Me.lblComposites.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblComposites.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComposites.ForeColor = System.Drawing.Color.Black
        Me.lblComposites.Location = New System.Drawing.Point(341, 133)
        Me.lblComposites.Margin = New System.Windows.Forms.Padding(5)
        Me.lblComposites.Name = "lblComposites"
        Me.lblComposites.Size = New System.Drawing.Size(158, 22)
        Me.lblComposites.TabIndex = 53
        Me.lblComposites.Text = "Composites"
        Me.lblComposites.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboCompDecFormat
        '
        Me.tlpProgramSettings.SetColumnSpan(Me.cboCompDecFormat, 3)
        Me.cboCompDecFormat.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboCompDecFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCompDecFormat.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCompDecFormat.FormattingEnabled = True
        Me.cboCompDecFormat.Location = New System.Drawing.Point(509, 133)
        Me.cboCompDecFormat.Margin = New System.Windows.Forms.Padding(5, 5, 0, 5)
        Me.cboCompDecFormat.Name = "cboCompDecFormat"
        Me.cboCompDecFormat.Size = New System.Drawing.Size(121, 24)
        Me.cboCompDecFormat.TabIndex = 56
        '
        'cboMinDecFormat
        '
        Me.tlpProgramSettings.SetColumnSpan(Me.cboMinDecFormat, 3)
        Me.cboMinDecFormat.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboMinDecFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMinDecFormat.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboMinDecFormat.FormattingEnabled = True
        Me.cboMinDecFormat.Location = New System.Drawing.Point(509, 101)
        Me.cboMinDecFormat.Margin = New System.Windows.Forms.Padding(5, 5, 0, 5)
        Me.cboMinDecFormat.Name = "cboMinDecFormat"
        Me.cboMinDecFormat.Size = New System.Drawing.Size(121, 24)
        Me.cboMinDecFormat.TabIndex = 55
        '
        'cboConcDecFormat
        '
        Me.tlpProgramSettings.SetColumnSpan(Me.cboConcDecFormat, 3)
        Me.cboConcDecFormat.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboConcDecFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboConcDecFormat.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboConcDecFormat.FormattingEnabled = True
        Me.cboConcDecFormat.Location = New System.Drawing.Point(509, 69)
        Me.cboConcDecFormat.Margin = New System.Windows.Forms.Padding(5, 5, 0, 5)
        Me.cboConcDecFormat.Name = "cboConcDecFormat"
        Me.cboConcDecFormat.Size = New System.Drawing.Size(121, 24)
        Me.cboConcDecFormat.TabIndex = 54
        '
        'lblWeightVariableOptions
        '
        Me.lblWeightVariableOptions.AutoSize = True
        Me.tlpProgramSettings.SetColumnSpan(Me.lblWeightVariableOptions, 8)
        Me.lblWeightVariableOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblWeightVariableOptions.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWeightVariableOptions.ForeColor = System.Drawing.Color.Black
        Me.lblWeightVariableOptions.Location = New System.Drawing.Point(173, 271)
        Me.lblWeightVariableOptions.Margin = New System.Windows.Forms.Padding(5)
        Me.lblWeightVariableOptions.Name = "lblWeightVariableOptions"
        Me.lblWeightVariableOptions.Size = New System.Drawing.Size(326, 22)
        Me.lblWeightVariableOptions.TabIndex = 46
        Me.lblWeightVariableOptions.Text = "Weight Variable Options"
        Me.lblWeightVariableOptions.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkShowSBW
        '
        Me.chkShowSBW.AutoSize = True
        Me.chkShowSBW.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tlpProgramSettings.SetColumnSpan(Me.chkShowSBW, 8)
        Me.chkShowSBW.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkShowSBW.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowSBW.ForeColor = System.Drawing.Color.Black
        Me.chkShowSBW.Location = New System.Drawing.Point(193, 303)
        Me.chkShowSBW.Margin = New System.Windows.Forms.Padding(25, 5, 35, 5)
        Me.chkShowSBW.Name = "chkShowSBW"
        Me.chkShowSBW.Size = New System.Drawing.Size(276, 22)
        Me.chkShowSBW.TabIndex = 45
        Me.chkShowSBW.Text = "Show SBW Variables"
        Me.chkShowSBW.UseVisualStyleBackColor = True
        '
        'chkShowFBW
        '
        Me.chkShowFBW.AutoSize = True
        Me.chkShowFBW.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tlpProgramSettings.SetColumnSpan(Me.chkShowFBW, 8)
        Me.chkShowFBW.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkShowFBW.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowFBW.ForeColor = System.Drawing.Color.Black
        Me.chkShowFBW.Location = New System.Drawing.Point(193, 335)
        Me.chkShowFBW.Margin = New System.Windows.Forms.Padding(25, 5, 35, 5)
        Me.chkShowFBW.Name = "chkShowFBW"
        Me.chkShowFBW.Size = New System.Drawing.Size(276, 22)
        Me.chkShowFBW.TabIndex = 47
        Me.chkShowFBW.Text = "Show FBW Variables"
        Me.chkShowFBW.UseVisualStyleBackColor = True
        '
        'btnProgramFont
        '
        Me.tlpProgramSettings.SetColumnSpan(Me.btnProgramFont, 4)
        Me.btnProgramFont.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnProgramFont.Location = New System.Drawing.Point(508, 387)
        Me.btnProgramFont.Margin = New System.Windows.Forms.Padding(4, 4, 13, 4)
        Me.btnProgramFont.Name = "btnProgramFont"
        Me.btnProgramFont.Size = New System.Drawing.Size(161, 32)
        Me.btnProgramFont.TabIndex = 133
        Me.btnProgramFont.Text = "Set Font"
        Me.btnProgramFont.UseVisualStyleBackColor = True
        '
        'btnRowColorDefaults
        '
        Me.tlpProgramSettings.SetColumnSpan(Me.btnRowColorDefaults, 4)
        Me.btnRowColorDefaults.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnRowColorDefaults.Location = New System.Drawing.Point(522, 492)
        Me.btnRowColorDefaults.Margin = New System.Windows.Forms.Padding(18, 16, 18, 16)
        Me.btnRowColorDefaults.Name = "btnRowColorDefaults"
        Me.tlpProgramSettings.SetRowSpan(Me.btnRowColorDefaults, 3)
        Me.btnRowColorDefaults.Size = New System.Drawing.Size(142, 64)
        Me.btnRowColorDefaults.TabIndex = 134
        Me.btnRowColorDefaults.Text = "Use Default Grid Row Colors"
        Me.btnRowColorDefaults.UseVisualStyleBackColor = True
        '
        'stiProgramSettings
        '
        Me.stiProgramSettings.AttachedControl = Me.SuperTabControlPanel6
        Me.stiProgramSettings.GlobalItem = False
        Me.stiProgramSettings.Name = "stiProgramSettings"
        Me.stiProgramSettings.Text = "Program Settings"
        '
        'OpenFileDialog
        '
        Me.OpenFileDialog.FileName = "OpenFileDialog1"
        '
        'frmSettingsFileGenerator
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(958, 602)
        Me.Controls.Add(Me.stcSettings)
        Me.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.MinimumSize = New System.Drawing.Size(891, 649)
        Me.Name = "frmSettingsFileGenerator"
        Me.ShowInTaskbar = False
        Me.Text = "JALNENEX.Cattle.Professional Settings File Generator"
        CType(Me.stcSettings, System.ComponentModel.ISupportInitialize).EndInit()
        Me.stcSettings.ResumeLayout(False)
        Me.SuperTabControlPanel1.ResumeLayout(False)
        Me.tlpGeneral.ResumeLayout(False)
        Me.tlpGeneral.PerformLayout()
        Me.SuperTabControlPanel4.ResumeLayout(False)
        Me.tlpRecipes2.ResumeLayout(False)
        Me.tlpRecipes2.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.tlpReports.ResumeLayout(False)
        Me.tlpRationTabsButtons.ResumeLayout(False)
        Me.tlpRecipeScreenTabButtons.ResumeLayout(False)
        Me.SuperTabControlPanel5.ResumeLayout(False)
        Me.tlpCompanyInfo.ResumeLayout(False)
        Me.tlpCompanyInfo.PerformLayout()
        Me.SuperTabControlPanel2.ResumeLayout(False)
        Me.tlpFarmsLocationsCattle.ResumeLayout(False)
        Me.tlpFarmScreenOptions.ResumeLayout(False)
        Me.tlpFarmScreenOptions.PerformLayout()
        Me.tlpLocationScreenOptions.ResumeLayout(False)
        Me.tlpLocationScreenOptions.PerformLayout()
        Me.tlpCattleScreenOptions.ResumeLayout(False)
        Me.tlpCattleScreenOptions.PerformLayout()
        Me.SuperTabControlPanel11.ResumeLayout(False)
        Me.tlpReconciling.ResumeLayout(False)
        Me.tlpReconciling.PerformLayout()
        Me.tlpFeedbanks_Reconciling.ResumeLayout(False)
        Me.tlpFeedbanks_Reconciling.PerformLayout()
        Me.tlpFeedPricing_Reconciling.ResumeLayout(False)
        Me.tlpFeedPricing_Reconciling.PerformLayout()
        Me.SuperTabControlPanel12.ResumeLayout(False)
        Me.tlpCustomReports.ResumeLayout(False)
        Me.SuperTabControlPanel13.ResumeLayout(False)
        Me.tlpENV_ACT_Templates.ResumeLayout(False)
        Me.tlpACT_Templates.ResumeLayout(False)
        Me.tlpENV_Templates.ResumeLayout(False)
        Me.SuperTabControlPanel10.ResumeLayout(False)
        Me.tlpROTs.ResumeLayout(False)
        Me.tlpRO_Templates.ResumeLayout(False)
        Me.tlpRO_Templates.PerformLayout()
        Me.SuperTabControlPanel3.ResumeLayout(False)
        Me.tlpFeeds.ResumeLayout(False)
        Me.tlpFeeds.PerformLayout()
        Me.tlpEditFeedDialogButtons.ResumeLayout(False)
        Me.tlpExpFeedsButtons.ResumeLayout(False)
        Me.SuperTabControlPanel9.ResumeLayout(False)
        Me.tlpRecipes.ResumeLayout(False)
        Me.tlpRecipes.PerformLayout()
        Me.grpPredDMI_Equation.ResumeLayout(False)
        Me.tlpPredDMI_Equation.ResumeLayout(False)
        Me.tlpPredDMI_Equation.PerformLayout()
        Me.grpRationAmountColumns.ResumeLayout(False)
        Me.tlpRationAmountColumns.ResumeLayout(False)
        Me.tlpRationAmountColumns.PerformLayout()
        Me.grpRationShots.ResumeLayout(False)
        Me.tlp_RationShots.ResumeLayout(False)
        Me.tlp_RationShots.PerformLayout()
        Me.SuperTabControlPanel8.ResumeLayout(False)
        Me.tlpFeedsSettings.ResumeLayout(False)
        Me.tlpFeedsSettings.PerformLayout()
        Me.tlpFeedPasswords.ResumeLayout(False)
        Me.SuperTabControlPanel7.ResumeLayout(False)
        Me.tlpReportSettings.ResumeLayout(False)
        Me.tlpReportSettings.PerformLayout()
        Me.SuperTabControlPanel6.ResumeLayout(False)
        Me.tlpProgramSettings.ResumeLayout(False)
        Me.tlpProgramSettings.PerformLayout()
        Me.tlpGridRowColors.ResumeLayout(False)
        Me.tlpGridRowColors.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class

Partial Public Class frmScreenViewingOptions
    Inherits System.Windows.Forms.Form

    <Global.System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart5()
        '
        'btnDeleteSettingsFile
        '
        Me.btnDeleteSettingsFile.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnDeleteSettingsFile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnDeleteSettingsFile.Location = New System.Drawing.Point(552, 135)
        Me.btnDeleteSettingsFile.Margin = New System.Windows.Forms.Padding(5, 5, 15, 5)
        Me.btnDeleteSettingsFile.Name = "btnDeleteSettingsFile"
        Me.btnDeleteSettingsFile.Size = New System.Drawing.Size(186, 40)
        Me.btnDeleteSettingsFile.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnDeleteSettingsFile.TabIndex = 3
        Me.btnDeleteSettingsFile.Text = "Delete Settings File"
        '
        'lstSettingsFiles
        '
        Me.tlpGeneral.SetColumnSpan(Me.lstSettingsFiles, 4)
        Me.lstSettingsFiles.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstSettingsFiles.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstSettingsFiles.FormattingEnabled = True
        Me.lstSettingsFiles.ItemHeight = 20
        Me.lstSettingsFiles.Location = New System.Drawing.Point(10, 45)
        Me.lstSettingsFiles.Margin = New System.Windows.Forms.Padding(10, 5, 10, 5)
        Me.lstSettingsFiles.Name = "lstSettingsFiles"
        Me.tlpGeneral.SetRowSpan(Me.lstSettingsFiles, 5)
        Me.lstSettingsFiles.Size = New System.Drawing.Size(527, 150)
        Me.lstSettingsFiles.TabIndex = 4
        '
        'lblExpirationDate
        '
        Me.lblExpirationDate.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.tlpGeneral.SetColumnSpan(Me.lblExpirationDate, 2)
        Me.lblExpirationDate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblExpirationDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExpirationDate.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblExpirationDate.Location = New System.Drawing.Point(5, 330)
        Me.lblExpirationDate.Margin = New System.Windows.Forms.Padding(5)
        Me.lblExpirationDate.Name = "lblExpirationDate"
        Me.lblExpirationDate.Size = New System.Drawing.Size(322, 30)
        Me.lblExpirationDate.TabIndex = 6
        Me.lblExpirationDate.Text = "Expiration Date"
        Me.lblExpirationDate.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'lblPassword
        '
        Me.lblPassword.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.tlpGeneral.SetColumnSpan(Me.lblPassword, 2)
        Me.lblPassword.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPassword.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblPassword.Location = New System.Drawing.Point(426, 330)
        Me.lblPassword.Margin = New System.Windows.Forms.Padding(5)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(322, 30)
        Me.lblPassword.TabIndex = 7
        Me.lblPassword.Text = "Settings File Password"
        Me.lblPassword.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'calExpirationDate
        '
        Me.tlpGeneral.SetColumnSpan(Me.calExpirationDate, 2)
        Me.calExpirationDate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.calExpirationDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.calExpirationDate.Location = New System.Drawing.Point(10, 375)
        Me.calExpirationDate.Margin = New System.Windows.Forms.Padding(10)
        Me.calExpirationDate.MaxSelectionCount = 1
        Me.calExpirationDate.Name = "calExpirationDate"
        Me.calExpirationDate.TabIndex = 10
        '
        'chkNoExpiration
        '
        Me.chkNoExpiration.AutoSize = True
        Me.chkNoExpiration.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tlpGeneral.SetColumnSpan(Me.chkNoExpiration, 2)
        Me.chkNoExpiration.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkNoExpiration.Location = New System.Drawing.Point(20, 655)
        Me.chkNoExpiration.Margin = New System.Windows.Forms.Padding(20, 0, 20, 5)
        Me.chkNoExpiration.Name = "chkNoExpiration"
        Me.chkNoExpiration.Size = New System.Drawing.Size(292, 45)
        Me.chkNoExpiration.TabIndex = 11
        Me.chkNoExpiration.Text = "Settings File Does Not Expire"
        Me.chkNoExpiration.UseVisualStyleBackColor = True
        '
        'SuperTabControlPanel10
        '
        Me.SuperTabControlPanel10.Controls.Add(Me.panROTs_and_CustomReports)
        Me.SuperTabControlPanel10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SuperTabControlPanel10.Location = New System.Drawing.Point(325, 0)
        Me.SuperTabControlPanel10.Name = "SuperTabControlPanel10"
        Me.SuperTabControlPanel10.Size = New System.Drawing.Size(753, 745)
        Me.SuperTabControlPanel10.TabIndex = 0
        '
        'panROTs_and_CustomReports
        '
        Me.panROTs_and_CustomReports.CanvasColor = System.Drawing.SystemColors.Control
        Me.panROTs_and_CustomReports.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.panROTs_and_CustomReports.Controls.Add(Me.tlpROTs_and_CustomReports)
        Me.panROTs_and_CustomReports.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panROTs_and_CustomReports.Location = New System.Drawing.Point(0, 0)
        Me.panROTs_and_CustomReports.Name = "panROTs_and_CustomReports"
        Me.panROTs_and_CustomReports.Size = New System.Drawing.Size(753, 745)
        Me.panROTs_and_CustomReports.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.panROTs_and_CustomReports.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.panROTs_and_CustomReports.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.panROTs_and_CustomReports.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.panROTs_and_CustomReports.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.panROTs_and_CustomReports.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.panROTs_and_CustomReports.Style.GradientAngle = 90
        Me.panROTs_and_CustomReports.TabIndex = 0
        '
        'tlpROTs_and_CustomReports
        '
        Me.tlpROTs_and_CustomReports.ColumnCount = 2
        Me.tlpROTs_and_CustomReports.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpROTs_and_CustomReports.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 300.0!))
        Me.tlpROTs_and_CustomReports.Controls.Add(Me.lblCustomReports, 0, 7)
        Me.tlpROTs_and_CustomReports.Controls.Add(Me.lblROTs, 0, 0)
        Me.tlpROTs_and_CustomReports.Controls.Add(Me.btnAdd_ROT, 1, 2)
        Me.tlpROTs_and_CustomReports.Controls.Add(Me.btnRemove_ROT, 1, 4)
        Me.tlpROTs_and_CustomReports.Controls.Add(Me.btnAdd_CustomReport, 1, 9)
        Me.tlpROTs_and_CustomReports.Controls.Add(Me.btnRemove_CustomReport, 1, 11)
        Me.tlpROTs_and_CustomReports.Controls.Add(Me.lstROTs, 0, 1)
        Me.tlpROTs_and_CustomReports.Controls.Add(Me.lstCustomReports, 0, 8)
        Me.tlpROTs_and_CustomReports.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpROTs_and_CustomReports.Location = New System.Drawing.Point(0, 0)
        Me.tlpROTs_and_CustomReports.Name = "tlpROTs_and_CustomReports"
        Me.tlpROTs_and_CustomReports.RowCount = 13
        Me.tlpROTs_and_CustomReports.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tlpROTs_and_CustomReports.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpROTs_and_CustomReports.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.tlpROTs_and_CustomReports.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpROTs_and_CustomReports.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.tlpROTs_and_CustomReports.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpROTs_and_CustomReports.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpROTs_and_CustomReports.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tlpROTs_and_CustomReports.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpROTs_and_CustomReports.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.tlpROTs_and_CustomReports.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpROTs_and_CustomReports.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.tlpROTs_and_CustomReports.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpROTs_and_CustomReports.Size = New System.Drawing.Size(753, 745)
        Me.tlpROTs_and_CustomReports.TabIndex = 0
        '
        'lblCustomReports
        '
        Me.lblCustomReports.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblCustomReports.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCustomReports.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCustomReports.Location = New System.Drawing.Point(3, 384)
        Me.lblCustomReports.Name = "lblCustomReports"
        Me.lblCustomReports.Size = New System.Drawing.Size(447, 44)
        Me.lblCustomReports.TabIndex = 1
        Me.lblCustomReports.Text = "Custom Reports"
        Me.lblCustomReports.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'lblROTs
        '
        Me.lblROTs.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblROTs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblROTs.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblROTs.Location = New System.Drawing.Point(3, 3)
        Me.lblROTs.Name = "lblROTs"
        Me.lblROTs.Size = New System.Drawing.Size(447, 44)
        Me.lblROTs.TabIndex = 0
        Me.lblROTs.Text = "Ration Output Templates"
        Me.lblROTs.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'btnAdd_ROT
        '
        Me.btnAdd_ROT.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnAdd_ROT.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnAdd_ROT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnAdd_ROT.Location = New System.Drawing.Point(463, 117)
        Me.btnAdd_ROT.Margin = New System.Windows.Forms.Padding(10)
        Me.btnAdd_ROT.Name = "btnAdd_ROT"
        Me.btnAdd_ROT.Size = New System.Drawing.Size(280, 50)
        Me.btnAdd_ROT.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnAdd_ROT.TabIndex = 2
        Me.btnAdd_ROT.Text = "Add Ration Output Template"
        '
        'btnRemove_ROT
        '
        Me.btnRemove_ROT.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnRemove_ROT.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnRemove_ROT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnRemove_ROT.Location = New System.Drawing.Point(463, 244)
        Me.btnRemove_ROT.Margin = New System.Windows.Forms.Padding(10)
        Me.btnRemove_ROT.Name = "btnRemove_ROT"
        Me.btnRemove_ROT.Size = New System.Drawing.Size(280, 50)
        Me.btnRemove_ROT.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnRemove_ROT.TabIndex = 3
        Me.btnRemove_ROT.Text = "Remove Selected Ration Output Template"
        '
        'btnAdd_CustomReport
        '
        Me.btnAdd_CustomReport.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnAdd_CustomReport.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnAdd_CustomReport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnAdd_CustomReport.Location = New System.Drawing.Point(463, 498)
        Me.btnAdd_CustomReport.Margin = New System.Windows.Forms.Padding(10)
        Me.btnAdd_CustomReport.Name = "btnAdd_CustomReport"
        Me.btnAdd_CustomReport.Size = New System.Drawing.Size(280, 50)
        Me.btnAdd_CustomReport.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnAdd_CustomReport.TabIndex = 4
        Me.btnAdd_CustomReport.Text = "Add Custom Report"
        '
        'btnRemove_CustomReport
        '
        Me.btnRemove_CustomReport.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnRemove_CustomReport.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnRemove_CustomReport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnRemove_CustomReport.Location = New System.Drawing.Point(463, 625)
        Me.btnRemove_CustomReport.Margin = New System.Windows.Forms.Padding(10)
        Me.btnRemove_CustomReport.Name = "btnRemove_CustomReport"
        Me.btnRemove_CustomReport.Size = New System.Drawing.Size(280, 50)
        Me.btnRemove_CustomReport.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnRemove_CustomReport.TabIndex = 5
        Me.btnRemove_CustomReport.Text = "Remove Selected Custom Report"
        '
        'lstROTs
        '
        Me.lstROTs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstROTs.FormattingEnabled = True
        Me.lstROTs.ItemHeight = 20
        Me.lstROTs.Location = New System.Drawing.Point(10, 55)
        Me.lstROTs.Margin = New System.Windows.Forms.Padding(10, 5, 5, 5)
        Me.lstROTs.Name = "lstROTs"
        Me.tlpROTs_and_CustomReports.SetRowSpan(Me.lstROTs, 5)
        Me.lstROTs.Size = New System.Drawing.Size(438, 301)
        Me.lstROTs.TabIndex = 6
        '
        'lstCustomReports
        '
        Me.lstCustomReports.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstCustomReports.FormattingEnabled = True
        Me.lstCustomReports.ItemHeight = 20
        Me.lstCustomReports.Location = New System.Drawing.Point(10, 436)
        Me.lstCustomReports.Margin = New System.Windows.Forms.Padding(10, 5, 5, 5)
        Me.lstCustomReports.Name = "lstCustomReports"
        Me.tlpROTs_and_CustomReports.SetRowSpan(Me.lstCustomReports, 5)
        Me.lstCustomReports.Size = New System.Drawing.Size(438, 304)
        Me.lstCustomReports.TabIndex = 7
        '
        'OpenFileDialog
        '
        Me.OpenFileDialog.FileName = "OpenFileDialog1"
        '
        'frmScreenViewingOptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1078, 745)
        Me.Controls.Add(Me.stcSettings)
        Me.MinimumSize = New System.Drawing.Size(1000, 800)
        Me.Name = "frmScreenViewingOptions"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Screen Viewing Options"
        CType(Me.stcSettings, System.ComponentModel.ISupportInitialize).EndInit()
        Me.stcSettings.ResumeLayout(False)
        Me.SuperTabControlPanel2.ResumeLayout(False)
        Me.panFarmLocationsCattle.ResumeLayout(False)
        Me.tlpFarmsLocationsCattle.ResumeLayout(False)
        Me.tlpFarmScreenOptions.ResumeLayout(False)
        Me.tlpFarmScreenOptions.PerformLayout()
        Me.tlpLocationScreenOptions.ResumeLayout(False)
        Me.tlpLocationScreenOptions.PerformLayout()
        Me.tlpCattleScreenOptions.ResumeLayout(False)
        Me.tlpCattleScreenOptions.PerformLayout()
        Me.SuperTabControlPanel4.ResumeLayout(False)
        Me.panRecipes.ResumeLayout(False)
        Me.tlpRecipes2.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.tlpReports.ResumeLayout(False)
        Me.tlpRationTabsButtons.ResumeLayout(False)
        Me.tlpRecipeScreenTabButtons.ResumeLayout(False)
        Me.SuperTabControlPanel3.ResumeLayout(False)
        Me.panFeeds.ResumeLayout(False)
        Me.tlpFeeds.ResumeLayout(False)
        Me.tlpFeeds.PerformLayout()
        Me.tlpEditFeedDialogButtons.ResumeLayout(False)
        Me.tlpExpFeedsButtons.ResumeLayout(False)
        Me.SuperTabControlPanel9.ResumeLayout(False)
        Me.panRecipesSettings.ResumeLayout(False)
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
        Me.panFeedsSettings.ResumeLayout(False)
        Me.tlpFeedsSettings.ResumeLayout(False)
        Me.tlpFeedsSettings.PerformLayout()
        Me.tlpFeedPasswords.ResumeLayout(False)
        Me.SuperTabControlPanel7.ResumeLayout(False)
        Me.panReportsSettings.ResumeLayout(False)
        Me.tlpReportSettings.ResumeLayout(False)
        Me.tlpReportSettings.PerformLayout()
        Me.SuperTabControlPanel6.ResumeLayout(False)
        Me.panProgramSettings.ResumeLayout(False)
        Me.tlpProgramSettings.ResumeLayout(False)
        Me.tlpProgramSettings.PerformLayout()
        Me.tlpGridRowColors.ResumeLayout(False)
        Me.tlpGridRowColors.PerformLayout()
        Me.SuperTabControlPanel5.ResumeLayout(False)
        Me.panCompanyInfo.ResumeLayout(False)
        Me.tlpCompanyInfo.ResumeLayout(False)
        Me.tlpCompanyInfo.PerformLayout()
        Me.SuperTabControlPanel1.ResumeLayout(False)
        Me.panGeneral.ResumeLayout(False)
        Me.tlpGeneral.ResumeLayout(False)
        Me.tlpGeneral.PerformLayout()
        Me.SuperTabControlPanel10.ResumeLayout(False)
        Me.panROTs_and_CustomReports.ResumeLayout(False)
        Me.tlpROTs_and_CustomReports.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class

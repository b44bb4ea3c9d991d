Partial Class frmSettings
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart2()

        Me.chkNewMixesScreen.AutoSize = True
        Me.chkNewMixesScreen.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNewMixesScreen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkNewMixesScreen.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.chkNewMixesScreen.Location = New System.Drawing.Point(54, 229)
        Me.chkNewMixesScreen.Margin = New System.Windows.Forms.Padding(10, 5, 10, 5)
        Me.chkNewMixesScreen.Name = "chkNewMixesScreen"
        Me.tlpFeeds.SetRowSpan(Me.chkNewMixesScreen, 2)
        Me.chkNewMixesScreen.Size = New System.Drawing.Size(305, 60)
        Me.chkNewMixesScreen.TabIndex = 132
        Me.chkNewMixesScreen.Text = "Use New Mixes Screen"
        Me.chkNewMixesScreen.UseVisualStyleBackColor = True
        '
        'chkFeeds_Show_Complete_Feed_ID
        '
        Me.chkFeeds_Show_Complete_Feed_ID.AutoSize = True
        Me.chkFeeds_Show_Complete_Feed_ID.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkFeeds_Show_Complete_Feed_ID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkFeeds_Show_Complete_Feed_ID.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.chkFeeds_Show_Complete_Feed_ID.Location = New System.Drawing.Point(467, 229)
        Me.chkFeeds_Show_Complete_Feed_ID.Margin = New System.Windows.Forms.Padding(10, 5, 10, 5)
        Me.chkFeeds_Show_Complete_Feed_ID.Name = "chkFeeds_Show_Complete_Feed_ID"
        Me.tlpFeeds.SetRowSpan(Me.chkFeeds_Show_Complete_Feed_ID, 2)
        Me.chkFeeds_Show_Complete_Feed_ID.Size = New System.Drawing.Size(305, 60)
        Me.chkFeeds_Show_Complete_Feed_ID.TabIndex = 130
        Me.chkFeeds_Show_Complete_Feed_ID.Text = "Always Show Complete Feed-ID Information"
        Me.chkFeeds_Show_Complete_Feed_ID.UseVisualStyleBackColor = True
        '
        'chkAutoUpdateOptFCs
        '
        Me.chkAutoUpdateOptFCs.AutoSize = True
        Me.chkAutoUpdateOptFCs.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkAutoUpdateOptFCs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkAutoUpdateOptFCs.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.chkAutoUpdateOptFCs.Location = New System.Drawing.Point(54, 131)
        Me.chkAutoUpdateOptFCs.Margin = New System.Windows.Forms.Padding(10, 5, 10, 5)
        Me.chkAutoUpdateOptFCs.Name = "chkAutoUpdateOptFCs"
        Me.tlpFeeds.SetRowSpan(Me.chkAutoUpdateOptFCs, 2)
        Me.chkAutoUpdateOptFCs.Size = New System.Drawing.Size(305, 60)
        Me.chkAutoUpdateOptFCs.TabIndex = 128
        Me.chkAutoUpdateOptFCs.Text = "Automatically Update Optimizer Feed Costs When Feed Costs Change"
        Me.chkAutoUpdateOptFCs.UseVisualStyleBackColor = True
        '
        'chkShowLastUpdateDateColumn
        '
        Me.chkShowLastUpdateDateColumn.AutoSize = True
        Me.chkShowLastUpdateDateColumn.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkShowLastUpdateDateColumn.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkShowLastUpdateDateColumn.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.chkShowLastUpdateDateColumn.Location = New System.Drawing.Point(467, 131)
        Me.chkShowLastUpdateDateColumn.Margin = New System.Windows.Forms.Padding(10, 5, 10, 5)
        Me.chkShowLastUpdateDateColumn.Name = "chkShowLastUpdateDateColumn"
        Me.tlpFeeds.SetRowSpan(Me.chkShowLastUpdateDateColumn, 2)
        Me.chkShowLastUpdateDateColumn.Size = New System.Drawing.Size(305, 60)
        Me.chkShowLastUpdateDateColumn.TabIndex = 127
        Me.chkShowLastUpdateDateColumn.Text = "Show Last Update Date Columns (Expanded Option Only)"
        Me.chkShowLastUpdateDateColumn.UseVisualStyleBackColor = True
        '
        'chkAutoOverwriteExistingFeeds
        '
        Me.chkAutoOverwriteExistingFeeds.AutoSize = True
        Me.chkAutoOverwriteExistingFeeds.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkAutoOverwriteExistingFeeds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkAutoOverwriteExistingFeeds.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.chkAutoOverwriteExistingFeeds.Location = New System.Drawing.Point(467, 33)
        Me.chkAutoOverwriteExistingFeeds.Margin = New System.Windows.Forms.Padding(10, 5, 10, 5)
        Me.chkAutoOverwriteExistingFeeds.Name = "chkAutoOverwriteExistingFeeds"
        Me.tlpFeeds.SetRowSpan(Me.chkAutoOverwriteExistingFeeds, 2)
        Me.chkAutoOverwriteExistingFeeds.Size = New System.Drawing.Size(305, 60)
        Me.chkAutoOverwriteExistingFeeds.TabIndex = 126
        Me.chkAutoOverwriteExistingFeeds.Text = "Automatically Overwrite Existing Feeds on Transfer"
        Me.chkAutoOverwriteExistingFeeds.UseVisualStyleBackColor = True
        '
        'chkConfirmFeedRemoval
        '
        Me.chkConfirmFeedRemoval.AutoSize = True
        Me.chkConfirmFeedRemoval.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkConfirmFeedRemoval.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkConfirmFeedRemoval.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.chkConfirmFeedRemoval.Location = New System.Drawing.Point(54, 68)
        Me.chkConfirmFeedRemoval.Margin = New System.Windows.Forms.Padding(10, 5, 10, 5)
        Me.chkConfirmFeedRemoval.Name = "chkConfirmFeedRemoval"
        Me.chkConfirmFeedRemoval.Size = New System.Drawing.Size(305, 25)
        Me.chkConfirmFeedRemoval.TabIndex = 125
        Me.chkConfirmFeedRemoval.Text = "Confirm Feed Removal"
        Me.chkConfirmFeedRemoval.UseVisualStyleBackColor = True
        '
        'chkConfirmFeedUnlocking
        '
        Me.chkConfirmFeedUnlocking.AutoSize = True
        Me.chkConfirmFeedUnlocking.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkConfirmFeedUnlocking.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkConfirmFeedUnlocking.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.chkConfirmFeedUnlocking.Location = New System.Drawing.Point(54, 33)
        Me.chkConfirmFeedUnlocking.Margin = New System.Windows.Forms.Padding(10, 5, 10, 5)
        Me.chkConfirmFeedUnlocking.Name = "chkConfirmFeedUnlocking"
        Me.chkConfirmFeedUnlocking.Size = New System.Drawing.Size(305, 25)
        Me.chkConfirmFeedUnlocking.TabIndex = 124
        Me.chkConfirmFeedUnlocking.Text = "Confirm Feed Unlocking"
        Me.chkConfirmFeedUnlocking.UseVisualStyleBackColor = True
        '
        'tbpAnalysesImport
        '
        Me.tbpAnalysesImport.Controls.Add(Me.tlpLabInputs)
        Me.tbpAnalysesImport.Location = New System.Drawing.Point(4, 26)
        Me.tbpAnalysesImport.Name = "tbpAnalysesImport"
        Me.tbpAnalysesImport.Size = New System.Drawing.Size(833, 604)
        Me.tbpAnalysesImport.TabIndex = 9
        Me.tbpAnalysesImport.Text = "Analyses Import"
        Me.tbpAnalysesImport.UseVisualStyleBackColor = True
        '
        'tlpLabInputs
        '
        Me.tlpLabInputs.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tlpLabInputs.ColumnCount = 3
        Me.tlpLabInputs.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpLabInputs.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 350.0!))
        Me.tlpLabInputs.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpLabInputs.Controls.Add(Me.chkUseSugar_WSC, 1, 7)
        Me.tlpLabInputs.Controls.Add(Me.lblAnalysisFile_DecimalSeparator, 1, 4)
        Me.tlpLabInputs.Controls.Add(Me.lblLab, 1, 1)
        Me.tlpLabInputs.Controls.Add(Me.cboLab, 1, 2)
        Me.tlpLabInputs.Controls.Add(Me.cboAnalysisFile_DecimalSeparator, 1, 5)
        Me.tlpLabInputs.Controls.Add(Me.grpDefaultAnalysisRename, 1, 9)
        Me.tlpLabInputs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpLabInputs.Location = New System.Drawing.Point(0, 0)
        Me.tlpLabInputs.Name = "tlpLabInputs"
        Me.tlpLabInputs.RowCount = 12
        Me.tlpLabInputs.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpLabInputs.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.tlpLabInputs.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tlpLabInputs.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpLabInputs.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.tlpLabInputs.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tlpLabInputs.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpLabInputs.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tlpLabInputs.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpLabInputs.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.tlpLabInputs.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 125.0!))
        Me.tlpLabInputs.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpLabInputs.Size = New System.Drawing.Size(833, 604)
        Me.tlpLabInputs.TabIndex = 132
        '
        'chkUseSugar_WSC
        '
        Me.chkUseSugar_WSC.AutoSize = True
        Me.chkUseSugar_WSC.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkUseSugar_WSC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkUseSugar_WSC.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.chkUseSugar_WSC.Location = New System.Drawing.Point(251, 297)
        Me.chkUseSugar_WSC.Margin = New System.Windows.Forms.Padding(10, 5, 10, 5)
        Me.chkUseSugar_WSC.Name = "chkUseSugar_WSC"
        Me.chkUseSugar_WSC.Size = New System.Drawing.Size(330, 40)
        Me.chkUseSugar_WSC.TabIndex = 138
        Me.chkUseSugar_WSC.Text = "Use Sugar WSC If Available"
        Me.chkUseSugar_WSC.UseVisualStyleBackColor = True
        '
        'lblAnalysisFile_DecimalSeparator
        '
        Me.lblAnalysisFile_DecimalSeparator.AutoSize = True
        Me.lblAnalysisFile_DecimalSeparator.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblAnalysisFile_DecimalSeparator.Location = New System.Drawing.Point(245, 161)
        Me.lblAnalysisFile_DecimalSeparator.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.lblAnalysisFile_DecimalSeparator.Name = "lblAnalysisFile_DecimalSeparator"
        Me.lblAnalysisFile_DecimalSeparator.Size = New System.Drawing.Size(342, 25)
        Me.lblAnalysisFile_DecimalSeparator.TabIndex = 136
        Me.lblAnalysisFile_DecimalSeparator.Text = "Decimal Separator for Analysis Files"
        Me.lblAnalysisFile_DecimalSeparator.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblLab
        '
        Me.lblLab.AutoSize = True
        Me.lblLab.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblLab.Location = New System.Drawing.Point(246, 25)
        Me.lblLab.Margin = New System.Windows.Forms.Padding(5)
        Me.lblLab.Name = "lblLab"
        Me.lblLab.Size = New System.Drawing.Size(340, 25)
        Me.lblLab.TabIndex = 135
        Me.lblLab.Text = "Lab Normally Worked With" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.lblLab.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'cboLab
        '
        Me.cboLab.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboLab.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLab.FormattingEnabled = True
        Me.cboLab.Items.AddRange(New Object() {"DairyOne", "DairyLand", "CVAS", "Rock River", "3rlab", "Other"})
        Me.cboLab.Location = New System.Drawing.Point(246, 60)
        Me.cboLab.Margin = New System.Windows.Forms.Padding(5)
        Me.cboLab.Name = "cboLab"
        Me.cboLab.Size = New System.Drawing.Size(340, 25)
        Me.cboLab.TabIndex = 134
        '
        'cboAnalysisFile_DecimalSeparator
        '
        Me.cboAnalysisFile_DecimalSeparator.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboAnalysisFile_DecimalSeparator.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAnalysisFile_DecimalSeparator.FormattingEnabled = True
        Me.cboAnalysisFile_DecimalSeparator.Location = New System.Drawing.Point(341, 196)
        Me.cboAnalysisFile_DecimalSeparator.Margin = New System.Windows.Forms.Padding(100, 5, 100, 5)
        Me.cboAnalysisFile_DecimalSeparator.Name = "cboAnalysisFile_DecimalSeparator"
        Me.cboAnalysisFile_DecimalSeparator.Size = New System.Drawing.Size(150, 25)
        Me.cboAnalysisFile_DecimalSeparator.TabIndex = 137
        '
        'grpDefaultAnalysisRename
        '
        Me.grpDefaultAnalysisRename.Controls.Add(Me.tlpDefaultRenaming)
        Me.grpDefaultAnalysisRename.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpDefaultAnalysisRename.Location = New System.Drawing.Point(244, 396)
        Me.grpDefaultAnalysisRename.Name = "grpDefaultAnalysisRename"
        Me.tlpLabInputs.SetRowSpan(Me.grpDefaultAnalysisRename, 2)
        Me.grpDefaultAnalysisRename.Size = New System.Drawing.Size(344, 154)
        Me.grpDefaultAnalysisRename.TabIndex = 139
        Me.grpDefaultAnalysisRename.TabStop = False
        Me.grpDefaultAnalysisRename.Text = "Default Name When Renaming"
        '
        'tlpDefaultRenaming
        '
        Me.tlpDefaultRenaming.ColumnCount = 1
        Me.tlpDefaultRenaming.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpDefaultRenaming.Controls.Add(Me.radFeedAnalysisName, 0, 3)
        Me.tlpDefaultRenaming.Controls.Add(Me.radCurrentFeedName, 0, 1)
        Me.tlpDefaultRenaming.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpDefaultRenaming.Location = New System.Drawing.Point(3, 21)
        Me.tlpDefaultRenaming.Name = "tlpDefaultRenaming"
        Me.tlpDefaultRenaming.RowCount = 5
        Me.tlpDefaultRenaming.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpDefaultRenaming.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpDefaultRenaming.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpDefaultRenaming.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpDefaultRenaming.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.tlpDefaultRenaming.Size = New System.Drawing.Size(338, 130)
        Me.tlpDefaultRenaming.TabIndex = 0
        '
        'radFeedAnalysisName
        '
        Me.radFeedAnalysisName.AutoSize = True
        Me.radFeedAnalysisName.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.radFeedAnalysisName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.radFeedAnalysisName.Location = New System.Drawing.Point(20, 77)
        Me.radFeedAnalysisName.Margin = New System.Windows.Forms.Padding(20, 5, 20, 5)
        Me.radFeedAnalysisName.Name = "radFeedAnalysisName"
        Me.radFeedAnalysisName.Size = New System.Drawing.Size(298, 30)
        Me.radFeedAnalysisName.TabIndex = 1
        Me.radFeedAnalysisName.TabStop = True
        Me.radFeedAnalysisName.Text = "Feed Analysis Name"
        Me.radFeedAnalysisName.UseVisualStyleBackColor = True
        '
        'radCurrentFeedName
        '
        Me.radCurrentFeedName.AutoSize = True
        Me.radCurrentFeedName.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.radCurrentFeedName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.radCurrentFeedName.Location = New System.Drawing.Point(20, 21)
        Me.radCurrentFeedName.Margin = New System.Windows.Forms.Padding(20, 5, 20, 5)
        Me.radCurrentFeedName.Name = "radCurrentFeedName"
        Me.radCurrentFeedName.Size = New System.Drawing.Size(298, 30)
        Me.radCurrentFeedName.TabIndex = 0
        Me.radCurrentFeedName.TabStop = True
        Me.radCurrentFeedName.Text = "Current Feed Name"
        Me.radCurrentFeedName.UseVisualStyleBackColor = True
        '
        'tbpFeedPasswords
        '
        Me.tbpFeedPasswords.Controls.Add(Me.tlpFeedPasswords)
        Me.tbpFeedPasswords.Location = New System.Drawing.Point(4, 26)
        Me.tbpFeedPasswords.Name = "tbpFeedPasswords"
        Me.tbpFeedPasswords.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpFeedPasswords.Size = New System.Drawing.Size(833, 604)
        Me.tbpFeedPasswords.TabIndex = 6
        Me.tbpFeedPasswords.Text = "Feed Passwords"
        Me.tbpFeedPasswords.UseVisualStyleBackColor = True
        '
        'tlpFeedPasswords
        '
        Me.tlpFeedPasswords.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tlpFeedPasswords.ColumnCount = 12
        Me.tlpFeedPasswords.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.333333!))
        Me.tlpFeedPasswords.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.333333!))
        Me.tlpFeedPasswords.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.333333!))
        Me.tlpFeedPasswords.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.333333!))
        Me.tlpFeedPasswords.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.333333!))
        Me.tlpFeedPasswords.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.333333!))
        Me.tlpFeedPasswords.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.333333!))
        Me.tlpFeedPasswords.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.333333!))
        Me.tlpFeedPasswords.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.333333!))
        Me.tlpFeedPasswords.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.333333!))
        Me.tlpFeedPasswords.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.333333!))
        Me.tlpFeedPasswords.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.333333!))
        Me.tlpFeedPasswords.Controls.Add(Me.lblFeedPasswords, 0, 8)
        Me.tlpFeedPasswords.Controls.Add(Me.lblPrimaryFeedPassword, 0, 1)
        Me.tlpFeedPasswords.Controls.Add(Me.txtPrimaryFeedPassword, 0, 2)
        Me.tlpFeedPasswords.Controls.Add(Me.chkUsePrimaryAsDefault, 0, 3)
        Me.tlpFeedPasswords.Controls.Add(Me.lblGlobalPasswordInfo, 2, 6)
        Me.tlpFeedPasswords.Controls.Add(Me.btnSetGlobalPassword, 1, 5)
        Me.tlpFeedPasswords.Controls.Add(Me.btnClearGlobalPassword, 6, 5)
        Me.tlpFeedPasswords.Controls.Add(Me.btnSetPrimaryFeedPassword, 7, 1)
        Me.tlpFeedPasswords.Controls.Add(Me.btnClearPrimaryFeedPassword, 7, 2)
        Me.tlpFeedPasswords.Controls.Add(Me.lstFeedPasswords, 0, 9)
        Me.tlpFeedPasswords.Controls.Add(Me.btnShowHidePasswords, 6, 9)
        Me.tlpFeedPasswords.Controls.Add(Me.btnAddFeedPassword, 6, 11)
        Me.tlpFeedPasswords.Controls.Add(Me.btnRemoveFeedPassword, 6, 12)
        Me.tlpFeedPasswords.Controls.Add(Me.btnMakePrimary, 6, 13)
        Me.tlpFeedPasswords.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpFeedPasswords.Location = New System.Drawing.Point(3, 3)
        Me.tlpFeedPasswords.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpFeedPasswords.Name = "tlpFeedPasswords"
        Me.tlpFeedPasswords.RowCount = 15
        Me.tlpFeedPasswords.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.tlpFeedPasswords.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpFeedPasswords.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpFeedPasswords.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.tlpFeedPasswords.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 45.0!))
        Me.tlpFeedPasswords.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpFeedPasswords.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpFeedPasswords.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 45.0!))
        Me.tlpFeedPasswords.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpFeedPasswords.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpFeedPasswords.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpFeedPasswords.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpFeedPasswords.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpFeedPasswords.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpFeedPasswords.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.0!))
        Me.tlpFeedPasswords.Size = New System.Drawing.Size(827, 598)
        Me.tlpFeedPasswords.TabIndex = 2
        '
        'lblFeedPasswords
        '
        Me.lblFeedPasswords.AutoSize = True
        Me.tlpFeedPasswords.SetColumnSpan(Me.lblFeedPasswords, 6)
        Me.lblFeedPasswords.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFeedPasswords.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFeedPasswords.Location = New System.Drawing.Point(5, 371)
        Me.lblFeedPasswords.Margin = New System.Windows.Forms.Padding(5, 5, 5, 0)
        Me.lblFeedPasswords.Name = "lblFeedPasswords"
        Me.lblFeedPasswords.Size = New System.Drawing.Size(398, 25)
        Me.lblFeedPasswords.TabIndex = 19
        Me.lblFeedPasswords.Text = "Feed Passwords List"
        Me.lblFeedPasswords.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPrimaryFeedPassword
        '
        Me.lblPrimaryFeedPassword.AutoSize = True
        Me.tlpFeedPasswords.SetColumnSpan(Me.lblPrimaryFeedPassword, 7)
        Me.lblPrimaryFeedPassword.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblPrimaryFeedPassword.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrimaryFeedPassword.Location = New System.Drawing.Point(6, 15)
        Me.lblPrimaryFeedPassword.Margin = New System.Windows.Forms.Padding(6)
        Me.lblPrimaryFeedPassword.Name = "lblPrimaryFeedPassword"
        Me.lblPrimaryFeedPassword.Size = New System.Drawing.Size(464, 28)
        Me.lblPrimaryFeedPassword.TabIndex = 10
        Me.lblPrimaryFeedPassword.Text = "Primary Feed Password"
        Me.lblPrimaryFeedPassword.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtPrimaryFeedPassword
        '
        Me.tlpFeedPasswords.SetColumnSpan(Me.txtPrimaryFeedPassword, 7)
        Me.txtPrimaryFeedPassword.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtPrimaryFeedPassword.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPrimaryFeedPassword.Location = New System.Drawing.Point(10, 52)
        Me.txtPrimaryFeedPassword.Margin = New System.Windows.Forms.Padding(10, 3, 10, 3)
        Me.txtPrimaryFeedPassword.Name = "txtPrimaryFeedPassword"
        Me.txtPrimaryFeedPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPrimaryFeedPassword.Size = New System.Drawing.Size(456, 25)
        Me.txtPrimaryFeedPassword.TabIndex = 11
        Me.txtPrimaryFeedPassword.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'chkUsePrimaryAsDefault
        '
        Me.chkUsePrimaryAsDefault.AutoSize = True
        Me.chkUsePrimaryAsDefault.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tlpFeedPasswords.SetColumnSpan(Me.chkUsePrimaryAsDefault, 7)
        Me.chkUsePrimaryAsDefault.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkUsePrimaryAsDefault.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkUsePrimaryAsDefault.Location = New System.Drawing.Point(50, 95)
        Me.chkUsePrimaryAsDefault.Margin = New System.Windows.Forms.Padding(50, 6, 50, 3)
        Me.chkUsePrimaryAsDefault.Name = "chkUsePrimaryAsDefault"
        Me.chkUsePrimaryAsDefault.Size = New System.Drawing.Size(376, 26)
        Me.chkUsePrimaryAsDefault.TabIndex = 14
        Me.chkUsePrimaryAsDefault.Text = "Use Primary Feed Password by Default"
        Me.chkUsePrimaryAsDefault.UseVisualStyleBackColor = True
        '
        'lblGlobalPasswordInfo
        '
        Me.lblGlobalPasswordInfo.AutoSize = True
        Me.tlpFeedPasswords.SetColumnSpan(Me.lblGlobalPasswordInfo, 8)
        Me.lblGlobalPasswordInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblGlobalPasswordInfo.Location = New System.Drawing.Point(142, 256)
        Me.lblGlobalPasswordInfo.Margin = New System.Windows.Forms.Padding(6, 6, 6, 3)
        Me.lblGlobalPasswordInfo.Name = "lblGlobalPasswordInfo"
        Me.lblGlobalPasswordInfo.Size = New System.Drawing.Size(532, 21)
        Me.lblGlobalPasswordInfo.TabIndex = 16
        Me.lblGlobalPasswordInfo.Text = "No Global Password Set"
        Me.lblGlobalPasswordInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnSetGlobalPassword
        '
        Me.tlpFeedPasswords.SetColumnSpan(Me.btnSetGlobalPassword, 5)
        Me.btnSetGlobalPassword.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnSetGlobalPassword.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSetGlobalPassword.Location = New System.Drawing.Point(88, 215)
        Me.btnSetGlobalPassword.Margin = New System.Windows.Forms.Padding(20, 5, 20, 5)
        Me.btnSetGlobalPassword.Name = "btnSetGlobalPassword"
        Me.btnSetGlobalPassword.Size = New System.Drawing.Size(300, 30)
        Me.btnSetGlobalPassword.TabIndex = 17
        Me.btnSetGlobalPassword.Text = "Set Global Password"
        Me.btnSetGlobalPassword.UseVisualStyleBackColor = True
        '
        'btnClearGlobalPassword
        '
        Me.tlpFeedPasswords.SetColumnSpan(Me.btnClearGlobalPassword, 5)
        Me.btnClearGlobalPassword.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnClearGlobalPassword.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClearGlobalPassword.Location = New System.Drawing.Point(428, 215)
        Me.btnClearGlobalPassword.Margin = New System.Windows.Forms.Padding(20, 5, 20, 5)
        Me.btnClearGlobalPassword.Name = "btnClearGlobalPassword"
        Me.btnClearGlobalPassword.Size = New System.Drawing.Size(300, 30)
        Me.btnClearGlobalPassword.TabIndex = 18
        Me.btnClearGlobalPassword.Text = "Clear Global Password"
        Me.btnClearGlobalPassword.UseVisualStyleBackColor = True
        '
        'btnSetPrimaryFeedPassword
        '
        Me.tlpFeedPasswords.SetColumnSpan(Me.btnSetPrimaryFeedPassword, 5)
        Me.btnSetPrimaryFeedPassword.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnSetPrimaryFeedPassword.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSetPrimaryFeedPassword.Location = New System.Drawing.Point(501, 14)
        Me.btnSetPrimaryFeedPassword.Margin = New System.Windows.Forms.Padding(25, 5, 25, 5)
        Me.btnSetPrimaryFeedPassword.Name = "btnSetPrimaryFeedPassword"
        Me.btnSetPrimaryFeedPassword.Size = New System.Drawing.Size(301, 30)
        Me.btnSetPrimaryFeedPassword.TabIndex = 12
        Me.btnSetPrimaryFeedPassword.Text = "Set Primary Password"
        Me.btnSetPrimaryFeedPassword.UseVisualStyleBackColor = True
        '
        'btnClearPrimaryFeedPassword
        '
        Me.tlpFeedPasswords.SetColumnSpan(Me.btnClearPrimaryFeedPassword, 5)
        Me.btnClearPrimaryFeedPassword.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnClearPrimaryFeedPassword.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClearPrimaryFeedPassword.Location = New System.Drawing.Point(501, 54)
        Me.btnClearPrimaryFeedPassword.Margin = New System.Windows.Forms.Padding(25, 5, 25, 5)
        Me.btnClearPrimaryFeedPassword.Name = "btnClearPrimaryFeedPassword"
        Me.btnClearPrimaryFeedPassword.Size = New System.Drawing.Size(301, 30)
        Me.btnClearPrimaryFeedPassword.TabIndex = 13
        Me.btnClearPrimaryFeedPassword.Text = "Clear Primary Password"
        Me.btnClearPrimaryFeedPassword.UseVisualStyleBackColor = True
        '
        'lstFeedPasswords
        '
        Me.tlpFeedPasswords.SetColumnSpan(Me.lstFeedPasswords, 6)
        Me.lstFeedPasswords.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstFeedPasswords.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstFeedPasswords.FormattingEnabled = True
        Me.lstFeedPasswords.ItemHeight = 17
        Me.lstFeedPasswords.Location = New System.Drawing.Point(4, 401)
        Me.lstFeedPasswords.Margin = New System.Windows.Forms.Padding(4, 5, 4, 0)
        Me.lstFeedPasswords.Name = "lstFeedPasswords"
        Me.tlpFeedPasswords.SetRowSpan(Me.lstFeedPasswords, 5)
        Me.lstFeedPasswords.Size = New System.Drawing.Size(400, 185)
        Me.lstFeedPasswords.TabIndex = 20
        '
        'btnShowHidePasswords
        '
        Me.tlpFeedPasswords.SetColumnSpan(Me.btnShowHidePasswords, 6)
        Me.btnShowHidePasswords.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnShowHidePasswords.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnShowHidePasswords.Location = New System.Drawing.Point(433, 401)
        Me.btnShowHidePasswords.Margin = New System.Windows.Forms.Padding(25, 5, 25, 5)
        Me.btnShowHidePasswords.Name = "btnShowHidePasswords"
        Me.btnShowHidePasswords.Size = New System.Drawing.Size(369, 30)
        Me.btnShowHidePasswords.TabIndex = 21
        Me.btnShowHidePasswords.Text = "View Passwords"
        Me.btnShowHidePasswords.UseVisualStyleBackColor = True
        '
        'btnAddFeedPassword
        '
        Me.tlpFeedPasswords.SetColumnSpan(Me.btnAddFeedPassword, 6)
        Me.btnAddFeedPassword.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnAddFeedPassword.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAddFeedPassword.Location = New System.Drawing.Point(433, 471)
        Me.btnAddFeedPassword.Margin = New System.Windows.Forms.Padding(25, 5, 25, 5)
        Me.btnAddFeedPassword.Name = "btnAddFeedPassword"
        Me.btnAddFeedPassword.Size = New System.Drawing.Size(369, 30)
        Me.btnAddFeedPassword.TabIndex = 22
        Me.btnAddFeedPassword.Text = "Add Password"
        Me.btnAddFeedPassword.UseVisualStyleBackColor = True
        '
        'btnRemoveFeedPassword
        '
        Me.tlpFeedPasswords.SetColumnSpan(Me.btnRemoveFeedPassword, 6)
        Me.btnRemoveFeedPassword.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnRemoveFeedPassword.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRemoveFeedPassword.Location = New System.Drawing.Point(433, 511)
        Me.btnRemoveFeedPassword.Margin = New System.Windows.Forms.Padding(25, 5, 25, 5)
        Me.btnRemoveFeedPassword.Name = "btnRemoveFeedPassword"
        Me.btnRemoveFeedPassword.Size = New System.Drawing.Size(369, 30)
        Me.btnRemoveFeedPassword.TabIndex = 23
        Me.btnRemoveFeedPassword.Text = "Remove Selected Password"
        Me.btnRemoveFeedPassword.UseVisualStyleBackColor = True
        '
        'btnMakePrimary
        '
        Me.tlpFeedPasswords.SetColumnSpan(Me.btnMakePrimary, 6)
        Me.btnMakePrimary.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnMakePrimary.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMakePrimary.Location = New System.Drawing.Point(433, 551)
        Me.btnMakePrimary.Margin = New System.Windows.Forms.Padding(25, 5, 25, 5)
        Me.btnMakePrimary.Name = "btnMakePrimary"
        Me.btnMakePrimary.Size = New System.Drawing.Size(369, 30)
        Me.btnMakePrimary.TabIndex = 24
        Me.btnMakePrimary.Text = "Set Selected to Primary"
        Me.btnMakePrimary.UseVisualStyleBackColor = True
        '
        'tbpRecipes
        '
        Me.tbpRecipes.Controls.Add(Me.tlpRecipes)
        Me.tbpRecipes.Location = New System.Drawing.Point(4, 26)
        Me.tbpRecipes.Name = "tbpRecipes"
        Me.tbpRecipes.Size = New System.Drawing.Size(833, 604)
        Me.tbpRecipes.TabIndex = 2
        Me.tbpRecipes.Text = "Recipes"
        Me.tbpRecipes.UseVisualStyleBackColor = True
        '
        'tlpRecipes
        '
        Me.tlpRecipes.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tlpRecipes.ColumnCount = 14
        Me.tlpRecipes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.148041!))
        Me.tlpRecipes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.14804!))
        Me.tlpRecipes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.14804!))
        Me.tlpRecipes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.14804!))
        Me.tlpRecipes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.14804!))
        Me.tlpRecipes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 6.984759!))
        Me.tlpRecipes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.23875!))
        Me.tlpRecipes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.14804!))
        Me.tlpRecipes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.14804!))
        Me.tlpRecipes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.14804!))
        Me.tlpRecipes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.14804!))
        Me.tlpRecipes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.14804!))
        Me.tlpRecipes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.14804!))
        Me.tlpRecipes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.14804!))
        Me.tlpRecipes.Controls.Add(Me.chkShowCostColumn, 13, 5)
        Me.tlpRecipes.Controls.Add(Me.lblShowCostColumn, 7, 5)
        Me.tlpRecipes.Controls.Add(Me.chkShow_Outputs_Capture, 4, 19)
        Me.tlpRecipes.Controls.Add(Me.chkAddRationFeed_Include_Feedbanks, 13, 12)
        Me.tlpRecipes.Controls.Add(Me.lblAddRationFeed_Include_Feedbanks, 7, 12)
        Me.tlpRecipes.Controls.Add(Me.chkMultipleRecipeScreens, 13, 1)
        Me.tlpRecipes.Controls.Add(Me.lblAllowMultipleRecipeScreens, 7, 1)
        Me.tlpRecipes.Controls.Add(Me.chkConfirmSanpshotWorkingSwitch, 13, 9)
        Me.tlpRecipes.Controls.Add(Me.chkShowSnapshotColumns, 13, 7)
        Me.tlpRecipes.Controls.Add(Me.chkSpanishFeedingSheets, 13, 3)
        Me.tlpRecipes.Controls.Add(Me.lblSpanishFeedingSheets, 7, 3)
        Me.tlpRecipes.Controls.Add(Me.lblShowSnapshotColumns, 7, 7)
        Me.tlpRecipes.Controls.Add(Me.lblConfirmSanpshotWorkingSwitch, 7, 9)
        Me.tlpRecipes.Controls.Add(Me.grpRationAmountColumns, 0, 1)
        Me.tlpRecipes.Controls.Add(Me.grpRationShots, 0, 5)
        Me.tlpRecipes.Controls.Add(Me.lblRecipes_Max_Feed_Length, 7, 14)
        Me.tlpRecipes.Controls.Add(Me.nudRecipes_Max_Feed_Length, 9, 16)
        Me.tlpRecipes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpRecipes.Location = New System.Drawing.Point(0, 0)
        Me.tlpRecipes.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpRecipes.Name = "tlpRecipes"
        Me.tlpRecipes.RowCount = 21
        Me.tlpRecipes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.tlpRecipes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpRecipes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpRecipes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpRecipes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpRecipes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpRecipes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpRecipes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpRecipes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpRecipes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpRecipes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpRecipes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpRecipes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpRecipes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpRecipes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpRecipes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.tlpRecipes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.tlpRecipes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpRecipes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpRecipes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpRecipes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpRecipes.Size = New System.Drawing.Size(833, 604)
        Me.tlpRecipes.TabIndex = 1
        '
        'chkShowCostColumn
        '
        Me.chkShowCostColumn.AutoSize = True
        Me.chkShowCostColumn.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkShowCostColumn.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkShowCostColumn.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowCostColumn.Location = New System.Drawing.Point(773, 136)
        Me.chkShowCostColumn.Margin = New System.Windows.Forms.Padding(6)
        Me.chkShowCostColumn.Name = "chkShowCostColumn"
        Me.chkShowCostColumn.Size = New System.Drawing.Size(54, 28)
        Me.chkShowCostColumn.TabIndex = 150
        Me.chkShowCostColumn.UseVisualStyleBackColor = True
        '
        'lblShowCostColumn
        '
        Me.lblShowCostColumn.AutoSize = True
        Me.tlpRecipes.SetColumnSpan(Me.lblShowCostColumn, 6)
        Me.lblShowCostColumn.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblShowCostColumn.Location = New System.Drawing.Point(417, 135)
        Me.lblShowCostColumn.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.lblShowCostColumn.Name = "lblShowCostColumn"
        Me.lblShowCostColumn.Size = New System.Drawing.Size(346, 30)
        Me.lblShowCostColumn.TabIndex = 149
        Me.lblShowCostColumn.Text = "Show Cost Column"
        Me.lblShowCostColumn.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkShow_Outputs_Capture
        '
        Me.chkShow_Outputs_Capture.AutoSize = True
        Me.chkShow_Outputs_Capture.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tlpRecipes.SetColumnSpan(Me.chkShow_Outputs_Capture, 6)
        Me.chkShow_Outputs_Capture.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkShow_Outputs_Capture.Location = New System.Drawing.Point(261, 540)
        Me.chkShow_Outputs_Capture.Margin = New System.Windows.Forms.Padding(25, 5, 25, 5)
        Me.chkShow_Outputs_Capture.Name = "chkShow_Outputs_Capture"
        Me.chkShow_Outputs_Capture.Size = New System.Drawing.Size(304, 30)
        Me.chkShow_Outputs_Capture.TabIndex = 148
        Me.chkShow_Outputs_Capture.Text = "Show Outputs Capture"
        Me.chkShow_Outputs_Capture.UseVisualStyleBackColor = True
        '
        'chkAddRationFeed_Include_Feedbanks
        '
        Me.chkAddRationFeed_Include_Feedbanks.AutoSize = True
        Me.chkAddRationFeed_Include_Feedbanks.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkAddRationFeed_Include_Feedbanks.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkAddRationFeed_Include_Feedbanks.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAddRationFeed_Include_Feedbanks.Location = New System.Drawing.Point(773, 336)
        Me.chkAddRationFeed_Include_Feedbanks.Margin = New System.Windows.Forms.Padding(6)
        Me.chkAddRationFeed_Include_Feedbanks.Name = "chkAddRationFeed_Include_Feedbanks"
        Me.chkAddRationFeed_Include_Feedbanks.Size = New System.Drawing.Size(54, 28)
        Me.chkAddRationFeed_Include_Feedbanks.TabIndex = 147
        Me.chkAddRationFeed_Include_Feedbanks.UseVisualStyleBackColor = True
        '
        'lblAddRationFeed_Include_Feedbanks
        '
        Me.lblAddRationFeed_Include_Feedbanks.AutoSize = True
        Me.tlpRecipes.SetColumnSpan(Me.lblAddRationFeed_Include_Feedbanks, 6)
        Me.lblAddRationFeed_Include_Feedbanks.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblAddRationFeed_Include_Feedbanks.Location = New System.Drawing.Point(417, 335)
        Me.lblAddRationFeed_Include_Feedbanks.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.lblAddRationFeed_Include_Feedbanks.Name = "lblAddRationFeed_Include_Feedbanks"
        Me.lblAddRationFeed_Include_Feedbanks.Size = New System.Drawing.Size(346, 30)
        Me.lblAddRationFeed_Include_Feedbanks.TabIndex = 146
        Me.lblAddRationFeed_Include_Feedbanks.Text = "Include Active Feedbanks in Add Ration Feed Search"
        Me.lblAddRationFeed_Include_Feedbanks.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkMultipleRecipeScreens
        '
        Me.chkMultipleRecipeScreens.AutoSize = True
        Me.chkMultipleRecipeScreens.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkMultipleRecipeScreens.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkMultipleRecipeScreens.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMultipleRecipeScreens.Location = New System.Drawing.Point(773, 16)
        Me.chkMultipleRecipeScreens.Margin = New System.Windows.Forms.Padding(6)
        Me.chkMultipleRecipeScreens.Name = "chkMultipleRecipeScreens"
        Me.chkMultipleRecipeScreens.Size = New System.Drawing.Size(54, 28)
        Me.chkMultipleRecipeScreens.TabIndex = 143
        Me.chkMultipleRecipeScreens.UseVisualStyleBackColor = True
        '
        'lblAllowMultipleRecipeScreens
        '
        Me.lblAllowMultipleRecipeScreens.AutoSize = True
        Me.tlpRecipes.SetColumnSpan(Me.lblAllowMultipleRecipeScreens, 6)
        Me.lblAllowMultipleRecipeScreens.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblAllowMultipleRecipeScreens.Location = New System.Drawing.Point(417, 15)
        Me.lblAllowMultipleRecipeScreens.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.lblAllowMultipleRecipeScreens.Name = "lblAllowMultipleRecipeScreens"
        Me.lblAllowMultipleRecipeScreens.Size = New System.Drawing.Size(346, 30)
        Me.lblAllowMultipleRecipeScreens.TabIndex = 142
        Me.lblAllowMultipleRecipeScreens.Text = "Allow Multiple Recipes Screens"
        Me.lblAllowMultipleRecipeScreens.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkConfirmSanpshotWorkingSwitch
        '
        Me.chkConfirmSanpshotWorkingSwitch.AutoSize = True
        Me.chkConfirmSanpshotWorkingSwitch.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkConfirmSanpshotWorkingSwitch.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkConfirmSanpshotWorkingSwitch.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkConfirmSanpshotWorkingSwitch.Location = New System.Drawing.Point(773, 256)
        Me.chkConfirmSanpshotWorkingSwitch.Margin = New System.Windows.Forms.Padding(6)
        Me.chkConfirmSanpshotWorkingSwitch.Name = "chkConfirmSanpshotWorkingSwitch"
        Me.tlpRecipes.SetRowSpan(Me.chkConfirmSanpshotWorkingSwitch, 2)
        Me.chkConfirmSanpshotWorkingSwitch.Size = New System.Drawing.Size(54, 48)
        Me.chkConfirmSanpshotWorkingSwitch.TabIndex = 133
        Me.chkConfirmSanpshotWorkingSwitch.UseVisualStyleBackColor = True
        '
        'chkShowSnapshotColumns
        '
        Me.chkShowSnapshotColumns.AutoSize = True
        Me.chkShowSnapshotColumns.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkShowSnapshotColumns.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkShowSnapshotColumns.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowSnapshotColumns.Location = New System.Drawing.Point(773, 196)
        Me.chkShowSnapshotColumns.Margin = New System.Windows.Forms.Padding(6)
        Me.chkShowSnapshotColumns.Name = "chkShowSnapshotColumns"
        Me.chkShowSnapshotColumns.Size = New System.Drawing.Size(54, 28)
        Me.chkShowSnapshotColumns.TabIndex = 132
        Me.chkShowSnapshotColumns.UseVisualStyleBackColor = True
        '
        'chkSpanishFeedingSheets
        '
        Me.chkSpanishFeedingSheets.AutoSize = True
        Me.chkSpanishFeedingSheets.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkSpanishFeedingSheets.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkSpanishFeedingSheets.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSpanishFeedingSheets.Location = New System.Drawing.Point(773, 76)
        Me.chkSpanishFeedingSheets.Margin = New System.Windows.Forms.Padding(6)
        Me.chkSpanishFeedingSheets.Name = "chkSpanishFeedingSheets"
        Me.chkSpanishFeedingSheets.Size = New System.Drawing.Size(54, 28)
        Me.chkSpanishFeedingSheets.TabIndex = 130
        Me.chkSpanishFeedingSheets.UseVisualStyleBackColor = True
        '
        'lblSpanishFeedingSheets
        '
        Me.lblSpanishFeedingSheets.AutoSize = True
        Me.tlpRecipes.SetColumnSpan(Me.lblSpanishFeedingSheets, 6)
        Me.lblSpanishFeedingSheets.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSpanishFeedingSheets.Location = New System.Drawing.Point(417, 75)
        Me.lblSpanishFeedingSheets.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.lblSpanishFeedingSheets.Name = "lblSpanishFeedingSheets"
        Me.lblSpanishFeedingSheets.Size = New System.Drawing.Size(346, 30)
        Me.lblSpanishFeedingSheets.TabIndex = 136
        Me.lblSpanishFeedingSheets.Text = "Print Feeding Sheets in Spanish"
        Me.lblSpanishFeedingSheets.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblShowSnapshotColumns
        '
        Me.lblShowSnapshotColumns.AutoSize = True
        Me.tlpRecipes.SetColumnSpan(Me.lblShowSnapshotColumns, 6)
        Me.lblShowSnapshotColumns.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblShowSnapshotColumns.Location = New System.Drawing.Point(417, 195)
        Me.lblShowSnapshotColumns.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.lblShowSnapshotColumns.Name = "lblShowSnapshotColumns"
        Me.lblShowSnapshotColumns.Size = New System.Drawing.Size(346, 30)
        Me.lblShowSnapshotColumns.TabIndex = 138
        Me.lblShowSnapshotColumns.Text = "Show Snapshot Column(s)"
        Me.lblShowSnapshotColumns.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblConfirmSanpshotWorkingSwitch
        '
        Me.lblConfirmSanpshotWorkingSwitch.AutoSize = True
        Me.tlpRecipes.SetColumnSpan(Me.lblConfirmSanpshotWorkingSwitch, 6)
        Me.lblConfirmSanpshotWorkingSwitch.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblConfirmSanpshotWorkingSwitch.Location = New System.Drawing.Point(458, 255)
        Me.lblConfirmSanpshotWorkingSwitch.Margin = New System.Windows.Forms.Padding(45, 5, 4, 5)
        Me.lblConfirmSanpshotWorkingSwitch.Name = "lblConfirmSanpshotWorkingSwitch"
        Me.tlpRecipes.SetRowSpan(Me.lblConfirmSanpshotWorkingSwitch, 2)
        Me.lblConfirmSanpshotWorkingSwitch.Size = New System.Drawing.Size(305, 50)
        Me.lblConfirmSanpshotWorkingSwitch.TabIndex = 139
        Me.lblConfirmSanpshotWorkingSwitch.Text = "Confirm Transfers Between Snapshots and Working Columns"
        Me.lblConfirmSanpshotWorkingSwitch.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'grpRationAmountColumns
        '
        Me.tlpRecipes.SetColumnSpan(Me.grpRationAmountColumns, 7)
        Me.grpRationAmountColumns.Controls.Add(Me.tlpRationAmountColumns)
        Me.grpRationAmountColumns.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpRationAmountColumns.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpRationAmountColumns.Location = New System.Drawing.Point(3, 12)
        Me.grpRationAmountColumns.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.grpRationAmountColumns.Name = "grpRationAmountColumns"
        Me.grpRationAmountColumns.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tlpRecipes.SetRowSpan(Me.grpRationAmountColumns, 3)
        Me.grpRationAmountColumns.Size = New System.Drawing.Size(407, 96)
        Me.grpRationAmountColumns.TabIndex = 140
        Me.grpRationAmountColumns.TabStop = False
        Me.grpRationAmountColumns.Text = "Ration Amount Columns"
        '
        'tlpRationAmountColumns
        '
        Me.tlpRationAmountColumns.ColumnCount = 5
        Me.tlpRationAmountColumns.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpRationAmountColumns.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.tlpRationAmountColumns.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.tlpRationAmountColumns.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.tlpRationAmountColumns.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.tlpRationAmountColumns.Controls.Add(Me.chkShowAFAmounts, 1, 3)
        Me.tlpRationAmountColumns.Controls.Add(Me.chkShowDMAmounts, 1, 1)
        Me.tlpRationAmountColumns.Controls.Add(Me.chkShowDMPers, 3, 1)
        Me.tlpRationAmountColumns.Controls.Add(Me.chkShowAFPers, 3, 3)
        Me.tlpRationAmountColumns.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpRationAmountColumns.Location = New System.Drawing.Point(3, 20)
        Me.tlpRationAmountColumns.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tlpRationAmountColumns.Name = "tlpRationAmountColumns"
        Me.tlpRationAmountColumns.RowCount = 5
        Me.tlpRationAmountColumns.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpRationAmountColumns.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.tlpRationAmountColumns.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.tlpRationAmountColumns.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.tlpRationAmountColumns.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpRationAmountColumns.Size = New System.Drawing.Size(401, 74)
        Me.tlpRationAmountColumns.TabIndex = 0
        '
        'chkShowAFAmounts
        '
        Me.chkShowAFAmounts.AutoSize = True
        Me.chkShowAFAmounts.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkShowAFAmounts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkShowAFAmounts.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowAFAmounts.Location = New System.Drawing.Point(37, 42)
        Me.chkShowAFAmounts.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chkShowAFAmounts.Name = "chkShowAFAmounts"
        Me.chkShowAFAmounts.Size = New System.Drawing.Size(142, 25)
        Me.chkShowAFAmounts.TabIndex = 48
        Me.chkShowAFAmounts.Text = "As-Fed"
        Me.chkShowAFAmounts.UseVisualStyleBackColor = True
        '
        'chkShowDMAmounts
        '
        Me.chkShowDMAmounts.AutoSize = True
        Me.chkShowDMAmounts.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkShowDMAmounts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkShowDMAmounts.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowDMAmounts.Location = New System.Drawing.Point(37, 6)
        Me.chkShowDMAmounts.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chkShowDMAmounts.Name = "chkShowDMAmounts"
        Me.chkShowDMAmounts.Size = New System.Drawing.Size(142, 25)
        Me.chkShowDMAmounts.TabIndex = 47
        Me.chkShowDMAmounts.Text = "Dry Matter"
        Me.chkShowDMAmounts.UseVisualStyleBackColor = True
        '
        'chkShowDMPers
        '
        Me.chkShowDMPers.AutoSize = True
        Me.chkShowDMPers.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkShowDMPers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkShowDMPers.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowDMPers.Location = New System.Drawing.Point(220, 6)
        Me.chkShowDMPers.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chkShowDMPers.Name = "chkShowDMPers"
        Me.chkShowDMPers.Size = New System.Drawing.Size(142, 25)
        Me.chkShowDMPers.TabIndex = 46
        Me.chkShowDMPers.Text = "% Dry Matter"
        Me.chkShowDMPers.UseVisualStyleBackColor = True
        '
        'chkShowAFPers
        '
        Me.chkShowAFPers.AutoSize = True
        Me.chkShowAFPers.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkShowAFPers.Dock = System.Windows.Forms.DockStyle.Fill
    End Sub

End Class

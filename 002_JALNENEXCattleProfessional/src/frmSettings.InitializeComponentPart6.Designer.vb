Partial Class frmSettings
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart6()

        Me.tlpFarmFeedReconciling.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.tlpFarmFeedReconciling.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.tlpFarmFeedReconciling.Size = New System.Drawing.Size(835, 92)
        Me.tlpFarmFeedReconciling.TabIndex = 2
        '
        'lblFarm_Feeds_Reconciling
        '
        Me.lblFarm_Feeds_Reconciling.AutoSize = True
        Me.tlpFarmFeedReconciling.SetColumnSpan(Me.lblFarm_Feeds_Reconciling, 3)
        Me.lblFarm_Feeds_Reconciling.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFarm_Feeds_Reconciling.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFarm_Feeds_Reconciling.Location = New System.Drawing.Point(4, 12)
        Me.lblFarm_Feeds_Reconciling.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.lblFarm_Feeds_Reconciling.Name = "lblFarm_Feeds_Reconciling"
        Me.lblFarm_Feeds_Reconciling.Size = New System.Drawing.Size(827, 25)
        Me.lblFarm_Feeds_Reconciling.TabIndex = 1
        Me.lblFarm_Feeds_Reconciling.Text = "Farm Feeds Reconciling"
        Me.lblFarm_Feeds_Reconciling.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkFarm_Feeds_Reconciling
        '
        Me.chkFarm_Feeds_Reconciling.AutoSize = True
        Me.chkFarm_Feeds_Reconciling.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkFarm_Feeds_Reconciling.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkFarm_Feeds_Reconciling.Location = New System.Drawing.Point(135, 54)
        Me.chkFarm_Feeds_Reconciling.Margin = New System.Windows.Forms.Padding(10, 5, 10, 5)
        Me.chkFarm_Feeds_Reconciling.Name = "chkFarm_Feeds_Reconciling"
        Me.chkFarm_Feeds_Reconciling.Size = New System.Drawing.Size(564, 25)
        Me.chkFarm_Feeds_Reconciling.TabIndex = 2
        Me.chkFarm_Feeds_Reconciling.Text = "Automatically Reconcile Farm Feeds Against Company Feedbanks"
        Me.chkFarm_Feeds_Reconciling.UseVisualStyleBackColor = True
        '
        'stiReconciling
        '
        Me.stiReconciling.AttachedControl = Me.SuperTabControlPanel7
        Me.stiReconciling.GlobalItem = False
        Me.stiReconciling.Name = "stiReconciling"
        Me.stiReconciling.Text = "Reconciling"
        '
        'SuperTabControlPanel8
        '
        Me.SuperTabControlPanel8.Controls.Add(Me.tlpAdvancedSettings)
        Me.SuperTabControlPanel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SuperTabControlPanel8.Location = New System.Drawing.Point(144, 0)
        Me.SuperTabControlPanel8.Name = "SuperTabControlPanel8"
        Me.SuperTabControlPanel8.Size = New System.Drawing.Size(841, 634)
        Me.SuperTabControlPanel8.TabIndex = 0
        Me.SuperTabControlPanel8.TabItem = Me.stiAdvancedSettings
        '
        'tlpAdvancedSettings
        '
        Me.tlpAdvancedSettings.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tlpAdvancedSettings.ColumnCount = 1
        Me.tlpAdvancedSettings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpAdvancedSettings.Controls.Add(Me.tlpLanguage, 0, 4)
        Me.tlpAdvancedSettings.Controls.Add(Me.tlpOtherOptions, 0, 2)
        Me.tlpAdvancedSettings.Controls.Add(Me.tlpJALNENEXCattleProLocations, 0, 0)
        Me.tlpAdvancedSettings.Controls.Add(Me.tlpImportSettings, 0, 8)
        Me.tlpAdvancedSettings.Controls.Add(Me.tlpAccessCompanyID, 0, 6)
        Me.tlpAdvancedSettings.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpAdvancedSettings.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tlpAdvancedSettings.Location = New System.Drawing.Point(0, 0)
        Me.tlpAdvancedSettings.Name = "tlpAdvancedSettings"
        Me.tlpAdvancedSettings.RowCount = 9
        Me.tlpAdvancedSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 155.0!))
        Me.tlpAdvancedSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpAdvancedSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 135.0!))
        Me.tlpAdvancedSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpAdvancedSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.tlpAdvancedSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpAdvancedSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.tlpAdvancedSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpAdvancedSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.tlpAdvancedSettings.Size = New System.Drawing.Size(841, 634)
        Me.tlpAdvancedSettings.TabIndex = 0
        '
        'tlpLanguage
        '
        Me.tlpLanguage.ColumnCount = 5
        Me.tlpAdvancedSettings.SetColumnSpan(Me.tlpLanguage, 11)
        Me.tlpLanguage.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.tlpLanguage.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 454.0!))
        Me.tlpLanguage.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpLanguage.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 196.0!))
        Me.tlpLanguage.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.tlpLanguage.Controls.Add(Me.cboLanguage, 3, 2)
        Me.tlpLanguage.Controls.Add(Me.chkUseRegionalSettings, 1, 2)
        Me.tlpLanguage.Controls.Add(Me.lblLanguage, 1, 1)
        Me.tlpLanguage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpLanguage.Location = New System.Drawing.Point(0, 332)
        Me.tlpLanguage.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpLanguage.Name = "tlpLanguage"
        Me.tlpLanguage.RowCount = 4
        Me.tlpLanguage.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpLanguage.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.tlpLanguage.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tlpLanguage.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpLanguage.Size = New System.Drawing.Size(841, 100)
        Me.tlpLanguage.TabIndex = 86
        '
        'cboLanguage
        '
        Me.cboLanguage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboLanguage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLanguage.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboLanguage.FormattingEnabled = True
        Me.cboLanguage.Items.AddRange(New Object() {"English", "Spanish", "Spanish (Mexican)"})
        Me.cboLanguage.Location = New System.Drawing.Point(573, 52)
        Me.cboLanguage.Margin = New System.Windows.Forms.Padding(5, 10, 5, 5)
        Me.cboLanguage.Name = "cboLanguage"
        Me.cboLanguage.Size = New System.Drawing.Size(186, 25)
        Me.cboLanguage.TabIndex = 38
        '
        'chkUseRegionalSettings
        '
        Me.chkUseRegionalSettings.AutoSize = True
        Me.chkUseRegionalSettings.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkUseRegionalSettings.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkUseRegionalSettings.Location = New System.Drawing.Point(81, 47)
        Me.chkUseRegionalSettings.Margin = New System.Windows.Forms.Padding(5, 5, 15, 5)
        Me.chkUseRegionalSettings.Name = "chkUseRegionalSettings"
        Me.chkUseRegionalSettings.Size = New System.Drawing.Size(434, 40)
        Me.chkUseRegionalSettings.TabIndex = 37
        Me.chkUseRegionalSettings.Text = "Select Language Based on Windows Regional Settings"
        Me.chkUseRegionalSettings.UseVisualStyleBackColor = True
        '
        'lblLanguage
        '
        Me.lblLanguage.AutoSize = True
        Me.tlpLanguage.SetColumnSpan(Me.lblLanguage, 3)
        Me.lblLanguage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblLanguage.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLanguage.Location = New System.Drawing.Point(82, 13)
        Me.lblLanguage.Margin = New System.Windows.Forms.Padding(6)
        Me.lblLanguage.Name = "lblLanguage"
        Me.lblLanguage.Size = New System.Drawing.Size(676, 23)
        Me.lblLanguage.TabIndex = 35
        Me.lblLanguage.Text = "Language"
        Me.lblLanguage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tlpOtherOptions
        '
        Me.tlpOtherOptions.ColumnCount = 5
        Me.tlpAdvancedSettings.SetColumnSpan(Me.tlpOtherOptions, 16)
        Me.tlpOtherOptions.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpOtherOptions.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 330.0!))
        Me.tlpOtherOptions.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpOtherOptions.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 330.0!))
        Me.tlpOtherOptions.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpOtherOptions.Controls.Add(Me.lblAdvancedSettings, 1, 1)
        Me.tlpOtherOptions.Controls.Add(Me.chkAutoCompactFarmFiles, 3, 4)
        Me.tlpOtherOptions.Controls.Add(Me.chkConfirmSave, 3, 3)
        Me.tlpOtherOptions.Controls.Add(Me.chkSaveReminderOnExit, 1, 4)
        Me.tlpOtherOptions.Controls.Add(Me.chkAutoSave, 1, 3)
        Me.tlpOtherOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpOtherOptions.Location = New System.Drawing.Point(0, 176)
        Me.tlpOtherOptions.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpOtherOptions.Name = "tlpOtherOptions"
        Me.tlpOtherOptions.RowCount = 6
        Me.tlpOtherOptions.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpOtherOptions.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.tlpOtherOptions.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.tlpOtherOptions.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.tlpOtherOptions.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.tlpOtherOptions.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpOtherOptions.Size = New System.Drawing.Size(841, 135)
        Me.tlpOtherOptions.TabIndex = 83
        '
        'lblAdvancedSettings
        '
        Me.lblAdvancedSettings.AutoSize = True
        Me.tlpOtherOptions.SetColumnSpan(Me.lblAdvancedSettings, 3)
        Me.lblAdvancedSettings.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblAdvancedSettings.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdvancedSettings.Location = New System.Drawing.Point(66, 16)
        Me.lblAdvancedSettings.Margin = New System.Windows.Forms.Padding(6)
        Me.lblAdvancedSettings.Name = "lblAdvancedSettings"
        Me.lblAdvancedSettings.Size = New System.Drawing.Size(708, 23)
        Me.lblAdvancedSettings.TabIndex = 141
        Me.lblAdvancedSettings.Text = "Advanced Settings"
        Me.lblAdvancedSettings.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkAutoCompactFarmFiles
        '
        Me.chkAutoCompactFarmFiles.AutoSize = True
        Me.chkAutoCompactFarmFiles.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkAutoCompactFarmFiles.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkAutoCompactFarmFiles.Location = New System.Drawing.Point(455, 95)
        Me.chkAutoCompactFarmFiles.Margin = New System.Windows.Forms.Padding(5)
        Me.chkAutoCompactFarmFiles.Name = "chkAutoCompactFarmFiles"
        Me.chkAutoCompactFarmFiles.Size = New System.Drawing.Size(320, 25)
        Me.chkAutoCompactFarmFiles.TabIndex = 140
        Me.chkAutoCompactFarmFiles.Text = "Automatically Compact Farm Files"
        Me.chkAutoCompactFarmFiles.UseVisualStyleBackColor = True
        '
        'chkConfirmSave
        '
        Me.chkConfirmSave.AutoSize = True
        Me.chkConfirmSave.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkConfirmSave.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkConfirmSave.Location = New System.Drawing.Point(455, 60)
        Me.chkConfirmSave.Margin = New System.Windows.Forms.Padding(5)
        Me.chkConfirmSave.Name = "chkConfirmSave"
        Me.chkConfirmSave.Size = New System.Drawing.Size(320, 25)
        Me.chkConfirmSave.TabIndex = 132
        Me.chkConfirmSave.Text = "Ask for Confirmation Before Saving?"
        Me.chkConfirmSave.UseVisualStyleBackColor = True
        '
        'chkSaveReminderOnExit
        '
        Me.chkSaveReminderOnExit.AutoSize = True
        Me.chkSaveReminderOnExit.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkSaveReminderOnExit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkSaveReminderOnExit.Location = New System.Drawing.Point(65, 95)
        Me.chkSaveReminderOnExit.Margin = New System.Windows.Forms.Padding(5)
        Me.chkSaveReminderOnExit.Name = "chkSaveReminderOnExit"
        Me.chkSaveReminderOnExit.Size = New System.Drawing.Size(320, 25)
        Me.chkSaveReminderOnExit.TabIndex = 131
        Me.chkSaveReminderOnExit.Text = "Give Save Reminder on Program Exit?"
        Me.chkSaveReminderOnExit.UseVisualStyleBackColor = True
        '
        'chkAutoSave
        '
        Me.chkAutoSave.AutoCheck = False
        Me.chkAutoSave.AutoSize = True
        Me.chkAutoSave.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkAutoSave.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkAutoSave.Location = New System.Drawing.Point(65, 60)
        Me.chkAutoSave.Margin = New System.Windows.Forms.Padding(5)
        Me.chkAutoSave.Name = "chkAutoSave"
        Me.chkAutoSave.Size = New System.Drawing.Size(320, 25)
        Me.chkAutoSave.TabIndex = 130
        Me.chkAutoSave.Text = "Auto-Save Farms"
        Me.chkAutoSave.UseVisualStyleBackColor = True
        '
        'tlpJALNENEXCattleProLocations
        '
        Me.tlpJALNENEXCattleProLocations.ColumnCount = 28
        Me.tlpJALNENEXCattleProLocations.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpJALNENEXCattleProLocations.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpJALNENEXCattleProLocations.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpJALNENEXCattleProLocations.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpJALNENEXCattleProLocations.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpJALNENEXCattleProLocations.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpJALNENEXCattleProLocations.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpJALNENEXCattleProLocations.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpJALNENEXCattleProLocations.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpJALNENEXCattleProLocations.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpJALNENEXCattleProLocations.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpJALNENEXCattleProLocations.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpJALNENEXCattleProLocations.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpJALNENEXCattleProLocations.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpJALNENEXCattleProLocations.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpJALNENEXCattleProLocations.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpJALNENEXCattleProLocations.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpJALNENEXCattleProLocations.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpJALNENEXCattleProLocations.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpJALNENEXCattleProLocations.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpJALNENEXCattleProLocations.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpJALNENEXCattleProLocations.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpJALNENEXCattleProLocations.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpJALNENEXCattleProLocations.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpJALNENEXCattleProLocations.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpJALNENEXCattleProLocations.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpJALNENEXCattleProLocations.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpJALNENEXCattleProLocations.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpJALNENEXCattleProLocations.Controls.Add(Me.btn_Set_JALNENEX_Pro_Folder_Manually, 9, 4)
        Me.tlpJALNENEXCattleProLocations.Controls.Add(Me.btn_Backup_JALNENEX_Pro_Folder, 19, 4)
        Me.tlpJALNENEXCattleProLocations.Controls.Add(Me.btn_Set_JALNENEX_Pro_Folder, 1, 4)
        Me.tlpJALNENEXCattleProLocations.Controls.Add(Me.lblJALNENEXFolder, 1, 2)
        Me.tlpJALNENEXCattleProLocations.Controls.Add(Me.lblJALNENEXFolderLocation, 0, 0)
        Me.tlpJALNENEXCattleProLocations.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpJALNENEXCattleProLocations.Location = New System.Drawing.Point(0, 0)
        Me.tlpJALNENEXCattleProLocations.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpJALNENEXCattleProLocations.Name = "tlpJALNENEXCattleProLocations"
        Me.tlpJALNENEXCattleProLocations.RowCount = 6
        Me.tlpJALNENEXCattleProLocations.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.tlpJALNENEXCattleProLocations.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpJALNENEXCattleProLocations.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.tlpJALNENEXCattleProLocations.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpJALNENEXCattleProLocations.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpJALNENEXCattleProLocations.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpJALNENEXCattleProLocations.Size = New System.Drawing.Size(841, 155)
        Me.tlpJALNENEXCattleProLocations.TabIndex = 0
        '
        'btn_Set_JALNENEX_Pro_Folder_Manually
        '
        Me.tlpJALNENEXCattleProLocations.SetColumnSpan(Me.btn_Set_JALNENEX_Pro_Folder_Manually, 9)
        Me.btn_Set_JALNENEX_Pro_Folder_Manually.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_Set_JALNENEX_Pro_Folder_Manually.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Set_JALNENEX_Pro_Folder_Manually.Location = New System.Drawing.Point(270, 103)
        Me.btn_Set_JALNENEX_Pro_Folder_Manually.Margin = New System.Windows.Forms.Padding(0, 0, 0, 5)
        Me.btn_Set_JALNENEX_Pro_Folder_Manually.Name = "btn_Set_JALNENEX_Pro_Folder_Manually"
        Me.btn_Set_JALNENEX_Pro_Folder_Manually.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btn_Set_JALNENEX_Pro_Folder_Manually.Size = New System.Drawing.Size(270, 35)
        Me.btn_Set_JALNENEX_Pro_Folder_Manually.TabIndex = 62
        Me.btn_Set_JALNENEX_Pro_Folder_Manually.Text = "Set JALNENEX.Cattle.Pro Location (Manual)"
        Me.btn_Set_JALNENEX_Pro_Folder_Manually.UseVisualStyleBackColor = True
        '
        'btn_Backup_JALNENEX_Pro_Folder
        '
        Me.tlpJALNENEXCattleProLocations.SetColumnSpan(Me.btn_Backup_JALNENEX_Pro_Folder, 8)
        Me.btn_Backup_JALNENEX_Pro_Folder.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_Backup_JALNENEX_Pro_Folder.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Backup_JALNENEX_Pro_Folder.Location = New System.Drawing.Point(570, 103)
        Me.btn_Backup_JALNENEX_Pro_Folder.Margin = New System.Windows.Forms.Padding(0, 0, 0, 5)
        Me.btn_Backup_JALNENEX_Pro_Folder.Name = "btn_Backup_JALNENEX_Pro_Folder"
        Me.btn_Backup_JALNENEX_Pro_Folder.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btn_Backup_JALNENEX_Pro_Folder.Size = New System.Drawing.Size(240, 35)
        Me.btn_Backup_JALNENEX_Pro_Folder.TabIndex = 61
        Me.btn_Backup_JALNENEX_Pro_Folder.Text = "Backup JALNENEX.Cattle.Pro Folder"
        Me.btn_Backup_JALNENEX_Pro_Folder.UseVisualStyleBackColor = True
        '
        'btn_Set_JALNENEX_Pro_Folder
        '
        Me.tlpJALNENEXCattleProLocations.SetColumnSpan(Me.btn_Set_JALNENEX_Pro_Folder, 7)
        Me.btn_Set_JALNENEX_Pro_Folder.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_Set_JALNENEX_Pro_Folder.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Set_JALNENEX_Pro_Folder.Location = New System.Drawing.Point(30, 103)
        Me.btn_Set_JALNENEX_Pro_Folder.Margin = New System.Windows.Forms.Padding(0, 0, 0, 5)
        Me.btn_Set_JALNENEX_Pro_Folder.Name = "btn_Set_JALNENEX_Pro_Folder"
        Me.btn_Set_JALNENEX_Pro_Folder.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btn_Set_JALNENEX_Pro_Folder.Size = New System.Drawing.Size(210, 35)
        Me.btn_Set_JALNENEX_Pro_Folder.TabIndex = 60
        Me.btn_Set_JALNENEX_Pro_Folder.Text = "Set JALNENEX.Cattle.Pro Location"
        Me.btn_Set_JALNENEX_Pro_Folder.UseVisualStyleBackColor = True
        '
        'lblJALNENEXFolder
        '
        Me.lblJALNENEXFolder.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.tlpJALNENEXCattleProLocations.SetColumnSpan(Me.lblJALNENEXFolder, 26)
        Me.lblJALNENEXFolder.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblJALNENEXFolder.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblJALNENEXFolder.Location = New System.Drawing.Point(33, 46)
        Me.lblJALNENEXFolder.Margin = New System.Windows.Forms.Padding(3, 0, 3, 5)
        Me.lblJALNENEXFolder.Name = "lblJALNENEXFolder"
        Me.lblJALNENEXFolder.Padding = New System.Windows.Forms.Padding(6, 6, 0, 0)
        Me.lblJALNENEXFolder.Size = New System.Drawing.Size(774, 30)
        Me.lblJALNENEXFolder.TabIndex = 59
        Me.lblJALNENEXFolder.Text = "JALNENEX Folder Location"
        '
        'lblJALNENEXFolderLocation
        '
        Me.lblJALNENEXFolderLocation.AutoSize = True
        Me.tlpJALNENEXCattleProLocations.SetColumnSpan(Me.lblJALNENEXFolderLocation, 28)
        Me.lblJALNENEXFolderLocation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblJALNENEXFolderLocation.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblJALNENEXFolderLocation.Location = New System.Drawing.Point(3, 8)
        Me.lblJALNENEXFolderLocation.Margin = New System.Windows.Forms.Padding(3, 8, 3, 3)
        Me.lblJALNENEXFolderLocation.Name = "lblJALNENEXFolderLocation"
        Me.lblJALNENEXFolderLocation.Size = New System.Drawing.Size(835, 24)
        Me.lblJALNENEXFolderLocation.TabIndex = 58
        Me.lblJALNENEXFolderLocation.Text = "JALNENEX.Cattle.Pro Folder Location"
        Me.lblJALNENEXFolderLocation.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tlpImportSettings
        '
        Me.tlpImportSettings.ColumnCount = 3
        Me.tlpImportSettings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpImportSettings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 250.0!))
        Me.tlpImportSettings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpImportSettings.Controls.Add(Me.lblSpecialOps, 2, 1)
        Me.tlpImportSettings.Controls.Add(Me.btnImportSettings, 1, 1)
        Me.tlpImportSettings.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpImportSettings.Location = New System.Drawing.Point(3, 577)
        Me.tlpImportSettings.Name = "tlpImportSettings"
        Me.tlpImportSettings.RowCount = 3
        Me.tlpImportSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpImportSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.tlpImportSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpImportSettings.Size = New System.Drawing.Size(835, 54)
        Me.tlpImportSettings.TabIndex = 87
        '
        'lblSpecialOps
        '
        Me.lblSpecialOps.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSpecialOps.Location = New System.Drawing.Point(547, 14)
        Me.lblSpecialOps.Margin = New System.Windows.Forms.Padding(5)
        Me.lblSpecialOps.Name = "lblSpecialOps"
        Me.lblSpecialOps.Size = New System.Drawing.Size(283, 25)
        Me.lblSpecialOps.TabIndex = 88
        '
        'btnImportSettings
        '
        Me.btnImportSettings.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnImportSettings.Location = New System.Drawing.Point(292, 9)
        Me.btnImportSettings.Margin = New System.Windows.Forms.Padding(0)
        Me.btnImportSettings.Name = "btnImportSettings"
        Me.btnImportSettings.Size = New System.Drawing.Size(250, 35)
        Me.btnImportSettings.TabIndex = 87
        Me.btnImportSettings.Text = "Import Settings"
        Me.btnImportSettings.UseVisualStyleBackColor = True
        '
        'tlpAccessCompanyID
        '
        Me.tlpAccessCompanyID.ColumnCount = 4
        Me.tlpAccessCompanyID.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpAccessCompanyID.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 400.0!))
        Me.tlpAccessCompanyID.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 175.0!))
        Me.tlpAccessCompanyID.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpAccessCompanyID.Controls.Add(Me.btnSetAccessCompanyID, 2, 2)
        Me.tlpAccessCompanyID.Controls.Add(Me.txtAccessCompanyID, 1, 2)
        Me.tlpAccessCompanyID.Controls.Add(Me.lblAccessCompanyID, 1, 1)
        Me.tlpAccessCompanyID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpAccessCompanyID.Location = New System.Drawing.Point(0, 453)
        Me.tlpAccessCompanyID.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpAccessCompanyID.Name = "tlpAccessCompanyID"
        Me.tlpAccessCompanyID.RowCount = 4
        Me.tlpAccessCompanyID.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpAccessCompanyID.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpAccessCompanyID.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpAccessCompanyID.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpAccessCompanyID.Size = New System.Drawing.Size(841, 100)
        Me.tlpAccessCompanyID.TabIndex = 88
        '
        'btnSetAccessCompanyID
        '
        Me.btnSetAccessCompanyID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnSetAccessCompanyID.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSetAccessCompanyID.Location = New System.Drawing.Point(538, 55)
        Me.btnSetAccessCompanyID.Margin = New System.Windows.Forms.Padding(5)
        Me.btnSetAccessCompanyID.Name = "btnSetAccessCompanyID"
        Me.btnSetAccessCompanyID.Size = New System.Drawing.Size(165, 30)
        Me.btnSetAccessCompanyID.TabIndex = 152
        Me.btnSetAccessCompanyID.Text = "Set Company ID"
        Me.btnSetAccessCompanyID.UseVisualStyleBackColor = True
        '
        'txtAccessCompanyID
        '
        Me.txtAccessCompanyID.BackColor = System.Drawing.Color.White
        Me.txtAccessCompanyID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtAccessCompanyID.Enabled = False
        Me.txtAccessCompanyID.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.txtAccessCompanyID.Location = New System.Drawing.Point(138, 55)
        Me.txtAccessCompanyID.Margin = New System.Windows.Forms.Padding(5)
        Me.txtAccessCompanyID.Name = "txtAccessCompanyID"
        Me.txtAccessCompanyID.Size = New System.Drawing.Size(390, 25)
        Me.txtAccessCompanyID.TabIndex = 151
        Me.txtAccessCompanyID.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblAccessCompanyID
        '
        Me.lblAccessCompanyID.AutoSize = True
        Me.tlpAccessCompanyID.SetColumnSpan(Me.lblAccessCompanyID, 2)
        Me.lblAccessCompanyID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblAccessCompanyID.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAccessCompanyID.Location = New System.Drawing.Point(138, 12)
        Me.lblAccessCompanyID.Margin = New System.Windows.Forms.Padding(5, 2, 5, 5)
        Me.lblAccessCompanyID.Name = "lblAccessCompanyID"
        Me.lblAccessCompanyID.Size = New System.Drawing.Size(565, 33)
        Me.lblAccessCompanyID.TabIndex = 149
        Me.lblAccessCompanyID.Text = "Access Company ID"
        Me.lblAccessCompanyID.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'stiAdvancedSettings
        '
        Me.stiAdvancedSettings.AttachedControl = Me.SuperTabControlPanel8
        Me.stiAdvancedSettings.GlobalItem = False
        Me.stiAdvancedSettings.Name = "stiAdvancedSettings"
        Me.stiAdvancedSettings.Text = "Advanced Settings"
        '
        'SuperTabControlPanel10
        '
        Me.SuperTabControlPanel10.Controls.Add(Me.tlpCalculationSettings)
        Me.SuperTabControlPanel10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SuperTabControlPanel10.Location = New System.Drawing.Point(136, 0)
        Me.SuperTabControlPanel10.Name = "SuperTabControlPanel10"
        Me.SuperTabControlPanel10.Size = New System.Drawing.Size(849, 634)
        Me.SuperTabControlPanel10.TabIndex = 0
        Me.SuperTabControlPanel10.TabItem = Me.stiCalculationSettings
        '
        'tlpCalculationSettings
        '
        Me.tlpCalculationSettings.ColumnCount = 3
        Me.tlpCalculationSettings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpCalculationSettings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 500.0!))
        Me.tlpCalculationSettings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpCalculationSettings.Controls.Add(Me.chkAlwaysUseDairyMineralReqsSupply, 1, 7)
        Me.tlpCalculationSettings.Controls.Add(Me.grpPredDMI_Equation, 1, 5)
        Me.tlpCalculationSettings.Controls.Add(Me.chkAutoCompute_CHO_B3_kd_Rates, 1, 3)
        Me.tlpCalculationSettings.Controls.Add(Me.chkPredDMI_GrowingAnimal_Bias_Adj, 1, 1)
        Me.tlpCalculationSettings.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpCalculationSettings.Location = New System.Drawing.Point(0, 0)
        Me.tlpCalculationSettings.Name = "tlpCalculationSettings"
        Me.tlpCalculationSettings.RowCount = 9
        Me.tlpCalculationSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tlpCalculationSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tlpCalculationSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tlpCalculationSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tlpCalculationSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tlpCalculationSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.tlpCalculationSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tlpCalculationSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tlpCalculationSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpCalculationSettings.Size = New System.Drawing.Size(849, 634)
        Me.tlpCalculationSettings.TabIndex = 0
        '
        'chkAlwaysUseDairyMineralReqsSupply
        '
        Me.chkAlwaysUseDairyMineralReqsSupply.AutoSize = True
        Me.chkAlwaysUseDairyMineralReqsSupply.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkAlwaysUseDairyMineralReqsSupply.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkAlwaysUseDairyMineralReqsSupply.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.chkAlwaysUseDairyMineralReqsSupply.Location = New System.Drawing.Point(184, 405)
        Me.chkAlwaysUseDairyMineralReqsSupply.Margin = New System.Windows.Forms.Padding(10, 5, 10, 5)
        Me.chkAlwaysUseDairyMineralReqsSupply.Name = "chkAlwaysUseDairyMineralReqsSupply"
        Me.chkAlwaysUseDairyMineralReqsSupply.Size = New System.Drawing.Size(480, 40)
        Me.chkAlwaysUseDairyMineralReqsSupply.TabIndex = 132
        Me.chkAlwaysUseDairyMineralReqsSupply.Text = "Always Use Dairy Mineral Requirements and Supply"
        Me.chkAlwaysUseDairyMineralReqsSupply.UseVisualStyleBackColor = True
        '
        'grpPredDMI_Equation
        '
        Me.grpPredDMI_Equation.Controls.Add(Me.tlpPredDMI_Equation)
        Me.grpPredDMI_Equation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpPredDMI_Equation.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpPredDMI_Equation.Location = New System.Drawing.Point(177, 252)
        Me.grpPredDMI_Equation.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.grpPredDMI_Equation.Name = "grpPredDMI_Equation"
        Me.grpPredDMI_Equation.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.grpPredDMI_Equation.Size = New System.Drawing.Size(494, 96)
        Me.grpPredDMI_Equation.TabIndex = 131
        Me.grpPredDMI_Equation.TabStop = False
        Me.grpPredDMI_Equation.Text = "Predicted Dry Matter Intake Equation"
        '
        'tlpPredDMI_Equation
        '
        Me.tlpPredDMI_Equation.ColumnCount = 2
        Me.tlpPredDMI_Equation.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpPredDMI_Equation.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpPredDMI_Equation.Controls.Add(Me.radPredDMI_CNCPS, 0, 1)
        Me.tlpPredDMI_Equation.Controls.Add(Me.radPredDMI_NRC, 1, 1)
        Me.tlpPredDMI_Equation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpPredDMI_Equation.Location = New System.Drawing.Point(3, 20)
        Me.tlpPredDMI_Equation.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.tlpPredDMI_Equation.Name = "tlpPredDMI_Equation"
        Me.tlpPredDMI_Equation.Padding = New System.Windows.Forms.Padding(0, 6, 0, 0)
        Me.tlpPredDMI_Equation.RowCount = 3
        Me.tlpPredDMI_Equation.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpPredDMI_Equation.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpPredDMI_Equation.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpPredDMI_Equation.Size = New System.Drawing.Size(488, 74)
        Me.tlpPredDMI_Equation.TabIndex = 0
        '
        'radPredDMI_CNCPS
        '
        Me.radPredDMI_CNCPS.AutoSize = True
        Me.radPredDMI_CNCPS.Checked = True
        Me.radPredDMI_CNCPS.Dock = System.Windows.Forms.DockStyle.Fill
        Me.radPredDMI_CNCPS.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radPredDMI_CNCPS.Location = New System.Drawing.Point(20, 25)
        Me.radPredDMI_CNCPS.Margin = New System.Windows.Forms.Padding(20, 5, 20, 5)
        Me.radPredDMI_CNCPS.Name = "radPredDMI_CNCPS"
        Me.radPredDMI_CNCPS.Size = New System.Drawing.Size(204, 30)
        Me.radPredDMI_CNCPS.TabIndex = 0
        Me.radPredDMI_CNCPS.TabStop = True
        Me.radPredDMI_CNCPS.Text = "CNCPS"
        Me.radPredDMI_CNCPS.UseVisualStyleBackColor = True
        '
        'radPredDMI_NRC
        '
        Me.radPredDMI_NRC.AutoSize = True
        Me.radPredDMI_NRC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.radPredDMI_NRC.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radPredDMI_NRC.Location = New System.Drawing.Point(264, 25)
        Me.radPredDMI_NRC.Margin = New System.Windows.Forms.Padding(20, 5, 20, 5)
        Me.radPredDMI_NRC.Name = "radPredDMI_NRC"
        Me.radPredDMI_NRC.Size = New System.Drawing.Size(204, 30)
        Me.radPredDMI_NRC.TabIndex = 1
        Me.radPredDMI_NRC.Text = "NRC"
        Me.radPredDMI_NRC.UseVisualStyleBackColor = True
        '
        'chkAutoCompute_CHO_B3_kd_Rates
        '
        Me.chkAutoCompute_CHO_B3_kd_Rates.AutoSize = True
        Me.chkAutoCompute_CHO_B3_kd_Rates.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkAutoCompute_CHO_B3_kd_Rates.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkAutoCompute_CHO_B3_kd_Rates.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.chkAutoCompute_CHO_B3_kd_Rates.Location = New System.Drawing.Point(184, 155)
        Me.chkAutoCompute_CHO_B3_kd_Rates.Margin = New System.Windows.Forms.Padding(10, 5, 10, 5)
        Me.chkAutoCompute_CHO_B3_kd_Rates.Name = "chkAutoCompute_CHO_B3_kd_Rates"
        Me.chkAutoCompute_CHO_B3_kd_Rates.Size = New System.Drawing.Size(480, 40)
        Me.chkAutoCompute_CHO_B3_kd_Rates.TabIndex = 130
        Me.chkAutoCompute_CHO_B3_kd_Rates.Text = "Automatically Compute CHO-B3 kd Rates"
        Me.chkAutoCompute_CHO_B3_kd_Rates.UseVisualStyleBackColor = True
        '
        'chkPredDMI_GrowingAnimal_Bias_Adj
        '
        Me.chkPredDMI_GrowingAnimal_Bias_Adj.AutoSize = True
        Me.chkPredDMI_GrowingAnimal_Bias_Adj.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkPredDMI_GrowingAnimal_Bias_Adj.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkPredDMI_GrowingAnimal_Bias_Adj.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.chkPredDMI_GrowingAnimal_Bias_Adj.Location = New System.Drawing.Point(184, 55)
        Me.chkPredDMI_GrowingAnimal_Bias_Adj.Margin = New System.Windows.Forms.Padding(10, 5, 10, 5)
        Me.chkPredDMI_GrowingAnimal_Bias_Adj.Name = "chkPredDMI_GrowingAnimal_Bias_Adj"
        Me.chkPredDMI_GrowingAnimal_Bias_Adj.Size = New System.Drawing.Size(480, 40)
        Me.chkPredDMI_GrowingAnimal_Bias_Adj.TabIndex = 129
        Me.chkPredDMI_GrowingAnimal_Bias_Adj.Text = "Predicted DMI Bias Adjustment for Growing Animals"
        Me.chkPredDMI_GrowingAnimal_Bias_Adj.UseVisualStyleBackColor = True
        '
        'stiCalculationSettings
        '
        Me.stiCalculationSettings.AttachedControl = Me.SuperTabControlPanel10
        Me.stiCalculationSettings.GlobalItem = False
        Me.stiCalculationSettings.Name = "stiCalculationSettings"
        Me.stiCalculationSettings.Text = "Calculation Settings"
        '
        'SuperTabControlPanel9
        '
        Me.SuperTabControlPanel9.Controls.Add(Me.tlpCompanySettings)
        Me.SuperTabControlPanel9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SuperTabControlPanel9.Location = New System.Drawing.Point(136, 0)
        Me.SuperTabControlPanel9.Name = "SuperTabControlPanel9"
        Me.SuperTabControlPanel9.Size = New System.Drawing.Size(849, 634)
        Me.SuperTabControlPanel9.TabIndex = 0
        Me.SuperTabControlPanel9.TabItem = Me.stiCompanyInfo
        '
        'tlpCompanySettings
        '
        Me.tlpCompanySettings.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tlpCompanySettings.ColumnCount = 11
        Me.tlpCompanySettings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpCompanySettings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 94.0!))
        Me.tlpCompanySettings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 94.0!))
        Me.tlpCompanySettings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 94.0!))
        Me.tlpCompanySettings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 94.0!))
        Me.tlpCompanySettings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpCompanySettings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 94.0!))
        Me.tlpCompanySettings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 94.0!))
        Me.tlpCompanySettings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 94.0!))
        Me.tlpCompanySettings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 94.0!))
        Me.tlpCompanySettings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpCompanySettings.Controls.Add(Me.picSecondaryCompanyLogo, 6, 6)
        Me.tlpCompanySettings.Controls.Add(Me.lblSecondaryCompanyLogo, 6, 5)
        Me.tlpCompanySettings.Controls.Add(Me.btnNoLogo, 3, 7)
        Me.tlpCompanySettings.Controls.Add(Me.btnUseLogo, 1, 7)
        Me.tlpCompanySettings.Controls.Add(Me.picCompanyLogo, 1, 6)
        Me.tlpCompanySettings.Controls.Add(Me.lblCompanyLogo, 1, 5)
        Me.tlpCompanySettings.Controls.Add(Me.btnSetSecondaryCompanyID, 7, 3)
        Me.tlpCompanySettings.Controls.Add(Me.txtSecondaryCompanyID, 6, 2)
        Me.tlpCompanySettings.Controls.Add(Me.lblSecondaryCompanyID, 6, 1)
        Me.tlpCompanySettings.Controls.Add(Me.lblCompanyID, 1, 1)
        Me.tlpCompanySettings.Controls.Add(Me.txtCompanyID, 1, 2)
        Me.tlpCompanySettings.Controls.Add(Me.btnSetCompanyID, 2, 3)
        Me.tlpCompanySettings.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpCompanySettings.Location = New System.Drawing.Point(0, 0)
        Me.tlpCompanySettings.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpCompanySettings.Name = "tlpCompanySettings"
        Me.tlpCompanySettings.RowCount = 9
        Me.tlpCompanySettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.tlpCompanySettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpCompanySettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpCompanySettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpCompanySettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 55.55556!))
        Me.tlpCompanySettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpCompanySettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 200.0!))
        Me.tlpCompanySettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpCompanySettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpCompanySettings.Size = New System.Drawing.Size(849, 634)
        Me.tlpCompanySettings.TabIndex = 7
        '
        'picSecondaryCompanyLogo
        '
        Me.picSecondaryCompanyLogo.BackColor = System.Drawing.Color.White
        Me.picSecondaryCompanyLogo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.picSecondaryCompanyLogo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tlpCompanySettings.SetColumnSpan(Me.picSecondaryCompanyLogo, 4)
        Me.picSecondaryCompanyLogo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picSecondaryCompanyLogo.Location = New System.Drawing.Point(473, 320)
        Me.picSecondaryCompanyLogo.Margin = New System.Windows.Forms.Padding(25, 5, 25, 5)
        Me.picSecondaryCompanyLogo.Name = "picSecondaryCompanyLogo"
        Me.picSecondaryCompanyLogo.Size = New System.Drawing.Size(326, 190)
        Me.picSecondaryCompanyLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picSecondaryCompanyLogo.TabIndex = 147
        Me.picSecondaryCompanyLogo.TabStop = False
        '
        'lblSecondaryCompanyLogo
        '
        Me.lblSecondaryCompanyLogo.AutoSize = True
        Me.tlpCompanySettings.SetColumnSpan(Me.lblSecondaryCompanyLogo, 4)
        Me.lblSecondaryCompanyLogo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSecondaryCompanyLogo.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSecondaryCompanyLogo.Location = New System.Drawing.Point(451, 278)
        Me.lblSecondaryCompanyLogo.Margin = New System.Windows.Forms.Padding(3)
        Me.lblSecondaryCompanyLogo.Name = "lblSecondaryCompanyLogo"
        Me.lblSecondaryCompanyLogo.Size = New System.Drawing.Size(370, 34)
        Me.lblSecondaryCompanyLogo.TabIndex = 146
        Me.lblSecondaryCompanyLogo.Text = "Secondary Logo"
        Me.lblSecondaryCompanyLogo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnNoLogo
        '
        Me.tlpCompanySettings.SetColumnSpan(Me.btnNoLogo, 2)
        Me.btnNoLogo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnNoLogo.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNoLogo.Location = New System.Drawing.Point(222, 517)
        Me.btnNoLogo.Margin = New System.Windows.Forms.Padding(10, 2, 10, 2)
        Me.btnNoLogo.Name = "btnNoLogo"
        Me.btnNoLogo.Size = New System.Drawing.Size(168, 36)
        Me.btnNoLogo.TabIndex = 145
        Me.btnNoLogo.Text = "No Logo"
        Me.btnNoLogo.UseVisualStyleBackColor = True
        '
        'btnUseLogo
        '
        Me.tlpCompanySettings.SetColumnSpan(Me.btnUseLogo, 2)
        Me.btnUseLogo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnUseLogo.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUseLogo.Location = New System.Drawing.Point(34, 517)
        Me.btnUseLogo.Margin = New System.Windows.Forms.Padding(10, 2, 10, 2)
        Me.btnUseLogo.Name = "btnUseLogo"
        Me.btnUseLogo.Size = New System.Drawing.Size(168, 36)
        Me.btnUseLogo.TabIndex = 144
        Me.btnUseLogo.Text = "Use JALNENEX Logo"
        Me.btnUseLogo.UseVisualStyleBackColor = True
        '
        'picCompanyLogo
        '
        Me.picCompanyLogo.BackColor = System.Drawing.Color.White
        Me.picCompanyLogo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.picCompanyLogo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tlpCompanySettings.SetColumnSpan(Me.picCompanyLogo, 4)
        Me.picCompanyLogo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picCompanyLogo.Location = New System.Drawing.Point(49, 320)
        Me.picCompanyLogo.Margin = New System.Windows.Forms.Padding(25, 5, 25, 5)
        Me.picCompanyLogo.Name = "picCompanyLogo"
        Me.picCompanyLogo.Size = New System.Drawing.Size(326, 190)
        Me.picCompanyLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picCompanyLogo.TabIndex = 143
        Me.picCompanyLogo.TabStop = False
        '
        'lblCompanyLogo
        '
        Me.lblCompanyLogo.AutoSize = True
        Me.tlpCompanySettings.SetColumnSpan(Me.lblCompanyLogo, 4)
        Me.lblCompanyLogo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCompanyLogo.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCompanyLogo.Location = New System.Drawing.Point(27, 278)
        Me.lblCompanyLogo.Margin = New System.Windows.Forms.Padding(3)
        Me.lblCompanyLogo.Name = "lblCompanyLogo"
        Me.lblCompanyLogo.Size = New System.Drawing.Size(370, 34)
        Me.lblCompanyLogo.TabIndex = 142
        Me.lblCompanyLogo.Text = "Company Logo"
        Me.lblCompanyLogo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnSetSecondaryCompanyID
        '
        Me.tlpCompanySettings.SetColumnSpan(Me.btnSetSecondaryCompanyID, 2)
        Me.btnSetSecondaryCompanyID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnSetSecondaryCompanyID.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSetSecondaryCompanyID.Location = New System.Drawing.Point(542, 108)
        Me.btnSetSecondaryCompanyID.Margin = New System.Windows.Forms.Padding(0, 3, 0, 4)
        Me.btnSetSecondaryCompanyID.Name = "btnSetSecondaryCompanyID"
        Me.btnSetSecondaryCompanyID.Size = New System.Drawing.Size(188, 33)
        Me.btnSetSecondaryCompanyID.TabIndex = 39
        Me.btnSetSecondaryCompanyID.Text = "Set Company ID"
        Me.btnSetSecondaryCompanyID.UseVisualStyleBackColor = True
        '
        'txtSecondaryCompanyID
        '
        Me.txtSecondaryCompanyID.BackColor = System.Drawing.Color.White
        Me.tlpCompanySettings.SetColumnSpan(Me.txtSecondaryCompanyID, 4)
        Me.txtSecondaryCompanyID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtSecondaryCompanyID.Enabled = False
        Me.txtSecondaryCompanyID.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSecondaryCompanyID.Location = New System.Drawing.Point(458, 67)
        Me.txtSecondaryCompanyID.Margin = New System.Windows.Forms.Padding(10, 2, 10, 11)
        Me.txtSecondaryCompanyID.Name = "txtSecondaryCompanyID"
        Me.txtSecondaryCompanyID.Size = New System.Drawing.Size(356, 25)
        Me.txtSecondaryCompanyID.TabIndex = 38
        Me.txtSecondaryCompanyID.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblSecondaryCompanyID
        '
        Me.lblSecondaryCompanyID.AutoSize = True
        Me.tlpCompanySettings.SetColumnSpan(Me.lblSecondaryCompanyID, 4)
        Me.lblSecondaryCompanyID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSecondaryCompanyID.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSecondaryCompanyID.Location = New System.Drawing.Point(451, 28)
        Me.lblSecondaryCompanyID.Margin = New System.Windows.Forms.Padding(3)
        Me.lblSecondaryCompanyID.Name = "lblSecondaryCompanyID"
        Me.lblSecondaryCompanyID.Size = New System.Drawing.Size(370, 34)
        Me.lblSecondaryCompanyID.TabIndex = 37
        Me.lblSecondaryCompanyID.Text = "Secondary Company ID"
        Me.lblSecondaryCompanyID.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblCompanyID
        '
        Me.lblCompanyID.AutoSize = True
        Me.tlpCompanySettings.SetColumnSpan(Me.lblCompanyID, 4)
        Me.lblCompanyID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCompanyID.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCompanyID.Location = New System.Drawing.Point(27, 28)
        Me.lblCompanyID.Margin = New System.Windows.Forms.Padding(3)
        Me.lblCompanyID.Name = "lblCompanyID"
        Me.lblCompanyID.Size = New System.Drawing.Size(370, 34)
        Me.lblCompanyID.TabIndex = 36
        Me.lblCompanyID.Text = "Company ID"
        Me.lblCompanyID.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'txtCompanyID
        '
        Me.txtCompanyID.BackColor = System.Drawing.Color.White
        Me.tlpCompanySettings.SetColumnSpan(Me.txtCompanyID, 4)
        Me.txtCompanyID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtCompanyID.Enabled = False
        Me.txtCompanyID.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCompanyID.Location = New System.Drawing.Point(34, 67)
        Me.txtCompanyID.Margin = New System.Windows.Forms.Padding(10, 2, 10, 11)
        Me.txtCompanyID.Name = "txtCompanyID"
        Me.txtCompanyID.Size = New System.Drawing.Size(356, 25)
        Me.txtCompanyID.TabIndex = 34
        Me.txtCompanyID.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnSetCompanyID
        '
        Me.tlpCompanySettings.SetColumnSpan(Me.btnSetCompanyID, 2)
        Me.btnSetCompanyID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnSetCompanyID.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSetCompanyID.Location = New System.Drawing.Point(118, 108)
        Me.btnSetCompanyID.Margin = New System.Windows.Forms.Padding(0, 3, 0, 4)
        Me.btnSetCompanyID.Name = "btnSetCompanyID"
    End Sub
End Class

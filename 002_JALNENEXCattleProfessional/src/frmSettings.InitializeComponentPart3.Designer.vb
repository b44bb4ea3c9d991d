Partial Class frmSettings
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart3()
        '
        'chkShowAFPers
        '
        Me.chkShowAFPers.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowAFPers.Location = New System.Drawing.Point(220, 42)
        Me.chkShowAFPers.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chkShowAFPers.Name = "chkShowAFPers"
        Me.chkShowAFPers.Size = New System.Drawing.Size(142, 25)
        Me.chkShowAFPers.TabIndex = 45
        Me.chkShowAFPers.Text = "% As-Fed"
        Me.chkShowAFPers.UseVisualStyleBackColor = True
        '
        'grpRationShots
        '
        Me.tlpRecipes.SetColumnSpan(Me.grpRationShots, 7)
        Me.grpRationShots.Controls.Add(Me.tlp_RationShots)
        Me.grpRationShots.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpRationShots.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpRationShots.Location = New System.Drawing.Point(5, 135)
        Me.grpRationShots.Margin = New System.Windows.Forms.Padding(5)
        Me.grpRationShots.Name = "grpRationShots"
        Me.grpRationShots.Padding = New System.Windows.Forms.Padding(5)
        Me.tlpRecipes.SetRowSpan(Me.grpRationShots, 13)
        Me.grpRationShots.Size = New System.Drawing.Size(403, 375)
        Me.grpRationShots.TabIndex = 141
        Me.grpRationShots.TabStop = False
        Me.grpRationShots.Text = "Ration Shots"
        '
        'tlp_RationShots
        '
        Me.tlp_RationShots.ColumnCount = 3
        Me.tlp_RationShots.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 65.0!))
        Me.tlp_RationShots.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 35.0!))
        Me.tlp_RationShots.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 149.0!))
        Me.tlp_RationShots.Controls.Add(Me.chkRationShotDialog, 2, 4)
        Me.tlp_RationShots.Controls.Add(Me.lblRationShotDialog, 0, 4)
        Me.tlp_RationShots.Controls.Add(Me.cboRationShotsFormat, 1, 6)
        Me.tlp_RationShots.Controls.Add(Me.lblRationShotsFormat, 0, 6)
        Me.tlp_RationShots.Controls.Add(Me.lblShowRationShotsWarning, 0, 2)
        Me.tlp_RationShots.Controls.Add(Me.chkShowRationShotsWarning, 2, 2)
        Me.tlp_RationShots.Controls.Add(Me.chkAutoCreateFirstRationShot, 2, 0)
        Me.tlp_RationShots.Controls.Add(Me.lblAutoCreateFirstRationShot, 0, 0)
        Me.tlp_RationShots.Controls.Add(Me.lblRationShotSound, 0, 8)
        Me.tlp_RationShots.Controls.Add(Me.cboRationShotSound, 1, 8)
        Me.tlp_RationShots.Controls.Add(Me.btnPlayRationShotSound, 0, 10)
        Me.tlp_RationShots.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp_RationShots.Location = New System.Drawing.Point(5, 23)
        Me.tlp_RationShots.Margin = New System.Windows.Forms.Padding(5)
        Me.tlp_RationShots.Name = "tlp_RationShots"
        Me.tlp_RationShots.Padding = New System.Windows.Forms.Padding(2)
        Me.tlp_RationShots.RowCount = 11
        Me.tlp_RationShots.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.tlp_RationShots.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlp_RationShots.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.tlp_RationShots.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlp_RationShots.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.tlp_RationShots.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlp_RationShots.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlp_RationShots.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlp_RationShots.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlp_RationShots.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlp_RationShots.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlp_RationShots.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlp_RationShots.Size = New System.Drawing.Size(393, 347)
        Me.tlp_RationShots.TabIndex = 0
        '
        'chkRationShotDialog
        '
        Me.chkRationShotDialog.AutoSize = True
        Me.chkRationShotDialog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkRationShotDialog.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRationShotDialog.Location = New System.Drawing.Point(252, 129)
        Me.chkRationShotDialog.Margin = New System.Windows.Forms.Padding(10, 9, 10, 5)
        Me.chkRationShotDialog.Name = "chkRationShotDialog"
        Me.chkRationShotDialog.Size = New System.Drawing.Size(129, 21)
        Me.chkRationShotDialog.TabIndex = 144
        Me.chkRationShotDialog.UseVisualStyleBackColor = True
        '
        'lblRationShotDialog
        '
        Me.lblRationShotDialog.AutoSize = True
        Me.tlp_RationShots.SetColumnSpan(Me.lblRationShotDialog, 2)
        Me.lblRationShotDialog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblRationShotDialog.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRationShotDialog.Location = New System.Drawing.Point(6, 128)
        Me.lblRationShotDialog.Margin = New System.Windows.Forms.Padding(4, 8, 4, 5)
        Me.lblRationShotDialog.Name = "lblRationShotDialog"
        Me.lblRationShotDialog.Size = New System.Drawing.Size(232, 22)
        Me.lblRationShotDialog.TabIndex = 143
        Me.lblRationShotDialog.Text = "Show Dialog to Add Name/Notes"
        Me.lblRationShotDialog.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboRationShotsFormat
        '
        Me.tlp_RationShots.SetColumnSpan(Me.cboRationShotsFormat, 2)
        Me.cboRationShotsFormat.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboRationShotsFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRationShotsFormat.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboRationShotsFormat.FormattingEnabled = True
        Me.cboRationShotsFormat.Location = New System.Drawing.Point(164, 185)
        Me.cboRationShotsFormat.Margin = New System.Windows.Forms.Padding(6, 6, 25, 10)
        Me.cboRationShotsFormat.Name = "cboRationShotsFormat"
        Me.cboRationShotsFormat.Size = New System.Drawing.Size(202, 25)
        Me.cboRationShotsFormat.TabIndex = 142
        '
        'lblRationShotsFormat
        '
        Me.lblRationShotsFormat.AutoSize = True
        Me.lblRationShotsFormat.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblRationShotsFormat.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRationShotsFormat.Location = New System.Drawing.Point(8, 188)
        Me.lblRationShotsFormat.Margin = New System.Windows.Forms.Padding(6, 9, 6, 6)
        Me.lblRationShotsFormat.Name = "lblRationShotsFormat"
        Me.lblRationShotsFormat.Size = New System.Drawing.Size(144, 25)
        Me.lblRationShotsFormat.TabIndex = 141
        Me.lblRationShotsFormat.Text = "Ration Shots Format"
        Me.lblRationShotsFormat.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblShowRationShotsWarning
        '
        Me.lblShowRationShotsWarning.AutoSize = True
        Me.tlp_RationShots.SetColumnSpan(Me.lblShowRationShotsWarning, 2)
        Me.lblShowRationShotsWarning.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblShowRationShotsWarning.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShowRationShotsWarning.Location = New System.Drawing.Point(6, 69)
        Me.lblShowRationShotsWarning.Margin = New System.Windows.Forms.Padding(4, 8, 4, 5)
        Me.lblShowRationShotsWarning.Name = "lblShowRationShotsWarning"
        Me.lblShowRationShotsWarning.Size = New System.Drawing.Size(232, 22)
        Me.lblShowRationShotsWarning.TabIndex = 138
        Me.lblShowRationShotsWarning.Text = "Show Ration Shots Loss Warning" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.lblShowRationShotsWarning.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkShowRationShotsWarning
        '
        Me.chkShowRationShotsWarning.AutoSize = True
        Me.chkShowRationShotsWarning.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkShowRationShotsWarning.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowRationShotsWarning.Location = New System.Drawing.Point(252, 70)
        Me.chkShowRationShotsWarning.Margin = New System.Windows.Forms.Padding(10, 9, 10, 5)
        Me.chkShowRationShotsWarning.Name = "chkShowRationShotsWarning"
        Me.chkShowRationShotsWarning.Size = New System.Drawing.Size(129, 21)
        Me.chkShowRationShotsWarning.TabIndex = 137
        Me.chkShowRationShotsWarning.UseVisualStyleBackColor = True
        '
        'chkAutoCreateFirstRationShot
        '
        Me.chkAutoCreateFirstRationShot.AutoSize = True
        Me.chkAutoCreateFirstRationShot.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkAutoCreateFirstRationShot.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAutoCreateFirstRationShot.Location = New System.Drawing.Point(252, 11)
        Me.chkAutoCreateFirstRationShot.Margin = New System.Windows.Forms.Padding(10, 9, 10, 5)
        Me.chkAutoCreateFirstRationShot.Name = "chkAutoCreateFirstRationShot"
        Me.chkAutoCreateFirstRationShot.Size = New System.Drawing.Size(129, 21)
        Me.chkAutoCreateFirstRationShot.TabIndex = 136
        Me.chkAutoCreateFirstRationShot.UseVisualStyleBackColor = True
        '
        'lblAutoCreateFirstRationShot
        '
        Me.lblAutoCreateFirstRationShot.AutoSize = True
        Me.tlp_RationShots.SetColumnSpan(Me.lblAutoCreateFirstRationShot, 2)
        Me.lblAutoCreateFirstRationShot.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblAutoCreateFirstRationShot.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAutoCreateFirstRationShot.Location = New System.Drawing.Point(6, 10)
        Me.lblAutoCreateFirstRationShot.Margin = New System.Windows.Forms.Padding(4, 8, 4, 5)
        Me.lblAutoCreateFirstRationShot.Name = "lblAutoCreateFirstRationShot"
        Me.lblAutoCreateFirstRationShot.Size = New System.Drawing.Size(232, 22)
        Me.lblAutoCreateFirstRationShot.TabIndex = 135
        Me.lblAutoCreateFirstRationShot.Text = "Automatically Create First Ration Shot"
        Me.lblAutoCreateFirstRationShot.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblRationShotSound
        '
        Me.lblRationShotSound.AutoSize = True
        Me.lblRationShotSound.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblRationShotSound.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRationShotSound.Location = New System.Drawing.Point(8, 252)
        Me.lblRationShotSound.Margin = New System.Windows.Forms.Padding(6, 9, 6, 6)
        Me.lblRationShotSound.Name = "lblRationShotSound"
        Me.lblRationShotSound.Size = New System.Drawing.Size(144, 25)
        Me.lblRationShotSound.TabIndex = 125
        Me.lblRationShotSound.Text = "Ration Shot Sound"
        Me.lblRationShotSound.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboRationShotSound
        '
        Me.tlp_RationShots.SetColumnSpan(Me.cboRationShotSound, 2)
        Me.cboRationShotSound.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboRationShotSound.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRationShotSound.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboRationShotSound.FormattingEnabled = True
        Me.cboRationShotSound.Location = New System.Drawing.Point(164, 249)
        Me.cboRationShotSound.Margin = New System.Windows.Forms.Padding(6, 6, 25, 10)
        Me.cboRationShotSound.Name = "cboRationShotSound"
        Me.cboRationShotSound.Size = New System.Drawing.Size(202, 25)
        Me.cboRationShotSound.TabIndex = 124
        '
        'btnPlayRationShotSound
        '
        Me.tlp_RationShots.SetColumnSpan(Me.btnPlayRationShotSound, 3)
        Me.btnPlayRationShotSound.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnPlayRationShotSound.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPlayRationShotSound.Location = New System.Drawing.Point(52, 309)
        Me.btnPlayRationShotSound.Margin = New System.Windows.Forms.Padding(50, 6, 50, 6)
        Me.btnPlayRationShotSound.Name = "btnPlayRationShotSound"
        Me.btnPlayRationShotSound.Size = New System.Drawing.Size(289, 30)
        Me.btnPlayRationShotSound.TabIndex = 123
        Me.btnPlayRationShotSound.Text = "Play Sound"
        Me.btnPlayRationShotSound.UseVisualStyleBackColor = True
        '
        'lblRecipes_Max_Feed_Length
        '
        Me.lblRecipes_Max_Feed_Length.AutoSize = True
        Me.tlpRecipes.SetColumnSpan(Me.lblRecipes_Max_Feed_Length, 7)
        Me.lblRecipes_Max_Feed_Length.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblRecipes_Max_Feed_Length.Location = New System.Drawing.Point(418, 395)
        Me.lblRecipes_Max_Feed_Length.Margin = New System.Windows.Forms.Padding(5)
        Me.lblRecipes_Max_Feed_Length.Name = "lblRecipes_Max_Feed_Length"
        Me.lblRecipes_Max_Feed_Length.Size = New System.Drawing.Size(410, 30)
        Me.lblRecipes_Max_Feed_Length.TabIndex = 144
        Me.lblRecipes_Max_Feed_Length.Text = "Maximum Ration Grid Feed Name Length"
        Me.lblRecipes_Max_Feed_Length.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'nudRecipes_Max_Feed_Length
        '
        Me.tlpRecipes.SetColumnSpan(Me.nudRecipes_Max_Feed_Length, 3)
        Me.nudRecipes_Max_Feed_Length.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudRecipes_Max_Feed_Length.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudRecipes_Max_Feed_Length.Location = New System.Drawing.Point(557, 442)
        Me.nudRecipes_Max_Feed_Length.Margin = New System.Windows.Forms.Padding(26, 2, 26, 2)
        Me.nudRecipes_Max_Feed_Length.Maximum = New Decimal(New Integer() {150, 0, 0, 0})
        Me.nudRecipes_Max_Feed_Length.Minimum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.nudRecipes_Max_Feed_Length.Name = "nudRecipes_Max_Feed_Length"
        Me.nudRecipes_Max_Feed_Length.Size = New System.Drawing.Size(125, 25)
        Me.nudRecipes_Max_Feed_Length.TabIndex = 145
        Me.nudRecipes_Max_Feed_Length.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudRecipes_Max_Feed_Length.Value = New Decimal(New Integer() {80, 0, 0, 0})
        '
        'tbpROTs
        '
        Me.tbpROTs.Controls.Add(Me.tlpRO_Templates)
        Me.tbpROTs.Location = New System.Drawing.Point(4, 26)
        Me.tbpROTs.Name = "tbpROTs"
        Me.tbpROTs.Size = New System.Drawing.Size(833, 604)
        Me.tbpROTs.TabIndex = 3
        Me.tbpROTs.Text = "Ration Output Templates"
        Me.tbpROTs.UseVisualStyleBackColor = True
        '
        'tlpRO_Templates
        '
        Me.tlpRO_Templates.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tlpRO_Templates.ColumnCount = 7
        Me.tlpRO_Templates.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpRO_Templates.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 175.0!))
        Me.tlpRO_Templates.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 200.0!))
        Me.tlpRO_Templates.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpRO_Templates.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 175.0!))
        Me.tlpRO_Templates.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 200.0!))
        Me.tlpRO_Templates.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpRO_Templates.Controls.Add(Me.cbo_LG_Default_RO_Template, 5, 8)
        Me.tlpRO_Templates.Controls.Add(Me.cbo_DS_Default_RO_Template, 5, 4)
        Me.tlpRO_Templates.Controls.Add(Me.cbo_LS_Default_RO_Template, 5, 2)
        Me.tlpRO_Templates.Controls.Add(Me.cbo_GS_Default_RO_Template, 5, 6)
        Me.tlpRO_Templates.Controls.Add(Me.cbo_DG_Default_RO_Template, 5, 10)
        Me.tlpRO_Templates.Controls.Add(Me.cbo_GG_Default_RO_Template, 5, 12)
        Me.tlpRO_Templates.Controls.Add(Me.lblDefault_LG_ROs, 4, 8)
        Me.tlpRO_Templates.Controls.Add(Me.lblDefault_DS_ROs, 4, 4)
        Me.tlpRO_Templates.Controls.Add(Me.lblDefault_LS_ROs, 4, 2)
        Me.tlpRO_Templates.Controls.Add(Me.lblDefault_GS_ROs, 4, 6)
        Me.tlpRO_Templates.Controls.Add(Me.lblDefault_GG_ROs, 4, 12)
        Me.tlpRO_Templates.Controls.Add(Me.lblDefault_DG_ROs, 4, 10)
        Me.tlpRO_Templates.Controls.Add(Me.lblDefaultROs, 1, 0)
        Me.tlpRO_Templates.Controls.Add(Me.lblDefault_LDC_ROs, 1, 2)
        Me.tlpRO_Templates.Controls.Add(Me.lblDefault_LBC_ROs, 1, 4)
        Me.tlpRO_Templates.Controls.Add(Me.lblDefault_DC_ROs, 1, 6)
        Me.tlpRO_Templates.Controls.Add(Me.lblDefault_RH_ROs, 1, 8)
        Me.tlpRO_Templates.Controls.Add(Me.lblDefault_GF_ROs, 1, 10)
        Me.tlpRO_Templates.Controls.Add(Me.lblDefault_DP_ROs, 1, 12)
        Me.tlpRO_Templates.Controls.Add(Me.btnOpen_RO_Templates_Designer, 1, 14)
        Me.tlpRO_Templates.Controls.Add(Me.cbo_LDC_Default_RO_Template, 2, 2)
        Me.tlpRO_Templates.Controls.Add(Me.cbo_LBC_Default_RO_Template, 2, 4)
        Me.tlpRO_Templates.Controls.Add(Me.cbo_DC_Default_RO_Template, 2, 6)
        Me.tlpRO_Templates.Controls.Add(Me.cbo_RH_Default_RO_Template, 2, 8)
        Me.tlpRO_Templates.Controls.Add(Me.cbo_GF_Default_RO_Template, 2, 10)
        Me.tlpRO_Templates.Controls.Add(Me.cbo_DP_Default_RO_Template, 2, 12)
        Me.tlpRO_Templates.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpRO_Templates.Location = New System.Drawing.Point(0, 0)
        Me.tlpRO_Templates.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpRO_Templates.Name = "tlpRO_Templates"
        Me.tlpRO_Templates.RowCount = 16
        Me.tlpRO_Templates.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tlpRO_Templates.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 15.0!))
        Me.tlpRO_Templates.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 45.0!))
        Me.tlpRO_Templates.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 15.0!))
        Me.tlpRO_Templates.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 45.0!))
        Me.tlpRO_Templates.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 15.0!))
        Me.tlpRO_Templates.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 45.0!))
        Me.tlpRO_Templates.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 15.0!))
        Me.tlpRO_Templates.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 45.0!))
        Me.tlpRO_Templates.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 15.0!))
        Me.tlpRO_Templates.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 45.0!))
        Me.tlpRO_Templates.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 15.0!))
        Me.tlpRO_Templates.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 45.0!))
        Me.tlpRO_Templates.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpRO_Templates.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tlpRO_Templates.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 66.66666!))
        Me.tlpRO_Templates.Size = New System.Drawing.Size(833, 604)
        Me.tlpRO_Templates.TabIndex = 1
        '
        'cbo_LG_Default_RO_Template
        '
        Me.cbo_LG_Default_RO_Template.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_LG_Default_RO_Template.FormattingEnabled = True
        Me.cbo_LG_Default_RO_Template.Location = New System.Drawing.Point(606, 253)
        Me.cbo_LG_Default_RO_Template.Margin = New System.Windows.Forms.Padding(5, 8, 25, 5)
        Me.cbo_LG_Default_RO_Template.Name = "cbo_LG_Default_RO_Template"
        Me.cbo_LG_Default_RO_Template.Size = New System.Drawing.Size(170, 25)
        Me.cbo_LG_Default_RO_Template.TabIndex = 25
        '
        'cbo_DS_Default_RO_Template
        '
        Me.cbo_DS_Default_RO_Template.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_DS_Default_RO_Template.FormattingEnabled = True
        Me.cbo_DS_Default_RO_Template.Location = New System.Drawing.Point(606, 133)
        Me.cbo_DS_Default_RO_Template.Margin = New System.Windows.Forms.Padding(5, 8, 25, 5)
        Me.cbo_DS_Default_RO_Template.Name = "cbo_DS_Default_RO_Template"
        Me.cbo_DS_Default_RO_Template.Size = New System.Drawing.Size(170, 25)
        Me.cbo_DS_Default_RO_Template.TabIndex = 24
        '
        'cbo_LS_Default_RO_Template
        '
        Me.cbo_LS_Default_RO_Template.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_LS_Default_RO_Template.FormattingEnabled = True
        Me.cbo_LS_Default_RO_Template.Location = New System.Drawing.Point(606, 73)
        Me.cbo_LS_Default_RO_Template.Margin = New System.Windows.Forms.Padding(5, 8, 25, 5)
        Me.cbo_LS_Default_RO_Template.Name = "cbo_LS_Default_RO_Template"
        Me.cbo_LS_Default_RO_Template.Size = New System.Drawing.Size(170, 25)
        Me.cbo_LS_Default_RO_Template.TabIndex = 23
        '
        'cbo_GS_Default_RO_Template
        '
        Me.cbo_GS_Default_RO_Template.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_GS_Default_RO_Template.FormattingEnabled = True
        Me.cbo_GS_Default_RO_Template.Location = New System.Drawing.Point(606, 193)
        Me.cbo_GS_Default_RO_Template.Margin = New System.Windows.Forms.Padding(5, 8, 25, 5)
        Me.cbo_GS_Default_RO_Template.Name = "cbo_GS_Default_RO_Template"
        Me.cbo_GS_Default_RO_Template.Size = New System.Drawing.Size(170, 25)
        Me.cbo_GS_Default_RO_Template.TabIndex = 22
        '
        'cbo_DG_Default_RO_Template
        '
        Me.cbo_DG_Default_RO_Template.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_DG_Default_RO_Template.FormattingEnabled = True
        Me.cbo_DG_Default_RO_Template.Location = New System.Drawing.Point(606, 313)
        Me.cbo_DG_Default_RO_Template.Margin = New System.Windows.Forms.Padding(5, 8, 25, 5)
        Me.cbo_DG_Default_RO_Template.Name = "cbo_DG_Default_RO_Template"
        Me.cbo_DG_Default_RO_Template.Size = New System.Drawing.Size(170, 25)
        Me.cbo_DG_Default_RO_Template.TabIndex = 21
        '
        'cbo_GG_Default_RO_Template
        '
        Me.cbo_GG_Default_RO_Template.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_GG_Default_RO_Template.FormattingEnabled = True
        Me.cbo_GG_Default_RO_Template.Location = New System.Drawing.Point(606, 373)
        Me.cbo_GG_Default_RO_Template.Margin = New System.Windows.Forms.Padding(5, 8, 25, 5)
        Me.cbo_GG_Default_RO_Template.Name = "cbo_GG_Default_RO_Template"
        Me.cbo_GG_Default_RO_Template.Size = New System.Drawing.Size(170, 25)
        Me.cbo_GG_Default_RO_Template.TabIndex = 20
        '
        'lblDefault_LG_ROs
        '
        Me.lblDefault_LG_ROs.AutoSize = True
        Me.lblDefault_LG_ROs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDefault_LG_ROs.Location = New System.Drawing.Point(431, 250)
        Me.lblDefault_LG_ROs.Margin = New System.Windows.Forms.Padding(5)
        Me.lblDefault_LG_ROs.Name = "lblDefault_LG_ROs"
        Me.lblDefault_LG_ROs.Size = New System.Drawing.Size(165, 35)
        Me.lblDefault_LG_ROs.TabIndex = 19
        Me.lblDefault_LG_ROs.Text = "Lactating Goat"
        Me.lblDefault_LG_ROs.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDefault_DS_ROs
        '
        Me.lblDefault_DS_ROs.AutoSize = True
        Me.lblDefault_DS_ROs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDefault_DS_ROs.Location = New System.Drawing.Point(431, 130)
        Me.lblDefault_DS_ROs.Margin = New System.Windows.Forms.Padding(5)
        Me.lblDefault_DS_ROs.Name = "lblDefault_DS_ROs"
        Me.lblDefault_DS_ROs.Size = New System.Drawing.Size(165, 35)
        Me.lblDefault_DS_ROs.TabIndex = 18
        Me.lblDefault_DS_ROs.Text = "Dry Sheep"
        Me.lblDefault_DS_ROs.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDefault_LS_ROs
        '
        Me.lblDefault_LS_ROs.AutoSize = True
        Me.lblDefault_LS_ROs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDefault_LS_ROs.Location = New System.Drawing.Point(431, 70)
        Me.lblDefault_LS_ROs.Margin = New System.Windows.Forms.Padding(5)
        Me.lblDefault_LS_ROs.Name = "lblDefault_LS_ROs"
        Me.lblDefault_LS_ROs.Size = New System.Drawing.Size(165, 35)
        Me.lblDefault_LS_ROs.TabIndex = 17
        Me.lblDefault_LS_ROs.Text = "Lactating Sheep"
        Me.lblDefault_LS_ROs.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDefault_GS_ROs
        '
        Me.lblDefault_GS_ROs.AutoSize = True
        Me.lblDefault_GS_ROs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDefault_GS_ROs.Location = New System.Drawing.Point(431, 190)
        Me.lblDefault_GS_ROs.Margin = New System.Windows.Forms.Padding(5)
        Me.lblDefault_GS_ROs.Name = "lblDefault_GS_ROs"
        Me.lblDefault_GS_ROs.Size = New System.Drawing.Size(165, 35)
        Me.lblDefault_GS_ROs.TabIndex = 16
        Me.lblDefault_GS_ROs.Text = "Growing Sheep"
        Me.lblDefault_GS_ROs.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDefault_GG_ROs
        '
        Me.lblDefault_GG_ROs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDefault_GG_ROs.Location = New System.Drawing.Point(431, 370)
        Me.lblDefault_GG_ROs.Margin = New System.Windows.Forms.Padding(5)
        Me.lblDefault_GG_ROs.Name = "lblDefault_GG_ROs"
        Me.lblDefault_GG_ROs.Size = New System.Drawing.Size(165, 35)
        Me.lblDefault_GG_ROs.TabIndex = 15
        Me.lblDefault_GG_ROs.Text = "Growing Goat"
        Me.lblDefault_GG_ROs.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDefault_DG_ROs
        '
        Me.lblDefault_DG_ROs.AutoSize = True
        Me.lblDefault_DG_ROs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDefault_DG_ROs.Location = New System.Drawing.Point(431, 310)
        Me.lblDefault_DG_ROs.Margin = New System.Windows.Forms.Padding(5)
        Me.lblDefault_DG_ROs.Name = "lblDefault_DG_ROs"
        Me.lblDefault_DG_ROs.Size = New System.Drawing.Size(165, 35)
        Me.lblDefault_DG_ROs.TabIndex = 14
        Me.lblDefault_DG_ROs.Text = "Dry Goat"
        Me.lblDefault_DG_ROs.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDefaultROs
        '
        Me.lblDefaultROs.AutoSize = True
        Me.tlpRO_Templates.SetColumnSpan(Me.lblDefaultROs, 5)
        Me.lblDefaultROs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDefaultROs.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDefaultROs.Location = New System.Drawing.Point(37, 6)
        Me.lblDefaultROs.Margin = New System.Windows.Forms.Padding(6)
        Me.lblDefaultROs.Name = "lblDefaultROs"
        Me.lblDefaultROs.Size = New System.Drawing.Size(758, 38)
        Me.lblDefaultROs.TabIndex = 0
        Me.lblDefaultROs.Text = "Default Ration Outputs"
        Me.lblDefaultROs.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDefault_LDC_ROs
        '
        Me.lblDefault_LDC_ROs.AutoSize = True
        Me.lblDefault_LDC_ROs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDefault_LDC_ROs.Location = New System.Drawing.Point(36, 70)
        Me.lblDefault_LDC_ROs.Margin = New System.Windows.Forms.Padding(5)
        Me.lblDefault_LDC_ROs.Name = "lblDefault_LDC_ROs"
        Me.lblDefault_LDC_ROs.Size = New System.Drawing.Size(165, 35)
        Me.lblDefault_LDC_ROs.TabIndex = 1
        Me.lblDefault_LDC_ROs.Text = "Lactating Dairy Cow"
        Me.lblDefault_LDC_ROs.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDefault_LBC_ROs
        '
        Me.lblDefault_LBC_ROs.AutoSize = True
        Me.lblDefault_LBC_ROs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDefault_LBC_ROs.Location = New System.Drawing.Point(36, 130)
        Me.lblDefault_LBC_ROs.Margin = New System.Windows.Forms.Padding(5)
        Me.lblDefault_LBC_ROs.Name = "lblDefault_LBC_ROs"
        Me.lblDefault_LBC_ROs.Size = New System.Drawing.Size(165, 35)
        Me.lblDefault_LBC_ROs.TabIndex = 2
        Me.lblDefault_LBC_ROs.Text = "Lactating Beef Cow"
        Me.lblDefault_LBC_ROs.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDefault_DC_ROs
        '
        Me.lblDefault_DC_ROs.AutoSize = True
        Me.lblDefault_DC_ROs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDefault_DC_ROs.Location = New System.Drawing.Point(36, 190)
        Me.lblDefault_DC_ROs.Margin = New System.Windows.Forms.Padding(5)
        Me.lblDefault_DC_ROs.Name = "lblDefault_DC_ROs"
        Me.lblDefault_DC_ROs.Size = New System.Drawing.Size(165, 35)
        Me.lblDefault_DC_ROs.TabIndex = 3
        Me.lblDefault_DC_ROs.Text = "Dry Cow"
        Me.lblDefault_DC_ROs.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDefault_RH_ROs
        '
        Me.lblDefault_RH_ROs.AutoSize = True
        Me.lblDefault_RH_ROs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDefault_RH_ROs.Location = New System.Drawing.Point(36, 250)
        Me.lblDefault_RH_ROs.Margin = New System.Windows.Forms.Padding(5)
        Me.lblDefault_RH_ROs.Name = "lblDefault_RH_ROs"
        Me.lblDefault_RH_ROs.Size = New System.Drawing.Size(165, 35)
        Me.lblDefault_RH_ROs.TabIndex = 4
        Me.lblDefault_RH_ROs.Text = "Replacement Heifer"
        Me.lblDefault_RH_ROs.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDefault_GF_ROs
        '
        Me.lblDefault_GF_ROs.AutoSize = True
        Me.lblDefault_GF_ROs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDefault_GF_ROs.Location = New System.Drawing.Point(36, 310)
        Me.lblDefault_GF_ROs.Margin = New System.Windows.Forms.Padding(5)
        Me.lblDefault_GF_ROs.Name = "lblDefault_GF_ROs"
        Me.lblDefault_GF_ROs.Size = New System.Drawing.Size(165, 35)
        Me.lblDefault_GF_ROs.TabIndex = 5
        Me.lblDefault_GF_ROs.Text = "Growing/Finishing"
        Me.lblDefault_GF_ROs.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDefault_DP_ROs
        '
        Me.lblDefault_DP_ROs.AutoSize = True
        Me.lblDefault_DP_ROs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDefault_DP_ROs.Location = New System.Drawing.Point(36, 370)
        Me.lblDefault_DP_ROs.Margin = New System.Windows.Forms.Padding(5)
        Me.lblDefault_DP_ROs.Name = "lblDefault_DP_ROs"
        Me.lblDefault_DP_ROs.Size = New System.Drawing.Size(165, 35)
        Me.lblDefault_DP_ROs.TabIndex = 6
        Me.lblDefault_DP_ROs.Text = "Dual Purpose"
        Me.lblDefault_DP_ROs.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnOpen_RO_Templates_Designer
        '
        Me.tlpRO_Templates.SetColumnSpan(Me.btnOpen_RO_Templates_Designer, 5)
        Me.btnOpen_RO_Templates_Designer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnOpen_RO_Templates_Designer.Location = New System.Drawing.Point(106, 463)
        Me.btnOpen_RO_Templates_Designer.Margin = New System.Windows.Forms.Padding(75, 5, 75, 5)
        Me.btnOpen_RO_Templates_Designer.Name = "btnOpen_RO_Templates_Designer"
        Me.btnOpen_RO_Templates_Designer.Size = New System.Drawing.Size(620, 40)
        Me.btnOpen_RO_Templates_Designer.TabIndex = 7
        Me.btnOpen_RO_Templates_Designer.Text = "Add/Edit/Delete Ration Output Templates"
        Me.btnOpen_RO_Templates_Designer.UseVisualStyleBackColor = True
        '
        'cbo_LDC_Default_RO_Template
        '
        Me.cbo_LDC_Default_RO_Template.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_LDC_Default_RO_Template.FormattingEnabled = True
        Me.cbo_LDC_Default_RO_Template.Location = New System.Drawing.Point(211, 73)
        Me.cbo_LDC_Default_RO_Template.Margin = New System.Windows.Forms.Padding(5, 8, 25, 5)
        Me.cbo_LDC_Default_RO_Template.Name = "cbo_LDC_Default_RO_Template"
        Me.cbo_LDC_Default_RO_Template.Size = New System.Drawing.Size(170, 25)
        Me.cbo_LDC_Default_RO_Template.TabIndex = 8
        '
        'cbo_LBC_Default_RO_Template
        '
        Me.cbo_LBC_Default_RO_Template.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbo_LBC_Default_RO_Template.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_LBC_Default_RO_Template.FormattingEnabled = True
        Me.cbo_LBC_Default_RO_Template.Location = New System.Drawing.Point(211, 133)
        Me.cbo_LBC_Default_RO_Template.Margin = New System.Windows.Forms.Padding(5, 8, 25, 5)
        Me.cbo_LBC_Default_RO_Template.Name = "cbo_LBC_Default_RO_Template"
        Me.cbo_LBC_Default_RO_Template.Size = New System.Drawing.Size(170, 25)
        Me.cbo_LBC_Default_RO_Template.TabIndex = 9
        '
        'cbo_DC_Default_RO_Template
        '
        Me.cbo_DC_Default_RO_Template.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbo_DC_Default_RO_Template.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_DC_Default_RO_Template.FormattingEnabled = True
        Me.cbo_DC_Default_RO_Template.Location = New System.Drawing.Point(211, 193)
        Me.cbo_DC_Default_RO_Template.Margin = New System.Windows.Forms.Padding(5, 8, 25, 5)
        Me.cbo_DC_Default_RO_Template.Name = "cbo_DC_Default_RO_Template"
        Me.cbo_DC_Default_RO_Template.Size = New System.Drawing.Size(170, 25)
        Me.cbo_DC_Default_RO_Template.TabIndex = 10
        '
        'cbo_RH_Default_RO_Template
        '
        Me.cbo_RH_Default_RO_Template.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbo_RH_Default_RO_Template.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_RH_Default_RO_Template.FormattingEnabled = True
        Me.cbo_RH_Default_RO_Template.Location = New System.Drawing.Point(211, 253)
        Me.cbo_RH_Default_RO_Template.Margin = New System.Windows.Forms.Padding(5, 8, 25, 5)
        Me.cbo_RH_Default_RO_Template.Name = "cbo_RH_Default_RO_Template"
        Me.cbo_RH_Default_RO_Template.Size = New System.Drawing.Size(170, 25)
        Me.cbo_RH_Default_RO_Template.TabIndex = 11
        '
        'cbo_GF_Default_RO_Template
        '
        Me.cbo_GF_Default_RO_Template.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbo_GF_Default_RO_Template.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_GF_Default_RO_Template.FormattingEnabled = True
        Me.cbo_GF_Default_RO_Template.Location = New System.Drawing.Point(211, 313)
        Me.cbo_GF_Default_RO_Template.Margin = New System.Windows.Forms.Padding(5, 8, 25, 5)
        Me.cbo_GF_Default_RO_Template.Name = "cbo_GF_Default_RO_Template"
        Me.cbo_GF_Default_RO_Template.Size = New System.Drawing.Size(170, 25)
        Me.cbo_GF_Default_RO_Template.TabIndex = 12
        '
        'cbo_DP_Default_RO_Template
        '
        Me.cbo_DP_Default_RO_Template.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbo_DP_Default_RO_Template.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_DP_Default_RO_Template.FormattingEnabled = True
        Me.cbo_DP_Default_RO_Template.Location = New System.Drawing.Point(211, 373)
        Me.cbo_DP_Default_RO_Template.Margin = New System.Windows.Forms.Padding(5, 8, 25, 5)
        Me.cbo_DP_Default_RO_Template.Name = "cbo_DP_Default_RO_Template"
        Me.cbo_DP_Default_RO_Template.Size = New System.Drawing.Size(170, 25)
        Me.cbo_DP_Default_RO_Template.TabIndex = 13
        '
        'tbpOptimizer
        '
        Me.tbpOptimizer.Controls.Add(Me.tlpOptSettings)
        Me.tbpOptimizer.Location = New System.Drawing.Point(4, 26)
        Me.tbpOptimizer.Name = "tbpOptimizer"
        Me.tbpOptimizer.Size = New System.Drawing.Size(833, 604)
        Me.tbpOptimizer.TabIndex = 4
        Me.tbpOptimizer.Text = "Optimizer"
        Me.tbpOptimizer.UseVisualStyleBackColor = True
        '
        'tlpOptSettings
        '
        Me.tlpOptSettings.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tlpOptSettings.ColumnCount = 11
        Me.tlpOptSettings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.tlpOptSettings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.tlpOptSettings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.tlpOptSettings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.tlpOptSettings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.tlpOptSettings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpOptSettings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.tlpOptSettings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.tlpOptSettings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.tlpOptSettings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.tlpOptSettings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.tlpOptSettings.Controls.Add(Me.nudOptimizerSensitivity_AdvOpt, 8, 9)
        Me.tlpOptSettings.Controls.Add(Me.lblOptimizerSensitivity_AdvOpt, 6, 8)
        Me.tlpOptSettings.Controls.Add(Me.nudDMI_Sensitivity, 8, 6)
        Me.tlpOptSettings.Controls.Add(Me.lblDMI_Sensitivity, 6, 5)
        Me.tlpOptSettings.Controls.Add(Me.chkUse_DMI_Sensitivity, 6, 2)
        Me.tlpOptSettings.Controls.Add(Me.chkShowShadowPrices, 0, 5)
        Me.tlpOptSettings.Controls.Add(Me.nudOptimizerSensitivity, 2, 9)
        Me.tlpOptSettings.Controls.Add(Me.lblOptimizerSensitivity, 0, 8)
        Me.tlpOptSettings.Controls.Add(Me.chkAdvOptShowAmtChanges, 6, 11)
        Me.tlpOptSettings.Controls.Add(Me.chkShowOptimizerHelpButtons, 0, 11)
        Me.tlpOptSettings.Controls.Add(Me.lblNumIterations, 0, 2)
        Me.tlpOptSettings.Controls.Add(Me.nudNumIterations, 2, 3)
        Me.tlpOptSettings.Controls.Add(Me.lblStandardOptimizerSettings, 0, 0)
        Me.tlpOptSettings.Controls.Add(Me.lblAdvancedOptimizerSettings, 6, 0)
        Me.tlpOptSettings.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpOptSettings.Location = New System.Drawing.Point(0, 0)
        Me.tlpOptSettings.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpOptSettings.Name = "tlpOptSettings"
        Me.tlpOptSettings.RowCount = 17
        Me.tlpOptSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 45.0!))
        Me.tlpOptSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpOptSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 45.0!))
        Me.tlpOptSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 45.0!))
        Me.tlpOptSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpOptSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 45.0!))
        Me.tlpOptSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 45.0!))
        Me.tlpOptSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpOptSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 45.0!))
        Me.tlpOptSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 45.0!))
        Me.tlpOptSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpOptSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 45.0!))
        Me.tlpOptSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 45.0!))
        Me.tlpOptSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.tlpOptSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 45.0!))
        Me.tlpOptSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 45.0!))
        Me.tlpOptSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33332!))
        Me.tlpOptSettings.Size = New System.Drawing.Size(833, 604)
        Me.tlpOptSettings.TabIndex = 1
        '
        'nudOptimizerSensitivity_AdvOpt
        '
        Me.nudOptimizerSensitivity_AdvOpt.DecimalPlaces = 2
        Me.nudOptimizerSensitivity_AdvOpt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudOptimizerSensitivity_AdvOpt.Location = New System.Drawing.Point(591, 330)
        Me.nudOptimizerSensitivity_AdvOpt.Margin = New System.Windows.Forms.Padding(4, 12, 4, 5)
        Me.nudOptimizerSensitivity_AdvOpt.Maximum = New Decimal(New Integer() {25, 0, 0, 0})
        Me.nudOptimizerSensitivity_AdvOpt.Name = "nudOptimizerSensitivity_AdvOpt"
        Me.nudOptimizerSensitivity_AdvOpt.Size = New System.Drawing.Size(73, 25)
        Me.nudOptimizerSensitivity_AdvOpt.TabIndex = 137
        Me.nudOptimizerSensitivity_AdvOpt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudOptimizerSensitivity_AdvOpt.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblOptimizerSensitivity_AdvOpt
        '
        Me.lblOptimizerSensitivity_AdvOpt.AutoSize = True
        Me.tlpOptSettings.SetColumnSpan(Me.lblOptimizerSensitivity_AdvOpt, 5)
        Me.lblOptimizerSensitivity_AdvOpt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblOptimizerSensitivity_AdvOpt.Location = New System.Drawing.Point(430, 278)
        Me.lblOptimizerSensitivity_AdvOpt.Margin = New System.Windows.Forms.Padding(5)
        Me.lblOptimizerSensitivity_AdvOpt.Name = "lblOptimizerSensitivity_AdvOpt"
        Me.lblOptimizerSensitivity_AdvOpt.Size = New System.Drawing.Size(398, 35)
        Me.lblOptimizerSensitivity_AdvOpt.TabIndex = 136
        Me.lblOptimizerSensitivity_AdvOpt.Text = "Optimizer Sensitivity"
        Me.lblOptimizerSensitivity_AdvOpt.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'nudDMI_Sensitivity
        '
        Me.nudDMI_Sensitivity.DecimalPlaces = 1
        Me.nudDMI_Sensitivity.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudDMI_Sensitivity.Location = New System.Drawing.Point(591, 226)
        Me.nudDMI_Sensitivity.Margin = New System.Windows.Forms.Padding(4, 12, 4, 5)
        Me.nudDMI_Sensitivity.Name = "nudDMI_Sensitivity"
        Me.nudDMI_Sensitivity.Size = New System.Drawing.Size(73, 25)
        Me.nudDMI_Sensitivity.TabIndex = 135
        Me.nudDMI_Sensitivity.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudDMI_Sensitivity.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'lblDMI_Sensitivity
        '
        Me.lblDMI_Sensitivity.AutoSize = True
        Me.tlpOptSettings.SetColumnSpan(Me.lblDMI_Sensitivity, 5)
        Me.lblDMI_Sensitivity.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDMI_Sensitivity.Location = New System.Drawing.Point(429, 174)
        Me.lblDMI_Sensitivity.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.lblDMI_Sensitivity.Name = "lblDMI_Sensitivity"
        Me.lblDMI_Sensitivity.Size = New System.Drawing.Size(400, 35)
        Me.lblDMI_Sensitivity.TabIndex = 134
        Me.lblDMI_Sensitivity.Text = "DMI Sensitivity"
        Me.lblDMI_Sensitivity.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkUse_DMI_Sensitivity
        '
        Me.chkUse_DMI_Sensitivity.AutoSize = True
        Me.chkUse_DMI_Sensitivity.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.tlpOptSettings.SetColumnSpan(Me.chkUse_DMI_Sensitivity, 5)
        Me.chkUse_DMI_Sensitivity.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkUse_DMI_Sensitivity.Location = New System.Drawing.Point(435, 75)
        Me.chkUse_DMI_Sensitivity.Margin = New System.Windows.Forms.Padding(10)
        Me.chkUse_DMI_Sensitivity.Name = "chkUse_DMI_Sensitivity"
        Me.tlpOptSettings.SetRowSpan(Me.chkUse_DMI_Sensitivity, 2)
        Me.chkUse_DMI_Sensitivity.Size = New System.Drawing.Size(388, 70)
        Me.chkUse_DMI_Sensitivity.TabIndex = 133
        Me.chkUse_DMI_Sensitivity.Text = "Use DMI Sensitivity"
        Me.chkUse_DMI_Sensitivity.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkUse_DMI_Sensitivity.UseVisualStyleBackColor = True
        '
        'chkShowShadowPrices
        '
        Me.chkShowShadowPrices.AutoSize = True
        Me.chkShowShadowPrices.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.tlpOptSettings.SetColumnSpan(Me.chkShowShadowPrices, 5)
        Me.chkShowShadowPrices.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkShowShadowPrices.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowShadowPrices.Location = New System.Drawing.Point(10, 179)
        Me.chkShowShadowPrices.Margin = New System.Windows.Forms.Padding(10)
        Me.chkShowShadowPrices.Name = "chkShowShadowPrices"
        Me.tlpOptSettings.SetRowSpan(Me.chkShowShadowPrices, 2)
        Me.chkShowShadowPrices.Size = New System.Drawing.Size(385, 70)
        Me.chkShowShadowPrices.TabIndex = 130
        Me.chkShowShadowPrices.Text = "Show Optimizer Shadow Prices (Regular)"
        Me.chkShowShadowPrices.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkShowShadowPrices.UseVisualStyleBackColor = True
        '
        'nudOptimizerSensitivity
        '
        Me.nudOptimizerSensitivity.DecimalPlaces = 2
        Me.nudOptimizerSensitivity.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudOptimizerSensitivity.Location = New System.Drawing.Point(167, 323)
        Me.nudOptimizerSensitivity.Margin = New System.Windows.Forms.Padding(5)
        Me.nudOptimizerSensitivity.Maximum = New Decimal(New Integer() {25, 0, 0, 0})
        Me.nudOptimizerSensitivity.Name = "nudOptimizerSensitivity"
        Me.nudOptimizerSensitivity.Size = New System.Drawing.Size(71, 25)
        Me.nudOptimizerSensitivity.TabIndex = 129
        Me.nudOptimizerSensitivity.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudOptimizerSensitivity.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblOptimizerSensitivity
        '
        Me.lblOptimizerSensitivity.AutoSize = True
        Me.tlpOptSettings.SetColumnSpan(Me.lblOptimizerSensitivity, 5)
        Me.lblOptimizerSensitivity.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblOptimizerSensitivity.Location = New System.Drawing.Point(5, 278)
        Me.lblOptimizerSensitivity.Margin = New System.Windows.Forms.Padding(5)
        Me.lblOptimizerSensitivity.Name = "lblOptimizerSensitivity"
        Me.lblOptimizerSensitivity.Size = New System.Drawing.Size(395, 35)
        Me.lblOptimizerSensitivity.TabIndex = 128
        Me.lblOptimizerSensitivity.Text = "Optimizer Sensitivity"
        Me.lblOptimizerSensitivity.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkAdvOptShowAmtChanges
        '
        Me.chkAdvOptShowAmtChanges.AutoSize = True
        Me.chkAdvOptShowAmtChanges.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.tlpOptSettings.SetColumnSpan(Me.chkAdvOptShowAmtChanges, 5)
        Me.chkAdvOptShowAmtChanges.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkAdvOptShowAmtChanges.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAdvOptShowAmtChanges.Location = New System.Drawing.Point(431, 383)
        Me.chkAdvOptShowAmtChanges.Margin = New System.Windows.Forms.Padding(6)
        Me.chkAdvOptShowAmtChanges.Name = "chkAdvOptShowAmtChanges"
        Me.tlpOptSettings.SetRowSpan(Me.chkAdvOptShowAmtChanges, 2)
        Me.chkAdvOptShowAmtChanges.Size = New System.Drawing.Size(396, 78)
        Me.chkAdvOptShowAmtChanges.TabIndex = 127
        Me.chkAdvOptShowAmtChanges.Text = "Show Optimizer Trial Feed Amounts (Advanced)"
        Me.chkAdvOptShowAmtChanges.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkAdvOptShowAmtChanges.UseVisualStyleBackColor = True
        Me.chkAdvOptShowAmtChanges.Visible = False
        '
        'chkShowOptimizerHelpButtons
        '
        Me.chkShowOptimizerHelpButtons.AutoSize = True
        Me.chkShowOptimizerHelpButtons.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.tlpOptSettings.SetColumnSpan(Me.chkShowOptimizerHelpButtons, 5)
        Me.chkShowOptimizerHelpButtons.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkShowOptimizerHelpButtons.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowOptimizerHelpButtons.Location = New System.Drawing.Point(10, 387)
        Me.chkShowOptimizerHelpButtons.Margin = New System.Windows.Forms.Padding(10)
        Me.chkShowOptimizerHelpButtons.Name = "chkShowOptimizerHelpButtons"
        Me.tlpOptSettings.SetRowSpan(Me.chkShowOptimizerHelpButtons, 2)
        Me.chkShowOptimizerHelpButtons.Size = New System.Drawing.Size(385, 70)
        Me.chkShowOptimizerHelpButtons.TabIndex = 126
        Me.chkShowOptimizerHelpButtons.Text = "Show Optimizer Help Buttons (Regular)"
        Me.chkShowOptimizerHelpButtons.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkShowOptimizerHelpButtons.UseVisualStyleBackColor = True
        '
        'lblNumIterations
        '
        Me.lblNumIterations.AutoSize = True
        Me.tlpOptSettings.SetColumnSpan(Me.lblNumIterations, 5)
        Me.lblNumIterations.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblNumIterations.Location = New System.Drawing.Point(5, 70)
        Me.lblNumIterations.Margin = New System.Windows.Forms.Padding(5)
        Me.lblNumIterations.Name = "lblNumIterations"
        Me.lblNumIterations.Size = New System.Drawing.Size(395, 35)
        Me.lblNumIterations.TabIndex = 116
        Me.lblNumIterations.Text = "Number of Optimizer Iterations (Regular)"
        Me.lblNumIterations.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'nudNumIterations
        '
        Me.nudNumIterations.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudNumIterations.Location = New System.Drawing.Point(167, 115)
        Me.nudNumIterations.Margin = New System.Windows.Forms.Padding(5)
        Me.nudNumIterations.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudNumIterations.Name = "nudNumIterations"
        Me.nudNumIterations.Size = New System.Drawing.Size(71, 25)
        Me.nudNumIterations.TabIndex = 117
        Me.nudNumIterations.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudNumIterations.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblStandardOptimizerSettings
        '
        Me.lblStandardOptimizerSettings.AutoSize = True
        Me.tlpOptSettings.SetColumnSpan(Me.lblStandardOptimizerSettings, 5)
        Me.lblStandardOptimizerSettings.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblStandardOptimizerSettings.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStandardOptimizerSettings.Location = New System.Drawing.Point(5, 5)
        Me.lblStandardOptimizerSettings.Margin = New System.Windows.Forms.Padding(5)
        Me.lblStandardOptimizerSettings.Name = "lblStandardOptimizerSettings"
        Me.lblStandardOptimizerSettings.Size = New System.Drawing.Size(395, 35)
        Me.lblStandardOptimizerSettings.TabIndex = 131
        Me.lblStandardOptimizerSettings.Text = "Standard Optimizer Settings"
        Me.lblStandardOptimizerSettings.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAdvancedOptimizerSettings
        '
        Me.lblAdvancedOptimizerSettings.AutoSize = True
        Me.tlpOptSettings.SetColumnSpan(Me.lblAdvancedOptimizerSettings, 5)
        Me.lblAdvancedOptimizerSettings.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblAdvancedOptimizerSettings.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdvancedOptimizerSettings.Location = New System.Drawing.Point(430, 5)
        Me.lblAdvancedOptimizerSettings.Margin = New System.Windows.Forms.Padding(5)
        Me.lblAdvancedOptimizerSettings.Name = "lblAdvancedOptimizerSettings"
        Me.lblAdvancedOptimizerSettings.Size = New System.Drawing.Size(398, 35)
        Me.lblAdvancedOptimizerSettings.TabIndex = 132
        Me.lblAdvancedOptimizerSettings.Text = "Advanced Optimizer Settings"
        Me.lblAdvancedOptimizerSettings.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tbpCalibrate
        '
        Me.tbpCalibrate.Controls.Add(Me.tlp3rdParty)
        Me.tbpCalibrate.Location = New System.Drawing.Point(4, 26)
        Me.tbpCalibrate.Name = "tbpCalibrate"
        Me.tbpCalibrate.Size = New System.Drawing.Size(833, 604)
        Me.tbpCalibrate.TabIndex = 8
        Me.tbpCalibrate.Text = "3rd. Party"
        Me.tbpCalibrate.UseVisualStyleBackColor = True
        '
        'tlp3rdParty
        '
        Me.tlp3rdParty.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tlp3rdParty.ColumnCount = 1
        Me.tlp3rdParty.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp3rdParty.Controls.Add(Me.grpDMT, 0, 4)
        Me.tlp3rdParty.Controls.Add(Me.grpCalibrate, 0, 1)
        Me.tlp3rdParty.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp3rdParty.Location = New System.Drawing.Point(0, 0)
        Me.tlp3rdParty.Name = "tlp3rdParty"
        Me.tlp3rdParty.RowCount = 6
        Me.tlp3rdParty.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.tlp3rdParty.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 220.0!))
        Me.tlp3rdParty.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
    End Sub

End Class

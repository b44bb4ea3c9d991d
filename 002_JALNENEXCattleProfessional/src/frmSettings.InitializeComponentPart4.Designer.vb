Partial Class frmSettings
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
#Disable Warning IDE0051 ' Remove unused private members
#Disable Warning IDE0044 ' Add readonly modifier
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart4()
        Me.tlp3rdParty.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlp3rdParty.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 200.0!))
        Me.tlp3rdParty.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlp3rdParty.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlp3rdParty.Size = New System.Drawing.Size(833, 604)
        Me.tlp3rdParty.TabIndex = 0
        '
        'grpDMT
        '
        Me.grpDMT.Controls.Add(Me.TableLayoutPanel2)
        Me.grpDMT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpDMT.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.grpDMT.Location = New System.Drawing.Point(3, 330)
        Me.grpDMT.Name = "grpDMT"
        Me.grpDMT.Size = New System.Drawing.Size(827, 194)
        Me.grpDMT.TabIndex = 7
        Me.grpDMT.TabStop = False
        Me.grpDMT.Text = "Dairy Margin Tracker"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 11
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 9.090909!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 9.090909!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 9.090909!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 9.090909!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 9.090909!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 9.090909!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 9.090909!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 9.090909!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 9.090909!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 9.090909!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 9.090909!))
        Me.TableLayoutPanel2.Controls.Add(Me.btnSetDMT_ID, 7, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.lblDMT_ID, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.txtDMT_ID, 2, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.chkDMT, 2, 1)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 26)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(5)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 7
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 15.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 15.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(821, 165)
        Me.TableLayoutPanel2.TabIndex = 1
        '
        'btnSetDMT_ID
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.btnSetDMT_ID, 3)
        Me.btnSetDMT_ID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnSetDMT_ID.Location = New System.Drawing.Point(523, 70)
        Me.btnSetDMT_ID.Margin = New System.Windows.Forms.Padding(5)
        Me.btnSetDMT_ID.Name = "btnSetDMT_ID"
        Me.btnSetDMT_ID.Size = New System.Drawing.Size(212, 30)
        Me.btnSetDMT_ID.TabIndex = 7
        Me.btnSetDMT_ID.Text = "Set DMT ID"
        Me.btnSetDMT_ID.UseVisualStyleBackColor = True
        '
        'lblDMT_ID
        '
        Me.lblDMT_ID.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.lblDMT_ID, 2)
        Me.lblDMT_ID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDMT_ID.Location = New System.Drawing.Point(5, 70)
        Me.lblDMT_ID.Margin = New System.Windows.Forms.Padding(5)
        Me.lblDMT_ID.Name = "lblDMT_ID"
        Me.lblDMT_ID.Size = New System.Drawing.Size(138, 30)
        Me.lblDMT_ID.TabIndex = 3
        Me.lblDMT_ID.Text = "DMT ID"
        Me.lblDMT_ID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtDMT_ID
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.txtDMT_ID, 5)
        Me.txtDMT_ID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtDMT_ID.Location = New System.Drawing.Point(153, 71)
        Me.txtDMT_ID.Margin = New System.Windows.Forms.Padding(5, 6, 5, 5)
        Me.txtDMT_ID.Name = "txtDMT_ID"
        Me.txtDMT_ID.Size = New System.Drawing.Size(360, 25)
        Me.txtDMT_ID.TabIndex = 4
        Me.txtDMT_ID.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'chkDMT
        '
        Me.chkDMT.AutoSize = True
        Me.chkDMT.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.TableLayoutPanel2.SetColumnSpan(Me.chkDMT, 6)
        Me.chkDMT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkDMT.Location = New System.Drawing.Point(153, 15)
        Me.chkDMT.Margin = New System.Windows.Forms.Padding(5)
        Me.chkDMT.Name = "chkDMT"
        Me.chkDMT.Size = New System.Drawing.Size(434, 30)
        Me.chkDMT.TabIndex = 1
        Me.chkDMT.Text = "Make Dairy Margin Tracker Site Accessible"
        Me.chkDMT.UseVisualStyleBackColor = True
        '
        'grpCalibrate
        '
        Me.grpCalibrate.Controls.Add(Me.tlpCalibrate)
        Me.grpCalibrate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpCalibrate.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpCalibrate.Location = New System.Drawing.Point(5, 15)
        Me.grpCalibrate.Margin = New System.Windows.Forms.Padding(5)
        Me.grpCalibrate.Name = "grpCalibrate"
        Me.grpCalibrate.Padding = New System.Windows.Forms.Padding(5)
        Me.grpCalibrate.Size = New System.Drawing.Size(823, 210)
        Me.grpCalibrate.TabIndex = 5
        Me.grpCalibrate.TabStop = False
        Me.grpCalibrate.Text = "Calibrate"
        '
        'tlpCalibrate
        '
        Me.tlpCalibrate.ColumnCount = 11
        Me.tlpCalibrate.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 9.090909!))
        Me.tlpCalibrate.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 9.090909!))
        Me.tlpCalibrate.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 9.090909!))
        Me.tlpCalibrate.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 9.090909!))
        Me.tlpCalibrate.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 9.090909!))
        Me.tlpCalibrate.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 9.090909!))
        Me.tlpCalibrate.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 9.090909!))
        Me.tlpCalibrate.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 9.090909!))
        Me.tlpCalibrate.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 9.090909!))
        Me.tlpCalibrate.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 9.090909!))
        Me.tlpCalibrate.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 9.090909!))
        Me.tlpCalibrate.Controls.Add(Me.lblCalibrateInfo, 0, 5)
        Me.tlpCalibrate.Controls.Add(Me.btnSetCalibrateID, 6, 3)
        Me.tlpCalibrate.Controls.Add(Me.lblCalibrateID, 1, 3)
        Me.tlpCalibrate.Controls.Add(Me.txtCalibrateID, 3, 3)
        Me.tlpCalibrate.Controls.Add(Me.chkCalibrate, 2, 1)
        Me.tlpCalibrate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpCalibrate.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.tlpCalibrate.Location = New System.Drawing.Point(5, 28)
        Me.tlpCalibrate.Margin = New System.Windows.Forms.Padding(5)
        Me.tlpCalibrate.Name = "tlpCalibrate"
        Me.tlpCalibrate.RowCount = 7
        Me.tlpCalibrate.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.tlpCalibrate.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpCalibrate.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 15.0!))
        Me.tlpCalibrate.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpCalibrate.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 15.0!))
        Me.tlpCalibrate.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpCalibrate.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpCalibrate.Size = New System.Drawing.Size(813, 177)
        Me.tlpCalibrate.TabIndex = 0
        '
        'lblCalibrateInfo
        '
        Me.lblCalibrateInfo.AutoSize = True
        Me.tlpCalibrate.SetColumnSpan(Me.lblCalibrateInfo, 11)
        Me.lblCalibrateInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCalibrateInfo.Location = New System.Drawing.Point(5, 125)
        Me.lblCalibrateInfo.Margin = New System.Windows.Forms.Padding(5)
        Me.lblCalibrateInfo.Name = "lblCalibrateInfo"
        Me.lblCalibrateInfo.Size = New System.Drawing.Size(803, 30)
        Me.lblCalibrateInfo.TabIndex = 8
        Me.lblCalibrateInfo.Text = "Calibrate Info"
        Me.lblCalibrateInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnSetCalibrateID
        '
        Me.tlpCalibrate.SetColumnSpan(Me.btnSetCalibrateID, 3)
        Me.btnSetCalibrateID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnSetCalibrateID.Location = New System.Drawing.Point(443, 70)
        Me.btnSetCalibrateID.Margin = New System.Windows.Forms.Padding(5)
        Me.btnSetCalibrateID.Name = "btnSetCalibrateID"
        Me.btnSetCalibrateID.Size = New System.Drawing.Size(209, 30)
        Me.btnSetCalibrateID.TabIndex = 7
        Me.btnSetCalibrateID.Text = "Set Calibrate ID"
        Me.btnSetCalibrateID.UseVisualStyleBackColor = True
        '
        'lblCalibrateID
        '
        Me.lblCalibrateID.AutoSize = True
        Me.tlpCalibrate.SetColumnSpan(Me.lblCalibrateID, 2)
        Me.lblCalibrateID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCalibrateID.Location = New System.Drawing.Point(78, 70)
        Me.lblCalibrateID.Margin = New System.Windows.Forms.Padding(5)
        Me.lblCalibrateID.Name = "lblCalibrateID"
        Me.lblCalibrateID.Size = New System.Drawing.Size(136, 30)
        Me.lblCalibrateID.TabIndex = 3
        Me.lblCalibrateID.Text = "Calibrate ID"
        Me.lblCalibrateID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtCalibrateID
        '
        Me.tlpCalibrate.SetColumnSpan(Me.txtCalibrateID, 3)
        Me.txtCalibrateID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtCalibrateID.Location = New System.Drawing.Point(224, 71)
        Me.txtCalibrateID.Margin = New System.Windows.Forms.Padding(5, 6, 5, 5)
        Me.txtCalibrateID.Name = "txtCalibrateID"
        Me.txtCalibrateID.Size = New System.Drawing.Size(209, 25)
        Me.txtCalibrateID.TabIndex = 4
        Me.txtCalibrateID.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'chkCalibrate
        '
        Me.chkCalibrate.AutoSize = True
        Me.chkCalibrate.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tlpCalibrate.SetColumnSpan(Me.chkCalibrate, 6)
        Me.chkCalibrate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkCalibrate.Location = New System.Drawing.Point(151, 15)
        Me.chkCalibrate.Margin = New System.Windows.Forms.Padding(5)
        Me.chkCalibrate.Name = "chkCalibrate"
        Me.chkCalibrate.Size = New System.Drawing.Size(428, 30)
        Me.chkCalibrate.TabIndex = 1
        Me.chkCalibrate.Text = "Calculate Calibrate RDS and RUNDF Values"
        Me.chkCalibrate.UseVisualStyleBackColor = True
        '
        'tbpAdvOpt
        '
        Me.tbpAdvOpt.Controls.Add(Me.tlpAdvOpt_Settings)
        Me.tbpAdvOpt.Location = New System.Drawing.Point(4, 26)
        Me.tbpAdvOpt.Name = "tbpAdvOpt"
        Me.tbpAdvOpt.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpAdvOpt.Size = New System.Drawing.Size(833, 604)
        Me.tbpAdvOpt.TabIndex = 7
        Me.tbpAdvOpt.Text = "Adv. Optimizer"
        Me.tbpAdvOpt.UseVisualStyleBackColor = True
        '
        'tlpAdvOpt_Settings
        '
        Me.tlpAdvOpt_Settings.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tlpAdvOpt_Settings.ColumnCount = 7
        Me.tlpAdvOpt_Settings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.tlpAdvOpt_Settings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 200.0!))
        Me.tlpAdvOpt_Settings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 125.0!))
        Me.tlpAdvOpt_Settings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.tlpAdvOpt_Settings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 200.0!))
        Me.tlpAdvOpt_Settings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 125.0!))
        Me.tlpAdvOpt_Settings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.tlpAdvOpt_Settings.Controls.Add(Me.chkIncludeCurrentRation, 1, 5)
        Me.tlpAdvOpt_Settings.Controls.Add(Me.lblPopulationNumber, 1, 1)
        Me.tlpAdvOpt_Settings.Controls.Add(Me.lblTournamentSize, 4, 1)
        Me.tlpAdvOpt_Settings.Controls.Add(Me.lblCrossover, 4, 3)
        Me.tlpAdvOpt_Settings.Controls.Add(Me.lblMutation, 4, 5)
        Me.tlpAdvOpt_Settings.Controls.Add(Me.lblGenerations, 1, 3)
        Me.tlpAdvOpt_Settings.Controls.Add(Me.lblRandomSeed, 4, 7)
        Me.tlpAdvOpt_Settings.Controls.Add(Me.nudPopulationNumber, 2, 1)
        Me.tlpAdvOpt_Settings.Controls.Add(Me.nudTournamentSize, 5, 1)
        Me.tlpAdvOpt_Settings.Controls.Add(Me.nudCrossover, 5, 3)
        Me.tlpAdvOpt_Settings.Controls.Add(Me.nudMutation, 5, 5)
        Me.tlpAdvOpt_Settings.Controls.Add(Me.nudGenerations, 2, 3)
        Me.tlpAdvOpt_Settings.Controls.Add(Me.nudRandomSeed, 5, 7)
        Me.tlpAdvOpt_Settings.Controls.Add(Me.tlpDefaultBtn, 0, 11)
        Me.tlpAdvOpt_Settings.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpAdvOpt_Settings.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tlpAdvOpt_Settings.Location = New System.Drawing.Point(3, 3)
        Me.tlpAdvOpt_Settings.Margin = New System.Windows.Forms.Padding(5)
        Me.tlpAdvOpt_Settings.Name = "tlpAdvOpt_Settings"
        Me.tlpAdvOpt_Settings.RowCount = 17
        Me.tlpAdvOpt_Settings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.tlpAdvOpt_Settings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tlpAdvOpt_Settings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.tlpAdvOpt_Settings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tlpAdvOpt_Settings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.tlpAdvOpt_Settings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tlpAdvOpt_Settings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.tlpAdvOpt_Settings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tlpAdvOpt_Settings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.tlpAdvOpt_Settings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tlpAdvOpt_Settings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.tlpAdvOpt_Settings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tlpAdvOpt_Settings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.tlpAdvOpt_Settings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tlpAdvOpt_Settings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.tlpAdvOpt_Settings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tlpAdvOpt_Settings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.tlpAdvOpt_Settings.Size = New System.Drawing.Size(827, 598)
        Me.tlpAdvOpt_Settings.TabIndex = 131
        '
        'chkIncludeCurrentRation
        '
        Me.chkIncludeCurrentRation.AutoSize = True
        Me.chkIncludeCurrentRation.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tlpAdvOpt_Settings.SetColumnSpan(Me.chkIncludeCurrentRation, 2)
        Me.chkIncludeCurrentRation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkIncludeCurrentRation.Location = New System.Drawing.Point(87, 171)
        Me.chkIncludeCurrentRation.Margin = New System.Windows.Forms.Padding(70, 5, 50, 5)
        Me.chkIncludeCurrentRation.Name = "chkIncludeCurrentRation"
        Me.chkIncludeCurrentRation.Size = New System.Drawing.Size(205, 40)
        Me.chkIncludeCurrentRation.TabIndex = 17
        Me.chkIncludeCurrentRation.Text = "Include Current Ration"
        Me.chkIncludeCurrentRation.UseVisualStyleBackColor = True
        '
        'lblPopulationNumber
        '
        Me.lblPopulationNumber.AutoSize = True
        Me.lblPopulationNumber.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblPopulationNumber.Location = New System.Drawing.Point(21, 27)
        Me.lblPopulationNumber.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.lblPopulationNumber.Name = "lblPopulationNumber"
        Me.lblPopulationNumber.Size = New System.Drawing.Size(192, 40)
        Me.lblPopulationNumber.TabIndex = 0
        Me.lblPopulationNumber.Text = "Population Number"
        Me.lblPopulationNumber.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTournamentSize
        '
        Me.lblTournamentSize.AutoSize = True
        Me.lblTournamentSize.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTournamentSize.Location = New System.Drawing.Point(452, 27)
        Me.lblTournamentSize.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.lblTournamentSize.Name = "lblTournamentSize"
        Me.lblTournamentSize.Size = New System.Drawing.Size(192, 40)
        Me.lblTournamentSize.TabIndex = 1
        Me.lblTournamentSize.Text = "Tournament Size"
        Me.lblTournamentSize.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCrossover
        '
        Me.lblCrossover.AutoSize = True
        Me.lblCrossover.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCrossover.Location = New System.Drawing.Point(452, 99)
        Me.lblCrossover.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.lblCrossover.Name = "lblCrossover"
        Me.lblCrossover.Size = New System.Drawing.Size(192, 40)
        Me.lblCrossover.TabIndex = 3
        Me.lblCrossover.Text = "Crossover"
        Me.lblCrossover.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblMutation
        '
        Me.lblMutation.AutoSize = True
        Me.lblMutation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblMutation.Location = New System.Drawing.Point(452, 171)
        Me.lblMutation.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.lblMutation.Name = "lblMutation"
        Me.lblMutation.Size = New System.Drawing.Size(192, 40)
        Me.lblMutation.TabIndex = 4
        Me.lblMutation.Text = "Mutation"
        Me.lblMutation.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblGenerations
        '
        Me.lblGenerations.AutoSize = True
        Me.lblGenerations.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblGenerations.Location = New System.Drawing.Point(21, 99)
        Me.lblGenerations.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.lblGenerations.Name = "lblGenerations"
        Me.lblGenerations.Size = New System.Drawing.Size(192, 40)
        Me.lblGenerations.TabIndex = 5
        Me.lblGenerations.Text = "Number of Generations"
        Me.lblGenerations.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblRandomSeed
        '
        Me.lblRandomSeed.AutoSize = True
        Me.lblRandomSeed.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblRandomSeed.Location = New System.Drawing.Point(452, 243)
        Me.lblRandomSeed.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.lblRandomSeed.Name = "lblRandomSeed"
        Me.lblRandomSeed.Size = New System.Drawing.Size(192, 40)
        Me.lblRandomSeed.TabIndex = 6
        Me.lblRandomSeed.Text = "Random Seed"
        Me.lblRandomSeed.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'nudPopulationNumber
        '
        Me.nudPopulationNumber.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudPopulationNumber.Location = New System.Drawing.Point(221, 34)
        Me.nudPopulationNumber.Margin = New System.Windows.Forms.Padding(4, 12, 4, 5)
        Me.nudPopulationNumber.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudPopulationNumber.Name = "nudPopulationNumber"
        Me.nudPopulationNumber.Size = New System.Drawing.Size(117, 25)
        Me.nudPopulationNumber.TabIndex = 7
        Me.nudPopulationNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudPopulationNumber.Value = New Decimal(New Integer() {500, 0, 0, 0})
        '
        'nudTournamentSize
        '
        Me.nudTournamentSize.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudTournamentSize.Location = New System.Drawing.Point(652, 34)
        Me.nudTournamentSize.Margin = New System.Windows.Forms.Padding(4, 12, 4, 5)
        Me.nudTournamentSize.Name = "nudTournamentSize"
        Me.nudTournamentSize.Size = New System.Drawing.Size(117, 25)
        Me.nudTournamentSize.TabIndex = 8
        Me.nudTournamentSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudTournamentSize.Value = New Decimal(New Integer() {4, 0, 0, 0})
        '
        'nudCrossover
        '
        Me.nudCrossover.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudCrossover.Location = New System.Drawing.Point(652, 106)
        Me.nudCrossover.Margin = New System.Windows.Forms.Padding(4, 12, 4, 5)
        Me.nudCrossover.Name = "nudCrossover"
        Me.nudCrossover.Size = New System.Drawing.Size(117, 25)
        Me.nudCrossover.TabIndex = 10
        Me.nudCrossover.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudCrossover.Value = New Decimal(New Integer() {70, 0, 0, 0})
        '
        'nudMutation
        '
        Me.nudMutation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudMutation.Location = New System.Drawing.Point(652, 178)
        Me.nudMutation.Margin = New System.Windows.Forms.Padding(4, 12, 4, 5)
        Me.nudMutation.Name = "nudMutation"
        Me.nudMutation.Size = New System.Drawing.Size(117, 25)
        Me.nudMutation.TabIndex = 11
        Me.nudMutation.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudMutation.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'nudGenerations
        '
        Me.nudGenerations.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudGenerations.Location = New System.Drawing.Point(221, 106)
        Me.nudGenerations.Margin = New System.Windows.Forms.Padding(4, 12, 4, 5)
        Me.nudGenerations.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudGenerations.Name = "nudGenerations"
        Me.nudGenerations.Size = New System.Drawing.Size(117, 25)
        Me.nudGenerations.TabIndex = 12
        Me.nudGenerations.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudGenerations.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'nudRandomSeed
        '
        Me.nudRandomSeed.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudRandomSeed.Location = New System.Drawing.Point(652, 250)
        Me.nudRandomSeed.Margin = New System.Windows.Forms.Padding(4, 12, 4, 5)
        Me.nudRandomSeed.Maximum = New Decimal(New Integer() {1000000000, 0, 0, 0})
        Me.nudRandomSeed.Name = "nudRandomSeed"
        Me.nudRandomSeed.Size = New System.Drawing.Size(117, 25)
        Me.nudRandomSeed.TabIndex = 13
        Me.nudRandomSeed.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudRandomSeed.Value = New Decimal(New Integer() {123456789, 0, 0, 0})
        '
        'tlpDefaultBtn
        '
        Me.tlpDefaultBtn.ColumnCount = 3
        Me.tlpAdvOpt_Settings.SetColumnSpan(Me.tlpDefaultBtn, 7)
        Me.tlpDefaultBtn.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpDefaultBtn.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 250.0!))
        Me.tlpDefaultBtn.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpDefaultBtn.Controls.Add(Me.btnRestoreDefaults, 1, 1)
        Me.tlpDefaultBtn.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpDefaultBtn.Location = New System.Drawing.Point(0, 382)
        Me.tlpDefaultBtn.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpDefaultBtn.Name = "tlpDefaultBtn"
        Me.tlpDefaultBtn.RowCount = 3
        Me.tlpAdvOpt_Settings.SetRowSpan(Me.tlpDefaultBtn, 3)
        Me.tlpDefaultBtn.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpDefaultBtn.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tlpDefaultBtn.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpDefaultBtn.Size = New System.Drawing.Size(827, 122)
        Me.tlpDefaultBtn.TabIndex = 18
        '
        'btnRestoreDefaults
        '
        Me.btnRestoreDefaults.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnRestoreDefaults.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRestoreDefaults.Location = New System.Drawing.Point(298, 46)
        Me.btnRestoreDefaults.Margin = New System.Windows.Forms.Padding(10)
        Me.btnRestoreDefaults.Name = "btnRestoreDefaults"
        Me.btnRestoreDefaults.Size = New System.Drawing.Size(230, 30)
        Me.btnRestoreDefaults.TabIndex = 1
        Me.btnRestoreDefaults.Text = "Restore Defaults"
        Me.btnRestoreDefaults.UseVisualStyleBackColor = True
        '
        'tbpJALNENEX
        '
        Me.tbpJALNENEX.Controls.Add(Me.tlpJALNENEX)
        Me.tbpJALNENEX.Location = New System.Drawing.Point(4, 26)
        Me.tbpJALNENEX.Name = "tbpJALNENEX"
        Me.tbpJALNENEX.Size = New System.Drawing.Size(833, 604)
        Me.tbpJALNENEX.TabIndex = 5
        Me.tbpJALNENEX.Text = "JALNENEX"
        Me.tbpJALNENEX.UseVisualStyleBackColor = True
        '
        'tlpJALNENEX
        '
        Me.tlpJALNENEX.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tlpJALNENEX.ColumnCount = 3
        Me.tlpJALNENEX.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpJALNENEX.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 350.0!))
        Me.tlpJALNENEX.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpJALNENEX.Controls.Add(Me.chkNewLO_UseBaseRecipe, 1, 7)
        Me.tlpJALNENEX.Controls.Add(Me.chkUseNewLO, 1, 6)
        Me.tlpJALNENEX.Controls.Add(Me.txtTestSettings, 1, 4)
        Me.tlpJALNENEX.Controls.Add(Me.lblTestSettings, 1, 3)
        Me.tlpJALNENEX.Controls.Add(Me.chkJALNENEX_Testing_Mode, 1, 1)
        Me.tlpJALNENEX.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpJALNENEX.Location = New System.Drawing.Point(0, 0)
        Me.tlpJALNENEX.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpJALNENEX.Name = "tlpJALNENEX"
        Me.tlpJALNENEX.RowCount = 9
        Me.tlpJALNENEX.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpJALNENEX.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tlpJALNENEX.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tlpJALNENEX.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tlpJALNENEX.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tlpJALNENEX.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpJALNENEX.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tlpJALNENEX.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tlpJALNENEX.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 80.0!))
        Me.tlpJALNENEX.Size = New System.Drawing.Size(833, 604)
        Me.tlpJALNENEX.TabIndex = 0
        '
        'chkNewLO_UseBaseRecipe
        '
        Me.chkNewLO_UseBaseRecipe.AutoSize = True
        Me.chkNewLO_UseBaseRecipe.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNewLO_UseBaseRecipe.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkNewLO_UseBaseRecipe.Location = New System.Drawing.Point(261, 336)
        Me.chkNewLO_UseBaseRecipe.Margin = New System.Windows.Forms.Padding(20, 10, 20, 10)
        Me.chkNewLO_UseBaseRecipe.Name = "chkNewLO_UseBaseRecipe"
        Me.chkNewLO_UseBaseRecipe.Size = New System.Drawing.Size(310, 30)
        Me.chkNewLO_UseBaseRecipe.TabIndex = 140
        Me.chkNewLO_UseBaseRecipe.Text = "Use Base Recipe with New Linear Optimizer"
        Me.chkNewLO_UseBaseRecipe.UseVisualStyleBackColor = True
        '
        'chkUseNewLO
        '
        Me.chkUseNewLO.AutoSize = True
        Me.chkUseNewLO.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkUseNewLO.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkUseNewLO.Location = New System.Drawing.Point(261, 286)
        Me.chkUseNewLO.Margin = New System.Windows.Forms.Padding(20, 10, 20, 10)
        Me.chkUseNewLO.Name = "chkUseNewLO"
        Me.chkUseNewLO.Size = New System.Drawing.Size(310, 30)
        Me.chkUseNewLO.TabIndex = 139
        Me.chkUseNewLO.Text = "Use New Linear Optimizer"
        Me.chkUseNewLO.UseVisualStyleBackColor = True
        '
        'txtTestSettings
        '
        Me.txtTestSettings.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtTestSettings.Location = New System.Drawing.Point(251, 216)
        Me.txtTestSettings.Margin = New System.Windows.Forms.Padding(10)
        Me.txtTestSettings.Name = "txtTestSettings"
        Me.txtTestSettings.Size = New System.Drawing.Size(330, 25)
        Me.txtTestSettings.TabIndex = 138
        '
        'lblTestSettings
        '
        Me.lblTestSettings.AutoSize = True
        Me.lblTestSettings.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTestSettings.Location = New System.Drawing.Point(245, 161)
        Me.lblTestSettings.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.lblTestSettings.Name = "lblTestSettings"
        Me.lblTestSettings.Size = New System.Drawing.Size(342, 40)
        Me.lblTestSettings.TabIndex = 137
        Me.lblTestSettings.Text = "Test Settings"
        Me.lblTestSettings.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkJALNENEX_Testing_Mode
        '
        Me.chkJALNENEX_Testing_Mode.AutoSize = True
        Me.chkJALNENEX_Testing_Mode.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkJALNENEX_Testing_Mode.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkJALNENEX_Testing_Mode.Location = New System.Drawing.Point(266, 66)
        Me.chkJALNENEX_Testing_Mode.Margin = New System.Windows.Forms.Padding(25, 10, 25, 10)
        Me.chkJALNENEX_Testing_Mode.Name = "chkJALNENEX_Testing_Mode"
        Me.chkJALNENEX_Testing_Mode.Size = New System.Drawing.Size(300, 30)
        Me.chkJALNENEX_Testing_Mode.TabIndex = 129
        Me.chkJALNENEX_Testing_Mode.Text = "JALNENEX Testing Mode"
        Me.chkJALNENEX_Testing_Mode.UseVisualStyleBackColor = True
        '
        'stiScreenSettings
        '
        Me.stiScreenSettings.AttachedControl = Me.SuperTabControlPanel4
        Me.stiScreenSettings.GlobalItem = False
        Me.stiScreenSettings.Name = "stiScreenSettings"
        Me.stiScreenSettings.Text = "Screen Settings"
        '
        'SuperTabControlPanel1
        '
        Me.SuperTabControlPanel1.CanvasColor = System.Drawing.Color.WhiteSmoke
        Me.SuperTabControlPanel1.Controls.Add(Me.tlpUserInfo)
        Me.SuperTabControlPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SuperTabControlPanel1.Location = New System.Drawing.Point(144, 0)
        Me.SuperTabControlPanel1.Name = "SuperTabControlPanel1"
        Me.SuperTabControlPanel1.Size = New System.Drawing.Size(841, 634)
        Me.SuperTabControlPanel1.TabIndex = 2
        Me.SuperTabControlPanel1.TabItem = Me.stiUserInfo
        '
        'tlpUserInfo
        '
        Me.tlpUserInfo.ColumnCount = 5
        Me.tlpUserInfo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpUserInfo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.tlpUserInfo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 250.0!))
        Me.tlpUserInfo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.tlpUserInfo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpUserInfo.Controls.Add(Me.fpUserInfo, 0, 4)
        Me.tlpUserInfo.Controls.Add(Me.btnSetUserID, 2, 2)
        Me.tlpUserInfo.Controls.Add(Me.txtUserID, 1, 1)
        Me.tlpUserInfo.Controls.Add(Me.lblUserID, 1, 0)
        Me.tlpUserInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpUserInfo.Location = New System.Drawing.Point(0, 0)
        Me.tlpUserInfo.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpUserInfo.Name = "tlpUserInfo"
        Me.tlpUserInfo.RowCount = 6
        Me.tlpUserInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpUserInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpUserInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpUserInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.tlpUserInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.tlpUserInfo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpUserInfo.Size = New System.Drawing.Size(841, 634)
        Me.tlpUserInfo.TabIndex = 6
        '
        'fpUserInfo
        '
        Me.fpUserInfo.AccessibleDescription = "fpUserInfo, Sheet1, Row 0, Column 0, "
        Me.fpUserInfo.BackColor = System.Drawing.Color.White
        Me.tlpUserInfo.SetColumnSpan(Me.fpUserInfo, 5)
        Me.fpUserInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fpUserInfo.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fpUserInfo.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.fpUserInfo.Location = New System.Drawing.Point(15, 181)
        Me.fpUserInfo.Margin = New System.Windows.Forms.Padding(15, 10, 15, 10)
        Me.fpUserInfo.Name = "fpUserInfo"
        Me.fpUserInfo.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.fpUserInfo_Sheet1})
        Me.fpUserInfo.Size = New System.Drawing.Size(811, 339)
        Me.fpUserInfo.TabIndex = 42
        Me.fpUserInfo.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'fpUserInfo_Sheet1
        '
        Me.fpUserInfo_Sheet1.Reset()
        Me.fpUserInfo_Sheet1.SheetName = "Sheet1"
        Me.fpUserInfo_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.fpUserInfo_Sheet1.ColumnFooter.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpUserInfo_Sheet1.ColumnFooter.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpUserInfo_Sheet1.ColumnFooter.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.fpUserInfo_Sheet1.ColumnFooter.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.fpUserInfo_Sheet1.ColumnFooterSheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.fpUserInfo_Sheet1.ColumnFooterSheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpUserInfo_Sheet1.ColumnFooterSheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.fpUserInfo_Sheet1.ColumnFooterSheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.fpUserInfo_Sheet1.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpUserInfo_Sheet1.ColumnHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpUserInfo_Sheet1.ColumnHeader.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.fpUserInfo_Sheet1.ColumnHeader.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.fpUserInfo_Sheet1.ColumnHeader.Visible = False
        Me.fpUserInfo_Sheet1.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpUserInfo_Sheet1.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpUserInfo_Sheet1.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.fpUserInfo_Sheet1.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.fpUserInfo_Sheet1.FilterBar.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpUserInfo_Sheet1.FilterBar.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpUserInfo_Sheet1.FilterBar.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.fpUserInfo_Sheet1.FilterBar.DefaultStyle.Parent = "FilterBarDefaultEnhanced"
        Me.fpUserInfo_Sheet1.FilterBar.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.fpUserInfo_Sheet1.FilterBarHeaderStyle.BackColor = System.Drawing.Color.Empty
        Me.fpUserInfo_Sheet1.FilterBarHeaderStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpUserInfo_Sheet1.FilterBarHeaderStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.fpUserInfo_Sheet1.FilterBarHeaderStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.fpUserInfo_Sheet1.GrayAreaBackColor = System.Drawing.Color.White
        Me.fpUserInfo_Sheet1.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.fpUserInfo_Sheet1.RowHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpUserInfo_Sheet1.RowHeader.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.fpUserInfo_Sheet1.RowHeader.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.fpUserInfo_Sheet1.RowHeader.Visible = False
        Me.fpUserInfo_Sheet1.Rows.Default.Height = 21.0!
        Me.fpUserInfo_Sheet1.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Range
        Me.fpUserInfo_Sheet1.SheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.fpUserInfo_Sheet1.SheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.fpUserInfo_Sheet1.SheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.fpUserInfo_Sheet1.SheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.fpUserInfo_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'btnSetUserID
        '
        Me.btnSetUserID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnSetUserID.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSetUserID.Location = New System.Drawing.Point(300, 85)
        Me.btnSetUserID.Margin = New System.Windows.Forms.Padding(5)
        Me.btnSetUserID.Name = "btnSetUserID"
        Me.btnSetUserID.Size = New System.Drawing.Size(240, 30)
        Me.btnSetUserID.TabIndex = 41
        Me.btnSetUserID.Text = "Set User ID"
        Me.btnSetUserID.UseVisualStyleBackColor = True
        '
        'txtUserID
        '
        Me.txtUserID.BackColor = System.Drawing.Color.White
        Me.tlpUserInfo.SetColumnSpan(Me.txtUserID, 3)
        Me.txtUserID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtUserID.Enabled = False
        Me.txtUserID.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.txtUserID.Location = New System.Drawing.Point(150, 40)
        Me.txtUserID.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.txtUserID.Name = "txtUserID"
        Me.txtUserID.Size = New System.Drawing.Size(540, 25)
        Me.txtUserID.TabIndex = 40
        Me.txtUserID.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblUserID
        '
        Me.lblUserID.AutoSize = True
        Me.lblUserID.BackColor = System.Drawing.Color.Transparent
        Me.tlpUserInfo.SetColumnSpan(Me.lblUserID, 3)
        Me.lblUserID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblUserID.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.lblUserID.Location = New System.Drawing.Point(150, 5)
        Me.lblUserID.Margin = New System.Windows.Forms.Padding(5)
        Me.lblUserID.Name = "lblUserID"
        Me.lblUserID.Size = New System.Drawing.Size(540, 30)
        Me.lblUserID.TabIndex = 39
        Me.lblUserID.Text = "User ID"
        Me.lblUserID.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'stiUserInfo
        '
        Me.stiUserInfo.AttachedControl = Me.SuperTabControlPanel1
        Me.stiUserInfo.GlobalItem = False
        Me.stiUserInfo.Name = "stiUserInfo"
        Me.stiUserInfo.Text = "User Info"
        Me.stiUserInfo.TextAlignment = New System.Nullable(Of DevComponents.DotNetBar.eItemAlignment)(DevComponents.DotNetBar.eItemAlignment.Near)
        '
        'SuperTabControlPanel3
        '
        Me.SuperTabControlPanel3.Controls.Add(Me.tlpStartUpSettings)
        Me.SuperTabControlPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SuperTabControlPanel3.Location = New System.Drawing.Point(144, 0)
        Me.SuperTabControlPanel3.Name = "SuperTabControlPanel3"
        Me.SuperTabControlPanel3.Size = New System.Drawing.Size(841, 634)
        Me.SuperTabControlPanel3.TabIndex = 0
        Me.SuperTabControlPanel3.TabItem = Me.stiStartupSettings
        '
        'tlpStartUpSettings
        '
        Me.tlpStartUpSettings.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tlpStartUpSettings.ColumnCount = 13
        Me.tlpStartUpSettings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.692307!))
        Me.tlpStartUpSettings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.692307!))
        Me.tlpStartUpSettings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.692307!))
        Me.tlpStartUpSettings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.692307!))
        Me.tlpStartUpSettings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.692307!))
        Me.tlpStartUpSettings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.692307!))
        Me.tlpStartUpSettings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.692307!))
        Me.tlpStartUpSettings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.692307!))
        Me.tlpStartUpSettings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.692307!))
        Me.tlpStartUpSettings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.692307!))
        Me.tlpStartUpSettings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.692307!))
        Me.tlpStartUpSettings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.692307!))
        Me.tlpStartUpSettings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.692307!))
        Me.tlpStartUpSettings.Controls.Add(Me.chkAutoCheck_JALNENEX_EU_Feeds, 3, 11)
        Me.tlpStartUpSettings.Controls.Add(Me.chkAutoCheck_Users_Guide, 3, 13)
        Me.tlpStartUpSettings.Controls.Add(Me.chkAutoCheck_JALNENEX_Tropical, 3, 10)
        Me.tlpStartUpSettings.Controls.Add(Me.chkAutoCheck_JALNENEX_Commercial, 3, 9)
        Me.tlpStartUpSettings.Controls.Add(Me.chkAutoCheck_JALNENEX_Feeds, 3, 8)
        Me.tlpStartUpSettings.Controls.Add(Me.lblAutoChecks, 3, 7)
        Me.tlpStartUpSettings.Controls.Add(Me.btnView_Latest_Announcements, 7, 4)
        Me.tlpStartUpSettings.Controls.Add(Me.cboAnnouncements_Check_Rate, 1, 5)
        Me.tlpStartUpSettings.Controls.Add(Me.lblAnnouncements_Check_Rate, 1, 4)
        Me.tlpStartUpSettings.Controls.Add(Me.chkAutoOpenTree, 7, 1)
        Me.tlpStartUpSettings.Controls.Add(Me.cboDefaultOpeningScreen, 1, 2)
        Me.tlpStartUpSettings.Controls.Add(Me.lblDefaultOpeningScreen, 1, 1)
        Me.tlpStartUpSettings.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpStartUpSettings.Location = New System.Drawing.Point(0, 0)
        Me.tlpStartUpSettings.Name = "tlpStartUpSettings"
        Me.tlpStartUpSettings.RowCount = 15
        Me.tlpStartUpSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.tlpStartUpSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpStartUpSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpStartUpSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpStartUpSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpStartUpSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpStartUpSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpStartUpSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpStartUpSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpStartUpSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpStartUpSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpStartUpSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpStartUpSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpStartUpSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpStartUpSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.tlpStartUpSettings.Size = New System.Drawing.Size(841, 634)
        Me.tlpStartUpSettings.TabIndex = 0
        '
        'chkAutoCheck_JALNENEX_EU_Feeds
        '
        Me.chkAutoCheck_JALNENEX_EU_Feeds.AutoSize = True
        Me.chkAutoCheck_JALNENEX_EU_Feeds.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tlpStartUpSettings.SetColumnSpan(Me.chkAutoCheck_JALNENEX_EU_Feeds, 7)
        Me.chkAutoCheck_JALNENEX_EU_Feeds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkAutoCheck_JALNENEX_EU_Feeds.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.chkAutoCheck_JALNENEX_EU_Feeds.Location = New System.Drawing.Point(217, 452)
        Me.chkAutoCheck_JALNENEX_EU_Feeds.Margin = New System.Windows.Forms.Padding(25, 5, 25, 5)
        Me.chkAutoCheck_JALNENEX_EU_Feeds.Name = "chkAutoCheck_JALNENEX_EU_Feeds"
        Me.chkAutoCheck_JALNENEX_EU_Feeds.Size = New System.Drawing.Size(398, 30)
        Me.chkAutoCheck_JALNENEX_EU_Feeds.TabIndex = 151
        Me.chkAutoCheck_JALNENEX_EU_Feeds.Text = "JALNENEX EU Feeds Feedbank"
        Me.chkAutoCheck_JALNENEX_EU_Feeds.UseVisualStyleBackColor = True
        '
        'chkAutoCheck_Users_Guide
        '
        Me.chkAutoCheck_Users_Guide.AutoSize = True
        Me.chkAutoCheck_Users_Guide.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tlpStartUpSettings.SetColumnSpan(Me.chkAutoCheck_Users_Guide, 7)
        Me.chkAutoCheck_Users_Guide.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkAutoCheck_Users_Guide.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.chkAutoCheck_Users_Guide.Location = New System.Drawing.Point(217, 512)
        Me.chkAutoCheck_Users_Guide.Margin = New System.Windows.Forms.Padding(25, 5, 25, 5)
        Me.chkAutoCheck_Users_Guide.Name = "chkAutoCheck_Users_Guide"
        Me.chkAutoCheck_Users_Guide.Size = New System.Drawing.Size(398, 30)
        Me.chkAutoCheck_Users_Guide.TabIndex = 150
        Me.chkAutoCheck_Users_Guide.Text = "JALNENEX.Cattle.Pro User's Guide"
        Me.chkAutoCheck_Users_Guide.UseVisualStyleBackColor = True
        '
        'chkAutoCheck_JALNENEX_Tropical
        '
        Me.chkAutoCheck_JALNENEX_Tropical.AutoSize = True
        Me.chkAutoCheck_JALNENEX_Tropical.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tlpStartUpSettings.SetColumnSpan(Me.chkAutoCheck_JALNENEX_Tropical, 7)
        Me.chkAutoCheck_JALNENEX_Tropical.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkAutoCheck_JALNENEX_Tropical.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.chkAutoCheck_JALNENEX_Tropical.Location = New System.Drawing.Point(217, 412)
        Me.chkAutoCheck_JALNENEX_Tropical.Margin = New System.Windows.Forms.Padding(25, 5, 25, 5)
        Me.chkAutoCheck_JALNENEX_Tropical.Name = "chkAutoCheck_JALNENEX_Tropical"
        Me.chkAutoCheck_JALNENEX_Tropical.Size = New System.Drawing.Size(398, 30)
        Me.chkAutoCheck_JALNENEX_Tropical.TabIndex = 149
        Me.chkAutoCheck_JALNENEX_Tropical.Text = "JALNENEX Tropical Feedbank"
        Me.chkAutoCheck_JALNENEX_Tropical.UseVisualStyleBackColor = True
        '
        'chkAutoCheck_JALNENEX_Commercial
        '
        Me.chkAutoCheck_JALNENEX_Commercial.AutoSize = True
        Me.chkAutoCheck_JALNENEX_Commercial.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tlpStartUpSettings.SetColumnSpan(Me.chkAutoCheck_JALNENEX_Commercial, 7)
        Me.chkAutoCheck_JALNENEX_Commercial.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkAutoCheck_JALNENEX_Commercial.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.chkAutoCheck_JALNENEX_Commercial.Location = New System.Drawing.Point(217, 372)
        Me.chkAutoCheck_JALNENEX_Commercial.Margin = New System.Windows.Forms.Padding(25, 5, 25, 5)
        Me.chkAutoCheck_JALNENEX_Commercial.Name = "chkAutoCheck_JALNENEX_Commercial"
        Me.chkAutoCheck_JALNENEX_Commercial.Size = New System.Drawing.Size(398, 30)
        Me.chkAutoCheck_JALNENEX_Commercial.TabIndex = 148
        Me.chkAutoCheck_JALNENEX_Commercial.Text = "JALNENEX Commercial Feedbank"
        Me.chkAutoCheck_JALNENEX_Commercial.UseVisualStyleBackColor = True
        '
        'chkAutoCheck_JALNENEX_Feeds
        '
        Me.chkAutoCheck_JALNENEX_Feeds.AutoSize = True
        Me.chkAutoCheck_JALNENEX_Feeds.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tlpStartUpSettings.SetColumnSpan(Me.chkAutoCheck_JALNENEX_Feeds, 7)
        Me.chkAutoCheck_JALNENEX_Feeds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkAutoCheck_JALNENEX_Feeds.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.chkAutoCheck_JALNENEX_Feeds.Location = New System.Drawing.Point(217, 332)
        Me.chkAutoCheck_JALNENEX_Feeds.Margin = New System.Windows.Forms.Padding(25, 5, 25, 5)
        Me.chkAutoCheck_JALNENEX_Feeds.Name = "chkAutoCheck_JALNENEX_Feeds"
        Me.chkAutoCheck_JALNENEX_Feeds.Size = New System.Drawing.Size(398, 30)
        Me.chkAutoCheck_JALNENEX_Feeds.TabIndex = 147
        Me.chkAutoCheck_JALNENEX_Feeds.Text = "JALNENEX Feeds Feedbank"
        Me.chkAutoCheck_JALNENEX_Feeds.UseVisualStyleBackColor = True
        '
        'lblAutoChecks
        '
        Me.lblAutoChecks.AutoSize = True
        Me.tlpStartUpSettings.SetColumnSpan(Me.lblAutoChecks, 7)
        Me.lblAutoChecks.Dock = System.Windows.Forms.DockStyle.Fill
    End Sub
#Enable Warning IDE0044 ' Add readonly modifier
#Enable Warning IDE0051 ' Remove unused private members
End Class

Partial Class frmSettingsFileGenerator
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lays out the reconciling, custom report, monthly template and ration output template tabs.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart3()
        '
        'tlpFeedPricing_Reconciling
        '
        Me.tlpFeedPricing_Reconciling.ColumnCount = 2
        Me.tlpFeedPricing_Reconciling.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpFeedPricing_Reconciling.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpFeedPricing_Reconciling.Controls.Add(Me.lblFeedPricing_Reconciling, 0, 0)
        Me.tlpFeedPricing_Reconciling.SetColumnSpan(Me.lblFeedPricing_Reconciling, 2)
        Me.tlpFeedPricing_Reconciling.Controls.Add(Me.lblFPs_ServerAddress, 0, 1)
        Me.tlpFeedPricing_Reconciling.Controls.Add(Me.txtFPs_ServerAddress, 1, 1)
        Me.tlpFeedPricing_Reconciling.Controls.Add(Me.lblFPs_Directory, 0, 2)
        Me.tlpFeedPricing_Reconciling.Controls.Add(Me.txtFPs_Directory, 1, 2)
        Me.tlpFeedPricing_Reconciling.Controls.Add(Me.lblFPs_UserName, 0, 3)
        Me.tlpFeedPricing_Reconciling.Controls.Add(Me.txtFPs_UserName, 1, 3)
        Me.tlpFeedPricing_Reconciling.Controls.Add(Me.lblFPs_Password, 0, 4)
        Me.tlpFeedPricing_Reconciling.Controls.Add(Me.txtFPs_Password, 1, 4)
        Me.tlpFeedPricing_Reconciling.Controls.Add(Me.lblFPs_FileName, 0, 5)
        Me.tlpFeedPricing_Reconciling.Controls.Add(Me.txtFPs_FileName, 1, 5)
        Me.tlpFeedPricing_Reconciling.Controls.Add(Me.lblFPs_Reconcile_Type, 0, 6)
        Me.tlpFeedPricing_Reconciling.Controls.Add(Me.cboFPs_Reconcile_Type, 1, 6)
        Me.tlpFeedPricing_Reconciling.Controls.Add(Me.btnFPs_TestConnection, 0, 7)
        Me.tlpFeedPricing_Reconciling.SetColumnSpan(Me.btnFPs_TestConnection, 2)
        Me.tlpFeedPricing_Reconciling.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpFeedPricing_Reconciling.Name = "tlpFeedPricing_Reconciling"
        Me.tlpFeedPricing_Reconciling.RowCount = 8
        Me.tlpFeedPricing_Reconciling.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.tlpFeedPricing_Reconciling.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.tlpFeedPricing_Reconciling.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.tlpFeedPricing_Reconciling.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.tlpFeedPricing_Reconciling.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.tlpFeedPricing_Reconciling.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.tlpFeedPricing_Reconciling.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.tlpFeedPricing_Reconciling.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        '
        'lblFeedPricing_Reconciling
        '
        Me.lblFeedPricing_Reconciling.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFeedPricing_Reconciling.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.lblFeedPricing_Reconciling.Name = "lblFeedPricing_Reconciling"
        Me.lblFeedPricing_Reconciling.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblFeedPricing_Reconciling.Text = "Feed Price Reconciling"
        '
        'lblFPs_ServerAddress
        '
        Me.lblFPs_ServerAddress.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFPs_ServerAddress.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.lblFPs_ServerAddress.Name = "lblFPs_ServerAddress"
        Me.lblFPs_ServerAddress.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblFPs_ServerAddress.Text = "Server Address"
        '
        'txtFPs_ServerAddress
        '
        Me.txtFPs_ServerAddress.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtFPs_ServerAddress.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtFPs_ServerAddress.Name = "txtFPs_ServerAddress"
        '
        'lblFPs_Directory
        '
        Me.lblFPs_Directory.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFPs_Directory.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.lblFPs_Directory.Name = "lblFPs_Directory"
        Me.lblFPs_Directory.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblFPs_Directory.Text = "Directory"
        '
        'txtFPs_Directory
        '
        Me.txtFPs_Directory.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtFPs_Directory.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtFPs_Directory.Name = "txtFPs_Directory"
        '
        'lblFPs_UserName
        '
        Me.lblFPs_UserName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFPs_UserName.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.lblFPs_UserName.Name = "lblFPs_UserName"
        Me.lblFPs_UserName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblFPs_UserName.Text = "User Name"
        '
        'txtFPs_UserName
        '
        Me.txtFPs_UserName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtFPs_UserName.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtFPs_UserName.Name = "txtFPs_UserName"
        '
        'lblFPs_Password
        '
        Me.lblFPs_Password.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFPs_Password.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.lblFPs_Password.Name = "lblFPs_Password"
        Me.lblFPs_Password.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblFPs_Password.Text = "Password"
        '
        'txtFPs_Password
        '
        Me.txtFPs_Password.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtFPs_Password.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtFPs_Password.Name = "txtFPs_Password"
        Me.txtFPs_Password.UseSystemPasswordChar = True
        '
        'lblFPs_FileName
        '
        Me.lblFPs_FileName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFPs_FileName.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.lblFPs_FileName.Name = "lblFPs_FileName"
        Me.lblFPs_FileName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblFPs_FileName.Text = "File Name"
        '
        'txtFPs_FileName
        '
        Me.txtFPs_FileName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtFPs_FileName.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtFPs_FileName.Name = "txtFPs_FileName"
        '
        'lblFPs_Reconcile_Type
        '
        Me.lblFPs_Reconcile_Type.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFPs_Reconcile_Type.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.lblFPs_Reconcile_Type.Name = "lblFPs_Reconcile_Type"
        Me.lblFPs_Reconcile_Type.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblFPs_Reconcile_Type.Text = "Reconcile Type"
        '
        'cboFPs_Reconcile_Type
        '
        Me.cboFPs_Reconcile_Type.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboFPs_Reconcile_Type.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cboFPs_Reconcile_Type.Name = "cboFPs_Reconcile_Type"
        Me.cboFPs_Reconcile_Type.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'btnFPs_TestConnection
        '
        Me.btnFPs_TestConnection.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnFPs_TestConnection.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnFPs_TestConnection.Name = "btnFPs_TestConnection"
        Me.btnFPs_TestConnection.UseVisualStyleBackColor = True
        Me.btnFPs_TestConnection.Text = "Test Connection"
        '
        'tlpCustomReports
        '
        Me.tlpCustomReports.ColumnCount = 2
        Me.tlpCustomReports.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpCustomReports.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpCustomReports.Controls.Add(Me.lblCustomReports, 0, 0)
        Me.tlpCustomReports.SetColumnSpan(Me.lblCustomReports, 2)
        Me.tlpCustomReports.Controls.Add(Me.lstCustomReports, 0, 1)
        Me.tlpCustomReports.SetColumnSpan(Me.lstCustomReports, 2)
        Me.tlpCustomReports.Controls.Add(Me.btnAdd_CustomReport, 0, 2)
        Me.tlpCustomReports.Controls.Add(Me.btnRemove_CustomReport, 1, 2)
        Me.tlpCustomReports.Dock = System.Windows.Forms.DockStyle.Top
        Me.tlpCustomReports.Name = "tlpCustomReports"
        Me.tlpCustomReports.RowCount = 3
        Me.tlpCustomReports.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.tlpCustomReports.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 200.0!))
        Me.tlpCustomReports.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.tlpCustomReports.Size = New System.Drawing.Size(682, 262)
        '
        'lblCustomReports
        '
        Me.lblCustomReports.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCustomReports.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.lblCustomReports.Name = "lblCustomReports"
        Me.lblCustomReports.Text = "Custom Reports"
        '
        'lstCustomReports
        '
        Me.lstCustomReports.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstCustomReports.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.lstCustomReports.Name = "lstCustomReports"
        Me.lstCustomReports.IntegralHeight = False
        '
        'btnAdd_CustomReport
        '
        Me.btnAdd_CustomReport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnAdd_CustomReport.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnAdd_CustomReport.Name = "btnAdd_CustomReport"
        Me.btnAdd_CustomReport.UseVisualStyleBackColor = True
        Me.btnAdd_CustomReport.Text = "Add Custom Report"
        '
        'btnRemove_CustomReport
        '
        Me.btnRemove_CustomReport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnRemove_CustomReport.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnRemove_CustomReport.Name = "btnRemove_CustomReport"
        Me.btnRemove_CustomReport.UseVisualStyleBackColor = True
        Me.btnRemove_CustomReport.Text = "Remove Custom Report"
        '
        'tlpENV_ACT_Templates
        '
        Me.tlpENV_ACT_Templates.ColumnCount = 2
        Me.tlpENV_ACT_Templates.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpENV_ACT_Templates.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpENV_ACT_Templates.Controls.Add(Me.tlpENV_Templates, 0, 0)
        Me.tlpENV_ACT_Templates.Controls.Add(Me.tlpACT_Templates, 1, 0)
        Me.tlpENV_ACT_Templates.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpENV_ACT_Templates.Name = "tlpENV_ACT_Templates"
        Me.tlpENV_ACT_Templates.RowCount = 1
        Me.tlpENV_ACT_Templates.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 300.0!))
        '
        'tlpENV_Templates
        '
        Me.tlpENV_Templates.ColumnCount = 2
        Me.tlpENV_Templates.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpENV_Templates.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpENV_Templates.Controls.Add(Me.lblENV_Templates, 0, 0)
        Me.tlpENV_Templates.SetColumnSpan(Me.lblENV_Templates, 2)
        Me.tlpENV_Templates.Controls.Add(Me.lstENV_Templates, 0, 1)
        Me.tlpENV_Templates.SetColumnSpan(Me.lstENV_Templates, 2)
        Me.tlpENV_Templates.Controls.Add(Me.btnAdd_ENV_Template, 0, 2)
        Me.tlpENV_Templates.Controls.Add(Me.btnRemove_ENV_Template, 1, 2)
        Me.tlpENV_Templates.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpENV_Templates.Name = "tlpENV_Templates"
        Me.tlpENV_Templates.RowCount = 3
        Me.tlpENV_Templates.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.tlpENV_Templates.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 200.0!))
        Me.tlpENV_Templates.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        '
        'lblENV_Templates
        '
        Me.lblENV_Templates.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblENV_Templates.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.lblENV_Templates.Name = "lblENV_Templates"
        Me.lblENV_Templates.Text = "Monthly Environmental Templates"
        '
        'lstENV_Templates
        '
        Me.lstENV_Templates.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstENV_Templates.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.lstENV_Templates.Name = "lstENV_Templates"
        Me.lstENV_Templates.IntegralHeight = False
        '
        'btnAdd_ENV_Template
        '
        Me.btnAdd_ENV_Template.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnAdd_ENV_Template.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnAdd_ENV_Template.Name = "btnAdd_ENV_Template"
        Me.btnAdd_ENV_Template.UseVisualStyleBackColor = True
        Me.btnAdd_ENV_Template.Text = "Add Template"
        '
        'btnRemove_ENV_Template
        '
        Me.btnRemove_ENV_Template.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnRemove_ENV_Template.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnRemove_ENV_Template.Name = "btnRemove_ENV_Template"
        Me.btnRemove_ENV_Template.UseVisualStyleBackColor = True
        Me.btnRemove_ENV_Template.Text = "Remove Template"
        '
        'tlpACT_Templates
        '
        Me.tlpACT_Templates.ColumnCount = 2
        Me.tlpACT_Templates.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpACT_Templates.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpACT_Templates.Controls.Add(Me.lblACT_Templates, 0, 0)
        Me.tlpACT_Templates.SetColumnSpan(Me.lblACT_Templates, 2)
        Me.tlpACT_Templates.Controls.Add(Me.lstACT_Templates, 0, 1)
        Me.tlpACT_Templates.SetColumnSpan(Me.lstACT_Templates, 2)
        Me.tlpACT_Templates.Controls.Add(Me.btnAdd_ACT_Template, 0, 2)
        Me.tlpACT_Templates.Controls.Add(Me.btnRemove_ACT_Template, 1, 2)
        Me.tlpACT_Templates.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpACT_Templates.Name = "tlpACT_Templates"
        Me.tlpACT_Templates.RowCount = 3
        Me.tlpACT_Templates.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.tlpACT_Templates.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 200.0!))
        Me.tlpACT_Templates.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        '
        'lblACT_Templates
        '
        Me.lblACT_Templates.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblACT_Templates.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.lblACT_Templates.Name = "lblACT_Templates"
        Me.lblACT_Templates.Text = "Monthly Activity Templates"
        '
        'lstACT_Templates
        '
        Me.lstACT_Templates.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstACT_Templates.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.lstACT_Templates.Name = "lstACT_Templates"
        Me.lstACT_Templates.IntegralHeight = False
        '
        'btnAdd_ACT_Template
        '
        Me.btnAdd_ACT_Template.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnAdd_ACT_Template.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnAdd_ACT_Template.Name = "btnAdd_ACT_Template"
        Me.btnAdd_ACT_Template.UseVisualStyleBackColor = True
        Me.btnAdd_ACT_Template.Text = "Add Template"
        '
        'btnRemove_ACT_Template
        '
        Me.btnRemove_ACT_Template.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnRemove_ACT_Template.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnRemove_ACT_Template.Name = "btnRemove_ACT_Template"
        Me.btnRemove_ACT_Template.UseVisualStyleBackColor = True
        Me.btnRemove_ACT_Template.Text = "Remove Template"
        '
        'tlpROTs
        '
        Me.tlpROTs.ColumnCount = 2
        Me.tlpROTs.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpROTs.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpROTs.Controls.Add(Me.tlpRO_Templates, 0, 0)
        Me.tlpROTs.SetColumnSpan(Me.tlpRO_Templates, 2)
        Me.tlpROTs.Controls.Add(Me.lblROTs, 0, 1)
        Me.tlpROTs.SetColumnSpan(Me.lblROTs, 2)
        Me.tlpROTs.Controls.Add(Me.lstROTs, 0, 2)
        Me.tlpROTs.SetColumnSpan(Me.lstROTs, 2)
        Me.tlpROTs.Controls.Add(Me.btnAdd_ROT, 0, 3)
        Me.tlpROTs.Controls.Add(Me.btnRemove_ROT, 1, 3)
        Me.tlpROTs.Dock = System.Windows.Forms.DockStyle.Top
        Me.tlpROTs.Name = "tlpROTs"
        Me.tlpROTs.RowCount = 4
        Me.tlpROTs.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 200.0!))
        Me.tlpROTs.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.tlpROTs.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.tlpROTs.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.tlpROTs.Size = New System.Drawing.Size(682, 414)
        '
        'lblROTs
        '
        Me.lblROTs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblROTs.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.lblROTs.Name = "lblROTs"
        Me.lblROTs.Text = "Ration Output Templates"
        '
        'lstROTs
        '
        Me.lstROTs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstROTs.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.lstROTs.Name = "lstROTs"
        Me.lstROTs.IntegralHeight = False
        '
        'btnAdd_ROT
        '
        Me.btnAdd_ROT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnAdd_ROT.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnAdd_ROT.Name = "btnAdd_ROT"
        Me.btnAdd_ROT.UseVisualStyleBackColor = True
        Me.btnAdd_ROT.Text = "Add Template"
        '
        'btnRemove_ROT
        '
        Me.btnRemove_ROT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnRemove_ROT.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnRemove_ROT.Name = "btnRemove_ROT"
        Me.btnRemove_ROT.UseVisualStyleBackColor = True
        Me.btnRemove_ROT.Text = "Remove Template"
        '
        'tlpRO_Templates
        '
        Me.tlpRO_Templates.ColumnCount = 2
        Me.tlpRO_Templates.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpRO_Templates.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpRO_Templates.Controls.Add(Me.lblDefaultROs, 0, 0)
        Me.tlpRO_Templates.SetColumnSpan(Me.lblDefaultROs, 2)
        Me.tlpRO_Templates.Controls.Add(Me.lblDefault_LDC_ROs, 0, 1)
        Me.tlpRO_Templates.Controls.Add(Me.cbo_LDC_Default_RO_Template, 1, 1)
        Me.tlpRO_Templates.Controls.Add(Me.lblDefault_LBC_ROs, 0, 2)
        Me.tlpRO_Templates.Controls.Add(Me.cbo_LBC_Default_RO_Template, 1, 2)
        Me.tlpRO_Templates.Controls.Add(Me.lblDefault_DC_ROs, 0, 3)
        Me.tlpRO_Templates.Controls.Add(Me.cbo_DC_Default_RO_Template, 1, 3)
        Me.tlpRO_Templates.Controls.Add(Me.lblDefault_RH_ROs, 0, 4)
        Me.tlpRO_Templates.Controls.Add(Me.cbo_RH_Default_RO_Template, 1, 4)
        Me.tlpRO_Templates.Controls.Add(Me.lblDefault_GF_ROs, 0, 5)
        Me.tlpRO_Templates.Controls.Add(Me.cbo_GF_Default_RO_Template, 1, 5)
        Me.tlpRO_Templates.Controls.Add(Me.lblDefault_DP_ROs, 0, 6)
        Me.tlpRO_Templates.Controls.Add(Me.cbo_DP_Default_RO_Template, 1, 6)
        Me.tlpRO_Templates.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpRO_Templates.Name = "tlpRO_Templates"
        Me.tlpRO_Templates.RowCount = 7
        Me.tlpRO_Templates.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.tlpRO_Templates.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.tlpRO_Templates.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.tlpRO_Templates.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.tlpRO_Templates.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.tlpRO_Templates.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.tlpRO_Templates.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        '
        'lblDefaultROs
        '
        Me.lblDefaultROs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDefaultROs.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.lblDefaultROs.Name = "lblDefaultROs"
        Me.lblDefaultROs.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblDefaultROs.Text = "Default Ration Outputs"
        '
        'lblDefault_LDC_ROs
        '
        Me.lblDefault_LDC_ROs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDefault_LDC_ROs.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.lblDefault_LDC_ROs.Name = "lblDefault_LDC_ROs"
        Me.lblDefault_LDC_ROs.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblDefault_LDC_ROs.Text = "Lactating Dairy Cow"
        '
        'cbo_LDC_Default_RO_Template
        '
        Me.cbo_LDC_Default_RO_Template.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbo_LDC_Default_RO_Template.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cbo_LDC_Default_RO_Template.Name = "cbo_LDC_Default_RO_Template"
        Me.cbo_LDC_Default_RO_Template.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'lblDefault_LBC_ROs
        '
        Me.lblDefault_LBC_ROs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDefault_LBC_ROs.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.lblDefault_LBC_ROs.Name = "lblDefault_LBC_ROs"
        Me.lblDefault_LBC_ROs.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblDefault_LBC_ROs.Text = "Lactating Beef Cow"
        '
        'cbo_LBC_Default_RO_Template
        '
        Me.cbo_LBC_Default_RO_Template.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbo_LBC_Default_RO_Template.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cbo_LBC_Default_RO_Template.Name = "cbo_LBC_Default_RO_Template"
        Me.cbo_LBC_Default_RO_Template.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'lblDefault_DC_ROs
        '
        Me.lblDefault_DC_ROs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDefault_DC_ROs.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.lblDefault_DC_ROs.Name = "lblDefault_DC_ROs"
        Me.lblDefault_DC_ROs.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblDefault_DC_ROs.Text = "Dry Cow"
        '
        'cbo_DC_Default_RO_Template
        '
        Me.cbo_DC_Default_RO_Template.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbo_DC_Default_RO_Template.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cbo_DC_Default_RO_Template.Name = "cbo_DC_Default_RO_Template"
        Me.cbo_DC_Default_RO_Template.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'lblDefault_RH_ROs
        '
        Me.lblDefault_RH_ROs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDefault_RH_ROs.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.lblDefault_RH_ROs.Name = "lblDefault_RH_ROs"
        Me.lblDefault_RH_ROs.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblDefault_RH_ROs.Text = "Replacement Heifer"
        '
        'cbo_RH_Default_RO_Template
        '
        Me.cbo_RH_Default_RO_Template.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbo_RH_Default_RO_Template.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cbo_RH_Default_RO_Template.Name = "cbo_RH_Default_RO_Template"
        Me.cbo_RH_Default_RO_Template.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'lblDefault_GF_ROs
        '
        Me.lblDefault_GF_ROs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDefault_GF_ROs.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.lblDefault_GF_ROs.Name = "lblDefault_GF_ROs"
        Me.lblDefault_GF_ROs.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblDefault_GF_ROs.Text = "Growing/Finishing"
        '
        'cbo_GF_Default_RO_Template
        '
        Me.cbo_GF_Default_RO_Template.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbo_GF_Default_RO_Template.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cbo_GF_Default_RO_Template.Name = "cbo_GF_Default_RO_Template"
        Me.cbo_GF_Default_RO_Template.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'lblDefault_DP_ROs
        '
        Me.lblDefault_DP_ROs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDefault_DP_ROs.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.lblDefault_DP_ROs.Name = "lblDefault_DP_ROs"
        Me.lblDefault_DP_ROs.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblDefault_DP_ROs.Text = "Dual Purpose"
        '
        'cbo_DP_Default_RO_Template
        '
        Me.cbo_DP_Default_RO_Template.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbo_DP_Default_RO_Template.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cbo_DP_Default_RO_Template.Name = "cbo_DP_Default_RO_Template"
        Me.cbo_DP_Default_RO_Template.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'SuperTabControlPanel12
        '
        Me.SuperTabControlPanel12.Controls.Add(Me.tlpCustomReports)
        Me.SuperTabControlPanel12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SuperTabControlPanel12.Name = "SuperTabControlPanel12"
        Me.SuperTabControlPanel12.TabItem = Me.stiCustomReportOptions
        '
        'stiCustomReportOptions
        '
        Me.stiCustomReportOptions.AttachedControl = Me.SuperTabControlPanel12
        Me.stiCustomReportOptions.GlobalItem = False
        Me.stiCustomReportOptions.Name = "stiCustomReportOptions"
        Me.stiCustomReportOptions.Text = "Custom Reports"
        '
        'SuperTabControlPanel13
        '
        Me.SuperTabControlPanel13.Controls.Add(Me.tlpENV_ACT_Templates)
        Me.SuperTabControlPanel13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SuperTabControlPanel13.Name = "SuperTabControlPanel13"
        Me.SuperTabControlPanel13.TabItem = Me.stiENV_ACT_Templates
        '
        'stiENV_ACT_Templates
        '
        Me.stiENV_ACT_Templates.AttachedControl = Me.SuperTabControlPanel13
        Me.stiENV_ACT_Templates.GlobalItem = False
        Me.stiENV_ACT_Templates.Name = "stiENV_ACT_Templates"
        Me.stiENV_ACT_Templates.Text = "Monthly Templates"
        '
        'SuperTabControlPanel10
        '
        Me.SuperTabControlPanel10.Controls.Add(Me.tlpROTs)
        Me.SuperTabControlPanel10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SuperTabControlPanel10.Name = "SuperTabControlPanel10"
        Me.SuperTabControlPanel10.TabItem = Me.stiROTs
        '
        'stiROTs
        '
        Me.stiROTs.AttachedControl = Me.SuperTabControlPanel10
        Me.stiROTs.GlobalItem = False
        Me.stiROTs.Name = "stiROTs"
        Me.stiROTs.Text = "Ration Output Templates"
        '
        'stiReconciling
        '
        Me.stiReconciling.AttachedControl = Me.SuperTabControlPanel11
        Me.stiReconciling.GlobalItem = False
        Me.stiReconciling.Name = "stiReconciling"
        Me.stiReconciling.Text = "Reconciling"
    End Sub

    ''' <summary>
    ''' Lays out the feeds, recipes and feeds settings tabs.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart4()
        '
        'tlpFeeds
        '
        Me.tlpFeeds.ColumnCount = 2
        Me.tlpFeeds.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpFeeds.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpFeeds.Controls.Add(Me.lblFeedsOptions, 0, 0)
        Me.tlpFeeds.SetColumnSpan(Me.lblFeedsOptions, 2)
        Me.tlpFeeds.Controls.Add(Me.chkShowExpandedFeeds, 0, 1)
        Me.tlpFeeds.SetColumnSpan(Me.chkShowExpandedFeeds, 2)
        Me.tlpFeeds.Controls.Add(Me.lblExpandedFeedsTabs, 0, 2)
        Me.tlpFeeds.SetColumnSpan(Me.lblExpandedFeedsTabs, 2)
        Me.tlpFeeds.Controls.Add(Me.clbExpandedFeeds, 0, 3)
        Me.tlpFeeds.SetColumnSpan(Me.clbExpandedFeeds, 2)
        Me.tlpFeeds.Controls.Add(Me.tlpExpFeedsButtons, 0, 4)
        Me.tlpFeeds.SetColumnSpan(Me.tlpExpFeedsButtons, 2)
        Me.tlpFeeds.Controls.Add(Me.lblEditFeedDialogOptions, 0, 5)
        Me.tlpFeeds.SetColumnSpan(Me.lblEditFeedDialogOptions, 2)
        Me.tlpFeeds.Controls.Add(Me.clbEditFeedsDialog, 0, 6)
        Me.tlpFeeds.SetColumnSpan(Me.clbEditFeedsDialog, 2)
        Me.tlpFeeds.Controls.Add(Me.tlpEditFeedDialogButtons, 0, 7)
        Me.tlpFeeds.SetColumnSpan(Me.tlpEditFeedDialogButtons, 2)
        Me.tlpFeeds.Controls.Add(Me.lblMyFeedbanksOptions, 0, 8)
        Me.tlpFeeds.SetColumnSpan(Me.lblMyFeedbanksOptions, 2)
        Me.tlpFeeds.Controls.Add(Me.chkShowNonCompanyFeedbanks, 0, 9)
        Me.tlpFeeds.Controls.Add(Me.chkShowJALNENEXFeedbank, 1, 9)
        Me.tlpFeeds.Dock = System.Windows.Forms.DockStyle.Top
        Me.tlpFeeds.Name = "tlpFeeds"
        Me.tlpFeeds.RowCount = 10
        Me.tlpFeeds.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.tlpFeeds.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.tlpFeeds.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.tlpFeeds.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 110.0!))
        Me.tlpFeeds.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tlpFeeds.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.tlpFeeds.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 110.0!))
        Me.tlpFeeds.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tlpFeeds.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.tlpFeeds.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.tlpFeeds.Size = New System.Drawing.Size(682, 472)
        '
        'lblFeedsOptions
        '
        Me.lblFeedsOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFeedsOptions.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.lblFeedsOptions.Name = "lblFeedsOptions"
        Me.lblFeedsOptions.Text = "Feeds Options"
        '
        'chkShowExpandedFeeds
        '
        Me.chkShowExpandedFeeds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkShowExpandedFeeds.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.chkShowExpandedFeeds.Name = "chkShowExpandedFeeds"
        Me.chkShowExpandedFeeds.UseVisualStyleBackColor = True
        Me.chkShowExpandedFeeds.Text = "Show Expanded Feeds Option"
        '
        'lblExpandedFeedsTabs
        '
        Me.lblExpandedFeedsTabs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblExpandedFeedsTabs.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.lblExpandedFeedsTabs.Name = "lblExpandedFeedsTabs"
        Me.lblExpandedFeedsTabs.Text = "Expanded Feeds Tabs"
        '
        'clbExpandedFeeds
        '
        Me.clbExpandedFeeds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.clbExpandedFeeds.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.clbExpandedFeeds.Name = "clbExpandedFeeds"
        Me.clbExpandedFeeds.IntegralHeight = False
        Me.clbExpandedFeeds.CheckOnClick = True
        '
        'lblEditFeedDialogOptions
        '
        Me.lblEditFeedDialogOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblEditFeedDialogOptions.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.lblEditFeedDialogOptions.Name = "lblEditFeedDialogOptions"
        Me.lblEditFeedDialogOptions.Text = "Edit Feed Dialog Sections"
        '
        'clbEditFeedsDialog
        '
        Me.clbEditFeedsDialog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.clbEditFeedsDialog.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.clbEditFeedsDialog.Name = "clbEditFeedsDialog"
        Me.clbEditFeedsDialog.IntegralHeight = False
        Me.clbEditFeedsDialog.CheckOnClick = True
        '
        'lblMyFeedbanksOptions
        '
        Me.lblMyFeedbanksOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblMyFeedbanksOptions.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.lblMyFeedbanksOptions.Name = "lblMyFeedbanksOptions"
        Me.lblMyFeedbanksOptions.Text = "My Feedbanks Options"
        '
        'chkShowNonCompanyFeedbanks
        '
        Me.chkShowNonCompanyFeedbanks.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkShowNonCompanyFeedbanks.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.chkShowNonCompanyFeedbanks.Name = "chkShowNonCompanyFeedbanks"
        Me.chkShowNonCompanyFeedbanks.UseVisualStyleBackColor = True
        Me.chkShowNonCompanyFeedbanks.Text = "Show Non-Company Feedbanks"
        '
        'chkShowJALNENEXFeedbank
        '
        Me.chkShowJALNENEXFeedbank.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkShowJALNENEXFeedbank.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.chkShowJALNENEXFeedbank.Name = "chkShowJALNENEXFeedbank"
        Me.chkShowJALNENEXFeedbank.UseVisualStyleBackColor = True
        Me.chkShowJALNENEXFeedbank.Text = "Show JALNENEX Feedbank"
        '
        'tlpExpFeedsButtons
        '
        Me.tlpExpFeedsButtons.ColumnCount = 2
        Me.tlpExpFeedsButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpExpFeedsButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpExpFeedsButtons.Controls.Add(Me.btnFeedsExpanded_SelectAll, 0, 0)
        Me.tlpExpFeedsButtons.Controls.Add(Me.btnFeedsExpanded_ClearAll, 1, 0)
        Me.tlpExpFeedsButtons.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpExpFeedsButtons.Name = "tlpExpFeedsButtons"
        Me.tlpExpFeedsButtons.RowCount = 1
        Me.tlpExpFeedsButtons.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        '
        'btnFeedsExpanded_SelectAll
        '
        Me.btnFeedsExpanded_SelectAll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnFeedsExpanded_SelectAll.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnFeedsExpanded_SelectAll.Name = "btnFeedsExpanded_SelectAll"
        Me.btnFeedsExpanded_SelectAll.UseVisualStyleBackColor = True
        Me.btnFeedsExpanded_SelectAll.Text = "Select All"
        '
        'btnFeedsExpanded_ClearAll
        '
        Me.btnFeedsExpanded_ClearAll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnFeedsExpanded_ClearAll.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnFeedsExpanded_ClearAll.Name = "btnFeedsExpanded_ClearAll"
        Me.btnFeedsExpanded_ClearAll.UseVisualStyleBackColor = True
        Me.btnFeedsExpanded_ClearAll.Text = "Clear All"
        '
        'tlpEditFeedDialogButtons
        '
        Me.tlpEditFeedDialogButtons.ColumnCount = 2
        Me.tlpEditFeedDialogButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpEditFeedDialogButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpEditFeedDialogButtons.Controls.Add(Me.btnEditFeedDialog_SelectAll, 0, 0)
        Me.tlpEditFeedDialogButtons.Controls.Add(Me.btnEditFeedDialog_ClearAll, 1, 0)
        Me.tlpEditFeedDialogButtons.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpEditFeedDialogButtons.Name = "tlpEditFeedDialogButtons"
        Me.tlpEditFeedDialogButtons.RowCount = 1
        Me.tlpEditFeedDialogButtons.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        '
        'btnEditFeedDialog_SelectAll
        '
        Me.btnEditFeedDialog_SelectAll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnEditFeedDialog_SelectAll.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnEditFeedDialog_SelectAll.Name = "btnEditFeedDialog_SelectAll"
        Me.btnEditFeedDialog_SelectAll.UseVisualStyleBackColor = True
        Me.btnEditFeedDialog_SelectAll.Text = "Select All"
        '
        'btnEditFeedDialog_ClearAll
        '
        Me.btnEditFeedDialog_ClearAll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnEditFeedDialog_ClearAll.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnEditFeedDialog_ClearAll.Name = "btnEditFeedDialog_ClearAll"
        Me.btnEditFeedDialog_ClearAll.UseVisualStyleBackColor = True
        Me.btnEditFeedDialog_ClearAll.Text = "Clear All"
        '
        'tlpRecipes
        '
        Me.tlpRecipes.ColumnCount = 2
        Me.tlpRecipes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpRecipes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpRecipes.Controls.Add(Me.lblAllowMultipleRecipeScreens, 0, 0)
        Me.tlpRecipes.Controls.Add(Me.chkMultipleRecipeScreens, 1, 0)
        Me.tlpRecipes.Controls.Add(Me.lblShowSnapshotColumns, 0, 1)
        Me.tlpRecipes.Controls.Add(Me.chkShowSnapshotColumns, 1, 1)
        Me.tlpRecipes.Controls.Add(Me.lblConfirmSanpshotWorkingSwitch, 0, 2)
        Me.tlpRecipes.Controls.Add(Me.chkConfirmSanpshotWorkingSwitch, 1, 2)
        Me.tlpRecipes.Controls.Add(Me.lblSpanishFeedingSheets, 0, 3)
        Me.tlpRecipes.Controls.Add(Me.chkSpanishFeedingSheets, 1, 3)
        Me.tlpRecipes.Controls.Add(Me.lblFeedingSheet_AltColumnShading, 0, 4)
        Me.tlpRecipes.Controls.Add(Me.cboFeedingSheet_AltColumnShading, 1, 4)
        Me.tlpRecipes.Controls.Add(Me.grpPredDMI_Equation, 0, 5)
        Me.tlpRecipes.SetColumnSpan(Me.grpPredDMI_Equation, 2)
        Me.tlpRecipes.Controls.Add(Me.grpRationAmountColumns, 0, 6)
        Me.tlpRecipes.SetColumnSpan(Me.grpRationAmountColumns, 2)
        Me.tlpRecipes.Controls.Add(Me.grpRationShots, 0, 7)
        Me.tlpRecipes.SetColumnSpan(Me.grpRationShots, 2)
        Me.tlpRecipes.Dock = System.Windows.Forms.DockStyle.Top
        Me.tlpRecipes.Name = "tlpRecipes"
        Me.tlpRecipes.RowCount = 8
        Me.tlpRecipes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.tlpRecipes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.tlpRecipes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.tlpRecipes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.tlpRecipes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.tlpRecipes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tlpRecipes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 75.0!))
        Me.tlpRecipes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 160.0!))
        Me.tlpRecipes.Size = New System.Drawing.Size(682, 441)
        '
        'lblAllowMultipleRecipeScreens
        '
        Me.lblAllowMultipleRecipeScreens.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblAllowMultipleRecipeScreens.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.lblAllowMultipleRecipeScreens.Name = "lblAllowMultipleRecipeScreens"
        Me.lblAllowMultipleRecipeScreens.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblAllowMultipleRecipeScreens.Text = "Allow Multiple Recipes Screens"
        '
        'chkMultipleRecipeScreens
        '
        Me.chkMultipleRecipeScreens.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkMultipleRecipeScreens.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.chkMultipleRecipeScreens.Name = "chkMultipleRecipeScreens"
        Me.chkMultipleRecipeScreens.UseVisualStyleBackColor = True
        '
        'lblShowSnapshotColumns
        '
        Me.lblShowSnapshotColumns.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblShowSnapshotColumns.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.lblShowSnapshotColumns.Name = "lblShowSnapshotColumns"
        Me.lblShowSnapshotColumns.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblShowSnapshotColumns.Text = "Show Snapshot Column(s)"
        '
        'chkShowSnapshotColumns
        '
        Me.chkShowSnapshotColumns.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkShowSnapshotColumns.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.chkShowSnapshotColumns.Name = "chkShowSnapshotColumns"
        Me.chkShowSnapshotColumns.UseVisualStyleBackColor = True
        '
        'lblConfirmSanpshotWorkingSwitch
        '
        Me.lblConfirmSanpshotWorkingSwitch.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblConfirmSanpshotWorkingSwitch.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.lblConfirmSanpshotWorkingSwitch.Name = "lblConfirmSanpshotWorkingSwitch"
        Me.lblConfirmSanpshotWorkingSwitch.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblConfirmSanpshotWorkingSwitch.Text = "Confirm Transfers Between Snapshots and Working Columns"
        '
        'chkConfirmSanpshotWorkingSwitch
        '
        Me.chkConfirmSanpshotWorkingSwitch.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkConfirmSanpshotWorkingSwitch.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.chkConfirmSanpshotWorkingSwitch.Name = "chkConfirmSanpshotWorkingSwitch"
        Me.chkConfirmSanpshotWorkingSwitch.UseVisualStyleBackColor = True
        '
        'lblSpanishFeedingSheets
        '
        Me.lblSpanishFeedingSheets.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSpanishFeedingSheets.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.lblSpanishFeedingSheets.Name = "lblSpanishFeedingSheets"
        Me.lblSpanishFeedingSheets.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblSpanishFeedingSheets.Text = "Print Feeding Sheets in Spanish"
        '
        'chkSpanishFeedingSheets
        '
        Me.chkSpanishFeedingSheets.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkSpanishFeedingSheets.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.chkSpanishFeedingSheets.Name = "chkSpanishFeedingSheets"
        Me.chkSpanishFeedingSheets.UseVisualStyleBackColor = True
        '
        'lblFeedingSheet_AltColumnShading
        '
        Me.lblFeedingSheet_AltColumnShading.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFeedingSheet_AltColumnShading.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.lblFeedingSheet_AltColumnShading.Name = "lblFeedingSheet_AltColumnShading"
        Me.lblFeedingSheet_AltColumnShading.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblFeedingSheet_AltColumnShading.Text = "Feeding Sheet Report - Alternate Column Shading"
        '
        'cboFeedingSheet_AltColumnShading
        '
        Me.cboFeedingSheet_AltColumnShading.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboFeedingSheet_AltColumnShading.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cboFeedingSheet_AltColumnShading.Name = "cboFeedingSheet_AltColumnShading"
        Me.cboFeedingSheet_AltColumnShading.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'grpPredDMI_Equation
        '
        Me.grpPredDMI_Equation.Controls.Add(Me.tlpPredDMI_Equation)
        Me.grpPredDMI_Equation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpPredDMI_Equation.Name = "grpPredDMI_Equation"
        Me.grpPredDMI_Equation.Text = "Predicted Dry Matter Intake Equation"
        '
        'grpRationAmountColumns
        '
        Me.grpRationAmountColumns.Controls.Add(Me.tlpRationAmountColumns)
        Me.grpRationAmountColumns.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpRationAmountColumns.Name = "grpRationAmountColumns"
        Me.grpRationAmountColumns.Text = "Ration Amount Columns"
        '
        'grpRationShots
        '
        Me.grpRationShots.Controls.Add(Me.tlp_RationShots)
        Me.grpRationShots.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpRationShots.Name = "grpRationShots"
        Me.grpRationShots.Text = "Ration Shots"
        '
        'tlpPredDMI_Equation
        '
        Me.tlpPredDMI_Equation.ColumnCount = 2
        Me.tlpPredDMI_Equation.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpPredDMI_Equation.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpPredDMI_Equation.Controls.Add(Me.radPredDMI_CNCPS, 0, 0)
        Me.tlpPredDMI_Equation.Controls.Add(Me.radPredDMI_NRC, 1, 0)
        Me.tlpPredDMI_Equation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpPredDMI_Equation.Name = "tlpPredDMI_Equation"
        Me.tlpPredDMI_Equation.RowCount = 1
        Me.tlpPredDMI_Equation.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        '
        'radPredDMI_CNCPS
        '
        Me.radPredDMI_CNCPS.Dock = System.Windows.Forms.DockStyle.Fill
        Me.radPredDMI_CNCPS.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.radPredDMI_CNCPS.Name = "radPredDMI_CNCPS"
        Me.radPredDMI_CNCPS.UseVisualStyleBackColor = True
        Me.radPredDMI_CNCPS.Text = "CNCPS"
        '
        'radPredDMI_NRC
        '
        Me.radPredDMI_NRC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.radPredDMI_NRC.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.radPredDMI_NRC.Name = "radPredDMI_NRC"
        Me.radPredDMI_NRC.UseVisualStyleBackColor = True
        Me.radPredDMI_NRC.Text = "NRC"
        '
        'tlpRationAmountColumns
        '
        Me.tlpRationAmountColumns.ColumnCount = 2
        Me.tlpRationAmountColumns.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpRationAmountColumns.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpRationAmountColumns.Controls.Add(Me.chkShowDMAmounts, 0, 0)
        Me.tlpRationAmountColumns.Controls.Add(Me.chkShowAFAmounts, 1, 0)
        Me.tlpRationAmountColumns.Controls.Add(Me.chkShowDMPers, 0, 1)
        Me.tlpRationAmountColumns.Controls.Add(Me.chkShowAFPers, 1, 1)
        Me.tlpRationAmountColumns.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpRationAmountColumns.Name = "tlpRationAmountColumns"
        Me.tlpRationAmountColumns.RowCount = 2
        Me.tlpRationAmountColumns.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.tlpRationAmountColumns.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        '
        'chkShowDMAmounts
        '
        Me.chkShowDMAmounts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkShowDMAmounts.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.chkShowDMAmounts.Name = "chkShowDMAmounts"
        Me.chkShowDMAmounts.UseVisualStyleBackColor = True
        Me.chkShowDMAmounts.Text = "Dry Matter"
        '
        'chkShowAFAmounts
        '
        Me.chkShowAFAmounts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkShowAFAmounts.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.chkShowAFAmounts.Name = "chkShowAFAmounts"
        Me.chkShowAFAmounts.UseVisualStyleBackColor = True
        Me.chkShowAFAmounts.Text = "As-Fed"
        '
        'chkShowDMPers
        '
        Me.chkShowDMPers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkShowDMPers.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.chkShowDMPers.Name = "chkShowDMPers"
        Me.chkShowDMPers.UseVisualStyleBackColor = True
        Me.chkShowDMPers.Text = "% Dry Matter"
        '
        'chkShowAFPers
        '
        Me.chkShowAFPers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkShowAFPers.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.chkShowAFPers.Name = "chkShowAFPers"
        Me.chkShowAFPers.UseVisualStyleBackColor = True
        Me.chkShowAFPers.Text = "% As-Fed"
        '
        'tlp_RationShots
        '
        Me.tlp_RationShots.ColumnCount = 2
        Me.tlp_RationShots.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlp_RationShots.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlp_RationShots.Controls.Add(Me.lblUpdateRS_Feeds, 0, 0)
        Me.tlp_RationShots.Controls.Add(Me.chkUpdateRS_Feeds, 1, 0)
        Me.tlp_RationShots.Controls.Add(Me.lblShowRationShotsWarning, 0, 1)
        Me.tlp_RationShots.Controls.Add(Me.chkShowRationShotsWarning, 1, 1)
        Me.tlp_RationShots.Controls.Add(Me.lblAutoCreateFirstRationShot, 0, 2)
        Me.tlp_RationShots.Controls.Add(Me.chkAutoCreateFirstRationShot, 1, 2)
        Me.tlp_RationShots.Controls.Add(Me.lblRationShotSound, 0, 3)
        Me.tlp_RationShots.Controls.Add(Me.cboRationShotSound, 1, 3)
        Me.tlp_RationShots.Controls.Add(Me.btnPlayRationShotSound, 0, 4)
        Me.tlp_RationShots.SetColumnSpan(Me.btnPlayRationShotSound, 2)
        Me.tlp_RationShots.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp_RationShots.Name = "tlp_RationShots"
        Me.tlp_RationShots.RowCount = 5
        Me.tlp_RationShots.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.tlp_RationShots.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.tlp_RationShots.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.tlp_RationShots.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.tlp_RationShots.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        '
        'lblUpdateRS_Feeds
        '
        Me.lblUpdateRS_Feeds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblUpdateRS_Feeds.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.lblUpdateRS_Feeds.Name = "lblUpdateRS_Feeds"
        Me.lblUpdateRS_Feeds.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblUpdateRS_Feeds.Text = "Update Feed Edits on Ration Shots"
        '
        'chkUpdateRS_Feeds
        '
        Me.chkUpdateRS_Feeds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkUpdateRS_Feeds.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.chkUpdateRS_Feeds.Name = "chkUpdateRS_Feeds"
        Me.chkUpdateRS_Feeds.UseVisualStyleBackColor = True
        '
        'lblShowRationShotsWarning
        '
        Me.lblShowRationShotsWarning.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblShowRationShotsWarning.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.lblShowRationShotsWarning.Name = "lblShowRationShotsWarning"
        Me.lblShowRationShotsWarning.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblShowRationShotsWarning.Text = "Show Ration Shots Loss Warning"
        '
        'chkShowRationShotsWarning
        '
        Me.chkShowRationShotsWarning.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkShowRationShotsWarning.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.chkShowRationShotsWarning.Name = "chkShowRationShotsWarning"
        Me.chkShowRationShotsWarning.UseVisualStyleBackColor = True
        '
        'lblAutoCreateFirstRationShot
        '
        Me.lblAutoCreateFirstRationShot.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblAutoCreateFirstRationShot.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.lblAutoCreateFirstRationShot.Name = "lblAutoCreateFirstRationShot"
        Me.lblAutoCreateFirstRationShot.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblAutoCreateFirstRationShot.Text = "Automatically Create First Ration Shot"
        '
        'chkAutoCreateFirstRationShot
        '
        Me.chkAutoCreateFirstRationShot.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkAutoCreateFirstRationShot.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.chkAutoCreateFirstRationShot.Name = "chkAutoCreateFirstRationShot"
        Me.chkAutoCreateFirstRationShot.UseVisualStyleBackColor = True
        '
        'lblRationShotSound
        '
        Me.lblRationShotSound.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblRationShotSound.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.lblRationShotSound.Name = "lblRationShotSound"
        Me.lblRationShotSound.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblRationShotSound.Text = "Ration Shot Sound"
        '
        'cboRationShotSound
        '
        Me.cboRationShotSound.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboRationShotSound.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cboRationShotSound.Name = "cboRationShotSound"
        Me.cboRationShotSound.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'btnPlayRationShotSound
        '
        Me.btnPlayRationShotSound.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnPlayRationShotSound.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnPlayRationShotSound.Name = "btnPlayRationShotSound"
        Me.btnPlayRationShotSound.UseVisualStyleBackColor = True
        Me.btnPlayRationShotSound.Text = "Play Sound"
        '
        'tlpFeedsSettings
        '
        Me.tlpFeedsSettings.ColumnCount = 2
        Me.tlpFeedsSettings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpFeedsSettings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpFeedsSettings.Controls.Add(Me.chkAutoUpdateOptFCs, 0, 0)
        Me.tlpFeedsSettings.SetColumnSpan(Me.chkAutoUpdateOptFCs, 2)
        Me.tlpFeedsSettings.Controls.Add(Me.chkShowLastUpdateDateColumn, 0, 1)
        Me.tlpFeedsSettings.SetColumnSpan(Me.chkShowLastUpdateDateColumn, 2)
        Me.tlpFeedsSettings.Controls.Add(Me.chkAutoOverwriteExistingFeeds, 0, 2)
        Me.tlpFeedsSettings.SetColumnSpan(Me.chkAutoOverwriteExistingFeeds, 2)
        Me.tlpFeedsSettings.Controls.Add(Me.chkConfirmFeedRemoval, 0, 3)
        Me.tlpFeedsSettings.SetColumnSpan(Me.chkConfirmFeedRemoval, 2)
        Me.tlpFeedsSettings.Controls.Add(Me.chkConfirmFeedUnlocking, 0, 4)
        Me.tlpFeedsSettings.SetColumnSpan(Me.chkConfirmFeedUnlocking, 2)
        Me.tlpFeedsSettings.Controls.Add(Me.tlpFeedPasswords, 0, 5)
        Me.tlpFeedsSettings.SetColumnSpan(Me.tlpFeedPasswords, 2)
        Me.tlpFeedsSettings.Dock = System.Windows.Forms.DockStyle.Top
        Me.tlpFeedsSettings.Name = "tlpFeedsSettings"
        Me.tlpFeedsSettings.RowCount = 6
        Me.tlpFeedsSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.tlpFeedsSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.tlpFeedsSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.tlpFeedsSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.tlpFeedsSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.tlpFeedsSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 190.0!))
        Me.tlpFeedsSettings.Size = New System.Drawing.Size(682, 342)
        '
        'chkAutoUpdateOptFCs
        '
        Me.chkAutoUpdateOptFCs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkAutoUpdateOptFCs.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.chkAutoUpdateOptFCs.Name = "chkAutoUpdateOptFCs"
        Me.chkAutoUpdateOptFCs.UseVisualStyleBackColor = True
        Me.chkAutoUpdateOptFCs.Text = "Automatically Update Optimizer Feed Costs When Feed Costs Change"
        '
        'chkShowLastUpdateDateColumn
        '
        Me.chkShowLastUpdateDateColumn.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkShowLastUpdateDateColumn.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.chkShowLastUpdateDateColumn.Name = "chkShowLastUpdateDateColumn"
        Me.chkShowLastUpdateDateColumn.UseVisualStyleBackColor = True
        Me.chkShowLastUpdateDateColumn.Text = "Show Last Update Date Columns (Expanded Option Only)"
        '
        'chkAutoOverwriteExistingFeeds
        '
        Me.chkAutoOverwriteExistingFeeds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkAutoOverwriteExistingFeeds.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.chkAutoOverwriteExistingFeeds.Name = "chkAutoOverwriteExistingFeeds"
        Me.chkAutoOverwriteExistingFeeds.UseVisualStyleBackColor = True
        Me.chkAutoOverwriteExistingFeeds.Text = "Automatically Overwrite Existing Feeds on Transfer"
        '
        'chkConfirmFeedRemoval
        '
        Me.chkConfirmFeedRemoval.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkConfirmFeedRemoval.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.chkConfirmFeedRemoval.Name = "chkConfirmFeedRemoval"
        Me.chkConfirmFeedRemoval.UseVisualStyleBackColor = True
        Me.chkConfirmFeedRemoval.Text = "Confirm Feed Removal"
        '
        'chkConfirmFeedUnlocking
        '
        Me.chkConfirmFeedUnlocking.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkConfirmFeedUnlocking.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.chkConfirmFeedUnlocking.Name = "chkConfirmFeedUnlocking"
        Me.chkConfirmFeedUnlocking.UseVisualStyleBackColor = True
        Me.chkConfirmFeedUnlocking.Text = "Confirm Feed Unlocking"
        '
        'tlpFeedPasswords
        '
        Me.tlpFeedPasswords.ColumnCount = 2
        Me.tlpFeedPasswords.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpFeedPasswords.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpFeedPasswords.Controls.Add(Me.lblFeedPasswords, 0, 0)
        Me.tlpFeedPasswords.SetColumnSpan(Me.lblFeedPasswords, 2)
        Me.tlpFeedPasswords.Controls.Add(Me.lstFeedPasswords, 0, 1)
        Me.tlpFeedPasswords.SetColumnSpan(Me.lstFeedPasswords, 2)
        Me.tlpFeedPasswords.Controls.Add(Me.btnAddFeedPassword, 0, 2)
        Me.tlpFeedPasswords.Controls.Add(Me.btnRemoveFeedPassword, 1, 2)
        Me.tlpFeedPasswords.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpFeedPasswords.Name = "tlpFeedPasswords"
        Me.tlpFeedPasswords.RowCount = 3
        Me.tlpFeedPasswords.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.tlpFeedPasswords.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.tlpFeedPasswords.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        '
        'lstFeedPasswords
        '
        Me.lstFeedPasswords.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstFeedPasswords.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.lstFeedPasswords.Name = "lstFeedPasswords"
        Me.lstFeedPasswords.IntegralHeight = False
        '
        'SuperTabControlPanel3
        '
        Me.SuperTabControlPanel3.Controls.Add(Me.tlpFeeds)
        Me.SuperTabControlPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SuperTabControlPanel3.Name = "SuperTabControlPanel3"
        Me.SuperTabControlPanel3.TabItem = Me.stiFeeds
        '
        'stiFeeds
        '
        Me.stiFeeds.AttachedControl = Me.SuperTabControlPanel3
        Me.stiFeeds.GlobalItem = False
        Me.stiFeeds.Name = "stiFeeds"
        Me.stiFeeds.Text = "Feeds"
        '
        'SuperTabControlPanel9
        '
        Me.SuperTabControlPanel9.Controls.Add(Me.tlpRecipes)
        Me.SuperTabControlPanel9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SuperTabControlPanel9.Name = "SuperTabControlPanel9"
        Me.SuperTabControlPanel9.TabItem = Me.stiRecipesSettings
        '
        'stiRecipesSettings
        '
        Me.stiRecipesSettings.AttachedControl = Me.SuperTabControlPanel9
        Me.stiRecipesSettings.GlobalItem = False
        Me.stiRecipesSettings.Name = "stiRecipesSettings"
        Me.stiRecipesSettings.Text = "Recipes Settings"
        '
        'SuperTabControlPanel8
        '
        Me.SuperTabControlPanel8.Controls.Add(Me.tlpFeedsSettings)
        Me.SuperTabControlPanel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SuperTabControlPanel8.Name = "SuperTabControlPanel8"
        Me.SuperTabControlPanel8.TabItem = Me.stiFeedsSettings
    End Sub

End Class

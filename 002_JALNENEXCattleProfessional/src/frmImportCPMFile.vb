Partial Public Class frmImportCPMFile
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Owns commandCheckBox, which is created with this container, so disposing the container also
    ''' disposes that command.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    Private Const CHO_B3_kd_MAX As Integer = 15 ' Strict limits on CHO-B3_kd cattle parameter
    Private Const Prot_B3_kd_MAX As Integer = 50 ' Strict limits on Protein-B3_kd cattle parameter
    Private Const LipolysisRate_MAX As Integer = 1000

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim TipAppearance3 As FarPoint.Win.Spread.TipAppearance = New FarPoint.Win.Spread.TipAppearance()
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.tlpPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.txtRecipeName = New System.Windows.Forms.TextBox()
        Me.txtCattleName = New System.Windows.Forms.TextBox()
        Me.btnExit_with_AA_ConversionTool = New System.Windows.Forms.Button()
        Me.chkAcknowledgement = New System.Windows.Forms.CheckBox()
        Me.btnLoadCPMFile = New System.Windows.Forms.Button()
        Me.btnImport = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.prgImport = New System.Windows.Forms.ProgressBar()
        Me.grpFeeds = New System.Windows.Forms.GroupBox()
        Me.fpFeeds = New FarPoint.Win.Spread.FpSpread()
        Me.fpFeeds_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.lblCattleName = New System.Windows.Forms.Label()
        Me.lblRecipeName = New System.Windows.Forms.Label()
        Me.tlpLocationData = New System.Windows.Forms.TableLayoutPanel()
        Me.cboLocation = New System.Windows.Forms.ComboBox()
        Me.radExistingLocation = New System.Windows.Forms.RadioButton()
        Me.txtNewLocationName = New System.Windows.Forms.TextBox()
        Me.radNewLocation = New System.Windows.Forms.RadioButton()
        Me.lblLocationData = New System.Windows.Forms.Label()
        Me.commandCheckBox = New DevComponents.DotNetBar.Command(Me.components)
        Me.tlpPanel.SuspendLayout()
        Me.grpFeeds.SuspendLayout()
        CType(Me.fpFeeds, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpFeeds_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tlpLocationData.SuspendLayout()
        Me.SuspendLayout()
        '
        'OpenFileDialog
        '
        Me.OpenFileDialog.FileName = "OpenFileDialog1"
        '
        'tlpPanel
        '
        Me.tlpPanel.BackColor = System.Drawing.Color.Transparent
        Me.tlpPanel.ColumnCount = 2
        Me.tlpPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpPanel.Controls.Add(Me.txtRecipeName, 0, 5)
        Me.tlpPanel.Controls.Add(Me.txtCattleName, 0, 2)
        Me.tlpPanel.Controls.Add(Me.btnExit_with_AA_ConversionTool, 1, 11)
        Me.tlpPanel.Controls.Add(Me.chkAcknowledgement, 0, 9)
        Me.tlpPanel.Controls.Add(Me.btnLoadCPMFile, 0, 12)
        Me.tlpPanel.Controls.Add(Me.btnImport, 0, 11)
        Me.tlpPanel.Controls.Add(Me.btnExit, 1, 12)
        Me.tlpPanel.Controls.Add(Me.prgImport, 0, 8)
        Me.tlpPanel.Controls.Add(Me.grpFeeds, 0, 7)
        Me.tlpPanel.Controls.Add(Me.lblCattleName, 0, 1)
        Me.tlpPanel.Controls.Add(Me.lblRecipeName, 0, 4)
        Me.tlpPanel.Controls.Add(Me.tlpLocationData, 1, 1)
        Me.tlpPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpPanel.Location = New System.Drawing.Point(8, 8)
        Me.tlpPanel.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tlpPanel.Name = "tlpPanel"
        Me.tlpPanel.RowCount = 13
        Me.tlpPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.tlpPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tlpPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.tlpPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 175.0!))
        Me.tlpPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 15.0!))
        Me.tlpPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tlpPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tlpPanel.Size = New System.Drawing.Size(962, 729)
        Me.tlpPanel.TabIndex = 0
        '
        'txtRecipeName
        '
        Me.txtRecipeName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtRecipeName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRecipeName.Location = New System.Drawing.Point(30, 155)
        Me.txtRecipeName.Margin = New System.Windows.Forms.Padding(30, 5, 30, 5)
        Me.txtRecipeName.Name = "txtRecipeName"
        Me.txtRecipeName.Size = New System.Drawing.Size(421, 26)
        Me.txtRecipeName.TabIndex = 30
        '
        'txtCattleName
        '
        Me.txtCattleName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtCattleName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCattleName.Location = New System.Drawing.Point(30, 50)
        Me.txtCattleName.Margin = New System.Windows.Forms.Padding(30, 5, 30, 5)
        Me.txtCattleName.Name = "txtCattleName"
        Me.txtCattleName.Size = New System.Drawing.Size(421, 26)
        Me.txtCattleName.TabIndex = 28
        '
        'btnExit_with_AA_ConversionTool
        '
        Me.btnExit_with_AA_ConversionTool.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnExit_with_AA_ConversionTool.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExit_with_AA_ConversionTool.Location = New System.Drawing.Point(531, 634)
        Me.btnExit_with_AA_ConversionTool.Margin = New System.Windows.Forms.Padding(50, 5, 50, 5)
        Me.btnExit_with_AA_ConversionTool.Name = "btnExit_with_AA_ConversionTool"
        Me.btnExit_with_AA_ConversionTool.Size = New System.Drawing.Size(381, 40)
        Me.btnExit_with_AA_ConversionTool.TabIndex = 27
        Me.btnExit_with_AA_ConversionTool.Text = "Run Amino Acid Conversion Tool && Exit"
        Me.btnExit_with_AA_ConversionTool.UseVisualStyleBackColor = True
        '
        'chkAcknowledgement
        '
        Me.chkAcknowledgement.AutoSize = True
        Me.chkAcknowledgement.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tlpPanel.SetColumnSpan(Me.chkAcknowledgement, 2)
        Me.chkAcknowledgement.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkAcknowledgement.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAcknowledgement.Location = New System.Drawing.Point(10, 454)
        Me.chkAcknowledgement.Margin = New System.Windows.Forms.Padding(10, 15, 10, 5)
        Me.chkAcknowledgement.Name = "chkAcknowledgement"
        Me.chkAcknowledgement.Size = New System.Drawing.Size(942, 155)
        Me.chkAcknowledgement.TabIndex = 26
        Me.chkAcknowledgement.Text = "CheckBox1"
        Me.chkAcknowledgement.UseVisualStyleBackColor = True
        '
        'btnLoadCPMFile
        '
        Me.btnLoadCPMFile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnLoadCPMFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLoadCPMFile.Location = New System.Drawing.Point(50, 684)
        Me.btnLoadCPMFile.Margin = New System.Windows.Forms.Padding(50, 5, 50, 5)
        Me.btnLoadCPMFile.Name = "btnLoadCPMFile"
        Me.btnLoadCPMFile.Size = New System.Drawing.Size(381, 40)
        Me.btnLoadCPMFile.TabIndex = 13
        Me.btnLoadCPMFile.Text = "Open CPM File to Import"
        Me.btnLoadCPMFile.UseVisualStyleBackColor = True
        '
        'btnImport
        '
        Me.btnImport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnImport.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImport.Location = New System.Drawing.Point(50, 634)
        Me.btnImport.Margin = New System.Windows.Forms.Padding(50, 5, 50, 5)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(381, 40)
        Me.btnImport.TabIndex = 14
        Me.btnImport.Text = "Add CPM Group to Farm"
        Me.btnImport.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        Me.btnExit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExit.Location = New System.Drawing.Point(531, 684)
        Me.btnExit.Margin = New System.Windows.Forms.Padding(50, 5, 50, 5)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(381, 40)
        Me.btnExit.TabIndex = 15
        Me.btnExit.Text = "Exit"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'prgImport
        '
        Me.tlpPanel.SetColumnSpan(Me.prgImport, 2)
        Me.prgImport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.prgImport.Location = New System.Drawing.Point(3, 423)
        Me.prgImport.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.prgImport.Name = "prgImport"
        Me.prgImport.Size = New System.Drawing.Size(956, 12)
        Me.prgImport.TabIndex = 17
        '
        'grpFeeds
        '
        Me.tlpPanel.SetColumnSpan(Me.grpFeeds, 2)
        Me.grpFeeds.Controls.Add(Me.fpFeeds)
        Me.grpFeeds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpFeeds.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpFeeds.Location = New System.Drawing.Point(4, 200)
        Me.grpFeeds.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.grpFeeds.Name = "grpFeeds"
        Me.grpFeeds.Padding = New System.Windows.Forms.Padding(8)
        Me.grpFeeds.Size = New System.Drawing.Size(954, 214)
        Me.grpFeeds.TabIndex = 16
        Me.grpFeeds.TabStop = False
        Me.grpFeeds.Text = "Feeds"
        '
        'fpFeeds
        '
        Me.fpFeeds.AccessibleDescription = ""
        Me.fpFeeds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fpFeeds.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fpFeeds.Location = New System.Drawing.Point(8, 27)
        Me.fpFeeds.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.fpFeeds.Name = "fpFeeds"
        Me.fpFeeds.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.fpFeeds_Sheet1})
        Me.fpFeeds.Size = New System.Drawing.Size(938, 179)
        Me.fpFeeds.TabIndex = 0
        TipAppearance3.BackColor = System.Drawing.SystemColors.Info
        TipAppearance3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        TipAppearance3.ForeColor = System.Drawing.SystemColors.InfoText
        Me.fpFeeds.TextTipAppearance = TipAppearance3
        '
        'fpFeeds_Sheet1
        '
        Me.fpFeeds_Sheet1.Reset()
        Me.fpFeeds_Sheet1.SheetName = "Sheet1"
        Me.fpFeeds_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.fpFeeds_Sheet1.ColumnHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.fpFeeds_Sheet1.RowHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.fpFeeds_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'lblCattleName
        '
        Me.lblCattleName.AutoSize = True
        Me.lblCattleName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCattleName.Location = New System.Drawing.Point(5, 10)
        Me.lblCattleName.Margin = New System.Windows.Forms.Padding(5)
        Me.lblCattleName.Name = "lblCattleName"
        Me.lblCattleName.Size = New System.Drawing.Size(471, 30)
        Me.lblCattleName.TabIndex = 29
        Me.lblCattleName.Text = "Cattle Name"
        Me.lblCattleName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRecipeName
        '
        Me.lblRecipeName.AutoSize = True
        Me.lblRecipeName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblRecipeName.Location = New System.Drawing.Point(5, 115)
        Me.lblRecipeName.Margin = New System.Windows.Forms.Padding(5)
        Me.lblRecipeName.Name = "lblRecipeName"
        Me.lblRecipeName.Size = New System.Drawing.Size(471, 30)
        Me.lblRecipeName.TabIndex = 31
        Me.lblRecipeName.Text = "Recipe Name"
        Me.lblRecipeName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tlpLocationData
        '
        Me.tlpLocationData.ColumnCount = 1
        Me.tlpLocationData.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpLocationData.Controls.Add(Me.cboLocation, 0, 5)
        Me.tlpLocationData.Controls.Add(Me.radExistingLocation, 0, 4)
        Me.tlpLocationData.Controls.Add(Me.txtNewLocationName, 0, 2)
        Me.tlpLocationData.Controls.Add(Me.radNewLocation, 0, 1)
        Me.tlpLocationData.Controls.Add(Me.lblLocationData, 0, 0)
        Me.tlpLocationData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpLocationData.Location = New System.Drawing.Point(481, 5)
        Me.tlpLocationData.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpLocationData.Name = "tlpLocationData"
        Me.tlpLocationData.RowCount = 6
        Me.tlpPanel.SetRowSpan(Me.tlpLocationData, 5)
        Me.tlpLocationData.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpLocationData.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpLocationData.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.tlpLocationData.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.tlpLocationData.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpLocationData.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.tlpLocationData.Size = New System.Drawing.Size(481, 185)
        Me.tlpLocationData.TabIndex = 32
        '
        'cboLocation
        '
        Me.cboLocation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLocation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboLocation.FormattingEnabled = True
        Me.cboLocation.Location = New System.Drawing.Point(30, 150)
        Me.cboLocation.Margin = New System.Windows.Forms.Padding(30, 5, 30, 1)
        Me.cboLocation.Name = "cboLocation"
        Me.cboLocation.Size = New System.Drawing.Size(421, 28)
        Me.cboLocation.TabIndex = 9
        '
        'radExistingLocation
        '
        Me.radExistingLocation.AutoSize = True
        Me.radExistingLocation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radExistingLocation.Location = New System.Drawing.Point(28, 120)
        Me.radExistingLocation.Margin = New System.Windows.Forms.Padding(28, 5, 4, 5)
        Me.radExistingLocation.Name = "radExistingLocation"
        Me.radExistingLocation.Size = New System.Drawing.Size(191, 20)
        Me.radExistingLocation.TabIndex = 8
        Me.radExistingLocation.Text = "Use Existing Barn/Lot:"
        Me.radExistingLocation.UseVisualStyleBackColor = True
        '
        'txtNewLocationName
        '
        Me.txtNewLocationName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtNewLocationName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNewLocationName.Location = New System.Drawing.Point(30, 75)
        Me.txtNewLocationName.Margin = New System.Windows.Forms.Padding(30, 5, 30, 1)
        Me.txtNewLocationName.Name = "txtNewLocationName"
        Me.txtNewLocationName.Size = New System.Drawing.Size(421, 26)
        Me.txtNewLocationName.TabIndex = 7
        '
        'radNewLocation
        '
        Me.radNewLocation.AutoSize = True
        Me.radNewLocation.Checked = True
        Me.radNewLocation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radNewLocation.Location = New System.Drawing.Point(28, 45)
        Me.radNewLocation.Margin = New System.Windows.Forms.Padding(28, 5, 4, 5)
        Me.radNewLocation.Name = "radNewLocation"
        Me.radNewLocation.Size = New System.Drawing.Size(234, 20)
        Me.radNewLocation.TabIndex = 6
        Me.radNewLocation.TabStop = True
        Me.radNewLocation.Text = "Create New Barn/Lot Called:"
        Me.radNewLocation.UseVisualStyleBackColor = True
        '
        'lblLocationData
        '
        Me.lblLocationData.AutoSize = True
        Me.lblLocationData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblLocationData.Location = New System.Drawing.Point(5, 5)
        Me.lblLocationData.Margin = New System.Windows.Forms.Padding(5)
        Me.lblLocationData.Name = "lblLocationData"
        Me.lblLocationData.Size = New System.Drawing.Size(471, 30)
        Me.lblLocationData.TabIndex = 0
        Me.lblLocationData.Text = "Barn/Lot Data"
        Me.lblLocationData.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'commandCheckBox
        '
        Me.commandCheckBox.Name = "commandCheckBox"
        Me.commandCheckBox.Text = "Don't show this message again."
        '
        'frmImportCPMFile
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(978, 745)
        Me.Controls.Add(Me.tlpPanel)
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(1000, 800)
        Me.Name = "frmImportCPMFile"
        Me.Padding = New System.Windows.Forms.Padding(8)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Import CPM Files"
        Me.tlpPanel.ResumeLayout(False)
        Me.tlpPanel.PerformLayout()
        Me.grpFeeds.ResumeLayout(False)
        CType(Me.fpFeeds, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpFeeds_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tlpLocationData.ResumeLayout(False)
        Me.tlpLocationData.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    ''' <summary>
    ''' Row 7, which holds grpFeeds, is the only percent-sized row, so it takes all leftover height:
    ''' 729 minus the 505 px of absolute rows leaves 224 px, which is grpFeeds' 214 px plus its 5 px
    ''' top and bottom margins.
    ''' </summary>
    Friend WithEvents tlpPanel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnLoadCPMFile As System.Windows.Forms.Button
    Friend WithEvents btnImport As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents grpFeeds As System.Windows.Forms.GroupBox
    Friend WithEvents fpFeeds As FarPoint.Win.Spread.FpSpread
    ''' <summary>
    ''' This is the only sheet in fpFeeds; ReferenceStyle is set twice, and the later A1 setting
    ''' wins.
    ''' </summary>
    Friend WithEvents fpFeeds_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents prgImport As System.Windows.Forms.ProgressBar
    Private WithEvents commandCheckBox As DevComponents.DotNetBar.Command
    ''' <summary>
    ''' Row 9 is 175 px high, and CheckAlign MiddleRight puts the box right of the text.
    ''' </summary>
    Friend WithEvents chkAcknowledgement As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' The doubled ampersand shows one literal ampersand rather than marking an access key.
    ''' </summary>
    Friend WithEvents btnExit_with_AA_ConversionTool As System.Windows.Forms.Button
    Friend WithEvents txtRecipeName As System.Windows.Forms.TextBox
    Friend WithEvents txtCattleName As System.Windows.Forms.TextBox
    Friend WithEvents lblCattleName As System.Windows.Forms.Label
    Friend WithEvents lblRecipeName As System.Windows.Forms.Label
    ''' <summary>
    ''' Spans tlpPanel rows 1 to 5, which add up to 40+40+25+40+40 = 185 px, its own height.
    ''' </summary>
    Friend WithEvents tlpLocationData As TableLayoutPanel
    Friend WithEvents lblLocationData As Label
    ''' <summary>
    ''' Checked at design time, so a new barn/lot is the default choice until the user picks an
    ''' existing one.
    ''' </summary>
    Friend WithEvents radNewLocation As RadioButton
    Friend WithEvents txtNewLocationName As TextBox
    ''' <summary>
    ''' Shares tlpLocationData with radNewLocation, so checking one clears the other.
    ''' </summary>
    Friend WithEvents radExistingLocation As RadioButton
    ''' <summary>
    ''' DropDownList style limits the choice to barns/lots already in the list; the user cannot type
    ''' a name here.
    ''' </summary>
    Friend WithEvents cboLocation As ComboBox
End Class

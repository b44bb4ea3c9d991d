<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMultiGroupReport
    Inherits frmReportOptions

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.radFeedReqs = New System.Windows.Forms.RadioButton()
        Me.radExcretion = New System.Windows.Forms.RadioButton()
        Me.lblGroups = New System.Windows.Forms.Label()
        Me.clbGroups = New System.Windows.Forms.CheckedListBox()
        Me.lblLocations = New System.Windows.Forms.Label()
        Me.clbLocations = New System.Windows.Forms.CheckedListBox()
        Me.chkByGroup = New System.Windows.Forms.CheckBox()
        Me.chkByLocation = New System.Windows.Forms.CheckBox()
        Me.chkByFarm = New System.Windows.Forms.CheckBox()
        Me.lblTimeIncr = New System.Windows.Forms.Label()
        Me.cboTimeIncr = New System.Windows.Forms.ComboBox()
        Me.lblFeedBasis = New System.Windows.Forms.Label()
        Me.cboFeedBasis = New System.Windows.Forms.ComboBox()
        Me.chkPerKG = New System.Windows.Forms.CheckBox()
        Me.chkShowCosts = New System.Windows.Forms.CheckBox()
        Me.chkOneAnimal = New System.Windows.Forms.CheckBox()
        Me.ProgressBar = New System.Windows.Forms.ProgressBar()
        Me.SuspendLayout()
        '
        'radFeedReqs
        '
        Me.radFeedReqs.Location = New System.Drawing.Point(20, 12)
        Me.radFeedReqs.Size = New System.Drawing.Size(250, 20)
        Me.radFeedReqs.Name = "radFeedReqs"
        Me.radFeedReqs.Checked = True
        Me.radFeedReqs.AutoSize = True
        '
        'radExcretion
        '
        Me.radExcretion.Location = New System.Drawing.Point(280, 12)
        Me.radExcretion.Size = New System.Drawing.Size(250, 20)
        Me.radExcretion.Name = "radExcretion"
        Me.radExcretion.AutoSize = True
        '
        'lblGroups
        '
        Me.lblGroups.Location = New System.Drawing.Point(20, 42)
        Me.lblGroups.Size = New System.Drawing.Size(250, 18)
        Me.lblGroups.Name = "lblGroups"
        Me.lblGroups.AutoSize = True
        '
        'clbGroups
        '
        Me.clbGroups.Location = New System.Drawing.Point(20, 62)
        Me.clbGroups.Size = New System.Drawing.Size(250, 200)
        Me.clbGroups.Name = "clbGroups"
        Me.clbGroups.CheckOnClick = True
        Me.clbGroups.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Bottom, System.Windows.Forms.AnchorStyles)
        '
        'lblLocations
        '
        Me.lblLocations.Location = New System.Drawing.Point(290, 42)
        Me.lblLocations.Size = New System.Drawing.Size(250, 18)
        Me.lblLocations.Name = "lblLocations"
        Me.lblLocations.AutoSize = True
        '
        'clbLocations
        '
        Me.clbLocations.Location = New System.Drawing.Point(290, 62)
        Me.clbLocations.Size = New System.Drawing.Size(250, 200)
        Me.clbLocations.Name = "clbLocations"
        Me.clbLocations.CheckOnClick = True
        Me.clbLocations.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Bottom, System.Windows.Forms.AnchorStyles)
        '
        'chkByGroup
        '
        Me.chkByGroup.Location = New System.Drawing.Point(20, 275)
        Me.chkByGroup.Size = New System.Drawing.Size(160, 20)
        Me.chkByGroup.Name = "chkByGroup"
        Me.chkByGroup.Checked = True
        Me.chkByGroup.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.chkByGroup.AutoSize = True
        '
        'chkByLocation
        '
        Me.chkByLocation.Location = New System.Drawing.Point(190, 275)
        Me.chkByLocation.Size = New System.Drawing.Size(160, 20)
        Me.chkByLocation.Name = "chkByLocation"
        Me.chkByLocation.Checked = True
        Me.chkByLocation.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.chkByLocation.AutoSize = True
        '
        'chkByFarm
        '
        Me.chkByFarm.Location = New System.Drawing.Point(360, 275)
        Me.chkByFarm.Size = New System.Drawing.Size(160, 20)
        Me.chkByFarm.Name = "chkByFarm"
        Me.chkByFarm.Checked = True
        Me.chkByFarm.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.chkByFarm.AutoSize = True
        '
        'lblTimeIncr
        '
        Me.lblTimeIncr.Location = New System.Drawing.Point(20, 307)
        Me.lblTimeIncr.Size = New System.Drawing.Size(150, 20)
        Me.lblTimeIncr.Name = "lblTimeIncr"
        Me.lblTimeIncr.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.lblTimeIncr.AutoSize = True
        '
        'cboTimeIncr
        '
        Me.cboTimeIncr.Location = New System.Drawing.Point(180, 305)
        Me.cboTimeIncr.Size = New System.Drawing.Size(150, 22)
        Me.cboTimeIncr.Name = "cboTimeIncr"
        Me.cboTimeIncr.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTimeIncr.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        '
        'lblFeedBasis
        '
        Me.lblFeedBasis.Location = New System.Drawing.Point(20, 337)
        Me.lblFeedBasis.Size = New System.Drawing.Size(150, 20)
        Me.lblFeedBasis.Name = "lblFeedBasis"
        Me.lblFeedBasis.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.lblFeedBasis.AutoSize = True
        '
        'cboFeedBasis
        '
        Me.cboFeedBasis.Location = New System.Drawing.Point(180, 335)
        Me.cboFeedBasis.Size = New System.Drawing.Size(150, 22)
        Me.cboFeedBasis.Name = "cboFeedBasis"
        Me.cboFeedBasis.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFeedBasis.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        '
        'chkPerKG
        '
        Me.chkPerKG.Location = New System.Drawing.Point(20, 367)
        Me.chkPerKG.Size = New System.Drawing.Size(520, 20)
        Me.chkPerKG.Name = "chkPerKG"
        Me.chkPerKG.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.chkPerKG.AutoSize = True
        '
        'chkShowCosts
        '
        Me.chkShowCosts.Location = New System.Drawing.Point(20, 392)
        Me.chkShowCosts.Size = New System.Drawing.Size(250, 20)
        Me.chkShowCosts.Name = "chkShowCosts"
        Me.chkShowCosts.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.chkShowCosts.AutoSize = True
        '
        'chkOneAnimal
        '
        Me.chkOneAnimal.Location = New System.Drawing.Point(290, 392)
        Me.chkOneAnimal.Size = New System.Drawing.Size(250, 20)
        Me.chkOneAnimal.Name = "chkOneAnimal"
        Me.chkOneAnimal.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.chkOneAnimal.AutoSize = True
        '
        'ProgressBar
        '
        Me.ProgressBar.Location = New System.Drawing.Point(20, 410)
        Me.ProgressBar.Size = New System.Drawing.Size(300, 16)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Visible = False
        Me.ProgressBar.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        '
        'frmMultiGroupReport
        '
        Me.ClientSize = New System.Drawing.Size(560, 470)
        Me.Controls.Add(Me.radFeedReqs)
        Me.Controls.Add(Me.radExcretion)
        Me.Controls.Add(Me.lblGroups)
        Me.Controls.Add(Me.clbGroups)
        Me.Controls.Add(Me.lblLocations)
        Me.Controls.Add(Me.clbLocations)
        Me.Controls.Add(Me.chkByGroup)
        Me.Controls.Add(Me.chkByLocation)
        Me.Controls.Add(Me.chkByFarm)
        Me.Controls.Add(Me.lblTimeIncr)
        Me.Controls.Add(Me.cboTimeIncr)
        Me.Controls.Add(Me.lblFeedBasis)
        Me.Controls.Add(Me.cboFeedBasis)
        Me.Controls.Add(Me.chkPerKG)
        Me.Controls.Add(Me.chkShowCosts)
        Me.Controls.Add(Me.chkOneAnimal)
        Me.Controls.Add(Me.ProgressBar)
        Me.Name = "frmMultiGroupReport"
        Me.Text = "Multi-Group Report"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents radFeedReqs As System.Windows.Forms.RadioButton
    Friend WithEvents radExcretion As System.Windows.Forms.RadioButton
    Friend WithEvents lblGroups As System.Windows.Forms.Label
    Friend WithEvents clbGroups As System.Windows.Forms.CheckedListBox
    Friend WithEvents lblLocations As System.Windows.Forms.Label
    Friend WithEvents clbLocations As System.Windows.Forms.CheckedListBox
    Friend WithEvents chkByGroup As System.Windows.Forms.CheckBox
    Friend WithEvents chkByLocation As System.Windows.Forms.CheckBox
    Friend WithEvents chkByFarm As System.Windows.Forms.CheckBox
    Friend WithEvents lblTimeIncr As System.Windows.Forms.Label
    Friend WithEvents cboTimeIncr As System.Windows.Forms.ComboBox
    Friend WithEvents lblFeedBasis As System.Windows.Forms.Label
    Friend WithEvents cboFeedBasis As System.Windows.Forms.ComboBox
    Friend WithEvents chkPerKG As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowCosts As System.Windows.Forms.CheckBox
    Friend WithEvents chkOneAnimal As System.Windows.Forms.CheckBox
    Friend WithEvents ProgressBar As System.Windows.Forms.ProgressBar
End Class

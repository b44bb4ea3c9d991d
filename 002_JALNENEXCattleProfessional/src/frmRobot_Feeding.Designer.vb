<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmRobot_Feeding
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRobot_Feeding))
        Me.tlpRobotFeeding = New System.Windows.Forms.TableLayoutPanel()
        Me.fpRecipe = New FarPoint.Win.Spread.FpSpread(FarPoint.Win.Spread.LegacyBehaviors.None, resources.GetObject("tlpRobotFeeding.Controls"))
        Me.fpRobotSimSettings = New FarPoint.Win.Spread.FpSpread(FarPoint.Win.Spread.LegacyBehaviors.None, resources.GetObject("tlpRobotFeeding.Controls1"))
        Me.fpOutputs = New FarPoint.Win.Spread.FpSpread(FarPoint.Win.Spread.LegacyBehaviors.None, resources.GetObject("tlpRobotFeeding.Controls2"))
        Me.tlpRobotFeedingSettings = New System.Windows.Forms.TableLayoutPanel()
        Me.lblRobotPellet = New System.Windows.Forms.Label()
        Me.lblRecipe = New System.Windows.Forms.Label()
        Me.lblCattle = New System.Windows.Forms.Label()
        Me.cboRecipe = New System.Windows.Forms.ComboBox()
        Me.cboFedTo = New System.Windows.Forms.ComboBox()
        Me.cboPellet = New System.Windows.Forms.ComboBox()
        Me.tcGraph = New System.Windows.Forms.TabControl()
        Me.tpIntakes = New System.Windows.Forms.TabPage()
        Me.c1ChartEstimatedIntakes = New C1.Win.C1Chart.C1Chart()
        Me.tpOutputs = New System.Windows.Forms.TabPage()
        Me.tlpGraph2 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblYAxis = New System.Windows.Forms.Label()
        Me.cboGraphOutput = New System.Windows.Forms.ComboBox()
        Me.C1ChartOutput = New C1.Win.C1Chart.C1Chart()
        Me.tlpRobotFeeding.SuspendLayout()
        CType(Me.fpRecipe, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpRobotSimSettings, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpOutputs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tlpRobotFeedingSettings.SuspendLayout()
        Me.tcGraph.SuspendLayout()
        Me.tpIntakes.SuspendLayout()
        CType(Me.c1ChartEstimatedIntakes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpOutputs.SuspendLayout()
        Me.tlpGraph2.SuspendLayout()
        CType(Me.C1ChartOutput, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tlpRobotFeeding
        '
        Me.tlpRobotFeeding.ColumnCount = 5
        Me.tlpRobotFeeding.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.tlpRobotFeeding.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpRobotFeeding.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 488.0!))
        Me.tlpRobotFeeding.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpRobotFeeding.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.tlpRobotFeeding.Controls.Add(Me.fpRecipe, 1, 3)
        Me.tlpRobotFeeding.Controls.Add(Me.fpRobotSimSettings, 2, 1)
        Me.tlpRobotFeeding.Controls.Add(Me.fpOutputs, 2, 3)
        Me.tlpRobotFeeding.Controls.Add(Me.tlpRobotFeedingSettings, 1, 1)
        Me.tlpRobotFeeding.Controls.Add(Me.tcGraph, 3, 1)
        Me.tlpRobotFeeding.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpRobotFeeding.Location = New System.Drawing.Point(0, 0)
        Me.tlpRobotFeeding.Name = "tlpRobotFeeding"
        Me.tlpRobotFeeding.RowCount = 6
        Me.tlpRobotFeeding.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.tlpRobotFeeding.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 245.0!))
        Me.tlpRobotFeeding.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpRobotFeeding.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpRobotFeeding.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpRobotFeeding.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.tlpRobotFeeding.Size = New System.Drawing.Size(1782, 984)
        Me.tlpRobotFeeding.TabIndex = 0
        '
        'fpRecipe
        '
        Me.fpRecipe.AccessibleDescription = "fpRations, Sheet1, Row 0, Column 0"
        Me.fpRecipe.BackColor = System.Drawing.SystemColors.Control
        Me.fpRecipe.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fpRecipe.Location = New System.Drawing.Point(13, 278)
        Me.fpRecipe.Name = "fpRecipe"
        Me.fpRecipe.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tlpRobotFeeding.SetRowSpan(Me.fpRecipe, 2)
        Me.fpRecipe.Size = New System.Drawing.Size(631, 692)
        Me.fpRecipe.TabIndex = 1
        '
        'fpRobotSimSettings
        '
        Me.fpRobotSimSettings.AccessibleDescription = "fpRobotSimSettings, Sheet1, Row 0, Column 0"
        Me.fpRobotSimSettings.BackColor = System.Drawing.SystemColors.Control
        Me.fpRobotSimSettings.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fpRobotSimSettings.Location = New System.Drawing.Point(650, 13)
        Me.fpRobotSimSettings.Name = "fpRobotSimSettings"
        Me.fpRobotSimSettings.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fpRobotSimSettings.Size = New System.Drawing.Size(482, 239)
        Me.fpRobotSimSettings.TabIndex = 2
        '
        'fpOutputs
        '
        Me.fpOutputs.AccessibleDescription = "fpOutputs, Sheet1, Row 0, Column 0"
        Me.fpOutputs.BackColor = System.Drawing.SystemColors.Control
        Me.tlpRobotFeeding.SetColumnSpan(Me.fpOutputs, 2)
        Me.fpOutputs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fpOutputs.Location = New System.Drawing.Point(650, 278)
        Me.fpOutputs.Name = "fpOutputs"
        Me.fpOutputs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tlpRobotFeeding.SetRowSpan(Me.fpOutputs, 2)
        Me.fpOutputs.Size = New System.Drawing.Size(1119, 692)
        Me.fpOutputs.TabIndex = 3
        '
        'tlpRobotFeedingSettings
        '
        Me.tlpRobotFeedingSettings.ColumnCount = 2
        Me.tlpRobotFeedingSettings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 99.0!))
        Me.tlpRobotFeedingSettings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpRobotFeedingSettings.Controls.Add(Me.lblRobotPellet, 0, 2)
        Me.tlpRobotFeedingSettings.Controls.Add(Me.lblRecipe, 0, 0)
        Me.tlpRobotFeedingSettings.Controls.Add(Me.lblCattle, 0, 1)
        Me.tlpRobotFeedingSettings.Controls.Add(Me.cboRecipe, 1, 0)
        Me.tlpRobotFeedingSettings.Controls.Add(Me.cboFedTo, 1, 1)
        Me.tlpRobotFeedingSettings.Controls.Add(Me.cboPellet, 1, 2)
        Me.tlpRobotFeedingSettings.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpRobotFeedingSettings.Location = New System.Drawing.Point(13, 13)
        Me.tlpRobotFeedingSettings.Name = "tlpRobotFeedingSettings"
        Me.tlpRobotFeedingSettings.RowCount = 3
        Me.tlpRobotFeedingSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpRobotFeedingSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpRobotFeedingSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpRobotFeedingSettings.Size = New System.Drawing.Size(631, 239)
        Me.tlpRobotFeedingSettings.TabIndex = 4
        '
        'lblRobotPellet
        '
        Me.lblRobotPellet.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblRobotPellet.AutoSize = True
        Me.lblRobotPellet.Location = New System.Drawing.Point(7, 190)
        Me.lblRobotPellet.Name = "lblRobotPellet"
        Me.lblRobotPellet.Size = New System.Drawing.Size(85, 17)
        Me.lblRobotPellet.TabIndex = 4
        Me.lblRobotPellet.Text = "Concentrate"
        '
        'lblRecipe
        '
        Me.lblRecipe.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblRecipe.AutoSize = True
        Me.lblRecipe.Location = New System.Drawing.Point(23, 31)
        Me.lblRecipe.Name = "lblRecipe"
        Me.lblRecipe.Size = New System.Drawing.Size(52, 17)
        Me.lblRecipe.TabIndex = 0
        Me.lblRecipe.Text = "Recipe"
        '
        'lblCattle
        '
        Me.lblCattle.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblCattle.AutoSize = True
        Me.lblCattle.Location = New System.Drawing.Point(27, 110)
        Me.lblCattle.Name = "lblCattle"
        Me.lblCattle.Size = New System.Drawing.Size(44, 17)
        Me.lblCattle.TabIndex = 1
        Me.lblCattle.Text = "Cattle"
        '
        'cboRecipe
        '
        Me.cboRecipe.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboRecipe.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRecipe.FormattingEnabled = True
        Me.cboRecipe.Location = New System.Drawing.Point(102, 27)
        Me.cboRecipe.Name = "cboRecipe"
        Me.cboRecipe.Size = New System.Drawing.Size(526, 24)
        Me.cboRecipe.TabIndex = 2
        '
        'cboFedTo
        '
        Me.cboFedTo.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboFedTo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFedTo.FormattingEnabled = True
        Me.cboFedTo.Location = New System.Drawing.Point(102, 106)
        Me.cboFedTo.Name = "cboFedTo"
        Me.cboFedTo.Size = New System.Drawing.Size(526, 24)
        Me.cboFedTo.TabIndex = 3
        '
        'cboPellet
        '
        Me.cboPellet.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboPellet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPellet.FormattingEnabled = True
        Me.cboPellet.Location = New System.Drawing.Point(102, 186)
        Me.cboPellet.Name = "cboPellet"
        Me.cboPellet.Size = New System.Drawing.Size(526, 24)
        Me.cboPellet.TabIndex = 5
        '
        'tcGraph
        '
        Me.tcGraph.Controls.Add(Me.tpIntakes)
        Me.tcGraph.Controls.Add(Me.tpOutputs)
        Me.tcGraph.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcGraph.Location = New System.Drawing.Point(1138, 13)
        Me.tcGraph.Name = "tcGraph"
        Me.tcGraph.SelectedIndex = 0
        Me.tcGraph.Size = New System.Drawing.Size(631, 239)
        Me.tcGraph.TabIndex = 6
        '
        'tpIntakes
        '
        Me.tpIntakes.Controls.Add(Me.c1ChartEstimatedIntakes)
        Me.tpIntakes.Location = New System.Drawing.Point(4, 25)
        Me.tpIntakes.Name = "tpIntakes"
        Me.tpIntakes.Padding = New System.Windows.Forms.Padding(3)
        Me.tpIntakes.Size = New System.Drawing.Size(623, 210)
        Me.tpIntakes.TabIndex = 0
        Me.tpIntakes.Text = "Estimated Intakes"
        Me.tpIntakes.UseVisualStyleBackColor = True
        '
        'c1ChartEstimatedIntakes
        '
        Me.c1ChartEstimatedIntakes.BackColor = System.Drawing.Color.Transparent
        Me.c1ChartEstimatedIntakes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.c1ChartEstimatedIntakes.Location = New System.Drawing.Point(3, 3)
        Me.c1ChartEstimatedIntakes.Name = "c1ChartEstimatedIntakes"
        Me.c1ChartEstimatedIntakes.PropBag = resources.GetString("c1ChartEstimatedIntakes.PropBag")
        Me.c1ChartEstimatedIntakes.Size = New System.Drawing.Size(617, 204)
        Me.c1ChartEstimatedIntakes.TabIndex = 6
        '
        'tpOutputs
        '
        Me.tpOutputs.Controls.Add(Me.tlpGraph2)
        Me.tpOutputs.Location = New System.Drawing.Point(4, 25)
        Me.tpOutputs.Name = "tpOutputs"
        Me.tpOutputs.Padding = New System.Windows.Forms.Padding(3)
        Me.tpOutputs.Size = New System.Drawing.Size(623, 210)
        Me.tpOutputs.TabIndex = 1
        Me.tpOutputs.Text = "Outputs"
        Me.tpOutputs.UseVisualStyleBackColor = True
        '
        'tlpGraph2
        '
        Me.tlpGraph2.ColumnCount = 2
        Me.tlpGraph2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 75.0!))
        Me.tlpGraph2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpGraph2.Controls.Add(Me.lblYAxis, 0, 1)
        Me.tlpGraph2.Controls.Add(Me.cboGraphOutput, 1, 1)
        Me.tlpGraph2.Controls.Add(Me.C1ChartOutput, 0, 0)
        Me.tlpGraph2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpGraph2.Location = New System.Drawing.Point(3, 3)
        Me.tlpGraph2.Name = "tlpGraph2"
        Me.tlpGraph2.RowCount = 2
        Me.tlpGraph2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpGraph2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpGraph2.Size = New System.Drawing.Size(617, 204)
        Me.tlpGraph2.TabIndex = 0
        '
        'lblYAxis
        '
        Me.lblYAxis.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblYAxis.AutoSize = True
        Me.lblYAxis.Location = New System.Drawing.Point(12, 180)
        Me.lblYAxis.Name = "lblYAxis"
        Me.lblYAxis.Size = New System.Drawing.Size(51, 17)
        Me.lblYAxis.TabIndex = 0
        Me.lblYAxis.Text = "Output"
        '
        'cboGraphOutput
        '
        Me.cboGraphOutput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboGraphOutput.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGraphOutput.FormattingEnabled = True
        Me.cboGraphOutput.Location = New System.Drawing.Point(78, 177)
        Me.cboGraphOutput.Name = "cboGraphOutput"
        Me.cboGraphOutput.Size = New System.Drawing.Size(536, 24)
        Me.cboGraphOutput.TabIndex = 1
        '
        'C1ChartOutput
        '
        Me.C1ChartOutput.BackColor = System.Drawing.Color.Transparent
        Me.tlpGraph2.SetColumnSpan(Me.C1ChartOutput, 2)
        Me.C1ChartOutput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1ChartOutput.Location = New System.Drawing.Point(3, 3)
        Me.C1ChartOutput.Name = "C1ChartOutput"
        Me.C1ChartOutput.PropBag = resources.GetString("C1ChartOutput.PropBag")
        Me.C1ChartOutput.Size = New System.Drawing.Size(611, 168)
        Me.C1ChartOutput.TabIndex = 2
        '
        'frmRobot_Feeding
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(1782, 984)
        Me.Controls.Add(Me.tlpRobotFeeding)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(1400, 700)
        Me.Name = "frmRobot_Feeding"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Component/Robot Feeding"
        Me.tlpRobotFeeding.ResumeLayout(False)
        CType(Me.fpRecipe, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpRobotSimSettings, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpOutputs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tlpRobotFeedingSettings.ResumeLayout(False)
        Me.tlpRobotFeedingSettings.PerformLayout()
        Me.tcGraph.ResumeLayout(False)
        Me.tpIntakes.ResumeLayout(False)
        CType(Me.c1ChartEstimatedIntakes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpOutputs.ResumeLayout(False)
        Me.tlpGraph2.ResumeLayout(False)
        Me.tlpGraph2.PerformLayout()
        CType(Me.C1ChartOutput, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents tlpRobotFeeding As TableLayoutPanel
    Friend WithEvents fpRobotSimSettings As FarPoint.Win.Spread.FpSpread
    Friend WithEvents tlpRobotFeedingSettings As TableLayoutPanel
    Friend WithEvents lblRecipe As Label
    Friend WithEvents lblCattle As Label
    Friend WithEvents cboRecipe As ComboBox
    Friend WithEvents cboFedTo As ComboBox
    Friend WithEvents fpRecipe As FarPoint.Win.Spread.FpSpread

    Friend WithEvents fpOutputs As FarPoint.Win.Spread.FpSpread
    Friend WithEvents lblRobotPellet As Label
    Friend WithEvents cboPellet As ComboBox
    Friend WithEvents tcGraph As TabControl
    Friend WithEvents tpIntakes As TabPage
    Friend WithEvents c1ChartEstimatedIntakes As C1.Win.C1Chart.C1Chart
    Friend WithEvents tpOutputs As TabPage
    Friend WithEvents tlpGraph2 As TableLayoutPanel
    Friend WithEvents lblYAxis As Label
    Friend WithEvents cboGraphOutput As ComboBox
    Friend WithEvents C1ChartOutput As C1.Win.C1Chart.C1Chart
End Class

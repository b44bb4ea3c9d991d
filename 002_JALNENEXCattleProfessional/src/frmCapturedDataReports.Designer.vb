<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCapturedDataReports
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblReport = New System.Windows.Forms.Label()
        Me.lstReports = New System.Windows.Forms.ListBox()
        Me.lblFrom = New System.Windows.Forms.Label()
        Me.dtpFrom = New System.Windows.Forms.DateTimePicker()
        Me.lblTo = New System.Windows.Forms.Label()
        Me.dtpTo = New System.Windows.Forms.DateTimePicker()
        Me.radRawData = New System.Windows.Forms.RadioButton()
        Me.radDiet = New System.Windows.Forms.RadioButton()
        Me.lblGroups = New System.Windows.Forms.Label()
        Me.clbGroups = New System.Windows.Forms.CheckedListBox()
        Me.lblFeeds = New System.Windows.Forms.Label()
        Me.clbFeeds = New System.Windows.Forms.CheckedListBox()
        Me.btnPreview = New System.Windows.Forms.Button()
        Me.btnDesign = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.LLPreviewControl = New combit.ListLabel25.ListLabelPreviewControl()
        Me.SuspendLayout()
        '
        'lblReport
        '
        Me.lblReport.Location = New System.Drawing.Point(10, 10)
        Me.lblReport.Size = New System.Drawing.Size(250, 18)
        Me.lblReport.Name = "lblReport"
        Me.lblReport.AutoSize = True
        '
        'lstReports
        '
        Me.lstReports.Location = New System.Drawing.Point(10, 30)
        Me.lstReports.Size = New System.Drawing.Size(250, 110)
        Me.lstReports.Name = "lstReports"
        '
        'lblFrom
        '
        Me.lblFrom.Location = New System.Drawing.Point(10, 150)
        Me.lblFrom.Size = New System.Drawing.Size(60, 20)
        Me.lblFrom.Name = "lblFrom"
        Me.lblFrom.AutoSize = True
        '
        'dtpFrom
        '
        Me.dtpFrom.Location = New System.Drawing.Point(75, 147)
        Me.dtpFrom.Size = New System.Drawing.Size(185, 22)
        Me.dtpFrom.Name = "dtpFrom"
        Me.dtpFrom.Format = System.Windows.Forms.DateTimePickerFormat.Short
        '
        'lblTo
        '
        Me.lblTo.Location = New System.Drawing.Point(10, 178)
        Me.lblTo.Size = New System.Drawing.Size(60, 20)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.AutoSize = True
        '
        'dtpTo
        '
        Me.dtpTo.Location = New System.Drawing.Point(75, 175)
        Me.dtpTo.Size = New System.Drawing.Size(185, 22)
        Me.dtpTo.Name = "dtpTo"
        Me.dtpTo.Format = System.Windows.Forms.DateTimePickerFormat.Short
        '
        'radRawData
        '
        Me.radRawData.Location = New System.Drawing.Point(10, 205)
        Me.radRawData.Size = New System.Drawing.Size(120, 20)
        Me.radRawData.Name = "radRawData"
        Me.radRawData.Checked = True
        Me.radRawData.AutoSize = True
        '
        'radDiet
        '
        Me.radDiet.Location = New System.Drawing.Point(140, 205)
        Me.radDiet.Size = New System.Drawing.Size(120, 20)
        Me.radDiet.Name = "radDiet"
        Me.radDiet.AutoSize = True
        '
        'lblGroups
        '
        Me.lblGroups.Location = New System.Drawing.Point(10, 230)
        Me.lblGroups.Size = New System.Drawing.Size(250, 18)
        Me.lblGroups.Name = "lblGroups"
        Me.lblGroups.AutoSize = True
        '
        'clbGroups
        '
        Me.clbGroups.Location = New System.Drawing.Point(10, 250)
        Me.clbGroups.Size = New System.Drawing.Size(250, 140)
        Me.clbGroups.Name = "clbGroups"
        Me.clbGroups.CheckOnClick = True
        '
        'lblFeeds
        '
        Me.lblFeeds.Location = New System.Drawing.Point(10, 395)
        Me.lblFeeds.Size = New System.Drawing.Size(250, 18)
        Me.lblFeeds.Name = "lblFeeds"
        Me.lblFeeds.AutoSize = True
        '
        'clbFeeds
        '
        Me.clbFeeds.Location = New System.Drawing.Point(10, 415)
        Me.clbFeeds.Size = New System.Drawing.Size(250, 130)
        Me.clbFeeds.Name = "clbFeeds"
        Me.clbFeeds.CheckOnClick = True
        Me.clbFeeds.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Bottom, System.Windows.Forms.AnchorStyles)
        '
        'btnPreview
        '
        Me.btnPreview.Location = New System.Drawing.Point(10, 558)
        Me.btnPreview.Size = New System.Drawing.Size(80, 28)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        '
        'btnDesign
        '
        Me.btnDesign.Location = New System.Drawing.Point(95, 558)
        Me.btnDesign.Size = New System.Drawing.Size(80, 28)
        Me.btnDesign.Name = "btnDesign"
        Me.btnDesign.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(180, 558)
        Me.btnClose.Size = New System.Drawing.Size(80, 28)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        '
        'LLPreviewControl
        '
        Me.LLPreviewControl.Location = New System.Drawing.Point(270, 10)
        Me.LLPreviewControl.Size = New System.Drawing.Size(620, 580)
        Me.LLPreviewControl.Name = "LLPreviewControl"
        Me.LLPreviewControl.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        '
        'frmCapturedDataReports
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(900, 600)
        Me.Controls.Add(Me.lblReport)
        Me.Controls.Add(Me.lstReports)
        Me.Controls.Add(Me.lblFrom)
        Me.Controls.Add(Me.dtpFrom)
        Me.Controls.Add(Me.lblTo)
        Me.Controls.Add(Me.dtpTo)
        Me.Controls.Add(Me.radRawData)
        Me.Controls.Add(Me.radDiet)
        Me.Controls.Add(Me.lblGroups)
        Me.Controls.Add(Me.clbGroups)
        Me.Controls.Add(Me.lblFeeds)
        Me.Controls.Add(Me.clbFeeds)
        Me.Controls.Add(Me.btnPreview)
        Me.Controls.Add(Me.btnDesign)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.LLPreviewControl)
        Me.Name = "frmCapturedDataReports"
        Me.ShowIcon = False
        Me.Text = "Captured Data Reports"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblReport As System.Windows.Forms.Label
    Friend WithEvents lstReports As System.Windows.Forms.ListBox
    Friend WithEvents lblFrom As System.Windows.Forms.Label
    Friend WithEvents dtpFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblTo As System.Windows.Forms.Label
    Friend WithEvents dtpTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents radRawData As System.Windows.Forms.RadioButton
    Friend WithEvents radDiet As System.Windows.Forms.RadioButton
    Friend WithEvents lblGroups As System.Windows.Forms.Label
    Friend WithEvents clbGroups As System.Windows.Forms.CheckedListBox
    Friend WithEvents lblFeeds As System.Windows.Forms.Label
    Friend WithEvents clbFeeds As System.Windows.Forms.CheckedListBox
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents btnDesign As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents LLPreviewControl As combit.ListLabel25.ListLabelPreviewControl
End Class

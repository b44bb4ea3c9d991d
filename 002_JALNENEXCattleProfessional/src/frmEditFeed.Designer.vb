<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEditFeed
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'The controls are declared in frmEditFeed.vb. Row 5 of tlpPanel holds the notes; SetUp
    'shows or hides it by its height.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tlpPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.fpFeed = New FarPoint.Win.Spread.FpSpread()
        Me.fpFeed_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.btnCalculate_CHO_B3_kd = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnNotes = New System.Windows.Forms.Button()
        Me.txtNotes = New System.Windows.Forms.TextBox()
        Me.tlpPanel.SuspendLayout()
        CType(Me.fpFeed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpFeed_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tlpPanel
        '
        Me.tlpPanel.ColumnCount = 3
        Me.tlpPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33!))
        Me.tlpPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33!))
        Me.tlpPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.34!))
        Me.tlpPanel.Controls.Add(Me.fpFeed, 0, 0)
        Me.tlpPanel.Controls.Add(Me.btnCalculate_CHO_B3_kd, 0, 1)
        Me.tlpPanel.Controls.Add(Me.btnOK, 0, 2)
        Me.tlpPanel.Controls.Add(Me.btnPrint, 1, 2)
        Me.tlpPanel.Controls.Add(Me.btnCancel, 2, 2)
        Me.tlpPanel.Controls.Add(Me.btnNotes, 0, 4)
        Me.tlpPanel.Controls.Add(Me.txtNotes, 0, 5)
        Me.tlpPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpPanel.Location = New System.Drawing.Point(0, 0)
        Me.tlpPanel.Name = "tlpPanel"
        Me.tlpPanel.RowCount = 6
        Me.tlpPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tlpPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tlpPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 6.0!))
        Me.tlpPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.tlpPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 175.0!))
        Me.tlpPanel.SetColumnSpan(Me.fpFeed, 3)
        Me.tlpPanel.SetColumnSpan(Me.btnCalculate_CHO_B3_kd, 3)
        Me.tlpPanel.SetColumnSpan(Me.btnNotes, 3)
        Me.tlpPanel.SetColumnSpan(Me.txtNotes, 3)
        Me.tlpPanel.Size = New System.Drawing.Size(584, 661)
        Me.tlpPanel.TabIndex = 0
        '
        'fpFeed
        '
        Me.fpFeed.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fpFeed.Name = "fpFeed"
        Me.fpFeed.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.fpFeed_Sheet1})
        Me.fpFeed.TabIndex = 0
        '
        'fpFeed_Sheet1
        '
        Me.fpFeed_Sheet1.Reset()
        Me.fpFeed_Sheet1.SheetName = "Sheet1"
        '
        'btnCalculate_CHO_B3_kd
        '
        Me.btnCalculate_CHO_B3_kd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnCalculate_CHO_B3_kd.Name = "btnCalculate_CHO_B3_kd"
        Me.btnCalculate_CHO_B3_kd.TabIndex = 1
        Me.btnCalculate_CHO_B3_kd.Text = "Calculate CHO-B3 kd Value"
        Me.btnCalculate_CHO_B3_kd.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnOK.Name = "btnOK"
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "Update Values"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnPrint
        '
        Me.btnPrint.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.TabIndex = 3
        Me.btnPrint.Text = "Print"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnNotes
        '
        Me.btnNotes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnNotes.Name = "btnNotes"
        Me.btnNotes.TabIndex = 5
        Me.btnNotes.Text = "SHOW NOTES"
        Me.btnNotes.UseVisualStyleBackColor = True
        '
        'txtNotes
        '
        Me.txtNotes.AcceptsReturn = True
        Me.txtNotes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNotes.TabIndex = 6
        '
        'frmEditFeed
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(584, 661)
        Me.Controls.Add(Me.tlpPanel)
        Me.MinimizeBox = False
        Me.Name = "frmEditFeed"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Edit Feed"
        Me.tlpPanel.ResumeLayout(False)
        Me.tlpPanel.PerformLayout()
        CType(Me.fpFeed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpFeed_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents fpFeed_Sheet1 As FarPoint.Win.Spread.SheetView
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRationOutputTemplateDesigner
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

    ' The controls are declared in frmRationOutputTemplateDesigner.vb.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tlpMain = New System.Windows.Forms.TableLayoutPanel()
        Me.fpRationOutputs = New FarPoint.Win.Spread.FpSpread()
        Me.fpTemplate = New FarPoint.Win.Spread.FpSpread()
        Me.pnlTemplate = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblTemplate = New System.Windows.Forms.Label()
        Me.cboTemplate = New System.Windows.Forms.ComboBox()
        Me.btnCreate = New System.Windows.Forms.Button()
        Me.btnCopy = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        CType(Me.fpRationOutputs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tlpMain.SuspendLayout()
        Me.pnlTemplate.SuspendLayout()
        Me.SuspendLayout()
        '
        'tlpMain
        '
        Me.tlpMain.ColumnCount = 2
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 280.0!))
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpMain.RowCount = 2
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpMain.Controls.Add(Me.fpRationOutputs, 0, 0)
        Me.tlpMain.SetRowSpan(Me.fpRationOutputs, 2)
        Me.tlpMain.Controls.Add(Me.pnlTemplate, 1, 0)
        Me.tlpMain.Controls.Add(Me.fpTemplate, 1, 1)
        Me.tlpMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpMain.Name = "tlpMain"
        '
        'fpRationOutputs
        '
        Me.fpRationOutputs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fpRationOutputs.Name = "fpRationOutputs"
        Me.fpRationOutputs.Sheets.Add(New FarPoint.Win.Spread.SheetView())
        '
        'fpTemplate
        '
        Me.fpTemplate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fpTemplate.Name = "fpTemplate"
        Me.fpTemplate.Sheets.Add(New FarPoint.Win.Spread.SheetView())
        '
        'pnlTemplate
        '
        Me.pnlTemplate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlTemplate.Controls.Add(Me.lblTemplate)
        Me.pnlTemplate.Controls.Add(Me.cboTemplate)
        Me.pnlTemplate.Controls.Add(Me.btnCreate)
        Me.pnlTemplate.Controls.Add(Me.btnCopy)
        Me.pnlTemplate.Controls.Add(Me.btnDelete)
        Me.pnlTemplate.Name = "pnlTemplate"
        '
        'lblTemplate
        '
        Me.lblTemplate.AutoSize = True
        Me.lblTemplate.Margin = New System.Windows.Forms.Padding(3, 8, 3, 0)
        Me.lblTemplate.Name = "lblTemplate"
        '
        'cboTemplate
        '
        Me.cboTemplate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTemplate.Name = "cboTemplate"
        Me.cboTemplate.Size = New System.Drawing.Size(240, 22)
        '
        'btnCreate
        '
        Me.btnCreate.Name = "btnCreate"
        Me.btnCreate.Size = New System.Drawing.Size(80, 26)
        '
        'btnCopy
        '
        Me.btnCopy.Name = "btnCopy"
        Me.btnCopy.Size = New System.Drawing.Size(80, 26)
        '
        'btnDelete
        '
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(80, 26)
        '
        'frmRationOutputTemplateDesigner
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 600)
        Me.Controls.Add(Me.tlpMain)
        Me.Name = "frmRationOutputTemplateDesigner"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Ration Outputs Template Designer"
        CType(Me.fpRationOutputs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTemplate.ResumeLayout(False)
        Me.pnlTemplate.PerformLayout()
        Me.tlpMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlTemplate As System.Windows.Forms.FlowLayoutPanel
End Class

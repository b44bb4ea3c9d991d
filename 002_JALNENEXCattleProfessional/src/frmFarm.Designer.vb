<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFarm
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
        Me.lblFarmInputs = New System.Windows.Forms.Label()
        Me.fpFarmInputs = New FarPoint.Win.Spread.FpSpread()
        Me.fpFarmInputs_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.lblFarmPricing = New System.Windows.Forms.Label()
        Me.fpFarmPricing = New FarPoint.Win.Spread.FpSpread()
        Me.fpFarmPricing_Sheet1 = New FarPoint.Win.Spread.SheetView()
        CType(Me.fpFarmInputs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpFarmInputs_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpFarmPricing, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpFarmPricing_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblFarmInputs
        '
        Me.lblFarmInputs.Location = New System.Drawing.Point(12, 8)
        Me.lblFarmInputs.Size = New System.Drawing.Size(420, 20)
        Me.lblFarmInputs.Name = "lblFarmInputs"
        Me.lblFarmInputs.AutoSize = True
        '
        'fpFarmInputs
        '
        Me.fpFarmInputs.Location = New System.Drawing.Point(12, 30)
        Me.fpFarmInputs.Size = New System.Drawing.Size(420, 478)
        Me.fpFarmInputs.Name = "fpFarmInputs"
        Me.fpFarmInputs.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.fpFarmInputs_Sheet1})
        Me.fpFarmInputs_Sheet1.SheetName = "Sheet1"
        Me.fpFarmInputs.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Bottom, System.Windows.Forms.AnchorStyles)
        '
        'lblFarmPricing
        '
        Me.lblFarmPricing.Location = New System.Drawing.Point(444, 8)
        Me.lblFarmPricing.Size = New System.Drawing.Size(404, 20)
        Me.lblFarmPricing.Name = "lblFarmPricing"
        Me.lblFarmPricing.AutoSize = True
        '
        'fpFarmPricing
        '
        Me.fpFarmPricing.Location = New System.Drawing.Point(444, 30)
        Me.fpFarmPricing.Size = New System.Drawing.Size(404, 478)
        Me.fpFarmPricing.Name = "fpFarmPricing"
        Me.fpFarmPricing.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.fpFarmPricing_Sheet1})
        Me.fpFarmPricing_Sheet1.SheetName = "Sheet1"
        Me.fpFarmPricing.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        '
        'frmFarm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(860, 520)
        Me.Controls.Add(Me.lblFarmInputs)
        Me.Controls.Add(Me.fpFarmInputs)
        Me.Controls.Add(Me.lblFarmPricing)
        Me.Controls.Add(Me.fpFarmPricing)
        Me.Name = "frmFarm"
        Me.ShowIcon = False
        Me.Text = "Farm"
        CType(Me.fpFarmInputs_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpFarmInputs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpFarmPricing_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpFarmPricing, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblFarmInputs As System.Windows.Forms.Label
    Friend WithEvents fpFarmInputs As FarPoint.Win.Spread.FpSpread
    Friend WithEvents fpFarmInputs_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents lblFarmPricing As System.Windows.Forms.Label
    Friend WithEvents fpFarmPricing As FarPoint.Win.Spread.FpSpread
    Friend WithEvents fpFarmPricing_Sheet1 As FarPoint.Win.Spread.SheetView
End Class

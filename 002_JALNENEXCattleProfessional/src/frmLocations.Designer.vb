<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLocations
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
        Me.fpLocations = New FarPoint.Win.Spread.FpSpread()
        Me.fpLocations_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.btnNewLocation = New System.Windows.Forms.Button()
        Me.btnDeleteLocation = New System.Windows.Forms.Button()
        CType(Me.fpLocations, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpLocations_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'fpLocations
        '
        Me.fpLocations.Location = New System.Drawing.Point(12, 12)
        Me.fpLocations.Size = New System.Drawing.Size(836, 460)
        Me.fpLocations.Name = "fpLocations"
        Me.fpLocations.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.fpLocations_Sheet1})
        Me.fpLocations_Sheet1.SheetName = "Sheet1"
        Me.fpLocations.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        '
        'btnNewLocation
        '
        Me.btnNewLocation.Location = New System.Drawing.Point(12, 480)
        Me.btnNewLocation.Size = New System.Drawing.Size(98, 28)
        Me.btnNewLocation.Name = "btnNewLocation"
        Me.btnNewLocation.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        '
        'btnDeleteLocation
        '
        Me.btnDeleteLocation.Location = New System.Drawing.Point(114, 480)
        Me.btnDeleteLocation.Size = New System.Drawing.Size(98, 28)
        Me.btnDeleteLocation.Name = "btnDeleteLocation"
        Me.btnDeleteLocation.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        '
        'frmLocations
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(860, 520)
        Me.Controls.Add(Me.fpLocations)
        Me.Controls.Add(Me.btnNewLocation)
        Me.Controls.Add(Me.btnDeleteLocation)
        Me.Name = "frmLocations"
        Me.ShowIcon = False
        Me.Text = "Barns/Lots"
        CType(Me.fpLocations_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpLocations, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents fpLocations As FarPoint.Win.Spread.FpSpread
    Friend WithEvents fpLocations_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents btnNewLocation As System.Windows.Forms.Button
    Friend WithEvents btnDeleteLocation As System.Windows.Forms.Button
End Class

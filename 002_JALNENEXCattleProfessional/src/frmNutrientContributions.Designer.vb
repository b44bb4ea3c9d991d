<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNutrientContributions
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.fpNutrient = New FarPoint.Win.Spread.FpSpread()
        Me.fpNutrient_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.lblNotes = New System.Windows.Forms.Label()
        CType(Me.fpNutrient, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpNutrient_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'fpNutrient
        '
        Me.fpNutrient.Location = New System.Drawing.Point(0, 0)
        Me.fpNutrient.Size = New System.Drawing.Size(464, 232)
        Me.fpNutrient.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.fpNutrient_Sheet1})
        Me.fpNutrient.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fpNutrient.Name = "fpNutrient"
        Me.fpNutrient.TabIndex = 0
        '
        'fpNutrient_Sheet1
        '
        Me.fpNutrient_Sheet1.Reset()
        Me.fpNutrient_Sheet1.SheetName = "Sheet1"
        '
        'lblNotes
        '
        Me.lblNotes.Location = New System.Drawing.Point(4, 236)
        Me.lblNotes.Size = New System.Drawing.Size(456, 24)
        Me.lblNotes.Text = ""
        Me.lblNotes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblNotes.Name = "lblNotes"
        Me.lblNotes.TabIndex = 1
        '
        'frmNutrientContributions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(464, 262)
        Me.Controls.Add(Me.fpNutrient)
        Me.Controls.Add(Me.lblNotes)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Name = "frmNutrientContributions"
        Me.Text = "Nutrient Contributions"
        CType(Me.fpNutrient, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpNutrient_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents fpNutrient As FarPoint.Win.Spread.FpSpread
    Friend WithEvents fpNutrient_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents lblNotes As System.Windows.Forms.Label
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReorderCattle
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
        Me.fpCattle = New FarPoint.Win.Spread.FpSpread()
        Me.fpCattle_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.btnUp = New System.Windows.Forms.Button()
        Me.btnDown = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        CType(Me.fpCattle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fpCattle_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'fpCattle
        '
        Me.fpCattle.Location = New System.Drawing.Point(12, 12)
        Me.fpCattle.Size = New System.Drawing.Size(300, 320)
        Me.fpCattle.Name = "fpCattle"
        Me.fpCattle.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.fpCattle_Sheet1})
        Me.fpCattle_Sheet1.SheetName = "Sheet1"
        Me.fpCattle.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        '
        'btnUp
        '
        Me.btnUp.Location = New System.Drawing.Point(322, 12)
        Me.btnUp.Size = New System.Drawing.Size(86, 28)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        '
        'btnDown
        '
        Me.btnDown.Location = New System.Drawing.Point(322, 46)
        Me.btnDown.Size = New System.Drawing.Size(86, 28)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(222, 342)
        Me.btnOK.Size = New System.Drawing.Size(90, 28)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(318, 342)
        Me.btnCancel.Size = New System.Drawing.Size(90, 28)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        '
        'frmReorderCattle
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(420, 380)
        Me.Controls.Add(Me.fpCattle)
        Me.Controls.Add(Me.btnUp)
        Me.Controls.Add(Me.btnDown)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.Name = "frmReorderCattle"
        Me.ShowIcon = False
        Me.Text = "Reorder Groups"
        CType(Me.fpCattle_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fpCattle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents fpCattle As FarPoint.Win.Spread.FpSpread
    Friend WithEvents fpCattle_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents btnUp As System.Windows.Forms.Button
    Friend WithEvents btnDown As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class

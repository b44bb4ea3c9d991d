<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCSVImportMessage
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
        Me.lblValue = New System.Windows.Forms.Label()
        Me.btnSkip = New System.Windows.Forms.Button()
        Me.btnStop = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblValue
        '
        Me.lblValue.Location = New System.Drawing.Point(15, 15)
        Me.lblValue.Size = New System.Drawing.Size(390, 50)
        Me.lblValue.Name = "lblValue"
        Me.lblValue.AutoSize = False
        '
        'btnSkip
        '
        Me.btnSkip.Location = New System.Drawing.Point(200, 85)
        Me.btnSkip.Size = New System.Drawing.Size(100, 28)
        Me.btnSkip.Name = "btnSkip"
        '
        'btnStop
        '
        Me.btnStop.Location = New System.Drawing.Point(310, 85)
        Me.btnStop.Size = New System.Drawing.Size(95, 28)
        Me.btnStop.Name = "btnStop"
        Me.btnStop.DialogResult = System.Windows.Forms.DialogResult.Cancel
        '
        'frmCSVImportMessage
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(420, 130)
        Me.Controls.Add(Me.lblValue)
        Me.Controls.Add(Me.btnSkip)
        Me.Controls.Add(Me.btnStop)
        Me.AcceptButton = Me.btnSkip
        Me.CancelButton = Me.btnStop
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCSVImportMessage"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Import Value Out of Range"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblValue As System.Windows.Forms.Label
    Friend WithEvents btnSkip As System.Windows.Forms.Button
    Friend WithEvents btnStop As System.Windows.Forms.Button
End Class

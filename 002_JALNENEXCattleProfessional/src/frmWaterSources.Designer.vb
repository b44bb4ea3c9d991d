<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWaterSources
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
        Me.lblSources = New System.Windows.Forms.Label()
        Me.lstSources = New System.Windows.Forms.ListBox()
        Me.btnNewSource = New System.Windows.Forms.Button()
        Me.btnDeleteSource = New System.Windows.Forms.Button()
        Me.lblSamples = New System.Windows.Forms.Label()
        Me.dgvSamples = New System.Windows.Forms.DataGridView()
        Me.btnAddSample = New System.Windows.Forms.Button()
        Me.btnDeleteSample = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        CType(Me.dgvSamples, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblSources
        '
        Me.lblSources.Location = New System.Drawing.Point(12, 8)
        Me.lblSources.Size = New System.Drawing.Size(200, 18)
        Me.lblSources.Name = "lblSources"
        Me.lblSources.AutoSize = True
        '
        'lstSources
        '
        Me.lstSources.Location = New System.Drawing.Point(12, 28)
        Me.lstSources.Size = New System.Drawing.Size(200, 330)
        Me.lstSources.Name = "lstSources"
        Me.lstSources.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Bottom, System.Windows.Forms.AnchorStyles)
        Me.lstSources.IntegralHeight = False
        '
        'btnNewSource
        '
        Me.btnNewSource.Location = New System.Drawing.Point(12, 366)
        Me.btnNewSource.Size = New System.Drawing.Size(98, 28)
        Me.btnNewSource.Name = "btnNewSource"
        Me.btnNewSource.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        '
        'btnDeleteSource
        '
        Me.btnDeleteSource.Location = New System.Drawing.Point(114, 366)
        Me.btnDeleteSource.Size = New System.Drawing.Size(98, 28)
        Me.btnDeleteSource.Name = "btnDeleteSource"
        Me.btnDeleteSource.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        '
        'lblSamples
        '
        Me.lblSamples.Location = New System.Drawing.Point(224, 8)
        Me.lblSamples.Size = New System.Drawing.Size(664, 18)
        Me.lblSamples.Name = "lblSamples"
        Me.lblSamples.AutoSize = True
        '
        'dgvSamples
        '
        Me.dgvSamples.Location = New System.Drawing.Point(224, 28)
        Me.dgvSamples.Size = New System.Drawing.Size(664, 366)
        Me.dgvSamples.Name = "dgvSamples"
        Me.dgvSamples.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dgvSamples.AllowUserToAddRows = False
        Me.dgvSamples.AllowUserToDeleteRows = False
        Me.dgvSamples.RowHeadersVisible = False
        Me.dgvSamples.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvSamples.MultiSelect = False
        '
        'btnAddSample
        '
        Me.btnAddSample.Location = New System.Drawing.Point(224, 402)
        Me.btnAddSample.Size = New System.Drawing.Size(120, 28)
        Me.btnAddSample.Name = "btnAddSample"
        Me.btnAddSample.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        '
        'btnDeleteSample
        '
        Me.btnDeleteSample.Location = New System.Drawing.Point(350, 402)
        Me.btnDeleteSample.Size = New System.Drawing.Size(120, 28)
        Me.btnDeleteSample.Name = "btnDeleteSample"
        Me.btnDeleteSample.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(788, 402)
        Me.btnClose.Size = New System.Drawing.Size(100, 28)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        '
        'frmWaterSources
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(900, 440)
        Me.Controls.Add(Me.lblSources)
        Me.Controls.Add(Me.lstSources)
        Me.Controls.Add(Me.btnNewSource)
        Me.Controls.Add(Me.btnDeleteSource)
        Me.Controls.Add(Me.lblSamples)
        Me.Controls.Add(Me.dgvSamples)
        Me.Controls.Add(Me.btnAddSample)
        Me.Controls.Add(Me.btnDeleteSample)
        Me.Controls.Add(Me.btnClose)
        Me.Name = "frmWaterSources"
        Me.ShowIcon = False
        Me.Text = "Water Sources"
        CType(Me.dgvSamples, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblSources As System.Windows.Forms.Label
    Friend WithEvents lstSources As System.Windows.Forms.ListBox
    Friend WithEvents btnNewSource As System.Windows.Forms.Button
    Friend WithEvents btnDeleteSource As System.Windows.Forms.Button
    Friend WithEvents lblSamples As System.Windows.Forms.Label
    Friend WithEvents dgvSamples As System.Windows.Forms.DataGridView
    Friend WithEvents btnAddSample As System.Windows.Forms.Button
    Friend WithEvents btnDeleteSample As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class

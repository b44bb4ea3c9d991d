<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFarmOverview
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

    ' splFarm, tlpMain, fpData, tlpBottomRight, btnButton1 and btnButton2 are declared in the
    ' other pieces of this form.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.commandCheckBox = New DevComponents.DotNetBar.Command(Me.components)
        Me.splFarm = New System.Windows.Forms.SplitContainer()
        Me.tvFarm = New DevComponents.AdvTree.AdvTree()
        Me.tlpMain = New System.Windows.Forms.TableLayoutPanel()
        Me.fpData = New FarPoint.Win.Spread.FpSpread()
        Me.tlpBottomRight = New System.Windows.Forms.TableLayoutPanel()
        Me.btnButton1 = New System.Windows.Forms.Button()
        Me.btnButton2 = New System.Windows.Forms.Button()
        CType(Me.fpData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splFarm.Panel1.SuspendLayout()
        Me.splFarm.Panel2.SuspendLayout()
        Me.splFarm.SuspendLayout()
        Me.tlpMain.SuspendLayout()
        Me.tlpBottomRight.SuspendLayout()
        Me.SuspendLayout()
        '
        'splFarm
        '
        Me.splFarm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splFarm.Name = "splFarm"
        Me.splFarm.Panel1.Controls.Add(Me.tvFarm)
        Me.splFarm.Panel2.Controls.Add(Me.tlpMain)
        Me.splFarm.Size = New System.Drawing.Size(900, 600)
        Me.splFarm.SplitterDistance = 280
        '
        'tvFarm
        '
        Me.tvFarm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvFarm.Name = "tvFarm"
        '
        'tlpMain
        '
        Me.tlpMain.ColumnCount = 1
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpMain.RowCount = 2
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 0.0!))
        Me.tlpMain.Controls.Add(Me.fpData, 0, 0)
        Me.tlpMain.Controls.Add(Me.tlpBottomRight, 0, 1)
        Me.tlpMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpMain.Name = "tlpMain"
        '
        'fpData
        '
        Me.fpData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fpData.Name = "fpData"
        Me.fpData.Sheets.Add(New FarPoint.Win.Spread.SheetView())
        '
        'tlpBottomRight
        '
        Me.tlpBottomRight.ColumnCount = 5
        Me.tlpBottomRight.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33!))
        Me.tlpBottomRight.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 200.0!))
        Me.tlpBottomRight.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33!))
        Me.tlpBottomRight.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 200.0!))
        Me.tlpBottomRight.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33!))
        Me.tlpBottomRight.RowCount = 1
        Me.tlpBottomRight.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpBottomRight.Controls.Add(Me.btnButton1, 1, 0)
        Me.tlpBottomRight.Controls.Add(Me.btnButton2, 3, 0)
        Me.tlpBottomRight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpBottomRight.Name = "tlpBottomRight"
        Me.tlpBottomRight.Visible = False
        '
        'btnButton1
        '
        Me.btnButton1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnButton1.Name = "btnButton1"
        '
        'btnButton2
        '
        Me.btnButton2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnButton2.Name = "btnButton2"
        '
        'commandCheckBox
        '
        Me.commandCheckBox.Name = "commandCheckBox"
        Me.commandCheckBox.Text = "Don't show this message again."
        '
        'frmFarmOverview
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(900, 600)
        Me.Controls.Add(Me.splFarm)
        Me.Name = "frmFarmOverview"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Farm Overview"
        CType(Me.fpData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tlpBottomRight.ResumeLayout(False)
        Me.tlpMain.ResumeLayout(False)
        Me.splFarm.Panel1.ResumeLayout(False)
        Me.splFarm.Panel2.ResumeLayout(False)
        Me.splFarm.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tvFarm As DevComponents.AdvTree.AdvTree
    Private WithEvents commandCheckBox As DevComponents.DotNetBar.Command
End Class

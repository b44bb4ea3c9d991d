Partial Class frmCSVImport
    Inherits System.Windows.Forms.Form

    Friend WithEvents tabMain As System.Windows.Forms.TabControl
    Friend WithEvents tpImport As System.Windows.Forms.TabPage
    Friend WithEvents tpDataMap As System.Windows.Forms.TabPage
    Friend WithEvents tpGroupMatch As System.Windows.Forms.TabPage
    Friend WithEvents tpSettings As System.Windows.Forms.TabPage
    Friend WithEvents tlpImport As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblSelectGroupImportFile As System.Windows.Forms.Label
    Friend WithEvents lblSelectDataMappingFile As System.Windows.Forms.Label
    Friend WithEvents txtImportFile As System.Windows.Forms.TextBox
    Friend WithEvents txtDataMappingFile As System.Windows.Forms.TextBox
    Friend WithEvents btnBrowseImportFile As System.Windows.Forms.Button
    Friend WithEvents btnBrowseDataMapFile As System.Windows.Forms.Button
    Friend WithEvents btnImport As System.Windows.Forms.Button
    Friend WithEvents btnCloseImport As System.Windows.Forms.Button
    Friend WithEvents tlpDataMap As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnOpenDataMap As System.Windows.Forms.Button
    Friend WithEvents btnSaveDataMap As System.Windows.Forms.Button
    Friend WithEvents btnCreateDataMap As System.Windows.Forms.Button
    Friend WithEvents btnDeleteDataMap As System.Windows.Forms.Button
    Friend WithEvents btnCloseDataMap As System.Windows.Forms.Button
    Friend WithEvents tlpGroupMatch As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnCloseGroupMatch As System.Windows.Forms.Button
    Friend WithEvents tlpSettings As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblImportUnits As System.Windows.Forms.Label
    Friend WithEvents lblMilkProtein As System.Windows.Forms.Label
    Friend WithEvents lblDecimal As System.Windows.Forms.Label
    Friend WithEvents lblCalvingInt As System.Windows.Forms.Label
    Friend WithEvents lblDataSeparator As System.Windows.Forms.Label
    Friend WithEvents btnSaveSettings As System.Windows.Forms.Button
    Friend WithEvents btnDiscardSettings As System.Windows.Forms.Button
    Friend WithEvents cbUnits As System.Windows.Forms.ComboBox
    Friend WithEvents cbMilkProtein As System.Windows.Forms.ComboBox
    Friend WithEvents cbCalvingInt As System.Windows.Forms.ComboBox
    Friend WithEvents cbDecimalSymbol As System.Windows.Forms.ComboBox
    Friend WithEvents cbDataSeparator As System.Windows.Forms.ComboBox
    Friend WithEvents ofdImportFile As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ofdDataMapFile As System.Windows.Forms.OpenFileDialog
    Friend WithEvents fpsImport As FarPoint.Win.Spread.FpSpread
    Friend WithEvents fpsImport_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents fpsDataMap As FarPoint.Win.Spread.FpSpread
    Friend WithEvents fpsDataMap_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents fpsGroupMatch As FarPoint.Win.Spread.FpSpread
    Friend WithEvents fpsGroupMatch_Sheet1 As FarPoint.Win.Spread.SheetView
End Class

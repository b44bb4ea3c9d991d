Partial Class frmMixes
    Inherits System.Windows.Forms.Form

    Friend WithEvents sbtnSnapshots As DevComponents.DotNetBar.SwitchButtonItem
    Friend WithEvents cbtnManageMixes As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents tbtnMnuCreateMix As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents tbtnReorderMixes As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents tbtnRenameMix As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents tbtnRemoveMixFeeds As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents tbtnDeleteMix As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents tbtnExportMixes As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents cbtnOptimize As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnReset As Button
    Friend WithEvents tbpPreview As TabPage
    Friend WithEvents tlpPreview As TableLayoutPanel
    Friend WithEvents tlpPreviewRation As TableLayoutPanel
    Friend WithEvents lblRation As Label
    Friend WithEvents cboRation As ComboBox
    Friend WithEvents fpRecipe As FarPoint.Win.Spread.FpSpread
    Friend WithEvents fpRecipe_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents fpOutputs As FarPoint.Win.Spread.FpSpread
    Friend WithEvents fpOutputs_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents lblPreviewWarning As Label
    Friend WithEvents tbpMixFormulationReport As TabPage
    Friend WithEvents tlpReport_MF As TableLayoutPanel
    Friend WithEvents tlpMixFormulationReportOptions As TableLayoutPanel
    Friend WithEvents tlpMixFormulationReport_Upper As TableLayoutPanel
    Friend WithEvents nudNumDecPlaces_MF As NumericUpDown
    Friend WithEvents lblNumDecPlaces_MF As Label
    Friend WithEvents cboOrder_MF As ComboBox
    Friend WithEvents lblOrder_MF As Label
    Friend WithEvents cboSortBy_MF As ComboBox
    Friend WithEvents lblSortBy_MF As Label
    Friend WithEvents TableLayoutPanel4 As TableLayoutPanel
    Friend WithEvents chkMixNotes_MF As CheckBox
    Friend WithEvents txtNotes_MF As TextBox
    Friend WithEvents btnCancelNote_MF As Button
    Friend WithEvents btnSaveNote_MF As Button
    Friend WithEvents lblNotes_MF As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents picSecondaryLogo_MF As PictureBox
    Friend WithEvents picLogo_MF As PictureBox
    Friend WithEvents PrintPreview_MF As C1.Win.C1Preview.C1PrintPreviewControl
    Friend WithEvents chkNutrientAnalysis_MF As CheckBox
    Friend WithEvents chkIngredientDetail_MF As CheckBox
    Friend WithEvents cboRation_MF As ComboBox
    Friend WithEvents lblRation_MF As Label

    Private WithEvents commandCheckBox As DevComponents.DotNetBar.Command
    Friend WithEvents tlpBatchFloatInfo As TableLayoutPanel
    Friend WithEvents lblFloatIngredient As Label
    Friend WithEvents lblBatchSizeBasis As Label
    Friend WithEvents nudBatchSize As NumericUpDown
    Friend WithEvents lblBatchSize As Label
    Friend WithEvents radDM As RadioButton
    Friend WithEvents radAsFed As RadioButton
End Class

Partial Class frmRecipes
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblCalibrate_Send_Title As Label
    Friend WithEvents btnCalibrate_SaveAsActual As Button
    Friend WithEvents btnCalibrate_SaveAsProposed As Button
    Friend WithEvents fpCalibrate As FarPoint.Win.Spread.FpSpread
    Friend WithEvents fpCalibrate_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents lblCalibrateFarmID As Label
    Friend WithEvents dtpCalibrate_ProposedDate As DateTimePicker
    Friend WithEvents lblCalibrate_ProposedDate As Label
    Friend WithEvents lblCalibrate_ActualDate As Label
    Friend WithEvents dtpCalibrate_ActualDate As DateTimePicker
    Private WithEvents commandCheckBox As DevComponents.DotNetBar.Command
    Friend WithEvents cmsNoOptCost As ContextMenuStrip
    Friend WithEvents lblCalibrate_ActualDMI As Label
    Friend WithEvents dtpCalibrate_ProductionEffectiveDate As DateTimePicker
    Friend WithEvents lblCalibrate_ProductionEffectiveDate As Label
    Friend WithEvents nudCalibrate_ActualDMI As NumericUpDown
    Friend WithEvents btnRemoveUnFedFeeds As Button
    Friend WithEvents tbtnOptFCs_DM As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents tbtnOptFCs_AF As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents cbtnTools As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents tbtnSpecialtyAnalysisTool As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents tbtnDMT As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents cbtnManageOutputs As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents cbtnShowAllOutputs As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents cbtnShowSafeMinMax As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents cbtnShowWarningSettings As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents cbtnApply_RO_Template As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents cbtnSearch_ROs As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents cbtnReorderROs As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents cbtnSetAsDefaults As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents cbtnApplyDefaults As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents cbtnResetOutputsToJALNENEXDefaults As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents cbtnResetOutputsOrderToJALNENEXDefaults As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents cbtnNutrContsReport As DevComponents.DotNetBar.ButtonItem
    Private WithEvents dlgAR_Fds As frmAdd_Remove_Ration_Feeds
    Private WithEvents dlgReorderFeeds As frmReorderRecipeFeeds
    Private WithEvents dlgIP As frmInputPassword
    Private WithEvents CompDef As frmRationCompositeData
    Private WithEvents dlgReorderROs As frmReorderRationOutputs
    Private WithEvents dlgParametrics As frmParametrics
    Private WithEvents dlgReorderRecipes As frmReorderRecipes
End Class

Imports C1.C1Preview
Imports C1.Win.C1Preview

Partial Public Class frmFarmFeeds
    Inherits System.Windows.Forms.Form

    Friend WithEvents FeedsBar As DevComponents.DotNetBar.Bar
    Friend WithEvents tbtnImportFeedAnalyses As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents tbtnCopyFeed As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents tbtnDeleteFeed As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents tbtnFeedComparisonTool As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents tbtnFeedbankManager As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents tbtnReconcile As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents FarmFeedsContextMenuStrip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents con_tsmFeedID As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents con_tsmSepFeedID_2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents con_tsmCopyFeed As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents con_tsmUnlockFeed As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents con_tsmSepUnlockFeed As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents con_tsmReorderFarmFeeds As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents con_tsmSepReorderFeeds As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents con_tsmDeleteMultipleFeeds As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents con_tsmSepDeleteMultipleFeeds As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents con_tsmPwdProtectFeed As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents con_tsmSepPwdProtectFeed As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents con_tsmCreateAnalysisReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents con_tsmBinaryFileSep As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents con_tsmCreateBinaryFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ppdFeedAnalysis As C1.Win.C1Preview.C1PrintPreviewDialog
    Friend WithEvents Doc As C1PrintDocument
    Friend WithEvents panexFarmFeeds As DevComponents.DotNetBar.PanelEx
    Private WithEvents commandCheckBox As DevComponents.DotNetBar.Command
    Friend WithEvents tlpFarmFeeds As TableLayoutPanel
    Friend WithEvents tlpFeeds As TableLayoutPanel
    Friend WithEvents cboFeedType As ComboBox
    Friend WithEvents fpFeeds_Simple As FarPoint.Win.Spread.FpSpread
    Friend WithEvents fpFeeds_Simple_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents tlpFeeds_Expanded As TableLayoutPanel
    Friend WithEvents lblMassCheck As Label
    Friend WithEvents lblInfo As Label
    Friend WithEvents fpFeeds_Expanded As FarPoint.Win.Spread.FpSpread
    Friend WithEvents fpFeeds_Expanded_QuickView As FarPoint.Win.Spread.SheetView
    Friend WithEvents fpFeeds_Expanded_PRT As FarPoint.Win.Spread.SheetView
    Friend WithEvents fpFeeds_Expanded_CHO As FarPoint.Win.Spread.SheetView
    Friend WithEvents fpFeeds_Expanded_Fat As FarPoint.Win.Spread.SheetView
    Friend WithEvents fpFeeds_Expanded_AA As FarPoint.Win.Spread.SheetView
    Friend WithEvents fpFeeds_Expanded_MacroMin As FarPoint.Win.Spread.SheetView
    Friend WithEvents fpFeeds_Expanded_MicroMin As FarPoint.Win.Spread.SheetView
    Friend WithEvents fpFeeds_Expanded_VIT As FarPoint.Win.Spread.SheetView
    Friend WithEvents fpFeeds_Expanded_Rates As FarPoint.Win.Spread.SheetView
    Friend WithEvents fpFeeds_Expanded_IDs As FarPoint.Win.Spread.SheetView
    Friend WithEvents fpFeeds_Expanded_IDs_FAs As FarPoint.Win.Spread.SheetView
    Friend WithEvents fpFeeds_Expanded_Additives As FarPoint.Win.Spread.SheetView
    Friend WithEvents fpFeeds_Expanded_BioAvails As FarPoint.Win.Spread.SheetView
    Friend WithEvents fpFeeds_Expanded_OptDefaults As FarPoint.Win.Spread.SheetView
    Friend WithEvents fpFeeds_Expanded_DefaultAmounts As FarPoint.Win.Spread.SheetView

End Class

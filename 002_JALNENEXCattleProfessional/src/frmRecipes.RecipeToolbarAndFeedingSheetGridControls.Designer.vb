Partial Class frmRecipes
    Inherits System.Windows.Forms.Form

    Friend WithEvents tbtnFeedThisRecipeTo As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents tbtnGoToRecipeFor As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents tbtnCopyThisRecipeAndFeedTo As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents tbtnRenameRecipe As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents tbtnDeleteRecipe As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents cbtnOptimizeInRecipe As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents tbtnRunOptimizer As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents tbtnParametrics As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents contSanpshots As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents lblSnapshots As DevComponents.DotNetBar.LabelItem
    Friend WithEvents sbtnSnapshots As DevComponents.DotNetBar.SwitchButtonItem
    Friend WithEvents con_tsmNutrContsSep As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents con_tsmNutrContsReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents picSignature As System.Windows.Forms.PictureBox
    Friend WithEvents tsmRemoveFeedFromFarm As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cbtnDeleteFeed As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents tbtnDeleteFromRecipe As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents tbtnDeleteFromFarm As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents tlpSpanishFeedingSheetCheck As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents fpFeedingSheet As FarPoint.Win.Spread.FpSpread
    Friend WithEvents fpFeedingSheet_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents btnPrintFeedingSheet As System.Windows.Forms.Button
    Friend WithEvents btnFeedingSheet_SetFont As System.Windows.Forms.Button
    Friend WithEvents btnReorderFeedingSheetFeeds As System.Windows.Forms.Button
    Friend WithEvents tlpBatchSheet_NumUnitCols As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents nudNumUnitColumns As System.Windows.Forms.NumericUpDown
    Friend WithEvents splRation As System.Windows.Forms.SplitContainer
    Friend WithEvents tlpRecipe As System.Windows.Forms.TableLayoutPanel
End Class

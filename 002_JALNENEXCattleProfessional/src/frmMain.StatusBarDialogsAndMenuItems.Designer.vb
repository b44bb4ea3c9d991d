Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents tbtnCattle As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents tbtnFeeds As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents tbtnMixes As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents tbtnRecipes As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents statusTimer As System.Windows.Forms.Timer
    Friend WithEvents StatusBar As DevComponents.DotNetBar.Bar
    Friend WithEvents labelDateTime As DevComponents.DotNetBar.LabelItem
    Friend WithEvents labelStatus As DevComponents.DotNetBar.LabelItem
    Friend WithEvents itemProgressBar As DevComponents.DotNetBar.ProgressBarItem
    Friend WithEvents DockSite8 As DevComponents.DotNetBar.DockSite
    Friend WithEvents DockSite5 As DevComponents.DotNetBar.DockSite
    Friend WithEvents DockSite6 As DevComponents.DotNetBar.DockSite
    Friend WithEvents DockSite7 As DevComponents.DotNetBar.DockSite
    Friend WithEvents ButtonItem1 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnuBtnSaveAs_CNCPS As DevComponents.DotNetBar.ButtonItem
    Private WithEvents UFL_CheckBox As DevComponents.DotNetBar.Command
    Friend WithEvents mnuBtnImport_dotDairy As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnuBtnImport_CNCPS As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnuWin_Farm As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnuWin_Locations As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnuWin_Cattle As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnuWin_Feeds As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnuWin_Mixes As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnuWin_Recipes As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnuWin_Settings As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents labelVersionNum As DevComponents.DotNetBar.LabelItem
    Friend WithEvents mnuBtnViewQuickStartGuide As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnuBtnViewUpdatesList As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnuBtnViewJALNENEXMessages As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnuBtnJALNENEXDownloads As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnuBtnMultiGroupOptimizer As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnuBtnSave As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnuBtnImportCPMSessionFile As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnuBtnExportToFeedsheets As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnuBtnRecipes As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnuBtnScreenViewing As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnuBtnSpecialOp As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnuBtnSettingsFileGenerator As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnuBtnGoToBlog As DevComponents.DotNetBar.ButtonItem

End Class

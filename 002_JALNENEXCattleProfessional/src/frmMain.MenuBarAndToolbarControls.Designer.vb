Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer
    Friend WithEvents dnbmMain As DevComponents.DotNetBar.DotNetBarManager
    Friend WithEvents DockSite4 As DevComponents.DotNetBar.DockSite
    Friend WithEvents DockSite1 As DevComponents.DotNetBar.DockSite
    Friend WithEvents DockSite2 As DevComponents.DotNetBar.DockSite
    Friend WithEvents DockSite3 As DevComponents.DotNetBar.DockSite
    Friend WithEvents MenuBar As DevComponents.DotNetBar.Bar
    Friend WithEvents mnuBtnFile As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnuBtnCreateFarm As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnuBtnOpenFarm As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnuBtnSaveAs As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnuBtnExit As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnuBtnView As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnuBtnFarm As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnuBtnLocations As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnuBtnCattle As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnuBtnFeeds As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnuBtnMixes As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnuBtnToolbar As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnuBtnStatusBar As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnuBtnTools As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnuBtnImportFeedAnalyses As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnuBtnReconcileFarmFeeds As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnuBtnFeedCT As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnuBtnExportToLMI As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnuBtnWindows As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnuBtnCascade As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnuBtnTileHorizontal As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnuBtnTileVertical As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnuBtnCloseAllWindows As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnuBtnArrangeIcons As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnuBtnHelp As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnuBtnGoToJALNENEX As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnuBtnJALNENEXRemoteSupport As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnuBtnCheckForUpdates As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnuBtnAbout As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents Toolbar As DevComponents.DotNetBar.Bar
    Friend WithEvents tbtnCreateFarm As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents tbtnOpenFarm As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents tbtnSettings As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents tbtnFarm As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents tbtnLocations As DevComponents.DotNetBar.ButtonItem
End Class

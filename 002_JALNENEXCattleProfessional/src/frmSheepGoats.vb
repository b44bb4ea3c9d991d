' Defines a sheep and goat data-entry form built around a FarPoint Spread grid, with a menu strip,
' a context menu and a DotNetBar toolbar whose items cover creating, renaming, cutting, copying,
' pasting and deleting groups. Form-level fields hold fixed numeric bounds and reusable cell-type
' objects. The constructor builds the controls through InitializeComponent before SetUp runs. When
' the form loads, Return inside the grid is rebound to move to the next row.
Imports FarPoint.Win
Imports JALNENEX.Cattle.Professional.CattleDefaults
Partial Public Class frmSheepGoats
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The grid control and the sheet view paired with it; both are declared WithEvents so event
    ''' handlers can bind to them.
    ''' </summary>
    Friend WithEvents fpSheepGoats As FarPoint.Win.Spread.FpSpread
    Friend WithEvents fpSheepGoats_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents MenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents CIOptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmCreateNewGroup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmRenameGroup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmCutGroup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmCopyGroup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmPasteGroup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmDeleteGroup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmCloseForm As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CIContextMenuStrip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents con_tsmCreateNewGroup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents con_tsmRenameGroup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents con_tsmCutGroup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents con_tsmCopyGroup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents con_tsmPasteGroup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents con_tsmDeleteGroup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents con_tsmActivitySep As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents dnbmSheep_Goats As DevComponents.DotNetBar.DotNetBarManager
    Friend WithEvents DockSite4 As DevComponents.DotNetBar.DockSite
    Friend WithEvents DockSite1 As DevComponents.DotNetBar.DockSite
    Friend WithEvents DockSite2 As DevComponents.DotNetBar.DockSite
    Friend WithEvents DockSite3 As DevComponents.DotNetBar.DockSite
    Friend WithEvents DockSite5 As DevComponents.DotNetBar.DockSite
    Friend WithEvents DockSite6 As DevComponents.DotNetBar.DockSite
    Friend WithEvents DockSite7 As DevComponents.DotNetBar.DockSite
    Friend WithEvents Sheep_Goat_Bar As DevComponents.DotNetBar.Bar
    Friend WithEvents tbtnCreateGroup As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents tbtnRenameGroup As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents tbtnDeleteGroup As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents DockSite8 As DevComponents.DotNetBar.DockSite
    Friend WithEvents tbtnCopyGroup As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents tbtnCutGroupGroup As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents tbtnWaterSources As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents tbtnReorderGroups As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents tbtnCutGroup As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents tbtnReorderCattle As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents tbtnPasteGroup As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents tbtnCattleNotes As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents tbtnADGCalculator As DevComponents.DotNetBar.ButtonItem

    ''' <summary>
    ''' Starts as False, and LastRow starts at -1, a value below every grid row index because Spread
    ''' rows count from 0.
    ''' </summary>
    Dim rtMouseBtn As Boolean = False
    Dim LastRow As Integer = -1
    ''' <summary>
    ''' A single TextCellType instance created with the form.
    ''' </summary>
    Dim txtCell As New FarPoint.Win.Spread.CellType.TextCellType
    ''' <summary>
    ''' Paired bounds follow: the Integer pairs hold whole-number limits, such as 1 to 100000 here,
    ''' while the Single pairs further down allow fractional limits, such as 0 to 2 for ADG.
    ''' </summary>
    Dim NumAnimals_MIN As Integer = 1
    Dim NumAnimals_MAX As Integer = 100000
    Dim CalvingInt_MIN As Integer = 7
    Dim CalvingInt_MAX As Integer = 60


    Dim AOFC_MIN As Integer = 12
    Dim AOFC_MAX As Integer = 72

    ''' <summary>
    ''' These Single pairs share the same 1 to 5 span for the current and target values.
    ''' </summary>
    Dim BCS5_MIN As Single = 1
    Dim BCS5_MAX As Single = 5
    Dim Target_BCS5_MIN As Single = 1
    Dim Target_BCS5_MAX As Single = 5

    ''' <summary>
    ''' The lower limit of 0 days is inclusive of zero.
    ''' </summary>
    Dim DaysToReachTargetBCS_MIN As Integer = 0
    Dim DaysToReachTargetBCS_MAX As Integer = 1095

    Dim HairDepth_MIN As Single = 0
    Dim HairDepth_MAX As Single = 10

    Dim CleanWool_MIN As Single = 0
    Dim CleanWool_MAX As Single = 100000

    Dim ADG_MIN As Single = 0
    Dim ADG_MAX As Single = 2


    ''' <summary>
    ''' These cell-type objects are built by field initializers, which run before the constructor
    ''' body, so they already exist when InitializeComponent and SetUp execute.
    ''' </summary>
    Dim cboBoolean As New FarPoint.Win.Spread.CellType.CheckBoxCellType()
    Dim cboAnimalType As New FarPoint.Win.Spread.CellType.ComboBoxCellType()
    Dim cboWaterSources As New FarPoint.Win.Spread.CellType.ComboBoxCellType()
    Dim noWrap As New FarPoint.Win.Spread.CellType.GeneralCellType

    ''' <summary>
    ''' InitializeComponent must come first so the grid, menus and toolbar exist before SetUp runs.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        SetUp()
    End Sub

    Private Sub frmSheepGoats_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The new InputMap is replaced at once by the grid's own map for the WhenAncestorOfFocused
        ' mode, so Put edits the map the grid actually uses.
        Dim inpmap As New FarPoint.Win.Spread.InputMap
        inpmap = fpSheepGoats.GetInputMap(FarPoint.Win.Spread.InputMapMode.WhenAncestorOfFocused)
        ' Binds Return with no modifier keys to MoveToNextRow, so pressing Enter while focus is
        ' inside the grid moves the active cell down one row.
        inpmap.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Return, System.Windows.Forms.Keys.None), FarPoint.Win.Spread.SpreadActions.MoveToNextRow)

    End Sub


End Class

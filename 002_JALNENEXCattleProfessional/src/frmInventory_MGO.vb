' Declares the controls of a tabbed form with tabs for recipes, inventory inputs, optimization,
' inventory outputs and results, and starts it up. The tabs hold FarPoint spreadsheet grids,
' radio-button groups and buttons, and there are two C1 print-preview pairs. The constructor
' builds the controls and then runs SetUp. Three private Boolean flags hold the chosen feed basis
' and which group set each view shows. Each time the form is activated, it writes its screen title
' to the shared curScreen variable.
Partial Public Class frmInventory_MGO
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These fields are declared WithEvents so that Handles clauses in this partial class can
    ''' attach to them. If a new object is assigned to a field, those handlers move to the new
    ''' object.
    ''' </summary>
    Friend WithEvents timRecipesChanged As System.Windows.Forms.Timer
    Friend WithEvents tabMain As System.Windows.Forms.TabControl
    Friend WithEvents tbpRecipes As System.Windows.Forms.TabPage
    Friend WithEvents tlpRecipes As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents grpFeedBasis As System.Windows.Forms.GroupBox
    Friend WithEvents radAsFed As System.Windows.Forms.RadioButton
    Friend WithEvents radDM As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' Each FpSpread field is paired with the SheetView field declared right after it. Code that
    ''' works with a grid's cells reaches them through that SheetView.
    ''' </summary>
    Friend WithEvents fpRecipes As FarPoint.Win.Spread.FpSpread
    Friend WithEvents fpRecipes_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents btnRecipes_SelectAll As System.Windows.Forms.Button
    Friend WithEvents btnRecipes_ClearAll As System.Windows.Forms.Button
    Friend WithEvents tbpInventoryInputs As System.Windows.Forms.TabPage
    Friend WithEvents tlp_InventoryInputs As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents fpInventoryInputs As FarPoint.Win.Spread.FpSpread
    Friend WithEvents fpInventoryInputs_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents tbpOptimize As System.Windows.Forms.TabPage
    Friend WithEvents tlpOptimize As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents fpRations As FarPoint.Win.Spread.FpSpread
    Friend WithEvents fpRations_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents txtMessage As System.Windows.Forms.TextBox
    Friend WithEvents btnOptimize As System.Windows.Forms.Button
    Friend WithEvents btnAcceptSolutions As System.Windows.Forms.Button
    Friend WithEvents grpOptGroupsView As System.Windows.Forms.GroupBox
    Friend WithEvents rad_Opt_Optimized As System.Windows.Forms.RadioButton
    Friend WithEvents rad_Opt_Original As System.Windows.Forms.RadioButton
    Friend WithEvents tbpInventoryOutputs As System.Windows.Forms.TabPage
    Friend WithEvents tlpInventoryOutputs As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents grpInventoryOutputs As System.Windows.Forms.GroupBox
    Friend WithEvents rad_IO_Optimized As System.Windows.Forms.RadioButton
    Friend WithEvents rad_IO_Original As System.Windows.Forms.RadioButton
    Friend WithEvents btnView_IO_Report As System.Windows.Forms.Button
    Friend WithEvents fpInventoryOutputs As FarPoint.Win.Spread.FpSpread
    Friend WithEvents fpInventoryOutputs_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents tbpResults As System.Windows.Forms.TabPage
    Friend WithEvents tlpResults As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblGroups As System.Windows.Forms.Label
    Friend WithEvents lblRations As System.Windows.Forms.Label
    Friend WithEvents lblRationOutputs As System.Windows.Forms.Label
    Friend WithEvents fpOptRations As FarPoint.Win.Spread.FpSpread
    Friend WithEvents fpOptRations_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents fpOptROs As FarPoint.Win.Spread.FpSpread
    Friend WithEvents fpOptROs_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents prgInitializing As System.Windows.Forms.ProgressBar
    Friend WithEvents lblInitializing As System.Windows.Forms.Label
    ''' <summary>
    ''' Each preview dialog has a C1PrintDocument beside it. One pair is named for inventory outputs
    ''' and the other for results.
    ''' </summary>
    Friend WithEvents ppdInvOutputs As C1.Win.C1Preview.C1PrintPreviewDialog
    Friend WithEvents DocInvOutputs As C1.C1Preview.C1PrintDocument
    Friend WithEvents btnPrintResults As System.Windows.Forms.Button
    Friend WithEvents ppdResults As C1.Win.C1Preview.C1PrintPreviewDialog
    Friend WithEvents DocResults As C1.C1Preview.C1PrintDocument
    Friend WithEvents btnOptimize_wo_Inventory As System.Windows.Forms.Button
    Friend WithEvents flpGroups As System.Windows.Forms.FlowLayoutPanel

    'DM_FeedBasis = True = DM
    'DM_FeedBasis = False = As Fed (the default value of True is set so that the older projects default to having "DM" be the feed basis)
    Dim DM_FeedBasis As Boolean = True
    'Optimize Original Group = TRUE = Original
    'Optimize Original Group = FALSE = Optimuzed
    Dim Opt_OriginalGrps As Boolean = True
    'Inventory Outputs Original Group = TRUE = Original
    'Inventory Outputs Original Group = FALSE = Optimuzed
    Dim IO_OriginalGrps As Boolean = True

    ''' <summary>
    ''' InitializeComponent creates the controls assigned to the WithEvents fields above. It runs
    ''' first so that those fields are already set when SetUp runs.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        SetUp()
    End Sub

    ''' <summary>
    ''' Activated fires every time the form becomes the active window, not only the first time it is
    ''' shown. Because of that, curScreen is set again whenever the user comes back to this form
    ''' from another window.
    ''' </summary>
    Private Sub frmMultiGroupOptimizer_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        curScreen = "Inventory & Multi-Group Optimizer"
    End Sub

End Class

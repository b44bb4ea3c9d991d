Imports DevComponents.DotNetBar
Imports C1.Win.C1Preview.Localization
Imports System.Configuration
Imports combit.ListLabel25
Imports JALNENEX.Cattle_Class_Library
Imports JALNENEX.Cattle_Class_Library.RationBal.Pools.RumenFunctions
Imports Optimize
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmRecipes
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Private WithEvents tsm_UMC_Sep As System.Windows.Forms.ToolStripSeparator
    Private WithEvents con_tsmReMixComposite As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents con_tsmApplyROTemplate As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents con_tsmSep_RO_Templates As System.Windows.Forms.ToolStripSeparator
    Private WithEvents con_tsmParametricsSep As System.Windows.Forms.ToolStripSeparator
    Private WithEvents con_tsmPerformOpt_w_Parametrics As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents tlpFeedingSheetNotes As System.Windows.Forms.TableLayoutPanel
    Private WithEvents lblNotes As System.Windows.Forms.Label
    Private WithEvents txtFeedingSheetNotes As System.Windows.Forms.TextBox
    Private WithEvents btnNotes_Save As System.Windows.Forms.Button
    Private WithEvents btnNotes_Cancel As System.Windows.Forms.Button
    Private WithEvents lblSpanishFeedingSheets As System.Windows.Forms.Label
    Private WithEvents chkSpanishFeedingSheets As System.Windows.Forms.CheckBox
    Private WithEvents chkAddFeedSheetNotesToReport As System.Windows.Forms.CheckBox
    Private WithEvents lblAddFeedSheetNotesToReport As System.Windows.Forms.Label
    Private WithEvents lblFarmReports As System.Windows.Forms.Label
    Private WithEvents btnClearAll_CustomReports As System.Windows.Forms.Button
    Private WithEvents btnSelectAll_CustomReports As System.Windows.Forms.Button
    Private WithEvents tbtnRationMixReport As DevComponents.DotNetBar.ButtonItem
    Private WithEvents tlpFarmReports As System.Windows.Forms.TableLayoutPanel
    Private WithEvents btnMultiGroupReport As System.Windows.Forms.Button
    Private WithEvents btnGroupRationComparisonReport As System.Windows.Forms.Button
    Private WithEvents btnMultiGroupCustomReport As System.Windows.Forms.Button
    Private WithEvents No_Recipes_Message_CheckBox As DevComponents.DotNetBar.Command
    Private WithEvents con_tsmShowWarningSettings As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents lblFeedsheetsPrintMode As System.Windows.Forms.Label
    Private WithEvents cboFeedsheetsPrintMode As System.Windows.Forms.ComboBox
    Private WithEvents tsmNoOptCost As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents tbtnRobotFeeding As DevComponents.DotNetBar.ButtonItem

    'Ration Variables
    Public LocationName As String
    ''' <summary>
    ''' These name fields start as Nothing. VB's = operator treats Nothing as equal to "", but
    ''' calling Length, Trim or any other member on Nothing throws NullReferenceException.
    ''' </summary>
    Public CattleName As String
    Public RecipeName As String
    Public workingC As clsCattle
    Public snapshotC As clsCattle
    Private selRow As Integer
    Private selCol As Integer
    Private selFeedID As String
    Private outputsHoldVal As Object 'Holds the original value of a cell when activated and captures the edited value if it is changed.
    ''' <summary>
    ''' Typed Object so it can hold a cell value of any type, or Nothing. Comparing two Object
    ''' values with = converts them at run time, and text compared with a number can then throw
    ''' InvalidCastException.
    ''' </summary>
    Private RecipeHoldVal As Object
    Private optFCs_HoldVal As Object
    Private CalibrateHoldVal As Object
    Private FedToLocation As List(Of String)
    Private FedToCattle As List(Of String)
    Public addingFeed As Boolean
    Private WithEvents dlgSearchROs As frmSearchRationOutputs
    Private WithEvents dlgAddRationFeed As frmSearchAddRationFeed
    Private WithEvents dlgMilkStepVariables As frmMilkStepVariables
    Private WithEvents dlgSetOptFCs_Factor As frmSetOptFCs_Factor
    Private WithEvents LinOpt As frmLinearOptimizer
    Private WithEvents dlgSelectCattleGroup As frmSelectCattleForRecipe
    Private WithEvents SpecAnalysisTool As frmSpecialtyEvaluationTool
    Private WithEvents DMT As frmDMT
    Private WithEvents RationShotInfo As frmRationShotInfo
    Private ShowAllOutputs As Boolean
    Private ShowSafeMinMaxValues As Boolean
    Private ShowWarningSettings As Boolean
    Private LastVisibleRowEven As Boolean
    Private orgCattle As clsCattle
    ''' <summary>
    ''' Like the other list fields here, this is Nothing until a list is created. Count, Add or For
    ''' Each on it before then throws NullReferenceException.
    ''' </summary>
    Public RationShots As List(Of clsCattle)
    Private RS_SettingUp As Boolean
    Private OptFCs_SettingUp As Boolean
    ''' <summary>
    ''' Public, so any code holding this form can replace these lists or change their contents.
    ''' Values read from them in one call are not guaranteed to be the same in the next.
    ''' </summary>
    Public NCs As List(Of linNC)
    Public FCs As List(Of linFC)
    Public linOpt_Conflicts As List(Of String)
    Public linOpt_Warnings As List(Of String)
    Public orgRation As clsRation
    Public orgRecipe As clsRecipe
    Public orgTotalDMFed As Single
    ''' <summary>
    ''' Single keeps about seven significant digits. A cost of 1234.5678 is stored as
    ''' 1234.5677490234375, and sums of many such values can differ in the last shown decimal from
    ''' the same sum done by hand.
    ''' </summary>
    Private curRationCost As Single
    Private firstRow As Integer
    Private FeedIDs As List(Of String)
    Private orgDMamts As List(Of Single)
    Private orgDMs As List(Of Single)
    Private orgCosts As List(Of Single)
    Private optCosts As List(Of Single)
    Private org_TotalDMFed As Single
    Private org_RationCost As Single
    Private org_IOFC As Single
    Private org_AdjRationCost As Single
    Private org_AdjIOFC As Single
    Private NutCs As List(Of NutrientConstraint)
    Private optC As clsCattle
    Private optRation As clsRation
    Private optRecipe As clsRecipe
    Private OptResult As String
    Private OptInfo As String
    Private minDMI As Single
    Private maxDMI As Single
    Private userDMI As Single
    Private lpsolve As lpsolve55
    Private RowDragging As Boolean
    Private RNDholdVal As Integer
    Private BIholdVal As Integer
    Private FFholdVal As Integer
    Private FIholdval As String
    ''' <summary>
    ''' Each limit below is held in a _kg field and a Val field. These are separate fields, so
    ''' assigning one of a pair leaves the other unchanged.
    ''' </summary>
    Private DMI_SafeMin_kg As Single
    Private DMI_Min_kg As Single
    Private DMI_Max_kg As Single
    Private DMI_SafeMax_kg As Single
    Private DMI_SafeMinVal As Single
    Private DMI_MinVal As Single
    Private DMI_MaxVal As Single
    Private DMI_SafeMaxVal As Single
    Private DMI_InOptVal As Boolean
    Private DMI_Visible As Boolean
    Private DMI_NRC_SafeMin_kg As Single
    Private DMI_NRC_Min_kg As Single
    Private DMI_NRC_Max_kg As Single
    Private DMI_NRC_SafeMax_kg As Single
    Private DMI_NRC_SafeMinVal As Single
    Private DMI_NRC_MinVal As Single
    Private DMI_NRC_MaxVal As Single
    Private DMI_NRC_SafeMaxVal As Single
    Private DMI_NRC_InOptVal As Boolean
    Private DMI_NRC_Visible As Boolean


    '***Use of the frmRecipe Form***
    'The primary use of the frmRecipe form is for the organization and feeding of ration formula's to one or more cattle.

    'The "Recipes" tab is the central location where recipe ingredients will be entered, adjusted and manipulated.
    'At any given time the screen should only be set up to work with one recipe.  If a new recipe is created or an
    'existing recipe is imported, changes made and entered into the system should all be flushed and updated before
    'switching to a different recipe.  The Recipe selected value at the top of this tab is the current recipe that
    'should be set up here.


    'Screen setup flags and variables
    Private Screen_Actions As ArrayList
    '*****************************************************************************Flags for setting up screen tabs.  
    Private ROs_Tab_Is_SetUp As Boolean
    Private CNCPS_Tab_Is_SetUp As Boolean
    Private MinVit_Tab_Is_SetUp As Boolean
    Private Additives_Tab_Is_SetUp As Boolean
    Private AA_Tab_Is_SetUp As Boolean
    Private Met_E_P_Tab_Is_SetUp As Boolean
    Private DietSummary_Tab_Is_SetUp As Boolean
    Private P_E_Tab_Is_SetUp As Boolean
    Private Prt_Pools_Tab_Is_SetUp As Boolean
    Private CHO_Pools_Tab_Is_SetUp As Boolean
    Private CHO_Ferm_Tab_Is_SetUp As Boolean
    Private PRT_Dig_Tab_Is_SetUp As Boolean
    Private Bact_Eval_Tab_Is_SetUp As Boolean
    Private kp_CHOB3_kd_Tab_Is_SetUp As Boolean
    Private Fatty_Acids_Tab_Is_SetUp As Boolean
    Private P_N_Bal_Tab_Is_SetUp As Boolean
    Private Mycotoxins_Is_SetUp As Boolean
    Private AA_Supp_Tool_Is_SetUp As Boolean

    'Ration Outputs

    'These flags/variables are used for setting up secondary windows that are part of the Recipes form

    'Feeding sheets
    Private FeedingSheet_FeedIDs As List(Of String)
    Private FeedingSheet_Topdress_Percentages As List(Of Single)
    Private FeedingSheet_Excluded As List(Of Boolean)
    Private FeedingSheet_Ordered_FeedIDs As List(Of String)
    Private WithEvents dlgReorder_FS_Feeds As frmReorderFeedingSheetFeeds

    'Variables for ration output spread:
    Private MaxNumDec As Integer

    'Spread Cell Types
    Private TotalFormatType As NumberCellType
    'Variables for the optimizer tabs.

    Private CRs As List(Of clsCustomReport)
    Private UnmixedComposites As List(Of UnmixedComposite)
    Private UnmixedMixes As List(Of clsRecipeMix)

    'Variables for displaying import feed dialog on the screen. MouseX and MouseY are used to pick up the current location of the
    'mouse pointer.  We pick up the location of the pointer and place the control near the mouse pointer.  The control moves with
    'the mouse pointer until it appears on the form in a reasonable location.
    Private MouseX As Integer
    Private MouseY As Integer
    Private Feedbanks As List(Of String) 'This List(Of String) holds the feedbank names to search for feeds
    'Spread cell buttons for feedbank feeds.

    Private dlgCA_Report As frmCompositeAnalysisReport
    Private dlgFMR_Report As frmMixFormulationReport

    Private WithEvents NutContribs As frmNutrientContributions

    Private Addable_Feed_IDs As List(Of String)
    Private AutoSearch_FeedIDs As List(Of String)
    Private AutoSearch_Locations As List(Of String)

    'Added these variables to hold the original title settings on the Rations Outputs spread.
    'This let's me adjust the backcolor when a row highlights and go back to the original color
    'when the highlight is removed.
    Private RO_RowHeader_Default_Color As Color
    'Spread cell types

    ''' <summary>
    ''' These fields are DateTime.MinValue and TimeSpan.Zero until they are assigned.
    ''' </summary>
    Private AdvOpt_StartTime As DateTime
    Private AdvOpt_StopTime As DateTime
    Private AdvOpt_ElapsedTime As TimeSpan
    Private PalOpt_C As clsCattle
    Public PalOpt_NCs As List(Of palNC)
    Public PalOpt_FCs As List(Of palFC)
    Private PalOpt_OptMinimization As Boolean
    Public PalOpt_orgRation As clsRation
    Public PalOpt_orgRecipe As clsRecipe
    Public PalOpt_orgTotalDMFed As Single
    Private PalOpt_curRationCost As Single
    Private PalOpt_stopPressed As Boolean
    Private PalOpt_firstRow As Integer
    Private PalOpt_SolutionStatus As ArrayList
    Private PalOpt_StartButton As Boolean
    Private PalOpt_org_TotalDMFed As Single
    Private PalOpt_org_RationCost As Single
    Private PalOpt_org_IOFC As Single
    Private PalOpt_org_AdjRationCost As Single
    Private PalOpt_org_AdjIOFC As Single
    Private OnlyValidTrials As Boolean
    Private SortParams As List(Of OptTrialsSort)
    Private AdvOpt_C As clsCattle
    Public AdvOpt_NCs As List(Of AdvOpt_NC)
    Public AdvOpt_FCs As List(Of AdvOpt_FC)
    Private AdvOpt_OptMinimization As Boolean
    Public AdvOpt_orgRation As clsRation
    Public AdvOpt_orgRecipe As clsRecipe
    Public AdvOpt_orgTotalDMFed As Single
    Private AdvOpt_curRationCost As Single
    Private AdvOpt_stopPressed As Boolean
    Private AdvOpt_firstRow As Integer
    Private AdvOpt_SolutionStatus As ArrayList
    Private AdvOpt_StartButton As Boolean
    Private AdvOpt_org_TotalDMFed As Single
    Private AdvOpt_org_RationCost As Single
    Private AdvOpt_org_IOFC As Single
    Private AdvOpt_org_AdjRationCost As Single
    Private AdvOpt_org_AdjIOFC As Single
    Private AdvOpt_Rations As List(Of clsRation)
    ''' <summary>
    ''' Rectangle is a Structure, so reading it into a variable copies it. Changing the copy's size
    ''' or location does not change this field. Until it is assigned, the field is Rectangle.Empty,
    ''' with every value at 0.
    ''' </summary>
    Private tabRect As Rectangle
    ''' <summary>
    ''' The gradient is fixed to the rectangle or points the brush was created with. Filling a
    ''' larger area repeats it according to WrapMode, which is Tile by default. The brush holds a
    ''' GDI handle until it is disposed.
    ''' </summary>
    Private tabGradientBrush As System.Drawing.Drawing2D.LinearGradientBrush

End Class

' Holds the recipe form's shared state and its start-up code: read-only text for the form's
' identity and chosen recipe, flags and row markers used by the rest of the partial class, pricing
' values copied from Farm, and reusable fonts, focus renderers and spreadsheet cell types. The
' constructor builds the designer controls first and then hands the two optional names to SetUp.
' When the form loads, it sets what Enter does in four spreadsheets and turns on double buffering.
Imports JALNENEX.Cattle_Class_Library
Imports combit.ListLabel25
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

Partial Public Class frmRecipes
    Inherits System.Windows.Forms.Form

    Public ReadOnly Property ID() As String
        Get
            ' Both names must be non-empty to form a dotted key. For example, LocationName "Barn"
            ' and CattleName "Pen2" give "Barn.Pen2", but if either is empty the result is
            ' "UNASSIGNED". Because And does not short-circuit, both comparisons are always
            ' evaluated.
            If LocationName <> "" And CattleName <> "" Then Return LocationName & "." & CattleName Else Return "UNASSIGNED"

        End Get
    End Property

    Public ReadOnly Property Recipe() As String
        Get
            ' An empty combo box text is reported as "NONE", so callers always receive a non-empty
            ' string.
            If cboRecipe.Text <> "" Then Return cboRecipe.Text Else Return "NONE"
        End Get
    End Property
    Private rtMouseBtn_Recipe As Boolean = False
    Private rtMouseBtn_Outputs As Boolean = False

    ''' <summary>
    ''' A value of -1 marks that no results row has been recorded yet. The other row and column
    ''' fields initialised to -1 below follow the same convention.
    ''' </summary>
    Private ResultsRow As Integer = -1
    Private stopWatch As New Stopwatch

    ''' <summary>
    ''' These fonts take the family of the program font but fix the size at 8 points and change only
    ''' the style, so bold and underline text keep the same typeface as the rest of the program.
    ''' </summary>
    Private boldFont As New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Bold)
    Private underlineFont As New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Underline)
    ''' <summary>
    ''' Two focus indicators are kept ready: a white one of width 0 and a black one of width 2.
    ''' Assigning one or the other shows or hides the cell focus outline.
    ''' </summary>
    Private noFocus As New FarPoint.Win.Spread.SolidFocusIndicatorRenderer(System.Drawing.Color.White, 0)
    Private yesFocus As New FarPoint.Win.Spread.SolidFocusIndicatorRenderer(System.Drawing.Color.Black, 2)

    Private ProblemNC As String = ""

    ''' <summary>
    ''' These initialisers run once, when the form instance is created. Each field holds the value
    ''' Farm reported at that moment rather than reading Farm live.
    ''' </summary>
    Private UseMilkCompPricing As Boolean = Farm.UseMilkComponentPricing
    Private NetMilkPrice As Single = Farm.NetMilkPrice
    Private ProteinPrice As Single = Farm.ProteinPrice
    Private FatPrice As Single = Farm.FatPrice
    Private OtherSolidsPrice As Single = Farm.OtherSolidsPrice

    Private TotalPremiums As Single = Farm.TotalPremiums
    Private TotalDeductions As Single = Farm.TotalDeductions

    Private ppd As Single = Farm.ppd
    Private NetAnimalValue As Single = Farm.NetAnimalValue

    Private DMI_Base As Single = 0
    Private NRC_Basis As Boolean = False

    Private optTotalDMFed As Single = 0
    ''' <summary>
    ''' These lists start empty and are filled later by code elsewhere in the class.
    ''' </summary>
    Private optDMamts As New List(Of Single)
    Private ObjFrom As New List(Of Single)
    Private ObjTill As New List(Of Single)
    Private ObjFromVal As New List(Of Single)
    Private ObjTillVal As New List(Of Single)
    Private Duals As New List(Of Single)
    Private DualsFrom As New List(Of Single)
    Private DualsTill As New List(Of Single)
    Private LO_Optimizing As Boolean = False
    Private PalOpt_Optimizing As Boolean = False

    Private DMI_Output_Row As Integer = -1
    Private DMI_NRC_Output_Row As Integer = -1

    ''' <summary>
    ''' Starts True, so the form counts as still being set up from the moment the instance exists,
    ''' before SetUp runs. SettingUp_FeedingSheet also starts True, while the other setting-up flags
    ''' start False.
    ''' </summary>
    Private SettingUp As Boolean = True

    Private Direct_Group_Assignment As Boolean = False


    Public Recipe_Screen_ID As String = ""

    Private EditingRecipe As Boolean = False
    Private EditingRationOutput As Boolean = False

    Private selectedRow As Integer = -1
    Private selectedCol As Integer = -1

    Private SettingUp_RationOutputs As Boolean = False
    Private Screen_Painted As Boolean = False
    Private Tabs_Painted As Boolean = False
    Private ResettingCosts As Boolean = False
    Private SettingUp_FeedingSheet As Boolean = True
    Private FeedingSheet_Recipe As String = ""
    Private Excluded_FeedIDs As New List(Of String)

    Private SettingUp_Notes As Boolean = False
    Private TotalsRow As Integer = -1
    Private Water_Source_Button_Row As Integer = -1
    Private OptTabShadingIndex As Integer = 0

    Private ShowImportFeeds As Boolean = False
    Private SettingUp_FeedbankFeeds As Boolean = False

    Private rtMouseBtn As Boolean = False
    Private btnSelectFeed As New ButtonCellType
    Private blankBtn As New ButtonCellType
    Private deleteBtn As New ButtonCellType
    Private infoBtn As New ButtonCellType
    Private btnOrgToWrk As New ButtonCellType
    Private btnWrkToOrg As New ButtonCellType
    Private btnSnapToWrk_DM As New ButtonCellType
    Private btnWrkToSnap_DM As New ButtonCellType
    Private btnSnapToWrk_AF As New ButtonCellType
    Private btnWrkToSnap_AF As New ButtonCellType

    Private RemovedTabs As New Collection

    Private cbtnRationShot_Visible As Boolean = True
    Private cbtnManageRecipes_Visible As Boolean = True
    Private cbtnManageFeeds_Visible As Boolean = True
    Private cbtnOptimizeInRecipe_Visible As Boolean = True
    Private cbtnManageComposites_Visible As Boolean = True
    Private cbtnApply_RO_Template_Visible As Boolean = True
    Private cont_OptFCs_Visible As Boolean = True
    Private cbtnPrintOutput_Visible As Boolean = True
    Private contSanpshots_Visible As Boolean = True
    ''' <summary>
    ''' Declared without an As clause, so its type is inferred from the initial value. Unlike the
    ''' visibility flags above it, this one starts False.
    ''' </summary>
    Private contAutoRecalculate_Visible = False
    ''' <summary>
    ''' WithEvents lets methods in this class handle LL's events through Handles clauses.
    ''' </summary>
    Private WithEvents LL As New ListLabel



    Dim CR_Feeds As New List(Of CR_Feeds)
    Dim CR_Composites As New List(Of CR_Composites)
    Private textCell As New TextCellType
    Private percentCell As New NumberCellType

    Private DMT_Activated As Boolean = False

    Private PalOpt_ResultsRow As Integer = -1
    Private PalOpt_stopWatch As New Stopwatch
    Private PalOpt_NumSolutions As Integer = 0
    Private PalOpt_StartCol As Integer = -1
    Private PalOpt_selCol As Integer = -1
    Private PalOpt_titleFont As New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Bold)
    Private PalOpt_underlineFont As New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Underline)
    Private PalOpt_ProblemNC As String = ""

    ''' <summary>
    ''' Neither field is assigned here, so both stay Nothing until other code sets them, and their
    ''' event handlers do not fire until then.
    ''' </summary>
    Private WithEvents advOpt As clsAdvOpt
    Private WithEvents AdvOptCustomSort As frmOptCustomSort
    Private AdvOpt_ResultsRow As Integer = -1
    Private AdvOpt_stopWatch As New Stopwatch
    Private AdvOpt_NumSolutions As Integer = 0
    Private AdvOpt_StartCol As Integer = -1
    Private AdvOpt_selCol As Integer = -1
    Private AdvOpt_titleFont As New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Bold)
    Private AdvOpt_underlineFont As New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Underline)
    Private AdvOpt_ProblemNC As String = ""
    Private AdvOpt_Optimizing As Boolean = False



    ''' <summary>
    ''' InitializeComponent must run first so the designer controls exist before SetUp uses them.
    ''' Omitted arguments reach SetUp as empty strings.
    ''' </summary>
    Public Sub New(Optional LName As String = "", Optional CName As String = "")

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        SetUp(LName, CName)

    End Sub

    Private Sub frmRecipes_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim iMap1 As New FarPoint.Win.Spread.InputMap
        Dim iMap2 As New FarPoint.Win.Spread.InputMap
        Dim iMap3 As New FarPoint.Win.Spread.InputMap
        Dim iMap4 As New FarPoint.Win.Spread.InputMap
        Dim iMap5 As New FarPoint.Win.Spread.InputMap
        Dim iMap6 As New FarPoint.Win.Spread.InputMap

        ' The WhenAncestorOfFocused map applies while focus is anywhere inside the spreadsheet,
        ' including an active cell editor. In fpRecipe, Enter moves down one row, and Ctrl+Enter
        ' is mapped to None so it does nothing.
        Dim iMapR As FarPoint.Win.Spread.InputMap = fpRecipe.GetInputMap(FarPoint.Win.Spread.InputMapMode.WhenAncestorOfFocused)
        With iMapR
            .Put(New FarPoint.Win.Spread.Keystroke(Keys.Enter, Nothing), FarPoint.Win.Spread.SpreadActions.MoveToNextRow)
            .Put(New FarPoint.Win.Spread.Keystroke(Keys.Enter, Keys.Control), FarPoint.Win.Spread.SpreadActions.None)
        End With

        Dim iMapC As FarPoint.Win.Spread.InputMap = fpOptFCs.GetInputMap(FarPoint.Win.Spread.InputMapMode.WhenAncestorOfFocused)
        With iMapC
            .Put(New FarPoint.Win.Spread.Keystroke(Keys.Enter, Nothing), FarPoint.Win.Spread.SpreadActions.MoveToNextRow)
        End With

        ' Unlike the other three sheets, Enter in fpOutputs moves across to the next column
        ' instead of down to the next row.
        Dim iMapO As FarPoint.Win.Spread.InputMap = fpOutputs.GetInputMap(FarPoint.Win.Spread.InputMapMode.WhenAncestorOfFocused)
        With iMapO
            .Put(New FarPoint.Win.Spread.Keystroke(Keys.Enter, Nothing), FarPoint.Win.Spread.SpreadActions.MoveToNextColumn)
        End With

        Dim iMapCP As FarPoint.Win.Spread.InputMap = fpCalibrate.GetInputMap(FarPoint.Win.Spread.InputMapMode.WhenAncestorOfFocused)
        With iMapCP
            .Put(New FarPoint.Win.Spread.Keystroke(Keys.Enter, Nothing), FarPoint.Win.Spread.SpreadActions.MoveToNextRow)
        End With

        ' Double buffering draws the form off-screen first, which reduces flicker when it
        ' repaints.
        Me.DoubleBuffered = True

    End Sub

End Class

' Sets up the mixes form and runs its start-up steps. The constructor builds the designer controls
' and then calls SetUp. When the form loads, Enter is remapped in three spreads and the tab
' captions are filled from the resource manager. Each activation records this form as the current
' screen. Fields keep dialog references, button cell types, padlock and link images, and flags.
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports System.Text
Imports JALNENEX_Cattle_Database
Imports JALNENEX.Cattle_Class_Library
Imports JALNENEX.Cattle.Professional.mod_RegionalSettingsCode
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports ListLabel25.COM
Imports MathNet.Numerics.Statistics
Imports SprightlySoftAWS.Storage
Partial Public Class frmMixes
    Inherits System.Windows.Forms.Form

    Private SettingUp As Boolean = True
    Private FormShown As Boolean = False
    Public selMix As String = ""

    ''' <summary>
    ''' Starts at -1, which no spreadsheet row index can equal.
    ''' </summary>
    Private Totals_Row As Integer = -1
    ''' <summary>
    ''' Two focus renderers: a white one with zero thickness and a black one with thickness 2.
    ''' </summary>
    Private noFocus As New SolidFocusIndicatorRenderer(Color.White, 0), yesFocus As New SolidFocusIndicatorRenderer(Color.Black, 2)

    Private WithEvents dlgAdd_Fds As frmComposites_AddMultipleFeeds
    Private WithEvents dlgReorderFeeds As frmReorderMixFeeds
    Private WithEvents dlgRemove_Fds As frmRemoveFeeds
    Private WithEvents dlgSearchMOs As frmSearchMixOutputs
    Private btnSelectFeed As New ButtonCellType, blankBtn As New ButtonCellType, deleteBtn As New ButtonCellType, _
            infoBtn As New ButtonCellType
    Private EditingMixOutput As Boolean = False
    Private WithEvents dlgReorderMOs As frmReorderMixOutputs
    Private WithEvents ReorderCompositesForm As frmReorderComposites

    Private LockedImage As New FarPoint.Win.Picture(My.Resources.NoAccess)
    Private PadlockedImage As New FarPoint.Win.Picture(My.Resources.Padlock)
    Private PwdProtectedImage As New FarPoint.Win.Picture(My.Resources.Link)
    Private PwdProtected_w_PWD_Image As New FarPoint.Win.Picture(My.Resources.Linkbreak)

    Private btnSnapToWrk_DM As New ButtonCellType, btnWrkToSnap_DM As New ButtonCellType, _
        btnSnapToWrk_AF As New ButtonCellType, btnWrkToSnap_AF As New ButtonCellType

    Private PreviewMixID As String = ""

    Private selIngredientDetail_MF As Boolean = True, selNutrientAnalysis_MF As Boolean = True

    Private WithEvents mixOpt As frmMixOptimizer
    Private MixOptAvailable As Boolean = False
    Private FloatRow As Integer = -1

    Public Sub New(Optional ByVal AFamt As Single = 0)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' SetUp runs inside the constructor, so its work is done before the Load handler fires.
        SetUp("", False)
    End Sub


#Region "Form Opening Code"
    Private Sub frmMixes_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' This is set on every activation, so curScreen holds "Mixes" whenever this form was the
        ' last one activated.
        curScreen = "Mixes"
    End Sub

    Private Sub frmMixes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim mi1 As New InputMap
        Dim mi2 As New InputMap
        Dim mi3 As New InputMap
        Dim mi4 As New InputMap
        ' This binding sits in the WhenAncestorOfFocused map, so pressing Enter anywhere inside
        ' the spread moves to the next row. Only these three spreads are changed.
        fpMixFeeds.GetInputMap(InputMapMode.WhenAncestorOfFocused).Put(New Keystroke(Keys.Enter, Keys.None), FarPoint.Win.Spread.SpreadActions.MoveToNextRow)
        fpMixOutputs.GetInputMap(InputMapMode.WhenAncestorOfFocused).Put(New Keystroke(Keys.Enter, Keys.None), FarPoint.Win.Spread.SpreadActions.MoveToNextRow)
        fpCompData.GetInputMap(InputMapMode.WhenAncestorOfFocused).Put(New Keystroke(Keys.Enter, Keys.None), FarPoint.Win.Spread.SpreadActions.MoveToNextRow)

        ' Captions are set by position, so the tab order in the designer must match these indexes.
        Me.tabMix.TabPages(0).Text = RM.GetString("Mix") '"Mix"
        Me.tabMix.TabPages(1).Text = RM.GetString("Default Amounts") '"Default Amounts"
        Me.tabMix.TabPages(2).Text = RM.GetString("Notes") '"Notes"
        Me.tabMix.TabPages(3).Text = RM.GetString("Optimizer") '"Optimizer"
        Me.tabMix.TabPages(4).Text = RM.GetString("Mix Analysis Report") '"Mix Analysis Report"
        Me.tabMix.TabPages(5).Text = RM.GetString("Mix Formulation Report") '"Mix Formulation Report"
        Me.tabMix.TabPages(6).Text = RM.GetString("Preview") '"Preview"
        ' The Optimizer tab is removed only after every caption is set. After removal, the last
        ' three tabs move down to indexes 3 to 5.
        tabMix.Controls.Remove(Me.tabMix.TabPages(3))

    End Sub

#End Region
End Class

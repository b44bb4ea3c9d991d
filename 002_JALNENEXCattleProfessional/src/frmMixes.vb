Imports JALNENEX.Cattle_Class_Library
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports System.Drawing.Printing
Imports C1.Win.C1Preview
Imports DevComponents.DotNetBar
Imports System.ComponentModel
Imports JALNENEX.Cattle_Class_Library.Constants
Imports JALNENEX.Cattle_Class_Library.Reports
Imports System.Runtime.InteropServices
Imports MathNet.Numerics.Statistics
Imports FarPoint.Win.Spread.Model
Imports DevComponents.Tree
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMixes
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cboFloatIngredient As System.Windows.Forms.ComboBox
    Friend WithEvents tbtnCreateMix As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents chkExclude_Zero_Inclusion_Feeds_MA As System.Windows.Forms.CheckBox
    Friend WithEvents chkExclude_Zero_Inclusion_Feeds_MF As System.Windows.Forms.CheckBox
    Friend WithEvents tbtnReorderMixFeeds As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents tlpMixProgress As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents prgMixProgress As System.Windows.Forms.ProgressBar
    Friend WithEvents lblMixProgress As System.Windows.Forms.Label
    Friend WithEvents tbtnMnuCopyMix As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents cont_OutputsBasis As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents lblOutputsBasis As DevComponents.DotNetBar.LabelItem
    Friend WithEvents sbtnOutputsBasis As DevComponents.DotNetBar.SwitchButtonItem

#Region "Form Level Variable Declarations"

    'Form Mode Variables

    'Mix Level Variables
    ''' <summary>
    ''' These lists stay Nothing until code creates them. Any Add, Contains or Count call made
    ''' before that throws a NullReferenceException.
    ''' </summary>
    Private Mix_ID_List As List(Of String)
    ''' <summary>
    ''' Both lists are Nothing until created, so membership checks must follow their creation.
    ''' </summary>
    Private Padlocked_Mix_IDs, PWD_Protected_Mix_IDs As List(Of String)
    ''' <summary>
    ''' Four separate fields of the same type are declared here. Whether they refer to one object or
    ''' to independent copies depends entirely on how each is assigned.
    ''' </summary>
    Private orgMix, Mix, snapMix, optMix As clsComposite
    Private MixLocked, Padlocked, PwdProtected, HasPwdProtectedFds As Boolean

    'Totals Row Variables
    Private TotalQty_DM, TotalQty_AF As Single
    ''' <summary>
    ''' Single keeps about seven significant digits. Totals summed from many feed quantities can
    ''' therefore drift slightly, so compare them with a tolerance rather than strict equality.
    ''' </summary>
    Private snapTotalQty_DM, snapTotalQty_AF As Single

    'Mix Feeds Tab Variables
    Private holdVal_MixFeeds As Object

    'Optimizer Tab Variables
    Private optFCs_HoldVal As Object

    'Tab-level, Routine-Shared Object Variables
    ''' <summary>
    ''' Both default to 0, the first row and column, until a handler sets them.
    ''' </summary>
    Private curRow, curCol As Integer
    Private FeedIDs_To_Remove As List(Of String)

    'Feedbank Feeds Tab Variables
    Private SettingUp_FeedbankFeeds, ShowImportFeeds As Boolean
    Private Feedbanks As List(Of String)
    Private rtMouseBtn, compFeedsRtMouseBtn As Boolean
    Private selRow, selCol As Integer

    'Mix Outputs Tab Variables
    Private MO_RowHeader_Default_Color As Color, SettingUp_MixOutputs, OptFCs_SettingUp As Boolean
    Private ShowAllOutputs, ShowSafeMinMaxValues, ShowWarningSettings, LastVisibleRowEven As Boolean
    ''' <summary>
    ''' Public, so code outside this form can read and reset it. It defaults to False.
    ''' </summary>
    Public Edits_Made As Boolean

    'Mix Report Tab Variables
    Private orgName, orgSource As String, orgPrice As Single, orgIWP As Boolean

    'Mix Output Tab Variables
    Private outputsHoldVal As Object

    'Mix Outputs Row Drag Variables
    Private RowDragging As Boolean

    'Form Level Objects

    'Images - Padlocking and Passwords

    ''' <summary>
    ''' Defaults to False until a comparison sets it.
    ''' </summary>
    Private SourcesMatch As Boolean
    Private UnitsStr As String

    'Misc.
    Private holdVal, holdVal_DefAmounts As Single

    'Integrated Workflow Members
#End Region
#Region "Preview Tab Variables"
    Private Recipes, Locations, Cattle As List(Of String)
    ''' <summary>
    ''' Two distinct clsCattle fields are declared here. Each is Nothing until assigned, and each
    ''' must be assigned independently.
    ''' </summary>
    Private workingC, workingC_w_New_Mix As clsCattle
    Private SettingUp_RationOutputs As Boolean
    Private RO_RowHeader_Default_Color As Color
#End Region
#Region "Variables used for Mix Formulation Report"
#End Region
#Region "Variables for Optimizer - Requirements Tab"
#End Region
#Region "Variables for Optimizer - Float Ingredient Tab"
    Private selFeedID As String
    ''' <summary>
    ''' BatchSize holds whole numbers only. Assigning a fractional value rounds it to the nearest
    ''' integer, with .5 going to the even neighbour, so 2.5 becomes 2 and 3.5 becomes 4.
    ''' </summary>
    Private BatchSize As Integer, BatchSize_DM_Basis As Boolean
    Private Float_Ingredient_IDs As List(Of String)
    ''' <summary>
    ''' Defaults to Nothing, not an empty string, until assigned.
    ''' </summary>
    Private Float_Ingredient_ID As String

#End Region
#Region "Variables for Preview Tab - Proposed Mix in Feeding Programs"
    Private Fed_Recipe_Names As List(Of String)
    Private Display_Formula As Boolean
#End Region

End Class

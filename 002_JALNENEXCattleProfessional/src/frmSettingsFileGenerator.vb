' Declares part of a Windows Forms dialog class: the controls it hosts, as WithEvents fields, and
' two private fields. Because the controls are WithEvents, any method in the class can bind to
' their events with a Handles clause. The controls include combo boxes, text boxes and check
' boxes, plus a DevComponents DotNetBar tab panel with two list boxes that each have an add and a
' remove button. The DesignerGenerated attribute marks the class for the Windows Forms designer.
Imports System.ComponentModel
Imports JALNENEX.Cattle.Professional.clsRationShotManager
Imports System.Management.Instrumentation
Imports SprightlySoftAWS.Encryption
Imports Newtonsoft.Json
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSettingsFileGenerator
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Four parallel combo boxes that differ only in their name prefix.
    ''' </summary>
    Friend WithEvents cbo_DC_Default_RO_Template As System.Windows.Forms.ComboBox
    Friend WithEvents cbo_RH_Default_RO_Template As System.Windows.Forms.ComboBox
    Friend WithEvents cbo_GF_Default_RO_Template As System.Windows.Forms.ComboBox
    Friend WithEvents cbo_DP_Default_RO_Template As System.Windows.Forms.ComboBox
    Friend WithEvents lblFPs_Reconcile_Type As System.Windows.Forms.Label
    Friend WithEvents cboFPs_Reconcile_Type As System.Windows.Forms.ComboBox
    Friend WithEvents lblMinorCurrency As System.Windows.Forms.Label
    Friend WithEvents txtMinorCurrencyUnits As System.Windows.Forms.TextBox
    Friend WithEvents lblMilkPriceOptions As System.Windows.Forms.Label
    Friend WithEvents chk_Milk_Price_Minor As System.Windows.Forms.CheckBox
    Friend WithEvents chk_Milk_Price_CWT As System.Windows.Forms.CheckBox
    Friend WithEvents chkFarm_Feeds_Reconciling As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' DevComponents DotNetBar tab panel type, not a standard Windows Forms control, so that
    ''' library must be referenced.
    ''' </summary>
    Friend WithEvents SuperTabControlPanel13 As DevComponents.DotNetBar.SuperTabControlPanel
    Friend WithEvents tlpENV_ACT_Templates As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tlpACT_Templates As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblACT_Templates As DevComponents.DotNetBar.LabelX
    ''' <summary>
    ''' Each of the two template list boxes is declared with its own add and remove button.
    ''' </summary>
    Friend WithEvents lstACT_Templates As System.Windows.Forms.ListBox
    Friend WithEvents btnAdd_ACT_Template As System.Windows.Forms.Button
    Friend WithEvents btnRemove_ACT_Template As System.Windows.Forms.Button
    Friend WithEvents tlpENV_Templates As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblENV_Templates As DevComponents.DotNetBar.LabelX
    Friend WithEvents lstENV_Templates As System.Windows.Forms.ListBox
    Friend WithEvents btnAdd_ENV_Template As System.Windows.Forms.Button
    Friend WithEvents btnRemove_ENV_Template As System.Windows.Forms.Button
    Friend WithEvents stiENV_ACT_Templates As DevComponents.DotNetBar.SuperTabItem
    Friend WithEvents txtSecondaryCompanyID As System.Windows.Forms.TextBox
    Friend WithEvents lblSecondaryCompanyID As DevComponents.DotNetBar.LabelX

#Region " Private Variables / Strucures "
#Region " Private Variables "
    ''' <summary>
    ''' Has no initializer, so it is Nothing until some code assigns it.
    ''' </summary>
    Private Settings As clsCattle_Settings

    ''' <summary>
    ''' Declared without New, so the list is Nothing until assigned and must be created before items
    ''' are added.
    ''' </summary>
    Private ROTs As List(Of clsRationOutputTemplate)

#End Region
#End Region

End Class

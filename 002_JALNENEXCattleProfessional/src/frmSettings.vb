Option Explicit On

Imports JALNENEX.Cattle.Professional.modVariableDeclarations
Imports JALNENEX.Cattle.Professional.modFileDeclarations
Imports JALNENEX.Cattle.Professional.modSharedFunctionsSubs
Imports JALNENEX.Cattle.Professional.modSettings
Imports JALNENEX.Cattle.Professional.modDairyResearchDeclarations
Imports JALNENEX.Cattle.Professional.modReportSubs

Imports VB = Microsoft.VisualBasic

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmSettings
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend makes this field and each control field below reachable from other code in the same
    ''' assembly. WithEvents lets Handles clauses attach to the control, and they follow it if the
    ''' field is assigned a new instance.
    ''' </summary>
    Friend WithEvents btnSetCalibrateID As System.Windows.Forms.Button
    Friend WithEvents lblCalibrateID As System.Windows.Forms.Label
    Friend WithEvents txtCalibrateID As System.Windows.Forms.TextBox
    ''' <summary>
    ''' CheckedChanged is raised when Checked is set from code as well as by a click, so any handler
    ''' also runs while stored settings are being loaded into the form.
    ''' </summary>
    Friend WithEvents chkCalibrate As System.Windows.Forms.CheckBox
    Friend WithEvents lblSpecialOps As System.Windows.Forms.Label
    Friend WithEvents chkShowCostColumn As System.Windows.Forms.CheckBox
    Friend WithEvents lblShowCostColumn As System.Windows.Forms.Label
    ''' <summary>
    ''' Controls placed inside a GroupBox or TableLayoutPanel are positioned by that container and
    ''' move or hide along with it.
    ''' </summary>
    Friend WithEvents grpDefaultAnalysisRename As System.Windows.Forms.GroupBox
    Friend WithEvents tlpDefaultRenaming As System.Windows.Forms.TableLayoutPanel
    ''' <summary>
    ''' These two radio buttons clear each other only while they share a parent container. Moving
    ''' one elsewhere lets both be checked together.
    ''' </summary>
    Friend WithEvents radFeedAnalysisName As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' A CheckedChanged handler attached to either radio button runs for the button being cleared
    ''' as well as for the one being checked, so it should test Checked before acting.
    ''' </summary>
    Friend WithEvents radCurrentFeedName As System.Windows.Forms.RadioButton
    Friend WithEvents grpDMT As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' TableLayoutPanel2 arranges its child controls into grid cells. A child's position comes from
    ''' its row and column, not from its own Location.
    ''' </summary>
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnSetDMT_ID As System.Windows.Forms.Button
    Friend WithEvents lblDMT_ID As System.Windows.Forms.Label
    Friend WithEvents txtDMT_ID As System.Windows.Forms.TextBox
    Friend WithEvents chkDMT As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowShadowPrices As System.Windows.Forms.CheckBox
    Friend WithEvents lblStandardOptimizerSettings As System.Windows.Forms.Label
    Friend WithEvents lblAdvancedOptimizerSettings As System.Windows.Forms.Label
    Friend WithEvents chkUse_DMI_Sensitivity As System.Windows.Forms.CheckBox
    Friend WithEvents lblDMI_Sensitivity As System.Windows.Forms.Label
    ''' <summary>
    ''' NumericUpDown.Value is a Decimal and must stay between Minimum and Maximum. Assigning an
    ''' out-of-range value from code throws ArgumentOutOfRangeException instead of clamping, so
    ''' stored values should be checked first.
    ''' </summary>
    Friend WithEvents nudDMI_Sensitivity As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblOptimizerSensitivity_AdvOpt As System.Windows.Forms.Label
    ''' <summary>
    ''' The same Decimal range rule applies here. Reading this value into an Integer or Double field
    ''' needs an explicit conversion.
    ''' </summary>
    Friend WithEvents nudOptimizerSensitivity_AdvOpt As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkRationShotDialog As System.Windows.Forms.CheckBox
    Friend WithEvents lblRationShotDialog As System.Windows.Forms.Label
    Friend WithEvents chkAutoCheck_JALNENEX_EU_Feeds As System.Windows.Forms.CheckBox
    Friend WithEvents chkAlwaysUseDairyMineralReqsSupply As System.Windows.Forms.CheckBox
    Friend WithEvents btn_Set_JALNENEX_Pro_Folder_Manually As System.Windows.Forms.Button
    Friend WithEvents chkNewLO_UseBaseRecipe As System.Windows.Forms.CheckBox
    Friend WithEvents chkUseNewLO As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' With no item chosen, each template combo box reports SelectedIndex -1 and SelectedItem
    ''' Nothing. Code that reads the six boxes should handle that case for each box separately.
    ''' </summary>
    Friend WithEvents cbo_LG_Default_RO_Template As System.Windows.Forms.ComboBox
    Friend WithEvents cbo_DS_Default_RO_Template As System.Windows.Forms.ComboBox
    Friend WithEvents cbo_LS_Default_RO_Template As System.Windows.Forms.ComboBox
    Friend WithEvents cbo_GS_Default_RO_Template As System.Windows.Forms.ComboBox
    Friend WithEvents cbo_DG_Default_RO_Template As System.Windows.Forms.ComboBox
    Friend WithEvents cbo_GG_Default_RO_Template As System.Windows.Forms.ComboBox
    Friend WithEvents lblDefault_LG_ROs As System.Windows.Forms.Label
    Friend WithEvents lblDefault_DS_ROs As System.Windows.Forms.Label
    Friend WithEvents lblDefault_LS_ROs As System.Windows.Forms.Label
    Friend WithEvents lblDefault_GS_ROs As System.Windows.Forms.Label
    Friend WithEvents lblDefault_GG_ROs As System.Windows.Forms.Label
    Friend WithEvents lblDefault_DG_ROs As System.Windows.Forms.Label
    Friend WithEvents lblDefault_LDC_ROs As System.Windows.Forms.Label
    Friend WithEvents chkUseDMPricing As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Dim at class scope makes this field Private to the form. It is Nothing until first assigned,
    ''' and any value type stored in it is boxed.
    ''' </summary>
    Dim UI_holdVal As Object

End Class

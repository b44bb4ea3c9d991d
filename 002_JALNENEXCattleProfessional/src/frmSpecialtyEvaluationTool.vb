' Compares a cattle group's current ration evaluation with the same ration re-evaluated under one
' chosen adjustment from a drop-down list. The constructor loads four clsCattle copies from the
' farm database: a base and an altered copy, once for the working data and once for the snapshot.
' SetUp then fills the list and builds the recipe and output grids. Picking an adjustment resets
' both altered copies to their base ration, appends the chosen setting, re-evaluates them and
' redraws the outputs. SettingUp must stay True while controls are being filled, because their
' change events would otherwise start evaluations on half-built grids.
Imports FarPoint.Win.Spread
Imports JALNENEX.Cattle_Class_Library


Partial Public Class frmSpecialtyEvaluationTool
    Inherits System.Windows.Forms.Form

    Friend WithEvents Doc As C1.C1Preview.C1PrintDocument
    Private WithEvents commandCheckBox As DevComponents.DotNetBar.Command
    Friend WithEvents tabMain As System.Windows.Forms.TabControl
    Friend WithEvents tbpEvaluation As System.Windows.Forms.TabPage
    Friend WithEvents tlpEvaluation As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents splRation As System.Windows.Forms.SplitContainer
    Friend WithEvents tlpRecipe As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents fpRecipe As FarPoint.Win.Spread.FpSpread
    Friend WithEvents fpRecipe_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents tlpSelect As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cboSelect As System.Windows.Forms.ComboBox
    Friend WithEvents lblEvaluate As System.Windows.Forms.Label
    Friend WithEvents panInfo As System.Windows.Forms.Panel
    Friend WithEvents lblxInfo As DevComponents.DotNetBar.LabelX
    Friend WithEvents tlpOutputs As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents fpOutputs As FarPoint.Win.Spread.FpSpread
    Friend WithEvents RecipeOutputs As FarPoint.Win.Spread.SheetView
    Friend WithEvents tlpEvaluationBottom As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnAccept As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents tbpReport As System.Windows.Forms.TabPage
    Friend WithEvents PrintPreview As C1.Win.C1Preview.C1PrintPreviewControl
    Friend WithEvents chkSnapshot As CheckBox
    Friend WithEvents linkCompanyInfo As LinkLabel

    ''' <summary>
    ''' Working base copy. Its Ration and Misc_Settings are what the altered copies are reset from
    ''' before each adjustment.
    ''' </summary>
    Public C As clsCattle
    Public altC As clsCattle
    ''' <summary>
    ''' The snapshot pair mirrors the working pair. altSnapshotC takes its ration from snapShotC but
    ''' its misc settings from C, not from snapShotC.
    ''' </summary>
    Public snapShotC As clsCattle
    Public altSnapshotC As clsCattle
    Public CattleName As String
    Public LocationName As String
    Public SelectedEvaluation As String

    Private txtCell As FarPoint.Win.Spread.CellType.TextCellType
    Private boldfont As System.Drawing.Font
    Private TotalRowNum As Integer = -1
    Private RO_RowHeader_Default_Color As Color
    Private rtMouseBtn_Recipe As Boolean = False
    Private RationWidth As Integer
    Private RationOutputsWidth As Integer
    Private WithEvents CompDef As frmRationCompositeData

    Public Event Ration_Updated As EventHandler
    ''' <summary>
    ''' Starts True so that change events raised while the designer builds the form are ignored.
    ''' SetUp clears it only after both grids are built.
    ''' </summary>
    Public SettingUp As Boolean = True
    ' Set while the tool is being introduced to the user; grid clicks are ignored meanwhile.
    Private Introducing As Boolean = False
    Dim btnSnapToWrk_DM As New CellType.ButtonCellType()
    Dim btnWrkToSnap_DM As New CellType.ButtonCellType()
    Dim btnSnapToWrk_AF As New CellType.ButtonCellType()
    Dim btnWrkToSnap_AF As New CellType.ButtonCellType()
    Dim noFocus As New FarPoint.Win.Spread.SolidFocusIndicatorRenderer(Color.White, 0)

    Public Sub New(LocationName As String, CattleName As String)

        ' This call is required by the designer.
        InitializeComponent()

        Me.LocationName = LocationName
        Me.CattleName = CattleName

        ' Each of the four copies comes from its own fetch of the same location and cattle record.
        ' The label passed in differs between the base and the altered copies.
        C = New clsCattle(FarmDB_Get_Cattle(LocationName, CattleName), "CNCPS Output", True)
        altC = New clsCattle(FarmDB_Get_Cattle(LocationName, CattleName), "Altered", True)

        snapShotC = New clsCattle(FarmDB_Get_Cattle(LocationName, CattleName), "CNCPS Output", True)
        altSnapshotC = New clsCattle(FarmDB_Get_Cattle(LocationName, CattleName), "Altered", True)

        SetUp()

    End Sub

    Private Sub frmSpecialtyEvaluationTool_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' set up the input map...

        Dim map As New InputMap
        ' The New instance above is replaced by the grid's focused-mode map, and the Put calls
        ' below modify that map.
        map = fpRecipe.GetInputMap(InputMapMode.WhenFocused)


        ' pressing enter, loads like a tab in the spread
        map.Put(New Keystroke(Keys.Enter, Keys.None), SpreadActions.MoveToNextRow)
        ' control + enter does nothing...no beep and no movement....
        map.Put(New Keystroke(Keys.Enter, Keys.Control), SpreadActions.None)

    End Sub

    Public Sub SetUp()

        ' Setting the combo index and the checkbox below raises their change handlers, which
        ' return early while this is True.
        SettingUp = True

        Me.Text = RM.GetString("JALNENEX Specialty Evaluation Tool") & " (" & C.Location & "." & C.Name & ")"

        lblEvaluate.Text = RM.GetString("Evaluate") & ":"
        chkSnapshot.Text = RM.GetString("Show Snapshot Columns")

        btnAccept.Text = RM.GetString("Accept Feed Amounts && Return")
        btnCancel.Text = RM.GetString("Exit Without Changing Ration")


        cboSelect.Items.Clear()

        cboSelect.Items.Add(RM.GetString("None"))
        cboSelect.Items.Add(RM.GetString("yMax + 5%"))
        cboSelect.Items.Add(RM.GetString("Decrease soluble protein kd by 15%"))
        cboSelect.Items.Add(RM.GetString("Increase forage NDF kd by 5%"))
        cboSelect.Items.Add(RM.GetString("Decrease all protein kds by 5%"))
        cboSelect.Items.Add(RM.GetString("Optigen"))


        ' These options are listed only for a JALNENEX user ID or when the matching feature flag
        ' is set.
        If Is_JALNENEX_User_ID() Or SpecAnalysisTool_AAlphaTek Then
            cboSelect.Items.Add("AAlphaTek")
        End If

        If Is_JALNENEX_User_ID() Or SpecAnalysisTool_Fermenten_BioChlor Then
            cboSelect.Items.Add("Fermenten")
            cboSelect.Items.Add("BioChlor")
        End If

        ' The snapshot column choice is restored from the saved user setting.
        If My.Settings.SpecAnalysisTool_Show_Snapshot_Columns Then
            chkSnapshot.Checked = True
        Else
            chkSnapshot.Checked = False
        End If

        ' SelectedEvaluation starts as an empty string, not "None", until the user picks an entry.
        cboSelect.SelectedIndex = 0
        SelectedEvaluation = ""

        txtCell = New CellType.TextCellType()
        boldfont = New Drawing.Font(My.Settings.ProgramFont.Name, My.Settings.ProgramFont.Size, FontStyle.Bold)

        RO_RowHeader_Default_Color = Color.FromArgb(245, 245, 245)

        splRation.Panel1MinSize = 200
        ' The extra width beyond both grids plus 20 is split evenly. For example, with RationWidth
        ' 400, RationOutputsWidth 300 and a form width of 1000, the result is 400 + (1000 - 720) /
        ' 2 = 540. Otherwise the splitter goes to half the form width.
        If Me.Width >= (RationWidth + RationOutputsWidth + 20) Then
            splRation.SplitterDistance = RationWidth + (Me.Width - (RationWidth + RationOutputsWidth + 20)) / 2
        Else
            splRation.SplitterDistance = Me.Width / 2
        End If

        btnAccept.Text = RM.GetString("Accept Feed Amounts and Return")
        btnCancel.Text = RM.GetString("Exit Without Changing Ration")

        ' The recipe grid is built before the outputs grid, and the evaluation side is sized last,
        ' once both grids hold their columns.
        SetUp_Ration()
        SetUp_Ration_Outputs(True)
        Size_Eval_Side()
        linkCompanyInfo.Visible = False

        SettingUp = False

    End Sub

    Private Sub frmSpecialtyEvaluationTool_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        ' A stored width of 0 means no size has been saved yet. In that case the form defaults to
        ' three quarters of the main form, so a 1600 by 900 main form gives 1200 by 675 at
        ' position 50,50. This default is saved at once.
        If My.Settings.SpecAnalysisTool_Size.Width = 0 Then
            Dim w As Integer = 0.75 * MainForm.Width
            Dim h As Integer = 0.75 * MainForm.Height
            Dim x As Integer = 50
            Dim y As Integer = 50
            My.Settings.SpecAnalysisTool_Size = New Size(w, h)
            My.Settings.SpecAnalysisTool_Location = New Point(x, y)
            My.Settings.Save()
        End If

        Me.Size = My.Settings.SpecAnalysisTool_Size
        Me.Location = Acceptable_Location(Me.Size, My.Settings.SpecAnalysisTool_Location)

    End Sub

    Private Sub cboSelect_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboSelect.SelectedIndexChanged

        If SettingUp Then
            Exit Sub
        End If

        ' Both altered copies go back to their base rations with empty misc settings and are
        ' evaluated. This clears any earlier adjustment before the new one is applied.
        altC.Apply_New_Ration(C.Ration)
        altSnapshotC.Apply_New_Ration(snapShotC.Ration)
        altC.Misc_Settings = ""
        altSnapshotC.Misc_Settings = ""

        altC.Evaluate_All = True
        altSnapshotC.Evaluate_All = True
        altC.Evaluate()
        altSnapshotC.Evaluate()
        SetUp_Ration_Outputs(True)


        ' A SelectedIndex of -1, meaning nothing is selected, is handled the same as index 0. The
        ' altered copies then simply repeat the base settings.
        If cboSelect.SelectedIndex <= 0 Then
            'None
            SelectedEvaluation = RM.GetString("None")
            altC.Misc_Settings = C.Misc_Settings
            altSnapshotC.Misc_Settings = C.Misc_Settings
            altC.Evaluate_All = True
            altSnapshotC.Evaluate_All = True
            altC.Evaluate()
            altSnapshotC.Evaluate()
            SetUp_Ration_Outputs(True)
        Else
            ' The displayed, possibly translated text is mapped back to a fixed untranslated key.
            ' That key is what gets appended to Misc_Settings and tested further down. Text that
            ' matches no case falls back to "None".
            Select Case cboSelect.Text
                Case RM.GetString("yMax + 5%")
                    SelectedEvaluation = "yMax + 5%"
                Case RM.GetString("Decrease soluble protein kd by 15%")
                    SelectedEvaluation = "Decrease soluble protein kd by 15%"
                Case RM.GetString("Increase forage NDF kd by 5%")
                    SelectedEvaluation = "Increase forage NDF kd by 5%"
                Case RM.GetString("Decrease all protein kds by 5%")
                    SelectedEvaluation = "Decrease all protein kds by 5%"
                Case RM.GetString("Optigen")
                    SelectedEvaluation = "Optigen"
                Case RM.GetString("AAlphaTek")
                    SelectedEvaluation = "AAlphaTek"
                Case RM.GetString("Fermenten")
                    SelectedEvaluation = "Fermenten"
                Case RM.GetString("BioChlor")
                    SelectedEvaluation = "BioChlor"
                Case Else
                    SelectedEvaluation = "None"
            End Select
            altC.Misc_Settings = C.Misc_Settings
            altSnapshotC.Misc_Settings = C.Misc_Settings
            ' The chosen key is appended after the base misc settings copied from C. Both copies
            ' then get a full evaluation, and the outputs are redrawn.
            altC.Misc_Settings_Append(SelectedEvaluation)
            altSnapshotC.Misc_Settings_Append(SelectedEvaluation)

            altC.Evaluate_All = True
            altSnapshotC.Evaluate_All = True
            altC.Evaluate()
            altSnapshotC.Evaluate()
            SetUp_Ration_Outputs(True)
        End If

        ' Only the Optigen choice shows the company info link. Every other choice hides it.
        Select Case SelectedEvaluation
            Case Is = "Optigen"
                linkCompanyInfo.Text = "Click to view company info...."
                linkCompanyInfo.Visible = True
            Case Else
                linkCompanyInfo.Visible = False
        End Select

        Size_Eval_Side()
    End Sub

    Private Sub chkSnapshot_CheckedChanged(sender As Object, e As EventArgs) Handles chkSnapshot.CheckedChanged

        If SettingUp Then
            Exit Sub
        End If

        ' The preference is saved right away. Both grids are then rebuilt, because the snapshot
        ' columns change their column sets.
        My.Settings.SpecAnalysisTool_Show_Snapshot_Columns = chkSnapshot.Checked
        My.Settings.Save()

        SetUp_Ration()
        SetUp_Ration_Outputs(True)
        Size_Eval_Side()
    End Sub

    Private Sub tabMain_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tabMain.SelectedIndexChanged
        ' Tab 0 is the evaluation page and is only resized. Tab 1 rebuilds the report each time it
        ' is selected, so the report reflects the current choice.
        Select Case tabMain.SelectedIndex
            Case 0
                Size_Eval_Side()
            Case 1
                SetUp_Report()
        End Select

    End Sub

End Class

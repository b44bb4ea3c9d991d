Imports JALNENEX.Cattle_Class_Library

''' <summary>
''' Parametric optimization: one or two constraints (a recipe feed amount or a nutrient
''' constraint) are stepped from Min to Max, and the ration is optimized at each point through
''' Run_Linear_Optimizer_w_Parametrics. The evaluated rations are left in OptCs and
''' Parametric_Optimization_Complete is raised.
''' </summary>
Public Class frmParametrics

    ''' <summary>
    ''' Raised after each run that is not stopped, even when no point found a solution.
    ''' </summary>
    Public Event Parametric_Optimization_Complete(ByVal sender As Object, ByVal e As EventArgs)

    ''' <summary>
    ''' Both are set by btnRun_Click; PC2 is a new Parametric_Constraint with no settings when
    ''' Variable 2 is off.
    ''' </summary>
    Public PC1 As Parametric_Constraint
    Public PC2 As Parametric_Constraint
    Public OptCs As New List(Of clsCattle)
    ''' <summary>
    ''' Set by the Stop button or by closing during a run, and cleared at the start of each run.
    ''' </summary>
    Public Stop_Flag As Boolean = False

    Private C As clsCattle
    Private FCs As List(Of linFC)
    Private NCs As List(Of linNC)
    ''' <summary>
    ''' True only while btnRun_Click is running the optimizer; it turns the Close button into Stop
    ''' and cancels closing.
    ''' </summary>
    Private Running As Boolean = False

    ''' <summary>
    ''' One entry of the constraint lists: a selected recipe feed (Is_FC) or a nutrient
    ''' constraint, with its current limits.
    ''' </summary>
    Private Class ParametricItem
        Public Is_FC As Boolean
        Public Name As String
        Public Label As String
        ''' <summary>
        ''' For a feed, Min and Max are in display units; for a nutrient they are the constraint's
        ''' perMin and perMax.
        ''' </summary>
        Public Min As Single
        Public Max As Single
        ''' <summary>
        ''' The combo boxes show Label because they display each item's ToString.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Label
        End Function
    End Class

    Public Sub New(ByVal C As clsCattle)
        InitializeComponent()
        Me.C = C
        SetUp()
    End Sub

    Private Sub SetUp()
        Text = RM.GetString("Parametric Optimization") & " - " & C.Name
        grpVariable1.Text = RM.GetString("Variable") & " 1"
        chkVariable2.Text = RM.GetString("Variable") & " 2"
        lblMin1.Text = RM.GetString("Min") : lblMin2.Text = lblMin1.Text
        lblMax1.Text = RM.GetString("Max") : lblMax2.Text = lblMax1.Text
        lblInc1.Text = RM.GetString("Increment") : lblInc2.Text = lblInc1.Text
        chkPlaceVariablesFirst.Text = RM.GetString("List the variables first in the ration outputs")
        chkClearRationShots.Text = RM.GetString("Clear the current ration shots")
        btnRun.Text = RM.GetString("Run")
        btnClose.Text = RM.GetString("Close")

        chkPlaceVariablesFirst.Checked = My.Settings.Parametrics_Place_Variables_First
        chkClearRationShots.Checked = My.Settings.Parametrics_Clear_Ration_Shots

        ' The feed and nutrient constraints are those the optimizer itself would use.
        Dim FeedIDs As New List(Of String)
        Initialize_Feed_Constraint_Values(C, FeedIDs, FCs)
        Initialize_Nutrient_Constraint_Values(C, NCs)

        cboVariable1.Items.Clear()
        cboVariable2.Items.Clear()
        ' Only selected feeds can be stepped; the optimizer leaves the others out.
        For Each FC As linFC In FCs
            If FC.Selected Then
                ' The same item goes into both combo boxes, so both lists have the same indices;
                ' btnRun_Click relies on this to reject picking one variable twice.
                Dim Itm As New ParametricItem With {.Is_FC = True, .Name = FC.FeedID, .Label = GetSimplestFeedID(FC.FeedID) & " (" & kgORlbs() & " DM)",
                                                    .Min = DisplayWeight(CSng(FC.Min)), .Max = DisplayWeight(CSng(FC.Max))}
                cboVariable1.Items.Add(Itm)
                cboVariable2.Items.Add(Itm)
            End If
        Next
        For Each NC As linNC In NCs
            Dim Itm As New ParametricItem With {.Is_FC = False, .Name = NC.Name, .Label = NC.Name, .Min = CSng(NC.perMin), .Max = CSng(NC.perMax)}
            cboVariable1.Items.Add(Itm)
            cboVariable2.Items.Add(Itm)
        Next
        If cboVariable1.Items.Count > 0 Then cboVariable1.SelectedIndex = 0
        ' The second variable defaults to the second item so that it differs from the first; with
        ' only one item both point to it, and Run then asks for another.
        If cboVariable2.Items.Count > 1 Then cboVariable2.SelectedIndex = 1 Else If cboVariable2.Items.Count > 0 Then cboVariable2.SelectedIndex = 0
        ' Setting SelectedIndex above raises SelectedIndexChanged, so Set_Limits has already
        ' filled both sets of limits.
        chkVariable2.Checked = False
        Set_Variable2_Enabled()
    End Sub

    Private Sub Set_Limits(ByVal cbo As ComboBox, ByVal nudMin As NumericUpDown, ByVal nudMax As NumericUpDown, ByVal nudInc As NumericUpDown)
        Dim Itm As ParametricItem = CType(cbo.SelectedItem, ParametricItem)
        If Itm Is Nothing Then Exit Sub
        ' A negative Min becomes 0, Max is raised to at least that Min, and both are capped at the
        ' control's Maximum. Example: Min -2 and Max 10 give 0 and 10, and the increment becomes
        ' Round(10 / 5, 3) = 2.
        nudMin.Value = Math.Min(CDec(Math.Max(Itm.Min, 0)), nudMin.Maximum)
        nudMax.Value = Math.Min(CDec(Math.Max(Itm.Max, Math.Max(Itm.Min, 0))), nudMax.Maximum)
        ' Five steps across the current range by default.
        If nudMax.Value > nudMin.Value Then
            nudInc.Value = Math.Max(Math.Round((nudMax.Value - nudMin.Value) / 5, 3), nudInc.Minimum)
        Else
            ' When the range is empty, a step of 1 is used; the Max() above also keeps any step at
            ' or above nudInc.Minimum.
            nudInc.Value = 1
        End If
    End Sub

    Private Sub cboVariable1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboVariable1.SelectedIndexChanged
        Set_Limits(cboVariable1, nudMin1, nudMax1, nudInc1)
    End Sub

    Private Sub cboVariable2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboVariable2.SelectedIndexChanged
        Set_Limits(cboVariable2, nudMin2, nudMax2, nudInc2)
    End Sub

    Private Sub chkVariable2_CheckedChanged(sender As Object, e As EventArgs) Handles chkVariable2.CheckedChanged
        Set_Variable2_Enabled()
    End Sub

    Private Sub Set_Variable2_Enabled()
        cboVariable2.Enabled = chkVariable2.Checked
        nudMin2.Enabled = chkVariable2.Checked
        nudMax2.Enabled = chkVariable2.Checked
        nudInc2.Enabled = chkVariable2.Checked
    End Sub

    Private Function Get_Constraint(ByVal cbo As ComboBox, ByVal nudMin As NumericUpDown, ByVal nudMax As NumericUpDown, ByVal nudInc As NumericUpDown) As Parametric_Constraint
        Dim Itm As ParametricItem = CType(cbo.SelectedItem, ParametricItem)
        Dim PC As New Parametric_Constraint
        PC.Is_FC = Itm.Is_FC
        PC.Name = Itm.Name
        ' Feed amounts are entered in display units and stepped in stored units.
        If Itm.Is_FC Then
            ' RetrieveWeight turns the display weight back into stored units, the reverse of the
            ' DisplayWeight call in SetUp.
            PC.Min = RetrieveWeight(CSng(nudMin.Value))
            PC.Max = RetrieveWeight(CSng(nudMax.Value))
            PC.Increment = RetrieveWeight(CSng(nudInc.Value))
        Else
            PC.Min = CSng(nudMin.Value)
            PC.Max = CSng(nudMax.Value)
            PC.Increment = CSng(nudInc.Value)
        End If
        Return PC
    End Function

    ''' <summary>
    ''' Counts the values the For loop visits. Example: Min 0, Max 10 and Increment 2 visit 0, 2, 4,
    ''' 6, 8 and 10, so the count is 6.
    ''' </summary>
    Private Shared Function Num_Steps(ByVal PC As Parametric_Constraint) As Integer
        Dim n As Integer = 0
        For v As Single = PC.Min To PC.Max Step PC.Increment
            n += 1
        Next
        Return n
    End Function

    Private Sub btnRun_Click(sender As Object, e As EventArgs) Handles btnRun.Click
        If cboVariable1.SelectedItem Is Nothing Then Exit Sub
        ' Equal indices mean the same item, because both lists are filled the same way.
        If chkVariable2.Checked AndAlso (cboVariable2.SelectedItem Is Nothing OrElse cboVariable2.SelectedIndex = cboVariable1.SelectedIndex) Then
            MsgBox(RM.GetString("Please select a second variable that differs from the first."), MsgBoxStyle.Information, Text)
            Exit Sub
        End If
        If nudMax1.Value < nudMin1.Value OrElse (chkVariable2.Checked AndAlso nudMax2.Value < nudMin2.Value) Then
            MsgBox(RM.GetString("Minimum value must be less than or equal to the Maximum value."), MsgBoxStyle.Information, Text)
            Exit Sub
        End If

        ' The check box choices are saved only once the inputs have passed the checks above.
        My.Settings.Parametrics_Place_Variables_First = chkPlaceVariablesFirst.Checked
        My.Settings.Parametrics_Clear_Ration_Shots = chkClearRationShots.Checked
        My.Settings.Save()

        PC1 = Get_Constraint(cboVariable1, nudMin1, nudMax1, nudInc1)
        If chkVariable2.Checked Then
            PC2 = Get_Constraint(cboVariable2, nudMin2, nudMax2, nudInc2)
        Else
            PC2 = New Parametric_Constraint
        End If

        prgRuns.Value = 0
        ' Example: 6 steps for variable 1 and 4 for variable 2 give a maximum of 24; Math.Max
        ' keeps it at least 1.
        prgRuns.Maximum = Math.Max(1, Num_Steps(PC1) * If(chkVariable2.Checked, Num_Steps(PC2), 1))

        Stop_Flag = False
        Running = True
        btnRun.Enabled = False
        btnClose.Text = RM.GetString("Stop")

        ' The constraint lists are rebuilt so each run starts from the group's own limits.
        Dim FeedIDs As New List(Of String)
        Initialize_Feed_Constraint_Values(C, FeedIDs, FCs)
        Initialize_Nutrient_Constraint_Values(C, NCs)

        ' A new clsCattle is made from C under the name with " - Optimized" added; C itself is
        ' handed to the optimizer as well.
        Dim optC As clsCattle = New clsCattle(C, C.Name & " - " & RM.GetString("Optimized"), False)
        Dim optRecipe As clsRecipe = Nothing
        ' In VB each variable named in a Dim ... As New gets its own new list.
        Dim optDMamts, ObjFrom, ObjTill, ObjFromVal, ObjTillVal, Duals, DualsFrom, DualsTill As New List(Of Single)
        Dim optTotalDMFed As Single

        ' Me, both parametric constraints and the rebuilt FCs and NCs are passed, along with the
        ' iteration count from the settings.
        Dim Results As List(Of clsCattle) = Run_Linear_Optimizer_w_Parametrics(Me, C, optC, optRecipe, FCs, NCs, CInt(My.Settings.Opt_Num_Iterations),
                                                                              optDMamts, ObjFrom, ObjTill, ObjFromVal, ObjTillVal, Duals, DualsFrom, DualsTill,
                                                                              optTotalDMFed, PC1, PC2)
        ' The buttons are restored before the result is checked, so Run is enabled again even when
        ' the run was stopped.
        Running = False
        btnRun.Enabled = True
        btnClose.Text = RM.GetString("Close")

        ' Nothing means the run was stopped.
        If Results Is Nothing Then Exit Sub

        OptCs = Results
        ' An empty result still replaces OptCs, and the event is still raised.
        If OptCs.Count = 0 Then
            MsgBox(RM.GetString("No optimal solution was found for any of the parametric values."), MsgBoxStyle.Information, Text)
        End If
        RaiseEvent Parametric_Optimization_Complete(Me, EventArgs.Empty)
    End Sub

    Public Sub Increment_Progress()
        ' The cap stops Value from going past Maximum, which a ProgressBar rejects with an
        ' exception.
        If prgRuns.Value < prgRuns.Maximum Then prgRuns.Value += 1
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        If Running Then
            ' During a run this button reads Stop.
            Stop_Flag = True
        Else
            Close()
        End If
    End Sub

    Private Sub frmParametrics_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' A run in progress is stopped first; it ends at its next point.
        If Running Then
            Stop_Flag = True
            ' The window stays open; it can be closed once Running is False.
            e.Cancel = True
        End If
    End Sub

End Class

''' <summary>
''' The advanced optimizer's settings (population, tournament size, crossover and mutation
''' rates, generations, random seed, seeding with the current ration and the sensitivities),
''' as on the settings screen. OK saves them; Defaults puts back the program's defaults.
''' </summary>
Public Class frmAdvOpt_Settings

    Public Sub New()
        InitializeComponent()

        Text = RM.GetString("Advanced Optimizer Settings")
        lblPopulationNumber.Text = RM.GetString("Population Number") & ":"
        lblTournamentSize.Text = RM.GetString("Tournament Size") & ":"
        lblCrossover.Text = RM.GetString("Crossover (%)") & ":"
        lblMutation.Text = RM.GetString("Mutation (%)") & ":"
        lblGenerations.Text = RM.GetString("Generations") & ":"
        lblRandomSeed.Text = RM.GetString("Random Seed") & ":"
        chkIncludeCurrentRation.Text = RM.GetString("Include the current ration in the first generation")
        chkUse_DMI_Sensitivity.Text = RM.GetString("Use DMI Sensitivity") & ":"
        lblOptimizerSensitivity.Text = RM.GetString("Optimizer Sensitivity") & ":"
        btnDefaults.Text = RM.GetString("Defaults")
        btnOK.Text = RM.GetString("OK")
        btnCancel.Text = RM.GetString("Cancel")

        ' Settings store a count of current-ration seeds, so any count above 0 shows as ticked. OK
        ' writes back only 1 or 0, so a stored count of 3 becomes 1 after saving.
        Show_Values(My.Settings.AdvOpt_PopNum, My.Settings.AdvOpt_TournamentSize, My.Settings.AdvOpt_Crossover, My.Settings.AdvOpt_Mutation,
                    My.Settings.AdvOpt_Generations, My.Settings.AdvOpt_RandomSeed, My.Settings.AdvOpt_Num_Current_Ration_Seeds > 0,
                    My.Settings.AdvOpt_Use_DMI_Sensitivity, My.Settings.AdvOpt_DMI_Sensitivity, My.Settings.AdvOpt_Optimizer_Sensitivity)
    End Sub

    ''' <summary>
    ''' Clamps into the control's own range before assigning, because NumericUpDown.Value throws
    ''' ArgumentOutOfRangeException outside Minimum to Maximum. With a Maximum of 500, a stored 800
    ''' would show as 500.
    ''' </summary>
    Private Shared Sub Set_Nud(ByVal nud As NumericUpDown, ByVal Value As Decimal)
        nud.Value = Math.Min(Math.Max(Value, nud.Minimum), nud.Maximum)
    End Sub

    Private Sub Show_Values(PopNum As Decimal, TournamentSize As Decimal, Crossover As Decimal, Mutation As Decimal, Generations As Decimal,
                            RandomSeed As Decimal, IncludeCurrent As Boolean, Use_DMI_Sensitivity As Boolean, DMI_Sensitivity As Decimal, Optimizer_Sensitivity As Decimal)
        Set_Nud(nudPopulationNumber, PopNum)
        Set_Nud(nudTournamentSize, TournamentSize)
        Set_Nud(nudCrossover, Crossover)
        Set_Nud(nudMutation, Mutation)
        Set_Nud(nudGenerations, Generations)
        Set_Nud(nudRandomSeed, RandomSeed)
        chkIncludeCurrentRation.Checked = IncludeCurrent
        chkUse_DMI_Sensitivity.Checked = Use_DMI_Sensitivity
        Set_Nud(nudDMI_Sensitivity, DMI_Sensitivity)
        Set_Nud(nudOptimizerSensitivity, Optimizer_Sensitivity)
        ' The DMI sensitivity box is enabled only while DMI sensitivity is ticked; the
        ' CheckedChanged handler below keeps it in step when the user toggles the check box.
        nudDMI_Sensitivity.Enabled = Use_DMI_Sensitivity
    End Sub

    Private Sub chkUse_DMI_Sensitivity_CheckedChanged(sender As Object, e As EventArgs) Handles chkUse_DMI_Sensitivity.CheckedChanged
        nudDMI_Sensitivity.Enabled = chkUse_DMI_Sensitivity.Checked
    End Sub

    ''' <summary>
    ''' This only refills the controls. Nothing reaches My.Settings until OK, so pressing Cancel
    ''' after Defaults keeps the stored values.
    ''' </summary>
    Private Sub btnDefaults_Click(sender As Object, e As EventArgs) Handles btnDefaults.Click
        ' The same defaults as the settings screen restores.
        Show_Values(75, 4, 70, 30, 20, 123456789, True, True, 50, 2.5D)
    End Sub

    ''' <summary>
    ''' Copies every control back into My.Settings, then calls Save to persist them for later runs.
    ''' Values shown by Defaults become stored only through this handler.
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        My.Settings.AdvOpt_PopNum = nudPopulationNumber.Value
        My.Settings.AdvOpt_TournamentSize = nudTournamentSize.Value
        My.Settings.AdvOpt_Crossover = nudCrossover.Value
        My.Settings.AdvOpt_Mutation = nudMutation.Value
        My.Settings.AdvOpt_Generations = nudGenerations.Value
        My.Settings.AdvOpt_RandomSeed = nudRandomSeed.Value
        My.Settings.AdvOpt_Num_Current_Ration_Seeds = If(chkIncludeCurrentRation.Checked, 1, 0)
        My.Settings.AdvOpt_Use_DMI_Sensitivity = chkUse_DMI_Sensitivity.Checked
        My.Settings.AdvOpt_DMI_Sensitivity = nudDMI_Sensitivity.Value
        My.Settings.AdvOpt_Optimizer_Sensitivity = nudOptimizerSensitivity.Value
        My.Settings.Save()
        Close()
    End Sub

    ''' <summary>
    ''' Closes without writing, discarding any edits and any Defaults shown.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Close()
    End Sub

End Class

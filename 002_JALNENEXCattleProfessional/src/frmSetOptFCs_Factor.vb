''' <summary>
''' Asks how far, in percent either side of the amounts now fed, the optimizer's feed
''' constraints are to be set, and on which basis. OK stores both in the settings and raises
''' OptFCs_Factor_Set; the recipe screen then sets the constraints.
''' </summary>
Public Class frmSetOptFCs_Factor

    Public Event OptFCs_Factor_Set(ByVal sender As Object, ByVal e As EventArgs)

    Public Sub New()
        InitializeComponent()

        Text = RM.GetString("Set Feed Constraints to Current Ration")
        lblFactor.Text = RM.GetString("Allowed change from the amounts fed (%)") & ":"
        radDM.Text = RM.GetString("DM Basis")
        radAF.Text = RM.GetString("As-Fed Basis")
        btnOK.Text = RM.GetString("OK")
        btnCancel.Text = RM.GetString("Cancel")

        nudFactor.Value = Math.Min(Math.Max(CDec(My.Settings.Set_Optimizer_FCs_Factor), nudFactor.Minimum), nudFactor.Maximum)
        radDM.Checked = My.Settings.Set_Optimizer_FCs_DM_Basis
        radAF.Checked = Not radDM.Checked
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        My.Settings.Set_Optimizer_FCs_Factor = nudFactor.Value
        My.Settings.Set_Optimizer_FCs_DM_Basis = radDM.Checked
        My.Settings.Save()
        RaiseEvent OptFCs_Factor_Set(Me, EventArgs.Empty)
        Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Close()
    End Sub

End Class

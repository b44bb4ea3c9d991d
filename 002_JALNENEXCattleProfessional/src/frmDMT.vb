Imports JALNENEX.Cattle_Class_Library

''' <summary>
''' Stand-in for the Dairy Margin Tracker tool, which works against the tracker's online site.
''' That site is not part of this program and cannot be reached from here, so the window shows
''' the group and the tracker IDs and says so; no ration comes back from it, so Ration_Updated,
''' which the recipe screen handles by reloading the group, is not raised.
''' </summary>
Public Class frmDMT

    Public Event Ration_Updated(ByVal sender As Object, ByVal e As EventArgs)

    Public Sub New(ByVal C As clsCattle)
        InitializeComponent()

        Text = RM.GetString("Dairy Margin Tracker")
        lblGroup.Text = RM.GetString("Group") & ":  " & C.Location & "." & C.Name
        lblFarmID.Text = RM.GetString("Farm Tracker ID") & ":  " & Farm.DMT_ID
        lblUserID.Text = RM.GetString("Dairy Margin Tracker ID") & ":  " & My.Settings.DMT_ID
        lblStatus.Text = RM.GetString("The Dairy Margin Tracker site cannot be reached from this copy of .Pro.")
        btnClose.Text = RM.GetString("Close")
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Close()
    End Sub

End Class

''' <summary>
''' Picks the groups whose rations are compared side by side; Create builds the report through
''' Group_Ration_Comparison_Report with the locations and group names as two parallel lists.
''' </summary>
Public Class frmGrpCompReport
    Inherits frmReportOptions

    Private LocationNames As New List(Of String)
    Private CattleNames As New List(Of String)

    Public Sub New()
        InitializeComponent()
        Me.Text = RM.GetString("Group Ration Comparison Report")
        lblGroups.Text = RM.GetString("Groups")
        btnAll.Text = RM.GetString("Select All")
        For L As Integer = 0 To Farm.Locations.Count - 1
            For G As Integer = 0 To Farm.Locations(L).Cattle_Groups.Count - 1
                LocationNames.Add(Farm.Locations(L).Name)
                CattleNames.Add(Farm.Locations(L).Cattle_Groups(G).Name)
                clbGroups.Items.Add(Farm.Locations(L).Name & " - " & Farm.Locations(L).Cattle_Groups(G).Name)
            Next
        Next
    End Sub

    Private Sub btnAll_Click(sender As Object, e As EventArgs) Handles btnAll.Click
        For i As Integer = 0 To clbGroups.Items.Count - 1
            clbGroups.SetItemChecked(i, True)
        Next
    End Sub

    Private Sub btnCreate_Click(sender As Object, e As EventArgs) Handles btnCreate.Click
        Dim Locs As New ArrayList
        Dim Catts As New ArrayList
        For Each i As Integer In clbGroups.CheckedIndices
            Locs.Add(LocationNames(i))
            Catts.Add(CattleNames(i))
        Next
        If Catts.Count = 0 Then
            MsgBox(RM.GetString("Please select at least one group."), MsgBoxStyle.Information, Me.Text)
            Exit Sub
        End If
        ' The report code steps the bar by about 27 per group plus its fixed steps; the maximum
        ' leaves room for the per-column steps.
        ProgressBar.Value = 0
        ProgressBar.Maximum = 40 * Catts.Count + 200
        ProgressBar.Visible = True
        Me.Cursor = Cursors.WaitCursor
        Group_Ration_Comparison_Report(Locs, Catts)
        Me.Cursor = Cursors.Default
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class

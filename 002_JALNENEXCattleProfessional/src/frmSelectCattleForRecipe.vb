''' <summary>
''' Lets the user pick the group that is to be fed the current recipe. OK raises GroupSelected
''' with selLocation and selCattle; Cancel, or closing the window, raises GroupSelectCanceled.
''' </summary>
Public Class frmSelectCattleForRecipe

    Public Event GroupSelected(ByVal sender As Object, ByVal e As EventArgs)
    Public Event GroupSelectCanceled(ByVal sender As Object, ByVal e As EventArgs)

    Public selLocation As String = ""
    Public selCattle As String = ""

    Private Locations As New List(Of String)
    Private CattleNames As New List(Of String)
    Private Selected As Boolean = False

    Public Sub SetUp()
        Text = RM.GetString("Select Group to Feed this Recipe")
        lblGroups.Text = RM.GetString("Groups") & ":"
        btnOK.Text = RM.GetString("OK")
        btnCancel.Text = RM.GetString("Cancel")

        lstGroups.Items.Clear()
        Locations.Clear()
        CattleNames.Clear()
        ' Groups are listed location by location, for the species this copy has enabled. The
        ' recipe a group is fed now is shown beside it.
        For Each L As Loc In Farm.Locations
            If (L.Species = "Cattle" And CattleEnabled) Or (L.Species = "SheepGoat" And SheepGoats) Then
                For Each G As Cattle_Group In L.Cattle_Groups
                    Locations.Add(L.Name)
                    CattleNames.Add(G.Name)
                    If Trim(G.Recipe) <> "" Then
                        lstGroups.Items.Add(L.Name & "." & G.Name & "   (" & RM.GetString("Recipe") & ": " & G.Recipe & ")")
                    Else
                        lstGroups.Items.Add(L.Name & "." & G.Name)
                    End If
                Next
            End If
        Next
        If lstGroups.Items.Count > 0 Then lstGroups.SelectedIndex = 0
        btnOK.Enabled = lstGroups.Items.Count > 0
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If lstGroups.SelectedIndex < 0 Then Exit Sub
        selLocation = Locations(lstGroups.SelectedIndex)
        selCattle = CattleNames(lstGroups.SelectedIndex)
        Selected = True
        RaiseEvent GroupSelected(Me, EventArgs.Empty)
        Close()
    End Sub

    Private Sub lstGroups_DoubleClick(sender As Object, e As EventArgs) Handles lstGroups.DoubleClick
        btnOK.PerformClick()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Close()
    End Sub

    Private Sub frmSelectCattleForRecipe_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        If Not Selected Then RaiseEvent GroupSelectCanceled(Me, EventArgs.Empty)
    End Sub

End Class

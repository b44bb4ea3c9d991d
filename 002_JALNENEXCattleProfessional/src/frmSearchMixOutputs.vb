''' <summary>
''' Finds a mix output by any part of its label. Picking one raises MO_Selected with
''' Selected_MO (the label) and Selected_MO_Index (its position in the list given, which is the
''' output's row on the mix outputs grid).
''' </summary>
Public Class frmSearchMixOutputs

    Public Event MO_Selected(ByVal sender As Object, ByVal e As EventArgs)

    Public Selected_MO As String = ""
    Public Selected_MO_Index As Integer = -1

    Private MO_Labels As List(Of String)
    ' Positions in MO_Labels of the entries now listed.
    Private Listed_Indices As New List(Of Integer)

    Public Sub New(ByVal MO_Labels As List(Of String), ByVal X As Integer, ByVal Y As Integer)
        InitializeComponent()
        Me.MO_Labels = MO_Labels
        Location = New Point(X, Y)
    End Sub

    Public Sub SetUp()
        Text = RM.GetString("Search Mix Outputs")
        lblSearch.Text = RM.GetString("Search for:")
        btnSelect.Text = RM.GetString("Select")
        btnCancel.Text = RM.GetString("Cancel")
        txtSearch.Text = ""
        Fill_List()
    End Sub

    Private Sub Fill_List()
        Dim SearchText As String = txtSearch.Text.Trim.ToUpper
        lstResults.BeginUpdate()
        lstResults.Items.Clear()
        Listed_Indices.Clear()
        For i As Integer = 0 To MO_Labels.Count - 1
            If SearchText = "" OrElse MO_Labels(i).ToUpper.Contains(SearchText) Then
                lstResults.Items.Add(MO_Labels(i))
                Listed_Indices.Add(i)
            End If
        Next
        lstResults.EndUpdate()
        If lstResults.Items.Count > 0 Then lstResults.SelectedIndex = 0
    End Sub

    Private Sub txtSearch_TextChanged(sender As Object, e As EventArgs) Handles txtSearch.TextChanged
        Fill_List()
    End Sub

    Private Sub Select_Output()
        If lstResults.SelectedIndex < 0 Then Exit Sub
        Selected_MO_Index = Listed_Indices(lstResults.SelectedIndex)
        Selected_MO = MO_Labels(Selected_MO_Index)
        RaiseEvent MO_Selected(Me, EventArgs.Empty)
        Close()
    End Sub

    Private Sub btnSelect_Click(sender As Object, e As EventArgs) Handles btnSelect.Click
        Select_Output()
    End Sub

    Private Sub lstResults_DoubleClick(sender As Object, e As EventArgs) Handles lstResults.DoubleClick
        Select_Output()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Close()
    End Sub

End Class

''' <summary>
''' The search that the search dialogs share: lists the entries of Labels that hold the text typed,
''' by any part of it. Select or a double-click hands the entry's position in Labels to Picked,
''' which each dialog overrides, and closes the window.
''' </summary>
Public Class frmSearchList

    Protected Labels As List(Of String)
    ' Positions in Labels of the entries now listed.
    Private Listed_Indices As New List(Of Integer)

    ''' <summary>
    ''' Sets the window's texts and lists every entry.
    ''' </summary>
    Protected Sub Start_Search(ByVal Title As String, ByVal SelectText As String)
        Text = Title
        lblSearch.Text = RM.GetString("Search for:")
        btnSelect.Text = SelectText
        btnCancel.Text = RM.GetString("Cancel")
        txtSearch.Text = ""
        Fill_List()
    End Sub

    Public Sub Set_Position(ByVal X As Integer, ByVal Y As Integer)
        Location = New Point(X, Y)
    End Sub

    ''' <summary>
    ''' What the list shows for entry i of Labels.
    ''' </summary>
    Protected Overridable Function Shown_Label(ByVal i As Integer) As String
        Return Labels(i)
    End Function

    ''' <summary>
    ''' Takes the entry picked, by its position in Labels.
    ''' </summary>
    Protected Overridable Sub Picked(ByVal i As Integer)
    End Sub

    Private Sub Fill_List()
        Dim SearchText As String = txtSearch.Text.Trim.ToUpper
        lstResults.BeginUpdate()
        lstResults.Items.Clear()
        Listed_Indices.Clear()
        For i As Integer = 0 To Labels.Count - 1
            If SearchText = "" OrElse Labels(i).ToUpper.Contains(SearchText) Then
                lstResults.Items.Add(Shown_Label(i))
                Listed_Indices.Add(i)
            End If
        Next
        lstResults.EndUpdate()
        If lstResults.Items.Count > 0 Then lstResults.SelectedIndex = 0
    End Sub

    Private Sub txtSearch_TextChanged(sender As Object, e As EventArgs) Handles txtSearch.TextChanged
        Fill_List()
    End Sub

    Private Sub frmSearchList_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        ' Each showing starts from an empty search.
        If Visible Then
            txtSearch.Text = ""
            txtSearch.Focus()
        End If
    End Sub

    Private Sub Select_Entry()
        If lstResults.SelectedIndex < 0 Then Exit Sub
        Picked(Listed_Indices(lstResults.SelectedIndex))
        Close()
    End Sub

    Private Sub btnSelect_Click(sender As Object, e As EventArgs) Handles btnSelect.Click
        Select_Entry()
    End Sub

    Private Sub lstResults_DoubleClick(sender As Object, e As EventArgs) Handles lstResults.DoubleClick
        Select_Entry()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Close()
    End Sub

End Class

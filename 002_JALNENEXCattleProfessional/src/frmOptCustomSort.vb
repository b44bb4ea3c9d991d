''' <summary>
''' Sets how the advanced optimizer's trials are sorted: an ordered list of keys (trial number,
''' generation, fitness, cost, IOFC, a feed amount or a nutrient value), each ascending or
''' descending, and whether only valid trials are listed. Apply leaves the choice in
''' OnlyValidTrials and SortParams and raises ApplySort; the recipe screen then closes this
''' window and re-sorts.
''' </summary>
Public Class frmOptCustomSort

    ''' <summary>
    ''' Raised only by Apply, and only when SortParams holds at least one key; this window does not
    ''' close itself.
    ''' </summary>
    Public Event ApplySort(ByVal sender As Object, ByVal e As EventArgs)

    Public OnlyValidTrials As Boolean
    ''' <summary>
    ''' A new list filled from the entries passed in, so adding, removing and reordering here leave
    ''' the caller's list as it was until it reads this field.
    ''' </summary>
    Public SortParams As List(Of OptTrialsSort)

    ' The keys that can be sorted on, in the order listed.
    Private Available As New List(Of OptTrialsSort)

    Public Sub New(ByVal advOpt As clsAdvOpt, ByVal OnlyValidTrials As Boolean, ByVal SortParams As List(Of OptTrialsSort))
        InitializeComponent()
        ' The parameters share the fields' names, so Me. is needed to set the fields.
        Me.OnlyValidTrials = OnlyValidTrials
        Me.SortParams = New List(Of OptTrialsSort)
        ' When Nothing is passed, the sort order starts empty.
        If SortParams IsNot Nothing Then
            For Each S As OptTrialsSort In SortParams
                Me.SortParams.Add(New OptTrialsSort(S))
            Next
        End If

        Text = RM.GetString("Sort Solutions")
        lblAvailable.Text = RM.GetString("Sort on") & ":"
        lblSortOrder.Text = RM.GetString("Sort order") & ":"
        chkOnlyValidTrials.Text = RM.GetString("Only show valid trials")
        btnAdd.Text = RM.GetString("Add") & " >"
        btnRemove.Text = "< " & RM.GetString("Remove")
        btnUp.Text = RM.GetString("Move Up")
        btnDown.Text = RM.GetString("Move Down")
        btnDirection.Text = RM.GetString("Asc./Desc.")
        btnApply.Text = RM.GetString("Apply")
        btnCancel.Text = RM.GetString("Cancel")
        chkOnlyValidTrials.Checked = OnlyValidTrials

        ' Of the fixed keys, only IOFC and Fitness are created with the second flag set; only the
        ' feed keys below get the third flag set.
        For Each Key As String In New String() {"TrialNum", "Generation", "Fitness", "Cost", "IOFC"}
            Available.Add(New OptTrialsSort(Key, Key = "IOFC" OrElse Key = "Fitness", False))
        Next
        ' When FCs or NCs is Nothing, that kind adds no keys.
        If advOpt.FCs IsNot Nothing Then
            For Each FC As AdvOpt_FC In advOpt.FCs
                Available.Add(New OptTrialsSort(FC.FeedID, False, True))
            Next
        End If
        If advOpt.NCs IsNot Nothing Then
            For Each NC As AdvOpt_NC In advOpt.NCs
                Available.Add(New OptTrialsSort(NC.Name, False, False))
            Next
        End If
        ' Labels are added in Available's order, so lstAvailable's index is also Available's
        ' index, which btnAdd_Click relies on.
        For Each S As OptTrialsSort In Available
            lstAvailable.Items.Add(Key_Label(S))
        Next
        Fill_Sort_Order()
    End Sub

    ''' <summary>
    ''' Feeds show their simplest ID, TrialNum has its own label, and every other key shows its
    ''' translated name.
    ''' </summary>
    Private Shared Function Key_Label(ByVal S As OptTrialsSort) As String
        If S.IsFeed Then Return GetSimplestFeedID(S.SortOn)
        If S.SortOn = "TrialNum" Then Return RM.GetString("Trial Number")
        Return RM.GetString(S.SortOn)
    End Function

    ''' <summary>
    ''' The whole list is rebuilt from SortParams after each change; a SelIndex out of range, such
    ''' as -1, leaves nothing selected.
    ''' </summary>
    Private Sub Fill_Sort_Order(Optional ByVal SelIndex As Integer = -1)
        lstSortOrder.Items.Clear()
        For Each S As OptTrialsSort In SortParams
            lstSortOrder.Items.Add(Key_Label(S) & "  (" & If(S.Desc, RM.GetString("Descending"), RM.GetString("Ascending")) & ")")
        Next
        If SelIndex >= 0 AndAlso SelIndex < lstSortOrder.Items.Count Then lstSortOrder.SelectedIndex = SelIndex
    End Sub

    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        If lstAvailable.SelectedIndex < 0 Then Exit Sub
        Dim S As OptTrialsSort = Available(lstAvailable.SelectedIndex)
        ' A key can be in the sort order only once.
        For Each P As OptTrialsSort In SortParams
            ' Both SortOn and IsFeed are compared, so a feed and a nutrient with the same name can
            ' both be used.
            If P.SortOn = S.SortOn AndAlso P.IsFeed = S.IsFeed Then Exit Sub
        Next
        ' A new entry is added, so toggling its direction acts on that entry and not on
        ' Available's.
        SortParams.Add(New OptTrialsSort(S))
        Fill_Sort_Order(SortParams.Count - 1)
    End Sub

    Private Sub lstAvailable_DoubleClick(sender As Object, e As EventArgs) Handles lstAvailable.DoubleClick
        btnAdd.PerformClick()
    End Sub

    Private Sub btnRemove_Click(sender As Object, e As EventArgs) Handles btnRemove.Click
        Dim i As Integer = lstSortOrder.SelectedIndex
        If i < 0 Then Exit Sub
        SortParams.RemoveAt(i)
        ' Example: removing index 2 of three keys selects the new last key, index 1; removing the
        ' only key passes -1, so nothing is selected.
        Fill_Sort_Order(Math.Min(i, SortParams.Count - 1))
    End Sub

    Private Sub Move_Selected(ByVal Offset As Integer)
        Dim i As Integer = lstSortOrder.SelectedIndex
        ' Moving the first key up or the last key down does nothing.
        If i < 0 OrElse i + Offset < 0 OrElse i + Offset >= SortParams.Count Then Exit Sub
        Dim S As OptTrialsSort = SortParams(i)
        SortParams.RemoveAt(i)
        ' Example: for {A, B, C} with C selected and Offset -1, removing C gives {A, B}; inserting
        ' at index 1 gives {A, C, B}, and C stays selected.
        SortParams.Insert(i + Offset, S)
        Fill_Sort_Order(i + Offset)
    End Sub

    Private Sub btnUp_Click(sender As Object, e As EventArgs) Handles btnUp.Click
        Move_Selected(-1)
    End Sub

    Private Sub btnDown_Click(sender As Object, e As EventArgs) Handles btnDown.Click
        Move_Selected(1)
    End Sub

    Private Sub btnDirection_Click(sender As Object, e As EventArgs) Handles btnDirection.Click
        Dim i As Integer = lstSortOrder.SelectedIndex
        If i < 0 Then Exit Sub
        ' The direction is flipped on the entry in place; the list is then redrawn with the same
        ' key selected.
        SortParams(i).Desc = Not SortParams(i).Desc
        Fill_Sort_Order(i)
    End Sub

    Private Sub btnApply_Click(sender As Object, e As EventArgs) Handles btnApply.Click
        If SortParams.Count = 0 Then
            MsgBox(RM.GetString("Please add at least one key to the sort order."), MsgBoxStyle.Information, Text)
            Exit Sub
        End If
        ' OnlyValidTrials changes only on Apply; Cancel leaves the value passed to the
        ' constructor.
        OnlyValidTrials = chkOnlyValidTrials.Checked
        RaiseEvent ApplySort(Me, EventArgs.Empty)
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Close()
    End Sub

End Class

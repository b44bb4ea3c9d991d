''' <summary>
''' Sets the order of the feeds on a recipe's feeding sheet, with each feed's topdress
''' percentage and whether it is left off the sheet. The caller fills FeedIDs, AFamts,
''' perTopdress and Excluded (one entry per feed) and RecipeFeedIDs (the recipe's own order).
''' OK leaves the new order in Ordered_FeedIDs, with New_perTopdress and New_Excluded in the
''' same order; perTopdress and Excluded are put in that order too, so entry N of each list
''' belongs to the same feed. Then Feeds_Edited is raised.
''' </summary>
Public Class frmReorderFeedingSheetFeeds

    Public Event Feeds_Edited(ByVal sender As Object, ByVal e As EventArgs)

    Public FeedIDs As New List(Of String)
    Public AFamts As New List(Of Single)
    Public RecipeFeedIDs As New List(Of String)
    Public perTopdress As New List(Of Single)
    Public Excluded As New List(Of Boolean)

    Public Ordered_FeedIDs As New List(Of String)
    Public New_perTopdress As New List(Of Single)
    Public New_Excluded As New List(Of Boolean)

    Private Const ciFeed As Integer = 0
    Private Const ciAmount As Integer = 1
    Private Const ciTopdress As Integer = 2
    Private Const ciExclude As Integer = 3

    Public Sub SetUp()
        Text = RM.GetString("Reorder Feeding Sheet Feeds")
        btnUp.Text = RM.GetString("Move Up")
        btnDown.Text = RM.GetString("Move Down")
        btnRecipeOrder.Text = RM.GetString("Recipe Order")
        btnOK.Text = RM.GetString("OK")
        btnCancel.Text = RM.GetString("Cancel")
        dgvFeeds.Columns(ciFeed).HeaderText = RM.GetString("Feed")
        dgvFeeds.Columns(ciAmount).HeaderText = RM.GetString("As Fed") & " (" & kgORlbs() & ")"
        dgvFeeds.Columns(ciTopdress).HeaderText = RM.GetString("Topdress (%)")
        dgvFeeds.Columns(ciExclude).HeaderText = RM.GetString("Exclude")

        dgvFeeds.Rows.Clear()
        For N As Integer = 0 To FeedIDs.Count - 1
            ' Each row carries its feed's index in the lists given, so the lists can be put in the
            ' rows' order at the end.
            Dim r As Integer = dgvFeeds.Rows.Add(GetSimplestFeedID(FeedIDs(N)), DisplayWeight(AFamts(N)).ToString("0.00"), perTopdress(N), Excluded(N))
            dgvFeeds.Rows(r).Tag = N
        Next
    End Sub

    Private Sub Move_Selected(ByVal Offset As Integer)
        If dgvFeeds.CurrentRow Is Nothing Then Exit Sub
        dgvFeeds.EndEdit()
        Dim i As Integer = dgvFeeds.CurrentRow.Index
        If i + Offset < 0 OrElse i + Offset >= dgvFeeds.Rows.Count Then Exit Sub
        Dim Row As DataGridViewRow = dgvFeeds.Rows(i)
        dgvFeeds.Rows.RemoveAt(i)
        dgvFeeds.Rows.Insert(i + Offset, Row)
        dgvFeeds.CurrentCell = dgvFeeds.Rows(i + Offset).Cells(ciFeed)
    End Sub

    Private Sub btnUp_Click(sender As Object, e As EventArgs) Handles btnUp.Click
        Move_Selected(-1)
    End Sub

    Private Sub btnDown_Click(sender As Object, e As EventArgs) Handles btnDown.Click
        Move_Selected(1)
    End Sub

    Private Sub btnRecipeOrder_Click(sender As Object, e As EventArgs) Handles btnRecipeOrder.Click
        ' Puts the feeds back in the recipe's order; feeds not in RecipeFeedIDs go last.
        dgvFeeds.EndEdit()
        Dim Rows As New List(Of DataGridViewRow)
        For Each Row As DataGridViewRow In dgvFeeds.Rows
            Rows.Add(Row)
        Next
        Rows.Sort(Function(a, b)
                      Dim ia As Integer = RecipeFeedIDs.IndexOf(FeedIDs(CInt(a.Tag)))
                      Dim ib As Integer = RecipeFeedIDs.IndexOf(FeedIDs(CInt(b.Tag)))
                      If ia < 0 Then ia = Integer.MaxValue
                      If ib < 0 Then ib = Integer.MaxValue
                      If ia = ib Then Return CInt(a.Tag).CompareTo(CInt(b.Tag))
                      Return ia.CompareTo(ib)
                  End Function)
        dgvFeeds.Rows.Clear()
        dgvFeeds.Rows.AddRange(Rows.ToArray)
    End Sub

    Private Sub dgvFeeds_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles dgvFeeds.CellValidating
        If e.ColumnIndex <> ciTopdress Then Exit Sub
        Dim v As Single
        If Not Single.TryParse(CStr(e.FormattedValue), v) OrElse v < 0 OrElse v > 100 Then
            MsgBox(RM.GetString("Please enter a percentage from 0 to 100."), MsgBoxStyle.Information, Text)
            e.Cancel = True
        End If
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If Not dgvFeeds.EndEdit() Then Exit Sub
        Dim orgTopdress As New List(Of Single)(perTopdress)
        Dim orgExcluded As New List(Of Boolean)(Excluded)
        perTopdress = New List(Of Single)
        Excluded = New List(Of Boolean)
        For Each Row As DataGridViewRow In dgvFeeds.Rows
            Dim N As Integer = CInt(Row.Tag)
            perTopdress.Add(orgTopdress(N))
            Excluded.Add(orgExcluded(N))
            Ordered_FeedIDs.Add(FeedIDs(N))
            New_perTopdress.Add(CSng(Row.Cells(ciTopdress).Value))
            New_Excluded.Add(CBool(Row.Cells(ciExclude).Value))
        Next
        RaiseEvent Feeds_Edited(Me, EventArgs.Empty)
        Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Close()
    End Sub

End Class

''' <summary>
''' Lets the user put the farm's mixes in a new order. The mixes keep their places among the
''' other farm feeds and take the new order among themselves; OK stores the farm feed order
''' through Reorder_Farm_Feeds and raises MixReordered.
''' </summary>
Public Class frmReorderComposites

    Public Event MixReordered(ByVal sender As Object, ByVal e As EventArgs)

    Private MixIDs As List(Of String)

    Public Sub New(ByVal MixIDs As List(Of String))
        InitializeComponent()
        Me.MixIDs = New List(Of String)(MixIDs)

        Text = RM.GetString("Reorder Mixes")
        lblInstructions.Text = RM.GetString("Select a mix and move it up or down.")
        btnUp.Text = RM.GetString("Move Up")
        btnDown.Text = RM.GetString("Move Down")
        btnOK.Text = RM.GetString("OK")
        btnCancel.Text = RM.GetString("Cancel")

        For Each ID As String In Me.MixIDs
            lstItems.Items.Add(GetSimplestFeedID(ID))
        Next
        If lstItems.Items.Count > 0 Then lstItems.SelectedIndex = 0
    End Sub

    Private Sub Move_Selected(ByVal Offset As Integer)
        Dim i As Integer = lstItems.SelectedIndex
        If i < 0 OrElse i + Offset < 0 OrElse i + Offset >= lstItems.Items.Count Then Exit Sub
        Dim Itm As Object = lstItems.Items(i)
        Dim ID As String = MixIDs(i)
        lstItems.Items.RemoveAt(i)
        MixIDs.RemoveAt(i)
        lstItems.Items.Insert(i + Offset, Itm)
        MixIDs.Insert(i + Offset, ID)
        lstItems.SelectedIndex = i + Offset
    End Sub

    Private Sub btnUp_Click(sender As Object, e As EventArgs) Handles btnUp.Click
        Move_Selected(-1)
    End Sub

    Private Sub btnDown_Click(sender As Object, e As EventArgs) Handles btnDown.Click
        Move_Selected(1)
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        ' The farm's feed list is walked in order; each slot that holds one of the listed mixes
        ' takes the next mix in the new order. Example: A, M1, B, M2 with M2 moved up gives
        ' A, M2, B, M1.
        Dim FeedIDs As New List(Of String)
        Dim Ranks As New List(Of Integer)
        Dim NextMix As Integer = 0
        For i As Integer = 0 To Farm.FeedIDs.Count - 1
            Dim ID As String = Farm.FeedIDs(i)
            If MixIDs.Contains(ID) AndAlso NextMix < MixIDs.Count Then
                ID = MixIDs(NextMix)
                NextMix += 1
            End If
            FeedIDs.Add(ID)
            Ranks.Add(i)
        Next
        Reorder_Farm_Feeds(FeedIDs, Ranks)
        RaiseEvent MixReordered(Me, EventArgs.Empty)
        Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Close()
    End Sub

End Class

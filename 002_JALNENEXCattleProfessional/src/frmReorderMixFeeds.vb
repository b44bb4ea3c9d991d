Imports JALNENEX.Cattle_Class_Library

''' <summary>
''' Lets the user put a mix's feeds in a new order; each feed is listed with its amount in the
''' current batch. OK raises FeedsReordered with the feed IDs in their new order and their new
''' positions, which the mixes screen applies to its grid and to the mix.
''' </summary>
Public Class frmReorderMixFeeds

    Public Event FeedsReordered(ByVal FeedIDs As List(Of String), ByVal Ranks As List(Of Integer))

    Private Mix As clsComposite
    Private BatchSize As Single
    Private BatchSize_DM_Basis As Boolean
    Private FeedIDs As List(Of String)

    Public Sub New(ByVal Mix As clsComposite, ByVal BatchSize As Single, ByVal BatchSize_DM_Basis As Boolean)
        InitializeComponent()
        Me.Mix = Mix
        Me.BatchSize = BatchSize
        Me.BatchSize_DM_Basis = BatchSize_DM_Basis
    End Sub

    Public Sub SetUp()
        Text = RM.GetString("Reorder Mix Feeds") & " - " & Mix.Name
        lblInstructions.Text = RM.GetString("Select a feed and move it up or down.")
        btnUp.Text = RM.GetString("Move Up")
        btnDown.Text = RM.GetString("Move Down")
        btnOK.Text = RM.GetString("OK")
        btnCancel.Text = RM.GetString("Cancel")

        FeedIDs = New List(Of String)
        lstItems.Items.Clear()
        Dim Basis As String = If(BatchSize_DM_Basis, RM.GetString("DM"), RM.GetString("As-Fed"))
        For i As Integer = 0 To Mix.Feeds.Count - 1
            FeedIDs.Add(Mix.FeedID(i))
            ' The amount of each feed in the batch, on the batch's own basis.
            Dim Share As Single = If(BatchSize_DM_Basis, Mix.DMper(i), Mix.AFper(i))
            Dim Amount As Single = DisplayWeight(Share / 100 * BatchSize)
            lstItems.Items.Add(GetSimplestFeedID(Mix.FeedID(i)) & "   (" & Amount.ToString("0.00") & " " & kgORlbs() & " " & Basis & ")")
        Next
        If lstItems.Items.Count > 0 Then lstItems.SelectedIndex = 0
    End Sub

    Private Sub Move_Selected(ByVal Offset As Integer)
        Dim i As Integer = lstItems.SelectedIndex
        If i < 0 OrElse i + Offset < 0 OrElse i + Offset >= lstItems.Items.Count Then Exit Sub
        Dim Itm As Object = lstItems.Items(i)
        Dim ID As String = FeedIDs(i)
        lstItems.Items.RemoveAt(i)
        FeedIDs.RemoveAt(i)
        lstItems.Items.Insert(i + Offset, Itm)
        FeedIDs.Insert(i + Offset, ID)
        lstItems.SelectedIndex = i + Offset
    End Sub

    Private Sub btnUp_Click(sender As Object, e As EventArgs) Handles btnUp.Click
        Move_Selected(-1)
    End Sub

    Private Sub btnDown_Click(sender As Object, e As EventArgs) Handles btnDown.Click
        Move_Selected(1)
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Dim Ranks As New List(Of Integer)
        For i As Integer = 0 To FeedIDs.Count - 1
            Ranks.Add(i)
        Next
        RaiseEvent FeedsReordered(FeedIDs, Ranks)
        Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Close()
    End Sub

End Class

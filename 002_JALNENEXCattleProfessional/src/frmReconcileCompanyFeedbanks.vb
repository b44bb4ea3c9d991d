''' <summary>
''' Lists the farm feeds that have newer versions in the company feedbanks (what is newer: the
''' feed, its price, or a mix holding it). The checked ones are reconciled through
''' Reconcile_Farm_Feeds, which steps the progress bar through Add_Progress.
''' </summary>
Public Class frmReconcileCompanyFeedbanks
    Inherits frmFeedChecklist

    Private Feeds As List(Of clsFeedbankFeed)

    Public Sub New(ByVal Feeds As List(Of clsFeedbankFeed))
        InitializeComponent()
        Me.Feeds = Feeds
        Start_List("Reconcile Company Feedbanks", "These farm feeds have newer versions in your company's feedbanks. Check the ones to update.", _
                   "Reconcile", "Cancel", "Feed", "Feedbank", "Newer in Feedbank")
        btnAll.Visible = True
        dgvFeeds.Columns(3).Width = 250
        For Each F As clsFeedbankFeed In Feeds
            dgvFeeds.Rows.Add(True, GetSimplestFeedID(GetFeedID(F.Name, F.Source, F.SourceID, F.Mill_ID)), F.Feedbank, Context_Text(F.Farm_Context))
        Next
    End Sub

    ''' <summary>
    ''' The flags of FarmDB_Get_Reconcilable_Feed_Context in words.
    ''' </summary>
    Private Function Context_Text(ByVal Context As Integer) As String
        Dim Parts As New List(Of String)
        If (Context And 1) <> 0 Then Parts.Add(RM.GetString("Feed"))
        If (Context And 2) <> 0 Then Parts.Add(RM.GetString("Price"))
        If (Context And 4) <> 0 Then Parts.Add(RM.GetString("Feed in Mix"))
        If (Context And 8) <> 0 Then Parts.Add(RM.GetString("Price in Mix"))
        Return String.Join(", ", Parts)
    End Function

    ''' <summary>
    ''' One step of the progress bar; Reconcile_Farm_Feeds calls this after each feed.
    ''' </summary>
    Public Sub Add_Progress()
        If prgReconcile.Value < prgReconcile.Maximum Then prgReconcile.Value += 1
        prgReconcile.Refresh()
    End Sub

    Private Sub btnReconcile_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Dim Selected As List(Of clsFeedbankFeed) = Checked_Rows().Select(Function(R) Feeds(R.Index)).ToList()
        If Selected.Count > 0 Then
            prgReconcile.Maximum = Selected.Count
            prgReconcile.Value = 0
            prgReconcile.Visible = True
            Me.Cursor = Cursors.WaitCursor
            ' Reconcile_Farm_Feeds reports its progress to the screen held in this variable.
            ReconcileCompanyFeedbanks_Screen = Me
            Reconcile_Farm_Feeds(Selected)
            Me.Cursor = Cursors.Default
        End If
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub frmReconcileCompanyFeedbanks_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        If ReconcileCompanyFeedbanks_Screen Is Me Then ReconcileCompanyFeedbanks_Screen = Nothing
    End Sub

End Class

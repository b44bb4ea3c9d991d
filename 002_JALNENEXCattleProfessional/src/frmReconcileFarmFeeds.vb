''' <summary>
''' Manual reconciling of farm feeds with the active feedbanks: each farm feed (or only FeedID)
''' that a feedbank holds under the same name, source, source ID and mill ID is listed with both
''' update dates, newer feedbank versions only unless ShowAll. The checked farm feeds are replaced
''' by their feedbank versions through Action__Transfer_Feed.
''' </summary>
Public Class frmReconcileFarmFeeds

    Private FeedID As String

    Public Sub New(ByVal FeedID As String, ByVal ShowAll As Boolean)
        InitializeComponent()
        Me.FeedID = FeedID
        Me.Text = RM.GetString("Reconcile Farm Feeds")
        lblInfo.Text = RM.GetString("Farm feeds that the active feedbanks also hold. Check the ones to replace with the feedbank version.")
        chkShowAll.Text = RM.GetString("Show feeds that are up to date")
        btnUpdate.Text = RM.GetString("Update")
        btnClose.Text = RM.GetString("Close")
        dgvFeeds.Columns.Add(New DataGridViewCheckBoxColumn With {.HeaderText = "", .Width = 30})
        dgvFeeds.Columns.Add("Feed", RM.GetString("Feed"))
        dgvFeeds.Columns.Add("Feedbank", RM.GetString("Feedbank"))
        dgvFeeds.Columns.Add("FarmDate", RM.GetString("Farm Feed Updated"))
        dgvFeeds.Columns.Add("FeedbankDate", RM.GetString("Feedbank Feed Updated"))
        For c As Integer = 1 To 4
            dgvFeeds.Columns(c).ReadOnly = True
        Next
        dgvFeeds.Columns(1).Width = 250
        dgvFeeds.Columns(2).Width = 150
        chkShowAll.Checked = ShowAll
        Fill_Feeds()
    End Sub

    Private Sub Fill_Feeds()
        dgvFeeds.Rows.Clear()
        If IsNothing(ActiveFeedbanks) Then Exit Sub
        For Each FB As String In ActiveFeedbanks
            Dim FB_Name As String = FB.Replace(".jalnenex_feedbank", "")
            Dim FB_Path As String = Feedbanks_Folder_Path & "\" & FB_Name & ".jalnenex_feedbank"
            If Not IO.File.Exists(FB_Path) Then Continue For
            For Each F As Fd In Get_Feeds_List_From_Feedbank(FB_Path, Feedbanks_PWD)
                Dim ID As String = GetFeedID(F.Name, F.Source, F.SourceID, F.Mill_ID)
                If FeedID <> "" AndAlso ID <> FeedID Then Continue For
                If Not Farm.Contains_Feed(ID) Then Continue For
                Dim FarmDate As Date = Farm(ID).LastUpdateDate
                If Not chkShowAll.Checked AndAlso F.LastUpdateDate <= FarmDate Then Continue For
                Dim r As Integer = dgvFeeds.Rows.Add(F.LastUpdateDate > FarmDate, GetSimplestFeedID(ID), FB_Name, FarmDate.ToShortDateString, F.LastUpdateDate.ToShortDateString)
                dgvFeeds.Rows(r).Tag = ID
            Next
        Next
        btnUpdate.Enabled = dgvFeeds.Rows.Count > 0
    End Sub

    Private Sub chkShowAll_CheckedChanged(sender As Object, e As EventArgs) Handles chkShowAll.CheckedChanged
        If Not IsNothing(dgvFeeds) AndAlso dgvFeeds.Columns.Count > 0 Then Fill_Feeds()
    End Sub

    Private Sub btnUpdate_Click(sender As Object, e As EventArgs) Handles btnUpdate.Click
        dgvFeeds.EndEdit()
        Dim Count As Integer = 0
        For Each Row As DataGridViewRow In dgvFeeds.Rows
            If CBool(Row.Cells(0).Value) Then
                Dim ID As String = CStr(Row.Tag)
                Action__Transfer_Feed(CStr(Row.Cells(2).Value), "Farm", GetFeedName(ID), GetSource(ID), GetSourceID(ID), GetMill_ID(ID), Action_Caller.Components_Reconcile, True)
                Count += 1
            End If
        Next
        If Count > 0 Then
            MsgBox(Count & " " & RM.GetString("farm feeds have been updated."), MsgBoxStyle.Information, Me.Text)
            Fill_Feeds()
        End If
    End Sub

End Class

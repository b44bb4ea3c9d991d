''' <summary>
''' Manual reconciling of farm feeds with the active feedbanks: each farm feed (or only FeedID)
''' that a feedbank holds under the same name, source, source ID and mill ID is listed with both
''' update dates, newer feedbank versions only unless ShowAll. The checked farm feeds are replaced
''' by their feedbank versions through Action__Transfer_Feed.
''' </summary>
Public Class frmReconcileFarmFeeds
    Inherits frmFeedChecklist

    ''' <summary>
    ''' Empty means every farm feed that an active feedbank holds is listed; otherwise only rows
    ''' whose ID equals this one are listed.
    ''' </summary>
    Private FeedID As String

    Public Sub New(ByVal FeedID As String, ByVal ShowAll As Boolean)
        InitializeComponent()
        Me.FeedID = FeedID
        Start_List("Reconcile Farm Feeds", "Farm feeds that the active feedbanks also hold. Check the ones to replace with the feedbank version.", _
                   "Update", "Close", "Feed", "Feedbank", "Farm Feed Updated", "Feedbank Feed Updated")
        chkShowAll.Text = RM.GetString("Show feeds that are up to date")
        dgvFeeds.Columns(2).Width = 150
        ' Setting Checked here may already refill through CheckedChanged, but Fill_Feeds clears
        ' the grid first, so the refill below leaves no duplicate rows.
        chkShowAll.Checked = ShowAll
        Fill_Feeds()
    End Sub

    Private Sub Fill_Feeds()
        dgvFeeds.Rows.Clear()
        If IsNothing(ActiveFeedbanks) Then Exit Sub
        For Each FB As String In ActiveFeedbanks
            ' Names stored with or without the extension give the same path, so both "X" and
            ' "X.jalnenex_feedbank" open X.jalnenex_feedbank in the feedbanks folder.
            Dim FB_Name As String = FB.Replace(".jalnenex_feedbank", "")
            Dim FB_Path As String = Feedbanks_Folder_Path & "\" & FB_Name & ".jalnenex_feedbank"
            If Not IO.File.Exists(FB_Path) Then Continue For
            For Each F As Fd In Get_Feeds_List_From_Feedbank(FB_Path, Feedbanks_PWD)
                Dim ID As String = GetFeedID(F.Name, F.Source, F.SourceID, F.Mill_ID)
                If FeedID <> "" AndAlso ID <> FeedID Then Continue For
                If Not Farm.Contains_Feed(ID) Then Continue For
                Dim FarmDate As Date = Farm(ID).LastUpdateDate
                ' Unless up-to-date feeds are shown, a row appears only when the feedbank date is
                ' strictly later than the farm date, so equal dates are skipped.
                If Not chkShowAll.Checked AndAlso F.LastUpdateDate <= FarmDate Then Continue For
                ' Only newer feedbank versions start checked, and the full ID goes in Tag because
                ' column 1 shows only the simplified ID.
                Dim r As Integer = dgvFeeds.Rows.Add(F.LastUpdateDate > FarmDate, GetSimplestFeedID(ID), FB_Name, FarmDate.ToShortDateString, F.LastUpdateDate.ToShortDateString)
                dgvFeeds.Rows(r).Tag = ID
            Next
        Next
        btnOK.Enabled = dgvFeeds.Rows.Count > 0
    End Sub

    Private Sub chkShowAll_CheckedChanged(sender As Object, e As EventArgs) Handles chkShowAll.CheckedChanged
        If Not IsNothing(dgvFeeds) AndAlso dgvFeeds.Columns.Count > 0 Then Fill_Feeds()
    End Sub

    Private Sub btnUpdate_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Dim Rows As List(Of DataGridViewRow) = Checked_Rows()
        For Each Row As DataGridViewRow In Rows
            Dim ID As String = CStr(Row.Tag)
            ' Column 2 holds the feedbank name, so each checked feed is copied from that feedbank
            ' into "Farm".
            Action__Transfer_Feed(CStr(Row.Cells(2).Value), "Farm", GetFeedName(ID), GetSource(ID), GetSourceID(ID), GetMill_ID(ID), Action_Caller.Components_Reconcile, True)
        Next
        If Rows.Count > 0 Then
            MsgBox(Rows.Count & " " & RM.GetString("farm feeds have been updated."), MsgBoxStyle.Information, Me.Text)
            ' The list is rebuilt so it shows the farm feeds' dates after the transfer.
            Fill_Feeds()
        End If
    End Sub

End Class

''' <summary>
''' The tag ID and the four alternate IDs of the farm's feeds (all of them, or only the given
''' feed IDs), edited in place through Action__Edit_Farm_Feed.
''' </summary>
Public Class frmTagAltIDs

    ''' <summary>
    ''' The order matches grid columns 1 to 5, so the column index minus one gives the field name
    ''' passed to the edit action.
    ''' </summary>
    Private ReadOnly IDVars() As String = {"TAG_ID", "Alt_ID_1", "Alt_ID_2", "Alt_ID_3", "Alt_ID_4"}
    Private FeedIDs As List(Of String)
    ''' <summary>
    ''' True while SetUp fills the rows, so the edit handler ignores changes it makes.
    ''' </summary>
    Private SettingUp As Boolean = False

    Public Sub New(ByVal FeedIDs As List(Of String))
        InitializeComponent()
        Me.FeedIDs = FeedIDs
        Me.Text = RM.GetString("Tag and Alternate IDs")
        btnClose.Text = RM.GetString("Close")
        dgvFeeds.Columns.Add("Feed", RM.GetString("Feed"))
        dgvFeeds.Columns(0).ReadOnly = True
        dgvFeeds.Columns(0).Width = 250
        dgvFeeds.Columns.Add("TAG_ID", RM.GetString("Tag ID"))
        For i As Integer = 1 To 4
            dgvFeeds.Columns.Add("Alt_ID_" & i, RM.GetString("Alternate ID") & " " & i)
        Next
        SetUp()
    End Sub

    Public Sub SetUp()
        SettingUp = True
        dgvFeeds.Rows.Clear()
        ' A Nothing FeedIDs means all farm feeds. IDs that are no longer in the farm are skipped.
        Dim IDs As List(Of String) = If(IsNothing(FeedIDs), Farm.FeedIDs, FeedIDs)
        For Each ID As String In IDs
            If Not Farm.Contains_Feed(ID) Then Continue For
            Dim F As Fd = Farm(ID)
            Dim r As Integer = dgvFeeds.Rows.Add(GetSimplestFeedID(ID), F.TAG_ID, F.Alt_ID_1, F.Alt_ID_2, F.Alt_ID_3, F.Alt_ID_4)
            ' The row's Tag holds the full feed ID, since the first column shows only the simplest
            ' ID.
            dgvFeeds.Rows(r).Tag = ID
        Next
        SettingUp = False
    End Sub

    Private Sub dgvFeeds_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles dgvFeeds.CellEndEdit
        ' Column 0 is the read-only feed name and is never saved.
        If SettingUp OrElse e.ColumnIndex < 1 Then Exit Sub
        Dim ID As String = CStr(dgvFeeds.Rows(e.RowIndex).Tag)
        Dim F As Fd = Farm(ID)
        Dim Variable As String = IDVars(e.ColumnIndex - 1)
        ' Choose is one-based, so column 3 gives F.Alt_ID_2, which matches IDVars(2).
        Dim orgValue As String = CStr(Choose(e.ColumnIndex, F.TAG_ID, F.Alt_ID_1, F.Alt_ID_2, F.Alt_ID_3, F.Alt_ID_4))
        Dim newValue As String = Trim(CStr(dgvFeeds.Rows(e.RowIndex).Cells(e.ColumnIndex).Value))
        ' A Nothing original counts as empty, so leaving a blank cell blank records no edit.
        If newValue = If(orgValue, "") Then Exit Sub
        Action__Edit_Farm_Feed(GetFeedName(ID), GetSource(ID), GetSourceID(ID), GetMill_ID(ID), Variable, orgValue, newValue, Action_Caller.Tag_Alt_IDs_Screen)
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmTagAltIDs_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Size and location are kept only for a normal window, so a maximized or minimized size is
        ' not saved.
        If Me.WindowState = FormWindowState.Normal Then
            My.Settings.TagAltIDs_Screen_Size = Me.Size
            My.Settings.TagAltIDs_Screen_Location = Me.Location
            My.Settings.Save()
        End If
        ' Clears the shared reference to this screen once it has closed.
        TagAltIDs_Screen = Nothing
    End Sub

End Class

''' <summary>
''' Moves feeds between the active feedbanks and the farm: the feeds of the chosen feedbank are
''' listed on the left and the farm's feeds on the right; checked feeds are transferred either way
''' (or deleted from the feedbank) through the feed transfer actions. A new, empty feedbank can be
''' made.
''' </summary>
Public Class frmFeedbankManager

    ''' <summary>
    ''' Holds the full feed ID behind each row of clbFeedbankFeeds, at the same index, because the
    ''' list shows only the shortened ID; Checked_Keys and the delete handler map checked rows back
    ''' through it.
    ''' </summary>
    Private FeedbankFeedIDs As New List(Of String)
    Private FarmFeedIDs As New List(Of String)

    Public Sub New()
        InitializeComponent()
        SetUp()
    End Sub

    Public Sub SetUp()
        Me.Text = RM.GetString("Feedbank Manager")
        lblFeedbank.Text = RM.GetString("Feedbank")
        lblFarmFeeds.Text = RM.GetString("Farm Feeds")
        btnNewFeedbank.Text = RM.GetString("New")
        btnToFarm.Text = RM.GetString("Transfer to Farm")
        btnDeleteFeedbankFeed.Text = RM.GetString("Delete")
        btnToFeedbank.Text = RM.GetString("Transfer to Feedbank")
        btnClose.Text = RM.GetString("Close")
        ' The current choice is read before the items are cleared, so a rebuild after a transfer
        ' returns to the same feedbank by name; if it no longer exists, the first feedbank is
        ' chosen.
        Dim Selected As String = CStr(cboFeedbank.SelectedItem)
        cboFeedbank.Items.Clear()
        cboFeedbank.Items.AddRange(Get_Feedbanks_List().ToArray())
        If Not IsNothing(Selected) AndAlso cboFeedbank.Items.Contains(Selected) Then
            cboFeedbank.SelectedItem = Selected
        ElseIf cboFeedbank.Items.Count > 0 Then
            cboFeedbank.SelectedIndex = 0
        End If
        ' Both lists are refilled here. When no feedbank exists, Fill_Feedbank_Feeds just leaves
        ' the left list empty.
        Fill_Feedbank_Feeds()
        Fill_Farm_Feeds()
    End Sub

    Private Function Feedbank_File() As String
        ' The name from the combo box plus the extension. With nothing selected this is only the
        ' extension, so callers check SelectedIndex first.
        Return CStr(cboFeedbank.SelectedItem) & ".jalnenex_feedbank"
    End Function

    Private Sub Fill_Feedbank_Feeds()
        clbFeedbankFeeds.Items.Clear()
        FeedbankFeedIDs.Clear()
        ' With no feedbank chosen, the list and its ID list both stay empty and stay parallel.
        If cboFeedbank.SelectedIndex < 0 Then Exit Sub
        For Each F As Fd In Get_Feeds_List_From_Feedbank(Feedbanks_Folder_Path & "\" & Feedbank_File(), Feedbanks_PWD)
            ' The full four-part ID is kept for the transfer keys. The shortened form is only for
            ' display.
            Dim ID As String = GetFeedID(F.Name, F.Source, F.SourceID, F.Mill_ID)
            FeedbankFeedIDs.Add(ID)
            clbFeedbankFeeds.Items.Add(GetSimplestFeedID(ID))
        Next
    End Sub

    Private Sub Fill_Farm_Feeds()
        clbFarmFeeds.Items.Clear()
        FarmFeedIDs.Clear()
        For Each ID As String In Farm.FeedIDs
            FarmFeedIDs.Add(ID)
            clbFarmFeeds.Items.Add(GetSimplestFeedID(ID))
        Next
    End Sub

    ''' <summary>
    ''' The checked feeds of a list as the four parallel key lists the transfer actions take.
    ''' </summary>
    Private Sub Checked_Keys(ByVal List As CheckedListBox, ByVal IDs As List(Of String), ByRef Names As List(Of String), ByRef Sources As List(Of String), _
                             ByRef SourceIDs As List(Of String), ByRef Mill_IDs As List(Of String))
        ' Fresh lists are made on every call, so the ByRef outputs are never Nothing and callers
        ' can test Names.Count straight away.
        Names = New List(Of String) : Sources = New List(Of String) : SourceIDs = New List(Of String) : Mill_IDs = New List(Of String)
        ' The four outputs gain one entry per checked row, in the same order, so entry i of each
        ' describes the same feed.
        For Each i As Integer In List.CheckedIndices
            Names.Add(GetFeedName(IDs(i)))
            Sources.Add(GetSource(IDs(i)))
            SourceIDs.Add(GetSourceID(IDs(i)))
            Mill_IDs.Add(GetMill_ID(IDs(i)))
        Next
    End Sub

    Private Sub cboFeedbank_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboFeedbank.SelectedIndexChanged
        Fill_Feedbank_Feeds()
    End Sub

    Private Sub btnNewFeedbank_Click(sender As Object, e As EventArgs) Handles btnNewFeedbank.Click
        Dim Name As String = Trim(InputBox(RM.GetString("Enter the name of the new feedbank:"), RM.GetString("New Feedbank")))
        ' An InputBox closed with Cancel also returns an empty string, so this also covers
        ' cancelling.
        If Name = "" Then Exit Sub
        Dim Valid As String = Check_FileName_Validity(Name)
        ' Check_FileName_Validity returns "OK" or a message, and that message is shown as it
        ' stands.
        If Valid <> "OK" Then
            MsgBox(Valid, MsgBoxStyle.Information, Me.Text)
            Exit Sub
        End If
        Create_Feedbank(Name)
        Activate_Feedbank(Name)
        ' SetUp reloads the combo box so the new feedbank is in it before it is selected by name.
        SetUp()
        cboFeedbank.SelectedItem = Name
    End Sub

    Private Sub btnToFarm_Click(sender As Object, e As EventArgs) Handles btnToFarm.Click
        Dim Names, Sources, SourceIDs, Mill_IDs As List(Of String)
        Checked_Keys(clbFeedbankFeeds, FeedbankFeedIDs, Names, Sources, SourceIDs, Mill_IDs)
        If Names.Count = 0 Then Exit Sub
        Action__Transfer_Feeds(CStr(cboFeedbank.SelectedItem), "Farm", Names, Sources, SourceIDs, Mill_IDs, Action_Caller.Feedbank_Manager_Screen)
        ' Both lists are rebuilt, because the transfer may have changed the feedbank file and the
        ' farm.
        SetUp()
    End Sub

    Private Sub btnToFeedbank_Click(sender As Object, e As EventArgs) Handles btnToFeedbank.Click
        If cboFeedbank.SelectedIndex < 0 Then Exit Sub
        Dim Names, Sources, SourceIDs, Mill_IDs As List(Of String)
        Checked_Keys(clbFarmFeeds, FarmFeedIDs, Names, Sources, SourceIDs, Mill_IDs)
        If Names.Count = 0 Then Exit Sub
        Action__Transfer_Feeds("Farm", Feedbank_File(), Names, Sources, SourceIDs, Mill_IDs, Action_Caller.Feedbank_Manager_Screen)
        SetUp()
    End Sub

    Private Sub btnDeleteFeedbankFeed_Click(sender As Object, e As EventArgs) Handles btnDeleteFeedbankFeed.Click
        If clbFeedbankFeeds.CheckedIndices.Count = 0 Then Exit Sub
        If MsgBox(RM.GetString("Delete the checked feeds from the feedbank?"), MsgBoxStyle.YesNo + MsgBoxStyle.Question, Me.Text) <> MsgBoxResult.Yes Then Exit Sub
        ' Each ID is read from FeedbankFeedIDs before anything is refilled. The refill comes after
        ' the loop, so the checked indices stay valid throughout.
        For Each i As Integer In clbFeedbankFeeds.CheckedIndices
            Dim ID As String = FeedbankFeedIDs(i)
            Action__Delete_Feedbank_Feed(Feedbank_File(), GetFeedName(ID), GetSource(ID), GetSourceID(ID), GetMill_ID(ID), Action_Caller.Feedbank_Manager_Screen)
        Next
        ' The farm list is not refilled, because deleting touches only the feedbank.
        Fill_Feedbank_Feeds()
    End Sub

    ''' <summary>
    ''' A farm or feedbank feed was renamed elsewhere: the lists are read again.
    ''' </summary>
    Public Sub Feed_Renamed(ByVal curName As String, ByVal curSource As String, ByVal curSourceID As String, ByVal curMill_ID As String, _
                            ByVal newName As String, ByVal newSource As String, ByVal newSourceID As String, ByVal newMill_ID As String)
        ' The old and new keys are not read; both lists are just rebuilt from their sources.
        Fill_Feedbank_Feeds()
        Fill_Farm_Feeds()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmFeedbankManager_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        My.Settings.FeedbankMgr_Screen_Window_State = Me.WindowState
        ' Size and location are saved only in the Normal state, so closing while maximized or
        ' minimized keeps the last normal bounds.
        If Me.WindowState = FormWindowState.Normal Then
            My.Settings.FeedbankMgr_Screen_Size = Me.Size
            My.Settings.FeedbankMgr_Screen_Location = Me.Location
        End If
        My.Settings.Save()
        ' This clears the shared reference to this screen after it has closed.
        Feedbank_Manager_Screen = Nothing
    End Sub

End Class

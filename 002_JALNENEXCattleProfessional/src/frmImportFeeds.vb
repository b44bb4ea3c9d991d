''' <summary>
''' Imports feeds into the farm from an active feedbank: the checked feeds of the chosen feedbank
''' are transferred through Action__Transfer_Feeds. The main window's menus, turned off while this
''' dialog is open, are turned on again when it closes.
''' </summary>
Public Class frmImportFeeds

    ''' <summary>
    ''' Holds one feed ID per list item, in the same order as the items in clbFeeds, so checked
    ''' index i maps to FeedIDs(i). It is cleared and rebuilt together with the list.
    ''' </summary>
    Private FeedIDs As New List(Of String)

    Public Sub New()
        InitializeComponent()
        Me.Text = RM.GetString("Import Feeds")
        lblFeedbank.Text = RM.GetString("Feedbank")
        btnAll.Text = RM.GetString("Select All")
        btnImport.Text = RM.GetString("Import")
        btnClose.Text = RM.GetString("Close")
        cboFeedbank.Items.AddRange(Get_Feedbanks_List().ToArray())
        ' Setting the index fires SelectedIndexChanged, which fills the feed list. With no
        ' feedbanks the list stays empty.
        If cboFeedbank.Items.Count > 0 Then cboFeedbank.SelectedIndex = 0
    End Sub

    Private Sub cboFeedbank_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboFeedbank.SelectedIndexChanged
        clbFeeds.Items.Clear()
        FeedIDs.Clear()
        If cboFeedbank.SelectedIndex < 0 Then Exit Sub
        ' A feedbank named Dairy is read from Feedbanks_Folder_Path & "\Dairy.jalnenex_feedbank".
        For Each F As Fd In Get_Feeds_List_From_Feedbank(Feedbanks_Folder_Path & "\" & CStr(cboFeedbank.SelectedItem) & ".jalnenex_feedbank", Feedbanks_PWD)
            Dim ID As String = GetFeedID(F.Name, F.Source, F.SourceID, F.Mill_ID)
            FeedIDs.Add(ID)
            ' The "on farm" note only changes the displayed text, while FeedIDs keeps the full ID.
            clbFeeds.Items.Add(GetSimplestFeedID(ID) & If(Farm.Contains_Feed(ID), "  (" & RM.GetString("on farm") & ")", ""))
        Next
    End Sub

    Private Sub btnAll_Click(sender As Object, e As EventArgs) Handles btnAll.Click
        For i As Integer = 0 To clbFeeds.Items.Count - 1
            clbFeeds.SetItemChecked(i, True)
        Next
    End Sub

    Private Sub btnImport_Click(sender As Object, e As EventArgs) Handles btnImport.Click
        Dim Names As New List(Of String), Sources As New List(Of String), SourceIDs As New List(Of String), Mill_IDs As New List(Of String)
        For Each i As Integer In clbFeeds.CheckedIndices
            Names.Add(GetFeedName(FeedIDs(i)))
            Sources.Add(GetSource(FeedIDs(i)))
            SourceIDs.Add(GetSourceID(FeedIDs(i)))
            Mill_IDs.Add(GetMill_ID(FeedIDs(i)))
        Next
        ' If no feed is checked, no transfer is attempted.
        If Names.Count = 0 Then Exit Sub
        If Action__Transfer_Feeds(CStr(cboFeedbank.SelectedItem), "Farm", Names, Sources, SourceIDs, Mill_IDs, Action_Caller.Import_Feeds_Screen) = "OK" Then
            ' Reloading the list refreshes the "on farm" notes and leaves every item unchecked.
            ' The handler never reads its arguments, so passing Nothing is harmless.
            cboFeedbank_SelectedIndexChanged(Nothing, Nothing)
        End If
    End Sub

    Private Sub frmImportFeeds_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        MainForm.MenuBar.Enabled = True
        MainForm.Toolbar.Enabled = True
    End Sub

End Class

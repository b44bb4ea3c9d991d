''' <summary>
''' Finds a feed to add to a ration among the farm feeds and the feedbank feeds given, by any
''' part of its name. Picking one raises Feed_Selected with the feed's ID and where it is kept
''' ("FARM" or the feedbank's name). The same dialog is shown again for each add.
''' </summary>
Public Class frmSearchAddRationFeed

    Public Event Feed_Selected(ByVal transferFeedID As String, ByVal Location As String)

    Private FeedIDs As List(Of String)
    Private Locations As List(Of String)
    ' Positions in FeedIDs of the entries now listed.
    Private Listed_Indices As New List(Of Integer)

    Public Sub New(ByVal FeedIDs As List(Of String), ByVal Locations As List(Of String))
        InitializeComponent()
        Me.FeedIDs = FeedIDs
        Me.Locations = Locations
    End Sub

    Public Sub SetUp()
        Text = RM.GetString("Add Feed to Ration")
        lblSearch.Text = RM.GetString("Search for:")
        btnSelect.Text = RM.GetString("Add")
        btnCancel.Text = RM.GetString("Cancel")
        txtSearch.Text = ""
        Fill_List()
    End Sub

    Public Sub Set_Position(ByVal X As Integer, ByVal Y As Integer)
        Location = New Point(X, Y)
    End Sub

    Private Sub Fill_List()
        Dim SearchText As String = txtSearch.Text.Trim.ToUpper
        lstResults.BeginUpdate()
        lstResults.Items.Clear()
        Listed_Indices.Clear()
        For i As Integer = 0 To FeedIDs.Count - 1
            Dim Label As String = GetSimplestFeedID(FeedIDs(i))
            If SearchText = "" OrElse Label.ToUpper.Contains(SearchText) Then
                If Locations(i) = "FARM" Then
                    lstResults.Items.Add(Label & "   [" & RM.GetString("Farm") & "]")
                Else
                    lstResults.Items.Add(Label & "   [" & Locations(i) & "]")
                End If
                Listed_Indices.Add(i)
            End If
        Next
        lstResults.EndUpdate()
        If lstResults.Items.Count > 0 Then lstResults.SelectedIndex = 0
    End Sub

    Private Sub txtSearch_TextChanged(sender As Object, e As EventArgs) Handles txtSearch.TextChanged
        Fill_List()
    End Sub

    Private Sub frmSearchAddRationFeed_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        ' Each showing starts from an empty search.
        If Visible Then
            txtSearch.Text = ""
            txtSearch.Focus()
        End If
    End Sub

    Private Sub Select_Feed()
        If lstResults.SelectedIndex < 0 Then Exit Sub
        Dim i As Integer = Listed_Indices(lstResults.SelectedIndex)
        RaiseEvent Feed_Selected(FeedIDs(i), Locations(i))
        Close()
    End Sub

    Private Sub btnSelect_Click(sender As Object, e As EventArgs) Handles btnSelect.Click
        Select_Feed()
    End Sub

    Private Sub lstResults_DoubleClick(sender As Object, e As EventArgs) Handles lstResults.DoubleClick
        Select_Feed()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Close()
    End Sub

End Class

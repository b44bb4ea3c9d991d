Imports JALNENEX.Cattle_Class_Library

''' <summary>
''' Makes a new mix out of feeds of a group's recipe: the user ticks at least two recipe feeds
''' and names the mix. The mix is made of the ticked feeds at the amounts fed and takes their
''' place in the recipe (Action__Create_Composite_From_Recipe).
''' </summary>
Public Class frmCreateComposite

    Private C As clsCattle
    Private FeedIDs As New List(Of String)
    Private DMamts As New List(Of Single)

    Public Sub New(ByVal C As clsCattle)
        InitializeComponent()
        Me.C = C

        Text = RM.GetString("Create Mix from Ration") & " - " & C.RecipeName
        lblName.Text = RM.GetString("Mix Name") & ":"
        lblFeeds.Text = RM.GetString("Feeds in the mix") & ":"
        lblNotes.Text = RM.GetString("Notes") & ":"
        btnCreate.Text = RM.GetString("Create")
        btnCancel.Text = RM.GetString("Cancel")

        For i As Integer = 0 To C.Ration.Recipe.Feeds.Count - 1
            Dim DMamt As Single = C.Ration.Recipe.Get_DMamt(i, C.TotalDMFed)
            ' Feeds not fed cannot go into the mix.
            If DMamt > 0 Then
                FeedIDs.Add(C.Ration.Recipe.FeedID(i))
                DMamts.Add(DMamt)
                clbFeeds.Items.Add(GetSimplestFeedID(C.Ration.Recipe.FeedID(i)) & "   (" & DisplayWeight(DMamt).ToString("0.00") & " " & kgORlbs() & " DM)")
            End If
        Next
    End Sub

    Private Sub btnCreate_Click(sender As Object, e As EventArgs) Handles btnCreate.Click
        Dim MixName As String = Trim(txtName.Text)
        If MixName = "" Then
            MsgBox(RM.GetString("Please enter a name for the new mix."), MsgBoxStyle.Information, RM.GetString("Invalid Mix Name"))
            Exit Sub
        End If
        If Not IsValidFeedName(MixName, True) Then
            MsgBox(RM.GetString("InvalidCharactersUsed") & vbCrLf & vbCrLf & RM.GetString("Please select another."), MsgBoxStyle.Information, RM.GetString("Invalid Mix Name"))
            Exit Sub
        End If

        Dim MixFeedIDs As New List(Of String)
        Dim MixDMamts As New List(Of Single)
        Dim MixDM As Single = 0
        For i As Integer = 0 To FeedIDs.Count - 1
            If clbFeeds.GetItemChecked(i) Then
                MixFeedIDs.Add(FeedIDs(i))
                MixDMamts.Add(DMamts(i))
                MixDM += DMamts(i)
            End If
        Next
        If MixFeedIDs.Count < 2 Then
            MsgBox(RM.GetString("A mix must contain at least two feeds.") & "  " & RM.GetString("Please select at least two feeds."), MsgBoxStyle.Information, RM.GetString("Cannot Create Mix"))
            Exit Sub
        End If

        ' A mix made here is the user's own, with a source ID from the day, hour and minute, as
        ' on the mixes screen.
        Dim Source As String = My.Settings.UserID
        Dim SourceID As String = "C" & Format(Now.Day, "00") & Format(Now.Hour, "00") & Format(Now.Minute, "00")
        Dim Mill_ID As String = DefaultMillID
        If Farm.FeedIDs.Contains(GetFeedID(MixName, Source, SourceID, Mill_ID)) Then
            MsgBox(RM.GetString("A mix with this name already exists.") & "  " & RM.GetString("Please try again."), MsgBoxStyle.Information, RM.GetString("Invalid Mix Name"))
            Exit Sub
        End If

        ' The mix takes the share of the ration that its feeds had.
        Dim perDM As Single = MixDM / C.TotalDMFed * 100.0!
        Action__Create_Composite_From_Recipe(C.RecipeName, MixName, Source, SourceID, Mill_ID, MixFeedIDs, MixDMamts, perDM,
                                             Action_Caller.Create_Composite_Screen, True, txtNotes.Text)
        Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Close()
    End Sub

End Class

''' <summary>
''' Sets a group's milk step variables: the recipe feed that is stepped up with milk
''' production, the milk per step and the number of steps, together with the group's milk
''' production. The variables are stored with FarmDB_Set_Milk_Step_Variables; a changed milk
''' production goes through Action__Edit_Cattle and raises Milk_Production_Changed.
''' </summary>
Public Class frmMilkStepVariables

    ''' <summary>
    ''' Raised from btnOK_Click only when the entered milk production differs from the stored one by
    ''' more than 0.0001, after Action__Edit_Cattle has run and the form has closed.
    ''' </summary>
    Public Event Milk_Production_Changed(ByVal sender As Object, ByVal e As EventArgs)

    Private LocationName As String
    Private CattleName As String
    Private RecipeName As String
    ''' <summary>
    ''' cboFeed is filled from this list in the same order, so a combo index is also an index into
    ''' FeedIDs; btnOK_Click relies on that to map the selection back to a full feed ID.
    ''' </summary>
    Private FeedIDs As List(Of String)
    Private MilkProduction As Single

    Public Sub New(ByVal LocationName As String, ByVal CattleName As String, ByVal RecipeName As String, ByVal FeedIDs As List(Of String), ByVal MilkProduction As Single)
        InitializeComponent()
        Me.LocationName = LocationName
        Me.CattleName = CattleName
        Me.RecipeName = RecipeName
        Me.FeedIDs = FeedIDs
        Me.MilkProduction = MilkProduction
    End Sub

    Public Sub SetUp()
        Text = RM.GetString("Milk Step Variables") & " - " & LocationName & "." & CattleName
        lblMilkProduction.Text = RM.GetString("Milk Production") & " (" & kgORlbs() & "/" & RM.GetString("day") & "):"
        lblFeed.Text = RM.GetString("Milk Step Feed") & ":"
        lblStepSize.Text = RM.GetString("Milk per Step") & " (" & kgORlbs() & "):"
        lblSteps.Text = RM.GetString("Number of Steps") & ":"
        btnOK.Text = RM.GetString("OK")
        btnCancel.Text = RM.GetString("Cancel")

        Dim StepFeedName As String = "", StepSource As String = "", StepSourceID As String = "", StepMill_ID As String = ""
        Dim StepSize As Single = 0
        Dim Steps As Integer = 0
        FarmDB_Get_Milk_Step_Variables(LocationName, CattleName, RecipeName, StepFeedName, StepSource, StepSourceID, StepMill_ID, StepSize, Steps)

        cboFeed.Items.Clear()
        For Each ID As String In FeedIDs
            cboFeed.Items.Add(GetSimplestFeedID(ID))
        Next
        ' The stored feed is matched by rebuilding its full ID with GetFeedID. If no feed is
        ' stored, or the ID is not in FeedIDs, the first feed is selected. With an empty list
        ' nothing is selected.
        Dim StepFeedID As String = If(StepFeedName <> "", GetFeedID(StepFeedName, StepSource, StepSourceID, StepMill_ID), "")
        If FeedIDs.Contains(StepFeedID) Then
            cboFeed.SelectedIndex = FeedIDs.IndexOf(StepFeedID)
        ElseIf cboFeed.Items.Count > 0 Then
            cboFeed.SelectedIndex = 0
        End If

        ' Setting Value outside the control's range throws, so each value is clamped first; for
        ' example, with Maximum 100 a stored 120 shows as 100 and a negative value shows as 0.
        ' Only milk production goes through DisplayWeight.
        nudMilkProduction.Value = Math.Min(CDec(Math.Max(DisplayWeight(MilkProduction), 0)), nudMilkProduction.Maximum)
        ' The step size is kept in display units.
        nudStepSize.Value = Math.Min(CDec(Math.Max(StepSize, 0)), nudStepSize.Maximum)
        nudSteps.Value = Math.Min(CDec(Math.Max(Steps, 0)), nudSteps.Maximum)
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        ' With no feed selected the step variables are not saved, but the milk production below is
        ' still checked and applied.
        If cboFeed.SelectedIndex >= 0 Then
            Dim FeedID As String = FeedIDs(cboFeed.SelectedIndex)
            FarmDB_Set_Milk_Step_Variables(LocationName, CattleName, RecipeName,
                                           GetFeedName(FeedID), GetSource(FeedID), GetSourceID(FeedID), GetMill_ID(FeedID),
                                           CSng(nudStepSize.Value), CInt(nudSteps.Value))
        End If

        ' RetrieveWeight converts the displayed value back to stored units. The 0.0001 tolerance
        ' keeps rounding from the conversion from counting as an edit.
        Dim newMilkProduction As Single = RetrieveWeight(CSng(nudMilkProduction.Value))
        Close()
        If Math.Abs(newMilkProduction - MilkProduction) > 0.0001 Then
            ' The old and new values are passed together with the caller Set_Milk_Step_Variables.
            Action__Edit_Cattle(LocationName, CattleName, "Milk Production", MilkProduction, newMilkProduction, Action_Caller.Set_Milk_Step_Variables, True)
            RaiseEvent Milk_Production_Changed(Me, EventArgs.Empty)
        End If
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Close()
    End Sub

End Class

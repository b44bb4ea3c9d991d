' Toolbar, menu and button handlers for the recipe screen, all working on the shared workingC
' cattle record and its ration. They check the optimizer's constraints and then run it, save the
' snapshot-column switch, add and remove feeds, remove unfed feeds, create mixes, and print the
' active output tab. Adding or removing feeds happens in two steps: tsmAddFeeds_Click fills and
' shows the dlgAR_Fds dialog, and the dialog's Selections_Made event then runs
' dlgAR_Fds_Selections_Made to apply the choices. Every feed change is copied to the optimized
' copy optC when one exists, and TotalsRow moves by one for each added or removed feed.
Imports JALNENEX.Cattle_Class_Library
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread.CancelEventArgs
Imports dotCattle_to_Feedsheets
Imports System.Configuration.ConfigurationSettings
Imports MathNet.Numerics

Partial Public Class frmRecipes
    Inherits System.Windows.Forms.Form

    ' Optimizer starting values


#Region " Windows Form Designer generated code "


#End Region
    ''' <summary>
    ''' Checks the optimizer set-up before it runs. Any earlier optimized copy is cleared, and every
    ''' input list is built fresh. Initialize_Linear_Optimizer_Values fills those lists from a
    ''' clsCattle built on workingC. Any conflict stops the run. Warnings stop it only if the user
    ''' presses Cancel. Run_Optimization_On_Ration_Tab is reached only when neither of these stops
    ''' it.
    ''' </summary>
    Private Sub tbtnRunOptimizer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbtnRunOptimizer.Click
        'Get the staring costs and amounts in DM
        'Run the main optimizer function passing it the vales determined above
        'Get from the optimizer function the new recipe
        'Assign the optimized recipe to the working ration
        'Display the output

        optC = Nothing
        ' New lists on each click mean nothing from an earlier run is left in the inputs handed to
        ' Initialize_Linear_Optimizer_Values.
        FeedIDs = New List(Of String)
        orgDMamts = New List(Of Single)
        orgDMs = New List(Of Single)
        orgCosts = New List(Of Single)
        optCosts = New List(Of Single)
        NCs = New List(Of linNC)
        FCs = New List(Of linFC)

        ' The initializer fills these as readable strings. Conflicts block the run outright, while
        ' warnings only prompt the user.
        linOpt_Conflicts = New List(Of String)
        linOpt_Warnings = New List(Of String)

        Initialize_Linear_Optimizer_Values(New clsCattle(workingC, "N/A", True),
                                            FeedIDs, orgDMamts, orgDMs, orgCosts, optCosts, FCs, NCs, linOpt_Conflicts, linOpt_Warnings)

        ' Alert user if there are any conflicts present in the user's constraint set up that might hinder the optimizer
        Dim displayErrMsg As Boolean = False
        Dim displayWarnMsg As Boolean = False
        Dim errMsg As String = ""
        Dim warnMsg As String = ""

        If linOpt_Conflicts.Count > 0 Then
            displayErrMsg = True

            errMsg = "Your constraints contain the following conflict(s) that would prevent the optimizer from finding a solution:" + vbCrLf
            ' Math.Min caps the last index at 9, so at most ten entries are listed. For example,
            ' 14 conflicts lists entries 0 to 9, and the check below adds an ellipsis for the
            ' other four.
            For i As Integer = 0 To Math.Min(linOpt_Conflicts.Count - 1, 9)
                errMsg = errMsg + vbCrLf + linOpt_Conflicts(i) + vbCrLf
            Next

            ' The ellipsis is added only when entries were actually cut off. Exactly ten conflicts
            ' are all shown with no ellipsis.
            If linOpt_Conflicts.Count > 10 Then
                errMsg = errMsg + vbTab + "    ...."
            End If

            errMsg = errMsg + vbCrLf + vbCrLf + "Please adjust your constraints and try again."
        End If

        If linOpt_Warnings.Count > 0 Then
            displayWarnMsg = True

            warnMsg = "Your constraints contain the following potential issue(s) that could prevent the optimizer from finding a solution or affect the quality of a solution:" + vbCrLf
            ' Uses the same ten-entry cap as the conflict list above.
            For i As Integer = 0 To Math.Min(linOpt_Warnings.Count - 1, 9)
                warnMsg = warnMsg + vbCrLf + linOpt_Warnings(i) + vbCrLf
            Next

            If linOpt_Warnings.Count > 10 Then
                warnMsg = warnMsg + vbTab + "    ...."
            End If

            warnMsg = warnMsg + vbCrLf + vbCrLf + "Do you want to continue with the optimization?"
        End If

        ' Conflicts take priority. When both lists have entries, only the error box appears and
        ' the user is never asked about the warnings.
        If displayErrMsg Then
            MsgBox(errMsg, vbInformation, "Constraint Conflicts Present")
            Exit Sub
        ElseIf displayWarnMsg Then
            ' OK falls through to the optimization run. Cancel leaves without running it.
            If MsgBox(warnMsg, vbQuestion + vbOKCancel, "Possible Constraint Conflicts Present") = vbCancel Then
                Exit Sub
            End If
        End If

        Run_Optimization_On_Ration_Tab()

    End Sub

    Private Sub sbtnSnapshots_ValueChanged(sender As Object, e As EventArgs) Handles sbtnSnapshots.ValueChanged

        ' Skipped while SettingUp is set, so loading the switch's saved value during set-up does
        ' not write that value straight back.
        If SettingUp Then Exit Sub

        ' Saves the switch's current value under the "Recipes_Show_Snapshot_Columns" key.
        Edit_Setting("Recipes_Show_Snapshot_Columns", sbtnSnapshots.Value)

    End Sub

#Region "Feeds Add/Remove Actions"
    ''' <summary>
    ''' Shared by the menu item, the context menu and the command button. Nothing happens when no
    ''' recipe name is set, or when the farm has no feeds to offer. The dialog receives three lists:
    ''' every farm feed, every feed in the recipe, and the IDs of recipe feeds with no DM fed. The
    ''' user's choices come back through the dialog's Selections_Made event, not through this
    ''' method.
    ''' </summary>
    Private Sub tsmAddFeeds_Click(sender As Object, e As EventArgs) Handles tsmAddRemoveFeeds.Click, con_tsmAddRemoveFeeds.Click, cbtnAddRemoveFeeds.Click
        If RecipeName = "" Then Exit Sub

        If Farm.Feeds.Count = 0 Then
            MsgBox(RM.GetString("There are currently no feeds on this farm to add to a ration.") + vbCrLf + vbCrLf + _
                   RM.GetString("Please add some feeds to the farm, then try again."), MsgBoxStyle.Information, RM.GetString("No Farm Feeds Present"))

            Exit Sub
        End If

        RecipeHoldVal = Nothing

        ' A new dialog is made on every click. Its Selections_Made event is handled below through
        ' the dlgAR_Fds field.
        dlgAR_Fds = New frmAdd_Remove_Ration_Feeds

        Dim FarmFds As New List(Of Fd)
        Dim RecipeFds As New List(Of Fd)
        Dim RecipeUnFed_FdIDs As New List(Of String)

        ' Farm.FeedIDs is checked for Nothing and for being empty before farm feeds are read by
        ' index.
        If Not IsNothing(Farm.FeedIDs) Then
            If Farm.FeedIDs.Count > 0 Then
                For i As Integer = 0 To Farm.FeedIDs.Count - 1
                    FarmFds.Add(Farm(i))
                Next
            End If
        End If
        ' The total is read once, so every Get_DMamt call uses the same figure. A feed counts as
        ' unfed when its amount at that total comes out as 0.
        Dim TotalDMFed As Single = workingC.Ration.TotalDMFed
        If workingC.Ration.Recipe.Feeds.Count > 0 Then
            For i As Integer = 0 To workingC.Ration.Recipe.Feeds.Count - 1
                RecipeFds.Add(Farm(workingC.Ration.Recipe.FeedID(i)))
                If workingC.Ration.Recipe.Get_DMamt(i, TotalDMFed) = 0 Then
                    RecipeUnFed_FdIDs.Add(workingC.Ration.Recipe.FeedID(i))
                End If
            Next
        End If

        dlgAR_Fds.FarmFds = FarmFds
        dlgAR_Fds.RecipeFds = RecipeFds
        dlgAR_Fds.RecipeUnFed_Fds = RecipeUnFed_FdIDs
        dlgAR_Fds.SetUp()
        dlgAR_Fds.ShowDialog()

    End Sub

    ''' <summary>
    ''' Collects recipe feeds whose DMFed is 0, asks the user to confirm, and removes them through
    ''' the action system. Ration.Feeds index i is mapped to Recipe.FeedID(i), so the code depends
    ''' on both lists being in the same order. The method exits with no message when there is no
    ''' working cattle, no ration, or no feeds.
    ''' </summary>
    Private Sub cbtnRemoveUnfedFeeds_Click(sender As Object, e As EventArgs) Handles cbtnRemoveUnfedFeeds.Click

        Dim FdsToRemove As New List(Of String)

        If Not IsNothing(workingC) AndAlso Not IsNothing(workingC.Ration) AndAlso workingC.Ration.Feeds.Count > 0 Then
            For i As Integer = 0 To workingC.Ration.Feeds.Count - 1
                If workingC.Ration.DMFed(i) = 0 Then FdsToRemove.Add(workingC.Ration.Recipe.FeedID(i))
            Next
        Else
            Exit Sub
        End If

        Dim msg As String
        If FdsToRemove.Count > 0 Then
            ' Up to seven feeds are named one per tab-indented line. For example, three unfed
            ' feeds give three lines. Eight or more feeds get one general sentence instead.
            If FdsToRemove.Count < 8 Then
                msg = RM.GetString("This action will remove the following un-fed feeds from this recipe:") + vbCrLf
                For i As Integer = 0 To FdsToRemove.Count - 1
                    msg += vbCrLf + vbTab + GetSimplestFeedID(FdsToRemove(i))
                Next
            Else
                msg = RM.GetString("This action will remove all of the un-fed feed from this recipe.")
            End If

            msg += vbCrLf + vbCrLf + RM.GetString("Do you wish to continue?")
            If MsgBox(msg, MsgBoxStyle.OkCancel + MsgBoxStyle.Question, RM.GetString("Remove Recipe Unfed Feeds")) = MsgBoxResult.Cancel Then Exit Sub
            ' After the removal is queued and the screen actions are processed, the unmixed
            ' composite and mix lists are reset, and the feedbank and composite buttons are
            ' rebuilt.
            Action__Remove_Unfed_Recipe_Feeds(workingC.RecipeName, FdsToRemove, Action_Caller.Recipe_Screen, True)
            Process_Screen_Actions()

            UnmixedComposites = New List(Of UnmixedComposite)
            UnmixedMixes = New List(Of clsRecipeMix)

            SetUp_Feedbank_Feeds()
            SetUp_Composite_Buttons()

        End If

    End Sub

    ''' <summary>
    ''' Applies the dialog's choices: all removals first, then all additions. Each change is made on
    ''' workingC and also on optC when it exists. TotalsRow goes down by one for each feed removed
    ''' and up by one for each feed added.
    ''' </summary>
    Private Sub dlgAR_Fds_Selections_Made(sender As Object, e As EventArgs) Handles dlgAR_Fds.Selections_Made

        Dim FdIDsToAdd As New List(Of String)
        Dim FdIDsToRemove As New List(Of String)
        Dim FdID As String
        Dim OrgTotalDMFed As Single
        Dim NewTotalDMFed As Single
        Dim DefaultDMAmt As Single
        Dim Composite_Names_With_No_Feeds As New List(Of String)

        ' The original total is kept so a removal can be logged as an edit from the old TotalDMFed
        ' to the new one. The animal type is read before any change, and is later used to look up
        ' default DM amounts for added feeds.
        OrgTotalDMFed = workingC.TotalDMFed
        NewTotalDMFed = OrgTotalDMFed
        Dim oldAniType As String = workingC.AnimalType
        Dim hasCattleTextFd As Boolean = False

        If dlgAR_Fds.FeedIDs_Added.Count > 0 Then
            For i As Integer = 0 To dlgAR_Fds.FeedIDs_Added.Count - 1
                FdIDsToAdd.Add(dlgAR_Fds.FeedIDs_Added(i))
            Next
        End If

        If dlgAR_Fds.FeedIDs_Removed.Count > 0 Then
            For i As Integer = 0 To dlgAR_Fds.FeedIDs_Removed.Count - 1
                FdIDsToRemove.Add(dlgAR_Fds.FeedIDs_Removed(i))
            Next
        End If


        Dim newDMamts As List(Of Single)

        If FdIDsToRemove.Count > 0 Then
            newDMamts = New List(Of Single)  ' DM Amounts of feeds currently in the recipe (in order) following the edit.
            ' This is only used in Define_with_DM_Amounts to re-set all the DM %'s, which will change proportionally when feeds are removed.

            For i As Integer = 0 To workingC.Ration.Recipe.Feeds.Count - 1
                ' The grid, not the recipe, supplies feed IDs (column 13) and weights (column 2).
                ' The For bound is worked out once, so it still covers every original row while
                ' feeds are removed from the recipe inside the loop.
                FdID = fpRecipe.Sheets(0).Cells(i, 13).Value
                If FdIDsToRemove.Contains(FdID) Then
                    ' A removed feed is taken out of the ration, the optimized copy, its optimizer
                    ' constraint and the recipe itself. It is then marked in the feedbank with
                    ' True.
                    workingC.Remove_Ration_Feed(FdID)
                    If Not optC Is Nothing Then optC.Remove_Ration_Feed(FdID)
                    workingC.Remove_Opt_Feed_Constraint(FdID)
                    workingC.Ration.Recipe.RemoveFeed(FdID)
                    Set_Farm_Feed_Status_In_Feedbank_Feeds(FdID, True)
                    TotalsRow -= 1
                Else
                    ' Weights of the kept feeds are collected in grid order.
                    ' Define_with_DM_Amounts uses them to reset the recipe and returns the new
                    ' total.
                    newDMamts.Add(RetrieveWeight(fpRecipe.Sheets(0).Cells(i, 2).Value))
                End If
            Next
            NewTotalDMFed = workingC.Ration.Recipe.Define_with_DM_Amounts(newDMamts)

            ' The recipe without the removed feeds is stored as an addition stores it below.
            Store_Working_Recipe()

            ' Records the change in total DM fed as a TotalDMFed edit from the old value to the
            ' new one, through the action system.
            Action__Edit_Cattle(LocationName, CattleName, "TotalDMFed", OrgTotalDMFed, NewTotalDMFed, Action_Caller.Recipe_Screen, True)
            Process_Screen_Actions()
            UnmixedComposites = New List(Of UnmixedComposite)
            UnmixedMixes = New List(Of clsRecipeMix)

            SetUp_Feedbank_Feeds()
            SetUp_Composite_Buttons()

        End If

        ' Each added feed is loaded from the farm database, as a composite or as a single feed. A
        ' single feed of type "Calf Liquid Feed" sets a flag, so one warning is shown after the
        ' loop. The default DM amount depends on the original animal type and falls back to 0 if
        ' that lookup throws.
        If FdIDsToAdd.Count > 0 Then
            Dim emptyMixesToNotAdd As List(Of String) = New List(Of String)
            Dim attemptedDMvalue As Single = 0
            For i As Integer = 0 To FdIDsToAdd.Count - 1
                Dim mixHasBeenAdded As Boolean = False
                FdID = FdIDsToAdd(i)
                Dim retobj As Object
                Dim iscomposite As Boolean = False
                If Farm(FdID).IsComposite Then
                    retobj = FarmDB_Get_Composite(Farm(FdID), Nothing)
                    iscomposite = True
                Else
                    retobj = FarmDB_Get_Singleton_Feed(Farm(FdID), Nothing)
                    If DirectCast(retobj, clsFeed).FeedType = "Calf Liquid Feed" Then
                        hasCattleTextFd = True
                    End If
                End If

                Try

                    DefaultDMAmt = Get_Default_Ration_DM_Amount(oldAniType, FdID)

                Catch ex As Exception

                    DefaultDMAmt = 0

                End Try

                ' A composite with no feeds is recorded by name and skipped. mixHasBeenAdded here
                ' marks a mix to skip, not one that was added.
                If TypeOf retobj Is clsComposite AndAlso DirectCast(retobj, clsComposite).Feeds.Count = 0 Then
                    emptyMixesToNotAdd.Add(DirectCast(retobj, clsComposite).Name)
                    mixHasBeenAdded = True
                End If

                If Not mixHasBeenAdded Then
                    workingC.Add_Ration_Feed(retobj, DefaultDMAmt)
                    If Not optC Is Nothing Then optC.Add_Ration_Feed(retobj, DefaultDMAmt)
                    Dim optimCon As OptimizerFeedConstraint = FarmDB_Get_Optimizer_Feed_Constraint(workingC.Location, workingC.Name, FdID)
                    ' If the stored constraint has no FeedID, a default one is created with 0,
                    ' saved, and then applied. Every added feed therefore ends up with a
                    ' constraint on workingC, and on optC when it exists.
                    If IsNothing(optimCon.FeedID) Then ' there is an error- the constraint should exist by default, so if it is missing create it.
                        optimCon = Create_Default_Opt_Feed_Constraint(workingC.Location, workingC.Name, FdID, 0)
                        FarmDB_Set_Optimizer_Feed_Constraint(workingC.Location, workingC.Name, optimCon)
                    End If
                    workingC.Set_Feed_Constraint(optimCon)
                    If Not optC Is Nothing Then optC.Set_Feed_Constraint(optimCon)
                    Set_Farm_Feed_Status_In_Feedbank_Feeds(FdID, False)
                    TotalsRow += 1
                End If

            Next
            If hasCattleTextFd Then
                Show_Calf_Liquid_Feeds_Warning()
            End If

            ' The empty-mix notice appears only once per farm. The shown flag and the last farm
            ' name together stop repeats, and switching to another farm allows it again. One mix
            ' gets singular wording and several get a list.
            If Not EmptyCompositesMsgShown OrElse EmptyCompositesMsg_LastFarm <> Farm.Name Then 'only show once per farm per program run
                If emptyMixesToNotAdd.Count > 0 Then
                    Dim message As String
                    If emptyMixesToNotAdd.Count = 1 Then
                        message = RM.GetString("This mix contains no constituent feeds, so it was not added to the recipe:") + vbNewLine + vbNewLine + vbTab + emptyMixesToNotAdd(0)
                    Else
                        message = RM.GetString("The following mixes contain no constituent feeds, so they could not be added to the recipe:") + vbNewLine
                        For i As Integer = 0 To emptyMixesToNotAdd.Count - 1
                            message = message + vbNewLine + vbTab + emptyMixesToNotAdd(i)
                        Next
                    End If

                    MsgBox(message, MsgBoxStyle.Information, RM.GetString("Cannot Add Empty Mixes to Recipes"))
                    EmptyCompositesMsgShown = True
                    EmptyCompositesMsg_LastFarm = Farm.Name

                End If
            End If
            ' Saves the recipe again with the added feeds, keeping its feeding sheet order through
            ' Store_Working_Recipe.
            Store_Working_Recipe()

            ' Set default DM amount for recipes if the current DM amount for the recipe is zero
            If workingC.Ration.Recipe.Feeds.Count > 0 AndAlso workingC.Ration.TotalDMFed = 0 AndAlso Not emptyMixesToNotAdd.Contains(workingC.Ration.Recipe.Feeds(0).FeedID) Then
                ' The edit goes only to the first feed in the recipe. It is skipped when the
                ' recipe is empty or already has a non-zero total.
                Action__Edit_Ration_Amount(LocationName, CattleName, 0, workingC.Ration.Recipe.Feeds(0).FeedID, 0, 1, True, Action_Caller.Recipe_Screen, True, True)
            End If


        End If

    End Sub

    ''' <summary>
    ''' Stores the working recipe: records the current user and today's date on it, then replaces it,
    ''' reading the feeding sheet order before the replace and writing it back afterwards, so the
    ''' order stored before the replace is the order stored after it.
    ''' </summary>
    Private Sub Store_Working_Recipe()
        ' The date is saved as text in the short date format of the current culture.
        workingC.Ration.Recipe.Formulator = My.Settings.UserID 'And record who is working on it, when they are
        workingC.Ration.Recipe.DateLastEdited = Now.ToShortDateString
        Dim holdOrder As List(Of String) = New List(Of String)
        FarmDB_Recipe_FeedingSheet_Get_Feeds_Order(workingC.Ration.Recipe.Name, holdOrder)

        Action__Replace_Recipe(workingC.Ration.Recipe, Action_Caller.Recipe_Screen, True)

        FarmDB_Recipe_FeedingSheet_Set_Feeds_Order(workingC.Ration.Recipe.Name, holdOrder)
    End Sub

    ''' <summary>
    ''' A mix needs at least two ration feeds. Zero feeds and one feed each get their own message.
    ''' After the dialog closes, the grid is refilled at the current total, and any optimized cattle
    ''' and recipe are dropped. The outputs and composite buttons are then rebuilt.
    ''' </summary>
    Private Sub tsmCreateComposite_Click(sender As Object, e As EventArgs) Handles tsmCreateComposite.Click, con_tsmCreateComposite.Click, tbtnCreateComposite.Click
        ' Checks workingC.Name, not RecipeName as the add/remove handler does.
        If workingC.Name = "" Then Exit Sub
        If workingC.Ration.Recipe.Feeds.Count < 2 Then
            Dim msg As String
            If workingC.Ration.Recipe.Feeds.Count = 0 Then
                msg = RM.GetString("There are currently no feeds in this ration.") + "  " + RM.GetString("Please add some feeds to this ration, then try again.")
            Else
                msg = RM.GetString("A mix must contain at least two feeds, but there is currently only one feed in this ration.") + "  " + RM.GetString("Please add at least one more feed to this ration, then try again.")

            End If
            MsgBox(msg, MsgBoxStyle.Information, RM.GetString("Cannot Create Mix"))
            Exit Sub
        End If
        Dim x As New frmCreateComposite(workingC)
        x.ShowDialog()

        Fill_Recipe_Grid(workingC.TotalDMFed, False)

        If Not optC Is Nothing Then
            optC = Nothing
            optRecipe = Nothing
        End If


        SetUp_Output(True)

        SetUp_Composite_Buttons()

    End Sub
#End Region

#Region "Printing/exporting"
    ''' <summary>
    ''' Matches the active output sheet name against each localized tab title passed through
    ''' GetFPSafeString, and picks the report key or keys to request. Nothing is printed when the
    ''' recipe has no feeds, when the sheet name matches no title, or on the "kp &amp; CHO-B3 kd"
    ''' tab. Create_Report is called only when a key was chosen.
    ''' </summary>
    Private Sub cbtnPrintOutput_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbtnPrintOutput.Click

        If workingC.Ration.Recipe.Feeds.Count = 0 Then Exit Sub
        Dim reportsToRequest As New List(Of String)
        Dim currentTab As String = fpOutputs.ActiveSheet.SheetName

        If currentTab = GetFPSafeString(RM.GetString("Ration Outputs")) Then
            reportsToRequest.Add("Ration Outputs")
        ElseIf currentTab = GetFPSafeString(RM.GetString("CNCPS")) Then
            reportsToRequest.Add("CNCPS Evaluation")
        ElseIf currentTab = GetFPSafeString(RM.GetString("Min & Vit")) Then
            reportsToRequest.Add("Min/Vit")
        ElseIf currentTab = GetFPSafeString(RM.GetString("Additives")) Then
            reportsToRequest.Add("Additives")
        ElseIf currentTab = GetFPSafeString(RM.GetString("Mycotoxins")) Then
            reportsToRequest.Add("Mycotoxins")
        ElseIf currentTab = GetFPSafeString(RM.GetString("Amino Acids")) Then
            reportsToRequest.Add("Amino Acids")
        ElseIf currentTab = GetFPSafeString(RM.GetString("Met E & P")) Then
            reportsToRequest.Add("Metabolizable Energy & Protein Evaluation")
        ElseIf currentTab = GetFPSafeString(RM.GetString("Diet Summary")) Then
            ' The saved Diet Summary choice must be "0" to "3". Any other value requests no
            ' report.
            Dim dietSummaryValue As String = My.Settings.DietSummary_Report_Value
            If dietSummaryValue = CStr(0) Then
                reportsToRequest.Add("Diet Summary_0")
            ElseIf dietSummaryValue = CStr(1) Then
                reportsToRequest.Add("Diet Summary_1")
            ElseIf dietSummaryValue = CStr(2) Then
                reportsToRequest.Add("Diet Summary_2")
            ElseIf dietSummaryValue = CStr(3) Then
                reportsToRequest.Add("Diet Summary_3")
            End If

        ElseIf currentTab = GetFPSafeString(RM.GetString("P & E")) Then
            reportsToRequest.Add("Protein & Energy Utilization")
        ElseIf currentTab = GetFPSafeString(RM.GetString("PRT Pools")) Then
            ' "0" selects the DM version and "1" the per-protein version. Any other value,
            ' including an empty one, falls to the amount version. The CHO Pools branch below
            ' works the same way.
            Dim outputType As String = My.Settings.PrtPoolsTabOption
            If outputType = CStr(0) Then
                reportsToRequest.Add("Protein Pools_DM")
            ElseIf outputType = CStr(1) Then
                reportsToRequest.Add("Protein Pools_perPRT")
            Else
                reportsToRequest.Add("Protein Pools_AMT")
            End If
        ElseIf currentTab = GetFPSafeString(RM.GetString("CHO Pools")) Then

            Dim outputType As String = My.Settings.CHOPoolsTabOption
            If outputType = CStr(0) Then
                reportsToRequest.Add("Carbohydrate Pools_DM")
            ElseIf outputType = CStr(1) Then
                reportsToRequest.Add("Carbohydrate Pools_perCHO")
            Else
                reportsToRequest.Add("Carbohydrate Pools_AMT")
            End If
        ElseIf currentTab = GetFPSafeString(RM.GetString("CHO Ferm")) Then
            reportsToRequest.Add("Carbohydrate Fermentation")
        ElseIf currentTab = GetFPSafeString(RM.GetString("PRT Dig")) Then
            reportsToRequest.Add("Protein Digestibility")
        ElseIf currentTab = GetFPSafeString(RM.GetString("Bact Eval")) Then
            reportsToRequest.Add("Bacterial Evaluation")
        ElseIf currentTab = GetFPSafeString(RM.GetString("kp & CHO-B3 kd")) Then
            ' No print function coded for this tab yet.
        ElseIf currentTab = GetFPSafeString(RM.GetString("Fatty Acids")) Then

            ' Values "0" to "6" each select one fatty acid view. Any other value requests nothing.
            Dim outputType As String = My.Settings.FattyAcidsTabOption
            If outputType = CStr(0) Then
                reportsToRequest.Add("Fatty Acids_Intake")
            ElseIf outputType = CStr(1) Then
                reportsToRequest.Add("Fatty Acids_Lypolysed")
            ElseIf outputType = CStr(2) Then
                reportsToRequest.Add("Fatty Acids_Duodenal")
            ElseIf outputType = CStr(3) Then
                reportsToRequest.Add("Fatty Acids_Absorbed")
            ElseIf outputType = CStr(4) Then
                reportsToRequest.Add("Fatty Acids_Fecal")
            ElseIf outputType = CStr(5) Then
                reportsToRequest.Add("Fatty Acids_Digested")
            ElseIf outputType = CStr(6) Then
                reportsToRequest.Add("Fatty Acids_Summary")
            End If

        ElseIf currentTab = GetFPSafeString(RM.GetString("P & N Bal")) Then
            reportsToRequest.Add("Phosphorus & Nitrogen Balance")


        ElseIf currentTab = GetFPSafeString(RM.GetString("AA Supp. Tool")) Then

            ' This tab is printed straight from the spreadsheet instead of through Create_Report.
            ' Preview and the print dialog are both turned on, and row headers are hidden.
            Dim outFormatPI As New PrintInfo

            ' The "/c" code in a FarPoint print header centers the title that follows it.
            outFormatPI.Header = "/c" + RM.GetString("AA Supp. Tool Report") + " - " + workingC.Name
            With outFormatPI.Margin
                .Top = 50
            End With
            outFormatPI.ShowColumnHeader = FarPoint.Win.Spread.PrintHeader.Show
            outFormatPI.ShowRowHeader = FarPoint.Win.Spread.PrintHeader.Hide
            outFormatPI.ShowBorder = True
            outFormatPI.ShowGrid = True
            outFormatPI.ShowPrintDialog = True
            outFormatPI.Preview = True
            outFormatPI.Centering = FarPoint.Win.Spread.Centering.Horizontal
            fpOutputs.ActiveSheet.PrintInfo = outFormatPI
            fpOutputs.PrintSheet(fpOutputs.ActiveSheet)

        End If

        ' The AA Supp. Tool tab adds no key, so it never reaches Create_Report after its direct
        ' print.
        If reportsToRequest.Count > 0 Then
            Create_Report(reportsToRequest, workingC, True)
        End If

    End Sub

#End Region

End Class

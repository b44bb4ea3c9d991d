' Runs the advanced ration optimizer for the working cattle group and shows its progress in labels
' and in a results grid. The user can then pick one solution column and save it as a ration shot
' or apply it to the group's recipe. The Optimize button toggles between start and stop through
' AdvOpt_StartButton. Starting copies the group into AdvOpt_C, gathers its nutrient and feed
' constraints, seeds the population with the current ration and calls advOpt.Optimize. Stopping
' sets AdvOpt_stopPressed, and the Update handler hands that back to the optimizer through its
' ByRef Cancel. The selected column lives in AdvOpt_selCol, where -1 means nothing is selected.
Imports JALNENEX.Cattle_Class_Library
Imports System.IO

Partial Public Class frmRecipes
    Inherits System.Windows.Forms.Form


    Private Sub btnAdvOpt_Optimize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdvOpt_Optimize.Click
        ' Clears any earlier selection, so Accept and Add Ration Shot need a fresh pick once this
        ' run's grid is rebuilt.
        AdvOpt_selCol = -1

        '******************************************
        If AdvOpt_StartButton = True Then       'Start optimization
            ' Puts the button into stop mode, so the next click takes the Else branch below.
            AdvOpt_StartButton = False
            btnAdvOpt_Optimize.Text = RM.GetString("Stop Optimization")
            AdvOpt_Optimizing = True
            ' These controls act on finished results, so they stay disabled while trials are still
            ' being written into the grid.
            btnAdvOpt_SortSolutions.Enabled = False
            btnAdvOpt_AddRationShot.Enabled = False
            btnAdvOpt_Accept.Enabled = False
            btnAdvOpt_AcceptAndReturn.Enabled = False
            tlpAdvOpt_OptType.Enabled = False


            panAdvOpt_NumSolutions.Enabled = False
            panAdvOpt_ResultsDispalyType.Enabled = False
            ' Copies the cost-minimizing setting into the form flag before the run starts.
            If My.Settings.AdvOpt_MinimizeCost = True Then
                AdvOpt_OptMinimization = True
            Else
                AdvOpt_OptMinimization = False
            End If
            AdvOpt_stopPressed = False


            ' Drops the previous run's solutions; SolutionsFound fills this list again.
            AdvOpt_Rations = New List(Of clsRation)

            lblAdvOpt_NumTrials.Text = ""
            lblAdvOpt_NumSolutions.Text = ""
            lblAdvOpt_LowestCost.Text = ""
            lblAdvOpt_HighestIOFC.Text = ""


            '******************************************
            'Set-Up for the Optimization Process
            AdvOpt_C = New clsCattle(workingC, "N/A", True)
            ' Both lists are replaced at once by the Get_Opt_ results. The constraints are read
            ' from the copy AdvOpt_C, not from workingC, so the run cannot change the live group.
            AdvOpt_NCs = New List(Of AdvOpt_NC)
            AdvOpt_FCs = New List(Of AdvOpt_FC)
            AdvOpt_NCs = clsAdvOpt.Get_Opt_NCs(AdvOpt_C)
            AdvOpt_FCs = clsAdvOpt.Get_Opt_FCs(AdvOpt_C)

            ' Each inner list is one seed trial, holding one DM amount per feed in ration order.
            Dim curRation As New List(Of List(Of Double))
            'First, add the current ration in as a member of the population
            If My.Settings.AdvOpt_Num_Current_Ration_Seeds > 0 Then
                ' Holds the DM fed for each ration feed, with 0 for feeds whose OptFCs entry is
                ' not selected. If workingC has no ration or no feeds, it stays empty but is still
                ' added as a seed below.
                Dim curTrial As New List(Of Double)
                If IsNothing(workingC) = False AndAlso IsNothing(workingC.Ration) = False AndAlso workingC.Ration.Feeds.Count > 0 Then
                    For i = 0 To workingC.Ration.Feeds.Count - 1
                        If workingC.OptFCs(workingC.Ration.Recipe.FeedID(i)).Selected = True Then
                            curTrial.Add(workingC.Ration.DMFed(i))
                        Else
                            curTrial.Add(0)
                        End If
                    Next
                End If
                ' Adds the same curTrial instance once per seed. With a seed setting of 3,
                ' curRation holds three references to one list.
                For i = 0 To My.Settings.AdvOpt_Num_Current_Ration_Seeds - 1
                    curRation.Add(curTrial)
                Next
            End If


            ' The sensitivity settings are converted with CInt before they are passed. curRation
            ' supplies the starting members of the population.
            advOpt = New clsAdvOpt(AdvOpt_C, AdvOpt_FCs, AdvOpt_NCs, _
                                   My.Settings.AdvOpt_MinimizeCost, _
                                   My.Settings.AdvOpt_PopNum, _
                                   My.Settings.AdvOpt_TournamentSize, _
                                   My.Settings.AdvOpt_Reproduction, _
                                   My.Settings.AdvOpt_Crossover, _
                                   My.Settings.AdvOpt_Mutation, _
                                   My.Settings.AdvOpt_RandomSeed, _
                                   My.Settings.AdvOpt_Generations, _
                                   CInt(My.Settings.AdvOpt_Optimizer_Sensitivity), _
                                   My.Settings.AdvOpt_Use_DMI_Sensitivity, _
                                   CInt(My.Settings.AdvOpt_DMI_Sensitivity), _
                                   curRation, _
                                   True, _
                                   Nothing)

            '******************************************
            SetUp_AdvOpt_Grid()
            ' Builds the NC grid and fills it before the run starts, so the constraint values are
            ' on screen from the first update.
            SetUp_AdvOpt_NCs_Grid()
            Fill_AdvOpt_NCs_Values()

            ' Lets the grids paint before the long Optimize call begins.
            Application.DoEvents()

            '******************************************
            'acquire the solutions data.
            AdvOpt_stopPressed = False
            AdvOpt_stopWatch.Reset()
            AdvOpt_stopWatch.Start()
            AdvOpt_StartTime = Now
            ' Progress comes back through the Update, NewGeneration and SolutionsFound handlers
            ' below. A Stop click reaches the optimizer only through the Cancel value the Update
            ' handler sets.
            advOpt.Optimize(AdvOpt_C, AdvOpt_FCs, AdvOpt_NCs, My.Settings.AdvOpt_MinimizeCost, My.Settings.AdvOpt_PopNum, My.Settings.AdvOpt_TournamentSize, My.Settings.AdvOpt_Reproduction, My.Settings.AdvOpt_Crossover, My.Settings.AdvOpt_Mutation, My.Settings.AdvOpt_RandomSeed, My.Settings.AdvOpt_Generations)


            '***************
            '1. Print the original ration values
            Dim DisplayValue As Single = 0
            ' Feed rows start at AdvOpt_firstRow, and the Tag in column 0 of each feed row holds
            ' that feed's FeedID.
            Dim row As Integer = AdvOpt_firstRow
            ' Puts the original recipe and total DM back into AdvOpt_C, so Get_DMamt and Get_AFamt
            ' below work on the original ration rather than the last trial.
            AdvOpt_C.Set_Ration_Info(AdvOpt_orgRecipe, AdvOpt_orgTotalDMFed)
            With fpAdvOpt_Results.Sheets(0)
                .Cells(0, 1).Text = RM.GetString("Original Ration")

                Dim FeedID As String
                ' The number of rows written comes from AdvOpt_orgRation, so it has to match the
                ' feed rows the grid setup created.
                For i = 0 To AdvOpt_orgRation.Feeds.Count - 1
                    FeedID = CStr(.Cells(row, 0).Tag)
                    ' Opt_ResultsInDM chooses between showing dry-matter amounts and as-fed
                    ' amounts.
                    If My.Settings.Opt_ResultsInDM = True Then
                        DisplayValue = CSng(AdvOpt_C.Ration.Recipe.Get_DMamt(FeedID, AdvOpt_C.TotalDMFed))
                    Else
                        DisplayValue = CSng(AdvOpt_C.Ration.Recipe.Get_AFamt(FeedID, AdvOpt_C.TotalDMFed))
                    End If
                    .Cells(row, 1).Value = DisplayWeight(DisplayValue)
                    row += 1
                Next
                ' The rows after the feeds run in this order: the ingredient total (left alone),
                ' total DM fed, cost, then IOFC. Example: with firstRow 2 and three feeds, the
                ' feeds fill rows 2 to 4, total DM goes in row 6, cost in 7 and IOFC in 8.
                row += 1        'skip the Ingredient Total
                .Cells(row, 1).Value = DisplayWeight(AdvOpt_orgTotalDMFed)
                row += 1
                .Cells(row, 1).Value = AdvOpt_org_RationCost
                row += 1
                .Cells(row, 1).Value = AdvOpt_org_IOFC
            End With
            '***************
            AdvOpt_Optimizing = False

        Else                                    'Stop optimization
            ' Sets AdvOpt_stopPressed, which the next Update event returns as Cancel. The controls
            ' are enabled again right away.
            AdvOpt_StartButton = True
            btnAdvOpt_Optimize.Text = RM.GetString("Optimize")
            AdvOpt_Optimizing = False
            AdvOpt_stopPressed = True

            btnAdvOpt_SortSolutions.Enabled = True
            btnAdvOpt_AddRationShot.Enabled = True
            btnAdvOpt_Accept.Enabled = True
            btnAdvOpt_AcceptAndReturn.Enabled = True
            tlpAdvOpt_OptType.Enabled = True

            panAdvOpt_NumSolutions.Enabled = True
            panAdvOpt_ResultsDispalyType.Enabled = True


            '***************
            '1. Print the original ration values
            Dim DisplayValue As Single = 0
            ' Rewrites the Original Ration column with the same layout as the start branch, so it
            ' shows the original values once the run stops.
            Dim row As Integer = AdvOpt_firstRow
            AdvOpt_C.Set_Ration_Info(AdvOpt_orgRecipe, AdvOpt_orgTotalDMFed)
            With fpAdvOpt_Results.Sheets(0)
                .Cells(0, 1).Text = RM.GetString("Original Ration")

                Dim FeedID As String
                For i = 0 To AdvOpt_orgRation.Feeds.Count - 1
                    FeedID = CStr(.Cells(row, 0).Tag)
                    If My.Settings.Opt_ResultsInDM = True Then
                        DisplayValue = CSng(AdvOpt_C.Ration.Recipe.Get_DMamt(FeedID, AdvOpt_C.TotalDMFed))
                    Else
                        DisplayValue = CSng(AdvOpt_C.Ration.Recipe.Get_AFamt(FeedID, AdvOpt_C.TotalDMFed))
                    End If
                    .Cells(row, 1).Value = DisplayWeight(DisplayValue)
                    row += 1
                Next
                row += 1        'skip the Ingredient Total
                .Cells(row, 1).Value = DisplayWeight(AdvOpt_orgTotalDMFed)
                row += 1
                .Cells(row, 1).Value = org_RationCost
                row += 1
                .Cells(row, 1).Value = org_IOFC
            End With
            '***************

        End If
        '******************************************
    End Sub

    Private Sub btnAdvOpt_CustomSort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdvOpt_SortSolutions.Click
        If IsNothing(advOpt) = False Then
            ' Opens the sort dialog modally with the current options. Its ApplySort event, handled
            ' below, carries the user's choice back.
            AdvOptCustomSort = New frmOptCustomSort(advOpt, OnlyValidTrials, SortParams)
            AdvOptCustomSort.ShowDialog()
        End If
    End Sub

    Private Sub AdvOptCustomSort_ApplySort(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AdvOptCustomSort.ApplySort
        ' Rebuilds each entry with New OptTrialsSort, so the form keeps its own list and does not
        ' share the dialog's.
        SortParams = New List(Of OptTrialsSort)
        With AdvOptCustomSort
            OnlyValidTrials = .OnlyValidTrials
            If .SortParams.Count > 0 Then
                For i = 0 To .SortParams.Count - 1
                    SortParams.Add(New OptTrialsSort(.SortParams(i)))
                Next
            End If
        End With
        ' The dialog is closed and released from inside its own event, once its values have been
        ' read.
        AdvOptCustomSort.Close()
        AdvOptCustomSort = Nothing
        If IsNothing(advOpt) = False Then
            ' Sends the new filter and sort order to the optimizer, so its ordering of trials
            ' follows them.
            advOpt.Change_Sort_Options(OnlyValidTrials, SortParams)
        End If
    End Sub

    Private Sub btnAdvOpt_AddRationShot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdvOpt_AddRationShot.Click
        If AdvOpt_C Is Nothing = False Then


            ' AdvOpt_selCol is -1 when nothing is selected, and a shot can only be built from a
            ' selected column.
            If AdvOpt_selCol = -1 Then
                MsgBox(RM.GetString("No optimal solution has been selected.") & "  " & System.Environment.NewLine & _
                       RM.GetString("Please select a solution and try again."), MsgBoxStyle.Information, RM.GetString("No Solution Selected"))
                Exit Sub
            End If

            'GET THE SELECTED SOLUTIONS RATION JALNENEX!
            Dim C As New clsCattle(AdvOpt_C, "N/A", True)
            Dim d As Single
            Dim DMamts As New List(Of Single)
            Dim totDMFed As Single = 0
            Dim row As Integer = AdvOpt_firstRow
            If AdvOpt_orgRecipe.Feeds.Count > 0 Then
                For i = 0 To AdvOpt_orgRecipe.Feeds.Count - 1
                    ' Each feed cell in the selected column keeps its DM amount in the Tag, and
                    ' the total is their sum. Example: Tags 10.5, 4.0 and 1.5 give a totDMFed of
                    ' 16.0.
                    d = CSng(fpAdvOpt_Results.Sheets(0).Cells(row, AdvOpt_selCol).Tag)
                    DMamts.Add(d)
                    totDMFed += d
                    row += 1
                Next
            End If
            ' Copies the recipe, then sets its per-feed DM amounts from the selected amounts
            ' before they are applied with the new total.
            Dim R As New clsRecipe(C.Ration.Recipe, "")
            R.Compute_perDMs(DMamts)
            C.Set_Ration_Info(R, totDMFed)

            ' The number is taken before the shot is added, so the first shot is labelled #1.
            Dim num As Integer = RationShots.Count + 1
            Play_Ration_Shot()
            RationShots.Add(New clsCattle(C, RM.GetString("RS") & "#" & CStr(num) & " - " & RM.GetString("Opt"), True))

            SetUp_RationShots()

        End If
    End Sub


    Private Sub btnAdvOpt_Accept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdvOpt_Accept.Click
        Dim NumRecipeUseCount As Integer = 0
        Dim RecName As String = AdvOpt_orgRecipe.Name
        Dim totDMFed As Single = 0
        ' No change is made unless a solution column is selected.
        If AdvOpt_selCol = -1 Then
            MsgBox(RM.GetString("No optimal solution has been selected.") & "  " & System.Environment.NewLine & _
                   RM.GetString("Please select a solution and try again."), MsgBoxStyle.Information, RM.GetString("No Solution Selected"))
            Exit Sub
        End If

        ' Counts the cattle groups at every farm location that use this recipe by name. If more
        ' than one uses it, the change would reach all of them, so the user must confirm.
        For i = 0 To Farm.Locations.Count - 1
            If Farm.Locations(i).Cattle_Groups.Count > 0 Then
                For j = 0 To Farm.Locations(i).Cattle_Groups.Count - 1
                    If Farm.Locations(i).Cattle_Groups(j).Recipe = RecName Then
                        NumRecipeUseCount += 1
                    End If
                Next
            End If
        Next
        If NumRecipeUseCount > 1 Then
            Dim msg As String = RM.GetString("This recipe is used by more than one cattle group.")
            msg = msg & ControlChars.NewLine & RM.GetString("This new ration will be applied to all of these groups and the action is NOT recoverable.")
            msg = msg & ControlChars.NewLine & ControlChars.NewLine & RM.GetString("Do you wish to continue?")
            ' Cancel leaves the recipe and the group unchanged.
            If MsgBox(msg, MsgBoxStyle.OkCancel Or MsgBoxStyle.Critical, RM.GetString("Confirm Ration Update")) = MsgBoxResult.Cancel Then Exit Sub
        End If
        Dim d As Single
        Dim DMamts As New List(Of Single)
        Dim row As Integer = AdvOpt_firstRow
        If AdvOpt_orgRecipe.Feeds.Count > 0 Then
            For i = 0 To AdvOpt_orgRecipe.Feeds.Count - 1
                d = CSng(fpAdvOpt_Results.Sheets(0).Cells(row, AdvOpt_selCol).Tag)
                DMamts.Add(d)
                totDMFed += d
                row += 1
            Next
        End If
        ' Records the new total DM first, then the recipe amounts. The action calls are given the
        ' same DMamts list taken from the selected column.
        Action__Edit_Cattle(workingC.Location, workingC.Name, "TotalDMFed", workingC.TotalDMFed, totDMFed, Action_Caller.Cattle_Screen, True)
        'the below section will take care of the recipe,
        'the call of the Action__Edit_Cattle routine with Update_Ration = True will update the workingC.Ration.
        workingC.Ration.Recipe.Compute_perDMs(DMamts)
        Action__Edit_Recipe(workingC.RecipeName, DMamts, True, Action_Caller.Recipe_Screen, True)
        ' Carries out the actions queued above.
        Process_Screen_Actions()
    End Sub

    Private Sub btnAdvOpt_AcceptAndReturn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdvOpt_AcceptAndReturn.Click
        ' PerformClick runs the Accept handler first. If Accept exits early for lack of a
        ' selection or a cancel, this still processes screen actions and switches tabs.
        btnAdvOpt_Accept.PerformClick()
        Process_Screen_Actions()
        ' Goes back to the first tab once the change is applied.
        tabGroup.SelectTab(0)
    End Sub

    Private Sub advOpt_Update(ByVal NumTrials As Integer, ByVal NumSolutions As Integer, ByVal LowestCost As Single, ByVal HighestIOFC As Single, ByVal Generation As Integer, ByVal AvgFitness As Single, ByVal curTrial As List(Of Double), ByRef Cancel As Boolean) Handles advOpt.Update

        ' Shows trials done against advOpt.TotalNumTrials.
        lblAdvOpt_NumTrials.Text = RM.GetString("Number of Trials") & ": " & CStr(NumTrials) & " " & RM.GetString("out of") & " " & CStr(advOpt.TotalNumTrials)
        lblAdvOpt_NumSolutions.Text = RM.GetString("Number of Solutions") & ": " & CStr(NumSolutions)
        ' Cost and IOFC only mean something once at least one solution exists; until then N/A is
        ' shown.
        If NumSolutions > 0 Then
            lblAdvOpt_LowestCost.Text = RM.GetString("Lowest Cost") & ": " & Format(LowestCost, "0.00")
            lblAdvOpt_HighestIOFC.Text = RM.GetString("Highest IOFC") & ": " & Format(HighestIOFC, "0.00")
        Else
            lblAdvOpt_LowestCost.Text = RM.GetString("Lowest Cost") & ": " & RM.GetString("N/A")
            lblAdvOpt_HighestIOFC.Text = RM.GetString("Highest IOFC") & ": " & RM.GetString("N/A")
        End If
        lblAdvOpt_GenerationNum.Text = RM.GetString("Generation #") & ": " & CStr(Generation) & " " & RM.GetString("out of") & " " & CStr(advOpt.Generations)
        lblAdvOpt_MinMaxFitness.Text = RM.GetString("Min/Max Fitness") & ": " & CStr(advOpt.minFitness) & " / " & CStr(advOpt.maxFitness)
        lblAdvOpt_AvgFitness.Text = RM.GetString("Fitness Running Average") & ": " & Format(AvgFitness, "0.0")

        lblAdvOpt_NumTrials.Visible = True
        lblAdvOpt_NumSolutions.Visible = True
        lblAdvOpt_LowestCost.Visible = True
        lblAdvOpt_HighestIOFC.Visible = True
        lblAdvOpt_GenerationNum.Visible = True
        lblAdvOpt_MinMaxFitness.Visible = True
        lblAdvOpt_AvgFitness.Visible = True

        ' Shows the trial now being evaluated in the grid, along with its constraint values.
        SetUp_AdvOpt_Grid_Trial_Column(curTrial)
        Fill_AdvOpt_NCs_Values()

        ' Cancel is ByRef. If the optimizer has not cancelled, it gets back whether Stop was
        ' pressed. If Cancel arrives already True, the form returns to its idle state and redraws
        ' the original column.
        If Cancel = False Then
            Cancel = AdvOpt_stopPressed
        Else
            'Stop optimization
            AdvOpt_StartButton = True
            btnAdvOpt_Optimize.Text = RM.GetString("Optimize")
            AdvOpt_Optimizing = False
            AdvOpt_stopPressed = True

            btnAdvOpt_SortSolutions.Enabled = True
            btnAdvOpt_AddRationShot.Enabled = True
            btnAdvOpt_Accept.Enabled = True
            btnAdvOpt_AcceptAndReturn.Enabled = True
            tlpAdvOpt_OptType.Enabled = True

            panAdvOpt_NumSolutions.Enabled = True
            panAdvOpt_ResultsDispalyType.Enabled = True

            '***************
            '1. Print the original ration values
            Dim FeedID As String
            Dim DisplayValue As Single = 0
            Dim row As Integer = AdvOpt_firstRow
            AdvOpt_C.Set_Ration_Info(AdvOpt_orgRecipe, AdvOpt_orgTotalDMFed)
            With fpAdvOpt_Results.Sheets(0)
                .Cells(0, 1).Text = RM.GetString("Original Ration")

                Dim newNCName As String
                For i = 0 To AdvOpt_orgRation.Feeds.Count - 1
                    FeedID = CStr(.Cells(row, 0).Tag)
                    If My.Settings.Opt_ResultsInDM = True Then
                        DisplayValue = CSng(AdvOpt_C.Ration.Recipe.Get_DMamt(FeedID, AdvOpt_C.TotalDMFed))
                    Else
                        DisplayValue = CSng(AdvOpt_C.Ration.Recipe.Get_AFamt(FeedID, AdvOpt_C.TotalDMFed))
                    End If
                    .Cells(row, 1).Value = DisplayWeight(DisplayValue)
                    row += 1
                Next
                row += 1        'skip the Ingredient Total
                .Cells(row, 1).Value = DisplayWeight(AdvOpt_orgTotalDMFed)
                row += 1
                .Cells(row, 1).Value = org_RationCost
                row += 1
                .Cells(row, 1).Value = org_IOFC
                row += 1
                'Now add the NCs if any defined
                If IsNothing(advOpt) = False AndAlso advOpt.NCs.Count > 0 Then
                    For i = 0 To advOpt.NCs.Count - 1
                        row += 1
                        newNCName = Get_NC_Label(advOpt.NCs(i).Name)
                        .Cells(row, 0).CellType = textCell
                        .Cells(row, 0).Text = newNCName
                        .Cells(row, 1).CellType = Decimal2Cell
                        .Cells(row, 1).Value = Get_Ration_Output_Value(advOpt.NCs(i).Name, AdvOpt_C)
                    Next
                End If
            End With
            '***************

        End If
        ' Lets a Stop click and repaints be handled between optimizer updates.
        Application.DoEvents()
    End Sub

    Private Sub advOpt_NewGeneration(ByVal lastGenAvgFitness As Single) Handles advOpt.NewGeneration
        ' Shows the average fitness of the generation just finished.
        lblAdvOpt_LastGen_AvgFitness.Text = RM.GetString("Last Gen. Average Fitness") & ": " & Format(lastGenAvgFitness, "0.0")
    End Sub

    Private Sub advOpt_SolutionsFound(ByVal Rations As System.Collections.Generic.List(Of clsRation)) Handles advOpt.SolutionsFound
        ' Elapsed time is measured from AdvOpt_StartTime, which is set just before Optimize is
        ' called.
        AdvOpt_StopTime = Now
        AdvOpt_ElapsedTime = AdvOpt_StopTime.Subtract(AdvOpt_StartTime)

        ' Writes the optimizer's population data to disk before the grid is rebuilt.
        AdvOpt_Export_Data(advOpt.PopData)
        AdvOpt_Rations = New List(Of clsRation)

        If Rations.Count > 0 Then
            For i = 0 To Rations.Count - 1
                ' Keeps a copy of each returned ration rather than the optimizer's own objects.
                AdvOpt_Rations.Add(New clsRation(Rations(i)))
            Next
        End If

        '******************************************
        SetUp_AdvOpt_Grid()
        Fill_AdvOpt_NCs_Values()
        If Rations.Count > 0 Then
            ' AdvOpt_selCol was set to -1 when the run began, so this call selects column 2
            ' instead of toggling it off, as long as column 2 is not before AdvOpt_StartCol.
            AdvOpt_SelectSolution(2)
            ' The solution count comes from advOpt.ValidTrials, not from the last progress event.
            lblAdvOpt_NumSolutions.Text = RM.GetString("Number of Solutions") & ": " & CStr(advOpt.ValidTrials.Count)
        Else
            MsgBox(RM.GetString("No solutions meeting your constraints were found."), MsgBoxStyle.Information, RM.GetString("No Solution Found"))
        End If
        ' Returns the form to its idle state, the same way the Stop branch does.
        AdvOpt_StartButton = True
        btnAdvOpt_Optimize.Text = RM.GetString("Optimize")
        AdvOpt_Optimizing = False
        AdvOpt_stopPressed = True
        btnAdvOpt_SortSolutions.Enabled = True
        btnAdvOpt_AddRationShot.Enabled = True
        btnAdvOpt_Accept.Enabled = True
        btnAdvOpt_AcceptAndReturn.Enabled = True
        tlpAdvOpt_OptType.Enabled = True

        panAdvOpt_NumSolutions.Enabled = True
        panAdvOpt_ResultsDispalyType.Enabled = True


        '***************
        '1. Print the original ration values
        Dim DisplayValue As Single = 0
        Dim row As Integer = AdvOpt_firstRow
        ' Redraws the Original Ration column after SetUp_AdvOpt_Grid has rebuilt the grid.
        AdvOpt_C.Set_Ration_Info(AdvOpt_orgRecipe, AdvOpt_orgTotalDMFed)
        With fpAdvOpt_Results.Sheets(0)
            .Cells(0, 1).Text = RM.GetString("Original Ration")

            Dim FeedID As String
            For i = 0 To AdvOpt_orgRation.Feeds.Count - 1
                FeedID = CStr(.Cells(row, 0).Tag)
                If My.Settings.Opt_ResultsInDM = True Then
                    DisplayValue = CSng(AdvOpt_C.Ration.Recipe.Get_DMamt(FeedID, AdvOpt_C.TotalDMFed))
                Else
                    DisplayValue = CSng(AdvOpt_C.Ration.Recipe.Get_AFamt(FeedID, AdvOpt_C.TotalDMFed))
                End If
                .Cells(row, 1).Value = DisplayWeight(DisplayValue)
                row += 1
            Next
            row += 1        'skip the Ingredient Total
            .Cells(row, 1).Value = DisplayWeight(AdvOpt_orgTotalDMFed)
            row += 1
            .Cells(row, 1).Value = org_RationCost
            row += 1
            .Cells(row, 1).Value = org_IOFC
        End With
        '***************

    End Sub

    Private Sub AdvOpt_Export_Data(ByVal PopData As ArrayList)
        Dim line As String
        ' Each run overwrites AdvOptData.csv in Misc_Folder_Path, because the append argument is
        ' False.
        Dim filename As String = Misc_Folder_Path & "\AdvOptData.csv"
        Dim writer As StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(filename, False)

        ' Each PopData item is an ArrayList that becomes one line, with its items joined by commas
        ' and not quoted. An empty PopData leaves an empty file.
        If PopData.Count > 0 Then
            For i = 0 To PopData.Count - 1
                line = ""
                For j = 0 To CType(PopData(i), ArrayList).Count - 1
                    line = line & CStr(CType(PopData(i), ArrayList).Item(j))
                    If j < CType(PopData(i), ArrayList).Count - 1 Then
                        line = line & ","
                    End If
                Next
                writer.WriteLine(line)
            Next
        End If
        writer.Close()
    End Sub

    Private Sub fpAdvOpt_Results_ButtonClicked(sender As Object, e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles fpAdvOpt_Results.ButtonClicked
        ' A button in any column goes through the same toggle logic as selecting a solution.
        AdvOpt_SelectSolution(e.Column)
    End Sub

    Public Sub AdvOpt_SelectSolution(ByVal colNum As Integer)
        ' Clicking the selected column again clears the selection. A column before AdvOpt_StartCol
        ' also clears it, because those columns are not solutions.
        If colNum <> AdvOpt_selCol Then
            If colNum < AdvOpt_StartCol Then
                AdvOpt_selCol = -1
            Else
                AdvOpt_selCol = colNum
            End If
        Else
            AdvOpt_selCol = -1
        End If

        ' Repaints every solution column from AdvOpt_StartCol onward. The selected column gets a
        ' tint made by adding a fixed colour's ARGB value to the row colour, and the others go
        ' back to the plain alternating colours. Odd row indexes use EvenRowColor.
        If AdvOpt_StartCol > 0 Then
            For cl = AdvOpt_StartCol To fpAdvOpt_Results.Sheets(0).Columns.Count - 1
                If cl = AdvOpt_selCol Then
                    For rl = 0 To fpAdvOpt_Results.Sheets(0).Rows.Count - 1
                        If rl Mod 2 <> 0 Then
                            fpAdvOpt_Results.Sheets(0).Cells(rl, cl).BackColor = Color.FromArgb(My.Settings.EvenRowColor.ToArgb + Color.FromArgb(225, 255, 255, 245).ToArgb)
                        Else
                            fpAdvOpt_Results.Sheets(0).Cells(rl, cl).BackColor = Color.FromArgb(My.Settings.OddRowColor.ToArgb + Color.FromArgb(225, 255, 255, 245).ToArgb)
                        End If
                    Next
                Else
                    For rl = 0 To fpAdvOpt_Results.Sheets(0).Rows.Count - 1
                        If rl Mod 2 <> 0 Then
                            fpAdvOpt_Results.Sheets(0).Cells(rl, cl).BackColor = My.Settings.EvenRowColor
                        Else
                            fpAdvOpt_Results.Sheets(0).Cells(rl, cl).BackColor = My.Settings.OddRowColor
                        End If
                    Next
                End If
            Next
        End If

        ' The results buttons are only enabled while a solution column is selected.
        If AdvOpt_selCol <> -1 Then
            btnAdvOpt_SortSolutions.Enabled = True
            btnAdvOpt_AddRationShot.Enabled = True
            btnAdvOpt_Accept.Enabled = True
            btnAdvOpt_AcceptAndReturn.Enabled = True
        Else
            btnAdvOpt_SortSolutions.Enabled = False
            btnAdvOpt_AddRationShot.Enabled = False
            btnAdvOpt_Accept.Enabled = False
            btnAdvOpt_AcceptAndReturn.Enabled = False
        End If

        ' Updates the NC values to match the newly selected solution, or the cleared selection.
        Fill_AdvOpt_NC_Values_For_Selected_Solution()

    End Sub

End Class

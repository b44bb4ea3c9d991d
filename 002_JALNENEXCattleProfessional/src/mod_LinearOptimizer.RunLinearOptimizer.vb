' Builds rations by linear programming that minimizes cost. Feed constraints become parallel cost
' and bound lists, nutrient constraints become rows, and Optimize_Ration solves them; each optimal
' result is written back into optC and optRecipe. Run_Linear_Optimizer prepares the feed lists and
' any parametric overrides once. It then calls Run_Linear_Optimizer_Iterations with 1, 2, and up
' to MaxNumIterations passes, keeps the cheapest trial (preferring trials that pass
' EvaluateSolution), and runs that trial again so the ByRef outputs hold its result. Within every
' pass the ME minimum is lowered while the solved dry matter exceeds the DMI maximum, and
' Run_Linear_Optimizer_OLD does the same preparation and passes in one function without the trial
' search.
Option Explicit On
Option Strict On
Option Infer Off

Imports System.Collections.Generic
Imports JALNENEX.Cattle_Class_Library

Partial Module mod_LinearOptimizer

    ''' <summary>
    ''' Prepares the feed lists and parametric overrides, then runs NumIterations passes, each
    ''' rebuilding nutrient rows from optC and solving repeatedly while lowering the ME minimum.
    ''' Returns the last Optimize_Ration status, the first non-optimal status at once, or an empty
    ''' string when NumIterations is 0 or less. FCs and NCs are the caller's lists, so the
    ''' replacements made here remain in them after the call.
    ''' </summary>
    Public Function Run_Linear_Optimizer_OLD(ByVal orgC As JALNENEX.Cattle_Class_Library.clsCattle, ByRef optC As JALNENEX.Cattle_Class_Library.clsCattle, ByRef optRecipe As JALNENEX.Cattle_Class_Library.clsRecipe, ByVal FCs As List(Of linFC), ByVal NCs As List(Of linNC), ByVal NumIterations As Integer,
                                                ByRef optDMamts As List(Of Single), ByRef ObjFrom As List(Of Single), ByRef ObjTill As List(Of Single), ByRef ObjFromVal As List(Of Single), ByRef ObjTillVal As List(Of Single), ByRef Duals As List(Of Single), ByRef DualsFrom As List(Of Single), ByRef DualsTill As List(Of Single),
                                                ByRef optTotalDMFed As Single,
                                                Optional ByVal PC1 As Parametric_Constraint = Nothing,
                                                Optional ByVal P1 As Single = -1, Optional ByVal PC1_Index As Integer = -1,
                                                Optional ByVal PC2 As Parametric_Constraint = Nothing,
                                                Optional ByVal P2 As Single = -1, Optional ByVal PC2_Index As Integer = -1) As String
        'Optimize a ration on ME, CP, Fat, RUP, RDP.
        Dim SelFds As New ArrayList
        Dim FeedIDs As New List(Of String)
        Dim Costs As New List(Of Single)
        Dim Feed_LBs As New List(Of Single)
        Dim Feed_UBs As New List(Of Single)

        ' Set by the first ME row seen in this call.
        ' It is separate from the variable of the same name in Run_Linear_Optimizer_Iterations.
        Dim THE_MAX_ME As Single = -1
        Dim TotalLP As String = ""
        Dim MAX_DMI As Single = 0
        Dim PASSED_MAX_DMI As Single = 0
        Dim FoundBottom As Boolean = False

        'Evaluate theoretical candidate diet
        'Get Array of Selected Feeds
        'Get List Decision Variables from arraylist
        'Get Objective Function: Minimize Costs
        'Get Objective Function sensitivity
        'Get List of Constraints
        Dim ImTheoreticalRation As clsCattle
        Dim yesPCFCs As Boolean = False

        ' A parametric constraint counts only when its Name is set. Is_FC marks a feed constraint,
        ' which is applied here once; nutrient ones are applied inside each pass.
        If Not IsNothing(PC1.Name) Then
            If PC1.Is_FC Then
                yesPCFCs = True
            End If
        End If
        If Not IsNothing(PC2.Name) Then
            If PC2.Is_FC Then yesPCFCs = True
        End If
        If yesPCFCs Then
            Initialize_Feed_Constraint_Values(optC, FeedIDs, FCs)
        End If

        ' The replacement keeps the feed, cost and selection but sets Min and Max both to P1;
        ' these become the feed's lower and upper bound below, so the solver must use exactly P1
        ' of it. Inserting at PC1_Index + 1 and then removing PC1_Index leaves the new entry at
        ' PC1_Index, so the order of FCs and the meaning of PC2_Index are kept.
        If Not IsNothing(PC1.Name) Then
            If PC1.Is_FC Then
                'Modify feed constraint
                Dim NewFC As New linFC
                NewFC.FeedID = FCs(PC1_Index).FeedID
                NewFC.Cost = FCs(PC1_Index).Cost
                NewFC.Min = P1
                NewFC.Max = P1
                NewFC.Selected = FCs(PC1_Index).Selected
                FCs.Insert(PC1_Index + 1, NewFC)
                FCs.RemoveAt(PC1_Index)
            End If
        End If
        If Not IsNothing(PC2.Name) Then
            If PC2.Is_FC Then
                'Modify feed constraint
                Dim NewFC As New linFC
                NewFC.FeedID = FCs(PC2_Index).FeedID
                NewFC.Cost = FCs(PC2_Index).Cost
                NewFC.Min = P2
                NewFC.Max = P2
                NewFC.Selected = FCs(PC2_Index).Selected
                FCs.Insert(PC2_Index + 1, NewFC)
                FCs.RemoveAt(PC2_Index)
            End If
        End If

        SelFds = GetSelectedFeeds(optC, FCs)
        If FCs.Count > 0 Then
            FeedIDs = New List(Of String)
            Costs = New List(Of Single)
            Feed_LBs = New List(Of Single)
            Feed_UBs = New List(Of Single)

            ' Only selected feeds enter the solve, in FCs order, and the four lists stay
            ' index-aligned so entry n of each describes one feed. Example: FCs A (selected), B
            ' (not), C (selected) gives FeedIDs A, C with their costs and bounds. With an empty
            ' FCs the lists stay empty.
            For i As Integer = 0 To FCs.Count - 1
                If FCs(i).Selected Then
                    FeedIDs.Add(FCs(i).FeedID)
                    Costs.Add(CSng(FCs(i).Cost))
                    Feed_LBs.Add(CSng(FCs(i).Min))
                    Feed_UBs.Add(CSng(FCs(i).Max))
                End If
            Next
        End If
        ' Each pass after the first starts from the ration the previous pass left in optC, which
        ' always ends on an optimal recipe because a non-optimal solve leaves the function.
        For i As Integer = 0 To NumIterations - 1
            'First Eliminate any insignificant solution
            If optC.Ration.Recipe.Feeds.Count > 0 Then
                ' Recipe feeds whose DM amount is exactly 0 are passed to
                ' Edit_Ration_Feed_DM_Amount with 0 and 0.01, and Evaluate is called, before the
                ' nutrient rows below are read from optC.
                For k As Integer = 0 To optC.Ration.Recipe.Feeds.Count - 1
                    If optC.Ration.Recipe.Get_DMamt(k, optC.TotalDMFed) = 0 Then
                        Dim fdid As String = optC.Ration.Recipe.FeedID(k)
                        optC.Edit_Ration_Feed_DM_Amount(fdid, 0, 0.01, My.Settings.UserID, False)
                    End If
                Next
                optC.Evaluate()
            End If

            ' Constraint values are refreshed from the current optC each pass, and parametric
            ' nutrient constraints are applied afterwards so they replace the refreshed row at
            ' their index.
            Initialize_Nutrient_Constraint_Values(optC, NCs)
            If Not IsNothing(PC1.Name) Then
                Dim DMImin As Single
                Dim DMImax As Single
                If NCs.Count > 0 Then
                    ' The first DMI row supplies the DMI range passed to Get_Parametric_NC; with
                    ' no DMI row both values stay 0.
                    For dmi As Integer = 0 To NCs.Count - 1
                        If NCs(dmi).Name = "DMI" Then
                            DMImin = CSng(NCs(dmi).perMin)
                            DMImax = CSng(NCs(dmi).perMax)
                            Exit For
                        End If
                    Next
                End If
                If Not PC1.Is_FC Then
                    Dim tempNC As linNC
                    tempNC = Get_Parametric_NC(NCs(PC1_Index), P1, DMImin, DMImax)
                    NCs.Insert(PC1_Index + 1, tempNC)
                    NCs.RemoveAt(PC1_Index)
                End If

                ' PC2 is tested only inside the PC1 block, so a nutrient PC2 takes effect only
                ' when PC1 also has a Name.
                If Not IsNothing(PC2.Name) Then
                    If Not PC2.Is_FC Then
                        Dim tempNC As linNC
                        tempNC = Get_Parametric_NC(NCs(PC2_Index), P2, DMImin, DMImax)
                        NCs.Insert(PC2_Index + 1, tempNC)
                        NCs.RemoveAt(PC2_Index)
                    End If
                End If
            End If

            Dim NutrientConstraintCodes As New List(Of NutrientConstraint)

            ' Rows are built in NCs order, so index n of NutrientConstraintCodes belongs to
            ' NCs(n); the ME index found below is used on both lists, and every insert or remove
            ' is done on both.
            If NCs.Count > 0 Then
                For ncode As Integer = 0 To NCs.Count - 1
                    NutrientConstraintCodes.Add(Get_Nutrient_Constraint_Row(optC, NCs(ncode), SelFds))
                Next
            End If

            Dim DM_Constraint_Index As Integer = -1
            Dim ME_Constraint_Index As Integer = -1
            If NCs.Count > 0 Then
                ' Finds the first DMI row, whose perMax becomes MAX_DMI, and the first ME row,
                ' stopping once both are known; either index stays -1 when its row is missing.
                For ne As Integer = 0 To NCs.Count - 1
                    If NCs(ne).Name = "DMI" Then
                        MAX_DMI = CSng(NCs(ne).perMax)
                        Dim MIN_DMI As Single = CSng(NCs(ne).perMin)
                        DM_Constraint_Index = ne
                    ElseIf NCs(ne).Name = "ME" Then
                        If THE_MAX_ME < 0 Then THE_MAX_ME = CSng(NCs(ne).perMin)
                        ME_Constraint_Index = ne
                    End If
                    If DM_Constraint_Index >= 0 And ME_Constraint_Index >= 0 Then Exit For
                Next
            End If

            FoundBottom = False
            PASSED_MAX_DMI = 0
            ' The ME entry and its row are replaced at the same index with perMin reset to
            ' THE_MAX_ME, so each pass starts from that minimum rather than the one lowered in the
            ' previous pass. The row is built from the inserted entry before the old entry is
            ' removed.
            If ME_Constraint_Index >= 0 Then
                Dim tmp_NC As linNC = NCs(ME_Constraint_Index)
                NCs.Insert(ME_Constraint_Index + 1, New_linNC(tmp_NC.Name, THE_MAX_ME, tmp_NC.perMax, tmp_NC.Base, tmp_NC.UseBase, -1, -1))
                NutrientConstraintCodes.Insert(ME_Constraint_Index + 1, Get_Nutrient_Constraint_Row(optC, NCs(ME_Constraint_Index + 1), SelFds))
                tmp_NC = Nothing
                NCs.RemoveAt(ME_Constraint_Index)
                NutrientConstraintCodes.RemoveAt(ME_Constraint_Index)
            End If


            Dim cntAdjust_MaxDMI As Integer = 0
            ' Solves, and while the solved dry matter exceeds MAX_DMI lowers the ME minimum and
            ' solves again. It ends on a solve within MAX_DMI, after 20 lowerings, or when
            ' FoundBottom was set before the solve.
            Do While Not FoundBottom
                'Re-Evaluate optC since now the nutrient constraint has been modified
                'First Eliminate any insignificant solution
                If optC.Ration.Recipe.Feeds.Count > 0 Then
                    For k As Integer = 0 To optC.Ration.Recipe.Feeds.Count - 1
                        If optC.Ration.Recipe.Get_DMamt(k, optC.TotalDMFed) = 0 Then
                            Dim fdid As String = optC.Ration.Recipe.FeedID(k)
                            optC.Edit_Ration_Feed_DM_Amount(fdid, 0, 0.01, My.Settings.UserID, False)
                        End If
                    Next
                End If
                optC.Evaluate()


                ' New empty output lists before every solve, so values from an earlier solve are
                ' not carried into the next one.
                optDMamts = New List(Of Single)
                ObjFrom = New List(Of Single)
                ObjTill = New List(Of Single)
                ObjFromVal = New List(Of Single)
                ObjTillVal = New List(Of Single)
                Duals = New List(Of Single)
                DualsFrom = New List(Of Single)
                DualsTill = New List(Of Single)

                ' Without an ME row, or with a negative starting ME minimum, FoundBottom is set
                ' before the solve, so this loop solves once and the DMI check afterwards cannot
                ' restart it. On the first solve PASSED_MAX_DMI is 0 and the rows are left
                ' unchanged.
                If ME_Constraint_Index >= 0 Then
                    If THE_MAX_ME >= 0 Then
                        If PASSED_MAX_DMI > 0 Then
                            If ME_Constraint_Index >= 0 Then
                                Dim tmp_NC As linNC = NCs(ME_Constraint_Index)
                                ' The new minimum is taken from the row's current perMin, so cuts
                                ' accumulate. Example: ME minimum 20 and MAX_DMI 10; a solve at
                                ' 12.5 gives a cut of 2.5 and a minimum of 17.5, then a solve at
                                ' 10.4 gives 0.4, raised to 1, and a minimum of 16.5.
                                NCs.Insert(ME_Constraint_Index + 1, _
                                           New_linNC(tmp_NC.Name, tmp_NC.perMin - PASSED_MAX_DMI, tmp_NC.perMax, tmp_NC.Base, tmp_NC.UseBase, -1, -1))
                                NutrientConstraintCodes.Insert(ME_Constraint_Index + 1, Get_Nutrient_Constraint_Row(optC, NCs(ME_Constraint_Index + 1), SelFds))
                                tmp_NC = Nothing
                                NCs.RemoveAt(ME_Constraint_Index)
                                NutrientConstraintCodes.RemoveAt(ME_Constraint_Index)
                                cntAdjust_MaxDMI += 1
                            End If
                        End If
                    Else
                        FoundBottom = True
                    End If
                Else
                    FoundBottom = True
                End If
                ' Solves with the current rows; optTotalDMFed and the output lists receive the
                ' result.
                TotalLP = Optimize_Ration(FeedIDs, Costs, Feed_LBs, Feed_UBs, NutrientConstraintCodes, optDMamts, ObjFrom, ObjTill, ObjFromVal, ObjTillVal, Duals, DualsFrom, DualsTill, optTotalDMFed)
                If TotalLP = "OPTIMAL SOLUTION FOUND" Then
                    optC.Ration.TotalDMFed = optTotalDMFed

                    'Create an optimal recipe
                    'need to rebuild allocatedDMI to have 0 for feeds in the recipe not in the allocated feeds
                    Dim recipeFDIds As New List(Of String)
                    Dim recipeDMAMTs As New List(Of Single)

                    ' The optimal recipe starts from orgC's recipe, not optC's, so its feed list
                    ' and order follow the original ration.
                    optRecipe = New JALNENEX.Cattle_Class_Library.clsRecipe(orgC.Ration.Recipe, "")
                    If optRecipe.Feeds.Count = optDMamts.Count Then
                        optRecipe.Compute_perDMs(optDMamts)
                    Else
                        ' When the counts differ, amounts are matched by walking the recipe in
                        ' order and advancing through FeedIDs on each equal ID; unmatched feeds
                        ' get 0. Example: recipe A, B, C, D with FeedIDs A, C and amounts 5, 3
                        ' gives 5, 0, 3, 0. This relies on FeedIDs following the recipe's relative
                        ' order, since a feed met out of that order receives 0.
                        Dim newDMI As New List(Of Single)
                        Dim ndx As Integer = 0
                        For f As Integer = 0 To optRecipe.Feeds.Count - 1
                            If ndx < FeedIDs.Count Then
                                If optRecipe.FeedID(f) = FeedIDs(ndx) Then
                                    newDMI.Add(optDMamts(ndx))
                                    ndx += 1
                                Else
                                    newDMI.Add(0)
                                End If
                            Else
                                newDMI.Add(0)
                            End If
                        Next
                        optRecipe.Compute_perDMs(newDMI)
                    End If
                    optC.Set_Recipe(optRecipe)

                    'Check if the parametric nutrient constraints were met
                    If DM_Constraint_Index >= 0 AndAlso optTotalDMFed > MAX_DMI Then
                        ' cntAdjust_MaxDMI counts lowerings made so far, so a pass makes at most
                        ' 20 lowerings and 21 solves; past that the result stands even though it
                        ' exceeds MAX_DMI.
                        If cntAdjust_MaxDMI < 20 Then
                            ' The excess over MAX_DMI becomes the next cut to the ME minimum,
                            ' raised to 1 when smaller so each cut is at least 1.
                            PASSED_MAX_DMI = CSng(optTotalDMFed - MAX_DMI)
                            If PASSED_MAX_DMI < 1 Then
                                PASSED_MAX_DMI = 1
                            End If
                        Else
                            FoundBottom = True
                        End If
                    Else
                        FoundBottom = True
                    End If
                Else
                    ' A non-optimal status ends the whole call; optC keeps the recipe of the last
                    ' optimal solve, if any, and the output lists hold whatever the failed solve
                    ' left.
                    Run_Linear_Optimizer_OLD = TotalLP
                    Exit Function
                End If
            Loop

        Next
        ' Status of the last solve of the last pass.
        Run_Linear_Optimizer_OLD = TotalLP
        Exit Function
    End Function
    ''' <summary>
    ''' Searches over pass counts: trial i runs Run_Linear_Optimizer_Iterations with i passes on a
    ''' new optC. The chosen trial is run again so optC, optRecipe, optTotalDMFed and the output
    ''' lists hold its result. The status returned is that run's, or the last trial's when no trial
    ''' was optimal.
    ''' </summary>
    Public Function Run_Linear_Optimizer(ByVal orgC As JALNENEX.Cattle_Class_Library.clsCattle, ByRef optC As JALNENEX.Cattle_Class_Library.clsCattle, ByRef optRecipe As JALNENEX.Cattle_Class_Library.clsRecipe, ByVal FCs As List(Of linFC), ByVal NCs As List(Of linNC), ByVal MaxNumIterations As Integer,
                                               ByRef optDMamts As List(Of Single), ByRef ObjFrom As List(Of Single), ByRef ObjTill As List(Of Single), ByRef ObjFromVal As List(Of Single), ByRef ObjTillVal As List(Of Single), ByRef Duals As List(Of Single), ByRef DualsFrom As List(Of Single), ByRef DualsTill As List(Of Single),
                                               ByRef optTotalDMFed As Single,
                                               Optional ByVal PC1 As Parametric_Constraint = Nothing,
                                               Optional ByVal P1 As Single = -1, Optional ByVal PC1_Index As Integer = -1,
                                               Optional ByVal PC2 As Parametric_Constraint = Nothing,
                                               Optional ByVal P2 As Single = -1, Optional ByVal PC2_Index As Integer = -1) As String
        Dim SelFds As New ArrayList
        Dim FeedIDs As New List(Of String)
        Dim Costs As New List(Of Single)
        Dim Feed_LBs As New List(Of Single)
        Dim Feed_UBs As New List(Of Single)

        Static THE_MAX_ME As Single = -1
        Dim TotalLP As String = ""

        'Evaluate theoretical candidate diet
        'Get Array of Selected Feeds
        'Get List Decision Variables from arraylist
        'Get Objective Function: Minimize Costs
        'Get Objective Function sensitivity
        'Get List of Constraints
        Dim ImTheoreticalRation As clsCattle
        Dim yesPCFCs As Boolean = False
        ' Built once from the incoming optC; every trial starts from it, and SelFds is taken from
        ' it.
        ImTheoreticalRation = New clsCattle(optC, "N/A", True)

        If Not IsNothing(PC1.Name) Then
            If PC1.Is_FC Then
                yesPCFCs = True
            End If
        End If
        If Not IsNothing(PC2.Name) Then
            If PC2.Is_FC Then yesPCFCs = True
        End If
        If yesPCFCs Then
            Initialize_Feed_Constraint_Values(optC, FeedIDs, FCs)
        End If

        If Not IsNothing(PC1.Name) Then
            If PC1.Is_FC Then
                'Modify feed constraint
                Dim NewFC As New linFC
                NewFC.FeedID = FCs(PC1_Index).FeedID
                ' The PC1 replacement takes its cost from orgC's WorkingPrice for the feed, while
                ' the PC2 replacement below keeps the cost already in FCs; in both, Min and Max
                ' equal to the parameter pin that feed's amount.
                NewFC.Cost = orgC.Ration.WorkingPrice(NewFC.FeedID)
                NewFC.Min = P1
                NewFC.Max = P1
                NewFC.Selected = FCs(PC1_Index).Selected
                FCs.Insert(PC1_Index + 1, NewFC)
                FCs.RemoveAt(PC1_Index)
            End If
        End If
        If Not IsNothing(PC2.Name) Then
            If PC2.Is_FC Then
                'Modify feed constraint
                Dim NewFC As New linFC
                NewFC.FeedID = FCs(PC2_Index).FeedID
                NewFC.Cost = FCs(PC2_Index).Cost
                NewFC.Min = P2
                NewFC.Max = P2
                NewFC.Selected = FCs(PC2_Index).Selected
                FCs.Insert(PC2_Index + 1, NewFC)
                FCs.RemoveAt(PC2_Index)
            End If
        End If
        SelFds = GetSelectedFeeds(ImTheoreticalRation, FCs)
        ' Same index-aligned lists of selected feeds as in Run_Linear_Optimizer_OLD, built once
        ' and shared by every trial.
        If FCs.Count > 0 Then
            FeedIDs = New List(Of String)
            Costs = New List(Of Single)
            Feed_LBs = New List(Of Single)
            Feed_UBs = New List(Of Single)

            For n As Integer = 0 To FCs.Count - 1
                If FCs(n).Selected Then
                    FeedIDs.Add(FCs(n).FeedID)
                    Costs.Add(CSng(FCs(n).Cost))
                    Feed_LBs.Add(CSng(FCs(n).Min))
                    Feed_UBs.Add(CSng(FCs(n).Max))
                End If
            Next
        End If
        ' iBest is the pass count of the best trial, -1 until a trial solves optimally;
        ' passedECfirst records whether any trial has met every constraint.
        Dim i As Integer = 1
        Dim iBest As Integer = -1
        Dim totCost As Single
        Dim totCostBest As Single = 99999999
        Dim passedECfirst As Boolean = False

        ' Trials run with 1, 2, and up to MaxNumIterations passes; with MaxNumIterations below 1
        ' no trial runs and an empty string is returned.
        Do While i <= MaxNumIterations
            ' A new clsCattle built from ImTheoreticalRation for each trial, so one trial's recipe
            ' is not the next trial's start. NCs is the same list object for every trial and is
            ' edited in place by the passes.
            optC = New clsCattle(ImTheoreticalRation, "N/A", True)
            TotalLP = Run_Linear_Optimizer_Iterations(i, orgC, optC, optRecipe, NCs, SelFds, FeedIDs, Costs, Feed_LBs, Feed_UBs,
                                                      optDMamts, ObjFrom, ObjTill, ObjFromVal, ObjTillVal, Duals, DualsFrom, DualsTill,
                                                      optTotalDMFed,
                                                      PC1, P1, PC1_Index,
                                                      PC2, P2, PC2_Index)
            ' Only optimal trials are ranked, by recipe cost at the solved dry matter.
            If TotalLP = "OPTIMAL SOLUTION FOUND" Then
                totCost = optC.Ration.Recipe.TotalCost(optC.TotalDMFed)
                If EvaluateSolution(optC, NCs) = RM.GetString("This solution meets all of the specified constraints.") Then
                    ' totCostBest is shared with the branch below. The first try that meets every
                    ' constraint replaces any earlier failing try, whatever its cost.
                    If Not passedECfirst OrElse totCost < totCostBest Then
                        totCostBest = totCost
                        iBest = i
                        passedECfirst = True
                    End If
                Else
                    ' A trial failing EvaluateSolution counts only while no trial has passed, and
                    ' then only if cheaper. Example: trial 1 costs 5 and fails, trial 2 costs 6
                    ' and passes, trial 3 costs 4 and fails; trial 2 is chosen, because once a
                    ' trial passes, failing ones are ignored.
                    If Not passedECfirst Then
                        If totCost < totCostBest Then
                            totCostBest = totCost
                            iBest = i
                        End If
                    End If
                End If
            End If
            i += 1

        Loop

        ' The best trial runs again from the same base because the outputs left by the loop belong
        ' to the last trial. With no optimal trial, the last trial's outputs and status are
        ' returned as they are.
        If iBest >= 0 Then
            optC = New clsCattle(ImTheoreticalRation, "N/A", True)
            TotalLP = Run_Linear_Optimizer_Iterations(iBest, orgC, optC, optRecipe, NCs, SelFds, FeedIDs, Costs, Feed_LBs, Feed_UBs,
                                                      optDMamts, ObjFrom, ObjTill, ObjFromVal, ObjTillVal, Duals, DualsFrom, DualsTill,
                                                      optTotalDMFed,
                                                      PC1, P1, PC1_Index,
                                                      PC2, P2, PC2_Index)

        End If
        Run_Linear_Optimizer = TotalLP
    End Function
    ''' <summary>
    ''' Runs NumIterations passes using the feed lists and SelFds the caller prepared; each pass
    ''' refreshes and rebuilds the nutrient rows, then solves while lowering the ME minimum as long
    ''' as dry matter exceeds the DMI maximum. Only nutrient-type PC1 and PC2 are applied here.
    ''' Returns the last status, the first non-optimal status at once, or an empty string when
    ''' NumIterations is 0 or less.
    ''' </summary>
    Public Function Run_Linear_Optimizer_Iterations(ByVal NumIterations As Integer, ByVal orgC As JALNENEX.Cattle_Class_Library.clsCattle, ByRef optC As JALNENEX.Cattle_Class_Library.clsCattle, ByRef optRecipe As JALNENEX.Cattle_Class_Library.clsRecipe, ByVal NCs As List(Of linNC), _
                                        ByVal SelFds As ArrayList, ByVal FeedIDs As List(Of String), ByVal Costs As List(Of Single), ByVal Feed_LBs As List(Of Single), ByVal Feed_UBs As List(Of Single), _
                                        ByRef optDMamts As List(Of Single), ByRef ObjFrom As List(Of Single), ByRef ObjTill As List(Of Single), ByRef ObjFromVal As List(Of Single), ByRef ObjTillVal As List(Of Single), ByRef Duals As List(Of Single), ByRef DualsFrom As List(Of Single), ByRef DualsTill As List(Of Single), _
                                        ByRef optTotalDMFed As Single, _
                                        Optional ByVal PC1 As Parametric_Constraint = Nothing, _
                                        Optional ByVal P1 As Single = -1, Optional ByVal PC1_Index As Integer = -1, _
                                        Optional ByVal PC2 As Parametric_Constraint = Nothing, _
                                        Optional ByVal P2 As Single = -1, Optional ByVal PC2_Index As Integer = -1) As String
        'This is the iterative ddt sensitivity approach
        Dim TotalLP As String = ""
        ' Set by the first ME row seen in this call, and every pass of this call starts its ME
        ' minimum from that same number.
        Dim THE_MAX_ME As Single = -1
        Dim MAX_DMI As Single = 0
        Dim PASSED_MAX_DMI As Single = 0
        Dim FoundBottom As Boolean = False

        'Evaluate theoretical candidate diet
        'Get Array of Selected Feeds
        'Get List Decision Variables from arraylist
        'Get Objective Function: Minimize Costs
        'Get Objective Function sensitivity
        'Get List of Constraints
        Dim ImTheoreticalRation As clsCattle
        ' Each pass reads its nutrient rows from the recipe the previous pass set on optC through
        ' Set_Recipe.
        For i As Integer = 0 To NumIterations - 1
            'First Eliminate any insignificant solution 
            If optC.Ration.Recipe.Feeds.Count > 0 Then
                ' Feeds with an exactly zero DM amount are passed to Edit_Ration_Feed_DM_Amount
                ' with 0 and 0.01, followed by Evaluate, as in Run_Linear_Optimizer_OLD.
                For k As Integer = 0 To optC.Ration.Recipe.Feeds.Count - 1
                    If optC.Ration.Recipe.Get_DMamt(k, optC.TotalDMFed) = 0 Then
                        Dim fdid As String = optC.Ration.Recipe.FeedID(k)
                        optC.Edit_Ration_Feed_DM_Amount(fdid, 0, 0.01, My.Settings.UserID, False)
                    End If
                Next
                optC.Evaluate()
            End If

            ' Refreshed from optC, then nutrient parametric constraints are put back at PC1_Index
            ' and PC2_Index by insert-then-remove, which keeps list order; a nutrient PC2 applies
            ' only when PC1 has a Name.
            Initialize_Nutrient_Constraint_Values(optC, NCs)
            If Not IsNothing(PC1.Name) Then
                Dim DMImin As Single
                Dim DMImax As Single
                If NCs.Count > 0 Then
                    ' The first DMI row's range goes to Get_Parametric_NC; both values stay 0 when
                    ' there is none.
                    For dmi As Integer = 0 To NCs.Count - 1
                        If NCs(dmi).Name = "DMI" Then
                            DMImin = CSng(NCs(dmi).perMin)
                            DMImax = CSng(NCs(dmi).perMax)
                            Exit For
                        End If
                    Next
                End If
                If Not PC1.Is_FC Then
                    Dim tempNC As linNC
                    tempNC = Get_Parametric_NC(NCs(PC1_Index), P1, DMImin, DMImax)
                    NCs.Insert(PC1_Index + 1, tempNC)
                    NCs.RemoveAt(PC1_Index)
                End If

                If Not IsNothing(PC2.Name) Then
                    If Not PC2.Is_FC Then
                        Dim tempNC As linNC
                        tempNC = Get_Parametric_NC(NCs(PC2_Index), P2, DMImin, DMImax)
                        NCs.Insert(PC2_Index + 1, tempNC)
                        NCs.RemoveAt(PC2_Index)
                    End If
                End If
            End If

            Dim NutrientConstraintCodes As New List(Of NutrientConstraint)

            ' Built in NCs order, so NutrientConstraintCodes(n) belongs to NCs(n); every later
            ' insert or remove is done on both lists at the same index.
            If NCs.Count > 0 Then
                For ncode As Integer = 0 To NCs.Count - 1
                    NutrientConstraintCodes.Add(Get_Nutrient_Constraint_Row(optC, NCs(ncode), SelFds))
                Next
            End If

            Dim DM_Constraint_Index As Integer = -1
            Dim ME_Constraint_Index As Integer = -1
            If NCs.Count > 0 Then
                ' MAX_DMI comes from the first DMI row; the search stops once a DMI and an ME row
                ' are both found.
                For ne As Integer = 0 To NCs.Count - 1
                    If NCs(ne).Name = "DMI" Then
                        MAX_DMI = CSng(NCs(ne).perMax)
                        Dim MIN_DMI As Single = CSng(NCs(ne).perMin)
                        DM_Constraint_Index = ne
                    ElseIf NCs(ne).Name = "ME" Then
                        If THE_MAX_ME < 0 Then THE_MAX_ME = CSng(NCs(ne).perMin)
                        ME_Constraint_Index = ne
                    End If
                    If DM_Constraint_Index >= 0 And ME_Constraint_Index >= 0 Then Exit For
                Next
            End If

            FoundBottom = False
            PASSED_MAX_DMI = 0
            ' Replaces the ME entry and its row in place with perMin set to THE_MAX_ME; the row is
            ' built from the inserted entry before the old one is removed.
            If ME_Constraint_Index >= 0 Then
                Dim tmp_NC As linNC = NCs(ME_Constraint_Index)
                NCs.Insert(ME_Constraint_Index + 1, _
                           New_linNC(tmp_NC.Name, THE_MAX_ME, tmp_NC.perMax, tmp_NC.Base, tmp_NC.UseBase, -1, -1))
                NutrientConstraintCodes.Insert(ME_Constraint_Index + 1, _
                                               Get_Nutrient_Constraint_Row(optC, NCs(ME_Constraint_Index + 1), SelFds))
                tmp_NC = Nothing
                NCs.RemoveAt(ME_Constraint_Index)
                NutrientConstraintCodes.RemoveAt(ME_Constraint_Index)
            End If

            Dim cntAdjust_MaxDMI As Integer = 0
            ' Ends after a solve within MAX_DMI, after 20 ME lowerings, or when FoundBottom was
            ' set before the solve because there is no ME row or its minimum is negative.
            Do While Not FoundBottom
                'Re-Evaluate optC since now the nutrient constraint has been modified 
                'First Eliminate any insignificant solution 
                If optC.Ration.Recipe.Feeds.Count > 0 Then
                    For k As Integer = 0 To optC.Ration.Recipe.Feeds.Count - 1
                        If optC.Ration.Recipe.Get_DMamt(k, optC.TotalDMFed) = 0 Then
                            Dim fdid As String = optC.Ration.Recipe.FeedID(k)
                            optC.Edit_Ration_Feed_DM_Amount(fdid, 0, 0.01, My.Settings.UserID, False)
                        End If
                    Next
                End If
                optC.Evaluate()
                ' New output lists before each solve so earlier results are not mixed in.
                optDMamts = New List(Of Single)
                ObjFrom = New List(Of Single)
                ObjTill = New List(Of Single)
                ObjFromVal = New List(Of Single)
                ObjTillVal = New List(Of Single)
                Duals = New List(Of Single)
                DualsFrom = New List(Of Single)
                DualsTill = New List(Of Single)

                If ME_Constraint_Index >= 0 Then
                    If THE_MAX_ME >= 0 Then
                        If PASSED_MAX_DMI > 0 Then
                            If ME_Constraint_Index >= 0 Then
                                Dim tmp_NC As linNC = NCs(ME_Constraint_Index)
                                ' Lowers the current ME minimum by PASSED_MAX_DMI, so cuts add up:
                                ' a minimum of 20 with excesses 2.5 and then 0.4, raised to 1,
                                ' becomes 17.5 and then 16.5.
                                NCs.Insert(ME_Constraint_Index + 1, _
                                           New_linNC(tmp_NC.Name, tmp_NC.perMin - PASSED_MAX_DMI, tmp_NC.perMax, tmp_NC.Base, tmp_NC.UseBase, -1, -1))
                                NutrientConstraintCodes.Insert(ME_Constraint_Index + 1, _
                                                               Get_Nutrient_Constraint_Row(optC, NCs(ME_Constraint_Index + 1), SelFds))
                                tmp_NC = Nothing
                                NCs.RemoveAt(ME_Constraint_Index)
                                NutrientConstraintCodes.RemoveAt(ME_Constraint_Index)
                                cntAdjust_MaxDMI += 1
                            End If
                        End If
                    Else
                        FoundBottom = True
                    End If
                Else
                    FoundBottom = True
                End If
                TotalLP = Optimize_Ration(FeedIDs, Costs, Feed_LBs, Feed_UBs, NutrientConstraintCodes, optDMamts, ObjFrom, ObjTill, ObjFromVal, ObjTillVal, Duals, DualsFrom, DualsTill, optTotalDMFed)
                If TotalLP = "OPTIMAL SOLUTION FOUND" Then
                    optC.Ration.TotalDMFed = optTotalDMFed

                    'Create an optimal recipe
                    optRecipe = New JALNENEX.Cattle_Class_Library.clsRecipe(orgC.Ration.Recipe, "")
                    ' The recipe comes from orgC; when its feed count differs from the solved
                    ' amounts, amounts are matched in order against FeedIDs and other feeds get 0,
                    ' which assumes FeedIDs follows the recipe's order.
                    If optRecipe.Feeds.Count = optDMamts.Count Then
                        optRecipe.Compute_perDMs(optDMamts)
                    Else
                        Dim newDMI As New List(Of Single)
                        Dim ndx As Integer = 0
                        For f As Integer = 0 To optRecipe.Feeds.Count - 1
                            If ndx < FeedIDs.Count Then
                                If optRecipe.FeedID(f) = FeedIDs(ndx) Then
                                    newDMI.Add(optDMamts(ndx))
                                    ndx += 1
                                Else
                                    newDMI.Add(0)
                                End If
                            Else
                                newDMI.Add(0)
                            End If
                        Next
                        optRecipe.Compute_perDMs(newDMI)
                    End If
                    optC.Set_Recipe(optRecipe)

                    'Check if the parametric nutrient constraints were met 
                    If DM_Constraint_Index >= 0 AndAlso optTotalDMFed > MAX_DMI Then
                        ' At most 20 lowerings per pass; the excess over MAX_DMI, at least 1,
                        ' becomes the next cut. Example: MAX_DMI 10 and a solve at 10.3 give a cut
                        ' of 1.
                        If cntAdjust_MaxDMI < 20 Then
                            PASSED_MAX_DMI = CSng(optTotalDMFed - MAX_DMI)
                            If PASSED_MAX_DMI < 1 Then
                                PASSED_MAX_DMI = 1
                            End If
                        Else
                            FoundBottom = True
                        End If
                    Else
                        FoundBottom = True
                    End If
                Else
                    ' Any non-optimal status is returned at once, skipping all remaining passes.
                    Run_Linear_Optimizer_Iterations = TotalLP
                    Exit Function
                End If
            Loop

        Next
        ' Status of the final solve; Run_Linear_Optimizer compares it with the optimal-status text
        ' to rank the trial.
        Run_Linear_Optimizer_Iterations = TotalLP
        Exit Function
    End Function
End Module

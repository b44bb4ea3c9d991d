' Builds the optimizer's feed and nutrient constraint lists from a cattle object, checks them for
' conflicts, and tidies up the trial rations the optimizer produces. Get_Opt_FCs copies the
' constraint for each recipe feed. Get_Opt_NCs passes each visible, optimizer-enabled recipe
' output through New_NC, which scales production constraints and resets the violation counters.
' Get_AdvOpt_Conflicts compares the summed feed bounds against the intake constraint and asks
' Nutrient_Present_In_Ration about each nutrient. After a run, Remove_Duplicate_Trails drops
' near-identical trials, Sort_Trials orders them on one or more keys, and
' Package_Trial_Data_For_Export flattens each trial in OptTrials into a row of PopData.
Imports JALNENEX.Cattle_Class_Library
Imports System.Windows.Forms
Imports FarPoint.Win.Spread
Imports System.Data
Imports System.Math
Imports JALNENEX.Cattle_Class_Library.EnergyModel
Imports Newtonsoft.Json

Partial Public Class clsAdvOpt

#Region "Properties"
#End Region

#Region "New structures"
    ''' <summary>
    ''' Produces one AdvOpt_FC per recipe feed, in recipe order, copying the selection flag, the
    ''' cost and the bounds, with MinVal and MaxVal becoming Min and Max. The result is empty when
    ''' C.Ration.Feeds is empty.
    ''' </summary>
    Public Shared Function Get_Opt_FCs(C As clsCattle) As List(Of AdvOpt_FC)
        Dim FCs As New List(Of AdvOpt_FC)
        If C.Ration.Feeds.Count > 0 Then
            Dim FID As String
            Dim FC As OptimizerFeedConstraint
            For i = 0 To C.Ration.Recipe.Feeds.Count - 1
                FID = C.Ration.Recipe.FeedID(i)
                ' The constraint is found by the feed's ID, not by its position in the recipe.
                FC = C.OptFCs(FID)
                Dim newFC As New AdvOpt_FC
                newFC.FeedID = FID
                newFC.Selected = FC.Selected
                newFC.Cost = FC.Cost
                newFC.Min = FC.MinVal
                newFC.Max = FC.MaxVal
                FCs.Add(newFC)
            Next
        End If
        Return FCs
    End Function

    ''' <summary>
    ''' Packs the five values into a new palFC exactly as given, with no checks on the bounds.
    ''' </summary>
    Private Function New_palFC(FeedID As String, Selected As Boolean, Cost As Single, Min As Single, Max As Single) As palFC
        Dim f As New palFC
        f.FeedID = FeedID
        f.Selected = Selected
        f.Cost = Cost
        f.Min = Min
        f.Max = Max
        Return f
    End Function

    ''' <summary>
    ''' Only outputs that are both Visible and InOpt become nutrient constraints. Each is passed to
    ''' New_NC with its name and with both its ordinary and safe bounds, and the list keeps the
    ''' RecipeOutputs order.
    ''' </summary>
    Public Shared Function Get_Opt_NCs(C As clsCattle) As List(Of AdvOpt_NC)
        Dim NCs As New List(Of AdvOpt_NC)
        If C.RecipeOutputs.Count > 0 Then
            For i = 0 To C.RecipeOutputs.Count - 1
                If C.RecipeOutputs(i).Visible = True And C.RecipeOutputs(i).InOpt = True Then
                    NCs.Add(New_NC(C, C.RecipeOutputs(i).Output, C.RecipeOutputs(i).MinVal, C.RecipeOutputs(i).MaxVal, C.RecipeOutputs(i).SafeMinVal, C.RecipeOutputs(i).SafeMaxVal))
                End If
            Next
        End If
        Return NCs
    End Function

    ''' <summary>
    ''' Builds one nutrient constraint, adjusting the bounds in two cases before storing them: a DMI
    ''' safe band of zero width is widened, and production constraints given as percentages become
    ''' amounts. Every other name keeps its bounds as passed, and the violation and test counters
    ''' start at zero.
    ''' </summary>
    Public Shared Function New_NC(C As clsCattle, Name As String, MinVal As Double, MaxVal As Double, SafeMinVal As Double, SafeMaxVal As Double) As AdvOpt_NC
        Dim NC As New AdvOpt_NC
        Select Case Name
            Case "DMI"
                ' A safe band with equal ends is given a width of 0.01, and only the safe bounds
                ' change. Safe bounds of 20 and 20 become 19.99 and 20. Safe bounds of 0.01 and
                ' 0.01 become 0.01 and 0.02, because the minimum is lowered only when it exceeds
                ' 0.01.
                If SafeMinVal = SafeMaxVal Then
                    If SafeMinVal > 0.01 Then
                        SafeMinVal -= 0.01
                    Else
                        SafeMaxVal += 0.01
                    End If
                End If
            Case "ME Prod"
                ' All four bounds are read as percentages of a production target: milk production
                ' when AnimalType contains Lactating, and ADG otherwise. For example, a MinVal of
                ' 95 with a MilkProduction of 30 becomes 28.5.
                If C.AnimalType.Contains("Lactating") Then 'Milk production constraint
                    SafeMinVal = SafeMinVal / 100 * C.MilkProduction
                    MinVal = MinVal / 100 * C.MilkProduction
                    MaxVal = MaxVal / 100 * C.MilkProduction
                    SafeMaxVal = SafeMaxVal / 100 * C.MilkProduction
                Else
                    SafeMinVal = SafeMinVal / 100 * C.ADG
                    MinVal = MinVal / 100 * C.ADG
                    MaxVal = MaxVal / 100 * C.ADG
                    SafeMaxVal = SafeMaxVal / 100 * C.ADG
                End If
            ' Scaled exactly as ME Prod, so the same percentage reading and the same choice
            ' between milk production and ADG apply.
            Case "MP Prod" 'Protein production constraint
                If C.AnimalType.Contains("Lactating") Then
                    SafeMinVal = SafeMinVal / 100 * C.MilkProduction
                    MinVal = MinVal / 100 * C.MilkProduction
                    MaxVal = MaxVal / 100 * C.MilkProduction
                    SafeMaxVal = SafeMaxVal / 100 * C.MilkProduction
                Else
                    SafeMinVal = SafeMinVal / 100 * C.ADG
                    MinVal = MinVal / 100 * C.ADG
                    MaxVal = MaxVal / 100 * C.ADG
                    SafeMaxVal = SafeMaxVal / 100 * C.ADG
                End If
            Case Else

        End Select
        NC.Name = Name
        NC.Min = MinVal
        NC.Max = MaxVal
        NC.SafeMin = SafeMinVal
        NC.SafeMax = SafeMaxVal
        NC.MinViolations = 0
        NC.MaxViolations = 0
        NC.NumTests = 0
        Return NC
    End Function
#End Region

    ''' <summary>
    ''' Appends one ArrayList row to PopData for each trial, laid out as trial number, generation,
    ''' the DM amount of each feed, fitness, cost, IOFC, each output value, and then a 1 or 0 flag.
    ''' Columns line up across rows only when every trial has the same feed and output counts in the
    ''' same order. Rows from earlier calls stay, since PopData is not cleared here.
    ''' </summary>
    Public Sub Package_Trial_Data_For_Export()
        If OptTrials.Count > 0 Then
            For i = 0 To OptTrials.Count - 1
                Dim row As New ArrayList
                row.Add(OptTrials(i).TrialNum)
                row.Add(OptTrials(i).Generation)
                'add feed amounts
                For j = 0 To OptTrials(i).Feeds.Count - 1
                    row.Add(OptTrials(i).Feeds(j).DMamt)
                Next
                row.Add(OptTrials(i).Fitness)
                row.Add(OptTrials(i).Cost)
                row.Add(OptTrials(i).IOFC)
                'add outputs
                For k = 0 To OptTrials(i).Outputs.Count - 1
                    row.Add(OptTrials(i).Outputs(k).Value)
                Next
                ' The test is greater-or-equal, so a trial whose fitness equals minFitness is
                ' flagged 1.
                If OptTrials(i).Fitness >= minFitness Then
                    row.Add(1)
                Else
                    row.Add(0)
                End If
                PopData.Add(row)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Returns trials with duplicates dropped, keeping the first of each set of matches in input
    ''' order. A trial counts as a duplicate of one already kept when the two costs match after
    ''' formatting to two decimals and every feed's DM amount differs by no more than epsilon.
    ''' </summary>
    Public Function Remove_Duplicate_Trails(orgTrials As List(Of OptTrial)) As List(Of OptTrial)
        Dim newTrials As New List(Of OptTrial)
        Dim epsilon As Single = 0.0001
        Dim Dup As Boolean
        If orgTrials.Count > 0 Then
            For i = 0 To orgTrials.Count - 1
                Dup = False
                If newTrials.Count > 0 Then
                    For j = 0 To newTrials.Count - 1
                        ' Cost is compared as a two-decimal string. So 1.234 and 1.2349 both read
                        ' 1.23 and go on to the feed check, while 1.234 and 1.236 read 1.23 and
                        ' 1.24 and are kept apart.
                        If Format(orgTrials(i).Cost, "0.00") = Format(newTrials(j).Cost, "0.00") Then 'see if duplicated cost
                            Dim bNewTrial As Boolean = True
                            ' Feeds are compared by position, reading the kept trial's feed at
                            ' each index of the candidate, so the check relies on both trials
                            ' listing their feeds in the same order. A trial with no feeds is a
                            ' duplicate on cost alone.
                            If orgTrials(i).Feeds.Count > 0 Then
                                For k = 0 To orgTrials(i).Feeds.Count - 1
                                    If Abs(orgTrials(i).Feeds(k).DMamt - newTrials(j).Feeds(k).DMamt) > epsilon Then
                                        bNewTrial = False
                                        Exit For
                                    End If
                                Next
                            End If
                            If bNewTrial = True Then 'trial DM for each feed is within epsilon of another so same trial
                                Dup = True
                                Exit For
                            End If
                        End If
                    Next
                End If

                If Dup = False Then
                    newTrials.Add(New OptTrial(orgTrials(i)))
                End If

            Next
        End If
        Return newTrials
    End Function

    ''' <summary>
    ''' Sorts trials on a list of keys: the first key is primary, and each later key breaks the ties
    ''' left by the one before. The first key orders every trial by repeatedly selecting the lowest
    ''' remaining value, or the highest when Desc is set. Runs of adjacent trials whose values lie
    ''' within epsilon are then passed back to Sort_Trials with the remaining keys. Trials are
    ''' removed from orgTrials as they are placed, so the caller's list ends up empty unless exactly
    ''' one trial was passed.
    ''' </summary>
    Public Function Sort_Trials(orgTrials As List(Of OptTrial), STs As List(Of OptTrialsSort)) As List(Of OptTrial)
        Dim sortedTrials As List(Of OptTrial)
        Dim remainingSorts As New List(Of OptTrialsSort)
        Dim firstPass As New List(Of OptTrial)
        Dim SortOn As String
        Dim IsFeed As Boolean
        Dim Desc As Boolean
        Dim bestIdx As Integer
        Dim bestVal As Single
        Dim FeedIdx As Integer
        Dim OutputIdx As Integer
        Dim trialVal As Single
        Dim epsilon As Single

        ' The keys are gathered into a new list, so removing the key in use below leaves the
        ' caller's STs list as it was.
        If STs.Count > 0 Then
            For i = 0 To STs.Count - 1
                remainingSorts.Add(New OptTrialsSort(STs(i)))
            Next
        End If

        ' A single trial needs no sorting. Any other count, including zero, reads
        ' remainingSorts(0), so STs must then hold at least one key.
        If orgTrials.Count = 1 Then
            firstPass.Add(New OptTrial(orgTrials(0)))
            sortedTrials = firstPass
        Else
            SortOn = remainingSorts(0).SortOn
            IsFeed = remainingSorts(0).IsFeed
            Desc = remainingSorts(0).Desc
            FeedIdx = -1
            OutputIdx = -1
            epsilon = 0.0001
            remainingSorts.RemoveAt(0)

            ' The five named fields are read directly from each trial. Any other key is a feed ID
            ' when IsFeed is set, or an output name otherwise. Its position is found in the first
            ' trial and used for every trial, so all trials are expected to list their feeds and
            ' outputs in the same order.
            Select Case SortOn
                Case "TrialNum", "Generation", "Fitness", "Cost", "IOFC"

                Case Else
                    If IsFeed = True Then
                        If orgTrials(0).Feeds.Count > 0 Then
                            For i = 0 To orgTrials(0).Feeds.Count - 1
                                If orgTrials(0).Feeds(i).FeedID = SortOn Then
                                    FeedIdx = i
                                    Exit For
                                End If
                            Next
                        End If
                        OutputIdx = -1
                    Else
                        If orgTrials(0).Outputs.Count > 0 Then
                            For i = 0 To orgTrials(0).Outputs.Count - 1
                                If orgTrials(0).Outputs(i).Output = SortOn Then
                                    OutputIdx = i
                                    Exit For
                                End If
                            Next
                        End If
                        FeedIdx = -1
                    End If
            End Select

            'order all trials on the first sort key
            Do While orgTrials.Count > 0
                ' Each pass uses a strict comparison, so among equal values the earliest remaining
                ' trial is taken first, and equal trials keep their relative order.
                bestIdx = -1
                If Desc = False Then
                    bestVal = 1000000
                Else
                    bestVal = -1000000
                End If
                For i = 0 To orgTrials.Count - 1
                    Select Case SortOn
                        Case "TrialNum"
                            trialVal = orgTrials(i).TrialNum
                        Case "Generation"
                            trialVal = orgTrials(i).Generation
                        Case "Fitness"
                            trialVal = orgTrials(i).Fitness
                        Case "Cost"
                            trialVal = orgTrials(i).Cost
                        Case "IOFC"
                            trialVal = orgTrials(i).IOFC
                        Case Else
                            If IsFeed = True Then
                                trialVal = orgTrials(i).Feeds(FeedIdx).DMamt
                            Else
                                trialVal = orgTrials(i).Outputs(OutputIdx).Value
                            End If
                    End Select
                    If Desc = False Then
                        If trialVal < bestVal Then
                            bestIdx = i
                            bestVal = trialVal
                        End If
                    ElseIf trialVal > bestVal Then
                        bestIdx = i
                        bestVal = trialVal
                    End If
                Next
                If bestIdx >= 0 Then
                    firstPass.Add(New OptTrial(orgTrials(bestIdx)))
                    ' Taking the chosen trial out shrinks orgTrials, so the loop ends after one
                    ' pass per trial.
                    orgTrials.RemoveAt(bestIdx)
                End If
            Loop

            If remainingSorts.Count = 0 Then
                sortedTrials = firstPass
            Else
                'sort groups of tied trials on the remaining sort keys
                Dim finalTrials As New List(Of OptTrial)
                Do While firstPass.Count > 0
                    ' Each round measures the run at the head of firstPass. A trial joins the
                    ' group while its value stays within epsilon of the first trial's value, and
                    ' the scan stops at the first trial outside that range. For example, costs of
                    ' 2.10, 2.10 and 2.35 with Fitness as the second key give a group of two that
                    ' is re-sorted by fitness, followed by 2.35 on its own.
                    Dim groupVal As Single = -99999
                    Dim groupCount As Integer = 0
                    For i = 0 To firstPass.Count - 1
                        Select Case SortOn
                            Case "TrialNum"
                                trialVal = firstPass(i).TrialNum
                            Case "Generation"
                                trialVal = firstPass(i).Generation
                            Case "Fitness"
                                trialVal = firstPass(i).Fitness
                            Case "Cost"
                                trialVal = firstPass(i).Cost
                            Case "IOFC"
                                trialVal = firstPass(i).IOFC
                            Case Else
                                If IsFeed = True Then
                                    trialVal = firstPass(i).Feeds(FeedIdx).DMamt
                                Else
                                    trialVal = firstPass(i).Outputs(OutputIdx).Value
                                End If
                        End Select
                        If groupVal = -99999 Then
                            groupVal = trialVal
                            groupCount = 1
                        Else
                            If Abs(groupVal - trialVal) <= epsilon Then
                                groupCount += 1
                            Else
                                Exit For
                            End If
                        End If
                    Next

                    ' A lone trial is moved straight across. A larger group is taken off the head
                    ' of firstPass and sorted recursively, with the remaining keys passed as a
                    ' fresh list; the recursive call takes the next key as its primary and appends
                    ' its result in order.
                    If groupCount = 1 Then
                        finalTrials.Add(New OptTrial(firstPass(0)))
                        firstPass.RemoveAt(0)
                    Else
                        Dim tiedTrials As New List(Of OptTrial)
                        Dim subSorted As List(Of OptTrial)
                        Dim subSorts As List(Of OptTrialsSort)
                        For i = 0 To groupCount - 1
                            tiedTrials.Add(New OptTrial(firstPass(0)))
                            firstPass.RemoveAt(0)
                        Next
                        subSorted = New List(Of OptTrial)
                        subSorts = New List(Of OptTrialsSort)
                        If remainingSorts.Count > 0 Then
                            For i = 0 To remainingSorts.Count - 1
                                subSorts.Add(New OptTrialsSort(remainingSorts(i)))
                            Next
                        End If
                        subSorted = Sort_Trials(tiedTrials, subSorts)
                        Do While subSorted.Count > 0
                            finalTrials.Add(New OptTrial(subSorted(0)))
                            subSorted.RemoveAt(0)
                        Loop
                    End If
                Loop
                sortedTrials = finalTrials
            End If
        End If
        Return sortedTrials
    End Function

    ''' <summary>
    ''' Appends a message to Conflicts for each way the constraints cannot be met together, and
    ''' keeps any entries already there. The intake constraint is the first entry named DMI or
    ''' DMI_NRC; without one, both sum checks are skipped. Every feed constraint counts towards the
    ''' sums, whether or not it is Selected.
    ''' </summary>
    Public Shared Sub Get_AdvOpt_Conflicts(C As clsCattle, FCs As List(Of AdvOpt_FC), NCs As List(Of AdvOpt_NC), ByRef Conflicts As List(Of String))
        Dim DMIidx As Integer = -1
        Dim msg As String
        Dim sumMin As Single
        Dim sumMax As Single

        If NCs.Count > 0 Then
            For i = 0 To NCs.Count - 1
                If NCs(i).Name = "DMI" Then
                    DMIidx = i
                    Exit For
                End If
                If NCs(i).Name = "DMI_NRC" Then
                    DMIidx = i
                    Exit For
                End If
            Next
        End If

        sumMin = 0
        If FCs.Count > 0 Then
            For i = 0 To FCs.Count - 1
                sumMin += FCs(i).Min
            Next
        End If
        ' The feed minimums must fit under the intake ceiling: minimums of 5, 6 and 10 sum to 21,
        ' which exceeds a DMI maximum of 20 and adds a conflict. The English sentence is the key
        ' passed to RM.GetString to fetch the message text.
        If DMIidx >= 0 AndAlso sumMin > NCs(DMIidx).Max Then
            msg = mod_RegionalSettingsCode.RM.GetString("The sum of your minimum feed amount constraints is greater than your maximum Dry Matter Intake constraint.")
            Conflicts.Add(msg)
        End If

        sumMax = 0
        If FCs.Count > 0 Then
            For i = 0 To FCs.Count - 1
                sumMax += FCs(i).Max
            Next
        End If
        ' If the feed maximums cannot rise above the lowest allowed intake, the constraints have no
        ' solution: with DMI sensitivity the optimizer keeps only trials whose intake is above it.
        If DMIidx >= 0 AndAlso sumMax <= NCs(DMIidx).Min Then
            msg = mod_RegionalSettingsCode.RM.GetString("The sum of your maximum feed amount constraints is less than your minimum Dry Matter Intake constraint.")
            Conflicts.Add(msg)
        End If

        ' Each nutrient constraint is then checked by Nutrient_Present_In_Ration, and a message is
        ' recorded only when the returned text is not blank after trimming.
        If NCs.Count > 0 Then
            For i = 0 To NCs.Count - 1
                msg = Nutrient_Present_In_Ration(NCs(i).Name, C, FCs)
                If Trim(msg) <> "" Then
                    Conflicts.Add(msg)
                End If
            Next
        End If
    End Sub

End Class

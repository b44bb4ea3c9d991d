Partial Public Class clsAdvOpt

  Public Sub Optimize(ByVal C As Cattle_Class_Library.clsCattle, ByVal AdvOpt_FCs As List(Of AdvOpt_FC), ByVal AdvOpt_NCs As List(Of AdvOpt_NC), ByVal MinCost As Boolean, ByVal PopNum As Integer, ByVal TournamentSize As Integer, ByVal Reproduction As Integer, ByVal Crossover As Integer, ByVal Mutation As Integer, ByVal RandomSeed As Integer, ByVal Generations As Integer)

    StopOptimization = False ' Starts optimization
    ' Initial pass plus each generation, PopNum rations apiece: PopNum 50 and Generations 10 give
    ' 50*10 + 50 - 1 = 549.
    TotalNumTrials = PopNum * Generations + PopNum - 1
    Dim DMI_min, DMI_max As Single
    If AdvOpt_NCs.Count > 0 Then
      For i As Integer = 0 To AdvOpt_NCs.Count - 1
        If AdvOpt_NCs(i).Name = "DMI" Then
          ' If no nutrient constraint is named "DMI", both bounds stay 0 when passed to
          ' InitializeOptimizer.
          DMI_min = CSng(AdvOpt_NCs(i).SafeMin)
          DMI_max = CSng(AdvOpt_NCs(i).SafeMax)
          Exit For
        End If
      Next
    End If

    'Saco los ID de alimentos
    FeedIDs = New List(Of String)
    Outputs = New List(Of String)
    If FeedStructs.Count > 0 Then
      For i As Integer = 0 To FeedStructs.Count - 1
        FeedIDs.Add(FeedStructs(i).strName)
      Next
    End If
    If NCs.Count > 0 Then
      For i As Integer = 0 To NCs.Count - 1
        Outputs.Add(NCs(i).Name)
      Next
    End If
    OptTrials = New List(Of OptTrial)
    PopDataTitle = New ArrayList
    PopData = New ArrayList
    ' Column order is trial, generation, feeds, fitness, cost, IOFC, outputs, IsSolution. Row data
    ' must follow the same order.
    With PopDataTitle
      .Add("Trial #")
      .Add("Gen#")
      'Feeds
      If FeedIDs.Count > 0 Then
        For i As Integer = 0 To FeedIDs.Count - 1
          .Add(FeedIDs(i))
        Next
      End If
      .Add("Fitness")
      .Add("Cost")
      .Add("IOFC")
      If Outputs.Count > 0 Then
        For i As Integer = 0 To Outputs.Count - 1
          .Add(Outputs(i))
        Next
      End If
      .Add("IsSolution")
    End With
    PopData.Add(PopDataTitle)
    ' Pass -1 builds the first population; later passes breed from the previous pass's
    ' Fitness_Values. Trials are tagged with generation 0 to Generations.
    For i As Integer = -1 To Generations - 1
      If i = -1 Then   ' Initial pass
        arrPopulation = myOpt.InitializeOptimizer(FeedStructs, DMI_min, DMI_max, lstConfig, candidateRations)
        Get_Population_Fitness_Values(C, 0, FeedStructs, NCs, arrPopulation, Fitness_Values)
        If StopOptimization Then
          ' USER WANTS TO STOP OPTIMIZATION
          ' RECEIVE SIGNAL FROM FORM4
          Exit For
        End If
      Else ' Consecutive passes	
        ' Fitness_Values must still be in the same order as the population it was scored from, as
        ' filled by the previous Get_Population_Fitness_Values call.
        arrPopulation = myOpt.Optimize_Rations(Fitness_Values)
        Get_Population_Fitness_Values(C, i + 1, FeedStructs, NCs, arrPopulation, Fitness_Values)
        If StopOptimization Then
          ' USER WANTS TO STOP OPTIMIZATION
          ' RECEIVE SIGNAL FROM FORM4
          Exit For
        End If
      End If
    Next
    Package_Trial_Data_For_Export()

    'Ordeno por fitness
    Dim SortedTrialsByFitness As New List(Of OptTrial)
    ValidTrials = New List(Of OptTrial)
    If OnlyValidTrials = True Then
      ' only show trials that meet minimum fitness requirement, 
      ' OR all feed constraints are met
      SortedTrialsByFitness = OptTrials.Where(Function(x) x.Fitness >= minFitness).OrderByDescending(Function(x) x.Fitness).ToList
      ' ValidTrials is always filtered by minFitness, whatever OnlyValidTrials says. It is
      ' filtered the same way in both branches.
      ValidTrials = OptTrials.Where(Function(x) x.Fitness >= minFitness).OrderByDescending(Function(x) x.Fitness).ToList
    Else
      'show all trials
      SortedTrialsByFitness = OptTrials.OrderByDescending(Function(x) x.Fitness).ToList
      ValidTrials = OptTrials.Where(Function(x) x.Fitness >= minFitness).OrderByDescending(Function(x) x.Fitness).ToList
    End If
    SortedTrials = New List(Of OptTrial)
    SortedTrialsByFitness = Remove_Duplicate_Trails(SortedTrialsByFitness)

    SortedTrials = Sort_Trials(SortedTrialsByFitness, SortParams)

    ' OPTIMIZATION FINISHED; DISPLAY RESULTS
    Prepare_Solutions()

  End Sub

  Public Sub Change_Sort_Options(ByVal OnlyValidTrials As Boolean, ByVal SortParams As List(Of OptTrialsSort))
    'Ordeno por fitness
    If SortParams.Count = 0 Then Exit Sub
    Dim SortedTrialsByFitness As New List(Of OptTrial)
    If OnlyValidTrials = True Then
      ' only show trials that meet minimum fitness requirement, 
      ' OR all feed constraints are met
      SortedTrialsByFitness = OptTrials.Where(Function(x) x.Fitness >= minFitness).OrderByDescending(Function(x) x.Fitness).ToList
    Else
      'show all trials
      SortedTrialsByFitness = OptTrials.OrderByDescending(Function(x) x.Fitness).ToList
    End If
    ' Only keys that name a fixed column, a feed in FCs or a nutrient in NCs are kept. Unknown
    ' keys are dropped.
    Me.SortParams = New List(Of OptTrialsSort)
    If SortParams.Count > 0 Then
      For i As Integer = 0 To SortParams.Count - 1
        Select Case SortParams(i).SortOn
          Case "TrialNum", "Generation", "Fitness", "Cost", "IOFC"
            Me.SortParams.Add(New OptTrialsSort(SortParams(i)))
          Case Else
            If SortParams(i).IsFeed Then
              If FCs.Count > 0 Then
                For ii As Integer = 0 To FCs.Count - 1
                  If FCs(ii).FeedID = SortParams(i).SortOn Then
                    Me.SortParams.Add(New OptTrialsSort(SortParams(i)))
                    Exit For
                  End If
                Next
              End If
            Else
              If NCs.Count > 0 Then
                For ii As Integer = 0 To NCs.Count - 1
                  If NCs(ii).Name = SortParams(i).SortOn Then
                    Me.SortParams.Add(New OptTrialsSort(SortParams(i)))
                    Exit For
                  End If
                Next
              End If
            End If
        End Select
      Next
    End If

    SortedTrialsByFitness = Remove_Duplicate_Trails(SortedTrialsByFitness)

    SortedTrials = Sort_Trials(SortedTrialsByFitness, SortParams)

    Prepare_Solutions()
  End Sub

  Public Sub Prepare_Solutions()
    bestRations = New List(Of Cattle_Class_Library.clsRation)
    If SortedTrials.Count > 0 Then
      Dim RName As String = C.Ration.Recipe.Name
      ' Fresh copies of each recipe feed, with composites copied as clsComposite, are paired by
      ' position with each trial's DMamt values.
      Dim lstFds As New ArrayList
      If C.Ration.Recipe.Feeds.Count > 0 Then
        For i As Integer = 0 To C.Ration.Recipe.Feeds.Count - 1
          If TypeOf (C.Ration.Recipe.Feeds(i)) Is Cattle_Class_Library.clsFeed Then
            lstFds.Add(New Cattle_Class_Library.clsFeed(CType(C.Ration.Recipe.Feeds(i), Cattle_Class_Library.clsFeed)))
          Else
            lstFds.Add(New Cattle_Class_Library.clsComposite(C.Ration.Recipe.Feeds(i)))
          End If
        Next
      End If

      For i As Integer = 0 To SortedTrials.Count - 1
        Dim rAmounts As New List(Of Single)
        For j As Integer = 0 To SortedTrials(i).Feeds.Count - 1
          rAmounts.Add(SortedTrials(i).Feeds(j).DMamt)
        Next
        bestRations.Add(New Cattle_Class_Library.clsRation(RName, lstFds, rAmounts))
      Next
    End If
    ' Raised even when there are no sorted trials, with an empty list.
    RaiseEvent SolutionsFound(bestRations)
  End Sub

  'This function takes the ration population from clsJALNENEX_Optimizer and calculates the fitness
  ' value of each ration. 
  '
  'This results in a list of integers representing the fitness values of the ration curren population.
  '<Arguments Sent>
  ' Feeds: contains the list of feeds in the ration. 
  ' Rations: contains the list of rations.
  ' FitnessValues: an empty list that will be filled with the fitness values for all rations in the
  '                  population.
  '</Arguments Sent>
  '<Returns>
  ' FitnessValues();
  '</Returns>
  Private Function Get_Population_Fitness_Values(ByVal C As Cattle_Class_Library.clsCattle, Gen As Integer, ByVal Ration_FCs As List(Of clsJALNENEX_Optimizer.FeedsStructure), ByVal NCs As List(Of AdvOpt_NC), ByVal Rations As List(Of List(Of Double)), ByRef Fitness_Values As List(Of Integer))
    Dim cadena As String

    Dim lstFds As New ArrayList
    For i As Integer = 0 To Ration_FCs.Count - 1
      cadena = Ration_FCs(i).strName
      ' Feeds not in MixIDs are taken from the recipe by name, and a mix is expanded into its
      ' singleton feeds. A mix ID with no MixSingletons entry adds nothing. This order must match
      ' lstMix below so each amount pairs with its feed.
      If Not MixIDs.Contains(cadena) Then
        lstFds.Add(C.Ration.Recipe.Feeds(cadena))
      ElseIf MixSingletons.ContainsKey(cadena) Then
        For j As Integer = 0 To MixSingletons(cadena).Fds.Count - 1
          lstFds.Add(MixSingletons(cadena).Fds(j))
        Next
      End If
    Next

    Fitness_Values = New List(Of Integer)

    If Rations.Count > 0 Then
      For i As Integer = 0 To Rations.Count - 1

        Dim lstRtn As New List(Of Single)
        Dim lstMix As New List(Of Single)
        Dim FitnessValue As Integer
        Dim amt As Single
        Dim sumamt As Single = 0
        Dim Cost As Single = 0
        Dim IOFC As Single = 0
        For j As Integer = 0 To Ration_FCs.Count - 1
          cadena = Ration_FCs(j).strName
          amt = Rations(i)(j)
          lstRtn.Add(amt)
          ' sumamt totals the unexpanded amounts, so it equals the lstMix total only when a mix's
          ' factors add to 100.
          sumamt += amt
          If Not MixIDs.Contains(cadena) Then
            lstMix.Add(amt)
          ElseIf MixSingletons.ContainsKey(cadena) Then
            For k As Integer = 0 To MixSingletons(cadena).Fds.Count - 1
              ' Factors are percentages of the mix amount: factor 40 on 5 kg gives 2 kg.
              lstMix.Add((MixSingletons(cadena).Factors(k) / 100) * amt)
            Next
          End If
        Next

        Dim RTN As New Cattle_Class_Library.clsRecipe(EvalC.Name & " - " & RM.GetString("Opt. Ration"), lstFds, lstMix)
        ' Each ration overwrites EvalC's ration, so cost and IOFC must be read from EvalC before
        ' the next ration is set.
        EvalC.Set_Ration_Info(RTN, sumamt)
        Dim DtoC As New List(Of Single)

        FitnessValue = Get_Individual_Fitness(EvalC, NCs, DtoC)

        '(1)Call the fitness value function to assign an individual fitness value to the ration.
        '(2)Add the fitness value to the Fitness_Values list in order.
        Fitness_Values.Add(FitnessValue)

        '(3)Increment the number of trials
        NumTrials = NumTrials + 1
        LatestFitnessValues.Enqueue(FitnessValue)
        ' Keeps a moving window of the last lstConfig(0) fitness values. NumTrials is not reset
        ' per generation, so the window spans generations.
        If NumTrials > lstConfig(0) Then
          LatestFitnessValues.Dequeue()
        End If
        ' Cannot be empty here because a value was just enqueued.
        AvgFitness = LatestFitnessValues.Average()

        '(4)Find the lowest cost and the highest IOFC among the solutions
        Cost = EvalC.Ration.TotalCost
        IOFC = EvalC.IOFC(UseComponentPricing, NetMilkPrice, ProteinPrice, FatPrice, OtherSolidsPrice, TotalPremiums_perKG, TotalDeductions_perKG, ppd, NetAnimalValue)
        OptTrials.Add(New OptTrial(NumTrials, Gen, FitnessValue, Cost, IOFC, FeedIDs, lstRtn, Outputs, DtoC))
        ' Only trials at or above minFitness count as solutions and can move LowestCost or
        ' HighestIOFC.
        If FitnessValue >= minFitness Then
          NumSolutions += 1
          If Cost < LowestCost Then
            LowestCost = Cost
          End If
          If IOFC > HighestIOFC Then
            HighestIOFC = IOFC
          End If
        End If

        '(5)Raise an event to update the display
        If (i Mod My.Settings.AdvOpt_Update_Interval = 0) Then
          RaiseEvent Update(NumTrials, NumSolutions, LowestCost, HighestIOFC, Gen, AvgFitness, arrPopulation(i), StopOptimization)
        End If

        ' Stopping ends the generation early. The partial Fitness_Values is still averaged and
        ' returned.
        If StopOptimization Then
          ' USER WANTS TO STOP OPTIMIZATION
          ' RECEIVE SIGNAL FROM FORM4
          Exit For
        End If
      Next
    End If
    ' Average throws if Rations is empty, so the population must hold at least one ration.
    RaiseEvent NewGeneration(Fitness_Values.Average)
    Return Fitness_Values

  End Function

  ''' <summary>
  ''' Scores on C itself, with no mix expansion, so every recipe feed name must exist in C's recipe.
  ''' </summary>
  Private Function Get_Population_Fitness_Values_ORG(ByVal C As Cattle_Class_Library.clsCattle, Gen As Integer, ByVal Ration_FCs As List(Of clsJALNENEX_Optimizer.FeedsStructure), ByVal NCs As List(Of AdvOpt_NC), ByVal Rations As List(Of List(Of Double)), ByRef Fitness_Values As List(Of Integer))
    Fitness_Values = New List(Of Integer)

    If Rations.Count > 0 Then
      For i As Integer = 0 To Rations.Count - 1

        Dim lstFds As New ArrayList
        Dim lstRtn As New List(Of Single)
        Dim FitnessValue As Integer
        Dim cadena As String
        Dim amt As Single
        Dim sumamt As Single = 0
        Dim Cost As Single = 0
        Dim IOFC As Single = 0
        For j As Integer = 0 To Ration_FCs.Count - 1
          cadena = Ration_FCs(j).strName
          amt = Rations(i)(j)
          lstFds.Add(C.Ration.Recipe.Feeds(cadena))
          lstRtn.Add(amt)
          sumamt += amt
        Next
        Dim RTN As New Cattle_Class_Library.clsRecipe(C.Name & " - " & RM.GetString("Opt. Ration"), lstFds, lstRtn)
        C.Set_Ration_Info(RTN, sumamt)
        Dim DtoC As New List(Of Single)

        FitnessValue = Get_Individual_Fitness(C, NCs, DtoC)

        '(1)Call the fitness value function to assign an individual fitness value to the ration.
        '(2)Add the fitness value to the Fitness_Values list in order.
        Fitness_Values.Add(FitnessValue)

        '(3)Increment the number of trials
        NumTrials = NumTrials + 1
        LatestFitnessValues.Enqueue(FitnessValue)
        If NumTrials > lstConfig(0) Then
          LatestFitnessValues.Dequeue()
        End If
        AvgFitness = LatestFitnessValues.Average()

        '(4)Find the lowest cost and the highest IOFC among the solutions
        Cost = C.Ration.TotalCost
        IOFC = C.IOFC(UseComponentPricing, NetMilkPrice, ProteinPrice, FatPrice, OtherSolidsPrice, TotalPremiums_perKG, TotalDeductions_perKG, ppd, NetAnimalValue)
        OptTrials.Add(New OptTrial(NumTrials, Gen, FitnessValue, Cost, IOFC, FeedIDs, lstRtn, Outputs, DtoC))
        If FitnessValue >= minFitness Then
          NumSolutions += 1
          If Cost < LowestCost Then
            LowestCost = Cost
          End If
          If IOFC > HighestIOFC Then
            HighestIOFC = IOFC
          End If
        End If

        '(5)Raise an event to update the display
        If (i Mod My.Settings.AdvOpt_Update_Interval = 0) Then
          RaiseEvent Update(NumTrials, NumSolutions, LowestCost, HighestIOFC, Gen, AvgFitness, arrPopulation(i), StopOptimization)
        End If

        If StopOptimization Then
          ' USER WANTS TO STOP OPTIMIZATION
          ' RECEIVE SIGNAL FROM FORM4
          Exit For
        End If
      Next
    End If
    RaiseEvent NewGeneration(Fitness_Values.Average)
    Return Fitness_Values

  End Function

End Class

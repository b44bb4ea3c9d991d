' Sets the allowed lower and upper bounds for the animal input fields according to an animal type
' string. It also runs the class evaluation to hand breed-based calf weight and milk values back
' through ByRef arguments, and maintains the ration output list and the optimizer feed constraints
' keyed by feed ID. Set_Min_Max_Values writes only the *_MIN and *_MAX fields.
' Run_BeefMilk_Calculator must call Evaluate before it reads the breed fields.
' Set_Opt_Feed_Constraints sends each entry through Set_Feed_Constraint, so both share _OptFCs and
' the same replace-on-existing-ID rule.
Option Strict On
Option Explicit On

Partial Public Class clsCattle

#Region " Public Properties Set Outside "

#End Region

#Region " REvaluate Dependent Variables "

#End Region

#Region " Min/Max Values for Animal Datafields "

    ''' <summary>
    ''' Matches the type by exact, case-sensitive string comparison. Every branch assigns the same
    ''' full set of bound pairs, so switching type overwrites all previous bounds. A string that
    ''' matches no branch, such as "Beef Heifer" or a differently cased name, leaves whatever bounds
    ''' were set before untouched.
    ''' </summary>
    Public Sub Set_Min_Max_Values(ByVal AnimalType As String)
        Select Case AnimalType
            ' Lactating cows allow milk production from 0 to 200 and use a 200-1500 shrunk body
            ' weight range for every SBW field.
            Case "Lactating Dairy Cow"
                Age_MIN = 18.0 : Age_MAX = 240.0
                DaysPreg_MIN = 0 : DaysPreg_MAX = 290
                DaysSinceCalving_MIN = 0 : DaysSinceCalving_MAX = 730
                CalvingInterval_MIN = 9 : CalvingInterval_MAX = 60
                CBW_MIN = 20.0 : CBW_MAX = 75.0
                AOFC_MIN = 15.0 : AOFC_MAX = 72.0
                MilkProduction_MIN = 0.0 : MilkProduction_MAX = 200.0
                MilkFat_MIN = 0.0 : MilkFat_MAX = 10.0
                MilkProtein_MIN = 0.0 : MilkProtein_MAX = 10.0
                MilkLactose_MIN = 0.0 : MilkLactose_MAX = 10.0
                MeanSBW_MIN = 200.0 : MeanSBW_MAX = 1500.0
                ' Each FBW bound matches its SBW bound divided by 0.96 and rounded: 200 / 0.96 ≈
                ' 208.3 gives 208, 1500 / 0.96 = 1562.5 gives 1563, and 25 / 0.96 ≈ 26.04 gives
                ' 26. Keep the pairs in step when changing either.
                MeanFBW_MIN = 208.0 : MeanFBW_MAX = 1563.0
                MatureSBW_MIN = 200.0 : MatureSBW_MAX = 1500.0
                MatureFBW_MIN = 208.0 : MatureFBW_MAX = 1563.0
                PeriodInSBW_MIN = 200.0 : PeriodInSBW_MAX = 1500.0
                PeriodOutSBW_MIN = 200.0 : PeriodOutSBW_MAX = 1500.0
                PeriodInFBW_MIN = 208.0 : PeriodInFBW_MAX = 1563.0
                PeriodOutFBW_MIN = 208.0 : PeriodOutFBW_MAX = 1563.0
                FinalSBW_MIN = 200.0 : FinalSBW_MAX = 1500.0
                FinalFBW_MIN = 208.0 : FinalFBW_MAX = 1563.0
                DaysInPeriod_MIN = 1 : DaysInPeriod_MAX = 1000
                FinalBodyFat_MIN = 10.0 : FinalBodyFat_MAX = 50.0
            Case "Lactating Beef Cow"
                Age_MIN = 18.0 : Age_MAX = 240.0
                DaysPreg_MIN = 0 : DaysPreg_MAX = 290
                DaysSinceCalving_MIN = 0 : DaysSinceCalving_MAX = 730
                CalvingInterval_MIN = 9 : CalvingInterval_MAX = 60
                CBW_MIN = 20.0 : CBW_MAX = 75.0
                AOFC_MIN = 15.0 : AOFC_MAX = 72.0
                MilkProduction_MIN = 0.0 : MilkProduction_MAX = 200.0
                MilkFat_MIN = 0.0 : MilkFat_MAX = 10.0
                MilkProtein_MIN = 0.0 : MilkProtein_MAX = 10.0
                MilkLactose_MIN = 0.0 : MilkLactose_MAX = 10.0
                MeanSBW_MIN = 200.0 : MeanSBW_MAX = 1500.0
                MeanFBW_MIN = 208.0 : MeanFBW_MAX = 1563.0
                MatureSBW_MIN = 200.0 : MatureSBW_MAX = 1500.0
                MatureFBW_MIN = 208.0 : MatureFBW_MAX = 1563.0
                PeriodInSBW_MIN = 200.0 : PeriodInSBW_MAX = 1500.0
                PeriodOutSBW_MIN = 200.0 : PeriodOutSBW_MAX = 1500.0
                PeriodInFBW_MIN = 208.0 : PeriodInFBW_MAX = 1563.0
                PeriodOutFBW_MIN = 208.0 : PeriodOutFBW_MAX = 1563.0
                FinalSBW_MIN = 200.0 : FinalSBW_MAX = 1500.0
                FinalFBW_MIN = 208.0 : FinalFBW_MAX = 1563.0
                DaysInPeriod_MIN = 1 : DaysInPeriod_MAX = 1000
                FinalBodyFat_MIN = 10.0 : FinalBodyFat_MAX = 50.0
            ' Identical to the lactating cases except for milk production, which is pinned to 0-0.
            ' Any positive milk entry therefore falls outside the range.
            Case "Dry Cow"
                Age_MIN = 18.0 : Age_MAX = 240.0
                DaysPreg_MIN = 0 : DaysPreg_MAX = 290
                DaysSinceCalving_MIN = 0 : DaysSinceCalving_MAX = 730
                CalvingInterval_MIN = 9 : CalvingInterval_MAX = 60
                CBW_MIN = 20.0 : CBW_MAX = 75.0
                AOFC_MIN = 15.0 : AOFC_MAX = 72.0
                MilkProduction_MIN = 0.0 : MilkProduction_MAX = 0.0
                MilkFat_MIN = 0.0 : MilkFat_MAX = 10.0
                MilkProtein_MIN = 0.0 : MilkProtein_MAX = 10.0
                MilkLactose_MIN = 0.0 : MilkLactose_MAX = 10.0
                MeanSBW_MIN = 200.0 : MeanSBW_MAX = 1500.0
                MeanFBW_MIN = 208.0 : MeanFBW_MAX = 1563.0
                MatureSBW_MIN = 200.0 : MatureSBW_MAX = 1500.0
                MatureFBW_MIN = 208.0 : MatureFBW_MAX = 1563.0
                PeriodInSBW_MIN = 200.0 : PeriodInSBW_MAX = 1500.0
                PeriodOutSBW_MIN = 200.0 : PeriodOutSBW_MAX = 1500.0
                PeriodInFBW_MIN = 208.0 : PeriodInFBW_MAX = 1563.0
                PeriodOutFBW_MIN = 208.0 : PeriodOutFBW_MAX = 1563.0
                FinalSBW_MIN = 200.0 : FinalSBW_MAX = 1500.0
                FinalFBW_MIN = 208.0 : FinalFBW_MAX = 1563.0
                DaysInPeriod_MIN = 1 : DaysInPeriod_MAX = 1000
                FinalBodyFat_MIN = 10.0 : FinalBodyFat_MAX = 50.0
            ' Heifers get a lower age floor of 1, a calving interval floor of 0, and a body weight
            ' floor of 25 SBW / 26 FBW. Days since calving is pinned to 0 because no calving has
            ' occurred.
            Case "Replacement Heifer"
                Age_MIN = 1.0 : Age_MAX = 240.0
                DaysPreg_MIN = 0 : DaysPreg_MAX = 290
                DaysSinceCalving_MIN = 0 : DaysSinceCalving_MAX = 0
                CalvingInterval_MIN = 0 : CalvingInterval_MAX = 60
                CBW_MIN = 20.0 : CBW_MAX = 75.0
                AOFC_MIN = 15.0 : AOFC_MAX = 72.0
                MilkProduction_MIN = 0.0 : MilkProduction_MAX = 0.0
                MilkFat_MIN = 0.0 : MilkFat_MAX = 10.0
                MilkProtein_MIN = 0.0 : MilkProtein_MAX = 10.0
                MilkLactose_MIN = 0.0 : MilkLactose_MAX = 10.0
                MeanSBW_MIN = 25.0 : MeanSBW_MAX = 1500.0
                MeanFBW_MIN = 26.0 : MeanFBW_MAX = 1563.0
                MatureSBW_MIN = 25.0 : MatureSBW_MAX = 1500.0
                MatureFBW_MIN = 26.0 : MatureFBW_MAX = 1563.0
                PeriodInSBW_MIN = 25.0 : PeriodInSBW_MAX = 1500.0
                PeriodOutSBW_MIN = 25.0 : PeriodOutSBW_MAX = 1500.0
                PeriodInFBW_MIN = 26.0 : PeriodInFBW_MAX = 1563.0
                PeriodOutFBW_MIN = 26.0 : PeriodOutFBW_MAX = 1563.0
                FinalSBW_MIN = 25.0 : FinalSBW_MAX = 1500.0
                FinalFBW_MIN = 26.0 : FinalFBW_MAX = 1563.0
                DaysInPeriod_MIN = 1 : DaysInPeriod_MAX = 1000
                FinalBodyFat_MIN = 10.0 : FinalBodyFat_MAX = 50.0
            ' Pregnancy, days since calving, calf birth weight, age at first calving and milk
            ' production are all pinned to 0-0. Milk composition keeps its 0-10 range.
            Case "Growing/Finishing"
                Age_MIN = 1.0 : Age_MAX = 240.0
                DaysPreg_MIN = 0 : DaysPreg_MAX = 0
                DaysSinceCalving_MIN = 0 : DaysSinceCalving_MAX = 0
                CalvingInterval_MIN = 0 : CalvingInterval_MAX = 60
                CBW_MIN = 0.0 : CBW_MAX = 0.0
                AOFC_MIN = 0.0 : AOFC_MAX = 0.0
                MilkProduction_MIN = 0.0 : MilkProduction_MAX = 0.0
                MilkFat_MIN = 0.0 : MilkFat_MAX = 10.0
                MilkProtein_MIN = 0.0 : MilkProtein_MAX = 10.0
                MilkLactose_MIN = 0.0 : MilkLactose_MAX = 10.0
                MeanSBW_MIN = 25.0 : MeanSBW_MAX = 1500.0
                MeanFBW_MIN = 26.0 : MeanFBW_MAX = 1563.0
                MatureSBW_MIN = 25.0 : MatureSBW_MAX = 1500.0
                MatureFBW_MIN = 26.0 : MatureFBW_MAX = 1563.0
                PeriodInSBW_MIN = 25.0 : PeriodInSBW_MAX = 1500.0
                PeriodOutSBW_MIN = 25.0 : PeriodOutSBW_MAX = 1500.0
                PeriodInFBW_MIN = 26.0 : PeriodInFBW_MAX = 1563.0
                PeriodOutFBW_MIN = 26.0 : PeriodOutFBW_MAX = 1563.0
                FinalSBW_MIN = 25.0 : FinalSBW_MAX = 1500.0
                FinalFBW_MIN = 26.0 : FinalFBW_MAX = 1563.0
                DaysInPeriod_MIN = 1 : DaysInPeriod_MAX = 1000
                FinalBodyFat_MIN = 10.0 : FinalBodyFat_MAX = 50.0
            ' Dual purpose animals use exactly the lactating cow bounds.
            Case "Dual Purpose"
                Age_MIN = 18.0 : Age_MAX = 240.0
                DaysPreg_MIN = 0 : DaysPreg_MAX = 290
                DaysSinceCalving_MIN = 0 : DaysSinceCalving_MAX = 730
                CalvingInterval_MIN = 9 : CalvingInterval_MAX = 60
                CBW_MIN = 20.0 : CBW_MAX = 75.0
                AOFC_MIN = 15.0 : AOFC_MAX = 72.0
                MilkProduction_MIN = 0.0 : MilkProduction_MAX = 200.0
                MilkFat_MIN = 0.0 : MilkFat_MAX = 10.0
                MilkProtein_MIN = 0.0 : MilkProtein_MAX = 10.0
                MilkLactose_MIN = 0.0 : MilkLactose_MAX = 10.0
                MeanSBW_MIN = 200.0 : MeanSBW_MAX = 1500.0
                MeanFBW_MIN = 208.0 : MeanFBW_MAX = 1563.0
                MatureSBW_MIN = 200.0 : MatureSBW_MAX = 1500.0
                MatureFBW_MIN = 208.0 : MatureFBW_MAX = 1563.0
                PeriodInSBW_MIN = 200.0 : PeriodInSBW_MAX = 1500.0
                PeriodOutSBW_MIN = 200.0 : PeriodOutSBW_MAX = 1500.0
                PeriodInFBW_MIN = 208.0 : PeriodInFBW_MAX = 1563.0
                PeriodOutFBW_MIN = 208.0 : PeriodOutFBW_MAX = 1563.0
                FinalSBW_MIN = 200.0 : FinalSBW_MAX = 1500.0
                FinalFBW_MIN = 208.0 : FinalFBW_MAX = 1563.0
                DaysInPeriod_MIN = 1 : DaysInPeriod_MAX = 1000
                FinalBodyFat_MIN = 10.0 : FinalBodyFat_MAX = 50.0
            ' All six sheep and goat types share one branch, whose values equal the lactating cow
            ' bounds, including the 200 SBW floor.
            Case "Lactating Sheep", "Dry Sheep", "Growing Sheep", "Lactating Goat", "Dry Goat", "Growing Goat"
                Age_MIN = 18.0 : Age_MAX = 240.0
                DaysPreg_MIN = 0 : DaysPreg_MAX = 290
                DaysSinceCalving_MIN = 0 : DaysSinceCalving_MAX = 730
                CalvingInterval_MIN = 9 : CalvingInterval_MAX = 60
                CBW_MIN = 20.0 : CBW_MAX = 75.0
                AOFC_MIN = 15.0 : AOFC_MAX = 72.0
                MilkProduction_MIN = 0.0 : MilkProduction_MAX = 200.0
                MilkFat_MIN = 0.0 : MilkFat_MAX = 10.0
                MilkProtein_MIN = 0.0 : MilkProtein_MAX = 10.0
                MilkLactose_MIN = 0.0 : MilkLactose_MAX = 10.0
                MeanSBW_MIN = 200.0 : MeanSBW_MAX = 1500.0
                MeanFBW_MIN = 208.0 : MeanFBW_MAX = 1563.0
                MatureSBW_MIN = 200.0 : MatureSBW_MAX = 1500.0
                MatureFBW_MIN = 208.0 : MatureFBW_MAX = 1563.0
                PeriodInSBW_MIN = 200.0 : PeriodInSBW_MAX = 1500.0
                PeriodOutSBW_MIN = 200.0 : PeriodOutSBW_MAX = 1500.0
                PeriodInFBW_MIN = 208.0 : PeriodInFBW_MAX = 1563.0
                PeriodOutFBW_MIN = 208.0 : PeriodOutFBW_MAX = 1563.0
                FinalSBW_MIN = 200.0 : FinalSBW_MAX = 1500.0
                FinalFBW_MIN = 208.0 : FinalFBW_MAX = 1563.0
                DaysInPeriod_MIN = 1 : DaysInPeriod_MAX = 1000
                FinalBodyFat_MIN = 10.0 : FinalBodyFat_MAX = 50.0
        End Select
    End Sub

#End Region

    ''' <summary>
    ''' Returns its results through the four ByRef arguments rather than a return value, so the
    ''' caller's variables are overwritten.
    ''' </summary>
    Public Sub Run_BeefMilk_Calculator(ByRef Exp_CBW As Single, ByRef Milk_Yield_BreedBased As Single, ByRef MilkFat As Single,
                                       ByRef MilkTrueProtein As Single)
        ' Must run first so the breed fields read below reflect the current inputs rather than
        ' stale values.
        Evaluate()

        Exp_CBW = _Breed_BirthWt
        Milk_Yield_BreedBased = MG.AgeAdjMilk
        MilkFat = _Breed_MilkFat
        ' True protein is the breed milk protein divided by 0.93. For example, 3.72 / 0.93 = 4.0.
        ' The Double literal makes the quotient a Double, so Option Strict requires the CSng
        ' conversion.
        MilkTrueProtein = CSng(_Breed_MilkProtein / 0.93)
    End Sub

    ''' <summary>
    ''' Copies the caller's list into a new list, so later changes to ROs do not reach
    ''' _RecipeOutputs. An empty list is ignored and the previous outputs are kept. Passing Nothing
    ''' throws when Count is read.
    ''' </summary>
    Public Sub Set_Ration_Outputs(ByVal ROs As List(Of RationOutput))
        If ROs.Count > 0 Then
            _RecipeOutputs = New List(Of RationOutput)(ROs)
        End If
    End Sub

    ''' <summary>
    ''' Replaces the first entry whose Output equals RO.Output while keeping its position. For [A,
    ''' B, C] with RO matching B at i = 1, the Insert gives [A, B, RO, C] and RemoveAt(1) gives [A,
    ''' RO, C]. Exit For stops after that first match. If nothing matches, RO is not added.
    ''' </summary>
    Public Sub Set_Ration_Output(ByVal RO As RationOutput)
        If _RecipeOutputs.Count > 0 Then
            For i = 0 To _RecipeOutputs.Count - 1
                If _RecipeOutputs(i).Output = RO.Output Then
                    _RecipeOutputs.Insert(i + 1, RO)
                    _RecipeOutputs.RemoveAt(i)
                    Exit For
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Works as an upsert keyed by FeedID. The old entry is removed before adding because Add
    ''' rejects a key that is already present.
    ''' </summary>
    Public Sub Set_Feed_Constraint(ByVal FC As OptimizerFeedConstraint)
        If _OptFCs.ContainsKey(FC.FeedID) Then
            _OptFCs.Remove(FC.FeedID)
            _OptFCs.Add(FC.FeedID, FC)
        Else
            _OptFCs.Add(FC.FeedID, FC)
        End If
    End Sub

    ''' <summary>
    ''' Merges into the existing constraints rather than replacing them, so feeds absent from OFCs
    ''' keep their constraints. Each value is stored under its own FeedID, not under its Hashtable
    ''' key. The CType throws if a value is not an OptimizerFeedConstraint.
    ''' </summary>
    Public Sub Set_Opt_Feed_Constraints(ByVal OFCs As Hashtable)
        If OFCs.Count > 0 Then
            For Each item In OFCs.Keys
                Set_Feed_Constraint(CType(OFCs(item), OptimizerFeedConstraint))
            Next
        End If
    End Sub

    ''' <summary>
    ''' An unknown FeedID leaves the constraints unchanged.
    ''' </summary>
    Public Sub Remove_Opt_Feed_Constraint(ByVal FeedID As String)
        If _OptFCs.ContainsKey(FeedID) Then
            _OptFCs.Remove(FeedID)
        End If
    End Sub

End Class

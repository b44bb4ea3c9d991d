''' <summary>
''' The inputs a new animal group of one animal type starts with (ProgramSettings holds one per
''' type, keyed by AnimalType). Weights are in kg, milk in kg/day and %, ages in months, hair depth
''' in cm and body fat in %. A new instance holds the program's own starting values for its type;
''' LoadUserSettings may then replace them with the user's saved defaults.
''' </summary>
Public Class clsCattleInputsDefaults

    Public Property AnimalType As String
    ''' <summary>
    ''' These initializers run before the constructor body, so each value set here stays unless
    ''' Set_Values or a Select branch below overwrites it; SolutionLevel, the BCS values,
    ''' DaysInPeriod and FinalBodyFat come out the same for every animal type.
    ''' </summary>
    Public Property SolutionLevel As String = "Level 2"
    Public Property Age As Single
    Public Property DaysPreg As Integer
    Public Property DaysSinceCalving As Integer
    Public Property CalvingInterval As Integer
    Public Property CBW As Single
    Public Property AOFC As Single
    Public Property MilkProduction As Single
    Public Property MilkFat As Single
    Public Property MilkProtein As Single
    Public Property MilkLactose As Single
    Public Property RelativeMilkProduction As Integer = 3
    ''' <summary>
    ''' The 5-point and 9-point scores are separate properties with no link between them here, so a
    ''' change to one default should be matched in the other.
    ''' </summary>
    Public Property BCS5 As Single = 3
    Public Property BCS9 As Single = 5
    Public Property Target_BCS9 As Single = 5
    Public Property Target_BCS5 As Single = 3
    Public Property DaysToReachTargetBCS As Integer = 100
    Public Property BreedType As String
    Public Property BreedingSystem As String = "Straightbred"
    Public Property Breed_1 As String
    Public Property Breed_2 As String
    Public Property Breed_3 As String
    Public Property Additive As String = "None"
    Public Property HairDepth As Single = 0.5
    Public Property CoatCondition As String = "Clean and Dry"
    Public Property Panting As String = "None"
    Public Property ScaleWeight As Boolean = False
    Public Property HowToComputeGain As String = "Use Target SWG"
    Public Property MeanSBW As Single
    Public Property MeanFBW As Single
    Public Property MatureSBW As Single
    Public Property MatureFBW As Single
    Public Property PeriodInSBW As Single
    Public Property PeriodOutSBW As Single
    Public Property PeriodInFBW As Single
    Public Property PeriodOutFBW As Single
    Public Property FinalSBW As Single
    Public Property FinalFBW As Single
    Public Property DaysInPeriod As Integer = 30
    ''' <summary>
    ''' Stays zero for every type except the four branches below that set it, and those branches
    ''' also switch HowToComputeGain to Use Inputted ADG.
    ''' </summary>
    Public Property ADG As Single = 0
    Public Property FinalBodyFat As Single = 28

    ''' <summary>
    ''' An AnimalType that matches no case gets the Lactating Dairy Cow values through Case Else,
    ''' yet keeps its own name in AnimalType.
    ''' </summary>
    Public Sub New(ByVal AnimalType As String)
        Me.AnimalType = AnimalType
        Select Case AnimalType
            Case "Lactating Dairy Cow"
                ' Positional arguments follow Set_Values: breed type, breed, age, days pregnant,
                ' days since calving, calving interval, CBW, AOFC, milk yield, fat, protein,
                ' lactose, current SBW, then mature SBW.
                Set_Values("Dairy", "Holstein", 48, 60, 120, 13, 43, 24, 35, 3.7, 3.1, 4.8, 650, 650)
            Case "Dry Cow"
                Set_Values("Dairy", "Holstein", 48, 250, 0, 13, 43, 24, 0, 0, 0, 0, 680, 650)
            Case "Replacement Heifer"
                Set_Values("Dairy", "Holstein", 12, 0, 0, 0, 43, 24, 0, 0, 0, 0, 330, 650)
                ' Set_Values leaves ADG and HowToComputeGain untouched, so these assignments are
                ' not undone by it.
                ADG = 0.8
                HowToComputeGain = "Use Inputted ADG"
            Case "Growing/Finishing"
                Set_Values("Beef", "Angus", 12, 0, 0, 0, 0, 0, 0, 0, 0, 0, 400, 600)
                ADG = 1.4
                HowToComputeGain = "Use Inputted ADG"
            Case "Lactating Beef Cow"
                Set_Values("Beef", "Angus", 48, 90, 60, 12, 31, 24, 8, 4, 3.4, 4.8, 550, 550)
            Case "Dual Purpose"
                Set_Values("Dairy x Beef", "Simmental", 48, 60, 120, 13, 39, 26, 15, 4, 3.4, 4.8, 600, 600)
            Case "Lactating Sheep"
                Set_Values("Dairy", "Sheep", 36, 0, 60, 12, 4, 14, 2, 6.5, 5.5, 4.8, 70, 70)
            Case "Dry Sheep"
                Set_Values("Dairy", "Sheep", 36, 100, 0, 12, 4, 14, 0, 0, 0, 0, 70, 70)
            Case "Growing Sheep"
                Set_Values("Beef", "Lamb", 4, 0, 0, 0, 0, 0, 0, 0, 0, 0, 30, 70)
                ADG = 0.25
                HowToComputeGain = "Use Inputted ADG"
            Case "Lactating Goat"
                Set_Values("Dairy", "Goat", 36, 0, 60, 12, 3.5, 14, 3, 3.5, 3.2, 4.5, 60, 60)
            Case "Dry Goat"
                Set_Values("Dairy", "Goat", 36, 100, 0, 12, 3.5, 14, 0, 0, 0, 0, 60, 60)
            Case "Growing Goat"
                Set_Values("Beef", "Kid", 4, 0, 0, 0, 0, 0, 0, 0, 0, 0, 25, 60)
                ADG = 0.15
                HowToComputeGain = "Use Inputted ADG"
            Case Else
                Set_Values("Dairy", "Holstein", 48, 60, 120, 13, 43, 24, 35, 3.7, 3.1, 4.8, 650, 650)
        End Select
    End Sub

    ''' <summary>
    ''' Fills the values that differ between the types. Fleshed weights are the shrunk weights over
    ''' 0.96, as the cattle class keeps them.
    ''' </summary>
    Private Sub Set_Values(ByVal BreedType As String, ByVal Breed As String, ByVal Age As Single, ByVal DaysPreg As Integer,
                           ByVal DaysSinceCalving As Integer, ByVal CalvingInterval As Integer, ByVal CBW As Single, ByVal AOFC As Single,
                           ByVal MilkProduction As Single, ByVal MilkFat As Single, ByVal MilkProtein As Single, ByVal MilkLactose As Single,
                           ByVal SBW As Single, ByVal MatureSBW As Single)
        Me.BreedType = BreedType
        ' All three breed slots get the same breed, which is consistent with the Straightbred
        ' default of BreedingSystem.
        Me.Breed_1 = Breed
        Me.Breed_2 = Breed
        Me.Breed_3 = Breed
        Me.Age = Age
        Me.DaysPreg = DaysPreg
        Me.DaysSinceCalving = DaysSinceCalving
        Me.CalvingInterval = CalvingInterval
        Me.CBW = CBW
        Me.AOFC = AOFC
        Me.MilkProduction = MilkProduction
        Me.MilkFat = MilkFat
        Me.MilkProtein = MilkProtein
        Me.MilkLactose = MilkLactose
        ' The starting weight fills the mean, period-in and period-out weights alike, so a new
        ' group begins with no weight change over the period, while FinalSBW is set to the mature
        ' weight.
        Me.MeanSBW = SBW
        Me.PeriodInSBW = SBW
        Me.PeriodOutSBW = SBW
        Me.FinalSBW = MatureSBW
        Me.MatureSBW = MatureSBW
        ' The F suffix keeps the division in Single. For the Replacement Heifer, 330 / 0.96 gives
        ' 343.75 for MeanFBW, and 650 / 0.96 gives about 677.08 for FinalFBW.
        Me.MeanFBW = SBW / 0.96F
        Me.PeriodInFBW = SBW / 0.96F
        Me.PeriodOutFBW = SBW / 0.96F
        Me.FinalFBW = MatureSBW / 0.96F
        Me.MatureFBW = MatureSBW / 0.96F
    End Sub

End Class

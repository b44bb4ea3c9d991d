' Holds one group of animals' feeding and performance inputs as public fields and keeps related
' values consistent as they are edited. Three constructors build a group from explicit values,
' from another group, or from a library clsCattle. Each copies fields one by one and rebuilds the
' amino-acid supplement list with new items. Edit_Value and Edit_Mulitple_Cattle_Values map
' display labels, including unit-suffixed variants, to fields, and only Edit_Value also recomputes
' linked values such as shrunk and full weight, the two BCS scales and period gain. Reading
' Target_SWG runs TargetWeightsAndGain, which blends breed settings, derives target weights by
' calving stage and writes period weights, days and ADG back into the object on every read.
Imports JALNENEX.Cattle_Class_Library

''' <summary>
''' All state is public and mutable, so code that sets fields directly skips the linked updates that
''' Edit_Value makes (for example a shrunk weight set this way leaves its full weight unchanged).
''' </summary>
Public Class Cattle_Group
    Public Name As String
    Public Location As String
    Public Recipe As String
    Public TotalDMFed As Single
    Public SolutionLevel As String
    Public LocationType As String
    Public FarmType As String
    Public NumAnimals As Integer
    Public DaysInCycle As Integer
    Public AnimalType As String
    Public Meat_Breed As Boolean
    ''' <summary>
    ''' Age in months; TargetWeightsAndGain turns it into days by multiplying by 30.4 and rounding,
    ''' and compares it with AOFC to count calvings.
    ''' </summary>
    Public Age As Single
    Public DaysPreg As Integer
    Public DaysSinceCalving As Integer
    ''' <summary>
    ''' Calving interval in months, the same unit as Age; a value of zero makes TargetWeightsAndGain
    ''' count no calvings at all, even for an animal older than AOFC.
    ''' </summary>
    Public CalvingInterval As Single
    Public CBW As Single
    ''' <summary>
    ''' Age at first calving in months; together with Age and DaysPreg it decides in
    ''' TargetWeightsAndGain whether the animal is handled as an open heifer, a pregnant heifer or a
    ''' cow.
    ''' </summary>
    Public AOFC As Single
    Public MilkProduction As Single
    Public MilkFat As Single
    Public MilkProtein As Single
    Public MilkLactose As Single
    Public IOFC_Calculation As String
    Public Actual_MilkProduction As Single
    Public Actual_MilkFat As Single
    Public Actual_MilkProtein As Single
    Public Actual_MilkLactose As Single
    ''' <summary>
    ''' Stored as a whole number, so Single values assigned here are rounded by Visual Basic's
    ''' narrowing conversion, which sends halves to the even number (2.5 becomes 2).
    ''' </summary>
    Public RelativeMilkProd As Integer
    ''' <summary>
    ''' The 1-9 and 1-5 scores are one value on two scales; Edit_Value keeps them linked through
    ''' BCS5 = (BCS9 + 1) / 2, but the constructors and Edit_Mulitple_Cattle_Values store each score
    ''' as given.
    ''' </summary>
    Public BCS9 As Single
    Public BCS5 As Single
    Public Target_BCS9 As Single
    Public Target_BCS5 As Single
    Public DaysToReachTargetBCS As Integer
    Public BreedType As String
    Public BreedingSystem As String
    ''' <summary>
    ''' A secondary or tertiary breed of "-" makes TargetWeightsAndGain reuse the primary breed's
    ''' settings in that slot; Edit_Value also fills an empty or "-" slot from the slot before it
    ''' when a cross is chosen.
    ''' </summary>
    Public Breed_1 As String
    Public Breed_2 As String
    Public Breed_3 As String
    Public Additive As String
    Public HairDepth As Single
    Public CoatCondition As String
    Public Panting As String
    Public Temp As Single
    Public Prev_Temp As Single
    Public RH As Single
    Public Prev_RH As Single
    Public Wind As Single
    Public Prev_Wind As Single
    Public HrsInSun As Single
    Public Prev_HrsInSun As Single
    Public StormExposure As Boolean
    Public MinNightTemp As Single
    Public HrsStanding As Single
    Public NumPositionChanges As Integer
    Public FlatDistance As Single
    Public SlopedDistance As Single
    Public MudDepth As Single
    Public Rainfall As Integer
    Public CleanWool As Integer
    ''' <summary>
    ''' When true, the conceptus weight is taken off the mean body weights before targets are
    ''' derived; TargetWeightsAndGain sets it to False for Growing/Finishing groups, so the flag
    ''' changes as a side effect of reading Target_SWG.
    ''' </summary>
    Public Scale_Weight As Boolean
    ''' <summary>
    ''' Edit_Value reduces any text to "Use Target SWG", "Use Inputted ADG" or "Use Period In/Out",
    ''' and TargetWeightsAndGain compares against those exact strings, so any other text falls into
    ''' its default branches.
    ''' </summary>
    Public HowToComputeGain As String
    ''' <summary>
    ''' Shrunk and full body weights come in pairs linked by SBW = 0.96 × FBW; a 480 kg shrunk
    ''' weight pairs with a 500 kg full weight.
    ''' </summary>
    Public MeanSBW As Single
    Public MeanFBW As Single
    Public MatureSBW As Single
    Public MatureFBW As Single
    Public PeriodDate_Start As Date
    Public PeriodDate_End As Date
    Public PeriodInSBW As Single
    Public PeriodOutSBW As Single
    Public PeriodInFBW As Single
    Public PeriodOutFBW As Single
    Public FinalSBW As Single
    Public FinalFBW As Single
    ''' <summary>
    ''' Whole days; TargetWeightsAndGain may overwrite it with the days left to reach the target, or
    ''' with 1 when gain comes from an inputted ADG.
    ''' </summary>
    Public DaysInPeriod As Integer
    ''' <summary>
    ''' Average daily gain in shrunk weight per day; depending on animal type and gain method it is
    ''' either kept as an input or recomputed from the period weights and DaysInPeriod.
    ''' </summary>
    Public ADG As Single
    Public FinalBodyFat As Single
    ''' <summary>
    ''' Holds a source name or the literal "None"; both constructors that take raw input and both
    ''' edit methods turn blank input into "None".
    ''' </summary>
    Public WaterSource As String
    Public Use_WaterSource As Boolean
    Public FeedingSheetNotes As String
    Public Notes As String

    Public FeedingSheet_By As Integer
    Public FeedingSheet_Amount As Integer
    Public FeedingSheet_perIntake As Integer
    Public FeedingSheet_Increment As Integer
    Public FeedingSheet_NumIncrements As Integer
    Public FeedingSheet_ForageRounding As Integer
    Public FeedingSheet_ConcentrateRounding As Integer
    Public FeedingSheet_MineralRounding As Integer
    Public FeedingSheet_CompositeRounding As Integer
    Public FeedingSheet_Font_Name As String
    Public FeedingSheet_Font_Size As Single
    Public FeedSheetNotes_IncludeInReport As Boolean
    Public Print_Feeding_Sheet_In_Spanish As Boolean

    Public MET_Desired_perMP As Single
    Public MET_Desired_g As Single
    Public MET_Desired_g_per_Mcal As Single
    Public LYS_Desired_perMP As Single
    Public LYS_Desired_g As Single
    Public LYS_Desired_g_per_Mcal As Single
    ''' <summary>
    ''' Each constructor gives the group its own new list of new clsAA_Supp_Fd objects built from
    ''' the source items' Name, Source, SourceID and Mill_ID, so the list itself is never shared
    ''' with the source.
    ''' </summary>
    Public AA_Supp_Fds As List(Of Cattle_Class_Library.clsAA_Supp_Fd)

    ''' <summary>
    ''' Written only by TargetWeightsAndGain, which clamps it to zero or more.
    ''' </summary>
    Private _Target_SWG As Single
    ''' <summary>
    ''' Each read reruns TargetWeightsAndGain before returning. Reading the value may therefore also
    ''' rewrite period weights, DaysInPeriod, ADG, Scale_Weight and the final or mature weights on
    ''' this object.
    ''' </summary>
    Public ReadOnly Property Target_SWG As Single
        Get
            TargetWeightsAndGain()
            Return _Target_SWG
        End Get
    End Property


    ''' <summary>
    ''' Stores each argument in the field of the same name; the methionine and lysine targets
    ''' default to zero and the supplement list to empty when omitted.
    ''' </summary>
    Public Sub New(ByVal Name As String, ByVal Location As String, ByVal Recipe As String, ByVal TotalDMFed As Single, ByVal SolutionLevel As String,
                   ByVal LocationType As String, ByVal FarmType As String, ByVal NumAnimals As Integer, ByVal DaysInCycle As Integer, ByVal AnimalType As String,
                   ByVal Meat_Breed As Boolean, ByVal Age As Single, ByVal DaysPreg As Integer, ByVal DaysSinceCalving As Integer, ByVal CalvingInterval As Integer,
                   ByVal CBW As Single, ByVal AOFC As Single, ByVal MilkProduction As Single, ByVal MilkFat As Single, ByVal MilkProtein As Single,
                   ByVal MilkLactose As Single, ByVal IOFC_Calculation As String, ByVal Actual_MilkProduction As Single, ByVal Actual_MilkFat As Single,
                   ByVal Actual_MilkProtein As Single, ByVal Actual_MilkLactose As Single, ByVal RelativeMilkProd As Single, ByVal BCS9 As Single, ByVal BCS5 As Single,
                   ByVal Target_BCS9 As Single, ByVal Target_BCS5 As Single, ByVal DaysToReachTargetBCS As Integer, ByVal BreedType As String, ByVal BreedingSystem As String,
                   ByVal Breed_1 As String, ByVal Breed_2 As String, ByVal Breed_3 As String, ByVal Additive As String, ByVal HairDepth As Single, ByVal CoatCondition As String,
                   ByVal Panting As String, ByVal Temp As Single, ByVal Prev_Temp As Single, ByVal RH As Single, ByVal Prev_RH As Single, ByVal Wind As Single,
                   ByVal Prev_Wind As Single, ByVal HrsInSun As Single, ByVal Prev_HrsInSun As Single, ByVal StormExposure As Boolean, ByVal MinNightTemp As Single,
                   ByVal HrsStanding As Single, ByVal NumPositionChanges As Integer, ByVal FlatDistance As Single, ByVal SlopedDistance As Single, ByVal MudDepth As Single,
                   ByVal Rainfall As Integer, ByVal CleanWool As Integer, ByVal Scale_Weight As Boolean, ByVal HowToComputeGain As String, ByVal MeanSBW As Single, ByVal MeanFBW As Single,
                   ByVal MatureSBW As Single, ByVal MatureFBW As Single, ByVal PeriodDate_Start As Date, ByVal PeriodDate_End As Date, ByVal PeriodInSBW As Single,
                   ByVal PeriodInFBW As Single, ByVal PeriodOutSBW As Single, ByVal PeriodOutFBW As Single, ByVal FinalSBW As Single, ByVal FinalFBW As Single, ByVal DaysInPeriod As Integer,
                   ByVal ADG As Single, ByVal FinalBodyFat As Single, ByVal WaterSource As String, ByVal Use_WaterSource As Boolean, ByVal FeedingSheetNotes As String, ByVal Notes As String,
                   ByVal FeedingSheet_By As Integer, ByVal FeedingSheet_Amount As Integer, ByVal FeedingSheet_perIntake As Integer, ByVal FeedingSheet_Increment As Integer, ByVal FeedingSheet_NumIncrements As Integer,
                   ByVal FeedingSheet_ForageRounding As Integer, ByVal FeedingSheet_ConcentrateRounding As Integer,
                   ByVal FeedingSheet_MineralRounding As Integer, ByVal FeedingSheet_CompositeRounding As Integer, ByVal FeedingSheet_Font_Name As String,
                   ByVal FeedingSheet_Font_Size As Single, ByVal FeedSheetNotes_IncludeInReport As Boolean, ByVal Print_Feeding_Sheet_In_Spanish As Boolean,
                   Optional ByVal MET_Desired_perMP As Single = 0, Optional ByVal MET_Desired_g As Single = 0, Optional ByVal MET_Desired_g_per_Mcal As Single = 0, Optional ByVal LYS_Desired_perMP As Single = 0, Optional ByVal LYS_Desired_g As Single = 0,
                   Optional ByVal LYS_Desired_g_per_Mcal As Single = 0, Optional ByVal AA_Supp_Fds As List(Of Cattle_Class_Library.clsAA_Supp_Fd) = Nothing)
        Me.Name = Name
        Me.Location = Location
        Me.Recipe = Recipe
        Me.TotalDMFed = TotalDMFed
        Me.SolutionLevel = SolutionLevel
        Me.LocationType = LocationType
        Me.FarmType = FarmType
        Me.NumAnimals = NumAnimals
        Me.DaysInCycle = DaysInCycle
        Me.AnimalType = AnimalType
        Me.Meat_Breed = Meat_Breed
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
        Me.IOFC_Calculation = IOFC_Calculation
        Me.Actual_MilkProduction = Actual_MilkProduction
        Me.Actual_MilkFat = Actual_MilkFat
        Me.Actual_MilkProtein = Actual_MilkProtein
        Me.Actual_MilkLactose = Actual_MilkLactose
        ' The parameter is Single but the field is Integer, so a fractional relative milk
        ' production is rounded here.
        Me.RelativeMilkProd = RelativeMilkProd
        Me.BCS9 = BCS9
        Me.BCS5 = BCS5
        Me.Target_BCS9 = Target_BCS9
        Me.Target_BCS5 = Target_BCS5
        Me.DaysToReachTargetBCS = DaysToReachTargetBCS
        Me.BreedType = BreedType
        Me.BreedingSystem = BreedingSystem
        Me.Breed_1 = Breed_1
        Me.Breed_2 = Breed_2
        Me.Breed_3 = Breed_3
        Me.Additive = Additive
        Me.HairDepth = HairDepth
        Me.CoatCondition = CoatCondition
        Me.Panting = Panting
        Me.Temp = Temp
        Me.Prev_Temp = Prev_Temp
        Me.RH = RH
        Me.Prev_RH = Prev_RH
        Me.Wind = Wind
        Me.Prev_Wind = Prev_Wind
        Me.HrsInSun = HrsInSun
        Me.Prev_HrsInSun = Prev_HrsInSun
        Me.StormExposure = StormExposure
        Me.MinNightTemp = MinNightTemp
        Me.HrsStanding = HrsStanding
        Me.NumPositionChanges = NumPositionChanges
        Me.FlatDistance = FlatDistance
        Me.SlopedDistance = SlopedDistance
        Me.MudDepth = MudDepth
        Me.Rainfall = Rainfall
        Me.CleanWool = CleanWool
        Me.Scale_Weight = Scale_Weight
        Me.HowToComputeGain = HowToComputeGain
        Me.DaysInPeriod = DaysInPeriod
        Me.MeanSBW = MeanSBW
        Me.MeanFBW = MeanFBW
        Me.MatureSBW = MatureSBW
        Me.MatureFBW = MatureFBW
        Me.PeriodDate_Start = PeriodDate_Start
        Me.PeriodDate_End = PeriodDate_End
        Me.PeriodInSBW = PeriodInSBW
        Me.PeriodInFBW = PeriodInFBW
        Me.PeriodOutSBW = PeriodOutSBW
        Me.PeriodOutFBW = PeriodOutFBW
        Me.FinalSBW = FinalSBW
        Me.FinalFBW = FinalFBW
        Me.ADG = ADG
        Me.FinalBodyFat = FinalBodyFat
        ' Nothing, blank or whitespace-only text and "None" all end up stored as "None", so the
        ' field holds either a source name or that one sentinel.
        If Not (WaterSource = "None" Or Trim(WaterSource) = "") Then
            Me.WaterSource = WaterSource
        Else
            Me.WaterSource = "None"
        End If
        Me.Use_WaterSource = Use_WaterSource
        Me.FeedingSheetNotes = FeedingSheetNotes
        Me.Notes = Notes
        Me.FeedingSheet_By = FeedingSheet_By
        Me.FeedingSheet_Amount = FeedingSheet_Amount
        Me.FeedingSheet_perIntake = FeedingSheet_perIntake
        Me.FeedingSheet_Increment = FeedingSheet_Increment
        Me.FeedingSheet_NumIncrements = FeedingSheet_NumIncrements
        Me.FeedingSheet_ForageRounding = FeedingSheet_ForageRounding
        Me.FeedingSheet_ConcentrateRounding = FeedingSheet_ConcentrateRounding
        Me.FeedingSheet_MineralRounding = FeedingSheet_MineralRounding
        Me.FeedingSheet_CompositeRounding = FeedingSheet_CompositeRounding
        Me.FeedingSheet_Font_Name = FeedingSheet_Font_Name
        Me.FeedingSheet_Font_Size = FeedingSheet_Font_Size
        Me.FeedSheetNotes_IncludeInReport = FeedSheetNotes_IncludeInReport
        Me.Print_Feeding_Sheet_In_Spanish = Print_Feeding_Sheet_In_Spanish
        Me.MET_Desired_perMP = MET_Desired_perMP
        Me.MET_Desired_g = MET_Desired_g
        Me.MET_Desired_g_per_Mcal = MET_Desired_g_per_Mcal
        Me.LYS_Desired_perMP = LYS_Desired_perMP
        Me.LYS_Desired_g = LYS_Desired_g
        Me.LYS_Desired_g_per_Mcal = LYS_Desired_g_per_Mcal
        ' A fresh list is built even when the argument is Nothing or empty, so AA_Supp_Fds is
        ' never Nothing after construction and the copy constructor can call Count on it.
        Me.AA_Supp_Fds = New List(Of Cattle_Class_Library.clsAA_Supp_Fd)
        If Not IsNothing(AA_Supp_Fds) Then
            If AA_Supp_Fds.Count > 0 Then
                For ix As Integer = 0 To AA_Supp_Fds.Count - 1
                    Me.AA_Supp_Fds.Add(New Cattle_Class_Library.clsAA_Supp_Fd(AA_Supp_Fds(ix).Name, AA_Supp_Fds(ix).Source, AA_Supp_Fds(ix).SourceID, AA_Supp_Fds(ix).Mill_ID))
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies every field from another group; a non-empty NewName or newLocation replaces the
    ''' copied name or location, so passing "" keeps the original.
    ''' </summary>
    Public Sub New(ByVal ExistingCattle As Cattle_Group, Optional ByVal NewName As String = "", Optional ByVal newLocation As String = "")
        With ExistingCattle
            If NewName = "" Then
                Me.Name = .Name
            Else
                Me.Name = NewName
            End If
            If newLocation = "" Then
                Me.Location = .Location
            Else
                Me.Location = newLocation
            End If
            Me.Recipe = .Recipe
            Me.TotalDMFed = .TotalDMFed
            Me.SolutionLevel = .SolutionLevel
            Me.LocationType = .LocationType
            Me.FarmType = .FarmType
            Me.NumAnimals = .NumAnimals
            Me.DaysInCycle = .DaysInCycle
            Me.AnimalType = .AnimalType
            Me.Meat_Breed = .Meat_Breed
            Me.Age = .Age
            Me.DaysPreg = .DaysPreg
            Me.DaysSinceCalving = .DaysSinceCalving
            Me.CalvingInterval = .CalvingInterval
            Me.CBW = .CBW
            Me.AOFC = .AOFC
            Me.MilkProduction = .MilkProduction
            Me.MilkFat = .MilkFat
            Me.MilkProtein = .MilkProtein
            Me.MilkLactose = .MilkLactose
            Me.IOFC_Calculation = .IOFC_Calculation
            Me.Actual_MilkProduction = .Actual_MilkProduction
            Me.Actual_MilkFat = .Actual_MilkFat
            Me.Actual_MilkProtein = .Actual_MilkProtein
            Me.Actual_MilkLactose = .Actual_MilkLactose
            Me.RelativeMilkProd = .RelativeMilkProd
            Me.BCS9 = .BCS9
            Me.BCS5 = .BCS5
            Me.Target_BCS9 = .Target_BCS9
            Me.Target_BCS5 = .Target_BCS5
            Me.DaysToReachTargetBCS = .DaysToReachTargetBCS
            Me.BreedType = .BreedType
            Me.BreedingSystem = .BreedingSystem
            Me.Breed_1 = .Breed_1
            Me.Breed_2 = .Breed_2
            Me.Breed_3 = .Breed_3
            Me.Additive = .Additive
            Me.HairDepth = .HairDepth
            Me.CoatCondition = .CoatCondition
            Me.Panting = .Panting
            Me.Temp = .Temp
            Me.Prev_Temp = .Prev_Temp
            Me.RH = .RH
            Me.Prev_RH = .Prev_RH
            Me.Wind = .Wind
            Me.Prev_Wind = .Prev_Wind
            Me.HrsInSun = .HrsInSun
            Me.Prev_HrsInSun = .Prev_HrsInSun
            Me.StormExposure = .StormExposure
            Me.MinNightTemp = .MinNightTemp
            Me.HrsStanding = .HrsStanding
            Me.NumPositionChanges = .NumPositionChanges
            Me.FlatDistance = .FlatDistance
            Me.SlopedDistance = .SlopedDistance
            Me.MudDepth = .MudDepth
            Me.Rainfall = .Rainfall
            Me.CleanWool = .CleanWool
            Me.Scale_Weight = .Scale_Weight
            Me.HowToComputeGain = .HowToComputeGain
            Me.DaysInPeriod = .DaysInPeriod
            Me.MeanSBW = .MeanSBW
            Me.MeanFBW = .MeanFBW
            Me.MatureSBW = .MatureSBW
            Me.MatureFBW = .MatureFBW
            Me.PeriodDate_Start = .PeriodDate_Start
            Me.PeriodDate_End = .PeriodDate_End
            Me.PeriodInSBW = .PeriodInSBW
            Me.PeriodInFBW = .PeriodInFBW
            Me.PeriodOutSBW = .PeriodOutSBW
            Me.PeriodOutFBW = .PeriodOutFBW
            Me.FinalSBW = .FinalSBW
            Me.FinalFBW = .FinalFBW
            Me.ADG = .ADG
            Me.FinalBodyFat = .FinalBodyFat
            ' Copied without the blank-to-"None" step that the other two constructors apply.
            Me.WaterSource = .WaterSource
            Me.Use_WaterSource = .Use_WaterSource
            Me.FeedingSheetNotes = .FeedingSheetNotes
            Me.Notes = .Notes
            Me.FeedingSheet_By = .FeedingSheet_By
            Me.FeedingSheet_Amount = .FeedingSheet_Amount
            Me.FeedingSheet_perIntake = .FeedingSheet_perIntake
            Me.FeedingSheet_Increment = .FeedingSheet_Increment
            Me.FeedingSheet_NumIncrements = .FeedingSheet_NumIncrements
            Me.FeedingSheet_ForageRounding = .FeedingSheet_ForageRounding
            Me.FeedingSheet_ConcentrateRounding = .FeedingSheet_ConcentrateRounding
            Me.FeedingSheet_MineralRounding = .FeedingSheet_MineralRounding
            Me.FeedingSheet_CompositeRounding = .FeedingSheet_CompositeRounding
            Me.FeedingSheet_Font_Name = .FeedingSheet_Font_Name
            Me.FeedingSheet_Font_Size = .FeedingSheet_Font_Size
            Me.FeedSheetNotes_IncludeInReport = .FeedSheetNotes_IncludeInReport
            Me.Print_Feeding_Sheet_In_Spanish = .Print_Feeding_Sheet_In_Spanish
            Me.MET_Desired_perMP = .MET_Desired_perMP
            Me.MET_Desired_g = .MET_Desired_g
            Me.MET_Desired_g_per_Mcal = .MET_Desired_g_per_Mcal
            Me.LYS_Desired_perMP = .LYS_Desired_perMP
            Me.LYS_Desired_g = .LYS_Desired_g
            Me.LYS_Desired_g_per_Mcal = .LYS_Desired_g_per_Mcal
            Me.AA_Supp_Fds = New List(Of Cattle_Class_Library.clsAA_Supp_Fd)
            ' Reads Count on the source's list, which every constructor here creates; the new
            ' group receives its own list of newly constructed items.
            If .AA_Supp_Fds.Count > 0 Then
                For ix As Integer = 0 To .AA_Supp_Fds.Count - 1
                    Me.AA_Supp_Fds.Add(New Cattle_Class_Library.clsAA_Supp_Fd(.AA_Supp_Fds(ix).Name, .AA_Supp_Fds(ix).Source, .AA_Supp_Fds(ix).SourceID, .AA_Supp_Fds(ix).Mill_ID))
                Next
            End If
        End With
    End Sub

    ''' <summary>
    ''' Builds a group from a library clsCattle and flattens its object-valued members to names: the
    ''' ration's recipe is stored by its name and the water source object by its name.
    ''' </summary>
    Public Sub New(ByVal ExistingCattle As Cattle_Class_Library.clsCattle, Optional ByVal NewName As String = "", Optional ByVal newLocation As String = "")
        With ExistingCattle
            If NewName = "" Then
                Me.Name = .Name
            Else
                Me.Name = NewName
            End If
            If newLocation = "" Then
                Me.Location = .Location
            Else
                Me.Location = newLocation
            End If
            ' When the ration has no recipe, Recipe is stored as an empty string rather than
            ' Nothing.
            If Not IsNothing(.Ration.Recipe) Then
                Me.Recipe = .Ration.Recipe.Name
            Else
                Me.Recipe = ""
            End If
            Me.TotalDMFed = .TotalDMFed
            Me.SolutionLevel = .SolutionLevel
            Me.LocationType = .LocationType
            Me.FarmType = .FarmType
            Me.NumAnimals = .NumAnimals
            Me.DaysInCycle = .DaysInCycle
            Me.AnimalType = .AnimalType
            Me.Meat_Breed = .Meat_Breed
            Me.Age = .Age
            Me.DaysPreg = .DaysPreg
            Me.DaysSinceCalving = .DaysSinceCalving
            Me.CalvingInterval = .CalvingInterval
            Me.CBW = .CBW
            Me.AOFC = .AOFC
            Me.MilkProduction = .MilkProduction
            Me.MilkFat = .MilkFat
            Me.MilkProtein = .MilkProtein
            Me.MilkLactose = .MilkLactose
            Me.IOFC_Calculation = .IOFC_Calculation
            Me.Actual_MilkProduction = .Actual_MilkProduction
            Me.Actual_MilkFat = .Actual_MilkFat
            Me.Actual_MilkProtein = .Actual_MilkProtein
            Me.Actual_MilkLactose = .Actual_MilkLactose
            Me.RelativeMilkProd = .RelativeMilkProd
            Me.BCS9 = .BCS9
            Me.BCS5 = .BCS5
            Me.Target_BCS9 = .Target_BCS9
            Me.Target_BCS5 = .Target_BCS5
            Me.DaysToReachTargetBCS = .DaysToReachTargetBCS
            Me.BreedType = .BreedType
            Me.BreedingSystem = .BreedingSystem
            Me.Breed_1 = .Breed_1
            Me.Breed_2 = .Breed_2
            Me.Breed_3 = .Breed_3
            Me.Additive = .Additive
            Me.HairDepth = .HairDepth
            Me.CoatCondition = .CoatCondition
            Me.Panting = .Panting
            Me.Temp = .Temp
            Me.Prev_Temp = .Prev_Temp
            Me.RH = .RH
            Me.Prev_RH = .Prev_RH
            Me.Wind = .Wind
            Me.Prev_Wind = .Prev_Wind
            Me.HrsInSun = .HrsInSun
            Me.Prev_HrsInSun = .Prev_HrsInSun
            Me.StormExposure = .StormExposure
            Me.MinNightTemp = .MinNightTemp
            Me.HrsStanding = .HrsStanding
            Me.NumPositionChanges = .NumPositionChanges
            Me.FlatDistance = .FlatDistance
            Me.SlopedDistance = .SlopedDistance
            Me.MudDepth = .MudDepth
            Me.Rainfall = .Rainfall
            Me.CleanWool = .CleanWool
            Me.Scale_Weight = .Scale_Weight
            Me.HowToComputeGain = .HowToComputeGain
            Me.DaysInPeriod = .DaysInPeriod
            Me.MeanSBW = .MeanSBW
            Me.MeanFBW = .MeanFBW
            Me.MatureSBW = .MatureSBW
            Me.MatureFBW = .MatureFBW
            Me.PeriodDate_Start = .PeriodDate_Start
            Me.PeriodDate_End = .PeriodDate_End
            Me.PeriodInSBW = .PeriodInSBW
            Me.PeriodInFBW = .PeriodInFBW
            Me.PeriodOutSBW = .PeriodOutSBW
            Me.PeriodOutFBW = .PeriodOutFBW
            Me.FinalSBW = .FinalSBW
            Me.FinalFBW = .FinalFBW
            Me.ADG = .ADG
            Me.FinalBodyFat = .FinalBodyFat
            ' A missing water source object is stored as "None", the same sentinel the other
            ' constructors use.
            If Not IsNothing(.WaterSource) Then
                Me.WaterSource = .WaterSource.Name
            Else
                Me.WaterSource = "None"
            End If
            Me.Use_WaterSource = .Use_WaterSource
            Me.FeedingSheetNotes = .FeedingSheetNotes
            Me.Notes = .Notes
            Me.FeedingSheet_By = .FeedingSheet_By
            Me.FeedingSheet_Amount = .FeedingSheet_Amount
            Me.FeedingSheet_perIntake = .FeedingSheet_perIntake
            Me.FeedingSheet_Increment = .FeedingSheet_Increment
            Me.FeedingSheet_NumIncrements = .FeedingSheet_NumIncrements
            Me.FeedingSheet_ForageRounding = .FeedingSheet_ForageRounding
            Me.FeedingSheet_ConcentrateRounding = .FeedingSheet_ConcentrateRounding
            Me.FeedingSheet_MineralRounding = .FeedingSheet_MineralRounding
            Me.FeedingSheet_CompositeRounding = .FeedingSheet_CompositeRounding
            Me.FeedingSheet_Font_Name = .FeedingSheet_Font_Name
            Me.FeedingSheet_Font_Size = .FeedingSheet_Font_Size
            Me.FeedSheetNotes_IncludeInReport = .FeedSheetNotes_IncludeInReport
            Me.Print_Feeding_Sheet_In_Spanish = .Print_Feeding_Sheet_In_Spanish
            Me.MET_Desired_perMP = .MET_Desired_perMP
            Me.MET_Desired_g = .MET_Desired_g
            Me.MET_Desired_g_per_Mcal = .MET_Desired_g_per_Mcal
            Me.LYS_Desired_perMP = .LYS_Desired_perMP
            Me.LYS_Desired_g = .LYS_Desired_g
            Me.LYS_Desired_g_per_Mcal = .LYS_Desired_g_per_Mcal
            Me.AA_Supp_Fds = New List(Of Cattle_Class_Library.clsAA_Supp_Fd)
            ' The library object's supplement items are rebuilt as new instances, as in the other
            ' constructors.
            If .AA_Supp_Fds.Count > 0 Then
                For ix As Integer = 0 To .AA_Supp_Fds.Count - 1
                    Me.AA_Supp_Fds.Add(New Cattle_Class_Library.clsAA_Supp_Fd(.AA_Supp_Fds(ix).Name, .AA_Supp_Fds(ix).Source, .AA_Supp_Fds(ix).SourceID, .AA_Supp_Fds(ix).Mill_ID))
                Next
            End If
        End With

    End Sub

    ''' <summary>
    ''' Builds the hash from the text of a fixed subset of fields, mostly the animal and breed
    ''' inputs. Recipe, TotalDMFed, weather, activity, body weight, period and feeding-sheet fields
    ''' do not affect it. Because every field is public and mutable, the hash changes whenever one
    ''' of the included fields is edited.
    ''' </summary>
    Public Overrides Function GetHashCode() As Integer
        Dim stHashString As New System.Text.StringBuilder
        stHashString.Append(Name)
        stHashString.Append(Location)
        stHashString.Append(SolutionLevel)
        stHashString.Append(LocationType)
        stHashString.Append(FarmType)
        ' CStr formats numbers with the current culture, so the same values can produce a
        ' different string, and hash, under another number format.
        stHashString.Append(CStr(NumAnimals))
        stHashString.Append(CStr(DaysInCycle))
        stHashString.Append(AnimalType)
        stHashString.Append(CStr(Age))
        stHashString.Append(CStr(DaysPreg))
        stHashString.Append(CStr(DaysSinceCalving))
        stHashString.Append(CStr(CalvingInterval))
        stHashString.Append(CStr(CBW))
        stHashString.Append(CStr(AOFC))
        stHashString.Append(CStr(MilkProduction))
        stHashString.Append(CStr(MilkFat))
        stHashString.Append(CStr(MilkProtein))
        stHashString.Append(CStr(MilkLactose))
        stHashString.Append(CStr(RelativeMilkProd))
        stHashString.Append(CStr(BCS9))
        stHashString.Append(CStr(BCS5))
        stHashString.Append(CStr(Target_BCS9))
        stHashString.Append(CStr(Target_BCS5))
        stHashString.Append(CStr(DaysToReachTargetBCS))
        stHashString.Append(BreedType)
        stHashString.Append(BreedingSystem)
        stHashString.Append(Breed_1)
        stHashString.Append(Breed_2)
        stHashString.Append(Breed_3)
        stHashString.Append(Additive)
        stHashString.Append(CStr(HairDepth))
        stHashString.Append(CoatCondition)
        stHashString.Append(Panting)
        stHashString.Append(CStr(Scale_Weight))
        stHashString.Append(HowToComputeGain)
        ' Fields are appended with no separator between them, and a Nothing string adds no text.
        Return stHashString.ToString.GetHashCode
    End Function

    ''' <summary>
    ''' Sets one field from a display label and returns "OK". Labels that differ only by unit suffix
    ''' (kg or lbs, cm or in) map to the same field, and no unit conversion happens here. An
    ''' unrecognised label changes nothing and still returns "OK". Some labels also recompute linked
    ''' fields, and the gain-method label reads AnimalType, so Animal Type has to be set before the
    ''' gain method for the normalised result to fit the animal.
    ''' </summary>
    Public Function Edit_Value(ByVal Variable As String, ByVal Value As Object) As String

        Try
            Select Case Variable
                Case "Name"
                    ' Assignments rely on late-bound conversion from Object; text that cannot
                    ' convert to the field's type throws, and the Catch below rewraps the error.
                    Name = Value
                Case "Barn/Lot", "Location"
                    Location = Value
                Case "Recipe"
                    Recipe = Value
                Case "TotalDMFed"
                    TotalDMFed = Value
                Case "Animal Type"
                    AnimalType = Value
                Case "Meat_Breed", "Meat Breed"
                    Meat_Breed = Value
                Case "Number of Animals"
                    NumAnimals = Value
                Case "Days In Cycle"
                    DaysInCycle = Value
                Case "Age (months)"
                    Age = Value
                Case "Days Pregnant"
                    DaysPreg = Value
                Case "Days Since Calving"
                    DaysSinceCalving = Value
                Case "Calving Interval"
                    CalvingInterval = Value
                Case "Calf Birth Weight (kg)", "Calf Birth Weight (lbs)", "Calf Birth Weight"
                    CBW = Value
                Case "Age At First Calving (months)", "AOFC", "Age of First Calving (months)", "Age of First Calving"
                    AOFC = Value
                Case "Milk Production (kg/day)", "Milk Production (lbs/day)", "Milk Production"
                    MilkProduction = Value
                Case "Milk Fat"
                    MilkFat = Value
                Case "Milk True Protein", "Milk Protein"
                    MilkProtein = Value
                Case "Milk Lactose"
                    MilkLactose = Value
                Case "IOFC Calculation", "IOFC_Calculation"
                    IOFC_Calculation = Value
                Case "Actual Milk Production (kg/day)", "Actual_Milk Production (lbs/day)"
                    Actual_MilkProduction = Value
                Case "Actual Milk Fat"
                    Actual_MilkFat = Value
                Case "Actual Milk True Protein"
                    Actual_MilkProtein = Value
                Case "Actual Milk Lactose"
                    Actual_MilkLactose = Value
                Case "Relative Milk Production"
                    ' CSng followed by an implicit narrowing into the Integer field, so 3.6 is
                    ' stored as 4.
                    RelativeMilkProd = CSng(Value)
                Case "BCS (1-9)"
                    BCS9 = Value
                    ' Keeps the two scales in step: 7 on the 1-9 scale gives (7 + 1) / 2 = 4 on
                    ' the 1-5 scale.
                    BCS5 = (BCS9 + 1) / 2
                Case "BCS (1-5)"
                    BCS5 = Value
                    ' Inverse mapping: 3.5 on the 1-5 scale gives 3.5 × 2 - 1 = 6 on the 1-9
                    ' scale.
                    BCS9 = (BCS5 * 2) - 1
                Case "Target BCS (1-9)"
                    Target_BCS9 = Value
                    ' Target scores follow the same linear mapping as the current scores.
                    Target_BCS5 = (Target_BCS9 + 1) / 2
                Case "Target BCS (1-5)"
                    Target_BCS5 = Value
                    Target_BCS9 = (Target_BCS5 * 2) - 1
                Case "Days To Reach Target BCS"
                    ' DaysToReachTargetBCS is an Integer field, so the Single is rounded to whole
                    ' days.
                    DaysToReachTargetBCS = CSng(Value)
                Case "Breed Type"
                    BreedType = Value
                Case "Breeding System"
                    BreedingSystem = Value
                    ' A cross needs its breed slots filled. An empty or "-" secondary breed copies
                    ' the primary, and for a three-way cross an empty or "-" tertiary copies the
                    ' secondary, which may itself have just been copied. A primary breed given
                    ' alone therefore ends up in all three slots. Straightbred leaves the slots
                    ' untouched.
                    Select Case BreedingSystem
                        Case "Straightbred"
                        Case "2-Way Cross"
                            If Breed_2 = "-" Or Breed_2 = "" Then Breed_2 = Breed_1
                        Case "3-Way Cross"
                            If Breed_2 = "-" Or Breed_2 = "" Then Breed_2 = Breed_1
                            If Breed_3 = "-" Or Breed_3 = "" Then Breed_3 = Breed_2
                    End Select
                Case "Primary Breed"
                    Breed_1 = Value
                Case "Secondary Breed"
                    Breed_2 = Value
                Case "Tertiary Breed"
                    Breed_3 = Value
                Case "Additive"
                    Additive = Value
                Case "Hair Depth (cm)", "Hair Depth (in)", "Hair Depth (mm)"
                    HairDepth = Value
                Case "Coat Condition"
                    CoatCondition = Value
                Case "Panting"
                    Panting = Value
                Case "Temperature (deg. C)", "Temperature (deg. F)"
                    Temp = Value
                Case "Previous Temperature (deg. C)", "Previous Temperature (deg. F)"
                    Prev_Temp = Value
                Case "Relative Humidity"
                    RH = Value
                Case "Previous Relative Humidity"
                    Prev_RH = Value
                Case "Wind Speed (kph)", "Wind Speed (mph)"
                    Wind = Value
                Case "Previous Wind Speed (kph)", "Previous Wind Speed (mph)"
                    Prev_Wind = Value
                Case "Hours in Sun"
                    HrsInSun = Value
                Case "Previous Hours in Sun"
                    Prev_HrsInSun = Value
                Case "Storm Exposure?"
                    StormExposure = Value
                Case "Minimum Night Temperature (deg. C)", "Minimum Night Temperature (deg. F)"
                    MinNightTemp = Value
                Case "Hours Standing"
                    ' HrsStanding is a Single, but the value passes through CInt, so hours are
                    ' rounded to whole numbers with halves going to even (6.5 becomes 6).
                    HrsStanding = CInt(Value)
                Case "Number of Position Changes"
                    ' NumPositionChanges is an Integer field, so the CSng result is rounded on
                    ' assignment.
                    NumPositionChanges = CSng(Value)
                Case "Flat Distance Walked (m)", "Flat Distance Walked (ft)"
                    FlatDistance = Value
                Case "Sloped Distance Walked (m)", "Sloped Distance Walked (ft)"
                    SlopedDistance = Value
                Case "Mud Depth (cm)", "Mud Depth (in)"
                    MudDepth = Value
                Case "Rainfall (mm)", "Rainfall"
                    Rainfall = Value
                Case "CleanWool (g/yr)", "CleanWool", "Clean Wool (g/yr)", "Clean Wool"
                    CleanWool = Value
                Case "Scale Weight?"
                    Scale_Weight = Value
                Case "How To Compute Gain?"
                    HowToComputeGain = Value

                    ' Normalises free text to a method name, testing "SWG" before "ADG". Text
                    ' containing SWG becomes "Use Target SWG" for every type except
                    ' Growing/Finishing, which gets "Use Inputted ADG". Text with neither word
                    ' picks period in/out weights for heifers and growing animals and inputted ADG
                    ' for all others. Because the result depends on AnimalType at the time of the
                    ' edit, set the animal type first.
                    If InStr(HowToComputeGain, "SWG") > 0 Then
                        If AnimalType <> "Growing/Finishing" Then
                            HowToComputeGain = "Use Target SWG"
                        Else
                            HowToComputeGain = "Use Inputted ADG"
                        End If
                    ElseIf InStr(HowToComputeGain, "ADG") > 0 Then
                        HowToComputeGain = "Use Inputted ADG"
                    Else
                        Select Case AnimalType
                            Case "Replacement Heifer", "Growing/Finishing"
                                HowToComputeGain = "Use Period In/Out"
                            Case Else
                                HowToComputeGain = "Use Inputted ADG"
                        End Select
                    End If
                Case "Mean SBW (kg)", "Mean SBW (lbs)"
                    MeanSBW = Value
                    ' The full weight is derived as shrunk weight / 0.96, for example 480 kg
                    ' shrunk gives 500 kg full.
                    MeanFBW = MeanSBW / 0.96
                Case "Mature SBW (kg)", "Mature SBW (lbs)"
                    MatureSBW = Value
                    MatureFBW = MatureSBW / 0.96
                Case "PeriodDate_Start"
                    PeriodDate_Start = Value
                Case "PeriodDate_End"
                    PeriodDate_End = Value
                Case "Period-In SBW (kg)", "Period-In SBW (lbs)"
                    PeriodInSBW = Value
                    PeriodInFBW = PeriodInSBW / 0.96
                    ' The period-out weight is never left below period-in: raising the in weight
                    ' past the out weight pulls the out weight up to match, which gives zero gain.
                    If PeriodOutSBW < PeriodInSBW Then
                        PeriodOutSBW = PeriodInSBW
                        PeriodOutFBW = PeriodOutSBW / 0.96
                    End If
                    ' ADG and mean weight follow from the period. An in weight of 300 and an out
                    ' weight of 360 over 60 days give an ADG of 1.0 and a mean SBW of 330 (full
                    ' 343.75); with zero days ADG is 0 rather than a division by zero.
                    ADG = If(DaysInPeriod > 0, (PeriodOutSBW - PeriodInSBW) / DaysInPeriod, 0)
                    MeanSBW = (PeriodOutSBW + PeriodInSBW) / 2
                    MeanFBW = MeanSBW / 0.96
                Case "Period-Out SBW (kg)", "Period-Out SBW (lbs)"
                    PeriodOutSBW = Value
                    ' Here the new out weight is the one clamped, so an out weight below the in
                    ' weight is stored equal to it before the full weight is derived.
                    If PeriodOutSBW < PeriodInSBW Then PeriodOutSBW = PeriodInSBW
                    PeriodOutFBW = PeriodOutSBW / 0.96
                    ADG = If(DaysInPeriod > 0, (PeriodOutSBW - PeriodInSBW) / DaysInPeriod, 0)
                    MeanSBW = (PeriodOutSBW + PeriodInSBW) / 2
                    MeanFBW = MeanSBW / 0.96
                Case "Final SBW (kg)", "Final SBW (lbs)"
                    FinalSBW = Value
                    FinalFBW = FinalSBW / 0.96
                Case "Mean FBW (kg)", "Mean FBW (lbs)", "Mean FBW"
                    MeanFBW = Value
                    ' Entering a full weight sets the shrunk weight as 0.96 × full, for example
                    ' 500 kg full gives 480 kg shrunk.
                    MeanSBW = 0.96 * MeanFBW
                Case "Mature FBW (kg)", "Mature FBW (lbs)"
                    MatureFBW = Value
                    MatureSBW = 0.96 * MatureFBW
                Case "Period-In FBW (kg)", "Period-In FBW (lbs)"
                    PeriodInFBW = Value
                    PeriodInSBW = 0.96 * PeriodInFBW
                    ' Same clamping as the shrunk-weight case but compared on full weights; ADG
                    ' and the means are still computed from the shrunk values.
                    If PeriodOutFBW < PeriodInFBW Then
                        PeriodOutFBW = PeriodInFBW
                        PeriodOutSBW = PeriodOutFBW * 0.96
                    End If
                    ADG = If(DaysInPeriod > 0, (PeriodOutSBW - PeriodInSBW) / DaysInPeriod, 0)
                    MeanSBW = (PeriodOutSBW + PeriodInSBW) / 2
                    MeanFBW = MeanSBW / 0.96
                Case "Period-Out FBW (kg)", "Period-Out FBW (lbs)"
                    PeriodOutFBW = Value
                    If PeriodOutFBW < PeriodInFBW Then PeriodOutFBW = PeriodInFBW
                    PeriodOutSBW = 0.96 * PeriodOutFBW
                    ADG = If(DaysInPeriod > 0, (PeriodOutSBW - PeriodInSBW) / DaysInPeriod, 0)
                    MeanSBW = (PeriodOutSBW + PeriodInSBW) / 2
                    MeanFBW = MeanSBW / 0.96
                Case "Final FBW (kg)", "Final FBW (lbs)"
                    FinalFBW = Value
                    FinalSBW = 0.96 * FinalFBW
                Case "Days in Growth Period", "Days in Period", "Days In Period"
                    ' DaysInPeriod is Integer, so fractional days are rounded; the period's ADG
                    ' and mean are then refreshed from the existing in and out weights.
                    DaysInPeriod = CSng(Value)
                    ADG = If(DaysInPeriod > 0, (PeriodOutSBW - PeriodInSBW) / DaysInPeriod, 0)
                    MeanSBW = (PeriodOutSBW + PeriodInSBW) / 2
                    MeanFBW = MeanSBW / 0.96
                Case "ADG (kg/day)", "ADG (lbs/day)", "ADG"
                    ' A directly entered ADG is not checked against the period weights, which keep
                    ' their previous values.
                    ADG = Value
                Case "Final Body Fat (%)", "Final Body Fat"
                    FinalBodyFat = Value
                Case "Water Source"
                    ' Blank text, or text equal to what RM.GetString returns for "None", is stored
                    ' as the fixed "None", so the field keeps one sentinel whatever text that
                    ' lookup returns.
                    If Trim(Value) = "" OrElse Trim(Value) = RM.GetString("None") Then
                        WaterSource = "None"
                    Else
                        WaterSource = Value
                    End If
                Case "Use Water Source", "Use WaterSource"
                    Use_WaterSource = Value
                Case "FeedingSheetNotes"
                    FeedingSheetNotes = Value
                Case "Notes"
                    Notes = Value
                Case "FeedingSheet_By"
                    FeedingSheet_By = Value
                Case "FeedingSheet_Amount"
                    FeedingSheet_Amount = Value
                Case "FeedingSheet_perIntake"
                    FeedingSheet_perIntake = Value
                Case "FeedingSheet_Increment"
                    FeedingSheet_Increment = Value
                Case "FeedingSheet_NumIncrements"
                    FeedingSheet_NumIncrements = Value
                Case "FeedingSheet_ForageRounding"
                    FeedingSheet_ForageRounding = Value
                Case "FeedingSheet_ConcentrateRounding"
                    FeedingSheet_ConcentrateRounding = Value
                Case "FeedingSheet_MineralRounding"
                    FeedingSheet_MineralRounding = Value
                Case "FeedingSheet_CompositeRounding"
                    FeedingSheet_CompositeRounding = Value
                Case "FeedingSheet_Font_Name"
                    FeedingSheet_Font_Name = Value
                Case "FeedingSheet_Font_Size"
                    FeedingSheet_Font_Size = Value
                Case "FeedSheetNotes_IncludeInReport"
                    FeedSheetNotes_IncludeInReport = Value
                Case "Print_Feeding_Sheet_In_Spanish"
                    Print_Feeding_Sheet_In_Spanish = Value
                Case "MET_Desired_perMP"
                    MET_Desired_perMP = Value
                Case "MET_Desired_g"
                    MET_Desired_g = Value
                Case "MET_Desired_g_per_Mcal"
                    MET_Desired_g_per_Mcal = Value
                Case "LYS_Desired_perMP"
                    LYS_Desired_perMP = Value
                Case "LYS_Desired_g"
                    LYS_Desired_g = Value
                Case "LYS_Desired_g_per_Mcal"
                    LYS_Desired_g_per_Mcal = Value
            End Select


        Catch ex As Exception
            ' Only the message is carried over, so callers see every failure here as an
            ' ApplicationException regardless of the original exception type.
            Throw New ApplicationException(ex.Message)
        End Try

        ' Reached for every label, recognised or not, once no exception has been thrown.
        Return "OK"
    End Function

    ''' <summary>
    ''' Applies many label-value pairs from a Hashtable using plain assignments. Unlike Edit_Value
    ''' it recomputes no linked values, so BCS scales, shrunk and full weights, period ADG and the
    ''' gain method stay exactly as supplied. It also accepts fewer label aliases, and it returns
    ''' "OK" once every key has been applied or ignored.
    ''' </summary>
    Public Function Edit_Mulitple_Cattle_Values(ByVal Values As Hashtable) As String
        If Values.Count > 0 Then
            ' Each key is cast to String as the loop advances, outside the Try, so a non-string
            ' key throws its cast error without the ApplicationException wrapping used below.
            For Each Variable As String In Values.Keys
                Try
                    Select Case Variable
                        Case "Name"
                            Name = Values(Variable)
                        Case "Barn/Lot", "Location"
                            Location = Values(Variable)
                        Case "Recipe"
                            Recipe = Values(Variable)
                        Case "TotalDMFed"
                            TotalDMFed = Values(Variable)
                        Case "Animal Type"
                            AnimalType = Values(Variable)
                        Case "Number of Animals"
                            NumAnimals = Values(Variable)
                        Case "Days In Cycle"
                            DaysInCycle = Values(Variable)
                        Case "Age (months)"
                            Age = Values(Variable)
                        Case "Days Pregnant"
                            DaysPreg = Values(Variable)
                        Case "Days Since Calving"
                            DaysSinceCalving = Values(Variable)
                        Case "Calving Interval"
                            CalvingInterval = Values(Variable)
                        Case "Calf Birth Weight (kg)", "Calf Birth Weight (lbs)"
                            CBW = Values(Variable)
                        Case "Age At First Calving (months)"
                            AOFC = Values(Variable)
                        Case "Milk Production (kg/day)", "Milk Production (lbs/day)"
                            MilkProduction = Values(Variable)
                        Case "Milk Fat"
                            MilkFat = Values(Variable)
                        Case "Milk True Protein"
                            MilkProtein = Values(Variable)
                        Case "Milk Lactose"
                            MilkLactose = Values(Variable)
                        Case "IOFC Calculation", "IOFC_Calculation"
                            IOFC_Calculation = Values(Variable)
                        Case "Actual Milk Production (kg/day)", "Actual_Milk Production (lbs/day)"
                            Actual_MilkProduction = Values(Variable)
                        Case "Actual Milk Fat"
                            Actual_MilkFat = Values(Variable)
                        Case "Actual Milk True Protein"
                            Actual_MilkProtein = Values(Variable)
                        Case "Actual Milk Lactose"
                            Actual_MilkLactose = Values(Variable)
                        Case "Relative Milk Production"
                            RelativeMilkProd = CSng(Values(Variable))
                        Case "BCS (1-9)"
                            ' Only the named scale is set, so unless both BCS labels are supplied
                            ' the two scales can disagree.
                            BCS9 = Values(Variable)
                        Case "BCS (1-5)"
                            BCS5 = Values(Variable)
                        Case "Target BCS (1-9)"
                            Target_BCS9 = Values(Variable)
                        Case "Target BCS (1-5)"
                            Target_BCS5 = Values(Variable)
                        Case "Days To Reach Target BCS"
                            DaysToReachTargetBCS = CSng(Values(Variable))
                        Case "Breed Type"
                            BreedType = Values(Variable)
                        Case "Breeding System"
                            BreedingSystem = Values(Variable)
                        Case "Primary Breed"
                            Breed_1 = Values(Variable)
                        Case "Secondary Breed"
                            Breed_2 = Values(Variable)
                        Case "Tertiary Breed"
                            Breed_3 = Values(Variable)
                        Case "Additive"
                            Additive = Values(Variable)
                        Case "Hair Depth (cm)", "Hair Depth (in)"
                            HairDepth = Values(Variable)
                        Case "Coat Condition"
                            CoatCondition = Values(Variable)
                        Case "Panting"
                            Panting = Values(Variable)
                        Case "Temperature (deg. C)", "Temperature (deg. F)"
                            Temp = Values(Variable)
                        Case "Previous Temperature (deg. C)", "Previous Temperature (deg. F)"
                            Prev_Temp = Values(Variable)
                        Case "Relative Humidity"
                            RH = Values(Variable)
                        Case "Previous Relative Humidity"
                            Prev_RH = Values(Variable)
                        Case "Wind Speed (kph)", "Wind Speed (mph)"
                            Wind = Values(Variable)
                        Case "Previous Wind Speed (kph)", "Previous Wind Speed (mph)"
                            Prev_Wind = Values(Variable)
                        Case "Hours in Sun"
                            HrsInSun = Values(Variable)
                        Case "Previous Hours in Sun"
                            Prev_HrsInSun = Values(Variable)
                        Case "Storm Exposure?", "StormExposure", "StormExposure?", "Storm Exposure"
                            StormExposure = Values(Variable)
                        Case "Minimum Night Temperature (deg. C)", "Minimum Night Temperature (deg. F)"
                            MinNightTemp = Values(Variable)
                        Case "Hours Standing"
                            HrsStanding = CInt(Values(Variable))
                        Case "Number of Position Changes"
                            NumPositionChanges = CSng(Values(Variable))
                        Case "Flat Distance Walked (m)", "Flat Distance Walked (ft)"
                            FlatDistance = Values(Variable)
                        Case "Sloped Distance Walked (m)", "Sloped Distance Walked (ft)"
                            SlopedDistance = Values(Variable)
                        Case "Mud Depth (cm)", "Mud Depth (in)"
                            MudDepth = Values(Variable)
                        Case "Rainfall (mm)", "Rainfall"
                            Rainfall = Values(Variable)
                        Case "CleanWool (g/yr)", "CleanWool", "Clean Wool (g/yr)", "Clean Wool"
                            CleanWool = Values(Variable)
                        Case "Scale Weight?"
                            Scale_Weight = Values(Variable)
                        Case "How To Compute Gain?"
                            ' Stored as given with no normalising, so only text that exactly
                            ' matches a method name tested in TargetWeightsAndGain selects that
                            ' method.
                            HowToComputeGain = Values(Variable)
                        Case "Mean SBW (kg)", "Mean SBW (lbs)"
                            ' The paired full weight is not derived here.
                            MeanSBW = Values(Variable)
                        Case "Mature SBW (kg)", "Mature SBW (lbs)"
                            MatureSBW = Values(Variable)
                        Case "PeriodDate_Start"
                            PeriodDate_Start = Values(Variable)
                        Case "PeriodDate_End"
                            PeriodDate_End = Values(Variable)
                        Case "Period-In SBW (kg)", "Period-In SBW (lbs)"
                            ' There is no clamping against the out weight and no ADG or mean
                            ' recalculation, so period weights, DaysInPeriod and ADG agree only if
                            ' the caller supplies consistent values.
                            PeriodInSBW = Values(Variable)
                        Case "Period-Out SBW (kg)", "Period-Out SBW (lbs)"
                            PeriodOutSBW = Values(Variable)
                        Case "Final SBW (kg)", "Final SBW (lbs)"
                            FinalSBW = Values(Variable)
                        Case "Mean FBW (kg)", "Mean FBW (lbs)"
                            MeanFBW = Values(Variable)
                        Case "Mature FBW (kg)", "Mature FBW (lbs)"
                            MatureFBW = Values(Variable)
                        Case "Period-In FBW (kg)", "Period-In FBW (lbs)"
                            PeriodInFBW = Values(Variable)
                        Case "Period-Out FBW (kg)", "Period-Out FBW (lbs)"
                            PeriodOutFBW = Values(Variable)
                        Case "Final FBW (kg)", "Final FBW (lbs)"
                            FinalFBW = Values(Variable)
                        Case "Days in Growth Period", "Days in Period"
                            DaysInPeriod = CSng(Values(Variable))
                        Case "ADG (kg/day)", "ADG (lbs/day)"
                            ADG = Values(Variable)
                        Case "Final Body Fat (%)"
                            FinalBodyFat = Values(Variable)
                        Case "Water Source"
                            If Trim(Values(Variable)) = "" OrElse Trim(Values(Variable)) = RM.GetString("None") Then
                                WaterSource = "None"
                            Else
                                WaterSource = Values(Variable)
                            End If
                        Case "Use Water Source", "Use WaterSource"
                            Use_WaterSource = Values(Variable)
                        Case "FeedingSheetNotes"
                            FeedingSheetNotes = Values(Variable)
                        Case "Notes"
                            Notes = Values(Variable)
                    End Select

                Catch ex As Exception
                    ' A failure stops the loop while the pairs already applied stay set; Hashtable
                    ' order is unspecified, so which keys were applied before the failure cannot
                    ' be predicted.
                    Throw New ApplicationException(ex.Message)
                End Try

            Next
        End If
        Return "OK"
    End Function

    ''' <summary>
    ''' Derives the target shrunk-weight gain and writes its consequences back into the period
    ''' fields. It takes the conceptus weight, blends breed settings by breeding system and adjusts
    ''' mean and mature weights by animal type. It then builds target weights for each calving
    ''' stage, picks the ideal weight for the current stage, divides the gain still needed by the
    ''' days left, and applies the result by animal type and gain method. An AnimalType outside the
    ''' listed cattle types leaves the adjusted weights at zero, and the target gain ends at 0.
    ''' </summary>
    Public Sub TargetWeightsAndGain()
        Dim NEm_B, BW_B, PeakMilk, MilkFat, MilkProtein, TargetBreedingWt, HideThickness As Single
        Dim AdjMeanSBW, AdjMeanFBW, AdjMatureSBW, AdjMatureFBW As Single

        Dim CW As Single
        Dim NEm_1, BW_1, PM_1, MF_1, MP_1, TBrdWt_1, HT_1 As Single
        Dim NEm_2, BW_2, PM_2, MF_2, MP_2, TBrdWt_2, HT_2 As Single
        Dim NEm_3, BW_3, PM_3, MF_3, MP_3, TBrdWt_3, HT_3 As Single
        ' Computed once from the current DaysPreg and CBW and used by cows and heifers only when
        ' Scale_Weight is set; the heifer period branch calls Compute_CW at each end of the period
        ' instead.
        CW = Get_Conceptus_Weight()

        ' ProgramSettings is indexed by breed name, and the primary breed always supplies the
        ' first slot.
        NEm_1 = ProgramSettings(Breed_1).NEm
        BW_1 = ProgramSettings(Breed_1).BirthWt
        PM_1 = ProgramSettings(Breed_1).PeakMilk
        MF_1 = ProgramSettings(Breed_1).MilkFat
        MP_1 = ProgramSettings(Breed_1).MilkProtein
        TBrdWt_1 = ProgramSettings(Breed_1).Target_1st_Breeding
        HT_1 = ProgramSettings(Breed_1).HideThickness

        ' Only the literal "-" makes a slot fall back to the primary breed; an empty string is
        ' looked up as a breed name.
        If (Breed_2 = "-") Then
            NEm_2 = ProgramSettings(Breed_1).NEm
            BW_2 = ProgramSettings(Breed_1).BirthWt
            PM_2 = ProgramSettings(Breed_1).PeakMilk
            MF_2 = ProgramSettings(Breed_1).MilkFat
            MP_2 = ProgramSettings(Breed_1).MilkProtein
            TBrdWt_2 = ProgramSettings(Breed_1).Target_1st_Breeding
            HT_2 = ProgramSettings(Breed_1).HideThickness
        Else
            NEm_2 = ProgramSettings(Breed_2).NEm
            BW_2 = ProgramSettings(Breed_2).BirthWt
            PM_2 = ProgramSettings(Breed_2).PeakMilk
            MF_2 = ProgramSettings(Breed_2).MilkFat
            MP_2 = ProgramSettings(Breed_2).MilkProtein
            TBrdWt_2 = ProgramSettings(Breed_2).Target_1st_Breeding
            HT_2 = ProgramSettings(Breed_2).HideThickness
        End If

        If (Breed_3 = "-") Then
            NEm_3 = ProgramSettings(Breed_1).NEm
            BW_3 = ProgramSettings(Breed_1).BirthWt
            PM_3 = ProgramSettings(Breed_1).PeakMilk
            MF_3 = ProgramSettings(Breed_1).MilkFat
            MP_3 = ProgramSettings(Breed_1).MilkProtein
            TBrdWt_3 = ProgramSettings(Breed_1).Target_1st_Breeding
            HT_3 = ProgramSettings(Breed_1).HideThickness
        Else
            NEm_3 = ProgramSettings(Breed_3).NEm
            BW_3 = ProgramSettings(Breed_3).BirthWt
            PM_3 = ProgramSettings(Breed_3).PeakMilk
            MF_3 = ProgramSettings(Breed_3).MilkFat
            MP_3 = ProgramSettings(Breed_3).MilkProtein
            TBrdWt_3 = ProgramSettings(Breed_3).Target_1st_Breeding
            HT_3 = ProgramSettings(Breed_3).HideThickness
        End If

        ' The breeding system is matched by substring, in this order. "Str" takes the primary
        ' breed's target breeding weight alone, "Two" or "2" averages two breeds, and "Three" or
        ' "3" weighs the primary half and each other breed a quarter. If none match,
        ' TargetBreedingWt stays 0, which makes the breeding-stage target weight 0.
        If InStr(BreedingSystem, "Str") > 0 Then
            TargetBreedingWt = TBrdWt_1
        ElseIf (InStr(BreedingSystem, "Two") > 0 Or InStr(BreedingSystem, "2") > 0) Then
            ' Two-way cross: a plain mean of the first two breeds, so 0.55 and 0.65 give 0.60.
            NEm_B = (NEm_1 + NEm_2) / 2
            BW_B = (BW_1 + BW_2) / 2
            PeakMilk = (PM_1 + PM_2) / 2
            MilkFat = (MF_1 + MF_2) / 2
            MilkProtein = (MP_1 + MP_2) / 2
            TargetBreedingWt = (TBrdWt_1 + TBrdWt_2) / 2
            HideThickness = (HT_1 + HT_2) / 2
        ElseIf (InStr(BreedingSystem, "Three") > 0 Or InStr(BreedingSystem, "3") > 0) Then
            ' Three-way cross: 0.55, 0.60 and 0.65 give 0.275 + (0.60 + 0.65) / 4 = 0.5875, so the
            ' primary breed counts twice as much as each of the others.
            NEm_B = NEm_1 / 2 + (NEm_2 + NEm_3) / 4
            BW_B = BW_1 / 2 + (BW_2 + BW_3) / 4
            PeakMilk = PM_1 / 2 + (PM_2 + PM_3) / 4
            MilkFat = MF_1 / 2 + (MF_2 + MF_3) / 4
            MilkProtein = MP_1 / 2 + (MP_2 + MP_3) / 4
            TargetBreedingWt = TBrdWt_1 / 2 + (TBrdWt_2 + TBrdWt_3) / 4
            HideThickness = HT_1 / 2 + (HT_2 + HT_3) / 4
        End If

        ' Multipliers of mature weight, one per target stage: the blended breeding target first,
        ' then settings for the first, second, third and later calvings, with the later-calving
        ' value repeated in the last slot. They are indexed by clsCattle.TargetWeights values, so
        ' that enum's order has to match these arrays.
        Dim WtMult_Beef() As Single = {TargetBreedingWt, ProgramSettings.Target_1st_Lact_Beef, ProgramSettings.Target_2nd_Lact_Beef, ProgramSettings.Target_3rd_Lact_Beef, ProgramSettings.Target_gt3rd_Lact_Beef, ProgramSettings.Target_gt3rd_Lact_Beef}
        Dim WtMult_Dairy() As Single = {TargetBreedingWt, ProgramSettings.Target_1st_Lact_Dairy, ProgramSettings.Target_2nd_Lact_Dairy, ProgramSettings.Target_3rd_Lact_Dairy, ProgramSettings.Target_gt3rd_Lact_Dairy, ProgramSettings.Target_gt3rd_Lact_Dairy}

        ' Age in days: months × 30.4 rounded, so 24 months gives 730 days.
        Dim [DIM] As Single = CInt(Age * 30.4)
        ' Calving interval in days, so 13 months gives 395.
        Dim DIC As Single = CInt(CalvingInterval * 30.4)
        Dim AOFC_days As Single = CInt(AOFC * 30.4)
        ' Age in days 280 days before first calving, unrounded and floored at 0: an AOFC of 24
        ' months gives 729.6 - 280 = 449.6. For an animal that has neither calved nor conceived,
        ' this is the deadline for reaching the breeding target.
        Dim PeakLact As Single = Math.Max(AOFC * 30.4 - 280, 0)
        Dim NumDaysLact As Integer
        ' NumDaysLact counts calvings so far, not days: zero before AOFC, then 1 plus the whole
        ' calving intervals since. Age 50, AOFC 24 and an interval of 13 give 1 + Floor(26 / 13) =
        ' 3; a zero interval gives 0 rather than dividing by zero.
        If (Age < AOFC) Then
            NumDaysLact = 0
        ElseIf CalvingInterval > 0 Then
            NumDaysLact = 1 + Math.Floor((Age - AOFC) / CalvingInterval)
        Else
            NumDaysLact = 0
        End If

        ' Only the exact text "Dairy" counts as a dairy breed; it selects the conceptus formula
        ' passed to Compute_CW.
        Dim IsDairyBreed As Boolean
        If BreedType = "Dairy" Then
            IsDairyBreed = True
        Else
            IsDairyBreed = False
        End If

        ' Chooses the adjusted mean and mature weights that every later target is built from.
        Select Case AnimalType
            Case "Lactating Dairy Cow", "Lactating Beef Cow", "Dry Cow", "Dual Purpose"
                ' Doesn't really make sense to use inputed ADG here
                If Scale_Weight Then
                    ' Cows subtract the conceptus weight so that targets refer to the cow without
                    ' the pregnancy; the same CW comes off both the shrunk and the full weight.
                    AdjMeanSBW = MeanSBW - CW
                    AdjMeanFBW = MeanFBW - CW
                Else
                    AdjMeanSBW = MeanSBW
                    AdjMeanFBW = MeanFBW
                End If
                AdjMatureSBW = MatureSBW
                AdjMatureFBW = MatureFBW
                ' Cows are treated as already at their end weight, so FinalSBW and FinalFBW are
                ' overwritten with the mature weights.
                FinalSBW = MatureSBW
                FinalFBW = MatureFBW
            Case "Growing/Finishing"
                Scale_Weight = False    ' Not scaling out fetal weight on Growing/Finishing, as have no info on weights

                ' Use Period in and out if we then incorperate the gut fill
                If HowToComputeGain = "Use Inputted ADG" Then
                    AdjMeanSBW = MeanSBW
                    AdjMeanFBW = MeanFBW
                Else
                    ' Period gain uses the midpoint of the period-in and period-out weights as the
                    ' mean.
                    AdjMeanSBW = (PeriodInSBW + PeriodOutSBW) / 2
                    AdjMeanFBW = (PeriodInFBW + PeriodOutFBW) / 2

                End If

                ' For growing animals the final weight is the reference, so MatureSBW and
                ' MatureFBW are overwritten with FinalSBW and FinalFBW on every run.
                AdjMatureSBW = FinalSBW
                AdjMatureFBW = FinalFBW
                MatureSBW = FinalSBW
                MatureFBW = FinalFBW
            Case "Replacement Heifer"

                ' --- How to compute Gain - computing a SWG (with variable gut fill).
                Select Case HowToComputeGain
                    ' The target-SWG and inputted-ADG branches behave the same here: conceptus
                    ' weight comes off when Scale_Weight is set, and the mature weight becomes the
                    ' final weight.
                    Case "Use Target SWG"
                        If Scale_Weight Then
                            AdjMeanSBW = MeanSBW - CW
                            AdjMeanFBW = MeanFBW - CW
                        Else
                            AdjMeanSBW = MeanSBW
                            AdjMeanFBW = MeanFBW
                        End If

                        FinalSBW = MatureSBW
                        FinalFBW = MatureFBW
                    Case "Use Inputted ADG"
                        ' Most likely growing animals. We know the ADG and the final period of interest (eg. the ending of their growth period)

                        If Scale_Weight Then
                            AdjMeanSBW = MeanSBW - CW
                            AdjMeanFBW = MeanFBW - CW
                        Else
                            AdjMeanSBW = MeanSBW
                            AdjMeanFBW = MeanFBW
                        End If

                        FinalSBW = MatureSBW
                        FinalFBW = MatureFBW
                    ' Period in/out: the mean is the average of the in and out weights, each
                    ' reduced by the conceptus weight for its own day of pregnancy (DaysPreg at
                    ' the start, DaysPreg + DaysInPeriod at the end). Fetal growth during the
                    ' period is therefore not counted as the heifer's gain.
                    Case Else

                        ' Currently this is set up that primary addressing method is to use an SWG which is computed from ADG and Final Period SBW.
                        ' The other option is to compute ADG from the SWG and period SBW, but that defeats the purpose somewhat.

                        If Scale_Weight Then
                            ' Use average of Conceptus Weight to scale out Fetal Growth.
                            AdjMeanSBW = (PeriodInSBW - Compute_CW(IsDairyBreed, DaysPreg, CBW) + (PeriodOutSBW - Compute_CW(IsDairyBreed, DaysPreg + DaysInPeriod, CBW))) / 2
                            AdjMeanFBW = (PeriodInFBW - Compute_CW(IsDairyBreed, DaysPreg, CBW) + (PeriodOutFBW - Compute_CW(IsDairyBreed, DaysPreg + DaysInPeriod, CBW))) / 2
                        Else
                            AdjMeanSBW = (PeriodInSBW + PeriodOutSBW) / 2
                            AdjMeanFBW = (PeriodInFBW + PeriodOutFBW) / 2

                        End If

                        FinalSBW = MatureSBW
                        FinalFBW = MatureFBW


                End Select

                ' Heifers, like cows, take their final weight as the mature reference.
                AdjMatureSBW = FinalSBW
                AdjMatureFBW = FinalFBW

        End Select

        Dim TB_Adjust_Exp As Single

        ' Growing/finishing groups derive TB_Adjust_Exp from final body fat as a fraction: 28%
        ' gives 399.89 - 1015.9 × 0.28 + 4621.1 × 0.0784 ≈ 477.7, close to the 478 used for every
        ' other type.
        If AnimalType = "Growing/Finishing" Then
            TB_Adjust_Exp = 399.89 - 1015.9 * (FinalBodyFat / 100) + 4621.1 * (FinalBodyFat / 100) ^ 2
        Else
            TB_Adjust_Exp = 478
        End If

        Dim GrowthRate As Single
        ' Scales the adjusted mean by TB_Adjust_Exp over the adjusted mature weight, so 300 × 478
        ' / 600 = 239; a zero mature weight leaves the mean unscaled.
        If AdjMatureSBW > 0 Then
            GrowthRate = AdjMeanSBW * (TB_Adjust_Exp / AdjMatureSBW)
        Else
            GrowthRate = AdjMeanSBW
        End If

        ' ----- ME Allowable Gain Calculation
        ' These are the initial targets (obviously not what we target on average)
        Dim Target_SBW(6) As Single ' shrunk body
        Dim Target_FBW(6) As Single ' full body
        Dim Target_GAIN(6) As Single
        Dim IdealADG(6) As Single
        Dim IdealLactSBW, MaxDaysAnimalIsPregnant As Single

        ' Walks the target stages in order so that each stage's gain can be measured from the
        ' stage before it.
        For Fetal_Target_Weights As clsCattle.TargetWeights = clsCattle.TargetWeights.Breeding To clsCattle.TargetWeights.[End]
            ' We select target weight by lactation number for cows.

            If BreedType = "Dairy" Then
                ' A stage's target is the adjusted mature weight times that stage's multiplier,
                ' for example 600 × 0.55 = 330 at breeding; dairy and beef use separate multiplier
                ' sets, chosen by the exact BreedType "Dairy".
                Target_SBW(Fetal_Target_Weights) = AdjMatureSBW * WtMult_Dairy(Fetal_Target_Weights)
                Target_FBW(Fetal_Target_Weights) = AdjMatureFBW * WtMult_Dairy(Fetal_Target_Weights)
            Else
                ' Beef Herds
                Target_SBW(Fetal_Target_Weights) = AdjMatureSBW * WtMult_Beef(Fetal_Target_Weights)
                Target_FBW(Fetal_Target_Weights) = AdjMatureFBW * WtMult_Beef(Fetal_Target_Weights)
            End If


            ' The first stage's gain starts from calf birth weight (330 - 40 = 290); later stages
            ' measure from the previous stage's target, which relies on the stages being
            ' consecutive enum values.
            If Fetal_Target_Weights = clsCattle.TargetWeights.Breeding Then
                Target_GAIN(Fetal_Target_Weights) = Target_SBW(Fetal_Target_Weights) - CBW
            Else
                Target_GAIN(Fetal_Target_Weights) = Target_SBW(Fetal_Target_Weights) - Target_SBW(Fetal_Target_Weights - 1)
            End If

            ' Gain per day over each stage's span: breeding over AOFC_days - 280 days (730 - 280 =
            ' 450, so 290 / 450 ≈ 0.64), first calving over 280 days, and later calvings over one
            ' calving interval. When first calving is at or before 280 days of age, every ideal
            ' ADG is 0.
            If AOFC_days - 280 > 0 Then
                Select Case Fetal_Target_Weights
                    Case clsCattle.TargetWeights.Breeding
                        IdealADG(Fetal_Target_Weights) = Target_GAIN(Fetal_Target_Weights) / (AOFC_days - 280)
                    Case clsCattle.TargetWeights.FirstCalving
                        IdealADG(Fetal_Target_Weights) = Target_GAIN(Fetal_Target_Weights) / 280
                    Case Else
                        IdealADG(Fetal_Target_Weights) = Target_GAIN(Fetal_Target_Weights) / DIC
                End Select
            Else
                IdealADG(Fetal_Target_Weights) = 0
            End If

        Next

        'Targets for Lactating Cows
        'Predominate concern will be maintenance of 1st Lact.
        'Given Maintenanace, this will be met by the 1st Lact Link to recovery after complete lactation.
        If NumDaysLact = 0 And DaysPreg = 0 Then
            ' An animal that has neither calved nor conceived aims for the breeding weight. A
            ' pregnant animal with no calving aims for the first-calving weight, and a cow aims
            ' for the weight of her next calving. Four or more calvings share the last stage.
            IdealLactSBW = Target_SBW(clsCattle.TargetWeights.Breeding)
        Else
            Select Case NumDaysLact
                Case 0
                    IdealLactSBW = Target_SBW(clsCattle.TargetWeights.FirstCalving)
                Case 1
                    IdealLactSBW = Target_SBW(clsCattle.TargetWeights.SecondCalving)
                Case 2
                    IdealLactSBW = Target_SBW(clsCattle.TargetWeights.ThirdCalving)
                Case 3
                    IdealLactSBW = Target_SBW(clsCattle.TargetWeights.Greater_Than_Third_Calving)
                Case Else   'given and ad-hoc estimation for 4 or more lactations
                    IdealLactSBW = Target_SBW(clsCattle.TargetWeights.[End])
            End Select
        End If
        ' The target is never below the current adjusted mean, so the gain needed to reach it
        ' cannot be negative.
        If IdealLactSBW < AdjMeanSBW Then IdealLactSBW = AdjMeanSBW
        'Gain needed for Target(Targeted) body wt at 1st Conception and given lactation.
        If NumDaysLact = 0 And DaysPreg = 0 Then
            ' Open heifer: the gain is spread over the days until PeakLact. At 12 months (365
            ' days) with AOFC 24, that leaves 449.6 - 365 = 84.6 days, and 330 - 250 = 80 kg gives
            ' about 0.95 per day; past that age the target is 0.
            If PeakLact - [DIM] > 0 Then
                _Target_SWG = (IdealLactSBW - AdjMeanSBW) / (PeakLact - [DIM])
            Else
                _Target_SWG = 0
            End If
        ElseIf NumDaysLact = 0 Then
            ' Pregnant heifer: the gain is due 30 days before first calving, that is by AOFC_days
            ' - 30.
            If AOFC_days - 30 - [DIM] > 0 Then
                _Target_SWG = (IdealLactSBW - AdjMeanSBW) / (AOFC_days - 30 - [DIM])
            Else
                _Target_SWG = 0
            End If
        Else
            ' Cow: the gain is due by the age at the next calving, which is AOFC_days plus one
            ' calving interval for each calving so far.
            If NumDaysLact * DIC + AOFC_days - [DIM] > 0 Then
                _Target_SWG = (IdealLactSBW - AdjMeanSBW) / (NumDaysLact * DIC + AOFC_days - [DIM])
            Else
                _Target_SWG = 0
            End If
        End If
        ' Keeps the result non-negative; with every denominator above checked, zero means either
        ' no gain is needed or the deadline has passed.
        If _Target_SWG < 0 Then _Target_SWG = 0

        ' Feedreq V4.14.03.00 - adds min 1 day for target gestation lengths. No longer assumes non-pregnant animals follow the 1st Lact. track.

        If NumDaysLact = 0 And DaysPreg = 0 Then
            ' Uses the same deadlines as the gain above, except that pregnant heifers run to
            ' AOFC_days without the 30-day margin.
            MaxDaysAnimalIsPregnant = PeakLact - [DIM]
        ElseIf NumDaysLact = 0 Then
            MaxDaysAnimalIsPregnant = AOFC_days - [DIM]
        Else
            MaxDaysAnimalIsPregnant = NumDaysLact * DIC + AOFC_days - [DIM]
        End If
        ' At least one day, and exactly one when there is no gain to make, so the DaysInPeriod
        ' written from it below is never zero.
        If MaxDaysAnimalIsPregnant < 1 Then MaxDaysAnimalIsPregnant = 1
        If _Target_SWG = 0 Then MaxDaysAnimalIsPregnant = 1

        ' Apply the Target SWG and number of Days connected to it.
        Select Case AnimalType
            ' Writes the result back. With the target-SWG method the period runs from the adjusted
            ' mean to the ideal weight over the deadline days, at the target SWG.
            Case "Lactating Dairy Cow", "Lactating Beef Cow", "Dry Cow", "Dual Purpose"
                ' Use the Target SWG rate and how long they have to get there.
                If HowToComputeGain = "Use Target SWG" Then

                    DaysInPeriod = MaxDaysAnimalIsPregnant

                    PeriodInSBW = AdjMeanSBW
                    PeriodOutSBW = IdealLactSBW

                    ADG = _Target_SWG
                Else
                    ' Use inputted ADG
                    PeriodInSBW = AdjMeanSBW
                    ' Any other method treats ADG as an input and builds a one-day period whose
                    ' out weight is the in weight plus ADG.
                    PeriodOutSBW = AdjMeanSBW + ADG

                    DaysInPeriod = 1

                End If

            Case "Growing/Finishing"

                ' Inputted ADG for growing animals uses the same one-day period as for cows.
                If HowToComputeGain = "Use Inputted ADG" Then
                    PeriodInSBW = AdjMeanSBW
                    PeriodOutSBW = AdjMeanSBW + ADG

                    DaysInPeriod = 1

                Else

                    ' What if DaysInperiod equals zero becuase the PeriodIn and PeriodOut dates were the same?
                    ' We used to just return zero, but this causes a the new feeding usge reports to have a avg usage of zero as well.
                    ' To allow the reports to work properly, changing here to allows us to have usage by day in the feeding usage tables.

                    If DaysInPeriod > 0 Then
                        ' Period method: ADG is recomputed from the period weights, with zero days
                        ' giving 0. The mean weights are then replaced by the adjusted means, so
                        ' MeanSBW becomes the midpoint of the period weights.
                        ADG = (PeriodOutSBW - PeriodInSBW) / DaysInPeriod
                    Else
                        ADG = 0
                    End If
                    MeanSBW = AdjMeanSBW
                    MeanFBW = AdjMeanFBW

                End If

            Case "Replacement Heifer"

                ' Use the Target SWG rate and how long they have to get there.
                If HowToComputeGain = "Use Target SWG" Then

                    ' Heifers on the target-SWG method get the same deadline-based period as cows.
                    DaysInPeriod = MaxDaysAnimalIsPregnant

                    PeriodInSBW = AdjMeanSBW
                    PeriodOutSBW = IdealLactSBW


                    ADG = _Target_SWG

                Else
                    ' Can use inputted ADG or ADG calculated from Period-In and Period_Out

                    If HowToComputeGain = "Use Inputted ADG" Then
                        ' Heifers on inputted ADG get a one-day period whose out weight is the in
                        ' weight plus ADG.
                        PeriodInSBW = AdjMeanSBW
                        PeriodOutSBW = AdjMeanSBW + ADG

                        DaysInPeriod = 1

                    Else

                        ' Any other method text lands here: ADG comes from the period weights, and
                        ' MeanSBW takes the adjusted midpoint, which has the conceptus removed at
                        ' both ends of the period when Scale_Weight is set.
                        If DaysInPeriod > 0 Then
                            ADG = (PeriodOutSBW - PeriodInSBW) / DaysInPeriod
                        Else
                            ADG = 0
                        End If
                        MeanSBW = AdjMeanSBW
                        MeanFBW = AdjMeanFBW

                    End If
                End If

        End Select

    End Sub

    ''' <summary>
    ''' Returns an estimated conceptus weight from this group's DaysPreg and CBW, with the formula
    ''' chosen by breed type. Dairy groups get the water term, which is zero up to day 190 and then
    ''' rises linearly. All others get an exponential curve in days pregnant. The returned value
    ''' equals Compute_CW for the same dairy flag and inputs.
    ''' </summary>
    Public Function Get_Conceptus_Weight() As Single
        Dim ConceptusModel As String
        Dim CF_BLM, CF_EBLM, CF_ECWM, CF_CWM As Single
        Dim TB_BLM, TB_EBLM, TB_ECWM, TB_CWM As Single
        Dim Fetal_ProteinWeight, Fetal_FatWeight, Fetal_MineralWeight, Fetal_EchinoccusWeight As Single
        Dim Gravid_Uterus_Water, Gravid_Uterus_Protein, Gravid_Uterus_Fat As Single
        If BreedType = "Dairy" Then
            ConceptusModel = "Bell"
        Else
            ConceptusModel = "BeefNRC"
        End If

        CF_BLM = 0.14
        CF_EBLM = 0.33
        CF_ECWM = 0.13
        CF_CWM = 0.5

        If DaysPreg > 190 Then
            Fetal_ProteinWeight = (0.00318 * DaysPreg - 0.0352) * (CBW / 45)
        Else
            Fetal_ProteinWeight = 0
        End If

        If DaysPreg > 0 Then
            Fetal_FatWeight = CBW * (0.05855 - 0.0000996 * DaysPreg) * Math.Exp((0.03233 - 0.0000275 * DaysPreg) * DaysPreg) / 1000
        Else
            Fetal_FatWeight = 0
        End If

        If DaysPreg > 190 Then
            Fetal_MineralWeight = (0.69 * DaysPreg - 69.2) * (CBW / 45)
        Else
            Fetal_MineralWeight = 0
        End If

        If DaysPreg > 0 Then
            Fetal_EchinoccusWeight = CBW * (0.001669 - 0.00000211 * DaysPreg) * Math.Exp((0.0278 - 0.0000176 * DaysPreg) * DaysPreg) * 6.25
        Else
            Fetal_EchinoccusWeight = 0
        End If

        If CF_BLM > 0 Then TB_BLM = Fetal_ProteinWeight / CF_BLM Else TB_BLM = 0
        If CF_EBLM > 0 Then TB_EBLM = Fetal_MineralWeight / CF_EBLM Else TB_EBLM = 0
        If CF_ECWM > 0 Then TB_ECWM = Fetal_FatWeight / CF_ECWM Else TB_ECWM = 0
        If CF_CWM > 0 Then TB_CWM = Fetal_EchinoccusWeight / CF_CWM Else TB_CWM = 0

        If DaysPreg > 190 Then
            ' Dairy example: CBW 45 and 250 days pregnant give 1 × (18 + 60 × 0.665) = 57.9; CBW
            ' scales the result linearly against a reference of 45.
            Gravid_Uterus_Water = (CBW / 45) * (18 + (DaysPreg - 190) * 0.665)
        Else
            Gravid_Uterus_Water = 0
        End If

        If DaysPreg > 0 Then
            Gravid_Uterus_Protein = CBW * (18.28 * (0.02 - 0.0000286 * DaysPreg) * Math.Exp(0.02 * DaysPreg - 0.0000143 * (DaysPreg ^ 2)))
            ' Non-dairy example: CBW 40 and 250 days give 40 × 0.01828 × e^(5 - 0.894) ≈ 44.4; the
            ' negative squared term slows the exponent's growth as pregnancy advances.
            Gravid_Uterus_Fat = CBW * 0.01828 * Math.Exp(0.02 * DaysPreg - 0.0000143 * (DaysPreg ^ 2))
        Else
            Gravid_Uterus_Fat = 0
        End If

        ' BreedType fixes the model name above, and the result is returned by assigning to the
        ' function name.
        If ConceptusModel = "Bell" Then
            Get_Conceptus_Weight = Gravid_Uterus_Water
        Else
            Get_Conceptus_Weight = Gravid_Uterus_Fat
        End If
    End Function

    '*************** Updated to not use a lookuptable and instead solve for the expected fetal weight at each day of pregnancy *****************
    Public Function Compute_CW(ByVal IsDairyBreed As Boolean, ByVal DaysPreg As Integer, ByVal CBW As Single) As Single

        ' See Function TargetWeightsAndGain for more details, but we reduced the GainRate for dairy animals by the estimated size of the maximum fetus.
        ' This number is produced by the Hanneman Equations from Bell et al. Growth and Dev of Cattle (volume?) but uses the Brody Equation (eg. Lofgreen and Garret) for beef animals.

        Dim estCW As Single

        ' Same two formulas as Get_Conceptus_Weight but driven by parameters, so
        ' TargetWeightsAndGain can evaluate the conceptus at any day, such as the end of a period
        ' (DaysPreg + DaysInPeriod).
        If IsDairyBreed Then
            If DaysPreg > 190 Then
                ' Linear after day 190: CBW 45 at day 200 gives 18 + 10 × 0.665 = 24.65.
                estCW = (CBW / 45) * (18 + (DaysPreg - 190) * 0.665)
            Else
                estCW = 0
            End If
        Else
            If DaysPreg > 0 Then
                ' Non-dairy weight is non-zero from day 1: CBW 40 gives about 40 × 0.01828 ×
                ' e^0.02 ≈ 0.75.
                estCW = CBW * 0.01828 * Math.Exp(0.02 * DaysPreg - 0.0000143 * (DaysPreg ^ 2))
            Else
                estCW = 0
            End If
        End If
        Return estCW
    End Function
    ''' <summary>
    ''' Maps AnimalType to a species name by exact match, so callers get a String typed as Object.
    ''' </summary>
    Public ReadOnly Property Species As Object
        Get
            Select Case AnimalType
                Case "Lactating Dairy Cow", "Lactating Beef Cow", "Replacement Heifer", "Dry Cow", "Dual Purpose", "Growing/Finishing"
                    Return "Cattle"
                Case "Lactating Sheep", "Dry Sheep", "Growing Sheep"
                    Return "Sheep"
                Case "Lactating Goat", "Dry Goat", "Growing Goat"
                    Return "Goat"
            End Select
            ' Any other AnimalType, including Nothing, gives Nothing.
            Return Nothing
        End Get
    End Property
End Class

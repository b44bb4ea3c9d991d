Imports System.Runtime.CompilerServices
Imports JALNENEX.Cattle_Class_Library

Partial Public Class clsAdvOpt
    ''' <summary>
    ''' The three lists are filled in step, so the same index refers to the same nutrient in each: a
    ''' requirement percentage, a concentration and an amount. The entries are appended without
    ''' clearing the lists.
    ''' </summary>
    Private Shared Sub Get_Min_Vit_AA_Potential_Warning_Constraints(ByRef reqList As List(Of String), ByRef perList As List(Of String), ByRef amtList As List(Of String))
        reqList.Add("Ca (%Rqd)") : reqList.Add("P (%Rqd)") : reqList.Add("K (%Rqd)") : reqList.Add("Mg (%Rqd)") : reqList.Add("S (%Rqd)")
        reqList.Add("Na (%Rqd)") : reqList.Add("Cl (%Rqd)") : reqList.Add("Fe (%Rqd)") : reqList.Add("Zn (%Rqd)") : reqList.Add("Co (%Rqd)")
        reqList.Add("I (%Rqd)") : reqList.Add("Mn (%Rqd)") : reqList.Add("Se (%Rqd)") : reqList.Add("Cu (%Rqd)") : reqList.Add("Vit-A (%Rqd)")
        reqList.Add("Vit-D (%Rqd)") : reqList.Add("Vit-E (%Rqd)")
        perList.Add("Ca (%DM)") : perList.Add("P (%DM)") : perList.Add("K (%DM)") : perList.Add("Mg (%DM)") : perList.Add("S (%DM)")
        perList.Add("Na (%DM)") : perList.Add("Cl (%DM)") : perList.Add("Fe (ppm)") : perList.Add("Zn (ppm)") : perList.Add("Co (ppm)")
        perList.Add("I (ppm)") : perList.Add("Mn (ppm)") : perList.Add("Se (ppm)") : perList.Add("Cu (ppm)") : perList.Add("Vit-A")
        perList.Add("Vit-D") : perList.Add("Vit-E")
        amtList.Add("Ca (g)") : amtList.Add("P (g)") : amtList.Add("K (g)") : amtList.Add("Mg (g)") : amtList.Add("S (g)")
        amtList.Add("Na (g)") : amtList.Add("Cl (g)") : amtList.Add("Fe (mg)") : amtList.Add("Zn (mg)") : amtList.Add("Co (mg)")
        amtList.Add("I (mg)") : amtList.Add("Mn (mg)") : amtList.Add("Se (mg)") : amtList.Add("Cu (mg)") : amtList.Add("Vit-A (KIU)")
        amtList.Add("Vit-D (KIU)") : amtList.Add("Vit-E (IU)")
        ' The ten amino acids follow the seventeen minerals and vitamins, in the same order in all
        ' three lists.
        reqList.Add("MET (%Rqd)") : reqList.Add("LYS (%Rqd)") : reqList.Add("ARG (%Rqd)") : reqList.Add("THR (%Rqd)")
        reqList.Add("LEU (%Rqd)") : reqList.Add("ILE (%Rqd)") : reqList.Add("VAL (%Rqd)") : reqList.Add("HIS (%Rqd)")
        reqList.Add("PHE (%Rqd)") : reqList.Add("TRP (%Rqd)")
        perList.Add("MET (%MP)") : perList.Add("LYS (%MP)") : perList.Add("ARG (%MP)") : perList.Add("THR (%MP)")
        perList.Add("LEU (%MP)") : perList.Add("ILE (%MP)") : perList.Add("VAL (%MP)") : perList.Add("HIS (%MP)")
        perList.Add("PHE (%MP)") : perList.Add("TRP (%MP)")
        amtList.Add("MET (g)") : amtList.Add("LYS (g)") : amtList.Add("ARG (g)") : amtList.Add("THR (g)")
        amtList.Add("LEU (g)") : amtList.Add("ILE (g)") : amtList.Add("VAL (g)") : amtList.Add("HIS (g)")
        amtList.Add("PHE (g)") : amtList.Add("TRP (g)")
    End Sub


    ''' <summary>
    ''' Cancel is passed ByRef so a handler can set it to ask the caller to stop.
    ''' </summary>
    Public Delegate Sub UpdateEventHandler(NumTrials As Integer, NumSolutions As Integer, LowestCost As Single, HighestIOFC As Single, Generation As Integer, AvgFitness As Single, curTrial As List(Of Double), ByRef Cancel As Boolean)
    Public Delegate Sub SolutionsFoundEventHandler(Rations As List(Of clsRation))
    Public Delegate Sub NewGenerationEventHandler(lastGenAvgFitness As Single)
End Class

Public Class OptTrial
    Public Property TrialNum As Integer
    Public Property Generation As Integer
    Public Property Fitness As Integer
    Public Property Cost As Single
    Public Property IOFC As Single
    Public Property Feeds As List(Of OptFeed)
    Public Property Outputs As List(Of OptOutput)
    ''' <summary>
    ''' FeedIDs and DMamts are paired by index, as are OutputLabels and OutputVals. The second list
    ''' of each pair needs at least as many items as the first.
    ''' </summary>
    Public Sub New(TrialNum As Integer, Generation As Integer, Fitness As Integer, Cost As Single, IOFC As Single, FeedIDs As List(Of String), DMamts As List(Of Single), OutputLabels As List(Of String), OutputVals As List(Of Single))
        Me.TrialNum = TrialNum
        Me.Generation = Generation
        Me.Fitness = Fitness
        Me.Cost = Cost
        Me.IOFC = IOFC
        Me.Feeds = New List(Of OptFeed)
        If FeedIDs.Count > 0 Then
            For i As Integer = 0 To FeedIDs.Count - 1
                Me.Feeds.Add(New OptFeed(FeedIDs.Item(i), DMamts.Item(i)))
            Next
        End If
        Me.Outputs = New List(Of OptOutput)
        If OutputLabels.Count > 0 Then
            For i As Integer = 0 To OutputLabels.Count - 1
                Me.Outputs.Add(New OptOutput(OutputLabels.Item(i), OutputVals.Item(i)))
            Next
        End If
    End Sub
    ''' <summary>
    ''' New OptFeed and OptOutput objects are made for each item, so the copy shares no list items
    ''' with the source.
    ''' </summary>
    Public Sub New(OptTrial As OptTrial)
        With OptTrial
            Me.TrialNum = .TrialNum
            Me.Generation = .Generation
            Me.Fitness = .Fitness
            Me.Cost = .Cost
            Me.IOFC = .IOFC
            Me.Feeds = New List(Of OptFeed)
            If .Feeds.Count > 0 Then
                For i As Integer = 0 To .Feeds.Count - 1
                    Me.Feeds.Add(New OptFeed(.Feeds.Item(i)))
                Next
            End If
            Me.Outputs = New List(Of OptOutput)
            If .Outputs.Count > 0 Then
                For i As Integer = 0 To .Outputs.Count - 1
                    Me.Outputs.Add(New OptOutput(.Outputs.Item(i)))
                Next
            End If
        End With
    End Sub
End Class

Public Class OptFeed
    Public Property FeedID As String
    Public Property DMamt As Single
    Public Sub New(FeedID As String, DMamt As Single)
        Me.FeedID = FeedID
        Me.DMamt = DMamt
    End Sub
    Public Sub New(Feed As OptFeed)
        Me.FeedID = Feed.FeedID
        Me.DMamt = Feed.DMamt
    End Sub
End Class

Public Class OptOutput
    Public Property Output As String
    Public Property Value As Single
    Public Sub New(Output As String, Value As Single)
        Me.Output = Output
        Me.Value = Value
    End Sub
    Public Sub New(O As OptOutput)
        Me.Output = O.Output
        Me.Value = O.Value
    End Sub
End Class

Public Class OptTrialsSort
    Public Property SortOn As String
    Public Property Desc As Boolean
    Public Property IsFeed As Boolean
    Public Sub New(SortOn As String, Desc As Boolean, IsFeed As Boolean)
        Me.SortOn = SortOn
        Me.Desc = Desc
        Me.IsFeed = IsFeed
    End Sub
    Public Sub New(Sort As OptTrialsSort)
        With Sort
            Me.SortOn = .SortOn
            Me.Desc = .Desc
            Me.IsFeed = .IsFeed
        End With
    End Sub
End Class
Public Class AdvOpt_NC
    Public Name As String
    Public Min As Double
    Public Max As Double
    Public SafeMin As Double
    Public SafeMax As Double
    Public MinViolations, MaxViolations, NumTests As Integer

End Class

Public Class AdvOpt_FC
    Public FeedID As String
    Public Cost As Double
    Public Min As Double
    Public Max As Double
    Public _Selected As Boolean
    Public Property Selected() As Boolean
        Get
            Return _Selected
        End Get
        Set(ByVal value As Boolean)
            _Selected = value
            ' Deselecting zeroes Min and Max, and selecting again does not restore them. Writing
            ' _Selected directly skips this step.
            If value = False Then
                Min = 0
                Max = 0
            End If
        End Set
    End Property

End Class

''' <summary>
''' With the Serializable attribute, the public fields are what gets serialized, so renaming or
''' removing one changes the stored form.
''' </summary>
<System.Serializable()> Public Class clsAOM_Operation
    Public Name As String
    Public Description As String
    Public Caller As String
    Public Caller_Version As String
    Public Win_UserName As String 'e.g. user for DOMAIN\user
    Public Type As String
    Public Type_Arg_1 As String
    Public Type_Arg_2 As String
    Public Type_Arg_3 As String
    Public Type_Arg_4 As String
    Public Type_Arg_5 As String
    Public Visibility As String
    Public Interval As Long
    Public Last_Check_Date_Time As Date
    Public Next_Check_Date_Time As Date

    'Transfer Related Parameters
    Public Transfer_Type_Source As String
    Public Transfer_Type_Target As String
    Public Target_Path As String
    Public Target_FileName As String
    Public Source_Arg_1 As String
    Public Source_Arg_2 As String
    Public Source_Arg_3 As String
    Public Source_Arg_4 As String
    Public Source_Arg_5 As String
    Public Source_Arg_6 As String
    Public Source_Arg_7 As String
    Public Source_Arg_8 As String
    Public Source_Arg_9 As String
    Public Source_Arg_10 As String
    Public Target_Arg_1 As String
    Public Target_Arg_2 As String
    Public Target_Arg_3 As String
    Public Target_Arg_4 As String
    Public Target_Arg_5 As String
    Public Target_Arg_6 As String
    Public Target_Arg_7 As String
    Public Target_Arg_8 As String
    Public Target_Arg_9 As String
    Public Target_Arg_10 As String

    'File Folder Related Parameters
    Public Local_Source_Folder_PathName As String
    Public Local_Target_Folder_Path As String

    'Application Related Parameters
    Public EXE_PathName As String
    Public EXE_Args As String
End Class

''' <summary>
''' Each trial is a list of dry matter amounts with one value per feed, in the same order as Ration.
''' </summary>
Public Class clsJALNENEX_Optimizer
    Public Structure FeedsStructure
        Dim strName As String
        Dim dblMin As Double
        Dim dblMax As Double

    End Structure
    Private Ration As New List(Of FeedsStructure)
    Private rationFitness As New List(Of Integer)
    Private alPopulation As New List(Of List(Of Double))
    Private alNewPop As New List(Of List(Of Double))

    Private iPopNum As Integer = 1000
    Private iTournamentSize As Integer = 4
    Private iReproduction As Integer = 0
    Private iCrossover As Integer = 80
    Private iMutation As Integer = 20
    Private iUse_DMI_Sensitivity As Integer = 0
    Private iDMI_Sensitivity As Integer = 0
    Private iRandomSeed As Integer = 123456789
    Private iRandom As New Random

    Public Sub New()

    End Sub

    ''' <summary>
    ''' This returns the internal population list. It is returned as it was when feedsList is empty
    ''' or lstConfig does not have exactly 8 items; otherwise it is cleared and refilled.
    ''' </summary>
    Public Function InitializeOptimizer(ByVal feedsList As List(Of FeedsStructure), ByVal DMI_Min As Single, ByVal DMI_Max As Single, ByVal lstConfig As List(Of Integer), Optional ByVal candidateRations As List(Of List(Of Double)) = Nothing) As List(Of List(Of Double))
        'This function initializes the optimizer with a configuration (lstConfig) that specifies the population size and the percentages
        'that will be used as reproduction, crossover, and mutation operators to get a new generation.  It also contains an optional
        'random seed to be used for the random number generator, with 0 being the default indicating to use a random seed provided
        'automatically by .NET.  Feeds data (lstIngredients and alInvalues) is obtained from the IngredientsInterface function,
        'and the population is initially created randomly within the restraints creating a new generation zero, in order to restart the
        'optimization the existing population is cleared, letting the InitializeOptimizer function present a freshly created generation zero
        ' to the main program.  DMI Min and Max are calculated in the main program from animal data factors.

        If feedsList.Count < 1 Then
            MsgBox("Optimizer encountered a problem with Ration")
            ' On bad input the existing population is returned unchanged, because nothing has been
            ' cleared yet.
            Return alPopulation
        End If

        ' The order is fixed: population size, tournament size, reproduction %, crossover %,
        ' mutation %, random seed, DMI sensitivity flag (0 means off), and DMI sensitivity %.
        If lstConfig.Count <> 8 Then
            MsgBox("Optimizer encountered a problem with configuration. Wrong number of parameters.  Should be 8, found " & lstConfig.Count())
            Return alPopulation
        End If

        ' This keeps a reference to the caller's list, so later changes to feedsList also change
        ' the bounds used here.
        Ration = feedsList
        alPopulation.Clear()
        iPopNum = lstConfig(0)
        iTournamentSize = lstConfig(1)
        iReproduction = lstConfig(2)
        iCrossover = lstConfig(3)
        iMutation = lstConfig(4)
        iRandomSeed = lstConfig(5)
        iUse_DMI_Sensitivity = lstConfig(6)
        iDMI_Sensitivity = lstConfig(7)
        ' A positive seed repeats the same sequence of trials on every run. A seed of 0 or below
        ' uses a time-based seed.
        If iRandomSeed > 0 Then
            iRandom = New Random(iRandomSeed)
        Else
            iRandom = New Random
        End If
        Create_Population(DMI_Min, DMI_Max, candidateRations)
        Return alPopulation

    End Function
    Private Sub Create_Population()
        'This function creates a new population to start the optimization at generation 1, population is based on a dictionary of
        'Ingredients, each containing a min and max constraint for the ingredient in this program, output is stored as an List of
        'ArrayList with each ArrayList representing a ration each containing a double for each feed ID
        Dim i As Integer
        For i = 0 To iPopNum - 1
            Dim RationValue As Double
            Dim RationAmount As New List(Of Double)
            For Each FeedData In Ration
                'Generate a random value for each ingredient and add to current iteration ArrayList, clamping to 6 decimal places
                RationValue = (iRandom.NextDouble * (FeedData.dblMax - FeedData.dblMin)) + FeedData.dblMin
                ' Values are kept to 6 decimals, matching the rounding used when trials are built
                ' and mutated.
                RationValue = Math.Round(RationValue, 6)
                RationAmount.Add(RationValue)
            Next
            alPopulation.Add(RationAmount)
        Next
    End Sub

    Private Sub Create_Population(ByVal DMI_Min As Single, ByVal DMI_Max As Single, Optional ByVal candidateRations As List(Of List(Of Double)) = Nothing)
        'This function creates the initial population, using the history and seeding parameters provided to the function.  If no params are provided
        'Then the initial population is 100% random.  The overall strategy is to select a set of ingredients from the history provided
        'Then ensure that all constraints are satisfied for the selected foods and the DMI at each ingredient level.  To balance the population
        'with the initial generation approximately evenly spaced from min to max DMI, the algorithm alternates between taking most of the history
        'food from the lower end of its range (in the range, decreasing down from DMI_Max) and taking most of the food from the higher end of its
        'range (range increasing from DMI_Min up to DMI_Max).  The idea is that whichever direction you're coming from it takes you directly to the
        'limit, and also moves you from the end of the candidateRations being evaluated.  The code has been set up so that at initial the first
        'candidate goes down from Max and the second goes up from min.

        Dim TrialsCreated As Integer = 1
        Dim RationValue As Double
        Dim DMI_diff, DMI As Double

        ' Every candidate that passes the DMI band is copied in, with no cap at iPopNum. The loop
        ' below only fills the slots that remain.
        If Not IsNothing(candidateRations) Then
            For Each Candidate In candidateRations
                DMI = 0
                Dim RationAmount As New List(Of Double)
                For Each feedDM As Double In Candidate
                    RationAmount.Add(feedDM)
                    DMI += feedDM
                Next

                If iUse_DMI_Sensitivity = 0 Then
                    alPopulation.Add(RationAmount)
                    TrialsCreated += 1
                Else
                    ' The / operator divides in floating point, so (100 - 10) / 100 is 0.9. For
                    ' example, with sensitivity 10, DMI_Min 20 and DMI_Max 25, a trial is kept
                    ' only when DMI is strictly between 18 and 27.5.
                    If DMI > (100 - iDMI_Sensitivity) / 100 * DMI_Min And DMI < (100 + iDMI_Sensitivity) / 100 * DMI_Max Then
                        alPopulation.Add(RationAmount)
                        TrialsCreated += 1
                    End If
                End If
            Next
        End If

        Dim MaxToMin As Boolean = True
        Dim DMI_max_out_of_bounds As Integer = 0

        While TrialsCreated < iPopNum
            Dim RationAmount As New List(Of Double)
            ' Parity picks the build method: even counts use the midpoint start, and odd counts
            ' alternate between the dblMin and dblMax starts. A rejected trial does not advance
            ' TrialsCreated, so the same parity is retried, although MaxToMin has already flipped.
            If TrialsCreated Mod 2 = 0 Then
                DMI = 0
                DMI_diff = DMI_Max
                If Ration.Count > 0 Then
                    Dim feedValue(Ration.Count - 1) As Double
                    Dim Increased As Boolean = False
                    Dim Finished As Boolean = False
                    Dim DMIDiff As Integer = 0
                    Dim leftover As Single = 0
                    For i = 0 To Ration.Count - 1
                        ' Even-numbered trials start every feed at the midpoint of its range.
                        ' Unlike the other branches, these values are not rounded to 6 decimals.
                        feedValue(i) = (Ration(i).dblMin + Ration(i).dblMax) / 2
                        DMI += (Ration(i).dblMin + Ration(i).dblMax) / 2
                    Next
                    Increased = False
                    Finished = False
                    DMIDiff = 0
                    leftover = 0
                    ' The loop ends only when DMI lies within [DMI_Min, DMI_Max], or when the
                    ' remaining gap to the violated bound is below 0.00001.
                    While Not (Increased And Finished)
                        For i = 0 To Ration.Count - 1
                            ' DMIDiff 0 means DMI is in range or both bounds fail, and each feed
                            ' moves randomly up or down. DMIDiff 1 means DMI is under DMI_Min and
                            ' feeds are raised. DMIDiff -1 means DMI is over DMI_Max and feeds are
                            ' lowered. Each step is scaled to the feed's distance from its own
                            ' bound, so a feed stays within dblMin..dblMax.
                            Select Case DMIDiff
                                Case -1
                                    If leftover <= 0 Then
                                        RationValue = 0
                                    Else
                                        RationValue = iRandom.NextDouble * (feedValue(i) - Ration(i).dblMin)
                                        If RationValue > leftover Then
                                            RationValue = -1 * leftover
                                            ' Setting leftover to -1 marks the gap as closed, so
                                            ' the remaining feeds in this pass move by 0. The last
                                            ' step is cut to exactly the leftover, so DMI lands on
                                            ' the bound instead of passing it.
                                            leftover = -1
                                        Else
                                            leftover -= RationValue
                                            RationValue = -1 * RationValue
                                        End If
                                    End If
                                Case 0
                                    If iRandom.NextDouble < 0.5 Then
                                        RationValue = -1 * (iRandom.NextDouble * (feedValue(i) - Ration(i).dblMin))
                                    Else
                                        RationValue = iRandom.NextDouble * (Ration(i).dblMax - feedValue(i))
                                    End If
                                Case 1
                                    If leftover < 0 Then
                                        RationValue = 0
                                    Else
                                        RationValue = iRandom.NextDouble * (Ration(i).dblMax - feedValue(i))
                                        If RationValue > leftover Then
                                            RationValue = leftover
                                            leftover = -1
                                        Else
                                            leftover -= RationValue
                                        End If
                                    End If
                            End Select
                            feedValue(i) += RationValue
                            DMI += RationValue
                        Next
                        If DMI >= DMI_Min Then
                            Increased = True
                        Else
                            Increased = False
                        End If
                        If DMI <= DMI_Max Then
                            Finished = True
                        Else
                            Finished = False
                        End If
                        If Increased = Finished Then
                            DMIDiff = 0
                        Else
                            If Increased = False Then
                                DMIDiff = 1
                                ' For example, with DMI_Min 20 and DMI 18.5, leftover is 1.5, and
                                ' the next pass adds at most 1.5 in total across all feeds.
                                leftover = DMI_Min - DMI
                            Else
                                DMIDiff = -1
                                leftover = DMI - DMI_Max
                            End If
                            If leftover < 0.00001 Then
                                Increased = True
                                Finished = True
                            End If
                        End If
                    End While

                    For Each feed In feedValue
                        RationAmount.Add(feed)
                    Next
                End If
            ElseIf MaxToMin Then
                DMI = 0
                DMI_diff = DMI_Max
                If Ration.Count > 0 Then
                    ' The upper bound of Random.Next is exclusive, so StartIndex is in 0..Count-2,
                    ' or 0 when there is one feed. The walk below still visits every feed once by
                    ' wrapping back round to StartIndex.
                    Dim StartIndex As Integer = iRandom.Next(0, Ration.Count - 1)
                    Dim CurrentIndex As Integer = StartIndex
                    Dim EndIndex As Integer = Ration.Count - 1
                    Dim Finished As Boolean = False
                    Dim feedValue(Ration.Count - 1) As Double
                    Dim AmtToReduce As Double
                    Dim ReductionFinished As Boolean = False
                    ' This branch starts every feed at dblMin and adds random amounts until DMI
                    ' reaches DMI_Min. DMI_diff is the room still left below DMI_Max; a step takes
                    ' at most that room and the feed's own room below dblMax.
                    For i As Integer = 0 To Ration.Count - 1
                        feedValue(i) = Ration(i).dblMin
                        DMI_diff -= Ration(i).dblMin
                        DMI += Ration(i).dblMin
                    Next
                    ReductionFinished = False
                    While Not ReductionFinished
                        Finished = False
                        StartIndex = iRandom.Next(0, Ration.Count - 1)
                        CurrentIndex = StartIndex
                        While Not Finished
                            If Ration(CurrentIndex).dblMax > Ration(CurrentIndex).dblMin Then
                                If DMI_diff > 0 Then
                                    AmtToReduce = Math.Max(0, iRandom.NextDouble * Math.Min(Ration(CurrentIndex).dblMax - feedValue(CurrentIndex), DMI_diff))
                                    AmtToReduce = Math.Round(AmtToReduce, 6)
                                Else
                                    AmtToReduce = 0
                                End If
                            Else
                                AmtToReduce = 0
                            End If
                            feedValue(CurrentIndex) += AmtToReduce
                            DMI += AmtToReduce
                            DMI_diff -= AmtToReduce
                            CurrentIndex += 1
                            If CurrentIndex > EndIndex Then
                                CurrentIndex = 0
                            End If
                            If CurrentIndex = StartIndex Then
                                Finished = True
                            End If
                        End While
                        If DMI < DMI_Min Then
                            ReductionFinished = False
                        Else
                            ReductionFinished = True
                        End If
                    End While

                    For Each feed In feedValue
                        RationAmount.Add(feed)
                    Next
                End If

                MaxToMin = False

            Else
                DMI = 0
                DMI_diff = DMI_Max
                If Ration.Count > 0 Then
                    Dim StartIndex As Integer = iRandom.Next(0, Ration.Count - 1)
                    Dim CurrentIndex As Integer = StartIndex
                    Dim EndIndex As Integer = Ration.Count - 1
                    Dim Finished As Boolean = False
                    Dim feedValue(Ration.Count - 1) As Double
                    Dim AmtToReduce As Double
                    Dim ReductionFinished As Boolean = False
                    For i As Integer = 0 To Ration.Count - 1
                        ' This branch starts every feed at dblMax and removes random amounts until
                        ' DMI is at or below DMI_Max. DMI_diff is the surplus above DMI_Min, and
                        ' nothing more is removed once it reaches 0.
                        feedValue(i) = Ration(i).dblMax
                        DMI += Ration(i).dblMax
                    Next
                    DMI_diff = DMI - DMI_Min
                    ReductionFinished = False
                    While Not ReductionFinished

                        Finished = False
                        StartIndex = iRandom.Next(0, Ration.Count - 1)
                        CurrentIndex = StartIndex
                        While Not Finished
                            If Ration(CurrentIndex).dblMax > Ration(CurrentIndex).dblMin Then
                                If DMI_diff > 0 Then
                                    AmtToReduce = Math.Max(0, iRandom.NextDouble * (feedValue(CurrentIndex) - Ration(CurrentIndex).dblMin))
                                    AmtToReduce = Math.Round(AmtToReduce, 6)
                                Else
                                    AmtToReduce = 0
                                End If
                            Else
                                AmtToReduce = 0
                            End If
                            feedValue(CurrentIndex) -= AmtToReduce
                            DMI -= AmtToReduce
                            DMI_diff -= AmtToReduce
                            CurrentIndex += 1
                            If CurrentIndex > EndIndex Then
                                CurrentIndex = 0
                            End If
                            If CurrentIndex = StartIndex Then
                                Finished = True
                            End If
                        End While
                        If DMI > DMI_Max Then
                            ReductionFinished = False
                        Else
                            ReductionFinished = True
                        End If
                    End While

                    For Each feed In feedValue
                        RationAmount.Add(feed)
                    Next
                End If
                MaxToMin = True
            End If
            If iUse_DMI_Sensitivity = 0 Then
                alPopulation.Add(RationAmount)
                TrialsCreated += 1
            Else
                If DMI > (100 - iDMI_Sensitivity) / 100 * DMI_Min And DMI < (100 + iDMI_Sensitivity) / 100 * DMI_Max Then
                    alPopulation.Add(RationAmount)
                    TrialsCreated += 1
                Else
                    ' This counts rejected trials only; it does not limit how many attempts are
                    ' made.
                    DMI_max_out_of_bounds += 1
                End If
            End If

        End While

    End Sub

    Public Function Optimize_Rations(ByVal lstFitness As List(Of Integer)) As List(Of List(Of Double))
        'This function uses the Fitness values in alFitness to perform crossover, mutation, and reproduction on the population, applying
        'the operator with the tournament method.  It requires information from Ingredients_Input and an initialized Population in order
        'to operate.

        If lstFitness.Count < 1 Then
            MsgBox("Optimizer encountered a problem with fitness ArrayList")
            Return alPopulation
        End If
        ' Fitness is read by population index, so lstFitness needs at least one entry per member
        ' of alPopulation. The list is held by reference, not copied.
        rationFitness = lstFitness
        alNewPop.Clear()

        Do_Mutation()
        Do_CrossOver()
        Do_Reproduction()
        ' alPopulation takes the same list objects that alNewPop holds. The returned list is the
        ' internal one, so the next call changes what the caller holds.
        alPopulation.Clear()
        For Each TempRation In alNewPop
            alPopulation.Add(TempRation)
        Next
        Return alPopulation
    End Function
    Private Function Tournament_Selection() As Integer
        'This function selects the best candidate from a tournament of random candidates, returning the index of the parent

        Dim iCounter As Integer
        ' Because the starting value is -1, a candidate only wins with a fitness of 0 or more.
        ' Draws are with replacement, and on a tie the earlier draw is kept. If every draw is
        ' negative, or iTournamentSize is 0, index 0 is returned.
        Dim MaxWinner As Integer = -1
        Dim iParent As Integer

        For iCounter = 1 To iTournamentSize
            Dim iCandidate As Integer
            iCandidate = iRandom.Next(alPopulation.Count)
            If rationFitness(iCandidate) > MaxWinner Then
                MaxWinner = rationFitness(iCandidate)
                iParent = iCandidate
            End If
        Next
        Return iParent
    End Function
    Private Sub Do_Mutation()
        'This function uses the tournament method with tournament size as determined by iTournamentSize and percentage to mutate as determined
        'by iMutation to select a random candidate and changing a random value within the range of the ingredient list in modParams

        Dim mutant As Integer
        Dim ingredient As Integer
        Dim min, max As Double
        Dim iMutate As Integer
        Dim iCounter As Integer

        ' The count is taken from iPopNum, not from the current population size. For example,
        ' iMutation 20 with iPopNum 1000 gives 200 mutants.
        iMutate = CInt(iMutation * iPopNum / 100)
        For iCounter = 1 To iMutate
            Dim tempCandidate As New List(Of Double)
            mutant = Tournament_Selection()
            Dim iCounter2 As Double
            For Each iCounter2 In alPopulation.Item(mutant)
                tempCandidate.Add(iCounter2)
            Next
            ' Only one ingredient is redrawn, uniformly within its own bounds, on a copy of the
            ' parent. The DMI bounds are not applied again here.
            ingredient = iRandom.Next(Ration.Count)
            With Ration(ingredient)
                min = .dblMin
                max = .dblMax
            End With
            tempCandidate(ingredient) = iRandom.NextDouble * (max - min) + min
            tempCandidate(ingredient) = Math.Round(tempCandidate(ingredient), 6)
            alNewPop.Add(tempCandidate)
        Next
    End Sub
    Private Sub Do_CrossOver()
        'This function uses the tournament method with tournament size as determined by iTournamentSize and percentage to crossover as
        'determined by iCrossover to select two random candidates and swap a random subrange within the boundaries of the ingredient list

        Dim Parent1, Parent2 As Integer
        Dim Child1, Child2 As List(Of Double)
        Dim point As Integer
        Dim temp As Double
        Dim total_crossovers As Integer
        Dim iCounter As Integer

        ' Each crossover yields two children, so the pair count is half the crossover share, and
        ' CInt rounds half to even. With iPopNum 1000 and iCrossover 80 that gives 400 pairs, or
        ' 800 children. With iPopNum 999 it gives 799.2 / 2 = 399.6, rounded to 400 pairs.
        total_crossovers = CInt((iCrossover * iPopNum / 100) / 2)

        For iCounter = 1 To total_crossovers
            Child1 = New List(Of Double)
            Child2 = New List(Of Double)
            ' Both parents come from separate tournaments and may be the same trial.
            Parent1 = Tournament_Selection()
            Parent2 = Tournament_Selection()
            Dim iCounter2, iCounter3 As Double
            For Each iCounter2 In alPopulation(Parent1)
                Child1.Add(iCounter2)
            Next
            For Each iCounter3 In alPopulation(Parent2)
                Child2.Add(iCounter3)
            Next
            ' Exactly one ingredient position is exchanged. Since both values come from the same
            ' index, each stays within that feed's bounds.
            point = iRandom.Next(Ration.Count)
            temp = Child1(point)
            Child1(point) = Child2(point)
            Child2(point) = temp
            alNewPop.Add(Child1)
            alNewPop.Add(Child2)
        Next
    End Sub
    Private Sub Do_Reproduction()
        'This function uses the tournament method with tournament size as determined by iTournamentSize and percentage to reproduction as
        'determined by iReproduction  to select random candidate for reproduction making a copy of the parent to the NewPop List

        Dim parent As Integer
        Dim total_reproductions As Integer
        Dim iCounter As Integer

        ' The reproduction count does not come from iReproduction; it is whatever is left to reach
        ' iPopNum, so this must run after mutation and crossover. If those two already produced
        ' iPopNum or more children, this loop runs zero times and the new generation can be larger
        ' than iPopNum.
        total_reproductions = iPopNum - alNewPop.Count
        For iCounter = 1 To total_reproductions
            Dim kid As New List(Of Double)
            parent = Tournament_Selection()
            Dim iCounter2 As Double
            For Each iCounter2 In alPopulation.Item(parent)
                kid.Add(iCounter2)
            Next
            alNewPop.Add(kid)
        Next
    End Sub
End Class

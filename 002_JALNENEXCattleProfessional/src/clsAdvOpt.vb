' Holds the settings and result state for a population-based diet optimization run, and prepares
' that state from a cattle record plus caller-supplied feed and nutrient constraints. The
' constructor first indexes the ration's composite feeds through Get_Mix_Singletons. It then
' builds one optimizer feed structure per feed constraint and filters the nutrient constraints.
' Next it packs the search settings into a positional config list, snapshots farm milk and animal
' prices, and validates the requested trial sort order. It creates the optimizer object last. The
' trial, fitness, cost and IOFC lists start empty here, and the two violation properties turn the
' counters on each nutrient constraint into percentages.
#Region "Imports"

Imports System.Configuration
Imports System
Imports System.IO
Imports ADODB
Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports System.Data
Imports FarPoint.Win.Spread.CellType
Imports Newtonsoft.Json
Imports Amazon.S3.Model
Imports JALNENEX.Cattle_Class_Library
Imports FarPoint.Win.Spread.Model
Imports MathNet.Numerics.Distributions
Imports Newtonsoft.Json.Linq
Imports System.Data.OleDb
#End Region

Partial Public Class clsAdvOpt

    ' ======================================================================================================================
    ' This class file contains properties and methods to set advanced diet optimization parameters and facilitate
    ' the diet optimization process.
    ' ======================================================================================================================


#Region "Properties"

    'properties related to optimizer setup
    Public myOpt As clsJALNENEX_Optimizer

    ''' <summary>
    ''' Working animal record that the constructor builds from the caller's record, with
    ''' IOFC_Calculation then set to "Predicted" on this new object.
    ''' </summary>
    Public C As clsCattle

    ''' <summary>
    ''' Feed constraints in caller order; index f here lines up with index f in FeedStructs, because
    ''' the constructor adds to both in the same loop.
    ''' </summary>
    Private _FCs As List(Of AdvOpt_FC)
    Public Property FCs() As List(Of AdvOpt_FC)
        Get
            Return _FCs
        End Get
        Set(value As List(Of AdvOpt_FC))
            _FCs = value
        End Set
    End Property

    ''' <summary>
    ''' Nutrient constraints after filtering: plain "ME" is dropped when "ME Prod" is also supplied,
    ''' and plain "MP" is dropped when "MP Prod" is supplied.
    ''' </summary>
    Private _NCs As List(Of AdvOpt_NC)
    Public Property NCs() As List(Of AdvOpt_NC)
        Get
            Return _NCs
        End Get
        Set(value As List(Of AdvOpt_NC))
            _NCs = value
        End Set
    End Property

    ''' <summary>
    ''' Composite feed IDs in the order they appear in the ration, filled by Get_Mix_Singletons
    ''' alongside MixSingletons.
    ''' </summary>
    Public MixIDs As List(Of String)

    ''' <summary>
    ''' Keyed by the same IDs as MixIDs; one clsMixSingletons per composite feed.
    ''' </summary>
    Public MixSingletons As Dictionary(Of String, clsMixSingletons)

    ''' <summary>
    ''' A clsCattle instance, separate from C, that Get_Mix_Singletons builds from the caller's
    ''' record.
    ''' </summary>
    Public EvalC As clsCattle

    ''' <summary>
    ''' One entry per feed constraint, named by FeedID; deselected feeds keep their slot but get a
    ''' minimum and maximum of 0.
    ''' </summary>
    Private _FeedStructs As List(Of clsJALNENEX_Optimizer.FeedsStructure)
    Public Property FeedStructs As List(Of clsJALNENEX_Optimizer.FeedsStructure)
        Get
            Return _FeedStructs
        End Get
        Set(value As List(Of clsJALNENEX_Optimizer.FeedsStructure))
            _FeedStructs = value
        End Set
    End Property

    Private _MinCost As Boolean
    Public Property MinCost As Boolean
        Get
            Return _MinCost
        End Get
        Set(value As Boolean)
            _MinCost = value
        End Set
    End Property

    Private _Generations As Integer
    Public Property Generations As Integer
        Get
            Return _Generations
        End Get
        Set(value As Integer)
            _Generations = value
        End Set
    End Property

    Private _OptSensitivity As Integer
    Public Property OptSensitivity As Integer
        Get
            Return _OptSensitivity
        End Get
        Set(value As Integer)
            _OptSensitivity = value
        End Set
    End Property

    Private _Use_DMI_Sensitivity As Boolean
    Public Property Use_DMI_Sensitivity As Boolean
        Get
            Return _Use_DMI_Sensitivity
        End Get
        Set(value As Boolean)
            _Use_DMI_Sensitivity = value
        End Set
    End Property

    Private _DMI_Sensitivity As Integer
    Public Property DMI_Sensitivity As Integer
        Get
            Return _DMI_Sensitivity
        End Get
        Set(value As Integer)
            _DMI_Sensitivity = value
        End Set
    End Property

    Private _OnlyValidTrials As Boolean
    Public Property OnlyValidTrials As Boolean
        Get
            Return _OnlyValidTrials
        End Get
        Set(value As Boolean)
            _OnlyValidTrials = value
        End Set
    End Property

    ''' <summary>
    ''' After construction this holds only entries that name a built-in trial column, a FeedID in
    ''' FCs, or a constraint name in NCs.
    ''' </summary>
    Private _SortParams As List(Of OptTrialsSort)
    Public Property SortParams As List(Of OptTrialsSort)
        Get
            Return _SortParams
        End Get
        Set(value As List(Of OptTrialsSort))
            _SortParams = value
        End Set
    End Property

    'properties related to the optimization trials
    Private _candidateRations As List(Of List(Of Double))
    Public Property candidateRations As List(Of List(Of Double))
        Get
            Return _candidateRations
        End Get
        Set(value As List(Of List(Of Double)))
            _candidateRations = value
        End Set
    End Property

    Private _numNCs As Integer
    Public Property numNCs As Integer
        Get
            Return _numNCs
        End Get
        Set(value As Integer)
            _numNCs = value
        End Set
    End Property

    ''' <summary>
    ''' Set by the constructor to the square of numNCs; maxFitness adds one more per constraint on
    ''' top of that.
    ''' </summary>
    Private _minFitness As Integer
    Public Property minFitness As Integer
        Get
            Return _minFitness
        End Get
        Set(value As Integer)
            _minFitness = value
        End Set
    End Property

    Private _maxFitness As Integer
    Public Property maxFitness As Integer
        Get
            Return _maxFitness
        End Get
        Set(value As Integer)
            _maxFitness = value
        End Set
    End Property


    'New set of properties to store all of the output data from the optimization trials
    Private _arrPopulation As List(Of List(Of Double))
    Public Property arrPopulation As List(Of List(Of Double))
        Get
            Return _arrPopulation
        End Get
        Set(value As List(Of List(Of Double)))
            _arrPopulation = value
        End Set
    End Property

    Private _optFitness As List(Of Integer)
    Public Property optFitness As List(Of Integer)
        Get
            Return _optFitness
        End Get
        Set(value As List(Of Integer))
            _optFitness = value
        End Set
    End Property

    Private _optRations As List(Of List(Of Double))
    Public Property optRations As List(Of List(Of Double))
        Get
            Return _optRations
        End Get
        Set(value As List(Of List(Of Double)))
            _optRations = value
        End Set
    End Property

    Private _optCosts As List(Of Single)
    Public Property optCosts As List(Of Single)
        Get
            Return _optCosts
        End Get
        Set(value As List(Of Single))
            _optCosts = value
        End Set
    End Property

    Private _optIOFCs As List(Of Single)
    Public Property optIOFCs As List(Of Single)
        Get
            Return _optIOFCs
        End Get
        Set(value As List(Of Single))
            _optIOFCs = value
        End Set
    End Property

    Private _NumTrials As Integer
    Public Property NumTrials As Integer
        Get
            Return _NumTrials
        End Get
        Set(value As Integer)
            _NumTrials = value
        End Set
    End Property

    Private _NumSolutions As Integer
    Public Property NumSolutions As Integer
        Get
            Return _NumSolutions
        End Get
        Set(value As Integer)
            _NumSolutions = value
        End Set
    End Property

    ''' <summary>
    ''' LowestCost and HighestIOFC are seeded at 1,000,000 and -1,000,000 by the constructor.
    ''' </summary>
    Private _LowestCost As Single
    Public Property LowestCost As Single
        Get
            Return _LowestCost
        End Get
        Set(value As Single)
            _LowestCost = value
        End Set
    End Property

    Private _HighestIOFC As Single
    Public Property HighestIOFC As Single
        Get
            Return _HighestIOFC
        End Get
        Set(value As Single)
            _HighestIOFC = value
        End Set
    End Property

    Private _StopOptimization As Boolean
    Public Property StopOptimization As Boolean
        Get
            Return _StopOptimization
        End Get
        Set(value As Boolean)
            _StopOptimization = value
        End Set
    End Property

    Private _bestRations As List(Of clsRation)
    Public Property bestRations As List(Of clsRation)
        Get
            Return _bestRations
        End Get
        Set(value As List(Of clsRation))
            _bestRations = value
        End Set
    End Property

    Private FeedIDs As List(Of String)

    Private Outputs As List(Of String)

    Private Fitness_Values As List(Of Integer)

    ''' <summary>
    ''' Positional settings list; the constructor writes population size, tournament size,
    ''' reproduction, crossover, mutation, random seed, a 1/0 DMI sensitivity flag and the DMI
    ''' sensitivity value, in that order.
    ''' </summary>
    Private lstConfig As List(Of Integer) = New List(Of Integer)

    Private UseComponentPricing As Boolean

    ''' <summary>
    ''' Price values copied from Farm once in the constructor, so later changes to Farm are not seen
    ''' by this instance.
    ''' </summary>
    Private NetMilkPrice, ProteinPrice, FatPrice, OtherSolidsPrice, TotalPremiums_perKG, TotalDeductions_perKG, ppd, NetAnimalValue As Single

    Private _PopDataTitle As ArrayList
    Public Property PopDataTitle As ArrayList
        Get
            Return _PopDataTitle
        End Get
        Set(value As ArrayList)
            _PopDataTitle = value
        End Set
    End Property

    Private _PopData As ArrayList
    Public Property PopData As ArrayList
        Get
            Return _PopData
        End Get
        Set(value As ArrayList)
            _PopData = value
        End Set
    End Property


    Private _OptTrials As List(Of OptTrial)
    Public Property OptTrials As List(Of OptTrial)
        Get
            Return _OptTrials
        End Get
        Set(value As List(Of OptTrial))
            _OptTrials = value
        End Set
    End Property

    Private _ValidTrials As List(Of OptTrial)
    Public Property ValidTrials As List(Of OptTrial)
        Get
            Return _ValidTrials
        End Get
        Set(value As List(Of OptTrial))
            _ValidTrials = value
        End Set
    End Property

    Private _SortedTrials As List(Of OptTrial)
    Public Property SortedTrials As List(Of OptTrial)
        Get
            Return _SortedTrials
        End Get
        Set(value As List(Of OptTrial))
            _SortedTrials = value
        End Set
    End Property

    ' properties to pass info to form
    Private LatestFitnessValues As Queue(Of Integer)

    Private AvgFitness As Single
    Private lastGenAvgFitness As Single

    Private _TotalNumTrials As Integer
    Public Property TotalNumTrials As Integer
        Get
            Return _TotalNumTrials
        End Get
        Set(value As Integer)
            _TotalNumTrials = value
        End Set
    End Property

    ''' <summary>
    ''' Default indexer, so indexing the object directly, as obj(n), gives this value for NCs(n):
    ''' MinViolations as a percentage of NumTests. For example, 3 violations in 12 tests gives 3 /
    ''' 12 * 100 = 25.
    ''' </summary>
    Default Public ReadOnly Property NC_perMinViolations(NC_Index As Integer) As Object
        Get
            Return NCs(NC_Index).MinViolations / NCs(NC_Index).NumTests * 100
        End Get
    End Property

    ''' <summary>
    ''' Same calculation using MaxViolations; because it is not the default property, it must be
    ''' called by name.
    ''' </summary>
    Public ReadOnly Property NC_perMaxViolations(NC_Index As Integer) As Object
        Get
            Return NCs(NC_Index).MaxViolations / NCs(NC_Index).NumTests * 100
        End Get
    End Property
#End Region

#Region "Events"

    Public Event Update As UpdateEventHandler
    Public Event NewGeneration As NewGenerationEventHandler
    Public Event SolutionsFound As SolutionsFoundEventHandler

#End Region

#Region "Methods"

    ''' <summary>
    ''' AdvOpt_FCs and AdvOpt_NCs must be non-null, since their Count is read directly;
    ''' candidateRations and SortParams may be Nothing.
    ''' </summary>
    Public Sub New(C As clsCattle, AdvOpt_FCs As List(Of AdvOpt_FC), AdvOpt_NCs As List(Of AdvOpt_NC), MinCost As Boolean, PopNum As Integer, TournamentSize As Integer, Reproduction As Integer, Crossover As Integer, Mutation As Integer, RandomSeed As Integer, Generations As Integer, OptSensitivity As Integer, Use_DMI_Sensitivity As Boolean, DMI_Sensitivity As Integer, candidateRations As List(Of List(Of Double)), Optional OnlyValidTrials As Boolean = True, Optional SortParams As List(Of OptTrialsSort) = Nothing)

        Me.C = New clsCattle(C, "N/A", True)

        Me.C.IOFC_Calculation = "Predicted"

        ' Receives the caller's C rather than Me.C, so EvalC and the mix index are built from the
        ' caller's record.
        Get_Mix_Singletons(C)

        FCs = New List(Of AdvOpt_FC)
        NCs = New List(Of AdvOpt_NC)

        FeedStructs = New List(Of clsJALNENEX_Optimizer.FeedsStructure)

        If AdvOpt_FCs.Count > 0 Then
            For f As Integer = 0 To AdvOpt_FCs.Count - 1
                FCs.Add(AdvOpt_FCs(f))

                Dim feedstruct As New clsJALNENEX_Optimizer.FeedsStructure
                feedstruct.strName = AdvOpt_FCs(f).FeedID

                ' A deselected feed is not removed; zero bounds keep FeedStructs the same length
                ' and order as FCs.
                If AdvOpt_FCs(f).Selected = True Then
                    feedstruct.dblMin = AdvOpt_FCs(f).Min
                    feedstruct.dblMax = AdvOpt_FCs(f).Max
                Else
                    feedstruct.dblMin = 0.0
                    feedstruct.dblMax = 0.0
                End If

                FeedStructs.Add(feedstruct)
            Next
        End If

        If AdvOpt_NCs.Count > 0 Then

            ' This first pass only records whether the production variants exist, so the second
            ' pass can skip plain ME or MP wherever they sit in the list.
            Dim ME_prod_included As Boolean = False
            Dim MP_prod_inlcuded As Boolean = False

            For n As Integer = 0 To AdvOpt_NCs.Count - 1
                If AdvOpt_NCs(n).Name = "ME Prod" Then ME_prod_included = True
                If AdvOpt_NCs(n).Name = "MP Prod" Then MP_prod_inlcuded = True
            Next

            For n As Integer = 0 To AdvOpt_NCs.Count - 1

                ' Example: supplied names ME, ME Prod and NDF leave NCs holding ME Prod and NDF,
                ' so numNCs becomes 2.
                Select Case AdvOpt_NCs(n).Name
                    Case "ME"
                        If ME_prod_included Then Continue For
                        NCs.Add(AdvOpt_NCs(n))

                    Case "MP"
                        If MP_prod_inlcuded Then Continue For
                        NCs.Add(AdvOpt_NCs(n))

                    Case Else
                        NCs.Add(AdvOpt_NCs(n))

                End Select
            Next
        End If

        Me.MinCost = MinCost
        Me.Generations = Generations
        Me.OptSensitivity = OptSensitivity
        Me.Use_DMI_Sensitivity = Use_DMI_Sensitivity
        Me.DMI_Sensitivity = DMI_Sensitivity

        Me.candidateRations = New List(Of List(Of Double))
        ' Each candidate ration is rebuilt value by value into a new list, so later edits to the
        ' caller's lists do not change these; Nothing leaves the set empty.
        If Not IsNothing(candidateRations) Then
            For Each candidateration As List(Of Double) In candidateRations
                Dim candidate As New List(Of Double)
                For Each feedval As Double In candidateration
                    candidate.Add(feedval)
                Next
                Me.candidateRations.Add(candidate)
            Next
        End If

        lstConfig = New List(Of Integer)
        lstConfig.Add(PopNum)
        lstConfig.Add(TournamentSize)
        lstConfig.Add(Reproduction)
        lstConfig.Add(Crossover)
        lstConfig.Add(Mutation)
        lstConfig.Add(RandomSeed)
        ' The Boolean is stored as 1 or 0 because lstConfig holds only integers.
        If Use_DMI_Sensitivity Then
            lstConfig.Add(1)
        Else
            lstConfig.Add(0)
        End If
        lstConfig.Add(DMI_Sensitivity)

        ' numNCs counts constraints after filtering. With 4 constraints, minFitness = 4 * 4 = 16
        ' and maxFitness = 16 + 4 = 20.
        numNCs = NCs.Count
        minFitness = numNCs * numNCs
        maxFitness = minFitness + numNCs   ' add one to fitness for each constraint for which the ration is in the range

        arrPopulation = New List(Of List(Of Double))
        Fitness_Values = New List(Of Integer)

        NumTrials = 0
        NumSolutions = 0

        ' These trackers start far outside any expected cost or IOFC value.
        LowestCost = 1000000.0
        HighestIOFC = -1000000.0

        optFitness = New List(Of Integer)
        optRations = New List(Of List(Of Double))
        optCosts = New List(Of Single)
        optIOFCs = New List(Of Single)

        ' Component pricing setting and prices are read from Farm at this moment and stored on the
        ' instance.
        UseComponentPricing = Farm.UseMilkComponentPricing     ' set equal to the farm's component pricing setting

        NetMilkPrice = Farm.NetMilkPrice
        ProteinPrice = Farm.ProteinPrice
        FatPrice = Farm.FatPrice
        OtherSolidsPrice = Farm.OtherSolidsPrice
        TotalPremiums_perKG = Farm.TotalPremiums
        TotalDeductions_perKG = Farm.TotalDeductions
        ppd = Farm.ppd
        NetAnimalValue = Farm.NetAnimalValue

        ' Example: PopNum 50 and Generations 10 give 50 * 10 + 50 - 1 = 549.
        TotalNumTrials = PopNum * Generations + PopNum - 1

        LatestFitnessValues = New Queue(Of Integer)

        Me.OnlyValidTrials = OnlyValidTrials
        Me.SortParams = New List(Of OptTrialsSort)
        ' Only Nothing triggers the MinCost default below; a non-null but empty list leaves
        ' Me.SortParams empty.
        If Not IsNothing(SortParams) Then
            If SortParams.Count > 0 Then   ' if there is a sort order passed in, use that to validate them
                For i As Integer = 0 To SortParams.Count - 1
                    Select Case SortParams(i).SortOn
                        ' These five built-in columns are accepted without further lookup; each
                        ' kept entry is stored as a new OptTrialsSort built from the caller's
                        ' entry.
                        Case "TrialNum", "Generation", "Fitness", "Cost", "IOFC"
                            Me.SortParams.Add(New OptTrialsSort(SortParams(i)))
                        Case Else
                            ' Feed sort keys are matched against FeedID in FCs, and other keys
                            ' against constraint names in the filtered NCs. A key that matches
                            ' nothing, including a plain ME or MP that was dropped above, is
                            ' silently discarded.
                            If SortParams(i).IsFeed Then
                                If FCs.Count > 0 Then
                                    For j As Integer = 0 To FCs.Count - 1
                                        If FCs(j).FeedID = SortParams(i).SortOn Then
                                            Me.SortParams.Add(New OptTrialsSort(SortParams(i)))
                                            Exit For
                                        End If
                                    Next
                                End If
                            Else
                                If NCs.Count > 0 Then
                                    For n As Integer = 0 To NCs.Count - 1
                                        If NCs(n).Name = SortParams(i).SortOn Then
                                            Me.SortParams.Add(New OptTrialsSort(SortParams(i)))
                                            Exit For
                                        End If
                                    Next
                                End If
                            End If
                    End Select
                Next
            End If
        Else  ' otherwise determine the sort order based on MinCost
            ' Default ordering is a single key: Cost when minimizing cost, otherwise IOFC, with
            ' the flag values shown.
            If MinCost Then
                Me.SortParams.Add(New OptTrialsSort("Cost", False, False))
            Else
                Me.SortParams.Add(New OptTrialsSort("IOFC", True, False))
            End If
        End If

        ' The optimizer object is created only after every setting above is in place.
        myOpt = New clsJALNENEX_Optimizer

    End Sub

    ''' <summary>
    ''' Resets MixIDs, MixSingletons and EvalC on every call, so calling it again replaces any
    ''' earlier index.
    ''' </summary>
    Public Sub Get_Mix_Singletons(C As clsCattle)

        MixIDs = New List(Of String)
        MixSingletons = New Dictionary(Of String, clsMixSingletons)

        EvalC = New clsCattle(C, "N/A", True)

        ' With no record, no ration or no feeds, the method ends with empty MixIDs and
        ' MixSingletons.
        If Not IsNothing(C) AndAlso Not IsNothing(C.Ration) AndAlso C.Ration.Feeds.Count > 0 Then
            For f As Integer = 0 To C.Ration.Feeds.Count - 1
                ' Only feeds of type clsComposite are indexed; single feeds are skipped.
                If TypeOf C.Ration.Feeds(f) Is clsComposite Then
                    Dim mixID As String = CType(C.Ration.Feeds(f), clsComposite).ID
                    Dim mixSingleton As New clsMixSingletons(CType(C.Ration.Feeds(f), clsComposite))
                    MixIDs.Add(mixID)
                    ' Dictionary.Add throws if the same mix ID appears twice in the ration, so
                    ' composite IDs must be unique within it.
                    MixSingletons.Add(mixID, mixSingleton)
                End If
            Next
        End If

    End Sub


#End Region

End Class

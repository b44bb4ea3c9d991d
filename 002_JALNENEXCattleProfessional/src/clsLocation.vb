' Holds the inputs for one barn, lot or pasture (climate, activity, prices) together with the
' cattle groups kept there, and rolls the groups' results up into location totals. Property
' setters check each input against inclusive bounds and throw when a value is out of range. The
' copy constructor and ReplaceAllValues write the backing fields directly instead. Groups are
' stored in a hashtable keyed by name, alongside an ordered list of those names; AddCattle,
' RemoveCattle and RenameCattle keep the two in step. The usual order is to set inputs, push them
' to the groups with ApplyLocationInputsToCattle, then call Evaluate to rebuild income,
' income-over-feed-cost and manure totals.
Imports JALNENEX.Cattle_Class_Library

Public Class clsLocation
    'This Class describes a Cattle Location in the JALNENEX project
    '
    'USES THE FOLLOWING Classes/Variables/Routine: None
    'These are the Classes/Variables/Routine required for this Class to function properly
    'It is listed here to ensure proper maintenance of interdependent Classes as the project evolves

    Private ErrorMsg As String = ""

    ''' <summary>
    ''' Location label. The Name setter and ApplyLocationInputsToCattle copy it into every group's
    ''' Location, so groups stay tied to this location by this text.
    ''' </summary>
    Private _Name As String

    Private _EnvTemplateName As String
    Private _ActTemplateName As String

    Private _LocationType As String
    'Large Free-Stall (Close Parlor)
    'Large Free-Stall (Far Parlor)
    'Small Free-Stall
    'Tie-Stall
    'Dry Lots
    'Intensive Grazing
    'Continuous Grazing
    'Confinement Location
    'Confinement Location (30-50 sq. ft)
    'Dry Lot (50-100 sq. ft/hd)
    'Dry Lot (100-200 sq. ft/hd)
    'Dry Lot (> 200 sq. ft/hd)

    Private _AnimalType As String
    ''' <summary>
    ''' Derived from AnimalType on every read, never stored. Cattle types give "Cattle", sheep and
    ''' goat types give "SheepGoat", and anything else gives an empty string. The AnimalType setter
    ''' rejects every other value, so the empty result is only reachable when _AnimalType was copied
    ''' in unchecked by the copy constructor or ReplaceAllValues.
    ''' </summary>
    Public ReadOnly Property Species As String
        Get
            Select Case AnimalType
                Case "Lactating Dairy Cow", "Lactating Beef Cow", "Replacement Heifer", "Dry Cow", "Dual Purpose", "Growing/Finishing"
                    Return "Cattle"
                Case "Lactating Sheep", "Dry Sheep", "Growing Sheep", "Lactating Goat", "Dry Goat", "Growing Goat"
                    Return "SheepGoat"
                Case Else
                    Return ""
            End Select
        End Get
    End Property
    ''' <summary>
    ''' Each setting below is paired with _MIN/_MAX fields that its setter uses as inclusive bounds.
    ''' For example, DaysInCycle accepts 1 and 1000 but rejects 0 and 1001.
    ''' </summary>
    Private _DaysInCycle As Integer
    Private DaysInCycle_MIN As Integer = 1
    Private DaysInCycle_MAX As Integer = 1000
    Private _Temp As Single
    Private Temp_MIN As Single = -50.0!
    Private Temp_MAX As Single = 50.0!
    Private _Prev_Temp As Single
    Private Prev_Temp_MIN As Single = -50.0!
    Private Prev_Temp_MAX As Single = 50.0!
    Private _RH As Single
    Private RH_MIN As Single = 0.0!
    Private RH_MAX As Single = 100.0!
    Private _Prev_RH As Single
    Private Prev_RH_MIN As Single = 0.0!
    Private Prev_RH_MAX As Single = 100.0!
    Private _Wind As Single
    Private Wind_MIN As Single = 0.0!
    Private Wind_MAX As Single = 100.0!
    Private _Prev_Wind As Single
    Private Prev_Wind_MIN As Single = 0.0!
    Private Prev_Wind_MAX As Single = 100.0!
    Private _HrsInSun As Single
    Private HrsInSun_MIN As Single = 0.0!
    Private HrsInSun_MAX As Single = 24.0!
    Private _Prev_HrsInSun As Single
    Private Prev_HrsInSun_MIN As Single = 0.0!
    Private Prev_HrsInSun_MAX As Single = 24.0!
    Private _StormExposure As Boolean
    Private _MinNightTemp As Single
    Private MinNightTemp_MIN As Single = -50.0!
    Private MinNightTemp_MAX As Single = 50.0!
    Private _HrsStanding As Single
    Private HrsStanding_MIN As Integer = 0
    Private HrsStanding_MAX As Integer = 24
    Private _NumPositionChanges As Integer
    Private NumPositionChanges_MIN As Integer = 0
    Private NumPositionChanges_MAX As Integer = 25
    Private _FlatDistance As Single
    Private FlatDistance_MIN As Integer = 0
    Private FlatDistance_MAX As Integer = 20000
    Private _SlopedDistance As Single
    Private SlopedDistance_MIN As Integer = 0
    Private SlopedDistance_MAX As Integer = 20000
    Private _MudDepth As Single
    Private MudDepth_MIN As Integer = 0
    Private MudDepth_MAX As Integer = 61
    Private _Rainfall As Single
    Private Rainfall_MIN As Integer = 0
    Private Rainfall_MAX As Integer = 1000

    ''' <summary>
    ''' Location-wide prices. Evaluate multiplies them by each group's allowable milk or gain, so
    ''' every group in the location is valued at the same price.
    ''' </summary>
    Private _NetAnimalValue As Single
    Private NetAnimalValue_MIN As Single = 0.0!
    Private NetAnimalValue_MAX As Single = 10000000.0!
    Private _NetMilkPrice As Single
    Private NetMilkPrice_MIN As Single = 0.0!
    Private NetMilkPrice_MAX = 10000000

    ''' <summary>
    ''' Groups keyed by group name. _CattleNames holds the same names in display and evaluation
    ''' order. AddCattle and RemoveCattle update both together, and the indexers below assume the
    ''' two match one for one, so adding to the exposed hashtable directly would leave the list
    ''' behind.
    ''' </summary>
    Private _Cattle As Hashtable
    Private _CattleNames As ArrayList

    ''' <summary>
    ''' Result fields from here to the end of the list are written only by Evaluate. They read as
    ''' zero or empty until Evaluate has run.
    ''' </summary>
    Private _NumAnimals As Integer
    Private _NumAnimalUnits As Single
    ''' <summary>
    ''' Per-group result tables keyed by group name. "Animal" tables hold per-head values and
    ''' "Group" tables hold per-head times head count. The location totals below are the sums of the
    ''' Group values.
    ''' </summary>
    Private _AnimalMilkIncome As Hashtable
    Private _AnimalGainIncome As Hashtable
    Private _GroupMilkIncome As Hashtable
    Private _GroupGainIncome As Hashtable
    Private _MilkIncome As Single
    Private _GainIncome As Single
    Private _AnimalMilkIOFC As Hashtable
    Private _AnimalGainIOFC As Hashtable
    Private _GroupMilkIOFC As Hashtable
    Private _GroupGainIOFC As Hashtable
    Private _MilkIOFC As Single
    Private _GainIOFC As Single
    Private _AnimalMilkIOpurFC As Hashtable
    Private _AnimalGainIOpurFC As Hashtable
    Private _GroupMilkIOpurFC As Hashtable
    Private _GroupGainIOpurFC As Hashtable
    Private _MilkIOpurFC As Single
    Private _GainIOpurFC As Single

    ''' <summary>
    ''' Manure and nutrient totals for the location. Evaluate scales each group's figures by that
    ''' group's DaysInCycle before adding them in.
    ''' </summary>
    Private _WetFeces As Single
    Private _Urine As Single
    Private _Manure As Single
    Private _Fecal_N As Single
    Private _Urine_N As Single
    Private _Manure_N As Single
    Private _Fecal_P As Single
    Private _Urine_P As Single
    Private _Manure_P As Single
    Private _Fecal_K As Single
    Private _Urine_K As Single
    Private _Manure_K As Single

#Region "Public Readonly Properties"

    Public Property Name As String
        Get
            Return _Name
        End Get
        Set(value As String)
            ' In VB a Nothing string compares equal to "", so both blank and Nothing names reach
            ' the exception.
            If value <> "" Then
                _Name = value
                ' The guard matters during the first constructor: Name is set before _Cattle is
                ' created, so there are no groups to update yet.
                If Not IsNothing(_Cattle) AndAlso _Cattle.Count > 0 Then
                    ' Walks _Cattle.Count positions of _CattleNames. This relies on the list and
                    ' the hashtable having the same length.
                    For c As Integer = 0 To _Cattle.Count - 1
                        DirectCast(_Cattle(_CattleNames(c)), clsCattle).Location = value
                    Next
                End If
            Else
                Throw New ApplicationException("Barn/Lot Name cannot be blank.")
            End If
        End Set

    End Property

    Public Property EnvTemplateName As String
        Get
            Return _EnvTemplateName
        End Get
        Set(value As String)
            _EnvTemplateName = value
        End Set
    End Property

    Public Property ActTemplateName As String
        Get
            Return _ActTemplateName
        End Get
        Set(value As String)
            _ActTemplateName = value
        End Set
    End Property

    Public Property LocationType As String
        Get
            Return _LocationType
        End Get
        Set(value As String)
            ' Unlike AnimalType, an unrecognised location type is not rejected. It is stored as
            ' "-" instead, so a caller never sees an error for a bad type.
            Select Case value
                Case "Large Free-Stall (Close Parlor)", "Large Free-Stall (Far Parlor)", "Small Free-Stall", "Tie-Stall", "Dry Lots", "Intensive Grazing", "Continuous Grazing", "Confinement Location", "Confinement Location (30-50 sq. ft)", "Dry Lot (50-100 sq. ft/hd)", "Dry Lot (100-200 sq. ft/hd)", "Dry Lot (> 200 sq. ft/hd)"
                    _LocationType = value
                Case Else
                    _LocationType = "-"
            End Select
        End Set
    End Property

    Public Property AnimalType As String
        Get
            Return _AnimalType
        End Get
        Set(value As String)
            ' Accepts only the twelve listed types; anything else throws. Species and the
            ' per-group income rules in Evaluate both branch on these exact strings.
            Select Case value
                Case "Lactating Dairy Cow", "Lactating Beef Cow", "Replacement Heifer", "Dry Cow", "Dual Purpose", "Growing/Finishing", "Lactating Sheep", "Dry Sheep", "Growing Sheep", "Lactating Goat", "Dry Goat", "Growing Goat"
                    _AnimalType = value
                Case Else
                    ErrorMsg = "Invalid Animal Type"
                    Throw New ApplicationException(ErrorMsg)
            End Select
        End Set
    End Property

    Public Property DaysInCycle As Integer
        Get
            Return _DaysInCycle
        End Get
        Set(value As Integer)
            ' Bounds are inclusive. The message is built from the MIN/MAX fields, so it stays
            ' correct if those bounds change.
            If value < DaysInCycle_MIN Or value > DaysInCycle_MAX Then
                ErrorMsg = "Invalid DaysInCycle Value" & vbCrLf
                ErrorMsg &= "DaysInCycle must be between " & DaysInCycle_MIN & " and " & DaysInCycle_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            Else
                _DaysInCycle = value
            End If
        End Set
    End Property

    Public Property Temp As Single
        Get
            Return _Temp
        End Get
        Set(value As Single)
            If value < Temp_MIN Or value > Temp_MAX Then
                ErrorMsg = "Invalid Temp Value" & vbCrLf
                ErrorMsg &= "Temp must be between " & Temp_MIN & " and " & Temp_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            Else
                _Temp = value
            End If
        End Set
    End Property

    Public Property Prev_Temp As Single
        Get
            Return _Prev_Temp
        End Get
        Set(value As Single)
            If value < Prev_Temp_MIN Or value > Prev_Temp_MAX Then
                ErrorMsg = "Invalid Prev_Temp Value" & vbCrLf
                ErrorMsg &= "Prev_Temp must be between " & Prev_Temp_MIN & " and " & Prev_Temp_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            Else
                _Prev_Temp = value
            End If
        End Set
    End Property

    Public Property RH As Single
        Get
            Return _RH
        End Get
        Set(value As Single)
            If value < RH_MIN Or value > RH_MAX Then
                ErrorMsg = "Invalid RH Value" & vbCrLf
                ErrorMsg &= "RH must be between " & RH_MIN & " and " & RH_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            Else
                _RH = value
            End If
        End Set
    End Property

    Public Property Prev_RH As Single
        Get
            Return _Prev_RH
        End Get
        Set(value As Single)
            If value < Prev_RH_MIN Or value > Prev_RH_MAX Then
                ErrorMsg = "Invalid Prev_RH Value" & vbCrLf
                ErrorMsg &= "Prev_RH must be between " & Prev_RH_MIN & " and " & Prev_RH_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            Else
                _Prev_RH = value
            End If
        End Set
    End Property

    Public Property Wind As Single
        Get
            Return _Wind
        End Get
        Set(value As Single)
            If value < Wind_MIN Or value > Wind_MAX Then
                ErrorMsg = "Invalid Wind Value" & vbCrLf
                ErrorMsg &= "Wind must be between " & Wind_MIN & " and " & Wind_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            Else
                _Wind = value
            End If
        End Set
    End Property

    Public Property Prev_Wind As Single
        Get
            Return _Prev_Wind
        End Get
        Set(value As Single)
            If value < Prev_Wind_MIN Or value > Prev_Wind_MAX Then
                ErrorMsg = "Invalid Prev_Wind Value" & vbCrLf
                ErrorMsg &= "Prev_Wind must be between " & Prev_Wind_MIN & " and " & Prev_Wind_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            Else
                _Prev_Wind = value
            End If
        End Set
    End Property

    Public Property HrsInSun As Single
        Get
            Return _HrsInSun
        End Get
        Set(value As Single)
            If value < HrsInSun_MIN Or value > HrsInSun_MAX Then
                ErrorMsg = "Invalid HrsInSun Value" & vbCrLf
                ErrorMsg &= "HrsInSun must be between " & HrsInSun_MIN & " and " & HrsInSun_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            Else
                _HrsInSun = value
            End If
        End Set
    End Property

    Public Property Prev_HrsInSun As Single
        Get
            Return _Prev_HrsInSun
        End Get
        Set(value As Single)
            If value < Prev_HrsInSun_MIN Or value > Prev_HrsInSun_MAX Then
                ErrorMsg = "Invalid Prev_HrsInSun Value" & vbCrLf
                ErrorMsg &= "Prev_HrsInSun must be between " & Prev_HrsInSun_MIN & " and " & Prev_HrsInSun_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            Else
                _Prev_HrsInSun = value
            End If
        End Set
    End Property

    Public Property StormExposure As Boolean
        Get
            Return _StormExposure
        End Get
        Set(value As Boolean)
            _StormExposure = value
        End Set
    End Property

    Public Property MinNightTemp As Single
        Get
            Return _MinNightTemp
        End Get
        Set(value As Single)
            If value < MinNightTemp_MIN Or value > MinNightTemp_MAX Then
                ErrorMsg = "Invalid MinNightTemp Value" & vbCrLf
                ErrorMsg &= "MinNightTemp must be between " & MinNightTemp_MIN & " and " & MinNightTemp_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            Else
                _MinNightTemp = value
            End If
        End Set
    End Property

    Public Property HrsStanding As Single
        Get
            Return _HrsStanding
        End Get
        Set(value As Single)
            ' This group of setters (HrsStanding through Rainfall) throws ArgumentException with a
            ' short message rather than the ApplicationException with bounds used above. Callers
            ' catching by type need to handle both.
            If value >= HrsStanding_MIN And value <= HrsStanding_MAX Then
                _HrsStanding = value
            Else
                Throw New ArgumentException("Invalid HrsStanding Property")
            End If
        End Set
    End Property

    Public Property NumPositionChanges As Integer
        Get
            Return _NumPositionChanges
        End Get
        Set(value As Integer)
            If value >= NumPositionChanges_MIN And value <= NumPositionChanges_MAX Then
                _NumPositionChanges = value
            Else
                Throw New ArgumentException("Invalid NumPositionChanges Property")
            End If
        End Set
    End Property

    Public Property FlatDistance As Single
        Get
            Return _FlatDistance
        End Get
        Set(value As Single)
            If value >= FlatDistance_MIN And value <= FlatDistance_MAX Then
                _FlatDistance = value
            Else
                Throw New ArgumentException("Invalid FlatDistance Property")
            End If
        End Set
    End Property

    Public Property SlopedDistance As Single
        Get
            Return _SlopedDistance
        End Get
        Set(value As Single)
            If value >= SlopedDistance_MIN And value <= SlopedDistance_MAX Then
                _SlopedDistance = value
            Else
                Throw New ArgumentException("Invalid SlopedDistance Property")
            End If
        End Set
    End Property

    Public Property MudDepth As Single
        Get
            Return _MudDepth
        End Get
        Set(value As Single)
            If value >= MudDepth_MIN And value <= MudDepth_MAX Then
                _MudDepth = value
            Else
                Throw New ArgumentException("Invalid MudDepth Property")
            End If
        End Set
    End Property

    Public Property Rainfall As Integer
        Get
            Return _Rainfall
        End Get
        Set(value As Integer)
            ' The property is Integer but the backing field is Single, so the value is widened on
            ' set and narrowed again on read.
            If value >= Rainfall_MIN And value <= Rainfall_MAX Then
                _Rainfall = value
            Else
                Throw New ArgumentException("Invalid Rainfall Property")
            End If
        End Set
    End Property

    Public Property NetAnimalValue As Single
        Get
            Return _NetAnimalValue
        End Get
        Set(value As Single)
            If value < NetAnimalValue_MIN Or value > NetAnimalValue_MAX Then
                ErrorMsg = "Invalid NetAnimalValue Value" & vbCrLf
                ErrorMsg &= "NetAnimalValue must be between " & NetAnimalValue_MIN & " and " & NetAnimalValue_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            Else
                _NetAnimalValue = value
            End If
        End Set
    End Property

    Public Property NetMilkPrice As Single
        Get
            Return _NetMilkPrice
        End Get
        Set(value As Single)
            If value < NetMilkPrice_MIN Or value > NetMilkPrice_MAX Then
                ErrorMsg = "Invalid NetMilkPrice Value" & vbCrLf
                ErrorMsg &= "NetMilkPrice must be between " & NetMilkPrice_MIN & " and " & NetMilkPrice_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            Else
                _NetMilkPrice = value
            End If
        End Set
    End Property

    Public ReadOnly Property Cattle As Hashtable
        Get
            Return _Cattle
        End Get
    End Property

    ''' <summary>
    ''' Looks up a group by name. A name that is not a key gives Nothing rather than an error.
    ''' </summary>
    Public ReadOnly Property Cattle(ByVal X As String) As clsCattle
        Get
            Return _Cattle(X)
        End Get
    End Property

    ''' <summary>
    ''' Looks up a group by position in the name list. An index at or past the group count returns
    ''' Nothing instead of throwing.
    ''' </summary>
    Public ReadOnly Property Cattle(ByVal x As Integer) As clsCattle
        Get
            If _Cattle.Count > x Then
                Return _Cattle(CattleNames(x))
            Else
                Return Nothing
            End If
        End Get
    End Property

    Public ReadOnly Property CattleNames As ArrayList
        Get
            Return _CattleNames
        End Get
    End Property

    Public ReadOnly Property CattleNames(ByVal x As Integer) As String
        Get
            Return _CattleNames(x)
        End Get
    End Property

    Public ReadOnly Property NumAnimals As Integer
        Get
            Return _NumAnimals
        End Get
    End Property

    Public ReadOnly Property NumAnimalUnits As Single
        Get
            Return _NumAnimalUnits
        End Get
    End Property

    Public ReadOnly Property AnimalMilkIncome As Hashtable
        Get
            Return _AnimalMilkIncome
        End Get
    End Property

    ''' <summary>
    ''' Per-group lookup that converts the stored value to Single. A name with no entry (a group
    ''' without a recipe, or any group before Evaluate) converts Nothing to 0. The other per-name
    ''' Single lookups below behave the same way.
    ''' </summary>
    Public ReadOnly Property AnimalMilkIncome(ByVal X As String) As Single
        Get
            Return CType(_AnimalMilkIncome(X), Single)
        End Get
    End Property

    Public ReadOnly Property AnimalGainIncome As Hashtable
        Get
            Return _AnimalGainIncome
        End Get
    End Property

    Public ReadOnly Property AnimalGainIncome(ByVal X As String) As Single
        Get
            Return CType(_AnimalGainIncome(X), Single)
        End Get
    End Property

    Public ReadOnly Property GroupMilkIncome As Hashtable
        Get
            Return _GroupMilkIncome
        End Get
    End Property

    Public ReadOnly Property GroupMilkIncome(ByVal X As String) As Single
        Get
            Return CType(_GroupMilkIncome(X), Single)
        End Get
    End Property

    Public ReadOnly Property GroupGainIncome As Hashtable
        Get
            Return _GroupGainIncome
        End Get
    End Property

    Public ReadOnly Property GroupGainIncome(ByVal X As String) As Single
        Get
            Return CType(_GroupGainIncome(X), Single)
        End Get
    End Property

    Public ReadOnly Property MilkIncome As Single
        Get
            Return _MilkIncome
        End Get
    End Property

    Public ReadOnly Property GainIncome As Single
        Get
            Return _GainIncome
        End Get
    End Property

    Public ReadOnly Property AnimalMilkIOFC As Hashtable
        Get
            Return _AnimalMilkIOFC
        End Get
    End Property

    Public ReadOnly Property AnimalMilkIOFC(ByVal X As String) As Single
        Get
            Return CType(_AnimalMilkIOFC(X), Single)
        End Get
    End Property

    Public ReadOnly Property AnimalGainIOFC As Hashtable
        Get
            Return _AnimalGainIOFC
        End Get
    End Property

    Public ReadOnly Property AnimalGainIOFC(ByVal X As String) As Single
        Get
            Return CType(_AnimalGainIOFC(X), Single)
        End Get
    End Property

    Public ReadOnly Property GroupMilkIOFC As Hashtable
        Get
            Return _GroupMilkIOFC
        End Get
    End Property

    Public ReadOnly Property GroupMilkIOFC(ByVal X As String) As Single
        Get
            Return CType(_GroupMilkIOFC(X), Single)
        End Get
    End Property

    Public ReadOnly Property GroupGainIOFC As Hashtable
        Get
            Return _GroupGainIOFC
        End Get
    End Property

    Public ReadOnly Property GroupGainIOFC(ByVal X As String) As Single
        Get
            Return CType(_GroupGainIOFC(X), Single)
        End Get
    End Property

    Public ReadOnly Property MilkIOFC As Single
        Get
            Return _MilkIOFC
        End Get
    End Property

    Public ReadOnly Property GainIOFC As Single
        Get
            Return _GainIOFC
        End Get
    End Property

    Public ReadOnly Property AnimalMilkIOpurFC As Hashtable
        Get
            Return _AnimalMilkIOpurFC
        End Get
    End Property

    Public ReadOnly Property AnimalMilkIOpurFC(ByVal X As String) As Single
        Get
            Return CType(_AnimalMilkIOpurFC(X), Single)
        End Get
    End Property

    Public ReadOnly Property AnimalGainIOpurFC As Hashtable
        Get
            Return _AnimalGainIOpurFC
        End Get
    End Property

    Public ReadOnly Property AnimalGainIOpurFC(ByVal X As String) As Single
        Get
            Return CType(_AnimalGainIOpurFC(X), Single)
        End Get
    End Property

    Public ReadOnly Property GroupMilkIOpurFC As Hashtable
        Get
            Return _GroupMilkIOpurFC
        End Get
    End Property

    Public ReadOnly Property GroupMilkIOpurFC(ByVal X As String) As Single
        Get
            Return CType(_GroupMilkIOpurFC(X), Single)
        End Get
    End Property

    Public ReadOnly Property GroupGainIOpurFC As Hashtable
        Get
            Return _GroupGainIOpurFC
        End Get
    End Property

    Public ReadOnly Property GroupGainIOpurFC(ByVal X As String) As Single
        Get
            Return CType(_GroupGainIOpurFC(X), Single)
        End Get
    End Property

    Public ReadOnly Property MilkIOpurFC As Single
        Get
            Return _MilkIOpurFC
        End Get
    End Property

    Public ReadOnly Property GainIOpurFC As Single
        Get
            Return _GainIOpurFC
        End Get
    End Property

    Public ReadOnly Property WetFeces As Single
        Get
            Return _WetFeces
        End Get
    End Property

    Public ReadOnly Property Urine As Single
        Get
            Return _Urine
        End Get
    End Property

    Public ReadOnly Property Manure As Single
        Get
            Return _Manure
        End Get
    End Property

    Public ReadOnly Property Fecal_N As Single
        Get
            Return _Fecal_N
        End Get
    End Property

    Public ReadOnly Property Urine_N As Single
        Get
            Return _Urine_N
        End Get
    End Property

    Public ReadOnly Property Manure_N As Single
        Get
            Return _Manure_N
        End Get
    End Property

    Public ReadOnly Property Fecal_P As Single
        Get
            Return _Fecal_P
        End Get
    End Property

    Public ReadOnly Property Urine_P As Single
        Get
            Return _Urine_P
        End Get
    End Property

    Public ReadOnly Property Manure_P As Single
        Get
            Return _Manure_P
        End Get
    End Property

    Public ReadOnly Property Fecal_K As Single
        Get
            Return _Fecal_K
        End Get
    End Property

    Public ReadOnly Property Urine_K As Single
        Get
            Return _Urine_K
        End Get
    End Property

    Public ReadOnly Property Manure_K As Single
        Get
            Return _Manure_K
        End Get
    End Property

#End Region 'Public Readonly Properties

#Region "Constructors"

    ''' <summary>
    ''' Sets every input through its property, so each default passes through the same range checks
    ''' a caller would hit.
    ''' </summary>
    Public Sub New(ByVal Name As String)
        ' Name is assigned first, before _Cattle exists; the Name setter skips group propagation
        ' while _Cattle is Nothing.
        Me.Name = Name
        EnvTemplateName = "NONE"
        ActTemplateName = "NONE"

        LocationType = "Large Free-Stall (Close Parlor)"
        AnimalType = "Lactating Dairy Cow"
        DaysInCycle = 365
        Temp = 20.0!
        Prev_Temp = 20.0!
        RH = 50.0!
        Prev_RH = 50.0!
        Wind = 1.0!
        Prev_Wind = 1.0!
        HrsInSun = 0.0!
        Prev_HrsInSun = 0.0!
        StormExposure = False
        MinNightTemp = 15.0!
        HrsStanding = 12.0!
        NumPositionChanges = 9
        FlatDistance = 300.0!
        SlopedDistance = 1.0!
        MudDepth = 0.0!
        Rainfall = 0
        NetAnimalValue = 0.0
        NetMilkPrice = 0.0

        ' Collections are created only after all inputs are set. A new location starts with no
        ' groups and empty result tables.
        _Cattle = New Hashtable
        _CattleNames = New ArrayList
        _AnimalMilkIncome = New Hashtable
        _AnimalGainIncome = New Hashtable
        _GroupMilkIncome = New Hashtable
        _GroupGainIncome = New Hashtable
        _AnimalMilkIOFC = New Hashtable
        _AnimalGainIOFC = New Hashtable
        _GroupMilkIOFC = New Hashtable
        _GroupGainIOFC = New Hashtable
        _AnimalMilkIOpurFC = New Hashtable
        _AnimalGainIOpurFC = New Hashtable
        _GroupMilkIOpurFC = New Hashtable
        _GroupGainIOpurFC = New Hashtable
    End Sub

    'A variation where the class is initialized as a deep copy of an existing Location object
    Public Sub New(ByVal ExistingLocation As clsLocation, Optional NewLocationName As String = "N/A", Optional CopyCattle As Boolean = True)
        With ExistingLocation
            If NewLocationName = "N/A" Then
                _Name = .Name
            Else
                _Name = NewLocationName
            End If
            _EnvTemplateName = .EnvTemplateName
            _ActTemplateName = .ActTemplateName

            _LocationType = .LocationType
            _AnimalType = .AnimalType
            _DaysInCycle = .DaysInCycle
            _Temp = .Temp
            _Prev_Temp = .Prev_Temp
            _RH = .RH
            _Prev_RH = .Prev_RH
            _Wind = .Wind
            _Prev_Wind = .Prev_Wind
            _HrsInSun = .HrsInSun
            _Prev_HrsInSun = .Prev_HrsInSun
            _StormExposure = .StormExposure
            _MinNightTemp = .MinNightTemp
            _HrsStanding = .HrsStanding
            _NumPositionChanges = .NumPositionChanges
            _FlatDistance = .FlatDistance
            _SlopedDistance = .SlopedDistance
            _MudDepth = .MudDepth
            _Rainfall = .Rainfall
            _NetAnimalValue = .NetAnimalValue
            _NetMilkPrice = .NetMilkPrice

            ' The group containers are created before the copy loop because AddCattle adds through
            ' the Cattle property.
            _Cattle = New Hashtable
            _CattleNames = New ArrayList
            If CopyCattle Then
                If .Cattle.Count > 0 Then
                    Dim currentCattle As clsCattle
                    ' Copies groups in the source's list order, so the new list keeps the same
                    ' order. Each copy is given the new location name before it is added.
                    For c As Integer = 0 To .Cattle.Count - 1
                        currentCattle = New clsCattle(.Cattle(.CattleNames(c)), "N/A", True)
                        currentCattle.Location = _Name
                        AddCattle(currentCattle)
                    Next
                End If
            End If
        End With

        ' Results are not copied. Totals stay zero and the tables stay empty until Evaluate runs
        ' on the copy.
        _AnimalMilkIncome = New Hashtable
        _AnimalGainIncome = New Hashtable
        _GroupMilkIncome = New Hashtable
        _GroupGainIncome = New Hashtable
        _AnimalMilkIOFC = New Hashtable
        _AnimalGainIOFC = New Hashtable
        _GroupMilkIOFC = New Hashtable
        _GroupGainIOFC = New Hashtable
        _AnimalMilkIOpurFC = New Hashtable
        _AnimalGainIOpurFC = New Hashtable
        _GroupMilkIOpurFC = New Hashtable
        _GroupGainIOpurFC = New Hashtable
    End Sub

    ''' <summary>
    ''' Linear scan of the name list using VB string equality; it does not consult the hashtable. An
    ''' empty location returns False without looping.
    ''' </summary>
    Public Function CattleExistsInLocation(ByVal CattleName As String) As Boolean
        If CattleNames.Count > 0 Then
            For c As Integer = 0 To CattleNames.Count - 1
                If CattleNames(c) = CattleName Then
                    Return True
                End If
            Next
            Return False
        Else
            Return False
        End If
    End Function

#End Region 'Constructors

#Region "Public Subs"

    ''' <summary>
    ''' Overwrites all inputs from another location, skipping the setters, and leaves this
    ''' location's groups and results in place. Afterwards Evaluate must be called to refresh the
    ''' totals.
    ''' </summary>
    Public Sub ReplaceAllValues(ByVal newLocation As clsLocation)
        With newLocation
            _Name = .Name
            _EnvTemplateName = .EnvTemplateName
            _ActTemplateName = .ActTemplateName

            _LocationType = .LocationType
            _AnimalType = .AnimalType
            _DaysInCycle = .DaysInCycle
            _Temp = .Temp
            _Prev_Temp = .Prev_Temp
            _RH = .RH
            _Prev_RH = .Prev_RH
            _Wind = .Wind
            _Prev_Wind = .Prev_Wind
            _HrsInSun = .HrsInSun
            _Prev_HrsInSun = .Prev_HrsInSun
            _StormExposure = .StormExposure
            _MinNightTemp = .MinNightTemp
            _HrsStanding = .HrsStanding
            _NumPositionChanges = .NumPositionChanges
            _FlatDistance = .FlatDistance
            _SlopedDistance = .SlopedDistance
            _MudDepth = .MudDepth
            _Rainfall = .Rainfall
            _NetAnimalValue = .NetAnimalValue
            _NetMilkPrice = .NetMilkPrice

            ' Inputs are pushed to a group only when exactly one group exists. With zero or
            ' several groups, the groups keep their own values until ApplyLocationInputsToCattle
            ' is called.
            If Not (_Cattle Is Nothing) AndAlso _Cattle.Count = 1 Then
                Dim CurrentCattle As clsCattle
                CurrentCattle = DirectCast(_Cattle(_CattleNames(0)), clsCattle)
                CurrentCattle.Location = _Name
                CurrentCattle.LocationType = _LocationType
                CurrentCattle.DaysInCycle = _DaysInCycle
                CurrentCattle.Temp = _Temp
                CurrentCattle.Prev_Temp = _Prev_Temp
                CurrentCattle.RH = _RH
                CurrentCattle.Prev_RH = _Prev_RH
                CurrentCattle.Wind = _Wind
                CurrentCattle.Prev_Wind = _Prev_Wind
                CurrentCattle.HrsInSun = _HrsInSun
                CurrentCattle.Prev_HrsInSun = _Prev_HrsInSun
                CurrentCattle.StormExposure = _StormExposure
                CurrentCattle.MinNightTemp = _MinNightTemp
                CurrentCattle.HrsStanding = _HrsStanding
                CurrentCattle.NumPositionChanges = _NumPositionChanges
                CurrentCattle.FlatDistance = _FlatDistance
                CurrentCattle.SlopedDistance = _SlopedDistance
                CurrentCattle.MudDepth = _MudDepth
                CurrentCattle.Rainfall = _Rainfall
            End If

        End With
    End Sub

    ''' <summary>
    ''' A CattleIndex below zero appends the name; zero or more inserts it at that position so a
    ''' renamed group keeps its place. A name already present throws before either collection
    ''' changes.
    ''' </summary>
    Public Sub AddCattle(ByVal newCattle As clsCattle, Optional ByVal CattleIndex As Integer = -1)
        If Not Me.Cattle.ContainsKey(newCattle.Name) Then
            Me.Cattle.Add(newCattle.Name, newCattle)
            If CattleIndex < 0 Then
                CattleNames.Add(newCattle.Name)
            Else
                CattleNames.Insert(CattleIndex, newCattle.Name)
            End If
        Else
            Throw New ArgumentException("Group: " & newCattle.Name & " already exists in this Location.")
        End If
    End Sub

    ''' <summary>
    ''' Any existing group whose Name equals NewName causes an exception, including the group being
    ''' renamed, so renaming to the same name fails.
    ''' </summary>
    Public Sub RenameCattle(ByVal OldName As String, ByVal NewName As String)
        If Me.Cattle.Count > 0 Then
            For c As Integer = 0 To Me.Cattle.Count - 1
                If Me.Cattle(CattleNames(c)).Name = NewName Then
                    Throw New ApplicationException("A cattle group with this name already exists.")
                End If
            Next
        End If

        ' The position is read before anything changes so the replacement can go back into the
        ' same slot.
        Dim CattleIndex As Integer = CattleNames.IndexOf(OldName)
        ' Renames a copy rather than the stored object, because the hashtable key must change with
        ' the name.
        Dim tempCattle As New clsCattle(Me.Cattle(OldName), "N/A", True)
        tempCattle.Name = NewName
        ' Adding before removing keeps the order. For example, with [A, B, C] and B renamed X: X
        ' is inserted at index 1 giving [A, X, B, C], then B is removed leaving [A, X, C].
        AddCattle(tempCattle, CattleIndex)
        RemoveCattle(OldName)
    End Sub

    ''' <summary>
    ''' An unknown name is ignored rather than treated as an error. The hashtable entry and its list
    ''' entry are removed together.
    ''' </summary>
    Public Sub RemoveCattle(ByVal CattleName As String)
        If Me.Cattle.ContainsKey(CattleName) Then
            Me.Cattle.Remove(CattleName)
            CattleNames.Remove(CattleName)
        End If
    End Sub

    ''' <summary>
    ''' Does nothing if the group does not exist. Any error from the group's edit is rethrown as
    ''' ApplicationException with only its message; the original exception type is not kept.
    ''' </summary>
    Public Sub EditCattle(ByVal CattleName As String, ByVal Variable As String, ByVal Value As Object)
        If Me.Cattle.ContainsKey(CattleName) Then
            Try
                Me.Cattle(CattleName).Edit_Cattle_Input(Variable, Value, True)
            Catch e As Exception
                Throw New ApplicationException(e.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Copies the environment and activity inputs, plus name, location type and cycle length, onto
    ''' every group, then re-evaluates each group. Prices and AnimalType are not pushed. Groups are
    ''' visited in hashtable key order, not list order. Location totals are left unchanged, so
    ''' Evaluate is still needed afterwards.
    ''' </summary>
    Public Sub ApplyLocationInputsToCattle()
        If Not IsNothing(Cattle) Then
            For Each cattleKey As String In Cattle.Keys
                Dim c As clsCattle = Me.Cattle(cattleKey)
                c.Location = _Name
                c.LocationType = _LocationType
                c.DaysInCycle = _DaysInCycle
                c.Temp = _Temp
                c.Prev_Temp = _Prev_Temp
                c.RH = _RH
                c.Prev_RH = _Prev_RH
                c.Wind = _Wind
                c.Prev_Wind = _Prev_Wind
                c.HrsInSun = _HrsInSun
                c.Prev_HrsInSun = _Prev_HrsInSun
                c.StormExposure = _StormExposure
                c.MinNightTemp = _MinNightTemp
                c.HrsStanding = _HrsStanding
                c.NumPositionChanges = _NumPositionChanges
                c.FlatDistance = _FlatDistance
                c.SlopedDistance = _SlopedDistance
                c.MudDepth = _MudDepth
                c.Rainfall = _Rainfall
                c.Evaluate()

            Next
        End If
    End Sub
    ''' <summary>
    ''' Maps a display label to its property so a grid can edit any input by label. Both unit
    ''' spellings of a label set the same property, and no unit conversion happens here. An
    ''' unrecognised label changes nothing and still returns "OK". Setter errors are rethrown as
    ''' ApplicationException with the same message.
    ''' </summary>
    Public Function EditLocationValue(ByVal Variable As String, ByVal Value As Object) As String
        Try
            Select Case Variable
                Case "Location Name"
                    Me.Name = CType(Value, String)
                Case "EnvTemplateName"
                    Me.EnvTemplateName = CType(Value, String)
                Case "ActTemplateName"
                    Me.ActTemplateName = CType(Value, String)

                Case "Location Type"
                    Me.LocationType = CType(Value, String)
                Case "Animal Type"
                    Me.AnimalType = CType(Value, String)
                Case "Days In Cycle"
                    Me.DaysInCycle = CType(Value, Integer)
                Case "Temperature (deg. C)", "Temperature (deg. F)"
                    Me.Temp = CType(Value, Single)
                Case "Previous Temperature (deg. C)", "Previous Temperature (deg. F)"
                    Me.Prev_Temp = CType(Value, Single)
                Case "Relative Humidity (%)"
                    Me.RH = CType(Value, Single)
                Case "Previous Relative Humidity (%)"
                    Me.Prev_RH = CType(Value, Single)
                Case "Wind Speed (kph)", "Wind Speed (mph)"
                    Me.Wind = CType(Value, Single)
                Case "Previous Wind Speed (kph)", "Previous Wind Speed (mph)"
                    Me.Prev_Wind = CType(Value, Single)
                Case "Hours in Sun"
                    Me.HrsInSun = CType(Value, Single)
                Case "Previous Hours in Sun"
                    Me.Prev_HrsInSun = CType(Value, Single)
                Case "Storm Exposure?"
                    Me.StormExposure = CType(Value, Boolean)
                Case "Minimum Night Temperature (deg. C)", "Minimum Night Temperature (deg. F)"
                    Me.MinNightTemp = CType(Value, Single)
                Case "Hours Standing"
                    Me.HrsStanding = CType(Value, Single)
                Case "Number of Position Changes"
                    ' Converting through Single first lets text such as "9.6" reach the property.
                    ' The Integer conversion rounds, so 9.6 becomes 10 and then goes through the 0
                    ' to 25 check.
                    Me.NumPositionChanges = CType(CType(Value, Single), Integer)
                Case "Flat Distance Walked (m)", "Flat Distance Walked (ft)"
                    Me.FlatDistance = CType(Value, Single)
                Case "Sloped Distance Walked (m)", "Sloped Distance Walked (ft)"
                    Me.SlopedDistance = CType(Value, Single)
                Case "Mud Depth (cm)", "Mud Depth (in)"
                    Me.MudDepth = CType(Value, Single)
                Case "Rainfall (mm)", "Rainfall"
                    ' The Integer conversion rounds a fractional rainfall before the 0 to 1000
                    ' check.
                    Me.Rainfall = CType(Value, Integer)
            End Select
            Return "OK"
        Catch e As Exception
            Throw New ApplicationException(e.Message)
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds every location result from scratch. Groups are evaluated first so their outputs are
    ''' current, then the tables and totals are cleared, then each group is added back in list
    ''' order.
    ''' </summary>
    Public Sub Evaluate()

        EvaluateCattle()

        'Clear Previous Cattle Results
        ClearHashtables()

        'Reset Group Results
        _NumAnimals = 0
        ' Totals are reset here because ClearHashtables only empties the per-group tables. Without
        ' this reset each Evaluate would add on top of the previous run.
        _NumAnimalUnits = 0
        _MilkIncome = 0.0
        _GainIncome = 0.0
        _MilkIOFC = 0.0
        _GainIOFC = 0.0
        _MilkIOpurFC = 0.0
        _GainIOpurFC = 0.0

        _WetFeces = 0.0
        _Urine = 0.0
        _Manure = 0.0
        _Fecal_N = 0.0
        _Urine_N = 0.0
        _Manure_N = 0.0
        _Fecal_P = 0.0
        _Urine_P = 0.0
        _Manure_P = 0.0
        _Fecal_K = 0.0
        _Urine_K = 0.0
        _Manure_K = 0.0

        'Add results
        Dim c As clsCattle
        Dim FeedCost, PurFeedCost, AnimalMilkIncome, AnimalGainIncome, GroupMilkIncome, GroupGainIncome, AnimalMilkIOFC, AnimalGainIOFC, GroupMilkIOFC, GroupGainIOFC As Single
        Dim AnimalMilkPurIOFC, AnimalGainPurIOFC, GroupMilkPurIOFC, GroupGainPurIOFC As Single
        ' Head count and animal units are added for every group, but income and manure only for
        ' groups whose ration has a recipe. A group without a recipe counts toward NumAnimals but
        ' has no entries in the result tables.
        For Each cattleName As String In _CattleNames
            c = _Cattle(cattleName)
            _NumAnimals += c.NumAnimals
            ' Converts head times body weight into 1000 lb units. For example, 100 head with an
            ' FBW of 680 gives 100 × 680 / 453.59 ≈ 149.9 units.
            _NumAnimalUnits += c.NumAnimals * c.FBW / 453.59 '1000 lb animals per calculation basis

            If Not IsNothing(c.Ration.Recipe) Then
                ' Feed costs come from the recipe at the group's total dry matter fed. The
                ' purchased-feed cost feeds the separate "IOpurFC" results.
                FeedCost = c.Ration.Recipe.TotalCost(c.TotalDMFed)
                PurFeedCost = c.Ration.Recipe.TotalPurchasedCost(c.TotalDMFed)

                ' Milk income depends on each group's own AnimalType, not the location's, and only
                ' "Lactating Dairy Cow" earns it.
                If c.AnimalType = "Lactating Dairy Cow" Then
                    ' Milk is limited by the smaller of the energy- and protein-allowable amounts.
                    ' For example, price 0.4 with ME 40 and MP 35 gives 0.4 × 35 = 14; with a feed
                    ' cost of 8, the milk IOFC is 6.
                    AnimalMilkIncome = _NetMilkPrice * Math.Min(c.ME_AllowableMilk, c.MP_AllowableMilk)
                    AnimalMilkIOFC = AnimalMilkIncome - FeedCost
                    AnimalMilkPurIOFC = AnimalMilkIncome - PurFeedCost
                Else
                    AnimalMilkIncome = 0.0
                    AnimalMilkIOFC = 0.0
                    AnimalMilkPurIOFC = 0.0
                End If
                Select Case c.AnimalType
                    Case "Replacement Heifer", "Growing/Finishing"
                        ' Only "Replacement Heifer" and "Growing/Finishing" groups earn gain
                        ' income, priced by NetAnimalValue on the smaller of the energy- and
                        ' protein-allowable gains. A type such as "Dual Purpose" gets zero for
                        ' both milk and gain.
                        AnimalGainIncome = _NetAnimalValue * Math.Min(c.ME_AllowableGain, c.MP_AllowableGain)
                        AnimalGainIOFC = AnimalGainIncome - FeedCost
                        AnimalGainPurIOFC = AnimalGainIncome - PurFeedCost
                    Case Else
                        AnimalGainIncome = 0.0
                        AnimalGainIOFC = 0.0
                        AnimalGainPurIOFC = 0.0
                End Select
                ' Per-head values are scaled by head count. Continuing the example, 100 head with
                ' 14 income and 6 IOFC add 1400 to _MilkIncome and 600 to _MilkIOFC.
                GroupMilkIncome = c.NumAnimals * AnimalMilkIncome
                GroupGainIncome = c.NumAnimals * AnimalGainIncome
                GroupMilkIOFC = c.NumAnimals * AnimalMilkIOFC
                GroupGainIOFC = c.NumAnimals * AnimalGainIOFC
                GroupMilkPurIOFC = c.NumAnimals * AnimalMilkPurIOFC
                GroupGainPurIOFC = c.NumAnimals * AnimalGainPurIOFC

                _MilkIncome += GroupMilkIncome
                _GainIncome += GroupGainIncome
                _MilkIOFC += GroupMilkIOFC
                _GainIOFC += GroupGainIOFC
                _MilkIOpurFC += GroupMilkPurIOFC
                _GainIOpurFC += GroupGainPurIOFC

                ' Each group's manure and nutrient figures are multiplied by that group's
                ' DaysInCycle. For example, GrpManure 20 with 365 days adds 7300. Groups given
                ' different cycle lengths therefore contribute over different spans.
                _WetFeces += c.GrpWetFeces * c.DaysInCycle
                _Urine += c.GrpUrine * c.DaysInCycle
                _Manure += c.GrpManure * c.DaysInCycle
                _Fecal_N += c.GrpFecal_N * c.DaysInCycle
                _Urine_N += c.GrpUrine_N * c.DaysInCycle
                _Manure_N += c.GrpManure_N * c.DaysInCycle
                _Fecal_P += c.GrpFecal_P * c.DaysInCycle
                _Urine_P += c.GrpUrine_P * c.DaysInCycle
                _Manure_P += c.GrpManure_P * c.DaysInCycle
                _Fecal_K += c.GrpFecal_K * c.DaysInCycle
                _Urine_K += c.GrpUrine_K * c.DaysInCycle
                _Manure_K += c.GrpManure_K * c.DaysInCycle

                ' Results are keyed by the group's Name property. RenameCattle keeps this equal to
                ' the hashtable key, so the per-name lookups above find them.
                _AnimalMilkIncome(c.Name) = AnimalMilkIncome
                _AnimalGainIncome(c.Name) = AnimalGainIncome
                _GroupMilkIncome(c.Name) = GroupMilkIncome
                _GroupGainIncome(c.Name) = GroupGainIncome

                _AnimalMilkIOFC(c.Name) = AnimalMilkIOFC
                _AnimalGainIOFC(c.Name) = AnimalGainIOFC
                _GroupMilkIOFC(c.Name) = GroupMilkIOFC
                _GroupGainIOFC(c.Name) = GroupGainIOFC

                _AnimalMilkIOpurFC(c.Name) = AnimalMilkPurIOFC
                _AnimalGainIOpurFC(c.Name) = AnimalGainPurIOFC
                _GroupMilkIOpurFC(c.Name) = GroupMilkPurIOFC
                _GroupGainIOpurFC(c.Name) = GroupGainPurIOFC
            End If
        Next

    End Sub

    ''' <summary>
    ''' Evaluates groups in list order. It does not touch any location totals.
    ''' </summary>
    Public Sub EvaluateCattle()
        'Evaluate all cattle
        For Each cattleName As String In _CattleNames
            DirectCast(_Cattle(cattleName), clsCattle).Evaluate()
        Next
    End Sub

    ''' <summary>
    ''' Empties only the twelve per-group result tables. Scalar totals are reset separately by
    ''' Evaluate.
    ''' </summary>
    Public Sub ClearHashtables()
        _AnimalMilkIncome.Clear()
        _AnimalGainIncome.Clear()
        _GroupMilkIncome.Clear()
        _GroupGainIncome.Clear()
        _AnimalMilkIOFC.Clear()
        _AnimalGainIOFC.Clear()
        _GroupMilkIOFC.Clear()
        _GroupGainIOFC.Clear()
        _AnimalMilkIOpurFC.Clear()
        _AnimalGainIOpurFC.Clear()
        _GroupMilkIOpurFC.Clear()
        _GroupGainIOpurFC.Clear()
    End Sub

#End Region 'Public Subs
End Class

' Holds one farm's descriptive settings, its pricing inputs and the collections that hang off it:
' feeds, locations with their cattle groups, recipe names, and water sources with dated samples.
' Callers change state through range-checked setters, through the label-driven Edit_Farm, and
' through Add/Edit/Delete/Rename/Copy/Reorder methods that find an item by a linear search on its
' name or ID and act on the first match. Feeds are never modified in place. An edit builds a new
' Fd from the old one and puts it back at the same index. Evaluate must run before the output
' properties are read. It resets the totals, pushes the farm's milk price and animal value into
' each location it is given, evaluates that location and sums the results.
Imports JALNENEX.Cattle_Class_Library
Public Class clsFarm 'New Class that contains all Farm-related information
    Private _Name As String
    Private _ProgramVersion As String
    Private _CreationDate As Date
    Private _FarmType As String 'holds the Type of Farm 
    Private _OwnerName As String 'holds the Owners Name 
    Private _ContactName As String
    Private _Address As String
    Private _City As String
    Private _State As String
    Private _Zip As String
    Private _Country As String
    Private _Phone As String
    Private _Phone2 As String
    Private _CellPhone As String
    Private _Fax As String
    Private _Email As String
    Private _Comments As String
    Private _HerdCode As String
    Private _RAC As String
    Private _Formulator As String
    ''' <summary>
    ''' _RollingHerdAverage, _NetMilkPrice and _NetAnimalValue only change through setters that
    ''' throw when a value lies outside the limit fields below. The constructor never assigns
    ''' RollingHerdAverage, so it starts at the Single default of zero.
    ''' </summary>
    Private _RollingHerdAverage As Single
    Private _UseMilkComponentPricing As Boolean
    Private _NetMilkPrice As Single
    Private _ProteinPrice As Single
    Private _FatPrice As Single
    Private _OtherSolidsPrice As Single
    Private _TotalPremiums As Single
    Private _TotalDeductions As Single
    ''' <summary>
    ''' Stored exactly as given. Unlike the other price inputs, ppd has no range check and no sign
    ''' check.
    ''' </summary>
    Private _ppd As Single
    Private _NetAnimalValue As Single
    Private _Company_ID As String
    ''' <summary>
    ''' Backing field for Access_Expiration_Date. Its spelling differs from the property name, so
    ''' search for both when tracing it.
    ''' </summary>
    Private _Access_Expriation_Date As Date
    Private _Farm_ID As String
    Private _DMT_ID As String
    ''' <summary>
    ''' Feeds are matched by ID throughout the class. The list order is what the integer Feed
    ''' indexer addresses and what Reorder_Farm_Feeds rearranges.
    ''' </summary>
    Private _Feeds As List(Of Fd) ' holds the Feeds used on the Farm 
    Private _Locations As List(Of Loc) 'holds the Locations used on the Farm
    ''' <summary>
    ''' Only recipe names are stored. Cattle groups refer to a recipe by the same name string, which
    ''' is why Rename_Recipe and Delete_Recipe also walk every group.
    ''' </summary>
    Private _Recipes As List(Of String) ' holds the Recipes used on the Farm 
    ''' <summary>
    ''' Scratch text that each range-checked setter rebuilds just before it throws. It carries
    ''' nothing from one call to the next.
    ''' </summary>
    Private ErrorMsg As String

    'Outputs
    Private _NumAnimals As Integer
    ''' <summary>
    ''' The output fields from here down are written only by Evaluate and exposed through read-only
    ''' properties. Raw totals are sums over locations. The TonsPerCycle values divide those sums by
    ''' 1000, and the TonsPerAUPerCycle values divide again by _NumAnimalUnits.
    ''' </summary>
    Private _NumAnimalUnits As Single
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
    Private _WetFeces_TonsPerCycle As Single
    Private _Urine_TonsPerCycle As Single
    Private _Manure_TonsPerCycle As Single
    Private _Fecal_N_TonsPerCycle As Single
    Private _Urine_N_TonsPerCycle As Single
    Private _Manure_N_TonsPerCycle As Single
    Private _Fecal_P_TonsPerCycle As Single
    Private _Urine_P_TonsPerCycle As Single
    Private _Manure_P_TonsPerCycle As Single
    Private _Fecal_K_TonsPerCycle As Single
    Private _Urine_K_TonsPerCycle As Single
    Private _Manure_K_TonsPerCycle As Single
    Private _WetFeces_TonsPerAUPerCycle As Single
    Private _Urine_TonsPerAUPerCycle As Single
    Private _Manure_TonsPerAUPerCycle As Single
    Private _Fecal_N_TonsPerAUPerCycle As Single
    Private _Urine_N_TonsPerAUPerCycle As Single
    Private _Manure_N_TonsPerAUPerCycle As Single
    Private _Fecal_P_TonsPerAUPerCycle As Single
    Private _Urine_P_TonsPerAUPerCycle As Single
    Private _Manure_P_TonsPerAUPerCycle As Single
    Private _Fecal_K_TonsPerAUPerCycle As Single
    Private _Urine_K_TonsPerAUPerCycle As Single
    Private _Manure_K_TonsPerAUPerCycle As Single
    ''' <summary>
    ''' Add_WaterSource keeps names unique in this list, and Add_WaterSource_Sample keeps each
    ''' source's Samples list in descending date order. The WaterSources setter bypasses both rules.
    ''' </summary>
    Private _WaterSources As List(Of clsWaterSource)

    'Limits
    Private RollingHerdAverage_MIN As Single = 0
    ''' <summary>
    ''' Instance field initializers run before the constructor body, so these bounds are already set
    ''' when the constructor assigns NetMilkPrice and NetAnimalValue. The checks use strict &lt; and
    ''' &gt;, so a value equal to either bound is accepted.
    ''' </summary>
    Private RollingHerdAverage_MAX As Single = 20000000
    Private NetAnimalValue_MIN As Single = 0
    Private NetAnimalValue_MAX As Single = 10000000
    Private NetMilkPrice_MIN As Single = 0
    Private NetMilkPrice_MAX As Single = 10000000


    Public Property Name As String
        Get
            Return _Name
        End Get
        Set(ByVal value As String)
            _Name = value
        End Set
    End Property
    Public Property ProgramVersion As String
        Get
            Return _ProgramVersion
        End Get
        Set(ByVal value As String)
            _ProgramVersion = value
        End Set
    End Property
    Public Property CreationDate As Date
        Get
            Return _CreationDate
        End Get
        Set(ByVal value As Date)
            _CreationDate = value
        End Set
    End Property
    Public Property FarmType As String
        Get
            Return _FarmType
        End Get
        Set(ByVal value As String)
            ' Only the exact listed values are stored. Any other text, including Nothing, is
            ' replaced with "-". The constructor's "Dairy" default therefore passes through
            ' unchanged.
            Select Case value
                Case "Cow/Calf", "Feedlot", "Dairy", "Beef", "-"
                    _FarmType = value
                Case Else
                    _FarmType = "-"
            End Select
        End Set
    End Property
    Public Property OwnerName As String
        Get
            Return _OwnerName
        End Get
        Set(ByVal value As String)
            _OwnerName = value
        End Set
    End Property
    Public Property ContactName As String
        Get
            Return _ContactName
        End Get
        Set(ByVal value As String)
            _ContactName = value
        End Set
    End Property
    Public Property Address As String
        Get
            Return _Address
        End Get
        Set(ByVal value As String)
            _Address = value
        End Set
    End Property
    Public Property City As String
        Get
            Return _City
        End Get
        Set(ByVal value As String)
            _City = value
        End Set
    End Property
    Public Property State As String
        Get
            Return _State
        End Get
        Set(ByVal value As String)
            _State = value
        End Set
    End Property
    Public Property Zip As String
        Get
            Return _Zip
        End Get
        Set(ByVal value As String)
            _Zip = value
        End Set
    End Property
    Public Property Country As String
        Get
            Return _Country
        End Get
        Set(ByVal value As String)
            _Country = value
        End Set
    End Property
    Public Property Phone As String
        Get
            Return _Phone
        End Get
        Set(ByVal value As String)
            _Phone = value
        End Set
    End Property
    Public Property Phone2 As String
        Get
            Return _Phone2
        End Get
        Set(ByVal value As String)
            _Phone2 = value
        End Set
    End Property
    Public Property CellPhone As String
        Get
            Return _CellPhone
        End Get
        Set(ByVal value As String)
            _CellPhone = value
        End Set
    End Property
    Public Property Fax As String
        Get
            Return _Fax
        End Get
        Set(ByVal value As String)
            _Fax = value
        End Set
    End Property
    Public Property Email As String
        Get
            Return _Email
        End Get
        Set(ByVal value As String)
            _Email = value
        End Set
    End Property
    Public Property Comments As String
        Get
            Return _Comments
        End Get
        Set(ByVal value As String)
            _Comments = value
        End Set
    End Property
    Public Property HerdCode As String
        Get
            Return _HerdCode
        End Get
        Set(ByVal value As String)
            _HerdCode = value
        End Set
    End Property
    Public Property RAC As String
        Get
            Return _RAC
        End Get
        Set(ByVal value As String)
            _RAC = value
        End Set
    End Property
    Public Property Formulator As String
        Get
            Return _Formulator
        End Get
        Set(ByVal value As String)
            _Formulator = value
        End Set
    End Property
    Public Property RollingHerdAverage As Single
        Get
            Return _RollingHerdAverage
        End Get
        Set(ByVal value As Single)
            ' A value outside the bounds leaves the stored value unchanged and raises an
            ' ApplicationException whose message names both bounds. For example, -1 throws, while
            ' 0 and 20000000 are stored.
            If value < RollingHerdAverage_MIN Or value > RollingHerdAverage_MAX Then
                ErrorMsg = "Invalid RollingHerdAverage Value" & vbNewLine
                ErrorMsg += "RollingHerdAverage must be between " & RollingHerdAverage_MIN & " and " & RollingHerdAverage_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            Else
                _RollingHerdAverage = value
            End If
        End Set
    End Property
    Public Property UseMilkComponentPricing As Boolean
        Get
            Return _UseMilkComponentPricing
        End Get
        Set(ByVal value As Boolean)
            _UseMilkComponentPricing = value
        End Set
    End Property
    Public Property NetMilkPrice As Single
        Get
            Return _NetMilkPrice
        End Get
        Set(ByVal value As Single)
            ' Same rule as RollingHerdAverage, using the NetMilkPrice bounds. Edit_Farm turns the
            ' thrown exception into its own ApplicationException carrying the same message.
            If value < NetMilkPrice_MIN Or value > NetMilkPrice_MAX Then
                ErrorMsg = "Invalid NetMilkPrice Value" & vbNewLine
                ErrorMsg += "NetMilkPrice must be between " & NetMilkPrice_MIN & " and " & NetMilkPrice_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            Else
                _NetMilkPrice = value
            End If
        End Set
    End Property
    Public Property ProteinPrice As Single
        Get
            Return _ProteinPrice
        End Get
        Set(ByVal value As Single)
            ' Only zero or positive prices reach the backing field. For a negative value, the
            ' branch assigns only the parameter, so the previously stored price remains.
            If value >= 0 Then
                _ProteinPrice = value
            Else
                value = 0
            End If
        End Set
    End Property
    Public Property FatPrice As Single
        Get
            Return _FatPrice
        End Get
        Set(ByVal value As Single)
            ' Same rule as ProteinPrice: a negative value leaves the previous FatPrice in place.
            If value >= 0 Then
                _FatPrice = value
            Else
                value = 0
            End If
        End Set
    End Property
    Public Property OtherSolidsPrice As Single
        Get
            Return _OtherSolidsPrice
        End Get
        Set(ByVal value As Single)
            If value >= 0 Then
                _OtherSolidsPrice = value
            Else
                value = 0
            End If
        End Set
    End Property
    Public Property TotalPremiums As Single
        Get
            Return _TotalPremiums
        End Get
        Set(ByVal value As Single)
            ' Same sign rule as the other component prices. TotalDeductions below follows it too.
            If value >= 0 Then
                _TotalPremiums = value
            Else
                value = 0
            End If
        End Set
    End Property
    Public Property TotalDeductions As Single
        Get
            Return _TotalDeductions
        End Get
        Set(ByVal value As Single)
            If value >= 0 Then
                _TotalDeductions = value
            Else
                value = 0
            End If
        End Set
    End Property
    Public Property ppd As Single
        Get
            Return _ppd
        End Get
        Set(value As Single)
            _ppd = value
        End Set
    End Property
    Public Property NetAnimalValue As Single
        Get
            Return _NetAnimalValue
        End Get
        Set(ByVal value As Single)
            ' Same range rule as NetMilkPrice, using the NetAnimalValue bounds. Evaluate copies
            ' whatever is stored here into every location it processes.
            If value < NetAnimalValue_MIN Or value > NetAnimalValue_MAX Then
                ErrorMsg = "Invalid NetAnimalValue Value" & vbNewLine
                ErrorMsg += "NetAnimalValue must be between " & NetAnimalValue_MIN & " and " & NetAnimalValue_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            Else
                _NetAnimalValue = value
            End If
        End Set
    End Property
    Public Property Company_ID As String
        Get
            Return _Company_ID
        End Get
        Set(value As String)
            ' Stores any text. The "NONE" substitution for blank text happens only in the
            ' constructor and in Edit_Farm, not here.
            _Company_ID = value
        End Set
    End Property
    Public Property Access_Expiration_Date As Date
        Get
            Return _Access_Expriation_Date
        End Get
        Set(value As Date)
            _Access_Expriation_Date = value
        End Set
    End Property
    Public Property Farm_ID As String
        Get
            Return _Farm_ID
        End Get
        Set(value As String)
            _Farm_ID = value
        End Set
    End Property
    Public Property DMT_ID As String
        Get
            Return _DMT_ID
        End Get
        Set(value As String)
            _DMT_ID = value
        End Set
    End Property
    Public Property Feeds As List(Of Fd)
        Get
            Return _Feeds
        End Get
        Set(value As List(Of Fd))
            ' Builds a fresh list and copies the items into it, so later adds or removes on the
            ' caller's list do not change the farm's list. The getter, by contrast, hands out the
            ' internal list itself. A Nothing argument fails when Count is read.
            _Feeds = New List(Of Fd)
            If value.Count > 0 Then
                For N As Integer = 0 To value.Count - 1
                    _Feeds.Add(value.Item(N))
                Next
            End If
        End Set
    End Property
    ''' <summary>
    ''' Default property, so farm(0) returns the first feed. An index at or past the end returns
    ''' Nothing on read and is ignored on write, rather than throwing.
    ''' </summary>
    Default Public Property Feed(ByVal X As Integer) As Fd
        Get
            If X < _Feeds.Count Then
                Return _Feeds(X)
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal value As Fd)
            If X < _Feeds.Count Then
                _Feeds(X) = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Second default overload, keyed by string: farm(id) returns the first feed whose ID equals
    ''' id, or Nothing when none does. The loop goes through the integer overload, whose indexes
    ''' stay in range here.
    ''' </summary>
    Default Public ReadOnly Property Feed(ByVal ID As String) As Fd
        Get
            If _Feeds.Count > 0 Then
                For N As Integer = 0 To _Feeds.Count - 1
                    If Me.Feed(N).ID = ID Then Return Me.Feed(N)
                Next
            End If
            Return Nothing
        End Get
    End Property
    Public ReadOnly Property FeedNames As List(Of String)
        Get
            ' Builds a new list on every access, in the same order as Feeds. Index N of the result
            ' therefore names Feed(N).
            Dim FN As New List(Of String)
            If Me.Feeds.Count > 0 Then
                For N As Integer = 0 To Me.Feeds.Count - 1
                    FN.Add(Me.Feeds(N).Name)
                Next
            End If
            Return FN
        End Get
    End Property
    Public ReadOnly Property FeedIDs As List(Of String)
        Get
            ' Rebuilt on each access. Contains_Feed, Get_Feed_Index and Reorder_Farm_Feeds read it
            ' repeatedly inside loops, so every read walks the whole feed list again.
            Dim FN As New List(Of String)
            If Me.Feeds.Count > 0 Then
                For N As Integer = 0 To Me.Feeds.Count - 1
                    FN.Add(Me.Feeds(N).ID)
                Next
            End If
            Return FN
        End Get
    End Property
    Public ReadOnly Property FeedID_IsUnique(ByVal ID As String) As Boolean
        Get
            ' True means no feed has this ID yet. Add_Feed uses this answer to choose between
            ' appending and replacing in place.
            If _Feeds.Count > 0 Then
                For N As Integer = 0 To _Feeds.Count - 1
                    If Me.Feed(N).ID = ID Then Return False
                Next
                Return True
            Else
                Return True
            End If
        End Get
    End Property
    Public ReadOnly Property Feed_On_Farm(ByVal FeedInQuestion As Fd) As Boolean
        Get
            ' Compares IDs only. A feed with the same name but a different ID counts as not on the
            ' farm.
            If Me.Feeds.Count = 0 Then
                Return False
            Else
                For N As Integer = 0 To Me.Feeds.Count - 1
                    If FeedInQuestion.ID = Me.Feeds(N).ID Then Return True
                Next
                Return False
            End If
        End Get
    End Property
    Public ReadOnly Property Feed_On_Farm(ByVal Fd_ID As String) As Boolean
        Get
            If Me.Feeds.Count = 0 Then
                Return False
            Else
                For N As Integer = 0 To Me.Feeds.Count - 1
                    If Fd_ID = Me.Feeds(N).ID Then Return True
                Next
                Return False
            End If
        End Get
    End Property
    Public ReadOnly Property Feed_On_Farm(ByVal Name As String, ByVal Source As String, ByVal SourceID As String, ByVal Mill_ID As String) As Boolean
        Get
            If Me.Feeds.Count = 0 Then
                Return False
            Else
                ' The ID is built by GetFeedID from the same four parts Copy_Feed uses. The feed
                ' counts as present only when that built ID equals a stored feed's ID.
                Dim feedID As String = GetFeedID(Name, Source, SourceID, Mill_ID)
                For N As Integer = 0 To Me.Feeds.Count - 1
                    If feedID = Me.Feeds(N).ID Then Return True
                Next
                Return False
            End If
        End Get
    End Property
    ''' <summary>
    ''' Compares names, not IDs. It can report a clash even when FeedID_IsUnique would accept the
    ''' feed, and Add_Feed does not consult it.
    ''' </summary>
    Public ReadOnly Property Feed_Name_In_Use(ByVal FeedInQuestion As Fd) As Boolean
        Get
            If Me.Feeds.Count = 0 Then
                Return False
            Else
                For N As Integer = 0 To Me.Feeds.Count - 1
                    If FeedInQuestion.Name = Me.Feeds(N).Name Then Return True
                Next
                Return False
            End If
        End Get
    End Property
    Public ReadOnly Property Feed_Name_In_Use(ByVal Name As String) As Boolean
        Get
            If Me.Feeds.Count = 0 Then
                Return False
            Else
                For N As Integer = 0 To Me.Feeds.Count - 1
                    If Name = Me.Feeds(N).Name Then Return True
                Next
                Return False
            End If
        End Get
    End Property
    Public Property Locations As List(Of Loc)
        Get
            Return _Locations
        End Get
        Set(value As List(Of Loc))
            ' Same copy-into-a-new-list rule as the Feeds setter. A Nothing argument fails on
            ' Count.
            _Locations = New List(Of Loc)
            If value.Count > 0 Then
                For N As Integer = 0 To value.Count - 1
                    _Locations.Add(value.Item(N))
                Next
            End If
        End Set
    End Property
    ''' <summary>
    ''' Locations is overloaded three ways: with no argument it returns the internal list, with an
    ''' Integer it picks by position, and with a String it picks by name. An out-of-range index
    ''' returns Nothing on read and is ignored on write.
    ''' </summary>
    Public Property Locations(ByVal X As Integer) As Loc
        Get
            If X < _Locations.Count Then
                Return _Locations(X)
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal value As Loc)
            If X < _Locations.Count Then
                _Locations(X) = value
            End If
        End Set
    End Property
    Public ReadOnly Property Locations(ByVal Name As String) As Loc
        Get
            ' Returns the first Location with that exact name. Names are kept unique by
            ' Create_Location, Add_Location and Copy_Location, but Rename_Location does not check
            ' newName.
            If _Locations.Count > 0 Then
                For N As Integer = 0 To _Locations.Count - 1
                    If _Locations(N).Name = Name Then
                        Return _Locations(N)
                    End If
                Next
                Return Nothing
            Else
                Return Nothing
            End If
        End Get
    End Property
    Public ReadOnly Property Location_Names As List(Of String)
        Get
            ' Built fresh on each access, in list order. Reorder_Locations relies on index M here
            ' naming Locations(M).
            Dim LocNames As New List(Of String)
            If Me.Locations.Count > 0 Then
                For N As Integer = 0 To Me.Locations.Count - 1
                    LocNames.Add(Me.Locations(N).Name)
                Next
            End If
            Return LocNames
        End Get
    End Property
    Public ReadOnly Property Location_Names(ByVal X As Integer) As String
        Get
            ' An index past the end makes Locations(X) return Nothing, and reading .Name then
            ' throws. A negative index throws inside the list. The Catch turns either case into an
            ' empty string.
            Try
                Return Me.Locations(X).Name
            Catch ex As Exception
                Return ""
            End Try
        End Get
    End Property
    Public ReadOnly Property Recipes As List(Of String)
        Get
            ' Read-only as a property, but it returns the live list, so callers can still add or
            ' remove names without the checks in Add_Recipe.
            Return _Recipes
        End Get
    End Property
    Public ReadOnly Property Recipes(ByVal X As Integer) As String
        Get
            ' An index past the end returns "" instead of throwing.
            If _Recipes.Count > X Then
                Return _Recipes(X)
            Else
                Return ""
            End If
        End Get
    End Property
    Public Property WaterSources As List(Of clsWaterSource)
        Get
            Return _WaterSources
        End Get
        Set(value As List(Of clsWaterSource))
            ' Copies the items into a new list. It does not apply Add_WaterSource's name check, so
            ' duplicate names in the given list are kept.
            _WaterSources = New List(Of clsWaterSource)
            If value.Count > 0 Then
                For N As Integer = 0 To value.Count - 1
                    _WaterSources.Add(value(N))
                Next
            End If
        End Set
    End Property
    Public ReadOnly Property WaterSources(ByVal x As Integer) As clsWaterSource
        Get
            ' Returns Nothing for an index at or past the end.
            If _WaterSources.Count > x Then
                Return _WaterSources(x)
            Else
                Return Nothing
            End If
        End Get
    End Property
    Public ReadOnly Property WaterSources(ByVal Name As String) As clsWaterSource
        Get
            If _WaterSources.Count > 0 Then
                For N As Integer = 0 To _WaterSources.Count - 1
                    If _WaterSources(N).Name = Name Then Return _WaterSources(N)
                Next
            End If
            Return Nothing
        End Get
    End Property
    Public Function Add_WaterSource(ByVal WS As clsWaterSource) As String
        ' Reports the outcome as a status string instead of throwing. It returns "OK" when the
        ' source was appended, and "ALREADY PRESENT" when a source with the same Name exists, in
        ' which case the list is unchanged.
        If _WaterSources.Count = 0 Then
            _WaterSources.Add(WS)
            Return "OK"
        Else
            For N As Integer = 0 To _WaterSources.Count - 1
                If _WaterSources(N).Name = WS.Name Then
                    'if water source with same name already exists on Farm
                    Return "ALREADY PRESENT"
                End If
            Next
            _WaterSources.Add(WS)
            Return "OK"
        End If
    End Function
    Public Sub Delete_WaterSource(ByVal Name As String)
        'Finds the WaterSource with the name "Name"
        'then removes it from the list of WaterSources 
        Dim waterSourceIndex As Integer = -1
        ' The match is recorded and removed after the search, so the loop never runs over a
        ' shrinking list. Only the first source with the name is removed, and an unknown name
        ' changes nothing.
        If _WaterSources.Count > 0 Then
            For N As Integer = 0 To _WaterSources.Count - 1
                If _WaterSources(N).Name = Name Then
                    waterSourceIndex = N
                    Exit For
                End If
            Next
        End If
        If waterSourceIndex >= 0 Then
            _WaterSources.RemoveAt(waterSourceIndex)
        End If
    End Sub
    Public Sub Delete_WaterSource(ByVal x As Integer)
        ' An index at or past the end is ignored.
        If _WaterSources.Count > x Then
            _WaterSources.RemoveAt(x)
        End If
    End Sub
    Public Sub Add_WaterSource_Sample(ByVal WS As clsWaterSource_Sample)
        ' Samples are kept newest first. The inner loop stops at the first stored sample with the
        ' same date, in which case the new one is dropped, or at the first stored sample older
        ' than the new one, whose index becomes the insertion point. If neither is found, the
        ' sample is appended.
        Dim sampleAlreadyAdded As Boolean = False
        Dim waterSourceSampleIndex As Integer = -1
        If _WaterSources.Count > 0 Then
            For W As Integer = 0 To _WaterSources.Count - 1
                With _WaterSources(W)
                    If .Name = WS.Name Then
                        ' Example: dates d3 > d2 > d1 are stored as [d3, d2, d1]. A new sample
                        ' dated between d2 and d3 passes d3, stops at d2 with index 1, and is
                        ' inserted to give [d3, new, d2, d1]. A sample whose Name matches no
                        ' source is dropped without notice.
                        If .Samples.Count > 0 Then
                            For S As Integer = 0 To .Samples.Count - 1
                                If .Samples(S).SampleDate = WS.SampleDate Then
                                    sampleAlreadyAdded = True
                                    Exit For
                                ElseIf WS.SampleDate > .Samples(S).SampleDate Then
                                    waterSourceSampleIndex = S
                                    Exit For
                                End If
                            Next
                        End If
                        ' The date test compares full Date values, time of day included. Two
                        ' samples on the same day with different times are therefore both kept.
                        If Not sampleAlreadyAdded Then
                            'add sample at correct location (by date)
                            If waterSourceSampleIndex = -1 Then
                                .Samples.Add(WS)
                            Else
                                .Samples.Insert(waterSourceSampleIndex, WS)
                            End If
                        End If
                    End If
                End With
            Next
        End If
    End Sub
    ''' <summary>
    ''' Removes only the first sample with that date in the first matching source. Exit Sub straight
    ''' after RemoveAt stops the loop before its fixed upper bound can index past the shortened
    ''' list.
    ''' </summary>
    Public Sub Delete_WaterSource_Sample(ByVal Name As String, ByVal SampleDate As Date)
        If _WaterSources.Count > 0 Then
            For W As Integer = 0 To _WaterSources.Count - 1
                With _WaterSources(W)
                    If .Name = Name Then
                        If .Samples.Count > 0 Then
                            For S As Integer = 0 To .Samples.Count - 1
                                If .Samples(S).SampleDate = SampleDate Then
                                    .Samples.RemoveAt(S)
                                    Exit Sub
                                End If
                            Next
                        End If
                    End If
                End With
            Next
        End If
    End Sub
    Public Sub Edit_WaterSource_Sample(ByVal WS As clsWaterSource_Sample)
        ' Replaces the stored sample that has the same source name and date. It cannot move a
        ' sample to another date, because a different date finds no match and nothing happens.
        Dim waterSourceSampleIndex As Integer = -1
        If _WaterSources.Count > 0 Then
            For W As Integer = 0 To _WaterSources.Count - 1
                With _WaterSources(W)
                    If .Name = WS.Name Then
                        If .Samples.Count > 0 Then
                            For S As Integer = 0 To .Samples.Count - 1
                                If .Samples(S).SampleDate = WS.SampleDate Then
                                    waterSourceSampleIndex = S
                                    Exit For
                                End If
                            Next
                        End If
                        If waterSourceSampleIndex >= 0 Then
                            ' Inserting after the old sample and then removing the old index
                            ' leaves the new one in the same spot, which keeps the date order.
                            ' Example: [a, b, c] with b replaced becomes [a, b, b', c] after the
                            ' insert and [a, b', c] after the removal. The Exit For leaves the
                            ' water-source loop.
                            .Samples.Insert(waterSourceSampleIndex + 1, WS)
                            .Samples.RemoveAt(waterSourceSampleIndex)
                            Exit For
                        End If
                    End If
                End With
            Next
        End If
    End Sub
    ''' <summary>
    ''' Returns the sample from the first source with that name and date. A matching source with no
    ''' samples ends the search at once with Nothing. A matching source with samples but no date
    ''' match lets the search continue to later sources.
    ''' </summary>
    Public Function Get_WaterSource_Sample(ByVal Name As String, ByVal SampleDate As Date) As clsWaterSource_Sample
        If _WaterSources.Count > 0 Then
            For W As Integer = 0 To _WaterSources.Count - 1
                With _WaterSources(W)
                    If .Name = Name Then
                        If .Samples.Count > 0 Then
                            For S As Integer = 0 To .Samples.Count - 1
                                If .Samples(S).SampleDate = SampleDate Then
                                    Return _WaterSources(W).Samples(S)
                                End If
                            Next
                        Else
                            Return Nothing
                        End If
                    End If
                End With
            Next
        End If
        Return Nothing
    End Function
    ''' <summary>
    ''' SampleNum indexes the newest-first list that Add_WaterSource_Sample maintains, so 0 is the
    ''' latest sample. A number past the end returns Nothing.
    ''' </summary>
    Public Function Get_WaterSource_Sample(ByVal Name As String, ByVal SampleNum As Integer) As clsWaterSource_Sample
        If _WaterSources.Count > 0 Then
            For W As Integer = 0 To _WaterSources.Count - 1
                With _WaterSources(W)
                    If .Name = Name Then
                        If .Samples.Count > SampleNum Then
                            Return _WaterSources(W).Samples(SampleNum)
                        Else
                            Return Nothing
                        End If
                    End If
                End With
            Next
        End If
        Return Nothing
    End Function
    ''' <summary>
    ''' The choice of latest sample is left to the source's own Get_Latest_Sample. This method only
    ''' finds the first source with the name.
    ''' </summary>
    Public Function Get_WaterSource_Latest_Sample(ByVal Name As String) As clsWaterSource_Sample
        If _WaterSources.Count > 0 Then
            For W As Integer = 0 To _WaterSources.Count - 1
                If _WaterSources(W).Name = Name Then
                    Return _WaterSources(W).Get_Latest_Sample()
                End If
            Next
        End If
        Return Nothing
    End Function
    ''' <summary>
    ''' This and the following output properties return the values from the last Evaluate call, not
    ''' live totals. Before any call they read zero.
    ''' </summary>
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
    Public ReadOnly Property WetFeces_TonsPerCycle As Single
        Get
            Return _WetFeces_TonsPerCycle
        End Get
    End Property
    Public ReadOnly Property Urine_TonsPerCycle As Single
        Get
            Return _Urine_TonsPerCycle
        End Get
    End Property
    Public ReadOnly Property Manure_TonsPerCycle As Single
        Get
            Return _Manure_TonsPerCycle
        End Get
    End Property
    Public ReadOnly Property Fecal_N_TonsPerCycle As Single
        Get
            Return _Fecal_N_TonsPerCycle
        End Get
    End Property
    Public ReadOnly Property Urine_N_TonsPerCycle As Single
        Get
            Return _Urine_N_TonsPerCycle
        End Get
    End Property
    Public ReadOnly Property Manure_N_TonsPerCycle As Single
        Get
            Return _Manure_N_TonsPerCycle
        End Get
    End Property
    Public ReadOnly Property Fecal_P_TonsPerCycle As Single
        Get
            Return _Fecal_P_TonsPerCycle
        End Get
    End Property
    Public ReadOnly Property Urine_P_TonsPerCycle As Single
        Get
            Return _Urine_P_TonsPerCycle
        End Get
    End Property
    Public ReadOnly Property Manure_P_TonsPerCycle As Single
        Get
            Return _Manure_P_TonsPerCycle
        End Get
    End Property
    Public ReadOnly Property Fecal_K_TonsPerCycle As Single
        Get
            Return _Fecal_K_TonsPerCycle
        End Get
    End Property
    Public ReadOnly Property Urine_K_TonsPerCycle As Single
        Get
            Return _Urine_K_TonsPerCycle
        End Get
    End Property
    Public ReadOnly Property Manure_K_TonsPerCycle As Single
        Get
            Return _Manure_K_TonsPerCycle
        End Get
    End Property
    Public ReadOnly Property WetFeces_TonsPerAUPerCycle As Single
        Get
            Return _WetFeces_TonsPerAUPerCycle
        End Get
    End Property
    Public ReadOnly Property Urine_TonsPerAUPerCycle As Single
        Get
            Return _Urine_TonsPerAUPerCycle
        End Get
    End Property
    Public ReadOnly Property Manure_TonsPerAUPerCycle As Single
        Get
            Return _Manure_TonsPerAUPerCycle
        End Get
    End Property
    Public ReadOnly Property Fecal_N_TonsPerAUPerCycle As Single
        Get
            Return _Fecal_N_TonsPerAUPerCycle
        End Get
    End Property
    Public ReadOnly Property Urine_N_TonsPerAUPerCycle As Single
        Get
            Return _Urine_N_TonsPerAUPerCycle
        End Get
    End Property
    Public ReadOnly Property Manure_N_TonsPerAUPerCycle As Single
        Get
            Return _Manure_N_TonsPerAUPerCycle
        End Get
    End Property
    Public ReadOnly Property Fecal_P_TonsPerAUPerCycle As Single
        Get
            Return _Fecal_P_TonsPerAUPerCycle
        End Get
    End Property
    Public ReadOnly Property Urine_P_TonsPerAUPerCycle As Single
        Get
            Return _Urine_P_TonsPerAUPerCycle
        End Get
    End Property
    Public ReadOnly Property Manure_P_TonsPerAUPerCycle As Single
        Get
            Return _Manure_P_TonsPerAUPerCycle
        End Get
    End Property
    Public ReadOnly Property Fecal_K_TonsPerAUPerCycle As Single
        Get
            Return _Fecal_K_TonsPerAUPerCycle
        End Get
    End Property
    Public ReadOnly Property Urine_K_TonsPerAUPerCycle As Single
        Get
            Return _Urine_K_TonsPerAUPerCycle
        End Get
    End Property
    Public ReadOnly Property Manure_K_TonsPerAUPerCycle As Single
        Get
            Return _Manure_K_TonsPerAUPerCycle
        End Get
    End Property
    ''' <summary>
    ''' Every new farm starts with "-" placeholders, zero prices, FarmType Dairy and empty
    ''' collections, so the collection members work without null checks. Assignments go through the
    ''' property setters, so the range checks run here too and pass because zero lies within each
    ''' limit.
    ''' </summary>
    Sub New(Optional ByVal Name As String = "Default Farm", Optional ByVal CreationDate As Date = #1/1/1900#) 'basic constructor
        Me.Name = Name
        ' The optional CreationDate default means "not given". Any date no later than one day
        ' after that default is replaced with Today, and only a later date is kept.
        If CreationDate > #1/2/1900# Then Me.CreationDate = CreationDate Else Me.CreationDate = Today

        'Initialize default values
        FarmType = "Dairy"
        OwnerName = "-"
        ContactName = "-"
        Address = "-"
        City = "-"
        State = "-"
        Zip = "-"
        Country = "-"
        Phone = "-"
        Phone2 = "-"
        CellPhone = "-"
        Fax = "-"
        Email = "-"
        Comments = "-"
        HerdCode = "-"
        RAC = "-"
        Formulator = "-"
        UseMilkComponentPricing = False
        NetMilkPrice = 0
        ProteinPrice = 0
        FatPrice = 0
        OtherSolidsPrice = 0
        TotalPremiums = 0
        TotalDeductions = 0
        ppd = 0
        NetAnimalValue = 0
        ' CompanyID is read once, at construction. Blank or whitespace-only text is stored as
        ' "NONE", the same rule Edit_Farm applies to its Company ID labels.
        If Trim(CompanyID) <> "" Then
            Company_ID = CompanyID
        Else
            Company_ID = "NONE"
        End If
        Access_Expiration_Date = #1/1/2000#
        Farm_ID = ""
        DMT_ID = ""
        ' The backing lists are created directly rather than through the Feeds, Locations and
        ' WaterSources setters, because those setters read Count on their argument.
        _Feeds = New List(Of Fd)
        _Locations = New List(Of Loc)
        _Recipes = New List(Of String)
        _WaterSources = New List(Of clsWaterSource)
    End Sub
    ''' <summary>
    ''' Sets one farm field chosen by a text label. The label must match a Case exactly, spacing
    ''' included. An unrecognised label changes nothing and raises nothing. Value arrives as Object
    ''' and is converted at run time to the target property's type, so the target setter's checks
    ''' still apply after conversion.
    ''' </summary>
    Public Sub Edit_Farm(ByVal Variable As String, ByVal Value As Object)

        Try
            Select Case Variable
                Case "Farm Name"
                    Me.Name = Value
                Case "FarmType", "Farm Type"
                    Me.FarmType = Value
                Case "OwnerName", "Owner Name"
                    Me.OwnerName = Value
                Case "ContactName", "Contact Name"
                    Me.ContactName = Value
                Case "Address"
                    Me.Address = Value
                Case "City"
                    Me.City = Value
                Case "State"
                    Me.State = Value
                Case "Zip"
                    Me.Zip = Value
                Case "Country"
                    Me.Country = Value
                Case "Phone"
                    Me.Phone = Value
                Case "Phone2", "Phone-2", "Phone 2"
                    Me.Phone2 = Value
                Case "Cell"
                    Me.CellPhone = Value
                Case "Fax"
                    Me.Fax = Value
                Case "Email", "E-mail", "E-Mail", "EMail"
                    Me.Email = Value
                Case "Comments"
                    Me.Comments = Value
                Case "HerdCode", "Herd Code"
                    Me.HerdCode = Value
                Case "RAC"
                    Me.RAC = Value
                Case "Formulator"
                    Me.Formulator = Value
                Case "RollingHerdAverage", "Rolling Herd Average"
                    Me.RollingHerdAverage = Value
                Case "Use Milk Component Pricing", "Use Milk Component Pricing?"
                    Me.UseMilkComponentPricing = Value
                ' The labels built from My.Settings.CurrencyUnits and perkgORlb() are evaluated on
                ' every call, so the accepted text follows the current settings. The Total
                ' Premiums and Total Deductions labels contain two spaces before the parenthesis
                ' and must be passed that way.
                Case "Net Milk Price ($/lb)", "Net Milk Price ($/kg)", "Net Milk Price (" & My.Settings.CurrencyUnits & perkgORlb() & ")", "Net Milk Price"
                    Me.NetMilkPrice = Value
                Case "Protein Price ($/lb)", "Protein Price ($/kg)", "Protein Price (" & My.Settings.CurrencyUnits & perkgORlb() & ")", "Protein Price"
                    Me.ProteinPrice = Value
                Case "Fat Price ($/lb)", "Fat Price ($/kg)", "Fat Price (" & My.Settings.CurrencyUnits & perkgORlb() & ")", "Fat Price"
                    Me.FatPrice = Value
                Case "Other Solids Price ($/lb)", "Other Solids Price ($/kg)", "Other Solids Price (" & My.Settings.CurrencyUnits & perkgORlb() & ")", "Other Solids Price"
                    Me.OtherSolidsPrice = Value
                Case "Total Premiums  ($/lb)", "Total Premiums  ($/kg)", "Total Premiums  (" & My.Settings.CurrencyUnits & perkgORlb() & ")", "Total Premiums"
                    Me.TotalPremiums = Value
                Case "Total Deductions  ($/lb)", "Total Deductions  ($/kg)", "Total Deductions  (" & My.Settings.CurrencyUnits & perkgORlb() & ")", "Total Deductions"
                    Me.TotalDeductions = Value
                Case "ppd ($/cwt)", "ppd"
                    Me.ppd = Value
                Case "Net Animal Value ($/lb)", "Net Animal Value ($/kg)", "Net Animal Value (" & My.Settings.CurrencyUnits & perkgORlb() & ")", "Net Animal Value"
                    Me.NetAnimalValue = Value
                Case "Company ID", "Company_ID", "CompanyID"
                    ' Blank or whitespace-only text becomes "NONE", matching the constructor.
                    If Trim(Value) <> "" Then
                        Me.Company_ID = Value
                    Else
                        Me.Company_ID = "NONE"
                    End If
                Case "Access Expiration Date", "Access_Expiration_Date"
                    Me.Access_Expiration_Date = Value
                Case "Farm_ID"
                    Me.Farm_ID = Value
                Case "DMT_ID"
                    Me.DMT_ID = Value
            End Select
        Catch ex As Exception
            ' Any failure, whether a setter's range check or a Value that cannot be converted, is
            ' rethrown as an ApplicationException carrying only the original message. Callers
            ' catch one exception type, but the original exception is not attached as
            ' InnerException.
            Throw New ApplicationException(ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' When the name is already taken, nothing is created. When L is given, the new Loc is built
    ''' from L under the new name by Loc's copy-style constructor; otherwise it is built from the
    ''' name alone.
    ''' </summary>
    Public Sub Create_Location(ByVal Name As String, Optional ByVal L As Loc = Nothing)
        'Check if Location with given name already exists
        'If not, create Location and add it to list

        If Me.Location_Name_Is_Unique(Name) Then
            'Location with "Name" does not currently exist
            'add Location with "Name"
            Dim NewLoc As Loc
            If Not L Is Nothing Then
                NewLoc = New Loc(L, Name) 'create new Loc from existing Loc
            Else
                NewLoc = New Loc(Name) 'create Loc
            End If
            _Locations.Add(NewLoc) 'add Loc to list
        End If
    End Sub
    ''' <summary>
    ''' Adds the given object itself to the list, not a copy. A Location whose name is already taken
    ''' is ignored without notice.
    ''' </summary>
    Public Sub Add_Location(ByVal L As Loc)

        'Check if Location with given name already exists
        'If not, add it to list
        If Me.Location_Name_Is_Unique(L.Name) Then
            'Location with L.Name does not currently exist
            'add Location with L.Name
            _Locations.Add(L) 'add Loc
        End If
    End Sub
    Public Sub Rename_Location(ByVal curName As String, ByVal newName As String)

        'Finds the Location with the name curName
        'then renames the Location to newName
        If _Locations.Count > 0 Then
            ' Only the first Location named curName is renamed, through its own Edit_Value.
            ' newName is not checked against the other Location names here.
            For L As Integer = 0 To _Locations.Count - 1
                If _Locations(L).Name = curName Then
                    _Locations(L).Edit_Value("Name", newName)
                    Exit For
                End If
            Next
        End If
    End Sub
    Public Sub Edit_Location(ByVal Name As String, ByVal Variable As String, ByVal Value As Object)

        'Finds the Location with the name Name
        'then sets Variable to Value
        If _Locations.Count > 0 Then
            ' Passes Variable and Value to the first Location with that name, whose Edit_Value
            ' decides what the label means. An unknown Location name does nothing.
            For L As Integer = 0 To _Locations.Count - 1
                If _Locations(L).Name = Name Then
                    _Locations(L).Edit_Value(Variable, Value)
                    Exit For
                End If
            Next
        End If
    End Sub
    Public Sub Edit_Location(ByVal Name As String, ByVal MET As clsMonthly_ENV_Template)
        'Finds the Location with the name Name
        'then Applies MET to the Location
        If _Locations.Count > 0 Then
            ' The template's data is applied by the Location's own
            ' Apply_Environmental_Data_Template. Only the first Location with the name receives
            ' it.
            For L As Integer = 0 To _Locations.Count - 1
                If _Locations(L).Name = Name Then
                    _Locations(L).Apply_Environmental_Data_Template(MET)
                    Exit For
                End If
            Next
        End If
    End Sub
    Public Sub Edit_Location(ByVal Name As String, ByVal ACT As clsMonthly_ACT_Template)
        'Finds the Location with the name Name
        'then Applies ACT to the Location
        If _Locations.Count > 0 Then
            ' Same lookup as the environmental overload, applying the activity template instead.
            For L As Integer = 0 To _Locations.Count - 1
                If _Locations(L).Name = Name Then
                    _Locations(L).Apply_Activity_Data_Template(ACT)
                    Exit For
                End If
            Next
        End If
    End Sub
    Public Sub Delete_Location(ByVal Name As String)

        'Finds the Location with the name Name
        'then removes it from the list of Locations
        If _Locations.Count > 0 Then
            ' Exit For straight after RemoveAt matters: the loop's upper bound was fixed at the
            ' start, so continuing would index past the shortened list. The cattle groups held by
            ' that Location are no longer reachable from the farm.
            For L As Integer = 0 To _Locations.Count - 1
                If _Locations(L).Name = Name Then
                    _Locations.RemoveAt(L)
                    Exit For
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' The copy is built by Loc's constructor, with Copy_Groups deciding whether groups come along.
    ''' It is added only when newLocationName is free, and Add_Location checks that again. The loop
    ''' bound was fixed before the append, so the new Location is never visited by this loop.
    ''' </summary>
    Public Sub Copy_Location(ByVal LocationName As String, ByVal newLocationName As String, Optional ByVal Copy_Groups As Boolean = True)
        'Check if Location with newLocationName already exists
        'Find Location with name LocationName
        'Create a clone copy
        'Change the copy's name to newLocationName
        'Finally add the copy to the list of existing Locations
        Dim newLoc As Loc
        If _Locations.Count > 0 Then
            For L As Integer = 0 To _Locations.Count - 1
                If _Locations(L).Name = LocationName Then
                    newLoc = New Loc(_Locations(L), newLocationName, Copy_Groups)
                    If Me.Location_Name_Is_Unique(newLocationName) = True Then
                        Me.Add_Location(newLoc)
                    End If
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Each entry moves the named Location into the slot given by its rank by swapping it with
    ''' whatever sits there, and negative ranks are skipped. Entries apply in the order given, so a
    ''' later swap can move an item placed earlier. Example: [A, B, C] with names [C, A, B] and
    ''' ranks [0, 1, 2] gives [C, B, A], then [C, A, B], after which B is already at 2.
    ''' </summary>
    Public Sub Reorder_Locations(ByVal LocationNames As List(Of String), ByVal Ranks As List(Of Integer))
        'ReOrders the Locations list according to Ranks
        If LocationNames.Count <= 1 Or Ranks.Count <= 1 Then Exit Sub
        ' Lists of different lengths, or with fewer than two entries, leave the order unchanged. A
        ' farm with one Location or none has nothing to reorder.
        If LocationNames.Count <> Ranks.Count Then Exit Sub
        If Locations.Count <= 1 Then Exit Sub
        Dim tempLoc As Loc
        Dim rank As Integer
        For L As Integer = 0 To LocationNames.Count - 1
            rank = Ranks(L)
            If rank >= 0 Then
                For M As Integer = 0 To Locations.Count - 1
                    ' Location_Names(M) is read fresh for each M, so after a swap the search sees
                    ' the current order rather than the order at the start.
                    If Me.Location_Names(M) = LocationNames(L) Then
                        If M <> rank Then
                            tempLoc = Me.Locations(rank)
                            _Locations(rank) = Me.Locations(M)
                            _Locations(M) = tempLoc
                        End If
                    End If
                Next
            End If
        Next
    End Sub
    ''' <summary>
    ''' Uses an exact name comparison. Create_Location, Add_Location and Copy_Location call this
    ''' before adding.
    ''' </summary>
    Public Function Location_Name_Is_Unique(ByVal Name As String) As Boolean
        'Check if Location with given name already exists
        If _Locations.Count > 0 Then
            For L As Integer = 0 To _Locations.Count - 1
                If Me.Locations(L).Name = Name Then
                    Return False
                End If
            Next
            Return True
        Else
            Return True
        End If
    End Function
    Public Sub Delete_Environmental_Template(ByVal MET_Name As String)
        'Sets any Locations with Environmental Template Names = MET_Name 
        'to NONE if MET_Name is deleted from list of MonthlyHistorical_ENV_Templates
        If _Locations.Count > 0 Then
            ' Every Location naming the deleted template is reset to "NONE", not just the first.
            ' The comparison is exact.
            For L As Integer = 0 To _Locations.Count - 1
                If _Locations(L).EnvTemplateName = MET_Name Then
                    _Locations(L).EnvTemplateName = "NONE"
                End If
            Next
        End If
    End Sub
    Public Sub Delete_Activity_Template(ByVal ACT_Name As String)
        'Sets any Locations with Activity Template Names = ACT_Name 
        'to NONE if ACT_Name is deleted from list of MonthlyHistorical_ACT_Templates
        If _Locations.Count > 0 Then
            ' Every matching Location is reset to "NONE", the same rule as for environmental
            ' templates.
            For L As Integer = 0 To _Locations.Count - 1
                If _Locations(L).ActTemplateName = ACT_Name Then
                    _Locations(L).ActTemplateName = "NONE"
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Always gives the opposite answer to Location_Name_Is_Unique for the same name.
    ''' </summary>
    Public Function Location_Exists(ByVal Name As String) As Boolean

        'Finds the Location with the name Name
        If _Locations.Count > 0 Then
            For L As Integer = 0 To _Locations.Count - 1
                If _Locations(L).Name = Name Then
                    Return True
                End If
            Next
        End If
        Return False
    End Function
    ''' <summary>
    ''' The group's Location field is overwritten with the target name before it is added, so the
    ''' group and its container agree. A group whose name is already present at that Location is
    ''' dropped without notice.
    ''' </summary>
    Public Sub Add_Cattle_Group(ByVal Location As String, ByVal C As Cattle_Group)
        'Finds the Location with the name Location
        'then adds a Cattle Group Containing the data in C
        If Me.Locations.Count > 0 Then
            For L As Integer = 0 To Me.Locations.Count - 1
                If Me.Locations(L).Name = Location Then
                    If Not Me.Locations(L).Group_Name_Present(C.Name) Then
                        C.Location = Location
                        Me.Locations(L).Add_Group(C)
                        Exit For
                    End If
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Same rule as the Cattle_Group overload, for a clsCattle object. The Location field is set
    ''' and duplicate names are skipped.
    ''' </summary>
    Public Sub Add_Cattle_Group(ByVal Location As String, ByVal C As clsCattle)
        'Finds the Location with the name Location
        'then adds a Cattle Group Containing the data in C
        If Me.Locations.Count > 0 Then
            For L As Integer = 0 To Me.Locations.Count - 1
                If Me.Locations(L).Name = Location Then
                    If Not Me.Locations(L).Group_Name_Present(C.Name) Then
                        C.Location = Location
                        Me.Locations(L).Add_Group(C)
                        Exit For
                    End If
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' The Location is found by exact name here. Finding the group and interpreting Variable and
    ''' Value happen inside that Location's Edit_Cattle_Value.
    ''' </summary>
    Public Sub Edit_Cattle_Group(ByVal LocationName As String, ByVal CattleName As String, ByVal Variable As String, ByVal Value As Object)

        'Finds the Location with the name Name
        'then Calls Location.Edit_Cattle_Value with CattleName, Variable, and Value
        If _Locations.Count > 0 Then
            For L As Integer = 0 To _Locations.Count - 1
                If _Locations(L).Name = LocationName Then
                    _Locations(L).Edit_Cattle_Value(CattleName, Variable, Value)
                    Exit For
                End If
            Next
        End If
    End Sub
    Public Sub Edit_Cattle_Group_Multiple_Values(ByVal LocationName As String, ByVal CattleName As String, ByVal Values As Hashtable)

        'Finds the Location with the name Name
        'then Calls Location.Edit_Cattle_Multiple_Values with CattleName and Values
        If _Locations.Count > 0 Then
            ' Values is passed on unchanged. How each key is applied to the group is decided by
            ' the Location's Edit_Cattle_Multiple_Values.
            For L As Integer = 0 To _Locations.Count - 1
                If _Locations(L).Name = LocationName Then
                    _Locations(L).Edit_Cattle_Multiple_Values(CattleName, Values)
                    Exit For
                End If
            Next
        End If
    End Sub
    Public Sub Rename_Cattle_Group(ByVal LocationName As String, ByVal curName As String, ByVal newName As String)

        'Finds the Location with the name Name
        'then Calls Location.Rename_Cattle Group with curName and newName
        If _Locations.Count > 0 Then
            ' Whether newName may clash with another group in the Location is left to the
            ' Location's Rename_Group.
            For L As Integer = 0 To _Locations.Count - 1
                If _Locations(L).Name = LocationName Then
                    _Locations(L).Rename_Group(curName, newName)
                    Exit For
                End If
            Next
        End If
    End Sub
    Public Sub Delete_Cattle_Group(ByVal LocationName As String, ByVal Name As String)

        'finds Location with name Name, then calls LOCATION.Remove_Group
        If _Locations.Count > 0 Then
            For L As Integer = 0 To _Locations.Count - 1
                ' The match is tested through the integer Locations overload and removed through
                ' the backing list. Both refer to the same item.
                If Locations(L).Name = LocationName Then
                    _Locations(L).Remove_Group(Name)
                    Exit For
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' The copy comes from Cattle_Group's copy constructor and is renamed and relabelled with the
    ''' target Location before the target is searched. Nothing is added when the source group or
    ''' target Location is missing, or when the target already holds newGName. A copy within one
    ''' Location works when the new name differs.
    ''' </summary>
    Public Sub Copy_Cattle_Group(ByVal LName As String, ByVal GName As String, ByVal newLName As String, ByVal newGName As String)

        'Creates a copy of the Cattle_Group with ID (LName,GName)
        'Finally it places the copy in given location (newLName) if it exists
        If _Locations.Count > 0 Then
            Dim newC As Cattle_Group
            For L As Integer = 0 To _Locations.Count - 1
                If _Locations(L).Name = LName Then
                    If _Locations(L).Group_Name_Present(GName) = True Then
                        newC = New Cattle_Group(_Locations(L).Get_Group(GName))
                        newC.Name = newGName
                        newC.Location = newLName
                        For newL As Integer = 0 To _Locations.Count - 1
                            If _Locations(newL).Name = newLName Then
                                If Not _Locations(newL).Group_Name_Present(newGName) Then
                                    _Locations(newL).Add_Group(newC)
                                    Exit For
                                End If
                            End If
                        Next
                        Exit For
                    End If
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Moves the group object itself rather than a copy, and only when both Locations and the group
    ''' exist. A move into another Location that already holds a group of that name throws.
    ''' </summary>
    Public Sub Move_Cattle_Group(ByVal LName As String, ByVal GName As String, ByVal newLName As String)
        If Me.Location_Exists(LName) = True Then
            If Me.Cattle_Group_Exists(LName, GName) = True Then
                Dim C As Cattle_Group = Me.Locations(LName).Get_Group(GName)
                If Me.Location_Exists(newLName) = True Then
                    ' When newLName equals LName, the duplicate check is skipped because the group
                    ' would find itself. The move then just removes the group from that Location
                    ' and adds it back.
                    If newLName <> LName AndAlso Me.Locations(newLName).Group_Name_Present(GName) Then Throw New ApplicationException("A group named " & GName & " already exists in " & newLName & ".")
                    ' C is the very object taken from the source Location. Setting its Location
                    ' field first keeps that field consistent with wherever Remove_Group and
                    ' Add_Group leave it.
                    C.Location = newLName
                    Me.Locations(LName).Remove_Group(GName)
                    Me.Locations(newLName).Add_Group(C)
                End If
            End If
        End If
    End Sub
    Public Function Cattle_Group_Exists(ByVal LocName As String, ByVal GrpName As String) As Boolean
        If Me.Location_Exists(LocName) Then
            ' Each step looks the Location up again through the string overload of Locations.
            ' Checking Location_Exists first keeps that lookup from returning Nothing.
            If Me.Locations(LocName).Cattle_Groups.Count > 0 Then
                For N As Integer = 0 To Me.Locations(LocName).Cattle_Groups.Count - 1
                    If Me.Locations(LocName).Cattle_Groups(N).Name = GrpName Then
                        Return True
                    End If
                Next
            End If
            Return False
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' True as soon as any Location holds at least one cattle group, whatever the group contains.
    ''' The Nothing checks let it run even when the lists were never set.
    ''' </summary>
    Public Function Cattle_Present_On_Farm() As Boolean
        If Not IsNothing(Me.Locations) Then
            If Me.Locations.Count > 0 Then
                For N As Integer = 0 To Me.Locations.Count - 1
                    If Not IsNothing(Me.Locations(N).Cattle_Groups) Then
                        If Me.Locations(N).Cattle_Groups.Count > 0 Then
                            Return True
                        End If
                    End If
                Next
            End If
        End If
        Return False
    End Function
#Region "FEED SECTION"
    ''' <summary>
    ''' Works as add-or-replace keyed on ID: a new ID is appended, and an existing ID is replaced at
    ''' its current position. A feed with an empty Name is ignored.
    ''' </summary>
    Public Sub Add_Feed(ByVal newFd As Fd)

        'Check if Fd already exists on the Farm
        'if not, add it
        If newFd.Name = "" Then Exit Sub
        If FeedID_IsUnique(newFd.ID) Then  'if fd is not currently part of the farm
            _Feeds.Add(newFd)
        Else
            'if fd IS currently part of the farm
            'Then replace it in place
            Dim index As Integer = -1
            If _Feeds.Count > 0 Then
                For N As Integer = 0 To _Feeds.Count - 1
                    If _Feeds(N).ID = newFd.ID Then
                        index = N
                        Exit For
                    End If
                Next
            End If
            If index >= 0 Then
                ' Inserting the replacement after the old entry and then removing the old index
                ' leaves it at the old position. Example: [A, B, C] replacing B at index 1 becomes
                ' [A, B, B', C] after the insert and [A, B', C] after the removal. When the old
                ' entry is last, Add places the replacement after it.
                If index = _Feeds.Count - 1 Then
                    _Feeds.Add(newFd)
                Else
                    _Feeds.Insert(index + 1, newFd)
                End If
                _Feeds.RemoveAt(index)
            End If
        End If
    End Sub
    Public Sub Copy_Feed(ByVal curFd As Fd, ByVal newName As String, ByVal newSource As String, ByVal newSourceID As String, ByVal Mill_ID As String)
        'Makes a copy of the Fd curFD with the ID built from newName, newSource, newSourceID and Mill_ID
        'Adds the new feed (the copy of curFD) onto the list 
        Dim newID As String = GetFeedID(newName, newSource, newSourceID, Mill_ID)
        Dim newFd As Fd = New Fd(curFd, newID)
        Me.Add_Feed(newFd)
    End Sub
    Public Sub Rename_Feed(ByVal curID As String, ByVal newID As String)
        'Finds the feed with the Id curID
        'then renames its feedID to newID
        If _Feeds.Count > 0 Then
            For N As Integer = 0 To _Feeds.Count - 1
                If _Feeds(N).ID = curID Then
                    ' The new Fd is built from the old one with the new ID and put back at the
                    ' same index. Only the first feed with curID changes, and newID is not checked
                    ' against other feeds here.
                    Dim newFd As New Fd(_Feeds(N), newID)
                    _Feeds.RemoveAt(N)
                    _Feeds.Insert(N, newFd)
                    Exit For
                End If
            Next
        End If
    End Sub
    Public Sub Delete_Feed(ByVal ID As String)

        'Finds the Feed(X) with feedID equal to ID
        'then removes it from the list
        If _Feeds.Count > 0 Then
            ' Only the first feed with the ID is removed. Exit For keeps the loop from indexing
            ' past the shortened list.
            For X As Integer = 0 To _Feeds.Count - 1
                If Me.Feed(X).ID = ID Then
                    _Feeds.RemoveAt(X)
                    Exit For
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Edits one feed field by building a new Fd from the old one, changing the copy, and swapping
    ''' it into the same index. Any label not listed in the first Select Case is turned into a "Last
    ''' Update Date" edit with today's date. An unknown field name therefore still stamps the feed
    ''' as updated.
    ''' </summary>
    Public Sub Edit_Feed(ByVal ID As String, ByVal Variable As String, ByVal Value As Object, Optional ByVal Update_Date As Boolean = True, Optional ByVal Update_Edited_By As Boolean = True)
        Select Case Variable
            Case "FeedType", "Feed Type", "IsComposite", "WorkingPrice", "Working Price", "IWP", "IndependentWorkingPrice", _
                "Independent Working Price", "Unlockable", "LastUpdateDate", "Last Update Date", "Last Update", "LastEditedBy", _
                "Last Edited By", "PWD", "Password", "Inventory Amount", "Inventory Days", "Shrink Percentage", "Minimum Percentage Used", _
                "Notes", "Purchased", "TAG_ID", "Alt_ID_1", "Alt_ID_2", "Alt_ID_3", "Alt_ID_4", "Product_Type"
                'Do Nothing
            Case Else
                Variable = "Last Update Date"
                Value = Now.Date
        End Select
        If _Feeds.Count > 0 Then
            For X As Integer = 0 To _Feeds.Count - 1
                If _Feeds(X).ID = ID Then
                    Dim newFd As New Fd(_Feeds(X))
                    ' Value is converted at run time to the property's type. The labels here match
                    ' the accepted list above, so every label that reaches this point has a
                    ' branch.
                    Select Case Variable
                        Case "FeedType", "Feed Type"
                            newFd.FeedType = Value
                        Case "IsComposite"
                            newFd.IsComposite = Value
                        Case "WorkingPrice", "Working Price"
                            newFd.WorkingPrice = Value
                        Case "IWP", "IndependentWorkingPrice", "Independent Working Price"
                            newFd.IWP = Value
                        Case "Unlockable"
                            newFd.Unlockable = Value
                        Case "Purchased"
                            newFd.Purchased = Value
                        Case "LastUpdateDate", "Last Update Date", "Last Update"
                            newFd.LastUpdateDate = Value
                        Case "LastEditedBy", "Last Edited By"
                            newFd.LastEditedBy = Value
                        Case "PWD", "Password"
                            newFd.PWD = Value
                            ' Clearing the password also unlocks the feed. Setting a non-empty
                            ' password leaves the locked state as it was.
                            If newFd.PWD = "" Then newFd.SetLocked(False)
                        Case "Inventory Amount"
                            newFd.InventoryAmount = Value
                        Case "Inventory Days"
                            newFd.InventoryDays = Value
                        Case "Shrink Percentage"
                            newFd.ShrinkPercentage = Value
                        Case "Minimum Percentage Used"
                            newFd.MinPercentageUsed = Value
                        Case "Notes"
                            newFd.Notes = Value
                        Case "TAG_ID"
                            newFd.TAG_ID = Value
                        Case "Alt_ID_1"
                            newFd.Alt_ID_1 = Value
                        Case "Alt_ID_2"
                            newFd.Alt_ID_2 = Value
                        Case "Alt_ID_3"
                            newFd.Alt_ID_3 = Value
                        Case "Alt_ID_4"
                            newFd.Alt_ID_4 = Value
                        Case "Product_Type"
                            newFd.Product_Type = Value
                    End Select
                    ' With Update_Date on, price edits stamp Price_LastUpdateDate and leave
                    ' LastUpdateDate alone. Edits to the update date itself stamp nothing, and
                    ' every other edit stamps LastUpdateDate with today.
                    If Update_Date Then
                        Select Case Variable
                            Case "LastUpdateDate", "Last Update Date", "Last Update"
                                'Do Nothing
                            Case "WorkingPrice", "Working Price", "IWP", "IndependentWorkingPrice", "Independent Working Price"
                                newFd.Price_LastUpdateDate = Now.Date
                            Case Else
                                newFd.LastUpdateDate = Now.Date
                        End Select
                    End If
                    ' With Update_Edited_By on, LastEditedBy becomes the current
                    ' My.Settings.UserName. Edits to LastEditedBy itself and to the price fields
                    ' are the exceptions.
                    If Update_Edited_By Then
                        Select Case Variable
                            Case "LastEditedBy", "Last Edited By", "WorkingPrice", "Working Price", "IWP", "IndependentWorkingPrice", "Independent Working Price"
                                'Do Nothing
                            Case Else
                                newFd.LastEditedBy = My.Settings.UserName
                        End Select
                    End If
                    ' Removing and inserting at X keeps the feed's position while replacing the
                    ' object.
                    _Feeds.RemoveAt(X)
                    _Feeds.Insert(X, newFd)
                    Exit For
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Returns False for an empty list, and also when no ID matches, because the property then ends
    ''' with its default False.
    ''' </summary>
    Public ReadOnly Property Contains_Feed(ByVal FeedID As String) As Boolean
        Get
            If Me.FeedIDs.Count > 0 Then
                For N As Integer = 0 To Me.FeedIDs.Count - 1
                    If Me.FeedIDs(N) = FeedID Then Return True
                Next
            Else
                Return False

            End If
        End Get
    End Property
    ''' <summary>
    ''' The returned position is the same index the integer Feed indexer and Feeds use, or -1 when
    ''' the ID is absent.
    ''' </summary>
    Public ReadOnly Property Get_Feed_Index(ByVal FeedID As String) As Integer
        Get
            'returns the location of the feed in question in the Feed list
            If Me.FeedIDs.Count > 0 Then
                For N As Integer = 0 To Me.FeedIDs.Count - 1
                    If Me.FeedIDs(N) = FeedID Then Return N
                Next
            End If
            Return -1
        End Get
    End Property
    ''' <summary>
    ''' Same swap-into-rank algorithm as Reorder_Locations, keyed on feed IDs. Each Me.FeedIDs read
    ''' rebuilds the ID list, so the search always sees the order left by earlier swaps.
    ''' </summary>
    Public Sub Reorder_Farm_Feeds(ByVal newFeedIDs As List(Of String), ByVal Ranks As List(Of Integer))
        'ReOrders the FEEDS list according to Ranks
        If newFeedIDs.Count <= 1 Or Ranks.Count <= 1 Then Exit Sub
        If newFeedIDs.Count <> Ranks.Count Then Exit Sub
        If Me.FeedIDs.Count <= 1 Then Exit Sub
        Dim tempFd As Fd
        Dim rank As Integer
        For X As Integer = 0 To newFeedIDs.Count - 1
            rank = Ranks(X)
            If rank >= 0 Then
                For M As Integer = 0 To Me.FeedIDs.Count - 1
                    If Me.FeedIDs(M) = newFeedIDs(X) Then
                        If M <> rank Then
                            tempFd = Me.Feeds(rank)
                            _Feeds(rank) = Me.Feeds(M)
                            _Feeds(M) = tempFd
                        End If
                    End If
                Next
            End If
        Next
    End Sub
#End Region

#Region "RECIPE SECTION"
    ''' <summary>
    ''' Same swap-into-rank algorithm as Reorder_Locations, applied to recipe names. Negative ranks
    ''' are skipped.
    ''' </summary>
    Public Sub Reorder_Recipes(ByVal RecipeNames As List(Of String), ByVal Ranks As List(Of Integer))
        'ReOrders the Recipes list according to Ranks
        If RecipeNames.Count <= 1 Or Ranks.Count <= 1 Then Exit Sub
        If RecipeNames.Count <> Ranks.Count Then Exit Sub
        If Me.Recipes.Count <= 1 Then Exit Sub
        Dim tempName As String
        Dim rank As Integer
        For X As Integer = 0 To RecipeNames.Count - 1
            rank = Ranks(X)
            If rank >= 0 Then
                For M As Integer = 0 To Me.Recipes.Count - 1
                    If Me.Recipes(M) = RecipeNames(X) Then
                        If M <> rank Then
                            tempName = Me.Recipes(rank)
                            _Recipes(rank) = Me.Recipes(M)
                            _Recipes(M) = tempName
                        End If
                    End If
                Next
            End If
        Next
    End Sub
    ''' <summary>
    ''' A name already present is ignored, so the list holds each name once when filled only through
    ''' here.
    ''' </summary>
    Public Sub Add_Recipe(ByVal Name As String)
        'adds a Recipe Named Name to the list of Recipes
        If Not Me.Recipe_Exists(Name) Then
            _Recipes.Add(Name)
        End If
    End Sub
    ''' <summary>
    ''' Groups using the recipe are cleared to "" through Edit_Cattle_Value before the name is
    ''' removed. List.Remove on an absent name just returns False, so deleting an unknown recipe
    ''' only performs the group scan.
    ''' </summary>
    Public Sub Delete_Recipe(ByVal Name As String)

        'Finds the Recipe with the name Name
        'first unassigns the recipe from any existing cattle
        'then removes it from the list of Recipes
        If _Locations.Count > 0 Then
            For L As Integer = 0 To _Locations.Count - 1
                If _Locations(L).Cattle_Groups.Count > 0 Then
                    For G As Integer = 0 To _Locations(L).Cattle_Groups.Count - 1
                        If _Locations(L).Cattle_Groups(G).Recipe = Name Then
                            'Found a Cattle group that has the recipe in question
                            'assign to Recipe = ""
                            _Locations(L).Edit_Cattle_Value(_Locations(L).Cattle_Groups(G).Name, "Recipe", "")
                        End If
                    Next
                End If
            Next
        End If
        _Recipes.Remove(Name)
    End Sub
    ''' <summary>
    ''' Keeps the recipe's position: the new name is inserted at the old index, then the first
    ''' occurrence of the old name, now one place later, is removed. Example: [R1, R2, R3] renaming
    ''' R2 to X gives [R1, X, R2, R3], then [R1, X, R3]. curName must be in the list, otherwise
    ''' IndexOf returns -1 and Insert throws.
    ''' </summary>
    Public Sub Rename_Recipe(ByVal curName As String, ByVal newName As String)

        'Finds the Recipe with the name curName
        'first renames it in any existing cattle
        'then renames it in the list of Recipes
        If _Locations.Count > 0 Then
            For L As Integer = 0 To _Locations.Count - 1
                If _Locations(L).Cattle_Groups.Count > 0 Then
                    For G As Integer = 0 To _Locations(L).Cattle_Groups.Count - 1
                        If _Locations(L).Cattle_Groups(G).Recipe = curName Then
                            'Found a Cattle group that has the recipe in question
                            'assign to Recipe = newName
                            _Locations(L).Edit_Cattle_Value(_Locations(L).Cattle_Groups(G).Name, "Recipe", newName)
                        End If
                    Next
                End If
            Next
        End If
        _Recipes.Insert(_Recipes.IndexOf(curName), newName)
        _Recipes.Remove(curName)
    End Sub
    Public Function Recipe_Exists(ByVal Name As String) As Boolean

        'Finds the Recipe with the name Name
        If _Recipes.Count > 0 Then
            For R As Integer = 0 To _Recipes.Count - 1
                If _Recipes(R) = Name Then
                    Return True
                End If
            Next
            Return False
        Else
            Return False
        End If
    End Function
    Public Function Recipe_In_Use(ByVal RecipeName As String) As Boolean


        ' Only Locations whose Species is switched on by the CattleEnabled or SheepGoats flags are
        ' searched. A recipe used only under a species that is switched off counts as not in use.
        ' Get_Locations_Cattle_for_Recipe applies no such filter.
        If Me.Locations.Count > 0 Then
            For L As Integer = 0 To Me.Locations.Count - 1

                'only search if the farm is of the correct species
                If (Me.Locations(L).Species = "Cattle" And CattleEnabled = True) Or (Me.Locations(L).Species = "SheepGoat" And SheepGoats = True) Then
                    'begin searching if current location has Cattle_Groups
                    If Me.Locations(L).Cattle_Groups.Count > 0 Then
                        'for each Cattle_Group in the current Location
                        For G As Integer = 0 To Me.Locations(L).Cattle_Groups.Count - 1
                            If Me.Locations(L).Cattle_Groups(G).Recipe = RecipeName Then
                                'Then Cattle Group is using the Recipe in question
                                'Therefore, return TRUE
                                Return True
                            End If
                        Next
                    End If
                End If
            Next
        End If
        Return False
    End Function
    Public Sub Get_Locations_Cattle_for_Recipe(ByVal RecipeName As String, ByRef LocationNames As List(Of String), ByRef CattleNames As List(Of String))

        'Finds the Locations and Cattle groups that use the Recipe RecipeName
        LocationNames = New List(Of String)
        ' Both output lists are replaced and filled in parallel. Entry N of each names one
        ' Location and one group in it that uses the recipe, so a Location appears once per
        ' matching group.
        CattleNames = New List(Of String)
        If _Locations.Count > 0 Then
            For L As Integer = 0 To _Locations.Count - 1
                'begin searching if current location has Cattle_Groups
                If _Locations(L).Cattle_Groups.Count > 0 Then
                    For G As Integer = 0 To _Locations(L).Cattle_Groups.Count - 1
                        'for each Cattle_Group in the current Location
                        If _Locations(L).Cattle_Groups(G).Recipe = RecipeName Then
                            'Then Cattle Group is using the Recipe in question
                            'Therefore, add the cattle's name and location name to the output lists
                            LocationNames.Add(_Locations(L).Name)
                            CattleNames.Add(_Locations(L).Cattle_Groups(G).Name)
                        End If
                    Next
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Goes through Edit_Cattle_Group with the "Recipe" label. RecipeName is not checked against
    ''' Recipes here.
    ''' </summary>
    Public Sub Assign_Recipe_To_Cattle(ByVal LocationName As String, ByVal CattleName As String, ByVal RecipeName As String)
        Me.Edit_Cattle_Group(LocationName, CattleName, "Recipe", RecipeName)

    End Sub
#End Region
    ''' <summary>
    ''' Works on the clsLocation list passed in, not on the farm's own Loc list. Each Location first
    ''' receives the farm's NetMilkPrice and NetAnimalValue, then evaluates, and its outputs are
    ''' added to the farm totals.
    ''' </summary>
    Public Sub Evaluate(ByVal Locs As List(Of clsLocation)) 'Performs calcs and updates output variables
        ' Totals are reset first so that repeated calls replace the previous results instead of
        ' accumulating. The TonsPerCycle and per-AU fields are recomputed below rather than reset.
        _NumAnimals = 0
        _NumAnimalUnits = 0
        _WetFeces = 0
        _Urine = 0
        _Manure = 0
        _Fecal_N = 0
        _Urine_N = 0
        _Manure_N = 0
        _Fecal_P = 0
        _Urine_P = 0
        _Manure_P = 0
        _Fecal_K = 0
        _Urine_K = 0
        _Manure_K = 0
        Dim L As clsLocation
        For Each L In Locs
            ' The prices must be set before L.Evaluate runs so that the location's results use the
            ' farm's current values.
            L.NetMilkPrice = NetMilkPrice
            L.NetAnimalValue = NetAnimalValue
            L.Evaluate()
            _NumAnimals += L.NumAnimals
            _NumAnimalUnits += L.NumAnimalUnits
            _WetFeces += L.WetFeces
            _Urine += L.Urine
            _Manure += L.Manure
            _Fecal_N += L.Fecal_N
            _Urine_N += L.Urine_N
            _Manure_N += L.Manure_N
            _Fecal_P += L.Fecal_P
            _Urine_P += L.Urine_P
            _Manure_P += L.Manure_P
            _Fecal_K += L.Fecal_K
            _Urine_K += L.Urine_K
            _Manure_K += L.Manure_K
        Next
        ' The TonsPerCycle values are the summed totals divided by 1000. Example: Manure totals of
        ' 120000 and 130000 from two Locations sum to 250000, giving Manure_TonsPerCycle 250.
        _WetFeces_TonsPerCycle = _WetFeces / 1000
        _Urine_TonsPerCycle = _Urine / 1000
        _Manure_TonsPerCycle = _Manure / 1000
        _Fecal_N_TonsPerCycle = _Fecal_N / 1000
        _Urine_N_TonsPerCycle = _Urine_N / 1000
        _Manure_N_TonsPerCycle = _Manure_N / 1000
        _Fecal_P_TonsPerCycle = _Fecal_P / 1000
        _Urine_P_TonsPerCycle = _Urine_P / 1000
        _Manure_P_TonsPerCycle = _Manure_P / 1000
        _Fecal_K_TonsPerCycle = _Fecal_K / 1000
        _Urine_K_TonsPerCycle = _Urine_K / 1000
        _Manure_K_TonsPerCycle = _Manure_K / 1000

        ' Per-AU values divide by the summed animal units. Continuing the example, 50 animal units
        ' give Manure_TonsPerAUPerCycle 5. With zero animal units, Single division yields NaN or
        ' Infinity rather than an exception.
        _WetFeces_TonsPerAUPerCycle = _WetFeces_TonsPerCycle / _NumAnimalUnits
        _Urine_TonsPerAUPerCycle = _Urine_TonsPerCycle / _NumAnimalUnits
        _Manure_TonsPerAUPerCycle = _Manure_TonsPerCycle / _NumAnimalUnits
        _Fecal_N_TonsPerAUPerCycle = _Fecal_N_TonsPerCycle / _NumAnimalUnits
        _Urine_N_TonsPerAUPerCycle = _Urine_N_TonsPerCycle / _NumAnimalUnits
        _Manure_N_TonsPerAUPerCycle = _Manure_N_TonsPerCycle / _NumAnimalUnits
        _Fecal_P_TonsPerAUPerCycle = _Fecal_P_TonsPerCycle / _NumAnimalUnits
        _Urine_P_TonsPerAUPerCycle = _Urine_P_TonsPerCycle / _NumAnimalUnits
        _Manure_P_TonsPerAUPerCycle = _Manure_P_TonsPerCycle / _NumAnimalUnits
        _Fecal_K_TonsPerAUPerCycle = _Fecal_K_TonsPerCycle / _NumAnimalUnits
        _Urine_K_TonsPerAUPerCycle = _Urine_K_TonsPerCycle / _NumAnimalUnits
        _Manure_K_TonsPerAUPerCycle = _Manure_K_TonsPerCycle / _NumAnimalUnits

    End Sub
    Public Function Get_Num_Cattle_On_Farm() As Integer
        ' Sums Cattle_Groups.Count over all Locations, so the result counts groups, not animals.
        ' The animal total is NumAnimals, filled by Evaluate.
        Dim NumCattle As Integer = 0
        If Me.Locations.Count > 0 Then
            For N As Integer = 0 To Me.Locations.Count - 1
                NumCattle += Me.Locations(N).Cattle_Groups.Count
            Next
        End If
        Return NumCattle
    End Function
End Class

' Holds one site's weather, housing and activity settings and the Cattle_Group objects kept there.
' Constructors either set fixed defaults or copy another Loc, building a new Cattle_Group from
' each source group when asked to. The two template methods overwrite settings from monthly
' arrays, indexed by the month on the system clock. Edit_Value maps a display label to a field and
' then passes most edits on to every group, which keeps the site and its groups in step. Group
' lookups match Name exactly and scan the list in order.
Imports JALNENEX.Cattle_Class_Library
''' <summary>
''' Class to store information about a location and the cattle groups kept there
''' </summary>
''' <remarks></remarks>
Public Class Loc
    ''' <summary>
    ''' All fields are public and unvalidated, so any caller can set them directly, bypassing the
    ''' group cascade that Edit_Value performs.
    ''' </summary>
    Public Name, EnvTemplateName, ActTemplateName, LocationType, AnimalType As String
    Public DaysInCycle As Integer
    ''' <summary>
    ''' The Prev_ fields hold the previous month's values; Apply_Environmental_Data_Template fills
    ''' them from the template slot one month before the current one.
    ''' </summary>
    Public Temp, Prev_Temp As Single 'Average temperature for month... in C
    Public RH As Single 'relative humidity
    Public Prev_RH As Single
    Public Wind As Single 'Average wind speed for month... in km/hr
    Public Prev_Wind As Single
    Public HrsInSun As Single
    Public Prev_HrsInSun As Single
    Public StormExposure As Boolean
    Public MinNightTemp As Single 'min night temp in C
    'Activity_ variables
    Public HrsStanding As Single  'average hrs animal is standing per day
    Public NumPositionChanges As Integer  'average number of position changes per day
    Public FlatDistance As Single  'average distance walked (flat) per day (in meters)
    Public SlopedDistance As Single  'average distance walked (sloped) per day (in meters)
    Public MudDepth As Single 'Mud depth scale: 0 (dry) or if wet, just record the approximate depth in cm
    Public Rainfall As Integer 'mm
    ''' <summary>
    ''' Every constructor starts this list empty and Replace_All_Groups swaps in a new list; group
    ''' names are not forced to be unique, so lookups that stop early act on the first match.
    ''' </summary>
    Public Cattle_Groups As List(Of Cattle_Group)

    ReadOnly Property Species() As String
        Get
            ' Starts empty so that any AnimalType not named in either case below yields an empty
            ' string rather than a species.
            Species = ""
            Select Case AnimalType
                Case "Lactating Dairy Cow", "Lactating Beef Cow", "Replacement Heifer", "Dry Cow", "Dual Purpose", "Growing/Finishing"
                    Species = "Cattle"
                Case "Lactating Sheep", "Dry Sheep", "Growing Sheep", "Lactating Goat", "Dry Goat", "Growing Goat"
                    Species = "SheepGoat"
            End Select
        End Get
    End Property
    ''' <summary>
    ''' Uses fixed defaults for everything but the name, including a lactating dairy cow in a large
    ''' free-stall.
    ''' </summary>
    Public Sub New(ByVal Name As String) 'DEPRECATED
        Me.Name = Name
        'initialize all other variables
        EnvTemplateName = "NONE"
        ActTemplateName = "NONE"
        LocationType = "Large Free-Stall (Close Parlor)"
        AnimalType = "Lactating Dairy Cow"
        DaysInCycle = 365
        Temp = 20
        Prev_Temp = 20
        RH = 50
        Prev_RH = 50
        Wind = 1
        Prev_Wind = 1
        HrsInSun = 0
        Prev_HrsInSun = 0
        StormExposure = False
        MinNightTemp = 15
        'Activity
        HrsStanding = 12
        NumPositionChanges = 9
        FlatDistance = 300
        SlopedDistance = 1
        MudDepth = 0 'Scale: 0 (dry) .. 6 (deep)
        Rainfall = 0
        Cattle_Groups = New List(Of Cattle_Group) 'Empty List
    End Sub
    ''' <summary>
    ''' Same defaults as the name-only constructor, except the caller chooses the location type and
    ''' animal type.
    ''' </summary>
    Public Sub New(ByVal Name As String, ByVal LocType As String, ByVal AnimalType As String)
        Me.Name = Name
        'initialize all other variables
        EnvTemplateName = "NONE"
        ActTemplateName = "NONE"
        LocationType = LocType
        Me.AnimalType = AnimalType
        DaysInCycle = 365
        Temp = 20
        Prev_Temp = 20
        RH = 50
        Prev_RH = 50
        Wind = 1
        Prev_Wind = 1
        HrsInSun = 0
        Prev_HrsInSun = 0
        StormExposure = False
        MinNightTemp = 15
        'Activity
        HrsStanding = 12
        NumPositionChanges = 9
        FlatDistance = 300
        SlopedDistance = 1
        MudDepth = 0 'Scale: 0 (dry) .. 6 (deep)
        Rainfall = 0
        Cattle_Groups = New List(Of Cattle_Group) 'Empty List
    End Sub
    ''' <summary>
    ''' Takes a value for every setting, but the group list still starts empty; groups must be added
    ''' afterwards.
    ''' </summary>
    Public Sub New(ByVal Name As String,
                   ByVal EnvTemplateName As String, ByVal ActTemplateName As String, ByVal LocType As String, ByVal AnimalType As String, ByVal DaysInCycle As Integer,
                   ByVal Temp As Single, ByVal Prev_Temp As Single, ByVal RH As Single, ByVal Prev_RH As Single, ByVal Wind As Single, ByVal Prev_Wind As Single,
                   ByVal HrsInSun As Single, ByVal Prev_HrsInSun As Single, ByVal StormExposure As Boolean,
                   ByVal MinNightTemp As Single,
                   ByVal HrsStanding As Single, ByVal NumPositionChanges As Integer, ByVal FlatDistance As Single, ByVal SlopedDistance As Single,
                   ByVal MudDepth As Single, ByVal Rainfall As Integer)
        Me.Name = Name
        Me.EnvTemplateName = EnvTemplateName
        Me.ActTemplateName = ActTemplateName
        LocationType = LocType
        Me.AnimalType = AnimalType
        Me.DaysInCycle = DaysInCycle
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
        'Activity
        Me.HrsStanding = HrsStanding 'average hrs animal is standing per day
        Me.NumPositionChanges = NumPositionChanges  'average number of position changes per day
        Me.FlatDistance = FlatDistance 'average distance walked (flat) per day (in meters)
        Me.SlopedDistance = SlopedDistance 'average distance walked (sloped) per day (in meters)
        Me.MudDepth = MudDepth  'mud depth in cm
        Me.Rainfall = Rainfall
        Cattle_Groups = New List(Of Cattle_Group) 'Empty list
    End Sub
    ''' <summary>
    ''' Copies every setting under a new name; with Copy_Groups False the copy has no groups at all.
    ''' </summary>
    Sub New(ByVal L As Loc, ByVal newName As String, Optional ByVal Copy_Groups As Boolean = True)
        Me.Name = newName
        Me.EnvTemplateName = L.EnvTemplateName
        Me.ActTemplateName = L.ActTemplateName
        Me.LocationType = L.LocationType
        Me.AnimalType = L.AnimalType
        Me.DaysInCycle = L.DaysInCycle
        Me.Temp = L.Temp
        Me.Prev_Temp = L.Prev_Temp
        Me.RH = L.RH
        Me.Prev_RH = L.Prev_RH
        Me.Wind = L.Wind
        Me.Prev_Wind = L.Prev_Wind
        Me.HrsInSun = L.HrsInSun
        Me.Prev_HrsInSun = L.Prev_HrsInSun
        Me.StormExposure = L.StormExposure
        Me.MinNightTemp = L.MinNightTemp
        'Activity
        Me.HrsStanding = L.HrsStanding
        Me.NumPositionChanges = L.NumPositionChanges
        Me.FlatDistance = L.FlatDistance
        Me.SlopedDistance = L.SlopedDistance
        Me.MudDepth = L.MudDepth
        Me.Rainfall = L.Rainfall
        Cattle_Groups = New List(Of Cattle_Group) 'Empty list
        If Copy_Groups = True Then
            If L.Cattle_Groups.Count > 0 Then
                For i As Integer = 0 To L.Cattle_Groups.Count - 1
                    ' The list is filled with new Cattle_Group objects rather than the source's
                    ' instances, and each one's Location is pointed at newName so it refers to the
                    ' new site.
                    Dim CG As Cattle_Group = New Cattle_Group(L.Cattle_Groups(i), "", "")
                    CG.Location = newName
                    Cattle_Groups.Add(CG)
                Next
            End If
        End If
    End Sub
    ''' <summary>
    ''' Keeps the source's name; unlike the renaming overload it does not set Location on the new
    ''' groups.
    ''' </summary>
    Sub New(ByVal L As Loc, Optional ByVal Copy_Groups As Boolean = True)
        Me.Name = L.Name
        Me.EnvTemplateName = L.EnvTemplateName
        Me.ActTemplateName = L.ActTemplateName
        Me.LocationType = L.LocationType
        Me.AnimalType = L.AnimalType
        Me.DaysInCycle = L.DaysInCycle
        Me.Temp = L.Temp
        Me.Prev_Temp = L.Prev_Temp
        Me.RH = L.RH
        Me.Prev_RH = L.Prev_RH
        Me.Wind = L.Wind
        Me.Prev_Wind = L.Prev_Wind
        Me.HrsInSun = L.HrsInSun
        Me.Prev_HrsInSun = L.Prev_HrsInSun
        Me.StormExposure = L.StormExposure
        Me.MinNightTemp = L.MinNightTemp
        'Activity
        Me.HrsStanding = L.HrsStanding
        Me.NumPositionChanges = L.NumPositionChanges
        Me.FlatDistance = L.FlatDistance
        Me.SlopedDistance = L.SlopedDistance
        Me.MudDepth = L.MudDepth
        Me.Rainfall = L.Rainfall
        Cattle_Groups = New List(Of Cattle_Group) 'Empty list
        If Copy_Groups = True Then
            If L.Cattle_Groups.Count > 0 Then
                For i As Integer = 0 To L.Cattle_Groups.Count - 1
                    Dim CG As Cattle_Group = New Cattle_Group(L.Cattle_Groups(i), "", "")
                    Cattle_Groups.Add(CG)
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Hashes the concatenated text of the numeric and boolean settings only; Name, both template
    ''' names, LocationType, AnimalType and the groups are left out, so sites differing only in
    ''' those hash alike. With constructor defaults the string is "365202050501100False15129300100".
    ''' </summary>
    Public Overrides Function GetHashCode() As Integer
        Dim s As New System.Text.StringBuilder
        s.Append(CStr(DaysInCycle))
        s.Append(CStr(Temp))
        s.Append(CStr(Prev_Temp))
        s.Append(CStr(RH))
        s.Append(CStr(Prev_RH))
        s.Append(CStr(Wind))
        s.Append(CStr(Prev_Wind))
        s.Append(CStr(HrsInSun))
        s.Append(CStr(Prev_HrsInSun))
        s.Append(CStr(StormExposure))
        s.Append(CStr(MinNightTemp))
        s.Append(CStr(HrsStanding))
        s.Append(CStr(NumPositionChanges))
        s.Append(CStr(FlatDistance))
        s.Append(CStr(SlopedDistance))
        s.Append(CStr(MudDepth))
        s.Append(CStr(Rainfall))
        Return s.ToString.GetHashCode
    End Function

    ''' <summary>
    ''' Returns "OK" on success; any conversion or group error is rethrown as an
    ''' ApplicationException carrying only the message. String fields take Value through implicit
    ''' conversion.
    ''' </summary>
    Public Function Edit_Value(ByVal Variable As String, ByVal Value As Object) As String
        Try
            Select Case Variable
                ' Renaming the site also rewrites every group's Location, so the groups keep
                ' pointing at this site under its new name.
                Case "Location Name", "Name" : Name = Value
                    If Cattle_Groups.Count > 0 Then
                        For i As Integer = 0 To Cattle_Groups.Count - 1
                            Cattle_Groups(i).Location = CStr(Value)
                        Next
                    End If
                Case "EnvTemplateName" : EnvTemplateName = Value
                Case "ActTemplateName" : ActTemplateName = Value
                Case "Location Type" : LocationType = Value
                ' Only the field changes here; the second Select skips this label, so groups are
                ' not told.
                Case "Animal Type" : AnimalType = Value 'Requires some special processing as well.
                Case "Days In Cycle" : DaysInCycle = Value
                ' Both unit labels store the number exactly as passed; no conversion between C and
                ' F happens here, and the same holds for the other paired labels below.
                Case "Temperature (deg. C)", "Temperature (deg. F)" : Temp = CSng(Value)
                Case "Previous Temperature (deg. C)", "Previous Temperature (deg. F)" : Prev_Temp = CSng(Value)
                Case "Relative Humidity (%)" : RH = CSng(Value)
                Case "Previous Relative Humidity (%)" : Prev_RH = CSng(Value)
                Case "Wind Speed (kph)", "Wind Speed (mph)" : Wind = CSng(Value)
                Case "Previous Wind Speed (kph)", "Previous Wind Speed (mph)" : Prev_Wind = CSng(Value)
                Case "Hours in Sun" : HrsInSun = CSng(Value)
                Case "Previous Hours in Sun" : Prev_HrsInSun = CSng(Value)
                Case "Storm Exposure?" : StormExposure = CBool(Value)
                Case "Minimum Night Temperature (deg. C)", "Minimum Night Temperature (deg. F)" : MinNightTemp = CSng(Value)
                'Activity
                Case "Hours Standing" : HrsStanding = CSng(Value)
                ' CSng then implicit narrowing to Integer rounds half to even, so 9.5 becomes 10
                ' and 8.5 becomes 8.
                Case "Number of Position Changes" : NumPositionChanges = CSng(Value)
                Case "Flat Distance Walked (m)", "Flat Distance Walked (ft)" : FlatDistance = CSng(Value)
                Case "Sloped Distance Walked (m)", "Sloped Distance Walked (ft)" : SlopedDistance = CSng(Value)
                Case "Mud Depth (cm)", "Mud Depth (in)" : MudDepth = CSng(Value)
                ' CInt also rounds half to even: 2.5 gives 2, 3.5 gives 4.
                Case "Rainfall (mm)", "Rainfall" : Rainfall = CInt(Value)
            End Select

            ' Only "Name" and "Animal Type" are held back. "Location Name" and any label the first
            ' Select did not recognise are still forwarded to each group's Edit_Value.
            Select Case Variable
                Case "Name", "Animal Type"
                Case Else 'cascade other non-name changes in the list to the cattle
                    If Cattle_Groups.Count > 0 Then
                        For i As Integer = 0 To Cattle_Groups.Count - 1
                            Cattle_Groups(i).Edit_Value(Variable, Value)
                        Next
                    End If
            End Select

            Return "OK"
        Catch e As Exception
            Throw New ApplicationException(e.Message)
        End Try
    End Function
    ''' <summary>
    ''' Now.Month - 1 gives a 0–11 index, so template arrays need at least 12 entries; January wraps
    ''' its previous month to index 11. For example, March gives MonthIdx 2 and PrevMonthIdx 1.
    ''' </summary>
    Public Sub Apply_Environmental_Data_Template(ByVal MET As clsMonthly_ENV_Template)
        'get current month and last month
        Dim MonthIdx As Integer = Now.Month - 1
        Dim PrevMonthIdx As Integer
        If MonthIdx = 0 Then PrevMonthIdx = 11 Else PrevMonthIdx = MonthIdx - 1
        With MET
            Temp = .Temp(MonthIdx)
            Prev_Temp = .Temp(PrevMonthIdx)
            RH = .RH(MonthIdx)
            Prev_RH = .RH(PrevMonthIdx)
            Wind = .Wind(MonthIdx)
            Prev_Wind = .Wind(PrevMonthIdx)
            HrsInSun = .HrsInSun(MonthIdx)
            Prev_HrsInSun = .HrsInSun(PrevMonthIdx)
            StormExposure = .StormExposure(MonthIdx)
            ' The template gives a flag here, not a temperature: True sets 10 °C and False sets 21
            ' °C.
            If .MinNightTemp(MonthIdx) = True Then MinNightTemp = 10 Else MinNightTemp = 21
            ' Mud depth takes the current month only; Rainfall, DaysInCycle and the activity
            ' fields are left untouched, and none of these changes reach the groups.
            MudDepth = .MudDepth(MonthIdx)
        End With

    End Sub
    ''' <summary>
    ''' Unlike the environmental template, there are no previous-month values here, and MudDepth and
    ''' Rainfall are not touched; the groups are not updated either.
    ''' </summary>
    Public Sub Apply_Activity_Data_Template(ByVal ACT As clsMonthly_ACT_Template)
        Dim MonthIdx As Integer = Now.Month - 1
        With ACT
            HrsStanding = .HrsStanding(MonthIdx)
            NumPositionChanges = .NumPositionChanges(MonthIdx)
            FlatDistance = .FlatDistance(MonthIdx)
            SlopedDistance = .SlopedDistance(MonthIdx)

        End With
    End Sub
    'Group related definitions
    Public Function Cattle(ByVal CattleName As String) As Cattle_Group  'Gets named group from the list
        ' Returns the stored instance itself, so changes to it affect this site's group; Nothing
        ' means no group has that exact name.
        If Cattle_Groups.Count > 0 Then
            For i As Integer = 0 To Cattle_Groups.Count - 1
                If Cattle_Groups(i).Name = CattleName Then Return Cattle_Groups(i)
            Next
        End If
        Return Nothing 'Flags that name was not found on the list
    End Function
    Public Function Cattle_Names() As List(Of String)
        ' Names come back in list order; with no groups the result is an empty list, never
        ' Nothing.
        Cattle_Names = New List(Of String)
        If Cattle_Groups.Count > 0 Then
            For i As Integer = 0 To Cattle_Groups.Count - 1
                Cattle_Names.Add(Cattle_Groups(i).Name)
            Next
        End If
    End Function
    ''' <summary>
    ''' Same exact-name test as Group_Name_Present; either can be used.
    ''' </summary>
    Public Function Contains_Cattle(ByVal CattleName As String) As Boolean
        If Cattle_Groups.Count > 0 Then
            For i As Integer = 0 To Cattle_Groups.Count - 1
                If Cattle_Groups(i).Name = CattleName Then Return True
            Next
        End If
        Return False
    End Function
    ''' <summary>
    ''' Stores the caller's instance as is, without checking for a duplicate name or setting its
    ''' Location.
    ''' </summary>
    Public Sub Add_Group(ByVal C As Cattle_Group)
        Cattle_Groups.Add(C)
    End Sub
    ''' <summary>
    ''' Wraps the clsCattle in a new Cattle_Group; Location is not set here either.
    ''' </summary>
    Public Sub Add_Group(ByVal C As clsCattle)
        Cattle_Groups.Add(New Cattle_Group(C, "", ""))
    End Sub
    ''' <summary>
    ''' Removes only the first group with that name.
    ''' </summary>
    Public Sub Remove_Group(ByVal cattleName As String)
        If Cattle_Groups.Count > 0 Then
            For i As Integer = 0 To Cattle_Groups.Count - 1
                If Cattle_Groups(i).Name = cattleName Then
                    Cattle_Groups.RemoveAt(i)
                    ' Leaving straight after RemoveAt matters: the loop bound was fixed before
                    ' removal, so continuing would shift later indexes and could run past the
                    ' shortened list.
                    Exit Sub
                End If
            Next
        End If
    End Sub
    Public Sub Replace_All_Groups(ByVal Grps As List(Of Cattle_Group))
        ' The caller's list is not kept; each entry is rebuilt as a new Cattle_Group whose
        ' Location is set to this site's current Name. Passing Nothing throws at Grps.Count.
        Cattle_Groups = New List(Of Cattle_Group)
        If Grps.Count > 0 Then
            For i As Integer = 0 To Grps.Count - 1
                Dim G As Cattle_Group = New Cattle_Group(Grps(i), "", "")
                G.Location = Me.Name 'Set the location
                Cattle_Groups.Add(G)
            Next
        End If
    End Sub
    Public Function Group_Name_Present(ByVal Name As String) As Boolean
        If Cattle_Groups.Count > 0 Then
            For i As Integer = 0 To Cattle_Groups.Count - 1
                If Cattle_Groups(i).Name = Name Then Return True
            Next
        End If
        Return False
    End Function
    ''' <summary>
    ''' Renames only the first match and does nothing if curName is absent; the group's Location is
    ''' unchanged.
    ''' </summary>
    Public Sub Rename_Group(ByVal curName As String, ByVal newName As String)
        If Cattle_Groups.Count > 0 Then
            For i As Integer = 0 To Cattle_Groups.Count - 1
                If Cattle_Groups(i).Name = curName Then Cattle_Groups(i).Name = newName : Exit Sub
            Next
        End If
        Exit Sub
    End Sub
    ''' <summary>
    ''' Unlike Cattle, this returns a new Cattle_Group built from the match rather than the instance
    ''' held in the list.
    ''' </summary>
    Public Function Get_Group(ByVal Name As String) As Cattle_Group
        If Cattle_Groups.Count > 0 Then
            For i As Integer = 0 To Cattle_Groups.Count - 1
                If Cattle_Groups(i).Name = Name Then Return New Cattle_Group(Cattle_Groups(i), "", "")
            Next
        End If
        Return Nothing
    End Function
    ''' <summary>
    ''' Does not stop at the first match, so every group sharing the name is edited. Each one then
    ''' recalculates its target weights and gain.
    ''' </summary>
    Public Sub Edit_Cattle_Value(ByVal Name As String, ByVal Variable As String, ByVal Value As Object)
        If Cattle_Groups.Count > 0 Then
            For i As Integer = 0 To Cattle_Groups.Count - 1
                If Cattle_Groups(i).Name = Name Then
                    Cattle_Groups(i).Edit_Value(Variable, Value)
                    Cattle_Groups(i).TargetWeightsAndGain() 'Recalc TW and TDG since TBW might have changed
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Like Edit_Cattle_Value it edits every group with the name, but it does not call
    ''' TargetWeightsAndGain afterwards.
    ''' </summary>
    Public Sub Edit_Cattle_Multiple_Values(ByVal CattleName As String, ByVal Values As Hashtable)
        If Cattle_Groups.Count > 0 Then
            For i As Integer = 0 To Cattle_Groups.Count - 1
                If Cattle_Groups(i).Name = CattleName Then
                    Cattle_Groups(i).Edit_Mulitple_Cattle_Values(Values)
                End If
            Next
        End If
    End Sub
End Class

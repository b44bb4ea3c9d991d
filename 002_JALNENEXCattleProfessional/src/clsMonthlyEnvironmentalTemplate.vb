''' <summary>
''' Stores twelve months of environmental and activity values for a named template. The values are
''' temperature, humidity, wind and sun hours, each paired with a previous-month value, plus storm
''' and night-temperature flags, standing hours, position changes, walking distances and mud depth.
''' The constructors and Initialize_Data fill every month with one value per field, or copy them
''' from another template. Edit_Value then changes one field for one month, using the UI label of
''' that field.
''' </summary>
<Serializable()>
Public Class clsMonthlyEnvironmentalTemplate
    Public Name As String
    ''' <summary>
    ''' These arrays declared with (12) have 13 elements. Every loop here fills only indices 0 to
    ''' 11, so element 12 keeps its default value.
    ''' </summary>
    Public Temp(12) As Single
    Public Prev_Temp(12) As Single
    Public RH(12) As Single
    Public Prev_RH(12) As Single
    Public Wind(12) As Single
    Public Prev_Wind(12) As Single
    Public HrsInSun(12) As Single
    Public Prev_HrsInSun(12) As Single
    Public StormExposure(12) As Boolean
    Public MinNightTemp(12) As Boolean
    Public HrsStanding(12) As Single
    Public NumPositionChanges(12) As Integer
    Public FlatDistance(12) As Single
    Public SlopedDistance(12) As Single
    Public MudDepth(12) As Single

    Public Sub New(ByVal Name As String)
        Me.Name = Name
        ' The same values go to every month: 20 for both temperatures, 50 for both humidities,
        ' wind 1 and previous wind 10, zero sun hours, both flags False, 12 standing hours, 9
        ' position changes, flat distance 300, sloped distance 1 and mud depth 0.
        Initialize_Data(20, 20, 50, 50, 1, 10, 0, 0, False, False, 12, 9, 300, 1, 0)
    End Sub
    Public Sub New(ByVal Name As String, ByVal Temp As Single, ByVal Prev_Temp As Single, ByVal RH As Single, ByVal Prev_RH As Single, ByVal Wind As Single, ByVal Prev_Wind As Single, ByVal HrsInSun As Single, ByVal Prev_HrsInSun As Single, ByVal StormExposure As Boolean, ByVal MinNightTemp As Boolean, ByVal HrsStanding As Single, ByVal NumPositionChanges As Integer, ByVal FlatDistance As Single, ByVal SlopedDistance As Single, ByVal MudDepth As Single)
        Me.Name = Name

        For i = 0 To 11
            Me.Temp(i) = Temp
            Me.Prev_Temp(i) = Prev_Temp
            Me.RH(i) = RH
            Me.Prev_RH(i) = Prev_RH
            Me.Wind(i) = Wind
            Me.Prev_Wind(i) = Prev_Wind
            Me.HrsInSun(i) = HrsInSun
            Me.Prev_HrsInSun(i) = Prev_HrsInSun
            Me.StormExposure(i) = StormExposure
            Me.MinNightTemp(i) = MinNightTemp
            Me.HrsStanding(i) = HrsStanding
            Me.NumPositionChanges(i) = NumPositionChanges
            Me.FlatDistance(i) = FlatDistance
            Me.SlopedDistance(i) = SlopedDistance
            Me.MudDepth(i) = MudDepth
        Next
    End Sub
    ''' <summary>
    ''' An empty newName keeps the source template's name. The copy covers only months 0 to 11.
    ''' </summary>
    Public Sub New(ByVal MET As clsMonthlyEnvironmentalTemplate, Optional ByVal newName As String = "")
        If newName <> "" Then
            Me.Name = newName
        Else
            Me.Name = MET.Name
        End If
        With MET
            For i = 0 To 11
                Me.Temp(i) = .Temp(i)
                Me.Prev_Temp(i) = .Prev_Temp(i)
                Me.RH(i) = .RH(i)
                Me.Prev_RH(i) = .Prev_RH(i)
                Me.Wind(i) = .Wind(i)
                Me.Prev_Wind(i) = .Prev_Wind(i)
                Me.HrsInSun(i) = .HrsInSun(i)
                Me.Prev_HrsInSun(i) = .Prev_HrsInSun(i)
                Me.StormExposure(i) = .StormExposure(i)
                Me.MinNightTemp(i) = .MinNightTemp(i)
                Me.HrsStanding(i) = .HrsStanding(i)
                Me.NumPositionChanges(i) = .NumPositionChanges(i)
                Me.FlatDistance(i) = .FlatDistance(i)
                Me.SlopedDistance(i) = .SlopedDistance(i)
                Me.MudDepth(i) = .MudDepth(i)
            Next
        End With
    End Sub

    ''' <summary>
    ''' Every month gets the same value for each field, so any earlier month-by-month edits are
    ''' overwritten.
    ''' </summary>
    Public Sub Initialize_Data(ByVal Temp As Single, ByVal Prev_Temp As Single, ByVal RH As Single, ByVal Prev_RH As Single, ByVal Wind As Single, ByVal Prev_Wind As Single, ByVal HrsInSun As Single, ByVal Prev_HrsInSun As Single, ByVal StormExposure As Boolean, ByVal MinNightTemp As Boolean, ByVal HrsStanding As Single, ByVal NumPositionChanges As Integer, ByVal FlatDistance As Single, ByVal SlopedDistance As Single, ByVal MudDepth As Single)
        For i = 0 To 11
            Me.Temp(i) = Temp
            Me.Prev_Temp(i) = Prev_Temp
            Me.RH(i) = RH
            Me.Prev_RH(i) = Prev_RH
            Me.Wind(i) = Wind
            Me.Prev_Wind(i) = Prev_Wind
            Me.HrsInSun(i) = HrsInSun
            Me.Prev_HrsInSun(i) = Prev_HrsInSun
            Me.StormExposure(i) = StormExposure
            Me.MinNightTemp(i) = MinNightTemp
            Me.HrsStanding(i) = HrsStanding
            Me.NumPositionChanges(i) = NumPositionChanges
            Me.FlatDistance(i) = FlatDistance
            Me.SlopedDistance(i) = SlopedDistance
            Me.MudDepth(i) = MudDepth
        Next
    End Sub

    ''' <summary>
    ''' Month is a zero-based index. The previous month wraps from 0 to 11, so an edit to the first
    ''' month also reaches the last month's Prev_ field.
    ''' </summary>
    Public Sub Edit_Value(ByVal Variable As String, ByVal Month As Integer, ByVal newValue As Object)
        Dim PrevMonth As Integer = Month - 1
        If PrevMonth < 0 Then
            PrevMonth = 11
        End If
        Select Case Variable
            ' Setting a current value for a month also writes it into the Prev_ array at
            ' PrevMonth. For example, Temp for Month 3 sets both Temp(3) and Prev_Temp(2). Only
            ' temperature, humidity, wind and sun hours are mirrored this way, and the Prev_
            ' labels write only their own month.
            Case "Temp"
                Me.Temp(Month) = CSng(newValue)
                Me.Prev_Temp(PrevMonth) = CSng(newValue)
            Case "Prev Temp"
                Me.Prev_Temp(Month) = CSng(newValue)
            Case "Relative Humidity (%)"
                Me.RH(Month) = CSng(newValue)
                Me.Prev_RH(PrevMonth) = CSng(newValue)
            Case "Previous Relative Humidity (%)"
                Me.Prev_RH(Month) = CSng(newValue)
            Case "Wind Speed"
                Me.Wind(Month) = CSng(newValue)
                Me.Prev_Wind(PrevMonth) = CSng(newValue)
            Case "Prev Wind Speed"
                Me.Prev_Wind(Month) = CSng(newValue)
            Case "Hours in Sun"
                Me.HrsInSun(Month) = CSng(newValue)
                Me.Prev_HrsInSun(PrevMonth) = CSng(newValue)
            Case "Previous Hours in Sun"
                Me.Prev_HrsInSun(Month) = CSng(newValue)
            ' The flag and count fields go through CBool and CInt. A newValue that cannot be
            ' converted raises a cast error instead of being skipped.
            Case "Storm Exposure?"
                Me.StormExposure(Month) = CBool(newValue)
            Case "Night Temp"
                Me.MinNightTemp(Month) = CBool(newValue)
            Case "Hours Standing"
                Me.HrsStanding(Month) = CSng(newValue)
            Case "Number of Position Changes"
                Me.NumPositionChanges(Month) = CInt(newValue)
            Case "Flat Distance Walked"
                Me.FlatDistance(Month) = CSng(newValue)
            Case "Sloped Distance Walked"
                Me.SlopedDistance(Month) = CSng(newValue)
            ' A Variable string that matches none of these labels changes nothing, so the labels
            ' must match the caller's text exactly.
            Case "Mud Depth"
                Me.MudDepth(Month) = CSng(newValue)
        End Select
    End Sub

End Class

''' <summary>
''' Holds twelve monthly environmental values under a name. Temperature, relative humidity, wind and
''' hours in sun each have a matching Prev_ array, and there are also storm-exposure and
''' night-temperature flags and a mud depth. Constructors fill every month from one set of values or
''' copy another template month by month, and Edit_Value then changes single cells by a text label.
''' Editing a current value also writes the Prev_ array one month back, while each Prev_ array can
''' still be edited on its own. Arrays have slots 0 to 12, but fills and copies use only 0 to 11.
''' </summary>
<Serializable()> Public Class clsMonthly_ENV_Template
  Public Name As String
  Public Temp(12), Prev_Temp(12) As Single
  Public RH(12), Prev_RH(12) As Single
  Public Wind(12), Prev_Wind(12) As Single
  Public HrsInSun(12), Prev_HrsInSun(12) As Single
  Public StormExposure(12) As Boolean
  Public MinNightTemp(12) As Boolean
  Public MudDepth(12) As Single


  Public Sub New(ByVal Name As String)
    Me.Name = Name
    ' Defaults for each month: temperature 20 and previous temperature 20, humidity 50 and 50,
    ' wind 1, previous wind 10, sun hours 0 and 0, both flags False, mud depth 0.
    Initialize_Data(20, 20, 50, 50, 1, 10, 0, 0, False, False, 0)
  End Sub
  Public Sub New(ByVal Name As String, ByVal Temp As Single, ByVal Prev_Temp As Single, ByVal RH As Single, ByVal Prev_RH As Single, ByVal Wind As Single, ByVal Prev_Wind As Single,
                 ByVal HrsInSun As Single, ByVal Prev_HrsInSun As Single, ByVal StormExposure As Boolean, ByVal MinNightTemp As Boolean, ByVal MudDepth As Single)

    Me.Name = Name
    For c As Integer = 0 To 11
      Me.Temp(c) = Temp
      Me.Prev_Temp(c) = Prev_Temp
      Me.RH(c) = RH
      Me.Prev_RH(c) = Prev_RH
      Me.Wind(c) = Wind
      Me.Prev_Wind(c) = Prev_Wind
      Me.HrsInSun(c) = HrsInSun
      Me.Prev_HrsInSun(c) = Prev_HrsInSun
      Me.StormExposure(c) = StormExposure
      Me.MinNightTemp(c) = MinNightTemp
      Me.MudDepth(c) = MudDepth
    Next
  End Sub

  ''' <summary>
  ''' Copies all eleven arrays for months 0 to 11 into this instance's own arrays, so the copy and
  ''' MET don't share cells; an empty newName keeps MET's name.
  ''' </summary>
  Public Sub New(ByVal MET As clsMonthly_ENV_Template, Optional ByVal newName As String = "")
    If newName <> "" Then
      Name = newName
    Else
      Name = MET.Name
    End If
    With MET
      For c As Integer = 0 To 11
        Temp(c) = .Temp(c)
        Prev_Temp(c) = .Prev_Temp(c)
        RH(c) = .RH(c)
        Prev_RH(c) = .Prev_RH(c)
        Wind(c) = .Wind(c)
        Prev_Wind(c) = .Prev_Wind(c)
        HrsInSun(c) = .HrsInSun(c)
        Prev_HrsInSun(c) = .Prev_HrsInSun(c)
        StormExposure(c) = .StormExposure(c)
        MinNightTemp(c) = .MinNightTemp(c)
        MudDepth(c) = .MudDepth(c)
      Next
    End With
  End Sub

  ''' <summary>
  ''' Same copy, reading from a clsMonthlyEnvironmentalTemplate that must expose all eleven arrays
  ''' with at least 12 elements.
  ''' </summary>
  Public Sub New(ByVal MET As clsMonthlyEnvironmentalTemplate, Optional ByVal newName As String = "")
    If newName <> "" Then
      Name = newName
    Else
      Name = MET.Name
    End If
    With MET
      For c As Integer = 0 To 11
        Temp(c) = .Temp(c)
        Prev_Temp(c) = .Prev_Temp(c)
        RH(c) = .RH(c)
        Prev_RH(c) = .Prev_RH(c)
        Wind(c) = .Wind(c)
        Prev_Wind(c) = .Prev_Wind(c)
        HrsInSun(c) = .HrsInSun(c)
        Prev_HrsInSun(c) = .Prev_HrsInSun(c)
        StormExposure(c) = .StormExposure(c)
        MinNightTemp(c) = .MinNightTemp(c)
        MudDepth(c) = .MudDepth(c)
      Next
    End With
  End Sub

  Public Sub Initialize_Data(ByVal Temp As Single, ByVal Prev_Temp As Single, ByVal RH As Single, ByVal Prev_RH As Single, ByVal Wind As Single, ByVal Prev_Wind As Single,
    ByVal HrsInSun As Single, ByVal Prev_HrsInSun As Single, ByVal StormExposure As Boolean,
                             ByVal MinNightTemp As Boolean, ByVal MudDepth As Single)
    For c As Integer = 0 To 11
      Me.Temp(c) = Temp
      Me.Prev_Temp(c) = Prev_Temp
      Me.RH(c) = RH
      Me.Prev_RH(c) = Prev_RH
      Me.Wind(c) = Wind
      Me.Prev_Wind(c) = Prev_Wind
      Me.HrsInSun(c) = HrsInSun
      Me.Prev_HrsInSun(c) = Prev_HrsInSun
      Me.StormExposure(c) = StormExposure
      Me.MinNightTemp(c) = MinNightTemp
      Me.MudDepth(c) = MudDepth
    Next
  End Sub
  Public Sub Edit_Value(ByVal Variable As String, ByVal Month As Integer, ByVal newValue As Object)
    ' Month 0 wraps to 11, and any other Month uses Month - 1, so Month 12 also lands on 11.
    Dim PrevMonth As Integer = Month - 1 : If PrevMonth < 0 Then PrevMonth = 11
    Select Case Variable
      ' Example: editing Temp at Month 3 sets Temp(3) and Prev_Temp(2), and at Month 0 it sets
      ' Temp(0) and Prev_Temp(11). So Prev_Temp(m) ends up holding the Temp last set for the month
      ' after m.
      Case "Temp" : Temp(Month) = newValue : Prev_Temp(PrevMonth) = newValue
      ' Editing a Prev_ value on its own leaves the current-month array untouched, and a later
      ' edit of the next month's current value overwrites it.
      Case "Prev Temp" : Prev_Temp(Month) = newValue
      Case "Relative Humidity (%)" : RH(Month) = newValue : Prev_RH(PrevMonth) = newValue
      Case "Previous Relative Humidity (%)" : Prev_RH(Month) = newValue
      Case "Wind Speed" : Wind(Month) = newValue : Prev_Wind(PrevMonth) = newValue
      Case "Prev Wind Speed" : Prev_Wind(Month) = newValue
      Case "Hours in Sun" : HrsInSun(Month) = newValue : Prev_HrsInSun(PrevMonth) = newValue
      Case "Previous Hours in Sun" : Prev_HrsInSun(Month) = newValue
      ' These last three have no Prev_ pair. newValue must convert to Boolean for the two flags
      ' and to Single for mud depth, and a label that matches no case changes nothing.
      Case "Storm Exposure?" : StormExposure(Month) = newValue
      Case "Night Temp" : MinNightTemp(Month) = newValue
      Case "Mud Depth" : MudDepth(Month) = newValue

    End Select
  End Sub
End Class

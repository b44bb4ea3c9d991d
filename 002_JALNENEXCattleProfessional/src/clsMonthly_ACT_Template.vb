''' <summary>
''' Holds twelve monthly values for hours standing, position changes, flat distance and sloped
''' distance under a name. The constructors either fill every month from one set of values or copy
''' another template's months. Single cells can later be changed by a text label through Edit_Value,
''' or all four for one month through Edit_All_Values. Each array has slots 0 to 12, but every fill
''' and copy loop touches only 0 to 11, so slot 12 changes only through the two edit methods.
''' </summary>
<Serializable()> Public Class clsMonthly_ACT_Template
  Public Name As String
  Public HrsStanding(12) As Single
  Public NumPositionChanges(12) As Integer
  Public FlatDistance(12) As Single
  Public SlopedDistance(12) As Single
  Public Sub New(ByVal Name As String)
    Me.Name = Name
    ' Fills months 0 to 11 with 12 hours standing, 9 position changes, 300 flat distance and 1
    ' sloped distance; slot 12 keeps its zero default.
    Initialize_Data(12, 9, 300, 1)
  End Sub
  Public Sub New(ByVal Name As String, ByVal HrsStanding As Single, ByVal NumPositionChanges As Integer, ByVal FlatDistance As Single, ByVal SlopedDistance As Single)
    Me.Name = Name
    For c As Integer = 0 To 11
      Me.HrsStanding(c) = HrsStanding
      Me.NumPositionChanges(c) = NumPositionChanges
      Me.FlatDistance(c) = FlatDistance
      Me.SlopedDistance(c) = SlopedDistance
    Next
  End Sub

  ''' <summary>
  ''' Copies months 0 to 11 element by element into this instance's own arrays, so later edits to
  ''' the copy don't reach ACT; an empty newName keeps ACT's name.
  ''' </summary>
  Public Sub New(ByVal ACT As clsMonthly_ACT_Template, Optional ByVal newName As String = "")
    If newName <> "" Then
      Name = newName
    Else
      Name = ACT.Name
    End If
    With ACT
      For c As Integer = 0 To 11
        HrsStanding(c) = .HrsStanding(c)
        NumPositionChanges(c) = .NumPositionChanges(c)
        FlatDistance(c) = .FlatDistance(c)
        SlopedDistance(c) = .SlopedDistance(c)
      Next
    End With
  End Sub

  ''' <summary>
  ''' Same copy, but reads the four arrays from a clsMonthlyEnvironmentalTemplate, which must expose
  ''' them with at least 12 elements.
  ''' </summary>
  Public Sub New(ByVal ACT As clsMonthlyEnvironmentalTemplate, Optional ByVal newName As String = "")
    If newName <> "" Then
      Name = newName
    Else
      Name = ACT.Name
    End If
    With ACT
      For c As Integer = 0 To 11
        HrsStanding(c) = .HrsStanding(c)
        NumPositionChanges(c) = .NumPositionChanges(c)
        FlatDistance(c) = .FlatDistance(c)
        SlopedDistance(c) = .SlopedDistance(c)
      Next
    End With
  End Sub

  Public Sub Initialize_Data(ByVal HrsStanding As Single, ByVal NumPositionChanges As Integer, ByVal FlatDistance As Single, ByVal SlopedDistance As Single)
    For c As Integer = 0 To 11
      Me.HrsStanding(c) = HrsStanding
      Me.NumPositionChanges(c) = NumPositionChanges
      Me.FlatDistance(c) = FlatDistance
      Me.SlopedDistance(c) = SlopedDistance
    Next
  End Sub
  ''' <summary>
  ''' The label must match one of the four strings exactly, or nothing changes. newValue is
  ''' converted to the array's element type when assigned, so a non-numeric value throws, and a
  ''' Month outside 0 to 12 throws IndexOutOfRangeException.
  ''' </summary>
  Public Sub Edit_Value(ByVal Variable As String, ByVal Month As Integer, ByVal newValue As Object)
    Select Case Variable
      Case "Hours Standing" : HrsStanding(Month) = newValue
      Case "Number of Position Changes" : NumPositionChanges(Month) = newValue
      Case "Flat Distance Walked" : FlatDistance(Month) = newValue
      Case "Sloped Distance Walked" : SlopedDistance(Month) = newValue
    End Select
  End Sub
  ''' <summary>
  ''' HoursStanding is an Integer here, so a fractional value such as 7.5 can only be set through
  ''' Edit_Value.
  ''' </summary>
  Public Sub Edit_All_Values(ByVal Month As Integer, ByVal HoursStanding As Integer, ByVal NumPositionChanges As Integer, ByVal FlatDistance As Single, ByVal SlopedDistance As Single)
    Me.HrsStanding(Month) = HoursStanding
    Me.NumPositionChanges(Month) = NumPositionChanges
    Me.FlatDistance(Month) = FlatDistance
    Me.SlopedDistance(Month) = SlopedDistance
  End Sub
End Class

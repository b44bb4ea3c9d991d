' A serializable value type that holds one named ration output with its safe and ordinary lower
' and upper bounds, flags for optimization, visibility and warning, and a color for each side. Its
' copy constructor duplicates every field.
Option Strict On

' Used for the highlighting algorithm
<Serializable()> Public Structure RationOutput
    Public Output As String
    Public SafeMinVal As Single
    Public MinVal As Single
    Public MaxVal As Single
    Public SafeMaxVal As Single
    Public InOpt As Boolean
    Public Visible As Boolean
    Public MinColor As Integer
    Public MaxColor As Integer
    Public Warning As Boolean
    ''' <summary>
    ''' Me.New() first sets every field to its default, then each of the ten fields is copied from
    ''' existingRO.
    ''' </summary>
    Public Sub New(ByVal existingRO As RationOutput)
        Me.New()
        Me.Output = existingRO.Output
        Me.SafeMinVal = existingRO.SafeMinVal
        Me.MinVal = existingRO.MinVal
        Me.MaxVal = existingRO.MaxVal
        Me.SafeMaxVal = existingRO.SafeMaxVal
        Me.InOpt = existingRO.InOpt
        Me.Visible = existingRO.Visible
        Me.MinColor = existingRO.MinColor
        Me.MaxColor = existingRO.MaxColor
        Me.Warning = existingRO.Warning
    End Sub
End Structure

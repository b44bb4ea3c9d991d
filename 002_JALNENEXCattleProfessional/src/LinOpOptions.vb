''' <summary>
''' Holds bounds for a mix: feed entries carry a cost and min/max amounts that deselecting forces to
''' zero, nutrient entries keep bounds beside separate safe bounds, and constraint rows pair a
''' coefficient list with lower and upper right-hand sides.
''' </summary>
Public Structure linMixFC
    Public FeedID As String
    Public Cost As Double
    Public Min As Double
    Public Max As Double
    Public _Selected As Boolean
    ''' <summary>
    ''' Setting False zeroes Min and Max, so earlier bounds are lost. Setting True leaves them
    ''' unchanged. Writing _Selected directly skips this reset.
    ''' </summary>
    Public Property Selected As Boolean
        Set(value As Boolean)
            _Selected = value
            If Not value Then
                Min = 0
                Max = 0
            End If
        End Set
        Get
            Return _Selected
        End Get
    End Property
End Structure

Public Class MixOpt_NC
    Public Name As String
    Public Min, Max As Double
    Public SafeMin, SafeMax As Double
End Class
Public Class MixOpt_FC
    Public FeedID As String
    Public Cost As Double
    Public Min, Max As Double
    Public _Selected As Boolean
    ''' <summary>
    ''' Behaves as in linMixFC: deselecting zeroes both bounds.
    ''' </summary>
    Public Property Selected As Boolean
        Set(value As Boolean)
            _Selected = value
            If Not value Then
                Min = 0
                Max = 0
            End If
        End Set
        Get
            Return _Selected
        End Get
    End Property
End Class
Public Structure MixNutrientConstraint
    Public Name As String
    Public Coefs As List(Of Single)
    Public RHS_LB, RHS_UB As Single
    Public Sub New(Name As String)
        Me.Name = Name
        ' A structure's default parameterless form leaves Coefs as Nothing, so only this
        ' constructor gives an empty list.
        Me.Coefs = New List(Of Single)
        Me.RHS_LB = 0.0
        Me.RHS_UB = 0.0
    End Sub
End Structure

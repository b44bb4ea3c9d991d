Public Structure linNC
    Public Name As String    'Name of the Nutrient
    Public perMin As Double   'Min percentage of the ration in the total DM on a % DM basis
    Public perMax As Double   'Max percentage of the ration in the total DM on a % DM basis
    Public Base As Double    'The base amount of this nutrient that is delivered by the fixed feeds on a /head/day basis
    Public UseBase As Boolean    'Tell the program to use the fixed base amount
    Public minVal As Double    'A specific lower constraint in whatever units, if negative, use the percentage instead
    Public maxVal As Double    'A Specific upper constraint, if negative, use the percentage instead
    Public ReadOnly Property Min() As Double
        Get
            ' A minVal of zero is a real fixed bound; only a negative value falls back to
            ' perMin. With UseBase, perMin 12 and Base 10 give 1.2.
            If minVal < 0.0R Then
                If UseBase = True Then
                    Return (perMin / 100 * Base)
                Else
                    Return perMin
                End If
            Else
                Return minVal
            End If
        End Get
    End Property
    Public ReadOnly Property Max() As Double
        Get
            ' As with Min, only a negative maxVal falls back to perMax, scaled by Base when
            ' UseBase is set.
            If maxVal < 0R Then
                If UseBase = True Then
                    Return (perMax / 100 * Base)
                Else
                    Return perMax
                End If
            Else
                Return maxVal
            End If
        End Get
    End Property
End Structure
Public Structure linFC
    Public FeedID As String     'Feed ID
    Public Cost As Double     'Cost of this feed per unit
    Public CostFactor As Double     'Set to 2 when doing sensitivity analysis to test in/out status effect on price
    Public Min As Double     'Lower limit as % of total ration on a DM basis
    Public Max As Double     'Upper limit as % of total ration on a DM basis
    Public _Selected As Boolean    'This feed may be included in the optimal solution
    ''' <summary>
    ''' Since linFC is a structure, this setter changes only the copy it is called on.
    ''' </summary>
    Public Property Selected() As Boolean
        Get
            Return _Selected
        End Get
        Set(ByVal Value As Boolean)
            _Selected = Value
            ' Clearing the flag zeroes Min and Max, and setting it True again does not restore
            ' them. Writing _Selected directly skips this.
            If Value = False Then
                Min = 0
                Max = 0
            End If
        End Set
    End Property
End Structure
Public Structure NutrientConstraint
    ''' <summary>
    ''' Only this constructor creates Coefs, so a default instance leaves it Nothing.
    ''' </summary>
    Public Sub New(Name As String)
        Me.Name = Name
        Me.Coefs = New List(Of Single)()
        Me.RHS_LB = 0.0F
        Me.RHS_UB = 0.0F
    End Sub

    Public Name As String
    Public Coefs As List(Of Single)
    Public RHS_LB As Single
    Public RHS_UB As Single
End Structure

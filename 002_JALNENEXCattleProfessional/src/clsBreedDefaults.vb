''' <summary>
''' Holds one breed's default parameters as Single values plus a breed name, and guards each numeric
''' parameter with an inclusive MIN/MAX constant pair. Each validated setter compares the incoming
''' value against its pair. On a miss it builds a message in ErrorMsg and throws
''' ApplicationException before storing, so the old value survives a rejected assignment. Fields
''' start at zero, which is below the minimum of NEm, MilkFat, MilkProtein, Target_1st_Breeding and
''' HideThickness, so a fresh instance holds values those setters would refuse.
''' </summary>
Public Class clsBreedDefaults

#Region "Private Variables"

    Private _Breed As String
    Private _NEm As Single
    Private _BirthWt As Single
    Private _PeakMilk As Single
    Private _MilkFat As Single
    Private _MilkProtein As Single
    Private _Target_1st_Breeding As Single
    Private _HideThickness As Single

    Private _z As Single    'Variable Not Currently Used in Cattle Pro
    Private _r As Single    'Variable Not Currently Used in Cattle Pro

    ''' <summary>
    ''' Scratch text shared by all setters: each failure overwrites it completely, and it is read
    ''' only to build the exception text, never exposed.
    ''' </summary>
    Private ErrorMsg As String


    ''' <summary>
    ''' Limits are inclusive: a setter rejects only values strictly below MIN or strictly above MAX,
    ''' so NEm accepts 0.05 and 0.1 but throws for 0.049 or 0.11.
    ''' </summary>
    Private Const NEm_MIN As Single = 0.05
    Private Const NEm_MAX As Single = 0.1
    Private Const BirthWt_MIN As Single = 0.0
    Private Const BirthWt_MAX As Single = 100.0
    Private Const PeakMilk_MIN As Single = 0.0
    Private Const PeakMilk_MAX As Single = 50.0
    Private Const MilkFat_MIN As Single = 1.0
    Private Const MilkFat_MAX As Single = 10.0
    Private Const MilkProtein_MIN As Single = 1.0
    Private Const MilkProtein_MAX As Single = 10.0
    ''' <summary>
    ''' This is the narrowest range here: 0.6 is stored, 0.8 throws.
    ''' </summary>
    Private Const Target_1st_Breeding_MIN As Single = 0.5
    Private Const Target_1st_Breeding_MAX As Single = 0.75
    Private Const HideThickness_MIN As Single = 1.0
    Private Const HideThickness_MAX As Single = 3.0


#End Region

#Region "Properties"

    Public Property Breed() As String
        Get
            ' No range check, so any string, including Nothing, is stored as given.
            Breed = _Breed
        End Get
        Set(ByVal breedvalue As String)
            _Breed = breedvalue
        End Set
    End Property

    Public Property NEm() As Single
        Get
            Return _NEm
        End Get
        Set(ByVal NEmValue As Single)
            ' NaN fails both comparisons, so it passes this test and is stored; the same holds for
            ' every validated setter below.
            If NEmValue < NEm_MIN Or NEmValue > NEm_MAX Then
                ErrorMsg = "Invalid NEm Value" & vbNewLine
                ' The limits are joined with &, which formats a Single using the current culture,
                ' so under a comma-decimal culture the message shows 0,05.
                ErrorMsg &= "NEm must be between " & NEm_MIN & " and " & NEm_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            Else
                _NEm = NEmValue
            End If
        End Set
    End Property

    Public Property BirthWt() As Single
        Get
            Return _BirthWt
        End Get
        Set(ByVal BirthWtValue As Single)
            ' BirthWt_MIN is 0, so unlike most parameters here the zero a new instance starts with
            ' is itself valid; 100.5 throws.
            If BirthWtValue < BirthWt_MIN Or BirthWtValue > BirthWt_MAX Then
                ErrorMsg = "Invalid Birth Weight Value" & vbNewLine
                ErrorMsg &= "Birth Weight must be between " & BirthWt_MIN & " and " & BirthWt_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            Else
                _BirthWt = BirthWtValue
            End If
        End Set
    End Property

    Public Property PeakMilk() As Single
        Get
            Return _PeakMilk
        End Get
        Set(ByVal PeakMilkValue As Single)
            If PeakMilkValue < PeakMilk_MIN Or PeakMilkValue > PeakMilk_MAX Then
                ErrorMsg = "Invalid Peak Milk Value" & vbNewLine
                ErrorMsg &= "Peak Milk must be between " & PeakMilk_MIN & " and " & PeakMilk_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            Else
                _PeakMilk = PeakMilkValue
            End If
        End Set
    End Property

    Public Property MilkFat() As Single
        Get
            Return _MilkFat
        End Get
        Set(ByVal MilkFatValue As Single)
            ' A value of 0 throws here, so the zero default cannot be written back through this
            ' property; 4.0 is stored.
            If MilkFatValue < MilkFat_MIN Or MilkFatValue > MilkFat_MAX Then
                ErrorMsg = "Invalid Milk Fat Value" & vbNewLine
                ErrorMsg &= "Milk Fat must be between " & MilkFat_MIN & " and " & MilkFat_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            Else
                _MilkFat = MilkFatValue
            End If
        End Set
    End Property

    Public Property MilkProtein() As Single
        Get
            Return _MilkProtein
        End Get
        Set(ByVal MilkProteinValue As Single)
            If MilkProteinValue < MilkProtein_MIN Or MilkProteinValue > MilkProtein_MAX Then
                ErrorMsg = "Invalid Milk Protein Value" & vbNewLine
                ErrorMsg &= "Milk Protein must be between " & MilkProtein_MIN & " and " & MilkProtein_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            Else
                _MilkProtein = MilkProteinValue
            End If
        End Set
    End Property

    Public Property Target_1st_Breeding() As Single
        Get
            Return _Target_1st_Breeding
        End Get
        Set(ByVal Target_1st_BreedingValue As Single)
            If Target_1st_BreedingValue < Target_1st_Breeding_MIN Or Target_1st_BreedingValue > Target_1st_Breeding_MAX Then
                ErrorMsg = "Invalid Target 1st Breeding Value" & vbNewLine
                ErrorMsg &= "Target 1st Breeding must be between " & Target_1st_Breeding_MIN & " and " & Target_1st_Breeding_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            Else
                _Target_1st_Breeding = Target_1st_BreedingValue
            End If
        End Set
    End Property

    Public Property HideThickness() As Single
        Get
            Return _HideThickness
        End Get
        Set(ByVal HideThicknessValue As Single)
            ' Accepts 1.0 through 3.0; 3.5 throws and _HideThickness keeps its earlier value.
            If HideThicknessValue < HideThickness_MIN Or HideThicknessValue > HideThickness_MAX Then
                ErrorMsg = "Invalid Hide Thickness Value" & vbNewLine
                ErrorMsg &= "Hide Thickness must be between " & HideThickness_MIN & " and " & HideThickness_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            Else
                _HideThickness = HideThicknessValue
            End If
        End Set
    End Property

    ''' <summary>
    ''' Plain pass-through with no range check, unlike the other numeric properties; r below behaves
    ''' the same way.
    ''' </summary>
    Public Property z() As Single
        'Variable Not Currently Used in Cattle Pro
        Get
            Return _z
        End Get
        Set(ByVal zValue As Single)
            _z = zValue
        End Set
    End Property

    Public Property r() As Single
        'Variable Not Currently Used in Cattle Pro
        Get
            Return _r
        End Get
        Set(ByVal rValue As Single)
            _r = rValue
        End Set
    End Property

#End Region

End Class

' Computes daily requirements tied to wool growth from a species name, FBW, yearly clean wool
' (g/yr) and an amino acid profile. Inputs arrive through the constructors, Update or the
' properties, and Evaluate turns them into mineral, vitamin, NP and amino acid requirement fields
' read through read-only properties. Evaluate runs only when called directly or when Misc_Settings
' is set or appended. The constructors and Update do not call it, so requirements keep their last
' computed values, zero for a new object, until then. Only "Sheep" yields non-zero minerals, and
' only "Sheep" and "Goat" yield non-zero NP and amino acid requirements.
Option Explicit On

''' <summary>
''' Creates and stores data for wool production.
''' </summary>
''' <remarks>We do not offer to model feedeing to pregnant animals, lactating animals, or wool production. This is because we assume that a pyramid stocking scheme is used in a way that these animals do not really exist, and definitely should not exist in large populations in any given feedlot system.</remarks>
Public Class clsWool
    Private _Species As String 'Sheep or Goat
    Private _FBW As Single
    Private _CleanWool As Integer 'g/yr

    ''' <summary>
    ''' An upper bound of 10 gives eleven slots, indices 0 to 10; Evaluate reads indices 0 to 9 as
    ''' percentages of NP.
    ''' </summary>
    Private _AA_Wool(10) As Single '1=Met 2=Lys 3=Arg 4=Thr 5=Leu 6=Ile 7=Val 8=His 9=Phe 10=Trp

    Public Property Species() As String
        Get
            Return _Species
        End Get
        Set(ByVal value As String)
            _Species = value
        End Set
    End Property

    Public Property FBW() As Single
        Get
            Return _FBW
        End Get
        Set(ByVal value As Single)
            _FBW = value
        End Set
    End Property

    Public Property CleanWool() As Integer
        Get
            Return _CleanWool
        End Get
        Set(ByVal value As Integer)
            _CleanWool = value
        End Set
    End Property

    ''' <summary>
    ''' The getter hands out the internal array itself, so writes into it change this object. The
    ''' setter copies element by element from index 0; a source longer than eleven elements throws,
    ''' and a shorter one leaves the remaining slots unchanged.
    ''' </summary>
    Public Property AA_Wool() As Array
        Get
            Return _AA_Wool
        End Get
        Set(ByVal value As Array)
            For i As Integer = 0 To value.Length - 1
                _AA_Wool(i) = value(i)
            Next
        End Set
    End Property

    ''' <summary>
    ''' Indexed access to one slot; an index outside 0 to 10 throws.
    ''' </summary>
    Public Property AA_Wool(ByVal AA As Integer) As Single
        Get
            Return _AA_Wool(AA)
        End Get
        Set(ByVal value As Single)
            _AA_Wool(AA) = value
        End Set
    End Property


    ''' <summary>
    ''' [Default equals nothing] Containts any additional settings, in a string of xml format
    ''' </summary>
    ''' <remarks></remarks>
    Private _Misc_Settings As String
    ''' <summary>
    ''' [Default equals nothing] Containts any additional settings, in a string of xml format
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Misc_Settings() As String
        Get
            Return _Misc_Settings
        End Get
        Set(ByVal value As String)
            _Misc_Settings = value
            ' Recomputes all requirements so they match the current inputs.
            Evaluate()
        End Set
    End Property
    Public Sub Misc_Settings_Append(ByVal value As String)
        ' Concatenation treats Nothing as empty, so appending to unset settings gives " | value".
        _Misc_Settings &= " | " & value
        Evaluate()
    End Sub

    Private BadInputs As String = ""

    Public Sub New(ByVal Species As String,
             ByVal FBW As Single,
             ByVal CleanWool As Integer,
             ByVal AA_Wool() As Single,
                   ByVal Misc_Settings As String)

        BadInputs = ""

        Me.Species = Species
        Me.FBW = FBW
        Me.CleanWool = CleanWool
        ' An AA_Wool array longer than eleven elements throws, and Nothing throws at Length.
        For i = 0 To AA_Wool.Length - 1
            Me.AA_Wool(i) = AA_Wool(i)
        Next

        ' Written to the field, not the property, so Evaluate is not triggered; call Evaluate
        ' afterwards to fill the requirement values.
        _Misc_Settings = Misc_Settings

        ' When BadInputs is not empty, the heading is prefixed and the last two characters are cut
        ' before a line break, so "Species, " becomes the heading, then "Species" and a newline.
        If BadInputs <> "" Then
            BadInputs = "Incorrect Wool Inputs:  " & BadInputs
            BadInputs = Left(BadInputs, BadInputs.Length - 2) & vbNewLine
        End If
    End Sub

    ''' <summary>
    ''' Copies inputs only; computed requirements are not copied and read zero until Evaluate runs
    ''' on the copy.
    ''' </summary>
    Public Sub New(ByVal ExistingWool As clsWool)
        BadInputs = ""

        With ExistingWool
            Me._Species = .Species
            Me._FBW = .FBW
            Me._CleanWool = .CleanWool
            For i = 0 To .AA_Wool.Length - 1
                Me._AA_Wool(i) = .AA_Wool(i)
            Next

            _Misc_Settings = .Misc_Settings
        End With


        If BadInputs <> "" Then
            BadInputs = "Incorrect Wool Inputs:  " & BadInputs
            BadInputs = Left(BadInputs, BadInputs.Length - 2) & vbNewLine
        End If
    End Sub

    ''' <summary>
    ''' Changes species and clean wool without running Evaluate, so requirement values keep their
    ''' previous results until it is called.
    ''' </summary>
    Public Sub Update(ByVal Species As String, ByVal CleanWool As Integer)
        BadInputs = ""
        Me.Species = Species
        Me.CleanWool = CleanWool

        If BadInputs <> "" Then
            BadInputs = "Incorrect Wool Inputs:  " & BadInputs
            BadInputs = Left(BadInputs, BadInputs.Length - 2) & vbNewLine
        End If
    End Sub

#Region "Wool Requirements"
    Private _Ca_Req As Single
    Public ReadOnly Property Ca_Req() As Single
        Get
            Return _Ca_Req
        End Get
    End Property

    Private _P_Req As Single
    Public ReadOnly Property P_Req() As Single
        Get
            Return _P_Req
        End Get
    End Property

    Private _Mg_Req As Single
    Public ReadOnly Property Mg_Req() As Single
        Get
            Return _Mg_Req
        End Get
    End Property

    Private _K_Req As Single
    Public ReadOnly Property K_Req() As Single
        Get
            Return _K_Req
        End Get
    End Property

    Private _S_Req As Single
    Public ReadOnly Property S_Req() As Single
        Get
            Return _S_Req
        End Get
    End Property

    Private _Na_Req As Single
    Public ReadOnly Property Na_Req() As Single
        Get
            Return _Na_Req
        End Get
    End Property

    Private _Cl_Req As Single
    Public ReadOnly Property Cl_Req() As Single
        Get
            Return _Cl_Req
        End Get
    End Property

    Private _Fe_Req As Single
    Public ReadOnly Property Fe_Req() As Single
        Get
            Return _Fe_Req
        End Get
    End Property

    Private _Zn_Req As Single
    Public ReadOnly Property Zn_Req() As Single
        Get
            Return _Zn_Req
        End Get
    End Property

    Private _Cu_Req As Single
    Public ReadOnly Property Cu_Req() As Single
        Get
            Return _Cu_Req
        End Get
    End Property

    Private _Mn_Req As Single
    Public ReadOnly Property Mn_Req() As Single
        Get
            Return _Mn_Req
        End Get
    End Property

    Private _Se_Req As Single
    Public ReadOnly Property Se_Req() As Single
        Get
            Return _Se_Req
        End Get
    End Property

    Private _Co_Req As Single
    Public ReadOnly Property Co_Req() As Single
        Get
            Return _Co_Req
        End Get
    End Property

    Private _I_Req As Single
    Public ReadOnly Property I_Req() As Single
        Get
            Return _I_Req
        End Get
    End Property

    Private _VitA_Req As Single
    Public ReadOnly Property VitA_Req() As Single
        Get
            Return _VitA_Req
        End Get
    End Property

    Private _VitD_Req As Single
    Public ReadOnly Property VitD_Req() As Single
        Get
            Return _VitD_Req
        End Get
    End Property

    Private _VitE_Req As Single
    Public ReadOnly Property VitE_Req() As Single
        Get
            Return _VitE_Req
        End Get
    End Property
#End Region

#Region "Energy Requirements"
    Private _NP_Req As Single
    Public ReadOnly Property NP_Req() As Single
        Get
            Return _NP_Req
        End Get
    End Property
#End Region

#Region "AA Requirements"
    Private _NET_AA_Req(10) As Single '1=Met 2=Lys 3=Arg 4=Thr 5=Leu 6=Ile 7=Val 8=His 9=Phe 10=Trp
    Private _ABS_AA_Req(10) As Single '1=Met 2=Lys 3=Arg 4=Thr 5=Leu 6=Ile 7=Val 8=His 9=Phe 10=Trp
    ''' <summary>
    ''' X outside 0 to 10 throws, and values read zero until Evaluate has run.
    ''' </summary>
    Public ReadOnly Property NET_AA_Req(ByVal X As Integer) As Single
        Get
            Return _NET_AA_Req(X)
        End Get
    End Property

    Public ReadOnly Property ABS_AA_Req(ByVal X As Integer) As Single
        Get
            Return _ABS_AA_Req(X)
        End Get
    End Property
#End Region

    Public Sub Evaluate()
        ' Sets mineral and vitamin requirements. Every case except "Sheep" writes zero, and names
        ' not listed, such as "Goat", fall to Case Else.
        Select Case Me.Species
            Case "Cattle"
                'Mineral Requirements
                'Not yet defined
                _Ca_Req = 0
                _P_Req = 0
                _Mg_Req = 0
                _K_Req = 0
                _S_Req = 0
                _Na_Req = 0
                _Cl_Req = 0
                _Fe_Req = 0
                _Zn_Req = 0
                _Cu_Req = 0
                _Mn_Req = 0
                _Se_Req = 0
                _Co_Req = 0
                _I_Req = 0
                'Vitamin Req
                'Not yet defined
                _VitA_Req = 0
                _VitD_Req = 0
                _VitE_Req = 0
            Case "Sheep"
                'Mineral Requirements
                'From NRC 1985
                _Ca_Req = 0
                _P_Req = 0
                _Mg_Req = 0
                _K_Req = 0
                _S_Req = 0
                _Na_Req = 0
                _Cl_Req = 0
                ' Sheep values scale with yearly clean wool: CleanWool = 3650 gives Fe 0.3, Zn
                ' 1.15, Mn 0.025 and Se 0.0038. Cu divides by 1000, giving 0.0137 * 3.65, about
                ' 0.05.
                _Fe_Req = 30 * (_CleanWool / 365000) 'g/day
                _Zn_Req = 115 * (_CleanWool / 365000) 'g/day
                _Cu_Req = 0.0137 * (_CleanWool / 1000) 'g/day
                _Mn_Req = 2.5 * _CleanWool / 365000 'g/day
                _Se_Req = 0.38 * _CleanWool / 365000 'g/day
                _Co_Req = 0
                _I_Req = 0
                'Vitamin Req
                'Not yet defined
                _VitA_Req = 0
                _VitD_Req = 0
                _VitE_Req = 0
            Case Else 'Doesn't equal sheep or cattle
                'Mineral Requirements
                _Ca_Req = 0
                _P_Req = 0
                _Mg_Req = 0
                _K_Req = 0
                _S_Req = 0
                _Na_Req = 0
                _Cl_Req = 0
                _Fe_Req = 0
                _Zn_Req = 0
                _Cu_Req = 0
                _Mn_Req = 0
                _Se_Req = 0
                _Co_Req = 0
                _I_Req = 0
                'Vitamin Req
                'Not yet defined
                _VitA_Req = 0
                _VitD_Req = 0
                _VitE_Req = 0
        End Select

        ' This second pass sets NP apart from the first, so "Goat" gets NP here despite zero
        ' minerals, and "Cattle" gets zero.
        Select Case Species
            Case "Sheep"
                Dim Wool_MaxDensityCorrectionFactor As Single = 0.6 'g/cm3
                ' CleanWool = 3650 gives 3650 / (0.6 * 365), about 16.67.
                _NP_Req = _CleanWool / (Wool_MaxDensityCorrectionFactor * 365)
            ' Depends only on FBW, not on CleanWool: FBW = 16 gives 0.1125 * 16^0.75 = 0.1125 * 8
            ' = 0.9.
            Case "Goat"
                'From Hoffman, Fowler and Kie 2007
                'MEm=0.1125*FBW^0.75
                _NP_Req = 0.1125 * _FBW ^ 0.75 'Mcal/unit time
            Case Else
                _NP_Req = 0
        End Select

        'Amino Acid Requirements
        For i As Integer = 0 To 10 - 1
            ' NET is NP times the profile percentage, and ABS divides NET by 0.6. NP 16.67 with
            ' AA_Wool(0) = 6 gives NET 1.0 and ABS about 1.67. Index 10 of both arrays is never
            ' written here and stays 0.
            _NET_AA_Req(i) = _NP_Req * (_AA_Wool(i) / 100)
            _ABS_AA_Req(i) = _NET_AA_Req(i) / 0.6
        Next
    End Sub
End Class

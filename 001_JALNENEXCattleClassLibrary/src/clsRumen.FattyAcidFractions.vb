' Holds clsRumen's fatty acid input tables, keyed by string, and range-checks values as they are
' assigned. Each fatty acid has two properties over the same private Hashtable: an indexed Single
' form that reads or writes one key, and a table form that swaps in a whole table. Both check
' values against that acid's _MIN and _MAX limits, which are themselves accepted. Each failure
' adds a message to the shared BadInputs string rather than raising an error. An indexed set drops
' only the bad value; a table set drops the whole incoming table if any entry fails.
Imports System
Partial Public Class clsRumen

#Region "   Properties"

    '*** VFA ***'
    'INPUT (ALL) '
#End Region 'Properties 

    ' Fatty acids (may not sum to exactly 100).  All VFA, Lactate are mmol/l rumen fluid, everything else can be in any units 
    ' FreeFA = Intracellular and extracellular FFA from Kalscheur et al 1999 J Anim Sci 77:2133; (g/100 g TFA)
    ' TFA = Intracellular and extracellular TFA Kalscheur et al 1999 J Anim Sci 77:2133; (g/100 g DM)
    Public Property IntTFA() As Hashtable
        Get
            ' Returns the stored table itself rather than a copy, so edits made through it reach
            ' the class without passing the range checks in the setter.
            Return _IntTFA
        End Get
        Set(ByVal Value As Hashtable)
            ' OK stays True only if every entry is in range, so one bad entry keeps the whole
            ' incoming table out.
            Dim OK As Boolean = True
            ' The loop keeps going after the first failure, so one assignment can add several
            ' messages to BadInputs. An empty table never enters the loop and is accepted as
            ' empty.
            For Each pKey As String In Value.Keys
                If Value.Item(pKey) < IntTFA_MIN Then
                    ' Each message has the form Name(key) = value (Minimum Value = limit) and ends
                    ' with ", ". Callers that show BadInputs get a comma-separated list with a
                    ' trailing separator.
                    BadInputs &= "IntTFA(" & pKey & ") = " & Value.Item(pKey) & " (Minimum Value = " & IntTFA_MIN & "), "
                    OK = False
                ElseIf Value.Item(pKey) > IntTFA_MAX Then
                    BadInputs &= "IntTFA(" & pKey & ") = " & Value.Item(pKey) & " (Maximum Value = " & IntTFA_MAX & "), "
                    OK = False
                End If
            Next pKey
            ' Hashtable.Clone is a shallow copy, so later changes to the caller's table do not
            ' reach the stored one. When OK is False the previous table is kept unchanged.
            If OK Then _IntTFA = Value.Clone
        End Set
    End Property
    ''' <summary>
    ''' Indexed form: X picks one entry in _FA_C12_0, so a single value can be read or changed
    ''' without replacing the table.
    ''' </summary>
    Public Property FA_C12_0(ByVal X As String) As Single
        'default in Warnaars & LopezNobOtero 1977 J Dairy Res 44:193-207
        Get
            ' A key that is not in the table gives Nothing from the Hashtable, which becomes 0
            ' when converted to Single.
            Return _FA_C12_0.Item(X)
        End Get
        Set(ByVal Value As Single)
            ' Below-minimum is tested first. A value equal to FA_C12_0_MIN or FA_C12_0_MAX matches
            ' neither Case Is test, so it is stored.
            Select Case Value
                Case Is < FA_C12_0_MIN
                    BadInputs &= "FA_C12_0(" & X & ") = " & Value & " (Minimum Value = " & FA_C12_0_MIN & "), "
                Case Is > FA_C12_0_MAX
                    BadInputs &= "FA_C12_0(" & X & ") = " & Value & " (Maximum Value = " & FA_C12_0_MAX & "), "
                Case Else
                    ' Setting through the Hashtable indexer adds X if it is new and overwrites it
                    ' otherwise. An out-of-range value leaves any existing entry for X as it was.
                    _FA_C12_0.Item(X) = Value
            End Select
        End Set
    End Property
    ''' <summary>
    ''' Table form shares _FA_C12_0 with the indexed property above, so a value set here can be read
    ''' back one key at a time there.
    ''' </summary>
    Public Property FA_C12_0() As Hashtable
        'default in Warnaars & LopezNobOtero 1977 J Dairy Res 44:193-207
        Get
            Return _FA_C12_0
        End Get
        Set(ByVal Value As Hashtable)
            Dim OK As Boolean = True
            ' Values are checked one at a time; nothing here checks how the different acids'
            ' tables add up across a key.
            For Each pKey As String In Value.Keys
                If Value.Item(pKey) < FA_C12_0_MIN Then
                    BadInputs &= "FA_C12_0(" & pKey & ") = " & Value.Item(pKey) & " (Minimum Value = " & FA_C12_0_MIN & "), "
                    OK = False
                ElseIf Value.Item(pKey) > FA_C12_0_MAX Then
                    BadInputs &= "FA_C12_0(" & pKey & ") = " & Value.Item(pKey) & " (Maximum Value = " & FA_C12_0_MAX & "), "
                    OK = False
                End If
            Next pKey
            ' Example: if the incoming table has key "A" in range and key "B" above FA_C12_0_MAX,
            ' one message for B is added and neither A nor B is stored.
            If OK Then _FA_C12_0 = Value.Clone
        End Set
    End Property

    ''' <summary>
    ''' Same pattern as FA_C12_0, over _FA_C14_0 and the FA_C14_0_MIN/FA_C14_0_MAX limits.
    ''' </summary>
    Public Property FA_C14_0(ByVal X As String) As Single
        'default in Warnaars & LopezNobOtero 1977 J Dairy Res 44:193-207
        Get
            Return _FA_C14_0.Item(X)
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < FA_C14_0_MIN
                    BadInputs &= "FA_C14_0(" & X & ") = " & Value & " (Minimum Value = " & FA_C14_0_MIN & "), "
                Case Is > FA_C14_0_MAX
                    BadInputs &= "FA_C14_0(" & X & ") = " & Value & " (Maximum Value = " & FA_C14_0_MAX & "), "
                Case Else
                    _FA_C14_0.Item(X) = Value
            End Select
        End Set
    End Property
    ''' <summary>
    ''' Replaces the table read by the indexed FA_C14_0 property only when all values pass.
    ''' </summary>
    Public Property FA_C14_0() As Hashtable
        'default in Warnaars & LopezNobOtero 1977 J Dairy Res 44:193-207
        Get
            Return _FA_C14_0
        End Get
        Set(ByVal Value As Hashtable)
            Dim OK As Boolean = True
            For Each pKey As String In Value.Keys
                If Value.Item(pKey) < FA_C14_0_MIN Then
                    BadInputs &= "FA_C14_0(" & pKey & ") = " & Value.Item(pKey) & " (Minimum Value = " & FA_C14_0_MIN & "), "
                    OK = False
                ElseIf Value.Item(pKey) > FA_C14_0_MAX Then
                    BadInputs &= "FA_C14_0(" & pKey & ") = " & Value.Item(pKey) & " (Maximum Value = " & FA_C14_0_MAX & "), "
                    OK = False
                End If
            Next pKey
            ' On success the stored table is a shallow copy, so keys added later to the caller's
            ' table do not appear here.
            If OK Then _FA_C14_0 = Value.Clone
        End Set
    End Property

    ''' <summary>
    ''' Reads or writes one key of _FA_C16_0. A rejected value is reported in BadInputs and never
    ''' stored.
    ''' </summary>
    Public Property FA_C16_0(ByVal X As String) As Single
        'default in Warnaars & LopezNobOtero 1977 J Dairy Res 44:193-207
        Get
            Return _FA_C16_0.Item(X)
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < FA_C16_0_MIN
                    BadInputs &= "FA_C16_0(" & X & ") = " & Value & " (Minimum Value = " & FA_C16_0_MIN & "), "
                Case Is > FA_C16_0_MAX
                    BadInputs &= "FA_C16_0(" & X & ") = " & Value & " (Maximum Value = " & FA_C16_0_MAX & "), "
                Case Else
                    _FA_C16_0.Item(X) = Value
            End Select
        End Set
    End Property
    ''' <summary>
    ''' Whole-table access to _FA_C16_0, checked against FA_C16_0_MIN and FA_C16_0_MAX.
    ''' </summary>
    Public Property FA_C16_0() As Hashtable
        'default in Warnaars & LopezNobOtero 1977 J Dairy Res 44:193-207
        Get
            Return _FA_C16_0
        End Get
        Set(ByVal Value As Hashtable)
            Dim OK As Boolean = True
            For Each pKey As String In Value.Keys
                If Value.Item(pKey) < FA_C16_0_MIN Then
                    BadInputs &= "FA_C16_0(" & pKey & ") = " & Value.Item(pKey) & " (Minimum Value = " & FA_C16_0_MIN & "), "
                    OK = False
                ElseIf Value.Item(pKey) > FA_C16_0_MAX Then
                    BadInputs &= "FA_C16_0(" & pKey & ") = " & Value.Item(pKey) & " (Maximum Value = " & FA_C16_0_MAX & "), "
                    OK = False
                End If
            Next pKey
            If OK Then _FA_C16_0 = Value.Clone
        End Set
    End Property

    ''' <summary>
    ''' Indexed access to _FA_C16_1. Bounds are inclusive: a value equal to either limit is
    ''' accepted.
    ''' </summary>
    Public Property FA_C16_1(ByVal X As String) As Single
        'default in Warnaars & LopezNobOtero 1977 J Dairy Res 44:193-207
        Get
            Return _FA_C16_1.Item(X)
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < FA_C16_1_MIN
                    BadInputs &= "FA_C16_1(" & X & ") = " & Value & " (Minimum Value = " & FA_C16_1_MIN & "), "
                Case Is > FA_C16_1_MAX
                    BadInputs &= "FA_C16_1(" & X & ") = " & Value & " (Maximum Value = " & FA_C16_1_MAX & "), "
                Case Else
                    _FA_C16_1.Item(X) = Value
            End Select
        End Set
    End Property
    ''' <summary>
    ''' Replaces _FA_C16_1 only if no entry in the incoming table falls outside
    ''' FA_C16_1_MIN..FA_C16_1_MAX.
    ''' </summary>
    Public Property FA_C16_1() As Hashtable
        'default in Warnaars & LopezNobOtero 1977 J Dairy Res 44:193-207
        Get
            Return _FA_C16_1
        End Get
        Set(ByVal Value As Hashtable)
            Dim OK As Boolean = True
            For Each pKey As String In Value.Keys
                If Value.Item(pKey) < FA_C16_1_MIN Then
                    BadInputs &= "FA_C16_1(" & pKey & ") = " & Value.Item(pKey) & " (Minimum Value = " & FA_C16_1_MIN & "), "
                    OK = False
                ElseIf Value.Item(pKey) > FA_C16_1_MAX Then
                    BadInputs &= "FA_C16_1(" & pKey & ") = " & Value.Item(pKey) & " (Maximum Value = " & FA_C16_1_MAX & "), "
                    OK = False
                End If
            Next pKey
            If OK Then _FA_C16_1 = Value.Clone
        End Set
    End Property

    ''' <summary>
    ''' Indexed access to _FA_C18_0 with the same check-then-store behavior as the other acids.
    ''' </summary>
    Public Property FA_C18_0(ByVal X As String) As Single
        'default in Warnaars & LopezNobOtero 1977 J Dairy Res 44:193-207
        Get
            Return _FA_C18_0.Item(X)
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < FA_C18_0_MIN
                    BadInputs &= "FA_C18_0(" & X & ") = " & Value & " (Minimum Value = " & FA_C18_0_MIN & "), "
                Case Is > FA_C18_0_MAX
                    BadInputs &= "FA_C18_0(" & X & ") = " & Value & " (Maximum Value = " & FA_C18_0_MAX & "), "
                Case Else
                    _FA_C18_0.Item(X) = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Whole-table access to _FA_C18_0. A failed assignment leaves the earlier table in place, so a
    ''' value read afterwards may come from that earlier table.
    ''' </summary>
    Public Property FA_C18_0() As Hashtable
        'default in Warnaars & LopezNobOtero 1977 J Dairy Res 44:193-207
        Get
            Return _FA_C18_0
        End Get
        Set(ByVal Value As Hashtable)
            Dim OK As Boolean = True
            For Each pKey As String In Value.Keys
                If Value.Item(pKey) < FA_C18_0_MIN Then
                    BadInputs &= "FA_C18_0(" & pKey & ") = " & Value.Item(pKey) & " (Minimum Value = " & FA_C18_0_MIN & "), "
                    OK = False
                ElseIf Value.Item(pKey) > FA_C18_0_MAX Then
                    BadInputs &= "FA_C18_0(" & pKey & ") = " & Value.Item(pKey) & " (Maximum Value = " & FA_C18_0_MAX & "), "
                    OK = False
                End If
            Next pKey
            If OK Then _FA_C18_0 = Value.Clone
        End Set
    End Property

    ''' <summary>
    ''' The trans and cis forms of C18_1 have separate tables and separate limits, so each is
    ''' checked on its own.
    ''' </summary>
    Public Property FA_C18_1_Trans(ByVal X As String) As Single
        'default in Warnaars & LopezNobOtero 1977 J Dairy Res 44:193-207
        Get
            Return _FA_C18_1_Trans.Item(X)
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < FA_C18_1_Trans_MIN
                    BadInputs &= "FA_C18_1_Trans(" & X & ") = " & Value & " (Minimum Value = " & FA_C18_1_Trans_MIN & "), "
                Case Is > FA_C18_1_Trans_MAX
                    BadInputs &= "FA_C18_1_Trans(" & X & ") = " & Value & " (Maximum Value = " & FA_C18_1_Trans_MAX & "), "
                Case Else
                    _FA_C18_1_Trans.Item(X) = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Whole-table access to _FA_C18_1_Trans, checked against FA_C18_1_Trans_MIN and
    ''' FA_C18_1_Trans_MAX.
    ''' </summary>
    Public Property FA_C18_1_Trans() As Hashtable
        'default in Warnaars & LopezNobOtero 1977 J Dairy Res 44:193-207
        Get
            Return _FA_C18_1_Trans
        End Get
        Set(ByVal Value As Hashtable)
            Dim OK As Boolean = True
            For Each pKey As String In Value.Keys
                If Value.Item(pKey) < FA_C18_1_Trans_MIN Then
                    BadInputs &= "FA_C18_1_Trans(" & pKey & ") = " & Value.Item(pKey) & " (Minimum Value = " & FA_C18_1_Trans_MIN & "), "
                    OK = False
                ElseIf Value.Item(pKey) > FA_C18_1_Trans_MAX Then
                    BadInputs &= "FA_C18_1_Trans(" & pKey & ") = " & Value.Item(pKey) & " (Maximum Value = " & FA_C18_1_Trans_MAX & "), "
                    OK = False
                End If
            Next pKey
            If OK Then _FA_C18_1_Trans = Value.Clone
        End Set
    End Property

    ''' <summary>
    ''' Indexed access to _FA_C18_1_Cis. A key missing from the table reads as 0, just like a stored
    ''' zero.
    ''' </summary>
    Public Property FA_C18_1_Cis(ByVal X As String) As Single
        'default in Warnaars & LopezNobOtero 1977 J Dairy Res 44:193-207
        Get
            Return _FA_C18_1_Cis.Item(X)
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < FA_C18_1_Cis_MIN
                    BadInputs &= "FA_C18_1_Cis(" & X & ") = " & Value & " (Minimum Value = " & FA_C18_1_Cis_MIN & "), "
                Case Is > FA_C18_1_Cis_MAX
                    BadInputs &= "FA_C18_1_Cis(" & X & ") = " & Value & " (Maximum Value = " & FA_C18_1_Cis_MAX & "), "
                Case Else
                    _FA_C18_1_Cis.Item(X) = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Whole-table access to _FA_C18_1_Cis. Every out-of-range key gets its own message before the
    ''' table is rejected.
    ''' </summary>
    Public Property FA_C18_1_Cis() As Hashtable
        'default in Warnaars & LopezNobOtero 1977 J Dairy Res 44:193-207
        Get
            Return _FA_C18_1_Cis
        End Get
        Set(ByVal Value As Hashtable)
            Dim OK As Boolean = True
            For Each pKey As String In Value.Keys
                If Value.Item(pKey) < FA_C18_1_Cis_MIN Then
                    BadInputs &= "FA_C18_1_Cis(" & pKey & ") = " & Value.Item(pKey) & " (Minimum Value = " & FA_C18_1_Cis_MIN & "), "
                    OK = False
                ElseIf Value.Item(pKey) > FA_C18_1_Cis_MAX Then
                    BadInputs &= "FA_C18_1_Cis(" & pKey & ") = " & Value.Item(pKey) & " (Maximum Value = " & FA_C18_1_Cis_MAX & "), "
                    OK = False
                End If
            Next pKey
            If OK Then _FA_C18_1_Cis = Value.Clone
        End Set
    End Property

    ''' <summary>
    ''' Indexed access to _FA_C18_2, bounded by FA_C18_2_MIN and FA_C18_2_MAX.
    ''' </summary>
    Public Property FA_C18_2(ByVal X As String) As Single
        'default in Warnaars & LopezNobOtero 1977 J Dairy Res 44:193-207
        Get
            Return _FA_C18_2.Item(X)
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < FA_C18_2_MIN
                    BadInputs &= "FA_C18_2(" & X & ") = " & Value & " (Minimum Value = " & FA_C18_2_MIN & "), "
                Case Is > FA_C18_2_MAX
                    BadInputs &= "FA_C18_2(" & X & ") = " & Value & " (Maximum Value = " & FA_C18_2_MAX & "), "
                Case Else
                    _FA_C18_2.Item(X) = Value
            End Select
        End Set
    End Property
    ''' <summary>
    ''' Whole-table access to _FA_C18_2, where one bad entry rejects the whole table.
    ''' </summary>
    Public Property FA_C18_2() As Hashtable
        'default in Warnaars & LopezNobOtero 1977 J Dairy Res 44:193-207
        Get
            Return _FA_C18_2
        End Get
        Set(ByVal Value As Hashtable)
            Dim OK As Boolean = True
            For Each pKey As String In Value.Keys
                If Value.Item(pKey) < FA_C18_2_MIN Then
                    BadInputs &= "FA_C18_2(" & pKey & ") = " & Value.Item(pKey) & " (Minimum Value = " & FA_C18_2_MIN & "), "
                    OK = False
                ElseIf Value.Item(pKey) > FA_C18_2_MAX Then
                    BadInputs &= "FA_C18_2(" & pKey & ") = " & Value.Item(pKey) & " (Maximum Value = " & FA_C18_2_MAX & "), "
                    OK = False
                End If
            Next pKey
            If OK Then _FA_C18_2 = Value.Clone
        End Set
    End Property

    ''' <summary>
    ''' Indexed access to _FA_C18_3, with the same inclusive bounds and reporting as the other
    ''' acids.
    ''' </summary>
    Public Property FA_C18_3(ByVal X As String) As Single
        'default in Warnaars & LopezNobOtero 1977 J Dairy Res 44:193-207
        Get
            Return _FA_C18_3.Item(X)
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < FA_C18_3_MIN
                    BadInputs &= "FA_C18_3(" & X & ") = " & Value & " (Minimum Value = " & FA_C18_3_MIN & "), "
                Case Is > FA_C18_3_MAX
                    BadInputs &= "FA_C18_3(" & X & ") = " & Value & " (Maximum Value = " & FA_C18_3_MAX & "), "
                Case Else
                    _FA_C18_3.Item(X) = Value
            End Select
        End Set
    End Property
    ''' <summary>
    ''' Whole-table access to _FA_C18_3. The getter gives the live table, not a copy.
    ''' </summary>
    Public Property FA_C18_3() As Hashtable
        'default in Warnaars & LopezNobOtero 1977 J Dairy Res 44:193-207
        Get
            Return _FA_C18_3
        End Get
        Set(ByVal Value As Hashtable)
            Dim OK As Boolean = True
            For Each pKey As String In Value.Keys
                If Value.Item(pKey) < FA_C18_3_MIN Then
                    BadInputs &= "FA_C18_3(" & pKey & ") = " & Value.Item(pKey) & " (Minimum Value = " & FA_C18_3_MIN & "), "
                    OK = False
                ElseIf Value.Item(pKey) > FA_C18_3_MAX Then
                    BadInputs &= "FA_C18_3(" & pKey & ") = " & Value.Item(pKey) & " (Maximum Value = " & FA_C18_3_MAX & "), "
                    OK = False
                End If
            Next pKey
            If OK Then _FA_C18_3 = Value.Clone
        End Set
    End Property

    ''' <summary>
    ''' Indexed access to _FA_Other, the catch-all entry that is checked against its own
    ''' FA_Other_MIN and FA_Other_MAX.
    ''' </summary>
    Public Property FA_Other(ByVal X As String) As Single
        'default in Warnaars & LopezNobOtero 1977 J Dairy Res 44:193-207
        Get
            Return _FA_Other.Item(X)
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < FA_Other_MIN
                    BadInputs &= "FA_Other(" & X & ") = " & Value & " (Minimum Value = " & FA_Other_MIN & "), "
                Case Is > FA_Other_MAX
                    BadInputs &= "FA_Other(" & X & ") = " & Value & " (Maximum Value = " & FA_Other_MAX & "), "
                Case Else
                    _FA_Other.Item(X) = Value
            End Select
        End Set
    End Property
    ''' <summary>
    ''' Whole-table access to _FA_Other, checked entry by entry like the other acids.
    ''' </summary>
    Public Property FA_Other() As Hashtable
        'default in Warnaars & LopezNobOtero 1977 J Dairy Res 44:193-207
        Get
            Return _FA_Other
        End Get
        Set(ByVal Value As Hashtable)
            Dim OK As Boolean = True
            For Each pKey As String In Value.Keys
                If Value.Item(pKey) < FA_Other_MIN Then
                    BadInputs &= "FA_Other(" & pKey & ") = " & Value.Item(pKey) & " (Minimum Value = " & FA_Other_MIN & "), "
                    OK = False
                ElseIf Value.Item(pKey) > FA_Other_MAX Then
                    BadInputs &= "FA_Other(" & pKey & ") = " & Value.Item(pKey) & " (Maximum Value = " & FA_Other_MAX & "), "
                    OK = False
                End If
            Next pKey
            ' _FA_Other is replaced by a shallow copy only when every entry passed; otherwise the
            ' messages stay in BadInputs and the old table is kept.
            If OK Then _FA_Other = Value.Clone
        End Set
    End Property





End Class

' Holds the per-animal RUC and RUP input values, each kept in a Hashtable keyed by animal name,
' and range-checks every value against its own _MIN and _MAX limits before storing it. Most
' families can be set in two ways: an indexed property that writes one animal's Single, and a
' whole-table property that replaces the entire Hashtable. No setter raises an error for a range
' failure. Instead it appends a message to the shared BadInputs string and leaves the stored data
' as it was. A caller therefore sets values first and reads BadInputs afterward to learn what was
' rejected.
Partial Public Class clsFecal

#Region " Properties "

    ''' <summary>
    ''' Takes a whole animal-keyed table and checks every entry before any of it can replace _RUCA2.
    ''' </summary>
    Public Property RUCA2() As Hashtable
        Get
            Return _RUCA2
        End Get
        Set(ByVal Value As Hashtable)
            ' OK records whether any entry failed. The loop does not stop at the first failure, so
            ' every out-of-range animal is reported in a single pass.
            Dim OK As Boolean = True
            For Each animal As String In Value.Keys
                ' The limits are inclusive, so a value exactly equal to RUCA2_MIN or RUCA2_MAX
                ' passes. Table values come out as Object, so these comparisons are resolved at
                ' run time.
                If Value(animal) < RUCA2_MIN Then
                    ' Each message ends with ", " so that messages join into one comma-separated
                    ' list. For example, if the minimum is 0, an entry of -1 for steer1 appends
                    ' "RUCA2(steer1) = -1 (Minimum Value = 0), ".
                    BadInputs &= "RUCA2(" & animal & ") = " & Value(animal) & " (Minimum Value = " & RUCA2_MIN & "), "
                    OK = False
                ElseIf Value(animal) > RUCA2_MAX Then
                    BadInputs &= "RUCA2(" & animal & ") = " & Value(animal) & " (Maximum Value = " & RUCA2_MAX & "), "
                    OK = False
                End If
            Next
            ' The table is replaced all or nothing. If three animals are given and one is above
            ' the maximum, one message is appended, OK becomes False, none of the three are
            ' stored, and _RUCA2 keeps its previous table. An empty table skips the loop, leaves
            ' OK True, and replaces the stored table with an empty one.
            If OK = True Then
                ' Clone makes a shallow copy. The values are boxed numbers, so adding or
                ' reassigning entries in the caller's table afterward does not change the stored
                ' one.
                _RUCA2 = Value.Clone
            End If
        End Set
    End Property

    ''' <summary>
    ''' Reads or writes the entry for one animal key X in the same table that the whole-table RUCA3
    ''' property replaces.
    ''' </summary>
    Public Property RUCA3(ByVal X As String) As Single
        Get
            ' A key missing from the Hashtable yields Nothing, which converts to 0 as a Single, so
            ' an unknown animal reads as zero rather than raising an error.
            Return _RUCA3(X)
        End Get
        Set(ByVal Value As Single)
            ' Select Case runs only the first matching case, so a rejected value produces exactly
            ' one message. A rejected value also leaves any earlier entry for X untouched.
            Select Case Value
                Case Is < RUCA3_MIN
                    BadInputs = BadInputs & "RUCA3(" & X & ") = " & Value & " (Minimum Value = " & RUCA3_MIN & "), "
                Case Is > RUCA3_MAX
                    BadInputs = BadInputs & "RUCA3(" & X & ") = " & Value & " (Maximum Value = " & RUCA3_MAX & "), "
                ' Values equal to either limit land here. NaN also lands here, because it fails
                ' both the less-than and greater-than tests.
                Case Else
                    ' Assigning through the Hashtable indexer adds X if it is absent and
                    ' overwrites it otherwise.
                    _RUCA3(X) = Value
            End Select
        End Set
    End Property
    ''' <summary>
    ''' RUCA3 with no argument refers to the whole table, and RUCA3 with a string refers to one
    ''' animal's entry. Both share _RUCA3.
    ''' </summary>
    Public Property RUCA3() As Hashtable
        Get
            ' Returns the stored table itself, so entries written through the indexed RUCA3 setter
            ' show up here.
            Return _RUCA3
        End Get
        Set(ByVal Value As Hashtable)
            Dim OK As Boolean = True
            ' If Value is Nothing, reading its Keys throws before anything is stored, and _RUCA3
            ' stays as it was.
            For Each animal As String In Value.Keys
                If Value(animal) < RUCA3_MIN Then
                    BadInputs &= "RUCA3(" & animal & ") = " & Value(animal) & " (Minimum Value = " & RUCA3_MIN & "), "
                    OK = False
                ElseIf Value(animal) > RUCA3_MAX Then
                    BadInputs &= "RUCA3(" & animal & ") = " & Value(animal) & " (Maximum Value = " & RUCA3_MAX & "), "
                    OK = False
                End If
            Next
            ' Every entry must pass for the clone to be stored. Otherwise only the BadInputs
            ' messages remain as a trace of the call.
            If OK = True Then
                _RUCA3 = Value.Clone
            End If
        End Set
    End Property

    ''' <summary>
    ''' Follows the same single-entry rules as RUCA3, checked against RUCA4_MIN and RUCA4_MAX
    ''' instead.
    ''' </summary>
    Public Property RUCA4(ByVal X As String) As Single
        Get
            Return _RUCA4(X)
        End Get
        Set(ByVal Value As Single)
            ' Example: if RUCA4_MAX were 1, setting RUCA4("cow1") = 1.5 takes the second case and
            ' appends a message, while 1.0 falls through to Case Else and is stored.
            Select Case Value
                Case Is < RUCA4_MIN
                    BadInputs = BadInputs & "RUCA4(" & X & ") = " & Value & " (Minimum Value = " & RUCA4_MIN & "), "
                Case Is > RUCA4_MAX
                    BadInputs = BadInputs & "RUCA4(" & X & ") = " & Value & " (Maximum Value = " & RUCA4_MAX & "), "
                Case Else
                    _RUCA4(X) = Value
            End Select
        End Set
    End Property
    ''' <summary>
    ''' Whole-table form of RUCA4. It validates everything before swapping in a copy.
    ''' </summary>
    Public Property RUCA4() As Hashtable
        Get
            Return _RUCA4
        End Get
        Set(ByVal Value As Hashtable)
            Dim OK As Boolean = True
            ' Messages are appended in the Hashtable's key order, which is not the order the
            ' caller inserted the animals.
            For Each animal As String In Value.Keys
                If Value(animal) < RUCA4_MIN Then
                    BadInputs &= "RUCA4(" & animal & ") = " & Value(animal) & " (Minimum Value = " & RUCA4_MIN & "), "
                    OK = False
                ElseIf Value(animal) > RUCA4_MAX Then
                    BadInputs &= "RUCA4(" & animal & ") = " & Value(animal) & " (Maximum Value = " & RUCA4_MAX & "), "
                    OK = False
                End If
            Next
            If OK = True Then
                ' The clone is only made after the loop, so a table that fails partway leaves
                ' _RUCA4 exactly as it was before the call.
                _RUCA4 = Value.Clone
            End If
        End Set
    End Property

    ''' <summary>
    ''' Single-entry access to _RUCB1. A rejected value is reported in BadInputs rather than thrown,
    ''' so the caller must check that string.
    ''' </summary>
    Public Property RUCB1(ByVal X As String) As Single
        Get
            Return _RUCB1(X)
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < RUCB1_MIN
                    BadInputs = BadInputs & "RUCB1(" & X & ") = " & Value & " (Minimum Value = " & RUCB1_MIN & "), "
                Case Is > RUCB1_MAX
                    BadInputs = BadInputs & "RUCB1(" & X & ") = " & Value & " (Maximum Value = " & RUCB1_MAX & "), "
                Case Else
                    _RUCB1(X) = Value
            End Select
        End Set
    End Property
    ''' <summary>
    ''' Whole-table form of RUCB1. It shares its backing table with the indexed RUCB1 property.
    ''' </summary>
    Public Property RUCB1() As Hashtable
        Get
            Return _RUCB1
        End Get
        Set(ByVal Value As Hashtable)
            Dim OK As Boolean = True
            For Each animal As String In Value.Keys
                ' Uses the same inclusive limits as the indexed RUCB1 setter, so a value accepted
                ' one at a time is also accepted in a table.
                If Value(animal) < RUCB1_MIN Then
                    BadInputs &= "RUCB1(" & animal & ") = " & Value(animal) & " (Minimum Value = " & RUCB1_MIN & "), "
                    OK = False
                ElseIf Value(animal) > RUCB1_MAX Then
                    BadInputs &= "RUCB1(" & animal & ") = " & Value(animal) & " (Maximum Value = " & RUCB1_MAX & "), "
                    OK = False
                End If
            Next
            If OK = True Then
                _RUCB1 = Value.Clone
            End If
        End Set
    End Property

    ''' <summary>
    ''' Single-entry access to _RUCB2, checked against RUCB2_MIN and RUCB2_MAX.
    ''' </summary>
    Public Property RUCB2(ByVal X As String) As Single
        Get
            Return _RUCB2(X)
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < RUCB2_MIN
                    BadInputs = BadInputs & "RUCB2(" & X & ") = " & Value & " (Minimum Value = " & RUCB2_MIN & "), "
                Case Is > RUCB2_MAX
                    BadInputs = BadInputs & "RUCB2(" & X & ") = " & Value & " (Maximum Value = " & RUCB2_MAX & "), "
                Case Else
                    _RUCB2(X) = Value
            End Select
        End Set
    End Property
    ''' <summary>
    ''' Whole-table form of RUCB2. It collects one message per failing animal and stores nothing if
    ''' any entry fails.
    ''' </summary>
    Public Property RUCB2() As Hashtable
        Get
            Return _RUCB2
        End Get
        Set(ByVal Value As Hashtable)
            Dim OK As Boolean = True
            For Each animal As String In Value.Keys
                If Value(animal) < RUCB2_MIN Then
                    BadInputs &= "RUCB2(" & animal & ") = " & Value(animal) & " (Minimum Value = " & RUCB2_MIN & "), "
                    OK = False
                ElseIf Value(animal) > RUCB2_MAX Then
                    BadInputs &= "RUCB2(" & animal & ") = " & Value(animal) & " (Maximum Value = " & RUCB2_MAX & "), "
                    OK = False
                End If
            Next
            If OK = True Then
                ' Storing a copy means the caller can reuse or clear its own table after the call
                ' without affecting _RUCB2.
                _RUCB2 = Value.Clone
            End If
        End Set
    End Property

    ''' <summary>
    ''' Single-entry access to _RUCB3. A missing key reads back as 0.
    ''' </summary>
    Public Property RUCB3(ByVal X As String) As Single
        Get
            Return _RUCB3(X)
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < RUCB3_MIN
                    BadInputs = BadInputs & "RUCB3(" & X & ") = " & Value & " (Minimum Value = " & RUCB3_MIN & "), "
                Case Is > RUCB3_MAX
                    BadInputs = BadInputs & "RUCB3(" & X & ") = " & Value & " (Maximum Value = " & RUCB3_MAX & "), "
                Case Else
                    _RUCB3(X) = Value
            End Select
        End Set
    End Property
    ''' <summary>
    ''' Whole-table form of RUCB3, with the same all-or-nothing replacement.
    ''' </summary>
    Public Property RUCB3() As Hashtable
        Get
            Return _RUCB3
        End Get
        Set(ByVal Value As Hashtable)
            Dim OK As Boolean = True
            For Each animal As String In Value.Keys
                If Value(animal) < RUCB3_MIN Then
                    BadInputs &= "RUCB3(" & animal & ") = " & Value(animal) & " (Minimum Value = " & RUCB3_MIN & "), "
                    OK = False
                ElseIf Value(animal) > RUCB3_MAX Then
                    BadInputs &= "RUCB3(" & animal & ") = " & Value(animal) & " (Maximum Value = " & RUCB3_MAX & "), "
                    OK = False
                End If
            Next
            If OK = True Then
                _RUCB3 = Value.Clone
            End If
        End Set
    End Property

    ''' <summary>
    ''' Single-entry access to _RUCC, checked against RUCC_MIN and RUCC_MAX.
    ''' </summary>
    Public Property RUCC(ByVal X As String) As Single
        Get
            Return _RUCC(X)
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < RUCC_MIN
                    BadInputs = BadInputs & "RUCC(" & X & ") = " & Value & " (Minimum Value = " & RUCC_MIN & "), "
                Case Is > RUCC_MAX
                    BadInputs = BadInputs & "RUCC(" & X & ") = " & Value & " (Maximum Value = " & RUCC_MAX & "), "
                Case Else
                    _RUCC(X) = Value
            End Select
        End Set
    End Property
    ''' <summary>
    ''' Whole-table form of RUCC. An empty table is accepted and clears all stored animals.
    ''' </summary>
    Public Property RUCC() As Hashtable
        Get
            Return _RUCC
        End Get
        Set(ByVal Value As Hashtable)
            Dim OK As Boolean = True
            For Each animal As String In Value.Keys
                If Value(animal) < RUCC_MIN Then
                    BadInputs &= "RUCC(" & animal & ") = " & Value(animal) & " (Minimum Value = " & RUCC_MIN & "), "
                    OK = False
                ElseIf Value(animal) > RUCC_MAX Then
                    BadInputs &= "RUCC(" & animal & ") = " & Value(animal) & " (Maximum Value = " & RUCC_MAX & "), "
                    OK = False
                End If
            Next
            If OK = True Then
                _RUCC = Value.Clone
            End If
        End Set
    End Property

    ''' <summary>
    ''' The RUP group starts here and follows the RUC pattern. Each field checks against its own
    ''' RUPA_MIN and RUPA_MAX pair.
    ''' </summary>
    Public Property RUPA(ByVal X As String) As Single
        Get
            Return _RUPA(X)
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < RUPA_MIN
                    BadInputs = BadInputs & "RUPA(" & X & ") = " & Value & " (Minimum Value = " & RUPA_MIN & "), "
                Case Is > RUPA_MAX
                    BadInputs = BadInputs & "RUPA(" & X & ") = " & Value & " (Maximum Value = " & RUPA_MAX & "), "
                Case Else
                    _RUPA(X) = Value
            End Select
        End Set
    End Property
    ''' <summary>
    ''' Whole-table form of RUPA. Failing entries are listed in BadInputs and _RUPA is left
    ''' unchanged.
    ''' </summary>
    Public Property RUPA() As Hashtable
        Get
            Return _RUPA
        End Get
        Set(ByVal Value As Hashtable)
            Dim OK As Boolean = True
            For Each animal As String In Value.Keys
                If Value(animal) < RUPA_MIN Then
                    BadInputs &= "RUPA(" & animal & ") = " & Value(animal) & " (Minimum Value = " & RUPA_MIN & "), "
                    OK = False
                ElseIf Value(animal) > RUPA_MAX Then
                    BadInputs &= "RUPA(" & animal & ") = " & Value(animal) & " (Maximum Value = " & RUPA_MAX & "), "
                    OK = False
                End If
            Next
            If OK = True Then
                _RUPA = Value.Clone
            End If
        End Set
    End Property

    ''' <summary>
    ''' Single-entry access to _RUPB1. A value equal to either limit is stored.
    ''' </summary>
    Public Property RUPB1(ByVal X As String) As Single
        Get
            Return _RUPB1(X)
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < RUPB1_MIN
                    BadInputs = BadInputs & "RUPB1(" & X & ") = " & Value & " (Minimum Value = " & RUPB1_MIN & "), "
                Case Is > RUPB1_MAX
                    BadInputs = BadInputs & "RUPB1(" & X & ") = " & Value & " (Maximum Value = " & RUPB1_MAX & "), "
                Case Else
                    _RUPB1(X) = Value
            End Select
        End Set
    End Property
    ''' <summary>
    ''' Whole-table form of RUPB1. It reports every failing animal before deciding whether to store.
    ''' </summary>
    Public Property RUPB1() As Hashtable
        Get
            Return _RUPB1
        End Get
        Set(ByVal Value As Hashtable)
            Dim OK As Boolean = True
            For Each animal As String In Value.Keys
                If Value(animal) < RUPB1_MIN Then
                    BadInputs &= "RUPB1(" & animal & ") = " & Value(animal) & " (Minimum Value = " & RUPB1_MIN & "), "
                    OK = False
                ElseIf Value(animal) > RUPB1_MAX Then
                    BadInputs &= "RUPB1(" & animal & ") = " & Value(animal) & " (Maximum Value = " & RUPB1_MAX & "), "
                    OK = False
                End If
            Next
            If OK = True Then
                _RUPB1 = Value.Clone
            End If
        End Set
    End Property

    ''' <summary>
    ''' Single-entry access to _RUPB2, checked against RUPB2_MIN and RUPB2_MAX.
    ''' </summary>
    Public Property RUPB2(ByVal X As String) As Single
        Get
            Return _RUPB2(X)
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < RUPB2_MIN
                    BadInputs = BadInputs & "RUPB2(" & X & ") = " & Value & " (Minimum Value = " & RUPB2_MIN & "), "
                Case Is > RUPB2_MAX
                    BadInputs = BadInputs & "RUPB2(" & X & ") = " & Value & " (Maximum Value = " & RUPB2_MAX & "), "
                Case Else
                    _RUPB2(X) = Value
            End Select
        End Set
    End Property
    ''' <summary>
    ''' Whole-table form of RUPB2. The stored table is a copy of the argument.
    ''' </summary>
    Public Property RUPB2() As Hashtable
        Get
            Return _RUPB2
        End Get
        Set(ByVal Value As Hashtable)
            Dim OK As Boolean = True
            For Each animal As String In Value.Keys
                If Value(animal) < RUPB2_MIN Then
                    BadInputs &= "RUPB2(" & animal & ") = " & Value(animal) & " (Minimum Value = " & RUPB2_MIN & "), "
                    OK = False
                ElseIf Value(animal) > RUPB2_MAX Then
                    BadInputs &= "RUPB2(" & animal & ") = " & Value(animal) & " (Maximum Value = " & RUPB2_MAX & "), "
                    OK = False
                End If
            Next
            If OK = True Then
                _RUPB2 = Value.Clone
            End If
        End Set
    End Property

    ''' <summary>
    ''' Single-entry access to _RUPB3. A rejected value keeps the previous entry for X.
    ''' </summary>
    Public Property RUPB3(ByVal X As String) As Single
        Get
            Return _RUPB3(X)
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < RUPB3_MIN
                    BadInputs = BadInputs & "RUPB3(" & X & ") = " & Value & " (Minimum Value = " & RUPB3_MIN & "), "
                Case Is > RUPB3_MAX
                    BadInputs = BadInputs & "RUPB3(" & X & ") = " & Value & " (Maximum Value = " & RUPB3_MAX & "), "
                Case Else
                    _RUPB3(X) = Value
            End Select
        End Set
    End Property
    ''' <summary>
    ''' Whole-table form of RUPB3, with the same validation and clone-on-success rule as the other
    ''' tables.
    ''' </summary>
    Public Property RUPB3() As Hashtable
        Get
            Return _RUPB3
        End Get
        Set(ByVal Value As Hashtable)
            Dim OK As Boolean = True
            For Each animal As String In Value.Keys
                If Value(animal) < RUPB3_MIN Then
                    BadInputs &= "RUPB3(" & animal & ") = " & Value(animal) & " (Minimum Value = " & RUPB3_MIN & "), "
                    OK = False
                ElseIf Value(animal) > RUPB3_MAX Then
                    BadInputs &= "RUPB3(" & animal & ") = " & Value(animal) & " (Maximum Value = " & RUPB3_MAX & "), "
                    OK = False
                End If
            Next
            If OK = True Then
                _RUPB3 = Value.Clone
            End If
        End Set
    End Property

    ''' <summary>
    ''' RUPC is exposed here only through this single-entry form, so each animal's value is checked
    ''' and stored one at a time.
    ''' </summary>
    Public Property RUPC(ByVal X As String) As Single
        Get
            Return _RUPC(X)
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < RUPC_MIN
                    BadInputs = BadInputs & "RUPC(" & X & ") = " & Value & " (Minimum Value = " & RUPC_MIN & "), "
                Case Is > RUPC_MAX
                    BadInputs = BadInputs & "RUPC(" & X & ") = " & Value & " (Maximum Value = " & RUPC_MAX & "), "
                Case Else
                    ' Reached only when the value lies within RUPC_MIN to RUPC_MAX inclusive, or
                    ' is NaN.
                    _RUPC(X) = Value
            End Select
        End Set
    End Property

#End Region

End Class

Partial Public Class clsLowerTract
#Region " Intake Parameters "

    ''' <summary>
    ''' Reading gives the last accepted value. A rejected assignment is visible only through
    ''' BadInputs, never through this getter.
    ''' </summary>
    Public Property FC_ID_TP() As Single
        Get
            Return _FC_ID_TP
        End Get
        Set(ByVal Value As Single)
            ' The minimum is tested first and both limits are inclusive, so values equal to
            ' FC_ID_TP_MIN or FC_ID_TP_MAX are accepted. Every checked intake property below uses
            ' the same pattern.
            Select Case Value
                ' A NaN value compares false against both limits, so it falls through to Case Else
                ' and is stored like an in-range number. The same holds for every range check in
                ' this file, both the Select Case and the If/ElseIf forms, and inside the
                ' table-wide setters.
                Case Is < FC_ID_TP_MIN
                    ' Out-of-range values are never stored: the field keeps its previous value and
                    ' only a message is appended. Each message ends with ", ", so with a maximum
                    ' of 3, setting 5 appends "FC_ID_TP = 5 (Maximum Value = 3), ". CStr uses the
                    ' current culture, so the decimal separator in messages follows the machine
                    ' settings.
                    BadInputs &= "FC_ID_TP = " & CStr(Value) & " (Minimum Value = " & FC_ID_TP_MIN & "), "
                ' This case is reached only when the value is not below the minimum. With limits
                ' of 0 and 3, an input of 3 matches neither case and is stored, while 3.01 lands
                ' here.
                Case Is > FC_ID_TP_MAX
                    BadInputs &= "FC_ID_TP = " & CStr(Value) & " (Maximum Value = " & FC_ID_TP_MAX & "), "
                Case Else
                    ' Accepting a value appends nothing and removes nothing. A message left by an
                    ' earlier rejected assignment to this property therefore stays in BadInputs
                    ' after a later good one.
                    _FC_ID_TP = Value
            End Select
        End Set
    End Property

    Public Property NFC_ID_TP() As Single
        Get
            Return _NFC_ID_TP
        End Get
        Set(ByVal Value As Single)
            ' Only this one value is tested. No check here relates it to FC_ID_TP, so the two can
            ' be set in either order and neither assignment can cause the other to be rejected.
            Select Case Value
                Case Is < NFC_ID_TP_MIN
                    BadInputs &= "NFC_ID_TP = " & CStr(Value) & " (Minimum Value = " & NFC_ID_TP_MIN & "), "
                Case Is > NFC_ID_TP_MAX
                    BadInputs &= "NFC_ID_TP = " & CStr(Value) & " (Maximum Value = " & NFC_ID_TP_MAX & "), "
                Case Else
                    _NFC_ID_TP = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' FC_ID_BNA and NFC_ID_BNA each test against their own MIN and MAX members. Changing one pair
    ''' of limits leaves the other property's check unchanged.
    ''' </summary>
    Public Property FC_ID_BNA() As Single
        Get
            Return _FC_ID_BNA
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < FC_ID_BNA_MIN
                    ' Each message starts with the property name, so a caller scanning BadInputs
                    ' can tell which of the paired FC and NFC values was rejected. Both appear if
                    ' both assignments fail.
                    BadInputs &= "FC_ID_BNA = " & CStr(Value) & " (Minimum Value = " & FC_ID_BNA_MIN & "), "
                Case Is > FC_ID_BNA_MAX
                    BadInputs &= "FC_ID_BNA = " & CStr(Value) & " (Maximum Value = " & FC_ID_BNA_MAX & "), "
                Case Else
                    _FC_ID_BNA = Value
            End Select
        End Set
    End Property

    Public Property NFC_ID_BNA() As Single
        Get
            Return _NFC_ID_BNA
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < NFC_ID_BNA_MIN
                    BadInputs &= "NFC_ID_BNA = " & CStr(Value) & " (Minimum Value = " & NFC_ID_BNA_MIN & "), "
                Case Is > NFC_ID_BNA_MAX
                    BadInputs &= "NFC_ID_BNA = " & CStr(Value) & " (Maximum Value = " & NFC_ID_BNA_MAX & "), "
                Case Else
                    _NFC_ID_BNA = Value
            End Select
        End Set
    End Property

    Public Property FC_ID_CW() As Single
        Get
            Return _FC_ID_CW
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < FC_ID_CW_MIN
                    BadInputs &= "FC_ID_CW = " & CStr(Value) & " (Minimum Value = " & FC_ID_CW_MIN & "), "
                Case Is > FC_ID_CW_MAX
                    BadInputs &= "FC_ID_CW = " & CStr(Value) & " (Maximum Value = " & FC_ID_CW_MAX & "), "
                Case Else
                    ' Only this branch changes state. A failed assignment leaves _FC_ID_CW at
                    ' whatever it held, which before any accepted assignment is the field's
                    ' initial value.
                    _FC_ID_CW = Value
            End Select
        End Set
    End Property

    Public Property NFC_ID_CW() As Single
        Get
            Return _NFC_ID_CW
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < NFC_ID_CW_MIN
                    BadInputs &= "NFC_ID_CW = " & CStr(Value) & " (Minimum Value = " & NFC_ID_CW_MIN & "), "
                Case Is > NFC_ID_CW_MAX
                    BadInputs &= "NFC_ID_CW = " & CStr(Value) & " (Maximum Value = " & NFC_ID_CW_MAX & "), "
                Case Else
                    _NFC_ID_CW = Value
            End Select
        End Set
    End Property

    Public Property FC_ID_CHO() As Single
        Get
            Return _FC_ID_CHO
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < FC_ID_CHO_MIN
                    BadInputs &= "FC_ID_CHO = " & CStr(Value) & " (Minimum Value = " & FC_ID_CHO_MIN & "), "
                Case Is > FC_ID_CHO_MAX
                    BadInputs &= "FC_ID_CHO = " & CStr(Value) & " (Maximum Value = " & FC_ID_CHO_MAX & "), "
                Case Else
                    _FC_ID_CHO = Value
            End Select
        End Set
    End Property

    Public Property NFC_ID_CHO() As Single
        Get
            Return _NFC_ID_CHO
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < NFC_ID_CHO_MIN
                    BadInputs &= "NFC_ID_CHO = " & CStr(Value) & " (Minimum Value = " & NFC_ID_CHO_MIN & "), "
                Case Is > NFC_ID_CHO_MAX
                    BadInputs &= "NFC_ID_CHO = " & CStr(Value) & " (Maximum Value = " & NFC_ID_CHO_MAX & "), "
                Case Else
                    _NFC_ID_CHO = Value
            End Select
        End Set
    End Property

    Public Property FC_ID_Fat() As Single
        Get
            Return _FC_ID_Fat
        End Get
        Set(ByVal Value As Single)
            ' Assigning the same bad value twice appends two identical messages. BadInputs keeps
            ' no record of which properties were already reported.
            Select Case Value
                Case Is < FC_ID_Fat_MIN
                    BadInputs &= "FC_ID_Fat = " & CStr(Value) & " (Minimum Value = " & FC_ID_Fat_MIN & "), "
                Case Is > FC_ID_Fat_MAX
                    BadInputs &= "FC_ID_Fat = " & CStr(Value) & " (Maximum Value = " & FC_ID_Fat_MAX & "), "
                Case Else
                    _FC_ID_Fat = Value
            End Select
        End Set
    End Property

    Public Property NFC_ID_Fat() As Single
        Get
            Return _NFC_ID_Fat
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < NFC_ID_Fat_MIN
                    BadInputs &= "NFC_ID_Fat = " & CStr(Value) & " (Minimum Value = " & NFC_ID_Fat_MIN & "), "
                Case Is > NFC_ID_Fat_MAX
                    BadInputs &= "NFC_ID_Fat = " & CStr(Value) & " (Maximum Value = " & NFC_ID_Fat_MAX & "), "
                Case Else
                    _NFC_ID_Fat = Value
            End Select
        End Set
    End Property

    Public Property FC_ID_Ash() As Single
        Get
            Return _FC_ID_Ash
        End Get
        Set(ByVal Value As Single)
            ' The per-fraction ash checks are independent of Total_Feed_Ash and Feed_ID_Ash below.
            ' Nothing here compares these values with each other.
            Select Case Value
                Case Is < FC_ID_Ash_MIN
                    BadInputs &= "FC_ID_Ash = " & CStr(Value) & " (Minimum Value = " & FC_ID_Ash_MIN & "), "
                Case Is > FC_ID_Ash_MAX
                    BadInputs &= "FC_ID_Ash = " & CStr(Value) & " (Maximum Value = " & FC_ID_Ash_MAX & "), "
                Case Else
                    _FC_ID_Ash = Value
            End Select
        End Set
    End Property

    Public Property NFC_ID_Ash() As Single
        Get
            Return _NFC_ID_Ash
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < NFC_ID_Ash_MIN
                    BadInputs &= "NFC_ID_Ash = " & CStr(Value) & " (Minimum Value = " & NFC_ID_Ash_MIN & "), "
                Case Is > NFC_ID_Ash_MAX
                    BadInputs &= "NFC_ID_Ash = " & CStr(Value) & " (Maximum Value = " & NFC_ID_Ash_MAX & "), "
                Case Else
                    _NFC_ID_Ash = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Total_Feed_Ash has its own limit pair. A total smaller than FC_ID_Ash plus NFC_ID_Ash is not
    ''' rejected by any check in this file.
    ''' </summary>
    Public Property Total_Feed_Ash() As Single
        Get
            Return _Total_Feed_Ash
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < Total_Feed_Ash_MIN
                    BadInputs &= "Total_Feed_Ash = " & CStr(Value) & " (Minimum Value = " & Total_Feed_Ash_MIN & "), "
                Case Is > Total_Feed_Ash_MAX
                    BadInputs &= "Total_Feed_Ash = " & CStr(Value) & " (Maximum Value = " & Total_Feed_Ash_MAX & "), "
                Case Else
                    _Total_Feed_Ash = Value
            End Select
        End Set
    End Property

    Public Property Total_Feed_Ash_wo_CLFs() As Single
        Get
            ' Because the setter stores anything, this getter can return negatives or values
            ' beyond the limits that Total_Feed_Ash enforces.
            Return _Total_Feed_Ash_wo_CLFs
        End Get
        Set(ByVal Value As Single)
            ' Unlike the other intake values, this one has no limits: any value is stored and
            ' nothing is ever added to BadInputs.
            _Total_Feed_Ash_wo_CLFs = Value
        End Set
    End Property

    Public Property Feed_ID_Ash() As Single
        Get
            Return _Feed_ID_Ash
        End Get
        Set(ByVal Value As Single)
            ' Feed_ID_Ash follows the checked pattern with its own limits and has no link to the
            ' unchecked Total_Feed_Ash_wo_CLFs above.
            Select Case Value
                Case Is < Feed_ID_Ash_MIN
                    BadInputs &= "Feed_ID_Ash = " & CStr(Value) & " (Minimum Value = " & Feed_ID_Ash_MIN & "), "
                Case Is > Feed_ID_Ash_MAX
                    BadInputs &= "Feed_ID_Ash = " & CStr(Value) & " (Maximum Value = " & Feed_ID_Ash_MAX & "), "
                Case Else
                    _Feed_ID_Ash = Value
            End Select
        End Set
    End Property

#End Region

#Region " RUCs "

    ''' <summary>
    ''' Per-feed access keyed by X. The whole-table property of the same name below replaces every
    ''' feed at once. RUCA2 through RUCB2 follow the same pair pattern.
    ''' </summary>
    Public Property RUCA1(ByVal X As String) As Single
        Get
            ' A key with no entry gives Nothing, which converts to 0 here. A missing feed
            ' therefore reads as a rate of zero rather than raising an error.
            Return _RUCA1.Item(X)
        End Get
        Set(ByVal Value As Single)
            ' Both limits are inclusive. A rejected value leaves the existing entry for X, or its
            ' absence, unchanged. An accepted value replaces the entry, or adds the key if it is
            ' new.
            If Value < RUCA1_MIN Then
                ' Example: with a minimum of 0, RUCA1("A") = -0.5 appends "RUCA1(A) = -0.5
                ' (Minimum Value = 0), ". The key is copied into the message as given.
                BadInputs &= "RUCA1(" & X & ") = " & Value & " (Minimum Value = " & RUCA1_MIN & "), "
            ElseIf Value > RUCA1_MAX Then
                BadInputs &= "RUCA1(" & X & ") = " & Value & " (Maximum Value = " & RUCA1_MAX & "), "
            Else
                ' After a table-wide assignment this writes into the class's own clone, so the
                ' table the caller originally passed in does not see the change.
                _RUCA1.Item(X) = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Returns the stored table itself, not a copy. Entries changed through it skip the range
    ''' checks and add nothing to BadInputs.
    ''' </summary>
    Public Property RUCA1() As Hashtable
        Get
            ' A round trip detaches the caller. After Dim t = obj.RUCA1 followed by obj.RUCA1 = t,
            ' the class holds a clone of t, so later edits through t no longer reach the stored
            ' table.
            Return _RUCA1
        End Get
        Set(ByVal Value As Hashtable)
            ' An empty table passes with NoError still True, so it replaces the stored table and
            ' every earlier entry is dropped.
            Dim NoError As Boolean = True
            ' A Nothing table throws NullReferenceException at Value.Keys, and a key that is not a
            ' String throws InvalidCastException. Either way the stored table is not replaced, but
            ' messages already appended for earlier keys remain in BadInputs.
            For Each key As String In Value.Keys
                ' Entries are compared late-bound as Object, so any numeric type, or a numeric
                ' string, is compared by its number. A value that cannot be converted to a number
                ' throws partway through the loop, and nothing is replaced.
                Select Case Value.Item(key)
                    Case Is < RUCA1_MIN
                        BadInputs &= "RUCA1(" & key & ") = " & Value.Item(key) & " (Minimum Value = " & RUCA1_MIN & "), "
                        NoError = False
                    Case Is > RUCA1_MAX
                        BadInputs &= "RUCA1(" & key & ") = " & Value.Item(key) & " (Maximum Value = " & RUCA1_MAX & "), "
                        NoError = False
                End Select
            Next
            ' All-or-nothing: one out-of-range entry leaves the stored table exactly as it was,
            ' yet every bad entry is still logged because the loop never stops early. On success a
            ' clone is kept, so later changes to the caller's table do not reach the stored one.
            ' The same rule holds for RUCA2 through RUCB2.
            If NoError Then _RUCA1 = CType(Value.Clone, Hashtable)
        End Set
    End Property

    Public Property RUCA2(ByVal X As String) As Single
        Get
            ' A Nothing key makes the Hashtable indexer throw ArgumentNullException. This holds
            ' for every keyed getter and setter in this file.
            Return _RUCA2.Item(X)
        End Get
        Set(ByVal Value As Single)
            If Value < RUCA2_MIN Then
                ' Here Value is joined with & directly instead of through CStr. Both convert using
                ' the current culture, so the message text matches the intake style.
                BadInputs &= "RUCA2(" & X & ") = " & Value & " (Minimum Value = " & RUCA2_MIN & "), "
            ElseIf Value > RUCA2_MAX Then
                BadInputs &= "RUCA2(" & X & ") = " & Value & " (Maximum Value = " & RUCA2_MAX & "), "
            Else
                _RUCA2.Item(X) = Value
            End If
        End Set
    End Property

    Public Property RUCA2() As Hashtable
        Get
            Return _RUCA2
        End Get
        Set(ByVal Value As Hashtable)
            ' Trace with RUCA2_MAX = 5 and a table {A: 0.5, B: 9}. Key A passes; key B appends a
            ' Maximum message and clears NoError. The stored table stays as it was, and A's valid
            ' 0.5 is not kept either.
            Dim NoError As Boolean = True
            For Each key As String In Value.Keys
                Select Case Value.Item(key)
                    Case Is < RUCA2_MIN
                        BadInputs &= "RUCA2(" & key & ") = " & Value.Item(key) & " (Minimum Value = " & RUCA2_MIN & "), "
                        NoError = False
                    Case Is > RUCA2_MAX
                        BadInputs &= "RUCA2(" & key & ") = " & Value.Item(key) & " (Maximum Value = " & RUCA2_MAX & "), "
                        NoError = False
                End Select
            Next
            ' Clone copies the key/value pairs but not any objects the values refer to.
            If NoError Then _RUCA2 = CType(Value.Clone, Hashtable)
        End Set
    End Property

    Public Property RUCA3(ByVal X As String) As Single
        Get
            Return _RUCA3.Item(X)
        End Get
        Set(ByVal Value As Single)
            If Value < RUCA3_MIN Then
                BadInputs &= "RUCA3(" & X & ") = " & Value & " (Minimum Value = " & RUCA3_MIN & "), "
            ElseIf Value > RUCA3_MAX Then
                BadInputs &= "RUCA3(" & X & ") = " & Value & " (Maximum Value = " & RUCA3_MAX & "), "
            Else
                ' A feed key added here exists only in RUCA3. Other RUC tables have no entry for
                ' it until it is set in them as well.
                _RUCA3.Item(X) = Value
            End If
        End Set
    End Property

    Public Property RUCA3() As Hashtable
        Get
            Return _RUCA3
        End Get
        Set(ByVal Value As Hashtable)
            Dim NoError As Boolean = True
            ' Hashtable enumeration order is not the insertion order, so the order of messages for
            ' several bad keys can differ from the order in which the keys were added.
            For Each key As String In Value.Keys
                Select Case Value.Item(key)
                    Case Is < RUCA3_MIN
                        BadInputs &= "RUCA3(" & key & ") = " & Value.Item(key) & " (Minimum Value = " & RUCA3_MIN & "), "
                        NoError = False
                    Case Is > RUCA3_MAX
                        BadInputs &= "RUCA3(" & key & ") = " & Value.Item(key) & " (Maximum Value = " & RUCA3_MAX & "), "
                        NoError = False
                End Select
            Next
            If NoError Then _RUCA3 = CType(Value.Clone, Hashtable)
        End Set
    End Property

    Public Property RUCA4(ByVal X As String) As Single
        Get
            Return _RUCA4.Item(X)
        End Get
        Set(ByVal Value As Single)
            If Value < RUCA4_MIN Then
                BadInputs &= "RUCA4(" & X & ") = " & Value & " (Minimum Value = " & RUCA4_MIN & "), "
            ElseIf Value > RUCA4_MAX Then
                BadInputs &= "RUCA4(" & X & ") = " & Value & " (Maximum Value = " & RUCA4_MAX & "), "
            Else
                _RUCA4.Item(X) = Value
            End If
        End Set
    End Property

    Public Property RUCA4() As Hashtable
        Get
            Return _RUCA4
        End Get
        Set(ByVal Value As Hashtable)
            ' NoError starts True on every call, so the outcome depends only on the table passed
            ' in, not on failures from earlier assignments.
            Dim NoError As Boolean = True
            For Each key As String In Value.Keys
                Select Case Value.Item(key)
                    Case Is < RUCA4_MIN
                        BadInputs &= "RUCA4(" & key & ") = " & Value.Item(key) & " (Minimum Value = " & RUCA4_MIN & "), "
                        NoError = False
                    Case Is > RUCA4_MAX
                        BadInputs &= "RUCA4(" & key & ") = " & Value.Item(key) & " (Maximum Value = " & RUCA4_MAX & "), "
                        NoError = False
                End Select
            Next
            If NoError Then _RUCA4 = CType(Value.Clone, Hashtable)
        End Set
    End Property

    Public Property RUCB1(ByVal X As String) As Single
        Get
            Return _RUCB1.Item(X)
        End Get
        Set(ByVal Value As Single)
            If Value < RUCB1_MIN Then
                BadInputs &= "RUCB1(" & X & ") = " & Value & " (Minimum Value = " & RUCB1_MIN & "), "
            ElseIf Value > RUCB1_MAX Then
                BadInputs &= "RUCB1(" & X & ") = " & Value & " (Maximum Value = " & RUCB1_MAX & "), "
            Else
                ' A rejected per-feed value leaves any earlier rate for X in place. BadInputs is
                ' then the only sign that the last assignment failed.
                _RUCB1.Item(X) = Value
            End If
        End Set
    End Property

    Public Property RUCB1() As Hashtable
        Get
            Return _RUCB1
        End Get
        Set(ByVal Value As Hashtable)
            Dim NoError As Boolean = True
            ' A table whose values all equal RUCB1_MIN or RUCB1_MAX passes, because only the
            ' strict less-than and greater-than cases clear NoError.
            For Each key As String In Value.Keys
                Select Case Value.Item(key)
                    Case Is < RUCB1_MIN
                        BadInputs &= "RUCB1(" & key & ") = " & Value.Item(key) & " (Minimum Value = " & RUCB1_MIN & "), "
                        NoError = False
                    Case Is > RUCB1_MAX
                        BadInputs &= "RUCB1(" & key & ") = " & Value.Item(key) & " (Maximum Value = " & RUCB1_MAX & "), "
                        NoError = False
                End Select
            Next
            If NoError Then _RUCB1 = CType(Value.Clone, Hashtable)
        End Set
    End Property

    Public Property RUCB2(ByVal X As String) As Single
        Get
            Return _RUCB2.Item(X)
        End Get
        Set(ByVal Value As Single)
            If Value < RUCB2_MIN Then
                BadInputs &= "RUCB2(" & X & ") = " & Value & " (Minimum Value = " & RUCB2_MIN & "), "
            ElseIf Value > RUCB2_MAX Then
                BadInputs &= "RUCB2(" & X & ") = " & Value & " (Maximum Value = " & RUCB2_MAX & "), "
            Else
                ' Values accepted here are stored as Single, whatever numeric type the caller
                ' passed. A whole table set through RUCB2() keeps the caller's own boxed types.
                _RUCB2.Item(X) = Value
            End If
        End Set
    End Property

    Public Property RUCB2() As Hashtable
        Get
            Return _RUCB2
        End Get
        Set(ByVal Value As Hashtable)
            Dim NoError As Boolean = True
            For Each key As String In Value.Keys
                Select Case Value.Item(key)
                    Case Is < RUCB2_MIN
                        BadInputs &= "RUCB2(" & key & ") = " & Value.Item(key) & " (Minimum Value = " & RUCB2_MIN & "), "
                        NoError = False
                    Case Is > RUCB2_MAX
                        BadInputs &= "RUCB2(" & key & ") = " & Value.Item(key) & " (Maximum Value = " & RUCB2_MAX & "), "
                        NoError = False
                End Select
            Next
            ' After a failed replacement, the valid entries from the rejected table are not merged
            ' in. To keep them, set each one through RUCB2(X), which checks and stores entries one
            ' at a time.
            If NoError Then _RUCB2 = CType(Value.Clone, Hashtable)
        End Set
    End Property


#End Region
End Class

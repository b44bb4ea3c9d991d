' Stores per-key feed inputs for the rumen model in string-keyed Hashtables, with a range check on
' every write: protein fractions, crude protein, detergent-insoluble protein, fat amounts, fat
' rates and intermediate fatty-acid values. Most quantities have two accessors. An indexed
' property reads or writes one key, and a whole-table property replaces the full table with a
' copy. Both kinds of setter test values against a matching _MIN/_MAX pair. A refused value is
' appended to the shared BadInputs string rather than raising an error, so callers learn what was
' refused only by reading BadInputs afterwards. Option Strict Off lets untyped table values be
' compared with the bounds at run time.
Option Strict Off
Option Explicit On

Partial Public Class clsRumen

    '!!!!'Interface for the CHOC as protein ...
    Public Property CHOC As Hashtable
        Get
            ' The getter returns the stored table itself, not a copy, so edits made through the
            ' returned reference reach _CHOC without passing through the range check in the
            ' setter.
            Return _CHOC
        End Get

        Set(ByVal Value As Hashtable)
            ' Declared as Object because Hashtable values are untyped, so the < and > tests below
            ' are resolved at run time, which Option Strict Off permits.
            Dim CHOC_value As Object
            Dim key As String
            Dim bInputOK As Boolean

            ' Starts true and can only change to false, so one out-of-range entry rejects the
            ' whole assignment. The loop still runs to the end so that every bad key gets
            ' reported.
            bInputOK = True
            ' For an empty table the loop body never runs and bInputOK stays true, so assigning an
            ' empty Hashtable replaces the stored table with an empty copy.
            For Each key In Value.Keys
                CHOC_value = Value.Item(key)
                ' Both bounds are inclusive: a value exactly equal to CHOC_MIN or CHOC_MAX fails
                ' neither test and is accepted.
                If (CHOC_value < CHOC_MIN) Then
                    ' Each message ends in a comma and a space so that successive rejections chain
                    ' into one string. For example, key "hay" holding 2 against a minimum of 5
                    ' adds "CHOC(hay) = 2 (Minimum Value = 5), ".
                    BadInputs &= "CHOC(" & key & ") = " & (CType(Value.Item(key), String)) & " (Minimum Value = " & CStr(CHOC_MIN) & "), "
                    bInputOK = False
                ElseIf (CHOC_value > CHOC_MAX) Then
                    BadInputs &= "CHOC(" & key & ") = " & (CType(Value.Item(key), String)) & " (Maximum Value = " & CStr(CHOC_MAX) & "), "
                    ' When all values pass, the stored table becomes a clone of Value, so later
                    ' adds or removes on the caller's table do not change _CHOC. When any value
                    ' fails, the previous _CHOC is kept unchanged.
                    bInputOK = False
                End If
            Next

            'If none of our values were out of range
            If bInputOK Then _CHOC = CType(Value.Clone, Hashtable)  '!!!!'Use a clone, not the original object itself.

        End Set
    End Property

    'Interface for the feed soluble protein
    Public Property PRTA(ByVal X As String) As Single
        Get
            ' For a key not in the table, Item returns Nothing and CType(Nothing, Single) gives 0.
            ' Reading an unknown key therefore yields 0 rather than an error.
            Return (CType(_PRTA.Item(X), Single))
        End Get
        Set(ByVal Value As Single)
            ' Only this one key is judged. A refused value leaves whatever _PRTA already held for
            ' X, whereas the table setter discards the whole batch.
            If (Value < PRTA_MIN) Then
                ' Uses the same message format as the table setter, so BadInputs reads the same
                ' whichever accessor refused the value.
                BadInputs &= "PRTA(" & X & ") = " & CType(Value, String) & " (Minimum Value = " & CStr(PRTA_MIN) & "), "
            ElseIf (Value > PRTA_MAX) Then
                BadInputs &= "PRTA(" & X & ") = " & CType(Value, String) & " (Maximum Value = " & CStr(PRTA_MAX) & "), "

            Else    '!!!!This value is within range. Set it to _PRTA.
                ' Assigning through Item adds X when it is absent and overwrites it otherwise, so
                ' this setter can also grow the table one key at a time.
                _PRTA.Item(X) = Value
            End If
        End Set
    End Property
    Public Property PRTA As Hashtable
        Get
            ' Like the CHOC getter, this returns the live table, so a caller that wants an
            ' independent snapshot has to clone it.
            Return _PRTA
        End Get
        Set(ByVal Value As Hashtable)
            Dim PRTA_value As Object
            Dim bInputOK As Boolean
            Dim key As String

            ' This flag is reset on every call. BadInputs, by contrast, is only appended to in
            ' these setters, so messages from earlier assignments stay in it.
            bInputOK = True
            For Each key In Value.Keys
                PRTA_value = Value.Item(key)
                ' The value comes out as a boxed Object and is converted at run time for the
                ' comparison, so the table may hold Single or Double values alike.
                If (PRTA_value < PRTA_MIN) Then
                    BadInputs &= "PRTA(" & key & ") = " & (CType(Value.Item(key), String)) & " (Minimum Value = " & CStr(PRTA_MIN) & "), "
                    bInputOK = False
                ElseIf (PRTA_value > PRTA_MAX) Then
                    BadInputs &= "PRTA(" & key & ") = " & (CType(Value.Item(key), String)) & " (Maximum Value = " & CStr(PRTA_MAX) & "), "
                    bInputOK = False
                End If
            Next

            'If none of our values were out of range
            If bInputOK Then _PRTA = CType(Value.Clone, Hashtable)

        End Set
    End Property

    'Interface for the feed rapidly degradable protein
    Public Property PRTB1(ByVal X As String) As Single
        Get
            ' Gives the same 0 for a missing key as PRTA, so through this getter an absent key
            ' cannot be told apart from a stored 0.
            Return (CType(_PRTB1.Item(X), Single))
        End Get
        Set(ByVal Value As Single)
            ' Value is already typed Single here, so this comparison involves no run-time
            ' conversion, unlike the table setter's Object comparison.
            If (Value < PRTB1_MIN) Then
                BadInputs &= "PRTB1(" & X & ") = " & CType(Value, String) & " (Minimum Value = " & CStr(PRTB1_MIN) & "), "
            ElseIf (Value > PRTB1_MAX) Then
                BadInputs &= "PRTB1(" & X & ") = " & CType(Value, String) & " (Maximum Value = " & CStr(PRTB1_MAX) & "), "

            Else    '!!!!This value is within range. Set it to _PRTB1.
                ' Reached only when both range tests fail, so only values within [PRTB1_MIN,
                ' PRTB1_MAX] are ever written through this path.
                _PRTB1.Item(X) = Value
            End If
        End Set
    End Property
    Public Property PRTB1 As Hashtable
        Get
            Return _PRTB1
        End Get
        Set(ByVal Value As Hashtable)
            Dim PRTB1_value As Object
            Dim bInputOK As Boolean
            Dim key As String

            bInputOK = True
            For Each key In Value.Keys
                PRTB1_value = Value.Item(key)
                ' All-or-nothing example: given {a: 0.3, b: -0.1} and a minimum of 0, only b is
                ' reported, bInputOK becomes false, and a is not stored either.
                If (PRTB1_value < PRTB1_MIN) Then
                    BadInputs &= "PRTB1(" & key & ") = " & (CType(Value.Item(key), String)) & " (Minimum Value = " & CStr(PRTB1_MIN) & "), "
                    bInputOK = False
                ElseIf (PRTB1_value > PRTB1_MAX) Then
                    BadInputs &= "PRTB1(" & key & ") = " & (CType(Value.Item(key), String)) & " (Maximum Value = " & CStr(PRTB1_MAX) & "), "
                    bInputOK = False
                End If
            Next

            'If none of our values were out of range
            If bInputOK Then _PRTB1 = CType(Value.Clone, Hashtable)

        End Set
    End Property

    'Interface for the feed intermediately degradable protein
    Public Property PRTB2(ByVal X As String) As Single
        Get
            ' Converts the stored Object back to Single on each read. A missing key reads as 0, as
            ' with the other indexed getters.
            Return (CType(_PRTB2.Item(X), Single))
        End Get
        Set(ByVal Value As Single)
            ' Trace: with a maximum of 100, PRTB2("x") = 101 appends "PRTB2(x) = 101 (Maximum
            ' Value = 100), " and leaves the old entry for "x" in place.
            If (Value < PRTB2_MIN) Then
                BadInputs &= "PRTB2(" & X & ") = " & CType(Value, String) & " (Minimum Value = " & CStr(PRTB2_MIN) & "), "
            ElseIf (Value > PRTB2_MAX) Then
                BadInputs &= "PRTB2(" & X & ") = " & CType(Value, String) & " (Maximum Value = " & CStr(PRTB2_MAX) & "), "

            Else    '!!!!This value is within range. Set it to _PRTB2.
                _PRTB2.Item(X) = Value
            End If
        End Set
    End Property

    Public Property PRTB2 As Hashtable
        Get
            ' Returns the live _PRTB2 table, the same one the indexed property reads and writes.
            Return _PRTB2
        End Get
        Set(ByVal Value As Hashtable)
            Dim PRTB2_value As Object
            Dim bInputOK As Boolean
            Dim key As String

            bInputOK = True
            For Each key In Value.Keys
                PRTB2_value = Value.Item(key)
                ' Because of ElseIf, the maximum is tested only after the minimum test has passed,
                ' so at most one message is written per key.
                If (PRTB2_value < PRTB2_MIN) Then
                    BadInputs &= "PRTB2(" & key & ") = " & (CType(Value.Item(key), String)) & " (Minimum Value = " & CStr(PRTB2_MIN) & "), "
                    bInputOK = False
                ElseIf (PRTB2_value > PRTB2_MAX) Then
                    BadInputs &= "PRTB2(" & key & ") = " & (CType(Value.Item(key), String)) & " (Maximum Value = " & CStr(PRTB2_MAX) & "), "
                    bInputOK = False
                End If
            Next

            'If none of our values were out of range
            If bInputOK Then _PRTB2 = CType(Value.Clone, Hashtable)

        End Set
    End Property

    'Interface for the feed slowly degradable protein
    Public Property PRTB3(ByVal X As String) As Single
        Get
            ' A missing key reads as 0 here too.
            Return (CType(_PRTB3.Item(X), Single))
        End Get
        Set(ByVal Value As Single)
            If (Value < PRTB3_MIN) Then
                BadInputs &= "PRTB3(" & X & ") = " & CType(Value, String) & " (Minimum Value = " & CStr(PRTB3_MIN) & "), "
            ElseIf (Value > PRTB3_MAX) Then
                BadInputs &= "PRTB3(" & X & ") = " & CType(Value, String) & " (Maximum Value = " & CStr(PRTB3_MAX) & "), "

            Else    '!!!!This value is within range. Set it to _PRTB3.
                ' Overwrites or adds the single entry. Other keys in _PRTB3 are untouched.
                _PRTB3.Item(X) = Value
            End If
        End Set
    End Property
    Public Property PRTB3 As Hashtable
        Get
            Return _PRTB3
        End Get
        Set(ByVal Value As Hashtable)
            Dim PRTB3_value As Object
            Dim bInputOK As Boolean
            Dim key As String

            bInputOK = True
            ' Hashtable key order is not defined, so when several keys are bad, their messages can
            ' appear in BadInputs in a different order from the one in which they were added.
            For Each key In Value.Keys
                PRTB3_value = Value.Item(key)
                If (PRTB3_value < PRTB3_MIN) Then
                    BadInputs &= "PRTB3(" & key & ") = " & (CType(Value.Item(key), String)) & " (Minimum Value = " & CStr(PRTB3_MIN) & "), "
                    bInputOK = False
                ElseIf (PRTB3_value > PRTB3_MAX) Then
                    BadInputs &= "PRTB3(" & key & ") = " & (CType(Value.Item(key), String)) & " (Maximum Value = " & CStr(PRTB3_MAX) & "), "
                    bInputOK = False
                End If
            Next

            'If none of our values were out of range
            If bInputOK Then _PRTB3 = CType(Value.Clone, Hashtable)

        End Set
    End Property

    'Interface for the feed undegradable protein
    Public Property PRTC(ByVal X As String) As Single
        Get
            ' Reads the stored Single for X, or 0 when X is absent.
            Return (CType(_PRTC.Item(X), Single))
        End Get
        Set(ByVal Value As Single)
            If (Value < PRTC_MIN) Then
                BadInputs &= "PRTC(" & X & ") = " & CType(Value, String) & " (Minimum Value = " & CStr(PRTC_MIN) & "), "
            ElseIf (Value > PRTC_MAX) Then
                BadInputs &= "PRTC(" & X & ") = " & CType(Value, String) & " (Maximum Value = " & CStr(PRTC_MAX) & "), "

            Else    '!!!!This value is within range. Set it to _PRTC.
                ' Stored only after passing both inclusive bound tests.
                _PRTC.Item(X) = Value
            End If
        End Set
    End Property

    Public Property PRTC As Hashtable
        Get
            ' Returns the live _PRTC table, so edits through it skip the range check.
            Return _PRTC
        End Get
        Set(ByVal Value As Hashtable)
            Dim PRTC_value As Object
            Dim bInputOK As Boolean
            Dim key As String

            bInputOK = True
            For Each key In Value.Keys
                PRTC_value = Value.Item(key)
                ' Compared late-bound against PRTC_MIN, then against PRTC_MAX only if that passes.
                ' Each failure is logged and blocks the whole replacement.
                If (PRTC_value < PRTC_MIN) Then
                    BadInputs &= "PRTC(" & key & ") = " & (CType(Value.Item(key), String)) & " (Minimum Value = " & CStr(PRTC_MIN) & "), "
                    bInputOK = False
                ElseIf (PRTC_value > PRTC_MAX) Then
                    BadInputs &= "PRTC(" & key & ") = " & (CType(Value.Item(key), String)) & " (Maximum Value = " & CStr(PRTC_MAX) & "), "
                    bInputOK = False
                End If
            Next

            'If none of our values were out of range
            If bInputOK Then _PRTC = CType(Value.Clone, Hashtable)

        End Set
    End Property

    'Interface for the feed crude protein
    Public Property CP(ByVal X As String) As Single
        Get
            ' Crude protein per key. An absent key reads as 0.
            Return (CType(_CP.Item(X), Single))
        End Get
        Set(ByVal Value As Single)
            If (Value < CP_MIN) Then
                BadInputs &= "CP(" & X & ") = " & CType(Value, String) & " (Minimum Value = " & CStr(CP_MIN) & "), "
            ElseIf (Value > CP_MAX) Then
                BadInputs &= "CP(" & X & ") = " & CType(Value, String) & " (Maximum Value = " & CStr(CP_MAX) & "), "

            Else    '!!!!This value is within range. Set it to _CP.
                ' A refused value never overwrites an earlier valid entry for the same key.
                _CP.Item(X) = Value
            End If
        End Set
    End Property
    Public Property CP As Hashtable
        Get
            ' Returns the live table, not a copy.
            Return _CP
        End Get
        Set(ByVal Value As Hashtable)
            Dim CP_value As Object
            Dim bInputOK As Boolean
            Dim key As String

            bInputOK = True
            For Each key In Value.Keys
                CP_value = Value.Item(key)
                ' Same inclusive bounds as the indexed CP setter, so a value that one accessor
                ' accepts is accepted by the other.
                If (CP_value < CP_MIN) Then
                    BadInputs &= "CP(" & key & ") = " & (CType(Value.Item(key), String)) & " (Minimum Value = " & CStr(CP_MIN) & "), "
                    bInputOK = False
                ElseIf (CP_value > CP_MAX) Then
                    BadInputs &= "CP(" & key & ") = " & (CType(Value.Item(key), String)) & " (Maximum Value = " & CStr(CP_MAX) & "), "
                    bInputOK = False
                End If
            Next

            'If none of our values were out of range
            If bInputOK Then _CP = CType(Value.Clone, Hashtable)

        End Set
    End Property

    'Interface for the feed neutral detergent insoluble protein
    Public Property NDIP(ByVal X As String) As Single
        Get
            ' An absent key reads as 0.
            Return (CType(_NDIP.Item(X), Single))
        End Get
        Set(ByVal Value As Single)
            If (Value < NDIP_MIN) Then
                BadInputs &= "NDIP(" & X & ") = " & CType(Value, String) & " (Minimum Value = " & CStr(NDIP_MIN) & "), "
            ElseIf (Value > NDIP_MAX) Then
                BadInputs &= "NDIP(" & X & ") = " & CType(Value, String) & " (Maximum Value = " & CStr(NDIP_MAX) & "), "

            Else    '!!!!This value is within range. Set it to _NDIP.
                ' Written only when NDIP_MIN <= Value <= NDIP_MAX.
                _NDIP.Item(X) = Value
            End If
        End Set
    End Property
    Public Property NDIP As Hashtable
        Get
            ' Returns the live table.
            Return _NDIP
        End Get
        Set(ByVal Value As Hashtable)
            Dim NDIP_value As Object
            Dim bInputOK As Boolean
            Dim key As String

            bInputOK = True
            ' Every key is visited even after a failure, so BadInputs lists all out-of-range NDIP
            ' entries at once.
            For Each key In Value.Keys
                NDIP_value = Value.Item(key)
                If (NDIP_value < NDIP_MIN) Then
                    BadInputs &= "NDIP(" & key & ") = " & (CType(Value.Item(key), String)) & " (Minimum Value = " & CStr(NDIP_MIN) & "), "
                    bInputOK = False
                ElseIf (NDIP_value > NDIP_MAX) Then
                    BadInputs &= "NDIP(" & key & ") = " & (CType(Value.Item(key), String)) & " (Maximum Value = " & CStr(NDIP_MAX) & "), "
                    bInputOK = False
                End If
            Next

            'If none of our values were out of range
            If bInputOK Then _NDIP = CType(Value.Clone, Hashtable)

        End Set
    End Property

    'Interface for the feed acid detergent insoluble protein
    Public Property ADIP(ByVal X As String) As Single
        Get
            ' An absent key reads as 0.
            Return (CType(_ADIP.Item(X), Single))
        End Get
        Set(ByVal Value As Single)
            If (Value < ADIP_MIN) Then
                BadInputs &= "ADIP(" & X & ") = " & (CType(Value, String)) & " (Minimum Value = " & CStr(ADIP_MIN) & "), "
            ElseIf (Value > ADIP_MAX) Then
                BadInputs &= "ADIP(" & X & ") = " & (CType(Value, String)) & " (Maximum Value = " & CStr(ADIP_MAX) & "), "

            Else    '!!!!This value is within range. Set it to _ADIP.
                ' Only in-range values reach the table.
                _ADIP.Item(X) = Value
            End If
        End Set
    End Property

    Public Property ADIP As Hashtable
        Get
            ' Returns the live table.
            Return _ADIP
        End Get
        Set(ByVal Value As Hashtable)
            Dim ADIP_value As Object
            Dim bInputOK As Boolean
            Dim key As String

            bInputOK = True
            For Each key In Value.Keys
                ADIP_value = Value.Item(key)
                ' A single bad entry keeps the previous _ADIP table in place, so partially valid
                ' tables are never stored.
                If (ADIP_value < ADIP_MIN) Then
                    BadInputs &= "ADIP(" & key & ") = " & (CType(Value.Item(key), String)) & " (Minimum Value = " & CStr(ADIP_MIN) & "), "
                    bInputOK = False
                ElseIf (ADIP_value > ADIP_MAX) Then
                    BadInputs &= "ADIP(" & key & ") = " & (CType(Value.Item(key), String)) & " (Maximum Value = " & CStr(ADIP_MAX) & "), "
                    bInputOK = False
                End If
            Next

            'If none of our values were out of range
            If bInputOK Then _ADIP = CType(Value.Clone, Hashtable)

        End Set
    End Property

    'Interface for the feed grams_EE (predicted grams EE escaping rumen)
    Public Property grams_EE(ByVal X As String) As Single
        Get
            ' An absent key reads as 0.
            Return (CType(_grams_EE.Item(X), Single))
        End Get
        Set(ByVal Value As Single)
            ' Inclusive lower bound: a value equal to grams_EE_MIN is accepted.
            If (Value < grams_EE_MIN) Then
                BadInputs &= "grams_EE(" & X & ") = " & (CType(Value, String)) & " (Minimum Value = " & CStr(grams_EE_MIN) & "), "
            ElseIf (Value > grams_EE_MAX) Then
                BadInputs &= "grams_EE(" & X & ") = " & (CType(Value, String)) & " (Maximum Value = " & CStr(grams_EE_MAX) & "), "

            Else    '!!!!This value is within range. Set it to _grams_EE.
                _grams_EE.Item(X) = Value
            End If
        End Set
    End Property

    Public Property grams_EE As Hashtable
        Get
            ' Returns the live table.
            Return _grams_EE
        End Get
        Set(ByVal Value As Hashtable)
            Dim grams_EE_value As Object
            Dim bInputOK As Boolean
            Dim key As String

            bInputOK = True
            For Each key In Value.Keys
                grams_EE_value = Value.Item(key)
                ' Same checking pattern: bad keys are listed and the old table is kept if any key
                ' fails.
                If (grams_EE_value < grams_EE_MIN) Then
                    BadInputs &= "grams_EE(" & key & ") = " & (CType(Value.Item(key), String)) & " (Minimum Value = " & CStr(grams_EE_MIN) & "), "
                    bInputOK = False
                ElseIf (grams_EE_value > grams_EE_MAX) Then
                    BadInputs &= "grams_EE(" & key & ") = " & (CType(Value.Item(key), String)) & " (Maximum Value = " & CStr(grams_EE_MAX) & "), "
                    bInputOK = False
                End If
            Next

            'If none of our values were out of range
            If bInputOK Then _grams_EE = CType(Value.Clone, Hashtable)

        End Set
    End Property

    'Interface for the rumen rate of disappearance for fat
    Public Property Fat_kd(ByVal X As String) As Single
        Get
            ' Per-key fat rate. An absent key reads as 0.
            Return (CType(_Fat_kd.Item(X), Single))
        End Get
        Set(ByVal Value As Single)
            If (Value < Fat_kd_MIN) Then
                BadInputs &= "Fat_kd(" & X & ") = " & (CType(Value, String)) & " (Minimum Value = " & CStr(Fat_kd_MIN) & "), "
            ElseIf (Value > Fat_kd_MAX) Then
                BadInputs &= "Fat_kd(" & X & ") = " & (CType(Value, String)) & " (Maximum Value = " & CStr(Fat_kd_MAX) & "), "

            Else    '!!!!This value is within range. Set it to _Fat_kd.
                ' Stores the rate only when it lies within [Fat_kd_MIN, Fat_kd_MAX] inclusive.
                _Fat_kd.Item(X) = Value
            End If
        End Set
    End Property

    Public Property Fat_kd As Hashtable
        Get
            ' Returns the live table.
            Return _Fat_kd
        End Get
        Set(ByVal Value As Hashtable)
            Dim Fat_kd_value As Object
            Dim bInputOK As Boolean
            Dim key As String

            bInputOK = True
            For Each key In Value.Keys
                Fat_kd_value = Value.Item(key)
                ' A value equal to either bound passes, and the table is replaced only when every
                ' key passes.
                If (Fat_kd_value < Fat_kd_MIN) Then
                    BadInputs &= "Fat_kd(" & key & ") = " & (CType(Value.Item(key), String)) & " (Minimum Value = " & CStr(Fat_kd_MIN) & "), "
                    bInputOK = False
                ElseIf (Fat_kd_value > Fat_kd_MAX) Then
                    BadInputs &= "Fat_kd(" & key & ") = " & (CType(Value.Item(key), String)) & " (Maximum Value = " & CStr(Fat_kd_MAX) & "), "
                    bInputOK = False
                End If
            Next

            'If none of our values were out of range
            If bInputOK Then _Fat_kd = CType(Value.Clone, Hashtable)

        End Set
    End Property

    'Interface for the PRORUM intermediate TFA for C16:0, C18:0, C18:1, C18:2, C18:3, and IOFA
    Public Property IntTFA(ByVal X As String) As Single
        Get
            ' No whole-table accessor for this quantity appears alongside it, so its entries are
            ' filled one key at a time through the setter below. An absent key reads as 0.
            Return (CType(_IntTFA.Item(X), Single))
        End Get
        Set(ByVal Value As Single)
            ' Refused values are reported and not stored, and any previous entry for X is kept.
            If (Value < IntTFA_MIN) Then
                BadInputs &= "IntTFA(" & X & ") = " & (CType(Value, String)) & " (Minimum Value = " & CStr(IntTFA_MIN) & "), "
            ElseIf (Value > IntTFA_MAX) Then
                BadInputs &= "IntTFA(" & X & ") = " & (CType(Value, String)) & " (Maximum Value = " & CStr(IntTFA_MAX) & "), "

            Else    '!!!!This value is within range. Set it to _IntTFA.
                ' Adds or overwrites the entry for X in _IntTFA.
                _IntTFA.Item(X) = Value
            End If
        End Set
    End Property

End Class

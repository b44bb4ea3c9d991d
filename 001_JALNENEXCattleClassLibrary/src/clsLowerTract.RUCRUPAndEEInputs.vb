Partial Public Class clsLowerTract

#Region " Constraint Variables "

#End Region

#Region " Instance Variables "
    ''' <summary>
    ''' Per-key access. The setter checks one value against RUCB3_MIN and RUCB3_MAX and either
    ''' stores it or appends it to BadInputs.
    ''' </summary>
    Public Property RUCB3(ByVal X As String) As Single
        Get
            ' Hashtable gives Nothing for a missing key, and Nothing converts to 0. An unknown
            ' feed therefore reads as 0 rather than raising an error.
            Return _RUCB3(X)
        End Get
        Set(ByVal Value As Single)
            ' Both bounds are inclusive, so a value equal to RUCB3_MIN or RUCB3_MAX is stored. NaN
            ' fails both comparisons and is stored as well.
            If Value < RUCB3_MIN Then
                ' A rejected value is only reported. The feed keeps the value it had before, or
                ' stays absent if it had none.
                BadInputs &= "RUCB3(" & X & ") = " & Value & " (Minimum Value = " & RUCB3_MIN & "), "
            ElseIf Value > RUCB3_MAX Then
                ' Each message ends with a comma and a space, so successive failures run together
                ' as one list. For key Hay and value 3, if RUCB3_MAX were 2, the text added would
                ' be "RUCB3(Hay) = 3 (Maximum Value = 2), ".
                BadInputs &= "RUCB3(" & X & ") = " & Value & " (Maximum Value = " & RUCB3_MAX & "), "
            Else
                ' Assigning to a key that is not yet present adds it, so this setter can also grow
                ' the table.
                _RUCB3(X) = Value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Whole-table access. The setter validates every entry before storing any of them.
    ''' </summary>
    Public Property RUCB3() As Hashtable
        Set(ByVal Value As Hashtable)
            ' Passed only ever changes from True to False. After the loop it is True exactly when
            ' no entry was below the minimum or above the maximum.
            Dim Passed As Boolean = True
            ' An empty table passes the check and replaces the stored one with an empty copy. A
            ' Nothing table throws here, before anything is changed or reported.
            For Each SKey As String In Value.Keys
                ' Entries are compared and kept in whatever numeric type the caller boxed them in.
                ' Only the per-key getter converts them to Single.
                If Value(SKey) < RUCB3_MIN Then
                    ' The entries are Object, so the comparisons above are late-bound. A string
                    ' entry that holds a number is converted and compared. An entry that cannot be
                    ' read as a number throws, which keeps the messages already appended to
                    ' BadInputs but stores nothing.
                    BadInputs &= "RUCB3(" & SKey & ") = " & CStr(Value(SKey)) & " (Minimum Value = " & RUCB3_MIN & "), "
                    Passed = False
                ElseIf Value(SKey) > RUCB3_MAX Then
                    ' The messages come out in the Hashtable's enumeration order. That order
                    ' follows hash buckets, not the order in which the caller added the keys.
                    BadInputs &= "RUCB3(" & SKey & ") = " & CStr(Value(SKey)) & " (Maximum Value = " & RUCB3_MAX & "), "
                    Passed = False
                End If
            Next
            ' All-or-nothing: a single out-of-range entry leaves the previously stored table in
            ' place. The loop still runs to the end, so every bad entry is reported, not just the
            ' first. Clone stores a shallow copy, so later edits to the caller's table do not
            ' reach this one.
            If Passed Then _RUCB3 = Value.Clone
        End Set
        Get
            ' Returns the stored table itself, not a copy. Entries changed through it are not
            ' range-checked and are not reported in BadInputs.
            Return _RUCB3
        End Get
    End Property
    ''' <summary>
    ''' RUCC through kp repeat the RUCB3 pattern, each with its own _MIN/_MAX pair. The notes on
    ''' RUCB3 apply to each of them.
    ''' </summary>
    Public Property RUCC(ByVal X As String) As Single
        Get
            ' If the stored table came from the whole-table setter, an entry may be a Double.
            ' Narrowing it to Single here can drop digits that the table still holds.
            Return _RUCC(X)
        End Get
        Set(ByVal Value As Single)
            If Value < RUCC_MIN Then
                ' Nothing in these setters ever clears BadInputs. Messages from every rejected
                ' assignment keep accumulating until some other code resets it.
                BadInputs &= "RUCC(" & X & ") = " & Value & " (Minimum Value = " & RUCC_MIN & "), "
            ElseIf Value > RUCC_MAX Then
                BadInputs &= "RUCC(" & X & ") = " & Value & " (Maximum Value = " & RUCC_MAX & "), "
            Else
                ' Keys are compared with the Hashtable's default comparer, so "Corn" and "corn"
                ' are two separate entries. A Nothing key makes the Hashtable throw instead of
                ' storing or reporting anything.
                _RUCC(X) = Value
            End If
        End Set
    End Property
    Public Property RUCC() As Hashtable
        Set(ByVal Value As Hashtable)
            Dim Passed As Boolean = True
            For Each SKey As String In Value.Keys
                ' The below-minimum test runs first. A value that is both below RUCC_MIN and above
                ' RUCC_MAX, which can only happen if the bounds are inverted, is reported only
                ' against the minimum.
                If Value(SKey) < RUCC_MIN Then
                    BadInputs &= "RUCC(" & SKey & ") = " & CStr(Value(SKey)) & " (Minimum Value = " & RUCC_MIN & "), "
                    Passed = False
                ElseIf Value(SKey) > RUCC_MAX Then
                    BadInputs &= "RUCC(" & SKey & ") = " & CStr(Value(SKey)) & " (Maximum Value = " & RUCC_MAX & "), "
                    Passed = False
                End If
            Next
            ' The old table is discarded only here. On failure the previous _RUCC stays exactly as
            ' it was, including entries added one at a time through the per-key setter.
            If Passed Then _RUCC = Value.Clone
        End Set
        Get
            ' After a later whole-table assignment, a reference taken earlier from this getter
            ' still points to the replaced table. Writes through that reference no longer reach
            ' the stored inputs.
            Return _RUCC
        End Get
    End Property
    ''' <summary>
    ''' Per-key reads and writes go straight to the current _RUPA. They see and change the same
    ''' table the whole-table getter last returned, as long as no whole-table assignment has
    ''' happened since.
    ''' </summary>
    Public Property RUPA(ByVal X As String) As Single
        Get
            Return _RUPA(X)
        End Get
        Set(ByVal Value As Single)
            ' Value arrives already as a Single, so a Double from the caller is narrowed before
            ' this comparison. A number just beyond a bound can round onto the bound and be
            ' accepted.
            If Value < RUPA_MIN Then
                BadInputs &= "RUPA(" & X & ") = " & Value & " (Minimum Value = " & RUPA_MIN & "), "
            ElseIf Value > RUPA_MAX Then
                BadInputs &= "RUPA(" & X & ") = " & Value & " (Maximum Value = " & RUPA_MAX & "), "
            Else
                _RUPA(X) = Value
            End If
        End Set
    End Property
    ''' <summary>
    ''' The whole-table setter does not merge. When a new table passes, keys that were in the old
    ''' _RUPA but are absent from the new one disappear and then read as 0.
    ''' </summary>
    Public Property RUPA() As Hashtable
        Set(ByVal Value As Hashtable)
            Dim Passed As Boolean = True
            For Each SKey As String In Value.Keys
                If Value(SKey) < RUPA_MIN Then
                    BadInputs &= "RUPA(" & SKey & ") = " & CStr(Value(SKey)) & " (Minimum Value = " & RUPA_MIN & "), "
                    Passed = False
                ElseIf Value(SKey) > RUPA_MAX Then
                    BadInputs &= "RUPA(" & SKey & ") = " & CStr(Value(SKey)) & " (Maximum Value = " & RUPA_MAX & "), "
                    Passed = False
                End If
            Next
            If Passed Then _RUPA = Value.Clone
        End Set
        Get
            Return _RUPA
        End Get
    End Property
    ''' <summary>
    ''' RUPB1, RUPB2 and RUPB3 each keep their own table and limits. Nothing here requires them to
    ''' share keys, so a feed can have a value in one and read as 0 in another.
    ''' </summary>
    Public Property RUPB1(ByVal X As String) As Single
        Get
            Return _RUPB1(X)
        End Get
        Set(ByVal Value As Single)
            If Value < RUPB1_MIN Then
                BadInputs &= "RUPB1(" & X & ") = " & Value & " (Minimum Value = " & RUPB1_MIN & "), "
            ElseIf Value > RUPB1_MAX Then
                BadInputs &= "RUPB1(" & X & ") = " & Value & " (Maximum Value = " & RUPB1_MAX & "), "
            Else
                _RUPB1(X) = Value
            End If
        End Set
    End Property
    Public Property RUPB1() As Hashtable
        Set(ByVal Value As Hashtable)
            Dim Passed As Boolean = True
            For Each SKey As String In Value.Keys
                If Value(SKey) < RUPB1_MIN Then
                    BadInputs &= "RUPB1(" & SKey & ") = " & CStr(Value(SKey)) & " (Minimum Value = " & RUPB1_MIN & "), "
                    Passed = False
                ElseIf Value(SKey) > RUPB1_MAX Then
                    BadInputs &= "RUPB1(" & SKey & ") = " & CStr(Value(SKey)) & " (Maximum Value = " & RUPB1_MAX & "), "
                    Passed = False
                End If
            Next
            ' Clone returns Object and is assigned to a Hashtable field without a cast. This
            ' relies on the same loose typing that the late-bound comparisons above use.
            If Passed Then _RUPB1 = Value.Clone
        End Set
        Get
            Return _RUPB1
        End Get
    End Property
    Public Property RUPB2(ByVal X As String) As Single
        Get
            Return _RUPB2(X)
        End Get
        Set(ByVal Value As Single)
            If Value < RUPB2_MIN Then
                BadInputs &= "RUPB2(" & X & ") = " & Value & " (Minimum Value = " & RUPB2_MIN & "), "
            ElseIf Value > RUPB2_MAX Then
                BadInputs &= "RUPB2(" & X & ") = " & Value & " (Maximum Value = " & RUPB2_MAX & "), "
            Else
                _RUPB2(X) = Value
            End If
        End Set
    End Property
    Public Property RUPB2() As Hashtable
        Set(ByVal Value As Hashtable)
            Dim Passed As Boolean = True
            ' An empty or fully valid table leaves BadInputs untouched. A caller can therefore
            ' compare its length before and after the assignment to learn whether the assignment
            ' was rejected.
            For Each SKey As String In Value.Keys
                If Value(SKey) < RUPB2_MIN Then
                    BadInputs &= "RUPB2(" & SKey & ") = " & CStr(Value(SKey)) & " (Minimum Value = " & RUPB2_MIN & "), "
                    Passed = False
                ElseIf Value(SKey) > RUPB2_MAX Then
                    BadInputs &= "RUPB2(" & SKey & ") = " & CStr(Value(SKey)) & " (Maximum Value = " & RUPB2_MAX & "), "
                    Passed = False
                End If
            Next
            If Passed Then _RUPB2 = Value.Clone
        End Set
        Get
            Return _RUPB2
        End Get
    End Property
    ''' <summary>
    ''' RUPB3 and RUCB3 differ by one letter but use separate tables and separate limits. A write to
    ''' one never touches the other.
    ''' </summary>
    Public Property RUPB3(ByVal X As String) As Single
        Get
            Return _RUPB3(X)
        End Get
        Set(ByVal Value As Single)
            If Value < RUPB3_MIN Then
                BadInputs &= "RUPB3(" & X & ") = " & Value & " (Minimum Value = " & RUPB3_MIN & "), "
            ElseIf Value > RUPB3_MAX Then
                BadInputs &= "RUPB3(" & X & ") = " & Value & " (Maximum Value = " & RUPB3_MAX & "), "
            Else
                _RUPB3(X) = Value
            End If
        End Set
    End Property
    Public Property RUPB3() As Hashtable
        Set(ByVal Value As Hashtable)
            Dim Passed As Boolean = True
            For Each SKey As String In Value.Keys
                If Value(SKey) < RUPB3_MIN Then
                    BadInputs &= "RUPB3(" & SKey & ") = " & CStr(Value(SKey)) & " (Minimum Value = " & RUPB3_MIN & "), "
                    Passed = False
                ElseIf Value(SKey) > RUPB3_MAX Then
                    BadInputs &= "RUPB3(" & SKey & ") = " & CStr(Value(SKey)) & " (Maximum Value = " & RUPB3_MAX & "), "
                    Passed = False
                End If
            Next
            If Passed Then _RUPB3 = Value.Clone
        End Set
        Get
            Return _RUPB3
        End Get
    End Property
    Public Property RUPC(ByVal X As String) As Single
        Get
            Return _RUPC(X)
        End Get
        Set(ByVal Value As Single)
            If Value < RUPC_MIN Then
                BadInputs &= "RUPC(" & X & ") = " & Value & " (Minimum Value = " & RUPC_MIN & "), "
            ElseIf Value > RUPC_MAX Then
                BadInputs &= "RUPC(" & X & ") = " & Value & " (Maximum Value = " & RUPC_MAX & "), "
            Else
                _RUPC(X) = Value
            End If
        End Set
    End Property
    Public Property RUPC() As Hashtable
        Set(ByVal Value As Hashtable)
            Dim Passed As Boolean = True
            For Each SKey As String In Value.Keys
                If Value(SKey) < RUPC_MIN Then
                    BadInputs &= "RUPC(" & SKey & ") = " & CStr(Value(SKey)) & " (Minimum Value = " & RUPC_MIN & "), "
                    Passed = False
                ElseIf Value(SKey) > RUPC_MAX Then
                    BadInputs &= "RUPC(" & SKey & ") = " & CStr(Value(SKey)) & " (Maximum Value = " & RUPC_MAX & "), "
                    Passed = False
                End If
            Next
            ' Because Clone is shallow and the entries are boxed numbers, the copy shares those
            ' boxed values. Boxed numbers cannot be changed in place, so in practice the copy does
            ' not change when the caller's table does.
            If Passed Then _RUPC = Value.Clone
        End Set
        Get
            Return _RUPC
        End Get
    End Property
    ''' <summary>
    ''' A feed with no Ash entry reads as 0 here. A caller cannot tell that apart from an ash value
    ''' that was actually stored as 0.
    ''' </summary>
    Public Property Ash(ByVal X As String) As Single
        Get
            Return _Ash(X)
        End Get
        Set(ByVal Value As Single)
            If Value < Ash_MIN Then
                BadInputs &= "Ash(" & X & ") = " & Value & " (Minimum Value = " & Ash_MIN & "), "
            ElseIf Value > Ash_MAX Then
                BadInputs &= "Ash(" & X & ") = " & Value & " (Maximum Value = " & Ash_MAX & "), "
            Else
                _Ash(X) = Value
            End If
        End Set
    End Property
    Public Property Ash() As Hashtable
        Set(ByVal Value As Hashtable)
            Dim Passed As Boolean = True
            For Each SKey As String In Value.Keys
                If Value(SKey) < Ash_MIN Then
                    BadInputs &= "Ash(" & SKey & ") = " & CStr(Value(SKey)) & " (Minimum Value = " & Ash_MIN & "), "
                    Passed = False
                ElseIf Value(SKey) > Ash_MAX Then
                    BadInputs &= "Ash(" & SKey & ") = " & CStr(Value(SKey)) & " (Maximum Value = " & Ash_MAX & "), "
                    Passed = False
                End If
            Next
            If Passed Then _Ash = Value.Clone
        End Set
        Get
            Return _Ash
        End Get
    End Property
    Public Property EE_Intake(ByVal X As String) As Single
        Get
            Return _EE_Intake(X)
        End Get
        Set(ByVal Value As Single)
            If Value < EE_Intake_MIN Then
                BadInputs &= "EE_Intake(" & X & ") = " & Value & " (Minimum Value = " & EE_Intake_MIN & "), "
            ElseIf Value > EE_Intake_MAX Then
                BadInputs &= "EE_Intake(" & X & ") = " & Value & " (Maximum Value = " & EE_Intake_MAX & "), "
            Else
                ' Only a value within EE_Intake_MIN to EE_Intake_MAX reaches the table. An
                ' out-of-range write to an existing key leaves the earlier intake in place, so
                ' later reads return that older figure.
                _EE_Intake(X) = Value
            End If
        End Set
    End Property
    Public Property EE_Intake() As Hashtable
        Set(ByVal Value As Hashtable)
            Dim Passed As Boolean = True
            For Each SKey As String In Value.Keys
                If Value(SKey) < EE_Intake_MIN Then
                    BadInputs &= "EE_Intake(" & SKey & ") = " & CStr(Value(SKey)) & " (Minimum Value = " & EE_Intake_MIN & "), "
                    Passed = False
                ElseIf Value(SKey) > EE_Intake_MAX Then
                    BadInputs &= "EE_Intake(" & SKey & ") = " & CStr(Value(SKey)) & " (Maximum Value = " & EE_Intake_MAX & "), "
                    Passed = False
                End If
            Next
            If Passed Then _EE_Intake = Value.Clone
        End Set
        Get
            Return _EE_Intake
        End Get
    End Property
    ''' <summary>
    ''' No check ties this value to EE_Intake for the same key, and each table is range-checked on
    ''' its own. A degraded amount larger than the intake is therefore accepted whenever both values
    ''' are within their own limits.
    ''' </summary>
    Public Property EE_Rumen_Degraded(ByVal X As String) As Single
        Get
            Return _EE_Rumen_Degraded(X)
        End Get
        Set(ByVal Value As Single)
            If Value < EE_Rumen_Degraded_MIN Then
                BadInputs &= "EE_Rumen_Degraded(" & X & ") = " & Value & " (Minimum Value = " & EE_Rumen_Degraded_MIN & "), "
            ElseIf Value > EE_Rumen_Degraded_MAX Then
                BadInputs &= "EE_Rumen_Degraded(" & X & ") = " & Value & " (Maximum Value = " & EE_Rumen_Degraded_MAX & "), "
            Else
                _EE_Rumen_Degraded(X) = Value
            End If
        End Set
    End Property
    Public Property EE_Rumen_Degraded() As Hashtable
        Set(ByVal Value As Hashtable)
            Dim Passed As Boolean = True
            For Each SKey As String In Value.Keys
                If Value(SKey) < EE_Rumen_Degraded_MIN Then
                    BadInputs &= "EE_Rumen_Degraded(" & SKey & ") = " & CStr(Value(SKey)) & " (Minimum Value = " & EE_Rumen_Degraded_MIN & "), "
                    Passed = False
                ElseIf Value(SKey) > EE_Rumen_Degraded_MAX Then
                    BadInputs &= "EE_Rumen_Degraded(" & SKey & ") = " & CStr(Value(SKey)) & " (Maximum Value = " & EE_Rumen_Degraded_MAX & "), "
                    Passed = False
                End If
            Next
            If Passed Then _EE_Rumen_Degraded = Value.Clone
        End Set
        Get
            Return _EE_Rumen_Degraded
        End Get
    End Property
    ''' <summary>
    ''' kp has no link here to the feeds in the other tables. A key may exist in _kp without any
    ''' matching entry elsewhere, and the reverse is also true.
    ''' </summary>
    Public Property kp(ByVal X As String) As Single
        Get
            Return _kp(X)
        End Get
        Set(ByVal Value As Single)
            If Value < kp_MIN Then
                BadInputs &= "kp(" & X & ") = " & Value & " (Minimum Value = " & kp_MIN & "), "
            ElseIf Value > kp_MAX Then
                BadInputs &= "kp(" & X & ") = " & Value & " (Maximum Value = " & kp_MAX & "), "
            Else
                _kp(X) = Value
            End If
        End Set
    End Property
    Public Property kp() As Hashtable
        Set(ByVal Value As Hashtable)
            Dim Passed As Boolean = True
            For Each SKey As String In Value.Keys
                If Value(SKey) < kp_MIN Then
                    BadInputs &= "kp(" & SKey & ") = " & CStr(Value(SKey)) & " (Minimum Value = " & kp_MIN & "), "
                    Passed = False
                ElseIf Value(SKey) > kp_MAX Then
                    BadInputs &= "kp(" & SKey & ") = " & CStr(Value(SKey)) & " (Maximum Value = " & kp_MAX & "), "
                    Passed = False
                End If
            Next
            ' As with every table above, a rejected table leaves _kp unchanged. The setter neither
            ' throws on a range failure nor returns a result, so the caller learns of the
            ' rejection only through BadInputs.
            If Passed Then _kp = Value.Clone
        End Set
        Get
            Return _kp
        End Get
    End Property
#End Region

End Class

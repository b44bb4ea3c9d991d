Option Strict Off
Option Explicit On

Imports System.Math
Partial Public Class clsLowerTract

#Region " Properties "
    ''' <summary>
    ''' Whole-table form of the FFA_Duodenal_Other input. It shares one backing table with the
    ''' indexed FFA_Duodenal_Other(X) below. Both report out-of-range values by appending to
    ''' BadInputs rather than raising an error, so a caller must inspect BadInputs to know whether a
    ''' set took effect.
    ''' </summary>
    Public Property FFA_Duodenal_Other() As Hashtable
        Set(ByVal Value As Hashtable)
            ' The whole table is taken only if every entry is in range. One bad entry rejects it
            ' all, and the previously stored table stays in place. Every bad entry is still
            ' logged, so a table with three bad keys adds three messages.
            Dim AllOK As Boolean = True
            Dim Key As String
            ' Passing Nothing as the table throws here, before any message is logged or the stored
            ' table is touched. An empty table runs the loop zero times and leaves AllOK True, so
            ' it replaces the stored table with an empty one.
            For Each Key In Value.Keys
                ' The bounds are inclusive: a value equal to the minimum or the maximum fails both
                ' Is tests and is accepted. With Option Strict Off the boxed entry is compared
                ' late bound against each limit.
                Select Case Value.Item(Key)
                    ' Each message ends with ", " so repeated rejections build one comma-separated
                    ' list in BadInputs. Nothing in these setters clears it, so messages from
                    ' earlier sets remain.
                    Case Is < FFA_Duodenal_Other_MIN : BadInputs &= "FFA_Duodenal_Other(" & Key & ") = " & Value.Item(Key) & " (Minimum Value = " & FFA_Duodenal_Other_MIN & "), " : AllOK = False
                    Case Is > FFA_Duodenal_Other_MAX : BadInputs &= "FFA_Duodenal_Other(" & Key & ") = " & Value.Item(Key) & " (Maximum Value = " & FFA_Duodenal_Other_MAX & "), " : AllOK = False
                End Select
            Next Key
            ' Clone makes a shallow copy, so later changes to the caller's table do not reach the
            ' stored one.
            If AllOK Then _FFA_Duodenal_Other = Value.Clone
        End Set
        Get
            ' Returns the stored table itself rather than a copy, so entries changed through it
            ' are not range checked.
            Return _FFA_Duodenal_Other
        End Get
    End Property
    ''' <summary>
    ''' Indexed form that writes one key of the same table the whole-table property stores, using
    ''' the same limits.
    ''' </summary>
    Public Property FFA_Duodenal_Other(ByVal X As String) As Single
        Get
            Return _FFA_Duodenal_Other(X)
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < FFA_Duodenal_Other_MIN : BadInputs &= "FFA_Duodenal_Other(" & X & ") = " & Value & " (Minimum Value = " & FFA_Duodenal_Other_MIN & "), "
                Case Is > FFA_Duodenal_Other_MAX : BadInputs &= "FFA_Duodenal_Other(" & X & ") = " & Value & " (Maximum Value = " & FFA_Duodenal_Other_MAX & "), "
                ' This writes into the table kept by the last accepted whole-table set, so that
                ' set must come first. A new key is added and an existing one overwritten. A
                ' rejected value leaves the old entry for this key unchanged.
                Case Else : _FFA_Duodenal_Other(X) = Value
            End Select
        End Set
    End Property
    ''' <summary>
    ''' Same all-or-nothing pattern as FFA_Duodenal_Other, but with its own FFA_Duodenal limits and
    ''' backing table. The two tables are checked and stored independently of each other.
    ''' </summary>
    Public Property FFA_Duodenal() As Hashtable
        Set(ByVal Value As Hashtable)
            Dim AllOK As Boolean = True
            Dim Key As String
            For Each Key In Value.Keys
                Select Case Value.Item(Key)
                    Case Is < FFA_Duodenal_MIN : BadInputs &= "FFA_Duodenal(" & Key & ") = " & Value.Item(Key) & " (Minimum Value = " & FFA_Duodenal_MIN & "), " : AllOK = False
                    Case Is > FFA_Duodenal_MAX : BadInputs &= "FFA_Duodenal(" & Key & ") = " & Value.Item(Key) & " (Maximum Value = " & FFA_Duodenal_MAX & "), " : AllOK = False
                End Select
            Next Key
            ' One rejected key means none of the other keys in the table are stored either. A
            ' caller correcting one value must resend the whole table or use the indexed setter.
            If AllOK Then _FFA_Duodenal = Value.Clone
        End Set
        Get
            ' The live table is returned, so edits made through it skip the FFA_Duodenal limits.
            Return _FFA_Duodenal
        End Get
    End Property
    ''' <summary>
    ''' Writes one key after the same inclusive range test as the whole-table setter. A rejected
    ''' value is logged, and the existing entry for X, if any, is kept.
    ''' </summary>
    Public Property FFA_Duodenal(ByVal X As String) As Single
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < FFA_Duodenal_MIN : BadInputs &= "FFA_Duodenal(" & X & ") = " & Value & " (Minimum Value = " & FFA_Duodenal_MIN & "), "
                Case Is > FFA_Duodenal_MAX : BadInputs &= "FFA_Duodenal(" & X & ") = " & Value & " (Maximum Value = " & FFA_Duodenal_MAX & "), "
                Case Else : _FFA_Duodenal(X) = Value
            End Select
        End Set
        Get
            ' A key missing from the table yields Nothing, which comes back as 0 for a Single, so
            ' a missing entry cannot be told apart from a stored 0.
            Return _FFA_Duodenal(X)
        End Get
    End Property
    ''' <summary>
    ''' Glycerol_Intake follows the same rules. The whole table is taken only if every entry lies
    ''' from Glycerol_Intake_MIN to Glycerol_Intake_MAX inclusive, and each bad entry adds its own
    ''' message.
    ''' </summary>
    Public Property Glycerol_Intake() As Hashtable
        Set(ByVal Value As Hashtable)
            Dim AllOK As Boolean = True
            Dim Key As String
            For Each Key In Value.Keys
                Select Case Value.Item(Key)
                    Case Is < Glycerol_Intake_MIN : BadInputs &= "Glycerol_Intake(" & Key & ") = " & Value.Item(Key) & " (Minimum Value = " & Glycerol_Intake_MIN & "), " : AllOK = False
                    Case Is > Glycerol_Intake_MAX : BadInputs &= "Glycerol_Intake(" & Key & ") = " & Value.Item(Key) & " (Maximum Value = " & Glycerol_Intake_MAX & "), " : AllOK = False
                End Select
            Next Key
            ' The clone is shallow, so keys the caller adds or removes later do not show up in the
            ' stored table.
            If AllOK Then _Glycerol_Intake = Value.Clone
        End Set
        Get
            Return _Glycerol_Intake
        End Get
    End Property
    ''' <summary>
    ''' Single-key write into the stored Glycerol_Intake table. An accepted value adds or overwrites
    ''' the key, and a rejected one only adds a BadInputs message.
    ''' </summary>
    Public Property Glycerol_Intake(ByVal X As String) As Single
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < Glycerol_Intake_MIN : BadInputs &= "Glycerol_Intake(" & X & ") = " & Value & " (Minimum Value = " & Glycerol_Intake_MIN & "), "
                Case Is > Glycerol_Intake_MAX : BadInputs &= "Glycerol_Intake(" & X & ") = " & Value & " (Maximum Value = " & Glycerol_Intake_MAX & "), "
                Case Else : _Glycerol_Intake(X) = Value
            End Select
        End Set
        Get
            ' As with FFA_Duodenal, a key missing from the table reads back as 0.
            Return _Glycerol_Intake(X)
        End Get
    End Property
    ''' <summary>
    ''' Glycerol_Degraded is a separate table with its own limits. Nothing here checks it against
    ''' Glycerol_Intake, so a degraded amount larger than the intake for the same key is accepted as
    ''' long as each lies within its own range.
    ''' </summary>
    Public Property Glycerol_Degraded() As Hashtable
        Set(ByVal Value As Hashtable)
            Dim AllOK As Boolean = True
            Dim Key As String
            For Each Key In Value.Keys
                Select Case Value.Item(Key)
                    Case Is < Glycerol_Degraded_MIN : BadInputs &= "Glycerol_Degraded(" & Key & ") = " & Value.Item(Key) & " (Minimum Value = " & Glycerol_Degraded_MIN & "), " : AllOK = False
                    Case Is > Glycerol_Degraded_MAX : BadInputs &= "Glycerol_Degraded(" & Key & ") = " & Value.Item(Key) & " (Maximum Value = " & Glycerol_Degraded_MAX & "), " : AllOK = False
                End Select
            Next Key
            ' Any out-of-range key leaves the earlier Glycerol_Degraded table in place unchanged.
            If AllOK Then _Glycerol_Degraded = Value.Clone
        End Set
        Get
            Return _Glycerol_Degraded
        End Get
    End Property
    ''' <summary>
    ''' Indexed write that is checked against the Glycerol_Degraded limits only.
    ''' </summary>
    Public Property Glycerol_Degraded(ByVal X As String) As Single
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < Glycerol_Degraded_MIN : BadInputs &= "Glycerol_Degraded(" & X & ") = " & Value & " (Minimum Value = " & Glycerol_Degraded_MIN & "), "
                Case Is > Glycerol_Degraded_MAX : BadInputs &= "Glycerol_Degraded(" & X & ") = " & Value & " (Maximum Value = " & Glycerol_Degraded_MAX & "), "
                Case Else : _Glycerol_Degraded(X) = Value
            End Select
        End Set
        Get
            Return _Glycerol_Degraded(X)
        End Get
    End Property
    ''' <summary>
    ''' Pigment_Intake uses the same all-or-nothing table rule, with Pigment_Intake_MIN and
    ''' Pigment_Intake_MAX as its inclusive bounds.
    ''' </summary>
    Public Property Pigment_Intake() As Hashtable
        Set(ByVal Value As Hashtable)
            Dim AllOK As Boolean = True
            Dim Key As String
            For Each Key In Value.Keys
                Select Case Value.Item(Key)
                    Case Is < Pigment_Intake_MIN : BadInputs &= "Pigment_Intake(" & Key & ") = " & Value.Item(Key) & " (Minimum Value = " & Pigment_Intake_MIN & "), " : AllOK = False
                    Case Is > Pigment_Intake_MAX : BadInputs &= "Pigment_Intake(" & Key & ") = " & Value.Item(Key) & " (Maximum Value = " & Pigment_Intake_MAX & "), " : AllOK = False
                End Select
            Next Key
            ' Stores a shallow copy only when no key was rejected.
            If AllOK Then _Pigment_Intake = Value.Clone
        End Set
        Get
            Return _Pigment_Intake
        End Get
    End Property
    ''' <summary>
    ''' Single-key write into the Pigment_Intake table. A rejected value keeps the previous entry
    ''' for X.
    ''' </summary>
    Public Property Pigment_Intake(ByVal X As String) As Single
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < Pigment_Intake_MIN : BadInputs &= "Pigment_Intake(" & X & ") = " & Value & " (Minimum Value = " & Pigment_Intake_MIN & "), "
                Case Is > Pigment_Intake_MAX : BadInputs &= "Pigment_Intake(" & X & ") = " & Value & " (Maximum Value = " & Pigment_Intake_MAX & "), "
                Case Else : _Pigment_Intake(X) = Value
            End Select
        End Set
        Get
            Return _Pigment_Intake(X)
        End Get
    End Property
    ''' <summary>
    ''' Pigment_Degraded works the same way. Like the glycerol pair, it is never compared with
    ''' Pigment_Intake.
    ''' </summary>
    Public Property Pigment_Degraded() As Hashtable
        Set(ByVal Value As Hashtable)
            Dim AllOK As Boolean = True
            Dim Key As String
            For Each Key In Value.Keys
                Select Case Value.Item(Key)
                    Case Is < Pigment_Degraded_MIN : BadInputs &= "Pigment_Degraded(" & Key & ") = " & Value.Item(Key) & " (Minimum Value = " & Pigment_Degraded_MIN & "), " : AllOK = False
                    Case Is > Pigment_Degraded_MAX : BadInputs &= "Pigment_Degraded(" & Key & ") = " & Value.Item(Key) & " (Maximum Value = " & Pigment_Degraded_MAX & "), " : AllOK = False
                End Select
            Next Key
            ' A single bad key keeps the previous Pigment_Degraded table in its entirety.
            If AllOK Then _Pigment_Degraded = Value.Clone
        End Set
        Get
            Return _Pigment_Degraded
        End Get
    End Property
    ''' <summary>
    ''' Indexed write that is range checked against the Pigment_Degraded limits.
    ''' </summary>
    Public Property Pigment_Degraded(ByVal X As String) As Single
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < Pigment_Degraded_MIN : BadInputs &= "Pigment_Degraded(" & X & ") = " & Value & " (Minimum Value = " & Pigment_Degraded_MIN & "), "
                Case Is > Pigment_Degraded_MAX : BadInputs &= "Pigment_Degraded(" & X & ") = " & Value & " (Maximum Value = " & Pigment_Degraded_MAX & "), "
                Case Else : _Pigment_Degraded(X) = Value
            End Select
        End Set
        Get
            ' Returns 0 for a key not in the table, which looks the same as a stored zero.
            Return _Pigment_Degraded(X)
        End Get
    End Property
    ''' <summary>
    ''' A plain flag with no range check, so every value is stored.
    ''' </summary>
    Public Property UseAvgBactAAComp() As Boolean
        Set(ByVal Value As Boolean)
            _UseAvgBactAAComp = Value
        End Set
        Get
            Return _UseAvgBactAAComp
        End Get
    End Property
    ''' <summary>
    ''' Whole-array form of AA_CW_Comp. It shares its stored array with the indexed AA_CW_Comp(AA)
    ''' below.
    ''' </summary>
    Public Property AA_CW_Comp() As Array
        Set(ByVal Value As Array)
            ' Unlike the hashtable setters, elements are checked one by one. In-range elements are
            ' copied into the stored array at the same index, and bad ones keep their old value,
            ' so a partly bad array is partly applied.
            Dim i As Integer
            ' The stored array must already hold at least Value.Length elements, because it is not
            ' resized here.
            For i = 0 To Value.Length - 1
                ' A rejected element is logged under its position i, so a message reading
                ' AA_CW_Comp(3) refers to the fourth element. With an empty array the loop does
                ' not run and nothing changes.
                Select Case Value(i)
                    Case Is < AA_CW_Comp_MIN : BadInputs &= "AA_CW_Comp(" & i & ") = " & Value(i) & " (Minimum Value = " & AA_CW_Comp_MIN & "), "
                    Case Is > AA_CW_Comp_MAX : BadInputs &= "AA_CW_Comp(" & i & ") = " & Value(i) & " (Maximum Value = " & AA_CW_Comp_MAX & "), "
                    ' If Value is longer than the stored array, this line throws once i passes the
                    ' stored array's end. The elements before that point have already been written
                    ' by then.
                    Case Else : _AA_CW_Comp(i) = Value(i)
                End Select
            Next i
        End Set
        Get
            ' Returns the stored array itself, so writes through it are not range checked.
            Return _AA_CW_Comp
        End Get
    End Property
    ''' <summary>
    ''' Indexed form. AA is the same zero-based index that the whole-array setter reports in its
    ''' messages.
    ''' </summary>
    Public Property AA_CW_Comp(ByVal AA As Integer) As Single
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < AA_CW_Comp_MIN : BadInputs &= "AA_CW_Comp(" & AA & ") = " & Value & " (Minimum Value = " & AA_CW_Comp_MIN & "), "
                Case Is > AA_CW_Comp_MAX : BadInputs &= "AA_CW_Comp(" & AA & ") = " & Value & " (Maximum Value = " & AA_CW_Comp_MAX & "), "
                ' AA is used directly as a zero-based index into the stored array. An index past
                ' its end throws instead of being logged.
                Case Else : _AA_CW_Comp(AA) = Value
            End Select
        End Set
        Get
            ' An AA outside the stored array throws here as well.
            Return _AA_CW_Comp(AA)
        End Get
    End Property
    ''' <summary>
    ''' AA_NCW_Comp behaves like AA_CW_Comp. Its elements are range checked one by one against
    ''' AA_NCW_Comp_MIN and AA_NCW_Comp_MAX, so a partly bad array is partly applied.
    ''' </summary>
    Public Property AA_NCW_Comp() As Array
        Set(ByVal Value As Array)
            Dim i As Integer
            ' Value must not be longer than the stored array, because the stored array is never
            ' resized here.
            For i = 0 To Value.Length - 1
                Select Case Value(i)
                    Case Is < AA_NCW_Comp_MIN : BadInputs &= "AA_NCW_Comp(" & i & ") = " & Value(i) & " (Minimum Value = " & AA_NCW_Comp_MIN & "), "
                    Case Is > AA_NCW_Comp_MAX : BadInputs &= "AA_NCW_Comp(" & i & ") = " & Value(i) & " (Maximum Value = " & AA_NCW_Comp_MAX & "), "
                    Case Else : _AA_NCW_Comp(i) = Value(i)
                End Select
            Next i
        End Set
        Get
            ' The stored array is returned directly, so writes made through it bypass the limits.
            Return _AA_NCW_Comp
        End Get
    End Property
    ''' <summary>
    ''' Single-element write. A rejected value leaves that element unchanged, and an index past the
    ''' end throws.
    ''' </summary>
    Public Property AA_NCW_Comp(ByVal AA As Integer) As Single
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < AA_NCW_Comp_MIN : BadInputs &= "AA_NCW_Comp(" & AA & ") = " & Value & " (Minimum Value = " & AA_NCW_Comp_MIN & "), "
                Case Is > AA_NCW_Comp_MAX : BadInputs &= "AA_NCW_Comp(" & AA & ") = " & Value & " (Maximum Value = " & AA_NCW_Comp_MAX & "), "
                Case Else : _AA_NCW_Comp(AA) = Value
            End Select
        End Set
        Get
            Return _AA_NCW_Comp(AA)
        End Get
    End Property
    ''' <summary>
    ''' Same element-by-element rule for AA_Avg_Bact_Comp, with its own limits and stored array.
    ''' UseAvgBactAAComp is not read by any of these setters.
    ''' </summary>
    Public Property AA_Avg_Bact_Comp() As Array
        Set(ByVal Value As Array)
            Dim i As Integer
            For i = 0 To Value.Length - 1
                Select Case Value(i)
                    Case Is < AA_Avg_Bact_Comp_MIN : BadInputs &= "AA_Avg_Bact_Comp(" & i & ") = " & Value(i) & " (Minimum Value = " & AA_Avg_Bact_Comp_MIN & "), "
                    Case Is > AA_Avg_Bact_Comp_MAX : BadInputs &= "AA_Avg_Bact_Comp(" & i & ") = " & Value(i) & " (Maximum Value = " & AA_Avg_Bact_Comp_MAX & "), "
                    ' An element that is NaN compares false against both limits, so it falls
                    ' through to here and is stored. The same holds for the other range-checked
                    ' setters.
                    Case Else : _AA_Avg_Bact_Comp(i) = Value(i)
                End Select
            Next i
        End Set
        Get
            Return _AA_Avg_Bact_Comp
        End Get
    End Property
    ''' <summary>
    ''' Single-element write into AA_Avg_Bact_Comp, checked against its limits. An index outside the
    ''' stored array throws instead of being logged.
    ''' </summary>
    Public Property AA_Avg_Bact_Comp(ByVal AA As Integer) As Single
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < AA_Avg_Bact_Comp_MIN : BadInputs &= "AA_Avg_Bact_Comp(" & AA & ") = " & Value & " (Minimum Value = " & AA_Avg_Bact_Comp_MIN & "), "
                Case Is > AA_Avg_Bact_Comp_MAX : BadInputs &= "AA_Avg_Bact_Comp(" & AA & ") = " & Value & " (Maximum Value = " & AA_Avg_Bact_Comp_MAX & "), "
                Case Else : _AA_Avg_Bact_Comp(AA) = Value
            End Select
        End Set
        Get
            ' An AA past the end of the stored array throws.
            Return _AA_Avg_Bact_Comp(AA)
        End Get
    End Property
    ''' <summary>
    ''' Scalar input checked against AA_CW_Digestibility_MIN and AA_CW_Digestibility_MAX, with both
    ''' bounds inclusive.
    ''' </summary>
    Public Property AA_CW_Digestibility() As Single
        Set(ByVal Value As Single)
            ' A rejected value leaves the previous digestibility in place, and the caller only
            ' learns of it through BadInputs.
            Select Case Value
                Case Is < AA_CW_Digestibility_MIN : BadInputs &= "AA_CW_Digestibility = " & Value & " (Minimum Value = " & AA_CW_Digestibility_MIN & "), "
                Case Is > AA_CW_Digestibility_MAX : BadInputs &= "AA_CW_Digestibility = " & Value & " (Maximum Value = " & AA_CW_Digestibility_MAX & "), "
                Case Else : _AA_CW_Digestibility = Value
            End Select
        End Set
        Get
            Return _AA_CW_Digestibility
        End Get
    End Property
    ''' <summary>
    ''' Same as AA_CW_Digestibility, but with independent limits. The two digestibilities are not
    ''' checked against each other, and a rejected value keeps the previous one.
    ''' </summary>
    Public Property AA_NCW_Digestibility() As Single
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < AA_NCW_Digestibility_MIN : BadInputs &= "AA_NCW_Digestibility = " & Value & " (Minimum Value = " & AA_NCW_Digestibility_MIN & "), "
                Case Is > AA_NCW_Digestibility_MAX : BadInputs &= "AA_NCW_Digestibility = " & Value & " (Maximum Value = " & AA_NCW_Digestibility_MAX & "), "
                Case Else : _AA_NCW_Digestibility = Value
            End Select
        End Set
        Get
            Return _AA_NCW_Digestibility
        End Get
    End Property
    ''' <summary>
    ''' Scalar with its own inclusive limits, following the same log-and-keep rule as the
    ''' digestibilities.
    ''' </summary>
    Public Property Micro_RE_TP() As Single
        Set(ByVal Value As Single)
            ' A rejected value leaves the previous Micro_RE_TP in place.
            Select Case Value
                Case Is < Micro_RE_TP_MIN : BadInputs &= "Micro_RE_TP = " & Value & " (Minimum Value = " & Micro_RE_TP_MIN & "), "
                Case Is > Micro_RE_TP_MAX : BadInputs &= "Micro_RE_TP = " & Value & " (Maximum Value = " & Micro_RE_TP_MAX & "), "
                Case Else : _Micro_RE_TP = Value
            End Select
        End Set
        Get
            ' Returns the last accepted value, because rejected sets never reach the field.
            Return _Micro_RE_TP
        End Get
    End Property
#End Region
End Class

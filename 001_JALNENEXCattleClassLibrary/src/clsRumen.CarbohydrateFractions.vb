' Holds the rumen model's per-feed carbohydrate fraction inputs and its daily fatty acid, glycerol
' and pigment intakes, each behind a property whose setter checks the value against paired _MIN
' and _MAX members. A value outside its range is never stored. Instead a message naming the input,
' the rejected value and the bound it broke is appended to the shared BadInputs string, so a
' caller can assign many inputs and then read one list of errors. Carbohydrate fractions and dry
' matter fed are held in tables keyed by feed name, which can be reached one entry at a time or
' replaced as a whole table that is accepted only if every entry passes. Option Strict Off lets
' table values, held as Object, be compared with the numeric bounds and returned as Single without
' explicit casts.
Option Strict Off
Option Explicit On
Imports System.Math

Partial Public Class clsRumen

#Region "Rumen: Declarations"

    'DNC'////////////////////

    'DNC'////////////////////

    'DNC'////////////////////

    'DNC'////////////////////

    'DNC'////////////////////

    'DNC'////////////////////

    'DNC'////////////////////

    'DNC'////////////////////

#End Region

#Region "Rumen: Internal Functions and Properties"

    ''' <summary>
    ''' Total C18:1 Cis Intake (g/d)
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Total_C18_1_Cis_Intake() As Single
        'DNC'UPGRADE_WARNING: Single has a new behavior.
        Get
            Total_C18_1_Cis_Intake = _Total_C18_1_Cis_Intake
        End Get
        Set(ByVal Value As Single)
            ' Both bounds are inclusive: a value equal to Total_C18_1_Cis_Intake_MIN or _MAX fails
            ' both Is tests and is stored by Case Else. A rejected value is not clamped, and the
            ' field keeps whatever value it held before the call.
            Select Case Value
                Case Is < Total_C18_1_Cis_Intake_MIN
                    ' The setter never throws. Each message ends with ", " so that successive
                    ' rejections across all properties build one comma-separated list in
                    ' BadInputs, and a clean run leaves BadInputs as it was.
                    BadInputs = BadInputs & "Total_C18_1_Cis_Intake = " & Value & " (Minimum Value = " & Total_C18_1_Cis_Intake_MIN & "), "
                Case Is > Total_C18_1_Cis_Intake_MAX
                    BadInputs = BadInputs & "Total_C18_1_Cis_Intake = " & Value & " (Maximum Value = " & Total_C18_1_Cis_Intake_MAX & "), "
                Case Else
                    ' A NaN is false for both the < and > comparisons, so it reaches this branch
                    ' and is stored like any in-range number.
                    _Total_C18_1_Cis_Intake = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Total C18:2 Intake (g/d)
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Total_C18_2_Intake() As Single
        'DNC'UPGRADE_WARNING: Single has a new behavior.
        Get
            Total_C18_2_Intake = _Total_C18_2_Intake
        End Get
        Set(ByVal Value As Single)
            ' For example, if Total_C18_2_Intake_MAX were 500, assigning 600 appends
            ' "Total_C18_2_Intake = 600 (Maximum Value = 500), " to BadInputs, and the getter
            ' still returns the earlier value.
            Select Case Value
                Case Is < Total_C18_2_Intake_MIN
                    BadInputs = BadInputs & "Total_C18_2_Intake = " & Value & " (Minimum Value = " & Total_C18_2_Intake_MIN & "), "
                Case Is > Total_C18_2_Intake_MAX
                    BadInputs = BadInputs & "Total_C18_2_Intake = " & Value & " (Maximum Value = " & Total_C18_2_Intake_MAX & "), "
                Case Else
                    _Total_C18_2_Intake = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Total C18:3 Intake (g/d)
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Total_C18_3_Intake() As Single
        'DNC'UPGRADE_WARNING: Single has a new behavior.
        Get
            Total_C18_3_Intake = _Total_C18_3_Intake
        End Get
        Set(ByVal Value As Single)
            ' Same inclusive check and reject-and-log behaviour, using the C18:3 bounds.
            Select Case Value
                Case Is < Total_C18_3_Intake_MIN
                    BadInputs = BadInputs & "Total_C18_3_Intake = " & Value & " (Minimum Value = " & Total_C18_3_Intake_MIN & "), "
                Case Is > Total_C18_3_Intake_MAX
                    BadInputs = BadInputs & "Total_C18_3_Intake = " & Value & " (Maximum Value = " & Total_C18_3_Intake_MAX & "), "
                Case Else
                    _Total_C18_3_Intake = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Total Other (e.g., satureated FA) Intake (g/d)
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Total_Other_Intake() As Single
        'DNC'UPGRADE_WARNING: Single has a new behavior.
        Get
            Total_Other_Intake = _Total_Other_Intake
        End Get
        Set(ByVal Value As Single)
            ' Everything not counted as C18:1 cis, C18:2 or C18:3 goes here, under the same range
            ' check against its own bounds.
            Select Case Value
                Case Is < Total_Other_Intake_MIN
                    BadInputs = BadInputs & "Total_Other_Intake = " & Value & " (Minimum Value = " & Total_Other_Intake_MIN & "), "
                Case Is > Total_Other_Intake_MAX
                    BadInputs = BadInputs & "Total_Other_Intake = " & Value & " (Maximum Value = " & Total_Other_Intake_MAX & "), "
                Case Else
                    _Total_Other_Intake = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Total Glycerol Fed (g/d)
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Total_Glycerol_Intake() As Single
        Get
            Total_Glycerol_Intake = _Total_Glycerol_Intake
        End Get
        Set(ByVal Value As Single)
            ' The check is the same as for the fatty acid intakes. An out-of-range glycerol amount
            ' leaves the earlier stored amount in effect.
            Select Case Value
                Case Is < Total_Glycerol_Intake_MIN
                    BadInputs = BadInputs & "Total_Glycerol_Intake = " & Value & " (Minimum Value = " & Total_Glycerol_Intake_MIN & "), "
                Case Is > Total_Glycerol_Intake_MAX
                    BadInputs = BadInputs & "Total_Glycerol_Intake = " & Value & " (Maximum Value = " & Total_Glycerol_Intake_MAX & "), "
                Case Else
                    _Total_Glycerol_Intake = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Total Pigment Fed (g/d)
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Total_Pigment_Intake() As Single
        'DNC'UPGRADE_WARNING: Single has a new behavior.
        Get
            Total_Pigment_Intake = _Total_Pigment_Intake
        End Get
        Set(ByVal Value As Single)
            ' Pigment intake follows the same pattern: stored only when inside
            ' Total_Pigment_Intake_MIN..MAX, otherwise logged.
            Select Case Value
                Case Is < Total_Pigment_Intake_MIN
                    BadInputs = BadInputs & "Total_Pigment_Intake = " & Value & " (Minimum Value = " & Total_Pigment_Intake_MIN & "), "
                Case Is > Total_Pigment_Intake_MAX
                    BadInputs = BadInputs & "Total_Pigment_Intake = " & Value & " (Maximum Value = " & Total_Pigment_Intake_MAX & "), "
                Case Else
                    _Total_Pigment_Intake = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Set the Microbial Protein Volatile Solids ratio to the ratio of CP to CP from RDP
    ''' </summary>
    ''' <remarks></remarks>
    Public Property MVA_kp_Switch() As Boolean
        Get
            MVA_kp_Switch = _MVA_kp_Switch
        End Get
        Set(ByVal Value As Boolean)
            ' Unlike the numeric inputs, this flag has no range check and any Boolean is stored as
            ' given. BadInputs is never touched.
            _MVA_kp_Switch = Value
        End Set
    End Property

    ''' <summary>
    ''' There is no setter, so _Total_CHO_B3 can be changed only from inside the class, and no range
    ''' check applies to it through this property.
    ''' </summary>
    Public ReadOnly Property Total_CHO_B3() As Single
        Get
            Total_CHO_B3 = _Total_CHO_B3
        End Get
    End Property

    ''' <summary>
    ''' Read-only in the same way as Total_CHO_B3, returning the backing field unchanged.
    ''' </summary>
    Public ReadOnly Property Total_CHO_C() As Single
        Get
            Total_CHO_C = _Total_CHO_C
        End Get
    End Property

#Region "Arrays"

    ''' <summary>
    ''' Feed Source
    ''' </summary>
    ''' <remarks>Set default value in InitializeFeed</remarks>
    Public Property DMFed(ByVal X As String) As Single
        'DNC'UPGRADE_WARNING: Single has a new behavior.
        Get
            ' Looks up feed name X in the backing Hashtable. A name that is not present gives
            ' Nothing, which converts to 0 for the Single result, so a mistyped feed name reads as
            ' zero and does not raise an error.
            DMFed = _DMFed.Item(X)
        End Get
        Set(ByVal Value As Single)
            ' The per-feed setter applies the DMFed bounds to this one value and puts the feed key
            ' in parentheses in the message, so a rejection can be traced to its feed.
            Select Case Value
                Case Is < DMFed_MIN
                    BadInputs = BadInputs & "DMFed(" & X & ") = " & Value & " (Minimum Value = " & DMFed_MIN & "), "
                Case Is > DMFed_MAX
                    BadInputs = BadInputs & "DMFed(" & X & ") = " & Value & " (Maximum Value = " & DMFed_MAX & "), "
                Case Else
                    ' Assigning through a Hashtable's Item adds the key if it is absent. This line
                    ' therefore both updates known feeds and creates entries for new ones, while a
                    ' rejected value creates no entry.
                    _DMFed.Item(X) = Value
            End Select
        End Set
    End Property
    ''' <summary>
    ''' The getter hands back the stored table itself, not a copy, so entries changed through it
    ''' skip the DMFed_MIN/MAX checks. The setter validates a whole replacement table before taking
    ''' it.
    ''' </summary>
    Public Property DMFed() As Hashtable
        Get
            DMFed = _DMFed
        End Get
        Set(ByVal Value As Hashtable)
            ' GoodFlag records whether every entry passed. The loop does not stop at the first
            ' failure, so each out-of-range entry gets its own message.
            Dim GoodFlag As Boolean
            Dim Key As String
            GoodFlag = True
            ' If Value is Nothing, reading Value.Keys throws a NullReferenceException. An empty
            ' table runs the loop zero times, leaves GoodFlag True and so replaces the stored
            ' table with an empty one.
            For Each Key In Value.Keys
                ' Value(Key) is an Object, and the comparison with the bound is resolved at run
                ' time. No Case Else is needed because an in-range entry simply leaves GoodFlag as
                ' it is.
                Select Case Value(Key)
                    Case Is < DMFed_MIN
                        BadInputs = BadInputs & "DMFed(" & Key & ") = " & Value(Key) & " (Minimum Value = " & DMFed_MIN & "), "
                        GoodFlag = False
                    Case Is > DMFed_MAX
                        BadInputs = BadInputs & "DMFed(" & Key & ") = " & Value(Key) & " (Maximum Value = " & DMFed_MAX & "), "
                        GoodFlag = False
                End Select
            Next
            ' Acceptance is all or nothing. With DMFed_MIN at 0, {"hay": 10, "corn": -1} logs one
            ' message for corn, sets GoodFlag False and keeps the old table, so hay's 10 is not
            ' applied either. Storing a clone means that keys the caller later adds to or removes
            ' from its own table do not reach the model.
            If GoodFlag Then _DMFed = Value.Clone
        End Set
    End Property

    ''' <summary>
    ''' Carbohydrate A1
    ''' </summary>
    ''' <remarks></remarks>
    Public Property CHOA1(ByVal X As String) As Single
        'DNC'UPGRADE_WARNING: Single has a new behavior.
        Get
            ' As with DMFed, a feed missing from the CHOA1 table reads as 0.
            CHOA1 = _CHOA1.Item(X)
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < CHOA1_MIN
                    BadInputs = BadInputs & "CHOA1(" & X & ") = " & Value & " (Minimum Value = " & CHOA1_MIN & "), "
                Case Is > CHOA1_MAX
                    BadInputs = BadInputs & "CHOA1(" & X & ") = " & Value & " (Maximum Value = " & CHOA1_MAX & "), "
                Case Else
                    ' Stores or adds the entry for feed X only after it passed the CHOA1 bounds.
                    _CHOA1.Item(X) = Value
            End Select
        End Set
    End Property
    Public Property CHOA1() As Hashtable
        Get
            CHOA1 = _CHOA1
        End Get
        Set(ByVal Value As Hashtable)
            Dim GoodFlag As Boolean
            Dim Key As String
            GoodFlag = True
            ' Every entry is checked against CHOA1_MIN and CHOA1_MAX, and each failure is logged
            ' with its key.
            For Each Key In Value.Keys
                Select Case Value(Key)
                    Case Is < CHOA1_MIN
                        BadInputs = BadInputs & "CHOA1(" & Key & ") = " & Value(Key) & " (Minimum Value = " & CHOA1_MIN & "), "
                        GoodFlag = False
                    Case Is > CHOA1_MAX
                        BadInputs = BadInputs & "CHOA1(" & Key & ") = " & Value(Key) & " (Maximum Value = " & CHOA1_MAX & "), "
                        GoodFlag = False
                End Select
            Next
            ' The stored CHOA1 table is replaced by a copy only when no entry failed. Otherwise
            ' the earlier table stays in force unchanged.
            If GoodFlag Then _CHOA1 = Value.Clone
        End Set
    End Property

    ''' <summary>
    ''' Carbohydrate A2
    ''' </summary>
    ''' <remarks></remarks>
    Public Property CHOA2(ByVal X As String) As Single
        'DNC'UPGRADE_WARNING: Single has a new behavior.
        Get
            CHOA2 = _CHOA2.Item(X)
        End Get
        Set(ByVal Value As Single)
            ' This is the same inclusive range check as the other fractions, using the CHOA2
            ' bounds. A value exactly at either bound is accepted.
            Select Case Value
                Case Is < CHOA2_MIN
                    BadInputs = BadInputs & "CHOA2(" & X & ") = " & Value & " (Minimum Value = " & CHOA2_MIN & "), "
                Case Is > CHOA2_MAX
                    BadInputs = BadInputs & "CHOA2(" & X & ") = " & Value & " (Maximum Value = " & CHOA2_MAX & "), "
                Case Else
                    _CHOA2.Item(X) = Value
            End Select
        End Set
    End Property
    Public Property CHOA2() As Hashtable
        Get
            ' This returns the live CHOA2 table, so changes made through it are not range checked.
            CHOA2 = _CHOA2
        End Get
        Set(ByVal Value As Hashtable)
            Dim GoodFlag As Boolean
            Dim Key As String
            GoodFlag = True
            For Each Key In Value.Keys
                Select Case Value(Key)
                    Case Is < CHOA2_MIN
                        BadInputs = BadInputs & "CHOA2(" & Key & ") = " & Value(Key) & " (Minimum Value = " & CHOA2_MIN & "), "
                        GoodFlag = False
                    Case Is > CHOA2_MAX
                        BadInputs = BadInputs & "CHOA2(" & Key & ") = " & Value(Key) & " (Maximum Value = " & CHOA2_MAX & "), "
                        GoodFlag = False
                End Select
            Next
            ' The all-or-nothing rule applies here too: a single out-of-range CHOA2 entry rejects
            ' the whole replacement.
            If GoodFlag Then _CHOA2 = Value.Clone
        End Set
    End Property

    ''' <summary>
    ''' Carbohydrate A3
    ''' </summary>
    ''' <remarks></remarks>
    Public Property CHOA3(ByVal X As String) As Single
        'DNC'UPGRADE_WARNING: Single has a new behavior.
        Get
            ' A feed absent from the CHOA3 table reads as 0.
            CHOA3 = _CHOA3.Item(X)
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < CHOA3_MIN
                    BadInputs = BadInputs & "CHOA3(" & X & ") = " & Value & " (Minimum Value = " & CHOA3_MIN & "), "
                Case Is > CHOA3_MAX
                    BadInputs = BadInputs & "CHOA3(" & X & ") = " & Value & " (Maximum Value = " & CHOA3_MAX & "), "
                Case Else
                    _CHOA3.Item(X) = Value
            End Select
        End Set
    End Property
    Public Property CHOA3() As Hashtable
        Get
            CHOA3 = _CHOA3
        End Get
        Set(ByVal Value As Hashtable)
            Dim GoodFlag As Boolean
            Dim Key As String
            GoodFlag = True
            ' Each failing CHOA3 entry adds its own message before the table is judged as a whole.
            For Each Key In Value.Keys
                Select Case Value(Key)
                    Case Is < CHOA3_MIN
                        BadInputs = BadInputs & "CHOA3(" & Key & ") = " & Value(Key) & " (Minimum Value = " & CHOA3_MIN & "), "
                        GoodFlag = False
                    Case Is > CHOA3_MAX
                        BadInputs = BadInputs & "CHOA3(" & Key & ") = " & Value(Key) & " (Maximum Value = " & CHOA3_MAX & "), "
                        GoodFlag = False
                End Select
            Next
            ' The copy is stored only when every CHOA3 entry lies within CHOA3_MIN..CHOA3_MAX.
            If GoodFlag Then _CHOA3 = Value.Clone
        End Set
    End Property

    ''' <summary>
    ''' Carbohydrate A4
    ''' </summary>
    ''' <remarks></remarks>
    Public Property CHOA4(ByVal X As String) As Single
        'DNC'UPGRADE_WARNING: Single has a new behavior.
        Get
            CHOA4 = _CHOA4.Item(X)
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < CHOA4_MIN
                    BadInputs = BadInputs & "CHOA4(" & X & ") = " & Value & " (Minimum Value = " & CHOA4_MIN & "), "
                Case Is > CHOA4_MAX
                    BadInputs = BadInputs & "CHOA4(" & X & ") = " & Value & " (Maximum Value = " & CHOA4_MAX & "), "
                Case Else
                    ' Adds a CHOA4 entry for a new feed name or overwrites an existing one.
                    _CHOA4.Item(X) = Value
            End Select
        End Set
    End Property
    Public Property CHOA4() As Hashtable
        Get
            CHOA4 = _CHOA4
        End Get
        Set(ByVal Value As Hashtable)
            Dim GoodFlag As Boolean
            Dim Key As String
            GoodFlag = True
            For Each Key In Value.Keys
                Select Case Value(Key)
                    Case Is < CHOA4_MIN
                        BadInputs = BadInputs & "CHOA4(" & Key & ") = " & Value(Key) & " (Minimum Value = " & CHOA4_MIN & "), "
                        GoodFlag = False
                    Case Is > CHOA4_MAX
                        BadInputs = BadInputs & "CHOA4(" & Key & ") = " & Value(Key) & " (Maximum Value = " & CHOA4_MAX & "), "
                        GoodFlag = False
                End Select
            Next
            ' A replacement CHOA4 table is taken only if it is fully in range, so the stored table
            ' is never a mix of old and new entries.
            If GoodFlag Then _CHOA4 = Value.Clone
        End Set
    End Property

    ''' <summary>
    ''' Carbohydrate B1
    ''' </summary>
    ''' <remarks></remarks>
    Public Property CHOB1(ByVal X As String) As Single
        'DNC'UPGRADE_WARNING: Single has a new behavior.
        Get
            ' Missing feed names return 0 for CHOB1, as for the other tables.
            CHOB1 = _CHOB1.Item(X)
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < CHOB1_MIN
                    BadInputs = BadInputs & "CHOB1(" & X & ") = " & Value & " (Minimum Value = " & CHOB1_MIN & "), "
                Case Is > CHOB1_MAX
                    BadInputs = BadInputs & "CHOB1(" & X & ") = " & Value & " (Maximum Value = " & CHOB1_MAX & "), "
                Case Else
                    _CHOB1.Item(X) = Value
            End Select
        End Set
    End Property
    Public Property CHOB1() As Hashtable
        Get
            CHOB1 = _CHOB1
        End Get
        Set(ByVal Value As Hashtable)
            Dim GoodFlag As Boolean
            Dim Key As String
            GoodFlag = True
            For Each Key In Value.Keys
                Select Case Value(Key)
                    Case Is < CHOB1_MIN
                        BadInputs = BadInputs & "CHOB1(" & Key & ") = " & Value(Key) & " (Minimum Value = " & CHOB1_MIN & "), "
                        GoodFlag = False
                    Case Is > CHOB1_MAX
                        BadInputs = BadInputs & "CHOB1(" & Key & ") = " & Value(Key) & " (Maximum Value = " & CHOB1_MAX & "), "
                        GoodFlag = False
                End Select
            Next
            ' All-or-nothing replacement of the CHOB1 table, using a copy so that later changes
            ' the caller makes to its own table have no effect here.
            If GoodFlag Then _CHOB1 = Value.Clone
        End Set
    End Property

    ''' <summary>
    ''' Carbohydrate B2
    ''' </summary>
    ''' <remarks></remarks>
    Public Property CHOB2(ByVal X As String) As Single
        'DNC'UPGRADE_WARNING: Single has a new behavior.
        Get
            CHOB2 = _CHOB2.Item(X)
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < CHOB2_MIN
                    BadInputs = BadInputs & "CHOB2(" & X & ") = " & Value & " (Minimum Value = " & CHOB2_MIN & "), "
                Case Is > CHOB2_MAX
                    BadInputs = BadInputs & "CHOB2(" & X & ") = " & Value & " (Maximum Value = " & CHOB2_MAX & "), "
                Case Else
                    ' The CHOB2 entry for X is written, or created, only after passing the CHOB2
                    ' bounds.
                    _CHOB2.Item(X) = Value
            End Select
        End Set
    End Property
    Public Property CHOB2() As Hashtable
        Get
            CHOB2 = _CHOB2
        End Get
        Set(ByVal Value As Hashtable)
            Dim GoodFlag As Boolean
            Dim Key As String
            GoodFlag = True
            For Each Key In Value.Keys
                Select Case Value(Key)
                    Case Is < CHOB2_MIN
                        BadInputs = BadInputs & "CHOB2(" & Key & ") = " & Value(Key) & " (Minimum Value = " & CHOB2_MIN & "), "
                        GoodFlag = False
                    Case Is > CHOB2_MAX
                        BadInputs = BadInputs & "CHOB2(" & Key & ") = " & Value(Key) & " (Maximum Value = " & CHOB2_MAX & "), "
                        GoodFlag = False
                End Select
            Next
            ' A rejected CHOB2 table leaves the earlier one in force. BadInputs holds one message
            ' for each entry that failed.
            If GoodFlag Then _CHOB2 = Value.Clone
        End Set
    End Property

    ''' <summary>
    ''' Carbohydrate B3
    ''' </summary>
    ''' <remarks></remarks>
    Public Property CHOB3(ByVal X As String) As Single
        'DNC'UPGRADE_WARNING: Single has a new behavior.
        Get
            ' A feed missing from the CHOB3 table reads as 0.
            CHOB3 = _CHOB3.Item(X)
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < CHOB3_MIN
                    BadInputs = BadInputs & "CHOB3(" & X & ") = " & Value & " (Minimum Value = " & CHOB3_MIN & "), "
                Case Is > CHOB3_MAX
                    BadInputs = BadInputs & "CHOB3(" & X & ") = " & Value & " (Maximum Value = " & CHOB3_MAX & "), "
                Case Else
                    _CHOB3.Item(X) = Value
            End Select
        End Set
    End Property
    Public Property CHOB3() As Hashtable
        Get
            CHOB3 = _CHOB3
        End Get
        Set(ByVal Value As Hashtable)
            Dim GoodFlag As Boolean
            Dim Key As String
            GoodFlag = True
            For Each Key In Value.Keys
                Select Case Value(Key)
                    Case Is < CHOB3_MIN
                        BadInputs = BadInputs & "CHOB3(" & Key & ") = " & Value(Key) & " (Minimum Value = " & CHOB3_MIN & "), "
                        GoodFlag = False
                    Case Is > CHOB3_MAX
                        BadInputs = BadInputs & "CHOB3(" & Key & ") = " & Value(Key) & " (Maximum Value = " & CHOB3_MAX & "), "
                        GoodFlag = False
                End Select
            Next
            ' The same whole-table rule applies to CHOB3: replaced by a copy only if every value
            ' lies between CHOB3_MIN and CHOB3_MAX.
            If GoodFlag Then _CHOB3 = Value.Clone
        End Set
    End Property

    ''' <summary>
    ''' Carbohydrate C
    ''' </summary>
    ''' <remarks></remarks>
    Public Property CHOC(ByVal X As String) As Single
        'DNC'UPGRADE_WARNING: Single has a new behavior.
        Get
            ' A feed name not present in the CHOC table gives 0, as for the other fractions.
            CHOC = _CHOC.Item(X)
        End Get
        Set(ByVal Value As Single)
            ' Values are checked against CHOC_MIN and CHOC_MAX with inclusive bounds, and a
            ' rejected value keeps the earlier entry for X.
            Select Case Value
                Case Is < CHOC_MIN
                    BadInputs = BadInputs & "CHOC(" & X & ") = " & Value & " (Minimum Value = " & CHOC_MIN & "), "
                Case Is > CHOC_MAX
                    BadInputs = BadInputs & "CHOC(" & X & ") = " & Value & " (Maximum Value = " & CHOC_MAX & "), "
                Case Else
                    ' Writing through Item creates the CHOC entry for a new feed name. A value
                    ' that failed the check never creates one.
                    _CHOC.Item(X) = Value
            End Select
        End Set
    End Property

#End Region

#End Region

End Class

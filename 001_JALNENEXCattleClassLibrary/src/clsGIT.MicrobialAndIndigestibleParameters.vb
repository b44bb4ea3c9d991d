' Exposes range-checked Single inputs for microbial composition and indigestible nutrient
' parameters, plus read-only ration totals and per-feed intake lookups for clsGIT. Every
' validating setter compares the incoming value with a matching _MIN and _MAX member of the class.
' An accepted value goes into its private backing field. A rejected value is described in the
' shared BadInputs string, and the field keeps its previous value. No exception is raised, so
' callers must inspect BadInputs after assigning inputs. The totals and intake properties only
' read backing fields that these properties never write.
Option Explicit On
Option Strict On

Partial Public Class clsGIT

#Region "Properties - Microbial CP Parameters"
    ''' <summary>
    ''' Both bounds are inclusive because the checks use strict less-than and greater-than. A value
    ''' exactly equal to FC_Micro_TP_MIN or FC_Micro_TP_MAX falls through to Case Else and is
    ''' stored.
    ''' </summary>
    Public Property FC_Micro_TP() As Single
        Get
            ' The getter returns whatever was last accepted. After a rejected assignment it still
            ' returns the earlier value, so reading the property alone cannot show whether the
            ' last assignment succeeded.
            Return _FC_Micro_TP
        End Get
        Set(ByVal Value As Single)
            ' Select Case tests its cases in order, so a value below the minimum never reaches the
            ' maximum test, and each assignment appends at most one message.
            Select Case Value
                Case Is < FC_Micro_TP_MIN
                    ' For example, assigning -1 when the minimum is 0 appends "FC_Micro_TP = -1
                    ' (Minimum Value = 0), " and leaves _FC_Micro_TP unchanged. The trailing comma
                    ' and space let later messages follow in the same string.
                    BadInputs &= "FC_Micro_TP = " & CStr(Value) & " (Minimum Value = " & CStr(FC_Micro_TP_MIN) & "), "
                Case Is > FC_Micro_TP_MAX
                    ' CStr formats the Single using the current culture, so the decimal separator
                    ' in the message depends on the machine's regional settings.
                    BadInputs &= "FC_Micro_TP = " & CStr(Value) & " (Maximum Value = " & CStr(FC_Micro_TP_MAX) & "), "
                ' A Single NaN compares false against both bounds, so it reaches this branch and
                ' is stored rather than reported.
                Case Else
                    _FC_Micro_TP = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Validated like FC_Micro_TP but against its own NFC_Micro_TP_MIN and NFC_Micro_TP_MAX, so the
    ''' two members of each FC/NFC pair can have different allowed ranges.
    ''' </summary>
    Public Property NFC_Micro_TP() As Single
        Get
            Return _NFC_Micro_TP
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < NFC_Micro_TP_MIN
                    ' The property name is a string literal. If the property is renamed, this text
                    ' must change too, or BadInputs will report the old name.
                    BadInputs &= "NFC_Micro_TP = " & CStr(Value) & " (Minimum Value = " & CStr(NFC_Micro_TP_MIN) & "), "
                Case Is > NFC_Micro_TP_MAX
                    BadInputs &= "NFC_Micro_TP = " & CStr(Value) & " (Maximum Value = " & CStr(NFC_Micro_TP_MAX) & "), "
                Case Else
                    _NFC_Micro_TP = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Same accept-or-report pattern. Setting FC_Micro_CellWall does not check or adjust any other
    ''' parameter, so no combined limit across parameters is enforced here.
    ''' </summary>
    Public Property FC_Micro_CellWall() As Single
        Get
            Return _FC_Micro_CellWall
        End Get
        Set(ByVal Value As Single)
            ' The bounds are read on every assignment rather than captured once, so any change to
            ' FC_Micro_CellWall_MIN or _MAX takes effect for the next set.
            Select Case Value
                Case Is < FC_Micro_CellWall_MIN
                    BadInputs &= "FC_Micro_CellWall = " & CStr(Value) & " (Minimum Value = " & CStr(FC_Micro_CellWall_MIN) & "), "
                Case Is > FC_Micro_CellWall_MAX
                    BadInputs &= "FC_Micro_CellWall = " & CStr(Value) & " (Maximum Value = " & CStr(FC_Micro_CellWall_MAX) & "), "
                Case Else
                    _FC_Micro_CellWall = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Paired with FC_Micro_CellWall but stored in a separate field. Rejecting one of the pair
    ''' leaves the other unaffected.
    ''' </summary>
    Public Property NFC_Micro_CellWall() As Single
        Get
            Return _NFC_Micro_CellWall
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < NFC_Micro_CellWall_MIN
                    ' Repeated invalid assignments add repeated messages, because these setters
                    ' only ever append to BadInputs and never remove text.
                    BadInputs &= "NFC_Micro_CellWall = " & CStr(Value) & " (Minimum Value = " & CStr(NFC_Micro_CellWall_MIN) & "), "
                Case Is > NFC_Micro_CellWall_MAX
                    BadInputs &= "NFC_Micro_CellWall = " & CStr(Value) & " (Maximum Value = " & CStr(NFC_Micro_CellWall_MAX) & "), "
                Case Else
                    _NFC_Micro_CellWall = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Follows the same rule as the properties above: in-range values are stored, out-of-range
    ''' values are reported in BadInputs and discarded.
    ''' </summary>
    Public Property FC_Micro_NA() As Single
        Get
            Return _FC_Micro_NA
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < FC_Micro_NA_MIN
                    BadInputs &= "FC_Micro_NA = " & CStr(Value) & " (Minimum Value = " & CStr(FC_Micro_NA_MIN) & "), "
                Case Is > FC_Micro_NA_MAX
                    BadInputs &= "FC_Micro_NA = " & CStr(Value) & " (Maximum Value = " & CStr(FC_Micro_NA_MAX) & "), "
                Case Else
                    _FC_Micro_NA = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' A rejected NFC_Micro_NA leaves _NFC_Micro_NA at whatever it held before, which may be its
    ''' default of zero if it was never successfully set.
    ''' </summary>
    Public Property NFC_Micro_NA() As Single
        Get
            Return _NFC_Micro_NA
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < NFC_Micro_NA_MIN
                    BadInputs &= "NFC_Micro_NA = " & CStr(Value) & " (Minimum Value = " & CStr(NFC_Micro_NA_MIN) & "), "
                Case Is > NFC_Micro_NA_MAX
                    BadInputs &= "NFC_Micro_NA = " & CStr(Value) & " (Maximum Value = " & CStr(NFC_Micro_NA_MAX) & "), "
                Case Else
                    _NFC_Micro_NA = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Values at the boundaries are accepted. For example, if FC_Micro_Sugar_MAX were 10, assigning
    ''' 10 is stored, while assigning 10.5 appends a Maximum Value message.
    ''' </summary>
    Public Property FC_Micro_Sugar() As Single
        Get
            Return _FC_Micro_Sugar
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < FC_Micro_Sugar_MIN
                    BadInputs &= "FC_Micro_Sugar = " & CStr(Value) & " (Minimum Value = " & CStr(FC_Micro_Sugar_MIN) & "), "
                Case Is > FC_Micro_Sugar_MAX
                    BadInputs &= "FC_Micro_Sugar = " & CStr(Value) & " (Maximum Value = " & CStr(FC_Micro_Sugar_MAX) & "), "
                Case Else
                    _FC_Micro_Sugar = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Validated independently of FC_Micro_Sugar, using the NFC_Micro_Sugar bounds.
    ''' </summary>
    Public Property NFC_Micro_Sugar() As Single
        Get
            Return _NFC_Micro_Sugar
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < NFC_Micro_Sugar_MIN
                    BadInputs &= "NFC_Micro_Sugar = " & CStr(Value) & " (Minimum Value = " & CStr(NFC_Micro_Sugar_MIN) & "), "
                Case Is > NFC_Micro_Sugar_MAX
                    BadInputs &= "NFC_Micro_Sugar = " & CStr(Value) & " (Maximum Value = " & CStr(NFC_Micro_Sugar_MAX) & "), "
                Case Else
                    _NFC_Micro_Sugar = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Same range check. The message includes both the offending value and the violated limit, so
    ''' one BadInputs string can report several failures from one input pass.
    ''' </summary>
    Public Property FC_Micro_StarchLike() As Single
        Get
            Return _FC_Micro_StarchLike
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < FC_Micro_StarchLike_MIN
                    BadInputs &= "FC_Micro_StarchLike = " & CStr(Value) & " (Minimum Value = " & CStr(FC_Micro_StarchLike_MIN) & "), "
                Case Is > FC_Micro_StarchLike_MAX
                    BadInputs &= "FC_Micro_StarchLike = " & CStr(Value) & " (Maximum Value = " & CStr(FC_Micro_StarchLike_MAX) & "), "
                Case Else
                    _FC_Micro_StarchLike = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Validated against the NFC_Micro_StarchLike_MIN and _MAX pair. An out-of-range value never
    ''' reaches _NFC_Micro_StarchLike.
    ''' </summary>
    Public Property NFC_Micro_StarchLike() As Single
        Get
            Return _NFC_Micro_StarchLike
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < NFC_Micro_StarchLike_MIN
                    BadInputs &= "NFC_Micro_StarchLike = " & CStr(Value) & " (Minimum Value = " & CStr(NFC_Micro_StarchLike_MIN) & "), "
                Case Is > NFC_Micro_StarchLike_MAX
                    BadInputs &= "NFC_Micro_StarchLike = " & CStr(Value) & " (Maximum Value = " & CStr(NFC_Micro_StarchLike_MAX) & "), "
                Case Else
                    _NFC_Micro_StarchLike = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Same accept-or-report logic. Only one side of the range is reported per failure, because the
    ''' minimum test runs before the maximum test.
    ''' </summary>
    Public Property FC_Micro_CHO() As Single
        Get
            Return _FC_Micro_CHO
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < FC_Micro_CHO_MIN
                    BadInputs &= "FC_Micro_CHO = " & CStr(Value) & " (Minimum Value = " & CStr(FC_Micro_CHO_MIN) & "), "
                Case Is > FC_Micro_CHO_MAX
                    BadInputs &= "FC_Micro_CHO = " & CStr(Value) & " (Maximum Value = " & CStr(FC_Micro_CHO_MAX) & "), "
                Case Else
                    _FC_Micro_CHO = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' If NFC_Micro_CHO_MIN were greater than NFC_Micro_CHO_MAX, every value would be rejected,
    ''' because each value fails one of the two tests.
    ''' </summary>
    Public Property NFC_Micro_CHO() As Single
        Get
            Return _NFC_Micro_CHO
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < NFC_Micro_CHO_MIN
                    BadInputs &= "NFC_Micro_CHO = " & CStr(Value) & " (Minimum Value = " & CStr(NFC_Micro_CHO_MIN) & "), "
                Case Is > NFC_Micro_CHO_MAX
                    BadInputs &= "NFC_Micro_CHO = " & CStr(Value) & " (Maximum Value = " & CStr(NFC_Micro_CHO_MAX) & "), "
                Case Else
                    _NFC_Micro_CHO = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Same pattern, applied to the FC_Micro_Fat bounds.
    ''' </summary>
    Public Property FC_Micro_Fat() As Single
        Get
            Return _FC_Micro_Fat
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < FC_Micro_Fat_MIN
                    BadInputs &= "FC_Micro_Fat = " & CStr(Value) & " (Minimum Value = " & CStr(FC_Micro_Fat_MIN) & "), "
                Case Is > FC_Micro_Fat_MAX
                    BadInputs &= "FC_Micro_Fat = " & CStr(Value) & " (Maximum Value = " & CStr(FC_Micro_Fat_MAX) & "), "
                Case Else
                    _FC_Micro_Fat = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Validated independently of UseFatModel. The range check applies whether or not that flag is
    ''' set.
    ''' </summary>
    Public Property NFC_Micro_Fat() As Single
        Get
            Return _NFC_Micro_Fat
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < NFC_Micro_Fat_MIN
                    BadInputs &= "NFC_Micro_Fat = " & CStr(Value) & " (Minimum Value = " & CStr(NFC_Micro_Fat_MIN) & "), "
                Case Is > NFC_Micro_Fat_MAX
                    BadInputs &= "NFC_Micro_Fat = " & CStr(Value) & " (Maximum Value = " & CStr(NFC_Micro_Fat_MAX) & "), "
                Case Else
                    _NFC_Micro_Fat = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Same range check as the other microbial parameters.
    ''' </summary>
    Public Property FC_Micro_Ash() As Single
        Get
            Return _FC_Micro_Ash
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < FC_Micro_Ash_MIN
                    BadInputs &= "FC_Micro_Ash = " & CStr(Value) & " (Minimum Value = " & CStr(FC_Micro_Ash_MIN) & "), "
                Case Is > FC_Micro_Ash_MAX
                    BadInputs &= "FC_Micro_Ash = " & CStr(Value) & " (Maximum Value = " & CStr(FC_Micro_Ash_MAX) & "), "
                Case Else
                    _FC_Micro_Ash = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Last of the microbial pairs. It is validated against its own NFC_Micro_Ash limits.
    ''' </summary>
    Public Property NFC_Micro_Ash() As Single
        Get
            Return _NFC_Micro_Ash
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < NFC_Micro_Ash_MIN
                    BadInputs &= "NFC_Micro_Ash = " & CStr(Value) & " (Minimum Value = " & CStr(NFC_Micro_Ash_MIN) & "), "
                Case Is > NFC_Micro_Ash_MAX
                    BadInputs &= "NFC_Micro_Ash = " & CStr(Value) & " (Maximum Value = " & CStr(NFC_Micro_Ash_MAX) & "), "
                Case Else
                    _NFC_Micro_Ash = Value
            End Select
        End Set
    End Property
#End Region

#Region "Properties - Indigestible Nutrients"
    ''' <summary>
    ''' Begins the indigestible group. Each property here uses the identical inclusive range check
    ''' and appends to the same BadInputs string as the microbial group, so messages from both
    ''' groups mix in one string.
    ''' </summary>
    Public Property FC_ID_TP() As Single
        Get
            Return _FC_ID_TP
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < FC_ID_TP_MIN
                    ' The message format is the same as elsewhere: name = value, then the limit in
                    ' parentheses, then a trailing comma and space.
                    BadInputs &= "FC_ID_TP = " & CStr(Value) & " (Minimum Value = " & CStr(FC_ID_TP_MIN) & "), "
                Case Is > FC_ID_TP_MAX
                    BadInputs &= "FC_ID_TP = " & CStr(Value) & " (Maximum Value = " & CStr(FC_ID_TP_MAX) & "), "
                Case Else
                    _FC_ID_TP = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Validated against NFC_ID_TP_MIN and NFC_ID_TP_MAX. The FC_ID_TP value does not influence
    ''' this check.
    ''' </summary>
    Public Property NFC_ID_TP() As Single
        Get
            Return _NFC_ID_TP
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < NFC_ID_TP_MIN
                    BadInputs &= "NFC_ID_TP = " & CStr(Value) & " (Minimum Value = " & CStr(NFC_ID_TP_MIN) & "), "
                Case Is > NFC_ID_TP_MAX
                    BadInputs &= "NFC_ID_TP = " & CStr(Value) & " (Maximum Value = " & CStr(NFC_ID_TP_MAX) & "), "
                Case Else
                    _NFC_ID_TP = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Same accept-or-report behaviour. A rejected value is not clamped to the nearest bound; it is
    ''' discarded.
    ''' </summary>
    Public Property FC_ID_BNA() As Single
        Get
            Return _FC_ID_BNA
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < FC_ID_BNA_MIN
                    BadInputs &= "FC_ID_BNA = " & CStr(Value) & " (Minimum Value = " & CStr(FC_ID_BNA_MIN) & "), "
                Case Is > FC_ID_BNA_MAX
                    BadInputs &= "FC_ID_BNA = " & CStr(Value) & " (Maximum Value = " & CStr(FC_ID_BNA_MAX) & "), "
                Case Else
                    _FC_ID_BNA = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Follows the same inclusive range rule, using the NFC_ID_BNA limits.
    ''' </summary>
    Public Property NFC_ID_BNA() As Single
        Get
            Return _NFC_ID_BNA
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < NFC_ID_BNA_MIN
                    BadInputs &= "NFC_ID_BNA = " & CStr(Value) & " (Minimum Value = " & CStr(NFC_ID_BNA_MIN) & "), "
                Case Is > NFC_ID_BNA_MAX
                    BadInputs &= "NFC_ID_BNA = " & CStr(Value) & " (Maximum Value = " & CStr(NFC_ID_BNA_MAX) & "), "
                Case Else
                    _NFC_ID_BNA = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Same range check on FC_ID_CW.
    ''' </summary>
    Public Property FC_ID_CW() As Single
        Get
            Return _FC_ID_CW
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < FC_ID_CW_MIN
                    BadInputs &= "FC_ID_CW = " & CStr(Value) & " (Minimum Value = " & CStr(FC_ID_CW_MIN) & "), "
                Case Is > FC_ID_CW_MAX
                    BadInputs &= "FC_ID_CW = " & CStr(Value) & " (Maximum Value = " & CStr(FC_ID_CW_MAX) & "), "
                Case Else
                    _FC_ID_CW = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Paired with FC_ID_CW and validated separately against the NFC_ID_CW bounds.
    ''' </summary>
    Public Property NFC_ID_CW() As Single
        Get
            Return _NFC_ID_CW
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < NFC_ID_CW_MIN
                    BadInputs &= "NFC_ID_CW = " & CStr(Value) & " (Minimum Value = " & CStr(NFC_ID_CW_MIN) & "), "
                Case Is > NFC_ID_CW_MAX
                    BadInputs &= "NFC_ID_CW = " & CStr(Value) & " (Maximum Value = " & CStr(NFC_ID_CW_MAX) & "), "
                Case Else
                    _NFC_ID_CW = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Same pattern. As with every setter here, the previous value survives a rejected assignment.
    ''' </summary>
    Public Property FC_ID_CHO() As Single
        Get
            Return _FC_ID_CHO
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < FC_ID_CHO_MIN
                    BadInputs &= "FC_ID_CHO = " & CStr(Value) & " (Minimum Value = " & CStr(FC_ID_CHO_MIN) & "), "
                Case Is > FC_ID_CHO_MAX
                    BadInputs &= "FC_ID_CHO = " & CStr(Value) & " (Maximum Value = " & CStr(FC_ID_CHO_MAX) & "), "
                Case Else
                    _FC_ID_CHO = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Validated against the NFC_ID_CHO limits only.
    ''' </summary>
    Public Property NFC_ID_CHO() As Single
        Get
            Return _NFC_ID_CHO
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < NFC_ID_CHO_MIN
                    BadInputs &= "NFC_ID_CHO = " & CStr(Value) & " (Minimum Value = " & CStr(NFC_ID_CHO_MIN) & "), "
                Case Is > NFC_ID_CHO_MAX
                    BadInputs &= "NFC_ID_CHO = " & CStr(Value) & " (Maximum Value = " & CStr(NFC_ID_CHO_MAX) & "), "
                Case Else
                    _NFC_ID_CHO = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Same inclusive range check on the indigestible fat value.
    ''' </summary>
    Public Property FC_ID_Fat() As Single
        Get
            Return _FC_ID_Fat
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < FC_ID_Fat_MIN
                    BadInputs &= "FC_ID_Fat = " & CStr(Value) & " (Minimum Value = " & CStr(FC_ID_Fat_MIN) & "), "
                Case Is > FC_ID_Fat_MAX
                    BadInputs &= "FC_ID_Fat = " & CStr(Value) & " (Maximum Value = " & CStr(FC_ID_Fat_MAX) & "), "
                Case Else
                    _FC_ID_Fat = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Independent of FC_ID_Fat. Each member of the pair is accepted or rejected on its own.
    ''' </summary>
    Public Property NFC_ID_Fat() As Single
        Get
            Return _NFC_ID_Fat
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < NFC_ID_Fat_MIN
                    BadInputs &= "NFC_ID_Fat = " & CStr(Value) & " (Minimum Value = " & CStr(NFC_ID_Fat_MIN) & "), "
                Case Is > NFC_ID_Fat_MAX
                    BadInputs &= "NFC_ID_Fat = " & CStr(Value) & " (Maximum Value = " & CStr(NFC_ID_Fat_MAX) & "), "
                Case Else
                    _NFC_ID_Fat = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Same range check on FC_ID_Ash.
    ''' </summary>
    Public Property FC_ID_Ash() As Single
        Get
            Return _FC_ID_Ash
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < FC_ID_Ash_MIN
                    BadInputs &= "FC_ID_Ash = " & CStr(Value) & " (Minimum Value = " & CStr(FC_ID_Ash_MIN) & "), "
                Case Is > FC_ID_Ash_MAX
                    BadInputs &= "FC_ID_Ash = " & CStr(Value) & " (Maximum Value = " & CStr(FC_ID_Ash_MAX) & "), "
                Case Else
                    _FC_ID_Ash = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Validated against the NFC_ID_Ash limits.
    ''' </summary>
    Public Property NFC_ID_Ash() As Single
        Get
            Return _NFC_ID_Ash
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < NFC_ID_Ash_MIN
                    BadInputs &= "NFC_ID_Ash = " & CStr(Value) & " (Minimum Value = " & CStr(NFC_ID_Ash_MIN) & "), "
                Case Is > NFC_ID_Ash_MAX
                    BadInputs &= "NFC_ID_Ash = " & CStr(Value) & " (Maximum Value = " & CStr(NFC_ID_Ash_MAX) & "), "
                Case Else
                    _NFC_ID_Ash = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' A single value rather than an FC/NFC pair, but it uses the same inclusive check and the same
    ''' BadInputs reporting.
    ''' </summary>
    Public Property Feed_ID_Ash() As Single
        Get
            Return _Feed_ID_Ash
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < Feed_ID_Ash_MIN
                    BadInputs &= "Feed_ID_Ash = " & CStr(Value) & " (Minimum Value = " & CStr(Feed_ID_Ash_MIN) & "), "
                Case Is > Feed_ID_Ash_MAX
                    BadInputs &= "Feed_ID_Ash = " & CStr(Value) & " (Maximum Value = " & CStr(Feed_ID_Ash_MAX) & "), "
                Case Else
                    _Feed_ID_Ash = Value
            End Select
        End Set
    End Property
#End Region

#Region "Properties - Fat model V1.0/2.1"
    ''' <summary>
    ''' Unlike the numeric inputs, any Boolean is accepted as given. Nothing is written to
    ''' BadInputs, and no range applies.
    ''' </summary>
    Public Property UseFatModel() As Boolean
        Get
            Return _UseFatModel
        End Get
        Set(ByVal Value As Boolean)
            _UseFatModel = Value
        End Set
    End Property
#End Region

#Region "Properties - Ration Summary"
    ''' <summary>
    ''' Read-only. _Ration_TotalDMFed is not assigned by any property shown, so its value depends on
    ''' other code in the class having set it.
    ''' </summary>
    Public ReadOnly Property Ration_TotalDMFed() As Single
        Get
            Return _Ration_TotalDMFed
        End Get
    End Property

    ''' <summary>
    ''' Read-only, like Ration_TotalDMFed, and backed by _Ration_TotalAsFed.
    ''' </summary>
    Public ReadOnly Property Ration_TotalAsFed() As Single
        Get
            Return _Ration_TotalAsFed
        End Get
    End Property
#End Region

#Region "Properties - Individual Feed Intakes"
    ''' <summary>
    ''' X is the key used to look up the entry in _DMFed, and CSng converts the stored item to
    ''' Single. Whatever the collection holds under that key must therefore be convertible to
    ''' Single.
    ''' </summary>
    Public ReadOnly Property DMFed(ByVal X As String) As Single
        Get
            Return CSng(_DMFed.Item(X))
        End Get
    End Property

    ''' <summary>
    ''' Same keyed lookup as DMFed, but against _CP_Intake. The property does not check that X
    ''' exists before calling Item.
    ''' </summary>
    Public ReadOnly Property CP_Intake(ByVal X As String) As Single
        Get
            Return CSng(_CP_Intake.Item(X))
        End Get
    End Property

    ''' <summary>
    ''' Keyed lookup into _SP_Intake, converted to Single.
    ''' </summary>
    Public ReadOnly Property SP_Intake(ByVal X As String) As Single
        Get
            Return CSng(_SP_Intake.Item(X))
        End Get
    End Property

    ''' <summary>
    ''' Keyed lookup into _Forage_Intake. The key must match the one used when the entry was stored,
    ''' because Item matches keys exactly as given.
    ''' </summary>
    Public ReadOnly Property Forage_Intake(ByVal X As String) As Single
        Get
            Return CSng(_Forage_Intake.Item(X))
        End Get
    End Property

    ''' <summary>
    ''' Keyed lookup into _Conc_Intake, converted with CSng.
    ''' </summary>
    Public ReadOnly Property Conc_Intake(ByVal X As String) As Single
        Get
            Return CSng(_Conc_Intake.Item(X))
        End Get
    End Property

    ''' <summary>
    ''' Keyed lookup into _CHO_Intake. Each intake has its own collection, so a key found in one is
    ''' not checked against another.
    ''' </summary>
    Public ReadOnly Property CHO_Intake(ByVal X As String) As Single
        Get
            Return CSng(_CHO_Intake.Item(X))
        End Get
    End Property

    ''' <summary>
    ''' Keyed lookup into _NDF_Intake, converted to Single.
    ''' </summary>
    Public ReadOnly Property NDF_Intake(ByVal X As String) As Single
        Get
            Return CSng(_NDF_Intake.Item(X))
        End Get
    End Property

    ''' <summary>
    ''' Keyed lookup into _ADF_Intake, converted to Single.
    ''' </summary>
    Public ReadOnly Property ADF_Intake(ByVal X As String) As Single
        Get
            Return CSng(_ADF_Intake.Item(X))
        End Get
    End Property

    ''' <summary>
    ''' Keyed lookup into _peNDF_Intake. The result is narrowed to Single whatever type was stored.
    ''' </summary>
    Public ReadOnly Property peNDF_Intake(ByVal X As String) As Single
        Get
            Return CSng(_peNDF_Intake.Item(X))
        End Get
    End Property

    ''' <summary>
    ''' Keyed lookup into _peCHO_C_Intake, converted with CSng.
    ''' </summary>
    Public ReadOnly Property peCHO_C_Intake(ByVal X As String) As Single
        Get
            Return CSng(_peCHO_C_Intake.Item(X))
        End Get
    End Property

    ''' <summary>
    ''' Keyed lookup into _ForageNDF_Intake, converted to Single.
    ''' </summary>
    Public ReadOnly Property ForageNDF_Intake(ByVal X As String) As Single
        Get
            Return CSng(_ForageNDF_Intake.Item(X))
        End Get
    End Property

    ''' <summary>
    ''' Keyed lookup into _NDIP_Intake, converted to Single. Like the other intake properties, it is
    ''' read-only.
    ''' </summary>
    Public ReadOnly Property NDIP_Intake(ByVal X As String) As Single
        Get
            Return CSng(_NDIP_Intake.Item(X))
        End Get
    End Property
#End Region

End Class

' Holds the input switches, the feed list and the numeric coefficients of clsLowerTract. Each
' coefficient is a property whose setter compares the incoming Single with that property's own
' _MIN and _MAX bounds before storing it. An out-of-range value is neither stored nor raised as an
' error; the setter appends a 'Name = value (Minimum Value = bound), ' or '(Maximum Value =
' bound), ' entry to the shared BadInputs string and leaves the backing field unchanged. A caller
' can therefore assign a batch of inputs and then read BadInputs once to collect the rejections.
' The list property, the indexed Feeds property and the default Item all read the same _Feeds
' list.
Partial Public Class clsLowerTract
#Region "Underlying Properties"
    ''' <summary>
    ''' The two Boolean switches are stored exactly as given. Unlike the numeric coefficients below,
    ''' they have no range check and never add to BadInputs.
    ''' </summary>
    Public Property UseBactAshAdjust() As Boolean
        Get
            Return _UseBactAshAdjust
        End Get
        Set(ByVal Value As Boolean)
            _UseBactAshAdjust = Value
        End Set
    End Property

    Public Property UseFatModel() As Boolean
        Get
            Return _UseFatModel
        End Get
        Set(ByVal Value As Boolean)
            _UseFatModel = Value
        End Set
    End Property

    ''' <summary>
    ''' Reads or replaces one feed by zero-based position in _Feeds. The setter overwrites the entry
    ''' at that position rather than inserting, so X must already be a valid index. As with any
    ''' List(Of T) indexer, an X outside 0 to Count - 1 throws ArgumentOutOfRangeException.
    ''' </summary>
    Public Property Feeds(ByVal X As Integer) As clsFeed
        Get
            Return _Feeds(X)
        End Get
        Set(ByVal Value As clsFeed)
            _Feeds(X) = Value
        End Set
    End Property
    ''' <summary>
    ''' Default access to Feeds: obj(i) or obj.Item(i) is Feeds(i).
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal x As Integer) As clsFeed
        Get
            ' Goes through the indexed Feeds property rather than _Feeds directly, so
            ' default-index reads follow any change to that getter. Writes must use Feeds(i) =
            ' value, because Item is read-only.
            Return Feeds(x)
        End Get
    End Property

    Public Property Feeds() As List(Of clsFeed)
        Get
            ' Returns the backing list itself, not a copy. Add, Remove or element replacement by
            ' the caller therefore changes the feeds this object holds.
            Return _Feeds
        End Get
        Set(ByVal Value As List(Of clsFeed))
            ' Builds a fresh list and copies the caller's entries into it one by one, so later Add
            ' or Remove calls on the caller's list do not alter _Feeds; the entries themselves are
            ' whatever Value(f) returns. Assigning Nothing fails at Value.Count with a
            ' NullReferenceException, and by then _Feeds has already been replaced by an empty
            ' list.
            _Feeds = New List(Of clsFeed)
            ' With an empty input list, Count - 1 is -1, so the loop body never runs and _Feeds
            ' ends up empty.
            For f As Integer = 0 To Value.Count - 1
                _Feeds.Add(Value(f))
            Next
        End Set
    End Property

    ''' <summary>
    ''' First of the range-checked coefficients. Every numeric property after it repeats the same
    ''' shape with its own name and bounds, so a change to the reporting format has to be made in
    ''' each setter.
    ''' </summary>
    Public Property Rumen_FFA_Digestibility_C12_0() As Single
        Get
            Return _Rumen_FFA_Digestibility_C12_0
        End Get
        Set(ByVal Value As Single)
            ' Both bounds are inclusive, because only values strictly below _MIN or strictly above
            ' _MAX are rejected. A NaN fails both comparisons and reaches Case Else, so it is
            ' stored. Positive or negative infinity is caught by the upper or lower branch.
            Select Case Value
                Case Is < Rumen_FFA_Digestibility_C12_0_MIN
                    ' Example: if the minimum were 0, assigning -0.5 would append
                    ' 'Rumen_FFA_Digestibility_C12_0 = -0.5 (Minimum Value = 0), ' and leave the
                    ' stored value untouched. CStr formats with the current culture, so the
                    ' decimal separator in the message can differ between machines.
                    BadInputs &= "Rumen_FFA_Digestibility_C12_0 = " & CStr(Value) & _
                                 " (Minimum Value = " & CStr(Rumen_FFA_Digestibility_C12_0_MIN) & "), "
                Case Is > Rumen_FFA_Digestibility_C12_0_MAX
                    BadInputs &= "Rumen_FFA_Digestibility_C12_0 = " & CStr(Value) & _
                                 " (Maximum Value = " & CStr(Rumen_FFA_Digestibility_C12_0_MAX) & "), "
                ' Only this branch writes the backing field, so through this property the field
                ' changes only when the value passes both checks.
                Case Else
                    _Rumen_FFA_Digestibility_C12_0 = Value
            End Select
        End Set
    End Property

    Public Property Rumen_FFA_Digestibility_C14_0() As Single
        Get
            Return _Rumen_FFA_Digestibility_C14_0
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < Rumen_FFA_Digestibility_C14_0_MIN
                    ' The name at the start of each message is a hand-written string, not derived
                    ' from the property. Renaming a property therefore means updating the text in
                    ' both of its BadInputs lines as well.
                    BadInputs &= "Rumen_FFA_Digestibility_C14_0 = " & CStr(Value) & _
                                 " (Minimum Value = " & CStr(Rumen_FFA_Digestibility_C14_0_MIN) & "), "
                Case Is > Rumen_FFA_Digestibility_C14_0_MAX
                    BadInputs &= "Rumen_FFA_Digestibility_C14_0 = " & CStr(Value) & _
                                 " (Maximum Value = " & CStr(Rumen_FFA_Digestibility_C14_0_MAX) & "), "
                Case Else
                    _Rumen_FFA_Digestibility_C14_0 = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Rejections accumulate: assigning an out-of-range value twice appends two entries. These
    ''' setters only append to BadInputs and never reset it, so its text keeps growing across
    ''' assignments.
    ''' </summary>
    Public Property Rumen_FFA_Digestibility_C16_0() As Single
        Get
            Return _Rumen_FFA_Digestibility_C16_0
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < Rumen_FFA_Digestibility_C16_0_MIN
                    BadInputs &= "Rumen_FFA_Digestibility_C16_0 = " & CStr(Value) & _
                                 " (Minimum Value = " & CStr(Rumen_FFA_Digestibility_C16_0_MIN) & "), "
                Case Is > Rumen_FFA_Digestibility_C16_0_MAX
                    BadInputs &= "Rumen_FFA_Digestibility_C16_0 = " & CStr(Value) & _
                                 " (Maximum Value = " & CStr(Rumen_FFA_Digestibility_C16_0_MAX) & "), "
                Case Else
                    _Rumen_FFA_Digestibility_C16_0 = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Each Rumen_FFA_Digestibility property has its own pair of bounds, so a value accepted for
    ''' C16_0 can still be rejected here.
    ''' </summary>
    Public Property Rumen_FFA_Digestibility_C16_1() As Single
        Get
            Return _Rumen_FFA_Digestibility_C16_1
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < Rumen_FFA_Digestibility_C16_1_MIN
                    BadInputs &= "Rumen_FFA_Digestibility_C16_1 = " & CStr(Value) & _
                                 " (Minimum Value = " & CStr(Rumen_FFA_Digestibility_C16_1_MIN) & "), "
                Case Is > Rumen_FFA_Digestibility_C16_1_MAX
                    BadInputs &= "Rumen_FFA_Digestibility_C16_1 = " & CStr(Value) & _
                                 " (Maximum Value = " & CStr(Rumen_FFA_Digestibility_C16_1_MAX) & "), "
                Case Else
                    _Rumen_FFA_Digestibility_C16_1 = Value
            End Select
        End Set
    End Property

    Public Property Rumen_FFA_Digestibility_C18_0() As Single
        Get
            Return _Rumen_FFA_Digestibility_C18_0
        End Get
        Set(ByVal Value As Single)
            ' A value exactly equal to Rumen_FFA_Digestibility_C18_0_MAX falls through to Case
            ' Else and is stored. One above it, even by the smallest Single step, is reported
            ' instead.
            Select Case Value
                Case Is < Rumen_FFA_Digestibility_C18_0_MIN
                    BadInputs &= "Rumen_FFA_Digestibility_C18_0 = " & CStr(Value) & _
                                 " (Minimum Value = " & CStr(Rumen_FFA_Digestibility_C18_0_MIN) & "), "
                Case Is > Rumen_FFA_Digestibility_C18_0_MAX
                    BadInputs &= "Rumen_FFA_Digestibility_C18_0 = " & CStr(Value) & _
                                 " (Maximum Value = " & CStr(Rumen_FFA_Digestibility_C18_0_MAX) & "), "
                Case Else
                    _Rumen_FFA_Digestibility_C18_0 = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' The Trans and Cis properties are validated and stored separately; neither setter looks at
    ''' the other's value.
    ''' </summary>
    Public Property Rumen_FFA_Digestibility_C18_1_Trans() As Single
        Get
            Return _Rumen_FFA_Digestibility_C18_1_Trans
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < Rumen_FFA_Digestibility_C18_1_Trans_MIN
                    BadInputs &= "Rumen_FFA_Digestibility_C18_1_Trans = " & CStr(Value) & _
                                 " (Minimum Value = " & CStr(Rumen_FFA_Digestibility_C18_1_Trans_MIN) & "), "
                Case Is > Rumen_FFA_Digestibility_C18_1_Trans_MAX
                    BadInputs &= "Rumen_FFA_Digestibility_C18_1_Trans = " & CStr(Value) & _
                                 " (Maximum Value = " & CStr(Rumen_FFA_Digestibility_C18_1_Trans_MAX) & "), "
                Case Else
                    _Rumen_FFA_Digestibility_C18_1_Trans = Value
            End Select
        End Set
    End Property

    Public Property Rumen_FFA_Digestibility_C18_1_Cis() As Single
        Get
            Return _Rumen_FFA_Digestibility_C18_1_Cis
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < Rumen_FFA_Digestibility_C18_1_Cis_MIN
                    BadInputs &= "Rumen_FFA_Digestibility_C18_1_Cis = " & CStr(Value) & _
                                 " (Minimum Value = " & CStr(Rumen_FFA_Digestibility_C18_1_Cis_MIN) & "), "
                Case Is > Rumen_FFA_Digestibility_C18_1_Cis_MAX
                    BadInputs &= "Rumen_FFA_Digestibility_C18_1_Cis = " & CStr(Value) & _
                                 " (Maximum Value = " & CStr(Rumen_FFA_Digestibility_C18_1_Cis_MAX) & "), "
                Case Else
                    _Rumen_FFA_Digestibility_C18_1_Cis = Value
            End Select
        End Set
    End Property

    Public Property Rumen_FFA_Digestibility_C18_2() As Single
        Get
            Return _Rumen_FFA_Digestibility_C18_2
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < Rumen_FFA_Digestibility_C18_2_MIN
                    BadInputs &= "Rumen_FFA_Digestibility_C18_2 = " & CStr(Value) & _
                                 " (Minimum Value = " & CStr(Rumen_FFA_Digestibility_C18_2_MIN) & "), "
                Case Is > Rumen_FFA_Digestibility_C18_2_MAX
                    BadInputs &= "Rumen_FFA_Digestibility_C18_2 = " & CStr(Value) & _
                                 " (Maximum Value = " & CStr(Rumen_FFA_Digestibility_C18_2_MAX) & "), "
                Case Else
                    _Rumen_FFA_Digestibility_C18_2 = Value
            End Select
        End Set
    End Property

    Public Property Rumen_FFA_Digestibility_C18_3() As Single
        Get
            Return _Rumen_FFA_Digestibility_C18_3
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < Rumen_FFA_Digestibility_C18_3_MIN
                    BadInputs &= "Rumen_FFA_Digestibility_C18_3 = " & CStr(Value) & _
                                 " (Minimum Value = " & CStr(Rumen_FFA_Digestibility_C18_3_MIN) & "), "
                Case Is > Rumen_FFA_Digestibility_C18_3_MAX
                    BadInputs &= "Rumen_FFA_Digestibility_C18_3 = " & CStr(Value) & _
                                 " (Maximum Value = " & CStr(Rumen_FFA_Digestibility_C18_3_MAX) & "), "
                Case Else
                    _Rumen_FFA_Digestibility_C18_3 = Value
            End Select
        End Set
    End Property

    Public Property Rumen_FFA_Digestibility_Other() As Single
        Get
            Return _Rumen_FFA_Digestibility_Other
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < Rumen_FFA_Digestibility_Other_MIN
                    ' Each entry ends in ', ', so the combined BadInputs text carries a trailing
                    ' separator that a caller has to trim before display.
                    BadInputs &= "Rumen_FFA_Digestibility_Other = " & CStr(Value) & _
                                 " (Minimum Value = " & CStr(Rumen_FFA_Digestibility_Other_MIN) & "), "
                Case Is > Rumen_FFA_Digestibility_Other_MAX
                    BadInputs &= "Rumen_FFA_Digestibility_Other = " & CStr(Value) & _
                                 " (Maximum Value = " & CStr(Rumen_FFA_Digestibility_Other_MAX) & "), "
                Case Else
                    _Rumen_FFA_Digestibility_Other = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' ID_Glycerol and ID_Pigment follow the same check-then-store rule, with a rejected assignment
    ''' keeping whatever the field held before.
    ''' </summary>
    Public Property ID_Glycerol() As Single
        Get
            Return _ID_Glycerol
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < ID_Glycerol_MIN
                    BadInputs &= "ID_Glycerol = " & CStr(Value) & _
                                 " (Minimum Value = " & CStr(ID_Glycerol_MIN) & "), "
                Case Is > ID_Glycerol_MAX
                    BadInputs &= "ID_Glycerol = " & CStr(Value) & _
                                 " (Maximum Value = " & CStr(ID_Glycerol_MAX) & "), "
                Case Else
                    ' Example: if ID_Glycerol holds 0.9 and an out-of-range value is then
                    ' assigned, a later read still returns 0.9. Code that reads the property right
                    ' after setting it cannot tell from the value alone that the set failed; the
                    ' BadInputs entry is the only signal.
                    _ID_Glycerol = Value
            End Select
        End Set
    End Property

    Public Property ID_Pigment() As Single
        Get
            Return _ID_Pigment
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < ID_Pigment_MIN
                    BadInputs &= "ID_Pigment = " & CStr(Value) & _
                                 " (Minimum Value = " & CStr(ID_Pigment_MIN) & "), "
                Case Is > ID_Pigment_MAX
                    BadInputs &= "ID_Pigment = " & CStr(Value) & _
                                 " (Maximum Value = " & CStr(ID_Pigment_MAX) & "), "
                Case Else
                    _ID_Pigment = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Each FC_RE_ coefficient is checked only against its own bounds. No setter here checks that
    ''' the group together meets any total, so consistency across these coefficients is not enforced
    ''' at assignment time.
    ''' </summary>
    Public Property FC_RE_TP() As Single
        Get
            Return _FC_RE_TP
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < FC_RE_TP_MIN
                    BadInputs &= "FC_RE_TP = " & CStr(Value) & _
                                 " (Minimum Value = " & CStr(FC_RE_TP_MIN) & "), "
                Case Is > FC_RE_TP_MAX
                    BadInputs &= "FC_RE_TP = " & CStr(Value) & _
                                 " (Maximum Value = " & CStr(FC_RE_TP_MAX) & "), "
                Case Else
                    _FC_RE_TP = Value
            End Select
        End Set
    End Property

    Public Property FC_RE_CW() As Single
        Get
            Return _FC_RE_CW
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < FC_RE_CW_MIN
                    BadInputs &= "FC_RE_CW = " & CStr(Value) & _
                                 " (Minimum Value = " & CStr(FC_RE_CW_MIN) & "), "
                Case Is > FC_RE_CW_MAX
                    BadInputs &= "FC_RE_CW = " & CStr(Value) & _
                                 " (Maximum Value = " & CStr(FC_RE_CW_MAX) & "), "
                Case Else
                    ' The bound is printed with CStr as well, so a fractional bound appears in the
                    ' same culture-dependent format as the rejected value.
                    _FC_RE_CW = Value
            End Select
        End Set
    End Property

    Public Property FC_RE_NA() As Single
        Get
            Return _FC_RE_NA
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < FC_RE_NA_MIN
                    BadInputs &= "FC_RE_NA = " & CStr(Value) & _
                                 " (Minimum Value = " & CStr(FC_RE_NA_MIN) & "), "
                Case Is > FC_RE_NA_MAX
                    BadInputs &= "FC_RE_NA = " & CStr(Value) & _
                                 " (Maximum Value = " & CStr(FC_RE_NA_MAX) & "), "
                Case Else
                    _FC_RE_NA = Value
            End Select
        End Set
    End Property

    Public Property FC_RE_Sugar() As Single
        Get
            Return _FC_RE_Sugar
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < FC_RE_Sugar_MIN
                    BadInputs &= "FC_RE_Sugar = " & CStr(Value) & _
                                 " (Minimum Value = " & CStr(FC_RE_Sugar_MIN) & "), "
                Case Is > FC_RE_Sugar_MAX
                    BadInputs &= "FC_RE_Sugar = " & CStr(Value) & _
                                 " (Maximum Value = " & CStr(FC_RE_Sugar_MAX) & "), "
                Case Else
                    _FC_RE_Sugar = Value
            End Select
        End Set
    End Property

    Public Property FC_RE_StarchLike() As Single
        Get
            Return _FC_RE_StarchLike
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < FC_RE_StarchLike_MIN
                    BadInputs &= "FC_RE_StarchLike = " & CStr(Value) & _
                                 " (Minimum Value = " & CStr(FC_RE_StarchLike_MIN) & "), "
                Case Is > FC_RE_StarchLike_MAX
                    BadInputs &= "FC_RE_StarchLike = " & CStr(Value) & _
                                 " (Maximum Value = " & CStr(FC_RE_StarchLike_MAX) & "), "
                Case Else
                    _FC_RE_StarchLike = Value
            End Select
        End Set
    End Property

    Public Property FC_RE_CHO() As Single
        Get
            Return _FC_RE_CHO
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < FC_RE_CHO_MIN
                    BadInputs &= "FC_RE_CHO = " & CStr(Value) & _
                                 " (Minimum Value = " & CStr(FC_RE_CHO_MIN) & "), "
                Case Is > FC_RE_CHO_MAX
                    BadInputs &= "FC_RE_CHO = " & CStr(Value) & _
                                 " (Maximum Value = " & CStr(FC_RE_CHO_MAX) & "), "
                Case Else
                    _FC_RE_CHO = Value
            End Select
        End Set
    End Property

    Public Property FC_RE_EE() As Single
        Get
            Return _FC_RE_EE
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < FC_RE_EE_MIN
                    BadInputs &= "FC_RE_EE = " & CStr(Value) & _
                                 " (Minimum Value = " & CStr(FC_RE_EE_MIN) & "), "
                Case Is > FC_RE_EE_MAX
                    BadInputs &= "FC_RE_EE = " & CStr(Value) & _
                                 " (Maximum Value = " & CStr(FC_RE_EE_MAX) & "), "
                Case Else
                    _FC_RE_EE = Value
            End Select
        End Set
    End Property

    Public Property FC_RE_Ash() As Single
        Get
            Return _FC_RE_Ash
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < FC_RE_Ash_MIN
                    BadInputs &= "FC_RE_Ash = " & CStr(Value) & _
                                 " (Minimum Value = " & CStr(FC_RE_Ash_MIN) & "), "
                Case Is > FC_RE_Ash_MAX
                    BadInputs &= "FC_RE_Ash = " & CStr(Value) & _
                                 " (Maximum Value = " & CStr(FC_RE_Ash_MAX) & "), "
                Case Else
                    _FC_RE_Ash = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' The NFC_RE_ coefficients mirror the FC_RE_ ones above name for name. Each has its own _MIN
    ''' and _MAX, so the two groups can accept different ranges.
    ''' </summary>
    Public Property NFC_RE_TP() As Single
        Get
            Return _NFC_RE_TP
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < NFC_RE_TP_MIN
                    BadInputs &= "NFC_RE_TP = " & CStr(Value) & _
                                 " (Minimum Value = " & CStr(NFC_RE_TP_MIN) & "), "
                Case Is > NFC_RE_TP_MAX
                    BadInputs &= "NFC_RE_TP = " & CStr(Value) & _
                                 " (Maximum Value = " & CStr(NFC_RE_TP_MAX) & "), "
                Case Else
                    _NFC_RE_TP = Value
            End Select
        End Set
    End Property

    Public Property NFC_RE_CW() As Single
        Get
            Return _NFC_RE_CW
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < NFC_RE_CW_MIN
                    BadInputs &= "NFC_RE_CW = " & CStr(Value) & _
                                 " (Minimum Value = " & CStr(NFC_RE_CW_MIN) & "), "
                Case Is > NFC_RE_CW_MAX
                    BadInputs &= "NFC_RE_CW = " & CStr(Value) & _
                                 " (Maximum Value = " & CStr(NFC_RE_CW_MAX) & "), "
                Case Else
                    _NFC_RE_CW = Value
            End Select
        End Set
    End Property

    Public Property NFC_RE_NA() As Single
        Get
            Return _NFC_RE_NA
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < NFC_RE_NA_MIN
                    BadInputs &= "NFC_RE_NA = " & CStr(Value) & _
                                 " (Minimum Value = " & CStr(NFC_RE_NA_MIN) & "), "
                Case Is > NFC_RE_NA_MAX
                    BadInputs &= "NFC_RE_NA = " & CStr(Value) & _
                                 " (Maximum Value = " & CStr(NFC_RE_NA_MAX) & "), "
                Case Else
                    _NFC_RE_NA = Value
            End Select
        End Set
    End Property

    Public Property NFC_RE_Sugar() As Single
        Get
            Return _NFC_RE_Sugar
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < NFC_RE_Sugar_MIN
                    BadInputs &= "NFC_RE_Sugar = " & CStr(Value) & _
                                 " (Minimum Value = " & CStr(NFC_RE_Sugar_MIN) & "), "
                Case Is > NFC_RE_Sugar_MAX
                    BadInputs &= "NFC_RE_Sugar = " & CStr(Value) & _
                                 " (Maximum Value = " & CStr(NFC_RE_Sugar_MAX) & "), "
                Case Else
                    _NFC_RE_Sugar = Value
            End Select
        End Set
    End Property

    Public Property NFC_RE_StarchLike() As Single
        Get
            Return _NFC_RE_StarchLike
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < NFC_RE_StarchLike_MIN
                    BadInputs &= "NFC_RE_StarchLike = " & CStr(Value) & _
                                 " (Minimum Value = " & CStr(NFC_RE_StarchLike_MIN) & "), "
                Case Is > NFC_RE_StarchLike_MAX
                    BadInputs &= "NFC_RE_StarchLike = " & CStr(Value) & _
                                 " (Maximum Value = " & CStr(NFC_RE_StarchLike_MAX) & "), "
                Case Else
                    _NFC_RE_StarchLike = Value
            End Select
        End Set
    End Property

    Public Property NFC_RE_CHO() As Single
        Get
            Return _NFC_RE_CHO
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < NFC_RE_CHO_MIN
                    BadInputs &= "NFC_RE_CHO = " & CStr(Value) & _
                                 " (Minimum Value = " & CStr(NFC_RE_CHO_MIN) & "), "
                Case Is > NFC_RE_CHO_MAX
                    BadInputs &= "NFC_RE_CHO = " & CStr(Value) & _
                                 " (Maximum Value = " & CStr(NFC_RE_CHO_MAX) & "), "
                Case Else
                    _NFC_RE_CHO = Value
            End Select
        End Set
    End Property

    Public Property NFC_RE_EE() As Single
        Get
            Return _NFC_RE_EE
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < NFC_RE_EE_MIN
                    BadInputs &= "NFC_RE_EE = " & CStr(Value) & _
                                 " (Minimum Value = " & CStr(NFC_RE_EE_MIN) & "), "
                Case Is > NFC_RE_EE_MAX
                    BadInputs &= "NFC_RE_EE = " & CStr(Value) & _
                                 " (Maximum Value = " & CStr(NFC_RE_EE_MAX) & "), "
                Case Else
                    _NFC_RE_EE = Value
            End Select
        End Set
    End Property

    Public Property NFC_RE_Ash() As Single
        Get
            Return _NFC_RE_Ash
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < NFC_RE_Ash_MIN
                    BadInputs &= "NFC_RE_Ash = " & CStr(Value) & _
                                 " (Minimum Value = " & CStr(NFC_RE_Ash_MIN) & "), "
                Case Is > NFC_RE_Ash_MAX
                    BadInputs &= "NFC_RE_Ash = " & CStr(Value) & _
                                 " (Maximum Value = " & CStr(NFC_RE_Ash_MAX) & "), "
                Case Else
                    _NFC_RE_Ash = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Validated alone against Micro_RE_Ash_MIN and Micro_RE_Ash_MAX, independently of FC_RE_Ash
    ''' and NFC_RE_Ash.
    ''' </summary>
    Public Property Micro_RE_Ash() As Single
        Get
            Return _Micro_RE_Ash
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < Micro_RE_Ash_MIN
                    BadInputs &= "Micro_RE_Ash = " & CStr(Value) & _
                                 " (Minimum Value = " & CStr(Micro_RE_Ash_MIN) & "), "
                Case Is > Micro_RE_Ash_MAX
                    BadInputs &= "Micro_RE_Ash = " & CStr(Value) & _
                                 " (Maximum Value = " & CStr(Micro_RE_Ash_MAX) & "), "
                Case Else
                    _Micro_RE_Ash = Value
            End Select
        End Set
    End Property
#End Region
End Class

''' <summary>
''' Cattle Values and Properties
''' </summary>
Partial Public Class clsCattle

#Region "Class Properties"

    Public Property NFC_StarchLike() As Single
        Get
            Return _NFC_StarchLike
        End Get
        Set(ByVal Value As Single)
            ' Both bounds are inclusive, because the test uses strict less-than and greater-than.
            ' For bounds of 0 and 100, setting 100 is stored while 100.5 throws. Or evaluates both
            ' comparisons every time, which changes nothing here because neither comparison has
            ' side effects.
            If Value < NFC_StarchLike_MIN Or Value > NFC_StarchLike_MAX Then
                ' ErrorMsg is not declared inside this setter, so its text outlives the exception
                ' and is overwritten by the next setter of any property that fails.
                ErrorMsg = "Invalid NFC_StarchLike Value" & vbCrLf
                ' The message carries the allowed range, so a caller can show the bounds without
                ' reading the _MIN and _MAX members itself.
                ErrorMsg &= "NFC_StarchLike must be between " & NFC_StarchLike_MIN & " and " & NFC_StarchLike_MAX & "."
                ' The throw comes before the assignment, so a rejected value never reaches
                ' _NFC_StarchLike and the property keeps whatever it held before the failed set.
                Throw New System.ApplicationException(ErrorMsg)
            End If
            ' Only reached once the value has passed both bound checks. Assigning first and
            ' validating afterwards would leave an out-of-range value stored when the exception
            ' fires.
            _NFC_StarchLike = Value
        End Set
    End Property

    ''' <summary>
    ''' Same inclusive range check as NFC_StarchLike, but against NFC_CHO_MIN and NFC_CHO_MAX.
    ''' </summary>
    Public Property NFC_CHO() As Single
        Get
            Return _NFC_CHO
        End Get
        Set(ByVal Value As Single)
            If Value < NFC_CHO_MIN Or Value > NFC_CHO_MAX Then
                ErrorMsg = "Invalid NFC_CHO Value" & vbCrLf
                ' The & operator turns the Single bounds into text using the current culture, so
                ' the decimal separator in this message follows the thread's culture settings.
                ErrorMsg &= "NFC_CHO must be between " & NFC_CHO_MIN & " and " & NFC_CHO_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _NFC_CHO = Value
        End Set
    End Property

    ''' <summary>
    ''' Setting NFC_Fat never touches ID_Fat or NFC_ID_Fat. Each setter in this class writes only
    ''' its own backing field, even when names share a stem.
    ''' </summary>
    Public Property NFC_Fat() As Single
        Get
            ' The getter returns the backing field without any check. Class code that writes
            ' _NFC_Fat directly, bypassing this setter, can therefore make this property return a
            ' value outside its range.
            Return _NFC_Fat
        End Get
        Set(ByVal Value As Single)
            ' A value equal to NFC_Fat_MIN or NFC_Fat_MAX passes, because neither strict
            ' comparison is true at the bounds.
            If Value < NFC_Fat_MIN Or Value > NFC_Fat_MAX Then
                ErrorMsg = "Invalid NFC_Fat Value" & vbCrLf
                ErrorMsg &= "NFC_Fat must be between " & NFC_Fat_MIN & " and " & NFC_Fat_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _NFC_Fat = Value
        End Set
    End Property

    ''' <summary>
    ''' Range-checked against NFC_Ash_MIN and NFC_Ash_MAX, with both ends inclusive.
    ''' </summary>
    Public Property NFC_Ash() As Single
        Get
            Return _NFC_Ash
        End Get
        Set(ByVal Value As Single)
            If Value < NFC_Ash_MIN Or Value > NFC_Ash_MAX Then
                ErrorMsg = "Invalid NFC_Ash Value" & vbCrLf
                ErrorMsg &= "NFC_Ash must be between " & NFC_Ash_MIN & " and " & NFC_Ash_MAX & "."
                ' System.ApplicationException is used for every range failure in this class. A
                ' caller catching it cannot tell which property failed except from the message
                ' text.
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _NFC_Ash = Value
        End Set
    End Property

    ''' <summary>
    ''' NFC_ID_TP and ID_TP are validated and stored independently. Assigning one leaves the other
    ''' at its previous value.
    ''' </summary>
    Public Property NFC_ID_TP() As Single
        Get
            Return _NFC_ID_TP
        End Get
        Set(ByVal Value As Single)
            ' The comparison runs on the Single passed in, so a Double argument is narrowed to
            ' Single before the bounds are tested.
            If Value < NFC_ID_TP_MIN Or Value > NFC_ID_TP_MAX Then
                ErrorMsg = "Invalid NFC_ID_TP Value" & vbCrLf
                ErrorMsg &= "NFC_ID_TP must be between " & NFC_ID_TP_MIN & " and " & NFC_ID_TP_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            ' Each successful set replaces the previous value outright; nothing here accumulates
            ' or averages.
            _NFC_ID_TP = Value
        End Set
    End Property

    ''' <summary>
    ''' Validated against its own NFC_ID_BNA_MIN and NFC_ID_BNA_MAX pair, separate from the bounds
    ''' of ID_BNA.
    ''' </summary>
    Public Property NFC_ID_BNA() As Single
        Get
            Return _NFC_ID_BNA
        End Get
        Set(ByVal Value As Single)
            If Value < NFC_ID_BNA_MIN Or Value > NFC_ID_BNA_MAX Then
                ErrorMsg = "Invalid NFC_ID_BNA Value" & vbCrLf
                ErrorMsg &= "NFC_ID_BNA must be between " & NFC_ID_BNA_MIN & " and " & NFC_ID_BNA_MAX & "."
                ' Rejects the whole assignment. Nothing clamps the value to the nearest bound, so
                ' callers that want clamping must do it before setting.
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _NFC_ID_BNA = Value
        End Set
    End Property

    ''' <summary>
    ''' Same setter shape as the other NFC_ID_ properties. Only the bound pair and the backing field
    ''' differ.
    ''' </summary>
    Public Property NFC_ID_CW() As Single
        Get
            Return _NFC_ID_CW
        End Get
        Set(ByVal Value As Single)
            ' Both comparisons must be false for the value to be accepted; either one being true
            ' sends control to the throw.
            If Value < NFC_ID_CW_MIN Or Value > NFC_ID_CW_MAX Then
                ErrorMsg = "Invalid NFC_ID_CW Value" & vbCrLf
                ErrorMsg &= "NFC_ID_CW must be between " & NFC_ID_CW_MIN & " and " & NFC_ID_CW_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _NFC_ID_CW = Value
        End Set
    End Property

    ''' <summary>
    ''' Holds one Single in _NFC_ID_CHO. It is range-checked on every set but not re-checked when
    ''' read.
    ''' </summary>
    Public Property NFC_ID_CHO() As Single
        Get
            Return _NFC_ID_CHO
        End Get
        Set(ByVal Value As Single)
            If Value < NFC_ID_CHO_MIN Or Value > NFC_ID_CHO_MAX Then
                ' The message starts with a line naming the property, then a line with the range,
                ' joined by vbCrLf.
                ErrorMsg = "Invalid NFC_ID_CHO Value" & vbCrLf
                ErrorMsg &= "NFC_ID_CHO must be between " & NFC_ID_CHO_MIN & " and " & NFC_ID_CHO_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _NFC_ID_CHO = Value
        End Set
    End Property

    ''' <summary>
    ''' Range-checked against NFC_ID_Fat_MIN and NFC_ID_Fat_MAX. It shares no state with NFC_Fat or
    ''' ID_Fat.
    ''' </summary>
    Public Property NFC_ID_Fat() As Single
        Get
            Return _NFC_ID_Fat
        End Get
        Set(ByVal Value As Single)
            If Value < NFC_ID_Fat_MIN Or Value > NFC_ID_Fat_MAX Then
                ErrorMsg = "Invalid NFC_ID_Fat Value" & vbCrLf
                ErrorMsg &= "NFC_ID_Fat must be between " & NFC_ID_Fat_MIN & " and " & NFC_ID_Fat_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            ' Reached only for values within NFC_ID_Fat_MIN through NFC_ID_Fat_MAX inclusive.
            _NFC_ID_Fat = Value
        End Set
    End Property

    ''' <summary>
    ''' The last of the NFC_ID_ group. Its setter follows the same validate, build message, throw or
    ''' store sequence.
    ''' </summary>
    Public Property NFC_ID_Ash() As Single
        Get
            Return _NFC_ID_Ash
        End Get
        Set(ByVal Value As Single)
            If Value < NFC_ID_Ash_MIN Or Value > NFC_ID_Ash_MAX Then
                ErrorMsg = "Invalid NFC_ID_Ash Value" & vbCrLf
                ErrorMsg &= "NFC_ID_Ash must be between " & NFC_ID_Ash_MIN & " and " & NFC_ID_Ash_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            ' Because validation precedes this line, a failed set leaves _NFC_ID_Ash holding its
            ' earlier value.
            _NFC_ID_Ash = Value
        End Set
    End Property

    ''' <summary>
    ''' The ID_ properties mirror the NFC_ID_ ones by stem. Each has its own bounds and field, so
    ''' equal stems do not mean equal ranges.
    ''' </summary>
    Public Property ID_TP() As Single
        Get
            Return _ID_TP
        End Get
        Set(ByVal Value As Single)
            ' For bounds of 0 and 1, a value of 0 or 1 is accepted and -0.01 throws.
            If Value < ID_TP_MIN Or Value > ID_TP_MAX Then
                ErrorMsg = "Invalid ID_TP Value" & vbCrLf
                ErrorMsg &= "ID_TP must be between " & ID_TP_MIN & " and " & ID_TP_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _ID_TP = Value
        End Set
    End Property

    ''' <summary>
    ''' Range-checked against ID_BNA_MIN and ID_BNA_MAX, independent of NFC_ID_BNA.
    ''' </summary>
    Public Property ID_BNA() As Single
        Get
            Return _ID_BNA
        End Get
        Set(ByVal Value As Single)
            If Value < ID_BNA_MIN Or Value > ID_BNA_MAX Then
                ErrorMsg = "Invalid ID_BNA Value" & vbCrLf
                ErrorMsg &= "ID_BNA must be between " & ID_BNA_MIN & " and " & ID_BNA_MAX & "."
                ' Once thrown, the exception stops the setter, and ErrorMsg keeps this text until
                ' another setter fails.
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _ID_BNA = Value
        End Set
    End Property

    ''' <summary>
    ''' Same inclusive range check, using the ID_CW bound pair.
    ''' </summary>
    Public Property ID_CW() As Single
        Get
            Return _ID_CW
        End Get
        Set(ByVal Value As Single)
            If Value < ID_CW_MIN Or Value > ID_CW_MAX Then
                ErrorMsg = "Invalid ID_CW Value" & vbCrLf
                ErrorMsg &= "ID_CW must be between " & ID_CW_MIN & " and " & ID_CW_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            ' Stored only after both bound comparisons succeed.
            _ID_CW = Value
        End Set
    End Property

    ''' <summary>
    ''' Validated against ID_CHO_MIN and ID_CHO_MAX. Reading it returns the last accepted value.
    ''' </summary>
    Public Property ID_CHO() As Single
        Get
            Return _ID_CHO
        End Get
        Set(ByVal Value As Single)
            ' Or is used rather than OrElse, so both bounds are compared even after the first test
            ' already fails. The outcome is the same either way.
            If Value < ID_CHO_MIN Or Value > ID_CHO_MAX Then
                ErrorMsg = "Invalid ID_CHO Value" & vbCrLf
                ErrorMsg &= "ID_CHO must be between " & ID_CHO_MIN & " and " & ID_CHO_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _ID_CHO = Value
        End Set
    End Property

    ''' <summary>
    ''' The setter of ID_Fat writes only _ID_Fat and leaves the Fat-named NFC properties as they
    ''' were.
    ''' </summary>
    Public Property ID_Fat() As Single
        Get
            Return _ID_Fat
        End Get
        Set(ByVal Value As Single)
            If Value < ID_Fat_MIN Or Value > ID_Fat_MAX Then
                ErrorMsg = "Invalid ID_Fat Value" & vbCrLf
                ErrorMsg &= "ID_Fat must be between " & ID_Fat_MIN & " and " & ID_Fat_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _ID_Fat = Value
        End Set
    End Property

    ''' <summary>
    ''' Last of the ID_ group. It follows the same pattern against ID_Ash_MIN and ID_Ash_MAX.
    ''' </summary>
    Public Property ID_Ash() As Single
        Get
            Return _ID_Ash
        End Get
        Set(ByVal Value As Single)
            If Value < ID_Ash_MIN Or Value > ID_Ash_MAX Then
                ErrorMsg = "Invalid ID_Ash Value" & vbCrLf
                ErrorMsg &= "ID_Ash must be between " & ID_Ash_MIN & " and " & ID_Ash_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            ' Assignment follows validation so the field never holds a rejected value set through
            ' this property.
            _ID_Ash = Value
        End Set
    End Property

    ''' <summary>
    ''' The _CW properties form one set per stem, and _NCW and _Avg form matching sets. Setting
    ''' MET_CW leaves MET_NCW and MET_Avg untouched, since each setter writes only its own field.
    ''' </summary>
    Public Property MET_CW() As Single
        Get
            Return _MET_CW
        End Get
        Set(ByVal Value As Single)
            ' Inclusive check against MET_CW_MIN and MET_CW_MAX. A value exactly at either bound
            ' is stored.
            If Value < MET_CW_MIN Or Value > MET_CW_MAX Then
                ErrorMsg = "Invalid MET_CW Value" & vbCrLf
                ErrorMsg &= "MET_CW must be between " & MET_CW_MIN & " and " & MET_CW_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _MET_CW = Value
        End Set
    End Property

    ''' <summary>
    ''' Range-checked against LYS_CW_MIN and LYS_CW_MAX, the same way as MET_CW.
    ''' </summary>
    Public Property LYS_CW() As Single
        Get
            Return _LYS_CW
        End Get
        Set(ByVal Value As Single)
            If Value < LYS_CW_MIN Or Value > LYS_CW_MAX Then
                ErrorMsg = "Invalid LYS_CW Value" & vbCrLf
                ErrorMsg &= "LYS_CW must be between " & LYS_CW_MIN & " and " & LYS_CW_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _LYS_CW = Value
        End Set
    End Property

    ''' <summary>
    ''' Same setter pattern. ARG_CW has its own bounds and shares nothing with ARG_NCW or ARG_Avg.
    ''' </summary>
    Public Property ARG_CW() As Single
        Get
            Return _ARG_CW
        End Get
        Set(ByVal Value As Single)
            If Value < ARG_CW_MIN Or Value > ARG_CW_MAX Then
                ErrorMsg = "Invalid ARG_CW Value" & vbCrLf
                ErrorMsg &= "ARG_CW must be between " & ARG_CW_MIN & " and " & ARG_CW_MAX & "."
                ' The exception propagates to whoever assigned ARG_CW. This setter has no local
                ' handling.
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _ARG_CW = Value
        End Set
    End Property

    ''' <summary>
    ''' Validated against the THR_CW bound pair. The getter returns the stored field unchanged.
    ''' </summary>
    Public Property THR_CW() As Single
        Get
            Return _THR_CW
        End Get
        Set(ByVal Value As Single)
            If Value < THR_CW_MIN Or Value > THR_CW_MAX Then
                ErrorMsg = "Invalid THR_CW Value" & vbCrLf
                ErrorMsg &= "THR_CW must be between " & THR_CW_MIN & " and " & THR_CW_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _THR_CW = Value
        End Set
    End Property

    ''' <summary>
    ''' Same inclusive range check, using LEU_CW_MIN and LEU_CW_MAX.
    ''' </summary>
    Public Property LEU_CW() As Single
        Get
            Return _LEU_CW
        End Get
        Set(ByVal Value As Single)
            If Value < LEU_CW_MIN Or Value > LEU_CW_MAX Then
                ErrorMsg = "Invalid LEU_CW Value" & vbCrLf
                ErrorMsg &= "LEU_CW must be between " & LEU_CW_MIN & " and " & LEU_CW_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _LEU_CW = Value
        End Set
    End Property

    ''' <summary>
    ''' Range-checked against ILE_CW_MIN and ILE_CW_MAX and stored in _ILE_CW only when within them.
    ''' </summary>
    Public Property ILE_CW() As Single
        Get
            Return _ILE_CW
        End Get
        Set(ByVal Value As Single)
            If Value < ILE_CW_MIN Or Value > ILE_CW_MAX Then
                ErrorMsg = "Invalid ILE_CW Value" & vbCrLf
                ErrorMsg &= "ILE_CW must be between " & ILE_CW_MIN & " and " & ILE_CW_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _ILE_CW = Value
        End Set
    End Property

    ''' <summary>
    ''' Validated the same way as the other _CW properties, against its own bounds.
    ''' </summary>
    Public Property VAL_CW() As Single
        Get
            Return _VAL_CW
        End Get
        Set(ByVal Value As Single)
            If Value < VAL_CW_MIN Or Value > VAL_CW_MAX Then
                ErrorMsg = "Invalid VAL_CW Value" & vbCrLf
                ErrorMsg &= "VAL_CW must be between " & VAL_CW_MIN & " and " & VAL_CW_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _VAL_CW = Value
        End Set
    End Property

    ''' <summary>
    ''' Range-checked against HIS_CW_MIN and HIS_CW_MAX.
    ''' </summary>
    Public Property HIS_CW() As Single
        Get
            Return _HIS_CW
        End Get
        Set(ByVal Value As Single)
            If Value < HIS_CW_MIN Or Value > HIS_CW_MAX Then
                ErrorMsg = "Invalid HIS_CW Value" & vbCrLf
                ErrorMsg &= "HIS_CW must be between " & HIS_CW_MIN & " and " & HIS_CW_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _HIS_CW = Value
        End Set
    End Property

    ''' <summary>
    ''' Same pattern against PHE_CW_MIN and PHE_CW_MAX.
    ''' </summary>
    Public Property PHE_CW() As Single
        Get
            Return _PHE_CW
        End Get
        Set(ByVal Value As Single)
            If Value < PHE_CW_MIN Or Value > PHE_CW_MAX Then
                ErrorMsg = "Invalid PHE_CW Value" & vbCrLf
                ErrorMsg &= "PHE_CW must be between " & PHE_CW_MIN & " and " & PHE_CW_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _PHE_CW = Value
        End Set
    End Property

    ''' <summary>
    ''' Last of the _CW set. It follows the same validate-then-store order.
    ''' </summary>
    Public Property TRP_CW() As Single
        Get
            Return _TRP_CW
        End Get
        Set(ByVal Value As Single)
            If Value < TRP_CW_MIN Or Value > TRP_CW_MAX Then
                ErrorMsg = "Invalid TRP_CW Value" & vbCrLf
                ErrorMsg &= "TRP_CW must be between " & TRP_CW_MIN & " and " & TRP_CW_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _TRP_CW = Value
        End Set
    End Property

    ''' <summary>
    ''' First of the _NCW set. Each stem here has a _CW counterpart, but the two are checked and
    ''' stored separately.
    ''' </summary>
    Public Property MET_NCW() As Single
        Get
            Return _MET_NCW
        End Get
        Set(ByVal Value As Single)
            If Value < MET_NCW_MIN Or Value > MET_NCW_MAX Then
                ErrorMsg = "Invalid MET_NCW Value" & vbCrLf
                ErrorMsg &= "MET_NCW must be between " & MET_NCW_MIN & " and " & MET_NCW_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            ' Written only after the value lies within MET_NCW_MIN through MET_NCW_MAX.
            _MET_NCW = Value
        End Set
    End Property

    ''' <summary>
    ''' Range-checked against LYS_NCW_MIN and LYS_NCW_MAX. It leaves LYS_CW and LYS_Avg as they
    ''' were.
    ''' </summary>
    Public Property LYS_NCW() As Single
        Get
            Return _LYS_NCW
        End Get
        Set(ByVal Value As Single)
            If Value < LYS_NCW_MIN Or Value > LYS_NCW_MAX Then
                ErrorMsg = "Invalid LYS_NCW Value" & vbCrLf
                ErrorMsg &= "LYS_NCW must be between " & LYS_NCW_MIN & " and " & LYS_NCW_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _LYS_NCW = Value
        End Set
    End Property

    ''' <summary>
    ''' Same inclusive check, against the ARG_NCW bound pair.
    ''' </summary>
    Public Property ARG_NCW() As Single
        Get
            Return _ARG_NCW
        End Get
        Set(ByVal Value As Single)
            If Value < ARG_NCW_MIN Or Value > ARG_NCW_MAX Then
                ErrorMsg = "Invalid ARG_NCW Value" & vbCrLf
                ErrorMsg &= "ARG_NCW must be between " & ARG_NCW_MIN & " and " & ARG_NCW_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _ARG_NCW = Value
        End Set
    End Property

    ''' <summary>
    ''' Validated against THR_NCW_MIN and THR_NCW_MAX before being stored.
    ''' </summary>
    Public Property THR_NCW() As Single
        Get
            Return _THR_NCW
        End Get
        Set(ByVal Value As Single)
            If Value < THR_NCW_MIN Or Value > THR_NCW_MAX Then
                ErrorMsg = "Invalid THR_NCW Value" & vbCrLf
                ErrorMsg &= "THR_NCW must be between " & THR_NCW_MIN & " and " & THR_NCW_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _THR_NCW = Value
        End Set
    End Property

    ''' <summary>
    ''' Same setter pattern, using the LEU_NCW bounds.
    ''' </summary>
    Public Property LEU_NCW() As Single
        Get
            Return _LEU_NCW
        End Get
        Set(ByVal Value As Single)
            If Value < LEU_NCW_MIN Or Value > LEU_NCW_MAX Then
                ErrorMsg = "Invalid LEU_NCW Value" & vbCrLf
                ErrorMsg &= "LEU_NCW must be between " & LEU_NCW_MIN & " and " & LEU_NCW_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _LEU_NCW = Value
        End Set
    End Property

    ''' <summary>
    ''' Range-checked against ILE_NCW_MIN and ILE_NCW_MAX.
    ''' </summary>
    Public Property ILE_NCW() As Single
        Get
            Return _ILE_NCW
        End Get
        Set(ByVal Value As Single)
            If Value < ILE_NCW_MIN Or Value > ILE_NCW_MAX Then
                ErrorMsg = "Invalid ILE_NCW Value" & vbCrLf
                ErrorMsg &= "ILE_NCW must be between " & ILE_NCW_MIN & " and " & ILE_NCW_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _ILE_NCW = Value
        End Set
    End Property

    ''' <summary>
    ''' Validated against the VAL_NCW bound pair. A failed set keeps the earlier value.
    ''' </summary>
    Public Property VAL_NCW() As Single
        Get
            Return _VAL_NCW
        End Get
        Set(ByVal Value As Single)
            If Value < VAL_NCW_MIN Or Value > VAL_NCW_MAX Then
                ErrorMsg = "Invalid VAL_NCW Value" & vbCrLf
                ErrorMsg &= "VAL_NCW must be between " & VAL_NCW_MIN & " and " & VAL_NCW_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _VAL_NCW = Value
        End Set
    End Property

    ''' <summary>
    ''' Same inclusive check against HIS_NCW_MIN and HIS_NCW_MAX.
    ''' </summary>
    Public Property HIS_NCW() As Single
        Get
            Return _HIS_NCW
        End Get
        Set(ByVal Value As Single)
            If Value < HIS_NCW_MIN Or Value > HIS_NCW_MAX Then
                ErrorMsg = "Invalid HIS_NCW Value" & vbCrLf
                ErrorMsg &= "HIS_NCW must be between " & HIS_NCW_MIN & " and " & HIS_NCW_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _HIS_NCW = Value
        End Set
    End Property

    ''' <summary>
    ''' Range-checked against PHE_NCW_MIN and PHE_NCW_MAX.
    ''' </summary>
    Public Property PHE_NCW() As Single
        Get
            Return _PHE_NCW
        End Get
        Set(ByVal Value As Single)
            If Value < PHE_NCW_MIN Or Value > PHE_NCW_MAX Then
                ErrorMsg = "Invalid PHE_NCW Value" & vbCrLf
                ErrorMsg &= "PHE_NCW must be between " & PHE_NCW_MIN & " and " & PHE_NCW_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _PHE_NCW = Value
        End Set
    End Property

    ''' <summary>
    ''' Last of the _NCW set, validated against the TRP_NCW bounds.
    ''' </summary>
    Public Property TRP_NCW() As Single
        Get
            Return _TRP_NCW
        End Get
        Set(ByVal Value As Single)
            If Value < TRP_NCW_MIN Or Value > TRP_NCW_MAX Then
                ErrorMsg = "Invalid TRP_NCW Value" & vbCrLf
                ErrorMsg &= "TRP_NCW must be between " & TRP_NCW_MIN & " and " & TRP_NCW_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _TRP_NCW = Value
        End Set
    End Property

    ''' <summary>
    ''' MET_Avg is stored exactly as assigned. The setter computes nothing from MET_CW or MET_NCW,
    ''' and setting those does not refresh it, so callers must keep the three consistent themselves.
    ''' </summary>
    Public Property MET_Avg() As Single
        Get
            Return _MET_Avg
        End Get
        Set(ByVal Value As Single)
            ' The range test applies only to the supplied value, not to any relation with the _CW
            ' or _NCW values of the same stem.
            If Value < MET_Avg_MIN Or Value > MET_Avg_MAX Then
                ErrorMsg = "Invalid MET_Avg Value" & vbCrLf
                ErrorMsg &= "MET_Avg must be between " & MET_Avg_MIN & " and " & MET_Avg_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _MET_Avg = Value
        End Set
    End Property

    ''' <summary>
    ''' Range-checked against LYS_Avg_MIN and LYS_Avg_MAX, like the other _Avg properties.
    ''' </summary>
    Public Property LYS_Avg() As Single
        Get
            Return _LYS_Avg
        End Get
        Set(ByVal Value As Single)
            If Value < LYS_Avg_MIN Or Value > LYS_Avg_MAX Then
                ErrorMsg = "Invalid LYS_Avg Value" & vbCrLf
                ErrorMsg &= "LYS_Avg must be between " & LYS_Avg_MIN & " and " & LYS_Avg_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _LYS_Avg = Value
        End Set
    End Property

    ''' <summary>
    ''' Same pattern using the ARG_Avg bound pair.
    ''' </summary>
    Public Property ARG_Avg() As Single
        Get
            Return _ARG_Avg
        End Get
        Set(ByVal Value As Single)
            If Value < ARG_Avg_MIN Or Value > ARG_Avg_MAX Then
                ErrorMsg = "Invalid ARG_Avg Value" & vbCrLf
                ErrorMsg &= "ARG_Avg must be between " & ARG_Avg_MIN & " and " & ARG_Avg_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _ARG_Avg = Value
        End Set
    End Property

    ''' <summary>
    ''' Validated against THR_Avg_MIN and THR_Avg_MAX before being stored.
    ''' </summary>
    Public Property THR_Avg() As Single
        Get
            Return _THR_Avg
        End Get
        Set(ByVal Value As Single)
            If Value < THR_Avg_MIN Or Value > THR_Avg_MAX Then
                ErrorMsg = "Invalid THR_Avg Value" & vbCrLf
                ErrorMsg &= "THR_Avg must be between " & THR_Avg_MIN & " and " & THR_Avg_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _THR_Avg = Value
        End Set
    End Property

    ''' <summary>
    ''' Range-checked against the LEU_Avg bounds.
    ''' </summary>
    Public Property LEU_Avg() As Single
        Get
            Return _LEU_Avg
        End Get
        Set(ByVal Value As Single)
            If Value < LEU_Avg_MIN Or Value > LEU_Avg_MAX Then
                ErrorMsg = "Invalid LEU_Avg Value" & vbCrLf
                ErrorMsg &= "LEU_Avg must be between " & LEU_Avg_MIN & " and " & LEU_Avg_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _LEU_Avg = Value
        End Set
    End Property

    ''' <summary>
    ''' Same inclusive check against ILE_Avg_MIN and ILE_Avg_MAX.
    ''' </summary>
    Public Property ILE_Avg() As Single
        Get
            Return _ILE_Avg
        End Get
        Set(ByVal Value As Single)
            If Value < ILE_Avg_MIN Or Value > ILE_Avg_MAX Then
                ErrorMsg = "Invalid ILE_Avg Value" & vbCrLf
                ErrorMsg &= "ILE_Avg must be between " & ILE_Avg_MIN & " and " & ILE_Avg_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _ILE_Avg = Value
        End Set
    End Property

    ''' <summary>
    ''' Validated against VAL_Avg_MIN and VAL_Avg_MAX.
    ''' </summary>
    Public Property VAL_Avg() As Single
        Get
            Return _VAL_Avg
        End Get
        Set(ByVal Value As Single)
            If Value < VAL_Avg_MIN Or Value > VAL_Avg_MAX Then
                ErrorMsg = "Invalid VAL_Avg Value" & vbCrLf
                ErrorMsg &= "VAL_Avg must be between " & VAL_Avg_MIN & " and " & VAL_Avg_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _VAL_Avg = Value
        End Set
    End Property

    ''' <summary>
    ''' Range-checked against the HIS_Avg bound pair.
    ''' </summary>
    Public Property HIS_Avg() As Single
        Get
            Return _HIS_Avg
        End Get
        Set(ByVal Value As Single)
            If Value < HIS_Avg_MIN Or Value > HIS_Avg_MAX Then
                ErrorMsg = "Invalid HIS_Avg Value" & vbCrLf
                ErrorMsg &= "HIS_Avg must be between " & HIS_Avg_MIN & " and " & HIS_Avg_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _HIS_Avg = Value
        End Set
    End Property

    ''' <summary>
    ''' Same pattern against PHE_Avg_MIN and PHE_Avg_MAX.
    ''' </summary>
    Public Property PHE_Avg() As Single
        Get
            Return _PHE_Avg
        End Get
        Set(ByVal Value As Single)
            If Value < PHE_Avg_MIN Or Value > PHE_Avg_MAX Then
                ErrorMsg = "Invalid PHE_Avg Value" & vbCrLf
                ErrorMsg &= "PHE_Avg must be between " & PHE_Avg_MIN & " and " & PHE_Avg_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _PHE_Avg = Value
        End Set
    End Property

    ''' <summary>
    ''' Last property in this part of the class, validated against TRP_Avg_MIN and TRP_Avg_MAX like
    ''' every setter above it.
    ''' </summary>
    Public Property TRP_Avg() As Single
        Get
            Return _TRP_Avg
        End Get
        Set(ByVal Value As Single)
            If Value < TRP_Avg_MIN Or Value > TRP_Avg_MAX Then
                ErrorMsg = "Invalid TRP_Avg Value" & vbCrLf
                ErrorMsg &= "TRP_Avg must be between " & TRP_Avg_MIN & " and " & TRP_Avg_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            ' As elsewhere, the field changes only after both bound comparisons pass.
            _TRP_Avg = Value
        End Set
    End Property

#End Region

End Class

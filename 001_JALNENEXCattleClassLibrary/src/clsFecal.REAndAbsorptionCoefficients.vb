' Range-checked Single properties for clsFecal that hold coefficients and ash quantities, each
' guarding its own private backing field. Every setter compares the incoming value with a pair of
' limits named after the property with _MIN and _MAX suffixes. An in-range value is stored; an
' out-of-range value is not stored, and a description is appended to the shared BadInputs string
' instead. Rejections only add text and raise no error, so a caller should assign all inputs first
' and then inspect BadInputs before relying on the stored values. The getters return the backing
' fields unchanged, so after a rejected assignment the previous value is still what is read.
Option Strict Off
Option Explicit On

Imports System.Math
Imports System.String

Partial Public Class clsFecal

#Region "Properties"

    ''' <summary>
    ''' Same pattern as every property in this region: the getter hands back the backing field, and
    ''' the setter checks against Total_FID_RUPB3_MIN and Total_FID_RUPB3_MAX. Both bounds are
    ''' inclusive, because only strictly smaller or strictly larger values are rejected.
    ''' </summary>
    Public Property Total_FID_RUPB3() As Single
        Get
            ' Assigning to the property name sets the getter's return value; reading does no
            ' computation and substitutes no default.
            Total_FID_RUPB3 = _Total_FID_RUPB3
        End Get
        Set(ByVal Value As Single)
            ' The minimum is tested first and the branches exclude each other, so one assignment
            ' appends at most one message to BadInputs.
            If Value < Total_FID_RUPB3_MIN Then
                ' Each message ends with a comma and a space, so successive rejections run
                ' together in one string. With a minimum of 0, assigning -2 appends
                ' "Total_FID_RUPB3 = -2 (Minimum Value = 0), ". The Single is turned into text
                ' using the current culture, so the decimal separator in the message follows the
                ' machine's settings.
                BadInputs = BadInputs & "Total_FID_RUPB3 = " & Value & " (Minimum Value = " & Total_FID_RUPB3_MIN & "), "
            ElseIf Value > Total_FID_RUPB3_MAX Then
                ' Mirrors the minimum branch with the Maximum wording; the backing field is again
                ' left as it was.
                BadInputs = BadInputs & "Total_FID_RUPB3 = " & Value & " (Maximum Value = " & Total_FID_RUPB3_MAX & "), "
            Else
                ' Reached only when MIN <= Value <= MAX. For example, with limits 0 and 1,
                ' assigning exactly 1 is stored here because neither strict comparison fires.
                _Total_FID_RUPB3 = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Checked against its own Total_FID_RUPC_MIN and Total_FID_RUPC_MAX, so widening or narrowing
    ''' this range leaves the neighbouring properties untouched.
    ''' </summary>
    Public Property Total_FID_RUPC() As Single
        Get
            Total_FID_RUPC = _Total_FID_RUPC
        End Get
        Set(ByVal Value As Single)
            If Value < Total_FID_RUPC_MIN Then
                BadInputs = BadInputs & "Total_FID_RUPC = " & Value & " (Minimum Value = " & Total_FID_RUPC_MIN & "), "
            ElseIf Value > Total_FID_RUPC_MAX Then
                BadInputs = BadInputs & "Total_FID_RUPC = " & Value & " (Maximum Value = " & Total_FID_RUPC_MAX & "), "
            Else
                ' A rejected value never overwrites _Total_FID_RUPC, so code that reads
                ' Total_FID_RUPC after a bad assignment sees whatever was stored before.
                _Total_FID_RUPC = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' When copying this block for another property, the field, both limits and both message labels
    ''' must be renamed together. Otherwise the check or the message will refer to the wrong member.
    ''' </summary>
    Public Property Total_FID_Ash() As Single
        Get
            Total_FID_Ash = _Total_FID_Ash
        End Get
        Set(ByVal Value As Single)
            If Value < Total_FID_Ash_MIN Then
                ' The label text is a literal and is not derived from the property, so renaming
                ' the property does not change what BadInputs reports.
                BadInputs = BadInputs & "Total_FID_Ash = " & Value & " (Minimum Value = " & Total_FID_Ash_MIN & "), "
            ElseIf Value > Total_FID_Ash_MAX Then
                BadInputs = BadInputs & "Total_FID_Ash = " & Value & " (Maximum Value = " & Total_FID_Ash_MAX & "), "
            Else
                _Total_FID_Ash = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' First of six FC_RE_ properties (TP, CW, NA, CHO, EE, Ash) that differ only in the field and
    ''' limits they use.
    ''' </summary>
    Public Property FC_RE_TP() As Single
        Get
            FC_RE_TP = _FC_RE_TP
        End Get
        Set(ByVal Value As Single)
            ' Because the parameter is Single, a caller's Double, or a numeric String where the
            ' caller's options allow implicit conversion, is converted before this comparison
            ' runs. A string that cannot convert fails at the call with an InvalidCastException
            ' and never reaches the check.
            If Value < FC_RE_TP_MIN Then
                BadInputs = BadInputs & "FC_RE_TP = " & Value & " (Minimum Value = " & FC_RE_TP_MIN & "), "
            ElseIf Value > FC_RE_TP_MAX Then
                BadInputs = BadInputs & "FC_RE_TP = " & Value & " (Maximum Value = " & FC_RE_TP_MAX & "), "
            Else
                ' The setters here append to BadInputs and never clear it, so assigning the same
                ' bad value twice records it twice.
                _FC_RE_TP = Value
            End If
        End Set
    End Property

    Public Property FC_RE_CW() As Single
        Get
            FC_RE_CW = _FC_RE_CW
        End Get
        Set(ByVal Value As Single)
            If Value < FC_RE_CW_MIN Then
                BadInputs = BadInputs & "FC_RE_CW = " & Value & " (Minimum Value = " & FC_RE_CW_MIN & "), "
            ElseIf Value > FC_RE_CW_MAX Then
                BadInputs = BadInputs & "FC_RE_CW = " & Value & " (Maximum Value = " & FC_RE_CW_MAX & "), "
            Else
                _FC_RE_CW = Value
            End If
        End Set
    End Property

    Public Property FC_RE_NA() As Single
        Get
            FC_RE_NA = _FC_RE_NA
        End Get
        Set(ByVal Value As Single)
            If Value < FC_RE_NA_MIN Then
                BadInputs = BadInputs & "FC_RE_NA = " & Value & " (Minimum Value = " & FC_RE_NA_MIN & "), "
            ElseIf Value > FC_RE_NA_MAX Then
                BadInputs = BadInputs & "FC_RE_NA = " & Value & " (Maximum Value = " & FC_RE_NA_MAX & "), "
            Else
                _FC_RE_NA = Value
            End If
        End Set
    End Property

    Public Property FC_RE_CHO() As Single
        Get
            FC_RE_CHO = _FC_RE_CHO
        End Get
        Set(ByVal Value As Single)
            If Value < FC_RE_CHO_MIN Then
                BadInputs = BadInputs & "FC_RE_CHO = " & Value & " (Minimum Value = " & FC_RE_CHO_MIN & "), "
            ElseIf Value > FC_RE_CHO_MAX Then
                BadInputs = BadInputs & "FC_RE_CHO = " & Value & " (Maximum Value = " & FC_RE_CHO_MAX & "), "
            Else
                _FC_RE_CHO = Value
            End If
        End Set
    End Property

    Public Property FC_RE_EE() As Single
        Get
            FC_RE_EE = _FC_RE_EE
        End Get
        Set(ByVal Value As Single)
            If Value < FC_RE_EE_MIN Then
                BadInputs = BadInputs & "FC_RE_EE = " & Value & " (Minimum Value = " & FC_RE_EE_MIN & "), "
            ElseIf Value > FC_RE_EE_MAX Then
                BadInputs = BadInputs & "FC_RE_EE = " & Value & " (Maximum Value = " & FC_RE_EE_MAX & "), "
            Else
                _FC_RE_EE = Value
            End If
        End Set
    End Property

    Public Property FC_RE_Ash() As Single
        Get
            FC_RE_Ash = _FC_RE_Ash
        End Get
        Set(ByVal Value As Single)
            If Value < FC_RE_Ash_MIN Then
                BadInputs = BadInputs & "FC_RE_Ash = " & Value & " (Minimum Value = " & FC_RE_Ash_MIN & "), "
            ElseIf Value > FC_RE_Ash_MAX Then
                BadInputs = BadInputs & "FC_RE_Ash = " & Value & " (Maximum Value = " & FC_RE_Ash_MAX & "), "
            Else
                _FC_RE_Ash = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Begins the NFC_RE_ set, parallel to the FC_RE_ set above; each member carries its own pair
    ''' of limits.
    ''' </summary>
    Public Property NFC_RE_TP() As Single
        Get
            NFC_RE_TP = _NFC_RE_TP
        End Get
        Set(ByVal Value As Single)
            ' If NFC_RE_TP_MIN were 0.5 and a caller assigned 0.4, the message "NFC_RE_TP = 0.4
            ' (Minimum Value = 0.5), " would be appended, and _NFC_RE_TP would keep its earlier
            ' value.
            If Value < NFC_RE_TP_MIN Then
                BadInputs = BadInputs & "NFC_RE_TP = " & Value & " (Minimum Value = " & NFC_RE_TP_MIN & "), "
            ElseIf Value > NFC_RE_TP_MAX Then
                BadInputs = BadInputs & "NFC_RE_TP = " & Value & " (Maximum Value = " & NFC_RE_TP_MAX & "), "
            Else
                _NFC_RE_TP = Value
            End If
        End Set
    End Property

    Public Property NFC_RE_CW() As Single
        Get
            NFC_RE_CW = _NFC_RE_CW
        End Get
        Set(ByVal Value As Single)
            If Value < NFC_RE_CW_MIN Then
                BadInputs = BadInputs & "NFC_RE_CW = " & Value & " (Minimum Value = " & NFC_RE_CW_MIN & "), "
            ElseIf Value > NFC_RE_CW_MAX Then
                BadInputs = BadInputs & "NFC_RE_CW = " & Value & " (Maximum Value = " & NFC_RE_CW_MAX & "), "
            Else
                _NFC_RE_CW = Value
            End If
        End Set
    End Property

    Public Property NFC_RE_NA() As Single
        Get
            NFC_RE_NA = _NFC_RE_NA
        End Get
        Set(ByVal Value As Single)
            If Value < NFC_RE_NA_MIN Then
                BadInputs = BadInputs & "NFC_RE_NA = " & Value & " (Minimum Value = " & NFC_RE_NA_MIN & "), "
            ElseIf Value > NFC_RE_NA_MAX Then
                BadInputs = BadInputs & "NFC_RE_NA = " & Value & " (Maximum Value = " & NFC_RE_NA_MAX & "), "
            Else
                _NFC_RE_NA = Value
            End If
        End Set
    End Property

    Public Property NFC_RE_CHO() As Single
        Get
            NFC_RE_CHO = _NFC_RE_CHO
        End Get
        Set(ByVal Value As Single)
            If Value < NFC_RE_CHO_MIN Then
                BadInputs = BadInputs & "NFC_RE_CHO = " & Value & " (Minimum Value = " & NFC_RE_CHO_MIN & "), "
            ElseIf Value > NFC_RE_CHO_MAX Then
                BadInputs = BadInputs & "NFC_RE_CHO = " & Value & " (Maximum Value = " & NFC_RE_CHO_MAX & "), "
            Else
                _NFC_RE_CHO = Value
            End If
        End Set
    End Property

    Public Property NFC_RE_EE() As Single
        Get
            NFC_RE_EE = _NFC_RE_EE
        End Get
        Set(ByVal Value As Single)
            If Value < NFC_RE_EE_MIN Then
                BadInputs = BadInputs & "NFC_RE_EE = " & Value & " (Minimum Value = " & NFC_RE_EE_MIN & "), "
            ElseIf Value > NFC_RE_EE_MAX Then
                BadInputs = BadInputs & "NFC_RE_EE = " & Value & " (Maximum Value = " & NFC_RE_EE_MAX & "), "
            Else
                _NFC_RE_EE = Value
            End If
        End Set
    End Property

    Public Property NFC_RE_Ash() As Single
        Get
            NFC_RE_Ash = _NFC_RE_Ash
        End Get
        Set(ByVal Value As Single)
            If Value < NFC_RE_Ash_MIN Then
                BadInputs = BadInputs & "NFC_RE_Ash = " & Value & " (Minimum Value = " & NFC_RE_Ash_MIN & "), "
            ElseIf Value > NFC_RE_Ash_MAX Then
                BadInputs = BadInputs & "NFC_RE_Ash = " & Value & " (Maximum Value = " & NFC_RE_Ash_MAX & "), "
            Else
                _NFC_RE_Ash = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Starts the FC_Abs_ set with the same six suffixes. These values are stored independently of
    ''' the FC_RE_ values, and no setter here checks one against another.
    ''' </summary>
    Public Property FC_Abs_TP() As Single
        Get
            FC_Abs_TP = _FC_Abs_TP
        End Get
        Set(ByVal Value As Single)
            If Value < FC_Abs_TP_MIN Then
                BadInputs = BadInputs & "FC_Abs_TP = " & Value & " (Minimum Value = " & FC_Abs_TP_MIN & "), "
            ElseIf Value > FC_Abs_TP_MAX Then
                BadInputs = BadInputs & "FC_Abs_TP = " & Value & " (Maximum Value = " & FC_Abs_TP_MAX & "), "
            Else
                _FC_Abs_TP = Value
            End If
        End Set
    End Property

    Public Property FC_Abs_CW() As Single
        Get
            FC_Abs_CW = _FC_Abs_CW
        End Get
        Set(ByVal Value As Single)
            If Value < FC_Abs_CW_MIN Then
                BadInputs = BadInputs & "FC_Abs_CW = " & Value & " (Minimum Value = " & FC_Abs_CW_MIN & "), "
            ElseIf Value > FC_Abs_CW_MAX Then
                BadInputs = BadInputs & "FC_Abs_CW = " & Value & " (Maximum Value = " & FC_Abs_CW_MAX & "), "
            Else
                _FC_Abs_CW = Value
            End If
        End Set
    End Property

    Public Property FC_Abs_NA() As Single
        Get
            FC_Abs_NA = _FC_Abs_NA
        End Get
        Set(ByVal Value As Single)
            If Value < FC_Abs_NA_MIN Then
                BadInputs = BadInputs & "FC_Abs_NA = " & Value & " (Minimum Value = " & FC_Abs_NA_MIN & "), "
            ElseIf Value > FC_Abs_NA_MAX Then
                BadInputs = BadInputs & "FC_Abs_NA = " & Value & " (Maximum Value = " & FC_Abs_NA_MAX & "), "
            Else
                _FC_Abs_NA = Value
            End If
        End Set
    End Property

    Public Property FC_Abs_CHO() As Single
        Get
            FC_Abs_CHO = _FC_Abs_CHO
        End Get
        Set(ByVal Value As Single)
            If Value < FC_Abs_CHO_MIN Then
                BadInputs = BadInputs & "FC_Abs_CHO = " & Value & " (Minimum Value = " & FC_Abs_CHO_MIN & "), "
            ElseIf Value > FC_Abs_CHO_MAX Then
                BadInputs = BadInputs & "FC_Abs_CHO = " & Value & " (Maximum Value = " & FC_Abs_CHO_MAX & "), "
            Else
                _FC_Abs_CHO = Value
            End If
        End Set
    End Property

    Public Property FC_Abs_EE() As Single
        Get
            FC_Abs_EE = _FC_Abs_EE
        End Get
        Set(ByVal Value As Single)
            If Value < FC_Abs_EE_MIN Then
                BadInputs = BadInputs & "FC_Abs_EE = " & Value & " (Minimum Value = " & FC_Abs_EE_MIN & "), "
            ElseIf Value > FC_Abs_EE_MAX Then
                BadInputs = BadInputs & "FC_Abs_EE = " & Value & " (Maximum Value = " & FC_Abs_EE_MAX & "), "
            Else
                _FC_Abs_EE = Value
            End If
        End Set
    End Property

    Public Property FC_Abs_Ash() As Single
        Get
            FC_Abs_Ash = _FC_Abs_Ash
        End Get
        Set(ByVal Value As Single)
            If Value < FC_Abs_Ash_MIN Then
                BadInputs = BadInputs & "FC_Abs_Ash = " & Value & " (Minimum Value = " & FC_Abs_Ash_MIN & "), "
            ElseIf Value > FC_Abs_Ash_MAX Then
                BadInputs = BadInputs & "FC_Abs_Ash = " & Value & " (Maximum Value = " & FC_Abs_Ash_MAX & "), "
            Else
                _FC_Abs_Ash = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' NFC_Abs_ set: again six independent, range-checked values with the same suffixes.
    ''' </summary>
    Public Property NFC_Abs_TP() As Single
        Get
            NFC_Abs_TP = _NFC_Abs_TP
        End Get
        Set(ByVal Value As Single)
            If Value < NFC_Abs_TP_MIN Then
                BadInputs = BadInputs & "NFC_Abs_TP = " & Value & " (Minimum Value = " & NFC_Abs_TP_MIN & "), "
            ElseIf Value > NFC_Abs_TP_MAX Then
                ' With limits 0 and 1, assigning 3 passes the minimum test, fails this one, and
                ' appends "NFC_Abs_TP = 3 (Maximum Value = 1), ".
                BadInputs = BadInputs & "NFC_Abs_TP = " & Value & " (Maximum Value = " & NFC_Abs_TP_MAX & "), "
            Else
                _NFC_Abs_TP = Value
            End If
        End Set
    End Property

    Public Property NFC_Abs_CW() As Single
        Get
            NFC_Abs_CW = _NFC_Abs_CW
        End Get
        Set(ByVal Value As Single)
            If Value < NFC_Abs_CW_MIN Then
                BadInputs = BadInputs & "NFC_Abs_CW = " & Value & " (Minimum Value = " & NFC_Abs_CW_MIN & "), "
            ElseIf Value > NFC_Abs_CW_MAX Then
                BadInputs = BadInputs & "NFC_Abs_CW = " & Value & " (Maximum Value = " & NFC_Abs_CW_MAX & "), "
            Else
                _NFC_Abs_CW = Value
            End If
        End Set
    End Property

    Public Property NFC_Abs_NA() As Single
        Get
            NFC_Abs_NA = _NFC_Abs_NA
        End Get
        Set(ByVal Value As Single)
            If Value < NFC_Abs_NA_MIN Then
                BadInputs = BadInputs & "NFC_Abs_NA = " & Value & " (Minimum Value = " & NFC_Abs_NA_MIN & "), "
            ElseIf Value > NFC_Abs_NA_MAX Then
                BadInputs = BadInputs & "NFC_Abs_NA = " & Value & " (Maximum Value = " & NFC_Abs_NA_MAX & "), "
            Else
                _NFC_Abs_NA = Value
            End If
        End Set
    End Property

    Public Property NFC_Abs_CHO() As Single
        Get
            NFC_Abs_CHO = _NFC_Abs_CHO
        End Get
        Set(ByVal Value As Single)
            If Value < NFC_Abs_CHO_MIN Then
                BadInputs = BadInputs & "NFC_Abs_CHO = " & Value & " (Minimum Value = " & NFC_Abs_CHO_MIN & "), "
            ElseIf Value > NFC_Abs_CHO_MAX Then
                BadInputs = BadInputs & "NFC_Abs_CHO = " & Value & " (Maximum Value = " & NFC_Abs_CHO_MAX & "), "
            Else
                _NFC_Abs_CHO = Value
            End If
        End Set
    End Property

    Public Property NFC_Abs_EE() As Single
        Get
            NFC_Abs_EE = _NFC_Abs_EE
        End Get
        Set(ByVal Value As Single)
            If Value < NFC_Abs_EE_MIN Then
                BadInputs = BadInputs & "NFC_Abs_EE = " & Value & " (Minimum Value = " & NFC_Abs_EE_MIN & "), "
            ElseIf Value > NFC_Abs_EE_MAX Then
                BadInputs = BadInputs & "NFC_Abs_EE = " & Value & " (Maximum Value = " & NFC_Abs_EE_MAX & "), "
            Else
                _NFC_Abs_EE = Value
            End If
        End Set
    End Property

    Public Property NFC_Abs_Ash() As Single
        Get
            NFC_Abs_Ash = _NFC_Abs_Ash
        End Get
        Set(ByVal Value As Single)
            If Value < NFC_Abs_Ash_MIN Then
                BadInputs = BadInputs & "NFC_Abs_Ash = " & Value & " (Minimum Value = " & NFC_Abs_Ash_MIN & "), "
            ElseIf Value > NFC_Abs_Ash_MAX Then
                BadInputs = BadInputs & "NFC_Abs_Ash = " & Value & " (Maximum Value = " & NFC_Abs_Ash_MAX & "), "
            Else
                _NFC_Abs_Ash = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Micro_RE_EE and the next property stand alone rather than in a set of six, but they validate
    ''' in exactly the same way.
    ''' </summary>
    Public Property Micro_RE_EE() As Single
        Get
            Micro_RE_EE = _Micro_RE_EE
        End Get
        Set(ByVal Value As Single)
            If Value < Micro_RE_EE_MIN Then
                BadInputs = BadInputs & "Micro_RE_EE = " & Value & " (Minimum Value = " & Micro_RE_EE_MIN & "), "
            ElseIf Value > Micro_RE_EE_MAX Then
                BadInputs = BadInputs & "Micro_RE_EE = " & Value & " (Maximum Value = " & Micro_RE_EE_MAX & "), "
            Else
                _Micro_RE_EE = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Like every property here, this one is only stored or rejected. No value is computed from
    ''' another, so any relation to Micro_RE_EE is left to the code that reads them.
    ''' </summary>
    Public Property Micro_Abs_EE_wo_FatModel() As Single
        Get
            Micro_Abs_EE_wo_FatModel = _Micro_Abs_EE_wo_FatModel
        End Get
        Set(ByVal Value As Single)
            If Value < Micro_Abs_EE_wo_FatModel_MIN Then
                BadInputs = BadInputs & "Micro_Abs_EE_wo_FatModel = " & Value & " (Minimum Value = " & Micro_Abs_EE_wo_FatModel_MIN & "), "
            ElseIf Value > Micro_Abs_EE_wo_FatModel_MAX Then
                BadInputs = BadInputs & "Micro_Abs_EE_wo_FatModel = " & Value & " (Maximum Value = " & Micro_Abs_EE_wo_FatModel_MAX & "), "
            Else
                _Micro_Abs_EE_wo_FatModel = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Total_Bact_Ash and the two Feed_ ash properties that follow close the region with the same
    ''' inclusive range check.
    ''' </summary>
    Public Property Total_Bact_Ash() As Single
        Get
            Total_Bact_Ash = _Total_Bact_Ash
        End Get
        Set(ByVal Value As Single)
            If Value < Total_Bact_Ash_MIN Then
                BadInputs = BadInputs & "Total_Bact_Ash = " & Value & " (Minimum Value = " & Total_Bact_Ash_MIN & "), "
            ElseIf Value > Total_Bact_Ash_MAX Then
                BadInputs = BadInputs & "Total_Bact_Ash = " & Value & " (Maximum Value = " & Total_Bact_Ash_MAX & "), "
            Else
                _Total_Bact_Ash = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Each limit pair is read at the moment of assignment, so a value already stored is not
    ''' rechecked if the limits later change.
    ''' </summary>
    Public Property Feed_Available_Ash() As Single
        Get
            Feed_Available_Ash = _Feed_Available_Ash
        End Get
        Set(ByVal Value As Single)
            If Value < Feed_Available_Ash_MIN Then
                BadInputs = BadInputs & "Feed_Available_Ash = " & Value & " (Minimum Value = " & Feed_Available_Ash_MIN & "), "
            ElseIf Value > Feed_Available_Ash_MAX Then
                BadInputs = BadInputs & "Feed_Available_Ash = " & Value & " (Maximum Value = " & Feed_Available_Ash_MAX & "), "
            Else
                _Feed_Available_Ash = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' As elsewhere, an out-of-range Feed_Digested_Ash is reported in BadInputs rather than
    ''' clamped, so the stored value is never forced to MIN or MAX.
    ''' </summary>
    Public Property Feed_Digested_Ash() As Single
        Get
            Feed_Digested_Ash = _Feed_Digested_Ash
        End Get
        Set(ByVal Value As Single)
            If Value < Feed_Digested_Ash_MIN Then
                BadInputs = BadInputs & "Feed_Digested_Ash = " & Value & " (Minimum Value = " & Feed_Digested_Ash_MIN & "), "
            ElseIf Value > Feed_Digested_Ash_MAX Then
                BadInputs = BadInputs & "Feed_Digested_Ash = " & Value & " (Maximum Value = " & Feed_Digested_Ash_MAX & "), "
            Else
                ' Stored unmodified; no rounding or clamping is applied on the accepted path.
                _Feed_Digested_Ash = Value
            End If
        End Set
    End Property

#End Region

End Class

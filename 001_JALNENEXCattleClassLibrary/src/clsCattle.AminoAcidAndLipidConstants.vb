' Exposes a block of clsCattle's numeric settings as public Single properties, each pairing a
' private backing field with a setter that checks a range. Every setter compares the incoming
' value against that property's own _MIN and _MAX members. It then either stores the value or
' writes a two-line message into ErrorMsg and throws ApplicationException. Getters return the
' stored field with no check, so the range rule applies only when a value is written. No property
' reads another, and the only state they share is ErrorMsg, so they can be assigned in any order.
Option Strict On

Partial Public Class clsCattle

#Region " Metabolic Protein Required by Mammary Gland "
    ''' <summary>
    ''' Both bounds are inclusive: a value exactly equal to HIS_Maint_MIN or HIS_Maint_MAX passes,
    ''' because only a strictly smaller or strictly larger value leads to the throw. For example,
    ''' with bounds of 0 and 2, setting 2 stores it, while 2.001 raises ApplicationException.
    ''' </summary>
    Public Property HIS_Maint() As Single
        Get
            Return _HIS_Maint
        End Get
        Set(ByVal Value As Single)
            ' Or evaluates both comparisons rather than stopping at the first true one; neither
            ' has a side effect, so the outcome is the same as with OrElse. A NaN compares false
            ' against both bounds, so this test does not reject it and it is stored.
            If Value < HIS_Maint_MIN Or Value > HIS_Maint_MAX Then
                ' ErrorMsg is assigned here rather than appended to, so an earlier message is
                ' replaced. A successful set never touches ErrorMsg, so its contents do not show
                ' whether the most recent set succeeded.
                ErrorMsg = "Invalid HIS_Maint Value" & vbNewLine
                ' CStr formats the bounds with the current culture, so the decimal separator in
                ' the message follows the thread's regional settings.
                ErrorMsg &= "HIS_Maint must be between " & CStr(HIS_Maint_MIN) & " and " & CStr(HIS_Maint_MAX) & "."
                ' The throw comes before the assignment below, so a rejected value never reaches
                ' _HIS_Maint and the property keeps whatever it held before the call.
                Throw New ApplicationException(ErrorMsg)
            End If
            _HIS_Maint = Value
        End Set
    End Property

    ''' <summary>
    ''' Checks PHE_Maint_MIN and PHE_Maint_MAX in the same way; each setter names only its own
    ''' limits, so changing one property's bounds has no effect on any other property.
    ''' </summary>
    Public Property PHE_Maint() As Single
        Get
            Return _PHE_Maint
        End Get
        Set(ByVal Value As Single)
            ' The check runs before the assignment; with the two steps swapped, an out-of-range
            ' value would already be stored when the exception reports it.
            If Value < PHE_Maint_MIN Or Value > PHE_Maint_MAX Then
                ErrorMsg = "Invalid PHE_Maint Value" & vbNewLine
                ErrorMsg &= "PHE_Maint must be between " & CStr(PHE_Maint_MIN) & " and " & CStr(PHE_Maint_MAX) & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _PHE_Maint = Value
        End Set
    End Property

    ''' <summary>
    ''' The message names the property on both of its lines, and the exception has no separate field
    ''' for the property name or the rejected value. A caller that catches ApplicationException can
    ''' therefore tell which setting failed only from the text.
    ''' </summary>
    Public Property TRP_Maint() As Single
        Get
            Return _TRP_Maint
        End Get
        Set(ByVal Value As Single)
            If Value < TRP_Maint_MIN Or Value > TRP_Maint_MAX Then
                ErrorMsg = "Invalid TRP_Maint Value" & vbNewLine
                ErrorMsg &= "TRP_Maint must be between " & CStr(TRP_Maint_MIN) & " and " & CStr(TRP_Maint_MAX) & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _TRP_Maint = Value
        End Set
    End Property

    ''' <summary>
    ''' Each property whose name ends in _Preg is validated on its own, and no setter reads another
    ''' property. Values that are each in range are therefore accepted even when their combination
    ''' is not.
    ''' </summary>
    Public Property MET_Preg() As Single
        Get
            Return _MET_Preg
        End Get
        Set(ByVal Value As Single)
            If Value < MET_Preg_MIN Or Value > MET_Preg_MAX Then
                ErrorMsg = "Invalid MET_Preg Value" & vbNewLine
                ErrorMsg &= "MET_Preg must be between " & CStr(MET_Preg_MIN) & " and " & CStr(MET_Preg_MAX) & "."
                ' ApplicationException is built from the message text alone, so a handler gets no
                ' inner exception and no parameter name.
                Throw New ApplicationException(ErrorMsg)
            End If
            _MET_Preg = Value
        End Set
    End Property


    Public Property LYS_Preg() As Single
        Get
            Return _LYS_Preg
        End Get
        Set(ByVal Value As Single)
            If Value < LYS_Preg_MIN Or Value > LYS_Preg_MAX Then
                ErrorMsg = "Invalid LYS_Preg Value" & vbNewLine
                ErrorMsg &= "LYS_Preg must be between " & CStr(LYS_Preg_MIN) & " and " & CStr(LYS_Preg_MAX) & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _LYS_Preg = Value
        End Set
    End Property

    Public Property ARG_Preg() As Single
        Get
            ' The getter does no range check, so it returns whatever _ARG_Preg holds, including
            ' its starting value if no set has run yet.
            Return _ARG_Preg
        End Get
        Set(ByVal Value As Single)
            If Value < ARG_Preg_MIN Or Value > ARG_Preg_MAX Then
                ErrorMsg = "Invalid ARG_Preg Value" & vbNewLine
                ErrorMsg &= "ARG_Preg must be between " & CStr(ARG_Preg_MIN) & " and " & CStr(ARG_Preg_MAX) & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _ARG_Preg = Value
        End Set
    End Property

    Public Property THR_Preg() As Single
        Get
            Return _THR_Preg
        End Get
        Set(ByVal Value As Single)
            If Value < THR_Preg_MIN Or Value > THR_Preg_MAX Then
                ErrorMsg = "Invalid THR_Preg Value" & vbNewLine
                ErrorMsg &= "THR_Preg must be between " & CStr(THR_Preg_MIN) & " and " & CStr(THR_Preg_MAX) & "."
                ' The setter throws instead of clamping, so code that assigns many of these
                ' settings in sequence stops at the first out-of-range value. Settings assigned
                ' before it keep their new values, and those after it are not set.
                Throw New ApplicationException(ErrorMsg)
            End If
            _THR_Preg = Value
        End Set
    End Property

    Public Property LEU_Preg() As Single
        Get
            Return _LEU_Preg
        End Get
        Set(ByVal Value As Single)
            ' Suppose LEU_Preg_MIN is 1 and LEU_Preg_MAX is 3. Then 0.5 fails the first comparison
            ' and 3.5 fails the second, while 1, 2 and 3 all pass and are stored.
            If Value < LEU_Preg_MIN Or Value > LEU_Preg_MAX Then
                ErrorMsg = "Invalid LEU_Preg Value" & vbNewLine
                ErrorMsg &= "LEU_Preg must be between " & CStr(LEU_Preg_MIN) & " and " & CStr(LEU_Preg_MAX) & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _LEU_Preg = Value
        End Set
    End Property

    Public Property ILE_Preg() As Single
        Get
            Return _ILE_Preg
        End Get
        Set(ByVal Value As Single)
            ' This setter has no separate sign check; a negative input is rejected only when
            ' ILE_Preg_MIN lies above it.
            If Value < ILE_Preg_MIN Or Value > ILE_Preg_MAX Then
                ErrorMsg = "Invalid ILE_Preg Value" & vbNewLine
                ErrorMsg &= "ILE_Preg must be between " & CStr(ILE_Preg_MIN) & " and " & CStr(ILE_Preg_MAX) & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _ILE_Preg = Value
        End Set
    End Property

    ''' <summary>
    ''' Value is a Single, so under Option Strict On a Double argument must be narrowed explicitly
    ''' before the call. A Double just above VAL_Preg_MAX can round to a Single equal to it and then
    ''' pass the inclusive test.
    ''' </summary>
    Public Property VAL_Preg() As Single
        Get
            Return _VAL_Preg
        End Get
        Set(ByVal Value As Single)
            If Value < VAL_Preg_MIN Or Value > VAL_Preg_MAX Then
                ErrorMsg = "Invalid VAL_Preg Value" & vbNewLine
                ErrorMsg &= "VAL_Preg must be between " & CStr(VAL_Preg_MIN) & " and " & CStr(VAL_Preg_MAX) & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _VAL_Preg = Value
        End Set
    End Property

    ''' <summary>
    ''' HIS_Preg and HIS_Maint have separate backing fields and separate bounds, so setting one
    ''' leaves the other unchanged.
    ''' </summary>
    Public Property HIS_Preg() As Single
        Get
            Return _HIS_Preg
        End Get
        Set(ByVal Value As Single)
            If Value < HIS_Preg_MIN Or Value > HIS_Preg_MAX Then
                ErrorMsg = "Invalid HIS_Preg Value" & vbNewLine
                ErrorMsg &= "HIS_Preg must be between " & CStr(HIS_Preg_MIN) & " and " & CStr(HIS_Preg_MAX) & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _HIS_Preg = Value
        End Set
    End Property

    Public Property PHE_Preg() As Single
        Get
            Return _PHE_Preg
        End Get
        Set(ByVal Value As Single)
            If Value < PHE_Preg_MIN Or Value > PHE_Preg_MAX Then
                ErrorMsg = "Invalid PHE_Preg Value" & vbNewLine
                ErrorMsg &= "PHE_Preg must be between " & CStr(PHE_Preg_MIN) & " and " & CStr(PHE_Preg_MAX) & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _PHE_Preg = Value
        End Set
    End Property

    Public Property TRP_Preg() As Single
        Get
            Return _TRP_Preg
        End Get
        Set(ByVal Value As Single)
            If Value < TRP_Preg_MIN Or Value > TRP_Preg_MAX Then
                ErrorMsg = "Invalid TRP_Preg Value" & vbNewLine
                ErrorMsg &= "TRP_Preg must be between " & CStr(TRP_Preg_MIN) & " and " & CStr(TRP_Preg_MAX) & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _TRP_Preg = Value
        End Set
    End Property

    ''' <summary>
    ''' The _Lact properties use the same names as the _Preg ones, but each keeps its own field and
    ''' limits. Copying a _Preg value into its _Lact counterpart can still throw if the _Lact range
    ''' is narrower.
    ''' </summary>
    Public Property MET_Lact() As Single
        Get
            Return _MET_Lact
        End Get
        Set(ByVal Value As Single)
            If Value < MET_Lact_MIN Or Value > MET_Lact_MAX Then
                ErrorMsg = "Invalid MET_Lact Value" & vbNewLine
                ErrorMsg &= "MET_Lact must be between " & CStr(MET_Lact_MIN) & " and " & CStr(MET_Lact_MAX) & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _MET_Lact = Value
        End Set
    End Property

    Public Property LYS_Lact() As Single
        Get
            Return _LYS_Lact
        End Get
        Set(ByVal Value As Single)
            If Value < LYS_Lact_MIN Or Value > LYS_Lact_MAX Then
                ErrorMsg = "Invalid LYS_Lact Value" & vbNewLine
                ErrorMsg &= "LYS_Lact must be between " & CStr(LYS_Lact_MIN) & " and " & CStr(LYS_Lact_MAX) & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _LYS_Lact = Value
        End Set
    End Property

    Public Property ARG_Lact() As Single
        Get
            Return _ARG_Lact
        End Get
        Set(ByVal Value As Single)
            ' vbNewLine puts the invalid-value notice on the first line and the allowed range on
            ' the second, for any display that shows the message across lines.
            If Value < ARG_Lact_MIN Or Value > ARG_Lact_MAX Then
                ErrorMsg = "Invalid ARG_Lact Value" & vbNewLine
                ErrorMsg &= "ARG_Lact must be between " & CStr(ARG_Lact_MIN) & " and " & CStr(ARG_Lact_MAX) & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _ARG_Lact = Value
        End Set
    End Property

    Public Property THR_Lact() As Single
        Get
            Return _THR_Lact
        End Get
        Set(ByVal Value As Single)
            If Value < THR_Lact_MIN Or Value > THR_Lact_MAX Then
                ErrorMsg = "Invalid THR_Lact Value" & vbNewLine
                ErrorMsg &= "THR_Lact must be between " & CStr(THR_Lact_MIN) & " and " & CStr(THR_Lact_MAX) & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _THR_Lact = Value
        End Set
    End Property

    Public Property LEU_Lact() As Single
        Get
            Return _LEU_Lact
        End Get
        Set(ByVal Value As Single)
            If Value < LEU_Lact_MIN Or Value > LEU_Lact_MAX Then
                ErrorMsg = "Invalid LEU_Lact Value" & vbNewLine
                ErrorMsg &= "LEU_Lact must be between " & CStr(LEU_Lact_MIN) & " and " & CStr(LEU_Lact_MAX) & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _LEU_Lact = Value
        End Set
    End Property

    Public Property ILE_Lact() As Single
        Get
            Return _ILE_Lact
        End Get
        Set(ByVal Value As Single)
            ' The range test also handles infinities: positive infinity exceeds any finite
            ' ILE_Lact_MAX and negative infinity falls below any finite ILE_Lact_MIN, so both
            ' throw.
            If Value < ILE_Lact_MIN Or Value > ILE_Lact_MAX Then
                ErrorMsg = "Invalid ILE_Lact Value" & vbNewLine
                ErrorMsg &= "ILE_Lact must be between " & CStr(ILE_Lact_MIN) & " and " & CStr(ILE_Lact_MAX) & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _ILE_Lact = Value
        End Set
    End Property

    Public Property VAL_Lact() As Single
        Get
            Return _VAL_Lact
        End Get
        Set(ByVal Value As Single)
            If Value < VAL_Lact_MIN Or Value > VAL_Lact_MAX Then
                ErrorMsg = "Invalid VAL_Lact Value" & vbNewLine
                ErrorMsg &= "VAL_Lact must be between " & CStr(VAL_Lact_MIN) & " and " & CStr(VAL_Lact_MAX) & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _VAL_Lact = Value
        End Set
    End Property

    Public Property HIS_Lact() As Single
        Get
            Return _HIS_Lact
        End Get
        Set(ByVal Value As Single)
            ' The value is stored exactly as given, with no rounding or unit change, so the getter
            ' returns the same Single that passed the check.
            If Value < HIS_Lact_MIN Or Value > HIS_Lact_MAX Then
                ErrorMsg = "Invalid HIS_Lact Value" & vbNewLine
                ErrorMsg &= "HIS_Lact must be between " & CStr(HIS_Lact_MIN) & " and " & CStr(HIS_Lact_MAX) & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _HIS_Lact = Value
        End Set
    End Property

    Public Property PHE_Lact() As Single
        Get
            Return _PHE_Lact
        End Get
        Set(ByVal Value As Single)
            If Value < PHE_Lact_MIN Or Value > PHE_Lact_MAX Then
                ErrorMsg = "Invalid PHE_Lact Value" & vbNewLine
                ErrorMsg &= "PHE_Lact must be between " & CStr(PHE_Lact_MIN) & " and " & CStr(PHE_Lact_MAX) & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _PHE_Lact = Value
        End Set
    End Property

    Public Property TRP_Lact() As Single
        Get
            Return _TRP_Lact
        End Get
        Set(ByVal Value As Single)
            If Value < TRP_Lact_MIN Or Value > TRP_Lact_MAX Then
                ErrorMsg = "Invalid TRP_Lact Value" & vbNewLine
                ErrorMsg &= "TRP_Lact must be between " & CStr(TRP_Lact_MIN) & " and " & CStr(TRP_Lact_MAX) & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _TRP_Lact = Value
        End Set
    End Property
#End Region

#Region " Protein Partitioning Among Tissues During Growth "

    ''' <summary>
    ''' Each target property in this region checks only its own range. Nothing here requires the
    ''' 1st, 2nd, 3rd and gt3rd values to rise or fall in order, so any ordering among them comes
    ''' only from their bounds or from the caller.
    ''' </summary>
    Public Property Target_1st_Lact_Beef() As Single
        Get
            Return _Target_1st_Lact_Beef
        End Get
        Set(ByVal Value As Single)
            If Value < Target_1st_Lact_Beef_MIN Or Value > Target_1st_Lact_Beef_MAX Then
                ErrorMsg = "Invalid Target_1st_Lact_Beef Value" & vbNewLine
                ErrorMsg &= "Target_1st_Lact_Beef must be between " & CStr(Target_1st_Lact_Beef_MIN) & " and " & CStr(Target_1st_Lact_Beef_MAX) & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Target_1st_Lact_Beef = Value
        End Set
    End Property

    Public Property Target_2nd_Lact_Beef() As Single
        Get
            Return _Target_2nd_Lact_Beef
        End Get
        Set(ByVal Value As Single)
            If Value < Target_2nd_Lact_Beef_MIN Or Value > Target_2nd_Lact_Beef_MAX Then
                ErrorMsg = "Invalid Target_2nd_Lact_Beef Value" & vbNewLine
                ErrorMsg &= "Target_2nd_Lact_Beef must be between " & CStr(Target_2nd_Lact_Beef_MIN) & " and " & CStr(Target_2nd_Lact_Beef_MAX) & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Target_2nd_Lact_Beef = Value
        End Set
    End Property

    Public Property Target_3rd_Lact_Beef() As Single
        Get
            Return _Target_3rd_Lact_Beef
        End Get
        Set(ByVal Value As Single)
            If Value < Target_3rd_Lact_Beef_MIN Or Value > Target_3rd_Lact_Beef_MAX Then
                ErrorMsg = "Invalid Target_3rd_Lact_Beef Value" & vbNewLine
                ErrorMsg &= "Target_3rd_Lact_Beef must be between " & CStr(Target_3rd_Lact_Beef_MIN) & " and " & CStr(Target_3rd_Lact_Beef_MAX) & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Target_3rd_Lact_Beef = Value
        End Set
    End Property

    Public Property Target_gt3rd_Lact_Beef() As Single
        Get
            Return _Target_gt3rd_Lact_Beef
        End Get
        Set(ByVal Value As Single)
            ' Target_gt3rd_Lact_Beef is a setting of its own, not derived from
            ' Target_3rd_Lact_Beef. If it is never set, it keeps whatever its backing field
            ' already holds.
            If Value < Target_gt3rd_Lact_Beef_MIN Or Value > Target_gt3rd_Lact_Beef_MAX Then
                ErrorMsg = "Invalid Target_gt3rd_Lact_Beef Value" & vbNewLine
                ErrorMsg &= "Target_gt3rd_Lact_Beef must be between " & CStr(Target_gt3rd_Lact_Beef_MIN) & " and " & CStr(Target_gt3rd_Lact_Beef_MAX) & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Target_gt3rd_Lact_Beef = Value
        End Set
    End Property

    ''' <summary>
    ''' The Dairy targets have fields and limits separate from the Beef targets. Setting
    ''' Target_1st_Lact_Beef neither fills nor alters Target_1st_Lact_Dairy, and these accessors do
    ''' not choose which of the two is used.
    ''' </summary>
    Public Property Target_1st_Lact_Dairy() As Single
        Get
            Return _Target_1st_Lact_Dairy
        End Get
        Set(ByVal Value As Single)
            If Value < Target_1st_Lact_Dairy_MIN Or Value > Target_1st_Lact_Dairy_MAX Then
                ErrorMsg = "Invalid Target_1st_Lact_Dairy Value" & vbNewLine
                ErrorMsg &= "Target_1st_Lact_Dairy must be between " & CStr(Target_1st_Lact_Dairy_MIN) & " and " & CStr(Target_1st_Lact_Dairy_MAX) & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Target_1st_Lact_Dairy = Value
        End Set
    End Property

    Public Property Target_2nd_Lact_Dairy() As Single
        Get
            Return _Target_2nd_Lact_Dairy
        End Get
        Set(ByVal Value As Single)
            If Value < Target_2nd_Lact_Dairy_MIN Or Value > Target_2nd_Lact_Dairy_MAX Then
                ErrorMsg = "Invalid Target_2nd_Lact_Dairy Value" & vbNewLine
                ErrorMsg &= "Target_2nd_Lact_Dairy must be between " & CStr(Target_2nd_Lact_Dairy_MIN) & " and " & CStr(Target_2nd_Lact_Dairy_MAX) & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Target_2nd_Lact_Dairy = Value
        End Set
    End Property

    Public Property Target_3rd_Lact_Dairy() As Single
        Get
            Return _Target_3rd_Lact_Dairy
        End Get
        Set(ByVal Value As Single)
            If Value < Target_3rd_Lact_Dairy_MIN Or Value > Target_3rd_Lact_Dairy_MAX Then
                ErrorMsg = "Invalid Target_3rd_Lact_Dairy Value" & vbNewLine
                ErrorMsg &= "Target_3rd_Lact_Dairy must be between " & CStr(Target_3rd_Lact_Dairy_MIN) & " and " & CStr(Target_3rd_Lact_Dairy_MAX) & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Target_3rd_Lact_Dairy = Value
        End Set
    End Property

    Public Property Target_gt3rd_Lact_Dairy() As Single
        Get
            Return _Target_gt3rd_Lact_Dairy
        End Get
        Set(ByVal Value As Single)
            ' The message reads the _MIN and _MAX members at the moment of failure, so it reports
            ' the limits in force for that particular call.
            If Value < Target_gt3rd_Lact_Dairy_MIN Or Value > Target_gt3rd_Lact_Dairy_MAX Then
                ErrorMsg = "Invalid Target_gt3rd_Lact_Dairy Value" & vbNewLine
                ErrorMsg &= "Target_gt3rd_Lact_Dairy must be between " & CStr(Target_gt3rd_Lact_Dairy_MIN) & " and " & CStr(Target_gt3rd_Lact_Dairy_MAX) & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Target_gt3rd_Lact_Dairy = Value
        End Set
    End Property

#End Region

#Region " Components of Maintenance Protein Requirement "

    ''' <summary>
    ''' This setter applies the same inclusive check as the others and has no guard against zero. A
    ''' zero is stored whenever Maint_NP_to_MP_MIN is at or below zero.
    ''' </summary>
    Public Property Maint_NP_to_MP() As Single
        Get
            Return _Maint_NP_to_MP
        End Get
        Set(ByVal Value As Single)
            If Value < Maint_NP_to_MP_MIN Or Value > Maint_NP_to_MP_MAX Then
                ErrorMsg = "Invalid Maint_NP_to_MP Value" & vbNewLine
                ErrorMsg &= "Maint_NP_to_MP must be between " & CStr(Maint_NP_to_MP_MIN) & " and " & CStr(Maint_NP_to_MP_MAX) & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Maint_NP_to_MP = Value
        End Set
    End Property

#End Region

#Region " Lipid Supply to Cow "

    ''' <summary>
    ''' Each FtCHO_ property is checked against its own limits only. The setters enforce no total
    ''' across C16_0, C16_1, C18_0 and C_Other, so a caller that needs them to sum to a fixed amount
    ''' must check that itself.
    ''' </summary>
    Public Property FtCHO_C16_0() As Single
        Get
            Return _FtCHO_C16_0
        End Get
        Set(ByVal Value As Single)
            If Value < FtCHO_C16_0_MIN Or Value > FtCHO_C16_0_MAX Then
                ErrorMsg = "Invalid FtCHO_C16_0 Value" & vbNewLine
                ErrorMsg &= "FtCHO_C16_0 must be between " & CStr(FtCHO_C16_0_MIN) & " and " & CStr(FtCHO_C16_0_MAX) & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _FtCHO_C16_0 = Value
        End Set
    End Property

    Public Property FtCHO_C16_1() As Single
        Get
            Return _FtCHO_C16_1
        End Get
        Set(ByVal Value As Single)
            If Value < FtCHO_C16_1_MIN Or Value > FtCHO_C16_1_MAX Then
                ErrorMsg = "Invalid FtCHO_C16_1 Value" & vbNewLine
                ErrorMsg &= "FtCHO_C16_1 must be between " & CStr(FtCHO_C16_1_MIN) & " and " & CStr(FtCHO_C16_1_MAX) & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _FtCHO_C16_1 = Value
        End Set
    End Property

    Public Property FtCHO_C18_0() As Single
        Get
            Return _FtCHO_C18_0
        End Get
        Set(ByVal Value As Single)
            If Value < FtCHO_C18_0_MIN Or Value > FtCHO_C18_0_MAX Then
                ErrorMsg = "Invalid FtCHO_C18_0 Value" & vbNewLine
                ErrorMsg &= "FtCHO_C18_0 must be between " & CStr(FtCHO_C18_0_MIN) & " and " & CStr(FtCHO_C18_0_MAX) & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _FtCHO_C18_0 = Value
        End Set
    End Property

    Public Property FtCHO_C_Other() As Single
        Get
            Return _FtCHO_C_Other
        End Get
        Set(ByVal Value As Single)
            If Value < FtCHO_C_Other_MIN Or Value > FtCHO_C_Other_MAX Then
                ErrorMsg = "Invalid FtCHO_C_Other Value" & vbNewLine
                ErrorMsg &= "FtCHO_C_Other must be between " & CStr(FtCHO_C_Other_MIN) & " and " & CStr(FtCHO_C_Other_MAX) & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _FtCHO_C_Other = Value
        End Set
    End Property

    ''' <summary>
    ''' The RumenFA_ properties reuse the FtCHO_ suffixes but have separate fields and bounds. These
    ''' accessors never copy a value from one set into the other.
    ''' </summary>
    Public Property RumenFA_C16_0() As Single
        Get
            Return _RumenFA_C16_0
        End Get
        Set(ByVal Value As Single)
            If Value < RumenFA_C16_0_MIN Or Value > RumenFA_C16_0_MAX Then
                ErrorMsg = "Invalid RumenFA_C16_0 Value" & vbNewLine
                ErrorMsg &= "RumenFA_C16_0 must be between " & CStr(RumenFA_C16_0_MIN) & " and " & CStr(RumenFA_C16_0_MAX) & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _RumenFA_C16_0 = Value
        End Set
    End Property

    Public Property RumenFA_C16_1() As Single
        Get
            Return _RumenFA_C16_1
        End Get
        Set(ByVal Value As Single)
            If Value < RumenFA_C16_1_MIN Or Value > RumenFA_C16_1_MAX Then
                ErrorMsg = "Invalid RumenFA_C16_1 Value" & vbNewLine
                ErrorMsg &= "RumenFA_C16_1 must be between " & CStr(RumenFA_C16_1_MIN) & " and " & CStr(RumenFA_C16_1_MAX) & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _RumenFA_C16_1 = Value
        End Set
    End Property

    Public Property RumenFA_C18_0() As Single
        Get
            Return _RumenFA_C18_0
        End Get
        Set(ByVal Value As Single)
            If Value < RumenFA_C18_0_MIN Or Value > RumenFA_C18_0_MAX Then
                ErrorMsg = "Invalid RumenFA_C18_0 Value" & vbNewLine
                ErrorMsg &= "RumenFA_C18_0 must be between " & CStr(RumenFA_C18_0_MIN) & " and " & CStr(RumenFA_C18_0_MAX) & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _RumenFA_C18_0 = Value
        End Set
    End Property

    Public Property RumenFA_C_Other() As Single
        Get
            Return _RumenFA_C_Other
        End Get
        Set(ByVal Value As Single)
            If Value < RumenFA_C_Other_MIN Or Value > RumenFA_C_Other_MAX Then
                ErrorMsg = "Invalid RumenFA_C_Other Value" & vbNewLine
                ErrorMsg &= "RumenFA_C_Other must be between " & CStr(RumenFA_C_Other_MIN) & " and " & CStr(RumenFA_C_Other_MAX) & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _RumenFA_C_Other = Value
        End Set
    End Property

    ''' <summary>
    ''' The Rumen_FFA_Digest_ properties are independent of the RumenFA_ ones even where the chain
    ''' suffix matches, and each is checked against its own pair of limits.
    ''' </summary>
    Public Property Rumen_FFA_Digest_C12() As Single
        Get
            Return _Rumen_FFA_Digest_C12
        End Get
        Set(ByVal Value As Single)
            If Value < Rumen_FFA_Digest_C12_MIN Or Value > Rumen_FFA_Digest_C12_MAX Then
                ErrorMsg = "Invalid Rumen_FFA_Digest_C12 Value" & vbNewLine
                ErrorMsg &= "Rumen_FFA_Digest_C12 must be between " & CStr(Rumen_FFA_Digest_C12_MIN) & " and " & CStr(Rumen_FFA_Digest_C12_MAX) & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Rumen_FFA_Digest_C12 = Value
        End Set
    End Property

    Public Property Rumen_FFA_Digest_C14() As Single
        Get
            Return _Rumen_FFA_Digest_C14
        End Get
        Set(ByVal Value As Single)
            If Value < Rumen_FFA_Digest_C14_MIN Or Value > Rumen_FFA_Digest_C14_MAX Then
                ErrorMsg = "Invalid Rumen_FFA_Digest_C14 Value" & vbNewLine
                ErrorMsg &= "Rumen_FFA_Digest_C14 must be between " & CStr(Rumen_FFA_Digest_C14_MIN) & " and " & CStr(Rumen_FFA_Digest_C14_MAX) & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Rumen_FFA_Digest_C14 = Value
        End Set
    End Property

    Public Property Rumen_FFA_Digest_C16_0() As Single
        Get
            Return _Rumen_FFA_Digest_C16_0
        End Get
        Set(ByVal Value As Single)
            ' As elsewhere, a rejected value leaves _Rumen_FFA_Digest_C16_0 unchanged and ErrorMsg
            ' holding this property's message. After a caught exception the object still carries
            ' its previous setting for this property.
            If Value < Rumen_FFA_Digest_C16_0_MIN Or Value > Rumen_FFA_Digest_C16_0_MAX Then
                ErrorMsg = "Invalid Rumen_FFA_Digest_C16_0 Value" & vbNewLine
                ErrorMsg &= "Rumen_FFA_Digest_C16_0 must be between " & CStr(Rumen_FFA_Digest_C16_0_MIN) & " and " & CStr(Rumen_FFA_Digest_C16_0_MAX) & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Rumen_FFA_Digest_C16_0 = Value
        End Set
    End Property

#End Region

End Class

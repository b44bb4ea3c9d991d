' Holds clsCattle's adjustable model coefficients as Single properties. Each property has an
' underscore-prefixed backing field and a pair of _MIN and _MAX members named after it. Every
' setter runs the same steps: compare the incoming value with its two bounds, and on a miss build
' a two-line message in ErrorMsg and throw System.ApplicationException before the backing field is
' written. A rejected value therefore never reaches stored state. Getters return the backing field
' with no check or computation. The setters share only ErrorMsg and never read one another's
' coefficients, so they can be assigned in any order.
Option Explicit On


Partial Public Class clsCattle

#Region "Advanced - AA Digestibility"


    ''' <summary>
    ''' The getter hands back _AA_Digest_CW exactly as last accepted, without recomputation. Two
    ''' reads with no set between them give the same value.
    ''' </summary>
    Public Property AA_Digest_CW As Single
        Get
            Return _AA_Digest_CW
        End Get
        Set(value As Single)
            ' Bounds are inclusive: a value equal to AA_Digest_CW_MIN or AA_Digest_CW_MAX passes,
            ' and only a strictly smaller or larger one fails. With bounds of, say, 0.5 and 1,
            ' setting 1 is stored while 1.01 throws.
            If value < AA_Digest_CW_MIN Or value > AA_Digest_CW_MAX Then
                ' ErrorMsg is assigned with = here, not &=. Any text left from an earlier
                ' rejection is discarded before this message is built.
                ErrorMsg = "Invalid AA_Digest_CW Value" & vbCrLf
                ' The bounds are turned into text by concatenation, using the current culture's
                ' number format. The message shows the _MIN and _MAX values as they stand at the
                ' failed set, for example "must be between 0.5 and 1."
                ErrorMsg &= "AA_Digest_CW must be between " & AA_Digest_CW_MIN & " and " & AA_Digest_CW_MAX & "."
                ' Throwing before the assignment below leaves _AA_Digest_CW at its previous value.
                ' A caller that catches the exception can keep using the object with the old
                ' coefficient.
                Throw New System.ApplicationException(ErrorMsg)
            End If
            ' Reached only when neither comparison was true. The check runs once, here, so
            ' changing the _MIN or _MAX members later does not re-validate a value already stored.
            _AA_Digest_CW = value
        End Set
    End Property

    ''' <summary>
    ''' Same contract as AA_Digest_CW, with its own bounds. The two are checked separately, so
    ''' nothing enforces any relation between the CW and NCW values.
    ''' </summary>
    Public Property AA_Digest_NCW As Single
        Get
            Return _AA_Digest_NCW
        End Get
        Set(value As Single)
            ' Visual Basic's Or evaluates both comparisons even when the first is already true.
            ' With side-effect-free comparisons, the outcome is the same as with OrElse.
            If value < AA_Digest_NCW_MIN Or value > AA_Digest_NCW_MAX Then
                ErrorMsg = "Invalid AA_Digest_NCW Value" & vbCrLf
                ' The first line of the message names the property and the second gives its range.
                ' vbCrLf splits them onto separate lines when the text is displayed.
                ErrorMsg &= "AA_Digest_NCW must be between " & AA_Digest_NCW_MIN & " and " & AA_Digest_NCW_MAX & "."
                ' A caller that sets several coefficients in a row stops at the first one that
                ' throws. Properties set before it keep their new values, and those after it are
                ' never assigned.
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _AA_Digest_NCW = value
        End Set
    End Property

#End Region

#Region "Advanced - Coeff_Standing"


    ''' <summary>
    ''' The four coefficients in this region are validated independently. No setter compares one
    ''' against another, so any combination inside the individual ranges is accepted.
    ''' </summary>
    Public Property Coeff_Standing As Single
        Get
            Return _Coeff_Standing
        End Get
        Set(value As Single)
            ' value is already a Single here, so a Double from the caller has been narrowed to
            ' single precision first. A Double just past a bound can round onto it and then pass
            ' the inclusive test.
            If value < Coeff_Standing_MIN Or value > Coeff_Standing_MAX Then
                ErrorMsg = "Invalid Coeff_Standing Value" & vbCrLf
                ErrorMsg &= "Coeff_Standing must be between " & Coeff_Standing_MIN & " and " & Coeff_Standing_MAX & "."
                ' The exception's Message is the same string held in ErrorMsg. The rejection text
                ' can be read either from the caught exception or from ErrorMsg afterwards.
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _Coeff_Standing = value
        End Set
    End Property

    ''' <summary>
    ''' A rejection here leaves Coeff_Standing, Coeff_Flat and Coeff_Slope untouched. Each setter
    ''' writes only its own backing field and the shared ErrorMsg.
    ''' </summary>
    Public Property Coeff_Position As Single
        Get
            Return _Coeff_Position
        End Get
        Set(value As Single)
            If value < Coeff_Position_MIN Or value > Coeff_Position_MAX Then
                ErrorMsg = "Invalid Coeff_Position Value" & vbCrLf
                ErrorMsg &= "Coeff_Position must be between " & Coeff_Position_MIN & " and " & Coeff_Position_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            ' A successful set does not clear ErrorMsg. Text from an earlier rejection of any
            ' property in this class can still be read after this assignment succeeds.
            _Coeff_Position = value
        End Set
    End Property

    ''' <summary>
    ''' Coeff_Flat and Coeff_Slope have separate fields and separate bounds, with no link between
    ''' them. Both may hold any in-range values at the same time.
    ''' </summary>
    Public Property Coeff_Flat As Single
        Get
            Return _Coeff_Flat
        End Get
        Set(value As Single)
            If value < Coeff_Flat_MIN Or value > Coeff_Flat_MAX Then
                ErrorMsg = "Invalid Coeff_Flat Value" & vbCrLf
                ErrorMsg &= "Coeff_Flat must be between " & Coeff_Flat_MIN & " and " & Coeff_Flat_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _Coeff_Flat = value
        End Set
    End Property

    ''' <summary>
    ''' To change the accepted range, change Coeff_Slope_MIN or Coeff_Slope_MAX. The setter reads
    ''' them on every call and applies no other limit.
    ''' </summary>
    Public Property Coeff_Slope As Single
        Get
            Return _Coeff_Slope
        End Get
        Set(value As Single)
            If value < Coeff_Slope_MIN Or value > Coeff_Slope_MAX Then
                ErrorMsg = "Invalid Coeff_Slope Value" & vbCrLf
                ErrorMsg &= "Coeff_Slope must be between " & Coeff_Slope_MIN & " and " & Coeff_Slope_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _Coeff_Slope = value
        End Set
    End Property

#End Region

#Region "Advanced - Preg_Coeff"


    ''' <summary>
    ''' The Bell_ and BeefNRC_ pregnancy coefficients are four independent properties, each with its
    ''' own bounds. Setting one pair leaves the other pair's stored values unchanged.
    ''' </summary>
    Public Property Bell_Preg_NE_to_ME As Single
        Get
            Return _Bell_Preg_NE_to_ME
        End Get
        Set(value As Single)
            ' A value below the minimum fails the left test and one above the maximum fails the
            ' right test. With bounds of 0.5 and 0.9, both 0.49 and 0.91 throw, while 0.5 and 0.9
            ' are stored.
            If value < Bell_Preg_NE_to_ME_MIN Or value > Bell_Preg_NE_to_ME_MAX Then
                ErrorMsg = "Invalid Bell_Preg_NE_to_ME Value" & vbCrLf
                ErrorMsg &= "Bell_Preg_NE_to_ME must be between " & Bell_Preg_NE_to_ME_MIN & " and " & Bell_Preg_NE_to_ME_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _Bell_Preg_NE_to_ME = value
        End Set
    End Property


    ''' <summary>
    ''' The NP_to_MP factor has its own bounds, independent of the NE_to_ME factor above. The energy
    ''' and protein factors can be set in either order.
    ''' </summary>
    Public Property Bell_Preg_NP_to_MP As Single
        Get
            Return _Bell_Preg_NP_to_MP
        End Get
        Set(value As Single)
            If value < Bell_Preg_NP_to_MP_MIN Or value > Bell_Preg_NP_to_MP_MAX Then
                ErrorMsg = "Invalid Bell_Preg_NP_to_MP Value" & vbCrLf
                ErrorMsg &= "Bell_Preg_NP_to_MP must be between " & Bell_Preg_NP_to_MP_MIN & " and " & Bell_Preg_NP_to_MP_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _Bell_Preg_NP_to_MP = value
        End Set
    End Property

    Public Property BeefNRC_Preg_NE_to_ME As Single
        Get
            Return _BeefNRC_Preg_NE_to_ME
        End Get
        Set(value As Single)
            ' Every setter in this file throws ApplicationException, not
            ' ArgumentOutOfRangeException. A caller catching only the latter will not intercept
            ' these rejections.
            If value < BeefNRC_Preg_NE_to_ME_MIN Or value > BeefNRC_Preg_NE_to_ME_MAX Then
                ErrorMsg = "Invalid BeefNRC_Preg_NE_to_ME Value" & vbCrLf
                ErrorMsg &= "BeefNRC_Preg_NE_to_ME must be between " & BeefNRC_Preg_NE_to_ME_MIN & " and " & BeefNRC_Preg_NE_to_ME_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _BeefNRC_Preg_NE_to_ME = value
        End Set
    End Property

    ''' <summary>
    ''' Only the BeefNRC_Preg_NP_to_MP bounds are consulted here. The Bell_Preg_NP_to_MP limits have
    ''' no effect on this property.
    ''' </summary>
    Public Property BeefNRC_Preg_NP_to_MP As Single
        Get
            Return _BeefNRC_Preg_NP_to_MP
        End Get
        Set(value As Single)
            If value < BeefNRC_Preg_NP_to_MP_MIN Or value > BeefNRC_Preg_NP_to_MP_MAX Then
                ErrorMsg = "Invalid BeefNRC_Preg_NP_to_MP Value" & vbCrLf
                ErrorMsg &= "BeefNRC_Preg_NP_to_MP must be between " & BeefNRC_Preg_NP_to_MP_MIN & " and " & BeefNRC_Preg_NP_to_MP_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _BeefNRC_Preg_NP_to_MP = value
        End Set
    End Property

#End Region

#Region "Advanced - General"


    ''' <summary>
    ''' Week_of_Peak_Lact is a Single, so a fractional week such as 6.5 is accepted if it lies
    ''' inside the bounds. Nothing here rounds it to a whole week.
    ''' </summary>
    Public Property Week_of_Peak_Lact As Single
        Get
            Return _Week_of_Peak_Lact
        End Get
        Set(value As Single)
            If value < Week_of_Peak_Lact_MIN Or value > Week_of_Peak_Lact_MAX Then
                ErrorMsg = "Invalid Week_of_Peak_Lact Value" & vbCrLf
                ErrorMsg &= "Week_of_Peak_Lact must be between " & Week_of_Peak_Lact_MIN & " and " & Week_of_Peak_Lact_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _Week_of_Peak_Lact = value
        End Set
    End Property

    ''' <summary>
    ''' The 24mo and 36mo adjustments are each checked only against their own bounds. Nothing here
    ''' requires one to be larger or smaller than the other.
    ''' </summary>
    Public Property Beef_Milk_Adj_24mo As Single
        Get
            Return _Beef_Milk_Adj_24mo
        End Get
        Set(value As Single)
            If value < Beef_Milk_Adj_24mo_MIN Or value > Beef_Milk_Adj_24mo_MAX Then
                ErrorMsg = "Invalid Beef_Milk_Adj_24mo Value" & vbCrLf
                ErrorMsg &= "Beef_Milk_Adj_24mo must be between " & Beef_Milk_Adj_24mo_MIN & " and " & Beef_Milk_Adj_24mo_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _Beef_Milk_Adj_24mo = value
        End Set
    End Property

    Public Property Beef_Milk_Adj_36mo As Single
        Get
            Return _Beef_Milk_Adj_36mo
        End Get
        Set(value As Single)
            If value < Beef_Milk_Adj_36mo_MIN Or value > Beef_Milk_Adj_36mo_MAX Then
                ErrorMsg = "Invalid Beef_Milk_Adj_36mo Value" & vbCrLf
                ErrorMsg &= "Beef_Milk_Adj_36mo must be between " & Beef_Milk_Adj_36mo_MIN & " and " & Beef_Milk_Adj_36mo_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _Beef_Milk_Adj_36mo = value
        End Set
    End Property

#End Region


#Region "Advanced - Conversion"


    ''' <summary>
    ''' Each conversion factor in this region is stored as given, and no property here applies it to
    ''' anything. A read returns exactly the last accepted value.
    ''' </summary>
    Public Property NELact_to_MELact_Beef As Single
        Get
            Return _NELact_to_MELact_Beef
        End Get
        Set(value As Single)
            If value < NELact_to_MELact_Beef_MIN Or value > NELact_to_MELact_Beef_MAX Then
                ErrorMsg = "Invalid NELact_to_MELact_Beef Value" & vbCrLf
                ErrorMsg &= "NELact_to_MELact_Beef must be between " & NELact_to_MELact_Beef_MIN & " and " & NELact_to_MELact_Beef_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _NELact_to_MELact_Beef = value
        End Set
    End Property

    ''' <summary>
    ''' The Dairy and Beef protein factors are kept apart. Setting NPLact_to_MPLact_Dairy leaves
    ''' NPLact_to_MPLact_Beef as it was, and each is bounded by its own pair.
    ''' </summary>
    Public Property NPLact_to_MPLact_Dairy As Single
        Get
            Return _NPLact_to_MPLact_Dairy
        End Get
        Set(value As Single)
            If value < NPLact_to_MPLact_Dairy_MIN Or value > NPLact_to_MPLact_Dairy_MAX Then
                ErrorMsg = "Invalid NPLact_to_MPLact_Dairy Value" & vbCrLf
                ErrorMsg &= "NPLact_to_MPLact_Dairy must be between " & NPLact_to_MPLact_Dairy_MIN & " and " & NPLact_to_MPLact_Dairy_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _NPLact_to_MPLact_Dairy = value
        End Set
    End Property

    Public Property NPLact_to_MPLact_Beef As Single
        Get
            Return _NPLact_to_MPLact_Beef
        End Get
        Set(value As Single)
            If value < NPLact_to_MPLact_Beef_MIN Or value > NPLact_to_MPLact_Beef_MAX Then
                ErrorMsg = "Invalid NPLact_to_MPLact_Beef Value" & vbCrLf
                ErrorMsg &= "NPLact_to_MPLact_Beef must be between " & NPLact_to_MPLact_Beef_MIN & " and " & NPLact_to_MPLact_Beef_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _NPLact_to_MPLact_Beef = value
        End Set
    End Property

#End Region

#Region "Advanced - Metabolizable AA Composition of Tissue Protein"


    ''' <summary>
    ''' Ten tissue amino acid properties follow, MET through TRP, each with its own pair of bounds.
    ''' No setter checks that the ten add up to any total, so each can be changed alone.
    ''' </summary>
    Public Property MET_Tissue As Single
        Get
            Return _MET_Tissue
        End Get
        Set(value As Single)
            If value < MET_Tissue_MIN Or value > MET_Tissue_MAX Then
                ErrorMsg = "Invalid MET_Tissue Value" & vbCrLf
                ErrorMsg &= "MET_Tissue must be between " & MET_Tissue_MIN & " and " & MET_Tissue_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _MET_Tissue = value
        End Set
    End Property

    Public Property LYS_Tissue As Single
        Get
            Return _LYS_Tissue
        End Get
        Set(value As Single)
            If value < LYS_Tissue_MIN Or value > LYS_Tissue_MAX Then
                ErrorMsg = "Invalid LYS_Tissue Value" & vbCrLf
                ErrorMsg &= "LYS_Tissue must be between " & LYS_Tissue_MIN & " and " & LYS_Tissue_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _LYS_Tissue = value
        End Set
    End Property

    ''' <summary>
    ''' Like every tissue setter, this one compares only against ARG_Tissue_MIN and ARG_Tissue_MAX.
    ''' The values already held by the other nine tissue properties play no part in the check.
    ''' </summary>
    Public Property ARG_Tissue As Single
        Get
            Return _ARG_Tissue
        End Get
        Set(value As Single)
            If value < ARG_Tissue_MIN Or value > ARG_Tissue_MAX Then
                ErrorMsg = "Invalid ARG_Tissue Value" & vbCrLf
                ErrorMsg &= "ARG_Tissue must be between " & ARG_Tissue_MIN & " and " & ARG_Tissue_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _ARG_Tissue = value
        End Set
    End Property

    Public Property THR_Tissue As Single
        Get
            Return _THR_Tissue
        End Get
        Set(value As Single)
            If value < THR_Tissue_MIN Or value > THR_Tissue_MAX Then
                ErrorMsg = "Invalid THR_Tissue Value" & vbCrLf
                ErrorMsg &= "THR_Tissue must be between " & THR_Tissue_MIN & " and " & THR_Tissue_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _THR_Tissue = value
        End Set
    End Property

    Public Property LEU_Tissue As Single
        Get
            Return _LEU_Tissue
        End Get
        Set(value As Single)
            If value < LEU_Tissue_MIN Or value > LEU_Tissue_MAX Then
                ErrorMsg = "Invalid LEU_Tissue Value" & vbCrLf
                ErrorMsg &= "LEU_Tissue must be between " & LEU_Tissue_MIN & " and " & LEU_Tissue_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _LEU_Tissue = value
        End Set
    End Property

    ''' <summary>
    ''' When several tissue values are out of range, the exception and ErrorMsg name only the first
    ''' one the caller attempts. Later ones are never checked in that call sequence.
    ''' </summary>
    Public Property ILE_Tissue As Single
        Get
            Return _ILE_Tissue
        End Get
        Set(value As Single)
            If value < ILE_Tissue_MIN Or value > ILE_Tissue_MAX Then
                ErrorMsg = "Invalid ILE_Tissue Value" & vbCrLf
                ErrorMsg &= "ILE_Tissue must be between " & ILE_Tissue_MIN & " and " & ILE_Tissue_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _ILE_Tissue = value
        End Set
    End Property

    Public Property VAL_Tissue As Single
        Get
            Return _VAL_Tissue
        End Get
        Set(value As Single)
            If value < VAL_Tissue_MIN Or value > VAL_Tissue_MAX Then
                ErrorMsg = "Invalid VAL_Tissue Value" & vbCrLf
                ErrorMsg &= "VAL_Tissue must be between " & VAL_Tissue_MIN & " and " & VAL_Tissue_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _VAL_Tissue = value
        End Set
    End Property

    Public Property HIS_Tissue As Single
        Get
            Return _HIS_Tissue
        End Get
        Set(value As Single)
            If value < HIS_Tissue_MIN Or value > HIS_Tissue_MAX Then
                ErrorMsg = "Invalid HIS_Tissue Value" & vbCrLf
                ErrorMsg &= "HIS_Tissue must be between " & HIS_Tissue_MIN & " and " & HIS_Tissue_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _HIS_Tissue = value
        End Set
    End Property

    Public Property PHE_Tissue As Single
        Get
            Return _PHE_Tissue
        End Get
        Set(value As Single)
            If value < PHE_Tissue_MIN Or value > PHE_Tissue_MAX Then
                ErrorMsg = "Invalid PHE_Tissue Value" & vbCrLf
                ErrorMsg &= "PHE_Tissue must be between " & PHE_Tissue_MIN & " and " & PHE_Tissue_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _PHE_Tissue = value
        End Set
    End Property

    ''' <summary>
    ''' TRP_Tissue closes the tissue set. When all ten are assigned in sequence and one fails, the
    ''' earlier ones keep their new values, leaving a profile partly updated.
    ''' </summary>
    Public Property TRP_Tissue As Single
        Get
            Return _TRP_Tissue
        End Get
        Set(value As Single)
            If value < TRP_Tissue_MIN Or value > TRP_Tissue_MAX Then
                ErrorMsg = "Invalid TRP_Tissue Value" & vbCrLf
                ErrorMsg &= "TRP_Tissue must be between " & TRP_Tissue_MIN & " and " & TRP_Tissue_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _TRP_Tissue = value
        End Set
    End Property


#End Region

#Region "Advanced - Metabolizable AA Composition of Milk Protein"


    ''' <summary>
    ''' Ten milk amino acid properties follow, in the same order as the tissue set. Each is bounded
    ''' by its own _Milk limits, so the milk and tissue values for the same amino acid are
    ''' independent.
    ''' </summary>
    Public Property MET_Milk As Single
        Get
            Return _MET_Milk
        End Get
        Set(value As Single)
            If value < MET_Milk_MIN Or value > MET_Milk_MAX Then
                ErrorMsg = "Invalid MET_Milk Value" & vbCrLf
                ErrorMsg &= "MET_Milk must be between " & MET_Milk_MIN & " and " & MET_Milk_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _MET_Milk = value
        End Set
    End Property

    ''' <summary>
    ''' Setting LYS_Milk never touches LYS_Tissue or LYS_Maint. The same amino acid has three
    ''' separate stored values here, each validated against its own range.
    ''' </summary>
    Public Property LYS_Milk As Single
        Get
            Return _LYS_Milk
        End Get
        Set(value As Single)
            If value < LYS_Milk_MIN Or value > LYS_Milk_MAX Then
                ErrorMsg = "Invalid LYS_Milk Value" & vbCrLf
                ErrorMsg &= "LYS_Milk must be between " & LYS_Milk_MIN & " and " & LYS_Milk_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _LYS_Milk = value
        End Set
    End Property

    Public Property ARG_Milk As Single
        Get
            Return _ARG_Milk
        End Get
        Set(value As Single)
            If value < ARG_Milk_MIN Or value > ARG_Milk_MAX Then
                ErrorMsg = "Invalid ARG_Milk Value" & vbCrLf
                ErrorMsg &= "ARG_Milk must be between " & ARG_Milk_MIN & " and " & ARG_Milk_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _ARG_Milk = value
        End Set
    End Property

    Public Property THR_Milk As Single
        Get
            Return _THR_Milk
        End Get
        Set(value As Single)
            If value < THR_Milk_MIN Or value > THR_Milk_MAX Then
                ErrorMsg = "Invalid THR_Milk Value" & vbCrLf
                ErrorMsg &= "THR_Milk must be between " & THR_Milk_MIN & " and " & THR_Milk_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _THR_Milk = value
        End Set
    End Property

    Public Property LEU_Milk As Single
        Get
            Return _LEU_Milk
        End Get
        Set(value As Single)
            If value < LEU_Milk_MIN Or value > LEU_Milk_MAX Then
                ErrorMsg = "Invalid LEU_Milk Value" & vbCrLf
                ErrorMsg &= "LEU_Milk must be between " & LEU_Milk_MIN & " and " & LEU_Milk_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            ' A rejected LEU_Milk leaves _LEU_Milk holding whatever it held before. A caller can
            ' retry with a corrected value without restoring anything first.
            _LEU_Milk = value
        End Set
    End Property

    Public Property ILE_Milk As Single
        Get
            Return _ILE_Milk
        End Get
        Set(value As Single)
            If value < ILE_Milk_MIN Or value > ILE_Milk_MAX Then
                ErrorMsg = "Invalid ILE_Milk Value" & vbCrLf
                ErrorMsg &= "ILE_Milk must be between " & ILE_Milk_MIN & " and " & ILE_Milk_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _ILE_Milk = value
        End Set
    End Property

    Public Property VAL_Milk As Single
        Get
            Return _VAL_Milk
        End Get
        Set(value As Single)
            If value < VAL_Milk_MIN Or value > VAL_Milk_MAX Then
                ErrorMsg = "Invalid VAL_Milk Value" & vbCrLf
                ErrorMsg &= "VAL_Milk must be between " & VAL_Milk_MIN & " and " & VAL_Milk_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _VAL_Milk = value
        End Set
    End Property

    Public Property HIS_Milk As Single
        Get
            Return _HIS_Milk
        End Get
        Set(value As Single)
            If value < HIS_Milk_MIN Or value > HIS_Milk_MAX Then
                ErrorMsg = "Invalid HIS_Milk Value" & vbCrLf
                ErrorMsg &= "HIS_Milk must be between " & HIS_Milk_MIN & " and " & HIS_Milk_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _HIS_Milk = value
        End Set
    End Property

    Public Property PHE_Milk As Single
        Get
            Return _PHE_Milk
        End Get
        Set(value As Single)
            If value < PHE_Milk_MIN Or value > PHE_Milk_MAX Then
                ErrorMsg = "Invalid PHE_Milk Value" & vbCrLf
                ErrorMsg &= "PHE_Milk must be between " & PHE_Milk_MIN & " and " & PHE_Milk_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _PHE_Milk = value
        End Set
    End Property

    ''' <summary>
    ''' TRP_Milk closes the milk set. As with every property here, the whole rejection text is
    ''' overwritten by this setter's own message when it fails.
    ''' </summary>
    Public Property TRP_Milk As Single
        Get
            Return _TRP_Milk
        End Get
        Set(value As Single)
            If value < TRP_Milk_MIN Or value > TRP_Milk_MAX Then
                ErrorMsg = "Invalid TRP_Milk Value" & vbCrLf
                ErrorMsg &= "TRP_Milk must be between " & TRP_Milk_MIN & " and " & TRP_Milk_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _TRP_Milk = value
        End Set
    End Property

#End Region

#Region "Advanced - Metabolizable AA Composition of Maintenance Protein"


    ''' <summary>
    ''' Seven maintenance amino acid properties follow, MET through VAL, each checked against its
    ''' own _Maint bounds. Their stored values are independent of the matching tissue and milk
    ''' properties.
    ''' </summary>
    Public Property MET_Maint As Single
        Get
            Return _MET_Maint
        End Get
        Set(value As Single)
            If value < MET_Maint_MIN Or value > MET_Maint_MAX Then
                ErrorMsg = "Invalid MET_Maint Value" & vbCrLf
                ErrorMsg &= "MET_Maint must be between " & MET_Maint_MIN & " and " & MET_Maint_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _MET_Maint = value
        End Set
    End Property

    Public Property LYS_Maint As Single
        Get
            Return _LYS_Maint
        End Get
        Set(value As Single)
            If value < LYS_Maint_MIN Or value > LYS_Maint_MAX Then
                ErrorMsg = "Invalid LYS_Maint Value" & vbCrLf
                ErrorMsg &= "LYS_Maint must be between " & LYS_Maint_MIN & " and " & LYS_Maint_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _LYS_Maint = value
        End Set
    End Property

    Public Property ARG_Maint As Single
        Get
            Return _ARG_Maint
        End Get
        Set(value As Single)
            If value < ARG_Maint_MIN Or value > ARG_Maint_MAX Then
                ErrorMsg = "Invalid ARG_Maint Value" & vbCrLf
                ErrorMsg &= "ARG_Maint must be between " & ARG_Maint_MIN & " and " & ARG_Maint_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _ARG_Maint = value
        End Set
    End Property

    ''' <summary>
    ''' The bounds test is the only guard. Any THR_Maint value inside the inclusive range, including
    ''' one equal to either bound, replaces the stored value immediately.
    ''' </summary>
    Public Property THR_Maint As Single
        Get
            Return _THR_Maint
        End Get
        Set(value As Single)
            If value < THR_Maint_MIN Or value > THR_Maint_MAX Then
                ErrorMsg = "Invalid THR_Maint Value" & vbCrLf
                ErrorMsg &= "THR_Maint must be between " & THR_Maint_MIN & " and " & THR_Maint_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _THR_Maint = value
        End Set
    End Property

    Public Property LEU_Maint As Single
        Get
            Return _LEU_Maint
        End Get
        Set(value As Single)
            If value < LEU_Maint_MIN Or value > LEU_Maint_MAX Then
                ErrorMsg = "Invalid LEU_Maint Value" & vbCrLf
                ErrorMsg &= "LEU_Maint must be between " & LEU_Maint_MIN & " and " & LEU_Maint_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _LEU_Maint = value
        End Set
    End Property

    Public Property ILE_Maint As Single
        Get
            Return _ILE_Maint
        End Get
        Set(value As Single)
            If value < ILE_Maint_MIN Or value > ILE_Maint_MAX Then
                ErrorMsg = "Invalid ILE_Maint Value" & vbCrLf
                ErrorMsg &= "ILE_Maint must be between " & ILE_Maint_MIN & " and " & ILE_Maint_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _ILE_Maint = value
        End Set
    End Property

    ''' <summary>
    ''' VAL_Maint is the last property in this file. Like the others, it either stores value
    ''' unchanged or throws with ErrorMsg naming VAL_Maint and its current range.
    ''' </summary>
    Public Property VAL_Maint As Single
        Get
            Return _VAL_Maint
        End Get
        Set(value As Single)
            If value < VAL_Maint_MIN Or value > VAL_Maint_MAX Then
                ErrorMsg = "Invalid VAL_Maint Value" & vbCrLf
                ErrorMsg &= "VAL_Maint must be between " & VAL_Maint_MIN & " and " & VAL_Maint_MAX & "."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _VAL_Maint = value
        End Set
    End Property

#End Region

End Class

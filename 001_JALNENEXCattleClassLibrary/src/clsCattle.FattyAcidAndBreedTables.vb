' Holds range-checked Single parameters for clsCattle: rumen free-fatty-acid digest values, rumen
' kd values for glycerol and pigment, ID values for the same two, paired hindgut Kb terms, and
' per-breed table values. Each getter returns its underscore-prefixed backing field as it is. Each
' checked setter compares the incoming value with a lower and upper bound. On failure it writes a
' two-line message into the shared ErrorMsg field and throws ApplicationException; otherwise it
' stores the value. The breed properties share one bound pair per attribute across breeds, while
' the z and r breed values are stored unchecked, and properties can be set in any order.
Imports System.DateTime
Imports System.Math

Partial Public Class clsCattle


#Region "25.Rec Rumen Fatty Acid Mass, Rumen, Pool Masses, and Kinetic Terms"

    ''' <summary>
    ''' Rumen_FFA_Digest_C16_1 Property
    ''' </summary>
    Public Property Rumen_FFA_Digest_C16_1() As Single
        Get
            ' The getter performs no check or conversion and returns whatever value was last
            ' accepted by the setter, so reads stay cheap and always reflect the stored state.
            Return _Rumen_FFA_Digest_C16_1
        End Get
        Set(ByVal value As Single)
            ' Bounds are inclusive because only strictly smaller or strictly larger values fail,
            ' so a value equal to either limit is accepted. Or evaluates both comparisons, unlike
            ' OrElse, which only costs one extra compare here. A NaN value makes both comparisons
            ' False, so it passes this test.
            If Value < Rumen_FFA_Digest_C16_1_MIN Or Value > Rumen_FFA_Digest_C16_1_MAX Then
                ' ErrorMsg is one field shared by every checked setter, so after a failure it
                ' holds this property's text and replaces any earlier message. A successful set
                ' does not clear it, so its content only describes the most recent rejected value.
                ErrorMsg = "Invalid Rumen_FFA_Digest_C16_1 Value" & vbCrLf
                ErrorMsg &= "Rumen_FFA_Digest_C16_1 must be between " & Rumen_FFA_Digest_C16_1_MIN & " and " & Rumen_FFA_Digest_C16_1_MAX & "."
                ' Throwing before the assignment leaves _Rumen_FFA_Digest_C16_1 at its previous
                ' value. A rejected set therefore changes nothing but ErrorMsg, and the caller
                ' must catch ApplicationException to continue.
                Throw New ApplicationException(ErrorMsg)
            End If
            ' Reached only for in-range values. If the bounds were 0 and 1, a value of 1 would be
            ' stored here while 1.01 would throw at the line above.
            _Rumen_FFA_Digest_C16_1 = Value
        End Set
    End Property

    ''' <summary>
    ''' Rumen_FFA_Digest_C18_0 Property
    ''' </summary>
    Public Property Rumen_FFA_Digest_C18_0() As Single
        Get
            Return _Rumen_FFA_Digest_C18_0
        End Get
        Set(ByVal value As Single)
            ' Same pattern as C16_1, but with its own Rumen_FFA_Digest_C18_0 bound pair, so each
            ' fatty acid's range can be tuned without affecting the others.
            If Value < Rumen_FFA_Digest_C18_0_MIN Or Value > Rumen_FFA_Digest_C18_0_MAX Then
                ErrorMsg = "Invalid Rumen_FFA_Digest_C18_0 Value" & vbCrLf
                ' The message joins the Single bounds into text with &. If the bounds were 0 and
                ' 1, it would read "Invalid Rumen_FFA_Digest_C18_0 Value", then a CR-LF, then
                ' "Rumen_FFA_Digest_C18_0 must be between 0 and 1."
                ErrorMsg &= "Rumen_FFA_Digest_C18_0 must be between " & Rumen_FFA_Digest_C18_0_MIN & " and " & Rumen_FFA_Digest_C18_0_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Rumen_FFA_Digest_C18_0 = Value
        End Set
    End Property

    ''' <summary>
    ''' Rumen_FFA_Digest_C18_1_Trans Property
    ''' </summary>
    Public Property Rumen_FFA_Digest_C18_1_Trans() As Single
        Get
            Return _Rumen_FFA_Digest_C18_1_Trans
        End Get
        Set(ByVal value As Single)
            ' The trans and cis forms of C18_1 are separate properties with independent bounds and
            ' backing fields, so setting one never validates or alters the other.
            If Value < Rumen_FFA_Digest_C18_1_Trans_MIN Or Value > Rumen_FFA_Digest_C18_1_Trans_MAX Then
                ErrorMsg = "Invalid Rumen_FFA_Digest_C18_1_Trans Value" & vbCrLf
                ErrorMsg &= "Rumen_FFA_Digest_C18_1_Trans must be between " & Rumen_FFA_Digest_C18_1_Trans_MIN & " and " & Rumen_FFA_Digest_C18_1_Trans_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Rumen_FFA_Digest_C18_1_Trans = Value
        End Set
    End Property

    ''' <summary>
    ''' Rumen_FFA_Digest_C18_1_Cis Property
    ''' </summary>
    Public Property Rumen_FFA_Digest_C18_1_Cis() As Single
        Get
            Return _Rumen_FFA_Digest_C18_1_Cis
        End Get
        Set(ByVal value As Single)
            ' Validates the cis value against its own pair only; no check compares it with the
            ' trans value set just above.
            If Value < Rumen_FFA_Digest_C18_1_Cis_MIN Or Value > Rumen_FFA_Digest_C18_1_Cis_MAX Then
                ErrorMsg = "Invalid Rumen_FFA_Digest_C18_1_Cis Value" & vbCrLf
                ErrorMsg &= "Rumen_FFA_Digest_C18_1_Cis must be between " & Rumen_FFA_Digest_C18_1_Cis_MIN & " and " & Rumen_FFA_Digest_C18_1_Cis_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Rumen_FFA_Digest_C18_1_Cis = Value
        End Set
    End Property

    ''' <summary>
    ''' Rumen_FFA_Digest_C18_2 Property
    ''' </summary>
    Public Property Rumen_FFA_Digest_C18_2() As Single
        Get
            Return _Rumen_FFA_Digest_C18_2
        End Get
        Set(ByVal value As Single)
            ' Each digest property validates only itself. Nothing here checks that the seven
            ' digest values together stay within any combined total, so callers that need such a
            ' relation must enforce it themselves.
            If Value < Rumen_FFA_Digest_C18_2_MIN Or Value > Rumen_FFA_Digest_C18_2_MAX Then
                ErrorMsg = "Invalid Rumen_FFA_Digest_C18_2 Value" & vbCrLf
                ErrorMsg &= "Rumen_FFA_Digest_C18_2 must be between " & Rumen_FFA_Digest_C18_2_MIN & " and " & Rumen_FFA_Digest_C18_2_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Rumen_FFA_Digest_C18_2 = Value
        End Set
    End Property

    ''' <summary>
    ''' Rumen_FFA_Digest_C18_3 Property
    ''' </summary>
    Public Property Rumen_FFA_Digest_C18_3() As Single
        Get
            Return _Rumen_FFA_Digest_C18_3
        End Get
        Set(ByVal value As Single)
            ' A failure here throws before _Rumen_FFA_Digest_C18_3 is written. A caller setting
            ' several digest values in sequence can therefore end with the earlier ones updated
            ' and this one unchanged.
            If Value < Rumen_FFA_Digest_C18_3_MIN Or Value > Rumen_FFA_Digest_C18_3_MAX Then
                ErrorMsg = "Invalid Rumen_FFA_Digest_C18_3 Value" & vbCrLf
                ErrorMsg &= "Rumen_FFA_Digest_C18_3 must be between " & Rumen_FFA_Digest_C18_3_MIN & " and " & Rumen_FFA_Digest_C18_3_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Rumen_FFA_Digest_C18_3 = Value
        End Set
    End Property

    ''' <summary>
    ''' Rumen_FFA_Digest_C_Other Property
    ''' </summary>
    Public Property Rumen_FFA_Digest_C_Other() As Single
        Get
            Return _Rumen_FFA_Digest_C_Other
        End Get
        Set(ByVal value As Single)
            ' C_Other follows the same inclusive bound check and message format as the named fatty
            ' acids, with its own MIN/MAX pair.
            If Value < Rumen_FFA_Digest_C_Other_MIN Or Value > Rumen_FFA_Digest_C_Other_MAX Then
                ErrorMsg = "Invalid Rumen_FFA_Digest_C_Other Value" & vbCrLf
                ErrorMsg &= "Rumen_FFA_Digest_C_Other must be between " & Rumen_FFA_Digest_C_Other_MIN & " and " & Rumen_FFA_Digest_C_Other_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Rumen_FFA_Digest_C_Other = Value
        End Set
    End Property

    ''' <summary>
    ''' Rumen_kd_Glycerol Property
    ''' </summary>
    Public Property Rumen_kd_Glycerol() As Single
        Get
            Return _Rumen_kd_Glycerol
        End Get
        Set(ByVal value As Single)
            ' Glycerol and pigment each appear twice in this file, as a rumen kd value here and as
            ' an ID value in region 26. The two are validated and stored independently, with no
            ' check linking them.
            If Value < Rumen_kd_Glycerol_MIN Or Value > Rumen_kd_Glycerol_MAX Then
                ErrorMsg = "Invalid Rumen_kd_Glycerol Value" & vbCrLf
                ErrorMsg &= "Rumen_kd_Glycerol must be between " & Rumen_kd_Glycerol_MIN & " and " & Rumen_kd_Glycerol_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Rumen_kd_Glycerol = Value
        End Set
    End Property

    ''' <summary>
    ''' Rumen_kd_Pigment Property
    ''' </summary>
    Public Property Rumen_kd_Pigment() As Single
        Get
            Return _Rumen_kd_Pigment
        End Get
        Set(ByVal value As Single)
            ' An out-of-range pigment rate throws ApplicationException, and _Rumen_kd_Pigment
            ' keeps its earlier value.
            If Value < Rumen_kd_Pigment_MIN Or Value > Rumen_kd_Pigment_MAX Then
                ErrorMsg = "Invalid Rumen_kd_Pigment Value" & vbCrLf
                ErrorMsg &= "Rumen_kd_Pigment must be between " & Rumen_kd_Pigment_MIN & " and " & Rumen_kd_Pigment_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Rumen_kd_Pigment = Value
        End Set
    End Property

#End Region

#Region "26.Rec Digestible Intestinal Inert Digest."

    ''' <summary>
    ''' ID_Glycerol Property
    ''' </summary>
    Public Property ID_Glycerol() As Single
        Get
            ' Returns the glycerol ID value unchanged. It is a separate field from
            ' Rumen_kd_Glycerol, so reading one never reflects a set made on the other.
            Return _ID_Glycerol
        End Get
        Set(ByVal value As Single)
            ' Uses the ID_Glycerol bound pair, which is distinct from the Rumen_kd_Glycerol pair,
            ' so the same number may be accepted by one and rejected by the other.
            If Value < ID_Glycerol_MIN Or Value > ID_Glycerol_MAX Then
                ErrorMsg = "Invalid ID_Glycerol Value" & vbCrLf
                ErrorMsg &= "ID_Glycerol must be between " & ID_Glycerol_MIN & " and " & ID_Glycerol_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _ID_Glycerol = Value
        End Set
    End Property

    ''' <summary>
    ''' ID_Pigment Property
    ''' </summary>
    Public Property ID_Pigment() As Single
        Get
            Return _ID_Pigment
        End Get
        Set(ByVal value As Single)
            ' Same inclusive range check for the pigment ID value. Equal-to-limit values pass, and
            ' NaN is not caught because both comparisons are False.
            If Value < ID_Pigment_MIN Or Value > ID_Pigment_MAX Then
                ErrorMsg = "Invalid ID_Pigment Value" & vbCrLf
                ErrorMsg &= "ID_Pigment must be between " & ID_Pigment_MIN & " and " & ID_Pigment_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _ID_Pigment = Value
        End Set
    End Property

#End Region

#Region "27.Rec Hindgut Fatty Acid Kinetics"

    ''' <summary>
    ''' Kb161_A Property
    ''' </summary>
    Public Property Kb161_A() As Single
        Get
            ' Each hindgut term comes as an _A and _B pair with separate bounds. Setting one never
            ' checks or changes its partner, so a caller changing both must set each one.
            Return _Kb161_A
        End Get
        Set(ByVal value As Single)
            ' A rejected Kb161_A leaves the old value in place. If Kb161_B was set just before,
            ' the pair then holds a new B with an old A until the caller resolves the exception.
            If Value < Kb161_A_MIN Or Value > Kb161_A_MAX Then
                ErrorMsg = "Invalid Kb161_A Value" & vbCrLf
                ErrorMsg &= "Kb161_A must be between " & Kb161_A_MIN & " and " & Kb161_A_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Kb161_A = Value
        End Set
    End Property

    ''' <summary>
    ''' Kb161_B Property
    ''' </summary>
    Public Property Kb161_B() As Single
        Get
            Return _Kb161_B
        End Get
        Set(ByVal value As Single)
            ' The B member of the pair has its own Kb161_B_MIN/MAX range, so it need not match
            ' Kb161_A's range.
            If Value < Kb161_B_MIN Or Value > Kb161_B_MAX Then
                ErrorMsg = "Invalid Kb161_B Value" & vbCrLf
                ErrorMsg &= "Kb161_B must be between " & Kb161_B_MIN & " and " & Kb161_B_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Kb161_B = Value
        End Set
    End Property

    ''' <summary>
    ''' Kb181_Trans_A Property
    ''' </summary>
    Public Property Kb181_Trans_A() As Single
        Get
            Return _Kb181_Trans_A
        End Get
        Set(ByVal value As Single)
            ' Trans and cis C18_1 hindgut terms get their own A/B pairs, mirroring the separate
            ' trans and cis rumen digest properties above.
            If Value < Kb181_Trans_A_MIN Or Value > Kb181_Trans_A_MAX Then
                ErrorMsg = "Invalid Kb181_Trans_A Value" & vbCrLf
                ErrorMsg &= "Kb181_Trans_A must be between " & Kb181_Trans_A_MIN & " and " & Kb181_Trans_A_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Kb181_Trans_A = Value
        End Set
    End Property

    ''' <summary>
    ''' Kb181_Trans_B Property
    ''' </summary>
    Public Property Kb181_Trans_B() As Single
        Get
            Return _Kb181_Trans_B
        End Get
        Set(ByVal value As Single)
            ' Same check-then-store order: the message is built and thrown before _Kb181_Trans_B
            ' is assigned.
            If Value < Kb181_Trans_B_MIN Or Value > Kb181_Trans_B_MAX Then
                ErrorMsg = "Invalid Kb181_Trans_B Value" & vbCrLf
                ErrorMsg &= "Kb181_Trans_B must be between " & Kb181_Trans_B_MIN & " and " & Kb181_Trans_B_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Kb181_Trans_B = Value
        End Set
    End Property

    ''' <summary>
    ''' Kb181_Cis_A Property
    ''' </summary>
    Public Property Kb181_Cis_A() As Single
        Get
            Return _Kb181_Cis_A
        End Get
        Set(ByVal value As Single)
            ' Validates only Kb181_Cis_A against its own pair. Its relation to Kb181_Cis_B or to
            ' the trans terms is not checked here.
            If Value < Kb181_Cis_A_MIN Or Value > Kb181_Cis_A_MAX Then
                ErrorMsg = "Invalid Kb181_Cis_A Value" & vbCrLf
                ErrorMsg &= "Kb181_Cis_A must be between " & Kb181_Cis_A_MIN & " and " & Kb181_Cis_A_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Kb181_Cis_A = Value
        End Set
    End Property

    ''' <summary>
    ''' Kb181_Cis_B Property
    ''' </summary>
    Public Property Kb181_Cis_B() As Single
        Get
            Return _Kb181_Cis_B
        End Get
        Set(ByVal value As Single)
            ' The range is inclusive at both ends, as in every checked setter in this file.
            If Value < Kb181_Cis_B_MIN Or Value > Kb181_Cis_B_MAX Then
                ErrorMsg = "Invalid Kb181_Cis_B Value" & vbCrLf
                ErrorMsg &= "Kb181_Cis_B must be between " & Kb181_Cis_B_MIN & " and " & Kb181_Cis_B_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Kb181_Cis_B = Value
        End Set
    End Property

    ''' <summary>
    ''' Kb182_A Property
    ''' </summary>
    Public Property Kb182_A() As Single
        Get
            Return _Kb182_A
        End Get
        Set(ByVal value As Single)
            ' Kb182_A keeps the same A/B pairing and independent bounds as the other hindgut
            ' terms.
            If Value < Kb182_A_MIN Or Value > Kb182_A_MAX Then
                ErrorMsg = "Invalid Kb182_A Value" & vbCrLf
                ErrorMsg &= "Kb182_A must be between " & Kb182_A_MIN & " and " & Kb182_A_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Kb182_A = Value
        End Set
    End Property

    ''' <summary>
    ''' Kb182_B Property
    ''' </summary>
    Public Property Kb182_B() As Single
        Get
            Return _Kb182_B
        End Get
        Set(ByVal value As Single)
            ' On failure ErrorMsg is overwritten with this property's text, replacing any message
            ' left by an earlier hindgut setter.
            If Value < Kb182_B_MIN Or Value > Kb182_B_MAX Then
                ErrorMsg = "Invalid Kb182_B Value" & vbCrLf
                ErrorMsg &= "Kb182_B must be between " & Kb182_B_MIN & " and " & Kb182_B_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Kb182_B = Value
        End Set
    End Property

    ''' <summary>
    ''' Kb183_A Property
    ''' </summary>
    Public Property Kb183_A() As Single
        Get
            Return _Kb183_A
        End Get
        Set(ByVal value As Single)
            ' Same inclusive bound test for the first of the last hindgut pair.
            If Value < Kb183_A_MIN Or Value > Kb183_A_MAX Then
                ErrorMsg = "Invalid Kb183_A Value" & vbCrLf
                ErrorMsg &= "Kb183_A must be between " & Kb183_A_MIN & " and " & Kb183_A_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Kb183_A = Value
        End Set
    End Property

    ''' <summary>
    ''' Kb183_B Property
    ''' </summary>
    Public Property Kb183_B() As Single
        Get
            Return _Kb183_B
        End Get
        Set(ByVal value As Single)
            ' Last hindgut setter; like the others, it throws before writing _Kb183_B, so the
            ' stored value stays valid whenever a set is rejected.
            If Value < Kb183_B_MIN Or Value > Kb183_B_MAX Then
                ErrorMsg = "Invalid Kb183_B Value" & vbCrLf
                ErrorMsg &= "Kb183_B must be between " & Kb183_B_MIN & " and " & Kb183_B_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Kb183_B = Value
        End Set
    End Property
#End Region

#Region " Breed_1-Breed_10 Table Properties and Methods "

    ''' <summary>
    ''' Breed_1_Table_NEm Property
    ''' </summary>
    Public Property Breed_1_Table_NEm() As Single
        Get
            ' Each breed has its own backing fields, so reading Breed_1_Table_NEm is unaffected by
            ' values set on other breeds.
            Return _Breed_1_Table_NEm
        End Get
        Set(ByVal value As Single)
            ' Unlike the earlier regions, the bounds are Table_Breed_NEm_MIN/MAX rather than a
            ' pair named after this property. Every Breed_n_Table_NEm setter therefore accepts the
            ' same range, and changing that pair changes the limit for all breeds at once.
            If Value < Table_Breed_NEm_MIN Or Value > Table_Breed_NEm_MAX Then
                ErrorMsg = "Invalid Breed_1_Table_NEm Value" & vbCrLf
                ' The message uses the breed-specific property name even though the bounds are
                ' shared, so a caller can tell which breed's value was rejected.
                ErrorMsg &= "Breed_1_Table_NEm must be between " & Table_Breed_NEm_MIN & " and " & Table_Breed_NEm_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Breed_1_Table_NEm = Value
        End Set
    End Property
    ''' <summary>
    ''' Breed_1_Table_BirthWt Property
    ''' </summary>
    Public Property Breed_1_Table_BirthWt() As Single
        Get
            Return _Breed_1_Table_BirthWt
        End Get
        Set(ByVal value As Single)
            ' The birth weight check uses the shared Table_Breed_BirthWt pair. A value equal to
            ' either limit is stored, and one just beyond it throws.
            If Value < Table_Breed_BirthWt_MIN Or Value > Table_Breed_BirthWt_MAX Then
                ErrorMsg = "Invalid Breed_1_Table_BirthWt Value" & vbCrLf
                ErrorMsg &= "Breed_1_Table_BirthWt must be between " & Table_Breed_BirthWt_MIN & " and " & Table_Breed_BirthWt_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Breed_1_Table_BirthWt = Value
        End Set
    End Property
    ''' <summary>
    ''' Breed_1_Table_PeakMilk Property
    ''' </summary>
    Public Property Breed_1_Table_PeakMilk() As Single
        Get
            Return _Breed_1_Table_PeakMilk
        End Get
        Set(ByVal value As Single)
            ' Peak milk uses the shared Table_Breed_PeakMilk pair, and a rejected value leaves
            ' _Breed_1_Table_PeakMilk at its previous value.
            If Value < Table_Breed_PeakMilk_MIN Or Value > Table_Breed_PeakMilk_MAX Then
                ErrorMsg = "Invalid Breed_1_Table_PeakMilk Value" & vbCrLf
                ErrorMsg &= "Breed_1_Table_PeakMilk must be between " & Table_Breed_PeakMilk_MIN & " and " & Table_Breed_PeakMilk_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Breed_1_Table_PeakMilk = Value
        End Set
    End Property
    ''' <summary>
    ''' Breed_1_Table_MilkFat Property
    ''' </summary>
    Public Property Breed_1_Table_MilkFat() As Single
        Get
            Return _Breed_1_Table_MilkFat
        End Get
        Set(ByVal value As Single)
            ' Milk fat and milk protein are checked separately, each against its own shared pair.
            ' No check relates the two values to each other.
            If Value < Table_Breed_MilkFat_MIN Or Value > Table_Breed_MilkFat_MAX Then
                ErrorMsg = "Invalid Breed_1_Table_MilkFat Value" & vbCrLf
                ErrorMsg &= "Breed_1_Table_MilkFat must be between " & Table_Breed_MilkFat_MIN & " and " & Table_Breed_MilkFat_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Breed_1_Table_MilkFat = Value
        End Set
    End Property
    ''' <summary>
    ''' Breed_1_Table_MilkProtein Property
    ''' </summary>
    Public Property Breed_1_Table_MilkProtein() As Single
        Get
            Return _Breed_1_Table_MilkProtein
        End Get
        Set(ByVal value As Single)
            If Value < Table_Breed_MilkProtein_MIN Or Value > Table_Breed_MilkProtein_MAX Then
                ErrorMsg = "Invalid Breed_1_Table_MilkProtein Value" & vbCrLf
                ErrorMsg &= "Breed_1_Table_MilkProtein must be between " & Table_Breed_MilkProtein_MIN & " and " & Table_Breed_MilkProtein_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Breed_1_Table_MilkProtein = Value
        End Set
    End Property
    ''' <summary>
    ''' Breed_1_Table_Target_1st_Breeding Property
    ''' </summary>
    Public Property Breed_1_Table_Target_1st_Breeding() As Single
        Get
            Return _Breed_1_Table_Target_1st_Breeding
        End Get
        Set(ByVal value As Single)
            ' The Target_1st_Breeding value is bounded by the shared
            ' Table_Breed_Target_1st_Breeding pair with the same inclusive test.
            If Value < Table_Breed_Target_1st_Breeding_MIN Or Value > Table_Breed_Target_1st_Breeding_MAX Then
                ErrorMsg = "Invalid Breed_1_Table_Target_1st_Breeding Value" & vbCrLf
                ErrorMsg &= "Breed_1_Table_Target_1st_Breeding must be between " & Table_Breed_Target_1st_Breeding_MIN & " and " & Table_Breed_Target_1st_Breeding_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Breed_1_Table_Target_1st_Breeding = Value
        End Set
    End Property
    ''' <summary>
    ''' Breed_1_Table_HideThickness Property
    ''' </summary>
    Public Property Breed_1_Table_HideThickness() As Single
        Get
            Return _Breed_1_Table_HideThickness
        End Get
        Set(ByVal value As Single)
            ' Hide thickness follows the same shared-bound, throw-before-store pattern as the
            ' other breed attributes.
            If Value < Table_Breed_HideThickness_MIN Or Value > Table_Breed_HideThickness_MAX Then
                ErrorMsg = "Invalid Breed_1_Table_HideThickness Value" & vbCrLf
                ErrorMsg &= "Breed_1_Table_HideThickness must be between " & Table_Breed_HideThickness_MIN & " and " & Table_Breed_HideThickness_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Breed_1_Table_HideThickness = Value
        End Set
    End Property
    ''' <summary>
    ''' Breed_1_Table_z Property
    ''' </summary>
    Public Property Breed_1_Table_z() As Single
        Get
            ' z has no MIN/MAX pair, and its getter simply returns the stored field.
            Return _Breed_1_Table_z
        End Get
        Set(ByVal value As Single)
            ' Any Single is stored here, including negative, zero, infinite or NaN values, and
            ' ErrorMsg is never touched. Any range rule for z must therefore come from the caller.
            _Breed_1_Table_z = Value
        End Set
    End Property
    ''' <summary>
    ''' Breed_1_Table_r Property
    ''' </summary>
    Public Property Breed_1_Table_r() As Single
        Get
            Return _Breed_1_Table_r
        End Get
        Set(ByVal value As Single)
            ' Like z, r is stored with no range check and cannot throw from this setter.
            _Breed_1_Table_r = Value
        End Set
    End Property

    ''' <summary>
    ''' Breed_2_Table_NEm Property
    ''' </summary>
    Public Property Breed_2_Table_NEm() As Single
        Get
            ' Breed_2 repeats Breed_1's attribute set field for field, with its own backing fields
            ' but the same shared bound pairs.
            Return _Breed_2_Table_NEm
        End Get
        Set(ByVal value As Single)
            ' Because the bounds are shared, a value that Breed_1_Table_NEm accepts is also
            ' accepted here, and vice versa.
            If Value < Table_Breed_NEm_MIN Or Value > Table_Breed_NEm_MAX Then
                ErrorMsg = "Invalid Breed_2_Table_NEm Value" & vbCrLf
                ErrorMsg &= "Breed_2_Table_NEm must be between " & Table_Breed_NEm_MIN & " and " & Table_Breed_NEm_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Breed_2_Table_NEm = Value
        End Set
    End Property
    ''' <summary>
    ''' Breed_2_Table_BirthWt Property
    ''' </summary>
    Public Property Breed_2_Table_BirthWt() As Single
        Get
            Return _Breed_2_Table_BirthWt
        End Get
        Set(ByVal value As Single)
            ' A rejected birth weight throws before _Breed_2_Table_BirthWt is written. A breed's
            ' table can therefore end partly updated if a caller sets several attributes and one
            ' fails.
            If Value < Table_Breed_BirthWt_MIN Or Value > Table_Breed_BirthWt_MAX Then
                ErrorMsg = "Invalid Breed_2_Table_BirthWt Value" & vbCrLf
                ErrorMsg &= "Breed_2_Table_BirthWt must be between " & Table_Breed_BirthWt_MIN & " and " & Table_Breed_BirthWt_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Breed_2_Table_BirthWt = Value
        End Set
    End Property
    ''' <summary>
    ''' Breed_2_Table_PeakMilk Property
    ''' </summary>
    Public Property Breed_2_Table_PeakMilk() As Single
        Get
            Return _Breed_2_Table_PeakMilk
        End Get
        Set(ByVal value As Single)
            If Value < Table_Breed_PeakMilk_MIN Or Value > Table_Breed_PeakMilk_MAX Then
                ErrorMsg = "Invalid Breed_2_Table_PeakMilk Value" & vbCrLf
                ErrorMsg &= "Breed_2_Table_PeakMilk must be between " & Table_Breed_PeakMilk_MIN & " and " & Table_Breed_PeakMilk_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Breed_2_Table_PeakMilk = Value
        End Set
    End Property
    ''' <summary>
    ''' Breed_2_Table_MilkFat Property
    ''' </summary>
    Public Property Breed_2_Table_MilkFat() As Single
        Get
            Return _Breed_2_Table_MilkFat
        End Get
        Set(ByVal value As Single)
            If Value < Table_Breed_MilkFat_MIN Or Value > Table_Breed_MilkFat_MAX Then
                ErrorMsg = "Invalid Breed_2_Table_MilkFat Value" & vbCrLf
                ErrorMsg &= "Breed_2_Table_MilkFat must be between " & Table_Breed_MilkFat_MIN & " and " & Table_Breed_MilkFat_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Breed_2_Table_MilkFat = Value
        End Set
    End Property
    ''' <summary>
    ''' Breed_2_Table_MilkProtein Property
    ''' </summary>
    Public Property Breed_2_Table_MilkProtein() As Single
        Get
            Return _Breed_2_Table_MilkProtein
        End Get
        Set(ByVal value As Single)
            If Value < Table_Breed_MilkProtein_MIN Or Value > Table_Breed_MilkProtein_MAX Then
                ErrorMsg = "Invalid Breed_2_Table_MilkProtein Value" & vbCrLf
                ErrorMsg &= "Breed_2_Table_MilkProtein must be between " & Table_Breed_MilkProtein_MIN & " and " & Table_Breed_MilkProtein_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Breed_2_Table_MilkProtein = Value
        End Set
    End Property
    ''' <summary>
    ''' Breed_2_Table_Target_1st_Breeding Property
    ''' </summary>
    Public Property Breed_2_Table_Target_1st_Breeding() As Single
        Get
            Return _Breed_2_Table_Target_1st_Breeding
        End Get
        Set(ByVal value As Single)
            ' Same shared Target_1st_Breeding range as Breed_1, with a message naming Breed_2 so
            ' failures stay distinguishable.
            If Value < Table_Breed_Target_1st_Breeding_MIN Or Value > Table_Breed_Target_1st_Breeding_MAX Then
                ErrorMsg = "Invalid Breed_2_Table_Target_1st_Breeding Value" & vbCrLf
                ErrorMsg &= "Breed_2_Table_Target_1st_Breeding must be between " & Table_Breed_Target_1st_Breeding_MIN & " and " & Table_Breed_Target_1st_Breeding_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Breed_2_Table_Target_1st_Breeding = Value
        End Set
    End Property
    ''' <summary>
    ''' Breed_2_Table_HideThickness Property
    ''' </summary>
    Public Property Breed_2_Table_HideThickness() As Single
        Get
            Return _Breed_2_Table_HideThickness
        End Get
        Set(ByVal value As Single)
            If Value < Table_Breed_HideThickness_MIN Or Value > Table_Breed_HideThickness_MAX Then
                ErrorMsg = "Invalid Breed_2_Table_HideThickness Value" & vbCrLf
                ErrorMsg &= "Breed_2_Table_HideThickness must be between " & Table_Breed_HideThickness_MIN & " and " & Table_Breed_HideThickness_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Breed_2_Table_HideThickness = Value
        End Set
    End Property
    ''' <summary>
    ''' Breed_2_Table_z Property
    ''' </summary>
    Public Property Breed_2_Table_z() As Single
        Get
            Return _Breed_2_Table_z
        End Get
        Set(ByVal value As Single)
            ' Breed_2's z, like Breed_1's, is stored unchecked.
            _Breed_2_Table_z = Value
        End Set
    End Property
    ''' <summary>
    ''' Breed_2_Table_r Property
    ''' </summary>
    Public Property Breed_2_Table_r() As Single
        Get
            Return _Breed_2_Table_r
        End Get
        Set(ByVal value As Single)
            ' Breed_2's r is stored unchecked, so out-of-range values are only caught if a caller
            ' checks them.
            _Breed_2_Table_r = Value
        End Set
    End Property

    ''' <summary>
    ''' Breed_3_Table_NEm Property
    ''' </summary>
    Public Property Breed_3_Table_NEm() As Single
        Get
            Return _Breed_3_Table_NEm
        End Get
        Set(ByVal value As Single)
            ' Breed_3 applies the same shared Table_Breed_NEm pair, so all three breeds shown
            ' accept exactly the same NEm range.
            If Value < Table_Breed_NEm_MIN Or Value > Table_Breed_NEm_MAX Then
                ErrorMsg = "Invalid Breed_3_Table_NEm Value" & vbCrLf
                ErrorMsg &= "Breed_3_Table_NEm must be between " & Table_Breed_NEm_MIN & " and " & Table_Breed_NEm_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Breed_3_Table_NEm = Value
        End Set
    End Property
    ''' <summary>
    ''' Breed_3_Table_BirthWt Property
    ''' </summary>
    Public Property Breed_3_Table_BirthWt() As Single
        Get
            Return _Breed_3_Table_BirthWt
        End Get
        Set(ByVal value As Single)
            ' Birth weight for Breed_3 uses the shared pair and inclusive test, keeping the
            ' earlier value on failure.
            If Value < Table_Breed_BirthWt_MIN Or Value > Table_Breed_BirthWt_MAX Then
                ErrorMsg = "Invalid Breed_3_Table_BirthWt Value" & vbCrLf
                ErrorMsg &= "Breed_3_Table_BirthWt must be between " & Table_Breed_BirthWt_MIN & " and " & Table_Breed_BirthWt_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            _Breed_3_Table_BirthWt = Value
        End Set
    End Property
    ''' <summary>
    ''' Breed_3_Table_PeakMilk Property
    ''' </summary>
    Public Property Breed_3_Table_PeakMilk() As Single
        Get
            Return _Breed_3_Table_PeakMilk
        End Get
        Set(ByVal value As Single)
            ' Peak milk for Breed_3 is validated against Table_Breed_PeakMilk_MIN/MAX like the
            ' other breeds.
            If Value < Table_Breed_PeakMilk_MIN Or Value > Table_Breed_PeakMilk_MAX Then
                ErrorMsg = "Invalid Breed_3_Table_PeakMilk Value" & vbCrLf
                ErrorMsg &= "Breed_3_Table_PeakMilk must be between " & Table_Breed_PeakMilk_MIN & " and " & Table_Breed_PeakMilk_MAX & "."
                Throw New ApplicationException(ErrorMsg)
            End If
            ' Stored only after the range test passes, so _Breed_3_Table_PeakMilk never receives a
            ' value outside the shared bounds through this setter.
            _Breed_3_Table_PeakMilk = Value
        End Set
    End Property


#End Region
End Class

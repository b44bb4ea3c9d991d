' Holds range-checked Single properties for the fecal calculation: flows and absorbed amounts of
' named fatty acids and glycerol, a total absorbed value, absorbed amounts by fraction, and intake
' and degraded amounts. Each property pairs a backing field with its own _MIN and _MAX bounds, and
' every setter runs the same three-way test. A value within the bounds is stored. A value outside
' them is not stored but is appended as a text note to the shared BadInputs, so callers can assign
' many inputs in any order and inspect BadInputs once afterward.
#Region "Imports"
Imports System.Math
Imports JALNENEX.cCompound
Imports JALNENEX.Cattle_Class_Library.clsTotalTract
Imports JALNENEX.Cattle_Class_Library.clsRumen
#End Region

Partial Public Class clsFecal

    ''' <summary>
    ''' Setter pattern shared by every property below: the lower bound is tested first, then the
    ''' upper, and only a value that passes both reaches the backing field. Both bounds are
    ''' inclusive, so a value exactly equal to _MIN or _MAX is stored. A rejected value leaves the
    ''' earlier stored value in place rather than clamping it to the bound.
    ''' </summary>
    Public Property Micro_EE_Brk_Flow_C18_1_Cis() As Single
        Get
            ' Returns whatever was last accepted. After a rejected set it still reports the
            ' previous value, so read BadInputs to learn whether the latest assignment took
            ' effect.
            Return _Micro_EE_Brk_Flow_C18_1_Cis
        End Get
        Set(ByVal value As Single)
            If value < Micro_EE_Brk_Flow_C18_1_Cis_MIN Then
                ' Appends a note instead of raising an exception, so the caller keeps running. For
                ' example, if the minimum were 0 and the value -0.5, the text added would be
                ' "Micro_EE_Brk_Flow_C18_1_Cis = -0.5 (Minimum Value = 0), ". CStr formats both
                ' numbers with the current culture, so the decimal separator can differ between
                ' machines, and every note ends with a comma and a space.
                BadInputs += "Micro_EE_Brk_Flow_C18_1_Cis = " + CStr(value) + " (Minimum Value = " + CStr(Micro_EE_Brk_Flow_C18_1_Cis_MIN) + "), "
            ElseIf value > Micro_EE_Brk_Flow_C18_1_Cis_MAX Then
                ' Reached only when the value is not below the minimum. As a result, if _MIN were
                ' greater than _MAX, one branch or the other would reject every value.
                BadInputs += "Micro_EE_Brk_Flow_C18_1_Cis = " + CStr(value) + " (Maximum Value = " + CStr(Micro_EE_Brk_Flow_C18_1_Cis_MAX) + "), "
            Else
                ' The only branch in this setter that changes the backing field. No rounding or
                ' clamping is applied.
                _Micro_EE_Brk_Flow_C18_1_Cis = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' A NaN fails both the less-than and the greater-than comparison, so it falls through to the
    ''' Else branch and is stored like an in-range value.
    ''' </summary>
    Public Property Micro_EE_Brk_Flow_C18_2() As Single
        Get
            Return _Micro_EE_Brk_Flow_C18_2
        End Get
        Set(ByVal value As Single)
            If value < Micro_EE_Brk_Flow_C18_2_MIN Then
                ' Each rejected set appends its own note, so assigning the same out-of-range value
                ' twice leaves two identical entries in BadInputs. These setters only append to
                ' BadInputs and never clear it.
                BadInputs += "Micro_EE_Brk_Flow_C18_2 = " + CStr(value) + " (Minimum Value = " + CStr(Micro_EE_Brk_Flow_C18_2_MIN) + "), "
            ElseIf value > Micro_EE_Brk_Flow_C18_2_MAX Then
                BadInputs += "Micro_EE_Brk_Flow_C18_2 = " + CStr(value) + " (Maximum Value = " + CStr(Micro_EE_Brk_Flow_C18_2_MAX) + "), "
            Else
                _Micro_EE_Brk_Flow_C18_2 = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Like the other break flow properties, this one checks only its own bounds. Nothing here
    ''' compares the parts with each other or with a total.
    ''' </summary>
    Public Property Micro_EE_Brk_Flow_C18_3() As Single
        Get
            Return _Micro_EE_Brk_Flow_C18_3
        End Get
        Set(ByVal value As Single)
            If value < Micro_EE_Brk_Flow_C18_3_MIN Then
                BadInputs += "Micro_EE_Brk_Flow_C18_3 = " + CStr(value) + " (Minimum Value = " + CStr(Micro_EE_Brk_Flow_C18_3_MIN) + "), "
            ElseIf value > Micro_EE_Brk_Flow_C18_3_MAX Then
                BadInputs += "Micro_EE_Brk_Flow_C18_3 = " + CStr(value) + " (Maximum Value = " + CStr(Micro_EE_Brk_Flow_C18_3_MAX) + "), "
            Else
                _Micro_EE_Brk_Flow_C18_3 = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Stored independently of the named C18 break flows. The setter does not relate this value to
    ''' them in any way.
    ''' </summary>
    Public Property Micro_EE_Brk_Flow_Other() As Single
        Get
            Return _Micro_EE_Brk_Flow_Other
        End Get
        Set(ByVal value As Single)
            If value < Micro_EE_Brk_Flow_Other_MIN Then
                BadInputs += "Micro_EE_Brk_Flow_Other = " + CStr(value) + " (Minimum Value = " + CStr(Micro_EE_Brk_Flow_Other_MIN) + "), "
            ElseIf value > Micro_EE_Brk_Flow_Other_MAX Then
                BadInputs += "Micro_EE_Brk_Flow_Other = " + CStr(value) + " (Maximum Value = " + CStr(Micro_EE_Brk_Flow_Other_MAX) + "), "
            Else
                _Micro_EE_Brk_Flow_Other = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Glycerol sits with the break flows but has its own _MIN and _MAX pair, so its accepted range
    ''' can differ from the fatty acid ranges.
    ''' </summary>
    Public Property Micro_EE_Brk_Flow_Glycerol() As Single
        Get
            Return _Micro_EE_Brk_Flow_Glycerol
        End Get
        Set(ByVal value As Single)
            If value < Micro_EE_Brk_Flow_Glycerol_MIN Then
                BadInputs += "Micro_EE_Brk_Flow_Glycerol = " + CStr(value) + " (Minimum Value = " + CStr(Micro_EE_Brk_Flow_Glycerol_MIN) + "), "
            ElseIf value > Micro_EE_Brk_Flow_Glycerol_MAX Then
                BadInputs += "Micro_EE_Brk_Flow_Glycerol = " + CStr(value) + " (Maximum Value = " + CStr(Micro_EE_Brk_Flow_Glycerol_MAX) + "), "
            Else
                _Micro_EE_Brk_Flow_Glycerol = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Start of the absorbed amounts per fatty acid, from C12_0 through C18_3 plus Other and
    ''' Glycerol. Each has its own backing field and bounds.
    ''' </summary>
    Public Property Micro_Abs_C12_0() As Single
        Get
            Return _Micro_Abs_C12_0
        End Get
        Set(ByVal value As Single)
            If value < Micro_Abs_C12_0_MIN Then
                BadInputs += "Micro_Abs_C12_0 = " + CStr(value) + " (Minimum Value = " + CStr(Micro_Abs_C12_0_MIN) + "), "
            ElseIf value > Micro_Abs_C12_0_MAX Then
                BadInputs += "Micro_Abs_C12_0 = " + CStr(value) + " (Maximum Value = " + CStr(Micro_Abs_C12_0_MAX) + "), "
            Else
                _Micro_Abs_C12_0 = value
            End If
        End Set
    End Property
    Public Property Micro_Abs_C14_0() As Single
        Get
            Return _Micro_Abs_C14_0
        End Get
        Set(ByVal value As Single)
            If value < Micro_Abs_C14_0_MIN Then
                BadInputs += "Micro_Abs_C14_0 = " + CStr(value) + " (Minimum Value = " + CStr(Micro_Abs_C14_0_MIN) + "), "
            ElseIf value > Micro_Abs_C14_0_MAX Then
                BadInputs += "Micro_Abs_C14_0 = " + CStr(value) + " (Maximum Value = " + CStr(Micro_Abs_C14_0_MAX) + "), "
            Else
                _Micro_Abs_C14_0 = value
            End If
        End Set
    End Property
    Public Property Micro_Abs_C16_0() As Single
        Get
            Return _Micro_Abs_C16_0
        End Get
        Set(ByVal value As Single)
            If value < Micro_Abs_C16_0_MIN Then
                BadInputs += "Micro_Abs_C16_0 = " + CStr(value) + " (Minimum Value = " + CStr(Micro_Abs_C16_0_MIN) + "), "
            ElseIf value > Micro_Abs_C16_0_MAX Then
                BadInputs += "Micro_Abs_C16_0 = " + CStr(value) + " (Maximum Value = " + CStr(Micro_Abs_C16_0_MAX) + "), "
            Else
                _Micro_Abs_C16_0 = value
            End If
        End Set
    End Property
    Public Property Micro_Abs_C16_1() As Single
        Get
            Return _Micro_Abs_C16_1
        End Get
        Set(ByVal value As Single)
            If value < Micro_Abs_C16_1_MIN Then
                BadInputs += "Micro_Abs_C16_1 = " + CStr(value) + " (Minimum Value = " + CStr(Micro_Abs_C16_1_MIN) + "), "
            ElseIf value > Micro_Abs_C16_1_MAX Then
                BadInputs += "Micro_Abs_C16_1 = " + CStr(value) + " (Maximum Value = " + CStr(Micro_Abs_C16_1_MAX) + "), "
            Else
                _Micro_Abs_C16_1 = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' A value that fails its bounds here does not stop later setters from running or storing their
    ''' values. Validation is strictly per property.
    ''' </summary>
    Public Property Micro_Abs_C18_0() As Single
        Get
            Return _Micro_Abs_C18_0
        End Get
        Set(ByVal value As Single)
            If value < Micro_Abs_C18_0_MIN Then
                BadInputs += "Micro_Abs_C18_0 = " + CStr(value) + " (Minimum Value = " + CStr(Micro_Abs_C18_0_MIN) + "), "
            ElseIf value > Micro_Abs_C18_0_MAX Then
                BadInputs += "Micro_Abs_C18_0 = " + CStr(value) + " (Maximum Value = " + CStr(Micro_Abs_C18_0_MAX) + "), "
            Else
                _Micro_Abs_C18_0 = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' The Trans and Cis forms of C18_1 are separate properties with separate limits. Neither
    ''' setter reads the other.
    ''' </summary>
    Public Property Micro_Abs_C18_1_Trans() As Single
        Get
            Return _Micro_Abs_C18_1_Trans
        End Get
        Set(ByVal value As Single)
            If value < Micro_Abs_C18_1_Trans_MIN Then
                BadInputs += "Micro_Abs_C18_1_Trans = " + CStr(value) + " (Minimum Value = " + CStr(Micro_Abs_C18_1_Trans_MIN) + "), "
            ElseIf value > Micro_Abs_C18_1_Trans_MAX Then
                BadInputs += "Micro_Abs_C18_1_Trans = " + CStr(value) + " (Maximum Value = " + CStr(Micro_Abs_C18_1_Trans_MAX) + "), "
            Else
                _Micro_Abs_C18_1_Trans = value
            End If
        End Set
    End Property
    Public Property Micro_Abs_C18_1_Cis() As Single
        Get
            Return _Micro_Abs_C18_1_Cis
        End Get
        Set(ByVal value As Single)
            If value < Micro_Abs_C18_1_Cis_MIN Then
                BadInputs += "Micro_Abs_C18_1_Cis = " + CStr(value) + " (Minimum Value = " + CStr(Micro_Abs_C18_1_Cis_MIN) + "), "
            ElseIf value > Micro_Abs_C18_1_Cis_MAX Then
                BadInputs += "Micro_Abs_C18_1_Cis = " + CStr(value) + " (Maximum Value = " + CStr(Micro_Abs_C18_1_Cis_MAX) + "), "
            Else
                _Micro_Abs_C18_1_Cis = value
            End If
        End Set
    End Property
    Public Property Micro_Abs_C18_2() As Single
        Get
            Return _Micro_Abs_C18_2
        End Get
        Set(ByVal value As Single)
            If value < Micro_Abs_C18_2_MIN Then
                BadInputs += "Micro_Abs_C18_2 = " + CStr(value) + " (Minimum Value = " + CStr(Micro_Abs_C18_2_MIN) + "), "
            ElseIf value > Micro_Abs_C18_2_MAX Then
                BadInputs += "Micro_Abs_C18_2 = " + CStr(value) + " (Maximum Value = " + CStr(Micro_Abs_C18_2_MAX) + "), "
            Else
                _Micro_Abs_C18_2 = value
            End If
        End Set
    End Property
    Public Property Micro_Abs_C18_3() As Single
        Get
            Return _Micro_Abs_C18_3
        End Get
        Set(ByVal value As Single)
            If value < Micro_Abs_C18_3_MIN Then
                BadInputs += "Micro_Abs_C18_3 = " + CStr(value) + " (Minimum Value = " + CStr(Micro_Abs_C18_3_MIN) + "), "
            ElseIf value > Micro_Abs_C18_3_MAX Then
                BadInputs += "Micro_Abs_C18_3 = " + CStr(value) + " (Maximum Value = " + CStr(Micro_Abs_C18_3_MAX) + "), "
            Else
                _Micro_Abs_C18_3 = value
            End If
        End Set
    End Property
    Public Property Micro_Abs_Other() As Single
        Get
            Return _Micro_Abs_Other
        End Get
        Set(ByVal value As Single)
            If value < Micro_Abs_Other_MIN Then
                BadInputs += "Micro_Abs_Other = " + CStr(value) + " (Minimum Value = " + CStr(Micro_Abs_Other_MIN) + "), "
            ElseIf value > Micro_Abs_Other_MAX Then
                BadInputs += "Micro_Abs_Other = " + CStr(value) + " (Maximum Value = " + CStr(Micro_Abs_Other_MAX) + "), "
            Else
                _Micro_Abs_Other = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Glycerol absorbed is kept apart from the fatty acid entries but follows the same
    ''' store-or-report pattern.
    ''' </summary>
    Public Property Micro_Abs_Glycerol() As Single
        Get
            Return _Micro_Abs_Glycerol
        End Get
        Set(ByVal value As Single)
            If value < Micro_Abs_Glycerol_MIN Then
                BadInputs += "Micro_Abs_Glycerol = " + CStr(value) + " (Minimum Value = " + CStr(Micro_Abs_Glycerol_MIN) + "), "
            ElseIf value > Micro_Abs_Glycerol_MAX Then
                BadInputs += "Micro_Abs_Glycerol = " + CStr(value) + " (Maximum Value = " + CStr(Micro_Abs_Glycerol_MAX) + "), "
            Else
                _Micro_Abs_Glycerol = value
            End If
        End Set
    End Property


    ''' <summary>
    ''' Set as its own input. The setter does not sum the Micro_Abs fatty acid or glycerol values,
    ''' so a stored total can disagree with them, and any agreement depends on whoever assigns both.
    ''' </summary>
    Public Property Total_EE_Absorbed() As Single
        Get
            Return _Total_EE_Absorbed
        End Get
        Set(ByVal value As Single)
            If value < Total_EE_Absorbed_MIN Then
                BadInputs += "Total_EE_Absorbed = " + CStr(value) + " (Minimum Value = " + CStr(Total_EE_Absorbed_MIN) + "), "
            ElseIf value > Total_EE_Absorbed_MAX Then
                BadInputs += "Total_EE_Absorbed = " + CStr(value) + " (Maximum Value = " + CStr(Total_EE_Absorbed_MAX) + "), "
            Else
                _Total_EE_Absorbed = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Start of the absorbed amounts by fraction (TP, CW, NA, CHO, EE, Ash). Each is range-checked
    ''' on its own, like the fatty acid entries.
    ''' </summary>
    Public Property Micro_Abs_TP() As Single
        Get
            Return _Micro_Abs_TP
        End Get
        Set(ByVal value As Single)
            If value < Micro_Abs_TP_MIN Then
                BadInputs += "Micro_Abs_TP = " + CStr(value) + " (Minimum Value = " + CStr(Micro_Abs_TP_MIN) + "), "
            ElseIf value > Micro_Abs_TP_MAX Then
                BadInputs += "Micro_Abs_TP = " + CStr(value) + " (Maximum Value = " + CStr(Micro_Abs_TP_MAX) + "), "
            Else
                _Micro_Abs_TP = value
            End If
        End Set
    End Property
    Public Property Micro_Abs_CW() As Single
        Get
            Return _Micro_Abs_CW
        End Get
        Set(ByVal value As Single)
            If value < Micro_Abs_CW_MIN Then
                ' Every message carries the property name, so a caller can tell which of these
                ' similarly shaped inputs failed even when several are rejected in one pass.
                BadInputs += "Micro_Abs_CW = " + CStr(value) + " (Minimum Value = " + CStr(Micro_Abs_CW_MIN) + "), "
            ElseIf value > Micro_Abs_CW_MAX Then
                BadInputs += "Micro_Abs_CW = " + CStr(value) + " (Maximum Value = " + CStr(Micro_Abs_CW_MAX) + "), "
            Else
                _Micro_Abs_CW = value
            End If
        End Set
    End Property
    Public Property Micro_Abs_NA() As Single
        Get
            Return _Micro_Abs_NA
        End Get
        Set(ByVal value As Single)
            If value < Micro_Abs_NA_MIN Then
                BadInputs += "Micro_Abs_NA = " + CStr(value) + " (Minimum Value = " + CStr(Micro_Abs_NA_MIN) + "), "
            ElseIf value > Micro_Abs_NA_MAX Then
                BadInputs += "Micro_Abs_NA = " + CStr(value) + " (Maximum Value = " + CStr(Micro_Abs_NA_MAX) + "), "
            Else
                _Micro_Abs_NA = value
            End If
        End Set
    End Property
    Public Property Micro_Abs_CHO() As Single
        Get
            Return _Micro_Abs_CHO
        End Get
        Set(ByVal value As Single)
            If value < Micro_Abs_CHO_MIN Then
                BadInputs += "Micro_Abs_CHO = " + CStr(value) + " (Minimum Value = " + CStr(Micro_Abs_CHO_MIN) + "), "
            ElseIf value > Micro_Abs_CHO_MAX Then
                BadInputs += "Micro_Abs_CHO = " + CStr(value) + " (Maximum Value = " + CStr(Micro_Abs_CHO_MAX) + "), "
            Else
                _Micro_Abs_CHO = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Micro_Abs_EE and Total_EE_Absorbed are distinct properties with distinct bounds. Neither
    ''' setter reads or updates the other.
    ''' </summary>
    Public Property Micro_Abs_EE() As Single
        Get
            Return _Micro_Abs_EE
        End Get
        Set(ByVal value As Single)
            If value < Micro_Abs_EE_MIN Then
                BadInputs += "Micro_Abs_EE = " + CStr(value) + " (Minimum Value = " + CStr(Micro_Abs_EE_MIN) + "), "
            ElseIf value > Micro_Abs_EE_MAX Then
                BadInputs += "Micro_Abs_EE = " + CStr(value) + " (Maximum Value = " + CStr(Micro_Abs_EE_MAX) + "), "
            Else
                _Micro_Abs_EE = value
            End If
        End Set
    End Property
    Public Property Micro_Abs_Ash() As Single
        Get
            Return _Micro_Abs_Ash
        End Get
        Set(ByVal value As Single)
            If value < Micro_Abs_Ash_MIN Then
                BadInputs += "Micro_Abs_Ash = " + CStr(value) + " (Minimum Value = " + CStr(Micro_Abs_Ash_MIN) + "), "
            ElseIf value > Micro_Abs_Ash_MAX Then
                BadInputs += "Micro_Abs_Ash = " + CStr(value) + " (Maximum Value = " + CStr(Micro_Abs_Ash_MAX) + "), "
            Else
                _Micro_Abs_Ash = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Start of the intake amounts per fraction. As in the other groups, an out-of-range intake is
    ''' reported in BadInputs and not stored, so code reading Ash_Intake afterward sees the prior
    ''' value.
    ''' </summary>
    Public Property Ash_Intake() As Single
        Get
            Return _Ash_Intake
        End Get
        Set(ByVal value As Single)
            If value < Ash_Intake_MIN Then
                BadInputs += "Ash_Intake = " + CStr(value) + " (Minimum Value = " + CStr(Ash_Intake_MIN) + "), "
            ElseIf value > Ash_Intake_MAX Then
                BadInputs += "Ash_Intake = " + CStr(value) + " (Maximum Value = " + CStr(Ash_Intake_MAX) + "), "
            Else
                _Ash_Intake = value
            End If
        End Set
    End Property
    Public Property EE_Intake() As Single
        Get
            Return _EE_Intake
        End Get
        Set(ByVal value As Single)
            If value < EE_Intake_MIN Then
                BadInputs += "EE_Intake = " + CStr(value) + " (Minimum Value = " + CStr(EE_Intake_MIN) + "), "
            ElseIf value > EE_Intake_MAX Then
                BadInputs += "EE_Intake = " + CStr(value) + " (Maximum Value = " + CStr(EE_Intake_MAX) + "), "
            Else
                _EE_Intake = value
            End If
        End Set
    End Property
    Public Property CHO_Intake() As Single
        Get
            Return _CHO_Intake
        End Get
        Set(ByVal value As Single)
            If value < CHO_Intake_MIN Then
                BadInputs += "CHO_Intake = " + CStr(value) + " (Minimum Value = " + CStr(CHO_Intake_MIN) + "), "
            ElseIf value > CHO_Intake_MAX Then
                BadInputs += "CHO_Intake = " + CStr(value) + " (Maximum Value = " + CStr(CHO_Intake_MAX) + "), "
            Else
                _CHO_Intake = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' No check ties this intake to the absorbed or degraded values. Only its own _MIN and _MAX
    ''' decide whether it is kept.
    ''' </summary>
    Public Property Protein_Intake() As Single
        Get
            Return _Protein_Intake
        End Get
        Set(ByVal value As Single)
            If value < Protein_Intake_MIN Then
                BadInputs += "Protein_Intake = " + CStr(value) + " (Minimum Value = " + CStr(Protein_Intake_MIN) + "), "
            ElseIf value > Protein_Intake_MAX Then
                BadInputs += "Protein_Intake = " + CStr(value) + " (Maximum Value = " + CStr(Protein_Intake_MAX) + "), "
            Else
                _Protein_Intake = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Degraded amounts cover Ash, EE and CHO only. They are not checked against the matching
    ''' intake, so a degraded value larger than its intake passes if it lies within its own bounds.
    ''' </summary>
    Public Property Ash_Degraded() As Single
        Get
            Return _Ash_Degraded
        End Get
        Set(ByVal value As Single)
            If value < Ash_Degraded_MIN Then
                BadInputs += "Ash_Degraded = " + CStr(value) + " (Minimum Value = " + CStr(Ash_Degraded_MIN) + "), "
            ElseIf value > Ash_Degraded_MAX Then
                BadInputs += "Ash_Degraded = " + CStr(value) + " (Maximum Value = " + CStr(Ash_Degraded_MAX) + "), "
            Else
                _Ash_Degraded = value
            End If
        End Set
    End Property
    Public Property EE_Degraded() As Single
        Get
            Return _EE_Degraded
        End Get
        Set(ByVal value As Single)
            If value < EE_Degraded_MIN Then
                BadInputs += "EE_Degraded = " + CStr(value) + " (Minimum Value = " + CStr(EE_Degraded_MIN) + "), "
            ElseIf value > EE_Degraded_MAX Then
                BadInputs += "EE_Degraded = " + CStr(value) + " (Maximum Value = " + CStr(EE_Degraded_MAX) + "), "
            Else
                _EE_Degraded = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Last setter in this group. Like the rest, it reports failure only through the note in
    ''' BadInputs, and the order in which these properties are assigned does not change which values
    ''' are accepted.
    ''' </summary>
    Public Property CHO_Degraded() As Single
        Get
            Return _CHO_Degraded
        End Get
        Set(ByVal value As Single)
            If value < CHO_Degraded_MIN Then
                BadInputs += "CHO_Degraded = " + CStr(value) + " (Minimum Value = " + CStr(CHO_Degraded_MIN) + "), "
            ElseIf value > CHO_Degraded_MAX Then
                BadInputs += "CHO_Degraded = " + CStr(value) + " (Maximum Value = " + CStr(CHO_Degraded_MAX) + "), "
            Else
                _CHO_Degraded = value
            End If
        End Set
    End Property


End Class

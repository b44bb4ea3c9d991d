' Holds range-checked Single inputs for clsFecal. There are four groups: Micro_Digested_Ash; a
' Flow series and an Abs series, each covering C12_0 through C_Other plus Glycerol and Pigment;
' and a Micro_EE_Brk_Flow series covering C12_0 through C18_1_Trans. Every setter follows one
' pattern: it compares the value with that property's own _MIN and _MAX members and stores it in
' the backing field only when it lies within both bounds. Otherwise it appends a message to the
' shared BadInputs string and keeps the old value. No setter throws, so a caller must inspect
' BadInputs after assigning inputs to learn which ones were refused.
Partial Public Class clsFecal

    ''' <summary>
    ''' Bounds are inclusive: a value exactly equal to Micro_Digested_Ash_MIN or
    ''' Micro_Digested_Ash_MAX fails both strict comparisons and is stored.
    ''' </summary>
    Public Property Micro_Digested_Ash() As Single
        Get
            Return _Micro_Digested_Ash
        End Get
        Set(ByVal Value As Single)
            ' The minimum is tested first and the branches exclude each other, so one assignment
            ' adds at most one message to BadInputs, never both a minimum and a maximum entry.
            If Value < Micro_Digested_Ash_MIN Then
                ' The message names the property, the refused value and the bound it broke, and it
                ' ends with a comma and space so that successive failures build a running list.
                ' For example, if the minimum were 0, assigning -1 would append
                ' "Micro_Digested_Ash = -1 (Minimum Value = 0), ".
                BadInputs &= "Micro_Digested_Ash = " & Value & " (Minimum Value = " & Micro_Digested_Ash_MIN & "), "
            ElseIf Value > Micro_Digested_Ash_MAX Then
                BadInputs &= "Micro_Digested_Ash = " & Value & " (Maximum Value = " & Micro_Digested_Ash_MAX & "), "
            Else
                ' This is the only statement that changes the backing field, so after a refused
                ' assignment the getter still returns the value last accepted.
                _Micro_Digested_Ash = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Starts the Flow series. Each entry has its own bounds, so changing the allowed range for one
    ''' entry means editing only that property's _MIN or _MAX member.
    ''' </summary>
    Public Property C12_0_Flow() As Single
        Get
            Return _C12_0_Flow
        End Get
        Set(ByVal Value As Single)
            ' A NaN value makes both strict comparisons False, so it skips both messages and
            ' reaches the assignment below.
            If Value < C12_0_Flow_MIN Then
                ' The & operator turns Value into text using the current culture's formatting, so
                ' the decimal separator written into BadInputs can differ between machines.
                BadInputs &= "C12_0_Flow = " & Value & " (Minimum Value = " & C12_0_Flow_MIN & "), "
            ElseIf Value > C12_0_Flow_MAX Then
                BadInputs &= "C12_0_Flow = " & Value & " (Maximum Value = " & C12_0_Flow_MAX & "), "
            Else
                _C12_0_Flow = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Assigning the same out-of-range value twice appends two identical entries, because nothing
    ''' here removes or deduplicates text in BadInputs.
    ''' </summary>
    Public Property C14_0_Flow() As Single
        Get
            Return _C14_0_Flow
        End Get
        Set(ByVal Value As Single)
            If Value < C14_0_Flow_MIN Then
                BadInputs &= "C14_0_Flow = " & Value & " (Minimum Value = " & C14_0_Flow_MIN & "), "
            ElseIf Value > C14_0_Flow_MAX Then
                BadInputs &= "C14_0_Flow = " & Value & " (Maximum Value = " & C14_0_Flow_MAX & "), "
            Else
                _C14_0_Flow = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Apart from BadInputs, a refusal leaves no trace. Reading C16_0_Flow back and comparing it
    ''' with what was assigned is the only other way to tell whether the value was taken.
    ''' </summary>
    Public Property C16_0_Flow() As Single
        Get
            Return _C16_0_Flow
        End Get
        Set(ByVal Value As Single)
            If Value < C16_0_Flow_MIN Then
                BadInputs &= "C16_0_Flow = " & Value & " (Minimum Value = " & C16_0_Flow_MIN & "), "
            ElseIf Value > C16_0_Flow_MAX Then
                ' Worked case for the upper bound: if C16_0_Flow_MAX were 100 and 150 were
                ' assigned, BadInputs would gain "C16_0_Flow = 150 (Maximum Value = 100), " and
                ' _C16_0_Flow would keep its earlier value.
                BadInputs &= "C16_0_Flow = " & Value & " (Maximum Value = " & C16_0_Flow_MAX & "), "
            Else
                _C16_0_Flow = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Entries from every property share one BadInputs string in the order of assignment, so a
    ''' message for C16_1_Flow can sit between messages from unrelated inputs.
    ''' </summary>
    Public Property C16_1_Flow() As Single
        Get
            Return _C16_1_Flow
        End Get
        Set(ByVal Value As Single)
            If Value < C16_1_Flow_MIN Then
                BadInputs &= "C16_1_Flow = " & Value & " (Minimum Value = " & C16_1_Flow_MIN & "), "
            ElseIf Value > C16_1_Flow_MAX Then
                BadInputs &= "C16_1_Flow = " & Value & " (Maximum Value = " & C16_1_Flow_MAX & "), "
            Else
                _C16_1_Flow = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Whether zero or negative values are allowed is decided entirely by C18_0_Flow_MIN. The
    ''' setter applies no sign rule of its own.
    ''' </summary>
    Public Property C18_0_Flow() As Single
        Get
            Return _C18_0_Flow
        End Get
        Set(ByVal Value As Single)
            If Value < C18_0_Flow_MIN Then
                BadInputs &= "C18_0_Flow = " & Value & " (Minimum Value = " & C18_0_Flow_MIN & "), "
            ElseIf Value > C18_0_Flow_MAX Then
                BadInputs &= "C18_0_Flow = " & Value & " (Maximum Value = " & C18_0_Flow_MAX & "), "
            Else
                _C18_0_Flow = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' C18_1_Trans_Flow and C18_1_Cis_Flow are separate properties with separate bounds. No check
    ''' here relates the two to each other or to their sum.
    ''' </summary>
    Public Property C18_1_Trans_Flow() As Single
        Get
            Return _C18_1_Trans_Flow
        End Get
        Set(ByVal Value As Single)
            If Value < C18_1_Trans_Flow_MIN Then
                BadInputs &= "C18_1_Trans_Flow = " & Value & " (Minimum Value = " & C18_1_Trans_Flow_MIN & "), "
            ElseIf Value > C18_1_Trans_Flow_MAX Then
                BadInputs &= "C18_1_Trans_Flow = " & Value & " (Maximum Value = " & C18_1_Trans_Flow_MAX & "), "
            Else
                _C18_1_Trans_Flow = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Value is a Single, so a Double passed in is rounded on the way in. A number just outside a
    ''' bound can therefore round onto the bound and be accepted.
    ''' </summary>
    Public Property C18_1_Cis_Flow() As Single
        Get
            Return _C18_1_Cis_Flow
        End Get
        Set(ByVal Value As Single)
            If Value < C18_1_Cis_Flow_MIN Then
                BadInputs &= "C18_1_Cis_Flow = " & Value & " (Minimum Value = " & C18_1_Cis_Flow_MIN & "), "
            ElseIf Value > C18_1_Cis_Flow_MAX Then
                BadInputs &= "C18_1_Cis_Flow = " & Value & " (Maximum Value = " & C18_1_Cis_Flow_MAX & "), "
            Else
                _C18_1_Cis_Flow = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' No default is applied here. Until an in-range value is assigned, the getter returns whatever
    ''' _C18_2_Flow already holds.
    ''' </summary>
    Public Property C18_2_Flow() As Single
        Get
            Return _C18_2_Flow
        End Get
        Set(ByVal Value As Single)
            If Value < C18_2_Flow_MIN Then
                BadInputs &= "C18_2_Flow = " & Value & " (Minimum Value = " & C18_2_Flow_MIN & "), "
            ElseIf Value > C18_2_Flow_MAX Then
                BadInputs &= "C18_2_Flow = " & Value & " (Maximum Value = " & C18_2_Flow_MAX & "), "
            Else
                _C18_2_Flow = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' The setter touches only the backing field or BadInputs, never another property. The Flow
    ''' values can therefore be assigned in any order without changing which of them are accepted.
    ''' </summary>
    Public Property C18_3_Flow() As Single
        Get
            Return _C18_3_Flow
        End Get
        Set(ByVal Value As Single)
            If Value < C18_3_Flow_MIN Then
                BadInputs &= "C18_3_Flow = " & Value & " (Minimum Value = " & C18_3_Flow_MIN & "), "
            ElseIf Value > C18_3_Flow_MAX Then
                BadInputs &= "C18_3_Flow = " & Value & " (Maximum Value = " & C18_3_Flow_MAX & "), "
            Else
                _C18_3_Flow = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' The message text spells out the name C_Other_Flow as a literal rather than taking it from
    ''' the property. A rename must update the string by hand, or BadInputs will report the old
    ''' name.
    ''' </summary>
    Public Property C_Other_Flow() As Single
        Get
            Return _C_Other_Flow
        End Get
        Set(ByVal Value As Single)
            If Value < C_Other_Flow_MIN Then
                BadInputs &= "C_Other_Flow = " & Value & " (Minimum Value = " & C_Other_Flow_MIN & "), "
            ElseIf Value > C_Other_Flow_MAX Then
                BadInputs &= "C_Other_Flow = " & Value & " (Maximum Value = " & C_Other_Flow_MAX & "), "
            Else
                _C_Other_Flow = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Glycerol_Flow and Pigment_Flow close the Flow series with the same inclusive range check as
    ''' the numbered entries.
    ''' </summary>
    Public Property Glycerol_Flow() As Single
        Get
            Return _Glycerol_Flow
        End Get
        Set(ByVal Value As Single)
            If Value < Glycerol_Flow_MIN Then
                BadInputs &= "Glycerol_Flow = " & Value & " (Minimum Value = " & Glycerol_Flow_MIN & "), "
            ElseIf Value > Glycerol_Flow_MAX Then
                BadInputs &= "Glycerol_Flow = " & Value & " (Maximum Value = " & Glycerol_Flow_MAX & "), "
            Else
                _Glycerol_Flow = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' A refused Pigment_Flow value does not stop later assignments. Each remaining setter still
    ''' runs its own check and may add its own entry.
    ''' </summary>
    Public Property Pigment_Flow() As Single
        Get
            Return _Pigment_Flow
        End Get
        Set(ByVal Value As Single)
            If Value < Pigment_Flow_MIN Then
                BadInputs &= "Pigment_Flow = " & Value & " (Minimum Value = " & Pigment_Flow_MIN & "), "
            ElseIf Value > Pigment_Flow_MAX Then
                BadInputs &= "Pigment_Flow = " & Value & " (Maximum Value = " & Pigment_Flow_MAX & "), "
            Else
                _Pigment_Flow = Value
            End If
        End Set
    End Property


    ''' <summary>
    ''' Begins the Abs series. Each Abs property is checked only against its own _MIN and _MAX, and
    ''' nothing here compares it with the matching Flow property. An Abs value can therefore be
    ''' accepted even when the Flow value for the same entry was refused.
    ''' </summary>
    Public Property C12_0_Abs() As Single
        Get
            Return _C12_0_Abs
        End Get
        Set(ByVal Value As Single)
            ' Same ordering as the Flow setters: a value below C12_0_Abs_MIN is reported against
            ' the minimum even if the configured maximum is also exceeded.
            If Value < C12_0_Abs_MIN Then
                BadInputs &= "C12_0_Abs = " & Value & " (Minimum Value = " & C12_0_Abs_MIN & "), "
            ElseIf Value > C12_0_Abs_MAX Then
                BadInputs &= "C12_0_Abs = " & Value & " (Maximum Value = " & C12_0_Abs_MAX & "), "
            Else
                _C12_0_Abs = Value
            End If
        End Set
    End Property

    Public Property C14_0_Abs() As Single
        Get
            Return _C14_0_Abs
        End Get
        Set(ByVal Value As Single)
            If Value < C14_0_Abs_MIN Then
                BadInputs &= "C14_0_Abs = " & Value & " (Minimum Value = " & C14_0_Abs_MIN & "), "
            ElseIf Value > C14_0_Abs_MAX Then
                BadInputs &= "C14_0_Abs = " & Value & " (Maximum Value = " & C14_0_Abs_MAX & "), "
            Else
                _C14_0_Abs = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Accepting a value here changes only _C16_0_Abs. Quantities that depend on it are not
    ''' recalculated by this setter.
    ''' </summary>
    Public Property C16_0_Abs() As Single
        Get
            Return _C16_0_Abs
        End Get
        Set(ByVal Value As Single)
            If Value < C16_0_Abs_MIN Then
                BadInputs &= "C16_0_Abs = " & Value & " (Minimum Value = " & C16_0_Abs_MIN & "), "
            ElseIf Value > C16_0_Abs_MAX Then
                BadInputs &= "C16_0_Abs = " & Value & " (Maximum Value = " & C16_0_Abs_MAX & "), "
            Else
                _C16_0_Abs = Value
            End If
        End Set
    End Property

    Public Property C16_1_Abs() As Single
        Get
            Return _C16_1_Abs
        End Get
        Set(ByVal Value As Single)
            If Value < C16_1_Abs_MIN Then
                BadInputs &= "C16_1_Abs = " & Value & " (Minimum Value = " & C16_1_Abs_MIN & "), "
            ElseIf Value > C16_1_Abs_MAX Then
                BadInputs &= "C16_1_Abs = " & Value & " (Maximum Value = " & C16_1_Abs_MAX & "), "
            Else
                _C16_1_Abs = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Messages for Abs entries differ from Flow messages only by the name at their start, so the
    ''' name is the only way to tell the two series apart when reading BadInputs.
    ''' </summary>
    Public Property C18_0_Abs() As Single
        Get
            Return _C18_0_Abs
        End Get
        Set(ByVal Value As Single)
            If Value < C18_0_Abs_MIN Then
                BadInputs &= "C18_0_Abs = " & Value & " (Minimum Value = " & C18_0_Abs_MIN & "), "
            ElseIf Value > C18_0_Abs_MAX Then
                BadInputs &= "C18_0_Abs = " & Value & " (Maximum Value = " & C18_0_Abs_MAX & "), "
            Else
                _C18_0_Abs = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' C18_1_Trans_Abs and C18_1_Cis_Abs mirror the Flow pair: they are bounded independently and
    ''' never checked against each other.
    ''' </summary>
    Public Property C18_1_Trans_Abs() As Single
        Get
            Return _C18_1_Trans_Abs
        End Get
        Set(ByVal Value As Single)
            If Value < C18_1_Trans_Abs_MIN Then
                BadInputs &= "C18_1_Trans_Abs = " & Value & " (Minimum Value = " & C18_1_Trans_Abs_MIN & "), "
            ElseIf Value > C18_1_Trans_Abs_MAX Then
                BadInputs &= "C18_1_Trans_Abs = " & Value & " (Maximum Value = " & C18_1_Trans_Abs_MAX & "), "
            Else
                _C18_1_Trans_Abs = Value
            End If
        End Set
    End Property

    Public Property C18_1_Cis_Abs() As Single
        Get
            Return _C18_1_Cis_Abs
        End Get
        Set(ByVal Value As Single)
            If Value < C18_1_Cis_Abs_MIN Then
                BadInputs &= "C18_1_Cis_Abs = " & Value & " (Minimum Value = " & C18_1_Cis_Abs_MIN & "), "
            ElseIf Value > C18_1_Cis_Abs_MAX Then
                BadInputs &= "C18_1_Cis_Abs = " & Value & " (Maximum Value = " & C18_1_Cis_Abs_MAX & "), "
            Else
                _C18_1_Cis_Abs = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' If C18_2_Abs_MIN were greater than C18_2_Abs_MAX, every value would fail one test or the
    ''' other. Any value below the minimum would be reported against the minimum, and every other
    ''' value against the maximum.
    ''' </summary>
    Public Property C18_2_Abs() As Single
        Get
            Return _C18_2_Abs
        End Get
        Set(ByVal Value As Single)
            If Value < C18_2_Abs_MIN Then
                BadInputs &= "C18_2_Abs = " & Value & " (Minimum Value = " & C18_2_Abs_MIN & "), "
            ElseIf Value > C18_2_Abs_MAX Then
                BadInputs &= "C18_2_Abs = " & Value & " (Maximum Value = " & C18_2_Abs_MAX & "), "
            Else
                _C18_2_Abs = Value
            End If
        End Set
    End Property

    Public Property C18_3_Abs() As Single
        Get
            Return _C18_3_Abs
        End Get
        Set(ByVal Value As Single)
            If Value < C18_3_Abs_MIN Then
                BadInputs &= "C18_3_Abs = " & Value & " (Minimum Value = " & C18_3_Abs_MIN & "), "
            ElseIf Value > C18_3_Abs_MAX Then
                BadInputs &= "C18_3_Abs = " & Value & " (Maximum Value = " & C18_3_Abs_MAX & "), "
            Else
                _C18_3_Abs = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' C_Other_Abs has its own limits, separate from C_Other_Flow's, and both literal names must be
    ''' kept in step with the properties.
    ''' </summary>
    Public Property C_Other_Abs() As Single
        Get
            Return _C_Other_Abs
        End Get
        Set(ByVal Value As Single)
            If Value < C_Other_Abs_MIN Then
                BadInputs &= "C_Other_Abs = " & Value & " (Minimum Value = " & C_Other_Abs_MIN & "), "
            ElseIf Value > C_Other_Abs_MAX Then
                BadInputs &= "C_Other_Abs = " & Value & " (Maximum Value = " & C_Other_Abs_MAX & "), "
            Else
                _C_Other_Abs = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Glycerol_Abs follows the same rule as the numbered Abs entries. An out-of-range value adds
    ''' one entry to BadInputs and leaves _Glycerol_Abs unchanged.
    ''' </summary>
    Public Property Glycerol_Abs() As Single
        Get
            Return _Glycerol_Abs
        End Get
        Set(ByVal Value As Single)
            If Value < Glycerol_Abs_MIN Then
                BadInputs &= "Glycerol_Abs = " & Value & " (Minimum Value = " & Glycerol_Abs_MIN & "), "
            ElseIf Value > Glycerol_Abs_MAX Then
                BadInputs &= "Glycerol_Abs = " & Value & " (Maximum Value = " & Glycerol_Abs_MAX & "), "
            Else
                _Glycerol_Abs = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Pigment_Abs ends the Abs series. Its limits come only from Pigment_Abs_MIN and
    ''' Pigment_Abs_MAX.
    ''' </summary>
    Public Property Pigment_Abs() As Single
        Get
            Return _Pigment_Abs
        End Get
        Set(ByVal Value As Single)
            If Value < Pigment_Abs_MIN Then
                BadInputs &= "Pigment_Abs = " & Value & " (Minimum Value = " & Pigment_Abs_MIN & "), "
            ElseIf Value > Pigment_Abs_MAX Then
                BadInputs &= "Pigment_Abs = " & Value & " (Maximum Value = " & Pigment_Abs_MAX & "), "
            Else
                _Pigment_Abs = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Begins the Micro_EE_Brk_Flow series, which follows the same inclusive range rule. These
    ''' setters read no Flow or Abs value, so assigning the three series in a different order does
    ''' not change which values are accepted.
    ''' </summary>
    Public Property Micro_EE_Brk_Flow_C12_0() As Single
        Get
            Return _Micro_EE_Brk_Flow_C12_0
        End Get
        Set(ByVal Value As Single)
            ' Values exactly at Micro_EE_Brk_Flow_C12_0_MIN pass because the test is strictly less
            ' than.
            If Value < Micro_EE_Brk_Flow_C12_0_MIN Then
                BadInputs &= "Micro_EE_Brk_Flow_C12_0 = " & Value & " (Minimum Value = " & Micro_EE_Brk_Flow_C12_0_MIN & "), "
            ElseIf Value > Micro_EE_Brk_Flow_C12_0_MAX Then
                BadInputs &= "Micro_EE_Brk_Flow_C12_0 = " & Value & " (Maximum Value = " & Micro_EE_Brk_Flow_C12_0_MAX & "), "
            Else
                _Micro_EE_Brk_Flow_C12_0 = Value
            End If
        End Set
    End Property

    Public Property Micro_EE_Brk_Flow_C14_0() As Single
        Get
            Return _Micro_EE_Brk_Flow_C14_0
        End Get
        Set(ByVal Value As Single)
            If Value < Micro_EE_Brk_Flow_C14_0_MIN Then
                BadInputs &= "Micro_EE_Brk_Flow_C14_0 = " & Value & " (Minimum Value = " & Micro_EE_Brk_Flow_C14_0_MIN & "), "
            ElseIf Value > Micro_EE_Brk_Flow_C14_0_MAX Then
                BadInputs &= "Micro_EE_Brk_Flow_C14_0 = " & Value & " (Maximum Value = " & Micro_EE_Brk_Flow_C14_0_MAX & "), "
            Else
                _Micro_EE_Brk_Flow_C14_0 = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Like every setter here, this one appends to BadInputs and never clears it. Entries from
    ''' earlier inputs therefore stay in the string alongside any from this property.
    ''' </summary>
    Public Property Micro_EE_Brk_Flow_C16_0() As Single
        Get
            Return _Micro_EE_Brk_Flow_C16_0
        End Get
        Set(ByVal Value As Single)
            If Value < Micro_EE_Brk_Flow_C16_0_MIN Then
                BadInputs &= "Micro_EE_Brk_Flow_C16_0 = " & Value & " (Minimum Value = " & Micro_EE_Brk_Flow_C16_0_MIN & "), "
            ElseIf Value > Micro_EE_Brk_Flow_C16_0_MAX Then
                BadInputs &= "Micro_EE_Brk_Flow_C16_0 = " & Value & " (Maximum Value = " & Micro_EE_Brk_Flow_C16_0_MAX & "), "
            Else
                _Micro_EE_Brk_Flow_C16_0 = Value
            End If
        End Set
    End Property

    Public Property Micro_EE_Brk_Flow_C16_1() As Single
        Get
            Return _Micro_EE_Brk_Flow_C16_1
        End Get
        Set(ByVal Value As Single)
            If Value < Micro_EE_Brk_Flow_C16_1_MIN Then
                BadInputs &= "Micro_EE_Brk_Flow_C16_1 = " & Value & " (Minimum Value = " & Micro_EE_Brk_Flow_C16_1_MIN & "), "
            ElseIf Value > Micro_EE_Brk_Flow_C16_1_MAX Then
                BadInputs &= "Micro_EE_Brk_Flow_C16_1 = " & Value & " (Maximum Value = " & Micro_EE_Brk_Flow_C16_1_MAX & "), "
            Else
                _Micro_EE_Brk_Flow_C16_1 = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' A Micro_EE_Brk_Flow entry is validated on its own. Its acceptance does not depend on whether
    ''' Micro_Digested_Ash or any C18_0 value was taken.
    ''' </summary>
    Public Property Micro_EE_Brk_Flow_C18_0() As Single
        Get
            Return _Micro_EE_Brk_Flow_C18_0
        End Get
        Set(ByVal Value As Single)
            If Value < Micro_EE_Brk_Flow_C18_0_MIN Then
                BadInputs &= "Micro_EE_Brk_Flow_C18_0 = " & Value & " (Minimum Value = " & Micro_EE_Brk_Flow_C18_0_MIN & "), "
            ElseIf Value > Micro_EE_Brk_Flow_C18_0_MAX Then
                BadInputs &= "Micro_EE_Brk_Flow_C18_0 = " & Value & " (Maximum Value = " & Micro_EE_Brk_Flow_C18_0_MAX & "), "
            Else
                _Micro_EE_Brk_Flow_C18_0 = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Last property of the series. A refused value leaves _Micro_EE_Brk_Flow_C18_1_Trans at its
    ''' previous contents and adds one entry ending in a comma and space.
    ''' </summary>
    Public Property Micro_EE_Brk_Flow_C18_1_Trans() As Single
        Get
            Return _Micro_EE_Brk_Flow_C18_1_Trans
        End Get
        Set(ByVal Value As Single)
            If Value < Micro_EE_Brk_Flow_C18_1_Trans_MIN Then
                BadInputs &= "Micro_EE_Brk_Flow_C18_1_Trans = " & Value & " (Minimum Value = " & Micro_EE_Brk_Flow_C18_1_Trans_MIN & "), "
            ElseIf Value > Micro_EE_Brk_Flow_C18_1_Trans_MAX Then
                BadInputs &= "Micro_EE_Brk_Flow_C18_1_Trans = " & Value & " (Maximum Value = " & Micro_EE_Brk_Flow_C18_1_Trans_MAX & "), "
            Else
                _Micro_EE_Brk_Flow_C18_1_Trans = Value
            End If
        End Set
    End Property


End Class

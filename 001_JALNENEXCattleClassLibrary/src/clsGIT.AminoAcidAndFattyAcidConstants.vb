' Holds the range-checked inputs for the clsGIT model: scalar rate and digestibility values, three
' amino-acid composition arrays and three Boolean switches. Each numeric setter compares the
' incoming value with its matching _MIN and _MAX members. It stores the value in the private
' backing field only when it lies within both limits, inclusive. Otherwise it appends a message to
' the shared BadInputs string instead of throwing, so a rejected value leaves the earlier one in
' place. Callers learn of rejected values only by reading BadInputs after assigning their inputs.
Option Strict Off
Option Explicit On

Imports System.Math

Partial Public Class clsGIT

#Region "Properties"

    ''' <summary>
    ''' The checks use strict less-than and greater-than, so a value equal to either limit is
    ''' accepted. With limits of, say, 0 and 1, assigning 1.5 appends "Kb182_B = 1.5 (Maximum Value
    ''' = 1), " to BadInputs and leaves _Kb182_B unchanged, while assigning exactly 1 stores it.
    ''' </summary>
    Public Property Kb182_B() As Single
        Set(ByVal Value As Single)
            If Value < Kb182_B_MIN Then
                ' Every message ends with a comma and a space, so several rejections build one
                ' comma-separated list in BadInputs, with a trailing separator after the last
                ' entry.
                BadInputs += "Kb182_B = " & Value & " (Minimum Value = " & Kb182_B_MIN & "), "
            ElseIf Value > Kb182_B_MAX Then
                BadInputs += "Kb182_B = " & Value & " (Maximum Value = " & Kb182_B_MAX & "), "
            Else
                ' Only this branch writes the field. A NaN fails both comparisons, so it reaches
                ' this branch and is stored.
                _Kb182_B = Value
            End If
        End Set
        Get
            ' Returns whatever the backing field holds, so after a rejected assignment it still
            ' reports the value the field had before.
            Kb182_B = _Kb182_B
        End Get
    End Property

    ''' <summary>
    ''' Same guard as Kb182_B, but against Kb183_A_MIN and Kb183_A_MAX. Each property has its own
    ''' pair of limits, so a number accepted by one property can be rejected by its neighbour.
    ''' </summary>
    Public Property Kb183_A() As Single
        Set(ByVal Value As Single)
            If Value < Kb183_A_MIN Then
                BadInputs += "Kb183_A = " & Value & " (Minimum Value = " & Kb183_A_MIN & "), "
            ElseIf Value > Kb183_A_MAX Then
                BadInputs += "Kb183_A = " & Value & " (Maximum Value = " & Kb183_A_MAX & "), "
            Else
                _Kb183_A = Value
            End If
        End Set
        Get
            Kb183_A = _Kb183_A
        End Get
    End Property

    Public Property Kb183_B() As Single
        Set(ByVal Value As Single)
            If Value < Kb183_B_MIN Then
                ' The property name in the message is a literal string, so renaming the property
                ' without editing this text would make BadInputs report the old name.
                BadInputs += "Kb183_B = " & Value & " (Minimum Value = " & Kb183_B_MIN & "), "
            ElseIf Value > Kb183_B_MAX Then
                BadInputs += "Kb183_B = " & Value & " (Maximum Value = " & Kb183_B_MAX & "), "
            Else
                _Kb183_B = Value
            End If
        End Set
        Get
            Kb183_B = _Kb183_B
        End Get
    End Property

    ''' <summary>
    ''' The minimum check runs first. If the limits were ever arranged with MIN above MAX, values
    ''' below MIN would be reported against the minimum, every other value against the maximum, and
    ''' nothing could be stored.
    ''' </summary>
    Public Property Glycerol_Rumen_kd() As Single
        Set(ByVal Value As Single)
            If Value < Glycerol_Rumen_kd_MIN Then
                BadInputs += "Glycerol_Rumen_kd = " & Value & " (Minimum Value = " & Glycerol_Rumen_kd_MIN & "), "
            ElseIf Value > Glycerol_Rumen_kd_MAX Then
                BadInputs += "Glycerol_Rumen_kd = " & Value & " (Maximum Value = " & Glycerol_Rumen_kd_MAX & "), "
            Else
                _Glycerol_Rumen_kd = Value
            End If
        End Set
        Get
            Glycerol_Rumen_kd = _Glycerol_Rumen_kd
        End Get
    End Property

    ''' <summary>
    ''' The &amp; operator turns the Single into text using the current culture. The decimal
    ''' separator in the BadInputs message therefore follows the running thread's culture.
    ''' </summary>
    Public Property Pigment_Rumen_kd() As Single
        Set(ByVal Value As Single)
            If Value < Pigment_Rumen_kd_MIN Then
                BadInputs += "Pigment_Rumen_kd = " & Value & " (Minimum Value = " & Pigment_Rumen_kd_MIN & "), "
            ElseIf Value > Pigment_Rumen_kd_MAX Then
                BadInputs += "Pigment_Rumen_kd = " & Value & " (Maximum Value = " & Pigment_Rumen_kd_MAX & "), "
            Else
                _Pigment_Rumen_kd = Value
            End If
        End Set
        Get
            Pigment_Rumen_kd = _Pigment_Rumen_kd
        End Get
    End Property

    ''' <summary>
    ''' This switch and the two below accept either Boolean value and never add to BadInputs. The
    ''' backing field simply takes the last assignment.
    ''' </summary>
    Public Property MVA_kp_Switch() As Boolean
        Set(ByVal Value As Boolean)
            _MVA_kp_Switch = Value
        End Set
        Get
            MVA_kp_Switch = _MVA_kp_Switch
        End Get
    End Property

    Public Property UseBactAshAdjust() As Boolean
        Set(ByVal Value As Boolean)
            _UseBactAshAdjust = Value
        End Set
        Get
            UseBactAshAdjust = _UseBactAshAdjust
        End Get
    End Property

    Public Property UseAvgBactAAComp() As Boolean
        Set(ByVal Value As Boolean)
            _UseAvgBactAAComp = Value
        End Set
        Get
            UseAvgBactAAComp = _UseAvgBactAAComp
        End Get
    End Property

    ''' <summary>
    ''' The array form takes an untyped System.Array and copies each accepted element into
    ''' _AA_CW_Comp at the same index, so the stored array keeps its own length and identity. An
    ''' out-of-range element leaves its slot holding the old value while the valid ones are written.
    ''' A partly valid array therefore gives a partial update plus one BadInputs entry per rejected
    ''' element.
    ''' </summary>
    Public Property AA_CW_Comp() As Array
        Set(ByVal Value As Array)
            ' Indexing Value(AA) and comparing the result in Select Case both use late binding,
            ' which Option Strict Off allows because System.Array has no typed indexer. The loop
            ' runs to Value.Length - 1, so _AA_CW_Comp needs at least as many elements as the
            ' incoming array, or the write at the first extra index throws. An empty array changes
            ' nothing.
            For AA As Integer = 0 To Value.Length - 1
                Select Case Value(AA)
                    Case Is < AA_CW_Comp_MIN
                        ' The message carries the index, for example "AA_CW_Comp(3) = ...", so a
                        ' maintainer can tell which element was rejected.
                        BadInputs += "AA_CW_Comp(" & AA & ") = " & Value(AA) & " (Minimum Value = " & AA_CW_Comp_MIN & "), "
                    Case Is > AA_CW_Comp_MAX
                        BadInputs += "AA_CW_Comp(" & AA & ") = " & Value(AA) & " (Maximum Value = " & AA_CW_Comp_MAX & "), "
                    Case Else
                        _AA_CW_Comp(AA) = Value(AA)
                End Select
            Next
        End Set
        Get
            ' Returns the backing array object itself rather than a copy, so the caller sees later
            ' changes made through either setter.
            AA_CW_Comp = _AA_CW_Comp
        End Get
    End Property

    ''' <summary>
    ''' Overload that reads or checks a single element. Neither accessor checks AA, so it must be a
    ''' valid index of _AA_CW_Comp or the access throws.
    ''' </summary>
    Public Property AA_CW_Comp(ByVal AA As Integer) As Single
        Get
            AA_CW_Comp = _AA_CW_Comp(AA)
        End Get
        Set(ByVal Value As Single)
            ' Uses the same limits as the array form, so assigning elements one at a time or as a
            ' whole array accepts and rejects exactly the same values.
            Select Case Value
                Case Is < AA_CW_Comp_MIN
                    BadInputs += "AA_CW_Comp(" & AA & ") = " & Value & " (Minimum Value = " & AA_CW_Comp_MIN & "), "
                Case Is > AA_CW_Comp_MAX
                    BadInputs += "AA_CW_Comp(" & AA & ") = " & Value & " (Maximum Value = " & AA_CW_Comp_MAX & "), "
                Case Else
                    _AA_CW_Comp(AA) = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Mirrors AA_CW_Comp but uses its own limits and its own backing array, _AA_NCW_Comp. The two
    ''' compositions are validated independently, so one can be accepted while the other is
    ''' rejected.
    ''' </summary>
    Public Property AA_NCW_Comp() As Array
        Set(ByVal Value As Array)
            For AA As Integer = 0 To Value.Length - 1
                Select Case Value(AA)
                    Case Is < AA_NCW_Comp_MIN
                        BadInputs += "AA_NCW_Comp(" & AA & ") = " & Value(AA) & " (Minimum Value = " & AA_NCW_Comp_MIN & "), "
                    Case Is > AA_NCW_Comp_MAX
                        BadInputs += "AA_NCW_Comp(" & AA & ") = " & Value(AA) & " (Maximum Value = " & AA_NCW_Comp_MAX & "), "
                    Case Else
                        ' A rejected element here does not stop the loop, so later elements of the
                        ' same array are still checked and stored.
                        _AA_NCW_Comp(AA) = Value(AA)
                End Select
            Next
        End Set
        Get
            AA_NCW_Comp = _AA_NCW_Comp
        End Get
    End Property

    ''' <summary>
    ''' Single-element access to _AA_NCW_Comp, with the same index precondition as the AA_CW_Comp
    ''' overload.
    ''' </summary>
    Public Property AA_NCW_Comp(ByVal AA As Integer) As Single
        Get
            AA_NCW_Comp = _AA_NCW_Comp(AA)
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < AA_NCW_Comp_MIN
                    BadInputs += "AA_NCW_Comp(" & AA & ") = " & Value & " (Minimum Value = " & AA_NCW_Comp_MIN & "), "
                Case Is > AA_NCW_Comp_MAX
                    BadInputs += "AA_NCW_Comp(" & AA & ") = " & Value & " (Maximum Value = " & AA_NCW_Comp_MAX & "), "
                Case Else
                    _AA_NCW_Comp(AA) = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Third composition array, checked against AA_Avg_Bact_Comp_MIN and AA_Avg_Bact_Comp_MAX. Like
    ''' the others, it writes element by element into the existing _AA_Avg_Bact_Comp array and does
    ''' not replace that array.
    ''' </summary>
    Public Property AA_Avg_Bact_Comp() As Array
        Set(ByVal Value As Array)
            For AA As Integer = 0 To Value.Length - 1
                Select Case Value(AA)
                    Case Is < AA_Avg_Bact_Comp_MIN
                        BadInputs += "AA_Avg_Bact_Comp(" & AA & ") = " & Value(AA) & " (Minimum Value = " & AA_Avg_Bact_Comp_MIN & "), "
                    Case Is > AA_Avg_Bact_Comp_MAX
                        BadInputs += "AA_Avg_Bact_Comp(" & AA & ") = " & Value(AA) & " (Maximum Value = " & AA_Avg_Bact_Comp_MAX & "), "
                    Case Else
                        _AA_Avg_Bact_Comp(AA) = Value(AA)
                End Select
            Next
        End Set
        Get
            AA_Avg_Bact_Comp = _AA_Avg_Bact_Comp
        End Get
    End Property

    ''' <summary>
    ''' Setting one element through this overload adds at most one BadInputs entry, while the array
    ''' form can add one entry per element.
    ''' </summary>
    Public Property AA_Avg_Bact_Comp(ByVal AA As Integer) As Single
        Get
            AA_Avg_Bact_Comp = _AA_Avg_Bact_Comp(AA)
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < AA_Avg_Bact_Comp_MIN
                    BadInputs += "AA_Avg_Bact_Comp(" & AA & ") = " & Value & " (Minimum Value = " & AA_Avg_Bact_Comp_MIN & "), "
                Case Is > AA_Avg_Bact_Comp_MAX
                    BadInputs += "AA_Avg_Bact_Comp(" & AA & ") = " & Value & " (Maximum Value = " & AA_Avg_Bact_Comp_MAX & "), "
                Case Else
                    _AA_Avg_Bact_Comp(AA) = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Scalar digestibility that uses the same accept-or-report rule as the rate constants. Keeping
    ''' CW and NCW digestibility in separate properties lets each have its own limits.
    ''' </summary>
    Public Property AA_CW_Digestibility() As Single
        Set(ByVal Value As Single)
            If Value < AA_CW_Digestibility_MIN Then
                BadInputs += "AA_CW_Digestibility = " & Value & " (Minimum Value = " & AA_CW_Digestibility_MIN & "), "
            ElseIf Value > AA_CW_Digestibility_MAX Then
                BadInputs += "AA_CW_Digestibility = " & Value & " (Maximum Value = " & AA_CW_Digestibility_MAX & "), "
            Else
                _AA_CW_Digestibility = Value
            End If
        End Set
        Get
            AA_CW_Digestibility = _AA_CW_Digestibility
        End Get
    End Property

    Public Property AA_NCW_Digestibility() As Single
        Set(ByVal Value As Single)
            If Value < AA_NCW_Digestibility_MIN Then
                BadInputs += "AA_NCW_Digestibility = " & Value & " (Minimum Value = " & AA_NCW_Digestibility_MIN & "), "
            ElseIf Value > AA_NCW_Digestibility_MAX Then
                BadInputs += "AA_NCW_Digestibility = " & Value & " (Maximum Value = " & AA_NCW_Digestibility_MAX & "), "
            Else
                _AA_NCW_Digestibility = Value
            End If
        End Set
        Get
            AA_NCW_Digestibility = _AA_NCW_Digestibility
        End Get
    End Property

    ''' <summary>
    ''' Each fatty acid has its own property, backing field and pair of limits. The ten from C12_0
    ''' through Other all follow the same accept-or-report rule, so adding another acid means adding
    ''' a field, both limit members and a block shaped like this one.
    ''' </summary>
    Public Property Rumen_FFA_Digestibility_C12_0() As Single
        Set(ByVal Value As Single)
            If Value < Rumen_FFA_Digestibility_C12_0_MIN Then
                BadInputs += "Rumen_FFA_Digestibility_C12_0 = " & Value & " (Minimum Value = " & Rumen_FFA_Digestibility_C12_0_MIN & "), "
            ElseIf Value > Rumen_FFA_Digestibility_C12_0_MAX Then
                BadInputs += "Rumen_FFA_Digestibility_C12_0 = " & Value & " (Maximum Value = " & Rumen_FFA_Digestibility_C12_0_MAX & "), "
            Else
                _Rumen_FFA_Digestibility_C12_0 = Value
            End If
        End Set
        Get
            Rumen_FFA_Digestibility_C12_0 = _Rumen_FFA_Digestibility_C12_0
        End Get
    End Property

    Public Property Rumen_FFA_Digestibility_C14_0() As Single
        Set(ByVal Value As Single)
            If Value < Rumen_FFA_Digestibility_C14_0_MIN Then
                BadInputs += "Rumen_FFA_Digestibility_C14_0 = " & Value & " (Minimum Value = " & Rumen_FFA_Digestibility_C14_0_MIN & "), "
            ElseIf Value > Rumen_FFA_Digestibility_C14_0_MAX Then
                BadInputs += "Rumen_FFA_Digestibility_C14_0 = " & Value & " (Maximum Value = " & Rumen_FFA_Digestibility_C14_0_MAX & "), "
            Else
                _Rumen_FFA_Digestibility_C14_0 = Value
            End If
        End Set
        Get
            Rumen_FFA_Digestibility_C14_0 = _Rumen_FFA_Digestibility_C14_0
        End Get
    End Property

    Public Property Rumen_FFA_Digestibility_C16_0() As Single
        Set(ByVal Value As Single)
            If Value < Rumen_FFA_Digestibility_C16_0_MIN Then
                BadInputs += "Rumen_FFA_Digestibility_C16_0 = " & Value & " (Minimum Value = " & Rumen_FFA_Digestibility_C16_0_MIN & "), "
            ElseIf Value > Rumen_FFA_Digestibility_C16_0_MAX Then
                BadInputs += "Rumen_FFA_Digestibility_C16_0 = " & Value & " (Maximum Value = " & Rumen_FFA_Digestibility_C16_0_MAX & "), "
            Else
                _Rumen_FFA_Digestibility_C16_0 = Value
            End If
        End Set
        Get
            Rumen_FFA_Digestibility_C16_0 = _Rumen_FFA_Digestibility_C16_0
        End Get
    End Property

    Public Property Rumen_FFA_Digestibility_C16_1() As Single
        Set(ByVal Value As Single)
            If Value < Rumen_FFA_Digestibility_C16_1_MIN Then
                BadInputs += "Rumen_FFA_Digestibility_C16_1 = " & Value & " (Minimum Value = " & Rumen_FFA_Digestibility_C16_1_MIN & "), "
            ElseIf Value > Rumen_FFA_Digestibility_C16_1_MAX Then
                BadInputs += "Rumen_FFA_Digestibility_C16_1 = " & Value & " (Maximum Value = " & Rumen_FFA_Digestibility_C16_1_MAX & "), "
            Else
                _Rumen_FFA_Digestibility_C16_1 = Value
            End If
        End Set
        Get
            Rumen_FFA_Digestibility_C16_1 = _Rumen_FFA_Digestibility_C16_1
        End Get
    End Property

    Public Property Rumen_FFA_Digestibility_C18_0() As Single
        Set(ByVal Value As Single)
            If Value < Rumen_FFA_Digestibility_C18_0_MIN Then
                BadInputs += "Rumen_FFA_Digestibility_C18_0 = " & Value & " (Minimum Value = " & Rumen_FFA_Digestibility_C18_0_MIN & "), "
            ElseIf Value > Rumen_FFA_Digestibility_C18_0_MAX Then
                BadInputs += "Rumen_FFA_Digestibility_C18_0 = " & Value & " (Maximum Value = " & Rumen_FFA_Digestibility_C18_0_MAX & "), "
            Else
                _Rumen_FFA_Digestibility_C18_0 = Value
            End If
        End Set
        Get
            Rumen_FFA_Digestibility_C18_0 = _Rumen_FFA_Digestibility_C18_0
        End Get
    End Property

    ''' <summary>
    ''' The trans and cis forms of C18:1 are separate inputs with separate limits, so a value can be
    ''' valid for one and rejected for the other.
    ''' </summary>
    Public Property Rumen_FFA_Digestibility_C18_1_Trans() As Single
        Set(ByVal Value As Single)
            If Value < Rumen_FFA_Digestibility_C18_1_Trans_MIN Then
                BadInputs += "Rumen_FFA_Digestibility_C18_1_Trans = " & Value & " (Minimum Value = " & Rumen_FFA_Digestibility_C18_1_Trans_MIN & "), "
            ElseIf Value > Rumen_FFA_Digestibility_C18_1_Trans_MAX Then
                BadInputs += "Rumen_FFA_Digestibility_C18_1_Trans = " & Value & " (Maximum Value = " & Rumen_FFA_Digestibility_C18_1_Trans_MAX & "), "
            Else
                _Rumen_FFA_Digestibility_C18_1_Trans = Value
            End If
        End Set
        Get
            Rumen_FFA_Digestibility_C18_1_Trans = _Rumen_FFA_Digestibility_C18_1_Trans
        End Get
    End Property

    Public Property Rumen_FFA_Digestibility_C18_1_Cis() As Single
        Set(ByVal Value As Single)
            If Value < Rumen_FFA_Digestibility_C18_1_Cis_MIN Then
                BadInputs += "Rumen_FFA_Digestibility_C18_1_Cis = " & Value & " (Minimum Value = " & Rumen_FFA_Digestibility_C18_1_Cis_MIN & "), "
            ElseIf Value > Rumen_FFA_Digestibility_C18_1_Cis_MAX Then
                BadInputs += "Rumen_FFA_Digestibility_C18_1_Cis = " & Value & " (Maximum Value = " & Rumen_FFA_Digestibility_C18_1_Cis_MAX & "), "
            Else
                _Rumen_FFA_Digestibility_C18_1_Cis = Value
            End If
        End Set
        Get
            Rumen_FFA_Digestibility_C18_1_Cis = _Rumen_FFA_Digestibility_C18_1_Cis
        End Get
    End Property

    ''' <summary>
    ''' Like every scalar here, a rejected value is not clamped to the nearest limit; the field
    ''' keeps its prior value and only BadInputs records the attempt.
    ''' </summary>
    Public Property Rumen_FFA_Digestibility_C18_2() As Single
        Set(ByVal Value As Single)
            If Value < Rumen_FFA_Digestibility_C18_2_MIN Then
                BadInputs += "Rumen_FFA_Digestibility_C18_2 = " & Value & " (Minimum Value = " & Rumen_FFA_Digestibility_C18_2_MIN & "), "
            ElseIf Value > Rumen_FFA_Digestibility_C18_2_MAX Then
                BadInputs += "Rumen_FFA_Digestibility_C18_2 = " & Value & " (Maximum Value = " & Rumen_FFA_Digestibility_C18_2_MAX & "), "
            Else
                _Rumen_FFA_Digestibility_C18_2 = Value
            End If
        End Set
        Get
            Rumen_FFA_Digestibility_C18_2 = _Rumen_FFA_Digestibility_C18_2
        End Get
    End Property

    Public Property Rumen_FFA_Digestibility_C18_3() As Single
        Set(ByVal Value As Single)
            If Value < Rumen_FFA_Digestibility_C18_3_MIN Then
                BadInputs += "Rumen_FFA_Digestibility_C18_3 = " & Value & " (Minimum Value = " & Rumen_FFA_Digestibility_C18_3_MIN & "), "
            ElseIf Value > Rumen_FFA_Digestibility_C18_3_MAX Then
                BadInputs += "Rumen_FFA_Digestibility_C18_3 = " & Value & " (Maximum Value = " & Rumen_FFA_Digestibility_C18_3_MAX & "), "
            Else
                _Rumen_FFA_Digestibility_C18_3 = Value
            End If
        End Set
        Get
            Rumen_FFA_Digestibility_C18_3 = _Rumen_FFA_Digestibility_C18_3
        End Get
    End Property

    ''' <summary>
    ''' Covers the fatty acids not listed individually above, with its own limits separate from the
    ''' named acids.
    ''' </summary>
    Public Property Rumen_FFA_Digestibility_Other() As Single
        Set(ByVal Value As Single)
            If Value < Rumen_FFA_Digestibility_Other_MIN Then
                BadInputs += "Rumen_FFA_Digestibility_Other = " & Value & " (Minimum Value = " & Rumen_FFA_Digestibility_Other_MIN & "), "
            ElseIf Value > Rumen_FFA_Digestibility_Other_MAX Then
                BadInputs += "Rumen_FFA_Digestibility_Other = " & Value & " (Maximum Value = " & Rumen_FFA_Digestibility_Other_MAX & "), "
            Else
                _Rumen_FFA_Digestibility_Other = Value
            End If
        End Set
        Get
            Rumen_FFA_Digestibility_Other = _Rumen_FFA_Digestibility_Other
        End Get
    End Property

    ''' <summary>
    ''' ID_Glycerol and ID_Pigment are checked separately from Glycerol_Rumen_kd and
    ''' Pigment_Rumen_kd, each against its own _MIN and _MAX members.
    ''' </summary>
    Public Property ID_Glycerol() As Single
        Set(ByVal Value As Single)
            If Value < ID_Glycerol_MIN Then
                BadInputs += "ID_Glycerol = " & Value & " (Minimum Value = " & ID_Glycerol_MIN & "), "
            ElseIf Value > ID_Glycerol_MAX Then
                BadInputs += "ID_Glycerol = " & Value & " (Maximum Value = " & ID_Glycerol_MAX & "), "
            Else
                _ID_Glycerol = Value
            End If
        End Set
        Get
            ID_Glycerol = _ID_Glycerol
        End Get
    End Property

    ''' <summary>
    ''' Last property in the region. Its messages join the same BadInputs list as all the others, so
    ''' one read of BadInputs after setting every input reports all rejections together.
    ''' </summary>
    Public Property ID_Pigment() As Single
        Set(ByVal Value As Single)
            If Value < ID_Pigment_MIN Then
                BadInputs += "ID_Pigment = " & Value & " (Minimum Value = " & ID_Pigment_MIN & "), "
            ElseIf Value > ID_Pigment_MAX Then
                BadInputs += "ID_Pigment = " & Value & " (Maximum Value = " & ID_Pigment_MAX & "), "
            Else
                _ID_Pigment = Value
            End If
        End Set
        Get
            ID_Pigment = _ID_Pigment
        End Get
    End Property

#End Region

End Class

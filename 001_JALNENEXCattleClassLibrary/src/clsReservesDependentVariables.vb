' Exposes the reserves inputs as properties whose setters range-check each value, and exposes the
' results as read-only properties over the fields that Evaluate fills. An out-of-range value is
' never stored. Instead, the setter appends a message to BadInputs naming the property, the value
' and the bound, and the field keeps its previous value. Setting Misc_Settings or calling
' Misc_Settings_Append runs Evaluate; a change through any other setter only takes effect at the
' next Evaluate call. Each table result is offered both as one element by index and as the whole
' array.
Partial Public Class clsReserves

    ''' <summary>
    ''' Not range-checked; Evaluate picks its formula set by matching this text against Cattle,
    ''' Sheep and Goat.
    ''' </summary>
    Property Species() As String
        Get
            Return _Species
        End Get
        Set(ByVal Value As String)
            _Species = Value
        End Set
    End Property
    Property BCS9() As Single
        Get
            Return _BCS9
        End Get
        Set(ByVal Value As Single)
            ' Example: setting -2 leaves _BCS9 unchanged and appends "BCS9 = -2 (Minimum Value =
            ' 0), " to BadInputs.
            If Value < BCS9_MIN Then
                BadInputs &= "BCS9 = " & Value & " (Minimum Value = " & BCS9_MIN & "), "
            ElseIf Value > BCS9_MAX Then
                BadInputs &= "BCS9 = " & Value & " (Maximum Value = " & BCS9_MAX & "), "
            Else : _BCS9 = Value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Same rule as BCS9: values from EBW_MIN to EBW_MAX inclusive are stored, and others are only
    ''' reported.
    ''' </summary>
    Property EBW() As Single
        Get
            Return _EBW
        End Get
        Set(ByVal Value As Single)
            If Value < EBW_MIN Then
                BadInputs &= "EBW = " & Value & " (Minimum Value = " & EBW_MIN & "), "
            ElseIf Value > EBW_MAX Then
                BadInputs &= "EBW = " & Value & " (Maximum Value = " & EBW_MAX & "), "
            Else : _EBW = Value
            End If
        End Set
    End Property
    ''' <summary>
    ''' The target is not compared with BCS9 here; Evaluate copes with a target above, below or
    ''' equal to the current score.
    ''' </summary>
    Property Target_BCS9() As Single
        Get
            Return _Target_BCS9
        End Get
        Set(ByVal Value As Single)
            If Value < Target_BCS9_MIN Then
                BadInputs &= "Target_BCS9 = " & Value & " (Minimum Value = " & Target_BCS9_MIN & "), "
            ElseIf Value > Target_BCS9_MAX Then
                BadInputs &= "Target_BCS9 = " & Value & " (Maximum Value = " & Target_BCS9_MAX & "), "
            Else : _Target_BCS9 = Value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Zero passes this check, and Evaluate then reports zero for every per-day result rather than
    ''' dividing by it.
    ''' </summary>
    Property DaysToReachTargetBCS() As Single
        Get
            Return _DaysToReachTargetBCS
        End Get
        Set(ByVal Value As Single)
            If Value < DaysToReachTargetBCS_MIN Then
                BadInputs &= "DaysToReachTargetBCS = " & Value & " (Minimum Value = " & DaysToReachTargetBCS_MIN & "), "
            ElseIf Value > DaysToReachTargetBCS_MAX Then
                BadInputs &= "DaysToReachTargetBCS = " & Value & " (Maximum Value = " & DaysToReachTargetBCS_MAX & "), "
            Else : _DaysToReachTargetBCS = Value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Zero passes this check too; Evaluate then sets both MP per-day results, and the amino-acid
    ''' results built on them, to zero.
    ''' </summary>
    Property NP_to_MP() As Single
        Get
            Return _NP_to_MP
        End Get
        Set(ByVal Value As Single)
            If Value < NP_to_MP_MIN Then
                BadInputs &= "NP_to_MP = " & Value & " (Minimum Value = " & NP_to_MP_MIN & "), "
            ElseIf Value > NP_to_MP_MAX Then
                BadInputs &= "NP_to_MP = " & Value & " (Maximum Value = " & NP_to_MP_MAX & "), "
            Else : _NP_to_MP = Value
            End If
        End Set
    End Property
    ''' <summary>
    ''' The getter returns the field array itself, so writing into the returned array changes the
    ''' stored inputs without any range check.
    ''' </summary>
    Property AA_Tissue() As Array
        Get
            AA_Tissue = _AA_Tissue
        End Get
        Set(ByVal Value As Array)
            ' Each element is checked on its own. A valid element is copied into the same index
            ' and an invalid one leaves that index as it was, so a partly bad array is partly
            ' applied. Only indexes 0 to 10 have a slot in _AA_Tissue.
            For i As Integer = 0 To Value.Length - 1
                Select Case Value(i)
                    Case Is < AA_Tissue_MIN
                        BadInputs &= "AA_Tissue(" & i & ") = " & Value(i) & " (Minimum Value = " & AA_Tissue_MIN & "), "
                    Case Is > AA_Tissue_MAX
                        BadInputs &= "AA_Tissue(" & i & ") = " & Value(i) & " (Maximum Value = " & AA_Tissue_MAX & "), "
                    Case Else : _AA_Tissue(i) = Value(i)
                End Select
            Next
        End Set
    End Property
    ''' <summary>
    ''' Indexed form used by the first constructor; AA must lie from 0 to 10, or the array access
    ''' throws IndexOutOfRangeException.
    ''' </summary>
    Property AA_Tissue(ByVal AA As Integer) As Single
        Get
            AA_Tissue = _AA_Tissue(AA)
        End Get
        Set(ByVal Value As Single)
            If Value < AA_Tissue_MIN Then
                BadInputs &= "AA_Tissue(" & AA & ") = " & Value & " (Minimum Value = " & AA_Tissue_MIN & "), "
            ElseIf Value > AA_Tissue_MAX Then
                BadInputs &= "AA_Tissue(" & AA & ") = " & Value & " (Maximum Value = " & AA_Tissue_MAX & "), "
            Else : _AA_Tissue(AA) = Value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Setting this reruns Evaluate at once, so the other inputs should already hold their intended
    ''' values. The constructors write _Misc_Settings directly and so do not evaluate.
    ''' </summary>
    Property Misc_Settings() As String
        Get
            Return _Misc_Settings
        End Get
        Set(ByVal Value As String)
            _Misc_Settings = Value
            Evaluate()
        End Set
    End Property
    Public Sub Misc_Settings_Append(ByVal value As String)
        ' Joins with a " | " separator; if _Misc_Settings is Nothing, VB string concatenation
        ' treats it as empty and the result starts with the separator.
        _Misc_Settings &= " | " & value
        Evaluate()
    End Sub
    ''' <summary>
    ''' Composition at the current score: fat and protein as proportions of EBW, their masses, and
    ''' an energy figure that counts both fat (9.4 per unit) and protein (5.7 per unit).
    ''' </summary>
    ReadOnly Property EB_Fat_Prop() As Single
        Get
            EB_Fat_Prop = _EB_Fat_Prop
        End Get
    End Property
    ReadOnly Property EB_Protein_Prop() As Single
        Get
            EB_Protein_Prop = _EB_Protein_Prop
        End Get
    End Property
    ReadOnly Property EB_Fat() As Single
        Get
            EB_Fat = _EB_Fat
        End Get
    End Property
    ReadOnly Property EB_Protein() As Single
        Get
            EB_Protein = _EB_Protein
        End Get
    End Property
    ReadOnly Property EB_Energy() As Single
        Get
            EB_Energy = _EB_Energy
        End Get
    End Property
    ''' <summary>
    ''' EBW scaled to the reference score. For cattle at BCS9 = 5 the divisor is 1.000002, so the
    ''' result equals EBW to within about two parts per million.
    ''' </summary>
    ReadOnly Property EBW_at_BCS5() As Single
        Get
            EBW_at_BCS5 = _EBW_at_BCS5
        End Get
    End Property
    ''' <summary>
    ''' The indexed getters read one table slot. X from 0 to 2 holds score plus X, X = 3 reads zero,
    ''' and other values throw IndexOutOfRangeException.
    ''' </summary>
    ReadOnly Property BCS_Gain_BCS9(ByVal X As Integer) As Single
        Get
            BCS_Gain_BCS9 = _BCS_Gain_BCS9(X)
        End Get
    End Property
    ReadOnly Property BCS_Gain_BCS5(ByVal X As Integer) As Single
        Get
            BCS_Gain_BCS5 = _BCS_Gain_BCS5(X)
        End Get
    End Property
    ReadOnly Property BCS_Gain_EBW(ByVal X As Integer) As Single
        Get
            BCS_Gain_EBW = _BCS_Gain_EBW(X)
        End Get
    End Property
    ReadOnly Property BCS_Gain_Fat_Prop(ByVal X As Integer) As Single
        Get
            BCS_Gain_Fat_Prop = _BCS_Gain_Fat_Prop(X)
        End Get
    End Property
    ReadOnly Property BCS_Gain_Protein_Prop(ByVal X As Integer) As Single
        Get
            BCS_Gain_Protein_Prop = _BCS_Gain_Protein_Prop(X)
        End Get
    End Property
    ReadOnly Property BCS_Gain_Fat(ByVal X As Integer) As Single
        Get
            BCS_Gain_Fat = _BCS_Gain_Fat(X)
        End Get
    End Property
    ReadOnly Property BCS_Gain_Protein(ByVal X As Integer) As Single
        Get
            BCS_Gain_Protein = _BCS_Gain_Protein(X)
        End Get
    End Property
    ReadOnly Property BCS_Gain_Energy(ByVal X As Integer) As Single
        Get
            BCS_Gain_Energy = _BCS_Gain_Energy(X)
        End Get
    End Property
    ''' <summary>
    ''' Gain-table differences are the step value minus the current value. EBW_Diff is the
    ''' exception: it is measured against EBW_at_BCS5 rather than EBW.
    ''' </summary>
    ReadOnly Property BCS_Gain_EBW_Diff(ByVal X As Integer) As Single
        Get
            BCS_Gain_EBW_Diff = _BCS_Gain_EBW_Diff(X)
        End Get
    End Property
    ReadOnly Property BCS_Gain_Fat_Prop_Diff(ByVal X As Integer) As Single
        Get
            BCS_Gain_Fat_Prop_Diff = _BCS_Gain_Fat_Prop_Diff(X)
        End Get
    End Property
    ReadOnly Property BCS_Gain_Protein_Prop_Diff(ByVal X As Integer) As Single
        Get
            BCS_Gain_Protein_Prop_Diff = _BCS_Gain_Protein_Prop_Diff(X)
        End Get
    End Property
    ReadOnly Property BCS_Gain_Fat_Diff(ByVal X As Integer) As Single
        Get
            BCS_Gain_Fat_Diff = _BCS_Gain_Fat_Diff(X)
        End Get
    End Property
    ReadOnly Property BCS_Gain_Protein_Diff(ByVal X As Integer) As Single
        Get
            BCS_Gain_Protein_Diff = _BCS_Gain_Protein_Diff(X)
        End Get
    End Property
    ReadOnly Property BCS_Gain_Energy_Diff(ByVal X As Integer) As Single
        Get
            BCS_Gain_Energy_Diff = _BCS_Gain_Energy_Diff(X)
        End Get
    End Property
    ''' <summary>
    ''' In the loss tables, slot X holds score minus X. The order of the Diff values depends on
    ''' species: cattle store current minus step, while sheep and goat store step minus current.
    ''' </summary>
    ReadOnly Property BCS_Loss_BCS9(ByVal X As Integer) As Single
        Get
            BCS_Loss_BCS9 = _BCS_Loss_BCS9(X)
        End Get
    End Property
    ReadOnly Property BCS_Loss_BCS5(ByVal X As Integer) As Single
        Get
            BCS_Loss_BCS5 = _BCS_Loss_BCS5(X)
        End Get
    End Property
    ReadOnly Property BCS_Loss_EBW(ByVal X As Integer) As Single
        Get
            BCS_Loss_EBW = _BCS_Loss_EBW(X)
        End Get
    End Property
    ReadOnly Property BCS_Loss_Fat_Prop(ByVal X As Integer) As Single
        Get
            BCS_Loss_Fat_Prop = _BCS_Loss_Fat_Prop(X)
        End Get
    End Property
    ReadOnly Property BCS_Loss_Protein_Prop(ByVal X As Integer) As Single
        Get
            BCS_Loss_Protein_Prop = _BCS_Loss_Protein_Prop(X)
        End Get
    End Property
    ReadOnly Property BCS_Loss_Fat(ByVal X As Integer) As Single
        Get
            BCS_Loss_Fat = _BCS_Loss_Fat(X)
        End Get
    End Property
    ReadOnly Property BCS_Loss_Protein(ByVal X As Integer) As Single
        Get
            BCS_Loss_Protein = _BCS_Loss_Protein(X)
        End Get
    End Property
    ReadOnly Property BCS_Loss_Energy(ByVal X As Integer) As Single
        Get
            BCS_Loss_Energy = _BCS_Loss_Energy(X)
        End Get
    End Property
    ReadOnly Property BCS_Loss_EBW_Diff(ByVal X As Integer) As Single
        Get
            BCS_Loss_EBW_Diff = _BCS_Loss_EBW_Diff(X)
        End Get
    End Property
    ReadOnly Property BCS_Loss_Fat_Prop_Diff(ByVal X As Integer) As Single
        Get
            BCS_Loss_Fat_Prop_Diff = _BCS_Loss_Fat_Prop_Diff(X)
        End Get
    End Property
    ReadOnly Property BCS_Loss_Protein_Prop_Diff(ByVal X As Integer) As Single
        Get
            BCS_Loss_Protein_Prop_Diff = _BCS_Loss_Protein_Prop_Diff(X)
        End Get
    End Property
    ReadOnly Property BCS_Loss_Fat_Diff(ByVal X As Integer) As Single
        Get
            BCS_Loss_Fat_Diff = _BCS_Loss_Fat_Diff(X)
        End Get
    End Property
    ReadOnly Property BCS_Loss_Protein_Diff(ByVal X As Integer) As Single
        Get
            BCS_Loss_Protein_Diff = _BCS_Loss_Protein_Diff(X)
        End Get
    End Property
    ReadOnly Property BCS_Loss_Energy_Diff(ByVal X As Integer) As Single
        Get
            BCS_Loss_Energy_Diff = _BCS_Loss_Energy_Diff(X)
        End Get
    End Property
    ''' <summary>
    ''' The array forms return the live result arrays. Their contents change on every Evaluate, and
    ''' any edits a caller makes are overwritten at the next one.
    ''' </summary>
    ReadOnly Property BCS_Gain_BCS9() As Array
        Get
            BCS_Gain_BCS9 = _BCS_Gain_BCS9
        End Get
    End Property
    ReadOnly Property BCS_Gain_BCS5() As Array
        Get
            BCS_Gain_BCS5 = _BCS_Gain_BCS5
        End Get
    End Property
    ReadOnly Property BCS_Gain_EBW() As Array
        Get
            BCS_Gain_EBW = _BCS_Gain_EBW
        End Get
    End Property
    ReadOnly Property BCS_Gain_Fat_Prop() As Array
        Get
            BCS_Gain_Fat_Prop = _BCS_Gain_Fat_Prop
        End Get
    End Property
    ReadOnly Property BCS_Gain_Protein_Prop() As Array
        Get
            BCS_Gain_Protein_Prop = _BCS_Gain_Protein_Prop
        End Get
    End Property
    ReadOnly Property BCS_Gain_Fat() As Array
        Get
            BCS_Gain_Fat = _BCS_Gain_Fat
        End Get
    End Property
    ReadOnly Property BCS_Gain_Protein() As Array
        Get
            BCS_Gain_Protein = _BCS_Gain_Protein
        End Get
    End Property
    ReadOnly Property BCS_Gain_Energy() As Array
        Get
            BCS_Gain_Energy = _BCS_Gain_Energy
        End Get
    End Property
    ReadOnly Property BCS_Gain_EBW_Diff() As Array
        Get
            BCS_Gain_EBW_Diff = _BCS_Gain_EBW_Diff
        End Get
    End Property
    ReadOnly Property BCS_Gain_Fat_Prop_Diff() As Array
        Get
            BCS_Gain_Fat_Prop_Diff = _BCS_Gain_Fat_Prop_Diff
        End Get
    End Property
    ReadOnly Property BCS_Gain_Protein_Prop_Diff() As Array
        Get
            BCS_Gain_Protein_Prop_Diff = _BCS_Gain_Protein_Prop_Diff
        End Get
    End Property
    ReadOnly Property BCS_Gain_Fat_Diff() As Array
        Get
            BCS_Gain_Fat_Diff = _BCS_Gain_Fat_Diff
        End Get
    End Property
    ReadOnly Property BCS_Gain_Protein_Diff() As Array
        Get
            BCS_Gain_Protein_Diff = _BCS_Gain_Protein_Diff
        End Get
    End Property
    ReadOnly Property BCS_Gain_Energy_Diff() As Array
        Get
            BCS_Gain_Energy_Diff = _BCS_Gain_Energy_Diff
        End Get
    End Property
    ''' <summary>
    ''' Same live-array behaviour for the loss tables.
    ''' </summary>
    ReadOnly Property BCS_Loss_BCS9() As Array
        Get
            BCS_Loss_BCS9 = _BCS_Loss_BCS9
        End Get
    End Property
    ReadOnly Property BCS_Loss_BCS5() As Array
        Get
            BCS_Loss_BCS5 = _BCS_Loss_BCS5
        End Get
    End Property
    ReadOnly Property BCS_Loss_EBW() As Array
        Get
            BCS_Loss_EBW = _BCS_Loss_EBW
        End Get
    End Property
    ReadOnly Property BCS_Loss_Fat_Prop() As Array
        Get
            BCS_Loss_Fat_Prop = _BCS_Loss_Fat_Prop
        End Get
    End Property
    ReadOnly Property BCS_Loss_Protein_Prop() As Array
        Get
            BCS_Loss_Protein_Prop = _BCS_Loss_Protein_Prop
        End Get
    End Property
    ReadOnly Property BCS_Loss_Fat() As Array
        Get
            BCS_Loss_Fat = _BCS_Loss_Fat
        End Get
    End Property
    ReadOnly Property BCS_Loss_Protein() As Array
        Get
            BCS_Loss_Protein = _BCS_Loss_Protein
        End Get
    End Property
    ReadOnly Property BCS_Loss_Energy() As Array
        Get
            BCS_Loss_Energy = _BCS_Loss_Energy
        End Get
    End Property
    ReadOnly Property BCS_Loss_EBW_Diff() As Array
        Get
            BCS_Loss_EBW_Diff = _BCS_Loss_EBW_Diff
        End Get
    End Property
    ReadOnly Property BCS_Loss_Fat_Prop_Diff() As Array
        Get
            BCS_Loss_Fat_Prop_Diff = _BCS_Loss_Fat_Prop_Diff
        End Get
    End Property
    ReadOnly Property BCS_Loss_Protein_Prop_Diff() As Array
        Get
            BCS_Loss_Protein_Prop_Diff = _BCS_Loss_Protein_Prop_Diff
        End Get
    End Property
    ReadOnly Property BCS_Loss_Fat_Diff() As Array
        Get
            BCS_Loss_Fat_Diff = _BCS_Loss_Fat_Diff
        End Get
    End Property
    ReadOnly Property BCS_Loss_Protein_Diff() As Array
        Get
            BCS_Loss_Protein_Diff = _BCS_Loss_Protein_Diff
        End Get
    End Property
    ReadOnly Property BCS_Loss_Energy_Diff() As Array
        Get
            BCS_Loss_Energy_Diff = _BCS_Loss_Energy_Diff
        End Get
    End Property
    ''' <summary>
    ''' Positive when the target is above the current score, negative when below, zero when equal.
    ''' </summary>
    ReadOnly Property BCS9_Diff() As Single
        Get
            BCS9_Diff = _BCS9_Diff
        End Get
    End Property
    ''' <summary>
    ''' The gain target is BCS9 plus the absolute gap, and it is computed even when the real target
    ''' is lower. For example, BCS9 5 with target 3 gives a gain target of 7.
    ''' </summary>
    ReadOnly Property Target_BCS9_Gain() As Single
        Get
            Target_BCS9_Gain = _Target_BCS9_Gain
        End Get
    End Property
    ''' <summary>
    ''' Half-scale form (score - 1) / 2 + 1, so a gain target of 7 gives 4.
    ''' </summary>
    ReadOnly Property Target_BCS5_Gain() As Single
        Get
            Target_BCS5_Gain = _Target_BCS5_Gain
        End Get
    End Property
    ReadOnly Property Target_BCS_Gain_EBW() As Single
        Get
            Target_BCS_Gain_EBW = _Target_BCS_Gain_EBW
        End Get
    End Property
    ReadOnly Property Target_BCS_Gain_Fat_Prop() As Single
        Get
            Target_BCS_Gain_Fat_Prop = _Target_BCS_Gain_Fat_Prop
        End Get
    End Property
    ReadOnly Property Target_BCS_Gain_Protein_Prop() As Single
        Get
            Target_BCS_Gain_Protein_Prop = _Target_BCS_Gain_Protein_Prop
        End Get
    End Property
    ReadOnly Property Target_BCS_Gain_Fat() As Single
        Get
            Target_BCS_Gain_Fat = _Target_BCS_Gain_Fat
        End Get
    End Property
    ReadOnly Property Target_BCS_Gain_Protein() As Single
        Get
            Target_BCS_Gain_Protein = _Target_BCS_Gain_Protein
        End Get
    End Property
    ''' <summary>
    ''' Counts fat only, as 9.4 times the fat mass, unlike EB_Energy, which also has a protein term.
    ''' </summary>
    ReadOnly Property Target_BCS_Gain_Energy() As Single
        Get
            Target_BCS_Gain_Energy = _Target_BCS_Gain_Energy
        End Get
    End Property
    ReadOnly Property Target_BCS_Gain_EBW_Diff() As Single
        Get
            Target_BCS_Gain_EBW_Diff = _Target_BCS_Gain_EBW_Diff
        End Get
    End Property
    ReadOnly Property Target_BCS_Gain_Fat_Prop_Diff() As Single
        Get
            Target_BCS_Gain_Fat_Prop_Diff = _Target_BCS_Gain_Fat_Prop_Diff
        End Get
    End Property
    ReadOnly Property Target_BCS_Gain_Protein_Prop_Diff() As Single
        Get
            Target_BCS_Gain_Protein_Prop_Diff = _Target_BCS_Gain_Protein_Prop_Diff
        End Get
    End Property
    ReadOnly Property Target_BCS_Gain_Fat_Diff() As Single
        Get
            Target_BCS_Gain_Fat_Diff = _Target_BCS_Gain_Fat_Diff
        End Get
    End Property
    ReadOnly Property Target_BCS_Gain_Protein_Diff() As Single
        Get
            Target_BCS_Gain_Protein_Diff = _Target_BCS_Gain_Protein_Diff
        End Get
    End Property
    ''' <summary>
    ''' Measured against 9.4 times EB_Fat, the fat-only energy of the current state, so the protein
    ''' part of EB_Energy plays no role.
    ''' </summary>
    ReadOnly Property Target_BCS_Gain_Energy_Diff() As Single
        Get
            Target_BCS_Gain_Energy_Diff = _Target_BCS_Gain_Energy_Diff
        End Get
    End Property
    ''' <summary>
    ''' Per-day gain results are the totals divided by DaysToReachTargetBCS; with days of zero or
    ''' less, all of them are zero.
    ''' </summary>
    ReadOnly Property Target_BCS_Gain_EBW_Diff_PerDay() As Single
        Get
            Target_BCS_Gain_EBW_Diff_PerDay = _Target_BCS_Gain_EBW_Diff_PerDay
        End Get
    End Property
    ReadOnly Property Target_BCS_Gain_Fat_Prop_Diff_PerDay() As Single
        Get
            Target_BCS_Gain_Fat_Prop_Diff_PerDay = _Target_BCS_Gain_Fat_Prop_Diff_PerDay
        End Get
    End Property
    ReadOnly Property Target_BCS_Gain_Protein_Prop_Diff_PerDay() As Single
        Get
            Target_BCS_Gain_Protein_Prop_Diff_PerDay = _Target_BCS_Gain_Protein_Prop_Diff_PerDay
        End Get
    End Property
    ReadOnly Property Target_BCS_Gain_Fat_Diff_PerDay() As Single
        Get
            Target_BCS_Gain_Fat_Diff_PerDay = _Target_BCS_Gain_Fat_Diff_PerDay
        End Get
    End Property
    ReadOnly Property Target_BCS_Gain_Protein_Diff_PerDay() As Single
        Get
            Target_BCS_Gain_Protein_Diff_PerDay = _Target_BCS_Gain_Protein_Diff_PerDay
        End Get
    End Property
    ReadOnly Property Target_BCS_Gain_Energy_Diff_PerDay() As Single
        Get
            Target_BCS_Gain_Energy_Diff_PerDay = _Target_BCS_Gain_Energy_Diff_PerDay
        End Get
    End Property
    ''' <summary>
    ''' Nonzero only when Target_BCS9 exceeds BCS9 and NP_to_MP is positive; it equals the protein
    ''' difference per day times 1000, divided by NP_to_MP.
    ''' </summary>
    ReadOnly Property Target_BCS_Gain_MP_Diff_PerDay() As Single
        Get
            Target_BCS_Gain_MP_Diff_PerDay = _Target_BCS_Gain_MP_Diff_PerDay
        End Get
    End Property
    ''' <summary>
    ''' For each index, AA_Tissue times Target_BCS_Gain_MP_Diff_PerDay, so it is zero whenever that
    ''' MP figure is zero.
    ''' </summary>
    ReadOnly Property Target_BCS_Gain_Abs_AA(ByVal X As Integer) As Single
        Get
            Target_BCS_Gain_Abs_AA = _Target_BCS_Gain_Abs_AA(X)
        End Get
    End Property
    ReadOnly Property Target_BCS_Gain_Abs_AA() As Array
        Get
            Target_BCS_Gain_Abs_AA = _Target_BCS_Gain_Abs_AA
        End Get
    End Property
    ''' <summary>
    ''' The loss target mirrors the gain target below the current score. For example, BCS9 5 with
    ''' target 7 still gives a loss target of 3.
    ''' </summary>
    ReadOnly Property Target_BCS9_Loss() As Single
        Get
            Target_BCS9_Loss = _Target_BCS9_Loss
        End Get
    End Property
    ReadOnly Property Target_BCS5_Loss() As Single
        Get
            Target_BCS5_Loss = _Target_BCS5_Loss
        End Get
    End Property
    ReadOnly Property Target_BCS_Loss_EBW() As Single
        Get
            Target_BCS_Loss_EBW = _Target_BCS_Loss_EBW
        End Get
    End Property
    ReadOnly Property Target_BCS_Loss_Fat_Prop() As Single
        Get
            Target_BCS_Loss_Fat_Prop = _Target_BCS_Loss_Fat_Prop
        End Get
    End Property
    ReadOnly Property Target_BCS_Loss_Protein_Prop() As Single
        Get
            Target_BCS_Loss_Protein_Prop = _Target_BCS_Loss_Protein_Prop
        End Get
    End Property
    ReadOnly Property Target_BCS_Loss_Fat() As Single
        Get
            Target_BCS_Loss_Fat = _Target_BCS_Loss_Fat
        End Get
    End Property
    ReadOnly Property Target_BCS_Loss_Protein() As Single
        Get
            Target_BCS_Loss_Protein = _Target_BCS_Loss_Protein
        End Get
    End Property
    ReadOnly Property Target_BCS_Loss_Energy() As Single
        Get
            Target_BCS_Loss_Energy = _Target_BCS_Loss_Energy
        End Get
    End Property
    ''' <summary>
    ''' For cattle these are current minus target; for sheep and goat they are target minus current.
    ''' </summary>
    ReadOnly Property Target_BCS_Loss_EBW_Diff() As Single
        Get
            Target_BCS_Loss_EBW_Diff = _Target_BCS_Loss_EBW_Diff
        End Get
    End Property
    ReadOnly Property Target_BCS_Loss_Fat_Prop_Diff() As Single
        Get
            Target_BCS_Loss_Fat_Prop_Diff = _Target_BCS_Loss_Fat_Prop_Diff
        End Get
    End Property
    ReadOnly Property Target_BCS_Loss_Protein_Prop_Diff() As Single
        Get
            Target_BCS_Loss_Protein_Prop_Diff = _Target_BCS_Loss_Protein_Prop_Diff
        End Get
    End Property
    ReadOnly Property Target_BCS_Loss_Fat_Diff() As Single
        Get
            Target_BCS_Loss_Fat_Diff = _Target_BCS_Loss_Fat_Diff
        End Get
    End Property
    ReadOnly Property Target_BCS_Loss_Protein_Diff() As Single
        Get
            Target_BCS_Loss_Protein_Diff = _Target_BCS_Loss_Protein_Diff
        End Get
    End Property
    ReadOnly Property Target_BCS_Loss_Energy_Diff() As Single
        Get
            Target_BCS_Loss_Energy_Diff = _Target_BCS_Loss_Energy_Diff
        End Get
    End Property
    ''' <summary>
    ''' Per-day loss results divide those differences by DaysToReachTargetBCS and keep their sign;
    ''' days of zero or less give zeros.
    ''' </summary>
    ReadOnly Property Target_BCS_Loss_EBW_Diff_PerDay() As Single
        Get
            Target_BCS_Loss_EBW_Diff_PerDay = _Target_BCS_Loss_EBW_Diff_PerDay
        End Get
    End Property
    ReadOnly Property Target_BCS_Loss_Fat_Prop_Diff_PerDay() As Single
        Get
            Target_BCS_Loss_Fat_Prop_Diff_PerDay = _Target_BCS_Loss_Fat_Prop_Diff_PerDay
        End Get
    End Property
    ReadOnly Property Target_BCS_Loss_Protein_Prop_Diff_PerDay() As Single
        Get
            Target_BCS_Loss_Protein_Prop_Diff_PerDay = _Target_BCS_Loss_Protein_Prop_Diff_PerDay
        End Get
    End Property
    ReadOnly Property Target_BCS_Loss_Fat_Diff_PerDay() As Single
        Get
            Target_BCS_Loss_Fat_Diff_PerDay = _Target_BCS_Loss_Fat_Diff_PerDay
        End Get
    End Property
    ReadOnly Property Target_BCS_Loss_Protein_Diff_PerDay() As Single
        Get
            Target_BCS_Loss_Protein_Diff_PerDay = _Target_BCS_Loss_Protein_Diff_PerDay
        End Get
    End Property
    ReadOnly Property Target_BCS_Loss_Energy_Diff_PerDay() As Single
        Get
            Target_BCS_Loss_Energy_Diff_PerDay = _Target_BCS_Loss_Energy_Diff_PerDay
        End Get
    End Property
    ''' <summary>
    ''' Nonzero only when Target_BCS9 is below BCS9 and NP_to_MP is positive. Evaluate takes the
    ''' absolute value, so it is never negative for any species.
    ''' </summary>
    ReadOnly Property Target_BCS_Loss_MP_Diff_PerDay() As Single
        Get
            Target_BCS_Loss_MP_Diff_PerDay = _Target_BCS_Loss_MP_Diff_PerDay
        End Get
    End Property
    ''' <summary>
    ''' AA_Tissue times Target_BCS_Loss_MP_Diff_PerDay, which is non-negative when AA_Tissue holds
    ''' non-negative values.
    ''' </summary>
    ReadOnly Property Target_BCS_Loss_Rel_AA(ByVal X As Integer) As Single
        Get
            Target_BCS_Loss_Rel_AA = _Target_BCS_Loss_Rel_AA(X)
        End Get
    End Property
    ReadOnly Property Target_BCS_Loss_Rel_AA() As Array
        Get
            Target_BCS_Loss_Rel_AA = _Target_BCS_Loss_Rel_AA
        End Get
    End Property


End Class

' Builds a reserves object, refreshes its inputs, computes body composition and condition-change
' figures, and exports them. The first constructor stores inputs through the range-checking
' setters and then turns BadInputs into one prefixed line. The copy constructor and Update write
' the fields directly. None of these calls Evaluate, so the results stay at defaults or at earlier
' values until Evaluate runs, either directly or through the Misc_Settings setter. Evaluate
' chooses formulas by species and fills the current composition, the three-step gain and loss
' tables, and the target gain and loss figures, which Export copies into a dictionary.
Partial Public Class clsReserves

    ''' <summary>
    ''' Inputs go through the validating properties, so an out-of-range argument leaves its field at
    ''' zero and adds a message to BadInputs; no results are computed here.
    ''' </summary>
    Public Sub New(ByVal Species As String, ByVal BCS9 As Single, ByVal EBW As Single, ByVal Target_BCS9 As Single, ByVal DaysToReachTargetBCS As Single, ByVal NP_to_MP As Single, ByVal AA_Tissue() As Single, ByVal Misc_Settings As String)
        'needed to refresh the bad_inputs collector
        BadInputs = ""

        Me.Species = Species
        Me.BCS9 = BCS9
        Me.EBW = EBW
        Me.Target_BCS9 = Target_BCS9
        Me.DaysToReachTargetBCS = DaysToReachTargetBCS
        Me.NP_to_MP = NP_to_MP
        ' Copies through the indexed property, so each amino-acid value is range-checked on its
        ' own; the argument may have at most 11 elements.
        For i As Integer = 0 To AA_Tissue.Length - 1
            Me.AA_Tissue(i) = AA_Tissue(i)
            Me.AA_Tissue(i) = AA_Tissue(i)
        Next
        ' Writing the field skips the Evaluate call that the Misc_Settings setter would make.
        _Misc_Settings = Misc_Settings

        ' Example: one rejected input leaves "BCS9 = -1 (Minimum Value = 0), ". After the prefix
        ' is added, Left drops the last two characters (the comma and space) and a line break is
        ' appended.
        If Not BadInputs = "" Then
            BadInputs = "Incorrect Reserves Inputs:  " & BadInputs
            BadInputs = Microsoft.VisualBasic.Left(BadInputs, BadInputs.Length - 2) & vbCrLf
        End If
    End Sub

    ''' <summary>
    ''' Copies only the inputs of another object, reading its properties and writing the fields
    ''' directly, so no range check applies. The copy's results stay at zero until Evaluate runs on
    ''' it.
    ''' </summary>
    Public Sub New(ByVal ExistingReserves As clsReserves)
        'needed to refresh the bad_inputs collector
        BadInputs = ""

        With ExistingReserves
            _Species = .Species
            _BCS9 = .BCS9
            _EBW = .EBW
            _Target_BCS9 = .Target_BCS9
            _DaysToReachTargetBCS = .DaysToReachTargetBCS
            _NP_to_MP = .NP_to_MP
            ' Values are copied one by one into this object's own _AA_Tissue array, so later
            ' changes to either object's amino-acid inputs do not reach the other.
            For i As Integer = 0 To .AA_Tissue.Length - 1
                _AA_Tissue(i) = .AA_Tissue(i)
                _AA_Tissue(i) = .AA_Tissue(i)
            Next
            _Misc_Settings = .Misc_Settings
        End With

        If Not BadInputs = "" Then
            BadInputs = "Incorrect Reserves Inputs:  " & BadInputs
            BadInputs = Microsoft.VisualBasic.Left(BadInputs, BadInputs.Length - 2) & vbCrLf
        End If
    End Sub

    ''' <summary>
    ''' Overwrites every input except Misc_Settings directly in the fields, with no range check and
    ''' no Evaluate call, so callers must run Evaluate afterwards to refresh the results.
    ''' </summary>
    Public Sub Update(ByVal Species As String, ByVal BCS9 As Single, ByVal EBW As Single, ByVal Target_BCS9 As Single, ByVal DaysToReachTargetBCS As Single, ByVal NP_to_MP As Single, ByVal AA_Tissue() As Single)

        'needed to refresh the bad_inputs collector
        BadInputs = ""

        _Species = Species
        _BCS9 = BCS9
        _EBW = EBW
        _Target_BCS9 = Target_BCS9
        _DaysToReachTargetBCS = DaysToReachTargetBCS
        _NP_to_MP = NP_to_MP
        ' Copies values into the existing 11-slot array; a longer source makes Array.Copy throw
        ' ArgumentException, and a shorter one leaves the remaining slots unchanged.
        Array.Copy(AA_Tissue, _AA_Tissue, AA_Tissue.Length)

        If Not BadInputs = "" Then
            BadInputs = "Incorrect Reserves Inputs:  " & BadInputs
            BadInputs = Microsoft.VisualBasic.Left(BadInputs, BadInputs.Length - 2) & vbCrLf
        End If
    End Sub

    ''' <summary>
    ''' Recomputes the results from the underscore input fields only. A rejected input therefore
    ''' means Evaluate uses the previous or default value of that field.
    ''' </summary>
    Public Sub Evaluate()

        ' Each of the three species branches runs the same steps in the same order: current
        ' composition, the 0 to 2 step tables, the target gain, then the target loss.
        Select Case _Species
            Case "Cattle"

                'Calculations at Composition of Empty BW---------------------------------------------------------------------------
                _EB_Fat_Prop = 0.037683 * _BCS9
                ' Worked cattle example with BCS9 = 5 and EBW = 400: fat proportion 0.188415,
                ' protein proportion 0.167505, fat 75.366, protein 67.002, and energy 9.4 times
                ' 75.366 plus 5.7 times 67.002, about 1090.35.
                _EB_Protein_Prop = 0.200886 - 0.0066762 * _BCS9
                _EB_Fat = _EBW * _EB_Fat_Prop
                _EB_Protein = _EBW * _EB_Protein_Prop
                _EB_Energy = 9.4 * _EB_Fat + 5.7 * _EB_Protein
                ' Divides by the cattle score factor 0.657167 + 0.068567 times BCS9. The factor is
                ' 1.000002 at BCS9 = 5 and 1.137136 at BCS9 = 7, where EBW = 400 gives about
                ' 351.76.
                _EBW_at_BCS5 = _EBW / (0.657167 + _BCS9 * 0.068567)


                ' Steps 0, 1 and 2 fill slots 0 to 2 of each table. At step 0 both tables describe
                ' the current score, so the fat and protein differences there are zero.
                For i As Integer = 0 To 2
                    'Gain Scenarios------------------------------------------------------------------------------
                    _BCS_Gain_BCS9(i) = _BCS9 + i
                    ' Half-scale score: BCS9 values 5, 6 and 7 give 3, 3.5 and 4.
                    _BCS_Gain_BCS5(i) = (_BCS_Gain_BCS9(i) - 1) / 2 + 1
                    ' Scales the reference EBW back up by the factor at the step's score, so step
                    ' 0 returns _EBW itself.
                    _BCS_Gain_EBW(i) = _EBW_at_BCS5 * (0.657167 + _BCS_Gain_BCS9(i) * 0.068567)
                    _BCS_Gain_Fat_Prop(i) = 0.037683 * _BCS_Gain_BCS9(i)
                    _BCS_Gain_Protein_Prop(i) = 0.200886 - 0.0066762 * _BCS_Gain_BCS9(i)
                    _BCS_Gain_Fat(i) = _BCS_Gain_EBW(i) * _BCS_Gain_Fat_Prop(i)
                    _BCS_Gain_Protein(i) = _BCS_Gain_EBW(i) * _BCS_Gain_Protein_Prop(i)
                    ' Step energy counts fat only, and the energy difference below subtracts the
                    ' matching fat-only energy of the current state.
                    _BCS_Gain_Energy(i) = 9.4 * _BCS_Gain_Fat(i)
                    ' Measured from _EBW_at_BCS5 rather than _EBW, so even slot 0 is nonzero
                    ' unless the score factor is exactly 1.
                    _BCS_Gain_EBW_Diff(i) = _BCS_Gain_EBW(i) - _EBW_at_BCS5
                    _BCS_Gain_Fat_Prop_Diff(i) = _BCS_Gain_Fat_Prop(i) - _EB_Fat_Prop
                    _BCS_Gain_Protein_Prop_Diff(i) = _BCS_Gain_Protein_Prop(i) - _EB_Protein_Prop
                    _BCS_Gain_Fat_Diff(i) = _BCS_Gain_Fat(i) - _EB_Fat
                    _BCS_Gain_Protein_Diff(i) = _BCS_Gain_Protein(i) - _EB_Protein
                    _BCS_Gain_Energy_Diff(i) = _BCS_Gain_Energy(i) - 9.4 * _EB_Fat

                    'Loss Scenarios-----------------------------------------------------------------------------------
                    _BCS_Loss_BCS9(i) = _BCS9 - i
                    _BCS_Loss_BCS5(i) = (_BCS_Loss_BCS9(i) - 1) / 2 + 1
                    _BCS_Loss_EBW(i) = _EBW_at_BCS5 * (0.657167 + _BCS_Loss_BCS9(i) * 0.068567)
                    _BCS_Loss_Fat_Prop(i) = 0.037683 * _BCS_Loss_BCS9(i)
                    _BCS_Loss_Protein_Prop(i) = 0.200886 - 0.0066762 * _BCS_Loss_BCS9(i)
                    _BCS_Loss_Fat(i) = _BCS_Loss_EBW(i) * _BCS_Loss_Fat_Prop(i)
                    _BCS_Loss_Protein(i) = _BCS_Loss_EBW(i) * _BCS_Loss_Protein_Prop(i)
                    _BCS_Loss_Energy(i) = 9.4 * _BCS_Loss_Fat(i)
                    ' Cattle loss differences are current minus step, so they are positive when
                    ' the score drops.
                    _BCS_Loss_EBW_Diff(i) = _EBW_at_BCS5 - _BCS_Loss_EBW(i)
                    _BCS_Loss_Fat_Prop_Diff(i) = _EB_Fat_Prop - _BCS_Loss_Fat_Prop(i)
                    _BCS_Loss_Protein_Prop_Diff(i) = _EB_Protein_Prop - _BCS_Loss_Protein_Prop(i)
                    ' Example with BCS9 = 5 and EBW = 400: step 1 (score 4) has EBW 399.9992 times
                    ' 0.931435, about 372.57, and fat 0.150732 times that, about 56.16. Against
                    ' 75.366, the fat difference is near 19.21.
                    _BCS_Loss_Fat_Diff(i) = _EB_Fat - _BCS_Loss_Fat(i)
                    _BCS_Loss_Protein_Diff(i) = _EB_Protein - _BCS_Loss_Protein(i)
                    _BCS_Loss_Energy_Diff(i) = 9.4 * _EB_Fat - _BCS_Loss_Energy(i)
                Next


                'Reserve Estimations------------------------------------------------------------------------------
                _BCS9_Diff = _Target_BCS9 - _BCS9

                'Gain Scenario
                _Target_BCS9_Gain = _BCS9 + Math.Abs(_BCS9_Diff)
                ' The gain target is the current score plus the absolute gap, wherever the real
                ' target lies. For example, BCS9 5 with target 3 gives 7, and on the half scale (7
                ' - 1) / 2 + 1 = 4.
                _Target_BCS5_Gain = (_Target_BCS9_Gain - 1) / 2 + 1
                _Target_BCS_Gain_EBW = _EBW_at_BCS5 * (0.657167 + _Target_BCS9_Gain * 0.068567)
                _Target_BCS_Gain_Fat_Prop = 0.037683 * _Target_BCS9_Gain
                _Target_BCS_Gain_Protein_Prop = 0.200886 - 0.0066762 * _Target_BCS9_Gain
                _Target_BCS_Gain_Fat = _Target_BCS_Gain_EBW * _Target_BCS_Gain_Fat_Prop
                _Target_BCS_Gain_Protein = _Target_BCS_Gain_EBW * _Target_BCS_Gain_Protein_Prop
                _Target_BCS_Gain_Energy = 9.4 * _Target_BCS_Gain_Fat
                _Target_BCS_Gain_EBW_Diff = _Target_BCS_Gain_EBW - _EBW_at_BCS5
                _Target_BCS_Gain_Fat_Prop_Diff = _Target_BCS_Gain_Fat_Prop - _EB_Fat_Prop
                _Target_BCS_Gain_Protein_Prop_Diff = _Target_BCS_Gain_Protein_Prop - _EB_Protein_Prop
                _Target_BCS_Gain_Fat_Diff = _Target_BCS_Gain_Fat - _EB_Fat
                _Target_BCS_Gain_Protein_Diff = _Target_BCS_Gain_Protein - _EB_Protein
                ' Same fat-only energy difference as in the step tables.
                _Target_BCS_Gain_Energy_Diff = _Target_BCS_Gain_Energy - 9.4 * _EB_Fat

                ' With zero or negative days, the division is skipped and each per-day gain result
                ' is zero, but the totals above are kept.
                If _DaysToReachTargetBCS > 0 Then
                    _Target_BCS_Gain_EBW_Diff_PerDay = _Target_BCS_Gain_EBW_Diff / _DaysToReachTargetBCS
                    _Target_BCS_Gain_Fat_Prop_Diff_PerDay = _Target_BCS_Gain_Fat_Prop_Diff / _DaysToReachTargetBCS
                    _Target_BCS_Gain_Protein_Prop_Diff_PerDay = _Target_BCS_Gain_Protein_Prop_Diff / _DaysToReachTargetBCS
                    _Target_BCS_Gain_Fat_Diff_PerDay = _Target_BCS_Gain_Fat_Diff / _DaysToReachTargetBCS
                    _Target_BCS_Gain_Protein_Diff_PerDay = _Target_BCS_Gain_Protein_Diff / _DaysToReachTargetBCS
                    _Target_BCS_Gain_Energy_Diff_PerDay = _Target_BCS_Gain_Energy_Diff / _DaysToReachTargetBCS
                Else
                    _Target_BCS_Gain_EBW_Diff_PerDay = 0
                    _Target_BCS_Gain_Fat_Prop_Diff_PerDay = 0
                    _Target_BCS_Gain_Protein_Prop_Diff_PerDay = 0
                    _Target_BCS_Gain_Fat_Diff_PerDay = 0
                    _Target_BCS_Gain_Protein_Diff_PerDay = 0
                    _Target_BCS_Gain_Energy_Diff_PerDay = 0
                End If
                ' The gain MP figure is set only when the target really lies above the current
                ' score. Example: a protein difference of 0.1 per day with NP_to_MP 0.5 gives 0.1
                ' times 1000 divided by 0.5, which is 200.
                If _Target_BCS9 > _BCS9 Then
                    If _NP_to_MP > 0 Then
                        _Target_BCS_Gain_MP_Diff_PerDay = _Target_BCS_Gain_Protein_Diff_PerDay * 1000 / _NP_to_MP
                    Else : _Target_BCS_Gain_MP_Diff_PerDay = 0
                    End If
                Else : _Target_BCS_Gain_MP_Diff_PerDay = 0
                End If

                ' Walks the AA enum from MET to TRP, using each member's value as an index into
                ' both 11-slot arrays; when the MP figure is zero, every amino-acid result is
                ' zero.
                For AminoAcid As AA = AA.MET To AA.TRP
                    _Target_BCS_Gain_Abs_AA(AminoAcid) = _AA_Tissue(AminoAcid) * _Target_BCS_Gain_MP_Diff_PerDay
                Next

                'Loss Scenario
                _Target_BCS9_Loss = _BCS9 - Math.Abs(_BCS9_Diff)
                ' The loss target mirrors the gain target: BCS9 5 with target 7 still gives 3, or
                ' 2 on the half scale.
                _Target_BCS5_Loss = (_Target_BCS9_Loss - 1) / 2 + 1
                _Target_BCS_Loss_EBW = _EBW_at_BCS5 * (0.657167 + _Target_BCS9_Loss * 0.068567)
                _Target_BCS_Loss_Fat_Prop = 0.037683 * _Target_BCS9_Loss
                _Target_BCS_Loss_Protein_Prop = 0.200886 - 0.0066762 * _Target_BCS9_Loss
                _Target_BCS_Loss_Fat = _Target_BCS_Loss_EBW * _Target_BCS_Loss_Fat_Prop
                _Target_BCS_Loss_Protein = _Target_BCS_Loss_EBW * _Target_BCS_Loss_Protein_Prop
                _Target_BCS_Loss_Energy = 9.4 * _Target_BCS_Loss_Fat
                ' The target loss differences keep the cattle order of current minus target.
                _Target_BCS_Loss_EBW_Diff = _EBW_at_BCS5 - _Target_BCS_Loss_EBW
                _Target_BCS_Loss_Fat_Prop_Diff = _EB_Fat_Prop - _Target_BCS_Loss_Fat_Prop
                _Target_BCS_Loss_Protein_Prop_Diff = _EB_Protein_Prop - _Target_BCS_Loss_Protein_Prop
                _Target_BCS_Loss_Fat_Diff = _EB_Fat - _Target_BCS_Loss_Fat
                _Target_BCS_Loss_Protein_Diff = _EB_Protein - _Target_BCS_Loss_Protein
                _Target_BCS_Loss_Energy_Diff = 9.4 * _EB_Fat - _Target_BCS_Loss_Energy
                ' Days of zero or less give zero for every per-day loss result.
                If _DaysToReachTargetBCS > 0 Then
                    _Target_BCS_Loss_EBW_Diff_PerDay = _Target_BCS_Loss_EBW_Diff / _DaysToReachTargetBCS
                    _Target_BCS_Loss_Fat_Prop_Diff_PerDay = _Target_BCS_Loss_Fat_Prop_Diff / _DaysToReachTargetBCS
                    _Target_BCS_Loss_Protein_Prop_Diff_PerDay = _Target_BCS_Loss_Protein_Prop_Diff / _DaysToReachTargetBCS
                    _Target_BCS_Loss_Fat_Diff_PerDay = _Target_BCS_Loss_Fat_Diff / _DaysToReachTargetBCS
                    _Target_BCS_Loss_Protein_Diff_PerDay = _Target_BCS_Loss_Protein_Diff / _DaysToReachTargetBCS
                    _Target_BCS_Loss_Energy_Diff_PerDay = _Target_BCS_Loss_Energy_Diff / _DaysToReachTargetBCS
                Else
                    _Target_BCS_Loss_EBW_Diff_PerDay = 0
                    _Target_BCS_Loss_Fat_Prop_Diff_PerDay = 0
                    _Target_BCS_Loss_Protein_Prop_Diff_PerDay = 0
                    _Target_BCS_Loss_Fat_Diff_PerDay = 0
                    _Target_BCS_Loss_Protein_Diff_PerDay = 0
                    _Target_BCS_Loss_Energy_Diff_PerDay = 0
                End If

                ' Only a target below the current score produces a loss MP figure, and Math.Abs
                ' keeps it non-negative.
                If _Target_BCS9 < _BCS9 Then
                    If _NP_to_MP > 0 Then
                        'Only going to consider protein reserve during loss of body condition
                        _Target_BCS_Loss_MP_Diff_PerDay = Math.Abs(_Target_BCS_Loss_Protein_Diff_PerDay * 1000 / _NP_to_MP)
                    Else : _Target_BCS_Loss_MP_Diff_PerDay = 0
                    End If
                Else : _Target_BCS_Loss_MP_Diff_PerDay = 0
                End If

                ' Same enum walk as for gain, scaling each tissue amino-acid value by the loss MP
                ' figure.
                For AminoAcid As AA = AA.MET To AA.TRP
                    _Target_BCS_Loss_Rel_AA(AminoAcid) = _AA_Tissue(AminoAcid) * _Target_BCS_Loss_MP_Diff_PerDay
                Next

            ' The sheep formulas work on a half-scale score and on the shifted value -1.25 + 1.25
            ' times BCS5, which is 2.5 when BCS9 = 5.
            Case "Sheep"

                ' (BCS9 + 1) / 2 equals the (BCS9 - 1) / 2 + 1 used by the step rows, so BCS9 = 5
                ' gives 3 in both.
                Dim BCS5 As Single = (_BCS9 + 1) / 2
                Dim Target_BCS5 As Single = (_Target_BCS9 + 1) / 2

                'Calculations at Composition of Empty BW---------------------------------------------------------------------------
                _EB_Fat_Prop = 0.0269 + 0.0868 * (-1.25 + 1.25 * BCS5)
                ' At BCS9 = 5 the fat proportion is 0.0269 + 0.0868 times 2.5 = 0.2439, and the
                ' protein proportion is 0.1449 + 0.0279 times 2.5 minus 0.0039 times 6.25 =
                ' 0.190275.
                _EB_Protein_Prop = 0.1449 + 0.0279 * (-1.25 + 1.25 * BCS5) - 0.0039 * ((-1.25 + 1.25 * BCS5) ^ 2)
                _EB_Fat = _EBW * _EB_Fat_Prop
                _EB_Protein = _EBW * _EB_Protein_Prop
                _EB_Energy = 9.4 * _EB_Fat + 5.7 * _EB_Protein
                ' Divides EBW by 0.891 and by 0.594 + 0.163 times the shifted score. At BCS9 = 5
                ' that factor is 1.0015, so EBW = 50 gives about 56.03.
                _EBW_at_BCS5 = _EBW / 0.891 / (0.594 + 0.163 * (-1.25 + 1.25 * BCS5))


                ' Each step recomputes EBW from _EBW with the _EBW_at_BCS5 expression at the
                ' step's score. Slot 0 therefore reproduces _EBW_at_BCS5 and has an EBW difference
                ' of zero, while higher scores give a larger divisor and so a smaller EBW.
                For i As Integer = 0 To 2
                    'Gain Scenarios-----------------------------------------------------------------------------------
                    _BCS_Gain_BCS9(i) = _BCS9 + i
                    _BCS_Gain_BCS5(i) = (_BCS_Gain_BCS9(i) - 1) / 2 + 1
                    _BCS_Gain_EBW(i) = _EBW / 0.891 / (0.594 + 0.163 * (-1.25 + 1.25 * _BCS_Gain_BCS5(i)))
                    _BCS_Gain_Fat_Prop(i) = 0.0269 + 0.0868 * (-1.25 + 1.25 * _BCS_Gain_BCS5(i))
                    _BCS_Gain_Protein_Prop(i) = 0.1449 + 0.0279 * (-1.25 + 1.25 * _BCS_Gain_BCS5(i)) - 0.0039 * ((-1.25 + 1.25 * _BCS_Gain_BCS5(i)) ^ 2)
                    _BCS_Gain_Fat(i) = _BCS_Gain_EBW(i) * _BCS_Gain_Fat_Prop(i)
                    _BCS_Gain_Protein(i) = _BCS_Gain_EBW(i) * _BCS_Gain_Protein_Prop(i)
                    ' Fat-only energy, as in the cattle branch.
                    _BCS_Gain_Energy(i) = 9.4 * _BCS_Gain_Fat(i)
                    _BCS_Gain_EBW_Diff(i) = _BCS_Gain_EBW(i) - _EBW_at_BCS5
                    _BCS_Gain_Fat_Prop_Diff(i) = _BCS_Gain_Fat_Prop(i) - _EB_Fat_Prop
                    _BCS_Gain_Protein_Prop_Diff(i) = _BCS_Gain_Protein_Prop(i) - _EB_Protein_Prop
                    _BCS_Gain_Fat_Diff(i) = _BCS_Gain_Fat(i) - _EB_Fat
                    _BCS_Gain_Protein_Diff(i) = _BCS_Gain_Protein(i) - _EB_Protein
                    _BCS_Gain_Energy_Diff(i) = _BCS_Gain_Energy(i) - 9.4 * _EB_Fat

                    'Loss Scenarios-----------------------------------------------------------------------------------
                    _BCS_Loss_BCS9(i) = _BCS9 - i
                    _BCS_Loss_BCS5(i) = (_BCS_Loss_BCS9(i) - 1) / 2 + 1
                    _BCS_Loss_EBW(i) = _EBW / 0.891 / (0.594 + 0.163 * (-1.25 + 1.25 * _BCS_Loss_BCS5(i)))
                    _BCS_Loss_Fat_Prop(i) = 0.0269 + 0.0868 * (-1.25 + 1.25 * _BCS_Loss_BCS5(i))
                    _BCS_Loss_Protein_Prop(i) = 0.1449 + 0.0279 * (-1.25 + 1.25 * _BCS_Loss_BCS5(i)) - 0.0039 * ((-1.25 + 1.25 * _BCS_Loss_BCS5(i)) ^ 2)
                    _BCS_Loss_Fat(i) = _BCS_Loss_EBW(i) * _BCS_Loss_Fat_Prop(i)
                    _BCS_Loss_Protein(i) = _BCS_Loss_EBW(i) * _BCS_Loss_Protein_Prop(i)
                    _BCS_Loss_Energy(i) = 9.4 * _BCS_Loss_Fat(i)
                    ' Sheep loss differences are step minus current, the reverse of the cattle
                    ' order, so a lower fat proportion gives a negative difference here.
                    _BCS_Loss_EBW_Diff(i) = _BCS_Loss_EBW(i) - _EBW_at_BCS5
                    _BCS_Loss_Fat_Prop_Diff(i) = _BCS_Loss_Fat_Prop(i) - _EB_Fat_Prop
                    _BCS_Loss_Protein_Prop_Diff(i) = _BCS_Loss_Protein_Prop(i) - _EB_Protein_Prop
                    _BCS_Loss_Fat_Diff(i) = _BCS_Loss_Fat(i) - _EB_Fat
                    _BCS_Loss_Protein_Diff(i) = _BCS_Loss_Protein(i) - _EB_Protein
                    _BCS_Loss_Energy_Diff(i) = _BCS_Loss_Energy(i) - 9.4 * _EB_Fat
                Next


                'Reserve Estimations------------------------------------------------------------------------------
                _BCS9_Diff = _Target_BCS9 - _BCS9

                'Target Gain
                _Target_BCS9_Gain = _BCS9 + Math.Abs(_BCS9_Diff)
                ' Same mirrored targets as for cattle; only the composition formulas differ.
                _Target_BCS5_Gain = (_Target_BCS9_Gain - 1) / 2 + 1
                _Target_BCS_Gain_EBW = _EBW / 0.891 / (0.594 + 0.163 * (-1.25 + 1.25 * _Target_BCS5_Gain))
                _Target_BCS_Gain_Fat_Prop = 0.0269 + 0.0868 * (-1.25 + 1.25 * _Target_BCS5_Gain)
                _Target_BCS_Gain_Protein_Prop = 0.1449 + 0.0279 * (-1.25 + 1.25 * _Target_BCS5_Gain) - 0.0039 * ((-1.25 + 1.25 * _Target_BCS5_Gain) ^ 2)
                _Target_BCS_Gain_Fat = _Target_BCS_Gain_EBW * _Target_BCS_Gain_Fat_Prop
                _Target_BCS_Gain_Protein = _Target_BCS_Gain_EBW * _Target_BCS_Gain_Protein_Prop
                _Target_BCS_Gain_Energy = 9.4 * _Target_BCS_Gain_Fat
                _Target_BCS_Gain_EBW_Diff = _Target_BCS_Gain_EBW - _EBW_at_BCS5
                _Target_BCS_Gain_Fat_Prop_Diff = _Target_BCS_Gain_Fat_Prop - _EB_Fat_Prop
                _Target_BCS_Gain_Protein_Prop_Diff = _Target_BCS_Gain_Protein_Prop - _EB_Protein_Prop
                _Target_BCS_Gain_Fat_Diff = _Target_BCS_Gain_Fat - _EB_Fat
                _Target_BCS_Gain_Protein_Diff = _Target_BCS_Gain_Protein - _EB_Protein
                _Target_BCS_Gain_Energy_Diff = _Target_BCS_Gain_Energy - 9.4 * _EB_Fat

                If _DaysToReachTargetBCS > 0 Then
                    _Target_BCS_Gain_EBW_Diff_PerDay = _Target_BCS_Gain_EBW_Diff / _DaysToReachTargetBCS
                    _Target_BCS_Gain_Fat_Prop_Diff_PerDay = _Target_BCS_Gain_Fat_Prop_Diff / _DaysToReachTargetBCS
                    _Target_BCS_Gain_Protein_Prop_Diff_PerDay = _Target_BCS_Gain_Protein_Prop_Diff / _DaysToReachTargetBCS
                    _Target_BCS_Gain_Fat_Diff_PerDay = _Target_BCS_Gain_Fat_Diff / _DaysToReachTargetBCS
                    _Target_BCS_Gain_Protein_Diff_PerDay = _Target_BCS_Gain_Protein_Diff / _DaysToReachTargetBCS
                    _Target_BCS_Gain_Energy_Diff_PerDay = _Target_BCS_Gain_Energy_Diff / _DaysToReachTargetBCS
                Else
                    _Target_BCS_Gain_EBW_Diff_PerDay = 0
                    _Target_BCS_Gain_Fat_Prop_Diff_PerDay = 0
                    _Target_BCS_Gain_Protein_Prop_Diff_PerDay = 0
                    _Target_BCS_Gain_Fat_Diff_PerDay = 0
                    _Target_BCS_Gain_Protein_Diff_PerDay = 0
                    _Target_BCS_Gain_Energy_Diff_PerDay = 0
                End If
                If _Target_BCS9 > _BCS9 Then
                    If _NP_to_MP > 0 Then
                        _Target_BCS_Gain_MP_Diff_PerDay = _Target_BCS_Gain_Protein_Diff_PerDay * 1000 / _NP_to_MP
                    Else : _Target_BCS_Gain_MP_Diff_PerDay = 0
                    End If
                Else : _Target_BCS_Gain_MP_Diff_PerDay = 0
                End If

                For AminoAcid As AA = AA.MET To AA.TRP
                    _Target_BCS_Gain_Abs_AA(AminoAcid) = _AA_Tissue(AminoAcid) * _Target_BCS_Gain_MP_Diff_PerDay
                Next

                'Target Loss
                _Target_BCS9_Loss = _BCS9 - Math.Abs(_BCS9_Diff)
                _Target_BCS5_Loss = (_Target_BCS9_Loss - 1) / 2 + 1
                _Target_BCS_Loss_EBW = _EBW / 0.891 / (0.594 + 0.163 * (-1.25 + 1.25 * _Target_BCS5_Loss))
                _Target_BCS_Loss_Fat_Prop = 0.0269 + 0.0868 * (-1.25 + 1.25 * _Target_BCS5_Loss)
                _Target_BCS_Loss_Protein_Prop = 0.1449 + 0.0279 * (-1.25 + 1.25 * _Target_BCS5_Loss) - 0.0039 * ((-1.25 + 1.25 * _Target_BCS5_Loss) ^ 2)
                _Target_BCS_Loss_Fat = _Target_BCS_Loss_EBW * _Target_BCS_Loss_Fat_Prop
                _Target_BCS_Loss_Protein = _Target_BCS_Loss_EBW * _Target_BCS_Loss_Protein_Prop
                _Target_BCS_Loss_Energy = 9.4 * _Target_BCS_Loss_Fat
                ' Uses the target-minus-current order of the sheep step tables, and the per-day
                ' values keep that sign, so the loss MP figure relies on Math.Abs to stay
                ' non-negative.
                _Target_BCS_Loss_EBW_Diff = _Target_BCS_Loss_EBW - _EBW_at_BCS5
                _Target_BCS_Loss_Fat_Prop_Diff = _Target_BCS_Loss_Fat_Prop - _EB_Fat_Prop
                _Target_BCS_Loss_Protein_Prop_Diff = _Target_BCS_Loss_Protein_Prop - _EB_Protein_Prop
                _Target_BCS_Loss_Fat_Diff = _Target_BCS_Loss_Fat - _EB_Fat
                _Target_BCS_Loss_Protein_Diff = _Target_BCS_Loss_Protein - _EB_Protein
                _Target_BCS_Loss_Energy_Diff = _Target_BCS_Loss_Energy - 9.4 * _EB_Fat
                If _DaysToReachTargetBCS > 0 Then
                    _Target_BCS_Loss_EBW_Diff_PerDay = _Target_BCS_Loss_EBW_Diff / _DaysToReachTargetBCS
                    _Target_BCS_Loss_Fat_Prop_Diff_PerDay = _Target_BCS_Loss_Fat_Prop_Diff / _DaysToReachTargetBCS
                    _Target_BCS_Loss_Protein_Prop_Diff_PerDay = _Target_BCS_Loss_Protein_Prop_Diff / _DaysToReachTargetBCS
                    _Target_BCS_Loss_Fat_Diff_PerDay = _Target_BCS_Loss_Fat_Diff / _DaysToReachTargetBCS
                    _Target_BCS_Loss_Protein_Diff_PerDay = _Target_BCS_Loss_Protein_Diff / _DaysToReachTargetBCS
                    _Target_BCS_Loss_Energy_Diff_PerDay = _Target_BCS_Loss_Energy_Diff / _DaysToReachTargetBCS
                Else
                    _Target_BCS_Loss_EBW_Diff_PerDay = 0
                    _Target_BCS_Loss_Fat_Prop_Diff_PerDay = 0
                    _Target_BCS_Loss_Protein_Prop_Diff_PerDay = 0
                    _Target_BCS_Loss_Fat_Diff_PerDay = 0
                    _Target_BCS_Loss_Protein_Diff_PerDay = 0
                    _Target_BCS_Loss_Energy_Diff_PerDay = 0
                End If

                If _Target_BCS9 < _BCS9 Then
                    If _NP_to_MP > 0 Then
                        'Only going to consider protein reserve during loss of body condition
                        _Target_BCS_Loss_MP_Diff_PerDay = Math.Abs(_Target_BCS_Loss_Protein_Diff_PerDay * 1000 / _NP_to_MP)
                    Else : _Target_BCS_Loss_MP_Diff_PerDay = 0
                    End If
                Else : _Target_BCS_Loss_MP_Diff_PerDay = 0
                End If

                For AminoAcid As AA = AA.MET To AA.TRP
                    _Target_BCS_Loss_Rel_AA(AminoAcid) = _AA_Tissue(AminoAcid) * _Target_BCS_Loss_MP_Diff_PerDay
                Next

            ' Goat composition uses a fat proportion that is linear in the half-scale score and a
            ' protein proportion that also rises with EBW / 0.891; the EBW scaling reuses the
            ' sheep expression.
            Case "Goat"

                Dim BCS5 As Single = (_BCS9 + 1) / 2
                Dim Target_BCS5 As Single = (_Target_BCS9 + 1) / 2

                'METHOD 1----------------------------------------------------------
                '*****This equation requires BCS5 to calculate EB_Fat_Prop and EB_Protein_Prop*****
                _EB_Fat_Prop = (-5.076 + 7.5361 * BCS5) / 100
                ' Adds 0.1215 times EBW / 0.891, so protein proportion depends on body weight as
                ' well as score.
                _EB_Protein_Prop = 0.084 + 0.1215 * (_EBW / 0.891) + 0.1461 * BCS5
                ' With BCS9 = 5 the fat proportion is (-5.076 + 7.5361 times 3) / 100 = 0.175323,
                ' so EBW = 40 holds about 7.01 of fat.
                _EB_Fat = _EBW * _EB_Fat_Prop
                _EB_Protein = _EBW * _EB_Protein_Prop
                _EB_Energy = 9.4 * _EB_Fat + 5.7 * _EB_Protein
                ' Same reference scaling as the sheep branch.
                _EBW_at_BCS5 = _EBW / 0.891 / (0.594 + 0.163 * (-1.25 + 1.25 * BCS5))

                'METHOD 1----------------------------------------------------------
                '*****This equation requires BCS5 to calculate EB_Fat_Prop and EB_Protein_Prop*****

                'Gain Scenarios-----------------------------------------------------------------------------------
                For i As Integer = 0 To 2
                    ' The step tables follow the sheep pattern, including the step-minus-current
                    ' order for loss differences.
                    _BCS_Gain_BCS9(i) = _BCS9 + i
                    _BCS_Gain_BCS5(i) = (_BCS_Gain_BCS9(i) - 1) / 2 + 1
                    _BCS_Gain_EBW(i) = _EBW / 0.891 / (0.594 + 0.163 * (-1.25 + 1.25 * _BCS_Gain_BCS5(i)))
                    _BCS_Gain_Fat_Prop(i) = (-5.076 + 7.5361 * _BCS_Gain_BCS5(i)) / 100
                    ' _EBW stays fixed in the weight term, so the protein proportion changes
                    ' between steps only by 0.1461 per half-scale point.
                    _BCS_Gain_Protein_Prop(i) = 0.084 + 0.1215 * (_EBW / 0.891) + 0.1461 * _BCS_Gain_BCS5(i)
                    _BCS_Gain_Fat(i) = _BCS_Gain_EBW(i) * _BCS_Gain_Fat_Prop(i)
                    _BCS_Gain_Protein(i) = _BCS_Gain_EBW(i) * _BCS_Gain_Protein_Prop(i)
                    _BCS_Gain_Energy(i) = 9.4 * _BCS_Gain_Fat(i)
                    _BCS_Gain_EBW_Diff(i) = _BCS_Gain_EBW(i) - _EBW_at_BCS5
                    _BCS_Gain_Fat_Prop_Diff(i) = _BCS_Gain_Fat_Prop(i) - _EB_Fat_Prop
                    _BCS_Gain_Protein_Prop_Diff(i) = _BCS_Gain_Protein_Prop(i) - _EB_Protein_Prop
                    _BCS_Gain_Fat_Diff(i) = _BCS_Gain_Fat(i) - _EB_Fat
                    _BCS_Gain_Protein_Diff(i) = _BCS_Gain_Protein(i) - _EB_Protein
                    _BCS_Gain_Energy_Diff(i) = _BCS_Gain_Energy(i) - 9.4 * _EB_Fat

                    'Loss Scenarios-----------------------------------------------------------------------------------
                    _BCS_Loss_BCS9(i) = _BCS9 - i
                    _BCS_Loss_BCS5(i) = (_BCS_Loss_BCS9(i) - 1) / 2 + 1
                    _BCS_Loss_EBW(i) = _EBW / 0.891 / (0.594 + 0.163 * (-1.25 + 1.25 * _BCS_Loss_BCS5(i)))
                    _BCS_Loss_Fat_Prop(i) = (-5.076 + 7.5361 * _BCS_Loss_BCS5(i)) / 100
                    _BCS_Loss_Protein_Prop(i) = 0.084 + 0.1215 * (_EBW / 0.891) + 0.1461 * _BCS_Loss_BCS5(i)
                    _BCS_Loss_Fat(i) = _BCS_Loss_EBW(i) * _BCS_Loss_Fat_Prop(i)
                    _BCS_Loss_Protein(i) = _BCS_Loss_EBW(i) * _BCS_Loss_Protein_Prop(i)
                    _BCS_Loss_Energy(i) = 9.4 * _BCS_Loss_Fat(i)
                    _BCS_Loss_EBW_Diff(i) = _BCS_Loss_EBW(i) - _EBW_at_BCS5
                    _BCS_Loss_Fat_Prop_Diff(i) = _BCS_Loss_Fat_Prop(i) - _EB_Fat_Prop
                    _BCS_Loss_Protein_Prop_Diff(i) = _BCS_Loss_Protein_Prop(i) - _EB_Protein_Prop
                    _BCS_Loss_Fat_Diff(i) = _BCS_Loss_Fat(i) - _EB_Fat
                    _BCS_Loss_Protein_Diff(i) = _BCS_Loss_Protein(i) - _EB_Protein
                    _BCS_Loss_Energy_Diff(i) = _BCS_Loss_Energy(i) - 9.4 * _EB_Fat
                Next

                'Reserve Estimations------------------------------------------------------------------------------
                _BCS9_Diff = _Target_BCS9 - _BCS9

                'Target Gain
                _Target_BCS9_Gain = _BCS9 + Math.Abs(_BCS9_Diff)
                _Target_BCS5_Gain = (_Target_BCS9_Gain - 1) / 2 + 1
                _Target_BCS_Gain_EBW = _EBW / 0.891 / (0.594 + 0.163 * (-1.25 + 1.25 * _Target_BCS5_Gain))
                _Target_BCS_Gain_Fat_Prop = (-5.076 + 7.5361 * _Target_BCS5_Gain) / 100
                ' Here too the weight term uses the current _EBW, not the target EBW.
                _Target_BCS_Gain_Protein_Prop = 0.084 + 0.1215 * (_EBW / 0.891) + 0.1461 * _Target_BCS5_Gain
                _Target_BCS_Gain_Fat = _Target_BCS_Gain_EBW * _Target_BCS_Gain_Fat_Prop
                _Target_BCS_Gain_Protein = _Target_BCS_Gain_EBW * _Target_BCS_Gain_Protein_Prop
                _Target_BCS_Gain_Energy = 9.4 * _Target_BCS_Gain_Fat
                _Target_BCS_Gain_EBW_Diff = _Target_BCS_Gain_EBW - _EBW_at_BCS5
                _Target_BCS_Gain_Fat_Prop_Diff = _Target_BCS_Gain_Fat_Prop - _EB_Fat_Prop
                _Target_BCS_Gain_Protein_Prop_Diff = _Target_BCS_Gain_Protein_Prop - _EB_Protein_Prop
                _Target_BCS_Gain_Fat_Diff = _Target_BCS_Gain_Fat - _EB_Fat
                _Target_BCS_Gain_Protein_Diff = _Target_BCS_Gain_Protein - _EB_Protein
                _Target_BCS_Gain_Energy_Diff = _Target_BCS_Gain_Energy - 9.4 * _EB_Fat

                If _DaysToReachTargetBCS > 0 Then
                    _Target_BCS_Gain_EBW_Diff_PerDay = _Target_BCS_Gain_EBW_Diff / _DaysToReachTargetBCS
                    _Target_BCS_Gain_Fat_Prop_Diff_PerDay = _Target_BCS_Gain_Fat_Prop_Diff / _DaysToReachTargetBCS
                    _Target_BCS_Gain_Protein_Prop_Diff_PerDay = _Target_BCS_Gain_Protein_Prop_Diff / _DaysToReachTargetBCS
                    _Target_BCS_Gain_Fat_Diff_PerDay = _Target_BCS_Gain_Fat_Diff / _DaysToReachTargetBCS
                    _Target_BCS_Gain_Protein_Diff_PerDay = _Target_BCS_Gain_Protein_Diff / _DaysToReachTargetBCS
                    _Target_BCS_Gain_Energy_Diff_PerDay = _Target_BCS_Gain_Energy_Diff / _DaysToReachTargetBCS
                Else
                    _Target_BCS_Gain_EBW_Diff_PerDay = 0
                    _Target_BCS_Gain_Fat_Prop_Diff_PerDay = 0
                    _Target_BCS_Gain_Protein_Prop_Diff_PerDay = 0
                    _Target_BCS_Gain_Fat_Diff_PerDay = 0
                    _Target_BCS_Gain_Protein_Diff_PerDay = 0
                    _Target_BCS_Gain_Energy_Diff_PerDay = 0
                End If
                If _Target_BCS9 > _BCS9 Then
                    If _NP_to_MP > 0 Then
                        _Target_BCS_Gain_MP_Diff_PerDay = _Target_BCS_Gain_Protein_Diff_PerDay * 1000 / _NP_to_MP
                    Else : _Target_BCS_Gain_MP_Diff_PerDay = 0
                    End If
                Else : _Target_BCS_Gain_MP_Diff_PerDay = 0
                End If

                For AminoAcid As AA = AA.MET To AA.TRP
                    _Target_BCS_Gain_Abs_AA(AminoAcid) = _AA_Tissue(AminoAcid) * _Target_BCS_Gain_MP_Diff_PerDay
                Next

                'Loss Scenario
                _Target_BCS9_Loss = _BCS9 - Math.Abs(_BCS9_Diff)
                _Target_BCS5_Loss = (_Target_BCS9_Loss - 1) / 2 + 1
                _Target_BCS_Loss_EBW = _EBW / 0.891 / (0.594 + 0.163 * (-1.25 + 1.25 * _Target_BCS5_Loss))
                _Target_BCS_Loss_Fat_Prop = (-5.076 + 7.5361 * _Target_BCS5_Loss) / 100
                ' Same fixed weight term for the loss target.
                _Target_BCS_Loss_Protein_Prop = 0.084 + 0.1215 * (_EBW / 0.891) + 0.1461 * _Target_BCS5_Loss
                _Target_BCS_Loss_Fat = _Target_BCS_Loss_EBW * _Target_BCS_Loss_Fat_Prop
                _Target_BCS_Loss_Protein = _Target_BCS_Loss_EBW * _Target_BCS_Loss_Protein_Prop
                _Target_BCS_Loss_Energy = 9.4 * _Target_BCS_Loss_Fat
                _Target_BCS_Loss_EBW_Diff = _Target_BCS_Loss_EBW - _EBW_at_BCS5
                _Target_BCS_Loss_Fat_Prop_Diff = _Target_BCS_Loss_Fat_Prop - _EB_Fat_Prop
                _Target_BCS_Loss_Protein_Prop_Diff = _Target_BCS_Loss_Protein_Prop - _EB_Protein_Prop
                _Target_BCS_Loss_Fat_Diff = _Target_BCS_Loss_Fat - _EB_Fat
                _Target_BCS_Loss_Protein_Diff = _Target_BCS_Loss_Protein - _EB_Protein
                _Target_BCS_Loss_Energy_Diff = _Target_BCS_Loss_Energy - 9.4 * _EB_Fat
                If _DaysToReachTargetBCS > 0 Then
                    _Target_BCS_Loss_EBW_Diff_PerDay = _Target_BCS_Loss_EBW_Diff / _DaysToReachTargetBCS
                    _Target_BCS_Loss_Fat_Prop_Diff_PerDay = _Target_BCS_Loss_Fat_Prop_Diff / _DaysToReachTargetBCS
                    _Target_BCS_Loss_Protein_Prop_Diff_PerDay = _Target_BCS_Loss_Protein_Prop_Diff / _DaysToReachTargetBCS
                    _Target_BCS_Loss_Fat_Diff_PerDay = _Target_BCS_Loss_Fat_Diff / _DaysToReachTargetBCS
                    _Target_BCS_Loss_Protein_Diff_PerDay = _Target_BCS_Loss_Protein_Diff / _DaysToReachTargetBCS
                    _Target_BCS_Loss_Energy_Diff_PerDay = _Target_BCS_Loss_Energy_Diff / _DaysToReachTargetBCS
                Else
                    _Target_BCS_Loss_EBW_Diff_PerDay = 0
                    _Target_BCS_Loss_Fat_Prop_Diff_PerDay = 0
                    _Target_BCS_Loss_Protein_Prop_Diff_PerDay = 0
                    _Target_BCS_Loss_Fat_Diff_PerDay = 0
                    _Target_BCS_Loss_Protein_Diff_PerDay = 0
                    _Target_BCS_Loss_Energy_Diff_PerDay = 0
                End If

                If _Target_BCS9 < _BCS9 Then
                    If _NP_to_MP > 0 Then
                        'Only going to consider protein reserve during loss of body condition
                        _Target_BCS_Loss_MP_Diff_PerDay = Math.Abs(_Target_BCS_Loss_Protein_Diff_PerDay * 1000 / _NP_to_MP)
                    Else : _Target_BCS_Loss_MP_Diff_PerDay = 0
                    End If
                Else : _Target_BCS_Loss_MP_Diff_PerDay = 0
                End If

                For AminoAcid As AA = AA.MET To AA.TRP
                    _Target_BCS_Loss_Rel_AA(AminoAcid) = _AA_Tissue(AminoAcid) * _Target_BCS_Loss_MP_Diff_PerDay
                Next


            ' Any other species text leaves every result field as it was, whether default zeros or
            ' values from an earlier evaluation.
            Case Else
                'NOP
        End Select

    End Sub


    ''' <summary>
    ''' Returns a snapshot of the single-valued results, keyed by property name, with the amino-acid
    ''' results split into keys suffixed by the AA member name; the step tables and inputs are not
    ''' included. Evaluate must run first, or the values are zeros or stale.
    ''' </summary>
    Public Function Export() As Collections.Generic.Dictionary(Of String, Single)

        ' The initializer calls Add for each pair, so a repeated key would throw
        ' ArgumentException. The values are Single copies, so a later Evaluate does not alter a
        ' dictionary already returned.
        Return New Collections.Generic.Dictionary(Of String, Single) From { _
            {"EB_Fat_Prop", EB_Fat_Prop}, _
            {"EB_Protein_Prop", EB_Protein_Prop}, _
            {"EB_Fat", EB_Fat}, _
            {"EB_Protein", EB_Protein}, _
            {"EB_Energy", EB_Energy}, _
            {"EBW_at_BCS5", EBW_at_BCS5}, _
            {"BCS9_Diff", BCS9_Diff}, _
            {"Target_BCS9_Gain", Target_BCS9_Gain}, _
            {"Target_BCS5_Gain", Target_BCS5_Gain}, _
            {"Target_BCS_Gain_EBW", Target_BCS_Gain_EBW}, _
            {"Target_BCS_Gain_Fat_Prop", Target_BCS_Gain_Fat_Prop}, _
            {"Target_BCS_Gain_Protein_Prop", Target_BCS_Gain_Protein_Prop}, _
            {"Target_BCS_Gain_Fat", Target_BCS_Gain_Fat}, _
            {"Target_BCS_Gain_Protein", Target_BCS_Gain_Protein}, _
            {"Target_BCS_Gain_Energy", Target_BCS_Gain_Energy}, _
            {"Target_BCS_Gain_EBW_Diff", Target_BCS_Gain_EBW_Diff}, _
            {"Target_BCS_Gain_Fat_Prop_Diff", Target_BCS_Gain_Fat_Prop_Diff}, _
            {"Target_BCS_Gain_Protein_Prop_Diff", Target_BCS_Gain_Protein_Prop_Diff}, _
            {"Target_BCS_Gain_Fat_Diff", Target_BCS_Gain_Fat_Diff}, _
            {"Target_BCS_Gain_Protein_Diff", Target_BCS_Gain_Protein_Diff}, _
            {"Target_BCS_Gain_Energy_Diff", Target_BCS_Gain_Energy_Diff}, _
            {"Target_BCS_Gain_EBW_Diff_PerDay", Target_BCS_Gain_EBW_Diff_PerDay}, _
            {"Target_BCS_Gain_Fat_Prop_Diff_PerDay", Target_BCS_Gain_Fat_Prop_Diff_PerDay}, _
            {"Target_BCS_Gain_Protein_Prop_Diff_PerDay", Target_BCS_Gain_Protein_Prop_Diff_PerDay}, _
            {"Target_BCS_Gain_Fat_Diff_PerDay", Target_BCS_Gain_Fat_Diff_PerDay}, _
            {"Target_BCS_Gain_Protein_Diff_PerDay", Target_BCS_Gain_Protein_Diff_PerDay}, _
            {"Target_BCS_Gain_Energy_Diff_PerDay", Target_BCS_Gain_Energy_Diff_PerDay}, _
            {"Target_BCS_Gain_MP_Diff_PerDay", Target_BCS_Gain_MP_Diff_PerDay}, _
            {"Target_BCS_Gain_Abs_AA_MET", Target_BCS_Gain_Abs_AA(AA.MET)}, _
            {"Target_BCS_Gain_Abs_AA_LYS", Target_BCS_Gain_Abs_AA(AA.LYS)}, _
            {"Target_BCS_Gain_Abs_AA_ARG", Target_BCS_Gain_Abs_AA(AA.ARG)}, _
            {"Target_BCS_Gain_Abs_AA_THR", Target_BCS_Gain_Abs_AA(AA.THR)}, _
            {"Target_BCS_Gain_Abs_AA_LEU", Target_BCS_Gain_Abs_AA(AA.LEU)}, _
            {"Target_BCS_Gain_Abs_AA_ILE", Target_BCS_Gain_Abs_AA(AA.ILE)}, _
            {"Target_BCS_Gain_Abs_AA_VAL", Target_BCS_Gain_Abs_AA(AA.VAL)}, _
            {"Target_BCS_Gain_Abs_AA_HIS", Target_BCS_Gain_Abs_AA(AA.HIS)}, _
            {"Target_BCS_Gain_Abs_AA_PHE", Target_BCS_Gain_Abs_AA(AA.PHE)}, _
            {"Target_BCS_Gain_Abs_AA_TRP", Target_BCS_Gain_Abs_AA(AA.TRP)}, _
            {"Target_BCS9_Loss", Target_BCS9_Loss}, _
            {"Target_BCS5_Loss", Target_BCS5_Loss}, _
            {"Target_BCS_Loss_EBW", Target_BCS_Loss_EBW}, _
            {"Target_BCS_Loss_Fat_Prop", Target_BCS_Loss_Fat_Prop}, _
            {"Target_BCS_Loss_Protein_Prop", Target_BCS_Loss_Protein_Prop}, _
            {"Target_BCS_Loss_Fat", Target_BCS_Loss_Fat}, _
            {"Target_BCS_Loss_Protein", Target_BCS_Loss_Protein}, _
            {"Target_BCS_Loss_Energy", Target_BCS_Loss_Energy}, _
            {"Target_BCS_Loss_EBW_Diff", Target_BCS_Loss_EBW_Diff}, _
            {"Target_BCS_Loss_Fat_Prop_Diff", Target_BCS_Loss_Fat_Prop_Diff}, _
            {"Target_BCS_Loss_Protein_Prop_Diff", Target_BCS_Loss_Protein_Prop_Diff}, _
            {"Target_BCS_Loss_Fat_Diff", Target_BCS_Loss_Fat_Diff}, _
            {"Target_BCS_Loss_Protein_Diff", Target_BCS_Loss_Protein_Diff}, _
            {"Target_BCS_Loss_Energy_Diff", Target_BCS_Loss_Energy_Diff}, _
            {"Target_BCS_Loss_EBW_Diff_PerDay", Target_BCS_Loss_EBW_Diff_PerDay}, _
            {"Target_BCS_Loss_Fat_Prop_Diff_PerDay", Target_BCS_Loss_Fat_Prop_Diff_PerDay}, _
            {"Target_BCS_Loss_Protein_Prop_Diff_PerDay", Target_BCS_Loss_Protein_Prop_Diff_PerDay}, _
            {"Target_BCS_Loss_Fat_Diff_PerDay", Target_BCS_Loss_Fat_Diff_PerDay}, _
            {"Target_BCS_Loss_Protein_Diff_PerDay", Target_BCS_Loss_Protein_Diff_PerDay}, _
            {"Target_BCS_Loss_Energy_Diff_PerDay", Target_BCS_Loss_Energy_Diff_PerDay}, _
            {"Target_BCS_Loss_MP_Diff_PerDay", Target_BCS_Loss_MP_Diff_PerDay}, _
            {"Target_BCS_Loss_Rel_AA_MET", Target_BCS_Loss_Rel_AA(AA.MET)}, _
            {"Target_BCS_Loss_Rel_AA_LYS", Target_BCS_Loss_Rel_AA(AA.LYS)}, _
            {"Target_BCS_Loss_Rel_AA_ARG", Target_BCS_Loss_Rel_AA(AA.ARG)}, _
            {"Target_BCS_Loss_Rel_AA_THR", Target_BCS_Loss_Rel_AA(AA.THR)}, _
            {"Target_BCS_Loss_Rel_AA_LEU", Target_BCS_Loss_Rel_AA(AA.LEU)}, _
            {"Target_BCS_Loss_Rel_AA_ILE", Target_BCS_Loss_Rel_AA(AA.ILE)}, _
            {"Target_BCS_Loss_Rel_AA_VAL", Target_BCS_Loss_Rel_AA(AA.VAL)}, _
            {"Target_BCS_Loss_Rel_AA_HIS", Target_BCS_Loss_Rel_AA(AA.HIS)}, _
            {"Target_BCS_Loss_Rel_AA_PHE", Target_BCS_Loss_Rel_AA(AA.PHE)}, _
            {"Target_BCS_Loss_Rel_AA_TRP", Target_BCS_Loss_Rel_AA(AA.TRP)}}

    End Function

End Class

' Stores four inventory settings for the feed and rescales its protein or carbohydrate kd rates
' according to a named adjustment. Scaling adjustments multiply the current rates, so repeating a
' call compounds the effect. Unrecognised adjustment names leave the feed unchanged.
Partial Public Class clsFeed


    'WFO variables

    Public Sub Set_WFO_Values(ByVal InvAmt As Single, ByVal InvDays As Integer, ByVal ShrinkPer As Single, ByVal MinPerUsed As Single)
        _InventoryAmount = InvAmt
        _InventoryDays = InvDays
        _ShrinkPercentage = ShrinkPer
        _MinPercentageUsed = MinPerUsed
    End Sub


    ''' <summary>
    ''' Adjustment names are matched exactly, including case and wording.
    ''' </summary>
    Public Sub Apply_Feed_Adjustment(ByVal Adjustment As String, Optional ByVal extraValue As Single = 0)
        Select Case Adjustment
            Case "Decrease soluble protein kd by 15%"
                _Prot_B1_kd *= 0.85
            Case "Increase forage NDF kd by 5%"
                _CHO_B3_kd *= 1.05
            Case "Decrease all protein kds by 5%"
                _Prot_A_kd *= 0.95
                _Prot_B1_kd *= 0.95
                _Prot_B2_kd *= 0.95
                _Prot_B3_kd *= 0.95
                _Prot_C_kd *= 0.95
            Case "Optigen"
                ' Only the feed with this exact ID changes, and its values are set outright rather
                ' than scaled.
                If ID = "Optigen-JALNENEX-08005-JALNENEX" Then
                    _Prot_A_kd = 25
                    _Prot_A_ID = 100
                End If
            Case "AAlphaTek"
                _Prot_A_kd *= 0.91
                _Prot_B1_kd *= 0.91
                _Prot_B2_kd *= 0.91
            Case "Fermenten", "BioChlor"
                Dim pctCl As Single = extraValue

                Dim m As Single
                If pctCl = 0 Then
                    m = 1  'no biochlor = no effect
                ElseIf pctCl > 0.031 Then
                    m = 0.88 'safety factor for max biochlor shouldn't be above 3.1%
                Else
                    ' extraValue is a fraction, so 0.02 gives 0.0505 − 0.1198 − 0.0145 + 1.0022 ≈
                    ' 0.918.
                    m = (pctCl ^ 3) * 6313.7 - (pctCl ^ 2) * 299.46 - pctCl * 0.7241 + 1.0022
                End If
                ' Only the A and B1 protein rates get this multiplier.
                Prot_A_kd *= m
                Prot_B1_kd *= m
                Exit Select
        End Select
    End Sub

End Class

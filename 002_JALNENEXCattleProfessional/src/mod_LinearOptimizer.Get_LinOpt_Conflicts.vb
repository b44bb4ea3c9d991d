' Checks the linear optimizer's constraints for plain infeasibility before solving and appends a
' message to the caller's Conflicts list for each problem found. The sums of the feed constraint
' minimums and maximums are compared with the first dry matter intake nutrient constraint, and
' then each nutrient constraint is checked through Nutrient_Present_In_Ration.
Imports System.Text
Imports c1.Win.C1Chart.ChartDataOrientationEnum
Imports JALNENEX.Cattle_Class_Library
Imports MathNet.Numerics.LinearAlgebra
Imports MathNet.Numerics.LinearAlgebra.Factorization
Imports MathNet.Numerics.Optimization
Imports MathNet.Numerics.Random
Imports MathNet.Numerics.Financial
Imports FarPoint.Win.Spread.Model
Imports System.Security.AccessControl
Imports JALNENEX.Cattle.Professional.clsFeedSheet
Imports System.Math
Imports JALNENEX.Cattle.Professional.clsAnnualTransitionDiscount

Partial Module mod_LinearOptimizer
    ''' <summary>
    ''' Conflicts is only appended to and never cleared, so entries already in the list stay.
    ''' </summary>
    Public Sub Get_LinOpt_Conflicts(ByVal C As clsCattle, ByVal FCs As List(Of linFC), _
                                  ByVal NCs As List(Of linNC), ByRef Conflicts As List(Of String))

        Dim NC_Indx As Integer
        Dim DMI_Indx As Integer
        Dim c1 As String
        Dim Sum_Min_Amt As Single
        Dim Sum_Max_Amt As Single

        ' A value of -1 means no DMI constraint was found, and both sum checks below are then
        ' skipped.
        DMI_Indx = -1
        If NCs.Count > 0 Then
            For NC_Indx = 0 To NCs.Count - 1
                ' Only the first constraint named "DMI" or "DMI_NRC" is used; any later ones are
                ' ignored.
                If NCs(NC_Indx).Name = "DMI" Then
                    DMI_Indx = NC_Indx
                    Exit For
                ElseIf NCs(NC_Indx).Name = "DMI_NRC" Then
                    DMI_Indx = NC_Indx
                    Exit For
                End If
            Next
        End If

        'We Want to make sure that the sum of the min constraints aren't larger than the DMI constraint.
        Sum_Min_Amt = 0
        If FCs.Count > 0 Then
            For NC_Indx = 0 To FCs.Count - 1
                Sum_Min_Amt = Sum_Min_Amt + FCs(NC_Indx).Min
            Next
        End If

        If DMI_Indx >= 0 Then
            ' With feed minimums of 5 and 8, the sum is 13, so a DMI maximum of 12 cannot be met
            ' and a conflict is reported.
            If Sum_Min_Amt > NCs(DMI_Indx).Max Then
                c1 = RM.GetString("The sum of your minimum feed amount constraints is greater than your maximum Dry Matter Intake constraint.")
                Conflicts.Add(c1)
            End If
        End If

        'We want to make sure that the sum of the max constraints aren't smaller than the DMI constraint
        Sum_Max_Amt = 0
        If FCs.Count > 0 Then
            For NC_Indx = 0 To FCs.Count - 1
                Sum_Max_Amt = Sum_Max_Amt + FCs(NC_Indx).Max
            Next
        End If
        If DMI_Indx >= 0 Then
            ' With feed maximums of 3 and 4, the sum is 7, so a DMI minimum of 10 cannot be
            ' reached.
            If Sum_Max_Amt < NCs(DMI_Indx).Min Then
                c1 = RM.GetString("The sum of your maximum feed amount constraints is less than your minimum Dry Matter Intake constraint.")
                Conflicts.Add(c1)
            End If
        End If

        If NCs.Count > 0 Then
            For NC_Indx = 0 To NCs.Count - 1
                c1 = Nutrient_Present_In_Ration(NCs(NC_Indx).Name, C, FCs)
                ' Nutrient_Present_In_Ration returns either a message or blank text, and a blank
                ' or whitespace-only result adds nothing.
                If Trim(c1) <> "" Then
                    Conflicts.Add(c1)
                End If
            Next
        End If
    End Sub

End Module

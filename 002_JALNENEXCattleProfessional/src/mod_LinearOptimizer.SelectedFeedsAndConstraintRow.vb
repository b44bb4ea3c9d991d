' Builds the inputs for a linear ration optimizer. GetSelectedFeeds matches each selected feed
' constraint against the animal's current ration recipe and returns the matching ingredient or
' composite feed objects. Get_Nutrient_Constraint_Row turns one nutrient constraint into a row
' with one coefficient per selected feed, plus lower and upper right-hand-side bounds. Coefficient
' order follows the list from GetSelectedFeeds, so every row built from the same list keeps its
' columns aligned. When body condition score is above target, the energy, protein and amino-acid
' bounds are lowered by the daily body-reserve amounts.
#Region "Imports"

Imports JALNENEX.Cattle_Class_Library
Imports FarPoint.Win.Spread
Imports MathNet.Numerics
Imports FarPoint.Win.Spread.CellType
Imports System.Text.RegularExpressions
Imports System.Math
Imports System.Drawing
Imports System.Windows
Imports Newtonsoft.Json
#End Region

Partial Module mod_LinearOptimizer

    '----------------------------------------------------------------------------------------------------
    ' GET OTHER FEEDS USED IN THE RATION (PASTURES, HAY AND SILAGE FEEDS FOR NOW)
    '----------------------------------------------------------------------------------------------------
    Function GetSelectedFeeds(ByVal C As clsCattle,
                              ByVal FCs As List(Of linFC)) As ArrayList

        'Gather all feeds used in the current ration:
        Dim SelFds As New ArrayList

        'Iterate through and capture the selected feeds:
        If FCs.Count > 0 Then
            ' The result follows the order of FCs, not the recipe order. A selected constraint
            ' with no matching recipe feed is skipped, so the list can be shorter than the number
            ' of selected constraints.
            For j As Integer = 0 To FCs.Count - 1 Step 1

                Dim FC As linFC = FCs.Item(j)

                If FC.Selected = True Then 'find it in the current ration

                    For i As Integer = 0 To C.Ration.Recipe.Feeds.Count - 1 Step 1

                        ' Recipe entries that are neither clsFeed nor clsComposite are never
                        ' matched.
                        If TypeOf C.Ration.Recipe.Feeds(i) Is clsFeed Then 'only if feed is INGREDEINT

                            Dim obj_Ration_Feed As clsFeed = C.Ration.Recipe.Feeds(i)

                            If obj_Ration_Feed.ID = FC.FeedID Then
                                SelFds.Add(obj_Ration_Feed)
                                ' Only the first recipe entry with this ID is added for each
                                ' constraint.
                                Exit For
                            End If

                        ElseIf TypeOf C.Ration.Recipe.Feeds(i) Is clsComposite Then 'only if feed is COMPOSITE
                            Dim obj_Ration_Feed As clsComposite = C.Ration.Recipe.Feeds(i)

                            If obj_Ration_Feed.ID = FC.FeedID Then
                                SelFds.Add(obj_Ration_Feed)
                                Exit For
                            End If

                        End If

                    Next

                End If

            Next
        End If

        Return SelFds

    End Function

    '----------------------------------------------------------------------------------------------------
    ' GET THE NUTRIENT CONSTRAINT ROW
    '----------------------------------------------------------------------------------------------------
    Function Get_Nutrient_Constraint_Row(ByVal optC As clsCattle,
                                         ByVal NC As linNC,
                                         ByVal SelFds As ArrayList) As NutrientConstraint

        ' The row is named after the constraint, so the name also decides the bound rules below.
        Dim row As New NutrientConstraint(NC.Name)

        'Get nutrient coefficients
        If SelFds.Count > 0 Then
            For i As Integer = 0 To SelFds.Count - 1 Step 1
                ' Coefficient i belongs to SelFds item i. An empty feed list gives a row with no
                ' coefficients but still sets its bounds.
                row.Coefs.Add(Get_Nutrient_Coefficient(optC, NC.Name, SelFds.Item(i)))
            Next
        End If

        'Get the RHS linear constraints for each nutrient:
        Select Case NC.Name

            ' The DCAD rows take their bounds from minVal and maxVal instead of Min and Max.
            Case "DCAD1 (meq/kg)", "DCAD2 (meq/kg)"

                row.RHS_LB = NC.minVal
                row.RHS_UB = NC.maxVal

            Case Else

                row.RHS_LB = NC.Min
                row.RHS_UB = NC.Max

        End Select

        'Adjustment need for Body reserves???
        If optC.BCS5 > optC.Target_BCS5 Then

            'Adjustments to the NUTRIENT RESTRICTIONS:
            Select Case NC.Name

                Case "ME"

                    ' The lower bound is clamped at zero but the upper bound is not. For example,
                    ' Min 200 with a difference of 30 gives 170, and a difference of 250 gives 0.
                    row.RHS_LB = Max(NC.Min - optC.Reserves.Target_BCS_Loss_Energy_Diff_PerDay, 0)
                    row.RHS_UB = NC.Max - optC.Reserves.Target_BCS_Loss_Energy_Diff_PerDay

                Case "MP"

                    row.RHS_LB = Max(NC.Min - optC.Reserves.Target_BCS_Loss_MP_Diff_PerDay, 0)
                    row.RHS_UB = NC.Max - optC.Reserves.Target_BCS_Loss_MP_Diff_PerDay

            End Select


            'Adjustments to the AMINO ACID RESTRICTIONS:
            Dim idxAA As Integer = -1
            ' Substrings are tested in this order and the first match wins. The resulting index
            ' selects the entry of Target_BCS_Loss_Rel_AA.
            If NC.Name.ToUpper.Contains("MET") Then
                idxAA = 0
            ElseIf NC.Name.ToUpper.Contains("LYS") Then
                idxAA = 1
            ElseIf NC.Name.ToUpper.Contains("ARG") Then
                idxAA = 2
            ElseIf NC.Name.ToUpper.Contains("THR") Then
                idxAA = 3
            ElseIf NC.Name.ToUpper.Contains("LEU") Then
                idxAA = 4
            ElseIf NC.Name.ToUpper.Contains("ILE") Then
                idxAA = 5
            ElseIf NC.Name.ToUpper.Contains("VAL") Then
                idxAA = 6
            ElseIf NC.Name.ToUpper.Contains("HIS") Then
                idxAA = 7
            ElseIf NC.Name.ToUpper.Contains("PHE") Then
                idxAA = 8
            ElseIf NC.Name.ToUpper.Contains("TRP") Then
                idxAA = 9
            End If
            If Not idxAA = -1 Then
                ' These bounds replace any set above and are computed again from NC.Min and
                ' NC.Max, with the same zero clamp on the lower bound only.
                row.RHS_LB = Max(NC.Min - optC.Reserves.Target_BCS_Loss_Rel_AA(idxAA), 0)
                row.RHS_UB = NC.Max - optC.Reserves.Target_BCS_Loss_Rel_AA(idxAA)
            End If
        End If

        Return row

    End Function

End Module

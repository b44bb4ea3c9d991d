' Checks the imported grid on the CSV import form before the data is taken in, and colours each
' out-of-range reading red. For each data row, CheckImportData looks up the row's group through
' the location in column 2 and the group in column 1. It loads that group's animal-type limits
' into a clsMinMax object, then compares every recognised column against them. Weight readings
' first pass through GetCorrectImportValues, which turns pound figures into kilograms when the
' metric setting is off. The two methods must match column headings through the same RM keys, or
' weight readings are checked unconverted.
Imports JALNENEX.Cattle
Imports System.Math
Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports System.Text
Imports System.Drawing
Imports System.Drawing.Printing
Imports dotCattle_to_Feedsheets.FeedSheets.Entities
Imports dotCattle_to_Feedsheets.FeedSheets.Enums
Imports dotCattle_to_Feedsheets.FeedSheets
Imports FeedSheets.DataConnections
Imports FeedSheets.Conversion.Map
Imports JALNENEX.Cattle.Professional.CultureInfoEx

Partial Public Class frmCSVImport
    Inherits System.Windows.Forms.Form

#Region "Variable Declarations"


#End Region


    ''' <summary>
    ''' Changes the sheet in place: it may rewrite cell values as well as background colours, so run
    ''' it again after editing cells to refresh the highlighting.
    ''' </summary>
    Private Sub CheckImportData()
        ' this method simply scans the ranges of acceptable values to display the background colour of any cells falling outside these values.
        ' negative values are also replaced with zeroes.
        Dim cellValueMinMax As New clsMinMax

        ' Row 0 holds the column headings that the Select Case matches against, so data rows start
        ' at 1. If the sheet has only the heading row, the loop body never runs.
        For row As Integer = 1 To fpsImport.ActiveSheet.RowCount - 1


            ' The outer Try covers the whole row. If the group lookup fails, or any non-cast
            ' exception escapes the inner Try, the Catch below re-stripes every cell from column 1
            ' on. That also clears any red already set earlier in the same row.
            Try
                ' One clsMinMax instance is reused for all rows, and its limits are reloaded here
                ' for each row. This way a row is always judged by its own group's animal type,
                ' never by the previous row's.
                cellValueMinMax.SetMinMaxValues(currentFarm.Locations(fpsImport.ActiveSheet.Cells(row, 2).Value).Get_Group(fpsImport.ActiveSheet.Cells(row, 1).Value).AnimalType)

                ' Columns 0 to 2 hold identifying data (column 1 the group, column 2 the location)
                ' and are not range-checked. A column whose heading matches no Case below is left
                ' completely untouched.
                For column As Integer = 3 To fpsImport.ActiveSheet.ColumnCount - 1
                    ' Only InvalidCastException is handled per cell. It comes from late-bound
                    ' comparisons such as text against a number, so one bad cell does not abandon
                    ' the rest of the row.
                    Try
                        ' every reading from the fourth column onwards is checked against a series of values for the type of data measured.
                        Select Case fpsImport.ActiveSheet.Cells(0, column).Value

                            Case RM.GetString("Age (months)")
                                ' Negatives are zeroed before the range test, so the test sees 0
                                ' and not the original value. If Age_MIN is above zero, a typed -3
                                ' becomes 0 and is still flagged red.
                                If fpsImport.ActiveSheet.Cells(row, column).Value < 0 Then

                                    fpsImport.ActiveSheet.Cells(row, column).Value = 0
                                End If

                                ' The non-short-circuit And evaluates all three terms. The
                                ' IsNullOrEmpty term keeps blank cells from ever being flagged,
                                ' whatever the comparisons give.
                                If (fpsImport.ActiveSheet.Cells(row, column).Value < cellValueMinMax.Age_MIN Or _
                                    fpsImport.ActiveSheet.Cells(row, column).Value > cellValueMinMax.Age_MAX) _
                                    And Not String.IsNullOrEmpty(fpsImport.ActiveSheet.Cells(row, column).Value) Then

                                    fpsImport.ActiveSheet.Cells(row, column).BackColor = Color.Red
                                ElseIf row Mod 2 = 0 Then
                                    fpsImport.ActiveSheet.Cells(row, column).BackColor = Color.LightBlue
                                Else
                                    fpsImport.ActiveSheet.Cells(row, column).BackColor = Color.White
                                End If


                            ' Same zero-then-range pattern as Age, with limits from the
                            ' DaysPreg_MIN and DaysPreg_MAX pair.
                            Case RM.GetString("Days Pregnant")
                                If fpsImport.ActiveSheet.Cells(row, column).Value < 0 Then
                                    fpsImport.ActiveSheet.Cells(row, column).Value = 0
                                End If

                                If (fpsImport.ActiveSheet.Cells(row, column).Value < cellValueMinMax.DaysPreg_MIN Or _
                                    fpsImport.ActiveSheet.Cells(row, column).Value > cellValueMinMax.DaysPreg_MAX) _
                                    And Not String.IsNullOrEmpty(fpsImport.ActiveSheet.Cells(row, column).Value) Then

                                    fpsImport.ActiveSheet.Cells(row, column).BackColor = Color.Red
                                ElseIf row Mod 2 = 0 Then
                                    fpsImport.ActiveSheet.Cells(row, column).BackColor = Color.LightBlue
                                Else
                                    fpsImport.ActiveSheet.Cells(row, column).BackColor = Color.White
                                End If

                            ' Days Since Calving follows the same pattern, checked against the
                            ' DaysSinceCalving limits loaded for this row's animal type.
                            Case RM.GetString("Days Since Calving")

                                If fpsImport.ActiveSheet.Cells(row, column).Value < 0 Then
                                    fpsImport.ActiveSheet.Cells(row, column).Value = 0
                                End If

                                If (fpsImport.ActiveSheet.Cells(row, column).Value < cellValueMinMax.DaysSinceCalving_MIN Or _
                                    fpsImport.ActiveSheet.Cells(row, column).Value > cellValueMinMax.DaysSinceCalving_MAX) _
                                    And Not String.IsNullOrEmpty(fpsImport.ActiveSheet.Cells(row, column).Value) Then

                                    fpsImport.ActiveSheet.Cells(row, column).BackColor = Color.Red
                                ElseIf row Mod 2 = 0 Then
                                    fpsImport.ActiveSheet.Cells(row, column).BackColor = Color.LightBlue
                                Else
                                    fpsImport.ActiveSheet.Cells(row, column).BackColor = Color.White
                                End If


                            ' Calving Interval is compared raw, with no unit conversion, against
                            ' the CalvingInterval limits.
                            Case RM.GetString("Calving Interval")

                                If fpsImport.ActiveSheet.Cells(row, column).Value < 0 Then
                                    fpsImport.ActiveSheet.Cells(row, column).Value = 0
                                End If

                                If (fpsImport.ActiveSheet.Cells(row, column).Value < cellValueMinMax.CalvingInterval_MIN Or _
                                    fpsImport.ActiveSheet.Cells(row, column).Value > cellValueMinMax.CalvingInterval_MAX) _
                                    And Not String.IsNullOrEmpty(fpsImport.ActiveSheet.Cells(row, column).Value) Then

                                    fpsImport.ActiveSheet.Cells(row, column).BackColor = Color.Red
                                ElseIf row Mod 2 = 0 Then
                                    fpsImport.ActiveSheet.Cells(row, column).BackColor = Color.LightBlue

                                Else
                                    fpsImport.ActiveSheet.Cells(row, column).BackColor = Color.White
                                End If

                            ' Calf Birth Weight is one of the four columns whose value is
                            ' converted before comparison, because the clsMinMax limits are held
                            ' in kilograms.
                            Case RM.GetString("Calf Birth Weight")

                                If fpsImport.ActiveSheet.Cells(row, column).Value < 0 Then
                                    fpsImport.ActiveSheet.Cells(row, column).Value = 0
                                End If

                                ' GetCorrectImportValues is called once for each bound. For
                                ' example, with the metric setting off, an entry of 80 becomes
                                ' Round(80 × 0.45359237, 2) = 36.29 before it is compared with
                                ' CBW_MIN and CBW_MAX. A non-numeric entry makes CDbl throw
                                ' InvalidCastException, which the per-cell Catch turns red.
                                If (GetCorrectImportValues(RM.GetString("Calf Birth Weight"), fpsImport.ActiveSheet.Cells(row, column).Value) < cellValueMinMax.CBW_MIN Or _
                                    GetCorrectImportValues(RM.GetString("Calf Birth Weight"), fpsImport.ActiveSheet.Cells(row, column).Value) > cellValueMinMax.CBW_MAX) _
                                    And Not String.IsNullOrEmpty(fpsImport.ActiveSheet.Cells(row, column).Value) Then

                                    fpsImport.ActiveSheet.Cells(row, column).BackColor = Color.Red
                                ElseIf row Mod 2 = 0 Then
                                    fpsImport.ActiveSheet.Cells(row, column).BackColor = Color.LightBlue
                                Else
                                    fpsImport.ActiveSheet.Cells(row, column).BackColor = Color.White
                                End If

                            ' Age of First Calving is compared raw against the AOFC limits.
                            Case RM.GetString("Age of First Calving")

                                If fpsImport.ActiveSheet.Cells(row, column).Value < 0 Then
                                    fpsImport.ActiveSheet.Cells(row, column).Value = 0
                                End If

                                If (fpsImport.ActiveSheet.Cells(row, column).Value < cellValueMinMax.AOFC_MIN Or _
                                    fpsImport.ActiveSheet.Cells(row, column).Value > cellValueMinMax.AOFC_MAX) _
                                    And Not String.IsNullOrEmpty(fpsImport.ActiveSheet.Cells(row, column).Value) Then

                                    fpsImport.ActiveSheet.Cells(row, column).BackColor = Color.Red
                                ElseIf row Mod 2 = 0 Then
                                    fpsImport.ActiveSheet.Cells(row, column).BackColor = Color.LightBlue
                                Else
                                    fpsImport.ActiveSheet.Cells(row, column).BackColor = Color.White
                                End If

                            ' Milk Production is converted the same way as weights: with the
                            ' metric setting off, 50 is compared as 22.68.
                            Case RM.GetString("Milk Production")

                                If fpsImport.ActiveSheet.Cells(row, column).Value < 0 Then
                                    fpsImport.ActiveSheet.Cells(row, column).Value = 0
                                End If
                                ' The stored cell value stays as entered; only the comparison uses
                                ' the converted figure, so the imperial number remains in the
                                ' grid.
                                If (GetCorrectImportValues(RM.GetString("Milk Production"), fpsImport.ActiveSheet.Cells(row, column).Value) < cellValueMinMax.MilkProduction_MIN Or _
                                    GetCorrectImportValues(RM.GetString("Milk Production"), fpsImport.ActiveSheet.Cells(row, column).Value) > cellValueMinMax.MilkProduction_MAX) _
                                    And Not String.IsNullOrEmpty(fpsImport.ActiveSheet.Cells(row, column).Value) Then

                                    fpsImport.ActiveSheet.Cells(row, column).BackColor = Color.Red
                                ElseIf row Mod 2 = 0 Then
                                    fpsImport.ActiveSheet.Cells(row, column).BackColor = Color.LightBlue
                                Else
                                    fpsImport.ActiveSheet.Cells(row, column).BackColor = Color.White
                                End If

                            ' Milk Fat, Milk Protein and Milk Lactose below are each compared
                            ' unconverted against their own MIN/MAX pair from clsMinMax.
                            Case RM.GetString("Milk Fat")

                                If fpsImport.ActiveSheet.Cells(row, column).Value < 0 Then
                                    fpsImport.ActiveSheet.Cells(row, column).Value = 0
                                End If

                                If (fpsImport.ActiveSheet.Cells(row, column).Value < cellValueMinMax.MilkFat_MIN Or _
                                    fpsImport.ActiveSheet.Cells(row, column).Value > cellValueMinMax.MilkFat_MAX) _
                                    And Not String.IsNullOrEmpty(fpsImport.ActiveSheet.Cells(row, column).Value) Then

                                    fpsImport.ActiveSheet.Cells(row, column).BackColor = Color.Red
                                ElseIf row Mod 2 = 0 Then
                                    fpsImport.ActiveSheet.Cells(row, column).BackColor = Color.LightBlue
                                Else
                                    fpsImport.ActiveSheet.Cells(row, column).BackColor = Color.White
                                End If

                            ' Milk Protein uses the MilkProtein limits and the same
                            ' zero-then-range steps.
                            Case RM.GetString("Milk Protein")

                                If fpsImport.ActiveSheet.Cells(row, column).Value < 0 Then
                                    fpsImport.ActiveSheet.Cells(row, column).Value = 0
                                End If

                                If (fpsImport.ActiveSheet.Cells(row, column).Value < cellValueMinMax.MilkProtein_MIN Or _
                                    fpsImport.ActiveSheet.Cells(row, column).Value > cellValueMinMax.MilkProtein_MAX) _
                                    And Not String.IsNullOrEmpty(fpsImport.ActiveSheet.Cells(row, column).Value) Then

                                    fpsImport.ActiveSheet.Cells(row, column).BackColor = Color.Red
                                ElseIf row Mod 2 = 0 Then
                                    fpsImport.ActiveSheet.Cells(row, column).BackColor = Color.LightBlue
                                Else
                                    fpsImport.ActiveSheet.Cells(row, column).BackColor = Color.White
                                End If

                            ' Milk Lactose uses the MilkLactose limits and the same
                            ' zero-then-range steps.
                            Case RM.GetString("Milk Lactose")

                                If fpsImport.ActiveSheet.Cells(row, column).Value < 0 Then
                                    fpsImport.ActiveSheet.Cells(row, column).Value = 0
                                End If

                                If (fpsImport.ActiveSheet.Cells(row, column).Value < cellValueMinMax.MilkLactose_MIN Or _
                                    fpsImport.ActiveSheet.Cells(row, column).Value > cellValueMinMax.MilkLactose_MAX) _
                                    And Not String.IsNullOrEmpty(fpsImport.ActiveSheet.Cells(row, column).Value) Then

                                    fpsImport.ActiveSheet.Cells(row, column).BackColor = Color.Red
                                ElseIf row Mod 2 = 0 Then
                                    fpsImport.ActiveSheet.Cells(row, column).BackColor = Color.LightBlue
                                Else
                                    fpsImport.ActiveSheet.Cells(row, column).BackColor = Color.White
                                End If

                            ' Body condition score does not use clsMinMax. It has a fixed range of
                            ' 1 to 5 for every animal type.
                            Case RM.GetString("BCS (1-5)")

                                If fpsImport.ActiveSheet.Cells(row, column).Value < 0 Then
                                    fpsImport.ActiveSheet.Cells(row, column).Value = 0
                                End If

                                ' A negative score is already zeroed above and then fails the
                                ' lower bound of 1, so it is always shown red. For example, 0.5 is
                                ' red and 5 is accepted.
                                If (fpsImport.ActiveSheet.Cells(row, column).Value < 1 Or _
                                    fpsImport.ActiveSheet.Cells(row, column).Value > 5) _
                                    And Not String.IsNullOrEmpty(fpsImport.ActiveSheet.Cells(row, column).Value) Then

                                    fpsImport.ActiveSheet.Cells(row, column).BackColor = Color.Red
                                ElseIf row Mod 2 = 0 Then
                                    fpsImport.ActiveSheet.Cells(row, column).BackColor = Color.LightBlue
                                Else
                                    fpsImport.ActiveSheet.Cells(row, column).BackColor = Color.White
                                End If

                            ' Mean FBW is converted from pounds when the metric setting is off,
                            ' then checked against MeanFBW_MIN and MeanFBW_MAX.
                            Case RM.GetString("Mean FBW")

                                If fpsImport.ActiveSheet.Cells(row, column).Value < 0 Then
                                    fpsImport.ActiveSheet.Cells(row, column).Value = 0
                                End If

                                If (GetCorrectImportValues(RM.GetString("Mean FBW"), fpsImport.ActiveSheet.Cells(row, column).Value) < cellValueMinMax.MeanFBW_MIN Or _
                                    GetCorrectImportValues(RM.GetString("Mean FBW"), fpsImport.ActiveSheet.Cells(row, column).Value) > cellValueMinMax.MeanFBW_MAX) _
                                    And Not String.IsNullOrEmpty(fpsImport.ActiveSheet.Cells(row, column).Value) Then

                                    fpsImport.ActiveSheet.Cells(row, column).BackColor = Color.Red
                                ElseIf row Mod 2 = 0 Then
                                    fpsImport.ActiveSheet.Cells(row, column).BackColor = Color.LightBlue
                                Else
                                    fpsImport.ActiveSheet.Cells(row, column).BackColor = Color.White
                                End If

                            ' ADG goes through the same pound-to-kilogram conversion before its
                            ' range check.
                            Case RM.GetString("ADG")

                                If fpsImport.ActiveSheet.Cells(row, column).Value < 0 Then
                                    fpsImport.ActiveSheet.Cells(row, column).Value = 0
                                End If

                                If (GetCorrectImportValues(RM.GetString("ADG"), fpsImport.ActiveSheet.Cells(row, column).Value) < cellValueMinMax.ADG_MIN Or _
                                    GetCorrectImportValues(RM.GetString("ADG"), fpsImport.ActiveSheet.Cells(row, column).Value) > cellValueMinMax.ADG_MAX) _
                                    And Not String.IsNullOrEmpty(fpsImport.ActiveSheet.Cells(row, column).Value) Then

                                    fpsImport.ActiveSheet.Cells(row, column).BackColor = Color.Red
                                ElseIf row Mod 2 = 0 Then
                                    fpsImport.ActiveSheet.Cells(row, column).BackColor = Color.LightBlue
                                Else
                                    fpsImport.ActiveSheet.Cells(row, column).BackColor = Color.White
                                End If

                            ' Animal Type is a text column, so there is no zeroing step; only
                            ' membership in a fixed list is tested.
                            Case RM.GetString("Animal Type")


                                ' The six accepted names are literal English strings compared
                                ' exactly, including case, while the heading itself is matched
                                ' through RM. AndAlso skips the comparisons for blank cells, which
                                ' fall through to striping.
                                If Not String.IsNullOrEmpty(fpsImport.ActiveSheet.Cells(row, column).Value) _
                                    AndAlso (Not (fpsImport.ActiveSheet.Cells(row, column).Value.ToString = "Lactating Dairy Cow" _
                                    Or fpsImport.ActiveSheet.Cells(row, column).Value.ToString = "Lactating Beef Cow" _
                                        Or fpsImport.ActiveSheet.Cells(row, column).Value.ToString = "Dry Cow" _
                                        Or fpsImport.ActiveSheet.Cells(row, column).Value.ToString = "Replacement Heifer" _
                                        Or fpsImport.ActiveSheet.Cells(row, column).Value.ToString = "Growing/Finishing" _
                                        Or fpsImport.ActiveSheet.Cells(row, column).Value.ToString = "Dual Purpose")) Then

                                    fpsImport.ActiveSheet.Cells(row, column).BackColor = Color.Red
                                ElseIf row Mod 2 = 0 Then
                                    fpsImport.ActiveSheet.Cells(row, column).BackColor = Color.LightBlue
                                Else
                                    fpsImport.ActiveSheet.Cells(row, column).BackColor = Color.White
                                End If

                        End Select

                    Catch ex As InvalidCastException
                        ' A cell that could not be compared is marked red only when it holds
                        ' something. A blank cell keeps whatever colour it already had, because no
                        ' striping happens on this path.
                        If Not String.IsNullOrEmpty(fpsImport.ActiveSheet.Cells(row, column).Value) Then
                            fpsImport.ActiveSheet.Cells(row, column).BackColor = Color.Red
                        End If

                    End Try
                Next
            Catch ex As Exception
                ' This fallback starts at column 1, not 3, so the group and location cells are
                ' re-striped too. Column 0 is left as it was.
                For column As Integer = 1 To fpsImport.ActiveSheet.ColumnCount - 1
                    ' IsNumeric guards the negative test so that text cells cannot raise a cast
                    ' error inside this Catch block, where nothing would handle it.
                    If IsNumeric(fpsImport.ActiveSheet.Cells(row, column).Value) Then
                        If fpsImport.ActiveSheet.Cells(row, column).Value < 0 Then
                            fpsImport.ActiveSheet.Cells(row, column).Value = 0
                        End If
                    End If
                    ' The row gets plain striping with no red at all, because without a resolved
                    ' group there are no limits to judge it by.
                    If row Mod 2 = 0 Then
                        fpsImport.ActiveSheet.Cells(row, column).BackColor = Color.LightBlue
                    Else
                        fpsImport.ActiveSheet.Cells(row, column).BackColor = Color.White
                    End If
                Next

            End Try

        Next
    End Sub

    ''' <summary>
    ''' Returns the value that CheckImportData compares with clsMinMax limits. Only the four
    ''' weight-like headings are converted; every other field, and every field in metric mode, comes
    ''' back as the same object passed in.
    ''' </summary>
    Private Function GetCorrectImportValues(ByVal field As String, ByVal value As Object) As Object
        ' imperial data values entered here are converted back to their SI (kg) values.

        Select Case field
            ' These Case labels must use the same RM keys as CheckImportData and the import pass
            ' in. Both pass the RM.GetString result, the column's heading.
            Case RM.GetString("Calf Birth Weight")
                ' In metric mode the value is returned uncast, so it may still be a string or
                ' Nothing, and the caller's late-bound comparison handles it.
                If My.Settings.Metric Then
                    Return value

                Else

                    ' 0.45359237 converts pounds to kilograms, rounded to two places. For example,
                    ' 1000 becomes 453.59.
                    Return Math.Round(CDbl(value) * 0.45359237, 2)
                End If

            Case RM.GetString("Milk Production")

                If My.Settings.Metric Then
                    Return value

                Else

                    ' Milk Production uses the identical pound-to-kilogram factor and rounding as
                    ' the weights.
                    Return Math.Round(CDbl(value) * 0.45359237, 2)
                End If

            Case RM.GetString("Mean FBW")

                If My.Settings.Metric Then
                    Return value

                Else

                    ' Mean FBW is converted the same way; 1200 becomes 544.31.
                    Return Math.Round(CDbl(value) * 0.45359237, 2)
                End If

            Case RM.GetString("ADG")

                If My.Settings.Metric Then
                    Return value

                Else

                    ' ADG is converted with the same factor; 2.5 becomes 1.13.
                    Return Math.Round(CDbl(value) * 0.45359237, 2)
                End If

            ' Headings that need no unit change, including every non-weight column, pass through
            ' unchanged, so calling this for any field is harmless.
            Case Else
                Return value
        End Select
    End Function


End Class

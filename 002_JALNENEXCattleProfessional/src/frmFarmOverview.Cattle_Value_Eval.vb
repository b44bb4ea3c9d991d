' Range-checks a single herd input value on the farm overview form and turns an out-of-range value
' into a localized two-line message. Cattle_Value_Eval first calls Set_Cattle_Min_Max_Values for
' the animal type. It then matches the variable label to one of the bound pairs held as form
' fields, tests the value inclusively, and either leaves "OK" or builds the message. Bounds for
' weight, milk yield and hair depth are compared as held and pass through DisplayWeight or
' DisplaySmDepth only when printed, with the unit word picked from My.Settings.Metric. A result of
' "OK" means there is nothing to display.
Option Explicit On

Imports JALNENEX.cattle.Data
Imports edtFTPnet
Imports SprightlySoftAWS.NET_AWS
Imports DevComponents.DotNetBar
Imports JALNENEX.Cattle.Type
Imports System.Math
Imports System.Convert
Imports System
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports MathNet.Numerics.Distributions.Normal
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports C1.C1Report
Imports BCrypt.Net

Partial Public Class frmFarmOverview
    Inherits System.Windows.Forms.Form

#Region " Variables "


#End Region

#Region " Procedures - Validation Ranges "

    ''' <summary>
    ''' AT selects the animal type whose bounds apply, and it also lowers the age floor for two
    ''' types. Variable must match one of the Case labels exactly, including the unit in
    ''' parentheses; any label not listed returns "OK" without Value being checked at all. Value is
    ''' a Single compared directly against the bound fields, so it must already be in whatever unit
    ''' those fields hold.
    ''' </summary>
    Public Function Cattle_Value_Eval(ByVal AT As String, ByVal Variable As String, ByVal Value As Single) As String

        'this function checks herd variable input values and returns any messages if the
        'value is outside of the stated range

        'the function returns "OK" when no error message is to be displayed, otherwise the message that needs to be displayed

        Cattle_Value_Eval = "OK"
        ' This call must come before the Select. None of the *_MIN or *_MAX fields read below is
        ' assigned in this function, so whatever this call puts in place for AT is what both the
        ' comparisons and the printed ranges use.
        Set_Cattle_Min_Max_Values(AT)

        ' Each case has the same shape: an inclusive range test, then a message built in two
        ' steps. The first assignment replaces "OK" with the localized "Invalid Value for:" line,
        ' the display name and vbCrLf; the second appends the localized range sentence. A new
        ' variable should keep both steps, since a failing result is only told apart from success
        ' by not being "OK".
        Select Case Variable

            Case "Number of Animals"
                ' Both bounds are inclusive: a count equal to NumAnimals_MIN or NumAnimals_MAX
                ' passes, and only values strictly outside produce a message. Or evaluates both
                ' comparisons, which has no effect here because neither has side effects.
                If Value < NumAnimals_MIN Or Value > NumAnimals_MAX Then
                    Cattle_Value_Eval = RM.GetString("Invalid Value for:") & "  " & RM.GetString("Number of Animals") & vbCrLf
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " & Format(NumAnimals_MIN, "0") & " - " & Format(NumAnimals_MAX, "0") & "."
                End If

            Case "Days In Cycle"
                If Value < DaysInCycle_MIN Or Value > DaysInCycle_MAX Then
                    Cattle_Value_Eval = RM.GetString("Invalid Value for:") & "  " & RM.GetString("Days In Cycle") & vbCrLf
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " & Format(DaysInCycle_MIN, "0") & " - " & Format(DaysInCycle_MAX, "0") & "."
                End If

            ' Age is the one check whose lower bound depends on AT instead of coming straight from
            ' a bound field.
            Case "Age (months)"
                Dim Temp_Age_MIN As Single

                Select Case AT
                    Case "Replacement Heifer", "Growing/Finishing"
                        ' Replacement heifers and growing/finishing animals accept ages down to
                        ' 0.1 months whatever Age_MIN holds. For these types 0.1 passes and 0.05
                        ' fails, while any other AT uses Age_MIN as the floor. The upper bound is
                        ' Age_MAX for every type.
                        Temp_Age_MIN = 0.1
                    Case Else
                        Temp_Age_MIN = Age_MIN
                End Select

                If Value < Temp_Age_MIN Or Value > Age_MAX Then
                    Cattle_Value_Eval = RM.GetString("Invalid Value for:") & "  " & RM.GetString("Age") & vbCrLf
                    ' The message prints the floor actually used, so a Growing/Finishing animal
                    ' sees 0.10 as the minimum. Both bounds are formatted to two decimals,
                    ' followed by the localized "months_" word.
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " & Format(Temp_Age_MIN, "0.00") & " - " & Format(Age_MAX, "0.00") & " " & RM.GetString("months_") & "."
                End If


            Case "Days Pregnant"
                If Value < DaysPreg_MIN Or Value > DaysPreg_MAX Then
                    Cattle_Value_Eval = RM.GetString("Invalid Value for:") & "  " & RM.GetString("Days Pregnant") & vbCrLf
                    ' Day counts are shown as whole numbers followed by the localized "^^days"
                    ' word; the key is passed to RM exactly as written.
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " & Format(DaysPreg_MIN, "0") & " - " & Format(DaysPreg_MAX, "0") & " " & RM.GetString("^^days") & "."
                End If

            Case "Days Since Calving"
                If Value < DaysSinceCalving_MIN Or Value > DaysSinceCalving_MAX Then
                    Cattle_Value_Eval = RM.GetString("Invalid Value for:") & "  " & RM.GetString("Days Since Calving") & vbCrLf
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " & Format(DaysSinceCalving_MIN, "0") & " - " & Format(DaysSinceCalving_MAX, "0") & " " & RM.GetString("^^days") & "."
                End If

            Case "Calving Interval"
                If Value < CalvingInterval_MIN Or Value > CalvingInterval_MAX Then
                    Cattle_Value_Eval = RM.GetString("Invalid Value for:") & "  " & RM.GetString("Calving Interval") & vbCrLf
                    ' Calving interval bounds are printed to two decimals, and no unit word is
                    ' appended.
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " & Format(CalvingInterval_MIN, "0.00") & " - " & Format(CalvingInterval_MAX, "0.00") & "."
                End If

            Case "Calf Birth Weight (kg)", "Calf Birth Weight (lbs)"
                ' The kg and lbs labels share one check. Value is compared to CBW_MIN and CBW_MAX
                ' with no unit conversion, so the unit in the label affects only the message,
                ' through My.Settings.Metric, and never the comparison.
                If Value < CBW_MIN Or Value > CBW_MAX Then
                    Cattle_Value_Eval = RM.GetString("Invalid Value for:") & "  " & RM.GetString("Calf Birth Weight") & vbCrLf
                    ' Only the printed bounds go through DisplayWeight. The unit word that follows
                    ' is chosen from My.Settings.Metric on the next lines, so the converted
                    ' numbers and the unit label both depend on that one setting.
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " & Format(DisplayWeight(CBW_MIN), "0") & " - " & Format(DisplayWeight(CBW_MAX), "0") & " "
                    If My.Settings.Metric Then
                        Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("kg") & "."
                    Else
                        Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("lbs") & "."
                    End If

                End If

            ' Accepts both the short "AOFC" key and the full label, and reports either one under
            ' the "Age at First Calving" resource name.
            Case "AOFC", "Age of First Calving (months)"
                If Value < AOFC_MIN Or Value > AOFC_MAX Then
                    Cattle_Value_Eval = RM.GetString("Invalid Value for:") & "  " & RM.GetString("Age at First Calving") & vbCrLf
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " & Format(AOFC_MIN, "0.00") & " - " & Format(AOFC_MAX, "0.00") & "."
                End If

            ' Milk yield follows the weight pattern: a raw comparison, DisplayWeight for the
            ' printed bounds at one decimal, and kg/day or lbs/day chosen from My.Settings.Metric.
            Case "Milk Production (kg/day)", "Milk Production (lbs/day)"
                If Value < MilkProduction_MIN Or Value > MilkProduction_MAX Then
                    Cattle_Value_Eval = RM.GetString("Invalid Value for:") & "  " & RM.GetString("Milk Production") & vbCrLf
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " & Format(DisplayWeight(MilkProduction_MIN), "0.0") & " - " & Format(DisplayWeight(MilkProduction_MAX), "0.0") & " "
                    If My.Settings.Metric Then
                        Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("kg/day") & "."
                    Else
                        Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("lbs/day") & "."
                    End If

                End If

            Case "Milk Fat"
                If Value < MilkFat_MIN Or Value > MilkFat_MAX Then
                    Cattle_Value_Eval = RM.GetString("Invalid Value for:") & "  " & RM.GetString("Milk Fat") & vbCrLf
                    ' Milk component bounds are printed to two decimals followed by a literal
                    ' percent sign; the true protein and lactose cases below use the same layout.
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " & Format(MilkFat_MIN, "0.00") & " - " & Format(MilkFat_MAX, "0.00") & "%."
                End If


            Case "Milk True Protein"
                If Value < MilkProtein_MIN Or Value > MilkProtein_MAX Then
                    Cattle_Value_Eval = RM.GetString("Invalid Value for:") & "  " & RM.GetString("Milk True Protein") & vbCrLf
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " & Format(MilkProtein_MIN, "0.00") & " - " & Format(MilkProtein_MAX, "0.00") & "%."
                End If

            Case "Milk Crude Protein"
                ' Crude protein has no bound fields of its own; its range is the true protein
                ' range scaled by 0.93. For example, true protein bounds of 3.00 and 4.00 give an
                ' accepted crude range of 2.79 to 3.72, and the message prints those scaled
                ' numbers. Changing MilkProtein_MIN or MilkProtein_MAX therefore moves both checks
                ' together.
                If Value < 0.93 * MilkProtein_MIN Or Value > 0.93 * MilkProtein_MAX Then
                    Cattle_Value_Eval = RM.GetString("Invalid Value for:") & "  " & RM.GetString("Milk Crude Protein") & vbCrLf
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " & Format(0.93 * MilkProtein_MIN, "0.00") & " - " & Format(0.93 * MilkProtein_MAX, "0.00") & "%."
                End If

            Case "Milk Lactose"
                If Value < MilkLactose_MIN Or Value > MilkLactose_MAX Then
                    Cattle_Value_Eval = RM.GetString("Invalid Value for:") & "  " & RM.GetString("Milk Lactose") & vbCrLf
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " & Format(MilkLactose_MIN, "0.00") & " - " & Format(MilkLactose_MAX, "0.00") & "%."
                End If

                'cow body condition score
            Case "BCS (1-9)"
                ' The 1-9 and 1-5 scales are separate cases with separate bound pairs. Value is
                ' not converted between scales, so the label must name the scale the value was
                ' entered on.
                If Value < BCS9_MIN Or Value > BCS9_MAX Then
                    Cattle_Value_Eval = RM.GetString("Invalid Value for:") & "  " & RM.GetString("BCS (1-9)") & vbCrLf
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " & Format(BCS9_MIN, "0.00") & " - " & Format(BCS9_MAX, "0.00") & "."
                End If

            Case "BCS (1-5)"
                If Value < BCS5_MIN Or Value > BCS5_MAX Then
                    Cattle_Value_Eval = RM.GetString("Invalid Value for:") & "  " & RM.GetString("BCS (1-5)") & vbCrLf
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " & Format(BCS5_MIN, "0.00") & " - " & Format(BCS5_MAX, "0.00") & "."
                End If


            ' Target scores are checked against their own bound fields, distinct from the
            ' current-score pairs above, so the two ranges are set and tested independently.
            Case "Target BCS (1-9)"
                If Value < Target_BCS9_MIN Or Value > Target_BCS9_MAX Then
                    Cattle_Value_Eval = RM.GetString("Invalid Value for:") & "  " & RM.GetString("Target BCS (1-9)") & vbCrLf
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " & Format(Target_BCS9_MIN, "0.00") & " - " & Format(Target_BCS9_MAX, "0.00") & "."
                End If

            Case "Target BCS (1-5)"
                If Value < Target_BCS5_MIN Or Value > Target_BCS5_MAX Then
                    Cattle_Value_Eval = RM.GetString("Invalid Value for:") & "  " & RM.GetString("Target BCS (1-5)") & vbCrLf
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " & Format(Target_BCS5_MIN, "0.00") & " - " & Format(Target_BCS5_MAX, "0.00") & "."
                End If


            Case "Days To Reach Target BCS"

                ' The accepted day range is printed as whole numbers with no unit word.
                If Value < DaysToReachTargetBCS_MIN Or Value > DaysToReachTargetBCS_MAX Then
                    Cattle_Value_Eval = RM.GetString("Invalid Value for:") & "  " & RM.GetString("Days To Reach Target BCS") & vbCrLf
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " & Format(DaysToReachTargetBCS_MIN, "0") & " - " & Format(DaysToReachTargetBCS_MAX, "0") & "."
                End If

            ' Depth uses DisplaySmDepth instead of DisplayWeight for the printed bounds, with cm
            ' or in chosen from My.Settings.Metric. The comparison again uses HairDepth_MIN and
            ' HairDepth_MAX unconverted.
            Case "Hair Depth (cm)", "Hair Depth (in)"
                If Value < HairDepth_MIN Or Value > HairDepth_MAX Then
                    Cattle_Value_Eval = RM.GetString("Invalid Value for:") & "  " & RM.GetString("Hair Depth") & vbCrLf
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " & Format(DisplaySmDepth(HairDepth_MIN), "0.00") & " - " & Format(DisplaySmDepth(HairDepth_MAX), "0.00") & " "
                    If My.Settings.Metric Then
                        Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("cm") & "."
                    Else
                        Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("in") & "."
                    End If

                End If

            ' The mean, mature and period-in/out weight cases from here down print their converted
            ' bounds to three decimals; the final weight cases further down print whole numbers
            ' instead.
            Case "Mean SBW (kg)", "Mean SBW (lbs)"
                If Value < MeanSBW_MIN Or Value > MeanSBW_MAX Then
                    Cattle_Value_Eval = RM.GetString("Invalid Value for:") & "  " & RM.GetString("Mean SBW") & vbCrLf
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " & Format(DisplayWeight(MeanSBW_MIN), "0.000") & " - " & Format(DisplayWeight(MeanSBW_MAX), "0.000") & " "
                    If My.Settings.Metric Then
                        Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("kg") & "."
                    Else
                        Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("lbs") & "."
                    End If

                End If

            Case "Mean FBW (kg)", "Mean FBW (lbs)"
                If Value < MeanFBW_MIN Or Value > MeanFBW_MAX Then
                    Cattle_Value_Eval = RM.GetString("Invalid Value for:") & "  " & RM.GetString("Mean FBW") & vbCrLf
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " & Format(DisplayWeight(MeanFBW_MIN), "0.000") & " - " & Format(DisplayWeight(MeanFBW_MAX), "0.000") & " "
                    If My.Settings.Metric Then
                        Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("kg") & "."
                    Else
                        Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("lbs") & "."
                    End If

                End If

            ' Each SBW/FBW label has its own bound pair, so the limits for mean, mature,
            ' period-in, period-out and final weights can all differ.
            Case "Mature SBW (kg)", "Mature SBW (lbs)"
                If Value < MatureSBW_MIN Or Value > MatureSBW_MAX Then
                    Cattle_Value_Eval = RM.GetString("Invalid Value for:") & "  " & RM.GetString("Mature SBW") & vbCrLf
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " & Format(DisplayWeight(MatureSBW_MIN), "0.000") & " - " & Format(DisplayWeight(MatureSBW_MAX), "0.000") & " "
                    If My.Settings.Metric Then
                        Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("kg") & "."
                    Else
                        Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("lbs") & "."
                    End If

                End If

            Case "Mature FBW (kg)", "Mature FBW (lbs)"
                If Value < MatureFBW_MIN Or Value > MatureFBW_MAX Then
                    Cattle_Value_Eval = RM.GetString("Invalid Value for:") & "  " & RM.GetString("Mature FBW") & vbCrLf
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " & Format(DisplayWeight(MatureFBW_MIN), "0.000") & " - " & Format(DisplayWeight(MatureFBW_MAX), "0.000") & " "
                    If My.Settings.Metric Then
                        Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("kg") & "."
                    Else
                        Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("lbs") & "."
                    End If

                End If

            Case "Period-In SBW (kg)", "Period-In SBW (lbs)"
                If Value < PeriodInSBW_MIN Or Value > PeriodInSBW_MAX Then
                    Cattle_Value_Eval = RM.GetString("Invalid Value for:") & "  " & RM.GetString("Period-In SBW") & vbCrLf
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " & Format(DisplayWeight(PeriodInSBW_MIN), "0.000") & " - " & Format(DisplayWeight(PeriodInSBW_MAX), "0.000") & " "
                    If My.Settings.Metric Then
                        Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("kg") & "."
                    Else
                        Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("lbs") & "."
                    End If

                End If

            Case "Period-In FBW (kg)", "Period-In FBW (lbs)"
                If Value < PeriodInFBW_MIN Or Value > PeriodInFBW_MAX Then
                    Cattle_Value_Eval = RM.GetString("Invalid Value for:") & "  " & RM.GetString("Period-In FBW") & vbCrLf
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " & Format(DisplayWeight(PeriodInFBW_MIN), "0.000") & " - " & Format(DisplayWeight(PeriodInFBW_MAX), "0.000") & " "
                    If My.Settings.Metric Then
                        Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("kg") & "."
                    Else
                        Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("lbs") & "."
                    End If

                End If

            ' Period-out weights keep bound fields separate from period-in, so the range printed
            ' for each comes from its own pair even when both are shown in the same unit.
            Case "Period-Out SBW (kg)", "Period-Out SBW (lbs)"
                If Value < PeriodOutSBW_MIN Or Value > PeriodOutSBW_MAX Then
                    Cattle_Value_Eval = RM.GetString("Invalid Value for:") & "  " & RM.GetString("Period-Out SBW") & vbCrLf
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " & Format(DisplayWeight(PeriodOutSBW_MIN), "0.000") & " - " & Format(DisplayWeight(PeriodOutSBW_MAX), "0.000") & " "
                    If My.Settings.Metric Then
                        Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("kg") & "."
                    Else
                        Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("lbs") & "."
                    End If

                End If

            Case "Period-Out FBW (kg)", "Period-Out FBW (lbs)"
                If Value < PeriodOutFBW_MIN Or Value > PeriodOutFBW_MAX Then
                    Cattle_Value_Eval = RM.GetString("Invalid Value for:") & "  " & RM.GetString("Period-Out FBW") & vbCrLf
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " & Format(DisplayWeight(PeriodOutFBW_MIN), "0.000") & " - " & Format(DisplayWeight(PeriodOutFBW_MAX), "0.000") & " "
                    If My.Settings.Metric Then
                        Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("kg") & "."
                    Else
                        Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("lbs") & "."
                    End If

                End If

            Case "Final SBW (kg)", "Final SBW (lbs)"

                If Value < FinalSBW_MIN Or Value > FinalSBW_MAX Then
                    Cattle_Value_Eval = RM.GetString("Invalid Value for:") & "  " & RM.GetString("Final SBW") & vbCrLf
                    ' Final weights are printed with format "0", so a converted bound is rounded
                    ' to a whole number; a bound of 450.6 after DisplayWeight would display as
                    ' 451. Value is still compared against the unrounded field, so the printed
                    ' range is an approximation of the one enforced.
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " & Format(DisplayWeight(FinalSBW_MIN), "0") & " - " & Format(DisplayWeight(FinalSBW_MAX), "0") & " "
                    If My.Settings.Metric Then
                        Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("kg") & "."
                    Else
                        Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("lbs") & "."
                    End If

                End If

            Case "Final FBW (kg)", "Final FBW (lbs)"

                If Value < FinalFBW_MIN Or Value > FinalFBW_MAX Then
                    Cattle_Value_Eval = RM.GetString("Invalid Value for:") & "  " & RM.GetString("Final FBW") & vbCrLf
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " & Format(DisplayWeight(FinalFBW_MIN), "0") & " - " & Format(DisplayWeight(FinalFBW_MAX), "0") & " "
                    If My.Settings.Metric Then
                        Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("kg") & "."
                    Else
                        Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("lbs") & "."
                    End If

                End If


            ' The days-in-period range is printed as whole days with no unit word.
            Case "Days In Period"
                If Value < DaysInPeriod_MIN Or Value > DaysInPeriod_MAX Then
                    Cattle_Value_Eval = RM.GetString("Invalid Value for:") & "  " & RM.GetString("Days In Period") & vbCrLf
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "    " & Format(DaysInPeriod_MIN, "0") & " - " & Format(DaysInPeriod_MAX, "0") & "."
                End If

            ' Daily gain follows the weight pattern: it is converted through DisplayWeight,
            ' printed to three decimals, and followed by kg/day or lbs/day chosen from
            ' My.Settings.Metric.
            Case "ADG (kg/day)", "ADG (lbs/day)"
                If Value < ADG_MIN Or Value > ADG_MAX Then
                    Cattle_Value_Eval = RM.GetString("Invalid Value for:") & "  " & RM.GetString("ADG") & vbCrLf
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " & Format(DisplayWeight(ADG_MIN), "0.000") & " - " & Format(DisplayWeight(ADG_MAX), "0.000") & " "
                    If My.Settings.Metric Then
                        Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("kg/day") & "."
                    Else
                        Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("lbs/day") & "."
                    End If

                End If


            Case "Final Body Fat"
                If Value < FinalBodyFat_MIN Or Value > FinalBodyFat_MAX Then
                    Cattle_Value_Eval = RM.GetString("Invalid Value for:") & "  " & RM.GetString("Final Body Fat") & vbCrLf
                    ' Body fat bounds are printed rounded to whole percent, while the comparison
                    ' above uses the exact field values. This is the last case, so any Variable
                    ' not matched above leaves the result as "OK".
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " & Format(FinalBodyFat_MIN, "0") & " - " & Format(FinalBodyFat_MAX, "0") & "%."
                End If

        End Select

    End Function

#End Region

End Class

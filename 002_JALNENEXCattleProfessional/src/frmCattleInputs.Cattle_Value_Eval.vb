' Checks one numeric cattle input against its allowed range and returns either the literal "OK" or
' a two-line message naming the input and its permitted bounds. The caller passes the animal type,
' the input's label text and the value. The function first calls SetMinMaxValues with the animal
' type. It then picks a branch by matching the label exactly and compares the value with that
' input's MIN and MAX fields; on failure it builds the message from RM.GetString pieces. Bounds
' for weights, milk yield, gain and hair depth are shown through DisplayWeight or DisplaySmDepth,
' with a unit suffix chosen by the My.Settings.Metric flag.
Option Strict Off
Option Explicit On

Imports JALNENEX.Cattle.Professional.mod_RegionalSettingsCode

Partial Public Class frmCattleInputs
    Inherits Form


    ''' <summary>
    ''' Returns "OK" unless the value falls strictly below the lower bound or strictly above the
    ''' upper bound, so a value equal to either bound passes. A Variable label that matches no Case
    ''' exactly falls through the Select untouched and also returns "OK". A new input is therefore
    ''' only checked once a matching Case is added here.
    ''' </summary>
    Public Function Cattle_Value_Eval(ByVal AT As String, ByVal Variable As String, ByVal Value As Single) As String

        ' The result starts as "OK" and is only overwritten inside a failing branch, so a caller
        ' can compare against that exact string to detect success.
        Cattle_Value_Eval = "OK"
        ' Runs before any comparison, so every bound field read below is read only after
        ' SetMinMaxValues has been given this animal type.
        SetMinMaxValues(AT)
        ' Each branch joins its two comparisons with Or, which evaluates both sides. That is
        ' harmless here because neither side has side effects. Because Value is a Single, a NaN
        ' makes both comparisons false and therefore yields "OK".
        Select Case Variable

            ' Count bounds are formatted with "0", so a fractional bound would appear rounded in
            ' the message even though the comparison uses the unrounded field.
            Case "Number of Animals"
                If Value < NumAnimals_MIN Or Value > NumAnimals_MAX Then
                    ' The message is built in two steps. The first line names the input and ends
                    ' with vbNewLine; the second gives the range, so every failure text spans two
                    ' lines.
                    Cattle_Value_Eval = RM.GetString("Invalid Value for:") & "  " & RM.GetString("Number of Animals") & vbNewLine
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " & Format(NumAnimals_MIN, "0") & " - " & Format(NumAnimals_MAX, "0") & "."
                End If

            ' Same shape as the count check above: whole-number bounds and no unit suffix after
            ' the range.
            Case "Days In Cycle"
                If Value < DaysInCycle_MIN Or Value > DaysInCycle_MAX Then
                    Cattle_Value_Eval =
                        RM.GetString("Invalid Value for:") & "  " & RM.GetString("Days In Cycle") &
                        vbNewLine
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " &
                                        Format(DaysInCycle_MIN, "0") & " - " & Format(DaysInCycle_MAX, "0") &
                                        "."
                End If

            ' Age is the only input whose lower bound is chosen inside this function from AT, on
            ' top of whatever SetMinMaxValues does.
            Case "Age (months)"
                Dim temp_Age_MIN As Single
                Select Case AT
                    ' For these two animal types the floor is a fixed 0.1 months in place of
                    ' Age_MIN, while the upper bound stays Age_MAX. Example: AT
                    ' "Growing/Finishing" with Value 0.05 fails because 0.05 < 0.1, and the
                    ' message shows the floor as "0.10" through format "0.00". Value 0.1 passes
                    ' because equality is allowed.
                    Case "Replacement Heifer", "Growing/Finishing"
                        temp_Age_MIN = 0.1
                    ' Any other AT string, including an empty one, keeps the floor at Age_MIN.
                    Case Else
                        temp_Age_MIN = Age_MIN
                End Select
                If Value < temp_Age_MIN Or Value > Age_MAX Then
                    ' The message uses the shorter key "Age" rather than the Case label "Age
                    ' (months)", and appends the key "months_" as the unit after the range.
                    Cattle_Value_Eval = RM.GetString("Invalid Value for:") & "  " & RM.GetString("Age") & vbNewLine
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " &
                                        Format(temp_Age_MIN, "0.00") & " - " & Format(Age_MAX, "0.00") & " " &
                                        RM.GetString("months_") & "."
                End If

            ' Day-count inputs append the "^^days" key after the range, shown in whole days.
            Case "Days Pregnant"
                If Value < DaysPreg_MIN Or Value > DaysPreg_MAX Then
                    Cattle_Value_Eval =
                        RM.GetString("Invalid Value for:") & "  " & RM.GetString("Days Pregnant") & vbNewLine
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " &
                                        Format(DaysPreg_MIN, "0") & " - " & Format(DaysPreg_MAX, "0") & " " &
                                        RM.GetString("^^days") & "."
                End If

            ' Same pattern as Days Pregnant, with its own bound fields.
            Case "Days Since Calving"
                If Value < DaysSinceCalving_MIN Or Value > DaysSinceCalving_MAX Then
                    Cattle_Value_Eval =
                        RM.GetString("Invalid Value for:") & "  " & RM.GetString("Days Since Calving") & vbNewLine
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " &
                                        Format(DaysSinceCalving_MIN, "0") & " - " &
                                        Format(DaysSinceCalving_MAX, "0") & " " & RM.GetString("^^days") & "."
                End If

            ' Calving interval bounds are shown with two decimals and no unit suffix, unlike the
            ' day-count inputs above.
            Case "Calving Interval"
                If Value < CalvingInterval_MIN Or Value > CalvingInterval_MAX Then
                    Cattle_Value_Eval =
                        RM.GetString("Invalid Value for:") & "  " & RM.GetString("Calving Interval") & vbNewLine
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " &
                                        Format(CalvingInterval_MIN, "0.00") & " - " &
                                        Format(CalvingInterval_MAX, "0.00") & "."
                End If

            ' The kg and lbs labels share one branch, so the label's unit chooses neither the
            ' range nor the suffix. Value is compared with CBW_MIN and CBW_MAX as stored, while
            ' the message shows DisplayWeight of those bounds. The kg or lbs suffix comes only
            ' from My.Settings.Metric.
            Case "Calf Birth Weight (kg)", "Calf Birth Weight (lbs)"
                If Value < CBW_MIN Or Value > CBW_MAX Then
                    Cattle_Value_Eval =
                        RM.GetString("Invalid Value for:") & "  " & RM.GetString("Calf Birth Weight") & vbNewLine
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " &
                                        Format(DisplayWeight(CBW_MIN), "0") & " - " & Format(DisplayWeight(CBW_MAX), "0") & " "
                    ' The suffix follows the Metric setting at the moment of the call, so the same
                    ' label can produce either unit depending on that setting.
                    If My.Settings.Metric Then
                        Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("kg") & "."
                    Else
                        Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("lbs") & "."
                    End If
                End If

            ' The short "AOFC" label and the long form reach the same check, so either spelling a
            ' caller uses is validated against AOFC_MIN and AOFC_MAX.
            Case "AOFC", "Age of First Calving (months)"
                If Value < AOFC_MIN Or Value > AOFC_MAX Then
                    Cattle_Value_Eval =
                        RM.GetString("Invalid Value for:") & "  " & RM.GetString("Age at First Calving") & vbNewLine
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " &
                                        Format(AOFC_MIN, "0.00") & " - " & Format(AOFC_MAX, "0.00") & "."
                End If

            ' Milk yield bounds are shown to one decimal through DisplayWeight, with a per-day
            ' suffix picked by the Metric setting.
            Case "Milk Production (kg/day)", "Milk Production (lbs/day)"
                If Value < MilkProduction_MIN Or Value > MilkProduction_MAX Then
                    Cattle_Value_Eval =
                        RM.GetString("Invalid Value for:") & "  " & RM.GetString("Milk Production") & vbNewLine
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " &
                                        Format(DisplayWeight(MilkProduction_MIN), "0.0") & " - " & Format(DisplayWeight(MilkProduction_MAX), "0.0") & " "
                    If My.Settings.Metric Then
                        Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("kg/day") & "."
                    Else
                        Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("lbs/day") & "."
                    End If
                End If

            ' Percentage inputs append "%." straight after the upper bound with no space, and that
            ' sign is not passed through RM.GetString.
            Case "Milk Fat"
                If Value < MilkFat_MIN Or Value > MilkFat_MAX Then
                    Cattle_Value_Eval =
                        RM.GetString("Invalid Value for:") & "  " & RM.GetString("Milk Fat") & vbNewLine
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " &
                                        Format(MilkFat_MIN, "0.00") & " - " & Format(MilkFat_MAX, "0.00") & "%."
                End If

            ' Uses its own MilkProtein bounds, which the crude protein branch below also derives
            ' its range from.
            Case "Milk True Protein"
                If Value < MilkProtein_MIN Or Value > MilkProtein_MAX Then
                    Cattle_Value_Eval =
                        RM.GetString("Invalid Value for:") & "  " & RM.GetString("Milk True Protein") & vbNewLine
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " &
                                        Format(MilkProtein_MIN, "0.00") & " - " & Format(MilkProtein_MAX, "0.00") & "%."
                End If

            Case "Milk Crude Protein"
                ' The crude protein range is the true protein range scaled by 0.93 at both ends,
                ' so it has no bound fields of its own and moves whenever MilkProtein_MIN or
                ' MilkProtein_MAX changes. Example: with MilkProtein_MIN 3.00 and MilkProtein_MAX
                ' 4.00, values from 2.79 to 3.72 pass and the message shows "2.79 - 3.72%.".
                If Value < 0.93 * MilkProtein_MIN Or Value > 0.93 * MilkProtein_MAX Then
                    Cattle_Value_Eval =
                        RM.GetString("Invalid Value for:") & "  " & RM.GetString("Milk Crude Protein") & vbNewLine
                    ' The scaled bounds are recomputed for display with the same factor, so the
                    ' shown range matches the one enforced only while all four uses of 0.93 in
                    ' this branch stay equal.
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " &
                                        Format(0.93 * MilkProtein_MIN, "0.00") & " - " &
                                        Format(0.93 * MilkProtein_MAX, "0.00") & "%."
                End If

            Case "Milk Lactose"
                If Value < MilkLactose_MIN Or Value > MilkLactose_MAX Then
                    Cattle_Value_Eval =
                        RM.GetString("Invalid Value for:") & "  " & RM.GetString("Milk Lactose") & vbNewLine
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " &
                                        Format(MilkLactose_MIN, "0.00") & " - " & Format(MilkLactose_MAX, "0.00") &
                                        "%."
                End If

            ' The Actual milk branches mirror the Milk branches above but read separate Actual_
            ' bound fields, so a change to one set of limits does not carry over to the other.
            Case "Actual Milk Production (kg/day)", "Actual Milk Production (lbs/day)"
                If Value < Actual_MilkProduction_MIN Or Value > Actual_MilkProduction_MAX Then
                    Cattle_Value_Eval =
                        RM.GetString("Invalid Value for:") & "  " & RM.GetString("Actual Milk Production") & vbNewLine
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " &
                                        Format(DisplayWeight(Actual_MilkProduction_MIN), "0.0") & " - " & Format(DisplayWeight(Actual_MilkProduction_MAX), "0.0") & " "
                    If My.Settings.Metric Then
                        Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("kg/day") & "."
                    Else
                        Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("lbs/day") & "."
                    End If
                End If

            ' Same percentage pattern as Milk Fat, using the Actual_MilkFat bounds.
            Case "Actual Milk Fat"
                If Value < Actual_MilkFat_MIN Or Value > Actual_MilkFat_MAX Then
                    Cattle_Value_Eval =
                        RM.GetString("Invalid Value for:") & "  " & RM.GetString("Actual Milk Fat") & vbNewLine
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " &
                                        Format(Actual_MilkFat_MIN, "0.00") & " - " & Format(Actual_MilkFat_MAX, "0.00") & "%."
                End If

            Case "Actual Milk True Protein"
                If Value < Actual_MilkProtein_MIN Or Value > Actual_MilkProtein_MAX Then
                    Cattle_Value_Eval =
                        RM.GetString("Invalid Value for:") & "  " & RM.GetString("Actual Milk True Protein") & vbNewLine
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " &
                                        Format(Actual_MilkProtein_MIN, "0.00") & " - " & Format(Actual_MilkProtein_MAX, "0.00") & "%."
                End If

            Case "Actual Milk Crude Protein"
                ' The 0.93 factor appears four times here, twice in the test and twice in the
                ' message. All four must change together, or the message would show a range
                ' different from the one enforced.
                If Value < 0.93 * Actual_MilkProtein_MIN Or Value > 0.93 * Actual_MilkProtein_MAX Then
                    Cattle_Value_Eval =
                        RM.GetString("Invalid Value for:") & "  " & RM.GetString("Actual Milk Crude Protein") & vbNewLine
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " &
                                        Format(0.93 * Actual_MilkProtein_MIN, "0.00") & " - " &
                                        Format(0.93 * Actual_MilkProtein_MAX, "0.00") & "%."
                End If

            ' Lactose bounds are shown to two decimals followed by "%.", like the other milk
            ' component branches.
            Case "Actual Milk Lactose"
                If Value < Actual_MilkLactose_MIN Or Value > Actual_MilkLactose_MAX Then
                    Cattle_Value_Eval =
                        RM.GetString("Invalid Value for:") & "  " & RM.GetString("Actual Milk Lactose") & vbNewLine
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " &
                                        Format(Actual_MilkLactose_MIN, "0.00") & " - " &
                                        Format(Actual_MilkLactose_MAX, "0.00") & "%."
                End If

            ' The 1-9 and 1-5 score scales are separate Cases with separate bound fields. The
            ' label text alone decides which scale applies, and the same key serves as both Case
            ' label and message name.
            Case "BCS (1-9)"
                If Value < BCS9_MIN Or Value > BCS9_MAX Then
                    Cattle_Value_Eval =
                        RM.GetString("Invalid Value for:") & "  " & RM.GetString("BCS (1-9)") & vbNewLine
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " &
                                        Format(BCS9_MIN, "0.00") & " - " & Format(BCS9_MAX, "0.00") & "."
                End If

            Case "BCS (1-5)"
                If Value < BCS5_MIN Or Value > BCS5_MAX Then
                    Cattle_Value_Eval =
                        RM.GetString("Invalid Value for:") & "  " & RM.GetString("BCS (1-5)") & vbNewLine
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " &
                                        Format(BCS5_MIN, "0.00") & " - " & Format(BCS5_MAX, "0.00") & "."
                End If

            ' Target scores mirror the current-score branches but read their own Target_ fields,
            ' so target limits can differ from current-score limits.
            Case "Target BCS (1-9)"
                If Value < Target_BCS9_MIN Or Value > Target_BCS9_MAX Then
                    Cattle_Value_Eval =
                        RM.GetString("Invalid Value for:") & "  " & RM.GetString("Target BCS (1-9)") & vbNewLine
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " &
                                        Format(Target_BCS9_MIN, "0.00") & " - " & Format(Target_BCS9_MAX, "0.00") &
                                        "."
                End If

            ' Same as the 1-9 target branch, for the 1-5 scale.
            Case "Target BCS (1-5)"
                If Value < Target_BCS5_MIN Or Value > Target_BCS5_MAX Then
                    Cattle_Value_Eval =
                        RM.GetString("Invalid Value for:") & "  " & RM.GetString("Target BCS (1-5)") & vbNewLine
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " &
                                        Format(Target_BCS5_MIN, "0.00") & " - " & Format(Target_BCS5_MAX, "0.00") &
                                        "."
                End If

            ' Shown in whole days like the other day counts, but without the "^^days" suffix.
            Case "Days To Reach Target BCS"
                If Value < DaysToReachTargetBCS_MIN Or Value > DaysToReachTargetBCS_MAX Then
                    Cattle_Value_Eval = RM.GetString("Invalid Value for:") & "  " &
                                        RM.GetString("Days To Reach Target BCS") & vbNewLine
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " &
                                        Format(DaysToReachTargetBCS_MIN, "0") & " - " &
                                        Format(DaysToReachTargetBCS_MAX, "0") & "."
                End If

            ' Hair depth bounds are shown through DisplaySmDepth rather than DisplayWeight, with
            ' cm or in chosen by Metric, while the comparison still uses HairDepth_MIN and
            ' HairDepth_MAX as stored.
            Case "Hair Depth (cm)", "Hair Depth (in)"
                If Value < HairDepth_MIN Or Value > HairDepth_MAX Then
                    Cattle_Value_Eval =
                        RM.GetString("Invalid Value for:") & "  " & RM.GetString("Hair Depth") & vbNewLine
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " &
                                        Format(DisplaySmDepth(HairDepth_MIN), "0.00") & " - " & Format(DisplaySmDepth(HairDepth_MAX), "0.00") & " "
                    If My.Settings.Metric Then
                        Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("cm") & "."
                    Else
                        Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("in") & "."
                    End If
                End If

            ' The mean, mature, period-in and period-out body weight branches share one shape: a
            ' comparison against the stored bounds, bounds shown through DisplayWeight to three
            ' decimals, and a kg or lbs suffix from Metric. Only the bound fields and the message
            ' key differ between them.
            Case "Mean SBW (kg)", "Mean SBW (lbs)"
                If Value < MeanSBW_MIN Or Value > MeanSBW_MAX Then
                    Cattle_Value_Eval = RM.GetString("Invalid Value for:") & "  " & RM.GetString("Mean SBW") & vbNewLine
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " &
                                        Format(DisplayWeight(MeanSBW_MIN), "0.000") & " - " & Format(DisplayWeight(MeanSBW_MAX), "0.000") & " "
                    If My.Settings.Metric Then
                        Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("kg") & "."
                    Else
                        Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("lbs") & "."
                    End If
                End If

            ' Same shape as the SBW branch above, with the FBW bound fields and key.
            Case "Mean FBW (kg)", "Mean FBW (lbs)"
                If Value < MeanFBW_MIN Or Value > MeanFBW_MAX Then
                    Cattle_Value_Eval = RM.GetString("Invalid Value for:") & "  " & RM.GetString("Mean FBW") & vbNewLine
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " &
                                        Format(DisplayWeight(MeanFBW_MIN), "0.000") & " - " & Format(DisplayWeight(MeanFBW_MAX), "0.000") & " "
                    If My.Settings.Metric Then
                        Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("kg") & "."
                    Else
                        Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("lbs") & "."
                    End If
                End If

            ' Mature weights follow the same three-decimal display as the mean weights.
            Case "Mature SBW (kg)", "Mature SBW (lbs)"
                If Value < MatureSBW_MIN Or Value > MatureSBW_MAX Then
                    Cattle_Value_Eval = RM.GetString("Invalid Value for:") & "  " & RM.GetString("Mature SBW") & vbNewLine
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " &
                                        Format(DisplayWeight(MatureSBW_MIN), "0.000") & " - " & Format(DisplayWeight(MatureSBW_MAX), "0.000") & " "
                    If My.Settings.Metric Then
                        Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("kg") & "."
                    Else
                        Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("lbs") & "."
                    End If
                End If

            ' Same as the mature SBW branch, reading the FBW bounds.
            Case "Mature FBW (kg)", "Mature FBW (lbs)"
                If Value < MatureFBW_MIN Or Value > MatureFBW_MAX Then
                    Cattle_Value_Eval = RM.GetString("Invalid Value for:") & "  " & RM.GetString("Mature FBW") & vbNewLine
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " &
                                        Format(DisplayWeight(MatureFBW_MIN), "0.000") & " - " & Format(DisplayWeight(MatureFBW_MAX), "0.000") & " "
                    If My.Settings.Metric Then
                        Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("kg") & "."
                    Else
                        Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("lbs") & "."
                    End If
                End If

            ' Period-In weights use their own bound fields, separate from the Period-Out ones
            ' below.
            Case "Period-In SBW (kg)", "Period-In SBW (lbs)"
                If Value < PeriodInSBW_MIN Or Value > PeriodInSBW_MAX Then
                    Cattle_Value_Eval =
                        RM.GetString("Invalid Value for:") & "  " & RM.GetString("Period-In SBW") & vbNewLine
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " &
                                        Format(DisplayWeight(PeriodInSBW_MIN), "0.000") & " - " & Format(DisplayWeight(PeriodInSBW_MAX), "0.000") & " "
                    If My.Settings.Metric Then
                        Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("kg") & "."
                    Else
                        Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("lbs") & "."
                    End If
                End If

            ' Same shape as Period-In SBW, with the FBW fields.
            Case "Period-In FBW (kg)", "Period-In FBW (lbs)"
                If Value < PeriodInFBW_MIN Or Value > PeriodInFBW_MAX Then
                    Cattle_Value_Eval =
                        RM.GetString("Invalid Value for:") & "  " & RM.GetString("Period-In FBW") & vbNewLine
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " &
                                        Format(DisplayWeight(PeriodInFBW_MIN), "0.000") & " - " & Format(DisplayWeight(PeriodInFBW_MAX), "0.000") & " "
                    If My.Settings.Metric Then
                        Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("kg") & "."
                    Else
                        Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("lbs") & "."
                    End If
                End If

            ' Period-Out bounds are independent of the Period-In ones, so nothing here requires
            ' the out weight to exceed the in weight.
            Case "Period-Out SBW (kg)", "Period-Out SBW (lbs)"
                If Value < PeriodOutSBW_MIN Or Value > PeriodOutSBW_MAX Then
                    Cattle_Value_Eval =
                        RM.GetString("Invalid Value for:") & "  " & RM.GetString("Period-Out SBW") & vbNewLine
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " &
                                        Format(DisplayWeight(PeriodOutSBW_MIN), "0.000") & " - " & Format(DisplayWeight(PeriodOutSBW_MAX), "0.000") & " "
                    If My.Settings.Metric Then
                        Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("kg") & "."
                    Else
                        Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("lbs") & "."
                    End If
                End If

            ' Same shape as Period-Out SBW, with the FBW fields.
            Case "Period-Out FBW (kg)", "Period-Out FBW (lbs)"
                If Value < PeriodOutFBW_MIN Or Value > PeriodOutFBW_MAX Then
                    Cattle_Value_Eval =
                        RM.GetString("Invalid Value for:") & "  " & RM.GetString("Period-Out FBW") & vbNewLine
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " &
                                        Format(DisplayWeight(PeriodOutFBW_MIN), "0.000") & " - " & Format(DisplayWeight(PeriodOutFBW_MAX), "0.000") & " "
                    If My.Settings.Metric Then
                        Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("kg") & "."
                    Else
                        Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("lbs") & "."
                    End If
                End If

            ' Final weights format their bounds with "0", so unlike the other body weight branches
            ' the displayed range is rounded to whole units while the comparison uses the
            ' unrounded bounds.
            Case "Final SBW (kg)", "Final SBW (lbs)"
                If Value < FinalSBW_MIN Or Value > FinalSBW_MAX Then
                    Cattle_Value_Eval = RM.GetString("Invalid Value for:") & "  " & RM.GetString("Final SBW") & vbNewLine
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " &
                                        Format(DisplayWeight(FinalSBW_MIN), "0") & " - " & Format(DisplayWeight(FinalSBW_MAX), "0") & " "
                    If My.Settings.Metric Then
                        Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("kg") & "."
                    Else
                        Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("lbs") & "."
                    End If
                End If

            ' Same whole-unit display as Final SBW, with the FBW bound fields.
            Case "Final FBW (kg)", "Final FBW (lbs)"
                If Value < FinalFBW_MIN Or Value > FinalFBW_MAX Then
                    Cattle_Value_Eval = RM.GetString("Invalid Value for:") & "  " & RM.GetString("Final FBW") & vbNewLine
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " &
                                        Format(DisplayWeight(FinalFBW_MIN), "0") & " - " & Format(DisplayWeight(FinalFBW_MAX), "0") & " "
                    If My.Settings.Metric Then
                        Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("kg") & "."
                    Else
                        Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("lbs") & "."
                    End If

                End If

            ' This message puts four spaces after the colon, where every other branch uses two.
            Case "Days In Period"
                If Value < DaysInPeriod_MIN Or Value > DaysInPeriod_MAX Then
                    Cattle_Value_Eval =
                        RM.GetString("Invalid Value for:") & "  " & RM.GetString("Days In Period") & vbNewLine
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "    " &
                                        Format(DaysInPeriod_MIN, "0") & " - " & Format(DaysInPeriod_MAX, "0") & "."
                End If

            ' Average daily gain bounds pass through DisplayWeight like the weights, shown to
            ' three decimals with a per-day suffix from Metric.
            Case "ADG (kg/day)", "ADG (lbs/day)"
                If Value < ADG_MIN Or Value > ADG_MAX Then
                    Cattle_Value_Eval = RM.GetString("Invalid Value for:") & "  " & RM.GetString("ADG") & vbNewLine
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " &
                                        Format(DisplayWeight(ADG_MIN), "0.000") & " - " & Format(DisplayWeight(ADG_MAX), "0.000") & " "
                    If My.Settings.Metric Then
                        Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("kg/day") & "."
                    Else
                        Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("lbs/day") & "."
                    End If
                End If

            ' Body fat bounds use format "0" followed by "%.", so they appear as whole
            ' percentages; a bound of 35.6, for example, would be shown as 36.
            Case "Final Body Fat"
                If Value < FinalBodyFat_MIN Or Value > FinalBodyFat_MAX Then
                    Cattle_Value_Eval =
                        RM.GetString("Invalid Value for:") & "  " & RM.GetString("Final Body Fat") & vbNewLine
                    Cattle_Value_Eval = Cattle_Value_Eval & RM.GetString("This variable must be between:") & "  " &
                                        Format(FinalBodyFat_MIN, "0") & " - " & Format(FinalBodyFat_MAX, "0") & "%."
                End If

        End Select
    End Function


End Class

' Validates one edited cell of the cattle inputs sheet and turns the edit into a change of the
' farm model. Input_Check finds the location, cattle and input for the cell from the sheet layout,
' then compares the new value with the pre-edit value held in holdVal. It converts display units
' to the metric input names, checks numbers through Cattle_Value_Eval, and commits through
' Action__Edit_Cattle. After a commit it keeps the linked period fields in step, redraws the
' sheet, cattle and menus, and returns "OK". Otherwise it returns "EXIT", "CANCEL", a validation
' message or an exception text.
Imports JALNENEX.cattle
Imports GrapeCity.Views.Spreadsheet
Partial Public Class frmCattleInputs
    Inherits System.Windows.Forms.Form

    Private Function Input_Check(ByVal cattleCell As FarPoint.Win.Spread.Cell) As String
        Dim idx As Integer = cattleCell.Row.Index
        Dim jdx As Integer = cattleCell.Column.Index
        Dim locName As String
        ' The sheet is laid out with one column per cattle group and one row per input. Row 0 of
        ' the column gives the location, row 2 the region production potential, the column header
        ' label the cattle name, and the row Tag the input name.
        locName = fpCattleInputs.ActiveSheet.Cells(0, jdx).Value
        Dim RegionProductionPotential As String = CultureNeutralVal(fpCattleInputs.ActiveSheet.Cells(2, jdx).Value)
        Dim cattleName As String
        cattleName = fpCattleInputs.ActiveSheet.ColumnHeader.Columns(jdx).Label
        Dim thisInput As String
        thisInput = fpCattleInputs.ActiveSheet.Rows(idx).Tag
        Dim newVal As Object = cattleCell.Value
        ' holdVal is form state expected to hold the cell's value from before the edit. It is the
        ' only source of the old value passed to the edit action.
        Dim oldVal As Object = holdVal
        Dim varTypeCheck As Boolean = False
        Dim ATProblem As Boolean = False
        Dim InputProblem As Boolean = False
        ' While SettingUp is True, value changes are ignored and nothing reaches the model.
        If SettingUp = True Then
            Return "EXIT"
        End If
        ' An unchanged value of the same type returns "OK" without any edit. Values of different
        ' types pass only when both are numeric, such as an integer replaced by a decimal; any
        ' other type mismatch ends the check with "EXIT".
        If TypeName(newVal) = TypeName(holdVal) Then
            varTypeCheck = True
            If newVal = holdVal Then
                Return "OK"
            End If
        Else
            If IsNumeric(newVal) And IsNumeric(holdVal) Then
                varTypeCheck = True
            Else
                Return "EXIT"
            End If
        End If
        ' Only non-numeric values, such as text, dates or list choices, are passed through
        ' CultureNeutralVal; numbers are used as they are.
        If IsNumeric(newVal) = False Then
            newVal = CultureNeutralVal(newVal)
            oldVal = CultureNeutralVal(oldVal)
        End If
        ' Changing Animal Type needs confirmation. On Cancel, holdVal is restored to the previous
        ' type and no edit is made.
        If thisInput = "Animal Type" Then
            Dim reply As MsgBoxResult
            Dim prevAnimalType As String = holdVal
            reply = MsgBox(RM.GetString("frmCI_ChangeATWarning1") & " " & oldVal & " " & RM.GetString("frmCI_ChangeATWarning2") & " " & newVal & "." & vbNewLine & vbNewLine & RM.GetString("Do you wish to continue?"), MsgBoxStyle.OkCancel + MsgBoxStyle.Critical, RM.GetString("Animal Type Change Warning"))

            If reply = MsgBoxResult.Cancel Then
                holdVal = prevAnimalType
                Return "CANCEL"
            End If
        End If
        ' Rows labelled in imperial units are renamed to their metric input, and both values are
        ' converted with RetrieveWeight or RetrieveSmDepth. Every later step, including
        ' validation, the edit action and the second Select, sees only the metric name.
        Select Case thisInput
            Case "Milk Production (lbs/day)"
                thisInput = "Milk Production (kg/day)"
                oldVal = RetrieveWeight(oldVal)
                newVal = RetrieveWeight(newVal)
            Case "Actual Milk Production (lbs/day)"
                thisInput = "Actual Milk Production (kg/day)"
                oldVal = RetrieveWeight(oldVal)
                newVal = RetrieveWeight(newVal)
            Case "Calf Birth Weight (lbs)"
                thisInput = "Calf Birth Weight (kg)"
                oldVal = RetrieveWeight(oldVal)
                newVal = RetrieveWeight(newVal)
            Case "Mean SBW (lbs)"
                thisInput = "Mean SBW (kg)"
                oldVal = RetrieveWeight(oldVal)
                newVal = RetrieveWeight(newVal)
            Case "Mature SBW (lbs)"
                thisInput = "Mature SBW (kg)"
                oldVal = RetrieveWeight(oldVal)
                newVal = RetrieveWeight(newVal)
            Case "Period-In SBW (lbs)"
                thisInput = "Period-In SBW (kg)"
                oldVal = RetrieveWeight(oldVal)
                newVal = RetrieveWeight(newVal)
            Case "Period-Out SBW (lbs)"
                thisInput = "Period-Out SBW (kg)"
                oldVal = RetrieveWeight(oldVal)
                newVal = RetrieveWeight(newVal)
            Case "Final SBW (lbs)"
                thisInput = "Final SBW (kg)"
                oldVal = RetrieveWeight(oldVal)
                newVal = RetrieveWeight(newVal)
            Case "Mean FBW (lbs)"
                thisInput = "Mean FBW (kg)"
                oldVal = RetrieveWeight(oldVal)
                newVal = RetrieveWeight(newVal)
            Case "Mature FBW (lbs)"
                thisInput = "Mature FBW (kg)"
                oldVal = RetrieveWeight(oldVal)
                newVal = RetrieveWeight(newVal)
            Case "Period-In FBW (lbs)"
                thisInput = "Period-In FBW (kg)"
                oldVal = RetrieveWeight(oldVal)
                newVal = RetrieveWeight(newVal)
            Case "Period-Out FBW (lbs)"
                thisInput = "Period-Out FBW (kg)"
                oldVal = RetrieveWeight(oldVal)
                newVal = RetrieveWeight(newVal)
            Case "Final FBW (lbs)"
                thisInput = "Final FBW (kg)"
                oldVal = RetrieveWeight(oldVal)
                newVal = RetrieveWeight(newVal)
            Case "ADG (lbs/day)"
                thisInput = "ADG (kg/day)"
                oldVal = RetrieveWeight(oldVal)
                newVal = RetrieveWeight(newVal)
            Case "Hair Depth (in)"
                thisInput = "Hair Depth (cm)"
                oldVal = RetrieveSmDepth(oldVal)
                newVal = RetrieveSmDepth(newVal)
            ' Crude protein is recorded as true protein at 93 percent, so a crude entry of 3.2 is
            ' stored as about 2.98.
            Case "Milk Crude Protein"
                thisInput = "Milk True Protein"
                oldVal = 0.93 * oldVal
                newVal = 0.93 * newVal
            ' The displayed choice is localized text and is mapped to the fixed words "Predicted"
            ' or "Actual". Any text other than the localized predicted option becomes "Actual".
            Case "IOFC Calculation"
                If oldVal = RM.GetString("Use Predicted Milk") Then
                    oldVal = "Predicted"
                Else
                    oldVal = "Actual"
                End If
                If newVal = RM.GetString("Use Predicted Milk") Then
                    newVal = "Predicted"
                Else
                    newVal = "Actual"
                End If
        End Select
        ' Only numeric values are checked against the rules for this input and region potential.
        ' Any result other than "OK" is returned as the message, and the model is left unchanged.
        Dim TempEval As String = "OK"
        If IsNumeric(newVal) Then TempEval = Cattle_Value_Eval(RegionProductionPotential, thisInput, CSng(newVal))
        If TempEval <> "OK" Then
            Return TempEval
        Else
            ' For a Location change, the old location is passed as the location argument, so the
            ' cattle is found where it is filed before the move.
            If thisInput <> "Location" Then
                Try
                    Action__Edit_Cattle(locName, cattleName, thisInput, oldVal, newVal, Action_Caller.Cattle_Screen, True)
                Catch ex As Exception
                    ' A failing edit returns its exception text instead of throwing, so the caller
                    ' receives it as the check result.
                    Return ex.Message
                End Try
            Else
                Try
                    Action__Edit_Cattle(oldVal, cattleName, thisInput, oldVal, newVal, Action_Caller.Cattle_Screen, True)
                Catch ex As Exception
                    Return ex.Message
                End Try
            End If
            ' After the main edit, the period fields are kept consistent with each other through a
            ' second Action__Edit_Cattle call.
            Select Case thisInput
                Case "BCS (1-9)"
                    Dim tempOld As Object = (oldVal + 1) / 2
                    Dim tempNew As Object = (newVal + 1) / 2
                Case "BCS (1-5)"
                    Dim tempOld As Object = (oldVal * 2) - 1
                    Dim tempNew As Object = (newVal * 2) - 1
                Case "Target BCS (1-9)"
                    Dim tempOld As Object = (oldVal + 1) / 2
                    Dim tempNew As Object = (newVal + 1) / 2
                Case "Target BCS (1-5)"
                    Dim tempOld As Object = (oldVal * 2) - 1
                    Dim tempNew As Object = (newVal * 2) - 1
                Case "Mean SBW (kg)"
                    Dim tempOld As Object = oldVal / 0.96
                    Dim tempNew As Object = newVal / 0.96
                Case "Mean FBW (kg)"
                    Dim tempOld As Object = oldVal * 0.96
                    Dim tempNew As Object = newVal * 0.96
                Case "Mature SBW (kg)"
                    Dim tempOld As Object = oldVal / 0.96
                    Dim tempNew As Object = newVal / 0.96
                Case "Mature FBW (kg)"
                    Dim tempOld As Object = oldVal * 0.96
                    Dim tempNew As Object = newVal * 0.96
                Case "Period-In SBW (kg)"
                    Dim tempOld As Object = oldVal / 0.96
                    Dim tempNew As Object = newVal / 0.96
                Case "Period-In FBW (kg)"
                    Dim tempOld As Object = oldVal * 0.96
                    Dim tempNew As Object = newVal * 0.96
                Case "Period-Out SBW (kg)"
                    Dim tempOld As Object = oldVal / 0.96
                    Dim tempNew As Object = newVal / 0.96
                Case "Period-Out FBW (kg)"
                    Dim tempOld As Object = oldVal * 0.96
                    Dim tempNew As Object = newVal * 0.96
                Case "Final SBW (kg)"
                    Dim tempOld As Object = oldVal / 0.96
                    Dim tempNew As Object = newVal / 0.96
                Case "Final FBW (kg)"
                    Dim tempOld As Object = oldVal * 0.96
                    Dim tempNew As Object = newVal * 0.96
                ' The end date follows the day count. With 30 entered, PeriodDate_End becomes
                ' PeriodDate_Start plus 30 days.
                Case "Days In Period"
                    Dim oldValue As Object = Farm.Locations(locName).Cattle(cattleName).PeriodDate_End
                    Dim newValue As Object = Farm.Locations(locName).Cattle(cattleName).PeriodDate_Start.AddDays(CInt(newVal))
                    Action__Edit_Cattle(locName, cattleName, "PeriodDate_End", oldValue, newValue, Action_Caller.Cattle_Screen, True)
                ' A new start date recomputes the day count against the current end date. An end
                ' 40 days later gives 40; a start on or after the end gives 0 or less, and the
                ' count is left as it was.
                Case "PeriodDate_Start"
                    Dim daysinPeriod As Integer
                    daysinPeriod = Farm.Locations(locName).Cattle(cattleName).PeriodDate_End.Subtract(CDate(newVal)).Days
                    If daysinPeriod > 0 Then
                        Dim oldValue As Object = Farm.Locations(locName).Cattle(cattleName).DaysInPeriod
                        Dim newValue As Object = daysinPeriod
                        Action__Edit_Cattle(locName, cattleName, "Days In Period", oldValue, newValue, Action_Caller.Cattle_Screen, True)
                    End If

                ' A new end date recomputes the day count from the current start date. An end 40
                ' days after the start gives 40; an end on or before the start leaves the count
                ' unchanged.
                Case "PeriodDate_End"
                    Dim daysinPeriod As Integer
                    daysinPeriod = CDate(newVal).Subtract(Farm.Locations(locName).Cattle(cattleName).PeriodDate_Start).Days
                    If daysinPeriod > 0 Then
                        Dim oldValue As Object = Farm.Locations(locName).Cattle(cattleName).DaysInPeriod
                        Dim newValue As Object = daysinPeriod
                        Action__Edit_Cattle(locName, cattleName, "Days In Period", oldValue, newValue, Action_Caller.Cattle_Screen, True)
                    End If
            End Select
            Activate()
            ' The inputs in this list trigger a full Customize_Sheet pass over the active sheet.
            ' All other inputs go straight to Re_Set_Up_Cattle.
            Select Case thisInput
                Case "Animal Type", "IOFC Calculation", "Breed Type", "Breeding System", "How To Compute Gain?", "Mean SBW (kg)", "Mean SBW (lbs)", "Mature SBW (kg)", "Mature SBW (lbs)", "Period-In SBW (kg)", "Period-In SBW (lbs)", "Period-Out SBW (kg)", "Period-Out SBW (lbs)", "Final SBW (kg)", "Final SBW (lbs)", "Mean FBW (kg)", "Mean FBW (lbs)", "Mature FBW (kg)", "Mature FBW (lbs)", "Period-In FBW (kg)", "Period-In FBW (lbs)", "Period-Out FBW (kg)", "Period-Out FBW (lbs)", "Final FBW (kg)", "Final FBW (lbs)", "Days In Period", "ADG (kg/day)", "ADG (lbs/day)"
                    Customize_Sheet(fpCattleInputs.ActiveSheet)
            End Select
            ' After a Location change, the cattle is set up again under the old location, with the
            ' new location passed as the last argument. Otherwise only the current location and
            ' cattle name are given.
            If thisInput <> "Location" Then
                Re_Set_Up_Cattle(locName, cattleName, "", "")
            Else
                Re_Set_Up_Cattle(oldVal, cattleName, "", newVal)
            End If
            ' Menus and buttons are refreshed last, once the model and the sheet show the edit.
            SetUp_Menus_and_Buttons()
            Return "OK"
        End If
    End Function


End Class

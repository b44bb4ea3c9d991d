' Validates and commits an edit made in a cattle column of the farm overview spreadsheet. The
' edited column identifies a location (its row 0 cell) and a cattle group (its header label), and
' the row's Tag names the attribute being edited. The new cell value is compared with the prior
' value held in holdVal, and imperial rows are mapped to their metric attribute names. Numbers are
' range-checked with Cattle_Value_Eval before Action__Edit_Cattle applies the change. The period
' dates and day count are then kept in step, and the sheet and cattle values are refreshed, with
' every outcome returned as a status string rather than thrown.
Imports ADODB
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports JALNENEX.cattle_to_Excel
Imports JALNENEX.My.Resources
Imports System.Math
Imports JALNENEX.Cattle.My.Resources

Partial Public Class frmFarmOverview
    Inherits System.Windows.Forms.Form

#Region "Variables Level Declarations"

#End Region

    ''' <summary>
    ''' Returns "OK" when the edit is accepted or unchanged, "EXIT" for a value of an incompatible
    ''' type, "CANCEL" when the user declines an animal type change, or otherwise the evaluator's
    ''' status or the exception message from the edit.
    ''' </summary>
    Private Function Cattle_Input_Check(ByVal cattleCell As Cell) As String

        Dim goodEntry As String
        Dim effectedCol As Integer = cattleCell.Column.Index
        Dim effectedRow As Integer = cattleCell.Row.Index
        ' Row 0 of each cattle column holds the location key that indexes Farm.Locations, and row
        ' 2 holds the location value that Cattle_Value_Eval checks against.
        Dim useLocID As String = CType(fpData.ActiveSheet.Cells(0, effectedCol).Value, String)
        Dim entryLocation As String = CultureNeutralVal(fpData.ActiveSheet.Cells(2, effectedCol).Value)
        Dim entryHDR As String = fpData.ActiveSheet.ColumnHeader.Columns(effectedCol).Label
        ' The row's Tag, not its visible label, selects the attribute, so every branch below keys
        ' on these Tag strings.
        Dim rowAttribute As String = CType(fpData.ActiveSheet.Rows(effectedRow).Tag, String)
        Dim goodVal As Object = cattleCell.Value
        ' holdVal is the value the cell held before editing and is read here as the "from" value
        ' for every edit and prompt.
        Dim entryVal As Object = holdVal

        ' Same type and equal means nothing changed. Two numbers of different types, such as
        ' Integer 5 against Double 5.5, fall through to be compared as numbers, and so does a
        ' value of the same type that differs.
        If TypeName(goodVal) = TypeName(holdVal) Then
            If goodVal = holdVal Then
                goodEntry = "OK"
                GoTo leave_sub
            End If
        ElseIf IsNumeric(goodVal) = True And IsNumeric(holdVal) = True Then
            'OMIT
        Else
            ' Mixed types that are not both numeric, such as text replacing a number, are rejected
            ' without touching the data.
            goodEntry = "EXIT"
            GoTo leave_sub
        End If
        ' Non-numeric values are normalized with CultureNeutralVal so that both the old and new
        ' values go through the same conversion.
        If IsNumeric(goodVal) = False Then
            goodVal = CultureNeutralVal(goodVal)
            entryVal = CultureNeutralVal(entryVal)
        End If


        Dim tempStr As String

        ' Changing the animal type asks for confirmation first; Cancel leaves holdVal as it was
        ' and returns before any edit is made.
        If rowAttribute = "Animal Type" Then
            tempStr = holdVal

            If MsgBox(RM.GetString("frmCI_ChangeATWarning1") & " " & entryVal & " " & RM.GetString("frmCI_ChangeATWarning2") & " " & goodVal & "." & vbCrLf & vbCrLf & RM.GetString("Do you wish to continue?"), MsgBoxStyle.Critical + MsgBoxStyle.OkCancel, RM.GetString("Animal Type Change Warning")) = MsgBoxResult.Cancel Then
                holdVal = tempStr
                goodEntry = "CANCEL"
                GoTo leave_sub
            End If
        End If

        Dim rowID As String

        '--------------------------------   '--------------------------------
        'Converting to default Units  '--------------------------------
        '--------------------------------   '--------------------------------
        Select Case rowAttribute
            ' Each imperial row is renamed to its metric attribute and both values are converted,
            ' so the evaluator and the edit only ever see the metric name and units.
            Case "Milk Production (lbs/day)"
                rowID = "Milk Production (kg/day)"
                entryVal = RetrieveWeight(entryVal)
                goodVal = RetrieveWeight(goodVal)
            Case "Calf Birth Weight (lbs)"
                rowID = "Calf Birth Weight (kg)"
                entryVal = RetrieveWeight(entryVal)
                goodVal = RetrieveWeight(goodVal)
            Case "Mean SBW (lbs)"
                rowID = "Mean SBW (kg)"
                entryVal = RetrieveWeight(entryVal)
                goodVal = RetrieveWeight(goodVal)
            Case "Mature SBW (lbs)"
                rowID = "Mature SBW (kg)"
                entryVal = RetrieveWeight(entryVal)
                goodVal = RetrieveWeight(goodVal)
            Case "Period-In SBW (lbs)"
                rowID = "Period-In SBW (kg)"
                entryVal = RetrieveWeight(entryVal)
                goodVal = RetrieveWeight(goodVal)
            Case "Period-Out SBW (lbs)"
                rowID = "Period-Out SBW (kg)"
                entryVal = RetrieveWeight(entryVal)
                goodVal = RetrieveWeight(goodVal)
            Case "Final SBW (lbs)"
                rowID = "Final SBW (kg)"
                entryVal = RetrieveWeight(entryVal)
                goodVal = RetrieveWeight(goodVal)
            Case "Mean FBW (lbs)"
                rowID = "Mean FBW (kg)"
                entryVal = RetrieveWeight(entryVal)
                goodVal = RetrieveWeight(goodVal)
            Case "Mature FBW (lbs)"
                rowID = "Mature FBW (kg)"
                entryVal = RetrieveWeight(entryVal)
                goodVal = RetrieveWeight(goodVal)
            Case "Period-In FBW (lbs)"
                rowID = "Period-In FBW (kg)"
                entryVal = RetrieveWeight(entryVal)
                goodVal = RetrieveWeight(goodVal)
            Case "Period-Out FBW (lbs)"
                rowID = "Period-Out FBW (kg)"
                entryVal = RetrieveWeight(entryVal)
                goodVal = RetrieveWeight(goodVal)
            Case "Final FBW (lbs)"
                rowID = "Final FBW (kg)"
                entryVal = RetrieveWeight(entryVal)
                goodVal = RetrieveWeight(goodVal)
            Case "ADG (lbs/day)"
                rowID = "ADG (kg/day)"
                entryVal = RetrieveWeight(entryVal)
                goodVal = RetrieveWeight(goodVal)
            ' Hair depth uses the small-depth conversion rather than the weight conversion.
            Case "Hair Depth (in)"
                rowID = "Hair Depth (cm)"
                entryVal = RetrieveSmDepth(entryVal)
                goodVal = RetrieveSmDepth(goodVal)
            ' Crude protein is stored as true protein at 93 percent. For example, 3.2 crude
            ' becomes 2.976 true for both the old and new values.
            Case "Milk Crude Protein"
                rowID = "Milk True Protein"
                entryVal = 0.93 * entryVal
                goodVal = 0.93 * goodVal
            ' Any other row already uses its stored attribute name.
            Case Else
                rowID = rowAttribute
        End Select
        '--------------------------------   '--------------------------------
        '--------------------------------   '--------------------------------


        Dim entryStatus As String = "OK"

        ' Only numeric entries are range-checked; text and dates skip straight to the edit.
        If IsNumeric(goodVal) = True Then
            entryStatus = Cattle_Value_Eval(entryLocation, rowID, goodVal)
        End If

        If entryStatus <> "OK" Then
            goodEntry = entryStatus
            GoTo leave_sub
        End If

        '--------------------------------   '--------------------------------
        'Code needed to check to see if entry works (reject before editing)  '--------------------------------
        '--------------------------------   '--------------------------------
        If rowID <> "Location" Then
            ' Any failure inside the edit is caught and its message returned, so the caller can
            ' reject the cell entry.
            Try
                Action__Edit_Cattle(useLocID, entryHDR, rowID, entryVal, goodVal, Action_Caller.Tree, True)
            Catch exp As Exception
                goodEntry = exp.Message
                GoTo leave_sub
            End Try
        Else
            ' For the Location row, the first argument is the old location taken from entryVal
            ' instead of the column's location key.
            Try
                Action__Edit_Cattle(CStr(entryVal), entryHDR, rowID, entryVal, goodVal, Action_Caller.Tree, True)
            Catch exp As Exception
                goodEntry = exp.Message
                GoTo leave_sub
            End Try
        End If

        Dim tempVal As Object
        Select Case rowID
            Case "BCS (1-9)"
                tempVal = ((entryVal + 1) / 2)
                tempVal = ((goodVal + 1) / 2)
            Case "BCS (1-5)"
                tempVal = ((entryVal * 2) - 1)
                tempVal = ((goodVal * 2) - 1)
            Case "Target BCS (1-9)"
                tempVal = ((entryVal + 1) / 2)
                tempVal = ((goodVal + 1) / 2)
            Case "Target BCS (1-5)"
                tempVal = ((entryVal * 2) - 1)
                tempVal = ((goodVal * 2) - 1)
            Case "Mean SBW (kg)"
                tempVal = (entryVal / 0.96)
                tempVal = (goodVal / 0.96)
            Case "Mean FBW (kg)"
                tempVal = (entryVal * 0.96)
                tempVal = (goodVal * 0.96)
            Case "Mature SBW (kg)"
                tempVal = (entryVal / 0.96)
                tempVal = (goodVal / 0.96)
            Case "Mature FBW (kg)"
                tempVal = (entryVal * 0.96)
                tempVal = (goodVal * 0.96)
            Case "Period-In SBW (kg)"
                tempVal = (entryVal / 0.96)
                tempVal = (goodVal / 0.96)
            Case "Period-In FBW (kg)"
                tempVal = (entryVal * 0.96)
                tempVal = (goodVal * 0.96)
            Case "Period-Out SBW (kg)"
                tempVal = (entryVal / 0.96)
                tempVal = (goodVal / 0.96)
            Case "Period-Out FBW (kg)"
                tempVal = (entryVal * 0.96)
                tempVal = (goodVal * 0.96)
            Case "Final SBW (kg)"
                tempVal = (entryVal / 0.96)
                tempVal = (goodVal / 0.96)
            Case "Final FBW (kg)"
                tempVal = (entryVal * 0.96)
                tempVal = (goodVal * 0.96)
            ' Moves the period end to start plus the new day count, using the current end as the
            ' old value. For example, a count of 90 sets the end to 90 days after the stored
            ' start.
            Case "Days In Period"
                Dim tempStart As Object = Farm.Locations(useLocID).Cattle(entryHDR).PeriodDate_End
                Dim tempEnd As Object = Farm.Locations(useLocID).Cattle(entryHDR).PeriodDate_Start.AddDays(CInt(goodVal))
                Action__Edit_Cattle(useLocID, entryHDR, "PeriodDate_End", tempStart, tempEnd, Action_Caller.Tree, True)
            ' After the start date changes, the day count is recomputed as end minus the new
            ' start. A result of zero or less leaves Days In Period untouched.
            Case "PeriodDate_Start"
                Dim oldDays As Integer = Farm.Locations(useLocID).Cattle(entryHDR).PeriodDate_End.Subtract(CDate(goodVal)).Days
                If oldDays > 0 Then
                    Dim entryDIP As Object = Farm.Locations(useLocID).Cattle(entryHDR).DaysInPeriod
                    Dim newDIP As Object = oldDays
                    Action__Edit_Cattle(useLocID, entryHDR, "Days In Period", entryDIP, newDIP, Action_Caller.Tree, True)
                End If
            ' The same holds for a new end date. For example, if the end is 120 days after the
            ' start, Days In Period becomes 120, while a non-positive span changes nothing.
            Case "PeriodDate_End"
                Dim newDayDiff As Integer = CDate(goodVal).Subtract(Farm.Locations(useLocID).Cattle(entryHDR).PeriodDate_Start).Days
                If newDayDiff > 0 Then
                    Dim entryDIP As Object = Farm.Locations(useLocID).Cattle(entryHDR).DaysInPeriod
                    Dim newDIP As Object = newDayDiff
                    Action__Edit_Cattle(useLocID, entryHDR, "Days In Period", entryDIP, newDIP, Action_Caller.Tree, True)
                End If
        End Select

        ' Brings the form back to the front after any message box or nested edit.
        Activate()

        Select Case rowID
            ' These rows can change which other rows apply or how they read, so the whole sheet is
            ' re-customized; other rows only need the values redisplayed.
            Case "Animal Type", "Breed Type", "Breeding System", "How To Compute Gain?", "Mean SBW (kg)", "Mean SBW (lbs)", "Mature SBW (kg)", "Mature SBW (lbs)", "Period-In SBW (kg)", "Period-In SBW (lbs)", "Period-Out SBW (kg)", "Period-Out SBW (lbs)", "Final SBW (kg)", "Final SBW (lbs)", "Mean FBW (kg)", "Mean FBW (lbs)", "Mature FBW (kg)", "Mature FBW (lbs)", "Period-In FBW (kg)", "Period-In FBW (lbs)", "Period-Out FBW (kg)", "Period-Out FBW (lbs)", "Final FBW (kg)", "Final FBW (lbs)", "Days In Period", "ADG (kg/day)", "ADG (lbs/day)"
                Customize_Cattle_Sheet(fpData.ActiveSheet)
        End Select

        ' Redisplays the edited cattle group's values from Farm, so cells that depend on the
        ' edited one pick up their new values.
        Re_SetUp_Cattle_Values(Farm.Locations(useLocID).Cattle(entryHDR))

        goodEntry = "OK"

leave_sub:

        ' Every early GoTo reaches this line with goodEntry already set, so the function always
        ' returns a status.
        Cattle_Input_Check = goodEntry

    End Function

End Class

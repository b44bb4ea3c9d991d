' Checks and applies an edit to one cell of the fpSheepGoats sheet, returning a status string:
' "OK", "EXIT", "CANCEL", an evaluation message or an exception message. Input_Check takes the ID
' from row 0, the region from row 2 and the group from the column header label. It takes the
' edited field from the row Tag and compares the new value with holdVal, which must hold the
' pre-edit value. An accepted edit is range-checked, passed to Action__Edit_Cattle, and followed
' by sheet customization, group re-setup and a menu refresh.
Option Strict Off
Option Explicit On

Partial Public Class frmSheepGoats
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' While True, Input_Check returns "EXIT" before any comparison, so cell changes made during
    ''' this time are never applied.
    ''' </summary>
    Private SettingUp As Boolean

    Private Function Input_Check(ByVal cattleCell As FarPoint.Win.Spread.Cell) As String
        Dim fRow As Integer
        Dim fCol As Integer
        Input_Check = ""

        fRow = cattleCell.Row.Index
        fCol = cattleCell.Column.Index

        Dim fID As String
        fID = CStr(fpSheepGoats.ActiveSheet.Cells.Item(0, fCol).Value)

        Dim fRegion As String
        fRegion = CStr(CultureNeutralVal(fpSheepGoats.ActiveSheet.Cells.Item(2, fCol).Value))

        Dim fGroup As String = fpSheepGoats.ActiveSheet.ColumnHeader.Columns.Item(fCol).Label

        Dim what As String = fpSheepGoats.ActiveSheet.Rows(fRow).Tag

        Dim toVal As Object = cattleCell.Value
        Dim fromVal As Object = holdVal

        ' The guard runs after the cell reads, so those reads still happen while setting up.
        If SettingUp Then
            Input_Check = "EXIT"
            Exit Function
        End If

        ' If both values have the same runtime type, unequal values go on to simpleMove and equal
        ' ones return "OK" with nothing applied. If the types differ, the code goes on only when
        ' both are numeric, such as Integer 5 against Double 5.5. Any other pair returns "EXIT".
        If TypeName(toVal) = TypeName(holdVal) Then
            If toVal <> holdVal Then GoTo simpleMove
            Input_Check = "OK"
            Exit Function
        ElseIf Not (IsNumeric(toVal) And IsNumeric(holdVal)) Then
            Input_Check = "EXIT"
            Exit Function
        End If

simpleMove:


        ' A non-numeric new value makes the code pass both values through CultureNeutralVal before
        ' they are used.
        If Not IsNumeric(toVal) Then
            toVal = CultureNeutralVal(toVal)
            fromVal = CultureNeutralVal(fromVal)
        End If

        If what = "Animal Type" Then

            Dim val As String

            ' The old holdVal is saved so it can be put back if the user cancels the type change.
            val = holdVal

            If MsgBox(RM.GetString("frmCI_ChangeATWarning1") & " " & fromVal & " " & RM.GetString("frmCI_ChangeATWarning2") & " " & toVal & "." & vbCrLf & vbCrLf & RM.GetString("Do you wish to continue?"), vbOKCancel + vbCritical, RM.GetString("Animal Type Change Warning")) = MsgBoxResult.Cancel Then
                holdVal = val
                Input_Check = "CANCEL"
                Exit Function
            End If

        End If

        ' Imperial row tags are renamed to their metric field names, and both values go through
        ' the matching conversion helper. From here on, "what" holds the metric label.
        Select Case what
            Case "Milk Production (lbs/day)"
                what = "Milk Production (kg/day)"
                fromVal = RetrieveWeight(fromVal)
                toVal = RetrieveWeight(toVal)
            Case "Calf Birth Weight (lbs)"
                what = "Calf Birth Weight (kg)"
                fromVal = RetrieveWeight(fromVal)
                toVal = RetrieveWeight(toVal)
            Case "Mean FBW (lbs)"
                what = "Mean FBW (kg)"
                fromVal = RetrieveWeight(fromVal)
                toVal = RetrieveWeight(toVal)
            Case "Mature FBW (lbs)"
                what = "Mature FBW (kg)"
                fromVal = RetrieveWeight(fromVal)
                toVal = RetrieveWeight(toVal)
            Case "ADG (lbs/day)"
                what = "ADG (kg/day)"
                fromVal = RetrieveWeight(fromVal)
                toVal = RetrieveWeight(toVal)
            Case "Hair Depth (in)"
                what = "Hair Depth (mm)"
                fromVal = RetrieveExtraSmDepth(fromVal)
                toVal = RetrieveExtraSmDepth(toVal)
            Case "Clean Wool (lbs/yr)"
                what = "Clean Wool (g/yr)"
                fromVal = Retrieve_g_OR_lbs(fromVal)
                toVal = Retrieve_g_OR_lbs(toVal)
        End Select

        Dim result As String = "OK"
        ' Only numeric values are range-checked; a non-numeric value keeps result at "OK". Any
        ' other result is returned as it is, and the edit is not applied.
        If IsNumeric(toVal) Then
            result = Cattle_Value_Eval(fRegion, what, CSng(toVal))
        End If

        If result <> "OK" Then
            Input_Check = result
            Exit Function
        End If

        ' For Location, fromVal takes the place of fID as the first argument.
        If what <> "Location" Then
            Try
                Action__Edit_Cattle(fID, fGroup, what, fromVal, toVal, Action_Caller.Cattle_Screen, True)
            Catch ex As Exception
                Input_Check = ex.Message
                Exit Function
            End Try
        Else
            Try
                Action__Edit_Cattle(fromVal, fGroup, what, fromVal, toVal, Action_Caller.Cattle_Screen, True)
            Catch ex As Exception
                Input_Check = ex.Message
                Exit Function
            End Try
        End If

        Activate()

        ' Edits to these fields trigger Customize_Sheet on the active sheet.
        Select Case what
            Case "Animal Type", "IOFC Calculation", "Breed Type", _
              "Breeding System", "How To Compute Gain?", _
              "Mean SBW (kg)", "Mean SBW (lbs)", "Mature SBW (kg)", _
              "Mature SBW (lbs)", "Period-In SBW (kg)", "Period-In SBW (lbs)", _
              "Period-Out SBW (kg)", "Period-Out SBW (lbs)", _
              "Final SBW (kg)", "Final SBW (lbs)", "Mean FBW (kg)", _
              "Mean FBW (lbs)", "Mature FBW (kg)", "Mature FBW (lbs)", _
              "Period-In FBW (kg)", "Period-In FBW (lbs)", _
              "Period-Out FBW (kg)", "Period-Out FBW (lbs)", _
              "Final FBW (kg)", "Final FBW (lbs)", "Days In Period", _
              "ADG (kg/day)", "ADG (lbs/day)"

                Customize_Sheet(fpSheepGoats.ActiveSheet)

        End Select

        ' For Location, the group is set up again with the old value as the ID and the new value
        ' as the last argument.
        If what <> "Location" Then
            Re_Set_Up_Group(fID, fGroup, "", "")
        Else
            Re_Set_Up_Group(fromVal, fGroup, "", toVal)
        End If

        SetUp_Menus_and_Buttons()

        Input_Check = "OK"

    End Function

End Class

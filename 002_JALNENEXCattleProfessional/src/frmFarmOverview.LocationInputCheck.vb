' Checks and applies a user's edit to one location cell of the fpData grid. The new cell value is
' compared with holdVal, which serves as the cell's earlier value. Converted values go back from
' display units to stored units. Numeric values are range-checked through Location_Value_Eval.
' Accepted edits are recorded through the mod_Actions edit routines. Location_Input_Check returns
' "OK" when the edit is accepted, "CANCEL" when it should be dropped, or a message text explaining
' the rejection. Location_Value_Eval builds the range messages, showing the bounds in metric or
' imperial units to match My.Settings.Metric.
Imports FarPoint
Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win.Spread.CellType
Imports JALNENEX.ConversionFunctions
Imports JALNENEX

Partial Public Class frmFarmOverview
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared with the code that starts a cell edit: it must hold the cell's value from before the
    ''' edit when Location_Input_Check runs, because it is both the comparison base and the old
    ''' value passed to Action__Edit_Location.
    ''' </summary>
    Private holdVal As Object
    'Locations

    Private Function Location_Input_Check(ByVal LocationCell As FarPoint.Win.Spread.Cell) As String

        ' UserVal is the new cell content; UserTag starts as the old value and is converted
        ' alongside UserVal so both reach the action in the same stored units.
        Dim UserVal, UserTag As Object
        Dim ActVar, Obj, Status As String

        ' The column label names the location being edited, and the row Tag names the variable,
        ' which picks the conversion and range check below.
        ActVar = LocationCell.Column.Label
        Obj = fpData.Sheets(0).Rows(LocationCell.Row.Index).Tag
        UserVal = LocationCell.Value
        UserTag = holdVal

        ' Same-type values that are equal need no action and return "OK" at once; same-type values
        ' that differ fall through. Mixed types, such as an Integer 5 against a Single 5.0,
        ' continue only when both are numeric, so a text value replacing a number returns
        ' "CANCEL".
        If TypeName(UserVal) = TypeName(holdVal) Then 'Check if the values are of the same data type, be they numeric (long or single), Boolean or String
            If UserVal = holdVal Then
                Location_Input_Check = "OK"
                Exit Function
            End If
        Else
            If (Not IsNumeric(UserVal)) Or (Not IsNumeric(holdVal)) Then
                Location_Input_Check = "CANCEL"
                Exit Function
            End If
        End If

        ' Booleans and numbers also pass through this string test (True becomes "True"), so only
        ' text with an apostrophe is rejected, using the localized message.
        If CType(UserVal, String).Contains("'") Then
            Location_Input_Check = RM.GetString("NoApostrophesMsg")
            Exit Function
        End If

        'Call different validation events and perform different conversions depending on the type of object
        Select Case Obj
            ' Each case converts both values from the user's display units to stored units and,
            ' for unit-bearing rows, renames Obj to the label Location_Value_Eval and the action
            ' expect. For example, Tag "Temp" becomes "Temperature (deg. C)". Rows with no
            ' matching case keep their Tag as Obj and their raw values.
            Case "Animal Type"
                UserVal = CultureNeutralVal(UserVal)
                UserTag = CultureNeutralVal(UserTag)

            Case "Temp" 'Temperature Thresholds
                Obj = "Temperature (deg. C)"
                UserVal = RetrieveTemp(UserVal)
                UserTag = RetrieveTemp(UserTag)

            Case "Prev Temp" 'Prev Temperature Thresholds
                Obj = "Previous Temperature (deg. C)"
                UserVal = RetrieveTemp(UserVal)
                UserTag = RetrieveTemp(UserTag)

            Case "Wind Speed" 'Wind Speed
                Obj = "Wind Speed (kph)"
                UserVal = RetrieveWindSpeed(UserVal)
                UserTag = RetrieveWindSpeed(UserTag)

            Case "Prev Wind Speed" 'Prev Wind Speed
                Obj = "Previous Wind Speed (kph)"
                UserVal = RetrieveWindSpeed(UserVal)
                UserTag = RetrieveWindSpeed(UserTag)

            ' Left untouched; Location_Value_Eval has no case for this label, so it can never fail
            ' the range check.
            Case "Storm Exposure?"
                Exit Select

            ' The cell is a checkbox: True stores 10 and False stores 21. UserTag is not taken
            ' from holdVal here but set to the opposite value, so the action always sees a change
            ' between the two figures. The new label has no case in Location_Value_Eval, so 10 and
            ' 21 pass as "OK".
            Case "Night Temp"
                Obj = "Minimum Night Temperature (deg. C)"
                If UserVal Then
                    UserVal = 10 ' For saving in the database
                    UserTag = 21 ' For Evaluation values
                Else
                    UserVal = 21 ' For saving in the database
                    UserTag = 10 ' For Evaluation values
                End If

            ' Flat and sloped distances share RetrieveDistance but keep separate labels because
            ' their ranges differ.
            Case "Flat Distance Walked" 'Distance Walked
                Obj = "Flat Distance Walked (m)"
                UserVal = RetrieveDistance(UserVal)
                UserTag = RetrieveDistance(UserTag)

            Case "Sloped Distance Walked" 'Distance Walked
                Obj = "Sloped Distance Walked (m)"
                UserVal = RetrieveDistance(UserVal)
                UserTag = RetrieveDistance(UserTag)

            ' Mud depth converts through the small-depth routine, so the stored unit is
            ' centimetres, matching the label.
            Case "Mud Depth" 'Mud Depth
                Obj = "Mud Depth (cm)"
                UserVal = RetrieveSmDepth(UserVal)
                UserTag = RetrieveSmDepth(UserTag)
        End Select


        'Call Action Code to log this cell change and recalculate Results
        If Obj = "EnvTemplateName" OrElse Obj = "ActTemplateName" Then
            ' Template rows skip the range check and go to their own actions, which take only the
            ' location and the template name.
            If Obj = "EnvTemplateName" Then
                Dim tmpEnvTemplate As String
                tmpEnvTemplate = CType(UserVal, String)
                ' A value equal to the upper-cased localized "None" is sent as the fixed token
                ' "NONE", so the stored name does not depend on the interface language. The
                ' comparison is case-sensitive, so only the upper-cased form is mapped.
                If CType(UserVal, String) = RM.GetString("None").ToUpper Then
                    tmpEnvTemplate = "NONE"
                End If
                mod_Actions.Action__Edit_Location_Environmental_Template(ActVar, tmpEnvTemplate)
            Else
                Dim tmpActTemplate As String
                tmpActTemplate = CType(UserVal, String)
                If CType(UserVal, String) = RM.GetString("None").ToUpper Then
                    tmpActTemplate = "NONE"
                End If
                mod_Actions.Action__Edit_Location_Activity_Template(ActVar, tmpActTemplate)
            End If
        Else
            'VALUES WITHIN RANGES
            Status = "OK" 'Non-numeric values such as storm exposure booleans are accepted as they are
            ' Location_Value_Eval takes a Single, so the numeric value is converted on the call.
            ' Its Variable must match one of its case labels exactly, or the result is "OK".
            If IsNumeric(UserVal) Then
                Status = Location_Value_Eval(Obj, UserVal)
            End If
            If Status <> "OK" Then
                Location_Input_Check = Status
                Exit Function
            End If

            ' A failure while applying the edit is returned as the exception's message rather than
            ' "OK", so the caller treats the edit as rejected.
            Try
                'Note: The Action_Caller_Tree is set to tell this action that it was compiled from the Tree object...
                Call Action__Edit_Location(ActVar, Obj, UserTag, UserVal, Action_Caller.Tree, True)
            Catch ex As Exception
                Location_Input_Check = ex.Message
                Exit Function
            End Try
            ' Changing the location type can change cell contents, so the grid is re-fitted: row
            ' header width, each column at 110% of its preferred width (a preferred 80 becomes
            ' 88), centred cells and the header row height.
            If Obj = "Location Type" Then
                With fpData.Sheets(0)
                    .RowHeader.Columns(0).Width = .RowHeader.Columns(0).GetPreferredWidth
                    If fpData.Sheets(0).Columns.Count > 0 Then
                        For columnIndex As Integer = 0 To fpData.Sheets(0).Columns.Count - 1
                            .Columns(columnIndex).Width = (1.1 * .GetPreferredColumnWidth(columnIndex))
                        Next
                    End If
                    ' The range below uses Columns.Count - 1 as its last column, so it is only
                    ' built when at least one column exists.
                    If .Columns.Count > 0 Then
                        .Cells(0, 0, .Rows.Count - 1, .Columns.Count - 1).HorizontalAlignment = CellHorizontalAlignment.Center
                        .Cells(0, 0, .Rows.Count - 1, .Columns.Count - 1).VerticalAlignment = CellVerticalAlignment.Center
                    End If
                    .ColumnHeader.Rows(0).Height = .ColumnHeader.Rows(0).GetPreferredHeight
                End With

            End If
        End If
        ' Reached only after the edit passed every check and the action call did not throw.
        Location_Input_Check = "OK"

    End Function

    ''' <summary>
    ''' Checks a value already in stored (metric) units against the bounds for the named variable.
    ''' It returns "OK" when the value is in range or the name matches no case. Otherwise it returns
    ''' a two-line message: the invalid-value line and then the allowed range.
    ''' </summary>
    Function Location_Value_Eval(Variable As String, Value As Single) As String
        Dim Status As String

        Status = "OK"

        ' Days in cycle, humidity, hours and position changes have no units, so their messages are
        ' the same in both unit modes.
        Select Case Variable
            Case "Days In Cycle" 'Days in Cycle
                If Value < DaysInCycle_MIN Or Value > DaysInCycle_MAX Then
                    Status = RM.GetString("Invalid Days in Cycle Value") & vbNewLine
                    Status = Status & RM.GetString("Days in Cycle must be within the following range") & " " & _
                                      DaysInCycle_MIN & " - " & DaysInCycle_MAX & "."
                End If

            Case "Temperature (deg. C)" 'Temperature Thresholds
                If Value < Temp_MIN Or Value > Temp_MAX Then
                    Status = RM.GetString("Invalid Temperature Value") & vbNewLine
                    ' The metric setting only decides how the bounds are shown; the comparison
                    ' above always uses the stored metric bounds. In imperial mode the bounds pass
                    ' through DisplayTemp and are formatted with one decimal, as in "0.0".
                    If My.Settings.Metric Then
                        Status = Status & RM.GetString("Temperature must be within the following range") & " " & _
                           Temp_MIN & " - " & Temp_MAX & " " & RM.GetString("deg. C") & "."
                    Else
                        Status = Status & RM.GetString("Temperature must be within the following range") & " " & _
                           Format(DisplayTemp(Temp_MIN), "0.0") & " - " & Format(DisplayTemp(Temp_MAX), "0.0") & " " & RM.GetString("deg. F") & "."
                    End If
                End If

            Case "Previous Temperature (deg. C)"  'Prev Temperature Thresholds
                If Value < Prev_Temp_MIN Or Value > Prev_Temp_MAX Then
                    Status = RM.GetString("Invalid Previous Temperature Value") & vbNewLine
                    If My.Settings.Metric Then
                        Status = Status & RM.GetString("Previous Temperature must be within the following range") & " " & _
                        Prev_Temp_MIN & " - " & Prev_Temp_MAX & " " & RM.GetString("deg. C") & "."
                    Else
                        Status = Status & RM.GetString("Previous Temperature must be within the following range") & " " & _
                        Format(DisplayTemp(Prev_Temp_MIN), "0.0") & " - " & Format(DisplayTemp(Prev_Temp_MAX), "0.0") & " " & RM.GetString("deg. F") & "."
                    End If
                End If

            Case "Relative Humidity (%)" 'Relative Humidity
                If Value < RH_MIN Or Value > RH_MAX Then
                    Status = RM.GetString("Invalid Relative Humidity Value") & vbNewLine
                    Status = Status & RM.GetString("Relative Humidity must be within the following range") & " " & _
                    RH_MIN & " - " & RH_MAX & "."
                End If

            Case "Previous Relative Humidity (%)"  'Prev Relative Humidity
                ' Bounds are inclusive: a value equal to Prev_RH_MIN or Prev_RH_MAX is accepted.
                If Value < Prev_RH_MIN Or Value > Prev_RH_MAX Then
                    Status = RM.GetString("Invalid Previous Relative Humidity Value") & vbNewLine
                    Status = Status & RM.GetString("Previous Relative Humidity must be within the following range") & " " & _
                    Prev_RH_MIN & " - " & Prev_RH_MAX & "."
                End If

            Case "Wind Speed (kph)" 'Wind Speed
                If Value < Wind_MIN Or Value > Wind_MAX Then
                    Status = RM.GetString("Invalid Wind Speed Value") & vbNewLine
                    If My.Settings.Metric Then
                        Status = Status & RM.GetString("Wind Speed must be within the following range") & " " & _
                        Wind_MIN & " - " & Wind_MAX & " " & RM.GetString("kph") & "."
                    Else
                        ' Wind bounds are converted with DisplayWindSpeed and labelled "mph" only
                        ' for display; Value was converted to kph by RetrieveWindSpeed before this
                        ' call.
                        Status = Status & RM.GetString("Wind Speed must be within the following range") & " " & _
                        Format(DisplayWindSpeed(Wind_MIN), "0.0") & " - " & Format(DisplayWindSpeed(Wind_MAX), "0.0") & " " & RM.GetString("mph") & "."
                    End If
                End If

            Case "Previous Wind Speed (kph)" 'Prev Wind Speed
                If Value < Prev_Wind_MIN Or Value > Prev_Wind_MAX Then
                    Status = RM.GetString("Invalid Previous Wind Speed Value") & vbNewLine
                    If My.Settings.Metric Then
                        Status = Status & RM.GetString("Previous Wind Speed must be within the following range") & " " & _
                        Prev_Wind_MIN & " - " & Prev_Wind_MAX & " " & RM.GetString("kph") & "."
                    Else
                        Status = Status & RM.GetString("Previous Wind Speed must be within the following range") & " " & _
                       Format(DisplayWindSpeed(Prev_Wind_MIN), "0.0") & " - " & Format(DisplayWindSpeed(Prev_Wind_MAX), "0.0") & " " & RM.GetString("mph") & "."
                    End If
                End If

            Case "Hours In Sun" 'Hours in Sun
                If Value < HrsInSun_MIN Or Value > HrsInSun_MAX Then
                    ' This message is built from fixed English text rather than RM lookups, so it
                    ' reads the same in every interface language.
                    Status = "Invalid Hours in Sun Value" & vbNewLine
                    Status = Status & "Hours in Sun must be within the following range " & _
                                      HrsInSun_MIN & " - " & HrsInSun_MAX & "."
                End If

            Case "Previous Hours In Sun"  'Prev Hours in Sun
                If Value < Prev_HrsInSun_MIN Or Value > Prev_HrsInSun_MAX Then
                    Status = RM.GetString("Invalid Previous Hours in Sun Value") & vbNewLine
                    Status = Status & RM.GetString("Previous Hours in Sun must be within the following range") & " " & _
                    Prev_HrsInSun_MIN & " - " & Prev_HrsInSun_MAX & "."
                End If

            Case "Hours Standing" 'Hours Standing
                If Value < HrsStanding_MIN Or Value > HrsStanding_MAX Then
                    Status = RM.GetString("Invalid Hours Standing Value") & vbNewLine
                    Status = Status & RM.GetString("Hours Standing must be within the following range") & " " & _
                                      HrsStanding_MIN & " - " & HrsStanding_MAX & "."
                End If

            Case "Number of Position Changes" 'Num Position Changes
                If Value < NumPositionChanges_MIN Or Value > NumPositionChanges_MAX Then
                    Status = RM.GetString("Invalid Number of Position Changes Value") & vbNewLine
                    Status = Status & RM.GetString("Number of Position Changes must be within the following range") & " " & _
                                      NumPositionChanges_MIN & " - " & NumPositionChanges_MAX & "."
                End If

            Case "Flat Distance Walked (m)" 'Distance Walked
                If Value < FlatDistance_MIN Or Value > FlatDistance_MAX Then
                    Status = RM.GetString("Invalid Flat Distance Walked Value") & vbNewLine
                    If My.Settings.Metric Then
                        Status = Status & RM.GetString("Flat Walked Distance must be within the following range") & " " & _
                                           FlatDistance_MIN & " - " & FlatDistance_MAX & " " & RM.GetString("m") & "."
                    Else
                        ' Imperial mode shows distance bounds through DisplayDistance in feet,
                        ' with one decimal.
                        Status = Status & RM.GetString("Flat Walked Distance must be within the following range") & " " & _
                       Format(DisplayDistance(FlatDistance_MIN), "0.0") & " - " & Format(DisplayDistance(FlatDistance_MAX), "0.0") & " " & RM.GetString("ft") & "."
                    End If
                End If

            Case "Sloped Distance Walked (m)" 'Distance Walked
                If Value < SlopedDistance_MIN Or Value > SlopedDistance_MAX Then
                    Status = RM.GetString("Invalid Sloped Distance Walked Value") & vbNewLine
                    If My.Settings.Metric Then
                        Status = Status & RM.GetString("Sloped Walked Distance must be within the following range") & " " & _
                                           SlopedDistance_MIN & " - " & SlopedDistance_MAX & " " & RM.GetString("m") & "."
                    Else
                        Status = Status & RM.GetString("Sloped Walked Distance must be within the following range") & " " & _
                        Format(DisplayDistance(SlopedDistance_MIN), "0.0") & " - " & Format(DisplayDistance(SlopedDistance_MAX), "0.0") & " " & RM.GetString("ft") & "."
                    End If
                End If

            Case "Mud Depth (cm)" 'Mud Depth
                If Value < MudDepth_MIN Or Value > MudDepth_MAX Then
                    Status = RM.GetString("Invalid Mud Depth Value") & vbNewLine
                    If My.Settings.Metric Then
                        Status = Status & RM.GetString("Mud Depth must be within the following range") & " " & _
                                           MudDepth_MIN & " - " & MudDepth_MAX & " " & RM.GetString("cm") & "."
                    Else
                        ' Mud depth bounds are shown through DisplaySmDepth in inches when the
                        ' metric setting is off.
                        Status = Status & RM.GetString("Mud Depth must be within the following range") & " " & _
                        Format(DisplaySmDepth(MudDepth_MIN), "0.0") & " - " & Format(DisplaySmDepth(MudDepth_MAX), "0.0") & " " & RM.GetString("in") & "."
                    End If
                End If
        End Select

        ' Holds "OK" unless one of the range checks above replaced it with a message.
        Location_Value_Eval = Status

    End Function


End Class

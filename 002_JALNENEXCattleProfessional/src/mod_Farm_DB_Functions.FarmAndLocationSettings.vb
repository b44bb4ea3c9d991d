' Writes farm-wide settings and per-location environment and activity values into the Farm and
' Locations tables through the shared OleDb connection Sim_CN, opening it first if it is closed.
' Each edit routine maps a display label, some carrying currency or unit suffixes, to a column
' name, then builds an UPDATE whose value is quoted text, an invariant-culture number, a date
' literal or a Boolean parameter. Adding a location replaces any row with the same name, then
' calls FarmDB_Set_Default_Activity_Settings for it. Applying an environmental template copies one
' month's and the previous month's values into a location's row.
Imports System.Data.OleDb
Imports System.Globalization

Partial Module mod_Farm_DB_Functions

#Region "Farm Settings"
    ''' <summary>
    ''' Unrecognised labels leave ColumnName empty, so the call writes nothing and raises no error.
    ''' </summary>
    Public Sub FarmDB_Edit_Farm(ByVal Variable As String, ByVal newValue As Object)
        Dim qryString As String
        Dim ColumnName As String = ""
        ' Built before the label is known: embedded apostrophes are doubled and the whole value is
        ' wrapped in quotes, so O'Neil becomes 'O''Neil' and stays one SQL text literal.
        Dim tempVal_forString As String = "'" & Replace(CStr(newValue), "'", "''") & "'"

        If Sim_CN.State = ConnectionState.Closed Then Sim_CN.Open()

        Select Case Variable
            Case "Farm Name" : ColumnName = "FarmName"
            Case "Program Version", "ProgramVersion" : ColumnName = "ProgramVersion"
            Case "Farm Type" : ColumnName = "FarmType"
            Case "Owner Name" : ColumnName = "OwnerName"
            Case "Contact Name" : ColumnName = "ContactName"
            Case "Address" : ColumnName = "Address"
            Case "City" : ColumnName = "City"
            Case "State" : ColumnName = "State"
            ' Swapping newValue for the quoted form makes IsNumeric fail later, so digit-only
            ' values such as a zip of 01234 or a phone of 5551234 are stored as text with their
            ' leading zeros rather than converted to Single.
            Case "Zip" : ColumnName = "Zip" : newValue = tempVal_forString
            Case "Country" : ColumnName = "Country"
            Case "Phone" : ColumnName = "Phone" : newValue = tempVal_forString
            Case "Phone-2" : ColumnName = "Phone2" : newValue = tempVal_forString
            Case "Cell" : ColumnName = "CellPhone" : newValue = tempVal_forString
            Case "Fax" : ColumnName = "Fax" : newValue = tempVal_forString
            Case "E-mail", "E-Mail", "Email", "EMail"
                ColumnName = "Email"
            Case "Comments" : ColumnName = "Comments"
            Case "Herd Code" : ColumnName = "HerdCode"
            Case "RAC" : ColumnName = "RAC"
            Case "Formulator" : ColumnName = "Formulator"
            Case "Use Milk Component Pricing?", "Use Milk Component Pricing"
                ColumnName = "UseMilkComponentPricing"
            ' The accepted labels are rebuilt from My.Settings.CurrencyUnits on every call, so
            ' with units "$" the label "Net Milk Price ($/kg)" matches; the bare label matches
            ' whatever the units are.
            Case "Net Milk Price (" & My.Settings.CurrencyUnits & "/kg)", "Net Milk Price (" & My.Settings.CurrencyUnits & "/lb)", "Net Milk Price"
                ColumnName = "NetMilkPrice"
            Case "Protein Price (" & My.Settings.CurrencyUnits & "/kg)", "Protein Price (" & My.Settings.CurrencyUnits & "/lb)", "Protein Price"
                ColumnName = "ProteinPrice"
            Case "Fat Price (" & My.Settings.CurrencyUnits & "/kg)", "Fat Price (" & My.Settings.CurrencyUnits & "/lb)", "Fat Price"
                ColumnName = "FatPrice"
            Case "Other Solids Price (" & My.Settings.CurrencyUnits & "/kg)", "Other Solids Price (" & My.Settings.CurrencyUnits & "/lb)", "Other Solids Price"
                ColumnName = "OtherSolidsPrice"
            Case "Total Premiums (" & My.Settings.CurrencyUnits & "/kg)", "Total Premiums (" & My.Settings.CurrencyUnits & "/lb)", "Total Premiums"
                ColumnName = "TotalPremiums"
            Case "Total Deductions (" & My.Settings.CurrencyUnits & "/kg)", "Total Deductions (" & My.Settings.CurrencyUnits & "/lb)", "Total Deductions"
                ColumnName = "TotalDeductions"
            Case "Rolling Herd Average", "RollingHerdAverage" : ColumnName = "RollingHerdAverage"
            ' This label is built from CurrencyUnits and the string RM.GetString("cwt") returns at
            ' call time; the bare "ppd" matches regardless.
            Case "ppd (" & My.Settings.CurrencyUnits & "/" & RM.GetString("cwt") & ")", "ppd"
                ColumnName = "ppd"
            Case "Net Animal Value (" & My.Settings.CurrencyUnits & "/kg)", "Net Animal Value (" & My.Settings.CurrencyUnits & "/lb)", "Net Animal Value"
                ColumnName = "NetAnimalValue"
            Case "Company_ID" : ColumnName = "Company_ID"
            Case "Access_Expiration_Date" : ColumnName = "Access_Expiration_Date"
            Case "Farm_ID", "Farm ID" : ColumnName = "Farm_ID"
            Case "DMT ID", "DMT_ID" : ColumnName = "DMT_ID"
        End Select

        ' When no label matched, ColumnName is still "" and the routine ends without touching the
        ' database.
        If Not ColumnName = "" Then
            ' These columns are always written as quoted text, even when the value looks numeric,
            ' so a herd code of 00123 keeps its zeros.
            If ColumnName = "Zip" OrElse ColumnName = "RAC" OrElse ColumnName = "HerdCode" OrElse ColumnName = "ProgramVersion" Then
                qryString = "UPDATE Farm SET " & ColumnName & " = " & tempVal_forString
            ElseIf ColumnName = "UseMilkComponentPricing" Then
                ' The Boolean goes in as a typed parameter; CBool accepts True/False,
                ' "True"/"False" or numbers (0 is False), and throws InvalidCastException on other
                ' text.
                qryString = "UPDATE Farm SET UseMilkComponentPricing = ?"
                Dim boolCmd As New OleDbCommand(qryString, Sim_CN)
                boolCmd.Parameters.Add("@UseMilkComponentPricing", OleDbType.Boolean).Value = CBool(newValue)
                boolCmd.ExecuteNonQuery()
                ' Returns early because this branch has already executed its own command, and the
                ' shared execution below must not run it again.
                Exit Sub
            ElseIf ColumnName = "Company_ID" Then
                qryString = "UPDATE Farm SET Company_ID = '" & Replace(CStr(newValue), "'", "''") & "'"
            ElseIf ColumnName = "Access_Expiration_Date" Then
                ' CDate parses newValue under the current culture; the result is passed through
                ' To_US_Date_Format and wrapped in # delimiters, the Jet/Access form for date
                ' literals.
                qryString = "UPDATE Farm SET Access_Expiration_Date = #" & To_US_Date_Format(CDate(newValue)) & "#"
            ElseIf ColumnName = "Farm_ID" Then
                qryString = "UPDATE Farm SET Farm_ID = '" & Replace(CStr(newValue), "'", "''") & "'"
            ElseIf ColumnName = "DMT_ID" Then
                qryString = "UPDATE Farm SET DMT_ID = '" & Replace(CStr(newValue), "'", "''") & "'"
            Else
                ' Text columns are always quoted; every other column is quoted only when its value
                ' is not numeric, so a price of "abc" is written as 'abc' rather than raising a
                ' conversion error.
                If Not IsNumeric(newValue) OrElse ColumnName = "FarmName" OrElse ColumnName = "OwnerName" OrElse ColumnName = "ContactName" OrElse
                   ColumnName = "Address" OrElse ColumnName = "City" OrElse ColumnName = "State" OrElse ColumnName = "Country" OrElse
                   ColumnName = "Email" OrElse ColumnName = "Comments" OrElse ColumnName = "Formulator" Then
                    qryString = "UPDATE Farm SET " & ColumnName & " = " & tempVal_forString
                Else
                    ' The Single is printed with the invariant culture so the SQL always uses a
                    ' decimal point, e.g. 18.5 becomes 18.5 and not 18,5, which the SQL would read
                    ' as two values.
                    qryString = "UPDATE Farm SET " & ColumnName & " = " & CType(newValue, Single).ToString(CultureInfo.InvariantCulture)
                End If
            End If

            ' The UPDATE has no WHERE clause, so the column is set on every row in Farm.
            Dim cmd As New OleDbCommand(qryString, Sim_CN)
            cmd.ExecuteNonQuery()
        End If
    End Sub
#End Region

#Region "Locations"
    ''' <summary>
    ''' Acts as insert-or-replace keyed on the location name; LocationIndex comes from the caller
    ''' and is stored as given.
    ''' </summary>
    Public Sub FarmDB_Add_Location(ByVal newLocation As Loc, ByVal LocationIndex As Integer)
        Dim qryString As String
        If Sim_CN.State = ConnectionState.Closed Then Sim_CN.Open()

        'Delete any items in the table that may have this same name:
        qryString = "DELETE FROM Locations WHERE LocationName = '" & Replace(newLocation.Name, "'", "''") & "'"
        ' Runs whether or not a matching row exists; no rows affected is not an error.
        Dim cmd As New OleDbCommand(qryString, Sim_CN)
        cmd.ExecuteNonQuery()

        ' Column list and VALUES list must stay in the same order. Numbers use the invariant
        ' culture so a decimal comma cannot split one value into two. StormExposure is
        ' concatenated with its default text form, and ActivityCalculatorType always starts as
        ' 'NONE'.
        qryString = "INSERT INTO Locations (LocationName, EnvTemplateName, ActTemplateName, LocationType, AnimalType, DaysInCycle, Temp, " &
                    "Prev_Temp, RH, Prev_RH, Wind, Prev_Wind, HrsInSun, Prev_HrsInSun, StormExposure, MinNightTemp, HrsStanding, " &
                    "NumPositionChanges, FlatDistance, SlopedDistance, MudDepth, Rainfall, LocationIndex, ActivityCalculatorType) " &
                    "VALUES ('" & Replace(newLocation.Name, "'", "''") & "', '" & Replace(newLocation.EnvTemplateName, "'", "''") & "', '" & Replace(newLocation.ActTemplateName, "'", "''") & "', '" & Replace(newLocation.LocationType, "'", "''") & "', '" & Replace(newLocation.AnimalType, "'", "''") & "', " &
                    newLocation.DaysInCycle.ToString(CultureInfo.InvariantCulture) & ", " &
                    newLocation.Temp.ToString(CultureInfo.InvariantCulture) & ", " &
                    newLocation.Prev_Temp.ToString(CultureInfo.InvariantCulture) & ", " &
                    newLocation.RH.ToString(CultureInfo.InvariantCulture) & ", " &
                    newLocation.Prev_RH.ToString(CultureInfo.InvariantCulture) & ", " &
                    newLocation.Wind.ToString(CultureInfo.InvariantCulture) & ", " &
                    newLocation.Prev_Wind.ToString(CultureInfo.InvariantCulture) & ", " &
                    newLocation.HrsInSun.ToString(CultureInfo.InvariantCulture) & ", " &
                    newLocation.Prev_HrsInSun.ToString(CultureInfo.InvariantCulture) & ", " &
                    newLocation.StormExposure & ", " &
                    newLocation.MinNightTemp.ToString(CultureInfo.InvariantCulture) & ", " &
                    newLocation.HrsStanding.ToString(CultureInfo.InvariantCulture) & ", " &
                    newLocation.NumPositionChanges.ToString(CultureInfo.InvariantCulture) & ", " &
                    newLocation.FlatDistance.ToString(CultureInfo.InvariantCulture) & ", " &
                    newLocation.SlopedDistance.ToString(CultureInfo.InvariantCulture) & ", " &
                    newLocation.MudDepth.ToString(CultureInfo.InvariantCulture) & ", " &
                    newLocation.Rainfall.ToString(CultureInfo.InvariantCulture) & ", " &
                    LocationIndex.ToString(CultureInfo.InvariantCulture) & ", " &
                    "'NONE')"
        cmd = New OleDbCommand(qryString, Sim_CN)
        ' No transaction spans the delete and the insert, so if the insert fails the earlier
        ' delete stays in effect.
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            ' The rethrown exception carries only the original message prefixed with "Error: ",
            ' without the original exception attached.
            Throw New ApplicationException("Error: " & ex.Message)
        End Try

        ' Reached only after a successful insert, since an insert failure propagates out of the
        ' routine before this call.
        FarmDB_Set_Default_Activity_Settings(newLocation.Name)
    End Sub

    ''' <summary>
    ''' Metric and imperial labels map to the same column and the value is stored as given, with no
    ''' unit conversion here.
    ''' </summary>
    Public Sub FarmDB_Edit_Location(ByVal LocationName As String, ByVal Variable As String, ByVal Val As Object)
        Dim ColumnName As String
        Dim qryString As String

        If Sim_CN.State = ConnectionState.Closed Then Sim_CN.Open()

        Select Case Variable
            Case "EnvTemplateName" : ColumnName = "EnvTemplateName"
            Case "ActTemplateName" : ColumnName = "ActTemplateName"
            Case "Location Name" : ColumnName = "LocationName"
            Case "Location Type" : ColumnName = "LocationType"
            Case "Animal Type" : ColumnName = "AnimalType"
            Case "Days In Cycle" : ColumnName = "DaysInCycle"
            Case "Temperature (deg. C)", "Temperature (deg. F)" : ColumnName = "Temp"
            Case "Previous Temperature (deg. C)", "Previous Temperature (deg. F)" : ColumnName = "Prev_Temp"
            Case "Relative Humidity (%)" : ColumnName = "RH"
            Case "Previous Relative Humidity (%)" : ColumnName = "Prev_RH"
            Case "Wind Speed (kph)", "Wind Speed (mph)" : ColumnName = "Wind"
            Case "Previous Wind Speed (kph)", "Previous Wind Speed (mph)" : ColumnName = "Prev_Wind"
            Case "Hours in Sun" : ColumnName = "HrsInSun"
            Case "Previous Hours in Sun" : ColumnName = "Prev_HrsInSun"
            Case "Storm Exposure?" : ColumnName = "StormExposure"
            Case "Minimum Night Temperature (deg. C)", "Minimum Night Temperature (deg. F)" : ColumnName = "MinNightTemp"
            Case "Hours Standing" : ColumnName = "HrsStanding"
            Case "Number of Position Changes" : ColumnName = "NumPositionChanges"
            Case "Flat Distance Walked (m)", "Flat Distance Walked (ft)" : ColumnName = "FlatDistance"
            Case "Sloped Distance Walked (m)", "Sloped Distance Walked (ft)" : ColumnName = "SlopedDistance"
            Case "Mud Depth (cm)", "Mud Depth (in)" : ColumnName = "MudDepth"
            Case "Rainfall (mm)", "Rainfall" : ColumnName = "Rainfall"
            Case "LocationIndex" : ColumnName = "LocationIndex"
            Case "ActivityCalculatorType" : ColumnName = "ActivityCalculatorType"
            Case Else : ColumnName = ""
        End Select

        If Not ColumnName = "" Then
            Dim cmd As OleDbCommand
            ' Non-numeric values go in as parameters. OleDb binds ? placeholders by position, so
            ' the value parameter must be added before the location name.
            If Not IsNumeric(Val) Then
                qryString = "UPDATE Locations SET " & ColumnName & " = ? WHERE LocationName = ?"
                cmd = New OleDbCommand(qryString, Sim_CN)
                ' Text such as "True" or "False" reaches this branch and is converted with CBool.
                ' A numeric 1 or 0 takes the numeric branch instead and is written as a number.
                If ColumnName = "StormExposure" Then
                    cmd.Parameters.Add("@Value", OleDbType.Boolean).Value = CBool(Val)
                Else
                    ' Any other non-numeric value, including a new location name, is bound as a
                    ' string.
                    cmd.Parameters.AddWithValue("@Value", CStr(Val))
                End If
                cmd.Parameters.AddWithValue("@LocationName", LocationName)
            Else
                ' Numeric values are converted to Single and printed with the invariant culture,
                ' e.g. "25" becomes 25, while the location name is embedded with its apostrophes
                ' doubled.
                qryString = "UPDATE Locations SET " & ColumnName & " = " & CType(Val, Single).ToString(CultureInfo.InvariantCulture) & " WHERE LocationName = '" & Replace(LocationName, "'", "''") & "'"
                cmd = New OleDbCommand(qryString, Sim_CN)
            End If

            cmd.ExecuteNonQuery()
        End If
    End Sub

    ''' <summary>
    ''' Overwrites only the weather, storm, night-temperature and mud columns. DaysInCycle,
    ''' HrsStanding, the walking distances, Rainfall and the template name columns are left as they
    ''' were.
    ''' </summary>
    Public Sub FarmDB_Apply_Environmental_Template(ByVal LocationName As String, ByVal MET As clsMonthly_ENV_Template)
        Dim qryString As String
        '---- Make adjustment for current month:
        Dim thisMonthIndex As Integer = Now.Month - 1
        Dim PrevMonthIndex As Integer
        If thisMonthIndex = 0 Then PrevMonthIndex = 11 Else PrevMonthIndex = thisMonthIndex - 1
        Dim MinNightTemp As Single

        If Sim_CN.State = ConnectionState.Closed Then Sim_CN.Open()

        With MET
            ' The template's monthly flag becomes 10 when True and 21 when False.
            If .MinNightTemp(thisMonthIndex) = True Then MinNightTemp = 10 Else MinNightTemp = 21

            ' Temp, RH, Wind and HrsInSun store both the current and previous month.
            ' StormExposure, MinNightTemp and MudDepth take only the current month. StormExposure
            ' is concatenated with its default text form rather than the invariant culture.
            qryString = "UPDATE Locations SET " &
                        "Temp = " & .Temp(thisMonthIndex).ToString(CultureInfo.InvariantCulture) & ", " &
                        "Prev_Temp = " & .Temp(PrevMonthIndex).ToString(CultureInfo.InvariantCulture) & ", " &
                        "RH = " & .RH(thisMonthIndex).ToString(CultureInfo.InvariantCulture) & ", " &
                        "Prev_RH = " & .RH(PrevMonthIndex).ToString(CultureInfo.InvariantCulture) & ", " &
                        "Wind = " & .Wind(thisMonthIndex).ToString(CultureInfo.InvariantCulture) & ", " &
                        "Prev_Wind = " & .Wind(PrevMonthIndex).ToString(CultureInfo.InvariantCulture) & ", " &
                        "HrsInSun = " & .HrsInSun(thisMonthIndex).ToString(CultureInfo.InvariantCulture) & ", " &
                        "Prev_HrsInSun = " & .HrsInSun(PrevMonthIndex).ToString(CultureInfo.InvariantCulture) & ", " &
                        "StormExposure = " & .StormExposure(thisMonthIndex) & ", " &
                        "MinNightTemp = " & MinNightTemp.ToString(CultureInfo.InvariantCulture) & ", " &
                        "MudDepth = " & .MudDepth(thisMonthIndex).ToString(CultureInfo.InvariantCulture) &
                        " WHERE LocationName = '" & Replace(LocationName, "'", "''") & "'"

            ' If no row has this LocationName the UPDATE changes nothing and no error is raised.
            Dim cmd As New OleDbCommand(qryString, Sim_CN)
            Try
                cmd.ExecuteNonQuery()
            Catch ex As Exception
                ' Database errors are rethrown as ApplicationException carrying only the original
                ' message with an "Error: " prefix.
                Throw New ApplicationException("Error: " & ex.Message)
            End Try
        End With
    End Sub
#End Region

End Module

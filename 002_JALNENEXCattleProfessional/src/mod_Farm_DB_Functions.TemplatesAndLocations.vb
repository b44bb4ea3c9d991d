' Reads and writes farm location records through the shared OleDb connection Sim_CN, keeping the
' Locations table and the cattle and optimizer tables that carry a LocationName consistent with
' each other. Every routine except FarmDB_Get_Location_Object opens Sim_CN when it is closed and
' leaves it open afterwards, so they all share that connection state rather than owning a
' connection. FarmDB_Get_Location_Object needs the connection already open. All statements use
' positional "?" placeholders, which OleDb binds by the order in which parameters are added, not
' by name, so each AddWithValue sequence must follow the placeholders from left to right. Numbers
' are written into the SQL text with the invariant culture, and null strings are bound as empty
' strings.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports System.Windows.Forms
Imports System.Globalization

Partial Module mod_Farm_DB_Functions

    ''' <summary>
    ''' Writes one month's activity values from the template into the named Locations row,
    ''' overwriting HrsStanding, NumPositionChanges, FlatDistance and SlopedDistance; other columns,
    ''' including ActTemplateName, are left as they are.
    ''' </summary>
    Sub FarmDB_Apply_Activity_Template(LocationName As String, ACT As clsMonthly_ACT_Template)

        '########################################################################################################
        'PURPOSE: apply a Monthly Activity Template to a location.

        Dim mo As Integer = Now.Month - 1

        If Sim_CN.State = ConnectionState.Closed Then Sim_CN.Open()

        ' The month index comes from the system clock as Now.Month - 1, so the template arrays are
        ' read zero-based: in March, Month is 3 and index 2 is used, and the same call made in
        ' another month writes different values.
        Dim sql As String
        With ACT
            ' Each value is formatted with the invariant culture, so 1.5 is written as "1.5" even
            ' where the local decimal separator is a comma, which would otherwise split the number
            ' into two SQL tokens.
            sql = "UPDATE Locations SET HrsStanding = " & .HrsStanding(mo).ToString(CultureInfo.InvariantCulture) & ", NumPositionChanges = " & .NumPositionChanges(mo).ToString(CultureInfo.InvariantCulture) & _
                    ", FlatDistance = " & .FlatDistance(mo).ToString(CultureInfo.InvariantCulture) & ", SlopedDistance = " & .SlopedDistance(mo).ToString(CultureInfo.InvariantCulture) & " WHERE LocationName = ?"
        End With

        Dim cmd As New OleDbCommand(sql, Sim_CN)
        ' A null name binds as an empty string, so the UPDATE then touches only rows whose
        ' LocationName is empty.
        cmd.Parameters.AddWithValue("?", If(LocationName, ""))

        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            ' Any database failure is rethrown as an ApplicationException that carries only
            ' "Error: " plus the original message; the original exception is not attached, so
            ' callers that catch it see neither its type nor its stack.
            Throw New ApplicationException("Error: " & ex.Message)
        End Try


    End Sub

    ''' <summary>
    ''' The template record itself is not removed here; every location that points at the named
    ''' environmental template is reset to the literal 'NONE', and with no matching location the
    ''' update affects zero rows without error.
    ''' </summary>
    Sub FarmDB_Delete_Environmental_Template(MET_Name As String)

        If Sim_CN.State = ConnectionState.Closed Then Sim_CN.Open()

        Dim sql As String = "UPDATE Locations SET EnvTemplateName = 'NONE' WHERE EnvTemplateName = ?"
        Dim cmd As New OleDbCommand(sql, Sim_CN)
        cmd.Parameters.AddWithValue("?", If(MET_Name, ""))

        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            Throw New ApplicationException("Error: " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Same pattern as the environmental case, but on ActTemplateName: locations that use the named
    ''' activity template fall back to 'NONE'.
    ''' </summary>
    Sub FarmDB_Delete_Activity_Template(ACT_Name As String)

        If Sim_CN.State = ConnectionState.Closed Then Sim_CN.Open()

        Dim sql As String = "UPDATE Locations SET ActTemplateName = 'NONE' WHERE ActTemplateName = ?"
        Dim cmd As New OleDbCommand(sql, Sim_CN)
        cmd.Parameters.AddWithValue("?", If(ACT_Name, ""))

        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            Throw New ApplicationException("Error: " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Renames a location by rewriting LocationName in fourteen tables, starting with Locations and
    ''' then each table that refers to a location by name. The statements run one after another with
    ''' no transaction and no Try block, so an exception partway through propagates unchanged and
    ''' leaves the tables already processed holding the new name while the rest still hold the old
    ''' one.
    ''' </summary>
    Sub FarmDB_Rename_Location(oldLName As String, newLName As String)

        If Sim_CN.State = ConnectionState.Closed Then Sim_CN.Open()

        Dim sql As String
        sql = "UPDATE Locations SET LocationName = ? WHERE LocationName = ?"
        Dim cmd_FarmDataLocations As New OleDbCommand(sql, Sim_CN)
        ' The new name is added first because the SET placeholder comes before the WHERE
        ' placeholder; swapping these two lines would instead rename the rows that match the new
        ' name.
        cmd_FarmDataLocations.Parameters.AddWithValue("?", If(newLName, ""))
        cmd_FarmDataLocations.Parameters.AddWithValue("?", If(oldLName, ""))
        cmd_FarmDataLocations.ExecuteNonQuery()
        ' Each command is disposed before the next is built, and every following block repeats
        ' this bind-new-then-old order for its own table.
        cmd_FarmDataLocations.Dispose()

        sql = "UPDATE Cattle_Inputs SET LocationName = ? WHERE LocationName = ?"
        Dim cmd_FarmDataInputs As New OleDbCommand(sql, Sim_CN)
        cmd_FarmDataInputs.Parameters.AddWithValue("?", If(newLName, ""))
        cmd_FarmDataInputs.Parameters.AddWithValue("?", If(oldLName, ""))
        cmd_FarmDataInputs.ExecuteNonQuery()
        cmd_FarmDataInputs.Dispose()

        sql = "UPDATE Activity_ContinuousGrazing SET LocationName = ? WHERE LocationName = ?"
        Dim cmd_Activity_ContinuousGrazing As New OleDbCommand(sql, Sim_CN)
        cmd_Activity_ContinuousGrazing.Parameters.AddWithValue("?", If(newLName, ""))
        cmd_Activity_ContinuousGrazing.Parameters.AddWithValue("?", If(oldLName, ""))
        cmd_Activity_ContinuousGrazing.ExecuteNonQuery()
        cmd_Activity_ContinuousGrazing.Dispose()

        sql = "UPDATE Activity_DryLots_Dairy SET LocationName = ? WHERE LocationName = ?"
        Dim cmd_Activity_DryLots_Dairy As New OleDbCommand(sql, Sim_CN)
        cmd_Activity_DryLots_Dairy.Parameters.AddWithValue("?", If(newLName, ""))
        cmd_Activity_DryLots_Dairy.Parameters.AddWithValue("?", If(oldLName, ""))
        cmd_Activity_DryLots_Dairy.ExecuteNonQuery()
        cmd_Activity_DryLots_Dairy.Dispose()

        sql = "UPDATE RecipeOutputs SET LocationName = ? WHERE LocationName = ?"
        Dim cmd_FarmDataRecipeOutputs As New OleDbCommand(sql, Sim_CN)
        cmd_FarmDataRecipeOutputs.Parameters.AddWithValue("?", If(newLName, ""))
        cmd_FarmDataRecipeOutputs.Parameters.AddWithValue("?", If(oldLName, ""))
        cmd_FarmDataRecipeOutputs.ExecuteNonQuery()
        cmd_FarmDataRecipeOutputs.Dispose()

        sql = "UPDATE Activity_DryLots_NonDairy SET LocationName = ? WHERE LocationName = ?"
        Dim cmd_Activity_DryLots_NonDairy As New OleDbCommand(sql, Sim_CN)
        cmd_Activity_DryLots_NonDairy.Parameters.AddWithValue("?", If(newLName, ""))
        cmd_Activity_DryLots_NonDairy.Parameters.AddWithValue("?", If(oldLName, ""))
        cmd_Activity_DryLots_NonDairy.ExecuteNonQuery()
        cmd_Activity_DryLots_NonDairy.Dispose()

        sql = "UPDATE Activity_FreeStall SET LocationName = ? WHERE LocationName = ?"
        Dim cmd_Activity_FreeStall As New OleDbCommand(sql, Sim_CN)
        cmd_Activity_FreeStall.Parameters.AddWithValue("?", If(newLName, ""))
        cmd_Activity_FreeStall.Parameters.AddWithValue("?", If(oldLName, ""))
        cmd_Activity_FreeStall.ExecuteNonQuery()
        cmd_Activity_FreeStall.Dispose()

        sql = "UPDATE Activity_IntensiveGrazing SET LocationName = ? WHERE LocationName = ?"
        Dim cmd_Activity_IntensiveGrazing As New OleDbCommand(sql, Sim_CN)
        cmd_Activity_IntensiveGrazing.Parameters.AddWithValue("?", If(newLName, ""))
        cmd_Activity_IntensiveGrazing.Parameters.AddWithValue("?", If(oldLName, ""))
        cmd_Activity_IntensiveGrazing.ExecuteNonQuery()
        cmd_Activity_IntensiveGrazing.Dispose()

        sql = "UPDATE Activity_Pasture_LactDairy SET LocationName = ? WHERE LocationName = ?"
        Dim cmd_Activity_Pasture_LactDairy As New OleDbCommand(sql, Sim_CN)
        cmd_Activity_Pasture_LactDairy.Parameters.AddWithValue("?", If(newLName, ""))
        cmd_Activity_Pasture_LactDairy.Parameters.AddWithValue("?", If(oldLName, ""))
        cmd_Activity_Pasture_LactDairy.ExecuteNonQuery()
        cmd_Activity_Pasture_LactDairy.Dispose()

        sql = "UPDATE Activity_TieStall SET LocationName = ? WHERE LocationName = ?"
        Dim cmd_Activity_TieStall As New OleDbCommand(sql, Sim_CN)
        cmd_Activity_TieStall.Parameters.AddWithValue("?", If(newLName, ""))
        cmd_Activity_TieStall.Parameters.AddWithValue("?", If(oldLName, ""))
        cmd_Activity_TieStall.ExecuteNonQuery()
        cmd_Activity_TieStall.Dispose()

        sql = "UPDATE All_In_One_Cattle SET LocationName = ? WHERE LocationName = ?"
        Dim cmd_All_In_One_Cattle As New OleDbCommand(sql, Sim_CN)
        cmd_All_In_One_Cattle.Parameters.AddWithValue("?", If(newLName, ""))
        cmd_All_In_One_Cattle.Parameters.AddWithValue("?", If(oldLName, ""))
        cmd_All_In_One_Cattle.ExecuteNonQuery()
        cmd_All_In_One_Cattle.Dispose()

        sql = "UPDATE OptimizerFeedConstraints SET LocationName = ? WHERE LocationName = ?"
        Dim cmd_OptimizerFeedConstraints As New OleDbCommand(sql, Sim_CN)
        cmd_OptimizerFeedConstraints.Parameters.AddWithValue("?", If(newLName, ""))
        cmd_OptimizerFeedConstraints.Parameters.AddWithValue("?", If(oldLName, ""))
        cmd_OptimizerFeedConstraints.ExecuteNonQuery()
        cmd_OptimizerFeedConstraints.Dispose()

        sql = "UPDATE Cattle_AA_Supp_Feeds SET LocationName = ? WHERE LocationName = ?"
        Dim cmd_Cattle_AA_Supp_Feeds As New OleDbCommand(sql, Sim_CN)
        cmd_Cattle_AA_Supp_Feeds.Parameters.AddWithValue("?", If(newLName, ""))
        cmd_Cattle_AA_Supp_Feeds.Parameters.AddWithValue("?", If(oldLName, ""))
        cmd_Cattle_AA_Supp_Feeds.ExecuteNonQuery()
        cmd_Cattle_AA_Supp_Feeds.Dispose()

        sql = "UPDATE OptimizerSettings SET LocationName = ? WHERE LocationName = ?"
        Dim cmd_OptimizerSettings As New OleDbCommand(sql, Sim_CN)
        cmd_OptimizerSettings.Parameters.AddWithValue("?", If(newLName, ""))
        cmd_OptimizerSettings.Parameters.AddWithValue("?", If(oldLName, ""))
        cmd_OptimizerSettings.ExecuteNonQuery()
        cmd_OptimizerSettings.Dispose()

    End Sub

    ''' <summary>
    ''' Creates a new Locations row whose columns are copied from an existing location, except the
    ''' name and LocationIndex, and by default copies that location's cattle as well.
    ''' </summary>
    Sub FarmDB_Copy_Location(Location As String, newLocationName As String, LocationIndex As Integer, Optional Copy_Groups As Boolean = True)

        ' VB treats Nothing as equal to "", so a null new name also returns here without touching
        ' the database; this is why newLocationName is bound below without a null guard.
        If newLocationName = "" Then
            Return
        End If

        If Sim_CN.State = ConnectionState.Closed Then Sim_CN.Open()

        'update locations table
        Dim sql As String
        ' INSERT ... SELECT copies the source row inside the database in one statement, and
        ' LocationIndex goes in as a literal, so a LocationIndex of 4 puts 4 into the SELECT list.
        ' If no row matches Location, zero rows are inserted and no error is raised.
        sql = "INSERT INTO Locations (LocationName, EnvTemplateName, ActTemplateName, LocationType, AnimalType, DaysInCycle, Temp, Prev_Temp, RH, Prev_RH, Wind, Prev_Wind, HrsInSun, Prev_HrsInSun, StormExposure, MinNightTemp, HrsStanding, NumPositionChanges, FlatDistance, SlopedDistance, MudDepth, Rainfall, LocationIndex, ActivityCalculatorType) " &
              "SELECT ?, EnvTemplateName, ActTemplateName, LocationType, AnimalType, DaysInCycle, Temp, Prev_Temp, RH, Prev_RH, Wind, Prev_Wind, HrsInSun, Prev_HrsInSun, StormExposure, MinNightTemp, HrsStanding, NumPositionChanges, FlatDistance, SlopedDistance, MudDepth, Rainfall, " & LocationIndex.ToString(CultureInfo.InvariantCulture) & ", ActivityCalculatorType " &
              "FROM Locations WHERE LocationName = ?"
        Dim cmd As New OleDbCommand(sql, Sim_CN)
        cmd.Parameters.AddWithValue("?", newLocationName)
        cmd.Parameters.AddWithValue("?", If(Location, ""))

        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            Throw New ApplicationException("Error: " & ex.Message)
        End Try

        cmd.Dispose()

        ' This runs only after the insert has succeeded, because a failed insert throws from the
        ' Catch above. It still runs when the source name matched no row.
        If Copy_Groups = True Then
            FarmDB_Copy_All_Cattle_In_Location(Location, newLocationName)
        End If

    End Sub

    ''' <summary>
    ''' Pushes a location's environment and activity values onto every Cattle_Inputs row in that
    ''' location, so all cattle records there carry the same LocationType, weather and activity
    ''' settings as the Loc object.
    ''' </summary>
    Sub FarmDB_Update_Cattle_Location_Data(L As Loc)

        Dim LocName As String = L.Name

        If Sim_CN.State = ConnectionState.Closed Then Sim_CN.Open()

        Dim sql As String
        Dim LocType As String

        With L
            LocType = .LocationType
            ' LocationType is bound as a parameter while the other values are inlined into the
            ' text; the placeholder order is LocationType and then LocationName, matching the two
            ' AddWithValue calls below.
            sql = "UPDATE Cattle_Inputs " &
                  "SET LocationType = ?, " &
                  "DaysInCycle = " & .DaysInCycle.ToString(CultureInfo.InvariantCulture) & ", " &
                  "Temp = " & .Temp.ToString(CultureInfo.InvariantCulture) & ", " &
                  "Prev_Temp = " & .Prev_Temp.ToString(CultureInfo.InvariantCulture) & ", " &
                  "RH = " & .RH.ToString(CultureInfo.InvariantCulture) & ", " &
                  "Prev_RH = " & .Prev_RH.ToString(CultureInfo.InvariantCulture) & ", " &
                  "Wind = " & .Wind.ToString(CultureInfo.InvariantCulture) & ", " &
                  "Prev_Wind = " & .Prev_Wind.ToString(CultureInfo.InvariantCulture) & ", " &
                  "HrsInSun = " & .HrsInSun.ToString(CultureInfo.InvariantCulture) & ", " &
                  "Prev_HrsInSun = " & .Prev_HrsInSun.ToString(CultureInfo.InvariantCulture) & ", " &
                  "StormExposure = " & .StormExposure & ", " &
                  "MinNightTemp = " & .MinNightTemp.ToString(CultureInfo.InvariantCulture) & ", " &
                  "HrsStanding = " & .HrsStanding.ToString(CultureInfo.InvariantCulture) & ", " &
                  "NumPositionChanges = " & .NumPositionChanges.ToString(CultureInfo.InvariantCulture) & ", " &
                  "FlatDistance = " & .FlatDistance.ToString(CultureInfo.InvariantCulture) & ", " &
                  "SlopedDistance = " & .SlopedDistance.ToString(CultureInfo.InvariantCulture) & ", " &
                  "MudDepth = " & .MudDepth.ToString(CultureInfo.InvariantCulture) & ", " &
                  "Rainfall = " & .Rainfall.ToString(CultureInfo.InvariantCulture) & " " &
                  "WHERE LocationName = ?"
        End With

        Dim cmd As New OleDbCommand(sql, Sim_CN)
        cmd.Parameters.AddWithValue("?", If(LocType, ""))
        cmd.Parameters.AddWithValue("?", If(LocName, ""))

        ' There is no Try here, so a database error reaches the caller as the raw OleDb exception.
        cmd.ExecuteNonQuery()
        cmd.Dispose()

    End Sub

    ''' <summary>
    ''' Same update as the overload above, but limited to a single cattle record by also matching
    ''' CattleName, so other cattle in the location keep their stored values.
    ''' </summary>
    Sub FarmDB_Update_Cattle_Location_Data(CattleName As String, L As Loc)

        Dim LocName As String = L.Name

        If Sim_CN.State = ConnectionState.Closed Then Sim_CN.Open()

        Dim sql As String
        Dim LocType As String

        With L
            LocType = .LocationType
            sql = "UPDATE Cattle_Inputs " &
                  "SET LocationType = ?, " &
                  "DaysInCycle = " & .DaysInCycle.ToString(CultureInfo.InvariantCulture) & ", " &
                  "Temp = " & .Temp.ToString(CultureInfo.InvariantCulture) & ", " &
                  "Prev_Temp = " & .Prev_Temp.ToString(CultureInfo.InvariantCulture) & ", " &
                  "RH = " & .RH.ToString(CultureInfo.InvariantCulture) & ", " &
                  "Prev_RH = " & .Prev_RH.ToString(CultureInfo.InvariantCulture) & ", " &
                  "Wind = " & .Wind.ToString(CultureInfo.InvariantCulture) & ", " &
                  "Prev_Wind = " & .Prev_Wind.ToString(CultureInfo.InvariantCulture) & ", " &
                  "HrsInSun = " & .HrsInSun.ToString(CultureInfo.InvariantCulture) & ", " &
                  "Prev_HrsInSun = " & .Prev_HrsInSun.ToString(CultureInfo.InvariantCulture) & ", " &
                  "StormExposure = " & .StormExposure & ", " &
                  "MinNightTemp = " & .MinNightTemp.ToString(CultureInfo.InvariantCulture) & ", " &
                  "HrsStanding = " & .HrsStanding.ToString(CultureInfo.InvariantCulture) & ", " &
                  "NumPositionChanges = " & .NumPositionChanges.ToString(CultureInfo.InvariantCulture) & ", " &
                  "FlatDistance = " & .FlatDistance.ToString(CultureInfo.InvariantCulture) & ", " &
                  "SlopedDistance = " & .SlopedDistance.ToString(CultureInfo.InvariantCulture) & ", " &
                  "MudDepth = " & .MudDepth.ToString(CultureInfo.InvariantCulture) & ", " &
                  "Rainfall = " & .Rainfall.ToString(CultureInfo.InvariantCulture) & " " &
                  "WHERE CattleName = ? AND LocationName = ?"
        End With

        Dim cmd As New OleDbCommand(sql, Sim_CN)
        ' Three placeholders are bound in text order: LocationType in SET, then CattleName and
        ' LocationName in the WHERE clause.
        cmd.Parameters.AddWithValue("?", If(LocType, ""))
        cmd.Parameters.AddWithValue("?", If(CattleName, ""))
        cmd.Parameters.AddWithValue("?", If(LocName, ""))

        cmd.ExecuteNonQuery()
        cmd.Dispose()

    End Sub

    ''' <summary>
    ''' Removes a location row and the rows keyed to it in Cattle_Inputs, OptimizerFeedConstraints,
    ''' RecipeOutputs and All_In_One_Cattle, each with its own DELETE on the shared connection.
    ''' </summary>
    Sub FarmDB_Delete_Location(LocationName As String)

        ' delete the record from Locations table:
        If Sim_CN.State = ConnectionState.Closed Then Sim_CN.Open()

        Dim sql As String
        sql = "DELETE FROM Locations WHERE LocationName = ?"
        Dim cmd As New OleDbCommand(sql, Sim_CN)
        cmd.Parameters.AddWithValue("?", If(LocationName, ""))
        ' The Locations row goes first and nothing wraps these statements in a transaction, so if
        ' a later DELETE throws, the location is already gone while some dependent rows remain.
        cmd.ExecuteNonQuery()

        ' delete cattle in this location from FarmData.mdb database:
        ' note: this does not delete the cattle or history, only from FarmData.mdb
        ' the All_In_One table..
        sql = "DELETE FROM Cattle_Inputs WHERE LocationName = ?"
        Dim cmd_FarmData As New OleDbCommand(sql, Sim_CN)
        cmd_FarmData.Parameters.AddWithValue("?", If(LocationName, ""))
        cmd_FarmData.ExecuteNonQuery()
        cmd_FarmData.Dispose()

        'delete this location from the OptimizerFeedConstraints table
        sql = "DELETE FROM OptimizerFeedConstraints WHERE LocationName = ?"
        Dim cmd_OptimizerFeedConstraints As New OleDbCommand(sql, Sim_CN)
        cmd_OptimizerFeedConstraints.Parameters.AddWithValue("?", If(LocationName, ""))
        cmd_OptimizerFeedConstraints.ExecuteNonQuery()
        cmd_OptimizerFeedConstraints.Dispose()

        'delete Location from the RecipeOutputs table
        sql = "DELETE FROM RecipeOutputs WHERE LocationName = ?"
        Dim cmd_RecipeOutputs As New OleDbCommand(sql, Sim_CN)
        cmd_RecipeOutputs.Parameters.AddWithValue("?", If(LocationName, ""))
        cmd_RecipeOutputs.ExecuteNonQuery()
        cmd_RecipeOutputs.Dispose()

        sql = "DELETE FROM All_In_One_Cattle WHERE LocationName = ?"
        Dim cmd_All_In_One As New OleDbCommand(sql, Sim_CN)
        cmd_All_In_One.Parameters.AddWithValue("?", If(LocationName, ""))
        cmd_All_In_One.ExecuteNonQuery()
        cmd_All_In_One.Dispose()

    End Sub

    ''' <summary>
    ''' Builds a clsLocation from the Locations row and fills it with each cattle record that
    ''' Cattle_Inputs lists for that location; Sim_CN must already be open, since this function does
    ''' not open it.
    ''' </summary>
    Function FarmDB_Get_Location_Object(LocationName As String) As clsLocation

        ' query location from Farm Database.mdb
        Dim LOC As clsLocation = Nothing

        Dim LocationNames As New ArrayList

        Dim sql As String
        Dim MyReader As OleDbDataReader = Nothing
        Dim CattleReader As OleDbDataReader = Nothing

        Dim LocCattlNms As New List(Of String)


        'get location data
        sql = "SELECT * FROM Locations WHERE LocationName = ?"
        Dim cmd As New OleDbCommand(sql, Sim_CN)
        cmd.Parameters.AddWithValue("?", If(LocationName, ""))

        ' When more than one row matches, each pass creates a fresh clsLocation and only the last
        ' one is kept. When no row matches, LOC stays Nothing and the LOC.Name read below fails,
        ' so callers need a name that exists.
        MyReader = cmd.ExecuteReader()
        While MyReader.Read()
            LocationNames.Add(MyReader("LocationName"))

            ' ok we got the location record:
            LOC = New clsLocation(CStr(MyReader("LocationName")))
            ' Each column is converted directly with CStr, CInt, CSng or CBool, so a DBNull in any
            ' of these columns throws an InvalidCastException instead of leaving a default.
            LOC.EnvTemplateName = CStr(MyReader("EnvTemplateName"))
            LOC.ActTemplateName = CStr(MyReader("ActTemplateName"))
            LOC.LocationType = CStr(MyReader("LocationType"))
            LOC.AnimalType = CStr(MyReader("AnimalType"))
            LOC.DaysInCycle = CInt(MyReader("DaysInCycle"))
            LOC.Temp = CSng(MyReader("Temp"))
            LOC.Prev_Temp = CSng(MyReader("Prev_Temp"))
            LOC.RH = CSng(MyReader("RH"))
            LOC.Prev_RH = CSng(MyReader("Prev_RH"))
            LOC.Wind = CSng(MyReader("Wind"))
            LOC.Prev_Wind = CSng(MyReader("Prev_Wind"))
            LOC.HrsInSun = CSng(MyReader("HrsInSun"))
            LOC.Prev_HrsInSun = CSng(MyReader("Prev_HrsInSun"))
            LOC.StormExposure = CBool(MyReader("StormExposure"))
            LOC.MinNightTemp = CSng(MyReader("MinNightTemp"))
            LOC.HrsStanding = CSng(MyReader("HrsStanding"))
            LOC.NumPositionChanges = CInt(MyReader("NumPositionChanges"))
            LOC.FlatDistance = CSng(MyReader("FlatDistance"))
            LOC.SlopedDistance = CSng(MyReader("SlopedDistance"))
            LOC.MudDepth = CSng(MyReader("MudDepth"))
            LOC.Rainfall = CInt(MyReader("Rainfall"))

        End While

        ' The reader is closed before the next command runs, because an ADO.NET connection cannot
        ' execute another command while a data reader is open on it.
        MyReader.Close()

        sql = "SELECT CattleName FROM Cattle_Inputs WHERE LocationName = ?"
        Dim CattleCmd As New OleDbCommand(sql, Sim_CN)
        ' The filter uses LOC.Name, the name read back from the row, rather than the LocationName
        ' argument.
        CattleCmd.Parameters.AddWithValue("?", If(LOC.Name, ""))

        Try
            CattleReader = CattleCmd.ExecuteReader()
        Catch ex As Exception
            ' The localized "Error:" text is shown to the user, and then Throw without an argument
            ' rethrows the same exception with its original stack.
            MsgBox(mod_RegionalSettingsCode.RM.GetString("Error:") & "  " & ex.Message)
            Throw
        End Try

        While CattleReader.Read()
            LocCattlNms.Add(DBItem(CattleReader("CattleName")))
        End While

        ' The names are collected into a list and the reader is closed before any cattle are
        ' loaded, so the FarmDB_Get_Cattle calls below run with no reader open on the connection.
        CattleReader.Close()

        If LocCattlNms.Count > 0 Then
            For i As Integer = 0 To LocCattlNms.Count - 1
                Dim cn As String = LocCattlNms(i)
                ' Cattle are added in the order Cattle_Inputs returned them; the query has no
                ' ORDER BY, so that order is whatever the database supplies.
                LOC.AddCattle(FarmDB_Get_Cattle(LOC.Name, cn), -1)
            Next
        End If

        Return LOC

    End Function

    ''' <summary>
    ''' Rewrites LocationIndex so that each named location takes its position in the list. With
    ''' fewer than two names the sub returns before opening the connection, which leaves a single
    ''' location's index unchanged.
    ''' </summary>
    Sub FarmDB_Reorder_Locations(new_LocationNames As List(Of String))

        ' this sub is called when locations are in a certain order in the
        ' location selection tool and feedsheets from more than one location
        ' is being created.

        If new_LocationNames.Count < 2 Then Return

        If Sim_CN.State = ConnectionState.Closed Then Sim_CN.Open()

        ' we just need to update the LocationIndex field in the Locations table
        Dim sql As String

        ' x starts at -1 and is incremented before use, so the first name gets index 0: for the
        ' list B, A, C, B becomes 0, A becomes 1 and C becomes 2. Locations not in the list keep
        ' their old index, and a name listed twice ends with its later position.
        Dim x As Integer = -1

        For Each LName In new_LocationNames
            x += 1
            sql = "UPDATE Locations SET LocationIndex = " & x & " WHERE LocationName = ?"
            Dim cmd As New OleDbCommand(sql, Sim_CN)
            cmd.Parameters.AddWithValue("?", If(LName, ""))
            cmd.ExecuteNonQuery()
            ' DoEvents lets the window process pending messages between updates, so the UI stays
            ' responsive during a long list; it also means user actions can run in the middle of
            ' the loop.
            Application.DoEvents()
        Next

    End Sub

End Module

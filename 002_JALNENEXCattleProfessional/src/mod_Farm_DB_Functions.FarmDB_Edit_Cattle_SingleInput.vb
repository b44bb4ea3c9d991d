' Writes one input value for one cattle group, identified by cattle name and location, into an
' Access database over the shared OleDb connection `Sim_CN`. The first `Select` turns a form
' label, or a column name, into a column and shapes the SQL text for the value: quoted text, a
' `#date#` literal, or the raw string. The second `Select` builds one or more `UPDATE` commands
' from that result. Renames go to four tables, notes are re-quoted through `PrepStr`, and every
' other field falls to a branch that chooses between a number, a Boolean literal, inlined text or
' a bound parameter. The cattle and location names are always bound as positional parameters.
Imports System.Globalization
Imports System.Data.OleDb

Partial Module mod_Farm_DB_Functions

    ''' <summary>
    ''' The pair `CattleName` and `LocationName` selects the rows to change; for a rename they are
    ''' the current names, and `Val` carries the new one.
    ''' </summary>
    Public Sub FarmDB_Edit_Cattle_SingleInput(ByVal CattleName As String, ByVal LocationName As String, ByVal Variable As String, ByVal Val As Object)
        Dim SQL As String = Nothing
        ' This default of the raw `CStr(Val)` is what the numeric cases keep, and the final branch
        ' compares against it to learn whether the first `Select` quoted or reformatted the value.
        Dim SQLVal As String = CStr(Val)
        Dim cmd As System.Data.OleDb.OleDbCommand
        Dim FieldName As String = Nothing

        ' The connection is opened on demand and left open afterwards; callers that share `Sim_CN`
        ' see it open once this has run.
        If Sim_CN.State = ConnectionState.Closed Then
            Sim_CN.Open()
        End If

        ' Labels with unit pairs such as kg/lbs map to the same column, so the value is stored
        ' exactly as given and no unit conversion happens here.
        Select Case Variable

            Case "Name", "CattleName", "Cattle Name"
                FieldName = "CattleName"
                ' Text columns are wrapped in single quotes with embedded quotes doubled, so
                ' O'Neil becomes 'O''Neil'.
                SQLVal = "'" & Replace(CStr(Val), "'", "''") & "'"

            Case "LocationName", "Location Name", "Location"
                FieldName = "LocationName"
                SQLVal = "'" & Replace(CStr(Val), "'", "''") & "'"

            Case "Recipe Name", "RecipeName"
                FieldName = "RecipeName"
                SQLVal = "'" & Replace(CStr(Val), "'", "''") & "'"

            Case "Solution Level"
                FieldName = "SolutionLevel"
                SQLVal = "'" & Replace(CStr(Val), "'", "''") & "'"

            Case "Location Type"
                FieldName = "LocationType"
                SQLVal = "'" & Replace(CStr(Val), "'", "''") & "'"

            Case "Farm Type"
                FieldName = "FarmType"
                SQLVal = "'" & Replace(CStr(Val), "'", "''") & "'"

            Case "Number of Animals"
                ' Cases that set only `FieldName` leave `SQLVal` as raw text, and the last branch
                ' later decides how it is written.
                FieldName = "NumAnimals"

            Case "Days In Cycle"
                FieldName = "DaysInCycle"

            Case "Animal Type"
                FieldName = "AnimalType"
                SQLVal = "'" & Replace(CStr(Val), "'", "''") & "'"

            Case "Meat_Breed", "Meat Breed"
                FieldName = "Meat_Breed"

            Case "Age"
                FieldName = "Age"

            Case "Days Pregnant"
                FieldName = "DaysPreg"

            Case "Days Since Calving"
                FieldName = "DaysSinceCalving"

            Case "Calving InterVal"
                FieldName = "CalvingInterVal"

            Case "Calf Birth Weight (kg)", "Calf Birth Weight (lbs)"
                FieldName = "CBW"

            Case "Age At First Calving (months)"
                FieldName = "AOFC"

            Case "Milk Production (kg/day)", "Milk Production (lbs/day)"
                FieldName = "MilkProduction"

            Case "Milk Fat"
                FieldName = "MilkFat"

            Case "Milk True Protein"
                FieldName = "MilkProtein"

            Case "Milk Lactose"
                FieldName = "MilkLactose"

            Case "IOFC Calculation", "IOFC_Calculation"
                FieldName = "IOFC_Calculation"
                SQLVal = "'" & Replace(CStr(Val), "'", "''") & "'"

            Case "Actual_Milk Production (kg/day)", "Actual_Milk Production (lbs/day)"
                FieldName = "Actual_MilkProduction"

            Case "Actual Milk Fat"
                FieldName = "Actual_MilkFat"

            Case "Actual Milk True Protein"
                FieldName = "Actual_MilkProtein"

            Case "Actual Milk Lactose"
                FieldName = "Actual_MilkLactose"

            Case "Relative Milk Production"
                FieldName = "RelativeMilkProd"

            Case "BCS (1-9)"
                FieldName = "BCS9"

            Case "BCS (1-5)"
                FieldName = "BCS5"

            Case "Target BCS (1-9)"
                FieldName = "Target_BCS9"

            Case "Target BCS (1-5)"
                FieldName = "Target_BCS5"

            Case "Days To Reach Target BCS"
                FieldName = "DaysToReachTargetBCS"

            Case "Breed Type"
                FieldName = "BreedType"
                SQLVal = "'" & Replace(CStr(Val), "'", "''") & "'"

            Case "Breeding System"
                FieldName = "BreedingSystem"
                SQLVal = "'" & Replace(CStr(Val), "'", "''") & "'"

            Case "Primary Breed"
                FieldName = "Breed_1"
                SQLVal = "'" & Replace(CStr(Val), "'", "''") & "'"

            Case "Secondary Breed"
                FieldName = "Breed_2"
                SQLVal = "'" & Replace(CStr(Val), "'", "''") & "'"

            Case "Tertiary Breed"
                FieldName = "Breed_3"
                SQLVal = "'" & Replace(CStr(Val), "'", "''") & "'"

            Case "Additive"
                FieldName = "Additive"
                SQLVal = "'" & Replace(CStr(Val), "'", "''") & "'"

            Case "Hair Depth (cm)", "Hair Depth (in)"
                FieldName = "HairDepth"

            Case "Coat Condition"
                FieldName = "CoatCondition"
                SQLVal = "'" & Replace(CStr(Val), "'", "''") & "'"

            Case "Panting"
                FieldName = "Panting"
                SQLVal = "'" & Replace(CStr(Val), "'", "''") & "'"

            Case "Temperature (deg. C)", "Temperature (deg. F)"
                FieldName = "Temp"

            Case "Previous Temperature (deg. C)", "Previous Temperature (deg. F)"
                FieldName = "Prev_Temp"

            Case "Relative Humidity"
                FieldName = "RH"

            Case "Previous Relative Humidity"
                FieldName = "Prev_RH"

            Case "Wind Speed (kph)", "Wind Speed (mph)"
                FieldName = "Wind"

            Case "Previous Wind Speed (kph)", "Previous Wind Speed (mph)"
                FieldName = "Prev_Wind"

            Case "Hours in Sun"
                FieldName = "HrsInSun"

            Case "Previous Hours in Sun"
                FieldName = "Prev_HrsInSun"

            Case "Storm Exposure?"
                FieldName = "StormExposure"

            Case "Minimum Night Temperature (deg. C)", "Minimum Night Temperature (deg. F)"
                FieldName = "MinNightTemp"

            Case "Hours Standing"
                FieldName = "HrsStanding"

            Case "Number of Position Changes"
                FieldName = "NumPositionChanges"

            Case "Flat Distance Walked (m)", "Flat Distance Walked (ft)"
                FieldName = "FlatDistance"

            Case "Sloped Distance Walked (m)", "Sloped Distance Walked (ft)"
                FieldName = "SlopedDistance"

            Case "Mud Depth (cm)", "Mud Depth (in)"
                FieldName = "MudDepth"

            Case "Rainfall (mm)", "Rainfall", "Rain Fall (mm)", "Rain Fall"
                FieldName = "Rainfall"

            Case "CleanWool (g/yr)", "CleanWool", "Clean Wool (g/yr)", "Clean Wool"
                FieldName = "CleanWool"

            Case "Scale Weight?"
                FieldName = "Scale_Weight"

            Case "How To Compute Gain?"
                FieldName = "HowToComputeGain"
                SQLVal = "'" & Replace(CStr(Val), "'", "''") & "'"

            Case "Mean SBW (kg)", "Mean SBW (lbs)"
                FieldName = "MeanSBW"

            Case "Mature SBW (kg)", "Mature SBW (lbs)"
                FieldName = "MatureSBW"

            Case "Mature FBW (kg)", "Mature FBW (lbs)"
                FieldName = "MatureFBW"

            Case "PeriodDate_Start"
                FieldName = "PeriodDate_Start"
                ' `CDate` throws if `Val` cannot be read as a date; otherwise the value becomes an
                ' Access `#...#` literal built by `To_US_Date_Format`.
                SQLVal = "#" & To_US_Date_Format(CDate(Val)) & "#"
                ' Any dot in the formatted text becomes a slash, so the literal always uses slash
                ' separators.
                SQLVal = SQLVal.Replace(".", "/")

            Case "PeriodDate_End"
                FieldName = "PeriodDate_End"
                SQLVal = "#" & To_US_Date_Format(CDate(Val)) & "#"
                SQLVal = SQLVal.Replace(".", "/")

            Case "Period-In SBW (kg)", "Period-In SBW (lbs)"
                FieldName = "PeriodInSBW"

            Case "Period-Out SBW (kg)", "Period-Out SBW (lbs)"
                FieldName = "PeriodOutSBW"

            Case "Period-In FBW (kg)", "Period-In FBW (lbs)"
                FieldName = "PeriodInFBW"

            Case "Period-Out FBW (kg)", "Period-Out FBW (lbs)"
                FieldName = "PeriodOutFBW"

            Case "Final SBW (kg)", "Final SBW (lbs)"
                FieldName = "FinalSBW"

            Case "Final FBW (kg)", "Final FBW (lbs)"
                FieldName = "FinalFBW"

            Case "Days in Period"
                FieldName = "DaysInPeriod"

            Case "ADG (kg/day)", "ADG (lbs/day)"
                FieldName = "ADG"

            Case "Final Body Fat (%)"
                FieldName = "FinalBodyFat"

            Case "Water Source", "WaterSource"
                FieldName = "WaterSource"
                SQLVal = "'" & Replace(CStr(Val), "'", "''") & "'"

            Case "FeedingSheetNotes"
                FieldName = "FeedingSheetNotes"

            Case "Notes"
                FieldName = "Notes"

            Case "MET_Desired_perMP",
                    "MET_Desired_g",
                    "MET_Desired_g_per_Mcal",
                    "LYS_Desired_perMP",
                    "LYS_Desired_g",
                    "LYS_Desired_g_per_Mcal",
                    "FeedingSheet_By",
                    "FeedingSheet_Amount",
                    "FeedingSheet_perIntake",
                    "FeedingSheet_Increment",
                    "FeedingSheet_NumIncrements",
                    "FeedingSheet_ForageRounding",
                    "FeedingSheet_ConcentrateRounding",
                    "FeedingSheet_MineralRounding",
                    "FeedingSheet_CompositeRounding",
                    "FeedingSheet_Font_Size",
                    "FeedSheetNotes_IncludeInReport",
                        "Print_Feeding_Sheet_In_Spanish"
                ' These labels are already the column names, so they pass through unchanged and
                ' keep the raw value text.
                FieldName = Variable

            Case "FeedingSheet_Font_Name"
                FieldName = Variable
                ' The font name is the only pass-through field that is quoted here, so it reaches
                ' the last branch as text to inline.
                SQLVal = "'" & Replace(CStr(Val), "'", "''") & "'"

            Case "CattleIndex"
                FieldName = Variable

            Case Else
                ' An unknown label writes nothing and raises no error, so a misspelled label fails
                ' silently.
                Exit Sub

        End Select

        ' The branch is chosen by the label again, not by the column, so every alias of a field
        ' takes the same path.
        Select Case Variable
            Case "Name", "CattleName", "Cattle Name", "LocationName", "Location Name", "Location"
                ' A rename has to reach all four tables; any table it skips keeps rows under the
                ' old name and location pair, and those rows no longer match lookups by the new
                ' pair.
                SQL = "UPDATE Cattle_Inputs SET " & FieldName & " = " & SQLVal & " WHERE CattleName = ? AND LocationName = ?"
                cmd = New System.Data.OleDb.OleDbCommand(SQL, Sim_CN)
                ' OleDb matches `?` placeholders by position, not by name, so the cattle name must
                ' be added before the location. A null name is bound as an empty string and then
                ' matches only rows whose name is empty.
                cmd.Parameters.AddWithValue("@CattleName", If(CattleName, String.Empty))
                cmd.Parameters.AddWithValue("@LocationName", If(LocationName, String.Empty))
                cmd.ExecuteNonQuery()
                cmd.Dispose()
                cmd = Nothing

                SQL = "UPDATE RecipeOutputs SET " & FieldName & " = " & SQLVal & " WHERE CattleName = ? AND LocationName = ?"
                cmd = New System.Data.OleDb.OleDbCommand(SQL, Sim_CN)
                cmd.Parameters.AddWithValue("@CattleName", If(CattleName, String.Empty))
                cmd.Parameters.AddWithValue("@LocationName", If(LocationName, String.Empty))
                cmd.ExecuteNonQuery()
                cmd.Dispose()
                cmd = Nothing

                SQL = "UPDATE OptimizerFeedConstraints SET " & FieldName & " = " & SQLVal & " WHERE CattleName = ? AND LocationName = ?"
                cmd = New System.Data.OleDb.OleDbCommand(SQL, Sim_CN)
                cmd.Parameters.AddWithValue("@CattleName", If(CattleName, String.Empty))
                cmd.Parameters.AddWithValue("@LocationName", If(LocationName, String.Empty))
                cmd.ExecuteNonQuery()
                cmd.Dispose()
                cmd = Nothing

                SQL = "UPDATE OptimizerSettings SET " & FieldName & " = " & SQLVal & " WHERE CattleName = ? AND LocationName = ?"
                cmd = New System.Data.OleDb.OleDbCommand(SQL, Sim_CN)
                cmd.Parameters.AddWithValue("@CattleName", If(CattleName, String.Empty))
                cmd.Parameters.AddWithValue("@LocationName", If(LocationName, String.Empty))
                cmd.ExecuteNonQuery()
                cmd.Dispose()
                cmd = Nothing

            Case "FeedingSheetNotes"
                ' For notes, `SQLVal` is still the raw text, so it is quoted here around
                ' `PrepStr`'s result. Only `Cattle_Inputs` is updated.
                SQL = "UPDATE Cattle_Inputs SET " & "FeedingSheetNotes" & " = " & "'" & PrepStr(SQLVal) & "'" & " WHERE CattleName = ? AND LocationName = ?"
                cmd = New System.Data.OleDb.OleDbCommand(SQL, Sim_CN)
                cmd.Parameters.AddWithValue("@CattleName", If(CattleName, String.Empty))
                cmd.Parameters.AddWithValue("@LocationName", If(LocationName, String.Empty))
                cmd.ExecuteNonQuery()
                cmd.Dispose()
                cmd = Nothing

            Case "Notes"
                ' Notes follow the same inlining as the feeding sheet notes above, again on
                ' `Cattle_Inputs` alone.
                SQL = "UPDATE Cattle_Inputs SET " & "Notes" & " = " & "'" & PrepStr(SQLVal) & "'" & " WHERE CattleName = ? AND LocationName = ?"
                cmd = New System.Data.OleDb.OleDbCommand(SQL, Sim_CN)
                cmd.Parameters.AddWithValue("@CattleName", If(CattleName, String.Empty))
                cmd.Parameters.AddWithValue("@LocationName", If(LocationName, String.Empty))
                cmd.ExecuteNonQuery()
                cmd.Dispose()
                cmd = Nothing

            Case Else
                ' A non-numeric or quoted value takes one of three forms. Unquoted text that is not a
                ' Boolean is bound as a parameter, and an empty string goes this way too. Text
                ' that parses as a Boolean is written as the Access literal True or False. Text
                ' already quoted, digits such as 007 too, or a date literal is inlined as is.
                Dim bindValue As Boolean = False
                ' The number path needs both that the value is numeric and that `SQLVal` was left
                ' raw. A text column holding 12 arrives quoted as '12', differs from `CStr(Val)`,
                ' and so stays text.
                If Not IsNumeric(Val) OrElse SQLVal <> CStr(Val) Then
                    Dim boolVal As Boolean
                    ' When the text is still raw, `Boolean.TryParse` separates true/false input
                    ' from other text. Its result stays in `boolVal` for the next branch.
                    If SQLVal = CStr(Val) AndAlso Not Boolean.TryParse(SQLVal, boolVal) Then
                        bindValue = True
                        ' Only here is a third placeholder added, ahead of the two name
                        ' placeholders.
                        SQL = "UPDATE Cattle_Inputs SET " & FieldName & " = ? WHERE CattleName = ? AND LocationName = ?"
                    ElseIf SQLVal = CStr(Val) Then
                        ' For example, "true" sent for "Storm Exposure?" is not numeric and
                        ' matches `CStr(Val)`, so it is written as the literal True.
                        SQL = "UPDATE Cattle_Inputs SET " & FieldName & " = " & If(boolVal, "True", "False") & " WHERE CattleName = ? AND LocationName = ?"
                    Else
                        ' Values the first `Select` reshaped land here, such as 'Angus' for
                        ' "Primary Breed" or a `#...#` date for "PeriodDate_Start".
                        SQL = "UPDATE Cattle_Inputs SET " & FieldName & " = " & SQLVal & " WHERE CattleName = ? AND LocationName = ?"
                    End If
                Else
                    ' `IsNumeric` and `CSng` read the value in the current culture, and the
                    ' invariant culture writes it back with a dot. Under a comma-decimal culture,
                    ' "2,5" becomes 2.5 in the SQL. `CSng` keeps single precision, so long
                    ' decimals can be rounded.
                    SQL = "UPDATE Cattle_Inputs SET " & FieldName & " = " & CSng(Val).ToString(CultureInfo.InvariantCulture) & " WHERE CattleName = ? AND LocationName = ?"
                End If

                cmd = New System.Data.OleDb.OleDbCommand(SQL, Sim_CN)
                If bindValue Then
                    ' `@Value` is added first because it fills the first `?`; adding it after the
                    ' names would shift every positional binding.
                    cmd.Parameters.AddWithValue("@Value", Val)
                End If
                cmd.Parameters.AddWithValue("@CattleName", If(CattleName, String.Empty))
                cmd.Parameters.AddWithValue("@LocationName", If(LocationName, String.Empty))
                ' The number of affected rows is not checked, so a name and location pair that
                ' matches no row changes nothing and reports nothing.
                cmd.ExecuteNonQuery()
                cmd.Dispose()
                cmd = Nothing

        End Select

    End Sub


End Module

' Copies cattle records within the Cattle_Inputs table using INSERT ... SELECT statements on the
' shared Sim_CN OleDb connection. One routine copies a single animal group, and the other copies
' every group at a location. Both first read the farm's current cattle count and use it to set the
' CattleIndex of the inserted rows. They then open the connection if it is closed, bind names as
' positional parameters and execute. Database errors are rethrown as ApplicationException with the
' original message, and the command is disposed either way.
Imports System.Data.OleDb
Imports System.Globalization
Partial Module mod_Farm_DB_Functions

#Region "Farmer's Workbook Database Functions"

#Region "CRUD Functions"

    ''' <summary>
    ''' Copies the row matching Cattle and Location, giving the copy new names. An empty optional
    ''' argument keeps the source value for that field.
    ''' </summary>
    Public Sub FarmDB_Copy_Cattle(ByVal Location As String, ByVal Cattle As String, Optional ByVal newLocation As String = "", Optional ByVal newCattle As String = "")

        Dim Cmd As OleDbCommand
        Dim strSQL As String
        Dim i As Integer

        ' The farm's cattle count becomes the CattleIndex of the new row. For example, with 5
        ' cattle on the farm the copy gets CattleIndex 5.
        i = Farm.Get_Num_Cattle_On_Farm

        ' With neither a new location nor a new name given, the routine returns without copying
        ' anything.
        If newLocation = "" And newCattle = "" Then Exit Sub

        ' For example, Location "North" with newCattle "Heifers2" and no newLocation produces a
        ' copy in "North" named "Heifers2".
        If newLocation = "" Then newLocation = Location
        If newCattle = "" Then newCattle = Cattle

        ' The connection is opened only when it is closed, and it is left open afterwards.
        If Sim_CN.State = ConnectionState.Closed Then Sim_CN.Open()

        ' The INSERT column list and the SELECT list must stay in the same order, so adding a
        ' column means editing both. Only the names and CattleIndex are replaced; every other
        ' field is copied as stored. If no row matches, nothing is inserted and no error is
        ' raised. If several rows match, each is copied with the same index.
        strSQL = "INSERT INTO Cattle_Inputs(CattleName, LocationName, AnimalType, RecipeName, TotalDMFed, SolutionLevel, LocationType, FarmType, NumAnimals, DaysInCycle, Age, DaysPreg, DaysSinceCalving, CalvingInterval, CBW, AOFC, MilkProduction, MilkFat, MilkProtein, MilkLactose, IOFC_Calculation, Actual_MilkProduction, Actual_MilkFat, Actual_MilkProtein, Actual_MilkLactose, RelativeMilkProd, BCS9, BCS5, Target_BCS9, Target_BCS5, DaysToReachTargetBCS, BreedType, BreedingSystem, Breed_1, Breed_2, Breed_3, Additive, HairDepth, CoatCondition, Panting, Temp, Prev_Temp, RH, Prev_RH, Wind, Prev_Wind, HrsInSun, Prev_HrsInSun, StormExposure, MinNightTemp, HrsStanding, NumPositionChanges, FlatDistance, SlopedDistance, MudDepth, Rainfall, CleanWool, Scale_Weight, HowToComputeGain, MeanSBW, MeanFBW, MatureSBW, MatureFBW, PeriodDate_Start, PeriodDate_End, PeriodInSBW, PeriodOutSBW, PeriodInFBW, PeriodOutFBW, FinalSBW, FinalFBW, DaysInPeriod, ADG, FinalBodyFat, WaterSource, Use_WaterSource, FeedingSheetNotes, Notes, FeedingSheet_By, FeedingSheet_Amount, FeedingSheet_perIntake, FeedingSheet_Increment, FeedingSheet_NumIncrements, FeedingSheet_ForageRounding, FeedingSheet_ConcentrateRounding, FeedingSheet_MineralRounding, FeedingSheet_CompositeRounding, FeedingSheet_Font_Name, FeedingSheet_Font_Size, FeedSheetNotes_IncludeInReport, Print_Feeding_Sheet_In_Spanish, MET_Desired_perMP, MET_Desired_g, MET_Desired_g_per_Mcal, LYS_Desired_perMP, LYS_Desired_g, LYS_Desired_g_per_Mcal, Milk_Increment, Num_Milk_Increments, CattleIndex)" &
            "SELECT ?, ?, AnimalType, RecipeName, TotalDMFed, SolutionLevel, LocationType, FarmType, NumAnimals, DaysInCycle, Age, DaysPreg, DaysSinceCalving, CalvingInterval, CBW, AOFC, MilkProduction, MilkFat, MilkProtein, MilkLactose, IOFC_Calculation, Actual_MilkProduction, Actual_MilkFat, Actual_MilkProtein, Actual_MilkLactose, RelativeMilkProd, BCS9, BCS5, Target_BCS9, Target_BCS5, DaysToReachTargetBCS, BreedType, BreedingSystem, Breed_1, Breed_2, Breed_3, Additive, HairDepth, CoatCondition, Panting, Temp, Prev_Temp, RH, Prev_RH, Wind, Prev_Wind, HrsInSun, Prev_HrsInSun, StormExposure, MinNightTemp, HrsStanding, NumPositionChanges, FlatDistance, SlopedDistance, MudDepth, Rainfall, CleanWool, Scale_Weight, HowToComputeGain, MeanSBW, MeanFBW, MatureSBW, MatureFBW, PeriodDate_Start, PeriodDate_End, PeriodInSBW, PeriodOutSBW, PeriodInFBW, PeriodOutFBW, FinalSBW, FinalFBW, DaysInPeriod, ADG, FinalBodyFat, WaterSource, Use_WaterSource, FeedingSheetNotes, Notes, FeedingSheet_By, FeedingSheet_Amount, FeedingSheet_perIntake, FeedingSheet_Increment, FeedingSheet_NumIncrements, FeedingSheet_ForageRounding, FeedingSheet_ConcentrateRounding, FeedingSheet_MineralRounding, FeedingSheet_CompositeRounding, FeedingSheet_Font_Name, FeedingSheet_Font_Size, FeedSheetNotes_IncludeInReport, Print_Feeding_Sheet_In_Spanish, MET_Desired_perMP, MET_Desired_g, MET_Desired_g_per_Mcal, LYS_Desired_perMP, LYS_Desired_g, LYS_Desired_g_per_Mcal, Milk_Increment, Num_Milk_Increments, " & i.ToString(System.Globalization.CultureInfo.InvariantCulture) & " " & _
                "FROM Cattle_Inputs " & _
                "WHERE CattleName = ? " & _
                "AND LocationName = ?"

        Cmd = New OleDb.OleDbCommand(strSQL, Sim_CN)
        ' OleDb binds parameters by position, not by name. They must be added in the order of the
        ' ? marks: the new name and new location in the SELECT list, then the source name and
        ' source location in the WHERE clause.
        Cmd.Parameters.AddWithValue("@NewCattle", newCattle)
        Cmd.Parameters.AddWithValue("@NewLocation", newLocation)
        Cmd.Parameters.AddWithValue("@Cattle", Cattle)
        Cmd.Parameters.AddWithValue("@Location", Location)

        Try
            Cmd.ExecuteNonQuery()

        Catch ex As Exception
            ' Any failure, including a closed or invalid connection during execution, surfaces to
            ' callers as ApplicationException.
            Throw New ApplicationException("Error: " + ex.Message)
        Finally
            Cmd.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Copies every row at Location into newLocation, keeping each CattleName. An empty newLocation
    ''' returns without copying.
    ''' </summary>
    Public Sub FarmDB_Copy_All_Cattle_In_Location(ByVal Location As String, ByVal newLocation As String)

        Dim Cmd As OleDbCommand
        Dim strSQL As String
        Dim i As Integer

        ' The count is added to each copied row's CattleIndex so that the copies are numbered
        ' after the existing cattle.
        i = Farm.Get_Num_Cattle_On_Farm

        If newLocation = "" Then Exit Sub

        ' The connection is opened only when it is closed, matching the single-row copy.
        If Sim_CN.State = ConnectionState.Closed Then Sim_CN.Open()

        ' Each copy gets its source index plus the farm count. For example, with a count of 5,
        ' source rows with indexes 0, 1 and 2 become 5, 6 and 7. Without the offset, the copies
        ' would carry the same indexes as their originals.
        strSQL = "INSERT INTO Cattle_Inputs(CattleName, LocationName, AnimalType, RecipeName, TotalDMFed, SolutionLevel, LocationType, FarmType, NumAnimals, DaysInCycle, Age, DaysPreg, DaysSinceCalving, CalvingInterval, CBW, AOFC, MilkProduction, MilkFat, MilkProtein, MilkLactose, IOFC_Calculation, Actual_MilkProduction, Actual_MilkFat, Actual_MilkProtein, Actual_MilkLactose, RelativeMilkProd, BCS9, BCS5, Target_BCS9, Target_BCS5, DaysToReachTargetBCS, BreedType, BreedingSystem, Breed_1, Breed_2, Breed_3, Additive, HairDepth, CoatCondition, Panting, Temp, Prev_Temp, RH, Prev_RH, Wind, Prev_Wind, HrsInSun, Prev_HrsInSun, StormExposure, MinNightTemp, HrsStanding, NumPositionChanges, FlatDistance, SlopedDistance, MudDepth, Rainfall, CleanWool, Scale_Weight, HowToComputeGain, MeanSBW, MeanFBW, MatureSBW, MatureFBW, PeriodDate_Start, PeriodDate_End, PeriodInSBW, PeriodOutSBW, PeriodInFBW, PeriodOutFBW, FinalSBW, FinalFBW, DaysInPeriod, ADG, FinalBodyFat, WaterSource, Use_WaterSource, FeedingSheetNotes, Notes, FeedingSheet_By, FeedingSheet_Amount, FeedingSheet_perIntake, FeedingSheet_Increment, FeedingSheet_NumIncrements, FeedingSheet_ForageRounding, FeedingSheet_ConcentrateRounding, FeedingSheet_MineralRounding, FeedingSheet_CompositeRounding, FeedingSheet_Font_Name, FeedingSheet_Font_Size, FeedSheetNotes_IncludeInReport, Print_Feeding_Sheet_In_Spanish, MET_Desired_perMP, MET_Desired_g, MET_Desired_g_per_Mcal, LYS_Desired_perMP, LYS_Desired_g, LYS_Desired_g_per_Mcal, Milk_Increment, Num_Milk_Increments, CattleIndex)" &
            "SELECT CattleName, ?, AnimalType, RecipeName, TotalDMFed, SolutionLevel, LocationType, FarmType, NumAnimals, DaysInCycle, Age, DaysPreg, DaysSinceCalving, CalvingInterval, CBW, AOFC, MilkProduction, MilkFat, MilkProtein, MilkLactose, IOFC_Calculation, Actual_MilkProduction, Actual_MilkFat, Actual_MilkProtein, Actual_MilkLactose, RelativeMilkProd, BCS9, BCS5, Target_BCS9, Target_BCS5, DaysToReachTargetBCS, BreedType, BreedingSystem, Breed_1, Breed_2, Breed_3, Additive, HairDepth, CoatCondition, Panting, Temp, Prev_Temp, RH, Prev_RH, Wind, Prev_Wind, HrsInSun, Prev_HrsInSun, StormExposure, MinNightTemp, HrsStanding, NumPositionChanges, FlatDistance, SlopedDistance, MudDepth, Rainfall, CleanWool, Scale_Weight, HowToComputeGain, MeanSBW, MeanFBW, MatureSBW, MatureFBW, PeriodDate_Start, PeriodDate_End, PeriodInSBW, PeriodOutSBW, PeriodInFBW, PeriodOutFBW, FinalSBW, FinalFBW, DaysInPeriod, ADG, FinalBodyFat, WaterSource, Use_WaterSource, FeedingSheetNotes, Notes, FeedingSheet_By, FeedingSheet_Amount, FeedingSheet_perIntake, FeedingSheet_Increment, FeedingSheet_NumIncrements, FeedingSheet_ForageRounding, FeedingSheet_ConcentrateRounding, FeedingSheet_MineralRounding, FeedingSheet_CompositeRounding, FeedingSheet_Font_Name, FeedingSheet_Font_Size, FeedSheetNotes_IncludeInReport, Print_Feeding_Sheet_In_Spanish, MET_Desired_perMP, MET_Desired_g, MET_Desired_g_per_Mcal, LYS_Desired_perMP, LYS_Desired_g, LYS_Desired_g_per_Mcal, Milk_Increment, Num_Milk_Increments, (CattleIndex + " & i.ToString(System.Globalization.CultureInfo.InvariantCulture) & ") " & _
                "FROM Cattle_Inputs " & _
                "WHERE LocationName = ?"

        Cmd = New OleDb.OleDbCommand(strSQL, Sim_CN)
        ' Positional order matters here: the new location fills the ? in the SELECT list, and the
        ' source location fills the ? in the WHERE clause.
        Cmd.Parameters.AddWithValue("@NewLocation", newLocation)
        Cmd.Parameters.AddWithValue("@Location", Location)

        Try
            Cmd.ExecuteNonQuery()

        Catch ex As Exception
            ' Errors are wrapped the same way as in the single-row copy, so callers can handle
            ' both routines alike.
            Throw New ApplicationException("Error: " + ex.Message)
        Finally
            Cmd.Dispose()
        End Try

    End Sub

#End Region

#End Region


End Module

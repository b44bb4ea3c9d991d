' Saves one cattle record and its linked data to the farm database through the shared OleDb
' connection Sim_CN. For the record's name and location pair it deletes any existing Cattle_Inputs
' row and inserts a fresh one. It then does the same replace for Cattle_AA_Supp_Feeds, writing one
' row per supplement feed. Every statement is built as literal SQL text: strings pass through
' Escape_SQL_Text, numbers are formatted with the invariant culture, and dates are placed between
' # delimiters. Only after those rows are written does it hand the recipe outputs, and each recipe
' feed's optimizer constraint, to FarmDB_Set_Ration_Outputs and
' FarmDB_Set_Optimizer_Feed_Constraint.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports JALNENEX.Cattle_Class_Library
Imports System.Security.Cryptography


Partial Module mod_Farm_DB_Functions
	''' <summary>
	''' Writes newCattle as a delete-then-insert, so saving the same name and location twice leaves
	''' one Cattle_Inputs row rather than two. CattleIndex goes only into the CattleIndex column of
	''' that row and is not used anywhere else here. newCattle must not be Nothing, because its
	''' Location and Name are read before any check.
	''' </summary>
	Public Sub FarmDB_Add_Cattle(ByVal newCattle As clsCattle, ByVal CattleIndex As Integer)
        Dim SQL As String = ""
        Dim cmd As OleDbCommand

        ' Location and Name are copied here so the helper calls after End With can use them. Those
        ' calls take location first and name second, the reverse of the order these locals are
        ' declared in.
        Dim LocName As String = newCattle.Location
        Dim CattName As String = newCattle.Name

        ' The connection is opened only from the Closed state and is left open on return. Later
        ' statements here, and later callers, therefore reuse it as it is.
        If Sim_CN.State = System.Data.ConnectionState.Closed Then Sim_CN.Open()
        With newCattle
            ' Cattle_Inputs rows are identified by the pair CattleName and LocationName, the same
            ' pair used for Cattle_AA_Supp_Feeds below. This delete runs on its own before the
            ' insert, with no transaction around the two. If the insert later fails, the earlier
            ' row is already gone.
            SQL = "DELETE FROM Cattle_Inputs WHERE CattleName = '" + Escape_SQL_Text(.Name) + "' AND LocationName = '" + Escape_SQL_Text(.Location) + "'"
            cmd = New OleDbCommand(SQL, Sim_CN)
            cmd.ExecuteNonQuery()
            ' Both branches build the same INSERT and differ only in the WaterSource value. The
            ' first branch reads .WaterSource.Name, which would raise a NullReferenceException if
            ' WaterSource were Nothing, so the Nothing case takes the second branch.
            If Not IsNothing(.WaterSource) Then
                ' The column list and the VALUES list must stay in exactly the same order and
                ' count. Adding or moving a column means editing both lists, in both branches, at
                ' the same position. Numbers use InvariantCulture so the decimal separator is
                ' always a period. For example, 12.5 formatted under a comma-decimal culture would
                ' give 12,5, adding an extra value and shifting every later column. Meat_Breed,
                ' StormExposure, Scale_Weight, Use_WaterSource, FeedSheetNotes_IncludeInReport and
                ' Print_Feeding_Sheet_In_Spanish go through CStr instead. The PeriodDate values
                ' are wrapped in #, which Access SQL reads as a date literal. Milk_Increment and
                ' Num_Milk_Increments are always written as the literal 5, never taken from
                ' newCattle.
                SQL = "INSERT INTO Cattle_Inputs " & _
                        "(CattleName, LocationName, RecipeName, TotalDMFed, SolutionLevel, LocationType, FarmType, NumAnimals, DaysInCycle, AnimalType, Meat_Breed, Age, " & _
                        "DaysPreg, DaysSinceCalving, CalvingInterval, CBW, AOFC, MilkProduction, MilkFat, MilkProtein, MilkLactose, " & _
                        "IOFC_Calculation, Actual_MilkProduction, Actual_MilkFat, Actual_MilkProtein, Actual_MilkLactose, RelativeMilkProd, " & _
                        "BCS9, BCS5, Target_BCS9, Target_BCS5, DaysToReachTargetBCS, " & _
                        "BreedType, BreedingSystem, Breed_1, Breed_2, Breed_3, Additive, HairDepth, " & _
                        "CoatCondition, Panting, Temp, Prev_Temp, RH, Prev_RH, Wind, Prev_Wind, HrsInSun, Prev_HrsInSun, StormExposure, " & _
                        "MinNightTemp, HrsStanding, NumPositionChanges, FlatDistance, SlopedDistance, MudDepth, Rainfall, " & _
                        "CleanWool, Scale_Weight, HowToComputeGain, MeanSBW, MeanFBW, MatureSBW, MatureFBW, FinalSBW, FinalFBW, PeriodDate_Start, PeriodDate_End, " & _
                        "PeriodInSBW, PeriodInFBW, PeriodOutSBW, PeriodOutFBW, DaysInPeriod, ADG, FinalBodyFat, WaterSource, Use_WaterSource, FeedingSheetNotes, Notes, " & _
                        "FeedingSheet_By, FeedingSheet_Amount, FeedingSheet_perIntake, FeedingSheet_Increment, FeedingSheet_NumIncrements, FeedingSheet_ForageRounding, FeedingSheet_ConcentrateRounding, FeedingSheet_MineralRounding, FeedingSheet_CompositeRounding, " & _
                        "FeedingSheet_Font_Name, FeedingSheet_Font_Size, FeedSheetNotes_IncludeInReport, Print_Feeding_Sheet_In_Spanish, " & _
                        "MET_Desired_perMP, MET_Desired_g, MET_Desired_g_per_Mcal, " & _
                        "LYS_Desired_perMP, LYS_Desired_g, LYS_Desired_g_per_Mcal, Milk_Increment, Num_Milk_Increments, CattleIndex) " & _
                        "VALUES ('" + Escape_SQL_Text(.Name) + "', '" + Escape_SQL_Text(.Location) + "', '" + Escape_SQL_Text(.RecipeName) + "', " & _
                        .TotalDMFed.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", '" + Escape_SQL_Text(.SolutionLevel) + "', '" + Escape_SQL_Text(.LocationType) + "', '" + Escape_SQL_Text(.FarmType) + "', " & _
                        .NumAnimals.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + _
                        .DaysInCycle.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", '" + Escape_SQL_Text(.AnimalType) + "', " + CStr(.Meat_Breed) + ", " + .Age.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " & _
                        .DaysPreg.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .DaysSinceCalving.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .CalvingInterval.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .CBW.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .AOFC.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .MilkProduction.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .MilkFat.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .MilkProtein.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .MilkLactose.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", '" + Escape_SQL_Text(.IOFC_Calculation) + "', " + _
                        .Actual_MilkProduction.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .Actual_MilkFat.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .Actual_MilkProtein.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .Actual_MilkLactose.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .RelativeMilkProd.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " & _
                        .BCS9.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .BCS5.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .Target_BCS9.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .Target_BCS5.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .DaysToReachTargetBCS.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " & _
                        "'" + Escape_SQL_Text(.BreedType) + "', '" + Escape_SQL_Text(.BreedingSystem) + "', '" + Escape_SQL_Text(.Breed_1) + "', '" + Escape_SQL_Text(.Breed_2) + "', '" + Escape_SQL_Text(.Breed_3) + "', '" + Escape_SQL_Text(.Additive) + "', " + _
                        .HairDepth.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", '" + Escape_SQL_Text(.CoatCondition) + "', '" + Escape_SQL_Text(.Panting) + "', " + _
                        .Temp.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .Prev_Temp.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .RH.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .Prev_RH.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .Wind.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .Prev_Wind.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .HrsInSun.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .Prev_HrsInSun.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + CStr(.StormExposure) + ", " + _
                        .MinNightTemp.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .HrsStanding.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .NumPositionChanges.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .FlatDistance.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .SlopedDistance.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .MudDepth.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .Rainfall.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + _
                        .CleanWool.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + CStr(.Scale_Weight) + ", '" + Escape_SQL_Text(.HowToComputeGain) + "', " + _
                        .MeanSBW.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .MeanFBW.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .MatureSBW.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .MatureFBW.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .FinalSBW.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .FinalFBW.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", #" + To_US_Date_Format(.PeriodDate_Start) + "#, #" + To_US_Date_Format(.PeriodDate_End) + "#, " + _
                        .PeriodInSBW.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .PeriodInFBW.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .PeriodOutSBW.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .PeriodOutFBW.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .DaysInPeriod.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .ADG.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .FinalBodyFat.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", '" + Escape_SQL_Text(.WaterSource.Name) + "', " + CStr(.Use_WaterSource) + ", '" + Escape_SQL_Text(.FeedingSheetNotes) + "', '" + Escape_SQL_Text(.Notes) + "', " + _
                        .FeedingSheet_By.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .FeedingSheet_Amount.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .FeedingSheet_perIntake.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .FeedingSheet_Increment.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .FeedingSheet_NumIncrements.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .FeedingSheet_ForageRounding.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .FeedingSheet_ConcentrateRounding.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .FeedingSheet_MineralRounding.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .FeedingSheet_CompositeRounding.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", '" + _
                        Escape_SQL_Text(.FeedingSheet_Font_Name) + "', " + .FeedingSheet_Font_Size.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + CStr(.FeedSheetNotes_IncludeInReport) + ", " & CStr(.Print_Feeding_Sheet_In_Spanish) & ", " & _
                        .MET_Desired_perMP.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .MET_Desired_g.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .MET_Desired_g_per_Mcal.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + _
                        .LYS_Desired_perMP.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .LYS_Desired_g.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .LYS_Desired_g_per_Mcal.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", 5, 5, " + CattleIndex.ToString(System.Globalization.CultureInfo.InvariantCulture) + ")"
            Else
                ' Same statement as the first branch, except an empty text literal is written to
                ' the WaterSource column. Use_WaterSource is still taken from the object, so that
                ' flag is stored regardless of which branch runs.
                SQL = "INSERT INTO Cattle_Inputs " & _
                        "(CattleName, LocationName, RecipeName, TotalDMFed, SolutionLevel, LocationType, FarmType, NumAnimals, DaysInCycle, AnimalType, Meat_Breed, Age, " & _
                        "DaysPreg, DaysSinceCalving, CalvingInterval, CBW, AOFC, MilkProduction, MilkFat, MilkProtein, MilkLactose, " & _
                        "IOFC_Calculation, Actual_MilkProduction, Actual_MilkFat, Actual_MilkProtein, Actual_MilkLactose, RelativeMilkProd, " & _
                        "BCS9, BCS5, Target_BCS9, Target_BCS5, DaysToReachTargetBCS, " & _
                        "BreedType, BreedingSystem, Breed_1, Breed_2, Breed_3, Additive, HairDepth, " & _
                        "CoatCondition, Panting, Temp, Prev_Temp, RH, Prev_RH, Wind, Prev_Wind, HrsInSun, Prev_HrsInSun, StormExposure, " & _
                        "MinNightTemp, HrsStanding, NumPositionChanges, FlatDistance, SlopedDistance, MudDepth, Rainfall, " & _
                        "CleanWool, Scale_Weight, HowToComputeGain, MeanSBW, MeanFBW, MatureSBW, MatureFBW, FinalSBW, FinalFBW, PeriodDate_Start, PeriodDate_End, " & _
                        "PeriodInSBW, PeriodInFBW, PeriodOutSBW, PeriodOutFBW, DaysInPeriod, ADG, FinalBodyFat, WaterSource, Use_WaterSource, FeedingSheetNotes, Notes, " & _
                        "FeedingSheet_By, FeedingSheet_Amount, FeedingSheet_perIntake, FeedingSheet_Increment, FeedingSheet_NumIncrements, FeedingSheet_ForageRounding, FeedingSheet_ConcentrateRounding, FeedingSheet_MineralRounding, FeedingSheet_CompositeRounding, " & _
                        "FeedingSheet_Font_Name, FeedingSheet_Font_Size, FeedSheetNotes_IncludeInReport, Print_Feeding_Sheet_In_Spanish, " & _
                        "MET_Desired_perMP, MET_Desired_g, MET_Desired_g_per_Mcal, " & _
                        "LYS_Desired_perMP, LYS_Desired_g, LYS_Desired_g_per_Mcal, Milk_Increment, Num_Milk_Increments, CattleIndex) " & _
                        "VALUES ('" + Escape_SQL_Text(.Name) + "', '" + Escape_SQL_Text(.Location) + "', '" + Escape_SQL_Text(.RecipeName) + "', " & _
                        .TotalDMFed.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", '" + Escape_SQL_Text(.SolutionLevel) + "', '" + Escape_SQL_Text(.LocationType) + "', '" + Escape_SQL_Text(.FarmType) + "', " & _
                        .NumAnimals.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + _
                        .DaysInCycle.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", '" + Escape_SQL_Text(.AnimalType) + "', " + CStr(.Meat_Breed) + ", " + .Age.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " & _
                        .DaysPreg.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .DaysSinceCalving.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .CalvingInterval.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .CBW.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .AOFC.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .MilkProduction.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .MilkFat.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .MilkProtein.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .MilkLactose.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", '" + Escape_SQL_Text(.IOFC_Calculation) + "', " + _
                        .Actual_MilkProduction.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .Actual_MilkFat.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .Actual_MilkProtein.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .Actual_MilkLactose.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .RelativeMilkProd.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " & _
                        .BCS9.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .BCS5.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .Target_BCS9.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .Target_BCS5.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .DaysToReachTargetBCS.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " & _
                        "'" + Escape_SQL_Text(.BreedType) + "', '" + Escape_SQL_Text(.BreedingSystem) + "', '" + Escape_SQL_Text(.Breed_1) + "', '" + Escape_SQL_Text(.Breed_2) + "', '" + Escape_SQL_Text(.Breed_3) + "', '" + Escape_SQL_Text(.Additive) + "', " + _
                        .HairDepth.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", '" + Escape_SQL_Text(.CoatCondition) + "', '" + Escape_SQL_Text(.Panting) + "', " + _
                        .Temp.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .Prev_Temp.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .RH.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .Prev_RH.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .Wind.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .Prev_Wind.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .HrsInSun.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .Prev_HrsInSun.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + CStr(.StormExposure) + ", " + _
                        .MinNightTemp.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .HrsStanding.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .NumPositionChanges.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .FlatDistance.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .SlopedDistance.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .MudDepth.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .Rainfall.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + _
                        .CleanWool.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + CStr(.Scale_Weight) + ", '" + Escape_SQL_Text(.HowToComputeGain) + "', " + _
                        .MeanSBW.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .MeanFBW.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .MatureSBW.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .MatureFBW.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .FinalSBW.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .FinalFBW.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", #" + To_US_Date_Format(.PeriodDate_Start) + "#, #" + To_US_Date_Format(.PeriodDate_End) + "#, " + _
                        .PeriodInSBW.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .PeriodInFBW.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .PeriodOutSBW.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .PeriodOutFBW.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .DaysInPeriod.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .ADG.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .FinalBodyFat.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + "'', " + CStr(.Use_WaterSource) + ", '" + Escape_SQL_Text(.FeedingSheetNotes) + "', '" + Escape_SQL_Text(.Notes) + "', " + _
                        .FeedingSheet_By.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .FeedingSheet_Amount.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .FeedingSheet_perIntake.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .FeedingSheet_Increment.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .FeedingSheet_NumIncrements.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .FeedingSheet_ForageRounding.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .FeedingSheet_ConcentrateRounding.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .FeedingSheet_MineralRounding.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .FeedingSheet_CompositeRounding.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", '" + _
                        Escape_SQL_Text(.FeedingSheet_Font_Name) + "', " + .FeedingSheet_Font_Size.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + CStr(.FeedSheetNotes_IncludeInReport) + ", " & CStr(.Print_Feeding_Sheet_In_Spanish) & ", " & _
                        .MET_Desired_perMP.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .MET_Desired_g.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .MET_Desired_g_per_Mcal.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + _
                        .LYS_Desired_perMP.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .LYS_Desired_g.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", " + .LYS_Desired_g_per_Mcal.ToString(System.Globalization.CultureInfo.InvariantCulture) + ", 5, 5, " + CattleIndex.ToString(System.Globalization.CultureInfo.InvariantCulture) + ")"
            End If

            ' The delete command from the start is replaced here. The variable now holds whichever
            ' INSERT text was chosen above.
            cmd = New OleDbCommand(SQL, Sim_CN)
            ' Only this insert is wrapped in a handler. Failures of the delete statements or of
            ' the supplement-feed inserts propagate unchanged to the caller.
            Try
                cmd.ExecuteNonQuery()
            Catch ex As Exception
                ' The database error is rethrown as an ApplicationException whose message is
                ' "Error: " followed by the original message. The original exception is not
                ' attached as InnerException, so its type and stack trace do not reach the caller.
                Throw New ApplicationException("Error: " & ex.Message)
            End Try
            ' The insert command is disposed only when the insert succeeded, since an exception in
            ' the handler above leaves the method before this line.
            cmd.Dispose()
            ' The supplement-feed list is replaced the same way: every row for this name and
            ' location is removed first. That means an empty AA_Supp_Fds list still clears any
            ' rows saved earlier.
            SQL = "DELETE FROM Cattle_AA_Supp_Feeds WHERE CattleName = '" + Escape_SQL_Text(.Name) + "' AND LocationName = '" + Escape_SQL_Text(.Location) + "'"
            cmd = New OleDbCommand(SQL, Sim_CN)
            cmd.ExecuteNonQuery()

            ' The For loop below would already run zero times when Count is 0, so this guard only
            ' skips the loop setup. The delete above has run either way.
            If .AA_Supp_Fds.Count > 0 Then
                For i As Integer = 0 To .AA_Supp_Fds.Count - 1
                    ' A clsAA_Supp_Fd is constructed from each list entry. Only its Name, Source,
                    ' SourceID and Mill_ID are read for the insert.
                    Dim aa As New clsAA_Supp_Fd(.AA_Supp_Fds(i))
                    ' Each row repeats the owning cattle's name and location, so the delete above
                    ' can find all of a cattle's feed rows by that pair. All four feed fields are
                    ' quoted text and escaped the same way.
                    SQL = "INSERT INTO Cattle_AA_Supp_Feeds (CattleName, LocationName, FeedName, " & _
                                    "Source, SourceID, Mill_ID) VALUES ('" + Escape_SQL_Text(.Name) + "', '" + Escape_SQL_Text(.Location) + "', '" + Escape_SQL_Text(aa.Name) + "', '" & _
                                    Escape_SQL_Text(aa.Source) & "', '" & Escape_SQL_Text(aa.SourceID) & "', '" & Escape_SQL_Text(aa.Mill_ID) & "')"
                    ' Each insert gets a new command and runs immediately. A failure part way
                    ' through leaves the rows already inserted in this loop in the table.
                    cmd = New OleDbCommand(SQL, Sim_CN)
                    cmd.ExecuteNonQuery()
                Next
            End If
        End With

        ' The ration outputs are saved after the inputs and supplement-feed rows, using the name
        ' and location captured at entry.
        FarmDB_Set_Ration_Outputs(LocName, CattName, newCattle.RecipeOutputs)
        ' FdID holds the key of the current recipe feed. The same key is used to look up that
        ' feed's optimizer constraint.
        Dim FdID As String = ""
        ' With no recipe on the ration, no optimizer constraints are saved for this cattle. The
        ' inputs, supplement feeds and ration outputs above are still written.
        If Not newCattle.Ration.Recipe Is Nothing Then
            If newCattle.Ration.Recipe.Feeds.Count > 0 Then
                ' Constraints are written in the recipe's feed order, one helper call per feed.
                ' Feeds in OptFCs that are not in the recipe are not written here.
                For i As Integer = 0 To newCattle.Ration.Recipe.Feeds.Count - 1
                    ' FeedID(i) maps the loop position to a feed key. That key, not the position
                    ' i, is what indexes OptFCs on the next line.
                    FdID = newCattle.Ration.Recipe.FeedID(i)
                    ' The constraint for this feed is looked up in OptFCs by its key and saved
                    ' under the same location and name pair as the inputs row.
                    FarmDB_Set_Optimizer_Feed_Constraint(LocName, CattName, newCattle.OptFCs(FdID))
                Next i
            End If
        End If
	End Sub

    ' Doubles single quotes so that text can be placed inside a SQL string literal.
    Private Function Escape_SQL_Text(ByVal Text As String) As String
        ' Nothing is returned as Nothing rather than turned into a string. VB string concatenation
        ' treats Nothing as an empty string, so the callers above end up writing an empty literal
        ' between the quotes.
        If Text Is Nothing Then Return Text
        ' Each single quote becomes two, which SQL reads back as one quote inside a literal. For
        ' example, O'Brien becomes O''Brien, so the literal does not end early. Only single quotes
        ' are changed; every other character passes through as it is.
        Return Text.Replace("'", "''")
    End Function

End Module

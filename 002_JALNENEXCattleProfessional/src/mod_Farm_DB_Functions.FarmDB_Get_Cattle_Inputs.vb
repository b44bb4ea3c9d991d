' Loads the saved inputs of one cattle group, identified by location and cattle name, from the
' Cattle_Inputs table on the Sim_CN connection. Each column of the matching row passes through
' DBItem into a hashtable keyed by column name. A second query on the same connection collects
' amino-acid supplement feed rows into a list. The hashtable values and the list then go to the
' Cattle_Group constructor. With Option Strict Off, the Object values from the hashtable are
' converted to the constructor's parameter types at run time.
Option Strict Off
Option Explicit On

Imports JALNENEX.cattle
Imports ADODB
Imports ADOX
Imports Microsoft
Imports Microsoft.VisualBasic
Imports System
Imports System.Windows.Forms

Partial Module mod_Farm_DB_Functions

    ''' <summary>
    ''' Needs Sim_CN to be open before the call. Throws InvalidOperationException when no input row
    ''' exists, and ApplicationException when the supplement query or the Cattle_Group construction
    ''' fails.
    ''' </summary>
    Public Function FarmDB_Get_Cattle_Inputs(ByVal LocationName As String, ByVal CattleName As String) As Cattle_Group

        ' Requires Cattle RecipeName, LocationName, AnimalType, Meat_Breed, SolutionLevel, LocationType, & CattleName

        Dim SQL As String

        Dim cmd As OleDb.OleDbCommand
        Dim dr As OleDb.OleDbDataReader


        ' ''Table to store properties of cattle group just loaded
        Dim C As New Hashtable
        C.Clear()
        'Select statement with Criteria for loading Cattle Inputs
        SQL = "SELECT * FROM Cattle_Inputs WHERE LocationName = ? AND CattleName = ?"

        cmd = New OleDb.OleDbCommand(SQL, Sim_CN)
        ' A Nothing argument is sent as an empty string, so it matches only rows whose stored name
        ' is empty.
        cmd.Parameters.AddWithValue("?", If(LocationName, String.Empty))
        cmd.Parameters.AddWithValue("?", If(CattleName, String.Empty))

        dr = cmd.ExecuteReader()
        ' Only the first matching row is read; any further rows for the same location and cattle
        ' name are ignored. With no row, the reader and command are released before the exception
        ' so the connection is left free.
        If Not dr.Read() Then
            dr.Close()
            cmd.Dispose()
            Throw New InvalidOperationException("No Cattle_Inputs row for " & LocationName & " / " & CattleName)
        End If

        ' dr("...") looks up the column by name and throws if the SELECT result has no such
        ' column. Hashtable.Add throws on a duplicate key, so each key below must appear once.
        C.Add("CattleName", DBItem(dr("CattleName")))
        C.Add("LocationName", DBItem(dr("LocationName")))
        C.Add("AnimalType", DBItem(dr("AnimalType")))
        C.Add("Meat_Breed", DBItem(dr("Meat_Breed")))
        C.Add("RecipeName", DBItem(dr("RecipeName")))
        C.Add("TotalDMFed", DBItem(dr("TotalDMFed")))
        C.Add("SolutionLevel", DBItem(dr("SolutionLevel")))
        C.Add("LocationType", DBItem(dr("LocationType")))
        C.Add("FarmType", DBItem(dr("FarmType")))
        C.Add("NumAnimals", DBItem(dr("NumAnimals")))
        C.Add("DaysInCycle", DBItem(dr("DaysInCycle")))
        C.Add("Age", DBItem(dr("Age")))
        C.Add("DaysPreg", DBItem(dr("DaysPreg")))
        C.Add("DaysSinceCalving", DBItem(dr("DaysSinceCalving")))
        C.Add("CalvingInterval", DBItem(dr("CalvingInterval")))
        C.Add("CBW", DBItem(dr("CBW")))
        C.Add("AOFC", DBItem(dr("AOFC")))
        C.Add("MilkProduction", DBItem(dr("MilkProduction")))
        C.Add("MilkFat", DBItem(dr("MilkFat")))
        C.Add("MilkProtein", DBItem(dr("MilkProtein")))
        C.Add("MilkLactose", DBItem(dr("MilkLactose")))
        C.Add("IOFC_Calculation", DBItem(dr("IOFC_Calculation")))
        C.Add("Actual_MilkProduction", DBItem(dr("Actual_MilkProduction")))
        C.Add("Actual_MilkFat", DBItem(dr("Actual_MilkFat")))
        C.Add("Actual_MilkProtein", DBItem(dr("Actual_MilkProtein")))
        C.Add("Actual_MilkLactose", DBItem(dr("Actual_MilkLactose")))
        C.Add("RelativeMilkProd", DBItem(dr("RelativeMilkProd")))
        C.Add("BCS9", DBItem(dr("BCS9")))
        C.Add("BCS5", DBItem(dr("BCS5")))
        C.Add("Target_BCS9", DBItem(dr("Target_BCS9")))
        C.Add("Target_BCS5", DBItem(dr("Target_BCS5")))
        C.Add("DaysToReachTargetBCS", DBItem(dr("DaysToReachTargetBCS")))
        C.Add("BreedType", DBItem(dr("BreedType")))
        C.Add("BreedingSystem", DBItem(dr("BreedingSystem")))
        C.Add("Breed_1", DBItem(dr("Breed_1")))
        C.Add("Breed_2", DBItem(dr("Breed_2")))
        C.Add("Breed_3", DBItem(dr("Breed_3")))
        C.Add("Additive", DBItem(dr("Additive")))
        C.Add("HairDepth", DBItem(dr("HairDepth")))
        C.Add("CoatCondition", DBItem(dr("CoatCondition")))
        C.Add("Panting", DBItem(dr("Panting")))
        C.Add("Temp", DBItem(dr("Temp")))
        C.Add("Prev_Temp", DBItem(dr("Prev_Temp")))
        C.Add("RH", DBItem(dr("RH")))
        C.Add("Prev_RH", DBItem(dr("Prev_RH")))
        C.Add("Wind", DBItem(dr("Wind")))
        C.Add("Prev_Wind", DBItem(dr("Prev_Wind")))
        C.Add("HrsInSun", DBItem(dr("HrsInSun")))
        C.Add("Prev_HrsInSun", DBItem(dr("Prev_HrsInSun")))
        C.Add("StormExposure", DBItem(dr("StormExposure")))
        C.Add("MinNightTemp", DBItem(dr("MinNightTemp")))
        C.Add("HrsStanding", DBItem(dr("HrsStanding")))
        C.Add("NumPositionChanges", DBItem(dr("NumPositionChanges")))
        C.Add("FlatDistance", DBItem(dr("FlatDistance")))
        C.Add("SlopedDistance", DBItem(dr("SlopedDistance")))
        C.Add("MudDepth", DBItem(dr("MudDepth")))
        C.Add("Rainfall", DBItem(dr("Rainfall")))
        C.Add("CleanWool", DBItem(dr("CleanWool")))
        C.Add("Scale_Weight", DBItem(dr("Scale_Weight")))
        C.Add("HowToComputeGain", DBItem(dr("HowToComputeGain")))
        C.Add("MeanSBW", DBItem(dr("MeanSBW")))
        C.Add("MeanFBW", DBItem(dr("MeanFBW")))
        C.Add("MatureSBW", DBItem(dr("MatureSBW")))
        C.Add("MatureFBW", DBItem(dr("MatureFBW")))
        C.Add("PeriodDate_Start", DBItem(dr("PeriodDate_Start")))
        C.Add("PeriodDate_End", DBItem(dr("PeriodDate_End")))
        C.Add("PeriodInSBW", DBItem(dr("PeriodInSBW")))
        C.Add("PeriodOutSBW", DBItem(dr("PeriodOutSBW")))
        C.Add("PeriodInFBW", DBItem(dr("PeriodInFBW")))
        C.Add("PeriodOutFBW", DBItem(dr("PeriodOutFBW")))
        C.Add("FinalSBW", DBItem(dr("FinalSBW")))
        C.Add("FinalFBW", DBItem(dr("FinalFBW")))
        C.Add("DaysInPeriod", DBItem(dr("DaysInPeriod")))
        C.Add("ADG", DBItem(dr("ADG")))
        C.Add("FinalBodyFat", DBItem(dr("FinalBodyFat")))
        C.Add("WaterSource", DBItem(dr("WaterSource")))
        C.Add("Use_WaterSource", DBItem(dr("Use_WaterSource")))
        C.Add("FeedingSheetNotes", DBItem(dr("FeedingSheetNotes")))
        C.Add("Notes", DBItem(dr("Notes")))
        C.Add("FeedingSheet_By", DBItem(dr("FeedingSheet_By")))
        C.Add("FeedingSheet_Amount", DBItem(dr("FeedingSheet_Amount")))
        C.Add("FeedingSheet_perIntake", DBItem(dr("FeedingSheet_perIntake")))
        C.Add("FeedingSheet_Increment", DBItem(dr("FeedingSheet_Increment")))
        C.Add("FeedingSheet_NumIncrements", DBItem(dr("FeedingSheet_NumIncrements")))
        C.Add("FeedingSheet_ForageRounding", DBItem(dr("FeedingSheet_ForageRounding")))
        C.Add("FeedingSheet_ConcentrateRounding", DBItem(dr("FeedingSheet_ConcentrateRounding")))
        C.Add("FeedingSheet_MineralRounding", DBItem(dr("FeedingSheet_MineralRounding")))
        C.Add("FeedingSheet_CompositeRounding", DBItem(dr("FeedingSheet_CompositeRounding")))
        C.Add("FeedingSheet_Font_Name", DBItem(dr("FeedingSheet_Font_Name")))
        C.Add("FeedingSheet_Font_Size", DBItem(dr("FeedingSheet_Font_Size")))

        C.Add("FeedSheetNotes_IncludeInReport", DBItem(dr("FeedSheetNotes_IncludeInReport")))
        C.Add("Print_Feeding_Sheet_In_Spanish", DBItem(dr("Print_Feeding_Sheet_In_Spanish")))
        C.Add("MET_Desired_perMP", DBItem(dr("MET_Desired_perMP")))
        C.Add("MET_Desired_g", DBItem(dr("MET_Desired_g")))
        C.Add("MET_Desired_g_per_Mcal", DBItem(dr("MET_Desired_g_per_Mcal")))
        C.Add("LYS_Desired_perMP", DBItem(dr("LYS_Desired_perMP")))
        C.Add("LYS_Desired_g", DBItem(dr("LYS_Desired_g")))
        C.Add("LYS_Desired_g_per_Mcal", DBItem(dr("LYS_Desired_g_per_Mcal")))

        ' The first reader is closed before the second command runs, so both queries can share
        ' Sim_CN.
        dr.Close()
        cmd.Dispose()
        dr = Nothing
        cmd = Nothing

        Dim Farm_AA_Supp_Feeds As New List(Of Cattle_Class_Library.clsAA_Supp_Fd)
        ' In this query CattleName comes first in the WHERE clause. The parameters below are added
        ' in that reversed order to keep the positional binding right.
        SQL = "SELECT * FROM Cattle_AA_Supp_Feeds WHERE CattleName = ? AND LocationName = ?"

        cmd = New OleDb.OleDbCommand(SQL, Sim_CN)
        cmd.Parameters.AddWithValue("?", If(CattleName, String.Empty))
        cmd.Parameters.AddWithValue("?", If(LocationName, String.Empty))
        ' Only the ExecuteReader call is wrapped. A failure here is rethrown as
        ' ApplicationException that carries the original message but not the original exception as
        ' inner exception.
        Try
            dr = cmd.ExecuteReader()
        Catch ex As Exception
            Throw New ApplicationException(RM.GetString("Load Farm Error (FarmFeeds)") & ":  " & ex.Message)
        End Try
        ' With no supplement rows the list stays empty, and the Cattle_Group is still built with
        ' that empty list.
        If dr.HasRows = True Then
            Dim FdName As String = ""
            Dim Source As String = ""
            Dim SrcID As String = ""
            Dim Mill_ID As String = ""
            ' Each row read overwrites the four variables, so when the loop ends they hold the
            ' values of the last row.
            While dr.Read
                FdName = DBItem(dr("FeedName"))
                Source = DBItem(dr("Source"))
                SrcID = DBItem(dr("SourceID"))
                Mill_ID = DBItem(dr("Mill_ID"))
            End While
            ' At most one supplement entry is added, and only when all four fields are non-empty.
            ' If any of the four is empty, no entry is created.
            If (FdName <> "") And (Source <> "") And (SrcID <> "") And (Mill_ID <> "") Then
                Dim clsAA_Supp_Fd As New Cattle_Class_Library.clsAA_Supp_Fd(FdName, Source, SrcID, Mill_ID)
                Farm_AA_Supp_Feeds.Add(clsAA_Supp_Fd)
            End If
        End If
        ' The reader and command are released whether or not any rows were found.
        dr.Close()
        cmd.Dispose()

        Try


            ' Arguments are fetched by key, so the order of the Add calls above does not matter,
            ' but the argument order must match the constructor's parameter list. For example,
            ' PeriodInFBW is passed before PeriodOutSBW here even though it was added after it. A
            ' misspelled key makes the Hashtable return Nothing instead of throwing, and that
            ' Nothing is then converted at run time.
            FarmDB_Get_Cattle_Inputs = New Cattle_Group(C.Item("CattleName"), C.Item("LocationName"), C.Item("RecipeName"), C.Item("TotalDMFed"), C.Item("SolutionLevel"), C.Item("LocationType"), C.Item("FarmType"), C.Item("NumAnimals"), C.Item("DaysInCycle"), C.Item("AnimalType"), C.Item("Meat_Breed"), C.Item("Age"), C.Item("DaysPreg"), C.Item("DaysSinceCalving"), C.Item("CalvingInterval"), C.Item("CBW"), C.Item("AOFC"), C.Item("MilkProduction"), C.Item("MilkFat"), C.Item("MilkProtein"), C.Item("MilkLactose"), C.Item("IOFC_Calculation"), C.Item("Actual_MilkProduction"), C.Item("Actual_MilkFat"), C.Item("Actual_MilkProtein"), C.Item("Actual_MilkLactose"), C.Item("RelativeMilkProd"), C.Item("BCS9"), C.Item("BCS5"), C.Item("Target_BCS9"), C.Item("Target_BCS5"), C.Item("DaysToReachTargetBCS"), C.Item("BreedType"), C.Item("BreedingSystem"), C.Item("Breed_1"), C.Item("Breed_2"), C.Item("Breed_3"), C.Item("Additive"), C.Item("HairDepth"), C.Item("CoatCondition"), C.Item("Panting"), C.Item("Temp"), C.Item("Prev_Temp"), C.Item("RH"), C.Item("Prev_RH"), C.Item("Wind"), C.Item("Prev_Wind"), C.Item("HrsInSun"), C.Item("Prev_HrsInSun"), C.Item("StormExposure"), C.Item("MinNightTemp"), C.Item("HrsStanding"), C.Item("NumPositionChanges"), C.Item("FlatDistance"), C.Item("SlopedDistance"), C.Item("MudDepth"), C.Item("Rainfall"), C.Item("CleanWool"), C.Item("Scale_Weight"), C.Item("HowToComputeGain"), C.Item("MeanSBW"), C.Item("MeanFBW"), C.Item("MatureSBW"), C.Item("MatureFBW"), C.Item("PeriodDate_Start"), C.Item("PeriodDate_End"), C.Item("PeriodInSBW"), C.Item("PeriodInFBW"), C.Item("PeriodOutSBW"), C.Item("PeriodOutFBW"), C.Item("FinalSBW"), C.Item("FinalFBW"), C.Item("DaysInPeriod"), C.Item("ADG"), C.Item("FinalBodyFat"), C.Item("WaterSource"), C.Item("Use_WaterSource"), C.Item("FeedingSheetNotes"), C.Item("Notes"), C.Item("FeedingSheet_By"), C.Item("FeedingSheet_Amount"), C.Item("FeedingSheet_perIntake"), C.Item("FeedingSheet_Increment"), C.Item("FeedingSheet_NumIncrements"), C.Item("FeedingSheet_ForageRounding"), C.Item("FeedingSheet_ConcentrateRounding"), C.Item("FeedingSheet_MineralRounding"), C.Item("FeedingSheet_CompositeRounding"), C.Item("FeedingSheet_Font_Name"), C.Item("FeedingSheet_Font_Size"), C.Item("FeedSheetNotes_IncludeInReport"), C.Item("Print_Feeding_Sheet_In_Spanish"), C.Item("MET_Desired_perMP"), C.Item("MET_Desired_g"), C.Item("MET_Desired_g_per_Mcal"), C.Item("LYS_Desired_perMP"), C.Item("LYS_Desired_g"), C.Item("LYS_Desired_g_per_Mcal"), Farm_AA_Supp_Feeds)


        Catch ex As Exception
            ' Any failure inside the constructor, including a failed late-bound conversion of a
            ' hashtable value, is rethrown as ApplicationException. The original message and stack
            ' trace are folded into the message text.
            Throw New ApplicationException(RM.GetString("Error:") & "  " & ex.Message & vbNewLine & "Stack Trace:  " & ex.StackTrace)
        End Try


    End Function

End Module

' Loads one animal group, found by location name and cattle name, from the open farm database
' connection and builds a clsCattle object from it. The function runs six queries in order on the
' shared connection Sim_CN: the location's environment row, the animal's input row, its amino-acid
' supplement feeds, its ration output limits, its optimizer feed constraints and its optimizer
' settings. Row values and program-wide constants go into one string-keyed Hashtable, which then
' feeds a long positional constructor call. Along the way, ration output lists that need repair
' and recipe feeds that have no optimizer constraint are passed to the FarmDB_Set_ routines.
' Option Strict Off lets the Object values from readers and the Hashtable convert implicitly to
' each target type at run time.
Option Strict Off
Option Explicit On

Imports System.Data
Imports System.Data.OleDb
Imports System.Text

Imports JALNENEX.Cattle.Professional.mod_Main

Partial Module mod_Farm_DB_Functions

    ''' <summary>
    ''' Takes the two key strings and returns a fully built clsCattle. Either name may be Nothing,
    ''' because every query parameter is coalesced to an empty string. Errors while loading
    ''' supplement feeds, reading the DM total or building the object come back as
    ''' ApplicationException. Query failures for outputs, constraints and optimizer settings show a
    ''' message box and then rethrow the original exception. Sim_CN must already be open, because
    ''' ExecuteReader fails on a closed OleDb connection.
    ''' </summary>
    Public Function FarmDB_Get_Cattle(ByVal LocationName As String, ByVal CattleName As String) As JALNENEX.Cattle_Class_Library.clsCattle

        ' Collects every constructor input by name. Hashtable.Add throws ArgumentException on a
        ' repeated key, so each key must be added exactly once. Keys that are read back before the
        ' constructor call, such as AnimalType, Meat_Breed and Breed_1 to Breed_3, must be added
        ' before the code that reads them.
        Dim Settings As New Hashtable
        Dim SQLString As String
        Dim Recipe As JALNENEX.Cattle_Class_Library.clsRecipe = Nothing
        Dim RecipeName As String
        Dim Dbd As OleDb.OleDbDataReader
        ' Loc is assigned only inside the read loop below. Its environment values are copied into
        ' Settings after the Cattle_Inputs row has been read.
        Dim Loc As clsLocation

        ' OleDb binds ? placeholders by position, not by name. The parameters added below must
        ' therefore follow the order of the placeholders in this text, and the @ names serve only
        ' as labels.
        SQLString = "SELECT * FROM Locations WHERE LocationName = ?"

        Dim cmdd As New OleDb.OleDbCommand(SQLString, Sim_CN)
        ' If() turns a Nothing name into an empty string, so the parameter always carries a String
        ' value and an empty name is searched for as an empty string.
        cmdd.Parameters.AddWithValue("@LocationName", If(LocationName, ""))
        Dbd = cmdd.ExecuteReader
        ' Each matching row rebuilds Loc. If several rows share the location name, the last one
        ' read supplies all the environment values copied into Settings further down.
        While Dbd.Read
            Loc = New clsLocation(CStr(Dbd.Item("LocationName")))
            ' Apart from LocationName, which goes through CStr, these assignments rely on Option
            ' Strict Off to convert each Object column value to the property's type at run time. A
            ' column holding NULL, or text that cannot convert, makes the assignment throw, and
            ' nothing here catches it.
            Loc.EnvTemplateName = Dbd.Item("EnvTemplateName")
            Loc.ActTemplateName = Dbd.Item("ActTemplateName")
            Loc.LocationType = Dbd.Item("LocationType")
            Loc.AnimalType = Dbd.Item("AnimalType")
            Loc.DaysInCycle = Dbd.Item("DaysInCycle")
            Loc.Temp = Dbd.Item("Temp")
            Loc.Prev_Temp = Dbd.Item("Prev_Temp")
            Loc.RH = Dbd.Item("RH")
            Loc.Prev_RH = Dbd.Item("Prev_RH")
            Loc.Wind = Dbd.Item("Wind")
            Loc.Prev_Wind = Dbd.Item("Prev_Wind")
            Loc.HrsInSun = Dbd.Item("HrsInSun")
            Loc.Prev_HrsInSun = Dbd.Item("Prev_HrsInSun")
            Loc.StormExposure = Dbd.Item("StormExposure")
            Loc.MinNightTemp = Dbd.Item("MinNightTemp")
            Loc.HrsStanding = Dbd.Item("HrsStanding")
            Loc.NumPositionChanges = Dbd.Item("NumPositionChanges")
            Loc.FlatDistance = Dbd.Item("FlatDistance")
            Loc.SlopedDistance = Dbd.Item("SlopedDistance")
            Loc.MudDepth = Dbd.Item("MudDepth")
            Loc.Rainfall = Dbd.Item("Rainfall")
        End While
        ' Closing the reader and disposing the command here means no reader from the location
        ' query is still open when the input row query starts.
        Dbd.Close()
        cmdd.Dispose()

        '*********************************
        Settings.Clear()
        '*********************************

        SQLString = "SELECT * FROM Cattle_Inputs WHERE LocationName = ? AND CattleName = ?"

        ' Keyed by both names in the order LocationName then CattleName, matching the two
        ' placeholders.
        Dim Cmd As New OleDb.OleDbCommand(SQLString, Sim_CN)
        Cmd.Parameters.AddWithValue("@LocationName", If(LocationName, ""))
        Cmd.Parameters.AddWithValue("@CattleName", If(CattleName, ""))
        Dim Dbr As OleDb.OleDbDataReader
        Dbr = Cmd.ExecuteReader
        ' Only one Read is made, so any further rows for the same pair are ignored, and every
        ' Dbr.Item call below reads from this first row.
        Dbr.Read()

        ' A NULL RecipeName cannot convert to String, and an absent column raises on lookup.
        ' Either case falls back to an empty name, which leaves Recipe as Nothing.
        Try
            RecipeName = Dbr.Item("RecipeName")
        Catch ex As Exception
            RecipeName = ""
        End Try

        If RecipeName <> "" Then
            ' The named recipe is loaded through FarmDB_Get_Recipe and wrapped in a new clsRecipe
            ' with an empty second argument. Recipe is used later both for the optimizer
            ' constraint repair and as a constructor argument.
            Recipe = New JALNENEX.Cattle_Class_Library.clsRecipe(FarmDB_Get_Recipe(RecipeName), "")
        End If

        ' Each input column passes through DBItem before storage, so the Hashtable holds what
        ' DBItem returns rather than the raw reader value. RecipeName is also stored this way,
        ' separately from the local variable set above.
        Settings.Add("CattleName", DBItem(Dbr.Item("CattleName")))
        Settings.Add("LocationName", DBItem(Dbr.Item("LocationName")))
        Settings.Add("AnimalType", DBItem(Dbr.Item("AnimalType")))
        Settings.Add("Meat_Breed", DBItem(Dbr.Item("Meat_Breed")))
        Settings.Add("RecipeName", DBItem(Dbr.Item("RecipeName")))
        Settings.Add("TotalDMFed", DBItem(Dbr.Item("TotalDMFed")))
        Settings.Add("SolutionLevel", DBItem(Dbr.Item("SolutionLevel")))
        Settings.Add("LocationType", DBItem(Dbr.Item("LocationType")))
        Settings.Add("FarmType", DBItem(Dbr.Item("FarmType")))
        Settings.Add("NumAnimals", DBItem(Dbr.Item("NumAnimals")))
        Settings.Add("DaysInCycle", DBItem(Dbr.Item("DaysInCycle")))
        Settings.Add("Age", DBItem(Dbr.Item("Age")))
        Settings.Add("DaysPreg", DBItem(Dbr.Item("DaysPreg")))
        Settings.Add("DaysSinceCalving", DBItem(Dbr.Item("DaysSinceCalving")))
        Settings.Add("CalvingInterval", DBItem(Dbr.Item("CalvingInterval")))
        Settings.Add("CBW", DBItem(Dbr.Item("CBW")))
        Settings.Add("AOFC", DBItem(Dbr.Item("AOFC")))
        Settings.Add("MilkProduction", DBItem(Dbr.Item("MilkProduction")))
        Settings.Add("MilkFat", DBItem(Dbr.Item("MilkFat")))
        Settings.Add("MilkProtein", DBItem(Dbr.Item("MilkProtein")))
        Settings.Add("MilkLactose", DBItem(Dbr.Item("MilkLactose")))
        Settings.Add("IOFC_Calculation", DBItem(Dbr.Item("IOFC_Calculation")))
        'added on 6.29.2015
        Settings.Add("Actual_MilkProduction", DBItem(Dbr.Item("Actual_MilkProduction")))
        Settings.Add("Actual_MilkFat", DBItem(Dbr.Item("Actual_MilkFat")))
        Settings.Add("Actual_MilkProtein", DBItem(Dbr.Item("Actual_MilkProtein")))
        Settings.Add("Actual_MilkLactose", DBItem(Dbr.Item("Actual_MilkLactose")))
        Settings.Add("RelativeMilkProd", DBItem(Dbr.Item("RelativeMilkProd")))
        ' Both body condition scales, BCS9 and BCS5, and both of their targets are stored side by
        ' side. No conversion between the scales happens here, and all four values reach the
        ' constructor.
        Settings.Add("BCS9", DBItem(Dbr.Item("BCS9")))
        Settings.Add("BCS5", DBItem(Dbr.Item("BCS5")))
        Settings.Add("Target_BCS9", DBItem(Dbr.Item("Target_BCS9")))
        Settings.Add("Target_BCS5", DBItem(Dbr.Item("Target_BCS5")))
        Settings.Add("DaysToReachTargetBCS", DBItem(Dbr.Item("DaysToReachTargetBCS")))
        Settings.Add("BreedType", DBItem(Dbr.Item("BreedType")))
        Settings.Add("BreedingSystem", DBItem(Dbr.Item("BreedingSystem")))

        ' The breed keys depend on AnimalType. Cattle types read three breed columns, while sheep
        ' and goat types store fixed names that later serve as keys into ProgramSettings' breed
        ' entries. An AnimalType that matches none of these cases adds no Breed keys, and reading
        ' them from the Hashtable afterwards yields Nothing.
        Select Case Settings("AnimalType")
            ' These six cattle types are the only ones whose three breeds come from the database.
            ' The value "-" in Breed_2 or Breed_3 is handled further down by falling back to
            ' Breed_1's table figures.
            Case "Lactating Dairy Cow", "Lactating Beef Cow", "Replacement Heifer", "Dry Cow", "Dual Purpose", "Growing/Finishing"
                Settings.Add("Breed_1", DBItem(Dbr.Item("Breed_1")))
                Settings.Add("Breed_2", DBItem(Dbr.Item("Breed_2")))
                Settings.Add("Breed_3", DBItem(Dbr.Item("Breed_3")))
            ' For sheep, all three breed slots hold the same name, so the three breed-table blocks
            ' below look up the same entry. Adult sheep use "Sheep" and growing sheep use "Lamb".
            Case "Lactating Sheep", "Dry Sheep"
                Settings.Add("Breed_1", "Sheep")
                Settings.Add("Breed_2", "Sheep")
                Settings.Add("Breed_3", "Sheep")
            Case "Growing Sheep"
                Settings.Add("Breed_1", "Lamb")
                Settings.Add("Breed_2", "Lamb")
                Settings.Add("Breed_3", "Lamb")
            Case "Lactating Goat", "Dry Goat" ' ALL GOATS
                ' Meat_Breed, already stored through DBItem, is converted with CBool, so its
                ' stored value must be convertible to Boolean. False selects the plain goat names
                ' and True the meat names; for example, a growing goat with Meat_Breed True gets
                ' "Meat Kid" in all three slots.
                If CBool(Settings("Meat_Breed")) = False Then
                    Settings.Add("Breed_1", "Goat")
                    Settings.Add("Breed_2", "Goat")
                    Settings.Add("Breed_3", "Goat")
                Else
                    Settings.Add("Breed_1", "Meat Goat")
                    Settings.Add("Breed_2", "Meat Goat")
                    Settings.Add("Breed_3", "Meat Goat")
                End If
            Case "Growing Goat" ' ALL GOATS
                If CBool(Settings("Meat_Breed")) = False Then
                    Settings.Add("Breed_1", "Kid")
                    Settings.Add("Breed_2", "Kid")
                    Settings.Add("Breed_3", "Kid")
                Else
                    Settings.Add("Breed_1", "Meat Kid")
                    Settings.Add("Breed_2", "Meat Kid")
                    Settings.Add("Breed_3", "Meat Kid")
                End If
        End Select

        Settings.Add("Additive", DBItem(Dbr.Item("Additive")))
        Settings.Add("HairDepth", DBItem(Dbr.Item("HairDepth")))
        Settings.Add("CoatCondition", DBItem(Dbr.Item("CoatCondition")))
        Settings.Add("Panting", DBItem(Dbr.Item("Panting")))


        ' These environment values come from Loc, the location row read first, not from the
        ' Cattle_Inputs row, so every animal at one location gets the same sixteen values.
        ' LocationType, AnimalType and DaysInCycle in Settings come from the Cattle_Inputs row
        ' instead, and Loc's copies of them are not used.
        Settings.Add("Temp", Loc.Temp)
        Settings.Add("Prev_Temp", Loc.Prev_Temp)
        Settings.Add("RH", Loc.RH)
        Settings.Add("Prev_RH", Loc.Prev_RH)
        Settings.Add("Wind", Loc.Wind)
        Settings.Add("Prev_Wind", Loc.Prev_Wind)
        Settings.Add("HrsInSun", Loc.HrsInSun)
        Settings.Add("Prev_HrsInSun", Loc.Prev_HrsInSun)
        Settings.Add("StormExposure", Loc.StormExposure)
        Settings.Add("MinNightTemp", Loc.MinNightTemp)
        Settings.Add("HrsStanding", Loc.HrsStanding)
        Settings.Add("NumPositionChanges", Loc.NumPositionChanges)
        Settings.Add("FlatDistance", Loc.FlatDistance)
        Settings.Add("SlopedDistance", Loc.SlopedDistance)
        Settings.Add("MudDepth", Loc.MudDepth)
        Settings.Add("Rainfall", Loc.Rainfall)

        ' The mean, mature, period and final weights each come as both an SBW and an FBW column,
        ' and both forms reach the constructor.
        Settings.Add("CleanWool", DBItem(Dbr.Item("CleanWool")))
        Settings.Add("Scale_Weight", DBItem(Dbr.Item("Scale_Weight")))
        Settings.Add("HowToComputeGain", DBItem(Dbr.Item("HowToComputeGain")))
        Settings.Add("MeanSBW", DBItem(Dbr.Item("MeanSBW")))
        Settings.Add("MeanFBW", DBItem(Dbr.Item("MeanFBW")))
        Settings.Add("MatureSBW", DBItem(Dbr.Item("MatureSBW")))
        Settings.Add("MatureFBW", DBItem(Dbr.Item("MatureFBW")))
        ' The period dates pass through DBItem like the other columns. DaysInPeriod and ADG are
        ' read as stored; this function does not derive them from the dates and weights.
        Settings.Add("PeriodDate_Start", DBItem(Dbr.Item("PeriodDate_Start")))
        Settings.Add("PeriodDate_End", DBItem(Dbr.Item("PeriodDate_End")))
        Settings.Add("PeriodInSBW", DBItem(Dbr.Item("PeriodInSBW")))
        Settings.Add("PeriodOutSBW", DBItem(Dbr.Item("PeriodOutSBW")))
        Settings.Add("PeriodInFBW", DBItem(Dbr.Item("PeriodInFBW")))
        Settings.Add("PeriodOutFBW", DBItem(Dbr.Item("PeriodOutFBW")))
        Settings.Add("FinalSBW", DBItem(Dbr.Item("FinalSBW")))
        Settings.Add("FinalFBW", DBItem(Dbr.Item("FinalFBW")))
        Settings.Add("DaysInPeriod", DBItem(Dbr.Item("DaysInPeriod")))
        Settings.Add("ADG", DBItem(Dbr.Item("ADG")))
        Settings.Add("FinalBodyFat", DBItem(Dbr.Item("FinalBodyFat")))

        ' WaterSource is used again just before the constructor call, as the key for finding the
        ' source's latest sample in Farm.WaterSources.
        Settings.Add("WaterSource", DBItem(Dbr.Item("WaterSource")))
        Settings.Add("Use_WaterSource", DBItem(Dbr.Item("Use_WaterSource")))
        Settings.Add("FeedingSheetNotes", DBItem(Dbr.Item("FeedingSheetNotes")))
        Settings.Add("Notes", DBItem(Dbr.Item("Notes")))

        ' The FeedingSheet_ values are stored as read. Only FeedingSheet_Font_Size is converted
        ' explicitly, with CSng, at the constructor call.
        Settings.Add("FeedingSheet_By", DBItem(Dbr.Item("FeedingSheet_By")))
        Settings.Add("FeedingSheet_Amount", DBItem(Dbr.Item("FeedingSheet_Amount")))
        Settings.Add("FeedingSheet_perIntake", DBItem(Dbr.Item("FeedingSheet_perIntake")))
        Settings.Add("FeedingSheet_Increment", DBItem(Dbr.Item("FeedingSheet_Increment")))
        Settings.Add("FeedingSheet_NumIncrements", DBItem(Dbr.Item("FeedingSheet_NumIncrements")))
        Settings.Add("FeedingSheet_ForageRounding", DBItem(Dbr.Item("FeedingSheet_ForageRounding")))
        Settings.Add("FeedingSheet_ConcentrateRounding", DBItem(Dbr.Item("FeedingSheet_ConcentrateRounding")))
        Settings.Add("FeedingSheet_MineralRounding", DBItem(Dbr.Item("FeedingSheet_MineralRounding")))
        Settings.Add("FeedingSheet_CompositeRounding", DBItem(Dbr.Item("FeedingSheet_CompositeRounding")))
        Settings.Add("FeedingSheet_Font_Name", DBItem(Dbr.Item("FeedingSheet_Font_Name")))
        Settings.Add("FeedingSheet_Font_Size", DBItem(Dbr.Item("FeedingSheet_Font_Size")))
        Settings.Add("FeedSheetNotes_IncludeInReport", DBItem(Dbr.Item("FeedSheetNotes_IncludeInReport")))
        Settings.Add("Print_Feeding_Sheet_In_Spanish", DBItem(Dbr.Item("Print_Feeding_Sheet_In_Spanish")))

        ' Desired MET and LYS supply each come in three forms: per MP, in grams and in grams per
        ' Mcal. All six values go to the constructor near the end of its argument list.
        Settings.Add("MET_Desired_perMP", DBItem(Dbr.Item("MET_Desired_perMP")))
        Settings.Add("MET_Desired_g", DBItem(Dbr.Item("MET_Desired_g")))
        Settings.Add("MET_Desired_g_per_Mcal", DBItem(Dbr.Item("MET_Desired_g_per_Mcal")))
        Settings.Add("LYS_Desired_perMP", DBItem(Dbr.Item("LYS_Desired_perMP")))
        Settings.Add("LYS_Desired_g", DBItem(Dbr.Item("LYS_Desired_g")))
        Settings.Add("LYS_Desired_g_per_Mcal", DBItem(Dbr.Item("LYS_Desired_g_per_Mcal")))


        ' Dbr is closed only after every Cattle_Inputs column has been copied into Settings. Any
        ' Dbr.Item call placed after this point would fail, because reading from a closed data
        ' reader raises InvalidOperationException.
        Dbr.Close()
        Cmd.Dispose()
        Dbr = Nothing
        Cmd = Nothing

        ' From here on, the values come from ProgramSettings rather than the database row, so the
        ' animal is built with the program-wide switches and constants in effect at the moment it
        ' is loaded.
        Settings.Add("Use_Fat_Model", ProgramSettings.Use_Fat_Model)
        Settings.Add("Use_Version_5_Peptide_Model", ProgramSettings.UseVersion5PeptideModel)
        Settings.Add("Use_Pitt_CHO_B3_kd_Adj", ProgramSettings.Use_Pitt_CHO_B3_kd_Adj)

        Settings.Add("PsgRateEquation", ProgramSettings.PsgRateEquation)

        Settings.Add("Use_Avg_Bact_AA_Comp", ProgramSettings.Use_Avg_Bact_AA_Comp)
        Settings.Add("Use_Bact_Ash_Adjust", ProgramSettings.Use_Bact_Ash_Adjust)
        ' The km, yield and N constants, and the FC, NFC and ID groups after them, are copied one
        ' for one under the same names as their ProgramSettings members. A new constant needs both
        ' a matching Add here and a matching argument in the constructor call.
        Settings.Add("km_FC", ProgramSettings.km_FC)
        Settings.Add("km_NFC", ProgramSettings.km_NFC)
        Settings.Add("Yld_FC", ProgramSettings.Yld_FC)
        Settings.Add("Yld_NFC", ProgramSettings.Yld_NFC)
        Settings.Add("N_Tissue_Constant", ProgramSettings.N_Tissue_Constant)
        Settings.Add("N_Milk_Constant", ProgramSettings.N_Milk_Constant)
        Settings.Add("N_Feed_Constant", ProgramSettings.N_Feed_Constant)
        Settings.Add("N_Micro_Constant", ProgramSettings.N_Micro_Constant)
        Settings.Add("Protein_B3_kd", ProgramSettings.Protein_B3_kd)
        Settings.Add("Feed_ID_Ash", ProgramSettings.Feed_ID_Ash)
        Settings.Add("Fat_TDN_Constant", ProgramSettings.Fat_TDN_Constant)
        Settings.Add("DE_Constant", ProgramSettings.DE_Constant)
        Settings.Add("ME_Lact_NonDairy_Constant", ProgramSettings.ME_Lact_NonDairy_Constant)
        Settings.Add("ME_Lact_Dairy_Constant", ProgramSettings.ME_Lact_Dairy_Constant)
        Settings.Add("NE_Lact_Constant", ProgramSettings.NE_Lact_Constant)
        Settings.Add("FC_CP", ProgramSettings.FC_CP)
        Settings.Add("FC_TP", ProgramSettings.FC_TP)
        Settings.Add("FC_CW", ProgramSettings.FC_CW)
        Settings.Add("FC_NA", ProgramSettings.FC_NA)
        Settings.Add("FC_Sugar", ProgramSettings.FC_Sugar)
        Settings.Add("FC_StarchLike", ProgramSettings.FC_StarchLike)
        Settings.Add("FC_CHO", ProgramSettings.FC_CHO)
        Settings.Add("FC_Fat", ProgramSettings.FC_Fat)
        Settings.Add("FC_Ash", ProgramSettings.FC_Ash)
        Settings.Add("FC_ID_TP", ProgramSettings.FC_ID_TP)
        Settings.Add("FC_ID_BNA", ProgramSettings.FC_ID_BNA)
        Settings.Add("FC_ID_CW", ProgramSettings.FC_ID_CW)
        Settings.Add("FC_ID_CHO", ProgramSettings.FC_ID_CHO)
        Settings.Add("FC_ID_Fat", ProgramSettings.FC_ID_Fat)
        Settings.Add("FC_ID_Ash", ProgramSettings.FC_ID_Ash)
        Settings.Add("NFC_CP", ProgramSettings.NFC_CP)
        Settings.Add("NFC_TP", ProgramSettings.NFC_TP)
        Settings.Add("NFC_CW", ProgramSettings.NFC_CW)
        Settings.Add("NFC_NA", ProgramSettings.NFC_NA)
        Settings.Add("NFC_Sugar", ProgramSettings.NFC_Sugar)
        Settings.Add("NFC_StarchLike", ProgramSettings.NFC_StarchLike)
        Settings.Add("NFC_CHO", ProgramSettings.NFC_CHO)
        Settings.Add("NFC_Fat", ProgramSettings.NFC_Fat)
        Settings.Add("NFC_Ash", ProgramSettings.NFC_Ash)
        Settings.Add("NFC_ID_TP", ProgramSettings.NFC_ID_TP)
        Settings.Add("NFC_ID_BNA", ProgramSettings.NFC_ID_BNA)
        Settings.Add("NFC_ID_CW", ProgramSettings.NFC_ID_CW)
        Settings.Add("NFC_ID_CHO", ProgramSettings.NFC_ID_CHO)
        Settings.Add("NFC_ID_Fat", ProgramSettings.NFC_ID_Fat)
        Settings.Add("NFC_ID_Ash", ProgramSettings.NFC_ID_Ash)
        Settings.Add("ID_TP", ProgramSettings.ID_TP)
        Settings.Add("ID_BNA", ProgramSettings.ID_BNA)
        Settings.Add("ID_CW", ProgramSettings.ID_CW)
        Settings.Add("ID_CHO", ProgramSettings.ID_CHO)
        Settings.Add("ID_Fat", ProgramSettings.ID_Fat)
        Settings.Add("ID_Ash", ProgramSettings.ID_Ash)
        ' The ten amino-acid prefixes repeat in one fixed order, MET, LYS, ARG, THR, LEU, ILE,
        ' VAL, HIS, PHE, TRP, for each of eight groups: _CW, _NCW, _Avg, _Tissue, _Milk, _Maint,
        ' _Preg and _Lact. The order of these Adds does not matter to the Hashtable, but the order
        ' of the arguments in the constructor call does.
        Settings.Add("MET_CW", ProgramSettings.MET_CW)
        Settings.Add("LYS_CW", ProgramSettings.LYS_CW)
        Settings.Add("ARG_CW", ProgramSettings.ARG_CW)
        Settings.Add("THR_CW", ProgramSettings.THR_CW)
        Settings.Add("LEU_CW", ProgramSettings.LEU_CW)
        Settings.Add("ILE_CW", ProgramSettings.ILE_CW)
        Settings.Add("VAL_CW", ProgramSettings.VAL_CW)
        Settings.Add("HIS_CW", ProgramSettings.HIS_CW)
        Settings.Add("PHE_CW", ProgramSettings.PHE_CW)
        Settings.Add("TRP_CW", ProgramSettings.TRP_CW)
        Settings.Add("MET_NCW", ProgramSettings.MET_NCW)
        Settings.Add("LYS_NCW", ProgramSettings.LYS_NCW)
        Settings.Add("ARG_NCW", ProgramSettings.ARG_NCW)
        Settings.Add("THR_NCW", ProgramSettings.THR_NCW)
        Settings.Add("LEU_NCW", ProgramSettings.LEU_NCW)
        Settings.Add("ILE_NCW", ProgramSettings.ILE_NCW)
        Settings.Add("VAL_NCW", ProgramSettings.VAL_NCW)
        Settings.Add("HIS_NCW", ProgramSettings.HIS_NCW)
        Settings.Add("PHE_NCW", ProgramSettings.PHE_NCW)
        Settings.Add("TRP_NCW", ProgramSettings.TRP_NCW)
        Settings.Add("MET_Avg", ProgramSettings.MET_Avg)
        Settings.Add("LYS_Avg", ProgramSettings.LYS_Avg)
        Settings.Add("ARG_Avg", ProgramSettings.ARG_Avg)
        Settings.Add("THR_Avg", ProgramSettings.THR_Avg)
        Settings.Add("LEU_Avg", ProgramSettings.LEU_Avg)
        Settings.Add("ILE_Avg", ProgramSettings.ILE_Avg)
        Settings.Add("VAL_Avg", ProgramSettings.VAL_Avg)
        Settings.Add("HIS_Avg", ProgramSettings.HIS_Avg)
        Settings.Add("PHE_Avg", ProgramSettings.PHE_Avg)
        Settings.Add("TRP_Avg", ProgramSettings.TRP_Avg)
        Settings.Add("AA_Digest_CW", ProgramSettings.AA_Digest_CW)
        Settings.Add("AA_Digest_NCW", ProgramSettings.AA_Digest_NCW)
        Settings.Add("Coeff_Standing", ProgramSettings.Coeff_Standing)
        Settings.Add("Coeff_Position", ProgramSettings.Coeff_Position)
        Settings.Add("Coeff_Flat", ProgramSettings.Coeff_Flat)
        Settings.Add("Coeff_Slope", ProgramSettings.Coeff_Slope)
        Settings.Add("Bell_Preg_NE_to_ME", ProgramSettings.Bell_Preg_NE_to_ME)
        Settings.Add("Bell_Preg_NP_to_MP", ProgramSettings.Bell_Preg_NP_to_MP)
        Settings.Add("BeefNRC_Preg_NE_to_ME", ProgramSettings.BeefNRC_Preg_NE_to_ME)
        Settings.Add("BeefNRC_Preg_NP_to_MP", ProgramSettings.BeefNRC_Preg_NP_to_MP)
        Settings.Add("Week_of_Peak_Lact", ProgramSettings.Week_of_Peak_Lact)
        Settings.Add("Beef_Milk_Adj_24mo", ProgramSettings.Beef_Milk_Adj_24mo)
        Settings.Add("Beef_Milk_Adj_36mo", ProgramSettings.Beef_Milk_Adj_36mo)
        Settings.Add("NELact_to_MELact_Beef", ProgramSettings.NELact_to_MELact_Beef)
        Settings.Add("NPLact_to_MPLact_Dairy", ProgramSettings.NPLact_to_MPLact_Dairy)
        Settings.Add("NPLact_to_MPLact_Beef", ProgramSettings.NPLact_to_MPLact_Beef)
        Settings.Add("MET_Tissue", ProgramSettings.MET_Tissue)
        Settings.Add("LYS_Tissue", ProgramSettings.LYS_Tissue)
        Settings.Add("ARG_Tissue", ProgramSettings.ARG_Tissue)
        Settings.Add("THR_Tissue", ProgramSettings.THR_Tissue)
        Settings.Add("LEU_Tissue", ProgramSettings.LEU_Tissue)
        Settings.Add("ILE_Tissue", ProgramSettings.ILE_Tissue)
        Settings.Add("VAL_Tissue", ProgramSettings.VAL_Tissue)
        Settings.Add("HIS_Tissue", ProgramSettings.HIS_Tissue)
        Settings.Add("PHE_Tissue", ProgramSettings.PHE_Tissue)
        Settings.Add("TRP_Tissue", ProgramSettings.TRP_Tissue)
        Settings.Add("MET_Milk", ProgramSettings.MET_Milk)
        Settings.Add("LYS_Milk", ProgramSettings.LYS_Milk)
        Settings.Add("ARG_Milk", ProgramSettings.ARG_Milk)
        Settings.Add("THR_Milk", ProgramSettings.THR_Milk)
        Settings.Add("LEU_Milk", ProgramSettings.LEU_Milk)
        Settings.Add("ILE_Milk", ProgramSettings.ILE_Milk)
        Settings.Add("VAL_Milk", ProgramSettings.VAL_Milk)
        Settings.Add("HIS_Milk", ProgramSettings.HIS_Milk)
        Settings.Add("PHE_Milk", ProgramSettings.PHE_Milk)
        Settings.Add("TRP_Milk", ProgramSettings.TRP_Milk)
        Settings.Add("MET_Maint", ProgramSettings.MET_Maint)
        Settings.Add("LYS_Maint", ProgramSettings.LYS_Maint)
        Settings.Add("ARG_Maint", ProgramSettings.ARG_Maint)
        Settings.Add("THR_Maint", ProgramSettings.THR_Maint)
        Settings.Add("LEU_Maint", ProgramSettings.LEU_Maint)
        Settings.Add("ILE_Maint", ProgramSettings.ILE_Maint)
        Settings.Add("VAL_Maint", ProgramSettings.VAL_Maint)
        Settings.Add("HIS_Maint", ProgramSettings.HIS_Maint)
        Settings.Add("PHE_Maint", ProgramSettings.PHE_Maint)
        Settings.Add("TRP_Maint", ProgramSettings.TRP_Maint)
        Settings.Add("MET_Preg", ProgramSettings.MET_Preg)
        Settings.Add("LYS_Preg", ProgramSettings.LYS_Preg)
        Settings.Add("ARG_Preg", ProgramSettings.ARG_Preg)
        Settings.Add("THR_Preg", ProgramSettings.THR_Preg)
        Settings.Add("LEU_Preg", ProgramSettings.LEU_Preg)
        Settings.Add("ILE_Preg", ProgramSettings.ILE_Preg)
        Settings.Add("VAL_Preg", ProgramSettings.VAL_Preg)
        Settings.Add("HIS_Preg", ProgramSettings.HIS_Preg)
        Settings.Add("PHE_Preg", ProgramSettings.PHE_Preg)
        Settings.Add("TRP_Preg", ProgramSettings.TRP_Preg)
        Settings.Add("MET_Lact", ProgramSettings.MET_Lact)
        Settings.Add("LYS_Lact", ProgramSettings.LYS_Lact)
        Settings.Add("ARG_Lact", ProgramSettings.ARG_Lact)
        Settings.Add("THR_Lact", ProgramSettings.THR_Lact)
        Settings.Add("LEU_Lact", ProgramSettings.LEU_Lact)
        Settings.Add("ILE_Lact", ProgramSettings.ILE_Lact)
        Settings.Add("VAL_Lact", ProgramSettings.VAL_Lact)
        Settings.Add("HIS_Lact", ProgramSettings.HIS_Lact)
        Settings.Add("PHE_Lact", ProgramSettings.PHE_Lact)
        Settings.Add("TRP_Lact", ProgramSettings.TRP_Lact)

        ' Lactation targets are kept separately for beef and dairy, four of each for the first,
        ' second, third and later lactations, which gives eight keys.
        Settings.Add("Target_1st_Lact_Beef", ProgramSettings.Target_1st_Lact_Beef)
        Settings.Add("Target_2nd_Lact_Beef", ProgramSettings.Target_2nd_Lact_Beef)
        Settings.Add("Target_3rd_Lact_Beef", ProgramSettings.Target_3rd_Lact_Beef)
        Settings.Add("Target_gt3rd_Lact_Beef", ProgramSettings.Target_gt3rd_Lact_Beef)

        Settings.Add("Target_1st_Lact_Dairy", ProgramSettings.Target_1st_Lact_Dairy)
        Settings.Add("Target_2nd_Lact_Dairy", ProgramSettings.Target_2nd_Lact_Dairy)
        Settings.Add("Target_3rd_Lact_Dairy", ProgramSettings.Target_3rd_Lact_Dairy)
        Settings.Add("Target_gt3rd_Lact_Dairy", ProgramSettings.Target_gt3rd_Lact_Dairy)

        Settings.Add("Maint_NP_to_MP", ProgramSettings.Maint_NP_to_MP)

        ' The FtCHO_, RumenFA_ and Rumen_FFA_Digest_ groups are keyed by chain labels such as
        ' C16_0. They are passed to the constructor in the same order they are added here.
        Settings.Add("FtCHO_C16_0", ProgramSettings.FtCHO_C16_0)
        Settings.Add("FtCHO_C16_1", ProgramSettings.FtCHO_C16_1)
        Settings.Add("FtCHO_C18_0", ProgramSettings.FtCHO_C18_0)
        Settings.Add("FtCHO_C_Other", ProgramSettings.FtCHO_C_Other)

        Settings.Add("RumenFA_C16_0", ProgramSettings.RumenFA_C16_0)
        Settings.Add("RumenFA_C16_1", ProgramSettings.RumenFA_C16_1)
        Settings.Add("RumenFA_C18_0", ProgramSettings.RumenFA_C18_0)
        Settings.Add("RumenFA_C_Other", ProgramSettings.RumenFA_C_Other)

        Settings.Add("Rumen_FFA_Digest_C12", ProgramSettings.Rumen_FFA_Digest_C12)
        Settings.Add("Rumen_FFA_Digest_C14", ProgramSettings.Rumen_FFA_Digest_C14)
        Settings.Add("Rumen_FFA_Digest_C16_0", ProgramSettings.Rumen_FFA_Digest_C16_0)
        Settings.Add("Rumen_FFA_Digest_C16_1", ProgramSettings.Rumen_FFA_Digest_C16_1)
        Settings.Add("Rumen_FFA_Digest_C18_0", ProgramSettings.Rumen_FFA_Digest_C18_0)
        Settings.Add("Rumen_FFA_Digest_C18_1_Trans", ProgramSettings.Rumen_FFA_Digest_C18_1_Trans)
        Settings.Add("Rumen_FFA_Digest_C18_1_Cis", ProgramSettings.Rumen_FFA_Digest_C18_1_Cis)
        Settings.Add("Rumen_FFA_Digest_C18_2", ProgramSettings.Rumen_FFA_Digest_C18_2)
        Settings.Add("Rumen_FFA_Digest_C18_3", ProgramSettings.Rumen_FFA_Digest_C18_3)
        Settings.Add("Rumen_FFA_Digest_C_Other", ProgramSettings.Rumen_FFA_Digest_C_Other)
        Settings.Add("Rumen_kd_Glycerol", ProgramSettings.Rumen_kd_Glycerol)
        Settings.Add("Rumen_kd_Pigment", ProgramSettings.Rumen_kd_Pigment)
        Settings.Add("ID_Glycerol", ProgramSettings.ID_Glycerol)
        Settings.Add("ID_Pigment", ProgramSettings.ID_Pigment)

        'Leave these alone for now
        Settings.Add("Kb161_A", ProgramSettings.Kb161_A)
        ' The Kb constants come as A and B pairs for five labels, ten keys in all.
        Settings.Add("Kb161_B", ProgramSettings.Kb161_B)
        Settings.Add("Kb181_Trans_A", ProgramSettings.Kb181_Trans_A)
        Settings.Add("Kb181_Trans_B", ProgramSettings.Kb181_Trans_B)
        Settings.Add("Kb181_Cis_A", ProgramSettings.Kb181_Cis_A)
        Settings.Add("Kb181_Cis_B", ProgramSettings.Kb181_Cis_B)
        Settings.Add("Kb182_A", ProgramSettings.Kb182_A)
        Settings.Add("Kb182_B", ProgramSettings.Kb182_B)
        Settings.Add("Kb183_A", ProgramSettings.Kb183_A)
        Settings.Add("Kb183_B", ProgramSettings.Kb183_B)

        ' Breed figures are fetched with ProgramSettings.Item, using the breed name stored in
        ' Settings as the key, so Breed_1 must name an entry there. Each of the nine properties is
        ' fetched with its own Item call.
        Settings.Add("Breed_1_Table_NEm", ProgramSettings.Item(Settings("Breed_1")).NEm)
        Settings.Add("Breed_1_Table_BirthWt", ProgramSettings.Item(Settings("Breed_1")).BirthWt)
        Settings.Add("Breed_1_Table_PeakMilk", ProgramSettings.Item(Settings("Breed_1")).PeakMilk)
        Settings.Add("Breed_1_Table_MilkFat", ProgramSettings.Item(Settings("Breed_1")).MilkFat)
        Settings.Add("Breed_1_Table_MilkProtein", ProgramSettings.Item(Settings("Breed_1")).MilkProtein)
        Settings.Add("Breed_1_Table_Target_1st_Breeding", ProgramSettings.Item(Settings("Breed_1")).Target_1st_Breeding) ' no converstion for this since it is now stored as BCS 
        Settings.Add("Breed_1_Table_HideThickness", ProgramSettings.Item(Settings("Breed_1")).HideThickness)
        Settings.Add("Breed_1_Table_z", ProgramSettings.Item(Settings("Breed_1")).z)
        Settings.Add("Breed_1_Table_r", ProgramSettings.Item(Settings("Breed_1")).r)

        ' A "-" in Breed_2 means there is no second breed, and the Breed_2 table keys get
        ' Breed_1's figures instead. For example, Breed_1 set to a breed and Breed_2 set to "-"
        ' give identical Breed_1_Table_ and Breed_2_Table_ values.
        If CStr(Settings("Breed_2")) = "-" Then
            Settings.Add("Breed_2_Table_NEm", ProgramSettings.Item(Settings("Breed_1")).NEm)
            Settings.Add("Breed_2_Table_BirthWt", ProgramSettings.Item(Settings("Breed_1")).BirthWt)
            Settings.Add("Breed_2_Table_PeakMilk", ProgramSettings.Item(Settings("Breed_1")).PeakMilk)
            Settings.Add("Breed_2_Table_MilkFat", ProgramSettings.Item(Settings("Breed_1")).MilkFat)
            Settings.Add("Breed_2_Table_MilkProtein", ProgramSettings.Item(Settings("Breed_1")).MilkProtein)
            Settings.Add("Breed_2_Table_Target_1st_Breeding", ProgramSettings.Item(Settings("Breed_1")).Target_1st_Breeding) ' no converstion for this since it is now stored as BCS 
            Settings.Add("Breed_2_Table_HideThickness", ProgramSettings.Item(Settings("Breed_1")).HideThickness)
            Settings.Add("Breed_2_Table_z", ProgramSettings.Item(Settings("Breed_1")).z)
            Settings.Add("Breed_2_Table_r", ProgramSettings.Item(Settings("Breed_1")).r)
        Else
            Settings.Add("Breed_2_Table_NEm", ProgramSettings.Item(Settings("Breed_2")).NEm)
            Settings.Add("Breed_2_Table_BirthWt", ProgramSettings.Item(Settings("Breed_2")).BirthWt)
            Settings.Add("Breed_2_Table_PeakMilk", ProgramSettings.Item(Settings("Breed_2")).PeakMilk)
            Settings.Add("Breed_2_Table_MilkFat", ProgramSettings.Item(Settings("Breed_2")).MilkFat)
            Settings.Add("Breed_2_Table_MilkProtein", ProgramSettings.Item(Settings("Breed_2")).MilkProtein)
            Settings.Add("Breed_2_Table_Target_1st_Breeding", ProgramSettings.Item(Settings("Breed_2")).Target_1st_Breeding) ' no converstion for this since it is now stored as BCS 
            Settings.Add("Breed_2_Table_HideThickness", ProgramSettings.Item(Settings("Breed_2")).HideThickness)
            Settings.Add("Breed_2_Table_z", ProgramSettings.Item(Settings("Breed_2")).z)
            Settings.Add("Breed_2_Table_r", ProgramSettings.Item(Settings("Breed_2")).r)
        End If

        ' Breed_3 follows the same rule, but falls back to Breed_1, not Breed_2, when it holds
        ' "-". An animal with Breed_2 set and Breed_3 as "-" therefore gets Breed_1's figures in
        ' the third slot.
        If CStr(Settings("Breed_3")) = "-" Then
            Settings.Add("Breed_3_Table_NEm", ProgramSettings.Item(Settings("Breed_1")).NEm)
            Settings.Add("Breed_3_Table_BirthWt", ProgramSettings.Item(Settings("Breed_1")).BirthWt)
            Settings.Add("Breed_3_Table_PeakMilk", ProgramSettings.Item(Settings("Breed_1")).PeakMilk)
            Settings.Add("Breed_3_Table_MilkFat", ProgramSettings.Item(Settings("Breed_1")).MilkFat)
            Settings.Add("Breed_3_Table_MilkProtein", ProgramSettings.Item(Settings("Breed_1")).MilkProtein)
            Settings.Add("Breed_3_Table_Target_1st_Breeding", ProgramSettings.Item(Settings("Breed_1")).Target_1st_Breeding) ' no converstion for this since it is now stored as BCS 
            Settings.Add("Breed_3_Table_HideThickness", ProgramSettings.Item(Settings("Breed_1")).HideThickness)
            Settings.Add("Breed_3_Table_z", ProgramSettings.Item(Settings("Breed_1")).z)
            Settings.Add("Breed_3_Table_r", ProgramSettings.Item(Settings("Breed_1")).r)
        Else
            Settings.Add("Breed_3_Table_NEm", ProgramSettings.Item(Settings("Breed_3")).NEm)
            Settings.Add("Breed_3_Table_BirthWt", ProgramSettings.Item(Settings("Breed_3")).BirthWt)
            Settings.Add("Breed_3_Table_PeakMilk", ProgramSettings.Item(Settings("Breed_3")).PeakMilk)
            Settings.Add("Breed_3_Table_MilkFat", ProgramSettings.Item(Settings("Breed_3")).MilkFat)
            Settings.Add("Breed_3_Table_MilkProtein", ProgramSettings.Item(Settings("Breed_3")).MilkProtein)
            Settings.Add("Breed_3_Table_Target_1st_Breeding", ProgramSettings.Item(Settings("Breed_3")).Target_1st_Breeding) ' no converstion for this since it is now stored as BCS 
            Settings.Add("Breed_3_Table_HideThickness", ProgramSettings.Item(Settings("Breed_3")).HideThickness)
            Settings.Add("Breed_3_Table_z", ProgramSettings.Item(Settings("Breed_3")).z)
            Settings.Add("Breed_3_Table_r", ProgramSettings.Item(Settings("Breed_3")).r)
        End If

        ' Supplement feeds for this animal are collected into a list that is passed to the
        ' constructor. The list stays empty when the query returns no usable rows.
        Dim Farm_AA_Supp_Feeds As New List(Of JALNENEX.Cattle_Class_Library.clsAA_Supp_Fd)
        Dim FeedName As String
        Dim Source As String
        Dim SourceID As String
        Dim Mill_ID As String

        ' The placeholders here run CattleName then LocationName, the reverse of the other
        ' queries, and the parameters below are added in that same order, as positional binding
        ' requires.
        SQLString = "SELECT * FROM Cattle_AA_Supp_Feeds WHERE CattleName = ? AND LocationName = ?"
        cmdd = New OleDb.OleDbCommand(SQLString, Sim_CN)
        cmdd.Parameters.AddWithValue("@CattleName", If(CattleName, ""))
        cmdd.Parameters.AddWithValue("@LocationName", If(LocationName, ""))
        Try
            Dbd = cmdd.ExecuteReader
        Catch ex As Exception
            ' The ration output, optimizer constraint and optimizer settings queries below also
            ' abort the load, after showing a message box.
            Throw New ApplicationException(mod_RegionalSettingsCode.RM.GetString("Load Farm Error (FarmFeeds)") & ":  " & ex.Message)
        End Try

        ' HasRows skips the loop for an empty result. The reader is still closed after the If, so
        ' both paths release it.
        If Dbd.HasRows = True Then
            ' These locals are reset before the loop and overwritten on each row. The optimizer
            ' constraint loop reuses them later.
            FeedName = ""
            Source = ""
            SourceID = ""
            Mill_ID = ""

            While Dbd.Read()
                FeedName = DBItem(Dbd.Item("FeedName"))
                Source = DBItem(Dbd.Item("Source"))
                SourceID = DBItem(Dbd.Item("SourceID"))
                Mill_ID = DBItem(Dbd.Item("Mill_ID"))

                ' A row becomes a supplement feed only when all four identity fields are non-empty
                ' after DBItem; partial rows are dropped without raising. VB's And evaluates all
                ' four comparisons, which is harmless here because each one is a plain String
                ' compare.
                If FeedName <> "" And Source <> "" And SourceID <> "" And Mill_ID <> "" Then
                    Dim SuppFeed As New JALNENEX.Cattle_Class_Library.clsAA_Supp_Fd(FeedName, Source, SourceID, Mill_ID)
                    Farm_AA_Supp_Feeds.Add(SuppFeed)
                End If
            End While
        End If
        Dbd.Close()
        cmdd.Dispose()
        Dbd = Nothing

        ' Ration_Outputs is built from the stored rows. Default_Ration_Outputs is created lazily,
        ' at most once, and shared by the -999 repair and the count check.
        ' New_Default_Ration_Outputs records whether the repair changed any row.
        Dim Ration_Outputs As New List(Of JALNENEX.Cattle_Class_Library.RationOutput)
        Dim Default_Ration_Outputs As List(Of JALNENEX.Cattle_Class_Library.RationOutput) = Nothing
        Dim New_Default_Ration_Outputs As Boolean = False

        SQLString = "SELECT * FROM RecipeOutputs WHERE LocationName = ? AND CattleName = ?"
        cmdd = New OleDb.OleDbCommand(SQLString, Sim_CN)
        cmdd.Parameters.AddWithValue("@LocationName", If(LocationName, ""))
        cmdd.Parameters.AddWithValue("@CattleName", If(CattleName, ""))
        ' Unlike the supplement query, a failure here is shown in a message box and then rethrown
        ' with a bare Throw, which keeps the original exception and its stack trace.
        Try
            Dbd = cmdd.ExecuteReader
        Catch ex As Exception
            MsgBox(mod_RegionalSettingsCode.RM.GetString("Error:") & "  " & ex.Message)
            Throw
        End Try
        If Dbd.HasRows() = True Then
            Dim Output As String
            Dim SafeMinVal As Single
            Dim MinVal As Single
            Dim MaxVal As Single
            Dim SafeMaxVal As Single
            Dim InOptimizer As Boolean
            Dim Visible As Boolean
            Dim MinColor As Integer
            Dim MaxColor As Integer
            Dim Warning As Boolean

            ' OutputName, the four bounds, InOptimizer and Visible are converted without a guard,
            ' so a NULL in any of them throws out of this function. MinColor, MaxColor and Warning
            ' are optional and fall back to 0, 0 and False.
            While Dbd.Read
                Output = Dbd.Item("OutputName")
                SafeMinVal = Dbd.Item("SafeMinVal")
                MinVal = Dbd.Item("MinVal")
                MaxVal = Dbd.Item("MaxVal")
                SafeMaxVal = Dbd.Item("SafeMaxVal")
                InOptimizer = Dbd.Item("InOptimizer")
                Visible = Dbd.Item("Visible")
                ' Each of these three reads has its own Try, so a failure on one does not reset
                ' the others. For example, a row with a MaxColor value but a NULL MinColor keeps
                ' its MaxColor and gets MinColor 0.
                Try
                    MinColor = Dbd.Item("MinColor")
                Catch ex As Exception
                    MinColor = 0
                End Try
                Try
                    MaxColor = Dbd.Item("MaxColor")
                Catch ex As Exception
                    MaxColor = 0
                End Try
                Try
                    Warning = Dbd.Item("Warning")
                Catch ex As Exception
                    Warning = False
                End Try

                ' Only SafeMinVal is tested. When it holds -999, all four bounds of the row are
                ' replaced together from the default entry with the same Output name.
                If SafeMinVal = -999 Then ' old value that shouldn't be saved in proper farm
                    If IsNothing(Default_Ration_Outputs) Then
                        Default_Ration_Outputs = mod_RationOuputFunctions.Create_Default_Ration_Outputs()
                    End If
                    ' A linear scan finds the default entry by name. If the name is not among the
                    ' defaults, or the default also holds -999, the row keeps its stored bounds,
                    ' including the -999, and this row does not trigger a save.
                    For Num = 0 To Default_Ration_Outputs.Count - 1
                        If Default_Ration_Outputs(Num).Output = Output Then
                            If Default_Ration_Outputs(Num).SafeMinVal <> -999 Then ' grab default output and settings to save to farm
                                SafeMinVal = Default_Ration_Outputs(Num).SafeMinVal
                                MinVal = Default_Ration_Outputs(Num).MinVal
                                MaxVal = Default_Ration_Outputs(Num).MaxVal
                                SafeMaxVal = Default_Ration_Outputs(Num).SafeMaxVal
                                ' The flag is set for each replaced row but acted on only once,
                                ' after all rows are read, by a single save of the whole list.
                                New_Default_Ration_Outputs = True
                                Exit For
                            End If
                        End If
                    Next
                End If

                ' InOptimizer is stored as InOpt. Colors and Warning keep their read or fallback
                ' values and are never taken from the defaults, even when the bounds are.
                Dim RO As New JALNENEX.Cattle_Class_Library.RationOutput

                RO.Output = Output
                RO.SafeMinVal = SafeMinVal
                RO.MinVal = MinVal
                RO.MaxVal = MaxVal
                RO.SafeMaxVal = SafeMaxVal
                RO.InOpt = InOptimizer
                RO.Visible = Visible
                RO.MinColor = MinColor
                RO.MaxColor = MaxColor
                RO.Warning = Warning

                Ration_Outputs.Add(RO)
            End While
        End If
        Dbd.Close()
        cmdd.Dispose()

        ' The whole repaired list is passed to FarmDB_Set_Ration_Outputs, not just the changed
        ' rows. At this point it still holds only the outputs stored for this animal, because the
        ' count check below has not yet added or removed any.
        If New_Default_Ration_Outputs = True Then
            FarmDB_Set_Ration_Outputs(LocationName, CattleName, Ration_Outputs)
        End If

        ' A stored list whose size differs from 345 is reconciled by name against the defaults. A
        ' list of exactly 345 entries is left as read, even if its names do not match the defaults
        ' one for one.
        If Ration_Outputs.Count <> 345 Then
            If IsNothing(Default_Ration_Outputs) Then
                Default_Ration_Outputs = mod_RationOuputFunctions.Create_Default_Ration_Outputs()
            End If
            ' First pass: each default whose Output name is missing from the list is appended with
            ' its default settings. With 345 defaults and a stored list of 340 valid names, five
            ' entries are appended.
            For i = 0 To Default_Ration_Outputs.Count - 1
                Dim drDef_RO As JALNENEX.Cattle_Class_Library.RationOutput = Default_Ration_Outputs.Item(i)
                Dim FoundFT As Boolean = False
                For j = 0 To Ration_Outputs.Count - 1
                    If Ration_Outputs.Item(j).Output = drDef_RO.Output Then
                        FoundFT = True
                        Exit For
                    End If
                Next
                If FoundFT = False Then
                    Ration_Outputs.Add(drDef_RO)
                End If
            Next
            ' The second pass walks backward because RemoveAt shifts later items down, and going
            ' from the end keeps the indices still to be visited valid. For example, with [A, X,
            ' B] and X not a default: index 2 keeps B, index 1 removes X, index 0 keeps A, leaving
            ' [A, B].
            For i = Ration_Outputs.Count - 1 To 0 Step -1
                Dim FoundFT As Boolean = False
                For j = 0 To Default_Ration_Outputs.Count - 1
                    Dim drDef_RO As JALNENEX.Cattle_Class_Library.RationOutput = Default_Ration_Outputs.Item(j)
                    If drDef_RO.Output = Ration_Outputs.Item(i).Output Then
                        FoundFT = True
                        Exit For
                    End If
                Next
                If FoundFT = False Then
                    Ration_Outputs.RemoveAt(i)
                End If
            Next
            ' The reconciled list is saved, which can be a second save after the -999 repair. Each
            ' pass compares names pairwise, so with 345 entries on both sides a pass makes up to
            ' 345 x 345 = 119,025 comparisons.
            FarmDB_Set_Ration_Outputs(LocationName, CattleName, Ration_Outputs)
        End If

        '*******************
        ' Optimizer Constraints
        Dim Opt_Feed_Constraint As JALNENEX.Cattle_Class_Library.OptimizerFeedConstraint
        ' Constraints are keyed by the FeedID string that GetFeedID returns. Opt_FeedID_List
        ' tracks the same IDs and is checked before each Add.
        Dim Opt_Feed_Constraints As New Hashtable
        Dim Opt_FeedID_List As New List(Of String)

        SQLString = "SELECT * FROM OptimizerFeedConstraints WHERE LocationName = ? AND CattleName = ?"
        Dim OptFeedID As String

        cmdd = New OleDb.OleDbCommand(SQLString, Sim_CN)
        cmdd.Parameters.AddWithValue("@LocationName", If(LocationName, ""))
        cmdd.Parameters.AddWithValue("@CattleName", If(CattleName, ""))
        Try
            Dbd = cmdd.ExecuteReader
        Catch ex As Exception
            MsgBox(mod_RegionalSettingsCode.RM.GetString("Error:") & "  " & ex.Message)
            Throw
        End Try
        If Dbd.HasRows() = True Then

            While Dbd.Read
                ' These columns are assigned without DBItem, so a NULL in FeedName, Source,
                ' SourceID or Mill_ID fails the String conversion and ends the load. Rows here are
                ' not filtered the way the supplement feed rows are.
                FeedName = Dbd.Item("FeedName")
                Source = Dbd.Item("Source")
                SourceID = Dbd.Item("SourceID")
                Mill_ID = Dbd.Item("Mill_ID")

                Dim Selected As Boolean = Dbd.Item("Selected")
                Dim Cost As Single = Dbd.Item("Cost")
                Dim MinVal As Single = Dbd.Item("MinVal")
                Dim MaxVal As Single = Dbd.Item("MaxVal")

                '***
                Opt_Feed_Constraint = New JALNENEX.Cattle_Class_Library.OptimizerFeedConstraint()
                ' The four identity fields are combined by GetFeedID into one key. The recipe
                ' check below looks up Recipe.FeedID values in the same table, so both must
                ' produce matching strings for a feed to be found.
                Opt_Feed_Constraint.FeedID = GetFeedID(FeedName, Source, SourceID, Mill_ID)
                Opt_Feed_Constraint.Selected = Selected
                Opt_Feed_Constraint.Cost = Cost
                Opt_Feed_Constraint.MinVal = MinVal
                Opt_Feed_Constraint.MaxVal = MaxVal

                ' When two rows give the same FeedID, the first one read is kept and later ones
                ' are skipped, so Hashtable.Add never sees a repeated key.
                If Not Opt_FeedID_List.Contains(Opt_Feed_Constraint.FeedID) Then
                    Opt_FeedID_List.Add(Opt_Feed_Constraint.FeedID)
                    Opt_Feed_Constraints.Add(Opt_Feed_Constraint.FeedID, Opt_Feed_Constraint)
                End If
            End While
        End If
        Dbd.Close()
        cmdd.Dispose()

        ' Every feed in the recipe ends up with a constraint entry; constraints for feeds outside
        ' the recipe are kept as loaded. A recipe that lists the same feed twice gets only one
        ' default, because on the second occurrence ContainsKey finds the key added the first
        ' time.
        If Not IsNothing(Recipe) Then
            If Recipe.Feeds.Count > 0 Then
                For Num = 0 To Recipe.Feeds.Count - 1
                    OptFeedID = Recipe.FeedID(Num)
                    If Not Opt_Feed_Constraints.ContainsKey(OptFeedID) Then
                        ' The last argument, 0, is passed as given to
                        ' Create_Default_Opt_Feed_Constraint. Selected is then forced to False, so
                        ' the constraint is saved unselected whatever the default held.
                        Dim Opt_FC As JALNENEX.Cattle_Class_Library.OptimizerFeedConstraint = Create_Default_Opt_Feed_Constraint(LocationName, CattleName, OptFeedID, 0)
                        Opt_FC.Selected = False
                        FarmDB_Set_Optimizer_Feed_Constraint(LocationName, CattleName, Opt_FC)

                        ' Adding to the table after the save keeps the in-memory table in step
                        ' with what was passed to FarmDB_Set_Optimizer_Feed_Constraint.
                        ' Opt_FeedID_List is not updated here, and nothing later reads it.
                        Opt_Feed_Constraints.Add(OptFeedID, Opt_FC)
                    End If
                Next
            End If
        End If
        ' End Optimizer Constraints
        '*******************

        Dim Optimizer_Settings As New JALNENEX.Cattle_Class_Library.OptimizerSettings()
        ' Optimizer_Settings starts from its constructor's values and is overwritten field by
        ' field from the stored row.
        SQLString = "SELECT * FROM OptimizerSettings WHERE LocationName = ? AND CattleName = ?"
        cmdd = New OleDb.OleDbCommand(SQLString, Sim_CN)
        cmdd.Parameters.AddWithValue("@LocationName", If(LocationName, ""))
        cmdd.Parameters.AddWithValue("@CattleName", If(CattleName, ""))
        Try
            Dbd = cmdd.ExecuteReader
        Catch ex As Exception
            MsgBox(mod_RegionalSettingsCode.RM.GetString("Error:") & "  " & ex.Message)
            Throw
        End Try

        If Dbd.HasRows() = True Then

            ' If several rows match, each one overwrites the previous and the last row read wins.
            ' With no rows, the constructor's values are passed on unchanged.
            While Dbd.Read
                Optimizer_Settings.OptType = Dbd.Item("OptType")
                Optimizer_Settings.SearchType = Dbd.Item("SearchType")
                Optimizer_Settings.NumSolutions = Dbd.Item("NumSolutions")
                Optimizer_Settings.PenaltyFunction = Dbd.Item("PenaltyFunction")
                Optimizer_Settings.PopulationSize = Dbd.Item("PopulationSize")
                Optimizer_Settings.MutationRate = Dbd.Item("MutationRate")
                Optimizer_Settings.PenaltyFunctionC1 = Dbd.Item("PenaltyFunctionC1")
                Optimizer_Settings.PenaltyFunctionC2 = Dbd.Item("PenaltyFunctionC2")
                Optimizer_Settings.ResultsInDM = Dbd.Item("ResultsInDM")
            End While
        End If
        Dbd.Close()
        cmdd.Dispose()

        Dim DMFed As Single = 0 ' to keep track of the db column tht has not been used for years.
        Try
            ' A TotalDMFed value of Nothing gives 0. Any other value is converted implicitly to
            ' Single, and a value that cannot convert is rethrown as an ApplicationException with
            ' a localized prefix.
            If Settings("TotalDMFed") IsNot Nothing Then
                DMFed = Settings("TotalDMFed")
            Else
                DMFed = 0
            End If
        Catch ex As Exception
            Throw New ApplicationException(mod_RegionalSettingsCode.RM.GetString("Error:") & "  " & ex.Message)
        End Try

        Dim cWaterSource_Sample As JALNENEX.Cattle_Class_Library.clsWaterSource_Sample
        Try
            ' The water sample is optional. If the WaterSource key does not resolve in
            ' Farm.WaterSources, or the latest sample cannot be obtained or wrapped, the
            ' constructor receives Nothing and the load continues.
            cWaterSource_Sample = New JALNENEX.Cattle_Class_Library.clsWaterSource_Sample(Farm.WaterSources(Settings("WaterSource")).Get_Latest_Sample())
        Catch ex As Exception
            cWaterSource_Sample = Nothing
        End Try

        ' Any failure in the constructor is rethrown below, so this function either returns a
        ' constructed object or throws.
        Dim C As JALNENEX.Cattle_Class_Library.clsCattle = Nothing
        Try

            ' Arguments are positional and must follow the clsCattle constructor's parameter
            ' order, which in places differs from the order the keys were added, such as
            ' PeriodInFBW before PeriodOutSBW and Use_Bact_Ash_Adjust before Use_Avg_Bact_AA_Comp.
            ' With Option Strict Off, each Object from the Hashtable is converted at run time, so
            ' a misplaced argument of a compatible type compiles and runs without error. Values
            ' from My.Settings, Misc_Cattle_Settings and the collections built above are passed in
            ' directly.
            C = New JALNENEX.Cattle_Class_Library.clsCattle(Settings("CattleName"), Settings("LocationName"), Settings("SolutionLevel"), _
                                                        Settings("LocationType"), Settings("FarmType"), Settings("NumAnimals"), _
                                                        Settings("DaysInCycle"), Settings("AnimalType"), Settings("Meat_Breed"), _
                                                        Settings("Age"), Settings("DaysPreg"), Settings("DaysSinceCalving"), _
                                                        Settings("CalvingInterval"), Settings("CBW"), Settings("AOFC"), _
                                                        Settings("MilkProduction"), Settings("MilkFat"), Settings("MilkProtein"), _
                                                        Settings("MilkLactose"), Settings("IOFC_Calculation"), Settings("Actual_MilkProduction"), _
                                                        Settings("Actual_MilkFat"), Settings("Actual_MilkProtein"), Settings("Actual_MilkLactose"), _
                                                        Settings("RelativeMilkProd"), Settings("BCS9"), Settings("BCS5"), Settings("Target_BCS9"), _
                                                        Settings("Target_BCS5"), Settings("DaysToReachTargetBCS"), Settings("BreedType"), Settings("BreedingSystem"), _
                                                        Settings("Breed_1"), Settings("Breed_2"), Settings("Breed_3"), Settings("Additive"), _
                                                        Settings("HairDepth"), Settings("CoatCondition"), Settings("Panting"), Settings("Temp"), _
                                                        Settings("Prev_Temp"), Settings("RH"), Settings("Prev_RH"), Settings("Wind"), Settings("Prev_Wind"), _
                                                        Settings("HrsInSun"), Settings("Prev_HrsInSun"), Settings("StormExposure"), Settings("MinNightTemp"), _
                                                        Settings("HrsStanding"), Settings("NumPositionChanges"), Settings("FlatDistance"), Settings("SlopedDistance"), _
                                                        Settings("MudDepth"), Settings("Rainfall"), Settings("CleanWool"), Settings("Scale_Weight"), Settings("HowToComputeGain"), _
                                                        Settings("MeanSBW"), Settings("MeanFBW"), Settings("MatureSBW"), Settings("MatureFBW"), _
                                                        Settings("PeriodDate_Start"), Settings("PeriodDate_End"), Settings("PeriodInSBW"), Settings("PeriodInFBW"), _
                                                        Settings("PeriodOutSBW"), Settings("PeriodOutFBW"), Settings("FinalSBW"), Settings("FinalFBW"), _
                                                        Settings("DaysInPeriod"), Settings("ADG"), Settings("FinalBodyFat"), cWaterSource_Sample, _
                                                        Settings("Use_WaterSource"), Settings("FeedingSheetNotes"), Settings("Notes"), Settings("FeedingSheet_By"), _
                                                        Settings("FeedingSheet_Amount"), Settings("FeedingSheet_perIntake"), Settings("FeedingSheet_Increment"), _
                                                        Settings("FeedingSheet_NumIncrements"), Settings("FeedingSheet_ForageRounding"), _
                                                        Settings("FeedingSheet_ConcentrateRounding"), Settings("FeedingSheet_MineralRounding"), _
                                                        Settings("FeedingSheet_CompositeRounding"), Settings("FeedingSheet_Font_Name"), CSng(Settings("FeedingSheet_Font_Size")), _
                                                        Settings("FeedSheetNotes_IncludeInReport"), Settings("Print_Feeding_Sheet_In_Spanish"), _
                                                        Settings("Use_Fat_Model"), Settings("Use_Version_5_Peptide_Model"), _
                                                        Settings("PsgRateEquation"), _
                                                        Settings("Use_Bact_Ash_Adjust"), Settings("Use_Avg_Bact_AA_Comp"), Settings("Use_Pitt_CHO_B3_kd_Adj"), _
                                                        Settings("km_FC"), Settings("km_NFC"), Settings("Yld_FC"), Settings("Yld_NFC"), Settings("N_Tissue_Constant"), _
                                                        Settings("N_Milk_Constant"), Settings("N_Feed_Constant"), Settings("N_Micro_Constant"), _
                                                        Settings("Protein_B3_kd"), _
                                                        Settings("Feed_ID_Ash"), Settings("Fat_TDN_Constant"), Settings("DE_Constant"), Settings("ME_Lact_NonDairy_Constant"), _
                                                        Settings("ME_Lact_Dairy_Constant"), Settings("NE_Lact_Constant"), Settings("FC_CP"), Settings("FC_TP"), _
                                                        Settings("FC_CW"), Settings("FC_NA"), Settings("FC_Sugar"), Settings("FC_StarchLike"), Settings("FC_CHO"), _
                                                        Settings("FC_Fat"), Settings("FC_Ash"), _
                                                        Settings("FC_ID_TP"), Settings("FC_ID_BNA"), Settings("FC_ID_CW"), Settings("FC_ID_CHO"), Settings("FC_ID_Fat"), Settings("FC_ID_Ash"), _
                                                        Settings("NFC_CP"), Settings("NFC_TP"), Settings("NFC_CW"), Settings("NFC_NA"), Settings("NFC_Sugar"), _
                                                        Settings("NFC_StarchLike"), Settings("NFC_CHO"), Settings("NFC_Fat"), Settings("NFC_Ash"), _
                                                        Settings("NFC_ID_TP"), Settings("NFC_ID_BNA"), Settings("NFC_ID_CW"), Settings("NFC_ID_CHO"), Settings("NFC_ID_Fat"), Settings("NFC_ID_Ash"), _
                                                        Settings("ID_TP"), Settings("ID_BNA"), Settings("ID_CW"), Settings("ID_CHO"), Settings("ID_Fat"), Settings("ID_Ash"), _
                                                        Settings("MET_CW"), Settings("LYS_CW"), Settings("ARG_CW"), Settings("THR_CW"), Settings("LEU_CW"), Settings("ILE_CW"), Settings("VAL_CW"), _
                                                        Settings("HIS_CW"), Settings("PHE_CW"), Settings("TRP_CW"), _
                                                        Settings("MET_NCW"), Settings("LYS_NCW"), Settings("ARG_NCW"), Settings("THR_NCW"), Settings("LEU_NCW"), _
                                                        Settings("ILE_NCW"), Settings("VAL_NCW"), Settings("HIS_NCW"), Settings("PHE_NCW"), Settings("TRP_NCW"), _
                                                        Settings("MET_Avg"), Settings("LYS_Avg"), Settings("ARG_Avg"), Settings("THR_Avg"), Settings("LEU_Avg"), _
                                                        Settings("ILE_Avg"), Settings("VAL_Avg"), Settings("HIS_Avg"), Settings("PHE_Avg"), Settings("TRP_Avg"), _
                                                        Settings("AA_Digest_CW"), Settings("AA_Digest_NCW"), _
                                                        Settings("Breed_1_Table_NEm"), Settings("Breed_1_Table_BirthWt"), Settings("Breed_1_Table_PeakMilk"), _
                                                        Settings("Breed_1_Table_MilkFat"), Settings("Breed_1_Table_MilkProtein"), Settings("Breed_1_Table_Target_1st_Breeding"), _
                                                        Settings("Breed_1_Table_HideThickness"), Settings("Breed_1_Table_z"), Settings("Breed_1_Table_r"), _
                                                        Settings("Breed_2_Table_NEm"), Settings("Breed_2_Table_BirthWt"), Settings("Breed_2_Table_PeakMilk"), _
                                                        Settings("Breed_2_Table_MilkFat"), Settings("Breed_2_Table_MilkProtein"), Settings("Breed_2_Table_Target_1st_Breeding"), _
                                                        Settings("Breed_2_Table_HideThickness"), Settings("Breed_2_Table_z"), Settings("Breed_2_Table_r"), _
                                                        Settings("Breed_3_Table_NEm"), Settings("Breed_3_Table_BirthWt"), Settings("Breed_3_Table_PeakMilk"), _
                                                        Settings("Breed_3_Table_MilkFat"), Settings("Breed_3_Table_MilkProtein"), Settings("Breed_3_Table_Target_1st_Breeding"), _
                                                        Settings("Breed_3_Table_HideThickness"), _
                                                        CSng(Settings("Breed_3_Table_z")), Settings("Breed_3_Table_r"), My.Settings.MVA_kp_Switch, _
                                                        Settings("Coeff_Standing"), Settings("Coeff_Position"), Settings("Coeff_Flat"), Settings("Coeff_Slope"), _
                                                        Settings("Bell_Preg_NE_to_ME"), Settings("Bell_Preg_NP_to_MP"), _
                                                        Settings("BeefNRC_Preg_NE_to_ME"), Settings("BeefNRC_Preg_NP_to_MP"), _
                                                        Settings("Week_of_Peak_Lact"), _
                                                        Settings("Beef_Milk_Adj_24mo"), Settings("Beef_Milk_Adj_36mo"), _
                                                        Settings("NELact_to_MELact_Beef"), _
                                                        Settings("NPLact_to_MPLact_Dairy"), _
                                                        Settings("NPLact_to_MPLact_Beef"), _
                                                        Settings("MET_Tissue"), Settings("LYS_Tissue"), Settings("ARG_Tissue"), Settings("THR_Tissue"), _
                                                        Settings("LEU_Tissue"), Settings("ILE_Tissue"), Settings("VAL_Tissue"), Settings("HIS_Tissue"), Settings("PHE_Tissue"), Settings("TRP_Tissue"), _
                                                        Settings("MET_Milk"), Settings("LYS_Milk"), Settings("ARG_Milk"), Settings("THR_Milk"), _
                                                        Settings("LEU_Milk"), Settings("ILE_Milk"), Settings("VAL_Milk"), Settings("HIS_Milk"), Settings("PHE_Milk"), Settings("TRP_Milk"), _
                                                        Settings("MET_Maint"), Settings("LYS_Maint"), Settings("ARG_Maint"), Settings("THR_Maint"), _
                                                        Settings("LEU_Maint"), Settings("ILE_Maint"), Settings("VAL_Maint"), Settings("HIS_Maint"), Settings("PHE_Maint"), Settings("TRP_Maint"), _
                                                        Settings("MET_Preg"), Settings("LYS_Preg"), Settings("ARG_Preg"), Settings("THR_Preg"), _
                                                        Settings("LEU_Preg"), Settings("ILE_Preg"), Settings("VAL_Preg"), Settings("HIS_Preg"), Settings("PHE_Preg"), Settings("TRP_Preg"), _
                                                        Settings("MET_Lact"), Settings("LYS_Lact"), Settings("ARG_Lact"), Settings("THR_Lact"), _
                                                        Settings("LEU_Lact"), Settings("ILE_Lact"), Settings("VAL_Lact"), Settings("HIS_Lact"), Settings("PHE_Lact"), Settings("TRP_Lact"), _
                                                        Settings("Target_1st_Lact_Beef"), Settings("Target_2nd_Lact_Beef"), Settings("Target_3rd_Lact_Beef"), Settings("Target_gt3rd_Lact_Beef"), _
                                                        Settings("Target_1st_Lact_Dairy"), Settings("Target_2nd_Lact_Dairy"), Settings("Target_3rd_Lact_Dairy"), Settings("Target_gt3rd_Lact_Dairy"), _
                                                        Settings("Maint_NP_to_MP"), _
                                                        Settings("FtCHO_C16_0"), Settings("FtCHO_C16_1"), Settings("FtCHO_C18_0"), Settings("FtCHO_C_Other"), _
                                                        Settings("RumenFA_C16_0"), Settings("RumenFA_C16_1"), Settings("RumenFA_C18_0"), Settings("RumenFA_C_Other"), _
                                                        Settings("Rumen_FFA_Digest_C12"), Settings("Rumen_FFA_Digest_C14"), Settings("Rumen_FFA_Digest_C16_0"), _
                                                        Settings("Rumen_FFA_Digest_C16_1"), Settings("Rumen_FFA_Digest_C18_0"), _
                                                        Settings("Rumen_FFA_Digest_C18_1_Trans"), Settings("Rumen_FFA_Digest_C18_1_Cis"), Settings("Rumen_FFA_Digest_C18_2"), Settings("Rumen_FFA_Digest_C18_3"), Settings("Rumen_FFA_Digest_C_Other"), _
                                                        Settings("Rumen_kd_Glycerol"), Settings("Rumen_kd_Pigment"), Settings("ID_Glycerol"), Settings("ID_Pigment"), _
                                                        Settings("Kb161_A"), Settings("Kb161_B"), Settings("Kb181_Trans_A"), Settings("Kb181_Trans_B"), Settings("Kb181_Cis_A"), Settings("Kb181_Cis_B"), _
                                                        Settings("Kb182_A"), Settings("Kb182_B"), Settings("Kb183_A"), Settings("Kb183_B"), _
                                                        Recipe, DMFed, Ration_Outputs, Opt_Feed_Constraints, _
                                                        My.Settings.Pred_DMI_Growing_Animal_Bias_Adjustment, _
                                                        Settings("MET_Desired_perMP"), Settings("MET_Desired_g"), Settings("MET_Desired_g_per_Mcal"), _
                                                        Settings("LYS_Desired_perMP"), Settings("LYS_Desired_g"), Settings("LYS_Desired_g_per_Mcal"), _
                                                        Farm_AA_Supp_Feeds, _
                                                        Misc_Cattle_Settings, _
                                                        My.Settings.Always_Use_Dairy_Min_Req_and_Supply)

        Catch ex As Exception
            ' Any failure while building the object, including a run-time conversion of a
            ' Hashtable value, is reported as an ApplicationException. Its text carries the
            ' localized prefix, the original message and the stack trace as plain text.
            Throw New ApplicationException(mod_RegionalSettingsCode.RM.GetString("Error:") & "  " & ex.Message & vbCrLf & "Stack Trace:  " & ex.StackTrace)
        End Try

        FarmDB_Get_Cattle = C

    End Function

End Module

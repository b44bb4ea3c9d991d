' Rebuilds a clsCattle for one animal at one location from a row in the Cattle_Inputs table of the
' output database, matched on location, animal name and capture date. The row's columns are copied
' into a Hashtable keyed by column name. The current ProgramSettings model constants and breed
' table values are then added under their own keys. The ration saved for the same capture is
' fetched through OutputsDB_Get_Ration on the same connection, and every value is then converted
' out of the Hashtable into the long clsCattle constructor. The caller must pass an open
' connection, and the input animal supplies only its location, name, recipe name and recipe
' outputs.
Option Explicit On
Option Strict Off

Imports System.Windows.Forms
Imports JALNENEX.Cattle_Class_Library

Partial Module mod_Output_DB_Functions

    ''' <summary>
    ''' Returns a new clsCattle and leaves C itself unchanged. C must not be Nothing, because its
    ''' Location and Name are read at once. Capture_Date is matched exactly against CaptureDate and
    ''' is also formatted into the ration name, so it must carry the same time part as the stored
    ''' value for the row to be found. Failures before the constructor call reach the caller as they
    ''' are thrown; failures inside the call are rewrapped by the Catch at the end.
    ''' </summary>
    Public Function OutptusDB_Get_Cattle(ByVal C As clsCattle, _
                                         ByVal Capture_Date As Date, _
                                         ByVal CN As OleDb.OleDbConnection) As clsCattle
        'This function returns a cattle record from the Output database.


        Dim LocationName As String = C.Location
        ' Both keys come from the input object, not from the row. They drive the query, the
        ' location lookup and the ration lookup.
        Dim CattleName As String = C.Name

        ' The query text uses three positional placeholders and no concatenated values, so names
        ' containing quotes need no escaping.
        Dim sql As String
        ' SELECT * is read by column name below, so column order does not matter. Every column
        ' named in an r.Item call must exist in Cattle_Inputs, or the reader throws
        ' IndexOutOfRangeException at that call.
        sql = "SELECT * FROM Cattle_Inputs " & _
              "WHERE LocationName = ? " & _
              "AND CattleName = ? " & _
              "AND CaptureDate = ?"

        ' OLE DB binds ? placeholders by position, not by name. The three parameters must
        ' therefore be added in the same order as the placeholders appear, and the @ names serve
        ' only as labels.
        Dim cmd As New OleDb.OleDbCommand(sql, CN)
        ' A location or name of Nothing is sent as an empty string, so the query then matches only
        ' rows whose stored text is empty.
        cmd.Parameters.AddWithValue("@LocationName", If(LocationName, String.Empty))
        cmd.Parameters.AddWithValue("@CattleName", If(CattleName, String.Empty))
        ' The parameter is typed explicitly as OleDbType.Date so the provider compares it as a
        ' date value. The match is exact, including any time of day that Capture_Date carries.
        cmd.Parameters.Add("@CaptureDate", OleDb.OleDbType.Date).Value = Capture_Date
        Dim r As OleDb.OleDbDataReader
        ' ExecuteReader requires CN to be open already. This function never opens or closes the
        ' connection, so ownership of CN stays with the caller.
        r = cmd.ExecuteReader
        ' If no row matches the location, name and date, the reader and command are closed and
        ' an InvalidOperationException is thrown. If several rows match, only the first one the
        ' provider returns is used.
        If Not r.Read() Then
            ' Closing the reader and the command before throwing leaves CN free for the caller's
            ' next command.
            r.Close()
            cmd.Dispose()
            ' This exception is thrown outside the Try further down, so the caller receives it as
            ' InvalidOperationException and not as the wrapped ApplicationException.
            Throw New InvalidOperationException("No saved cattle record matches the location, name and capture date.")
        End If

        'Defaults - by animal type
        Dim AnimalType As String = DBItem(r.Item("AnimalType"))

        ' The animal type stored in the row selects the input defaults. Those defaults name three
        ' breeds whose table entries are looked up next, before the row's own breed columns are
        ' read.
        Dim CattleInputDef As clsCattleInputsDefaults = ProgramSettings.CattleInputsDefaults(AnimalType)
        ' Breed_1 to Breed_3 of the defaults object are breed names. ProgramSettings.Breed turns
        ' each name into a clsBreedDefaults, and any result that comes back as Nothing is replaced
        ' below.
        Dim DefBreed_1 As clsBreedDefaults = ProgramSettings.Breed(CattleInputDef.Breed_1)
        Dim DefBreed_2 As clsBreedDefaults = ProgramSettings.Breed(CattleInputDef.Breed_2)
        Dim DefBreed_3 As clsBreedDefaults = ProgramSettings.Breed(CattleInputDef.Breed_3)

        'Other defaults...
        '........................Defaults on Cattle......................
        Dim AnimalType_IsBeef As Boolean
        ' The location lookup and its conversion to Boolean sit inside an empty Catch. An unknown
        ' location or a failed conversion therefore leaves the flag at False instead of stopping
        ' the load.
        Try
            ' The location is looked up by the LocationName taken from the input C, the same value
            ' used as a query parameter.
            AnimalType_IsBeef = Farm.Locations(LocationName).LocationType
        Catch thrown As Exception
        End Try

        ' Each default breed slot is checked on its own. Any slot still Nothing after its lookup
        ' gets the Holstein entry, so all three hold a breed object after these checks.
        If IsNothing(DefBreed_1) Then
            DefBreed_1 = ProgramSettings.Breed("Holstein")
        End If
        If IsNothing(DefBreed_2) Then
            DefBreed_2 = ProgramSettings.Breed("Holstein")
        End If
        If IsNothing(DefBreed_3) Then
            DefBreed_3 = ProgramSettings.Breed("Holstein")
        End If

        'Get data from the cow table...
        Dim hash As New Hashtable
        ' Hashtable.Add throws ArgumentException on a repeated key, so each key below may be added
        ' only once. A new column or setting needs a key name that is not already used here or in
        ' the settings block.
        hash.Clear()
        'Numbers
        hash.Add("CattleName", DBItem(r.Item("CattleName")))
        hash.Add("LocationName", DBItem(r.Item("LocationName")))
        hash.Add("AnimalType", DBItem(r.Item("AnimalType")))
        hash.Add("Meat_Breed", DBItem(r.Item("Meat_Breed")))
        hash.Add("RecipeName", DBItem(r.Item("RecipeName")))
        hash.Add("TotalDMFed", DBItem(r.Item("TotalDMFed")))

        ' Values stay as Object in the Hashtable. Their conversion to String, Integer, Single or
        ' Boolean happens only in the constructor call, inside the Try.
        hash.Add("SolutionLevel", DBItem(r.Item("SolutionLevel")))
        hash.Add("LocationType", DBItem(r.Item("LocationType")))
        hash.Add("FarmType", DBItem(r.Item("FarmType")))
        hash.Add("NumAnimals", DBItem(r.Item("NumAnimals")))
        hash.Add("DaysInCycle", DBItem(r.Item("DaysInCycle")))

        ' Age, CalvingInterval, CBW, AOFC and the milk values become Single. DaysPreg and
        ' DaysSinceCalving become Integer through CInt, which rounds half to even, so a stored 2.5
        ' becomes 2 and a stored 3.5 becomes 4.
        hash.Add("Age", DBItem(r.Item("Age")))
        hash.Add("DaysPreg", DBItem(r.Item("DaysPreg")))
        hash.Add("DaysSinceCalving", DBItem(r.Item("DaysSinceCalving")))
        hash.Add("CalvingInterval", DBItem(r.Item("CalvingInterval")))
        hash.Add("CBW", DBItem(r.Item("CBW")))
        hash.Add("AOFC", DBItem(r.Item("AOFC")))
        hash.Add("MilkProduction", DBItem(r.Item("MilkProduction")))
        hash.Add("MilkFat", DBItem(r.Item("MilkFat")))
        hash.Add("MilkProtein", DBItem(r.Item("MilkProtein")))
        hash.Add("MilkLactose", DBItem(r.Item("MilkLactose")))
        hash.Add("IOFC_Calculation", DBItem(r.Item("IOFC_Calculation")))

        ' Actual milk values are kept under keys separate from the predicted ones above. Both sets
        ' reach their own constructor arguments, and neither is computed from the other here.
        hash.Add("Actual_MilkProduction", DBItem(r.Item("Actual_MilkProduction")))
        hash.Add("Actual_MilkFat", DBItem(r.Item("Actual_MilkFat")))
        hash.Add("Actual_MilkProtein", DBItem(r.Item("Actual_MilkProtein")))
        hash.Add("Actual_MilkLactose", DBItem(r.Item("Actual_MilkLactose")))
        hash.Add("RelativeMilkProd", DBItem(r.Item("RelativeMilkProd")))

        ' Both the 9-point and the 5-point body condition scores, current and target, are read and
        ' passed as stored. No conversion between the two scales happens in this function.
        hash.Add("BCS9", DBItem(r.Item("BCS9")))
        hash.Add("BCS5", DBItem(r.Item("BCS5")))
        hash.Add("Target_BCS9", DBItem(r.Item("Target_BCS9")))
        hash.Add("Target_BCS5", DBItem(r.Item("Target_BCS5")))
        hash.Add("DaysToReachTargetBCS", DBItem(r.Item("DaysToReachTargetBCS")))

        ' The Breed_2 and Breed_3 values stored here decide below whether the second and third
        ' breed table values come from their own breed or from Breed_1.
        hash.Add("BreedType", DBItem(r.Item("BreedType")))
        hash.Add("BreedingSystem", DBItem(r.Item("BreedingSystem")))
        hash.Add("Breed_1", DBItem(r.Item("Breed_1")))
        hash.Add("Breed_2", DBItem(r.Item("Breed_2")))
        hash.Add("Breed_3", DBItem(r.Item("Breed_3")))
        hash.Add("Additive", DBItem(r.Item("Additive")))

        ' Weather values with Prev_ partners are kept under separate keys. StormExposure is later
        ' converted with CBool, so a numeric 0 becomes False and any other number becomes True.
        hash.Add("HairDepth", DBItem(r.Item("HairDepth")))
        hash.Add("CoatCondition", DBItem(r.Item("CoatCondition")))
        hash.Add("Panting", DBItem(r.Item("Panting")))
        hash.Add("Temp", DBItem(r.Item("Temp")))
        hash.Add("Prev_Temp", DBItem(r.Item("Prev_Temp")))
        hash.Add("RH", DBItem(r.Item("RH")))
        hash.Add("Prev_RH", DBItem(r.Item("Prev_RH")))
        hash.Add("Wind", DBItem(r.Item("Wind")))
        hash.Add("Prev_Wind", DBItem(r.Item("Prev_Wind")))
        hash.Add("HrsInSun", DBItem(r.Item("HrsInSun")))
        hash.Add("Prev_HrsInSun", DBItem(r.Item("Prev_HrsInSun")))
        hash.Add("StormExposure", DBItem(r.Item("StormExposure")))
        hash.Add("MinNightTemp", DBItem(r.Item("MinNightTemp")))
        hash.Add("HrsStanding", DBItem(r.Item("HrsStanding")))
        hash.Add("NumPositionChanges", DBItem(r.Item("NumPositionChanges")))
        hash.Add("FlatDistance", DBItem(r.Item("FlatDistance")))
        hash.Add("SlopedDistance", DBItem(r.Item("SlopedDistance")))
        hash.Add("MudDepth", DBItem(r.Item("MudDepth")))

        ' The feeding sheet settings are later converted with CInt, except three kinds. The font
        ' name goes through CStr, the font size is passed as stored and converted late under
        ' Option Strict Off, and the two flags go through CBool.
        hash.Add("FeedingSheet_By", DBItem(r.Item("FeedingSheet_By")))
        hash.Add("FeedingSheet_Amount", DBItem(r.Item("FeedingSheet_Amount")))
        hash.Add("FeedingSheet_perIntake", DBItem(r.Item("FeedingSheet_perIntake")))
        hash.Add("FeedingSheet_Increment", DBItem(r.Item("FeedingSheet_Increment")))
        hash.Add("FeedingSheet_NumIncrements", DBItem(r.Item("FeedingSheet_NumIncrements")))
        hash.Add("FeedingSheet_ForageRounding", DBItem(r.Item("FeedingSheet_ForageRounding")))
        hash.Add("FeedingSheet_ConcentrateRounding", DBItem(r.Item("FeedingSheet_ConcentrateRounding")))
        hash.Add("FeedingSheet_MineralRounding", DBItem(r.Item("FeedingSheet_MineralRounding")))
        hash.Add("FeedingSheet_CompositeRounding", DBItem(r.Item("FeedingSheet_CompositeRounding")))
        hash.Add("FeedingSheet_Font_Name", DBItem(r.Item("FeedingSheet_Font_Name")))
        hash.Add("FeedingSheet_Font_Size", DBItem(r.Item("FeedingSheet_Font_Size")))
        hash.Add("FeedSheetNotes_IncludeInReport", DBItem(r.Item("FeedSheetNotes_IncludeInReport")))
        hash.Add("Print_Feeding_Sheet_In_Spanish", DBItem(r.Item("Print_Feeding_Sheet_In_Spanish")))

        'Close out
        r.Close()
        cmd.Dispose()
        ' Clearing both references after disposal means any later use here fails with
        ' NullReferenceException instead of reaching a closed reader.
        r = Nothing
        cmd = Nothing
        'This section adds certain program settings to the animals that have
        'defeated the idea of having one program setting... At least,
        'this change is about gaining more control at the animal
        'and feed levels, rather than one big program setting.
        '.............................Individual Animal Settings........................
        'Model toggles
        hash.Add("Use_Fat_Model", ProgramSettings.Use_Fat_Model)
        hash.Add("Use_Version_5_Peptide_Model", ProgramSettings.UseVersion5PeptideModel)
        hash.Add("Use_Pitt_CHO_B3_kd_Adj", ProgramSettings.Use_Pitt_CHO_B3_kd_Adj)
        hash.Add("PsgRateEquation", ProgramSettings.PsgRateEquation)
        hash.Add("Use_Avg_Bact_AA_Comp", ProgramSettings.Use_Avg_Bact_AA_Comp)
        hash.Add("Use_Bact_Ash_Adjust", ProgramSettings.Use_Bact_Ash_Adjust)

        'Rumen Digestion Constants
        hash.Add("km_FC", ProgramSettings.km_FC)
        hash.Add("km_NFC", ProgramSettings.km_NFC)
        hash.Add("Yld_FC", ProgramSettings.Yld_FC)
        hash.Add("Yld_NFC", ProgramSettings.Yld_NFC)
        hash.Add("N_Tissue_Constant", ProgramSettings.N_Tissue_Constant)
        hash.Add("N_Milk_Constant", ProgramSettings.N_Milk_Constant)
        hash.Add("N_Feed_Constant", ProgramSettings.N_Feed_Constant)
        hash.Add("N_Micro_Constant", ProgramSettings.N_Micro_Constant)
        hash.Add("Protein_B3_kd", ProgramSettings.Protein_B3_kd)
        ' Feed_ID_Ash is a key distinct from FC_ID_Ash, NFC_ID_Ash and ID_Ash further down, and
        ' each of the four reaches its own constructor argument.
        hash.Add("Feed_ID_Ash", ProgramSettings.Feed_ID_Ash)

        'TDN & Energy constants
        hash.Add("Fat_TDN_Constant", ProgramSettings.Fat_TDN_Constant)
        hash.Add("DE_Constant", ProgramSettings.DE_Constant)
        hash.Add("ME_Lact_NonDairy_Constant", ProgramSettings.ME_Lact_NonDairy_Constant)
        hash.Add("ME_Lact_Dairy_Constant", ProgramSettings.ME_Lact_Dairy_Constant)
        hash.Add("NE_Lact_Constant", ProgramSettings.NE_Lact_Constant)

        'Added May 2023 ----------------
        'Fed CP CHO Components
        hash.Add("FC_CP", ProgramSettings.FC_CP)
        hash.Add("FC_TP", ProgramSettings.FC_TP)
        hash.Add("FC_CW", ProgramSettings.FC_CW)
        hash.Add("FC_NA", ProgramSettings.FC_NA)
        hash.Add("FC_Sugar", ProgramSettings.FC_Sugar)
        hash.Add("FC_StarchLike", ProgramSettings.FC_StarchLike)
        hash.Add("FC_CHO", ProgramSettings.FC_CHO)
        hash.Add("FC_Fat", ProgramSettings.FC_Fat)
        hash.Add("FC_Ash", ProgramSettings.FC_Ash)

        'Fed Carbohydrate Intestinal Digestibility Constants - CP CHO Model
        hash.Add("FC_ID_TP", ProgramSettings.FC_ID_TP)
        hash.Add("FC_ID_BNA", ProgramSettings.FC_ID_BNA)
        hash.Add("FC_ID_CW", ProgramSettings.FC_ID_CW)
        hash.Add("FC_ID_CHO", ProgramSettings.FC_ID_CHO)
        hash.Add("FC_ID_Fat", ProgramSettings.FC_ID_Fat)
        hash.Add("FC_ID_Ash", ProgramSettings.FC_ID_Ash)

        'Non-Fed Carbohydrate Intestinal Digestibility Constants - CP CHO Model
        hash.Add("NFC_CP", ProgramSettings.NFC_CP)
        hash.Add("NFC_TP", ProgramSettings.NFC_TP)
        hash.Add("NFC_CW", ProgramSettings.NFC_CW)
        hash.Add("NFC_NA", ProgramSettings.NFC_NA)
        hash.Add("NFC_Sugar", ProgramSettings.NFC_Sugar)
        hash.Add("NFC_StarchLike", ProgramSettings.NFC_StarchLike)
        hash.Add("NFC_CHO", ProgramSettings.NFC_CHO)
        hash.Add("NFC_Fat", ProgramSettings.NFC_Fat)
        hash.Add("NFC_Ash", ProgramSettings.NFC_Ash)

        hash.Add("NFC_ID_TP", ProgramSettings.NFC_ID_TP)
        hash.Add("NFC_ID_BNA", ProgramSettings.NFC_ID_BNA)
        hash.Add("NFC_ID_CW", ProgramSettings.NFC_ID_CW)
        hash.Add("NFC_ID_CHO", ProgramSettings.NFC_ID_CHO)
        hash.Add("NFC_ID_Fat", ProgramSettings.NFC_ID_Fat)
        hash.Add("NFC_ID_Ash", ProgramSettings.NFC_ID_Ash)

        'Overall Fermentable & Intestinal Digestibility Constants - CP CHO Model
        hash.Add("ID_TP", ProgramSettings.ID_TP)
        hash.Add("ID_BNA", ProgramSettings.ID_BNA)
        hash.Add("ID_CW", ProgramSettings.ID_CW)
        hash.Add("ID_CHO", ProgramSettings.ID_CHO)
        hash.Add("ID_Fat", ProgramSettings.ID_Fat)
        hash.Add("ID_Ash", ProgramSettings.ID_Ash)

        'Dairy Cattle Digestibility Constants - Cell Wall
        hash.Add("MET_CW", ProgramSettings.MET_CW)
        hash.Add("LYS_CW", ProgramSettings.LYS_CW)
        hash.Add("ARG_CW", ProgramSettings.ARG_CW)
        hash.Add("THR_CW", ProgramSettings.THR_CW)
        hash.Add("LEU_CW", ProgramSettings.LEU_CW)
        hash.Add("ILE_CW", ProgramSettings.ILE_CW)
        hash.Add("VAL_CW", ProgramSettings.VAL_CW)
        hash.Add("HIS_CW", ProgramSettings.HIS_CW)
        hash.Add("PHE_CW", ProgramSettings.PHE_CW)
        hash.Add("TRP_CW", ProgramSettings.TRP_CW)

        'Dairy Cattle Digestibility Constants - non Cell Wall
        hash.Add("MET_NCW", ProgramSettings.MET_NCW)
        hash.Add("LYS_NCW", ProgramSettings.LYS_NCW)
        hash.Add("ARG_NCW", ProgramSettings.ARG_NCW)
        hash.Add("THR_NCW", ProgramSettings.THR_NCW)
        hash.Add("LEU_NCW", ProgramSettings.LEU_NCW)
        hash.Add("ILE_NCW", ProgramSettings.ILE_NCW)
        hash.Add("VAL_NCW", ProgramSettings.VAL_NCW)
        hash.Add("HIS_NCW", ProgramSettings.HIS_NCW)
        hash.Add("PHE_NCW", ProgramSettings.PHE_NCW)
        hash.Add("TRP_NCW", ProgramSettings.TRP_NCW)

        ' The _Avg set gives a third ten-acid profile beside the cell wall and non cell wall sets,
        ' and all thirty values are passed.
        hash.Add("MET_Avg", ProgramSettings.MET_Avg)
        hash.Add("LYS_Avg", ProgramSettings.LYS_Avg)
        hash.Add("ARG_Avg", ProgramSettings.ARG_Avg)
        hash.Add("THR_Avg", ProgramSettings.THR_Avg)
        hash.Add("LEU_Avg", ProgramSettings.LEU_Avg)
        hash.Add("ILE_Avg", ProgramSettings.ILE_Avg)
        hash.Add("VAL_Avg", ProgramSettings.VAL_Avg)
        hash.Add("HIS_Avg", ProgramSettings.HIS_Avg)
        hash.Add("PHE_Avg", ProgramSettings.PHE_Avg)
        hash.Add("TRP_Avg", ProgramSettings.TRP_Avg)

        'Amino Acid Digestibility
        hash.Add("AA_Digest_CW", ProgramSettings.AA_Digest_CW)
        hash.Add("AA_Digest_NCW", ProgramSettings.AA_Digest_NCW)

        'Activity Coefficients
        hash.Add("Coeff_Standing", ProgramSettings.Coeff_Standing)
        hash.Add("Coeff_Position", ProgramSettings.Coeff_Position)
        hash.Add("Coeff_Flat", ProgramSettings.Coeff_Flat)
        hash.Add("Coeff_Slope", ProgramSettings.Coeff_Slope)

        'Expected maternal part of calf weight '
        hash.Add("Bell_Preg_NE_to_ME", ProgramSettings.Bell_Preg_NE_to_ME)
        hash.Add("Bell_Preg_NP_to_MP", ProgramSettings.Bell_Preg_NP_to_MP)
        hash.Add("BeefNRC_Preg_NE_to_ME", ProgramSettings.BeefNRC_Preg_NE_to_ME)
        hash.Add("BeefNRC_Preg_NP_to_MP", ProgramSettings.BeefNRC_Preg_NP_to_MP)

        'Milk production
        hash.Add("Week_of_Peak_Lact", ProgramSettings.Week_of_Peak_Lact)
        hash.Add("Beef_Milk_Adj_24mo", ProgramSettings.Beef_Milk_Adj_24mo)
        hash.Add("Beef_Milk_Adj_36mo", ProgramSettings.Beef_Milk_Adj_36mo)

        'Required Milk
        hash.Add("NELact_to_MELact_Beef", ProgramSettings.NELact_to_MELact_Beef)
        hash.Add("NPLact_to_MPLact_Dairy", ProgramSettings.NPLact_to_MPLact_Dairy)
        hash.Add("NPLact_to_MPLact_Beef", ProgramSettings.NPLact_to_MPLact_Beef)

        'Amino acid composition of tissue gain
        hash.Add("MET_Tissue", ProgramSettings.MET_Tissue)
        hash.Add("LYS_Tissue", ProgramSettings.LYS_Tissue)
        hash.Add("ARG_Tissue", ProgramSettings.ARG_Tissue)
        hash.Add("THR_Tissue", ProgramSettings.THR_Tissue)
        hash.Add("LEU_Tissue", ProgramSettings.LEU_Tissue)
        hash.Add("ILE_Tissue", ProgramSettings.ILE_Tissue)
        hash.Add("VAL_Tissue", ProgramSettings.VAL_Tissue)
        hash.Add("HIS_Tissue", ProgramSettings.HIS_Tissue)
        hash.Add("PHE_Tissue", ProgramSettings.PHE_Tissue)
        hash.Add("TRP_Tissue", ProgramSettings.TRP_Tissue)

        'Amino acid composition of milk
        hash.Add("MET_Milk", ProgramSettings.MET_Milk)
        hash.Add("LYS_Milk", ProgramSettings.LYS_Milk)
        hash.Add("ARG_Milk", ProgramSettings.ARG_Milk)
        hash.Add("THR_Milk", ProgramSettings.THR_Milk)
        hash.Add("LEU_Milk", ProgramSettings.LEU_Milk)
        hash.Add("ILE_Milk", ProgramSettings.ILE_Milk)
        hash.Add("VAL_Milk", ProgramSettings.VAL_Milk)
        hash.Add("HIS_Milk", ProgramSettings.HIS_Milk)
        hash.Add("PHE_Milk", ProgramSettings.PHE_Milk)
        hash.Add("TRP_Milk", ProgramSettings.TRP_Milk)

        'Maintenance AA (NASEM Scope and Interactive Model v. 1.0, p.105
        hash.Add("MET_Maint", ProgramSettings.MET_Maint)
        hash.Add("LYS_Maint", ProgramSettings.LYS_Maint)
        hash.Add("ARG_Maint", ProgramSettings.ARG_Maint)
        hash.Add("THR_Maint", ProgramSettings.THR_Maint)
        hash.Add("LEU_Maint", ProgramSettings.LEU_Maint)
        hash.Add("ILE_Maint", ProgramSettings.ILE_Maint)
        hash.Add("VAL_Maint", ProgramSettings.VAL_Maint)
        hash.Add("HIS_Maint", ProgramSettings.HIS_Maint)
        hash.Add("PHE_Maint", ProgramSettings.PHE_Maint)
        hash.Add("TRP_Maint", ProgramSettings.TRP_Maint)

        'Pregnancy AA (NASEM Scope and Interactive Model v. 1.0, p.117 McNamara et al. 2020
        hash.Add("MET_Preg", ProgramSettings.MET_Preg)
        hash.Add("LYS_Preg", ProgramSettings.LYS_Preg)
        hash.Add("ARG_Preg", ProgramSettings.ARG_Preg)
        hash.Add("THR_Preg", ProgramSettings.THR_Preg)
        hash.Add("LEU_Preg", ProgramSettings.LEU_Preg)
        hash.Add("ILE_Preg", ProgramSettings.ILE_Preg)
        hash.Add("VAL_Preg", ProgramSettings.VAL_Preg)
        hash.Add("HIS_Preg", ProgramSettings.HIS_Preg)
        hash.Add("PHE_Preg", ProgramSettings.PHE_Preg)
        hash.Add("TRP_Preg", ProgramSettings.TRP_Preg)

        'Lactation AA (NASEM Scope and Interactive Model v. 1.0, p.117 McNamara et al. 2020
        hash.Add("MET_Lact", ProgramSettings.MET_Lact)
        hash.Add("LYS_Lact", ProgramSettings.LYS_Lact)
        hash.Add("ARG_Lact", ProgramSettings.ARG_Lact)
        hash.Add("THR_Lact", ProgramSettings.THR_Lact)
        hash.Add("LEU_Lact", ProgramSettings.LEU_Lact)
        hash.Add("ILE_Lact", ProgramSettings.ILE_Lact)
        hash.Add("VAL_Lact", ProgramSettings.VAL_Lact)
        hash.Add("HIS_Lact", ProgramSettings.HIS_Lact)
        hash.Add("PHE_Lact", ProgramSettings.PHE_Lact)
        hash.Add("TRP_Lact", ProgramSettings.TRP_Lact)

        'Breed Characteristics Reorder
        hash.Add("Target_1st_Lact_Beef", ProgramSettings.Target_1st_Lact_Beef)
        hash.Add("Target_2nd_Lact_Beef", ProgramSettings.Target_2nd_Lact_Beef)
        hash.Add("Target_3rd_Lact_Beef", ProgramSettings.Target_3rd_Lact_Beef)
        hash.Add("Target_gt3rd_Lact_Beef", ProgramSettings.Target_gt3rd_Lact_Beef)

        hash.Add("Target_1st_Lact_Dairy", ProgramSettings.Target_1st_Lact_Dairy)
        hash.Add("Target_2nd_Lact_Dairy", ProgramSettings.Target_2nd_Lact_Dairy)
        hash.Add("Target_3rd_Lact_Dairy", ProgramSettings.Target_3rd_Lact_Dairy)
        hash.Add("Target_gt3rd_Lact_Dairy", ProgramSettings.Target_gt3rd_Lact_Dairy)

        'Ratio of NP to MP for maintenance + pregnancy
        hash.Add("Maint_NP_to_MP", ProgramSettings.Maint_NP_to_MP)

        'Milk Fatty Acid Profiles
        'Fed particulate CHO
        hash.Add("FtCHO_C16_0", ProgramSettings.FtCHO_C16_0)
        hash.Add("FtCHO_C16_1", ProgramSettings.FtCHO_C16_1)
        hash.Add("FtCHO_C18_0", ProgramSettings.FtCHO_C18_0)
        hash.Add("FtCHO_C_Other", ProgramSettings.FtCHO_C_Other)

        'Fatty Acid Profiles of Rumen Fatty Acids
        hash.Add("RumenFA_C16_0", ProgramSettings.RumenFA_C16_0)
        hash.Add("RumenFA_C16_1", ProgramSettings.RumenFA_C16_1)
        hash.Add("RumenFA_C18_0", ProgramSettings.RumenFA_C18_0)
        hash.Add("RumenFA_C_Other", ProgramSettings.RumenFA_C_Other)

        'Intestinal Digestibility of Rumen Fatty Acids
        hash.Add("Rumen_FFA_Digest_C12", ProgramSettings.Rumen_FFA_Digest_C12)
        hash.Add("Rumen_FFA_Digest_C14", ProgramSettings.Rumen_FFA_Digest_C14)
        hash.Add("Rumen_FFA_Digest_C16_0", ProgramSettings.Rumen_FFA_Digest_C16_0)
        hash.Add("Rumen_FFA_Digest_C16_1", ProgramSettings.Rumen_FFA_Digest_C16_1)
        hash.Add("Rumen_FFA_Digest_C18_0", ProgramSettings.Rumen_FFA_Digest_C18_0)
        hash.Add("Rumen_FFA_Digest_C18_1_Trans", ProgramSettings.Rumen_FFA_Digest_C18_1_Trans)
        hash.Add("Rumen_FFA_Digest_C18_1_Cis", ProgramSettings.Rumen_FFA_Digest_C18_1_Cis)
        hash.Add("Rumen_FFA_Digest_C18_2", ProgramSettings.Rumen_FFA_Digest_C18_2)
        hash.Add("Rumen_FFA_Digest_C18_3", ProgramSettings.Rumen_FFA_Digest_C18_3)
        hash.Add("Rumen_FFA_Digest_C_Other", ProgramSettings.Rumen_FFA_Digest_C_Other)

        'Rumen Digestibility of Lipids
        hash.Add("Rumen_kd_Glycerol", ProgramSettings.Rumen_kd_Glycerol)
        hash.Add("Rumen_kd_Pigment", ProgramSettings.Rumen_kd_Pigment)

        'Intestinal Digestibility of Lipid Components
        hash.Add("ID_Glycerol", ProgramSettings.ID_Glycerol)
        hash.Add("ID_Pigment", ProgramSettings.ID_Pigment)

        'Milk Fatty Acid Proportions
        hash.Add("Kb161_A", ProgramSettings.Kb161_A)
        hash.Add("Kb161_B", ProgramSettings.Kb161_B)
        hash.Add("Kb181_Trans_A", ProgramSettings.Kb181_Trans_A)
        hash.Add("Kb181_Trans_B", ProgramSettings.Kb181_Trans_B)
        hash.Add("Kb181_Cis_A", ProgramSettings.Kb181_Cis_A)
        hash.Add("Kb181_Cis_B", ProgramSettings.Kb181_Cis_B)
        hash.Add("Kb182_A", ProgramSettings.Kb182_A)
        hash.Add("Kb182_B", ProgramSettings.Kb182_B)
        hash.Add("Kb183_A", ProgramSettings.Kb183_A)
        hash.Add("Kb183_B", ProgramSettings.Kb183_B)

        'Milk Fatty Acid Digestibility
        '----------------------------->>>>>>>> This is under the COWS setup, so no Defaults here...

        '....................................................Breed Characteristics...................................... '
        'Changed these to Singles
        hash.Add("Breed_1_Table_NEm", ProgramSettings.Breed(hash("Breed_1")).NEm)
        hash.Add("Breed_1_Table_BirthWt", ProgramSettings.Breed(hash("Breed_1")).BirthWt)
        hash.Add("Breed_1_Table_PeakMilk", ProgramSettings.Breed(hash("Breed_1")).PeakMilk)
        hash.Add("Breed_1_Table_MilkFat", ProgramSettings.Breed(hash("Breed_1")).MilkFat)
        hash.Add("Breed_1_Table_MilkProtein", ProgramSettings.Breed(hash("Breed_1")).MilkProtein)
        hash.Add("Breed_1_Table_Target_1st_Breeding", ProgramSettings.Breed(hash("Breed_1")).Target_1st_Breeding)
        hash.Add("Breed_1_Table_HideThickness", ProgramSettings.Breed(hash("Breed_1")).HideThickness)


        ' A second breed stored as "-" means there is none, and its seven table values copy
        ' Breed_1's. For example, Breed_1 Angus with Breed_2 "-" stores Angus's NEm under both
        ' Breed_1_Table_NEm and Breed_2_Table_NEm.
        If hash("Breed_2") = "-" Then
            hash.Add("Breed_2_Table_NEm", ProgramSettings.Breed(hash("Breed_1")).NEm)
            hash.Add("Breed_2_Table_BirthWt", ProgramSettings.Breed(hash("Breed_1")).BirthWt)
            hash.Add("Breed_2_Table_PeakMilk", ProgramSettings.Breed(hash("Breed_1")).PeakMilk)
            hash.Add("Breed_2_Table_MilkFat", ProgramSettings.Breed(hash("Breed_1")).MilkFat)
            hash.Add("Breed_2_Table_MilkProtein", ProgramSettings.Breed(hash("Breed_1")).MilkProtein)
            hash.Add("Breed_2_Table_Target_1st_Breeding", ProgramSettings.Breed(hash("Breed_1")).Target_1st_Breeding)
            hash.Add("Breed_2_Table_HideThickness", ProgramSettings.Breed(hash("Breed_1")).HideThickness)
        Else
            ' Any value other than "-", including an empty string, is looked up directly as a
            ' breed name.
            hash.Add("Breed_2_Table_NEm", ProgramSettings.Breed(hash("Breed_2")).NEm)
            hash.Add("Breed_2_Table_BirthWt", ProgramSettings.Breed(hash("Breed_2")).BirthWt)
            hash.Add("Breed_2_Table_PeakMilk", ProgramSettings.Breed(hash("Breed_2")).PeakMilk)
            hash.Add("Breed_2_Table_MilkFat", ProgramSettings.Breed(hash("Breed_2")).MilkFat)
            hash.Add("Breed_2_Table_MilkProtein", ProgramSettings.Breed(hash("Breed_2")).MilkProtein)
            hash.Add("Breed_2_Table_Target_1st_Breeding", ProgramSettings.Breed(hash("Breed_2")).Target_1st_Breeding)
            hash.Add("Breed_2_Table_HideThickness", ProgramSettings.Breed(hash("Breed_2")).HideThickness)
        End If

        ' The third breed follows the same "-" rule but always falls back to Breed_1, not Breed_2.
        ' With Breed_2 Jersey and Breed_3 "-", the third slot repeats Breed_1's values, not
        ' Jersey's.
        If hash("Breed_3") = "-" Then
            hash.Add("Breed_3_Table_NEm", ProgramSettings.Breed(hash("Breed_1")).NEm)
            hash.Add("Breed_3_Table_BirthWt", ProgramSettings.Breed(hash("Breed_1")).BirthWt)
            hash.Add("Breed_3_Table_PeakMilk", ProgramSettings.Breed(hash("Breed_1")).PeakMilk)
            hash.Add("Breed_3_Table_MilkFat", ProgramSettings.Breed(hash("Breed_1")).MilkFat)
            hash.Add("Breed_3_Table_MilkProtein", ProgramSettings.Breed(hash("Breed_1")).MilkProtein)
            hash.Add("Breed_3_Table_Target_1st_Breeding", ProgramSettings.Breed(hash("Breed_1")).Target_1st_Breeding)
            hash.Add("Breed_3_Table_HideThickness", ProgramSettings.Breed(hash("Breed_1")).HideThickness)
        Else
            hash.Add("Breed_3_Table_NEm", ProgramSettings.Breed(hash("Breed_3")).NEm)
            hash.Add("Breed_3_Table_BirthWt", ProgramSettings.Breed(hash("Breed_3")).BirthWt)
            hash.Add("Breed_3_Table_PeakMilk", ProgramSettings.Breed(hash("Breed_3")).PeakMilk)
            hash.Add("Breed_3_Table_MilkFat", ProgramSettings.Breed(hash("Breed_3")).MilkFat)
            hash.Add("Breed_3_Table_MilkProtein", ProgramSettings.Breed(hash("Breed_3")).MilkProtein)
            hash.Add("Breed_3_Table_Target_1st_Breeding", ProgramSettings.Breed(hash("Breed_3")).Target_1st_Breeding)
            hash.Add("Breed_3_Table_HideThickness", ProgramSettings.Breed(hash("Breed_3")).HideThickness)
        End If

        'And, get the related Ration Outputs...
        ',,,,,,,,,,,,,,,, Related Rations
        Dim rations As New List(Of RationOutput)
        ' Each recipe output of the input animal is wrapped in a new RationOutput. With no outputs
        ' the list stays empty and is still passed to the constructor.
        If C.RecipeOutputs.Count > 0 Then
            For i As Integer = 0 To C.RecipeOutputs.Count - 1
                rations.Add(New RationOutput(C.RecipeOutputs(i)))
            Next
        End If

        ' The ration is looked up by a name built from the input animal's RecipeName, not the
        ' RecipeName column. The capture date is appended in parentheses in the current culture's
        ' short date format, so a recipe named Mix A gives "Mix A (", then the short date, then
        ' ")". This call runs outside the Try, so its errors are not rewrapped.
        Dim Rat As clsRation = OutputsDB_Get_Ration(C.RecipeName & " (" & Capture_Date.ToShortDateString & ")", LocationName, CattleName, Capture_Date, CN)

        ' Declared outside the Try so that it is still in scope at the Return.
        Dim ReturnCattle As clsCattle
        ' Some keys are never added above, such as Rainfall, CleanWool, Scale_Weight, MeanSBW,
        ' PeriodDate_Start, Notes, the Breed z and r entries and the MET and LYS desired values.
        ' These read as Nothing from the Hashtable, so CSng and CInt give 0, CBool gives False,
        ' CStr gives Nothing and CDate gives the default Date value.
        Try
            ' Arguments are positional, so their order must match the clsCattle constructor
            ' exactly; two swapped Single values still compile. Besides the Hashtable values, the
            ' call passes literal Nothing and False, three My.Settings values and
            ' Misc_Cattle_Settings. It also takes the recipe and dry matter total from Rat, not
            ' the stored TotalDMFed column.
            ReturnCattle = New clsCattle(CStr(hash("CattleName")), _
                                         CStr(hash("LocationName")), _
                                         CStr(hash("SolutionLevel")), _
                                         CStr(hash("LocationType")), _
                                         CStr(hash("FarmType")), _
                                         CInt(hash("NumAnimals")), _
                                         CInt(hash("DaysInCycle")), _
                                         CStr(hash("AnimalType")), _
                                         CBool(hash("Meat_Breed")), _
                                         CSng(hash("Age")), _
                                         CInt(hash("DaysPreg")), _
                                         CInt(hash("DaysSinceCalving")), _
                                         CSng(hash("CalvingInterval")), _
                                         CSng(hash("CBW")), _
                                         CSng(hash("AOFC")), _
                                         CSng(hash("MilkProduction")), _
                                         CSng(hash("MilkFat")), _
                                         CSng(hash("MilkProtein")), _
                                         CSng(hash("MilkLactose")), _
                                         CStr(hash("IOFC_Calculation")), _
                                         CSng(hash("Actual_MilkProduction")), _
                                         CSng(hash("Actual_MilkFat")), _
                                         CSng(hash("Actual_MilkProtein")), _
                                         CSng(hash("Actual_MilkLactose")), _
                                         CSng(hash("RelativeMilkProd")), _
                                         CSng(hash("BCS9")), _
                                         CSng(hash("BCS5")), _
                                         CSng(hash("Target_BCS9")), _
                                         CSng(hash("Target_BCS5")), _
                                         CInt(hash("DaysToReachTargetBCS")), _
                                         CStr(hash("BreedType")), _
                                         CStr(hash("BreedingSystem")), _
                                         CStr(hash("Breed_1")), _
                                         CStr(hash("Breed_2")), _
                                         CStr(hash("Breed_3")), _
                                         CStr(hash("Additive")), _
                                         CStr(hash("HairDepth")), _
                                         CStr(hash("CoatCondition")), _
                                         CStr(hash("Panting")), _
                                         CSng(hash("Temp")), _
                                         CSng(hash("Prev_Temp")), _
                                         CSng(hash("RH")), _
                                         CSng(hash("Prev_RH")), _
                                         CSng(hash("Wind")), _
                                         CSng(hash("Prev_Wind")), _
                                         CSng(hash("HrsInSun")), _
                                         CSng(hash("Prev_HrsInSun")), _
                                         CBool(hash("StormExposure")), _
                                         CSng(hash("MinNightTemp")), _
                                         CSng(hash("HrsStanding")), _
                                         CInt(hash("NumPositionChanges")), _
                                         CSng(hash("FlatDistance")), _
                                         CSng(hash("SlopedDistance")), _
                                         CSng(hash("MudDepth")), _
                                         CInt(hash("Rainfall")), _
                                         CInt(hash("CleanWool")), _
                                         CBool(hash("Scale_Weight")),
                                         CStr(hash("HowToComputeGain")), _
                                         CSng(hash("MeanSBW")), _
                                         CSng(hash("MeanFBW")), _
                                         CSng(hash("MatureSBW")), _
                                         CSng(hash("MatureFBW")), _
                                         CDate(hash("PeriodDate_Start")), _
                                         CDate(hash("PeriodDate_End")), _
                                         CSng(hash("PeriodInSBW")), _
                                         CSng(hash("PeriodInFBW")), _
                                         CSng(hash("PeriodOutSBW")), _
                                         CSng(hash("PeriodOutFBW")), _
                                         CSng(hash("FinalSBW")), _
                                         CSng(hash("FinalFBW")), _
                                         CInt(hash("DaysInPeriod")), _
                                         CSng(hash("ADG")), _
                                         CSng(hash("FinalBodyFat")), _
                                         Nothing, _
                                         False, _
                                         CStr(hash("FeedingSheetNotes")), _
                                         CStr(hash("Notes")), _
                                         CInt(hash("FeedingSheet_By")), _
                                         CInt(hash("FeedingSheet_Amount")), _
                                         CInt(hash("FeedingSheet_perIntake")), _
                                         CInt(hash("FeedingSheet_Increment")), _
                                         CInt(hash("FeedingSheet_NumIncrements")), _
                                         CInt(hash("FeedingSheet_ForageRounding")), _
                                         CInt(hash("FeedingSheet_ConcentrateRounding")), _
                                         CInt(hash("FeedingSheet_MineralRounding")), _
                                         CInt(hash("FeedingSheet_CompositeRounding")), _
                                         CStr(hash("FeedingSheet_Font_Name")), _
                                         hash("FeedingSheet_Font_Size"), _
                                         CBool(hash("FeedSheetNotes_IncludeInReport")), _
                                         CBool(hash("Print_Feeding_Sheet_In_Spanish")), _
                                         CBool(hash("Use_Fat_Model")), _
                                         CBool(hash("Use_Version_5_Peptide_Model")), _
                                         CStr(hash("PsgRateEquation")), _
                                         CBool(hash("Use_Bact_Ash_Adjust")), _
                                         CBool(hash("Use_Avg_Bact_AA_Comp")), _
                                         CBool(hash("Use_Pitt_CHO_B3_kd_Adj")), _
                                         CSng(hash("km_FC")), _
                                         CSng(hash("km_NFC")), _
                                         CSng(hash("Yld_FC")), _
                                         CSng(hash("Yld_NFC")), _
                                         CSng(hash("N_Tissue_Constant")), _
                                         CSng(hash("N_Milk_Constant")), _
                                         CSng(hash("N_Feed_Constant")), _
                                         CSng(hash("N_Micro_Constant")), _
                                         CStr(hash("Protein_B3_kd")), _
                                         CSng(hash("Feed_ID_Ash")), _
                                         CSng(hash("Fat_TDN_Constant")), _
                                         CSng(hash("DE_Constant")), _
                                         CSng(hash("ME_Lact_NonDairy_Constant")), _
                                         CSng(hash("ME_Lact_Dairy_Constant")), _
                                         CSng(hash("NE_Lact_Constant")), _
                                         CSng(hash("FC_CP")), _
                                         CSng(hash("FC_TP")), _
                                         CSng(hash("FC_CW")), _
                                         CSng(hash("FC_NA")), _
                                         CSng(hash("FC_Sugar")), _
                                         CSng(hash("FC_StarchLike")), _
                                         CSng(hash("FC_CHO")), _
                                         CSng(hash("FC_Fat")), _
                                         CSng(hash("FC_Ash")), _
                                         CSng(hash("FC_ID_TP")), _
                                         CSng(hash("FC_ID_BNA")), _
                                         CSng(hash("FC_ID_CW")), _
                                         CSng(hash("FC_ID_CHO")), _
                                         CSng(hash("FC_ID_Fat")), _
                                         CSng(hash("FC_ID_Ash")), _
                                         CSng(hash("NFC_CP")), _
                                         CSng(hash("NFC_TP")), _
                                         CSng(hash("NFC_CW")), _
                                         CSng(hash("NFC_NA")), _
                                         CSng(hash("NFC_Sugar")), _
                                         CSng(hash("NFC_StarchLike")), _
                                         CSng(hash("NFC_CHO")), _
                                         CSng(hash("NFC_Fat")), _
                                         CSng(hash("NFC_Ash")), _
                                         CSng(hash("NFC_ID_TP")), _
                                         CSng(hash("NFC_ID_BNA")), _
                                         CSng(hash("NFC_ID_CW")), _
                                         CSng(hash("NFC_ID_CHO")), _
                                         CSng(hash("NFC_ID_Fat")), _
                                         CSng(hash("NFC_ID_Ash")), _
                                         CSng(hash("ID_TP")), _
                                         CSng(hash("ID_BNA")), _
                                         CSng(hash("ID_CW")), _
                                         CSng(hash("ID_CHO")), _
                                         CSng(hash("ID_Fat")), _
                                         CSng(hash("ID_Ash")), _
                                         CSng(hash("MET_CW")), _
                                         CSng(hash("LYS_CW")), _
                                         CSng(hash("ARG_CW")), _
                                         CSng(hash("THR_CW")), _
                                         CSng(hash("LEU_CW")), _
                                         CSng(hash("ILE_CW")), _
                                         CSng(hash("VAL_CW")), _
                                         CSng(hash("HIS_CW")), _
                                         CSng(hash("PHE_CW")), _
                                         CSng(hash("TRP_CW")), _
                                         CSng(hash("MET_NCW")), _
                                         CSng(hash("LYS_NCW")), _
                                         CSng(hash("ARG_NCW")), _
                                         CSng(hash("THR_NCW")), _
                                         CSng(hash("LEU_NCW")), _
                                         CSng(hash("ILE_NCW")), _
                                         CSng(hash("VAL_NCW")), _
                                         CSng(hash("HIS_NCW")), _
                                         CSng(hash("PHE_NCW")), _
                                         CSng(hash("TRP_NCW")), _
                                         CSng(hash("MET_Avg")), _
                                         CSng(hash("LYS_Avg")), _
                                         CSng(hash("ARG_Avg")), _
                                         CSng(hash("THR_Avg")), _
                                         CSng(hash("LEU_Avg")), _
                                         CSng(hash("ILE_Avg")), _
                                         CSng(hash("VAL_Avg")), _
                                         CSng(hash("HIS_Avg")), _
                                         CSng(hash("PHE_Avg")), _
                                         CSng(hash("TRP_Avg")), _
                                         CSng(hash("AA_Digest_CW")), _
                                         CSng(hash("AA_Digest_NCW")), _
                                         CSng(hash("Breed_1_Table_NEm")), _
                                         CSng(hash("Breed_1_Table_BirthWt")), _
                                         CSng(hash("Breed_1_Table_PeakMilk")), _
                                         CSng(hash("Breed_1_Table_MilkFat")), _
                                         CSng(hash("Breed_1_Table_MilkProtein")), _
                                         CSng(hash("Breed_1_Table_Target_1st_Breeding")), _
                                         CSng(hash("Breed_1_Table_HideThickness")), _
                                         CSng(hash("Breed_1_Table_z")), _
                                         CSng(hash("Breed_1_Table_r")), _
                                         CSng(hash("Breed_2_Table_NEm")), _
                                         CSng(hash("Breed_2_Table_BirthWt")), _
                                         CSng(hash("Breed_2_Table_PeakMilk")), _
                                         CSng(hash("Breed_2_Table_MilkFat")), _
                                         CSng(hash("Breed_2_Table_MilkProtein")), _
                                         CSng(hash("Breed_2_Table_Target_1st_Breeding")), _
                                         CSng(hash("Breed_2_Table_HideThickness")), _
                                         CSng(hash("Breed_2_Table_z")), _
                                         CSng(hash("Breed_2_Table_r")), _
                                         CSng(hash("Breed_3_Table_NEm")), _
                                         CSng(hash("Breed_3_Table_BirthWt")), _
                                         CSng(hash("Breed_3_Table_PeakMilk")), _
                                         CSng(hash("Breed_3_Table_MilkFat")), _
                                         CSng(hash("Breed_3_Table_MilkProtein")), _
                                         CSng(hash("Breed_3_Table_Target_1st_Breeding")), _
                                         CSng(hash("Breed_3_Table_HideThickness")), _
                                         CSng(hash("Breed_3_Table_z")), _
                                         CSng(hash("Breed_3_Table_r")), _
                                         My.Settings.MVA_kp_Switch, _
                                         CSng(hash("Coeff_Standing")), _
                                         CSng(hash("Coeff_Position")), _
                                         CSng(hash("Coeff_Flat")), _
                                         CSng(hash("Coeff_Slope")), _
                                         CSng(hash("Bell_Preg_NE_to_ME")), _
                                         CSng(hash("Bell_Preg_NP_to_MP")), _
                                         CSng(hash("BeefNRC_Preg_NE_to_ME")), _
                                         CSng(hash("BeefNRC_Preg_NP_to_MP")), _
                                         CSng(hash("Week_of_Peak_Lact")), _
                                         CSng(hash("Beef_Milk_Adj_24mo")), _
                                         CSng(hash("Beef_Milk_Adj_36mo")), _
                                         CSng(hash("NELact_to_MELact_Beef")), _
                                         CSng(hash("NPLact_to_MPLact_Dairy")), _
                                         CSng(hash("NPLact_to_MPLact_Beef")), _
                                         CSng(hash("MET_Tissue")), _
                                         CSng(hash("LYS_Tissue")), _
                                         CSng(hash("ARG_Tissue")), _
                                         CSng(hash("THR_Tissue")), _
                                         CSng(hash("LEU_Tissue")), _
                                         CSng(hash("ILE_Tissue")), _
                                         CSng(hash("VAL_Tissue")), _
                                         CSng(hash("HIS_Tissue")), _
                                         CSng(hash("PHE_Tissue")), _
                                         CSng(hash("TRP_Tissue")), _
                                         CSng(hash("MET_Milk")), _
                                         CSng(hash("LYS_Milk")), _
                                         CSng(hash("ARG_Milk")), _
                                         CSng(hash("THR_Milk")), _
                                         CSng(hash("LEU_Milk")), _
                                         CSng(hash("ILE_Milk")), _
                                         CSng(hash("VAL_Milk")), _
                                         CSng(hash("HIS_Milk")), _
                                         CSng(hash("PHE_Milk")), _
                                         CSng(hash("TRP_Milk")), _
                                         CSng(hash("MET_Maint")), _
                                         CSng(hash("LYS_Maint")), _
                                         CSng(hash("ARG_Maint")), _
                                         CSng(hash("THR_Maint")), _
                                         CSng(hash("LEU_Maint")), _
                                         CSng(hash("ILE_Maint")), _
                                         CSng(hash("VAL_Maint")), _
                                         CSng(hash("HIS_Maint")), _
                                         CSng(hash("PHE_Maint")), _
                                         CSng(hash("TRP_Maint")), _
                                         CSng(hash("MET_Preg")), _
                                         CSng(hash("LYS_Preg")), _
                                         CSng(hash("ARG_Preg")), _
                                         CSng(hash("THR_Preg")), _
                                         CSng(hash("LEU_Preg")), _
                                         CSng(hash("ILE_Preg")), _
                                         CSng(hash("VAL_Preg")), _
                                         CSng(hash("HIS_Preg")), _
                                         CSng(hash("PHE_Preg")), _
                                         CSng(hash("TRP_Preg")), _
                                         CSng(hash("MET_Lact")), _
                                         CSng(hash("LYS_Lact")), _
                                         CSng(hash("ARG_Lact")), _
                                         CSng(hash("THR_Lact")), _
                                         CSng(hash("LEU_Lact")), _
                                         CSng(hash("ILE_Lact")), _
                                         CSng(hash("VAL_Lact")), _
                                         CSng(hash("HIS_Lact")), _
                                         CSng(hash("PHE_Lact")), _
                                         CSng(hash("TRP_Lact")), _
                                         CSng(hash("Target_1st_Lact_Beef")), _
                                         CSng(hash("Target_2nd_Lact_Beef")), _
                                         CSng(hash("Target_3rd_Lact_Beef")), _
                                         CSng(hash("Target_gt3rd_Lact_Beef")), _
                                         CSng(hash("Target_1st_Lact_Dairy")), _
                                         CSng(hash("Target_2nd_Lact_Dairy")), _
                                         CSng(hash("Target_3rd_Lact_Dairy")), _
                                         CSng(hash("Target_gt3rd_Lact_Dairy")), _
                                         CSng(hash("Maint_NP_to_MP")), _
                                         CSng(hash("FtCHO_C16_0")), _
                                         CSng(hash("FtCHO_C16_1")), _
                                         CSng(hash("FtCHO_C18_0")), _
                                         CSng(hash("FtCHO_C_Other")), _
                                         CSng(hash("RumenFA_C16_0")), _
                                         CSng(hash("RumenFA_C16_1")), _
                                         CSng(hash("RumenFA_C18_0")), _
                                         CSng(hash("RumenFA_C_Other")), _
                                         CSng(hash("Rumen_FFA_Digest_C12")), _
                                         CSng(hash("Rumen_FFA_Digest_C14")), _
                                         CSng(hash("Rumen_FFA_Digest_C16_0")), _
                                         CSng(hash("Rumen_FFA_Digest_C16_1")), _
                                         CSng(hash("Rumen_FFA_Digest_C18_0")), _
                                         CSng(hash("Rumen_FFA_Digest_C18_1_Trans")),
                                         CSng(hash("Rumen_FFA_Digest_C18_1_Cis")), _
                                         CSng(hash("Rumen_FFA_Digest_C18_2")), _
                                         CSng(hash("Rumen_FFA_Digest_C18_3")), _
                                         CSng(hash("Rumen_FFA_Digest_C_Other")), _
                                         CSng(hash("Rumen_kd_Glycerol")), _
                                         CSng(hash("Rumen_kd_Pigment")), _
                                         CSng(hash("ID_Glycerol")), _
                                         CSng(hash("ID_Pigment")), _
                                         CSng(hash("Kb161_A")), _
                                         CSng(hash("Kb161_B")), _
                                         CSng(hash("Kb181_Trans_A")), _
                                         CSng(hash("Kb181_Trans_B")), _
                                         CSng(hash("Kb181_Cis_A")), _
                                         CSng(hash("Kb181_Cis_B")), _
                                       CSng(hash("Kb182_A")), _
                                       CSng(hash("Kb182_B")), _
                                       CSng(hash("Kb183_A")), _
                                       CSng(hash("Kb183_B")), _
                                       Rat.Recipe, _
                                       Rat.TotalDMFed, _
                                       rations, _
                                       Nothing, _
                                       My.Settings.Pred_DMI_Growing_Animal_Bias_Adjustment, _
                                       CSng(hash("MET_Desired_perMP")),
                                       CSng(hash("MET_Desired_g")),
                                       CSng(hash("MET_Desired_g_per_Mcal")),
                                       CSng(hash("LYS_Desired_perMP")),
                                       CSng(hash("LYS_Desired_g")),
                                       CSng(hash("LYS_Desired_g_per_Mcal")),
                                       Nothing,
                                       Misc_Cattle_Settings,
                                       My.Settings.Always_Use_Dairy_Min_Req_and_Supply)

        Catch ex As Exception
            ' Every failure inside the constructor call becomes an ApplicationException. Its
            ' message joins the string RM returns for the key "Error:", the original message and
            ' the original stack trace, so only that text travels with the new exception.
            Throw New ApplicationException(RM.GetString("Error:") & "  " & ex.Message & vbCrLf & "Stack Trace:  " & ex.StackTrace)
        End Try

        ' ReturnCattle is always assigned when this line runs, because a failed constructor call
        ' leaves through the Throw above.
        Return ReturnCattle

    End Function

End Module

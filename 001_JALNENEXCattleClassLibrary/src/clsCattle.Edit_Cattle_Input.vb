' Takes one input, picked by a text label, stores it on the cattle object, and can then rerun the
' model. Edit_Cattle_Input matches the label against a Select Case and assigns Value to the
' matching property. For many labels it also sets one or more Evaluate_ flags on the instance.
' When Evaluate_Cattle is True it ends by calling Evaluate. A few labels also call
' Set_WaterSource_Data or PredictedDryMatterIntake at once, whatever Evaluate_Cattle says. Option
' Strict Off lets the Object Value be assigned to typed properties, with the conversion done at
' run time, so a value of the wrong kind fails only when its case runs.
Option Strict Off
Option Explicit On

Partial Public Class clsCattle

#Region " Class Methods & Properties control sub routines "

	''' <summary>
	''' Stores one input and optionally recalculates. The label must match one of the Case strings
	''' exactly. A label that matches nothing stores nothing and raises no error, yet Evaluate still
	''' runs when Evaluate_Cattle is True. This method sets the Evaluate_ flags and never clears
	''' them, so they stay on the object between calls. A caller can therefore pass many inputs with
	''' Evaluate_Cattle False and pass True only on the last one, which gives one evaluation
	''' covering all the flags raised along the way.
	''' </summary>
	Public Sub Edit_Cattle_Input(ByVal Variable As String, ByVal Value As Object, Optional ByVal Evaluate_Cattle As Boolean = True)

        ' Called by users to change values in cattle level inputs
        ' Note: This is where a user interface will populate the data values when they are selected or input.
        ' Parameters: Variable - the name of the item that is being passed; Value - the value the item is being assigned; Evaluate_Cattle - Determines if the model should recalculate or not
        ' Assumptions: None
        ' Called by: User interface or test harness program
        ' Calls: Evaluate

        Try
#Disable Warning BC42016 ' Implicit conversion.
            ' The assignment and its flags share one case. In each case the property is written
            ' first and the flags after it, so if the conversion of Value throws, that case raises
            ' none of its flags. The exception then leaves through the Catch below before Evaluate
            ' is reached.
            Select Case Variable
                Case "Name"
                    ' The name is stored with no flag, so changing it alone asks for no
                    ' recalculation beyond the Evaluate call at the end.
                    Name = Value
                Case "Location"
                    ' "Location", "LocationName" and "Location Name" are three spellings that do
                    ' the same thing. Each writes Location and raises Evaluate_All. Evaluate_All
                    ' is the widest flag this method sets; it is also raised for animal type,
                    ' breeding system and each of the three breed choices.
                    Location = Value
                    Evaluate_All = True
                Case "LocationName"
                    Location = Value
                    Evaluate_All = True
                Case "Location Name"
                    Location = Value
                    Evaluate_All = True
                Case "Animal Type"
                    AnimalType = Value
                    Evaluate_All = True
                Case "Meat Breed"
                    ' Meat breed, location type, number of animals and days in cycle set no
                    ' Evaluate_ flag here. They count only through the Evaluate call at the end,
                    ' or through later code that reads them.
                    Meat_Breed = Value
                Case "Location Type"
                    LocationType = Value
                Case "Number of Animals"
                    NumAnimals = Value
                Case "Days In Cycle"
                    DaysInCycle = Value
                Case "Age (months)"
                    ' Age raises two flags: target weights and gain, and the MG flag. Pregnancy
                    ' days below add uterus and growth flags instead of MG. Days since calving
                    ' adds only the growth flag. Calving interval adds only the target-weight
                    ' flag.
                    Age = Value
                    Evaluate_TargetWeightsAndGain = True
                    Evaluate_MG = True
                Case "Days Pregnant"
                    DaysPreg = Value
                    Evaluate_TargetWeightsAndGain = True
                    Evaluate_Uterus = True
                    Evaluate_Growth = True
                Case "Days Since Calving"
                    DaysSinceCalving = Value
                    Evaluate_TargetWeightsAndGain = True
                    Evaluate_Growth = True
                Case "Calving Interval"
                    CalvingInterval = Value
                    Evaluate_TargetWeightsAndGain = True
                Case "Calf Birth Weight (kg)", _
                     "Calf Birth Weight (lbs)", _
                     "Calf Birth Weight", _
                     "CBW"
                    ' The four calf birth weight labels, kg, lbs, unitless and "CBW", all store
                    ' Value unchanged in CBW. This method does no unit conversion, so the label's
                    ' unit does not alter the stored number: 40 passed as "(lbs)" is stored as 40.
                    ' CBW raises both the target-weight flag and the uterus flag.
                    CBW = Value
                    Evaluate_TargetWeightsAndGain = True
                    Evaluate_Uterus = True
                Case "Age At First Calving (months)", _
                     "Age of First Calving (months)", _
                     "AOFC"
                    ' The "At" and "of" spellings of the age-at-first-calving label and the short
                    ' form "AOFC" are interchangeable. All three write AOFC and raise only the
                    ' target-weight flag.
                    AOFC = Value
                    Evaluate_TargetWeightsAndGain = True
                Case "Milk Production (kg/day)", _
                     "Milk Production (lbs/day)"
                    ' After MilkProduction is stored, Set_WaterSource_Data runs at once, even when
                    ' Evaluate_Cattle is False. Because it comes after the assignment, anything it
                    ' reads from this object already holds the new milk figure. The kg/day and
                    ' lbs/day labels both land in the same property.
                    MilkProduction = Value
                    Evaluate_MG = True
                    Set_WaterSource_Data()
                Case "Milk Fat"
                    ' Milk fat, true protein and lactose each raise only Evaluate_MG. No
                    ' water-source refresh happens here, unlike the milk production case above.
                    MilkFat = Value
                    Evaluate_MG = True
                Case "Milk True Protein"
                    MilkProtein = Value
                    Evaluate_MG = True
                Case "Milk Lactose"
                    MilkLactose = Value
                    Evaluate_MG = True
                Case "IOFC Calculation", _
                     "IOFC_Calculation"
                    IOFC_Calculation = Value
                    ' The income over feed cost inputs here and the Actual milk labels below set
                    ' no flag, so an Evaluate_MG request left by an earlier edit made with
                    ' Evaluate_Cattle False stays in place.
                Case "Actual Milk Production (kg/day)", _
                     "Actual Milk Production (lbs/day)"
                    ' The Actual_ milk fields are kept apart from MilkProduction, MilkFat,
                    ' MilkProtein and MilkLactose. Setting one never changes its planned
                    ' counterpart.
                    Actual_MilkProduction = Value
                Case "Actual Milk Fat"
                    Actual_MilkFat = Value
                Case "Actual Milk True Protein"
                    Actual_MilkProtein = Value
                Case "Actual Milk Lactose"
                    Actual_MilkLactose = Value
                Case "Relative Milk Production"
                    ' CSng converts explicitly before storing. A numeric string such as "0.9"
                    ' becomes 0.9, parsed with the current culture, and Nothing becomes 0. Text
                    ' that cannot be read as a number throws InvalidCastException, which the Catch
                    ' below rewraps. The same conversion is applied to days to target BCS, number
                    ' of position changes and days in period.
                    RelativeMilkProd = CSng(Value)
                    Evaluate_MG = True
                Case "BCS (1-9)"
                    ' The 1-9 and 1-5 condition scores, current and target, go to four separate
                    ' properties. Each raises Evaluate_Reserves. This method does not convert
                    ' between the two scales.
                    BCS9 = Value
                    Evaluate_Reserves = True
                Case "BCS (1-5)"
                    BCS5 = Value
                    Evaluate_Reserves = True
                Case "Target BCS (1-9)"
                    Target_BCS9 = Value
                    Evaluate_Reserves = True
                Case "Target BCS (1-5)"
                    Target_BCS5 = Value
                    Evaluate_Reserves = True
                Case "Days To Reach Target BCS"
                    ' A value of 120 is stored as 120.0 after CSng. The reserves flag lets the
                    ' next evaluation pick up the new time span.
                    DaysToReachTargetBCS = CSng(Value)
                    Evaluate_Reserves = True
                Case "Breed Type"
                    ' Breed type raises four flags but not Evaluate_All. The breeding system and
                    ' breed choices below raise Evaluate_All instead.
                    BreedType = Value
                    Evaluate_TargetWeightsAndGain = True
                    Evaluate_MG = True
                    Evaluate_Uterus = True
                    Evaluate_Growth = True
                Case "Breeding System"
                    BreedingSystem = Value
                    Evaluate_All = True
                Case "Primary Breed"
                    ' Primary, secondary and tertiary breeds go to Breed_1, Breed_2 and Breed_3 in
                    ' that order. The Breed_n_Table_ cases near the end of this method use the
                    ' same numbering.
                    Breed_1 = Value
                    Evaluate_All = True
                Case "Secondary Breed"
                    Breed_2 = Value
                    Evaluate_All = True
                Case "Tertiary Breed"
                    Breed_3 = Value
                    Evaluate_All = True
                Case "Additive"
                    Additive = Value
                Case "Hair Depth (cm)",
                     "Hair Depth (in)",
                     "Hair Depth (mm)"
                    ' The cm, in and mm hair depth labels all store Value as given in HairDepth.
                    ' Coat condition and panting that follow set no flag either.
                    HairDepth = Value
                Case "Coat Condition"
                    CoatCondition = Value
                Case "Panting"
                    Panting = Value
                Case "Temperature (deg. C)",
                     "Temperature (deg. F)"
                    ' Temperature is one of two inputs that refresh water-source data straight
                    ' away; milk production above is the other. Both temperature unit labels write
                    ' Temp, and the CETI/PETI flag is raised too.
                    Temp = Value
                    Evaluate_CETI_PETI = True
                    Set_WaterSource_Data()
                Case "Previous Temperature (deg. C)",
                                          "Previous Temperature (deg. F)"
                    ' Each weather input has a matching Previous input: temperature, humidity,
                    ' wind and hours in sun. Every one of these eight fields raises
                    ' Evaluate_CETI_PETI when set. Only the current temperature also triggers
                    ' Set_WaterSource_Data.
                    Prev_Temp = Value
                    Evaluate_CETI_PETI = True
                Case "Relative Humidity",
                                        "Relative Humidity (%)"
                    ' The labels with and without "(%)" share one property. Value is stored as
                    ' passed, so 65 and 0.65 are kept as different numbers.
                    RH = Value
                    Evaluate_CETI_PETI = True
                Case "Previous Relative Humidity",
                                        "Previous Relative Humidity (%)"
                    Prev_RH = Value
                    Evaluate_CETI_PETI = True
                Case "Wind Speed (kph)",
                     "Wind Speed (mph)"
                    Wind = Value
                    Evaluate_CETI_PETI = True
                Case "Previous Wind Speed (kph)",
                     "Previous Wind Speed (mph)"
                    Prev_Wind = Value
                    Evaluate_CETI_PETI = True
                Case "Hours in Sun"
                    HrsInSun = Value
                    Evaluate_CETI_PETI = True
                Case "Previous Hours in Sun"
                    Prev_HrsInSun = Value
                    Evaluate_CETI_PETI = True
                Case "Storm Exposure?"
                    ' Storm exposure and minimum night temperature set no flag. They reach the
                    ' model only through the Evaluate call at the end.
                    StormExposure = Value
                Case "Minimum Night Temperature (deg. C)",
                     "Minimum Night Temperature (deg. F)"
                    MinNightTemp = Value
                Case "Hours Standing"
                    ' Hours standing, position changes, flat and sloped distances, and mud depth
                    ' set no flag. The metric and imperial labels of each go to one property
                    ' unchanged.
                    HrsStanding = Value
                Case "Number of Position Changes"
                    NumPositionChanges = CSng(Value)
                Case "Flat Distance Walked (m)",
                     "Flat Distance Walked (ft)"
                    FlatDistance = Value
                Case "Sloped Distance Walked (m)",
                     "Sloped Distance Walked (ft)"
                    SlopedDistance = Value
                Case "Mud Depth (cm)",
                     "Mud Depth (in)"
                    MudDepth = Value
                Case "Rainfall (mm)",
                     "Rainfall",
                     "Rain Fall (mm)",
                     "Rain Fall"
                    ' Four spellings of rainfall, with and without the space and the unit, all
                    ' write Rainfall.
                    Rainfall = Value
                Case "Clean Wool (g/yr)",
                     "Clean Wool"
                    CleanWool = Value
                Case "Scale Weight?"
                    ' Scale weight and the clean wool entries above it set no flag.
                    Scale_Weight = Value
                Case "How To Compute Gain?"
                    ' How gain is computed, and every SBW and FBW weight below (mean, mature,
                    ' period-in, period-out and final, in kg or lbs), raise
                    ' Evaluate_TargetWeightsAndGain. The same flag is set whichever of these is
                    ' changed.
                    HowToComputeGain = Value
                    Evaluate_TargetWeightsAndGain = True
                Case "Mean SBW (kg)",
                        "Mean SBW (lbs)"
                    MeanSBW = Value
                    Evaluate_TargetWeightsAndGain = True
                Case "Mature SBW (kg)",
                        "Mature SBW (lbs)"
                    MatureSBW = Value
                    Evaluate_TargetWeightsAndGain = True
                Case "PeriodDate_Start"
                    ' The period start and end values are stored with no flag. Any conversion into
                    ' the property's type happens implicitly here, and a failure rewraps through
                    ' the Catch below.
                    PeriodDate_Start = Value
                Case "PeriodDate_End"
                    PeriodDate_End = Value
                Case "Period-In SBW (kg)",
                     "Period-In SBW (lbs)"
                    PeriodInSBW = Value
                    Evaluate_TargetWeightsAndGain = True
                Case "Period-Out SBW (kg)",
                     "Period-Out SBW (lbs)"
                    PeriodOutSBW = Value
                    Evaluate_TargetWeightsAndGain = True
                Case "Final SBW (kg)",
                     "Final SBW (lbs)"
                    FinalSBW = Value
                    Evaluate_TargetWeightsAndGain = True
                Case "Mean FBW (kg)",
                     "Mean FBW (lbs)"
                    MeanFBW = Value
                    Evaluate_TargetWeightsAndGain = True
                Case "Mature FBW (kg)",
                     "Mature FBW (lbs)"
                    MatureFBW = Value
                    Evaluate_TargetWeightsAndGain = True
                Case "Period-In FBW (kg)",
                     "Period-In FBW (lbs)"
                    PeriodInFBW = Value
                    Evaluate_TargetWeightsAndGain = True
                Case "Period-Out FBW (kg)",
                     "Period-Out FBW (lbs)"
                    PeriodOutFBW = Value
                    Evaluate_TargetWeightsAndGain = True
                Case "Final FBW (kg)",
                     "Final FBW (lbs)"
                    FinalFBW = Value
                    Evaluate_TargetWeightsAndGain = True
                Case "Days in Growth Period",
                     "Days in Period",
                     "Days In Period"
                    ' Three spellings map to DaysInPeriod: "Days in Growth Period", "Days in
                    ' Period" and "Days In Period". CSng turns "90" into 90.0 before it is stored.
                    DaysInPeriod = CSng(Value)
                    Evaluate_TargetWeightsAndGain = True
                Case "ADG (kg/day)",
                     "ADG (lbs/day)",
                     "ADG"
                    ' ADG and final body fat raise the same target-weight flag as the weight
                    ' inputs.
                    ADG = Value
                    Evaluate_TargetWeightsAndGain = True
                Case "Final Body Fat (%)",
                     "Final Body Fat"
                    FinalBodyFat = Value
                    Evaluate_TargetWeightsAndGain = True
                Case "Water Source",
                     "WaterSource"
                    ' A Nothing value clears WaterSource. Any other value must be a
                    ' clsWaterSource_Sample, or CType throws InvalidCastException. The cast sample
                    ' is passed to the clsWaterSource_Sample constructor, and the new instance is
                    ' what the field holds. Set_WaterSource_Data runs after this, so it sees the
                    ' new field or the cleared one.
                    If Not IsNothing(Value) Then WaterSource = New clsWaterSource_Sample(CType(Value, clsWaterSource_Sample)) Else WaterSource = Nothing
                    Set_WaterSource_Data()
                Case "Use Water Source",
                     "Use WaterSource",
                     "UseWaterSource"
                    ' The three spellings of the use-water-source switch all store the value and
                    ' then call Set_WaterSource_Data at once. The refresh therefore follows the
                    ' switch even when Evaluate_Cattle is False.
                    Use_WaterSource = Value
                    Set_WaterSource_Data()
                Case "Solution Level"
                    ' The solution level and every FeedingSheet_, font, notes and Spanish printing
                    ' setting below are stored with no flag.
                    SolutionLevel = Value
                Case "FeedingSheet_By"
                    FeedingSheet_By = Value
                Case "FeedingSheet_Amount"
                    FeedingSheet_Amount = Value
                Case "FeedingSheet_perIntake"
                    FeedingSheet_perIntake = Value
                Case "FeedingSheet_Increment"
                    FeedingSheet_Increment = Value
                Case "FeedingSheet_NumIncrements"
                    FeedingSheet_NumIncrements = Value
                Case "FeedingSheet_ForageRounding"
                    FeedingSheet_ForageRounding = Value
                Case "FeedingSheet_ConcentrateRounding"
                    FeedingSheet_ConcentrateRounding = Value
                Case "FeedingSheet_MineralRounding"
                    FeedingSheet_MineralRounding = Value
                Case "FeedingSheet_CompositeRounding"
                    FeedingSheet_CompositeRounding = Value
                Case "FeedingSheet_Font_Name"
                    FeedingSheet_Font_Name = Value
                Case "FeedingSheet_Font_Size"
                    FeedingSheet_Font_Size = Value
                Case "FeedSheetNotes_IncludeInReport"
                    FeedSheetNotes_IncludeInReport = Value
                Case "Print_Feeding_Sheet_In_Spanish"
                    Print_Feeding_Sheet_In_Spanish = Value

                Case "Use Average Bacterial AA Composition?"
                    ' From here to the Yld_ entries, each label is the property's own name and
                    ' only stores Value. This covers the model switches, digestion and fatty-acid
                    ' constants, and the per-amino-acid values for each use. None of them raises a
                    ' flag, so they take effect only through the Evaluate call at the end, or
                    ' through later code that reads them.
                    Use_Avg_Bact_AA_Comp = Value
                Case "Use Bacterial Ash Adjustment?"
                    Use_Bact_Ash_Adjust = Value
                Case "Use Fat Model?"
                    Use_Fat_Model = Value
                Case "Use Version 5 Peptide Model?"
                    UseVersion5PeptideModel = Value
                Case "Use Pitt CHO-B3-kd Adj?"
                    Use_Pitt_CHO_B3_kd_Adj = Value
                Case "Protein-B3 kd"
                    Protein_B3_kd = Value
                Case "Passage Rate Equation"
                    PsgRateEquation = Value
                Case "AA_Digest_CW"
                    AA_Digest_CW = Value
                Case "AA_Digest_NCW"
                    AA_Digest_NCW = Value
                Case "ARG_Avg"
                    ARG_Avg = Value
                Case "ARG_CW"
                    ARG_CW = Value
                Case "ARG_Lact"
                    ARG_Lact = Value
                Case "ARG_Maint"
                    ARG_Maint = Value
                Case "ARG_Milk"
                    ARG_Milk = Value
                Case "ARG_NCW"
                    ARG_NCW = Value
                Case "ARG_Preg"
                    ARG_Preg = Value
                Case "ARG_Tissue"
                    ARG_Tissue = Value
                Case "Beef_Milk_Adj_24mo"
                    Beef_Milk_Adj_24mo = Value
                Case "Beef_Milk_Adj_36mo"
                    Beef_Milk_Adj_36mo = Value
                Case "BeefNRC_Preg_NE_to_ME"
                    BeefNRC_Preg_NE_to_ME = Value
                Case "BeefNRC_Preg_NP_to_MP"
                    BeefNRC_Preg_NP_to_MP = Value
                Case "Bell_Preg_NE_to_ME"
                    Bell_Preg_NE_to_ME = Value
                Case "Bell_Preg_NP_to_MP"
                    Bell_Preg_NP_to_MP = Value
                Case "Coeff_Flat"
                    Coeff_Flat = Value
                Case "Coeff_Position"
                    Coeff_Position = Value
                Case "Coeff_Slope"
                    Coeff_Slope = Value
                Case "Coeff_Standing"
                    Coeff_Standing = Value
                Case "DE_Constant"
                    DE_Constant = Value
                Case "Fat_TDN_Constant"
                    Fat_TDN_Constant = Value
                Case "FC_Ash"
                    FC_Ash = Value
                Case "FC_CHO"
                    FC_CHO = Value
                Case "FC_CP"
                    FC_CP = Value
                Case "FC_CW"
                    FC_CW = Value
                Case "FC_Fat"
                    FC_Fat = Value
                Case "FC_ID_Ash"
                    FC_ID_Ash = Value
                Case "FC_ID_BNA"
                    FC_ID_BNA = Value
                Case "FC_ID_CHO"
                    FC_ID_CHO = Value
                Case "FC_ID_CW"
                    FC_ID_CW = Value
                Case "FC_ID_Fat"
                    FC_ID_Fat = Value
                Case "FC_ID_TP"
                    FC_ID_TP = Value
                Case "FC_NA"
                    FC_NA = Value
                Case "FC_StarchLike"
                    FC_StarchLike = Value
                Case "FC_Sugar"
                    FC_Sugar = Value
                Case "FC_TP"
                    FC_TP = Value
                Case "Feed_ID_Ash"
                    Feed_ID_Ash = Value
                Case "FtCHO_C_Other"
                    FtCHO_C_Other = Value
                Case "FtCHO_C16_0"
                    FtCHO_C16_0 = Value
                Case "FtCHO_C16_1"
                    FtCHO_C16_1 = Value
                Case "FtCHO_C18_0"
                    FtCHO_C18_0 = Value
                Case "HIS_Avg"
                    HIS_Avg = Value
                Case "HIS_CW"
                    HIS_CW = Value
                Case "HIS_Lact"
                    HIS_Lact = Value
                Case "HIS_Maint"
                    HIS_Maint = Value
                Case "HIS_Milk"
                    HIS_Milk = Value
                Case "HIS_NCW"
                    HIS_NCW = Value
                Case "HIS_Preg"
                    HIS_Preg = Value
                Case "HIS_Tissue"
                    HIS_Tissue = Value
                Case "ID_Ash"
                    ID_Ash = Value
                Case "ID_BNA"
                    ID_BNA = Value
                Case "ID_CHO"
                    ID_CHO = Value
                Case "ID_CW"
                    ID_CW = Value
                Case "ID_Fat"
                    ID_Fat = Value
                Case "ID_Glycerol"
                    ID_Glycerol = Value
                Case "ID_Pigment"
                    ID_Pigment = Value
                Case "ID_TP"
                    ID_TP = Value
                Case "ILE_Avg"
                    ' The amino-acid entries come in eight groups of eight. For each acid there is
                    ' one entry each for Avg, CW, Lact, Maint, Milk, NCW, Preg and Tissue.
                    ' Changing one does not touch the others in its group.
                    ILE_Avg = Value
                Case "ILE_CW"
                    ILE_CW = Value
                Case "ILE_Lact"
                    ILE_Lact = Value
                Case "ILE_Maint"
                    ILE_Maint = Value
                Case "ILE_Milk"
                    ILE_Milk = Value
                Case "ILE_NCW"
                    ILE_NCW = Value
                Case "ILE_Preg"
                    ILE_Preg = Value
                Case "ILE_Tissue"
                    ILE_Tissue = Value
                Case "Kb161_A"
                    Kb161_A = Value
                Case "Kb161_B"
                    Kb161_B = Value
                Case "Kb181_Cis_A"
                    Kb181_Cis_A = Value
                Case "Kb181_Cis_B"
                    Kb181_Cis_B = Value
                Case "Kb181_Trans_A"
                    Kb181_Trans_A = Value
                Case "Kb181_Trans_B"
                    Kb181_Trans_B = Value
                Case "Kb182_A"
                    Kb182_A = Value
                Case "Kb182_B"
                    Kb182_B = Value
                Case "Kb183_A"
                    Kb183_A = Value
                Case "Kb183_B"
                    Kb183_B = Value
                Case "km_FC"
                    km_FC = Value
                Case "km_NFC"
                    km_NFC = Value
                Case "LEU_Avg"
                    LEU_Avg = Value
                Case "LEU_CW"
                    LEU_CW = Value
                Case "LEU_Lact"
                    LEU_Lact = Value
                Case "LEU_Maint"
                    LEU_Maint = Value
                Case "LEU_Milk"
                    LEU_Milk = Value
                Case "LEU_NCW"
                    LEU_NCW = Value
                Case "LEU_Preg"
                    LEU_Preg = Value
                Case "LEU_Tissue"
                    LEU_Tissue = Value
                Case "LYS_Avg"
                    LYS_Avg = Value
                Case "LYS_CW"
                    LYS_CW = Value
                Case "LYS_Lact"
                    LYS_Lact = Value
                Case "LYS_Maint"
                    LYS_Maint = Value
                Case "LYS_Milk"
                    LYS_Milk = Value
                Case "LYS_NCW"
                    LYS_NCW = Value
                Case "LYS_Preg"
                    LYS_Preg = Value
                Case "LYS_Tissue"
                    LYS_Tissue = Value
                Case "Maint_NP_to_MP"
                    Maint_NP_to_MP = Value
                Case "ME_Lact_Dairy_Constant"
                    ' The dairy and non-dairy lactation constants are separate properties. Each
                    ' label writes only its own.
                    ME_Lact_Dairy_Constant = Value
                Case "ME_Lact_NonDairy_Constant"
                    ME_Lact_NonDairy_Constant = Value
                Case "MET_Avg"
                    MET_Avg = Value
                Case "MET_CW"
                    MET_CW = Value
                Case "MET_Lact"
                    MET_Lact = Value
                Case "MET_Maint"
                    MET_Maint = Value
                Case "MET_Milk"
                    MET_Milk = Value
                Case "MET_NCW"
                    MET_NCW = Value
                Case "MET_Preg"
                    MET_Preg = Value
                Case "MET_Tissue"
                    MET_Tissue = Value
                Case "N_Feed_Constant"
                    N_Feed_Constant = Value
                Case "N_Micro_Constant"
                    N_Micro_Constant = Value
                Case "N_Milk_Constant"
                    N_Milk_Constant = Value
                Case "N_Tissue_Constant"
                    N_Tissue_Constant = Value
                Case "NE_Lact_Constant"
                    NE_Lact_Constant = Value
                Case "NELact_to_MELact_Beef"
                    NELact_to_MELact_Beef = Value
                Case "NFC_Ash"
                    NFC_Ash = Value
                Case "NFC_CHO"
                    NFC_CHO = Value
                Case "NFC_CP"
                    NFC_CP = Value
                Case "NFC_CW"
                    NFC_CW = Value
                Case "NFC_Fat"
                    NFC_Fat = Value
                Case "NFC_ID_Ash"
                    NFC_ID_Ash = Value
                Case "NFC_ID_BNA"
                    NFC_ID_BNA = Value
                Case "NFC_ID_CHO"
                    NFC_ID_CHO = Value
                Case "NFC_ID_CW"
                    NFC_ID_CW = Value
                Case "NFC_ID_Fat"
                    NFC_ID_Fat = Value
                Case "NFC_ID_TP"
                    NFC_ID_TP = Value
                Case "NFC_NA"
                    NFC_NA = Value
                Case "NFC_StarchLike"
                    NFC_StarchLike = Value
                Case "NFC_Sugar"
                    NFC_Sugar = Value
                Case "NFC_TP"
                    NFC_TP = Value
                Case "NPLact_to_MPLact_Beef"
                    NPLact_to_MPLact_Beef = Value
                Case "NPLact_to_MPLact_Dairy"
                    NPLact_to_MPLact_Dairy = Value
                Case "PHE_Avg"
                    PHE_Avg = Value
                Case "PHE_CW"
                    PHE_CW = Value
                Case "PHE_Lact"
                    PHE_Lact = Value
                Case "PHE_Maint"
                    PHE_Maint = Value
                Case "PHE_Milk"
                    PHE_Milk = Value
                Case "PHE_NCW"
                    PHE_NCW = Value
                Case "PHE_Preg"
                    PHE_Preg = Value
                Case "PHE_Tissue"
                    PHE_Tissue = Value
                Case "Rumen_FFA_Digest_C_Other"
                    Rumen_FFA_Digest_C_Other = Value
                Case "Rumen_FFA_Digest_C12"
                    Rumen_FFA_Digest_C12 = Value
                Case "Rumen_FFA_Digest_C14"
                    Rumen_FFA_Digest_C14 = Value
                Case "Rumen_FFA_Digest_C16_0"
                    Rumen_FFA_Digest_C16_0 = Value
                Case "Rumen_FFA_Digest_C16_1"
                    Rumen_FFA_Digest_C16_1 = Value
                Case "Rumen_FFA_Digest_C18_0"
                    Rumen_FFA_Digest_C18_0 = Value
                Case "Rumen_FFA_Digest_C18_1_Cis"
                    Rumen_FFA_Digest_C18_1_Cis = Value
                Case "Rumen_FFA_Digest_C18_1_Trans"
                    Rumen_FFA_Digest_C18_1_Trans = Value
                Case "Rumen_FFA_Digest_C18_2"
                    Rumen_FFA_Digest_C18_2 = Value
                Case "Rumen_FFA_Digest_C18_3"
                    Rumen_FFA_Digest_C18_3 = Value
                Case "Rumen_kd_Glycerol"
                    Rumen_kd_Glycerol = Value
                Case "Rumen_kd_Pigment"
                    Rumen_kd_Pigment = Value
                Case "RumenFA_C_Other"
                    RumenFA_C_Other = Value
                Case "RumenFA_C16_0"
                    RumenFA_C16_0 = Value
                Case "RumenFA_C16_1"
                    RumenFA_C16_1 = Value
                Case "RumenFA_C18_0"
                    RumenFA_C18_0 = Value
                Case "Target_1st_Lact_Beef"
                    ' The lactation targets come in beef and dairy pairs for the first, second,
                    ' third and later lactations. Each label writes one of these eight properties.
                    Target_1st_Lact_Beef = Value
                Case "Target_1st_Lact_Dairy"
                    Target_1st_Lact_Dairy = Value
                Case "Target_2nd_Lact_Beef"
                    Target_2nd_Lact_Beef = Value
                Case "Target_2nd_Lact_Dairy"
                    Target_2nd_Lact_Dairy = Value
                Case "Target_3rd_Lact_Beef"
                    Target_3rd_Lact_Beef = Value
                Case "Target_3rd_Lact_Dairy"
                    Target_3rd_Lact_Dairy = Value
                Case "Target_gt3rd_Lact_Beef"
                    Target_gt3rd_Lact_Beef = Value
                Case "Target_gt3rd_Lact_Dairy"
                    Target_gt3rd_Lact_Dairy = Value
                Case "THR_Avg"
                    THR_Avg = Value
                Case "THR_CW"
                    THR_CW = Value
                Case "THR_Lact"
                    THR_Lact = Value
                Case "THR_Maint"
                    THR_Maint = Value
                Case "THR_Milk"
                    THR_Milk = Value
                Case "THR_NCW"
                    THR_NCW = Value
                Case "THR_Preg"
                    THR_Preg = Value
                Case "THR_Tissue"
                    THR_Tissue = Value
                Case "TRP_Avg"
                    TRP_Avg = Value
                Case "TRP_CW"
                    TRP_CW = Value
                Case "TRP_Lact"
                    TRP_Lact = Value
                Case "TRP_Maint"
                    TRP_Maint = Value
                Case "TRP_Milk"
                    TRP_Milk = Value
                Case "TRP_NCW"
                    TRP_NCW = Value
                Case "TRP_Preg"
                    TRP_Preg = Value
                Case "TRP_Tissue"
                    TRP_Tissue = Value
                Case "VAL_Avg"
                    VAL_Avg = Value
                Case "VAL_CW"
                    VAL_CW = Value
                Case "VAL_Lact"
                    VAL_Lact = Value
                Case "VAL_Maint"
                    VAL_Maint = Value
                Case "VAL_Milk"
                    VAL_Milk = Value
                Case "VAL_NCW"
                    VAL_NCW = Value
                Case "VAL_Preg"
                    VAL_Preg = Value
                Case "VAL_Tissue"
                    VAL_Tissue = Value
                Case "Week_of_Peak_Lact"
                    Week_of_Peak_Lact = Value
                Case "Yld_FC"
                    Yld_FC = Value
                Case "Yld_NFC"
                    Yld_NFC = Value
                Case "Breed_1_Table_NEm"
                    ' Every Breed_n_Table_ value raises Evaluate_BreedValues, unlike the constants
                    ' above. There are nine entries per breed slot: NEm, birth weight, peak milk,
                    ' milk fat, milk protein, target first breeding, hide thickness, z and r.
                    ' Slots 1, 2 and 3 repeat the same pattern.
                    Breed_1_Table_NEm = Value
                    Evaluate_BreedValues = True
                Case "Breed_1_Table_BirthWt"
                    Breed_1_Table_BirthWt = Value
                    Evaluate_BreedValues = True
                Case "Breed_1_Table_PeakMilk"
                    Breed_1_Table_PeakMilk = Value
                    Evaluate_BreedValues = True
                Case "Breed_1_Table_MilkFat"
                    Breed_1_Table_MilkFat = Value
                    Evaluate_BreedValues = True
                Case "Breed_1_Table_MilkProtein"
                    Breed_1_Table_MilkProtein = Value
                    Evaluate_BreedValues = True
                Case "Breed_1_Table_Target_1st_Breeding"
                    Breed_1_Table_Target_1st_Breeding = Value
                    Evaluate_BreedValues = True
                Case "Breed_1_Table_HideThickness"
                    Breed_1_Table_HideThickness = Value
                    Evaluate_BreedValues = True
                Case "Breed_1_Table_z"
                    Breed_1_Table_z = Value
                    Evaluate_BreedValues = True
                Case "Breed_1_Table_r"
                    Breed_1_Table_r = Value
                    Evaluate_BreedValues = True
                Case "Breed_2_Table_NEm"
                    ' The second breed slot has the same nine entries and the same flag as the
                    ' first.
                    Breed_2_Table_NEm = Value
                    Evaluate_BreedValues = True
                Case "Breed_2_Table_BirthWt"
                    Breed_2_Table_BirthWt = Value
                    Evaluate_BreedValues = True
                Case "Breed_2_Table_PeakMilk"
                    Breed_2_Table_PeakMilk = Value
                    Evaluate_BreedValues = True
                Case "Breed_2_Table_MilkFat"
                    Breed_2_Table_MilkFat = Value
                    Evaluate_BreedValues = True
                Case "Breed_2_Table_MilkProtein"
                    Breed_2_Table_MilkProtein = Value
                    Evaluate_BreedValues = True
                Case "Breed_2_Table_Target_1st_Breeding"
                    Breed_2_Table_Target_1st_Breeding = Value
                    Evaluate_BreedValues = True
                Case "Breed_2_Table_HideThickness"
                    Breed_2_Table_HideThickness = Value
                    Evaluate_BreedValues = True
                Case "Breed_2_Table_z"
                    Breed_2_Table_z = Value
                    Evaluate_BreedValues = True
                Case "Breed_2_Table_r"
                    Breed_2_Table_r = Value
                    Evaluate_BreedValues = True
                Case "Breed_3_Table_NEm"
                    ' The third breed slot has the same nine entries and the same flag as the
                    ' first.
                    Breed_3_Table_NEm = Value
                    Evaluate_BreedValues = True
                Case "Breed_3_Table_BirthWt"
                    Breed_3_Table_BirthWt = Value
                    Evaluate_BreedValues = True
                Case "Breed_3_Table_PeakMilk"
                    Breed_3_Table_PeakMilk = Value
                    Evaluate_BreedValues = True
                Case "Breed_3_Table_MilkFat"
                    Breed_3_Table_MilkFat = Value
                    Evaluate_BreedValues = True
                Case "Breed_3_Table_MilkProtein"
                    Breed_3_Table_MilkProtein = Value
                    Evaluate_BreedValues = True
                Case "Breed_3_Table_Target_1st_Breeding"
                    Breed_3_Table_Target_1st_Breeding = Value
                    Evaluate_BreedValues = True
                Case "Breed_3_Table_HideThickness"
                    Breed_3_Table_HideThickness = Value
                    Evaluate_BreedValues = True
                Case "Breed_3_Table_z"
                    Breed_3_Table_z = Value
                    Evaluate_BreedValues = True
                Case "Breed_3_Table_r"
                    Breed_3_Table_r = Value
                    Evaluate_BreedValues = True
                Case "MVA_kp_Switch"
                    ' The kp switch is stored with no flag.
                    MVA_kp_Switch = Value
                Case "Pred_DMI_Growing_Animal_Bias_Adjustment"
                    ' This case writes the underscore field directly rather than through a
                    ' property. It then calls PredictedDryMatterIntake at once. That recalculation
                    ' happens even when Evaluate_Cattle is False, and it runs before any Evaluate
                    ' call below.
                    _Pred_DMI_Growing_Animal_Bias_Adjustment = Value
                    PredictedDryMatterIntake()
            End Select
#Enable Warning BC42016 ' Implicit conversion.
        Catch ex As Exception
            ' A failed conversion or assignment surfaces as an ApplicationException that carries
            ' only the message text. The original exception type and stack trace are not attached.
            ' Evaluate is skipped, because the throw leaves the method.
            Throw New ApplicationException(ex.Message)
        End Try

        ' This runs only after a successful assignment, so the new value is already stored when
        ' Evaluate starts. If Evaluate then throws, the input stays stored and the flags stay set
        ' on the object.
        If Evaluate_Cattle Then
            Try
                Evaluate()
            Catch ex As Exception
                ' Errors from Evaluate are wrapped the same way as assignment errors. A caller
                ' sees an ApplicationException with the message in both cases and cannot tell from
                ' the type which stage failed.
                Throw New ApplicationException(ex.Message)
            End Try
        End If

    End Sub

#End Region

End Class

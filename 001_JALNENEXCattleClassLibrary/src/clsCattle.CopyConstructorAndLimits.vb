' Builds a new clsCattle from an existing one and declares this class's amino-acid arrays,
' target-weight arrays and the public per-field minimum and maximum limits. The constructor reads
' every input from the source object. Sub-objects such as the ration, body parts, water source and
' supplement-feed list are rebuilt through their own constructors, and scalar settings are
' assigned directly. Recipe result tables start empty. After the copy, the per-amino-acid fields
' are packed into arrays, lactation conversion factors are chosen by breed type, every Evaluate_
' flag is raised, and Evaluate runs unless the caller turns it off.
Option Strict On
Partial Public Class clsCattle
#Region "Cattle Constructors"
    ''' <summary>
    ''' Copy constructor. NewName replaces the copied name unless it is left at its "N/A" default.
    ''' With Evaluate_Cattle set to False the copy is returned without running Evaluate, so its
    ''' recipe tables stay empty until a later evaluation fills them.
    ''' </summary>
    Public Sub New(ByVal ExistingCattle As clsCattle, _
                   Optional ByVal NewName As String = "N/A", _
                   Optional ByVal Evaluate_Cattle As Boolean = True)

        ' Cleared first so the new object never starts with an error message, whatever the source
        ' object held.
        ErrorMsg = ""

        ' Local alias for the source, used for every read below and released once the copying is
        ' done.
        Dim oCattle As clsCattle = ExistingCattle

        ' Assigned directly rather than passed through a copy constructor as the ration is.
        _Misc_Settings = oCattle.Misc_Settings

        '_Ration
        _Ration = New clsRation(oCattle.Ration)
        ' Set after the ration copy is built, so the ration ends up with the same settings object
        ' as this cattle's own Misc_Settings field.
        _Ration.Misc_Settings = oCattle.Misc_Settings
        '_MG
        If Not IsNothing(oCattle.MG) Then _MG = New clsMammaryGland(oCattle.MG)
        '_GIT
        If Not IsNothing(oCattle.GIT) Then _GIT = New clsGIT(oCattle.GIT)
        '_Uterus
        If Not IsNothing(oCattle.Uterus) Then _Uterus = New clsUterus(oCattle.Uterus)
        '_Growth
        If Not IsNothing(oCattle.Growth) Then _Growth = New clsGrowth(oCattle.Growth)
        '_Reserves
        If Not IsNothing(oCattle.Reserves) Then _Reserves = New clsReserves(oCattle.Reserves)
        '_Wool
        If Not IsNothing(oCattle.Wool) Then _Wool = New clsWool(oCattle.Wool)

        'Individual Cattle Name - cloned
        If NewName = "N/A" Then
            ' NewName is still the "N/A" default, so the source's name is kept; passing "N/A"
            ' explicitly has the same effect as passing nothing.
            _Name = oCattle.Name
        Else
            ' Any other string, including an empty one, becomes the name as given.
            _Name = NewName
        End If

        'Location Variables (Shared)
        _Location = oCattle.Location        'Recipe, Feed Library or Herd from which they were cloned (listed individually, thus shared)
        ' Location, solution level, location type, farm type and group size are assigned as-is
        ' from the source, with no range checks.
        _SolutionLevel = oCattle.SolutionLevel 'NonPreg UVM, Preg UVM or Fetus Linked Iteratively (Shared)
        _LocationType = oCattle.LocationType  'Location type (RecipeName, FdLibrary or Herd NameName) (Shared)
        _FarmType = oCattle.FarmType        'The farm type (Dairy, Beef Range, etc) (Shared)
        ' Copied without comparing against NumAnimals_MIN or NumAnimals_MAX; none of the limit
        ' fields below are read anywhere in this constructor.
        _NumAnimals = oCattle.NumAnimals      'Number of Animals in the group (shared)
        ' Carried over unchanged, as are the other cost-period settings.
        _DaysInCycle = oCattle.DaysInCycle    'Number of Days the ration is fed (for cost purposes)

        'Animal Type Variables
        _AnimalType = oCattle.AnimalType          'Lact, NonLact Preg Heifer, NonLact Open Cow, Bull, Heifer/Steer 
        ' Copied before Set_Min_Max_Values runs, although that call takes the animal type as an
        ' argument rather than reading this field.
        _Meat_Breed = oCattle.Meat_Breed        ''All Types except Dairy: Angus, Hereford, Charolais, etc)

        ' Receives the source's animal type directly, so its input does not depend on the
        ' assignment order of the lines above it.
        Set_Min_Max_Values(oCattle.AnimalType)

        'Physiological Status Variables (used for most animal types)
        _Age = oCattle.Age                      'Age in Months
        ' Pregnancy and calving day counts are copied as they are; the constructor does not
        ' recheck the relationship described on the CalvingInterval line.
        _DaysPreg = oCattle.DaysPreg              'Days Pregnart (Heifer, NonLact PregCow, Lact Cow)
        _DaysSinceCalving = oCattle.DaysSinceCalving   'The number of days it has been since calving but preg data is unknown
        _CalvingInterval = oCattle.CalvingInterval    'CalvingIntervals for Cows (or Heifers), should always be >= DaysPreg + DaysSinceCalving
        ' Body weight is carried over with its existing unit.
        _CBW = oCattle.CBW                     'Cow Body Weight (lbs)

        ' Copied like the other scalar inputs.
        _AOFC = oCattle.AOFC

        'Milk Production Variables (Lact Cow, Heifer Beef or Dairy)
        'Actual Milk Production and Composition - should be used if these exist
        _MilkProduction = oCattle.MilkProduction
        ' Milk fat, protein and lactose follow MilkProduction, so the entered production and
        ' composition move over as one set.
        _MilkFat = oCattle.MilkFat
        _MilkProtein = oCattle.MilkProtein
        ' Last of the entered milk composition values.
        _MilkLactose = oCattle.MilkLactose

        'Calculated Milk Production Values - excludes ones that evaluate the recipe/batch
        _IOFC_Calculation = oCattle.IOFC_Calculation

        ' The Actual_ values are copied alongside the entered ones, so both sets match the source
        ' exactly.
        _Actual_MilkProduction = oCattle.Actual_MilkProduction
        _Actual_MilkFat = oCattle.Actual_MilkFat
        _Actual_MilkProtein = oCattle.Actual_MilkProtein
        ' Last of the Actual_ milk values.
        _Actual_MilkLactose = oCattle.Actual_MilkLactose

        'Condition Score Variables (mainly for non-lact cows)
        _RelativeMilkProd = oCattle.RelativeMilkProd
        ' Both the 9-point and the 5-point condition scores are copied independently; nothing here
        ' converts one into the other.
        _BCS9 = oCattle.BCS9
        _BCS5 = oCattle.BCS5
        ' Target scores are copied separately from the current scores.
        _Target_BCS9 = oCattle.Target_BCS9
        _Target_BCS5 = oCattle.Target_BCS5
        ' Copied with no check against DaysToReachTargetBCS_MIN or _MAX.
        _DaysToReachTargetBCS = oCattle.DaysToReachTargetBCS

        ' BreedType is read again at the end of the constructor to choose between dairy and beef
        ' lactation factors.
        _BreedType = oCattle.BreedType
        ' The breeding system and the three breed slots are copied as plain values.
        _BreedingSystem = oCattle.BreedingSystem        'Pure Ameircan Breed or Crossbred
        _Breed_1 = oCattle.Breed_1                'Single Breed or First Breed used
        _Breed_2 = oCattle.Breed_2
        _Breed_3 = oCattle.Breed_3
        ' Copied unchanged.
        _Additive = oCattle.Additive                'Added condition to the ME requirements to reflect added heat increment

        'Environment
        _HairDepth = oCattle.HairDepth
        ' Coat and panting settings are copied as-is.
        _CoatCondition = oCattle.CoatCondition
        _Panting = oCattle.Panting

        ' Current and previous weather values are copied in pairs.
        _Temp = oCattle.Temp
        ' Previous-period temperature, kept alongside the current value.
        _Prev_Temp = oCattle.Prev_Temp
        ' Relative humidity and its previous value are copied together.
        _RH = oCattle.RH
        _Prev_RH = oCattle.Prev_RH
        ' Wind and its previous value are copied together.
        _Wind = oCattle.Wind
        _Prev_Wind = oCattle.Prev_Wind
        ' Sun hours and their previous value are copied together.
        _HrsInSun = oCattle.HrsInSun
        _Prev_HrsInSun = oCattle.Prev_HrsInSun
        ' Storm exposure and minimum night temperature are copied unchanged.
        _StormExposure = oCattle.StormExposure
        _MinNightTemp = oCattle.MinNightTemp
        ' Standing time and position changes are copied here; their limit fields are typed Object.
        _HrsStanding = oCattle.HrsStanding
        _NumPositionChanges = oCattle.NumPositionChanges

        ' Walking distances and mud depth are copied unchanged.
        _FlatDistance = oCattle.FlatDistance
        _SlopedDistance = oCattle.SlopedDistance
        _MudDepth = oCattle.MudDepth

        ' Rainfall and clean wool are copied unchanged.
        _Rainfall = oCattle.Rainfall
        _CleanWool = oCattle.CleanWool

        'Scale Weight, DateGainHowComputed, Start & End Dates, and DaysInPeriod are used
        '     to calc MeanSBW, MeanFBW and MatureSBW, MatureFBW, InSBW and InFBW
        '_Scale_Weight holds the SBW that was weighed, its going in, or coming off
        _Scale_Weight = oCattle.Scale_Weight
        ' Only the chosen method is copied, not any value derived from it.
        _HowToComputeGain = oCattle.HowToComputeGain  'SWG, Estimate the ADG or Calc from ADG

        'Dates
        _PeriodDate_Start = oCattle.PeriodDate_Start
        ' The end date and day count are copied together with the start date, so the period length
        ' stays consistent with the source.
        _PeriodDate_End = oCattle.PeriodDate_End
        _DaysInPeriod = oCattle.DaysInPeriod

        ' Mean weights are copied as stored in the source, not recomputed from the scale weight or
        ' dates.
        _MeanSBW = oCattle.MeanSBW         '@Start of Period
        _MeanFBW = oCattle.MeanFBW         '@Start of Period
        ' Mature weights are copied as stored.
        _MatureSBW = oCattle.MatureSBW       'Maximum SBW
        _MatureFBW = oCattle.MatureFBW       'Maximum FBW
        ' Period-start weights are copied as stored.
        _PeriodInSBW = oCattle.PeriodInSBW     '@Start of Period
        _PeriodInFBW = oCattle.PeriodInFBW     '(SBW change only), @Start of Period
        ' Period-end weights are copied as stored.
        _PeriodOutSBW = oCattle.PeriodOutSBW    '@End of Period
        _PeriodOutFBW = oCattle.PeriodOutFBW    '@End of Period

        ' Final weights, ADG and body fat are copied as stored results rather than recalculated at
        ' this point.
        _FinalSBW = oCattle.FinalSBW          '@End of Period
        _FinalFBW = oCattle.FinalFBW          '@End of Period
        _ADG = oCattle.ADG                '(SBW change only)
        ' Copied like the other weight results.
        _FinalBodyFat = oCattle.FinalBodyFat

        ' A present water source is rebuilt through its own copy constructor, so the copy gets a
        ' separate sample object.
        If Not IsNothing(oCattle.WaterSource) Then
            _WaterSource = New clsWaterSource_Sample(oCattle.WaterSource)
        Else
            ' Unlike the body-part fields above, this field is explicitly set to Nothing when the
            ' source has no water source.
            _WaterSource = Nothing
        End If
        ' The use flag is copied independently of whether a water source object exists.
        _Use_WaterSource = oCattle.Use_WaterSource

        ' Both note strings are carried over.
        _FeedingSheetNotes = oCattle.FeedingSheetNotes
        _Notes = oCattle.Notes

        ' Feeding sheet layout, rounding, font and language options are copied value by value.
        _FeedingSheet_By = oCattle.FeedingSheet_By
        _FeedingSheet_Amount = oCattle.FeedingSheet_Amount
        _FeedingSheet_perIntake = oCattle.FeedingSheet_perIntake
        _FeedingSheet_Increment = oCattle.FeedingSheet_Increment
        _FeedingSheet_NumIncrements = oCattle.FeedingSheet_NumIncrements
        ' Each feed class keeps its own rounding setting.
        _FeedingSheet_ForageRounding = oCattle.FeedingSheet_ForageRounding
        _FeedingSheet_ConcentrateRounding = oCattle.FeedingSheet_ConcentrateRounding
        _FeedingSheet_MineralRounding = oCattle.FeedingSheet_MineralRounding
        _FeedingSheet_CompositeRounding = oCattle.FeedingSheet_CompositeRounding
        ' Font name and size are copied as they are.
        _FeedingSheet_Font_Name = oCattle.FeedingSheet_Font_Name
        _FeedingSheet_Font_Size = oCattle.FeedingSheet_Font_Size
        ' Report and language flags are copied as they are.
        _FeedSheetNotes_IncludeInReport = oCattle.FeedSheetNotes_IncludeInReport
        _Print_Feeding_Sheet_In_Spanish = oCattle.Print_Feeding_Sheet_In_Spanish

        'AA Model Supplement Options
        _Always_Use_Dairy_Min_Req_and_Supply = oCattle.Always_Use_Dairy_Min_Req_and_Supply

        ' The desired MET amounts are copied in all three forms: per MP, in grams and in grams per
        ' Mcal.
        _MET_Desired_perMP = oCattle.MET_Desired_perMP
        _MET_Desired_g = oCattle.MET_Desired_g
        _MET_Desired_g_per_Mcal = oCattle.MET_Desired_g_per_Mcal

        ' The desired LYS amounts are copied in the same three forms as MET.
        _LYS_Desired_perMP = oCattle.LYS_Desired_perMP
        _LYS_Desired_g = oCattle.LYS_Desired_g
        _LYS_Desired_g_per_Mcal = oCattle.LYS_Desired_g_per_Mcal

        'Added AA Model Supplement Options
        _AA_Supp_Fds = New List(Of clsAA_Supp_Fd)
        ' The new list above is built before this check, so the copy always holds its own list
        ' even when the source's list is empty. The source list itself has to exist, because Count
        ' is read on it.
        If oCattle.AA_Supp_Fds.Count > 0 Then
            For i As Integer = 0 To oCattle.AA_Supp_Fds.Count - 1
                ' Each supplement is rebuilt from only its name, source, source ID and mill ID, so
                ' the copy's items are new objects and carry only what that constructor sets from
                ' those four values.
                _AA_Supp_Fds.Add(New clsAA_Supp_Fd( _
                                       oCattle.AA_Supp_Fds(i).Name, _
                                       oCattle.AA_Supp_Fds(i).Source, _
                                       oCattle.AA_Supp_Fds(i).SourceID, _
                                       oCattle.AA_Supp_Fds(i).Mill_ID))
            Next

        End If

        'BatchSheet and Running Totals Options
        _BatchSheet_NumAnimals = oCattle.BatchSheet_NumAnimals

        ' Forage, concentrate and mineral batch rounding are copied unchanged.
        _ForageRound = oCattle.ForageRound
        _ConcRound = oCattle.ConcRound
        _MinRound = oCattle.MinRound

        ' Batch grid and running-total display settings are copied unchanged.
        _ShowBatchesGrid = oCattle.ShowBatchesGrid
        _ShowRunningTotals = oCattle.ShowRunningTotals
        _BaseNumInGroup = oCattle.BaseNumInGroup
        _StepSize = oCattle.StepSize

        ' The four feeding fractions are copied one by one, with no check that they sum to any
        ' total.
        _FeedingFrac1 = oCattle.FeedingFrac1
        _FeedingFrac2 = oCattle.FeedingFrac2
        _FeedingFrac3 = oCattle.FeedingFrac3
        _FeedingFrac4 = oCattle.FeedingFrac4

        ' Batch size and batch step are copied together.
        _TotalBatchSize = oCattle.TotalBatchSize
        _BatchStepSize = oCattle.BatchStepSize

        'NRC Model Options
        _Use_Fat_Model = oCattle.Use_Fat_Model
        ' Model-option switches are copied so the copy evaluates with the same equations as the
        ' source.
        _UseVersion5PeptideModel = oCattle.UseVersion5PeptideModel
        _PsgRateEquation = oCattle.PsgRateEquation

        ' These two Use_ switches are copied unchanged.
        _Use_Avg_Bact_AA_Comp = oCattle.Use_Avg_Bact_AA_Comp
        _Use_Bact_Ash_Adjust = oCattle.Use_Bact_Ash_Adjust

        ' The switch and the rate and yield constants that follow are copied without comparing
        ' them against their _MIN and _MAX fields.
        _Use_Pitt_CHO_B3_kd_Adj = oCattle.Use_Pitt_CHO_B3_kd_Adj
        _km_FC = oCattle.km_FC
        _km_NFC = oCattle.km_NFC
        _Yld_FC = oCattle.Yld_FC
        _Yld_NFC = oCattle.Yld_NFC
        ' The four N constants are each copied individually.
        _N_Tissue_Constant = oCattle.N_Tissue_Constant
        _N_Milk_Constant = oCattle.N_Milk_Constant
        _N_Feed_Constant = oCattle.N_Feed_Constant
        _N_Micro_Constant = oCattle.N_Micro_Constant
        _Protein_B3_kd = oCattle.Protein_B3_kd

        ' Ash digestibility and the energy constants are copied unchanged.
        _Feed_ID_Ash = oCattle.Feed_ID_Ash
        _Fat_TDN_Constant = oCattle.Fat_TDN_Constant
        _DE_Constant = oCattle.DE_Constant

        ' NE_Lact_Constant is also used at the end of the constructor as the source of the dairy
        ' NE-to-ME lactation factor.
        _ME_Lact_NonDairy_Constant = oCattle.ME_Lact_NonDairy_Constant
        _ME_Lact_Dairy_Constant = oCattle.ME_Lact_Dairy_Constant
        _NE_Lact_Constant = oCattle.NE_Lact_Constant

        ' The FC composition fractions are copied one by one; they are not normalised.
        _FC_CP = oCattle.FC_CP
        _FC_TP = oCattle.FC_TP
        _FC_CW = oCattle.FC_CW
        _FC_NA = oCattle.FC_NA
        _FC_Sugar = oCattle.FC_Sugar
        _FC_StarchLike = oCattle.FC_StarchLike
        _FC_CHO = oCattle.FC_CHO
        _FC_Fat = oCattle.FC_Fat
        _FC_Ash = oCattle.FC_Ash

        ' The FC intestinal digestibility values are copied one by one.
        _FC_ID_TP = oCattle.FC_ID_TP
        _FC_ID_BNA = oCattle.FC_ID_BNA
        _FC_ID_CW = oCattle.FC_ID_CW
        _FC_ID_CHO = oCattle.FC_ID_CHO
        _FC_ID_Fat = oCattle.FC_ID_Fat
        _FC_ID_Ash = oCattle.FC_ID_Ash

        ' The NFC composition set mirrors the FC set above, field for field.
        _NFC_CP = oCattle.NFC_CP
        _NFC_TP = oCattle.NFC_TP
        _NFC_CW = oCattle.NFC_CW
        _NFC_NA = oCattle.NFC_NA
        _NFC_Sugar = oCattle.NFC_Sugar
        _NFC_StarchLike = oCattle.NFC_StarchLike
        _NFC_CHO = oCattle.NFC_CHO
        _NFC_Fat = oCattle.NFC_Fat
        _NFC_Ash = oCattle.NFC_Ash

        ' The NFC intestinal digestibility values mirror the FC set.
        _NFC_ID_TP = oCattle.NFC_ID_TP
        _NFC_ID_BNA = oCattle.NFC_ID_BNA
        _NFC_ID_CW = oCattle.NFC_ID_CW
        _NFC_ID_CHO = oCattle.NFC_ID_CHO
        _NFC_ID_Fat = oCattle.NFC_ID_Fat
        _NFC_ID_Ash = oCattle.NFC_ID_Ash

        ' Overall intestinal digestibilities, copied as-is.
        _ID_TP = oCattle.ID_TP
        _ID_BNA = oCattle.ID_BNA
        _ID_CW = oCattle.ID_CW
        _ID_CHO = oCattle.ID_CHO
        _ID_Fat = oCattle.ID_Fat
        _ID_Ash = oCattle.ID_Ash

        ' The ten cell-wall amino-acid fields, copied here, are packed into AA_CW_Comp after the
        ' copy finishes.
        _MET_CW = oCattle.MET_CW
        _LYS_CW = oCattle.LYS_CW
        _ARG_CW = oCattle.ARG_CW
        _THR_CW = oCattle.THR_CW
        _LEU_CW = oCattle.LEU_CW
        _ILE_CW = oCattle.ILE_CW
        _VAL_CW = oCattle.VAL_CW
        _HIS_CW = oCattle.HIS_CW
        _PHE_CW = oCattle.PHE_CW
        _TRP_CW = oCattle.TRP_CW

        ' The ten non-cell-wall amino-acid fields, copied here, become AA_NCW_Comp.
        _MET_NCW = oCattle.MET_NCW
        _LYS_NCW = oCattle.LYS_NCW
        _ARG_NCW = oCattle.ARG_NCW
        _THR_NCW = oCattle.THR_NCW
        _LEU_NCW = oCattle.LEU_NCW
        _ILE_NCW = oCattle.ILE_NCW
        _VAL_NCW = oCattle.VAL_NCW
        _HIS_NCW = oCattle.HIS_NCW
        _PHE_NCW = oCattle.PHE_NCW
        _TRP_NCW = oCattle.TRP_NCW

        ' The ten average amino-acid fields, copied here, become AA_Avg_Bact_Comp.
        _MET_Avg = oCattle.MET_Avg
        _LYS_Avg = oCattle.LYS_Avg
        _ARG_Avg = oCattle.ARG_Avg
        _THR_Avg = oCattle.THR_Avg
        _LEU_Avg = oCattle.LEU_Avg
        _ILE_Avg = oCattle.ILE_Avg
        _VAL_Avg = oCattle.VAL_Avg
        _HIS_Avg = oCattle.HIS_Avg
        _PHE_Avg = oCattle.PHE_Avg
        _TRP_Avg = oCattle.TRP_Avg

        ' Digestibility for the CW and NCW amino-acid pools.
        _AA_Digest_CW = oCattle.AA_Digest_CW
        _AA_Digest_NCW = oCattle.AA_Digest_NCW

        ' Breed_1 table values are copied directly rather than looked up again from Breed_1.
        _Breed_1_Table_NEm = oCattle.Breed_1_Table_NEm
        _Breed_1_Table_BirthWt = oCattle.Breed_1_Table_BirthWt
        _Breed_1_Table_PeakMilk = oCattle.Breed_1_Table_PeakMilk
        _Breed_1_Table_MilkFat = oCattle.Breed_1_Table_MilkFat
        _Breed_1_Table_MilkProtein = oCattle.Breed_1_Table_MilkProtein
        _Breed_1_Table_Target_1st_Breeding = oCattle.Breed_1_Table_Target_1st_Breeding
        _Breed_1_Table_HideThickness = oCattle.Breed_1_Table_HideThickness

        ' Copied with the other Breed_1 table values.
        _Breed_1_Table_z = oCattle.Breed_1_Table_z
        _Breed_1_Table_r = oCattle.Breed_1_Table_r

        ' The Breed_2 table values mirror the Breed_1 set.
        _Breed_2_Table_NEm = oCattle.Breed_2_Table_NEm
        _Breed_2_Table_BirthWt = oCattle.Breed_2_Table_BirthWt
        _Breed_2_Table_PeakMilk = oCattle.Breed_2_Table_PeakMilk
        _Breed_2_Table_MilkFat = oCattle.Breed_2_Table_MilkFat
        _Breed_2_Table_MilkProtein = oCattle.Breed_2_Table_MilkProtein
        _Breed_2_Table_Target_1st_Breeding = oCattle.Breed_2_Table_Target_1st_Breeding
        _Breed_2_Table_HideThickness = oCattle.Breed_2_Table_HideThickness

        ' Copied with the other Breed_2 table values.
        _Breed_2_Table_z = oCattle.Breed_2_Table_z
        _Breed_2_Table_r = oCattle.Breed_2_Table_r

        ' The Breed_3 table values mirror the Breed_1 set.
        _Breed_3_Table_NEm = oCattle.Breed_3_Table_NEm
        _Breed_3_Table_BirthWt = oCattle.Breed_3_Table_BirthWt
        _Breed_3_Table_PeakMilk = oCattle.Breed_3_Table_PeakMilk
        _Breed_3_Table_MilkFat = oCattle.Breed_3_Table_MilkFat
        _Breed_3_Table_MilkProtein = oCattle.Breed_3_Table_MilkProtein
        _Breed_3_Table_Target_1st_Breeding = oCattle.Breed_3_Table_Target_1st_Breeding
        _Breed_3_Table_HideThickness = oCattle.Breed_3_Table_HideThickness

        ' Copied with the other Breed_3 table values.
        _Breed_3_Table_z = oCattle.Breed_3_Table_z
        _Breed_3_Table_r = oCattle.Breed_3_Table_r

        ' Copied unchanged.
        _MVA_kp_Switch = oCattle.MVA_kp_Switch

        ' The four activity coefficients are copied; each has its own limits among the fields
        ' below.
        _Coeff_Standing = oCattle.Coeff_Standing
        _Coeff_Position = oCattle.Coeff_Position
        _Coeff_Flat = oCattle.Coeff_Flat
        _Coeff_Slope = oCattle.Coeff_Slope

        ' Pregnancy conversion factors are copied for both the Bell and BeefNRC forms.
        _Bell_Preg_NE_to_ME = oCattle.Bell_Preg_NE_to_ME
        _Bell_Preg_NP_to_MP = oCattle.Bell_Preg_NP_to_MP

        ' The BeefNRC pregnancy factors mirror the Bell pair above.
        _BeefNRC_Preg_NE_to_ME = oCattle.BeefNRC_Preg_NE_to_ME
        _BeefNRC_Preg_NP_to_MP = oCattle.BeefNRC_Preg_NP_to_MP

        ' Copied unchanged; its limits allow weeks 1 to 52.
        _Week_of_Peak_Lact = oCattle.Week_of_Peak_Lact

        ' The two beef milk adjustments are copied together.
        _Beef_Milk_Adj_24mo = oCattle.Beef_Milk_Adj_24mo
        _Beef_Milk_Adj_36mo = oCattle.Beef_Milk_Adj_36mo

        ' The beef NE-to-ME factor is copied here. Its dairy counterpart is not copied: it is set
        ' from NE_Lact_Constant later in the constructor.
        _NELact_to_MELact_Beef = oCattle.NELact_to_MELact_Beef
        ' Both NP-to-MP lactation factors are copied so the breed-type choice at the end can pick
        ' either one.
        _NPLact_to_MPLact_Dairy = oCattle.NPLact_to_MPLact_Dairy
        _NPLact_to_MPLact_Beef = oCattle.NPLact_to_MPLact_Beef

        ' The tissue amino-acid values, copied here, become AA_Tissue.
        _MET_Tissue = oCattle.MET_Tissue
        _LYS_Tissue = oCattle.LYS_Tissue
        _ARG_Tissue = oCattle.ARG_Tissue
        _THR_Tissue = oCattle.THR_Tissue
        _LEU_Tissue = oCattle.LEU_Tissue
        _ILE_Tissue = oCattle.ILE_Tissue
        _VAL_Tissue = oCattle.VAL_Tissue
        _HIS_Tissue = oCattle.HIS_Tissue
        _PHE_Tissue = oCattle.PHE_Tissue
        _TRP_Tissue = oCattle.TRP_Tissue

        ' The milk amino-acid values, copied here, become AA_Milk.
        _MET_Milk = oCattle.MET_Milk
        _LYS_Milk = oCattle.LYS_Milk
        _ARG_Milk = oCattle.ARG_Milk
        _THR_Milk = oCattle.THR_Milk
        _LEU_Milk = oCattle.LEU_Milk
        _ILE_Milk = oCattle.ILE_Milk
        _VAL_Milk = oCattle.VAL_Milk
        _HIS_Milk = oCattle.HIS_Milk
        _PHE_Milk = oCattle.PHE_Milk
        _TRP_Milk = oCattle.TRP_Milk

        ' The maintenance amino-acid values are copied but are not packed into any array by this
        ' constructor.
        _MET_Maint = oCattle.MET_Maint
        _LYS_Maint = oCattle.LYS_Maint
        _ARG_Maint = oCattle.ARG_Maint
        _THR_Maint = oCattle.THR_Maint
        _LEU_Maint = oCattle.LEU_Maint
        _ILE_Maint = oCattle.ILE_Maint
        _VAL_Maint = oCattle.VAL_Maint
        _HIS_Maint = oCattle.HIS_Maint
        _PHE_Maint = oCattle.PHE_Maint
        _TRP_Maint = oCattle.TRP_Maint

        ' The pregnancy amino-acid values, copied here, become AA_Preg.
        _MET_Preg = oCattle.MET_Preg
        _LYS_Preg = oCattle.LYS_Preg
        _ARG_Preg = oCattle.ARG_Preg
        _THR_Preg = oCattle.THR_Preg
        _LEU_Preg = oCattle.LEU_Preg
        _ILE_Preg = oCattle.ILE_Preg
        _VAL_Preg = oCattle.VAL_Preg
        _HIS_Preg = oCattle.HIS_Preg
        _PHE_Preg = oCattle.PHE_Preg
        _TRP_Preg = oCattle.TRP_Preg

        ' The lactation amino-acid values, copied here, become AA_Lact_Eff.
        _MET_Lact = oCattle.MET_Lact
        _LYS_Lact = oCattle.LYS_Lact
        _ARG_Lact = oCattle.ARG_Lact
        _THR_Lact = oCattle.THR_Lact
        _LEU_Lact = oCattle.LEU_Lact
        _ILE_Lact = oCattle.ILE_Lact
        _VAL_Lact = oCattle.VAL_Lact
        _HIS_Lact = oCattle.HIS_Lact
        _PHE_Lact = oCattle.PHE_Lact
        _TRP_Lact = oCattle.TRP_Lact

        ' Beef lactation targets for first, second, third and later lactations are copied as a
        ' set.
        _Target_1st_Lact_Beef = oCattle.Target_1st_Lact_Beef
        _Target_2nd_Lact_Beef = oCattle.Target_2nd_Lact_Beef
        _Target_3rd_Lact_Beef = oCattle.Target_3rd_Lact_Beef
        _Target_gt3rd_Lact_Beef = oCattle.Target_gt3rd_Lact_Beef

        ' Dairy lactation targets, copied as a set.
        _Target_1st_Lact_Dairy = oCattle.Target_1st_Lact_Dairy
        _Target_2nd_Lact_Dairy = oCattle.Target_2nd_Lact_Dairy
        _Target_3rd_Lact_Dairy = oCattle.Target_3rd_Lact_Dairy
        _Target_gt3rd_Lact_Dairy = oCattle.Target_gt3rd_Lact_Dairy

        ' Copied unchanged.
        _Maint_NP_to_MP = oCattle.Maint_NP_to_MP

        ' The fatty-acid profile settings from here down to the Kb pairs are copied value by
        ' value, with no limit checks.
        _FtCHO_C16_0 = oCattle.FtCHO_C16_0
        _FtCHO_C16_1 = oCattle.FtCHO_C16_1
        _FtCHO_C18_0 = oCattle.FtCHO_C18_0
        _FtCHO_C_Other = oCattle.FtCHO_C_Other

        ' Copied as a set, with no limit checks.
        _RumenFA_C16_0 = oCattle.RumenFA_C16_0
        _RumenFA_C16_1 = oCattle.RumenFA_C16_1
        _RumenFA_C18_0 = oCattle.RumenFA_C18_0
        _RumenFA_C_Other = oCattle.RumenFA_C_Other

        ' Digestibility for each fatty acid, copied one by one.
        _Rumen_FFA_Digest_C12 = oCattle.Rumen_FFA_Digest_C12
        _Rumen_FFA_Digest_C14 = oCattle.Rumen_FFA_Digest_C14
        _Rumen_FFA_Digest_C16_0 = oCattle.Rumen_FFA_Digest_C16_0
        _Rumen_FFA_Digest_C16_1 = oCattle.Rumen_FFA_Digest_C16_1
        _Rumen_FFA_Digest_C18_0 = oCattle.Rumen_FFA_Digest_C18_0
        _Rumen_FFA_Digest_C18_1_Trans = oCattle.Rumen_FFA_Digest_C18_1_Trans
        _Rumen_FFA_Digest_C18_1_Cis = oCattle.Rumen_FFA_Digest_C18_1_Cis
        _Rumen_FFA_Digest_C18_2 = oCattle.Rumen_FFA_Digest_C18_2
        _Rumen_FFA_Digest_C18_3 = oCattle.Rumen_FFA_Digest_C18_3
        _Rumen_FFA_Digest_C_Other = oCattle.Rumen_FFA_Digest_C_Other

        ' Copied unchanged.
        _Rumen_kd_Glycerol = oCattle.Rumen_kd_Glycerol
        _Rumen_kd_Pigment = oCattle.Rumen_kd_Pigment

        ' Copied unchanged.
        _ID_Glycerol = oCattle.ID_Glycerol
        _ID_Pigment = oCattle.ID_Pigment

        ' Each Kb setting is an A and B pair, and both halves are copied together.
        _Kb161_A = oCattle.Kb161_A
        _Kb161_B = oCattle.Kb161_B

        _Kb181_Trans_A = oCattle.Kb181_Trans_A
        _Kb181_Trans_B = oCattle.Kb181_Trans_B

        _Kb181_Cis_A = oCattle.Kb181_Cis_A
        _Kb181_Cis_B = oCattle.Kb181_Cis_B

        _Kb182_A = oCattle.Kb182_A
        _Kb182_B = oCattle.Kb182_B

        _Kb183_A = oCattle.Kb183_A
        _Kb183_B = oCattle.Kb183_B

        'Recipe Outputs Cleared
        _L1_per_TDN_1X = New Hashtable
        ' Every recipe result table is replaced with a new empty Hashtable instead of being
        ' copied, so the copy holds no per-recipe results until an evaluation fills them again.
        _L1_DE_1X_Conc = New Hashtable
        _L1_MEng_1X_Conc = New Hashtable
        _L1_NEm_1X_Conc = New Hashtable
        _L1_NEm_1X = New Hashtable
        _L1_per_TDN = New Hashtable
        _L1_DE_Conc = New Hashtable
        _L1_MEng_Conc = New Hashtable
        _L1_NEm_Conc = New Hashtable
        _L1_NEl_Conc = New Hashtable
        _L1_NEg_Conc = New Hashtable
        _L1_TDN = New Hashtable
        _L1_DE = New Hashtable
        _L1_MEng = New Hashtable
        _L1_NEm = New Hashtable
        _L1_NEl = New Hashtable
        _L1_NEg = New Hashtable
        _L1_Prt_a_Factor = New Hashtable
        _L1_Prt_b_Factor = New Hashtable
        _L1_Prt_c_Factor = New Hashtable
        _L1_Prt_d_Factor = New Hashtable
        _L1_UIP_1X = New Hashtable
        _L1_Disc_UIP = New Hashtable
        _L1_Disc_UIP_Flow = New Hashtable
        ' DIP_Conc is reset together with the L1 tables.
        _DIP_Conc = New Hashtable
        _L1_Met_Conc = New Hashtable
        _L1_Lys_Conc = New Hashtable
        _L1_MP_Conc = New Hashtable

        ' Both branches give a new list, so adding to or removing from the copy's list leaves the
        ' source's list alone. The RationOutput items are placed in it as they are, not rebuilt
        ' through a copy constructor.
        If oCattle.RecipeOutputs.Count > 0 Then
            RecipeOutputs = New List(Of RationOutput)(oCattle.RecipeOutputs)
        Else
            RecipeOutputs = New List(Of RationOutput)
        End If
        ' A new table is built even when the source has none. Its entries are added with their
        ' stored values, and every key must convert to String, or the typed loop variable fails on
        ' it.
        OptFCs = New Hashtable
        If oCattle.OptFCs.Count > 0 Then
            For Each key As String In oCattle.OptFCs.Keys
                OptFCs.Add(key, oCattle.OptFCs(key))
            Next
        End If

        ' The last scalar copied. Everything after it works only on this object's own fields.
        _Pred_DMI_Growing_Animal_Bias_Adjustment = oCattle.Pred_DMI_Growing_Animal_Bias_Adjustment

        ' Drops the local alias only; the source object is not changed by this.
        oCattle = Nothing

        'Nutrient Components
        'Nutrient Components - contains AA composition, coefficients for MVA & ID AA, & animal level
        'these should all be considered variables

        AA_CW_Comp = New Single() _
                              {_MET_CW, _LYS_CW, _ARG_CW, _THR_CW, _LEU_CW, _
                               _ILE_CW, _VAL_CW, _HIS_CW, _PHE_CW, _TRP_CW}
        ' Each amino-acid array lists ten values in the order MET, LYS, ARG, THR, LEU, ILE, VAL,
        ' HIS, PHE, TRP, so an index means the same amino acid in every array; for example, index
        ' 1 is LYS. The new arrays have indexes 0 to 9, replacing the 0-to-10 arrays declared
        ' below.
        AA_NCW_Comp = New Single() _
                               {_MET_NCW, _LYS_NCW, _ARG_NCW, _THR_NCW, _LEU_NCW, _
                               _ILE_NCW, _VAL_NCW, _HIS_NCW, _PHE_NCW, _TRP_NCW}
        ' Packed in the same order from the average amino-acid fields.
        AA_Avg_Bact_Comp = New Single() _
                               {_MET_Avg, _LYS_Avg, _ARG_Avg, _THR_Avg, _LEU_Avg, _
                               _ILE_Avg, _VAL_Avg, _HIS_Avg, _PHE_Avg, _TRP_Avg}

        ' Packed in the same order from the milk amino-acid fields.
        AA_Milk = New Single() _
                              {_MET_Milk, _LYS_Milk, _ARG_Milk, _THR_Milk, _LEU_Milk, _
                              _ILE_Milk, _VAL_Milk, _HIS_Milk, _PHE_Milk, _TRP_Milk}
        ' Packed in the same order from the lactation amino-acid fields.
        AA_Lact_Eff = New Single() _
                                  {_MET_Lact, _LYS_Lact, _ARG_Lact, _THR_Lact, _LEU_Lact, _
                                   _ILE_Lact, _VAL_Lact, _HIS_Lact, _PHE_Lact, _TRP_Lact}
        ' Packed in the same order from the tissue amino-acid fields.
        AA_Tissue = New Single() _
                              {_MET_Tissue, _LYS_Tissue, _ARG_Tissue, _THR_Tissue, _LEU_Tissue, _
                               _ILE_Tissue, _VAL_Tissue, _HIS_Tissue, _PHE_Tissue, _TRP_Tissue}

        ' Packed in the same order from the pregnancy amino-acid fields. AA_Wool is not rebuilt
        ' here and keeps its declared size.
        AA_Preg = New Single() _
                               {_MET_Preg, _LYS_Preg, _ARG_Preg, _THR_Preg, _LEU_Preg, _
                                _ILE_Preg, _VAL_Preg, _HIS_Preg, _PHE_Preg, _TRP_Preg}


        'Added for UVM 124
        _NELact_to_MELact_Dairy = _NE_Lact_Constant
        ' Only an exact match with "Dairy" selects the dairy factors. Any other value, including
        ' an empty or Nothing BreedType, which VB compares as an empty string, takes the beef
        ' pair. The factors are chosen after NE_Lact_Constant and both NP factors have been
        ' copied, because the choice reads them.
        If _BreedType = "Dairy" Then
            _NELact_to_MELact = _NELact_to_MELact_Dairy
            _NPLact_to_MPLact = _NPLact_to_MPLact_Dairy
        Else
            _NELact_to_MELact = _NELact_to_MELact_Beef
            _NPLact_to_MPLact = _NPLact_to_MPLact_Beef
        End If

        'REalized that making these sub-procedures to the evaluate routine would be the way to go.
        Evaluate_BreedValues = True 'Breed Variables

        ' Every Evaluate_ flag is raised so a following Evaluate call recomputes each section
        ' rather than reusing copied state.
        Evaluate_MG = True 'Mammary Gland
        Evaluate_Uterus = True ' Uterus

        ' The remaining Evaluate_ flags are raised the same way.
        Evaluate_TargetWeightsAndGain = True 'Weights
        Evaluate_CETI_PETI = True 'Reserves
        Evaluate_Growth = True 'Growth Scrotal, Height, Uterus, MammaryGland
        Evaluate_Reserves = True ' Reserves, Pregnancy Energy/Protein Requirements

        ' Runs last so that Evaluate sees fully copied inputs, the amino-acid arrays and the
        ' breed-selected lactation factors.
        If Evaluate_Cattle Then Evaluate()

    End Sub

#End Region

#Region "AA Model Supply Strings"
    ''' <summary>
    ''' Declared with an upper bound of 10, so each array starts with 11 elements. The copy
    ''' constructor replaces all of them except AA_Wool with 10-element arrays, so code that reads
    ''' Length or index 10 sees a different size after a copy.
    ''' </summary>
    Public AA_CW_Comp(10) As Single
    Public AA_NCW_Comp(10) As Single
    Public AA_Avg_Bact_Comp(10) As Single
    Public AA_Milk(10) As Single
    Public AA_Lact_Eff(10) As Single
    Public AA_Tissue(10) As Single
    Public AA_Preg(10) As Single
    ''' <summary>
    ''' Not rebuilt by the copy constructor, so it keeps the 11-element array from this declaration.
    ''' </summary>
    Public AA_Wool(10) As Single
#End Region

#Region "Target Weights and AA Requirements"
    ''' <summary>
    ''' Upper bound 6 gives seven elements per target-weight array. These arrays are private and are
    ''' not set by the copy constructor.
    ''' </summary>
    Private _TargetSBW(6) As Single
    Private _TargetFBW(6) As Single
    Private _TargetSWG(6) As Single
    Private _TargetADG(6) As Single

    ''' <summary>
    ''' Eleven elements each (upper bound 10). None of these arrays are copied from the source.
    ''' </summary>
    Private _ABS_AA_Maint_Req(10) As Single
    Private _AA_MP_Req(10) As Single
    Private _AA_MP_Balance(10) As Single
    Private _AA_per_Req(10) As Single
#End Region

#Region "Min and Max Values"
    ''' <summary>
    ''' Public per-instance limit fields with initial values. Each clsCattle carries its own set, so
    ''' changing a limit on one object leaves every other object's limits alone. The copy
    ''' constructor does not read or copy them.
    ''' </summary>
    Public NumAnimals_MIN As Integer = 1
    Public NumAnimals_MAX As Integer = 100000
    Public DaysInCycle_MIN As Integer = 1
    Public DaysInCycle_MAX As Integer = 1000
    ''' <summary>
    ''' An Integer range from 1 to 5.
    ''' </summary>
    Public RelativeMilkProd_MIN As Integer = 1
    Public RelativeMilkProd_MAX As Integer = 5
    ''' <summary>
    ''' The 9-point score is limited to 1 through 9 and the 5-point score to 1 through 5.
    ''' </summary>
    Public BCS9_MIN As Single = 1
    Public BCS9_MAX As Single = 9
    Public BCS5_MIN As Single = 1
    Public BCS5_MAX As Single = 5
    ''' <summary>
    ''' Target scores share the ranges of the current scores.
    ''' </summary>
    Public Target_BCS9_MIN As Single = 1
    Public Target_BCS9_MAX As Single = 9
    Public Target_BCS5_MIN As Single = 1
    Public Target_BCS5_MAX As Single = 5
    ''' <summary>
    ''' Typed Object, holding a boxed Integer. With Option Strict On, code must convert these to a
    ''' numeric type before comparing, because operators on Object operands are rejected.
    ''' </summary>
    Public DaysToReachTargetBCS_MIN As Object = 0
    Public DaysToReachTargetBCS_MAX As Object = 1095
    ''' <summary>
    ''' Single limits, from 0 to 10.
    ''' </summary>
    Public HairDepth_MIN As Single = 0
    Public HairDepth_MAX As Single = 10
    ''' <summary>
    ''' Current and previous temperatures share the range -50 to 50.
    ''' </summary>
    Public Temp_MIN As Single = -50
    Public Temp_MAX As Single = 50
    Public Prev_Temp_MIN As Single = -50
    Public Prev_Temp_MAX As Single = 50
    ''' <summary>
    ''' Relative humidity is limited to 0 through 100, the range of a percentage.
    ''' </summary>
    Public RH_MIN As Single = 0
    Public RH_MAX As Single = 100
    Public Prev_RH_MIN As Single = 0
    Public Prev_RH_MAX As Single = 100
    ''' <summary>
    ''' Current and previous wind share the range 0 to 100.
    ''' </summary>
    Public Wind_MIN As Single = 0
    Public Wind_MAX As Single = 100
    Public Prev_Wind_MIN As Single = 0
    Public Prev_Wind_MAX As Single = 100
    ''' <summary>
    ''' Sun hours are capped at 24, the hours in a day.
    ''' </summary>
    Public HrsInSun_MIN As Single = 0
    Public HrsInSun_MAX As Single = 24
    Public Prev_HrsInSun_MIN As Single = 0
    Public Prev_HrsInSun_MAX As Single = 24
    ''' <summary>
    ''' Uses the same -50 to 50 range as the other temperatures.
    ''' </summary>
    Public MinNightTemp_MIN As Single = -50
    Public MinNightTemp_MAX As Single = 50
    ''' <summary>
    ''' ADG has a lower bound of 0.
    ''' </summary>
    Public ADG_MIN As Single = 0
    Public ADG_MAX As Single = 10000
    ''' <summary>
    ''' This limit and those down to CleanWool are typed Object, like the DaysToReachTargetBCS pair,
    ''' and need the same conversion before numeric comparison.
    ''' </summary>
    Public HrsStanding_MIN As Object = 0
    Public HrsStanding_MAX As Object = 24
    Public NumPositionChanges_MIN As Object = 0
    Public NumPositionChanges_MAX As Object = 25
    ''' <summary>
    ''' Flat and sloped distances share the range 0 to 20000.
    ''' </summary>
    Public FlatDistance_MIN As Object = 0
    Public FlatDistance_MAX As Object = 20000
    Public SlopedDistance_MIN As Object = 0
    Public SlopedDistance_MAX As Object = 20000
    ''' <summary>
    ''' Upper limit of 61.
    ''' </summary>
    Public MudDepth_MIN As Object = 0
    Public MudDepth_MAX As Object = 61
    Public Rainfall_MIN As Object = 0
    Public Rainfall_MAX As Object = 1000
    ''' <summary>
    ''' Upper limit of 100000.
    ''' </summary>
    Public CleanWool_MIN As Object = 0
    Public CleanWool_MAX As Object = 100000
    ''' <summary>
    ''' The F suffix makes these decimal literals Single, which Option Strict On requires for
    ''' assignment to a Single field.
    ''' </summary>
    Public km_FC_MIN As Single = 0.01F
    Public km_FC_MAX As Single = 0.1F
    Public km_NFC_MIN As Single = 0.01F
    Public km_NFC_MAX As Single = 0.2F
    ''' <summary>
    ''' The FC and NFC yields share the range 0.3 to 0.5.
    ''' </summary>
    Public Yld_FC_MIN As Single = 0.3F
    Public Yld_FC_MAX As Single = 0.5F
    Public Yld_NFC_MIN As Single = 0.3F
    Public Yld_NFC_MAX As Single = 0.5F
    ''' <summary>
    ''' All four N constants are limited to the range 6 to 7.
    ''' </summary>
    Public N_Tissue_Constant_MIN As Single = 6
    Public N_Tissue_Constant_MAX As Single = 7
    Public N_Milk_Constant_MIN As Single = 6
    Public N_Milk_Constant_MAX As Single = 7
    Public N_Feed_Constant_MIN As Single = 6
    Public N_Feed_Constant_MAX As Single = 7
    Public N_Micro_Constant_MIN As Single = 6
    Public N_Micro_Constant_MAX As Single = 7
    ''' <summary>
    ''' Limits for a fraction, from 0 to 1.
    ''' </summary>
    Public Feed_ID_Ash_MIN As Single = 0
    Public Feed_ID_Ash_MAX As Single = 1
    ''' <summary>
    ''' A narrow band from 2 to 3.
    ''' </summary>
    Public Fat_TDN_Constant_MIN As Single = 2
    Public Fat_TDN_Constant_MAX As Single = 3
    ''' <summary>
    ''' A narrow band from 4 to 5.
    ''' </summary>
    Public DE_Constant_MIN As Single = 4
    Public DE_Constant_MAX As Single = 5
    ''' <summary>
    ''' The dairy and non-dairy ME lactation constants share the range 0.6 to 1.2.
    ''' </summary>
    Public ME_Lact_Dairy_Constant_MIN As Single = 0.6F
    Public ME_Lact_Dairy_Constant_MAX As Single = 1.2F
    Public ME_Lact_NonDairy_Constant_MIN As Single = 0.6F
    Public ME_Lact_NonDairy_Constant_MAX As Single = 1.2F
    ''' <summary>
    ''' A fraction from 0 to 1.
    ''' </summary>
    Public NE_Lact_Constant_MIN As Single = 0
    Public NE_Lact_Constant_MAX As Single = 1
    ''' <summary>
    ''' Each FC composition and digestibility value is limited to the fraction range 0 to 1.
    ''' </summary>
    Public FC_CP_MIN As Single = 0
    Public FC_CP_MAX As Single = 1
    Public FC_TP_MIN As Single = 0
    Public FC_TP_MAX As Single = 1
    Public FC_CW_MIN As Single = 0
    Public FC_CW_MAX As Single = 1
    Public FC_NA_MIN As Single = 0
    Public FC_NA_MAX As Single = 1
    Public FC_Sugar_MIN As Single = 0
    Public FC_Sugar_MAX As Single = 1
    Public FC_StarchLike_MIN As Single = 0
    Public FC_StarchLike_MAX As Single = 1
    Public FC_CHO_MIN As Single = 0
    Public FC_CHO_MAX As Single = 1
    Public FC_Fat_MIN As Single = 0
    Public FC_Fat_MAX As Single = 1
    Public FC_Ash_MIN As Single = 0
    Public FC_Ash_MAX As Single = 1
    Public FC_ID_TP_MIN As Single = 0
    Public FC_ID_TP_MAX As Single = 1
    Public FC_ID_BNA_MIN As Single = 0
    Public FC_ID_BNA_MAX As Single = 1
    Public FC_ID_CW_MIN As Single = 0
    Public FC_ID_CW_MAX As Single = 1
    Public FC_ID_CHO_MIN As Single = 0
    Public FC_ID_CHO_MAX As Single = 1
    Public FC_ID_Fat_MIN As Single = 0
    Public FC_ID_Fat_MAX As Single = 1
    Public FC_ID_Ash_MIN As Single = 0
    Public FC_ID_Ash_MAX As Single = 1
    ''' <summary>
    ''' The NFC limits mirror the FC limits.
    ''' </summary>
    Public NFC_CP_MIN As Single = 0
    Public NFC_CP_MAX As Single = 1
    Public NFC_TP_MIN As Single = 0
    Public NFC_TP_MAX As Single = 1
    Public NFC_CW_MIN As Single = 0
    Public NFC_CW_MAX As Single = 1
    Public NFC_NA_MIN As Single = 0
    Public NFC_NA_MAX As Single = 1
    Public NFC_Sugar_MIN As Single = 0
    Public NFC_Sugar_MAX As Single = 1
    Public NFC_StarchLike_MIN As Single = 0
    Public NFC_StarchLike_MAX As Single = 1
    Public NFC_CHO_MIN As Single = 0
    Public NFC_CHO_MAX As Single = 1
    Public NFC_Fat_MIN As Single = 0
    Public NFC_Fat_MAX As Single = 1
    Public NFC_Ash_MIN As Single = 0
    Public NFC_Ash_MAX As Single = 1
    Public NFC_ID_TP_MIN As Single = 0
    Public NFC_ID_TP_MAX As Single = 1
    Public NFC_ID_BNA_MIN As Single = 0
    Public NFC_ID_BNA_MAX As Single = 1
    Public NFC_ID_CW_MIN As Single = 0
    Public NFC_ID_CW_MAX As Single = 1
    Public NFC_ID_CHO_MIN As Single = 0
    Public NFC_ID_CHO_MAX As Single = 1
    Public NFC_ID_Fat_MIN As Single = 0
    Public NFC_ID_Fat_MAX As Single = 1
    Public NFC_ID_Ash_MIN As Single = 0
    Public NFC_ID_Ash_MAX As Single = 1
    ''' <summary>
    ''' The overall digestibility limits use the same 0 to 1 range.
    ''' </summary>
    Public ID_TP_MIN As Single = 0
    Public ID_TP_MAX As Single = 1
    Public ID_BNA_MIN As Single = 0
    Public ID_BNA_MAX As Single = 1
    Public ID_CW_MIN As Single = 0
    Public ID_CW_MAX As Single = 1
    Public ID_CHO_MIN As Single = 0
    Public ID_CHO_MAX As Single = 1
    Public ID_Fat_MIN As Single = 0
    Public ID_Fat_MAX As Single = 1
    Public ID_Ash_MIN As Single = 0
    Public ID_Ash_MAX As Single = 1
    ''' <summary>
    ''' Each amino-acid value in every group (CW, NCW, Avg, Tissue, Milk, Maint, Preg and Lact) has
    ''' its own 0 to 1 pair, in the same ten-acid order as the arrays above.
    ''' </summary>
    Public MET_CW_MIN As Single = 0
    Public MET_CW_MAX As Single = 1
    Public LYS_CW_MIN As Single = 0
    Public LYS_CW_MAX As Single = 1
    Public ARG_CW_MIN As Single = 0
    Public ARG_CW_MAX As Single = 1
    Public THR_CW_MIN As Single = 0
    Public THR_CW_MAX As Single = 1
    Public LEU_CW_MIN As Single = 0
    Public LEU_CW_MAX As Single = 1
    Public ILE_CW_MIN As Single = 0
    Public ILE_CW_MAX As Single = 1
    Public VAL_CW_MIN As Single = 0
    Public VAL_CW_MAX As Single = 1
    Public HIS_CW_MIN As Single = 0
    Public HIS_CW_MAX As Single = 1
    Public PHE_CW_MIN As Single = 0
    Public PHE_CW_MAX As Single = 1
    Public TRP_CW_MIN As Single = 0
    Public TRP_CW_MAX As Single = 1
    Public MET_NCW_MIN As Single = 0
    Public MET_NCW_MAX As Single = 1
    Public LYS_NCW_MIN As Single = 0
    Public LYS_NCW_MAX As Single = 1
    Public ARG_NCW_MIN As Single = 0
    Public ARG_NCW_MAX As Single = 1
    Public THR_NCW_MIN As Single = 0
    Public THR_NCW_MAX As Single = 1
    Public LEU_NCW_MIN As Single = 0
    Public LEU_NCW_MAX As Single = 1
    Public ILE_NCW_MIN As Single = 0
    Public ILE_NCW_MAX As Single = 1
    Public VAL_NCW_MIN As Single = 0
    Public VAL_NCW_MAX As Single = 1
    Public HIS_NCW_MIN As Single = 0
    Public HIS_NCW_MAX As Single = 1
    Public PHE_NCW_MIN As Single = 0
    Public PHE_NCW_MAX As Single = 1
    Public TRP_NCW_MIN As Single = 0
    Public TRP_NCW_MAX As Single = 1
    Public MET_Avg_MIN As Single = 0
    Public MET_Avg_MAX As Single = 1
    Public LYS_Avg_MIN As Single = 0
    Public LYS_Avg_MAX As Single = 1
    Public ARG_Avg_MIN As Single = 0
    Public ARG_Avg_MAX As Single = 1
    Public THR_Avg_MIN As Single = 0
    Public THR_Avg_MAX As Single = 1
    Public LEU_Avg_MIN As Single = 0
    Public LEU_Avg_MAX As Single = 1
    Public ILE_Avg_MIN As Single = 0
    Public ILE_Avg_MAX As Single = 1
    Public VAL_Avg_MIN As Single = 0
    Public VAL_Avg_MAX As Single = 1
    Public HIS_Avg_MIN As Single = 0
    Public HIS_Avg_MAX As Single = 1
    Public PHE_Avg_MIN As Single = 0
    Public PHE_Avg_MAX As Single = 1
    Public TRP_Avg_MIN As Single = 0
    Public TRP_Avg_MAX As Single = 1
    ''' <summary>
    ''' Digestibility limits for the CW and NCW pools, from 0 to 1.
    ''' </summary>
    Public AA_Digest_CW_MIN As Single = 0
    Public AA_Digest_CW_MAX As Single = 1
    Public AA_Digest_NCW_MIN As Single = 0
    Public AA_Digest_NCW_MAX As Single = 1
    ''' <summary>
    ''' Standing and position coefficients are capped at 0.5, flat at 1 and slope at 10.
    ''' </summary>
    Public Coeff_Standing_MIN As Single = 0
    Public Coeff_Standing_MAX As Single = 0.5F
    Public Coeff_Position_MIN As Single = 0
    Public Coeff_Position_MAX As Single = 0.5F
    Public Coeff_Flat_MIN As Single = 0
    Public Coeff_Flat_MAX As Single = 1
    Public Coeff_Slope_MIN As Single = 0
    Public Coeff_Slope_MAX As Single = 10
    ''' <summary>
    ''' All four pregnancy conversion factors are fractions from 0 to 1.
    ''' </summary>
    Public Bell_Preg_NE_to_ME_MIN As Single = 0
    Public Bell_Preg_NE_to_ME_MAX As Single = 1
    Public Bell_Preg_NP_to_MP_MIN As Single = 0
    Public Bell_Preg_NP_to_MP_MAX As Single = 1
    Public BeefNRC_Preg_NE_to_ME_MIN As Single = 0
    Public BeefNRC_Preg_NE_to_ME_MAX As Single = 1
    Public BeefNRC_Preg_NP_to_MP_MIN As Single = 0
    Public BeefNRC_Preg_NP_to_MP_MAX As Single = 1
    ''' <summary>
    ''' Weeks 1 through 52.
    ''' </summary>
    Public Week_of_Peak_Lact_MIN As Single = 1
    Public Week_of_Peak_Lact_MAX As Single = 52
    ''' <summary>
    ''' The beef milk adjustments are limited to fractions from 0 to 1.
    ''' </summary>
    Public Beef_Milk_Adj_24mo_MIN As Single = 0
    Public Beef_Milk_Adj_24mo_MAX As Single = 1
    Public Beef_Milk_Adj_36mo_MIN As Single = 0
    Public Beef_Milk_Adj_36mo_MAX As Single = 1
    ''' <summary>
    ''' The lactation conversion factors are fractions from 0 to 1. There is no pair for the dairy
    ''' NE-to-ME factor, which is set from NE_Lact_Constant instead.
    ''' </summary>
    Public NELact_to_MELact_Beef_MIN As Single = 0
    Public NELact_to_MELact_Beef_MAX As Single = 1
    Public NPLact_to_MPLact_Dairy_MIN As Single = 0
    Public NPLact_to_MPLact_Dairy_MAX As Single = 1
    Public NPLact_to_MPLact_Beef_MIN As Single = 0
    Public NPLact_to_MPLact_Beef_MAX As Single = 1
    ''' <summary>
    ''' Tissue amino-acid limits.
    ''' </summary>
    Public MET_Tissue_MIN As Single = 0
    Public MET_Tissue_MAX As Single = 1
    Public LYS_Tissue_MIN As Single = 0
    Public LYS_Tissue_MAX As Single = 1
    Public ARG_Tissue_MIN As Single = 0
    Public ARG_Tissue_MAX As Single = 1
    Public THR_Tissue_MIN As Single = 0
    Public THR_Tissue_MAX As Single = 1
    Public LEU_Tissue_MIN As Single = 0
    Public LEU_Tissue_MAX As Single = 1
    Public ILE_Tissue_MIN As Single = 0
    Public ILE_Tissue_MAX As Single = 1
    Public VAL_Tissue_MIN As Single = 0
    Public VAL_Tissue_MAX As Single = 1
    Public HIS_Tissue_MIN As Single = 0
    Public HIS_Tissue_MAX As Single = 1
    Public PHE_Tissue_MIN As Single = 0
    Public PHE_Tissue_MAX As Single = 1
    Public TRP_Tissue_MIN As Single = 0
    Public TRP_Tissue_MAX As Single = 1
    ''' <summary>
    ''' Milk amino-acid limits.
    ''' </summary>
    Public MET_Milk_MIN As Single = 0
    Public MET_Milk_MAX As Single = 1
    Public LYS_Milk_MIN As Single = 0
    Public LYS_Milk_MAX As Single = 1
    Public ARG_Milk_MIN As Single = 0
    Public ARG_Milk_MAX As Single = 1
    Public THR_Milk_MIN As Single = 0
    Public THR_Milk_MAX As Single = 1
    Public LEU_Milk_MIN As Single = 0
    Public LEU_Milk_MAX As Single = 1
    Public ILE_Milk_MIN As Single = 0
    Public ILE_Milk_MAX As Single = 1
    Public VAL_Milk_MIN As Single = 0
    Public VAL_Milk_MAX As Single = 1
    Public HIS_Milk_MIN As Single = 0
    Public HIS_Milk_MAX As Single = 1
    Public PHE_Milk_MIN As Single = 0
    Public PHE_Milk_MAX As Single = 1
    Public TRP_Milk_MIN As Single = 0
    Public TRP_Milk_MAX As Single = 1
    ''' <summary>
    ''' Maintenance amino-acid limits.
    ''' </summary>
    Public MET_Maint_MIN As Single = 0
    Public MET_Maint_MAX As Single = 1
    Public LYS_Maint_MIN As Single = 0
    Public LYS_Maint_MAX As Single = 1
    Public ARG_Maint_MIN As Single = 0
    Public ARG_Maint_MAX As Single = 1
    Public THR_Maint_MIN As Single = 0
    Public THR_Maint_MAX As Single = 1
    Public LEU_Maint_MIN As Single = 0
    Public LEU_Maint_MAX As Single = 1
    Public ILE_Maint_MIN As Single = 0
    Public ILE_Maint_MAX As Single = 1
    Public VAL_Maint_MIN As Single = 0
    Public VAL_Maint_MAX As Single = 1
    Public HIS_Maint_MIN As Single = 0
    Public HIS_Maint_MAX As Single = 1
    Public PHE_Maint_MIN As Single = 0
    Public PHE_Maint_MAX As Single = 1
    Public TRP_Maint_MIN As Single = 0
    Public TRP_Maint_MAX As Single = 1
    ''' <summary>
    ''' Pregnancy amino-acid limits.
    ''' </summary>
    Public MET_Preg_MIN As Single = 0
    Public MET_Preg_MAX As Single = 1
    Public LYS_Preg_MIN As Single = 0
    Public LYS_Preg_MAX As Single = 1
    Public ARG_Preg_MIN As Single = 0
    Public ARG_Preg_MAX As Single = 1
    Public THR_Preg_MIN As Single = 0
    Public THR_Preg_MAX As Single = 1
    Public LEU_Preg_MIN As Single = 0
    Public LEU_Preg_MAX As Single = 1
    Public ILE_Preg_MIN As Single = 0
    Public ILE_Preg_MAX As Single = 1
    Public VAL_Preg_MIN As Single = 0
    Public VAL_Preg_MAX As Single = 1
    Public HIS_Preg_MIN As Single = 0
    Public HIS_Preg_MAX As Single = 1
    Public PHE_Preg_MIN As Single = 0
    Public PHE_Preg_MAX As Single = 1
    Public TRP_Preg_MIN As Single = 0
    Public TRP_Preg_MAX As Single = 1
    ''' <summary>
    ''' Lactation amino-acid limits.
    ''' </summary>
    Public MET_Lact_MIN As Single = 0
    Public MET_Lact_MAX As Single = 1
    Public LYS_Lact_MIN As Single = 0
    Public LYS_Lact_MAX As Single = 1
    Public ARG_Lact_MIN As Single = 0
    Public ARG_Lact_MAX As Single = 1
    Public THR_Lact_MIN As Single = 0
    Public THR_Lact_MAX As Single = 1
    Public LEU_Lact_MIN As Single = 0
    Public LEU_Lact_MAX As Single = 1
    Public ILE_Lact_MIN As Single = 0
    Public ILE_Lact_MAX As Single = 1
    Public VAL_Lact_MIN As Single = 0
    Public VAL_Lact_MAX As Single = 1
    Public HIS_Lact_MIN As Single = 0
    Public HIS_Lact_MAX As Single = 1
    Public PHE_Lact_MIN As Single = 0
    Public PHE_Lact_MAX As Single = 1
    Public TRP_Lact_MIN As Single = 0
    Public TRP_Lact_MAX As Single = 1
    ''' <summary>
    ''' The minimum target rises with lactation number for beef cows: 0.7 for the first, 0.8 for the
    ''' second, and 0.9 for the third and later. Every maximum is 1.
    ''' </summary>
    Public Target_1st_Lact_Beef_MIN As Single = 0.7F
    Public Target_1st_Lact_Beef_MAX As Single = 1
    Public Target_2nd_Lact_Beef_MIN As Single = 0.8F
    Public Target_2nd_Lact_Beef_MAX As Single = 1
    Public Target_3rd_Lact_Beef_MIN As Single = 0.9F
    Public Target_3rd_Lact_Beef_MAX As Single = 1
    Public Target_gt3rd_Lact_Beef_MIN As Single = 0.9F
    Public Target_gt3rd_Lact_Beef_MAX As Single = 1
    ''' <summary>
    ''' The dairy targets use the same steps as the beef targets.
    ''' </summary>
    Public Target_1st_Lact_Dairy_MIN As Single = 0.7F
    Public Target_1st_Lact_Dairy_MAX As Single = 1
    Public Target_2nd_Lact_Dairy_MIN As Single = 0.8F
    Public Target_2nd_Lact_Dairy_MAX As Single = 1
    Public Target_3rd_Lact_Dairy_MIN As Single = 0.9F
    Public Target_3rd_Lact_Dairy_MAX As Single = 1
    Public Target_gt3rd_Lact_Dairy_MIN As Single = 0.9F
    Public Target_gt3rd_Lact_Dairy_MAX As Single = 1
    ''' <summary>
    ''' A fraction from 0 to 1.
    ''' </summary>
    Public Maint_NP_to_MP_MIN As Single = 0
    Public Maint_NP_to_MP_MAX As Single = 1
    ''' <summary>
    ''' The upper bounds differ by fatty acid: 10 for C16_0 and C_Other, 1 for C16_1, and 50 for
    ''' C18_0.
    ''' </summary>
    Public FtCHO_C16_0_MIN As Single = 0
    Public FtCHO_C16_0_MAX As Single = 10
    Public FtCHO_C16_1_MIN As Single = 0
    Public FtCHO_C16_1_MAX As Single = 1
    Public FtCHO_C18_0_MIN As Single = 0
    Public FtCHO_C18_0_MAX As Single = 50
    Public FtCHO_C_Other_MIN As Single = 0
    Public FtCHO_C_Other_MAX As Single = 10
    ''' <summary>
    ''' The RumenFA bounds follow a different pattern from the FtCHO bounds: 10 for C16_0 and C16_1,
    ''' 50 for C18_0, and 1 for C_Other.
    ''' </summary>
    Public RumenFA_C16_0_MIN As Single = 0
    Public RumenFA_C16_0_MAX As Single = 10
    Public RumenFA_C16_1_MIN As Single = 0
    Public RumenFA_C16_1_MAX As Single = 10
    Public RumenFA_C18_0_MIN As Single = 0
    Public RumenFA_C18_0_MAX As Single = 50
    Public RumenFA_C_Other_MIN As Single = 0
    Public RumenFA_C_Other_MAX As Single = 1
    ''' <summary>
    ''' Each fatty-acid digestibility is a fraction from 0 to 1.
    ''' </summary>
    Public Rumen_FFA_Digest_C12_MIN As Single = 0
    Public Rumen_FFA_Digest_C12_MAX As Single = 1
    Public Rumen_FFA_Digest_C14_MIN As Single = 0
    Public Rumen_FFA_Digest_C14_MAX As Single = 1
    Public Rumen_FFA_Digest_C16_0_MIN As Single = 0
    Public Rumen_FFA_Digest_C16_0_MAX As Single = 1
    Public Rumen_FFA_Digest_C16_1_MIN As Single = 0
    Public Rumen_FFA_Digest_C16_1_MAX As Single = 1
    Public Rumen_FFA_Digest_C18_0_MIN As Single = 0
    Public Rumen_FFA_Digest_C18_0_MAX As Single = 1
    Public Rumen_FFA_Digest_C18_1_Trans_MIN As Single = 0
    Public Rumen_FFA_Digest_C18_1_Trans_MAX As Single = 1
    Public Rumen_FFA_Digest_C18_1_Cis_MIN As Single = 0
    Public Rumen_FFA_Digest_C18_1_Cis_MAX As Single = 1
    Public Rumen_FFA_Digest_C18_2_MIN As Single = 0
    Public Rumen_FFA_Digest_C18_2_MAX As Single = 1
    Public Rumen_FFA_Digest_C18_3_MIN As Single = 0
    Public Rumen_FFA_Digest_C18_3_MAX As Single = 1
    Public Rumen_FFA_Digest_C_Other_MIN As Single = 0
    Public Rumen_FFA_Digest_C_Other_MAX As Single = 1
    ''' <summary>
    ''' The kd and digestibility values for glycerol and pigment are fractions from 0 to 1.
    ''' </summary>
    Public Rumen_kd_Glycerol_MIN As Single = 0
    Public Rumen_kd_Glycerol_MAX As Single = 1
    Public Rumen_kd_Pigment_MIN As Single = 0
    Public Rumen_kd_Pigment_MAX As Single = 1
    Public ID_Glycerol_MIN As Single = 0
    Public ID_Glycerol_MAX As Single = 1
    Public ID_Pigment_MIN As Single = 0
    Public ID_Pigment_MAX As Single = 1
    ''' <summary>
    ''' Each A term has its own cap (500, 100, 100, 100 and 1000 in declaration order), while every
    ''' B term is capped at 1.
    ''' </summary>
    Public Kb161_A_MIN As Single = 0
    Public Kb161_A_MAX As Single = 500
    Public Kb161_B_MIN As Single = 0
    Public Kb161_B_MAX As Single = 1
    Public Kb181_Trans_A_MIN As Single = 0
    Public Kb181_Trans_A_MAX As Single = 100
    Public Kb181_Trans_B_MIN As Single = 0
    Public Kb181_Trans_B_MAX As Single = 1
    Public Kb181_Cis_A_MIN As Single = 0
    Public Kb181_Cis_A_MAX As Single = 100
    Public Kb181_Cis_B_MIN As Single = 0
    Public Kb181_Cis_B_MAX As Single = 1
    Public Kb182_A_MIN As Single = 0
    Public Kb182_A_MAX As Single = 100
    Public Kb182_B_MIN As Single = 0
    Public Kb182_B_MAX As Single = 1
    Public Kb183_A_MIN As Single = 0
    Public Kb183_A_MAX As Single = 1000
    Public Kb183_B_MIN As Single = 0
    Public Kb183_B_MAX As Single = 1
    ''' <summary>
    ''' One pair per breed table attribute, with no separate limits for the Breed_1, Breed_2 and
    ''' Breed_3 table values copied above.
    ''' </summary>
    Public Table_Breed_NEm_MIN As Single = 0.05F
    Public Table_Breed_NEm_MAX As Single = 0.1F
    Public Table_Breed_BirthWt_MIN As Single = 2
    Public Table_Breed_BirthWt_MAX As Single = 100
    Public Table_Breed_PeakMilk_MIN As Single = 1
    Public Table_Breed_PeakMilk_MAX As Single = 50
    Public Table_Breed_MilkFat_MIN As Single = 1
    Public Table_Breed_MilkFat_MAX As Single = 10
    Public Table_Breed_MilkProtein_MIN As Single = 1
    Public Table_Breed_MilkProtein_MAX As Single = 10
    ''' <summary>
    ''' The tightest breed-table range, from 0.5 to 0.75, written as Single literals.
    ''' </summary>
    Public Table_Breed_Target_1st_Breeding_MIN As Single = 0.5F
    Public Table_Breed_Target_1st_Breeding_MAX As Single = 0.75F
    ''' <summary>
    ''' Ends the limits at a range from 1 to 3.
    ''' </summary>
    Public Table_Breed_HideThickness_MIN As Single = 1
    Public Table_Breed_HideThickness_MAX As Single = 3
#End Region

End Class

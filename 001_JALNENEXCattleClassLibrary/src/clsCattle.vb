' Declares the private and public fields that one part of the partial class clsCattle shares with
' the class's other parts. The fields fall into groups: animal, herd, weather and management
' inputs; feed and model constants; breed table slots; references to component objects;
' intermediate and final results for energy, protein, minerals, intake, manure and emissions;
' sensitivity bounds; and public evaluation flags. None of the fields has an initializer. Numbers
' start at zero, Booleans at False, DateTime at DateTime.MinValue, and strings, lists, Hashtables
' and component objects at Nothing, so whatever fills the reference fields must run before any
' member is called on them.
Partial Public Class clsCattle

#Region "Properties-All defined in clsBasic, but allowed for Default values"

#Region "Publicly-Accessible Basic Input Parameters"

    ''' <summary>
    ''' These String inputs start as Nothing rather than holding text, so calling an instance method
    ''' such as Trim or Length on one before it is assigned throws NullReferenceException.
    ''' </summary>
    Private _Name As String
    Private _Location As String
    Private _SolutionLevel As String
    Private _LocationType As String
    Private _FarmType As String
    ''' <summary>
    ''' _NumAnimals is an Integer, while the Grp group totals further down are Single; in VB an
    ''' Integer multiplied by a Single widens to Single, so 40 animals times 25.5 gives 1020.
    ''' </summary>
    Private _NumAnimals As Integer
    Private _DaysInCycle As Integer
    Private _AnimalType As String
    Private _Meat_Breed As Boolean

    ''' <summary>
    ''' Age is held here as a Single and again as the Integer _Age_Days among the animal group
    ''' variables; the two are separate fields, so writing one leaves the other as it was.
    ''' </summary>
    Private _Age As Single
    Private _DaysPreg As Integer
    Private _DaysSinceCalving As Integer
    ''' <summary>
    ''' _CalvingInterval is a Single, but its bounds CalvingInterval_MIN and CalvingInterval_MAX are
    ''' Integers; a comparison between them widens the Integer to Single before comparing.
    ''' </summary>
    Private _CalvingInterval As Single
    Private _CBW As Single
    Private _AOFC As Single

    ''' <summary>
    ''' Each milk component has a plain field and an _Actual_ counterpart; they are separate
    ''' storage, so setting one never updates the other.
    ''' </summary>
    Private _MilkProduction As Single
    Private _MilkFat As Single
    Private _MilkProtein As Single
    Private _MilkLactose As Single
    ''' <summary>
    ''' This selector is a String, and under VB's default binary comparison a test against it is
    ''' case-sensitive, so text that differs only in case will not match.
    ''' </summary>
    Private _IOFC_Calculation As String
    Private _Actual_MilkProduction As Single
    Private _Actual_MilkFat As Single
    Private _Actual_MilkProtein As Single
    Private _Actual_MilkLactose As Single
    Private _RelativeMilkProd As Integer

    ''' <summary>
    ''' Body condition is stored on two scales, and each target has two scales as well; nothing in
    ''' these declarations keeps a 9-point value and its 5-point partner consistent with each other.
    ''' </summary>
    Private _BCS9 As Single
    Private _BCS5 As Single
    Private _Target_BCS9 As Single
    Private _Target_BCS5 As Single
    Private _DaysToReachTargetBCS As Integer
    ''' <summary>
    ''' The three breed slots line up by number with the _Breed_1_Table_, _Breed_2_Table_ and
    ''' _Breed_3_Table_ field sets further down.
    ''' </summary>
    Private _BreedType As String
    Private _BreedingSystem As String
    Private _Breed_1 As String
    Private _Breed_2 As String
    Private _Breed_3 As String
    Private _Additive As String

    ''' <summary>
    ''' Coat depth is a Single, while coat condition and panting are free-text Strings, so any check
    ''' on those two depends on exact string matches.
    ''' </summary>
    Private _HairDepth As Single
    Private _CoatCondition As String
    Private _Panting As String

    ''' <summary>
    ''' Each weather reading has a current field and a Prev_ field; assigning the current value does
    ''' not move the old value into Prev_, so both must be set.
    ''' </summary>
    Private _Temp As Single
    Private _Prev_Temp As Single
    Private _RH As Single
    Private _Prev_RH As Single
    Private _Wind As Single
    Private _Prev_Wind As Single
    Private _HrsInSun As Single
    Private _Prev_HrsInSun As Single
    ''' <summary>
    ''' This exposure flag defaults to False, so an animal counts as unexposed until it is set.
    ''' </summary>
    Private _StormExposure As Boolean
    Private _MinNightTemp As Single

    ''' <summary>
    ''' The four activity inputs (standing, position changes, flat and sloped distance) match by
    ''' name the four _Coeff_ constants and the four _Adjust_ result fields; adding a new activity
    ''' means adding a field to each of the three sets.
    ''' </summary>
    Private _HrsStanding As Single
    Private _NumPositionChanges As Integer
    Private _FlatDistance As Single
    Private _SlopedDistance As Single
    Private _MudDepth As Single

    ''' <summary>
    ''' Rainfall and clean wool are Integers, so they hold whole numbers only; under implicit
    ''' conversion a fraction is rounded to the nearest even whole number, so 2.5 becomes 2.
    ''' </summary>
    Private _Rainfall As Integer
    Private _CleanWool As Integer

    ''' <summary>
    ''' The scale-weight flag is a Boolean, while the gain method is chosen by a String, so the
    ''' choice depends on exact text.
    ''' </summary>
    Private _Scale_Weight As Boolean
    Private _HowToComputeGain As String

    ''' <summary>
    ''' Mean and mature weights each come as a pair (SBW and FBW); the pairs are stored
    ''' independently.
    ''' </summary>
    Private _MeanSBW As Single
    Private _MeanFBW As Single
    Private _MatureSBW As Single
    Private _MatureFBW As Single

    ' Has to be a GregorianCalendar for DataBinding to work in the UI
    ' (CalendarTextControl doesn't like a PersianCalendar)
    Private _PeriodDate_Start As DateTime
    ''' <summary>
    ''' DateTime is a structure, so the end date can never be Nothing and starts at
    ''' DateTime.MinValue; subtracting two dates 30 days apart gives a TimeSpan whose Days is 30,
    ''' but _DaysInPeriod is its own Integer field and is not tied to the two dates.
    ''' </summary>
    Private _PeriodDate_End As DateTime
    ''' <summary>
    ''' Period start and end weights come as In/Out pairs on both bases, giving four fields, with
    ''' the final weights as a further pair below.
    ''' </summary>
    Private _PeriodInSBW As Single
    Private _PeriodOutSBW As Single
    Private _PeriodInFBW As Single
    Private _PeriodOutFBW As Single
    Private _FinalSBW As Single
    Private _FinalFBW As Single
    Private _DaysInPeriod As Integer
    ''' <summary>
    ''' _ADG and _FinalBodyFat are plain Singles with no default range; the sensitivity bounds for
    ''' final body fat are stored separately in FinalBodyFat_MIN and FinalBodyFat_MAX.
    ''' </summary>
    Private _ADG As Single
    Private _FinalBodyFat As Single

#End Region

    ''' <summary>
    ''' This reference stays Nothing until a sample object is assigned, so reading any member
    ''' through it before then throws NullReferenceException.
    ''' </summary>
    Private _WaterSource As clsWaterSource_Sample
#Region "Batch Feeding Variables"

    ' From Form_SystemLevel
    ' Composite group (JALNENEX.Cattle.Labor.Total, JALNENEX.Cattle.Labor.Forage, JALNENEX.Cattle.Labor.Mineral, JALNENEX.Cattle.Labor.Grain) 
    Private _Use_WaterSource As Boolean
    ''' <summary>
    ''' This Boolean starts False, like _Use_WaterSource before it.
    ''' </summary>
    Private _BatchSheet_NumAnimals As Boolean
    ''' <summary>
    ''' The forage and concentrate rounding steps are Integers, but _MinRound is a Single, so only
    ''' the mineral step can hold a fraction; 0.5 stored in an Integer under implicit conversion
    ''' rounds to 0.
    ''' </summary>
    Private _ForageRound As Integer
    Private _ConcRound As Integer
    Private _MinRound As Single

    ' Composite group (JALNENEX.Cattle.Batch.DefaultNumInGroup, JALNENEX.Cattle.Batch.DefaultStepSize, JALNENEX.Cattle.Batch.DefaultFeedingFrac1, 
    '                  JALNENEX.Cattle.Batch.DefaultFeedingFrac2, JALNENEX.Cattle.Batch.DefaultFeedingFrac3, JALNENEX.Cattle.Batch.DefaultFeedingFrac4,
    '                  JALNENEX.Cattle.Batch.DefaultTotalBatchSize, JALNENEX.Cattle.Batch.DefaultBatchStepSize,
    '                  JALNENEX.Cattle.Batch.ShowBatchesGrid, JALNENEX.Cattle.Batch.ShowRunningTotals)
    Private _ShowBatchesGrid As Boolean
    ''' <summary>
    ''' These two grid display flags start False, so both displays start off until they are set.
    ''' </summary>
    Private _ShowRunningTotals As Boolean
    ''' <summary>
    ''' Group size and step sizes are Integers, so a fractional step cannot be stored in them.
    ''' </summary>
    Private _BaseNumInGroup As Integer
    Private _StepSize As Integer
    ''' <summary>
    ''' The four feeding fractions are Integers, so they hold whole numbers; a value such as 0.25
    ''' would round to 0 under implicit conversion.
    ''' </summary>
    Private _FeedingFrac1 As Integer
    Private _FeedingFrac2 As Integer
    Private _FeedingFrac3 As Integer
    Private _FeedingFrac4 As Integer
    Private _TotalBatchSize As Integer
    Private _BatchStepSize As Integer

    ''' <summary>
    ''' The list starts as Nothing, not empty, so reading Count or adding to it before a New List is
    ''' assigned throws NullReferenceException.
    ''' </summary>
    Private _RecipeOutputs As List(Of RationOutput)
    ''' <summary>
    ''' A Hashtable stores keys and values as Object; its indexer returns Nothing for a missing key
    ''' instead of throwing, and CSng(Nothing) yields 0, so a missing entry read as a number looks
    ''' like zero.
    ''' </summary>
    Private _OptFCs As Hashtable
#End Region


    ' If True then LeRedac adjusts slope from 1.75 to 2.0 for Growing animals when fit is too low (BI-lambda-C) 
    ' If True then LeRedac adjusts yintercept from 4.9 to 10.9 for Growing animals when fit is too low (BI-lambda-C) 
    Private _Pred_DMI_Growing_Animal_Bias_Adjustment As Boolean

    ' From Form_SystemLevel (Default Variables-General Tab)
    Private _FeedingSheetNotes As String

    ''' <summary>
    ''' Methionine and lysine each have three desired-amount forms (per MP, grams, and grams per
    ''' Mcal); they are separate fields, so changing one form does not recompute the others.
    ''' </summary>
    Private _MET_Desired_perMP As Single            ' New 2_00_03 
    Private _MET_Desired_g As Single               ' formerly g_MET_Desired 
    Private _MET_Desired_g_per_Mcal As Single      ' formerly g_As_Percent_Mcal_MET_Desired
    Private _LYS_Desired_perMP As Single            ' New 2_00_03 
    Private _LYS_Desired_g As Single               ' formerly g_LYS_Desired 
    Private _LYS_Desired_g_per_Mcal As Single      ' formerly g_As_Percent_Mcal_LYS_Desired

    ''' <summary>
    ''' Like the other lists, this stays Nothing until a list is assigned, so any enumeration over
    ''' it before then throws.
    ''' </summary>
    Private _AA_Supp_Fds As List(Of clsAA_Supp_Fd)

    ''' <summary>
    ''' The feeding-sheet settings are all Integers, including the four rounding values, so none of
    ''' them can hold a fraction.
    ''' </summary>
    Private _FeedingSheet_By As Integer
    Private _FeedingSheet_Amount As Integer
    Private _FeedingSheet_perIntake As Integer
    Private _FeedingSheet_Increment As Integer
    Private _FeedingSheet_NumIncrements As Integer
    Private _FeedingSheet_ForageRounding As Integer
    Private _FeedingSheet_ConcentrateRounding As Integer
    Private _FeedingSheet_MineralRounding As Integer
    Private _FeedingSheet_CompositeRounding As Integer
    ''' <summary>
    ''' The font name starts as Nothing and the size as 0, so a font built from these before they
    ''' are set will not get valid values.
    ''' </summary>
    Private _FeedingSheet_Font_Name As String
    Private _FeedingSheet_Font_Size As Single
    ''' <summary>
    ''' Both report flags default to False, so notes are left out and the Spanish sheet is off until
    ''' they are set.
    ''' </summary>
    Private _FeedSheetNotes_IncludeInReport As Boolean
    Private _Print_Feeding_Sheet_In_Spanish As Boolean

    ' From Form_AnimalDetails
    Private _Notes As String

    ' From Form_Alert
    Private _Misc_Settings As String

    ''' <summary>
    ''' These model switches all start False, so each alternative model stays off unless something
    ''' turns it on.
    ''' </summary>
    Private _Always_Use_Dairy_Min_Req_and_Supply As Boolean
    Private _Use_Fat_Model As Boolean
    Private _UseVersion5PeptideModel As Boolean
    ''' <summary>
    ''' The passage-rate equation is picked by a String rather than a Boolean or enum, so any
    ''' selection based on it needs exact text.
    ''' </summary>
    Private _PsgRateEquation As String
    Private _Use_Avg_Bact_AA_Comp As Boolean
    Private _Use_Bact_Ash_Adjust As Boolean             ' new in 8.2.008 
    Private _Use_Pitt_CHO_B3_kd_Adj As Boolean

    '=========================== Values from Global-Form_AllFeeds ===============================================================
    Private _km_FC As Single
    ''' <summary>
    ''' The FC and NFC constants come in pairs (km, Yld) alongside the nitrogen constants for
    ''' tissue, milk, feed and microbes; _Protein_B3_kd is a String, unlike the numeric constants
    ''' around it.
    ''' </summary>
    Private _km_NFC As Single
    Private _Yld_FC As Single
    Private _Yld_NFC As Single
    Private _N_Tissue_Constant As Single
    Private _N_Milk_Constant As Single
    Private _N_Feed_Constant As Single
    Private _N_Micro_Constant As Single
    Private _Protein_B3_kd As String
    Private _Feed_ID_Ash As Single
    Private _Fat_TDN_Constant As Single
    Private _DE_Constant As Single
    Private _ME_Lact_NonDairy_Constant As Single
    Private _ME_Lact_Dairy_Constant As Single
    Private _NE_Lact_Constant As Single

    ''' <summary>
    ''' _FC_ and _NFC_ are parallel sets of 15 fields with the same suffixes in the same order (CP
    ''' through Ash, then six ID_ values); a component added to one set needs a matching field in
    ''' the other.
    ''' </summary>
    Private _FC_CP As Single
    Private _FC_TP As Single
    Private _FC_CW As Single
    Private _FC_NA As Single
    Private _FC_Sugar As Single
    Private _FC_StarchLike As Single
    Private _FC_CHO As Single
    Private _FC_Fat As Single
    Private _FC_Ash As Single
    Private _FC_ID_TP As Single
    Private _FC_ID_BNA As Single
    Private _FC_ID_CW As Single
    Private _FC_ID_CHO As Single
    Private _FC_ID_Fat As Single
    Private _FC_ID_Ash As Single

    Private _NFC_CP As Single
    Private _NFC_TP As Single
    Private _NFC_CW As Single
    Private _NFC_NA As Single
    Private _NFC_Sugar As Single
    Private _NFC_StarchLike As Single
    Private _NFC_CHO As Single
    Private _NFC_Fat As Single
    Private _NFC_Ash As Single
    Private _NFC_ID_TP As Single
    Private _NFC_ID_BNA As Single
    Private _NFC_ID_CW As Single
    Private _NFC_ID_CHO As Single
    Private _NFC_ID_Fat As Single
    Private _NFC_ID_Ash As Single

    ''' <summary>
    ''' These six unprefixed ID_ fields use the same suffixes as the ID_ tail of the FC and NFC
    ''' sets, and _Feed_ID_Ash above is yet another separate field.
    ''' </summary>
    Private _ID_TP As Single
    Private _ID_BNA As Single
    Private _ID_CW As Single
    Private _ID_CHO As Single
    Private _ID_Fat As Single
    Private _ID_Ash As Single

    ''' <summary>
    ''' Ten amino acids in the fixed order MET, LYS, ARG, THR, LEU, ILE, VAL, HIS, PHE, TRP repeat
    ''' across the CW, NCW, Avg, Tissue, Milk, Maint, Preg, Lact and Abs sets; adding an amino acid
    ''' means adding one field to each of the nine sets.
    ''' </summary>
    Private _MET_CW As Single
    Private _LYS_CW As Single
    Private _ARG_CW As Single
    Private _THR_CW As Single
    Private _LEU_CW As Single
    Private _ILE_CW As Single
    Private _VAL_CW As Single
    Private _HIS_CW As Single
    Private _PHE_CW As Single
    Private _TRP_CW As Single

    ' New in Version 5.0 -- also used in Version 4.9 
    Private _MET_NCW As Single
    Private _LYS_NCW As Single
    Private _ARG_NCW As Single
    Private _THR_NCW As Single
    Private _LEU_NCW As Single
    Private _ILE_NCW As Single
    Private _VAL_NCW As Single
    Private _HIS_NCW As Single
    Private _PHE_NCW As Single
    Private _TRP_NCW As Single

    Private _MET_Avg As Single
    Private _LYS_Avg As Single
    Private _ARG_Avg As Single
    Private _THR_Avg As Single
    Private _LEU_Avg As Single
    Private _ILE_Avg As Single
    Private _VAL_Avg As Single
    Private _HIS_Avg As Single
    Private _PHE_Avg As Single
    Private _TRP_Avg As Single
    ''' <summary>
    ''' The two digestibility values split by CW and NCW, matching the two suffixes of the amino
    ''' acid sets above.
    ''' </summary>
    Private _AA_Digest_CW As Single
    Private _AA_Digest_NCW As Single
    ''' <summary>
    ''' These four coefficients pair one-to-one, by name, with the four activity inputs
    ''' _HrsStanding, _NumPositionChanges, _FlatDistance and _SlopedDistance.
    ''' </summary>
    Private _Coeff_Standing As Single
    Private _Coeff_Position As Single
    Private _Coeff_Flat As Single
    Private _Coeff_Slope As Single
    ''' <summary>
    ''' There are two pregnancy conversion pairs, one Bell and one BeefNRC, each with NE-to-ME and
    ''' NP-to-MP; the two sets are stored side by side and nothing here chooses between them.
    ''' </summary>
    Private _Bell_Preg_NE_to_ME As Single
    Private _Bell_Preg_NP_to_MP As Single
    Private _BeefNRC_Preg_NE_to_ME As Single
    Private _BeefNRC_Preg_NP_to_MP As Single
    Private _Week_of_Peak_Lact As Single
    ''' <summary>
    ''' The 24-month and 36-month milk adjustments are two separate Singles.
    ''' </summary>
    Private _Beef_Milk_Adj_24mo As Single
    Private _Beef_Milk_Adj_36mo As Single
    Private _NELact_to_MELact_Beef As Single        ' Moved from Properties & CVA decs    4.5.2015
    Private _NPLact_to_MPLact_Dairy As Single       ' Moved from Properties & CVA decs    4.5.2015
    Private _NPLact_to_MPLact_Beef As Single        ' Moved from Properties & CVA decs    4.5.2015

    ''' <summary>
    ''' Tissue, milk, maintenance, pregnancy and lactation amino acid sets each keep the same
    ''' ten-member order as the CW set.
    ''' </summary>
    Private _MET_Tissue As Single
    Private _LYS_Tissue As Single
    Private _ARG_Tissue As Single
    Private _THR_Tissue As Single
    Private _LEU_Tissue As Single
    Private _ILE_Tissue As Single
    Private _VAL_Tissue As Single
    Private _HIS_Tissue As Single
    Private _PHE_Tissue As Single
    Private _TRP_Tissue As Single

    Private _MET_Milk As Single
    Private _LYS_Milk As Single
    Private _ARG_Milk As Single
    Private _THR_Milk As Single
    Private _LEU_Milk As Single
    Private _ILE_Milk As Single
    Private _VAL_Milk As Single
    Private _HIS_Milk As Single
    Private _PHE_Milk As Single
    Private _TRP_Milk As Single

    Private _MET_Maint As Single
    Private _LYS_Maint As Single
    Private _ARG_Maint As Single
    Private _THR_Maint As Single
    Private _LEU_Maint As Single
    Private _ILE_Maint As Single
    Private _VAL_Maint As Single
    Private _HIS_Maint As Single
    Private _PHE_Maint As Single
    Private _TRP_Maint As Single

    Private _MET_Preg As Single
    Private _LYS_Preg As Single
    Private _ARG_Preg As Single
    Private _THR_Preg As Single
    Private _LEU_Preg As Single
    Private _ILE_Preg As Single
    Private _VAL_Preg As Single
    Private _HIS_Preg As Single
    Private _PHE_Preg As Single
    Private _TRP_Preg As Single

    Private _MET_Lact As Single
    Private _LYS_Lact As Single
    Private _ARG_Lact As Single
    Private _THR_Lact As Single
    Private _LEU_Lact As Single
    Private _ILE_Lact As Single
    Private _VAL_Lact As Single
    Private _HIS_Lact As Single
    Private _PHE_Lact As Single
    Private _TRP_Lact As Single

    ''' <summary>
    ''' Eight lactation targets cover two animal kinds (Beef, Dairy) times four parities (1st, 2nd,
    ''' 3rd, greater than 3rd); the beef and dairy groups are declared in the same parity order.
    ''' </summary>
    Private _Target_1st_Lact_Beef As Single
    Private _Target_2nd_Lact_Beef As Single
    Private _Target_3rd_Lact_Beef As Single
    Private _Target_gt3rd_Lact_Beef As Single
    Private _Target_1st_Lact_Dairy As Single
    Private _Target_2nd_Lact_Dairy As Single
    Private _Target_3rd_Lact_Dairy As Single
    Private _Target_gt3rd_Lact_Dairy As Single

    ''' <summary>
    ''' _Maint_NP_to_MP is a single conversion constant, separate from the pregnancy and lactation
    ''' conversion fields above.
    ''' </summary>
    Private _Maint_NP_to_MP As Single
    ''' <summary>
    ''' The FtCHO_ and RumenFA_ sets share four suffixes (C16_0, C16_1, C18_0, C_Other) in the same
    ''' order.
    ''' </summary>
    Private _FtCHO_C16_0 As Single
    Private _FtCHO_C16_1 As Single
    Private _FtCHO_C18_0 As Single
    Private _FtCHO_C_Other As Single
    Private _RumenFA_C16_0 As Single
    Private _RumenFA_C16_1 As Single
    Private _RumenFA_C18_0 As Single
    Private _RumenFA_C_Other As Single

    ''' <summary>
    ''' The ten rumen free fatty acid digestibility fields run from C12 to C_Other, with C18_1 split
    ''' into Trans and Cis.
    ''' </summary>
    Private _Rumen_FFA_Digest_C12 As Single
    Private _Rumen_FFA_Digest_C14 As Single
    Private _Rumen_FFA_Digest_C16_0 As Single
    Private _Rumen_FFA_Digest_C16_1 As Single
    Private _Rumen_FFA_Digest_C18_0 As Single
    Private _Rumen_FFA_Digest_C18_1_Trans As Single
    Private _Rumen_FFA_Digest_C18_1_Cis As Single
    Private _Rumen_FFA_Digest_C18_2 As Single
    Private _Rumen_FFA_Digest_C18_3 As Single
    Private _Rumen_FFA_Digest_C_Other As Single

    ''' <summary>
    ''' Glycerol and pigment each have a rumen rate and an ID value, giving two pairs.
    ''' </summary>
    Private _Rumen_kd_Glycerol As Single
    Private _Rumen_kd_Pigment As Single
    Private _ID_Glycerol As Single
    Private _ID_Pigment As Single

    ''' <summary>
    ''' The Kb coefficients come as A/B pairs for five fatty acids, with C18_1 split into Trans and
    ''' Cis, giving ten fields in all.
    ''' </summary>
    Private _Kb161_A As Single
    Private _Kb161_B As Single
    Private _Kb181_Trans_A As Single
    Private _Kb181_Trans_B As Single
    Private _Kb181_Cis_A As Single
    Private _Kb181_Cis_B As Single
    Private _Kb182_A As Single
    Private _Kb182_B As Single
    Private _Kb183_A As Single
    Private _Kb183_B As Single
    'Moved from Properties 6.20.2011
    Private _Breed_1_Table_NEm As Single
    Private _Breed_1_Table_BirthWt As Single
    Private _Breed_1_Table_PeakMilk As Single
    Private _Breed_1_Table_MilkFat As Single
    Private _Breed_1_Table_MilkProtein As Single
    Private _Breed_1_Table_Target_1st_Breeding As Single
    Private _Breed_1_Table_HideThickness As Single
    ' New in 4.0.7 for TexCAB model 
    Private _Breed_1_Table_z As Single
    Private _Breed_1_Table_r As Single

    ''' <summary>
    ''' The second breed slot keeps the same nine-field layout and order as the first.
    ''' </summary>
    Private _Breed_2_Table_NEm As Single
    Private _Breed_2_Table_BirthWt As Single
    Private _Breed_2_Table_PeakMilk As Single
    Private _Breed_2_Table_MilkFat As Single
    Private _Breed_2_Table_MilkProtein As Single
    Private _Breed_2_Table_Target_1st_Breeding As Single
    Private _Breed_2_Table_HideThickness As Single
    ' New in 4.0.7 for TexCAB model 
    Private _Breed_2_Table_z As Single
    Private _Breed_2_Table_r As Single

    ''' <summary>
    ''' The third breed slot keeps the same nine-field layout and order as the first two.
    ''' </summary>
    Private _Breed_3_Table_NEm As Single
    Private _Breed_3_Table_BirthWt As Single
    Private _Breed_3_Table_PeakMilk As Single
    Private _Breed_3_Table_MilkFat As Single
    Private _Breed_3_Table_MilkProtein As Single
    Private _Breed_3_Table_Target_1st_Breeding As Single
    Private _Breed_3_Table_HideThickness As Single
    ' New In 4.0.7 for TexCAB model 
    Private _Breed_3_Table_z As Single
    Private _Breed_3_Table_r As Single

    ' New in Version 4.7 
    ' -- If True, kp for Animals >= 2 yrs old set to 1.0 for TexCAB 
    ' -- CTE divisor set to 0.89 if True 
    ' -- MVA NEm for Animals >= 24 months old divided by 0.89 if True for TexCAB 
    Private _MVA_kp_Switch As Boolean

    ' Updated 4/21/2004
    ''' <summary>
    ''' Class-level Dim makes these component fields private. They are Nothing until assigned, so a
    ''' member call on one before setup throws NullReferenceException.
    ''' </summary>
    Dim _Ration As clsRation
    ''' <summary>
    ''' Each component type has its own reference field; all of them start as Nothing.
    ''' </summary>
    Dim _GIT As clsGIT
    Dim _Uterus As clsUterus
    Dim _MG As clsMammaryGland
    Dim _Growth As clsGrowth
    Dim _Reserves As clsReserves
    Dim _Wool As clsWool

#Region "Animal Group Variables"

    ''' <summary>
    ''' These day counts are Integers, alongside the Single _Age, _CalvingInterval and _AOFC inputs
    ''' above.
    ''' </summary>
    Private _Age_Days As Integer
    Private _CI_Days As Integer
    Private _AOFC_Days As Integer

    ''' <summary>
    ''' The working weights are Singles on shrunk, full, mature, metabolic, empty and equivalent
    ''' bases; _Target_Days is the only Integer in this block.
    ''' </summary>
    Private _SBW As Single
    Private _FBW As Single
    Private _MSBW As Single
    Private _MFBW As Single
    Private _MetabolicBW As Single
    Private _EBW As Single
    Private _SRW As Single
    Private _EquivSBW As Single
    Private _EquivEBW As Single
    Private _Target_SBW As Single
    Private _Target_SWG As Single
    Private _Target_Days As Integer

    ''' <summary>
    ''' The two gain fields are on two bases (SWG and EBG) and are stored independently.
    ''' </summary>
    Private _SWG As Single
    Private _EBG As Single

    ''' <summary>
    ''' This single set holds the nine breed values under the same suffixes as the three breed table
    ''' slots.
    ''' </summary>
    Private _Breed_NEm As Single
    Private _Breed_BirthWt As Single
    Private _Breed_PeakMilk As Single
    Private _Breed_MilkFat As Single
    Private _Breed_MilkProtein As Single
    Private _Breed_Target1stBreeding As Single
    Private _Breed_HideThickness As Single

    ' New in 4.0.7 for TexCAB Model 
    Private _Breed_z As Single
    Private _Breed_r As Single

    ''' <summary>
    ''' _LactNum is an Integer, so lactation number is a whole count, while _DaysAt1stBreeding is a
    ''' Single.
    ''' </summary>
    Private _CETI As Single
    Private _PETI As Single
    Private _WOL As Single
    Private _LactNum As Integer
    Private _DaysAt1stBreeding As Single
    ''' <summary>
    ''' Three lactation conversion fields sit here: the Dairy NE-to-ME field, a general NE-to-ME
    ''' field and the general NP-to-MP field, besides the beef and dairy constants declared further
    ''' up.
    ''' </summary>
    Private _NELact_to_MELact_Dairy As Single
    Private _NELact_to_MELact As Single
    Private _NPLact_to_MPLact As Single   ' Special np_to_mp for BW when _Dairy = False' 

#End Region

#End Region
#Region "Private Variables (Deleted those that do not change input value to output value)"
#Region "peNDF Requirements, Supply, and other Sec 10_06 protected funcs"

    ''' <summary>
    ''' The peNDF block holds a requirement, a capacity, a balance and a percent requirement as four
    ''' independent Singles.
    ''' </summary>
    Private _peNDF_Req As Single
    Private _peNDF_Capacity As Single
    Private _peNDF_Balance As Single
    Private _per_peNDF_Req As Single

#End Region

    ' Added 6.13.2011 
    Private _L1_NEm_Factor As Single

    ''' <summary>
    ''' The Level 1 results mix Single totals with Hashtable breakdowns; each Hashtable is Nothing
    ''' until one is created, so indexing into it before then throws.
    ''' </summary>
    Private _L1_NEm_Req As Single        ' Level 1 at 1X 
    Private _L1_DE_1X_Conc As Hashtable ' Protected Teme_L1_DE_1X_Conc 
    Private _L1_MEng_1X_Conc As Hashtable
    Private _L1_NEm_1X_Conc As Hashtable   'Added 5.11.2016
    Private _L1_NEm_1X As Hashtable     ' Javaized Teme_L1_ME_NEm_1X 
    Private _L1_Total_NEm_1X As Single

    ' This is random !!! -- see LeRFSolvOpt for difference between this and L1_NEm_Factor
    Private _L1_DMI_Factor As Single

    ''' <summary>
    ''' Each Hashtable here has a matching Single _L1_Total_ field; the totals are separate fields,
    ''' so they can differ from the sum of the entries if only one side is updated.
    ''' </summary>
    Private _L1_per_TDN As Hashtable
    Private _L1_DE_Conc As Hashtable
    Private _L1_MEng_Conc As Hashtable
    Private _L1_NEm_Conc As Hashtable
    Private _L1_NEl_Conc As Hashtable
    Private _L1_NEg_Conc As Hashtable
    Private _L1_TDN As Hashtable
    Private _L1_DE As Hashtable
    Private _L1_MEng As Hashtable
    Private _L1_NEm As Hashtable
    Private _L1_NEl As Hashtable
    Private _L1_NEg As Hashtable

    Private _L1_Total_TDN As Single
    Private _L1_Total_DE As Single
    Private _L1_Total_MEng As Single
    Private _L1_Total_NEm As Single
    Private _L1_Total_NEl As Single
    Private _L1_Total_NEg As Single

    ''' <summary>
    ''' The _Total_*_Conc, _Diet_* and _Diet_*_Conc fields repeat the same four energy forms (MEng,
    ''' NEm, NEl, NEg), with _Total_DE_Conc as an extra.
    ''' </summary>
    Private _Total_DE_Conc As Single
    ' Release 7.0
    Private _Total_MEng_Conc As Single
    Private _Total_NEm_Conc As Single
    Private _Total_NEl_Conc As Single
    Private _Total_NEg_Conc As Single
    Private _Diet_MEng As Single
    Private _Diet_NEl As Single
    Private _Diet_NEg As Single
    Private _Diet_NEm As Single
    Private _Diet_MEng_Conc As Single
    Private _Diet_NEl_Conc As Single
    Private _Diet_NEg_Conc As Single
    Private _Diet_NEm_Conc As Single
    ''' <summary>
    ''' The four protein factor Hashtables (a to d) and the UIP tables follow the same rule: Nothing
    ''' until created, and Object-typed entries.
    ''' </summary>
    Private _L1_Prt_a_Factor As Hashtable
    Private _L1_Prt_b_Factor As Hashtable
    Private _L1_Prt_c_Factor As Hashtable
    Private _L1_Prt_d_Factor As Hashtable
    Private _L1_UIP_1X As Hashtable
    Private _L1_Disc_UIP As Hashtable
    Private _L1_Disc_UIP_Flow As Hashtable
    Private _L1_Total_Disc_UIP_Flow As Single
    ' Protein Requirements, Suppy, etc. (Level 1)

    ' This variable is changed to Disc_UIP_Conc in the Protein Requirement Section 
    Private _DIP_Conc As Hashtable
    ' Added 6.17.2011 
    Private _L1_Met_Conc As Hashtable
    ''' <summary>
    ''' The methionine and lysine concentration tables are Hashtables, like _L1_Met_Conc before
    ''' them.
    ''' </summary>
    Private _L1_Lys_Conc As Hashtable

    Private _L1_MP_Conc As Hashtable
    ' This variable should be eliminated. It is not needed. 
    Private _L1_peNDF_Factor As Single   ' Level 1 at inputed peNDF 
    ''' <summary>
    ''' These Level 1 protein results are scalar Singles, not per-entry tables.
    ''' </summary>
    Private _L1_CP_Intake As Single
    Private _L1_Recycled_N As Single

    'Added 8.14.2011
    Private _L1_Bact_CP As Single
    Private _L1_Bact_MP As Single
    Private _L1_RUP_MP As Single
    Private _L1_Total_MP As Single
    Private _L1_N_Balance As Single

    ''' <summary>
    ''' The urinary and scurf requirements each come as a Net and a Met pair, with fecal, DIP and
    ''' total maintenance values beside them.
    ''' </summary>
    Private _Total_DIP_Req As Single
    Private _Net_Urinary_Protein_Req As Single
    Private _Met_Urinary_Protein_Req As Single
    Private _Net_Scurf_Protein_Req As Single
    Private _Met_Scurf_Protein_Req As Single
    Private _Metabolic_Fecal_Protein_Req As Single
    Private _Total_MP_Maintenance_Req As Single
    ''' <summary>
    ''' The absorbed amino acid set keeps the same ten-member order as the other amino acid sets.
    ''' </summary>
    Private _MET_Abs As Single
    Private _LYS_Abs As Single
    Private _ARG_Abs As Single
    Private _THR_Abs As Single
    Private _LEU_Abs As Single
    Private _ILE_Abs As Single
    Private _VAL_Abs As Single
    Private _HIS_Abs As Single
    Private _PHE_Abs As Single
    Private _TRP_Abs As Single
    ' New In Version 5.0_06 

    Private _MP_Total_Supply As Single
    ''' <summary>
    ''' MP has Supply/Req/Bal triples for Total, Maint, Preg, Lact and Growth; Reserves has only Req
    ''' and Bal, plus a separate desired-reserves requirement.
    ''' </summary>
    Private _MP_Total_Req As Single
    Private _MP_Total_Bal As Single
    Private _MP_Maint_Supply As Single
    Private _MP_Maint_Req As Single
    Private _MP_Maint_Bal As Single
    Private _MP_Preg_Supply As Single
    Private _MP_Preg_Req As Single
    Private _MP_Preg_Bal As Single
    Private _MP_Lact_Supply As Single
    Private _MP_Lact_Req As Single
    Private _MP_Lact_Bal As Single
    Private _MP_Growth_Supply As Single
    Private _MP_Growth_Req As Single
    Private _MP_Growth_Bal As Single
    Private _MP_Reserves_Req As Single
    Private _MP_Reserves_Bal As Single
    Private _MP_Des_Reserves_Req As Single
    ''' <summary>
    ''' The allowable-production results split by limiting nutrient (LYS, MET, both) in both percent
    ''' and absolute forms, plus MP-allowable milk, ECM and gain variants.
    ''' </summary>
    Private _Excess_MP_N As Single
    Private _Total_N As Single
    Private _Urea_Cost As Single
    Private _per_LYS_Allowable_Milk_Prt As Single
    Private _per_MET_Allowable_Milk_Prt As Single
    Private _per_LYS_MET_Limited_Milk_Prt As Single
    Private _Inputted_Milk_Protein As Single
    Private _LYS_Allowable_Milk_Prt As Single
    Private _MET_Allowable_Milk_Prt As Single
    Private _LYS_MET_Limited_Milk_Prt As Single
    Private _MP_AllowableMilk As Single
    Private _MP_AllowableECM As Single
    Private _MP_AllowableMilk_wo_Reserves As Single
    Private _MP_AllowableGain As Single
    Private _MP_AllowableGain_w_Conceptus As Single
    ''' <summary>
    ''' The maintenance NE fields hold a chain of adjusted values (basal, then body-composition
    ''' adjusted, then temperature adjusted), each in its own field, so every intermediate stays
    ''' readable after the final value is set.
    ''' </summary>
    Private _Basal_NE_Req As Single
    Private _Adjust_Body_Comp As Single
    Private _Basal_NE_Req_BC_Adjusted As Single
    Private _Adjust_Prev_Temp As Single
    Private _Basal_NE_Req_BC_Temp_Adjusted As Single
    Private _Adjust_Standing As Single
    Private _Adjust_Position_Changes As Single
    Private _Adjust_Flat_Dist As Single
    Private _Adjust_Sloped_Dist As Single
    Private _Total_Activity_Energy As Single
    Private _NE_Req_wo_Stress As Single
    Private _Ionophore_Factor As Single
    Private _No_Stress_Feed_For_Maint As Single
    Private _NE_Retained As Single
    ''' <summary>
    ''' The cold-stress fields run from surface area and heat production through four external
    ''' insulation parts and tissue insulation to total insulation, LCT and the cold-stress
    ''' requirements.
    ''' </summary>
    Private _Surface_Area As Single
    Private _Heat_Production As Single
    Private _Heat_Production_per_sq_m As Single
    Private _ExtInsul_Wind As Single
    Private _ExtInsul_HairDepth As Single
    Private _ExtInsul_CoatCond As Single
    Private _ExtInsul_HideThickness As Single
    Private _Total_Ext_Insul As Single
    Private _Tissue_Insul As Single
    Private _Total_Insul As Single
    Private _LCT As Single
    Private _Cold_Stress_ME_Req As Single
    Private _km As Single
    Private _Cold_Stress_NE_Req As Single
    Private _NE_Req_Cold_Stress As Single
    ''' <summary>
    ''' Heat stress has separate Taurus and Indicus adjustment fields.
    ''' </summary>
    Private _Bos_Taurus_HS_Adjust As Single
    Private _Bos_Indicus_HS_Adjust As Single
    Private _Heat_Stress_NE_Req_Factor As Single
    Private _NE_Req_Heat_Stress As Single
    Private _NE_Req As Single
    Private _ME_Req_wo_Urea_Cost As Single
    Private _ME_Req As Single

    ' Release 7.9 (this is ME_Req_inc_Urea_Cost if adj by KEh_g)
    Private _Feed_for_Maintenance As Single
    ''' <summary>
    ''' MEng repeats the MP triple layout but gives Reserves Supply, Req and Bal, unlike MP.
    ''' </summary>
    Private _MEng_Total_Supply As Single

    ' Release 7.5
    Private _MEng_Total_Req As Single
    Private _MEng_Total_Bal As Single
    Private _MEng_Maint_Supply As Single
    Private _MEng_Maint_Req As Single
    Private _MEng_Maint_Bal As Single
    Private _MEng_Preg_Supply As Single
    Private _MEng_Preg_Req As Single
    Private _MEng_Preg_Bal As Single
    Private _MEng_Lact_Supply As Single
    Private _MEng_Lact_Req As Single
    Private _MEng_Lact_Bal As Single
    Private _MEng_Growth_Supply As Single
    Private _MEng_Growth_Req As Single
    Private _MEng_Growth_Bal As Single
    Private _MEng_Des_Reserves_Req As Single
    Private _MEng_Reserves_Supply As Single    ' Release 7.6
    Private _MEng_Reserves_Req As Single       ' Release 7.6
    Private _MEng_Reserves_Bal As Single       ' Release 7.6
    ''' <summary>
    ''' The ME-allowable results mirror the MP-allowable milk, ECM and gain fields.
    ''' </summary>
    Private _ME_AllowableMilk As Single
    Private _ME_AllowableECM As Single         ' New in Version 4.5 
    Private _ME_AllowableMilk_wo_Reserves As Single
    Private _ME_AllowableGain As Single
    Private _ME_AllowableGain_w_Conceptus As Single
    Private _MEng_Balance_Pre_Reserves As Single  ' Release 7.6
    Private _MEng_Balance As Single
    ''' <summary>
    ''' The BCS projection holds four horizons (Current, 30d, 60d, 90d), each with the same eight
    ''' suffixes from MEng to BCS5.
    ''' </summary>
    Private _BCS_Change_Energy_Req As Single
    Private _Days_To_Change_BCS As Single
    Private _BCS_Proj_MEng_Current As Single   ' Version 5.0.17
    Private _BCS_Proj_NE_Current As Single
    Private _BCS_Proj_Fat_Flux_Current As Single
    Private _BCS_Proj_EB_Fat_Current As Single
    Private _BCS_Proj_EBW_Adj_to_BCS5_Current As Single
    Private _BCS_Proj_EB_Fat_Proportion_Current As Single
    Private _BCS_Proj_BCS9_Current As Single
    Private _BCS_Proj_BCS5_Current As Single

    Private _BCS_Proj_MEng_30d As Single       ' Version 5.0.17
    Private _BCS_Proj_NE_30d As Single
    Private _BCS_Proj_Fat_Flux_30d As Single
    Private _BCS_Proj_EB_Fat_30d As Single
    Private _BCS_Proj_EBW_Adj_to_BCS5_30d As Single
    Private _BCS_Proj_EB_Fat_Proportion_30d As Single
    Private _BCS_Proj_BCS9_30d As Single
    Private _BCS_Proj_BCS5_30d As Single

    Private _BCS_Proj_MEng_60d As Single       ' Version 5.0.17
    Private _BCS_Proj_NE_60d As Single
    Private _BCS_Proj_Fat_Flux_60d As Single
    Private _BCS_Proj_EB_Fat_60d As Single
    Private _BCS_Proj_EBW_Adj_to_BCS5_60d As Single
    Private _BCS_Proj_EB_Fat_Proportion_60d As Single
    Private _BCS_Proj_BCS9_60d As Single
    Private _BCS_Proj_BCS5_60d As Single

    Private _BCS_Proj_MEng_90d As Single       ' Version 5.0.17
    Private _BCS_Proj_NE_90d As Single
    Private _BCS_Proj_Fat_Flux_90d As Single
    Private _BCS_Proj_EB_Fat_90d As Single
    Private _BCS_Proj_EBW_Adj_to_BCS5_90d As Single
    Private _BCS_Proj_EB_Fat_Proportion_90d As Single
    Private _BCS_Proj_BCS9_90d As Single
    Private _BCS_Proj_BCS5_90d As Single
    ''' <summary>
    ''' Seventeen nutrients in the fixed order Ca through VitE repeat across the Fecal, Urine, Misc,
    ''' Sweat, Maint, Total, Balance and per_ sets; adding a nutrient means adding one field to each
    ''' of the eight sets.
    ''' </summary>
    Private _Ca_Fecal_Req As Single
    Private _P_Fecal_Req As Single
    Private _Mg_Fecal_Req As Single
    Private _K_Fecal_Req As Single
    Private _S_Fecal_Req As Single
    Private _Na_Fecal_Req As Single
    Private _Cl_Fecal_Req As Single
    Private _Fe_Fecal_Req As Single
    Private _Zn_Fecal_Req As Single
    Private _Cu_Fecal_Req As Single
    Private _Mn_Fecal_Req As Single
    Private _Se_Fecal_Req As Single
    Private _Co_Fecal_Req As Single
    Private _I_Fecal_Req As Single
    Private _VitA_Fecal_Req As Single
    Private _VitD_Fecal_Req As Single
    Private _VitE_Fecal_Req As Single
    Private _Ca_Urine_Req As Single
    Private _P_Urine_Req As Single
    Private _Mg_Urine_Req As Single
    Private _K_Urine_Req As Single
    Private _S_Urine_Req As Single
    Private _Na_Urine_Req As Single
    Private _Cl_Urine_Req As Single
    Private _Fe_Urine_Req As Single
    Private _Zn_Urine_Req As Single
    Private _Cu_Urine_Req As Single
    Private _Mn_Urine_Req As Single
    Private _Se_Urine_Req As Single
    Private _Co_Urine_Req As Single
    Private _I_Urine_Req As Single
    Private _VitA_Urine_Req As Single
    Private _VitD_Urine_Req As Single
    Private _VitE_Urine_Req As Single
    Private _Ca_Misc_Req As Single
    Private _P_Misc_Req As Single
    Private _Mg_Misc_Req As Single
    Private _K_Misc_Req As Single
    Private _S_Misc_Req As Single
    Private _Na_Misc_Req As Single
    Private _Cl_Misc_Req As Single
    Private _Fe_Misc_Req As Single
    Private _Zn_Misc_Req As Single
    Private _Cu_Misc_Req As Single
    Private _Mn_Misc_Req As Single
    Private _Se_Misc_Req As Single
    Private _Co_Misc_Req As Single
    Private _I_Misc_Req As Single
    Private _VitA_Misc_Req As Single
    Private _VitD_Misc_Req As Single
    Private _VitE_Misc_Req As Single
    Private _Ca_Sweat_Req As Single
    Private _P_Sweat_Req As Single
    Private _Mg_Sweat_Req As Single
    Private _K_Sweat_Req As Single
    Private _S_Sweat_Req As Single
    Private _Na_Sweat_Req As Single
    Private _Cl_Sweat_Req As Single
    Private _Fe_Sweat_Req As Single
    Private _Zn_Sweat_Req As Single
    Private _Cu_Sweat_Req As Single
    Private _Mn_Sweat_Req As Single
    Private _Se_Sweat_Req As Single
    Private _Co_Sweat_Req As Single
    Private _I_Sweat_Req As Single
    Private _VitA_Sweat_Req As Single
    Private _VitD_Sweat_Req As Single
    Private _VitE_Sweat_Req As Single
    Private _Ca_Maint_Req As Single
    Private _P_Maint_Req As Single
    Private _Mg_Maint_Req As Single
    Private _K_Maint_Req As Single
    Private _S_Maint_Req As Single
    Private _Na_Maint_Req As Single
    Private _Cl_Maint_Req As Single
    Private _Fe_Maint_Req As Single
    Private _Zn_Maint_Req As Single
    Private _Cu_Maint_Req As Single
    Private _Mn_Maint_Req As Single
    Private _Se_Maint_Req As Single
    Private _Co_Maint_Req As Single
    Private _I_Maint_Req As Single
    Private _VitA_Maint_Req As Single
    Private _VitD_Maint_Req As Single
    Private _VitE_Maint_Req As Single
    Private _Total_Ca_Req As Single
    Private _Total_P_Req As Single
    Private _Total_Mg_Req As Single
    Private _Total_K_Req As Single
    Private _Total_S_Req As Single
    Private _Total_Na_Req As Single
    Private _Total_Cl_Req As Single
    Private _Total_Fe_Req As Single
    Private _Total_Zn_Req As Single
    Private _Total_Cu_Req As Single
    Private _Total_Mn_Req As Single
    Private _Total_Se_Req As Single
    Private _Total_Co_Req As Single
    Private _Total_I_Req As Single
    Private _Total_VitA_Req As Single
    Private _Total_VitD_Req As Single
    Private _Total_VitE_Req As Single
    Private _Ca_Balance As Single
    Private _P_Balance As Single
    Private _Mg_Balance As Single
    Private _K_Balance As Single
    Private _S_Balance As Single
    Private _Na_Balance As Single
    Private _Cl_Balance As Single
    Private _Fe_Balance As Single
    Private _Zn_Balance As Single
    Private _Cu_Balance As Single
    Private _Mn_Balance As Single
    Private _Se_Balance As Single
    Private _Co_Balance As Single
    Private _I_Balance As Single
    Private _VitA_Balance As Single
    Private _VitD_Balance As Single
    Private _VitE_Balance As Single
    ''' <summary>
    ''' The two DCAD fields are separate Singles.
    ''' </summary>
    Private _DCAD1 As Single
    Private _DCAD2 As Single
    Private _per_Ca_Req As Single
    Private _per_P_Req As Single
    Private _per_Mg_Req As Single
    Private _per_K_Req As Single
    Private _per_S_Req As Single
    Private _per_Na_Req As Single
    Private _per_Cl_Req As Single
    Private _per_Fe_Req As Single
    Private _per_Zn_Req As Single
    Private _per_Cu_Req As Single
    Private _per_Mn_Req As Single
    Private _per_Se_Req As Single
    Private _per_Co_Req As Single
    Private _per_I_Req As Single
    Private _per_VitA_Req As Single
    Private _per_VitD_Req As Single
    Private _per_VitE_Req As Single
    ''' <summary>
    ''' The intake factor fields are scalar Singles that start at 0.
    ''' </summary>
    Private _PredDMI_LT_20_Factor As Single
    Private _PredDMI_GT_20_wo_NightCooling_Factor As Single
    Private _PredDMI_GT_20_w_NightCooling_Factor As Single
    Private _PredDMI_MudDepth_Factor As Single
    Private _PredDMI_Age_Factor As Single
    Private _PredDMI_NE_Factor As Single
    Private _PredDMI_Lact_Dairy_Lag_Factor As Single
    Private _PredDMI_Breed_Factor As Single
    Private _PredDMI_BodyFat_Factor As Single
    Private _PredDMI_Implant_Factor As Single
    Private _PredDMI_Feedlot_Factor As Single
    ''' <summary>
    ''' Intake predictions come as Base/Corrected pairs for ten animal categories, so the
    ''' uncorrected value stays available next to the corrected one.
    ''' </summary>
    Private _PredDMI_BeefHeifers_LT_210_Base As Single
    Private _PredDMI_BeefHeifers_LT_210_Corrected As Single
    Private _PredDMI_BeefHeifers_GT_210_Base As Single
    Private _PredDMI_BeefHeifers_GT_210_Corrected As Single
    Private _PredDMI_BeefCows_1stThird_Base As Single
    Private _PredDMI_BeefCows_1stThird_Corrected As Single

    Private _PredDMI_BeefCows_2ndThird_Base As Single

    Private _PredDMI_BeefCows_2ndThird_Corrected As Single
    Private _PredDMI_DairyHeifers_LT_210_Base As Single
    Private _PredDMI_DairyHeifers_LT_210_Corrected As Single
    Private _PredDMI_DairyHeifers_GT_210_Base As Single
    Private _PredDMI_DairyHeifers_GT_210_Corrected As Single
    Private _PredDMI_LactDairy_Base As Single
    Private _PredDMI_LactDairy_Corrected As Single
    Private _PredDMI_LactDairy_NRC_Base As Single
    Private _PredDMI_LactDairy_NRC_Corrected As Single
    Private _PredDMI_LactDry_Base As Single
    Private _PredDMI_LactDry_Corrected As Single
    Private _PredDMI_LactCross_Base As Single
    Private _PredDMI_LactCross_Corrected As Single
    ''' <summary>
    ''' The overall intake is held in three fields: _PredDMI, an NRC variant and a feedlot average.
    ''' </summary>
    Private _PredDMI As Single
    Private _PredDMI_NRC As Single
    Private _AvgFeedlot_DMI As Single

    ' New in 4.5 
    Private _Productive_N As Single
    Private _Total_N_Intake As Single
    Private _Productive_P As Single
    Private _Total_P_Intake As Single
    Private _WetFecalProduction As Single
    Private _DryFecalProduction As Single
    ''' <summary>
    ''' _au and the three Urine_*_au fields sit together before the urine and manure production
    ''' totals.
    ''' </summary>
    Private _au As Single
    Private _Urine_DMI_au As Single
    Private _Urine_CPI_au As Single
    Private _Urine_Milk_au As Single
    Private _UrineProduction As Single
    Private _ManureProduction As Single
    ''' <summary>
    ''' Fecal N is split by milk, growth, pregnancy, reserves and productive, with urinary and
    ''' manure N alongside.
    ''' </summary>
    Private _Fecal_Milk_N As Single
    Private _Fecal_Growth_N As Single
    Private _Fecal_Preg_N As Single
    Private _Fecal_Reserves_N As Single
    Private _Fecal_Productive_N As Single
    Private _Fecal_N As Single
    Private _Urinary_N As Single
    Private _Manure_N As Single
    Private _MUN As Single
    ''' <summary>
    ''' Phosphorus and potassium use parallel intake, requirement, fecal and manure layouts; the
    ''' potassium pregnancy-position field is named _Kreg_K_Req.
    ''' </summary>
    Private _Intake_P As Single
    Private _Urine_P_Req As Single
    Private _Lact_P_Req As Single
    Private _Preg_P_Req As Single
    Private _Growth_P_Req As Single
    Private _Net_P_Req As Single
    Private _Fecal_P As Single
    Private _Manure_P As Single
    Private _Intake_K As Single
    Private _Urine_K_Req As Single
    Private _Lact_K_Req As Single
    Private _Kreg_K_Req As Single
    Private _Growth_K_Req As Single
    Private _Net_K_Req As Single
    Private _Fecal_K As Single
    Private _Manure_K As Single
    ''' <summary>
    ''' The group totals come in four triples (feces, urine, manure) for mass, N, P and K, the first
    ''' one using wet feces.
    ''' </summary>
    Private _GrpWetFeces As Single
    Private _GrpUrine As Single
    Private _GrpManure As Single
    Private _GrpFecal_N As Single
    Private _GrpUrine_N As Single
    Private _GrpManure_N As Single
    Private _GrpFecal_P As Single
    Private _GrpUrine_P As Single
    Private _GrpManure_P As Single
    Private _GrpFecal_K As Single
    Private _GrpUrine_K As Single
    Private _GrpManure_K As Single
    ''' <summary>
    ''' The EAA supply, requirement and balance are three independent Singles.
    ''' </summary>
    Private _EAA As Single
    Private _EAA_Req As Single
    Private _EAA_Balance As Single

    ' 5.3.2010 Add methane calculation by IPCC 1997 
    Private _CH4_MJ As Single
    ''' <summary>
    ''' The methane fields hold three units (MJ, Mcal, L), and the CO2 fields split into plain,
    ''' equivalent and milk-based forms.
    ''' </summary>
    Private _CH4_Mcal As Single
    Private _CH4_L As Single
    Private _CO2 As Single
    Private _CO2_Equiv As Single
    Private _CO2_Milk As Single
    Private _CO2_Milk_Equiv As Single


    Private _Milk_Fever_Risk As Single

    ''' <summary>
    ''' Milk protein and fat each have predicted grams, actual grams and predicted percent fields.
    ''' </summary>
    Private _Pred_Milk_Protein_Yield_g As Single
    Private _Actual_Milk_Protein_Yield_g As Single
    Private _Pred_Milk_Protein_Yield_per As Single
    Private _Pred_Milk_Fat_Yield_g As Single
    Private _Actual_Milk_Fat_Yield_g As Single
    Private _Pred_Milk_Fat_Yield_per As Single
    Private _Pred_Milk_Yield As Single
    ' Casein need to be set as global property, initialized in cattle module 
    Private _JALNENEX_Casein_Yield_g As Single
    ''' <summary>
    ''' This yield field sits with the casein field and is likewise a plain Single that starts at 0.
    ''' </summary>
    Private _JALNENEX_VS_Cheddar_Yield As Single

    ''' <summary>
    ''' The 28 Opt_ fields are all Hashtables that stay Nothing until created; their values are
    ''' Object, so numeric reads need conversion.
    ''' </summary>
    Private _Opt_ME_Conc As Hashtable
    Private _Opt_MP_Conc As Hashtable
    Private _Opt_per_RUP_DM As Hashtable
    Private _Opt_per_RUP_CP As Hashtable
    Private _Opt_per_RDP_DM As Hashtable
    Private _Opt_per_RDP_CP As Hashtable
    Private _Opt_aTDN As Hashtable
    Private _Opt_NEg_Conc As Hashtable
    Private _Opt_NEm_Conc As Hashtable
    Private _Opt_NEl_Conc As Hashtable
    Private _Opt_MET_Conc As Hashtable
    Private _Opt_LYS_Conc As Hashtable
    Private _Opt_ARG_Conc As Hashtable
    Private _Opt_THR_Conc As Hashtable
    Private _Opt_LEU_Conc As Hashtable
    Private _Opt_ILE_Conc As Hashtable
    Private _Opt_VAL_Conc As Hashtable
    Private _Opt_HIS_Conc As Hashtable
    Private _Opt_PHE_Conc As Hashtable
    Private _Opt_TRP_Conc As Hashtable
    Private _Opt_MP_Feed_Conc As Hashtable
    Private _Opt_MP_Bact_Conc As Hashtable
    Private _Opt_NH3_Conc As Hashtable
    Private _Opt_Ferm_CHO_Conc As Hashtable
    Private _Opt_Ferm_Fiber_Conc As Hashtable
    Private _Opt_Ferm_Starch_Conc As Hashtable
    Private _Opt_Ferm_Sugar_Conc As Hashtable
    Private _Opt_Ferm_Sol_Fiber_Conc As Hashtable


#Region "Error Messages"

    ''' <summary>
    ''' ErrorMsg starts as Nothing, so a caller should test for Nothing before reading it as text.
    ''' </summary>
    Private ErrorMsg As String

#End Region

#End Region

#Region "Minima for Sensitivy (see Constructor function)"

    ' From Form_SystemLevel (Default Variables-Animal Details Tab) 
    ' From Form_AnimalDetails (Herd Info Tab) 
    Dim Age_MIN As Single
    ''' <summary>
    ''' Class-level Dim makes these bounds Private; each MIN has a MAX of the same type, and all
    ''' start at 0, so a range reads 0 to 0 until set.
    ''' </summary>
    Dim DaysPreg_MIN As Integer
    Dim DaysSinceCalving_MIN As Integer
    Dim CalvingInterval_MIN As Integer
    Dim CBW_MIN As Single
    Dim AOFC_MIN As Single
    Dim MilkProduction_MIN As Single
    Dim MilkFat_MIN As Single
    Dim MilkProtein_MIN As Single
    Dim MilkLactose_MIN As Single

    ' From Form_AnimalDetails (Condition and Weight Tab) 

    ' From Form_Environ (General Weather Conditions Tab) 

    ' From Form_Environ (Beef Management Tab) 
    Dim MeanSBW_MIN As Single
    ''' <summary>
    ''' The weight and period MIN bounds are Singles except DaysInPeriod_MIN, which is an Integer
    ''' like _DaysInPeriod.
    ''' </summary>
    Dim MeanFBW_MIN As Single
    Dim MatureSBW_MIN As Single
    Dim MatureFBW_MIN As Single
    Dim PeriodInSBW_MIN As Single
    Dim PeriodOutSBW_MIN As Single
    Dim PeriodInFBW_MIN As Single
    Dim PeriodOutFBW_MIN As Single
    Dim FinalSBW_MIN As Single
    Dim FinalFBW_MIN As Single
    Dim DaysInPeriod_MIN As Integer
    Dim FinalBodyFat_MIN As Single

    '=========================== Values from Form_AllFeeds ===============================================================

    ' New in Version 5.0 -- also used in Version 4.9 

    ' New in Version 5.0 

#End Region

#Region "Maxima for Sensitivy (see Constructor function)"

#Region "Condition for Sensitivity (from Form_AnimalDetails) -- Herd Info Tab"

    ' From Form_SystemLevel (Default Variables-Animal Details Tab) 

    ' From Form_AnimalDetails (Herd Info Tab) 
    Dim Age_MAX As Single
    ''' <summary>
    ''' These MAX bounds pair one-to-one with the MIN bounds above, in the same order and types.
    ''' </summary>
    Dim DaysPreg_MAX As Integer
    Dim DaysSinceCalving_MAX As Integer
    Dim CalvingInterval_MAX As Integer
    Dim CBW_MAX As Single
    Dim AOFC_MAX As Single
    Dim MilkProduction_MAX As Single
    Dim MilkFat_MAX As Single
    Dim MilkProtein_MAX As Single
    Dim MilkLactose_MAX As Single

    ' From Form_AnimalDetails (Condition and Weight Tab) 

    ' From Form_Environ (General Weather Conditions Tab) 

    'From Form_Environs (Beef Management Tab)
    Dim MeanSBW_MAX As Single
    ''' <summary>
    ''' The MAX weight and period bounds mirror the MIN set, with DaysInPeriod_MAX as the only
    ''' Integer.
    ''' </summary>
    Dim MeanFBW_MAX As Single
    Dim MatureSBW_MAX As Single
    Dim MatureFBW_MAX As Single
    Dim PeriodInSBW_MAX As Single
    Dim PeriodOutSBW_MAX As Single
    Dim PeriodInFBW_MAX As Single
    Dim PeriodOutFBW_MAX As Single
    Dim FinalSBW_MAX As Single
    Dim FinalFBW_MAX As Single
    Dim DaysInPeriod_MAX As Integer
    Dim FinalBodyFat_MAX As Single

#End Region

#Region "Values from Global-Form_AllFeeds"

    ' New in Version 5.0 -- also used in Version 4.9 

    ' New in Version 5.0 

#End Region

#End Region

#Region "Sensitivity Boolean Variables"

#Region "Publicly-Available Sensitivity Type Variables"

    ' Set in Constructor function, which is set in clsSolve. These are variables that will force a complete evaluation  
    '	of clsCattle (i.e. the whole program (all compoenents of clsCattle)) will be called if followlng variables are set to true. 
    ' Borrowed from the "LeRSA_CVA.dll" program for Sensitivity analysis (5/2001) 
    Public Evaluate_All As Boolean

#Region "Changes when these change"

    ''' <summary>
    ''' These flags are Public fields, not properties, so any caller can set them directly and no
    ''' code runs when one changes; like Evaluate_All they start False.
    ''' </summary>
    Public Evaluate_BreedValues As Boolean
    Public Evaluate_MG As Boolean
    Public Evaluate_Uterus As Boolean
    Public Evaluate_TargetWeightsAndGain As Boolean
    Public Evaluate_CETI_PETI As Boolean
    Public Evaluate_Growth As Boolean
    Public Evaluate_Reserves As Boolean

#End Region

#End Region

#End Region

End Class

' Builds one animal group from several hundred user inputs and model constants, and runs the whole
' chain of requirement and supply calculations before the constructor returns. Inputs are first
' stored through properties and backing fields. A ration is then made from the recipe or the
' dry-matter figure, and empty L1 result tables are created. Component objects follow in a fixed
' order: mammary gland, uterus, gastrointestinal tract, growth, reserves and wool. Later
' components read results of earlier ones. Any failure while building a component is rethrown as
' an ApplicationException naming the group and the component, so construction stops there.
Option Strict Off
Option Explicit On
Imports System.Math
Partial Public Class clsCattle

#Region "Constructors"

    ''' <summary>
    ''' Every parameter is positional, so callers must keep this exact order. The Optional ones at
    ''' the end default to no recipe, a TotalDMFed of -1, no outputs list, no OptFCs table, all six
    ''' amino acid targets at 0, no supplement feeds and empty settings text. With no recipe, a
    ''' TotalDMFed of -1 or any other value not above zero leads to the parameterless clsRation
    ''' constructor. TotalDMFed is also passed unchanged to the growth object, so that object can
    ''' receive -1.
    ''' </summary>
    Public Sub New( _
        ByVal Name As String, _
        ByVal Location As String, _
        ByVal SolutionLevel As String, _
        ByVal LocationType As String, _
        ByVal FarmType As String, _
        ByVal NumAnimals As Integer, _
        ByVal DaysInCycle As Integer, _
        ByVal AnimalType As String, _
        ByVal Meat_Breed As Boolean, _
        ByVal Age As Single, _
        ByVal DaysPreg As Integer, _
        ByVal DaysSinceCalving As Integer, _
        ByVal CalvingInterval As Single, _
        ByVal CBW As Single, _
        ByVal AOFC As Single, _
        ByVal MilkProduction As Single, _
        ByVal MilkFat As Single, _
        ByVal MilkProtein As Single, _
        ByVal MilkLactose As Single, _
        ByVal IOFC_Calculation As String, _
        ByVal Actual_MilkProduction As Single, _
        ByVal Actual_MilkFat As Single, _
        ByVal Actual_MilkProtein As Single, _
        ByVal Actual_MilkLactose As Single, _
        ByVal RelativeMilkProd As Single, _
        ByVal BCS9 As Single, _
        ByVal BCS5 As Single, _
        ByVal Target_BCS9 As Single, _
        ByVal Target_BCS5 As Single, _
        ByVal DaysToReachTargetBCS As Integer, _
        ByVal BreedType As String, _
        ByVal BreedingSystem As String, _
        ByVal Breed_1 As String, _
        ByVal Breed_2 As String, _
        ByVal Breed_3 As String, _
        ByVal Additive As String, _
        ByVal HairDepth As Single, _
        ByVal CoatCondition As String, _
        ByVal Panting As String, _
        ByVal Temp As Single, _
        ByVal Prev_Temp As Single, _
        ByVal RH As Single, _
        ByVal Prev_RH As Single, _
        ByVal Wind As Single, _
        ByVal Prev_Wind As Single, _
        ByVal HrsInSun As Single, _
        ByVal Prev_HrsInSun As Single, _
        ByVal StormExposure As Boolean, _
        ByVal MinNightTemp As Single, _
        ByVal HrsStanding As Single, _
        ByVal NumPositionChanges As Integer, _
        ByVal FlatDistance As Single, _
        ByVal SlopedDistance As Single, _
        ByVal MudDepth As Single, _
        ByVal RainFall As Integer, _
        ByVal CleanWool As Integer, _
        ByVal Scale_Weight As Boolean, _
        ByVal HowToComputeGain As String, _
        ByVal MeanSBW As Single, _
        ByVal MeanFBW As Single, _
        ByVal MatureSBW As Single, _
        ByVal MatureFBW As Single, _
        ByVal PeriodDate_Start As Date, _
        ByVal PeriodDate_End As Date, _
        ByVal PeriodInSBW As Single, _
        ByVal PeriodInFBW As Single, _
        ByVal PeriodOutSBW As Single, _
        ByVal PeriodOutFBW As Single, _
        ByVal FinalSBW As Single, _
        ByVal FinalFBW As Single, _
        ByVal DaysInPeriod As Integer, _
        ByVal ADG As Single, _
        ByVal FinalBodyFat As Single, _
        ByVal WaterSource As clsWaterSource_Sample, _
        ByVal Use_WaterSource As Boolean, _
        ByVal FeedingSheetNotes As String, _
        ByVal Notes As String, _
        ByVal FeedingSheet_By As Integer, _
        ByVal FeedingSheet_Amount As Integer, _
        ByVal FeedingSheet_perIntake As Integer, _
        ByVal FeedingSheet_Increment As Integer, _
        ByVal FeedingSheet_NumIncrements As Integer, _
        ByVal FeedingSheet_ForageRounding As Integer, _
        ByVal FeedingSheet_ConcentrateRounding As Integer, _
        ByVal FeedingSheet_MineralRounding As Integer, _
        ByVal FeedingSheet_CompositeRounding As Integer, _
        ByVal FeedingSheet_Font_Name As String, _
        ByVal FeedingSheet_Font_Size As String, _
        ByVal FeedSheetNotes_IncludeInReport As Boolean, _
        ByVal Print_Feeding_Sheet_In_Spanish As Boolean, _
        ByVal Use_Fat_Model As Boolean, _
        ByVal UseVersion5PeptideModel As Boolean, _
        ByVal PsgRateEquation As String, _
        ByVal UseBactAshAdjust As Boolean, _
        ByVal Use_Avg_Bact_AA_Comp As Boolean, _
        ByVal Use_Pitt_CHO_B3_kd_Adj As Boolean, _
        ByVal km_FC As Single, _
        ByVal km_NFC As Single, _
        ByVal Yld_FC As Single, _
        ByVal Yld_NFC As Single, _
        ByVal N_Tissue_Constant As Single, _
        ByVal N_Milk_Constant As Single, _
        ByVal N_Feed_Constant As Single, _
        ByVal N_Micro_Constant As Single, _
        ByVal Protein_B3_kd As String, _
        ByVal Feed_ID_Ash As Single, _
        ByVal Fat_TDN_Constant As Single, _
        ByVal DE_Constant As Single, _
        ByVal ME_Lact_NonDairy_Constant As Single, _
        ByVal ME_Lact_Dairy_Constant As Single, _
        ByVal NE_Lact_Constant As Single, _
        ByVal FC_CP As Single, _
        ByVal FC_TP As Single, _
        ByVal FC_CW As Single, _
        ByVal FC_NA As Single, _
        ByVal FC_Sugar As Single, _
        ByVal FC_StarchLike As Single, _
        ByVal FC_CHO As Single, _
        ByVal FC_Fat As Single, _
        ByVal FC_Ash As Single, _
        ByVal FC_ID_TP As Single, _
        ByVal FC_ID_BNA As Single, _
        ByVal FC_ID_CW As Single, _
        ByVal FC_ID_CHO As Single, _
        ByVal FC_ID_Fat As Single, _
        ByVal FC_ID_Ash As Single, _
        ByVal NFC_CP As Single, _
        ByVal NFC_TP As Single, _
        ByVal NFC_CW As Single, _
        ByVal NFC_NA As Single, _
        ByVal NFC_Sugar As Single, _
        ByVal NFC_StarchLike As Single, _
        ByVal NFC_CHO As Single, _
        ByVal NFC_Fat As Single, _
        ByVal NFC_Ash As Single, _
        ByVal NFC_ID_TP As Single, _
        ByVal NFC_ID_BNA As Single, _
        ByVal NFC_ID_CW As Single, _
        ByVal NFC_ID_CHO As Single, _
        ByVal NFC_ID_Fat As Single, _
        ByVal NFC_ID_Ash As Single, _
        ByVal ID_TP As Single, _
        ByVal ID_BNA As Single, _
        ByVal ID_CW As Single, _
        ByVal ID_CHO As Single, _
        ByVal ID_Fat As Single, _
        ByVal ID_Ash As Single, _
        ByVal MET_CW As Single, _
        ByVal LYS_CW As Single, _
        ByVal ARG_CW As Single, _
        ByVal THR_CW As Single, _
        ByVal LEU_CW As Single, _
        ByVal ILE_CW As Single, _
        ByVal VAL_CW As Single, _
        ByVal HIS_CW As Single, _
        ByVal PHE_CW As Single, _
        ByVal TRP_CW As Single, _
        ByVal MET_NCW As Single, _
        ByVal LYS_NCW As Single, _
        ByVal ARG_NCW As Single, _
        ByVal THR_NCW As Single, _
        ByVal LEU_NCW As Single, _
        ByVal ILE_NCW As Single, _
        ByVal VAL_NCW As Single, _
        ByVal HIS_NCW As Single, _
        ByVal PHE_NCW As Single, _
        ByVal TRP_NCW As Single, _
        ByVal MET_Avg As Single, _
        ByVal LYS_Avg As Single, _
        ByVal ARG_Avg As Single, _
        ByVal THR_Avg As Single, _
        ByVal LEU_Avg As Single, _
        ByVal ILE_Avg As Single, _
        ByVal VAL_Avg As Single, _
        ByVal HIS_Avg As Single, _
        ByVal PHE_Avg As Single, _
        ByVal TRP_Avg As Single, _
        ByVal AA_Digest_CW As Single, _
        ByVal AA_Digest_NCW As Single, _
        ByVal Breed_1_Table_NEm As Single, _
        ByVal Breed_1_Table_BirthWt As Single, _
        ByVal Breed_1_Table_PeakMilk As Single, _
        ByVal Breed_1_Table_MilkFat As Single, _
        ByVal Breed_1_Table_MilkProtein As Single, _
        ByVal Breed_1_Table_Target_1st_Breeding As Single, _
        ByVal Breed_1_Table_HideThickness As Single, _
        ByVal Breed_1_Table_z As Single, _
        ByVal Breed_1_Table_r As Single, _
        ByVal Breed_2_Table_NEm As Single, _
        ByVal Breed_2_Table_BirthWt As Single, _
        ByVal Breed_2_Table_PeakMilk As Single, _
        ByVal Breed_2_Table_MilkFat As Single, _
        ByVal Breed_2_Table_MilkProtein As Single, _
        ByVal Breed_2_Table_Target_1st_Breeding As Single, _
        ByVal Breed_2_Table_HideThickness As Single, _
        ByVal Breed_2_Table_z As Single, _
        ByVal Breed_2_Table_r As Single, _
        ByVal Breed_3_Table_NEm As Single, _
        ByVal Breed_3_Table_BirthWt As Single, _
        ByVal Breed_3_Table_PeakMilk As Single, _
        ByVal Breed_3_Table_MilkFat As Single, _
        ByVal Breed_3_Table_MilkProtein As Single, _
        ByVal Breed_3_Table_Target_1st_Breeding As Single, _
        ByVal Breed_3_Table_HideThickness As Single, _
        ByVal Breed_3_Table_z As Single, _
        ByVal Breed_3_Table_r As Single, _
        ByVal MVA_kp_Switch As Boolean, _
        ByVal Coeff_Standing As Single, _
        ByVal Coeff_Position As Single, _
        ByVal Coeff_Flat As Single, _
        ByVal Coeff_Slope As Single, _
        ByVal Bell_Preg_NE_to_ME As Single, _
        ByVal Bell_Preg_NP_to_MP As Single, _
        ByVal BeefNRC_NE_to_ME As Single, _
        ByVal BeefNRC_NP_to_MP As Single, _
        ByVal Week_of_Peak_Lact As Single, _
        ByVal Beef_Milk_Adj_24mo As Single, _
        ByVal Beef_Milk_Adj_36mo As Single, _
        ByVal NELact_to_MELact_Beef As Single, _
        ByVal NPLact_to_MPLact_Dairy As Single, _
        ByVal NPLact_to_MPLact_Beef As Single, _
        ByVal MET_Tissue As Single, _
        ByVal LYS_Tissue As Single, _
        ByVal ARG_Tissue As Single, _
        ByVal THR_Tissue As Single, _
        ByVal LEU_Tissue As Single, _
        ByVal ILE_Tissue As Single, _
        ByVal VAL_Tissue As Single, _
        ByVal HIS_Tissue As Single, _
        ByVal PHE_Tissue As Single, _
        ByVal TRP_Tissue As Single, _
        ByVal MET_Milk As Single, _
        ByVal LYS_Milk As Single, _
        ByVal ARG_Milk As Single, _
        ByVal THR_Milk As Single, _
        ByVal LEU_Milk As Single, _
        ByVal ILE_Milk As Single, _
        ByVal VAL_Milk As Single, _
        ByVal HIS_Milk As Single, _
        ByVal PHE_Milk As Single, _
        ByVal TRP_Milk As Single, _
        ByVal MET_Maint As Single, _
        ByVal LYS_Maint As Single, _
        ByVal ARG_Maint As Single, _
        ByVal THR_Maint As Single, _
        ByVal LEU_Maint As Single, _
        ByVal ILE_Maint As Single, _
        ByVal VAL_Maint As Single, _
        ByVal HIS_Maint As Single, _
        ByVal PHE_Maint As Single, _
        ByVal TRP_Maint As Single, _
        ByVal MET_Preg As Single, _
        ByVal LYS_Preg As Single, _
        ByVal ARG_Preg As Single, _
        ByVal THR_Preg As Single, _
        ByVal LEU_Preg As Single, _
        ByVal ILE_Preg As Single, _
        ByVal VAL_Preg As Single, _
        ByVal HIS_Preg As Single, _
        ByVal PHE_Preg As Single, _
        ByVal TRP_Preg As Single, _
        ByVal MET_Lact As Single, _
        ByVal LYS_Lact As Single, _
        ByVal ARG_Lact As Single, _
        ByVal THR_Lact As Single, _
        ByVal LEU_Lact As Single, _
        ByVal ILE_Lact As Single, _
        ByVal VAL_Lact As Single, _
        ByVal HIS_Lact As Single, _
        ByVal PHE_Lact As Single, _
        ByVal TRP_Lact As Single, _
        ByVal Target_1st_Lact_Beef As Single, _
        ByVal Target_2nd_Lact_Beef As Single, _
        ByVal Target_3rd_Lact_Beef As Single, _
        ByVal Target_gt3rd_Lact_Beef As Single, _
        ByVal Target_1st_Lact_Dairy As Single, _
        ByVal Target_2nd_Lact_Dairy As Single, _
        ByVal Target_3rd_Lact_Dairy As Single, _
        ByVal Target_gt3rd_Lact_Dairy As Single, _
        ByVal Maint_NP_to_MP As Single, _
        ByVal FtCHO_C16_0 As Single, _
        ByVal FtCHO_C16_1 As Single, _
        ByVal FtCHO_C18_0 As Single, _
        ByVal FtCHO_C_Other As Single, _
        ByVal RumenFA_C16_0 As Single, _
        ByVal RumenFA_C16_1 As Single, _
        ByVal RumenFA_C18_0 As Single, _
        ByVal RumenFA_C_Other As Single, _
        ByVal Rumen_FFA_Digest_C12 As Single, _
        ByVal Rumen_FFA_Digest_C14 As Single, _
        ByVal Rumen_FFA_Digest_C16_0 As Single, _
        ByVal Rumen_FFA_Digest_C16_1 As Single, _
        ByVal Rumen_FFA_Digest_C18_0 As Single, _
        ByVal Rumen_FFA_Digest_C18_1_Trans As Single, _
        ByVal Rumen_FFA_Digest_C18_1_Cis As Single, _
        ByVal Rumen_FFA_Digest_C18_2 As Single, _
        ByVal Rumen_FFA_Digest_C18_3 As Single, _
        ByVal Rumen_FFA_Digest_C_Other As Single, _
        ByVal Rumen_kd_Glycerol As Single, _
        ByVal Rumen_kd_Pigment As Single, _
        ByVal ID_Glycerol As Single, _
        ByVal ID_Pigment As Single, _
        ByVal Kb161_A As Single, _
        ByVal Kb161_B As Single, _
        ByVal Kb181_Trans_A As Single, _
        ByVal Kb181_Trans_B As Single, _
        ByVal Kb181_Cis_A As Single, _
        ByVal Kb181_Cis_B As Single, _
        ByVal Kb182_A As Single, _
        ByVal Kb182_B As Single, _
        ByVal Kb183_A As Single, _
        ByVal Kb183_B As Single, _
        Optional ByVal Recipe As clsRecipe = Nothing, _
        Optional ByVal TotalDMFed As Single = -1, _
        Optional ByVal RecipeOutputs As List(Of RationOutput) = Nothing, _
        Optional ByVal OptFCs As Hashtable = Nothing, _
        Optional ByVal Pred_DMI_Growing_Animal_Bias_Adjustment As Boolean = False, _
        Optional ByVal MET_Desired_perMP As Single = 0, _
        Optional ByVal MET_Desired_g As Single = 0, _
        Optional ByVal MET_Desired_g_per_Mcal As Single = 0, _
        Optional ByVal LYS_Desired_perMP As Single = 0, _
        Optional ByVal LYS_Desired_g As Single = 0, _
        Optional ByVal LYS_Desired_g_per_Mcal As Single = 0, _
        Optional ByVal AA_Supp_Fds As List(Of clsAA_Supp_Fd) = Nothing, _
        Optional ByVal Misc_Settings As String = "", _
        Optional ByVal Always_Use_Dairy_Min_Req_and_Supply As Boolean = False)
        ' ************************************************************
        ' Purpose: Create a new instance of 'clsCattle'.
        ' Parameters: Name, Location, and SolutionLevel - Strings representing animal grouping
        '             Many other input variables with self-documented names
        ' Returns: A new instance of 'clsCattle'
        ' Calls: Subroutine 'Set_Min_Max_Values'
        '        Property 'BreedType'
        '        Subroutine 'SetBreedValues'
        '        Subroutine 'GeneralCalcs'
        '        Subroutine 'TargetWeightsAndGain'
        '        Subroutine 'L1_EnergyCalcs'
        '        Subroutine 'L1_ProteinCalcs'
        '        Subroutine 'ProteinMaintenance'
        '        Subroutine 'ProteinBalance'
        '        Subroutine 'EnergyMaintenance'
        '        Subroutine 'EnergyBalance'
        '        Subroutine 'ReservesBalance'
        '        Subroutine 'MineralReqsAndBalances'
        '        Subroutine 'PredictedDryMatterIntake'
        '        Subroutine 'NutrientFlowsAndBalances'
        '        Subroutine 'AminoAcidReqAndBalances'
        '        Subroutine 'Predicted_Methane_and_CO2'
        '        Subroutine 'Milk_Fever_Risk_Calculation'
        '        Subroutine 'AA_Predicted_Production'
        '        Subroutine 'Evaluate' in new instances of
        '            'clsMammaryGland', 'clsUterus', 'clsGrowth', 'clsReserves' and
        '            'clsWool'
        ' ************************************************************

#Region "Variables"
        ' ErrorMsg is reset at the start of construction. Each failure branch below fills it with
        ' the group name and component before throwing, so after a throw it holds the same text as
        ' the exception message.
        ErrorMsg = ""
        ' Every amino acid array built here and in the species branch uses one fixed ten-entry
        ' order: 0 MET, 1 LYS, 2 ARG, 3 THR, 4 LEU, 5 ILE, 6 VAL, 7 HIS, 8 PHE, 9 TRP. Component
        ' objects read these arrays by position. Reordering or inserting an entry in one array
        ' without the others would pair the wrong values; for example, AA_CW_Comp(1) must stay
        ' LYS_CW.
        AA_CW_Comp = New Single() {MET_CW, LYS_CW, ARG_CW, THR_CW, LEU_CW, ILE_CW, VAL_CW, HIS_CW, PHE_CW, TRP_CW}
        AA_NCW_Comp = New Single() {MET_NCW, LYS_NCW, ARG_NCW, THR_NCW, LEU_NCW, ILE_NCW, VAL_NCW, HIS_NCW, PHE_NCW, TRP_NCW}
        AA_Avg_Bact_Comp = New Single() {MET_Avg, LYS_Avg, ARG_Avg, THR_Avg, LEU_Avg, ILE_Avg, VAL_Avg, HIS_Avg, PHE_Avg, TRP_Avg}
        AA_Lact_Eff = New Single() {MET_Lact, LYS_Lact, ARG_Lact, THR_Lact, LEU_Lact, ILE_Lact, VAL_Lact, HIS_Lact, PHE_Lact, TRP_Lact}
        AA_Preg = New Single() {MET_Preg, LYS_Preg, ARG_Preg, THR_Preg, LEU_Preg, ILE_Preg, VAL_Preg, HIS_Preg, PHE_Preg, TRP_Preg}

#Region "Set AA_Milk, AA_Tissue, AA_Wool"
        ' AnimalType and Meat_Breed are stored ahead of every other input, before the Species test
        ' and before Set_Min_Max_Values receives the same AnimalType.
        Me.AnimalType = AnimalType
        Me.Meat_Breed = Meat_Breed

        ' Only a Species value of exactly "Cattle" takes the milk and tissue compositions from the
        ' parameters. Any other value takes the branch with fixed tables. The MET_Milk to
        ' TRP_Tissue parameters are still stored as properties further down, but are not used for
        ' these arrays on that branch.
        If Species = "Cattle" Then
            AA_Milk = New Single() {MET_Milk, LYS_Milk, ARG_Milk, THR_Milk, LEU_Milk, ILE_Milk, VAL_Milk, HIS_Milk, PHE_Milk, TRP_Milk}
            AA_Tissue = New Single() {MET_Tissue, LYS_Tissue, ARG_Tissue, THR_Tissue, LEU_Tissue, ILE_Tissue, VAL_Tissue, HIS_Tissue, PHE_Tissue, TRP_Tissue}
            ' A Single(9) array with no initialiser holds ten zeros. For cattle, the wool object
            ' therefore receives a zero composition for every amino acid.
            AA_Wool = New Single(9) {}
        Else 'different for sheep
            ' Sheep-specific values from Nutrient Requirements of Domestic Animals (NRC 1985)
            '' TP, forage based supplemented with urea
            '' 50 lb ewe
            AA_Milk = New Single(9) {2.71, 7.62, 3.4, 3.72, 9.18, 5.79, 5.89, 2.74, 4.75, 1.51}
            ' These fixed tables keep the same ten-position order as the parameter-built arrays.
            ' AA_Wool receives non-zero values only on this branch.
            AA_Tissue = New Single(9) {1.8, 7, 7.3, 5, 7.5, 3.8, 4.9, 2.6, 3.9, 0.49}
            AA_Wool = New Single(9) {9.8, 3.5, 9.1, 6, 7.4, 3, 5.5, 1.2, 3.6, 1}
        End If
        _NELact_to_MELact_Dairy = _NE_Lact_Constant

        If _BreedType = "Dairy" Then
            _NELact_to_MELact = _NELact_to_MELact_Dairy
            _NPLact_to_MPLact = _NPLact_to_MPLact_Dairy
        Else
            _NELact_to_MELact = _NELact_to_MELact_Beef
            _NPLact_to_MPLact = _NPLact_to_MPLact_Beef
        End If

#End Region 'Set AA_Milk, AA_Tissue, AA_Wool

        ' Local flags set further down: blnDairy from the breed type text, blnLactating from the
        ' evaluated mammary gland. Both are passed into component constructors and are not kept as
        ' fields.
        Dim blnDairy As Boolean
        Dim blnLactating As Boolean
#End Region 'Variables

        ' Called with AnimalType before the long run of property assignments below, so any limits
        ' it sets are already in place when those setters run.
        Set_Min_Max_Values(AnimalType)

        ' From here on, inputs are stored through their properties (Me.X), not by writing backing
        ' fields directly. Exceptions are the few underscore fields set further down.
        Me.Name = Name
        Me.Location = Location
        Me.SolutionLevel = SolutionLevel
        Me.LocationType = LocationType
        Me.FarmType = FarmType
        Me.NumAnimals = NumAnimals
        Me.DaysInCycle = DaysInCycle
        Me.Age = Age
        Me.DaysPreg = DaysPreg
        Me.DaysSinceCalving = DaysSinceCalving
        Me.CalvingInterval = CalvingInterval
        Me.CBW = CBW
        Me.AOFC = AOFC
        Me.MilkProduction = MilkProduction
        Me.MilkFat = MilkFat
        Me.MilkProtein = MilkProtein
        Me.MilkLactose = MilkLactose
        Me.IOFC_Calculation = IOFC_Calculation
        Me.Actual_MilkProduction = Actual_MilkProduction
        Me.Actual_MilkFat = Actual_MilkFat
        Me.Actual_MilkProtein = Actual_MilkProtein
        Me.Actual_MilkLactose = Actual_MilkLactose
        Me.RelativeMilkProd = RelativeMilkProd
        Me.BCS9 = BCS9
        Me.BCS5 = BCS5
        Me.Target_BCS9 = Target_BCS9
        Me.Target_BCS5 = Target_BCS5
        Me.DaysToReachTargetBCS = DaysToReachTargetBCS
        Me.BreedType = BreedType
        Me.BreedingSystem = BreedingSystem
        Me.Breed_1 = Breed_1
        Me.Breed_2 = Breed_2
        Me.Breed_3 = Breed_3
        Me.Additive = Additive
        Me.HairDepth = HairDepth
        Me.CoatCondition = CoatCondition
        Me.Panting = Panting
        Me.Temp = Temp
        Me.Prev_Temp = Prev_Temp
        Me.RH = RH
        Me.Prev_RH = Prev_RH
        Me.Wind = Wind
        Me.Prev_Wind = Prev_Wind
        Me.HrsInSun = HrsInSun
        Me.Prev_HrsInSun = Prev_HrsInSun
        Me.StormExposure = StormExposure
        Me.MinNightTemp = MinNightTemp
        Me.HrsStanding = HrsStanding
        Me.NumPositionChanges = NumPositionChanges
        Me.FlatDistance = FlatDistance
        Me.SlopedDistance = SlopedDistance
        Me.MudDepth = MudDepth
        Me.Rainfall = RainFall
        Me.CleanWool = CleanWool
        Me.Scale_Weight = Scale_Weight
        Me.HowToComputeGain = HowToComputeGain
        Me.PeriodDate_Start = PeriodDate_Start
        Me.PeriodDate_End = PeriodDate_End
        Me.DaysInPeriod = DaysInPeriod
        Me.MeanSBW = MeanSBW
        Me.MeanFBW = MeanFBW
        Me.MatureSBW = MatureSBW
        Me.MatureFBW = MatureFBW
        Me.PeriodInSBW = PeriodInSBW
        Me.PeriodInFBW = PeriodInFBW
        Me.PeriodOutSBW = PeriodOutSBW
        Me.PeriodOutFBW = PeriodOutFBW
        Me.FinalSBW = FinalSBW
        Me.FinalFBW = FinalFBW
        Me.ADG = ADG
        Me.FinalBodyFat = FinalBodyFat
        ' With a sample supplied, a new clsWaterSource_Sample is built from it rather than storing
        ' the caller's object. With none supplied, the backing field is set to Nothing directly.
        ' The GIT constructor later receives _WaterSource, which may therefore be Nothing,
        ' together with the Use_WaterSource flag.
        If Not IsNothing(WaterSource) Then
            Me.WaterSource = New clsWaterSource_Sample(WaterSource)
        Else
            _WaterSource = Nothing
        End If

        Me.Use_WaterSource = Use_WaterSource
        Me.FeedingSheetNotes = FeedingSheetNotes
        Me.Notes = Notes

        ' Feeding-sheet layout settings are only stored here; none of the calculations in this
        ' constructor read them.
        Me.FeedingSheet_By = FeedingSheet_By
        Me.FeedingSheet_Amount = FeedingSheet_Amount
        Me.FeedingSheet_perIntake = FeedingSheet_perIntake
        Me.FeedingSheet_Increment = FeedingSheet_Increment
        Me.FeedingSheet_NumIncrements = FeedingSheet_NumIncrements
        Me.FeedingSheet_ForageRounding = FeedingSheet_ForageRounding
        Me.FeedingSheet_ConcentrateRounding = FeedingSheet_ConcentrateRounding
        Me.FeedingSheet_MineralRounding = FeedingSheet_MineralRounding
        Me.FeedingSheet_CompositeRounding = FeedingSheet_CompositeRounding
        Me.FeedingSheet_Font_Name = FeedingSheet_Font_Name
        Me.FeedingSheet_Font_Size = FeedingSheet_Font_Size
        Me.FeedSheetNotes_IncludeInReport = FeedSheetNotes_IncludeInReport
        Me.Print_Feeding_Sheet_In_Spanish = Print_Feeding_Sheet_In_Spanish

        ' The amino acid targets go straight into backing fields. When the optional arguments are
        ' omitted, all six stay at 0.
        _MET_Desired_perMP = MET_Desired_perMP
        _MET_Desired_g = MET_Desired_g
        _MET_Desired_g_per_Mcal = MET_Desired_g_per_Mcal
        _LYS_Desired_perMP = LYS_Desired_perMP
        _LYS_Desired_g = LYS_Desired_g
        _LYS_Desired_g_per_Mcal = LYS_Desired_g_per_Mcal
        ' The supplement feed list always starts as a new empty list, so it is never Nothing, even
        ' when the argument is Nothing or empty.
        _AA_Supp_Fds = New List(Of clsAA_Supp_Fd)
        _Misc_Settings = Misc_Settings
        _Always_Use_Dairy_Min_Req_and_Supply = Always_Use_Dairy_Min_Req_and_Supply
        ' Each supplement feed is rebuilt from just four values: Name, Source, SourceID and
        ' Mill_ID. The caller's list object is not kept. Duplicate entries are copied as they
        ' come, one new object each.
        If Not IsNothing(AA_Supp_Fds) AndAlso AA_Supp_Fds.Count > 0 Then
            For i As Integer = 0 To AA_Supp_Fds.Count - 1
                _AA_Supp_Fds.Add(New clsAA_Supp_Fd(AA_Supp_Fds(i).Name, AA_Supp_Fds(i).Source, AA_Supp_Fds(i).SourceID, AA_Supp_Fds(i).Mill_ID))
            Next i
        End If

        ' Batch sheet and rounding settings get the same fixed starting values on every
        ' construction; no parameter supplies them.
        _BatchSheet_NumAnimals = True
        _ForageRound = 10
        _ConcRound = 5
        _MinRound = 1
        _ShowBatchesGrid = True
        _ShowRunningTotals = False

        ' The base group size reads NumAnimals back through its property, so it takes the value
        ' stored by the earlier assignment. The four feeding fractions start at 50, 50, 0 and 0,
        ' which sum to 100.
        _BaseNumInGroup = Me.NumAnimals
        _StepSize = 5
        _FeedingFrac1 = 50
        _FeedingFrac2 = 50
        _FeedingFrac3 = 0
        _FeedingFrac4 = 0
        _TotalBatchSize = 5000
        _BatchStepSize = 100


        ' From here to the fatty acid rate constants, model switches and constants are stored. The
        ' component constructors below receive their backing fields (for example _km_FC and
        ' _Kb183_B), so every one of these must be assigned before the first component is built.
        Me.Use_Fat_Model = Use_Fat_Model
        Me.UseVersion5PeptideModel = UseVersion5PeptideModel
        Me.PsgRateEquation = PsgRateEquation
        Me.Use_Avg_Bact_AA_Comp = Use_Avg_Bact_AA_Comp
        Me.Use_Bact_Ash_Adjust = UseBactAshAdjust
        Me.Use_Pitt_CHO_B3_kd_Adj = Use_Pitt_CHO_B3_kd_Adj
        Me.km_FC = km_FC
        Me.km_NFC = km_NFC
        Me.Yld_FC = Yld_FC
        Me.Yld_NFC = Yld_NFC
        Me.N_Tissue_Constant = N_Tissue_Constant
        Me.N_Milk_Constant = N_Milk_Constant
        Me.N_Feed_Constant = N_Feed_Constant
        Me.N_Micro_Constant = N_Micro_Constant
        Me.Protein_B3_kd = Protein_B3_kd
        Me.Feed_ID_Ash = Feed_ID_Ash
        Me.Fat_TDN_Constant = Fat_TDN_Constant
        Me.DE_Constant = DE_Constant
        Me.ME_Lact_NonDairy_Constant = ME_Lact_NonDairy_Constant
        Me.ME_Lact_Dairy_Constant = ME_Lact_Dairy_Constant
        Me.NE_Lact_Constant = NE_Lact_Constant
        Me.FC_CP = FC_CP
        Me.FC_TP = FC_TP
        Me.FC_CW = FC_CW
        Me.FC_NA = FC_NA
        Me.FC_Sugar = FC_Sugar
        Me.FC_StarchLike = FC_StarchLike
        Me.FC_CHO = FC_CHO
        Me.FC_Fat = FC_Fat
        Me.FC_Ash = FC_Ash
        Me.FC_ID_TP = FC_ID_TP
        Me.FC_ID_BNA = FC_ID_BNA
        Me.FC_ID_CW = FC_ID_CW
        Me.FC_ID_CHO = FC_ID_CHO
        Me.FC_ID_Fat = FC_ID_Fat
        Me.FC_ID_Ash = FC_ID_Ash
        Me.NFC_CP = NFC_CP
        Me.NFC_TP = NFC_TP
        Me.NFC_CW = NFC_CW
        Me.NFC_NA = NFC_NA
        Me.NFC_Sugar = NFC_Sugar
        Me.NFC_StarchLike = NFC_StarchLike
        Me.NFC_CHO = NFC_CHO
        Me.NFC_Fat = NFC_Fat
        Me.NFC_Ash = NFC_Ash
        Me.NFC_ID_TP = NFC_ID_TP
        Me.NFC_ID_BNA = NFC_ID_BNA
        Me.NFC_ID_CW = NFC_ID_CW
        Me.NFC_ID_CHO = NFC_ID_CHO
        Me.NFC_ID_Fat = NFC_ID_Fat
        Me.NFC_ID_Ash = NFC_ID_Ash
        Me.ID_TP = ID_TP
        Me.ID_BNA = ID_BNA
        Me.ID_CW = ID_CW
        Me.ID_CHO = ID_CHO
        Me.ID_Fat = ID_Fat
        Me.ID_Ash = ID_Ash
        Me.MET_CW = MET_CW
        Me.LYS_CW = LYS_CW
        Me.ARG_CW = ARG_CW
        Me.THR_CW = THR_CW
        Me.LEU_CW = LEU_CW
        Me.ILE_CW = ILE_CW
        Me.VAL_CW = VAL_CW
        Me.HIS_CW = HIS_CW
        Me.PHE_CW = PHE_CW
        Me.TRP_CW = TRP_CW
        Me.MET_NCW = MET_NCW
        Me.LYS_NCW = LYS_NCW
        Me.ARG_NCW = ARG_NCW
        Me.THR_NCW = THR_NCW
        Me.LEU_NCW = LEU_NCW
        Me.ILE_NCW = ILE_NCW
        Me.VAL_NCW = VAL_NCW
        Me.HIS_NCW = HIS_NCW
        Me.PHE_NCW = PHE_NCW
        Me.TRP_NCW = TRP_NCW
        Me.MET_Avg = MET_Avg
        Me.LYS_Avg = LYS_Avg
        Me.ARG_Avg = ARG_Avg
        Me.THR_Avg = THR_Avg
        Me.LEU_Avg = LEU_Avg
        Me.ILE_Avg = ILE_Avg
        Me.VAL_Avg = VAL_Avg
        Me.HIS_Avg = HIS_Avg
        Me.PHE_Avg = PHE_Avg
        Me.TRP_Avg = TRP_Avg
        Me.AA_Digest_CW = AA_Digest_CW
        Me.AA_Digest_NCW = AA_Digest_NCW
        ' Each of the three breed slots has the same nine table values. Breed_1 to Breed_3 are
        ' stored above, and SetBreedValues runs only after all of these are in place.
        Me.Breed_1_Table_NEm = Breed_1_Table_NEm
        Me.Breed_1_Table_BirthWt = Breed_1_Table_BirthWt
        Me.Breed_1_Table_PeakMilk = Breed_1_Table_PeakMilk
        Me.Breed_1_Table_MilkFat = Breed_1_Table_MilkFat
        Me.Breed_1_Table_MilkProtein = Breed_1_Table_MilkProtein
        Me.Breed_1_Table_Target_1st_Breeding = Breed_1_Table_Target_1st_Breeding
        Me.Breed_1_Table_HideThickness = Breed_1_Table_HideThickness
        Me.Breed_1_Table_z = Breed_1_Table_z
        Me.Breed_1_Table_r = Breed_1_Table_r
        Me.Breed_2_Table_NEm = Breed_2_Table_NEm
        Me.Breed_2_Table_BirthWt = Breed_2_Table_BirthWt
        Me.Breed_2_Table_PeakMilk = Breed_2_Table_PeakMilk
        Me.Breed_2_Table_MilkFat = Breed_2_Table_MilkFat
        Me.Breed_2_Table_MilkProtein = Breed_2_Table_MilkProtein
        Me.Breed_2_Table_Target_1st_Breeding = Breed_2_Table_Target_1st_Breeding
        Me.Breed_2_Table_HideThickness = Breed_2_Table_HideThickness
        Me.Breed_2_Table_z = Breed_2_Table_z
        Me.Breed_2_Table_r = Breed_2_Table_r
        Me.Breed_3_Table_NEm = Breed_3_Table_NEm
        Me.Breed_3_Table_BirthWt = Breed_3_Table_BirthWt
        Me.Breed_3_Table_PeakMilk = Breed_3_Table_PeakMilk
        Me.Breed_3_Table_MilkFat = Breed_3_Table_MilkFat
        Me.Breed_3_Table_MilkProtein = Breed_3_Table_MilkProtein
        Me.Breed_3_Table_Target_1st_Breeding = Breed_3_Table_Target_1st_Breeding
        Me.Breed_3_Table_HideThickness = Breed_3_Table_HideThickness
        Me.Breed_3_Table_z = Breed_3_Table_z
        Me.Breed_3_Table_r = Breed_3_Table_r
        ' The activity coefficients are stored as properties only; _MVA_kp_Switch is passed on to
        ' the GIT constructor.
        Me.MVA_kp_Switch = MVA_kp_Switch
        Me.Coeff_Standing = Coeff_Standing
        Me.Coeff_Position = Coeff_Position
        Me.Coeff_Flat = Coeff_Flat
        Me.Coeff_Slope = Coeff_Slope
        Me.Bell_Preg_NE_to_ME = Bell_Preg_NE_to_ME
        Me.Bell_Preg_NP_to_MP = Bell_Preg_NP_to_MP
        ' The property names differ from the parameter names here: BeefNRC_NE_to_ME and
        ' BeefNRC_NP_to_MP are stored as BeefNRC_Preg_NE_to_ME and BeefNRC_Preg_NP_to_MP. The
        ' uterus constructor later reads their backing fields.
        BeefNRC_Preg_NE_to_ME = BeefNRC_NE_to_ME
        BeefNRC_Preg_NP_to_MP = BeefNRC_NP_to_MP

        Me.Week_of_Peak_Lact = Week_of_Peak_Lact
        Me.Beef_Milk_Adj_24mo = Beef_Milk_Adj_24mo
        Me.Beef_Milk_Adj_36mo = Beef_Milk_Adj_36mo
        ' The beef and dairy lactation factors stored here feed the later Dairy test, which picks
        ' the pair the mammary gland receives.
        Me.NELact_to_MELact_Beef = NELact_to_MELact_Beef
        Me.NPLact_to_MPLact_Dairy = NPLact_to_MPLact_Dairy
        Me.NPLact_to_MPLact_Beef = NPLact_to_MPLact_Beef

        ' The per-amino-acid constants are also kept as individual properties. The arrays built at
        ' the top already hold the same values in the fixed order, and those arrays are what the
        ' component objects receive.
        Me.MET_Tissue = MET_Tissue
        Me.LYS_Tissue = LYS_Tissue
        Me.ARG_Tissue = ARG_Tissue
        Me.THR_Tissue = THR_Tissue
        Me.LEU_Tissue = LEU_Tissue
        Me.ILE_Tissue = ILE_Tissue
        Me.VAL_Tissue = VAL_Tissue
        Me.HIS_Tissue = HIS_Tissue
        Me.PHE_Tissue = PHE_Tissue
        Me.TRP_Tissue = TRP_Tissue

        Me.MET_Milk = MET_Milk
        Me.LYS_Milk = LYS_Milk
        Me.ARG_Milk = ARG_Milk
        Me.THR_Milk = THR_Milk
        Me.LEU_Milk = LEU_Milk
        Me.ILE_Milk = ILE_Milk
        Me.VAL_Milk = VAL_Milk
        Me.HIS_Milk = HIS_Milk
        Me.PHE_Milk = PHE_Milk
        Me.TRP_Milk = TRP_Milk

        Me.MET_Maint = MET_Maint
        Me.LYS_Maint = LYS_Maint
        Me.ARG_Maint = ARG_Maint
        Me.THR_Maint = THR_Maint
        Me.LEU_Maint = LEU_Maint
        Me.ILE_Maint = ILE_Maint
        Me.VAL_Maint = VAL_Maint
        Me.HIS_Maint = HIS_Maint
        Me.PHE_Maint = PHE_Maint
        Me.TRP_Maint = TRP_Maint

        Me.MET_Preg = MET_Preg
        Me.LYS_Preg = LYS_Preg
        Me.ARG_Preg = ARG_Preg
        Me.THR_Preg = THR_Preg
        Me.LEU_Preg = LEU_Preg
        Me.ILE_Preg = ILE_Preg
        Me.VAL_Preg = VAL_Preg
        Me.HIS_Preg = HIS_Preg
        Me.PHE_Preg = PHE_Preg
        Me.TRP_Preg = TRP_Preg

        Me.MET_Lact = MET_Lact
        Me.LYS_Lact = LYS_Lact
        Me.ARG_Lact = ARG_Lact
        Me.THR_Lact = THR_Lact
        Me.LEU_Lact = LEU_Lact
        Me.ILE_Lact = ILE_Lact
        Me.VAL_Lact = VAL_Lact
        Me.HIS_Lact = HIS_Lact
        Me.PHE_Lact = PHE_Lact
        Me.TRP_Lact = TRP_Lact

        Me.Target_1st_Lact_Beef = Target_1st_Lact_Beef
        Me.Target_2nd_Lact_Beef = Target_2nd_Lact_Beef
        Me.Target_3rd_Lact_Beef = Target_3rd_Lact_Beef
        Me.Target_gt3rd_Lact_Beef = Target_gt3rd_Lact_Beef
        Me.Target_1st_Lact_Dairy = Target_1st_Lact_Dairy
        Me.Target_2nd_Lact_Dairy = Target_2nd_Lact_Dairy
        Me.Target_3rd_Lact_Dairy = Target_3rd_Lact_Dairy
        Me.Target_gt3rd_Lact_Dairy = Target_gt3rd_Lact_Dairy
        Me.Maint_NP_to_MP = Maint_NP_to_MP

        ' Fatty acid composition and rumen digestion constants, passed to the GIT constructor
        ' below through their backing fields.
        Me.FtCHO_C16_0 = FtCHO_C16_0
        Me.FtCHO_C16_1 = FtCHO_C16_1
        Me.FtCHO_C18_0 = FtCHO_C18_0
        Me.FtCHO_C_Other = FtCHO_C_Other
        Me.RumenFA_C16_0 = RumenFA_C16_0
        Me.RumenFA_C16_1 = RumenFA_C16_1
        Me.RumenFA_C18_0 = RumenFA_C18_0
        Me.RumenFA_C_Other = RumenFA_C_Other

        Me.Rumen_FFA_Digest_C12 = Rumen_FFA_Digest_C12
        Me.Rumen_FFA_Digest_C14 = Rumen_FFA_Digest_C14
        Me.Rumen_FFA_Digest_C16_0 = Rumen_FFA_Digest_C16_0
        Me.Rumen_FFA_Digest_C16_1 = Rumen_FFA_Digest_C16_1
        Me.Rumen_FFA_Digest_C18_0 = Rumen_FFA_Digest_C18_0
        Me.Rumen_FFA_Digest_C18_1_Trans = Rumen_FFA_Digest_C18_1_Trans
        Me.Rumen_FFA_Digest_C18_1_Cis = Rumen_FFA_Digest_C18_1_Cis
        Me.Rumen_FFA_Digest_C18_2 = Rumen_FFA_Digest_C18_2
        Me.Rumen_FFA_Digest_C18_3 = Rumen_FFA_Digest_C18_3
        Me.Rumen_FFA_Digest_C_Other = Rumen_FFA_Digest_C_Other

        Me.Rumen_kd_Glycerol = Rumen_kd_Glycerol
        Me.Rumen_kd_Pigment = Rumen_kd_Pigment
        Me.ID_Glycerol = ID_Glycerol
        Me.ID_Pigment = ID_Pigment

        ' Paired A and B constants for each unsaturated fatty acid group, passed to the GIT
        ' constructor in the same A-then-B order.
        Me.Kb161_A = Kb161_A
        Me.Kb161_B = Kb161_B
        Me.Kb181_Trans_A = Kb181_Trans_A
        Me.Kb181_Trans_B = Kb181_Trans_B
        Me.Kb181_Cis_A = Kb181_Cis_A
        Me.Kb181_Cis_B = Kb181_Cis_B
        Me.Kb182_A = Kb182_A
        Me.Kb182_B = Kb182_B
        Me.Kb183_A = Kb183_A
        Me.Kb183_B = Kb183_B

        ' With a recipe, its constructor receives the recipe and TotalDMFed as given, even the
        ' default -1. Without a recipe, a TotalDMFed above zero builds the ration from that figure
        ' alone; for example, 22.5 gives New clsRation(22.5). A value of 0 or -1 falls through to
        ' the parameterless constructor.
        If Not Recipe Is Nothing Then
            _Ration = New clsRation(Recipe, TotalDMFed)
        Else
            If TotalDMFed > 0 Then
                _Ration = New clsRation(TotalDMFed)
            Else
                _Ration = New clsRation()
            End If
        End If
        ' The settings text is applied after whichever of the three constructors ran, so every
        ' case ends with the same Misc_Settings on the ration.
        _Ration.Misc_Settings = Misc_Settings

        ' Two empty dictionaries are handed to the ration to fill. Both are reference types, so
        ' anything added inside the call is visible here. They are then passed unchanged to the
        ' clsGIT constructor, so this call must stay before the GIT is built.
        Dim FeedLoaded As Dictionary(Of String, clsFeed)
        Dim Values_Loaded As Dictionary(Of String, Single)
        FeedLoaded = New Dictionary(Of String, clsFeed)
        Values_Loaded = New Dictionary(Of String, Single)
        _Ration.Get_Singleton_Values(FeedLoaded, Values_Loaded)

        ' Every L1 result table starts empty on each construction. L1_EnergyCalcs and
        ' L1_ProteinCalcs run near the end, once all component objects exist.
        _L1_per_TDN_1X = New Hashtable()
        _L1_DE_1X_Conc = New Hashtable()
        _L1_MEng_1X_Conc = New Hashtable()
        _L1_NEm_1X_Conc = New Hashtable()
        _L1_NEm_1X = New Hashtable()
        _L1_per_TDN = New Hashtable()
        _L1_DE_Conc = New Hashtable()
        _L1_MEng_Conc = New Hashtable()
        _L1_NEm_Conc = New Hashtable()
        _L1_NEl_Conc = New Hashtable()
        _L1_NEg_Conc = New Hashtable()
        _L1_TDN = New Hashtable()
        _L1_DE = New Hashtable()
        _L1_MEng = New Hashtable()
        _L1_NEm = New Hashtable()
        _L1_NEl = New Hashtable()
        _L1_NEg = New Hashtable()
        _L1_Prt_a_Factor = New Hashtable()
        _L1_Prt_b_Factor = New Hashtable()
        _L1_Prt_c_Factor = New Hashtable()
        _L1_Prt_d_Factor = New Hashtable()
        _L1_UIP_1X = New Hashtable()
        _L1_Disc_UIP = New Hashtable()
        _L1_Disc_UIP_Flow = New Hashtable()
        _DIP_Conc = New Hashtable()
        _L1_Met_Conc = New Hashtable()
        _L1_Lys_Conc = New Hashtable()
        _L1_MP_Conc = New Hashtable()


        ' A supplied outputs list is copied into a new List, so later adds or removals on either
        ' list do not affect the other; the RationOutput items themselves are shared. OptFCs is
        ' handed to its property as given. A missing list or table is replaced by an empty one.
        If RecipeOutputs IsNot Nothing Then
            Me.RecipeOutputs = New List(Of RationOutput)(RecipeOutputs)
        Else
            Me.RecipeOutputs = New List(Of RationOutput)
        End If
        If OptFCs IsNot Nothing Then
            Me.OptFCs = OptFCs
        Else
            Me.OptFCs = New Hashtable()
        End If

        _Pred_DMI_Growing_Animal_Bias_Adjustment = Pred_DMI_Growing_Animal_Bias_Adjustment

        ' blnDairy is true only when BreedType is exactly "Dairy". "Beef" or any other text counts
        ' as non-dairy for every component built below.
        If _BreedType = "Dairy" Then
            blnDairy = True
        Else
            blnDairy = False
        End If

        ' By this point, NE_Lact_Constant and all four lactation factors have been assigned.
        ' Example: a BreedType of "Dairy" gives the mammary gland NE_Lact_Constant and
        ' NPLact_to_MPLact_Dairy; any other value gives it NELact_to_MELact_Beef and
        ' NPLact_to_MPLact_Beef.
        _NELact_to_MELact_Dairy = _NE_Lact_Constant

        If _BreedType = "Dairy" Then
            _NELact_to_MELact = _NELact_to_MELact_Dairy
            _NPLact_to_MPLact = _NPLact_to_MPLact_Dairy
        Else
            _NELact_to_MELact = _NELact_to_MELact_Beef
            _NPLact_to_MPLact = _NPLact_to_MPLact_Beef
        End If


        ' Breed values and target weights are computed before any component is built, because the
        ' mammary gland reads breed fields such as _Breed_PeakMilk, _Breed_MilkFat and
        ' _Breed_MilkProtein along with _FBW and _WOL.
        SetBreedValues()
        TargetWeightsAndGain()

        ' Every component follows the same pattern. An ApplicationException is rethrown with the
        ' group name, component and inner message. Any other exception is replaced by a generic
        ' message, and its original details are not carried into the new exception. Either way
        ' construction stops, and later components are never built.
        Try
            _MG = New clsMammaryGland(Species, _Breed_1, blnDairy, _FBW, _MilkProduction, _MilkFat, _
                                      _MilkProtein, _MilkLactose, _Week_of_Peak_Lact, _
                                      _RelativeMilkProd, _Breed_PeakMilk, _Breed_MilkFat, _
                                      _Breed_MilkProtein, _WOL, _Age, NELact_to_MELact, _
                                      _NPLact_to_MPLact, AA_Milk, AA_Lact_Eff, _
                                      _Beef_Milk_Adj_24mo, _Beef_Milk_Adj_36mo, Misc_Settings)
        Catch e As ApplicationException
            ' For a group named Herd A, the message starts "Error(s) creating Herd A.Mammary Gland
            ' object:", followed by a line break and the inner message.
            ErrorMsg = "Error(s) creating " & Me.Name & _
                       ".Mammary Gland object:" & vbCrLf & e.Message
            Throw New ApplicationException(ErrorMsg)
        Catch
            ' A bare Catch takes any exception type not matched above.
            ErrorMsg = "Unknown error creating " & Me.Name & _
                       ".Mammary Gland object."
            Throw New ApplicationException(ErrorMsg)
        End Try
        ' Evaluate runs outside the Try, so an exception from it reaches the caller unwrapped. It
        ' must run before the lactation test, which reads the evaluated yield through the MG
        ' property.
        _MG.Evaluate()

        ' Only a positive evaluated milk yield marks the animal as lactating; 0 or a negative
        ' value does not. The flag is passed to the GIT constructor, which is why the mammary
        ' gland is built and evaluated first.
        If MG.MilkProduction > 0 Then
            blnLactating = True
        Else
            blnLactating = False
        End If
        Try
            ' The uterus takes _CBW and _DaysPreg, the Bell and beef pregnancy conversion factors,
            ' and the shared AA_Tissue and AA_Preg arrays in the fixed amino acid order.
            _Uterus = New clsUterus(Species, blnDairy, _CBW, _DaysPreg, _
                                               _Bell_Preg_NE_to_ME, _Bell_Preg_NP_to_MP, _
                                    _BeefNRC_Preg_NE_to_ME, _BeefNRC_Preg_NP_to_MP, AA_Tissue, _
                                               AA_Preg, Misc_Settings)
        Catch e As ApplicationException
            ErrorMsg = "Error(s) creating " & Me.Name & _
                       ".Uterus object:" & vbCrLf & e.Message
            Throw New ApplicationException(ErrorMsg)
        Catch
            ErrorMsg = "Unknown error creating " & Me.Name & _
                       ".Uterus object."
            Throw New ApplicationException(ErrorMsg)
        End Try
        _Uterus.Evaluate()

        Try
            ' The GIT receives the feeds and values filled by the ration, the water source, the
            ' rumen and digestibility constants, the three bacterial amino acid arrays, and both
            ' local flags worked out above.
            _GIT = New clsGIT(_AnimalType, FeedLoaded, Values_Loaded, _WaterSource, Use_WaterSource, _MilkProduction, _Temp, _
                              _UseVersion5PeptideModel, _Use_Pitt_CHO_B3_kd_Adj, _FBW, _PsgRateEquation, _
                              _Additive, _km_FC, _km_NFC, _Yld_FC, _Yld_NFC, _Protein_B3_kd, _
                              _N_Feed_Constant, _N_Micro_Constant, _
                              _FC_CP, _NFC_CP, _FtCHO_C16_0, _RumenFA_C16_0, _FtCHO_C16_1, _RumenFA_C16_1, _
                              _FtCHO_C18_0, _RumenFA_C18_0, _FtCHO_C_Other, _RumenFA_C_Other, _
                              _Kb161_A, _Kb161_B, _Kb181_Trans_A, _Kb181_Trans_B, _Kb181_Cis_A, _Kb181_Cis_B, _
                              _Kb182_A, _Kb182_B, _Kb183_A, _Kb183_B, _Rumen_kd_Glycerol, _Rumen_kd_Pigment, _
                              _MVA_kp_Switch, _Use_Bact_Ash_Adjust, _Use_Avg_Bact_AA_Comp, _
                              AA_CW_Comp, AA_NCW_Comp, AA_Avg_Bact_Comp, _
                              AA_Digest_CW, AA_Digest_NCW, _
                              _Rumen_FFA_Digest_C12, _Rumen_FFA_Digest_C14, _
                              _Rumen_FFA_Digest_C16_0, _Rumen_FFA_Digest_C16_1, _
                              _Rumen_FFA_Digest_C18_0, _Rumen_FFA_Digest_C18_1_Trans, _
                              _Rumen_FFA_Digest_C18_1_Cis, _Rumen_FFA_Digest_C18_2, _
                              _Rumen_FFA_Digest_C18_3, _Rumen_FFA_Digest_C_Other, _
                              _ID_Glycerol, _ID_Pigment, _FC_TP, _
                              _NFC_TP, _FC_CW, _NFC_CW, _FC_NA, _NFC_NA, _FC_Sugar, _NFC_Sugar, _
                              _FC_StarchLike, _NFC_StarchLike, _FC_CHO, _NFC_CHO, _FC_Fat, _
                              _NFC_Fat, _FC_Ash, _NFC_Ash, _
                              _FC_ID_TP, _
                              _NFC_ID_TP, _FC_ID_BNA, _NFC_ID_BNA, _FC_ID_CW, _NFC_ID_CW, _FC_ID_CHO, _
                              _NFC_ID_CHO, _FC_ID_Fat, _NFC_ID_Fat, _FC_ID_Ash, _NFC_ID_Ash, _
                              _Feed_ID_Ash, _Use_Fat_Model, blnLactating, _Fat_TDN_Constant, _DE_Constant, _
                              _ME_Lact_Dairy_Constant, _ME_Lact_NonDairy_Constant, _NE_Lact_Constant, blnDairy, _Misc_Settings)
        Catch e As ApplicationException
            ErrorMsg = "Error(s) creating " & Me.Name & _
                       ".GIT object:" & vbCrLf & e.Message
            Throw New ApplicationException(ErrorMsg)
        Catch
            ErrorMsg = "Unknown error creating " & Me.Name & _
                       ".GIT object."
            Throw New ApplicationException(ErrorMsg)
        End Try

        ' These two routines run after the GIT exists and before Growth, which is built next and
        ' reads _EquivEBW, _EquivSBW, _EBG, _SWG and the GIT's NEg_Conc and ME_Conc.
        PredictedDryMatterIntake()
        GeneralCalcs()

        Try
            ' Growth takes MG.MEng_Req and Uterus.MEng_Req, so it comes after both of those
            ' objects are evaluated. It also receives TotalDMFed exactly as passed in, including
            ' the default -1.
            _Growth = New clsGrowth(Species, blnDairy, _MatureSBW, _FBW, _EquivEBW, _
                                    _EquivSBW, _EBG, _SWG, _ADG, _DaysSinceCalving, _DaysPreg, _
                                    _GIT.NEg_Conc, _GIT.ME_Conc, AA_Tissue, TotalDMFed, _
                                    MG.MEng_Req, Uterus.MEng_Req, _Misc_Settings)
        Catch e As ApplicationException
            ErrorMsg = "Error(s) creating " & Me.Name & _
                       ".Growth object:" & vbCrLf & e.Message
            Throw New ApplicationException(ErrorMsg)
        Catch
            ErrorMsg = "Unknown error creating " & Me.Name & _
                       ".Growth object."
            Throw New ApplicationException(ErrorMsg)
        End Try
        ' Growth must be evaluated before Reserves is built, since the reserves constructor takes
        ' _Growth.NP_to_MP.
        _Growth.Evaluate()

        Try
            ' Reserves receives current and target condition scores, _EBW, the days allowed to
            ' reach the target, and the tissue amino acid array.
            _Reserves = New clsReserves(Species, _BCS9, _EBW, _Target_BCS9, _DaysToReachTargetBCS, _
                                        _Growth.NP_to_MP, AA_Tissue, _Misc_Settings)
        Catch e As ApplicationException
            ErrorMsg = "Error(s) creating " & Me.Name & _
                       ".Reserves object:" & vbCrLf & e.Message
            Throw New ApplicationException(ErrorMsg)
        Catch
            ErrorMsg = "Unknown error creating " & Me.Name & _
                       ".Reserves object."
            Throw New ApplicationException(ErrorMsg)
        End Try
        _Reserves.Evaluate()

        Try
            ' For cattle AA_Wool holds ten zeros; for any other species it holds the fixed table
            ' set at the top.
            _Wool = New clsWool(Species, _FBW, _CleanWool, AA_Wool, _Misc_Settings)
        Catch e As ApplicationException
            ErrorMsg = "Error(s) creating " & Me.Name & _
                       ".Wool object:" & vbCrLf & e.Message
            Throw New ApplicationException(ErrorMsg)
        Catch
            ErrorMsg = "Unknown error creating " & Me.Name & _
                       ".Wool object."
            Throw New ApplicationException(ErrorMsg)
        End Try
        _Wool.Evaluate()

        ' With all six components in place, the remaining routines run in this order. L1
        ' concentrations and maintenance are computed before the balances that follow.
        ' PredictedDryMatterIntake runs a second time here, after the balance routines; its first
        ' call came before growth existed. AA_Predicted_Production runs last, after the amino acid
        ' requirements and balances.
        L1_EnergyCalcs()
        L1_ProteinCalcs()
        ProteinMaintenance()
        ProteinBalance()
        EnergyMaintenance()
        EnergyBalance()
        ReservesBalance()
        MineralReqsAndBalances()
        PredictedDryMatterIntake()
        NutrientFlowsAndBalances()
        AminoAcidReqAndBalances()
        Predicted_Methane_and_CO2()
        Milk_Fever_Risk_Calculation()
        AA_Predicted_Production()
    End Sub

#End Region 'Constructors

End Class

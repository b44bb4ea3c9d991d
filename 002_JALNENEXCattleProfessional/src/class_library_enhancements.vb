' Four classes each take a fixed set of Single values from a clsCattle instance when constructed
' and expose them as read-only properties. Data moves one way: the caller builds a clsCattle, then
' passes it to any of these constructors. Each constructor reads every same-named member once and
' stores it in the auto-property's backing field. The classes share no state and keep no reference
' to the clsCattle object, so later changes to it do not show up in an existing snapshot. Passing
' Nothing raises a NullReferenceException at the first member read.
Imports JALNENEX.Cattle_Class_Library

''' <summary>
''' Holds the PredDMI factors, the paired Base and Corrected values for each animal group named in
''' the properties, and the summary values, all as read from clsCattle.
''' </summary>
Public Class clsCR_Cattle_PredDMI
    ''' <summary>
    ''' Declared ReadOnly with no setter, so the only writer is the constructor below, which assigns
    ''' the backing field _PredDMI_LT_20_Factor; code outside this class can read these values but
    ''' never change them.
    ''' </summary>
    Public ReadOnly Property PredDMI_LT_20_Factor As Single
    Public ReadOnly Property PredDMI_GT_20_wo_NightCooling_Factor As Single
    Public ReadOnly Property PredDMI_GT_20_w_NightCooling_Factor As Single
    Public ReadOnly Property PredDMI_MudDepth_Factor As Single
    Public ReadOnly Property PredDMI_Age_Factor As Single
    Public ReadOnly Property PredDMI_NE_Factor As Single
    Public ReadOnly Property PredDMI_Lact_Dairy_Lag_Factor As Single
    Public ReadOnly Property PredDMI_Breed_Factor As Single
    Public ReadOnly Property PredDMI_BodyFat_Factor As Single
    Public ReadOnly Property PredDMI_Implant_Factor As Single
    Public ReadOnly Property PredDMI_Feedlot_Factor As Single

    ''' <summary>
    ''' Each Base property is followed by its Corrected counterpart. Both are copied as given, so
    ''' this class neither recomputes a Corrected value nor checks it against its Base.
    ''' </summary>
    Public ReadOnly Property PredDMI_BeefHeifers_LT_210_Base As Single
    Public ReadOnly Property PredDMI_BeefHeifers_LT_210_Corrected As Single
    Public ReadOnly Property PredDMI_BeefHeifers_GT_210_Base As Single
    Public ReadOnly Property PredDMI_BeefHeifers_GT_210_Corrected As Single

    Public ReadOnly Property PredDMI_BeefCows_1stThird_Base As Single
    Public ReadOnly Property PredDMI_BeefCows_1stThird_Corrected As Single
    Public ReadOnly Property PredDMI_BeefCows_2ndThird_Base As Single
    Public ReadOnly Property PredDMI_BeefCows_2ndThird_Corrected As Single

    Public ReadOnly Property PredDMI_DairyHeifers_LT_210_Base As Single
    Public ReadOnly Property PredDMI_DairyHeifers_LT_210_Corrected As Single
    Public ReadOnly Property PredDMI_DairyHeifers_GT_210_Base As Single
    Public ReadOnly Property PredDMI_DairyHeifers_GT_210_Corrected As Single

    Public ReadOnly Property PredDMI_LactDairy_Base As Single
    Public ReadOnly Property PredDMI_LactDairy_Corrected As Single
    Public ReadOnly Property PredDMI_LactDairy_NRC_Base As Single
    Public ReadOnly Property PredDMI_LactDairy_NRC_Corrected As Single

    Public ReadOnly Property PredDMI_LactDry_Base As Single
    Public ReadOnly Property PredDMI_LactDry_Corrected As Single

    Public ReadOnly Property PredDMI_LactCross_Base As Single
    Public ReadOnly Property PredDMI_LactCross_Corrected As Single

    ''' <summary>
    ''' Summary values copied as given; nothing in this class selects which group value PredDMI came
    ''' from or relates PredDMI to PredDMI_NRC.
    ''' </summary>
    Public ReadOnly Property PredDMI As Single
    Public ReadOnly Property PredDMI_NRC As Single
    Public ReadOnly Property AvgFeedlot_DMI As Single

    ''' <summary>
    ''' Copies each value one to one from C. A property added to this class also needs an assignment
    ''' here, or it keeps Single's default of 0 with no compile error. A renamed or removed
    ''' clsCattle member fails at compile time instead.
    ''' </summary>
    Public Sub New(ByVal C As clsCattle)
        Me._PredDMI_LT_20_Factor = C.PredDMI_LT_20_Factor
        Me._PredDMI_GT_20_wo_NightCooling_Factor = C.PredDMI_GT_20_wo_NightCooling_Factor
        Me._PredDMI_GT_20_w_NightCooling_Factor = C.PredDMI_GT_20_w_NightCooling_Factor
        Me._PredDMI_MudDepth_Factor = C.PredDMI_MudDepth_Factor
        Me._PredDMI_Age_Factor = C.PredDMI_Age_Factor
        Me._PredDMI_NE_Factor = C.PredDMI_NE_Factor
        Me._PredDMI_Lact_Dairy_Lag_Factor = C.PredDMI_Lact_Dairy_Lag_Factor
        Me._PredDMI_Breed_Factor = C.PredDMI_Breed_Factor
        Me._PredDMI_BodyFat_Factor = C.PredDMI_BodyFat_Factor
        Me._PredDMI_Implant_Factor = C.PredDMI_Implant_Factor
        Me._PredDMI_Feedlot_Factor = C.PredDMI_Feedlot_Factor

        Me._PredDMI_BeefHeifers_LT_210_Base = C.PredDMI_BeefHeifers_LT_210_Base
        Me._PredDMI_BeefHeifers_LT_210_Corrected = C.PredDMI_BeefHeifers_LT_210_Corrected
        Me._PredDMI_BeefHeifers_GT_210_Base = C.PredDMI_BeefHeifers_GT_210_Base
        Me._PredDMI_BeefHeifers_GT_210_Corrected = C.PredDMI_BeefHeifers_GT_210_Corrected

        Me._PredDMI_BeefCows_1stThird_Base = C.PredDMI_BeefCows_1stThird_Base
        Me._PredDMI_BeefCows_1stThird_Corrected = C.PredDMI_BeefCows_1stThird_Corrected
        Me._PredDMI_BeefCows_2ndThird_Base = C.PredDMI_BeefCows_2ndThird_Base
        Me._PredDMI_BeefCows_2ndThird_Corrected = C.PredDMI_BeefCows_2ndThird_Corrected

        Me._PredDMI_DairyHeifers_LT_210_Base = C.PredDMI_DairyHeifers_LT_210_Base
        Me._PredDMI_DairyHeifers_LT_210_Corrected = C.PredDMI_DairyHeifers_LT_210_Corrected
        Me._PredDMI_DairyHeifers_GT_210_Base = C.PredDMI_DairyHeifers_GT_210_Base
        Me._PredDMI_DairyHeifers_GT_210_Corrected = C.PredDMI_DairyHeifers_GT_210_Corrected

        Me._PredDMI_LactDairy_Base = C.PredDMI_LactDairy_Base
        Me._PredDMI_LactDairy_Corrected = C.PredDMI_LactDairy_Corrected

        Me._PredDMI_LactDairy_NRC_Base = C.PredDMI_LactDairy_NRC_Base
        Me._PredDMI_LactDairy_NRC_Corrected = C.PredDMI_LactDairy_NRC_Corrected

        Me._PredDMI_LactDry_Base = C.PredDMI_LactDry_Base
        Me._PredDMI_LactDry_Corrected = C.PredDMI_LactDry_Corrected

        Me._PredDMI_LactCross_Base = C.PredDMI_LactCross_Base
        Me._PredDMI_LactCross_Corrected = C.PredDMI_LactCross_Corrected

        Me._PredDMI = C.PredDMI
        Me._PredDMI_NRC = C.PredDMI_NRC
        Me._AvgFeedlot_DMI = C.AvgFeedlot_DMI
    End Sub
End Class

''' <summary>
''' Snapshot of the N and P flow and balance values, the urine, fecal and manure production figures
''' and the Grp-prefixed totals from clsCattle, under the same copy-once rule as
''' clsCR_Cattle_PredDMI.
''' </summary>
Public Class clsCR_Cattle_Nutrient_Flows_Balances

    Public ReadOnly Property Productive_N As Single
    Public ReadOnly Property Total_N_Intake As Single
    Public ReadOnly Property Productive_P As Single
    Public ReadOnly Property Total_P_Intake As Single
    Public ReadOnly Property WetFecalProduction As Single
    Public ReadOnly Property DryFecalProduction As Single

    ''' <summary>
    ''' au and its three Urine_*_au terms are stored side by side as given. UrineProduction is not
    ''' rebuilt from them here, so any change to how they relate belongs in clsCattle.
    ''' </summary>
    Public ReadOnly Property au As Single
    Public ReadOnly Property Urine_DMI_au As Single
    Public ReadOnly Property Urine_CPI_au As Single
    Public ReadOnly Property Urine_Milk_au As Single
    Public ReadOnly Property UrineProduction As Single
    Public ReadOnly Property ManureProduction As Single

    Public ReadOnly Property Fecal_Milk_N As Single
    Public ReadOnly Property Fecal_Growth_N As Single
    Public ReadOnly Property Fecal_Preg_N As Single
    Public ReadOnly Property Fecal_Reserves_N As Single
    Public ReadOnly Property Fecal_Productive_N As Single

    Public ReadOnly Property Fecal_N As Single
    Public ReadOnly Property Urinary_N As Single
    Public ReadOnly Property Manure_N As Single
    Public ReadOnly Property MUN As Single

    ''' <summary>
    ''' The intake, requirement, fecal and manure P values are independent copies; Net_P_Req is not
    ''' checked against the individual Req values in this class.
    ''' </summary>
    Public ReadOnly Property Intake_P As Single
    Public ReadOnly Property Urine_P_Req As Single
    Public ReadOnly Property Lact_P_Req As Single
    Public ReadOnly Property Preg_P_Req As Single
    Public ReadOnly Property Growth_P_Req As Single
    Public ReadOnly Property Net_P_Req As Single
    Public ReadOnly Property Fecal_P As Single
    Public ReadOnly Property Manure_P As Single

    ''' <summary>
    ''' The Grp-prefixed values are copied as members in their own right rather than derived from
    ''' the values above, so no group size is applied here.
    ''' </summary>
    Public ReadOnly Property GrpWetFeces As Single
    Public ReadOnly Property GrpUrine As Single
    Public ReadOnly Property GrpManure As Single

    Public ReadOnly Property GrpFecal_N As Single
    Public ReadOnly Property GrpUrine_N As Single
    Public ReadOnly Property GrpManure_N As Single

    Public ReadOnly Property GrpFecal_P As Single
    Public ReadOnly Property GrpUrine_P As Single
    Public ReadOnly Property GrpManure_P As Single

    ''' <summary>
    ''' Makes 38 assignments, one per property, in the same grouping as the declarations. Keeping
    ''' that parallel layout makes a missed property easy to spot, since a missed one would silently
    ''' read 0.
    ''' </summary>
    Public Sub New(ByVal C As clsCattle)
        Me._Productive_N = C.Productive_N
        Me._Total_N_Intake = C.Total_N_Intake
        Me._Productive_P = C.Productive_P
        Me._Total_P_Intake = C.Total_P_Intake
        Me._WetFecalProduction = C.WetFecalProduction
        Me._DryFecalProduction = C.DryFecalProduction

        Me._au = C.au
        Me._Urine_DMI_au = C.Urine_DMI_au
        Me._Urine_CPI_au = C.Urine_CPI_au
        Me._Urine_Milk_au = C.Urine_Milk_au
        Me._UrineProduction = C.UrineProduction
        Me._ManureProduction = C.ManureProduction

        Me._Fecal_Milk_N = C.Fecal_Milk_N
        Me._Fecal_Growth_N = C.Fecal_Growth_N
        Me._Fecal_Preg_N = C.Fecal_Preg_N
        Me._Fecal_Reserves_N = C.Fecal_Reserves_N
        Me._Fecal_Productive_N = C.Fecal_Productive_N

        Me._Fecal_N = C.Fecal_N
        Me._Urinary_N = C.Urinary_N
        Me._Manure_N = C.Manure_N
        Me._MUN = C.MUN

        Me._Intake_P = C.Intake_P
        Me._Urine_P_Req = C.Urine_P_Req
        Me._Lact_P_Req = C.Lact_P_Req
        Me._Preg_P_Req = C.Preg_P_Req
        Me._Growth_P_Req = C.Growth_P_Req
        Me._Net_P_Req = C.Net_P_Req
        Me._Fecal_P = C.Fecal_P
        Me._Manure_P = C.Manure_P

        Me._GrpWetFeces = C.GrpWetFeces
        Me._GrpUrine = C.GrpUrine
        Me._GrpManure = C.GrpManure

        Me._GrpFecal_N = C.GrpFecal_N
        Me._GrpUrine_N = C.GrpUrine_N
        Me._GrpManure_N = C.GrpManure_N

        Me._GrpFecal_P = C.GrpFecal_P
        Me._GrpUrine_P = C.GrpUrine_P
        Me._GrpManure_P = C.GrpManure_P
    End Sub
End Class

''' <summary>
''' Smallest of the snapshots: three CH4 values taken from clsCattle in one constructor call.
''' </summary>
Public Class clsCR_Methane
    Public ReadOnly Property CH4_MJ As Single
    Public ReadOnly Property CH4_Mcal As Single
    Public ReadOnly Property CH4_L As Single

    ''' <summary>
    ''' The three values are read separately from C. This class does not convert one into another,
    ''' so any relation among the MJ, Mcal and L values is whatever clsCattle supplies.
    ''' </summary>
    Public Sub New(ByVal C As clsCattle)
        Me._CH4_MJ = C.CH4_MJ
        Me._CH4_Mcal = C.CH4_Mcal
        Me._CH4_L = C.CH4_L
    End Sub
End Class

''' <summary>
''' Snapshot of predicted and actual milk protein and fat yields, predicted milk yield and the two
''' JALNENEX yield figures.
''' </summary>
Public Class clsCR_AA_Pred_Prod
    Public ReadOnly Property Pred_Milk_Protein_Yield_g As Single
    Public ReadOnly Property Actual_Milk_Protein_Yield_g As Single
    Public ReadOnly Property Pred_Milk_Protein_Yield_per As Single
    Public ReadOnly Property Pred_Milk_Fat_Yield_g As Single
    Public ReadOnly Property Actual_Milk_Fat_Yield_g As Single
    Public ReadOnly Property Pred_Milk_Fat_Yield_per As Single
    Public ReadOnly Property Pred_Milk_Yield As Single
    Public ReadOnly Property JALNENEX_Casein_Yield_g As Single
    Public ReadOnly Property JALNENEX_VS_Cheddar_Yield As Single

    ''' <summary>
    ''' Copies the nine values straight across. The Pred and Actual values are paired in the
    ''' declarations and the _per values are kept as given, so no ratio between Pred and Actual is
    ''' computed here.
    ''' </summary>
    Public Sub New(ByVal C As clsCattle)
        Me._Pred_Milk_Protein_Yield_g = C.Pred_Milk_Protein_Yield_g
        Me._Actual_Milk_Protein_Yield_g = C.Actual_Milk_Protein_Yield_g
        Me._Pred_Milk_Protein_Yield_per = C.Pred_Milk_Protein_Yield_per
        Me._Pred_Milk_Fat_Yield_g = C.Pred_Milk_Fat_Yield_g
        Me._Actual_Milk_Fat_Yield_g = C.Actual_Milk_Fat_Yield_g
        Me._Pred_Milk_Fat_Yield_per = C.Pred_Milk_Fat_Yield_per
        Me._Pred_Milk_Yield = C.Pred_Milk_Yield
        Me._JALNENEX_Casein_Yield_g = C.JALNENEX_Casein_Yield_g
        Me._JALNENEX_VS_Cheddar_Yield = C.JALNENEX_VS_Cheddar_Yield
    End Sub
End Class

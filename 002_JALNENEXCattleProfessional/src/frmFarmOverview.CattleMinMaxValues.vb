' Stores a lower and an upper bound for each of the form's animal measurements and fills them all
' from one string naming the animal type. The fields are shared state of the partial form class,
' and Set_Cattle_Min_Max_Values is the only code here that writes them, so they hold zeros or the
' last type's bounds until it is called. Reading code therefore has to call it whenever the animal
' type changes. Cattle types assign every field declared here, while sheep and goat types assign
' only a subset plus two further pairs.
Option Strict Off
Option Explicit On

Imports Jalnenex.Cattle.Bll
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Window

Partial Public Class frmFarmOverview
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Bounds come in _MIN/_MAX pairs that are assigned together in every case, so a new
    ''' measurement needs both a pair here and a line for each of them in every branch that applies
    ''' to it. Fields typed Single can hold fractional bounds, while the Integer pairs below hold
    ''' whole day or interval counts.
    ''' </summary>
    Dim Age_MIN As Single
    Dim Age_MAX As Single
    ''' <summary>
    ''' The Integer pairs for pregnancy days, days since calving and calving interval hold whole
    ''' numbers only, so any fractional bound assigned to them would be rounded by the implicit
    ''' conversion that Option Strict Off allows.
    ''' </summary>
    Dim DaysPreg_MIN As Integer
    Dim DaysPreg_MAX As Integer
    Dim DaysSinceCalving_MIN As Integer
    Dim DaysSinceCalving_MAX As Integer
    Dim CalvingInterval_MIN As Integer
    Dim CalvingInterval_MAX As Integer
    ''' <summary>
    ''' CBW and AOFC are bounded only for cattle types that can calve. Growing/Finishing collapses
    ''' both to 0..0, and no sheep or goat case assigns AOFC at all.
    ''' </summary>
    Dim CBW_MIN As Single
    Dim CBW_MAX As Single
    Dim AOFC_MIN As Single
    Dim AOFC_MAX As Single
    ''' <summary>
    ''' The four milk pairs share the 0..10 range for fat, protein and lactose in every cattle case,
    ''' while production differs by type, for example 0..200 for lactating cows and 0..0 for dry
    ''' cows.
    ''' </summary>
    Dim MilkProduction_MIN As Single
    Dim MilkProduction_MAX As Single
    Dim MilkFat_MIN As Single
    Dim MilkFat_MAX As Single
    Dim MilkProtein_MIN As Single
    Dim MilkProtein_MAX As Single
    Dim MilkLactose_MIN As Single
    Dim MilkLactose_MAX As Single

    ''' <summary>
    ''' In every cattle case each FBW bound is set about 4% above the matching SBW bound: 200 gives
    ''' 208, 1500 gives 1563 and 25 gives 26. Changing one of a pair without the other breaks that
    ''' pattern.
    ''' </summary>
    Dim MeanSBW_MIN As Single
    Dim MeanSBW_MAX As Single
    Dim MeanFBW_MIN As Single
    Dim MeanFBW_MAX As Single

    ''' <summary>
    ''' Mature weight bounds are equal to the mean weight bounds in each cattle case, so the two
    ''' pairs move together when a type's weight range changes.
    ''' </summary>
    Dim MatureSBW_MIN As Single
    Dim MatureSBW_MAX As Single
    Dim MatureFBW_MIN As Single
    Dim MatureFBW_MAX As Single

    ''' <summary>
    ''' Period-in and period-out weights use the same limits as each other, so no branch in this
    ''' method constrains whether a weight rises or falls between the two.
    ''' </summary>
    Dim PeriodInSBW_MIN As Single
    Dim PeriodInSBW_MAX As Single
    Dim PeriodOutSBW_MIN As Single
    Dim PeriodOutSBW_MAX As Single
    Dim PeriodInFBW_MIN As Single
    Dim PeriodInFBW_MAX As Single
    Dim PeriodOutFBW_MIN As Single
    Dim PeriodOutFBW_MAX As Single

    ''' <summary>
    ''' FinalSBW and FinalFBW use the same 200/208 or 25/26 lower limits as the other weight pairs
    ''' of their type.
    ''' </summary>
    Dim FinalSBW_MIN As Single
    Dim FinalSBW_MAX As Single

    Dim FinalFBW_MIN As Single
    Dim FinalFBW_MAX As Single

    ''' <summary>
    ''' DaysInPeriod starts at 1 rather than 0 in every cattle case, so the range excludes a period
    ''' of zero days.
    ''' </summary>
    Dim DaysInPeriod_MIN As Integer
    Dim DaysInPeriod_MAX As Integer

    ''' <summary>
    ''' The 10 to 50 final body fat range is the same for all six cattle types and is not assigned
    ''' for sheep or goats.
    ''' </summary>
    Dim FinalBodyFat_MIN As Single
    Dim FinalBodyFat_MAX As Single

    ''' <summary>
    ''' Chooses a branch by exact comparison of AnimalType with fixed type names and overwrites the
    ''' bound fields that this branch lists. A name that matches no branch, including Nothing or an
    ''' empty string, changes nothing, so the bounds from the previous call stay in force.
    ''' </summary>
    Public Sub Set_Cattle_Min_Max_Values(ByVal AnimalType As String)
        ' The branches have no Case Else, and each one assigns only the fields it lists. A field
        ' that a branch leaves out keeps whatever value an earlier call gave it.
        Select Case AnimalType

            ' Lactating Dairy Cow, Lactating Beef Cow and Dual Purpose assign identical values, so
            ' a change to one of them usually has to be copied to the other two.
            Case "Lactating Dairy Cow"
                Age_MIN = 18
                Age_MAX = 240
                DaysPreg_MIN = 0
                DaysPreg_MAX = 290
                DaysSinceCalving_MIN = 0
                DaysSinceCalving_MAX = 730
                CalvingInterval_MIN = 9
                CalvingInterval_MAX = 60
                CBW_MIN = 20
                CBW_MAX = 75
                AOFC_MIN = 15
                AOFC_MAX = 72
                MilkProduction_MIN = 0
                MilkProduction_MAX = 200
                MilkFat_MIN = 0
                MilkFat_MAX = 10
                MilkProtein_MIN = 0
                MilkProtein_MAX = 10
                MilkLactose_MIN = 0
                MilkLactose_MAX = 10
                MeanSBW_MIN = 200
                MeanSBW_MAX = 1500
                MeanFBW_MIN = 208
                MeanFBW_MAX = 1563
                MatureSBW_MIN = 200
                MatureSBW_MAX = 1500
                MatureFBW_MIN = 208
                MatureFBW_MAX = 1563
                PeriodInSBW_MIN = 200
                PeriodInSBW_MAX = 1500
                PeriodOutSBW_MIN = 200
                PeriodOutSBW_MAX = 1500
                PeriodInFBW_MIN = 208
                PeriodInFBW_MAX = 1563
                PeriodOutFBW_MIN = 208
                PeriodOutFBW_MAX = 1563
                FinalSBW_MIN = 200
                FinalSBW_MAX = 1500
                FinalFBW_MIN = 208
                FinalFBW_MAX = 1563
                DaysInPeriod_MIN = 1
                DaysInPeriod_MAX = 1000
                FinalBodyFat_MIN = 10.0
                FinalBodyFat_MAX = 50
            ' These values are the same line for line as the Lactating Dairy Cow branch above.
            Case "Lactating Beef Cow"
                Age_MIN = 18
                Age_MAX = 240
                DaysPreg_MIN = 0
                DaysPreg_MAX = 290
                DaysSinceCalving_MIN = 0
                DaysSinceCalving_MAX = 730
                CalvingInterval_MIN = 9
                CalvingInterval_MAX = 60
                CBW_MIN = 20
                CBW_MAX = 75
                AOFC_MIN = 15
                AOFC_MAX = 72
                MilkProduction_MIN = 0
                MilkProduction_MAX = 200
                MilkFat_MIN = 0
                MilkFat_MAX = 10
                MilkProtein_MIN = 0
                MilkProtein_MAX = 10
                MilkLactose_MIN = 0
                MilkLactose_MAX = 10
                MeanSBW_MIN = 200
                MeanSBW_MAX = 1500
                MeanFBW_MIN = 208
                MeanFBW_MAX = 1563
                MatureSBW_MIN = 200
                MatureSBW_MAX = 1500
                MatureFBW_MIN = 208
                MatureFBW_MAX = 1563
                PeriodInSBW_MIN = 200
                PeriodInSBW_MAX = 1500
                PeriodOutSBW_MIN = 200
                PeriodOutSBW_MAX = 1500
                PeriodInFBW_MIN = 208
                PeriodInFBW_MAX = 1563
                PeriodOutFBW_MIN = 208
                PeriodOutFBW_MAX = 1563
                FinalSBW_MIN = 200
                FinalSBW_MAX = 1500
                FinalFBW_MIN = 208
                FinalFBW_MAX = 1563
                DaysInPeriod_MIN = 1
                DaysInPeriod_MAX = 1000
                FinalBodyFat_MIN = 10.0
                FinalBodyFat_MAX = 50
            ' Dry Cow differs from the lactating cow branches only in MilkProduction_MAX, which is
            ' 0 here.
            Case "Dry Cow"
                Age_MIN = 18
                Age_MAX = 240
                DaysPreg_MIN = 0
                DaysPreg_MAX = 290
                DaysSinceCalving_MIN = 0
                DaysSinceCalving_MAX = 730
                CalvingInterval_MIN = 9
                CalvingInterval_MAX = 60
                CBW_MIN = 20
                CBW_MAX = 75
                AOFC_MIN = 15
                AOFC_MAX = 72
                ' Setting both limits to 0 narrows milk production to the single value zero for
                ' this type, while fat, protein and lactose keep their 0..10 ranges.
                MilkProduction_MIN = 0
                MilkProduction_MAX = 0
                MilkFat_MIN = 0
                MilkFat_MAX = 10
                MilkProtein_MIN = 0
                MilkProtein_MAX = 10
                MilkLactose_MIN = 0
                MilkLactose_MAX = 10
                MeanSBW_MIN = 200
                MeanSBW_MAX = 1500
                MeanFBW_MIN = 208
                MeanFBW_MAX = 1563
                MatureSBW_MIN = 200
                MatureSBW_MAX = 1500
                MatureFBW_MIN = 208
                MatureFBW_MAX = 1563
                PeriodInSBW_MIN = 200
                PeriodInSBW_MAX = 1500
                PeriodOutSBW_MIN = 200
                PeriodOutSBW_MAX = 1500
                PeriodInFBW_MIN = 208
                PeriodInFBW_MAX = 1563
                PeriodOutFBW_MIN = 208
                PeriodOutFBW_MAX = 1563
                FinalSBW_MIN = 200
                FinalSBW_MAX = 1500
                FinalFBW_MIN = 208
                FinalFBW_MAX = 1563
                DaysInPeriod_MIN = 1
                DaysInPeriod_MAX = 1000
                FinalBodyFat_MIN = 10.0
                FinalBodyFat_MAX = 50
            ' Replacement Heifer lowers Age_MIN to 1 and CalvingInterval_MIN to 0, fixes days
            ' since calving at 0..0 and lowers every weight minimum to 25 for SBW and 26 for FBW.
            Case "Replacement Heifer"
                Age_MIN = 1
                Age_MAX = 240
                DaysPreg_MIN = 0
                DaysPreg_MAX = 290
                DaysSinceCalving_MIN = 0
                DaysSinceCalving_MAX = 0
                CalvingInterval_MIN = 0
                CalvingInterval_MAX = 60
                CBW_MIN = 20
                CBW_MAX = 75
                AOFC_MIN = 15
                AOFC_MAX = 72
                MilkProduction_MIN = 0
                MilkProduction_MAX = 0
                MilkFat_MIN = 0
                MilkFat_MAX = 10
                MilkProtein_MIN = 0
                MilkProtein_MAX = 10
                MilkLactose_MIN = 0
                MilkLactose_MAX = 10
                MeanSBW_MIN = 25
                MeanSBW_MAX = 1500
                MeanFBW_MIN = 26
                MeanFBW_MAX = 1563
                MatureSBW_MIN = 25
                MatureSBW_MAX = 1500
                MatureFBW_MIN = 26
                MatureFBW_MAX = 1563
                PeriodInSBW_MIN = 25
                PeriodInSBW_MAX = 1500
                PeriodOutSBW_MIN = 25
                PeriodOutSBW_MAX = 1500
                PeriodInFBW_MIN = 26
                PeriodInFBW_MAX = 1563
                PeriodOutFBW_MIN = 26
                PeriodOutFBW_MAX = 1563
                FinalSBW_MIN = 25
                FinalSBW_MAX = 1500
                FinalFBW_MIN = 26
                FinalFBW_MAX = 1563
                DaysInPeriod_MIN = 1
                DaysInPeriod_MAX = 1000
                FinalBodyFat_MIN = 10.0
                FinalBodyFat_MAX = 50
            ' Growing/Finishing fixes pregnancy days, days since calving, CBW, AOFC and milk
            ' production at 0..0, but it still leaves CalvingInterval at 0..60 and the milk
            ' component ranges at 0..10.
            Case "Growing/Finishing"
                Age_MIN = 1
                Age_MAX = 240
                DaysPreg_MIN = 0
                DaysPreg_MAX = 0
                DaysSinceCalving_MIN = 0
                DaysSinceCalving_MAX = 0
                CalvingInterval_MIN = 0
                CalvingInterval_MAX = 60
                CBW_MIN = 0
                CBW_MAX = 0
                AOFC_MIN = 0
                AOFC_MAX = 0
                MilkProduction_MIN = 0
                MilkProduction_MAX = 0
                MilkFat_MIN = 0
                MilkFat_MAX = 10
                MilkProtein_MIN = 0
                MilkProtein_MAX = 10
                MilkLactose_MIN = 0
                MilkLactose_MAX = 10
                MeanSBW_MIN = 25
                MeanSBW_MAX = 1500
                MeanFBW_MIN = 26
                MeanFBW_MAX = 1563
                MatureSBW_MIN = 25
                MatureSBW_MAX = 1500
                MatureFBW_MIN = 26
                MatureFBW_MAX = 1563
                PeriodInSBW_MIN = 25
                PeriodInSBW_MAX = 1500
                PeriodOutSBW_MIN = 25
                PeriodOutSBW_MAX = 1500
                PeriodInFBW_MIN = 26
                PeriodInFBW_MAX = 1563
                PeriodOutFBW_MIN = 26
                PeriodOutFBW_MAX = 1563
                FinalSBW_MIN = 25
                FinalSBW_MAX = 1500
                FinalFBW_MIN = 26
                FinalFBW_MAX = 1563
                DaysInPeriod_MIN = 1
                DaysInPeriod_MAX = 1000
                FinalBodyFat_MIN = 10.0
                FinalBodyFat_MAX = 50
            ' Dual Purpose repeats the lactating cow values unchanged.
            Case "Dual Purpose"
                Age_MIN = 18
                Age_MAX = 240
                DaysPreg_MIN = 0
                DaysPreg_MAX = 290
                DaysSinceCalving_MIN = 0
                DaysSinceCalving_MAX = 730
                CalvingInterval_MIN = 9
                CalvingInterval_MAX = 60
                CBW_MIN = 20
                CBW_MAX = 75
                AOFC_MIN = 15
                AOFC_MAX = 72
                MilkProduction_MIN = 0
                MilkProduction_MAX = 200
                MilkFat_MIN = 0
                MilkFat_MAX = 10
                MilkProtein_MIN = 0
                MilkProtein_MAX = 10
                MilkLactose_MIN = 0
                MilkLactose_MAX = 10
                MeanSBW_MIN = 200
                MeanSBW_MAX = 1500
                MeanFBW_MIN = 208
                MeanFBW_MAX = 1563
                MatureSBW_MIN = 200
                MatureSBW_MAX = 1500
                MatureFBW_MIN = 208
                MatureFBW_MAX = 1563
                PeriodInSBW_MIN = 200
                PeriodInSBW_MAX = 1500
                PeriodOutSBW_MIN = 200
                PeriodOutSBW_MAX = 1500
                PeriodInFBW_MIN = 208
                PeriodInFBW_MAX = 1563
                PeriodOutFBW_MIN = 208
                PeriodOutFBW_MAX = 1563
                FinalSBW_MIN = 200
                FinalSBW_MAX = 1500
                FinalFBW_MIN = 208
                FinalFBW_MAX = 1563
                DaysInPeriod_MIN = 1
                DaysInPeriod_MAX = 1000
                FinalBodyFat_MIN = 10.0
                FinalBodyFat_MAX = 50
            ' The sheep and goat branches assign no CalvingInterval, AOFC, MilkLactose, SBW,
            ' period, final weight, DaysInPeriod or FinalBodyFat bounds, so those fields keep
            ' earlier values. Instead they set ADG and HairDepth, which no cattle branch assigns.
            Case "Lactating Sheep"
                Age_MIN = 12
                Age_MAX = 240
                DaysPreg_MIN = 0
                ' The pregnancy day limit of 147 applies to all three sheep branches, while the
                ' goat branches use 150.
                DaysPreg_MAX = 147
                DaysSinceCalving_MIN = 0
                DaysSinceCalving_MAX = 730
                CBW_MIN = 0
                CBW_MAX = 20
                MilkProduction_MIN = 0
                MilkProduction_MAX = 10
                MilkFat_MIN = 0
                MilkFat_MAX = 10
                MilkProtein_MIN = 0
                MilkProtein_MAX = 10
                MeanFBW_MIN = 25
                MeanFBW_MAX = 200
                MatureFBW_MIN = 25
                MatureFBW_MAX = 200
                ADG_MIN = 0
                ADG_MAX = 2
                HairDepth_MIN = 0
                HairDepth_MAX = 500
            ' Dry Sheep raises Age_MIN from 12 to 18 compared with Lactating Sheep, but keeps
            ' MilkProduction at 0..10, unlike Dry Cow and Dry Goat, which set it to 0..0.
            Case "Dry Sheep"
                Age_MIN = 18
                Age_MAX = 240
                DaysPreg_MIN = 0
                DaysPreg_MAX = 147
                DaysSinceCalving_MIN = 0
                DaysSinceCalving_MAX = 730
                CBW_MIN = 0
                CBW_MAX = 20
                MilkProduction_MIN = 0
                MilkProduction_MAX = 10
                MilkFat_MIN = 0
                MilkFat_MAX = 10
                MilkProtein_MIN = 0
                MilkProtein_MAX = 10
                MeanFBW_MIN = 25
                MeanFBW_MAX = 200
                MatureFBW_MIN = 25
                MatureFBW_MAX = 200
                ADG_MIN = 0
                ADG_MAX = 2
                HairDepth_MIN = 0
                HairDepth_MAX = 500
            ' Growing Sheep lowers Age_MIN to 0, fixes all three milk pairs at 0..0 and lowers
            ' MeanFBW_MIN to 1, while MatureFBW_MIN stays at 25, so the mean range starts below
            ' the mature range.
            Case "Growing Sheep"
                Age_MIN = 0
                Age_MAX = 240
                DaysPreg_MIN = 0
                DaysPreg_MAX = 147
                DaysSinceCalving_MIN = 0
                DaysSinceCalving_MAX = 730
                CBW_MIN = 0
                CBW_MAX = 20
                MilkProduction_MIN = 0
                MilkProduction_MAX = 0
                MilkFat_MIN = 0
                MilkFat_MAX = 0
                MilkProtein_MIN = 0
                MilkProtein_MAX = 0
                MeanFBW_MIN = 1
                MeanFBW_MAX = 200
                MatureFBW_MIN = 25
                MatureFBW_MAX = 200
                ADG_MIN = 0
                ADG_MAX = 2
                HairDepth_MIN = 0
                HairDepth_MAX = 500
            ' Lactating Goat is the only branch with MilkProduction_MIN above zero, so a
            ' production of 0 falls outside its range. It also narrows fat to 0..5 and protein to
            ' 0..4.
            Case "Lactating Goat"
                Age_MIN = 12
                Age_MAX = 240
                DaysPreg_MIN = 0
                DaysPreg_MAX = 150
                DaysSinceCalving_MIN = 0
                DaysSinceCalving_MAX = 730
                CBW_MIN = 0
                CBW_MAX = 20
                MilkProduction_MIN = 1
                MilkProduction_MAX = 10
                MilkFat_MIN = 0
                MilkFat_MAX = 5
                MilkProtein_MIN = 0
                MilkProtein_MAX = 4
                MeanFBW_MIN = 25
                MeanFBW_MAX = 200
                MatureFBW_MIN = 25
                MatureFBW_MAX = 200
                ADG_MIN = 0
                ADG_MAX = 2
                HairDepth_MIN = 0
                HairDepth_MAX = 500
            ' Dry Goat matches Lactating Goat except that milk production is fixed at 0..0.
            Case "Dry Goat"
                Age_MIN = 12
                Age_MAX = 240
                DaysPreg_MIN = 0
                DaysPreg_MAX = 150
                DaysSinceCalving_MIN = 0
                DaysSinceCalving_MAX = 730
                CBW_MIN = 0
                CBW_MAX = 20
                MilkProduction_MIN = 0
                MilkProduction_MAX = 0
                MilkFat_MIN = 0
                MilkFat_MAX = 5
                MilkProtein_MIN = 0
                MilkProtein_MAX = 4
                MeanFBW_MIN = 25
                MeanFBW_MAX = 200
                MatureFBW_MIN = 25
                MatureFBW_MAX = 200
                ADG_MIN = 0
                ADG_MAX = 2
                HairDepth_MIN = 0
                HairDepth_MAX = 500
            ' Growing Goat follows Growing Sheep: milk pairs are 0..0 and MeanFBW_MIN is 1 against
            ' a MatureFBW_MIN of 25. It starts Age at 1 rather than 0 and uses the goat pregnancy
            ' limit of 150.
            Case "Growing Goat"
                Age_MIN = 1
                Age_MAX = 240
                DaysPreg_MIN = 0
                DaysPreg_MAX = 150
                DaysSinceCalving_MIN = 0
                DaysSinceCalving_MAX = 730
                CBW_MIN = 0
                CBW_MAX = 20
                MilkProduction_MIN = 0
                MilkProduction_MAX = 0
                MilkFat_MIN = 0
                MilkFat_MAX = 0
                MilkProtein_MIN = 0
                MilkProtein_MAX = 0
                MeanFBW_MIN = 1
                MeanFBW_MAX = 200
                MatureFBW_MIN = 25
                MatureFBW_MAX = 200
                ADG_MIN = 0
                ADG_MAX = 2
                HairDepth_MIN = 0
                HairDepth_MAX = 500
        End Select
    End Sub

End Class

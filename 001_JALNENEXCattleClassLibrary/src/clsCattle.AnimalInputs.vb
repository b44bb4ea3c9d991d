Imports JALNENEX.CNCP
Imports JALNENEX.SRM2007
Imports JALNENEX.CNCPS
Imports JALNENEX.NASEM2016

Partial Public Class clsCattle

#Region " Various information about the animal. "

#Region " Asides from cattle there are sheep and goats using this runs the CattleGoatRationOptimizer or CattleSheepRationOptimizer forms depending on what's chosen here. These three are called ""Species"". "

    '.................
    ' Location something about the animal that will help identify it to the end user.
    '.................
    Public Property Name() As String
        Get
            Return _Name
        End Get
        Set(ByVal Value As String)
            ' Nothing compares equal to "" in Visual Basic, so a missing name is rejected the
            ' same way as an empty one. ErrorMsg is set to the exception text before the
            ' throw.
            If Value = "" Then
                ErrorMsg = "Cattle object requires a name."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _Name = Value
        End Set
    End Property


    Public Property Location() As String
        Get
            Return _Location
        End Get
        Set(ByVal Value As String)
            ' Empty and Nothing are both rejected, and the old location is kept.
            If Value = "" Then
                ErrorMsg = "No value given for the Location variable."
                Throw New System.ApplicationException(ErrorMsg)
            End If
            _Location = Value
        End Set
    End Property


    Public ReadOnly Property RecipeName() As String
        Get
            ' When no recipe is attached the result is an empty string, so callers can show it
            ' without a null check.
            If Not IsNothing(_Ration.Recipe) Then
                RecipeName = _Ration.Recipe.Name
            Else
                RecipeName = ""
            End If
        End Get
    End Property

    Public ReadOnly Property TotalDMFed() As Single
        Get
            If Not IsNothing(_Ration) Then
                ' A zero or negative total, or a missing ration, reads as 0, so callers never
                ' see a negative amount fed.
                If _Ration.TotalDMFed > 0 Then
                    Return _Ration.TotalDMFed
                Else
                    Return 0
                End If
            Else
                Return 0
            End If
        End Get
    End Property


    Public Property SolutionLevel() As String
        Get
            Return _SolutionLevel
        End Get
        Set(ByVal Value As String)

            ' Any text containing "One" or "1" becomes "Level 1"; everything else becomes
            ' "Level 2", including empty text, Nothing and "Level 2". Only those two strings
            ' are ever stored.
            If InStr(Value, "One") > 0 Or InStr(Value, "1") > 0 Then
                _SolutionLevel = "Level 1"
            Else
                _SolutionLevel = "Level 2"
            End If
        End Set
    End Property

    Public Property LocationType() As String
        Get
            Return _LocationType
        End Get
        Set(ByVal Value As String)
            _LocationType = Value
        End Set
    End Property

    Public Property FarmType() As String
        Get
            Return _FarmType
        End Get
        Set(ByVal Value As String)
            _FarmType = Value
        End Set
    End Property


    Public Property NumAnimals() As Integer
        Get
            Return _NumAnimals
        End Get
        Set(ByVal Value As Integer)
            _NumAnimals = Value
        End Set
    End Property

    Public Property DaysInCycle() As Integer
        Get
            Return _DaysInCycle
        End Get
        Set(ByVal Value As Integer)
            _DaysInCycle = Value
        End Set
    End Property


    '.................
    ' Animal Description
    ' The Animal type is used in the computation of DMI, MP requirements, etc. Note that the animal need not have any particular value set or CattleR will compute with default values for everything.
    '.................
    Public Property AnimalType() As String
        Get
            Return _AnimalType
        End Get
        Set(ByVal Value As String)

            ' Only these twelve exact strings are accepted. Any type added here must also be
            ' added to Species, or Species returns Nothing for it.
            Select Case Value
                Case "Lactating Dairy Cow", "Lactating Beef Cow", "Replacement Heifer", "Dry Cow", "Dual Purpose", "Growing/Finishing", "Lactating Sheep", "Dry Sheep", "Growing Sheep", "Lactating Goat", "Dry Goat", "Growing Goat"
                    ' The type is stored before the limits are set and the values forced into
                    ' them, so both calls work from the new type. On a rejected value the
                    ' previous type is kept and neither call runs.
                    _AnimalType = Value
                    Set_Min_Max_Values(_AnimalType)
                    Force_To_Acceptable_Values(_AnimalType)
                Case Else
                    ErrorMsg = "Invalid Animal Type"
                    Throw (New System.ApplicationException(ErrorMsg))
            End Select
        End Set
    End Property

    Public ReadOnly Property Species() As Object
        Get
            Dim Temp_Species As Object
            ' Temp_Species stays Nothing when AnimalType has not been set, so callers get
            ' Nothing rather than a species string.
            Select Case AnimalType
                Case "Lactating Dairy Cow", "Lactating Beef Cow", "Replacement Heifer", "Dry Cow", "Dual Purpose", "Growing/Finishing"
                    Temp_Species = "Cattle"
                Case "Lactating Sheep", "Dry Sheep", "Growing Sheep"
                    Temp_Species = "Sheep"
                Case "Lactating Goat", "Dry Goat", "Growing Goat"
                    Temp_Species = "Goat"
            End Select
            Return Temp_Species
        End Get
    End Property

    Public Property Meat_Breed() As Boolean
        Get
            Return _Meat_Breed
        End Get
        Set(ByVal Value As Boolean)
            _Meat_Breed = Value
        End Set
    End Property

    'The age will be selectable in years or months (with fractional values).  Age is used for estimating density code for meat at finishing.
    Public Property Age() As Single
        Get
            Return _Age
        End Get
        Set(ByVal Value As Single)
            _Age = Value
        End Set
    End Property

    ' If unknown 64 days of gestation are assumed, otherwise the maximum number of days of gestation is 283 for cattle, 140 for small ruminants..
    Public Property DaysPreg() As Integer
        Get
            Return _DaysPreg
        End Get
        Set(ByVal Value As Integer)
            _DaysPreg = Value
        End Set
    End Property

    'Days since calving
    Public Property DaysSinceCalving() As Integer
        Get
            Return _DaysSinceCalving
        End Get
        Set(ByVal Value As Integer)
            _DaysSinceCalving = Value
        End Set
    End Property

    Public Property CalvingInterval() As Single
        Get
            Return _CalvingInterval
        End Get
        Set(ByVal Value As Single)
            _CalvingInterval = Value
        End Set
    End Property

    Public Property CBW() As Single
        Get
            Return _CBW
        End Get
        Set(ByVal Value As Single)
            _CBW = Value
        End Set
    End Property

    'AOFC is the age of the animal's first calving (in months). 
    Public Property AOFC() As Single
        Get
            Return _AOFC
        End Get
        Set(ByVal Value As Single)
            _AOFC = Value
        End Set
    End Property


    '.................
    ' Current Milk Production and Desired Milk Production
    ' Milk production is in lb/day and milk composition is in percent (e.g. 65 for 65% of the milk is fat). Lactating animals produce milk at the MilkProduction rate at the 61st day of lactation and then travel along a persistency curve.
    '.................

    '   MilkProduction - Daily milk production used for lactating "Animal Type" of cow, ewe or doe.
    '	MilkFat - The fat content of the milk in % (3.5 for 3.5%). 
    '	MilkProtein - The protein content of the milk.
    '	MilkLactose - The lactose content of the milk.
    '   RelativeMilkProd - The milk production of this animal as a percentile of the herd. These variables are used in parts of the code where the herd production is known and the herd percentile is used to estimate distribution of milk production in terms of month of lactation. This occurs in the Herd Lactation Parameters converter. The value should be between 0 and 99 with 50 being the median. Since the distribution of milk production is skewed, the fortieth percentile value is actually more than the 60th, the 30th is quite a bit more than the 70th, etc. If the value is larger than 99 then the value 99 is used for computations. The same goes for values less than 0. In this case, 0 is used.
    '   Desired milk production should always represent the average milk production over a full lactation. 
    'If not provided MilkFat is assumed to be 3.5, MilkProtein to be 3.2 and MilkLactose to be 4.7 as the contents of "average" milk. 
    '   IOFC_Calculation - Whether to calculate IOFC on the predicted milk production, or the actual milk production. 
    Public Property MilkProduction() As Single
        Get
            Return _MilkProduction
        End Get
        Set(ByVal Value As Single)
            _MilkProduction = Value
        End Set
    End Property

    Public Property MilkFat() As Single
        Get
            Return _MilkFat
        End Get
        Set(ByVal Value As Single)
            _MilkFat = Value
        End Set
    End Property

    Public Property MilkProtein() As Single
        Get
            Return _MilkProtein
        End Get
        Set(ByVal Value As Single)
            _MilkProtein = Value
        End Set
    End Property

    Public Property MilkLactose() As Single
        Get
            Return _MilkLactose
        End Get
        Set(ByVal Value As Single)
            _MilkLactose = Value
        End Set
    End Property

    Public Property IOFC_Calculation() As String
        Get
            Return _IOFC_Calculation
        End Get
        Set(ByVal Value As String)

            ' Only the exact text "Actual" selects actual milk. Anything else, including
            ' Nothing, is stored as "Predicted".
            If Value = "Actual" Then
                _IOFC_Calculation = "Actual"
            Else
                _IOFC_Calculation = "Predicted"
            End If
        End Set
    End Property

    Public Property Actual_MilkProduction() As Single
        Get
            Return _Actual_MilkProduction
        End Get
        Set(ByVal Value As Single)
            _Actual_MilkProduction = Value
        End Set
    End Property

    Public Property Actual_MilkFat() As Single
        Get
            Return _Actual_MilkFat
        End Get
        Set(ByVal Value As Single)
            _Actual_MilkFat = Value
        End Set
    End Property

    Public Property Actual_MilkProtein() As Single
        Get
            Return _Actual_MilkProtein
        End Get
        Set(ByVal Value As Single)
            _Actual_MilkProtein = Value
        End Set
    End Property

    Public Property Actual_MilkLactose() As Single
        Get
            Return _Actual_MilkLactose
        End Get
        Set(ByVal Value As Single)
            _Actual_MilkLactose = Value
        End Set
    End Property

    Public Property RelativeMilkProd() As Integer
        Get
            Return _RelativeMilkProd
        End Get
        Set(ByVal Value As Integer)
            _RelativeMilkProd = Value
        End Set
    End Property

    '.................
    ' Current Body Condition and Desired Body Condition
    ' Body Condition can be provided on a 1-9 scale or a 1-5 scale. CattleR stores the body condition on both scales, each one set from the other.
    '	Current Body Condition is at the time of interest (instantaneous). 
    '	Target Body Condition is the body condition to be reached in DaysToReachTargetBCS days.
    '.................
    Public Property BCS9() As Single
        Get
            Return _BCS9
        End Get
        Set(ByVal Value As Single)
            _BCS9 = Value
            ' The two scales map linearly: BCS5 = (BCS9 + 1) / 2. For example, 9-scale values
            ' of 1, 5 and 9 become 1, 3 and 5 on the 5-scale. Setting either property
            ' overwrites the other, so only the last one set counts.
            _BCS5 = (Value + 1) / 2
        End Set
    End Property

    Public Property BCS5() As Single
        Get
            Return _BCS5
        End Get
        Set(ByVal Value As Single)
            _BCS5 = Value
            ' This is the inverse of BCS9: BCS9 = 2 × BCS5 − 1, so 3 on the 5-scale is 5 on
            ' the 9-scale.
            _BCS9 = (Value * 2) - 1
        End Set
    End Property

    Public Property Target_BCS9() As Single
        Get
            Return _Target_BCS9
        End Get
        Set(ByVal Value As Single)
            _Target_BCS9 = Value
            ' The target scales are linked the same way as the current ones; a target of 7 on
            ' the 9-scale is stored as 4 on the 5-scale.
            _Target_BCS5 = (Value + 1) / 2
        End Set
    End Property

    Public Property Target_BCS5() As Single
        Get
            Return _Target_BCS5
        End Get
        Set(ByVal Value As Single)
            _Target_BCS5 = Value
            _Target_BCS9 = (Value * 2) - 1
        End Set
    End Property

    Public Property DaysToReachTargetBCS() As Integer
        Get
            Return _DaysToReachTargetBCS
        End Get
        Set(ByVal Value As Integer)
            _DaysToReachTargetBCS = Value
        End Set
    End Property

    '.................
    ' Breed Identification is about the animal's breed(s)	
    '.................
    Public Property BreedType() As String
        Get
            Return _BreedType
        End Get
        Set(ByVal Value As String)
            _BreedType = Value
        End Set
    End Property

    Public Property BreedingSystem() As String
        Get
            Return _BreedingSystem
        End Get
        Set(ByVal Value As String)
            _BreedingSystem = Value
            ' The fill-in below only happens when BreedingSystem is assigned. Breed_1 to
            ' Breed_3 must therefore be set before it, or blanks stay blank. "-", "" and
            ' Nothing all count as blank.
            Select Case Value
                ' A straightbred animal keeps whatever Breed_2 and Breed_3 already hold; they
                ' are not cleared.
                Case Is = "Straightbred"
                    'Choose not to set the Breeds beyond Breed_1 since the animal is straight bred.
                Case Is = "2-Way Cross"
                    'Choose to set Breed_2 to Breed_1 if Breed_2 is blanked out.
                    If _Breed_2 = "-" Or _Breed_2 = "" Then
                        _Breed_2 = _Breed_1
                    End If
                ' Breed_2 is filled before Breed_3, so a cross given only Breed_1 ends up with
                ' all three equal to it. For example, "A", "-", "" becomes "A", "A", "A".
                Case Is = "3-Way Cross"
                    'Set Breed_2 to Breed_1 if Breed_2 is blanked out.
                    If _Breed_2 = "-" Or _Breed_2 = "" Then
                        _Breed_2 = _Breed_1
                    End If
                    'Set Breed_3 to Breed_2 if Breed_3 is blanked out.
                    If _Breed_3 = "-" Or _Breed_3 = "" Then
                        _Breed_3 = _Breed_2
                    End If
                Case Else
                    'Do not change anything.
            End Select
        End Set
    End Property

    Public Property Breed_1() As String
        Get
            Return _Breed_1
        End Get
        Set(ByVal Value As String)
            _Breed_1 = Value
        End Set
    End Property

    Public Property Breed_2() As String
        Get
            Return _Breed_2
        End Get
        Set(ByVal Value As String)
            _Breed_2 = Value
        End Set
    End Property

    Public Property Breed_3() As String
        Get
            Return _Breed_3
        End Get
        Set(ByVal Value As String)
            _Breed_3 = Value
        End Set
    End Property


    '.................
    ' Additive of the Animal
    ' Indicates whether or not any "additives" will be used. Available additives are found in CattleData and CNCPS_Library.CNCPS_Animal_Data 
    '.................
    Public Property Additive() As String
        Get
            Return _Additive
        End Get
        Set(ByVal Value As String)
            _Additive = Value
        End Set
    End Property

#End Region

#Region " Environmental Information - note that for most of this we would ideally track it over the past week or even month. "

    '.................
    ' HairDepth - The depth of the hair coat of the animal. "Summer" in the case of dairy animals means that the hair is sparse. "Winter" in the case of dairy animals means that the hair is not very sparse. "Long" or "Permanent" in the case of beef cattle, sheep, and goat means that the animals have long hair on the loins, sides and ears. "Winter" in the case of beef cattle, sheep, and goat means that the animals have reasonably deep hair that is not too long. "Summer" in the cases mentioned above means that the animals are short haired.
    '.................
    Public Property HairDepth() As Single
        Get
            Return _HairDepth
        End Get
        Set(ByVal Value As Single)
            _HairDepth = Value
        End Set
    End Property

    '.................
    ' CoatCondition relates to the effectiveness of the hair coat in buffering weather conditions. 
    '   As coat condition becomes progressively worse it has less effectiveness as insulation. 
    '.................
    Public Property CoatCondition() As String
        Get
            Return _CoatCondition
        End Get
        Set(ByVal Value As String)
            _CoatCondition = Value
        End Set
    End Property

    '.................
    ' Panting indicates whether or not the animal has been panting in the past 24 hours. 
    '.................
    Public Property Panting() As String
        Get
            Return _Panting
        End Get
        Set(ByVal Value As String)
            _Panting = Value
        End Set
    End Property

    '.................
    ' Temp Prev_Temp 	Approximate temperature (in Celcius) recently experienced by the animal. 
    '.................
    Public Property Temp() As Single
        Get
            Return _Temp
        End Get
        Set(ByVal Value As Single)
            _Temp = Value
        End Set
    End Property

    Public Property Prev_Temp() As Single
        Get
            Return _Prev_Temp
        End Get
        Set(ByVal Value As Single)
            _Prev_Temp = Value
        End Set
    End Property


    '.................
    ' Humidity (in %) recently experienced by the animal. 
    '.................
    Public Property RH() As Single
        Get
            Return _RH
        End Get
        Set(ByVal Value As Single)
            _RH = Value
        End Set
    End Property

    Public Property Prev_RH() As Single
        Get
            Return _Prev_RH
        End Get
        Set(ByVal Value As Single)
            _Prev_RH = Value
        End Set
    End Property

    '.................
    ' Wind speed (in miles/hr) recently experienced by the animal. 
    '.................
    Public Property Wind() As Single
        Get
            Return _Wind
        End Get
        Set(ByVal Value As Single)
            _Wind = Value
        End Set
    End Property

    Public Property Prev_Wind() As Single
        Get
            Return _Prev_Wind
        End Get
        Set(ByVal Value As Single)
            _Prev_Wind = Value
        End Set
    End Property

    '.................
    ' Hrs Sun Prev_HrsSun  	Number of hours per day (24, or fewer) with sunlight that was experienced by the animal. 
    ' Because this tends to affect the animal's activity for a period of time (rather than just during daylight hours), it is envisioned that an average number of daylight hours per day would be used rather than simply counting the number of daylight hours.
    '.................
    Public Property HrsInSun() As Single
        Get
            Return _HrsInSun
        End Get
        Set(ByVal Value As Single)
            _HrsInSun = Value
        End Set
    End Property

    Public Property Prev_HrsInSun() As Single
        Get
            Return _Prev_HrsInSun
        End Get
        Set(ByVal Value As Single)
            _Prev_HrsInSun = Value
        End Set
    End Property

    '.................
    ' Storm Exposure data was in the spreadsheet but not actually used in the postable code. It is now used in CattleR. 
    '   StormExposure - A dummy variable (0,1 in CattleR, True, False in VB and Postable) indicating whether the animal has been exposed to a recent cold or precipitative storm. 
    '.................
    Public Property StormExposure() As Boolean
        Get
            Return _StormExposure
        End Get
        Set(ByVal Value As Boolean)
            _StormExposure = Value
        End Set
    End Property

    '.................
    ' Min Nite Temp 	Minimum temperature (in Celcius) usually experienced by the animal at night. This variable is used in the computation of maintenance energy requirements.
    '   MinNightTemp - The anticipated minimum temperature for the next night.
    '.................
    Public Property MinNightTemp() As Single
        Get
            Return _MinNightTemp
        End Get
        Set(ByVal Value As Single)
            _MinNightTemp = Value
        End Set
    End Property

    '.................
    ' Terrain
    '  Some variables relating to terrain when animals are on pasture. These are relatively difficult to estimate and mostly represent averages over large areas, so the experience of a group of animals may vary considerably from what is estimated.
    '.................

    '   HrsStanding - Number of hours standing rather than lying down (24 hours per day gives an absolute maximum, fewer than 22 is recommended).
    Public Property HrsStanding() As Single
        Get
            Return _HrsStanding
        End Get
        Set(ByVal Value As Single)
            _HrsStanding = Value
        End Set
    End Property

    '   NumPositionChanges - Average number of times per day that animals stand up or lie down.
    Public Property NumPositionChanges() As Integer
        Get
            Return _NumPositionChanges
        End Get
        Set(ByVal Value As Integer)
            _NumPositionChanges = Value
        End Set
    End Property

    '   FlatDistance - The average distance covered per day when on flat or gently rolling terrain (excluding shade, water, feed or minerals)
    Public Property FlatDistance() As Single
        Get
            Return _FlatDistance
        End Get
        Set(ByVal Value As Single)
            _FlatDistance = Value
        End Set
    End Property


    '   SlopedDistance - The average distance covered when on steeper terrain.
    Public Property SlopedDistance() As Single
        Get
            Return _SlopedDistance
        End Get
        Set(ByVal Value As Single)
            _SlopedDistance = Value
        End Set
    End Property

    '   MudDepth - Average depth of mud that cattle must navigate in their day to day activities. 
    Public Property MudDepth() As Single
        Get
            Return _MudDepth
        End Get
        Set(ByVal Value As Single)
            _MudDepth = Value
        End Set
    End Property


    '.................
    ' Precipitation
    '  Some variables relating to Precipitation when animals are on pasture. These are relatively difficult to estimate and mostly represent averages over large areas, so the experience of a group of animals may vary considerably from what is estimated.
    '.................

    '   Rainfall - Average rainfall in millimeters per day. 
    Public Property Rainfall() As Integer
        Get
            Return _Rainfall
        End Get
        Set(ByVal Value As Integer)
            _Rainfall = Value
        End Set
    End Property

    'Clean Wool - Refers to whether the animal has been dragging wool through a lot of mud and water. This refers to the wool being dampened and additional maintenance required to recover after the fact. 
    Public Property CleanWool() As Integer
        Get
            Return _CleanWool
        End Get
        Set(ByVal Value As Integer)
            _CleanWool = Value
        End Set
    End Property

#End Region

#Region " Production Parameters "

    Public Property Scale_Weight() As Boolean
        Get
            Return _Scale_Weight
        End Get
        Set(ByVal Value As Boolean)
            _Scale_Weight = Value
        End Set
    End Property

    'The way gain is computed in CattleR depends on the estimated DMI and maintenance requirements and the desired ADG or SWG. If the SREQ (Size REQuirement) (Equal to the Net Maintenance requirement + Net growth requirement + Net pregnancy requirement divided by Desired net energy of the feed) is larger than the DMI then the animal gains at the rate desired, otherwise the animals gains only as many pounds as can be supported by the feed. 
    ' For heifers the user selectable option is to have them grow at the rate required to attain mature weight during the desired pregnancy or at a rate desired by the user (based on ADG or SWG). For the "heifers" the default choice is to gain at the rate required. For all other animal types the options are ADG or SWG.
    ' If the animal being modelled is a growing animal the animal's SWG (or Starting Weight which then gives ADG) has been chosen then the animal will gain at a constant ave. daily gain based on the initial starting weight of the animal and the ending weight ( determined from the SWG ). If the animal being modelled is a growing animal the and gaining based on ADG is selected then the animal will gain at a constant ave. daily gain based on the initial starting weight of the animal and the ADG chosen by the user. No matter which option is chosen for growing animal each time the ration formulation software is executed the ration formulator will determine what the gain for the animal would need to be for the ration formulator to formulate the diets correctly at the user provided DMI and SW or FW's the ration formulator will also determine the necessary DMI for the given gain and will change the feedin period length to reflect the actual gain that was solved for.

    '   HowToComputeGain - Either "ADG" or "SWG" - Defines how CattleR should run when the gain is greater than desired. In either case, if the animal length of time would allow it, the animal will gain at the desired gain. If the animal.length of time does not allow it then it will gain to maturity or to the maximum length of time that is allowed for a period, whichever comes first.
    Public Property HowToComputeGain() As String
        Get
            Return _HowToComputeGain
        End Get
        Set(ByVal Value As String)
            ' "SWG" is tested before "ADG", so a string containing both takes the SWG branch.
            ' The result depends on _AnimalType at the moment of assignment, so AnimalType
            ' should be set before this property. A Growing/Finishing animal never gets "Use
            ' Target SWG".
            If InStr(Value, "SWG") > 0 Then 'Changed to InStr from _HowToComputeGain.IndexOf to enable nullness to be sent
                If _AnimalType <> "Growing/Finishing" Then
                    _HowToComputeGain = "Use Target SWG"
                Else
                    _HowToComputeGain = "Use Inputted ADG"
                End If
            ElseIf InStr(Value, "ADG") > 0 Then 'Changed to InStr from _HowToComputeGain.IndexOf to enable nullness to be sent
                _HowToComputeGain = "Use Inputted ADG"
            Else
                ' This branch catches empty, Nothing and unmatched text, because InStr returns
                ' 0 for all of them. Heifers and growing animals default to period in/out
                ' weights, and every other type defaults to ADG.
                Select Case _AnimalType
                    Case "Replacement Heifer", "Growing/Finishing"
                        _HowToComputeGain = "Use Period In/Out"
                    Case Else
                        _HowToComputeGain = "Use Inputted ADG"
                End Select
            End If
        End Set
    End Property

    '   Desired Gain - The level of weight gain for animals that are desired. This is either expressed in SWG - Starting Weight Gain, or ADG - Average Daily Gain. The property HowToComputeGain determines just how CattleR will treat the value during computations. 
    '   Mature and final body Weights
    '   In order to determine requirements it is important to establish what the animal's body weight is at maturity and what the animal's body weight is, now or at the end of a predicted period. It is also important that the animal's weight can be characterized as fleshed body weight (FBW) and shrunk body weight (SBW). Shrunk Body Weight is taken as 96% of Fleshed Body Weight. 
    '	MeanSBW, MeanFBW - The average shrunk or fleshed BW over the next several days. This value is used in the requirements calculations. MeanFBW is available for editing purposes but is never used in the calculations. Only MeanSBW is used in calculation and it is either provided directly, either by virtue of knowing the long term SBW or by providing MeanFBW, or it is predicted based on MatureSBW.
    '	MatureSBW, MatureFBW - When we know the body weight of an animal we can use standard Gompertz equations to compute the weight at maturity of the animal based on it knowing its numerical age (which is known) and producer define mature weight (if the producer provided data is accurate then this would be the value used by this program). If the producer did not input this value then the value is computed by predictions based on the animal's genetic merit, under nutrition and illness. MatureFBW is available for editing purposes but is never used in the calculations. Only MatureSBW is used in calculation and it is either provided directly, either by virtue of knowing the real or estimated mature FBW, or it is predicted by other means (relative lack of genetics or previous undernutrition or illness).
    Public Property MeanSBW() As Single
        Get
            Return _MeanSBW
        End Get
        Set(ByVal Value As Single)
            _MeanSBW = Value
            ' Shrunk weight is 96% of fleshed weight, so a MeanSBW of 960 gives a MeanFBW of
            ' 1000. Setting either member of the pair overwrites the other.
            _MeanFBW = (Value / 0.96)

        End Set
    End Property

    Public Property MeanFBW() As Single
        Get
            Return _MeanFBW
        End Get
        Set(ByVal Value As Single)
            _MeanFBW = Value
            ' This is the reverse of MeanSBW: a fleshed weight of 1000 gives a shrunk weight
            ' of 960.
            _MeanSBW = 0.96 * Value
        End Set
    End Property


    Public Property MatureSBW() As Single
        Get
            Return _MatureSBW
        End Get
        Set(ByVal Value As Single)
            _MatureSBW = Value
            ' The same 0.96 link as the mean weights: a MatureSBW of 1152 gives a MatureFBW of
            ' 1200.
            _MatureFBW = (Value / 0.96)
        End Set
    End Property

    Public Property MatureFBW() As Single
        Get
            Return _MatureFBW
        End Get
        Set(ByVal Value As Single)
            _MatureFBW = Value
            _MatureSBW = 0.96 * Value
        End Set
    End Property

    '   PeriodDate_End, PeriodDate_Start - The start and the end dates for any period of interest.
    '   InSBW, OutSBW, InFBW, OutFBW - the initial and ending weight for the period. Availability of fleshed and shrunk body weights are the same as for the "Mature BW" variables.
    '   MatureSBW (Mature Shrunk Body Weight) - This value is relatively difficult to determine accurately. MatureSBW can be given or it can be derived. The default is to leave it as an independent variable which must be provided. This allows the user to ignore its derivation when the cattle.are either at or very near to their maximum potential weight, or else the animals.maximum weight is not going to change significantly in the near future. In such a case the user might use the animal's actual weight as is done by the architects of the current feeding standard the NRC. On the other hand it can be derived from a derivation of what the scientists of 14 years ago decided was constant for all animals as provided in Lofgreen et al. (1975) and has been discussed by Lofgreen and Garrett (1968), NRC and could be provided by the user. By including the option for actually deriving the mature shrunk body weight of the animal we allow a highly experienced user to provide a value for the Mature weight while also allowing a less experienced user to use "best scientific standards" which would have originally employed the user provided value for Mature Body Weight. Regardless of whether the Mature Body Weight is derived or provided, in the future we should make recommendations as to which variables will help predict values better and should provide different levels of accuracy between reasonable outcomes provided by the data and outcomes approaching extreme value (universal values for Scale factor and Fraction Mature weight). 
    Public Property PeriodDate_Start() As Date
        Get
            Return _PeriodDate_Start
        End Get
        Set(ByVal Value As Date)
            _PeriodDate_Start = Value
        End Set
    End Property

    Public Property PeriodDate_End() As Date
        Get
            Return _PeriodDate_End
        End Get
        Set(ByVal Value As Date)
            _PeriodDate_End = Value
        End Set
    End Property

    Public Property PeriodInSBW() As Single
        Get
            Return _PeriodInSBW
        End Get
        Set(ByVal Value As Single)
            _PeriodInSBW = Value
            _PeriodInFBW = (Value / 0.96)
            ' A new start weight above the current end weight pulls the end weight up to
            ' match, through PeriodOutSBW, which also resets PeriodOutFBW. This has to run
            ' before the cap below, so that the cap only ever sees a gain of zero or more.
            If _PeriodOutSBW < _PeriodInSBW Then PeriodOutSBW = _PeriodInSBW
            ' The gain per day is capped at ADG_MAX once the floor above has run. DaysInPeriod
            ' never returns 0, so this division is always defined. For example, an in weight
            ' of 500 and an out weight of 700 over 100 days gives 2 per day. With ADG_MAX at
            ' 1.5, the out weight is cut to 500 + 1.5 × 100 = 650.
            If (PeriodOutSBW - PeriodInSBW) / DaysInPeriod > ADG_MAX Then
                PeriodOutSBW = ADG_MAX * DaysInPeriod + _PeriodInSBW
            End If
        End Set
    End Property

    'Can't allow the value to go below the starting weight 
    Public Property PeriodOutSBW() As Single
        Get
            Return _PeriodOutSBW
        End Get
        Set(ByVal Value As Single)
            ' An end weight below the start weight is replaced by the start weight rather than
            ' rejected. Both the shrunk and fleshed end weights are always written together.
            If Value < PeriodInSBW Then ' This used to be _PeriodInSBW but because _PeriodInSBW is different from PeriodInSBW you sometimes end up with a FBW that is the same as the starting value yet the SBW is converted
                'to SBW. This solves the problem (12/12/2019)
                _PeriodOutSBW = PeriodInSBW
                _PeriodOutFBW = _PeriodOutSBW / 0.96
            Else
                _PeriodOutSBW = Value
                _PeriodOutFBW = (Value / 0.96)
            End If
        End Set
    End Property

    Public Property PeriodInFBW() As Single
        Get
            Return _PeriodInFBW
        End Get
        Set(ByVal Value As Single)
            _PeriodInFBW = Value
            _PeriodInSBW = (0.96 * Value)
            ' This is the same floor as PeriodInSBW uses, applied on the fleshed scale.
            ' PeriodOutFBW updates the shrunk end weight as well.
            If _PeriodOutFBW < _PeriodInFBW Then PeriodOutFBW = _PeriodInFBW
            ' The cap works on the shrunk weights. The lines above have already derived them
            ' from the fleshed values, so both scales stay in step when PeriodOutSBW rewrites
            ' the end weight.
            If (PeriodOutSBW - PeriodInSBW) / DaysInPeriod > ADG_MAX Then
                PeriodOutSBW = ADG_MAX * DaysInPeriod + _PeriodInSBW
            End If
        End Set
    End Property

    Public Property PeriodOutFBW() As Single
        Get
            Return _PeriodOutFBW
        End Get
        Set(ByVal Value As Single)
            'Can't allow the value to go below the starting weight 
            If Value < PeriodInFBW Then ' This used to be _PeriodInFBW but because _PeriodInFBW is different from PeriodInFBW you sometimes end up with a FBW that is the same as the starting value yet the SBW is 
                'converted to FBW. This solves the problem (12/12/2019)
                _PeriodOutFBW = PeriodInFBW
                _PeriodOutSBW = 0.96 * _PeriodOutFBW
            Else
                _PeriodOutFBW = Value
                _PeriodOutSBW = (0.96 * Value)
            End If
        End Set
    End Property

    '	FinalSBW, FinalFBW - the final weight (at the end of the period). For this variable SBW and FBW are each derived from the other when they are set.
    Public Property FinalSBW() As Single
        Get
            Return _FinalSBW
        End Get
        Set(ByVal Value As Single)
            _FinalSBW = Value
            ' Final weights follow the same 0.96 rule, but unlike the period weights they have
            ' no floor or gain cap.
            _FinalFBW = Value / 0.96
        End Set
    End Property

    Public Property FinalFBW() As Single
        Get
            Return _FinalFBW
        End Get
        Set(ByVal Value As Single)
            _FinalFBW = Value
            _FinalSBW = 0.96 * Value
        End Set
    End Property

    '   DaysInPeriod - Days in the period (for which the requirements are being used). The gain during a period is determined by the ADG and the days in the period. A value of 0 is read as 1 day.
    Public Property DaysInPeriod() As Integer
        Get
            ' A stored 0 is read as 1 day and written back. After the first read the field
            ' holds 1, not 0, so this getter can change state. Negative values are returned
            ' unchanged.
            If _DaysInPeriod = 0 Then
                _DaysInPeriod = 1
            End If
            Return _DaysInPeriod
        End Get
        Set(ByVal Value As Integer)
            _DaysInPeriod = Value
        End Set
    End Property

    '   FinalBodyFat - The body fat of the animal at the end of the period.
    Public Property ADG() As Single
        Get
            Return _ADG
        End Get
        Set(ByVal Value As Single)
            _ADG = Value
        End Set
    End Property

    Public Property FinalBodyFat() As Single
        Get
            Return _FinalBodyFat
        End Get
        Set(ByVal Value As Single)
            _FinalBodyFat = Value
        End Set
    End Property

#End Region

#Region "Batch Sheet Variables"

    '.................
    ' Batch Sheet Variables
    '	WaterSource, Use_WaterSource
    '   WaterSource is a sample of the water source.
    '   Use_WaterSource means that the water source sample will be used. Otherwise not.
    '	Batch_Sheet_NumAnimals - Whether to include the num animals per pen on the batch sheet when creating the batch sheet. 
    '   ForageRound - The rounding of the Forage Batch (in pounds). If the rounding is set to 0 then the batches are rounded to the nearest pound. If the Forage Round is set to 10, then the forage batches are rounded to the nearest ten pounds. Values range from 0 to 100.
    '   ConcRound - The rounding of the Concentrate Batch (in pounds). If the rounding is set to 0 then the batches are rounded to the nearest pound. If the Concentrate Round is set to 10, then the concentrate batches are rounded to the nearest ten pounds. Values range from 0 to 100.
    '   MinRound - This is in percent. If it is set to 0, no rounding will occur for minerals. Otherwise the specified percent will be used for rounding.
    '   ShowBatchesGrid - Whether to show the Batches on screen from the Batches Sheet. 
    '   ShowRunningTotals - Whether to show the running totals for the batches on screen (batches sheet). 
    '.................
    Public Property WaterSource() As clsWaterSource_Sample
        Get
            Return _WaterSource
        End Get
        Set(ByVal Value As clsWaterSource_Sample)
            If Not IsNothing(Value) Then
                ' A new clsWaterSource_Sample is built from Value, so the caller's reference
                ' is not the one stored. Nothing clears the sample.
                _WaterSource = New clsWaterSource_Sample(Value)
            Else
                _WaterSource = Nothing
            End If
        End Set
    End Property


    Public Property Use_WaterSource() As Boolean
        Get
            Return _Use_WaterSource
        End Get
        Set(ByVal Value As Boolean)
            _Use_WaterSource = Value
        End Set
    End Property


    Public Property BatchSheet_NumAnimals() As Boolean
        Get
            Return _BatchSheet_NumAnimals
        End Get
        Set(ByVal Value As Boolean)
            _BatchSheet_NumAnimals = Value
        End Set
    End Property


    '	ForageRound Variables - (How many pounds to round to in each batch) - eg. If set to 10 then the forage batch weights are rounded to the nearest 10.
    Public Property ForageRound() As Integer
        Get
            Return _ForageRound
        End Get
        Set(ByVal Value As Integer)
            ' Out-of-range values are clamped into 0 to 100 rather than rejected; for example,
            ' 150 is stored as 100 and −5 as 0.
            If Value < 0 Then Value = 0
            If Value > 100 Then Value = 100
            _ForageRound = Value
        End Set
    End Property

    '	ConcRound Variables - (How many pounds to round to in each batch) - eg. If set to 10 then the concentrate batch weights are rounded to the nearest 10.
    Public Property ConcRound() As Integer
        Get
            Return _ConcRound
        End Get
        Set(ByVal Value As Integer)
            ' This uses the same 0 to 100 clamp as ForageRound.
            If Value < 0 Then Value = 0
            If Value > 100 Then Value = 100
            _ConcRound = Value
        End Set
    End Property

    '   MinRound - This is in percent. If it is set to 0, no rounding will occur for minerals. Otherwise the specified percent will be used for rounding.
    Public Property MinRound() As Single
        Get
            Return _MinRound
        End Get
        Set(ByVal Value As Single)
            ' This is the same clamp, kept as a Single so fractional percentages survive.
            If Value < 0 Then Value = 0
            If Value > 100 Then Value = 100
            _MinRound = Value
        End Set
    End Property


    '   ShowBatchesGrid - Whether to show the Batches on screen from the Batches Sheet. 
    Public Property ShowBatchesGrid() As Boolean
        Get
            Return _ShowBatchesGrid
        End Get
        Set(ByVal Value As Boolean)
            _ShowBatchesGrid = Value
        End Set
    End Property


    '   ShowRunningTotals - Whether to show the running totals for the batches on screen (batches sheet). 
    Public Property ShowRunningTotals() As Boolean
        Get
            Return _ShowRunningTotals
        End Get
        Set(ByVal Value As Boolean)
            _ShowRunningTotals = Value
        End Set
    End Property

    '   BaseNumInGroup - Base number of animals in a group from which the step size can be divided to give a fractional number of animals (e.g. 18 1/4)
    '   StepSize - The size (in 1/BaseNumInGroup Increments (e.g. if group size is 20 and the step size is 18.25 then there would be 25 steps in the group; each step would represent 1/25 of 20 (or 0.8 animals)
    '   The fractional feeding values in percent of the group eating the feeding ration. 100 = 100% of the group fed the indicated ration, 0 = no animals use the feeding ration during the feeding period.
    '   TotalBatchSize - This is the desired weight (in pounds) for the total of the batches of ration ingredients. 
    '   BatchStepSize - (How many pounds each batch can be divided by to make the batches easier to manufacture) - If set to 50 then the Batch Total Size and Batch Remainder Size both must be multiples of 50.
    Public Property BaseNumInGroup() As Integer
        Get
            Return _BaseNumInGroup
        End Get
        Set(ByVal Value As Integer)
            ' Negative counts become 0. There is no upper bound.
            If Value < 0 Then Value = 0
            _BaseNumInGroup = Value
        End Set
    End Property

    Public Property StepSize() As Integer
        Get
            Return _StepSize
        End Get
        Set(ByVal Value As Integer)
            ' Negative step sizes become 0. There is no upper bound.
            If Value < 0 Then Value = 0
            _StepSize = Value
        End Set
    End Property

    Public Property FeedingFrac1() As Integer
        Get
            Return _FeedingFrac1
        End Get
        Set(ByVal Value As Integer)
            ' Each feeding fraction is clamped to 0 to 100 on its own; nothing checks the four
            ' together.
            If Value < 0 Then Value = 0
            If Value > 100 Then Value = 100
            _FeedingFrac1 = Value
        End Set
    End Property

    Public Property FeedingFrac2() As Integer
        Get
            Return _FeedingFrac2
        End Get
        Set(ByVal Value As Integer)
            If Value < 0 Then Value = 0
            If Value > 100 Then Value = 100
            _FeedingFrac2 = Value
        End Set
    End Property

    Public Property FeedingFrac3() As Integer
        Get
            Return _FeedingFrac3
        End Get
        Set(ByVal Value As Integer)
            If Value < 0 Then Value = 0
            If Value > 100 Then Value = 100
            _FeedingFrac3 = Value
        End Set
    End Property

    Public Property FeedingFrac4() As Integer
        Get
            Return _FeedingFrac4
        End Get
        Set(ByVal Value As Integer)
            If Value < 0 Then Value = 0
            If Value > 100 Then Value = 100
            _FeedingFrac4 = Value
        End Set
    End Property


    Public Property TotalBatchSize() As Integer
        Get
            Return _TotalBatchSize
        End Get
        Set(ByVal Value As Integer)
            ' Negative batch weights become 0. There is no upper bound.
            If Value < 0 Then Value = 0
            _TotalBatchSize = Value
        End Set
    End Property

    '   BatchStepSize - Batch Size is the multiple that the batch will easily be divided. If Batch Size is 50 then the weights indicated will be rounded to the nearest 50 pounds (or kilograms if the units are metric).
    Public Property BatchStepSize() As Integer
        Get
            Return _BatchStepSize
        End Get
        Set(ByVal Value As Integer)
            ' Negative multiples become 0. There is no upper bound.
            If Value < 0 Then Value = 0
            _BatchStepSize = Value
        End Set
    End Property


#End Region

#Region " CropData - Input Output Variables "

    '   Outputs
    Public Property RecipeOutputs() As Generic.List(Of RationOutput)
        Get
            Return _RecipeOutputs
        End Get
        Set(ByVal Value As Generic.List(Of RationOutput))

            ' The setter replaces the whole list with new entries carrying only the ten fields
            ' copied below. A field added to RationOutput has to be copied here and in the
            ' indexed setter, or it is dropped. Value must be a list; an empty list leaves an
            ' empty one.
            _RecipeOutputs = New Generic.List(Of RationOutput)
            Dim RecipeOutput As New RationOutput
            If Value.Count > 0 Then
                For x As Integer = 0 To Value.Count - 1 'Do not transfer projections to this copy
                    RecipeOutput = Nothing
                    With Value(x)
                        RecipeOutput.Output = .Output
                        RecipeOutput.SafeMinVal = .SafeMinVal
                        RecipeOutput.MinVal = .MinVal
                        RecipeOutput.MaxVal = .MaxVal
                        RecipeOutput.SafeMaxVal = .SafeMaxVal
                        RecipeOutput.InOpt = .InOpt
                        RecipeOutput.Visible = .Visible
                        RecipeOutput.MinColor = .MinColor
                        RecipeOutput.MaxColor = .MaxColor
                        RecipeOutput.Warning = .Warning
                    End With
                    Call _RecipeOutputs.Add(RecipeOutput)
                Next
            End If
        End Set
    End Property

    'Added on 8/11/2020 to serve as a Multilevel List
    Public Property RecipeOutputs(ByVal x As Integer) As RationOutput
        Get
            Return _RecipeOutputs(x)
        End Get
        Set(ByVal Value As RationOutput)
            Dim RecipeOutput As New RationOutput
            RecipeOutput.Output = Value.Output
            RecipeOutput.SafeMinVal = Value.SafeMinVal
            RecipeOutput.MinVal = Value.MinVal
            RecipeOutput.MaxVal = Value.MaxVal
            RecipeOutput.SafeMaxVal = Value.SafeMaxVal
            RecipeOutput.InOpt = Value.InOpt
            RecipeOutput.Visible = Value.Visible
            RecipeOutput.MinColor = Value.MinColor
            RecipeOutput.MaxColor = Value.MaxColor
            RecipeOutput.Warning = Value.Warning
            ' Inserting at x and then removing x + 1 replaces the entry at x and leaves Count
            ' unchanged. x has to be an existing index.
            _RecipeOutputs.Insert(x, RecipeOutput)
            _RecipeOutputs.RemoveAt(x + 1)
        End Set
    End Property

    Public ReadOnly Property RecipeOutputs(ByVal Output As String) As RationOutput
        Get
            Dim Temp As RationOutput
            ' The search is by exact Output text. The first match wins if there are
            ' duplicates, and the result is Nothing when nothing matches or the list is empty.
            If _RecipeOutputs.Count > 0 Then 'Otherwise nothing to return
                For x As Integer = 0 To _RecipeOutputs.Count - 1 'Find out which one has this as its Output
                    If _RecipeOutputs(x).Output = Output Then
                        Temp = _RecipeOutputs(x)
                        GoTo MultiReturn
                    End If
                Next
            Else
                Temp = Nothing
                GoTo MultiReturn
            End If
            Temp = Nothing
MultiReturn:
            Return Temp
        End Get
    End Property

    'Feed Constraints and Optimization Selections
    Public Property OptFCs() As Collections.Hashtable
        Get
            Return _OptFCs
        End Get
        Set(ByVal value As Collections.Hashtable)
            ' A new table is built, with a new OptimizerFeedConstraint for each key carrying
            ' the five fields below. Keys are kept exactly as given. The indexed accessor
            ' looks entries up by FeedID, so keys should equal each entry's FeedID.
            _OptFCs = New Collections.Hashtable
            Dim Temp As OptimizerFeedConstraint
            If value.Count > 0 Then
                For Each K As String In value.Keys
                    Dim OFC As New OptimizerFeedConstraint
                    Temp = value.Item(K)
                    OFC.FeedID = Temp.FeedID
                    OFC.Selected = Temp.Selected
                    OFC.Cost = Temp.Cost
                    OFC.MinVal = Temp.MinVal
                    OFC.MaxVal = Temp.MaxVal
                    Call _OptFCs.Add(K, OFC)
                Next
            End If
        End Set
    End Property

    ''' <summary>
    ''' Provides the Optimizer Feed Constraint information for a Feed identified by the FeedID.
    ''' </summary>
    Property OptFCs(ByVal FeedID As String) As OptimizerFeedConstraint
        Get
            ' Hashtable returns Nothing for a key it does not hold, so an unknown FeedID gives
            ' Nothing rather than an exception.
            Dim OFC As Object = _OptFCs.Item(FeedID)
            If OFC Is Nothing Then
                Return Nothing
            End If
            Return OFC
        End Get
        Set(ByVal value As OptimizerFeedConstraint)
            ' The key comes from value.FeedID, not from the FeedID argument. An existing entry
            ' for that feed is replaced, and value is stored as given, without the copy the
            ' whole-table setter makes.
            If _OptFCs.ContainsKey(value.FeedID) Then
                Call _OptFCs.Remove(value.FeedID)
                Call _OptFCs.Add(value.FeedID, value)
            Else
                Call _OptFCs.Add(value.FeedID, value)
            End If
        End Set
    End Property

    Public Property Pred_DMI_Growing_Animal_Bias_Adjustment() As Boolean
        Get
            Return _Pred_DMI_Growing_Animal_Bias_Adjustment
        End Get
        Set(ByVal Value As Boolean)
            _Pred_DMI_Growing_Animal_Bias_Adjustment = Value
            ' Every assignment reruns PredictedDryMatterIntake, even when the flag is
            ' unchanged, so the predicted intake always reflects the current flag.
            Call PredictedDryMatterIntake()
        End Set
    End Property

    Public Property FeedingSheetNotes() As String
        Get
            Return _FeedingSheetNotes
        End Get
        Set(ByVal Value As String)
            _FeedingSheetNotes = Value
        End Set
    End Property

#Region " CNCPS- Input Output Variables for MET and LYS. "

    Public Property MET_Desired_perMP() As Single
        Get
            Return _MET_Desired_perMP
        End Get
        Set(ByVal Value As Single)
            _MET_Desired_perMP = Value
        End Set
    End Property

    Public Property MET_Desired_g() As Single
        Get
            Return _MET_Desired_g
        End Get
        Set(ByVal Value As Single)
            _MET_Desired_g = Value
        End Set
    End Property

    Public Property MET_Desired_g_per_Mcal() As Single
        Get
            Return _MET_Desired_g_per_Mcal
        End Get
        Set(ByVal Value As Single)
            _MET_Desired_g_per_Mcal = Value
        End Set
    End Property

    Public Property LYS_Desired_perMP() As Single
        Get
            Return _LYS_Desired_perMP
        End Get
        Set(ByVal Value As Single)
            _LYS_Desired_perMP = Value
        End Set
    End Property

    Public Property LYS_Desired_g() As Single
        Get
            Return _LYS_Desired_g
        End Get
        Set(ByVal Value As Single)
            _LYS_Desired_g = Value
        End Set
    End Property

    Public Property LYS_Desired_g_per_Mcal() As Single
        Get
            Return _LYS_Desired_g_per_Mcal
        End Get
        Set(ByVal Value As Single)
            _LYS_Desired_g_per_Mcal = Value
        End Set
    End Property

    ' AA_Supp_Fd Feeds as a complete inclusion for Option1 and Option2
    Public Property AA_Supp_Fds() As Generic.List(Of clsAA_Supp_Fd)
        Get
            Return _AA_Supp_Fds
        End Get
        Set(ByVal Value As Generic.List(Of clsAA_Supp_Fd))

            ' The list is rebuilt from Name, Source, SourceID and Mill_ID only. Other state on
            ' the incoming feeds is not carried over, and an empty list leaves an empty one.
            _AA_Supp_Fds = New Generic.List(Of clsAA_Supp_Fd)
            If Value.Count > 0 Then
                For x As Integer = 0 To Value.Count - 1 'Do not transfer projections to this copy
                    With Value.Item(x)
                        Call _AA_Supp_Fds.Add(New clsAA_Supp_Fd(.Name, .Source, .SourceID, .Mill_ID))
                    End With
                Next
            End If
        End Set
    End Property

    Property AA_Supp_Fds(ByVal x As Integer) As clsAA_Supp_Fd
        Get
            Return _AA_Supp_Fds.Item(x)
        End Get
        Set(ByVal Value As clsAA_Supp_Fd)
            With Value
                Dim AA_Supp_Fd As New clsAA_Supp_Fd(.Name, .Source, .SourceID, .Mill_ID)
                ' Insert at x followed by RemoveAt(x + 1) replaces the entry at x with a new
                ' instance built from the four fields. x must be an existing index.
                _AA_Supp_Fds.Insert(x, AA_Supp_Fd)
                _AA_Supp_Fds.RemoveAt(x + 1)
            End With
        End Set
    End Property


#End Region

#End Region

#End Region

End Class

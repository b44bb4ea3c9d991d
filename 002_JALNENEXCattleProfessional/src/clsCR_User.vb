Imports JALNENEX.Cattle_Class_Library

''' <summary>
''' Copies the user's contact and report settings once, at construction. An existing instance does
''' not see later changes to My.Settings, so create a new one for each report that should reflect
''' current settings.
''' </summary>
Public Class clsCR_User
    ''' <summary>
    ''' Every property in this class is a public auto property with a setter, so report code can
    ''' overwrite any value after construction. Such a change stays on this instance and is never
    ''' written back to My.Settings.
    ''' </summary>
    Public Property User_Name As String
    Public Property Address As String
    Public Property Address_2 As String
    Public Property City As String
    Public Property State As String
    Public Property Zip As String
    Public Property Country As String
    Public Property Phone As String
    Public Property Fax As String
    Public Property E_Mail As String
    ''' <summary>
    ''' Company_Name, Company_Phone and Company_Fax are kept apart from the personal Phone and Fax,
    ''' so a report can show both a personal and a company contact block from one instance.
    ''' </summary>
    Public Property Company_Name As String
    Public Property Company_Phone As String
    Public Property Company_Fax As String
    Public Property ReportHeader As String
    Public Property ReportFooter As String
    Public Property Disclaimer As String
    ''' <summary>
    ''' Both flags start as False and get their values only from the constructor below. They only
    ''' mean something after New has run, and any later change has to be made through their setters.
    ''' </summary>
    Public Property Use_Disclaimer As Boolean
    Public Property Use_Signature As Boolean

    ''' <summary>
    ''' Takes no arguments and reads everything from My.Settings, so two instances made at different
    ''' times can differ if settings were saved between them. Each of the eighteen properties is
    ''' assigned exactly once.
    ''' </summary>
    Sub New()

        ' The address and personal contact fields come from settings with a User prefix, for
        ' example Address from UserAddress and E_Mail from UserEmail. When adding a field, find
        ' its setting by this pattern, not by the property name.
        User_Name = My.Settings.UserName
        Address = My.Settings.UserAddress
        Address_2 = My.Settings.UserAddress2
        City = My.Settings.UserCity
        State = My.Settings.UserState
        Zip = My.Settings.UserZip
        Country = My.Settings.UserCountry
        Phone = My.Settings.UserPhone
        Fax = My.Settings.UserFax
        E_Mail = My.Settings.UserEmail
        ' The company fields read settings named with a Company prefix and no User prefix, unlike
        ' the personal fields above.
        Company_Name = My.Settings.CompanyName
        Company_Phone = My.Settings.CompanyPhone
        Company_Fax = My.Settings.CompanyFax
        ' The header and footer text is copied as stored, with no trimming, default or
        ' substitution, so the report shows exactly what the settings hold.
        ReportHeader = My.Settings.ReportHeader
        ReportFooter = My.Settings.ReportFooter
        Disclaimer = My.Settings.Disclaimer
        ' Use_Disclaimer and Disclaimer are separate settings. The text is copied even when the
        ' flag is False.
        Use_Disclaimer = My.Settings.UseDisclaimer
        ' Filled from the Signature_New_Reports setting, which does not share this property's
        ' name.
        Use_Signature = My.Settings.Signature_New_Reports
    End Sub

End Class

''' <summary>
''' Labels are looked up each time a property is read, not fixed at construction. Setting Metric
''' afterwards switches every metric/imperial label at once. Currency_Units and Energy_Units ignore
''' Metric.
''' </summary>
Public Class clsCR_Unit_Labels
    ''' <summary>
    ''' This is the only field-like state in the class. Every label that depends on the measurement
    ''' system reads it at the moment the label is requested, so flipping it changes the next read
    ''' and no earlier one.
    ''' </summary>
    Public Property Metric As Boolean
    ''' <summary>
    ''' Every metric/imperial label below follows the same steps: test Metric, pick one of two
    ''' literal keys, pass that key to RM.GetString and return the result. Here True asks for "kg"
    ''' and False asks for "lbs".
    ''' </summary>
    Public ReadOnly Property Mass_Units As String
        Get
            If Metric Then
                Return RM.GetString("kg")
            Else
                Return RM.GetString("lbs")
            End If
        End Get
    End Property
    ''' <summary>
    ''' The imperial key is the singular "/lb", while Mass_Units uses the plural "lbs". Keys are
    ''' string literals, so a misspelt key still compiles and shows up only when the label is read.
    ''' </summary>
    Public ReadOnly Property per_Mass_Units As String
        Get
            If Metric Then
                Return RM.GetString("/kg")
            Else
                Return RM.GetString("/lb")
            End If
        End Get
    End Property
    ''' <summary>
    ''' Uses the plural "lbs/day" on the imperial side, matching Mass_Units rather than the singular
    ''' form in per_Mass_Units.
    ''' </summary>
    Public ReadOnly Property Mass_per_Day_Units As String
        Get
            If Metric Then
                Return RM.GetString("kg/day")
            Else
                Return RM.GetString("lbs/day")
            End If
        End Get
    End Property
    ''' <summary>
    ''' True gives the key "MT" and False gives "Ton". The key is chosen from Metric alone, whatever
    ''' unit a report's own figures use.
    ''' </summary>
    Public ReadOnly Property Ton_Units As String
        Get
            If Metric Then
                Return RM.GetString("MT")
            Else
                Return RM.GetString("Ton")
            End If
        End Get
    End Property
    ''' <summary>
    ''' This is the per-unit partner of Ton_Units. Its keys carry a leading slash, so the two
    ''' properties pass different literals even though they share the same branch logic.
    ''' </summary>
    Public ReadOnly Property per_Ton_Units As String
        Get
            If Metric Then
                Return RM.GetString("/MT")
            Else
                Return RM.GetString("/Ton")
            End If
        End Get
    End Property
    ''' <summary>
    ''' This is the only label in the class not passed through RM.GetString. The text returned is
    ''' the raw value of the CurrencyUnits setting, so instances built with True and with False
    ''' return the same string.
    ''' </summary>
    Public ReadOnly Property Currency_Units As String
        Get
            ' Read from settings on every access, so it follows the current setting. Metric has no
            ' effect on it.
            Return My.Settings.CurrencyUnits
        End Get
    End Property
    ''' <summary>
    ''' True gives "m" and False gives "ft". This property is separate from Length_Units below, so a
    ''' report must choose between them even though both follow the same Metric flag.
    ''' </summary>
    Public ReadOnly Property Distance_Units As String
        Get
            If Metric Then
                Return RM.GetString("m")
            Else
                Return RM.GetString("ft")
            End If
        End Get
    End Property
    ''' <summary>
    ''' True gives "cm" and False gives "in", chosen independently of Distance_Units. Changing one
    ''' pair of keys does not affect the other.
    ''' </summary>
    Public ReadOnly Property Length_Units As String
        Get
            If Metric Then
                Return RM.GetString("cm")
            Else
                Return RM.GetString("in")
            End If
        End Get
    End Property
    ''' <summary>
    ''' The keys contain a space and a period, "deg. C" and "deg. F", and are passed exactly as
    ''' written. Any change to spacing or punctuation changes the key that is looked up.
    ''' </summary>
    Public ReadOnly Property Temp_Units As String
        Get
            If Metric Then
                Return RM.GetString("deg. C")
            Else
                Return RM.GetString("deg. F")
            End If
        End Get
    End Property
    ''' <summary>
    ''' True gives "kph" and False gives "mph". Like the others, the choice is made on each read.
    ''' </summary>
    Public ReadOnly Property Wind_Speed_Units As String
        Get
            If Metric Then
                Return RM.GetString("kph")
            Else
                Return RM.GetString("mph")
            End If
        End Get
    End Property
    ''' <summary>
    ''' Because the setting is read again on every access, two reads of this label in the same
    ''' report can differ if EnergyUnits is changed between them.
    ''' </summary>
    Public ReadOnly Property Energy_Units As String
        Get
            ' Depends only on the EnergyUnits setting, never on Metric, so a metric report can
            ' still show Mcal. Any setting other than "Mcal", including an empty one, yields the
            ' MJ label.
            If My.Settings.EnergyUnits = "Mcal" Then
                Return RM.GetString("Mcal")
            Else
                Return RM.GetString("MJ")
            End If
        End Get
    End Property
    ''' <summary>
    ''' True gives "sq. m" and False gives "sq. ft". Like the temperature keys, these contain a
    ''' space and a period.
    ''' </summary>
    Public ReadOnly Property Area_Units As String
        Get
            If Metric Then
                Return RM.GetString("sq. m")
            Else
                Return RM.GetString("sq. ft")
            End If
        End Get
    End Property
    ''' <summary>
    ''' The metric key "ha." ends with a period, while the imperial key "acres" has none, so the two
    ''' branches do not follow one naming pattern.
    ''' </summary>
    Public ReadOnly Property Large_Area_Units As String
        Get
            If Metric Then
                Return RM.GetString("ha.")
            Else
                Return RM.GetString("acres")
            End If
        End Get
    End Property

    ''' <summary>
    ''' The parameter shadows the property, so Me. is needed here. Without it the line would assign
    ''' the parameter to itself and the property would stay False.
    ''' </summary>
    Public Sub New(Metric As Boolean)
        ' This is the class's only constructor, so every instance must be given a Metric value
        ' when it is created. There is no parameterless form that would fall back to False.
        Me.Metric = Metric
    End Sub

End Class

''' <summary>
''' Read-only snapshot of a clsCattle's inputs for a report. Values are copied once in the
''' constructor, so later changes to the source object do not show here. Weight, temperature, wind
''' and distance members are passed through a Display helper on each read. Counts, ratios, AOFC,
''' HairDepth, MudDepth and the rest are returned as stored.
''' </summary>
Public Class clsCR_Cattle_Inputs
    ''' <summary>
    ''' Each input follows the same pattern: a private backing field written only in the constructor
    ''' and a getter with no setter. Adding an input means adding a field, a property and one
    ''' assignment line in New.
    ''' </summary>
    Private _Name As String
    Public ReadOnly Property Name As String
        Get
            Return _Name
        End Get
    End Property

    Private _Location As String
    Public ReadOnly Property Location As String
        Get
            Return _Location
        End Get
    End Property

    Private _Recipe_Name As String
    Public ReadOnly Property Recipe_Name As String
        Get
            Return _Recipe_Name
        End Get
    End Property

    ''' <summary>
    ''' SolutionLevel, LocationType and FarmType are kept as strings copied from the source object.
    ''' Nothing here checks them against a fixed list of values.
    ''' </summary>
    Private _SolutionLevel As String
    Public ReadOnly Property SolutionLevel As String
        Get
            Return _SolutionLevel
        End Get
    End Property

    Private _LocationType As String
    Public ReadOnly Property LocationType As String
        Get
            Return _LocationType
        End Get
    End Property

    Private _FarmType As String
    Public ReadOnly Property FarmType As String
        Get
            Return _FarmType
        End Get
    End Property

    ''' <summary>
    ''' NumAnimals and DaysInCycle are integers returned unchanged. No scaling or display conversion
    ''' is applied to counts.
    ''' </summary>
    Private _NumAnimals As Integer
    Public ReadOnly Property NumAnimals As Integer
        Get
            Return _NumAnimals
        End Get
    End Property

    Private _DaysInCycle As Integer
    Public ReadOnly Property DaysInCycle As Integer
        Get
            Return _DaysInCycle
        End Get
    End Property

    Private _AnimalType As String
    Public ReadOnly Property AnimalType As String
        Get
            Return _AnimalType
        End Get
    End Property

    ''' <summary>
    ''' Age is a Single, while clsCR_Cattle_TWG exposes an Integer Age_Days. The two are copied
    ''' separately from clsCattle, and neither is derived from the other here.
    ''' </summary>
    Private _Age As Single
    Public ReadOnly Property Age As Single
        Get
            Return _Age
        End Get
    End Property

    ''' <summary>
    ''' DaysPreg, DaysSinceCalving and CalvingInterval are returned as stored. CalvingInterval is a
    ''' Single, while the two day counts are Integers.
    ''' </summary>
    Private _DaysPreg As Integer
    Public ReadOnly Property DaysPreg As Integer
        Get
            Return _DaysPreg
        End Get
    End Property

    Private _DaysSinceCalving As Integer
    Public ReadOnly Property DaysSinceCalving As Integer
        Get
            Return _DaysSinceCalving
        End Get
    End Property

    Private _CalvingInterval As Single
    Public ReadOnly Property CalvingInterval As Single
        Get
            Return _CalvingInterval
        End Get
    End Property

    ''' <summary>
    ''' Only the raw copy lives in _CBW. Any change to how weights are displayed goes through
    ''' DisplayWeight, not through this field or the constructor.
    ''' </summary>
    Private _CBW As Single
    Public ReadOnly Property CBW As Single
        Get
            ' The raw figure is kept and DisplayWeight is applied on every read. Callers only ever
            ' see the display form, and no member exposes the raw value.
            Return DisplayWeight(_CBW)
        End Get
    End Property

    ''' <summary>
    ''' AOFC is returned as stored, so its value is in whatever form clsCattle holds it, not passed
    ''' through a Display helper.
    ''' </summary>
    Private _AOFC As Single
    Public ReadOnly Property AOFC As Single
        Get
            Return _AOFC
        End Get
    End Property

    Private _MilkProduction As Single
    Public ReadOnly Property MilkProduction As Single
        Get
            Return DisplayWeight(_MilkProduction)
        End Get
    End Property

    ''' <summary>
    ''' MilkFat, MilkProtein and MilkLactose are returned as stored, with no Display helper, even
    ''' though MilkProduction above is passed through DisplayWeight.
    ''' </summary>
    Private _MilkFat As Single
    Public ReadOnly Property MilkFat As Single
        Get
            Return _MilkFat
        End Get
    End Property

    Private _MilkProtein As Single
    Public ReadOnly Property MilkProtein As Single
        Get
            Return _MilkProtein
        End Get
    End Property

    ''' <summary>
    ''' This property has no backing field and no line in the constructor, so it always follows
    ''' _MilkProtein. Changing how milk protein is copied also changes this value.
    ''' </summary>
    Public ReadOnly Property MilkCrudeProtein As Single
        Get
            ' Derived on every read from the stored milk protein rather than copied from C. For
            ' example, a stored 3.1 gives 3.1 / 0.93 ≈ 3.33, and a stored 0 gives 0. It does not
            ' pass through DisplayWeight, so it stays as stored while MilkProduction is converted.
            Return _MilkProtein / 0.93
        End Get
    End Property

    Private _MilkLactose As Single
    Public ReadOnly Property MilkLactose As Single
        Get
            Return _MilkLactose
        End Get
    End Property

    ''' <summary>
    ''' RelativeMilkProd is an Integer copied and returned unchanged.
    ''' </summary>
    Private _RelativeMilkProd As Integer
    Public ReadOnly Property RelativeMilkProd As Integer
        Get
            Return _RelativeMilkProd
        End Get
    End Property

    ''' <summary>
    ''' BCS9 and BCS5 are copied separately from clsCattle. This class does not derive one from the
    ''' other, so they agree only as far as the source keeps them in step.
    ''' </summary>
    Private _BCS9 As Single
    Public ReadOnly Property BCS9 As Single
        Get
            Return _BCS9
        End Get
    End Property

    Private _BCS5 As Single
    Public ReadOnly Property BCS5 As Single
        Get
            Return _BCS5
        End Get
    End Property

    ''' <summary>
    ''' The target scores are copied the same way as the current scores, and DaysToReachTargetBCS is
    ''' also copied rather than computed here from the current and target values.
    ''' </summary>
    Private _Target_BCS9 As Single
    Public ReadOnly Property Target_BCS9 As Single
        Get
            Return _Target_BCS9
        End Get
    End Property

    Private _Target_BCS5 As Single
    Public ReadOnly Property Target_BCS5 As Single
        Get
            Return _Target_BCS5
        End Get
    End Property

    Private _DaysToReachTargetBCS As Integer
    Public ReadOnly Property DaysToReachTargetBCS As Integer
        Get
            Return _DaysToReachTargetBCS
        End Get
    End Property

    ''' <summary>
    ''' Stored as free text copied from clsCattle. Nothing here checks it against the two values
    ''' named in the comment.
    ''' </summary>
    Private _BreedType As String 'Straightbred or Crossbred
    Public ReadOnly Property BreedType As String
        Get
            Return _BreedType
        End Get
    End Property

    ''' <summary>
    ''' Kept as a String, not a number, and returned as copied, with no check against the values
    ''' named in the comment.
    ''' </summary>
    Private _BreedingSystem As String '2 or 3 breeding systems
    Public ReadOnly Property BreedingSystem As String
        Get
            Return _BreedingSystem
        End Get
    End Property

    ''' <summary>
    ''' All three breed fields are copied whatever BreedType or BreedingSystem say. For example, a
    ''' straightbred animal still carries Breed_2 and Breed_3 as clsCattle holds them.
    ''' </summary>
    Private _Breed_1 As String
    Public ReadOnly Property Breed_1 As String
        Get
            Return _Breed_1
        End Get
    End Property

    Private _Breed_2 As String
    Public ReadOnly Property Breed_2 As String
        Get
            Return _Breed_2
        End Get
    End Property

    Private _Breed_3 As String
    Public ReadOnly Property Breed_3 As String
        Get
            Return _Breed_3
        End Get
    End Property

    ''' <summary>
    ''' Additive is a String copied once and returned unchanged.
    ''' </summary>
    Private _Additive As String
    Public ReadOnly Property Additive As String
        Get
            Return _Additive
        End Get
    End Property

    ''' <summary>
    ''' HairDepth is returned as stored and does not pass through DisplayDistance, unlike
    ''' FlatDistance and SlopedDistance.
    ''' </summary>
    Private _HairDepth As Single
    Public ReadOnly Property HairDepth As Single
        Get
            Return _HairDepth
        End Get
    End Property

    ''' <summary>
    ''' CoatCondition and Panting are strings copied as text, so the report shows the wording stored
    ''' in clsCattle.
    ''' </summary>
    Private _CoatCondition As String
    Public ReadOnly Property CoatCondition As String
        Get
            Return _CoatCondition
        End Get
    End Property

    Private _Panting As String
    Public ReadOnly Property Panting As String
        Get
            Return _Panting
        End Get
    End Property

    Private _Temp As Single
    Public ReadOnly Property Temp As Single
        Get
            ' Temp, Prev_Temp and MinNightTemp use DisplayTemp. RH, Prev_RH and the hours in sun
            ' are returned as stored.
            Return DisplayTemp(_Temp)
        End Get
    End Property

    Private _Prev_Temp As Single
    Public ReadOnly Property Prev_Temp As Single
        Get
            Return DisplayTemp(_Prev_Temp)
        End Get
    End Property

    ''' <summary>
    ''' RH and Prev_RH are returned exactly as copied.
    ''' </summary>
    Private _RH As Single
    Public ReadOnly Property RH As Single
        Get
            Return _RH
        End Get
    End Property

    Private _Prev_RH As Single
    Public ReadOnly Property Prev_RH As Single
        Get
            Return _Prev_RH
        End Get
    End Property

    Private _Wind As Single
    Public ReadOnly Property Wind As Single
        Get
            ' Wind and Prev_Wind use DisplayWindSpeed on each read.
            Return DisplayWindSpeed(_Wind)
        End Get
    End Property

    ''' <summary>
    ''' Prev_Wind goes through the same DisplayWindSpeed call as Wind, so current and previous
    ''' readings are shown on the same basis.
    ''' </summary>
    Private _Prev_Wind As Single
    Public ReadOnly Property Prev_Wind As Single
        Get
            Return DisplayWindSpeed(_Prev_Wind)
        End Get
    End Property

    ''' <summary>
    ''' HrsInSun and Prev_HrsInSun are returned as stored, with no helper applied.
    ''' </summary>
    Private _HrsInSun As Single
    Public ReadOnly Property HrsInSun As Single
        Get
            Return _HrsInSun
        End Get
    End Property

    Private _Prev_HrsInSun As Single
    Public ReadOnly Property Prev_HrsInSun As Single
        Get
            Return _Prev_HrsInSun
        End Get
    End Property

    ''' <summary>
    ''' StormExposure is a Boolean flag copied once, and no other member of this class reads it.
    ''' </summary>
    Private _StormExposure As Boolean
    Public ReadOnly Property StormExposure As Boolean
        Get
            Return _StormExposure
        End Get
    End Property

    Private _MinNightTemp As Single
    Public ReadOnly Property MinNightTemp As Single
        Get
            Return DisplayTemp(_MinNightTemp)
        End Get
    End Property

    ''' <summary>
    ''' HrsStanding is a Single and NumPositionChanges an Integer. Both are returned unchanged.
    ''' </summary>
    Private _HrsStanding As Single
    Public ReadOnly Property HrsStanding As Single
        Get
            Return _HrsStanding
        End Get
    End Property

    Private _NumPositionChanges As Integer
    Public ReadOnly Property NumPositionChanges As Integer
        Get
            Return _NumPositionChanges
        End Get
    End Property

    Private _FlatDistance As Single
    Public ReadOnly Property FlatDistance As Single
        Get
            ' FlatDistance and SlopedDistance use DisplayDistance, but MudDepth below is returned
            ' as stored without any helper.
            Return DisplayDistance(_FlatDistance)
        End Get
    End Property

    Private _SlopedDistance As Single
    Public ReadOnly Property SlopedDistance As Single
        Get
            Return DisplayDistance(_SlopedDistance)
        End Get
    End Property

    Private _MudDepth As Single
    Public ReadOnly Property MudDepth As Single
        Get
            Return _MudDepth
        End Get
    End Property

    ''' <summary>
    ''' Scale_Weight and HowToComputeGain are copied independently. This class does not check that
    ''' the flag agrees with the chosen gain method.
    ''' </summary>
    Private _Scale_Weight As Boolean
    Public ReadOnly Property Scale_Weight As Boolean
        Get
            Return _Scale_Weight
        End Get
    End Property

    ''' <summary>
    ''' The method name is free text, so a report that branches on it must compare the same strings
    ''' that clsCattle stores.
    ''' </summary>
    Private _HowToComputeGain As String 'Scale Based, Based on BCS, Enter Manually
    Public ReadOnly Property HowToComputeGain As String
        Get
            Return _HowToComputeGain
        End Get
    End Property

    ''' <summary>
    ''' The mean, mature, period and final body weights each pass through DisplayWeight on every
    ''' read, so all of them are shown on the same basis as CBW.
    ''' </summary>
    Private _MeanSBW As Single
    Public ReadOnly Property MeanSBW As Single
        Get
            Return DisplayWeight(_MeanSBW)
        End Get
    End Property

    Private _MeanFBW As Single
    Public ReadOnly Property MeanFBW As Single
        Get
            Return DisplayWeight(_MeanFBW)
        End Get
    End Property

    Private _MatureSBW As Single
    Public ReadOnly Property MatureSBW As Single
        Get
            Return DisplayWeight(_MatureSBW)
        End Get
    End Property

    Private _MatureFBW As Single
    Public ReadOnly Property MatureFBW As Single
        Get
            Return DisplayWeight(_MatureFBW)
        End Get
    End Property

    ''' <summary>
    ''' Both dates are returned unchanged, and nothing checks that the start comes before the end.
    ''' </summary>
    Private _PeriodDate_Start As Date
    Public ReadOnly Property PeriodDate_Start As Date
        Get
            Return _PeriodDate_Start
        End Get
    End Property

    Private _PeriodDate_End As Date
    Public ReadOnly Property PeriodDate_End As Date
        Get
            Return _PeriodDate_End
        End Get
    End Property

    Private _PeriodInSBW As Single
    Public ReadOnly Property PeriodInSBW As Single
        Get
            Return DisplayWeight(_PeriodInSBW)
        End Get
    End Property

    Private _PeriodOutSBW As Single
    Public ReadOnly Property PeriodOutSBW As Single
        Get
            Return DisplayWeight(_PeriodOutSBW)
        End Get
    End Property

    Private _PeriodInFBW As Single
    Public ReadOnly Property PeriodInFBW As Single
        Get
            Return DisplayWeight(_PeriodInFBW)
        End Get
    End Property

    Private _PeriodOutFBW As Single
    Public ReadOnly Property PeriodOutFBW As Single
        Get
            Return DisplayWeight(_PeriodOutFBW)
        End Get
    End Property


    ''' <summary>
    ''' FinalSBW and FinalFBW follow the same pattern as the other weights: raw copy stored,
    ''' DisplayWeight applied on read.
    ''' </summary>
    Private _FinalSBW As Single
    Public ReadOnly Property FinalSBW As Single
        Get
            Return DisplayWeight(_FinalSBW)
        End Get
    End Property

    Private _FinalFBW As Single
    Public ReadOnly Property FinalFBW As Single
        Get
            Return DisplayWeight(_FinalFBW)
        End Get
    End Property

    ''' <summary>
    ''' DaysInPeriod is copied from clsCattle, not computed here from PeriodDate_Start and
    ''' PeriodDate_End.
    ''' </summary>
    Private _DaysInPeriod As Integer
    Public ReadOnly Property DaysInPeriod As Integer
        Get
            Return _DaysInPeriod
        End Get
    End Property

    Private _ADG As Single
    Public ReadOnly Property ADG As Single
        Get
            ' This per-day gain goes through the same DisplayWeight as the body weights.
            ' DaysInPeriod and the period dates are returned unchanged.
            Return DisplayWeight(_ADG)
        End Get
    End Property

    ''' <summary>
    ''' FinalBodyFat is returned exactly as copied, with no Display helper.
    ''' </summary>
    Private _FinalBodyFat As Single
    Public ReadOnly Property FinalBodyFat As Single
        Get
            Return _FinalBodyFat
        End Get
    End Property

    ''' <summary>
    ''' C must not be Nothing, or the first member access throws NullReferenceException. Every field
    ''' is a value type or an immutable string, so each copy is fixed at this point.
    ''' </summary>
    Sub New(C As clsCattle, Metric As Boolean)
        ' The assignments follow the order in which the fields are declared, which makes a missing
        ' field easy to spot. No assignment here reads another field of this class.
        _Name = C.Name
        _Location = C.Location
        ' This is the one line in this constructor where the source member name differs from the
        ' field name: _Recipe_Name reads RecipeName, which has no underscore.
        _Recipe_Name = C.RecipeName
        _SolutionLevel = C.SolutionLevel
        _LocationType = C.LocationType
        _FarmType = C.FarmType
        _NumAnimals = C.NumAnimals
        _DaysInCycle = C.DaysInCycle
        _AnimalType = C.AnimalType
        _Age = C.Age
        _DaysPreg = C.DaysPreg
        _DaysSinceCalving = C.DaysSinceCalving
        _CalvingInterval = C.CalvingInterval
        ' The raw weight is stored as is. Conversion happens only in the getter through
        ' DisplayWeight.
        _CBW = C.CBW
        _AOFC = C.AOFC
        _MilkProduction = C.MilkProduction
        _MilkFat = C.MilkFat
        _MilkProtein = C.MilkProtein
        _MilkLactose = C.MilkLactose
        _RelativeMilkProd = C.RelativeMilkProd
        _BCS9 = C.BCS9
        _BCS5 = C.BCS5
        _Target_BCS9 = C.Target_BCS9
        _Target_BCS5 = C.Target_BCS5
        _DaysToReachTargetBCS = C.DaysToReachTargetBCS
        _BreedType = C.BreedType
        _BreedingSystem = C.BreedingSystem
        _Breed_1 = C.Breed_1
        _Breed_2 = C.Breed_2
        _Breed_3 = C.Breed_3
        _Additive = C.Additive
        _HairDepth = C.HairDepth
        _CoatCondition = C.CoatCondition
        _Panting = C.Panting
        ' The weather values are copied raw, like the weights. The current and previous
        ' temperature and wind values are passed through their Display helpers only when read.
        _Temp = C.Temp
        _Prev_Temp = C.Prev_Temp
        _RH = C.RH
        _Prev_RH = C.Prev_RH
        _Wind = C.Wind
        _Prev_Wind = C.Prev_Wind
        _HrsInSun = C.HrsInSun
        _Prev_HrsInSun = C.Prev_HrsInSun
        _StormExposure = C.StormExposure
        _MinNightTemp = C.MinNightTemp
        _HrsStanding = C.HrsStanding
        _NumPositionChanges = C.NumPositionChanges
        _FlatDistance = C.FlatDistance
        _SlopedDistance = C.SlopedDistance
        _MudDepth = C.MudDepth
        _Scale_Weight = C.Scale_Weight
        _HowToComputeGain = C.HowToComputeGain
        _MeanSBW = C.MeanSBW
        _MeanFBW = C.MeanFBW
        _MatureSBW = C.MatureSBW
        _MatureFBW = C.MatureFBW
        ' The period block copies dates, period weights, final weights, the day count, ADG and
        ' body fat together, all from the same clsCattle instance at the same moment.
        _PeriodDate_Start = C.PeriodDate_Start
        _PeriodDate_End = C.PeriodDate_End
        _PeriodInSBW = C.PeriodInSBW
        _PeriodOutSBW = C.PeriodOutSBW
        _PeriodInFBW = C.PeriodInFBW
        _PeriodOutFBW = C.PeriodOutFBW
        _FinalSBW = C.FinalSBW
        _FinalFBW = C.FinalFBW
        _DaysInPeriod = C.DaysInPeriod
        _ADG = C.ADG
        _FinalBodyFat = C.FinalBodyFat
    End Sub
End Class

''' <summary>
''' Snapshot of weights and growth values, copied once in the constructor. Only SBW, FBW, MSBW and
''' MFBW go through DisplayWeight. MetabolicBW, EBW, SRW, the equivalent and target weights, SWG and
''' EBG are returned as copied, so the two groups do not pass through the same conversion.
''' </summary>
Public Class clsCR_Cattle_TWG
    ''' <summary>
    ''' Age_Days, CI_Days and AOFC_Days are Integers returned unchanged, with no Display helper.
    ''' </summary>
    Private _Age_Days As Integer
    Public ReadOnly Property Age_Days As Integer
        Get
            Return _Age_Days
        End Get
    End Property

    Private _CI_Days As Integer
    Public ReadOnly Property CI_Days As Integer
        Get
            Return _CI_Days
        End Get
    End Property

    Private _AOFC_Days As Integer
    Public ReadOnly Property AOFC_Days As Integer
        Get
            Return _AOFC_Days
        End Get
    End Property

    ''' <summary>
    ''' The four weights SBW, FBW, MSBW and MFBW each call DisplayWeight on read. The rest of this
    ''' class returns stored values.
    ''' </summary>
    Private _SBW As Single
    Public ReadOnly Property SBW As Single
        Get
            Return DisplayWeight(_SBW)
        End Get
    End Property

    Private _FBW As Single
    Public ReadOnly Property FBW As Single
        Get
            Return DisplayWeight(_FBW)
        End Get
    End Property

    Private _MSBW As Single
    Public ReadOnly Property MSBW As Single
        Get
            Return DisplayWeight(_MSBW)
        End Get
    End Property

    Private _MFBW As Single
    Public ReadOnly Property MFBW As Single
        Get
            Return DisplayWeight(_MFBW)
        End Get
    End Property

    ''' <summary>
    ''' MetabolicBW is returned as copied. Nothing here recomputes it from SBW, so it reflects
    ''' clsCattle's own figure at construction time.
    ''' </summary>
    Private _MetabolicBW As Single
    Public ReadOnly Property MetabolicBW As Single
        Get
            Return _MetabolicBW
        End Get
    End Property

    Private _EBW As Single
    Public ReadOnly Property EBW As Single
        Get
            Return _EBW
        End Get
    End Property

    Private _SRW As Single
    Public ReadOnly Property SRW As Single
        Get
            Return _SRW
        End Get
    End Property

    ''' <summary>
    ''' EquivSBW and EquivEBW are copied as separate values. Neither is derived here from the other
    ''' or from SBW and EBW.
    ''' </summary>
    Private _EquivSBW As Single
    Public ReadOnly Property EquivSBW As Single
        Get
            Return _EquivSBW
        End Get
    End Property

    Private _EquivEBW As Single
    Public ReadOnly Property EquivEBW As Single
        Get
            Return _EquivEBW
        End Get
    End Property

    ''' <summary>
    ''' The target group Target_SBW, Target_SWG and Target_Days is copied as three independent
    ''' values. Nothing here checks that they agree with each other.
    ''' </summary>
    Private _Target_SBW As Single
    Public ReadOnly Property Target_SBW As Single
        Get
            Return _Target_SBW
        End Get
    End Property

    Private _Target_SWG As Single
    Public ReadOnly Property Target_SWG As Single
        Get
            Return _Target_SWG
        End Get
    End Property

    Private _Target_Days As Integer
    Public ReadOnly Property Target_Days As Integer
        Get
            Return _Target_Days
        End Get
    End Property

    ''' <summary>
    ''' SWG and EBG are returned exactly as copied, with no Display helper.
    ''' </summary>
    Private _SWG As Single
    Public ReadOnly Property SWG As Single
        Get
            Return _SWG
        End Get
    End Property

    Private _EBG As Single
    Public ReadOnly Property EBG As Single
        Get
            Return _EBG
        End Get
    End Property

    ''' <summary>
    ''' C must not be Nothing. All fields are value types, so later changes to C do not reach this
    ''' snapshot.
    ''' </summary>
    Sub New(C As clsCattle)
        ' Takes only the clsCattle and no Metric flag. It copies seventeen values, and each field
        ' reads the clsCattle member with the same name.
        _Age_Days = C.Age_Days
        _CI_Days = C.CI_Days
        _AOFC_Days = C.AOFC_Days
        _SBW = C.SBW
        _FBW = C.FBW
        _MSBW = C.MSBW
        _MFBW = C.MFBW
        _MetabolicBW = C.MetabolicBW
        _EBW = C.EBW
        _SRW = C.SRW
        _EquivSBW = C.EquivSBW
        _EquivEBW = C.EquivEBW
        _Target_SBW = C.Target_SBW
        _Target_SWG = C.Target_SWG
        _Target_Days = C.Target_Days
        _SWG = C.SWG
        _EBG = C.EBG
    End Sub
End Class

''' <summary>
''' Snapshot of breed and general outputs, copied once. Breed_BirthWt is the only value passed
''' through DisplayWeight; every other member is returned as copied.
''' </summary>
Public Class clsCR_Cattle_General_Outputs
    ''' <summary>
    ''' Breed_NEm and the other breed values are copied from clsCattle, not looked up by breed name
    ''' in this class.
    ''' </summary>
    Private _Breed_NEm As Single
    Public ReadOnly Property Breed_NEm As Single
        Get
            Return _Breed_NEm
        End Get
    End Property

    ''' <summary>
    ''' This is the only member of this class that passes through DisplayWeight, so it is the only
    ''' one shown on the same basis as the input weights.
    ''' </summary>
    Private _Breed_BirthWt As Single
    Public ReadOnly Property Breed_BirthWt As Single
        Get
            Return DisplayWeight(_Breed_BirthWt)
        End Get
    End Property

    ''' <summary>
    ''' Breed_PeakMilk, Breed_MilkFat and Breed_MilkProtein are returned as copied, with no Display
    ''' helper.
    ''' </summary>
    Private _Breed_PeakMilk As Single
    Public ReadOnly Property Breed_PeakMilk As Single
        Get
            Return _Breed_PeakMilk
        End Get
    End Property

    Private _Breed_MilkFat As Single
    Public ReadOnly Property Breed_MilkFat As Single
        Get
            Return _Breed_MilkFat
        End Get
    End Property

    Private _Breed_MilkProtein As Single
    Public ReadOnly Property Breed_MilkProtein As Single
        Get
            Return _Breed_MilkProtein
        End Get
    End Property

    Private _Breed_Target1stBreeding As Single
    Public ReadOnly Property Breed_Target1stBreeding As Single
        Get
            Return _Breed_Target1stBreeding
        End Get
    End Property

    Private _Breed_HideThickness As Single
    Public ReadOnly Property Breed_HideThickness As Single
        Get
            Return _Breed_HideThickness
        End Get
    End Property

    ''' <summary>
    ''' CETI, PETI and WOL are Singles copied once and returned unchanged.
    ''' </summary>
    Private _CETI As Single
    Public ReadOnly Property CETI As Single
        Get
            Return _CETI
        End Get
    End Property

    Private _PETI As Single
    Public ReadOnly Property PETI As Single
        Get
            Return _PETI
        End Get
    End Property

    Private _WOL As Single
    Public ReadOnly Property WOL As Single
        Get
            Return _WOL
        End Get
    End Property

    ''' <summary>
    ''' LactNum is an Integer returned as copied.
    ''' </summary>
    Private _LactNum As Integer
    Public ReadOnly Property LactNum As Integer
        Get
            Return _LactNum
        End Get
    End Property

    ''' <summary>
    ''' DaysAt1stBreeding is a Single, while the day counts in the other snapshot classes are
    ''' Integers. Callers that format it as a whole number must round it themselves.
    ''' </summary>
    Private _DaysAt1stBreeding As Single
    Public ReadOnly Property DaysAt1stBreeding As Single
        Get
            Return _DaysAt1stBreeding
        End Get
    End Property

    ''' <summary>
    ''' The dairy and general ratios are kept as two separate copies. This class does not choose
    ''' between them, so the report decides which one to show.
    ''' </summary>
    Private _NELact_to_MELact_Dairy As Single
    Public ReadOnly Property NELact_to_MELact_Dairy As Single
        Get
            Return _NELact_to_MELact_Dairy
        End Get
    End Property

    Private _NELact_to_MELact As Single
    Public ReadOnly Property NELact_to_MELact As Single
        Get
            Return _NELact_to_MELact
        End Get
    End Property

    Private _NPLact_to_MPLact As Single
    Public ReadOnly Property NPLact_to_MPLact As Single
        Get
            Return _NPLact_to_MPLact
        End Get
    End Property

    Private _peNDF_Req As Single
    Public ReadOnly Property peNDF_Req As Single
        Get
            Return _peNDF_Req
        End Get
    End Property

    Private _peNDF_Capacity As Single
    Public ReadOnly Property peNDF_Capacity As Single
        Get
            Return _peNDF_Capacity
        End Get
    End Property

    ''' <summary>
    ''' peNDF_Balance is copied from clsCattle, not computed here from peNDF_Req and peNDF_Capacity.
    ''' </summary>
    Private _peNDF_Balance As Single
    Public ReadOnly Property peNDF_Balance As Single
        Get
            Return _peNDF_Balance
        End Get
    End Property

    ''' <summary>
    ''' per_peNDF_Req is copied alongside the other peNDF values and returned unchanged.
    ''' </summary>
    Private _per_peNDF_Req As Single
    Public ReadOnly Property per_peNDF_Req As Single
        Get
            Return _per_peNDF_Req
        End Get
    End Property

    ''' <summary>
    ''' C must not be Nothing. The copies are fixed here and do not follow later changes to C.
    ''' </summary>
    Sub New(C As clsCattle)
        ' Copies nineteen values, each from the clsCattle member with the same name as its field.
        ' There is no Metric parameter, and only Breed_BirthWt is converted on read.
        _Breed_NEm = C.Breed_NEm
        _Breed_BirthWt = C.Breed_BirthWt
        _Breed_PeakMilk = C.Breed_PeakMilk
        _Breed_MilkFat = C.Breed_MilkFat
        _Breed_MilkProtein = C.Breed_MilkProtein
        _Breed_Target1stBreeding = C.Breed_Target1stBreeding
        _Breed_HideThickness = C.Breed_HideThickness
        _CETI = C.CETI
        _PETI = C.PETI
        _WOL = C.WOL
        _LactNum = C.LactNum
        _DaysAt1stBreeding = C.DaysAt1stBreeding
        _NELact_to_MELact_Dairy = C.NELact_to_MELact_Dairy
        _NELact_to_MELact = C.NELact_to_MELact
        _NPLact_to_MPLact = C.NPLact_to_MPLact
        _peNDF_Req = C.peNDF_Req
        _peNDF_Capacity = C.peNDF_Capacity
        _peNDF_Balance = C.peNDF_Balance
        _per_peNDF_Req = C.per_peNDF_Req

    End Sub
End Class

''' <summary>
''' Snapshot of energy values, returned exactly as copied with no Display helper. Metric has no
''' bearing here, and the matching label in clsCR_Unit_Labels follows the EnergyUnits setting
''' instead.
''' </summary>
Public Class clsCR_Cattle_Energy_Calcs

    ''' <summary>
    ''' The Total_*_Conc values are returned as copied. No Display helper or unit switch is applied,
    ''' whatever Metric or EnergyUnits say.
    ''' </summary>
    Private _Total_DE_Conc As Single
    Public ReadOnly Property Total_DE_Conc As Single
        Get
            Return _Total_DE_Conc
        End Get
    End Property

    Private _Total_MEng_Conc As Single
    Public ReadOnly Property Total_MEng_Conc As Single
        Get
            Return _Total_MEng_Conc
        End Get
    End Property

    Private _Total_NEm_Conc As Single
    Public ReadOnly Property Total_NEm_Conc As Single
        Get
            Return _Total_NEm_Conc
        End Get
    End Property

    Private _Total_NEl_Conc As Single
    Public ReadOnly Property Total_NEl_Conc As Single
        Get
            Return _Total_NEl_Conc
        End Get
    End Property

    Private _Total_NEg_Conc As Single
    Public ReadOnly Property Total_NEg_Conc As Single
        Get
            Return _Total_NEg_Conc
        End Get
    End Property

    ''' <summary>
    ''' The Diet_* totals and Diet_*_Conc values are separate copies. Neither group is derived from
    ''' the other in this class, and none of them changes with Metric.
    ''' </summary>
    Private _Diet_MEng As Single
    Public ReadOnly Property Diet_MEng As Single
        Get
            Return _Diet_MEng
        End Get
    End Property

    Private _Diet_NEl As Single
    Public ReadOnly Property Diet_NEl As Single
        Get
            Return _Diet_NEl
        End Get
    End Property

    Private _Diet_NEg As Single
    Public ReadOnly Property Diet_NEg As Single
        Get
            Return _Diet_NEg
        End Get
    End Property

    Private _Diet_NEm As Single
    Public ReadOnly Property Diet_NEm As Single
        Get
            Return _Diet_NEm
        End Get
    End Property

    Private _Diet_MEng_Conc As Single
    Public ReadOnly Property Diet_MEng_Conc As Single
        Get
            Return _Diet_MEng_Conc
        End Get
    End Property

    Private _Diet_NEl_Conc As Single
    Public ReadOnly Property Diet_NEl_Conc As Single
        Get
            Return _Diet_NEl_Conc
        End Get
    End Property

    Private _Diet_NEg_Conc As Single
    Public ReadOnly Property Diet_NEg_Conc As Single
        Get
            Return _Diet_NEg_Conc
        End Get
    End Property

    Private _Diet_NEm_Conc As Single
    Public ReadOnly Property Diet_NEm_Conc As Single
        Get
            Return _Diet_NEm_Conc
        End Get
    End Property

    ''' <summary>
    ''' C must not be Nothing. Each value is copied once and later changes to C are not seen.
    ''' </summary>
    Sub New(C As clsCattle)
        ' Copies thirteen values in declaration order: five totals, four diet values and four diet
        ' concentrations. Each field reads the clsCattle member with the same name.
        _Total_DE_Conc = C.Total_DE_Conc
        _Total_MEng_Conc = C.Total_MEng_Conc
        _Total_NEm_Conc = C.Total_NEm_Conc
        _Total_NEl_Conc = C.Total_NEl_Conc
        _Total_NEg_Conc = C.Total_NEg_Conc
        _Diet_MEng = C.Diet_MEng
        _Diet_NEl = C.Diet_NEl
        _Diet_NEg = C.Diet_NEg
        _Diet_NEm = C.Diet_NEm
        _Diet_MEng_Conc = C.Diet_MEng_Conc
        _Diet_NEl_Conc = C.Diet_NEl_Conc
        _Diet_NEg_Conc = C.Diet_NEg_Conc
        _Diet_NEm_Conc = C.Diet_NEm_Conc
    End Sub
End Class

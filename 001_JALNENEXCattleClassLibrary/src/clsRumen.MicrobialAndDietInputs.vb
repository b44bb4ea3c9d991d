' Holds the microbial composition, passage rate, fermentation yield and diet total inputs for the
' rumen model, with each value kept in a private backing field. Each numeric setter follows one
' pattern. It compares the incoming value with that property's _MIN and _MAX members and stores it
' only when it lies inside that inclusive range. Otherwise it leaves the field untouched and
' appends a "Name = value (Minimum|Maximum Value = limit), " entry to the shared BadInputs string,
' which this code only ever appends to. No setter reads another property, so the order of
' assignment does not change what is accepted. The two string inputs are stored without any check.
Partial Public Class clsRumen

#Region "Public Properties"
    ''' <summary>  Solubility and rapidly degradation portion of RDP soluble and ammonia fermentation yield adjustment converting starch fermenting microbes </summary>
    Public Property N_Feed_Constant() As Single
        Get
            ' Returns the last value that passed the range check, so after a rejected assignment
            ' the getter still shows the earlier value, not the one just assigned.
            Return _N_Feed_Constant
        End Get
        Set(ByVal Value As Single)
            ' Select Case takes the first matching clause, and both tests are strict, so a value
            ' exactly equal to N_Feed_Constant_MIN or N_Feed_Constant_MAX reaches Case Else and is
            ' stored.
            Select Case Value
                Case Is < N_Feed_Constant_MIN
                    ' The entry joins the name, the rejected number and the limit as text; & turns
                    ' each Single into a string using the current culture. If the minimum were 0,
                    ' assigning -0.5 would append "N_Feed_Constant = -0.5 (Minimum Value = 0), ".
                    BadInputs &= "N_Feed_Constant = " & Value & " (Minimum Value = " & N_Feed_Constant_MIN & "), "
                Case Is > N_Feed_Constant_MAX
                    BadInputs &= "N_Feed_Constant = " & Value & " (Maximum Value = " & N_Feed_Constant_MAX & "), "
                Case Else
                    ' This is the only branch that writes the field, so a value outside the bounds
                    ' never reaches _N_Feed_Constant.
                    _N_Feed_Constant = Value
            End Select
        End Set
    End Property
    ''' <summary>  Degradation rate constant for RDP soluble and ammonia fermentation yield adjustment converting starch fermenting microbes </summary>
    Public Property N_Micro_Constant() As Single
        Get
            ' Kept independent of N_Feed_Constant; nothing here relates the two constants, so each
            ' is judged only against its own bounds.
            Return _N_Micro_Constant
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < N_Micro_Constant_MIN
                    BadInputs &= "N_Micro_Constant = " & Value & " (Minimum Value = " & N_Micro_Constant_MIN & "), "
                Case Is > N_Micro_Constant_MAX
                    ' Each rejected assignment adds its own entry, so assigning an out-of-range
                    ' value twice leaves two identical entries in BadInputs.
                    BadInputs &= "N_Micro_Constant = " & Value & " (Maximum Value = " & N_Micro_Constant_MAX & "), "
                Case Else
                    _N_Micro_Constant = Value
            End Select
        End Set
    End Property
    ''' <summary>  Concentration of crude protein in bug fraction  for fiber fermenting microbes </summary>
    Public Property FC_Micro_CP() As Single
        Get
            Return _FC_Micro_CP
        End Get
        Set(ByVal Value As Single)
            ' The fiber and non-fiber microbe composition properties each use their own bound
            ' pair, so the same number can be accepted for one group and rejected for the other.
            Select Case Value
                Case Is < FC_Micro_CP_MIN
                    BadInputs &= "FC_Micro_CP = " & Value & " (Minimum Value = " & FC_Micro_CP_MIN & "), "
                Case Is > FC_Micro_CP_MAX
                    BadInputs &= "FC_Micro_CP = " & Value & " (Maximum Value = " & FC_Micro_CP_MAX & "), "
                Case Else
                    ' Only this single component is bounded here; no check ties the protein, cell
                    ' wall, NDS, carbohydrate, fat and ash fractions of one microbe group to a
                    ' common total.
                    _FC_Micro_CP = Value
            End Select
        End Set
    End Property
    ''' <summary>  Concentration of crude protein in bug fraction  for non-fiber fermenting microbes </summary>
    Public Property NFC_Micro_CP() As Single
        Get
            Return _NFC_Micro_CP
        End Get
        Set(ByVal Value As Single)
            ' Same inclusive range test as the fiber group, but against the NFC_Micro_CP limits.
            Select Case Value
                Case Is < NFC_Micro_CP_MIN
                    BadInputs &= "NFC_Micro_CP = " & Value & " (Minimum Value = " & NFC_Micro_CP_MIN & "), "
                Case Is > NFC_Micro_CP_MAX
                    BadInputs &= "NFC_Micro_CP = " & Value & " (Maximum Value = " & NFC_Micro_CP_MAX & "), "
                Case Else
                    _NFC_Micro_CP = Value
            End Select
        End Set
    End Property
    ''' <summary>  Concentration of true protein in bug fraction  for fiber fermenting microbes </summary>
    Public Property FC_Micro_TP() As Single
        Get
            Return _FC_Micro_TP
        End Get
        Set(ByVal Value As Single)
            ' Bounded on its own; nothing here makes FC_Micro_TP stay at or below FC_Micro_CP, so
            ' a true protein value above crude protein passes if both lie inside their own ranges.
            Select Case Value
                Case Is < FC_Micro_TP_MIN
                    BadInputs &= "FC_Micro_TP = " & Value & " (Minimum Value = " & FC_Micro_TP_MIN & "), "
                Case Is > FC_Micro_TP_MAX
                    BadInputs &= "FC_Micro_TP = " & Value & " (Maximum Value = " & FC_Micro_TP_MAX & "), "
                Case Else
                    _FC_Micro_TP = Value
            End Select
        End Set
    End Property
    ''' <summary>  Concentration of true protein in bug fraction  for non-fiber fermenting microbes </summary>
    Public Property NFC_Micro_TP() As Single
        Get
            Return _NFC_Micro_TP
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < NFC_Micro_TP_MIN
                    ' Because the minimum test comes first, a value below the minimum is always
                    ' reported against NFC_Micro_TP_MIN and never against the maximum.
                    BadInputs &= "NFC_Micro_TP = " & Value & " (Minimum Value = " & NFC_Micro_TP_MIN & "), "
                Case Is > NFC_Micro_TP_MAX
                    BadInputs &= "NFC_Micro_TP = " & Value & " (Maximum Value = " & NFC_Micro_TP_MAX & "), "
                Case Else
                    _NFC_Micro_TP = Value
            End Select
        End Set
    End Property
    ''' <summary>  Concentration of cell wall in bug fraction  for fiber fermenting microbes </summary>
    Public Property FC_Micro_CW() As Single
        Get
            Return _FC_Micro_CW
        End Get
        Set(ByVal Value As Single)
            ' With a range of 0 to 100, for example, assigning 100 is stored while 100.01 adds a
            ' Maximum Value entry and leaves the field unchanged.
            Select Case Value
                Case Is < FC_Micro_CW_MIN
                    BadInputs &= "FC_Micro_CW = " & Value & " (Minimum Value = " & FC_Micro_CW_MIN & "), "
                Case Is > FC_Micro_CW_MAX
                    BadInputs &= "FC_Micro_CW = " & Value & " (Maximum Value = " & FC_Micro_CW_MAX & "), "
                Case Else
                    _FC_Micro_CW = Value
            End Select
        End Set
    End Property
    ''' <summary>  Concentration of cell wall in bug fraction  for non-fiber fermenting microbes </summary>
    Public Property NFC_Micro_CW() As Single
        Get
            Return _NFC_Micro_CW
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < NFC_Micro_CW_MIN
                    BadInputs &= "NFC_Micro_CW = " & Value & " (Minimum Value = " & NFC_Micro_CW_MIN & "), "
                Case Is > NFC_Micro_CW_MAX
                    BadInputs &= "NFC_Micro_CW = " & Value & " (Maximum Value = " & NFC_Micro_CW_MAX & "), "
                Case Else
                    _NFC_Micro_CW = Value
            End Select
        End Set
    End Property
    ''' <summary>  Concentration of NDS in bug fraction  for fiber fermenting microbes </summary>
    Public Property FC_Micro_NA() As Single
        Get
            Return _FC_Micro_NA
        End Get
        Set(ByVal Value As Single)
            ' Same pattern for the NDS fraction: a value in range replaces the field, and any
            ' other value only adds text to BadInputs.
            Select Case Value
                Case Is < FC_Micro_NA_MIN
                    BadInputs &= "FC_Micro_NA = " & Value & " (Minimum Value = " & FC_Micro_NA_MIN & "), "
                Case Is > FC_Micro_NA_MAX
                    BadInputs &= "FC_Micro_NA = " & Value & " (Maximum Value = " & FC_Micro_NA_MAX & "), "
                Case Else
                    _FC_Micro_NA = Value
            End Select
        End Set
    End Property
    ''' <summary>  Concentration of NDS in bug fraction  for non-fiber fermenting microbes </summary>
    Public Property NFC_Micro_NA() As Single
        Get
            Return _NFC_Micro_NA
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < NFC_Micro_NA_MIN
                    BadInputs &= "NFC_Micro_NA = " & Value & " (Minimum Value = " & NFC_Micro_NA_MIN & "), "
                Case Is > NFC_Micro_NA_MAX
                    BadInputs &= "NFC_Micro_NA = " & Value & " (Maximum Value = " & NFC_Micro_NA_MAX & "), "
                Case Else
                    ' A value that passes overwrites whatever was stored before, including one
                    ' accepted on an earlier call.
                    _NFC_Micro_NA = Value
            End Select
        End Set
    End Property
    ''' <summary>  Concentration of sugar in bug fraction  for fiber fermenting microbes </summary>
    Public Property FC_Micro_Sugar() As Single
        Get
            Return _FC_Micro_Sugar
        End Get
        Set(ByVal Value As Single)
            ' The sugar, starch-like and overall carbohydrate fractions are each checked alone, so
            ' the sugar and starch-like values are not compared with FC_Micro_CHO.
            Select Case Value
                Case Is < FC_Micro_Sugar_MIN
                    BadInputs &= "FC_Micro_Sugar = " & Value & " (Minimum Value = " & FC_Micro_Sugar_MIN & "), "
                Case Is > FC_Micro_Sugar_MAX
                    BadInputs &= "FC_Micro_Sugar = " & Value & " (Maximum Value = " & FC_Micro_Sugar_MAX & "), "
                Case Else
                    _FC_Micro_Sugar = Value
            End Select
        End Set
    End Property
    ''' <summary>  Concentration of sugar in bug fraction  for non-fiber fermenting microbes </summary>
    Public Property NFC_Micro_Sugar() As Single
        Get
            Return _NFC_Micro_Sugar
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < NFC_Micro_Sugar_MIN
                    BadInputs &= "NFC_Micro_Sugar = " & Value & " (Minimum Value = " & NFC_Micro_Sugar_MIN & "), "
                Case Is > NFC_Micro_Sugar_MAX
                    BadInputs &= "NFC_Micro_Sugar = " & Value & " (Maximum Value = " & NFC_Micro_Sugar_MAX & "), "
                Case Else
                    _NFC_Micro_Sugar = Value
            End Select
        End Set
    End Property
    ''' <summary>  Concentration of starch-like carbohydrate in bug fraction  for fiber fermenting microbes </summary>
    Public Property FC_Micro_StarchLike() As Single
        Get
            Return _FC_Micro_StarchLike
        End Get
        Set(ByVal Value As Single)
            ' Inclusive range test against the FC_Micro_StarchLike limits; only Case Else reaches
            ' the field.
            Select Case Value
                Case Is < FC_Micro_StarchLike_MIN
                    BadInputs &= "FC_Micro_StarchLike = " & Value & " (Minimum Value = " & FC_Micro_StarchLike_MIN & "), "
                Case Is > FC_Micro_StarchLike_MAX
                    BadInputs &= "FC_Micro_StarchLike = " & Value & " (Maximum Value = " & FC_Micro_StarchLike_MAX & "), "
                Case Else
                    _FC_Micro_StarchLike = Value
            End Select
        End Set
    End Property
    ''' <summary>  Concentration of starch-like carbohydrate in bug fraction  for non-fiber fermenting microbes </summary>
    Public Property NFC_Micro_StarchLike() As Single
        Get
            Return _NFC_Micro_StarchLike
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < NFC_Micro_StarchLike_MIN
                    ' A rejected value leaves _NFC_Micro_StarchLike at its earlier value, so later
                    ' reads return that value and not the one just assigned.
                    BadInputs &= "NFC_Micro_StarchLike = " & Value & " (Minimum Value = " & NFC_Micro_StarchLike_MIN & "), "
                Case Is > NFC_Micro_StarchLike_MAX
                    BadInputs &= "NFC_Micro_StarchLike = " & Value & " (Maximum Value = " & NFC_Micro_StarchLike_MAX & "), "
                Case Else
                    _NFC_Micro_StarchLike = Value
            End Select
        End Set
    End Property
    ''' <summary>  Concentration of carbohydrate in bug fraction  for fiber fermenting microbes </summary>
    Public Property FC_Micro_CHO() As Single
        Get
            Return _FC_Micro_CHO
        End Get
        Set(ByVal Value As Single)
            ' Carbohydrate for the fiber group uses the same first-match order: below the minimum,
            ' then above the maximum, then store.
            Select Case Value
                Case Is < FC_Micro_CHO_MIN
                    BadInputs &= "FC_Micro_CHO = " & Value & " (Minimum Value = " & FC_Micro_CHO_MIN & "), "
                Case Is > FC_Micro_CHO_MAX
                    BadInputs &= "FC_Micro_CHO = " & Value & " (Maximum Value = " & FC_Micro_CHO_MAX & "), "
                Case Else
                    _FC_Micro_CHO = Value
            End Select
        End Set
    End Property
    ''' <summary>  Concentration of carbohydrate in bug fraction  for non-fiber fermenting microbes </summary>
    Public Property NFC_Micro_CHO() As Single
        Get
            Return _NFC_Micro_CHO
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < NFC_Micro_CHO_MIN
                    BadInputs &= "NFC_Micro_CHO = " & Value & " (Minimum Value = " & NFC_Micro_CHO_MIN & "), "
                Case Is > NFC_Micro_CHO_MAX
                    BadInputs &= "NFC_Micro_CHO = " & Value & " (Maximum Value = " & NFC_Micro_CHO_MAX & "), "
                Case Else
                    ' Stored only when the value lies inside NFC_Micro_CHO_MIN to
                    ' NFC_Micro_CHO_MAX, bounds included.
                    _NFC_Micro_CHO = Value
            End Select
        End Set
    End Property
    ''' <summary>  Concentration of fat in bug fraction  for fiber fermenting microbes </summary>
    Public Property FC_Micro_Fat() As Single
        Get
            Return _FC_Micro_Fat
        End Get
        Set(ByVal Value As Single)
            ' Fat fraction for the fiber group; an out-of-range value is reported and dropped,
            ' never clamped to the nearest limit.
            Select Case Value
                Case Is < FC_Micro_Fat_MIN
                    BadInputs &= "FC_Micro_Fat = " & Value & " (Minimum Value = " & FC_Micro_Fat_MIN & "), "
                Case Is > FC_Micro_Fat_MAX
                    BadInputs &= "FC_Micro_Fat = " & Value & " (Maximum Value = " & FC_Micro_Fat_MAX & "), "
                Case Else
                    _FC_Micro_Fat = Value
            End Select
        End Set
    End Property
    ''' <summary>  Concentration of fat in bug fraction  for non-fiber fermenting microbes </summary>
    Public Property NFC_Micro_Fat() As Single
        Get
            Return _NFC_Micro_Fat
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < NFC_Micro_Fat_MIN
                    ' The entry text carries the property name, so entries from different
                    ' properties can be told apart in the combined BadInputs string.
                    BadInputs &= "NFC_Micro_Fat = " & Value & " (Minimum Value = " & NFC_Micro_Fat_MIN & "), "
                Case Is > NFC_Micro_Fat_MAX
                    BadInputs &= "NFC_Micro_Fat = " & Value & " (Maximum Value = " & NFC_Micro_Fat_MAX & "), "
                Case Else
                    _NFC_Micro_Fat = Value
            End Select
        End Set
    End Property
    ''' <summary>  Concentration of ash in bug fraction  for fiber fermenting microbes </summary>
    Public Property FC_Micro_Ash() As Single
        Get
            Return _FC_Micro_Ash
        End Get
        Set(ByVal Value As Single)
            ' Ash fraction for the fiber group, with the same inclusive range test against its own
            ' bounds.
            Select Case Value
                Case Is < FC_Micro_Ash_MIN
                    BadInputs &= "FC_Micro_Ash = " & Value & " (Minimum Value = " & FC_Micro_Ash_MIN & "), "
                Case Is > FC_Micro_Ash_MAX
                    BadInputs &= "FC_Micro_Ash = " & Value & " (Maximum Value = " & FC_Micro_Ash_MAX & "), "
                Case Else
                    _FC_Micro_Ash = Value
            End Select
        End Set
    End Property
    ''' <summary>  Concentration of ash in bug fraction  for non-fiber fermenting microbes </summary>
    Public Property NFC_Micro_Ash() As Single
        Get
            Return _NFC_Micro_Ash
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < NFC_Micro_Ash_MIN
                    BadInputs &= "NFC_Micro_Ash = " & Value & " (Minimum Value = " & NFC_Micro_Ash_MIN & "), "
                Case Is > NFC_Micro_Ash_MAX
                    BadInputs &= "NFC_Micro_Ash = " & Value & " (Maximum Value = " & NFC_Micro_Ash_MAX & "), "
                Case Else
                    ' Last of the composition fields; like the others, it changes only on an
                    ' accepted value.
                    _NFC_Micro_Ash = Value
            End Select
        End Set
    End Property
    ''' <summary>Rate equation to use for B3 and kd of forage</summary>
    Public Property PrtB3kd() As String
        Get
            Return _PrtB3kd
        End Get
        Set(ByVal Value As String)
            ' No range or content check: any string, including Nothing or an empty string, is
            ' stored as given and BadInputs is never touched.
            _PrtB3kd = Value
        End Set
    End Property
    ''' <summary>Fractional passage rate of solid foodstuffs in the rumen</summary>
    Public Property kmFC() As Single
        Get
            Return _kmFC
        End Get
        Set(ByVal Value As Single)
            ' Passage rate for the solid fraction, bounded by kmFC_MIN and kmFC_MAX. Nothing here
            ' compares it with kmNFC, so either can be larger.
            Select Case Value
                Case Is < kmFC_MIN
                    BadInputs &= "kmFC = " & Value & " (Minimum Value = " & kmFC_MIN & "), "
                Case Is > kmFC_MAX
                    BadInputs &= "kmFC = " & Value & " (Maximum Value = " & kmFC_MAX & "), "
                Case Else
                    _kmFC = Value
            End Select
        End Set
    End Property
    ''' <summary>Fractional passage rate of soluble feed fraction (sugar, starch, etc.) through of the rumen</summary>
    Public Property kmNFC() As Single
        Get
            Return _kmNFC
        End Get
        Set(ByVal Value As Single)
            ' Same pattern for the soluble fraction's passage rate; the limits are inclusive, so a
            ' rate equal to kmNFC_MAX is kept.
            Select Case Value
                Case Is < kmNFC_MIN
                    BadInputs &= "kmNFC = " & Value & " (Minimum Value = " & kmNFC_MIN & "), "
                Case Is > kmNFC_MAX
                    BadInputs &= "kmNFC = " & Value & " (Maximum Value = " & kmNFC_MAX & "), "
                Case Else
                    _kmNFC = Value
            End Select
        End Set
    End Property
    ''' <summary>Fiber carbohydrate fermentation yield (grams microbes / gram fermented)</summary>
    Public Property YldFC_Default() As Single
        Get
            Return _YldFC_Default
        End Get
        Set(ByVal Value As Single)
            ' Yield in grams of microbes per gram fermented for fiber carbohydrate. A value that
            ' fails either test leaves the earlier yield in place.
            Select Case Value
                Case Is < YldFC_Default_MIN
                    BadInputs &= "YldFC_Default = " & Value & " (Minimum Value = " & YldFC_Default_MIN & "), "
                Case Is > YldFC_Default_MAX
                    BadInputs &= "YldFC_Default = " & Value & " (Maximum Value = " & YldFC_Default_MAX & "), "
                Case Else
                    _YldFC_Default = Value
            End Select
        End Set
    End Property
    ''' <summary>Non-fiber carbohydrate fermentation yield (grams microbes / gram fermented)</summary>
    Public Property YldNFC_Default() As Single
        Get
            Return _YldNFC_Default
        End Get
        Set(ByVal Value As Single)
            ' The non-fiber yield has its own bounds, independent of YldFC_Default, so the two
            ' yields may be set in either order.
            Select Case Value
                Case Is < YldNFC_Default_MIN
                    BadInputs &= "YldNFC_Default = " & Value & " (Minimum Value = " & YldNFC_Default_MIN & "), "
                Case Is > YldNFC_Default_MAX
                    BadInputs &= "YldNFC_Default = " & Value & " (Maximum Value = " & YldNFC_Default_MAX & "), "
                Case Else
                    _YldNFC_Default = Value
            End Select
        End Set
    End Property
    ''' <summary>Select the passage rate equation to use: "NRC" is for single compartment, non-selective and "DMIBASED" for the dry matter intake based selective (Illinois river model)</summary>
    Public Property PsgRateEquation() As String
        Get
            Return _PsgRateEquation
        End Get
        Set(ByVal Value As String)
            ' Stored exactly as given: case and spelling are not normalised and the value is not
            ' checked against the two names in the summary, so "nrc" or a typo is kept unchanged.
            _PsgRateEquation = Value
        End Set
    End Property
    ''' <summary>Whole cottonseed fat (as % of DM)</summary>
    Public Property FBW() As Single
        Get
            Return _FBW
        End Get
        Set(ByVal Value As Single)
            ' Whole cottonseed fat, range-checked like the other numeric inputs; a rejected value
            ' adds an FBW entry to BadInputs.
            Select Case Value
                Case Is < FBW_MIN
                    BadInputs &= "FBW = " & Value & " (Minimum Value = " & FBW_MIN & "), "
                Case Is > FBW_MAX
                    BadInputs &= "FBW = " & Value & " (Maximum Value = " & FBW_MAX & "), "
                Case Else
                    _FBW = Value
            End Select
        End Set
    End Property
    ''' <summary>Total dry matter feeding rate (lb/day)</summary>
    Public Property TotalDMFed() As Single
        Get
            Return _TotalDMFed
        End Get
        Set(ByVal Value As Single)
            ' Total dry matter feeding rate in lb/day, checked only against its own bounds and not
            ' against the forage and concentrate totals below.
            Select Case Value
                Case Is < TotalDMFed_MIN
                    BadInputs &= "TotalDMFed = " & Value & " (Minimum Value = " & TotalDMFed_MIN & "), "
                Case Is > TotalDMFed_MAX
                    BadInputs &= "TotalDMFed = " & Value & " (Maximum Value = " & TotalDMFed_MAX & "), "
                Case Else
                    _TotalDMFed = Value
            End Select
        End Set
    End Property
    ''' <summary>Diet crude protein concentration (% of dry matter)</summary>
    Public Property DietCPConc() As Single
        Get
            Return _DietCPConc
        End Get
        Set(ByVal Value As Single)
            ' DietCPConc and TotalDietCP are separate properties with separate bounds, and neither
            ' setter reads the other, so they can hold values that do not agree.
            Select Case Value
                Case Is < DietCPConc_MIN
                    BadInputs &= "DietCPConc = " & Value & " (Minimum Value = " & DietCPConc_MIN & "), "
                Case Is > DietCPConc_MAX
                    BadInputs &= "DietCPConc = " & Value & " (Maximum Value = " & DietCPConc_MAX & "), "
                Case Else
                    _DietCPConc = Value
            End Select
        End Set
    End Property
    ''' <summary>Total diet neutral detergent fiber (NDF) for the ration</summary>
    Public Property TotalDietNDF() As Single
        Get
            Return _TotalDietNDF
        End Get
        Set(ByVal Value As Single)
            ' Total diet NDF is range-checked alone; the forage and concentrate amounts are not
            ' used here.
            Select Case Value
                Case Is < TotalDietNDF_MIN
                    BadInputs &= "TotalDietNDF = " & Value & " (Minimum Value = " & TotalDietNDF_MIN & "), "
                Case Is > TotalDietNDF_MAX
                    BadInputs &= "TotalDietNDF = " & Value & " (Maximum Value = " & TotalDietNDF_MAX & "), "
                Case Else
                    _TotalDietNDF = Value
            End Select
        End Set
    End Property
    ''' <summary>Total crude protein concentration and quantity fed for the ration</summary>
    Public Property TotalDietCP() As Single
        Get
            Return _TotalDietCP
        End Get
        Set(ByVal Value As Single)
            ' Stored only if it lies within TotalDietCP_MIN to TotalDietCP_MAX inclusive;
            ' otherwise the earlier total is kept.
            Select Case Value
                Case Is < TotalDietCP_MIN
                    BadInputs &= "TotalDietCP = " & Value & " (Minimum Value = " & TotalDietCP_MIN & "), "
                Case Is > TotalDietCP_MAX
                    BadInputs &= "TotalDietCP = " & Value & " (Maximum Value = " & TotalDietCP_MAX & "), "
                Case Else
                    _TotalDietCP = Value
            End Select
        End Set
    End Property
    ''' <summary>Total forage quantity fed for the ration</summary>
    Public Property TotalDietForage() As Single
        Get
            Return _TotalDietForage
        End Get
        Set(ByVal Value As Single)
            ' Forage and concentrate totals are checked separately; nothing here makes them add up
            ' to TotalDMFed.
            Select Case Value
                Case Is < TotalDietForage_MIN
                    BadInputs &= "TotalDietForage = " & Value & " (Minimum Value = " & TotalDietForage_MIN & "), "
                Case Is > TotalDietForage_MAX
                    BadInputs &= "TotalDietForage = " & Value & " (Maximum Value = " & TotalDietForage_MAX & "), "
                Case Else
                    _TotalDietForage = Value
            End Select
        End Set
    End Property
    ''' <summary>Total concentrate quantity fed for the ration</summary>
    Public Property TotalDietConc() As Single
        Get
            Return _TotalDietConc
        End Get
        Set(ByVal Value As Single)
            ' A concentrate value outside its bounds is reported with its own name, and the forage
            ' value already stored stays as it was.
            Select Case Value
                Case Is < TotalDietConc_MIN
                    BadInputs &= "TotalDietConc = " & Value & " (Minimum Value = " & TotalDietConc_MIN & "), "
                Case Is > TotalDietConc_MAX
                    BadInputs &= "TotalDietConc = " & Value & " (Maximum Value = " & TotalDietConc_MAX & "), "
                Case Else
                    _TotalDietConc = Value
            End Select
        End Set
    End Property
    ''' <summary>Forage acid detergent fiber (ADF) concentration and quantity fed for the ration</summary>
    Public Property TotalDietForageADF() As Single
        Get
            Return _TotalDietForageADF
        End Get
        Set(ByVal Value As Single)
            ' Same inclusive range test for forage ADF; like every numeric setter in this region,
            ' a failure only appends text and never raises an exception.
            Select Case Value
                Case Is < TotalDietForageADF_MIN
                    BadInputs &= "TotalDietForageADF = " & Value & " (Minimum Value = " & TotalDietForageADF_MIN & "), "
                Case Is > TotalDietForageADF_MAX
                    BadInputs &= "TotalDietForageADF = " & Value & " (Maximum Value = " & TotalDietForageADF_MAX & "), "
                Case Else
                    _TotalDietForageADF = Value
            End Select
        End Set
    End Property

#End Region

End Class

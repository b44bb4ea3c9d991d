Option Strict On

Partial Public Class clsCattle

#Region " Breed Parameters "
#Region " Properties "
    ''' <summary>
    ''' Breed_MilkFat_3
    ''' </summary>
    ''' <value>&gt;= Table_Breed_MilkFat_MIN AndAlso &lt;= Table_Breed_MilkFat_MAX</value>
    Public Property Breed_3_Table_MilkFat() As Single
        Get
            Return _Breed_3_Table_MilkFat
        End Get
        Set(ByVal value As Single)
            ' The range is inclusive, so values equal to MIN or MAX are accepted. Or, unlike
            ' OrElse, evaluates both comparisons, which only matters for speed here. A NaN
            ' compares false against both bounds, so it passes this check and is stored.
            If value < Table_Breed_MilkFat_MIN Or value > Table_Breed_MilkFat_MAX Then
                ' ErrorMsg is assigned rather than appended to first, so it holds only the latest
                ' failure. It keeps that text after the exception is thrown.
                ErrorMsg = "Invalid Breed_3_Table_MilkFat Value" & vbCrLf
                ' CStr formats the Single bounds using the current culture, so the message text
                ' depends on machine settings. With hypothetical bounds 3.5 and 5, the second line
                ' reads "Breed_3_Table_MilkFat must be between 3.5 and 5." under an English
                ' culture, and "3,5" under a culture that uses a comma as the decimal separator.
                ' The trailing underscore carries the statement onto the next line.
                ErrorMsg &= "Breed_3_Table_MilkFat must be between " & CStr(Table_Breed_MilkFat_MIN) & _
                    " and " & CStr(Table_Breed_MilkFat_MAX) & "."
                ' The throw comes before any assignment, so a rejected value leaves the previously
                ' stored MilkFat unchanged.
                Throw New System.ApplicationException(ErrorMsg)
            Else
                ' This branch runs only when both comparisons are False. With hypothetical bounds
                ' 3.5 and 5, a value of 5 makes 5 > 5 False and is stored, while 5.01 makes the
                ' second comparison True and never reaches this assignment.
                _Breed_3_Table_MilkFat = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Breed_MilkProtein_3
    ''' </summary>
    ''' <value>&gt;= Table_Breed_MilkProtein_MIN AndAlso &lt;= Table_Breed_MilkProtein_MAX</value>
    Public Property Breed_3_Table_MilkProtein() As Single
        Get
            ' The getter reads _Breed_3_Table_MilkProtein directly and neither recalculates nor
            ' rechecks it, so it returns the last value the setter accepted.
            Return _Breed_3_Table_MilkProtein
        End Get
        Set(ByVal value As Single)
            ' This is the same inclusive MIN/MAX rule as for MilkFat. On failure ErrorMsg is
            ' replaced and the stored value stays as it was.
            If value < Table_Breed_MilkProtein_MIN Or value > Table_Breed_MilkProtein_MAX Then
                ' The header line names the property and ends with vbCrLf, so the exception
                ' message spans two lines: the header, then the allowed range.
                ErrorMsg = "Invalid Breed_3_Table_MilkProtein Value" & vbCrLf
                ErrorMsg &= "Breed_3_Table_MilkProtein must be between " & CStr(Table_Breed_MilkProtein_MIN) & _
                    " and " & CStr(Table_Breed_MilkProtein_MAX) & "."
                ' ApplicationException does not derive from ArgumentException, so a caller
                ' catching only ArgumentException or ArgumentOutOfRangeException will not
                ' intercept this. Catching ApplicationException or Exception will, and ex.Message
                ' equals the ErrorMsg text built just above.
                Throw New System.ApplicationException(ErrorMsg)
            Else
                ' This assignment is reached only after the value has passed both bounds,
                ' inclusive at each end.
                _Breed_3_Table_MilkProtein = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Breed_Target_1st_Breeding_3
    ''' </summary>
    ''' <value>&gt;= Table_Breed_Target_1st_Breeding_MIN AndAlso &lt;= Table_Breed_Target_1st_Breeding_MAX</value>
    Public Property Breed_3_Table_Target_1st_Breeding() As Single
        Get
            ' Target_1st_Breeding is held as a Single, so fractional values inside the range are
            ' accepted and come back unrounded.
            Return _Breed_3_Table_Target_1st_Breeding
        End Get
        Set(ByVal value As Single)
            ' This is an inclusive check against the Target_1st_Breeding bounds. Out-of-range
            ' input throws ApplicationException and leaves the old value in place.
            If value < Table_Breed_Target_1st_Breeding_MIN Or value > Table_Breed_Target_1st_Breeding_MAX Then
                ' The property name is written into both message strings as literal text rather
                ' than taken from the code, so renaming the property leaves the old name in the
                ' message unless both strings are edited too.
                ErrorMsg = "Invalid Breed_3_Table_Target_1st_Breeding Value" & vbCrLf
                ErrorMsg &= "Breed_3_Table_Target_1st_Breeding must be between " & CStr(Table_Breed_Target_1st_Breeding_MIN) & _
                    " and " & CStr(Table_Breed_Target_1st_Breeding_MAX) & "."
                ' Because the throw leaves the setter, a caller that sets several breed properties
                ' in sequence without catching stops at the first bad value. Properties set before
                ' it keep their new values, and those after it are not touched.
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _Breed_3_Table_Target_1st_Breeding = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Breed_Hide_Thickness_3
    ''' </summary>
    ''' <value>&gt;= Table_Breed_HideThickness_MIN AndAlso &lt;= Table_Breed_HideThickness_MAX</value>
    Public Property Breed_3_Table_HideThickness() As Single
        Get
            ' The getter returns the last accepted HideThickness. A rejected set leaves this read
            ' unaffected.
            Return _Breed_3_Table_HideThickness
        End Get
        Set(ByVal value As Single)
            ' This is an inclusive check against the HideThickness bounds, with the same
            ' replace-message-then-throw behaviour as the other breed setters.
            If value < Table_Breed_HideThickness_MIN Or value > Table_Breed_HideThickness_MAX Then
                ErrorMsg = "Invalid Breed_3_Table_HideThickness Value" & vbCrLf
                ErrorMsg &= "Breed_3_Table_HideThickness must be between " & CStr(Table_Breed_HideThickness_MIN) & _
                    " and " & CStr(Table_Breed_HideThickness_MAX) & "."
                ' ErrorMsg is the only state changed before this throw, so a caller can catch the
                ' exception and retry with a corrected value without any cleanup.
                Throw New System.ApplicationException(ErrorMsg)
            Else
                _Breed_3_Table_HideThickness = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Breed_z_3
    ''' </summary>
    Public Property Breed_3_Table_z() As Single
        Get
            ' Because the setter never rejects input, code reading z cannot assume it lies in any
            ' range. Zero, negative values and NaN can all come back from this getter.
            Return _Breed_3_Table_z
        End Get
        Set(ByVal value As Single)
            ' Unlike the other breed table properties, z has no range check. Any Single, including
            ' negative values and NaN, is stored as given.
            _Breed_3_Table_z = value
        End Set
    End Property
    ''' <summary>
    ''' Breed_r_3
    ''' </summary>
    Public Property Breed_3_Table_r() As Single
        Get
            ' As with z, the returned value is bound by no rule. Whatever Single was last assigned
            ' comes back unchanged.
            Return _Breed_3_Table_r
        End Get
        Set(ByVal value As Single)
            ' r is stored unchecked, the same as z.
            _Breed_3_Table_r = value
        End Set
    End Property

#End Region
#End Region

#Region "Properties"
    ''' <summary>
    ''' The flag passes straight through. Both True and False are accepted, and the setter stores
    ''' the flag with no side effect or recalculation.
    ''' </summary>
    Public Property MVA_kp_Switch() As Boolean
        Get
            Return _MVA_kp_Switch
        End Get
        Set(ByVal value As Boolean)
            _MVA_kp_Switch = value
        End Set
    End Property

#Region "clsRation Properties"
    ''' <summary>
    ''' This is read-only, so callers cannot swap in a different clsRation. The returned object is
    ''' the one held here, so changes made to its members are seen by this class.
    ''' </summary>
    Public ReadOnly Property Ration() As clsRation
        Get
            ' The field is returned as is. If _Ration holds Nothing, callers receive Nothing and
            ' have to check before touching its members.
            Return _Ration
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Unlike Ration, GIT has a public setter, so a caller can replace the whole sub-object. Any
    ''' reference obtained from an earlier read still points at the old instance.
    ''' </summary>
    Public Property GIT() As clsGIT
        Get
            ' The held reference is returned, so two reads with no set between them yield the same
            ' object, and changes to its members are seen through both.
            Return _GIT
        End Get
        Set(ByVal value As clsGIT)
            ' No Nothing check is made. Assigning Nothing replaces the current GIT, and later uses
            ' must cope with that.
            _GIT = value
        End Set
    End Property
    ''' <summary>
    ''' Uterus follows the same read/write reference pattern as GIT. Replacing it changes what every
    ''' later read returns, while references taken earlier stay on the previous instance.
    ''' </summary>
    Public Property Uterus() As clsUterus
        Get
            Return _Uterus
        End Get
        Set(ByVal value As clsUterus)
            ' Uterus accepts any reference, including Nothing, without validation.
            _Uterus = value
        End Set
    End Property
    ''' <summary>
    ''' MG is a read/write reference like GIT. The getter hands back the held instance itself, not a
    ''' copy.
    ''' </summary>
    Public Property MG() As clsMammaryGland
        Get
            Return _MG
        End Get
        Set(ByVal value As clsMammaryGland)
            ' MG accepts any reference, including Nothing, without validation.
            _MG = value
        End Set
    End Property
    ''' <summary>
    ''' Setting Growth replaces the instance returned by every later read of this property.
    ''' </summary>
    Public Property Growth() As clsGrowth
        Get
            Return _Growth
        End Get
        Set(ByVal value As clsGrowth)
            ' Growth accepts any reference, including Nothing, without validation.
            _Growth = value
        End Set
    End Property
    ''' <summary>
    ''' Reserves follows the same reference pattern as the other sub-object properties: one field,
    ''' read and replaced as a whole.
    ''' </summary>
    Public Property Reserves() As clsReserves
        Get
            Return _Reserves
        End Get
        Set(ByVal value As clsReserves)
            ' Reserves accepts any reference, including Nothing, without validation.
            _Reserves = value
        End Set
    End Property
    ''' <summary>
    ''' The getter returns whichever clsWool instance the _Wool field currently holds.
    ''' </summary>
    Public Property Wool() As clsWool
        Get
            Return _Wool
        End Get
        Set(ByVal value As clsWool)
            ' Wool accepts any reference, including Nothing, without validation.
            _Wool = value
        End Set
    End Property

    ''' <summary>
    ''' Age_Days, like the other ReadOnly values below, can only be changed from inside the class.
    ''' It reports whatever was last stored there.
    ''' </summary>
    Public ReadOnly Property Age_Days() As Integer
        Get
            ' An Integer cannot hold a fraction of a day, so any fractional age has to be rounded
            ' or truncated before it goes into _Age_Days.
            Return _Age_Days
        End Get
    End Property
    Public ReadOnly Property CI_Days() As Integer
        Get
            Return _CI_Days
        End Get
    End Property
    Public ReadOnly Property AOFC_Days() As Integer
        Get
            Return _AOFC_Days
        End Get
    End Property
    ''' <summary>
    ''' SBW and the other weights below are Single, which keeps about seven significant digits. For
    ''' example, 550.123456 would read back as roughly 550.1235.
    ''' </summary>
    Public ReadOnly Property SBW() As Single
        Get
            Return _SBW
        End Get
    End Property
    Public ReadOnly Property FBW() As Single
        Get
            Return _FBW
        End Get
    End Property
    Public ReadOnly Property MSBW() As Single
        Get
            Return _MSBW
        End Get
    End Property
    Public ReadOnly Property MFBW() As Single
        Get
            Return _MFBW
        End Get
    End Property
    ''' <summary>
    ''' MetabolicBW is returned as held in its field. This getter does not derive it from SBW or
    ''' from any other weight on read.
    ''' </summary>
    Public ReadOnly Property MetabolicBW() As Single
        Get
            Return _MetabolicBW
        End Get
    End Property
    Public ReadOnly Property EBW() As Single
        Get
            Return _EBW
        End Get
    End Property
    Public ReadOnly Property SRW() As Single
        Get
            Return _SRW
        End Get
    End Property
    ''' <summary>
    ''' EquivSBW and EquivEBW are separate fields from SBW and EBW, and reading one never alters
    ''' another.
    ''' </summary>
    Public ReadOnly Property EquivSBW() As Single
        Get
            Return _EquivSBW
        End Get
    End Property
    Public ReadOnly Property EquivEBW() As Single
        Get
            Return _EquivEBW
        End Get
    End Property

    ''' <summary>
    ''' X indexes the backing array directly. An index outside the array's bounds throws
    ''' IndexOutOfRangeException rather than returning a default.
    ''' </summary>
    Public ReadOnly Property TargetSBW(ByVal X As Integer) As Single
        Get
            ' The getter adds no clamping. For a backing array with upper bound 4, X from 0 to 4
            ' returns an element, while X = 5 or X = -1 throws.
            Return _TargetSBW(X)
        End Get
    End Property
    ''' <summary>
    ''' This indexer indexes directly, like TargetSBW(X). A valid X is bounded by this array's own
    ''' length, which need not match the TargetSBW array.
    ''' </summary>
    Public ReadOnly Property TargetFBW(ByVal X As Integer) As Single
        Get
            Return _TargetFBW(X)
        End Get
    End Property
    Public ReadOnly Property TargetSWG(ByVal X As Integer) As Single
        Get
            Return _TargetSWG(X)
        End Get
    End Property
    Public ReadOnly Property TargetADG(ByVal X As Integer) As Single
        Get
            Return _TargetADG(X)
        End Get
    End Property
    ''' <summary>
    ''' This returns the backing array itself, not a copy. Writing into the returned array changes
    ''' what TargetSBW(X) later returns.
    ''' </summary>
    Public ReadOnly Property TargetSBW() As System.Array
        Get
            ' Under Option Strict On a value typed as System.Array cannot be indexed with
            ' parentheses, so callers use GetValue and SetValue or cast back to the element array
            ' type. SetValue with an incompatible value type throws InvalidCastException. Writing
            ' c.TargetSBW with no argument selects this overload, while c.TargetSBW(2) selects the
            ' indexed property.
            Return _TargetSBW
        End Get
    End Property
    ''' <summary>
    ''' This returns the live TargetFBW array. Element writes by callers change the stored targets.
    ''' </summary>
    Public ReadOnly Property TargetFBW() As System.Array
        Get
            ' Typing the result as System.Array still gives callers Length and GetUpperBound, so a
            ' loop over the targets can be sized without knowing how the array was declared.
            Return _TargetFBW
        End Get
    End Property
    ''' <summary>
    ''' This returns the live TargetSWG array. Element writes by callers change the stored targets.
    ''' </summary>
    Public ReadOnly Property TargetSWG() As System.Array
        Get
            ' The same reference is returned on every read, so a caller holding it sees element
            ' writes made through any other holder of that array.
            Return _TargetSWG
        End Get
    End Property
    ''' <summary>
    ''' This returns the live TargetADG array. Element writes by callers change the stored targets.
    ''' </summary>
    Public ReadOnly Property TargetADG() As System.Array
        Get
            ' Array.Clear or Array.Sort on the returned reference alters the stored targets in
            ' place, because no copy is made.
            Return _TargetADG
        End Get
    End Property
    ''' <summary>
    ''' Target_SBW is a single value, separate from the TargetSBW array and its indexer. The names
    ''' differ only by the underscore.
    ''' </summary>
    Public ReadOnly Property Target_SBW() As Single
        Get
            ' Target_SBW takes no parameter and returns a Single field of its own, so c.Target_SBW
            ' and c.TargetSBW(0) read different storage even when their values happen to match.
            Return _Target_SBW
        End Get
    End Property
    Public ReadOnly Property Target_SWG() As Single
        Get
            Return _Target_SWG
        End Get
    End Property
    Public ReadOnly Property Target_Days() As Integer
        Get
            Return _Target_Days
        End Get
    End Property
    Public ReadOnly Property SWG() As Single
        Get
            ' SWG and EBG are returned as held. Neither getter derives its value from the weight
            ' fields when read.
            Return _SWG
        End Get
    End Property
    Public ReadOnly Property EBG() As Single
        Get
            Return _EBG
        End Get
    End Property

    Public ReadOnly Property Breed_NEm() As Single
        Get
            ' The Breed_ getters read fields such as _Breed_NEm. The validated Breed_3_Table_
            ' setters above write only their own _Breed_3_Table_ fields, so setting one of them
            ' does not assign the matching Breed_ field read here.
            Return _Breed_NEm
        End Get
    End Property
    Public ReadOnly Property Breed_BirthWt() As Single
        Get
            Return _Breed_BirthWt
        End Get
    End Property
    Public ReadOnly Property Breed_PeakMilk() As Single
        Get
            Return _Breed_PeakMilk
        End Get
    End Property
    Public ReadOnly Property Breed_MilkFat() As Single
        Get
            ' This getter applies no range check of its own. Only the Breed_3_Table_MilkFat setter
            ' tests values against Table_Breed_MilkFat_MIN and Table_Breed_MilkFat_MAX.
            Return _Breed_MilkFat
        End Get
    End Property
    Public ReadOnly Property Breed_MilkProtein() As Single
        Get
            Return _Breed_MilkProtein
        End Get
    End Property
    Public ReadOnly Property Breed_Target1stBreeding() As Single
        Get
            Return _Breed_Target1stBreeding
        End Get
    End Property
    Public ReadOnly Property Breed_HideThickness() As Single
        Get
            Return _Breed_HideThickness
        End Get
    End Property
    Public ReadOnly Property Breed_z() As Single
        Get
            ' Like Breed_3_Table_z, this getter enforces no range, so any Single held in _Breed_z
            ' may come back.
            Return _Breed_z
        End Get
    End Property
    Public ReadOnly Property Breed_r() As Single
        Get
            Return _Breed_r
        End Get
    End Property
    Public ReadOnly Property CETI() As Single
        Get
            Return _CETI
        End Get
    End Property
    Public ReadOnly Property PETI() As Single
        Get
            Return _PETI
        End Get
    End Property
    Public ReadOnly Property WOL() As Single
        Get
            Return _WOL
        End Get
    End Property
    ''' <summary>
    ''' LactNum is an Integer returned without checks, so zero or a negative count passes straight
    ''' through if the field holds one.
    ''' </summary>
    Public ReadOnly Property LactNum() As Integer
        Get
            Return _LactNum
        End Get
    End Property
    ''' <summary>
    ''' DaysAt1stBreeding is a Single while Age_Days is an Integer, so comparing the two widens
    ''' Age_Days to Single. For example, Age_Days 400 against 399.5 compares as 400.0 &gt; 399.5,
    ''' which is True.
    ''' </summary>
    Public ReadOnly Property DaysAt1stBreeding() As Single
        Get
            Return _DaysAt1stBreeding
        End Get
    End Property
    Public ReadOnly Property NELact_to_MELact_Dairy() As Single
        Get
            Return _NELact_to_MELact_Dairy
        End Get
    End Property
    ''' <summary>
    ''' NELact_to_MELact and NELact_to_MELact_Dairy are distinct fields. Neither getter chooses
    ''' between them, so the caller has to pick the one it needs.
    ''' </summary>
    Public ReadOnly Property NELact_to_MELact() As Single
        Get
            Return _NELact_to_MELact
        End Get
    End Property
    Public ReadOnly Property NPLact_to_MPLact() As Single
        Get
            Return _NPLact_to_MPLact
        End Get
    End Property
    ''' <summary>
    ''' peNDF_Req, peNDF_Capacity and peNDF_Balance are three independent fields, and the balance is
    ''' not computed from the other two when read.
    ''' </summary>
    Public ReadOnly Property peNDF_Req() As Single
        Get
            Return _peNDF_Req
        End Get
    End Property
    Public ReadOnly Property peNDF_Capacity() As Single
        Get
            Return _peNDF_Capacity
        End Get
    End Property
    Public ReadOnly Property peNDF_Balance() As Single
        Get
            Return _peNDF_Balance
        End Get
    End Property
    ''' <summary>
    ''' per_peNDF_Req is its own field, separate from peNDF_Req, and is returned without any
    ''' conversion.
    ''' </summary>
    Public ReadOnly Property per_peNDF_Req() As Single
        Get
            Return _per_peNDF_Req
        End Get
    End Property
    Public ReadOnly Property L1_NEm_Factor() As Single
        Get
            Return _L1_NEm_Factor
        End Get
    End Property
    ''' <summary>
    ''' L1_NEm_Req and L1_NEm_Factor are separate fields. This getter returns the held requirement
    ''' and does not apply the factor.
    ''' </summary>
    Public ReadOnly Property L1_NEm_Req() As Single
        Get
            Return _L1_NEm_Req
        End Get
    End Property

    ''' <summary>
    ''' Under Option Strict On the Hashtable's Object result must be converted explicitly, which
    ''' CSng does. A key that is not present makes the Hashtable return Nothing, and CSng(Nothing)
    ''' gives 0, so a misspelt key reads as zero instead of raising an error.
    ''' </summary>
    Public ReadOnly Property L1_per_TDN_1X(ByVal X As String) As Single
        Get
            ' A stored value that cannot be converted to Single raises InvalidCastException here.
            Return CSng(_L1_per_TDN_1X(X))
        End Get
    End Property
    ''' <summary>
    ''' Passing Nothing as X makes the Hashtable indexer throw ArgumentNullException before CSng
    ''' runs. For an entry holding a boxed Double 12.75, CSng returns 12.75, and a boxed Integer 3
    ''' comes back as 3.0.
    ''' </summary>
    Public ReadOnly Property L1_DE_1X_Conc(ByVal X As String) As Single
        Get
            Return CSng(_L1_DE_1X_Conc(X))
        End Get
    End Property
    ''' <summary>
    ''' Each keyed read does a fresh lookup, so a value written into the table after an earlier read
    ''' is returned on the next call.
    ''' </summary>
    Public ReadOnly Property L1_MEng_1X_Conc(ByVal X As String) As Single
        Get
            Return CSng(_L1_MEng_1X_Conc(X))
        End Get
    End Property
    ''' <summary>
    ''' A boxed Double that needs more precision than Single can hold loses digits in CSng. For
    ''' example, 0.123456789 comes back as about 0.1234568.
    ''' </summary>
    Public ReadOnly Property L1_NEm_1X_Conc(ByVal X As String) As Single
        Get
            Return CSng(_L1_NEm_1X_Conc(X))
        End Get
    End Property
    ''' <summary>
    ''' This overload reads one entry of the _L1_NEm_1X table. The key used has no effect on the
    ''' separate L1_Total_NEm_1X value.
    ''' </summary>
    Public ReadOnly Property L1_NEm_1X(ByVal X As String) As Single
        Get
            Return CSng(_L1_NEm_1X(X))
        End Get
    End Property
    ''' <summary>
    ''' This overload, with no argument, returns the Hashtable itself. ReadOnly only stops the
    ''' reference being replaced, so callers can add, remove or overwrite entries, and the keyed
    ''' overload will see those changes.
    ''' </summary>
    Public ReadOnly Property L1_per_TDN_1X() As Hashtable
        Get
            ' Enumerating the returned table with For Each yields DictionaryEntry items in no
            ' guaranteed order, so code that needs the keys in a fixed sequence has to impose its
            ' own ordering.
            Return _L1_per_TDN_1X
        End Get
    End Property
    ''' <summary>
    ''' Each parameterless overload exposes the same Hashtable its keyed overload reads, so Count on
    ''' it tells how many keys a keyed read can actually find.
    ''' </summary>
    Public ReadOnly Property L1_DE_1X_Conc() As Hashtable
        Get
            Return _L1_DE_1X_Conc
        End Get
    End Property
    ''' <summary>
    ''' A Hashtable accepts values of any type, so an entry added through this reference is not
    ''' checked for being numeric until the keyed overload tries to convert it.
    ''' </summary>
    Public ReadOnly Property L1_MEng_1X_Conc() As Hashtable
        Get
            Return _L1_MEng_1X_Conc
        End Get
    End Property
    Public ReadOnly Property L1_NEm_1X_Conc() As Hashtable
        Get
            Return _L1_NEm_1X_Conc
        End Get
    End Property
    Public ReadOnly Property L1_NEm_1X() As Hashtable
        Get
            Return _L1_NEm_1X
        End Get
    End Property
    ''' <summary>
    ''' This total is stored separately from the L1_NEm_1X table. It is not recomputed when the
    ''' table's entries are changed through the property above.
    ''' </summary>
    Public ReadOnly Property L1_Total_NEm_1X() As Single
        Get
            Return _L1_Total_NEm_1X
        End Get
    End Property
    Public ReadOnly Property L1_DMI_Factor() As Single
        Get
            ' L1_DMI_Factor is a single Single field, not keyed like the L1_ tables above it.
            Return _L1_DMI_Factor
        End Get
    End Property

    ''' <summary>
    ''' The keyed lookup behaves like L1_per_TDN_1X: an absent key yields 0, and a value that cannot
    ''' be converted throws.
    ''' </summary>
    Public ReadOnly Property L1_per_TDN(ByVal X As String) As Single
        Get
            ' L1_per_TDN and L1_per_TDN_1X read different Hashtables, so the same key can return
            ' different values from the two.
            Return CSng(_L1_per_TDN(X))
        End Get
    End Property
    Public ReadOnly Property L1_DE_Conc(ByVal X As String) As Single
        Get
            ' Each Conc table is independent of the similarly named non-Conc table, for example
            ' L1_DE_Conc and L1_DE. Updating one does not touch the other.
            Return CSng(_L1_DE_Conc(X))
        End Get
    End Property
    Public ReadOnly Property L1_MEng_Conc(ByVal X As String) As Single
        Get
            Return CSng(_L1_MEng_Conc(X))
        End Get
    End Property
    Public ReadOnly Property L1_NEm_Conc(ByVal X As String) As Single
        Get
            Return CSng(_L1_NEm_Conc(X))
        End Get
    End Property
    Public ReadOnly Property L1_NEl_Conc(ByVal X As String) As Single
        Get
            Return CSng(_L1_NEl_Conc(X))
        End Get
    End Property
    Public ReadOnly Property L1_NEg_Conc(ByVal X As String) As Single
        Get
            Return CSng(_L1_NEg_Conc(X))
        End Get
    End Property
    Public ReadOnly Property L1_TDN(ByVal X As String) As Single
        Get
            ' A key present in L1_TDN need not be present in L1_DE or the others. A key missing
            ' from one table reads as 0 there even if another table holds a value for it.
            Return CSng(_L1_TDN(X))
        End Get
    End Property
    Public ReadOnly Property L1_DE(ByVal X As String) As Single
        Get
            Return CSng(_L1_DE(X))
        End Get
    End Property
    Public ReadOnly Property L1_MEng(ByVal X As String) As Single
        Get
            Return CSng(_L1_MEng(X))
        End Get
    End Property
    ''' <summary>
    ''' L1_NEm(X) reads _L1_NEm, not _L1_NEm_1X, so the two lookups can return different numbers for
    ''' the same key.
    ''' </summary>
    Public ReadOnly Property L1_NEm(ByVal X As String) As Single
        Get
            Return CSng(_L1_NEm(X))
        End Get
    End Property
    Public ReadOnly Property L1_NEl(ByVal X As String) As Single
        Get
            Return CSng(_L1_NEl(X))
        End Get
    End Property
    Public ReadOnly Property L1_NEg(ByVal X As String) As Single
        Get
            Return CSng(_L1_NEg(X))
        End Get
    End Property
    ''' <summary>
    ''' This returns the live per-feed table. Entries changed here change what L1_per_TDN(X)
    ''' returns.
    ''' </summary>
    Public ReadOnly Property L1_per_TDN() As Hashtable
        Get
            Return _L1_per_TDN
        End Get
    End Property
    Public ReadOnly Property L1_DE_Conc() As Hashtable
        Get
            ' Because each parameterless overload returns its live Hashtable, removing a key
            ' through it makes the keyed overload return 0 for that key from then on.
            Return _L1_DE_Conc
        End Get
    End Property
    Public ReadOnly Property L1_MEng_Conc() As Hashtable
        Get
            Return _L1_MEng_Conc
        End Get
    End Property
    Public ReadOnly Property L1_NEm_Conc() As Hashtable
        Get
            Return _L1_NEm_Conc
        End Get
    End Property
    Public ReadOnly Property L1_NEl_Conc() As Hashtable
        Get
            Return _L1_NEl_Conc
        End Get
    End Property
    Public ReadOnly Property L1_NEg_Conc() As Hashtable
        Get
            Return _L1_NEg_Conc
        End Get
    End Property
    Public ReadOnly Property L1_TDN() As Hashtable
        Get
            ' Entries added through this reference appear in the keyed L1_TDN(X) at once, but
            ' L1_Total_TDN stays as it was.
            Return _L1_TDN
        End Get
    End Property
    Public ReadOnly Property L1_DE() As Hashtable
        Get
            Return _L1_DE
        End Get
    End Property
    Public ReadOnly Property L1_MEng() As Hashtable
        Get
            Return _L1_MEng
        End Get
    End Property
    Public ReadOnly Property L1_NEm() As Hashtable
        Get
            Return _L1_NEm
        End Get
    End Property
    Public ReadOnly Property L1_NEl() As Hashtable
        Get
            Return _L1_NEl
        End Get
    End Property
    Public ReadOnly Property L1_NEg() As Hashtable
        Get
            Return _L1_NEg
        End Get
    End Property
    ''' <summary>
    ''' Each L1_Total_ value is a stored field, not a sum taken from the matching Hashtable on read.
    ''' </summary>
    Public ReadOnly Property L1_Total_TDN() As Single
        Get
            Return _L1_Total_TDN
        End Get
    End Property
    Public ReadOnly Property L1_Total_DE() As Single
        Get
            ' Since the totals are fields, L1_Total_DE can differ from the sum of the L1_DE
            ' entries. If the entries were 10 and 20 with a total of 30, adding 5 through the
            ' public table still leaves L1_Total_DE at 30.
            Return _L1_Total_DE
        End Get
    End Property
    Public ReadOnly Property L1_Total_MEng() As Single
        Get
            Return _L1_Total_MEng
        End Get
    End Property
    Public ReadOnly Property L1_Total_NEm() As Single
        Get
            Return _L1_Total_NEm
        End Get
    End Property
    Public ReadOnly Property L1_Total_NEl() As Single
        Get
            Return _L1_Total_NEl
        End Get
    End Property
    Public ReadOnly Property L1_Total_NEg() As Single
        Get
            Return _L1_Total_NEg
        End Get
    End Property
    Public ReadOnly Property Total_DE_Conc() As Single
        Get
            ' Total_DE_Conc and the other Total_ Conc values are single unkeyed numbers. They do
            ' not read the per-key Conc tables when accessed.
            Return _Total_DE_Conc
        End Get
    End Property
    Public ReadOnly Property Total_MEng_Conc() As Single
        Get
            Return _Total_MEng_Conc
        End Get
    End Property
    Public ReadOnly Property Total_NEm_Conc() As Single
        Get
            Return _Total_NEm_Conc
        End Get
    End Property
    Public ReadOnly Property Total_NEl_Conc() As Single
        Get
            Return _Total_NEl_Conc
        End Get
    End Property
    Public ReadOnly Property Total_NEg_Conc() As Single
        Get
            Return _Total_NEg_Conc
        End Get
    End Property
    Public ReadOnly Property Diet_MEng() As Single
        Get
            ' The Diet_ values are separate fields from the L1_Total_ values. For example,
            ' Diet_NEm and L1_Total_NEm are read from different fields and nothing here forces
            ' them to agree.
            Return _Diet_MEng
        End Get
    End Property
    Public ReadOnly Property Diet_NEl() As Single
        Get
            Return _Diet_NEl
        End Get
    End Property
    Public ReadOnly Property Diet_NEg() As Single
        Get
            Return _Diet_NEg
        End Get
    End Property
    Public ReadOnly Property Diet_NEm() As Single
        Get
            Return _Diet_NEm
        End Get
    End Property
    ''' <summary>
    ''' Diet_MEng_Conc and Diet_MEng are independent fields, and neither getter derives one from the
    ''' other.
    ''' </summary>
    Public ReadOnly Property Diet_MEng_Conc() As Single
        Get
            Return _Diet_MEng_Conc
        End Get
    End Property
    Public ReadOnly Property Diet_NEl_Conc() As Single
        Get
            Return _Diet_NEl_Conc
        End Get
    End Property
    Public ReadOnly Property Diet_NEg_Conc() As Single
        Get
            Return _Diet_NEg_Conc
        End Get
    End Property
    Public ReadOnly Property Diet_NEm_Conc() As Single
        Get
            Return _Diet_NEm_Conc
        End Get
    End Property

    ''' <summary>
    ''' Missing keys read as 0 through CSng, the same as the other Hashtable-backed indexers.
    ''' </summary>
    Public ReadOnly Property L1_Prt_a_Factor(ByVal X As String) As Single
        Get
            Return CSng(_L1_Prt_a_Factor(X))
        End Get
    End Property
    Public ReadOnly Property L1_Prt_b_Factor(ByVal X As String) As Single
        Get
            ' Factors a, b, c and d live in four separate Hashtables, so a key can have a factor
            ' in one table and be absent, reading as 0, in another.
            Return CSng(_L1_Prt_b_Factor(X))
        End Get
    End Property
    Public ReadOnly Property L1_Prt_c_Factor(ByVal X As String) As Single
        Get
            Return CSng(_L1_Prt_c_Factor(X))
        End Get
    End Property
    Public ReadOnly Property L1_Prt_d_Factor(ByVal X As String) As Single
        Get
            Return CSng(_L1_Prt_d_Factor(X))
        End Get
    End Property
    Public ReadOnly Property L1_UIP_1X(ByVal X As String) As Single
        Get
            ' L1_UIP_1X(X) and L1_Disc_UIP(X) look up different tables, and the getters apply no
            ' relation between them.
            Return CSng(_L1_UIP_1X(X))
        End Get
    End Property
    Public ReadOnly Property L1_Disc_UIP(ByVal X As String) As Single
        Get
            Return CSng(_L1_Disc_UIP(X))
        End Get
    End Property
    Public ReadOnly Property L1_Disc_UIP_Flow(ByVal X As String) As Single
        Get
            ' L1_Disc_UIP_Flow(X) reads one entry. L1_Total_Disc_UIP_Flow below is a separate
            ' field.
            Return CSng(_L1_Disc_UIP_Flow(X))
        End Get
    End Property
    ''' <summary>
    ''' This returns the live factor table, not a copy.
    ''' </summary>
    Public ReadOnly Property L1_Prt_a_Factor() As Hashtable
        Get
            Return _L1_Prt_a_Factor
        End Get
    End Property
    Public ReadOnly Property L1_Prt_b_Factor() As Hashtable
        Get
            Return _L1_Prt_b_Factor
        End Get
    End Property
    Public ReadOnly Property L1_Prt_c_Factor() As Hashtable
        Get
            Return _L1_Prt_c_Factor
        End Get
    End Property
    Public ReadOnly Property L1_Prt_d_Factor() As Hashtable
        Get
            Return _L1_Prt_d_Factor
        End Get
    End Property
    Public ReadOnly Property L1_UIP_1X() As Hashtable
        Get
            ' Because the table is returned live, adding or removing keys through it changes what
            ' L1_UIP_1X(X) returns for those keys.
            Return _L1_UIP_1X
        End Get
    End Property
    Public ReadOnly Property L1_Disc_UIP() As Hashtable
        Get
            Return _L1_Disc_UIP
        End Get
    End Property
    Public ReadOnly Property L1_Disc_UIP_Flow() As Hashtable
        Get
            Return _L1_Disc_UIP_Flow
        End Get
    End Property
    Public ReadOnly Property L1_Total_Disc_UIP_Flow() As Single
        Get
            ' This total is a field of its own. Editing the L1_Disc_UIP_Flow table through its
            ' public reference does not change it.
            Return _L1_Total_Disc_UIP_Flow
        End Get
    End Property
    ''' <summary>
    ''' The parameterless and keyed DIP_Conc are overloads of one name. Which one is called is
    ''' decided only by whether a key is passed.
    ''' </summary>
    Public ReadOnly Property DIP_Conc() As Hashtable
        Get
            Return _DIP_Conc
        End Get
    End Property
    Public ReadOnly Property L1_Met_Conc() As Hashtable
        Get
            ' Written with no argument, L1_Met_Conc returns the live Hashtable. Written with a
            ' String key, the same name selects the keyed overload and returns a Single.
            Return _L1_Met_Conc
        End Get
    End Property
    Public ReadOnly Property L1_Lys_Conc() As Hashtable
        Get
            Return _L1_Lys_Conc
        End Get
    End Property
    Public ReadOnly Property L1_MP_Conc() As Hashtable
        Get
            Return _L1_MP_Conc
        End Get
    End Property
    ''' <summary>
    ''' An absent key returns 0 rather than throwing.
    ''' </summary>
    Public ReadOnly Property DIP_Conc(ByVal X As String) As Single
        Get
            Return CSng(_DIP_Conc(X))
        End Get
    End Property
    Public ReadOnly Property L1_Met_Conc(ByVal X As String) As Single
        Get
            ' A Nothing key makes the Hashtable indexer throw ArgumentNullException, as in the
            ' other keyed overloads.
            Return CSng(_L1_Met_Conc(X))
        End Get
    End Property
    Public ReadOnly Property L1_Lys_Conc(ByVal X As String) As Single
        Get
            Return CSng(_L1_Lys_Conc(X))
        End Get
    End Property
    Public ReadOnly Property L1_MP_Conc(ByVal X As String) As Single
        Get
            Return CSng(_L1_MP_Conc(X))
        End Get
    End Property

    Public ReadOnly Property L1_peNDF_Factor() As Single
        Get
            ' L1_peNDF_Factor is a single unkeyed Single, unlike the Hashtable-backed L1_
            ' properties around it.
            Return _L1_peNDF_Factor
        End Get
    End Property
    Public ReadOnly Property L1_CP_Intake() As Single
        Get
            ' The protein quantities from here on are plain Single fields, and no getter computes
            ' one from another on read.
            Return _L1_CP_Intake
        End Get
    End Property
    Public ReadOnly Property L1_Recycled_N() As Single
        Get
            Return _L1_Recycled_N
        End Get
    End Property
    Public ReadOnly Property L1_Bact_CP() As Single
        Get
            Return _L1_Bact_CP
        End Get
    End Property
    Public ReadOnly Property L1_Bact_MP() As Single
        Get
            Return _L1_Bact_MP
        End Get
    End Property
    Public ReadOnly Property L1_RUP_MP() As Single
        Get
            Return _L1_RUP_MP
        End Get
    End Property
    Public ReadOnly Property L1_Total_MP() As Single
        Get
            ' L1_Total_MP is its own field and is not summed from L1_Bact_MP and L1_RUP_MP when
            ' read. If those two held 600 and 400, L1_Total_MP would still report its own field,
            ' not a freshly added 1000.
            Return _L1_Total_MP
        End Get
    End Property
    Public ReadOnly Property L1_N_Balance() As Single
        Get
            Return _L1_N_Balance
        End Get
    End Property
    Public ReadOnly Property Total_DIP_Req() As Single
        Get
            Return _Total_DIP_Req
        End Get
    End Property
    Public ReadOnly Property Net_Urinary_Protein_Req() As Single
        Get
            ' The Net_ and Met_ forms of each requirement are separate fields, and the getters
            ' perform no conversion between them.
            Return _Net_Urinary_Protein_Req
        End Get
    End Property
    Public ReadOnly Property Met_Urinary_Protein_Req() As Single
        Get
            Return _Met_Urinary_Protein_Req
        End Get
    End Property
    Public ReadOnly Property Net_Scurf_Protein_Req() As Single
        Get
            Return _Net_Scurf_Protein_Req
        End Get
    End Property
    Public ReadOnly Property Met_Scurf_Protein_Req() As Single
        Get
            Return _Met_Scurf_Protein_Req
        End Get
    End Property
    Public ReadOnly Property Metabolic_Fecal_Protein_Req() As Single
        Get
            Return _Metabolic_Fecal_Protein_Req
        End Get
    End Property
    Public ReadOnly Property Total_MP_Maintenance_Req() As Single
        Get
            ' Total_MP_Maintenance_Req is read from its own field, not summed on read from the
            ' urinary, scurf and fecal values above.
            Return _Total_MP_Maintenance_Req
        End Get
    End Property
    Public ReadOnly Property MET_Abs() As Single
        Get
            ' Each _Abs value is a separate Single field with its own getter, whereas
            ' ABS_AA_Maint_Req below keeps its values in one indexed array.
            Return _MET_Abs
        End Get
    End Property
    Public ReadOnly Property LYS_Abs() As Single
        Get
            Return _LYS_Abs
        End Get
    End Property
    Public ReadOnly Property ARG_Abs() As Single
        Get
            Return _ARG_Abs
        End Get
    End Property
    Public ReadOnly Property THR_Abs() As Single
        Get
            Return _THR_Abs
        End Get
    End Property
    Public ReadOnly Property LEU_Abs() As Single
        Get
            Return _LEU_Abs
        End Get
    End Property
    Public ReadOnly Property ILE_Abs() As Single
        Get
            Return _ILE_Abs
        End Get
    End Property
    Public ReadOnly Property VAL_Abs() As Single
        Get
            Return _VAL_Abs
        End Get
    End Property
    Public ReadOnly Property HIS_Abs() As Single
        Get
            Return _HIS_Abs
        End Get
    End Property
    Public ReadOnly Property PHE_Abs() As Single
        Get
            Return _PHE_Abs
        End Get
    End Property
    Public ReadOnly Property TRP_Abs() As Single
        Get
            Return _TRP_Abs
        End Get
    End Property
    ''' <summary>
    ''' x indexes the backing array directly, so an index outside its bounds throws
    ''' IndexOutOfRangeException. No overload returns the whole array.
    ''' </summary>
    Public ReadOnly Property ABS_AA_Maint_Req(ByVal x As Integer) As Single
        Get
            Return _ABS_AA_Maint_Req(x)
        End Get
    End Property

    Public ReadOnly Property MP_Total_Supply() As Single
        Get
            ' MP_Total_Supply, MP_Total_Req and MP_Total_Bal are three separate fields. Read
            ' together, they form a consistent set only if all three were assigned from the same
            ' calculation.
            Return _MP_Total_Supply
        End Get
    End Property
    Public ReadOnly Property MP_Total_Req() As Single
        Get
            Return _MP_Total_Req
        End Get
    End Property
    ''' <summary>
    ''' The balance is a stored field. It is not recomputed from MP_Total_Supply and MP_Total_Req
    ''' when read.
    ''' </summary>
    Public ReadOnly Property MP_Total_Bal() As Single
        Get
            Return _MP_Total_Bal
        End Get
    End Property
    Public ReadOnly Property MP_Maint_Supply() As Single
        Get
            ' The maintenance, pregnancy, lactation and growth groups each have their own Supply,
            ' Req and Bal fields. The getters read them independently, with no arithmetic.
            Return _MP_Maint_Supply
        End Get
    End Property
    Public ReadOnly Property MP_Maint_Req() As Single
        Get
            Return _MP_Maint_Req
        End Get
    End Property
    ''' <summary>
    ''' If MP_Maint_Supply read 900 and MP_Maint_Req read 850, MP_Maint_Bal would still return its
    ''' own field rather than 50 worked out here.
    ''' </summary>
    Public ReadOnly Property MP_Maint_Bal() As Single
        Get
            Return _MP_Maint_Bal
        End Get
    End Property
    Public ReadOnly Property MP_Preg_Supply() As Single
        Get
            Return _MP_Preg_Supply
        End Get
    End Property
    Public ReadOnly Property MP_Preg_Req() As Single
        Get
            Return _MP_Preg_Req
        End Get
    End Property
    Public ReadOnly Property MP_Preg_Bal() As Single
        Get
            Return _MP_Preg_Bal
        End Get
    End Property
    Public ReadOnly Property MP_Lact_Supply() As Single
        Get
            Return _MP_Lact_Supply
        End Get
    End Property
    Public ReadOnly Property MP_Lact_Req() As Single
        Get
            Return _MP_Lact_Req
        End Get
    End Property
    Public ReadOnly Property MP_Lact_Bal() As Single
        Get
            Return _MP_Lact_Bal
        End Get
    End Property
    Public ReadOnly Property MP_Growth_Supply() As Single
        Get
            Return _MP_Growth_Supply
        End Get
    End Property
    Public ReadOnly Property MP_Growth_Req() As Single
        Get
            Return _MP_Growth_Req
        End Get
    End Property
    Public ReadOnly Property MP_Growth_Bal() As Single
        Get
            Return _MP_Growth_Bal
        End Get
    End Property
    Public ReadOnly Property MP_Reserves_Req() As Single
        Get
            Return _MP_Reserves_Req
        End Get
    End Property
    Public ReadOnly Property MP_Reserves_Bal() As Single
        Get
            Return _MP_Reserves_Bal
        End Get
    End Property
    Public ReadOnly Property MP_Des_Reserves_Req() As Single
        Get
            ' MP_Des_Reserves_Req is a different field from MP_Reserves_Req, and each getter
            ' returns only its own.
            Return _MP_Des_Reserves_Req
        End Get
    End Property
    ''' <summary>
    ''' This is a stored value like the balances. It reflects the last calculation that assigned it.
    ''' </summary>
    Public ReadOnly Property Excess_MP_N() As Single
        Get
            Return _Excess_MP_N
        End Get
    End Property
    Public ReadOnly Property Total_N() As Single
        Get
            ' Total_N, Urea_Cost and Excess_MP_N are held independently, and no getter derives one
            ' from another.
            Return _Total_N
        End Get
    End Property
    Public ReadOnly Property Urea_Cost() As Single
        Get
            Return _Urea_Cost
        End Get
    End Property
    Public ReadOnly Property per_LYS_Allowable_Milk_Prt() As Single
        Get
            ' Each per_ value is a distinct field from its non-per_ counterpart, for example
            ' per_LYS_Allowable_Milk_Prt and LYS_Allowable_Milk_Prt. The getter does not scale one
            ' into the other.
            Return _per_LYS_Allowable_Milk_Prt
        End Get
    End Property
    Public ReadOnly Property per_MET_Allowable_Milk_Prt() As Single
        Get
            Return _per_MET_Allowable_Milk_Prt
        End Get
    End Property
    Public ReadOnly Property per_LYS_MET_Limited_Milk_Prt() As Single
        Get
            Return _per_LYS_MET_Limited_Milk_Prt
        End Get
    End Property
    Public ReadOnly Property Inputted_Milk_Protein() As Single
        Get
            Return _Inputted_Milk_Protein
        End Get
    End Property
    Public ReadOnly Property LYS_Allowable_Milk_Prt() As Single
        Get
            Return _LYS_Allowable_Milk_Prt
        End Get
    End Property
    Public ReadOnly Property MET_Allowable_Milk_Prt() As Single
        Get
            Return _MET_Allowable_Milk_Prt
        End Get
    End Property
    Public ReadOnly Property LYS_MET_Limited_Milk_Prt() As Single
        Get
            ' LYS_MET_Limited_Milk_Prt is held in its own field. It is not taken on read as the
            ' smaller of LYS_Allowable_Milk_Prt and MET_Allowable_Milk_Prt.
            Return _LYS_MET_Limited_Milk_Prt
        End Get
    End Property
    Public ReadOnly Property MP_AllowableMilk() As Single
        Get
            Return _MP_AllowableMilk
        End Get
    End Property
    Public ReadOnly Property MP_AllowableECM() As Single
        Get
            Return _MP_AllowableECM
        End Get
    End Property
    ''' <summary>
    ''' MP_AllowableMilk and MP_AllowableMilk_wo_Reserves are two fields, and this getter does not
    ''' subtract anything to produce one from the other.
    ''' </summary>
    Public ReadOnly Property MP_AllowableMilk_wo_Reserves() As Single
        Get
            Return _MP_AllowableMilk_wo_Reserves
        End Get
    End Property
    Public ReadOnly Property MP_AllowableGain() As Single
        Get
            Return _MP_AllowableGain
        End Get
    End Property
    Public ReadOnly Property MP_AllowableGain_w_Conceptus() As Single
        Get
            ' MP_AllowableGain_w_Conceptus is separate from MP_AllowableGain and is returned
            ' unchanged.
            Return _MP_AllowableGain_w_Conceptus
        End Get
    End Property

    Public ReadOnly Property Basal_NE_Req() As Single
        Get
            ' Basal_NE_Req, Basal_NE_Req_BC_Adjusted and Basal_NE_Req_BC_Temp_Adjusted are three
            ' fields. The Adjust_ values are not applied by these getters, so each stage has to be
            ' read from its own property.
            Return _Basal_NE_Req
        End Get
    End Property
    Public ReadOnly Property Adjust_Body_Comp() As Single
        Get
            Return _Adjust_Body_Comp
        End Get
    End Property
    Public ReadOnly Property Basal_NE_Req_BC_Adjusted() As Single
        Get
            Return _Basal_NE_Req_BC_Adjusted
        End Get
    End Property
    Public ReadOnly Property Adjust_Prev_Temp() As Single
        Get
            Return _Adjust_Prev_Temp
        End Get
    End Property
    Public ReadOnly Property Basal_NE_Req_BC_Temp_Adjusted() As Single
        Get
            Return _Basal_NE_Req_BC_Temp_Adjusted
        End Get
    End Property
    Public ReadOnly Property Adjust_Standing() As Single
        Get
            Return _Adjust_Standing
        End Get
    End Property
    Public ReadOnly Property Adjust_Position_Changes() As Single
        Get
            Return _Adjust_Position_Changes
        End Get
    End Property
    Public ReadOnly Property Adjust_Flat_Dist() As Single
        Get
            Return _Adjust_Flat_Dist
        End Get
    End Property
    Public ReadOnly Property Adjust_Sloped_Dist() As Single
        Get
            Return _Adjust_Sloped_Dist
        End Get
    End Property
    ''' <summary>
    ''' Total_Activity_Energy is read from its own field and is not summed from the four Adjust_
    ''' activity values when read.
    ''' </summary>
    Public ReadOnly Property Total_Activity_Energy() As Single
        Get
            Return _Total_Activity_Energy
        End Get
    End Property
    Public ReadOnly Property NE_Req_wo_Stress() As Single
        Get
            Return _NE_Req_wo_Stress
        End Get
    End Property
    Public ReadOnly Property Ionophore_Factor() As Single
        Get
            Return _Ionophore_Factor
        End Get
    End Property
    Public ReadOnly Property No_Stress_Feed_For_Maint() As Single
        Get
            Return _No_Stress_Feed_For_Maint
        End Get
    End Property
    Public ReadOnly Property NE_Retained() As Single
        Get
            Return _NE_Retained
        End Get
    End Property
    Public ReadOnly Property Surface_Area() As Single
        Get
            Return _Surface_Area
        End Get
    End Property
    ''' <summary>
    ''' Heat_Production and Heat_Production_per_sq_m are separate fields. The second is not produced
    ''' in this getter by dividing by Surface_Area.
    ''' </summary>
    Public ReadOnly Property Heat_Production() As Single
        Get
            Return _Heat_Production
        End Get
    End Property
    Public ReadOnly Property Heat_Production_per_sq_m() As Single
        Get
            Return _Heat_Production_per_sq_m
        End Get
    End Property
    Public ReadOnly Property ExtInsul_Wind() As Single
        Get
            Return _ExtInsul_Wind
        End Get
    End Property
    Public ReadOnly Property ExtInsul_HairDepth() As Single
        Get
            Return _ExtInsul_HairDepth
        End Get
    End Property
    Public ReadOnly Property ExtInsul_CoatCond() As Single
        Get
            Return _ExtInsul_CoatCond
        End Get
    End Property
    Public ReadOnly Property ExtInsul_HideThickness() As Single
        Get
            Return _ExtInsul_HideThickness
        End Get
    End Property
    ''' <summary>
    ''' Total_Ext_Insul does not add up the four ExtInsul_ values on read, and Total_Insul does not
    ''' add Tissue_Insul to it. Each is its own field.
    ''' </summary>
    Public ReadOnly Property Total_Ext_Insul() As Single
        Get
            Return _Total_Ext_Insul
        End Get
    End Property
    Public ReadOnly Property Tissue_Insul() As Single
        Get
            Return _Tissue_Insul
        End Get
    End Property
    Public ReadOnly Property Total_Insul() As Single
        Get
            Return _Total_Insul
        End Get
    End Property
    Public ReadOnly Property LCT() As Single
        Get
            Return _LCT
        End Get
    End Property
    Public ReadOnly Property Cold_Stress_ME_Req() As Single
        Get
            ' The ME and NE cold-stress requirements are held in separate fields, and km is not
            ' applied by any of these getters.
            Return _Cold_Stress_ME_Req
        End Get
    End Property
    ''' <summary>
    ''' km is read-only here and reports the stored value only.
    ''' </summary>
    Public ReadOnly Property km() As Single
        Get
            Return _km
        End Get
    End Property
    Public ReadOnly Property Cold_Stress_NE_Req() As Single
        Get
            Return _Cold_Stress_NE_Req
        End Get
    End Property
    ''' <summary>
    ''' NE_Req_Cold_Stress is a separate field from Cold_Stress_NE_Req even though their names use
    ''' the same words, so the two may hold different values.
    ''' </summary>
    Public ReadOnly Property NE_Req_Cold_Stress() As Single
        Get
            Return _NE_Req_Cold_Stress
        End Get
    End Property
    Public ReadOnly Property Bos_Taurus_HS_Adjust() As Single
        Get
            Return _Bos_Taurus_HS_Adjust
        End Get
    End Property
    ''' <summary>
    ''' The two HS_Adjust values are independent fields, and neither getter chooses between them.
    ''' </summary>
    Public ReadOnly Property Bos_Indicus_HS_Adjust() As Single
        Get
            Return _Bos_Indicus_HS_Adjust
        End Get
    End Property
    Public ReadOnly Property Heat_Stress_NE_Req_Factor() As Single
        Get
            Return _Heat_Stress_NE_Req_Factor
        End Get
    End Property
    Public ReadOnly Property NE_Req_Heat_Stress() As Single
        Get
            Return _NE_Req_Heat_Stress
        End Get
    End Property
    ''' <summary>
    ''' NE_Req is held separately from NE_Req_wo_Stress, NE_Req_Cold_Stress and NE_Req_Heat_Stress.
    ''' Reading one does not update the others.
    ''' </summary>
    Public ReadOnly Property NE_Req() As Single
        Get
            Return _NE_Req
        End Get
    End Property
    Public ReadOnly Property ME_Req_wo_Urea_Cost() As Single
        Get
            ' ME_Req_wo_Urea_Cost and ME_Req are separate fields. ME_Req is not formed here by
            ' adding Urea_Cost.
            Return _ME_Req_wo_Urea_Cost
        End Get
    End Property
    Public ReadOnly Property ME_Req() As Single
        Get
            Return _ME_Req
        End Get
    End Property
    Public ReadOnly Property Feed_for_Maintenance() As Single
        Get
            ' Feed_for_Maintenance is distinct from No_Stress_Feed_For_Maint above, and each reads
            ' its own field.
            Return _Feed_for_Maintenance
        End Get
    End Property

    Public ReadOnly Property MEng_Total_Supply() As Single
        Get
            ' The MEng groups mirror the MP groups. Total, maintenance, pregnancy, lactation and
            ' growth each have Supply, Req and Bal fields, read with no arithmetic.
            Return _MEng_Total_Supply
        End Get
    End Property
    Public ReadOnly Property MEng_Total_Req() As Single
        Get
            Return _MEng_Total_Req
        End Get
    End Property
    ''' <summary>
    ''' This is a stored energy balance. It is not derived on read from MEng_Total_Supply and
    ''' MEng_Total_Req.
    ''' </summary>
    Public ReadOnly Property MEng_Total_Bal() As Single
        Get
            Return _MEng_Total_Bal
        End Get
    End Property
    Public ReadOnly Property MEng_Maint_Supply() As Single
        Get
            Return _MEng_Maint_Supply
        End Get
    End Property
    Public ReadOnly Property MEng_Maint_Req() As Single
        Get
            Return _MEng_Maint_Req
        End Get
    End Property
    Public ReadOnly Property MEng_Maint_Bal() As Single
        Get
            ' MEng_Maint_Bal reports its own field. With hypothetical Supply 30 and Req 28, it is
            ' not worked out on read as 2.
            Return _MEng_Maint_Bal
        End Get
    End Property
    Public ReadOnly Property MEng_Preg_Supply() As Single
        Get
            Return _MEng_Preg_Supply
        End Get
    End Property
    Public ReadOnly Property MEng_Preg_Req() As Single
        Get
            Return _MEng_Preg_Req
        End Get
    End Property
    Public ReadOnly Property MEng_Preg_Bal() As Single
        Get
            Return _MEng_Preg_Bal
        End Get
    End Property
    Public ReadOnly Property MEng_Lact_Supply() As Single
        Get
            Return _MEng_Lact_Supply
        End Get
    End Property
    Public ReadOnly Property MEng_Lact_Req() As Single
        Get
            Return _MEng_Lact_Req
        End Get
    End Property
    Public ReadOnly Property MEng_Lact_Bal() As Single
        Get
            Return _MEng_Lact_Bal
        End Get
    End Property
    Public ReadOnly Property MEng_Growth_Supply() As Single
        Get
            Return _MEng_Growth_Supply
        End Get
    End Property
    Public ReadOnly Property MEng_Growth_Req() As Single
        Get
            Return _MEng_Growth_Req
        End Get
    End Property
    Public ReadOnly Property MEng_Growth_Bal() As Single
        Get
            Return _MEng_Growth_Bal
        End Get
    End Property
    Public ReadOnly Property MEng_Des_Reserves_Req() As Single
        Get
            ' MEng_Des_Reserves_Req returns its own field and is not derived from any of the MEng
            ' balances above.
            Return _MEng_Des_Reserves_Req
        End Get
    End Property
#End Region

End Class

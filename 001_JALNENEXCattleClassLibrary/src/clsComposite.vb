<Serializable()>
Partial Public Class clsComposite

#Region "Properties"

    Private _Name As String

    Public Property Name() As String
        Get
            Return _Name
        End Get
        Set(ByVal value As String)
            _Name = value
        End Set
    End Property

    ''' <summary>
    ''' Source and SourceID share one declaration. Both setters trim, so leading and trailing spaces
    ''' never reach these fields through the properties.
    ''' </summary>
    Private _Source, _SourceID As String

    Public Property Source() As String
        Get
            Return _Source
        End Get
        Set(ByVal value As String)
            ' Trim here is the Visual Basic runtime function, which returns an empty string when
            ' value is Nothing.
            _Source = Trim(value)
        End Set
    End Property

    Public Property SourceID() As String
        Get
            Return _SourceID
        End Get
        Set(ByVal value As String)
            _SourceID = Trim(value)
        End Set
    End Property

    Private _Mill_ID As String

    Public Property Mill_ID() As String
        Get
            Return _Mill_ID
        End Get
        Set(ByVal value As String)
            ' Trimmed like Source. TAG_ID and the Alt_ID properties below store their value as
            ' given.
            _Mill_ID = Trim(value)
        End Set
    End Property

    Private _TAG_ID As String

    Public Property TAG_ID() As String
        Get
            Return _TAG_ID
        End Get
        Set(ByVal value As String)
            _TAG_ID = value
        End Set
    End Property

    Private _Alt_ID_1 As String

    Public Property Alt_ID_1() As String
        Get
            Return _Alt_ID_1
        End Get
        Set(ByVal value As String)
            _Alt_ID_1 = value
        End Set
    End Property

    Private _Alt_ID_2 As String

    Public Property Alt_ID_2() As String
        Get
            Return _Alt_ID_2
        End Get
        Set(ByVal value As String)
            _Alt_ID_2 = value
        End Set
    End Property

    Private _Alt_ID_3 As String

    Public Property Alt_ID_3() As String
        Get
            Return _Alt_ID_3
        End Get
        Set(ByVal value As String)
            _Alt_ID_3 = value
        End Set
    End Property

    Private _Alt_ID_4 As String

    Public Property Alt_ID_4() As String
        Get
            Return _Alt_ID_4
        End Get
        Set(ByVal value As String)
            _Alt_ID_4 = value
        End Set
    End Property

    Private _Product_Type As String

    Public Property Product_Type() As String
        Get
            Return _Product_Type
        End Get
        Set(ByVal value As String)
            _Product_Type = value
        End Set
    End Property

    ''' <summary>
    '''  The ID (index) of the composite in data.Composites.
    ''' </summary>
    ''' <remarks></remarks>
    Private _CompositeID As String

    ''' <summary>
    ''' Held as a String although the field comment calls it an index. No conversion or range check
    ''' happens on set.
    ''' </summary>
    Public Property CompositeID() As String
        Get
            Return _CompositeID
        End Get
        Set(ByVal value As String)
            _CompositeID = value
        End Set
    End Property

    ''' <summary>
    '''  This contains the feeds that make up a composite.
    ''' </summary>
    ''' <remarks></remarks>
    Private _Feeds As ArrayList
    ''' <summary>
    ''' Returns the list itself, not a copy. Members added, removed or reordered through it must
    ''' stay index-aligned with _DMper and _AFper, which the share lookups read by the same
    ''' position.
    ''' </summary>
    Public ReadOnly Property Feeds() As ArrayList
        Get
            Return _Feeds
        End Get
    End Property

    ''' <summary>
    ''' x is a zero-based position. An index outside 0 to Count - 1 raises
    ''' ArgumentOutOfRangeException from the ArrayList.
    ''' </summary>
    Public ReadOnly Property Feeds(ByVal x As Integer) As Object
        Get
            Return _Feeds(x)
        End Get
    End Property

    ''' <summary>
    ''' Looks a member up by ID. Only clsFeed and clsComposite entries are compared; items of any
    ''' other type are skipped. If two members share an ID, the first one wins. Nothing is returned
    ''' when none matches or the list is empty. An ID passed as a String selects this overload even
    ''' if it holds only digits.
    ''' </summary>
    Public ReadOnly Property Feeds(ByVal FeedID As String) As Object
        Get
            If _Feeds.Count > 0 Then
                For i As Integer = 0 To _Feeds.Count - 1
                    ' A composite may list other composites as members, and they are matched the
                    ' same way as plain feeds.
                    If TypeOf _Feeds(i) Is clsFeed Then
                        If CType(_Feeds(i), clsFeed).ID = FeedID Then
                            Return _Feeds(i)
                        End If
                    ElseIf TypeOf _Feeds(i) Is clsComposite Then
                        If CType(_Feeds(i), clsComposite).ID = FeedID Then
                            Return _Feeds(i)
                        End If
                    End If
                Next
            End If
            Return Nothing
        End Get
    End Property
    ''' <summary>
    ''' Default access to Feeds: obj(i) or obj.Item(i) is Feeds(i), and obj(FeedID) is Feeds(FeedID).
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal x As Integer) As Object
        Get
            Return Feeds(x)
        End Get
    End Property
    Default Public ReadOnly Property Item(ByVal FeedID As String) As Object
        Get
            Return Feeds(FeedID)
        End Get
    End Property

    ''' <summary>
    '''  The amounts (of a given feed) which make up the composite.
    ''' </summary>
    ''' <remarks></remarks>
    Private _DMper As ArrayList

    ''' <summary>
    ''' Positional share; the entry at x belongs to the member at the same x in Feeds.
    ''' </summary>
    Public ReadOnly Property DMper(ByVal x As Integer) As Single
        Get
            Return _DMper(x)
        End Get
    End Property

    ''' <summary>
    ''' Share of the first member whose ID equals FeedID, read from _DMper at that member's
    ''' position. Feeds and _DMper must therefore have the same order and length. An empty Feeds
    ''' returns 0.
    ''' </summary>
    Public ReadOnly Property DMper(ByVal FeedID As String) As Single
        Get
            If Me.Feeds.Count > 0 Then
                ' With no match, the loop ends and the getter finishes without a Return, so Visual
                ' Basic yields the Single default of 0. A missing feed and a zero share cannot be
                ' told apart.
                For i As Integer = 0 To Me.Feeds.Count - 1
                    If TypeOf _Feeds(i) Is clsFeed Then
                        If CType(_Feeds(i), clsFeed).ID = FeedID Then
                            ' If _DMper is shorter than _Feeds, this index throws
                            ' ArgumentOutOfRangeException.
                            Return _DMper(i)
                        End If
                    ElseIf TypeOf _Feeds(i) Is clsComposite Then
                        If CType(_Feeds(i), clsComposite).ID = FeedID Then
                            Return _DMper(i)
                        End If
                    End If
                Next
            Else
                Return 0
            End If
        End Get
    End Property

    Private _AFper As ArrayList

    ''' <summary>
    ''' Same positional rule as DMper(x), read from _AFper.
    ''' </summary>
    Public ReadOnly Property AFper(ByVal x As Integer) As Single
        Get
            Return _AFper(x)
        End Get
    End Property

    ''' <summary>
    ''' Mirrors DMper(FeedID) against _AFper, but with no Else branch. Both an empty Feeds and an
    ''' unmatched ID end without a Return and yield 0.
    ''' </summary>
    Public ReadOnly Property AFper(ByVal FeedID As String) As Single
        Get
            If Me.Feeds.Count > 0 Then
                For i As Integer = 0 To Me.Feeds.Count - 1
                    If TypeOf _Feeds(i) Is clsFeed Then
                        If CType(_Feeds(i), clsFeed).ID = FeedID Then
                            Return _AFper(i)
                        End If
                    ElseIf TypeOf _Feeds(i) Is clsComposite Then
                        If CType(_Feeds(i), clsComposite).ID = FeedID Then
                            Return _AFper(i)
                        End If
                    End If
                Next
            End If
        End Get
    End Property

    Private _FeedDataSource As String

    Public Property FeedDataSource() As String
        Get
            Return _FeedDataSource
        End Get
        Set(ByVal value As String)
            _FeedDataSource = value
        End Set
    End Property

    Private _Notes As String

    ''' <summary>
    '''  This is a bin for general notes about the feed. 
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Notes() As String
        Get
            Return _Notes
        End Get
        Set(ByVal value As String)
            _Notes = value
        End Set
    End Property

    Private _per_Topdress As Single

    ''' <summary>
    ''' The percent of the composite that is topdress.  Note: some composites are topdress only (ex. minerals).
    ''' </summary>
    ''' <remarks></remarks>
    Public Property per_Topdress() As Single
        Get
            Return _per_Topdress
        End Get
        Set(ByVal value As Single)
            _per_Topdress = value
        End Set
    End Property

    Private _FeedingSheet_Exclude As Boolean

    Public Property FeedingSheet_Exclude() As Boolean
        Get
            Return _FeedingSheet_Exclude
        End Get
        Set(ByVal value As Boolean)
            _FeedingSheet_Exclude = value
        End Set
    End Property

    Private _Password As String

    Public Property Password() As String
        Get
            Return _Password
        End Get
        Set(ByVal value As String)
            _Password = value
        End Set
    End Property

    Private _WorkingPrice As Single
    ''' <summary>
    ''' While IndependentWorkingPrice is False, the stored _WorkingPrice is ignored on read. The
    ''' getter calls ComputeWeightedAverages and returns _BasePrice instead, so a value set here
    ''' only shows once the flag is True. Every read in that mode repeats the call.
    ''' </summary>
    Public Property WorkingPrice() As Single
        Get
            If _IndependentWorkingPrice = True Then
                Return _WorkingPrice
            Else
                ComputeWeightedAverages()
                Return _BasePrice
            End If
        End Get
        Set(ByVal value As Single)
            ' Stored whatever IndependentWorkingPrice holds; setting a price does not change the
            ' flag.
            _WorkingPrice = value
        End Set
    End Property

    ''' <summary>
    ''' If true, then the composite price is left de-linked (or independent) from the feeds that make it up.
    ''' If false, then the price is computed as the weighted average of the prices of the feeds.
    ''' </summary>
    ''' <remarks></remarks>
    Private _IndependentWorkingPrice As Boolean
    ''' <summary>
    ''' Changing this flag changes what WorkingPrice returns but leaves _WorkingPrice untouched, so
    ''' setting it back to True brings back the last price that was set.
    ''' </summary>
    Public Property IndependentWorkingPrice() As Boolean
        Get
            Return _IndependentWorkingPrice
        End Get
        Set(ByVal value As Boolean)
            _IndependentWorkingPrice = value
        End Set
    End Property

    ''' <summary>
    '''  Is the composite has density information
    ''' </summary>
    ''' <remarks></remarks>
    Private _Density As Boolean

    Public Property Density() As Boolean
        Get
            Return _Density
        End Get
        Set(ByVal value As Boolean)
            _Density = value
        End Set
    End Property

    ''' <summary>
    ''' Should the formula be computed when an output is computed.  Default is true.
    ''' </summary>
    ''' <remarks></remarks>
    Private _Display_Formula As Boolean

    Public Property Display_Formula() As Boolean
        Get
            Return _Display_Formula
        End Get
        Set(ByVal value As Boolean)
            _Display_Formula = value
        End Set
    End Property

    ''' <summary>
    '''  Is the feed data locked?  Meaning it cannot be edited.
    ''' </summary>
    ''' <remarks></remarks>
    Private _Locked As Boolean
    Private _Unlockable As Boolean

    Public Property Locked() As Boolean
        Get
            Return _Locked
        End Get
        Set(ByVal value As Boolean)
            _Locked = value
        End Set
    End Property

    Public Property Unlockable() As Boolean
        Get
            Return _Unlockable
        End Get
        Set(ByVal value As Boolean)
            _Unlockable = value
        End Set
    End Property

    Private _OptFCs As Hashtable

    Public Property OptFCs() As Hashtable
        Get
            Return _OptFCs
        End Get
        Set(ByVal value As Hashtable)
            ' The old table is replaced before value is read. Passing Nothing therefore leaves an
            ' empty table and then throws NullReferenceException at value.Count.
            _OptFCs = New Hashtable
            If value.Count > 0 Then
                ' Every key must be a String and every value a MixFeedConstraint. Otherwise the
                ' cast throws partway through, and _OptFCs keeps only the entries copied so far.
                For Each key As String In value.Keys
                    ' Each entry is rebuilt with only FeedID, Selected, MinVal and MaxVal copied;
                    ' any other member keeps its default in the copy. The stored table is never
                    ' the one passed in.
                    Dim fc As New MixFeedConstraint
                    With CType(value(key), MixFeedConstraint)
                        fc.FeedID = .FeedID
                        fc.Selected = .Selected
                        fc.MinVal = .MinVal
                        fc.MaxVal = .MaxVal
                    End With
                    ' Keys come from another Hashtable, so they are unique and Add cannot meet a
                    ' duplicate here.
                    _OptFCs.Add(key, fc)
                Next
            End If
        End Set
    End Property

    Public Property OptFCs(ByVal FeedID As String) As MixFeedConstraint
        Get
            ' Hashtable returns Nothing for a missing key instead of throwing, so callers must
            ' test the result.
            Dim _val As Object = _OptFCs.Item(FeedID)
            If _val Is Nothing Then
                Return Nothing
            Else
                Return CType(_val, MixFeedConstraint)
            End If
        End Get
        Set(ByVal value As MixFeedConstraint)
            ' The FeedID argument is not used; the entry is keyed by value.FeedID. value is stored
            ' as given, without the field copy that the whole-table setter makes. Remove then Add
            ' replaces an existing entry, since Add alone on an existing key would throw
            ' ArgumentException. A value of Nothing throws NullReferenceException at value.FeedID.
            If _OptFCs.ContainsKey(value.FeedID) = True Then
                _OptFCs.Remove(value.FeedID)
                _OptFCs.Add(value.FeedID, value)
            Else
                _OptFCs.Add(value.FeedID, value)
            End If
        End Set
    End Property

    Private _MixOutputs As List(Of MixOutput)

    Public Property MixOutputs() As List(Of MixOutput)
        Get
            ' Returns the stored list itself, while the setter stores copies.
            Return _MixOutputs
        End Get
        Set(ByVal value As List(Of MixOutput))
            ' As with OptFCs, the old list is replaced before value is read. Nothing leaves an
            ' empty list and then throws at value.Count. Elements are rebuilt in the same order
            ' with seven fields: Output, SafeMinVal, MinVal, MaxVal, SafeMaxVal, InOpt and
            ' Visible. A Nothing element throws inside the With block.
            _MixOutputs = New List(Of MixOutput)
            If value.Count > 0 Then
                For i As Integer = 0 To value.Count - 1
                    Dim mixoutput As New MixOutput
                    With value.Item(i)
                        mixoutput.Output = .Output
                        mixoutput.SafeMinVal = .SafeMinVal
                        mixoutput.MinVal = .MinVal
                        mixoutput.MaxVal = .MaxVal
                        mixoutput.SafeMaxVal = .SafeMaxVal
                        mixoutput.InOpt = .InOpt
                        mixoutput.Visible = .Visible
                    End With
                    _MixOutputs.Add(mixoutput)
                Next
            End If
        End Set
    End Property

    ''' <summary>
    ''' Replaces the entry at position x with a field-by-field copy of value, not with value itself.
    ''' </summary>
    Public Property MixOutputs(ByVal x As Integer) As MixOutput
        Get
            Return _MixOutputs(x)
        End Get
        Set(ByVal value As MixOutput)
            Dim mixoutput As New MixOutput
            With value
                mixoutput.Output = .Output
                mixoutput.SafeMinVal = .SafeMinVal
                mixoutput.MinVal = .MinVal
                mixoutput.MaxVal = .MaxVal
                mixoutput.SafeMaxVal = .SafeMaxVal
                mixoutput.InOpt = .InOpt
                mixoutput.Visible = .Visible
            End With
            ' Insert before RemoveAt pushes the old entry to x + 1, which is then removed, so the
            ' list keeps its length. Example: [A, B, C] with x = 1 becomes [A, N, B, C] and then
            ' [A, N, C]. x must name an existing entry. At x = Count the insert succeeds and the
            ' removal throws, which leaves the list one entry longer.
            _MixOutputs.Insert(x, mixoutput)
            _MixOutputs.RemoveAt(x + 1)
        End Set
    End Property

    ''' <summary>
    ''' Finds the first entry whose Output equals the given name. It returns Nothing for an empty
    ''' list. When nothing matches, the getter ends without a Return and a reference type defaults
    ''' to Nothing, so that case also gives Nothing.
    ''' </summary>
    Public ReadOnly Property MixOutputs(ByVal Output As String) As MixOutput
        Get
            If _MixOutputs.Count > 0 Then
                For i As Integer = 0 To _MixOutputs.Count - 1
                    If _MixOutputs(i).Output = Output Then
                        Return _MixOutputs(i)
                    End If
                Next
            Else
                Return Nothing
            End If
        End Get
    End Property

#End Region

#Region "JALNENEX Inherited"

    Private _LastUpdateDate As Date

    ''' <summary>
    ''' These three JALNENEX_ members ignore the object's own fields and always return fixed values:
    ''' two empty strings and one constant date.
    ''' </summary>
    Public ReadOnly Property JALNENEX_Name() As String
        Get
            Return ""
        End Get
    End Property

    Public ReadOnly Property JALNENEX_SourceID() As String
        Get
            Return ""
        End Get
    End Property

    Public ReadOnly Property JALNENEX_CreateDate() As Date
        Get
            Return #1/1/1900#
        End Get
    End Property

    Private _LastEditedBy As String
    Private _Price_LastUpdateDate As Date
    Private _Purchased, _OnFarm, _Available As Boolean

    ''' <summary>
    ''' The User initials or User ID to record who made the last data edits.
    ''' </summary>
    ''' <remarks></remarks>
#End Region

#Region "Constraints"

    ''' <summary>
    ''' The minimum amount of a composite.
    ''' </summary>
    ''' <remarks></remarks>
    Private _MinCompAmt As Single
    ''' <summary>
    ''' MinCompAmt and MaxCompAmt are stored as given. Nothing here keeps the minimum at or below
    ''' the maximum.
    ''' </summary>
    Public Property MinCompAmt() As Single
        Get
            Return _MinCompAmt
        End Get
        Set(ByVal Value As Single)
            _MinCompAmt = Value
        End Set
    End Property

    ''' <summary>
    ''' The maximum amount of a composite.
    ''' </summary>
    ''' <remarks></remarks>
    Private _MaxCompAmt As Single
    Public Property MaxCompAmt() As Single
        Get
            Return _MaxCompAmt
        End Get
        Set(ByVal Value As Single)
            _MaxCompAmt = Value
        End Set
    End Property

    ''' <summary>
    ''' The default amount of Lactating Dairy Cow in a composite.
    ''' </summary>
    ''' <remarks></remarks>
    Private _LDC_DefaultAmt As Single
    ''' <summary>
    ''' The per-group default amounts and the Opt_Min and Opt_Max pairs below are plain stored
    ''' values. No range check applies, and no check keeps each Min at or below its Max.
    ''' </summary>
    Public Property LDC_DefaultAmt() As Single
        Get
            Return _LDC_DefaultAmt
        End Get
        Set(ByVal Value As Single)
            _LDC_DefaultAmt = Value
        End Set
    End Property

    ''' <summary>
    ''' The default amount of Lactating Beef Cow in a composite.
    ''' </summary>
    ''' <remarks></remarks>
    Private _LBC_DefaultAmt As Single
    Public Property LBC_DefaultAmt() As Single
        Get
            Return _LBC_DefaultAmt
        End Get
        Set(ByVal Value As Single)
            _LBC_DefaultAmt = Value
        End Set
    End Property

    ''' <summary>
    ''' The default amount of Dairy Cow in a composite.
    ''' </summary>
    ''' <remarks></remarks>
    Private _DC_DefaultAmt As Single
    Public Property DC_DefaultAmt() As Single
        Get
            Return _DC_DefaultAmt
        End Get
        Set(ByVal Value As Single)
            _DC_DefaultAmt = Value
        End Set
    End Property

    ''' <summary>
    ''' The default amount of Replacement Heifers in a composite.
    ''' </summary>
    ''' <remarks></remarks>
    Private _RH_DefaultAmt As Single
    Public Property RH_DefaultAmt() As Single
        Get
            Return _RH_DefaultAmt
        End Get
        Set(ByVal Value As Single)
            _RH_DefaultAmt = Value
        End Set
    End Property

    ''' <summary>
    ''' The default amount of Growing/Finishing Cattle in a composite.
    ''' </summary>
    ''' <remarks></remarks>
    Private _GF_DefaultAmt As Single
    Public Property GF_DefaultAmt() As Single
        Get
            Return _GF_DefaultAmt
        End Get
        Set(ByVal Value As Single)
            _GF_DefaultAmt = Value
        End Set
    End Property

    ''' <summary>
    ''' The default amount of Dry Period in a composite.
    ''' </summary>
    ''' <remarks></remarks>
    Private _DP_DefaultAmt As Single
    Public Property DP_DefaultAmt() As Single
        Get
            Return _DP_DefaultAmt
        End Get
        Set(ByVal Value As Single)
            _DP_DefaultAmt = Value
        End Set
    End Property

    ''' <summary>
    ''' If the feed that makes up the optimization constraint is selected, then this is the minimum amount of the feed for the given constraint (Lactating Dairy Cow).
    ''' </summary>
    ''' <remarks></remarks>
    Private _LDC_Opt_Min As Single
    Public Property LDC_Opt_Min() As Single
        Get
            Return _LDC_Opt_Min
        End Get
        Set(ByVal Value As Single)
            _LDC_Opt_Min = Value
        End Set
    End Property

    ''' <summary>
    ''' If the feed that makes up the optimization constraint is selected, then this is the maximum amount of the feed for the given constraint (Lactating Dairy Cow).
    ''' </summary>
    ''' <remarks></remarks>
    Private _LDC_Opt_Max As Single
    Public Property LDC_Opt_Max() As Single
        Get
            Return _LDC_Opt_Max
        End Get
        Set(ByVal Value As Single)
            _LDC_Opt_Max = Value
        End Set
    End Property

    ''' <summary>
    ''' If the feed that makes up the optimization constraint is selected, then this is the minimum amount of the feed for the given constraint (Lactating Beef Cow).
    ''' </summary>
    ''' <remarks></remarks>
    Private _LBC_Opt_Min As Single
    Public Property LBC_Opt_Min() As Single
        Get
            Return _LBC_Opt_Min
        End Get
        Set(ByVal Value As Single)
            _LBC_Opt_Min = Value
        End Set
    End Property

    ''' <summary>
    ''' If the feed that makes up the optimization constraint is selected, then this is the maximum amount of the feed for the given constraint (Lactating Beef Cow).
    ''' </summary>
    ''' <remarks></remarks>
    Private _LBC_Opt_Max As Single
    Public Property LBC_Opt_Max() As Single
        Get
            Return _LBC_Opt_Max
        End Get
        Set(ByVal Value As Single)
            _LBC_Opt_Max = Value
        End Set
    End Property

    ''' <summary>
    ''' If the feed that makes up the optimization constraint is selected, then this is the minimum amount of the feed for the given constraint (Dairy Cow).
    ''' </summary>
    ''' <remarks></remarks>
    Private _DC_Opt_Min As Single
    Public Property DC_Opt_Min() As Single
        Get
            Return _DC_Opt_Min
        End Get
        Set(ByVal Value As Single)
            _DC_Opt_Min = Value
        End Set
    End Property

    ''' <summary>
    ''' If the feed that makes up the optimization constraint is selected, then this is the maximum amount of the feed for the given constraint (Dairy Cow).
    ''' </summary>
    ''' <remarks></remarks>
    Private _DC_Opt_Max As Single
    Public Property DC_Opt_Max() As Single
        Get
            Return _DC_Opt_Max
        End Get
        Set(ByVal Value As Single)
            _DC_Opt_Max = Value
        End Set
    End Property

    ''' <summary>
    ''' If the feed that makes up the optimization constraint is selected, then this is the minimum amount of the feed for the given constraint (Replacement Heifers).
    ''' </summary>
    ''' <remarks></remarks>
    Private _RH_Opt_Min As Single
    Public Property RH_Opt_Min() As Single
        Get
            Return _RH_Opt_Min
        End Get
        Set(ByVal Value As Single)
            _RH_Opt_Min = Value
        End Set
    End Property

    ''' <summary>
    ''' If the feed that makes up the optimization constraint is selected, then this is the maximum amount of the feed for the given constraint (Replacement Heifers).
    ''' </summary>
    ''' <remarks></remarks>
    Private _RH_Opt_Max As Single
    Public Property RH_Opt_Max() As Single
        Get
            Return _RH_Opt_Max
        End Get
        Set(ByVal Value As Single)
            _RH_Opt_Max = Value
        End Set
    End Property

    ''' <summary>
    ''' If the feed that makes up the optimization constraint is selected, then this is the minimum amount of the feed for the given constraint (Growing/Finishing Cattle).
    ''' </summary>
    ''' <remarks></remarks>
    Private _GF_Opt_Min As Single
    Public Property GF_Opt_Min() As Single
        Get
            Return _GF_Opt_Min
        End Get
        Set(ByVal Value As Single)
            _GF_Opt_Min = Value
        End Set
    End Property

    ''' <summary>
    ''' If the feed that makes up the optimization constraint is selected, then this is the maximum amount of the feed for the given constraint (Growing/Finishing Cattle).
    ''' </summary>
    ''' <remarks></remarks>
    Private _GF_Opt_Max As Single
    Public Property GF_Opt_Max() As Single
        Get
            Return _GF_Opt_Max
        End Get
        Set(ByVal Value As Single)
            _GF_Opt_Max = Value
        End Set
    End Property

    ''' <summary>
    ''' If the feed that makes up the optimization constraint is selected, then this is the minimum amount of the feed for the given constraint (Dry Cow).
    ''' </summary>
    ''' <remarks></remarks>
    Private _DP_Opt_Min As Single
    Public Property DP_Opt_Min() As Single
        Get
            Return _DP_Opt_Min
        End Get
        Set(ByVal Value As Single)
            _DP_Opt_Min = Value
        End Set
    End Property

    ''' <summary>
    ''' If the feed that makes up the optimization constraint is selected, then this is the maximum amount of the feed for the given constraint (Dry Cow).
    ''' </summary>
    ''' <remarks></remarks>
    Private _DP_Opt_Max As Single
    Public Property DP_Opt_Max() As Single
        Get
            Return _DP_Opt_Max
        End Get
        Set(ByVal Value As Single)
            _DP_Opt_Max = Value
        End Set
    End Property
#End Region

#Region "Computed Data"

    Private Const BasePrice_MIN As Integer = 0, BasePrice_MAX As Integer = 100000000

    Private _BasePrice, _DM, _Conc, _Forage As Single

    ''' <summary>
    ''' The Composite Base Price.
    ''' Min Value = 0 and
    ''' Max Value = 100,000,000
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property BasePrice() As Single
        Get
            ' Each read calls ComputeWeightedAverages first, so reading BasePrice repeatedly in a
            ' loop repeats that work.
            ComputeWeightedAverages()
            Return _BasePrice
        End Get
    End Property

    ''' <summary>
    ''' The Dry Matter value of the composite, expressed in percent as fed.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property DM() As Single
        Get
            ' Calls ComputeWeightedAverages on every read, the same as BasePrice.
            ComputeWeightedAverages()
            Return _DM
        End Get
    End Property

    Private _CP As Single
    Private _SP As Single
    Private _NPN As Single

    ''' <summary>
    ''' The concentrate portion of the composite.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Conc() As Single
        Get
            ' Unlike BasePrice and DM, this getter and the computed getters below do not call
            ' ComputeWeightedAverages. They return the field as last assigned.
            Return _Conc
        End Get
    End Property

    ''' <summary>
    ''' The forage portion of the composite.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Forage() As Single
        Get
            Return _Forage
        End Get
    End Property

    ''' <summary>
    ''' The total amount of Crude Protein in the feed (Kjed N * 6.25).  Units are in percent of Dry Matter.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property CP() As Single
        Get
            Return _CP
        End Get
    End Property

    ''' <summary>
    ''' The total amount of Soluble Protein in the feed. Units are in percent of Dry Matter.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property SP() As Single
        Get
            Return _SP
        End Get
    End Property

    ''' <summary>
    ''' The total amount of Non-Protein Nitrogen in the feed.  Units are in percent of Dry Matter.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property NPN() As Single
        Get
            Return _NPN
        End Get
    End Property

    Private _NH3_DM As Single

    ''' <summary>
    ''' The total nitrogen in free ammonia form, expressed as a percent of dry matter.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property NH3_DM() As Single
        Get
            Return _NH3_DM
        End Get
    End Property

    Private _ADIP, _ADIP_DM As Single

    ''' <summary>
    ''' The N found in the Acid Detergent Fiber.  Units are in percent of total N.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property ADIP() As Single
        Get
            Return _ADIP
        End Get
    End Property

    ''' <summary>
    ''' The N found in the Acid Detergent Fiber.  Units are in percent of Dry Matter.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property ADIP_DM() As Single
        Get
            Return _ADIP_DM
        End Get
    End Property

    Private _NDIP, _NDIP_DM As Single

    ''' <summary>
    ''' The N found in the Neutral Detergent Fiber.  Units are in percent of total N
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property NDIP() As Single
        Get
            Return _NDIP
        End Get
    End Property

    ''' <summary>
    ''' The N found in the Neutral Detergent Fiber.  Units are in percent of Dry Matter.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property NDIP_DM() As Single
        Get
            Return _NDIP_DM
        End Get
    End Property

    Private _NFC As Single

    ''' <summary>
    ''' The amount of Non-Fiber Carbohydrates.
    ''' </summary>
    ''' <remarks>Units are in percent of Dry Matter.</remarks>
    Public ReadOnly Property NFC() As Single
        Get
            Return _NFC
        End Get
    End Property

    Private _Acetic, _Propionic, _Butyric, _Lactic, _OtherOas As Single

    ''' <summary>
    ''' The amount of Acetic acid.  Units are in percent of Dry Matter.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Acetic() As Single
        Get
            Return _Acetic
        End Get
    End Property

    ''' <summary>
    ''' The amount of Propionic acid.  Units are in percent of Dry Matter.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Propionic() As Single
        Get
            Return _Propionic
        End Get
    End Property

    ''' <summary>
    ''' The amount of Butyric acid.  Units are in percent of Dry Matter.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Butyric() As Single
        Get
            Return _Butyric
        End Get
    End Property

    ''' <summary>
    ''' The amount of Lactic acid. Units are in percent of Dry Matter.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Lactic() As Single
        Get
            Return _Lactic
        End Get
    End Property

    ''' <summary>
    ''' The amount of other Organic Acids.  Units are in percent of Dry Matter.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property OtherOas() As Single
        Get
            Return _OtherOas
        End Get
    End Property

    Private _Sugar As Single

    ''' <summary>
    ''' The amount of sugar in the feed. Units are in percent of Dry Matter.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Sugar() As Single
        Get
            Return _Sugar
        End Get
    End Property


    Private _Starch As Single

    ''' <summary>
    ''' The amount of starch in the feed. Units are in percent of Dry Matter.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Starch() As Single
        Get
            Return _Starch
        End Get
    End Property

    Private _SolFiber As Single

    ''' <summary>
    ''' The amount of Soluble Fiber in the feed. Units are in percent of Dry Matter.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property SolFiber() As Single
        Get
            Return _SolFiber
        End Get
    End Property

    Private _ADF As Single

    ''' <summary>
    ''' The amount of Acid Detergent Fiber in the feed, expressed as a percent.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property ADF() As Single
        Get
            Return _ADF
        End Get
    End Property

    Private _NDF, _peNDF As Single

    ''' <summary>
    ''' The total amount of Neutral Detergent Fiber in the feed (i.e. minus the ash and protein content), expressed as a percent of Dry Matter.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property NDF() As Single
        Get
            Return _NDF
        End Get
    End Property

    ''' <summary>
    ''' The amount of physically Effective Neutral Detergent Fiber, expressed as a percent of Dry Matter.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property peNDF() As Single
        Get
            Return _peNDF
        End Get
    End Property

    Private _Lignin, _Lignin_DM As Single

    ''' <summary>
    ''' The amount of Lignin in the feed, expressed as a percent.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Lignin() As Single
        Get
            Return _Lignin
        End Get
    End Property
    Public ReadOnly Property Lignin_DM() As Single
        Get
            Return _Lignin_DM
        End Get
    End Property

    Private _Ash As Single

    ''' <summary>
    ''' The amount of Ash in the feed, expressed as a percent.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Ash() As Single
        Get
            Return _Ash
        End Get
    End Property

    Private _Met, _Lys, _Arg, _Thr, _Leu, _Ile, _Val, _His, _Phe, _Trp As Single

    ''' <summary>
    ''' The percent of Methionine in the feed.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Met() As Single
        Get
            Return _Met
        End Get
    End Property

    ''' <summary>
    ''' The percent of Lysine in the feed.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Lys() As Single
        Get
            Return _Lys
        End Get
    End Property

    ''' <summary>
    ''' The percent of Arginine in the feed.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Arg() As Single
        Get
            Return _Arg
        End Get
    End Property

    ''' <summary>
    ''' The percent of Threonine in the feed.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Thr() As Single
        Get
            Return _Thr
        End Get
    End Property

    ''' <summary>
    ''' The percent of Leucine in the feed.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Leu() As Single
        Get
            Return _Leu
        End Get
    End Property

    ''' <summary>
    ''' The percent of Isoleucine in the feed.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Ile() As Single
        Get
            Return _Ile
        End Get
    End Property

    ''' <summary>
    ''' The percent of Valine in the feed.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Val() As Single
        Get
            Return _Val
        End Get
    End Property

    ''' <summary>
    ''' The percent of Histidine in the feed.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property His() As Single
        Get
            Return _His
        End Get
    End Property

    ''' <summary>
    ''' The percent of Phenylalanine in the feed.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Phe() As Single
        Get
            Return _Phe
        End Get
    End Property

    ''' <summary>
    ''' The percent of Tryptophan in the feed.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Trp() As Single
        Get
            Return _Trp
        End Get
    End Property

    ''' <summary>
    ''' A separate field from _Leu behind Leu, and nothing in this file keeps the two in step. The
    ''' same holds for Isoleucine with Ile and Valine with Val.
    ''' </summary>
    Private _Leucine As Single

    ''' <summary>
    ''' The percent of Leucine in the feed.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Leucine() As Single
        Get
            Return _Leucine
        End Get
    End Property

    Private _Isoleucine As Single

    ''' <summary>
    ''' The percent of Isoleucine in the feed.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Isoleucine() As Single
        Get
            Return _Isoleucine
        End Get
    End Property

    Private _Valine As Single

    ''' <summary>
    ''' The percent of Valine in the feed.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Valine() As Single
        Get
            Return _Valine
        End Get
    End Property

    Private _EE, _TFA_EE, _TFA_DM, _Glycerol, _Pigment, _C12_0, _C14_0, _C16_0, _C16_1, _C18_0, _C18_1_Trans, _C18_1_Cis, _C18_2, _C18_3, _C18_4 As Single
    Private _OtherLipid, _NEl_3X As Single

    ''' <summary>
    ''' The percent of Ether Extract in the feed.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property EE() As Single
        Get
            Return _EE
        End Get
    End Property

    ''' <summary>
    ''' The percent of Total Fatty Acid in the feed, expressed as a percent of Ether Extract.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property TFA_EE() As Single
        Get
            Return _TFA_EE
        End Get
    End Property

    ''' <summary>
    ''' The percent of Total Fatty Acid in the feed, expressed as percent of Dry Matter.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property TFA_DM() As Single
        Get
            Return _TFA_DM
        End Get
    End Property

    ''' <summary>
    ''' The percent of Glycerol in the feed.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Glycerol() As Single
        Get
            Return _Glycerol
        End Get
    End Property

    ''' <summary>
    ''' The percent of Pigment in the feed.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Pigment() As Single
        Get
            Return _Pigment
        End Get
    End Property

    ''' <summary>
    '''  The percent of C12:0 fatty acid in the feed.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property C12_0() As Single
        Get
            Return _C12_0
        End Get
    End Property

    ''' <summary>
    '''  The percent of C14:0 fatty acid in the feed.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property C14_0() As Single
        Get
            Return _C14_0
        End Get
    End Property

    ''' <summary>
    '''  The percent of C16:0 fatty acid in the feed.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property C16_0() As Single
        Get
            Return _C16_0
        End Get
    End Property

    ''' <summary>
    '''  The percent of C16:1 (cistrans?) fatty acid in the feed.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property C16_1() As Single
        Get
            Return _C16_1
        End Get
    End Property

    ''' <summary>
    '''  The percent of C18:0 fatty acid in the feed.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property C18_0() As Single
        Get
            Return _C18_0
        End Get
    End Property

    ''' <summary>
    '''  The percent of C18:1-Trans fatty acid (count the trans bonds where the double bond is somewhere in the middle of the carbon chain)
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property C18_1_Trans() As Single
        Get
            Return _C18_1_Trans
        End Get
    End Property

    ''' <summary>
    '''  The percent of C18:1-Cis fatty acid (count the cis bonds where the double bond is somewhere in the middle of the carbon chain).
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property C18_1_Cis() As Single
        Get
            Return _C18_1_Cis
        End Get
    End Property

    ''' <summary>
    '''  The percent of C18:2 fatty acid in the feed.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property C18_2() As Single
        Get
            Return _C18_2
        End Get
    End Property

    ''' <summary>
    '''  The percent of C18:3 fatty acid in the feed.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property C18_3() As Single
        Get
            Return _C18_3
        End Get
    End Property

    ''' <summary>
    '''  The percent of C18:4 fatty acid in the feed.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property C18_4() As Single
        Get
            Return _C18_4
        End Get
    End Property

    ''' <summary>
    ''' The percent of Other Lipid in the feed.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property OtherLipid() As Single
        Get
            Return _OtherLipid
        End Get
    End Property

    ''' <summary>
    ''' The amount of Net Energy lactation at 3X of maintenance in the feed.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property NEl_3X() As Single
        Get
            Return _NEl_3X
        End Get
    End Property

    Private _Ca, _P, _Mg, _K, _S As Single

    ''' <summary>
    ''' The percent of Calcium in the feed.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Ca() As Single
        Get
            Return _Ca
        End Get
    End Property

    ''' <summary>
    ''' The percent of Phosphorous in the feed.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property P() As Single
        Get
            Return _P
        End Get
    End Property

    ''' <summary>
    ''' The percent of Magnesium in the feed.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Mg() As Single
        Get
            Return _Mg
        End Get
    End Property

    ''' <summary>
    ''' The percent of Potassium in the feed.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property K() As Single
        Get
            Return _K
        End Get
    End Property

    ''' <summary>
    ''' The percent of Sulfur in the feed.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property S() As Single
        Get
            Return _S
        End Get
    End Property

    Private _Na, _Cl, _Fe, _Zn, _Cu, _Mn As Single

    ''' <summary>
    ''' The percent of Sodium in the feed.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Na() As Single
        Get
            Return _Na
        End Get
    End Property

    ''' <summary>
    ''' The percent of Chlorine in the feed.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Cl() As Single
        Get
            Return _Cl
        End Get
    End Property

    ''' <summary>
    ''' The percent of Iron in the feed.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Fe() As Single
        Get
            Return _Fe
        End Get
    End Property

    ''' <summary>
    ''' The percent of Zinc in the feed.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Zn() As Single
        Get
            Return _Zn
        End Get
    End Property

    ''' <summary>
    ''' The percent of Copper in the feed.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Cu() As Single
        Get
            Return _Cu
        End Get
    End Property

    ''' <summary>
    ''' The percent of Manganese in the feed.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Mn() As Single
        Get
            Return _Mn
        End Get
    End Property

    Private _Se, _Co, _I, _VitA, _VitD, _VitE As Single

    ''' <summary>
    ''' The percent of Selenium in the feed.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Se() As Single
        Get
            Return _Se
        End Get
    End Property

    ''' <summary>
    ''' The percent of Cobalt in the feed.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Co() As Single
        Get
            Return _Co
        End Get
    End Property

    ''' <summary>
    ''' The percent of Iodine in the feed.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property I() As Single
        Get
            Return _I
        End Get
    End Property

    ''' <summary>
    ''' The percent of Vitamin A in the feed.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property VitA() As Single
        Get
            Return _VitA
        End Get
    End Property

    ''' <summary>
    ''' The percent of Vitamin D in the feed.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property VitD() As Single
        Get
            Return _VitD
        End Get
    End Property

    ''' <summary>
    ''' The percent of Vitamin E in the feed.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property VitE() As Single
        Get
            Return _VitE
        End Get
    End Property

    Private _Ca_BioAvail, _P_BioAvail, _Mg_BioAvail, _K_BioAvail, _S_BioAvail As Single

    ''' <summary>
    ''' The Bioavailable Ca in the feed.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Ca_BioAvail() As Single
        Get
            Return _Ca_BioAvail
        End Get
    End Property

    ''' <summary>
    ''' The Bioavailable P in the feed.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property P_BioAvail() As Single
        Get
            Return _P_BioAvail
        End Get
    End Property

    ''' <summary>
    ''' The Bioavailable Mg in the feed.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Mg_BioAvail() As Single
        Get
            Return _Mg_BioAvail
        End Get
    End Property

    ''' <summary>
    ''' The Bioavailable K in the feed.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property K_BioAvail() As Single
        Get
            Return _K_BioAvail
        End Get
    End Property

    ''' <summary>
    ''' The Bioavailable S in the feed.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property S_BioAvail() As Single
        Get
            Return _S_BioAvail
        End Get
    End Property

    Private _Na_BioAvail, _Cl_BioAvail, _Fe_BioAvail, _Zn_BioAvail, _Cu_BioAvail, _Mn_BioAvail As Single

    ''' <summary>
    ''' The Bioavailable Na in the feed.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Na_BioAvail() As Single
        Get
            Return _Na_BioAvail
        End Get
    End Property

    ''' <summary>
    ''' The Bioavailable Cl in the feed.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Cl_BioAvail() As Single
        Get
            Return _Cl_BioAvail
        End Get
    End Property

    ''' <summary>
    ''' The Bioavailable Fe in the feed.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Fe_BioAvail() As Single
        Get
            Return _Fe_BioAvail
        End Get
    End Property

    ''' <summary>
    ''' The Bioavailable Zn in the feed.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Zn_BioAvail() As Single
        Get
            Return _Zn_BioAvail
        End Get
    End Property

    ''' <summary>
    ''' The Bioavailable Cu in the feed.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Cu_BioAvail() As Single
        Get
            Return _Cu_BioAvail
        End Get
    End Property

    ''' <summary>
    ''' The Bioavailable Mn in the feed.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Mn_BioAvail() As Single
        Get
            Return _Mn_BioAvail
        End Get
    End Property

    Private _Se_BioAvail, _Co_BioAvail, _I_BioAvail, _VitA_BioAvail, _VitD_BioAvail, _VitE_BioAvail As Single

    ''' <summary>
    ''' The Bioavailable Se in the feed.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Se_BioAvail() As Single
        Get
            Return _Se_BioAvail
        End Get
    End Property

    ''' <summary>
    ''' The Bioavailable Co in the feed.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Co_BioAvail() As Single
        Get
            Return _Co_BioAvail
        End Get
    End Property

    ''' <summary>
    ''' The Bioavailable I in the feed.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property I_BioAvail() As Single
        Get
            Return _I_BioAvail
        End Get
    End Property

    ''' <summary>
    ''' The Bioavailable Vitamin A in the feed.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property VitA_BioAvail() As Single
        Get
            Return _VitA_BioAvail
        End Get
    End Property

    ''' <summary>
    ''' The Bioavailable Vitamin D in the feed.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property VitD_BioAvail() As Single
        Get
            Return _VitD_BioAvail
        End Get
    End Property

    ''' <summary>
    ''' The Bioavailable Vitamin E in the feed.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property VitE_BioAvail() As Single
        Get
            Return _VitE_BioAvail
        End Get
    End Property

    Private _Monensin As Single

    ''' <summary>
    ''' The amount of Monensin within the feed, expressed as percent of Dry Matter.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Monensin() As Single
        Get
            Return _Monensin
        End Get
    End Property

    Private _Lasalocid As Single

    ''' <summary>
    ''' The amount of Lasalocid within the feed, expressed as percent of Dry Matter.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Lasalocid() As Single
        Get
            Return _Lasalocid
        End Get
    End Property

    Private _Decoquinate As Single

    ''' <summary>
    ''' The amount of Decoquinate within the feed, expressed as percent of Dry Matter.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Decoquinate() As Single
        Get
            Return _Decoquinate
        End Get
    End Property

    Private _Yeast As Single

    ''' <summary>
    ''' The amount of Yeast within the feed, expressed as percent of Dry Matter.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Yeast() As Single
        Get
            Return _Yeast
        End Get
    End Property

    Private _Beta_Agonist As Single

    ''' <summary>
    ''' The amount of Beta Agonist within the feed, expressed as percent of Dry Matter.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Beta_Agonist() As Single
        Get
            Return _Beta_Agonist
        End Get
    End Property

    Private _Virginiamycin As Single

    ''' <summary>
    ''' The amount of Virginiamycin within the feed, expressed as percent of Dry Matter.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Virginiamycin() As Single
        Get
            Return _Virginiamycin
        End Get
    End Property

    Private _Aureomycin, _Chlortetracycline, _Oxytetracycline, _Salinomycin, _Zinc_Bacitracin, _Niacin, _Biotin, _Choline, _Chromium, _Org_Chromium As Single

    ''' <summary>
    '''  The amount of Aureomycin within the feed, expressed as percent of Dry Matter.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Aureomycin() As Single
        Get
            Return _Aureomycin
        End Get
    End Property

    ''' <summary>
    '''  The amount of Chlortetracycline within the feed, expressed as percent of Dry Matter.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Chlortetracycline() As Single
        Get
            Return _Chlortetracycline
        End Get
    End Property

    ''' <summary>
    '''  The amount of Oxytetracycline within the feed, expressed as percent of Dry Matter.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Oxytetracycline() As Single
        Get
            Return _Oxytetracycline
        End Get
    End Property

    ''' <summary>
    '''  The amount of Salinomycin within the feed, expressed as percent of Dry Matter.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Salinomycin() As Single
        Get
            Return _Salinomycin
        End Get
    End Property

    ''' <summary>
    '''  The amount of Zinc Bacitracin within the feed, expressed as percent of Dry Matter.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Zinc_Bacitracin() As Single
        Get
            Return _Zinc_Bacitracin
        End Get
    End Property

    ''' <summary>
    '''  The amount of Niacin within the feed, expressed as percent of Dry Matter.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Niacin() As Single
        Get
            Return _Niacin
        End Get
    End Property

    ''' <summary>
    '''  The amount of Biotin within the feed, expressed as percent of Dry Matter.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Biotin() As Single
        Get
            Return _Biotin
        End Get
    End Property

    ''' <summary>
    '''  The amount of Choline within the feed, expressed as percent of Dry Matter.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Choline() As Single
        Get
            Return _Choline
        End Get
    End Property

    ''' <summary>
    '''  The amount of Chromium within the feed, expressed as percent of Dry Matter.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Chromium() As Single
        Get
            Return _Chromium
        End Get
    End Property

    ''' <summary>
    '''  The amount of Org_Chromium within the feed, expressed as percent of Dry Matter.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Org_Chromium() As Single
        Get
            Return _Org_Chromium
        End Get
    End Property

    Private _Org_Zinc, _Org_Copper, _Org_Manganese, _Org_Selenium, _Org_Cobalt, _Enzymes, _Toxin_Binders, _Flavor As Single

    ''' <summary>
    '''  The amount of Org_Zinc within the feed, expressed as percent of Dry Matter.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Org_Zinc() As Single
        Get
            Return _Org_Zinc
        End Get
    End Property

    ''' <summary>
    '''  The amount of Org_Copper within the feed, expressed as percent of Dry Matter.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Org_Copper() As Single
        Get
            Return _Org_Copper
        End Get
    End Property

    ''' <summary>
    '''  The amount of Org_Manganese within the feed, expressed as percent of Dry Matter.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Org_Manganese() As Single
        Get
            Return _Org_Manganese
        End Get
    End Property

    ''' <summary>
    '''  The amount of Org_Selenium within the feed, expressed as percent of Dry Matter.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Org_Selenium() As Single
        Get
            Return _Org_Selenium
        End Get
    End Property

    ''' <summary>
    '''  The amount of Org_Cobalt within the feed, expressed as percent of Dry Matter.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Org_Cobalt() As Single
        Get
            Return _Org_Cobalt
        End Get
    End Property

    ''' <summary>
    '''  The amount of Enzymes within the feed, expressed as percent of Dry Matter.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Enzymes() As Single
        Get
            Return _Enzymes
        End Get
    End Property

    ''' <summary>
    '''  The amount of Toxin_Binders within the feed, expressed as percent of Dry Matter.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Toxin_Binders() As Single
        Get
            Return _Toxin_Binders
        End Get
    End Property

    ''' <summary>
    '''  The amount of Flavor within the feed, expressed as percent of Dry Matter.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Flavor() As Single
        Get
            Return _Flavor
        End Get
    End Property

    Private _Inputted_DCAD1, _Inputted_DCAD2 As Single

    ''' <summary>
    '''  The amount of Inputted_DCAD1 within the feed, expressed as percent of Dry Matter.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Inputted_DCAD1() As Single
        Get
            Return _Inputted_DCAD1
        End Get
    End Property

    ''' <summary>
    '''  The amount of Inputted_DCAD2 within the feed, expressed as percent of Dry Matter.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Inputted_DCAD2() As Single
        Get
            Return _Inputted_DCAD2
        End Get
    End Property

    Private _Ca_Added, _P_Added, _Mg_Added, _K_Added, _S_Added As Single

    ''' <summary>
    '''  The amount of Ca_Added within the feed, expressed as percent of Dry Matter.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Ca_Added() As Single
        Get
            Return _Ca_Added
        End Get
    End Property

    ''' <summary>
    '''  The amount of P_Added within the feed, expressed as percent of Dry Matter.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property P_Added() As Single
        Get
            Return _P_Added
        End Get
    End Property

    ''' <summary>
    '''  The amount of Mg_Added within the feed, expressed as percent of Dry Matter.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Mg_Added() As Single
        Get
            Return _Mg_Added
        End Get
    End Property

    ''' <summary>
    '''  The amount of K_Added within the feed, expressed as percent of Dry Matter.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property K_Added() As Single
        Get
            Return _K_Added
        End Get
    End Property

    ''' <summary>
    '''  The amount of S_Added within the feed, expressed as percent of Dry Matter.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property S_Added() As Single
        Get
            Return _S_Added
        End Get
    End Property

    Private _Na_Added, _Cl_Added, _Fe_Added, _Zn_Added, _Cu_Added, _Mn_Added As Single

    ''' <summary>
    '''  The amount of Na_Added within the feed, expressed as percent of Dry Matter.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Na_Added() As Single
        Get
            Return _Na_Added
        End Get
    End Property

    ''' <summary>
    '''  The amount of Cl_Added within the feed, expressed as percent of Dry Matter.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Cl_Added() As Single
        Get
            Return _Cl_Added
        End Get
    End Property

    ''' <summary>
    '''  The amount of Fe_Added within the feed, expressed as percent of Dry Matter.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Fe_Added() As Single
        Get
            Return _Fe_Added
        End Get
    End Property

    ''' <summary>
    '''  The amount of Zn_Added within the feed, expressed as percent of Dry Matter.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Zn_Added() As Single
        Get
            Return _Zn_Added
        End Get
    End Property

    ''' <summary>
    '''  The amount of Cu_Added within the feed, expressed as percent of Dry Matter.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Cu_Added() As Single
        Get
            Return _Cu_Added
        End Get
    End Property

    ''' <summary>
    '''  The amount of Mn_Added within the feed, expressed as percent of Dry Matter.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Mn_Added() As Single
        Get
            Return _Mn_Added
        End Get
    End Property

    Private _Se_Added, _Co_Added, _I_Added, _VitA_Added, _VitD_Added, _VitE_Added As Single

    ''' <summary>
    '''  The amount of Se_Added within the feed, expressed as percent of Dry Matter.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Se_Added() As Single
        Get
            Return _Se_Added
        End Get
    End Property

    ''' <summary>
    '''  The amount of Co_Added within the feed, expressed as percent of Dry Matter.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Co_Added() As Single
        Get
            Return _Co_Added
        End Get
    End Property

    ''' <summary>
    '''  The amount of I_Added within the feed, expressed as percent of Dry Matter.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property I_Added() As Single
        Get
            Return _I_Added
        End Get
    End Property

    ''' <summary>
    '''  The amount of VitA_Added within the feed, expressed as percent of Dry Matter.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property VitA_Added() As Single
        Get
            Return _VitA_Added
        End Get
    End Property

    ''' <summary>
    '''  The amount of VitD_Added within the feed, expressed as percent of Dry Matter.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property VitD_Added() As Single
        Get
            Return _VitD_Added
        End Get
    End Property

    ''' <summary>
    '''  The amount of VitE_Added within the feed, expressed as percent of Dry Matter.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property VitE_Added() As Single
        Get
            Return _VitE_Added
        End Get
    End Property

    Private _Niacin_Added, _Choline_Added As Single

    ''' <summary>
    '''  The amount of Niacin_Added within the feed, expressed as percent of Dry Matter.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Niacin_Added() As Single
        Get
            Return _Niacin_Added
        End Get
    End Property

    ''' <summary>
    '''  The amount of Choline_Added within the feed, expressed as percent of Dry Matter.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Choline_Added() As Single
        Get
            Return _Choline_Added
        End Get
    End Property

    Private _Inputted_RUP As Single

    ''' <summary>
    ''' The amount of Rumen Undegradable Protein in the feed, expressed as a percent of Dry Matter.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Inputted_RUP() As Single
        Get
            Return _Inputted_RUP
        End Get
    End Property

    ''' <summary>
    ''' RUP re-expressed as a percent of CP. Example: Inputted_RUP 6 and CP 18 give 6 / 0.18 = 33.3.
    ''' With CP at 0, the Single division returns Infinity instead of throwing, or NaN when RUP is
    ''' also 0.
    ''' </summary>
    Public ReadOnly Property Inputted_RUP_CP() As Single
        Get
            Return _Inputted_RUP / (_CP / 100)
        End Get
    End Property

    ''' <summary>
    ''' The part of CP that is not RUP, in percent of Dry Matter like both inputs. With CP 18 and
    ''' RUP 6 it is 12. There is no floor, so RUP above CP gives a negative result.
    ''' </summary>
    Public ReadOnly Property Inputted_RDP() As Single
        Get
            Return (_CP - _Inputted_RUP)
        End Get
    End Property

    ''' <summary>
    '''  The amount of Urea within the feed, expressed as percent of Dry Matter.
    ''' </summary>
    ''' <remarks></remarks>
    Private _Urea, _Vegetable_Fat, _Animal_Protein As Single

    ''' <summary>
    ''' The amount of Net Energy Gain in the feed, expressed as Mcal/kg of Dry Matter.
    ''' </summary>
    ''' <remarks></remarks>
    Private _Inputted_NEg As Single

    ''' <summary>
    ''' The amount of Net Energy Maintenance in the feed, expressed as Mcal/kg of Dry Matter.
    ''' </summary>
    ''' <remarks></remarks>
    Private _Inputted_NEm As Single

    ''' <summary>
    ''' The amount of Total Digestible Nutrients in the feed, expressed as a percent of Dry Matter.
    ''' </summary>
    ''' <remarks></remarks>
    Private _Inputted_TDN As Single

    ''' <summary>
    '''  The amount of Salt within the feed, expressed as percent of Dry Matter.
    ''' </summary>
    ''' <remarks></remarks>
    Private _Salt, _Organic_Fe, _Carotene, _Beta_Carotene, _Thiamine, _Amprolium, _Bambermycin, _Fenbendazole, _MGA As Single
    Private _Neomycin_Base, _Rabon, _Rumatel, _Tylosin, _Tilmicosin, _EDDI, _Altosid, _Clarifly, _Zilpaterol, _Natural_Vit_E As Single

    Private _TSI, _Gosypol, _DHA, _EPA, _DPA, _Molybdenum, _Aflatoxin_B1, _Aflatoxin_B2, _Aflatoxin_G1, _Aflatoxin_G2, _Vomitoxin, _DON_3_Acetyl, _DON_15_Acetyl, _Zearalenone, _Ochratoxin As Single
    Private _T2, _Fumonisin_B1, _Fumonisin_B2, _Fumonisin_B3, _Mold, _Ergot, _Slaframine, _Patulin, _Citrinin As Single

    Private _P_Avail As Single

    ''' <summary>
    ''' The undegradable Neutral Detergent Fiber, expressed as percent of Dry Matter.
    ''' </summary>
    ''' <remarks></remarks>
    Private _uNDF As Single

#Region "Starch & NDF Class"

    ''' <summary>
    ''' The potentially degradable Neutral Detergent Fiber (undegradable subtracted from total), expressed as percent of Dry Matter.
    ''' </summary>
    ''' <remarks></remarks>
    Private _dNDF_x As Single
    Private _dStarch2, _dStarch7 As Single

    Private _uNDF_For_CHO_C As Boolean

    ''' <summary>
    ''' The portion of the potentially degradable Neutral Detergent Fiber that is degradable within 12 hours.
    ''' </summary>
    ''' <remarks></remarks>
    Private _dNDF_12HR As Single

    ''' <summary>
    ''' The portion of the potentially degradable Neutral Detergent Fiber that is degradable within 30 hours.
    ''' </summary>
    ''' <remarks></remarks>
    Private _dNDF_30HR As Single

    ''' <summary>
    ''' The portion of the potentially degradable Neutral Detergent Fiber that is degradable within 72 hours.
    ''' </summary>
    ''' <remarks></remarks>
    Private _dNDF_72HR As Single

    ''' <summary>
    ''' The portion of the potentially degradable Neutral Detergent Fiber that is degradable within 120 hours.
    ''' </summary>
    ''' <remarks></remarks>
    Private _dNDF_120HR As Single

    ''' <summary>
    ''' The portion of the potentially degradable Neutral Detergent Fiber that is degradable within 240 hours.
    ''' </summary>
    ''' <remarks></remarks>
    Private _dNDF_240HR As Single

    ''' <summary>
    ''' Logical value for whether the undegradable Neutral Detergent Fiber should be used as input by the user.
    ''' </summary>
    ''' <remarks></remarks>
    Private _Use_UN_Ross As Boolean

    Private _RUN_Ross As Single
    Private _IUN_Ross As Single
    Private _CHO_C As Single
    Private _CP_NPN As Single
    Private _BMD As Single

    Private _Sulfamethazine, _Laidlomycin, _Poloxalene, _Ractopamine, _Menadione, _Vit_C, _Riboflavin, _PantothenicAcid, _Pyridoxine, _FolicAcid, _Vit_B12 As Single

#End Region

#Region "Equation Override Constants"

    Private _Calibrate_Starch, _Calibrate_Fiber As Single

#End Region

#Region "Protein Fractions"

    Private _GPN, _FPN As Single

#End Region

#Region "Inventory Management"

    ''' <summary>
    ''' The amount of Feed that is stored.
    ''' </summary>
    ''' <remarks></remarks>
    Private _InventoryAmount As Single

    ''' <summary>
    ''' The number of days that can be fed.
    ''' </summary>
    ''' <remarks></remarks>
    Private _InventoryDays As Integer

    ''' <summary>
    ''' This is a multiplier used in Inventory requirement calculations.
    ''' </summary>
    ''' <remarks></remarks>
    Private _ShrinkPercentage As Single

    ''' <summary>
    ''' The minimum percent allowed within a formulation.
    ''' </summary>
    ''' <remarks></remarks>
    Private _MinPercentageUsed As Single

#End Region
#End Region

End Class

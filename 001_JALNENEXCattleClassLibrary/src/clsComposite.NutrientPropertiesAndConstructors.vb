' Models a mix whose ingredients are plain feeds (clsFeed) or nested mixes (clsComposite), kept in
' _Feeds with the parallel lists _DMper and _AFper, which hold each ingredient's share of the mix
' on a dry-matter and an as-fed basis by the same index. The constructors and the four mix-setting
' methods copy or match the ingredients, work out those shares from ingredient amounts and each
' ingredient's DM, give any new ingredient ID a default entry in _OptFCs, and then call
' ComputeWeightedAverages. The indexed and ID-keyed read-only properties look at one ingredient at
' a time through the default indexer or _Feeds. The rest returns stored fields, fixed constants,
' or values derived from other properties of the class.
Option Explicit On

Partial Public Class clsComposite

#Region "Properties"

#Region "Public"

#Region "Additional Nutrients and Attributes"
  ''' <summary>
  ''' Subtracts the RUP share of crude protein from 100: with _CP = 20 and _Inputted_RUP = 8 the
  ''' result is 100 - 8 / 0.2 = 60. When _CP is zero, the Single division does not throw; it gives
  ''' an infinity or NaN, and that is returned.
  ''' </summary>
  Public ReadOnly Property Inputted_RDP_CP() As Single
    Get
      Return (100.0! - _Inputted_RUP / (_CP / 100.0!))
    End Get
  End Property

#Region "Added 5/28/09 - RDP/RUP"
#Region "Protein Factions"
  ''' <summary>
  ''' These read-only properties have no setter, so callers can only read the backing fields; the
  ''' values are set elsewhere in the class.
  ''' </summary>
  Public ReadOnly Property Urea() As Single
    Get
      Return _Urea
    End Get
  End Property

  Public ReadOnly Property Vegetable_Fat() As Single
    Get
      Return _Vegetable_Fat
    End Get
  End Property

  Public ReadOnly Property Animal_Protein() As Single
    Get
      Return _Animal_Protein
    End Get
  End Property
#End Region

  Public ReadOnly Property Inputted_NEg() As Single
    Get
      Return _Inputted_NEg
    End Get
  End Property

  Public ReadOnly Property Inputted_NEm() As Single
    Get
      Return _Inputted_NEm
    End Get
  End Property

  Public ReadOnly Property Inputted_TDN() As Single
    Get
      Return _Inputted_TDN
    End Get
  End Property

  Public ReadOnly Property Salt() As Single
    Get
      Return _Salt
    End Get
  End Property

  Public ReadOnly Property Organic_Fe() As Single
    Get
      Return _Organic_Fe
    End Get
  End Property

  Public ReadOnly Property Carotene() As Single
    Get
      Return _Carotene
    End Get
  End Property

  Public ReadOnly Property Beta_Carotene() As Single
    Get
      Return _Beta_Carotene
    End Get
  End Property

  Public ReadOnly Property Thiamine() As Single
    Get
      Return _Thiamine
    End Get
  End Property

  Public ReadOnly Property Amprolium() As Single
    Get
      Return _Amprolium
    End Get
  End Property

  Public ReadOnly Property Bambermycin() As Single
    Get
      Return _Bambermycin
    End Get
  End Property

  Public ReadOnly Property Fenbendazole() As Single
    Get
      Return _Fenbendazole
    End Get
  End Property

  Public ReadOnly Property MGA() As Single
    Get
      Return _MGA
    End Get
  End Property

  Public ReadOnly Property Neomycin_Base() As Single
    Get
      Return _Neomycin_Base
    End Get
  End Property

  Public ReadOnly Property Rabon() As Single
    Get
      Return _Rabon
    End Get
  End Property

  Public ReadOnly Property Rumatel() As Single
    Get
      Return _Rumatel
    End Get
  End Property

  Public ReadOnly Property Tylosin() As Single
    Get
      Return _Tylosin
    End Get
  End Property

  Public ReadOnly Property Tilmicosin() As Single
    Get
      Return _Tilmicosin
    End Get
  End Property

  Public ReadOnly Property EDDI() As Single
    Get
      Return _EDDI
    End Get
  End Property

  Public ReadOnly Property Altosid() As Single
    Get
      Return _Altosid
    End Get
  End Property

  Public ReadOnly Property Clarifly() As Single
    Get
      Return _Clarifly
    End Get
  End Property

  Public ReadOnly Property Zilpaterol() As Single
    Get
      Return _Zilpaterol
    End Get
  End Property

  Public ReadOnly Property Natural_Vit_E() As Single
    Get
      Return _Natural_Vit_E
    End Get
  End Property

  Public ReadOnly Property TSI() As Single
    Get
      Return _TSI
    End Get
  End Property

  Public ReadOnly Property Gosypol() As Single
    Get
      Return _Gosypol
    End Get
  End Property

  Public ReadOnly Property DHA() As Single
    Get
      Return _DHA
    End Get
  End Property

  Public ReadOnly Property EPA() As Single
    Get
      Return _EPA
    End Get
  End Property

  Public ReadOnly Property DPA() As Single
    Get
      Return _DPA
    End Get
  End Property

  Public ReadOnly Property Molybdenum() As Single
    Get
      Return _Molybdenum
    End Get
  End Property

#Region " Moved to TDM 1/21/09"
#Region " Moved to TDM 12/31/08"
  Public ReadOnly Property Aflatoxin_B1() As Single
    Get
      Return _Aflatoxin_B1
    End Get
  End Property

  Public ReadOnly Property Aflatoxin_B2() As Single
    Get
      Return _Aflatoxin_B2
    End Get
  End Property

  Public ReadOnly Property Aflatoxin_G1() As Single
    Get
      Return _Aflatoxin_G1
    End Get
  End Property

  Public ReadOnly Property Aflatoxin_G2() As Single
    Get
      Return _Aflatoxin_G2
    End Get
  End Property


  Public ReadOnly Property Vomitoxin() As Single
    Get
      Return _Vomitoxin
    End Get
  End Property

  Public ReadOnly Property DON_3_Acetyl() As Single
    Get
      Return _DON_3_Acetyl
    End Get
  End Property

  Public ReadOnly Property DON_15_Acetyl() As Single
    Get
      Return _DON_15_Acetyl
    End Get
  End Property

  Public ReadOnly Property Zearalenone() As Single
    Get
      Return _Zearalenone
    End Get
  End Property

  Public ReadOnly Property Ochratoxin() As Single
    Get
      Return _Ochratoxin
    End Get
  End Property

  Public ReadOnly Property T2() As Single
    Get
      Return _T2
    End Get
  End Property

  Public ReadOnly Property Fumonisin_B1() As Single
    Get
      Return _Fumonisin_B1
    End Get
  End Property

  Public ReadOnly Property Fumonisin_B2() As Single
    Get
      Return _Fumonisin_B2
    End Get
  End Property

  Public ReadOnly Property Fumonisin_B3() As Single
    Get
      Return _Fumonisin_B3
    End Get
  End Property

  Public ReadOnly Property Mold() As Single
    Get
      Return _Mold
    End Get
  End Property

  Public ReadOnly Property Ergot() As Single
    Get
      Return _Ergot
    End Get
  End Property

  Public ReadOnly Property Slaframine() As Single
    Get
      Return _Slaframine
    End Get
  End Property

  Public ReadOnly Property Patulin() As Single
    Get
      Return _Patulin
    End Get
  End Property

  Public ReadOnly Property Citrinin() As Single
    Get
      Return _Citrinin
    End Get
  End Property
#End Region
#End Region
#End Region

#Region "Added 3/9/09 - P Fraction"
  Public ReadOnly Property P_Avail() As Single
    Get
      Return _P_Avail
    End Get
  End Property
#End Region

#Region "Added 4/7/09 - NDF"
  Public ReadOnly Property uNDF() As Single
    Get
      Return _uNDF
    End Get
  End Property

  Public ReadOnly Property dNDF_x() As Single
    Get
      Return _dNDF_x
    End Get
  End Property

  Public ReadOnly Property dStarch2() As Single
    Get
      Return _dStarch2
    End Get
  End Property

  Public ReadOnly Property dStarch7() As Single
    Get
      Return _dStarch7
    End Get
  End Property

  ''' <summary>
  ''' This property and the dNDF_*HR properties below always return the constant -999, whatever the
  ''' ingredients are; nothing here computes them from the mix.
  ''' </summary>
  Public ReadOnly Property dNDF_In_Vitro_Hours() As Single
    Get
      Return -999
    End Get
  End Property

  ''' <summary>
  ''' Weighted sum of the Na and K properties minus that of Cl and S. With Na = 1, K = 2, Cl = 1, S
  ''' = 0.5 it gives (435 + 512) - (282 + 312) = 353.
  ''' </summary>
  Public ReadOnly Property DCAD1() As Single
    Get
      Return (435 * Na + 256 * K) - (282 * Cl + 624 * S)
    End Get
  End Property

  ''' <summary>
  ''' Extends DCAD1 with Ca, Mg and P terms and a different S weight. The Double literals make the
  ''' arithmetic Double, and the result is narrowed to Single on return. With Ca 1, Mg 0.4, Na 0.2,
  ''' K 1, Cl 0.5, S 0.2, P 0.4 it gives 467.38 - 409.48 = 57.9.
  ''' </summary>
  Public ReadOnly Property DCAD2() As Single
    Get
      Return (75 * Ca + 123.45 * Mg + 435 * Na + 256 * K) - (282 * Cl + 374.4 * S + 484 * P)
    End Get
  End Property

  ''' <summary>
  ''' Fixed False for a composite, like Use_UN_Ross below; no field backs either flag.
  ''' </summary>
  Public ReadOnly Property uNDF_For_CHO_C() As Boolean
    Get
      Return False
    End Get
  End Property

  Public ReadOnly Property dNDF_12HR() As Single
    Get
      Return -999
    End Get
  End Property

  Public ReadOnly Property dNDF_30HR() As Single
    Get
      Return -999
    End Get
  End Property

  Public ReadOnly Property dNDF_72HR() As Single
    Get
      Return -999
    End Get
  End Property

  Public ReadOnly Property dNDF_120HR() As Single
    Get
      Return -999
    End Get
  End Property

  Public ReadOnly Property dNDF_240HR() As Single
    Get
      Return -999
    End Get
  End Property

  Public ReadOnly Property Use_UN_Ross() As Boolean
    Get
      Return False
    End Get
  End Property

  ''' <summary>
  ''' RUN_Ross and IUN_Ross return the same fixed -999 as the dNDF properties.
  ''' </summary>
  Public ReadOnly Property RUN_Ross() As Single
    Get
      Return -999
    End Get
  End Property

  Public ReadOnly Property IUN_Ross() As Single
    Get
      Return -999
    End Get
  End Property
#End Region

#Region "Added 11/08/2010 - Nonstruct Carb based on the Van Soest method"
  Public ReadOnly Property CHO_C() As Single
    Get
      Return _CHO_C
    End Get
  End Property

#End Region

#Region "Added 09/25/2011 - 29J - NPN Crude Protein"
  Public ReadOnly Property CP_NPN() As Single
    Get
      Return _CP_NPN
    End Get
  End Property

#End Region

#End Region

#Region "Added 4/1/09 - Additives"
  Public ReadOnly Property BMD() As Single
    Get
      Return _BMD
    End Get
  End Property

  Public ReadOnly Property Sulfamethazine() As Single
    Get
      Return _Sulfamethazine
    End Get
  End Property

  Public ReadOnly Property Laidlomycin() As Single
    Get
      Return _Laidlomycin
    End Get
  End Property

  Public ReadOnly Property Poloxalene() As Single
    Get
      Return _Poloxalene
    End Get
  End Property

  Public ReadOnly Property Ractopamine() As Single
    Get
      Return _Ractopamine
    End Get
  End Property
#End Region

#Region "Added 6/26/09 - Vitamins"
  Public ReadOnly Property Menadione() As Single
    Get
      Return _Menadione
    End Get
  End Property

  Public ReadOnly Property Vit_C() As Single
    Get
      Return _Vit_C
    End Get
  End Property

  Public ReadOnly Property Riboflavin() As Single
    Get
      Return _Riboflavin
    End Get
  End Property

  Public ReadOnly Property PantothenicAcid() As Single
    Get
      Return _PantothenicAcid
    End Get
  End Property

  Public ReadOnly Property Pyridoxine() As Single
    Get
      Return _Pyridoxine
    End Get
  End Property

  Public ReadOnly Property FolicAcid() As Single
    Get
      Return _FolicAcid
    End Get
  End Property

  Public ReadOnly Property Vit_B12() As Single
    Get
      Return _Vit_B12
    End Get
  End Property
#End Region

#Region "Added 5/23/10 - Calibration Values"
  Public ReadOnly Property Calibrate_Starch() As Single
    Get
      Return _Calibrate_Starch
    End Get
  End Property

  Public ReadOnly Property Calibrate_Fiber() As Single
    Get
      Return _Calibrate_Fiber
    End Get
  End Property
#End Region

#Region "Added 3/13/2012 - GPN and FPN"
  Public ReadOnly Property GPN() As Single
    Get
      Return _GPN
    End Get
  End Property

  Public ReadOnly Property FPN() As Single
    Get
      Return _FPN
    End Get
  End Property
#End Region

  ''' <summary>
  ''' Joins four identity fields with hyphens, so Name "Mix", Source "Farm", SourceID "7", Mill_ID
  ''' "A" give "Mix-Farm-7-A". The ID is used as the CompositeID stamped on ingredients and as the
  ''' key for lookups and _OptFCs. Parts that contain hyphens can make two different composites
  ''' produce the same text.
  ''' </summary>
  Public ReadOnly Property ID() As String
    Get
      Return _Name & "-" & _Source & "-" & _SourceID & "-" & _Mill_ID
    End Get
  End Property
 
#Region "Feeds ArrayList Properties"
  ''' <summary>
  ''' Reads ingredient x through the default indexer and returns that ingredient's own ID. Problems
  ''' come back as text instead of exceptions: an index past the end returns "Index Out Of Bounds",
  ''' and a missing list returns a message string. An item that is neither type falls through to the
  ''' String default, Nothing.
  ''' </summary>
  Public ReadOnly Property FeedID(ByVal x As Integer) As String
    Get
      If Not IsNothing(Feeds) Then
        If x <= Feeds.Count - 1 Then
          If TypeOf Me(x) Is clsFeed Then
            Return CType(Me(x), clsFeed).ID
          ElseIf TypeOf (Me(x)) Is clsComposite Then
            Return CType(Me(x), clsComposite).ID
          End If
        Else : Return "Index Out Of Bounds"
        End If
      Else : Return "'Feeds' arraylist doesn't exist"
      End If
    End Get
  End Property

  ''' <summary>
  ''' Same guard pattern as FeedID, returning the ingredient's Name, so callers may get a message
  ''' string in place of a name.
  ''' </summary>
  Public ReadOnly Property FeedName(ByVal x As Integer) As String
    Get
      If Not IsNothing(Feeds) Then
        If x <= Feeds.Count - 1 Then
          If TypeOf Me(x) Is clsFeed Then
            Return CType(Me(x), clsFeed).Name
          ElseIf TypeOf (Me(x)) Is clsComposite Then
            Return CType(Me(x), clsComposite).Name
          End If
        Else : Return "Index Out Of Bounds"
        End If
      Else : Return "'Feeds' arraylist doesn't exist"
      End If
    End Get
  End Property

  ''' <summary>
  ''' Same guard pattern, returning the ingredient's Source.
  ''' </summary>
  Public ReadOnly Property Source(ByVal x As Integer) As String
    Get
      If Not IsNothing(Feeds) Then
        If x <= Feeds.Count - 1 Then
          If TypeOf Me(x) Is clsFeed Then
            Return CType(Me(x), clsFeed).Source
          ElseIf TypeOf (Me(x)) Is clsComposite Then
            Return CType(Me(x), clsComposite).Source
          End If
        Else : Return "Index Out Of Bounds"
        End If
      Else : Return "'Feeds' arraylist doesn't exist"
      End If
    End Get
  End Property

  ''' <summary>
  ''' Same guard pattern, returning the ingredient's SourceID.
  ''' </summary>
  Public ReadOnly Property SourceID(ByVal x As Integer) As String
    Get
      If Not IsNothing(Feeds) Then
        If x <= Feeds.Count - 1 Then
          If TypeOf Me(x) Is clsFeed Then
            Return CType(Me(x), clsFeed).SourceID
          ElseIf TypeOf (Me(x)) Is clsComposite Then
            Return CType(Me(x), clsComposite).SourceID
          End If
        Else : Return "Index Out Of Bounds"
        End If
      Else : Return "'Feeds' arraylist doesn't exist"
      End If
    End Get
  End Property

  ''' <summary>
  ''' Same guard pattern, returning the ingredient's Mill_ID.
  ''' </summary>
  Public ReadOnly Property Mill_ID(ByVal x As Integer) As String
    Get
      If Not IsNothing(Feeds) Then
        If x <= Feeds.Count - 1 Then
          If TypeOf Me(x) Is clsFeed Then
            Return CType(Me(x), clsFeed).Mill_ID
          ElseIf TypeOf (Me(x)) Is clsComposite Then
            Return CType(Me(x), clsComposite).Mill_ID
          End If
        Else : Return "Index Out Of Bounds"
        End If
      Else : Return "'Feeds' arraylist doesn't exist"
      End If
    End Get
  End Property

  ''' <summary>
  ''' Returns -1 when _Feeds is Nothing, so callers can tell a missing list apart from an empty one,
  ''' which returns 0.
  ''' </summary>
  Public ReadOnly Property NumFeeds() As Integer
    Get
      If Not IsNothing(_Feeds) Then
        Return _Feeds.Count
      Else : Return -1
      End If
    End Get
  End Property

  ''' <summary>
  ''' Any item that is not a clsFeed counts as a composite. An empty list returns False without
  ''' touching the indexer.
  ''' </summary>
  Public ReadOnly Property IsComposite(ByVal x As Integer) As Boolean
    Get
      If Feeds.Count > 0 Then
        If TypeOf Me(x) Is clsFeed Then
          Return False
        Else
          Return True
        End If
      Else : Return False
      End If
    End Get
  End Property

  ''' <summary>
  ''' Searches only the top level, in list order, and stops at the first ingredient whose ID
  ''' matches: True if it is a composite, False if it is a plain feed. When no ID matches, the
  ''' getter runs to its end and returns the Boolean default, False.
  ''' </summary>
  Public ReadOnly Property IsComposite(ByVal FeedID As String) As Boolean
    Get
      If Feeds.Count > 0 Then
        For i As Integer = 0 To _Feeds.Count - 1
          If TypeOf _Feeds(i) Is clsFeed Then
            If CType(_Feeds(i), clsFeed).ID <> FeedID Then
              Continue For
            Else : Return False
            End If
          ElseIf TypeOf _Feeds(i) Is clsComposite Then
            If CType(_Feeds(i), clsComposite).ID = FeedID Then
              Return True
            End If
          End If
        Next        
      Else : Return False
      End If
    End Get
  End Property

  ''' <summary>
  ''' Without CheckInsideComposites only the top-level IDs are compared. A composite matches by its
  ''' own ID before its contents are searched.
  ''' </summary>
  Public ReadOnly Property ContainsFeed(ByVal FeedID As String, Optional ByVal CheckInsideComposites As Boolean = False) As Boolean
    Get
      If _Feeds.Count > 0 Then
        For i As Integer = 0 To _Feeds.Count - 1
          If TypeOf _Feeds(i) Is clsFeed Then
            If CType(_Feeds(i), clsFeed).ID <> FeedID Then
              Continue For
            Else
              Return True
            End If
          ElseIf TypeOf _Feeds(i) Is clsComposite Then
            If CType(_Feeds(i), clsComposite).ID = FeedID Then Return True
            If CheckInsideComposites Then
              ' The nested call passes the flag on, so the search reaches every level of nesting.
              If CType(_Feeds(i), clsComposite).ContainsFeed(FeedID, CheckInsideComposites) Then Return True
            End If
          End If
        Next
      End If
      Return False
    End Get
  End Property

  ''' <summary>
  ''' Returns False for a missing or empty list, and True as soon as any ingredient, at any depth,
  ''' has the FeedType "Calf Liquid Feed".
  ''' </summary>
  Public ReadOnly Property Has_Calf_Liquid_Feed() As Boolean
    Get
      If Not IsNothing(Feeds) Then
        If Feeds.Count > 0 Then
          For i As Integer = 0 To Feeds.Count - 1
            If TypeOf Me(i) Is clsFeed Then
              If CType(Me(i), clsFeed).FeedType = "Calf Liquid Feed" Then
                Return True
              End If
            ElseIf TypeOf (Me(i)) Is clsComposite Then
              ' Like ContainsFeed with CheckInsideComposites set, this recurses through every level
              ' of nesting. The FeedType match is exact and case-sensitive.
              If CType(Me(i), clsComposite).Has_Calf_Liquid_Feed = True Then Return True
            End If
          Next
          Return False
        Else : Return False
        End If
      Else : Return False
      End If
    End Get
  End Property

  ''' <summary>
  ''' Returns the ingredient's WorkingPrice. An out-of-range index or a missing list gives 0, which
  ''' looks the same as a zero price.
  ''' </summary>
  Public ReadOnly Property Cost(ByVal x As Integer) As Single
    Get
      If Not IsNothing(Feeds) Then
        If x <= Feeds.Count - 1 Then
          If TypeOf Me(x) Is clsFeed Then
            Return CType(Me(x), clsFeed).WorkingPrice
          ElseIf TypeOf (Me(x)) Is clsComposite Then
            Return CType(Me(x), clsComposite).WorkingPrice
          End If
        Else : Return 0
        End If
      Else : Return 0
      End If
    End Get
  End Property

  ''' <summary>
  ''' Returns the WorkingPrice of the first top-level ingredient whose ID matches. No match, or a
  ''' missing list, returns 0.
  ''' </summary>
  Public ReadOnly Property Cost(ByVal FeedID As String) As Single
    Get
      If Not IsNothing(Feeds) Then
        For i As Integer = 0 To Feeds.Count - 1
          If TypeOf Me(i) Is clsFeed Then
            If CType(Me(i), clsFeed).ID = FeedID Then Return CType(Me(i), clsFeed).WorkingPrice
          ElseIf TypeOf (Me(i)) Is clsComposite Then
            If CType(Me(i), clsComposite).ID = FeedID Then Return CType(Me(i), clsComposite).WorkingPrice
          End If
        Next
      End If
      Return 0.0F
    End Get
  End Property

  ''' <summary>
  ''' These inventory, status and date properties just store what they are given, with no checks.
  ''' The copy constructor does not carry them over.
  ''' </summary>
  Public Property InventoryAmount() As Single
    Get
      Return _InventoryAmount
    End Get
    Set(ByVal Value As Single)
      _InventoryAmount = Value
    End Set
  End Property

  Public Property InventoryDays() As Integer
    Get
      Return _InventoryDays
    End Get
    Set(ByVal Value As Integer)
      _InventoryDays = Value
    End Set
  End Property

  Public Property ShrinkPercentage() As Single
    Get
      Return _ShrinkPercentage
    End Get
    Set(ByVal Value As Single)
      _ShrinkPercentage = Value
    End Set
  End Property

  Public Property MinPercentageUsed() As Single
    Get
      Return _MinPercentageUsed
    End Get
    Set(ByVal Value As Single)
      _MinPercentageUsed = Value
    End Set
  End Property

  Public Property LastUpdateDate() As Date
    Get
      Return _LastUpdateDate
    End Get
    Set(ByVal Value As Date)
      _LastUpdateDate = Value
    End Set
  End Property

  Public Property LastEditedBy() As String
    Get
      Return _LastEditedBy
    End Get
    Set(ByVal Value As String)
      _LastEditedBy = Value
    End Set
  End Property
#End Region

#Region "Computed Properties"
  Public Property Price_LastUpdateDate() As Date
    Get
      Return _Price_LastUpdateDate
    End Get
    Set(ByVal Value As Date)
      _Price_LastUpdateDate = Value
    End Set
  End Property

  Public Property Purchased() As Boolean
    Get
      Return _Purchased
    End Get
    Set(ByVal Value As Boolean)
      _Purchased = Value
    End Set
  End Property

  Public Property OnFarm() As Boolean
    Get
      Return _OnFarm
    End Get
    Set(ByVal Value As Boolean)
      _OnFarm = Value
    End Set
  End Property

  Public Property Available() As Boolean
    Get
      Return _Available
    End Get
    Set(ByVal Value As Boolean)
      _Available = Value
    End Set
  End Property
#End Region

#End Region 'Public

#End Region 'Properties

#Region "New Methods"

#Region "New"
  ''' <summary>
  ''' Base constructor that every other constructor chains to, except the copy constructor. It
  ''' creates empty ingredient and percentage lists, an empty _OptFCs table and an empty MixOutputs
  ''' list, so the mix-setting methods can call Clear and Add straight away.
  ''' </summary>
  Public Sub New(ByVal CompName As String, ByVal Source As String, ByVal SourceID As String, ByVal Mill_ID As String)
    _Name = CompName
    _Source = Source
    _SourceID = SourceID
    _Mill_ID = Mill_ID
    _TAG_ID = ""
    _Alt_ID_1 = ""
    _Alt_ID_2 = ""
    _Alt_ID_3 = ""
    _Alt_ID_4 = ""
    _Product_Type = "Supplement"
    _CompositeID = ""
    _Feeds = New ArrayList
    _DMper = New ArrayList
    _AFper = New ArrayList
    _FeedDataSource = ""
    _Notes = ""
    _per_Topdress = 0.0F
    _FeedingSheet_Exclude = False
    _Password = ""
    _Unlockable = True
    _WorkingPrice = 0.0F
    _IndependentWorkingPrice = False
    _Display_Formula = True
    _OptFCs = New Hashtable
    _MixOutputs = New List(Of MixOutput)
  End Sub
#End Region

#Region "New - 3 Arrays"
  ''' <summary>
  ''' Builds a mix from ingredient objects and their dry-matter amounts. It chains to the base
  ''' constructor first so that the lists exist before SetFeeds_DM fills them.
  ''' </summary>
  Public Sub New(ByVal Name As String, ByVal Source As String, ByVal SourceID As String, ByVal Mill_ID As String, _
                 ByVal Fds As ArrayList, ByVal DMamts As List(Of Single), Optional ByVal OptFCs As Hashtable = Nothing, _
                 Optional ByVal MOs As List(Of MixOutput) = Nothing)
    Me.New(Name, Source, SourceID, Mill_ID)
    ' The caller's constraints are copied in before SetFeeds_DM runs. SetFeeds_DM adds its default
    ' constraint only for IDs that are missing, so a constraint passed in here for an ingredient
    ' is kept rather than replaced.
    If OptFCs IsNot Nothing Then
      For Each key As Object In OptFCs.Keys
        _OptFCs(key) = OptFCs(key)
      Next
    End If
    SetFeeds_DM(Fds, DMamts)
    ' BasePrice is read after SetFeeds_DM has filled the mix and recomputed the averages.
    _WorkingPrice = BasePrice
    _IndependentWorkingPrice = False
    _Display_Formula = True
    If MOs IsNot Nothing Then
      MixOutputs = MOs
    Else
      MixOutputs = New List(Of MixOutput)
    End If

  End Sub
#End Region

#Region "New - As Component Copy"
  ''' <summary>
  ''' Copies ExistingComp under a new identity. Each ingredient is rebuilt through its own copy
  ''' constructor, which recurses into nested composites, and the percentages are copied by the same
  ''' index so _DMper and _AFper stay aligned with _Feeds.
  ''' </summary>
  Public Sub New(ByVal ExistingComp As clsComposite, ByVal NewCompName As String, ByVal newSource As String, ByVal newSourceID As String, ByVal newMill_ID As String)
    With ExistingComp
      _Name = NewCompName
      _Source = newSource
      _SourceID = newSourceID
      _Mill_ID = newMill_ID
      _TAG_ID = .TAG_ID
      _Alt_ID_1 = .Alt_ID_1
      _Alt_ID_2 = .Alt_ID_2
      _Alt_ID_3 = .Alt_ID_3
      _Alt_ID_4 = .Alt_ID_4

      _Product_Type = .Product_Type

      _CompositeID = .CompositeID

      'all arraylists must be cloned as follows
      _Feeds = New ArrayList
      _DMper = New ArrayList
      _AFper = New ArrayList
      ' With an empty source mix, the three new lists stay empty.
      If .Feeds.Count > 0 Then
        For i As Integer = 0 To .Feeds.Count - 1
          If TypeOf .Item(i) Is clsFeed Then
            _Feeds.Add(New clsFeed(CType(.Item(i), clsFeed)))
          Else
            _Feeds.Add(New clsComposite(CType(.Item(i), clsComposite)))
          End If
          _DMper.Add(.DMper(i))
          _AFper.Add(.AFper(i))
        Next
      Else
        'do nothing
      End If

      _FeedDataSource = .FeedDataSource
      _Notes = .Notes
      _per_Topdress = .per_Topdress
      _FeedingSheet_Exclude = .FeedingSheet_Exclude
      _Password = .Password
      _Locked = .Locked
      _Unlockable = .Unlockable
      _WorkingPrice = .WorkingPrice
      _IndependentWorkingPrice = .IndependentWorkingPrice

      _Density = .Density
      _Display_Formula = .Display_Formula

      _MinCompAmt = .MinCompAmt
      _MaxCompAmt = .MaxCompAmt

      _LDC_DefaultAmt = .LDC_DefaultAmt
      _LBC_DefaultAmt = .LBC_DefaultAmt
      _DC_DefaultAmt = .DC_DefaultAmt
      _RH_DefaultAmt = .RH_DefaultAmt
      _GF_DefaultAmt = .GF_DefaultAmt
      _DP_DefaultAmt = .DP_DefaultAmt
      _LDC_Opt_Min = .LDC_Opt_Min
      _LDC_Opt_Max = .LDC_Opt_Max
      _LBC_Opt_Min = .LBC_Opt_Min
      _LBC_Opt_Max = .LBC_Opt_Max
      _DC_Opt_Min = .DC_Opt_Min
      _DC_Opt_Max = .DC_Opt_Max
      _RH_Opt_Min = .RH_Opt_Min
      _RH_Opt_Max = .RH_Opt_Max
      _GF_Opt_Min = .GF_Opt_Min
      _GF_Opt_Max = .GF_Opt_Max
      _DP_Opt_Min = .DP_Opt_Min
      _DP_Opt_Max = .DP_Opt_Max

      ' The table is new, but each constraint value is added as it is. The For Each casts every
      ' key to String, so a key of another type throws InvalidCastException.
      _OptFCs = New Hashtable
      If Not IsNothing(.OptFCs) Then
        If .OptFCs.Count > 0 Then
          For Each mfc As String In .OptFCs.Keys
            _OptFCs.Add(mfc, .OptFCs(mfc))
          Next
        End If
      End If

      ' The list is new, but the same MixOutput entries are added to it.
      _MixOutputs = New List(Of MixOutput)
      If .MixOutputs.Count > 0 Then
        For Each MixOutput1 As MixOutput In .MixOutputs
          _MixOutputs.Add(MixOutput1)
        Next
      End If
    End With

    ' Recomputed last, once every copied field is in place.
    ComputeWeightedAverages()
  End Sub
#End Region

#Region "New - Same Name Component Copy"
  ''' <summary>
  ''' Copy that keeps the original name, source, source ID and mill ID, so it gets the same ID as
  ''' ExistingComp.
  ''' </summary>
  Public Sub New(ByVal ExistingComp As clsComposite)
    Me.New(ExistingComp, ExistingComp.Name, ExistingComp.Source, ExistingComp.SourceID, ExistingComp.Mill_ID)
  End Sub
#End Region

#End Region 'New Methods

#Region "Other Methods"

#Region "SetFeeds_DM"
  ''' <summary>
  ''' Replaces the whole mix. Each input item is copied and stamped with this composite's ID, and
  ''' the amounts are turned into percentages. If either list is Nothing or their counts differ, the
  ''' method does nothing at all: no clear and no recompute.
  ''' </summary>
  Public Sub SetFeeds_DM(ByVal Fds As ArrayList, ByVal DMamts As List(Of Single))
    Dim Total_DM As Single = 0.0F
    Dim Total_AF As Single = 0.0F

    If Not (IsNothing(Fds) Or IsNothing(DMamts)) Then
      If Fds.Count = DMamts.Count Then
        ' Cleared only after validation, so bad input leaves the existing mix untouched.
        _Feeds.Clear()
        _DMper.Clear()
        _AFper.Clear()
        If Fds.Count > 0 Then
          Dim tempfeed As clsFeed
          Dim tempcomp As clsComposite
          Dim tempAvg, tempAoA As Single

          Dim FeedID As String = Nothing

          ' First pass: add the copies and total the amounts. An ingredient's as-fed amount is its
          ' DM amount divided by its DM fraction, so 6 units at 60% DM is 6 / 0.6 = 10 as fed.
          For i As Integer = 0 To Fds.Count - 1
            If TypeOf Fds(i) Is clsFeed Then
              tempfeed = New clsFeed(CType(Fds(i), clsFeed))
              FeedID = tempfeed.ID
              ' The copy, not the caller's object, gets the CompositeID, so the caller's items are
              ' left as they were.
              tempfeed.CompositeID = Me.ID
              _Feeds.Add(tempfeed)
              Total_DM += DMamts(i)
              Total_AF += DMamts(i) / (tempfeed.DM / 100.0F)
            ElseIf TypeOf Fds(i) Is clsComposite Then
              tempcomp = New clsComposite(CType(Fds(i), clsComposite))
              FeedID = tempcomp.ID
              tempcomp.CompositeID = Me.ID
              _Feeds.Add(tempcomp)
              Total_DM += DMamts(i)
              Total_AF += DMamts(i) / (tempcomp.DM / 100.0F)
            End If

            ' New ingredients get a constraint that is Selected, with a 0 to 1000 range. The
            ' overloads below create theirs with Selected False.
            Dim perval As MixFeedConstraint
            perval = New MixFeedConstraint
            perval.FeedID = FeedID
            perval.Selected = True
            perval.MinVal = 0
            perval.MaxVal = 1000
            ' An existing constraint for the same ID is kept, so calling this again does not reset
            ' the earlier choices.
            If Not _OptFCs.ContainsKey(FeedID) Then _OptFCs.Add(FeedID, perval)

          Next

          ' Second pass: percentages. Amounts 6 and 4 at 60% and 80% DM give Total_DM 10 and
          ' Total_AF 10 + 5 = 15, so _DMper becomes 60, 40 and _AFper becomes 66.7, 33.3.
          For i As Integer = 0 To DMamts.Count - 1
            If TypeOf _Feeds(i) Is clsFeed Then
              tempfeed = CType(_Feeds(i), clsFeed)
              If Total_DM > 0 Then tempAvg = DMamts(i) / Total_DM * 100.0F Else tempAvg = 0
              ' A zero DM or a zero as-fed total records 0 instead of dividing.
              If tempfeed.DM > 0 And Total_AF > 0 Then tempAoA = ((DMamts(i) / (tempfeed.DM / 100.0F)) / Total_AF) * 100.0F Else tempAoA = 0

              _DMper.Add(tempAvg)
              _AFper.Add(tempAoA)
            ElseIf TypeOf _Feeds(i) Is clsComposite Then
              tempcomp = CType(_Feeds(i), clsComposite)
              If Total_DM > 0 Then tempAvg = DMamts(i) / Total_DM * 100.0F Else tempAvg = 0
              If tempcomp.DM > 0 And Total_AF > 0 Then tempAoA = ((DMamts(i) / (tempcomp.DM / 100.0F)) / Total_AF) * 100.0F Else tempAoA = 0

              _DMper.Add(tempAvg)
              _AFper.Add(tempAoA)
            End If
          Next
        Else
          'do nothing
        End If
        ' Also runs for an empty input pair, leaving an empty mix with its averages recomputed.
        ComputeWeightedAverages()
      End If
    End If
  End Sub
#End Region

#Region "SetFeeds_DM"
  ''' <summary>
  ''' Re-proportions the current ingredients without replacing them. The caller supplies the totals,
  ''' so the percentages add up to 100 only if those totals equal the sums of the amounts. Any
  ''' failed check exits before anything changes.
  ''' </summary>
  Public Sub SetFeeds_DM(ByVal FeedIDs As List(Of String), ByVal DMamts As List(Of Single), ByVal Total_DM As Single, ByVal Total_AF As Single)
    If Not (IsNothing(FeedIDs) Or IsNothing(DMamts)) Then
      If FeedIDs.Count = DMamts.Count Then
        If FeedIDs.Count = _Feeds.Count Then
          If Total_DM <> 0.0F Then
            If Total_AF <> 0.0F Then
              _DMper.Clear()
              _AFper.Clear()
              If _Feeds.Count > 0 Then
                Dim tempDM, tempAF As Single
                Dim tempID As String
                Dim DM As Single
                ' The outer loop keeps _Feeds order, so the percentage lists line up with _Feeds
                ' by index, whatever the order of FeedIDs.
                For i As Integer = 0 To _Feeds.Count - 1
                  If TypeOf _Feeds(i) Is clsFeed Then
                    tempID = CType(_Feeds(i), clsFeed).ID
                    DM = CType(_Feeds(i), clsFeed).DM
                  Else : tempID = CType(_Feeds(i), clsComposite).ID
                    DM = CType(_Feeds(i), clsComposite).DM
                  End If

                  ' Every matching ID appends a value. Alignment therefore needs each ingredient
                  ' ID to appear exactly once in FeedIDs. With Total_DM 10, an amount of 6 gives
                  ' 60.
                  For n As Integer = 0 To FeedIDs.Count - 1
                    If FeedIDs(n) = tempID Then
                      tempDM = DMamts(n) / Total_DM * 100.0F
                      tempAF = (DMamts(n) / (DM / 100.0F)) / Total_AF * 100.0F
                      _DMper.Add(tempDM)
                      _AFper.Add(tempAF)
                    End If
                  Next

                  Dim perval As MixFeedConstraint
                  perval = New MixFeedConstraint
                  perval.FeedID = tempID
                  ' Constraints created here start unselected, unlike those from the first
                  ' SetFeeds_DM overload.
                  perval.Selected = False
                  perval.MinVal = 0
                  perval.MaxVal = 1000
                  If Not _OptFCs.ContainsKey(tempID) Then
                    _OptFCs.Add(tempID, perval)
                  End If
                Next
              End If
              ComputeWeightedAverages()
            End If
          End If
        End If
      End If
    End If
  End Sub
#End Region

#Region "     Adjust_Mix_With_DM_Amounts"
  ''' <summary>
  ''' Like the overload above, but it works out both totals from the amounts. Every ID in FeedIDs
  ''' must match exactly one ingredient, so the paired lists below end up with FeedIDs.Count
  ''' entries.
  ''' </summary>
  Public Sub Adjust_Mix_With_DM_Amounts(ByVal FeedIDs As List(Of String), ByVal DMamts As List(Of Single))
    Dim tempDMp, tempAFp As Single
    Dim tempID As String = Nothing
    Dim DM As Single
    Dim tempDM, tempAF As Single
    Dim AFamts As New List(Of Single)
    Dim FeedDMamts As New List(Of Single)
    Dim Total_DM, Total_AF As Single
    Total_DM = 0.0F
    Total_AF = 0.0F
    If Not (IsNothing(FeedIDs) Or IsNothing(DMamts)) Then
      If FeedIDs.Count = DMamts.Count Then
        If FeedIDs.Count = _Feeds.Count Then
          ' Cleared before the empty-mix check, so an empty mix ends with empty percentage lists
          ' and a recompute.
          _DMper.Clear()
          _AFper.Clear()
          If _Feeds.Count > 0 Then
            For i As Integer = 0 To _Feeds.Count - 1
              If TypeOf _Feeds(i) Is clsFeed Then
                tempID = CType(_Feeds(i), clsFeed).ID
                DM = CType(_Feeds(i), clsFeed).DM
              Else : tempID = CType(_Feeds(i), clsComposite).ID
                DM = CType(_Feeds(i), clsComposite).DM
              End If

              ' Collects each ingredient's DM amount and its as-fed equivalent in _Feeds order: 6
              ' at 60% DM gives 10.
              For n As Integer = 0 To FeedIDs.Count - 1
                If FeedIDs(n) = tempID Then
                  tempDM = DMamts(n)
                  tempAF = (DMamts(n) / (DM / 100.0F))
                  AFamts.Add(tempAF)
                  FeedDMamts.Add(tempDM)
                  Total_DM += tempDM
                  Total_AF += tempAF
                End If
              Next
            Next

            ' FeedDMamts(i) and AFamts(i) are paired by position, and both were filled in _Feeds
            ' order, so each pair belongs to the same ingredient.
            For i As Integer = 0 To FeedIDs.Count - 1
              tempDM = FeedDMamts(i)
              tempAF = AFamts(i)
              ' Amounts 6 and 4 at 60% and 80% DM give 60, 40 on a DM basis and 66.7, 33.3 as fed,
              ' out of totals of 10 and 15.
              tempDMp = tempDM / Total_DM * 100.0F
              tempAFp = tempAF / Total_AF * 100.0F
              _DMper.Add(tempDMp)
              _AFper.Add(tempAFp)

              ' The constraint key comes from the caller's FeedIDs(i), while the amounts come from
              ' _Feeds order. This is the same set of IDs, so every ingredient still gets one
              ' default entry.
              Dim perval As MixFeedConstraint
              perval = New MixFeedConstraint
              perval.FeedID = FeedIDs(i)
              perval.Selected = False
              perval.MinVal = 0
              perval.MaxVal = 1000
              If Not _OptFCs.ContainsKey(FeedIDs(i)) Then _OptFCs.Add(FeedIDs(i), perval)
            Next
          End If
          ' Runs for an empty mix too, after the lists have been cleared.
          ComputeWeightedAverages()
        End If
      End If
    End If
  End Sub
#End Region

#Region "     Adjust_Mix_With_AF_Amounts"
  ''' <summary>
  ''' As-fed counterpart of Adjust_Mix_With_DM_Amounts, with the same rule that each ID matches
  ''' exactly one ingredient and the same alignment to _Feeds order.
  ''' </summary>
  Public Sub Adjust_Mix_With_AF_Amounts(ByVal FeedIDs As List(Of String), ByVal AFamts As List(Of Single))
    Dim tempDMp, tempAFp As Single
    Dim tempID As String = Nothing
    Dim DM As Single
    Dim tempDM As Single
    Dim DMamts As New List(Of Single)
    Dim FeedAFamts As New List(Of Single)
    Dim Total_DM, Total_AF As Single
    Total_DM = 0.0F
    Total_AF = 0.0F
    If Not (IsNothing(FeedIDs) Or IsNothing(AFamts)) Then
      If FeedIDs.Count = AFamts.Count Then
        If FeedIDs.Count = _Feeds.Count Then
          _DMper.Clear()
          _AFper.Clear()

          ' The as-fed total is summed straight from the input, before any matching, so it
          ' includes every entry the caller passed.
          For i As Integer = 0 To AFamts.Count - 1
            Total_AF += AFamts(i)
          Next

          If _Feeds.Count > 0 Then
            For i As Integer = 0 To _Feeds.Count - 1
              If TypeOf _Feeds(i) Is clsFeed Then
                tempID = CType(_Feeds(i), clsFeed).ID
                DM = CType(_Feeds(i), clsFeed).DM
              Else : tempID = CType(_Feeds(i), clsComposite).ID
                DM = CType(_Feeds(i), clsComposite).DM
              End If

              For n As Integer = 0 To FeedIDs.Count - 1
                If FeedIDs(n) = tempID Then
                  ' Converts as-fed to dry matter by multiplying by the DM fraction: 10 at 60%
                  ' gives 6 and 5 at 80% gives 4, for a Total_DM of 10.
                  tempDM = AFamts(n) * (DM / 100.0F)
                  DMamts.Add(tempDM)
                  FeedAFamts.Add(AFamts(n))
                  Total_DM += tempDM
                End If
              Next
            Next

            ' DMamts(i) and FeedAFamts(i) are paired by position, and both were filled in _Feeds
            ' order, so each pair belongs to the same ingredient.
            For i As Integer = 0 To FeedIDs.Count - 1
              tempDM = DMamts(i)
              Dim tempAF As Single = FeedAFamts(i)
              ' With those numbers, _DMper gets 60, 40 and _AFper gets 66.7, 33.3.
              tempDMp = tempDM / Total_DM * 100.0F
              tempAFp = tempAF / Total_AF * 100.0F
              _DMper.Add(tempDMp)
              _AFper.Add(tempAFp)

              Dim perval As MixFeedConstraint
              perval = New MixFeedConstraint
              perval.FeedID = FeedIDs(i)
              perval.Selected = False
              perval.MinVal = 0
              perval.MaxVal = 1000
              ' Adds a default unselected constraint only for IDs not yet in _OptFCs.
              If Not _OptFCs.ContainsKey(FeedIDs(i)) Then _OptFCs.Add(FeedIDs(i), perval)
            Next
          End If
          ComputeWeightedAverages()
        End If
      End If
    End If
  End Sub
#End Region

#End Region 'Other Methods

End Class 'clsComposite

' Models one feeding ration as a recipe of feeds plus a total dry matter (DM) amount fed, and
' derives per-feed amounts, costs and totals from those two values. Each feed in the recipe is
' either a plain clsFeed or a clsComposite that can nest further feeds and composites. Per-feed DM
' is the recipe's DM percentage times TotalDMFed; as-fed amounts, costs and totals are derived
' from that on each read, never stored. The singleton routines flatten composites so each
' underlying feed can be listed with its combined DM fed. The edit methods change one feed's
' amount in the recipe and shift TotalDMFed by the same DM difference.
Imports System.Math
<Serializable()>
Public Class clsRation
#Region " declarations"
    ''' <summary>
    ''' Feeds are read through the Recipe property, which returns this field, so every feed lookup
    ''' is Nothing while it is Nothing.
    ''' </summary>
    Private _Recipe As clsRecipe = Nothing
    ''' <summary>
    ''' Total dry matter fed in kg; every per-feed DM, as-fed and cost figure scales with it.
    ''' </summary>
    Private _TotalDMFed As Single = 0
    ''' <summary>
    ''' Free-text settings; the setter turns blank input into "" and Misc_Settings_Append adds " | "
    ''' separated entries.
    ''' </summary>
    Private _Misc_Settings As String
    '  is ration details
#End Region
#Region "Properties"
    Public Property Recipe As clsRecipe
        Get
            Recipe = _Recipe
        End Get
        Set(value As clsRecipe)
            ' Stores a new clsRecipe built from value rather than value itself; the constructors
            ' check for Nothing and set _Recipe directly instead of passing Nothing here.
            _Recipe = New clsRecipe(value, "")
        End Set
    End Property
    Public Property TotalDMFed As Single
        Get
            TotalDMFed = _TotalDMFed
        End Get
        Set(value As Single)
            _TotalDMFed = value
        End Set
    End Property
    ''' <summary>
    ''' Returns Nothing, not an empty list, when there is no recipe or it has no feeds, so callers
    ''' must test for Nothing before using Count.
    ''' </summary>
    Public ReadOnly Property Feeds As ArrayList
        Get
            If Not (Recipe Is Nothing) AndAlso Recipe.Feeds.Count > 0 Then
                Feeds = Recipe.Feeds
            Else
                Return Nothing
            End If
        End Get
    End Property
    ''' <summary>
    ''' Index lookup is passed to the recipe's default property; returns Nothing when there is no
    ''' recipe or the recipe is empty.
    ''' </summary>
    Public ReadOnly Property Feeds(ByVal x As Integer) As Object
        Get
            If Not (Recipe Is Nothing) Then
                If Recipe.Feeds.Count > 0 Then
                    Feeds = Recipe(x)
                Else
                    Return Nothing
                End If
            Else
                Return Nothing
            End If
        End Get
    End Property
    ''' <summary>
    ''' ID lookup; a missing recipe or an empty recipe gives Nothing, and Recipe(FeedID) decides
    ''' what an unknown ID gives.
    ''' </summary>
    Public ReadOnly Property Feeds(ByVal FeedID As String) As Object
        Get
            If Not (Recipe Is Nothing) AndAlso Recipe.Feeds.Count > 0 Then
                Return Recipe(FeedID)
            Else
                Return Nothing
            End If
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
    ''' Returns 0 both for a missing recipe and for an empty one, since Feeds is Nothing in either
    ''' case.
    ''' </summary>
    Public ReadOnly Property NumFeeds As Integer
        Get
            If Not (Feeds Is Nothing) Then
                NumFeeds = Feeds.Count
            Else
                Return 0
            End If
        End Get
    End Property
    ''' <summary>
    ''' True only when the ID lookup yields an object; depends on Recipe(FeedID) returning Nothing
    ''' for unknown IDs.
    ''' </summary>
    Public ReadOnly Property ContainsFeedID(ByVal FeedID As String) As Boolean
        Get
            If Not (Feeds(FeedID) Is Nothing) Then
                ContainsFeedID = True
            Else
                ContainsFeedID = False
            End If
        End Get
    End Property
    Public ReadOnly Property DMFed(ByVal x As Integer) As Single
        Get
            ' Recipe percentages are 0 to 100, so 25 percent of a 20 kg TotalDMFed gives 5 kg DM.
            DMFed = (Recipe.perDM(x) / 100) * TotalDMFed
        End Get
    End Property
    Public ReadOnly Property DMFed(ByVal FeedID As String) As Single
        Get
            DMFed = (Recipe.perDM(FeedID) / 100) * TotalDMFed
        End Get
    End Property
    ''' <summary>
    ''' Converts the feed's DM fed into wet weight; a zero or negative DM percentage gives 0 instead
    ''' of dividing by zero, and an item that is neither type also gives 0.
    ''' </summary>
    Public ReadOnly Property AsFed(ByVal x As Integer) As Single
        Get
            If TypeOf (Feeds(x)) Is clsFeed Then
                'DMFed is in kg
                If DirectCast(Feeds(x), clsFeed).DM > 0 Then
                    'DM is %, so convert to decimal fraction then divide
                    AsFed = (DMFed(x) / (DirectCast(Feeds(x), clsFeed).DM / 100))
                Else
                    AsFed = 0
                End If
            ElseIf TypeOf (Feeds(x)) Is clsComposite Then
                'again DM Fed is in kg
                AsFed = DirectCast(Feeds(x), clsComposite).Get_AF_Amt(DMFed(x))
            End If
        End Get
    End Property
    ''' <summary>
    ''' Same conversion as the index overload, looked up by feed ID.
    ''' </summary>
    Public ReadOnly Property AsFed(ByVal FeedID As String) As Single
        Get
            If TypeOf (Feeds(FeedID)) Is clsFeed Then
                'DMFed is in kg
                If DirectCast(Feeds(FeedID), clsFeed).DM > 0 Then
                    'DM is %, so convert to decimal fraction then divide
                    AsFed = (DMFed(FeedID) / (DirectCast(Feeds(FeedID), clsFeed).DM / 100))
                Else
                    AsFed = 0
                End If
            ElseIf TypeOf (Feeds(FeedID)) Is clsComposite Then
                'again DM Fed is in kg
                AsFed = DirectCast(Feeds(FeedID), clsComposite).Get_AF_Amt(DMFed(FeedID))
            End If
        End Get
    End Property
    ''' <summary>
    ''' Sums per-feed as-fed amounts by index; 0 when there are no feeds.
    ''' </summary>
    Public ReadOnly Property TotalAsFed As Single
        Get
            TotalAsFed = 0
            If Not (IsNothing(Feeds)) AndAlso Feeds.Count > 0 Then
                For i = 0 To Feeds.Count - 1
                    TotalAsFed += AsFed(i)
                Next
            End If
        End Get
    End Property
    ''' <summary>
    ''' Amounts are in kg and WorkingPrice is per ton, hence the division by 1000: 5.68 kg at 250
    ''' per ton costs 1.42. Items of any other type give 0.
    ''' </summary>
    Public ReadOnly Property Cost(ByVal x As Integer) As Single

        Get
            If TypeOf (Feeds(x)) Is clsFeed Then
                Cost = AsFed(x) * DirectCast(Feeds(x), clsFeed).WorkingPrice / 1000.0F
            ElseIf TypeOf (Feeds(x)) Is clsComposite Then
                Cost = AsFed(x) * DirectCast(Feeds(x), clsComposite).WorkingPrice / 1000.0F
            End If
        End Get
    End Property
    Public ReadOnly Property Cost(ByVal FeedID As String) As Single
        Get
            If TypeOf (Feeds(FeedID)) Is clsFeed Then
                Cost = AsFed(FeedID) * DirectCast(Feeds(FeedID), clsFeed).WorkingPrice / 1000.0F
            ElseIf TypeOf (Feeds(FeedID)) Is clsComposite Then
                Cost = AsFed(FeedID) * DirectCast(Feeds(FeedID), clsComposite).WorkingPrice / 1000.0F
            End If
        End Get
    End Property
    ''' <summary>
    ''' Returns 0 when the ID matches neither a feed nor a composite.
    ''' </summary>
    Public ReadOnly Property WorkingPrice(ByVal FeedID As String) As Single
        Get
            If TypeOf (Feeds(FeedID)) Is clsFeed Then
                'WorkingPrice = (per ton)
                WorkingPrice = DirectCast(Feeds(FeedID), clsFeed).WorkingPrice
            ElseIf TypeOf (Feeds(FeedID)) Is clsComposite Then
                WorkingPrice = DirectCast(Feeds(FeedID), clsComposite).WorkingPrice
            End If
        End Get
    End Property
    ''' <summary>
    ''' Sums Cost over all top-level feeds, with composites costed as a whole at their own
    ''' WorkingPrice.
    ''' </summary>
    Public ReadOnly Property TotalCost As Single
        Get
            TotalCost = 0
            If Not (IsNothing(Feeds)) AndAlso Feeds.Count > 0 Then
                For i = 0 To Feeds.Count - 1
                    TotalCost += Cost(i)
                Next
            End If
        End Get
    End Property
    Public ReadOnly Property TotalCostPerTon As Single
        Get
            ' Cost per ton of the as-fed mix, for example 14 over 70 kg gives 200; a zero
            ' TotalAsFed makes the Single division give infinity or NaN, not an exception.
            TotalCostPerTon = TotalCost * (1 / TotalAsFed) * 1000.0F
        End Get
    End Property
    ''' <summary>
    ''' Counts only feeds flagged Purchased; any non-clsFeed item is handed to
    ''' GetCompositePurchasedCost with its as-fed amount so purchased feeds inside it are priced
    ''' separately.
    ''' </summary>
    Public ReadOnly Property TotalPurchasedCost As Single
        Get
            TotalPurchasedCost = 0
            If Not (IsNothing(Feeds)) AndAlso Feeds.Count > 0 Then
                For i = 0 To Feeds.Count - 1
                    If TypeOf Feeds(i) Is clsFeed Then
                        If DirectCast(Feeds(i), clsFeed).Purchased Then
                            TotalPurchasedCost += Cost(i)
                        End If
                    Else
                        'it is a composite;
                        'call a routine to begin digging down to calculate Total Purchased Cost
                        TotalPurchasedCost += GetCompositePurchasedCost(Feeds(i), AsFed(i))
                    End If
                Next
            End If
        End Get
    End Property
    ''' <summary>
    ''' Built fresh on each read, so repeated reads return new dictionaries and copies.
    ''' </summary>
    Public ReadOnly Property SingletonFeeds As Dictionary(Of String, clsFeed)
        Get
            SingletonFeeds = Get_Singleton_Feeds()
        End Get
    End Property

    Public ReadOnly Property SingletonDMFed(ByVal FeedID As String) As Single
        Get
            Return Get_Singleton_DMFed(FeedID)
        End Get
    End Property
    ''' <summary>
    ''' Overall DM percentage of the as-fed mix, for example 20 kg DM over 25 kg as fed gives 80; a
    ''' zero TotalAsFed gives infinity or NaN.
    ''' </summary>
    Public ReadOnly Property Total_DM_per As Single
        Get
            Total_DM_per = (TotalDMFed / Me.TotalAsFed) * 100.0F
        End Get
    End Property
    Public Property Misc_Settings As String
        Get
            Return _Misc_Settings
        End Get
        Set(ByVal value As String)
            ' Whitespace-only input is stored as "", while other values are kept untrimmed.
            If Not Trim(value) = "" Then
                _Misc_Settings = value
            Else
                _Misc_Settings = ""
            End If
        End Set
    End Property
    Public Sub Misc_Settings_Append(ByVal value As String)
        ' No check for an empty current value, so appending "x" to "" gives " | x".
        _Misc_Settings &= " | " & value
    End Sub
#End Region
#Region "constructors"
    ''' <summary>
    ''' Empty ration: no recipe and zero DM fed.
    ''' </summary>
    Public Sub New()
        _Recipe = Nothing
        Me.TotalDMFed = 0.0
    End Sub
    Public Sub New(ByVal TotalDMFed As Single)
        _Recipe = Nothing
        Me.TotalDMFed = TotalDMFed
    End Sub
    ''' <summary>
    ''' The recipe is copied here and copied again by the Recipe setter; Nothing skips the setter.
    ''' </summary>
    Public Sub New(ByVal Recipe As clsRecipe, ByVal TotalDMFed As Single)
        If Not Recipe Is Nothing Then
            Me.Recipe = New clsRecipe(Recipe, "")
        Else
            _Recipe = Nothing
        End If
        Me.TotalDMFed = TotalDMFed

    End Sub
    Public Sub New(ByVal ExistingRation As clsRation)
        With ExistingRation
            If Not .Recipe Is Nothing Then
                Me.Recipe = New clsRecipe(.Recipe, "")
            Else
                _Recipe = Nothing
            End If
            Me.TotalDMFed = .TotalDMFed
            ' Goes through the setter, so a blank or Nothing source value becomes "".
            Me.Misc_Settings = .Misc_Settings
        End With
    End Sub
    ''' <summary>
    ''' TotalDMFed is the sum of DMamts, so {3, 5, 2} gives 10 kg; the recipe receives the same
    ''' amounts to derive its percentages.
    ''' </summary>
    Public Sub New(ByVal RecipeName As String, _
                   ByVal Feeds As ArrayList, ByVal DMamts As List(Of Single))
        Dim tot_dm_as_fed As Single = 0.0
        If DMamts.Count > 0 Then
            For i = 0 To DMamts.Count - 1
                tot_dm_as_fed += CSng(DMamts(i))
            Next
        End If
        Recipe = New clsRecipe(RecipeName, Feeds, DMamts, "")
        TotalDMFed = tot_dm_as_fed
    End Sub
#End Region
#Region "functions"
    ''' <summary>
    ''' Flattens the ration into one entry per feed ID; the first occurrence of an ID wins,
    ''' top-level feeds are scanned in recipe order, and composites are expanded recursively.
    ''' </summary>
    Public Function Get_Singleton_Feeds() As Dictionary(Of String, clsFeed)
        'Return a dictionary of singleton feeds -- ie no composites
        Dim SingletonFeeds As New Dictionary(Of String, clsFeed)
        Dim f As clsFeed
        Dim fid As String
        If Not Recipe Is Nothing AndAlso Recipe.Feeds.Count > 0 Then
            For i = 0 To Me.Feeds.Count - 1
                If TypeOf (Me.Feeds(i)) Is clsFeed Then
                    f = DirectCast(Me.Feeds(i), clsFeed)
                    fid = f.ID
                    ' Commercial feeds are returned as the ration's own objects, and all other
                    ' feeds as copies with CHO_B3_ID set to 5.
                    If Not f.FeedType.Contains("Commercial") Then
                        ' This changes CHO_B3_ID on a copy of the ration's feed object, as is
                        ' done for feeds found inside composites.
                        f = New clsFeed(f)
                        f.CHO_B3_ID = 5.0
                    End If
                    If Not SingletonFeeds.ContainsKey(fid) Then
                        SingletonFeeds.Add(fid, f)
                    End If
                ElseIf TypeOf (Me.Feeds(i)) Is clsComposite Then
                    'ok, we have to pull out the singletons contained within the composite
                    Dim FdsList As New List(Of clsFeed)
                    ' FdsList is filled depth-first through every nesting level before duplicates
                    ' are filtered here.
                    Pull_Singletons_Out_Of_Composite(FdsList, CType(Me.Feeds(i), clsComposite))
                    If FdsList.Count > 0 Then
                        For fd = 0 To FdsList.Count - 1
                            If Not SingletonFeeds.ContainsKey(FdsList(fd).ID) Then
                                SingletonFeeds.Add(FdsList(fd).ID, FdsList(fd))
                            End If
                        Next
                    End If
                End If
            Next
        End If
        Return SingletonFeeds
    End Function
    ''' <summary>
    ''' One DM-fed total per singleton ID, combining direct and composite-held amounts; throws if
    ''' SingletonFeeds is Nothing.
    ''' </summary>
    Public Function Get_Singleton_DMamts(ByVal SingletonFeeds As Dictionary(Of String, clsFeed)) As Dictionary(Of String, Single)
        Dim tmp As New Dictionary(Of String, Single)
        Dim fid As String
        For Each kvp In SingletonFeeds
            fid = kvp.Key
            tmp.Add(fid, Me.Get_Singleton_DMFed(fid))
        Next
        Return tmp
    End Function
    ''' <summary>
    ''' Feeds are built first because the DM amounts are keyed by the returned dictionary's IDs.
    ''' </summary>
    Public Sub Get_Singleton_Values(ByRef SingletonFeeds As Dictionary(Of String, clsFeed), _
                                    ByRef SingletonDMamts As Dictionary(Of String, Single))
        'can be called by Ration Book routine
        SingletonFeeds = Me.Get_Singleton_Feeds
        SingletonDMamts = Me.Get_Singleton_DMamts(SingletonFeeds)
    End Sub
    ''' <summary>
    ''' Recurses into nested composites, adding to the shared Fds list; it applies the same
    ''' Commercial rule as top-level feeds, and duplicates are left for the caller to remove.
    ''' </summary>
    Private Sub Pull_Singletons_Out_Of_Composite(ByRef Fds As List(Of clsFeed), _
                                       ByVal Comp As clsComposite)
        Dim temp As New ArrayList
        Dim tempF As clsFeed
        temp = Comp.GetFeeds
        If temp.Count > 0 Then
            For j = 0 To temp.Count - 1
                If TypeOf (temp(j)) Is clsFeed Then
                    'use a copy with CHObs set at 5
                    If Not DirectCast(temp(j), clsFeed).FeedType.Contains("Commercial") Then
                        tempF = New clsFeed(DirectCast(temp(j), clsFeed))
                        tempF.CHO_B3_ID = 5.0
                        Fds.Add(tempF)
                    Else
                        Fds.Add(DirectCast(temp(j), clsFeed))
                    End If
                ElseIf TypeOf (temp(j)) Is clsComposite Then
                    'dive nuther level in...
                    Pull_Singletons_Out_Of_Composite(Fds, CType(temp(j), clsComposite))
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Adds the feed's own DM fed, if it sits directly in the recipe, to its share of every
    ''' composite that contains it at any depth; it needs a recipe with at least one feed because
    ''' Feeds is Nothing otherwise.
    ''' </summary>
    Public Function Get_Singleton_DMFed(ByVal FeedID As String) As Single
        Dim f As Single = 0.0 : Dim temp_FeedID As String : Dim comp_DMfed As Single
        Dim temp_perDM As Single = 0.0
        If Not Me.Recipe(FeedID) Is Nothing Then f += DMFed(FeedID)
        If Me.Feeds.Count > 0 Then
            For i = 0 To Me.Feeds.Count - 1
                If TypeOf (Me.Feeds(i)) Is clsComposite Then
                    temp_FeedID = DirectCast(Me.Feeds(i), clsComposite).ID
                    ' The composite's DM fed is looked up by its ID, while its recipe percentage
                    ' is passed by index i.
                    comp_DMfed = DMFed(temp_FeedID)
                    Dim temp_Comp As clsComposite = CType(Me.Feeds(i), clsComposite)
                    Dim temp_feeds As New ArrayList
                    Dim temp_perDM_amounts As New List(Of Single)
                    ' temp_feeds and temp_perDM_amounts are filled in step, so index k of the
                    ' percentage list belongs to feed k.
                    temp_Comp.DecomposeToSingletons(Me.Recipe.perDM(i), temp_feeds, temp_perDM_amounts)
                    If temp_feeds.Count > 0 Then
                        For k = 0 To temp_feeds.Count - 1
                            If TypeOf (temp_feeds(k)) Is clsFeed Then
                                If DirectCast(temp_feeds(k), clsFeed).ID = FeedID Then
                                    ' Each decomposed amount is treated as a percentage of the
                                    ' composite's DM fed: 25 percent of an 8 kg composite adds 2
                                    ' kg.
                                    temp_perDM = temp_perDM_amounts(k) / 100
                                    f += (temp_perDM * comp_DMfed)
                                End If
                            End If
                        Next
                    End If
                End If
            Next
        End If
        Return f
    End Function
    ''' <summary>
    ''' Changes one feed's DM amount. The recipe receives the total before it is adjusted, and then
    ''' TotalDMFed moves by the difference: raising a feed from 5 to 7 kg turns 20 kg into 22 kg.
    ''' </summary>
    Public Sub Edit_DM_Amount(ByVal FeedID As String, _
                              ByVal org_DMamt As Single, _
                              ByVal new_DMamt As Single, _
                              ByVal Formulator As String)
        'called when and existing recipe is placed
        'into the United Ration
        'or
        'by Ration Book maintenance routines
        'ration settings (total DM fed and total AF fed)
        Dim delta_DMamt As Single = new_DMamt - org_DMamt
        'Update the recipe

        ' recipe totals will not change -- just the amount of FeedID, and
        ' all the rest of the feed(s) will become relatively adjusted
        Me._Recipe.Edit_DM_Amount(FeedID, new_DMamt, _TotalDMFed)
        'update Ration totals

        ' the amount of FeedID fed (AsFed) changed, 
        ' so now recalc Ration totals (DM Fed, AsFed Fed
        Me._TotalDMFed += delta_DMamt    'overall DM Fed has changed
        'NOTE: TotalAsFed is auto-updated since it is computed from DM fed

        'will trigger an update indirectly through event detection
        Me._Recipe.Formulator = Formulator
        ' Only the date part of the current time is kept, so same-day edits share one value.
        Me._Recipe.DateLastEdited = CDate(Now.ToShortDateString)
    End Sub
    ''' <summary>
    ''' Turns an as-fed change into a DM change before adjusting TotalDMFed; despite its name,
    ''' delta_AFamt holds DM kg.
    ''' </summary>
    Public Sub Edit_AF_Amount(ByVal FeedID As String, _
                              ByVal org_AFamt As Single, _
                              ByVal new_AFamt As Single, _
                              ByVal Formulator As String)
        'called when and existing recipe is blended
        'into the United Ration
        Dim delta_AFamt As Single
        ' Any item that is not a clsFeed is cast to clsComposite, so an unknown ID fails at that
        ' cast.
        If TypeOf (Me._Recipe.Feeds(FeedID)) Is clsFeed Then
            Dim f As Single = DirectCast(Me._Recipe.Feeds(FeedID), clsFeed).DM / 100
            ' For a feed at 88 percent DM, going from 10 to 12 kg as fed adds 1.76 kg DM.
            delta_AFamt = (new_AFamt - org_AFamt) * f
        Else
            'it is a composite, so use the composite's method
            Dim org_dm As Single = DirectCast(Me._Recipe.Feeds(FeedID), clsComposite).Get_DM_Amt(org_AFamt)
            ' Composites convert each as-fed amount with their own Get_DM_Amt and take the
            ' difference.
            delta_AFamt = DirectCast(Me._Recipe.Feeds(FeedID), clsComposite).Get_DM_Amt(new_AFamt) - org_dm
        End If
        'call recipe routine to recompute based on new amount of Feed Added
        Me._Recipe.Edit_AF_Amount(FeedID, new_AFamt, _TotalDMFed)

        'adjust Ration DM amount total
        Me._TotalDMFed += delta_AFamt

        'purchased flag and totals will have to be done outside the class module
        'will trigger the Ration Book Updated flag .Updated = True
        Me._Recipe.Formulator = Formulator
        Me._Recipe.DateLastEdited = CDate(Now.ToShortDateString)
    End Sub
    ''' <summary>
    ''' Walks the composite tree by as-fed share, pricing only feeds flagged Purchased; non-clsFeed
    ''' children are treated as nested composites.
    ''' </summary>
    Public Function GetCompositePurchasedCost(ByVal Comp As clsComposite, ByVal CompAsFedAmt As Single) As Single
        GetCompositePurchasedCost = 0.0
        If Comp.Feeds.Count > 0 Then
            For j = 0 To Comp.Feeds.Count - 1
                If TypeOf (Comp.Feeds(j)) Is clsFeed Then
                    If DirectCast(Comp.Feeds(j), clsFeed).Purchased Then
                        ' A 100 kg composite with a 40 percent share of a feed at 300 per ton adds
                        ' 100 × 0.4 × 0.3 = 12.
                        GetCompositePurchasedCost += CompAsFedAmt * (Comp.AFper(j) / 100.0F) * (DirectCast(Comp.Feeds(j), clsFeed).WorkingPrice / 1000.0F)
                    End If
                Else
                    ' The child's as-fed amount is its share of the parent amount, so the
                    ' percentages multiply down each nesting level.
                    GetCompositePurchasedCost += Me.GetCompositePurchasedCost(Comp.Feeds(j), CompAsFedAmt * (Comp.AFper(j) / 100.0F))
                End If
            Next
        End If
    End Function
    ''' <summary>
    ''' Maps each top-level feed ID to its DM amount at the current TotalDMFed; needs a recipe, and
    ''' Dictionary.Add throws if two feeds share an ID.
    ''' </summary>
    Public Function Export() As Dictionary(Of String, Single)
        'from RationBook in AnimalSheetV3
        Export = New Dictionary(Of String, Single)
        With _Recipe
            If .Feeds.Count > 0 Then
                For i = 0 To .Feeds.Count - 1
                    Export.Add(.FeedID(i), .Get_DMamt(i, _TotalDMFed))
                Next
            End If
        End With
    End Function

#End Region

End Class

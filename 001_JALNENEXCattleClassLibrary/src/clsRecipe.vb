
''' <summary>
''' A recipe keeps two parallel lists: _Feeds holds clsFeed or clsComposite objects and _perDM holds
''' each entry's percent of total dry matter at the same index. Any code that adds, removes or moves
''' one must do the same to the other.
''' </summary>
<Serializable()> _
Public Class clsRecipe
   'A recipe is a collection of ingredients each with an amount (as fed, as percent of DM, kg DM, or kg as fed) attached to it

   Private _Name As String
   ''' <summary>
   ''' Entries are identified by their ID string. Lookups by ID stop at the first top-level match,
   ''' so an ID is expected to appear only once at the top level.
   ''' </summary>
   Private _Feeds As ArrayList
   ''' <summary>
   ''' Values are percents, not kilograms. After Define_with_DM_Amounts, Compute_perDMs or
   ''' RemoveFeed with a positive total they add up to 100; kilogram amounts come only from
   ''' multiplying by a total DM fed that callers pass in.
   ''' </summary>
   Private _perDM As List(Of Single)
   Private _Formulator As String
   Private _DateFormulated As Date
   Private _DateLastEdited As Date
   Private _Notes As String
   Private _Milk_Feed_IDs As List(Of String) 'if only specific milk feeds are desired to be used in the table

   Public Property Name() As String
      Get
         Return _Name
      End Get
      Set(ByVal value As String)
         _Name = value
      End Set
   End Property

   Public Property Feeds() As ArrayList
      Get
         Return _Feeds
      End Get
      Set(ByVal value As ArrayList)
         ' Only the references are copied into a new ArrayList, so adding to or removing from the
         ' caller's list later does not change this recipe, though the feed objects themselves are
         ' shared. _perDM is not touched here, so callers must also set perDM to keep both lists
         ' the same length.
         _Feeds = New ArrayList
         If value.Count > 0 Then
            For i = 0 To value.Count - 1
               _Feeds.Add(value(i))
            Next
         End If
      End Set
   End Property

   Public Property Feeds(ByVal x As Integer) As Object
      'returns the clsfeed or clscomposite at that index
      'allows direct access of feeds
      Get
         Return _Feeds(x)
      End Get
      Set(ByVal Value As Object)
         ' Replaces the object only; the percent at this index stays with the new entry.
         _Feeds(x) = Value
      End Set
   End Property

   ''' <summary>
   ''' Searches only top-level entries, not the feeds inside composites, and returns Nothing when
   ''' the ID is absent.
   ''' </summary>
   Public ReadOnly Property Feeds(ByVal Fd_ID As String) As Object
      'allows direct access to the feed object using its ID
      Get
         If _Feeds.Count > 0 Then
            For i = 0 To _Feeds.Count - 1
               If TypeOf _Feeds(i) Is clsFeed Then
                  If CType(_Feeds(i), clsFeed).ID = Fd_ID Then
                     Return _Feeds(i)
                  End If
               ElseIf TypeOf _Feeds(i) Is clsComposite Then
                  If CType(_Feeds(i), clsComposite).ID = Fd_ID Then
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

   Public Property perDM() As List(Of Single)
      Get
         Return _perDM
      End Get
      Set(ByVal value As List(Of Single))
         ' Copied element by element, so the recipe does not share the caller's list.
         _perDM = New List(Of Single)
         If value.Count > 0 Then
            For i = 0 To value.Count - 1
               Me.perDM.Add(value(i))
            Next
         End If
      End Set
   End Property

   ''' <summary>
   ''' Index-based, so it fails the same way List(Of Single) does for an index outside 0 to Count -
   ''' 1.
   ''' </summary>
   Public Property perDM(ByVal x As Integer) As Single
      'allows direct access to each per_DM using their arraylist index
      Get
         Return _perDM(x)
      End Get
      Set(ByVal Value As Single)
         _perDM(x) = Value
      End Set
   End Property

   ''' <summary>
   ''' An unknown ID gives 0 rather than an error, because output is never assigned in that case.
   ''' </summary>
   Public ReadOnly Property perDM(ByVal FdID As String) As Single
      'allows direct access to each per_DM using their feed id
      Get
         Dim output As Single
         If Me.Feeds.Count > 0 Then
            For i = 0 To Me.Feeds.Count - 1
               If FeedID(i) = FdID Then
                  output = _perDM(i)
                  Exit For
               End If
            Next
         Else : output = 0
         End If
         Return output
      End Get
   End Property

   Public Property Formulator() As String
      Get
         Return _Formulator
      End Get
      Set(ByVal value As String)
         _Formulator = value
      End Set
   End Property

   Public Property DateFormulated() As String
      Get
         Return _DateFormulated
      End Get
      Set(ByVal value As String)
         _DateFormulated = value
      End Set
   End Property

   Public Property DateLastEdited() As String
      Get
         Return _DateLastEdited
      End Get
      Set(ByVal value As String)
         _DateLastEdited = value
      End Set
   End Property

   Public Property Notes() As String
      Get
         Return _Notes
      End Get
      Set(ByVal value As String)
         _Notes = value
      End Set
   End Property

   Public Property Milk_Feed_IDs() As List(Of String)
      'this list will ususually be null, unless a user specifically wishes to limit the milk feeds used in the tables for 
      'this recipe, in which case the IDs (not just the names) of the specific milk feeds to use will be listed here
      Get
         Return _Milk_Feed_IDs
      End Get
      Set(ByVal value As List(Of String))
         ' An empty list leaves the current value in place instead of clearing it; a non-empty one
         ' is copied into a new list.
         If value.Count > 0 Then
            _Milk_Feed_IDs = New List(Of String)
            For i = 0 To value.Count - 1
               _Milk_Feed_IDs.Add(value(i))
            Next
         End If
      End Set
   End Property

   ''' <summary>
   ''' On a bad index this returns a message string instead of throwing, so comparisons against a
   ''' real ID simply fail to match.
   ''' </summary>
   Public ReadOnly Property FeedID(ByVal x As Integer) As String
      'allows a user to access a particular Feed_ID using an index value
      Get
         If Not IsNothing(Me.Feeds) Then
            If x <= Me.Feeds.Count - 1 Then
               If TypeOf Feeds(x) Is clsFeed Then
                  Return CType(Feeds(x), clsFeed).ID
               ElseIf TypeOf Feeds(x) Is clsComposite Then
                  Return CType(Feeds(x), clsComposite).ID
               End If
            Else
               Return "Index Out Of Bounds"
            End If
         End If
         Return "'Feeds' arraylist doesn't exist"
      End Get
   End Property

   Public ReadOnly Property NumFeeds() As Integer
      Get
         ' -1 separates "no list" from an empty list (0).
         If Not IsNothing(_Feeds) Then
            Return _Feeds.Count
         Else : Return -1
         End If
      End Get
   End Property

   Public ReadOnly Property FeedPresent(ByVal Fd_ID As String) As Boolean
      Get
         If _Feeds IsNot Nothing Then
            If _Feeds.Count > 0 Then
               For i = 0 To _Feeds.Count - 1
                  If FeedID(i) = Fd_ID Then Return True
               Next
               Return False
            Else : Return False
            End If
         Else : Return False
         End If
      End Get
   End Property

   ''' <summary>
   ''' Anything that is not a clsFeed counts as a composite. On an empty recipe no branch returns,
   ''' so the result is the Boolean default, False.
   ''' </summary>
   Public ReadOnly Property IsComposite(ByVal x As Integer) As Boolean 'item #1 is at index 0
      Get
         If Me.Feeds.Count > 0 Then
            If TypeOf (Me.Feeds(x)) Is clsFeed Then
               Return False
            Else : Return True
            End If
         End If
      End Get
   End Property

   ''' <summary>
   ''' An ID that is not found also falls through to False.
   ''' </summary>
   Public ReadOnly Property IsComposite(ByVal Fd_ID As String) As Boolean
      Get
         If Me.Feeds.Count > 0 Then
            For i = 0 To Me.Feeds.Count - 1
               If FeedID(i) = Fd_ID Then
                  If TypeOf (Me.Feeds(i)) Is clsFeed Then
                     Return False
                  Else : Return True
                  End If
               End If
            Next
         End If
      End Get
   End Property

   Public ReadOnly Property GetFeedIndex(ByVal FdID As String) As Integer
      Get
         If Feeds.Count > 0 Then
            For i = 0 To Feeds.Count - 1
               If FeedID(i) = FdID Then Return i
            Next
            Return -1
         Else : Return -1
         End If
      End Get
   End Property

   Public Function Get_per_Topdress(ByVal x As Integer) As Single
      If Not IsNothing(Me.Feeds) Then
         If x <= Me.Feeds.Count - 1 Then
            If TypeOf Feeds(x) Is clsFeed Then
               Return CType(Feeds(x), clsFeed).per_Topdress
            ElseIf TypeOf Feeds(x) Is clsComposite Then
               Return CType(Feeds(x), clsComposite).per_Topdress
            End If
         Else
            Return 0
         End If
      End If
      Return 0
   End Function

   ''' <summary>
   ''' An ID that is not in the recipe gives 0, the same as a bad index.
   ''' </summary>
   Public Function Get_per_Topdress(ByVal Fd_ID As String) As Single
      Dim x As Integer = GetFeedIndex(Fd_ID)
      If x >= 0 Then
         Return Get_per_Topdress(x)
      Else : Return 0
      End If
   End Function

   Public Sub Set_per_Topdress(ByVal x As Integer, ByVal per_Topdress As Single)
      If Not IsNothing(Me.Feeds) Then
         If x <= Me.Feeds.Count - 1 Then
            If TypeOf Feeds(x) Is clsFeed Then
               CType(Feeds(x), clsFeed).per_Topdress = per_Topdress
            ElseIf TypeOf Feeds(x) Is clsComposite Then
               CType(Feeds(x), clsComposite).per_Topdress = per_Topdress
            End If
         Else : Exit Sub
         End If
      End If
   End Sub

   ''' <summary>
   ''' An unknown ID is ignored.
   ''' </summary>
   Public Sub Set_per_Topdress(ByVal Fd_ID As String, ByVal per_Topdress As Single)
      Dim x As Integer = GetFeedIndex(Fd_ID)
      If x >= 0 Then
         Call Set_per_Topdress(x, per_Topdress)
      End If
   End Sub

   Public Function Get_FeedingSheet_Exclude(ByVal x As Integer) As Boolean
      If Not IsNothing(Me.Feeds) Then
         If x <= Me.Feeds.Count - 1 Then
            If TypeOf Feeds(x) Is clsFeed Then
               Return CType(Feeds(x), clsFeed).FeedingSheet_Exclude
            ElseIf TypeOf Feeds(x) Is clsComposite Then
               Return CType(Feeds(x), clsComposite).FeedingSheet_Exclude
            End If
         Else
            Return False
         End If
      End If
      Return False
   End Function

   Public Function Get_FeedingSheet_Exclude(ByVal Fd_ID As String) As Boolean
      Dim x As Integer = GetFeedIndex(Fd_ID)
      If x >= 0 Then
         Return Get_FeedingSheet_Exclude(x)
      Else : Return False
      End If
   End Function

   Public Sub Set_FeedingSheet_Exclude(ByVal x As Integer, ByVal FeedingSheet_Exclude As Boolean)
      If Not IsNothing(Me.Feeds) Then
         If x <= Me.Feeds.Count - 1 Then
            If TypeOf Feeds(x) Is clsFeed Then
               CType(Feeds(x), clsFeed).FeedingSheet_Exclude = FeedingSheet_Exclude
            ElseIf TypeOf Feeds(x) Is clsComposite Then
               CType(Feeds(x), clsComposite).FeedingSheet_Exclude = FeedingSheet_Exclude
            End If
         Else : Exit Sub
         End If
      End If
   End Sub

   Public Sub Set_FeedingSheet_Exclude(ByVal Fd_ID As String, ByVal FeedingSheet_Exclude As Boolean)
      Dim x As Integer = GetFeedIndex(Fd_ID)
      If x >= 0 Then
         Call Set_FeedingSheet_Exclude(x, FeedingSheet_Exclude)
      End If
   End Sub

#Region " New Recipe "
   'Creates a new recipe object
   'a user can either choose to define the initial properties now, or set
   'them individually later
   Public Sub New(ByVal recipeName As String, Optional ByVal Formulator As String = "")
      _Name = recipeName
      _Feeds = New ArrayList
      _perDM = New List(Of Single)
      _Formulator = Formulator
      ' _DateFormulated and _DateLastEdited are Date fields, so the short date string is converted
      ' back to a Date with the time part dropped.
      _DateFormulated = Now.ToShortDateString
      _DateLastEdited = Now.ToShortDateString
      _Notes = ""
   End Sub

   ''' <summary>
   ''' DMamts must have the same count as Feeds. Set_perDMs ignores a list of any other length,
   ''' which would leave _perDM empty while _Feeds is filled.
   ''' </summary>
   Public Sub New(ByVal recipeName As String, ByVal Feeds As ArrayList, ByVal DMamts As List(Of Single), Optional ByVal Formulator As String = "")
      _Name = recipeName
      _Feeds = New ArrayList
      _perDM = New List(Of Single)
      If Feeds.Count > 0 Then
         For i = 0 To Feeds.Count - 1
            _Feeds.Add(Feeds(i))
         Next
      End If
      Define_with_DM_Amounts(DMamts)
      _Formulator = Formulator
      _DateFormulated = Now.ToShortDateString
      _DateLastEdited = Now.ToShortDateString
      _Notes = ""
   End Sub

   Public Sub New(ByVal existingRecipe As clsRecipe, Optional ByVal newName As String = "")
      'if newName is provided and is not "", then a new recipe will be created based on the properties of the recipe supplied with this 'new' name
      If newName = existingRecipe.Name Then
         newName = "Copy of " & existingRecipe.Name
      ElseIf newName = "" Then
         newName = existingRecipe.Name
      End If

      _Feeds = New ArrayList
      _perDM = New List(Of Single)

      With existingRecipe
         _Name = newName
         If .Feeds.Count > 0 Then
            For i = 0 To .Feeds.Count - 1
               If TypeOf (.Feeds(i)) Is clsFeed Then
                  ' Each entry is a new object built from the original, so the new recipe's list
                  ' entries are separate objects and not references to the source recipe's
                  ' entries.
                  _Feeds.Add(New clsFeed(CType(.Feeds(i), clsFeed)))
               Else
                  _Feeds.Add(New clsComposite(CType(.Feeds(i), clsComposite)))
               End If
               _perDM.Add(.perDM(i))
            Next
         End If
         _Formulator = .Formulator
         _DateFormulated = .DateFormulated
         _DateLastEdited = .DateLastEdited
         _Notes = .Notes
         If .Milk_Feed_IDs IsNot Nothing Then
            _Milk_Feed_IDs = New List(Of String)(.Milk_Feed_IDs)
         End If
      End With
   End Sub

#End Region

#Region "Recipe Information Fields"
   Public Function GetFeedName(ByVal x As Integer) As String
      ' IDs are split on "-" into name, source, source ID and an optional mill ID; for example
      ' "Corn-Farm-12-3" gives "Corn", "Farm", "12" and "3". A name that contains "-" shifts every
      ' later part, and an ID with fewer parts makes the index-based getters throw.
      Dim Fd_ID() As String = FeedID(x).Split(CChar("-"))
      Return Fd_ID(0)
   End Function

   Public Function GetSource(ByVal x As Integer) As String
      Dim Fd_ID() As String = FeedID(x).Split(CChar("-"))
      Return Fd_ID(1)
   End Function

   Public Function GetSourceID(ByVal x As Integer) As String
      Dim Fd_ID() As String = FeedID(x).Split(CChar("-"))
      Return Fd_ID(2)
   End Function

   Public Function GetMill_ID(ByVal x As Integer) As String
      Dim Fd_ID() As String = FeedID(x).Split(CChar("-"))
      Dim output As String = ""
      ' The mill ID is the only optional part, so its absence gives "" instead of an exception.
      If Fd_ID.Length > 3 Then
         output = Fd_ID(3)
      Else : output = ""
      End If
      Return output
   End Function

#End Region

#Region " Feed Management "
   ''' <summary>
   ''' Unlike GetFeedIndex, this also looks inside top-level composites. A True result therefore
   ''' does not mean the ID has a top-level index.
   ''' </summary>
   Public Function ContainsFeed(ByVal Fd_ID As String) As Boolean
      'if Fd_ID is of a sub-Composite, then if it is found in this Recipe, will return True
      If Me.Feeds.Count > 0 Then
         For i = 0 To Me.Feeds.Count - 1
            If TypeOf Me.Feeds(i) Is clsFeed Then
               If CType(Me.Feeds(i), clsFeed).ID = Fd_ID Then Return True
            ElseIf TypeOf Me.Feeds(i) Is clsComposite Then
               'look to see if it is the comp
               If CType(Me.Feeds(i), clsComposite).ID = Fd_ID Then Return True
               'look to see if the comp contains the Fd_ID
               If CType(Me.Feeds(i), clsComposite).FeedInUse(Fd_ID) Then Return True
            End If
         Next
      End If
      Return False
   End Function

   ''' <summary>
   ''' Only composites are matched; plain feeds are never compared with CompID. Nested composites
   ''' are searched depth-first through the recursive call.
   ''' </summary>
   Public Function Composite_Present(ByVal CompID As String, Optional ByVal ParentComp As clsComposite = Nothing) As Boolean
      'looks for any instances of a composite with ID = CompID, if the ParentComp is not specified it defaults to top level feeds in Me, but any
      'Composite within a composite in this Recipe will be recursively searched for CompID
      If ParentComp Is Nothing Then
         If Me.Feeds.Count > 0 Then
            For i = 0 To Me.Feeds.Count - 1
               If TypeOf Me.Feeds(i) Is clsComposite Then
                  If CType(Me.Feeds(i), clsComposite).ID = CompID Then
                     Return True
                  Else
                     If Composite_Present(CompID, CType(Me.Feeds(i), clsComposite)) Then
                        Return True
                     End If
                  End If
               End If
            Next
         End If
      Else
         If ParentComp.Feeds.Count > 0 Then
            For i = 0 To ParentComp.Feeds.Count - 1
               If TypeOf ParentComp.Feeds(i) Is clsComposite Then
                  If CType(ParentComp.Feeds(i), clsComposite).ID = CompID Then
                     Return True 'found an occurance of the searched composite
                  Else
                     ''check to see if any other composites contained in ParentComp contain the CompID
                     If Composite_Present(CompID, CType(ParentComp.Feeds(i), clsComposite)) Then
                        Return True
                     End If
                  End If
               End If
            Next
         End If

      End If
      Return False
   End Function

   ''' <summary>
   ''' "ME" marks a top-level composite with this ID. Any other entry is the ID of the top-level
   ''' composite whose FeedInUse reported it, however deep it sits.
   ''' </summary>
   Public Function ContainsComposite(ByVal CompID As String) As List(Of String)
      'returns a list all the composite IDs that contain instances of compid in this recipe
      'if none are found an empty list is returned
      Dim output As New List(Of String)
      'always check only the directly contained composites, as they will recursively take care of looking into those composites
      If Me.Feeds.Count > 0 Then
         For i = 0 To Me.Feeds.Count - 1
            If TypeOf Me.Feeds(i) Is clsComposite Then
               If CType(Me.Feeds(i), clsComposite).ID = CompID Then 'indicates this recipe's ID
                  output.Add("ME")
               ElseIf CType(Me.Feeds(i), clsComposite).FeedInUse(CompID) Then 'indicates the immediately containing composite's composite
                  output.Add(CType(Me.Feeds(i), clsComposite).ID)
               End If
            End If
         Next
      End If
      Return output
   End Function


   ''' <summary>
   ''' This changes the caller's object: its per_Topdress and FeedingSheet_Exclude are overwritten.
   ''' Any object that is not a clsFeed is cast to clsComposite, so other types throw
   ''' InvalidCastException.
   ''' </summary>
   Public Sub Add_Feed(ByVal newFd As Object, Optional ByVal per_Topdress As Single = 0, Optional ByVal FeedingSheet_Exclude As Boolean = False)
      'the newFd Object must be either a clsComposite or a clsFeed
      If TypeOf newFd Is clsFeed Then
         CType(newFd, clsFeed).per_Topdress = per_Topdress
      Else : CType(newFd, clsComposite).per_Topdress = per_Topdress
      End If
      If TypeOf newFd Is clsFeed Then
         CType(newFd, clsFeed).FeedingSheet_Exclude = FeedingSheet_Exclude
      Else : CType(newFd, clsComposite).FeedingSheet_Exclude = FeedingSheet_Exclude
      End If
      _Feeds.Add(newFd)
      ' The new entry starts at 0 percent, so the percents still add up to what they did before,
      ' and the caller sets the share afterwards.
      _perDM.Add(0)
   End Sub

   Public Sub Add_Feed(ByVal newFd As Object, ByVal perDM As Single, ByVal per_Topdress As Single, ByVal FeedingSheet_Exclude As Boolean)
      'the newFd Object must be either a clsComposite or a clsFeed
      If TypeOf newFd Is clsFeed Then
         CType(newFd, clsFeed).per_Topdress = per_Topdress
      Else : CType(newFd, clsComposite).per_Topdress = per_Topdress
      End If
      If TypeOf newFd Is clsFeed Then
         CType(newFd, clsFeed).FeedingSheet_Exclude = FeedingSheet_Exclude
      Else : CType(newFd, clsComposite).FeedingSheet_Exclude = FeedingSheet_Exclude
      End If
      _Feeds.Add(newFd)
      ' The given percent is added as it stands, with no rescaling of the other entries.
      _perDM.Add(perDM)
   End Sub

   ''' <summary>
   ''' A list whose count differs from Feeds.Count is ignored without any error, and the previous
   ''' percents stay in place.
   ''' </summary>
   Public Sub Set_perDMs(ByVal DMper As List(Of Single))
      'allows the user to set the percDMs of all the feeds within the recipe
      'make sure that the list is in the same order as the feeds are within the Feeds arraylist!!!!
      If DMper.Count = Me.Feeds.Count Then
         _perDM = New List(Of Single)
         If DMper.Count > 0 Then
            For i = 0 To DMper.Count - 1
               _perDM.Add(DMper(i))
            Next
         End If
      End If
   End Sub

   ''' <summary>
   ''' Each percent is kg / total × 100; for example {6, 3, 1} kg gives a total of 10 and percents
   ''' {60, 30, 10}. A total of 0 gives 0 for every entry instead of dividing by zero. kg_DMs must
   ''' have Feeds.Count entries or Set_perDMs drops the result.
   ''' </summary>
   Public Function Define_with_DM_Amounts(ByVal kg_DMs As List(Of Single)) As Single
      'allows a user to define both the PerDM and total TotalDMFed from the already created Feed arraylist
      'will return the total DM fed
      'make sure that the DM_Amounts list is in the same order as the feeds are within the Feeds arraylist!!!!
      Dim DMper As New List(Of Single)
      Dim TotalDMFed As Single = 0
      If kg_DMs.Count > 0 Then
         For i = 0 To kg_DMs.Count - 1
            TotalDMFed += kg_DMs(i)
         Next
      End If

      For i = 0 To kg_DMs.Count - 1
         If TotalDMFed > 0 Then
            DMper.Add(kg_DMs(i) / TotalDMFed * 100)
         Else
            DMper.Add(0)
         End If
      Next


      'now that perDMs is computed, set that up
      Set_perDMs(DMper)

      Return TotalDMFed
   End Function

   ''' <summary>
   ''' A plain feed converts through its DM percent, so 10 kg as fed at 35 % DM gives 3.5 kg DM. A
   ''' composite does its own conversion through Get_DM_Amt. The returned total comes from
   ''' Define_with_DM_Amounts.
   ''' </summary>
   Public Function Define_with_AF_Amounts(ByVal kg_AFs As List(Of Single)) As Single
      'allows a user to define both the PerDM and total TotalDMFed from the already created Feed arraylist
      'will return the total DM fed
      'make sure that the as_Fed_Amounts list is in the same order as the feeds are within the Feeds arraylist!!!!
      Dim DM_Amounts As New List(Of Single)
      Dim TotalDMFed As Single = 0
      Dim DM As Single

      '' of course, the way the user might have did the feeds might not be similar to the way this recipe is set up
      '' the as fed amounts of each are forced away from the ideal of the recipe by scaling amounts up due to their respective dm%s
      For i = 0 To kg_AFs.Count - 1
         ' Feeds(i) is read for every index of kg_AFs, so that list must not be longer than Feeds.
         If TypeOf Feeds(i) Is clsFeed Then
            DM = CType(Feeds(i), clsFeed).DM / 100
            DM_Amounts.Add(kg_AFs(i) * DM)
            TotalDMFed += kg_AFs(i) * DM
         ElseIf TypeOf Feeds(i) Is clsComposite Then
            Dim DMamt As Single = CType(Feeds(i), clsComposite).Get_DM_Amt(kg_AFs(i))
            DM_Amounts.Add(DMamt)
            TotalDMFed += DMamt
         End If
      Next

      'now that DM_Amounts is computed, use that to compute the DMamts, perDMs, and TotalDMFed
      Return Define_with_DM_Amounts(DM_Amounts)

   End Function

   ''' <summary>
   ''' curTotalDMFed must be the total the current percents refer to, because every other entry
   ''' keeps its kg DM and only the edited one changes. Example: percents {50, 50} at 20 kg are {10,
   ''' 10} kg; setting the second to 30 kg gives a total of 40 and percents {25, 75}.
   ''' </summary>
   Public Function Edit_DM_Amount(ByVal Fd_ID As String, ByVal new_DMamt As Single, ByVal curTotalDMFed As Single) As Single
      'allows a user to edit a feed's dm_amt within the recipe, returns the new total DM fed amount after the change
      Dim DM_Amounts As New List(Of Single)

      If Me.Feeds.Count > 0 Then
         For i = 0 To Me.Feeds.Count - 1
            If FeedID(i) <> Fd_ID Then
               DM_Amounts.Add(Me.Get_DMamt(i, curTotalDMFed))
            Else
               DM_Amounts.Add(new_DMamt)
            End If
         Next
      End If

      'now that DM_Amounts is computed, use that to compute the DMamts, perDMs, and TotalDMFed
      Return Define_with_DM_Amounts(DM_Amounts)

   End Function

   ''' <summary>
   ''' This works like Edit_DM_Amount, but the new amount is as fed and is converted to DM first. An
   ''' ID that is not found leaves every amount as it was.
   ''' </summary>
   Public Function Edit_AF_Amount(ByVal Fd_ID As String, ByVal new_AFamt As Single, ByVal curTotalDMFed As Single) As Single
      'allows a user to edit a feed's af_amt within the recipe
      Dim new_DM_Amt As Single
      Dim DM As Single
      Dim DM_Amounts As New List(Of Single)
      If Me.Feeds.Count > 0 Then
         For i = 0 To Me.Feeds.Count - 1
            If FeedID(i) <> Fd_ID Then
               DM_Amounts.Add(Me.Get_DMamt(i, curTotalDMFed))
            Else
               If TypeOf Me.Feeds(i) Is clsFeed Then
                  DM = CType(Me.Feeds(i), clsFeed).DM / 100
                  new_DM_Amt = new_AFamt * DM
                  DM_Amounts.Add(new_DM_Amt)
               ElseIf TypeOf Me.Feeds(i) Is clsComposite Then
                  new_DM_Amt = CType(Me.Feeds(i), clsComposite).Get_DM_Amt(new_AFamt)
                  DM_Amounts.Add(new_DM_Amt)
               End If
            End If
         Next
      End If

      'now that DM_Amounts is computed, use that to compute the DMamts, perDMs, and TotalDMFed
      Return Define_with_DM_Amounts(DM_Amounts)
   End Function

   ''' <summary>
   ''' The incoming percents are added directly to this recipe's percents, so the total can go past
   ''' 100 until it is recomputed. The feed objects in Fds are stored as they are, not copied.
   ''' </summary>
   Public Sub AddFeeds_w_perDMs(ByVal Fds As ArrayList, ByVal perDMs As List(Of Single), Optional ByVal Index As Integer = -1)
      'adds an already created set of feeds (from another recipe) to this current one
      'adds the particular % amounts of the added feeds to the total % amount of this recipe

      'no duplicates are allowed...therefore if the same fd_id is in both this and the incoming fds, then the DM's are 
      'just added together in the appropriate location within this recipe
      'if Index is not -1 then the starting location for where the incoming feeds are to be inserted is provided by Index and it is 
      'inserted from there forward...this of course only if it is not already in the recipe
      Dim x As Integer = -1
      If Fds.Count > 0 Then
         If Index < 0 Then 'if index = -1 then keep putting FDs at end
            For i = 0 To Fds.Count - 1
               If TypeOf (Fds(i)) Is clsFeed Then
                  If Me.ContainsFeed(CType(Fds(i), clsFeed).ID) Then
                     'this feed is already in this recipe...add it's dm_amt to the DM feed amt of the feed in this recipe
                     x = Me.GetFeedIndex(CType(Fds(i), clsFeed).ID)
                     ' x can be -1 even though ContainsFeed was True, because ContainsFeed also
                     ' matches feeds inside composites. Such a feed is then added as its own
                     ' top-level entry.
                     If x >= 0 Then
                        Me._perDM(x) += perDMs(i)
                     Else 'couldn't find it, add to the end
                        _Feeds.Add(Fds(i))
                        _perDM.Add(perDMs(i))
                     End If
                  Else 'not already in this recipe, add to end
                     _Feeds.Add(Fds(i))
                     _perDM.Add(perDMs(i))
                  End If

               ElseIf TypeOf (Fds(i)) Is clsComposite Then
                  If Me.ContainsFeed(CType(Fds(i), clsComposite).ID) Then
                     x = Me.GetFeedIndex(CType(Fds(i), clsComposite).ID)
                     If x >= 0 Then
                        Me._perDM(x) += perDMs(i)
                     Else 'couldn't find it, add to the end
                        _Feeds.Add(Fds(i))
                        _perDM.Add(perDMs(i))
                     End If
                  Else 'not already in this recipe, add to end
                     _Feeds.Add(Fds(i))
                     _perDM.Add(perDMs(i))
                  End If
               End If
            Next
         Else
            'puts fds at the indicated location

            For i = 0 To Fds.Count - 1
               If TypeOf (Fds(i)) Is clsFeed Then
                  If Me.ContainsFeed(CType(Fds(i), clsFeed).ID) Then
                     'this feed is already in this recipe
                     x = Me.GetFeedIndex(CType(Fds(i), clsFeed).ID)
                     If x >= 0 Then
                        Me._perDM(x) += perDMs(i)
                     Else 'couldn't find it, insert at the indicated location
                        ' Index + i counts every incoming item, including merged ones, so a merge
                        ' leaves a gap: with Index 2 and the first item merged, the second is
                        ' inserted at 3. Index + i must not be more than the current count, or
                        ' ArrayList.Insert throws.
                        _Feeds.Insert(Index + i, Fds(i))
                        _perDM.Insert(Index + i, perDMs(i))
                     End If
                  Else 'not already in this recipe, insert at the indicated location
                     _Feeds.Insert(Index + i, Fds(i))
                     _perDM.Insert(Index + i, perDMs(i))
                  End If

               ElseIf TypeOf (Fds(i)) Is clsComposite Then
                  If Me.ContainsFeed(CType(Fds(i), clsComposite).ID) Then
                     'this feed is already in this recipe
                     x = Me.GetFeedIndex(CType(Fds(i), clsComposite).ID)
                     If x >= 0 Then
                        Me._perDM(x) += perDMs(i)
                     Else 'couldn't find it, insert at the indicated location
                        _Feeds.Insert(Index + i, Fds(i))
                        _perDM.Insert(Index + i, perDMs(i))
                     End If
                  Else 'not already in this recipe, insert at the indicated location
                     _Feeds.Insert(Index + i, Fds(i))
                     _perDM.Insert(Index + i, perDMs(i))
                  End If
               End If
            Next
         End If

      End If
   End Sub

   Public Sub RemoveFeed(ByVal x As Integer)
      'this sub will remove an item at the provided index within the feeds arraylist
      'the perDM items within the perDM list will also be updated to remove the corresponding value
      'perDM values will also be updated to account for a new total value
      _Feeds.RemoveAt(x)
      ' Both lists are trimmed before the percents are rescaled, so the sum below covers only the
      ' entries that remain.
      _perDM.RemoveAt(x)

      'now recompute all of the perDMs for the new DMamt total
      Dim TotalDMFed As Single = 0
      Dim DMper As New List(Of Single)
      If Me.Feeds.Count > 0 Then
         For i = 0 To Me.Feeds.Count - 1
            ' This sums the remaining percents, not kilograms. For example, {50, 30, 20} with the
            ' first entry removed sums to 50 and rescales to {60, 40}.
            TotalDMFed += Me.perDM(i)
         Next
      End If

      If Me.Feeds.Count > 0 Then
         For i = 0 To Me.Feeds.Count - 1
            If TotalDMFed > 0 Then
               DMper.Add(Me.perDM(i) / TotalDMFed * 100)
            Else
               DMper.Add(0)
            End If
         Next
      End If

      'now that perDMs is computed, set that up
      Set_perDMs(DMper)
   End Sub

   Public Sub RemoveFeed(ByVal FdID As String)
      'this sub will remove an item with the  provided unique Fd_ID
      'the perDM items within the perDM list will also be updated to remove the corresponding value
      'perDM values will also be updated to account for a new total value
      Dim x As Integer = -1
      ' Only the first entry with this ID is removed; an unknown ID does nothing.
      If Me.Feeds.Count > 0 Then
         For i = 0 To Me.Feeds.Count - 1
            If FeedID(i) = FdID Then
               x = i
               Exit For
            End If
         Next
      End If
      If x >= 0 Then Call RemoveFeed(x)
   End Sub

#End Region

#Region "Computations"
   ''' <summary>
   ''' Unlike the Feeds setter, this also recomputes the percents from kg amounts, so DMamts must
   ''' match Feeds in count and order.
   ''' </summary>
   Public Sub Redefine(ByVal Feeds As ArrayList, ByVal DMamts As List(Of Single))
      'allows a user to redefine a recipe's Feeds, then automatically computes all the percDMs

      _Feeds = New ArrayList
      _perDM = New List(Of Single)
      If Feeds.Count > 0 Then
         For i = 0 To Feeds.Count - 1
            _Feeds.Add(Feeds(i))
         Next
      End If

      Compute_perDMs(DMamts)
   End Sub

   Public Function Compute_perDMs(ByVal kg_DMs As List(Of Single)) As Single
      'this function computes the percent by DM for a recipe created only using the feeds and dm amounts for those feeds
      'this last part is important...many of the computations in the recipe depend on TotalDM fed which is provided here

      Dim totalDM As Single = 0
      Dim DMper As New List(Of Single)

      If kg_DMs.Count > 0 Then
         For i = 0 To kg_DMs.Count - 1
            totalDM += kg_DMs(i)
         Next
      End If

      For i = 0 To kg_DMs.Count - 1
         If totalDM > 0 Then
            DMper.Add(kg_DMs(i) / totalDM * 100)
         Else
            DMper.Add(0)
         End If
      Next
      Set_perDMs(DMper)
      Return totalDM

   End Function

   Public Function Compute_perDMs_from_AFs(ByVal kg_AFs As List(Of Single)) As Single
      'this function computes the percent by DM for a recipe created only using the feeds and AS FED amounts for those feeds
      'this last part is important...many of the computations in the recipe depend on TotalDM fed which is provided here

      Dim kg_DMs As New List(Of Single)
      Dim DM As Single
      Dim totalDM As Single = 0

      For i = 0 To kg_AFs.Count - 1
         ' A composite converts through its DM percent here, whereas Define_with_AF_Amounts uses
         ' Get_DM_Amt.
         If TypeOf (Feeds(i)) Is clsFeed Then
            DM = CType(Feeds(i), clsFeed).DM / 100
         ElseIf TypeOf (Feeds(i)) Is clsComposite Then
            DM = CType(Feeds(i), clsComposite).DM / 100
         End If
         kg_DMs.Add(kg_AFs(i) * DM)
         totalDM += kg_AFs(i) * DM
      Next

      Compute_perDMs(kg_DMs)
      Return totalDM

   End Function

   ''' <summary>
   ''' kg DM = percent / 100 × total; for example 25 % of 20 kg is 5 kg.
   ''' </summary>
   Public Function Get_DMamt(ByVal x As Integer, ByVal TotalDMFed As Single) As Single
      'these Get_Amt functions provide the amount (as fed, dm) of any recipe item using its index (value x) or unique Fd_ID 
      'these values vary based upon the total DM fed value which must be provided in the functions
      Return perDM(x) / 100 * TotalDMFed
   End Function

   Public Function Get_DMamt(ByVal Fd_ID As String, ByVal TotalDMFed As Single) As Single
      'these Get_Amt functions provide the amount (as fed, dm) of any recipe item using its index (value x) or unique Fd_ID 
      'these values vary based upon the total DM fed value which must be provided in the functions
      Return perDM(Fd_ID) / 100 * TotalDMFed
   End Function

   Public Function Get_AFamt(ByVal x As Integer, ByVal TotalDMFed As Single) As Single
      'the total as fed value must be provided, it can be calculated from the total DM fed value as shown below

      Dim DMamt As Single = Me.Get_DMamt(x, TotalDMFed)

      Dim AFamt As Single
      ' As fed = DM amount / DM fraction; for example 5 kg DM at 40 % DM is 12.5 kg. A DM of 0
      ' gives Infinity or NaN instead of an exception, because the values are Single.
      If TypeOf (Feeds(x)) Is clsFeed Then 'then its a single feed
         Dim DM As Single = CType(Feeds(x), clsFeed).DM / 100
         AFamt = DMamt / DM

      ElseIf TypeOf (Feeds(x)) Is clsComposite Then 'then its a composite
         AFamt = CType(Feeds(x), clsComposite).Get_AF_Amt(DMamt)
      End If

      Return AFamt
   End Function

   Public Function Get_AFamt(ByVal Fd_ID As String, ByVal TotalDMFed As Single) As Single
      'the total as fed value must be provided, it can be calculated from the total DM fed value as shown below

      Dim DMamt As Single = Me.Get_DMamt(Fd_ID, TotalDMFed)

      Dim AFamt As Single
      ' Feeds(Fd_ID) is Nothing for an unknown ID, so neither branch runs and the result is 0.
      If TypeOf (Feeds(Fd_ID)) Is clsFeed Then 'then its a single feed
         Dim DM As Single = CType(Feeds(Fd_ID), clsFeed).DM / 100
         AFamt = DMamt / DM

      ElseIf TypeOf (Feeds(Fd_ID)) Is clsComposite Then 'then its a composite
         AFamt = CType(Feeds(Fd_ID), clsComposite).Get_AF_Amt(DMamt)
      End If

      Return AFamt
   End Function

   Public Function Get_perAF(ByVal x As Integer, ByVal TotalDMFed As Single) As Single
      'the total as fed value must be provided, it can be calculated from the total DM fed value as shown below
      'this in turn is based upon total as fed values
      If TotalDMFed > 0 Then
         ' This is the share of the recipe's as-fed total; for example 12.5 kg out of 50 kg is 25
         ' %.
         Get_perAF = Me.Get_AFamt(x, TotalDMFed) / Me.Get_TotalAsFed(TotalDMFed) * 100
      Else : Get_perAF = 0
      End If
   End Function

   Public Function Get_TotalAsFed(ByVal TotalDMFed As Single) As Single
      'this function requires that the total amount of DM fed is known before calculating a total 'as fed' amount
      Dim output As Single = 0
      If Me.Feeds.Count > 0 Then
         Dim DM As Single
         For i = 0 To Me.Feeds.Count - 1
            If TypeOf (Me.Feeds(i)) Is clsFeed Then
               DM = CType(Me.Feeds(i), clsFeed).DM / 100
               output += Me.Get_DMamt(i, TotalDMFed) / DM
            ElseIf TypeOf (Me.Feeds(i)) Is clsComposite Then
               output += Me.Get_AFamt(i, TotalDMFed)
            End If
         Next
      End If
      Return output
   End Function

   Public Function Get_TotalDMFed(ByVal TotalAsFed As Single) As Single
      'this function requires that the total amount of 'as fed' is known before calculating a total amout of DM fed
      Dim output As Single = 0
      Dim DM As Single
      If Feeds.Count > 0 Then
         For i = 0 To Feeds.Count - 1
            If TypeOf (Feeds(i)) Is clsFeed Then
               DM = CType(Feeds(i), clsFeed).DM / 100
            ElseIf TypeOf (Feeds(i)) Is clsComposite Then 'then its a composite
               DM = CType(Feeds(i), clsComposite).DM / 100
            End If
            output += Me.Get_DMamt(i, 1) / DM
         Next
      End If
      If output > 0 Then Return TotalAsFed / output
      Return 0
   End Function

   ''' <summary>
   ''' These return Nothing, not an empty list, when there are no entries, so callers must check for
   ''' Nothing.
   ''' </summary>
   Public Function Get_DMamts(ByVal TotalDMFed As Single) As List(Of Single)
      Dim DMamt As Single
      Dim output As New List(Of Single)
      If perDM Is Nothing Then Return Nothing
      If perDM.Count > 0 Then
         For i = 0 To perDM.Count - 1
            DMamt = Me.perDM(i) / 100 * TotalDMFed
            output.Add(DMamt)
         Next
         Return output
      End If
      Return Nothing
   End Function

   Public Function Get_AFamts(ByVal TotalDMFed As Single) As List(Of Single)
      'this functions essentially calls a series of private functions to compute the necessary steps
      Dim TotalAsFed As Single
      TotalAsFed = Me.Get_TotalAsFed(TotalDMFed)

      Dim AFamt As Single
      Dim output As New List(Of Single)
      If Feeds Is Nothing Then Return Nothing
      If Feeds.Count > 0 Then
         For i = 0 To Feeds.Count - 1
            AFamt = Me.Get_AFamt(i, TotalDMFed)
            output.Add(AFamt)
         Next
         Return output
      End If
      Return Nothing


   End Function

#End Region

   ''' <summary>
   ''' The copy keeps name, formulator, dates and notes. The feed list is then replaced, and plain
   ''' feeds in it are the same objects held by this recipe.
   ''' </summary>
   Public Function Unmix_Recipe() As clsRecipe
      'given a recipe, a unmixed version of that recipe will be created
      'for every composite in this recipe, it will be replaced with its underlying feeds with their appropriate amounts (of the total recipe)
      Dim unmixed As New clsRecipe(Me, "")
      Dim mixFeeds As New ArrayList
      Dim mix_perDMs As New List(Of Single)

      For i = 0 To Feeds.Count - 1
         If TypeOf (Feeds(i)) Is clsFeed Then
            mixFeeds.Add(CType(Feeds(i), clsFeed))
            mix_perDMs.Add(perDM(i))
         Else
            Dim expFeeds As New ArrayList
            Dim exp_perDMs As New List(Of Single)
            ' Each ingredient's percent becomes exp_perDMs(j) × perDM(i) / 100; for example 50 in
            ' a composite at 40 % gives 20. Ingredients are not merged, so one feed can appear
            ' more than once.
            CType(Feeds(i), clsComposite).DecomposeToSingletons(perDM(i), expFeeds, exp_perDMs)
            For j = 0 To expFeeds.Count - 1
               mixFeeds.Add(expFeeds(j))
               mix_perDMs.Add(exp_perDMs(j) * (perDM(i) / 100))
            Next
         End If
      Next
      ' Feeds is set before perDM, and both must be set because the Feeds setter does not touch
      ' the percents.
      unmixed.Feeds = mixFeeds
      unmixed.perDM = mix_perDMs
      Return unmixed
   End Function

   Public Sub MoveFeedUp(ByVal curIndex As Integer)
      ' The first entry cannot move up, so index 0 does nothing; the feed and its percent are
      ' swapped together.
      If Not curIndex = 0 Then
         'swap this index with the one at curIndex-1
         Dim OldFeed As Object = Me.Feeds(curIndex - 1)
         Dim Old_perDM As Single = Me.perDM(curIndex - 1)
         Me.Feeds(curIndex - 1) = Me.Feeds(curIndex)
         Me.perDM(curIndex - 1) = Me.perDM(curIndex)
         Me.Feeds(curIndex) = OldFeed
         Me.perDM(curIndex) = Old_perDM
      End If
   End Sub

   Public Sub MoveFeedUp(ByVal Fd_ID As String)
      Dim curIndex As Integer = GetFeedIndex(Fd_ID)
      If curIndex >= 0 Then Call MoveFeedUp(curIndex)
   End Sub

   Public Sub MoveFeedDown(ByVal curIndex As Integer)
      ' The last entry cannot move down, so it does nothing.
      If Not curIndex = Feeds.Count - 1 Then
         'swap this index with the one at curIndex+1
         Dim OldFeed As Object = Me.Feeds(curIndex + 1)
         Dim Old_perDM As Single = Me.perDM(curIndex + 1)
         Me.Feeds(curIndex + 1) = Me.Feeds(curIndex)
         Me.perDM(curIndex + 1) = Me.perDM(curIndex)
         Me.Feeds(curIndex) = OldFeed
         Me.perDM(curIndex) = Old_perDM
      End If
   End Sub

   Public Sub MoveFeedDown(ByVal Fd_ID As String)
      Dim curIndex As Integer = GetFeedIndex(Fd_ID)
      If curIndex >= 0 Then Call MoveFeedDown(curIndex)
   End Sub

   ''' <summary>
   ''' Fd_ID must be in the recipe, because GetFeedIndex returns -1 for a missing ID and indexing
   ''' with it throws. The target index is clamped to the valid range.
   ''' </summary>
   Public Sub ChangeFeedIndex(ByVal Fd_ID As String, ByVal NewFdIndex As Integer)
      'this function will move the index of the feed at fd_id to newfdindex
      'if neccessary to move the index, all other feed indices in between by either one up or one down depending upon whether the fd_id movement is up or down, respectively
      If NewFdIndex < 0 Then NewFdIndex = 0
      If NewFdIndex > Feeds.Count - 1 Then NewFdIndex = Feeds.Count - 1

      Dim CurFdIndex As Integer = GetFeedIndex(Fd_ID)
      Dim SaveFd As clsFeed = Nothing
      Dim SaveCmp As clsComposite = Nothing
      Dim SaveDMper As Single
      Dim WasFeed As Boolean 'true indicates composite
      If TypeOf Feeds(CurFdIndex) Is clsFeed Then
         ' The entry is put back as a new object built from the old one, so outside references to
         ' the old object no longer point into this recipe.
         SaveFd = New clsFeed(CType(Feeds(CurFdIndex), clsFeed))
         WasFeed = False
      ElseIf TypeOf Feeds(CurFdIndex) Is clsComposite Then
         SaveCmp = New clsComposite(CType(Feeds(CurFdIndex), clsComposite))
         WasFeed = True
      End If
      SaveDMper = perDM(CurFdIndex)

      ' Removing before inserting shifts the entries in between by one, and the clamped index
      ' stays valid after the removal.
      Feeds.RemoveAt(CurFdIndex)
      perDM.RemoveAt(CurFdIndex)

      If WasFeed = False Then
         Feeds.Insert(NewFdIndex, CType(SaveFd, Object))
      Else
         Feeds.Insert(NewFdIndex, CType(SaveCmp, Object))
      End If
      perDM.Insert(NewFdIndex, SaveDMper)

   End Sub

   ''' <summary>
   ''' Each pair swaps the feed with that ID and whatever is at Rank, one pair at a time in list
   ''' order, so a later swap can move a feed placed earlier. A rank above Feeds.Count - 1 throws
   ''' when indexing, and an ID that is not found is skipped.
   ''' </summary>
   Public Sub ReOrderFeeds(ByVal Fd_IDs As ArrayList, ByVal Rank As ArrayList)
      ''receives a list of Fd_IDs and the location they should be moved to
      'changes the order of the feeds in the recipe according to the Fd_ID list and the Rank value is the index
      '*
      'if a rank is repeated, then the results are unknown...for instance 2 fds can't both go to rank 2
      '*
      'the ranks are the location to put the feeds and do not have to start at 0
      ' ex Fd_ID = {18-0A-0001, 83-02-2620, 10-04-5400, 22-16-4011, 50-00-5023}
      '    Rank = {1, 4, 11, 0, 2}
      'would be reOrdered to in the Me.Feeds arraylist
      ' order of feeds = {22-16-4011, 18-02-0001, 50-00-5023, 83-02-2620, 10-04-5400}
      '
      'if the number of feeds differ, or both lists are less than or equal to 1, then nothing will occur

      If Fd_IDs.Count <= 1 Or Rank.Count <= 1 Or Fd_IDs.Count <> Rank.Count Then
         'do nothing
      ElseIf Fd_IDs.Count > 1 Then
         Dim x As Integer 'used to indicate the current rank position to move the current fd_id
         ' when this occurs, the existing feed found at rank(i), regardless of fd_ID, and the feed current with fd_ID(i) are swapped
         For i = 0 To Fd_IDs.Count - 1
            x = CType(Rank(i), Integer)
            If x < 0 Then 'negative values of Rank are just skipped
               'do nothing
            Else
               For j = 0 To Feeds.Count - 1
                  If FeedID(j) = Fd_IDs(i) Then
                     'compare i with x
                     If j = x Then
                        Exit For 'same location, so exit
                     Else
                        'swap j with x
                        If TypeOf Me.Feeds(x) Is clsFeed Then
                           ' The entry moved out of position x is stored as a new object built
                           ' from it, not as the original reference.
                           Dim OldFeed As New clsFeed(CType(Me.Feeds(x), clsFeed))
                           Dim Old_perDM As Single = Me.perDM(x)
                           Me._Feeds(x) = CType(Me.Feeds(j), Object)
                           Me._perDM(x) = Me.perDM(j)
                           Me._Feeds(j) = CType(OldFeed, Object)
                           Me._perDM(j) = Old_perDM
                           Exit For
                        ElseIf TypeOf Me.Feeds(x) Is clsComposite Then
                           Dim OldFeed As New clsComposite(CType(Me.Feeds(x), clsComposite))
                           Dim Old_perDM As Single = Me.perDM(x)
                           Me._Feeds(x) = CType(Me.Feeds(j), Object)
                           Me._perDM(x) = Me.perDM(j)
                           Me._Feeds(j) = CType(OldFeed, Object)
                           Me._perDM(j) = Old_perDM
                           Exit For
                        End If
                        Exit For
                     End If
                  End If
               Next
            End If
         Next
      End If

   End Sub

   ''' <summary>
   ''' This works the same as the ArrayList overload, with typed lists.
   ''' </summary>
   Public Sub ReOrderFeeds(ByVal Fd_IDs As List(Of String), ByVal Rank As List(Of Integer))
      ''receives a list of Fd_IDs and the location they should be moved to
      'changes the order of the feeds in the recipe according to the Fd_ID list and the Rank value is the index
      '*
      'if a rank is repeated, then the results are unknown...for instance 2 fds can't both go to rank 2
      '*
      'the ranks are the location to put the feeds and do not have to start at 0
      ' ex Fd_ID = {18-0A-0001, 83-02-2620, 10-04-5400, 22-16-4011, 50-00-5023}
      '    Rank = {1, 4, 11, 0, 2}
      'would be reOrdered to in the Me.Feeds arraylist
      ' order of feeds = {22-16-4011, 18-02-0001, 50-00-5023, 83-02-2620, 10-04-5400}
      '
      'if the number of feeds differ, or both lists are less than or equal to 1, then nothing will occur

      If Fd_IDs.Count <= 1 Or Rank.Count <= 1 Or Fd_IDs.Count <> Rank.Count Then
         'do nothing
      ElseIf Fd_IDs.Count > 1 Then
         Dim x As Integer 'used to indicate the current rank position to move the current fd_id
         ' when this occurs, the existing feed found at rank(i), regardless of fd_ID, and the feed current with fd_ID(i) are swapped
         For i = 0 To Fd_IDs.Count - 1
            x = Rank(i)
            If x < 0 Then 'negative values of Rank are just skipped
               'do nothing
            Else
               For j = 0 To Feeds.Count - 1
                  If FeedID(j) = Fd_IDs(i) Then
                     'compare i with x
                     If j = x Then
                        Exit For 'same location, so exit
                     Else
                        'swap j with x
                        If TypeOf Me.Feeds(x) Is clsFeed Then
                           Dim OldFeed As New clsFeed(CType(Me.Feeds(x), clsFeed))
                           Dim Old_perDM As Single = Me.perDM(x)
                           Me._Feeds(x) = CType(Me.Feeds(j), Object)
                           Me._perDM(x) = Me.perDM(j)
                           Me._Feeds(j) = CType(OldFeed, Object)
                           Me._perDM(j) = Old_perDM
                           Exit For
                        ElseIf TypeOf Me.Feeds(x) Is clsComposite Then
                           Dim OldFeed As New clsComposite(CType(Me.Feeds(x), clsComposite))
                           Dim Old_perDM As Single = Me.perDM(x)
                           Me._Feeds(x) = CType(Me.Feeds(j), Object)
                           Me._perDM(x) = Me.perDM(j)
                           Me._Feeds(j) = CType(OldFeed, Object)
                           Me._perDM(j) = Old_perDM
                           Exit For
                        End If
                        Exit For
                     End If
                  End If
               Next
            End If
         Next
      End If

   End Sub

   ''' <summary>
   ''' Every entry gets the call and decides for itself whether the ID matches; composites pass it
   ''' on to their contents.
   ''' </summary>
   Public Sub Edit_FeedID(ByVal curFeedID As String, ByVal newName As String, ByVal newSource As String, ByVal newSourceID As String, ByVal newMill_ID As String)
      'checks all feeds (including recursively through composites) if the curFeed_ID is in the recipe and replaces it with the modifications
      'from the arguements provided
      If _Feeds.Count > 0 Then
         For i = 0 To _Feeds.Count - 1
            If TypeOf _Feeds(i) Is clsFeed Then
               CType(_Feeds(i), clsFeed).Edit_FeedID(curFeedID, newName, newSource, newSourceID, newMill_ID)
            Else
               CType(_Feeds(i), clsComposite).Edit_FeedID(curFeedID, newName, newSource, newSourceID, newMill_ID)
            End If
         Next
      End If
   End Sub

   Public Sub ChangeFeedValue(ByVal Fd_ID As String, ByVal Variable As String, ByVal Value As Object, _
                              Optional ByVal EditedBy As String = "", Optional ByVal LUD As Date = #1/1/1900#)
      'allows a single feed's value to be modified...the EditedBy and LUD will be used to modify the LUD of the feed if the feed is found
      'in this recipe

      If Feeds.Count > 0 Then
         For i = 0 To Feeds.Count - 1
            If TypeOf Feeds(i) Is clsFeed Then
               ' A top-level plain feed match ends the loop. Composites before it have already
               ' been asked to edit any copy they hold.
               If CType(Feeds(i), clsFeed).ID = Fd_ID Then
                  Dim message As String = CType(Feeds(i), clsFeed).Edit_Feed_Value(Variable, Value, EditedBy, LUD)
                  ' Any result other than "OK" is raised as an ApplicationException carrying that
                  ' text.
                  If message = "OK" Then
                     Exit For 'found the fd_id, done, exit out
                  Else : Throw New ApplicationException(message)
                  End If
               End If
            ElseIf TypeOf Feeds(i) Is clsComposite Then
               Try
                  ' Every composite gets the call whatever its own ID, so matches inside mixes are
                  ' edited too. Only the message of a failure is carried into the new exception.
                  CType(Feeds(i), clsComposite).Edit_Feed_Value(Fd_ID, Variable, Value, EditedBy, LUD)
               Catch ex As Exception
                  Throw New ApplicationException(ex.Message)
               End Try
            End If
         Next
      End If
   End Sub

   Public Sub ReplaceFeed(ByVal Fd_ID As String, ByVal newFd As Object)
      'the newFd must be a clsFeed or clsComposite matching the Fd_ID value passed
      If TypeOf newFd Is clsFeed Then
         ' Objects of any other type skip this ID check and are inserted as they are.
         If Fd_ID <> CType(newFd, clsFeed).ID Then
            Throw New ApplicationException("Cannot replace " & Fd_ID & " with " & CType(newFd, clsFeed).ID & ".")
         End If
      ElseIf TypeOf newFd Is clsComposite Then
         If Fd_ID <> CType(newFd, clsComposite).ID Then
            Throw New ApplicationException("Cannot replace " & Fd_ID & " with " & CType(newFd, clsComposite).ID & ".")
         End If
      End If

      If Me.Feeds.Count > 0 Then
         For i = 0 To Me.Feeds.Count - 1
            If FeedID(i) = Fd_ID Then 'found a match
               ' Removing and then inserting at the same index keeps the count and the percent at
               ' i unchanged. Only the first top-level match is replaced, by newFd itself.
               Feeds.RemoveAt(i)
               Feeds.Insert(i, newFd)
               Exit Sub
            End If
         Next
      End If
   End Sub

   ''' <summary>
   ''' All matches are replaced at every depth, and percents stay unchanged. Each RemoveAt and
   ''' Insert pair keeps the count, so the loop by index stays valid.
   ''' </summary>
   Public Sub Replace_Feed(ByVal newFd As Object)
      'replaces feed with those matched by its fd_id if its found in recipe, within composites in recipe or in subcomposites
      Dim Fd_ID As String
      Dim IsComp As Boolean
      If TypeOf newFd Is clsFeed Then
         Fd_ID = CType(newFd, clsFeed).ID
         IsComp = False
      Else
         Fd_ID = CType(newFd, clsComposite).ID
         IsComp = True
      End If

      If _Feeds.Count > 0 Then
         For i = 0 To _Feeds.Count - 1
            If TypeOf _Feeds(i) Is clsFeed Then 'not a composite
               If CType(_Feeds(i), clsFeed).ID = Fd_ID Then
                  _Feeds.RemoveAt(i)
                  _Feeds.Insert(i, newFd)
               End If
            Else 'composite
               ' A plain feed cannot replace a composite entry, but composites are still searched
               ' for plain feeds with this ID.
               If IsComp Then
                  'search this one also
                  If CType(_Feeds(i), clsComposite).ID = Fd_ID Then
                     _Feeds.RemoveAt(i)
                     _Feeds.Insert(i, newFd)
                  Else
                     'see if subcomposites needed replacing
                     CType(_Feeds(i), clsComposite).Replace_Feed(newFd)
                  End If
               Else
                  'see if subcomposites needed replacing
                  CType(_Feeds(i), clsComposite).Replace_Feed(newFd)
               End If
            End If
         Next
      End If
   End Sub

#Region "Costing"
   Public Function Cost(ByVal x As Integer, ByVal AsFed As Single) As Single 'cost per ton
      'requires that an amount 'as fed' is available
      If TypeOf (Feeds(x)) Is clsFeed Then
         ' WorkingPrice is per 1000 kg, so 12.5 kg as fed at 200 costs 2.5. Entries of any other
         ' type fall through and return 0.
         Return AsFed * CType(Feeds(x), clsFeed).WorkingPrice / 1000 'workingprice is always per ton
      ElseIf TypeOf (Feeds(x)) Is clsComposite Then
         Return AsFed * CType(Feeds(x), clsComposite).WorkingPrice / 1000
      End If
   End Function

   Public Function Cost(ByVal Fd_ID As String, ByVal AsFed As Single) As Single 'cost per ton
      'requires that an amount 'as fed' is available
      Dim x As Integer = GetFeedIndex(Fd_ID)
      If x >= 0 Then
         Return Cost(x, AsFed)
      Else : Return 0
      End If
   End Function

   Public Function TotalCost(ByVal TotalDMFed As Single) As Single
      Dim output As Single = 0
      Dim DMamt As Single
      Dim AsFed As Single
      If Me.Feeds.Count > 0 Then
         For i = 0 To Me.Feeds.Count - 1
            DMamt = Me.perDM(i) / 100 * TotalDMFed
            If TypeOf Me.Feeds(i) Is clsFeed Then
               ' A DM of 0 counts as no as-fed amount, so that feed adds no cost instead of
               ' dividing by zero.
               If CType(Me.Feeds(i), clsFeed).DM > 0 Then
                  AsFed = DMamt / (CType(Me.Feeds(i), clsFeed).DM / 100)
               Else : AsFed = 0
               End If
            ElseIf TypeOf Me.Feeds(i) Is clsComposite Then
               If CType(Me.Feeds(i), clsComposite).DM > 0 Then
                  ' A composite converts through its DM percent here, not through Get_AF_Amt.
                  AsFed = DMamt / (CType(Me.Feeds(i), clsComposite).DM / 100)
               Else : AsFed = 0
               End If
            End If
            output += Me.Cost(i, AsFed)
         Next
      End If
      Return output
   End Function

   Public Function TotalPurchasedCost(ByVal TotalDMFed As Single) As Single
      Dim output As Single = 0
      If Me.Feeds.Count > 0 Then
         Dim DMamt As Single
         Dim AsFed As Single
         For i = 0 To Me.Feeds.Count - 1
            DMamt = Me.perDM(i) / 100 * TotalDMFed
            If TypeOf Me.Feeds(i) Is clsFeed Then
               ' Plain feeds count only when Purchased. Composites always go through
               ' GetCompositePurchasedCost, which looks at each of their ingredients.
               If CType(Me.Feeds(i), clsFeed).Purchased Then
                  AsFed = DMamt / (CType(Me.Feeds(i), clsFeed).DM / 100)
                  output += Me.Cost(i, AsFed)
               End If
            ElseIf TypeOf Me.Feeds(i) Is clsComposite Then
               AsFed = DMamt / (CType(Me.Feeds(i), clsComposite).DM / 100)
               output += GetCompositePurchasedCost(CType(Me.Feeds(i), clsComposite), AsFed)
            End If
         Next
      End If
      Return output
   End Function

   ''' <summary>
   ''' This adds up the purchased ingredients using each one's AFper share of the composite's as-fed
   ''' amount; a nested composite gets its share, such as 40 kg when it is 40 % of 100 kg.
   ''' </summary>
   Public Function GetCompositePurchasedCost(ByVal Comp As clsComposite, ByVal AsFed As Single) As Single
      'the Composite may have made weighted averages in the wrong direction...one which lowers the costs
      'so if we are to use the composite in this manner, we really need to recompute its weighted averages
      'to get the more accurate representation, or save the buy prices when computing
      Dim output As Single = 0
      Dim AdditionalCost2Add As Single
      Dim CostDiff As Single
      If Comp.IndependentWorkingPrice Then
         ' This runs before WorkingPrice and BasePrice are read, so the difference is taken after
         ' the averages are recomputed.
         Comp.ComputeWeightedAverages()
         CostDiff = Comp.WorkingPrice - Comp.BasePrice
         AdditionalCost2Add = CostDiff
      Else
         AdditionalCost2Add = 0
      End If

      If Comp.Feeds.Count > 0 Then
         For i = 0 To Comp.Feeds.Count - 1
            If TypeOf Comp.Feeds(i) Is clsFeed Then
               If CType(Comp.Feeds(i), clsFeed).Purchased Then
                  output += AsFed * (Comp.AFper(i) / 100) * (CType(Comp.Feeds(i), clsFeed).WorkingPrice / 1000)
               End If
            ElseIf TypeOf Comp.Feeds(i) Is clsComposite Then
               output += GetCompositePurchasedCost(CType(Comp.Feeds(i), clsComposite), AsFed * (Comp.AFper(i) / 100))
            End If
         Next
      End If
      ' The WorkingPrice - BasePrice difference is charged on the whole composite amount; for
      ' example 100 kg with a difference of 30 adds 3. Nested composites add their own difference
      ' on their share.
      output += AsFed * (AdditionalCost2Add / 1000) 'divided by 1000 to convert cost/ton to cost/kg
      Return output
   End Function

#End Region

End Class

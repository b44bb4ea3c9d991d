' Breaks a composite feed into its constituents, finds feeds by ID through nested composites, and
' pushes ID and value edits down that tree. Constituents are stored in _Feeds (read through Feeds
' and Item(i)), and each one's share is a percentage given by DMper(i) or AFper(i). The recursive
' routines go through the direct items in order and descend into any item that is not a clsFeed as
' a clsComposite. Decompose and DecomposeToSingletons fill caller-supplied lists with copies,
' while the Get_ lookups hand back the stored objects themselves. The edit routines change stored
' state, and Edit_Feed_Value finishes by recomputing weighted averages.
Partial Public Class clsComposite

#Region " Variable Declarations "

#End Region

#Region " Functions "

    ''' <summary>
    ''' Clears both caller lists and refills them index-aligned, so Fds(k) pairs with perDMs(k);
    ''' each share is Comp_DMper scaled by the item's DMper, e.g. Comp_DMper 40 and DMper(i) 25 give
    ''' 40 * 0.25 = 10; nested composites are added whole, not opened.
    ''' </summary>
    Public Sub Decompose(ByVal Comp_DMper As Single, _
                         ByRef Fds As ArrayList, _
                         ByRef perDMs As List(Of Single))

        'purpose:  Decomposes a composite to its
        '          next lowest level.  Meaning
        '          if the composite contained other
        '          composites, those would not be
        '          decomposed.  See DecomposeToSingletons
        '          for decomposing to a list of singleton feeds

        'created:          8/2005
        'last modified:    8/2005

        'clear the feed list
        Call Fds.Clear()

        'clear the perDMs list
        perDMs.Clear()

        'populate the two lists
        With Me
            Dim i As Integer
            Dim Comp As clsComposite
            For i = 0 To .Feeds.Count - 1
                If TypeOf (.Item(i)) Is clsFeed Then
                    Dim Fd As New clsFeed(CType(.Item(i), clsFeed))
                    ' Only the copy is detached from this composite; the stored feed keeps its
                    ' CompositeID.
                    Fd.CompositeID = ""
                    Call Fds.Add(Fd)
                    Call perDMs.Add(Comp_DMper * (.DMper(i) / 100!))
                ElseIf TypeOf (.Item(i)) Is clsComposite Then
                    Comp = New clsComposite(CType(.Item(i), clsComposite))
                    Comp.CompositeID = ""
                    Call Fds.Add(New clsComposite(Comp))
                    Call perDMs.Add(Comp_DMper * (.DMper(i) / 100!))
                End If
            Next i
        End With

    End Sub
    ''' <summary>
    ''' Unlike Decompose, a direct feed's share is its own DMper(i), not scaled by Comp_DMper, so
    ''' perDMs is expressed as percent of this composite; nested composites are flattened by
    ''' recursion.
    ''' </summary>
    Public Sub DecomposeToSingletons(ByVal Comp_DMper As Single, _
                                     ByRef Fds As ArrayList, _
                                     ByRef perDMs As List(Of Single))

        'purpose:  Decomposes a composite to its
        '          singleton feeds.  This is
        '          different from Decompose
        '          in that it removes
        '          all composites from the feeds
        '          list

        'created:          8/2005
        'last modified:    8/2005

        'clear the feed list
        Call Fds.Clear()

        'clear the perDMs list
        perDMs.Clear()

        'populate the two lists
        With Me
            Dim i As Integer
            For i = 0 To .Feeds.Count - 1
                If TypeOf (.Item(i)) Is clsFeed Then
                    Dim Fd As New clsFeed(CType(.Item(i), clsFeed))
                    Fd.CompositeID = ""
                    Call Fds.Add(Fd)
                    Call perDMs.Add(.DMper(i))
                ElseIf TypeOf (.Item(i)) Is clsComposite Then
                    Dim Comp As New clsComposite(CType(.Item(i), clsComposite))
                    Comp.CompositeID = ""
                    ' Passed down only so deeper nested composites get a scaled amount; direct
                    ' feeds in the recursive call ignore it.
                    Dim compAsFed As Single = Comp_DMper * (.DMper(i) / 100!)
                    Dim fdComp As Single
                    Dim perDMcomp As Single
                    Dim FdsComp As New ArrayList
                    Dim perDMsComp As New List(Of Single)
                    Dim j As Integer
                    ' The recursive call returns feeds only, so every FdsComp element can be cast
                    ' to clsFeed below.
                    Call Comp.DecomposeToSingletons(compAsFed, _
                                                    FdsComp, _
                                                    perDMsComp)
                    If FdsComp.Count > 0 Then
                        For j = 0 To FdsComp.Count - 1
                            Call Fds.Add(New clsFeed(CType(FdsComp(j), clsFeed)))
                            perDMcomp = perDMsComp.Item(j)
                            ' Rescales the inner share to this composite, e.g. a sub-composite at
                            ' DMper 50 holding a feed at 40 gives 50 * 40 / 100 = 20 percent.
                            fdComp = .DMper(i) * (perDMcomp / 100!)
                            Call perDMs.Add(fdComp)
                        Next j
                    End If
                End If
            Next i
        End With

    End Sub
    ''' <summary>
    ''' Flattens the tree depth-first, keeping the order of appearance; the same stored feed objects
    ''' are returned, and a feed reached through several composites appears once per path.
    ''' </summary>
    Public Function Get_Singleton_Feeds() As List(Of clsFeed)

        Dim Fds As New List(Of clsFeed)

        If _Feeds.Count > 0 Then
            For i As Integer = 0 To _Feeds.Count - 1
                If TypeOf (_Feeds(i)) Is clsFeed Then
                    Call Fds.Add(CType(_Feeds(i), clsFeed))
                Else
                    Dim SubFds As List(Of clsFeed) = CType(_Feeds(i), clsComposite).Get_Singleton_Feeds
                    If SubFds.Count > 0 Then
                        For j As Integer = 0 To SubFds.Count - 1
                            Call Fds.Add(SubFds.Item(j))
                        Next
                    End If
                End If
            Next
        End If

        Return Fds

    End Function
    ''' <summary>
    ''' Checks every direct feed before descending, so a match at a shallower level wins over one
    ''' inside a nested composite; composite IDs themselves are never matched, and Nothing means no
    ''' feed in the tree has FeedID.
    ''' </summary>
    Public Function Get_Singleton_Feed(ByVal FeedID As String) As clsFeed

        Dim SubComps As New List(Of Integer)
        Dim comp As Integer
        Dim subfd As clsFeed

        If Me.Feeds.Count > 0 Then
            For x As Integer = 0 To Me.Feeds.Count - 1
                If TypeOf (Me.Item(x)) Is clsFeed Then
                    If CType(Me.Item(x), clsFeed).ID = FeedID Then
                        Return CType(Me.Item(x), clsFeed)
                    End If
                Else
                    ' Indexes of nested composites are remembered so they are searched only after
                    ' all direct feeds fail to match.
                    SubComps.Add(x)
                End If
            Next
        End If

        If SubComps.Count > 0 Then
            For i As Integer = 0 To SubComps.Count - 1
                comp = SubComps.Item(i)
                subfd = CType(Me.Item(comp), clsComposite).Get_Singleton_Feed(FeedID)
                If Not IsNothing(subfd) Then
                    Return subfd
                End If
            Next
        End If

        Return Nothing

    End Function
    ''' <summary>
    ''' Same search order as Get_Singleton_Feed, but a composite whose ID matches is returned itself
    ''' and is not searched further, hence the Object return type.
    ''' </summary>
    Public Function Get_Feed(ByVal FeedID As String) As Object

        Dim SubComps As New List(Of Integer)
        Dim comp As Integer
        Dim subfd As Object

        If Me.Feeds.Count > 0 Then
            For x As Integer = 0 To Me.Feeds.Count - 1
                If TypeOf (Me.Item(x)) Is clsFeed Then
                    If CType(Me.Item(x), clsFeed).ID = FeedID Then
                        Return CType(Me.Item(x), clsFeed)
                    End If
                Else
                    If CType(Me.Item(x), clsComposite).ID = FeedID Then
                        Return CType(Me.Item(x), clsComposite)
                    Else
                        SubComps.Add(x)
                    End If
                End If
            Next
        End If

        If SubComps.Count > 0 Then
            For i As Integer = 0 To SubComps.Count - 1
                comp = SubComps.Item(i)
                subfd = CType(Me.Item(comp), clsComposite).Get_Feed(FeedID)
                If Not IsNothing(subfd) Then
                    Return subfd
                End If
            Next
        End If

        Return Nothing

    End Function
    ''' <summary>
    ''' Returns dry matter per singleton ID for a total of DMFed; amounts for an ID reached more
    ''' than once are summed, e.g. DMFed 10 with feed A at 30 and a sub-composite at 70 holding A at
    ''' 50 gives A = 3 + 3.5 = 6.5.
    ''' </summary>
    Public Function Get_Singleton_DM_Amounts(ByVal DMFed As Single) As Dictionary(Of String, Single)

        Dim DM_Amounts As New Dictionary(Of String, Single)

        If Me.Feeds.Count > 0 Then
            For i As Integer = 0 To Me.Feeds.Count - 1
                If TypeOf (Me.Item(i)) Is clsFeed Then
                    Dim ID As String = CType(Me.Item(i), clsFeed).ID
                    Dim DMAmt As Single = CType(Me.DMper(i) / 100! * DMFed, Single)
                    If Not DM_Amounts.ContainsKey(ID) Then
                        DM_Amounts.Add(ID, DMAmt)
                    Else
                        DM_Amounts.Item(ID) = DM_Amounts.Item(ID) + DMAmt
                    End If
                Else
                    Dim subcomp As clsComposite = CType(Me.Item(i), clsComposite)
                    Dim ID As String = subcomp.ID
                    Dim DMAmt As Single = CType(Me.DMper(i) / 100! * DMFed, Single)
                    ' The sub-composite's portion of DMFed (DMper(i) percent) becomes its own
                    ' DMFed, so percentages multiply down the levels.
                    Dim subcompSingletons As Dictionary(Of String, Single) = subcomp.Get_Singleton_DM_Amounts(DMAmt)
                    For Each kvp As KeyValuePair(Of String, Single) In subcompSingletons
                        If Not DM_Amounts.ContainsKey(kvp.Key) Then
                            DM_Amounts.Add(kvp.Key, kvp.Value)
                        Else
                            DM_Amounts.Item(kvp.Key) = DM_Amounts.Item(kvp.Key) + kvp.Value
                        End If
                    Next
                End If
            Next
        End If

        Return DM_Amounts

    End Function
    ''' <summary>
    ''' Matches on ID, not object identity, and returns the first matching index; -999 is returned
    ''' for an empty list or no match.
    ''' </summary>
    Public Function FeedInList(ByVal Fds As ArrayList, _
                               ByVal Fd As clsFeed) As Integer

        'purpose:  Returns the positional index of the given feed
        '          if it is contained in the list.  Otherwise -999
        '          is returned.

        'created:       2/28/2006
        'last modified: 2/28/2006

        'initialize the return value
        FeedInList = -999

        'search for the feed
        With Me
            Dim i As Integer
            If Fds.Count > 0 Then
                For i = 0 To Fds.Count - 1
                    If CType(Fds(i), clsFeed).ID = Fd.ID Then
                        FeedInList = i
                        Exit For
                    End If
                Next i
            End If
        End With

    End Function
    ''' <summary>
    ''' A new ArrayList holding the same item references, so adding or removing entries does not
    ''' touch _Feeds, but changes to the items do.
    ''' </summary>
    Public Function GetFeeds() As ArrayList

        Dim fds As New ArrayList

        If Feeds.Count > 0 Then
            For i As Integer = 0 To Feeds.Count - 1
                Call fds.Add(Me.Item(i))
            Next
        End If

        Return fds

    End Function
    ''' <summary>
    ''' Converts each item's dry-matter portion to as-fed by dividing by its DM fraction, e.g. DMFed
    ''' 10, DMper 60, DM 80 give 6 / 0.8 = 7.5; an item with DM 0 makes the Single sum infinite
    ''' rather than raising an error.
    ''' </summary>
    Function Get_AF_Amt(DMFed As Single) As Single

        Dim amt As Single = 0!
        For i As Integer = 0 To _Feeds.Count - 1
            amt += DMper(i) / 100! * DMFed / (Me.Item(i).DM / 100)
        Next
        Return amt

    End Function
    ''' <summary>
    ''' Inverse of Get_AF_Amt using as-fed shares, e.g. AsFed 10, AFper 50, DM 90 give 5 * 0.9 =
    ''' 4.5.
    ''' </summary>
    Function Get_DM_Amt(AsFed As Single) As Single

        Dim amt As Single = 0!
        For i As Integer = 0 To _Feeds.Count - 1
            amt += AFper(i) / 100! * AsFed * (Me.Item(i).DM / 100)
        Next
        Return amt

    End Function
    ''' <summary>
    ''' newFeedID joins the four parts with "-", e.g. Corn, Mill, 12 and 3 give "Corn-Mill-12-3"; it
    ''' is applied as CompositeID to the direct children only when this composite is the one
    ''' renamed.
    ''' </summary>
    Public Sub Edit_FeedID(ByVal curFeedID As String, _
                           ByVal newName As String, _
                           ByVal newSource As String, _
                           ByVal newSourceID As String, _
                           ByVal newMill_ID As String)

        'purpose:  Changes the FeedID for this composite
        '          to the new value given.  Additionally,
        '          changes the compositeID for all constituent
        '          feeds to the new value.

        'created:       7/30/2007
        'last modified: 7/30/2007

        'if this is the feed to change, change it and then
        'update the compositeID for all constituent feeds
        Dim newFeedID As String = newName & "-" & newSource & "-" & newSourceID & "-" & newMill_ID
        ' A match here stops the search, so constituents are relinked to the new ID but not
        ' themselves checked against curFeedID.
        If Me.ID = curFeedID Then
            'change the feedid
            _Name = newName
            _Source = newSource
            _SourceID = newSourceID
            _Mill_ID = newMill_ID
            'change the compositeid for all feeds in the list
            If _Feeds.Count > 0 Then
                For i As Integer = 0 To _Feeds.Count - 1
                    If TypeOf (_Feeds(i)) Is clsFeed Then
                        CType(_Feeds(i), clsFeed).CompositeID = newFeedID
                    Else
                        CType(_Feeds(i), clsComposite).CompositeID = newFeedID
                    End If
                Next i
            End If
        Else
            'this is not the feed to change.  Look for it
            'in the list of constituent feeds
            Call Edit_FeedID_For_Constituent_Feeds(curFeedID, _
                                                   newName, _
                                                   newSource, _
                                                   newSourceID, _
                                                   newMill_ID)
        End If

    End Sub

    ''' <summary>
    ''' Every direct constituent receives the call and decides for itself whether it matches;
    ''' composites recurse through Edit_FeedID, so each match anywhere in the tree is renamed, not
    ''' just the first.
    ''' </summary>
    Public Sub Edit_FeedID_For_Constituent_Feeds(ByVal curFeedID As String, _
                                                 ByVal newName As String, _
                                                 ByVal newSource As String, _
                                                 ByVal newSourceID As String, _
                                                 ByVal newMill_ID As String)

        'purpose:  Changes the FeedID for a constituent feed
        '          of this composite to the new value given.
        '          This is necessary because the FeedID property
        '          is read-only and composed of constituent
        '          variables.  Therefore, each constituent
        '          variable must be separately edited.

        'created:       7/30/2007
        'last modified: 7/30/2007

        'pass the edit on to each constituent feed
        If _Feeds.Count > 0 Then
            For i As Integer = 0 To _Feeds.Count - 1
                If TypeOf (_Feeds(i)) Is clsFeed Then
                    CType(_Feeds(i), clsFeed).Edit_FeedID(curFeedID, newName, newSource, newSourceID, newMill_ID)
                Else
                    CType(_Feeds(i), clsComposite).Edit_FeedID(curFeedID, newName, newSource, newSourceID, newMill_ID)
                End If
            Next i
        End If

    End Sub
    ''' <summary>
    ''' An own-ID edit is chosen by the exact Variable text, and a name not listed is ignored
    ''' without error; otherwise matching direct feeds are edited and every nested composite gets
    ''' the call to check its own ID or go deeper.
    ''' </summary>
    Public Sub Edit_Feed_Value(ByVal FeedID As String, _
                               ByVal Variable As String, _
                               ByVal Value As Object, _
                               Optional ByVal EditedBy As String = "", _
                               Optional ByVal LUD As DateTime = #1/1/1900#)

        'purpose:  If the FeedID is this composite's own,
        '          a value of this composite is edited.
        '          Otherwise the value is edited in the
        '          constituent feeds with that FeedID.
        '          Afterwards the weighted averages are
        '          recomputed.

        'created:       8/2009
        'last modified: 2/2010

        If FeedID = Me.ID Then
            Select Case Variable
                Case "WorkingPrice"
                    ' A Value that cannot be converted to the field's type makes CType throw
                    ' before the field changes.
                    _WorkingPrice = CType(Value, Single)
                Case "IndependentWorkingPrice"
                    _IndependentWorkingPrice = CType(Value, Boolean)
                Case "Display_Formula"
                    _Display_Formula = CType(Value, Boolean)
                Case "Inventory Amount"
                    _InventoryAmount = CSng(Value)
                Case "Inventory Days"
                    _InventoryDays = CInt(Value)
                Case "Shrink Percentage"
                    _ShrinkPercentage = CType(Value, Single)
                Case "Minimum Percentage Used"
                    _MinPercentageUsed = CType(Value, Single)
            End Select
        ElseIf Me.Feeds.Count > 0 Then
            For i As Integer = 0 To Me.Feeds.Count - 1
                If TypeOf (Me.Item(i)) Is clsFeed Then
                    If CType(Me.Item(i), clsFeed).ID = FeedID Then
                        CType(Me.Item(i), clsFeed).Edit_Feed_Value(Variable, Value, EditedBy, LUD)
                    End If
                ElseIf TypeOf (Me.Item(i)) Is clsComposite Then
                    CType(Me.Item(i), clsComposite).Edit_Feed_Value(FeedID, Variable, Value, EditedBy, LUD)
                End If
            Next
        End If

        ' Runs in every case, including no match, and at each level after the recursive calls
        ' return, so nested composites recompute before the composites that contain them.
        Call ComputeWeightedAverages()

    End Sub

#End Region


End Class

' Manages the feed tree of a composite: matching items by ID, swapping items in place, gathering
' passwords, formatting and reordering feeds with their dry-matter values, and keeping constraint
' and output settings. The items in _Feeds are clsFeed leaves or nested clsComposite nodes, so
' FeedInUse, Replace_Feed, CompPasswords and Apply_Feed_Adjustment recurse into nested composites.
' _Feeds and _DMper are parallel by index: Get_Feed_Data reads both at the same index, and the
' reorder methods rebuild both lists together through SetFeeds_DM. Replacements keep an item's
' index, so the dry-matter value at that index stays paired with the new item.
Option Explicit On
Imports System.Math
Imports System.Security.Cryptography

Partial Public Class clsComposite
#Region "Private Variables"

#End Region

#Region "FeedInUse, ReplaceFeed"
    ''' <summary>
    ''' Returns True when any item at any depth has the given ID, including a nested composite's own
    ''' ID. An empty composite returns False.
    ''' </summary>
    Public Function FeedInUse(FeedID As String) As Boolean
        Dim InUse As Boolean = False
        If Me.Feeds.Count > 0 Then
            For i As Integer = 0 To Me.Feeds.Count - 1
                If TypeOf Me(i) Is clsFeed Then
                    If CType(Me(i), clsFeed).ID = FeedID Then
                        InUse = True
                        Exit For
                    End If
                Else
                    ' A composite whose own ID matches counts as in use before its children are
                    ' searched; otherwise the search recurses into it.
                    If TypeOf Me(i) Is clsComposite Then
                        If CType(Me(i), clsComposite).ID = FeedID Then
                            InUse = True
                            Exit For
                        End If
                        If CType(Me(i), clsComposite).FeedInUse(FeedID) Then
                            InUse = True
                            Exit For
                        End If
                    End If
                End If
            Next
        End If
        Return InUse
    End Function
    ''' <summary>
    ''' Swaps only the first top-level item whose ID equals FeedID for Fd and does not search nested
    ''' composites. Nothing changes when no item matches.
    ''' </summary>
    Public Sub ReplaceFeed(Fd As Object, FeedID As String)
        Dim FoundSpot As Integer = -1
        If Me.Feeds.Count > 0 Then
            For i As Integer = 0 To Me.Feeds.Count - 1
                If TypeOf _Feeds.Item(i) Is clsFeed Then
                    If CType(_Feeds.Item(i), clsFeed).ID = FeedID Then
                        FoundSpot = i
                        Exit For
                    End If
                Else
                    If TypeOf _Feeds.Item(i) Is clsComposite Then
                        If CType(_Feeds.Item(i), clsComposite).ID = FeedID Then
                            FoundSpot = i
                            Exit For
                        End If
                    End If
                End If
            Next
        End If
        If FoundSpot >= 0 Then
            ' Inserting after the found spot and then removing the old item leaves Fd at the same
            ' index. For example, replacing index 2 of five items puts Fd at index 3, and removing
            ' index 2 shifts it back to 2, so the _DMper entry at that index still lines up.
            _Feeds.Insert(FoundSpot + 1, Fd)
            _Feeds.RemoveAt(FoundSpot)
        End If
    End Sub
    Public Sub Replace_Feed(Fd As Object)
        ' Replaces either a composite or a feed, depending on what is sent.
        '   Be aware that all composites/feeds with the same ID are replaced - so if you are sure that you
        '     do not replace a composite with just a feed, you can use nested composites and not worry about
        '     what level you are at of the composites.
        Dim FoundSpot As Integer = -1
        Dim CompID As String
        Dim IsComp As Boolean
        ' Any Fd that is not a clsFeed is cast to clsComposite, so the caller must pass one of
        ' these two types.
        If TypeOf Fd Is clsFeed Then
            CompID = CType(Fd, clsFeed).ID
            IsComp = False
        Else
            CompID = CType(Fd, clsComposite).ID
            IsComp = True
        End If
        If _Feeds.Count > 0 Then
            For i As Integer = 0 To _Feeds.Count - 1
                ' There is no Exit For here, so the loop runs to the end and FoundSpot holds the
                ' last matching index at this level. A composite Fd can also take the place of a
                ' plain feed that has the same ID.
                If TypeOf _Feeds.Item(i) Is clsFeed Then
                    If CType(_Feeds.Item(i), clsFeed).ID = CompID Then
                        FoundSpot = i
                    End If
                Else
                    ' When Fd is a composite, a matching child composite is replaced and not
                    ' searched. A child composite that does not match is searched recursively.
                    If IsComp Then
                        If CType(_Feeds.Item(i), clsComposite).ID = CompID Then
                            FoundSpot = i
                        Else
                            CType(_Feeds.Item(i), clsComposite).Replace_Feed(Fd)
                        End If
                    Else
                        ' A plain feed never replaces a composite item. Every child composite is
                        ' searched for the feed instead.
                        CType(_Feeds.Item(i), clsComposite).Replace_Feed(Fd)
                    End If
                End If
            Next
        End If
        ' Only the items at this level are swapped here. Matches at deeper levels were already
        ' handled by the recursive calls above.
        If FoundSpot >= 0 Then
            _Feeds.Insert(FoundSpot + 1, Fd)
            _Feeds.RemoveAt(FoundSpot)
        End If
    End Sub
#End Region

#Region "Passwords"
    ''' <summary>
    ''' Collects the non-empty passwords depth-first: this composite's own first, then each child's
    ''' in feed order, with each nested composite adding its own list. Duplicates are kept, and the
    ''' result is empty when nothing has a password.
    ''' </summary>
    Public Function CompPasswords() As List(Of String)
        Dim outArr As New List(Of String)
        If Me.Password <> "" Then outArr.Add(Me.Password)
        If Me.Feeds.Count > 0 Then
            For i As Integer = 0 To Me.Feeds.Count - 1
                If TypeOf Me.Feeds.Item(i) Is clsFeed Then
                    If CType(Me.Feeds.Item(i), clsFeed).Password <> "" Then
                        outArr.Add(CType(Me.Feeds.Item(i), clsFeed).Password)
                    End If
                Else
                    ' CompPasswords is called again for the count and for each element, so the
                    ' nested subtree is walked once per access.
                    If CType(Me.Feeds.Item(i), clsComposite).CompPasswords.Count > 0 Then
                        For j As Integer = 0 To CType(Me.Feeds.Item(i), clsComposite).CompPasswords.Count - 1
                            outArr.Add(CType(Me.Feeds.Item(i), clsComposite).CompPasswords(j))
                        Next
                    End If
                End If
            Next
        End If
        Return outArr
    End Function
#End Region

#Region "Feed Data"
    ''' <summary>
    ''' Stores the four inventory settings as given, with no range checks.
    ''' </summary>
    Public Sub Set_WFO_Values(InvAmt As Single, InvDays As Integer, ShrinkPer As Single, MinPerUsed As Single)
        _InventoryAmount = InvAmt
        _InventoryDays = InvDays
        _ShrinkPercentage = ShrinkPer
        _MinPercentageUsed = MinPerUsed
    End Sub
    ''' <summary>
    ''' Builds one line per item in the form ID, a colon, two spaces, then the dry-matter share with
    ''' five decimals. For example, ID "Corn" with 0.25 gives "Corn:  0.25000". Lines are joined by
    ''' CRLF with no trailing break, and an empty composite returns an empty string.
    ''' </summary>
    Public Function Get_Feed_Data() As String
        Dim outStr As String = ""
        If _Feeds.Count > 0 Then
            For i As Integer = 0 To _Feeds.Count - 1
                ' _DMper.Item(i) is read at the same index as _Feeds.Item(i), so the two lists
                ' must have the same length and order.
                outStr &= _Feeds.Item(i).ID & ":  " & Format(_DMper.Item(i), "0.00000")
                If i < _Feeds.Count - 1 Then
                    outStr &= vbCrLf
                End If
            Next
        End If
        Return outStr
    End Function
#End Region

#Region "Ordering"
    ''' <summary>
    ''' Sorts the items by name, dry-matter share or as-fed share, using the exact strings "Feed
    ''' Name", "Dry Matter Amount" and "As-Fed Amount". Any other SortBy value leaves the order
    ''' unchanged. Any OrderBy other than "Ascending" sorts descending. Composites with zero or one
    ''' item are skipped.
    ''' </summary>
    Public Sub Reorder_Feeds(SortBy As String, OrderBy As String)
        Dim IDs As New List(Of String)
        Dim Names As New List(Of String)
        Dim SourceIDs As New List(Of String)
        Dim Prices As New List(Of Single)
        Dim DMs As New List(Of Single)
        Dim AFs As New List(Of Single)
        If Me.Feeds.Count > 1 Then
            Dim tmp As Object
            Dim FdID As String
            Dim NewFeeds As ArrayList
            Dim NewDMs As List(Of Single)
            ' Takes a snapshot of each item's fields into parallel lists so that the sort can swap
            ' plain values instead of feed objects.
            For i As Integer = 0 To Me.Feeds.Count - 1
                If TypeOf Me(i) Is clsFeed Then
                    With CType(Me(i), clsFeed)
                        IDs.Add(.ID)
                        Names.Add(.Name)
                        SourceIDs.Add(.SourceID)
                        Prices.Add(.WorkingPrice)
                    End With
                Else
                    With CType(Me(i), clsComposite)
                        IDs.Add(.ID)
                        Names.Add(.Name)
                        SourceIDs.Add(.SourceID)
                        Prices.Add(.WorkingPrice)
                    End With
                End If
                ' DMper is read by position here and by ID when rebuilding, so both lookups must
                ' refer to the same value.
                DMs.Add(DMper(i))
                AFs.Add(AFper(i))
            Next
            ' Exchange sort: each position i is compared with every later j, and all six lists are
            ' swapped together so they stay in step. For example, DMs of 0.5, 0.2 and 0.3
            ' ascending become 0.2, 0.5, 0.3 after i=0, then 0.2, 0.3, 0.5 after i=1.
            For i As Integer = 0 To Names.Count - 1
                For j As Integer = i + 1 To Names.Count - 1
                    Select Case SortBy
                        Case "Feed Name"
                            If OrderBy = "Ascending" Then
                                ' Names are compared with the VB string operators, so the order
                                ' follows the file's Option Compare setting.
                                If Names(j) < Names(i) Then
                                    tmp = IDs(i)
                                    IDs(i) = IDs(j)
                                    IDs(j) = tmp
                                    tmp = Names(i)
                                    Names(i) = Names(j)
                                    Names(j) = tmp
                                    tmp = SourceIDs(i)
                                    SourceIDs(i) = SourceIDs(j)
                                    SourceIDs(j) = tmp
                                    tmp = Prices(i)
                                    Prices(i) = Prices(j)
                                    Prices(j) = tmp
                                    tmp = DMs(i)
                                    DMs(i) = DMs(j)
                                    DMs(j) = tmp
                                    tmp = AFs(i)
                                    AFs(i) = AFs(j)
                                    AFs(j) = tmp
                                End If
                            Else
                                If Names(j) > Names(i) Then
                                    tmp = IDs(i)
                                    IDs(i) = IDs(j)
                                    IDs(j) = tmp
                                    tmp = Names(i)
                                    Names(i) = Names(j)
                                    Names(j) = tmp
                                    tmp = SourceIDs(i)
                                    SourceIDs(i) = SourceIDs(j)
                                    SourceIDs(j) = tmp
                                    tmp = Prices(i)
                                    Prices(i) = Prices(j)
                                    Prices(j) = tmp
                                    tmp = DMs(i)
                                    DMs(i) = DMs(j)
                                    DMs(j) = tmp
                                    tmp = AFs(i)
                                    AFs(i) = AFs(j)
                                    AFs(j) = tmp
                                End If
                            End If
                        Case "Dry Matter Amount"
                            If OrderBy = "Ascending" Then
                                If DMs(j) < DMs(i) Then
                                    tmp = IDs(i)
                                    IDs(i) = IDs(j)
                                    IDs(j) = tmp
                                    tmp = Names(i)
                                    Names(i) = Names(j)
                                    Names(j) = tmp
                                    tmp = SourceIDs(i)
                                    SourceIDs(i) = SourceIDs(j)
                                    SourceIDs(j) = tmp
                                    tmp = Prices(i)
                                    Prices(i) = Prices(j)
                                    Prices(j) = tmp
                                    tmp = DMs(i)
                                    DMs(i) = DMs(j)
                                    DMs(j) = tmp
                                    tmp = AFs(i)
                                    AFs(i) = AFs(j)
                                    AFs(j) = tmp
                                End If
                            Else
                                If DMs(j) > DMs(i) Then
                                    tmp = IDs(i)
                                    IDs(i) = IDs(j)
                                    IDs(j) = tmp
                                    tmp = Names(i)
                                    Names(i) = Names(j)
                                    Names(j) = tmp
                                    tmp = SourceIDs(i)
                                    SourceIDs(i) = SourceIDs(j)
                                    SourceIDs(j) = tmp
                                    tmp = Prices(i)
                                    Prices(i) = Prices(j)
                                    Prices(j) = tmp
                                    tmp = DMs(i)
                                    DMs(i) = DMs(j)
                                    DMs(j) = tmp
                                    tmp = AFs(i)
                                    AFs(i) = AFs(j)
                                    AFs(j) = tmp
                                End If
                            End If
                        Case "As-Fed Amount"
                            If OrderBy = "Ascending" Then
                                If AFs(j) < AFs(i) Then
                                    tmp = IDs(i)
                                    IDs(i) = IDs(j)
                                    IDs(j) = tmp
                                    tmp = Names(i)
                                    Names(i) = Names(j)
                                    Names(j) = tmp
                                    tmp = SourceIDs(i)
                                    SourceIDs(i) = SourceIDs(j)
                                    SourceIDs(j) = tmp
                                    tmp = Prices(i)
                                    Prices(i) = Prices(j)
                                    Prices(j) = tmp
                                    tmp = DMs(i)
                                    DMs(i) = DMs(j)
                                    DMs(j) = tmp
                                    tmp = AFs(i)
                                    AFs(i) = AFs(j)
                                    AFs(j) = tmp
                                End If
                            Else
                                If AFs(j) > AFs(i) Then
                                    tmp = IDs(i)
                                    IDs(i) = IDs(j)
                                    IDs(j) = tmp
                                    tmp = Names(i)
                                    Names(i) = Names(j)
                                    Names(j) = tmp
                                    tmp = SourceIDs(i)
                                    SourceIDs(i) = SourceIDs(j)
                                    SourceIDs(j) = tmp
                                    tmp = Prices(i)
                                    Prices(i) = Prices(j)
                                    Prices(j) = tmp
                                    tmp = DMs(i)
                                    DMs(i) = DMs(j)
                                    DMs(j) = tmp
                                    tmp = AFs(i)
                                    AFs(i) = AFs(j)
                                    AFs(j) = tmp
                                End If
                            End If
                    End Select
                Next
            Next
            ' The new order is rebuilt from the sorted IDs through Get_Feed and DMper. Items that
            ' share an ID would therefore resolve to the same entry.
            NewFeeds = New ArrayList
            NewDMs = New List(Of Single)
            For i As Integer = 0 To IDs.Count - 1
                FdID = IDs(i)
                NewFeeds.Add(Get_Feed(FdID))
                NewDMs.Add(DMper(FdID))
            Next
            SetFeeds_DM(NewFeeds, NewDMs)
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the item list in the order of Fd_IDs. A rank below zero drops that feed; otherwise
    ''' the rank value does not affect the order. IDs not found among the current items are skipped,
    ''' and current items missing from Fd_IDs are left out of the lists passed on.
    ''' </summary>
    Public Sub ReOrderFeeds(Fd_IDs As List(Of String), Rank As List(Of Integer))
        ' The method does nothing unless both lists hold more than one entry and have the same
        ' length.
        If Not (Fd_IDs.Count <= 1 Or Rank.Count <= 1 Or Not (Fd_IDs.Count = Rank.Count)) Then
            Dim NewFeeds As New ArrayList
            Dim NewDMs As New List(Of Single)
            If Fd_IDs.Count > 1 Then
                For i As Integer = 0 To Fd_IDs.Count - 1
                    If Rank(i) >= 0 Then
                        For k As Integer = 0 To Me.Feeds.Count - 1
                            If FeedID(k) = Fd_IDs(i) Then
                                NewFeeds.Add(Get_Feed(Fd_IDs(i)))
                                NewDMs.Add(DMper(Fd_IDs(i)))
                                Exit For
                            End If
                        Next
                    End If
                Next
            End If
            SetFeeds_DM(NewFeeds, NewDMs)
        End If
    End Sub
#End Region

#Region "Constraints and Outputs"
    ''' <summary>
    ''' Adds or overwrites the constraint keyed by its own FeedID. The existing entry is removed
    ''' first because Add throws on a key that is already present.
    ''' </summary>
    Public Sub Set_Feed_Constraint(FC As MixFeedConstraint)
        If _OptFCs.ContainsKey(FC.FeedID) Then
            _OptFCs.Remove(FC.FeedID)
            _OptFCs.Add(FC.FeedID, FC)
        Else
            _OptFCs.Add(FC.FeedID, FC)
        End If
    End Sub
    ''' <summary>
    ''' Merges each constraint into _OptFCs through Set_Feed_Constraint. The key of each entry is
    ''' taken from the constraint's own FeedID, not from the OFCs key. Existing constraints not in
    ''' OFCs are kept.
    ''' </summary>
    Public Sub Set_Opt_Feed_Constraints(OFCs As Hashtable)
        Dim key As Object
        If OFCs.Count > 0 Then
            For Each key In OFCs.Keys
                ' Each value must be a MixFeedConstraint, or the cast throws.
                Set_Feed_Constraint(CType(OFCs(key), MixFeedConstraint))
            Next
        End If
    End Sub
    ''' <summary>
    ''' Does nothing when no constraint exists for the ID.
    ''' </summary>
    Public Sub Remove_Opt_Feed_Constraint(FeedID As String)
        If _OptFCs.ContainsKey(FeedID) Then
            _OptFCs.Remove(FeedID)
        End If
    End Sub
    ''' <summary>
    ''' Adds or replaces an output setting matched on its Output text. Replacing keeps the entry's
    ''' position through the same insert-then-remove step used for feeds.
    ''' </summary>
    Public Sub Set_Mix_Output(MO As MixOutput)
        Dim FoundSpot As Integer = -1
        ' A missing list is created here on first use, so callers need not set it up beforehand.
        If Not IsNothing(_MixOutputs) Then
            If _MixOutputs.Count > 0 Then
                For i As Integer = 0 To _MixOutputs.Count - 1
                    If _MixOutputs(i).Output = MO.Output Then
                        FoundSpot = i
                        Exit For
                    End If
                Next
            End If
            If FoundSpot >= 0 Then
                _MixOutputs.Insert(FoundSpot + 1, MO)
                _MixOutputs.RemoveAt(FoundSpot)
            Else
                _MixOutputs.Add(MO)
            End If
        Else
            _MixOutputs = New List(Of MixOutput)
            _MixOutputs.Add(MO)
        End If
    End Sub
    ''' <summary>
    ''' Replaces the whole output list with a new one. Because MixOutput is a structure, each Add
    ''' stores a copy, so later edits to the caller's list do not affect this composite.
    ''' </summary>
    Public Sub Set_Mix_Outputs(MOs As List(Of MixOutput))
        _MixOutputs = New List(Of MixOutput)
        If MOs.Count > 0 Then
            For i As Integer = 0 To MOs.Count - 1
                _MixOutputs.Add(MOs(i))
            Next
        End If
    End Sub
#End Region

#Region "Adjustments"
    ''' <summary>
    ''' Passes the adjustment and extra value down to every leaf feed at any depth. Composites only
    ''' forward the call. A missing or empty feed list does nothing.
    ''' </summary>
    Public Sub Apply_Feed_Adjustment(Adjustment As String, Optional extraValue As Single = 0)
        If Not IsNothing(_Feeds) AndAlso _Feeds.Count > 0 Then
            For i As Integer = 0 To _Feeds.Count - 1
                If TypeOf _Feeds.Item(i) Is clsFeed Then
                    CType(_Feeds.Item(i), clsFeed).Apply_Feed_Adjustment(Adjustment, extraValue)
                Else
                    CType(_Feeds.Item(i), clsComposite).Apply_Feed_Adjustment(Adjustment, extraValue)
                End If
            Next
        End If
    End Sub
#End Region

End Class
''' <summary>
''' Holds one output setting with its limits and flags. Set_Mix_Output matches entries by the Output
''' field.
''' </summary>
<Serializable()> _
Public Structure MixOutput
    Public Output As String
    Public SafeMinVal As Single
    Public MinVal As Single
    Public MaxVal As Single
    Public SafeMaxVal As Single
    Public InOpt As Boolean
    Public [Visible] As Boolean
    ''' <summary>
    ''' Copies all seven fields from an existing value into the new one.
    ''' </summary>
    Public Sub New(ByVal existingMO As MixOutput)
        Output = existingMO.Output
        SafeMinVal = existingMO.SafeMinVal
        MinVal = existingMO.MinVal
        MaxVal = existingMO.MaxVal
        SafeMaxVal = existingMO.SafeMaxVal
        InOpt = existingMO.InOpt
        [Visible] = existingMO.[Visible]
    End Sub
End Structure

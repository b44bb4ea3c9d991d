' Builds and keeps a two-branch tree of the farm: barns/lots with their cattle groups, and feeds
' grouped by feed type. It also shows the selected item's values in the side panel. SetUp fills
' the tree from the Farm collections, restores the saved window geometry and picks a starting
' node. The Add_, Rename_ and Remove_ methods let other code keep the tree in step with later
' edits without rebuilding it. Selecting or clicking a node goes through Show_Farm_Object, which
' works out the node's kind from its parent and grandparent names and records the selection in
' selLocation, selCattle and selFeedID. Farm_Object_Edited reads that selection, so an edit
' redraws the panel only when it touches what is on screen.
Option Strict Off
Option Explicit On

Imports DevComponents.AdvTree
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports VB = Microsoft.VisualBasic

Partial Public Class frmFarmOverview
    Inherits Form

    ''' <summary>
    ''' Names the kind of object the panel shows: "Location", "Cattle", "Feed" or "Composite", as
    ''' set in Show_Farm_Object.
    ''' </summary>
    Dim curValues As String = ""

    ''' <summary>
    ''' The current selection. Only one pattern is set at a time: a location alone, a location plus
    ''' a group name, or a feed ID alone. All three are cleared when a node that is not an item is
    ''' chosen, and Farm_Object_Edited compares incoming edits against them.
    ''' </summary>
    Dim selLocation As String = ""
    Dim selCattle As String = ""
    Dim selFeedID As String = ""

    Dim EditsMade As Boolean = False
    Dim Feed_Renamed As Boolean = False
    Dim Feed_Edited As Boolean = False
    Dim Feed_Price_Changed As Boolean = False
    Dim newName As String = ""
    Dim orgPrice As Single = -1
    Dim newPrice As Single = -1

    ''' <summary>
    ''' Paired lower and upper limits, one pair per quantity; each Prev_ pair starts equal to its
    ''' current pair.
    ''' </summary>
    Dim DaysInCycle_MIN As Integer = 1
    Dim DaysInCycle_MAX As Integer = 1000

    Dim Temp_MIN As Single = -50
    Dim Temp_MAX As Single = 50
    Dim Prev_Temp_MIN As Single = -50
    Dim Prev_Temp_MAX As Single = 50
    Dim RH_MIN As Single = 0
    Dim RH_MAX As Single = 100
    Dim Prev_RH_MIN As Single = 0
    Dim Prev_RH_MAX As Single = 100
    Dim Wind_MIN As Single = 0
    Dim Wind_MAX As Single = 100
    Dim Prev_Wind_MIN As Single = 0
    Dim Prev_Wind_MAX As Single = 100
    Dim HrsInSun_MIN As Single = 0
    Dim HrsInSun_MAX As Single = 24
    Dim Prev_HrsInSun_MIN As Single = 0
    Dim Prev_HrsInSun_MAX As Single = 24
    Dim MinNightTemp_MIN As Single = -50
    Dim MinNightTemp_MAX As Single = 50
    Dim HrsStanding_MIN As Integer = 0
    Dim HrsStanding_MAX As Integer = 24
    Dim NumPositionChanges_MIN As Integer = 0
    Dim NumPositionChanges_MAX As Integer = 25
    Dim FlatDistance_MIN As Integer = 0
    Dim FlatDistance_MAX As Integer = 20000
    Dim SlopedDistance_MIN As Integer = 0
    Dim SlopedDistance_MAX As Integer = 20000
    Dim MudDepth_MIN As Integer = 0
    Dim MudDepth_MAX As Integer = 61
    Dim NetAnimalValue_MIN As Single = 0
    Dim NetAnimalValue_MAX As Single = 10000000
    Dim NetMilkPrice_MIN As Single = 0
    Dim NetMilkPrice_MAX As Integer = 10000000
    Dim NumAnimals_MIN As Integer = 1
    Dim NumAnimals_MAX As Integer = 100000
    Dim RelativeMilkProd_MIN As Integer = 1
    Dim RelativeMilkProd_MAX As Integer = 5
    Dim BCS9_MIN As Single = 1
    Dim BCS9_MAX As Single = 9
    Dim BCS5_MIN As Single = 1
    Dim BCS5_MAX As Single = 5
    Dim Target_BCS9_MIN As Single = 1
    Dim Target_BCS9_MAX As Single = 9
    Dim Target_BCS5_MIN As Single = 1
    Dim Target_BCS5_MAX As Single = 5
    Dim DaysToReachTargetBCS_MIN As Integer = 0
    Dim DaysToReachTargetBCS_MAX As Integer = 1095
    Dim HairDepth_MIN As Single = 0
    Dim HairDepth_MAX As Single = 10
    Dim CleanWool_MIN As Single = 0
    Dim CleanWool_MAX As Single = 100000
    Dim ADG_MIN As Single = 0
    Dim ADG_MAX As Single = 10000

    Public Sub New()

        InitializeComponent()

        ' SetUp runs in the constructor, so the tree and the saved window geometry are in place
        ' before Load fires.
        SetUp()

    End Sub

    Private Sub frmFarmOverview_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ' Activated and GotFocus both record this window as the current screen in curScreen.
        curScreen = "Tree"
    End Sub

    Private Sub frmFarmOverview_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        curScreen = "Tree"
    End Sub

    Private Sub frmFarmOverview_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim im As New InputMap
        im = fpData.GetInputMap(InputMapMode.WhenFocused)

        ' Remaps Enter in the focused fpData grid to move down one row. The map returned by
        ' GetInputMap is the one edited, so the New InputMap created above is replaced.
        im.Put(New Keystroke(Keys.Enter, Keys.None), SpreadActions.MoveToNextRow)

    End Sub

    Public Sub SetUp()

        Me.Text = RM.GetString("Tree")

        ' Clearing first lets SetUp be called again to rebuild the tree from the Farm data without
        ' duplicating nodes.
        tvFarm.Nodes.Clear()

        ' Locations is added before Feeds, so when it exists it is Nodes(0) and Feeds is Nodes(1);
        ' otherwise Feeds alone is Nodes(0).
        SetUp_Locations()

        SetUp_Feeds()

        If tvFarm.Nodes.Count > 0 Then

            For Each N As Node In tvFarm.Nodes
                N.Expand()
            Next

            ' Selects and expands the first barn/lot so its groups show. Locations is only added
            ' when it has children, so its first child exists here.
            For Each n As Node In Me.tvFarm.Nodes
                If n.Name = "Locations" Then
                    If n.HasChildNodes = True Then
                        n.Nodes.Item(0).Expand()
                        Me.tvFarm.SelectedNode = n.Nodes(0)
                    Else
                        Me.tvFarm.SelectedNode = Me.tvFarm.Nodes(0)
                    End If
                End If
            Next

        End If

        ' With no Locations branch, selection falls back to the first root. SetUp_Feeds always
        ' adds the Feeds root, so Nodes(0) exists.
        If IsNothing(Me.tvFarm.SelectedNode) Then
            Me.tvFarm.SelectedNode = Me.tvFarm.Nodes.Item(0)
        End If

        Me.Size = My.Settings.Farm_Tree_Screen_Size
        Me.Location = My.Settings.Farm_Tree_Screen_Location
        ' Panel2's width is captured after the saved size is applied but before the splitter is
        ' moved. Expand_Panel and Collapse_Panel grow or shrink the form by exactly this amount.
        Me.splPanel2Width = Me.splFarm.Panel2.Width
        Me.splFarm.SplitterDistance = My.Settings.FarmOverview_Screen_Splitter_Distance
        Me.Format_Output()

    End Sub

    Public Sub Expand_Panel()

        ' The Panel2Collapsed check stops repeated calls from widening the form more than once.
        ' The form widens before the panel is uncollapsed, so the panel opens into the added
        ' space.
        If Me.splFarm.Panel2Collapsed = True Then

            Me.Width = Me.Width + splPanel2Width
            Me.splFarm.Panel2Collapsed = False

        End If

    End Sub

    Public Sub Collapse_Panel()

        ' Shrinks by the same stored width Expand_Panel adds, so an expand followed by a collapse
        ' returns the form to its starting width.
        If Me.splFarm.Panel2Collapsed = False Then

            Me.splFarm.Panel2Collapsed = True
            Me.Width = Me.Width - splPanel2Width

        End If

    End Sub

    ''' <summary>
    ''' Lists only locations whose species matches an enabled module: "Cattle" needs CattleEnabled
    ''' and "SheepGoat" needs SheepGoats. If none qualify, the root is never added and the Locations
    ''' branch is absent.
    ''' </summary>
    Public Sub SetUp_Locations()

        Dim newNode As New Node
        newNode.Name = "Locations"
        newNode.Text = RM.GetString("Barns/Lots")

        If Farm.Locations.Count > 0 Then
            For ii As Integer = 0 To Farm.Locations.Count - 1
                If (Farm.Locations(ii).Species = "Cattle" And CattleEnabled) Or (Farm.Locations(ii).Species = "SheepGoat" And SheepGoats) Then Add_Location(newNode, Farm.Locations(ii))
            Next
        End If

        If newNode.HasChildNodes = True Then
            tvFarm.Nodes.Add(newNode)
        End If

    End Sub

    ''' <summary>
    ''' A location node uses the location name as both Name and Text, with an empty Tag.
    ''' Show_Farm_Object treats a node as a location because its parent is "Locations". Groups are
    ''' attached before the node joins the tree.
    ''' </summary>
    Public Sub Add_Location(ByRef parent As Node, L As Loc)

        Dim newLocationNode As New Node
        newLocationNode.Name = L.Name
        newLocationNode.Text = L.Name
        newLocationNode.Tag = ""

        If L.Cattle_Groups.Count > 0 Then

            For ii As Integer = 0 To L.Cattle_Groups.Count - 1

                Add_Group(newLocationNode, L.Name, L.Cattle_Groups.Item(ii))

            Next

        End If

        parent.Nodes.Add(newLocationNode)

    End Sub

    ''' <summary>
    ''' Adds under the existing Locations root; if that root was never created, the loop finds
    ''' nothing and the location is not shown.
    ''' </summary>
    Public Sub Add_Location(L As Loc)

        For Each n As Node In tvFarm.Nodes
            If n.Name = "Locations" Then
                Add_Location(n, L)
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' Renames the location node and rebuilds each child group's Name as "newName.GroupText" with
    ''' Tag newName, the same key scheme Add_Group uses. The panel refreshes only when the renamed
    ''' location itself, not one of its groups, is on screen.
    ''' </summary>
    Public Sub Rename_Location(orgName As String, newName As String)

        For Each n As Node In Me.tvFarm.Nodes

            If n.Name = "Locations" Then
                For Each n1 As Node In n.Nodes
                    If n1.Name = orgName Then
                        n1.Name = newName
                        n1.Text = newName
                        n1.Tag = ""

                        If n1.HasChildNodes Then
                            For Each n2 As Node In n1.Nodes
                                n2.Name = newName & "." & n2.Text
                                n2.Tag = newName
                            Next
                        End If


                    End If
                Next
            End If

        Next

        If Me.selLocation = orgName And Me.selCattle = "" Then
            Me.selLocation = newName
            Me.Farm_Object_Edited(newName)
        End If

        Exit Sub

    End Sub

    Public Sub Remove_Location(LName As String)

        For Each n As Node In tvFarm.Nodes
            If n.Name = "Locations" Then
                Remove_Location(n, LName)
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' Finds the index first and removes it after the loop, so the Nodes collection is never
    ''' changed while it is being searched. A name with no match leaves the tree unchanged.
    ''' </summary>
    Public Sub Remove_Location(ByRef LocationsNode As Node, LName As String)

        Dim nIndexLoc As Integer = -1

        If LocationsNode.Nodes.Count > 0 Then

            For ii As Integer = 0 To LocationsNode.Nodes.Count - 1

                If LocationsNode.Nodes(ii).Name = LName Then
                    nIndexLoc = ii
                    Exit For
                End If

            Next

        End If

        If nIndexLoc >= 0 Then LocationsNode.Nodes.RemoveAt(nIndexLoc)

    End Sub

    Public Sub Add_Group(C As Cattle_Group)

        Dim LName As String = C.Location

        For Each n As Node In Me.tvFarm.Nodes
            If n.Name = "Locations" Then
                Add_Group(n, LName, C)
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' Group nodes are keyed "Location.Group", so groups with the same name in different locations
    ''' stay distinct. Text holds the bare group name and Tag the location. Example: group "Heifers"
    ''' in "Barn 1" gets the Name "Barn 1.Heifers".
    ''' </summary>
    Public Sub Add_Group(ByRef parent As Node, LName As String, C As Cattle_Group)

        Dim newGroupNode As New Node
        newGroupNode.Name = LName & "." & C.Name
        newGroupNode.Text = C.Name
        newGroupNode.Tag = C.Location

        parent.Nodes.Add(newGroupNode)

    End Sub

    ''' <summary>
    ''' Matches groups by Text, the bare name, within the named location, then re-keys them with the
    ''' same "Location.Group" pattern.
    ''' </summary>
    Public Sub Rename_Group(LName As String, orgName As String, newName As String)

        For Each n As Node In Me.tvFarm.Nodes
            If n.Name = "Locations" Then
                For Each n1 As Node In n.Nodes
                    If n1.Name = LName Then

                        If n1.HasChildNodes Then
                            For Each n2 As Node In n1.Nodes
                                If n2.Text = orgName Then
                                    n2.Name = LName & "." & newName
                                    n2.Text = newName
                                    n2.Tag = LName
                                End If
                            Next
                        End If

                    End If
                Next
            End If
        Next

        If Me.selLocation = LName And Me.selCattle = orgName Then
            Me.selCattle = newName
            Me.Farm_Object_Edited(LName, newName)
        End If

        Exit Sub

    End Sub

    ''' <summary>
    ''' Unlike Rename_Group, this matches the full key LName &amp; "." &amp; CName. Exit Sub stops
    ''' after the first location with that name, whether or not a group was removed.
    ''' </summary>
    Public Sub Remove_Group(LName As String, CName As String)

        For Each n As Node In tvFarm.Nodes
            If n.Name = "Locations" Then
                For Each n1 As Node In n.Nodes
                    If n1.Name = LName Then
                        Dim nIndexCat As Integer = -1

                        If n1.Nodes.Count > 0 Then
                            For ii As Integer = 0 To n1.Nodes.Count - 1
                                If n1.Nodes(ii).Name = LName & "." & CName Then
                                    nIndexCat = ii
                                    Exit For
                                End If
                            Next
                        End If

                        If nIndexCat >= 0 Then n1.Nodes.RemoveAt(nIndexCat)

                        Exit Sub
                    End If
                Next
            End If
        Next

    End Sub

    ''' <summary>
    ''' The Feeds root is added even when there are no feeds, which gives SetUp a node it can always
    ''' select.
    ''' </summary>
    Public Sub SetUp_Feeds()

        Dim newNode As New Node
        newNode.Name = "Feeds"
        newNode.Text = RM.GetString("Feeds")

        If Farm.Feeds.Count > 0 Then
            For ii As Integer = 0 To Farm.Feeds.Count - 1
                Add_Feed(newNode, Farm.Feeds(ii))
            Next
        End If

        tvFarm.Nodes.Add(newNode)

    End Sub

    Public Sub Add_Feed(F As Fd)

        For Each n As Node In tvFarm.Nodes
            If n.Name = "Feeds" Then
                Add_Feed(n, F)
                Exit For
            End If
        Next

    End Sub

    Public Sub Add_Feed(ByRef parent As Node, F As Fd)

        ' Feeds sit under a node for their feed type, which is created the first time that type
        ' appears.
        Dim my_parent As Node = Get_FeedType_Node(parent, F.FeedType)

        Dim newNode As New Node

        Dim myUnlockableFeed As Boolean = F.Unlockable
        Dim myPasswordProtected As Boolean
        If F.PWD = "" Then
            myPasswordProtected = False
        Else
            myPasswordProtected = True
        End If
        Dim iAmTheFeedOwner As Boolean

        ' iAmTheFeedOwner is False only for an unlockable feed whose Source equals the saved
        ' UserID. It is read only when the feed has no password.
        If myUnlockableFeed = True Then
            If My.Settings.UserID = F.Source Then
                iAmTheFeedOwner = False
            Else
                iAmTheFeedOwner = True
            End If
        Else
            iAmTheFeedOwner = True
        End If

        ' Name keeps the full feed ID, which Show_Farm_Object, Rename_Feed and Remove_Feed look
        ' up; Text shows the shortened form from GetSimplestFeedID.
        newNode.Name = F.ID
        newNode.Text = GetSimplestFeedID(F.ID)

        ' Icon choice: a feed with a password gets Link, or Linkbreak when Feed_Password_Present
        ' accepts its password. Without a password, an unlockable feed whose Source equals the
        ' UserID gets no icon, any other unlockable feed gets NoAccess, and a feed that is not
        ' unlockable gets Padlock.
        If myPasswordProtected = True Then
            If Not Feed_Password_Present(F.PWD) Then
                newNode.Image = New Bitmap(My.Resources.Link, New Size(24, 24))
                newNode.ImageAlignment = eCellPartAlignment.NearCenter
            Else
                newNode.Image = New Bitmap(My.Resources.Linkbreak, New Size(24, 24))
                newNode.ImageAlignment = eCellPartAlignment.NearCenter
            End If
        Else
            If iAmTheFeedOwner = False Then
                newNode.Image = Nothing
            ElseIf (myUnlockableFeed = True) Then
                newNode.Image = New Bitmap(My.Resources.NoAccess, New Size(24, 24))
                newNode.ImageAlignment = eCellPartAlignment.NearCenter
            Else
                newNode.Image = New Bitmap(My.Resources.Padlock, New Size(24, 24))
                newNode.ImageAlignment = eCellPartAlignment.NearCenter
            End If
        End If

        my_parent.Nodes.Add(newNode)

    End Sub

    Public Function Get_FeedType_Node(parent As Node, FeedType As String) As Node

        ' "Composite" feeds share the "Mix" type node. Remove_Feed applies the same mapping, so
        ' the two must change together.
        If FeedType = "Composite" Then FeedType = "Mix"

        For Each N As Node In parent.Nodes
            If N.Name = FeedType Then Return N
        Next

        Dim newFeedTypeNode As New Node
        newFeedTypeNode.Name = FeedType
        newFeedTypeNode.Text = RM.GetString(FeedType)
        parent.Nodes.Add(newFeedTypeNode)

        ' The node just added is last in parent.Nodes, so it is returned by that index.
        Return parent.Nodes.Item(parent.Nodes.Count - 1)

    End Function

    ''' <summary>
    ''' Searches every feed-type node for the ID and stops at the first match. The node stays in its
    ''' type group and its icon is cleared. If the renamed feed is on screen, the selection and
    ''' panel are updated to the new ID.
    ''' </summary>
    Public Sub Rename_Feed(curFeedID As String, newFeedID As String)

        For Each n As Node In Me.tvFarm.Nodes
            If n.Name = "Feeds" Then
                If n.HasChildNodes Then

                    For Each N2 As Node In n.Nodes
                        For Each n1 As Node In N2.Nodes
                            If n1.Name = curFeedID Then
                                n1.Name = newFeedID
                                n1.Text = GetSimplestFeedID(newFeedID)
                                n1.Image = Nothing

                                If Me.selFeedID = curFeedID Then
                                    Me.selFeedID = newFeedID
                                    Me.Farm_Object_Edited(FeedID:=newFeedID)
                                End If

                                Exit Sub

                            End If
                        Next
                    Next

                End If

            End If

        Next

    End Sub

    ''' <summary>
    ''' Looks only in the type node for the feed's type. That type node stays in the tree even after
    ''' its last feed is removed.
    ''' </summary>
    Public Sub Remove_Feed(F As Fd)

        For Each n As Node In tvFarm.Nodes
            If n.Name = "Feeds" Then
                For Each n1 As Node In n.Nodes
                    If n1.Name = If(F.FeedType = "Composite", "Mix", F.FeedType) Then
                        Dim nIndex As Integer = -1

                        If n1.Nodes.Count > 0 Then
                            For ii As Integer = 0 To n1.Nodes.Count - 1
                                If n1.Nodes(ii).Name = F.ID Then
                                    nIndex = ii
                                    Exit For
                                End If
                            Next
                        End If

                        If nIndex >= 0 Then n1.Nodes.RemoveAt(nIndex)

                        Exit Sub
                    End If
                Next
            End If
        Next

    End Sub

    ''' <summary>
    ''' Selecting a node also expands it. Parent and grandparent names are read first, as "" when
    ''' absent, because Show_Farm_Object tells node kinds apart by them.
    ''' </summary>
    Private Sub tvFarm_AfterNodeSelect(sender As Object, e As AdvTreeNodeEventArgs) Handles tvFarm.AfterNodeSelect

        e.Node.Expand()

        Dim parent As String
        Dim grandparent As String

        If Not IsNothing(e.Node.Parent) Then
            parent = e.Node.Parent.Name
            If Not IsNothing(e.Node.Parent.Parent) Then
                grandparent = e.Node.Parent.Parent.Name
            Else
                grandparent = ""
            End If
        Else
            parent = ""
            grandparent = ""
        End If

        Dim name As String = e.Node.Name
        Dim text As String = e.Node.Text
        Dim tag As String = e.Node.Tag

        Me.Show_Farm_Object(parent, grandparent, name, text, tag)

        Exit Sub

    End Sub

    ''' <summary>
    ''' Builds the same arguments as tvFarm_AfterNodeSelect, so clicking a node and selecting it
    ''' show the same object.
    ''' </summary>
    Private Sub tvFarm_NodeClick(sender As Object, e As DevComponents.AdvTree.TreeNodeMouseEventArgs) Handles tvFarm.NodeClick

        Dim parent As String
        Dim grandparent As String

        If Not IsNothing(e.Node.Parent) Then
            parent = e.Node.Parent.Name
            If Not IsNothing(e.Node.Parent.Parent) Then
                grandparent = e.Node.Parent.Parent.Name
            Else
                grandparent = ""
            End If
        Else
            parent = ""
            grandparent = ""
        End If

        Dim name As String = e.Node.Name
        Dim text As String = e.Node.Text
        Dim tag As String = e.Node.Tag

        Me.Show_Farm_Object(parent, grandparent, name, text, tag)

        Exit Sub

    End Sub

    ''' <summary>
    ''' Decides the node kind from its position. If the parent is "Locations", the node is a
    ''' location found by name. If the grandparent is "Locations", it is a group. If the grandparent
    ''' is "Feeds", it is a feed leaf, loaded as a singleton or a composite according to
    ''' IsComposite. Any other node, such as a root or feed-type node, collapses the panel and
    ''' clears the selection.
    ''' </summary>
    Public Sub Show_Farm_Object(parent As String, grandparent As String, name As String, text As String, tag As String)

        If parent = "Locations" Then

            Dim L As Loc = Farm.Locations(name)

            SetUp_Location_Values(L)

            Me.curValues = "Location"

            selLocation = L.Name
            selCattle = ""
            selFeedID = ""

            Exit Sub

        ElseIf grandparent = "Locations" Then

            ' The group is looked up by its Text, not by its "Location.Group" Name.
            Dim CG As Cattle_Group = Farm.Locations(parent).Cattle(text)

            curValues = "Cattle"
            SetUp_Cattle_Values(CG)

            selLocation = CG.Location
            selCattle = CG.Name
            selFeedID = ""

            Exit Sub

        ElseIf grandparent = "Feeds" Then

            Me.FeedID = name

            If Not Farm(name).IsComposite Then

                ' Only one of Fd and Comp is set at a time, depending on whether the feed is
                ' composite; the other is set to Nothing.
                Me.Fd = FarmDB_Get_Singleton_Feed(Farm(name), Nothing)
                Me.Comp = Nothing

                curValues = "Feed"
                SetUp_Feed_Values()

                selLocation = ""
                selCattle = ""
                selFeedID = Me.Fd.ID

                Exit Sub

            Else

                Me.Fd = Nothing
                Me.Comp = FarmDB_Get_Composite(Farm(name), Nothing)

                curValues = "Composite"
                SetUp_Composite_Values()

                selLocation = ""
                selCattle = ""
                selFeedID = Me.Comp.ID

                Exit Sub

            End If

        End If

        ' Reached only for root nodes and feed-type nodes.
        Me.Collapse_Panel()

        selLocation = ""
        selCattle = ""
        selFeedID = ""

    End Sub

    ''' <summary>
    ''' Refreshes the panel after a data edit, but only when the edit matches what is shown. A
    ''' Location of "LOCATIONSALL" refreshes whichever location is shown. A Location alone, or with
    ''' Cattle, names one location or group, and a FeedID alone names one feed. Example:
    ''' Farm_Object_Edited("Barn 1", "Heifers") redraws only when selLocation is "Barn 1" and
    ''' selCattle is "Heifers"; otherwise nothing happens.
    ''' </summary>
    Public Sub Farm_Object_Edited(Optional Location As String = "", _
                        Optional Cattle As String = "", _
                        Optional FeedID As String = "")

        If Location = "LOCATIONSALL" Then

            ' Not binds more loosely than =, so this reads as: a location is selected and no group
            ' is.
            If Not selLocation = "" And selCattle = "" Then

                Dim L As Loc = Farm.Locations(selLocation)

                SetUp_Location_Values(L)

                Exit Sub

            End If

        ElseIf Not Location = "" Then

            If Cattle = "" Then

                If Location = selLocation Then

                    Dim L As Loc = Farm.Locations(Location)

                    SetUp_Location_Values(L)

                    Exit Sub

                End If

            Else

                If Location = selLocation And Cattle = selCattle Then

                    Dim CG As Cattle_Group = Farm.Locations(Location).Cattle(Cattle)

                    SetUp_Cattle_Values(CG)

                    Exit Sub

                End If

            End If

        ElseIf Not FeedID = "" Then

            If FeedID = selFeedID Then

                ' Composite status is read again from Farm and only the matching Fd or Comp field
                ' is reloaded; the other is left as it was.
                If Not Farm(FeedID).IsComposite Then

                    Me.Fd = FarmDB_Get_Singleton_Feed(Farm(FeedID), Nothing)
                    SetUp_Feed_Values()

                Else

                    Me.Comp = FarmDB_Get_Composite(Farm(FeedID), Nothing)
                    SetUp_Composite_Values()

                End If

            End If

        End If

        Exit Sub

    End Sub

End Class

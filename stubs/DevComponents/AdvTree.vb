' Stands in for DevComponents DotNetBar: the AdvTree tree control (DevComponents.AdvTree), shown through
' a Windows Forms TreeView. Each Node keeps its name, text, tag, image, child nodes and expansion.

Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

Namespace DevComponents.AdvTree

    Public Enum eCellPartAlignment
        ''' <summary>
        ''' Only NearCenter is defined in this stub, while the library's eCellPartAlignment offers
        ''' further near, center and far placements.
        ''' </summary>
        NearCenter = 1
    End Enum

    Public Class AdvTreeNodeEventArgs
        Inherits EventArgs

        Public Sub New(node As Node)
            Me.Node = node
        End Sub

        Public ReadOnly Property Node As Node
    End Class

    Public Class TreeNodeMouseEventArgs
        Inherits MouseEventArgs

        Public Sub New(node As Node, button As MouseButtons, clicks As Integer, x As Integer, y As Integer)
            MyBase.New(button, clicks, x, y, 0)
            Me.Node = node
        End Sub

        Public ReadOnly Property Node As Node
    End Class

    ''' <summary>
    ''' A tree of nodes. Selecting a node (by the user or through SelectedNode) raises AfterNodeSelect;
    ''' a click on a node raises NodeClick.
    ''' </summary>
    Public Class AdvTree
        Inherits Control
        Implements ISupportInitialize

        Private ReadOnly _tree As New TreeView()
        Private ReadOnly _images As New ImageList()
        Private ReadOnly _nodes As NodeCollection

        Public Event AfterNodeSelect As EventHandler(Of AdvTreeNodeEventArgs)
        Public Event NodeClick As EventHandler(Of TreeNodeMouseEventArgs)

        Public Sub New()
            _nodes = New NodeCollection(_tree.Nodes, Nothing)
            _images.ColorDepth = ColorDepth.Depth32Bit
            _images.ImageSize = New Size(24, 24)
            _images.Images.Add("", New Bitmap(24, 24))
            _tree.ImageList = _images
            _tree.HideSelection = False
            _tree.Dock = DockStyle.Fill
            AddHandler _tree.AfterSelect, Sub(s, e) RaiseEvent AfterNodeSelect(Me, New AdvTreeNodeEventArgs(Node.FromTreeNode(e.Node)))
            AddHandler _tree.NodeMouseClick, Sub(s, e) RaiseEvent NodeClick(Me, New TreeNodeMouseEventArgs(Node.FromTreeNode(e.Node), e.Button, e.Clicks, e.X, e.Y))
            Controls.Add(_tree)
        End Sub

        Public ReadOnly Property Nodes As NodeCollection
            Get
                Return _nodes
            End Get
        End Property

        Public Property SelectedNode As Node
            Get
                Return Node.FromTreeNode(_tree.SelectedNode)
            End Get
            Set(value As Node)
                _tree.SelectedNode = If(value Is Nothing, Nothing, value.TreeNode)
            End Set
        End Property

        ''' <summary>Gives a node's image a place in the tree's image list (the blank first image when it has none).</summary>
        Friend Sub ShowImage(n As Node)
            Dim key As String = ""
            If n.Image IsNot Nothing Then
                key = "n" & n.GetHashCode().ToString()
                If _images.Images.ContainsKey(key) Then _images.Images.RemoveByKey(key)
                _images.Images.Add(key, n.Image)
            End If
            n.TreeNode.ImageKey = key
            n.TreeNode.SelectedImageKey = key
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

    End Class

    ''' <summary>A node of an AdvTree.</summary>
    Public Class Node

        Friend ReadOnly TreeNode As New TreeNode()
        Private ReadOnly _nodes As NodeCollection
        Private _image As Image
        Private _parent As Node

        Public Sub New()
            TreeNode.Tag = Me
            _nodes = New NodeCollection(TreeNode.Nodes, Me)
        End Sub

        Friend Shared Function FromTreeNode(tn As TreeNode) As Node
            If tn Is Nothing Then Return Nothing
            Return TryCast(tn.Tag, Node)
        End Function

        Public Property Tag As Object
        ''' <summary>
        ''' This value is stored but never read here, so the image always sits where the TreeView
        ''' puts it. The library's AdvTree places a node's image by this alignment.
        ''' </summary>
        Public Property ImageAlignment As eCellPartAlignment

        ''' <summary>The node that holds this one, or Nothing for a root node.</summary>
        Public Property Parent As Node
            Get
                Return _parent
            End Get
            Friend Set(value As Node)
                _parent = value
            End Set
        End Property

        Public Property Name As String
            Get
                Return TreeNode.Name
            End Get
            Set(value As String)
                TreeNode.Name = value
            End Set
        End Property

        Public Property Text As String
            Get
                Return TreeNode.Text
            End Get
            Set(value As String)
                TreeNode.Text = value
            End Set
        End Property

        Public Property Image As Image
            Get
                Return _image
            End Get
            Set(value As Image)
                _image = value
                ShowImages()
            End Set
        End Property

        Public ReadOnly Property Nodes As NodeCollection
            Get
                Return _nodes
            End Get
        End Property

        Public ReadOnly Property HasChildNodes As Boolean
            Get
                Return _nodes.Count > 0
            End Get
        End Property

        Public Sub Expand()
            TreeNode.Expand()
        End Sub

        ''' <summary>Once the node is in a tree, shows its image and those of its children.</summary>
        Friend Sub ShowImages()
            Dim tree = If(TreeNode.TreeView Is Nothing, Nothing, TryCast(TreeNode.TreeView.Parent, AdvTree))
            If tree Is Nothing Then Return
            tree.ShowImage(Me)
            For Each n As Node In _nodes
                n.ShowImages()
            Next
        End Sub

    End Class

    ''' <summary>The child nodes of a tree or node, kept in step with the TreeView's nodes.</summary>
    Public Class NodeCollection
        Inherits Collection(Of Node)

        Private ReadOnly _treeNodes As TreeNodeCollection
        Private ReadOnly _owner As Node

        Friend Sub New(treeNodes As TreeNodeCollection, owner As Node)
            _treeNodes = treeNodes
            _owner = owner
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As Node)
            MyBase.InsertItem(index, item)
            item.Parent = _owner
            _treeNodes.Insert(index, item.TreeNode)
            item.ShowImages()
        End Sub

        Protected Overrides Sub SetItem(index As Integer, item As Node)
            RemoveItem(index)
            InsertItem(index, item)
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            Dim n As Node = Me(index)
            MyBase.RemoveItem(index)
            n.Parent = Nothing
            n.TreeNode.Remove()
        End Sub

        Protected Overrides Sub ClearItems()
            For Each n As Node In Me
                n.Parent = Nothing
            Next
            MyBase.ClearItems()
            _treeNodes.Clear()
        End Sub

    End Class

End Namespace

' Stands in for DevComponents DotNetBar: the tab control whose tabs (items on a ToolStrip along the
' left or top edge) switch between panels.

Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

Namespace DevComponents.DotNetBar

    Public Class SuperTabControl
        Inherits Control
        Implements ISupportInitialize, IItemHost

        Private ReadOnly _tabs As SubItemsCollection
        Private ReadOnly _strip As New ToolStrip()
        Private _selectedIndex As Integer = -1
        Private _tabAlignment As eTabStripAlignment
        Private _tabFont As Font
        Private _selectedTabFont As Font
        Private _initializing As Boolean

        Public Sub New()
            _tabs = New SubItemsCollection(Me, Nothing)
            _strip.GripStyle = ToolStripGripStyle.Hidden
            _strip.CanOverflow = False
            Controls.Add(_strip)
            ApplyAlignment()
        End Sub

        ''' <summary>The control box (menu and close boxes) of the tab strip.</summary>
        Public ReadOnly Property ControlBox As New SuperTabControlBox
        ''' <summary>
        ''' ReorderTabsEnabled, TabStyle and TabVerticalSpacing are only stored in this stub and
        ''' nothing reads them. So tabs can't be dragged into a new order and always keep the plain
        ''' ToolStrip look. DotNetBar uses them to allow reordering and to draw the chosen tab
        ''' style.
        ''' </summary>
        Public Property ReorderTabsEnabled As Boolean = True
        Public Property TabStyle As eSuperTabStyle
        Public Property TabVerticalSpacing As Integer

        Public ReadOnly Property Tabs As SubItemsCollection
            Get
                Return _tabs
            End Get
        End Property

        Public Property TabAlignment As eTabStripAlignment
            Get
                Return _tabAlignment
            End Get
            Set(value As eTabStripAlignment)
                _tabAlignment = value
                ApplyAlignment()
            End Set
        End Property

        Public Property TabFont As Font
            Get
                Return If(_tabFont, Font)
            End Get
            Set(value As Font)
                _tabFont = value
                ShowSelected()
            End Set
        End Property

        Public Property SelectedTabFont As Font
            Get
                Return If(_selectedTabFont, TabFont)
            End Get
            Set(value As Font)
                _selectedTabFont = value
                ShowSelected()
            End Set
        End Property

        Public Property SelectedTabIndex As Integer
            Get
                Return _selectedIndex
            End Get
            Set(value As Integer)
                _selectedIndex = value
                ShowSelected()
            End Set
        End Property

        Private Sub ApplyAlignment()
            ' Every alignment except Left puts the strip along the top in this stub. DotNetBar
            ' also places the tabs along the bottom or right edge.
            If _tabAlignment = eTabStripAlignment.Left Then
                _strip.Dock = DockStyle.Left
                _strip.LayoutStyle = ToolStripLayoutStyle.VerticalStackWithOverflow
                _strip.AutoSize = False
                _strip.Width = 180
            Else
                _strip.Dock = DockStyle.Top
                _strip.LayoutStyle = ToolStripLayoutStyle.HorizontalStackWithOverflow
                _strip.AutoSize = True
            End If
        End Sub

        Friend Sub Selected(tab As SuperTabItem)
            SelectedTabIndex = _tabs.IndexOf(tab)
        End Sub

        ''' <summary>Shows the selected tab's panel, hides the others, and marks the selected tab.</summary>
        Private Sub ShowSelected()
            If _initializing Then Return
            If _selectedIndex < 0 AndAlso _tabs.Count > 0 Then _selectedIndex = 0
            For i As Integer = 0 To _tabs.Count - 1
                Dim t = TryCast(_tabs(i), SuperTabItem)
                If t Is Nothing Then Continue For
                Dim isSel As Boolean = (i = _selectedIndex)
                If t.AttachedControl IsNot Nothing Then
                    t.AttachedControl.Visible = isSel
                    If isSel Then t.AttachedControl.BringToFront()
                End If
                Dim b = TryCast(t.View, ToolStripButton)
                If b IsNot Nothing Then
                    b.Checked = isSel
                    b.Font = If(isSel, SelectedTabFont, TabFont)
                End If
            Next
        End Sub

        Protected Overrides Sub OnControlAdded(e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            If e.Control Is _strip Then Return
            ' The strip is docked first, so the filled panels take the space beside it.
            _strip.SendToBack()
            ShowSelected()
        End Sub

        Friend Sub ItemsChanged() Implements IItemHost.ItemsChanged
            _strip.SuspendLayout()
            BaseItem.Fill(_strip.Items, _tabs, False)
            For Each it As ToolStripItem In _strip.Items
                it.TextAlign = ContentAlignment.MiddleLeft
                If _tabAlignment = eTabStripAlignment.Left Then
                    it.AutoSize = False
                    it.Size = New Size(_strip.Width - 4, 30)
                End If
            Next
            _strip.ResumeLayout()
            ShowSelected()
        End Sub

        Friend Sub ItemAppended(item As BaseItem) Implements IItemHost.ItemAppended
            ItemsChanged()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            _initializing = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            _initializing = False
            ItemsChanged()
        End Sub

    End Class

    ''' <summary>A tab of a SuperTabControl; clicking it shows its attached panel.</summary>
    Public Class SuperTabItem
        Inherits BaseItem

        Public Property AttachedControl As Control
        Public Property GlobalItem As Boolean
        Public Property TextAlignment As Nullable(Of eItemAlignment)

        Protected Overrides Sub OnClick(e As EventArgs)
            Dim owner = TryCast(ParentCollection?.Host, SuperTabControl)
            If owner IsNot Nothing Then owner.Selected(Me)
            MyBase.OnClick(e)
        End Sub
    End Class

    ''' <summary>The panel shown while its tab is selected.</summary>
    Public Class SuperTabControlPanel
        Inherits Panel

        Public Property TabItem As SuperTabItem
        ''' <summary>
        ''' CanvasColor is only stored here and never changes the panel's colours, unlike DotNetBar,
        ''' which paints the panel with it.
        ''' </summary>
        Public Property CanvasColor As Color
    End Class

    ''' <summary>The control box of a tab strip, with its menu box and close box.</summary>
    Public Class SuperTabControlBox
        Inherits BaseItem

        ''' <summary>
        ''' The menu and close boxes are never drawn or added to the strip in this stub. DotNetBar
        ''' shows them on the tab strip.
        ''' </summary>
        Public ReadOnly Property MenuBox As New BaseItem
        Public ReadOnly Property CloseBox As New BaseItem
    End Class

End Namespace

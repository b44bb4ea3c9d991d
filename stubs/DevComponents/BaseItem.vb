' Stands in for DevComponents DotNetBar: the base of every bar, menu and tab item, and the collection
' that holds sub-items. An item is shown through a Windows Forms ToolStrip item (its view) that the
' hosting bar, menu or tab strip places; the view's clicks raise the item's Click.

Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

Namespace DevComponents.DotNetBar

    ''' <summary>Whatever shows the items of a SubItemsCollection: a bar, a button's drop-down, a tab strip.</summary>
    Friend Interface IItemHost
        ''' <summary>The collection changed as a whole: show it again.</summary>
        Sub ItemsChanged()
        ''' <summary>An item was added at the end.</summary>
        Sub ItemAppended(item As BaseItem)
    End Interface

    <ToolboxItem(False), DesignTimeVisible(False)>
    Public Class BaseItem
        Inherits Component
        Implements IItemHost

        Private _text As String = ""
        Private _visible As Boolean = True
        Private _enabled As Boolean = True
        Private _beginGroup As Boolean
        Private _tooltip As String = ""
        Private _separator As ToolStripSeparator
        Private ReadOnly _subItems As SubItemsCollection

        ''' <summary>The ToolStrip item that shows this item, once a host has placed it.</summary>
        Friend View As ToolStripItem
        ''' <summary>The collection this item belongs to, and the item that owns that collection.</summary>
        Friend ParentCollection As SubItemsCollection
        Friend ParentItem As BaseItem

        Public Event Click As EventHandler

        Public Sub New()
            _subItems = New SubItemsCollection(Me, Me)
        End Sub

        Public Property Name As String = ""
        Public Property Tag As Object
        Public Property Stretch As Boolean

        Public Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = If(value, "")
                RefreshView()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                RefreshView()
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return _enabled
            End Get
            Set(value As Boolean)
                _enabled = value
                RefreshView()
            End Set
        End Property

        ''' <summary>A separator is shown before the item.</summary>
        Public Property BeginGroup As Boolean
            Get
                Return _beginGroup
            End Get
            Set(value As Boolean)
                If _beginGroup = value Then Return
                _beginGroup = value
                If ParentCollection IsNot Nothing Then ParentCollection.Host.ItemsChanged()
            End Set
        End Property

        Public Property Tooltip As String
            Get
                Return _tooltip
            End Get
            Set(value As String)
                _tooltip = If(value, "")
                RefreshView()
            End Set
        End Property

        Public ReadOnly Property SubItems As SubItemsCollection
            Get
                Return _subItems
            End Get
        End Property

        ''' <summary>Shown only while it and every item container around it are visible.</summary>
        Friend ReadOnly Property EffectiveVisible As Boolean
            Get
                If Not _visible Then Return False
                If TypeOf ParentItem Is ItemContainer Then Return ParentItem.EffectiveVisible
                Return True
            End Get
        End Property

        Protected Overridable Sub OnClick(e As EventArgs)
            RaiseEvent Click(Me, e)
        End Sub

        ''' <summary>Called by the view when the user clicks it.</summary>
        Friend Sub PerformClick()
            OnClick(EventArgs.Empty)
        End Sub

        ''' <summary>The view for a host that is a menu (inMenu) or a toolbar; made or remade as needed.</summary>
        Friend Overridable Function GetView(inMenu As Boolean) As ToolStripItem
            If View Is Nothing Then
                View = New ToolStripButton()
                AddHandler View.Click, Sub(s, e) PerformClick()
            End If
            Return View
        End Function

        ''' <summary>Puts this item's separator and view into a host's ToolStrip items.</summary>
        Friend Overridable Sub AddViews(target As ToolStripItemCollection, inMenu As Boolean)
            If _beginGroup AndAlso target.Count > 0 Then
                If _separator Is Nothing Then _separator = New ToolStripSeparator()
                MoveInto(_separator, target)
            End If
            MoveInto(GetView(inMenu), target)
            RefreshView()
        End Sub

        Friend Shared Sub MoveInto(v As ToolStripItem, target As ToolStripItemCollection)
            If v.Owner IsNot Nothing AndAlso v.Owner.Items IsNot target Then v.Owner.Items.Remove(v)
            target.Add(v)
        End Sub

        ''' <summary>Shows the items of a collection in a host's ToolStrip items.</summary>
        Friend Shared Sub Fill(target As ToolStripItemCollection, items As IEnumerable(Of BaseItem), inMenu As Boolean)
            target.Clear()
            For Each it As BaseItem In items
                it.AddViews(target, inMenu)
            Next
        End Sub

        ''' <summary>Copies the item's state onto its view.</summary>
        Friend Overridable Sub RefreshView()
            If _separator IsNot Nothing Then _separator.Available = EffectiveVisible
            If View Is Nothing Then Return
            View.Text = _text
            View.Available = EffectiveVisible
            View.Enabled = _enabled
            View.ToolTipText = _tooltip
        End Sub

        ''' <summary>The sub-items as a whole changed: a drop-down view shows them again.</summary>
        Friend Overridable Sub ItemsChanged() Implements IItemHost.ItemsChanged
            Dim dd = TryCast(View, ToolStripDropDownItem)
            If dd IsNot Nothing Then Fill(dd.DropDownItems, _subItems, True)
        End Sub

        Friend Overridable Sub ItemAppended(item As BaseItem) Implements IItemHost.ItemAppended
            Dim dd = TryCast(View, ToolStripDropDownItem)
            If dd IsNot Nothing Then item.AddViews(dd.DropDownItems, True)
        End Sub

    End Class

    ''' <summary>The items of a bar, a button's drop-down, a container or a tab control.</summary>
    Public Class SubItemsCollection
        Inherits Collection(Of BaseItem)

        Friend ReadOnly Host As IItemHost
        Private ReadOnly _ownerItem As BaseItem
        Private _adding As Boolean

        Friend Sub New(host As IItemHost, ownerItem As BaseItem)
            Me.Host = host
            _ownerItem = ownerItem
        End Sub

        Public Sub AddRange(items As BaseItem())
            _adding = True
            Try
                For Each it As BaseItem In items
                    Add(it)
                Next
            Finally
                _adding = False
            End Try
            Host.ItemsChanged()
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As BaseItem)
            MyBase.InsertItem(index, item)
            item.ParentCollection = Me
            item.ParentItem = _ownerItem
            If _adding Then Return
            If index = Count - 1 Then Host.ItemAppended(item) Else Host.ItemsChanged()
        End Sub

        Protected Overrides Sub SetItem(index As Integer, item As BaseItem)
            MyBase.SetItem(index, item)
            item.ParentCollection = Me
            item.ParentItem = _ownerItem
            Host.ItemsChanged()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            Dim it As BaseItem = Me(index)
            MyBase.RemoveItem(index)
            it.ParentCollection = Nothing
            it.ParentItem = Nothing
            Host.ItemsChanged()
        End Sub

        Protected Overrides Sub ClearItems()
            For Each it As BaseItem In Me
                it.ParentCollection = Nothing
                it.ParentItem = Nothing
            Next
            MyBase.ClearItems()
            Host.ItemsChanged()
        End Sub

    End Class

    ''' <summary>A colour given either directly or as a part of the colour scheme.</summary>
    Public Class ItemColor
        Public Property Color As Color = Color.Empty
        Public Property ColorSchemePart As eColorSchemePart

        ''' <summary>The colour to draw with: the direct colour, else the scheme part's system colour.</summary>
        Friend Function Resolve() As Color
            If Not Color.IsEmpty Then Return Color
            Select Case ColorSchemePart
                Case eColorSchemePart.PanelBackground, eColorSchemePart.PanelBackground2
                    Return SystemColors.Control
                Case eColorSchemePart.PanelBorder, eColorSchemePart.BarDockedBorder
                    Return SystemColors.ControlDark
                Case eColorSchemePart.PanelText, eColorSchemePart.ItemText
                    Return SystemColors.ControlText
            End Select
            Return Color.Empty
        End Function
    End Class

    ''' <summary>The look of a panel, title, label background or item container.</summary>
    Public Class ElementStyle
        Public Property CornerType As eCornerType
        Public Property Alignment As StringAlignment
        Public Property Border As eBorderType
        Public Property GradientAngle As Integer
        Public ReadOnly Property BackColor1 As New ItemColor
        Public ReadOnly Property BackColor2 As New ItemColor
        Public ReadOnly Property BorderColor As New ItemColor
        Public ReadOnly Property ForeColor As New ItemColor

        ''' <summary>Fills the background (a gradient when both colours are set) and draws the border.</summary>
        Friend Function Paint(g As Graphics, r As Rectangle) As Boolean
            If r.Width <= 0 OrElse r.Height <= 0 Then Return False
            Dim c1 As Color = BackColor1.Resolve()
            Dim c2 As Color = BackColor2.Resolve()
            Dim painted As Boolean = False
            If Not c1.IsEmpty Then
                If c2.IsEmpty Then c2 = c1
                Using b As New Drawing2D.LinearGradientBrush(r, c1, c2, GradientAngle)
                    g.FillRectangle(b, r)
                End Using
                painted = True
            End If
            Select Case Border
                Case eBorderType.SingleLine
                    Dim bc As Color = BorderColor.Resolve()
                    If bc.IsEmpty Then bc = SystemColors.ControlDark
                    Using p As New Pen(bc)
                        g.DrawRectangle(p, r.X, r.Y, r.Width - 1, r.Height - 1)
                    End Using
                Case eBorderType.RaisedInner
                    ControlPaint.DrawBorder3D(g, r, Border3DStyle.RaisedInner)
            End Select
            Return painted
        End Function
    End Class

    ''' <summary>The space around an item, set side by side.</summary>
    Public Class ItemMargin
        Public Property Left As Integer
        Public Property Right As Integer
        Public Property Bottom As Integer
    End Class

End Namespace

' Stands in for DevComponents DotNetBar: bars (menu bar, toolbar, status bar), the dock sites that
' hold them and the manager component of a form. A bar shows its items on a Windows Forms ToolStrip
' (a MenuStrip when it is a menu bar).

Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

Namespace DevComponents.DotNetBar

    Public Class Bar
        Inherits Control
        Implements ISupportInitialize, IItemHost

        Private ReadOnly _items As SubItemsCollection
        Private _strip As ToolStrip
        Private _menuBar As Boolean
        Private _imageSize As eBarImageSize
        Private _initializing As Boolean
        Private ReadOnly _shortcuts As ShortcutFilter

        Public Sub New()
            _items = New SubItemsCollection(Me, Nothing)
            _shortcuts = New ShortcutFilter(Me)
            SetStyle(ControlStyles.Selectable, False)
            MakeStrip()
        End Sub

        ''' <summary>
        ''' This property and the docking, layout and style properties after it are only stored in
        ''' this stub and change nothing. In DotNetBar they decide how the bar docks, undocks and is
        ''' drawn.
        ''' </summary>
        Public Property AntiAlias As Boolean
        Public Property CanAutoHide As Boolean = True
        Public Property CanCustomize As Boolean = True
        Public Property CanDockBottom As Boolean = True
        Public Property CanDockLeft As Boolean = True
        Public Property CanDockRight As Boolean = True
        Public Property CanReorderTabs As Boolean = True
        Public Property CanUndock As Boolean = True
        Public Property DockLine As Integer
        Public Property DockSide As eDockSide
        Public Property DockedBorderStyle As eBorderType
        Public Property DoubleClickBehavior As eDoubleClickBarBehavior
        Public Property GrabHandleStyle As eGrabHandleStyle
        Public Property IsMaximized As Boolean
        Public Property ItemSpacing As Integer
        Public Property PaddingTop As Integer
        Public Property Stretch As Boolean
        Public Property Style As eDotNetBarStyle

        Public ReadOnly Property Items As SubItemsCollection
            Get
                Return _items
            End Get
        End Property

        ''' <summary>The bar is the form's menu: its buttons open as menus.</summary>
        Public Property MenuBar As Boolean
            Get
                Return _menuBar
            End Get
            Set(value As Boolean)
                If _menuBar = value Then Return
                _menuBar = value
                MakeStrip()
            End Set
        End Property

        Public Property ImageSize As eBarImageSize
            Get
                Return _imageSize
            End Get
            Set(value As eBarImageSize)
                _imageSize = value
                ApplyImageSize()
            End Set
        End Property

        Private Sub ApplyImageSize()
            _strip.ImageScalingSize = If(_imageSize = eBarImageSize.Medium, New Size(24, 24), New Size(16, 16))
        End Sub

        Private Sub MakeStrip()
            If _strip IsNot Nothing Then
                _strip.Items.Clear()
                Controls.Remove(_strip)
                _strip.Dispose()
            End If
            _strip = If(_menuBar, New MenuStrip(), New ToolStrip())
            _strip.Dock = DockStyle.Fill
            _strip.GripStyle = ToolStripGripStyle.Hidden
            _strip.Stretch = True
            Controls.Add(_strip)
            ApplyImageSize()
            ItemsChanged()
        End Sub

        ''' <summary>Lays the items out again.</summary>
        Public Sub RecalcLayout()
            ItemsChanged()
            _strip.PerformLayout()
        End Sub

        Friend Sub ItemsChanged() Implements IItemHost.ItemsChanged
            If _initializing Then Return
            _strip.SuspendLayout()
            BaseItem.Fill(_strip.Items, _items, _menuBar)
            _strip.ResumeLayout()
        End Sub

        Friend Sub ItemAppended(item As BaseItem) Implements IItemHost.ItemAppended
            If _initializing Then Return
            item.AddViews(_strip.Items, _menuBar)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            _initializing = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            _initializing = False
            ItemsChanged()
        End Sub

        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            MyBase.OnHandleCreated(e)
            Application.AddMessageFilter(_shortcuts)
        End Sub

        Protected Overrides Sub OnHandleDestroyed(e As EventArgs)
            Application.RemoveMessageFilter(_shortcuts)
            MyBase.OnHandleDestroyed(e)
        End Sub

        ''' <summary>The enabled, shown item (at any depth) that has this key combination among its shortcuts.</summary>
        Private Shared Function FindShortcut(items As SubItemsCollection, keyData As Keys) As BaseItem
            For Each it As BaseItem In items
                If Not it.Enabled OrElse Not it.EffectiveVisible Then Continue For
                Dim b = TryCast(it, ButtonItem)
                If b IsNot Nothing AndAlso b.Shortcuts.Contains(CType(keyData, eShortcut)) Then Return b
                Dim inner As BaseItem = FindShortcut(it.SubItems, keyData)
                If inner IsNot Nothing Then Return inner
            Next
            Return Nothing
        End Function

        ''' <summary>Clicks the item whose shortcut is pressed in the bar's form or in one of its MDI children.</summary>
        Private Class ShortcutFilter
            Implements IMessageFilter

            Private Const WM_KEYDOWN As Integer = &H100
            Private Const WM_SYSKEYDOWN As Integer = &H104
            Private ReadOnly _bar As Bar

            Public Sub New(bar As Bar)
                _bar = bar
            End Sub

            Public Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
                If m.Msg <> WM_KEYDOWN AndAlso m.Msg <> WM_SYSKEYDOWN Then Return False
                If Not _bar.Visible Then Return False
                Dim target As Control = Control.FromChildHandle(m.HWnd)
                Dim own As Form = _bar.FindForm()
                If target Is Nothing OrElse own Is Nothing Then Return False
                Dim f As Form = target.FindForm()
                If f IsNot own AndAlso (f Is Nothing OrElse f.MdiParent IsNot own) Then Return False
                Dim keyData As Keys = CType(m.WParam.ToInt32() And Keys.KeyCode, Keys) Or Control.ModifierKeys
                Dim item As BaseItem = FindShortcut(_bar.Items, keyData)
                If item Is Nothing Then Return False
                item.PerformClick()
                Return True
            End Function
        End Class

    End Class

    ''' <summary>A docked area of a form that holds bars.</summary>
    Public Class DockSite
        Inherits Control

        ''' <summary>
        ''' This class is empty here, with no layout behind it, unlike the library's
        ''' DocumentDockContainer, which arranges the docked documents.
        ''' </summary>
        Public Property DocumentDockContainer As DocumentDockContainer
    End Class

    ''' <summary>The document layout of a dock site.</summary>
    Public Class DocumentDockContainer
    End Class

    ''' <summary>The component that ties a form's bars and dock sites together.</summary>
    Public Class DotNetBarManager
        Inherits Component

        ''' <summary>
        ''' This stub's manager only holds the values set on it and wires nothing up, unlike
        ''' DotNetBar's, which runs the docking of a form's bars. AutoDispatchShortcuts is never
        ''' read here, so a key listed there still clicks a matching item through Bar's own shortcut
        ''' filter.
        ''' </summary>
        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        ''' <summary>The standard shortcuts left to the focused control.</summary>
        Public ReadOnly Property AutoDispatchShortcuts As New List(Of eShortcut)
        Public Property BottomDockSite As DockSite
        Public Property LeftDockSite As DockSite
        Public Property RightDockSite As DockSite
        Public Property TopDockSite As DockSite
        Public Property ToolbarBottomDockSite As DockSite
        Public Property ToolbarLeftDockSite As DockSite
        Public Property ToolbarRightDockSite As DockSite
        Public Property ToolbarTopDockSite As DockSite
        Public Property EnableFullSizeDock As Boolean = True
        Public Property LicenseKey As String = ""
        Public Property ParentForm As Form
        Public Property Style As eDotNetBarStyle
    End Class

End Namespace

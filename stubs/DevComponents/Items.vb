' Stands in for DevComponents DotNetBar: the items that live in bars, menus and containers (buttons,
' labels, switches, progress bars, combo boxes, item containers), each shown as a ToolStrip item.

Imports System.Drawing
Imports System.Windows.Forms

Namespace DevComponents.DotNetBar

    ''' <summary>
    ''' A button or menu entry. In a menu it is a menu item whose sub-items open as a sub-menu; on a
    ''' toolbar it is a button, a drop-down button when it expands on click, else a split button
    ''' whose arrow shows the sub-items.
    ''' </summary>
    Public Class ButtonItem
        Inherits BaseItem

        Private _image As Image
        Private _checked As Boolean
        Private _fontBold As Boolean
        Private _autoExpand As Boolean
        Private _showSubItems As Boolean = True
        Private _buttonStyle As eButtonStyle
        Private _imagePosition As eImagePosition
        Private _itemAlignment As eItemAlignment
        Private _inMenu As Boolean

        Public Sub New()
            Shortcuts.CollectionChanged = AddressOf RefreshView
        End Sub

        ''' <summary>
        ''' ImagePaddingHorizontal, ImagePaddingVertical, Symbol and SymbolSize are stored but never
        ''' passed to the view, so a symbol set here is not drawn, unlike the library's ButtonItem,
        ''' which renders Symbol as a glyph in place of an image.
        ''' </summary>
        Public Property ImagePaddingHorizontal As Integer
        Public Property ImagePaddingVertical As Integer
        Public Property Symbol As String = ""
        Public Property SymbolSize As Single

        ''' <summary>The key combinations that click this item.</summary>
        Public ReadOnly Property Shortcuts As New ShortcutsCollection

        Public Property Image As Image
            Get
                Return _image
            End Get
            Set(value As Image)
                _image = value
                RefreshView()
            End Set
        End Property

        Public Property Checked As Boolean
            Get
                Return _checked
            End Get
            Set(value As Boolean)
                _checked = value
                RefreshView()
            End Set
        End Property

        Public Property FontBold As Boolean
            Get
                Return _fontBold
            End Get
            Set(value As Boolean)
                _fontBold = value
                RefreshView()
            End Set
        End Property

        Public Property ButtonStyle As eButtonStyle
            Get
                Return _buttonStyle
            End Get
            Set(value As eButtonStyle)
                _buttonStyle = value
                RefreshView()
            End Set
        End Property

        Public Property ImagePosition As eImagePosition
            Get
                Return _imagePosition
            End Get
            Set(value As eImagePosition)
                _imagePosition = value
                RefreshView()
            End Set
        End Property

        Public Property ItemAlignment As eItemAlignment
            Get
                Return _itemAlignment
            End Get
            Set(value As eItemAlignment)
                _itemAlignment = value
                RefreshView()
            End Set
        End Property

        ''' <summary>A click opens the sub-items instead of raising Click.</summary>
        Public Property AutoExpandOnClick As Boolean
            Get
                Return _autoExpand
            End Get
            Set(value As Boolean)
                If _autoExpand = value Then Return
                _autoExpand = value
                ViewKindMayChange()
            End Set
        End Property

        ''' <summary>While False the sub-items are not offered and the button acts as a plain button.</summary>
        Public Property ShowSubItems As Boolean
            Get
                Return _showSubItems
            End Get
            Set(value As Boolean)
                If _showSubItems = value Then Return
                _showSubItems = value
                ViewKindMayChange()
            End Set
        End Property

        Private ReadOnly Property OffersSubItems As Boolean
            Get
                Return _showSubItems AndAlso SubItems.Count > 0
            End Get
        End Property

        Private Function ViewType(inMenu As Boolean) As Type
            If inMenu Then Return GetType(ToolStripMenuItem)
            If Not OffersSubItems Then Return GetType(ToolStripButton)
            If _autoExpand Then Return GetType(ToolStripDropDownButton)
            Return GetType(ToolStripSplitButton)
        End Function

        Friend Overrides Function GetView(inMenu As Boolean) As ToolStripItem
            Dim t As Type = ViewType(inMenu)
            If View Is Nothing OrElse View.GetType() IsNot t Then
                Dim v As ToolStripItem = CType(Activator.CreateInstance(t), ToolStripItem)
                If TypeOf v Is ToolStripSplitButton Then
                    AddHandler DirectCast(v, ToolStripSplitButton).ButtonClick, Sub(s, e) PerformClick()
                Else
                    AddHandler v.Click, Sub(s, e) PerformClick()
                End If
                View = v
            End If
            _inMenu = inMenu
            Dim dd = TryCast(View, ToolStripDropDownItem)
            If dd IsNot Nothing Then
                If OffersSubItems Then Fill(dd.DropDownItems, SubItems, True) Else dd.DropDownItems.Clear()
            End If
            Return View
        End Function

        ''' <summary>Sub-items came or went, or the way they open changed: the view may need another kind.</summary>
        Private Sub ViewKindMayChange()
            If View Is Nothing Then Return
            If View.GetType() IsNot ViewType(_inMenu) Then
                If ParentCollection IsNot Nothing Then ParentCollection.Host.ItemsChanged()
            Else
                GetView(_inMenu)
            End If
            RefreshView()
        End Sub

        Friend Overrides Sub ItemsChanged()
            ViewKindMayChange()
        End Sub

        Friend Overrides Sub ItemAppended(item As BaseItem)
            If View Is Nothing Then Return
            If View.GetType() IsNot ViewType(_inMenu) OrElse Not OffersSubItems Then
                ViewKindMayChange()
            Else
                item.AddViews(DirectCast(View, ToolStripDropDownItem).DropDownItems, True)
            End If
        End Sub

        Friend Overrides Sub RefreshView()
            MyBase.RefreshView()
            If View Is Nothing Then Return
            View.Image = _image
            View.DisplayStyle = If(_buttonStyle = eButtonStyle.TextOnlyAlways OrElse _image Is Nothing,
                                   ToolStripItemDisplayStyle.Text, ToolStripItemDisplayStyle.ImageAndText)
            Select Case _imagePosition
                Case eImagePosition.Top : View.TextImageRelation = TextImageRelation.ImageAboveText
                Case eImagePosition.Bottom : View.TextImageRelation = TextImageRelation.TextAboveImage
                Case Else : View.TextImageRelation = TextImageRelation.ImageBeforeText
            End Select
            View.Alignment = If(_itemAlignment = eItemAlignment.Far, ToolStripItemAlignment.Right, ToolStripItemAlignment.Left)
            If _fontBold Then
                View.Font = New Font(View.Font, FontStyle.Bold)
            ElseIf View.Font.Bold Then
                View.Font = New Font(View.Font, FontStyle.Regular)
            End If
            If TypeOf View Is ToolStripButton Then DirectCast(View, ToolStripButton).Checked = _checked
            Dim mi = TryCast(View, ToolStripMenuItem)
            If mi IsNot Nothing Then
                mi.Checked = _checked
                ' The bar dispatches the shortcut keys; the menu only shows the first.
                mi.ShortcutKeyDisplayString = If(Shortcuts.Count = 0, Nothing, New KeysConverter().ConvertToString(CType(Shortcuts(0), Keys)))
            End If
            Dim dropButton = TryCast(View, ToolStripDropDownButton)
            If dropButton IsNot Nothing Then dropButton.ShowDropDownArrow = OffersSubItems
        End Sub

    End Class

    ''' <summary>The shortcuts of a button item.</summary>
    Public Class ShortcutsCollection
        Inherits ObjectModel.Collection(Of eShortcut)

        Friend CollectionChanged As Action

        Protected Overrides Sub InsertItem(index As Integer, item As eShortcut)
            MyBase.InsertItem(index, item)
            If CollectionChanged IsNot Nothing Then CollectionChanged()
        End Sub
    End Class

    ''' <summary>A text on a bar, such as a status bar panel.</summary>
    Public Class LabelItem
        Inherits BaseItem

        Private _foreColor As Color = Color.Empty
        Private _width As Integer
        Private _textAlignment As StringAlignment
        Private _borderType As eBorderType
        Private _paddingLeft, _paddingRight, _paddingTop As Integer

        ''' <summary>
        ''' SingleLineColor is never read in this stub, while the library uses it as the colour of a
        ''' single-line border.
        ''' </summary>
        Public Property SingleLineColor As Color

        Public Property ForeColor As Color
            Get
                Return _foreColor
            End Get
            Set(value As Color)
                _foreColor = value
                RefreshView()
            End Set
        End Property

        ''' <summary>A fixed width in pixels; 0 sizes the label to its text.</summary>
        Public Property Width As Integer
            Get
                Return _width
            End Get
            Set(value As Integer)
                _width = value
                RefreshView()
            End Set
        End Property

        Public Property TextAlignment As StringAlignment
            Get
                Return _textAlignment
            End Get
            Set(value As StringAlignment)
                _textAlignment = value
                RefreshView()
            End Set
        End Property

        Public Property BorderType As eBorderType
            Get
                Return _borderType
            End Get
            Set(value As eBorderType)
                _borderType = value
                RefreshView()
            End Set
        End Property

        Public Property PaddingLeft As Integer
            Get
                Return _paddingLeft
            End Get
            Set(value As Integer)
                _paddingLeft = value
                RefreshView()
            End Set
        End Property

        Public Property PaddingRight As Integer
            Get
                Return _paddingRight
            End Get
            Set(value As Integer)
                _paddingRight = value
                RefreshView()
            End Set
        End Property

        Public Property PaddingTop As Integer
            Get
                Return _paddingTop
            End Get
            Set(value As Integer)
                _paddingTop = value
                RefreshView()
            End Set
        End Property

        Friend Overrides Function GetView(inMenu As Boolean) As ToolStripItem
            If View Is Nothing Then View = New ToolStripStatusLabel()
            Return View
        End Function

        Friend Overrides Sub RefreshView()
            MyBase.RefreshView()
            Dim lbl = TryCast(View, ToolStripStatusLabel)
            If lbl Is Nothing Then Return
            If Not _foreColor.IsEmpty Then lbl.ForeColor = _foreColor
            lbl.AutoSize = (_width <= 0)
            If _width > 0 Then lbl.Width = _width
            Select Case _textAlignment
                Case StringAlignment.Center : lbl.TextAlign = ContentAlignment.MiddleCenter
                Case StringAlignment.Far : lbl.TextAlign = ContentAlignment.MiddleRight
                Case Else : lbl.TextAlign = ContentAlignment.MiddleLeft
            End Select
            lbl.Padding = New Padding(_paddingLeft, _paddingTop, _paddingRight, 0)
            ' Every border type but None gives the same all-sides ToolStrip border, so SingleLine
            ' and RaisedInner look alike in this stub, whereas the library draws them differently.
            lbl.BorderSides = If(_borderType = eBorderType.None, ToolStripStatusLabelBorderSides.None, ToolStripStatusLabelBorderSides.All)
        End Sub

    End Class

    ''' <summary>An on/off switch: a click flips Value, which raises ValueChanged, then Click.</summary>
    Public Class SwitchButtonItem
        Inherits BaseItem

        Private _value As Boolean
        Private _onText As String = ""
        Private _offText As String = ""
        Private _textColor As Color = Color.Empty

        Public Event ValueChanged As EventHandler

        ''' <summary>
        ''' ButtonWidth, ButtonHeight, SwitchWidth and Margin are stored only: the switch shows as a
        ''' checked or unchecked toolbar button labelled with the text and state, not as the
        ''' library's drawn sliding switch.
        ''' </summary>
        Public Property ButtonWidth As Integer
        Public Property ButtonHeight As Integer
        Public Property SwitchWidth As Integer
        Public ReadOnly Property Margin As New ItemMargin

        Public Property Value As Boolean
            Get
                Return _value
            End Get
            Set(value As Boolean)
                If _value = value Then Return
                _value = value
                RefreshView()
                RaiseEvent ValueChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property OnText As String
            Get
                Return _onText
            End Get
            Set(value As String)
                _onText = If(value, "")
                RefreshView()
            End Set
        End Property

        Public Property OffText As String
            Get
                Return _offText
            End Get
            Set(value As String)
                _offText = If(value, "")
                RefreshView()
            End Set
        End Property

        Public Property TextColor As Color
            Get
                Return _textColor
            End Get
            Set(value As Color)
                _textColor = value
                RefreshView()
            End Set
        End Property

        Friend Overrides Function GetView(inMenu As Boolean) As ToolStripItem
            If View Is Nothing Then
                View = New ToolStripButton()
                AddHandler View.Click, Sub(s, e)
                                           Value = Not Value
                                           PerformClick()
                                       End Sub
            End If
            Return View
        End Function

        Friend Overrides Sub RefreshView()
            MyBase.RefreshView()
            Dim b = TryCast(View, ToolStripButton)
            If b Is Nothing Then Return
            Dim state As String = If(_value, _onText, _offText)
            b.Text = If(Text = "", state, Text & ": " & state)
            b.Checked = _value
            If Not _textColor.IsEmpty Then b.ForeColor = _textColor
        End Sub

    End Class

    ''' <summary>A progress bar on a bar. Value is kept between 0 and Maximum.</summary>
    Public Class ProgressBarItem
        Inherits BaseItem

        Private _value As Integer
        Private _maximum As Integer = 100
        Private _width As Integer

        ''' <summary>
        ''' ChunkColor, ChunkColor2, ChunkGradientAngle, MenuVisibility, RecentlyUsed and BackStyle
        ''' are stored only, so the bar keeps the system progress bar look instead of the library's
        ''' coloured chunks.
        ''' </summary>
        Public Property ChunkColor As Color
        Public Property ChunkColor2 As Color
        Public Property ChunkGradientAngle As Single
        Public Property MenuVisibility As eMenuVisibility
        Public Property RecentlyUsed As Boolean
        Public ReadOnly Property BackStyle As New ElementStyle

        Public Property Value As Integer
            Get
                Return _value
            End Get
            Set(value As Integer)
                _value = Math.Max(0, Math.Min(_maximum, value))
                RefreshView()
            End Set
        End Property

        Public Property Maximum As Integer
            Get
                Return _maximum
            End Get
            Set(value As Integer)
                _maximum = Math.Max(0, value)
                If _value > _maximum Then _value = _maximum
                RefreshView()
            End Set
        End Property

        Public Property Width As Integer
            Get
                Return _width
            End Get
            Set(value As Integer)
                _width = value
                RefreshView()
            End Set
        End Property

        Friend Overrides Function GetView(inMenu As Boolean) As ToolStripItem
            If View Is Nothing Then View = New ToolStripProgressBar()
            Return View
        End Function

        Friend Overrides Sub RefreshView()
            MyBase.RefreshView()
            Dim p = TryCast(View, ToolStripProgressBar)
            If p Is Nothing Then Return
            p.Minimum = 0
            If p.Value > _maximum Then p.Value = 0
            p.Maximum = _maximum
            p.Value = _value
            If _width > 0 Then p.Size = New Size(_width, p.Height)
        End Sub

    End Class

    ''' <summary>A drop-down list on a bar.</summary>
    Public Class ComboBoxItem
        Inherits BaseItem

        Private ReadOnly _combo As New ToolStripComboBox()

        Public Event SelectedIndexChanged As EventHandler

        Public Sub New()
            _combo.DropDownStyle = ComboBoxStyle.DropDownList
            AddHandler _combo.SelectedIndexChanged, Sub(s, e) RaiseEvent SelectedIndexChanged(Me, e)
            View = _combo
        End Sub

        Public ReadOnly Property Items As ComboBox.ObjectCollection
            Get
                Return _combo.Items
            End Get
        End Property

        Public Property SelectedIndex As Integer
            Get
                Return _combo.SelectedIndex
            End Get
            Set(value As Integer)
                _combo.SelectedIndex = value
            End Set
        End Property

        Public Property ComboWidth As Integer
            Get
                Return _combo.Width
            End Get
            Set(value As Integer)
                _combo.AutoSize = False
                _combo.Width = value
            End Set
        End Property

        Public Property DropDownHeight As Integer
            Get
                Return _combo.DropDownHeight
            End Get
            Set(value As Integer)
                _combo.DropDownHeight = value
            End Set
        End Property

        Public Property ItemHeight As Integer
            Get
                Return _combo.ComboBox.ItemHeight
            End Get
            Set(value As Integer)
                _combo.ComboBox.ItemHeight = value
            End Set
        End Property

        Friend Overrides Function GetView(inMenu As Boolean) As ToolStripItem
            Return _combo
        End Function

        Friend Overrides Sub RefreshView()
            If View Is Nothing Then Return
            View.Available = EffectiveVisible
            View.Enabled = Enabled
            View.ToolTipText = Tooltip
        End Sub

    End Class

    ''' <summary>Groups items; they are shown in its place in the hosting bar or menu.</summary>
    Public Class ItemContainer
        Inherits BaseItem

        ''' <summary>
        ''' ItemSpacing, LayoutOrientation, the item alignments, ResizeItemsToFit and the styles are
        ''' stored only. AddViews places the sub-items straight into the host, so the container's
        ''' own layout, which the library applies, has no effect here.
        ''' </summary>
        Public Property ItemSpacing As Integer
        Public Property LayoutOrientation As eOrientation
        Public Property HorizontalItemAlignment As eHorizontalItemsAlignment
        Public Property VerticalItemAlignment As eVerticalItemsAlignment
        Public Property ResizeItemsToFit As Boolean = True
        Public ReadOnly Property BackgroundStyle As New ElementStyle
        Public ReadOnly Property TitleStyle As New ElementStyle
        Public ReadOnly Property TitleMouseOverStyle As New ElementStyle

        Friend Overrides Sub AddViews(target As ToolStripItemCollection, inMenu As Boolean)
            For Each it As BaseItem In SubItems
                it.AddViews(target, inMenu)
            Next
        End Sub

        Friend Overrides Sub RefreshView()
            For Each it As BaseItem In SubItems
                it.RefreshView()
            Next
        End Sub

        Friend Overrides Sub ItemsChanged()
            If ParentCollection IsNot Nothing Then ParentCollection.Host.ItemsChanged()
        End Sub

        Friend Overrides Sub ItemAppended(item As BaseItem)
            ItemsChanged()
        End Sub

    End Class

End Namespace

' Stands in for DevComponents DotNetBar: the stand-alone controls (button, label, styled panel and
' the panel that collapses to its title), built on the standard Windows Forms controls.

Imports System.Drawing
Imports System.Windows.Forms

Namespace DevComponents.DotNetBar

    ''' <summary>A push button; its colour table and style only set looks.</summary>
    Public Class ButtonX
        Inherits Button

        ''' <summary>
        ''' ColorTable and Style are only stored, and the button paints as a standard Windows Forms
        ''' button, whereas the library's ButtonX draws itself from them.
        ''' </summary>
        Public Property ColorTable As eButtonColor
        Public Property Style As eDotNetBarStyle
    End Class

    ''' <summary>A label whose text is placed by TextAlignment (near, centre, far), vertically centred.</summary>
    Public Class LabelX
        Inherits Label

        Private _textAlignment As StringAlignment

        Public Sub New()
            TextAlign = ContentAlignment.MiddleLeft
        End Sub

        ''' <summary>
        ''' BackgroundStyle is never painted in this stub, because the label draws as a plain Label,
        ''' while the library's LabelX fills its background and border from this style.
        ''' </summary>
        Public ReadOnly Property BackgroundStyle As New ElementStyle

        Public Property TextAlignment As StringAlignment
            Get
                Return _textAlignment
            End Get
            Set(value As StringAlignment)
                _textAlignment = value
                Select Case value
                    Case StringAlignment.Center : TextAlign = ContentAlignment.MiddleCenter
                    Case StringAlignment.Far : TextAlign = ContentAlignment.MiddleRight
                    Case Else : TextAlign = ContentAlignment.MiddleLeft
                End Select
            End Set
        End Property
    End Class

    ''' <summary>A panel painted from its Style: background colours (a gradient), border and text.</summary>
    Public Class PanelEx
        Inherits Panel

        Public Sub New()
            SetStyle(ControlStyles.ResizeRedraw, True)
        End Sub

        Public ReadOnly Property Style As New ElementStyle
        ''' <summary>
        ''' CanvasColor, ColorSchemeStyle and DisabledBackColor are stored but never read, and
        ''' painting uses Style alone even when the panel is disabled, unlike the library, which
        ''' paints a disabled panel with DisabledBackColor.
        ''' </summary>
        Public Property CanvasColor As Color
        Public Property ColorSchemeStyle As eDotNetBarStyle
        Public Property DisabledBackColor As Color

        Protected Overrides Sub OnPaintBackground(e As PaintEventArgs)
            MyBase.OnPaintBackground(e)
            Style.Paint(e.Graphics, ClientRectangle)
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If String.IsNullOrEmpty(Text) Then Return
            Dim fc As Color = Style.ForeColor.Resolve()
            If fc.IsEmpty Then fc = ForeColor
            Using b As New SolidBrush(fc), sf As New StringFormat()
                sf.Alignment = Style.Alignment
                sf.LineAlignment = StringAlignment.Center
                e.Graphics.DrawString(Text, Font, b, ClientRectangle, sf)
            End Using
        End Sub

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            Invalidate()
        End Sub
    End Class

    Public Class ExpandedChangeEventArgs
        Inherits EventArgs
    End Class

    ''' <summary>
    ''' A panel with a title bar whose button (or the whole title, when ExpandOnTitleClick) collapses
    ''' it to the title and expands it back to ExpandedBounds. Collapsing right-to-left narrows it,
    ''' otherwise it is shortened.
    ''' </summary>
    Public Class ExpandablePanel
        Inherits PanelEx

        Private Const CollapsedExtent As Integer = 30
        Private ReadOnly _title As New Panel()
        Private ReadOnly _button As New Button()
        Private _expanded As Boolean = True
        Private _titleText As String = ""
        Private _hideControls As Boolean

        Public Event ExpandedChanged(sender As Object, e As ExpandedChangeEventArgs)

        Public Sub New()
            _title.Dock = DockStyle.Top
            _title.Height = 26
            _button.Size = New Size(24, 22)
            _button.Location = New Point(2, 2)
            _button.FlatStyle = FlatStyle.Flat
            _button.FlatAppearance.BorderSize = 0
            _button.BackColor = Color.Transparent
            _title.Controls.Add(_button)
            AddHandler _button.Click, Sub(s, e) Expanded = Not Expanded
            AddHandler _title.Click, Sub(s, e) If ExpandOnTitleClick Then Expanded = Not Expanded
            AddHandler _title.Paint, AddressOf PaintTitle
            AddHandler _title.Resize, Sub(s, e) PlaceButton()
            Controls.Add(_title)
            UpdateButton()
        End Sub

        Public ReadOnly Property TitleStyle As New ElementStyle
        Public Property CollapseDirection As eCollapseDirection
        Public Property ExpandButtonAlignment As eTitleButtonAlignment
        Public Property ExpandOnTitleClick As Boolean
        ''' <summary>The bounds the panel takes when expanded; kept when it collapses.</summary>
        Public Property ExpandedBounds As Rectangle

        Public Property TitleText As String
            Get
                Return _titleText
            End Get
            Set(value As String)
                _titleText = If(value, "")
                _title.Invalidate()
            End Set
        End Property

        Public Property HideControlsWhenCollapsed As Boolean
            Get
                Return _hideControls
            End Get
            Set(value As Boolean)
                _hideControls = value
                ShowChildren()
            End Set
        End Property

        Public Property Expanded As Boolean
            Get
                Return _expanded
            End Get
            Set(value As Boolean)
                If _expanded = value Then Return
                _expanded = value
                If value Then
                    If CollapseDirection = eCollapseDirection.RightToLeft Then
                        If ExpandedBounds.Width > 0 Then Width = ExpandedBounds.Width
                    ElseIf ExpandedBounds.Height > 0 Then
                        Height = ExpandedBounds.Height
                    End If
                Else
                    ExpandedBounds = Bounds
                    If CollapseDirection = eCollapseDirection.RightToLeft Then Width = CollapsedExtent Else Height = CollapsedExtent
                End If
                ShowChildren()
                UpdateButton()
                _title.Invalidate()
                RaiseEvent ExpandedChanged(Me, New ExpandedChangeEventArgs())
            End Set
        End Property

        Protected Overrides Sub OnControlAdded(e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            If e.Control Is _title Then Return
            ' The title is docked first, so filled children take the space below it.
            _title.SendToBack()
            ShowChildren()
        End Sub

        Private Sub ShowChildren()
            For Each c As Control In Controls
                If c IsNot _title Then c.Visible = _expanded OrElse Not _hideControls
            Next
        End Sub

        Private Sub UpdateButton()
            If CollapseDirection = eCollapseDirection.RightToLeft Then
                _button.Text = If(_expanded, ">>", "<<")
            Else
                _button.Text = If(_expanded, "^", "v")
            End If
        End Sub

        Private Sub PlaceButton()
            If ExpandButtonAlignment = eTitleButtonAlignment.Left Then
                _button.Left = 2
            Else
                _button.Left = Math.Max(2, _title.Width - _button.Width - 2)
            End If
        End Sub

        Private Sub PaintTitle(sender As Object, e As PaintEventArgs)
            TitleStyle.Paint(e.Graphics, _title.ClientRectangle)
            If Not _expanded AndAlso CollapseDirection = eCollapseDirection.RightToLeft Then Return
            Dim fc As Color = TitleStyle.ForeColor.Resolve()
            If fc.IsEmpty Then fc = ForeColor
            Dim r As New Rectangle(_button.Right + 2, 0, Math.Max(0, _title.Width - 2 * (_button.Width + 4)), _title.Height)
            If ExpandButtonAlignment <> eTitleButtonAlignment.Left Then r.X = _button.Width + 4
            Using b As New SolidBrush(fc), sf As New StringFormat()
                sf.Alignment = TitleStyle.Alignment
                sf.LineAlignment = StringAlignment.Center
                sf.Trimming = StringTrimming.EllipsisCharacter
                e.Graphics.DrawString(_titleText, Font, b, r, sf)
            End Using
        End Sub

    End Class

End Namespace

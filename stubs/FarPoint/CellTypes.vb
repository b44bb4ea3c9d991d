' Stands in for FarPoint Spread (FarPoint.Win.Spread.CellType): the cell types, which turn a cell's value into the text
' it shows and back, draw the cell, and say how a person edits or clicks it.
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Globalization

Namespace FarPoint.Win.Spread.CellType

    Public Interface IEditor
        ''' <summary>Ends the editing of the cell being edited with this cell type.</summary>
        Sub StopEditing()
    End Interface

    ''' <summary>How a person changes a cell of a type: by typing, by choosing from a list, or by clicking it.</summary>
    Friend Enum EditKind
        Typing = 0
        List = 1
        Click = 2
        None = 3
    End Enum

    ''' <summary>What a cell type needs to draw a cell.</summary>
    Friend Class PaintInfo
        Public Text As String, Value As Object, Font As Font, ForeColor As Color
        Public HAlign As CellHorizontalAlignment, VAlign As CellVerticalAlignment
        Public Indent As Integer, Wrap As Boolean, ShowButtons As Boolean
    End Class

    Public MustInherit Class BaseCellType
        Implements IEditor

        Friend Overridable Function Format(value As Object) As String
            Return FormatGeneral(value)
        End Function

        Friend Overridable Function Parse(text As String) As Object
            Return ParseGeneral(text)
        End Function

        ''' <summary>Whether a value typed or chosen by a person may be stored.</summary>
        Friend Overridable Function Accepts(value As Object) As Boolean
            Return True
        End Function

        Friend Overridable ReadOnly Property Kind As EditKind
            Get
                Return EditKind.Typing
            End Get
        End Property

        ''' <summary>Width, besides the text, that the cell needs (a drop-down arrow, a check box).</summary>
        Friend Overridable ReadOnly Property ExtraWidth As Integer
            Get
                Return 0
            End Get
        End Property

        ''' <summary>The value a click at point p of the cell gives, for cell types changed by clicking.</summary>
        Friend Overridable Function Click(value As Object, cell As Rectangle, p As Point) As Object
            Return value
        End Function

        Friend Overridable Function ContentAlignment(value As Object) As CellHorizontalAlignment
            Return If(SheetView.IsNumericValue(value) OrElse TypeOf value Is Date, CellHorizontalAlignment.Right, CellHorizontalAlignment.Left)
        End Function

        Friend Overridable Sub Paint(g As Graphics, r As Rectangle, p As PaintInfo)
            DrawText(g, r, p, If(p.HAlign = CellHorizontalAlignment.General, ContentAlignment(p.Value), p.HAlign))
        End Sub

        Public Sub StopEditing() Implements IEditor.StopEditing
            FpSpread.StopEditingWith(Me)
        End Sub

        Friend Shared Sub DrawText(g As Graphics, r As Rectangle, p As PaintInfo, align As CellHorizontalAlignment)
            If String.IsNullOrEmpty(p.Text) Then Return
            Using sf As New StringFormat(If(p.Wrap, 0, StringFormatFlags.NoWrap))
                sf.Trimming = StringTrimming.Character
                sf.HotkeyPrefix = Drawing.Text.HotkeyPrefix.None
                sf.Alignment = If(align = CellHorizontalAlignment.Right, StringAlignment.Far, If(align = CellHorizontalAlignment.Center, StringAlignment.Center, StringAlignment.Near))
                sf.LineAlignment = If(p.VAlign = CellVerticalAlignment.Top, StringAlignment.Near, If(p.VAlign = CellVerticalAlignment.Bottom, StringAlignment.Far, StringAlignment.Center))
                Dim tr As New RectangleF(r.X + 2 + If(align = CellHorizontalAlignment.Right, 0, p.Indent), r.Y + 1, r.Width - 4 - p.Indent, r.Height - 2)
                Using b As New SolidBrush(p.ForeColor)
                    g.DrawString(p.Text, p.Font, b, tr, sf)
                End Using
            End Using
        End Sub

        Friend Shared Function FormatGeneral(value As Object) As String
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return ""
            If TypeOf value Is Boolean Then Return If(CBool(value), "True", "False")
            Return Convert.ToString(value, CultureInfo.CurrentCulture)
        End Function

        ''' <summary>Text read as a number where it is one, else kept as text; empty text is no value.</summary>
        Friend Shared Function ParseGeneral(text As String) As Object
            If String.IsNullOrEmpty(text) Then Return Nothing
            Dim d As Double
            If Double.TryParse(text, NumberStyles.Float Or NumberStyles.AllowThousands, CultureInfo.CurrentCulture, d) Then Return d
            Return text
        End Function

        Friend Shared Function TryNumber(value As Object, ByRef d As Double) As Boolean
            If value Is Nothing OrElse TypeOf value Is DBNull OrElse TypeOf value Is Boolean Then Return False
            If SheetView.IsNumericValue(value) Then d = Convert.ToDouble(value) : Return True
            Return Double.TryParse(value.ToString(), NumberStyles.Float Or NumberStyles.AllowThousands, CultureInfo.CurrentCulture, d)
        End Function

        Friend Shared Function IsTrue(value As Object) As Boolean
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return False
            If TypeOf value Is Boolean Then Return CBool(value)
            Dim d As Double
            If TryNumber(value, d) Then Return d <> 0
            Dim b As Boolean
            Return Boolean.TryParse(value.ToString(), b) AndAlso b
        End Function
    End Class

    ''' <summary>Cell types edited by typing into a text box.</summary>
    Public MustInherit Class EditBaseCellType
        Inherits BaseCellType
        Public Property AllowEditorVerticalAlign As Boolean
        ''' <summary>
        ''' WordWrap is stored but never read. Wrapping in Paint follows only PaintInfo.Wrap,
        ''' whereas in Spread setting WordWrap on the cell type wraps its text.
        ''' </summary>
        Public Property WordWrap As Boolean
        ''' <summary>When True the cell can't be edited.</summary>
        Public Property [ReadOnly] As Boolean

        Friend Overrides ReadOnly Property Kind As EditKind
            Get
                Return If([ReadOnly], EditKind.None, EditKind.Typing)
            End Get
        End Property

        ''' <summary>The alignment the cell type gives its text for the given cell alignment (the callers give Left or Right).</summary>
        Public Function GetHorizontalAlignment(alignment As CellHorizontalAlignment) As CellHorizontalAlignment
            Return alignment
        End Function
    End Class

    Public Class TextCellType
        Inherits EditBaseCellType
        ''' <summary>
        ''' MaxLength is stored but nothing here reads it, and TextCellType does not override
        ''' Accepts, so text of any length is stored. In Spread, the text editor stops taking
        ''' characters at MaxLength. Multiline on the next line is likewise never read.
        ''' </summary>
        Public Property MaxLength As Integer = 255
        Public Property Multiline As Boolean

        Friend Overrides Function Parse(text As String) As Object
            Return text
        End Function
        Friend Overrides Function ContentAlignment(value As Object) As CellHorizontalAlignment
            Return CellHorizontalAlignment.Left
        End Function
    End Class

    Public Class GeneralCellType
        Inherits EditBaseCellType
        ''' <summary>A format string for numbers, or for dates when IsDateFormat is True.</summary>
        Public Property FormatString As String
        Public Property IsDateFormat As Boolean
        Public Property BackgroundImage As FarPoint.Win.Picture

        Friend Overrides Function Format(value As Object) As String
            If Not String.IsNullOrEmpty(FormatString) AndAlso value IsNot Nothing Then
                Dim dt As Date, d As Double
                If IsDateFormat Then
                    If TypeOf value Is Date Then Return CDate(value).ToString(FormatString)
                    If Date.TryParse(value.ToString(), dt) Then Return dt.ToString(FormatString)
                ElseIf TryNumber(value, d) Then
                    Return d.ToString(FormatString)
                End If
            End If
            Return FormatGeneral(value)
        End Function

        Friend Overrides Function Parse(text As String) As Object
            Dim dt As Date
            If IsDateFormat AndAlso Not String.IsNullOrEmpty(text) AndAlso Date.TryParse(text, dt) Then Return dt
            Return ParseGeneral(text)
        End Function

        Friend Overrides Sub Paint(g As Graphics, r As Rectangle, p As PaintInfo)
            If BackgroundImage IsNot Nothing Then BackgroundImage.Paint(g, r)
            MyBase.Paint(g, r, p)
        End Sub
    End Class

    ''' <summary>What the number, currency and percent cell types share: decimals, limits, text aligned right.</summary>
    Public MustInherit Class NumericCellTypeBase
        Inherits EditBaseCellType
        Public Property DecimalPlaces As Integer = 2
        Public Property MinimumValue As Double = -99999999999999.0
        Public Property MaximumValue As Double = 99999999999999.0

        Friend Overrides Function Accepts(value As Object) As Boolean
            Dim d As Double
            If value Is Nothing Then Return True
            Return TryNumber(value, d) AndAlso d >= MinimumValue AndAlso d <= MaximumValue
        End Function

        Friend Overrides Function ContentAlignment(value As Object) As CellHorizontalAlignment
            Return CellHorizontalAlignment.Right
        End Function
    End Class

    ''' <summary>Numbers shown with a fixed count of decimals.</summary>
    Public Class NumberCellType
        Inherits NumericCellTypeBase
        Public Property DecimalSeparator As String = CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
        Public Property Separator As String = CultureInfo.CurrentCulture.NumberFormat.NumberGroupSeparator
        Public Property ShowSeparator As Boolean
        Public Property LeadingZero As LeadingZero

        Friend Overrides Function Format(value As Object) As String
            Dim d As Double
            If Not TryNumber(value, d) Then Return FormatGeneral(value)
            Dim nfi As NumberFormatInfo = CType(CultureInfo.CurrentCulture.NumberFormat.Clone(), NumberFormatInfo)
            If Not String.IsNullOrEmpty(DecimalSeparator) Then nfi.NumberDecimalSeparator = DecimalSeparator
            nfi.NumberGroupSeparator = If(Separator, "")
            Return d.ToString(If(ShowSeparator, "N", "F") & Math.Max(0, DecimalPlaces).ToString(), nfi)
        End Function

        Friend Overrides Function Parse(text As String) As Object
            If String.IsNullOrEmpty(text) OrElse text.Trim() = "" Then Return Nothing
            Dim t As String = text.Trim()
            If Not String.IsNullOrEmpty(Separator) AndAlso Separator <> DecimalSeparator Then t = t.Replace(Separator, "")
            If Not String.IsNullOrEmpty(DecimalSeparator) Then t = t.Replace(DecimalSeparator, CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator)
            Dim d As Double
            If Double.TryParse(t, NumberStyles.Float, CultureInfo.CurrentCulture, d) Then Return d
            Return text
        End Function
    End Class

    ''' <summary>Amounts of money in the user's currency.</summary>
    Public Class CurrencyCellType
        Inherits NumericCellTypeBase
        Public Property ShowSeparator As Boolean

        Friend Overrides Function Format(value As Object) As String
            Dim d As Double
            If Not TryNumber(value, d) Then Return FormatGeneral(value)
            Dim nfi As NumberFormatInfo = CType(CultureInfo.CurrentCulture.NumberFormat.Clone(), NumberFormatInfo)
            If Not ShowSeparator Then nfi.CurrencyGroupSeparator = ""
            Return d.ToString("C" & Math.Max(0, DecimalPlaces).ToString(), nfi)
        End Function

        Friend Overrides Function Parse(text As String) As Object
            If String.IsNullOrEmpty(text) OrElse text.Trim() = "" Then Return Nothing
            Dim d As Double
            If Double.TryParse(text, NumberStyles.Currency, CultureInfo.CurrentCulture, d) Then Return d
            Return text
        End Function
    End Class

    ''' <summary>Fractions shown as percentages: a value of 0.25 shows as 25%.</summary>
    Public Class PercentCellType
        Inherits NumericCellTypeBase

        Friend Overrides Function Format(value As Object) As String
            Dim d As Double
            If Not TryNumber(value, d) Then Return FormatGeneral(value)
            Return d.ToString("P" & Math.Max(0, DecimalPlaces).ToString(), CultureInfo.CurrentCulture)
        End Function

        Friend Overrides Function Parse(text As String) As Object
            If String.IsNullOrEmpty(text) OrElse text.Trim() = "" Then Return Nothing
            Dim d As Double
            Dim t As String = text.Replace(CultureInfo.CurrentCulture.NumberFormat.PercentSymbol, "").Trim()
            If Double.TryParse(t, NumberStyles.Float Or NumberStyles.AllowThousands, CultureInfo.CurrentCulture, d) Then Return d / 100
            Return text
        End Function
    End Class

    Public Class DateTimeCellType
        Inherits EditBaseCellType
        Public Property DateTimeFormat As DateTimeFormat
        Public Property MinimumDate As Date = Date.MinValue
        Public Property MaximumDate As Date = Date.MaxValue

        Friend Overrides Function Format(value As Object) As String
            Dim d As Date
            If TypeOf value Is Date Then
                d = CDate(value)
            ElseIf value Is Nothing OrElse Not Date.TryParse(value.ToString(), d) Then
                Return FormatGeneral(value)
            End If
            Select Case DateTimeFormat
                Case DateTimeFormat.ShortDate : Return d.ToShortDateString()
                Case DateTimeFormat.ShortDateWithTime : Return d.ToShortDateString() & " " & d.ToShortTimeString()
                Case Else : Return d.ToString(CultureInfo.CurrentCulture)
            End Select
        End Function

        Friend Overrides Function Parse(text As String) As Object
            If String.IsNullOrEmpty(text) OrElse text.Trim() = "" Then Return Nothing
            Dim d As Date
            If Date.TryParse(text, CultureInfo.CurrentCulture, DateTimeStyles.None, d) Then Return d
            Return text
        End Function

        Friend Overrides Function Accepts(value As Object) As Boolean
            If value Is Nothing Then Return True
            Return TypeOf value Is Date AndAlso CDate(value) >= MinimumDate AndAlso CDate(value) <= MaximumDate
        End Function

        Friend Overrides Function ContentAlignment(value As Object) As CellHorizontalAlignment
            Return CellHorizontalAlignment.Right
        End Function
    End Class

    ''' <summary>A push button; a two-state button keeps True in the cell while it is down.</summary>
    Public Class ButtonCellType
        Inherits BaseCellType
        Public Property Text As String = ""
        ''' <summary>The caption while a two-state button is down.</summary>
        Public Property TextDown As String = ""
        Public Property TwoState As Boolean
        Public Property ButtonColor As Color = SystemColors.Control
        ''' <summary>Second colour of a button shaded from ButtonColor.</summary>
        Public Property ButtonColor2 As Color = Color.Empty
        Public Property TextColor As Color = SystemColors.ControlText
        Public Property Picture As Image
        ''' <summary>
        ''' UseVisualStyleBackColor is never read. Paint always fills with ButtonColor, or with a
        ''' gradient to ButtonColor2, whatever this flag holds.
        ''' </summary>
        Public Property UseVisualStyleBackColor As Boolean

        Friend Overrides Function Format(value As Object) As String
            If TwoState AndAlso IsTrue(value) AndAlso Not String.IsNullOrEmpty(TextDown) Then Return TextDown
            Return Text
        End Function

        Friend Overrides Function Parse(text As String) As Object
            Dim b As Boolean
            If Boolean.TryParse(text, b) Then Return b
            Return text
        End Function

        Friend Overrides ReadOnly Property Kind As EditKind
            Get
                Return EditKind.Click
            End Get
        End Property

        Friend Overrides ReadOnly Property ExtraWidth As Integer
            Get
                Return 8 + If(Picture Is Nothing, 0, Picture.Width)
            End Get
        End Property

        Friend Overrides Function Click(value As Object, cell As Rectangle, p As Point) As Object
            Return If(TwoState, CObj(Not IsTrue(value)), value)
        End Function

        Friend Overrides Sub Paint(g As Graphics, r As Rectangle, p As PaintInfo)
            Dim br As New Rectangle(r.X + 1, r.Y + 1, r.Width - 2, r.Height - 2)
            If br.Width <= 2 OrElse br.Height <= 2 Then Return
            Dim down As Boolean = TwoState AndAlso IsTrue(p.Value)
            If ButtonColor2.IsEmpty OrElse ButtonColor2 = ButtonColor Then
                Using b As New SolidBrush(ButtonColor) : g.FillRectangle(b, br) : End Using
            Else
                Using b As New Drawing2D.LinearGradientBrush(br, ButtonColor, ButtonColor2, Drawing2D.LinearGradientMode.Vertical)
                    g.FillRectangle(b, br)
                End Using
            End If
            ControlPaint.DrawBorder3D(g, br, If(down, Border3DStyle.Sunken, Border3DStyle.Raised))
            Dim tr As Rectangle = br
            If Picture IsNot Nothing Then
                Dim pw As Integer = Math.Min(Picture.Width, br.Width - 4), ph As Integer = Math.Min(Picture.Height, br.Height - 4)
                Dim px As Integer = If(String.IsNullOrEmpty(p.Text), br.X + (br.Width - pw) \ 2, br.X + 3)
                g.DrawImage(Picture, px, br.Y + (br.Height - ph) \ 2, pw, ph)
                If Not String.IsNullOrEmpty(p.Text) Then tr = New Rectangle(px + pw, br.Y, br.Right - px - pw, br.Height)
            End If
            Dim pi As New PaintInfo With {.Text = p.Text, .Font = p.Font, .ForeColor = TextColor, .VAlign = CellVerticalAlignment.Center}
            DrawText(g, tr, pi, CellHorizontalAlignment.Center)
        End Sub
    End Class

    ''' <summary>A check box; the cell keeps True or False. ThreeState is always set False by the program.</summary>
    Public Class CheckBoxCellType
        Inherits BaseCellType
        ''' <summary>
        ''' ThreeState is stored but never read. Click and Parse only ever give True or False,
        ''' whereas a three-state check box in Spread also has an indeterminate state.
        ''' </summary>
        Public Property ThreeState As Boolean

        Friend Overrides Function Format(value As Object) As String
            Return If(IsTrue(value), "True", "False")
        End Function

        Friend Overrides Function Parse(text As String) As Object
            Return IsTrue(text)
        End Function

        Friend Overrides ReadOnly Property Kind As EditKind
            Get
                Return EditKind.Click
            End Get
        End Property

        Friend Overrides ReadOnly Property ExtraWidth As Integer
            Get
                Return 16
            End Get
        End Property

        Friend Overrides Function Click(value As Object, cell As Rectangle, p As Point) As Object
            Return Not IsTrue(value)
        End Function

        Friend Overrides Sub Paint(g As Graphics, r As Rectangle, p As PaintInfo)
            Dim box As Integer = Math.Min(13, Math.Min(r.Width, r.Height) - 2)
            If box <= 2 Then Return
            Dim x As Integer = r.X + (r.Width - box) \ 2
            If p.HAlign = CellHorizontalAlignment.Left Then x = r.X + 2
            If p.HAlign = CellHorizontalAlignment.Right Then x = r.Right - box - 2
            Dim state As ButtonState = If(IsTrue(p.Value), ButtonState.Checked, ButtonState.Normal)
            ControlPaint.DrawCheckBox(g, x, r.Y + (r.Height - box) \ 2, box, box, state Or ButtonState.Flat)
        End Sub
    End Class

    ''' <summary>A list to choose from; the cell keeps the chosen item's text, or its index where EditorValue asks for it.</summary>
    Public Class ComboBoxCellType
        Inherits BaseCellType
        Public Property Items As String() = New String() {}
        Public Property EditorValue As EditorValue = EditorValue.String
        ''' <summary>When True, text that is not in the list may be typed.</summary>
        Public Property Editable As Boolean
        ''' <summary>How many items the open list shows.</summary>
        Public Property MaxDrop As Integer = 8

        Friend Overrides Function Format(value As Object) As String
            Dim d As Double
            If EditorValue = EditorValue.Index AndAlso Not TypeOf value Is String AndAlso TryNumber(value, d) Then
                Dim i As Integer = CInt(d)
                If Items IsNot Nothing AndAlso i >= 0 AndAlso i < Items.Length Then Return Items(i)
                Return ""
            End If
            Return FormatGeneral(value)
        End Function

        Friend Overrides Function Parse(text As String) As Object
            If EditorValue = EditorValue.String Then Return text
            If String.IsNullOrEmpty(text) Then Return Nothing
            Dim i As Integer = If(Items Is Nothing, -1, Array.IndexOf(Items, text))
            Return If(i >= 0, CObj(i), text)
        End Function

        ''' <summary>
        ''' Kind is List whether or not Editable is set, since nothing reads Editable. In Spread, an
        ''' editable combo box also takes typed text that is not in Items.
        ''' </summary>
        Friend Overrides ReadOnly Property Kind As EditKind
            Get
                Return EditKind.List
            End Get
        End Property

        Friend Overrides ReadOnly Property ExtraWidth As Integer
            Get
                Return 18
            End Get
        End Property

        Friend Overrides Function ContentAlignment(value As Object) As CellHorizontalAlignment
            Return CellHorizontalAlignment.Left
        End Function

        Friend Overrides Sub Paint(g As Graphics, r As Rectangle, p As PaintInfo)
            Dim tr As Rectangle = r
            If p.ShowButtons AndAlso r.Width > 20 Then
                Dim b As New Rectangle(r.Right - 17, r.Y + 1, 16, r.Height - 2)
                ControlPaint.DrawComboButton(g, b, ButtonState.Normal)
                tr = New Rectangle(r.X, r.Y, r.Width - 17, r.Height)
            End If
            MyBase.Paint(g, tr, p)
        End Sub
    End Class

    ''' <summary>A row of option buttons; the cell keeps the index of the chosen option.</summary>
    Public Class MultiOptionCellType
        Inherits BaseCellType
        Public Property Items As String() = New String() {}
        Public Property Orientation As FarPoint.Win.RadioOrientation

        Friend Overrides Function Format(value As Object) As String
            Dim d As Double
            If TryNumber(value, d) AndAlso Items IsNot Nothing AndAlso CInt(d) >= 0 AndAlso CInt(d) < Items.Length Then Return Items(CInt(d))
            Return ""
        End Function

        Friend Overrides Function Parse(text As String) As Object
            Dim i As Integer = If(Items Is Nothing, -1, Array.IndexOf(Items, text))
            Return If(i >= 0, CObj(i), Nothing)
        End Function

        Friend Overrides ReadOnly Property Kind As EditKind
            Get
                Return EditKind.Click
            End Get
        End Property

        Private Function OptionRect(cell As Rectangle, i As Integer) As Rectangle
            Dim n As Integer = Math.Max(1, Items.Length)
            If Orientation = FarPoint.Win.RadioOrientation.Horizontal Then
                Dim w As Integer = cell.Width \ n
                Return New Rectangle(cell.X + i * w, cell.Y, w, cell.Height)
            End If
            Dim h As Integer = cell.Height \ n
            Return New Rectangle(cell.X, cell.Y + i * h, cell.Width, h)
        End Function

        Friend Overrides Function Click(value As Object, cell As Rectangle, p As Point) As Object
            For i As Integer = 0 To Items.Length - 1
                If OptionRect(cell, i).Contains(p) Then Return i
            Next
            Return value
        End Function

        Friend Overrides Sub Paint(g As Graphics, r As Rectangle, p As PaintInfo)
            Dim d As Double, sel As Integer = -1
            If TryNumber(p.Value, d) Then sel = CInt(d)
            For i As Integer = 0 To Items.Length - 1
                Dim o As Rectangle = OptionRect(r, i)
                Dim box As Integer = Math.Min(12, o.Height - 2)
                If box <= 2 Then Continue For
                ControlPaint.DrawRadioButton(g, o.X + 2, o.Y + (o.Height - box) \ 2, box, box, If(i = sel, ButtonState.Checked, ButtonState.Normal) Or ButtonState.Flat)
                Dim pi As New PaintInfo With {.Text = Items(i), .Font = p.Font, .ForeColor = p.ForeColor, .VAlign = CellVerticalAlignment.Center}
                DrawText(g, New Rectangle(o.X + box + 4, o.Y, o.Width - box - 4, o.Height), pi, CellHorizontalAlignment.Left)
            Next
        End Sub
    End Class

    ''' <summary>A bar filled in proportion to the cell's value between Minimum and Maximum.</summary>
    Public Class ProgressCellType
        Inherits BaseCellType
        Public Property Minimum As Integer
        Public Property Maximum As Integer = 100
        Public Property ShowText As Boolean
        Public Property Style As FarPoint.Win.ProgressStyle
        Public Property Orientation As FarPoint.Win.ProgressOrientation
        Public Property FillColor As Color = SystemColors.Highlight
        Public Property FillColor2 As Color = Color.Empty

        Friend Overrides ReadOnly Property Kind As EditKind
            Get
                Return EditKind.None
            End Get
        End Property

        Friend Overrides Sub Paint(g As Graphics, r As Rectangle, p As PaintInfo)
            Dim br As New Rectangle(r.X + 2, r.Y + 2, r.Width - 4, r.Height - 4)
            If br.Width <= 0 OrElse br.Height <= 0 Then Return
            Dim d As Double
            TryNumber(p.Value, d)
            ' A value that is not a number (NaN) fills nothing.
            Dim f As Double = If(Maximum > Minimum AndAlso Not Double.IsNaN(d), Math.Max(0, Math.Min(1, (d - Minimum) / (Maximum - Minimum))), 0)
            Dim fill As Rectangle = If(Orientation = FarPoint.Win.ProgressOrientation.Vertical,
                New Rectangle(br.X, br.Bottom - CInt(br.Height * f), br.Width, CInt(br.Height * f)),
                New Rectangle(br.X, br.Y, CInt(br.Width * f), br.Height))
            If fill.Width > 0 AndAlso fill.Height > 0 Then
                If FillColor2.IsEmpty OrElse FillColor2 = FillColor Then
                    Using b As New SolidBrush(FillColor) : g.FillRectangle(b, fill) : End Using
                Else
                    Using b As New Drawing2D.LinearGradientBrush(br, FillColor, FillColor2, Drawing2D.LinearGradientMode.Horizontal)
                        g.FillRectangle(b, fill)
                    End Using
                End If
            End If
            g.DrawRectangle(SystemPens.ControlDark, br)
            If ShowText Then
                DrawText(g, br, New PaintInfo With {.Text = p.Text, .Font = p.Font, .ForeColor = p.ForeColor, .VAlign = CellVerticalAlignment.Center}, CellHorizontalAlignment.Center)
            End If
        End Sub
    End Class

End Namespace

' Stand-in for ComponentOne C1.Win.C1Chart (C1Chart): a Windows Forms chart that keeps its chart
' group, data series, labels, header, footer and legend and draws them with System.Drawing (bar,
' stacked bar and pie charts). GetImage draws the chart on a bitmap; a metafile (Emf) can't
' be recorded here, so a bitmap is returned for every format.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Globalization
Imports System.Text.RegularExpressions
Imports System.Windows.Forms

Namespace C1.Win.C1Chart

    Public Enum Chart2DTypeEnum
        Bar = 1
        Pie = 2
    End Enum

    Public Enum BorderStyleEnum
        None = 0
        Etched = 2
    End Enum

    ''' <summary>The legend's place: the legend is drawn on the right.</summary>
    Public Enum CompassEnum
        East = 2
    End Enum

    Public Enum LabelCompassEnum
        East = 0
        Radial = 4
    End Enum

    Public Enum AlignHorzEnum
        Near = 0
    End Enum

    Public Enum AttachMethodEnum
        DataIndex = 2
    End Enum

    Public Enum TickMarksEnum
        None = 0
    End Enum

    Public Class ChartBorder
        Public Property BorderStyle As BorderStyleEnum
        Public Property Thickness As Integer
        Public Property Color As Color
    End Class

    Public Class ChartStyle
        Public Property BackColor As Color = Color.Transparent
        Public Property Font As Font
        Public Property Autowrap As Boolean
        Public Property HorizontalAlignment As AlignHorzEnum
        Public ReadOnly Property Border As New ChartBorder
    End Class

    Public Class ChartTitle
        Public Property Text As String = ""
        Public Property Visible As Boolean = True
        ''' <summary>
        ''' Render never reads this, so a title always goes centred at the top (header) or bottom
        ''' (footer). In C1Chart, a title set here is placed at this location.
        ''' </summary>
        Public Property LocationDefault As Point
        Public ReadOnly Property Style As New ChartStyle
    End Class

    Public Class ChartLegend
        Public Property Text As String
        Public Property Visible As Boolean
        Public Property Compass As CompassEnum
        Public ReadOnly Property Style As New ChartStyle
    End Class

    Public Class ChartAxis
        Public Property Text As String = ""
        ''' <summary>The lowest value shown; NaN lets the data decide.</summary>
        Public Property Min As Double = Double.NaN
        Public Property TickMinor As TickMarksEnum
    End Class

    Public Class ChartAreaInfo
        Public ReadOnly Property Style As New ChartStyle
        Public ReadOnly Property AxisX As New ChartAxis
        Public ReadOnly Property AxisY As New ChartAxis
    End Class

    Public Class PieProperties
        Public Property OtherOffset As Integer
        ''' <summary>The angle, in degrees, the first slice starts at.</summary>
        Public Property Start As Integer
    End Class

    Public Class ChartLineStyle
        Public Property Color As Color = Color.Empty
    End Class

    ''' <summary>A list of values that CopyDataIn fills from an array.</summary>
    Public Class ChartDataArray
        Friend Values As Object() = {}

        Public Sub CopyDataIn(data As Object)
            Dim arr As Array = TryCast(data, Array)
            Values = If(arr Is Nothing, New Object() {data}, arr.Cast(Of Object)().ToArray())
        End Sub
    End Class

    Public Class PointDataArray
        Private _points As PointF() = {}

        Public Property Length As Integer
            Get
                Return _points.Length
            End Get
            Set(value As Integer)
                Array.Resize(_points, value)
            End Set
        End Property

        Default Public Property Item(index As Integer) As PointF
            Get
                Return _points(index)
            End Get
            Set(value As PointF)
                _points(index) = value
            End Set
        End Property
    End Class

    Public Class ChartDataLabel
        Public Property Text As String = ""
        Public Property Visible As Boolean
        Public Property Offset As Integer
        Public Property Compass As LabelCompassEnum
        Public ReadOnly Property Style As New ChartStyle
    End Class

    Public Class ChartDataSeries
        Public Property Label As String = ""
        Public Property AutoEnumerate As Boolean
        Public ReadOnly Property LineStyle As New ChartLineStyle
        Public ReadOnly Property PointData As New PointDataArray
        Public ReadOnly Property X As New ChartDataArray
        Public ReadOnly Property Y As New ChartDataArray
        Public ReadOnly Property DataLabel As New ChartDataLabel

        ''' <summary>The series' Y values: from Y, else from PointData.</summary>
        Friend Function YValues() As Double()
            If Y.Values.Length > 0 Then Return Y.Values.Select(Function(v) Convert.ToDouble(v, CultureInfo.CurrentCulture)).ToArray()
            Dim list As New List(Of Double)
            For i As Integer = 0 To PointData.Length - 1
                list.Add(PointData(i).Y)
            Next
            Return list.ToArray()
        End Function
    End Class

    Public Class ChartDataSeriesCollection
        Inherits List(Of ChartDataSeries)

        Public Function AddNewSeries() As ChartDataSeries
            Dim s As New ChartDataSeries
            Add(s)
            Return s
        End Function
    End Class

    Public Class ChartData
        Public ReadOnly Property SeriesList As New ChartDataSeriesCollection
    End Class

    Public Class ChartGroup
        Public Property ChartType As Chart2DTypeEnum
        Public Property Stacked As Boolean
        Public ReadOnly Property Pie As New PieProperties
        Public ReadOnly Property ChartData As New ChartData
    End Class

    ''' <summary>The chart's one chart group, number 0 (the only one the callers use).</summary>
    Public Class ChartGroupsCollection
        ''' <summary>
        ''' Only group 0 exists, so ChartGroups(1) throws IndexOutOfRangeException here. In C1Chart,
        ''' ChartGroups holds two groups.
        ''' </summary>
        Private ReadOnly _groups As ChartGroup() = {New ChartGroup}

        Default Public ReadOnly Property Item(index As Integer) As ChartGroup
            Get
                Return _groups(index)
            End Get
        End Property
    End Class

    Public Class AttachMethodData
        Public Property GroupIndex As Integer
        Public Property SeriesIndex As Integer
        Public Property PointIndex As Integer
    End Class

    Public Class Label
        Public Property Text As String = ""
        Public Property Visible As Boolean = True
        Public Property Connected As Boolean
        Public Property Offset As Integer
        Public Property Compass As LabelCompassEnum
        Public Property AttachMethod As AttachMethodEnum
        Public ReadOnly Property AttachMethodData As New AttachMethodData
    End Class

    Public Class ChartLabelCollection
        Inherits List(Of Label)

        Public Function AddNewLabel() As Label
            Dim l As New Label
            Add(l)
            Return l
        End Function
    End Class

    Public Class ChartLabels
        Public ReadOnly Property DefaultLabelStyle As New ChartStyle
        Public ReadOnly Property LabelsCollection As New ChartLabelCollection
    End Class

    Public Class C1Chart
        Inherits Control
        Implements ISupportInitialize

        Private Shared ReadOnly Palette As Color() = {Color.SteelBlue, Color.Orange, Color.SeaGreen, Color.Firebrick, Color.MediumPurple, Color.Goldenrod, Color.Teal, Color.Gray}

        ''' <summary>
        ''' Render never reads this string, so setting it changes nothing drawn. In C1Chart, a
        ''' PropBag string reloads the chart's saved properties.
        ''' </summary>
        Public Property PropBag As String
        Public ReadOnly Property Style As New ChartStyle With {.BackColor = Color.White}
        Public ReadOnly Property Header As New ChartTitle
        Public ReadOnly Property Footer As New ChartTitle
        Public ReadOnly Property Legend As New ChartLegend
        Public ReadOnly Property ChartArea As New ChartAreaInfo
        Public ReadOnly Property ChartGroups As New ChartGroupsCollection
        Public ReadOnly Property ChartLabels As New ChartLabels

        Public Sub New()
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.SupportsTransparentBackColor, True)
        End Sub

        ''' <summary>The chart drawn on a bitmap of the chart's size.</summary>
        Public Function GetImage(format As ImageFormat) As Image
            Dim bmp As New Bitmap(Math.Max(Width, 1), Math.Max(Height, 1))
            Using g As Graphics = Graphics.FromImage(bmp)
                g.Clear(Color.White)
                Render(g, New Rectangle(0, 0, bmp.Width, bmp.Height))
            End Using
            Return bmp
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Render(e.Graphics, ClientRectangle)
        End Sub

        Private Function SeriesColor(s As ChartDataSeries, index As Integer) As Color
            Return If(s.LineStyle.Color.IsEmpty, Palette(index Mod Palette.Length), s.LineStyle.Color)
        End Function

        Private Sub Render(g As Graphics, bounds As Rectangle)
            g.SmoothingMode = SmoothingMode.AntiAlias
            If Style.BackColor.A > 0 Then
                Using b As New SolidBrush(Style.BackColor)
                    g.FillRectangle(b, bounds)
                End Using
            End If
            Dim r As RectangleF = RectangleF.Inflate(bounds, -6, -6)
            If Header.Visible AndAlso Header.Text <> "" Then
                Dim f As Font = If(Header.Style.Font, Font)
                Dim h As Single = g.MeasureString(Header.Text, f, CInt(r.Width)).Height
                DrawString(g, Header.Text, f, Color.Black, New RectangleF(r.X, r.Y, r.Width, h), StringAlignment.Center)
                r = RectangleF.FromLTRB(r.Left, r.Top + h + 4, r.Right, r.Bottom)
            End If
            If Footer.Visible AndAlso Footer.Text <> "" Then
                Dim f As Font = If(Footer.Style.Font, Font)
                Dim h As Single = g.MeasureString(Footer.Text, f, CInt(r.Width)).Height
                DrawString(g, Footer.Text, f, Color.Black, New RectangleF(r.X, r.Bottom - h, r.Width, h), StringAlignment.Center)
                r = RectangleF.FromLTRB(r.Left, r.Top, r.Right, r.Bottom - h - 4)
            End If
            Dim group As ChartGroup = ChartGroups(0)
            Dim series As ChartDataSeriesCollection = group.ChartData.SeriesList
            If Legend.Visible AndAlso series.Count > 0 Then r = DrawLegend(g, r, series)
            Select Case group.ChartType
                Case Chart2DTypeEnum.Pie : DrawPie(g, r, group)
                Case Else : DrawAxes(g, r, group)
            End Select
        End Sub

        Private Shared Sub DrawString(g As Graphics, text As String, f As Font, c As Color, box As RectangleF, align As StringAlignment)
            Using b As New SolidBrush(c), sf As New StringFormat With {.Alignment = align, .LineAlignment = StringAlignment.Center}
                g.DrawString(text, f, b, box, sf)
            End Using
        End Sub

        Private Function DrawLegend(g As Graphics, r As RectangleF, series As ChartDataSeriesCollection) As RectangleF
            Dim f As Font = If(Legend.Style.Font, Font)
            Dim lineH As Single = f.GetHeight(g) + 2
            Dim w As Single = 0
            For Each s As ChartDataSeries In series
                w = Math.Max(w, g.MeasureString(s.Label, f).Width)
            Next
            w += lineH + 8
            Dim x As Single = r.Right - w
            Dim y As Single = r.Top + Math.Max(0, (r.Height - lineH * series.Count) / 2)
            For i As Integer = 0 To series.Count - 1
                Using b As New SolidBrush(SeriesColor(series(i), i))
                    g.FillRectangle(b, x, y + 2, lineH - 4, lineH - 4)
                End Using
                DrawString(g, series(i).Label, f, Color.Black, New RectangleF(x + lineH, y, w - lineH, lineH), StringAlignment.Near)
                y += lineH
            Next
            Return RectangleF.FromLTRB(r.Left, r.Top, r.Right - w - 6, r.Bottom)
        End Function

        ''' <summary>"{%YVAL:0.00%}" and the like: the value in the format given, a trailing % shown as it is.</summary>
        Private Shared Function FormatLabel(text As String, value As Double) As String
            Return Regex.Replace(text, "\{%YVAL(?::([^}]*))?\}", Function(m) value.ToString(m.Groups(1).Value.Replace("%", "\%"), CultureInfo.CurrentCulture))
        End Function

        Private Sub DrawPie(g As Graphics, r As RectangleF, group As ChartGroup)
            Dim series As ChartDataSeriesCollection = group.ChartData.SeriesList
            Dim values As New List(Of Double)
            For Each s As ChartDataSeries In series
                Dim v As Double() = s.YValues()
                values.Add(If(v.Length > 0, Math.Max(0, v(0)), 0))
            Next
            Dim total As Double = values.Sum()
            If total <= 0 Then Return
            Dim d As Single = Math.Min(r.Width, r.Height) * 0.75F
            Dim pie As New RectangleF(r.X + (r.Width - d) / 2, r.Y + (r.Height - d) / 2, d, d)
            Dim center As New PointF(pie.X + d / 2, pie.Y + d / 2)
            Dim angle As Single = group.Pie.Start
            Dim f As Font = If(ChartLabels.DefaultLabelStyle.Font, Font)
            For i As Integer = 0 To series.Count - 1
                Dim sweep As Single = CSng(values(i) / total * 360)
                Using b As New SolidBrush(SeriesColor(series(i), i))
                    If sweep > 0 Then g.FillPie(b, pie.X, pie.Y, pie.Width, pie.Height, angle, sweep)
                End Using
                Dim mid As Double = (angle + sweep / 2) * Math.PI / 180
                If series(i).DataLabel.Visible AndAlso series(i).DataLabel.Text <> "" Then
                    Dim p As New PointF(CSng(center.X + Math.Cos(mid) * d * 0.33), CSng(center.Y + Math.Sin(mid) * d * 0.33))
                    DrawString(g, FormatLabel(series(i).DataLabel.Text, values(i)), f, Color.Black, New RectangleF(p.X - 40, p.Y - 10, 80, 20), StringAlignment.Center)
                End If
                For Each l As Label In ChartLabels.LabelsCollection
                    If l.Visible AndAlso l.AttachMethod = AttachMethodEnum.DataIndex AndAlso l.AttachMethodData.SeriesIndex = i AndAlso l.Text <> "" Then
                        Dim edge As New PointF(CSng(center.X + Math.Cos(mid) * d / 2), CSng(center.Y + Math.Sin(mid) * d / 2))
                        ' Every attached label goes outward along its slice's middle radius, d / 2
                        ' + Offset + 8 from the centre, and Compass is never read. In C1Chart, the
                        ' label's Compass decides where it sits.
                        Dim p As New PointF(CSng(center.X + Math.Cos(mid) * (d / 2 + l.Offset + 8)), CSng(center.Y + Math.Sin(mid) * (d / 2 + l.Offset + 8)))
                        If l.Connected Then g.DrawLine(Pens.Gray, edge, p)
                        Dim sz As SizeF = g.MeasureString(l.Text, f)
                        Dim box As New RectangleF(If(Math.Cos(mid) >= 0, p.X, p.X - sz.Width), p.Y - sz.Height / 2, sz.Width, sz.Height)
                        Using b As New SolidBrush(ChartLabels.DefaultLabelStyle.BackColor)
                            g.FillRectangle(b, box)
                        End Using
                        If ChartLabels.DefaultLabelStyle.Border.BorderStyle <> BorderStyleEnum.None Then g.DrawRectangle(Pens.Gray, box.X, box.Y, box.Width, box.Height)
                        DrawString(g, l.Text, f, Color.Black, box, StringAlignment.Near)
                    End If
                Next
                angle += sweep
            Next
        End Sub

        ''' <summary>A bar chart (stacked when the group says so) with its value and category axes.</summary>
        Private Sub DrawAxes(g As Graphics, r As RectangleF, group As ChartGroup)
            Dim series As ChartDataSeriesCollection = group.ChartData.SeriesList
            Dim f As Font = Font
            Dim data As New List(Of Double())
            Dim n As Integer = 0
            Dim cats As Object() = {}
            For Each s As ChartDataSeries In series
                data.Add(s.YValues())
                n = Math.Max(n, data(data.Count - 1).Length)
                If cats.Length = 0 AndAlso s.X.Values.Length > 0 Then cats = s.X.Values
            Next
            Dim lo As Double = 0, hi As Double = 0
            For i As Integer = 0 To n - 1
                Dim pos As Double = 0, neg As Double = 0
                For Each v As Double() In data
                    If i >= v.Length Then Continue For
                    If group.Stacked Then
                        If v(i) >= 0 Then pos += v(i) Else neg += v(i)
                    Else
                        pos = Math.Max(pos, v(i)) : neg = Math.Min(neg, v(i))
                    End If
                Next
                hi = Math.Max(hi, pos) : lo = Math.Min(lo, neg)
            Next
            If Not Double.IsNaN(ChartArea.AxisY.Min) Then lo = ChartArea.AxisY.Min
            If hi <= lo Then hi = lo + 1
            Dim stepV As Double = NiceStep((hi - lo) / 5)
            hi = Math.Ceiling(hi / stepV) * stepV
            Dim lineH As Single = f.GetHeight(g)
            Dim labelW As Single = Math.Max(g.MeasureString(hi.ToString("G6"), f).Width, g.MeasureString(lo.ToString("G6"), f).Width)
            Dim plot As RectangleF = RectangleF.FromLTRB(r.Left + labelW + If(ChartArea.AxisY.Text <> "", lineH + 4, 0) + 4, r.Top + lineH / 2, r.Right - 4, r.Bottom - lineH * If(ChartArea.AxisX.Text <> "", 2, 1) - 6)
            If plot.Width <= 0 OrElse plot.Height <= 0 Then Return
            Dim yOf = Function(v As Double) CSng(plot.Bottom - (v - lo) / (hi - lo) * plot.Height)
            Dim v0 As Double = lo
            While v0 <= hi + stepV / 2
                Dim y As Single = yOf(v0)
                g.DrawLine(Pens.Gainsboro, plot.Left, y, plot.Right, y)
                DrawString(g, v0.ToString("G6"), f, Color.Black, New RectangleF(plot.Left - labelW - 4, y - lineH / 2, labelW, lineH), StringAlignment.Far)
                v0 += stepV
            End While
            g.DrawLine(Pens.Black, plot.Left, plot.Top, plot.Left, plot.Bottom)
            g.DrawLine(Pens.Black, plot.Left, plot.Bottom, plot.Right, plot.Bottom)
            If n = 0 Then Return
            Dim slot As Single = plot.Width / n
            For i As Integer = 0 To n - 1
                Dim cat As String = If(i < cats.Length, Convert.ToString(cats(i), CultureInfo.CurrentCulture), (i + 1).ToString())
                DrawString(g, cat, f, Color.Black, New RectangleF(plot.Left + i * slot, plot.Bottom + 2, slot, lineH), StringAlignment.Center)
                Dim pos As Double = 0, neg As Double = 0
                For j As Integer = 0 To data.Count - 1
                    If i >= data(j).Length Then Continue For
                    Dim v As Double = data(j)(i)
                    Dim x As Single, w As Single, y1 As Single, y2 As Single
                    If group.Stacked Then
                        x = plot.Left + i * slot + slot * 0.15F : w = slot * 0.7F
                        Dim baseV As Double = If(v >= 0, pos, neg)
                        y1 = yOf(baseV) : y2 = yOf(baseV + v)
                        If v >= 0 Then pos += v Else neg += v
                    Else
                        w = slot * 0.7F / data.Count
                        x = plot.Left + i * slot + slot * 0.15F + j * w
                        y1 = yOf(Math.Max(lo, 0)) : y2 = yOf(v)
                    End If
                    Using b As New SolidBrush(SeriesColor(series(j), j))
                        g.FillRectangle(b, x, Math.Min(y1, y2), w, Math.Abs(y1 - y2))
                    End Using
                Next
            Next
            If ChartArea.AxisX.Text <> "" Then DrawString(g, ChartArea.AxisX.Text, f, Color.Black, New RectangleF(plot.Left, plot.Bottom + lineH + 2, plot.Width, lineH), StringAlignment.Center)
            If ChartArea.AxisY.Text <> "" Then
                Dim state As GraphicsState = g.Save()
                g.TranslateTransform(r.Left, plot.Top + plot.Height / 2)
                g.RotateTransform(-90)
                DrawString(g, ChartArea.AxisY.Text, f, Color.Black, New RectangleF(-plot.Height / 2, 0, plot.Height, lineH), StringAlignment.Center)
                g.Restore(state)
            End If
        End Sub

        Private Shared Function NiceStep(raw As Double) As Double
            Dim mag As Double = Math.Pow(10, Math.Floor(Math.Log10(raw)))
            For Each m As Double In {1, 2, 2.5, 5, 10}
                If raw <= m * mag Then Return m * mag
            Next
            Return 10 * mag
        End Function

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace

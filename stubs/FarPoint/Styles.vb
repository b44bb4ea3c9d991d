' Stands in for FarPoint Spread (FarPoint.Win, FarPoint.Win.Spread, GrapeCity.Spreadsheet.Win): styles, borders,
' pictures, grid lines, skins, tips and the header and focus renderers.
Imports System.Drawing
Imports System.Windows.Forms

Namespace GrapeCity.Spreadsheet.Win

    ''' <summary>Appearance shared by cells, rows, columns and the default styles. An empty colour means "not set here".</summary>
    Public Class BaseStyleInfo
        Friend mLocked As Boolean?
        Public Property BackColor As Color = Color.Empty
        Public Property ForeColor As Color = Color.Empty
        Public Property Locked As Boolean
            Get
                Return mLocked.GetValueOrDefault(False)
            End Get
            Set(value As Boolean)
                mLocked = value
            End Set
        End Property
    End Class

End Namespace

Namespace FarPoint.Win

    ''' <summary>Draws the border of a cell.</summary>
    Public Interface IBorder
        Sub Paint(g As Graphics, r As Rectangle)
    End Interface

    Public Class LineBorder
        Implements IBorder
        Private ReadOnly mColor As Color, mThickness As Integer
        Public Sub New(color As Color, Optional thickness As Integer = 1)
            mColor = color : mThickness = thickness
        End Sub
        Public Sub Paint(g As Graphics, r As Rectangle) Implements IBorder.Paint
            If mThickness <= 0 Then Return
            Using p As New Pen(mColor, mThickness)
                p.Alignment = Drawing2D.PenAlignment.Inset
                g.DrawRectangle(p, r.X, r.Y, r.Width - 1, r.Height - 1)
            End Using
        End Sub
    End Class

    ''' <summary>A border that draws nothing; set on a cell it hides any border the cell had.</summary>
    Public Class EmptyBorder
        Implements IBorder
        Public Sub Paint(g As Graphics, r As Rectangle) Implements IBorder.Paint
        End Sub
    End Class

    ''' <summary>An image shown in a cell, stretched to the cell or centred at its own size.</summary>
    Public Class Picture
        Public ReadOnly Property Image As Image
        Public Property Style As RenderStyle = RenderStyle.Normal
        Public Sub New(image As Image)
            Me.Image = image
        End Sub
        Friend Sub Paint(g As Graphics, r As Rectangle)
            If Image Is Nothing Then Return
            If Style = RenderStyle.Stretch Then
                g.DrawImage(Image, r)
            Else
                g.DrawImage(Image, r.X + (r.Width - Image.Width) \ 2, r.Y + (r.Height - Image.Height) \ 2, Image.Width, Image.Height)
            End If
        End Sub
    End Class

End Namespace

Namespace FarPoint.Win.SuperEdit

    ''' <summary>The number settings of the user's region.</summary>
    Public Class RegionalSettings
        Public Shared ReadOnly Property DefaultSettings As New RegionalSettings
        Public ReadOnly Property DecimalSeparator As String
            Get
                Return Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
            End Get
        End Property
    End Class

End Namespace

Namespace FarPoint.Win.Spread

    ''' <summary>A style of cells. Unset values (empty colours, Nothing) fall through to the row, column and default styles.</summary>
    Public Class StyleInfo
        Inherits GrapeCity.Spreadsheet.Win.BaseStyleInfo
        Friend mHAlign As CellHorizontalAlignment?, mVAlign As CellVerticalAlignment?
        Friend CellType As CellType.BaseCellType
        Friend Border As FarPoint.Win.IBorder
        Friend Padding As CellPadding
        Friend TextIndent As Integer?
        Friend NoteStyle As NoteStyle?
        Friend NoteIndicatorSize As Size = Size.Empty
        Friend LockForeColor As Color = Color.Empty

        Public Property Font As Font
        Public Property NoteIndicatorColor As Color = Color.Empty
        ''' <summary>Name of the named style this one is based on.</summary>
        Public Property Parent As String
        ''' <summary>Draws header cells of this style (an EnhancedColumnHeaderRenderer or EnhancedRowHeaderRenderer).</summary>
        Public Property Renderer As Object
        Public Property VisualStyles As FarPoint.Win.VisualStyles
        Public Property HorizontalAlignment As CellHorizontalAlignment
            Get
                Return mHAlign.GetValueOrDefault(CellHorizontalAlignment.General)
            End Get
            Set(value As CellHorizontalAlignment)
                mHAlign = value
            End Set
        End Property
        Public Property VerticalAlignment As CellVerticalAlignment
            Get
                Return mVAlign.GetValueOrDefault(CellVerticalAlignment.General)
            End Get
            Set(value As CellVerticalAlignment)
                mVAlign = value
            End Set
        End Property
    End Class

    Public Class CellPadding
        Public Property Left As Integer
        Public Property Top As Integer
        Public Property Right As Integer
        Public Property Bottom As Integer
        Public Sub New()
        End Sub
        Public Sub New(left As Integer, top As Integer, right As Integer, bottom As Integer)
            Me.Left = left : Me.Top = top : Me.Right = right : Me.Bottom = bottom
        End Sub
    End Class

    ''' <summary>How the lines between cells are drawn.</summary>
    Public Class GridLine
        Friend ReadOnly Type As GridLineType, Color As Color
        Public Sub New(type As GridLineType, Optional color As Color = Nothing)
            Me.Type = type
            Me.Color = If(color.IsEmpty, SystemColors.ControlDark, color)
        End Sub
        Friend Sub Draw(g As Graphics, x1 As Integer, y1 As Integer, x2 As Integer, y2 As Integer)
            Select Case Type
                Case GridLineType.None
                Case GridLineType.Flat
                    Using p As New Pen(Color) : g.DrawLine(p, x1, y1, x2, y2) : End Using
                Case Else
                    Dim light As Color = SystemColors.ControlLightLight, dark As Color = SystemColors.ControlDark
                    If Type = GridLineType.Lowered Then
                        light = SystemColors.ControlDark : dark = SystemColors.ControlLightLight
                    End If
                    Using p As New Pen(dark) : g.DrawLine(p, x1, y1, x2, y2) : End Using
                    Using p As New Pen(light)
                        If y1 = y2 Then g.DrawLine(p, x1, y1 - 1, x2, y2 - 1) Else g.DrawLine(p, x1 - 1, y1, x2 - 1, y2)
                    End Using
            End Select
        End Sub
    End Class

    ''' <summary>A set of colours and grid lines applied to a whole sheet at once.</summary>
    Public Class SheetSkin
        Friend ReadOnly BackColor As Color, CellBackColor As Color, CellForeColor As Color,
            GridLineColor As Color, GridLines As GridLines, HeaderBackColor As Color, HeaderForeColor As Color
        ''' <summary>
        ''' This stub keeps only the first seven colours and the grid-line flags. The name and every
        ''' later colour, flag and style name are ignored, whereas the library's SheetSkin keeps
        ''' them, for example as its Name.
        ''' </summary>
        Public Sub New(name As String, backColor As Color, cellBackColor As Color, cellForeColor As Color, gridLineColor As Color,
                       gridLines As GridLines, headerBackColor As Color, headerForeColor As Color,
                       color3 As Color, color4 As Color, color5 As Color, color6 As Color, color7 As Color, color8 As Color,
                       option1 As Boolean, option2 As Boolean, option3 As Boolean, option4 As Boolean,
                       option5 As Boolean, option6 As Boolean, option7 As Boolean, option8 As Boolean,
                       style1 As String, style2 As String, style3 As String, style4 As String, style5 As String)
            Me.BackColor = backColor : Me.CellBackColor = cellBackColor : Me.CellForeColor = cellForeColor
            Me.GridLineColor = gridLineColor : Me.GridLines = gridLines
            Me.HeaderBackColor = headerBackColor : Me.HeaderForeColor = headerForeColor
        End Sub
        Friend Sub Apply(sheet As SheetView)
            If Not BackColor.IsEmpty Then sheet.GrayAreaBackColor = BackColor : sheet.DefaultStyle.BackColor = BackColor
            If Not CellBackColor.IsEmpty Then sheet.DefaultStyle.BackColor = CellBackColor
            If Not CellForeColor.IsEmpty Then sheet.DefaultStyle.ForeColor = CellForeColor
            Dim lineColor As Color = If(GridLineColor.IsEmpty, SystemColors.ControlDark, GridLineColor)
            sheet.HorizontalGridLine = New GridLine(If((GridLines And GridLines.Horizontal) <> 0, GridLineType.Flat, GridLineType.None), lineColor)
            sheet.VerticalGridLine = New GridLine(If((GridLines And GridLines.Vertical) <> 0, GridLineType.Flat, GridLineType.None), lineColor)
            For Each s As StyleInfo In {sheet.ColumnHeader.DefaultStyle, sheet.RowHeader.DefaultStyle, sheet.SheetCornerStyle}
                If Not HeaderBackColor.IsEmpty Then s.BackColor = HeaderBackColor
                If Not HeaderForeColor.IsEmpty Then s.ForeColor = HeaderForeColor
            Next
        End Sub
    End Class

    ''' <summary>Colours and font of the tips shown over cells.</summary>
    Public Class TipAppearance
        Public Property BackColor As Color = SystemColors.Info
        Public Property ForeColor As Color = SystemColors.InfoText
        Public Property Font As Font
    End Class

    ''' <summary>Draws the frame around the active cell.</summary>
    Public Class SolidFocusIndicatorRenderer
        Friend ReadOnly Color As Color, Thickness As Integer
        Public Sub New()
            Me.New(Color.Black, 1)
        End Sub
        Public Sub New(color As Color, thickness As Integer)
            Me.Color = color : Me.Thickness = thickness
        End Sub
        Friend Sub Paint(g As Graphics, r As Rectangle)
            If Thickness <= 0 Then Return
            Using p As New Pen(Color, Thickness)
                p.Alignment = Drawing2D.PenAlignment.Inset
                g.DrawRectangle(p, r.X, r.Y, r.Width - 1, r.Height - 1)
            End Using
        End Sub
    End Class

    ''' <summary>Draws the parts of the control around the cells.</summary>
    Public Class EnhancedInterfaceRenderer
        ''' <summary>Colour of the area past the last row and column.</summary>
        Public Property GrayAreaColor As Color = Color.Empty
    End Class

End Namespace

Namespace FarPoint.Win.Spread.CellType

    ''' <summary>Draws column header cells.</summary>
    Public Class EnhancedColumnHeaderRenderer
        Public Property WordWrap As Boolean = True
    End Class

    ''' <summary>Draws row header cells.</summary>
    Public Class EnhancedRowHeaderRenderer
        Public Property WordWrap As Boolean = True
    End Class

End Namespace

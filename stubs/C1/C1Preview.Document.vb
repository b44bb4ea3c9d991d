' Stand-in for ComponentOne C1.C1Preview (C1.Win.C1Preview.4.dll): C1PrintDocument with its body,
' page layout and page settings. Generate lays the body's render objects out onto pages (see
' C1Preview.Layout.vb); the pages are drawn by the preview, printed through
' System.Drawing.Printing and exported by the preview's Save button.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Printing

Namespace C1.C1Preview

    Public Class C1PageSettings
        Public Property Landscape As Boolean
        Friend Property PaperWidth As Unit = New Unit(8.5, UnitTypeEnum.Inch)
        Friend Property PaperHeight As Unit = New Unit(11, UnitTypeEnum.Inch)
        Public Property LeftMargin As Unit = New Unit(1, UnitTypeEnum.Inch)
        Public Property TopMargin As Unit = New Unit(1, UnitTypeEnum.Inch)
        Public Property RightMargin As Unit = New Unit(1, UnitTypeEnum.Inch)
        Public Property BottomMargin As Unit = New Unit(1, UnitTypeEnum.Inch)

        Public Sub New()
        End Sub

        Public Sub New(landscape As Boolean, paperWidth As String, paperHeight As String, leftMargin As String, topMargin As String,
                       rightMargin As String, bottomMargin As String, paperSource As PaperSourceKind, paperSourceRawKind As Integer,
                       printerName As String, resolutionKind As PrinterResolutionKind, resolutionX As Integer, resolutionY As Integer)
            Me.Landscape = landscape
            Me.PaperWidth = paperWidth
            Me.PaperHeight = paperHeight
            Me.LeftMargin = leftMargin
            Me.TopMargin = topMargin
            Me.RightMargin = rightMargin
            Me.BottomMargin = bottomMargin
        End Sub

        ''' <summary>The width of the page as it lies (the paper's height when landscape).</summary>
        Public ReadOnly Property Width As Unit
            Get
                Return If(Landscape, PaperHeight, PaperWidth)
            End Get
        End Property

        Friend ReadOnly Property Height As Unit
            Get
                Return If(Landscape, PaperWidth, PaperHeight)
            End Get
        End Property
    End Class

    ''' <summary>Page settings with the header, footer and watermark drawn on every page.</summary>
    Public Class PageLayout
        Public Property PageSettings As New C1PageSettings
        Public Property PageHeader As RenderObject
        Public Property PageFooter As RenderObject
        Public Property Watermark As RenderObject
    End Class

    Public Class PageLayouts
        Public ReadOnly Property [Default] As New PageLayout
    End Class

    Public Class DocumentInfo
        Public Property Author As String = ""
        Public Property Comment As String = ""
        Public Property Company As String = ""
        Public Property Creator As String = ""
    End Class

    ''' <summary>One laid-out page: its size in points and the drawing steps that paint it.</summary>
    Friend Class DocPage
        Friend WidthPt As Single
        Friend HeightPt As Single
        Friend ReadOnly Ops As New List(Of Action(Of Graphics))
    End Class

    Public Class C1PrintDocument
        Inherits Component
        Implements ISupportInitialize

        Private Shared _measurement As Graphics
        Private _pageLayout As PageLayout
        Friend Pages As New List(Of DocPage)

        ''' <summary>Raised when Generate or Clear changes the pages.</summary>
        Friend Event PagesChanged As EventHandler

        Public ReadOnly Property Body As New RenderArea
        Public ReadOnly Property PageLayouts As New PageLayouts
        Public ReadOnly Property DocumentInfo As New DocumentInfo
        Public Property Stacking As StackingRulesEnum
        Public Property TagsInputDialogClass As Type

        Public Property PageLayout As PageLayout
            Get
                Return If(_pageLayout, PageLayouts.Default)
            End Get
            Set(value As PageLayout)
                _pageLayout = value
            End Set
        End Property

        ''' <summary>A screen-resolution (96 dpi, pixel unit) Graphics for measuring text.</summary>
        Public Shared ReadOnly Property MeasurementGraphics As Graphics
            Get
                If _measurement Is Nothing Then
                    Dim bmp As New Bitmap(1, 1)
                    bmp.SetResolution(96, 96)
                    _measurement = Graphics.FromImage(bmp)
                    _measurement.PageUnit = GraphicsUnit.Pixel
                End If
                Return _measurement
            End Get
        End Property

        ''' <summary>Removes the body's objects and the pages made from them.</summary>
        Public Sub Clear()
            Body.Children.Clear()
            Pages = New List(Of DocPage)
            RaiseEvent PagesChanged(Me, EventArgs.Empty)
        End Sub

        ''' <summary>Lays the body out onto pages.</summary>
        Public Sub Generate()
            Pages = New DocLayout(Me).Run()
            RaiseEvent PagesChanged(Me, EventArgs.Empty)
        End Sub

        Friend ReadOnly Property PageCount As Integer
            Get
                Return Pages.Count
            End Get
        End Property

        ''' <summary>Paints page <paramref name="index"/> on a Graphics whose world unit is the point.</summary>
        Friend Sub DrawPage(g As Graphics, index As Integer)
            For Each op As Action(Of Graphics) In Pages(index).Ops
                op(g)
            Next
        End Sub

        ''' <summary>Page <paramref name="index"/> as a white bitmap at <paramref name="dpi"/>.</summary>
        Friend Function RenderPageImage(index As Integer, dpi As Single) As Bitmap
            Dim p As DocPage = Pages(index)
            Dim bmp As New Bitmap(CInt(Math.Ceiling(p.WidthPt * dpi / 72)), CInt(Math.Ceiling(p.HeightPt * dpi / 72)))
            bmp.SetResolution(dpi, dpi)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.Clear(Color.White)
                g.PageUnit = GraphicsUnit.Pixel
                g.ScaleTransform(dpi / 72, dpi / 72)
                g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                g.TextRenderingHint = Text.TextRenderingHint.AntiAlias
                DrawPage(g, index)
            End Using
            Return bmp
        End Function

        ''' <summary>A System.Drawing.Printing document that prints the pages.</summary>
        Friend Function MakePrintDocument() As PrintDocument
            Dim pd As New PrintDocument()
            pd.DefaultPageSettings.Landscape = PageLayout.PageSettings.Landscape
            Dim current As Integer = 0
            Dim last As Integer = 0
            AddHandler pd.BeginPrint, Sub(s, e)
                                          current = 0
                                          last = Pages.Count - 1
                                          If pd.PrinterSettings.PrintRange = PrintRange.SomePages Then
                                              current = Math.Max(0, pd.PrinterSettings.FromPage - 1)
                                              last = Math.Min(last, pd.PrinterSettings.ToPage - 1)
                                          End If
                                      End Sub
            AddHandler pd.PrintPage, Sub(s, e)
                                         If current > last Then e.HasMorePages = False : Return
                                         ' The Graphics counts hundredths of an inch from the printer's hard margin, not from the paper's edge.
                                         e.Graphics.PageUnit = GraphicsUnit.Display
                                         e.Graphics.TranslateTransform(-e.PageSettings.HardMarginX, -e.PageSettings.HardMarginY)
                                         e.Graphics.ScaleTransform(100 / 72.0F, 100 / 72.0F)
                                         DrawPage(e.Graphics, current)
                                         current += 1
                                         e.HasMorePages = current <= last
                                     End Sub
            Return pd
        End Function

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace

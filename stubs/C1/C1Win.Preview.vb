' Stand-in for ComponentOne C1.Win.C1Preview (C1.Win.C1Preview.4.dll): the print preview control
' and dialog. The preview pane shows the pages of its C1PrintDocument at the zoom set; the toolbars
' are Windows Forms tool strips whose Print button prints through System.Drawing.Printing, Save
' exports (see C1Preview.Export.vb), and the navigation and zoom buttons move and zoom the view.
' Text search, page setup and the page view buttons are there for the designer code but do nothing.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms
Imports C1.C1Preview

Namespace C1.Win.C1Preview

    Public Enum C1PreviewActionFlags As Long
        None = 0
    End Enum

    Public Enum ZoomModeEnum
        PageWidth = 1
        WholePage = 2
        Custom = 4
    End Enum

    Public Enum ShowRulersFlags
        None = 0
    End Enum

    ''' <summary>An export format offered by the Save button, by its key.</summary>
    Public Class ExporterOptions
        Public ReadOnly Property FormatKey As String

        Public Sub New(formatKey As String, optionsFormClassName As String, option1 As Boolean, option2 As Boolean, option3 As Boolean)
            Me.FormatKey = formatKey
        End Sub
    End Class

    Public Class ExportOptions
        Public Property Content As ExporterOptions() = {}
        Public Property DefaultFormatKey As String = ""
    End Class

    ''' <summary>The thumbnails pane of the navigation panel.</summary>
    Public Class C1PreviewThumbnailView
        Inherits Panel
        ''' <summary>
        ''' In this stub the thumbnails pane is an empty panel that never draws page images, so this
        ''' flag has no effect, unlike the library, whose thumbnail view lists small images of the
        ''' document's pages.
        ''' </summary>
        Public Property UseImageAsThumbnail As Boolean
    End Class

    ''' <summary>The scrolling view that shows a document's pages, one under another.</summary>
    Public Class C1PreviewPane
        Inherits Panel
        Implements ISupportInitialize

        Private Const Gap As Integer = 12
        Private Const PixelsPerPoint As Double = 96 / 72
        Private _doc As C1PrintDocument
        Private _zoom As Double = 1
        Private _zoomMode As ZoomModeEnum = ZoomModeEnum.Custom

        ''' <summary>Raised when the pages, the zoom or the page at the top of the view change.</summary>
        Friend Event ViewChanged As EventHandler

        Public Sub New()
            AutoScroll = True
            DoubleBuffered = True
            BackColor = SystemColors.ControlDark
        End Sub

        ''' <summary>
        ''' ShowRulers is only stored in this stub and no rulers are ever drawn, unlike the
        ''' library's pane, which shows rulers for the flags set.
        ''' </summary>
        Public Property ShowRulers As ShowRulersFlags
        Public Property ShowPageOutline As Boolean
        Public Property IntegrateExternalTools As Boolean
        Public ReadOnly Property ExportOptions As New ExportOptions

        Public Property Document As C1PrintDocument
            Get
                Return _doc
            End Get
            Set(value As C1PrintDocument)
                If _doc IsNot Nothing Then RemoveHandler _doc.PagesChanged, AddressOf OnPagesChanged
                _doc = value
                If _doc IsNot Nothing Then AddHandler _doc.PagesChanged, AddressOf OnPagesChanged
                OnPagesChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property ZoomFactor As Double
            Get
                Return EffectiveZoom()
            End Get
            Set(value As Double)
                _zoom = Math.Max(0.05, Math.Min(value, 20))
                _zoomMode = ZoomModeEnum.Custom
                UpdateView()
            End Set
        End Property

        Public Property ZoomMode As ZoomModeEnum
            Get
                Return _zoomMode
            End Get
            Set(value As ZoomModeEnum)
                _zoomMode = value
                UpdateView()
            End Set
        End Property

        Friend ReadOnly Property PageCount As Integer
            Get
                Return If(_doc Is Nothing, 0, _doc.PageCount)
            End Get
        End Property

        Private Sub OnPagesChanged(sender As Object, e As EventArgs)
            AutoScrollPosition = Point.Empty
            UpdateView()
        End Sub

        Private Function EffectiveZoom() As Double
            If PageCount = 0 OrElse _zoomMode = ZoomModeEnum.Custom Then Return _zoom
            Dim p As DocPage = _doc.Pages(0)
            Dim byWidth As Double = (ClientSize.Width - 2 * Gap - SystemInformation.VerticalScrollBarWidth) / (p.WidthPt * PixelsPerPoint)
            Select Case _zoomMode
                Case ZoomModeEnum.PageWidth : Return Math.Max(0.05, byWidth)
                Case Else : Return Math.Max(0.05, Math.Min(byWidth, (ClientSize.Height - 2 * Gap) / (p.HeightPt * PixelsPerPoint)))
            End Select
        End Function

        ''' <summary>The page rectangles in pixels, before scrolling.</summary>
        Private Function PageRects() As List(Of Rectangle)
            Dim list As New List(Of Rectangle)
            If PageCount = 0 Then Return list
            Dim k As Double = EffectiveZoom() * PixelsPerPoint
            Dim widest As Integer = 0
            For Each p As DocPage In _doc.Pages
                widest = Math.Max(widest, CInt(p.WidthPt * k))
            Next
            Dim y As Integer = Gap
            For Each p As DocPage In _doc.Pages
                Dim w As Integer = CInt(p.WidthPt * k), h As Integer = CInt(p.HeightPt * k)
                Dim x As Integer = Gap + Math.Max(0, (Math.Max(widest, ClientSize.Width - 2 * Gap) - w) \ 2)
                list.Add(New Rectangle(x, y, w, h))
                y += h + Gap
            Next
            Return list
        End Function

        Private Sub UpdateView()
            Dim rects As List(Of Rectangle) = PageRects()
            If rects.Count = 0 Then
                AutoScrollMinSize = Size.Empty
            Else
                Dim last As Rectangle = rects(rects.Count - 1)
                Dim widest As Integer = 0
                For Each r As Rectangle In rects
                    widest = Math.Max(widest, r.Right)
                Next
                AutoScrollMinSize = New Size(widest + Gap, last.Bottom + Gap)
            End If
            Invalidate()
            RaiseEvent ViewChanged(Me, EventArgs.Empty)
        End Sub

        ''' <summary>The index of the page at the top of the view.</summary>
        Friend ReadOnly Property CurrentPage As Integer
            Get
                Dim rects As List(Of Rectangle) = PageRects()
                Dim top As Integer = -AutoScrollPosition.Y + ClientSize.Height \ 3
                For i As Integer = 0 To rects.Count - 1
                    If rects(i).Bottom + Gap > top Then Return i
                Next
                Return Math.Max(0, rects.Count - 1)
            End Get
        End Property

        Friend Sub GoToPage(index As Integer)
            Dim rects As List(Of Rectangle) = PageRects()
            If rects.Count = 0 Then Return
            index = Math.Max(0, Math.Min(index, rects.Count - 1))
            AutoScrollPosition = New Point(-AutoScrollPosition.X, rects(index).Top - Gap)
            Invalidate()
            RaiseEvent ViewChanged(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub OnScroll(se As ScrollEventArgs)
            MyBase.OnScroll(se)
            Invalidate()
            RaiseEvent ViewChanged(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
            MyBase.OnMouseWheel(e)
            Invalidate()
            RaiseEvent ViewChanged(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub OnMouseEnter(e As EventArgs)
            MyBase.OnMouseEnter(e)
            Focus()
        End Sub

        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            If _zoomMode <> ZoomModeEnum.Custom Then UpdateView() Else Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If PageCount = 0 Then Return
            Dim g As Graphics = e.Graphics
            Dim zoom As Single = CSng(EffectiveZoom())
            Dim rects As List(Of Rectangle) = PageRects()
            For i As Integer = 0 To rects.Count - 1
                Dim r As Rectangle = rects(i)
                r.Offset(AutoScrollPosition)
                If r.Bottom < 0 OrElse r.Top > ClientSize.Height Then Continue For
                g.FillRectangle(Brushes.Gray, New Rectangle(r.X + 3, r.Y + 3, r.Width, r.Height))
                g.FillRectangle(Brushes.White, r)
                g.DrawRectangle(Pens.Black, r)
                Dim state As Drawing2D.GraphicsState = g.Save()
                g.SetClip(r)
                g.TranslateTransform(r.X, r.Y)
                g.ScaleTransform(CSng(zoom * PixelsPerPoint), CSng(zoom * PixelsPerPoint))
                g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                _doc.DrawPage(g, i)
                g.Restore(state)
            Next
        End Sub

        ''' <summary>Prints the document through a print dialog.</summary>
        Friend Sub PrintDocument()
            If PageCount = 0 Then Return
            Using pd As Printing.PrintDocument = _doc.MakePrintDocument(), dlg As New PrintDialog()
                dlg.Document = pd
                dlg.AllowSomePages = True
                dlg.PrinterSettings.FromPage = 1
                dlg.PrinterSettings.ToPage = PageCount
                If dlg.ShowDialog(Me) = DialogResult.OK Then pd.Print()
            End Using
        End Sub

        ''' <summary>Saves the document in a format the export options offer.</summary>
        Friend Sub ExportDocument()
            If PageCount = 0 Then Return
            Dim kinds As New List(Of String)
            For Each o As ExporterOptions In ExportOptions.Content
                Dim k As String = o.FormatKey.Replace("ExportProvider", "")
                If Not kinds.Contains(k) Then kinds.Add(k)
            Next
            If kinds.Count = 0 Then kinds.Add("Pdf")
            Dim filters As New List(Of String)
            For Each k As String In kinds
                Dim ext As String = If(k = "Jpeg", "jpg", If(k = "Tiff", "tif", k.ToLowerInvariant()))
                filters.Add(k.ToUpperInvariant() & " (*." & ext & ")|*." & ext)
            Next
            Using dlg As New SaveFileDialog()
                dlg.Filter = String.Join("|", filters)
                Dim def As Integer = kinds.IndexOf(ExportOptions.DefaultFormatKey.Replace("ExportProvider", ""))
                dlg.FilterIndex = Math.Max(def, 0) + 1
                If dlg.ShowDialog(Me) <> DialogResult.OK Then Return
                Try
                    DocumentExport.Export(_doc, dlg.FileName)
                Catch ex As Exception
                    MessageBox.Show(Me, ex.Message, "Export", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End Try
            End Using
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class C1PrintPreviewControl
        Inherits UserControl
        Implements ISupportInitialize

        ''' <summary>
        ''' A tool strip text box that is only torn down by Dispose: Mono's finalizer for a text box
        ''' left undisposed lays out its tool strip from the finalizer thread and ends the program.
        ''' </summary>
        Friend Class PreviewTextBox
            Inherits ToolStripTextBox
            Protected Overrides Sub Dispose(disposing As Boolean)
                If disposing Then MyBase.Dispose(disposing)
            End Sub
        End Class

        ''' <summary>One tool strip of the preview's toolbar.</summary>
        Public Class PreviewToolBar
            Public ReadOnly Property ToolStrip As New ToolStrip With {.GripStyle = ToolStripGripStyle.Hidden}

            Protected Function Button(text As String) As ToolStripButton
                Dim b As New ToolStripButton(text) With {.DisplayStyle = ToolStripItemDisplayStyle.Text, .ToolTipText = text}
                ToolStrip.Items.Add(b)
                Return b
            End Function
        End Class

        Public Class FileToolBar
            Inherits PreviewToolBar
            ''' <summary>
            ''' Open has no click handler in this stub, so it does nothing, unlike the library,
            ''' where it loads a saved document into the preview.
            ''' </summary>
            Public ReadOnly Property Open As ToolStripButton = Button("Open")
            Public ReadOnly Property Save As ToolStripButton = Button("Save")
            Public ReadOnly Property Print As ToolStripButton = Button("Print")
            Public ReadOnly Property PrintLayout As ToolStripButton = Button("Print Layout")
            Public ReadOnly Property PageSetup As ToolStripButton = Button("Page Setup")
            Public ReadOnly Property Reflow As ToolStripButton = Button("Reflow")
            Public ReadOnly Property [Stop] As ToolStripButton = Button("Stop")
            Public ReadOnly Property Parameters As ToolStripButton = Button("Parameters")
        End Class

        Public Class NavigationToolBar
            Inherits PreviewToolBar
            Public ReadOnly Property NavigationPane As ToolStripButton = Button("Navigation Pane")
            Public ReadOnly Property GoFirst As ToolStripButton = Button("First Page")
            Public ReadOnly Property GoPrev As ToolStripButton = Button("Previous Page")
            Public ReadOnly Property LblPage As New ToolStripLabel("Page")
            Public ReadOnly Property PageNo As ToolStripTextBox = New PreviewTextBox With {.Width = 40}
            Public ReadOnly Property LblOfPages As New ToolStripLabel("of 0")
            Public ReadOnly Property GoNext As ToolStripButton = Button("Next Page")
            Public ReadOnly Property GoLast As ToolStripButton = Button("Last Page")
            ''' <summary>
            ''' The two view-history buttons get no handler here and do nothing, unlike the library,
            ''' where they step back and forward through the views shown before.
            ''' </summary>
            Public ReadOnly Property HistoryPrev As ToolStripButton = Button("Previous View")
            Public ReadOnly Property HistoryNext As ToolStripButton = Button("Next View")
            ''' <summary>
            ''' This tooltip text is only stored in this stub and never reaches the page number box,
            ''' unlike the library, where it sets that box's tooltip.
            ''' </summary>
            Public Property ToolTipPageNo As String

            Public Sub New()
                ToolStrip.Items.Insert(3, LblPage)
                ToolStrip.Items.Insert(4, PageNo)
                ToolStrip.Items.Insert(5, LblOfPages)
            End Sub
        End Class

        Public Class PageToolBar
            Inherits PreviewToolBar
            Public ReadOnly Property [Single] As ToolStripButton = Button("Single Page")
            Public ReadOnly Property Continuous As ToolStripButton = Button("Continuous")
            Public ReadOnly Property Facing As ToolStripButton = Button("Facing")
            Public ReadOnly Property FacingContinuous As ToolStripButton = Button("Facing Continuous")
        End Class

        Public Class SearchToolBar
            Inherits PreviewToolBar
            Public ReadOnly Property SearchLabel As New ToolStripLabel("Find:")
            Public ReadOnly Property SearchText As ToolStripTextBox = New PreviewTextBox
            Public ReadOnly Property SearchNext As ToolStripButton = Button("Search Next")
            Public ReadOnly Property SearchPrevious As ToolStripButton = Button("Search Previous")
            Public ReadOnly Property MatchCase As ToolStripButton = Button("Match Case")
            Public ReadOnly Property MatchWholeWord As ToolStripButton = Button("Whole Word")
            Public ReadOnly Property CloseSearch As ToolStripButton = Button("Close")

            Public Sub New()
                ToolStrip.Items.Insert(0, SearchLabel)
                ToolStrip.Items.Insert(1, SearchText)
            End Sub
        End Class

        Public Class TextToolBar
            Inherits PreviewToolBar
            ''' <summary>
            ''' The Hand and Text Select buttons have no handlers in this stub, so the mouse mode
            ''' never changes, unlike the library, where they switch between panning the page and
            ''' selecting its text.
            ''' </summary>
            Public ReadOnly Property Hand As ToolStripButton = Button("Hand Tool")
            Public ReadOnly Property SelectText As ToolStripButton = Button("Text Select Tool")
            Public ReadOnly Property Find As ToolStripButton = Button("Find Text")
        End Class

        Public Class ZoomToolBar
            Inherits PreviewToolBar
            Public ReadOnly Property ZoomTool As New ToolStripSplitButton("Zoom Tool") With {.DisplayStyle = ToolStripItemDisplayStyle.Text}
            Public ReadOnly Property ZoomInTool As New ToolStripMenuItem("Zoom In Tool")
            Public ReadOnly Property ZoomOutTool As New ToolStripMenuItem("Zoom Out Tool")
            Public ReadOnly Property ZoomOut As ToolStripButton = Button("Zoom Out")
            Public ReadOnly Property ZoomFactor As ToolStripTextBox = New PreviewTextBox With {.Width = 50}
            Public ReadOnly Property ZoomIn As ToolStripButton = Button("Zoom In")
            Public ReadOnly Property DropZoomFactor As New ToolStripDropDownButton("Zoom")
            Public Property ToolTipToolZoomIn As String
            Public Property ToolTipToolZoomOut As String
            Public Property ToolTipZoomFactor As String

            Public Sub New()
                ZoomTool.DropDownItems.AddRange(New ToolStripItem() {ZoomInTool, ZoomOutTool})
                ToolStrip.Items.Insert(0, ZoomTool)
                ToolStrip.Items.Insert(2, ZoomFactor)
                ToolStrip.Items.Add(DropZoomFactor)
            End Sub
        End Class

        Public Class PreviewToolBars
            Public ReadOnly Property File As New FileToolBar
            Public ReadOnly Property Navigation As New NavigationToolBar
            Public ReadOnly Property Page As New PageToolBar
            Public ReadOnly Property Zoom As New ZoomToolBar
            Public ReadOnly Property Text As New TextToolBar
            Public ReadOnly Property Search As New SearchToolBar
        End Class

        Private ReadOnly _toolPanel As New FlowLayoutPanel With {.Dock = DockStyle.Top, .AutoSize = True, .WrapContents = True}
        Private ReadOnly _navPanel As New Panel With {.Dock = DockStyle.Left, .Width = 180}
        Private ReadOnly _status As New StatusStrip
        Private ReadOnly _statusLabel As New ToolStripStatusLabel

        Public ReadOnly Property ToolBars As New PreviewToolBars
        Public ReadOnly Property PreviewPane As New C1PreviewPane With {.Dock = DockStyle.Fill}
        ''' <summary>
        ''' This stub never fills the outline tree, so it stays empty, unlike the library, which
        ''' shows the document's outline entries there.
        ''' </summary>
        Public ReadOnly Property PreviewOutlineView As New TreeView With {.Dock = DockStyle.Fill}
        Public ReadOnly Property PreviewThumbnailView As New C1PreviewThumbnailView With {.Dock = DockStyle.Fill}
        Public ReadOnly Property PreviewTextSearchPanel As New Panel With {.Dock = DockStyle.Right, .Visible = False}
        ''' <summary>
        ''' This stub stores the flags but never reads them, so every toolbar button stays shown
        ''' whatever is set, unlike the library, which uses these flags to choose the actions the
        ''' control offers.
        ''' </summary>
        Public Property AvailablePreviewActions As C1PreviewActionFlags

        Public Sub New()
            _navPanel.Controls.Add(PreviewThumbnailView)
            _navPanel.Controls.Add(PreviewOutlineView)
            _status.Items.Add(_statusLabel)
            Controls.Add(PreviewPane)
            Controls.Add(PreviewTextSearchPanel)
            Controls.Add(_navPanel)
            Controls.Add(_status)
            Controls.Add(_toolPanel)
            For Each bar As PreviewToolBar In New PreviewToolBar() {ToolBars.File, ToolBars.Navigation, ToolBars.Page, ToolBars.Zoom, ToolBars.Text, ToolBars.Search}
                _toolPanel.Controls.Add(bar.ToolStrip)
            Next
            ToolBars.Search.ToolStrip.Visible = False
            For Each z As Integer In {50, 75, 100, 150, 200}
                Dim f As Double = z / 100
                ToolBars.Zoom.DropZoomFactor.DropDownItems.Add(z & "%", Nothing, Sub() PreviewPane.ZoomFactor = f)
            Next
            ToolBars.Zoom.DropZoomFactor.DropDownItems.Add("Page Width", Nothing, Sub() PreviewPane.ZoomMode = ZoomModeEnum.PageWidth)
            ToolBars.Zoom.DropZoomFactor.DropDownItems.Add("Whole Page", Nothing, Sub() PreviewPane.ZoomMode = ZoomModeEnum.WholePage)
            AddHandler ToolBars.File.Print.Click, Sub() PreviewPane.PrintDocument()
            AddHandler ToolBars.File.Save.Click, Sub() PreviewPane.ExportDocument()
            AddHandler ToolBars.File.Reflow.Click, Sub() If PreviewPane.Document IsNot Nothing Then PreviewPane.Document.Generate()
            AddHandler ToolBars.Navigation.NavigationPane.Click, Sub() NavigationPanelVisible = Not NavigationPanelVisible
            AddHandler ToolBars.Navigation.GoFirst.Click, Sub() PreviewPane.GoToPage(0)
            AddHandler ToolBars.Navigation.GoPrev.Click, Sub() PreviewPane.GoToPage(PreviewPane.CurrentPage - 1)
            AddHandler ToolBars.Navigation.GoNext.Click, Sub() PreviewPane.GoToPage(PreviewPane.CurrentPage + 1)
            AddHandler ToolBars.Navigation.GoLast.Click, Sub() PreviewPane.GoToPage(PreviewPane.PageCount - 1)
            AddHandler ToolBars.Navigation.PageNo.KeyDown, AddressOf PageNo_KeyDown
            AddHandler ToolBars.Zoom.ZoomIn.Click, Sub() PreviewPane.ZoomFactor = PreviewPane.ZoomFactor * 1.25
            AddHandler ToolBars.Zoom.ZoomOut.Click, Sub() PreviewPane.ZoomFactor = PreviewPane.ZoomFactor / 1.25
            AddHandler ToolBars.Zoom.ZoomInTool.Click, Sub() PreviewPane.ZoomFactor = PreviewPane.ZoomFactor * 1.25
            AddHandler ToolBars.Zoom.ZoomOutTool.Click, Sub() PreviewPane.ZoomFactor = PreviewPane.ZoomFactor / 1.25
            AddHandler ToolBars.Zoom.ZoomFactor.KeyDown, AddressOf ZoomFactor_KeyDown
            AddHandler PreviewPane.ViewChanged, AddressOf Pane_ViewChanged
        End Sub

        Public Property NavigationPanelVisible As Boolean
            Get
                Return _navPanel.Visible
            End Get
            Set(value As Boolean)
                _navPanel.Visible = value
            End Set
        End Property

        Public Property StatusBarVisible As Boolean
            Get
                Return _status.Visible
            End Get
            Set(value As Boolean)
                _status.Visible = value
            End Set
        End Property

        Private Sub Pane_ViewChanged(sender As Object, e As EventArgs)
            Dim n As Integer = PreviewPane.PageCount
            Dim cur As Integer = If(n = 0, 0, PreviewPane.CurrentPage + 1)
            If Not ToolBars.Navigation.PageNo.Focused Then ToolBars.Navigation.PageNo.Text = cur.ToString()
            ToolBars.Navigation.LblOfPages.Text = "of " & n
            If Not ToolBars.Zoom.ZoomFactor.Focused Then ToolBars.Zoom.ZoomFactor.Text = Math.Round(PreviewPane.ZoomFactor * 100) & "%"
            _statusLabel.Text = "Page " & cur & " of " & n
        End Sub

        Private Sub PageNo_KeyDown(sender As Object, e As KeyEventArgs)
            Dim n As Integer
            If e.KeyCode = Keys.Enter AndAlso Integer.TryParse(ToolBars.Navigation.PageNo.Text, n) Then PreviewPane.GoToPage(n - 1)
        End Sub

        Private Sub ZoomFactor_KeyDown(sender As Object, e As KeyEventArgs)
            Dim z As Double
            If e.KeyCode = Keys.Enter AndAlso Double.TryParse(ToolBars.Zoom.ZoomFactor.Text.Replace("%", ""), z) AndAlso z > 0 Then PreviewPane.ZoomFactor = z / 100
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>A dialog window holding a print preview control.</summary>
    Public Class C1PrintPreviewDialog
        Inherits Form

        Public ReadOnly Property PrintPreviewControl As New C1PrintPreviewControl With {.Dock = DockStyle.Fill}

        Public Sub New()
            Text = "Print Preview"
            Size = New Size(800, 600)
            Controls.Add(PrintPreviewControl)
        End Sub

        Public ReadOnly Property PreviewPane As C1PreviewPane
            Get
                Return PrintPreviewControl.PreviewPane
            End Get
        End Property

        Public ReadOnly Property PreviewOutlineView As TreeView
            Get
                Return PrintPreviewControl.PreviewOutlineView
            End Get
        End Property
    End Class

End Namespace

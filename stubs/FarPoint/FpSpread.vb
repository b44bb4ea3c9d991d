' Stands in for FarPoint Spread (FarPoint.Win.Spread.FpSpread): the Windows Forms grid control. It draws the active
' sheet with its headers, tab strip and scroll bars, lets a person click, type, edit, sort and drag rows and columns,
' and raises the events the screens handle.
Imports System.Drawing
Imports System.Windows.Forms
Imports FarPoint.Win.Spread.CellType

Namespace FarPoint.Win.Spread

    Public Class FpSpread
        Inherits Control
        Implements System.ComponentModel.ISupportInitialize

        Public Event CellClick As EventHandler(Of CellClickEventArgs)
        Public Event ButtonClicked As EventHandler(Of EditorNotifyEventArgs)
        Public Event ComboSelChange As EventHandler(Of EditorNotifyEventArgs)
        Public Event ComboCloseUp As EventHandler(Of EditorNotifyEventArgs)
        Public Event EditModeOn As EventHandler
        Public Event EditModeOff As EventHandler
        Public Event Change As EventHandler(Of ChangeEventArgs)
        Public Event EnterCell As EventHandler(Of EnterCellEventArgs)
        Public Event LeaveCell As EventHandler(Of LeaveCellEventArgs)
        Public Event ActiveSheetChanging As EventHandler(Of ActiveSheetChangingEventArgs)
        Public Event ActiveSheetChanged As EventHandler
        Public Event AutoSortingColumn As EventHandler(Of AutoSortingColumnEventArgs)
        Public Event AutoSortedColumn As EventHandler(Of AutoSortedColumnEventArgs)
        Public Event RowDragMove As EventHandler(Of DragMoveEventArgs)
        Public Event RowDragMoveCompleted As EventHandler(Of DragMoveCompletedEventArgs)
        Public Event ColumnDragMove As EventHandler(Of DragMoveEventArgs)
        Public Event ColumnDragMoveCompleted As EventHandler(Of DragMoveCompletedEventArgs)
        Public Event TextTipFetch As EventHandler(Of TextTipFetchEventArgs)
        Public Event SubEditorOpening As EventHandler(Of SubEditorOpeningEventArgs)

        Private ReadOnly mSheets As SheetViewCollection
        Private mActiveIndex As Integer
        Private mInit As Boolean
        Private ReadOnly mVsb As New FpVerticalScrollBar, mHsb As New FpHorizontalScrollBar
        Private ReadOnly mMaps As New Dictionary(Of InputMapMode, InputMap)
        Private ReadOnly mCursors As New Dictionary(Of CursorType, Cursor)
        Private WithEvents mText As TextBox
        Private WithEvents mCombo As ComboBox
        Private mEditSheet As SheetView, mEditRow, mEditCol As Integer, mEditType As BaseCellType, mEnding As Boolean
        Private ReadOnly mTip As New ToolTip
        Private WithEvents mTipTimer As New Timer
        Private mHover As HitInfo, mTipShownFor As HitInfo
        Private mDown As HitInfo, mDownPoint As Point, mDragging As Boolean, mDropIndex As Integer = -1, mSelecting As Boolean
        Friend Shared EditingSpread As FpSpread

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint Or
                     ControlStyles.ResizeRedraw Or ControlStyles.Selectable, True)
            mSheets = New SheetViewCollection(Me)
            mVsb.Visible = False : mHsb.Visible = False
            Controls.Add(mVsb) : Controls.Add(mHsb)
            AddHandler mVsb.Inner.Scroll, Sub(s, e) ScrollTo(e.NewValue, -1)
            AddHandler mHsb.Inner.Scroll, Sub(s, e) ScrollTo(-1, e.NewValue)
            mMaps(InputMapMode.WhenFocused) = New InputMap : mMaps(InputMapMode.WhenAncestorOfFocused) = New InputMap
            TextTipAppearance = New TipAppearance
        End Sub

        ''' <summary>A spread whose state was kept in a resource; sheets are added by the caller here.</summary>
        Public Sub New(legacyBehaviors As LegacyBehaviors, resourceObject As Object)
            ' Both arguments are ignored, so the spread starts empty, like one made with no
            ' arguments. FarPoint Spread instead restores its saved state from the resource
            ' object.
            Me.New()
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
            mInit = True
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
            mInit = False : Invalidate()
        End Sub

#Region "Properties"
        Public ReadOnly Property Sheets As SheetViewCollection
            Get
                Return mSheets
            End Get
        End Property

        Public Property ActiveSheetIndex As Integer
            Get
                Return If(mSheets.Count = 0, -1, Math.Min(mActiveIndex, mSheets.Count - 1))
            End Get
            Set(value As Integer)
                If value < 0 OrElse value >= mSheets.Count Then Return
                Dim changed As Boolean = value <> mActiveIndex
                StopCellEditing()
                mActiveIndex = value
                UpdateLayout() : Invalidate()
                If changed AndAlso Not mInit Then RaiseEvent ActiveSheetChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property ActiveSheet As SheetView
            Get
                Dim i As Integer = ActiveSheetIndex
                Return If(i < 0, Nothing, mSheets(i))
            End Get
            Set(value As SheetView)
                ActiveSheetIndex = mSheets.IndexOf(value)
            End Set
        End Property

        Public Property AllowColumnMove As Boolean
        Public Property AllowRowMove As Boolean
        Public Property AllowUserFormulas As Boolean
        Public Property BorderStyle As BorderStyle = BorderStyle.Fixed3D
        Public Property ButtonDrawMode As ButtonDrawModes
        ''' <summary>When True, the active cell is always being edited.</summary>
        Public Property EditModePermanent As Boolean
        ''' <summary>When True, editing starts with the cell's text selected, so typing replaces it.</summary>
        Public Property EditModeReplace As Boolean
        Public Property FocusRenderer As SolidFocusIndicatorRenderer = New SolidFocusIndicatorRenderer(Color.Black, 2)
        Public Property InterfaceRenderer As EnhancedInterfaceRenderer
        Public Property HorizontalScrollBarPolicy As ScrollBarPolicy
        Public Property VerticalScrollBarPolicy As ScrollBarPolicy
        Public Property SelectionBlockOptions As SelectionBlockOptions = SelectionBlockOptions.Cells
        ''' <summary>Whether the tab strip ends with a tab for a new sheet; the tab strip here never has one.</summary>
        Public Property TabStripInsertTab As Boolean
        Public Property TabStripPlacement As TabStripPlacement
        Public Property TabStripPolicy As TabStripPolicy
        ''' <summary>The share of the bottom bar given to the tab strip when the horizontal scroll bar shows too.</summary>
        Public Property TabStripRatio As Double = 0.5
        Public Property TextTipAppearance As TipAppearance
        Public Property TextTipDelay As Integer = 500
        Public Property TextTipPolicy As TextTipPolicy
        Public Property VisualStyles As FarPoint.Win.VisualStyles

        Public ReadOnly Property VerticalScrollBar As FpVerticalScrollBar
            Get
                Return mVsb
            End Get
        End Property

        Public ReadOnly Property VerticalScrollBarWidth As Integer
            Get
                Return SystemInformation.VerticalScrollBarWidth
            End Get
        End Property

        Public ReadOnly Property HorizontalScrollBarHeight As Integer
            Get
                Return SystemInformation.HorizontalScrollBarHeight
            End Get
        End Property

        Public Property EditMode As Boolean
            Get
                Return mEditSheet IsNot Nothing
            End Get
            Set(value As Boolean)
                If value Then StartEdit(Nothing) Else StopCellEditing()
            End Set
        End Property

        Public Function GetInputMap(mode As InputMapMode) As InputMap
            Return mMaps(mode)
        End Function

        Public Sub SetCursor(type As CursorType, cursor As Cursor)
            mCursors(type) = cursor
        End Sub

        ''' <summary>The workbook the spread belongs to: the spread itself.</summary>
        Public Function GetRootWorkbook() As FpSpread
            Return Me
        End Function

        ''' <summary>The workbook being worked in: the spread itself.</summary>
        Public Function GetActiveWorkbook() As FpSpread
            Return Me
        End Function

        ''' <summary>Puts the spread back to one empty sheet and its default settings.</summary>
        Public Sub Reset()
            StopCellEditing()
            Dim first As SheetView = If(mSheets.Count > 0, mSheets(0), New SheetView)
            mSheets.Clear()
            first.Reset()
            mSheets.Add(first)
            mActiveIndex = 0
            AllowColumnMove = False : AllowRowMove = False : EditModePermanent = False : EditModeReplace = False
            HorizontalScrollBarPolicy = ScrollBarPolicy.AsNeeded : VerticalScrollBarPolicy = ScrollBarPolicy.AsNeeded
            TabStripPolicy = TabStripPolicy.AsNeeded : ButtonDrawMode = 0 : TextTipPolicy = TextTipPolicy.Off
            For Each m In mMaps.Values : m.Clear() : Next
            UpdateLayout() : Invalidate()
        End Sub

        Private mRepaintPending As Boolean

        Friend Sub SheetChanged(sheet As SheetView)
            If mRepaintPending OrElse sheet IsNot ActiveSheet Then Return
            mRepaintPending = IsHandleCreated
            Invalidate()
        End Sub

        Friend Sub SheetsChanged()
            If mActiveIndex >= mSheets.Count Then mActiveIndex = Math.Max(0, mSheets.Count - 1)
            UpdateLayout() : Invalidate()
        End Sub
#End Region

#Region "Layout"
        Private Structure Seg
            Public Index, Pos, Size As Integer
        End Structure

        Private Class LayoutInfo
            Public Sheet As SheetView
            Public Grid, Data, Bar, Tabs As Rectangle
            Public Rows As New List(Of Seg), Cols As New List(Of Seg), HRows As New List(Of Seg), HCols As New List(Of Seg)
            Public ScrollRows, ScrollCols As Integer
            Public NeedV, NeedH As Boolean
        End Class

        Friend Enum HitArea
            None = 0
            Data = 1
            ColumnHeader = 2
            RowHeader = 3
            Corner = 4
            Tab = 5
        End Enum

        Friend Structure HitInfo
            Public Area As HitArea, Row, Col As Integer
            Public Shared Operator =(a As HitInfo, b As HitInfo) As Boolean
                Return a.Area = b.Area AndAlso a.Row = b.Row AndAlso a.Col = b.Col
            End Operator
            Public Shared Operator <>(a As HitInfo, b As HitInfo) As Boolean
                Return Not a = b
            End Operator
        End Structure

        Private Function BorderWidth() As Integer
            Return If(BorderStyle = BorderStyle.Fixed3D, 2, If(BorderStyle = BorderStyle.FixedSingle, 1, 0))
        End Function

        Private Function ShowTabs() As Boolean
            Return TabStripPolicy = TabStripPolicy.Always OrElse (TabStripPolicy = TabStripPolicy.AsNeeded AndAlso mSheets.Count > 1)
        End Function

        ''' <summary>Where everything goes for the active sheet at the control's size.</summary>
        Private Function GetLayout() As LayoutInfo
            Dim L As New LayoutInfo With {.Sheet = ActiveSheet}
            Dim b As Integer = BorderWidth()
            Dim inner As New Rectangle(b, b, Math.Max(0, ClientSize.Width - 2 * b), Math.Max(0, ClientSize.Height - 2 * b))
            Dim S As SheetView = L.Sheet
            Dim barH As Integer = SystemInformation.HorizontalScrollBarHeight
            Dim vsW As Integer = SystemInformation.VerticalScrollBarWidth
            Dim hdrH, hdrW, totalH, totalW As Integer
            If S IsNot Nothing Then
                If S.ColumnHeaderVisible Then
                    For r As Integer = 0 To S.HdrRows.Count - 1
                        If S.HdrRows(r).Visible Then L.HRows.Add(New Seg With {.Index = r, .Pos = inner.Y + hdrH, .Size = S.RowHeight(SheetArea.ColumnHeader, r)}) : hdrH += S.RowHeight(SheetArea.ColumnHeader, r)
                    Next
                End If
                If S.RowHeaderVisible Then
                    For c As Integer = 0 To S.HdrCols.Count - 1
                        If S.HdrCols(c).Visible Then L.HCols.Add(New Seg With {.Index = c, .Pos = inner.X + hdrW, .Size = S.ColWidth(SheetArea.RowHeader, c)}) : hdrW += S.ColWidth(SheetArea.RowHeader, c)
                    Next
                End If
                For r As Integer = 0 To S.RowCount - 1
                    If S.RowList(r).Visible Then totalH += S.RowHeight(SheetArea.Data, r)
                Next
                For c As Integer = 0 To S.ColumnCount - 1
                    If S.ColList(c).Visible Then totalW += S.ColWidth(SheetArea.Data, c)
                Next
            End If
            Dim tabs As Boolean = ShowTabs()
            Dim needV As Boolean = VerticalScrollBarPolicy = ScrollBarPolicy.Always OrElse
                (VerticalScrollBarPolicy = ScrollBarPolicy.AsNeeded AndAlso totalH > inner.Height - hdrH - If(tabs, barH, 0))
            Dim needH As Boolean = HorizontalScrollBarPolicy = ScrollBarPolicy.Always OrElse
                (HorizontalScrollBarPolicy = ScrollBarPolicy.AsNeeded AndAlso totalW > inner.Width - hdrW - If(needV, vsW, 0))
            If Not needV AndAlso needH AndAlso VerticalScrollBarPolicy = ScrollBarPolicy.AsNeeded AndAlso totalH > inner.Height - hdrH - barH Then needV = True
            Dim hasBar As Boolean = tabs OrElse needH
            Dim gridH As Integer = inner.Height - If(hasBar, barH, 0)
            Dim top As Integer = inner.Y + If(hasBar AndAlso TabStripPlacement = TabStripPlacement.Top, barH, 0)
            L.Grid = New Rectangle(inner.X, top, Math.Max(0, inner.Width - If(needV, vsW, 0)), Math.Max(0, gridH))
            If hasBar Then
                L.Bar = New Rectangle(inner.X, If(TabStripPlacement = TabStripPlacement.Top, inner.Y, inner.Bottom - barH), L.Grid.Width, barH)
                If tabs Then L.Tabs = New Rectangle(L.Bar.X, L.Bar.Y, If(needH, CInt(L.Bar.Width * Math.Max(0.1, Math.Min(1, TabStripRatio))), L.Bar.Width), barH)
            End If
            For i As Integer = 0 To L.HRows.Count - 1
                Dim sg As Seg = L.HRows(i) : sg.Pos += top - inner.Y : L.HRows(i) = sg
            Next
            L.Data = New Rectangle(L.Grid.X + hdrW, L.Grid.Y + hdrH, Math.Max(0, L.Grid.Width - hdrW), Math.Max(0, L.Grid.Height - hdrH))
            If S IsNot Nothing Then
                Dim y As Integer = L.Data.Y
                For r As Integer = 0 To Math.Min(S.FrozenRowCount, S.RowCount) - 1
                    If S.RowList(r).Visible Then L.Rows.Add(New Seg With {.Index = r, .Pos = y, .Size = S.RowHeight(SheetArea.Data, r)}) : y += S.RowHeight(SheetArea.Data, r)
                Next
                S.TopRow = Math.Max(S.FrozenRowCount, Math.Min(S.TopRow, S.RowCount - 1))
                For r As Integer = S.TopRow To S.RowCount - 1
                    If y >= L.Data.Bottom Then Exit For
                    If S.RowList(r).Visible Then
                        L.Rows.Add(New Seg With {.Index = r, .Pos = y, .Size = S.RowHeight(SheetArea.Data, r)}) : y += S.RowHeight(SheetArea.Data, r)
                        If y <= L.Data.Bottom Then L.ScrollRows += 1
                    End If
                Next
                Dim x As Integer = L.Data.X
                For c As Integer = 0 To Math.Min(S.FrozenColumnCount, S.ColumnCount) - 1
                    If S.ColList(c).Visible Then L.Cols.Add(New Seg With {.Index = c, .Pos = x, .Size = S.ColWidth(SheetArea.Data, c)}) : x += S.ColWidth(SheetArea.Data, c)
                Next
                S.LeftColumn = Math.Max(S.FrozenColumnCount, Math.Min(S.LeftColumn, S.ColumnCount - 1))
                For c As Integer = S.LeftColumn To S.ColumnCount - 1
                    If x >= L.Data.Right Then Exit For
                    If S.ColList(c).Visible Then
                        L.Cols.Add(New Seg With {.Index = c, .Pos = x, .Size = S.ColWidth(SheetArea.Data, c)}) : x += S.ColWidth(SheetArea.Data, c)
                        If x <= L.Data.Right Then L.ScrollCols += 1
                    End If
                Next
            End If
            L.NeedV = needV : L.NeedH = needH
            Return L
        End Function

        ''' <summary>Places the scroll bars and sets their ranges for the active sheet.</summary>
        Private Sub UpdateLayout()
            If mInit Then Return
            Dim L As LayoutInfo = GetLayout()
            Dim S As SheetView = L.Sheet
            Dim needV As Boolean = L.NeedV, needH As Boolean = L.NeedH
            If needV AndAlso S IsNot Nothing Then
                mVsb.SetBounds(L.Grid.Right, L.Grid.Y, SystemInformation.VerticalScrollBarWidth, L.Grid.Height)
                mVsb.SetRange(S.FrozenRowCount, Math.Max(S.FrozenRowCount, S.RowCount - 1), Math.Max(1, L.ScrollRows), S.TopRow)
            End If
            If needH AndAlso S IsNot Nothing Then
                Dim x As Integer = If(L.Tabs.Width > 0, L.Tabs.Right, L.Bar.X)
                mHsb.SetBounds(x, L.Bar.Y, Math.Max(0, L.Bar.Right - x), L.Bar.Height)
                mHsb.SetRange(S.FrozenColumnCount, Math.Max(S.FrozenColumnCount, S.ColumnCount - 1), Math.Max(1, L.ScrollCols), S.LeftColumn)
            End If
            ' A scroll bar that is not shown has no size, so callers that measure it count nothing for it.
            If Not (needV AndAlso S IsNot Nothing) Then mVsb.SetBounds(L.Grid.Right, L.Grid.Y, 0, 0)
            If Not (needH AndAlso S IsNot Nothing) Then mHsb.SetBounds(L.Grid.X, L.Grid.Bottom, 0, 0)
            If mVsb.Visible <> (needV AndAlso S IsNot Nothing) Then mVsb.Visible = needV AndAlso S IsNot Nothing
            If mHsb.Visible <> (needH AndAlso S IsNot Nothing) Then mHsb.Visible = needH AndAlso S IsNot Nothing
            PlaceEditor(L)
        End Sub

        Private Sub ScrollTo(topRow As Integer, leftCol As Integer)
            Dim S As SheetView = ActiveSheet
            If S Is Nothing Then Return
            If topRow >= 0 Then S.TopRow = topRow
            If leftCol >= 0 Then S.LeftColumn = leftCol
            UpdateLayout() : Invalidate()
        End Sub

        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            UpdateLayout()
        End Sub

        Private Function HitTest(L As LayoutInfo, p As Point) As HitInfo
            Dim h As New HitInfo With {.Area = HitArea.None, .Row = -1, .Col = -1}
            If L.Sheet Is Nothing Then Return h
            If L.Tabs.Contains(p) Then
                Dim i As Integer = TabAt(L, p.X)
                If i >= 0 Then h.Area = HitArea.Tab : h.Row = i
                Return h
            End If
            If Not L.Grid.Contains(p) Then Return h
            Dim row As Integer = -1, col As Integer = -1, hrow As Integer = -1, hcol As Integer = -1
            For Each s In L.Rows
                If p.Y >= s.Pos AndAlso p.Y < s.Pos + s.Size Then row = s.Index
            Next
            For Each s In L.Cols
                If p.X >= s.Pos AndAlso p.X < s.Pos + s.Size Then col = s.Index
            Next
            For Each s In L.HRows
                If p.Y >= s.Pos AndAlso p.Y < s.Pos + s.Size Then hrow = s.Index
            Next
            For Each s In L.HCols
                If p.X >= s.Pos AndAlso p.X < s.Pos + s.Size Then hcol = s.Index
            Next
            If hrow >= 0 AndAlso hcol >= 0 Then
                h.Area = HitArea.Corner : h.Row = hrow : h.Col = hcol
            ElseIf hrow >= 0 AndAlso col >= 0 Then
                h.Area = HitArea.ColumnHeader : h.Row = hrow : h.Col = col
            ElseIf hcol >= 0 AndAlso row >= 0 Then
                h.Area = HitArea.RowHeader : h.Row = row : h.Col = hcol
            ElseIf row >= 0 AndAlso col >= 0 Then
                h.Area = HitArea.Data : h.Row = row : h.Col = col
                Dim spans = L.Sheet.BuildSpans(SheetArea.Data), a As Point
                If spans.TryGetValue(SheetView.Key(row, col), a) Then h.Row = a.Y : h.Col = a.X
            End If
            Return h
        End Function

        Private Function TabWidths(L As LayoutInfo) As List(Of KeyValuePair(Of Integer, Rectangle))
            Dim tabRects As New List(Of KeyValuePair(Of Integer, Rectangle))
            Dim x As Integer = L.Tabs.X + 2
            For i As Integer = 0 To mSheets.Count - 1
                If Not mSheets(i).Visible Then Continue For
                Dim w As Integer = TextRenderer.MeasureText(If(mSheets(i).SheetName, ""), Font).Width + 14
                tabRects.Add(New KeyValuePair(Of Integer, Rectangle)(i, New Rectangle(x, L.Tabs.Y, w, L.Tabs.Height - 1)))
                x += w
            Next
            Return tabRects
        End Function

        Private Function TabAt(L As LayoutInfo, x As Integer) As Integer
            For Each kv In TabWidths(L)
                If x >= kv.Value.X AndAlso x < kv.Value.Right Then Return kv.Key
            Next
            Return -1
        End Function

        ''' <summary>The rectangle of a cell, relative to the top left corner of the cell area.</summary>
        Public Function GetCellRectangle(rowViewportIndex As Integer, columnViewportIndex As Integer, row As Integer, column As Integer) As Rectangle
            ' This stub has one viewport, so rowViewportIndex and columnViewportIndex are ignored
            ' and the rectangle is always measured from the single data area. In FarPoint Spread
            ' these indexes choose the viewport.
            Dim L As LayoutInfo = GetLayout()
            Dim r As Rectangle = CellRect(L, SheetArea.Data, row, column)
            Return New Rectangle(r.X - L.Data.X, r.Y - L.Data.Y, r.Width, r.Height)
        End Function

        ''' <summary>A cell's rectangle in the control, whether or not it is scrolled into view.</summary>
        Private Function CellRect(L As LayoutInfo, area As SheetArea, row As Integer, col As Integer) As Rectangle
            Dim S As SheetView = L.Sheet
            Dim x, y, w, h As Integer
            If area = SheetArea.RowHeader Then
                x = L.Grid.X : For c As Integer = 0 To col - 1 : x += S.ColWidth(area, c) : Next
                w = S.ColWidth(area, col)
            Else
                x = AxisPos(L.Cols, L.Data.X, col, Function(c) If(S.ColList(c).Visible, S.ColWidth(SheetArea.Data, c), 0), S.LeftColumn, S.FrozenColumnCount)
                w = S.ColWidth(SheetArea.Data, col)
            End If
            If area = SheetArea.ColumnHeader Then
                y = L.Grid.Y : For r As Integer = 0 To row - 1 : y += S.RowHeight(area, r) : Next
                h = S.RowHeight(area, row)
            Else
                y = AxisPos(L.Rows, L.Data.Y, row, Function(r) If(S.RowList(r).Visible, S.RowHeight(SheetArea.Data, r), 0), S.TopRow, S.FrozenRowCount)
                h = S.RowHeight(SheetArea.Data, row)
            End If
            Return New Rectangle(x, y, w, h)
        End Function

        Private Shared Function AxisPos(segs As List(Of Seg), origin As Integer, index As Integer, size As Func(Of Integer, Integer), first As Integer, frozen As Integer) As Integer
            For Each s In segs
                If s.Index = index Then Return s.Pos
            Next
            Dim p As Integer = origin
            For i As Integer = 0 To frozen - 1 : p += size(i) : Next
            If index >= first Then
                For i As Integer = first To index - 1 : p += size(i) : Next
            Else
                For i As Integer = index To first - 1 : p -= size(i) : Next
            End If
            Return p
        End Function

        ''' <summary>The rectangle a cell and the cells its span covers take.</summary>
        Private Function SpanRect(L As LayoutInfo, area As SheetArea, row As Integer, col As Integer) As Rectangle
            Dim r As Rectangle = CellRect(L, area, row, col)
            Dim cd As CellData = L.Sheet.GetCellData(area, row, col, False)
            If cd Is Nothing Then Return r
            Dim S As SheetView = L.Sheet
            For c As Integer = col + 1 To col + cd.ColumnSpan - 1
                If area = SheetArea.RowHeader Then
                    If c < S.HdrCols.Count Then r.Width += S.ColWidth(area, c)
                ElseIf c < S.ColumnCount AndAlso S.ColList(c).Visible Then
                    r.Width += S.ColWidth(SheetArea.Data, c)
                End If
            Next
            For rr As Integer = row + 1 To row + cd.RowSpan - 1
                If area = SheetArea.ColumnHeader Then
                    If rr < S.HdrRows.Count Then r.Height += S.RowHeight(area, rr)
                ElseIf rr < S.RowCount AndAlso S.RowList(rr).Visible Then
                    r.Height += S.RowHeight(SheetArea.Data, rr)
                End If
            Next
            Return r
        End Function

        ''' <summary>Scrolls so that a row shows at the given place of the view.</summary>
        Public Sub ShowRow(rowViewportIndex As Integer, row As Integer, position As VerticalPosition)
            ' rowViewportIndex is ignored because there is only one viewport. In FarPoint Spread
            ' it names the viewport row to scroll.
            Dim S As SheetView = ActiveSheet
            If S Is Nothing OrElse row < 0 OrElse row >= S.RowCount Then Return
            Dim L As LayoutInfo = GetLayout()
            Dim fits As Integer = Math.Max(1, L.ScrollRows)
            Select Case position
                Case VerticalPosition.Top : S.TopRow = row
                Case VerticalPosition.Center : S.TopRow = row - fits \ 2
                Case Else
                    If row < S.TopRow Then
                        S.TopRow = row
                    ElseIf row >= S.TopRow + fits Then
                        S.TopRow = row - fits + 1
                    End If
            End Select
            S.TopRow = Math.Max(S.FrozenRowCount, S.TopRow)
            UpdateLayout() : Invalidate()
        End Sub

        Public Sub ShowActiveCell(verticalPosition As VerticalPosition, horizontalPosition As HorizontalPosition)
            Dim S As SheetView = ActiveSheet
            If S Is Nothing Then Return
            ShowRow(0, S.ActiveRowIndex, verticalPosition)
            Dim L As LayoutInfo = GetLayout()
            Dim c As Integer = S.ActiveColumnIndex
            If horizontalPosition = HorizontalPosition.Left OrElse c < S.LeftColumn Then
                S.LeftColumn = c
            ElseIf c >= S.LeftColumn + Math.Max(1, L.ScrollCols) Then
                S.LeftColumn = c - Math.Max(1, L.ScrollCols) + 1
            End If
            S.LeftColumn = Math.Max(S.FrozenColumnCount, S.LeftColumn)
            UpdateLayout() : Invalidate()
        End Sub
#End Region

#Region "Painting"
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            mRepaintPending = False
            UpdateLayout()
            Dim g As Graphics = e.Graphics
            Dim L As LayoutInfo = GetLayout()
            Dim S As SheetView = L.Sheet
            Dim gray As Color = SystemColors.ControlDark
            If InterfaceRenderer IsNot Nothing AndAlso Not InterfaceRenderer.GrayAreaColor.IsEmpty Then gray = InterfaceRenderer.GrayAreaColor
            If S IsNot Nothing AndAlso Not S.GrayAreaBackColor.IsEmpty Then gray = S.GrayAreaBackColor
            Using b As New SolidBrush(gray) : g.FillRectangle(b, ClientRectangle) : End Using
            If S IsNot Nothing Then
                PaintArea(g, L, SheetArea.Data, L.Rows, L.Cols, L.Data)
                PaintArea(g, L, SheetArea.ColumnHeader, L.HRows, L.Cols, New Rectangle(L.Data.X, L.Grid.Y, L.Data.Width, L.Data.Y - L.Grid.Y))
                PaintArea(g, L, SheetArea.RowHeader, L.Rows, L.HCols, New Rectangle(L.Grid.X, L.Data.Y, L.Data.X - L.Grid.X, L.Data.Height))
                PaintArea(g, L, SheetArea.Corner, L.HRows, L.HCols, New Rectangle(L.Grid.X, L.Grid.Y, L.Data.X - L.Grid.X, L.Data.Y - L.Grid.Y))
                If S.ActiveRowIndex >= 0 AndAlso S.ActiveRowIndex < S.RowCount AndAlso S.ActiveColumnIndex >= 0 AndAlso S.ActiveColumnIndex < S.ColumnCount AndAlso FocusRenderer IsNot Nothing Then
                    g.SetClip(L.Data)
                    FocusRenderer.Paint(g, SpanRect(L, SheetArea.Data, S.ActiveRowIndex, S.ActiveColumnIndex))
                    g.ResetClip()
                End If
                If mDragging AndAlso mDropIndex >= 0 Then PaintDropMark(g, L)
            End If
            If L.Tabs.Width > 0 Then PaintTabs(g, L)
            If L.Bar.Width > 0 AndAlso mVsb.Visible Then g.FillRectangle(SystemBrushes.Control, New Rectangle(L.Bar.Right, L.Bar.Y, SystemInformation.VerticalScrollBarWidth, L.Bar.Height))
            If BorderStyle = BorderStyle.Fixed3D Then ControlPaint.DrawBorder3D(g, ClientRectangle, Border3DStyle.Sunken)
            If BorderStyle = BorderStyle.FixedSingle Then ControlPaint.DrawBorder(g, ClientRectangle, SystemColors.WindowFrame, ButtonBorderStyle.Solid)
            MyBase.OnPaint(e)
        End Sub

        Private Sub PaintArea(g As Graphics, L As LayoutInfo, area As SheetArea, rows As List(Of Seg), cols As List(Of Seg), clip As Rectangle)
            If clip.Width <= 0 OrElse clip.Height <= 0 Then Return
            g.SetClip(clip)
            Dim S As SheetView = L.Sheet
            Dim spans = S.BuildSpans(area)
            Dim drawn As New HashSet(Of Long)
            For Each rs In rows
                For Each cs In cols
                    Dim r As Integer = rs.Index, c As Integer = cs.Index
                    Dim a As Point
                    Dim rect As New Rectangle(cs.Pos, rs.Pos, cs.Size, rs.Size)
                    If area <> SheetArea.Corner AndAlso spans.TryGetValue(SheetView.Key(r, c), a) Then
                        If Not drawn.Add(SheetView.Key(a.Y, a.X)) Then Continue For
                        r = a.Y : c = a.X
                        rect = SpanRect(L, area, r, c)
                    End If
                    PaintCell(g, S, area, r, c, rect)
                Next
            Next
            g.ResetClip()
        End Sub

        ''' <summary>Draws one cell (of any area) into a rectangle, on screen or on a printed page.</summary>
        Friend Sub PaintCell(g As Graphics, S As SheetView, area As SheetArea, r As Integer, c As Integer, rect As Rectangle,
                             Optional grid As Boolean = True)
            Dim isHeader As Boolean = area <> SheetArea.Data
            Using b As New SolidBrush(S.EffBackColor(area, r, c)) : g.FillRectangle(b, rect) : End Using
            If Not isHeader AndAlso S.IsSelected(r, c) AndAlso Not (r = S.ActiveRowIndex AndAlso c = S.ActiveColumnIndex) Then
                Using b As New SolidBrush(Color.FromArgb(70, SystemColors.Highlight)) : g.FillRectangle(b, rect) : End Using
            End If
            Dim ct As BaseCellType = S.EffCellType(area, r, c)
            Dim cd As CellData = S.GetCellData(area, r, c, False)
            Dim p As New PaintInfo With {
                .Text = S.GetText(area, r, c, True), .Value = If(cd Is Nothing, Nothing, cd.Value), .Font = S.EffFont(area, r, c),
                .ForeColor = S.EffForeColor(area, r, c), .HAlign = S.EffHAlign(area, r, c), .VAlign = S.EffVAlign(area, r, c),
                .Indent = S.EffStyle(area, r, c, Function(st) st.TextIndent).GetValueOrDefault(0)}
            If isHeader Then
                p.Wrap = S.HeaderWraps(If(area = SheetArea.RowHeader, SheetArea.RowHeader, SheetArea.ColumnHeader))
            Else
                p.Wrap = S.CellWraps(r, c)
                p.ShowButtons = (ButtonDrawMode And ButtonDrawModes.Always) <> 0 OrElse
                    ((ButtonDrawMode And ButtonDrawModes.CurrentCell) <> 0 AndAlso r = S.ActiveRowIndex AndAlso c = S.ActiveColumnIndex)
            End If
            Dim inner As Rectangle = rect
            Dim pad As CellPadding = S.EffStyle(area, r, c, Function(st) st.Padding)
            If pad IsNot Nothing Then inner = New Rectangle(rect.X + pad.Left, rect.Y + pad.Top, rect.Width - pad.Left - pad.Right, rect.Height - pad.Top - pad.Bottom)
            If ct IsNot Nothing Then
                ct.Paint(g, inner, p)
            Else
                Dim al As CellHorizontalAlignment = p.HAlign
                If al = CellHorizontalAlignment.General Then
                    al = If(isHeader, CellHorizontalAlignment.Center, If(SheetView.IsNumericValue(p.Value) OrElse TypeOf p.Value Is Date, CellHorizontalAlignment.Right, CellHorizontalAlignment.Left))
                End If
                BaseCellType.DrawText(g, inner, p, al)
            End If
            If isHeader Then
                g.DrawLine(SystemPens.ControlDark, rect.Right - 1, rect.Y, rect.Right - 1, rect.Bottom - 1)
                g.DrawLine(SystemPens.ControlDark, rect.X, rect.Bottom - 1, rect.Right - 1, rect.Bottom - 1)
                If area = SheetArea.ColumnHeader AndAlso r = S.HdrRows.Count - 1 AndAlso c < S.ColumnCount AndAlso
                    S.ColList(c).SortAscending.HasValue AndAlso S.ColList(c).ShowSortIndicator Then
                    Dim cx As Integer = rect.Right - 9, cy As Integer = rect.Y + rect.Height \ 2
                    Dim pts As Point() = If(S.ColList(c).SortAscending.Value,
                        {New Point(cx - 4, cy + 2), New Point(cx + 4, cy + 2), New Point(cx, cy - 3)},
                        {New Point(cx - 4, cy - 2), New Point(cx + 4, cy - 2), New Point(cx, cy + 3)})
                    g.FillPolygon(SystemBrushes.ControlDarkDark, pts)
                End If
            ElseIf grid Then
                If S.HorizontalGridLine IsNot Nothing Then S.HorizontalGridLine.Draw(g, rect.X, rect.Bottom - 1, rect.Right - 1, rect.Bottom - 1)
                If S.VerticalGridLine IsNot Nothing Then S.VerticalGridLine.Draw(g, rect.Right - 1, rect.Y, rect.Right - 1, rect.Bottom - 1)
            End If
            Dim border As FarPoint.Win.IBorder = S.EffStyle(area, r, c, Function(st) st.Border)
            If border IsNot Nothing Then border.Paint(g, rect)
            If cd IsNot Nothing AndAlso Not String.IsNullOrEmpty(cd.Note) Then
                Dim sz As Size = If(cd.Style.NoteIndicatorSize.IsEmpty, New Size(5, 5), cd.Style.NoteIndicatorSize)
                Dim col As Color = If(cd.Style.NoteIndicatorColor.IsEmpty, Color.Red, cd.Style.NoteIndicatorColor)
                Using b As New SolidBrush(col)
                    g.FillPolygon(b, {New Point(rect.Right - sz.Width - 1, rect.Y), New Point(rect.Right - 1, rect.Y), New Point(rect.Right - 1, rect.Y + sz.Height)})
                End Using
            End If
        End Sub

        Private Sub PaintTabs(g As Graphics, L As LayoutInfo)
            g.FillRectangle(SystemBrushes.Control, L.Tabs)
            g.SetClip(L.Tabs)
            For Each kv In TabWidths(L)
                Dim r As Rectangle = kv.Value
                Dim active As Boolean = kv.Key = ActiveSheetIndex
                g.FillRectangle(If(active, SystemBrushes.Window, SystemBrushes.ControlLight), r)
                g.DrawRectangle(SystemPens.ControlDark, r)
                Using f As New Font(Font, If(active, FontStyle.Bold, FontStyle.Regular))
                    TextRenderer.DrawText(g, mSheets(kv.Key).SheetName, f, r, SystemColors.ControlText,
                                          TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.NoPrefix)
                End Using
            Next
            g.ResetClip()
        End Sub

        Private Sub PaintDropMark(g As Graphics, L As LayoutInfo)
            Using p As New Pen(Color.Red, 2)
                If mDown.Area = HitArea.RowHeader Then
                    Dim y As Integer = If(mDropIndex >= L.Sheet.RowCount, CellRect(L, SheetArea.Data, L.Sheet.RowCount - 1, 0).Bottom, CellRect(L, SheetArea.Data, mDropIndex, 0).Y)
                    g.DrawLine(p, L.Grid.X, y, L.Data.Right, y)
                Else
                    Dim x As Integer = If(mDropIndex >= L.Sheet.ColumnCount, CellRect(L, SheetArea.Data, 0, L.Sheet.ColumnCount - 1).Right, CellRect(L, SheetArea.Data, 0, mDropIndex).X)
                    g.DrawLine(p, x, L.Grid.Y, x, L.Data.Bottom)
                End If
            End Using
        End Sub
#End Region

#Region "Mouse"
        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            If CanFocus AndAlso Not ContainsFocus Then Focus()
            MyBase.OnMouseDown(e)
            Dim L As LayoutInfo = GetLayout()
            Dim S As SheetView = L.Sheet
            Dim h As HitInfo = HitTest(L, e.Location)
            mDown = h : mDownPoint = e.Location : mDragging = False : mDropIndex = -1 : mSelecting = False
            If h.Area = HitArea.None OrElse S Is Nothing Then Return
            If h.Area = HitArea.Tab Then
                ChangeSheetByUser(h.Row) : mDown = Nothing : Return
            End If
            If mEditSheet IsNot Nothing AndAlso Not (h.Area = HitArea.Data AndAlso h.Row = mEditRow AndAlso h.Col = mEditCol) Then CommitEdit()
            Dim ev As New CellClickEventArgs(h.Row, h.Col, h.Area = HitArea.RowHeader OrElse h.Area = HitArea.Corner, h.Area = HitArea.ColumnHeader OrElse h.Area = HitArea.Corner)
            RaiseEvent CellClick(Me, ev)
            If ev.Cancel OrElse ActiveSheet IsNot S Then mDown = Nothing : Return
            Select Case h.Area
                Case HitArea.Data
                    MoveActive(h.Row, h.Col)
                    If Control.ModifierKeys = Keys.Shift AndAlso S.SelectionPolicy = Model.SelectionPolicy.Range Then
                        ExtendSelection(h.Row, h.Col)
                    Else
                        S.Selections.Clear()
                        mSelecting = e.Button = MouseButtons.Left AndAlso S.SelectionPolicy = Model.SelectionPolicy.Range
                    End If
                    If e.Button = MouseButtons.Left AndAlso CanEdit(S, h.Row, h.Col) Then
                        Dim ct As BaseCellType = S.EffCellType(SheetArea.Data, h.Row, h.Col)
                        If ct IsNot Nothing AndAlso ct.Kind = EditKind.List Then
                            StartEdit(Nothing)
                            If mCombo IsNot Nothing Then mCombo.DroppedDown = True
                        ElseIf EditModePermanent AndAlso (ct Is Nothing OrElse ct.Kind = EditKind.Typing) Then
                            StartEdit(Nothing)
                        End If
                    End If
                Case HitArea.RowHeader
                    MoveActive(h.Row, Math.Max(0, S.ActiveColumnIndex))
                    S.Selections.Clear()
                    S.Selections.Add(New Rectangle(0, h.Row, S.ColumnCount, 1))
                Case HitArea.ColumnHeader
                    S.Selections.Clear()
                    If (SelectionBlockOptions And SelectionBlockOptions.Columns) <> 0 Then S.Selections.Add(New Rectangle(h.Col, 0, 1, S.RowCount))
                Case HitArea.Corner
                    S.Selections.Clear()
                    If (SelectionBlockOptions And SelectionBlockOptions.Sheet) <> 0 Then S.Selections.Add(New Rectangle(0, 0, S.ColumnCount, S.RowCount))
            End Select
            Invalidate()
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            Dim L As LayoutInfo = GetLayout()
            Dim S As SheetView = L.Sheet
            Dim h As HitInfo = HitTest(L, e.Location)
            If S IsNot Nothing AndAlso e.Button = MouseButtons.Left AndAlso (mDown.Area = HitArea.RowHeader OrElse mDown.Area = HitArea.ColumnHeader) Then
                Dim rowMove As Boolean = mDown.Area = HitArea.RowHeader
                If Not mDragging AndAlso (If(rowMove, AllowRowMove, AllowColumnMove)) AndAlso
                    (Math.Abs(e.Y - mDownPoint.Y) > 4 OrElse Math.Abs(e.X - mDownPoint.X) > 4) Then
                    Dim ev As New DragMoveEventArgs
                    If rowMove Then RaiseEvent RowDragMove(Me, ev) Else RaiseEvent ColumnDragMove(Me, ev)
                    If ev.Cancel Then mDown = Nothing Else mDragging = True
                End If
                If mDragging Then
                    mDropIndex = DropIndex(L, e.Location, rowMove)
                    Invalidate()
                End If
                Return
            End If
            If mSelecting AndAlso h.Area = HitArea.Data AndAlso e.Button = MouseButtons.Left Then
                ExtendSelection(h.Row, h.Col) : Return
            End If
            Dim cur As Cursor = Cursors.Default
            If h.Area = HitArea.ColumnHeader AndAlso mCursors.ContainsKey(CursorType.ColumnHeader) Then cur = mCursors(CursorType.ColumnHeader)
            If h.Area = HitArea.RowHeader AndAlso mCursors.ContainsKey(CursorType.RowHeader) Then cur = mCursors(CursorType.RowHeader)
            If Cursor IsNot cur Then Cursor = cur
            If h <> mHover Then
                mHover = h
                mTipTimer.Stop()
                If mTipShownFor <> h Then mTip.Hide(Me) : mTipShownFor = Nothing
                If h.Area = HitArea.Data OrElse h.Area = HitArea.ColumnHeader Then
                    mTipTimer.Interval = Math.Max(1, TextTipDelay)
                    mTipTimer.Start()
                End If
            End If
        End Sub

        Private Function DropIndex(L As LayoutInfo, p As Point, rows As Boolean) As Integer
            For Each s In If(rows, L.Rows, L.Cols)
                Dim pos As Integer = If(rows, p.Y, p.X)
                If pos >= s.Pos AndAlso pos < s.Pos + s.Size Then Return If(pos < s.Pos + s.Size \ 2, s.Index, s.Index + 1)
            Next
            Dim segs = If(rows, L.Rows, L.Cols)
            If segs.Count = 0 Then Return -1
            Return If(If(rows, p.Y, p.X) < segs(0).Pos, segs(0).Index, segs(segs.Count - 1).Index + 1)
        End Function

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            Dim L As LayoutInfo = GetLayout()
            Dim S As SheetView = L.Sheet
            Dim h As HitInfo = HitTest(L, e.Location)
            Dim down As HitInfo = mDown
            mDown = Nothing : mSelecting = False
            If S Is Nothing Then Return
            If mDragging Then
                mDragging = False
                Dim rowMove As Boolean = down.Area = HitArea.RowHeader
                Dim fromIndex As Integer = If(rowMove, down.Row, down.Col), toIndex As Integer = mDropIndex
                mDropIndex = -1
                If toIndex >= 0 AndAlso toIndex <> fromIndex AndAlso toIndex <> fromIndex + 1 Then
                    Dim dest As Integer = If(toIndex > fromIndex, toIndex - 1, toIndex)
                    If rowMove Then
                        S.MoveRow(fromIndex, dest, True)
                        S.ActiveRowIndex = dest
                        RaiseEvent RowDragMoveCompleted(Me, New DragMoveCompletedEventArgs(fromIndex, toIndex))
                    Else
                        S.MoveColumn(fromIndex, dest)
                        S.ActiveColumnIndex = dest
                        RaiseEvent ColumnDragMoveCompleted(Me, New DragMoveCompletedEventArgs(fromIndex, toIndex))
                    End If
                End If
                Invalidate() : Return
            End If
            If e.Button <> MouseButtons.Left OrElse h <> down Then Return
            If h.Area = HitArea.Data AndAlso CanEdit(S, h.Row, h.Col) Then
                Dim ct As BaseCellType = S.EffCellType(SheetArea.Data, h.Row, h.Col)
                If ct IsNot Nothing AndAlso ct.Kind = EditKind.Click Then
                    Dim cd As CellData = S.GetCellData(SheetArea.Data, h.Row, h.Col, True)
                    cd.Value = ct.Click(cd.Value, SpanRect(L, SheetArea.Data, h.Row, h.Col), e.Location)
                    Invalidate()
                    RaiseEvent ButtonClicked(Me, New EditorNotifyEventArgs(h.Row, h.Col))
                End If
            ElseIf h.Area = HitArea.ColumnHeader AndAlso h.Col < S.ColumnCount AndAlso S.ColList(h.Col).AllowAutoSort Then
                DoAutoSort(S, h.Col)
            End If
        End Sub

        Protected Overrides Sub OnMouseDoubleClick(e As MouseEventArgs)
            MyBase.OnMouseDoubleClick(e)
            Dim h As HitInfo = HitTest(GetLayout(), e.Location)
            If h.Area = HitArea.Data AndAlso mEditSheet Is Nothing AndAlso e.Button = MouseButtons.Left Then StartEdit(Nothing)
        End Sub

        Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
            MyBase.OnMouseWheel(e)
            Dim S As SheetView = ActiveSheet
            If S Is Nothing OrElse mCombo IsNot Nothing Then Return
            If mEditSheet IsNot Nothing Then CommitEdit()
            ScrollTo(Math.Max(S.FrozenRowCount, Math.Min(S.RowCount - 1, S.TopRow - Math.Sign(e.Delta) * 3)), -1)
        End Sub

        Protected Overrides Sub OnMouseLeave(e As EventArgs)
            MyBase.OnMouseLeave(e)
            mTipTimer.Stop() : mHover = Nothing
        End Sub

        Private Sub mTipTimer_Tick(sender As Object, e As EventArgs) Handles mTipTimer.Tick
            mTipTimer.Stop()
            Dim S As SheetView = ActiveSheet
            Dim h As HitInfo = mHover
            If S Is Nothing OrElse h.Area = HitArea.None Then Return
            Dim area As SheetArea = If(h.Area = HitArea.ColumnHeader, SheetArea.ColumnHeader, SheetArea.Data)
            Dim cd As CellData = S.GetCellData(area, h.Row, h.Col, False)
            Dim tipText As String = Nothing
            If cd IsNot Nothing AndAlso Not String.IsNullOrEmpty(cd.Note) Then
                tipText = cd.Note
            ElseIf TextTipPolicy <> TextTipPolicy.Off Then
                Dim ev As New TextTipFetchEventArgs(h.Row, h.Col, h.Area = HitArea.ColumnHeader, S.GetText(area, h.Row, h.Col))
                RaiseEvent TextTipFetch(Me, ev)
                If ev.ShowTip Then tipText = ev.TipText
            End If
            If String.IsNullOrEmpty(tipText) Then Return
            If TextTipAppearance IsNot Nothing Then mTip.BackColor = TextTipAppearance.BackColor : mTip.ForeColor = TextTipAppearance.ForeColor
            Dim p As Point = PointToClient(Control.MousePosition)
            mTip.Show(tipText, Me, p.X + 12, p.Y + 18, 5000)
            mTipShownFor = h
        End Sub

        Private Sub ExtendSelection(row As Integer, col As Integer)
            Dim S As SheetView = ActiveSheet
            Dim r0 As Integer = S.ActiveRowIndex, c0 As Integer = S.ActiveColumnIndex
            S.Selections.Clear()
            S.Selections.Add(New Rectangle(Math.Min(c0, col), Math.Min(r0, row), Math.Abs(col - c0) + 1, Math.Abs(row - r0) + 1))
            Invalidate()
        End Sub

        Private Sub ChangeSheetByUser(index As Integer)
            If index = ActiveSheetIndex Then Return
            CommitEdit()
            Dim ev As New ActiveSheetChangingEventArgs
            RaiseEvent ActiveSheetChanging(Me, ev)
            If Not ev.Cancel Then ActiveSheetIndex = index
        End Sub

        ''' <summary>Sorts by a column after a click on its header, as the AutoSortingColumn handlers allow.</summary>
        Private Sub DoAutoSort(S As SheetView, col As Integer)
            Dim ascending As Boolean = Not (S.ColList(col).SortAscending.HasValue AndAlso S.ColList(col).SortAscending.Value)
            Dim ev As New AutoSortingColumnEventArgs(col, ascending)
            RaiseEvent AutoSortingColumn(Me, ev)
            If ev.Cancel Then Return
            S.SortForAutoSort(col, ascending, ev.SortTrailingFrozenRows)
            For Each cd In S.ColList : cd.SortAscending = Nothing : Next
            S.ColList(col).SortAscending = ascending
            Invalidate()
            RaiseEvent AutoSortedColumn(Me, New AutoSortedColumnEventArgs)
            RaiseEvent EnterCell(Me, New EnterCellEventArgs(S.ActiveRowIndex, S.ActiveColumnIndex))
        End Sub

        ''' <summary>Makes another cell active, raising LeaveCell and EnterCell.</summary>
        Private Sub MoveActive(row As Integer, col As Integer)
            Dim S As SheetView = ActiveSheet
            If S Is Nothing OrElse row < 0 OrElse col < 0 OrElse row >= S.RowCount OrElse col >= S.ColumnCount Then Return
            If row = S.ActiveRowIndex AndAlso col = S.ActiveColumnIndex Then Return
            RaiseEvent LeaveCell(Me, New LeaveCellEventArgs(S.ActiveRowIndex, S.ActiveColumnIndex))
            S.ActiveRowIndex = row : S.ActiveColumnIndex = col
            RaiseEvent EnterCell(Me, New EnterCellEventArgs(row, col))
            Invalidate()
        End Sub
#End Region

#Region "Keyboard"
        Protected Overrides Function IsInputKey(keyData As Keys) As Boolean
            Select Case keyData And Keys.KeyCode
                Case Keys.Up, Keys.Down, Keys.Left, Keys.Right, Keys.Tab, Keys.Enter, Keys.Escape, Keys.PageUp, Keys.PageDown, Keys.Home, Keys.End
                    Return True
            End Select
            Return MyBase.IsInputKey(keyData)
        End Function

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.Handled OrElse ActiveSheet Is Nothing Then Return
            Dim action As SpreadActions
            If mMaps(InputMapMode.WhenFocused).TryGet(e.KeyData, action) OrElse mMaps(InputMapMode.WhenAncestorOfFocused).TryGet(e.KeyData, action) Then
                DoAction(action) : e.Handled = True : Return
            End If
            e.Handled = Navigate(e.KeyData)
            If Not e.Handled AndAlso e.KeyCode = Keys.F2 Then StartEdit(Nothing) : e.Handled = True
        End Sub

        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            If e.Handled OrElse Char.IsControl(e.KeyChar) OrElse mEditSheet IsNot Nothing Then Return
            Dim S As SheetView = ActiveSheet
            If S Is Nothing Then Return
            Dim ct As BaseCellType = S.EffCellType(SheetArea.Data, S.ActiveRowIndex, S.ActiveColumnIndex)
            If ct IsNot Nothing AndAlso ct.Kind <> EditKind.Typing Then Return
            StartEdit(e.KeyChar.ToString())
            e.Handled = True
        End Sub

        ''' <summary>Moves the active cell for an arrow, page, Home, End, Tab or Enter key.</summary>
        Private Function Navigate(keyData As Keys) As Boolean
            Dim S As SheetView = ActiveSheet
            Dim r As Integer = S.ActiveRowIndex, c As Integer = S.ActiveColumnIndex
            Dim L As LayoutInfo = GetLayout()
            Select Case keyData
                Case Keys.Up : r = NextVisible(S, r, -1, True)
                Case Keys.Down : r = NextVisible(S, r, 1, True)
                Case Keys.Left, Keys.Shift Or Keys.Tab : c = NextVisible(S, c, -1, False)
                Case Keys.Right, Keys.Tab : c = NextVisible(S, c, 1, False)
                Case Keys.PageUp : r = Math.Max(0, r - Math.Max(1, L.ScrollRows))
                Case Keys.PageDown : r = Math.Min(S.RowCount - 1, r + Math.Max(1, L.ScrollRows))
                Case Keys.Home : c = 0
                Case Keys.End : c = S.ColumnCount - 1
                Case Else : Return False
            End Select
            MoveActive(r, c)
            ShowActiveCell(VerticalPosition.Nearest, HorizontalPosition.Nearest)
            Return True
        End Function

        Private Shared Function NextVisible(S As SheetView, i As Integer, dir As Integer, rows As Boolean) As Integer
            Dim lines = If(rows, S.RowList, S.ColList)
            Dim j As Integer = i + dir
            While j >= 0 AndAlso j < lines.Count
                If lines(j).Visible Then Return j
                j += dir
            End While
            Return i
        End Function

        Private Sub DoAction(action As SpreadActions)
            Select Case action
                Case SpreadActions.MoveToNextRow : Navigate(Keys.Down)
                Case SpreadActions.MoveToNextColumn : Navigate(Keys.Right)
            End Select
        End Sub
#End Region

#Region "Editing"
        Private Shared Function CanEdit(S As SheetView, r As Integer, c As Integer) As Boolean
            Return Not (S.Protect AndAlso S.EffLocked(SheetArea.Data, r, c))
        End Function

        ''' <summary>Starts editing the active cell, with a text box or a drop-down list as its cell type needs.</summary>
        Private Sub StartEdit(initial As String)
            Dim S As SheetView = ActiveSheet
            If S Is Nothing OrElse mEditSheet IsNot Nothing Then Return
            Dim r As Integer = S.ActiveRowIndex, c As Integer = S.ActiveColumnIndex
            If r < 0 OrElse c < 0 OrElse r >= S.RowCount OrElse c >= S.ColumnCount OrElse Not CanEdit(S, r, c) Then Return
            Dim ct As BaseCellType = S.EffCellType(SheetArea.Data, r, c)
            Dim kind As EditKind = If(ct Is Nothing, EditKind.Typing, ct.Kind)
            If kind = EditKind.Click OrElse kind = EditKind.None Then Return
            mEditSheet = S : mEditRow = r : mEditCol = c : mEditType = ct
            EditingSpread = Me
            Dim f As Font = S.EffFont(SheetArea.Data, r, c)
            If kind = EditKind.List Then
                Dim cb As ComboBoxCellType = CType(ct, ComboBoxCellType)
                mCombo = New ComboBox With {.Font = f, .DropDownStyle = If(cb.Editable, ComboBoxStyle.DropDown, ComboBoxStyle.DropDownList),
                                            .MaxDropDownItems = Math.Max(1, cb.MaxDrop), .IntegralHeight = False}
                mCombo.Items.AddRange(If(cb.Items, New String() {}))
                Dim t As String = S.GetText(SheetArea.Data, r, c)
                mCombo.SelectedIndex = mCombo.Items.IndexOf(t)
                If cb.Editable AndAlso mCombo.SelectedIndex < 0 Then mCombo.Text = t
                Controls.Add(mCombo)
            Else
                Dim hal As CellHorizontalAlignment = S.EffHAlign(SheetArea.Data, r, c)
                If hal = CellHorizontalAlignment.General AndAlso ct IsNot Nothing Then hal = ct.ContentAlignment(S.GetCellData(SheetArea.Data, r, c, True).Value)
                mText = New TextBox With {.Font = f, .BorderStyle = Windows.Forms.BorderStyle.None,
                    .BackColor = S.EffBackColor(SheetArea.Data, r, c), .ForeColor = S.EffForeColor(SheetArea.Data, r, c),
                    .TextAlign = If(hal = CellHorizontalAlignment.Right, HorizontalAlignment.Right, If(hal = CellHorizontalAlignment.Center, HorizontalAlignment.Center, HorizontalAlignment.Left))}
                Dim tc As TextCellType = TryCast(ct, TextCellType)
                If tc IsNot Nothing Then
                    mText.MaxLength = If(tc.MaxLength > 0, tc.MaxLength, 32767)
                    mText.Multiline = tc.Multiline
                End If
                mText.Text = If(initial, S.GetText(SheetArea.Data, r, c))
                Controls.Add(mText)
            End If
            PlaceEditor(GetLayout())
            Dim ed As Control = If(CType(mCombo, Control), mText)
            ed.Focus()
            If mText IsNot Nothing Then
                If initial Is Nothing AndAlso EditModeReplace Then
                    mText.SelectAll()
                Else
                    mText.SelectionStart = mText.TextLength
                End If
            End If
            RaiseEvent EditModeOn(Me, EventArgs.Empty)
        End Sub

        Private Sub PlaceEditor(L As LayoutInfo)
            If mEditSheet Is Nothing OrElse L.Sheet IsNot mEditSheet Then Return
            Dim r As Rectangle = SpanRect(L, SheetArea.Data, mEditRow, mEditCol)
            Dim ed As Control = If(CType(mCombo, Control), mText)
            If ed Is Nothing Then Return
            If mText IsNot Nothing Then
                mText.SetBounds(r.X + 2, r.Y + Math.Max(1, (r.Height - mText.PreferredHeight) \ 2), Math.Max(4, r.Width - 4), Math.Min(r.Height - 2, mText.PreferredHeight))
            Else
                mCombo.SetBounds(r.X, r.Y, Math.Max(20, r.Width), r.Height)
            End If
            ed.Visible = L.Data.IntersectsWith(r)
        End Sub

        ''' <summary>Ends editing, keeping what was typed when the cell type accepts it. False when there was nothing to end.</summary>
        Public Function StopCellEditing() As Boolean
            If mEditSheet Is Nothing Then Return False
            CommitEdit()
            Return True
        End Function

        Friend Shared Sub StopEditingWith(ct As BaseCellType)
            If EditingSpread IsNot Nothing AndAlso EditingSpread.mEditType Is ct Then EditingSpread.StopCellEditing()
        End Sub

        Private Sub CommitEdit()
            If mEditSheet Is Nothing OrElse mEnding Then Return
            Dim S As SheetView = mEditSheet, r As Integer = mEditRow, c As Integer = mEditCol
            Dim cd As CellData = S.GetCellData(SheetArea.Data, r, c, True)
            Dim before As Object = cd.Value
            If mText IsNot Nothing Then
                Dim v As Object = If(mEditType Is Nothing, BaseCellType.ParseGeneral(mText.Text), mEditType.Parse(mText.Text))
                If mEditType Is Nothing OrElse mEditType.Accepts(v) Then cd.Value = v
            ElseIf mCombo IsNot Nothing Then
                SetComboValue(cd)
            End If
            EndEdit()
            If Not Object.Equals(before, cd.Value) Then RaiseEvent Change(Me, New ChangeEventArgs(r, c))
        End Sub

        Private Sub SetComboValue(cd As CellData)
            Dim cb As ComboBoxCellType = CType(mEditType, ComboBoxCellType)
            If mCombo.SelectedIndex >= 0 Then
                cd.Value = If(cb.EditorValue = EditorValue.Index, CObj(mCombo.SelectedIndex), mCombo.SelectedItem)
            ElseIf cb.Editable Then
                cd.Value = cb.Parse(mCombo.Text)
            End If
        End Sub

        ''' <summary>Closes the editor; alone (Escape) it drops what was typed.</summary>
        Private Sub EndEdit()
            If mEditSheet Is Nothing Then Return
            mEnding = True
            Dim ed As Control = If(CType(mCombo, Control), mText)
            mEditSheet = Nothing : mEditType = Nothing
            If EditingSpread Is Me Then EditingSpread = Nothing
            mText = Nothing : mCombo = Nothing
            If ed IsNot Nothing Then
                Dim hadFocus As Boolean = ed.ContainsFocus
                Controls.Remove(ed) : ed.Dispose()
                If hadFocus AndAlso CanFocus Then Focus()
            End If
            mEnding = False
            Invalidate()
            RaiseEvent EditModeOff(Me, EventArgs.Empty)
        End Sub

        Private Sub mText_KeyDown(sender As Object, e As KeyEventArgs) Handles mText.KeyDown
            Dim action As SpreadActions
            Select Case e.KeyCode
                Case Keys.Escape
                    EndEdit() : e.Handled = True
                Case Keys.Enter
                    If mText.Multiline AndAlso e.Modifiers = Keys.Shift Then Return
                    e.Handled = True : e.SuppressKeyPress = True
                    CommitEdit()
                    If mMaps(InputMapMode.WhenAncestorOfFocused).TryGet(e.KeyData, action) OrElse mMaps(InputMapMode.WhenFocused).TryGet(e.KeyData, action) Then DoAction(action)
                Case Keys.Tab, Keys.Up, Keys.Down
                    e.Handled = True : e.SuppressKeyPress = True
                    Dim k As Keys = e.KeyData
                    CommitEdit()
                    Navigate(k)
                Case Keys.F4
                    OpenSubEditor() : e.Handled = True
            End Select
        End Sub

        Private Sub mText_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles mText.PreviewKeyDown
            If e.KeyCode = Keys.Tab OrElse e.KeyCode = Keys.Enter Then e.IsInputKey = True
        End Sub

        Private Sub mText_Leave(sender As Object, e As EventArgs) Handles mText.Leave
            If Not mEnding Then CommitEdit()
        End Sub

        ''' <summary>The pop-up helper of a date or number cell: for dates, a calendar to pick from.</summary>
        Private Sub OpenSubEditor()
            If Not (TypeOf mEditType Is DateTimeCellType OrElse TypeOf mEditType Is NumberCellType) Then Return
            Dim ev As New SubEditorOpeningEventArgs
            RaiseEvent SubEditorOpening(Me, ev)
            If ev.Cancel OrElse Not TypeOf mEditType Is DateTimeCellType Then Return
            Dim dt As DateTimeCellType = CType(mEditType, DateTimeCellType)
            Dim cal As New MonthCalendar With {.MaxSelectionCount = 1}
            Dim d As Date
            If Date.TryParse(mText.Text, d) Then cal.SetDate(d)
            If dt.MinimumDate > cal.MinDate Then cal.MinDate = dt.MinimumDate
            If dt.MaximumDate < cal.MaxDate Then cal.MaxDate = dt.MaximumDate
            Dim host As New ToolStripDropDown With {.Padding = Padding.Empty}
            host.Items.Add(New ToolStripControlHost(cal))
            Dim box As TextBox = mText
            AddHandler cal.DateSelected, Sub(s, e2)
                                             box.Text = dt.Format(e2.Start)
                                             host.Close()
                                         End Sub
            host.Show(box, New Point(0, box.Height))
        End Sub

        Private Sub mCombo_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles mCombo.SelectionChangeCommitted
            If mEditSheet Is Nothing Then Return
            SetComboValue(mEditSheet.GetCellData(SheetArea.Data, mEditRow, mEditCol, True))
            Invalidate()
            RaiseEvent ComboSelChange(Me, New EditorNotifyEventArgs(mEditRow, mEditCol))
        End Sub

        Private Sub mCombo_DropDownClosed(sender As Object, e As EventArgs) Handles mCombo.DropDownClosed
            If mEditSheet Is Nothing Then Return
            RaiseEvent ComboCloseUp(Me, New EditorNotifyEventArgs(mEditRow, mEditCol))
        End Sub

        Private Sub mCombo_KeyDown(sender As Object, e As KeyEventArgs) Handles mCombo.KeyDown
            If e.KeyCode = Keys.Escape Then EndEdit() : e.Handled = True
            If e.KeyCode = Keys.Enter Then e.Handled = True : CommitEdit()
        End Sub

        Private Sub mCombo_Leave(sender As Object, e As EventArgs) Handles mCombo.Leave
            If Not mEnding Then CommitEdit()
        End Sub
#End Region

#Region "Search and printing"
        ''' <summary>Finds the first cell, from (rowStart, columnStart) on, whose text equals searchString in any case (what the
        ''' callers ask for: exact, case-insensitive, no regular expression, not in notes); row and column stay -1 when none does.</summary>
        Public Sub Search(sheetIndex As Integer, searchString As String, matchCase As Boolean, exactMatch As Boolean,
                          useRegularExpression As Boolean, searchNotes As Boolean, rowStart As Integer, columnStart As Integer,
                          ByRef rowFound As Integer, ByRef columnFound As Integer)
            ' matchCase, exactMatch, useRegularExpression and searchNotes are ignored, so every
            ' search is an exact, case-insensitive match on cell text. FarPoint Spread's Search
            ' honours each of these arguments.
            rowFound = -1 : columnFound = -1
            Dim S As SheetView = mSheets(sheetIndex)
            For r As Integer = Math.Max(0, rowStart) To S.RowCount - 1
                For c As Integer = Math.Max(0, columnStart) To S.ColumnCount - 1
                    If String.Equals(S.GetText(SheetArea.Data, r, c), searchString, StringComparison.OrdinalIgnoreCase) Then rowFound = r : columnFound = c : Return
                Next
            Next
        End Sub

        Public Sub PrintSheet(sheetIndex As Integer)
            PrintSheet(mSheets(sheetIndex))
        End Sub

        ''' <summary>Prints a sheet as its PrintInfo says, through the print dialog and preview when asked.</summary>
        Public Sub PrintSheet(sheet As SheetView)
            StopCellEditing()
            Dim job As New SheetPrinter(Me, sheet)
            job.Run()
        End Sub
#End Region

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then mTipTimer.Dispose() : mTip.Dispose()
            MyBase.Dispose(disposing)
        End Sub

    End Class

    ''' <summary>The keys a spread answers with an action of its own.</summary>
    Public Class InputMap
        Private ReadOnly mMap As New Dictionary(Of Keys, SpreadActions)
        Public Sub Put(keystroke As Keystroke, action As SpreadActions)
            mMap(keystroke.KeyData) = action
        End Sub
        Friend Function TryGet(keyData As Keys, ByRef action As SpreadActions) As Boolean
            Return mMap.TryGetValue(keyData, action)
        End Function
        Friend Sub Clear()
            mMap.Clear()
        End Sub
    End Class

    Public Class Keystroke
        Friend ReadOnly KeyData As Keys
        Public Sub New(keyCode As Keys, modifiers As Keys)
            KeyData = keyCode Or modifiers
        End Sub
    End Class

    ''' <summary>A scroll bar of a spread: a standard scroll bar in a host that the spread places.</summary>
    Public MustInherit Class FpScrollBar
        Inherits Control
        Friend ReadOnly Inner As ScrollBar
        Protected Sub New(inner As ScrollBar)
            Me.Inner = inner
            inner.Dock = DockStyle.Fill
            Controls.Add(inner)
        End Sub
        Friend Sub SetRange(min As Integer, max As Integer, page As Integer, value As Integer)
            Inner.Minimum = min
            Inner.Maximum = max + page - 1
            Inner.LargeChange = page
            Inner.SmallChange = 1
            Inner.Value = Math.Max(min, Math.Min(value, Math.Max(min, Inner.Maximum - page + 1)))
        End Sub
    End Class

    Public Class FpVerticalScrollBar
        Inherits FpScrollBar
        Public Sub New()
            MyBase.New(New VScrollBar)
        End Sub
    End Class

    Public Class FpHorizontalScrollBar
        Inherits FpScrollBar
        Public Sub New()
            MyBase.New(New HScrollBar)
        End Sub
    End Class

End Namespace

' Builds a feed comparison form with a picker grid of available feeds, filtered by source, feed
' type and search text, next to a comparison grid. The constructor runs SetUp, which sets the
' captions, fills the source list with Farm and the feedbank names, fills the type list, and
' formats the comparison grid while SettingUp blocks the change handlers. SetUp then clears
' SettingUp and selects the first source, which triggers SetUp_Available_Feeds_Grid. That method
' asks Get_Available_Feeds for the list, writes each feed through SetUp_Available_Feeds_Row, pads
' the grid with blank rows, and stores the picker's width in FeedsWid for the panel layout.
' Selected_FeedIDs decides which picker rows show a remove marker instead of an add marker.
Imports FarPoint.Win.SpreadQBE
Imports JALNENEX.Cattle_Class_Library
Imports JALNENEX.Cattle_Class_Library.clsFeedPart
Imports JALNENEX.CommonClass
Imports FarPoint.Win.Spread
Imports JALNENEX.Cattle_Class_Library.clsFeed
Imports Fd = JALNENEX.Cattle_Class_Library.clsFeed
Imports Fp = JALNENEX.Cattle_Class_Library.clsFeedPart
Partial Public Class frmFeedComparisonTool
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' True while SetUp fills the combo boxes, so their change handlers do not reload the picker
    ''' from half-filled lists.
    ''' </summary>
    Dim SettingUp As Boolean
    ''' <summary>
    ''' Path of the last library or feedbank file that Get_Available_Feeds opened; the Farm source
    ''' leaves it unchanged.
    ''' </summary>
    Dim FLPathAndName As String
    ''' <summary>
    ''' Password passed to the loaders that open the feed library and feedbank files.
    ''' </summary>
    Dim FL_PWD As String = Feedbanks_PWD
    Dim Fd As JALNENEX.Cattle_Class_Library.clsFeed
    Dim Feedbanks As List(Of String)
    ''' <summary>
    ''' IDs of the feeds chosen for comparison; a picker row whose ID is in this list shows "X"
    ''' instead of "&lt;-".
    ''' </summary>
    Dim Selected_FeedIDs As List(Of String)
    Dim PausesScreenAdj As Boolean = False
    ''' <summary>
    ''' A white focus indicator of zero thickness, so the focused cell shows no visible outline.
    ''' </summary>
    Dim noFocus As New FarPoint.Win.Spread.SolidFocusIndicatorRenderer(Color.White, 0)
    ''' <summary>
    ''' Width in pixels the picker grid needs: its columns, its vertical scrollbar and 10 extra
    ''' pixels, set by SetUp_Available_Feeds_Grid.
    ''' </summary>
    Dim FeedsWid As Integer
    ''' <summary>
    ''' Changing the source or the feed type reloads the picker at once.
    ''' </summary>
    Private Sub cboSource_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboSource.SelectedIndexChanged
        If SettingUp = True Then Exit Sub
        SetUp_Available_Feeds_Grid()
    End Sub
    Private Sub cboFeedType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboFeedType.SelectedIndexChanged
        If SettingUp = True Then Exit Sub
        SetUp_Available_Feeds_Grid()
    End Sub
    Private Sub txtSearchFor_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSearchFor.KeyDown
        If SettingUp = True Then Exit Sub
        ' The search runs only when Enter is pressed, so typing does not query the source on every
        ' key.
        If e.KeyCode <> Keys.Enter Then Exit Sub
        SetUp_Available_Feeds_Grid()
        Exit Sub
    End Sub
    Sub New()

        InitializeComponent()
        ' SetUp writes to the designer's controls, so it must run after InitializeComponent.
        SetUp()

    End Sub
    Sub SetUp()
        Dim noFocus As New FarPoint.Win.Spread.SolidFocusIndicatorRenderer(Color.White, 0)
        With Me
            .Text = RM.GetString("Feed Comparison Tool")
            With btnClearList : .Text = RM.GetString("Clear List") : End With
            With btnPrint : .Text = RM.GetString("Print") : End With
            With btnExit : .Text = RM.GetString("Exit") : End With
            With btnHideFeeds : .Text = RM.GetString("HIDE") : End With

            With lblSource : .Text = RM.GetString("Source") : End With
            With lblFeedType : .Text = RM.GetString("Feed Type") : End With
            With lblSearchFor : .Text = RM.GetString("Search For") : End With
            With btnShowFeeds : .Text = RM.GetString("FEEDS_") : End With

            ' Handlers are blocked from here on; otherwise setting cboFeedType.SelectedIndex below
            ' would load the picker before any source is selected.
            SettingUp = True

            With chkShowComparisonColumns
                .Text = RM.GetString("Show Comparison Columns")
                .Checked = My.Settings.Feed_Comparison_Tool_Show_Comparison_Columns
            End With
            'Fill Feedbanks List

            Feedbanks = Get_Feedbanks_List()

            With cboSource
                With .Items
                    .Clear()
                    .Add(RM.GetString("Farm"))
                    ' Farm is always the first entry, so index 0 selects the farm database;
                    ' feedbank names follow in the order Get_Feedbanks_List returns them.
                    If Feedbanks.Count > 0 Then
                        For i As Integer = 0 To Feedbanks.Count - 1
                            .Add(Feedbanks(i))
                        Next
                    End If
                End With
            End With
            With txtSearchFor
                .Text = ""
            End With
            With cboFeedType
                With .Items
                    .Clear()
                    .Add(RM.GetString("ALL"))
                    .Add(RM.GetString("Additive"))
                    .Add(RM.GetString("Amino Acid"))
                    .Add(RM.GetString("Animal Protein"))
                    .Add(RM.GetString("Commercial Fat"))
                    .Add(RM.GetString("Commercial Min/Vit"))
                    .Add(RM.GetString("Commercial Protein"))
                    .Add(RM.GetString("Energy"))
                    .Add(RM.GetString("Fat"))
                    .Add(RM.GetString("Grain Type Forage"))
                    .Add(RM.GetString("Hay Crop Forage"))
                    .Add(RM.GetString("Min/Vit"))
                    .Add(RM.GetString("Plant Protein"))
                    .Add(RM.GetString("Calf Liquid Feed"))
                    .Add(RM.GetString("Tropical Energy"))
                    .Add(RM.GetString("Tropical Grain Forage"))
                    .Add(RM.GetString("Tropical Hay Crop Forage"))
                    .Add(RM.GetString("Tropical Protein"))
                    ' Mix is the last entry; SetUp_Available_Feeds_Grid maps it to "Composite"
                    ' rather than passing it through CultureNeutralVal.
                    .Add(RM.GetString("Mix"))
                End With
                .SelectedIndex = 0
            End With
            .fpFeeds.InterfaceRenderer = ei
            .fpAvailableFeeds.InterfaceRenderer = ei
            .fpFeeds.FocusRenderer = noFocus
            .fpAvailableFeeds.FocusRenderer = noFocus
            With .fpFeeds
                .Font = My.Settings.ProgramFont
                .ButtonDrawMode = FarPoint.Win.Spread.ButtonDrawModes.CurrentCell
                .EditModeReplace = True
                .EditModePermanent = True
                .BackColor = Color.White
                ' ButtonDrawMode is set twice; this later Always value is the one in effect.
                .ButtonDrawMode = FarPoint.Win.Spread.ButtonDrawModes.Always
                .Sheets(0).GrayAreaBackColor = Color.White
                With .Sheets(0)
                    .ColumnHeader.Visible = True
                    .RowHeader.Visible = False

                    .AlternatingRows(0).BackColor = My.Settings.OddRowColor
                    .AlternatingRows(1).BackColor = My.Settings.EvenRowColor
                    .ColumnHeaderAutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
                    ' 350 rows give SetUpFeedRowHeaders room to write its labels; the sheet is
                    ' then cut down to the row count it returns.
                    .Rows.Count = 350
                    Dim RowLimit As Integer = SetUpFeedRowHeaders(fpFeeds.Sheets(0))
                    .Rows.Count = RowLimit
                    .Columns(0).Width = .Columns(0).GetPreferredWidth()
                    .Columns(0).BackColor = Color.White

                    .Columns.Count = 4
                    ' Rows 1 and 2 are hidden but still count toward the three frozen rows, so row
                    ' 0 stays pinned at the top while the rows below it scroll.
                    .Rows(1).Visible = False
                    .Rows(2).Visible = False
                    .FrozenRowCount = 3
                End With
                ExtendAllColumns(fpFeeds, 0, Nothing, True, True)
                ExtendColumn(fpFeeds, 999, 0, False)
            End With

            With Me
                Selected_FeedIDs = New List(Of String)

                ' The flag is cleared before the source is selected so the change event loads the
                ' picker. That load sets FeedsWid, which the column width set just below depends
                ' on; with the flag still set, FeedsWid would stay zero.
                SettingUp = False
                .cboSource.SelectedIndex = 0
                ' Panel layout: column 1 is fixed at 30, column 2 takes the picker's width, and
                ' column 3 is collapsed to zero.
                .tlpPanel.ColumnStyles(1).Width = 30
                .tlpPanel.ColumnStyles(2).Width = FeedsWid
                .tlpPanel.ColumnStyles(3).Width = 0
                .btnClearList.ForeColor = Color.Black
                .btnPrint.ForeColor = Color.Black
                .btnExit.ForeColor = Color.Black
                .btnHideFeeds.ForeColor = Color.Black
                .btnShowFeeds.ForeColor = Color.Black
                .lblSource.ForeColor = Color.Black
                .lblFeedType.ForeColor = Color.Black
                .lblSearchFor.ForeColor = Color.Black
            End With
        End With
    End Sub
    ''' <summary>
    ''' Sends the request to one of three loaders, chosen by a culture-neutral Source key. "Farm"
    ''' reads the farm database. "JALNENEX Feed Library" opens the .mdb file beside the executable.
    ''' Any other name opens a feedbank file. Every loader gets the same type and search filters.
    ''' </summary>
    Public Function Get_Available_Feeds(ByVal Source As String, ByVal FeedType As String, ByVal SearchFor As String) As List(Of Fd)
        Dim Available_Feeds As New List(Of Fd)
        ' Any source other than Farm or the feed library is taken as a feedbank name. For example,
        ' "North" opens Feedbanks_Folder_Path & "\North.jalnenex_feedbank".
        Select Case Source
            Case "Farm"
                Available_Feeds = FarmDB_Get_Feeds_List(FeedType, SearchFor)
                Exit Select

            Case "JALNENEX Feed Library"
                FLPathAndName = My.Application.Info.DirectoryPath & "\" & "JALNENEX Feed Library.mdb"
                Available_Feeds = JALNENEX_Feed_Library_Get_Feeds_List(FLPathAndName, FL_PWD, FeedType, SearchFor)
                Exit Select
            Case Else
                FLPathAndName = Feedbanks_Folder_Path & "\" & Source & ".jalnenex_feedbank"
                Available_Feeds = Feed_Library_Get_Feeds_List(FLPathAndName, FL_PWD, FeedType, SearchFor)
                Exit Select
        End Select
        Return Available_Feeds
    End Function
    Public Sub SetUp_Available_Feeds_Grid()
        ' The combo text goes through CultureNeutralVal so it can match the literal keys in
        ' Get_Available_Feeds.
        Dim Source As String = CultureNeutralVal(cboSource.Text)
        Dim FeedType As String
        Dim SearchFor As String = txtSearchFor.Text
        Dim FeedID As String

        Dim Available_Feeds As New List(Of Fd)


        ' The Mix check compares against the translated label before any conversion, and the
        ' loaders receive "Composite" instead.
        If cboFeedType.Text = RM.GetString("Mix") Then
            FeedType = "Composite"
        Else
            FeedType = CultureNeutralVal(cboFeedType.Text)
        End If


        Available_Feeds = Get_Available_Feeds(Source, FeedType, SearchFor)
        fpAvailableFeeds.FocusRenderer = noFocus

        With fpAvailableFeeds.ActiveSheet
            .ColumnHeader.DefaultStyle.Renderer = ecr
            .ColumnHeader.Visible = True
            .ColumnHeader.DefaultStyle.BackColor = Color.WhiteSmoke
            .ColumnHeader.AutoText = HeaderAutoText.Blank
            ' Column 0 holds the unlabelled add/remove buttons; column 1 holds the feed names and
            ' sorts when its header is clicked.
            .Columns(0).Label = ""
            .Columns(1).Label = RM.GetString("Feed")
            .Columns(1).ShowSortIndicator = True
            .Columns(1).AllowAutoSort = True

            .AlternatingRows(0).BackColor = My.Settings.OddRowColor
            .AlternatingRows(1).BackColor = My.Settings.EvenRowColor
            ' With feeds, the row count equals the list length before padding; feeds whose name
            ' comes back empty still take a row and show as blank.
            If Available_Feeds.Count > 0 Then
                .Columns.Count = 2
                .Rows.Count = Available_Feeds.Count
                For i As Integer = 0 To Available_Feeds.Count - 1
                    Dim F As Fd = Available_Feeds.Item(i)
                    FeedID = F.ID
                    SetUp_Available_Feeds_Row(i, FeedID)
                Next
                .Columns(0).Width = .Columns(0).GetPreferredWidth()
                ExtendColumn(Me.fpAvailableFeeds, 1, 0, False)
                SetUp_Available_Feeds_Excess_Rows()
            Else
                ' With no feeds, one blank locked row keeps the headers in place, and padding
                ' fills the rest of the grid.
                .RowHeader.Visible = False
                .ColumnHeader.Visible = True
                .Rows.Count = 1
                .Columns.Count = 2
                SetUp_Available_Feeds_Row(0, "")
                ExtendColumn(Me.fpAvailableFeeds, 0, 0, False)
                SetUp_Available_Feeds_Excess_Rows()


            End If
            ' No horizontal scrollbar is needed because the panel column is sized from the widths
            ' computed below.
            fpAvailableFeeds.HorizontalScrollBarPolicy = ScrollBarPolicy.Never
        End With
        ' Example: column 0 is 30, column 1 is 200 and the scrollbar is 17, so FeedsWid = 30 + 200
        ' + 17 + 10 = 257.
        Dim WidTot As Integer = 0
        WidTot = WidTot + fpAvailableFeeds.ActiveSheet.Columns(0).Width
        If fpAvailableFeeds.ActiveSheet.Columns.Count > 1 Then
            WidTot = WidTot + fpAvailableFeeds.ActiveSheet.Columns(1).Width
        End If


        WidTot = WidTot + GetSpreadVerticalScrollWidth(Me.fpAvailableFeeds)
        WidTot = WidTot + 10
        FeedsWid = WidTot
    End Sub
    ''' <summary>
    ''' Writes one picker row. If GetFeedName returns a name, the row gets a button cell showing
    ''' "&lt;-", or "X" when the feed is already selected, and the row's Tag holds the feed ID. If
    ''' the name is empty, as it is for the filler calls that pass "", the row gets blank text cells
    ''' and is locked.
    ''' </summary>
    Public Sub SetUp_Available_Feeds_Row(Row As Integer, ByVal FeedID As String)
        Dim tctx As New FarPoint.Win.Spread.CellType.TextCellType
        Dim bctx As New FarPoint.Win.Spread.CellType.ButtonCellType
        bctx.TwoState = False
        bctx.Text = "<-"
        Dim FeedName As String = GetFeedName(FeedID)
        If Selected_FeedIDs IsNot Nothing AndAlso Selected_FeedIDs.Contains(FeedID) Then
            bctx.Text = "X"
        End If

        With Me.fpAvailableFeeds.ActiveSheet
            If Not FeedName = "" Then
                ' The Tag keeps the feed ID on the row itself, so the row can be mapped back to
                ' its feed even after sorting by name.
                .Rows(Row).Tag = FeedID
                .Cells(Row, 0).CellType = bctx
                .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Center
                .Cells(Row, 0).Locked = False
                .Cells(Row, 1).CellType = tctx
                .Cells(Row, 1).Text = FeedName
                .Cells(Row, 1).Locked = False
            Else
                .Rows(Row).Tag = ""
                .Cells(Row, 0).CellType = tctx
                ' These single-space cells trim to "", so SetUp_Available_Feeds_Excess_Rows counts
                ' them as blank.
                .Cells(Row, 0).Text = " "
                .Cells(Row, 1).CellType = tctx
                .Cells(Row, 1).Text = " "
                .Rows(Row).Locked = True
            End If
        End With
    End Sub
    ''' <summary>
    ''' Pads the picker with blank rows so the alternating row colours fill its visible height. It
    ''' counts leading rows with a non-blank name up to the first blank one. Example: NumRowsToFit
    ''' is 20 and there are 7 feeds, so rows 7 to 19 become filler, the sheet has 20 rows and the
    ''' vertical bar is hidden. With 25 feeds nothing is added and the bar appears as needed.
    ''' </summary>
    Public Sub SetUp_Available_Feeds_Excess_Rows()
        Dim NumRowsToFit As Integer = AppearanceFunctions.NumRowsToFit(Me.fpAvailableFeeds)
        If Me.fpAvailableFeeds.ActiveSheet.Rows.Count > 0 Then
            Dim NumRowsThatHaveFeed As Integer = 0
            For R = 0 To Me.fpAvailableFeeds.ActiveSheet.Rows.Count - 1
                If Trim(Me.fpAvailableFeeds.ActiveSheet.Cells(R, 1).Text) = "" Then Exit For
                NumRowsThatHaveFeed = NumRowsThatHaveFeed + 1
            Next R
            If NumRowsThatHaveFeed < NumRowsToFit Then
                With Me.fpAvailableFeeds.ActiveSheet
                    .Rows.Count = NumRowsToFit
                    For x As Integer = NumRowsThatHaveFeed To NumRowsToFit - 1
                        SetUp_Available_Feeds_Row(x, "")
                    Next
                End With
                ' When filler rows were added, every row fits in view, so the vertical bar is
                ' never shown.
                Me.fpAvailableFeeds.VerticalScrollBarPolicy = ScrollBarPolicy.Never
            Else
                Me.fpAvailableFeeds.VerticalScrollBarPolicy = ScrollBarPolicy.AsNeeded
            End If
        Else
            ' An empty sheet gets NumRowsToFit blank rows outright.
            With Me.fpAvailableFeeds.ActiveSheet
                .Rows.Count = NumRowsToFit
                For i As Integer = 0 To NumRowsToFit - 1
                    SetUp_Available_Feeds_Row(i, "")
                Next
            End With

            Me.fpAvailableFeeds.VerticalScrollBarPolicy = ScrollBarPolicy.Never
        End If
    End Sub
End Class

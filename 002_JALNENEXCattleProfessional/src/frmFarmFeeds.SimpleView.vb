' Builds the simple spreadsheet view of the farm's feed list and its controls. A change in the
' feed-type combo saves a filter key and rebuilds the view. SetUp_Feeds picks the simple or
' expanded grid from a setting. SetUp_Feeds_Simple_View copies the matching farm feeds into
' Feeds_Simple_Feeds and their IDs into FeedIDs, sizes the sheet and fills one row per feed. It
' then calls Format_Feeds_Simple_Grid, which reads FeedIDs to decide which identity columns to
' show and measures cell text to set column widths, so the rows must be filled before formatting
' runs.
Option Strict Off
Option Explicit On
Imports FarPoint.Win.Spread
Partial Public Class frmFarmFeeds
    Inherits System.Windows.Forms.Form

	''' <summary>
	''' Cleared to Nothing at the start of every simple-view rebuild.
	''' </summary>
	Dim Feeds_Simple_holdVal As Object
	
    ''' <summary>
    ''' Held True while the simple grid is rebuilt, and set back to False only after the rows,
    ''' formatting and buttons are in place.
    ''' </summary>
    Dim noEditing As Boolean
	
    ''' <summary>
    ''' One wrapped feed per grid row, in row order, kept at the same index as its ID in FeedIDs.
    ''' </summary>
    Dim Feeds_Simple_Feeds As List(Of Fd)
	Dim Source As String
	
    ''' <summary>
    ''' The SettingUp guard keeps changes made by code during setup from saving the filter or
    ''' triggering a rebuild.
    ''' </summary>
    Private Sub cboFeedType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFeedType.SelectedIndexChanged
        If SettingUp = False Then    ' cboFeedType changes when Setting Up
            
            ' Maps the localized combo text back to a fixed English key, so the saved filter does
            ' not depend on the display language. Two labels can share a key (Non-Mix and
            ' Non-Composite, Mix and Composite), and any unmatched text falls back to ALL.
            Select Case cboFeedType.Text
                Case RM.GetString("ALL")
                    My.Settings.FarmFeeds_FeedType = "ALL"
                Case RM.GetString("Non-Mix"), RM.GetString("Non-Composite")
                    My.Settings.FarmFeeds_FeedType = "Non-Composite"
                Case RM.GetString("Additive")
                    My.Settings.FarmFeeds_FeedType = "Additive"
                Case RM.GetString("Amino Acid")
                    My.Settings.FarmFeeds_FeedType = "Amino Acid"
                Case RM.GetString("Animal Protein")
                    My.Settings.FarmFeeds_FeedType = "Animal Protein"
                Case RM.GetString("Commercial Fat")
                    My.Settings.FarmFeeds_FeedType = "Commercial Fat"
                Case RM.GetString("Commercial Min/Vit")
                    My.Settings.FarmFeeds_FeedType = "Commercial Min/Vit"
                Case RM.GetString("Commercial Protein")
                    My.Settings.FarmFeeds_FeedType = "Commercial Protein"
                Case RM.GetString("Energy")
                    My.Settings.FarmFeeds_FeedType = "Energy"
                Case RM.GetString("Fat")
                    My.Settings.FarmFeeds_FeedType = "Fat"
                Case RM.GetString("Grain Type Forage")
                    My.Settings.FarmFeeds_FeedType = "Grain Type Forage"
                Case RM.GetString("Hay Crop Forage")
                    My.Settings.FarmFeeds_FeedType = "Hay Crop Forage"
                Case RM.GetString("Min/Vit")
                    My.Settings.FarmFeeds_FeedType = "Min/Vit"
                Case RM.GetString("Plant Protein")
                    My.Settings.FarmFeeds_FeedType = "Plant Protein"
                Case RM.GetString("Calf Liquid Feed")
                    My.Settings.FarmFeeds_FeedType = "Calf Liquid Feed"
                Case RM.GetString("Tropical Energy")
                    My.Settings.FarmFeeds_FeedType = "Tropical Energy"
                Case RM.GetString("Tropical Grain Forage")
                    My.Settings.FarmFeeds_FeedType = "Tropical Grain Forage"
                Case RM.GetString("Tropical Hay Crop Forage")
                    My.Settings.FarmFeeds_FeedType = "Tropical Hay Crop Forage"
                Case RM.GetString("Tropical Protein")
                    My.Settings.FarmFeeds_FeedType = "Tropical Protein"
                Case RM.GetString("Mix"), RM.GetString("Composite")
                    My.Settings.FarmFeeds_FeedType = "Composite"
                Case RM.GetString("Water")
                    My.Settings.FarmFeeds_FeedType = "Water"
                Case Else
                    My.Settings.FarmFeeds_FeedType = "ALL"
            End Select
            ' Saved before the rebuild because SetUp_Feeds_Simple_View reads the filter back from
            ' My.Settings.
            My.Settings.Save()
            SetUp_Feeds()
        End If
        
    End Sub

    ''' <summary>
    ''' Toggles the import panel by giving column 0 of tlpFarmFeeds 65 percent or zero width, stores
    ''' the open state in settings, and then re-lays out the screen.
    ''' </summary>
    Private Sub btnImportFeeds_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnImportFeeds.Click

        If ShowImportFeeds = False Then
            ShowImportFeeds = True
            tlpFarmFeeds.ColumnStyles(0).SizeType = SizeType.Percent
            tlpFarmFeeds.ColumnStyles(0).Width = 65
            btnImportFeeds.Text = RM.GetString("HIDE")
            My.Settings.FarmFeeds_Import_Feeds_Open = True
        Else
            ShowImportFeeds = False
            tlpFarmFeeds.ColumnStyles(0).Width = 0
            btnImportFeeds.Text = RM.GetString("IMPORT")
            My.Settings.FarmFeeds_Import_Feeds_Open = False
        End If
        My.Settings.Save()
        Format_Screen()


    End Sub

    ''' <summary>
    ''' Rebuilds whichever grid the FarmFeeds_View_Option_Simple setting selects, sharing the panel
    ''' between the two grids.
    ''' </summary>
    Public Sub SetUp_Feeds()
        fpFeeds_Simple.Font = My.Settings.ProgramFont
        fpFeeds_Expanded.Font = My.Settings.ProgramFont
        lblFeedType.Text = RM.GetString("Feed Type")
        ' Rows 1 and 2 (the simple and expanded grids) are switched to Percent so the Height
        ' values below are shares of the panel. Setting 100 on one row and 0 on the other shows
        ' exactly one grid.
        tlpFeeds.RowStyles(1).SizeType = SizeType.Percent
        tlpFeeds.RowStyles(2).SizeType = SizeType.Percent
        'Simple grid view
        If My.Settings.FarmFeeds_View_Option_Simple = True Then
            tlpFeeds.RowStyles(1).Height = 100.0!
            tlpFeeds.RowStyles(2).Height = 0.0
            fpFeeds_Simple.Visible = True
            fpFeeds_Expanded.Visible = False
            SetUp_Feeds_Simple_View()
        Else
            tlpFeeds_Expanded.Visible = True
            tlpFeeds.RowStyles(1).Height = 0
            tlpFeeds.RowStyles(2).Height = 100.0!
            fpFeeds_Simple.Visible = False
            fpFeeds_Expanded.Visible = True
            SetUp_Feeds_Expanded_View()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the simple grid from Farm.Feeds under the saved feed-type filter. It fills the
    ''' parallel lists, sets up the headers, creates and fills the rows, and then formats the grid,
    ''' adds buttons and sets up notes. Progress is reported throughout.
    ''' </summary>
    Public Sub SetUp_Feeds_Simple_View()

        Dim thisfeed As Fd
        Dim CurrencyString As String = ""
        Dim CurrentFeedID As String = ""

        Feeds_Simple_holdVal = Nothing
        noEditing = True
        Feeds_Simple_Feeds = New List(Of Fd) 'list of feeds (they are pulled from the properties when the row is added)
        FeedIDs = New List(Of String) 'list of IDs
        If Farm.Feeds.Count > 0 Then
            Status_Start_Progress(RM.GetString("Setting Up Farm Feeds"), Farm.Feeds.Count + 10) 'last part is done to count the formatting/visibility of controls

            For i As Integer = 0 To Farm.Feeds.Count - 1 'this loop creates a list of IDs to send to the fpSpread
                thisfeed = Farm(i)
                CurrentFeedID = thisfeed.ID
                Status_Increment_Progress(1, RM.GetString("Formatting:") & " " & CurrentFeedID)

                ' ALL keeps every feed. Non-Composite keeps every feed whose FeedType is not
                ' "Composite". Any other key needs an exact match: with the key "Energy", only
                ' feeds whose FeedType is "Energy" are kept. Each kept feed adds one wrapped Fd
                ' and one ID, so the two lists stay aligned.
                If My.Settings.FarmFeeds_FeedType <> "ALL" Then
                    If My.Settings.FarmFeeds_FeedType = "Non-Composite" Then
                        If Farm(i).FeedType <> "Composite" Then
                            Feeds_Simple_Feeds.Add(New Fd(Farm(i), ""))
                            FeedIDs.Add(CurrentFeedID)
                        End If
                    ElseIf Farm(i).FeedType = My.Settings.FarmFeeds_FeedType Then
                        Feeds_Simple_Feeds.Add(New Fd(Farm(i), ""))
                        FeedIDs.Add(CurrentFeedID)
                    End If
                Else
                    Feeds_Simple_Feeds.Add(New Fd(Farm(i), ""))
                    FeedIDs.Add(CurrentFeedID)
                End If
            Next

        End If

        Status_Increment_Progress(4, RM.GetString("Extra Formatting"))
        fpFeeds_Simple.Font = My.Settings.ProgramFont
        'Set up the complete grid
        fpFeeds_Simple.Sheets(0).AlternatingRows(0).BackColor = My.Settings.OddRowColor
        fpFeeds_Simple.Sheets(0).AlternatingRows(1).BackColor = My.Settings.EvenRowColor
        fpFeeds_Simple.Sheets(0).GrayAreaBackColor = Color.White
        fpFeeds_Simple.VerticalScrollBarPolicy = ScrollBarPolicy.AsNeeded
        fpFeeds_Simple.Sheets(0).SheetCornerStyle.BackColor = Color.WhiteSmoke
        fpFeeds_Simple.Sheets(0).RowHeader.Columns(0).BackColor = Color.WhiteSmoke
        Status_Increment_Progress(1, "")

        ' Sixteen columns: 0 to 3 are the insert, delete, copy and calculator button columns and 4
        ' is hidden. Column 5 is the name, 6 to 8 are identity columns, 9 and 10 are DM and the
        ' update date, 11 to 14 are prices whose unit labels follow the Metric setting, and 15 is
        ' Purchased. Freezing six columns keeps the buttons and name in view while scrolling
        ' sideways.
        With fpFeeds_Simple.Sheets(0)
            .Columns.Count = 16
            .ColumnHeader.Visible = True
            .RowHeader.Visible = True
            .ColumnHeader.AutoText = HeaderAutoText.Blank
            .FrozenColumnCount = 6
            .ColumnHeader.Columns(0).Label = " " 'Feed Insert
            .ColumnHeader.Columns(1).Label = " " 'Feed Delete
            .ColumnHeader.Columns(2).Label = " " 'Feed Copy
            .ColumnHeader.Columns(3).Label = " " 'Feed Calculator
            .ColumnHeader.Columns(5).Label = RM.GetString("Name")
            .ColumnHeader.Columns(6).Label = RM.GetString("Source")
            .ColumnHeader.Columns(7).Label = RM.GetString("Source ID")
            .ColumnHeader.Columns(8).Label = RM.GetString("Mill ID")
            .ColumnHeader.Columns(9).Label = RM.GetString("DM")
            .ColumnHeader.Columns(10).Label = RM.GetString("Last Update Date")
            If My.Settings.Metric = True Then
                .ColumnHeader.Columns(11).Label = RM.GetString("Price") & " (" & My.Settings.CurrencyUnits & RM.GetString("/MT") & ")"
            Else
                .ColumnHeader.Columns(11).Label = RM.GetString("Price") & " (" & My.Settings.CurrencyUnits & RM.GetString("/Ton") & ")"
            End If
            If My.Settings.Metric = True Then
                .ColumnHeader.Columns(12).Label = RM.GetString("Price") & " (" & My.Settings.CurrencyUnits & RM.GetString("/100 kg") & ")"
            Else
                .ColumnHeader.Columns(12).Label = RM.GetString("Price") & " (" & My.Settings.CurrencyUnits & RM.GetString("/100 lbs") & ")"
            End If
            If My.Settings.Metric = True Then
                .ColumnHeader.Columns(13).Label = RM.GetString("Price") & " (" & My.Settings.CurrencyUnits & RM.GetString("/kg AF") & ")"
            Else
                .ColumnHeader.Columns(13).Label = RM.GetString("Price") & " (" & My.Settings.CurrencyUnits & RM.GetString("/lb AF") & ")"
            End If
            If My.Settings.Metric = True Then
                .ColumnHeader.Columns(14).Label = RM.GetString("Price") & " (" & My.Settings.CurrencyUnits & RM.GetString("/kg DM") & ")"
            Else
                .ColumnHeader.Columns(14).Label = RM.GetString("Price") & " (" & My.Settings.CurrencyUnits & RM.GetString("/lb DM") & ")"
            End If
            .ColumnHeader.Columns(15).Label = RM.GetString("Purchased")

        End With

        With fpFeeds_Simple.ActiveSheet
            ' Rows.Count is set to 0 first so that the old rows are discarded before the sheet is
            ' resized to the new feed count.
            .Rows.Count = 0
            .RowHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
            .RowHeader.Columns(0).Width = 20
            If Not IsNothing(Feeds_Simple_Feeds) Then
                .Rows.Count = Feeds_Simple_Feeds.Count
            End If
        End With
        Status_Increment_Progress(1, "")
        ' When no feed matches, the sheet is cleared and given one blank row. This keeps
        ' .Rows.Count - 1 at zero or more in the cell ranges that Format_Feeds_Simple_Grid uses.
        If Not IsNothing(Feeds_Simple_Feeds) Then
            If Feeds_Simple_Feeds.Count > 0 Then
                For RowNumber As Integer = 0 To Feeds_Simple_Feeds.Count - 1 'this loops through every row
                    SetUp_Feeds_Simple_Row(RowNumber)
                    If Feeds_Simple_Feeds(RowNumber).Name.Length > CurrencyString.Length Then

                        CurrencyString = Feeds_Simple_Feeds(RowNumber).Name    'this finds the longest feed name
                    End If
                Next

                SetUp_Feeds_Simple_Excess_Rows()
            Else
                fpFeeds_Simple.ActiveSheet.Rows.Count = 0
                fpFeeds_Simple.ActiveSheet.Rows.Count = 1
                SetUp_Feeds_Simple_Excess_Rows()
            End If
        Else
            fpFeeds_Simple.ActiveSheet.Rows.Count = 0
            fpFeeds_Simple.ActiveSheet.Rows.Count = 1
            SetUp_Feeds_Simple_Excess_Rows()
        End If

        Status_Increment_Progress(1, "")
        'hide unneeded columns
        fpFeeds_Simple.Sheets(0).Columns(4).Visible = False
        ' Runs after the rows are filled, because column widths are measured from the cell text.
        Format_Feeds_Simple_Grid() 'this will set the grid properties for colums and headers
        SetUp_Copy_Delete_Calculate_Buttons(FeedIDs)
        Status_Increment_Progress(2, "")
        ' Cleared before the notes are set up, once the grid contents are final.
        noEditing = False
        SetUp_Feed_Notes_Simple()
        Status_End_Progress("")
        fpFeeds_Simple.Focus()

    End Sub
    ''' <summary>
    ''' Hides columns 6 to 8 step by step whenever fewer of them are enough to tell every listed
    ''' feed apart. It then sizes each visible column from its header and cell text. SourceAll holds
    ''' the GetFeedName values, SourceIDAll the GetSource values, and MillIDAll the GetSourceID
    ''' values, one entry per FeedIDs entry.
    ''' </summary>
    Public Sub Format_Feeds_Simple_Grid()
        'This code will hide the Source, Source ID, and Mill ID columns if the feeds are from one mill ID or source-millID
        Dim SourceAll As New List(Of String)
        Dim SourceIDAll As New List(Of String)
        Dim MillIDAll As New List(Of String)
        Dim FeedNames As New List(Of String)
        Dim ShowSources As Boolean = False
        Dim ShowSourceIDs As Boolean = False
        Dim ShowMillIDs As Boolean = False
        Dim ThisSource As String
        Dim ThisSourceID As String
        Dim ThisMillID As String

        ' With no feed IDs, all three identity columns are hidden and the
        ' Feeds_Show_Complete_Feed_ID setting is not consulted.
        If FeedIDs.Count > 0 Then
            For x As Integer = 0 To FeedIDs.Count - 1
                ThisSource = GetFeedName(FeedIDs(x))
                ThisSourceID = GetSource(FeedIDs(x))
                ThisMillID = GetSourceID(FeedIDs(x))

                SourceAll.Add(GetFeedName(FeedIDs(x)))
                SourceIDAll.Add(ThisSourceID)
                MillIDAll.Add(ThisMillID)

                If Not FeedNames.Contains(ThisSource) Then
                    FeedNames.Add(ThisSource)
                End If
            Next
            ' A distinct-value count equal to the total count means there are no duplicates. For
            ' example, two feeds both named "Corn" give 1 distinct name from 2, so Source is
            ' shown. If their GetSource values differ, the pairs "Corn-A" and "Corn-B" are
            ' distinct, so the Source ID column stays hidden. Each deeper level is tested only
            ' when the level before it still has duplicates.
            If FeedNames.Count = SourceAll.Count Then
                ShowSources = False
                ShowSourceIDs = False
                ShowMillIDs = False
            Else
                ShowSources = True
                Dim FeedCompare As New List(Of String)
                Dim FeedCompare2 As New List(Of String)
                Dim AllThis As String
                'now see if showing Source IDs is necessary
                For x As Integer = 0 To FeedIDs.Count - 1
                    AllThis = SourceAll(x) & "-" & SourceIDAll(x)
                    FeedCompare.Add(AllThis)
                    If Not FeedCompare2.Contains(AllThis) Then
                        FeedCompare2.Add(AllThis)
                    End If
                Next
                If FeedCompare2.Count = FeedCompare.Count Then
                    ShowSourceIDs = False
                Else
                    ShowSourceIDs = True
                    Dim FeedCompare3 As New List(Of String)
                    Dim FeedCompare4 As New List(Of String)
                    Dim AllThis2 As String
                    For x As Integer = 0 To FeedIDs.Count - 1
                        ' Joins the third value with no separator, so this key is name, a dash,
                        ' then the two remaining values run together.
                        AllThis2 = SourceAll(x) & "-" & SourceIDAll(x) & MillIDAll(x)
                        FeedCompare3.Add(AllThis2)
                        If Not FeedCompare4.Contains(AllThis2) Then
                            FeedCompare4.Add(AllThis2)
                        End If
                    Next
                    If FeedCompare4.Count = FeedCompare3.Count Then
                        ShowMillIDs = False
                    Else
                        ShowMillIDs = True
                    End If
                End If
            End If

            ' This setting forces all three identity columns on, whatever the duplicate checks
            ' found.
            If My.Settings.Feeds_Show_Complete_Feed_ID = True Then
                ShowSources = True
                ShowSourceIDs = True
                ShowMillIDs = True
            End If
        Else
            ShowSources = False
            ShowSourceIDs = False
            ShowMillIDs = False
        End If

        ' The columns are nested: column 7 can show only when 6 does, and column 8 only when 7
        ' does.
        If ShowSources = False Then
            fpFeeds_Simple.Sheets(0).Columns(6).Visible = False
            fpFeeds_Simple.Sheets(0).Columns(7).Visible = False
            fpFeeds_Simple.Sheets(0).Columns(8).Visible = False
        Else
            fpFeeds_Simple.Sheets(0).Columns(6).Visible = True
            If ShowSourceIDs = False Then
                fpFeeds_Simple.Sheets(0).Columns(7).Visible = False
                fpFeeds_Simple.Sheets(0).Columns(8).Visible = False
            Else
                fpFeeds_Simple.Sheets(0).Columns(7).Visible = True
                If ShowMillIDs = False Then
                    fpFeeds_Simple.Sheets(0).Columns(8).Visible = False
                Else
                    fpFeeds_Simple.Sheets(0).Columns(8).Visible = True
                End If
            End If
        End If
        With fpFeeds_Simple.Sheets(0)
            ' In VB the upper bound is 16, so indices 0 to 16 exist; only 5 to 15 are used.
            Dim highestWidth(16) As Integer
            .Columns(0).Width = 25
            .Columns(0).AllowAutoSort = False
            .Columns(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center

            .Columns(1).Width = 30
            .Columns(1).AllowAutoSort = False
            .Columns(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Columns(2).Width = 25
            .Columns(2).AllowAutoSort = False
            .Columns(2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Columns(3).Width = 40
            .Columns(3).AllowAutoSort = False
            .Columns(3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Columns(4).Width = 0
            .Columns(4).AllowAutoSort = False
            ' Each width starts at the header label length plus 2 characters. Rows are scanned
            ' from the top, and the scan stops at the first empty cell in that column, so text
            ' below a blank cell is not measured.
            For i = 5 To 15
                highestWidth(i) = .Columns(i).Label.Length + 2
                For j = 0 To .Rows.Count - 1
                    If .Cells(j, i).Text = "" Then
                        Exit For
                    Else : highestWidth(i) = CInt(Math.Max(.Cells(j, i).Text.Length, highestWidth(i)))
                    End If
                Next
            Next
            .Columns(4).Visible = False
            For i = 5 To 15
                If .Columns(i).Visible = True Then
                    'columns will have a set width depending on length of text
                    If highestWidth(i) >= 10 Then
                        .Columns(i).Width = CInt(1.05 * highestWidth(i) * fpFeeds_Simple.Font.Size)
                    ElseIf highestWidth(i) <= 4 Then
                        .Columns(i).Width = CInt(1.9 * highestWidth(i) * fpFeeds_Simple.Font.Size)
                    Else
                        .Columns(i).Width = CInt(1.25 * highestWidth(i) * fpFeeds_Simple.Font.Size)
                    End If
                    .Columns(i).AllowAutoSort = True
                End If
            Next
            ' Every cell is centred first and then the name column is left-aligned; the later
            ' assignment wins, so this order matters.
            .Cells(0, 0, .Rows.Count - 1, .Columns.Count - 1).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(0, 0, .Rows.Count - 1, .Columns.Count - 1).VerticalAlignment = CellVerticalAlignment.Center
            .Cells(0, 5, .Rows.Count - 1, 5).HorizontalAlignment = CellHorizontalAlignment.Left
        End With
        ' The width is recorded before ExtendColumn. If ExtendColumn leaves column 5 narrower, the
        ' computed width is restored, so the name column never ends up narrower than its measured
        ' width.
        Dim orgwidth As Integer = CInt(fpFeeds_Simple.Sheets(0).Columns(5).Width)
        AppearanceFunctions.ExtendColumn(fpFeeds_Simple, 5, 0, False)
        If fpFeeds_Simple.Sheets(0).Columns(5).Width < orgwidth Then fpFeeds_Simple.Sheets(0).Columns(5).Width = orgwidth
    End Sub

End Class

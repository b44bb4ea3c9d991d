' Keeps track of which feeds in the pricing grid are checked, unchecked or removed, and builds the
' printable Feed Pricing Analysis report. Each grid row's Tag holds a feed ID, and the checkbox in
' SelectFeedCol is that feed's selection. Unchecked IDs are kept in DeSelectedFeeds.
' RebuildSelectedFeeds turns that list into the SelectedFeeds array, indexed like CurrentFPAFeeds,
' and into CurDeSelectedFeeds, which PopulateFeedCountTextBoxes uses for its counts, so
' DeSelectedFeeds must be updated before the rebuild. SetUp_Report sends one report name to
' Create_Report, which fills a new frmReport's document: a header built from the ReportHeader
' template, a footer, margins, and an orientation chosen from the estimated column count, before
' generating and showing it.
Option Explicit On

Imports System.Resources
Imports System.Xml.XPath
Imports System.Data.OleDb
Imports System.Math
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win
Imports C1.Win.C1Chart
Imports System.Globalization.CultureInfo
Imports JALNENEX.Cattle_Class_Library
Imports JALNENEX.Cattle.Professional.modFeedPricingAnalysis

Partial Public Class frmFeedPricingAnalysis
    Inherits System.Windows.Forms.Form

#Region "Class Variables"
#End Region
#Region "Member Variables"
    ''' <summary>
    ''' Inside SetSelectedFeedsValue a parameter with the same name shadows this field, so that
    ''' method never reads it.
    ''' </summary>
    Private FeedIDs As List(Of String)
#End Region

#Region "Spreadsheet Code"
    ''' <summary>
    ''' Clears the analysis cells of the feed rows. While the feed list is changing, the previous
    ''' list's length is used, so rows left over from a longer old list are cleared too. The count
    ''' is capped at the grid's RowCount so the range stays inside the sheet: 12 previous feeds on a
    ''' 10-row grid clears 10 rows.
    ''' </summary>
    Private Sub EraseFeedAnalysis()
        Dim NumberOfRows As Integer
        If FeedsListChanging Then 'only want to do this part once when length of lists changes.
            NumberOfRows = PreviousFPAFeeds.Count + 0
        Else
            NumberOfRows = CurrentFPAFeeds.Count + 0
        End If
        If NumberOfRows > fpsvFeeds.RowCount Then NumberOfRows = fpsvFeeds.RowCount
        ' The width is every column from FeedAnalysisStartColNum to the end, even though the range
        ' starts at SelectFeedCol.
        Dim NumberOfColumns As Integer = fpsvFeeds.ColumnCount - FeedAnalysisStartColNum

        ' With dataOnly True, only cell contents are cleared and formatting is kept. The next call
        ' passes False, so the single column at FeedColsEnd loses its formatting as well.
        fpsvFeeds.ClearRange(FeedRowsStart, SelectFeedCol, NumberOfRows, NumberOfColumns, True)
        fpsvFeeds.ClearRange(FeedRowsStart, FeedColsEnd, NumberOfRows, 1, False)

    End Sub

    ''' <summary>
    ''' Builds each cell's tooltip. The column's Tag names the column kind, and fixed kinds get a
    ''' localized description. Any other Tag is treated as a nutrient PropertyName in
    ''' FPANutrientsList. Header cells show only that description, while data cells add the feed
    ''' name and the cell's value.
    ''' </summary>
    Private Sub fpsFeeds_TextTipFetch(sender As Object, e As FarPoint.Win.Spread.TextTipFetchEventArgs) Handles fpsFeeds.TextTipFetch

        Dim ColType As String = ""

        Dim TipText As String = ""
        Dim varFeed As String = ""
        Dim varColValue As String = ""
        Dim varColLabel As String = ""
        Dim varTipText As String = ""
        e.ShowTip = True

        ColType = CStr(Me.fpsvFeeds.Columns(e.Column).Tag)

        Select Case ColType
            Case "SelectFeed"
                TipText = RM.GetString("Include Feed in Current Analysis?")
            Case "DeleteFeed"
                TipText = RM.GetString("Remove Feed from the Grid")
            Case "EditFeed"
                TipText = RM.GetString("Open the Edit Feed Screen for Current Feed")
            Case "FeedName"
                TipText = RM.GetString("Feed Name")
            Case "FeedType"
                TipText = RM.GetString("Feed Type")
            Case "WorkingPrice"
                TipText = RM.GetString("Actual Price on an As-Fed Basis")
            Case "DM"
                TipText = RM.GetString("Dry Matter Content of Feed")
            Case "WorkingPrice_AF"
                TipText = RM.GetString("Actual Price on an As-Fed Basis")
            Case "WorkingPrice_DM"
                TipText = RM.GetString("Actual Price on a Dry Matter Basis")
            Case "PredictedValue"
                TipText = RM.GetString("Predicted Value on an As-Fed Basis")
            Case "PredictedValue_DM"
                TipText = RM.GetString("Predicted Value on a Dry Matter Basis")
            Case "PredictedMinusActual"
                TipText = RM.GetString("Predicted Value minus Actual Price on an As-Fed Basis")
            Case "PredictedMinusActual_DM"
                TipText = RM.GetString("Predicted Value minus Actual Price on a Dry Matter Basis")
            Case "PredictedOverActual"
                TipText = RM.GetString("Predicted Value divided by Actual Price as a Percentage")
            Case Else
                Try
                    ' If no nutrient matches the Tag, or the lookup throws, the Catch leaves the
                    ' tip empty instead of failing the tooltip event.
                    TipText = FPANutrientsList.Find(Function(nut) nut.PropertyName = ColType).ToolTipText
                Catch ex As Exception
                    TipText = ""
                End Try
        End Select
        If e.ColumnHeader Then
            varTipText = TipText
        Else
            varFeed = CStr(Me.fpsvFeeds.Cells(e.Row, FeedNameColNum).Value())
            varColValue = Me.fpsvFeeds.Cells(e.Row, e.Column).Text
            ' Row index 3 of the column header supplies the label written after the value, so the
            ' header needs at least four rows.
            varColLabel = Me.fpsvFeeds.ColumnHeader.Cells(3, e.Column).Text

            ' Checkbox cells show the text "True" or "False". UCase makes the match
            ' case-insensitive, and RM.GetString replaces the text before display.
            If UCase(varColValue) = "TRUE" Then
                varColValue = RM.GetString("True")
            ElseIf UCase(varColValue) = "FALSE" Then
                varColValue = RM.GetString("False")
            End If
            varTipText = TipText
            ' Rows without a feed name show only the column description. The value line is skipped
            ' on the FeedName column because it would repeat the name. Example: a DM cell reading
            ' 88 on feed "Corn" gives the description, then "Corn", then "88" followed by the
            ' header label.
            If Len(varFeed) > 0 Then
                varTipText = varTipText + vbCrLf & varFeed
                If Len(varColValue) > 0 And ColType <> "FeedName" Then varTipText = varTipText + vbCrLf & varColValue & " " & varColLabel
            End If
        End If

        e.TipText = varTipText
    End Sub
    ''' <summary>
    ''' Copies each row's checkbox into SelectedFeeds at the index where the row's feed ID sits in
    ''' CurrentFPAFeeds, not at the row's own position. This keeps the array aligned with
    ''' CurrentFPAFeeds even if the grid's row order differs. Rows whose Tag is not found (FindIndex
    ''' gives -1) are skipped. SelectedFeeds must already hold CurrentFPAFeeds.Count entries, which
    ''' RebuildSelectedFeeds sets up.
    ''' </summary>
    Private Sub BuildSelectedFeeds()
        Dim i As Integer = 0
        Dim varFeedID As String = ""
        Dim iFeed As Integer = 0
        With Me.fpsvFeeds
            For i = FeedRowsStart To FeedRowsStart + CurrentFPAFeeds.Count - 1
                varFeedID = CStr(.Rows(i).Tag)
                iFeed = CurrentFPAFeeds.FindIndex(Function(flist) flist.ID = varFeedID)
                If iFeed >= 0 Then SelectedFeeds(iFeed) = CBool(.Cells(i, SelectFeedCol).Value)
            Next
        End With
    End Sub

    ''' <summary>
    ''' Rebuilds DeSelectedFeeds from scratch, in row order, using every feed row whose checkbox
    ''' reads False.
    ''' </summary>
    Private Sub BuildDeSelectedFeeds()
        Dim iRow As Integer = 0
        DeSelectedFeeds.Clear()
        With Me.fpsvFeeds
            For iRow = FeedRowsStart To FeedRowsStart + CurrentFPAFeeds.Count - 1
                If .Cells(iRow, SelectFeedCol).Value = False Then DeSelectedFeeds.Add(CStr(.Rows(iRow).Tag))
            Next
        End With
    End Sub
    ''' <summary>
    ''' Keeps FeedIDsList a set of unchecked IDs. A checked feed is removed, and an unchecked feed
    ''' is added only when it is absent, so an ID never appears twice. A call that matches the
    ''' current state changes nothing.
    ''' </summary>
    Private Sub UpdateDeSelectedFeeds(ByRef FeedIDsList As List(Of String), ByVal FeedID As String, ByVal Selected As Boolean)
        If FeedIDsList.Contains(FeedID) Then
            If Selected = True Then
                FeedIDsList.Remove(FeedID)
            End If
        Else
            If Selected = False Then
                FeedIDsList.Add(FeedID)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Sets the checkbox of only the first NumFeedsToRemove IDs to DesiredValue, and records each
    ''' change in DeSelectedFeeds.
    ''' </summary>
    Private Sub SetSelectedFeedsValue(ByVal FeedIDs As List(Of String), ByVal DesiredValue As Boolean, ByVal NumFeedsToRemove As Integer)
        Dim iRow As Integer = 0
        Dim varFeedID As String = ""
        Dim iRemoved As Integer = 0
        With Me.fpsvFeeds
            For Each varFeedID In FeedIDs
                ' The counter is raised before the test, so exactly NumFeedsToRemove IDs are
                ' handled. With 5 IDs and a limit of 2, the third pass sees 3 > 2 and exits. A
                ' limit of zero or less changes nothing.
                iRemoved += 1
                If iRemoved > NumFeedsToRemove Then Exit For
                ' The grid's Rows indexer is keyed by the feed ID string to find the row.
                iRow = .Rows(varFeedID).Index
                .Cells(iRow, SelectFeedCol).Value = CBool(DesiredValue)
                UpdateDeSelectedFeeds(DeSelectedFeeds, varFeedID, CBool(DesiredValue))
                ' Rebuilding after each change keeps SelectedFeeds and CurDeSelectedFeeds in step
                ' with DeSelectedFeeds, at the cost of a full pass over CurrentFPAFeeds for every
                ' ID.
                RebuildSelectedFeeds()
            Next
        End With
    End Sub
#End Region

#Region "Setup Routines"
    ''' <summary>
    ''' Each call returns a new list, so a caller can edit the defaults without changing what later
    ''' calls return.
    ''' </summary>
    Private Function SetupDefaultSelectedNutsAll() As List(Of String)
        SetupDefaultSelectedNutsAll = New List(Of String) From {"Opt_ME_Conc", "Opt_MP_Conc", "Opt_Ferm_Starch_Conc"}
    End Function
    Private Function SetupDefaultSelectedNutsclsFeedOnly() As List(Of String)
        SetupDefaultSelectedNutsclsFeedOnly = New List(Of String) From {"CP", "NDF", "Starch"}
    End Function
    ''' <summary>
    ''' Holds the same entries as SetupMasterFeedTypesList, so by default every master feed type is
    ''' selected. The two calls still return separate list instances.
    ''' </summary>
    Private Function SetupDefaultSelectedFeedTypes() As List(Of String)
        SetupDefaultSelectedFeedTypes = New List(Of String) From _
                                    {"Additive", _
                                     "Amino Acid", _
                                     "Animal Protein", _
                                     "Commercial Fat", _
                                     "Commercial Min/Vit", _
                                     "Commercial Protein", _
                                     "Energy", _
                                     "Fat", _
                                     "Grain Type Forage", _
                                     "Hay Crop Forage", _
                                     "Min/Vit", _
                                     "Plant Protein", _
                                     "Calf Liquid Feed", _
                                     "Tropical Energy", _
                                     "Tropical Grain Forage", _
                                     "Tropical Hay Crop Forage", _
                                     "Tropical Protein", _
                                     "Mix"}
    End Function

    Private Function SetupMasterFeedTypesList() As List(Of String)
        SetupMasterFeedTypesList = New List(Of String) From _
                                    {"Additive", _
                                     "Amino Acid", _
                                     "Animal Protein", _
                                     "Commercial Fat", _
                                     "Commercial Min/Vit", _
                                     "Commercial Protein", _
                                     "Energy", _
                                     "Fat", _
                                     "Grain Type Forage", _
                                     "Hay Crop Forage", _
                                     "Min/Vit", _
                                     "Plant Protein", _
                                     "Calf Liquid Feed", _
                                     "Tropical Energy", _
                                     "Tropical Grain Forage", _
                                     "Tropical Hay Crop Forage", _
                                     "Tropical Protein", _
                                     "Mix"}
    End Function
    ''' <summary>
    ''' The "Both" entry must match the literal Create_Report compares against
    ''' My.Settings.frmFeedPricingResultsDisplayType when it picks page orientation.
    ''' </summary>
    Private Function SetupMasterResultsDisplayTypesList() As List(Of String)
        SetupMasterResultsDisplayTypesList = New List(Of String) From _
                                            {"Dry Matter", _
                                             "As-Fed", _
                                             "Both"}
    End Function

#End Region

    ''' <summary>
    ''' Fills the summary boxes. Unchecked and to-analyze counts come from CurDeSelectedFeeds, so
    ''' RebuildSelectedFeeds should run first.
    ''' </summary>
    Private Sub PopulateFeedCountTextBoxes()
        Me.txtFeedsAvailable.Text = CStr(Me.Feeds.Count)
        ' Removed feeds are already taken out of CurrentFPAFeeds but were selected by the Feed
        ' Types selector, so the selected total is current plus removed.
        Me.txtFeedsSelected.Text = CStr(CurrentFPAFeeds.Count + CurRemovedFeeds.Count)
        Me.txtFeedsUnchecked.Text = CStr(CurDeSelectedFeeds.Count)
        Me.txtFeedsRemoved.Text = CStr(CurRemovedFeeds.Count)
        ' Guards against a negative count: 5 current feeds with 5 unchecked shows 0, as would any
        ' case with more unchecked than current.
        If CurrentFPAFeeds.Count <= CurDeSelectedFeeds.Count Then
            Me.txtFeedsToAnalyze.Text = CStr(0)
        Else
            Me.txtFeedsToAnalyze.Text = CStr(CurrentFPAFeeds.Count - CurDeSelectedFeeds.Count)
        End If
    End Sub
    ''' <summary>
    ''' Resizes SelectedFeeds to match CurrentFPAFeeds; an empty list gives ReDim(-1), which is an
    ''' empty array. Each feed is marked unchecked only if its ID is in DeSelectedFeeds.
    ''' DeSelectedFeeds may hold IDs not in CurrentFPAFeeds, but only IDs that are present go into
    ''' CurDeSelectedFeeds.
    ''' </summary>
    Private Sub RebuildSelectedFeeds()
        Dim FeedID As String = ""
        ReDim SelectedFeeds(CurrentFPAFeeds.Count - 1)
        CurDeSelectedFeeds.Clear()
        For iFeed As Integer = 0 To CurrentFPAFeeds.Count - 1
            FeedID = CurrentFPAFeeds.Item(iFeed).ID
            If DeSelectedFeeds.Contains(FeedID) Then
                SelectedFeeds(iFeed) = False
                CurDeSelectedFeeds.Add(FeedID)
            Else
                SelectedFeeds(iFeed) = True
            End If
        Next
    End Sub
    ''' <summary>
    ''' Chooses more decimal places the smaller the absolute value. Thresholds are strict, so 1000
    ''' gives "0.0", 1234.5 gives "0", -0.05 gives "0.00000", and 0 gives "0.000000".
    ''' </summary>
    Public Function GetAppropriateFormatString(ByVal Value As Double) As String
        '     Sub for creating formatting variables
        Dim FormatString As String
        Dim absValue As Double

        absValue = Math.Abs(Value)
        If absValue > 1000 Then
            FormatString = "0"
        ElseIf absValue > 100 Then
            FormatString = "0.0"
        ElseIf absValue > 10 Then
            FormatString = "0.00"
        ElseIf absValue > 1 Then
            FormatString = "0.000"
        ElseIf absValue > 0.1 Then
            FormatString = "0.0000"
        ElseIf absValue > 0.01 Then
            FormatString = "0.00000"
        Else
            FormatString = "0.000000"
        End If

        GetAppropriateFormatString = FormatString
    End Function
    ''' <summary>
    ''' Asks for just the Feed Pricing Analysis report, using WorkingC and FPA.
    ''' </summary>
    Private Sub SetUp_Report(Optional ByVal NewWindow As Boolean = True)

        Dim lstReports As New List(Of String)

        lstReports.Add("Feed Pricing Analysis Report")
        Create_Report(lstReports, WorkingC, FPA, True)

    End Sub

    ''' <summary>
    ''' Builds a new frmReport as an MDI child of MainForm, lays out the pages, and appends each
    ''' named report in order. It then generates the document and shows the form.
    ''' </summary>
    Private Sub Create_Report(Reports As List(Of String), C As clsCattle, FPA As clsFPA, Optional EvaluateGroup As Boolean = True)

        Dim ReportForm = New frmReport
        ReportForm.MdiParent = MainForm

        ' Copies the logos onto the report form's picture boxes; any failure leaves the picture
        ' empty.
        If Not ProgramLogo Is Nothing Then
            Try
                ReportForm.picLogo.Image = ProgramLogo
            Catch ex As Exception
                ReportForm.picLogo.Image = Nothing
            End Try
        Else
            ReportForm.picLogo.Image = Nothing
        End If

        If Not SecondaryProgramLogo Is Nothing Then
            Try
                ReportForm.picSecondaryLogo.Image = SecondaryProgramLogo
            Catch ex As Exception
                ReportForm.picSecondaryLogo.Image = Nothing
            End Try
        Else
            ReportForm.picSecondaryLogo.Image = Nothing
        End If
        With ReportForm.Doc
            ' Clear the doc and report objects, just in case I'm recreating them.
            ReportForm.Doc.Clear()

            Dim tbl As New C1.C1Preview.RenderTable

            Dim RText As C1.C1Preview.RenderText = Nothing
            Dim imgLogo1 As New C1.C1Preview.RenderImage
            ' The header image is taken from the picture box just set, and Nothing is passed when
            ' there is no logo.
            If Not IsNothing(ProgramLogo) Then
                imgLogo1.Image = ReportForm.picLogo.Image
            Else
                imgLogo1 = Nothing
            End If
            Dim imgSecondaryLogo1 As New C1.C1Preview.RenderImage
            If Not IsNothing(SecondaryProgramLogo) Then
                imgSecondaryLogo1.Image = ReportForm.picSecondaryLogo.Image
            Else
                imgSecondaryLogo1 = Nothing
            End If

            tbl = Get_Report_Header(C, imgLogo1, imgSecondaryLogo1)

            RText = Get_Report_Footer(C)

            ' yStart remembers the first vertical offset, so each later report restarts there
            ' after its page break.
            Dim RowStart As Single = 2.75
            Dim yStart As Single = RowStart
            Dim PageLayout1 As New C1.C1Preview.PageLayout()
            PageLayout1.PageSettings = New C1.C1Preview.C1PageSettings()

            ' The header is attached only if the table has rows, and the footer only if one was
            ' returned.
            If tbl.Rows.Count > 0 Then PageLayout1.PageHeader = tbl
            If RText IsNot Nothing Then PageLayout1.PageFooter = RText

            PageLayout1.PageSettings.TopMargin = New C1.C1Preview.Unit(0.635, C1.C1Preview.UnitTypeEnum.Cm)
            PageLayout1.PageSettings.Landscape = False
            'margins on sides and bottom of page
            If My.Settings.UseDisclaimer = True Then
                ' When the disclaimer setting is on, the bottom margin is doubled from 0.635 cm to
                ' 1.27 cm.
                PageLayout1.PageSettings.BottomMargin = New C1.C1Preview.Unit(1.27, C1.C1Preview.UnitTypeEnum.Cm)
            Else : PageLayout1.PageSettings.BottomMargin = New C1.C1Preview.Unit(0.635, C1.C1Preview.UnitTypeEnum.Cm)
            End If
            PageLayout1.PageSettings.LeftMargin = New C1.C1Preview.Unit(0.635, C1.C1Preview.UnitTypeEnum.Cm)
            PageLayout1.PageSettings.RightMargin = New C1.C1Preview.Unit(0.635, C1.C1Preview.UnitTypeEnum.Cm)

            Apply_Watermark(PageLayout1)

            .PageLayout = PageLayout1

            Dim RowLength As Single
            If Reports.Count > 0 Then
                For Report As Integer = 0 To Reports.Count - 1
                    RowLength = 0.635
                    ' Reports after the first start on a new page through an empty render object
                    ' that has a page break before it.
                    If Report > 0 Then
                        Dim E As New C1.C1Preview.RenderEmpty
                        E.BreakBefore = C1.C1Preview.BreakEnum.Page
                        .Body.Children.Add(E)

                        RowStart = yStart

                    End If
                    ' Names are matched literally, so a name matching no Case adds nothing to the
                    ' document.
                    Select Case Reports(Report)
                        Case "Simple Recipe Report"
                            If Not (IsNothing(C)) Then
                                Simple_Recipe_Report(ReportForm.Doc, C, RowLength, RowStart, False)
                            End If
                        Case "Feed Pricing Analysis Report"
                            ' Header details are read from the current selectors at report time,
                            ' so they reflect what the user has on screen.
                            FPAReportHeaderInfo = New clsFPAReportHeaderInfo(cboRecipe, cboFedTo, clbFeedsSelector, clbNutrientsSelector, cboResultsDisplayType)
                            Dim varFeedIDsToAnalyze As New List(Of String)
                            With fpsvFeeds
                                ' IDs are read from the grid's checkboxes, not from SelectedFeeds,
                                ' in grid row order, across every row of the sheet.
                                For I As Integer = 0 To .Rows.Count - 1
                                    If .Cells(I, SelectFeedCol).Value = True Then varFeedIDsToAnalyze.Add(CStr(fpsvFeeds.Rows(I).Tag))
                                Next
                            End With
                            ' Estimates the report's column count, and more than 8 switches to
                            ' landscape. With nutrients hidden and "Dry Matter" or "As-Fed", 4 + 4
                            ' = 8 stays portrait. "Both" gives 4 + 7 = 11, landscape. Showing one
                            ' nutrient with "Dry Matter" gives 4 + 1 + 4 = 9, landscape.
                            Dim NumNuts As Integer = 4
                            If My.Settings.frmFeedPricingShowNutrients = True Then
                                NumNuts += SelectedNutrients.Count
                            End If
                            If My.Settings.frmFeedPricingResultsDisplayType = "Both" Then
                                NumNuts = NumNuts + 7 'need to add as PVAS and PVDM plus ...AS, ...DM, ...PAS, ...PDM, ...PVOAS and ...PVODM for each nutrient
                            Else
                                NumNuts = NumNuts + 4 '...AS, ...DM, ...PVO and each selected nutrient
                            End If
                            If NumNuts <= 8 Then
                                PageLayout1.PageSettings.Landscape = False
                                .PageLayout = PageLayout1
                            Else
                                PageLayout1.PageSettings.Landscape = True
                                .PageLayout = PageLayout1
                            End If
                            CreateFPAReport(ReportForm.Doc, C, FPA, FPAReportHeaderInfo, varFeedIDsToAnalyze, RowLength, RowStart, False, My.Settings.frmFeedPricingShowNutrients)
                    End Select
                Next
            End If
            ' DefaultZoom is a percentage, so 100 becomes a zoom factor of 1.0.
            ReportForm.PrintPreview.PreviewPane.ZoomFactor = CDbl(My.Settings.DefaultZoom) / 100.0#
            ' Generate runs after the layout and every report body have been added.
            .Generate()
            ReportForm.Text &= " (" & RM.GetString("Feed Pricing Analysis Report") & ")"
        End With

        ' Sizes the report to 85% of the main form's client width and 88% of its client height.
        ReportForm.Size = New System.Drawing.Size(CInt(0.85 * MainForm.ClientSize.Width), CInt(0.88 * MainForm.ClientSize.Height))
        ReportJustOpened = True
        ReportForm.Show()

    End Sub
    ''' <summary>
    ''' Fills the ReportHeader template by replacing each placeholder token, taken through
    ''' RM.GetString, with farm, company, user, date and version values. Date tokens use the time of
    ''' the call. The recipe token becomes the recipe's name only when both C and its Ration.Recipe
    ''' exist, and is blanked otherwise. The version token is written as Major.Minor.Build.
    ''' </summary>
    Private Function Get_Report_Header(ByVal C As clsCattle, ByVal imgLogo As C1.C1Preview.RenderImage, ByVal imgSecondaryLogo As C1.C1Preview.RenderImage) As C1.C1Preview.RenderTable
        Dim ReportHeader = My.Settings.ReportHeader
        ReportHeader = ReportHeader.Replace(RM.GetString("_(Farm Name)_"), Farm.Name)
        ReportHeader = ReportHeader.Replace(RM.GetString("_(Company Name)_"), My.Settings.CompanyName)
        ReportHeader = ReportHeader.Replace(RM.GetString("_(User Name)_"), My.Settings.UserName)
        ReportHeader = ReportHeader.Replace(RM.GetString("_(Short Date)_"), Format(Now, "Short Date"))
        ReportHeader = ReportHeader.Replace(RM.GetString("_(Long Date)_"), Format(Now, "Long Date"))
        ReportHeader = ReportHeader.Replace(RM.GetString("_(Phone)_"), My.Settings.UserPhone)
        ReportHeader = ReportHeader.Replace(RM.GetString("_(Company Phone)_"), My.Settings.CompanyPhone)
        ReportHeader = ReportHeader.Replace(RM.GetString("_(Fax)_"), My.Settings.UserFax)
        ReportHeader = ReportHeader.Replace(RM.GetString("_(EMail)_"), My.Settings.UserEmail)
        ReportHeader = ReportHeader.Replace(RM.GetString("_(Company Fax)_"), My.Settings.CompanyFax)
        ReportHeader = ReportHeader.Replace(RM.GetString("_(Current Date/Time)_"), Format(Now, "g"))
        If ReportHeader.Contains(RM.GetString("_(Recipe Name)_")) Then
            If Not (IsNothing(C)) Then
                If Not (IsNothing(C.Ration.Recipe)) Then
                    ReportHeader = ReportHeader.Replace(RM.GetString("_(Recipe Name)_"), C.Ration.Recipe.Name)
                Else
                    ReportHeader = ReportHeader.Replace(RM.GetString("_(Recipe Name)_"), "")
                End If
            Else
                ReportHeader = ReportHeader.Replace(RM.GetString("_(Recipe Name)_"), "")
            End If

        End If
        ReportHeader = ReportHeader.Replace(RM.GetString("_(Program Version)_"), RM.GetString("Version") & " " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build)
        Return Generate_Report_Header(ReportHeader, imgLogo, imgSecondaryLogo)

    End Function
    ''' <summary>
    ''' Same replacements as the overload above, except the recipe-name token is never replaced, so
    ''' any such token stays in the header text as written.
    ''' </summary>
    Private Function Get_Report_Header(ByVal imgLogo As C1.C1Preview.RenderImage, ByVal imgSecondaryLogo As C1.C1Preview.RenderImage) As C1.C1Preview.RenderTable
        Dim ReportHeader = My.Settings.ReportHeader
        ReportHeader = ReportHeader.Replace(RM.GetString("_(Farm Name)_"), Farm.Name)
        ReportHeader = ReportHeader.Replace(RM.GetString("_(Company Name)_"), My.Settings.CompanyName)
        ReportHeader = ReportHeader.Replace(RM.GetString("_(User Name)_"), My.Settings.UserName)
        ReportHeader = ReportHeader.Replace(RM.GetString("_(Short Date)_"), Format(Now, "Short Date"))
        ReportHeader = ReportHeader.Replace(RM.GetString("_(Long Date)_"), Format(Now, "Long Date"))
        ReportHeader = ReportHeader.Replace(RM.GetString("_(Phone)_"), My.Settings.UserPhone)
        ReportHeader = ReportHeader.Replace(RM.GetString("_(Company Phone)_"), My.Settings.CompanyPhone)
        ReportHeader = ReportHeader.Replace(RM.GetString("_(Fax)_"), My.Settings.UserFax)
        ReportHeader = ReportHeader.Replace(RM.GetString("_(EMail)_"), My.Settings.UserEmail)
        ReportHeader = ReportHeader.Replace(RM.GetString("_(Company Fax)_"), My.Settings.CompanyFax)
        ReportHeader = ReportHeader.Replace(RM.GetString("_(Current Date/Time)_"), Format(Now, "g"))
        ReportHeader = ReportHeader.Replace(RM.GetString("_(Program Version)_"), RM.GetString("Version") & " " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build)
        Return Generate_Report_Header(ReportHeader, imgLogo, imgSecondaryLogo)

    End Function

End Class

Imports System.Xml.Serialization
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread.Model
Imports C1.C1Report
Imports MathNet.Numerics.Statistics
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Runtime.InteropServices
Imports JALNENEX.Cattle_Class_Library

Partial Public Class frmRecipes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills sheet 12 of fpOutputs from workingC according to FattyAcidsTabOption. Options 0 to 3
    ''' and 5 give one row per ration feed plus a total row. Option 4 gives a single fecal total
    ''' row. Option 6 gives a fixed summary table of every stage.
    ''' </summary>
    Public Sub SetUp_Fatty_Acids_Tab()

        ' Builds the fatty acid output sheet of fpOutputs from the workingC simulation, choosing
        ' one of seven views from the saved FattyAcidsTabOption setting. A first pass over the
        ' recipe feeds sets two flags. One withholds all per-feed values when a feed's password is
        ' unknown, and the other reserves extra rows for a mix note when a composite is present.
        ' The sheet is then sized, cleared and given a radio selector in row 0 whose index is the
        ' setting, and the title, headers and values are written in the layout that view needs.
        ' Per-feed rows are computed from each feed's own composition for intake, or looked up by
        ' feed ID in workingC.GIT for the later stages, while total rows come from the GIT totals.
        ' Row tags then mark the last row, and the sheet is passed to
        ' AppearanceFunctions.ExtendColumn.
        Dim FeedID, FeedName As String
        'By default the fatty acid worksheet is set to display the ration name and: Fatty Acid flow for the Intake, RUMIC, Duodenum, Absorbed, and Fecal
        'However, if a feed ration includes a proprietary feed the fatty acid fecal values cannot be shared with the user
        Dim LongestFeedID As String = ""
        ' Dry matter fed for the current ration entry, in kilograms. It is read from
        ' workingC.Ration.DMFed(I) at the top of each loop pass, and only the intake calculation
        ' uses it, where it is multiplied by 1000 to give grams.
        Dim FeedDM As Single

        ' Set by the scan when a protected feed's password is not known. When True, views 0 to 3
        ' and 5 replace every feed row with a single message and NumRows shrinks to 7. The fecal
        ' and summary views never test this flag, so they still show their ration-wide figures.
        Dim NeedsProtectedNoticeInOutputs As Boolean = False
        ' Set by the scan when a composite is present. It adds two rows to the per-feed layout,
        ' makes the total row use NumRows - 4 instead of NumRows - 2, and turns on the mix note
        ' written in the last row.
        Dim NeedsProtectedSheet As Boolean = False
        ' rcp and rcm hold the current ration entry cast to its concrete type. They are reassigned
        ' on each loop pass, and only the branch that matched the entry's type reads them, so
        ' neither carries meaning between passes.
        Dim rcp As clsFeed
        Dim rcm As clsComposite
        ' Row count of the current layout. Besides sizing the sheet, it locates the total row, the
        ' mix note and the row that gets the Last Row tag at the end, so every path must set it
        ' before those steps run.
        Dim NumRows As Integer
        ' With no workingC, the scan is skipped and both flags stay False, so the layout below
        ' falls back to its plain form.
        If IsNothing(workingC) = False Then
            ' An empty recipe also leaves both flags False, which keeps the per-feed views on the
            ' shorter row count with no mix note.
            If workingC.Ration.Recipe.Feeds.Count > 0 Then
                ' Each entry is tested against clsComposite first and clsFeed second. An entry of
                ' any other type changes neither flag and is passed over.
                For I As Integer = 0 To workingC.Ration.Recipe.Feeds.Count - 1
                    'Check for Mix Feeds
                    If TypeOf workingC.Ration.Recipe.Feeds(I) Is clsComposite Then
                        ' Any composite (mix) feed needs two extra rows for the mix note, whether
                        ' or not its password is known. The password check below only decides
                        ' whether values may be shown at all.
                        NeedsProtectedSheet = True
                        ' An empty password marks a feed as not protected. A non-empty one passes
                        ' only if Feed_Password_Present accepts it.
                        If CType(workingC.Ration.Recipe.Feeds(I), clsComposite).Password = "" _
                            OrElse Feed_Password_Present(CType(workingC.Ration.Recipe.Feeds(I), clsComposite).Password) Then
                            'PROPERTARY COMPOSITE FEED DETECTED - PASSWORD KNOWN
                        Else
                            'PROPERTARY COMPOSITE FEED DETECTED - PASSWORD UNKNOWN
                            NeedsProtectedNoticeInOutputs = True
                            ' One unknown password is enough to withhold the whole tab, so the
                            ' scan stops here. NeedsProtectedSheet only matters when this flag
                            ' stays False, in which case the scan runs over every feed.
                            Exit For
                        End If
                    ElseIf TypeOf workingC.Ration.Recipe.Feeds(I) Is clsFeed Then
                        'FEED BRAND DETECTED
                        If CType(workingC.Ration.Recipe.Feeds(I), clsFeed).Password = "" _
                            OrElse Feed_Password_Present(CType(workingC.Ration.Recipe.Feeds(I), clsFeed).Password) Then
                            'PROPERTARY BRAND FEED DETECTED - PASSWORD KNOWN
                        Else
                            'PROPERTARY BRAND FEED DETECTED - PASSWORD UNKNOWN
                            NeedsProtectedNoticeInOutputs = True
                            ' As with composites, the scan stops at the first unknown password. A
                            ' composite later in the list then never sets NeedsProtectedSheet,
                            ' which has no effect because the notice path ignores that flag.
                            Exit For
                        End If
                    End If
                Next
            End If
        End If


        ' A new radio cell type is built on every call and assigned to cell (0, 0) below. It
        ' replaces whatever selector the previous layout left there.
        Dim topcell As New FarPoint.Win.Spread.CellType.MultiOptionCellType
        ' The index of the selected item is what FattyAcidsTabOption holds (0 Intake through 6
        ' Summary). Reordering these items remaps every Select Case on the setting in this method.
        topcell.Items = {RM.GetString("Intake"), RM.GetString("Lypolysed"),
            RM.GetString("Duodenal"), RM.GetString("Absorbed"), RM.GetString("Fecal"), RM.GetString("Digested"), RM.GetString("Summary")}
        ' Horizontal orientation lays the seven options out along a single row. This is why the
        ' selector cell is spanned across the sheet's columns further down instead of growing
        ' downward.
        topcell.Orientation = FarPoint.Win.RadioOrientation.Horizontal
        ' Underlined program font used for the header labels in row 3 of the per-feed layouts. The
        ' summary layout writes its headers without it.
        Dim FattyAcidFont As New Font(My.MySettings.Default.ProgramFont, FontStyle.Underline)

        ' Sheet 12 of fpOutputs is the sheet this method fills. Every cell, row and column
        ' reference inside the With block refers to that sheet only.
        With Me.fpOutputs.Sheets(12)
            ' The built-in column and row headers are hidden because every layout draws its own
            ' title, unit and header rows inside the grid.
            .ColumnHeader.Visible = False
            .RowHeader.Visible = False
            .FrozenColumnCount = 1
            ' Freezing 4 rows keeps the option selector, title and column headers visible while
            ' feed rows scroll. Freezing one column keeps the feed names visible.
            .FrozenRowCount = 4

            ' Row counts depend on the feed count only when there is a ration to draw from. The
            ' fecal and summary views overwrite NumRows in the Select Case below, so these counts
            ' matter only for views 0 to 3 and 5.
            If IsNothing(workingC) = False AndAlso IsNothing(workingC.Ration) = False Then
                If Not NeedsProtectedNoticeInOutputs Then
                    If Not NeedsProtectedSheet Then
                        ' Rows 0 to 3 are the selector, a blank row, the title and the headers.
                        ' Feeds fill rows 4 to NumFeeds+3, followed by one blank row, the total
                        ' row and a trailing row. For example, 3 feeds give 10 rows with the total
                        ' at row 8.
                        NumRows = workingC.Ration.NumFeeds + 7
                    Else
                        ' Two more rows leave room for the mix note in the last row. For example,
                        ' 3 feeds give 12 rows with the total still at row 8 and the note at row
                        ' 11.
                        NumRows = workingC.Ration.NumFeeds + 9
                    End If
                Else
                    ' Only the withheld-values message is written, so the feed rows are not
                    ' needed.
                    NumRows = 7
                End If
            Else
                ' Without workingC or a ration there are no feed rows to draw, so the minimal
                ' 7-row size is used for every per-feed view.
                NumRows = 7
                ' Clearing the flag here keeps the mix note and the NumRows - 4 total row offset
                ' from being applied to a layout with no ration behind it.
                NeedsProtectedSheet = False
            End If

            ' The setting is a String, but the cases below are integers. The comparison depends on
            ' implicit conversion, so the setting must hold a plain digit from 0 to 6.
            Dim FattyAcidReportDesign As String = My.MySettings.Default.FattyAcidsTabOption

            ' Only the row and column counts are decided here. Any setting value other than 4 or 6
            ' takes the count worked out from the feed list and 16 columns.
            Select Case FattyAcidReportDesign
                ' The fecal view writes one data row plus a note two rows below it, so only 7 rows
                ' are counted.
                Case 4
                    NumRows = 7
                    .Rows.Count = NumRows
                    ' In this 16-column layout, column 0 holds names, column 1 is a narrow spacer,
                    ' columns 2 to 14 hold Fat-ID, acids, spacer and total, and column 15 sits
                    ' beyond the title span.
                    .Columns.Count = 16

                Case 6
                    ' The summary layout uses fixed rows 0 to 24, ending with the three-line
                    ' footnote.
                    NumRows = 25
                    .Rows.Count = NumRows
                    ' Nine columns give the label column and the six stage columns 1 to 6. The
                    ' selector and title spans reach column 7, and no cell is written in column 8.
                    .Columns.Count = 9
                Case Else
                    ' Views 0 to 3 and 5 take the NumRows worked out above, so the feed count and
                    ' the mix flag decide the sheet's height.
                    .Rows.Count = NumRows
                    .Columns.Count = 16
            End Select
            ' dataOnly False clears formatting, spans and fonts as well as text, so leftovers from
            ' the previous layout are removed before this one is drawn.
            .ClearRange(0, 0, .Rows.Count, .Columns.Count, False)
            ' Column 2 may still be hidden by an earlier fecal layout, because the fecal view
            ' hides it directly. It is made visible again before any layout is drawn.
            .Columns(2).Visible = True
            ' The selector is redrawn on every call and set to the current setting, so it always
            ' shows the view being displayed.
            .Cells(0, 0).CellType = topcell
            ' Assigning the setting makes the radio item at that index appear selected, so the
            ' selector and the drawn view always agree when this method finishes.
            .Cells(0, 0).Value = My.MySettings.Default.FattyAcidsTabOption
            ' The selector spans all but the last column.
            .Cells(0, 0).ColumnSpan = .Columns.Count - 1
            ' Row 2 holds the title. The per-feed views put it at column 3, above the acid
            ' columns, and the summary puts it at column 0. Only the digestibility view carries a
            ' percent unit; every other view is labelled in grams per day.
            Select Case My.MySettings.Default.FattyAcidsTabOption
                Case 0
                    ' The title is assembled from separate resource strings for the stage name and
                    ' the unit, so each part follows the current language resources on its own.
                    .Cells(2, 3).Text = RM.GetString("Fatty Acids") & " - " &
                            RM.GetString("Intake") & " " & RM.GetString("(g/d)")
                Case 1
                    .Cells(2, 3).Text = RM.GetString("Fatty Acids") & " - " &
                            RM.GetString("Lipolysed") & " " & RM.GetString("(g/d)")
                Case 2
                    .Cells(2, 3).Text = RM.GetString("Fatty Acids") & " - " &
                            RM.GetString("Duodenal") & " " & RM.GetString("(g/d)")
                Case 3
                    .Cells(2, 3).Text = RM.GetString("Fatty Acids") & " - " &
                            RM.GetString("Absorbed") & " " & RM.GetString("(g/d)")

                Case 4
                    .Cells(2, 3).Text = RM.GetString("Fatty Acids") & " - " &
                            RM.GetString("Fecal") & " " & RM.GetString("(g/d)")
                Case 5
                    .Cells(2, 3).Text = RM.GetString("Fatty Acids") & " - " &
                            RM.GetString("Digested") & " " & RM.GetString("(%)")
                ' The summary title is written to column 0 instead of column 3, because this
                ' layout has no Fat-ID or per-acid columns for it to sit above.
                Case 6
                    .Cells(2, 0).Text = RM.GetString("Fatty Acids") & " - " &
                        RM.GetString("Summary") & " " & RM.GetString("(g/d)")

            End Select
            ' The span is set in a separate test after the text, using the same setting. This puts
            ' the span on the same cell the Select Case above just wrote.
            If My.MySettings.Default.FattyAcidsTabOption = CStr(6) Then
                ' The summary title starts in column 0 because the summary has no Fat-ID or acid
                ' columns.
                .Cells(2, 0).ColumnSpan = 8
            Else
                ' The title starts at column 3 above the first acid. With 16 columns it spans 12
                ' columns, ending at the Total column 14.
                .Cells(2, 3).ColumnSpan = .Columns.Count - 4
            End If

            ' The summary fills a fixed grid. Stage names run across row 4, units sit in row 5,
            ' each acid has a row from 6 to 15, the ration total is in row 16, and the derived
            ' unsaturate and saturate figures are in rows 18 to 20.
            If My.MySettings.Default.FattyAcidsTabOption = 6 Then
                .Cells(4, 1).Text = RM.GetString("Intake")
                .Cells(4, 2).Text = RM.GetString("Lipolysed")
                .Cells(4, 3).Text = RM.GetString("Duodenal")
                .Cells(4, 4).Text = RM.GetString("Absorbed")
                .Cells(4, 5).Text = RM.GetString("Fecal")
                ' Column 6 is digestibility. Its values below are column 4, absorbed, divided by
                ' column 3, duodenal, for the same row.
                .Cells(4, 6).Text = RM.GetString("Digested")
                ' Columns 1 to 5 are flows in g/d and share one unit label. Column 6 is
                ' digestibility and gets its own label.
                .Cells(5, 1).Text = "(" & RM.GetString("grams/day") & ")"
                .Cells(5, 1).ColumnSpan = 5
                .Cells(5, 6).Text = "(" & RM.GetString("% Duodenal") & ")"

                ' These labels must stay aligned with the value rows written below. Every stage
                ' column uses the same row numbers, 6 to 16, for the same acid.
                .Cells(6, 0).Text = RM.GetString("C12:0")
                .Cells(7, 0).Text = RM.GetString("C14:0")
                .Cells(8, 0).Text = RM.GetString("C16:0")
                .Cells(9, 0).Text = RM.GetString("C16:1")
                .Cells(10, 0).Text = RM.GetString("C18:0")
                .Cells(11, 0).Text = RM.GetString("C18:1 Trans")
                .Cells(12, 0).Text = RM.GetString("C18:1 Cis")
                .Cells(13, 0).Text = RM.GetString("C18:2")
                .Cells(14, 0).Text = RM.GetString("C18:3")
                .Cells(15, 0).Text = RM.GetString("Other")
                ' Row 16 is the ration total. Each stage column fills it from its own GIT total
                ' instead of adding rows 6 to 15.
                .Cells(16, 0).Text = RM.GetString("Ration")
                .Cells(18, 0).Text = RM.GetString("Total Unsaturate")
                ' Row 19 expresses the row 18 unsaturate total as a percent of the total dry
                ' matter fed.
                .Cells(19, 0).Text = RM.GetString("Total Unsaturate (%DM)")
                ' The RUFAL label spans rows 18 and 19, beside the two unsaturate values in column
                ' 1.
                .Cells(18, 2).Text = RM.GetString("(RUFAL)")
                .Cells(18, 2).RowSpan = 2
                ' Total saturate sits in row 20. The RUFAL label beside rows 18 and 19 does not
                ' extend to it.
                .Cells(20, 0).Text = RM.GetString("Total Saturate Intake")
                ' The footnote is split across rows 22 to 24, each left aligned and spanning 7
                ' columns, so it reads as one paragraph.
                .Cells(22, 0).Text = "* " & RM.GetString("CNCPS v. 6.5 biology calculates fatty acid flows however, dietary energy values are not modified")
                .Cells(22, 0).HorizontalAlignment = CellHorizontalAlignment.Left
                ' A span of seven columns ends the footnote at column 6, the last stage column, so
                ' the paragraph lines up with the table's right edge.
                .Cells(22, 0).ColumnSpan = 7
                .Cells(23, 0).Text = "  " & RM.GetString("by the fat model.  Instead, CNCPS v. 6.5 calculates a feed specific fat digestibility based upon the")
                .Cells(23, 0).HorizontalAlignment = CellHorizontalAlignment.Left
                .Cells(23, 0).ColumnSpan = 7
                .Cells(24, 0).Text = "  " & RM.GetString("fatty acid content of the feed and published fatty acid digestibility.")
                .Cells(24, 0).HorizontalAlignment = CellHorizontalAlignment.Left
                .Cells(24, 0).ColumnSpan = 7
                ' Without workingC, the summary keeps its labels, units and footnote but shows no
                ' values.
                If IsNothing(workingC) = False Then
                    ' Unsaturated fat is C16:1, both C18:1 forms, C18:2 and C18:3.
                    Dim TotalUnsaturatedFat As Single =
                        workingC.GIT.Total_C16_1_Intake +
                        workingC.GIT.Total_C18_1_Trans_Intake +
                        workingC.GIT.Total_C18_1_Cis_Intake +
                        workingC.GIT.Total_C18_2_Intake +
                        workingC.GIT.Total_C18_3_Intake
                    ' Saturated fat is whatever remains of the LCFA intake, so C12:0, C14:0,
                    ' C16:0, C18:0 and Other all count as saturated.
                    Dim TotalSaturatedFat As Single = workingC.GIT.Total_LCFA_Intake - TotalUnsaturatedFat
                    ' TotalDMFed is scaled by 1000 to match the gram intakes. For example, 200 g
                    ' of unsaturated fat on 20 kg DM gives 200 / 20000 × 100 = 1.00 %DM.
                    Dim PercentFat As Single = TotalUnsaturatedFat /
                        (workingC.TotalDMFed * 1000.0F) * 100.0F
                    ' Column 1 holds the intake totals from workingC.GIT. These are the same
                    ' figures the intake view writes in its Total row, so the two views agree.
                    .Cells(6, 1).Text = Format$(workingC.GIT.Total_C12_0_Intake, "0.00")
                    .Cells(7, 1).Text = Format$(workingC.GIT.Total_C14_0_Intake, "0.00")
                    .Cells(8, 1).Text = Format$(workingC.GIT.Total_C16_0_Intake, "0.00")
                    .Cells(9, 1).Text = Format$(workingC.GIT.Total_C16_1_Intake, "0.00")
                    .Cells(10, 1).Text = Format$(workingC.GIT.Total_C18_0_Intake, "0.00")
                    .Cells(11, 1).Text = Format$(workingC.GIT.Total_C18_1_Trans_Intake, "0.00")
                    .Cells(12, 1).Text = Format$(workingC.GIT.Total_C18_1_Cis_Intake, "0.00")
                    .Cells(13, 1).Text = Format$(workingC.GIT.Total_C18_2_Intake, "0.00")
                    .Cells(14, 1).Text = Format$(workingC.GIT.Total_C18_3_Intake, "0.00")
                    .Cells(15, 1).Text = Format$(workingC.GIT.Total_OtherLipid_Intake, "0.00")
                    ' The row 16 intake total is the LCFA intake. The unsaturate figure in row 18
                    ' adds rows 9 and 11 to 14, and the saturate figure in row 20 is row 16 minus
                    ' row 18.
                    .Cells(16, 1).Text = Format$(workingC.GIT.Total_LCFA_Intake, "0.00")
                    .Cells(18, 1).Text = Format$(TotalUnsaturatedFat, "0.00")
                    ' A zero TotalDMFed makes PercentFat NaN or Infinity in Single arithmetic, and
                    ' that result is formatted like any other value instead of raising an error.
                    .Cells(19, 1).Text = Format$(PercentFat, "0.00")
                    .Cells(20, 1).Text = Format$(TotalSaturatedFat, "0.00")

                    ' Column 2 holds the rumen lipolysis totals. Row 16 uses the rumen FFA total,
                    ' which matches the Total column of the lipolysed per-feed view.
                    .Cells(6, 2).Text = Format$(workingC.GIT.Rumen.Total_Lipolysis_C12_0, "0.00")
                    .Cells(7, 2).Text = Format$(workingC.GIT.Rumen.Total_Lipolysis_C14_0, "0.00")
                    .Cells(8, 2).Text = Format$(workingC.GIT.Rumen.Total_Lipolysis_C16_0, "0.00")
                    .Cells(9, 2).Text = Format$(workingC.GIT.Rumen.Total_Lipolysis_C16_1, "0.00")
                    .Cells(10, 2).Text = Format$(workingC.GIT.Rumen.Total_Lipolysis_C18_0, "0.00")
                    .Cells(11, 2).Text = Format$(workingC.GIT.Rumen.Total_Lipolysis_C18_1_Trans, "0.00")
                    .Cells(12, 2).Text = Format$(workingC.GIT.Rumen.Total_Lipolysis_C18_1_Cis, "0.00")
                    .Cells(13, 2).Text = Format$(workingC.GIT.Rumen.Total_Lipolysis_C18_2, "0.00")
                    .Cells(14, 2).Text = Format$(workingC.GIT.Rumen.Total_Lipolysis_C18_3, "0.00")
                    .Cells(15, 2).Text = Format$(workingC.GIT.Rumen.Total_Lipolysis_Other, "0.00")
                    .Cells(16, 2).Text = Format$(workingC.GIT.Rumen.Total_Lipolysis_RumenFFA, "0.00")

                    ' Column 3 holds the lower-tract duodenal totals. The same values are the
                    ' denominators of the digestibility ratios written to column 6 below.
                    .Cells(6, 3).Text = Format$(workingC.GIT.LowerTract.Total_Duodenal_C12_0, "0.00")
                    .Cells(7, 3).Text = Format$(workingC.GIT.LowerTract.Total_Duodenal_C14_0, "0.00")
                    .Cells(8, 3).Text = Format$(workingC.GIT.LowerTract.Total_Duodenal_C16_0, "0.00")
                    .Cells(9, 3).Text = Format$(workingC.GIT.LowerTract.Total_Duodenal_C16_1, "0.00")
                    .Cells(10, 3).Text = Format$(workingC.GIT.LowerTract.Total_Duodenal_C18_0, "0.00")
                    .Cells(11, 3).Text = Format$(workingC.GIT.LowerTract.Total_Duodenal_C18_1_Trans, "0.00")
                    .Cells(12, 3).Text = Format$(workingC.GIT.LowerTract.Total_Duodenal_C18_1_Cis, "0.00")
                    .Cells(13, 3).Text = Format$(workingC.GIT.LowerTract.Total_Duodenal_C18_2, "0.00")
                    .Cells(14, 3).Text = Format$(workingC.GIT.LowerTract.Total_Duodenal_C18_3, "0.00")
                    .Cells(15, 3).Text = Format$(workingC.GIT.LowerTract.Total_Duodenal_Other, "0.00")
                    ' Row 16 uses the duodenal FA total, which is also the denominator of the row
                    ' 16 digestibility.
                    .Cells(16, 3).Text = Format$(workingC.GIT.LowerTract.Total_Duodenal_FA, "0.00")
                    ' Column 4 holds the absorbed totals, which are the numerators of the column 6
                    ' ratios.
                    .Cells(6, 4).Text = Format$(workingC.GIT.LowerTract.Total_Absorbed_C12_0, "0.00")
                    .Cells(7, 4).Text = Format$(workingC.GIT.LowerTract.Total_Absorbed_C14_0, "0.00")
                    .Cells(8, 4).Text = Format$(workingC.GIT.LowerTract.Total_Absorbed_C16_0, "0.00")
                    .Cells(9, 4).Text = Format$(workingC.GIT.LowerTract.Total_Absorbed_C16_1, "0.00")
                    .Cells(10, 4).Text = Format$(workingC.GIT.LowerTract.Total_Absorbed_C18_0, "0.00")
                    .Cells(11, 4).Text = Format$(workingC.GIT.LowerTract.Total_Absorbed_C18_1_Trans, "0.00")
                    .Cells(12, 4).Text = Format$(workingC.GIT.LowerTract.Total_Absorbed_C18_1_Cis, "0.00")
                    .Cells(13, 4).Text = Format$(workingC.GIT.LowerTract.Total_Absorbed_C18_2, "0.00")
                    .Cells(14, 4).Text = Format$(workingC.GIT.LowerTract.Total_Absorbed_C18_3, "0.00")
                    .Cells(15, 4).Text = Format$(workingC.GIT.LowerTract.Total_Absorbed_Other, "0.00")
                    .Cells(16, 4).Text = Format$(workingC.GIT.LowerTract.Total_Absorbed_FA, "0.00")
                    Dim TotalFecal As Single = 0
                    TotalFecal = workingC.GIT.Fecal.FeedAbsEE -
                            workingC.GIT.Fecal.Glycerol_Abs - workingC.GIT.Fecal.Pigment_Abs
                    .Cells(16, 5).Text = Format$(TotalFecal, "0.00")
                    ' Column 5 takes each fecal fraction straight from workingC.GIT.Fecal, so its
                    ' rows 6 to 15 add up to the row 16 sum worked out below.
                    .Cells(6, 5).Text = Format$(workingC.GIT.Fecal.Fecal_C12_0, "0.00")
                    .Cells(7, 5).Text = Format$(workingC.GIT.Fecal.Fecal_C14_0, "0.00")
                    .Cells(8, 5).Text = Format$(workingC.GIT.Fecal.Fecal_C16_0, "0.00")
                    .Cells(9, 5).Text = Format$(workingC.GIT.Fecal.Fecal_C16_1, "0.00")
                    .Cells(10, 5).Text = Format$(workingC.GIT.Fecal.Fecal_C18_0, "0.00")
                    .Cells(11, 5).Text = Format$(workingC.GIT.Fecal.Fecal_C18_1_Trans, "0.00")
                    .Cells(12, 5).Text = Format$(workingC.GIT.Fecal.Fecal_C18_1_Cis, "0.00")
                    .Cells(13, 5).Text = Format$(workingC.GIT.Fecal.Fecal_C18_2, "0.00")
                    .Cells(14, 5).Text = Format$(workingC.GIT.Fecal.Fecal_C18_3, "0.00")
                    .Cells(15, 5).Text = Format$(workingC.GIT.Fecal.Fecal_Other, "0.00")
                    ' The fecal total is the sum of the ten fecal fractions shown above it.
                    Dim TotalFecalLCFA As Single = 0.0
                    TotalFecalLCFA =
                            workingC.GIT.Fecal.Fecal_C12_0 +
                            workingC.GIT.Fecal.Fecal_C14_0 +
                            workingC.GIT.Fecal.Fecal_C16_0 +
                            workingC.GIT.Fecal.Fecal_C16_1 +
                            workingC.GIT.Fecal.Fecal_C18_0 +
                            workingC.GIT.Fecal.Fecal_C18_1_Trans +
                            workingC.GIT.Fecal.Fecal_C18_1_Cis +
                            workingC.GIT.Fecal.Fecal_C18_2 +
                            workingC.GIT.Fecal.Fecal_C18_3 +
                            workingC.GIT.Fecal.Fecal_Other
                    .Cells(16, 5).Text = Format$(TotalFecalLCFA, "0.00")
                    ' Digestibility as a fraction of duodenal flow. The "0%" format multiplies by
                    ' 100, so 0.85 displays as "85%". A zero duodenal flow gives NaN or Infinity
                    ' in Single arithmetic rather than an exception.
                    Dim RowC12_0 As Single = workingC.GIT.LowerTract.Total_Absorbed_C12_0 /
                            workingC.GIT.LowerTract.Total_Duodenal_C12_0
                    Dim RowC14_0 As Single = workingC.GIT.LowerTract.Total_Absorbed_C14_0 /
                            workingC.GIT.LowerTract.Total_Duodenal_C14_0
                    Dim RowC16_0 As Single = workingC.GIT.LowerTract.Total_Absorbed_C16_0 /
                            workingC.GIT.LowerTract.Total_Duodenal_C16_0
                    Dim RowC16_1 As Single = workingC.GIT.LowerTract.Total_Absorbed_C16_1 /
                            workingC.GIT.LowerTract.Total_Duodenal_C16_1
                    Dim RowC18_0 As Single = workingC.GIT.LowerTract.Total_Absorbed_C18_0 /
                            workingC.GIT.LowerTract.Total_Duodenal_C18_0
                    Dim RowC18_1_Trans As Single = workingC.GIT.LowerTract.Total_Absorbed_C18_1_Trans /
                            workingC.GIT.LowerTract.Total_Duodenal_C18_1_Trans
                    Dim RowC18_1_Cis As Single = workingC.GIT.LowerTract.Total_Absorbed_C18_1_Cis /
                            workingC.GIT.LowerTract.Total_Duodenal_C18_1_Cis
                    Dim RowC18_2 As Single = workingC.GIT.LowerTract.Total_Absorbed_C18_2 /
                            workingC.GIT.LowerTract.Total_Duodenal_C18_2
                    Dim RowC18_3 As Single = workingC.GIT.LowerTract.Total_Absorbed_C18_3 /
                            workingC.GIT.LowerTract.Total_Duodenal_C18_3
                    Dim RowOtherLipid As Single = workingC.GIT.LowerTract.Total_Absorbed_Other /
                            workingC.GIT.LowerTract.Total_Duodenal_Other
                    Dim RowTotalFA As Single = workingC.GIT.LowerTract.Total_Absorbed_FA /
                            workingC.GIT.LowerTract.Total_Duodenal_FA
                    ' Column 6 uses a whole-percent format. The per-feed digestibility view
                    ' instead shows one decimal with no percent sign, so the same ratio can look
                    ' different on the two views.
                    .Cells(6, 6).Text = Format$(RowC12_0, "0%")
                    .Cells(7, 6).Text = Format$(RowC14_0, "0%")
                    .Cells(8, 6).Text = Format$(RowC16_0, "0%")
                    .Cells(9, 6).Text = Format$(RowC16_1, "0%")
                    .Cells(10, 6).Text = Format$(RowC18_0, "0%")
                    .Cells(11, 6).Text = Format$(RowC18_1_Trans, "0%")
                    .Cells(12, 6).Text = Format$(RowC18_1_Cis, "0%")
                    .Cells(13, 6).Text = Format$(RowC18_2, "0%")
                    .Cells(14, 6).Text = Format$(RowC18_3, "0%")
                    .Cells(15, 6).Text = Format$(RowOtherLipid, "0%")
                    ' The row 16 digestibility is the ratio of the FA totals. It is not an average
                    ' of rows 6 to 15, so feeds with more duodenal flow weigh more.
                    .Cells(16, 6).Text = Format$(RowTotalFA, "0%")
                End If
                ' Only columns 0 to 6 are sized and centred here. Columns 7 and 8 keep whatever
                ' width and alignment they already had.
                For column = 0 To 6
                    If column = 0 Then
                        ' Column widths are set after the text so that GetPreferredWidth measures
                        ' the filled cells. Column 0 gets a fixed 19 × font size because its
                        ' labels are long.
                        .Columns(column).Width = CInt(19 * fpOutputs.Font.Size)
                    Else
                        ' This adds ten percent of padding over the fitted width. For example, a
                        ' column whose widest text needs 60 pixels gets 66.
                        .Columns(column).Width = 1.1 *
                                .Columns(column).GetPreferredWidth
                    End If
                    ' Alignment is set on the whole column, so the acid labels and stage headers
                    ' are centred as well as the numbers.
                    .Columns(column).HorizontalAlignment = CellHorizontalAlignment.Center
                    .Columns(column).VerticalAlignment = CellVerticalAlignment.Center
                Next

            Else
                ' In the per-feed layout, column 2 is Fat-ID, columns 3 to 12 are the acids,
                ' column 13 is a narrow spacer and column 14 is the total.
                .Cells(3, 2).Text = RM.GetString("v. 6.5 Fat-ID")
                ' Each header cell is given the underlined font one by one. Row 3 holds the only
                ' cells in this layout that use it.
                .Cells(3, 2).Font = FattyAcidFont
                ' The acid headers are resource strings, and their order from C12:0 through Other
                ' sets the column each value must be written to below.
                .Cells(3, 3).Text = RM.GetString("C:12:0")
                .Cells(3, 3).Font = FattyAcidFont
                .Cells(3, 4).Text = RM.GetString("C:14:0")
                .Cells(3, 4).Font = FattyAcidFont
                .Cells(3, 5).Text = RM.GetString("C:16:0")
                .Cells(3, 5).Font = FattyAcidFont
                .Cells(3, 6).Text = RM.GetString("C:16:1")
                .Cells(3, 6).Font = FattyAcidFont
                .Cells(3, 7).Text = RM.GetString("C:18:0")
                .Cells(3, 7).Font = FattyAcidFont
                .Cells(3, 8).Text = RM.GetString("C:18:1T")
                .Cells(3, 8).Font = FattyAcidFont
                .Cells(3, 9).Text = RM.GetString("C:18:1C")
                .Cells(3, 9).Font = FattyAcidFont
                .Cells(3, 10).Text = RM.GetString("C:18:2")
                .Cells(3, 10).Font = FattyAcidFont
                .Cells(3, 11).Text = RM.GetString("C:18:3")
                .Cells(3, 11).Font = FattyAcidFont
                .Cells(3, 12).Text = RM.GetString("Other")
                .Cells(3, 12).Font = FattyAcidFont
                ' Column 13 gets no header, so the Total header sits at column 14, after the
                ' narrow spacer.
                .Cells(3, 14).Text = RM.GetString("Total")
                .Cells(3, 14).Font = FattyAcidFont
                ' With no workingC, the per-feed views show headers only. No values, column widths
                ' or alignments are set on that path.
                If IsNothing(workingC) = False Then
                    ' The fecal view writes one row of ration-wide values. It skips both the
                    ' password check and the column sizing that the other per-feed views run.
                    If My.MySettings.Default.FattyAcidsTabOption = 4 Then
                        ' Row 4 is the first row below the frozen header block, so the fecal
                        ' figures appear where the first feed would appear in the other views.
                        Dim RowCounter As Integer = 4
                        ' The total is summed here instead of read from a model total, so column
                        ' 14 equals the sum of columns 3 to 12 before rounding.
                        Dim TotalFecalLCFA As Single = 0.0
                        TotalFecalLCFA =
                            workingC.GIT.Fecal.Fecal_C12_0 +
                            workingC.GIT.Fecal.Fecal_C14_0 +
                            workingC.GIT.Fecal.Fecal_C16_0 +
                            workingC.GIT.Fecal.Fecal_C16_1 +
                            workingC.GIT.Fecal.Fecal_C18_0 +
                            workingC.GIT.Fecal.Fecal_C18_1_Trans +
                            workingC.GIT.Fecal.Fecal_C18_1_Cis +
                            workingC.GIT.Fecal.Fecal_C18_2 +
                            workingC.GIT.Fecal.Fecal_C18_3 +
                            workingC.GIT.Fecal.Fecal_Other
                        ' The fecal view has no per-feed rows, so the Fat-ID column is hidden.
                        .Columns(2).Visible = False
                        ' Columns 3 to 12 follow the header order in row 3, from C12:0 through
                        ' Other, and the total goes to column 14 after the spacer.
                        .Cells(RowCounter, 3).Text = Format$(workingC.GIT.Fecal.Fecal_C12_0, "0.00")
                        .Cells(RowCounter, 4).Text = Format$(workingC.GIT.Fecal.Fecal_C14_0, "0.00")
                        .Cells(RowCounter, 5).Text = Format$(workingC.GIT.Fecal.Fecal_C16_0, "0.00")
                        .Cells(RowCounter, 6).Text = Format$(workingC.GIT.Fecal.Fecal_C16_1, "0.00")
                        .Cells(RowCounter, 7).Text = Format$(workingC.GIT.Fecal.Fecal_C18_0, "0.00")
                        .Cells(RowCounter, 8).Text = Format$(workingC.GIT.Fecal.Fecal_C18_1_Trans, "0.00")
                        .Cells(RowCounter, 9).Text = Format$(workingC.GIT.Fecal.Fecal_C18_1_Cis, "0.00")
                        .Cells(RowCounter, 10).Text = Format$(workingC.GIT.Fecal.Fecal_C18_2, "0.00")
                        .Cells(RowCounter, 11).Text = Format$(workingC.GIT.Fecal.Fecal_C18_3, "0.00")
                        .Cells(RowCounter, 12).Text = Format$(workingC.GIT.Fecal.Fecal_Other, "0.00")
                        .Cells(RowCounter, 14).Text = Format$(TotalFecalLCFA, "0.00")
                        ' The note goes two rows below the data row and spans 13 columns.
                        .Cells(RowCounter + 2, 0).Text = "* " & RM.GetString("Due to changes in the CNCPS Model, individual fatty acid fecal values cannot be calculated.")
                        ' With 7 rows, the note lands at row 6. That is the last row, which is
                        ' also the one that receives the Last Row tag at the end.
                        .Cells(RowCounter + 2, 0).ColumnSpan = 13
                    Else

                        ' The password result only matters from here on. When a feed's password
                        ' was unknown, the Else branch below replaces all feed and total rows with
                        ' one message.
                        If Not NeedsProtectedNoticeInOutputs Then
                            ' Without a ration, no feed or total rows are written, and NumRows has
                            ' already been set to 7.
                            If IsNothing(workingC.Ration) = False Then
                                For I As Integer = 0 To workingC.Ration.NumFeeds - 1
                                    ' DMFed is read for every entry, but only the intake case uses
                                    ' it. The later stages read their grams from the GIT model
                                    ' instead.
                                    FeedDM = workingC.Ration.DMFed(I)
                                    ' VB keeps a loop-local Dim without an initializer from one
                                    ' pass to the next, so these values are only fresh when one of
                                    ' the Select Case branches below assigns them.
                                    Dim FatID As Single
                                    Dim RowC12_0, RowC14_0, RowC16_0, RowC16_1,
                                        RowC18_0, RowC18_1_Trans, RowC18_1_Cis,
                                        RowC18_2, RowC18_3,
                                        RowOtherLipid, RowTotalFA As Single
                                    ' Brand feeds and composites take separate branches because
                                    ' intake is computed from each type's own composition fields.
                                    ' Both branches use the same ID-keyed GIT lookups for the
                                    ' other stages.
                                    If TypeOf workingC.Ration.Feeds(I) Is clsFeed Then
                                        ' FeedID is the key for every GIT lookup in this pass, and
                                        ' FeedName becomes the row label in column 0.
                                        rcp = workingC.Ration.Feeds(I)
                                        FeedID = rcp.ID
                                        FeedName = rcp.Name
                                        ' A brand feed's Fat-ID is shown as stored. Any value of
                                        ' zero or more is printed with one decimal.
                                        FatID = rcp.Fat_ID
                                        ' Options 4 and 6 never reach this point, because those
                                        ' views take other branches. The remaining values choose
                                        ' which stage fills the row.
                                        Select Case My.MySettings.Default.FattyAcidsTabOption
                                            Case 0
                                                ' Grams per day for one acid: percent of total fatty
                                                ' acids × TFA percent of DM × DM fed in kg × 1000.
                                                ' For example, C16:0 at 25, TFA_DM at 4 and 10 kg DM
                                                ' give 0.25 × 0.04 × 10000 = 100 g/d.
                                                RowC12_0 = rcp.C12_0 / 100.0F * rcp.TFA_DM / 100.0F * (FeedDM * 1000.0F)
                                                RowC14_0 = rcp.C14_0 / 100.0F * rcp.TFA_DM / 100.0F * (FeedDM * 1000.0F)
                                                RowC16_0 = rcp.C16_0 / 100.0F * rcp.TFA_DM / 100.0F * (FeedDM * 1000.0F)
                                                RowC16_1 = rcp.C16_1 / 100.0F * rcp.TFA_DM / 100.0F * (FeedDM * 1000.0F)
                                                RowC18_0 = rcp.C18_0 / 100.0F * rcp.TFA_DM / 100.0F * (FeedDM * 1000.0F)
                                                RowC18_1_Trans = rcp.C18_1_Trans / 100.0F * rcp.TFA_DM / 100.0F * (FeedDM * 1000.0F)
                                                RowC18_1_Cis = rcp.C18_1_Cis / 100.0F * rcp.TFA_DM / 100.0F * (FeedDM * 1000.0F)
                                                RowC18_2 = rcp.C18_2 / 100.0F * rcp.TFA_DM / 100.0F * (FeedDM * 1000.0F)
                                                RowC18_3 = rcp.C18_3 / 100.0F * rcp.TFA_DM / 100.0F * (FeedDM * 1000.0F)
                                                RowOtherLipid = rcp.OtherLipid / 100.0F * rcp.TFA_DM / 100.0F * (FeedDM * 1000.0F)
                                                ' The intake total is the sum of the ten columns, so
                                                ' it matches the row exactly before rounding.
                                                RowTotalFA = RowC12_0 + RowC14_0 +
                                                RowC16_0 + RowC16_1 + RowC18_0 + RowC18_1_Trans +
                                                RowC18_1_Cis + RowC18_2 + RowC18_3 + RowOtherLipid
                                            Case 1
                                                ' The lipolysed, duodenal and absorbed values are
                                                ' looked up by feed ID, so they reflect the GIT
                                                ' model's latest results for that ID.
                                                RowC12_0 = workingC.GIT.Rumen.Lipolysis_C12_0(FeedID)
                                                RowC14_0 = workingC.GIT.Rumen.Lipolysis_C14_0(FeedID)
                                                RowC16_0 = workingC.GIT.Rumen.Lipolysis_C16_0(FeedID)
                                                RowC16_1 = workingC.GIT.Rumen.Lipolysis_C16_1(FeedID)
                                                RowC18_0 = workingC.GIT.Rumen.Lipolysis_C18_0(FeedID)
                                                RowC18_1_Trans = workingC.GIT.Rumen.Lipolysis_C18_1_Trans(FeedID)
                                                RowC18_1_Cis = workingC.GIT.Rumen.Lipolysis_C18_1_Cis(FeedID)
                                                RowC18_2 = workingC.GIT.Rumen.Lipolysis_C18_2(FeedID)
                                                RowC18_3 = workingC.GIT.Rumen.Lipolysis_C18_3(FeedID)
                                                RowOtherLipid = workingC.GIT.Rumen.Lipolysis_Other(FeedID)
                                                ' This stage's total comes from the model's rumen
                                                ' FFA figure rather than from a sum of the columns.
                                                RowTotalFA = workingC.GIT.Rumen.Lipolysis_RumenFFA(FeedID)
                                            ' Duodenal flows are looked up by feed ID. The Total
                                            ' column takes the model's per-feed duodenal FA value
                                            ' instead of a sum of the ten columns.
                                            Case 2
                                                RowC12_0 = workingC.GIT.LowerTract.Duodenal_C12_0(FeedID)
                                                RowC14_0 = workingC.GIT.LowerTract.Duodenal_C14_0(FeedID)
                                                RowC16_0 = workingC.GIT.LowerTract.Duodenal_C16_0(FeedID)
                                                RowC16_1 = workingC.GIT.LowerTract.Duodenal_C16_1(FeedID)
                                                RowC18_0 = workingC.GIT.LowerTract.Duodenal_C18_0(FeedID)
                                                RowC18_1_Trans = workingC.GIT.LowerTract.Duodenal_C18_1_Trans(FeedID)
                                                RowC18_1_Cis = workingC.GIT.LowerTract.Duodenal_C18_1_Cis(FeedID)
                                                RowC18_2 = workingC.GIT.LowerTract.Duodenal_C18_2(FeedID)
                                                RowC18_3 = workingC.GIT.LowerTract.Duodenal_C18_3(FeedID)
                                                RowOtherLipid = workingC.GIT.LowerTract.Duodenal_Other(FeedID)
                                                RowTotalFA = workingC.GIT.LowerTract.Duodenal_FA(FeedID)
                                            ' Absorbed flows are looked up by feed ID in the same
                                            ' way. The Total column takes the model's per-feed
                                            ' absorbed FA value.
                                            Case 3
                                                RowC12_0 = workingC.GIT.LowerTract.Absorbed_C12_0(FeedID)
                                                RowC14_0 = workingC.GIT.LowerTract.Absorbed_C14_0(FeedID)
                                                RowC16_0 = workingC.GIT.LowerTract.Absorbed_C16_0(FeedID)
                                                RowC16_1 = workingC.GIT.LowerTract.Absorbed_C16_1(FeedID)
                                                RowC18_0 = workingC.GIT.LowerTract.Absorbed_C18_0(FeedID)
                                                RowC18_1_Trans = workingC.GIT.LowerTract.Absorbed_C18_1_Trans(FeedID)
                                                RowC18_1_Cis = workingC.GIT.LowerTract.Absorbed_C18_1_Cis(FeedID)
                                                RowC18_2 = workingC.GIT.LowerTract.Absorbed_C18_2(FeedID)
                                                RowC18_3 = workingC.GIT.LowerTract.Absorbed_C18_3(FeedID)
                                                RowOtherLipid = workingC.GIT.LowerTract.Absorbed_Other(FeedID)
                                                RowTotalFA = workingC.GIT.LowerTract.Absorbed_FA(FeedID)
                                            Case 5
                                                ' Per-feed digestibility is already scaled to a
                                                ' percent here and shown with "0.0", so 0.85 shows
                                                ' as 85.0 with no % sign.
                                                RowC12_0 = workingC.GIT.LowerTract.Absorbed_C12_0(FeedID) /
                                    workingC.GIT.LowerTract.Duodenal_C12_0(FeedID) * 100.0F
                                                RowC14_0 = workingC.GIT.LowerTract.Absorbed_C14_0(FeedID) /
                                    workingC.GIT.LowerTract.Duodenal_C14_0(FeedID) * 100.0F
                                                RowC16_0 = workingC.GIT.LowerTract.Absorbed_C16_0(FeedID) /
                                    workingC.GIT.LowerTract.Duodenal_C16_0(FeedID) * 100.0F
                                                RowC16_1 = workingC.GIT.LowerTract.Absorbed_C16_1(FeedID) /
                                    workingC.GIT.LowerTract.Duodenal_C16_1(FeedID) * 100.0F
                                                RowC18_0 = workingC.GIT.LowerTract.Absorbed_C18_0(FeedID) /
                                    workingC.GIT.LowerTract.Duodenal_C18_0(FeedID) * 100.0F
                                                RowC18_1_Trans = workingC.GIT.LowerTract.Absorbed_C18_1_Trans(FeedID) /
                                    workingC.GIT.LowerTract.Duodenal_C18_1_Trans(FeedID) * 100.0F
                                                RowC18_1_Cis = workingC.GIT.LowerTract.Absorbed_C18_1_Cis(FeedID) /
                                    workingC.GIT.LowerTract.Duodenal_C18_1_Cis(FeedID) * 100.0F
                                                RowC18_2 = workingC.GIT.LowerTract.Absorbed_C18_2(FeedID) /
                                    workingC.GIT.LowerTract.Duodenal_C18_2(FeedID) * 100.0F
                                                RowC18_3 = workingC.GIT.LowerTract.Absorbed_C18_3(FeedID) /
                                    workingC.GIT.LowerTract.Duodenal_C18_3(FeedID) * 100.0F
                                                RowOtherLipid = workingC.GIT.LowerTract.Absorbed_Other(FeedID) /
                                    workingC.GIT.LowerTract.Duodenal_Other(FeedID) * 100.0F
                                                RowTotalFA = workingC.GIT.LowerTract.Absorbed_FA(FeedID) /
                                    workingC.GIT.LowerTract.Duodenal_FA(FeedID) * 100.0F
                                        End Select

                                    ElseIf TypeOf workingC.Ration.Feeds(I) Is clsComposite Then
                                        ' A composite is drawn the same way as a brand feed except
                                        ' for the Fat-ID. Its stage values come from the GIT
                                        ' lookups keyed by the composite's own ID.
                                        rcm = workingC.Ration.Feeds(I)
                                        FeedID = rcm.ID
                                        FeedName = rcm.Name
                                        ' Composites carry no Fat-ID. A negative value makes the
                                        ' test below print "n/a_" instead of a number.
                                        FatID = -999
                                        Select Case My.MySettings.Default.FattyAcidsTabOption
                                            ' Composite intake uses the composite's own acid
                                            ' profile and TFA_DM, so the whole mix appears as one
                                            ' row instead of one row per ingredient.
                                            Case 0
                                                RowC12_0 = rcm.C12_0 / 100.0F * rcm.TFA_DM / 100.0F * (FeedDM * 1000.0F)
                                                RowC14_0 = rcm.C14_0 / 100.0F * rcm.TFA_DM / 100.0F * (FeedDM * 1000.0F)
                                                RowC16_0 = rcm.C16_0 / 100.0F * rcm.TFA_DM / 100.0F * (FeedDM * 1000.0F)
                                                RowC16_1 = rcm.C16_1 / 100.0F * rcm.TFA_DM / 100.0F * (FeedDM * 1000.0F)
                                                RowC18_0 = rcm.C18_0 / 100.0F * rcm.TFA_DM / 100.0F * (FeedDM * 1000.0F)
                                                RowC18_1_Trans = rcm.C18_1_Trans / 100.0F * rcm.TFA_DM / 100.0F * (FeedDM * 1000.0F)
                                                RowC18_1_Cis = rcm.C18_1_Cis / 100.0F * rcm.TFA_DM / 100.0F * (FeedDM * 1000.0F)
                                                RowC18_2 = rcm.C18_2 / 100.0F * rcm.TFA_DM / 100.0F * (FeedDM * 1000.0F)
                                                RowC18_3 = rcm.C18_3 / 100.0F * rcm.TFA_DM / 100.0F * (FeedDM * 1000.0F)
                                                RowOtherLipid = rcm.OtherLipid / 100.0F * rcm.TFA_DM / 100.0F * (FeedDM * 1000.0F)
                                                RowTotalFA = RowC12_0 + RowC14_0 + RowC16_0 + RowC16_1 + RowC18_0 + RowC18_1_Trans +
                                           RowC18_1_Cis + RowC18_2 + RowC18_3 + RowOtherLipid
                                            Case 1
                                                RowC12_0 = workingC.GIT.Rumen.Lipolysis_C12_0(FeedID)
                                                RowC14_0 = workingC.GIT.Rumen.Lipolysis_C14_0(FeedID)
                                                RowC16_0 = workingC.GIT.Rumen.Lipolysis_C16_0(FeedID)
                                                RowC16_1 = workingC.GIT.Rumen.Lipolysis_C16_1(FeedID)
                                                RowC18_0 = workingC.GIT.Rumen.Lipolysis_C18_0(FeedID)
                                                RowC18_1_Trans = workingC.GIT.Rumen.Lipolysis_C18_1_Trans(FeedID)
                                                RowC18_1_Cis = workingC.GIT.Rumen.Lipolysis_C18_1_Cis(FeedID)
                                                RowC18_2 = workingC.GIT.Rumen.Lipolysis_C18_2(FeedID)
                                                RowC18_3 = workingC.GIT.Rumen.Lipolysis_C18_3(FeedID)
                                                RowOtherLipid = workingC.GIT.Rumen.Lipolysis_Other(FeedID)
                                                RowTotalFA = workingC.GIT.Rumen.Lipolysis_RumenFFA(FeedID)
                                            Case 2
                                                RowC12_0 = workingC.GIT.LowerTract.Duodenal_C12_0(FeedID)
                                                RowC14_0 = workingC.GIT.LowerTract.Duodenal_C14_0(FeedID)
                                                RowC16_0 = workingC.GIT.LowerTract.Duodenal_C16_0(FeedID)
                                                RowC16_1 = workingC.GIT.LowerTract.Duodenal_C16_1(FeedID)
                                                RowC18_0 = workingC.GIT.LowerTract.Duodenal_C18_0(FeedID)
                                                RowC18_1_Trans = workingC.GIT.LowerTract.Duodenal_C18_1_Trans(FeedID)
                                                RowC18_1_Cis = workingC.GIT.LowerTract.Duodenal_C18_1_Cis(FeedID)
                                                RowC18_2 = workingC.GIT.LowerTract.Duodenal_C18_2(FeedID)
                                                RowC18_3 = workingC.GIT.LowerTract.Duodenal_C18_3(FeedID)
                                                RowOtherLipid = workingC.GIT.LowerTract.Duodenal_Other(FeedID)
                                                RowTotalFA = workingC.GIT.LowerTract.Duodenal_FA(FeedID)
                                            Case 3
                                                RowC12_0 = workingC.GIT.LowerTract.Absorbed_C12_0(FeedID)
                                                RowC14_0 = workingC.GIT.LowerTract.Absorbed_C14_0(FeedID)
                                                RowC16_0 = workingC.GIT.LowerTract.Absorbed_C16_0(FeedID)
                                                RowC16_1 = workingC.GIT.LowerTract.Absorbed_C16_1(FeedID)
                                                RowC18_0 = workingC.GIT.LowerTract.Absorbed_C18_0(FeedID)
                                                RowC18_1_Trans = workingC.GIT.LowerTract.Absorbed_C18_1_Trans(FeedID)
                                                RowC18_1_Cis = workingC.GIT.LowerTract.Absorbed_C18_1_Cis(FeedID)
                                                RowC18_2 = workingC.GIT.LowerTract.Absorbed_C18_2(FeedID)
                                                RowC18_3 = workingC.GIT.LowerTract.Absorbed_C18_3(FeedID)
                                                RowOtherLipid = workingC.GIT.LowerTract.Absorbed_Other(FeedID)
                                                RowTotalFA = workingC.GIT.LowerTract.Absorbed_FA(FeedID)
                                            ' Composite digestibility is absorbed over duodenal
                                            ' for its ID, times 100. A zero duodenal flow gives
                                            ' NaN or Infinity in Single arithmetic instead of an
                                            ' error.
                                            Case 5
                                                RowC12_0 = workingC.GIT.LowerTract.Absorbed_C12_0(FeedID) /
                                    workingC.GIT.LowerTract.Duodenal_C12_0(FeedID) * 100.0F
                                                RowC14_0 = workingC.GIT.LowerTract.Absorbed_C14_0(FeedID) /
                                    workingC.GIT.LowerTract.Duodenal_C14_0(FeedID) * 100.0F
                                                RowC16_0 = workingC.GIT.LowerTract.Absorbed_C16_0(FeedID) /
                                    workingC.GIT.LowerTract.Duodenal_C16_0(FeedID) * 100.0F
                                                RowC16_1 = workingC.GIT.LowerTract.Absorbed_C16_1(FeedID) /
                                    workingC.GIT.LowerTract.Duodenal_C16_1(FeedID) * 100.0F
                                                RowC18_0 = workingC.GIT.LowerTract.Absorbed_C18_0(FeedID) /
                                    workingC.GIT.LowerTract.Duodenal_C18_0(FeedID) * 100.0F
                                                RowC18_1_Trans = workingC.GIT.LowerTract.Absorbed_C18_1_Trans(FeedID) /
                                    workingC.GIT.LowerTract.Duodenal_C18_1_Trans(FeedID) * 100.0F
                                                RowC18_1_Cis = workingC.GIT.LowerTract.Absorbed_C18_1_Cis(FeedID) /
                                    workingC.GIT.LowerTract.Duodenal_C18_1_Cis(FeedID) * 100.0F
                                                RowC18_2 = workingC.GIT.LowerTract.Absorbed_C18_2(FeedID) /
                                    workingC.GIT.LowerTract.Duodenal_C18_2(FeedID) * 100.0F
                                                RowC18_3 = workingC.GIT.LowerTract.Absorbed_C18_3(FeedID) /
                                    workingC.GIT.LowerTract.Duodenal_C18_3(FeedID) * 100.0F
                                                RowOtherLipid = workingC.GIT.LowerTract.Absorbed_Other(FeedID) /
                                    workingC.GIT.LowerTract.Duodenal_Other(FeedID) * 100.0F
                                                RowTotalFA = workingC.GIT.LowerTract.Absorbed_FA(FeedID) /
                                    workingC.GIT.LowerTract.Duodenal_FA(FeedID) * 100.0F
                                        End Select

                                    End If
                                    ' The longest feed name sets the width of column 0 below, at
                                    ' the name length × font size. For example, 20 characters at 9
                                    ' pt give 180.
                                    If FeedName.Length > LongestFeedID.Length Then
                                        LongestFeedID = FeedName
                                    End If
                                    ' Column 0 holds the name, and column 1 stays empty as the
                                    ' narrow spacer before the Fat-ID.
                                    .Cells(I + 4, 0).Text = FeedName
                                    ' Composites carry the -999 marker set above, so they show the
                                    ' n/a text. A brand feed with a Fat-ID of 0 still counts as a
                                    ' real value and shows 0.0.
                                    If FatID >= 0 Then
                                        .Cells(I + 4, 2).Text = Format$(FatID, "0.0")
                                    Else
                                        .Cells(I + 4, 2).Text = RM.GetString("n/a_")
                                    End If

                                    ' Digestibility percentages use one decimal. Gram flows use
                                    ' two.
                                    If My.MySettings.Default.FattyAcidsTabOption = 5 Then
                                        .Cells(I + 4, 3).Text = Format$(RowC12_0, "0.0")
                                        .Cells(I + 4, 4).Text = Format$(RowC14_0, "0.0")
                                        .Cells(I + 4, 5).Text = Format$(RowC16_0, "0.0")
                                        .Cells(I + 4, 6).Text = Format$(RowC16_1, "0.0")
                                        .Cells(I + 4, 7).Text = Format$(RowC18_0, "0.0")
                                        .Cells(I + 4, 8).Text = Format$(RowC18_1_Trans, "0.0")
                                        .Cells(I + 4, 9).Text = Format$(RowC18_1_Cis, "0.0")
                                        .Cells(I + 4, 10).Text = Format$(RowC18_2, "0.0")
                                        .Cells(I + 4, 11).Text = Format$(RowC18_3, "0.0")
                                        .Cells(I + 4, 12).Text = Format$(RowOtherLipid, "0.0")
                                        .Cells(I + 4, 14).Text = Format$(RowTotalFA, "0.0")
                                    Else
                                        ' Gram flows use two decimals. For example, 100.456 g/d
                                        ' displays as 100.46.
                                        .Cells(I + 4, 3).Text = Format$(RowC12_0, "0.00")
                                        .Cells(I + 4, 4).Text = Format$(RowC14_0, "0.00")
                                        .Cells(I + 4, 5).Text = Format$(RowC16_0, "0.00")
                                        .Cells(I + 4, 6).Text = Format$(RowC16_1, "0.00")
                                        .Cells(I + 4, 7).Text = Format$(RowC18_0, "0.00")
                                        .Cells(I + 4, 8).Text = Format$(RowC18_1_Trans, "0.00")
                                        .Cells(I + 4, 9).Text = Format$(RowC18_1_Cis, "0.00")
                                        .Cells(I + 4, 10).Text = Format$(RowC18_2, "0.00")
                                        .Cells(I + 4, 11).Text = Format$(RowC18_3, "0.00")
                                        .Cells(I + 4, 12).Text = Format$(RowOtherLipid, "0.00")
                                        .Cells(I + 4, 14).Text = Format$(RowTotalFA, "0.00")
                                    End If

                                Next
                                Dim TotalRow As Integer
                                If NeedsProtectedSheet = False Then
                                    ' NumRows - 2 equals NumFeeds + 5, one blank row below the
                                    ' last feed at row NumFeeds + 3.
                                    TotalRow = NumRows - 2
                                Else
                                    ' NumRows - 4 also equals NumFeeds + 5 because NumRows carries
                                    ' two extra rows. The total row therefore sits in the same
                                    ' place with or without mixes.
                                    TotalRow = NumRows - 4
                                End If
                                ' The Total label shares column 0 with the feed names. Its values
                                ' go in the same columns 3 to 12 and 14 as the feed rows.
                                .Cells(TotalRow, 0).Text = RM.GetString("Total")
                                ' Totals come from the GIT model's own totals rather than from
                                ' summing the feed rows above. Column sums of the displayed
                                ' rounded values can therefore differ from this row.
                                Select Case My.MySettings.Default.FattyAcidsTabOption
                                    ' Intake totals are the GIT's ration-wide intakes. Column 14
                                    ' uses Total_LCFA_Intake, while each feed row's Total is the
                                    ' sum of its own ten columns.
                                    Case 0
                                        .Cells(TotalRow, 3).Text = Format$(workingC.GIT.Total_C12_0_Intake, "0.00")
                                        .Cells(TotalRow, 4).Text = Format$(workingC.GIT.Total_C14_0_Intake, "0.00")
                                        .Cells(TotalRow, 5).Text = Format$(workingC.GIT.Total_C16_0_Intake, "0.00")
                                        .Cells(TotalRow, 6).Text = Format$(workingC.GIT.Total_C16_1_Intake, "0.00")
                                        .Cells(TotalRow, 7).Text = Format$(workingC.GIT.Total_C18_0_Intake, "0.00")
                                        .Cells(TotalRow, 8).Text = Format$(workingC.GIT.Total_C18_1_Trans_Intake, "0.00")
                                        .Cells(TotalRow, 9).Text = Format$(workingC.GIT.Total_C18_1_Cis_Intake, "0.00")
                                        .Cells(TotalRow, 10).Text = Format$(workingC.GIT.Total_C18_2_Intake, "0.00")
                                        .Cells(TotalRow, 11).Text = Format$(workingC.GIT.Total_C18_3_Intake, "0.00")
                                        .Cells(TotalRow, 12).Text = Format$(workingC.GIT.Total_OtherLipid_Intake, "0.00")
                                        .Cells(TotalRow, 14).Text = Format$(workingC.GIT.Total_LCFA_Intake, "0.00")
                                    ' Lipolysed totals use the rumen totals, ending with the rumen
                                    ' FFA total in column 14 to match how the per-feed rows fill
                                    ' that column.
                                    Case 1
                                        .Cells(TotalRow, 3).Text = Format$(workingC.GIT.Rumen.Total_Lipolysis_C12_0, "0.00")
                                        .Cells(TotalRow, 4).Text = Format$(workingC.GIT.Rumen.Total_Lipolysis_C14_0, "0.00")
                                        .Cells(TotalRow, 5).Text = Format$(workingC.GIT.Rumen.Total_Lipolysis_C16_0, "0.00")
                                        .Cells(TotalRow, 6).Text = Format$(workingC.GIT.Rumen.Total_Lipolysis_C16_1, "0.00")
                                        .Cells(TotalRow, 7).Text = Format$(workingC.GIT.Rumen.Total_Lipolysis_C18_0, "0.00")
                                        .Cells(TotalRow, 8).Text = Format$(workingC.GIT.Rumen.Total_Lipolysis_C18_1_Trans, "0.00")
                                        .Cells(TotalRow, 9).Text = Format$(workingC.GIT.Rumen.Total_Lipolysis_C18_1_Cis, "0.00")
                                        .Cells(TotalRow, 10).Text = Format$(workingC.GIT.Rumen.Total_Lipolysis_C18_2, "0.00")
                                        .Cells(TotalRow, 11).Text = Format$(workingC.GIT.Rumen.Total_Lipolysis_C18_3, "0.00")
                                        .Cells(TotalRow, 12).Text = Format$(workingC.GIT.Rumen.Total_Lipolysis_Other, "0.00")
                                        .Cells(TotalRow, 14).Text = Format$(workingC.GIT.Rumen.Total_Lipolysis_RumenFFA, "0.00")
                                    ' These duodenal totals are also the denominators of the
                                    ' digestibility totals written for option 5.
                                    Case 2
                                        .Cells(TotalRow, 3).Text = Format$(workingC.GIT.LowerTract.Total_Duodenal_C12_0, "0.00")
                                        .Cells(TotalRow, 4).Text = Format$(workingC.GIT.LowerTract.Total_Duodenal_C14_0, "0.00")
                                        .Cells(TotalRow, 5).Text = Format$(workingC.GIT.LowerTract.Total_Duodenal_C16_0, "0.00")
                                        .Cells(TotalRow, 6).Text = Format$(workingC.GIT.LowerTract.Total_Duodenal_C16_1, "0.00")
                                        .Cells(TotalRow, 7).Text = Format$(workingC.GIT.LowerTract.Total_Duodenal_C18_0, "0.00")
                                        .Cells(TotalRow, 8).Text = Format$(workingC.GIT.LowerTract.Total_Duodenal_C18_1_Trans, "0.00")
                                        .Cells(TotalRow, 9).Text = Format$(workingC.GIT.LowerTract.Total_Duodenal_C18_1_Cis, "0.00")
                                        .Cells(TotalRow, 10).Text = Format$(workingC.GIT.LowerTract.Total_Duodenal_C18_2, "0.00")
                                        .Cells(TotalRow, 11).Text = Format$(workingC.GIT.LowerTract.Total_Duodenal_C18_3, "0.00")
                                        .Cells(TotalRow, 12).Text = Format$(workingC.GIT.LowerTract.Total_Duodenal_Other, "0.00")
                                        .Cells(TotalRow, 14).Text = Format$(workingC.GIT.LowerTract.Total_Duodenal_FA, "0.00")
                                    ' These absorbed totals are also the numerators of the
                                    ' digestibility totals written for option 5.
                                    Case 3
                                        .Cells(TotalRow, 3).Text = Format$(workingC.GIT.LowerTract.Total_Absorbed_C12_0, "0.00")
                                        .Cells(TotalRow, 4).Text = Format$(workingC.GIT.LowerTract.Total_Absorbed_C14_0, "0.00")
                                        .Cells(TotalRow, 5).Text = Format$(workingC.GIT.LowerTract.Total_Absorbed_C16_0, "0.00")
                                        .Cells(TotalRow, 6).Text = Format$(workingC.GIT.LowerTract.Total_Absorbed_C16_1, "0.00")
                                        .Cells(TotalRow, 7).Text = Format$(workingC.GIT.LowerTract.Total_Absorbed_C18_0, "0.00")
                                        .Cells(TotalRow, 8).Text = Format$(workingC.GIT.LowerTract.Total_Absorbed_C18_1_Trans, "0.00")
                                        .Cells(TotalRow, 9).Text = Format$(workingC.GIT.LowerTract.Total_Absorbed_C18_1_Cis, "0.00")
                                        .Cells(TotalRow, 10).Text = Format$(workingC.GIT.LowerTract.Total_Absorbed_C18_2, "0.00")
                                        .Cells(TotalRow, 11).Text = Format$(workingC.GIT.LowerTract.Total_Absorbed_C18_3, "0.00")
                                        .Cells(TotalRow, 12).Text = Format$(workingC.GIT.LowerTract.Total_Absorbed_Other, "0.00")
                                        .Cells(TotalRow, 14).Text = Format$(workingC.GIT.LowerTract.Total_Absorbed_FA, "0.00")
                                    Case 5
                                        ' The total digestibility is the ratio of total absorbed
                                        ' to total duodenal flow, which weights feeds by their
                                        ' flow. It is not the average of the per-feed percentages.
                                        .Cells(TotalRow, 3).Text = Format$(workingC.GIT.LowerTract.Total_Absorbed_C12_0 /
                                         workingC.GIT.LowerTract.Total_Duodenal_C12_0 * 100.0F, "0.0")
                                        .Cells(TotalRow, 4).Text = Format$(workingC.GIT.LowerTract.Total_Absorbed_C14_0 /
                                         workingC.GIT.LowerTract.Total_Duodenal_C14_0 * 100.0F, "0.0")
                                        .Cells(TotalRow, 5).Text = Format$(workingC.GIT.LowerTract.Total_Absorbed_C16_0 /
                                         workingC.GIT.LowerTract.Total_Duodenal_C16_0 * 100.0F, "0.0")
                                        .Cells(TotalRow, 6).Text = Format$(workingC.GIT.LowerTract.Total_Absorbed_C16_1 /
                                         workingC.GIT.LowerTract.Total_Duodenal_C16_1 * 100.0F, "0.0")
                                        .Cells(TotalRow, 7).Text = Format$(workingC.GIT.LowerTract.Total_Absorbed_C18_0 /
                                         workingC.GIT.LowerTract.Total_Duodenal_C18_0 * 100.0F, "0.0")
                                        .Cells(TotalRow, 8).Text = Format$(workingC.GIT.LowerTract.Total_Absorbed_C18_1_Trans /
                                         workingC.GIT.LowerTract.Total_Duodenal_C18_1_Trans * 100.0F, "0.0")
                                        .Cells(TotalRow, 9).Text = Format$(workingC.GIT.LowerTract.Total_Absorbed_C18_1_Cis /
                                         workingC.GIT.LowerTract.Total_Duodenal_C18_1_Cis * 100.0F, "0.0")
                                        .Cells(TotalRow, 10).Text = Format$(workingC.GIT.LowerTract.Total_Absorbed_C18_2 /
                                         workingC.GIT.LowerTract.Total_Duodenal_C18_2 * 100.0F, "0.0")
                                        .Cells(TotalRow, 11).Text = Format$(workingC.GIT.LowerTract.Total_Absorbed_C18_3 /
                                         workingC.GIT.LowerTract.Total_Duodenal_C18_3 * 100.0F, "0.0")
                                        .Cells(TotalRow, 12).Text = Format$(workingC.GIT.LowerTract.Total_Absorbed_Other /
                                         workingC.GIT.LowerTract.Total_Duodenal_Other * 100.0F, "0.0")
                                        ' A zero total duodenal flow makes that cell NaN or
                                        ' Infinity, which is formatted as text instead of raising
                                        ' an error.
                                        .Cells(TotalRow, 14).Text = Format$(workingC.GIT.LowerTract.Total_Absorbed_FA /
                                         workingC.GIT.LowerTract.Total_Duodenal_FA * 100.0F, "0.0")
                                End Select
                                ' The note goes in the last row, which is reserved only when a mix
                                ' is present.
                                If NeedsProtectedSheet = True Then
                                    ' The note goes in row NumRows - 1. For example, three feeds
                                    ' with a mix give row 11, three rows below the total at row 8.
                                    .Cells(NumRows - 1, 0).Text =
                                            RM.GetString("NOTE:") & "  " &
                                            RM.GetString("Total values include mix contributions")
                                    ' Spanning all but the last column keeps the note on one line
                                    ' across the table. With 16 columns it spans 15.
                                    .Cells(NumRows - 1, 0).ColumnSpan = .Columns.Count - 1
                                End If
                            End If
                        Else
                            ' The clear starts at row 2, so the selector in row 0 stays usable and
                            ' the user can still switch views.
                            .ClearRange(2, 0, .Rows.Count, .Columns.Count, False)
                            ' The message sits in row 3, where the acid headers would be. Row 3
                            ' lies inside the frozen block, so the message stays in view.
                            .Cells(3, 0).Text = RM.GetString("No_Tab_w_PwdProtected_Feeds")
                            ' Sixteen matches this layout's column count, so the message spans the
                            ' full width of the sheet.
                            .Cells(3, 0).ColumnSpan = 16
                        End If
                        ' Names in column 0 read left aligned, and every header and value column
                        ' up to the total is centred. Column 15 is left as it was.
                        For column = 0 To 14
                            If column = 0 Then
                                .Columns(column).HorizontalAlignment = CellHorizontalAlignment.Left
                            Else
                                .Columns(column).HorizontalAlignment = CellHorizontalAlignment.Center
                            End If
                        Next
                        ' Apart from the fixed spacers, widths are multiples of the program font
                        ' size, so the table grows with larger fonts.
                        For column = 0 To 14
                            Select Case column
                                Case 0
                                    .Columns(column).Width = CInt(LongestFeedID.Length * fpOutputs.Font.Size)
                                ' Column 1 and column 13 are kept narrow as separators around the
                                ' Fat-ID and Total columns.
                                Case 1, 13
                                    .Columns(column).Width = 10
                                Case 2
                                    ' The Fat-ID column is wider than the acid columns to fit its
                                    ' header text. At 9 pt it is 12 × 9 = 108.
                                    .Columns(column).Width = CInt(12 * fpOutputs.Font.Size)
                                Case Else
                                    ' The acid and Total columns share a width of 8 × the font
                                    ' size. At 9 pt that is 72.
                                    .Columns(column).Width = CInt(8 * fpOutputs.Font.Size)
                            End Select

                        Next
                    End If
                End If
            End If
            ' Every row except the last has its tag cleared, so a "Last Row" marker left by a
            ' longer earlier layout does not linger.
            .Rows(0, NumRows - 2).Tag = ""
            ' Only the final row of the current layout carries this tag. In the summary view that
            ' is row 24.
            .Rows(NumRows - 1).Tag = "Last Row"
        End With
        ' Called once the layout is complete, after the row counts, spans, widths and row tags on
        ' the sheet have all been set.
        AppearanceFunctions.ExtendColumn(fpOutputs, 999, 12, False)

    End Sub

End Class

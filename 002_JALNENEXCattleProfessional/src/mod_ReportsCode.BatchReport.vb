' Builds a batch report into a C1PrintDocument from batch-sheet and running-total tables, spread
' across one or more column pages. BatchReport reads the column count and the metric flag from
' My.Settings and derives one starting value per column page. For each enabled section and column
' page it appends to Doc.Body a title table from BatchReportTitle, a data table from
' BatchSheetTable, and spacing. When C.BatchSheet_NumAnimals is set, the sections repeat for each
' feeding fraction 1 to 4 whose value is above zero; otherwise one set is printed with fraction 0.
' Page breaks go between tables, and no break follows the last table.
Option Strict Off
Option Explicit On

Imports C1.Win.C1Chart
Imports JALNENEX.Cattle_Class_Library
Imports C1.C1Preview
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win.Spread.CellType
Imports JALNENEX.Cattle
Partial Module mod_ReportsCode
    'Batch Report - Replaces 2 batch sheets and a Running Total for every 5 batches
	Public Sub BatchReport(ByRef Doc As C1.C1Preview.C1PrintDocument, ByVal C As clsCattle)

		' Only some of these title and table variables are used, one per section, and each is
		' replaced on every loop pass by the table the helper returns.
		Dim RepTitleRowTable As New C1.C1Preview.RenderTable
		Dim RepTitleRowTable_2 As New C1.C1Preview.RenderTable
		Dim RepTitleRowTable_3 As New C1.C1Preview.RenderTable
		Dim RepTitleRowTable_4 As New C1.C1Preview.RenderTable
		Dim RepTitleRowTable_5 As New C1.C1Preview.RenderTable
		Dim RepTitleRowTable_6 As New C1.C1Preview.RenderTable
		Dim RepTitleRowTable_7 As New C1.C1Preview.RenderTable
		Dim RepTitleRowTable_8 As New C1.C1Preview.RenderTable
        Dim RepTable As New C1.C1Preview.RenderTable
        Dim RepTable_2 As New C1.C1Preview.RenderTable
        Dim RepTable_3 As New C1.C1Preview.RenderTable
        Dim RepTable_4 As New C1.C1Preview.RenderTable
        Dim RepTable_5 As New C1.C1Preview.RenderTable
        Dim RepTable_6 As New C1.C1Preview.RenderTable
        Dim RepTable_7 As New C1.C1Preview.RenderTable
        Dim RepTable_8 As New C1.C1Preview.RenderTable
        ' Holds one starting value per column page, in ascending steps of 5; each value is passed
        ' to BatchSheetTable to choose which block of columns that page shows.
        Dim HeadMultiple As System.Collections.ArrayList = New System.Collections.ArrayList
        Dim NumColPages As Integer

        'Determine the number of column pages
        If My.Settings.Num_Batch_Report_Columns > 5 Then
            ' With Option Strict Off, the Double quotient is rounded to the nearest integer, with
            ' halves going to the even number: 10 gives 2, 12 gives 2.4 and so 2, and 13 gives 2.6
            ' and so 3. Five or fewer columns always fit on one page.
            NumColPages = My.Settings.Num_Batch_Report_Columns / 5
        Else : NumColPages = 1
        End If


        'Determine the number of total reports
        Dim NumRepts As Integer
        ' Appended to every title so that readers know whether the values are in kg/day or
        ' lbs/day; the text comes from the localized resources.
        Dim UnitofMeasureString As String

		'Determine units of measure string
		Dim IndexCounter As Integer
		If My.Settings.Metric Then
			UnitofMeasureString = "  " & mod_RegionalSettingsCode.RM.GetString("(kg/day)")
		Else
			UnitofMeasureString = "  " & mod_RegionalSettingsCode.RM.GetString("(lbs/day)")
		End If


		' Centres the starting values around zero. With an odd count such as 15, NumColPages is 3,
		' NumRepts is -((3-1)/2*5) = -5, and the page starts are -5, 0, 5. With an even count such
		' as 10, NumColPages is 2, NumRepts is -(2/2*5)+2 = -3, and the page starts are -3, 2.
		If My.Settings.Num_Batch_Report_Columns Mod 2 > 0 Then
            NumRepts = -1 * ((NumColPages - 1) / 2 * 5)
        Else : NumRepts = -1 * (NumColPages / 2 * 5) + 2
        End If

        'Load HeadMultiple ArrayList with the correct multiples of 5 batches for the number of report pages
        For IndexCounter = 0 To (NumColPages - 1)
            ' Each page starts 5 above the previous one, so the page count always equals
            ' HeadMultiple.Count.
            HeadMultiple.Add((NumRepts + (5 * (IndexCounter))))
        Next


        ' Everything below is appended to Doc.Body in order, so the order of the Add calls is the
        ' order of the printed report.
        With Doc
            'Add a space between column tables
            .Body.Children.Add(New C1.C1Preview.RenderEmpty(New C1.C1Preview.Unit(50 / 100, C1.C1Preview.UnitTypeEnum.Inch)))

            '---------------------------------------------------------------------------------------------------------
            'Determine if feeding fractions are checked for treatment groups.
            'If not checked print basic batch reports including batch sheets and running totals
            If C.BatchSheet_NumAnimals = False Then
                'Print batch sheet
                'Case 1: Batch sheets
                If C.ShowBatchesGrid = True Then
                    'Loop for each column page
                    For Index As Integer = 0 To (HeadMultiple.Count - 1)
                        'Start a new table
                        RepTitleRowTable = New C1.C1Preview.RenderTable
                        ' Each column page gets its own title and table, so the title repeats on
                        ' every page of the section.
                        RepTitleRowTable = BatchReportTitle(Doc, C.Name & " " & mod_RegionalSettingsCode.RM.GetString("Batch Sheet") & UnitofMeasureString)
                        .Body.Children.Add(RepTitleRowTable)
                        .Body.Children.Add(New C1.C1Preview.RenderEmpty(New C1.C1Preview.Unit(1 / 4, C1.C1Preview.UnitTypeEnum.Inch)))

                        'Populate the report table
                        RepTable = New C1.C1Preview.RenderTable
                        ' Passes fraction 0 and False; the running-total section passes True in
                        ' this position, and the feeding branches pass fractions 1 to 4.
                        RepTable = BatchSheetTable(Doc, C, HeadMultiple.Item(Index), 0, False)

                        'Add table to the pane
                        .Body.Children.Add(RepTable)
                        .Body.Children.Add(New C1.C1Preview.RenderEmpty(New C1.C1Preview.Unit(3 / 4, C1.C1Preview.UnitTypeEnum.Inch)))

                        ' A page break follows each batch sheet except the last one, unless
                        ' running totals follow it. This keeps a blank page off the end of the
                        ' report. Not applies to the comparison before Or is evaluated.
                        If Not Index = (HeadMultiple.Count - 1) Or C.ShowRunningTotals = True Then
                            ' An empty text element with BreakAfter set to Page forces the next
                            ' content onto a new page without printing anything.
                            Dim RepText As New C1.C1Preview.RenderText("")
                            RepText.BreakAfter = C1.C1Preview.BreakEnum.Page
                            .Body.Children.Add(RepText)
                        End If
                    Next
                End If

                ' This section is independent of the batch-sheet section, so it can print alone;
                ' in that case it begins right after the initial spacer.
                If C.ShowRunningTotals = True Then
                    'Case 2: Running totals
                    For Index As Integer = 0 To (HeadMultiple.Count - 1)
                        'Start a new table
                        RepTitleRowTable_2 = New C1.C1Preview.RenderTable
                        RepTitleRowTable_2 = BatchReportTitle(Doc, C.Name & " " & mod_RegionalSettingsCode.RM.GetString("Running Total") & UnitofMeasureString)
                        .Body.Children.Add(RepTitleRowTable_2)
                        .Body.Children.Add(New C1.C1Preview.RenderEmpty(New C1.C1Preview.Unit(1 / 4, C1.C1Preview.UnitTypeEnum.Inch)))

                        'Populate the report table
                        RepTable_2 = New C1.C1Preview.RenderTable
                        ' True selects the running-total form of the same table for this column
                        ' page.
                        RepTable_2 = BatchSheetTable(Doc, C, HeadMultiple.Item(Index), 0, True)

                        'Add table to the pane
                        .Body.Children.Add(RepTable_2)
                        .Body.Children.Add(New C1.C1Preview.RenderEmpty(New C1.C1Preview.Unit(3 / 4, C1.C1Preview.UnitTypeEnum.Inch)))

                        ' No break after the final running-total page, because nothing follows it
                        ' in this branch.
                        If Not Index = (HeadMultiple.Count - 1) Then
                            Dim RepText As New C1.C1Preview.RenderText("")
                            RepText.BreakAfter = C1.C1Preview.BreakEnum.Page
                            .Body.Children.Add(RepText)
                        End If
                    Next
                End If

                '---------------------------------------------------------------------------------------------------------
                'Determine if feeding fractions are checked for treatment groups. If so, print reports for each treatment group selected
            Else 'C.BatchSheet_NumAnimals = True
				' Starts at -1 and gains HeadMultiple.Count for each enabled section of each
				' feeding fraction above zero, so it equals the total number of tables minus one.
				' Each table that adds a page break decrements it, so it reaches 0 exactly when
				' the last table is printed. Example: only fraction 1 with both sections and 2
				' column pages gives -1+2+2 = 3, then breaks after tables one, two and three, and
				' none after the fourth.
				Dim TotalPagesToPrint As Integer = -1
                ' Must test the same fractions and flags as the printing blocks below, or the
                ' count drifts and a break is lost or added at the end.
                If C.FeedingFrac1 > 0 Then
                    If C.ShowBatchesGrid = True Then TotalPagesToPrint += HeadMultiple.Count
                    If C.ShowRunningTotals = True Then TotalPagesToPrint += HeadMultiple.Count
                End If
                If C.FeedingFrac2 > 0 Then
                    If C.ShowBatchesGrid = True Then TotalPagesToPrint += HeadMultiple.Count
                    If C.ShowRunningTotals = True Then TotalPagesToPrint += HeadMultiple.Count
                End If
                If C.FeedingFrac3 > 0 Then
                    If C.ShowBatchesGrid = True Then TotalPagesToPrint += HeadMultiple.Count
                    If C.ShowRunningTotals = True Then TotalPagesToPrint += HeadMultiple.Count
                End If
                If C.FeedingFrac4 > 0 Then
                    If C.ShowBatchesGrid = True Then TotalPagesToPrint += HeadMultiple.Count
                    If C.ShowRunningTotals = True Then TotalPagesToPrint += HeadMultiple.Count
                End If

                If C.FeedingFrac1 > 0 Then
                    If C.ShowBatchesGrid = True Then

                        For Index As Integer = 0 To (HeadMultiple.Count - 1)

                            'Start a new table
                            RepTitleRowTable = New C1.C1Preview.RenderTable
                            ' The title shows the fraction's number and its percentage, taken from
                            ' the value on C.
                            RepTitleRowTable = BatchReportTitle(Doc, C.Name & " " & mod_RegionalSettingsCode.RM.GetString("Batch Sheet - Feeding #1") & " (" & C.FeedingFrac1 & "%)" & UnitofMeasureString)
                            .Body.Children.Add(RepTitleRowTable)
                            .Body.Children.Add(New C1.C1Preview.RenderEmpty(New C1.C1Preview.Unit(1 / 4, C1.C1Preview.UnitTypeEnum.Inch)))

                            'Populate the report table
                            RepTable = New C1.C1Preview.RenderTable
                            ' Fraction 1 tells BatchSheetTable which feeding fraction to compute
                            ' the table for.
                            RepTable = BatchSheetTable(Doc, C, HeadMultiple.Item(Index), 1, False)

                            'Add table to the pane
                            .Body.Children.Add(RepTable)
                            .Body.Children.Add(New C1.C1Preview.RenderEmpty(New C1.C1Preview.Unit(3 / 4, C1.C1Preview.UnitTypeEnum.Inch)))

                            ' Breaks while any table remains, either later in this loop or in a
                            ' later section. Index < Count-1 alone would miss the breaks between
                            ' sections.
                            If (TotalPagesToPrint > 0 Or Index < HeadMultiple.Count - 1) Then
                                Dim RepText As New C1.C1Preview.RenderText("")
                                RepText.BreakAfter = C1.C1Preview.BreakEnum.Page
                                .Body.Children.Add(RepText)
                                TotalPagesToPrint -= 1
                            End If
                        Next
                    End If

                    ' The running totals for fraction 1 follow its batch sheets, before fraction 2
                    ' starts, so the report is grouped by fraction.
                    If C.ShowRunningTotals = True Then

                        For Index As Integer = 0 To (HeadMultiple.Count - 1)

                            'Start a new table
                            RepTitleRowTable_2 = New C1.C1Preview.RenderTable
                            RepTitleRowTable_2 = BatchReportTitle(Doc, C.Name & " " & mod_RegionalSettingsCode.RM.GetString("Running Total - Feeding #1") & " (" & C.FeedingFrac1 & "%)" & UnitofMeasureString)
                            .Body.Children.Add(RepTitleRowTable_2)
                            .Body.Children.Add(New C1.C1Preview.RenderEmpty(New C1.C1Preview.Unit(1 / 4, C1.C1Preview.UnitTypeEnum.Inch)))

                            'Populate the report table
                            RepTable_2 = New C1.C1Preview.RenderTable
                            ' Same column page and fraction as the matching batch sheet, with True
                            ' to select running totals.
                            RepTable_2 = BatchSheetTable(Doc, C, HeadMultiple.Item(Index), 1, True)

                            'Add table to the pane
                            .Body.Children.Add(RepTable_2)
                            .Body.Children.Add(New C1.C1Preview.RenderEmpty(New C1.C1Preview.Unit(3 / 4, C1.C1Preview.UnitTypeEnum.Inch)))

                            ' Same rule as the batch-sheet loop, so a following fraction's section
                            ' still starts on a new page.
                            If (TotalPagesToPrint > 0 Or Index < HeadMultiple.Count - 1) Then
                                Dim RepText As New C1.C1Preview.RenderText("")
                                RepText.BreakAfter = C1.C1Preview.BreakEnum.Page
                                .Body.Children.Add(RepText)
                                TotalPagesToPrint -= 1
                            End If
                        Next
                    End If
                End If

                ' Fractions 2 to 4 repeat the same pattern with their own title text and fraction
                ' number; a fraction at zero or below is skipped entirely.
                If C.FeedingFrac2 > 0 Then
                    If C.ShowBatchesGrid = True Then

                        For Index As Integer = 0 To (HeadMultiple.Count - 1)

                            'Start a new table
                            RepTitleRowTable_3 = New C1.C1Preview.RenderTable
                            RepTitleRowTable_3 = BatchReportTitle(Doc, C.Name & " " & mod_RegionalSettingsCode.RM.GetString("Batch Sheet - Feeding #2") & " (" & C.FeedingFrac2 & "%)" & UnitofMeasureString)
                            .Body.Children.Add(RepTitleRowTable_3)
                            .Body.Children.Add(New C1.C1Preview.RenderEmpty(New C1.C1Preview.Unit(1 / 4, C1.C1Preview.UnitTypeEnum.Inch)))

                            'Populate the report table
                            RepTable_3 = New C1.C1Preview.RenderTable
                            ' Fraction 2 is passed so the table reflects the second feeding.
                            RepTable_3 = BatchSheetTable(Doc, C, HeadMultiple.Item(Index), 2, False)

                            'Add table to the pane
                            .Body.Children.Add(RepTable_3)
                            .Body.Children.Add(New C1.C1Preview.RenderEmpty(New C1.C1Preview.Unit(3 / 4, C1.C1Preview.UnitTypeEnum.Inch)))

                            ' The shared counter carries across fractions, so this test still
                            ' knows whether fraction 3 or 4 tables come later.
                            If (TotalPagesToPrint > 0 Or Index < HeadMultiple.Count - 1) Then
                                Dim RepText As New C1.C1Preview.RenderText("")
                                RepText.BreakAfter = C1.C1Preview.BreakEnum.Page
                                .Body.Children.Add(RepText)
                                TotalPagesToPrint -= 1
                            End If
                        Next
                    End If

                    If C.ShowRunningTotals = True Then

                        For Index As Integer = 0 To (HeadMultiple.Count - 1)

                            'Start a new table
                            RepTitleRowTable_4 = New C1.C1Preview.RenderTable
                            RepTitleRowTable_4 = BatchReportTitle(Doc, C.Name & " " & mod_RegionalSettingsCode.RM.GetString("Running Total - Feeding #2") & " (" & C.FeedingFrac2 & "%)" & UnitofMeasureString)
                            .Body.Children.Add(RepTitleRowTable_4)
                            .Body.Children.Add(New C1.C1Preview.RenderEmpty(New C1.C1Preview.Unit(1 / 4, C1.C1Preview.UnitTypeEnum.Inch)))

                            'Populate the report table
                            RepTable_4 = New C1.C1Preview.RenderTable
                            ' Running totals for fraction 2, one table per column page.
                            RepTable_4 = BatchSheetTable(Doc, C, HeadMultiple.Item(Index), 2, True)

                            'Add table to the pane
                            .Body.Children.Add(RepTable_4)
                            .Body.Children.Add(New C1.C1Preview.RenderEmpty(New C1.C1Preview.Unit(3 / 4, C1.C1Preview.UnitTypeEnum.Inch)))

                            If (TotalPagesToPrint > 0 Or Index < HeadMultiple.Count - 1) Then
                                Dim RepText As New C1.C1Preview.RenderText("")
                                RepText.BreakAfter = C1.C1Preview.BreakEnum.Page
                                .Body.Children.Add(RepText)
                                TotalPagesToPrint -= 1
                            End If
                        Next
                    End If
                End If

                ' Skipped when fraction 3 is zero or below; the counter was never increased for
                ' it, so the break logic stays consistent.
                If C.FeedingFrac3 > 0 Then
                    If C.ShowBatchesGrid = True Then

                        For Index As Integer = 0 To (HeadMultiple.Count - 1)

                            'Start a new table
                            RepTitleRowTable_5 = New C1.C1Preview.RenderTable
                            RepTitleRowTable_5 = BatchReportTitle(Doc, C.Name & " " & mod_RegionalSettingsCode.RM.GetString("Batch Sheet - Feeding #3") & " (" & C.FeedingFrac3 & "%)" & UnitofMeasureString)
                            .Body.Children.Add(RepTitleRowTable_5)
                            .Body.Children.Add(New C1.C1Preview.RenderEmpty(New C1.C1Preview.Unit(1 / 4, C1.C1Preview.UnitTypeEnum.Inch)))

                            'Populate the report table
                            RepTable_5 = New C1.C1Preview.RenderTable
                            ' Fraction 3 is passed so the table reflects the third feeding.
                            RepTable_5 = BatchSheetTable(Doc, C, HeadMultiple.Item(Index), 3, False)

                            'Add table to the pane
                            .Body.Children.Add(RepTable_5)
                            .Body.Children.Add(New C1.C1Preview.RenderEmpty(New C1.C1Preview.Unit(3 / 4, C1.C1Preview.UnitTypeEnum.Inch)))

                            If (TotalPagesToPrint > 0 Or Index < HeadMultiple.Count - 1) Then
                                Dim RepText As New C1.C1Preview.RenderText("")
                                RepText.BreakAfter = C1.C1Preview.BreakEnum.Page
                                .Body.Children.Add(RepText)
                                TotalPagesToPrint -= 1
                            End If
                        Next
                    End If

                    If C.ShowRunningTotals = True Then

                        For Index As Integer = 0 To (HeadMultiple.Count - 1)

                            'Start a new table
                            RepTitleRowTable_6 = New C1.C1Preview.RenderTable
                            RepTitleRowTable_6 = BatchReportTitle(Doc, C.Name & " " & mod_RegionalSettingsCode.RM.GetString("Running Total - Feeding #3") & " (" & C.FeedingFrac3 & "%)" & UnitofMeasureString)
                            .Body.Children.Add(RepTitleRowTable_6)
                            .Body.Children.Add(New C1.C1Preview.RenderEmpty(New C1.C1Preview.Unit(1 / 4, C1.C1Preview.UnitTypeEnum.Inch)))

                            'Populate the report table
                            RepTable_6 = New C1.C1Preview.RenderTable
                            ' Running totals for fraction 3.
                            RepTable_6 = BatchSheetTable(Doc, C, HeadMultiple.Item(Index), 3, True)

                            'Add table to the pane
                            .Body.Children.Add(RepTable_6)
                            .Body.Children.Add(New C1.C1Preview.RenderEmpty(New C1.C1Preview.Unit(3 / 4, C1.C1Preview.UnitTypeEnum.Inch)))

                            ' Breaks unless this is the very last table of the whole report.
                            If (TotalPagesToPrint > 0 Or Index < HeadMultiple.Count - 1) Then
                                Dim RepText As New C1.C1Preview.RenderText("")
                                RepText.BreakAfter = C1.C1Preview.BreakEnum.Page
                                .Body.Children.Add(RepText)
                                TotalPagesToPrint -= 1
                            End If
                        Next
                    End If
                End If

                ' Fraction 4's blocks are the last that can print, so only its running-total loop
                ' can skip the counter.
                If C.FeedingFrac4 > 0 Then
                    If C.ShowBatchesGrid = True Then

                        For Index As Integer = 0 To (HeadMultiple.Count - 1)

                            'Start a new table
                            RepTitleRowTable_7 = New C1.C1Preview.RenderTable
                            RepTitleRowTable_7 = BatchReportTitle(Doc, C.Name & " " & mod_RegionalSettingsCode.RM.GetString("Batch Sheet - Feeding #4") & " (" & C.FeedingFrac4 & "%)" & UnitofMeasureString)
                            .Body.Children.Add(RepTitleRowTable_7)
                            .Body.Children.Add(New C1.C1Preview.RenderEmpty(New C1.C1Preview.Unit(1 / 4, C1.C1Preview.UnitTypeEnum.Inch)))

                            'Populate the report table
                            RepTable_7 = New C1.C1Preview.RenderTable
                            ' Fraction 4 is passed so the table reflects the fourth feeding.
                            RepTable_7 = BatchSheetTable(Doc, C, HeadMultiple.Item(Index), 4, False)

                            'Add table to the pane
                            .Body.Children.Add(RepTable_7)
                            .Body.Children.Add(New C1.C1Preview.RenderEmpty(New C1.C1Preview.Unit(3 / 4, C1.C1Preview.UnitTypeEnum.Inch)))

                            ' Still needs the counter, because fraction 4's running totals may
                            ' follow.
                            If (TotalPagesToPrint > 0 Or Index < HeadMultiple.Count - 1) Then
                                Dim RepText As New C1.C1Preview.RenderText("")
                                RepText.BreakAfter = C1.C1Preview.BreakEnum.Page
                                .Body.Children.Add(RepText)
                                TotalPagesToPrint -= 1
                            End If
                        Next
                    End If

                    If C.ShowRunningTotals = True Then
                        For Index As Integer = 0 To (HeadMultiple.Count - 1)

                            'Start a new table
                            RepTitleRowTable_8 = New C1.C1Preview.RenderTable
                            RepTitleRowTable_8 = BatchReportTitle(Doc, C.Name & " " & mod_RegionalSettingsCode.RM.GetString("Running Total - Feeding #4") & " (" & C.FeedingFrac4 & "%)" & UnitofMeasureString)
                            .Body.Children.Add(RepTitleRowTable_8)
                            .Body.Children.Add(New C1.C1Preview.RenderEmpty(New C1.C1Preview.Unit(1 / 4, C1.C1Preview.UnitTypeEnum.Inch)))

                            'Populate the report table
                            RepTable_8 = New C1.C1Preview.RenderTable
                            ' This is always the last section when it prints, so no trailing
                            ' spacer is added after its tables.
                            RepTable_8 = BatchSheetTable(Doc, C, HeadMultiple.Item(Index), 4, True)

                            'Add table to the pane
                            .Body.Children.Add(RepTable_8)

                            ' Only later column pages of this same section can follow, so the
                            ' index test is enough here.
                            If Index < (HeadMultiple.Count - 1) Then
                                Dim RepText As New C1.C1Preview.RenderText("")
                                RepText.BreakAfter = C1.C1Preview.BreakEnum.Page
                                .Body.Children.Add(RepText)
                            End If
                        Next
                    End If
                End If
            End If

        End With
    End Sub

	''' <summary>
	''' Returns a one-row, two-cell table holding the report title and the program name in 12-point
	''' bold in the program font; Doc is only read to check the page orientation. In portrait both
	''' cells are centred; in landscape the title sits at the left and the program name at the right
	''' edge. Both the table and its row are fixed at half an inch, so every title takes the same
	''' vertical space.
	''' </summary>
	Public Function BatchReportTitle(ByRef Doc As C1.C1Preview.C1PrintDocument, ByVal TitleStr As String) As C1.C1Preview.RenderTable
		Dim RepTable As New C1.C1Preview.RenderTable
		With RepTable
			' Title row
			.Cells(0, 0).Style.Font = New Font(My.Settings.ProgramFont.Name, 12, FontStyle.Bold)
			.Cells(0, 0).Text = TitleStr
			.Cells(0, 1).Style.Font = New Font(My.Settings.ProgramFont.Name, 12, FontStyle.Bold)
			.Cells(0, 1).Text = "JALNENEX.Cattle.Professional"
			' Reads the orientation from the document's page settings, so it must be set before
			' this is called for the alignment to match the printed page.
			If Not Doc.PageLayout.PageSettings.Landscape Then
				.Cells(0, 0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
				.Cells(0, 1).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
			Else
				.Cells(0, 0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Left
				.Cells(0, 1).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Right
			End If
			' The table height and the row height are both set so that the single row fills the
			' half inch.
			.Height = New C1.C1Preview.Unit(0.5, UnitTypeEnum.Inch)
			.Rows(0).Height = New C1.C1Preview.Unit(0.5, UnitTypeEnum.Inch)
		End With

		Return RepTable
	End Function

End Module

' Builds a C1 print table for a batch sheet: the amount of each ration feed for five quantities
' centred on a chosen value, plus a Total row. In number-of-animals mode each amount is the
' per-head as-fed amount times the head count times the share for one feeding. In batch mode each
' amount is the feed's share of the ration's total as-fed amount times the batch size. Amounts are
' rounded to a step chosen by feed category and summed per column for the Total row. The
' Num_Batch_Report_Columns setting decides which quantity columns keep a width.
Imports System.Management
Imports System.Math

Imports JALNENEX.Cattle_Class_Library
Imports C1.C1Excel
Imports C1.C1Preview
Imports C1.C1Preview.Export
Imports combit.ListLabel25
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports GrapeCity.Documents.Spreadsheet
Imports MathNET.Numerics.Interpolation

Imports Color = System.Drawing.Color
Imports Font = System.Drawing.Font
Imports Point = System.Drawing.Point
Imports Rectangle = System.Drawing.Rectangle
Imports Workbook = GrapeCity.Documents.Spreadsheet.Workbook

Partial Module mod_ReportsCode

#Region "Reports"
	'Format a batch sheet 

	Public Function BatchSheetTable(ByRef Doc As C1PrintDocument, ByVal C As clsCattle, ByVal CenterPoint As Integer, Optional ByVal FdNum As Integer = 0, Optional ByVal RunningTotal As Boolean = False) As RenderTable
		' Rows and cells come into being as they are assigned, so the row count follows from how
		' many feeds get written.
		Dim BatchTable As RenderTable = New RenderTable()

		Dim FeedID As String
		Dim Itag As Boolean
		Dim ChickAdj As Boolean
		' Only indexes 0 to 4 are filled; they hold the five quantities, which are the headers for
		' columns 2 to 6.
		Dim F1PenNums(5) As Integer
		Dim F1RoundTo As Integer
		Dim PerDMs(5) As Integer
		' Holds a running sum of the rounded amount for each of the five columns, so the Total row
		' matches the figures shown.
		Dim DryMatter(4) As Single
		Dim AsFedComp As Single
		Dim FeedPcts(5) As Single
		Dim TotalDM As Single = 0
		Dim RationSubclass As clsRation
		Dim Feeding1Frac As Single
		Dim FeedNum As Integer
		Dim Rows, Cols As Integer

		RationSubclass = New clsRation(C.Ration.Recipe, C.TotalDMFed)

		' FdNum 0 means the whole day, and 1 to 4 take the matching FeedingFrac percentage (40
		' gives 0.4). Any other value leaves the fraction at 0, so every amount is zero.
		Select Case FdNum
			Case 0
				Feeding1Frac = 1.0!
			Case 1
				Feeding1Frac = CSng(C.FeedingFrac1 / 100)
			Case 2
				Feeding1Frac = CSng(C.FeedingFrac2 / 100)
			Case 3
				Feeding1Frac = CSng(C.FeedingFrac3 / 100)
			Case 4
				Feeding1Frac = CSng(C.FeedingFrac4 / 100)
		End Select

		With BatchTable
			' Format the batch sheet
			If C.BatchSheet_NumAnimals Then
				' The quantities sit two steps either side of BaseNumInGroup +
				' CenterPoint*StepSize. For example, base 100, CenterPoint 0 and step 10 give 80
				' to 120. If the lowest would not be positive, the columns start at the centre and
				' climb, so base 10 and step 10 give 10 to 50.
				If C.BaseNumInGroup + CenterPoint * C.StepSize - 2 * C.StepSize > 0 Then
					F1PenNums(0) = C.BaseNumInGroup + CenterPoint * C.StepSize - 2 * C.StepSize
					F1PenNums(1) = C.BaseNumInGroup + CenterPoint * C.StepSize - C.StepSize
					F1PenNums(2) = C.BaseNumInGroup + CenterPoint * C.StepSize
					F1PenNums(3) = C.BaseNumInGroup + CenterPoint * C.StepSize + C.StepSize
					F1PenNums(4) = C.BaseNumInGroup + CenterPoint * C.StepSize + 2 * C.StepSize
				Else
					F1PenNums(0) = C.BaseNumInGroup + CenterPoint * C.StepSize
					F1PenNums(1) = C.BaseNumInGroup + CenterPoint * C.StepSize + C.StepSize
					F1PenNums(2) = C.BaseNumInGroup + CenterPoint * C.StepSize + 2 * C.StepSize
					F1PenNums(3) = C.BaseNumInGroup + CenterPoint * C.StepSize + 3 * C.StepSize
					F1PenNums(4) = C.BaseNumInGroup + CenterPoint * C.StepSize + 4 * C.StepSize
				End If

				.Cells(0, 2).Text = RM.GetString("Number of Animals")
				.Cells(0, 2).SpanCols = 5
				.Cells(1, 0).Text = RM.GetString("Feed")
				.Cells(1, 1).Text = RM.GetString("%DM")

				For I As Integer = 2 To 6
					.Cells(1, I).Text = CStr(F1PenNums(I - 2))
				Next I

				' Rows is the last row written; the two header rows are 0 and 1.
				Rows = 1

				' Walk through recipe
				For I As Integer = 0 To RationSubclass.Feeds.Count - 1
					FeedID = RationSubclass.Recipe.FeedID(I)

					' VaryDM is read only for clsFeed objects; any other feed gets a single row.
					If TypeOf (RationSubclass.Feeds(I)) Is clsFeed Then
						ChickAdj = RationSubclass.Feeds(FeedID).VaryDM
					Else
						ChickAdj = False
					End If

					AsFedComp = RationSubclass.AsFed(FeedID)
					' Feeds with no as-fed amount are skipped and take no row.
					If AsFedComp > 0 Then

						Rows += 1

						' Feeds with fixed DM take one row. With RunningTotal, every feed takes
						' this path.
						If Not (ChickAdj) Or RunningTotal Then

							TotalDM += AsFedComp

							' The rounding step is ForageRound for any feed with forage and
							' MinRound for Min/Vit or Commercial Min/Vit feeds. Every other feed
							' uses ConcRound.
							If RationSubclass.Feeds(FeedID).Forage > 0 Then
								F1RoundTo = C.ForageRound
							Else
								If TypeOf (RationSubclass.Feeds(FeedID)) Is clsFeed AndAlso ((RationSubclass.Feeds(FeedID).FeedType = "Min/Vit") OrElse (RationSubclass.Feeds(FeedID).FeedType = "Commercial Min/Vit")) Then
									F1RoundTo = CInt(C.MinRound)
								Else
									F1RoundTo = C.ConcRound
								End If
							End If


							Dim tmpDM As Single = RationSubclass.Feeds(FeedID).DM
							.Cells(Rows, 0).Text = GetSimplestFeedID(FeedID)
							.Cells(Rows, 1).Text = Format(tmpDM, "0.0") & "%"

							For J As Integer = 0 To 4
								' If DisplayWeight returns 103.5 for 2.3 × 90 head × 0.5, a step
								' of 5 rounds it to 105.
								Dim tmp As Single = AsFedComp * F1PenNums(J) * Feeding1Frac

								If F1RoundTo > 0 Then
									tmp = CSng(Math.Round(DisplayWeight(tmp) / F1RoundTo, 0) * F1RoundTo)
								Else
									tmp = DisplayWeight(tmp)
								End If

								DryMatter(J) += tmp

								' F1RoundTo is an Integer, so a step below 1 means no rounding,
								' and the cells show two decimals.
								If F1RoundTo >= 1 Then
									If Not RunningTotal Then
										.Cells(Rows, J + 2).Text = Format(tmp, "0")
									Else
										' The cell shows the column's total so far, so the last
										' feed row equals the Total row.
										.Cells(Rows, J + 2).Text = Format(DryMatter(J), "0")
									End If
								Else
									If Not RunningTotal Then
										.Cells(Rows, J + 2).Text = Format(tmp, "0.00")
									Else
										.Cells(Rows, J + 2).Text = Format(DryMatter(J), "0.00")
									End If
								End If
							Next J
						Else
							TotalDM += AsFedComp

							If RationSubclass.Feeds(FeedID).Forage > 0 Then
								F1RoundTo = C.ForageRound
							Else
								If TypeOf (RationSubclass.Feeds(FeedID)) Is clsFeed AndAlso ((RationSubclass.Feeds(FeedID).FeedType = "Min/Vit") OrElse (RationSubclass.Feeds(FeedID).FeedType = "Commercial Min/Vit")) Then
									F1RoundTo = CInt(C.MinRound)
								Else
									F1RoundTo = C.ConcRound
								End If
							End If

							Dim DMPct As Single = RationSubclass.Feeds(FeedID).DM

							' Five DM rows sit at the feed's DM −4, −2, 0, +2 and +4 points, each
							' rounded to a whole number by CInt. For example, DM 35.6 gives 32,
							' 34, 36, 38 and 40.
							PerDMs(0) = CInt(DMPct - 4)
							PerDMs(1) = CInt(DMPct - 2)
							PerDMs(2) = CInt(DMPct)
							PerDMs(3) = CInt(DMPct + 2)
							PerDMs(4) = CInt(DMPct + 4)

							For J As Integer = 0 To 4
								' The as-fed amount is the dry matter fed divided by the DM
								' fraction; for example, 1.8 at 36% gives 5.0.
								FeedPcts(J) = CSng(RationSubclass.DMFed(FeedID) / (PerDMs(J) / 100))
							Next J

							' The feed name goes on the first of the five rows that follow and
							' spans all of them.
							.Cells(Rows + 1, 0).Text = GetSimplestFeedID(FeedID)
							.Cells(Rows + 1, 0).SpanRows = 5
							.Cells(Rows + 1, 0).Style.TextAlignVert = AlignVertEnum.Center

							For J As Integer = 0 To 4
								Rows += 1
								.Cells(Rows, 1).Text = Format(PerDMs(J), "0.0") & "%"

								For K As Integer = 0 To 4
									Dim tmp As Single = FeedPcts(J) * F1PenNums(K) * Feeding1Frac

									If F1RoundTo > 0 Then
										tmp = CSng(Math.Round(DisplayWeight(tmp) / F1RoundTo, 0) * F1RoundTo)
									Else
										tmp = DisplayWeight(tmp)
									End If

									' Only the middle row, at the feed's own DM, adds to the
									' totals, so each feed is counted once.
									If J = 2 Then
										DryMatter(K) += tmp
									End If

									' These rows always show whole numbers, whatever the rounding
									' step.
									.Cells(Rows, K + 2).Text = Format(tmp, "0")
								Next K
							Next J
						End If

					End If

				Next I

				' The Total row comes after the last feed row.
				Rows += 1
				.Cells(Rows, 0).Text = RM.GetString("Total")

				For K As Integer = 0 To 4
					.Cells(Rows, K + 2).Text = Format(DryMatter(K), "0")
				Next K
			Else
				' In batch mode the quantities are always TotalBatchSize ± two BatchStepSize
				' steps. Nothing stops the lowest from being zero or negative.
				F1PenNums(0) = C.TotalBatchSize + CenterPoint * C.BatchStepSize - 2 * C.BatchStepSize
				F1PenNums(1) = C.TotalBatchSize + CenterPoint * C.BatchStepSize - C.BatchStepSize
				F1PenNums(2) = C.TotalBatchSize + CenterPoint * C.BatchStepSize
				F1PenNums(3) = C.TotalBatchSize + CenterPoint * C.BatchStepSize + C.BatchStepSize
				F1PenNums(4) = C.TotalBatchSize + CenterPoint * C.BatchStepSize + 2 * C.BatchStepSize

				.Cells(0, 2).Text = RM.GetString("Size of Batch")
				.Cells(0, 2).SpanCols = 5
				.Cells(1, 0).Text = RM.GetString("Feed")
				.Cells(1, 1).Text = RM.GetString("%DM")

				For I As Integer = 2 To 6
					.Cells(1, I).Text = CStr(F1PenNums(I - 2))
				Next I

				Rows = 1
				' The ration's total as-fed amount is the denominator for each feed's share of the
				' batch.
				TotalDM = RationSubclass.TotalAsFed

				' Walk through recipe
				For I As Integer = 0 To RationSubclass.Feeds.Count - 1
					FeedID = RationSubclass.Recipe.FeedID(I)

					AsFedComp = RationSubclass.AsFed(FeedID)
					If AsFedComp > 0 Then

						Rows += 1

						If RationSubclass.Feeds(FeedID).Forage > 0 Then
							F1RoundTo = C.ForageRound
						Else
							If TypeOf (RationSubclass.Feeds(FeedID)) Is clsFeed AndAlso ((RationSubclass.Feeds(FeedID).FeedType = "Min/Vit") OrElse (RationSubclass.Feeds(FeedID).FeedType = "Commercial Min/Vit")) Then
								F1RoundTo = CInt(C.MinRound)
							Else
								F1RoundTo = C.ConcRound
							End If
						End If


						Dim tmpDM As Single = RationSubclass.Feeds(FeedID).DM
						.Cells(Rows, 0).Text = GetSimplestFeedID(FeedID)
						.Cells(Rows, 1).Text = Format(tmpDM, "0.0") & "%"

						Dim FeedWt As Single
						For J As Integer = 0 To 4
							' When not metric, the batch figure is multiplied by 0.45359 (pounds
							' to kilograms) before DisplayWeight; metric batches pass through as
							' they are.
							If My.Settings.Metric Then
								FeedWt = F1PenNums(J)
							Else
								FeedWt = CSng(F1PenNums(J) * 0.45359)
							End If

							' For example, a feed with 3 of a 20 as-fed total in a 1000 batch gets
							' 150 before rounding.
							Dim tmp As Single = AsFedComp / TotalDM * FeedWt
							If F1RoundTo > 0 Then
								tmp = CSng(Math.Round(DisplayWeight(tmp) / F1RoundTo, 0) * F1RoundTo)
							Else
								tmp = DisplayWeight(tmp)
							End If
							DryMatter(J) += tmp

							If F1RoundTo >= 1 Then
								If Not RunningTotal Then
									.Cells(Rows, J + 2).Text = Format(tmp, "0")
								Else
									.Cells(Rows, J + 2).Text = Format(DryMatter(J), "0")
								End If
							Else
								If Not RunningTotal Then
									.Cells(Rows, J + 2).Text = Format(tmp, "0.00")
								Else
									.Cells(Rows, J + 2).Text = Format(DryMatter(J), "0.00")
								End If
							End If
						Next
					End If
				Next I

				Rows += 1
				.Cells(Rows, 0).Text = RM.GetString("Total")

				For K As Integer = 0 To 4
					.Cells(Rows, K + 2).Text = Format(DryMatter(K), "0")
				Next K
			End If

			'Set table size
			.Cols(0).Width = New Unit(9.9, UnitTypeEnum.Cm)
			.Cols(0).Style.TextAlignHorz = AlignHorzEnum.Left
			.Cols(0).Style.TextAlignVert = AlignVertEnum.Center
			.Cols(1).Width = New Unit(2.0, UnitTypeEnum.Cm)
			.Cols(1).Style.TextAlignHorz = AlignHorzEnum.Center
			.Cols(1).Style.TextAlignVert = AlignVertEnum.Center

			' A setting of 5 or more shows all five quantity columns at 2.7 cm. A setting of 1
			' shows only the centre column (4) at 6 cm. Any other value shows columns 3 to 5 at 4
			' cm; the hidden columns get zero width.
			If My.Settings.Num_Batch_Report_Columns >= 5 Then
				For Cols = 2 To 6
					.Cols(Cols).Width = New Unit(2.7, UnitTypeEnum.Cm)
					.Cols(Cols).Style.TextAlignHorz = AlignHorzEnum.Center
					.Cols(Cols).Style.TextAlignVert = AlignVertEnum.Center
				Next Cols
			ElseIf My.Settings.Num_Batch_Report_Columns = 1 Then
				For Cols = 2 To 6
					If (Cols = 4) Then
						.Cols(Cols).Width = New Unit(6, UnitTypeEnum.Cm)
						.Cols(Cols).Style.TextAlignHorz = AlignHorzEnum.Center
						.Cols(Cols).Style.TextAlignVert = AlignVertEnum.Center
					Else
						.Cols(Cols).Width = New Unit(0, UnitTypeEnum.Cm)
						.Cols(Cols).Style.TextAlignHorz = AlignHorzEnum.Center
						.Cols(Cols).Style.TextAlignVert = AlignVertEnum.Center
					End If
				Next Cols
			Else
				For Cols = 2 To 6
					If ((Cols = 3) Or (Cols = 4) Or (Cols = 5)) Then
						.Cols(Cols).Width = New Unit(4, UnitTypeEnum.Cm)
						.Cols(Cols).Style.TextAlignHorz = AlignHorzEnum.Center
						.Cols(Cols).Style.TextAlignVert = AlignVertEnum.Center
					Else
						.Cols(Cols).Width = New Unit(0, UnitTypeEnum.Cm)
						.Cols(Cols).Style.TextAlignHorz = AlignHorzEnum.Center
						.Cols(Cols).Style.TextAlignVert = AlignVertEnum.Center
					End If
				Next Cols
			End If

			.Cells(1, 0).Style.TextAlignHorz = AlignHorzEnum.Center

			' Each width is the sum of its columns: 9.9 + 2 + 5×2.7 = 25.4, 9.9 + 2 + 6 = 17.9,
			' and 9.9 + 2 + 3×4 = 23.9.
			If My.Settings.Num_Batch_Report_Columns >= 5 Then
				.Width = New Unit(25.4, UnitTypeEnum.Cm)
			ElseIf My.Settings.Num_Batch_Report_Columns = 1 Then
				.Width = New Unit(17.9, UnitTypeEnum.Cm)
			Else
				.Width = New Unit(23.9, UnitTypeEnum.Cm)
			End If

			.Style.Font = New Font(My.Settings.ProgramFont.Name, 12, FontStyle.Regular)
			.Style.GridLines.All = New LineDef(Color.Black)
			.Rows(0).Style.Font = New Font(My.Settings.ProgramFont.Name, 12, FontStyle.Bold)
			.Rows(1).Style.Font = New Font(My.Settings.ProgramFont.Name, 12, FontStyle.Bold)

			' Odd rows (3, 5, 7, …) are made bold between the headers and the Total row. The
			' alternation follows the row number, so it also runs inside a feed's five DM rows.
			For RowNum As Integer = 2 To .Rows.Count - 2 Step 1
				If RowNum Mod 2 = 1 Then
					.Rows(RowNum).Style.Font = New Font(My.Settings.ProgramFont.Name, 12, FontStyle.Bold)
				End If
			Next

			' The last row is the Total row, and it is always bold.
			.Rows(.Rows.Count - 1).Style.Font = New Font(My.Settings.ProgramFont.Name, 12, FontStyle.Bold)

		End With

		Return BatchTable
	End Function

#End Region

End Module

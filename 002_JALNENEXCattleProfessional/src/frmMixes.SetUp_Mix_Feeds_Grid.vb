' Rebuilds the Mixes form's feed grid from scratch and fills it from the working mix (Mix) and the
' snapshot mix (snapMix). The column headings come first, and their layout depends on whether the
' formula is visible and whether optimizer constraint headings are on. Then one row is written per
' working feed, followed by rows for snapshot-only feeds, a blank row, a totals row and,
' optionally, an entered-price row. Quantities come from each feed's percentage times BatchSize,
' on a DM or AF basis. They accumulate into the form's TotalQty and snapTotalQty fields, while
' FloatRow and Totals_Row record row positions. SettingUp stays raised for the whole rebuild, and
' the price controls are synced at the end.
#Region "Imports"

Imports JALNENEX.Cattle_Class_Library

#End Region

Partial Public Class frmMixes
	Inherits Form

	''' <summary>
	''' Call again whenever the mix, snapshot, batch size or display settings change, because the
	''' method discards the sheet and every running total it owns before refilling.
	''' </summary>
	Public Sub SetUp_Mix_Feeds_Grid()

		'This routine sets up the fpMixFeeds grid on the Mixes programme.

		Dim x As Integer
		Dim y As Integer

		Dim minVal As Single
		Dim maxVal As Single
		Dim OptFrageMin As Single
		Dim OptFrageMax As Single

		Dim FeedID As String

		Dim AFQty As Single
		Dim snapAFQty As Single
		Dim DMQty As Single
		Dim snapDMQty As Single

		Dim myFeed As JALNENEX.Cattle_Class_Library.clsFeed = Nothing
		Dim myComposite As JALNENEX.Cattle_Class_Library.clsComposite = Nothing

		Dim price As Single
		Dim DM As Single

		Dim OptionsBox As FarPoint.Win.Spread.CellType.CheckBoxCellType
		Dim MyFont As System.Drawing.Font

		Dim myMixFeedConstraint As JALNENEX.Cattle_Class_Library.MixFeedConstraint

		Dim IsComposite As Boolean
		Dim Independent_Working_Price As Boolean
		Dim FeedType As String
		Dim ItemDecimal As FarPoint.Win.Spread.CellType.NumberCellType

		' SettingUp stays True while the grid is being built and is cleared before the routine
		' returns.
		Me.SettingUp = True

		' Two-state checkbox used in column 8 to show and edit whether each feed's optimizer
		' constraint is selected.
		OptionsBox = New FarPoint.Win.Spread.CellType.CheckBoxCellType
		OptionsBox.ThreeState = False

		' The snapshot-to-working header buttons get a camera picture, while the
		' working-to-snapshot buttons carry the unit and basis label that also serves as their
		' column heading.
		Me.btnSnapToWrk_DM.Picture = My.Resources.Camera

		With btnWrkToSnap_DM
			If My.Settings.Metric = True Then
				.Text = RM.GetString("kg") & " (" & RM.GetString("DM") & ")"
			Else
				.Text = RM.GetString("lbs") & " (" & RM.GetString("DM") & ")"
			End If
		End With

		Me.btnSnapToWrk_AF.Picture = My.Resources.Camera
		With btnWrkToSnap_AF
			If My.Settings.Metric Then
				.Text = RM.GetString("kg") & " (" & RM.GetString("AF") & ")"
			Else
				.Text = RM.GetString("lbs") & " (" & RM.GetString("AF") & ")"
			End If
		End With

		' The four totals are summed with += during the fill, so they must start at zero here or a
		' rebuild would add onto the previous figures.
		Me.fpMixFeeds.Enabled = True
		Me.TotalQty_DM = 0
		Me.TotalQty_AF = 0
		snapTotalQty_DM = 0
		snapTotalQty_AF = 0

		Dim weightStr As String

		If My.Settings.Metric Then
			weightStr = RM.GetString("kg") & " "
		Else
			weightStr = RM.GetString("lbs") & " "
		End If

		Me.fpMixFeeds.BackColor = Color.White

		' The grid uses the program font's family at a fixed size of 8.
		MyFont = New System.Drawing.Font(My.Settings.ProgramFont.Name, 8)

		Me.fpMixFeeds.Font = MyFont

		Me.fpMixFeeds.FocusRenderer = noFocus
		' Clearing and re-adding the sheet drops all earlier rows, spans, cell types and tags, so
		' nothing from a previous build survives.
		Me.fpMixFeeds.Sheets.Clear()
		Me.fpMixFeeds.Sheets.Add(New FarPoint.Win.Spread.SheetView)
		With Me.fpMixFeeds.ActiveSheet

			.GrayAreaBackColor = Color.White

			.ColumnHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
			.ColumnHeader.DefaultStyle.Renderer = ecr
			' Column layout: 0 feed, 1 snapshot DM, 2 working DM, 3 snapshot AF, 4 working AF, 5
			' %DM, 6 %AF, 7 price, 8 constraint checkbox, 9-10 DM min/max, 11-12 AF min/max.
			.Columns.Count = 13

			If Not IsNothing(Mix) And Display_Formula Then
				If My.Settings.Mixes_Show_Opt_FCs_DM = True Or My.Settings.Mixes_Show_Opt_FCs_AF = True Then
					' Three header rows hold the constraint group title, then the unit label, then
					' Min/Max. Otherwise two rows hold the unit label and Min/Max.
					.ColumnHeader.Rows.Count = 3
				Else
					.ColumnHeader.Rows.Count = 2
				End If
			Else
				.ColumnHeader.Rows.Count = 2
			End If

			.RowHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
			.RowHeader.Visible = False

			.RowHeader.Columns(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
			.RowHeader.Columns(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center

			.ColumnHeader.Cells(0, 0).Text = RM.GetString("Feed")
			' Single-level headings span every header row so they fill the full header height
			' whether there are two or three rows.
			.ColumnHeader.Cells(0, 0).RowSpan = .ColumnHeader.Rows.Count

			' Column 1's heading is always the snapshot DM button, while column 2 only becomes a
			' button when the formula is visible and snapshot columns are shown.
			.ColumnHeader.Cells(0, 1).CellType = btnSnapToWrk_DM
			.ColumnHeader.Cells(0, 1).RowSpan = .ColumnHeader.Rows.Count

			If Not IsNothing(Mix) And Display_Formula Then

				If My.Settings.Mixes_Show_Snapshot_Columns Then
					.ColumnHeader.Cells(0, 2).CellType = btnWrkToSnap_DM
				Else
					.ColumnHeader.Cells(0, 2).CellType = Nothing

					If My.Settings.Metric Then
						.ColumnHeader.Cells(0, 2).Text = RM.GetString("kg") & " (" & RM.GetString("DM") & ")"
					Else
						.ColumnHeader.Cells(0, 2).Text = RM.GetString("lbs") & " (" & RM.GetString("DM") & ")"
					End If
				End If

			Else
				.ColumnHeader.Cells(0, 2).CellType = Nothing

				If My.Settings.Metric Then
					.ColumnHeader.Cells(0, 2).Text = RM.GetString("kg") & " (" & RM.GetString("DM") & ")"
				Else
					.ColumnHeader.Cells(0, 2).Text = RM.GetString("lbs") & " (" & RM.GetString("DM") & ")"
				End If

			End If

			.ColumnHeader.Cells(0, 2).RowSpan = .ColumnHeader.Rows.Count


			.ColumnHeader.Cells(0, 3).CellType = btnSnapToWrk_AF
			.ColumnHeader.Cells(0, 3).RowSpan = .ColumnHeader.Rows.Count

			If Not IsNothing(Mix) And Display_Formula Then
				If My.Settings.Mixes_Show_Snapshot_Columns Then
					.ColumnHeader.Cells(0, 4).CellType = btnWrkToSnap_AF
				Else
					.ColumnHeader.Cells(0, 4).CellType = Nothing

					If My.Settings.Metric Then
						.ColumnHeader.Cells(0, 4).Text = RM.GetString("kg") & " (" & RM.GetString("AF") & ")"
					Else
						.ColumnHeader.Cells(0, 4).Text = RM.GetString("lbs") & " (" & RM.GetString("AF") & ")"
					End If
				End If
			Else
				.ColumnHeader.Cells(0, 4).CellType = Nothing

				If My.Settings.Metric Then
					.ColumnHeader.Cells(0, 4).Text = RM.GetString("kg") & " (" & RM.GetString("AF") & ")"
				Else
					.ColumnHeader.Cells(0, 4).Text = RM.GetString("lbs") & " (" & RM.GetString("AF") & ")"
				End If
			End If

			.ColumnHeader.Cells(0, 4).RowSpan = .ColumnHeader.Rows.Count

			.ColumnHeader.Cells(0, 5).Text = RM.GetString("%DM")
			.ColumnHeader.Cells(0, 5).RowSpan = .ColumnHeader.Rows.Count

			.ColumnHeader.Cells(0, 6).Text = RM.GetString("%AF")
			.ColumnHeader.Cells(0, 6).RowSpan = .ColumnHeader.Rows.Count


			If My.Settings.Metric Then
				.ColumnHeader.Cells(0, 7).Text = "  " & RM.GetString("Price") & " (" & My.Settings.CurrencyUnits & RM.GetString("/MT") & ")  "
			Else
				.ColumnHeader.Cells(0, 7).Text = "  " & RM.GetString("Price") & " (" & My.Settings.CurrencyUnits & RM.GetString("/Ton") & ")  "
			End If
			.ColumnHeader.Cells(0, 7).RowSpan = .ColumnHeader.Rows.Count

			If Not IsNothing(Mix) And Display_Formula Then
				If My.Settings.Mixes_Show_Opt_FCs_DM = True Or My.Settings.Mixes_Show_Opt_FCs_AF = True Then
					' The group title spans columns 8 to 12 on the top row, and the checkbox
					' heading below it spans the remaining two header rows.
					.ColumnHeader.Cells(0, 8).Text = "  " & RM.GetString("Optimizer Feed Constraints") & "  "
					.ColumnHeader.Cells(0, 9).ColumnSpan = 0
					.ColumnHeader.Cells(0, 11).ColumnSpan = 0
					.ColumnHeader.Cells(0, 8).ColumnSpan = 5
					.ColumnHeader.Cells(0, 8).RowSpan = 1
					.ColumnHeader.Cells(1, 8).RowSpan = 2
				Else
					.ColumnHeader.Cells(0, 8).ColumnSpan = 1
					.ColumnHeader.Cells(0, 8).RowSpan = 2
				End If
			Else
				.ColumnHeader.Cells(0, 8).ColumnSpan = 1
				.ColumnHeader.Cells(0, 8).RowSpan = 2
			End If

			If Not IsNothing(Mix) And Display_Formula Then
				If My.Settings.Mixes_Show_Opt_FCs_DM = True Or My.Settings.Mixes_Show_Opt_FCs_AF = True Then
					If My.Settings.Metric Then
						.ColumnHeader.Cells(1, 9).Text = RM.GetString("kg") & " (" & RM.GetString("DM") & ")"
					Else
						.ColumnHeader.Cells(1, 9).Text = RM.GetString("lbs") & " (" & RM.GetString("DM") & ")"
					End If
					.ColumnHeader.Cells(1, 9).ColumnSpan = 2
					.ColumnHeader.Cells(2, 9).Text = RM.GetString("Min")
					.ColumnHeader.Cells(2, 10).Text = RM.GetString("Max")
				Else
					If My.Settings.Metric Then
						.ColumnHeader.Cells(0, 9).Text = RM.GetString("kg") & " (" & RM.GetString("DM") & ")"
					Else
						.ColumnHeader.Cells(0, 9).Text = RM.GetString("lbs") & " (" & RM.GetString("DM") & ")"
					End If
					.ColumnHeader.Cells(0, 9).ColumnSpan = 2
					.ColumnHeader.Cells(1, 9).Text = RM.GetString("Min")
					.ColumnHeader.Cells(1, 10).Text = RM.GetString("Max")
				End If

			Else
				If My.Settings.Metric Then
					.ColumnHeader.Cells(0, 9).Text = RM.GetString("kg") & " (" & RM.GetString("DM") & ")"
				Else
					.ColumnHeader.Cells(0, 9).Text = RM.GetString("lbs") & " (" & RM.GetString("DM") & ")"
				End If
				.ColumnHeader.Cells(0, 9).ColumnSpan = 2
				.ColumnHeader.Cells(1, 9).Text = RM.GetString("Min")
				.ColumnHeader.Cells(1, 10).Text = RM.GetString("Max")
			End If

			' This block has no Else branch, so when there is no mix or the formula is hidden,
			' columns 11 and 12 get no heading text.
			If Not IsNothing(Mix) And Display_Formula Then
				If My.Settings.Mixes_Show_Opt_FCs_DM = True Or My.Settings.Mixes_Show_Opt_FCs_AF = True Then
					If My.Settings.Metric Then
						.ColumnHeader.Cells(1, 11).Text = RM.GetString("kg") & " (" & RM.GetString("AF") & ")"
					Else
						.ColumnHeader.Cells(1, 11).Text = RM.GetString("lbs") & " (" & RM.GetString("AF") & ")"
					End If
					.ColumnHeader.Cells(1, 11).ColumnSpan = 2
					.ColumnHeader.Cells(2, 11).Text = RM.GetString("Min")
					.ColumnHeader.Cells(2, 12).Text = RM.GetString("Max")
				Else
					If My.Settings.Metric Then
						.ColumnHeader.Cells(0, 11).Text = RM.GetString("kg") & " (" & RM.GetString("AF") & ")"
					Else
						.ColumnHeader.Cells(0, 11).Text = RM.GetString("lbs") & " (" & RM.GetString("AF") & ")"
					End If
					.ColumnHeader.Cells(0, 11).ColumnSpan = 2
					.ColumnHeader.Cells(1, 11).Text = RM.GetString("Min")
					.ColumnHeader.Cells(1, 12).Text = RM.GetString("Max")
				End If
			End If

			.ColumnHeader.DefaultStyle.BackColor = Color.WhiteSmoke
			.RowHeader.DefaultStyle.BackColor = Color.WhiteSmoke
			.SheetCornerStyle.BackColor = Color.WhiteSmoke

			.Columns(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
			.Columns(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
			.Columns(2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
			.Columns(3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
			.Columns(4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
			.Columns(5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
			.Columns(6).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
			.Columns(7).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
			.Columns(8).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
			.Columns(9).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
			.Columns(10).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
			.Columns(11).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
			.Columns(12).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center

			' Row colours alternate between the two user-chosen settings colours.
			.AlternatingRows(0).BackColor = My.Settings.OddRowColor
			.AlternatingRows(1).BackColor = My.Settings.EvenRowColor

			' Rows are emptied before the count is recalculated, so no cell content from the old
			' sheet can reappear.
			.Rows.Count = 0

			Dim RowCount As Integer

			' Rows are reserved before filling. Each working feed gets one row, plus a blank row
			' and the totals row. Each snapshot feed missing from the working mix adds one row when
			' snapshot columns are shown, and an independent working price adds a blank row and the
			' entered-price row. For example, 5 feeds, 2 snapshot-only feeds and an independent
			' price give 5+2+2+2 = 11 rows.
			If Display_Formula Then


				' A mix with no feeds reserves no rows at all, not even the blank and totals rows.
				If Not IsNothing(Mix) Then

					If Mix.Feeds.Count > 0 Then
						RowCount = Mix.Feeds.Count + 2
					Else
						RowCount = 0
					End If


				End If

				If Not IsNothing(snapMix) And My.Settings.Mixes_Show_Snapshot_Columns Then
					If snapMix.Feeds.Count > 0 Then
						For iCount = 0 To snapMix.Feeds.Count - 1
							If Mix.ContainsFeed(snapMix.FeedID(iCount), False) = False Then
								RowCount = RowCount + 1
							End If
						Next
					End If

				End If

				If Not IsNothing(Mix) Then
					If Mix.IndependentWorkingPrice = True Then
						RowCount += 2
					End If
				End If

			Else
				' With the formula hidden, the grid shows five locked rows, and the fifth is
				' tagged "Total" and carries the notice when a mix exists.
				.Rows.Count = 5

				If Not IsNothing(Mix) Then
					.Cells(4, 0).Text = RM.GetString("The formula for this mix is not visible.")
					.Cells(4, 0).ColumnSpan = .Columns.Count
					.Cells(4, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
				End If
				.Rows(4).Tag = "Total"

				For iCount = 0 To 4
					.Rows(iCount).Locked = True
				Next

			End If

			If Display_Formula Then

				.Rows.Count = RowCount

				' y starts at -1 so that the first increment lands on row 0, and FloatRow stays -1
				' when no row holds the float ingredient.
				y = -1
				FloatRow = -1

				If Mix IsNot Nothing Then

					Independent_Working_Price = Mix.IndependentWorkingPrice

					If Mix.Feeds.Count > 0 Then

						' A password-protected mix hides the grid, so no feed rows, totals or sort
						' settings are built.
						If Not PwdProtected Then
							fpMixFeeds.Visible = True
							For iCount = 0 To Mix.Feeds.Count - 1

								' Any item that is not a clsFeed is handled as a clsComposite,
								' whose type is always treated as "Composite".
								If TypeOf Mix.Feeds(iCount) Is JALNENEX.Cattle_Class_Library.clsFeed Then

									myFeed = Mix.Feeds(iCount)
									IsComposite = False
									price = CType(Mix.Feeds(iCount), clsFeed).WorkingPrice
									DM = CType(Mix.Feeds(iCount), clsFeed).DM
									FeedID = myFeed.ID
									FeedType = CType(Mix.Feeds(iCount), clsFeed).FeedType

								Else

									myComposite = Mix.Feeds(iCount)
									IsComposite = True
									price = CType(Mix.Feeds(iCount), clsComposite).WorkingPrice
									DM = CType(Mix.Feeds(iCount), clsComposite).DM
									FeedID = myComposite.ID
									FeedType = "Composite"
								End If

								'Set the decimals for the feed
								Dim Decimals As String

								' The first match wins: a type containing "Forage" counts as
								' Forage even if it also mentions "Additive". Both "Min/Vit" and
								' "Additive" map to MinVit, and anything else counts as a
								' concentrate.
								If FeedType <> "Composite" Then
									If FeedType.Contains("Forage") Then
										FeedType = "Forage"
									ElseIf FeedType.Contains("Min/Vit") Then
										FeedType = "MinVit"
									ElseIf FeedType.Contains("Additive") Then
										FeedType = "MinVit"
									Else
										FeedType = "Conc"
									End If
								End If

								Select Case FeedType
									Case "Forage"
										Decimals = My.Settings.ForagesDecimalStr
									Case "Conc"
										Decimals = My.Settings.ConcDecimalStr
									Case "MinVit"
										Decimals = My.Settings.MinVitDecimalStr
									Case "Composite"
										Decimals = My.Settings.CompositesDecimalStr
									Case Else
										Decimals = My.Settings.MinVitDecimalStr
								End Select

								' The decimal format string for the feed group selects one of the
								' preset number cell types, and any unrecognised string falls back
								' to Decimal6Cell.
								Select Case Decimals
									Case "0"
										ItemDecimal = Decimal0Cell
									Case "0.0"
										ItemDecimal = Decimal1Cell
									Case "0.00"
										ItemDecimal = Decimal2Cell
									Case "0.000"
										ItemDecimal = Decimal3Cell
									Case "0.0000"
										ItemDecimal = Decimal4Cell
									Case "0.00000"
										ItemDecimal = Decimal5Cell
									Case Else
										ItemDecimal = Decimal6Cell
								End Select


								y = y + 1

								' On an AF basis the AF quantity comes from the AF percentage and
								' the DM quantity is derived: 25% of a 1000 batch is 250 AF, which
								' at 88% DM gives 220 DM. On a DM basis it runs the other way: 20%
								' of 1000 is 200 DM, which at 40% DM gives 500 AF.
								If BatchSize_DM_Basis = False Then

									AFQty = Mix.AFper(FeedID) / 100 * BatchSize
									TotalQty_AF += AFQty
									If IsComposite = False Then
										DMQty = AFQty * (DM / 100)
									Else
										DMQty = AFQty * (CType(Mix.Feeds(iCount), clsComposite).DM / 100)
									End If
									TotalQty_DM += DMQty

								Else

									DMQty = (Mix.DMper(FeedID) / 100) * BatchSize
									TotalQty_DM += DMQty
									If IsComposite = False Then
										AFQty = DMQty / (DM / 100)
									Else
										AFQty = DMQty / (CType(Mix.Feeds(iCount), clsComposite).DM / 100)
									End If
									TotalQty_AF += AFQty
								End If

								' A feed present in both mixes gets snapshot quantities computed
								' the same way, using the DM of the working mix's feed object
								' rather than the snapshot's copy.
								If snapMix.ContainsFeed(FeedID, False) Then

									If BatchSize_DM_Basis = False Then

										snapAFQty = snapMix.AFper(FeedID) / 100 * BatchSize
										snapTotalQty_AF += snapAFQty
										If IsComposite = False Then
											snapDMQty = snapAFQty * (DM / 100)
										Else
											snapDMQty = snapAFQty * (myComposite.DM / 100)
										End If
										snapTotalQty_DM += snapDMQty

									Else

										snapDMQty = (snapMix.DMper(FeedID) / 100) * BatchSize
										snapTotalQty_DM += snapDMQty
										If IsComposite = False Then
											snapAFQty = snapDMQty / (myFeed.DM / 100)
										Else
											snapAFQty = snapDMQty / (myComposite.DM / 100)
										End If
										snapTotalQty_AF += snapAFQty
									End If
								Else
									' -1 marks the feed as absent from the snapshot, so the cells
									' below show N/A instead of a number.
									snapAFQty = -1
									snapDMQty = -1
								End If

								.Cells(y, 0).Text = GetSimplestFeedID(FeedID)
								.Cells(y, 0).Tag = FeedID
								.Cells(y, 0).Locked = True
								' The float ingredient's name is shown in blue and its row is
								' stored in FloatRow, and its working quantity cells are always
								' locked. Other feeds lock or unlock according to Padlocked.
								If Float_Ingredient_ID = FeedID Then
									.Cells(y, 0).ForeColor = Color.Blue
									FloatRow = y
								Else
									.Cells(y, 0).ForeColor = Color.Black
								End If

								'Populate the snapshot columns first so they line up with the working mix columns

								If snapDMQty >= 0 Then
									.Cells(y, 1).CellType = ItemDecimal
									.Cells(y, 1).Value = snapDMQty
									.Cells(y, 1).Locked = True
								Else
									.Cells(y, 1).CellType = TextCell
									.Cells(y, 1).Text = RM.GetString("N/A")
									.Cells(y, 1).Locked = True
								End If

								.Cells(y, 2).CellType = ItemDecimal
								.Cells(y, 2).Value = DMQty

								If Float_Ingredient_ID = FeedID Then
									.Cells(y, 2).Locked = True
								Else
									.Cells(y, 2).Locked = Padlocked
								End If

								If snapAFQty >= 0 Then
									.Cells(y, 3).CellType = ItemDecimal
									.Cells(y, 3).Value = snapAFQty
									.Cells(y, 3).Locked = True
								Else
									.Cells(y, 3).CellType = TextCell
									.Cells(y, 3).Text = RM.GetString("N/A")
									.Cells(y, 3).Locked = True
								End If

								.Cells(y, 4).CellType = ItemDecimal
								.Cells(y, 4).Value = AFQty

								If Float_Ingredient_ID = FeedID Then
									.Cells(y, 4).Locked = True
								Else
									.Cells(y, 4).Locked = Padlocked
								End If

								' The percentage columns are read-only, and their values come
								' straight from the mix rather than from the quantities computed
								' above.
								.Cells(y, 5).CellType = Decimal2Cell
								.Cells(y, 5).Value = Mix.DMper(FeedID)
								.Cells(y, 5).Locked = True

								.Cells(y, 6).CellType = Decimal2Cell
								.Cells(y, 6).Value = Mix.AFper(FeedID)
								.Cells(y, 6).Locked = True

								.Cells(y, 7).CellType = Decimal2Cell
								' Price is the only always-editable quantity column and is shown
								' per metric ton or per ton through DisplayPerTon.
								.Cells(y, 7).Value = DisplayPerTon(price)
								.Cells(y, 7).Locked = False

								' The constraint min and max are DM values, and the AF equivalents
								' divide them by the DM fraction: a minimum of 3 at 60% DM becomes
								' 5 AF.
								myMixFeedConstraint = Mix.OptFCs(FeedID)
								minVal = myMixFeedConstraint.MinVal
								maxVal = myMixFeedConstraint.MaxVal

								OptFrageMin = minVal / (DM / 100)
								OptFrageMax = maxVal / (DM / 100)

								.Cells(y, 8).CellType = OptionsBox
								.Cells(y, 8).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
								.Cells(y, 8).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
								.Cells(y, 8).Value = myMixFeedConstraint.Selected
								.Cells(y, 8).Locked = False
								.Cells(y, 8).ColumnSpan = 1

								.Cells(y, 9).CellType = ItemDecimal
								' All four constraint values pass through DisplayWeight and stay
								' editable, matching the unlocked checkbox in column 8.
								.Cells(y, 9).Value = DisplayWeight(minVal)
								.Cells(y, 9).Locked = False

								.Cells(y, 10).CellType = ItemDecimal
								.Cells(y, 10).Value = DisplayWeight(maxVal)
								.Cells(y, 10).Locked = False

								.Cells(y, 11).CellType = ItemDecimal
								.Cells(y, 11).Value = DisplayWeight(OptFrageMin)
								.Cells(y, 11).Locked = False

								.Cells(y, 12).CellType = ItemDecimal
								.Cells(y, 12).Value = DisplayWeight(OptFrageMax)
								.Cells(y, 12).Locked = False

								'Store the FeedID value in the row's tag

								.Rows(y).Tag = FeedID
							Next 'Next in clsMix to populate the fpMixFeeds grid

							'Next add the non-duplicated feeds from the snapshot mix
							If My.Settings.Mixes_Show_Snapshot_Columns Then


								' Snapshot-only feeds are appended after the working feeds. Their
								' working columns show N/A, their snapshot quantities always use
								' Decimal4Cell whatever the feed type, and their quantities add to
								' the snapshot totals only.
								If snapMix.Feeds.Count > 0 Then
									For iCount = 0 To snapMix.Feeds.Count - 1
										FeedID = snapMix.FeedID(iCount)
										If Mix.ContainsFeed(FeedID, False) = False Then

											If TypeOf snapMix.Feeds(iCount) Is JALNENEX.Cattle_Class_Library.clsFeed Then

												myFeed = snapMix.Feeds(iCount)
												IsComposite = False

												price = CType(snapMix.Feeds(iCount), clsFeed).WorkingPrice
												DM = CType(snapMix.Feeds(iCount), clsFeed).DM
												' FeedID is reset from the feed object itself, so
												' the percentages below use the object's ID rather
												' than the one returned by snapMix.FeedID.
												FeedID = myFeed.ID
												FeedType = CType(snapMix.Feeds(iCount), clsFeed).FeedType

											Else
												myComposite = snapMix.Feeds(iCount)
												IsComposite = True

												price = CType(snapMix.Feeds(iCount), clsComposite).WorkingPrice
												DM = CType(snapMix.Feeds(iCount), clsComposite).DM
												FeedID = myComposite.ID
												FeedType = "Composite"
											End If

											y = y + 1

											If BatchSize_DM_Basis = False Then

												snapAFQty = snapMix.AFper(FeedID) / 100 * BatchSize
												snapTotalQty_AF += snapAFQty
												If IsComposite = False Then
													snapDMQty = snapAFQty * (DM / 100)
												Else
													snapDMQty = snapAFQty * (CType(snapMix.Feeds(iCount), clsComposite).DM / 100)
												End If
												snapTotalQty_DM += snapDMQty

											Else

												snapDMQty = (snapMix.DMper(FeedID) / 100) * BatchSize
												snapTotalQty_DM += snapDMQty
												If IsComposite = False Then
													snapAFQty = snapDMQty / (CType(snapMix.Feeds(iCount), clsFeed).DM / 100)
												Else
													snapAFQty = snapDMQty / (CType(snapMix.Feeds(iCount), clsComposite).DM / 100)
												End If
												snapTotalQty_AF += snapAFQty
											End If


											.Cells(y, 0).Text = GetSimplestFeedID(FeedID)
											.Cells(y, 0).Tag = FeedID
											.Cells(y, 0).Locked = True

											.Cells(y, 1).CellType = Decimal4Cell
											.Cells(y, 1).Value = snapDMQty
											.Cells(y, 1).Locked = True

											.Cells(y, 2).CellType = TextCell
											.Cells(y, 2).Text = RM.GetString("N/A")
											.Cells(y, 2).Locked = True

											.Cells(y, 3).CellType = Decimal4Cell
											.Cells(y, 3).Value = snapAFQty
											.Cells(y, 3).Locked = True

											.Cells(y, 4).CellType = TextCell
											.Cells(y, 4).Text = RM.GetString("N/A")
											.Cells(y, 4).Locked = True

											.Cells(y, 5).CellType = Decimal2Cell
											.Cells(y, 5).Value = snapMix.DMper(FeedID)
											.Cells(y, 5).Locked = True

											.Cells(y, 6).CellType = Decimal2Cell
											.Cells(y, 6).Value = snapMix.AFper(FeedID)
											.Cells(y, 6).Locked = True

											.Cells(y, 7).CellType = Decimal2Cell
											.Cells(y, 7).Value = DisplayPerTon(price)
											.Cells(y, 7).Locked = False

											' Snapshot-only feeds have no optimizer constraint in
											' the working mix, so columns 8 onward are blank,
											' locked and unspanned.
											For x = 8 To .Columns.Count - 1
												.Cells(y, x).CellType = TextCell
												.Cells(y, x).Text = ""
												.Cells(y, x).Locked = True
												.Cells(y, x).ColumnSpan = 1
											Next

											.Rows(y).Tag = FeedID
										End If

									Next

								End If
							End If

							' The blank separator row and the totals row account for the +2
							' reserved for the working feeds.
							y += 1

							'first clear the row above the totals row
							For iCount = 0 To .Columns.Count - 1
								.Cells(y, iCount).Text = ""
								.Cells(y, iCount).Locked = True
							Next

							.Rows(y).Tag = ""

							y += 1

							.Rows(y).Tag = "Total"

							.Cells(y, 0).Value = RM.GetString("Total")

							.Cells(y, 1).CellType = Decimal3Cell
							.Cells(y, 1).Value = snapTotalQty_DM
							.Cells(y, 1).Locked = True

							.Cells(y, 2).CellType = Decimal3Cell
							.Cells(y, 2).Value = TotalQty_DM

							' When Float_Ingredient_ID is empty, the working totals follow
							' Padlocked. Otherwise they are locked, in line with the float feed's
							' own quantity cells.
							If Float_Ingredient_ID = "" Then
								.Cells(y, 2).Locked = Padlocked
							Else
								.Cells(y, 2).Locked = True
							End If

							.Cells(y, 3).CellType = Decimal3Cell
							.Cells(y, 3).Value = snapTotalQty_AF
							.Cells(y, 3).Locked = True

							.Cells(y, 4).CellType = Decimal3Cell
							.Cells(y, 4).Value = TotalQty_AF

							If Float_Ingredient_ID = "" Then
								.Cells(y, 4).Locked = Padlocked
							Else
								.Cells(y, 4).Locked = True
							End If


							'Add the base price under the price column
							.Cells(y, 7).CellType = Decimal2Cell
							' The totals row shows the mix's base price, which is separate from
							' the working price shown in the entered-price row.
							.Cells(y, 7).Value = DisplayPerTon(Mix.BasePrice)
							.Cells(y, 7).Locked = True



							For x = 8 To .Columns.Count - 1
								.Cells(y, x).CellType = TextCell
								.Cells(y, x).Text = ""
								.Cells(y, x).Locked = True
								.Cells(y, x).ColumnSpan = 1
							Next

							' Totals_Row lets other code find the totals without searching tags.
							' The separator and totals rows are then locked as whole rows after
							' their individual cells have been set.
							Totals_Row = y
							.Rows(y).Tag = "Total"
							.Rows(y - 1).Locked = True
							.Rows(y).Locked = True

							' The entered-price row sits two rows below the totals, leaving a
							' blank row between them, which uses the extra two rows reserved when
							' the mix has an independent working price.
							If Independent_Working_Price = True Then
								y = y + 2
								.Cells(y, 2).CellType = TextCell
								.Cells(y, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
								.Cells(y, 2).Text = RM.GetString("Entered Price") & ":"
								.Cells(y, 2).ColumnSpan = 3

								.Cells(y, 7).CellType = Decimal2Cell
								.Cells(y, 7).Value = DisplayPerTon(Mix.WorkingPrice)
								.Cells(y, 7).Locked = True

								.Rows(y - 1).Locked = True
								.Rows(y).Locked = True
							End If

							Me.fpMixFeeds.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded

							' Sorting is enabled only on the feed name, the two working quantities
							' and the price.
							.Columns(0).AllowAutoSort = True
							.Columns(2).AllowAutoSort = True
							.Columns(4).AllowAutoSort = True
							.Columns(7).AllowAutoSort = True

						Else

							fpMixFeeds.Visible = False

						End If

					Else

						' A mix with no feeds gets one locked empty row. SettingUp is cleared
						' before leaving early, because the exit skips both the price-control sync
						' and the final reset.
						fpMixFeeds.Visible = True

						.Rows.Count = 1

						.Rows(0).Locked = True

						Me.SettingUp = False

						Exit Sub

					End If
				Else

					' With no mix, the grid shows a single locked row with the scroll bar forced
					' on, and the method also returns before the price controls are touched.
					fpMixFeeds.Visible = True

					.Rows.Count = 1

					.Rows(0).Locked = True

					.RowHeader.Visible = False

					Me.fpMixFeeds.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always

					Me.SettingUp = False

					Exit Sub
				End If
			End If

		End With

		' The price box always shows the working price. When the mix carries an independent
		' working price, the checkbox is cleared and the box enabled; otherwise the checkbox is
		' ticked and the box disabled.
		If IsNothing(Mix) = False Then
			nudPrice.Value = CDec(DisplayPerTon(Mix.WorkingPrice))

			If Mix.IndependentWorkingPrice = True Then
				chkIndWorkingPrice.Checked = False
				nudPrice.Enabled = True
			Else
				chkIndWorkingPrice.Checked = True
				nudPrice.Enabled = False
			End If

		Else
			nudPrice.Value = 0
			nudPrice.Enabled = False
		End If

		' A hidden formula disables both price controls, overriding whatever the block above set.
		If Display_Formula Then
			Me.chkIndWorkingPrice.Enabled = True
		Else
			Me.chkIndWorkingPrice.Enabled = False
			nudPrice.Enabled = False
		End If

		' SettingUp is cleared only after every cell and control has been set, so handlers that
		' check it ignore the changes made during the build.
		Me.SettingUp = False

	End Sub

End Class

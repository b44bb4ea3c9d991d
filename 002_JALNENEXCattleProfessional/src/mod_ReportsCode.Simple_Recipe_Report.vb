' Builds a "Simple Recipe Report" section for one animal's ration and appends it to a
' C1PrintDocument. Per-feed dry-matter and as-fed amounts, their percentages and the as-fed amount
' per ton are gathered into parallel lists from the ration's recipe. Each amount is rounded with a
' decimal format chosen from the feed's category. A title, a summary table, the recipe table, an
' optional cost line, an optional signature block and an optional page break are then added in
' that order. The caller's curY is advanced below the table, and nothing is added when the animal
' has no recipe.
Imports System.Data.OleDb
Imports System.Math
Imports C1.C1Excel
Imports C1.C1Preview
Imports C1.C1Preview.Export
Imports C1.C1Report
Imports JALNENEX.Cattle_Class_Library
Imports System.Data.SqlClient
Imports System.Drawing.Printing

Partial Module mod_ReportsCode


	''' <summary>
	''' Appends to Doc and advances curY past the recipe table; curX is only passed on to the title
	''' and summary builders.
	''' </summary>
	Public Sub Simple_Recipe_Report(ByRef Doc As C1PrintDocument, ByVal C As clsCattle, _
								  ByRef curX As Single, ByRef curY As Single, _
								  Optional ByVal AddPageBreak As Boolean = False)

		' When the recipe is Nothing the whole body below is skipped, so no title, table or page
		' break is written.
		Dim R As clsRecipe = C.Ration.Recipe
		Dim RationName As String = C.RecipeName

		Dim Feed_DM_Fed As Single = C.TotalDMFed

		Dim i As Integer
		Dim CurFeedID As String
		Dim CurCat As String

		Dim decimals_DM_Amt As Integer = 0
		Dim decimals_AF_Amt As Integer = 0
		Dim NumDecimalsStr_DM_Amt As String
		Dim NumDecimalsStr_AF_Amt As String

		Dim Feed_IDs As New List(Of String)
		Dim DMs As New List(Of Single)
		Dim AFs As New List(Of Single)
		Dim DMperMT As New List(Of Single)
		Dim AFperDay As New List(Of Single)
		Dim PercDMnum As New List(Of Single)
		Dim PercAFnum As New List(Of Single)
		Dim AFperMT As New List(Of Single)

		Dim R_TotalAF As Single
		Dim R_TotalDM As Single

		' The totals row shows the animal's total DM fed directly rather than a sum of the rounded
		' per-feed amounts.
		R_TotalDM = Feed_DM_Fed
		If R IsNot Nothing Then R_TotalAF = R.Get_TotalAsFed(Feed_DM_Fed)
		Dim PercDM As Single = 100
		Dim PercAF As Single = 100
		' Per-ton basis of 1000 for metric or 2000 for imperial; it is printed as the total of the
		' last column.
		Dim PerMT As Single
		If My.Settings.Metric Then
			PerMT = 1000
		Else
			PerMT = 2000
		End If

		If R IsNot Nothing Then
			' These replace the empty lists and are read by the same index i as R.FeedID, so each
			' list must follow the recipe's feed order.
			DMs = R.Get_DMamts(Feed_DM_Fed)
			AFs = R.Get_AFamts(Feed_DM_Fed)
			For i = 0 To R.Feeds.Count - 1
				CurFeedID = R.FeedID(i)

                ' Composite feeds are their own category; otherwise a FeedType containing "Forage"
                ' maps to Forage, "Min/Vit" or "Additive" to MinVit, and anything else to Conc.
                If Farm(CurFeedID).IsComposite = False Then
                    CurCat = Farm(CurFeedID).FeedType
                    If CurCat.Contains("Forage") Then
                        CurCat = "Forage"
                    ElseIf CurCat.Contains("Min/Vit") Then
                        CurCat = "MinVit"
                    ElseIf CurCat.Contains("Additive") Then
                        CurCat = "MinVit"
                    Else
                        CurCat = "Conc"
                    End If
                Else
                    CurCat = "Composite"
                End If


                Feed_IDs.Add(CurFeedID)
				' Format returns a string that is converted back into a Single, so the stored
				' percentage is already rounded to two places, e.g. 12.3456 is stored as 12.35.
				PercDMnum.Add(Format(R.perDM(i), "0.00"))
				PercAFnum.Add(Format(R.Get_perAF(i, Feed_DM_Fed), "0.00"))
				If My.Settings.Metric Then
					' Per-ton as-fed amount from the rounded percentage; for example 25% as-fed
					' gives 0.25 × 1000 = 250 kg per metric ton. PercAFnum(i) is valid because
					' every feed is added in this loop.
					AFperMT.Add(PercAFnum(i) / 100 * 1000)
				Else
					AFperMT.Add(PercAFnum(i) / 100 * 2000)
				End If

				' The one format chosen here rounds both the DM and as-fed amounts of this feed,
				' and any unmatched category falls back to the MinVit format.
				Select Case CurCat
					Case "Forage" : NumDecimalsStr_AF_Amt = My.Settings.ForagesDecimalStr
					Case "Conc" : NumDecimalsStr_AF_Amt = My.Settings.ConcDecimalStr
					Case "MinVit" : NumDecimalsStr_AF_Amt = My.Settings.MinVitDecimalStr
					Case "Composite" : NumDecimalsStr_AF_Amt = My.Settings.CompositesDecimalStr
					Case Else
						NumDecimalsStr_AF_Amt = My.Settings.MinVitDecimalStr
				End Select

				' DMperMT holds the feed's daily DM amount after DisplayWeight, rounded by the
				' category format and stored back as a number.
				DMperMT.Add(Format(DisplayWeight(DMs(i)), NumDecimalsStr_AF_Amt))
				AFperDay.Add(Format(DisplayWeight(AFs(i)), NumDecimalsStr_AF_Amt))

				' Keeps the largest number of decimals seen across all feeds. A format string
				' outside this list counts as six, and "0" adds no decimals.
				Select Case NumDecimalsStr_AF_Amt
					Case "0"
					Case "0.0" : If decimals_AF_Amt < 1 Then decimals_AF_Amt = 1
					Case "0.00" : If decimals_AF_Amt < 2 Then decimals_AF_Amt = 2
					Case "0.000" : If decimals_AF_Amt < 3 Then decimals_AF_Amt = 3
					Case "0.0000" : If decimals_AF_Amt < 4 Then decimals_AF_Amt = 4
					Case "0.00000" : If decimals_AF_Amt < 5 Then decimals_AF_Amt = 5
					Case Else
						If decimals_AF_Amt < 6 Then decimals_AF_Amt = 6
				End Select

			Next

			' Turns the widest decimal count into the format used for the totals row; for example
			' a forage on "0.0" and a mineral on "0.000" give 3 and so "0.000".
			Select Case decimals_AF_Amt
				Case 0 : NumDecimalsStr_AF_Amt = "0"
				Case 1 : NumDecimalsStr_AF_Amt = "0.0"
				Case 2 : NumDecimalsStr_AF_Amt = "0.00"
				Case 3 : NumDecimalsStr_AF_Amt = "0.000"
				Case 4 : NumDecimalsStr_AF_Amt = "0.0000"
				Case 5 : NumDecimalsStr_AF_Amt = "0.00000"
				Case Else
					NumDecimalsStr_AF_Amt = "0.000000"
			End Select

			With Doc

                Dim RpT1 As New RenderTable
				Dim RpT2 As New RenderTable
                ' The title and summary tables sit above the recipe table with a 0.5 cm gap
                ' between them.
                RpT1 = ReportTitle(Doc, RM.GetString("Simple Recipe Report"), curX, curY)
				RpT2 = Summary(Doc, C, curX, curY)
				.Body.Children.Add(RpT1)
                .Body.Children.Add(New RenderEmpty(New Unit(0.5, UnitTypeEnum.Cm)))
                .Body.Children.Add(RpT2)

                ' now set up the table for the values
                Dim r1 As Integer
				Dim c1 As Integer
				Dim x1 As Single
				Dim y1 As Single
				Dim w1 As Single
				Dim h1 As Single

				' Rows 0 and 1 hold the headers and data starts at row 2. Column 0 is the Feed-ID
				' and the optional columns follow in a fixed order, with the per-ton column always
				' last. j1 counts the columns.
				Dim Ration_Table1 As New RenderTable
				Dim i1 As Integer = 0
				Dim j1 As Integer = 0

				Ration_Table1.Cells(0, 0).Text = RM.GetString("Feed-ID")
				Ration_Table1.Cells(0, 0).SpanRows = 2
				Ration_Table1.Cells(0, 0).Style.TextAlignHorz = AlignHorzEnum.Center
				Ration_Table1.Cells(0, 0).Style.TextAlignVert = AlignVertEnum.Center

				j1 = j1 + 1


				' Amount headers put the name in row 0 and the unit in row 1. A zero-width white
				' top border on row 1 hides the grid line between them, while single-text headers
				' span both rows instead.
				If My.Settings.Show_Recipes_Amt_DM = True Then
					i1 = i1 + 1
					j1 = j1 + 1
					If My.Settings.Metric Then
                        Ration_Table1.Cells(0, i1).Text = RM.GetString("DM Fed")
                        Ration_Table1.Cells(1, i1).Text = "(" + RM.GetString("kg/day") + ")"
                    Else
                        Ration_Table1.Cells(0, i1).Text = RM.GetString("DM Fed")
                        Ration_Table1.Cells(1, i1).Text = "(" + RM.GetString("lbs/day") + ")"
                    End If
					Ration_Table1.Cells(0, i1).Style.TextAlignVert = AlignVertEnum.Center
					Ration_Table1.Cells(1, i1).Style.TextAlignVert = AlignVertEnum.Center
					Ration_Table1.Cells(0, i1).Style.TextAlignHorz = AlignHorzEnum.Center
					Ration_Table1.Cells(1, i1).Style.TextAlignHorz = AlignHorzEnum.Center
					Ration_Table1.Cells(1, i1).Style.Borders.Top = New LineDef(New Unit(0, UnitTypeEnum.Cm), Color.White)
				End If

				If My.Settings.Show_Recipes_Amt_AF = True Then
					i1 = i1 + 1
					j1 = j1 + 1
					If My.Settings.Metric Then
                        Ration_Table1.Cells(0, i1).Text = RM.GetString("As-Fed")
                        Ration_Table1.Cells(1, i1).Text = "(" + RM.GetString("kg/day") + ")"
                    Else
                        Ration_Table1.Cells(0, i1).Text = RM.GetString("As-Fed")
                        Ration_Table1.Cells(1, i1).Text = "(" + RM.GetString("lbs/day") + ")"
                    End If
					Ration_Table1.Cells(0, i1).Style.TextAlignVert = AlignVertEnum.Center
					Ration_Table1.Cells(1, i1).Style.TextAlignVert = AlignVertEnum.Center
					Ration_Table1.Cells(0, i1).Style.TextAlignHorz = AlignHorzEnum.Center
					Ration_Table1.Cells(1, i1).Style.TextAlignHorz = AlignHorzEnum.Center
					Ration_Table1.Cells(1, i1).Style.Borders.Top = New LineDef(New Unit(0, UnitTypeEnum.Cm), Color.White)
				End If

				If My.Settings.Show_Recipes_Per_DM = True Then
					i1 = i1 + 1
					j1 = j1 + 1
                    Ration_Table1.Cells(0, i1).Text = RM.GetString("%DM")
                    Ration_Table1.Cells(0, i1).SpanRows = 2
					Ration_Table1.Cells(0, i1).Style.TextAlignHorz = AlignHorzEnum.Center
					Ration_Table1.Cells(0, i1).Style.TextAlignVert = AlignVertEnum.Center
				End If

				If My.Settings.Show_Recipes_Per_AF = True Then
					i1 = i1 + 1
					j1 = j1 + 1
                    Ration_Table1.Cells(0, i1).Text = RM.GetString("% As-Fed")
                    Ration_Table1.Cells(0, i1).SpanRows = 2
					Ration_Table1.Cells(0, i1).Style.TextAlignHorz = AlignHorzEnum.Center
					Ration_Table1.Cells(0, i1).Style.TextAlignVert = AlignVertEnum.Center
				End If


				' The as-fed per ton column is always present, whichever optional columns are
				' switched on.
				i1 = i1 + 1
				j1 = j1 + 1
				If My.Settings.Metric Then
                    Ration_Table1.Cells(0, i1).Text = RM.GetString("kg AF/ton")
                    Ration_Table1.Cells(0, i1).SpanRows = 2
                Else
                    Ration_Table1.Cells(0, i1).Text = RM.GetString("lbs AF/ton")
                    Ration_Table1.Cells(0, i1).SpanRows = 2
                End If
				Ration_Table1.Cells(0, i1).Style.TextAlignHorz = AlignHorzEnum.Center
				Ration_Table1.Cells(0, i1).Style.TextAlignVert = AlignVertEnum.Center

				' i2 is the next free data row and grows only for feeds that are printed.
				Dim i2 As Integer = 2


				For r1 = 0 To Feed_IDs.Count - 1

					' Reduces to: print the feed if unfed feeds are to be shown or its rounded DM
					' amount is above zero, so a feed whose amount rounds to 0 is hidden.
					If My.Settings.Show_Unfed_Recipe_Feeds_On_Reports OrElse _
					 (My.Settings.Show_Unfed_Recipe_Feeds_On_Reports = False AndAlso DMperMT(r1) > 0) Then

						' Columns are filled in the same order and under the same settings as the
						' headers, so values line up with their headings.
						i1 = 0

					    Ration_Table1.Cells(i2, i1).Text = GetSimplestFeedID(Feed_IDs(r1))

						If My.Settings.Show_Recipes_Amt_DM = True Then
							i1 = i1 + 1
							Ration_Table1.Cells(i2, i1).Text = DMperMT(r1)
							Ration_Table1.Cells(i2, i1).Style.TextAlignVert = AlignVertEnum.Center
						End If

                        If My.Settings.Show_Recipes_Amt_AF = True Then
                            i1 = i1 + 1
                            Ration_Table1.Cells(i2, i1).Text = AFperDay(r1)
                            Ration_Table1.Cells(i2, i1).Style.TextAlignVert = AlignVertEnum.Center
                        End If

                        If My.Settings.Show_Recipes_Per_DM = True Then
                            i1 = i1 + 1
                            Ration_Table1.Cells(i2, i1).Text = PercDMnum(r1)
                            Ration_Table1.Cells(i2, i1).Style.TextAlignVert = AlignVertEnum.Center
                        End If

                        If My.Settings.Show_Recipes_Per_AF = True Then
                            i1 = i1 + 1
                            Ration_Table1.Cells(i2, i1).Text = PercAFnum(r1)
                            Ration_Table1.Cells(i2, i1).Style.TextAlignVert = AlignVertEnum.Center
                        End If

                        i1 = i1 + 1
                        Ration_Table1.Cells(i2, i1).Text = AFperMT(r1)
                        Ration_Table1.Cells(i2, i1).Style.TextAlignVert = AlignVertEnum.Center


                        i2 = i2 + 1
                    End If

				Next

				' The extra increment leaves one blank row between the last feed and the Total
				' row.
				i2 = i2 + 1
				i1 = 0

                Ration_Table1.Cells(i2, i1).Text = RM.GetString("Total")



                If My.Settings.Show_Recipes_Amt_DM = True Then
					i1 = i1 + 1
					Ration_Table1.Cells(i2, i1).Text = Format(DisplayWeight(R_TotalDM), NumDecimalsStr_AF_Amt)
					Ration_Table1.Cells(i2, i1).Style.TextAlignVert = AlignVertEnum.Center
				End If

				If My.Settings.Show_Recipes_Amt_AF = True Then
					i1 = i1 + 1
					Ration_Table1.Cells(i2, i1).Text = Format(DisplayWeight(R_TotalAF), NumDecimalsStr_AF_Amt)
					Ration_Table1.Cells(i2, i1).Style.TextAlignVert = AlignVertEnum.Center
				End If

				If My.Settings.Show_Recipes_Per_DM = True Then
					i1 = i1 + 1
					' The percentage totals are the fixed value 100 and the per-ton total is
					' PerMT, not sums of the printed rows.
					Ration_Table1.Cells(i2, i1).Text = PercDM
					Ration_Table1.Cells(i2, i1).Style.TextAlignVert = AlignVertEnum.Center

				End If

				If My.Settings.Show_Recipes_Per_AF = True Then
					i1 = i1 + 1
					Ration_Table1.Cells(i2, i1).Text = PercAF
					Ration_Table1.Cells(i2, i1).Style.TextAlignVert = AlignVertEnum.Center
				End If

				i1 = i1 + 1
				Ration_Table1.Cells(i2, i1).Text = PerMT
				Ration_Table1.Cells(i2, i1).Style.TextAlignVert = AlignVertEnum.Center

                ' Column 0 is left-aligned with left padding, and the numeric columns are
                ' right-aligned with right padding.
                Ration_Table1.Style.Font = New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular)
                Ration_Table1.Style.TextAlignHorz = AlignHorzEnum.Center
                Ration_Table1.Style.GridLines.All = New LineDef(Color.Black)
                Ration_Table1.Cols(0).Width = New Unit(7.5, UnitTypeEnum.Cm)
                Ration_Table1.Cols(0).Style.TextAlignHorz = AlignHorzEnum.Left
                Ration_Table1.Cols(0).CellStyle.Padding.Left = New Unit(0.25, UnitTypeEnum.Cm)

                ' Column 0 takes 7.5 cm and the other columns share 11.5 cm evenly, giving the 19
                ' cm table width. With all four optional columns on, j1 = 6 and each of the 5
                ' columns is 2.3 cm; j1 is at least 2, so the division always has a nonzero
                ' divisor.
                w1 = 11.5 / (j1 - 1)
				For c1 = 1 To j1 - 1
                    Ration_Table1.Cols(c1).Width = New Unit(w1, UnitTypeEnum.Cm)
                    Ration_Table1.Cols(c1).Style.TextAlignHorz = AlignHorzEnum.Right
                    Ration_Table1.Cols(c1).CellStyle.Padding.Right = New Unit(0.25, UnitTypeEnum.Cm)
                Next

				h1 = 0
				' Every row is 0.5 cm tall. Three printed feeds give rows 0–1 for headers, 2–4 for
				' data, a blank 5 and Total at 6, so 7 rows make 3.5 cm.
				For r1 = 0 To Ration_Table1.Rows.Count - 1
                    Ration_Table1.Rows(r1).Height = New Unit(0.5, UnitTypeEnum.Cm)
                    h1 = h1 + 0.5
                Next

                Ration_Table1.Height = New Unit(h1, UnitTypeEnum.Cm)
                Ration_Table1.Width = New Unit(19, UnitTypeEnum.Cm)

                Ration_Table1.X = New Unit(1.5, UnitTypeEnum.Cm)
                Ration_Table1.Y = New Unit(curY, UnitTypeEnum.Cm)
                ' curY moves below the table plus a 1 cm gap, which is where the cost line is
                ' placed.
                curY = curY + Ration_Table1.Height.Value + 1

                .Body.Children.Add(Ration_Table1)

				Dim Ration_Summary1 As New RenderText
				Dim R_QASA As clsRation

				' If building the ration from the recipe and DM fed throws, R_QASA stays Nothing
				' and the cost line is left out without stopping the report.
				Try
					R_QASA = New clsRation(R, Feed_DM_Fed)
				Catch ex As Exception
					R_QASA = Nothing
				End Try

				Dim CostperMT As Single

				If R_QASA IsNot Nothing Then
					If My.Settings.Metric Then
						CostperMT = R_QASA.TotalCostPerTon
                        Ration_Summary1.Text = " " + RM.GetString("Cost/MT As-Fed") + ":  " + My.Settings.CurrencyUnits + Format(CostperMT, "0.00")
                    Else
                        ' On imperial settings the cost per ton is scaled by 0.907 before being
                        ' shown under the per-ton label.
                        CostperMT = 0.907 * R_QASA.TotalCostPerTon
                        Ration_Summary1.Text = " " + RM.GetString("Cost/ton As-Fed") + ":  " + My.Settings.CurrencyUnits + Format(CostperMT, "0.00")
                    End If

                    Ration_Summary1.Style.Font = New Font(My.Settings.ProgramFont.Name, 10)
                    Ration_Summary1.X = New Unit(1.5, UnitTypeEnum.Cm)
                    ' curY is not advanced after the cost line, so later content positioned from
                    ' curY by the caller may overlap it.
                    Ration_Summary1.Y = New Unit(curY, UnitTypeEnum.Cm)
                End If

                If R_QASA IsNot Nothing Then
				    .Body.Children.Add(Ration_Summary1)
			    End If

                ' Adds the signature block after the table and cost line when the simple-recipe
                ' signature setting is on.
                If My.Settings.Signature_SimpleRecipe Then
                    Dim Sig1 As New RenderTable
                    Sig1 = Signature_Block(Doc, 1, 23)
                    .Body.Children.Add(Sig1)
                End If

                ' An empty element with a page break after it makes whatever is appended next
                ' start on a new page.
                If AddPageBreak Then
					Dim E2 As New RenderEmpty
					E2.BreakAfter = BreakEnum.Page
					Doc.Body.Children.Add(E2)
				End If
			End With
		End If
	End Sub


End Module

' Handles edits made in the recipe grid, keeps the grid and the outputs grid sized, accepts or
' cancels the evaluated diet, and builds the printable specialty evaluation report. Each amount or
' price edit is applied to both C and altC so the two stay in step. The recipe cells and the
' ration outputs are then rewritten from C's figures. SetUp_Report gathers the cattle objects and
' passes them to Create_Specialty_Evaluation_Report, which lays them out in Me.Doc. The first
' entry supplies the summary and ration tables, and every entry feeds the results table. Accepting
' writes a copy of C back to the farm data and raises Ration_Updated.
#Region " Imports "

Imports JALNENEX.Cattle_Class_Library
Imports JALNENEX.Cattle_Class_Library.clsEnums
Imports C1.C1Preview
Imports DevComponents.DotNetBar
Imports FarPoint.Win.Spread

#End Region

Partial Public Class frmSpecialtyEvaluationTool
	Inherits System.Windows.Forms.Form

#Region " Declarations "

#End Region 'Declarations

#Region " Methods and Functions "

#Region " Panel Functions "

	''' <summary>
	''' Applies the edit just made in the active recipe cell and returns "EXIT" when nothing was
	''' applied, "CANCEL" when the user declines the mix price dialog, or "OK" after the outputs are
	''' rebuilt. RecipeHoldVal must already hold the cell's value from before the edit, since it is
	''' compared with the new value. Columns other than 2, 4 and 5 skip straight to the output
	''' refresh.
	''' </summary>
	Private Function Recipe_Input_Check(ByVal RecipeCell As Cell) As String

		Dim RowIDArray As New List(Of Single)

		Dim TestTime As Date
		Dim Row As Integer
		Dim FeedID As String

		TestTime = Now

		' The active cell decides both the row and the column, so this must run while the edited
		' cell is still active.
		Row = fpRecipe.ActiveSheet.ActiveCell.Row.Index

		Dim ColumnIndex As Integer = fpRecipe.ActiveSheet.ActiveCell.Column.Index

		' A row whose first column reads the localized "Total" is the totals row. Any other row
		' carries its feed ID in hidden column 6.
		If CStr(fpRecipe.ActiveSheet.Cells(Row, 0).Value) <> RM.GetString("Total") Then
			FeedID = CStr(fpRecipe.ActiveSheet.Cells(Row, 6).Value)
		Else
			FeedID = RM.GetString("Total")
		End If

		Dim Col As Integer = fpRecipe.ActiveSheet.ActiveCell.Column.Index

		Select Case Col
			Case 2, 4
				Dim AsFedChange As Boolean
				' Column 2 holds the dry matter amount and column 4 the as-fed amount, as
				' SetUp_Feed_Values writes them. The flag is True for column 2.
				If fpRecipe.ActiveSheet.ActiveCell.Column.Index = 2 Then
					AsFedChange = True
				Else
					AsFedChange = False
				End If

				' An unchanged value, for example 12.5 retyped as 12.5, changes no data.
				If CSng(fpRecipe.ActiveSheet.ActiveCell.Value) = CSng(RecipeHoldVal) Then
					fpRecipe.ResumeLayout()

					Recipe_Input_Check = "EXIT"

					Exit Function
				Else
					fpRecipe.SuspendLayout()

					If FeedID <> RM.GetString("Total") Then
						If IsNumeric(fpRecipe.ActiveSheet.ActiveCell.Value) Then
							' Both the old and the new value go through RetrieveWeight before they
							' are passed to the edit calls.
							Dim OldWeight As Single = RetrieveWeight(CSng(RecipeHoldVal))
							Dim NewWeight As Single = RetrieveWeight(CSng(fpRecipe.ActiveSheet.ActiveCell.Value))

							fpRecipe.StopCellEditing()

							' A negative amount is refused. Zero is allowed for a single feed,
							' unlike the total.
							If NewWeight < 0 Then
								Recipe_Input_Check = "EXIT"
								Exit Function
							End If

							' Editing column 2 changes the feed's DM amount. Set_Feed_Amount_Value
							' is then passed the opposite flag, so it refreshes the other column
							' (as-fed), whose value follows from the change.
							If AsFedChange = True Then
								C.Edit_Ration_Feed_DM_Amount(FeedID, OldWeight, NewWeight, My.Settings.UserID, True)
								altC.Edit_Ration_Feed_DM_Amount(FeedID, OldWeight, NewWeight, My.Settings.UserID, True)
							Else
								C.Edit_Ration_Feed_AF_Amount(FeedID, OldWeight, NewWeight, My.Settings.UserID, True)
								altC.Edit_Ration_Feed_AF_Amount(FeedID, OldWeight, NewWeight, My.Settings.UserID, True)
							End If

							'update dm/as fed value
							Set_Feed_Amount_Value(FeedID, Not AsFedChange)

							'update dm and as-fed total
							Set_Total_Intake_Values()
						Else
							Recipe_Input_Check = "EXIT"
							Exit Function
						End If
					Else
						If IsNumeric(fpRecipe.ActiveSheet.ActiveCell.Value) Then
							Dim TotalAsFed As Single
							Dim TotalDMFed As Single
							Dim NewMultiplier As Single
							Dim OldWeight As Single

							' Only a total above zero is accepted. For column 2 the entered value
							' becomes the new total DM fed directly. For column 4 it scales the
							' existing DM total by the ratio of new to old as-fed totals.
							TotalAsFed = RetrieveWeight(CSng(fpRecipe.ActiveSheet.ActiveCell.Value))

							If TotalAsFed <= 0 Then
								Recipe_Input_Check = "EXIT"
								Exit Function
							End If

							'apply ratio to existing values
							If AsFedChange = True Then
								'if we change as fed amount we reaally want to change the dm amount
								TotalDMFed = TotalAsFed

								C.Set_TotalDMFed(TotalDMFed)
								altC.Set_TotalDMFed(TotalDMFed)
							Else
								OldWeight = RetrieveWeight(CSng(RecipeHoldVal))
								' An as-fed total of zero, with no feed fed yet, gives no ratio to scale by.
								If OldWeight = 0 Then
									Recipe_Input_Check = "EXIT"
									Exit Function
								End If

								' For example, an as-fed total changed from 50 to 60 gives 1.2, so
								' a DM total of 30 becomes 36. C's total is read and the result is
								' written to both C and altC.
								NewMultiplier = TotalAsFed / OldWeight

								TotalDMFed = C.TotalDMFed

								TotalDMFed = NewMultiplier * TotalDMFed

								C.Set_TotalDMFed(TotalDMFed)
								altC.Set_TotalDMFed(TotalDMFed)
							End If

							' A total change moves every feed, so all feed rows are refreshed
							' rather than a single one.
							Call SetUp_Feed_Values()
						Else
							Recipe_Input_Check = "EXIT"

							Exit Function
						End If
					End If
				End If
			' Price column. The entered value is written as the feed's working price, converted by
			' RetrievePerTon.
			Case 5
				'unlike dmi or as-fed, if this changes we don't allow entry of the price,
				'we change it to whatever the working price is, if we allow entry and just replace
				'the working price that will suck, since the feed is either a one-to-one correlation
				'to a feed somewhere in the feed library, then the library price will update everything
				'that is used for calculations, or it is connected to a composite feeds blend ingredient
				'changing the cost there will fix the assumed working price on all feeds in that composite
				'unless the composite IWP is marked, in which case we will ask the user if they want to make
				'the composite cost non-automatic

				Dim OldWeight As Single = RetrievePerTon(CSng(RecipeHoldVal))
				Dim NewWeight As Single = RetrievePerTon(CSng(fpRecipe.ActiveSheet.ActiveCell.Value))
				Dim CostVal As Single = RetrievePerTon(CSng(fpRecipe.ActiveSheet.ActiveCell.Value))
				Dim FeedType As String
				Dim Category As String
				Dim Units As String
				Dim CostUnits As String

				Get_Feed_ID_Factors(FeedID, FeedType, Category, Units, CostUnits)

				' A composite mix whose IWP flag is off gets the flag switched on before its price
				' is set, with a confirmation first when the Confirm_Composite_IWP_Change setting
				' is on. Feeds that are not composite, or composite mixes with IWP already on,
				' only get the new price.
				If Farm(FeedID).IsComposite = True Then
					If Farm(FeedID).IWP = False Then
						If My.Settings.Confirm_Composite_IWP_Change = True Then
							Dim RecipeHoldTemp As Object
							Dim bodyText As String

							Dim eResult As eTaskDialogResult

							' RecipeHoldVal is saved before the dialog and put back after it, so
							' the pre-edit value is what remains once the dialog closes.
							RecipeHoldTemp = RecipeHoldVal

							bodyText =
								RM.GetString("IWP_1") & RM.GetString("IWP_2") & vbNewLine & vbNewLine &
								RM.GetString("Do you wish to continue?") & vbNewLine & vbNewLine & vbNewLine

							eResult =
								TaskDialog.Show(
									CreateTaskDialogInfo(
										RM.GetString("Mix Independent Working Price"),
										eTaskDialogIcon.Information,
										RM.GetString("Make Mix Price Editable?"),
										bodyText,
										eTaskDialogButton.Ok Or eTaskDialogButton.Cancel,
										eTaskDialogBackgroundColor.Default,
										commandCheckBox,
										""
									))

							RecipeHoldVal = RecipeHoldTemp

							' Cancel keeps IWP off; any other result goes on to switch IWP on and
							' apply the price.
							If eResult = eTaskDialogResult.Cancel Then
								'they do not want to change the iwp, so change it back by exiting
								Recipe_Input_Check = "CANCEL"

								Exit Function
							Else
								'they want to change the iwp for this feed so mark the iwp true, then change the cost

								C.Edit_Composite_IWP(FeedID, True, True)
								' Edit_Composite_IWP must come first, so the price is set on a mix
								' already marked as having its own working price.
								C.Edit_Feed_Working_Price(FeedID, CostVal, True)

								altC.Edit_Composite_IWP(FeedID, True, True)
								altC.Edit_Feed_Working_Price(FeedID, CostVal, True)
							End If
						Else
							'user doesn't want to fool with this, just toggle price and update cost
							C.Edit_Composite_IWP(FeedID, True, True)
							C.Edit_Feed_Working_Price(FeedID, CostVal, True)

							altC.Edit_Composite_IWP(FeedID, True, True)
							altC.Edit_Feed_Working_Price(FeedID, CostVal, True)
						End If
					Else
						' IWP already on: the mix price is editable, so it is set directly.
						C.Edit_Feed_Working_Price(FeedID, CostVal, True)
						altC.Edit_Feed_Working_Price(FeedID, CostVal, True)
					End If
				Else
					' Feeds that are not composite take the price directly.
					C.Edit_Feed_Working_Price(FeedID, CostVal, True)
					altC.Edit_Feed_Working_Price(FeedID, CostVal, True)
				End If
		End Select

		'update ration outputs and related items
		Call SetUp_Ration_Outputs(True)
		' The outputs grid is resized after the refresh, because new output values can change the
		' column widths needed.
		ExtendAllColumns(fpOutputs, 0, Nothing, False, True)
		ExtendColumn(fpOutputs, 999, 0, False)

		' Also reached for columns other than 2, 4 and 5, so the caller gets "OK" even though no
		' data changed.
		Recipe_Input_Check = "OK"

	End Function

	''' <summary>
	''' Rewrites the DM (column 2) and as-fed (column 4) cells of every feed row from C.Ration. The
	''' feed rows must be the first C.Ration.Recipe.Feeds.Count rows of the sheet. Later rows, such
	''' as the totals row, are left alone.
	''' </summary>
	Public Sub SetUp_Feed_Values()

		Dim FeedID As String
		With Me.fpRecipe.Sheets(0)

			For Row As Integer = 0 To C.Ration.Recipe.Feeds.Count - 1
				'get feed id
				FeedID = CStr(.Cells(Row, 6).Value)

				.Cells(Row, 2).Value = DisplayWeight(C.Ration.DMFed(FeedID))
				.Cells(Row, 4).Value = DisplayWeight(C.Ration.AsFed(FeedID))
			Next Row

		End With

	End Sub

	''' <summary>
	''' Refreshes one amount cell for every row whose column 6 matches FeedID: column 2 when
	''' DM_Basis is True, column 4 otherwise. An ID matching no row changes nothing.
	''' </summary>
	Public Sub Set_Feed_Amount_Value(ByVal FeedID As String, ByVal DM_Basis As Boolean)

		With Me.fpRecipe.Sheets(0)

			For Row As Integer = 0 To C.Ration.Recipe.Feeds.Count - 1
				If CStr(.Cells(Row, 6).Value) = FeedID Then
					If DM_Basis = True Then
						.Cells(Row, 2).Value = DisplayWeight(C.Ration.DMFed(FeedID))
					Else
						.Cells(Row, 4).Value = DisplayWeight(C.Ration.AsFed(FeedID))
					End If
				End If
			Next

		End With

	End Sub


	''' <summary>
	''' Writes C's total DM and as-fed intake to the row numbered TotalRowNum.
	''' </summary>
	Public Sub Set_Total_Intake_Values()

		Dim Row As Integer = TotalRowNum
		With Me.fpRecipe.Sheets(0)
			.Cells(Row, 2).Value = DisplayWeight(C.Ration.TotalDMFed)
			.Cells(Row, 4).Value = DisplayWeight(C.Ration.TotalAsFed)
		End With

	End Sub

	''' <summary>
	''' Fits the recipe grid, then the ration excess rows, then the outputs grid. Each grid is
	''' widened across its columns and then the extra column-999 call is made.
	''' </summary>
	Public Sub Size_Eval_Side()

		ExtendAllColumns(fpRecipe, 0, Nothing, True, True)
		ExtendColumn(fpRecipe, 999, 0, False)

		SetUp_Ration_Excess_Rows()

		ExtendAllColumns(fpOutputs, 0, Nothing, False, True)
		ExtendColumn(fpOutputs, 999, 0, False)

	End Sub

	''' <summary>
	''' Skipped while SettingUp is set, so panel moves during form setup do not trigger resizing.
	''' </summary>
	Private Sub splRation_SplitterMoved(ByVal sender As System.Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles splRation.SplitterMoved
		If Not SettingUp Then
			Size_Eval_Side()
		End If
	End Sub

	''' <summary>
	''' Gives the report either C and altC, or, when snapshot columns are shown, snapShotC,
	''' altSnapshotC, C and altC in that order. With snapshots on, the first entry, which the report
	''' uses for its summary and ration tables, is the snapshot.
	''' </summary>
	Private Sub SetUp_Report()

		Dim FarmArray As New List(Of clsCattle)

		If My.Settings.SpecAnalysisTool_Show_Snapshot_Columns = True Then
			FarmArray.Add(snapShotC)
			FarmArray.Add(altSnapshotC)
		End If
		FarmArray.Add(C)
		FarmArray.Add(altC)

		Call Create_Specialty_Evaluation_Report(C.Name, SelectedEvaluation, FarmArray)

	End Sub

#End Region

#Region " Button Functions "

	''' <summary>
	''' Asks for confirmation before doing anything, so Cancel leaves the stored data untouched.
	''' </summary>
	Private Sub btnAccept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAccept.Click
		Dim TotalDryMatterDemand = C.TotalDMFed

		Dim NewRecipe As New clsRecipe(C.Ration.Recipe, "")

		If MsgBox(RM.GetString("This action will replace location, cattle, feed, mix and ration data with those currently set on this screen.") & "  " & RM.GetString("Do you wish to continue?"), CType(MsgBoxStyle.OkCancel + MsgBoxStyle.Information, MsgBoxStyle), RM.GetString("Implement Analysis Tool Diet?")) = MsgBoxResult.Cancel Then Exit Sub

		Dim Waiting As New clsWaiting(RM.GetString("Specialty Evaluation Tool"), RM.GetString("Implementing New Ration"), RM.GetString("Please wait..."))
		Waiting.Show()

		' C is renamed to CattleName before the replace call, which receives C.Name as the group
		' name.
		C.Name = CattleName

		' Stores a new clsCattle built from C rather than C itself.
		FarmDB_Replace_Cattle_Group(New clsCattle(C, "N/A", True), C.Name, True, True, True, True)

		' Listeners are told only after the stored data is replaced, so anything they reload sees
		' the new diet.
		RaiseEvent Ration_Updated(Me, EventArgs.Empty)

		Waiting.Close()

		Close()
	End Sub

	Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
		Close()
	End Sub

#End Region

	''' <summary>
	''' Same guard as the splitter handler: no resizing while SettingUp is set.
	''' </summary>
	Private Sub frmSpecialtyEvaluationTool_SizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
		If SettingUp = False Then Size_Eval_Side()
	End Sub

	''' <summary>
	''' The window position and size are saved on every close, whether by Accept, Cancel or the
	''' close box.
	''' </summary>
	Private Sub frmSpecialtyEvaluationTool_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		My.Settings.SpecAnalysisTool_Location = Me.Location
		My.Settings.SpecAnalysisTool_Size = Me.Size
		My.Settings.Save()
	End Sub

#End Region
	''' <summary>
	''' Builds the report in Me.Doc from one to ten cattle objects. A null list, an empty list or
	''' more than ten entries returns with the document untouched.
	''' </summary>
	Public Sub Create_Specialty_Evaluation_Report(ByVal CattleName As String, ByVal Evaluation As String, ByVal RationShots As List(Of clsCattle))

		If IsNothing(RationShots) = True Then Exit Sub
		If RationShots.Count = 0 Then Exit Sub
		If RationShots.Count > 10 Then Exit Sub

		Dim Shots As Integer = RationShots.Count

		Dim siWidth As Single
		Dim siHeight As Single

		Dim SummaryReportSideWidth As Single

		' This report form is used here only for its picLogo. A logo that fails to load leaves the
		' image empty, and the header falls back to its text-only layout.
		Dim ReportNew As New frmReport
		ReportNew.MdiParent = MainForm

		If Not (ProgramLogo Is Nothing) Then
			Try
				ReportNew.picLogo.Image = ProgramLogo
			Catch ex As Exception
				ReportNew.picLogo.Image = Nothing
			End Try
		Else
			ReportNew.picLogo.Image = Nothing
		End If

		' Me.Doc is cleared and rebuilt on every call, so earlier report content never
		' accumulates.
		Dim ReportDoc As C1.C1Preview.C1PrintDocument = Me.Doc

		With ReportDoc
			.Clear()

			Dim ReplaceString As String
			Dim HeaderStyle As String
			Dim FooterStyle As String

			' Replaces the header template's localized placeholders with farm, company, user and
			' date values. The recipe name placeholder becomes empty, and the version placeholder
			' becomes Major.Minor.Build.
			ReplaceString = My.Settings.ReportHeader
			ReplaceString = ReplaceString.Replace(RM.GetString("_(Farm Name)_"), Farm.Name)
			ReplaceString = ReplaceString.Replace(RM.GetString("_(Company Name)_"), My.Settings.CompanyName)
			ReplaceString = ReplaceString.Replace(RM.GetString("_(User Name)_"), My.Settings.UserName)
			ReplaceString = ReplaceString.Replace(RM.GetString("_(Short Date)_"), Format(Now, "Short Date"))
			ReplaceString = ReplaceString.Replace(RM.GetString("_(Long Date)_"), Format(Now, "Long Date"))
			ReplaceString = ReplaceString.Replace(RM.GetString("_(Phone)_"), My.Settings.UserPhone)
			ReplaceString = ReplaceString.Replace(RM.GetString("_(Company Phone)_"), My.Settings.CompanyPhone)
			ReplaceString = ReplaceString.Replace(RM.GetString("_(Fax)_"), My.Settings.UserFax)
			ReplaceString = ReplaceString.Replace(RM.GetString("_(EMail)_"), My.Settings.UserEmail)
			ReplaceString = ReplaceString.Replace(RM.GetString("_(Company Fax)_"), My.Settings.CompanyFax)
			ReplaceString = ReplaceString.Replace(RM.GetString("_(Current Date/Time)_"), Format(Now, "g"))
			ReplaceString = ReplaceString.Replace(RM.GetString("_(Recipe Name)_"), "")
			ReplaceString = ReplaceString.Replace(RM.GetString("_(Program Version)_"), RM.GetString("Version") & " " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build)

			HeaderStyle = ReplaceString

			' The footer comes from the disclaimer text instead of the report footer when
			' UseDisclaimer is on. The same placeholders are filled in.
			If My.Settings.UseDisclaimer = False Then
				ReplaceString = My.Settings.ReportFooter
			Else
				ReplaceString = My.Settings.Disclaimer
			End If
			ReplaceString = ReplaceString.Replace(RM.GetString("_(Farm Name)_"), Farm.Name)
			ReplaceString = ReplaceString.Replace(RM.GetString("_(Company Name)_"), My.Settings.CompanyName)
			ReplaceString = ReplaceString.Replace(RM.GetString("_(User Name)_"), My.Settings.UserName)
			ReplaceString = ReplaceString.Replace(RM.GetString("_(Short Date)_"), Format(Now, "Short Date"))
			ReplaceString = ReplaceString.Replace(RM.GetString("_(Long Date)_"), Format(Now, "Long Date"))
			ReplaceString = ReplaceString.Replace(RM.GetString("_(Phone)_"), My.Settings.UserPhone)
			ReplaceString = ReplaceString.Replace(RM.GetString("_(Company Phone)_"), My.Settings.CompanyPhone)
			ReplaceString = ReplaceString.Replace(RM.GetString("_(Fax)_"), My.Settings.UserFax)
			ReplaceString = ReplaceString.Replace(RM.GetString("_(EMail)_"), My.Settings.UserEmail)
			ReplaceString = ReplaceString.Replace(RM.GetString("_(Company Fax)_"), My.Settings.CompanyFax)
			ReplaceString = ReplaceString.Replace(RM.GetString("_(Current Date/Time)_"), Format(Now, "g"))
			ReplaceString = ReplaceString.Replace(RM.GetString("_(Recipe Name)_"), "")
			ReplaceString = ReplaceString.Replace(RM.GetString("_(Program Version)_"), RM.GetString("Version") & " " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build)

			FooterStyle = ReplaceString

			Dim ReportHeaderTable As New RenderTable
			Dim HeaderText As RenderText = Nothing
			Dim HeaderLogo As New RenderImage

			HeaderLogo.Image = ReportNew.picLogo.Image

			' HeaderText holds the footer text despite its name. It uses a 6 point font for a
			' disclaimer and 8 point otherwise. An empty footer leaves it Nothing, and no page
			' footer is set.
			If My.Settings.UseDisclaimer = False Then
				If FooterStyle <> "" Then
					HeaderText = New RenderText(FooterStyle, New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular))
				End If
			Else
				If FooterStyle <> "" Then
					HeaderText = New RenderText(FooterStyle, New Font(My.Settings.ProgramFont.Name, 6, FontStyle.Regular))
				End If
			End If

			If Not HeaderText Is Nothing Then
				HeaderText.Style.TextAlignHorz = AlignHorzEnum.Left
			End If

			' Four layouts follow. Logo with text places the logo in cell (0,0) and 12 point bold
			' text in (0,1) in a 2 inch table. Text alone uses a 1 inch table. Logo alone uses the
			' 2 inch table without text. Neither leaves the table empty. siHeight, the top of the
			' positioned tables below, is 2.75 inches with a logo and 2 without.
			If HeaderStyle <> "" Then
				If ReportNew.picLogo.Image Is Nothing = False Then
					ReportHeaderTable.Cells(0, 0).Style.ImageAlign.StretchHorz = True
					ReportHeaderTable.Cells(0, 0).Style.ImageAlign.StretchVert = True
					ReportHeaderTable.Cells(0, 0).Style.ImageAlign.AlignHorz = ImageAlignHorzEnum.Left
					ReportHeaderTable.Cells(0, 0).Style.ImageAlign.AlignVert = ImageAlignVertEnum.Top

					ReportHeaderTable.Cells(0, 0).RenderObject = HeaderLogo
					ReportHeaderTable.Cells(0, 1).Style.Font = New Font(My.Settings.ProgramFont.Name, 12, FontStyle.Bold)
					ReportHeaderTable.Cells(0, 1).Style.TextAlignHorz = AlignHorzEnum.Left
					ReportHeaderTable.Cells(0, 1).Style.TextAlignVert = AlignVertEnum.Top
					ReportHeaderTable.Cells(0, 1).Text = HeaderStyle
					ReportHeaderTable.Height = New Unit(2, UnitTypeEnum.Inch)
					ReportHeaderTable.Rows(0).Height = New Unit(1.5, UnitTypeEnum.Inch)
					ReportHeaderTable.Rows(1).Height = New Unit(0.5, UnitTypeEnum.Inch)

					siHeight = 2.75
				Else
					ReportHeaderTable.Cells(0, 0).Style.TextAlignHorz = AlignHorzEnum.Left
					ReportHeaderTable.Cells(0, 0).Text = HeaderStyle
					ReportHeaderTable.Height = New Unit(1, UnitTypeEnum.Inch)
					ReportHeaderTable.Rows(0).Height = New Unit(1, UnitTypeEnum.Inch)

					siHeight = 2
				End If
			Else
				If ReportNew.picLogo.Image Is Nothing = False Then
					ReportHeaderTable.Cells(0, 0).Style.ImageAlign.StretchHorz = True
					ReportHeaderTable.Cells(0, 0).Style.ImageAlign.StretchVert = True
					ReportHeaderTable.Cells(0, 0).Style.ImageAlign.AlignHorz = ImageAlignHorzEnum.Left
					ReportHeaderTable.Cells(0, 0).Style.ImageAlign.AlignVert = ImageAlignVertEnum.Top
					ReportHeaderTable.Cells(0, 0).RenderObject = HeaderLogo
					ReportHeaderTable.Height = New Unit(2, UnitTypeEnum.Inch)
					ReportHeaderTable.Rows(0).Height = New Unit(1.5, UnitTypeEnum.Inch)
					ReportHeaderTable.Rows(1).Height = New Unit(0.5, UnitTypeEnum.Inch)

					siHeight = 2.75
				Else
					siHeight = 2
				End If
			End If

			Dim SpecEvaluationPageLayout As New PageLayout
			SpecEvaluationPageLayout.PageSettings = New C1.C1Preview.C1PageSettings
			' An empty header table, from having neither text nor logo, has no rows and is not
			' used as the page header.
			If ReportHeaderTable.Rows.Count > 0 Then SpecEvaluationPageLayout.PageHeader = ReportHeaderTable
			If Not HeaderText Is Nothing Then SpecEvaluationPageLayout.PageFooter = HeaderText
			SpecEvaluationPageLayout.PageSettings.TopMargin = New Unit(0.635, UnitTypeEnum.Inch)
			SpecEvaluationPageLayout.PageSettings.Landscape = False
			If My.Settings.UseDisclaimer = False Then
				SpecEvaluationPageLayout.PageSettings.BottomMargin = New Unit(0.635, UnitTypeEnum.Inch)
			Else
				' The bottom margin is doubled, to 1.27 inches, when a disclaimer is used.
				SpecEvaluationPageLayout.PageSettings.BottomMargin = New Unit(1.27, UnitTypeEnum.Inch)
			End If
			SpecEvaluationPageLayout.PageSettings.LeftMargin = New Unit(0.635, UnitTypeEnum.Inch)
			SpecEvaluationPageLayout.PageSettings.RightMargin = New Unit(0.635, UnitTypeEnum.Inch)

			Apply_Watermark(SpecEvaluationPageLayout)

			.PageLayout = SpecEvaluationPageLayout

			siWidth = 0.635

			Dim RationShot1Table As New RenderTable
			Dim RationOutputsTable As New RenderTable

			' The title table and the summary of the first entry are added in flow order, with a
			' 0.5 inch gap between them.
			RationShot1Table = SpecialtyEvaluationReportTitle(ReportDoc, RM.GetString("Specialty Evaluation Report") & " (" & CattleName & ")", Evaluation, siWidth, siHeight, -1)
			RationOutputsTable = Summary(ReportDoc, RationShots(0), siWidth, siHeight, -1)
			.Body.Children.Add(RationShot1Table)

			.Body.Children.Add(New C1.C1Preview.RenderEmpty(New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Inch)))

			.Body.Children.Add(RationOutputsTable)

			siWidth = 1

			Dim RationTable As New RenderTable
			Dim ResultsTable As New RenderTable
			Dim DisclaimerParagraph As New RenderParagraph

			Dim EvalMode As Boolean

			' Only the evaluation named "Fermenten" turns EvalMode on. That flag is passed to the
			' disclaimer builder.
			Select Case Evaluation
				Case "Fermenten"
					EvalMode = True
				Case Else
					EvalMode = False
			End Select

			Dim Left As Integer = CInt(siWidth)

			' The ration table uses only the first entry, while the results table receives them
			' all.
			RationTable = Specialty_Evaluation_Report_Ration(RationShots(0))
			ResultsTable = Specialty_Evalutation_Report_Results(RationShots)
			DisclaimerParagraph = Specialty_Evaluation_Report_Disclaimer(EvalMode)

			RationTable.X = New Unit(siWidth, UnitTypeEnum.Inch)
			RationTable.Y = New Unit(siHeight, UnitTypeEnum.Inch)

			DisclaimerParagraph.X = New Unit(siWidth, UnitTypeEnum.Inch)
			' The disclaimer goes 0.5 inch below the ration table, whose Height.Value is added as
			' inches. For example, siHeight 2.75 and a table 4 high put the disclaimer at 7.25.
			DisclaimerParagraph.Y = New Unit(siHeight + RationTable.Height.Value + 0.5, UnitTypeEnum.Inch)

			' The results table starts 0.6 inch right of the ration table. With a ration table 3
			' wide, X goes from 1 to 4.6.
			siWidth += RationTable.Width.Value + 0.6

			ResultsTable.X = New Unit(siWidth, UnitTypeEnum.Inch)
			ResultsTable.Y = New Unit(siHeight, UnitTypeEnum.Inch)

			.Body.Children.Add(RationTable)

			Select Case Evaluation
				' The disclaimer is skipped when the evaluation is the localized "None" or empty.
				Case RM.GetString("None"), ""
					' Do Nothing
				Case Else
					.Body.Children.Add(DisclaimerParagraph)
			End Select

			.Body.Children.Add(ResultsTable)

			PrintPreview.NavigationPanelVisible = False

			' DefaultZoom is stored as a percentage, so 100 gives a zoom factor of 1.0.
			PrintPreview.PreviewPane.ZoomFactor = My.Settings.DefaultZoom / 100

			.Generate()

		End With

	End Sub

End Class

' Builds a print-preview report that compares several cattle groups side by side against one
' custom report's list of outputs. Create_Multi_Group_Custom_Report prepares the report form, the
' header and footer, the page layout and the title. It then calls Multi_Group_CR_Table for the
' body table, generates the document and shows the form. Both procedures advance the shared
' MultiGroupCustomReport.ProgressBar, whose Maximum is set only here. The table must be built
' before Generate, or it is left out of the output.
Imports System.Data.OleDb
Imports System.Reflection
Imports C1.C1Preview
Imports JALNENEX.Cattle_Class_Library
Imports System.Math
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win.Spread
Imports MathNet.Numerics.Statistics
Imports DevComponents.DotNetBar.Controls
Imports MathNet.Numerics.Distributions
Imports C1.C1Preview.Style

Partial Module mod_ReportsCode


	''' <summary>
	''' Each entry in Groups is a "ranch.group" string, and is parsed that way by
	''' Multi_Group_CR_Table. When Groups is empty, the bar is not reset or shown, and the report
	''' holds only its title.
	''' </summary>
	Public Sub Create_Multi_Group_Custom_Report(ByVal Groups As List(Of String), ByVal CR As clsCustomReport, Optional ByVal IsLandscape As Boolean = False)
		Dim ReportHeaderLines As Single
		Dim intReportWidth As Single
		Dim sngCurY As Single
		Dim CRT As C1.C1Preview.RenderTable

		Dim g As Integer = Groups.Count()

		If g > 0 Then
			' The 15 covers the fixed steps across both procedures, and g covers one step per
			' group loaded.
			MultiGroupCustomReport.ProgressBar.Maximum = g + 15
			MultiGroupCustomReport.ProgressBar.Value = 0
			MultiGroupCustomReport.ProgressBar.Visible() = True
		End If

		Dim rptTemp As New frmReport
		rptTemp.MdiParent = MainForm
		Dim p As DevComponents.DotNetBar.Controls.ProgressBarX = MultiGroupCustomReport.ProgressBar
		p.Value += 1

		' If the logo cannot be assigned, the report carries on without one and does not fail.
		If ProgramLogo IsNot Nothing Then
			Try
				rptTemp.picLogo.Image = ProgramLogo
			Catch ex As Exception
				rptTemp.picLogo.Image = Nothing
			End Try
		Else
			rptTemp.picLogo.Image() = Nothing
		End If

		Dim Report As C1.C1Preview.C1PrintDocument = rptTemp.Doc
		p.Value += 1

		rptTemp.Doc.Clear()

		Dim strReportHeader As String
		strReportHeader = My.Settings.ReportHeader

		' Each placeholder token comes from the resource manager and is swapped for a setting
		' value. Recipe Name is blanked because this report has no recipe.
		strReportHeader = strReportHeader.Replace(RM.GetString("_(Farm Name)_"), Farm.Name)
		strReportHeader = strReportHeader.Replace(RM.GetString("_(Company Name)_"), My.Settings.CompanyName)
		strReportHeader = strReportHeader.Replace(RM.GetString("_(User Name)_"), My.Settings.UserName)
		strReportHeader = strReportHeader.Replace(RM.GetString("_(Short Date)_"), Format(Now, "Short Date"))
		strReportHeader = strReportHeader.Replace(RM.GetString("_(Long Date)_"), Format(Now, "Long Date"))
		strReportHeader = strReportHeader.Replace(RM.GetString("_(Phone)_"), My.Settings.UserPhone)
		strReportHeader = strReportHeader.Replace(RM.GetString("_(Company Phone)_"), My.Settings.CompanyPhone)
		strReportHeader = strReportHeader.Replace(RM.GetString("_(Fax)_"), My.Settings.UserFax)
		strReportHeader = strReportHeader.Replace(RM.GetString("_(EMail)_"), My.Settings.UserEmail)
		strReportHeader = strReportHeader.Replace(RM.GetString("_(Company Fax)_"), My.Settings.CompanyFax)
		strReportHeader = strReportHeader.Replace(RM.GetString("_(Recipe Name)_"), "")
		' The version is written as Major.Minor.Build, for example "Version 2.4.117".
		strReportHeader = strReportHeader.Replace(RM.GetString("_(Program Version)_"), RM.GetString("Version") & " " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build)

		Dim strReportFooter As String
		strReportFooter = My.Settings.ReportFooter

		strReportFooter = strReportFooter.Replace(RM.GetString("_(Farm Name)_"), Farm.Name)
		strReportFooter = strReportFooter.Replace(RM.GetString("_(Company Name)_"), My.Settings.CompanyName)
		strReportFooter = strReportFooter.Replace(RM.GetString("_(User Name)_"), My.Settings.UserName)
		strReportFooter = strReportFooter.Replace(RM.GetString("_(Short Date)_"), Format(Now, "Short Date"))
		strReportFooter = strReportFooter.Replace(RM.GetString("_(Long Date)_"), Format(Now, "Long Date"))
		strReportFooter = strReportFooter.Replace(RM.GetString("_(Phone)_"), My.Settings.UserPhone)
		strReportFooter = strReportFooter.Replace(RM.GetString("_(Company Phone)_"), My.Settings.CompanyPhone)
		strReportFooter = strReportFooter.Replace(RM.GetString("_(Fax)_"), My.Settings.UserFax)
		strReportFooter = strReportFooter.Replace(RM.GetString("_(EMail)_"), My.Settings.UserEmail)
		strReportFooter = strReportFooter.Replace(RM.GetString("_(Company Fax)_"), My.Settings.CompanyFax)
		strReportFooter = strReportFooter.Replace(RM.GetString("_(Recipe Name)_"), "")
		strReportFooter = strReportFooter.Replace(RM.GetString("_(Program Version)_"), RM.GetString("Version") & " " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build)

		Dim oTable As New C1.C1Preview.RenderTable
		Dim footertext As C1.C1Preview.RenderText = Nothing

		Dim HeaderImage As New C1.C1Preview.RenderImage
		HeaderImage.Image() = rptTemp.picLogo.Image
		p.Value += 1

		' When the disclaimer setting is on, the footer uses 6 pt text so it can fit longer
		' wording, against 8 pt otherwise. An empty footer template gives no footer at all.
		If Not My.Settings.UseDisclaimer Then
			If strReportFooter <> "" Then
				footertext = New C1.C1Preview.RenderText(strReportFooter, New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular))
			End If
		Else 'Use Disclaimer
			If strReportFooter <> "" Then
				footertext = New C1.C1Preview.RenderText(strReportFooter, New Font(My.Settings.ProgramFont.Name, 6, FontStyle.Regular))
			End If
		End If 'Use Disclaimer

		If footertext IsNot Nothing Then
			footertext.Style.TextAlignHorz = AlignHorzEnum.Center
		End If 'footertext

		p.Value += 1
		' ReportHeaderLines is the Y position in cm where the title starts. With a logo, the
		' header is 1.5 cm plus a 0.5 cm row, so the title starts at 2.5. Without a logo, it
		' starts at 2.
		If strReportHeader <> "" Then
			If rptTemp.picLogo.Image IsNot Nothing Then
				' The logo stretches to fill cell (0,0), and the header text sits beside it in
				' cell (0,1).
				oTable.Cells(0, 0).Style.ImageAlign.StretchHorz = True
				oTable.Cells(0, 0).Style.ImageAlign.StretchVert = True
				oTable.Cells(0, 0).Style.ImageAlign.AlignHorz = ImageAlignHorzEnum.Center
				oTable.Cells(0, 0).Style.ImageAlign.AlignVert = ImageAlignVertEnum.Center
				oTable.Cells(0, 0).RenderObject = HeaderImage

				oTable.Cells(0, 1).Style.Font = New Font(My.Settings.ProgramFont.Name, 12, FontStyle.Bold)
				oTable.Cells(0, 1).Style.TextAlignHorz = AlignHorzEnum.Center
				oTable.Cells(0, 1).Style.TextAlignVert = AlignVertEnum.Center
				oTable.Cells(0, 1).Text = strReportHeader
				oTable.Height = New Unit(2, UnitTypeEnum.Cm)
				oTable.Rows(0).Height = New Unit(1.5, UnitTypeEnum.Cm)
				oTable.Rows(1).Height = New Unit(0.5, UnitTypeEnum.Cm)
				ReportHeaderLines = 2.5
			Else 'picLogo Image
				oTable.Cells(0, 0).Style.TextAlignHorz = AlignHorzEnum.Center
				oTable.Cells(0, 0).Text = strReportHeader
				oTable.Height = New Unit(1.5, UnitTypeEnum.Cm)
				oTable.Rows(0).Height = New Unit(1.5, UnitTypeEnum.Cm)
				ReportHeaderLines = 2
			End If 'picLogo Image
		Else 'strReportHeader
			If rptTemp.picLogo.Image IsNot Nothing Then
				oTable.Cells(0, 0).Style.ImageAlign.StretchHorz = True
				oTable.Cells(0, 0).Style.ImageAlign.StretchVert = True
				oTable.Cells(0, 0).Style.ImageAlign.AlignHorz = ImageAlignHorzEnum.Center
				oTable.Cells(0, 0).Style.ImageAlign.AlignVert = ImageAlignVertEnum.Center
				oTable.Cells(0, 0).RenderObject = HeaderImage
				oTable.Height = New Unit(2, UnitTypeEnum.Cm)
				oTable.Rows(0).Height = New Unit(1.5, UnitTypeEnum.Cm)
				oTable.Rows(1).Height = New Unit(0.5, UnitTypeEnum.Cm)
				ReportHeaderLines = 2.5
			Else 'picLogo Image
				' No header text and no logo means no cell was touched, so oTable has no rows and
				' is not used as the page header.
				ReportHeaderLines = 2
			End If 'picLogo Image
		End If 'strReportHeader

		p.Value += 1
		Dim pl As New C1.C1Preview.PageLayout
		pl.PageSettings = New C1PageSettings
		If oTable.Rows.Count > 0 Then
			pl.PageHeader = oTable
		End If
		If footertext IsNot Nothing Then
			pl.PageFooter = footertext
		End If

		pl.PageSettings.TopMargin = New Unit(0.635, UnitTypeEnum.Cm)
		pl.PageSettings.BottomMargin = New Unit(0.635, UnitTypeEnum.Cm)
		pl.PageSettings.LeftMargin = New Unit(0.635, UnitTypeEnum.Cm)
		pl.PageSettings.RightMargin = New Unit(0.635, UnitTypeEnum.Cm)
		pl.PageSettings.Landscape = IsLandscape
		Apply_Watermark(pl)

		' This value equals the 0.635 cm margins set above.
		sngCurY = 0.635
		Report.PageLayout = pl
		' DefaultZoom is a percentage, so 100 gives a zoom factor of 1.0.
		rptTemp.PrintPreview.PreviewPane.ZoomFactor = CDbl(My.Settings.DefaultZoom) / 100
		Dim strTitle As String
		strTitle = CR.Name & " " & "-" & " " & RM.GetString("Multi-Group Report")
		rptTemp.Text = strTitle

		Dim Tbl As New C1.C1Preview.RenderTable
		' The title is placed at ReportHeaderLines, so that value must be set before this call.
		Tbl = ReportTitle(Report, strTitle, sngCurY, ReportHeaderLines, -1.0F)
		Report.Body.Children.Add(Tbl)

		' Despite the variable's name, this is the X offset of the body table in cm.
		intReportWidth = 1.295
		' This moves the body table 0.5 cm below the title's starting Y.
		ReportHeaderLines += 0.5

		CRT = Multi_Group_CR_Table(Groups, CR)

		If CRT IsNot Nothing Then
			CRT.X = New Unit(intReportWidth, UnitTypeEnum.Cm)
			CRT.Y = New Unit(ReportHeaderLines, UnitTypeEnum.Cm)
			CRT.Style.FlowAlign = FlowAlignEnum.Center
			' Long tables break across pages vertically. Wide ones split horizontally only when
			' they cannot fit.
			CRT.SplitVertBehavior = SplitBehaviorEnum.SplitIfLarge
			CRT.SplitHorzBehavior = SplitBehaviorEnum.SplitIfNeeded
			Report.Body.Children.Add(CRT)
		End If
		Report.Generate()
		If MultiGroupCustomReport.ProgressBar.Value < MultiGroupCustomReport.ProgressBar.Maximum Then
			' This tops up the bar after generation. For example, with 3 groups the Maximum is 18
			' and the earlier steps reach 12, so k runs from 13 to 17 and the bar ends at 17.
			For k As Integer = MultiGroupCustomReport.ProgressBar.Value + 1 To MultiGroupCustomReport.ProgressBar.Maximum - 1
				p.Value += 1
			Next
		End If
		MultiGroupCustomReport.ProgressBar.Visible() = False
		' The preview opens at 85% of the main window's client width and 88% of its height.
		rptTemp.Size = New Size(0.85 * MainForm.ClientSize.Width, 0.88 * MainForm.ClientSize.Height)
		rptTemp.Show()

	End Sub 'Create_Multi_Group_Custom_Report

	''' <summary>
	''' Returns a table with one row per output in CR.Outputs and one column per group, plus a label
	''' column. It returns Nothing when Groups is empty.
	''' </summary>
	Public Function Multi_Group_CR_Table(ByVal Groups As List(Of String), ByVal CR As clsCustomReport) As C1.C1Preview.RenderTable
		Dim RanchName As String
		Dim GroupName As String
		Dim nGroups As New List(Of String)
		Dim aGroups As New List(Of String)
		Dim oGroups As New List(Of clsCattle)
		Dim CRT As New C1.C1Preview.RenderTable
		Dim s() As String
		Dim p As DevComponents.DotNetBar.Controls.ProgressBarX = MultiGroupCustomReport.ProgressBar
		Dim c As Integer
		Dim r As Integer
		Dim v As Object
		Dim Out As String
		Dim s1 As String

		p.Value += 1

		If Groups.Count > 0 Then
			For r = 0 To Groups.Count - 1
				' Each entry must contain a dot, because s(1) is read. With more than one dot,
				' only the first two parts are used.
				s = Groups(r).ToString.Split(".")
				nGroups.Add(s(0))
				aGroups.Add(s(1))
			Next
		End If
		p.Value += 1

		If nGroups.Count > 0 Then
			For r = 0 To nGroups.Count - 1
				RanchName = nGroups(r)
				GroupName = aGroups(r)
				' Groups are loaded in the order given, and that order becomes the column order.
				oGroups.Add(FarmDB_Get_Cattle(RanchName, GroupName))
				p.Value += 1
			Next
		Else
			Return Nothing
		End If
		p.Value += 1
		With CRT
			.Style.Font = New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular)
			.Cells(0, 0).Text = RM.GetString("Output")
			.Cells(0, 0).Style.TextAlignHorz = AlignHorzEnum.Center
			.Cells(0, 0).Style.TextAlignVert = AlignVertEnum.Center
			For c = 0 To oGroups.Count - 1
				Dim Grp As clsCattle = oGroups(c)
				' Evaluate_All is set before Evaluate, so the values read below come from the
				' evaluated group.
				Grp.Evaluate_All = True
				Grp.Evaluate()
				.Cells(0, c + 1).Text = Grp.Name
				.Cells(0, c + 1).Style.TextAlignHorz = AlignHorzEnum.Center
				.Cells(0, c + 1).Style.TextAlignVert = AlignVertEnum.Center
				For r = 0 To CR.Outputs.Count - 1
					Out = CR.Outputs(r)
					v = Get_CR_Input_Output_Value(Grp, Out)
					' An empty output name is marked with -9999, which later renders as a blank
					' cell. A value of -999 renders as N/A.
					If Out <> "" Then
						If IsNumeric(v) Then
							If CDbl(v) = -999 Then
								s1 = ""
							End If
						Else
							If Trim(v) = "" Then
								s1 = ""
							End If
						End If
					Else
						v = -9999
					End If
					' Row labels are written only while filling the first group's column. Every
					' later column reuses those labels, taken from the first group.
					If c = 0 Then
						s1 = Get_Ration_Output_Label(Grp, Out)
						If s1 <> "" Then
							.Cells(r + 1, 0).Text = s1
						Else
							.Cells(r + 1, 0).Text = ""
						End If
						.Cells(r + 1, 0).Style.TextAlignHorz = AlignHorzEnum.Left
						.Cells(r + 1, 0).Style.TextAlignVert = AlignVertEnum.Center
						' The 0.25 cm padding keeps the left-aligned labels off the grid line.
						.Cells(r + 1, 0).CellStyle.Padding.Left = New Unit(0.25, UnitTypeEnum.Cm)
					End If
					' Numeric values print with two decimals, so 3.14159 becomes "3.14". Values
					' that are not numeric are shown as returned.
					If IsNumeric(v) Then
						If CDbl(v) = -9999 Then
							.Cells(r + 1, c + 1).Text = ""
						ElseIf CDbl(v) <> -999 Then
							.Cells(r + 1, c + 1).Text = Format(v, "0.00")
						Else
							.Cells(r + 1, c + 1).Text = RM.GetString("N/A")
						End If
					Else
						.Cells(r + 1, c + 1).Text = v
					End If
					.Cells(r + 1, c + 1).Style.TextAlignHorz = AlignHorzEnum.Right
					.Cells(r + 1, c + 1).Style.TextAlignVert = AlignVertEnum.Center
					.Cells(r + 1, c + 1).CellStyle.Padding.Right = New Unit(0.25, UnitTypeEnum.Cm)
				Next 'r
			Next 'c
			' The header row and the label column repeat on every page when the table splits
			' vertically or horizontally.
			.RowGroups(0, 1).Header = TableHeaderEnum.Page
			.ColGroups(0, 1).Header = TableHeaderEnum.Page
			.Width = Unit.Auto
			.ColumnSizingMode = TableSizingModeEnum.Auto
			.StretchColumns = StretchTableEnum.LastVectorOnPage
			' The total height is 1 cm for the header plus 0.5 cm per output row. For example, 4
			' outputs give 1 + 4 × 0.5 = 3 cm.
			Dim ht As Single = 0
			.Rows(0).Height = New Unit(1, UnitTypeEnum.Cm)
			ht += 1
			For r = 1 To .Rows.Count - 1
				.Rows(r).Height = New Unit(0.5, UnitTypeEnum.Cm)
				ht += 0.5
			Next
			.Height = New Unit(ht, UnitTypeEnum.Cm)
			.Style.GridLines.All = New LineDef(Color.Black)
		End With
		p.Value += 1

		Return CRT

	End Function

 End Module

' Builds a print-preview report of nutrient contributions for one animal's ration and shows it in
' a new report window inside MainForm. The sub first checks that the cattle, ration, recipe,
' feeds, dry matter fed and output names are all usable. It then fills header and footer templates
' from the settings, sets the page layout and adds a title and a table from
' Nutrient_Contributions_Table. If charts are wanted, it also adds the chart images from
' Nutrient_Contributions_Charts. Items are placed by a running vertical position in centimetres,
' with forced page breaks between groups. When the NutrientContributionsReport object exists, its
' progress bar moves forward as the steps finish and is hidden once the document is generated.
Imports JALNENEX.Cattle_Class_Library
Imports C1.C1Preview
Imports System.String
Imports System.Text
Imports DevComponents.DotNetBar
Imports System.Math
Imports System.Windows.Forms

Partial Module mod_ReportsCode

#Region "    Reports"

#Region "      Nutrient Contributions Report"

    ''' <summary>
    ''' Creates the reports on vitamins and minerals
    ''' </summary>
    ''' <param name="C"></param>
    ''' <param name="OutputLabels">As List(Of String)</param>
    ''' <param name="OutputNames">As List(Of String)</param>
    ''' <param name="AddCharts"></param>
    ''' <param name="IsLandscape"></param>
    ''' <remarks></remarks>
    Public Sub Create_Nutrient_Contributions_Report(ByVal C As clsCattle, _
                                                   ByVal OutputLabels As List(Of String), _
                                                   ByVal OutputNames As List(Of String), _
                                                   Optional ByVal AddCharts As Boolean = True, _
                                                   Optional ByVal IsLandscape As Boolean = False)

        ' If any check fails, nothing happens: no form is made and the progress bar is left alone.
        ' OutputLabels is not tested here, but its count is read just below, so callers must never
        ' pass Nothing for it.
        If IsNothing(C) = False AndAlso IsNothing(C.Ration) = False AndAlso IsNothing(C.Ration.Recipe) = False AndAlso _
           C.Ration.Feeds.Count <> 0 AndAlso C.TotalDMFed <> 0 AndAlso IsNothing(OutputNames) = False AndAlso OutputNames.Count <> 0 Then

            ' BegY keeps the top of the body area just below the page header, so that placement
            ' can start again there after each forced page break.
            Dim BegY As Single

            ' Progress total counts the table's steps: for each label plus one, one per row (each
            ' feed and the water source, or the ten amino acids of EAA alone) and one more. For
            ' example, 5 feeds and 2 labels give 33, and the 15 added below makes the maximum 48.
            Dim MaxValue As Integer = (Math.Max(C.Ration.Recipe.NumFeeds + 1, 10) + 1) * (OutputLabels.Count + 1)

            ' Given the formula above, MaxValue is at least 11 here. The bar is only set up when
            ' the report object exists, and the same test guards every later step.
            If IsNothing(NutrientContributionsReport) = False AndAlso MaxValue > 0 Then
                NutrientContributionsReport.ProgressBar.Maximum = MaxValue + 15
                NutrientContributionsReport.ProgressBar.Value = 0
                NutrientContributionsReport.ProgressBar.Visible = True
            Else

            End If

            ' Each call makes a new report form and shows it as an MDI child of MainForm; Doc
            ' below is that form's own print document.
            Dim r As New frmReport

            r.MdiParent = MainForm

            Dim Doc As C1PrintDocument
            Dim HeaderText As String
            Dim FooterText As String
            Dim Header As RenderTable
            Dim Footer As RenderText
            Dim ReportLogo As RenderImage
            Dim Layout As PageLayout
            Dim X, Y As Single
            Dim ReportTitleText As String
            Dim TitleTable As RenderTable
            Dim ContributionsTable As RenderTable

            If IsNothing(NutrientContributionsReport) = False Then NutrientContributionsReport.ProgressBar.Value += 1

            ' The logo is copied into the form's picture box, and any exception leaves it empty.
            ' Whether picLogo ends up with an image later decides which header layout is used.
            If IsNothing(ProgramLogo) = False Then
                Try
                    r.picLogo.Image = ProgramLogo
                Catch ex As Exception
                    r.picLogo.Image = Nothing
                End Try
            Else
                r.picLogo.Image = Nothing
            End If
            Doc = r.Doc

            If IsNothing(NutrientContributionsReport) = False Then NutrientContributionsReport.ProgressBar.Value += 1

            ' The document is cleared before the layout and body are built, so it holds only this
            ' report's content.
            r.Doc.Clear()

            ' create page header and footer from text strings in options dialog
            ' (this allows translation and footers with multiple lines)
            ' set the page header text
            HeaderText = My.Settings.ReportHeader
            ' Placeholder tokens are looked up through RM, so translated templates match. Replace
            ' swaps every occurrence, and tokens missing from the template leave the text as it
            ' is. All the date tokens use the current time.
            HeaderText = HeaderText.Replace(RM.GetString("_(Farm Name)_"), Farm.Name)
            HeaderText = HeaderText.Replace(RM.GetString("_(Company Name)_"), My.Settings.CompanyName)
            HeaderText = HeaderText.Replace(RM.GetString("_(User Name)_"), My.Settings.UserName)
            HeaderText = HeaderText.Replace(RM.GetString("_(Short Date)_"), Format(Now(), "Short Date"))
            HeaderText = HeaderText.Replace(RM.GetString("_(Long Date)_"), Format(Now(), "Long Date"))
            HeaderText = HeaderText.Replace(RM.GetString("_(Phone)_"), My.Settings.UserPhone)
            HeaderText = HeaderText.Replace(RM.GetString("_(Company Phone)_"), My.Settings.CompanyPhone)
            HeaderText = HeaderText.Replace(RM.GetString("_(Fax)_"), My.Settings.UserFax)
            HeaderText = HeaderText.Replace(RM.GetString("_(EMail)_"), My.Settings.UserEmail)
            HeaderText = HeaderText.Replace(RM.GetString("_(Company Fax)_"), My.Settings.CompanyFax)
            HeaderText = HeaderText.Replace(RM.GetString("_(Current Date/Time)_"), Format(Now(), "g"))
            ' The recipe-name token is replaced with the recipe's name, or with an empty string
            ' when there is no recipe.
            If HeaderText.Contains(RM.GetString("_(Recipe Name)_")) Then
                If IsNothing(C.Ration.Recipe) = False Then
                    HeaderText = HeaderText.Replace(RM.GetString("_(Recipe Name)_"), C.Ration.Recipe.Name)
                Else
                    HeaderText = HeaderText.Replace(RM.GetString("_(Recipe Name)_"), "")
                End If
            End If
            ' The version token becomes the localised word for "Version" followed by
            ' Major.Minor.Build of the running assembly; the revision part is left out.
            HeaderText = HeaderText.Replace(RM.GetString("_(Program Version)_"), RM.GetString("Version") & " " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build)

            ' set the  page footer text
            FooterText = My.Settings.ReportFooter
            ' The footer gets exactly the same substitutions as the header, so one token list
            ' serves both templates.
            FooterText = FooterText.Replace(RM.GetString("_(Farm Name)_"), Farm.Name)
            FooterText = FooterText.Replace(RM.GetString("_(Company Name)_"), My.Settings.CompanyName)
            FooterText = FooterText.Replace(RM.GetString("_(User Name)_"), My.Settings.UserName)
            FooterText = FooterText.Replace(RM.GetString("_(Short Date)_"), Format(Now(), "Short Date"))
            FooterText = FooterText.Replace(RM.GetString("_(Long Date)_"), Format(Now(), "Long Date"))
            FooterText = FooterText.Replace(RM.GetString("_(Phone)_"), My.Settings.UserPhone)
            FooterText = FooterText.Replace(RM.GetString("_(Company Phone)_"), My.Settings.CompanyPhone)
            FooterText = FooterText.Replace(RM.GetString("_(Fax)_"), My.Settings.UserFax)
            FooterText = FooterText.Replace(RM.GetString("_(EMail)_"), My.Settings.UserEmail)
            FooterText = FooterText.Replace(RM.GetString("_(Company Fax)_"), My.Settings.CompanyFax)
            FooterText = FooterText.Replace(RM.GetString("_(Current Date/Time)_"), Format(Now(), "g"))
            If FooterText.Contains(RM.GetString("_(Recipe Name)_")) Then
                If IsNothing(C.Ration.Recipe) = False Then
                    FooterText = FooterText.Replace(RM.GetString("_(Recipe Name)_"), C.Ration.Recipe.Name)
                Else
                    FooterText = FooterText.Replace(RM.GetString("_(Recipe Name)_"), "")
                End If
            End If
            FooterText = FooterText.Replace(RM.GetString("_(Program Version)_"), RM.GetString("Version") & " " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build)

            ' prepare content for the report's header
            Header = New RenderTable

            ' Footer stays Nothing when the footer text is empty, and then no page footer is set
            ' on the layout.
            Footer = Nothing

            ' use the program logo as header image
            ReportLogo = New RenderImage()
            ReportLogo.Image = r.picLogo.Image

            If IsNothing(NutrientContributionsReport) = False Then NutrientContributionsReport.ProgressBar.Value += 1

            ' The disclaimer setting only changes the footer font size: 6 points with the
            ' disclaimer and 8 points without it, both in the program font.
            If My.Settings.UseDisclaimer = False Then
                ' plain old way
                If FooterText <> "" Then
                    Footer = New RenderText(FooterText, New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular))
                End If
            Else
                ' using disclaimer
                If FooterText <> "" Then
                    Footer = New RenderText(FooterText, New Font(My.Settings.ProgramFont.Name, 6, FontStyle.Regular))
                Else

                End If
            End If
            If IsNothing(Footer) = False Then
                Footer.Style.TextAlignHorz = AlignHorzEnum.Center
            End If
            If IsNothing(NutrientContributionsReport) = False Then NutrientContributionsReport.ProgressBar.Value += 1

            ' There are four header cases. Text with a logo puts the logo in cell (0,0) and bold
            ' 12-point text in cell (0,1), 2 cm tall. Text alone is 1.5 cm tall. A logo alone is 2
            ' cm tall. With neither, the header is empty. Y is set to where the body starts, 0.5
            ' cm below the header's height.
            If HeaderText <> "" Then

                If IsNothing(r.picLogo.Image) = False Then
                    ' header with text and logo
                    Header.Cells(0, 0).Style.ImageAlign.StretchHorz = True
                    Header.Cells(0, 0).Style.ImageAlign.StretchVert = True
                    Header.Cells(0, 0).Style.ImageAlign.AlignHorz = ImageAlignHorzEnum.Center
                    Header.Cells(0, 0).Style.ImageAlign.AlignVert = ImageAlignVertEnum.Center
                    Header.Cells(0, 0).RenderObject = ReportLogo
                    Header.Cells(0, 1).Style.Font = New Font(My.Settings.ProgramFont.Name, 12, FontStyle.Bold)
                    Header.Cells(0, 1).Style.TextAlignHorz = AlignHorzEnum.Center
                    Header.Cells(0, 1).Style.TextAlignVert = AlignVertEnum.Center
                    Header.Cells(0, 1).Text = HeaderText
                    Header.Height = New Unit(2, UnitTypeEnum.Cm)
                    ' Reading Rows(1) adds a second, 0.5 cm row under the 1.5 cm logo row, which
                    ' makes up the 2 cm header height.
                    Header.Rows(0).Height = New Unit(1.5, UnitTypeEnum.Cm)
                    Header.Rows(1).Height = New Unit(0.5, UnitTypeEnum.Cm)
                    Y = 2.5
                Else
                    ' header with text only
                    Header.Cells(0, 0).Style.TextAlignHorz = AlignHorzEnum.Center
                    Header.Cells(0, 0).Text = HeaderText
                    Header.Height = New Unit(1.5, UnitTypeEnum.Cm)
                    Header.Rows(0).Height = New Unit(1.5, UnitTypeEnum.Cm)
                    Y = 2
                End If

            Else
                ' no text in header, add logo if present
                If IsNothing(r.picLogo.Image) = False Then
                    Header.Cells(0, 0).Style.ImageAlign.StretchHorz = True
                    Header.Cells(0, 0).Style.ImageAlign.StretchVert = True
                    Header.Cells(0, 0).Style.ImageAlign.AlignHorz = ImageAlignHorzEnum.Center
                    Header.Cells(0, 0).Style.ImageAlign.AlignVert = ImageAlignVertEnum.Center
                    Header.Cells(0, 0).RenderObject = ReportLogo
                    Header.Height = New Unit(2, UnitTypeEnum.Cm)
                    Header.Rows(0).Height = New Unit(1.5, UnitTypeEnum.Cm)
                    Header.Rows(1).Height = New Unit(0.5, UnitTypeEnum.Cm)
                    Y = 2.5
                Else
                    Y = 2
                End If
            End If

            BegY = Y
            If IsNothing(NutrientContributionsReport) = False Then NutrientContributionsReport.ProgressBar.Value += 1

            ' create page layout
            Layout = New PageLayout()
            Layout.PageSettings = New C1.C1Preview.C1PageSettings()
            ' When there is neither header text nor a logo, no cell was touched, so the table has
            ' no rows and no page header is assigned.
            If Header.Rows.Count > 0 Then Layout.PageHeader = Header
            If IsNothing(Footer) = False Then Layout.PageFooter = Footer
            ' Every margin is 0.635 cm, which is a quarter inch. X below starts at the same value,
            ' so the title lines up with the left margin.
            Layout.PageSettings.TopMargin = New Unit(0.635, UnitTypeEnum.Cm)
            Layout.PageSettings.BottomMargin = New Unit(0.635, UnitTypeEnum.Cm)
            Layout.PageSettings.LeftMargin = New Unit(0.635, UnitTypeEnum.Cm)
            Layout.PageSettings.RightMargin = New Unit(0.635, UnitTypeEnum.Cm)
            Layout.PageSettings.Landscape = IsLandscape
            Apply_Watermark(Layout)

            X = 0.635
            ' start rendering the report

            Doc.PageLayout = Layout

            ' DefaultZoom is stored as a percentage, so a setting of 100 gives a zoom factor of
            ' 1.0.
            r.PrintPreview.PreviewPane.ZoomFactor = My.Settings.DefaultZoom / 100

            ReportTitleText = C.Name & " - " & RM.GetString("Nutrient Contributions Report")

            r.Text = ReportTitleText
            ' create the report table title and loop vars

            TitleTable = New RenderTable()

            ' ReportTitle builds the title object at the current X and Y, and its result replaces
            ' the empty table made on the line before.
            TitleTable = ReportTitle(Doc, ReportTitleText, X, Y, -1)

            ' add title object to the body
            Doc.Body.Children.Add(TitleTable)

            ' start with horizontal position for tables and charts
            X = 1.295

            ' start 0.5 after current 

            Y += 0.5

            ' The table is indented to 1.295 cm and starts 0.5 cm below the title's Y. It splits
            ' vertically only when it is too large for a page, and horizontally whenever needed,
            ' so a wide table can run across pages.
            ContributionsTable = Nutrient_Contributions_Table(C, OutputLabels, OutputNames)
            ContributionsTable.X = New Unit(X, UnitTypeEnum.Cm)
            ContributionsTable.Y = New Unit(Y, UnitTypeEnum.Cm)
            ContributionsTable.Style.FlowAlign = FlowAlignEnum.Far
            ContributionsTable.SplitVertBehavior = SplitBehaviorEnum.SplitIfLarge
            ContributionsTable.SplitHorzBehavior = SplitBehaviorEnum.SplitIfNeeded
            Doc.Body.Children.Add(ContributionsTable)

            If AddCharts = True Then
                ' The chart stays on the table's page only when there is one label and the table's
                ' bottom plus a 0.3 cm gap is under 16 cm. For example, Y = 3 with a 10 cm table
                ' gives 13.3, so the charts start at 13.3 cm. Otherwise a page break is added and
                ' Y goes back to BegY.
                If OutputLabels.Count = 1 And Y + ContributionsTable.Height.Value + 0.3 < 16 Then
                    'there is enough space left to add the chart on the same page as the table
                    Y += ContributionsTable.Height.Value + 0.3

                Else
                    'start on a new page with the chart
                    Dim EmptyObj As New RenderEmpty()
                    ' add forced page break
                    EmptyObj.BreakBefore = BreakEnum.Page
                    ' add it to the report
                    Doc.Body.Children.Add(EmptyObj)

                    Y = BegY

                End If


                ' Nutrient_Contributions_Charts fills ValueNames alongside the images it returns.
                ' ValueNames(i) is read for each image, so it needs at least as many entries as
                ' there are charts.
                Dim ValueNames As New List(Of String)

                Dim ValuesCharts As List(Of Image) = Nutrient_Contributions_Charts(C, OutputLabels, OutputNames, ValueNames)

                If ValuesCharts.Count > 0 Then
                    ' Each chart is 18 × 10 cm at the current X and Y. A non-blank caption goes
                    ' 0.1 cm below the chart, is 1 cm tall and is followed by a 0.3 cm gap, so a
                    ' captioned chart moves Y by 11.4 cm. An uncaptioned chart moves it by 10.3
                    ' cm.
                    For i As Integer = 0 To ValuesCharts.Count - 1
                        Dim ValueChart As New RenderImage
                        ValueChart.Image = ValuesCharts(i)
                        ValueChart.X = New Unit(X, UnitTypeEnum.Cm)
                        ValueChart.Y = New Unit(Y, UnitTypeEnum.Cm)
                        ValueChart.Style.FlowAlign = FlowAlignEnum.Far
                        ValueChart.SplitVertBehavior = SplitBehaviorEnum.SplitIfLarge
                        ValueChart.SplitHorzBehavior = SplitBehaviorEnum.SplitIfNeeded
                        ValueChart.Height = New Unit(10, UnitTypeEnum.Cm)
                        ValueChart.Width = New Unit(18, UnitTypeEnum.Cm)
                        Doc.Body.Children.Add(ValueChart)
                        If Strings.Trim(ValueNames(i)) <> "" Then
                            Y += ValueChart.Height.Value + 0.1
                            Dim ValueText As New RenderText
                            ValueText.Text = ValueNames(i)
                            ValueText.X = New Unit(X, UnitTypeEnum.Cm)
                            ValueText.Y = New Unit(Y, UnitTypeEnum.Cm)
                            ValueText.Height = New Unit(1, UnitTypeEnum.Cm)
                            Doc.Body.Children.Add(ValueText)
                            Y += ValueText.Height.Value + 0.3
                        Else
                            Y += ValueChart.Height.Value + 0.3
                        End If

                        ' Once Y passes 20 cm, a page break is added unless this was the last
                        ' chart. Starting from BegY = 2.5, captioned charts take Y to 13.9 and
                        ' then to 25.3, so two fit on each page. Without captions Y goes 12.8 and
                        ' then 23.1, which also gives two per page.
                        If Y > 20 Then
                            If i < ValuesCharts.Count - 1 Then
                                'start new page
                                Dim EmptyObj As New RenderEmpty()
                                ' add forced page break
                                EmptyObj.BreakBefore = BreakEnum.Page
                                ' add it to the report
                                Doc.Body.Children.Add(EmptyObj)

                                Y = BegY
                            End If
                        End If
                    Next
                End If
            End If
            ' Generate lays out all the pages before the progress bar is finished and the form is
            ' shown.
            Doc.Generate()
            If IsNothing(NutrientContributionsReport) = False Then
                ' The loop steps the bar one unit at a time and stops one below its maximum; the
                ' bar is hidden right after.
                If NutrientContributionsReport.ProgressBar.Value < NutrientContributionsReport.ProgressBar.Maximum Then
                    For i As Integer = NutrientContributionsReport.ProgressBar.Value + 1 To NutrientContributionsReport.ProgressBar.Maximum - 1
                        NutrientContributionsReport.ProgressBar.Value += 1
                    Next
                End If
            End If
            If IsNothing(NutrientContributionsReport) = False Then NutrientContributionsReport.ProgressBar.Visible = False
            ' The form is sized to 85% of MainForm's client width and 88% of its client height.
            ' The Single products are converted to whole pixels for Size.
            r.Size = New Size(0.85 * MainForm.ClientSize.Width, 0.88 * MainForm.ClientSize.Height)

            r.Show()

        End If

    End Sub

#End Region


#End Region

End Module

' Builds and opens a print-preview report that compares between one and ten ration shots side by
' side. Header and footer text come from user settings, with localized placeholder tokens replaced
' by farm, company, user, date and version values. That text sets the page layout: logo, margins
' and watermark. The body then receives a title, a summary of the first shot, an ingredient table,
' a results table and, when any shot has notes, a notes table. The layout must be assigned before
' body content is added, and the document is generated before the form is shown.
#Region "Imports"
Imports C1.C1Preview
Imports System.Drawing.Text
Imports System.IO.Path
Imports C1.C1Excel
Imports ADODB
Imports JALNENEX.Cattle_Class_Library
#End Region

Partial Module mod_ReportsCode

#Region "Ration Shot Report Code"
    Public Sub Create_Ration_Shots_Report(ByVal CattleName As String, ByVal DMBasis As Boolean, ByVal RationShots As List(Of JALNENEX.Cattle_Class_Library.clsCattle))
        ' An empty list, a missing list or a list of more than ten shots returns without creating
        ' a form. The later use of RationShots(0) depends on this check having rejected an empty
        ' list.
        If IsNothing(RationShots) OrElse RationShots.Count = 0 OrElse RationShots.Count > 10 Then Return

        ' vWidth is set by whichever header branch runs: 2.75 when a logo is present, otherwise 2.
        Dim iNumberOfColumns, vWidth As Single
        iNumberOfColumns = RationShots.Count

        Dim fReport = New frmReport
        fReport.MdiParent = MainForm

        ' A failed logo assignment is treated the same as having no logo, which in turn decides
        ' which header layout is built below.
        If ProgramLogo IsNot Nothing Then
            Try
                fReport.picLogo.Image = ProgramLogo
            Catch ex As Exception
                fReport.picLogo.Image = Nothing
            End Try
        Else
            fReport.picLogo.Image = Nothing
        End If

        Dim Doc As C1.C1Preview.C1PrintDocument = fReport.Doc
        With fReport.Doc
            .Clear()
            Dim ReportHeader As String = My.Settings.ReportHeader
            ' Tokens are looked up through RM, so the text that gets replaced is the localized
            ' form of each token, and every occurrence is replaced.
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
            ReportHeader = ReportHeader.Replace(RM.GetString("_(Recipe Name)_"), "")
            ReportHeader = ReportHeader.Replace(RM.GetString("_(Program Version)_"), RM.GetString("Version") & " " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build)

            Dim ReportFooter As String
            ' With UseDisclaimer on, the disclaimer text replaces the normal footer and receives
            ' the same token substitution.
            If Not My.Settings.UseDisclaimer Then
                ReportFooter = My.Settings.ReportFooter
            Else
                ReportFooter = My.Settings.Disclaimer
            End If
            ReportFooter = ReportFooter.Replace(RM.GetString("_(Farm Name)_"), Farm.Name)
            ReportFooter = ReportFooter.Replace(RM.GetString("_(Company Name)_"), My.Settings.CompanyName)
            ReportFooter = ReportFooter.Replace(RM.GetString("_(User Name)_"), My.Settings.UserName)
            ReportFooter = ReportFooter.Replace(RM.GetString("_(Short Date)_"), Format(Now, "Short Date"))
            ReportFooter = ReportFooter.Replace(RM.GetString("_(Long Date)_"), Format(Now, "Long Date"))
            ReportFooter = ReportFooter.Replace(RM.GetString("_(Phone)_"), My.Settings.UserPhone)
            ReportFooter = ReportFooter.Replace(RM.GetString("_(Company Phone)_"), My.Settings.CompanyPhone)
            ReportFooter = ReportFooter.Replace(RM.GetString("_(Fax)_"), My.Settings.UserFax)
            ReportFooter = ReportFooter.Replace(RM.GetString("_(EMail)_"), My.Settings.UserEmail)
            ReportFooter = ReportFooter.Replace(RM.GetString("_(Company Fax)_"), My.Settings.CompanyFax)
            ReportFooter = ReportFooter.Replace(RM.GetString("_(Current Date/Time)_"), Format(Now, "g"))
            ReportFooter = ReportFooter.Replace(RM.GetString("_(Recipe Name)_"), "")
            ReportFooter = ReportFooter.Replace(RM.GetString("_(Program Version)_"), RM.GetString("Version") & " " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build)

            Dim head As New RenderTable
            ' foot stays Nothing when the footer text is empty, and in that case no page footer is
            ' set later.
            Dim foot As RenderText = Nothing
            Dim logo As New RenderImage
            logo.Image = fReport.picLogo.Image
            If Not My.Settings.UseDisclaimer Then
                If Not ReportFooter = "" Then
                    foot = New RenderText(ReportFooter, New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular))
                End If
            Else
                If Not ReportFooter = "" Then
                    ' Disclaimer footers use 6 pt instead of 8 pt, so longer legal text takes less
                    ' room.
                    foot = New RenderText(ReportFooter, New Font(My.Settings.ProgramFont.Name, 6, FontStyle.Regular))
                End If
            End If
            If Not foot Is Nothing Then
                foot.Style.TextAlignHorz = AlignHorzEnum.Center
            End If
            If Not ReportHeader = "" Then
                ' With both a logo and header text, the logo fills cell (0,0) and the bold 12 pt
                ' header text sits in cell (0,1). Referencing Rows(1) gives a 2 cm header made of
                ' a 1.5 cm row and a 0.5 cm row.
                If Not fReport.picLogo.Image Is Nothing Then
                    head.Cells(0, 0).Style.ImageAlign.StretchHorz = True
                    head.Cells(0, 0).Style.ImageAlign.StretchVert = True
                    head.Cells(0, 0).Style.ImageAlign.AlignHorz = ImageAlignHorzEnum.Center
                    head.Cells(0, 0).Style.ImageAlign.AlignVert = ImageAlignVertEnum.Center
                    head.Cells(0, 0).RenderObject = logo
                    head.Cells(0, 1).Style.Font = New Font(My.Settings.ProgramFont.Name, 12, FontStyle.Bold)
                    head.Cells(0, 1).Style.TextAlignHorz = AlignHorzEnum.Center
                    head.Cells(0, 1).Style.TextAlignVert = AlignVertEnum.Center
                    head.Cells(0, 1).Text = ReportHeader
                    head.Height = New C1.C1Preview.Unit(2, UnitTypeEnum.Centimeter)
                    head.Rows(0).Height = New C1.C1Preview.Unit(1.5, UnitTypeEnum.Centimeter)
                    head.Rows(1).Height = New C1.C1Preview.Unit(0.5, UnitTypeEnum.Centimeter)
                    vWidth = CType(2.75, Single)
                Else
                    ' With header text and no logo, the table has a single centered 1 cm row.
                    head.Cells(0, 0).Style.TextAlignHorz = AlignHorzEnum.Center
                    head.Cells(0, 0).Text = ReportHeader
                    head.Height = New C1.C1Preview.Unit(1, UnitTypeEnum.Centimeter)
                    head.Rows(0).Height = New C1.C1Preview.Unit(1, UnitTypeEnum.Centimeter)
                    vWidth = CType(2, Single)
                End If
            Else
                If Not fReport.picLogo.Image Is Nothing Then
                    head.Cells(0, 0).Style.ImageAlign.StretchHorz = True
                    head.Cells(0, 0).Style.ImageAlign.StretchVert = True
                    head.Cells(0, 0).Style.ImageAlign.AlignHorz = ImageAlignHorzEnum.Center
                    head.Cells(0, 0).Style.ImageAlign.AlignVert = ImageAlignVertEnum.Center
                    head.Cells(0, 0).RenderObject = logo
                    head.Height = New C1.C1Preview.Unit(2, UnitTypeEnum.Centimeter)
                    head.Rows(0).Height = New C1.C1Preview.Unit(1.5, UnitTypeEnum.Centimeter)
                    head.Rows(1).Height = New C1.C1Preview.Unit(0.5, UnitTypeEnum.Centimeter)
                    vWidth = CType(2.75, Single)
                Else
                    ' With neither header text nor a logo, no cell is touched, so the table keeps
                    ' zero rows and the check below leaves the page header unset.
                    vWidth = 2
                End If
            End If

            pl = New PageLayout
            pl.PageSettings = New C1.C1Preview.C1PageSettings
            If (head.Rows.Count > 0) Then
                pl.PageHeader = head
            End If
            If (Not foot Is Nothing) Then
                pl.PageFooter = foot
            End If
            ' The 0.635 cm margins equal a quarter inch. The bottom margin doubles to 1.27 cm when
            ' a disclaimer is shown.
            pl.PageSettings.TopMargin = New C1.C1Preview.Unit(0.635, UnitTypeEnum.Centimeter)
            pl.PageSettings.Landscape = False
            If Not My.Settings.UseDisclaimer Then
                pl.PageSettings.BottomMargin = New C1.C1Preview.Unit(0.635, UnitTypeEnum.Centimeter)
            Else
                pl.PageSettings.BottomMargin = New C1.C1Preview.Unit(1.27, UnitTypeEnum.Centimeter)
            End If
            pl.PageSettings.LeftMargin = New C1.C1Preview.Unit(0.635, UnitTypeEnum.Centimeter)
            pl.PageSettings.RightMargin = New C1.C1Preview.Unit(0.635, UnitTypeEnum.Centimeter)
            If Not IsNothing(pl.PageFooter) Then
                ' The top padding keeps the footer text slightly apart from the body content above
                ' it.
                pl.PageFooter.Style.Padding.Top = New C1.C1Preview.Unit(0.1, UnitTypeEnum.Centimeter)
            End If

            ' The watermark is applied to the layout before the layout is assigned to the
            ' document, so every page uses it.
            Apply_Watermark(pl)

            .PageLayout = pl
        End With

        ' Doc is the same object as fReport.Doc. Up to five shots are placed inline so the
        ' ingredient and results tables can sit next to each other. With six or more shots, blocks
        ' stack vertically.
        With Doc
            If RationShots.Count <= 5 Then
                .Stacking = StackingRulesEnum.InlineLeftToRight
            Else
                .Stacking = StackingRulesEnum.BlockTopToBottom
            End If

            Dim tTitle As New RenderTable
            Dim tSummary As New RenderTable
            tTitle = ReportTitle(Doc, RM.GetString("Ration Shots") & " (" & CattleName & ")")
            ' The summary is built from the first shot only.
            tSummary = Summary(Doc, RationShots(0))

            .Body.Children.Add(tTitle)
            ' These 20 cm wide empty blocks act as line breaks in inline stacking, pushing the
            ' next table onto its own line. They also add vertical spacing.
            .Body.Children.Add(New RenderEmpty(New C1.C1Preview.Unit(20, UnitTypeEnum.Centimeter), New C1.C1Preview.Unit(0.5, UnitTypeEnum.Centimeter)))
            .Body.Children.Add(tSummary)
            .Body.Children.Add(New RenderEmpty(New C1.C1Preview.Unit(20, UnitTypeEnum.Centimeter), New C1.C1Preview.Unit(0.5, UnitTypeEnum.Centimeter)))

            Dim tHeader As New RenderTable
            Dim vColWidth As Single = CType(0.75, Single)
            Dim tIngredients As New RenderTable
            Dim tRationResults As New RenderTable
            Dim tNotes As New RenderTable
            ' CInt rounds 0.75 to 1.
            Dim vMax_Composite As Integer = CInt(vColWidth)

            tIngredients = Ration_Shot_Rations(Doc, DMBasis, RationShots)
            tRationResults = Ration_Shot_Results(Doc, RationShots)

            ' With StretchRows set to None, the ingredient rows keep their natural height instead
            ' of stretching to fill the page.
            tIngredients.StretchRows = StretchTableEnum.None
            .Body.Children.Add(tIngredients)
            If RationShots.Count <= 5 Then
                ' A 0.5 cm wide, zero-height spacer separates the ingredient and results tables
                ' when they sit side by side.
                .Body.Children.Add(New RenderEmpty(New C1.C1Preview.Unit(0.5, UnitTypeEnum.Centimeter), New C1.C1Preview.Unit(0, UnitTypeEnum.Centimeter)))
            End If
            ' With more than five shots the results would not fit under the ingredients, so they
            ' start on a new page.
            If RationShots.Count > 5 Then tRationResults.BreakBefore = BreakEnum.Page
            .Body.Children.Add(tRationResults)

            Dim bHasNotes As Boolean = False
            ' The scan stops at the first shot whose trimmed notes are not blank. The notes table
            ' and its 1 cm spacer are added only in that case.
            For A As Integer = 0 To RationShots.Count - 1
                If Trim(RationShots.Item(A).Notes) <> "" Then bHasNotes = True : Exit For
            Next
            If bHasNotes Then
                tNotes = Ration_Shot_Notes(Doc, RationShots)
                .Body.Children.Add(New RenderEmpty(New C1.C1Preview.Unit(20, UnitTypeEnum.Centimeter), New C1.C1Preview.Unit(1, UnitTypeEnum.Centimeter)))
                .Body.Children.Add(tNotes)
            End If

            ' DefaultZoom is a percentage, so a setting of 125 gives a zoom factor of 1.25.
            fReport.PrintPreview.PreviewPane.ZoomFactor = My.Settings.DefaultZoom / 100

            ' The document is generated after all body content is added, so the preview shows the
            ' finished pages.
            Doc.Generate()
            ' The report name is appended to the form's existing caption rather than replacing it.
            fReport.Text &= RM.GetString("Ration Shots") & " (" & CattleName & ")"
            ' The form is sized to 85% of the main window's client width and 88% of its height, so
            ' a 1000 by 800 client area gives an 850 by 704 form.
            fReport.Size = New System.Drawing.Size(0.85 * (MainForm.ClientSize.Width), (0.88) * (MainForm.ClientSize.Height))

            fReport.Show()
        End With
    End Sub

#End Region 'Ration Shot Report
End Module

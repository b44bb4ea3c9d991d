' Builds the group/ration comparison report and shows it in a new report window inside the main
' form. Header and footer templates from settings get their placeholders filled in. A page header
' table is built from the header text and optional logo, and the page is set to landscape with
' fixed margins and a watermark. The body gets a title, a blank gap and the comparison table built
' from the location and cattle name lists, and then the document is generated. The header branch
' sets UsableHeight, which positions both the title and the comparison table, so header layout and
' body placement depend on each other.
Imports C1.C1Preview

Partial Module mod_ReportsCode

    '******************************************************************************************************************************
    'Peform Group_Ration_Comparison_Report: Puts a Group_Ration_Comparison_Report together and displays it in a separate form.
    '******************************************************************************************************************************
    Public Sub Group_Ration_Comparison_Report(ByVal LocationNames As ArrayList, ByVal CattleNames As ArrayList)

        'Create an instance of the reporting form
        Dim RptForm As New frmReport With {.MdiParent = MainForm}
        ' Both values are in inches. UsableWidth ends up as the left margin (0.635) and is used as
        ' the X position of body elements. UsableHeight is set by the header branch below and
        ' becomes the Y position of the comparison table.
        Dim UsableWidth As Single, UsableHeight As Single
        Dim PageLayout As C1.C1Preview.PageLayout

        ' If the logo cannot be assigned, the picture box is cleared. Every later layout decision
        ' checks picLogo.Image rather than ProgramLogo, so a failed assignment falls back to the
        ' no-logo layout.
        If (ProgramLogo Is Nothing) = False Then
            Try
                RptForm.picLogo.Image = ProgramLogo
            Catch ex As Exception
                RptForm.picLogo.Image = Nothing
            End Try
        Else
            RptForm.picLogo.Image = Nothing
        End If

        ' Doc and RptForm.Doc are the same document object, so the two names below act on one
        ' document.
        Dim Doc As C1.C1Preview.C1PrintDocument = RptForm.Doc

        'Clear any text from the document (not really necessary, but good practice)
        RptForm.Doc.Clear()

        '----------------------------------------------------------------------
        'the next several lines define the report header and footer for each page
        '----------------------------------------------------------------------
        Dim ReportHeader As String = My.Settings.ReportHeader
        Dim ReportFooter As String = My.Settings.ReportFooter

        'get rid of the variables to be substituted
        ReportHeader = ReportHeader.Replace(RM.GetString("_(Farm Name)_"), Farm.Name)
        ReportHeader = ReportHeader.Replace(RM.GetString("_(Company Name)_"), My.Settings.CompanyName)
        ReportHeader = ReportHeader.Replace(RM.GetString("_(User Name)_"), My.Settings.UserName)
        ' Now is read separately for each date placeholder, so the dates show when the report was
        ' built, in the named short and long date formats.
        ReportHeader = ReportHeader.Replace(RM.GetString("_(Short Date)_"), Format(Now, "Short Date"))
        ReportHeader = ReportHeader.Replace(RM.GetString("_(Long Date)_"), Format(Now, "Long Date"))
        ReportHeader = ReportHeader.Replace(RM.GetString("_(Phone)_"), My.Settings.UserPhone)
        ReportHeader = ReportHeader.Replace(RM.GetString("_(Company Phone)_"), My.Settings.CompanyPhone)
        ReportHeader = ReportHeader.Replace(RM.GetString("_(Fax)_"), My.Settings.UserFax)
        ReportHeader = ReportHeader.Replace(RM.GetString("_(EMail)_"), My.Settings.UserEmail)
        ReportHeader = ReportHeader.Replace(RM.GetString("_(Company Fax)_"), My.Settings.CompanyFax)
        ' The recipe name placeholder is replaced with empty text because no recipe is passed to
        ' this report.
        ReportHeader = ReportHeader.Replace(RM.GetString("_(Recipe Name)_"), "")
        ' Builds the version from Major.Minor.Build only, leaving out Revision. A build 3.1.7
        ' gives the resource's "Version" text followed by " 3.1.7".
        ReportHeader = ReportHeader.Replace(RM.GetString("_(Program Version)_"), RM.GetString("Version") & " " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build)

        ' The footer repeats the header's substitutions one for one, so a placeholder added to one
        ' block must also be added to the other.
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
        ReportFooter = ReportFooter.Replace(RM.GetString("_(Recipe Name)_"), "")
        ReportFooter = ReportFooter.Replace(RM.GetString("_(Program Version)_"), RM.GetString("Version") & " " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build)
        '----------------------------------------------------------------------

        'Now we put together the page header, with 2 cells.  The 1st cell will hold 
        'the logo image.  The 2nd cell will hold the report header.
        Dim RgnPageHeader As New C1.C1Preview.RenderTable

        'Rendertext for the footer.  
        Dim RgnPageFooter As C1.C1Preview.RenderText = Nothing

        'Here is the report logo, which goes in the 1st cell of the page header.
        Dim Header_Img As New RenderImage
        Header_Img.Image = RptForm.picLogo.Image

        ' A non-empty footer is set in 8 point type, or 6 point when the disclaimer setting is on.
        ' An empty footer leaves RgnPageFooter as Nothing, so the layout gets no footer.
        If My.Settings.UseDisclaimer = False Then
            If ReportFooter <> "" Then
                RgnPageFooter = New C1.C1Preview.RenderText(ReportFooter, New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular))
            End If
        Else
            If ReportFooter <> "" Then
                RgnPageFooter = New C1.C1Preview.RenderText(ReportFooter, New Font(My.Settings.ProgramFont.Name, 6, FontStyle.Regular))
            End If
        End If
        If (RgnPageFooter Is Nothing) = False Then RgnPageFooter.Style.TextAlignHorz = AlignHorzEnum.Center

        ' There are four cases. Header text with a logo puts the image in cell (0,0) and the text
        ' in cell (0,1) in a 2 inch table, giving UsableHeight 2.5. Text alone gives a single 1.5
        ' inch cell and UsableHeight 2. A logo alone gives the image layout with UsableHeight 2.5.
        ' With neither, no cell is touched and UsableHeight is 2.
        If ReportHeader <> "" Then
            If (RptForm.picLogo.Image Is Nothing) = False Then
                ' The image is stretched both ways and centred, so it fills the 1.5 inch first row
                ' whatever its own size.
                RgnPageHeader.Cells(0, 0).Style.ImageAlign.StretchHorz = True
                RgnPageHeader.Cells(0, 0).Style.ImageAlign.StretchVert = True
                RgnPageHeader.Cells(0, 0).Style.ImageAlign.AlignHorz = ImageAlignHorzEnum.Center
                RgnPageHeader.Cells(0, 0).Style.ImageAlign.AlignVert = ImageAlignVertEnum.Center
                RgnPageHeader.Cells(0, 0).RenderObject = Header_Img
                RgnPageHeader.Cells(0, 1).Style.Font = New Font(My.Settings.ProgramFont.Name, 12, FontStyle.Bold)
                RgnPageHeader.Cells(0, 1).Style.TextAlignHorz = AlignHorzEnum.Center
                RgnPageHeader.Cells(0, 1).Style.TextAlignVert = AlignVertEnum.Center
                RgnPageHeader.Cells(0, 1).Text = ReportHeader
                RgnPageHeader.Height = New C1.C1Preview.Unit(2.0, C1.C1Preview.UnitTypeEnum.Inch)
                RgnPageHeader.Rows(0).Height = New C1.C1Preview.Unit(1.5, C1.C1Preview.UnitTypeEnum.Inch)
                ' The 0.5 inch second row is never given content. It only adds space below the
                ' logo row, which is why the table height is 2.0 rather than 1.5.
                RgnPageHeader.Rows(1).Height = New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Inch)
                UsableHeight = 2.5
            Else
                RgnPageHeader.Cells(0, 0).Style.TextAlignHorz = AlignHorzEnum.Center
                RgnPageHeader.Cells(0, 0).Text = ReportHeader
                RgnPageHeader.Height = New C1.C1Preview.Unit(1.5, C1.C1Preview.UnitTypeEnum.Inch)
                RgnPageHeader.Rows(0).Height = New C1.C1Preview.Unit(1.5, C1.C1Preview.UnitTypeEnum.Inch)
                UsableHeight = 2
            End If
        Else
            If (RptForm.picLogo.Image Is Nothing) = False Then
                RgnPageHeader.Cells(0, 0).Style.ImageAlign.StretchHorz = True
                RgnPageHeader.Cells(0, 0).Style.ImageAlign.StretchVert = True
                RgnPageHeader.Cells(0, 0).Style.ImageAlign.AlignHorz = ImageAlignHorzEnum.Center
                RgnPageHeader.Cells(0, 0).Style.ImageAlign.AlignVert = ImageAlignVertEnum.Center
                RgnPageHeader.Cells(0, 0).RenderObject = Header_Img
                RgnPageHeader.Height = New C1.C1Preview.Unit(2.0, C1.C1Preview.UnitTypeEnum.Inch)
                RgnPageHeader.Rows(0).Height = New C1.C1Preview.Unit(1.5, C1.C1Preview.UnitTypeEnum.Inch)
                RgnPageHeader.Rows(1).Height = New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Inch)
                UsableHeight = 2.5
            Else
                UsableHeight = 2
            End If
        End If

        'Set up the page layout - header, footer, and margins.
        PageLayout = New C1.C1Preview.PageLayout With {.PageSettings = New C1PageSettings}

        ' The header table is attached only when the branches above created at least one row. In
        ' the case with no header text and no logo it stays empty and the page has no header.
        If RgnPageHeader.Rows.Count > 0 Then
            PageLayout.PageHeader = RgnPageHeader
        End If

        If (RgnPageFooter Is Nothing) = False Then
            PageLayout.PageFooter = RgnPageFooter
        End If
        ' All four margins are 0.635 inch, and the same figure is reused as UsableWidth so body
        ' elements line up with the left margin.
        PageLayout.PageSettings.TopMargin = New C1.C1Preview.Unit(0.635, C1.C1Preview.UnitTypeEnum.Inch)
        PageLayout.PageSettings.BottomMargin = New C1.C1Preview.Unit(0.635, C1.C1Preview.UnitTypeEnum.Inch)
        PageLayout.PageSettings.LeftMargin = New C1.C1Preview.Unit(0.635, C1.C1Preview.UnitTypeEnum.Inch)
        PageLayout.PageSettings.RightMargin = New C1.C1Preview.Unit(0.635, C1.C1Preview.UnitTypeEnum.Inch)
        PageLayout.PageSettings.Landscape = True

        'Set the left margin to 0.635.  This will be the starting x position of all the report elements.
        UsableWidth = 0.635

        'Put the watermark on the document.
        Apply_Watermark(PageLayout)

        ' The layout is assigned before any body content is added and before Generate, so every
        ' generated page gets this header, footer and watermark.
        Doc.PageLayout = PageLayout

        'Set the report form zoom factor.
        RptForm.PrintPreview.PreviewPane.ZoomFactor = CDbl(My.Settings.DefaultZoom) / 100

        'Set the text at the top of the report form.
        RptForm.Text = RM.GetString("Group/Ration Comparison Report")

        'The next lines assemble the report: Title, a blank space, then the Group_Ration_Comparison_Report. First add the Title

        Dim Rgn_Table1 As New C1.C1Preview.RenderTable

        With Doc
            'Place the report title into Rgn_Table1.
            Rgn_Table1 = ReportTitle(Doc, RM.GetString("Group/Ration Comparison Report"), UsableWidth, UsableHeight, -1)
            .Body.Children.Add(Rgn_Table1)

            'Add a blank space to the page.
            .Body.Children.Add(New C1.C1Preview.RenderEmpty(New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Inch)))

            Dim Rgn_Table2 As New C1.C1Preview.RenderTable
            ' The two name lists are passed unchanged to the table builder, which decides the rows
            ' and columns of the comparison.
            Rgn_Table2 = Group_Ration_Comparison_Report_Table(Doc, LocationNames, CattleNames)
            ' The table's X and Y are set explicitly from UsableWidth and UsableHeight. With a
            ' logo that is 0.635 by 2.5 inches, without one 0.635 by 2 inches.
            Rgn_Table2.X = New Unit(UsableWidth, C1.C1Preview.UnitTypeEnum.Inch)
            Rgn_Table2.Y = New Unit(UsableHeight, C1.C1Preview.UnitTypeEnum.Inch)
            .Body.Children.Add(Rgn_Table2)

            ' Generate lays out the pages and must run after every body child has been added;
            ' anything added later would not appear in the preview.
            .Generate()
        End With

        ' The progress bar on GrpRationReport gets its last 5 step and is then hidden once
        ' generation is finished.
        GrpRationReport.ProgressBar.Value += 5 : GrpRationReport.ProgressBar.Visible = False

        'Re-size the report form.
        RptForm.Size = New System.Drawing.Size(CInt(0.85 * MainForm.ClientSize.Width), CInt(0.88 * MainForm.ClientSize.Height))

        'Show the report form.
        RptForm.Show()
    End Sub

End Module

' Builds and shows a print-preview report for a composite feed mix, using a C1PrintDocument hosted
' on a new frmReport child window. Formulation_Mix_Report fills the page header from the
' ReportHeader template and the logo. It fills the footer from either ReportFooter or
' MixesDisclaimer, replacing the same placeholder tokens in each. It then appends the title from
' RMR_Title and, depending on its flags, the ingredient table, nutrient table, notes and signature
' block. Body content is added first, then Generate is called, and only then is the form shown.
Imports JALNENEX.cattle
Imports C1.C1Preview
Imports JALNENEX.Cattle_Class_Library

Partial Module mod_ReportsCode
#Region "Formulation Mix Report - RMR"
    ''' <summary>
    ''' TotalAsFed is passed only to the ingredient table, which always gets 4 decimal places;
    ''' NumDecimalPlaces affects only the nutrient table. SortBy and OrderBy may arrive as English
    ''' keys or as localized text.
    ''' </summary>
    Public Sub Formulation_Mix_Report(ByVal C As clsCattle, ByVal CompFeed As clsComposite, ByVal TotalAsFed As Single, Optional ByVal ShowIngredientDetail As Boolean = True, Optional ByVal SortBy As String = "None", Optional ByVal OrderBy As String = "Descending", Optional ByVal ShowNutrientAnalysis As Boolean = True, Optional ByVal NumDecimalPlaces As Integer = 4, Optional ByVal selNotes As Boolean = True)
        Dim Frm As New frmReport
        Frm.MdiParent = MainForm
        Dim Txt, FooterTxt As String

        ' If assigning the logo throws, the image is cleared, so the header layout below takes its
        ' no-logo branches.
        If ProgramLogo IsNot Nothing Then
            Try
                Frm.picLogo.Image = ProgramLogo
            Catch excep As Exception
                Frm.picLogo.Image = Nothing
            End Try
        Else
            Frm.picLogo.Image = Nothing
        End If
        ' The English defaults are turned into localized text here so that the Select Case blocks
        ' further down, which compare against RM strings, recognise them.
        If SortBy = "None" Then SortBy = RM.GetString("None")
        If OrderBy = "Descending" Then OrderBy = RM.GetString("Descending")
        Dim Doc As C1PrintDocument = Frm.Doc
        Frm.Doc.Clear()

        ' Placeholder tokens are themselves localized strings, and the recipe name is always
        ' blanked. The version text is major.minor.build, e.g. 3.1.20.
        Txt = My.Settings.ReportHeader
        Txt = Txt.Replace(RM.GetString("_(Farm Name)_"), Farm.Name)
        Txt = Txt.Replace(RM.GetString("_(Company Name)_"), My.Settings.CompanyName)
        Txt = Txt.Replace(RM.GetString("_(User Name)_"), My.Settings.UserName)
        Txt = Txt.Replace(RM.GetString("_(Short Date)_"), Format(Now, "Short Date"))
        Txt = Txt.Replace(RM.GetString("_(Long Date)_"), Format(Now, "Long Date"))
        Txt = Txt.Replace(RM.GetString("_(Phone)_"), My.Settings.UserPhone)
        Txt = Txt.Replace(RM.GetString("_(Company Phone)_"), My.Settings.CompanyPhone)
        Txt = Txt.Replace(RM.GetString("_(Fax)_"), My.Settings.UserFax)
        Txt = Txt.Replace(RM.GetString("_(EMail)_"), My.Settings.UserEmail)
        Txt = Txt.Replace(RM.GetString("_(Company Fax)_"), My.Settings.CompanyFax)
        Txt = Txt.Replace(RM.GetString("_(Recipe Name)_"), "")
        Txt = Txt.Replace(RM.GetString("_(Program Version)_"), RM.GetString("Version") & " " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build)
        ' The footer source depends on UseMixesDisclaimer but goes through the same placeholder
        ' replacements as the header.
        If Not My.Settings.UseMixesDisclaimer Then
            FooterTxt = My.Settings.ReportFooter
        Else
            FooterTxt = My.Settings.MixesDisclaimer
        End If
        FooterTxt = FooterTxt.Replace(RM.GetString("_(Farm Name)_"), Farm.Name)
        FooterTxt = FooterTxt.Replace(RM.GetString("_(Company Name)_"), My.Settings.CompanyName)
        FooterTxt = FooterTxt.Replace(RM.GetString("_(User Name)_"), My.Settings.UserName)
        FooterTxt = FooterTxt.Replace(RM.GetString("_(Short Date)_"), Format(Now, "Short Date"))
        FooterTxt = FooterTxt.Replace(RM.GetString("_(Long Date)_"), Format(Now, "Long Date"))
        FooterTxt = FooterTxt.Replace(RM.GetString("_(Phone)_"), My.Settings.UserPhone)
        FooterTxt = FooterTxt.Replace(RM.GetString("_(Company Phone)_"), My.Settings.CompanyPhone)
        FooterTxt = FooterTxt.Replace(RM.GetString("_(Fax)_"), My.Settings.UserFax)
        FooterTxt = FooterTxt.Replace(RM.GetString("_(EMail)_"), My.Settings.UserEmail)
        FooterTxt = FooterTxt.Replace(RM.GetString("_(Company Fax)_"), My.Settings.CompanyFax)
        FooterTxt = FooterTxt.Replace(RM.GetString("_(Recipe Name)_"), "")
        FooterTxt = FooterTxt.Replace(RM.GetString("_(Program Version)_"), RM.GetString("Version") & " " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build)
        Dim Title As New RenderTable, PageFooter As RenderText = Nothing
        Dim Logo As New RenderImage()
        Logo.Image = Frm.picLogo.Image
        ' A disclaimer footer is set in 6 pt and a normal footer in 8 pt. An empty footer leaves
        ' PageFooter as Nothing, so no footer is assigned to the layout.
        If My.Settings.UseMixesDisclaimer = False Then
            If FooterTxt <> "" Then
                PageFooter = New RenderText(FooterTxt, New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular))
            End If
        Else
            If FooterTxt <> "" Then
                PageFooter = New RenderText(FooterTxt, New Font(My.Settings.ProgramFont.Name, 6, FontStyle.Regular))
            End If
        End If
        If PageFooter IsNot Nothing Then PageFooter.Style.TextAlignHorz = AlignHorzEnum.Center

        ' There are four header cases. With text and logo, the logo goes in cell (0,0) and the
        ' text in (0,1). With text only, the text goes in (0,0) at a 1.5 inch height. With a logo
        ' only, the logo fills (0,0). With neither, the table is left without rows.
        If Txt <> "" Then
            If Frm.picLogo.Image IsNot Nothing Then
                Title.Cells(0, 0).Style.ImageAlign.StretchHorz = True
                Title.Cells(0, 0).Style.ImageAlign.StretchVert = True
                Title.Cells(0, 0).Style.ImageAlign.AlignHorz = ImageAlignHorzEnum.Center
                Title.Cells(0, 0).Style.ImageAlign.AlignVert = ImageAlignVertEnum.Center
                Title.Cells(0, 0).RenderObject = Logo
                Title.Cells(0, 1).Style.Font = New Font(My.Settings.ProgramFont.Name, 12, FontStyle.Bold)
                'REPORT OPTION HEADER TEXT JUSTIFCATION
                Title.Cells(0, 1).Style.TextAlignHorz = AlignHorzEnum.Center
                Title.Cells(0, 1).Style.TextAlignVert = AlignVertEnum.Center
                Title.Cells(0, 1).Text = Txt
                ' The two row heights, 1.5 and 0.5 inch, add up to the 2 inch table height.
                Title.Height = New Unit(2L, UnitTypeEnum.Inch)
                Title.Rows(0).Height = New Unit(1.5, UnitTypeEnum.Inch)
                Title.Rows(1).Height = New Unit(0.5, UnitTypeEnum.Inch)
            Else
                Title.Cells(0, 0).Style.TextAlignHorz = AlignHorzEnum.Center
                Title.Cells(0, 0).Text = Txt
                Title.Height = New Unit(1.5, UnitTypeEnum.Inch)
                Title.Rows(0).Height = New Unit(1.5, UnitTypeEnum.Inch)
            End If
        Else
            If Frm.picLogo.Image IsNot Nothing Then
                Title.Cells(0, 0).Style.ImageAlign.StretchHorz = True
                Title.Cells(0, 0).Style.ImageAlign.StretchVert = True
                Title.Cells(0, 0).Style.ImageAlign.AlignHorz = ImageAlignHorzEnum.Center
                Title.Cells(0, 0).Style.ImageAlign.AlignVert = ImageAlignVertEnum.Center
                Title.Cells(0, 0).RenderObject = Logo
                Title.Height = New Unit(2L, UnitTypeEnum.Inch)
                Title.Rows(0).Height = New Unit(1.5, UnitTypeEnum.Inch)
                Title.Rows(1).Height = New Unit(0.5, UnitTypeEnum.Inch)
            End If
        End If

        Dim Layout As New PageLayout()
        Layout.PageSettings = New C1PageSettings()
        ' Title has no rows only when there is neither header text nor a logo, and in that case no
        ' page header is set.
        If Title.Rows.Count > 0 Then Layout.PageHeader = Title
        If PageFooter IsNot Nothing Then Layout.PageFooter = PageFooter
        Layout.PageSettings.TopMargin = New Unit(0.635, UnitTypeEnum.Inch)
        Layout.PageSettings.BottomMargin = New Unit(0.635, UnitTypeEnum.Inch)
        Layout.PageSettings.LeftMargin = New Unit(0.635, UnitTypeEnum.Inch)
        Layout.PageSettings.RightMargin = New Unit(0.635, UnitTypeEnum.Inch)
        Doc.PageLayout = Layout
        ' DefaultZoom is stored as a percentage, so a setting of 125 gives a zoom factor of 1.25.
        Frm.PrintPreview.PreviewPane.ZoomFactor = My.Settings.DefaultZoom / 100

        Frm.Text = RM.GetString("Formulation Mix Report") & ":  " & CompFeed.Name

        Dim T As New RenderTable
        ' The RenderTable created on the line above is replaced by the one RMR_Title returns.
        T = RMR_Title(Doc, RM.GetString("Formulation Mix Report") & ":  " & CompFeed.Name)
        With Doc
            .Body.Children.Add(New RenderEmpty(New Unit(0.25, UnitTypeEnum.Inch)))
            .Body.Children.Add(T)
            .Body.Children.Add(New RenderEmpty(New Unit(0.75, UnitTypeEnum.Inch)))

            If ShowIngredientDetail Then
                ' Localized choices are mapped back to the English keys that Reorder_Feeds
                ' receives. An unrecognized sort becomes "None", which skips reordering, while an
                ' unrecognized order is passed through unchanged.
                Select Case SortBy
                    Case RM.GetString("None"), "None" : SortBy = "None"
                    Case RM.GetString("Feed Name") : SortBy = "Feed Name"
                    Case RM.GetString("Dry Matter Amount") : SortBy = "Dry Matter Amount"
                    Case RM.GetString("As-Fed Amount") : SortBy = "As-Fed Amount"
                    Case Else : SortBy = "None"
                End Select
                Select Case OrderBy
                    Case RM.GetString("Ascending") : OrderBy = "Ascending"
                    Case RM.GetString("Descending") : OrderBy = "Descending"
                End Select

                ' Sorting is applied to a clsComposite built from CompFeed; the nutrient and notes
                ' sections below still read CompFeed.
                Dim CompIngCopy As New clsComposite(CompFeed)
                If SortBy <> "None" Then
                    CompIngCopy.Reorder_Feeds(SortBy, OrderBy)
                End If

                Dim IDT As New RenderTable
                IDT = RMR_Ingredient_Detail_Table(Doc, CompIngCopy, TotalAsFed, 4, True)
                ' Row group (0,2) is marked as a page header, so the table's first two rows repeat
                ' on each page it spans.
                IDT.RowGroups(0, 2).Header = TableHeaderEnum.Page
                .Body.Children.Add(IDT)


                ' When the table's Height.Value is 8 or less, a 1 inch gap follows it. Otherwise
                ' the next section starts on a new page.
                If IDT.Height.Value <= 8 Then
                    .Body.Children.Add(New RenderEmpty(New Unit(1, UnitTypeEnum.Inch)))
                Else
                    Dim RE As New RenderEmpty()
                    RE.BreakBefore = BreakEnum.Page
                    .Body.Children.Add(RE)
                End If
            End If

            If ShowNutrientAnalysis Then
                Dim NutLbls As List(Of String), NutUnts As List(Of String), LimValsLo As List(Of Single), LimValsHi As List(Of Single)
                ' The four lists are declared without values and get them only from
                ' RMR_Report_Get_Nutrients, which reads both the animal C and the feed.
                RMR_Report_Get_Nutrients(C, CompFeed, NutLbls, NutUnts, LimValsLo, LimValsHi)

                Dim NT As New RenderTable
                NT = RMR_Nutrient_Analysis_Table(Doc, CompFeed, NutLbls, NutUnts, LimValsLo, LimValsHi, NumDecimalPlaces)
                .Body.Children.Add(NT)
            End If
            ' Notes are added only when they are non-blank after trimming, and the 1 inch spacer
            ' is added only with them.
            If selNotes Then

                Dim Notestring As String = CompFeed.Notes

                Dim Notetext As New RenderText
                Notetext = New RenderText(Notestring, New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular))

                If Trim(Notestring) <> "" Then
                    .Body.Children.Add(New RenderEmpty(New Unit(1, UnitTypeEnum.Inch)))
                    .Body.Children.Add(Notetext)
                End If
            End If


            ' The signature block and its 1 inch spacer are controlled by the
            ' Signature_Composite_Analysis_Report setting.
            If My.Settings.Signature_Composite_Analysis_Report Then
                Dim SBE As New RenderEmpty(New Unit(1L, UnitTypeEnum.Inch))
                Dim SBT As New RenderTable
                SBT = Signature_Block(Doc)
                .Body.Children.Add(SBE)
                .Body.Children.Add(SBT)
            End If


            ' Generate lays out everything added to Body, so any content added after this call
            ' would not appear in the preview.
            .Generate()
        End With

        Frm.Show()
    End Sub
    ''' <summary>
    ''' Returns a three-row, two-column table. Row 0 holds the title spanning both columns, row 1 is
    ''' an empty 0.25 inch spacer, and row 2 holds the farm name and today's long date. The row
    ''' heights 0.5 + 0.25 + 0.5 match the 1.25 inch table height.
    ''' </summary>
    Public Function RMR_Title(ByRef Doc As C1PrintDocument, ByVal TitleStr As String) As RenderTable
        Dim RndTbl As New RenderTable

        RndTbl.Cells(0, 0).Style.Font = New Font(My.Settings.ProgramFont.Name, 12, FontStyle.Bold)
        RndTbl.Cells(0, 0).Text = TitleStr
        RndTbl.Cells(0, 0).SpanCols = 2
        RndTbl.Cells(0, 0).Style.TextAlignHorz = AlignHorzEnum.Center

        RndTbl.Cells(2, 0).Style.Font = New Font(My.Settings.ProgramFont.Name, 12, FontStyle.Bold)
        RndTbl.Cells(2, 0).Text = RM.GetString("Farm:") & "  " & Farm.Name
        RndTbl.Cells(2, 0).Style.TextAlignHorz = AlignHorzEnum.Center

        RndTbl.Cells(2, 1).Style.Font = New Font(My.Settings.ProgramFont.Name, 12, FontStyle.Bold)
        RndTbl.Cells(2, 1).Text = FormatDateTime(Now, DateFormat.LongDate)
        RndTbl.Cells(2, 1).Style.TextAlignHorz = AlignHorzEnum.Center

        RndTbl.Height = New Unit(1.25, UnitTypeEnum.Inch)
        RndTbl.Rows(0).Height = New Unit(0.5, UnitTypeEnum.Inch)
        RndTbl.Rows(1).Height = New Unit(0.25, UnitTypeEnum.Inch)
        RndTbl.Rows(2).Height = New Unit(0.5, UnitTypeEnum.Inch)

        Return RndTbl
    End Function
#End Region
End Module

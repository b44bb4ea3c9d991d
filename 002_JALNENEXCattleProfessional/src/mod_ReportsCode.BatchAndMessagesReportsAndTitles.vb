' Builds landscape print-preview reports in the report form: a batch report for one cattle object,
' a message report with a fixed title and text, and the two-cell title tables placed at the top of
' report bodies. Create_Batch_Report fills header and footer templates from settings and resource
' placeholders, picks a page header layout from the logos and header text present, sets margins,
' zoom and watermark, and then passes the document to BatchReport before generating it. Through
' its ByRef arguments it returns the body start position in centimetres. The positioned
' ReportTitle overload then reads curY to place a title and moves it down for the next block.
Imports JALNENEX.Cattle_Class_Library
Imports topLine
Imports combit.ListLabel25
Imports JALNENEX.Cattle.Pro.mod_ClassLibraryEnums
Imports System.Data.OleDb
Imports SprightlySoftAWS.Utility
Imports System.Drawing.Printing
Imports MathNet.Numerics.LinearAlgebra
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread
Imports C1.C1Preview
Imports C1.C1Preview.Distributed

Partial Module mod_ReportsCode
    ''' <summary>
    ''' Does nothing when C is Nothing. C.Evaluate runs before any of C's data is read here or by
    ''' BatchReport. On return, curX holds the left margin and curY the start height of the body in
    ''' centimetres. The form is shown as an MDI child of MainForm.
    ''' </summary>
    Public Sub Create_Batch_Report(ByVal C As JALNENEX.Cattle_Class_Library.clsCattle, ByRef curX As Single, ByRef curY As Single)
        If C Is Nothing = False Then
            C.Evaluate()
            Dim F As New frmReport
            F.MdiParent = MainForm
            ' A failed logo assignment leaves the picture box empty. The header layout below
            ' checks F.picLogo.Image rather than ProgramLogo, so in that case the logo cell is
            ' dropped instead of drawn blank.
            If ProgramLogo Is Nothing = False Then
                Try
                    F.picLogo.Image = ProgramLogo
                Catch ex As Exception
                    F.picLogo.Image = Nothing
                End Try
            Else
                F.picLogo.Image = Nothing
            End If

            If SecondaryProgramLogo Is Nothing = False Then
                Try
                    F.picSecondaryLogo.Image = SecondaryProgramLogo
                Catch ex As Exception
                    F.picSecondaryLogo.Image = Nothing
                End Try
            Else
                F.picSecondaryLogo.Image = Nothing
            End If


            ' Doc refers to the form's own document, so clearing it drops any earlier content
            ' before the new layout and body are attached.
            Dim Doc As C1.C1Preview.C1PrintDocument = F.Doc
            F.Doc.Clear()

            ' Each placeholder is looked up through RM, so the token text a user types must match
            ' the resource string for the current language. String.Replace swaps every occurrence,
            ' and dates use the time of building: "g" gives the general date with short time.
            Dim HeaderStr As String = My.Settings.ReportHeader
            HeaderStr = HeaderStr.Replace(RM.GetString("_(Farm Name)_"), Farm.Name)
            HeaderStr = HeaderStr.Replace(RM.GetString("_(Company Name)_"), My.Settings.CompanyName)
            HeaderStr = HeaderStr.Replace(RM.GetString("_(User Name)_"), My.Settings.UserName)
            HeaderStr = HeaderStr.Replace(RM.GetString("_(Short Date)_"), Format(Now, "Short Date"))
            HeaderStr = HeaderStr.Replace(RM.GetString("_(Long Date)_"), Format(Now, "Long Date"))
            HeaderStr = HeaderStr.Replace(RM.GetString("_(Phone)_"), My.Settings.UserPhone)
            HeaderStr = HeaderStr.Replace(RM.GetString("_(Company Phone)_"), My.Settings.CompanyPhone)
            HeaderStr = HeaderStr.Replace(RM.GetString("_(Fax)_"), My.Settings.UserFax)
            HeaderStr = HeaderStr.Replace(RM.GetString("_(EMail)_"), My.Settings.UserEmail)
            HeaderStr = HeaderStr.Replace(RM.GetString("_(Company Fax)_"), My.Settings.CompanyFax)
            HeaderStr = HeaderStr.Replace(RM.GetString("_(Current Date/Time)_"), Format(Now, "g"))
            ' C.Ration.Recipe is read only when the recipe token is present. If the token is
            ' present but there is no recipe, it is replaced with empty text, so the token never
            ' shows literally.
            If HeaderStr.Contains(RM.GetString("_(Recipe Name)_")) = True Then
                If IsNothing(C.Ration.Recipe) = False Then
                    HeaderStr = HeaderStr.Replace(RM.GetString("_(Recipe Name)_"), C.Ration.Recipe.Name)
                Else
                    HeaderStr = HeaderStr.Replace(RM.GetString("_(Recipe Name)_"), "")
                End If
            End If
            HeaderStr = HeaderStr.Replace(RM.GetString("_(Program Version)_"), RM.GetString("Version") & " " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build)

            ' The disclaimer replaces the normal footer when UseDisclaimer is set. It then gets
            ' the same token substitution as the header.
            Dim FooterStr As String = ""
            If My.Settings.UseDisclaimer = False Then
                FooterStr = My.Settings.ReportFooter
            Else
                FooterStr = My.Settings.Disclaimer
            End If

            FooterStr = FooterStr.Replace(RM.GetString("_(Farm Name)_"), Farm.Name)
            FooterStr = FooterStr.Replace(RM.GetString("_(Company Name)_"), My.Settings.CompanyName)
            FooterStr = FooterStr.Replace(RM.GetString("_(User Name)_"), My.Settings.UserName)
            FooterStr = FooterStr.Replace(RM.GetString("_(Short Date)_"), Format(Now, "Short Date"))
            FooterStr = FooterStr.Replace(RM.GetString("_(Long Date)_"), Format(Now, "Long Date"))
            FooterStr = FooterStr.Replace(RM.GetString("_(Phone)_"), My.Settings.UserPhone)
            FooterStr = FooterStr.Replace(RM.GetString("_(Company Phone)_"), My.Settings.CompanyPhone)
            FooterStr = FooterStr.Replace(RM.GetString("_(Fax)_"), My.Settings.UserFax)
            FooterStr = FooterStr.Replace(RM.GetString("_(EMail)_"), My.Settings.UserEmail)
            FooterStr = FooterStr.Replace(RM.GetString("_(Company Fax)_"), My.Settings.CompanyFax)
            FooterStr = FooterStr.Replace(RM.GetString("_(Current Date/Time)_"), Format(Now, "g"))
            If FooterStr.Contains(RM.GetString("_(Recipe Name)_")) = True Then
                If IsNothing(C.Ration.Recipe) = False Then
                    FooterStr = FooterStr.Replace(RM.GetString("_(Recipe Name)_"), C.Ration.Recipe.Name)
                Else
                    FooterStr = FooterStr.Replace(RM.GetString("_(Recipe Name)_"), "")
                End If
            End If
            FooterStr = FooterStr.Replace(RM.GetString("_(Program Version)_"), RM.GetString("Version") & " " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build)

            Dim HeaderTable As New RenderTable

            Dim FooterText As RenderText = Nothing

            ' When a global logo is Nothing, its render image is set to Nothing as well, so only
            ' logos actually present can be put into header cells.
            Dim img As New RenderImage
            If IsNothing(ProgramLogo) = False Then img.Image = F.picLogo.Image Else img = Nothing
            Dim img2 As New RenderImage
            If IsNothing(SecondaryProgramLogo) = False Then img2.Image = F.picSecondaryLogo.Image Else img2 = Nothing
            ' The disclaimer is set at 6 point and the ordinary footer at 8 point. An empty footer
            ' string leaves FooterText as Nothing, and no page footer is then attached.
            If My.Settings.UseDisclaimer = False Then
                If FooterStr <> "" Then
                    FooterText = New RenderText(FooterStr, New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular))
                End If
            Else
                If FooterStr <> "" Then
                    FooterText = New RenderText(FooterStr, New Font(My.Settings.ProgramFont.Name, 6, FontStyle.Regular))
                End If
            End If
            If IsNothing(FooterText) = False Then
                FooterText.Style.TextAlignHorz = AlignHorzEnum.Center
            End If
            ' Six header layouts are possible. With header text: logo, text, second logo; or logo
            ' and text; or text alone. Without text: both logos; the first logo alone; or nothing.
            ' The secondary logo is used only when the first logo is also present.
            If HeaderStr <> "" Then
                If F.picLogo.Image Is Nothing = False And F.picSecondaryLogo.Image Is Nothing = False Then
                    HeaderTable.Cells(0, 0).Style.ImageAlign.StretchHorz = True
                    HeaderTable.Cells(0, 0).Style.ImageAlign.StretchVert = True
                    HeaderTable.Cells(0, 0).Style.ImageAlign.AlignHorz = ImageAlignHorzEnum.Center
                    HeaderTable.Cells(0, 0).Style.ImageAlign.AlignVert = ImageAlignVertEnum.Center
                    HeaderTable.Cells(0, 0).RenderObject = img

                    HeaderTable.Cells(0, 1).Style.Font = New Font(My.Settings.ProgramFont.Name, 12, FontStyle.Bold)
                    HeaderTable.Cells(0, 1).Style.TextAlignHorz = AlignHorzEnum.Center
                    HeaderTable.Cells(0, 1).Style.TextAlignVert = AlignVertEnum.Center
                    HeaderTable.Cells(0, 1).Text = HeaderStr

                    HeaderTable.Cells(0, 2).Style.ImageAlign.StretchHorz = True
                    HeaderTable.Cells(0, 2).Style.ImageAlign.StretchVert = True
                    HeaderTable.Cells(0, 2).Style.ImageAlign.AlignHorz = ImageAlignHorzEnum.Center
                    HeaderTable.Cells(0, 2).Style.ImageAlign.AlignVert = ImageAlignVertEnum.Center
                    HeaderTable.Cells(0, 2).RenderObject = img2

                    ' The 2 cm table is split into a 1.5 cm row for images and text and a 0.5 cm
                    ' row at index 1 that holds nothing and pads below them. curY 2.75 is the body
                    ' start returned for every 2 cm header.
                    HeaderTable.Height = New C1.C1Preview.Unit(2, UnitTypeEnum.Cm)
                    HeaderTable.Rows(0).Height = New C1.C1Preview.Unit(1.5, UnitTypeEnum.Cm)
                    HeaderTable.Rows(1).Height = New C1.C1Preview.Unit(0.5, UnitTypeEnum.Cm)

                    curY = 2.75
                ElseIf F.picLogo.Image Is Nothing = False Then
                    HeaderTable.Cells(0, 0).Style.ImageAlign.StretchHorz = True
                    HeaderTable.Cells(0, 0).Style.ImageAlign.StretchVert = True
                    HeaderTable.Cells(0, 0).Style.ImageAlign.AlignHorz = ImageAlignHorzEnum.Center
                    HeaderTable.Cells(0, 0).Style.ImageAlign.AlignVert = ImageAlignVertEnum.Center
                    HeaderTable.Cells(0, 0).RenderObject = img

                    HeaderTable.Cells(0, 1).Style.Font = New Font(My.Settings.ProgramFont.Name, 12, FontStyle.Bold)
                    HeaderTable.Cells(0, 1).Style.TextAlignHorz = AlignHorzEnum.Center
                    HeaderTable.Cells(0, 1).Style.TextAlignVert = AlignVertEnum.Center
                    HeaderTable.Cells(0, 1).Text = HeaderStr

                    HeaderTable.Height = New C1.C1Preview.Unit(2, UnitTypeEnum.Cm)
                    HeaderTable.Rows(0).Height = New C1.C1Preview.Unit(1.5, UnitTypeEnum.Cm)
                    HeaderTable.Rows(1).Height = New C1.C1Preview.Unit(0.5, UnitTypeEnum.Cm)

                    curY = 2.75
                Else

                    HeaderTable.Cells(0, 0).Style.TextAlignHorz = AlignHorzEnum.Center
                    HeaderTable.Cells(0, 0).Text = HeaderStr

                    ' A text-only header is a single 1 cm row, and the body start returned drops
                    ' to 2 cm.
                    HeaderTable.Height = New C1.C1Preview.Unit(1, UnitTypeEnum.Cm)
                    HeaderTable.Rows(0).Height = New C1.C1Preview.Unit(1, UnitTypeEnum.Cm)

                    curY = 2
                End If
            Else
                If F.picLogo.Image Is Nothing = False And F.picSecondaryLogo.Image Is Nothing = False Then
                    HeaderTable.Cells(0, 0).Style.ImageAlign.StretchHorz = True
                    HeaderTable.Cells(0, 0).Style.ImageAlign.StretchVert = True
                    HeaderTable.Cells(0, 0).Style.ImageAlign.AlignHorz = ImageAlignHorzEnum.Center
                    HeaderTable.Cells(0, 0).Style.ImageAlign.AlignVert = ImageAlignVertEnum.Center
                    HeaderTable.Cells(0, 0).RenderObject = img

                    HeaderTable.Cells(0, 1).Style.ImageAlign.StretchHorz = True
                    HeaderTable.Cells(0, 1).Style.ImageAlign.StretchVert = True
                    HeaderTable.Cells(0, 1).Style.ImageAlign.AlignHorz = ImageAlignHorzEnum.Center
                    HeaderTable.Cells(0, 1).Style.ImageAlign.AlignVert = ImageAlignVertEnum.Center
                    HeaderTable.Cells(0, 1).RenderObject = img2

                    HeaderTable.Height = New C1.C1Preview.Unit(2, UnitTypeEnum.Cm)
                    HeaderTable.Rows(0).Height = New C1.C1Preview.Unit(1.5, UnitTypeEnum.Cm)
                    HeaderTable.Rows(1).Height = New C1.C1Preview.Unit(0.5, UnitTypeEnum.Cm)

                    curY = 2.75
                ElseIf F.picLogo.Image Is Nothing = False Then
                    HeaderTable.Cells(0, 0).Style.ImageAlign.StretchHorz = True
                    HeaderTable.Cells(0, 0).Style.ImageAlign.StretchVert = True
                    HeaderTable.Cells(0, 0).Style.ImageAlign.AlignHorz = ImageAlignHorzEnum.Center
                    HeaderTable.Cells(0, 0).Style.ImageAlign.AlignVert = ImageAlignVertEnum.Center
                    HeaderTable.Cells(0, 0).RenderObject = img

                    HeaderTable.Height = New C1.C1Preview.Unit(2, UnitTypeEnum.Cm)
                    HeaderTable.Rows(0).Height = New C1.C1Preview.Unit(1.5, UnitTypeEnum.Cm)
                    HeaderTable.Rows(1).Height = New C1.C1Preview.Unit(0.5, UnitTypeEnum.Cm)

                    curY = 2.75
                Else

                    ' No cell is touched in this branch, so HeaderTable has no rows. The
                    ' Rows.Count check below then leaves the page without a header, while curY is
                    ' still set to 2.
                    curY = 2
                End If
            End If

            ' The page is landscape with 0.635 cm (0.25 in) margins on every side. The only
            ' exception is the bottom margin, which doubles to 1.27 cm when the disclaimer is
            ' used. curX is set equal to the left margin.
            Dim PgLay As New PageLayout()
            PgLay.PageSettings = New C1.C1Preview.C1PageSettings
            If HeaderTable.Rows.Count > 0 Then PgLay.PageHeader = HeaderTable
            If IsNothing(FooterText) = False Then PgLay.PageFooter = FooterText
            PgLay.PageSettings.TopMargin = New Unit(0.635, UnitTypeEnum.Cm)
            PgLay.PageSettings.Landscape = True
            If My.Settings.UseDisclaimer = False Then
                PgLay.PageSettings.BottomMargin = New Unit(0.635, UnitTypeEnum.Cm)
            Else
                PgLay.PageSettings.BottomMargin = New Unit(1.27, UnitTypeEnum.Cm)
            End If
            PgLay.PageSettings.LeftMargin = New Unit(0.635, UnitTypeEnum.Cm)
            PgLay.PageSettings.RightMargin = New Unit(0.635, UnitTypeEnum.Cm)
            curX = 0.635

            ' The watermark is applied to the layout before the layout is assigned to the
            ' document, so it is part of the page layout used during generation.
            Apply_Watermark(PgLay)
            Doc.PageLayout = PgLay
            ' DefaultZoom is stored as a percentage, so a setting of 125 gives a zoom factor of
            ' 1.25.
            F.PrintPreview.PreviewPane.ZoomFactor = CDbl(My.Settings.DefaultZoom) / 100
            F.Text = RM.GetString("Batch Report")

            ' BatchReport fills the body using this layout. Generate must come after all content
            ' is added because it lays out the pages. The cattle name is added to the window title
            ' only after that.
            BatchReport(Doc, C)

            Doc.Generate()

            F.Text &= " (" & C.Name & ")"
            ' The window takes 85% of the main window's client width and 88% of its height. A 1000
            ' by 800 client area gives an 850 by 704 form.
            F.Size = New System.Drawing.Size(CInt(0.85 * MainForm.ClientSize.Width), CInt(0.88 * MainForm.ClientSize.Height))
            F.Show()
        End If
    End Sub

    ''' <summary>
    ''' Shows a titled message in the same report form. The logo is always the built-in resource,
    ''' the header text is MsgTitle without token substitution, and the footer is the program name
    ''' with its version. Unlike the batch report, it sets no MDI parent and applies no watermark.
    ''' The bottom margin still follows the UseDisclaimer setting.
    ''' </summary>
    Public Sub Create_JALNENEX_Messages_Report(ByVal MsgTitle As String, ByVal Msg As String)
        Dim F As New frmReport
        F.picLogo.Image = My.Resources.JALNENEX_Logo

        Dim Doc As C1.C1Preview.C1PrintDocument = F.Doc
        F.Doc.Clear()

        Dim HeaderStr As String = MsgTitle

        Dim FooterStr As String = "JALNENEX.Cattle.Professional - " & RM.GetString("Version") & " " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build


        Dim HeaderTable As New RenderTable

        Dim FooterText As RenderText = Nothing

        Dim img As New RenderImage
        img.Image = F.picLogo.Image

        FooterText = New RenderText(FooterStr, New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular))

        FooterText.Style.TextAlignHorz = AlignHorzEnum.Center

        ' The title text is in the left cell and the logo in the right, the reverse of the batch
        ' header order. The table uses the same 1.5 cm and 0.5 cm rows within 2 cm.
        HeaderTable.Cells(0, 0).Style.Font = New Font(My.Settings.ProgramFont.Name, 12, FontStyle.Bold)
        HeaderTable.Cells(0, 0).Style.TextAlignHorz = AlignHorzEnum.Center
        HeaderTable.Cells(0, 0).Style.TextAlignVert = AlignVertEnum.Center
        HeaderTable.Cells(0, 0).Text = HeaderStr

        HeaderTable.Cells(0, 1).Style.ImageAlign.StretchHorz = True
        HeaderTable.Cells(0, 1).Style.ImageAlign.StretchVert = True
        HeaderTable.Cells(0, 1).Style.ImageAlign.AlignHorz = ImageAlignHorzEnum.Center
        HeaderTable.Cells(0, 1).Style.ImageAlign.AlignVert = ImageAlignVertEnum.Center
        HeaderTable.Cells(0, 1).RenderObject = img

        HeaderTable.Height = New C1.C1Preview.Unit(2, UnitTypeEnum.Cm)
        HeaderTable.Rows(0).Height = New C1.C1Preview.Unit(1.5, UnitTypeEnum.Cm)
        HeaderTable.Rows(1).Height = New C1.C1Preview.Unit(0.5, UnitTypeEnum.Cm)

        Dim PgLay As New PageLayout()
        PgLay.PageSettings = New C1.C1Preview.C1PageSettings
        If HeaderTable.Rows.Count > 0 Then PgLay.PageHeader = HeaderTable
        If IsNothing(FooterText) = False Then PgLay.PageFooter = FooterText
        PgLay.PageSettings.TopMargin = New Unit(0.635, UnitTypeEnum.Cm)
        PgLay.PageSettings.Landscape = True
        If My.Settings.UseDisclaimer = False Then
            PgLay.PageSettings.BottomMargin = New Unit(0.635, UnitTypeEnum.Cm)
        Else
            PgLay.PageSettings.BottomMargin = New Unit(1.27, UnitTypeEnum.Cm)
        End If
        PgLay.PageSettings.LeftMargin = New Unit(0.635, UnitTypeEnum.Cm)
        PgLay.PageSettings.RightMargin = New Unit(0.635, UnitTypeEnum.Cm)

        Doc.PageLayout = PgLay
        F.PrintPreview.PreviewPane.ZoomFactor = CDbl(My.Settings.DefaultZoom) / 100
        F.Text = MsgTitle

        ' The body is a 0.5 cm empty spacer followed by the message as plain text in the
        ' document's default style.
        Dim MsgText As New RenderText
        MsgText.Text = Msg
        With Doc
            .Body.Children.Add(New RenderEmpty(New C1.C1Preview.Unit(0.5, UnitTypeEnum.Cm)))
            .Body.Children.Add(MsgText)
        End With
        Doc.Generate()

        F.Size = New System.Drawing.Size(CInt(0.85 * MainForm.ClientSize.Width), CInt(0.88 * MainForm.ClientSize.Height))
        F.Show()
    End Sub

    ''' <summary>
    ''' Builds a two-cell title row: TitleStr and the program name. If Ypos is 0 or more it replaces
    ''' curY; the default of -1 keeps the current value. The table is placed at curY in centimetres,
    ''' and curY then moves down by the 0.5 cm height plus a 0.5 cm gap. For example, curY 2.75
    ''' places the title at 2.75 and leaves 3.75. Doc.PageLayout.PageSettings must already be set,
    ''' because its Landscape flag is read.
    ''' </summary>
    Public Function ReportTitle(ByRef Doc As C1.C1Preview.C1PrintDocument, ByVal TitleStr As String, ByRef curX As Single, ByRef curY As Single, Optional ByVal Ypos As Single = -1) As C1.C1Preview.RenderTable
        Dim ReportTitleTable As New RenderTable
        If Ypos >= 0 Then
            curY = Ypos
        End If
        With ReportTitleTable
            .Cells(0, 0).Style.Font = New Font(My.Settings.ProgramFont.Name, 12, FontStyle.Bold)
            .Cells(0, 0).Text = TitleStr
            .Cells(0, 1).Style.Font = New Font(My.Settings.ProgramFont.Name, 12, FontStyle.Bold)
            .Cells(0, 1).Text = "JALNENEX.Cattle.Professional"
            ' In portrait both cells are centred with no widths set. In landscape the title is
            ' left-aligned in an 8 in column and the program name right-aligned in a 2.5 in
            ' column. The 10.5 in total is the width left between two 0.635 cm margins on an 11 in
            ' wide page.
            If Doc.PageLayout.PageSettings.Landscape = False Then
                .Cells(0, 0).Style.TextAlignHorz = AlignHorzEnum.Center
                .Cells(0, 1).Style.TextAlignHorz = AlignHorzEnum.Center
            Else
                .Cells(0, 0).Style.TextAlignHorz = AlignHorzEnum.Left
                .Cells(0, 1).Style.TextAlignHorz = AlignHorzEnum.Right

                .Width = New C1.C1Preview.Unit(10.5, UnitTypeEnum.Inch)
                .Cols(0).Width = New C1.C1Preview.Unit(8, UnitTypeEnum.Inch)
                .Cols(1).Width = New C1.C1Preview.Unit(2.5, UnitTypeEnum.Inch)
            End If
            .Height = New C1.C1Preview.Unit(0.5, UnitTypeEnum.Cm)
            .Rows(0).Height = New C1.C1Preview.Unit(0.5, UnitTypeEnum.Cm)
            .Y = New C1.C1Preview.Unit(curY, UnitTypeEnum.Cm)
            ' Height.Value is 0.5 because the height was set in centimetres just above, which
            ' keeps this addition in the same unit as curY.
            curY = curY + .Height.Value + 0.5
        End With
        Return ReportTitleTable
    End Function

    ''' <summary>
    ''' Builds the same title table as the positioned overload but sets no Y and returns no
    ''' position, so the caller decides where it goes in the flow. The document's PageSettings must
    ''' exist for the Landscape check.
    ''' </summary>
    Public Function ReportTitle(ByRef Doc As C1.C1Preview.C1PrintDocument, ByVal TitleStr As String) As C1.C1Preview.RenderTable
        Dim ReportTitleTable As New RenderTable
        With ReportTitleTable
            .Cells(0, 0).Style.Font = New Font(My.Settings.ProgramFont.Name, 12, FontStyle.Bold)
            .Cells(0, 0).Text = TitleStr
            .Cells(0, 1).Style.Font = New Font(My.Settings.ProgramFont.Name, 12, FontStyle.Bold)
            .Cells(0, 1).Text = "JALNENEX.Cattle.Professional"
            If Doc.PageLayout.PageSettings.Landscape = False Then
                .Cells(0, 0).Style.TextAlignHorz = AlignHorzEnum.Center
                .Cells(0, 1).Style.TextAlignHorz = AlignHorzEnum.Center
            Else
                .Cells(0, 0).Style.TextAlignHorz = AlignHorzEnum.Left
                .Cells(0, 1).Style.TextAlignHorz = AlignHorzEnum.Right

                .Width = New C1.C1Preview.Unit(10.5, UnitTypeEnum.Inch)
                .Cols(0).Width = New C1.C1Preview.Unit(8, UnitTypeEnum.Inch)
                .Cols(1).Width = New C1.C1Preview.Unit(2.5, UnitTypeEnum.Inch)
            End If
            .Height = New C1.C1Preview.Unit(0.5, UnitTypeEnum.Cm)
            .Rows(0).Height = New C1.C1Preview.Unit(0.5, UnitTypeEnum.Cm)
        End With
        Return ReportTitleTable
    End Function

    ''' <summary>
    ''' Builds a title table identical to the two-argument ReportTitle: bold 12 point cells, centred
    ''' in portrait and split 8 in and 2.5 in in landscape, 0.5 cm high, with no position set.
    ''' </summary>
    Public Function Report_Title_Table(ByRef Doc As C1.C1Preview.C1PrintDocument, ByVal TitleStr As String) As C1.C1Preview.RenderTable
        Dim ReportTitleTable As New RenderTable
        With ReportTitleTable
            .Cells(0, 0).Style.Font = New Font(My.Settings.ProgramFont.Name, 12, FontStyle.Bold)
            .Cells(0, 0).Text = TitleStr
            .Cells(0, 1).Style.Font = New Font(My.Settings.ProgramFont.Name, 12, FontStyle.Bold)
            .Cells(0, 1).Text = "JALNENEX.Cattle.Professional"
            If Doc.PageLayout.PageSettings.Landscape = False Then
                .Cells(0, 0).Style.TextAlignHorz = AlignHorzEnum.Center
                .Cells(0, 1).Style.TextAlignHorz = AlignHorzEnum.Center
            Else
                .Cells(0, 0).Style.TextAlignHorz = AlignHorzEnum.Left
                .Cells(0, 1).Style.TextAlignHorz = AlignHorzEnum.Right

                .Width = New C1.C1Preview.Unit(10.5, UnitTypeEnum.Inch)
                .Cols(0).Width = New C1.C1Preview.Unit(8, UnitTypeEnum.Inch)
                .Cols(1).Width = New C1.C1Preview.Unit(2.5, UnitTypeEnum.Inch)
            End If
            .Height = New C1.C1Preview.Unit(0.5, UnitTypeEnum.Cm)
            .Rows(0).Height = New C1.C1Preview.Unit(0.5, UnitTypeEnum.Cm)
        End With
        Return ReportTitleTable
    End Function

End Module

' Builds two printable reports with C1 preview documents. Recipe_Notes_Report adds a title, a
' summary table, the ration recipe's notes text and, if a setting is on, a signature block to a
' document the caller supplies. CreateMultiGroupReport makes its own preview form and a landscape
' page layout with header, footer and watermark. It then has helper routines fill group, location
' and farm tables for a feed requirements or excretion report, and adds only the requested tables,
' split by page breaks. A progress bar on MultiGroupReport moves forward during setup and is
' hidden once the document is generated.
Imports System.Text
Imports C1.C1Preview
Imports C1.C1Report
Imports ExpTreeLib
Imports C1.Win.C1Chart
Imports C1.Util.Licensing
Imports ADODB
Imports System.Drawing.Printing

Partial Module mod_ReportsCode

    ''' <summary>
    ''' Module-level state shared with the other files of this partial module;
    ''' CreateMultiGroupReport clears it at the start of each run.
    ''' </summary>
    Private ReportName As String = ""

    ''' <summary>
    ''' curX and curY are passed by reference to ReportTitle and Summary, so the notes text is
    ''' placed at whatever coordinates those calls leave behind.
    ''' </summary>
    Public Sub Recipe_Notes_Report(ByVal Doc As C1PrintDocument,
                                   ByVal C As JALNENEX.Cattle_Class_Library.clsCattle,
                                   ByRef curX As Single,
                                   ByRef curY As Single)

        With Doc
            Dim T As New RenderTable()
            Dim summaryTable As New RenderTable()
            T = ReportTitle(Doc, RM.GetString("Recipe Notes"), curX, curY)
            summaryTable = Summary(Doc, C, curX, curY)
            .Body.Children.Add(T)
            ' A 0.5 cm spacer keeps the title and the summary table apart.
            .Body.Children.Add(New RenderEmpty(New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Centimeter)))
            .Body.Children.Add(summaryTable)

            Dim rtText As New RenderText(C.Ration.Recipe.Notes)
            rtText.X = New C1.C1Preview.Unit((curX), UnitTypeEnum.Centimeter)
            rtText.Y = New C1.C1Preview.Unit((curY), UnitTypeEnum.Centimeter)
            .Body.Children.Add(rtText)

            ' The signature block uses fixed coordinates (1 cm, 23 cm) rather than curX/curY, so
            ' its position does not depend on how long the notes are.
            If My.Settings.Signature_Recipe_Notes = True Then

                Dim sigTable = New RenderTable()
                Dim sig_curX As Single = 1.0F
                Dim sig_curY As Single = 23.0F
                sigTable = Signature_Block(Doc, sig_curX, sig_curY)
                .Body.Children.Add(sigTable)

            End If

        End With

    End Sub

    ''' <summary>
    ''' ReportType picks the report kind. ByGroup, ByLocation and ByFarm pick which tables are
    ''' shown. The remaining arguments are passed through to the table-building helper.
    ''' </summary>
    Public Sub CreateMultiGroupReport(ByVal ReportType As String, ByVal ByGroup As Boolean, ByVal ByLocation As Boolean, ByVal ByFarm As Boolean, ByVal Groups As List(Of String), ByVal Locations As List(Of String), ByVal TimeIncr As String, ByVal FeedBasis As String, ByVal PerKG_Basis As Boolean, ByVal ShowCosts As Boolean, ByVal OneAnimalPerGroup As Boolean)

        Dim Preview As frmReport
        Dim Doc As C1PrintDocument
        Dim PgHead As RenderTable
        Dim PgFoot As RenderText
        Dim PgHeadImg As RenderImage
        Dim PgLayout As PageLayout
        Dim left_margin As Single
        Dim top_margin As Single

        Dim j As Integer = 0
        ReportName = ""

        ' Counts the cattle groups across all locations to size the progress bar, with 15 extra
        ' steps for setup work. For example, locations holding 2, 0 and 4 groups give j = 6 and a
        ' maximum of 21.
        If Farm.Locations.Count > 0 Then
            For x As Integer = 0 To Farm.Locations.Count - 1
                If Farm.Locations(x).Cattle_Groups.Count > 0 Then
                    j = j + Farm.Locations(x).Cattle_Groups.Count
                End If
            Next
        End If

        ' With no groups at all, the bar's maximum and value are left as they were and the bar is
        ' not made visible.
        If j > 0 Then
            MultiGroupReport.ProgressBar.Maximum = j + 15
            MultiGroupReport.ProgressBar.Value = 0
            MultiGroupReport.ProgressBar.Visible = True
        End If

        Preview = New frmReport
        Preview.MdiParent = MainForm
        MultiGroupReport.ProgressBar.Value += 1

        ' If assigning the logo throws, the preview simply shows no image instead of stopping the
        ' report.
        If ProgramLogo IsNot Nothing Then
            Try
                Preview.picLogo.Image = ProgramLogo
            Catch ex As Exception
                Preview.picLogo.Image = Nothing
            End Try
        Else
            Preview.picLogo.Image = Nothing
        End If

        If SecondaryProgramLogo IsNot Nothing Then
            Try
                Preview.picSecondaryLogo.Image = SecondaryProgramLogo
            Catch ex As Exception
                Preview.picSecondaryLogo.Image = Nothing
            End Try
        Else
            Preview.picSecondaryLogo.Image = Nothing
        End If
        Doc = Preview.Doc
        MultiGroupReport.ProgressBar.Value += 1

        Preview.Doc.Clear()
        'Create report header reference
        PgHead = New RenderTable()
        'Create report footer
        PgFoot = Nothing
        'Add text to header and footer
        PgHeadImg = New RenderImage()
        ' With no logo, the header image is set to Nothing, so Get_Report_Header receives Nothing
        ' rather than an empty RenderImage.
        If Not IsNothing(ProgramLogo) Then
            PgHeadImg.Image = Preview.picLogo.Image
        Else
            PgHeadImg = Nothing
        End If
        Dim PgHeadImg2 = New RenderImage()
        If Not IsNothing(SecondaryProgramLogo) Then
            PgHeadImg2.Image = Preview.picSecondaryLogo.Image
        Else
            PgHeadImg2 = Nothing
        End If
        PgHead = Get_Report_Header(PgHeadImg, PgHeadImg2)
        PgFoot = Get_Report_Footer()
        MultiGroupReport.ProgressBar.Value += 1
        'Create a PageLayout using page settings
        PgLayout = New PageLayout()
        PgLayout.PageSettings = New C1PageSettings()
        ' Attach header and footer
        If PgHead.Rows.Count > 0 Then
            PgLayout.PageHeader = PgHead
        End If
        If PgFoot IsNot Nothing Then
            PgLayout.PageFooter = PgFoot
        End If
        ' Modify PageLayout properties
        PgLayout.PageSettings.TopMargin = New C1.C1Preview.Unit(0.635, UnitTypeEnum.Centimeter)
        PgLayout.PageSettings.BottomMargin = New C1.C1Preview.Unit(0.635, UnitTypeEnum.Centimeter)
        PgLayout.PageSettings.LeftMargin = New C1.C1Preview.Unit(0.635, UnitTypeEnum.Centimeter)
        PgLayout.PageSettings.RightMargin = New C1.C1Preview.Unit(0.635, UnitTypeEnum.Centimeter)
        PgLayout.PageSettings.Landscape = True
        ' These are centimetre coordinates for the report title. They are separate from the 0.635
        ' cm page margins set just above.
        left_margin = 2.5F
        top_margin = 0.635F
        Apply_Watermark(PgLayout)
        Doc.PageLayout = PgLayout
        ' The setting holds a percentage, so a stored 75 gives a zoom factor of 0.75.
        Preview.PrintPreview.PreviewPane.ZoomFactor = My.Settings.DefaultZoom / 100.0
        Dim PageTitle As String = ""


        ' Any other ReportType leaves PageTitle empty, and neither branch below adds tables, so
        ' only a blank title is generated.
        Select Case ReportType
            Case "Feed Requirements Report"
                PageTitle = RM.GetString("Feed Requirements Report")
            Case "Excretion Report"
                PageTitle = RM.GetString("Excretion Report")
        End Select

        Preview.Text = PageTitle
        Dim T As New RenderTable

        T = ReportTitle(Doc, PageTitle, left_margin, top_margin)

        With Doc

            .Body.Children.Add(New RenderEmpty(New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Centimeter)))
            .Body.Children.Add(T)
            .Body.Children.Add(New RenderEmpty(New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Centimeter)))

            left_margin = 1.295F
            top_margin = top_margin + 0.5F
            Dim Group_Report_Table As New RenderTable
            Dim Location_Report_Table As New RenderTable
            Dim Farm_Report_Table As New RenderTable
            Dim Excretion_Group_Report_Table As New RenderTable
            Dim Excretion_Location_Report_Table As New RenderTable
            Dim Excretion_Farm_Report_Table As New RenderTable

            If ReportType = "Feed Requirements Report" Then
                ' All three tables are handed to the helper to fill, even when only some of them
                ' are shown.
                Feed_Requirement_Report_Tables(Doc, Group_Report_Table, Location_Report_Table, Farm_Report_Table, Groups, Locations, ByFarm, TimeIncr, PerKG_Basis, FeedBasis, ShowCosts, OneAnimalPerGroup)
                If ByGroup = True Then
                    .Body.Children.Add(Group_Report_Table)
                    ' The group table is followed by a page break only when another section comes
                    ' after it, so no trailing blank page is produced.
                    If ByLocation = True Or ByFarm = True Then
                        Dim break = New RenderText("")
                        break.BreakAfter = BreakEnum.Page
                        .Body.Children.Add(break)
                    End If
                End If

                If ByLocation = True Then
                    .Body.Children.Add(Location_Report_Table)
                    If ByFarm = True Then
                        Dim RE = New RenderEmpty
                        ' A page break before an empty element puts the farm table on a new page,
                        ' the same effect as the BreakAfter marker used after the group table.
                        RE.BreakBefore = BreakEnum.Page
                        .Body.Children.Add(RE)
                    End If
                End If

                If ByFarm = True Then
                    .Body.Children.Add(Farm_Report_Table)
                End If
            ElseIf ReportType = "Excretion Report" Then
                ' Unlike the feed variant, this helper does not receive FeedBasis, ShowCosts or
                ' OneAnimalPerGroup.
                Excretion_Report_Tables(Doc, Excretion_Group_Report_Table, Excretion_Location_Report_Table, Excretion_Farm_Report_Table, Groups, Locations, ByFarm, TimeIncr, PerKG_Basis)
                If ByGroup = True Then
                    .Body.Children.Add(Excretion_Group_Report_Table)
                    If ByLocation = True Or ByFarm = True Then
                        Dim break = New RenderText("")
                        break.BreakAfter = BreakEnum.Page
                        .Body.Children.Add(break)
                    End If
                End If

                If ByLocation = True Then
                    .Body.Children.Add(Excretion_Location_Report_Table)
                    If ByFarm = True Then
                        Dim RE = New RenderEmpty
                        RE.BreakBefore = BreakEnum.Page
                        .Body.Children.Add(RE)
                    End If
                End If

                If ByFarm = True Then
                    .Body.Children.Add(Excretion_Farm_Report_Table)
                End If
            End If
            ' Generate lays out the pages, so it must run after every body element has been added.
            .Generate()
        End With

        MultiGroupReport.ProgressBar.Visible = False
        ' The preview takes 85% of the main window's client width and 88% of its height. For
        ' example, a 1600x900 client area gives a 1360x792 preview.
        Preview.Size = New Size(CInt(0.85 * MainForm.ClientSize.Width), CInt(0.88 * MainForm.ClientSize.Height))
        Preview.Show()
    End Sub
End Module

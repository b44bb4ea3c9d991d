' Builds the recipe report from the report titles the user has selected, either in the form's
' embedded print preview or by handing it to a separate report window. SetUp_Report collects the
' titles of the enabled built-in reports from saved settings in a fixed order, then adds the
' selected custom reports from CRs. Create_Recipes_Screen_Report loads the logos and signature,
' and sets up the page header, footer, margins and watermark. It then walks the titles in order,
' putting a page break between reports and sending each title to its report builder by exact
' string match. Both paths share workingC, Doc and PrintPreview, so any title added in
' SetUp_Report must match a Case label or a custom report name.
Imports System.Drawing.Printing
Imports FarPoint.Win.Spread.CellType
Imports JALNENEX.Cattle_Class_Library
Imports JALNENEX.Cattle_Class_Library.CustomReportsLibrary
Imports FarPoint.Win.Spread
Imports Newtonsoft.Json
Imports C1.Win.C1Preview
Imports C1.C1Preview
Imports C1.C1Report
Imports GrapeCity.Spreadsheet
Imports DevComponents.DotNetBar
Imports FarPoint.Win.Spread.Model
Imports MathNet.Numerics

Partial Public Class frmRecipes
    Inherits Form

#Region "Begin"

    ''' <summary>
    ''' NewWindow defaults to True, which sends the selection to Create_Report; False renders it
    ''' into this form's own preview instead.
    ''' </summary>
    Public Sub SetUp_Report(Optional NewWindow As Boolean = True)

        ' The report list stays disabled while the titles are gathered and rendered, and is
        ' enabled again at the end.
        clbReports.Enabled = False

        Dim Reports As New List(Of String)

        ' The order of these checks sets the order of the reports in the document, because the
        ' titles are rendered in list order later.
        If My.Settings.OPS_Report_Selected Then
            Reports.Add("One Page Summary")
        End If

        If My.Settings.Diet_Summary_Report_Selected Then
            Reports.Add("Diet Summary")
        End If

        If My.Settings.QCs_Summary_Report_Selected Then
            Reports.Add("Quick Costs Summary Report")
        End If

        If My.Settings.Ration_Results_Selected Then
            Reports.Add("Ration Outputs")
        End If

        If My.Settings.Ration_Report_Selected Then
            Reports.Add("Ration Report")
        End If

        If My.Settings.CNCPS_Report_Selected Then
            Reports.Add("CNCPS Evaluation")
        End If

        If My.Settings.MinVit_Report_Selected Then
            Reports.Add("Min/Vit")
        End If

        If My.Settings.AAs_Report_Selected Then
            Reports.Add("Amino Acids")
        End If
        If My.Settings.FAs_Report_Selected Then
            Reports.Add("Fatty Acids Report")
        End If

        If My.Settings.Additives_Report_Selected Then
            Reports.Add("Additives")
        End If

        If My.Settings.Mycotoxins_Report_Selected Then
            Reports.Add("Mycotoxins")
        End If

        If My.Settings.Met_E_and_P_Report_Selected Then
            Reports.Add("Metabolizable Energy & Protein Evaluation")
        End If

        If My.Settings.Mass_Balance_Report_Selected Then
            Reports.Add("Mass Balance Report")
        End If

        If My.Settings.Simple_Recipe_Report_Selected Then
            Reports.Add("Simple Recipe Report")
        End If

        If My.Settings.Summary_Results_Report_v1_Selected Then
            Reports.Add("Version 1 Summary Results")
        End If

        If My.Settings.Advanced_Rumen_Values_Report_Selected Then
            Reports.Add("Advanced Rumen Values Report")
        End If
        If My.Settings.Recipe_Notes_Report_Selected Then
            Reports.Add("Recipe Notes Report")
        End If

        If My.Settings.Feed_ME_MP_Report_Selected Then
            Reports.Add("Feed Energy, Protein & NH3 Values Report")
        End If

        ' Custom reports always come after the built-in ones, in CRs index order, and are added
        ' under their own Name.
        If CRs.Count > 0 Then
            For N As Integer = 0 To CRs.Count - 1
                If CRs(N).Selected Then
                    Reports.Add(CRs(N).Name)
                End If
            Next
        End If

        ' The navigation panel setting is applied before any document is built, so it holds for
        ' both the new-window and in-form paths.
        PrintPreview.NavigationPanelVisible = My.Settings.Recipes_Navigation_Panel_Visible

        ' With nothing selected, the new-window path does nothing. The in-form path still runs
        ' with the empty list so that the preview gets hidden.
        If Reports.Count > 0 Then
            If NewWindow Then
                Create_Report(Reports, workingC, True)
            Else
                Create_Recipes_Screen_Report(Reports)
            End If
        ElseIf Not NewWindow Then
            Create_Recipes_Screen_Report(Reports)
        End If

        clbReports.Enabled = True
    End Sub
    ''' <summary>
    ''' Called with an empty list or with no working recipe, this hides the preview, disables the
    ''' separate-window button and returns before touching the document.
    ''' </summary>
    Public Sub Create_Recipes_Screen_Report(Reports As List(Of String))
        Dim WhiteSolidLine As New LineDef(System.Drawing.Color.White)
        Dim BlackSolidLine As New LineDef(System.Drawing.Color.Black)

        If workingC Is Nothing OrElse Reports.Count = 0 Then
            PrintPreview.Visible = False
            btnCreateSeparateReportWindow.Enabled = False
            Exit Sub
        Else
            PrintPreview.Visible = True
            btnCreateSeparateReportWindow.Enabled = True
        End If

        ' Each image is assigned inside a Try; if the assignment throws, the picture box is
        ' cleared rather than stopping the report.
        If ProgramLogo IsNot Nothing Then
            Try
                picLogo.Image = ProgramLogo
            Catch ex As Exception
                picLogo.Image = Nothing
            End Try
        Else
            picLogo.Image = Nothing
        End If

        If SecondaryProgramLogo IsNot Nothing Then
            Try
                picSecondaryLogo.Image = SecondaryProgramLogo
            Catch ex As Exception
                picSecondaryLogo.Image = Nothing
            End Try
        Else
            picSecondaryLogo.Image = Nothing
        End If

        If Signature IsNot Nothing Then
            Try
                picSignature.Image = Signature
            Catch ex As Exception
                picSignature.Image = Nothing
            End Try
        Else
            picSignature.Image = Nothing
        End If


        ' Doc1 ends up referring to the same document object as Doc. Clear therefore empties the
        ' form's current document, and builders given either Doc or Doc1 write into the same body.
        Dim Doc1 As New C1PrintDocument()
        Doc1 = Doc
        Doc1.Clear()

        Dim HeaderTable As New RenderTable
        HeaderTable = Nothing

        Dim footertable As RenderText = Nothing

        Dim ReportLogo As New RenderImage

        ' When there is no program logo, ReportLogo is passed to Get_Report_Header as Nothing
        ' rather than as an empty image.
        If Not IsNothing(ProgramLogo) Then
            ReportLogo.Image = picLogo.Image
        Else
            ReportLogo = Nothing
        End If

        Dim ReportSecondaryLogo As New RenderImage

        If Not IsNothing(SecondaryProgramLogo) Then
            ReportSecondaryLogo.Image = picSecondaryLogo.Image
        Else
            ReportSecondaryLogo = Nothing
        End If

        HeaderTable = Get_Report_Header(workingC, ReportLogo, ReportSecondaryLogo)

        footertable = Get_Report_Footer(workingC)

        ' 2.75 is the starting vertical offset handed to each report that follows a page break;
        ' FooterHeight just reuses the same figure.
        Dim HeaderHeight As Single = 2.75
        Dim FooterHeight As Single = HeaderHeight
        Dim Layout1 As New PageLayout

        Layout1.PageSettings = New C1PageSettings

        ' The header is attached only when Get_Report_Header returned a table with rows. The
        ' footer is attached only when one was returned.
        If HeaderTable.Rows.Count > 0 Then
            Layout1.PageHeader = HeaderTable
        End If

        If Not footertable Is Nothing Then
            Layout1.PageFooter = footertable
        End If

        ' 0.635 cm is a quarter inch. When the disclaimer is in use, the bottom margin doubles to
        ' 1.27 cm, a half inch.
        Layout1.PageSettings.TopMargin = New Unit(0.635, UnitTypeEnum.Cm)

        Layout1.PageSettings.Landscape = False

        If My.Settings.UseDisclaimer = False Then
            Layout1.PageSettings.BottomMargin = New Unit(0.635, UnitTypeEnum.Cm)
        Else
            Layout1.PageSettings.BottomMargin = New Unit(1.27, UnitTypeEnum.Cm)
        End If

        Layout1.PageSettings.LeftMargin = New Unit(0.635, UnitTypeEnum.Cm)
        Layout1.PageSettings.RightMargin = New Unit(0.635, UnitTypeEnum.Cm)

        ' The watermark is applied to the layout before the layout is assigned to the document, so
        ' every page gets it.
        Apply_Watermark(Layout1)

        Doc1.PageLayout = Layout1

        Dim PageLeftMargin As Single
        ' Both start at zero, so the first report begins at offset 0 and only later reports start
        ' at FooterHeight.
        Dim PageContentWidth As New Single
        Dim ComponentHeight As New Single

        If Reports.Count > 0 Then
            For y = 0 To Reports.Count - 1

                ' The left offset is reset for every report, so a value a builder leaves behind
                ' does not carry over to the next one.
                PageLeftMargin = 0.635


                ' This runs only for the report that immediately follows Ration Outputs, and
                ' counts the recipe outputs marked visible.
                If y > 0 AndAlso Reports(y - 1) = "Ration Outputs" Then
                    Dim VisibleCount As Integer = 0
                    For N As Integer = 0 To workingC.RecipeOutputs.Count - 1
                        If workingC.RecipeOutputs(N).Visible Then
                            VisibleCount += 1
                        End If
                    Next
                    Dim TempEmpty As New RenderEmpty
                    TempEmpty.BreakBefore = BreakEnum.Page

                    If VisibleCount > 112 Then
                        'with the Page Break inside the renderEmpty but Printed to PDF MinVit prints on a blank page after the Ration Outputs.
                        'and minvit starts on a new page without setting the break before page.
                        'moving the page break before page to the renderempty, adding the renderempty,
                        'then adding the MinVit report results in MinVit starting on page 1 below the Ration Outputs on the 2nd page that prints
                        Doc.Body.Children.Add(TempEmpty)
                    End If
                    ' For example, Ration Outputs followed by Min/Vit with 150 visible outputs
                    ' adds this extra break and the usual one below, so two page-break elements
                    ' come before Min/Vit.
                    ComponentHeight = FooterHeight

                End If

                ' Every report after the first starts on a new page through an empty element with
                ' a page break before it.
                If y > 0 Then
                    Dim TempEmpty1 As New RenderEmpty
                    TempEmpty1.BreakBefore = BreakEnum.Page

                    Doc1.Body.Children.Add(TempEmpty1)
                    ComponentHeight = FooterHeight
                End If


                Select Case Reports(y)
                    Case "CNCPS Evaluation"
                        CNCPS_Evaluation_Report(Doc1, workingC, PageLeftMargin, ComponentHeight)
                    Case "Ration Outputs"
                        Dim Ending As Boolean
                        ' Ending is False only when Ration Outputs is the last title. For three
                        ' titles with Ration Outputs at index 2, it is False; at index 0 or 1, it
                        ' is True.
                        If y = Reports.Count - 1 Then Ending = False Else Ending = True
                        RationResultsReport(Doc1, workingC, PageLeftMargin, ComponentHeight, Ending)
                    Case "Ration Report"
                        ' These builders receive Doc rather than Doc1; both refer to the same
                        ' document here.
                        Ration_Report(Doc, workingC, PageLeftMargin, ComponentHeight)
                    Case "Diet Summary"
                        DietSummary(Doc, workingC, PageLeftMargin, ComponentHeight)
                    Case "Min/Vit"
                        MinVitReport(Doc1, workingC, PageLeftMargin, ComponentHeight)
                    Case "Additives"
                        AdditivesReport(Doc1, workingC, PageLeftMargin, ComponentHeight)
                    Case "Mycotoxins"
                        MycotoxinsReport(Doc1, workingC, PageLeftMargin, ComponentHeight)
                    Case "Fatty Acids Report"
                        FattyAcidsReport(Doc, workingC, PageLeftMargin, ComponentHeight)
                    Case "Amino Acids"
                        AminoAcidReport(Doc1, workingC, PageLeftMargin, ComponentHeight)
                    Case "Metabolizable Energy & Protein Evaluation"
                        MET_E_P_Report(Doc1, workingC, PageLeftMargin, ComponentHeight)


                    ' The numeric argument picks the variant and follows the title suffix, so Diet
                    ' Summary_2 passes 2. SetUp_Report never builds these suffixed titles, but
                    ' this Public method accepts them from any caller.
                    Case "Diet Summary_0"
                        Diet_Summary_Report(Doc1, workingC, 0, PageLeftMargin, ComponentHeight)

                    Case "Diet Summary_1"
                        Diet_Summary_Report(Doc1, workingC, 1, PageLeftMargin, ComponentHeight)

                    Case "Diet Summary_2"
                        Diet_Summary_Report(Doc1, workingC, 2, PageLeftMargin, ComponentHeight)

                    Case "Diet Summary_3"
                        Diet_Summary_Report(Doc1, workingC, 3, PageLeftMargin, ComponentHeight)


                    Case "Protein & Energy Utilization"
                        P_E_Report(Doc1, workingC, PageLeftMargin, ComponentHeight)


                    ' For the pool reports the suffix maps to 0, 1 and 2 in the order DM,
                    ' per-nutrient and AMT.
                    Case "Protein Pools_DM"
                        PRT_Pools_Report(Doc1, workingC, 0, PageLeftMargin, ComponentHeight)

                    Case "Protein Pools_perPRT"
                        PRT_Pools_Report(Doc1, workingC, 1, PageLeftMargin, ComponentHeight)

                    Case "Protein Pools_AMT"
                        PRT_Pools_Report(Doc1, workingC, 2, PageLeftMargin, ComponentHeight)


                    Case "Carbohydrate Pools_DM"
                        CHO_Pools_Report(Doc1, workingC, 0, PageLeftMargin, ComponentHeight)

                    Case "Carbohydrate Pools_perCHO"
                        CHO_Pools_Report(Doc1, workingC, 1, PageLeftMargin, ComponentHeight)

                    Case "Carbohydrate Pools_AMT"
                        CHO_Pools_Report(Doc1, workingC, 2, PageLeftMargin, ComponentHeight)

                    Case "Carbohydrate Fermentation"
                        CHO_Ferm_Report(Doc1, workingC, PageLeftMargin, ComponentHeight)


                    Case "Bacterial Evaluation"
                        Bact_Eval_Report(Doc1, workingC, PageLeftMargin, ComponentHeight)


                    ' The seven fatty acid variants map in order to 0 through 6. The plain Fatty
                    ' Acids Report title above uses the overload without an index.
                    Case "Fatty Acids_Intake"
                        FattyAcidsReport(Doc1, workingC, 0, PageLeftMargin, ComponentHeight)

                    Case "Fatty Acids_Lypolysed"
                        FattyAcidsReport(Doc1, workingC, 1, PageLeftMargin, ComponentHeight)

                    Case "Fatty Acids_Duodenal"
                        FattyAcidsReport(Doc1, workingC, 2, PageLeftMargin, ComponentHeight)

                    Case "Fatty Acids_Absorbed"
                        FattyAcidsReport(Doc1, workingC, 3, PageLeftMargin, ComponentHeight)

                    Case "Fatty Acids_Fecal"
                        FattyAcidsReport(Doc1, workingC, 4, PageLeftMargin, ComponentHeight)

                    Case "Fatty Acids_Digested"
                        FattyAcidsReport(Doc1, workingC, 5, PageLeftMargin, ComponentHeight)

                    Case "Fatty Acids_Summary"
                        FattyAcidsReport(Doc1, workingC, 6, PageLeftMargin, ComponentHeight)


                    Case "Phosphorus & Nitrogen Balance"
                        P_N_Balance_Report(Doc1, workingC, PageLeftMargin, ComponentHeight)

                    Case "One Page Summary"
                        OnePageSummary(Doc1, workingC, PageLeftMargin, ComponentHeight)

                    Case "Excretion Report"
                        ExcretionReport(Doc1, PageLeftMargin, ComponentHeight)


                    ' BatchReport is the only builder here that gets neither the left offset nor
                    ' the vertical offset.
                    Case "Batch Report"
                        BatchReport(Doc1, workingC)

                    ' Both this title and the Values Report title below render the same builder;
                    ' SetUp_Report adds only the Values Report title.
                    Case "Feed Energy, Protein & NH3 Report"
                        Feed_ME_MP_Values_Report(Doc1, workingC, PageLeftMargin, ComponentHeight)


                    Case "Mass Balance Report"
                        Mass_Balance_Report(Doc1, workingC, PageLeftMargin, ComponentHeight)


                    Case "Quick Costs Summary Report"
                        QuickCostsSummary(Doc1, workingC, PageLeftMargin, ComponentHeight)


                    Case "Simple Recipe Report"
                        Simple_Recipe_Report(Doc1, workingC, PageLeftMargin, ComponentHeight, False)


                    Case "Version 1 Summary Results"
                        Version_1_Summary_Results_Report(Doc1, workingC, PageLeftMargin, ComponentHeight, False)

                    Case "Advanced Rumen Values Report"
                        AdvRumenValuesReport(Doc1, workingC, PageLeftMargin, ComponentHeight)

                    Case "Recipe Notes Report"
                        Recipe_Notes_Report(Doc1, workingC, PageLeftMargin, ComponentHeight)

                    Case "Feed Energy, Protein & NH3 Values Report"
                        Feed_ME_MP_Values_Report(Doc1, workingC, PageLeftMargin, ComponentHeight)

                    ' A title with no built-in match is looked up as a custom report. If none is
                    ' found, nothing is rendered, but for y > 0 the page break before it has
                    ' already been added.
                    Case Else 'Add custom reports here if they exist
                        Dim CR As clsCustomReport = Get_Custom_Report(Reports(y))

                        If Not IsNothing(CR) Then
                            Custom_Report(Doc1, workingC, CR, PageLeftMargin, ComponentHeight)
                        End If

                End Select
            Next
        End If

        ' DefaultZoom is stored as a percentage, so a setting of 100 gives a zoom factor of 1.0.
        PrintPreview.PreviewPane.ZoomFactor = My.Settings.DefaultZoom / 100

        ' Generate runs once, after every report has added its content, so the layout and page
        ' breaks apply to the finished body.
        Doc1.Generate()

        Doc = Doc1

        Show()
    End Sub
    ''' <summary>
    ''' This calls SetUp_Report with the default NewWindow True, so the current selection opens in a
    ''' separate report window.
    ''' </summary>
    Private Sub btnCreateSeparateReportWindow_Click(sender As Object, e As EventArgs) Handles btnCreateSeparateReportWindow.Click
        SetUp_Report()
    End Sub

#End Region

End Class

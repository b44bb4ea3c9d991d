' Builds a print-preview window for one cattle group by putting together a C1 print document: one
' page layout with header, footer, margins and watermark, then each requested report section in
' list order. Create_Report can evaluate the group first, loads the logos into a new frmReport,
' and gets the header table from Get_Report_Header. That function fills placeholder tokens in the
' saved header template and hands the text to Generate_Report_Header. Each report name is then
' sent to its renderer, which writes into the shared document. The document is generated and shown
' only after all sections are added. The module field pl is replaced on every Create_Report call.
Imports Microsoft.VisualBasic.CompilerServices
Imports JALNENEX.Cattle
Imports JALNENEX.Cattle_Class_Library
Imports FarPoint.Win.Spread.Model
Imports System.Math
Imports System.Runtime.InteropServices
Imports FarPoint.Win.Spread
Imports System.Text
Imports System.Drawing.Printing

Partial Module mod_ReportsCode
    ''' <summary>
    ''' Holds the layout built by the latest Create_Report call; it is assigned to that call's
    ''' document before any section is rendered.
    ''' </summary>
    Private pl As C1.C1Preview.PageLayout
    Private noLine As New C1.C1Preview.LineDef(Color.White)
    Private Line As New C1.C1Preview.LineDef(Color.Black)

    ''' <summary>
    ''' Returns without opening a window when C is Nothing. Pass EvaluateGroup as False only when
    ''' the group's results are already current, because every section reads C's values as they
    ''' stand.
    ''' </summary>
    Public Sub Create_Report(Reports As List(Of String), C As clsCattle, Optional EvaluateGroup As Boolean = True)
        If C Is Nothing Then Exit Sub
        If EvaluateGroup Then C.Evaluate()
        Dim X As New frmReport
        X.MdiParent = MainForm
        ' A failed logo assignment leaves the picture box empty instead of stopping the report.
        If ProgramLogo IsNot Nothing Then
            Try
                X.picLogo.Image = ProgramLogo
            Catch ex As Exception
                X.picLogo.Image = Nothing
            End Try
        Else
            X.picLogo.Image = Nothing
        End If
        If SecondaryProgramLogo IsNot Nothing Then
            Try
                X.picSecondaryLogo.Image = SecondaryProgramLogo
            Catch ex As Exception
                X.picSecondaryLogo.Image = Nothing
            End Try
        Else
            X.picSecondaryLogo.Image = Nothing
        End If
        Dim T As C1.C1Preview.C1PrintDocument = X.Doc
        X.Doc.Clear()
        Dim T2 As New C1.C1Preview.RenderTable
        Dim H As C1.C1Preview.RenderText = Nothing
        Dim picImage As New C1.C1Preview.RenderImage
        ' The render image is copied from the form's picture box, not from ProgramLogo. If the
        ' assignment above failed, the header gets an image with no picture. With no logo set at
        ' all, it gets Nothing instead of an empty image.
        If Not IsNothing(ProgramLogo) Then picImage.Image = X.picLogo.Image Else picImage = Nothing
        Dim picImage2 As New C1.C1Preview.RenderImage
        If Not IsNothing(SecondaryProgramLogo) Then picImage2.Image = X.picSecondaryLogo.Image Else picImage2 = Nothing
        T2 = Get_Report_Header(C, picImage, picImage2)
        H = Get_Report_Footer(C)
        ' hOffset2 is the starting vertical position reset into Y2 before every section after the
        ' first; Y1 is reset to 0.635 for every section.
        Dim hOffset2 As Single = 2.75
        Dim Y2 As Single
        pl = New C1.C1Preview.PageLayout()
        pl.PageSettings = New C1.C1Preview.C1PageSettings
        ' A header template that yields a table with no rows leaves the page header unset; a
        ' missing footer is skipped the same way.
        If T2.Rows.Count > 0 Then pl.PageHeader = T2
        If Not H Is Nothing Then pl.PageFooter = H
        Y2 = hOffset2
        pl.PageSettings.TopMargin = New C1.C1Preview.Unit(0.635, C1.C1Preview.UnitTypeEnum.Cm)
        pl.PageSettings.Landscape = False
        ' The bottom margin is 1.27 cm when the disclaimer setting is on and 0.635 cm otherwise;
        ' the other three margins are always 0.635 cm.
        If My.Settings.UseDisclaimer Then pl.PageSettings.BottomMargin = New C1.C1Preview.Unit(1.27, C1.C1Preview.UnitTypeEnum.Cm) Else pl.PageSettings.BottomMargin = New C1.C1Preview.Unit(0.635, C1.C1Preview.UnitTypeEnum.Cm)
        pl.PageSettings.LeftMargin = New C1.C1Preview.Unit(0.635, C1.C1Preview.UnitTypeEnum.Cm)
        pl.PageSettings.RightMargin = New C1.C1Preview.Unit(0.635, C1.C1Preview.UnitTypeEnum.Cm)

        ' Applied to the layout before it is given to the document, so the watermark is part of
        ' the same layout every section uses.
        Apply_Watermark(pl)

        T.PageLayout = pl
        ' With an empty list no section is rendered, but the document is still generated and the
        ' window still shown.
        If Reports.Count > 0 Then
            For r As Integer = 0 To Reports.Count - 1
                Dim Y1 As Single = 0.635
                ' After a "Ration Outputs" section whose group has more than 112 visible recipe
                ' outputs, an extra page break is inserted. Together with the normal break below,
                ' the next section gets two break elements. For example, 120 visible outputs add
                ' two breaks; 112 add only the normal one.
                If r > 0 AndAlso Reports(r - 1) = "Ration Outputs" Then
                    Dim vCount As Integer = 0
                    For i As Integer = 0 To C.RecipeOutputs.Count - 1
                        If C.RecipeOutputs(i).Visible Then vCount += 1
                    Next
                    Dim tmpRE As New C1.C1Preview.RenderEmpty
                    tmpRE.BreakBefore = C1.C1Preview.BreakEnum.Page
                    If vCount > 112 Then
                        T.Body.Children.Add(tmpRE)
                    End If
                    Y2 = hOffset2
                End If
                ' Each section after the first starts on a new page, using an empty render object
                ' that breaks before itself.
                If r > 0 Then
                    Dim tmpRE As New C1.C1Preview.RenderEmpty
                    tmpRE.BreakBefore = C1.C1Preview.BreakEnum.Page
                    T.Body.Children.Add(tmpRE)
                    Y2 = hOffset2
                End If
                Select Case Reports(r)
                    Case "CNCPS Evaluation"
                        CNCPS_Evaluation_Report(T, C, Y1, Y2)
                    Case "Ration Outputs"
                        Dim showFooter As Boolean = False
                        ' The flag is False only when "Ration Outputs" is the last entry. For
                        ' {"Ration Outputs", "Min/Vit"}, r = 0 and Count - 1 = 1, so showFooter is
                        ' True.
                        If r = Reports.Count - 1 Then showFooter = False Else showFooter = True
                        RationResultsReport(T, C, Y1, Y2, showFooter)
                    Case "Ration Report"
                        Ration_Report(T, C, Y1, Y2)
                    Case "Diet Summary"
                        DietSummary(T, C, Y1, Y2)
                    Case "Min/Vit"
                        MinVitReport(T, C, Y1, Y2)
                    Case "Additives"
                        AdditivesReport(T, C, Y1, Y2)
                    Case "Mycotoxins"
                        MycotoxinsReport(T, C, Y1, Y2)
                    Case "Fatty Acids Report"
                        FattyAcidsReport(T, C, Y1, Y2)
                    Case "Amino Acids"
                        AminoAcidReport(T, C, Y1, Y2)
                    Case "Metabolizable Energy & Protein Evaluation"
                        MET_E_P_Report(T, C, Y1, Y2)
                    ' The numeric suffix picks the variant index passed to the renderer: 0 to 3
                    ' here, 0 to 2 for the protein and carbohydrate pool names, and 0 to 6 for the
                    ' suffixed fatty acid names.
                    Case "Diet Summary_0"
                        Diet_Summary_Report(T, C, 0, Y1, Y2)
                    Case "Diet Summary_1"
                        Diet_Summary_Report(T, C, 1, Y1, Y2)
                    Case "Diet Summary_2"
                        Diet_Summary_Report(T, C, 2, Y1, Y2)
                    Case "Diet Summary_3"
                        Diet_Summary_Report(T, C, 3, Y1, Y2)
                    Case "Protein & Energy Utilization"
                        P_E_Report(T, C, Y1, Y2)
                    Case "Protein Pools_DM"
                        PRT_Pools_Report(T, C, 0, Y1, Y2)
                    Case "Protein Pools_perPRT"
                        PRT_Pools_Report(T, C, 1, Y1, Y2)
                    Case "Protein Pools_AMT"
                        PRT_Pools_Report(T, C, 2, Y1, Y2)
                    Case "Carbohydrate Pools_DM"
                        CHO_Pools_Report(T, C, 0, Y1, Y2)
                    Case "Carbohydrate Pools_perCHO"
                        CHO_Pools_Report(T, C, 1, Y1, Y2)
                    Case "Carbohydrate Pools_AMT"
                        CHO_Pools_Report(T, C, 2, Y1, Y2)
                    Case "Carbohydrate Fermentation"
                        CHO_Ferm_Report(T, C, Y1, Y2)
                    Case "Protein Digestibility"
                        PRT_Dig_Report(T, C, Y1, Y2)
                    Case "Bacterial Evaluation"
                        Bact_Eval_Report(T, C, Y1, Y2)
                    ' The plain "Fatty Acids Report" name above calls the overload without an
                    ' index; these suffixed names pass one.
                    Case "Fatty Acids_Intake"
                        FattyAcidsReport(T, C, 0, Y1, Y2)
                    Case "Fatty Acids_Lypolysed"
                        FattyAcidsReport(T, C, 1, Y1, Y2)
                    Case "Fatty Acids_Duodenal"
                        FattyAcidsReport(T, C, 2, Y1, Y2)
                    Case "Fatty Acids_Absorbed"
                        FattyAcidsReport(T, C, 3, Y1, Y2)
                    Case "Fatty Acids_Fecal"
                        FattyAcidsReport(T, C, 4, Y1, Y2)
                    Case "Fatty Acids_Digested"
                        FattyAcidsReport(T, C, 5, Y1, Y2)
                    Case "Fatty Acids_Summary"
                        FattyAcidsReport(T, C, 6, Y1, Y2)
                    Case "Phosphorus & Nitrogen Balance"
                        P_N_Balance_Report(T, C, Y1, Y2)
                    Case "One Page Summary"
                        OnePageSummary(T, C, Y1, Y2)
                    Case "Excretion Report"
                        ' The excretion renderer gets no cattle group, and the batch renderer gets
                        ' no vertical positions.
                        ExcretionReport(T, Y1, Y2)
                    Case "Batch Report"
                        BatchReport(T, C)
                    Case "Feed Energy, Protein & NH3 Values Report"
                        Feed_ME_MP_Values_Report(T, C, Y1, Y2)
                    Case "Mass Balance Report"
                        Mass_Balance_Report(T, C, Y1, Y2)
                    Case "Quick Costs Summary Report"
                        QuickCostsSummary(T, C, Y1, Y2)
                    Case "Simple Recipe Report"
                        Simple_Recipe_Report(T, C, Y1, Y2, False)
                    Case "Version 1 Summary Results"
                        Version_1_Summary_Results_Report(T, C, Y1, Y2, False)
                    Case "Advanced Rumen Values Report"
                        AdvRumenValuesReport(T, C, Y1, Y2)
                    Case "Recipe Notes Report"
                        Recipe_Notes_Report(T, C, Y1, Y2)
                    Case Else
                        ' Any name not matched above is looked up as a custom report. A name that
                        ' is not found adds nothing, though its page break has already been
                        ' inserted.
                        Dim RPT As clsCustomReport = Get_Custom_Report(Reports(r))
                        If Not IsNothing(RPT) Then Custom_Report(T, C, RPT, Y1, Y2)
                End Select
            Next
        End If
        ' The saved zoom is a percentage, so a setting of 125 gives a zoom factor of 1.25.
        X.PrintPreview.PreviewPane.ZoomFactor = CDbl(My.Settings.DefaultZoom) / 100
        ' Generation runs once, after all sections and the layout are in place, so page breaks and
        ' headers are resolved over the whole body.
        T.Generate()
        X.Text &= " (" & C.Name & ")"
        ' The window is sized relative to the main form's client area. A 1000 x 800 area gives an
        ' 850 x 704 window.
        X.Size = New Size(0.85 * MainForm.ClientSize.Width, 0.88 * MainForm.ClientSize.Height)
        X.Show()
    End Sub

    ''' <summary>
    ''' Each token is looked up through RM, so the template must contain the resource text for the
    ''' current language. The replacements run one after another over the whole string, so a value
    ''' inserted early can be matched by a later token.
    ''' </summary>
    Public Function Get_Report_Header(ByVal C As clsCattle, ByVal imgLogo As C1.C1Preview.RenderImage, imgSecondaryLogo As C1.C1Preview.RenderImage) As C1.C1Preview.RenderTable
        Dim HD As String = My.Settings.ReportHeader
        HD = HD.Replace(RM.GetString("_(Farm Name)_"), Farm.Name)
        HD = HD.Replace(RM.GetString("_(Company Name)_"), My.Settings.CompanyName)
        HD = HD.Replace(RM.GetString("_(User Name)_"), My.Settings.UserName)
        HD = HD.Replace(RM.GetString("_(Short Date)_"), Format(Now, "Short Date"))
        HD = HD.Replace(RM.GetString("_(Long Date)_"), Format(Now, "Long Date"))
        HD = HD.Replace(RM.GetString("_(Phone)_"), My.Settings.UserPhone)
        HD = HD.Replace(RM.GetString("_(Company Phone)_"), My.Settings.CompanyPhone)
        HD = HD.Replace(RM.GetString("_(Fax)_"), My.Settings.UserFax)
        HD = HD.Replace(RM.GetString("_(EMail)_"), My.Settings.UserEmail)
        HD = HD.Replace(RM.GetString("_(Company Fax)_"), My.Settings.CompanyFax)
        HD = HD.Replace(RM.GetString("_(Current Date/Time)_"), Format(Now, "g"))
        ' C.Ration is read only when the template has the recipe token. A group with no recipe
        ' turns the token into an empty string.
        If HD.Contains(RM.GetString("_(Recipe Name)_")) Then
            If Not IsNothing(C.Ration.Recipe) Then HD = HD.Replace(RM.GetString("_(Recipe Name)_"), C.Ration.Recipe.Name) Else HD = HD.Replace(RM.GetString("_(Recipe Name)_"), "")
        End If
        HD = HD.Replace(RM.GetString("_(Program Version)_"), RM.GetString("Version") & " " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build)
        Return Generate_Report_Header(HD, imgLogo, imgSecondaryLogo)
    End Function

    ''' <summary>
    ''' Overload with no cattle group. It fills the same tokens except the recipe name, so a recipe
    ''' token in the template stays in the header as literal text.
    ''' </summary>
    Public Function Get_Report_Header(ByVal imgLogo As C1.C1Preview.RenderImage, imgSecondaryLogo As C1.C1Preview.RenderImage) As C1.C1Preview.RenderTable
        Dim HD As String = My.Settings.ReportHeader
        HD = HD.Replace(RM.GetString("_(Farm Name)_"), Farm.Name) _
                .Replace(RM.GetString("_(Company Name)_"), My.Settings.CompanyName) _
                .Replace(RM.GetString("_(User Name)_"), My.Settings.UserName) _
                .Replace(RM.GetString("_(Short Date)_"), Format(Now, "Short Date")) _
                .Replace(RM.GetString("_(Long Date)_"), Format(Now, "Long Date")) _
                .Replace(RM.GetString("_(Phone)_"), My.Settings.UserPhone) _
                .Replace(RM.GetString("_(Company Phone)_"), My.Settings.CompanyPhone) _
                .Replace(RM.GetString("_(Fax)_"), My.Settings.UserFax) _
                .Replace(RM.GetString("_(EMail)_"), My.Settings.UserEmail) _
                .Replace(RM.GetString("_(Company Fax)_"), My.Settings.CompanyFax) _
                .Replace(RM.GetString("_(Current Date/Time)_"), Format(Now, "g")) _
                .Replace(RM.GetString("_(Program Version)_"), RM.GetString("Version") & " " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build)
        Return Generate_Report_Header(HD, imgLogo, imgSecondaryLogo)
    End Function
End Module

Imports System.Linq
Imports C1.C1Preview
Imports P = JALNENEX.Cattle.Professional
Imports S = JALNENEX.Cattle.Professional.My.MySettings

''' <summary>
''' Reports: a group's ration report, ration output templates, custom reports and captured
''' outputs, built through the program's own report code from a group made as the screens make it.
''' </summary>
Public Class ReportsTests

    Private Shared ReadOnly FeedNames As String() = {"Corn Silage", "Alfalfa Hay Mid Maturity", "Corn Grain Ground", "Soybean Meal 48 Solvent"}
    Private Shared ReadOnly SourceIDs As String() = {"JAL001", "JAL002", "JAL004", "JAL006"}
    Private Shared ReadOnly DMs As Single() = {12, 6, 3.6, 2.4}  ' kg DM a day, 24 in all

    ''' <summary>A new farm with one lactating group fed a four-feed recipe at the given kg DM.</summary>
    Private Shared Function MakeGroup(FarmName As String, Optional Amounts As Single() = Nothing) As clsCattle
        ProgramStart.Start()
        Amounts = If(Amounts, DMs)
        Assert.Equal("OK", Action__Create_Farm(FarmName))
        Assert.Equal("OK", Action__Create_Location("Barn"))
        Assert.Equal("OK", Action__Create_Cattle("Barn", "Fresh Cows", "Lactating Dairy Cow"))
        Assert.Equal("OK", Action__Create_Recipe("Fresh TMR", ""))
        For i = 0 To FeedNames.Length - 1
            Dim ID = Action__Transfer_Feed("JALNENEX Feeds", "Farm", FeedNames(i), "JALNENEX", SourceIDs(i), DefaultMillID, Action_Caller.Recipe_Screen)
            Assert.Equal("OK", Action__Add_Recipe_Feed("Fresh TMR", FarmDB_Get_Feed(Farm.Feed(ID))))
        Next
        Dim Total = Action__Edit_Recipe("Fresh TMR", Amounts.ToList())
        Assert.Equal("OK", Action__Assign_Recipe("Fresh TMR", "Barn", "Fresh Cows"))
        Assert.Equal("OK", Action__Edit_Cattle("Barn", "Fresh Cows", "TotalDMFed", 0, Total, Action_Caller.Recipe_Screen))
        Return Group()
    End Function

    Private Shared Function Group() As clsCattle
        Dim C As New clsCattle(FarmDB_Get_Cattle("Barn", "Fresh Cows"), "N/A", True)
        C.Evaluate()
        Return C
    End Function

    ''' <summary>The preview window Create_Report opened last, its document read back.</summary>
    Private Shared Function ReportDoc(Reports As List(Of String), C As clsCattle) As C1PrintDocument
        Create_Report(Reports, C, False)
        Dim X = MainForm.MdiChildren.OfType(Of frmReport)().Last()
        Assert.EndsWith("(" & C.Name & ")", X.Text)
        X.Close()
        Return X.Doc
    End Function

    Private Shared Function Tables(Doc As C1PrintDocument) As List(Of RenderTable)
        Return Doc.Body.Children.OfType(Of RenderTable)().ToList()
    End Function

    ''' <summary>The texts of column Col, row by row.</summary>
    Private Shared Function Column(T As RenderTable, Col As Integer) As List(Of String)
        Return Enumerable.Range(0, T.Rows.Count).Select(Function(r) T.Cells(r, Col).Text).ToList()
    End Function

    <Fact>
    Public Sub Ration_report_shows_the_group_its_feeds_and_amounts()
        Dim C = MakeGroup("Ration Report Farm")
        Dim Doc = ReportDoc(New List(Of String) From {"Ration Report"}, C)
        Dim T = Tables(Doc)
        ' Title, summary, ingredients, nutrient amounts, nutrient analysis, in that order.
        Assert.Equal(5, T.Count)
        Assert.Contains("Fresh Cows - Fresh TMR", T(0).Cells(0, 0).Text)
        Assert.Contains("Ration Report Farm", Column(T(1), 1)(0))
        Assert.Equal("Nutrient Amounts", T(3).Cells(0, 0).Text)
        Assert.Equal("Nutrient Analysis", T(4).Cells(0, 0).Text)

        ' Ingredient rows follow the recipe: name, DM fed, share of DM, as fed from the feed's DM.
        Dim Ingr = T(2)
        Dim AsFedSum As Single = 0
        For i = 0 To FeedNames.Length - 1
            Dim r = i + 2
            Assert.Equal(SourceIDs(i), Ingr.Cells(r, 0).Text)
            Assert.Equal(FeedNames(i), Ingr.Cells(r, 1).Text)
            Assert.Equal(Format(DMs(i), "0.0000"), Ingr.Cells(r, 4).Text)
            Assert.Equal(Format(DMs(i) / 24 * 100, "0.0000"), Ingr.Cells(r, 7).Text)
            Dim AsFed = CSng(Ingr.Cells(r, 2).Text), FeedDM = CSng(Ingr.Cells(r, 3).Text)
            Assert.Equal(DMs(i), AsFed * FeedDM / 100, 2)
            AsFedSum += AsFed
        Next
        Assert.Equal(Format(24, "0.0000"), Ingr.Cells(6, 4).Text)
        Assert.Equal(AsFedSum, CSng(Ingr.Cells(6, 2).Text), 2)
        ' The amounts table gives the same intakes.
        Dim Amts = T(3)
        Dim DMRow = Column(Amts, 0).IndexOf("DM Intake")
        Assert.Equal(Format(24, "0.0000"), Amts.Cells(DMRow, 2).Text)
        Assert.Equal(Ingr.Cells(6, 2).Text, Amts.Cells(Column(Amts, 0).IndexOf("As-Fed Intake"), 2).Text)
    End Sub

    <Fact>
    Public Sub Ration_report_rules_unfed_feeds_notes_and_page_breaks()
        Dim C = MakeGroup("Unfed Feeds Farm", {12, 6, 0, 2.4})
        Dim Shown = S.Default.Show_Unfed_Recipe_Feeds_On_Reports
        Try
            ' An unfed feed is listed only when the setting says so.
            S.Default.Show_Unfed_Recipe_Feeds_On_Reports = True
            Assert.Contains("Corn Grain Ground", Column(Tables(ReportDoc(New List(Of String) From {"Ration Report"}, C))(2), 1))
            S.Default.Show_Unfed_Recipe_Feeds_On_Reports = False
            Dim Names = Column(Tables(ReportDoc(New List(Of String) From {"Ration Report"}, C))(2), 1)
            Assert.DoesNotContain("Corn Grain Ground", Names)
            Assert.Equal(FeedNames.Where(Function(n) n <> "Corn Grain Ground"), Names.Where(Function(n) n <> ""))
        Finally
            S.Default.Show_Unfed_Recipe_Feeds_On_Reports = Shown
        End Try

        ' A recipe note closes the report; a blank one adds nothing.
        Action__Edit_Recipe_Notes("Fresh TMR", "  ")
        Dim Plain = ReportDoc(New List(Of String) From {"Ration Report"}, Group()).Body.Children
        Assert.IsType(Of RenderTable)(Plain.Last())
        Action__Edit_Recipe_Notes("Fresh TMR", " Top-dress the minerals. ")
        Dim Noted = ReportDoc(New List(Of String) From {"Ration Report"}, Group()).Body.Children
        Assert.Equal(Plain.Count + 2, Noted.Count)
        Assert.Equal("Top-dress the minerals.", DirectCast(Noted.Last(), RenderText).Text)

        ' Each report after the first starts on a new page.
        Dim Two = ReportDoc(New List(Of String) From {"Ration Report", "Ration Report"}, Group()).Body.Children
        Dim Breaks = Two.Where(Function(o) o.BreakBefore = BreakEnum.Page).ToList()
        Assert.Single(Breaks)
        Assert.Equal(Noted.Count, Two.IndexOf(Breaks(0)))
        Assert.Equal(2 * Noted.Count + 1, Two.Count)
    End Sub

    <Fact>
    Public Sub Ration_report_of_a_ration_not_fed_yet_shows_numbers_or_the_marker()
        Dim C = MakeGroup("Unfed Ration Farm", {0, 0, 0, 0})
        Dim Shown = S.Default.Show_Unfed_Recipe_Feeds_On_Reports
        Try
            S.Default.Show_Unfed_Recipe_Feeds_On_Reports = True
            Dim T = Tables(ReportDoc(New List(Of String) From {"Ration Report"}, C))
            ' Each feed's share of the DM, the as-fed amount and the cost is 0.
            For r = 2 To FeedNames.Length + 1
                Assert.Equal({"0.0000", "0.0000", "0.0000"}, {T(2).Cells(r, 7).Text, T(2).Cells(r, 8).Text, T(2).Cells(r, 9).Text})
            Next
            ' Analysis rows taken over the dry matter intake show the -999 marker, as the others do.
            Dim An = T.Last()
            For Each Name In {"NFC", "Fermentable CHO", "Se Added"}
                Dim N = RM.GetString(Name)
                Assert.Equal(Format(-999, "0.0000"), (From r In Enumerable.Range(0, An.Rows.Count), g In {0, 5, 10}
                                                      Where An.Cells(r, g).Text = N Select An.Cells(r, g + 2).Text).Single())
            Next
        Finally
            S.Default.Show_Unfed_Recipe_Feeds_On_Reports = Shown
        End Try
    End Sub

    <Fact>
    Public Sub Report_pages_carry_the_header_and_footer_filled_in_for_the_group()
        Dim C = MakeGroup("Header Farm")
        Dim Saved = {S.Default.ReportHeader, S.Default.ReportFooter, S.Default.Disclaimer}
        Dim Disclaim = S.Default.UseDisclaimer
        Try
            S.Default.ReportHeader = RM.GetString("_(Farm Name)_") & " / " & RM.GetString("_(Recipe Name)_")
            S.Default.ReportFooter = "For " & RM.GetString("_(Farm Name)_")
            S.Default.UseDisclaimer = False
            Dim Layout = ReportDoc(New List(Of String) From {"Ration Report"}, C).PageLayout
            Assert.Equal("Header Farm / Fresh TMR", DirectCast(Layout.PageHeader, RenderTable).Cells(0, 0).Text)
            Assert.Equal("For Header Farm", DirectCast(Layout.PageFooter, RenderText).Text)
            Assert.Equal(0.635, Layout.PageSettings.BottomMargin.Value, 3)
            ' The disclaimer replaces the footer and takes a deeper bottom margin; an empty
            ' header and footer leave the pages without them.
            S.Default.ReportHeader = ""
            S.Default.UseDisclaimer = True
            S.Default.Disclaimer = ""
            Layout = ReportDoc(New List(Of String) From {"Ration Report"}, C).PageLayout
            Assert.Null(Layout.PageHeader)
            Assert.Null(Layout.PageFooter)
            Assert.Equal(1.27, Layout.PageSettings.BottomMargin.Value, 3)
            S.Default.Disclaimer = "Advice only: " & RM.GetString("_(Recipe Name)_")
            Assert.Equal("Advice only: Fresh TMR", DirectCast(ReportDoc(New List(Of String) From {"Ration Report"}, C).PageLayout.PageFooter, RenderText).Text)
        Finally
            S.Default.ReportHeader = Saved(0) : S.Default.ReportFooter = Saved(1) : S.Default.Disclaimer = Saved(2)
            S.Default.UseDisclaimer = Disclaim
        End Try
    End Sub

    <Fact>
    Public Sub Feed_analysis_and_edit_feed_reports_of_a_sheet_without_data_rows_open()
        MakeGroup("Blank Sheet Farm")
        ' The sheet's first row starts with a blank cell, so no row is read.
        Dim Sh As New FarPoint.Win.Spread.SheetView With {.RowCount = 3, .ColumnCount = 4}
        Create_Feed_Analysis_Report(Farm.FeedIDs(0), "Lab", "Account", "S-1", "", Sh)
        Dim X = MainForm.MdiChildren.OfType(Of frmReport)().Last()
        X.Close()
        Assert.Contains(RM.GetString("Feed Analysis Report"), X.Text)
        Assert.Equal(1, Tables(X.Doc).Single().Rows.Count)
        ' This report's window is not a child of the main window.
        Create_Edit_Feed_Dialog_Report(MainForm, Farm.FeedIDs(0), Sh)
        X = Windows.Forms.Application.OpenForms.OfType(Of frmReport)().Last()
        X.Close()
        Assert.Contains(RM.GetString("Edit Feed Dialog Report"), X.Text)
        Assert.Equal(1, Tables(X.Doc).Single().Rows.Count)
    End Sub

    <Fact>
    Public Sub Ration_report_saved_as_pictures_keeps_the_summary_on_the_page()
        Dim C = MakeGroup("Saved Report Farm")
        Create_Report(New List(Of String) From {"Ration Report"}, C, False)
        Dim X = MainForm.MdiChildren.OfType(Of frmReport)().Last()
        Dim Png = IO.Path.Combine(ProgramStart.DataFolder, "Ration Report.png")
        Try
            ' The preview's Save button, answered as a user answers the file dialog.
            With_Modals(Sub() X.PrintPreview.ToolBars.File.Save.PerformClick(), Function(G) Save_As(G, Png))
        Finally
            X.Close()
        End Try
        ' The summary block, wider than the page, is laid onto it: nothing reaches the right margin.
        Using Page As New Drawing.Bitmap(IO.Path.ChangeExtension(Png, Nothing) & "_1.png")
            Dim Margin = CInt(0.635 / 2.54 * 150) - 2
            Dim Ink = From px In Enumerable.Range(Page.Width - Margin, Margin), py In Enumerable.Range(0, Page.Height)
                      Where Page.GetPixel(px, py).GetBrightness() < 0.8
            Assert.Empty(Ink)
        End Using
    End Sub

    ''' <summary>The sum of a table's row heights.</summary>
    Private Shared Function RowsHeight(T As RenderTable) As Double
        Return Enumerable.Range(0, T.Rows.Count).Sum(Function(r) T.Rows(r).Height.Value)
    End Function

    <Fact>
    Public Sub Summary_tables_are_as_tall_as_their_rows_and_as_wide_as_their_columns()
        Dim C = MakeGroup("Table Size Farm")
        ' The Version 1 summary's energy and protein balance, and the pool sizes placed below it.
        Dim V1 = Tables(ReportDoc(New List(Of String) From {"Version 1 Summary Results"}, C))
        Dim Balance = V1.Single(Function(t) t.Cells(0, 1).Text = RM.GetString("ME") AndAlso t.Cells(2, 0).Text = RM.GetString("Maintenance"))
        Dim Pools = V1.Single(Function(t) t.Cells(0, 0).Text = RM.GetString("Pool Sizes"))
        Near(RowsHeight(Balance), Balance.Height.Value)
        Assert.True(Pools.Y.Value >= Balance.Y.Value + RowsHeight(Balance))
        ' The one page summary's ration, with cost and price hidden, and its excretion table.
        Dim Shown = S.Default.OPS_Ration_Show_Cost_per_Head
        Dim Ops As List(Of RenderTable)
        Try
            S.Default.OPS_Ration_Show_Cost_per_Head = False
            Ops = Tables(ReportDoc(New List(Of String) From {"One Page Summary"}, C))
        Finally
            S.Default.OPS_Ration_Show_Cost_per_Head = Shown
        End Try
        Dim Ration = Ops.Single(Function(t) t.Cells(0, 0).Text = RM.GetString("Ration Fed"))
        Near(RowsHeight(Ration), Ration.Height.Value)
        Near(Enumerable.Range(0, Ration.Cols.Count).Sum(Function(k) Ration.Cols(k).Width.Value), Ration.Width.Value)
        Dim Excretion = Ops.Single(Function(t) t.Cells(0, 0).Text = RM.GetString("Excretion"))
        Near(RowsHeight(Excretion), Excretion.Height.Value)
    End Sub

    ''' <summary>Answers a save dialog with the file name Path.</summary>
    Private Shared Function Save_As(G As Windows.Forms.Form, Path As String) As Boolean
        Dim All As Func(Of Windows.Forms.Control, IEnumerable(Of Windows.Forms.Control)) = Nothing
        All = Function(Ctl) Ctl.Controls.Cast(Of Windows.Forms.Control)().SelectMany(Function(x) {x}.Concat(All(x)))
        Dim Name = All(G).OfType(Of Windows.Forms.ComboBox)().FirstOrDefault(Function(x) x.GetType() Is GetType(Windows.Forms.ComboBox) AndAlso x.DropDownStyle <> Windows.Forms.ComboBoxStyle.DropDownList)
        If Name Is Nothing Then Return False
        Name.Text = Path
        All(G).OfType(Of Windows.Forms.Button)().First(Function(x) x.Text.Replace("&", "") = "Save").PerformClick()
        Return True
    End Function

    <Fact>
    Public Sub Ration_output_template_sets_the_groups_outputs_and_their_order()
        Dim C = MakeGroup("Template Farm")
        Dim Count = C.RecipeOutputs.Count
        Dim Both As New List(Of String) From {"Ration Outputs", "Ration Report"}
        ' More than 112 outputs shown push the next report one page further.
        Assert.True(C.RecipeOutputs.Where(Function(r) r.Visible).Count() > 112)
        Assert.Equal(3, ReportDoc(Both, C).Body.Children.Where(Function(o) o.BreakBefore = BreakEnum.Page).Count())
        Dim Org = C.RecipeOutputs.First(Function(r) r.Output = "DMI")
        ' A template of three outputs, the last hidden, with its own limits on DMI.
        Dim Tm As New clsRationOutputTemplate("Three Outputs", RO_Template_Version)
        For Each Name In {"MP Supply (g)", "DMI", "Cost"}
            Dim RO As New RationOutput(C.RecipeOutputs.First(Function(r) r.Output = Name))
            RO.Visible = Name <> "Cost"
            If Name = "DMI" Then RO.MinVal = Org.MinVal + 7
            Tm.Add_RO(RO)
        Next
        Save_Ration_Outputs_Template(Tm)
        Load_Ration_Output_Templates()
        Dim Saved = Get_Ration_Outputs_Template("Three Outputs")
        Assert.Equal(Tm.ROs.Select(Function(r) r.Output), Saved.ROs.Select(Function(r) r.Output))

        ' Applied as the Recipes screen applies it, and saved with the group.
        Apply_Ration_Output_Template(C, Saved, True)
        FarmDB_Set_Ration_Outputs(C.Location, C.Name, C.RecipeOutputs)
        Dim Back = Group()
        Assert.Equal(Count, Back.RecipeOutputs.Count)
        Assert.Equal({"MP Supply (g)", "DMI", "Cost"}, Back.RecipeOutputs.Take(3).Select(Function(r) r.Output))
        Assert.Equal({True, True, False}, Back.RecipeOutputs.Take(3).Select(Function(r) r.Visible))
        Assert.DoesNotContain(Back.RecipeOutputs.Skip(3), Function(r) r.Visible)
        Assert.Equal(Org.MinVal + 7, Back.RecipeOutputs(1).MinVal)
        Assert.Equal(Count, Back.RecipeOutputs.Select(Function(r) r.Output).Distinct().Count())

        ' The Ration Outputs report lists the visible outputs in that order, with their values.
        Dim Outs = Tables(ReportDoc(New List(Of String) From {"Ration Outputs"}, Back)).Last()
        Assert.Equal(3, Outs.Rows.Count)
        Assert.Equal(Get_Ration_Output_Label(Back, "MP Supply (g)"), Outs.Cells(1, 0).Text)
        Assert.Equal(Format(Back.MP_Total_Supply, "0.00"), Outs.Cells(1, 2).Text)
        Assert.Equal(Format(24, "0.00"), Outs.Cells(2, 2).Text)
        Assert.Equal(Format(Org.MinVal + 7, "0.00"), Outs.Cells(2, 1).Text)
        Assert.Equal(2, ReportDoc(Both, Back).Body.Children.Where(Function(o) o.BreakBefore = BreakEnum.Page).Count())

        ' Without values the group keeps its own limits; only order and visibility follow.
        Dim Fresh = MakeGroup("Template Farm 2")
        Apply_Ration_Output_Template(Fresh, Saved, False)
        Assert.Equal({"MP Supply (g)", "DMI", "Cost"}, Fresh.RecipeOutputs.Take(3).Select(Function(r) r.Output))
        Assert.Equal(Org.MinVal, Fresh.RecipeOutputs(1).MinVal)
        Assert.False(Fresh.RecipeOutputs(2).Visible)
        Assert.Equal(Count, Fresh.RecipeOutputs.Count)
    End Sub

    <Fact>
    Public Sub Ration_shot_results_keep_each_output_on_its_own_row()
        Dim A = MakeGroup("Shots Farm")
        Dim B = Group()
        ' The second shot hides the first output the first one shows.
        Dim k = B.RecipeOutputs.FindIndex(Function(r) r.Visible)
        Dim Hidden = B.RecipeOutputs(k)
        Hidden.Visible = False
        B.RecipeOutputs(k) = Hidden
        Dim Doc As New C1PrintDocument
        Dim T = Ration_Shot_Results(Doc, New List(Of clsCattle) From {A, B})
        ' The hidden output keeps its row, blank for the second shot; the next output's row holds
        ' the same value for both shots of the same group.
        Dim Next_ = B.RecipeOutputs.First(Function(r) r.Visible)
        Assert.Equal({Get_Ration_Output_Label(A, Hidden.Output), ""}, {T.Cells(1, 0).Text, T.Cells(1, 2).Text})
        Assert.Equal(Get_Ration_Output_Label(B, Next_.Output), T.Cells(2, 0).Text)
        Assert.Equal(Format(Get_Ration_Output_Value(Next_.Output, B), "0.00"), T.Cells(2, 1).Text)
        Assert.Equal(T.Cells(2, 1).Text, T.Cells(2, 2).Text)
    End Sub

    <Fact>
    Public Sub Ration_outputs_report_without_status_has_four_columns_and_the_cost_line_under_the_ration()
        Dim C = MakeGroup("Layout Farm")
        Dim Shown = S.Default.ShowRationResultsReportStatus
        Try
            ' Without the status column the outputs table has four columns, and the cost line
            ' starts at the ration table's left edge.
            S.Default.ShowRationResultsReportStatus = False
            Dim Doc = ReportDoc(New List(Of String) From {"Ration Outputs"}, C)
            Assert.Equal(4, Tables(Doc).Last().Cols.Count)
            Dim Cost = Doc.Body.Children.OfType(Of RenderText)().Single(Function(t) t.Text.Contains(RM.GetString("Cost/MT As-Fed")))
            Assert.Equal(Tables(Doc)(2).X.Value, Cost.X.Value, 3)
        Finally
            S.Default.ShowRationResultsReportStatus = Shown
        End Try
    End Sub

    <Fact>
    Public Sub Ration_outputs_report_of_a_ration_not_fed_yet_shows_the_marker_for_shares_of_DM()
        Dim C = MakeGroup("Unfed Outputs Farm", {0, 0, 0, 0})
        ' Outputs taken over the dry matter intake show the -999 marker, as NDF (%DM) does.
        Dim Keys = {"Forage (%DM)", "NFC", "Monensin (ppm)"}
        C.RecipeOutputs = Keys.Select(Function(k) New RationOutput With {.Output = k, .Visible = True, .MinVal = -999, .MaxVal = -999}).ToList()
        Dim T = Tables(ReportDoc(New List(Of String) From {"Ration Outputs"}, C)).Last()
        Assert.Equal(Keys.Length + 1, T.Rows.Count)
        For r = 1 To Keys.Length
            Assert.Equal(Format(-999, "0.00"), T.Cells(r, 2).Text)
        Next
    End Sub

    <Fact>
    Public Sub Feed_requirements_report_scales_the_ration_to_the_animals_and_period()
        Dim C = MakeGroup("Requirements Farm")
        Assert.Equal("OK", Action__Edit_Cattle("Barn", "Fresh Cows", "Number of Animals", 1, 10))
        Dim PerDay = Get_Ration_Output_Value("Cost", C)
        ' Run from the Multi-Group Report screen, a month for 10 cows, by group, barn and farm.
        Dim F As New frmMultiGroupReport
        MultiGroupReport = F
        F.Show()
        F.cboTimeIncr.SelectedIndex = 2
        F.cboFeedBasis.SelectedIndex = 2
        F.chkByGroup.Checked = True : F.chkByLocation.Checked = True : F.chkByFarm.Checked = True
        F.chkPerKG.Checked = True : F.chkShowCosts.Checked = True : F.chkOneAnimal.Checked = False
        F.btnCreate.PerformClick()
        Dim X = MainForm.MdiChildren.OfType(Of frmReport)().Last()
        X.Close()
        Dim T = Tables(X.Doc)
        Assert.Equal(4, T.Count)
        Dim First = Function(Tb As RenderTable, Label As String) CSng(Split(Tb.Cells(Column(Tb, 0).FindIndex(Function(l) l.Contains(Label)), 1).Text, " / ")(0))
        Assert.Equal("10 / 30", T(1).Cells(Column(T(1), 0).IndexOf("# Animals / # Days"), 1).Text)
        For i = 0 To FeedNames.Length - 1
            Assert.Equal(DMs(i) * 300, First(T(1), FeedNames(i)), 1)
        Next
        Assert.Equal(24 * 300, First(T(1), "Total"), 1)
        Assert.Equal(PerDay * 300, First(T(1), "/Group/"), 1)
        ' The cost of a kg of DM is the same for the group, its barn and the farm.
        For Each Tb In T.Skip(1)
            Assert.Equal(PerDay / 24, First(Tb, "/kg DM"), 2)
        Next
    End Sub

    <Fact>
    Public Sub Per_cycle_reports_with_a_barn_left_out_give_the_farm_the_average_cycle()
        Dim C = MakeGroup("Per Cycle Farm")
        Assert.Equal("OK", Action__Create_Location("Heifer Barn"))
        Assert.Equal("OK", Action__Create_Cattle("Heifer Barn", "Fresh Heifers", "Lactating Dairy Cow"))
        Assert.Equal(C.DaysInCycle, New clsCattle(FarmDB_Get_Cattle("Heifer Barn", "Fresh Heifers"), "N/A", True).DaysInCycle)
        For Each Excretion In {False, True}
            ' Per cycle, by barn and farm, with the second barn unticked.
            Dim F As New frmMultiGroupReport
            MultiGroupReport = F
            F.Show()
            F.radExcretion.Checked = Excretion
            F.cboTimeIncr.SelectedIndex = 1
            F.chkByGroup.Checked = False : F.chkByLocation.Checked = True : F.chkByFarm.Checked = True
            F.chkPerKG.Checked = True
            F.clbLocations.SetItemChecked(1, False)
            F.btnCreate.PerformClick()
            Dim X = MainForm.MdiChildren.OfType(Of frmReport)().Last()
            X.Close()
            Dim T = Tables(X.Doc)
            Assert.NotEmpty(T)
            If Excretion Then
                ' Both barns feed cows of the same cycle, so the farm's cycle is that length.
                Dim Fm = T.Single(Function(Tb) Column(Tb, 0).Contains("Per Cycle Farm"))
                Assert.Equal(CStr(C.DaysInCycle), Fm.Cells(Column(Fm, 0).IndexOf("Per Cycle Farm"), 2).Text)
            End If
        Next
    End Sub

    <Fact>
    Public Sub Carbohydrate_pools_report_adds_up_by_feed_and_by_pool()
        Dim C = MakeGroup("Pools Farm")
        Dim Pools = Tables(ReportDoc(New List(Of String) From {"Carbohydrate Pools_AMT"}, C)).Last()
        Dim V = Function(r As Integer, col As Integer) CSng(Pools.Cells(r, col).Text)
        Dim Rows = Enumerable.Range(3, FeedNames.Length).ToList()
        Assert.Equal(FeedNames, Rows.Select(Function(r) Pools.Cells(r, 0).Text))
        Dim RationRow = Column(Pools, 0).IndexOf("Ration")
        For Each r In Rows.Concat({RationRow})
            ' Total = NFC + NDF CHO; NFC = VFAs to soluble fibre; NDF CHO = available + unavailable.
            Assert.Equal(V(r, 1), V(r, 10) + V(r, 11), 1)
            Assert.Equal(V(r, 10), Enumerable.Range(2, 6).Sum(Function(col) V(r, col)), 1)
            Assert.Equal(V(r, 11), V(r, 8) + V(r, 9), 1)
        Next
        For col = 1 To 11
            Assert.Equal(V(RationRow, col), Rows.Sum(Function(r) V(r, col)), 1)
        Next
    End Sub

    <Fact>
    Public Sub Protein_digestibility_rows_give_percent_of_DM_that_adds_up_to_the_totals()
        Dim C = MakeGroup("Protein Digestibility Farm")
        Dim T = Tables(ReportDoc(New List(Of String) From {"Protein Digestibility"}, C)).Last()
        Dim Names = Column(T, 0)
        Dim Tot = Names.IndexOf(RM.GetString("Totals"))
        ' Each feed's RDP and RUP as %DM, weighted by its share of the DM, add up to the ration's.
        For col = 5 To 6
            Dim Sum As Double = 0
            For i = 0 To FeedNames.Length - 1
                Sum += CSng(T.Cells(Names.IndexOf(FeedNames(i)), col).Text) * DMs(i) / 24
            Next
            Assert.True(Sum > 0)
            Near(CSng(T.Cells(Tot, col).Text), Sum, 0.02)
        Next
    End Sub

    <Fact>
    Public Sub Fatty_acid_summary_labels_the_ration_row_and_counts_saturates_once()
        Dim C = MakeGroup("Fatty Acid Summary Farm")
        Dim T = Tables(ReportDoc(New List(Of String) From {"Fatty Acids_Summary"}, C)).Last()
        Assert.Equal(RM.GetString("Other"), T.Cells(12, 0).Text)
        Assert.Equal(RM.GetString("Ration"), T.Cells(13, 0).Text)
        ' Saturate intake is the ration's long-chain fatty acids less the unsaturates.
        Dim Intake = Function(r As Integer) CSng(T.Cells(r, 1).Text)
        Assert.True(Intake(13) > Intake(15))
        Near(Intake(13) - Intake(15), Intake(17), 0.02)
    End Sub

    <Fact>
    Public Sub Diet_summary_as_fed_column_leaves_shares_of_NDF_and_body_weight_unscaled()
        Dim C = MakeGroup("Diet Summary Farm")
        Dim Labels = {RM.GetString("Forage") & " " & RM.GetString("(%NDF)"), RM.GetString("Forage NDF") & " " & RM.GetString("(%BW)"), RM.GetString("Lignin") & " (%NDF)"}
        Dim T = Tables(ReportDoc(New List(Of String) From {"Diet Summary"}, C)).Single(Function(x) Column(x, 0).Contains(Labels(0)))
        Dim Names = Column(T, 0)
        ' The ration is moist, so concentrations in DM are smaller as fed; shares of NDF and
        ' intake per body weight are the same on both bases.
        Dim CP = Names.IndexOf(RM.GetString("CP") & " " & RM.GetString("(%)"))
        Assert.True(CSng(T.Cells(CP, 2).Text) < CSng(T.Cells(CP, 1).Text))
        For Each Label In Labels
            Dim r = Names.IndexOf(Label)
            Assert.True(CSng(T.Cells(r, 1).Text) > 0, Label)
            Assert.Equal(T.Cells(r, 1).Text, T.Cells(r, 2).Text)
        Next
    End Sub

    ' The contributions report made with these nutrients ticked on its options window, as the
    ' recipe screen's menu opens it; an error of Create fails the test instead of hanging it.
    Private Function Contributions_Report(C As clsCattle, Names() As String) As frmReport
        Dim Err As Exception = Nothing
        With_Modals(Sub() Show_Nutrient_Contributions_Report(C),
                    Function(G)
                        Dim F = TryCast(G, frmNutrientContributionsReport)
                        If F Is Nothing Then Return False
                        For Each N In Names
                            F.clbNutrients.SetItemChecked(F.clbNutrients.Items.IndexOf(RM.GetString(N)), True)
                        Next
                        F.chkCharts.Checked = False
                        Try
                            F.btnCreate.PerformClick()
                        Catch ex As Exception
                            Err = ex
                            F.Close()
                        End Try
                        Return True
                    End Function)
        Assert.Null(Err)
        Dim X = MainForm.MdiChildren.OfType(Of frmReport)().Last()
        X.Close()
        Return X
    End Function

    <Fact>
    Public Sub Nutrient_contributions_report_totals_each_nutrient_ticked()
        Dim C = MakeGroup("Contributions Farm")
        Dim X = Contributions_Report(C, {"MP", "NDF", "Ca (g)"})
        Dim T = Tables(X.Doc).Last()
        Dim Total = Column(T, 0).IndexOf(RM.GetString("Total"))
        Assert.Equal(FeedNames.Length + 2, Total)
        For col = 1 To 3
            Dim Sum = Enumerable.Range(1, FeedNames.Length).Sum(Function(r) If(IsNumeric(T.Cells(r, col).Text), CSng(T.Cells(r, col).Text), 0))
            Assert.True(Sum > 0)
            Assert.Equal(Format(Sum, "0.000"), T.Cells(Total, col).Text)
        Next
    End Sub

    <Fact>
    Public Sub Nutrient_contributions_report_of_ten_nutrients_splits_across_pages_with_each_number_on_one_line_in_its_cell()
        Dim C = MakeGroup("Wide Contributions Farm")
        Dim Names = {"ME", "MP", "CP (%)", "RDP", "NDF", "ADF", "Starch", "Ca (g)", "P (g)", "MET (g)"}
        Dim X = Contributions_Report(C, Names)
        Dim T = Tables(X.Doc).Last()
        Assert.Equal(Names.Length + 1, T.Cols.Count)
        ' Each drawing step of the laid-out pages, read from what it draws: no box or line passes the
        ' body's right edge, and each text of the table is drawn on one line inside its box.
        Dim BodyRight = 612 - CSng(0.635 / 2.54 * 72)
        Dim Texts = Cell_Texts(T)
        Dim Gr = C1PrintDocument.MeasurementGraphics
        Dim Parts As New List(Of List(Of String))
        For Each Pg In Drawing_Steps(X.Doc)
            Dim Drawn As New List(Of String)
            For Each Vals In Pg
                Dim Box = Vals.OfType(Of Drawing.RectangleF).SingleOrDefault()
                Dim Ends = Vals.OfType(Of Drawing.PointF).Select(Function(pt) pt.X).Concat({Box.Right})
                Assert.True(Ends.Max() <= BodyRight + 0.5, "right edge " & Ends.Max())
                Dim Text = Vals.OfType(Of String).SingleOrDefault()
                If Not Texts.Contains(Text) Then Continue For
                Dim Line = Gr.MeasureString(Text, Vals.OfType(Of Drawing.Font).Single())
                Assert.True(Line.Width <= Box.Width + 0.5 AndAlso Line.Height <= Box.Height + 0.5, Text & " is " & Line.ToString() & " in a box " & Box.Size.ToString())
                Drawn.Add(Text)
            Next
            If Drawn.Count > 0 Then Parts.Add(Drawn)
        Next
        ' The table fits the page's height, so each page holding it is one part: every part holds
        ' the label column down to the Total, and each nutrient column with its total stands in one.
        Assert.True(Parts.Count > 1)
        For Each Part In Parts
            Assert.Empty(Column(T, 0).Where(Function(s) s <> "").Except(Part))
        Next
        Dim Total = Column(T, 0).IndexOf(RM.GetString("Total"))
        For k = 1 To Names.Length
            Dim Head = T.Cells(0, k).Text, Sum = T.Cells(Total, k).Text
            Assert.Single(Parts, Function(Part) Part.Contains(Head))
            Assert.Contains(Sum, Parts.Single(Function(Part) Part.Contains(Head)))
        Next
    End Sub

    <Fact>
    Public Sub Nutrient_contributions_report_lists_the_water_source_for_a_nutrient_ticked_before_one_water_lacks()
        MakeGroup("Water Contributions Farm")
        Assert.Equal("OK", Action__Create_WaterSource(New clsWaterSource_Sample("Well", Date.Today, 50, 20, 80, 20, 30, 5, 0.1, 0.1, 0.01, 0.05, 0, 400)))
        Assert.Equal("OK", Action__Edit_Cattle("Barn", "Fresh Cows", "Water Source", "None", "Well"))
        Assert.Equal("OK", Action__Edit_Cattle("Barn", "Fresh Cows", "Use Water Source", False, True))
        Dim C = Group()
        Dim T = Tables(Contributions_Report(C, {"Ca (g)", "P (g)"}).Doc).Last()
        ' The well's row follows the feeds: it gives calcium, and no phosphorus.
        Assert.Equal(Format(C.GIT.WaterSource_Ca, "0.000"), T.Cells(FeedNames.Length + 1, 1).Text)
        Assert.Equal("-", T.Cells(FeedNames.Length + 1, 2).Text)
    End Sub

    <Fact>
    Public Sub Bacterial_evaluation_report_gives_as_metabolizable_protein_the_bacterial_true_protein_absorbed()
        Dim C = MakeGroup("Bacterial Evaluation Farm")
        ' The share of the bacterial true protein digested in the intestine, here below the whole.
        C.GIT.FC_ID_TP = 0.8!
        C.GIT.NFC_ID_TP = 0.9!
        C.GIT.Evaluate()
        Dim T = Tables(ReportDoc(New List(Of String) From {"Bacterial Evaluation"}, C)).Last()
        Dim Row = Function(Label As String) Column(T, 0).IndexOf(RM.GetString(Label) & " " & RM.GetString("(g/d)"))
        Dim TP = Row("True Protein"), MP = Row("Metabolizable Protein")
        Assert.Equal(Format(C.GIT.MP_Bact, "0.00"), T.Cells(MP, 3).Text)
        Near(CSng(T.Cells(TP, 1).Text) * 0.9, CSng(T.Cells(MP, 1).Text), 0.01)
        Near(CSng(T.Cells(TP, 2).Text) * 0.8, CSng(T.Cells(MP, 2).Text), 0.01)
    End Sub

    <Fact>
    Public Sub Custom_report_is_saved_read_back_and_pulls_the_groups_values()
        Dim C = MakeGroup("Custom Report Farm")
        Dim CR As New clsCustomReport("Intake Check", New List(Of String) From {"DMI", "", "Milk Production", "Name", "", ""}, True)
        Assert.Equal("OK", Save_Custom_Report(CR))
        Assert.Contains("Intake Check", Get_Custom_Reports())
        Dim Back = Get_Custom_Report("Intake Check")
        Assert.Equal(CR.Outputs, Back.Outputs)
        Assert.True(Back.Show_Ration)

        ' Opened by name, as the Recipes screen's report list opens it.
        Dim T = Tables(ReportDoc(New List(Of String) From {"Intake Check"}, C))
        Assert.Contains("Intake Check (Fresh Cows)", T(0).Cells(0, 0).Text)
        Dim Outs = T.Last()
        ' Header, then one row per output down to the last one that is not blank.
        Assert.Equal(5, Outs.Rows.Count)
        Assert.Equal(Get_CR_Input_Output_Label(C, "DMI"), Outs.Cells(1, 0).Text)
        Assert.Equal(Format(24, "0.00"), Outs.Cells(1, 1).Text)
        Assert.Equal("", Outs.Cells(2, 0).Text)
        Assert.Equal(Format(C.MilkProduction, "0.00"), Outs.Cells(3, 1).Text)
        Assert.Equal("Fresh Cows", Outs.Cells(4, 1).Text)

        ' Names that can't be files, and a report of blank outputs, which gets no outputs table.
        Assert.Equal("EMPTY", Save_Custom_Report(Nothing))
        Assert.Equal("INVALID NAME", Save_Custom_Report(New clsCustomReport("a/b")))
        Assert.Equal("INVALID NAME", Save_Custom_Report(New clsCustomReport(" ")))
        Assert.Equal("OK", Save_Custom_Report(New clsCustomReport("Blank", New List(Of String) From {"", " "}, True)))
        Assert.Equal(T.Count - 1, Tables(ReportDoc(New List(Of String) From {"Blank"}, C)).Count)
    End Sub

    <Fact>
    Public Sub Report_snapshots_hide_a_protected_feeds_analysis_and_price_with_the_farm_they_are_given()
        Dim C = MakeGroup("Snapshot Farm")
        Dim Fd As clsFeed = C.Ration.Feeds(0)
        Assert.Equal(-999.0F, New CR_Feeds(Fd, True).IUN_Ross)
        Dim F As New clsFarm("Other Farm")
        F.NetMilkPrice = Farm.NetMilkPrice + 0.1F
        Dim M As New clsCR_Misc_Outputs(F, C)
        Assert.Equal(C.IOFC(F.UseMilkComponentPricing, F.NetMilkPrice, F.ProteinPrice, F.FatPrice, F.OtherSolidsPrice, F.TotalPremiums, F.TotalDeductions, F.ppd, F.NetAnimalValue), M.IOFC)
        Near(C.Ration.TotalCost / F.NetMilkPrice, M.Milk_To_Cover_Feed_Costs)
    End Sub

    <Fact>
    Public Sub Custom_report_shows_days_as_days_and_placeholders_for_a_group_without_a_recipe()
        Dim C = MakeGroup("Custom Values Farm")
        Assert.Equal("OK", Action__Create_Cattle("Barn", "Dry Cows", "Lactating Dairy Cow"))
        Dim Dry As New clsCattle(FarmDB_Get_Cattle("Barn", "Dry Cows"), "N/A", True)
        S.Default.Metric = False
        Try
            Assert.True(C.DaysInPeriod > 0)
            Assert.Equal(CSng(C.DaysInPeriod), CSng(Get_CR_Input_Output_Value(C, "Days In Period")))
        Finally
            S.Default.Metric = True
        End Try
        Assert.Equal("", Get_CR_Input_Output_Value(Dry, "Recipe"))
        Assert.Equal(0.0F, CSng(Get_CR_Input_Output_Value(Dry, "Cost")))
        Assert.Equal(-999.0F, CSng(Get_CR_Input_Output_Value(Dry, "DM (%)")))
    End Sub

    <Fact>
    Public Sub Version_1_summary_of_a_group_without_milk_or_gain_shows_no_cost_per_gain()
        MakeGroup("No Gain Farm")
        Assert.Equal("OK", Action__Create_Cattle("Barn", "Dry Cows", "Dry Cow"))
        Assert.Equal("OK", Action__Assign_Recipe("Fresh TMR", "Barn", "Dry Cows"))
        Assert.Equal("OK", Action__Edit_Cattle("Barn", "Dry Cows", "TotalDMFed", 0, 12.0F, Action_Caller.Recipe_Screen))
        Dim C As New clsCattle(FarmDB_Get_Cattle("Barn", "Dry Cows"), "N/A", True)
        C.Evaluate()
        Assert.Equal(0.0F, C.MilkProduction)
        Assert.Equal(0.0F, C.ADG)
        Dim Label = RM.GetString("Cost/kg Gain") & " (" & RM.GetString("Inputted") & ")"
        Dim T = Tables(ReportDoc(New List(Of String) From {"Version 1 Summary Results"}, C)).Single(Function(x) Column(x, 0).Contains(Label))
        Assert.Equal(RM.GetString("N/A"), T.Cells(Column(T, 0).IndexOf(Label), 1).Text)
    End Sub

    <Fact>
    Public Sub Ration_and_simple_recipe_reports_open_for_a_group_without_a_recipe()
        MakeGroup("No Recipe Report Farm")
        Assert.Equal("OK", Action__Create_Cattle("Barn", "Dry Cows", "Lactating Dairy Cow"))
        Dim Dry As New clsCattle(FarmDB_Get_Cattle("Barn", "Dry Cows"), "N/A", True)
        ' The title names the group alone, and the report window opens.
        Assert.EndsWith(":  Dry Cows", Tables(ReportDoc(New List(Of String) From {"Ration Report"}, Dry))(0).Cells(0, 0).Text)
        ' The simple recipe report adds nothing for it, but its window still opens.
        Assert.Empty(ReportDoc(New List(Of String) From {"Simple Recipe Report"}, Dry).Body.Children)
    End Sub

    <Fact>
    Public Sub Totals_of_feeds_shown_in_whole_numbers_are_whole_numbers()
        MakeGroup("Whole Numbers Farm")
        Dim Saved = {S.Default.ForagesDecimalStr, S.Default.ConcDecimalStr, S.Default.MinVitDecimalStr, S.Default.CompositesDecimalStr}
        Dim DMShown = S.Default.Show_Recipes_Amt_DM
        Try
            S.Default.ForagesDecimalStr = "0" : S.Default.ConcDecimalStr = "0" : S.Default.MinVitDecimalStr = "0" : S.Default.CompositesDecimalStr = "0"
            S.Default.Show_Recipes_Amt_DM = True
            ' The simple recipe report's total row.
            Dim Rcp = Tables(ReportDoc(New List(Of String) From {"Simple Recipe Report"}, Group())).Single(Function(t) Column(t, 0).Contains(RM.GetString("Total")))
            Assert.Equal("24", Rcp.Cells(Column(Rcp, 0).IndexOf(RM.GetString("Total")), 1).Text)
            ' The farm total of the feed requirements report, a day in kg DM.
            Dim F As New frmMultiGroupReport
            MultiGroupReport = F
            F.Show()
            F.chkByGroup.Checked = False : F.chkByLocation.Checked = False : F.chkByFarm.Checked = True
            F.chkPerKG.Checked = True
            F.btnCreate.PerformClick()
            Dim X = MainForm.MdiChildren.OfType(Of frmReport)().Last()
            X.Close()
            Dim Fm = Tables(X.Doc).Last()
            Assert.Equal("24", Fm.Cells(Column(Fm, 0).FindIndex(Function(l) l.StartsWith(RM.GetString("Total"))), 1).Text)
        Finally
            S.Default.ForagesDecimalStr = Saved(0) : S.Default.ConcDecimalStr = Saved(1) : S.Default.MinVitDecimalStr = Saved(2) : S.Default.CompositesDecimalStr = Saved(3)
            S.Default.Show_Recipes_Amt_DM = DMShown
        End Try
    End Sub

    <Fact>
    Public Sub Feeding_sheet_splits_a_partly_top_dressed_feed_without_counting_its_dry_matter_twice()
        Dim C = MakeGroup("Top Dress Farm")
        Dim ID = C.Ration.Recipe.FeedID(0)
        C.Ration.Recipe.Set_per_Topdress(ID, 25)
        Dim R As New clsCR_Cattle(C, True)
        Dim Row = R.FeedingSheet_Feeds.Single(Function(F) F.FeedID = ID)
        ' 12 kg DM of the feed: a quarter goes on top, the rest stays in the mix.
        Near(3, R.FeedingSheet_Topdress_Feeds.Single(Function(F) F.FeedID = ID).DMFed)
        Near(9, Row.DMFed)
        Near(100 * 9 / 24, Row.perDM)
        Near(100 * Row.AsFed / C.Ration.TotalAsFed, Row.perAF)
        Near(24, R.FeedingSheet_Feeds.Sum(Function(F) F.DMFed) + 3)
    End Sub

    <Fact>
    Public Sub Feeding_sheet_on_the_recipe_screen_rounds_each_feed_by_its_type_past_a_fully_top_dressed_one()
        MakeGroup("Top Dress Screen Farm")
        Dim Screen As P.frmRecipes = Nothing
        Try
            With_Modals(Sub()
                            Screen = New P.frmRecipes("Barn", "Fresh Cows")
                            Screen.Show()
                            Dim C = Screen.workingC
                            C.Ration.Recipe.Set_per_Topdress(C.Ration.Recipe.FeedID(0), 100)
                            C.NumAnimals = 100 : C.FeedingSheet_By = 0 : C.FeedingSheet_NumIncrements = 1 : C.FeedingSheet_perIntake = 100
                            ' Forages to the nearest 100, concentrates to 2 decimals.
                            C.FeedingSheet_ForageRounding = 0 : C.FeedingSheet_ConcentrateRounding = 6
                            Screen.SetUp_Feeding_Sheet_Tab()
                        End Sub)
            Dim R = Screen.workingC.Ration.Recipe, Total = Screen.workingC.TotalDMFed
            Dim Sh = Screen.fpFeedingSheet.Sheets(0)
            Dim Cow_Column = Function(ID As String) CDbl(Sh.Cells(Enumerable.Range(0, Sh.RowCount).First(Function(k) CStr(Sh.Rows(k).Tag) = ID), 2).Value)
            ' Corn grain, a concentrate, once the top-dressed silage has left the mix.
            Near(R.Get_AFamt(R.FeedID(2), Total) * 100, Cow_Column(R.FeedID(2)), 0.00001)
            ' The top-dressed silage for 100 cows, a forage.
            Assert.Equal(Math.Round(R.Get_AFamt(R.FeedID(0), Total) * 100 / 100) * 100, Cow_Column(R.FeedID(0)))
        Finally
            If Screen IsNot Nothing Then Screen.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Captured_outputs_are_read_back_for_the_historical_report()
        Dim C = MakeGroup("Captured Farm")
        Dim Before = Now.AddSeconds(-1)
        Capture_Outputs(C, Outputs_CN)
        Assert.True(Outputs_DB_Has_Rows())
        Assert.Single(Outputs_DB_Get_Capture_Dates(C, Outputs_CN))

        ' The raw data report: the group's rows in the date range.
        Dim Groups As New List(Of P.Cattle) From {New P.Cattle("Barn", "Fresh Cows")}
        Dim DS = Create_Historical_Report_DataSet(Outputs_CN, Before, Now.AddDays(1), 0, Groups, New List(Of P.Feed))
        Dim Inputs = DS.Tables("Cattle_Inputs")
        Assert.Equal(1, Inputs.Rows.Count)
        Assert.Equal("Fresh Cows", Inputs.Rows(0)("CattleName"))
        Assert.Equal(C.MilkProduction, CSng(Inputs.Rows(0)("MilkProduction")), 2)
        ' The ration captured with it: each feed's kg DM.
        Dim Fed = DS.Tables("Rations").Rows.Cast(Of DataRow)().ToDictionary(Function(r) CStr(r("FeedName")), Function(r) CSng(r("DMFed")))
        Assert.Equal(FeedNames.Length, Fed.Count)
        For i = 0 To FeedNames.Length - 1
            Assert.Equal(DMs(i), Fed(FeedNames(i)), 3)
        Next
        ' Another group, or a range before the capture, gives no rows.
        Dim Other As New List(Of P.Cattle) From {New P.Cattle("Barn", "Dry Cows")}
        Assert.Equal(0, Create_Historical_Report_DataSet(Outputs_CN, Before, Now.AddDays(1), 0, Other, New List(Of P.Feed)).Tables("Cattle_Inputs").Rows.Count)
        Assert.Equal(0, Create_Historical_Report_DataSet(Outputs_CN, Before.AddDays(-2), Before, 0, Groups, New List(Of P.Feed)).Tables("Cattle_Inputs").Rows.Count)

        ' The diet report: only the chosen feeds.
        Dim Silage As New P.Feed(Farm.FeedIDs(0))
        Dim Diet = Create_Historical_Report_DataSet(Outputs_CN, Before, Now.AddDays(1), 1, Groups, New List(Of P.Feed) From {Silage})
        Assert.Equal({FeedNames(0)}, Diet.Tables("FarmFeeds").Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("FeedName"))))

        ' A historical report definition is saved and read back like a custom one.
        Assert.Equal("OK", Save_Historical_Report(New clsCustomReport("Milk History", New List(Of String) From {"Milk Production"}, False)))
        Assert.Contains("Milk History", Get_Historical_Reports())
        Assert.Equal({"Milk Production"}, Get_Historical_Report("Milk History").Outputs)
    End Sub

    <Fact>
    Public Sub A_mix_in_a_captured_ration_is_stored_as_a_composite()
        MakeGroup("Captured Mix Farm")
        ' A mix of the farm's corn silage, added to the recipe beside its four feeds.
        Dim ID = Action__Transfer_Feed_To_Farm(New clsComposite("Barn Mix", UserID, "C010101", DefaultMillID), Action_Caller.Composites_Screen, False, True)
        Dim Mix = FarmDB_Get_Composite(Farm.Feed(ID), Nothing)
        Action__Edit_Farm_Composite(Mix.Name, Mix.Source, Mix.SourceID, Mix.Mill_ID, New ArrayList From {FarmDB_Get_Feed(Farm.Feed(Farm.FeedIDs(0)))}, New List(Of Single) From {100}, "", Action_Caller.Composites_Screen)
        Assert.Equal("OK", Action__Add_Recipe_Feed("Fresh TMR", FarmDB_Get_Composite(Farm.Feed(ID), Nothing)))
        Action__Edit_Recipe("Fresh TMR", DMs.Concat({2.0F}).ToList())
        Dim Before = Now.AddSeconds(-1)
        Capture_Outputs(Group(), Outputs_CN)
        Dim Groups As New List(Of P.Cattle) From {New P.Cattle("Barn", "Fresh Cows")}
        Dim Feeds = Create_Historical_Report_DataSet(Outputs_CN, Before, Now.AddDays(1), 0, Groups, New List(Of P.Feed)).Tables("FarmFeeds").Rows.Cast(Of DataRow)()
        Assert.Equal({False, False, False, False, True}, Feeds.OrderBy(Function(r) CStr(r("FeedName")) = "Barn Mix").Select(Function(r) CBool(r("IsComposite"))))
    End Sub

    <Fact>
    Public Sub Captured_data_reports_screen_opens_on_the_captured_groups_and_dates()
        Dim C = MakeGroup("Captured Screen Farm")
        Capture_Outputs(C, Outputs_CN)
        ' The Tools menu item's own handler.
        Run(MainForm, "mnuBtnHistorical_Reports_Click", MainForm, EventArgs.Empty)
        Dim F = Captured_Data_Reports_Screen
        Try
            Assert.Equal({"Barn - Fresh Cows"}, F.clbGroups.Items.Cast(Of String)())
            Assert.Equal(Today, F.dtpFrom.Value)
            Assert.Equal(Today, F.dtpTo.Value)
        Finally
            Close_Screen(F)
        End Try
    End Sub

    <Fact>
    Public Sub Captured_data_reports_ask_for_a_group_or_feed_when_none_is_ticked()
        Dim C = MakeGroup("Captured Unticked Farm")
        Capture_Outputs(C, Outputs_CN)
        Dim Lst = Captured_Data_Folder_Path & "\Unticked.lst"
        IO.File.WriteAllText(Lst, "")
        Run(MainForm, "mnuBtnHistorical_Reports_Click", MainForm, EventArgs.Empty)
        Dim F = Captured_Data_Reports_Screen
        Try
            F.clbGroups.SetItemChecked(0, False)
            Dim Texts As New List(Of String)
            Dim Titles = With_Modals(Sub() Run(F, "btnDesign_Click", F.btnDesign, EventArgs.Empty),
                                     Function(G)
                                         Texts.Add(CStr(Field(G, "msgbox_text")))
                                         Return False
                                     End Function)
            Assert.Equal({F.Text}, Titles)
            Assert.Equal({"Please select at least one group."}, Texts)
        Finally
            Close_Screen(F)
            IO.File.Delete(Lst)
        End Try
    End Sub

End Class

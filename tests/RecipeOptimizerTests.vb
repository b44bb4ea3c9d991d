Imports JALNENEX.Cattle_Class_Library

''' <summary>
''' Recipes and optimizers: a group's ration built on the recipe screen, the least-cost ration from
''' the linear optimizer through lp_solve, the mix optimizer and the advanced optimizer.
''' </summary>
Public Class RecipeOptimizerTests

    Private Shared FarmNo As Integer
    Private Shared ReadOnly FeedNames() As String = {"Corn Silage", "Alfalfa Hay Mid Maturity", "Corn Grain Ground", "Soybean Meal 48 Solvent"}

    ' A new farm with one lactating group fed recipe "R1" of four feeds brought in from the shipped
    ' feedbank, and the recipe screen open on the group.
    Private Function Open_Recipe_Screen(ByRef IDs As List(Of String)) As frmRecipes
        ProgramStart.Start()
        FarmNo += 1
        Assert.Equal("OK", Action__Create_Farm("RecipeFarm" & FarmNo))
        Assert.Equal("OK", Action__Create_Location("Barn"))
        Assert.Equal("OK", Action__Create_Cattle("Barn", "Cows", "Lactating Dairy Cow"))
        IDs = New List(Of String)
        For Each N In FeedNames
            Dim F = Get_Feeds_List_From_Feedbank(Feedbanks_Folder_Path & "\JALNENEX Feeds.jalnenex_feedbank", Feedbanks_PWD).Find(Function(x) x.Name = N)
            IDs.Add(Action__Transfer_Feed("JALNENEX Feeds", "Farm", F.Name, F.Source, F.SourceID, F.Mill_ID, Action_Caller.Feeds_Screen))
        Next
        Assert.Equal("OK", Action__Create_Recipe("R1", ""))
        Assert.Equal("OK", Action__Assign_Recipe("R1", "Barn", "Cows"))
        For Each ID In IDs
            Assert.Equal("OK", Action__Add_Recipe_Feed("R1", FarmDB_Get_Feed(Farm(ID))))
        Next
        Dim Screen As New frmRecipes("Barn", "Cows")
        Screen.Show()
        Return Screen
    End Function

    ' DM amounts typed into the recipe grid, one feed at a time.
    Private Sub Set_DM_Amounts(Screen As frmRecipes, IDs As List(Of String), Amts() As Single)
        For i = 0 To IDs.Count - 1
            Assert.Equal("OK", Action__Edit_Ration_Amount("Barn", "Cows", Screen.workingC.TotalDMFed, IDs(i), Screen.workingC.Ration.DMFed(IDs(i)), Amts(i), True))
        Next
    End Sub

    ''' <summary>Ticks or unticks an output's in-optimizer box (column 7) on the Ration Outputs tab, through the grid's click handler.</summary>
    Private Sub Click_In_Optimizer(Screen As frmRecipes, Output As String, Ticked As Boolean)
        Dim S = Screen.fpOutputs.Sheets(0)
        Screen.fpOutputs.ActiveSheet = S
        Dim Row = Enumerable.Range(0, S.RowCount).First(Function(i) Get_Ration_Output_Variable(S.Rows(i).Label) = Output)
        S.SetActiveCell(Row, 7)
        S.Cells(Row, 7).Value = Ticked
        Run(Screen, "fpOutputs_ButtonClicked", Screen.fpOutputs, Cell_Event(Row, 7))
    End Sub

    <Fact>
    Public Sub Ration_totals_follow_the_DM_amounts_entered_on_the_recipe_screen()
        Dim IDs As List(Of String) = Nothing
        Dim Screen = Open_Recipe_Screen(IDs)
        Try
            Dim Amts() As Single = {10, 5, 5, 2}
            Set_DM_Amounts(Screen, IDs, Amts)
            Dim C = Screen.workingC
            Dim AsFed, Cost, CP As Single
            For i = 0 To IDs.Count - 1
                Dim F As clsFeed = C.Ration.Feeds(IDs(i))
                Assert.Equal(Amts(i), C.Ration.DMFed(IDs(i)), 3)
                Assert.Equal(Amts(i) / 22 * 100, C.Ration.Recipe.perDM(IDs(i)), 2)
                AsFed += Amts(i) / (F.DM / 100)
                Cost += Amts(i) / (F.DM / 100) * F.WorkingPrice / 1000
                CP += Amts(i) * F.CP / 100
            Next
            Assert.Equal(22, C.TotalDMFed, 3)
            Assert.Equal(AsFed, C.Ration.TotalAsFed, 2)
            Assert.Equal(Cost, C.Ration.TotalCost, 2)
            Assert.Equal(CP / 22 * 100, Get_Ration_Output_Value("CP (%)", C), 2)
            ' What the screen saved is what the farm file gives back.
            Dim Saved As New clsCattle(FarmDB_Get_Cattle("Barn", "Cows"), "N/A", True)
            For i = 0 To IDs.Count - 1
                Assert.Equal(Amts(i), Saved.Ration.DMFed(IDs(i)), 3)
            Next
        Finally
            Screen.Close()
        End Try
    End Sub

    <Fact>
    Public Sub A_total_DM_typed_on_the_Total_row_becomes_the_groups_DM_fed()
        Dim IDs As List(Of String) = Nothing
        Dim Screen = Open_Recipe_Screen(IDs)
        Try
            Set_DM_Amounts(Screen, IDs, {10, 5, 5, 2})
            Dim Total = CInt(Field(Screen, "TotalsRow"))
            Type_In(Screen.fpRecipe, Total, 2, CStr(DisplayWeight(33)))
            Assert.Equal(33, Screen.workingC.TotalDMFed, 2)
            Assert.Equal(15, Screen.workingC.Ration.DMFed(IDs(0)), 2)
        Finally
            Screen.Close()
        End Try
    End Sub

    <Fact>
    Public Sub An_as_fed_total_typed_on_the_Total_row_of_the_recipe_screen_or_the_specialty_evaluation_tool_while_nothing_is_fed_leaves_the_group_and_the_amounts_at_zero()
        Dim IDs As List(Of String) = Nothing
        Dim Screen = Open_Recipe_Screen(IDs)
        Try
            Type_In(Screen.fpRecipe, CInt(Field(Screen, "TotalsRow")), 4, "20")
            Assert.Equal(0F, Farm.Locations("Barn").Get_Group("Cows").TotalDMFed)
            Assert.Equal(0F, Screen.workingC.Ration.DMFed(IDs(0)))
        Finally
            Screen.Close()
        End Try
        ' The same on the specialty evaluation tool's Total row.
        Dim Tool As New frmSpecialtyEvaluationTool("Barn", "Cows")
        Tool.Show()
        Try
            Type_In(Tool.fpRecipe, CInt(Field(Tool, "TotalRowNum")), 4, "20")
            Assert.Equal(0F, Tool.C.TotalDMFed)
            Assert.Equal(0F, Tool.C.Ration.DMFed(IDs(0)))
        Finally
            Tool.Close()
        End Try
    End Sub

    <Fact>
    Public Sub A_group_chosen_in_Fed_To_after_others_are_deleted_is_the_one_opened()
        Dim IDs As List(Of String) = Nothing
        Open_Recipe_Screen(IDs).Close()
        For Each G In {"Heifers", "Calves"}
            Assert.Equal("OK", Action__Create_Cattle("Barn", G, "Lactating Dairy Cow"))
            Assert.Equal("OK", Action__Assign_Recipe("R1", "Barn", G))
        Next
        Dim Screen As New frmRecipes("Barn", "Cows")
        Screen.Show()
        Try
            ' A copy made while the screen is open joins its list; it and another group are deleted.
            Assert.Equal("OK", Action__Copy_Cattle("Barn", "Cows", "Barn", "Cows2"))
            Assert.Equal("OK", Action__Delete_Cattle("Barn", "Cows2"))
            Assert.Equal("OK", Action__Delete_Cattle("Barn", "Heifers"))
            Screen.cboFedTo.SelectedItem = "Barn.Calves"
            Assert.Equal("Barn.Calves", Screen.Text)
            Assert.Equal("Calves", Screen.workingC.Name)
        Finally
            Screen.Close()
        End Try
    End Sub

    <Fact>
    Public Sub DM_amounts_entered_for_one_group_show_on_the_screen_of_another_group_fed_the_same_recipe()
        Dim IDs As List(Of String) = Nothing
        Dim Screen = Open_Recipe_Screen(IDs)
        Assert.Equal("OK", Action__Create_Cattle("Barn", "Heifers", "Lactating Dairy Cow"))
        Assert.Equal("OK", Action__Assign_Recipe("R1", "Barn", "Heifers"))
        Dim Other As New frmRecipes("Barn", "Heifers")
        Other.Show()
        Try
            Set_DM_Amounts(Screen, IDs, {10, 5, 5, 2})
            Assert.Equal(10 / 22 * 100, Other.workingC.Ration.Recipe.perDM(IDs(0)), 2)
        Finally
            Other.Close()
            Screen.Close()
        End Try
    End Sub

    <Fact>
    Public Sub CHO_pools_tab_in_grams_shows_zeros_for_a_feed_fed_no_DM()
        Dim IDs As List(Of String) = Nothing
        Dim Screen = Open_Recipe_Screen(IDs)
        Dim Settings = JALNENEX.Cattle.Professional.My.MySettings.Default
        Dim Org = Settings.CHOPoolsTabOption
        Try
            Set_DM_Amounts(Screen, IDs, {10, 5, 5, 0})
            Settings.CHOPoolsTabOption = "2"
            Screen.SetUp_CHO_Pools_Tab()
            ' Feed i is on row i + 5; the third feed's grams are above zero, the fourth's all zero.
            Dim S = Screen.fpOutputs.Sheets(9)
            Assert.NotEqual("0.00", S.Cells(7, 2).Text)
            For Each Col In {2, 4, 5, 6, 7, 8, 9, 11, 12, 14, 15}
                Assert.Equal("0.00", S.Cells(8, Col).Text)
            Next
        Finally
            Settings.CHOPoolsTabOption = Org
            Screen.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Fatty_acids_tab_fecal_view_has_its_7_rows_and_the_next_view_its_Fat_ID_column()
        Dim IDs As List(Of String) = Nothing
        Dim Screen = Open_Recipe_Screen(IDs)
        Dim Settings = JALNENEX.Cattle.Professional.My.MySettings.Default
        Dim Org = Settings.FattyAcidsTabOption
        Try
            Set_DM_Amounts(Screen, IDs, {10, 5, 5, 2})
            Dim S = Screen.fpOutputs.Sheets(12)
            ' The fecal view after a per-feed one has its own 7 rows; a per-feed view after it
            ' shows the Fat-ID column again.
            For Each View In {"0", "4", "0"}
                Settings.FattyAcidsTabOption = View
                Screen.SetUp_Fatty_Acids_Tab()
                If View = "4" Then Assert.Equal(7, S.RowCount)
            Next
            Assert.True(S.Columns(2).Visible)
        Finally
            Settings.FattyAcidsTabOption = Org
            Screen.Close()
        End Try
    End Sub

    <Fact>
    Public Sub LYS_MET_put_in_the_optimizer_puts_MET_and_LYS_in_it_too()
        Dim IDs As List(Of String) = Nothing
        Dim Screen = Open_Recipe_Screen(IDs)
        Try
            Set_DM_Amounts(Screen, IDs, {10, 5, 5, 2})
            ' LYS:MET shown on the Ration Outputs tab; it, MET and LYS not yet in the optimizer.
            Dim ROs As New List(Of RationOutput)
            For Each RO In Screen.workingC.RecipeOutputs
                If {"LYS:MET", "MET (%MP)", "LYS (%MP)"}.Contains(RO.Output) Then RO.Visible = (RO.Output = "LYS:MET") : RO.InOpt = False
                ROs.Add(RO)
            Next
            Assert.Equal("OK", Action__Edit_Ration_Outputs("Barn", "Cows", Screen.workingC.RecipeOutputs, ROs))
            Click_In_Optimizer(Screen, "LYS:MET", True)
            Dim Saved As New clsCattle(FarmDB_Get_Cattle("Barn", "Cows"), "N/A", True)
            For Each O In {"LYS:MET", "MET (%MP)", "LYS (%MP)"}
                Assert.True(Saved.RecipeOutputs(O).InOpt, O)
            Next
        Finally
            Screen.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Recipe_feeds_are_reordered_and_removed_while_a_recipe_screen_without_a_group_is_open()
        Dim IDs As List(Of String) = Nothing
        Dim Screen = Open_Recipe_Screen(IDs)
        Assert.Equal("OK", Action__Create_Recipe("R2", ""))
        ' A second recipes screen on the unfed recipe R2, so on no group.
        Dim Empty As New frmRecipes()
        Empty.Show()
        Empty.cboRecipe.SelectedIndex = Empty.cboRecipe.FindString("R2")
        Assert.Null(Empty.workingC)
        Try
            Dim Reversed = Enumerable.Reverse(IDs).ToList
            Assert.Equal("OK", Action__Reorder_Recipe_Feeds("R1", Reversed, Enumerable.Range(0, IDs.Count).ToList))
            Assert.Equal(Reversed, Enumerable.Range(0, IDs.Count).Select(Function(i) Screen.workingC.Ration.Recipe.FeedID(i)).ToList)
            Assert.Equal("OK", Action__Remove_Recipe_Feed("R1", IDs(0)))
            Assert.Equal(IDs.Count - 1, Screen.workingC.Ration.Recipe.Feeds.Count)
            Assert.Equal("OK", Action__Rename_Cattle("Barn", "Cows", "Cows1"))
        Finally
            Empty.Close()
            Screen.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Feeding_sheet_tab_is_left_empty_when_the_recipe_screen_turns_to_a_recipe_without_a_group()
        Dim IDs As List(Of String) = Nothing
        Dim Screen = Open_Recipe_Screen(IDs)
        Assert.Equal("OK", Action__Create_Recipe("R2", ""))
        Try
            Set_DM_Amounts(Screen, IDs, {10, 5, 5, 2})
            Screen.tabGroup.SelectedTab = Screen.tbpFeedingSheet
            Screen.cboRecipe.SelectedIndex = Screen.cboRecipe.FindString("R2")
            Assert.Null(Screen.workingC)
            ' The handler a drag of a row in the last group's sheet runs.
            Run(Screen, "fpFeedingSheet_RowDragMoveCompleted", Screen.fpFeedingSheet, Activator.CreateInstance(GetType(FarPoint.Win.Spread.DragMoveCompletedEventArgs), Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic, Nothing, New Object() {0, 2}, Nothing))
            Dim Sh = Screen.fpFeedingSheet.Sheets(0)
            Assert.All(Enumerable.Range(0, Sh.RowCount), Sub(k) Assert.Equal("", Sh.Cells(k, 0).Text))
        Finally
            Screen.Close()
        End Try
    End Sub

    ' The limits as entered on the screen: DMI 21..23 kg (safe 20..24) and CP 16..17 % of DM
    ' (safe 15..18) the only nutrients in the optimizer; feed limits in kg DM.
    Private Sub Set_Limits(Screen As frmRecipes, IDs As List(Of String), Mins() As Single, Maxs() As Single, Selected() As Boolean)
        Dim ROs As New List(Of RationOutput)
        For Each RO In Screen.workingC.RecipeOutputs
            RO.InOpt = (RO.Output = "DMI" OrElse RO.Output = "CP (%)")
            If RO.Output = "DMI" Then RO.MinVal = 21 : RO.MaxVal = 23 : RO.SafeMinVal = 20 : RO.SafeMaxVal = 24 : RO.Visible = True
            If RO.Output = "CP (%)" Then RO.MinVal = 16 : RO.MaxVal = 17 : RO.SafeMinVal = 15 : RO.SafeMaxVal = 18 : RO.Visible = True
            ROs.Add(RO)
        Next
        Assert.Equal("OK", Action__Edit_Ration_Outputs("Barn", "Cows", Screen.workingC.RecipeOutputs, ROs))
        For i = 0 To IDs.Count - 1
            Dim FC = Screen.workingC.OptFCs(IDs(i))
            FC.MinVal = Mins(i) : FC.MaxVal = Maxs(i) : FC.Selected = Selected(i)
            Set_Opt_Feed_Constraint("Barn", "Cows", FC, True)
        Next
    End Sub

    ' The linear optimizer run as the screen runs it: constraints built from a copy of the group,
    ' solved by frmLinearOptimizer.
    Private Function Optimize(Screen As frmRecipes, IDs As List(Of String), Mins() As Single, Maxs() As Single, Selected() As Boolean,
                              ByRef FCs As List(Of linFC), ByRef NCs As List(Of linNC), ByRef Conflicts As List(Of String)) As frmLinearOptimizer
        Set_Limits(Screen, IDs, Mins, Maxs, Selected)
        Dim FeedIDs As List(Of String) = Nothing, orgDMamts As List(Of Single) = Nothing, orgDMs As List(Of Single) = Nothing
        Dim orgCosts As List(Of Single) = Nothing, optCosts As List(Of Single) = Nothing, Warnings As List(Of String) = Nothing
        Initialize_Linear_Optimizer_Values(New clsCattle(Screen.workingC, "N/A", True), FeedIDs, orgDMamts, orgDMs, orgCosts, optCosts, FCs, NCs, Conflicts, Warnings)
        Dim optC As New clsCattle(Screen.workingC, "Cows - Optimized", False)
        optC.Evaluate()
        Dim LinOpt As New frmLinearOptimizer(Screen.workingC, optC, FCs, NCs, 1, Nothing, -1, -1, Nothing, -1, -1)
        LinOpt.ShowDialog()
        Return LinOpt
    End Function

    ' Cost of the solution at the optimizer's own per-kg-DM feed costs.
    Private Function Checked_Solution(LinOpt As frmLinearOptimizer, IDs As List(Of String), FCs As List(Of linFC), NCs As List(Of linNC)) As Double
        Assert.Equal("OPTIMAL SOLUTION FOUND", LinOpt.Opt_Result)
        Dim C = LinOpt.optC
        Dim Total, CP, Cost As Double
        For i = 0 To IDs.Count - 1
            Dim Amt = C.Ration.DMFed(IDs(i))
            If FCs(i).Selected Then
                Assert.InRange(Amt, FCs(i).Min - 0.001, FCs(i).Max + 0.001)
            Else
                Assert.Equal(0, Amt, 3)
            End If
            Total += Amt
            CP += Amt * CType(C.Ration.Feeds(IDs(i)), clsFeed).CP / 100
            Cost += Amt * FCs(i).Cost
        Next
        Assert.Equal(LinOpt.optTotalDMFed, Total, 3)
        Assert.InRange(Total, NCs(0).Min - 0.001, NCs(0).Max + 0.001)
        Assert.InRange(CP, NCs(1).Min - 0.001, NCs(1).Max + 0.001)
        Assert.Equal(RM.GetString("This solution meets all of the specified constraints."), EvaluateSolution(C, NCs))
        Return Cost
    End Function

    <Fact>
    Public Sub Linear_optimizer_finds_the_least_cost_ration_within_the_feed_and_nutrient_limits()
        Dim IDs As List(Of String) = Nothing
        Dim Screen = Open_Recipe_Screen(IDs)
        Try
            Set_DM_Amounts(Screen, IDs, {10, 5, 5, 2})
            Dim FCs As List(Of linFC) = Nothing, NCs As List(Of linNC) = Nothing, Conflicts As List(Of String) = Nothing
            Dim All() As Boolean = {True, True, True, True}

            Dim LinOpt = Optimize(Screen, IDs, {0, 0, 0, 0}, {14, 6, 8, 4}, All, FCs, NCs, Conflicts)
            Assert.Empty(Conflicts)
            Assert.Equal({"DMI", "CP (%)"}, NCs.Select(Function(x) x.Name))
            ' DMI 21..23 kg; CP 16..17 % of DM becomes 0.16 x 21 .. 0.17 x 23 kg.
            Assert.Equal(3.36, NCs(1).Min, 3)
            Assert.Equal(3.91, NCs(1).Max, 3)
            Dim Cost = Checked_Solution(LinOpt, IDs, FCs, NCs)
            ' A ration within the same limits set by hand, 14, 4, 0, 3 kg DM (21 kg, 3.54 kg CP), costs no less.
            Dim Hand() As Double = {14, 4, 0, 3}
            Assert.True(Cost <= Enumerable.Range(0, 4).Sum(Function(i) Hand(i) * FCs(i).Cost) + 0.0001)

            ' A wider limit on the cheapest feed can't make the ration dearer.
            LinOpt = Optimize(Screen, IDs, {0, 0, 0, 0}, {18, 6, 8, 4}, All, FCs, NCs, Conflicts)
            Assert.True(Checked_Solution(LinOpt, IDs, FCs, NCs) <= Cost + 0.0001)

            ' A feed left out is not fed, and losing it can't make the ration cheaper.
            LinOpt = Optimize(Screen, IDs, {0, 0, 0, 0}, {14, 6, 8, 4}, {True, False, True, True}, FCs, NCs, Conflicts)
            Assert.True(Checked_Solution(LinOpt, IDs, FCs, NCs) >= Cost - 0.0001)

            ' Feed minimums over the DMI maximum: a conflict before the run; after it the DMI maximum
            ' is passed through its penalised slack, and the solution is reported as breaking it.
            LinOpt = Optimize(Screen, IDs, {12, 6, 8, 0}, {14, 6, 8, 4}, All, FCs, NCs, Conflicts)
            Assert.Contains(RM.GetString("The sum of your minimum feed amount constraints is greater than your maximum Dry Matter Intake constraint."), Conflicts)
            Assert.Equal("OPTIMAL SOLUTION FOUND", LinOpt.Opt_Result)
            Assert.True(LinOpt.optTotalDMFed >= 26 - 0.001)
            Assert.Contains(RM.GetString("This solution violates the following constraints:"), EvaluateSolution(LinOpt.optC, NCs))
        Finally
            Screen.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Optimizer_limits_for_DM_percent_keep_the_as_fed_minimum_below_the_maximum()
        Dim IDs As List(Of String) = Nothing
        Dim Screen = Open_Recipe_Screen(IDs)
        Try
            Set_DM_Amounts(Screen, IDs, {10, 5, 5, 2})
            Set_Limits(Screen, IDs, {0, 0, 0, 0}, {14, 6, 8, 4}, {True, True, True, True})
            ' DM 48..50 % put in the optimizer beside DMI 21..23 kg.
            Dim ROs As New List(Of RationOutput)
            For Each RO In Screen.workingC.RecipeOutputs
                If RO.Output = "DM (%)" Then RO.MinVal = 48 : RO.MaxVal = 50 : RO.InOpt = True : RO.Visible = True
                ROs.Add(RO)
            Next
            Assert.Equal("OK", Action__Edit_Ration_Outputs("Barn", "Cows", Screen.workingC.RecipeOutputs, ROs))
            Dim NCs As List(Of linNC) = Nothing
            Initialize_Nutrient_Constraint_Values(New clsCattle(Screen.workingC, "N/A", True), NCs)
            ' As fed from 21 kg DM at 50 % DM to 23 kg DM at 48 % DM.
            Dim DM = NCs.Single(Function(x) x.Name = "DM (%)")
            Assert.Equal(21 / 0.5, DM.Min, 2)
            Assert.Equal(23 / 0.48, DM.Max, 2)
            ' A parametric point at 50 % DM: as fed from 21 / 0.5 to 23 / 0.5 kg.
            Dim Point = Get_Parametric_NC(DM, 50, 21, 23)
            Assert.Equal(42, Point.Min, 2)
            Assert.Equal(46, Point.Max, 2)
            ' DMI's in-optimizer box unticked on the Ration Outputs tab: as fed from the predicted intake.
            Click_In_Optimizer(Screen, "DMI", False)
            Dim C As New clsCattle(Screen.workingC, "N/A", True)
            Initialize_Nutrient_Constraint_Values(C, NCs)
            DM = NCs.Single(Function(x) x.Name = "DM (%)")
            Assert.Equal(C.PredDMI / 0.5, DM.Min, 2)
            Assert.Equal(C.PredDMI / 0.48, DM.Max, 2)
        Finally
            Screen.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Linear_optimizer_weighs_a_mix_as_its_feeds_in_the_amino_acid_in_MP_fermentable_CHO_salt_added_mineral_and_DCAD_rows()
        Dim IDs As List(Of String) = Nothing
        Dim First = Open_Recipe_Screen(IDs)
        Set_DM_Amounts(First, IDs, {10, 5, 5, 2})
        First.Close()
        ' The soybean meal mixed alone, and fed beside that mix.
        Dim User = JALNENEX.Cattle.Professional.My.MySettings.Default.UserID
        Assert.Equal("OK", Action__Create_Composite_From_Recipe("R1", "Mix1", User, "C000000", DefaultMillID, New List(Of String) From {IDs(3)}, New List(Of Single) From {1000}, 10))
        Assert.Equal("OK", Action__Add_Recipe_Feed("R1", FarmDB_Get_Feed(Farm(IDs(3)))))
        ' Limestone given salt, and a mix of it alone.
        Dim L = Get_Feeds_List_From_Feedbank(Feedbanks_Folder_Path & "\JALNENEX Feeds.jalnenex_feedbank", Feedbanks_PWD).Find(Function(x) x.Name = "Limestone")
        Dim Lime As clsFeed = FarmDB_Get_Feed(Farm(Action__Transfer_Feed("JALNENEX Feeds", "Farm", L.Name, L.Source, L.SourceID, L.Mill_ID, Action_Caller.Feeds_Screen)))
        Lime.Salt = 0.5
        Dim LimeMix As New clsComposite("Mix2", User, "C000001", DefaultMillID, New ArrayList From {Lime}, New List(Of Single) From {1000})
        Dim Screen As New frmRecipes("Barn", "Cows")
        Screen.Show()
        Try
            Dim Mix = Screen.workingC.Ration.Recipe.Feeds.Cast(Of Object).Single(Function(x) TypeOf x Is clsComposite)
            Dim SBM = Screen.workingC.Ration.Recipe.Feeds.Cast(Of Object).Single(Function(x) TypeOf x Is clsFeed AndAlso CType(x, clsFeed).ID = IDs(3))
            Dim optC As New clsCattle(Screen.workingC, "Cows - Optimized", False)
            optC.Evaluate()
            Screen.GetType.GetField("optC", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(Screen, optC)
            ' A mix's MET and LYS rows as % of MP take the same weight per kg DM as their grams, as a feed's do.
            For Each AA In {"MET", "LYS"}
                Dim Grams = Screen.GetNutrientCoefficient(AA & " (g)", Mix)
                Assert.NotEqual(0, Grams)
                Assert.Equal(Grams, CSng(Screen.GetNutrientCoefficient(AA & " (%MP)", Mix)), 5)
                ' And in the rows the optimizer window builds (Get_Nutrient_Constraint_Row).
                Assert.Equal(Grams, Get_Nutrient_Coefficient(optC, AA & " (%MP)", Mix), 5)
            Next
            Assert.NotEqual(0, Get_Nutrient_Coefficient(optC, "Ferm. CHO (%DM)", SBM))
            Assert.NotEqual(0, Get_Nutrient_Coefficient(optC, "DCAD1 (meq/kg)", Lime))
            For Each N In {"Ferm. CHO (%DM)", "Ferm. Fiber (%DM)", "Ferm. Starch (%DM)", "Ferm. Sugar (%DM)", "Ferm. Sol. Fiber (%DM)"}
                Assert.Equal(Get_Nutrient_Coefficient(optC, N, SBM), Get_Nutrient_Coefficient(optC, N, Mix), 3)
                Assert.Equal(Screen.GetNutrientCoefficient(N, SBM), Screen.GetNutrientCoefficient(N, Mix), 3)
            Next
            For Each N In {"Salt (%DM)", "Ca Added (%DM)", "DCAD1 (meq/kg)", "DCAD2 (meq/kg)"}
                Assert.Equal(Get_Nutrient_Coefficient(optC, N, Lime), Get_Nutrient_Coefficient(optC, N, LimeMix), 2)
                Assert.Equal(Screen.GetNutrientCoefficient(N, Lime), Screen.GetNutrientCoefficient(N, LimeMix), 2)
            Next
        Finally
            Screen.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Feed_limits_set_around_the_ration_on_an_as_fed_basis_are_kept_in_kg_DM()
        Dim IDs As List(Of String) = Nothing
        Dim Screen = Open_Recipe_Screen(IDs)
        Dim S = JALNENEX.Cattle.Professional.My.MySettings.Default
        Dim OldFactor = S.Set_Optimizer_FCs_Factor, OldDM = S.Set_Optimizer_FCs_DM_Basis
        Try
            Dim Amts() As Single = {10, 5, 5, 2}
            Set_DM_Amounts(Screen, IDs, Amts)
            ' 20 % either side of each feed's as-fed amount: in DM, 20 % either side of its DM amount.
            S.Set_Optimizer_FCs_Factor = 20 : S.Set_Optimizer_FCs_DM_Basis = False
            With_Modals(Sub() Run(Screen, "dlgSetOptFCs_Factor_OptFCs_Factor_Set", Nothing, EventArgs.Empty))
            For i = 0 To IDs.Count - 1
                Dim FC = FarmDB_Get_Optimizer_Feed_Constraint("Barn", "Cows", IDs(i))
                Assert.Equal(0.8 * Amts(i), FC.MinVal, 2)
                Assert.Equal(1.2 * Amts(i), FC.MaxVal, 2)
            Next
        Finally
            S.Set_Optimizer_FCs_Factor = OldFactor : S.Set_Optimizer_FCs_DM_Basis = OldDM
            Screen.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Mix_optimizer_meets_the_batch_and_the_CP_minimum_at_least_cost()
        Dim IDs As List(Of String) = Nothing
        Open_Recipe_Screen(IDs).Close()
        ' A mix of corn silage (CP 8.5 % of DM, DM 35 %) and soybean meal (CP 53, DM 89), the dearer one.
        Dim User = JALNENEX.Cattle.Professional.My.MySettings.Default.UserID
        Assert.Equal("OK", Action__Create_Composite_From_Recipe("R1", "Mix1", User, "C000000", DefaultMillID, New List(Of String) From {IDs(0), IDs(3)}, New List(Of Single) From {500, 500}, 50))
        Dim Mix = FarmDB_Get_Composite(Farm(GetFeedID("Mix1", User, "C000000", DefaultMillID)))
        Dim MOs As New List(Of MixOutput)
        For Each MO In Mix.MixOutputs
            MO.InOpt = (MO.Output = "CP")
            If MO.InOpt Then MO.MinVal = 16 : MO.MaxVal = 20
            MOs.Add(MO)
        Next
        Mix.Set_Mix_Outputs(MOs)
        Mix.Set_Feed_Constraint(New MixFeedConstraint With {.FeedID = IDs(0), .Selected = True, .MinVal = 0, .MaxVal = 1000})
        Mix.Set_Feed_Constraint(New MixFeedConstraint With {.FeedID = IDs(3), .Selected = True, .MinVal = 0, .MaxVal = 1000})

        ' Least cost puts CP at its minimum: on a DM basis the meal's share of the 1000 kg DM batch
        ' is (16 - 8.5) / (53 - 8.5); on an as-fed basis CP counts per kg as fed, 0.085 x 0.35 and 0.53 x 0.89.
        Dim DMOpt As New clsMixOptimizer_DM(Mix, 1000)
        Assert.Equal("OPTIMAL SOLUTION FOUND", DMOpt.Optimize())
        Assert.Equal(7.5 / 44.5 * 100, DMOpt.optMix.DMper(1), 2)
        Assert.Equal(16, DMOpt.optMix.CP, 2)
        Dim AFOpt As New clsMixOptimizer_AF(Mix, 1000)
        Assert.Equal("OPTIMAL SOLUTION FOUND", AFOpt.Optimize())
        Assert.Equal((160 - 1000 * 0.085 * 0.35) / (0.53 * 0.89 - 0.085 * 0.35) / 10, AFOpt.optMix.AFper(1), 1)

        ' With the meal held to 100 kg DM the CP minimum can't be met: no mix, and CP named.
        Mix.Set_Feed_Constraint(New MixFeedConstraint With {.FeedID = IDs(3), .Selected = True, .MinVal = 0, .MaxVal = 100})
        DMOpt = New clsMixOptimizer_DM(Mix, 1000)
        Assert.Equal("NO SOLUTION FOUND", DMOpt.Optimize())
        Assert.Null(DMOpt.optMix)
        Assert.EndsWith("CP", DMOpt.Result)

        ' With the meal held to at least 600 kg DM the CP maximum can't be met: CP is named, on
        ' either basis, instead of the model failing as infeasible.
        Mix.Set_Feed_Constraint(New MixFeedConstraint With {.FeedID = IDs(3), .Selected = True, .MinVal = 600, .MaxVal = 1000})
        DMOpt = New clsMixOptimizer_DM(Mix, 1000)
        Assert.Equal("NO SOLUTION FOUND", DMOpt.Optimize())
        Assert.EndsWith("CP", DMOpt.Result)
        AFOpt = New clsMixOptimizer_AF(Mix, 1000)
        Assert.Equal("NO SOLUTION FOUND", AFOpt.Optimize())
        Assert.EndsWith("CP", AFOpt.Result)

        ' A mix taken as a feed counts like a single feed: Ash per kg as fed, NDIP_DM per kg DM,
        ' and its DCAD (meq/kg DM) as it is, per kg as fed or per kg DM.
        Assert.Equal(Mix.Ash / 100 * Mix.DM / 100, AFOpt.Get_Mix_Nutrient_Coefficient(Mix, "Ash", Mix), 5)
        Assert.Equal(Mix.NDIP_DM / 100, DMOpt.Get_Mix_Nutrient_Coefficient(Mix, "NDIP_DM", Mix), 5)
        Assert.Equal(Mix.DCAD1 * Mix.DM / 100, AFOpt.Get_Mix_Nutrient_Coefficient(Mix, "DCAD1", Mix), 1)
        Assert.Equal(Mix.DCAD2, DMOpt.Get_Mix_Nutrient_Coefficient(Mix, "DCAD2", Mix), 1)
    End Sub

    <Fact>
    Public Sub Cancel_on_making_a_mix_price_editable_in_the_specialty_evaluation_tool_keeps_the_mix_price()
        Dim IDs As List(Of String) = Nothing
        Open_Recipe_Screen(IDs).Close()
        Dim User = JALNENEX.Cattle.Professional.My.MySettings.Default.UserID
        Assert.Equal("OK", Action__Create_Composite_From_Recipe("R1", "Mix1", User, "C000000", DefaultMillID, New List(Of String) From {IDs(0), IDs(3)}, New List(Of Single) From {500, 500}, 50))
        Dim MixID = GetFeedID("Mix1", User, "C000000", DefaultMillID)
        Dim Tool As New frmSpecialtyEvaluationTool("Barn", "Cows")
        Tool.Show()
        Try
            Dim Price = CType(Tool.C.Ration.Recipe.Feeds(MixID), clsComposite).WorkingPrice
            Dim Row = Enumerable.Range(0, Tool.fpRecipe.ActiveSheet.RowCount).First(Function(r) CStr(Tool.fpRecipe.ActiveSheet.Cells(r, 6).Value) = MixID)
            ' A new price typed for the mix; the "Make Mix Price Editable?" dialog is closed, its Cancel.
            With_Modals(Sub() Type_In(Tool.fpRecipe, Row, 5, "123"))
            Assert.False(CType(Tool.C.Ration.Recipe.Feeds(MixID), clsComposite).IndependentWorkingPrice)
            Assert.Equal(Price, CType(Tool.C.Ration.Recipe.Feeds(MixID), clsComposite).WorkingPrice)
        Finally
            Tool.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Advanced_optimizer_trials_keep_feed_limits_and_score_by_the_safe_ranges()
        Dim IDs As List(Of String) = Nothing
        Dim Screen = Open_Recipe_Screen(IDs)
        Try
            Set_DM_Amounts(Screen, IDs, {10, 5, 5, 2})
            Dim Mins() As Single = {8, 0, 0, 0}, Maxs() As Single = {14, 6, 8, 4}
            Set_Limits(Screen, IDs, Mins, Maxs, {True, True, False, True})
            ' As the screen starts it, with a small population, a fixed seed and no sensitivity.
            Dim AdvC As New clsCattle(Screen.workingC, "N/A", True)
            Dim NCs = clsAdvOpt.Get_Opt_NCs(AdvC), FCs = clsAdvOpt.Get_Opt_FCs(AdvC)
            Dim Adv As New clsAdvOpt(AdvC, FCs, NCs, True, 20, 4, 30, 50, 20, 123, 3, 0, False, 4, New List(Of List(Of Double)), True, Nothing)
            Adv.Optimize(AdvC, FCs, NCs, True, 20, 4, 30, 50, 20, 123, 3)

            Assert.NotEmpty(Adv.OptTrials)
            For Each T In Adv.OptTrials
                Dim Cost As Double = 0
                For i = 0 To IDs.Count - 1
                    Dim Amt = T.Feeds(i).DMamt, F As clsFeed = AdvC.Ration.Feeds(IDs(i))
                    If FCs(i).Selected Then Assert.InRange(Amt, Mins(i) - 0.0001, Maxs(i) + 0.0001) Else Assert.Equal(0, Amt)
                    Cost += Amt / (F.DM / 100) * F.WorkingPrice / 1000
                Next
                Assert.Equal(Cost, T.Cost, 2)
                ' A trial is a solution when every output is inside its safe range.
                Dim InSafe = T.Outputs.All(Function(O) O.Value >= NCs.Find(Function(N) N.Name = O.Output).SafeMin AndAlso O.Value <= NCs.Find(Function(N) N.Name = O.Output).SafeMax)
                Assert.Equal(InSafe, T.Fitness >= Adv.minFitness)
            Next
            ' The solutions offered are the valid ones, cheapest first.
            Assert.NotEmpty(Adv.SortedTrials)
            Assert.All(Adv.SortedTrials, Sub(T) Assert.True(T.Fitness >= Adv.minFitness))
            Assert.Equal(Adv.SortedTrials.OrderBy(Function(T) T.Cost).Select(Function(T) T.Cost), Adv.SortedTrials.Select(Function(T) T.Cost))
        Finally
            Screen.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Advanced_optimizer_with_feed_limits_0_to_0_as_they_come_is_a_conflict_and_not_started()
        Dim IDs As List(Of String) = Nothing
        Dim Screen = Open_Recipe_Screen(IDs)
        Try
            ' Feed limits 0 to 0 and DMI from 0 as they come: no trial can lie above the DMI minimum.
            Dim Seen = With_Modals(Sub() Screen.SetUp_AdvOpt())
            Assert.Contains(RM.GetString("Constraint Conflicts Present"), Seen)
            Assert.False(Screen.btnAdvOpt_Optimize.Enabled)
        Finally
            Screen.Close()
        End Try
    End Sub

    <Fact>
    Public Sub A_feed_whose_lignin_leaves_no_digestible_NDF_keeps_its_CHO_B3_kd()
        Dim IDs As List(Of String) = Nothing
        Open_Recipe_Screen(IDs).Close()
        Dim S = JALNENEX.Cattle.Professional.My.MySettings.Default
        Dim Org = S.Auto_Compute_CHO_B3_kd_From_Analysis
        Try
            S.Auto_Compute_CHO_B3_kd_From_Analysis = True
            Dim Fd As clsFeed = FarmDB_Get_Feed(Farm(IDs(0)))
            Fd.uNDF_For_CHO_C = False
            Fd.CHO_B3_kd = 5
            ' Lignin 40 % of DM leaves 96 % of NDF indigestible, so 48 % dNDF at 30 h gives no rate.
            Fd.Lignin = 40 : Fd.dNDF_x = 48 : Fd.dNDF_In_Vitro_Hours = 30
            Compute_CHO_B3_kd(Fd)
            Assert.Equal(5, Fd.CHO_B3_kd)
        Finally
            S.Auto_Compute_CHO_B3_kd_From_Analysis = Org
        End Try
    End Sub

End Class

' Refreshes the recipe spreadsheet on the recipes form after a feed amount or an optimizer feed
' constraint changes, and handles the toolbar buttons and tool dialogs that redraw the grid. Feed
' rows are found by matching the feed ID kept in column 13. Columns 2 and 4 hold DM and as-fed
' amounts, 5 and 6 the percentages, 7 to 11 the constraint's selected flag and its DM and as-fed
' limits, and 12 the unit price. Rows counted down from TotalsRow hold totals, predicted intake,
' capacity use and water. Dialogs that change the ration cause the cattle record to be reloaded
' from the farm database before Update_Recipe_Grid redraws everything.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread.Model
Imports JALNENEX.Cattle_Class_Library
Partial Public Class frmRecipes
    Inherits System.Windows.Forms.Form

#Region "Declarations"

    ' Instead of reloading these tabs constantly I will load them once only when clicked
    '   this will avoid extra updating time when other inputs change

#End Region

#Region "Recipe"
    ''' <summary>
    ''' Rewrites one feed's row after its amount changes and refreshes the percentage columns of
    ''' every row, because changing one amount shifts each feed's share of the total. It then
    ''' rewrites the totals block, marks every lazily built tab as stale and rebuilds whichever tab
    ''' is showing.
    ''' </summary>
    Public Sub Update_Feed_On_Grid(ByVal FeedID As String)
        ' Read once here and passed to every Recipe helper below, so all amounts and percentages
        ' on the grid come from the same total.
        Dim TotalDMFed As Single = workingC.Ration.TotalDMFed

        Dim TTmp As New TextCellType
        Dim UnitPrice As Single = Farm(FeedID).WorkingPrice
        ' Constraint limits are stored on a DM basis, so the as-fed limits shown on the grid are
        ' derived from them below.
        Dim oFC As OptimizerFeedConstraint = workingC.OptFCs(FeedID)
        Dim MinDM_Val As Single = oFC.MinVal
        Dim MaxDM_Val As Single = oFC.MaxVal
        Dim DM As Single
        ' The feed's dry matter percent comes from the composite record or the single-feed record,
        ' depending on the feed type.
        If Not Farm(FeedID).IsComposite Then
            DM = FarmDB_Get_Singleton_Feed(Farm(FeedID), Nothing).DM
        Else
            DM = FarmDB_Get_Composite(Farm(FeedID), Nothing).DM
        End If
        ' MIN FC VALUES AND MAX FC VALUES ARE SET ON A DM BASIS
        Dim MinAF_Val As Single = MinDM_Val / (DM / 100)
        ' Dividing by the DM fraction converts a DM limit to as-fed; for example, a 2.0 DM minimum
        ' with DM 40 gives 2.0 / 0.4 = 5.0 as fed.
        Dim MaxAF_Val As Single = MaxDM_Val / (DM / 100)

        Dim FedDMamt As Single = workingC.Ration.Recipe.Get_DMamt(FeedID, TotalDMFed)
        Dim FedAFamt As Single = workingC.Ration.Recipe.Get_AFamt(FeedID, TotalDMFed)

        With fpRecipe.Sheets(0)
            Dim RecRow As Integer
            For RecRow = 0 To workingC.Ration.Recipe.Feeds.Count - 1
                ' Only the first row whose hidden ID cell matches is written, then the loop exits.
                ' If no row matches, the steps after the loop still run.
                If .Cells(RecRow, 13).Value = FeedID Then

                    .Cells(RecRow, 2).Value = DisplayWeight(FedDMamt)
                    .Cells(RecRow, 4).Value = DisplayWeight(FedAFamt)
                    ' perDM is indexed by the grid row number, so this relies on grid rows and
                    ' Recipe feeds being in the same order.
                    .Cells(RecRow, 5).Value = workingC.Ration.Recipe.perDM(RecRow)
                    .Cells(RecRow, 6).Value = workingC.Ration.Recipe.Get_perAF(RecRow, TotalDMFed)

                    .Cells(RecRow, 7).Value = oFC.Selected
                    .Cells(RecRow, 8).Value = DisplayWeight(MinDM_Val)
                    .Cells(RecRow, 9).Value = DisplayWeight(MaxDM_Val)
                    .Cells(RecRow, 10).Value = DisplayWeight(MinAF_Val)
                    .Cells(RecRow, 11).Value = DisplayWeight(MaxAF_Val)
                    .Cells(RecRow, 12).Value = DisplayPerTon(UnitPrice)
                    Exit For
                End If
            Next
            ' With both settings on, both percentage columns are refreshed for every row; with one
            ' on, only that column; with neither on, columns 5 and 6 keep their old values except
            ' on the row written above.
            If My.Settings.Show_Recipes_Per_DM Or My.Settings.Show_Recipes_Per_AF Then
                If My.Settings.Show_Recipes_Per_DM And My.Settings.Show_Recipes_Per_AF Then
                    For RecRow = 0 To workingC.Ration.Recipe.Feeds.Count - 1
                        .Cells(RecRow, 5).Value = workingC.Ration.Recipe.perDM(RecRow)
                        .Cells(RecRow, 6).Value = workingC.Ration.Recipe.Get_perAF(RecRow, TotalDMFed)
                    Next
                ElseIf My.Settings.Show_Recipes_Per_DM Then
                    For RecRow = 0 To workingC.Ration.Recipe.Feeds.Count - 1
                        .Cells(RecRow, 5).Value = workingC.Ration.Recipe.perDM(RecRow)
                    Next
                Else
                    For RecRow = 0 To workingC.Ration.Recipe.Feeds.Count - 1
                        .Cells(RecRow, 6).Value = workingC.Ration.Recipe.Get_perAF(RecRow, TotalDMFed)
                    Next
                End If
            End If

            ' A negative TotalsRow means the grid has no totals block, so all intake and water
            ' output below is skipped.
            If TotalsRow >= 0 Then
                .Cells(TotalsRow, 2).Value = DisplayWeight(TotalDMFed)
                .Cells(TotalsRow, 4).Value = DisplayWeight(workingC.Ration.Recipe.Get_TotalAsFed(TotalDMFed))

                Dim FeedCostRow As Integer = TotalsRow + 4  ' Feed Cost
                Dim IntakeCol As Integer = -1
                ' Intake figures go in the DM amount column (2) or the as-fed amount column (4),
                ' following the display setting.
                If My.Settings.Show_Recipes_Amt_DM Then
                    IntakeCol = 2
                Else
                    IntakeCol = 4
                End If

                Dim PredDMIRow As Integer = TotalsRow + 2
                Dim Pct_CapacityRow As Integer = TotalsRow + 3
                Dim Pred_DMINRCRow As Integer = TotalsRow + 4
                Dim FreeWaterRow As Integer = TotalsRow + 6
                Dim TotalWater As Integer = TotalsRow + 7
                Dim NDFDOMDRow As Integer = TotalsRow + 8  ' NDFDOMD Dairy
                Dim Pred_MilkRow As Integer = TotalsRow + 9  ' Pred_Milk,Fat,Prot...
                Dim Pct_Pred_DMI_used As Single

                ' Lactating dairy cows with the NRC equation selected compare intake against
                ' PredDMI_NRC; every other case uses PredDMI. For example, 22 fed against 25
                ' predicted gives 88. A predicted value of zero or less produces the -999 marker
                ' instead of dividing.
                If workingC.AnimalType = "Lactating Dairy Cow" Then
                    If My.Settings.Pred_DMI_Equation = "NRC" Then
                        If workingC.PredDMI_NRC > 0 Then
                            Pct_Pred_DMI_used = (workingC.TotalDMFed / workingC.PredDMI_NRC) * 100
                        Else
                            Pct_Pred_DMI_used = -999
                        End If
                    Else
                        If workingC.PredDMI > 0 Then
                            Pct_Pred_DMI_used = (workingC.TotalDMFed / workingC.PredDMI) * 100
                        Else
                            Pct_Pred_DMI_used = -999
                        End If
                    End If
                Else
                    If workingC.PredDMI > 0 Then
                        Pct_Pred_DMI_used = (workingC.TotalDMFed / workingC.PredDMI) * 100
                    Else
                        Pct_Pred_DMI_used = -999
                    End If
                End If

                ' This row always shows PredDMI, even when the capacity percentage was based on
                ' the NRC prediction, which has its own row below.
                .Cells(PredDMIRow, IntakeCol).Value = DisplayWeight(workingC.PredDMI)
                ' The -999 marker is the only negative value assigned here, and it is shown as the
                ' localized "N/A".
                If Pct_Pred_DMI_used >= 0 Then
                    .Cells(Pct_CapacityRow, IntakeCol).Value = Pct_Pred_DMI_used
                Else
                    .Cells(Pct_CapacityRow, IntakeCol).Value = RM.GetString("N/A")
                End If

                .Cells(Pred_DMINRCRow, IntakeCol).Value = DisplayWeight(workingC.PredDMI_NRC)

                ' Water values sit one column left of the intake column (1 or 3) and are written
                ' as text formatted to one decimal.
                Dim CellCol As Integer
                If My.Settings.Show_Recipes_Amt_DM Then
                    CellCol = 1
                Else
                    CellCol = 3
                End If

                .Cells(FreeWaterRow, CellCol).Text = Format(DisplayWeight(workingC.GIT.Predicted_Free_Water_Intake), "0.0")
                .Cells(TotalWater, CellCol).Text = Format(DisplayWeight(workingC.GIT.Total_Water_Intake), "0.0")

            End If

        End With

        ' Clearing these flags makes each of these tabs rebuild its contents the next time it is
        ' set up, since the ration they were built from has changed.
        ROs_Tab_Is_SetUp = False
        CNCPS_Tab_Is_SetUp = False
        MinVit_Tab_Is_SetUp = False
        AA_Tab_Is_SetUp = False
        Met_E_P_Tab_Is_SetUp = False
        DietSummary_Tab_Is_SetUp = False
        P_E_Tab_Is_SetUp = False
        Prt_Pools_Tab_Is_SetUp = False
        CHO_Pools_Tab_Is_SetUp = False
        CHO_Ferm_Tab_Is_SetUp = False
        PRT_Dig_Tab_Is_SetUp = False
        Bact_Eval_Tab_Is_SetUp = False
        kp_CHOB3_kd_Tab_Is_SetUp = False
        Fatty_Acids_Tab_Is_SetUp = False
        P_N_Bal_Tab_Is_SetUp = False
        Additives_Tab_Is_SetUp = False
        Mycotoxins_Is_SetUp = False
        AA_Supp_Tool_Is_SetUp = False

        ' The selected tab is recognized by its localized caption. The index saved in
        ' RecipesTabSelected (0 and 2 to 8 here, 1 for Ration Shots) records which tab was last
        ' shown.
        Select Case tabGroup.SelectedTab.Text
            Case RM.GetString("Ration")
                SetUp_Output(True)
                ' An empty recipe opens the add/remove feeds command right away, so the user is
                ' prompted for feeds.
                If workingC.Ration.Recipe.Feeds.Count = 0 Then
                    con_tsmAddRemoveFeeds.PerformClick()
                End If
                My.Settings.RecipesTabSelected = 0
                My.Settings.Save()
            Case RM.GetString("Opt. Feed Constraints")
                SetUp_OptFCs()
                My.Settings.RecipesTabSelected = 2
                My.Settings.Save()
            Case RM.GetString("Optimizer")
                ' While LO_Optimizing is true, the optimizer tab is not rebuilt and the saved tab
                ' index is left as it was.
                If Not LO_Optimizing Then
                    SetUp_LO(True)
                    My.Settings.RecipesTabSelected = 3
                    My.Settings.Save()
                End If
            Case RM.GetString("Adv. Optimizer")
                SetUp_AdvOpt()
                My.Settings.RecipesTabSelected = 4
                My.Settings.Save()
            Case RM.GetString("Batch Report")
                SetUp_Batch_Report_Tab()
                My.Settings.RecipesTabSelected = 5
                My.Settings.Save()
            Case RM.GetString("Feeding Sheet")
                SetUp_Feeding_Sheet_Tab()
                My.Settings.RecipesTabSelected = 6
                My.Settings.Save()
            Case RM.GetString("Reports")
                SetUp_Report(False)
                My.Settings.RecipesTabSelected = 7
                My.Settings.Save()
            Case RM.GetString("Notes")
                SetUp_Notes_Tab()
                My.Settings.RecipesTabSelected = 8
                My.Settings.Save()
            Case Else
                ' Ration Shots is matched with Contains in the fallback branch rather than by
                ' exact caption.
                If tabGroup.SelectedTab.Text.Contains("Ration Shots") Then
                    If RationShots.Count > 0 Then
                        SetUp_RationShots()
                        ExtendColumn(fp_RS_Groups, -1, 0, False)
                        ' Row header widths are raised to at least 105% of their preferred width
                        ' but never reduced; for example, a preferred width of 100 sets a narrower
                        ' header to 105.
                        If fp_RS_Groups.ActiveSheet.RowHeader.Columns(0).Width < 1.05 * fp_RS_Groups.ActiveSheet.RowHeader.Columns(0).GetPreferredWidth Then
                            fp_RS_Groups.ActiveSheet.RowHeader.Columns(0).Width = 1.05 * fp_RS_Groups.ActiveSheet.RowHeader.Columns(0).GetPreferredWidth
                        End If
                        ExtendColumn(fp_RS_Outputs, -1, 0, False)
                        If fp_RS_Outputs.ActiveSheet.RowHeader.Columns(0).Width < 1.05 * fp_RS_Outputs.ActiveSheet.RowHeader.Columns(0).GetPreferredWidth Then
                            fp_RS_Outputs.ActiveSheet.RowHeader.Columns(0).Width = 1.05 * fp_RS_Outputs.ActiveSheet.RowHeader.Columns(0).GetPreferredWidth
                        End If
                    Else
                        ' With no ration shots, the placeholder label is centred in the tab page
                        ' instead.
                        lblNoRationShots.Left = (tbpRationShots.Width - lblNoRationShots.Width) / 2
                        lblNoRationShots.Top = (tbpRationShots.Height - lblNoRationShots.Height) / 2
                    End If
                    My.Settings.RecipesTabSelected = 1
                    My.Settings.Save()
                Else
                    ' Just reset so the first tab is shown next time
                    My.Settings.RecipesTabSelected = 0
                    My.Settings.Save()
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Updates only the constraint and price columns (7 to 12) of the feed's row, taking the
    ''' constraint from workingC.OptFCs. Amounts, percentages, totals and the tab flags are not
    ''' touched.
    ''' </summary>
    Public Sub Update_Opt_FC_On_Recipe_Grid(ByVal FeedID As String)
        Dim UnitPrice As Single = Farm(FeedID).WorkingPrice
        Dim oFC As OptimizerFeedConstraint = workingC.OptFCs(FeedID)
        Dim MinDM_Val As Single = oFC.MinVal
        Dim MaxDM_Val As Single = oFC.MaxVal
        Dim DM As Single
        If Not Farm(FeedID).IsComposite Then
            DM = FarmDB_Get_Singleton_Feed(Farm(FeedID), Nothing).DM
        Else
            DM = FarmDB_Get_Composite(Farm(FeedID), Nothing).DM
        End If
        ' MIN FC VALUES AND MAX FC VALUES ARE SET ON A DM BASIS
        Dim MinAF_Val As Single = MinDM_Val / (DM / 100)
        ' Same DM-to-as-fed conversion as in Update_Feed_On_Grid.
        Dim MaxAF_Val As Single = MaxDM_Val / (DM / 100)

        With fpRecipe.Sheets(0)
            Dim RecRow As Integer
            For RecRow = 0 To workingC.Ration.Recipe.Feeds.Count - 1
                If .Cells(RecRow, 13).Value = FeedID Then
                    .Cells(RecRow, 7).Value = oFC.Selected
                    .Cells(RecRow, 8).Value = DisplayWeight(MinDM_Val)
                    .Cells(RecRow, 9).Value = DisplayWeight(MaxDM_Val)
                    .Cells(RecRow, 10).Value = DisplayWeight(MinAF_Val)
                    .Cells(RecRow, 11).Value = DisplayWeight(MaxAF_Val)
                    .Cells(RecRow, 12).Value = DisplayPerTon(UnitPrice)
                    Exit For
                End If
            Next
        End With
    End Sub
    ''' <summary>
    ''' This overload takes the constraint object itself, so the grid shows FC's values even if they
    ''' differ from the constraint stored in workingC.OptFCs.
    ''' </summary>
    Public Sub Update_Opt_FC_On_Recipe_Grid(ByVal FC As OptimizerFeedConstraint)

        Dim FeedID As String = FC.FeedID

        Dim UnitPrice As Single = Farm(FeedID).WorkingPrice
        Dim MinDM_Val As Single = FC.MinVal
        Dim MaxDM_Val As Single = FC.MaxVal
        Dim DM As Single
        If Not Farm(FeedID).IsComposite Then
            DM = FarmDB_Get_Singleton_Feed(Farm(FeedID), Nothing).DM
        Else
            DM = FarmDB_Get_Composite(Farm(FeedID), Nothing).DM
        End If
        ' MIN FC VALUES AND MAX FC VALUES ARE SET ON A DM BASIS
        Dim MinAF_Val As Single = MinDM_Val / (DM / 100)
        Dim MaxAF_Val As Single = MaxDM_Val / (DM / 100)

        With fpRecipe.Sheets(0)
            Dim RecRow As Integer
            For RecRow = 0 To workingC.Ration.Recipe.Feeds.Count - 1
                If .Cells(RecRow, 13).Value = FeedID Then
                    .Cells(RecRow, 7).Value = FC.Selected
                    .Cells(RecRow, 8).Value = DisplayWeight(MinDM_Val)
                    .Cells(RecRow, 9).Value = DisplayWeight(MaxDM_Val)
                    .Cells(RecRow, 10).Value = DisplayWeight(MinAF_Val)
                    .Cells(RecRow, 11).Value = DisplayWeight(MaxAF_Val)
                    .Cells(RecRow, 12).Value = DisplayPerTon(UnitPrice)
                    Exit For
                End If
            Next
        End With

    End Sub

    ''' <summary>
    ''' Sizes the recipe grid columns, then sizes the outputs grid one way when its active sheet is
    ''' the Ration Outputs sheet and another way otherwise.
    ''' </summary>
    Public Sub Size_Recipes_Columns()
        Dim v1 As New List(Of Integer)
        v1.Add(7)
        ExtendAllColumns(fpRecipe, 0, v1, True, True)
        ExtendColumn(fpRecipe, 0, 0, False)
        ' The sheet name is compared with the GetFPSafeString form of the localized title, so the
        ' comparison uses the same conversion applied to the name.
        If Not fpOutputs.ActiveSheet.SheetName = GetFPSafeString(RM.GetString("Ration Outputs")) Then
            ExtendColumn(fpOutputs, fpOutputs.ActiveSheet.SheetName, 999)
        Else
            Dim v2 As New List(Of Integer)
            v2.Add(0)
            ExtendAllColumns(fpOutputs, 0, v2, False, True)
            ExtendColumn(fpOutputs, 999, 0, False)
        End If
    End Sub

    ''' <summary>
    ''' Full redraw entry point used by the tool dialogs. It clears RecipeHoldVal, ends any cell
    ''' edit in progress before the cells are refilled, and suspends layout around Fill_Recipe_Grid.
    ''' The grid is left as it was when no cattle record is loaded.
    ''' </summary>
    Public Sub Update_Recipe_Grid(Optional ByVal Reformat As Boolean = False)
        RecipeHoldVal = Nothing
        fpRecipe.SuspendLayout()
        fpRecipe.StopCellEditing()
        If Not IsNothing(workingC) Then
            Fill_Recipe_Grid(workingC.TotalDMFed, Reformat)
        End If
        fpRecipe.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Flips the saved setting and the button's checked state together and saves. It then refills
    ''' the grid with reformatting so the DM constraint columns follow the new setting, with
    ''' SettingUp raised during the refill.
    ''' </summary>
    Private Sub tbtnOptFCs_DM_Click(sender As Object, e As EventArgs) Handles tbtnOptFCs_DM.Click
        If tbtnOptFCs_DM.Checked = False Then
            My.Settings.Recipes_Show_Opt_FCs_DM = True
            My.Settings.Save()
            tbtnOptFCs_DM.Checked = True
        Else
            My.Settings.Recipes_Show_Opt_FCs_DM = False
            My.Settings.Save()
            tbtnOptFCs_DM.Checked = False
        End If
        RecipeHoldVal = Nothing
        SettingUp = True
        If Not IsNothing(workingC) Then
            Fill_Recipe_Grid(workingC.TotalDMFed, True)
        End If
        SettingUp = False
    End Sub

    ''' <summary>
    ''' Same toggle-and-refill sequence as the DM button, for the as-fed constraint columns.
    ''' </summary>
    Private Sub tbtnOptFCs_AF_Click(sender As Object, e As EventArgs) Handles tbtnOptFCs_AF.Click
        If tbtnOptFCs_AF.Checked = False Then
            My.Settings.Recipes_Show_Opt_FCs_AF = True
            My.Settings.Save()
            tbtnOptFCs_AF.Checked = True
        Else
            My.Settings.Recipes_Show_Opt_FCs_AF = False
            My.Settings.Save()
            tbtnOptFCs_AF.Checked = False
        End If
        RecipeHoldVal = Nothing
        SettingUp = True
        If Not IsNothing(workingC) Then
            Fill_Recipe_Grid(workingC.TotalDMFed, True)
        End If
        SettingUp = False
    End Sub

    ''' <summary>
    ''' Opens the tool modally for the current cattle's location and name; its Ration_Updated event
    ''' is handled below.
    ''' </summary>
    Private Sub tbtnSpecialtyAnalysisTool_Click(sender As Object, e As EventArgs) Handles tbtnSpecialtyAnalysisTool.Click
        SpecAnalysisTool = New frmSpecialtyEvaluationTool(workingC.Location, workingC.Name)
        SpecAnalysisTool.ShowDialog()
    End Sub

    ''' <summary>
    ''' The tool's changes are read back by rebuilding workingC from the stored cattle record, which
    ''' replaces any unsaved in-memory state. Queued screen actions are dropped, and the grid is
    ''' redrawn with reformatting on the first tab.
    ''' </summary>
    Private Sub SpecAnalysisTool_Ration_Updated(sender As Object, e As EventArgs) Handles SpecAnalysisTool.Ration_Updated
        workingC = New clsCattle(FarmDB_Get_Cattle(LocationName, CattleName), "N/A", True)
        Screen_Actions = New ArrayList
        Update_Recipe_Grid(True)
        tabGroup.SelectTab(0)
        SetUp_Output(True)
    End Sub

    Private Sub tbtnDMT_Click(sender As Object, e As EventArgs) Handles tbtnDMT.Click
        ' The tool opens only when DMT_Activated is set; otherwise an information message is
        ' shown.
        If DMT_Activated Then
            DMT = New JALNENEX.Cattle.Professional.frmDMT(workingC)
            DMT.ShowDialog()
        Else
            MsgBox(RM.GetString("The Dairy Margin Tracker Tool has not been configured for this copy of .Pro.") + Space(2) + RM.GetString("Please contact JALNENEX for details."), MsgBoxStyle.Information,
                   RM.GetString("Dairy Margin Tracker"))
        End If


    End Sub

    ''' <summary>
    ''' Same reload-and-redraw sequence as after the specialty analysis tool.
    ''' </summary>
    Private Sub DMT_Ration_Updated(sender As Object, e As EventArgs) Handles DMT.Ration_Updated
        workingC = New clsCattle(FarmDB_Get_Cattle(LocationName, CattleName), "N/A", True)
        Screen_Actions = New ArrayList
        Update_Recipe_Grid(True)
        tabGroup.SelectTab(0)
        SetUp_Output(True)
    End Sub

    ''' <summary>
    ''' Column 0's button passes the "Use Water Source" edit with its two flags reversed depending
    ''' on whether the cell value is 1, and Process_Screen_Actions then applies the queued action.
    ''' Column 7's button is the constraint's selected flag; it is validated through
    ''' Recipe_Input_Check on the active cell before the held value is cleared.
    ''' </summary>
    Private Sub fpRecipe_ButtonClicked(sender As Object, e As EditorNotifyEventArgs) Handles fpRecipe.ButtonClicked
        Dim R As Integer = e.Row
        Dim C As Integer = e.Column
        If C = 0 Then
            If fpRecipe.Sheets(0).Cells(R, C).Value = 1 Then
                Action__Edit_Cattle(LocationName, CattleName, "Use Water Source", False, True, Action_Caller.Cattle_Screen, True)
            Else
                Action__Edit_Cattle(LocationName, CattleName, "Use Water Source", True, False, Action_Caller.Cattle_Screen, True)
            End If
            Process_Screen_Actions()
        ElseIf C = 7 Then
            Recipe_Input_Check(fpRecipe.ActiveSheet.ActiveCell)
            RecipeHoldVal = Nothing
        End If
    End Sub
#End Region

End Class

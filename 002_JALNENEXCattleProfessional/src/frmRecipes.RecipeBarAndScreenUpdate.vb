' Keeps the recipe form's toolbars and tab contents in step with the selected tab and with the
' working cattle's recipe. Each routine compares the selected tab's caption with localized
' captions from RM.GetString to choose what to show or rebuild. Format_Recipe_Bar sets only
' toolbar visibility. Rename_Feed and Update_Recipes_Screen change or reload the recipe data
' first, then rebuild the current tab. They also save that tab's index to
' My.Settings.RecipesTabSelected.
Imports JALNENEX.Cattle_Class_Library.mod_Cattle_Enums
Imports JALNENEX.Cattle_Class_Library.mod_Feed_Enums
Imports JALNENEX.Cattle_Class_Library
Imports JALNENEX.Cattle_Class_Library.mod_Composite_Enums
Imports System.Resources

Partial Public Class frmRecipes
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Sets which command buttons and bars are visible for the selected tab. Layout is suspended
    ''' for the whole run so that the many Visible changes get one layout pass at ResumeLayout.
    ''' </summary>
    Sub Format_Recipe_Bar()
        Me.SuspendLayout()
        ' Matching is on the localized caption text. A tab whose caption equals none of these
        ' strings falls to Case Else, which hides every button and both bars. The Notes tab has no
        ' case here, so it is handled by Case Else.
        Select Case tabGroup.SelectedTab.Text
            Case RM.GetString("Ration")
                ' Only the Ration tab reads the stored *_Visible flags; every other case sets
                ' fixed values.
                cbtnRationShot.Visible = cbtnRationShot_Visible
                cbtnManageRecipes.Visible = cbtnManageRecipes_Visible
                cbtnManageFeeds.Visible = cbtnManageFeeds_Visible
                cbtnOptimizeInRecipe.Visible = cbtnOptimizeInRecipe_Visible
                cbtnManageComposites.Visible = cbtnManageComposites_Visible

                ' With no templates the apply-template button is hidden whatever its stored flag
                ' says. Otherwise it is set True while SetUp_RationOutputTemplatesList runs, then
                ' replaced by the stored flag.
                If RO_Templates.Count > 0 Then
                    cbtnApply_RO_Template.Visible = True
                    SetUp_RationOutputTemplatesList()
                    cbtnApply_RO_Template.Visible = cbtnApply_RO_Template_Visible
                Else
                    cbtnApply_RO_Template.Visible = False
                End If

                cbtnPrintOutput.Visible = cbtnPrintOutput_Visible
                contSanpshots.Visible = contSanpshots_Visible

                cbtnResetOptFeedCosts.Visible = False
                cbtnSetFeedCostsToOptCosts.Visible = False

                cbtnOptimize.Visible = False
                cbtnOptRationShot.Visible = False
                cbtnAcceptOptSolution.Visible = False
                cbtnAcceptOptReturn.Visible = False
                cbtnBlank.Visible = False
                barToolbarController.Visible = True

                ' tbtnUp and tbtnDown work as a pair, and exactly one of them is visible. Up shows
                ' while the recipe toolbar is shown; Down shows while it is hidden.
                If My.Settings.Recipes_Show_Toolbar Then
                    barRecipes.Visible = True
                    tbtnDown.Visible = False
                    tbtnUp.Visible = True
                Else
                    barRecipes.Visible = False
                    tbtnDown.Visible = True
                    tbtnUp.Visible = False
                End If

            ' This tab shows only the two feed-cost buttons and cbtnBlank; both bars are hidden.
            Case RM.GetString("Opt. Feed Constraints")
                cbtnApply_RO_Template.Visible = False
                cbtnRationShot.Visible = False
                cbtnManageRecipes.Visible = False
                cbtnManageComposites.Visible = False
                cbtnOptimizeInRecipe.Visible = False
                cbtnPrintOutput.Visible = False
                contSanpshots.Visible = False
                cbtnResetOptFeedCosts.Visible = True
                cbtnSetFeedCostsToOptCosts.Visible = True
                cbtnOptimize.Visible = False
                cbtnOptRationShot.Visible = False
                cbtnAcceptOptSolution.Visible = False
                cbtnAcceptOptReturn.Visible = False
                cbtnBlank.Visible = True
                barToolbarController.Visible = False
                barRecipes.Visible = False

            ' The three optimizer tabs share one layout: the four optimize and accept buttons
            ' show, and everything else is hidden.
            Case RM.GetString("Optimizer"), RM.GetString("Adv. Optimizer"), RM.GetString("Pal. Opt.")
                cbtnApply_RO_Template.Visible = False
                cbtnRationShot.Visible = False
                cbtnManageRecipes.Visible = False
                cbtnManageComposites.Visible = False
                cbtnOptimizeInRecipe.Visible = False
                cbtnPrintOutput.Visible = False
                contSanpshots.Visible = False
                cbtnResetOptFeedCosts.Visible = False
                cbtnSetFeedCostsToOptCosts.Visible = False
                cbtnOptimize.Visible = True
                cbtnOptRationShot.Visible = True
                cbtnAcceptOptSolution.Visible = True
                cbtnAcceptOptReturn.Visible = True
                cbtnBlank.Visible = False
                barRecipes.Visible = False
                barToolbarController.Visible = False

            ' Batch Report, Feeding Sheet, Reports and Case Else all produce the same all-hidden
            ' state.
            Case RM.GetString("Batch Report")
                cbtnApply_RO_Template.Visible = False
                cbtnRationShot.Visible = False
                cbtnManageRecipes.Visible = False
                cbtnManageComposites.Visible = False
                cbtnOptimizeInRecipe.Visible = False
                cbtnPrintOutput.Visible = False
                contSanpshots.Visible = False
                cbtnResetOptFeedCosts.Visible = False
                cbtnSetFeedCostsToOptCosts.Visible = False
                cbtnOptimize.Visible = False
                cbtnOptRationShot.Visible = False
                cbtnAcceptOptSolution.Visible = False
                cbtnAcceptOptReturn.Visible = False
                cbtnBlank.Visible = False
                barRecipes.Visible = False
                barToolbarController.Visible = False

            Case RM.GetString("Feeding Sheet"), RM.GetString("Reports")
                cbtnApply_RO_Template.Visible = False
                cbtnRationShot.Visible = False
                cbtnManageRecipes.Visible = False
                cbtnManageComposites.Visible = False
                cbtnOptimizeInRecipe.Visible = False
                cbtnPrintOutput.Visible = False
                contSanpshots.Visible = False
                cbtnResetOptFeedCosts.Visible = False
                cbtnSetFeedCostsToOptCosts.Visible = False
                cbtnOptimize.Visible = False
                cbtnOptRationShot.Visible = False
                cbtnAcceptOptSolution.Visible = False
                cbtnAcceptOptReturn.Visible = False
                cbtnBlank.Visible = False
                barRecipes.Visible = False
                barToolbarController.Visible = False

            Case Else
                cbtnApply_RO_Template.Visible = False
                cbtnRationShot.Visible = False
                cbtnManageRecipes.Visible = False
                cbtnManageComposites.Visible = False
                cbtnOptimizeInRecipe.Visible = False
                cbtnPrintOutput.Visible = False
                contSanpshots.Visible = False
                cbtnResetOptFeedCosts.Visible = False
                cbtnSetFeedCostsToOptCosts.Visible = False
                cbtnOptimize.Visible = False
                cbtnOptRationShot.Visible = False
                cbtnAcceptOptSolution.Visible = False
                cbtnAcceptOptReturn.Visible = False
                cbtnBlank.Visible = False
                barToolbarController.Visible = False
                barRecipes.Visible = False

        End Select
        ' Every case except Ration sets barRecipes to False, so this block runs only for Ration
        ' with the toolbar setting on. It overrides the Ration case's cbtnBlank = False and
        ' stretches every bar item.
        If barRecipes.Visible Then
            cbtnBlank.Visible = True
            For I As Integer = 0 To barRecipes.Items.Count - 1
                barRecipes.Items(I).Stretch = True
            Next
            tbtnDown.Visible = False
            tbtnUp.Visible = True
        End If

        ' The bar layout is recalculated even when the bar is hidden, so its items are sized for
        ' the next time it appears.
        barRecipes.RecalcLayout()

        Me.ResumeLayout()
        ' DoEvents processes pending window messages, including user input, before returning.
        ' Event handlers may therefore run before the caller continues.
        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Renames a farm feed everywhere it is shown. Old and new IDs are both built by GetFeedID from
    ''' the four-part name/source/source-ID/mill key. The "Reset Feeds List" action is queued before
    ''' any check, so it is queued even when nothing matches.
    ''' </summary>
    Sub Rename_Feed(ByVal curName As String, curSource As String, curSourceID As String, curMill_ID As String, newName As String, newSource As String, newSourceID As String, newMill_ID As String)
        Dim curFeedID As String = GetFeedID(curName, curSource, curSourceID, curMill_ID)
        Dim newFeedID As String = GetFeedID(newName, newSource, newSourceID, newMill_ID)
        Screen_Actions.Add("Reset Feeds List")
        With fpFeedbankFeeds.Sheets(0)
            For r As Integer = 0 To .Rows.Count - 1
                ' A row is renamed only if column 8 holds the old ID and column 2 is the localized
                ' "Farm" label; rows from other sources with the same ID are left alone. Column 8
                ' is rewritten too, so the row stays keyed by the new ID.
                If .Cells(r, 8).Text = curFeedID AndAlso .Cells(r, 2).Text = RM.GetString("Farm") Then
                    .Cells(r, 1).Value = newName
                    .Cells(r, 4).Value = newSource
                    .Cells(r, 5).Value = newSourceID
                    .Cells(r, 6).Value = newMill_ID
                    .Cells(r, 8).Value = newFeedID
                End If
            Next
        End With
        ' Only the working recipe is checked. snapshotC is edited only when workingC contains the
        ' feed, and the tab is refreshed only in that case.
        If workingC.Ration.Recipe.ContainsFeed(curFeedID) Then
            workingC.Edit_FeedID(curFeedID, newName, newSource, newSourceID, newMill_ID)
            snapshotC.Edit_FeedID(curFeedID, newName, newSource, newSourceID, newMill_ID)

            ' This mirrors Update_Recipes_Screen with some differences. Ration is rebuilt with
            ' SetUp_Recipe plus the composite buttons instead of Update_Recipe_Grid. Optimizer is
            ' rebuilt without checking LO_Optimizing. There is no Notes case, so Notes and "Pal.
            ' Opt." fall to Case Else and save index 0.
            Select Case tabGroup.SelectedTab.Text

                Case RM.GetString("Ration")
                    SetUp_Recipe()
                    SetUp_Output(True)
                    ' A recipe left with no feeds triggers the add/remove-feeds command through a
                    ' simulated menu click.
                    If workingC.Ration.Recipe.Feeds.Count = 0 Then
                        con_tsmAddRemoveFeeds.PerformClick()
                    End If
                    ' Saved indices: Ration 0, Ration Shots 1, Opt. Feed Constraints 2, Optimizer
                    ' 3, Adv. Optimizer 4, Batch Report 5, Feeding Sheet 6, Reports 7. Each one is
                    ' saved to disk at once.
                    My.Settings.RecipesTabSelected = 0
                    My.Settings.Save()
                    SetUp_Composite_Buttons()

                Case RM.GetString("Opt. Feed Constraints")
                    SetUp_OptFCs()
                    My.Settings.RecipesTabSelected = 2
                    My.Settings.Save()

                Case RM.GetString("Optimizer")
                    SetUp_LO(True)
                    My.Settings.RecipesTabSelected = 3
                    My.Settings.Save()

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

                Case Else
                    ' Unlike the other cases, Ration Shots is found by Contains on an untranslated
                    ' literal, so a caption holding extra text still matches.
                    If tabGroup.SelectedTab.Text.Contains("Ration Shots") Then
                        If RationShots.Count > 0 Then
                            SetUp_RationShots()
                            AppearanceFunctions.ExtendColumn(fp_RS_Groups, -1, 0, False)
                            ' The row-header column is widened to at least 105% of its preferred
                            ' width but never narrowed. With a preferred width of 100 and a
                            ' current width of 90 it becomes 105; a width of 110 is kept.
                            If fp_RS_Groups.ActiveSheet.RowHeader.Columns(0).Width < 1.05 * fp_RS_Groups.ActiveSheet.RowHeader.Columns(0).GetPreferredWidth Then
                                fp_RS_Groups.ActiveSheet.RowHeader.Columns(0).Width = 1.05 * fp_RS_Groups.ActiveSheet.RowHeader.Columns(0).GetPreferredWidth
                            End If
                            AppearanceFunctions.ExtendColumn(fp_RS_Outputs, -1, 0, False)
                            If fp_RS_Outputs.ActiveSheet.RowHeader.Columns(0).Width < 1.05 * fp_RS_Outputs.ActiveSheet.RowHeader.Columns(0).GetPreferredWidth Then
                                fp_RS_Outputs.ActiveSheet.RowHeader.Columns(0).Width = 1.05 * fp_RS_Outputs.ActiveSheet.RowHeader.Columns(0).GetPreferredWidth
                            End If
                        Else
                            ' Centres the "no ration shots" label on the tab page. The / gives a
                            ' Double that is rounded when stored as Integer: a width of 401 with a
                            ' 100-wide label gives 150.5, which becomes 150 under
                            ' round-half-to-even.
                            lblNoRationShots.Left = (tbpRationShots.Width - lblNoRationShots.Width) / 2
                            lblNoRationShots.Top = (tbpRationShots.Height - lblNoRationShots.Height) / 2
                        End If


                        My.Settings.RecipesTabSelected = 1
                        My.Settings.Save()


                    Else
                        My.Settings.RecipesTabSelected = 0
                        My.Settings.Save()

                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Reloads the recipe and rebuilds the visible tab. Passing the ID that workingC already has
    ''' skips the reload. An empty or different ID reloads from the farm database by
    ''' workingC.RecipeName, not by the ID passed. Reformat is passed only to the Ration grid
    ''' update.
    ''' </summary>
    Sub Update_Recipes_Screen(Optional ByVal Cattle_ID As String = "", Optional ByVal Reformat As Boolean = False)

        If Cattle_ID = "" OrElse workingC.ID <> Cattle_ID Then
            workingC.Set_Recipe(FarmDB_Get_Recipe(workingC.RecipeName))
        End If

        ' Every *_Is_SetUp flag is cleared before the tab refresh, so anything that reads them
        ' treats its view as not yet built for the reloaded recipe.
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

        Select Case tabGroup.SelectedTab.Text

            Case RM.GetString("Ration")
                ' The Ration tab updates the existing grid rather than calling SetUp_Recipe as
                ' Rename_Feed does, then rebuilds the output.
                Update_Recipe_Grid(Reformat)
                SetUp_Output(True)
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
                ' While LO_Optimizing is True the Optimizer tab is neither rebuilt nor saved as
                ' selected, so a running optimization keeps its screen state.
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
            ' Notes is handled only here and is saved as index 8; Rename_Feed has no Notes case.
            Case RM.GetString("Notes")
                SetUp_Notes_Tab()
                My.Settings.RecipesTabSelected = 8
                My.Settings.Save()
            ' "Pal. Opt." has no case in this Select, so it lands here and resets the saved index
            ' to 0. Only a caption containing "Ration Shots" saves index 1.
            Case Else
                If tabGroup.SelectedTab.Text.Contains("Ration Shots") Then
                    ' With shots present, the Ration Shots view is rebuilt and both grids' row
                    ' headers get the same 105% minimum width as in Rename_Feed. With none, only
                    ' the placeholder label is centred.
                    If RationShots.Count > 0 Then
                        SetUp_RationShots()
                        AppearanceFunctions.ExtendColumn(fp_RS_Groups, -1, 0, False)
                        If fp_RS_Groups.ActiveSheet.RowHeader.Columns(0).Width < 1.05 * fp_RS_Groups.ActiveSheet.RowHeader.Columns(0).GetPreferredWidth Then
                            fp_RS_Groups.ActiveSheet.RowHeader.Columns(0).Width = 1.05 * fp_RS_Groups.ActiveSheet.RowHeader.Columns(0).GetPreferredWidth
                        End If
                        AppearanceFunctions.ExtendColumn(fp_RS_Outputs, -1, 0, False)
                        If fp_RS_Outputs.ActiveSheet.RowHeader.Columns(0).Width < 1.05 * fp_RS_Outputs.ActiveSheet.RowHeader.Columns(0).GetPreferredWidth Then
                            fp_RS_Outputs.ActiveSheet.RowHeader.Columns(0).Width = 1.05 * fp_RS_Outputs.ActiveSheet.RowHeader.Columns(0).GetPreferredWidth
                        End If
                    Else
                        lblNoRationShots.Left = (tbpRationShots.Width - lblNoRationShots.Width) / 2
                        lblNoRationShots.Top = (tbpRationShots.Height - lblNoRationShots.Height) / 2
                    End If


                    My.Settings.RecipesTabSelected = 1
                    My.Settings.Save()


                Else
                    My.Settings.RecipesTabSelected = 0
                    My.Settings.Save()

                End If
        End Select
    End Sub
End Class

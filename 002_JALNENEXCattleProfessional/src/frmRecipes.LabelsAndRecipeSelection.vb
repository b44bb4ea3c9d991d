' Localizes the recipe form's captions and handles the choice of a recipe and of the group it is
' fed to. Picking a recipe rebuilds the fed-to list from Get_Groups_Fed_Recipe, filtered by
' species, and usually selects its first group. Picking a group sets LocationName and CattleName
' and calls SetUp_Recipe_For_Selected_Cattle, which loads the group, rebuilds ration shots, the
' recipe grid and the outputs, and reconciles total dry matter intake. The handlers share
' RecipeName, LocationName, CattleName and the parallel lists FedToLocation and FedToCattle, whose
' indices must line up with cboFedTo's items. Direct_Group_Assignment is raised while items are
' added in code so that both combo handlers stand aside.
#Region " Imports "

Imports JALNENEX.Cattle_Class_Library
Imports DevComponents.DotNetBar
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

#End Region

Partial Public Class frmRecipes
    Inherits System.Windows.Forms.Form

#Region " Routines for Setting Up Manually "

#Region " Globalizaton "
    ''' <summary>
    ''' Maps a tab position from 0 to 11 to its translated caption through RM.
    ''' </summary>
    Public Function Get_Tab_Label(x As Integer) As String

        Select Case x
            Case 0 : Return RM.GetString("Ration")
            Case 1 : Return RM.GetString("Ration Shots")
            Case 2 : Return RM.GetString("Opt. Feed Constraints")
            Case 3 : Return RM.GetString("Optimizer")
            Case 4 : Return RM.GetString("Adv. Optimizer")
            Case 5 : Return RM.GetString("Batch Report")
            Case 6 : Return RM.GetString("Feeding Sheet")
            Case 7 : Return RM.GetString("Reports")
            Case 8 : Return RM.GetString("Notes")
            Case 9 : Return RM.GetString("Reports 2")
            Case 10 : Return RM.GetString("JALNENEX Opt.")
            Case 11 : Return RM.GetString("Calibrate")
        End Select

        ' Any index outside 0 to 11, negative ones included, reaches this line and yields Nothing.
        Return Nothing

    End Function

    ''' <summary>
    ''' Sets every caption through RM resource lookups so a language version needs only new resource
    ''' strings. Tab pages are matched by their Tag rather than by position, so moving a tab does
    ''' not break its caption; a tab whose Tag is not listed keeps its designer text. The output
    ''' sheets are addressed by fixed indices 0 to 13, so fpOutputs needs at least fourteen sheets.
    ''' </summary>
    Public Sub SetUp_Labels()

        'Add Control Labels here when language versions are created.
        cbtnRationShot.Text = RM.GetString("Ration Shot")

        cbtnManageRecipes.Text = RM.GetString("Manage Recipes")
        tbtnCreateRecipe.Text = RM.GetString("Create Recipe")
        tbtnFeedThisRecipeTo.Text = RM.GetString("Feed This Recipe To...")
        tbtnGoToRecipeFor.Text = RM.GetString("Go To Recipe For...")
        tbtnCopyThisRecipeAndFeedTo.Text = RM.GetString("Copy This Recipe And Feed To...")
        tbtnRenameRecipe.Text = RM.GetString("Rename Recipe")
        tbtnDeleteRecipe.Text = RM.GetString("Delete Recipe")

        cbtnManageFeeds.Text = RM.GetString("Manage Feeds")
        cbtnAddRemoveFeeds.Text = RM.GetString("Add/Remove Feeds")
        cbtnReorderRationFeeds.Text = RM.GetString("Reorder Feeds")
        cbtnDeleteFeed.Text = RM.GetString("Delete Feed")
        tbtnDeleteFromRecipe.Text = RM.GetString("Delete From Recipe...")
        tbtnDeleteFromFarm.Text = RM.GetString("Delete From Farm...")
        cbtnRemoveUnfedFeeds.Text = RM.GetString("Remove Un-Fed Feeds")

        cbtnManageComposites.Text = RM.GetString("Manage Mixes")
        tbtnCreateComposite.Text = RM.GetString("Create Mix")
        tbtnDecomposeComposite.Text = RM.GetString("Un-Mix")
        tbtnRemixComposite.Text = RM.GetString("Remix")
        tbtnCompositeReport.Text = RM.GetString("Mix Report")
        tbtnRationMixReport.Text = RM.GetString("Formulation Mix Report")

        cbtnManageOutputs.Text = RM.GetString("Manage Outputs")
        cbtnTools.Text = RM.GetString("Recipe Tools")
        tbtnSpecialtyAnalysisTool.Text = RM.GetString("JALNENEX Specialty Evaluation Tool")
        tbtnDMT.Text = RM.GetString("Dairy Margin Tracker Tool Access")

        cbtnOptimizeInRecipe.Text = RM.GetString("Optimizer Options")
        tbtnRunOptimizer.Text = RM.GetString("Run Standard Optimizer")
        tbtnParametrics.Text = RM.GetString("Optimize with Parametrics")
        tbtnSetFeedConstraints.Text = RM.GetString("Set All Feed Constraints")
        ' Only users that pass Is_JALNENEX_User_ID see the button that sets all feed constraints.
        If Is_JALNENEX_User_ID() Then
            tbtnSetFeedConstraints.Visible = True
        Else
            tbtnSetFeedConstraints.Visible = False
        End If
        cbtnApply_RO_Template.Text = RM.GetString("R.O. Templates")

        lblSnapshots.Text = RM.GetString("Snapshots")
        sbtnSnapshots.OffText = RM.GetString("OFF")
        sbtnSnapshots.OnText = RM.GetString("ON")

        tbtnOptFCs_DM.Text = RM.GetString("Opt. FCs (DM)")
        tbtnOptFCs_AF.Text = RM.GetString("Opt. FCs (AF)")

        cbtnPrintOutput.Text = RM.GetString("Print Output")

        cbtnOptimize.Text = RM.GetString("Optimize")
        cbtnOptRationShot.Text = RM.GetString("Ration Shot")
        cbtnResetOptFeedCosts.Text = RM.GetString("Reset Optimizer Feed Cost Constraints")
        cbtnSetFeedCostsToOptCosts.Text = RM.GetString("Set Feed Costs to Optimizer Constraint Costs")
        cbtnAcceptOptSolution.Text = RM.GetString("Accept Solution")
        cbtnAcceptOptReturn.Text = RM.GetString("Accept Solution and Return")

        cbtnBlank.Text = " "

        ' The Ration Shots tab starts with the "(Empty)" caption.
        For tp_Index As Integer = 0 To tabGroup.TabPages.Count - 1
            Select Case tabGroup.TabPages(tp_Index).Tag
                Case "Ration" : tabGroup.TabPages(tp_Index).Text = RM.GetString("Ration")
                Case "Ration Shots" : tabGroup.TabPages(tp_Index).Text = RM.GetString("Ration Shots (Empty)")
                Case "Opt. Feed Constraints" : tabGroup.TabPages(tp_Index).Text = RM.GetString("Opt. Feed Constraints")
                Case "Optimizer" : tabGroup.TabPages(tp_Index).Text = RM.GetString("Optimizer")
                Case "Adv. Optimizer" : tabGroup.TabPages(tp_Index).Text = RM.GetString("Adv. Optimizer")
                Case "Batch Report" : tabGroup.TabPages(tp_Index).Text = RM.GetString("Batch Report")
                Case "Feeding Sheet" : tabGroup.TabPages(tp_Index).Text = RM.GetString("Feeding Sheet")
                Case "Reports" : tabGroup.TabPages(tp_Index).Text = RM.GetString("Reports")
                Case "Notes" : tabGroup.TabPages(tp_Index).Text = RM.GetString("Notes")
                Case "Reports 2" : tabGroup.TabPages(tp_Index).Text = RM.GetString("Reports 2")
                Case "Pal. Optimizer" : tabGroup.TabPages(tp_Index).Text = RM.GetString("Pal. Opt.")
                Case "Calibrate" : tabGroup.TabPages(tp_Index).Text = RM.GetString("Calibrate")
            End Select
        Next

        With fpOutputs
            ' Each translated sheet name goes through GetFPSafeString before it is assigned to the
            ' spread sheet.
            .Sheets(0).SheetName = GetFPSafeString(RM.GetString("Ration Outputs"))
            .Sheets(1).SheetName = GetFPSafeString(RM.GetString("AA Supp. Tool"))
            .Sheets(2).SheetName = GetFPSafeString(RM.GetString("CNCPS"))
            .Sheets(3).SheetName = GetFPSafeString(RM.GetString("Min & Vit"))
            .Sheets(4).SheetName = GetFPSafeString(RM.GetString("Additives"))
            .Sheets(5).SheetName = GetFPSafeString(RM.GetString("Amino Acids"))
            .Sheets(6).SheetName = GetFPSafeString(RM.GetString("Met E & P"))
            .Sheets(7).SheetName = GetFPSafeString(RM.GetString("P & E"))
            .Sheets(8).SheetName = GetFPSafeString(RM.GetString("PRT Pools"))
            .Sheets(9).SheetName = GetFPSafeString(RM.GetString("CHO Pools"))
            .Sheets(10).SheetName = GetFPSafeString(RM.GetString("CHO Ferm"))
            .Sheets(11).SheetName = GetFPSafeString(RM.GetString("PRT Dig"))
            .Sheets(12).SheetName = GetFPSafeString(RM.GetString("Fatty Acids"))
            .Sheets(13).SheetName = GetFPSafeString(RM.GetString("Mycotoxins"))
        End With

        'CUSTOM OUTPUT SEARCH CONTROLS
        lblSearchIn.Text = RM.GetString("Search In")
        lblSearchFor.Text = RM.GetString("Search For")
        lblFeedType_Search.Text = RM.GetString("Feed Type")
        btnTransferAll.Text = RM.GetString("Transfer All")

    End Sub
#End Region

#Region " Setting Up Recipe "

    ''' <summary>
    ''' Starts with new FedToLocation and FedToCattle lists, so groups from the previous recipe
    ''' never leak into this one. The "Reorder Recipes" entry and the separator line are menu
    ''' actions rather than recipes and are handled first.
    ''' </summary>
    Private Sub cboRecipe_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboRecipe.SelectedIndexChanged

        FedToLocation = New List(Of String)
        FedToCattle = New List(Of String)

        'Verify if selection is the 'Reorder Recipes' Entry'
        If cboRecipe.SelectedItem = RM.GetString("Reorder Recipes") Then
            ' The dialog is stored in the WithEvents field so that its RecipesReordered and
            ' RecipesReorderCanceled events reach the handlers below, and the local reference runs
            ' it modally and disposes it.
            dlgReorderRecipes = New frmReorderRecipes
            Dim reorder_dlg As frmReorderRecipes = dlgReorderRecipes
            reorder_dlg.SetUp()
            reorder_dlg.ShowDialog()
            reorder_dlg.Dispose()
            Exit Sub
        End If

        ' The separator cannot be a recipe, so the selection goes back to the recipe that was last
        ' loaded.
        If cboRecipe.SelectedItem = "-----------------------" Then
            cboRecipe.SelectedItem = RecipeName
            Exit Sub
        End If

        cboFedTo.Items.Clear()

        If cboRecipe.SelectedIndex >= 0 Then
            ' Strips the translated unfed marker from the item text, so an item such as "Heifer
            ' Mix (UNFED)" gives the recipe name "Heifer Mix".
            RecipeName = cboRecipe.SelectedItem.ToString.Replace(" (" & RM.GetString("UNFED") & ")", "")
            Get_Groups_Fed_Recipe(Recipe_Screen_ID, RecipeName, FedToLocation, FedToCattle)
            If FedToLocation.Count > 0 Then

                ' Walks backwards so RemoveAt never shifts an entry still to be visited, and
                ' Insert(0) keeps the kept groups in their original order. As a result, cboFedTo
                ' item i is FedToLocation(i) and FedToCattle(i), which
                ' cboFedTo_SelectedIndexChanged relies on. For example, with locations A (Cattle)
                ' and B (SheepGoat), CattleEnabled on and SheepGoats off, B is removed and only
                ' "A.<group>" is listed.
                For RecInd As Integer = FedToLocation.Count - 1 To 0 Step -1
                    If (Farm.Locations(FedToLocation(RecInd)).Species = "Cattle" And CattleEnabled) Or
                       (Farm.Locations(FedToLocation(RecInd)).Species = "SheepGoat" And SheepGoats = True) Then
                        cboFedTo.Items.Insert(0, FedToLocation(RecInd) & "." & FedToCattle(RecInd))
                    Else
                        FedToLocation.RemoveAt(RecInd)
                        FedToCattle.RemoveAt(RecInd)
                    End If
                Next

                ' With n groups kept and n > 0, the list holds n groups, a separator and the
                ' prompt, giving n + 2 items; with none it holds only the prompt. So a count above
                ' 1 means at least one real group exists.
                If cboFedTo.Items.Count > 0 Then cboFedTo.Items.Add("-----------------------")
                cboFedTo.Items.Add(RM.GetString("Select Group to Feed this Recipe..."))
            Else
                cboFedTo.Items.Add(RM.GetString("Select Group to Feed this Recipe..."))
            End If

            ' When a group is being assigned directly, the caller sets up the screen itself, so
            ' the automatic selection below is skipped.
            If Direct_Group_Assignment Then Exit Sub

            If cboFedTo.Items.Count > 1 Then
                ' Selecting the first group hands loading over to cboFedTo_SelectedIndexChanged.
                cboFedTo.SelectedIndex = 0
            Else
                ' If the recipe is fed to no group, blank names make the setup clear the working
                ' copies and the ration shots.
                LocationName = ""
                CattleName = ""
                SetUp_Recipe_For_Selected_Cattle()
            End If
        Else
            RecipeName = ""
            LocationName = ""
            CattleName = ""
            SetUp_Recipe_For_Selected_Cattle()
        End If

        ' Runs after both branches above, but not after the reorder or separator exits.
        Update_Recipe_Screens(Recipe_Screen_ID, "", "")
    End Sub

    ''' <summary>
    ''' Puts the combo back on the recipe that was loaded before "Reorder Recipes" was picked, so
    ''' the selection does not stay on that entry.
    ''' </summary>
    Private Sub dlgReorderRecipes_RecipesReorderCanceled(sender As Object, e As EventArgs) Handles dlgReorderRecipes.RecipesReorderCanceled
        cboRecipe.SelectedItem = RecipeName
    End Sub

    Private Sub dlgReorderRecipes_RecipesReordered(sender As Object, e As EventArgs) Handles dlgReorderRecipes.RecipesReordered
        SetUp("", "")
    End Sub

    ''' <summary>
    ''' While Direct_Group_Assignment is set, this handler does nothing. The prompt entry opens a
    ''' modal dialog whose result comes back through dlgSelectCattleGroup_GroupSelected or
    ''' dlgSelectCattleGroup_GroupSelectCanceled.
    ''' </summary>
    Private Sub cboFedTo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboFedTo.SelectedIndexChanged

        If Direct_Group_Assignment Then Exit Sub

        'Verify if selection is the 'Select Group to Feed this Recipe...'
        If cboFedTo.SelectedItem = RM.GetString("Select Group to Feed this Recipe...") Then
            dlgSelectCattleGroup = New frmSelectCattleForRecipe
            Dim select_dlg As frmSelectCattleForRecipe = dlgSelectCattleGroup
            select_dlg.SetUp()
            select_dlg.ShowDialog()
            select_dlg.Dispose()
            Exit Sub
        End If

        ' The separator is not a group. The selection returns to the loaded group, and if
        ' reselecting it throws, it falls back to the first entry.
        If cboFedTo.SelectedItem = "-----------------------" Then
            If cboFedTo.Items.Count > 2 Then
                If LocationName <> "" Then
                    Try
                        cboFedTo.SelectedItem = LocationName & "." & CattleName
                    Catch ex As Exception
                        cboFedTo.SelectedIndex = 0
                    End Try
                Else
                    cboFedTo.SelectedIndex = 0
                    Exit Sub
                End If
            End If
        Else
            Dim fti_Index As Integer = Me.cboFedTo.SelectedIndex
            If fti_Index >= 0 Then
                ' Continues only when the choice differs from the loaded group, or while SettingUp
                ' is still True, which forces a reload of the same group.
                If Not ((LocationName & "." & CattleName) = Me.cboFedTo.SelectedItem) OrElse SettingUp Then
                    If fti_Index >= 0 Then
                        ' Ration shots belong to the previous group, so only a real change of
                        ' location or cattle resets them. Reselecting the same group during
                        ' SettingUp keeps the shots.
                        If LocationName <> FedToLocation(fti_Index) Or CattleName <> FedToCattle(fti_Index) Then

                            ' The confirmation appears only when the warning setting is on and
                            ' more than one shot exists. Cancel restores the previous group's
                            ' entry and leaves without loading anything.
                            If My.Settings.Recipes_RationShots_Warning AndAlso RationShots IsNot Nothing AndAlso RationShots.Count > 1 Then
                                If My.Settings.Recipes_RationShots_Warning AndAlso MsgBox(RM.GetString("Your Ration Shots will be reset by this action.") & "  " &
                                                        RM.GetString("Do you wish to continue?"),
                                                        MsgBoxStyle.Exclamation + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.OkCancel, RM.GetString("Reset Ration Shots?")) = MsgBoxResult.Cancel Then
                                    cboFedTo.SelectedItem = LocationName & "." & CattleName
                                    Exit Sub
                                End If
                            End If
                            RationShots = New List(Of clsCattle)
                            Reset_RationShots()
                        End If

                        LocationName = FedToLocation(fti_Index)
                        CattleName = FedToCattle(fti_Index)
                        ' The form caption shows the loaded group as "Location.Cattle".
                        Me.Text = LocationName & "." & CattleName
                    Else
                        LocationName = ""
                        CattleName = ""
                        If RecipeName = "" Then
                            Me.Text = RM.GetString("Recipes")
                        Else
                            Me.Text = RM.GetString("Recipe") & ": " & RecipeName
                        End If
                    End If
                    ' Loads the chosen group with the default ration shot reset.
                    SetUp_Recipe_For_Selected_Cattle()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Assigns the current recipe to the group picked in the dialog through Action__Assign_Recipe.
    ''' It adds the combo entry while the guard flag is set, so that neither combo handler reacts to
    ''' the addition. It then rebuilds the form for that group and updates the recipe screens.
    ''' </summary>
    Private Sub dlgSelectCattleGroup_GroupSelected(sender As Object, e As EventArgs) Handles dlgSelectCattleGroup.GroupSelected

        Dim sel_Location As String = dlgSelectCattleGroup.selLocation
        Dim sel_Cattle As String = dlgSelectCattleGroup.selCattle

        Action__Assign_Recipe(RecipeName, sel_Location, sel_Cattle, Nothing, Action_Caller.Recipe_Screen, True)

        Direct_Group_Assignment = True
        Me.cboFedTo.Items.Add(sel_Location & "." & sel_Cattle)
        Direct_Group_Assignment = False

        SetUp(sel_Location, sel_Cattle)
        Update_Recipe_Screens(Recipe_Screen_ID, sel_Location, sel_Cattle)

        ' Drops the form's reference to the dialog. The code that showed the dialog disposes it
        ' after ShowDialog returns.
        dlgSelectCattleGroup = Nothing
    End Sub

    ''' <summary>
    ''' On cancel, returns the combo to the loaded group when real groups are listed, and otherwise
    ''' to the first entry, mirroring the separator handling in cboFedTo_SelectedIndexChanged.
    ''' </summary>
    Private Sub dlgSelectCattleGroup_GroupSelectCanceled(sender As Object, e As EventArgs) Handles dlgSelectCattleGroup.GroupSelectCanceled
        If cboFedTo.Items.Count > 2 Then
            If LocationName <> "" Then
                Try
                    cboFedTo.SelectedItem = LocationName & "." & CattleName
                Catch ex As Exception
                    cboFedTo.SelectedIndex = 0
                End Try
            Else
                cboFedTo.SelectedIndex = 0
                Exit Sub
            End If
        Else
            cboFedTo.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Builds everything the recipe screen shows for LocationName and CattleName. It loads the
    ''' group from the farm database into workingC and a second copy into snapshotC. If loading
    ''' throws, both names are blanked and both copies cleared, and the rest of the routine then
    ''' runs as if no group were chosen. Passing False keeps the current RationShots, but only when
    ''' names are set; with no group, the shots are always reset.
    ''' </summary>
    Public Sub SetUp_Recipe_For_Selected_Cattle(Optional ByVal Reset_Ration_Shots As Boolean = True)

        If LocationName <> "" And CattleName <> "" Then

            Status_Start_Progress(RM.GetString("Setting Up") & " '" & RecipeName & "' " & "(" & LocationName & "." & CattleName & ")", 100)
            Status_Increment_Progress(5, "")

            Try
                Status_Increment_Progress(10, "")
                ' snapshotC is built from workingC rather than from a second database read.
                workingC = New clsCattle(FarmDB_Get_Cattle(LocationName, CattleName), "N/A", True)
                snapshotC = New clsCattle(workingC, "N/A", True)
                Status_Increment_Progress(10, "")

            Catch ex As Exception
                LocationName = ""
                CattleName = ""
                workingC = Nothing
                snapshotC = Nothing
            Finally
                ' Sits in Finally, so the shot reset also happens when the load failed.
                If Reset_Ration_Shots = True Then
                    RationShots = New List(Of clsCattle)
                    SetUp_RationShots()
                End If
            End Try
            Status_Increment_Progress(10, "")
        Else
            workingC = Nothing
            snapshotC = Nothing
            RationShots = New List(Of clsCattle)
            SetUp_RationShots()
        End If
        Status_Increment_Progress(5, "")

        If Not IsNothing(workingC) AndAlso
       Not IsNothing(workingC.Ration.Recipe) Then
            ' Creates the first shot automatically only when the setting is on, the recipe has at
            ' least one feed and the group is fed more than zero dry matter. After a reset the
            ' list is empty, so the name is "RS#1", or the translated "ORG" when the ration shot
            ' dialog setting is on.
            If My.Settings.Auto_Create_First_Ration_Shot = True AndAlso
                workingC.Ration.Recipe.Feeds.Count > 0 AndAlso
                workingC.TotalDMFed > 0 Then
                Dim shot_snum = RationShots.Count + 1
                Dim shot_name As String
                If Not My.Settings.Recipes_Ration_Shot_Dialog Then
                    shot_name = RM.GetString("RS") & "#" & shot_snum
                Else
                    shot_name = RM.GetString("ORG")
                End If
                RationShots.Add(New clsCattle(workingC, shot_name, True))
                Play_Ration_Shot()
                SetUp_RationShots()
            End If
        End If
        Status_Increment_Progress(5, "")

        ' Both output row markers are cleared to -1 before the recipe grid and outputs are
        ' rebuilt.
        DMI_Output_Row = -1
        DMI_NRC_Output_Row = -1

        SetUp_Recipe()
        Status_Increment_Progress(10, "")

        SetUp_Output(True)
        Status_Increment_Progress(10, "")

        ' Cleared only after the outputs are built; until then, cboFedTo_SelectedIndexChanged
        ' treats a reselection of the same group as a reload.
        SettingUp = False

        ' rec_tdm stays True only when the recipe has no feed or no feed with a dry matter share
        ' above zero. Two mismatches are corrected below: an intake with no shares is set to zero,
        ' and shares with zero intake trigger a prompt for an intake.
        Dim rec_tdm As Boolean = True
        If Not IsNothing(workingC) Then
            If Not IsNothing(workingC.Ration.Recipe) Then
                If workingC.Ration.Recipe.Feeds.Count > 0 Then
                    For f_Index As Integer = 0 To workingC.Ration.Recipe.Feeds.Count - 1
                        If workingC.Ration.Recipe.perDM(f_Index) > 0 Then
                            rec_tdm = False
                            Exit For
                        End If
                    Next
                End If
            End If
            If workingC.TotalDMFed > 0 Then
                If rec_tdm = True Then
                    ' Records the change from the current TotalDMFed to 0 as a cattle edit and
                    ' also zeroes the ration's copy held in workingC.
                    Action__Edit_Cattle(LocationName, CattleName, "TotalDMFed", workingC.TotalDMFed, 0, Action_Caller.Cattle_Screen, True)
                    workingC.Ration.TotalDMFed = 0
                    Process_Screen_Actions()
                End If
            Else
                If rec_tdm = False Then
                    ' The default offered is the predicted intake in display units when PredDMI is
                    ' positive, and otherwise 10.00.
                    Dim new_DMI As Single = -1
                    Dim new_DMI_valid As Boolean = False
                    Dim new_DMI_prompt As String
                    Dim new_DMI_def As Single
                    If workingC.PredDMI > 0 Then
                        new_DMI_prompt = RM.GetString("The Total Dry Matter Intake for this group is currently set at zero.") & "  " &
                                         RM.GetString("What value would you like to set it to?") &
                                         " " & "(" & RM.GetString("Predicted Intake") & " = " & Format(DisplayWeight(workingC.PredDMI), "0.00")
                        If My.Settings.Metric = True Then
                            new_DMI_prompt = new_DMI_prompt & " " & RM.GetString("kg/day") & ")"
                        Else
                            new_DMI_prompt = new_DMI_prompt & " " & RM.GetString("lbs/day") & ")"
                        End If
                        new_DMI_def = DisplayWeight(workingC.PredDMI)
                    Else
                        new_DMI_prompt = RM.GetString("The Total Dry Matter Intake for this group is currently set at zero.") & "  " &
                                         RM.GetString("What value would you like to set it to?")
                        new_DMI_def = 10.0
                    End If
                    Dim err_txt As String = ""
                    ' Repeats until the entry passes every check. InputBox returns an empty string
                    ' on Cancel, so cancelling counts as a blank entry and asks again.
                    While new_DMI_valid = False
                        Dim DMI_inp = InputBox(new_DMI_prompt, RM.GetString("Set Total Dry Matter Intake"), Format(new_DMI_def, "0.00"))
                        If Trim(DMI_inp) = "" Then
                            err_txt = RM.GetString("A total Dry Matter Intake value must be given") & " " & RM.GetString("Please try again.")
                        ElseIf Not IsNumeric(DMI_inp) Then
                            err_txt = RM.GetString("Your entry was not a number.") & "  " & RM.GetString("Please try again.")
                        ElseIf CSng(DMI_inp) < 0 Then
                            err_txt = RM.GetString("Total Dry Matter Intake cannot be negative.") & "  " & RM.GetString("Please try again.")
                        ElseIf RetrieveWeight(CSng(DMI_inp)) > 100 Then
                            If My.Settings.Metric = True Then
                                err_txt = RM.GetString("Total Dry Matter Intake cannot be greater than 100 kg/day.") & "  " & RM.GetString("Please try again.")
                            Else
                                err_txt = RM.GetString("Total Dry Matter Intake cannot be greater than 220 lbs/day.") & "  " & RM.GetString("Please try again.")
                            End If
                        Else
                            new_DMI_valid = True
                            new_DMI = RetrieveWeight(CSng(DMI_inp))
                        End If
                        If new_DMI_valid = False Then
                            MessageBox.Show(err_txt)
                        End If
                    End While
                    ' An entry of 0 is valid, so it ends the loop, but because only a positive
                    ' intake is recorded, nothing is edited.
                    If new_DMI > 0 Then
                        Action__Edit_Cattle(LocationName, CattleName, "TotalDMFed", 0, new_DMI, Action_Caller.Cattle_Screen, True)
                        Process_Screen_Actions()
                    End If
                End If
            End If
        End If

        ' The feeding sheet order and the unmixed composite and mix lists belong to one group, so
        ' they start empty for each setup.
        FeedingSheet_Ordered_FeedIDs = Nothing
        UnmixedComposites = New List(Of UnmixedComposite)
        UnmixedMixes = New List(Of clsRecipeMix)

        If Not IsNothing(workingC) Then
            ' The milk step menu items appear only when AnimalType contains "Lactating", and are
            ' hidden when no group is loaded.
            If workingC.AnimalType.Contains("Lactating") Then
                tsm_MilkStep_Sep.Visible = True
                con_tsmSetMilkStepVariables.Visible = True
            Else
                tsm_MilkStep_Sep.Visible = False
                con_tsmSetMilkStepVariables.Visible = False
            End If
        Else
            tsm_MilkStep_Sep.Visible = False
            con_tsmSetMilkStepVariables.Visible = False
        End If

        SetUp_Feedbank_Feeds()
        SetUp_Composite_Buttons()

        Status_End_Progress("")

        ' advOpt is cleared each time a group is set up.
        advOpt = Nothing

        MainForm.Set_Up_Recipes_Menu_and_Button()

        Check_Active_Status()

    End Sub
#End Region

#End Region

End Class

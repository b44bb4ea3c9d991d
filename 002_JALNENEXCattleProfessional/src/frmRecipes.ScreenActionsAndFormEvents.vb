Imports JALNENEX.Cattle_Class_Library
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports DevComponents.DotNetBar
Imports System.Drawing.Printing
Imports DevComponents.DotNetBar.SuperTabStrip

Partial Public Class frmRecipes
    Inherits System.Windows.Forms.Form


    'object in a group.  It allows you to visualize results without changing what is in the Group, so before
    'Merge is made a real cattle, we have to clone workingC, and put it into the Group.

    '2.47.20 changes: This is to store the Custom Report list.

    '2.48.8 changes, this is to store the FeedIDs to be auto-searched each time the screen is opened/refreshed, so you don't have to have them stored:
    '4.3.4 changes:

    ''' <summary>
    ''' 4.0.9 Changes:  This is used with workingC to process any actions that were done while the screen was closed (so focus was on another screen)
    ''' </summary>
    ''' <remarks>In V4.11.8 I moved this from an ArrayList of Strings, to an ArrayList of ArrayLists.  It is now an array list of 
    ''' parameters, values.  Screen_Actions.Add(new ArrayList({parameter, value}).
    ''' </remarks>
    Public Sub Process_Screen_Actions()
        ' Actions are first collected into flags and applied after the loop in a fixed order.
        ' A flag queued several times therefore still runs its work only once.
        Dim SetUp_All, SetUp_Group, Evaluate, SetUp_Menu, SetUp_Out, Update_Grid, Reset_Feeds_List As Boolean
        SetUp_All = False
        SetUp_Group = False
        Evaluate = False
        SetUp_Menu = False
        SetUp_Out = False
        Update_Grid = False
        Reset_Feeds_List = False
        Dim Curr_Barn, Curr_Group As String
        Curr_Barn = "" : Curr_Group = ""
        Dim Parameter_String As String
        Dim Value As Object
        Dim TempFeed As String
        Dim Feeds_to_Update As New List(Of String)

        ' A missing queue is created empty, and there is nothing to process yet.
        If IsNothing(Screen_Actions) Then Screen_Actions = New ArrayList : Exit Sub

        If Screen_Actions.Count = 0 Then Exit Sub

        For i As Integer = 0 To Screen_Actions.Count - 1
            ' Queue entries are either plain strings, which only raise a flag, or ArrayLists
            ' that carry parameters. Entries of any other type are ignored.
            If TypeOf Screen_Actions(i) Is String Then
                Select Case CStr(Screen_Actions(i))
                    Case "General Set Up"
                        SetUp_All = True
                    Case "Evaluate"
                        Evaluate = True
                    Case "Set Up Menus"
                        SetUp_Menu = True
                    Case "Set Up Outputs"
                        SetUp_Out = True
                    Case "Update Recipe Grid"
                        Update_Grid = True
                    Case "Reset Feeds List"
                        Reset_Feeds_List = True
                End Select
            ElseIf TypeOf Screen_Actions(i) Is ArrayList Then

                ' Element 0 is the action name. "Update Recipe Feed" carries a feed ID at 1,
                ' "Edit Cattle" a parameter at 1 and a value at 2, and "Set Up Group" a barn
                ' at 1 and a group at 2.
                Select Case CStr(CType(Screen_Actions(i), ArrayList)(0))
                    Case "Update Recipe Feed"
                        TempFeed = CType(Screen_Actions(i), ArrayList)(1)
                        Feeds_to_Update.Add(TempFeed)
                    Case "Edit Cattle"
                        Parameter_String = CType(Screen_Actions(i), ArrayList)(1)
                        Value = CType(Screen_Actions(i), ArrayList)(2)
                        Select Case Parameter_String
                            Case "TotalDMFed"
                                ' "Edit Cattle" entries change workingC immediately and in
                                ' queue order, so a later edit sees the result of an earlier
                                ' one.
                                workingC.Set_TotalDMFed(Value)
                            Case "Milk Production (kg/day)", "Milk Production (lbs/day)", "Temperature (deg. C)", "Temperature (deg. F)"
                                workingC.Edit_Cattle_Input(Parameter_String, Value, True)
                                workingC.GIT.Evaluate()
                            Case "Water Source"
                                'This is because when you set the value to nothing in clsCattle, a newly cloned cattle will 
                                'not have the water source updated to it:
                                If CStr(Value) = "None" Then Value = Nothing Else Value = Farm.WaterSources(CStr(Value)).Get_Latest_Sample()
                                workingC.Edit_Cattle_Input("WaterSource", CType(Value, clsWaterSource_Sample), True)
                                If IsNothing(Value) Then
                                    ' The water source name sits in the row above the button
                                    ' row. The button is locked whenever no source is
                                    ' selected.
                                    fpRecipe.Sheets(0).Cells(Water_Source_Button_Row - 1, 1).Text = RM.GetString("None")
                                    fpRecipe.Sheets(0).Cells(Water_Source_Button_Row, 0).Locked = True
                                Else
                                    fpRecipe.Sheets(0).Cells(Water_Source_Button_Row - 1, 1).Text = CType(Value, clsWaterSource_Sample).Name
                                    fpRecipe.Sheets(0).Cells(Water_Source_Button_Row, 0).Locked = False
                                End If
                            Case "Use Water Source"
                                workingC.Edit_Cattle_Input("Use Water Source", CType(Value, Boolean), True)
                                workingC.Set_Ration_Info(Nothing, -1)
                            Case "Breed Type", "Breeding System", "Primary Breed", "Secondary Breed", "Tertiary Breed"
                                ' Rebuilding workingC from the stored group discards every
                                ' edit applied to it so far, including earlier "Edit Cattle"
                                ' entries in this same queue. Edits queued after this one
                                ' still apply to the new object.
                                workingC = New clsCattle(FarmDB_Get_Cattle(LocationName, CattleName), "N/A", True)
                                'The above is to reset the workingC to the native cattle, with no changes.
                            Case Else
                                workingC.Edit_Cattle_Input(Parameter_String, Value, True)
                                workingC.GIT.Evaluate()
                        End Select 'Parameter_String
                    Case "Set Up Group"
                        SetUp_Group = True
                        ' If several "Set Up Group" entries are queued, the last barn and
                        ' group win.
                        Curr_Barn = CType(Screen_Actions(i), ArrayList)(1)
                        Curr_Group = CType(Screen_Actions(i), ArrayList)(2)
                End Select
            End If
        Next

        ' A full set up resets the whole screen, so it takes precedence over every other
        ' queued flag and per-feed update, and returns straight away.
        If SetUp_All Then SetUp("", "") : Exit Sub 'We are essentially resetting the screen when doing SetUp all.

        If SetUp_Group Then
            ' Both barn and group must be named to set up a single group; if either is blank
            ' the whole screen is set up instead.
            If Curr_Barn <> "" And Curr_Group <> "" Then
                SetUp(Curr_Barn, Curr_Group)
            Else
                SetUp("", "")
            End If
            Exit Sub
        End If

        ' Evaluation runs before the grid updates below so they show values for the edited
        ' cattle.
        If Evaluate Then workingC.Evaluate()

        'Any actions involving the recipe bar can come after evaluate(as long as that workingC change didn't change the recipe.
        'but placing it after the evaluate accounts for anything that changed the cattle itself, causing all values to change. 
        'also all the above should happen before format screen happens later in this procedure:

        If Update_Grid Then Update_Recipe_Grid(True) : Feeds_to_Update.Clear() 'This clears feeds_to_update if it was filled in before due to specific feed changes/new feed adds/removes. In this
        'case, the entire recipe bar was updated so you no longer need a target feed update.

        If Feeds_to_Update.Count > 0 Then
            ' The list is not de-duplicated, so a feed queued twice is updated twice.
            For j = 0 To Feeds_to_Update.Count - 1
                TempFeed = Feeds_to_Update(j)
                Update_Feed_On_Grid(TempFeed)
            Next
        End If

        If SetUp_Menu Then SetUp_Menus()
        If SetUp_Out Then SetUp_Output(True)

        If Reset_Feeds_List Then
            'Refresh the auto matched feed list:  (2.29.5 Changes: also take into account the feed ignore list)
            Setup_AutoSearch_Feeds()

            ' The search dialog is rebuilt only when there are feeds to auto-search; otherwise
            ' the existing dialog is kept. Each new dialog gets its own handler.
            If AutoSearch_FeedIDs.Count > 0 Then
                dlgAddRationFeed = New frmSearchAddRationFeed(AutoSearch_FeedIDs, AutoSearch_Locations)
                dlgAddRationFeed.SetUp()
                AddHandler dlgAddRationFeed.Feed_Selected, AddressOf dlgAddRationFeed_Feed_Selected
            End If
        End If

        ' The queue is emptied only after all actions are applied, so none is repeated on the
        ' next activation.
        Screen_Actions = New ArrayList

    End Sub

    Private Sub RationShotsWarning_CheckBox_Executed(sender As Object, e As EventArgs) Handles RationShotsWarning_CheckBox.Executed
        ' The checkbox means "don't show again", so the stored setting is its inverse.
        If RationShotsWarning_CheckBox.Checked Then
            My.Settings.Cattle_Screen_Ration_Shots_Warning = False
        Else
            My.Settings.Cattle_Screen_Ration_Shots_Warning = True
        End If
        My.Settings.Save()
    End Sub

    Private Sub Opt_FC_Costs_Explanation_Checkbox_Executed(sender As Object, e As EventArgs) Handles Opt_FC_Costs_Explanation_Checkbox.Executed
        ' The checkbox means "don't show again", so the stored setting is its inverse.
        If Opt_FC_Costs_Explanation_Checkbox.Checked Then
            My.Settings.Show_Opt_Feed_Cost_Change_Msg = False
        Else
            My.Settings.Show_Opt_Feed_Cost_Change_Msg = True
        End If
        My.Settings.Save()
    End Sub

    Private Sub No_Recipes_Message_Checkbox_Executed(sender As Object, e As EventArgs) Handles No_Recipes_Message_CheckBox.Executed
        ' The checkbox means "don't show again", so the stored setting is its inverse.
        If No_Recipes_Message_CheckBox.Checked Then
            My.Settings.Show_No_Recipes_Message = False
        Else
            My.Settings.Show_No_Recipes_Message = True
        End If
        My.Settings.Save()
    End Sub


    Private Sub frmRecipes_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        curScreen = Recipe_Screen_ID
        ' Queued actions are applied before the other recipe screens are updated, so they see
        ' this screen's current state.
        Process_Screen_Actions()
        Update_Recipe_Screens(Recipe_Screen_ID, "", "")
        Check_Active_Status()
    End Sub
    Private Sub frmRecipes_Deactivate(sender As Object, e As EventArgs) Handles Me.Deactivate
        ' Emptying the queue on deactivate means the next activation only processes actions
        ' raised while another screen had focus.
        Screen_Actions = New ArrayList
        'The intent here is this:  Make any changes to a farm and then go back 
        'into the compositional feed tab and changes there update.
        If Not IsNothing(CompDef) Then CompDef.Close() : CompDef = Nothing
    End Sub

    Public Sub Check_For_No_Recipes()
        'The intent of this code was to provide a helpful message when opening the recipe screen for the 
        'first time (and the situation of no recipes, no location, no group selected)
        System.Windows.Forms.Application.DoEvents()
        ' The message appears only when no recipe, location and group are all unset. The bound
        ' checkbox lets the user turn it off.
        If RecipeName = "" AndAlso LocationName = "" AndAlso CattleName = "" Then
            If My.Settings.Show_No_Recipes_Message Then
                Dim TDI As TaskDialogInfo = CreateTaskDialogInfo(RM.GetString("Create First Recipe"),
                                                                CType(11, eTaskDialogIcon),
                                                                RM.GetString("No Recipes Present"),
                                                                RM.GetString("To create your first recipe, click on the 'Manage Recipes' toolbar button above and go to the 'Create Recipe' option.") & "  " & RM.GetString("Then, select the Barn/Lot of the group you are going to create the recipe for, then the group itself."),
                                                                CType(1, eTaskDialogButton),
                                                                CType(0, eTaskDialogBackgroundColor),
                                                                No_Recipes_Message_CheckBox,
                                                                "")
                TaskDialog.Show(TDI)
            End If
        End If
    End Sub

    Private Sub frmRecipes_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Layout is saved before the Ration Shots warning, so it is kept even when the close
        ' is then cancelled.
        My.Settings.Recipes_Screen_Location = Me.Location
        My.Settings.Recipes_Screen_Size = Me.Size
        My.Settings.Recipes_Screen_Window_State = Me.WindowState
        My.Settings.RecipesTabSelected = CStr(tabGroup.SelectedIndex)
        My.Settings.RecipesOutputTabSelected = CStr(fpOutputs.ActiveSheetIndex)
        My.Settings.Recipes_Screen_Splitter_Distance = splRation.SplitterDistance
        My.Settings.AdvOpt_Tab_Splitter_Distance = splAdvOpt.SplitterDistance
        My.Settings.Save()

        If Not Loading_Farm Then
            If Not RationShots Is Nothing Then
                ' A single ration shot does not trigger the warning; only two or more do. The
                ' whole check is skipped while a farm is loading.
                If RationShots.Count > 1 Then
                    If My.Settings.Cattle_Screen_Ration_Shots_Warning Then
                        Dim TDI As TaskDialogInfo = CreateTaskDialogInfo(RM.GetString("Ration Shots Loss Warning"),
                                                                        CType(14, eTaskDialogIcon),
                                                                        "",
                                                                        RM.GetString("Closing this screen will clear your Ration Shots.") & vbCrLf &
                                                                        RM.GetString("Do you wish to continue?") & vbCrLf & vbCrLf & vbCrLf,
                                                                        CType(9, eTaskDialogButton),
                                                                        CType(0, eTaskDialogBackgroundColor),
                                                                        RationShotsWarning_CheckBox,
                                                                        "")
                        If TaskDialog.Show(TDI) = CType(4, eTaskDialogResult) Then
                            e.Cancel = True
                            ' Flags the cancel so a batch of screen closings stops, not only
                            ' this form.
                            Cancel_Screen_Closings = True
                            If e.CloseReason = CloseReason.MdiFormClosing Then Cancel_Program_Close = True 'This is to break out of program close completely.
                            Exit Sub
                        End If
                    End If
                End If
            End If

            ' Tag is "SENDER" only for the length of this call, and is cleared straight after
            ' it.
            Me.Tag = "SENDER"
            Update_Recipe_Screens(RecipeName, LocationName, CattleName, True)
            Me.Tag = ""
        End If

    End Sub

    Private Sub frmRecipes_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Runs after the form is closed so the menu and button reflect that this screen is
        ' gone.
        MainForm.Set_Up_Recipes_Menu_and_Button()
        Update_Recipe_Screens(Recipe_Screen_ID, "", "")
    End Sub

    Public Sub Format_Screen()
        'This sub is to control how the grids on this screen are resized, depending on which tab is selected.
        'Note: Consider adding a class level boolean "screen load/set up" to not run this until after everything is completed at set
        'up so that it runs the code correctly.

        If SettingUp = True Then Exit Sub

        ' Tabs are matched by their localized caption, so each caption must equal the resource
        ' string used here.
        Select Case tabGroup.SelectedTab.Text
            Case RM.GetString("Ration")
                SetUp_Ration_Excess_Rows()
                SetUp_Ration_Outputs_Excess_Rows()
                ' A zero width first column means the outputs panel is collapsed, so the feed
                ' bank is formatted instead of the outputs.
                If tlpOutputs.ColumnStyles(0).Width = 0 Then
                    Format_Feedbank_Feeds()
                Else
                    SetUp_Output(False)
                End If
                Dim colsToExtend As New List(Of Integer)
                colsToExtend.Add(7)
                AppearanceFunctions.ExtendAllColumns(fpRecipe, 0, colsToExtend, True, True)
                AppearanceFunctions.ExtendColumn(fpRecipe, 0, 0, False) '(1, 2.30.11-Autofit compares the width of the column (good in Ration Screen)
            Case RM.GetString("Opt. Feed Constraints")
                AppearanceFunctions.ExtendColumn(fpOptFCs, 2, 0, False)
                SetUp_OptFCs_Excess_Rows()
            Case RM.GetString("Optimizer")
                'Autofit the single column (1, 2.30.11-Autofit compares the width of the column (good in Ration Screen)
                AppearanceFunctions.ExtendColumn(fpOptResults, 0, 0, False)
                SetUp_LO_Excess_Rows()
            Case RM.GetString("Batch Report")
                Size_Batch_Tab()
            Case RM.GetString("Feeding Sheet")
                Format_Feeding_Sheet_Grid()
            Case RM.GetString("Reports")
            Case RM.GetString("Notes")
                SetUp_Notes_Tab()
            Case Else
                ' Matched with Contains, so a caption carrying extra text still matches.
                ' RationShots must not be Nothing here.
                If tabGroup.SelectedTab.Text.Contains("Ration Shots") Then
                    If RationShots.Count > 0 Then
                        If My.Settings.Ration_Shots_Single_Grid Then
                            With fp_RS_Groups.ActiveSheet
                                For j = 0 To .Columns.Count - 1
                                    ' Columns get 25% over their preferred width; a preferred
                                    ' width of 80 gives 100.
                                    .Columns(j).Width = 1.25 * .Columns(j).GetPreferredWidth
                                Next
                                SetUp_RS_Group_Excess_Columns()
                                SetUp_RS_Group_Excess_Rows()
                                ' The row header is only ever widened, to at least 5% over its
                                ' preferred width; a preferred width of 40 gives at least 42.
                                If .RowHeader.Columns(0).Width < 1.05 * .RowHeader.Columns(0).GetPreferredWidth Then
                                    .RowHeader.Columns(0).Width = 1.05 * .RowHeader.Columns(0).GetPreferredWidth
                                End If
                            End With
                        Else 'One group per grid
                            With fp_RS_Groups.ActiveSheet
                                For j = 0 To .Columns.Count - 1
                                    .Columns(j).Width = 1.25 * .Columns(j).GetPreferredWidth
                                Next
                                SetUp_RS_Group_Excess_Rows()
                                AppearanceFunctions.ExtendColumn(fp_RS_Groups, -1, 0, False) '(1, 2.30.11-Autofit compares the width of the column (good in Ration Screen)
                                If .RowHeader.Columns(0).Width < 1.05 * .RowHeader.Columns(0).GetPreferredWidth Then
                                    .RowHeader.Columns(0).Width = 1.05 * .RowHeader.Columns(0).GetPreferredWidth
                                End If
                            End With

                            With fp_RS_Outputs.ActiveSheet
                                For j = 0 To .Columns.Count - 1
                                    .Columns(j).Width = 1.25 * .Columns(j).GetPreferredWidth
                                Next
                                SetUp_RS_Outputs_Excess_Rows()
                                AppearanceFunctions.ExtendAllColumns(fp_RS_Outputs, 0, Nothing, True, True) '(1, 2.30.11-Autofit compares the width of the column (good in Ration Screen)
                                If .RowHeader.Columns(0).Width < 1.05 * .RowHeader.Columns(0).GetPreferredWidth Then
                                    .RowHeader.Columns(0).Width = 1.05 * .RowHeader.Columns(0).GetPreferredWidth
                                End If
                            End With
                        End If
                    Else
                        ' Centres the label in the tab; a 600 wide tab and a 200 wide label
                        ' give Left = 200.
                        lblNoRationShots.Left = (tbpRationShots.Width - lblNoRationShots.Width) / 2
                        lblNoRationShots.Top = (tbpRationShots.Height - lblNoRationShots.Height) / 2
                    End If
                End If
        End Select
        ' The recipe bar is formatted whichever tab is selected.
        Format_Recipe_Bar()
    End Sub

    Private Sub clbReports_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles clbReports.ItemCheck

        If SettingUp Then Exit Sub

        ' ItemCheck fires before the item changes state, so the new state comes from
        ' e.NewValue rather than the list. Checked and Indeterminate both convert to True, and
        ' Unchecked to False.
        Dim Checked As Boolean = CType(e.NewValue, CheckState)
        ' The list is disabled while the report is rebuilt so further clicks cannot start
        ' another check during it.
        clbReports.Enabled = False
        Dim tempVal As String = clbReports.Items(e.Index).ToString
        ' Items are matched by localized text. An unmatched item changes no setting, but
        ' settings are still saved and the report rebuilt.
        Select Case tempVal
            Case RM.GetString("One Page Summary")
                My.Settings.OPS_Report_Selected = Checked
            Case RM.GetString("Diet Summary")
                My.Settings.Diet_Summary_Report_Selected = Checked
            Case RM.GetString("Quick Costs Summary")
                My.Settings.QCs_Summary_Report_Selected = Checked
            Case RM.GetString("Ration Outputs")
                My.Settings.Ration_Results_Selected = Checked
            Case RM.GetString("Ration Report")
                My.Settings.Ration_Report_Selected = Checked
            Case RM.GetString("CNCPS Report")
                My.Settings.CNCPS_Report_Selected = Checked
            Case RM.GetString("Min/Vit Report")
                My.Settings.MinVit_Report_Selected = Checked
            Case RM.GetString("Amino Acids Report")
                My.Settings.AAs_Report_Selected = Checked
            Case RM.GetString("Fatty Acids Report")
                My.Settings.FAs_Report_Selected = Checked
            Case RM.GetString("Additives Report")
                My.Settings.Additives_Report_Selected = Checked
            Case RM.GetString("Mycotoxins Report")
                My.Settings.Mycotoxins_Report_Selected = Checked
            Case RM.GetString("Met. Energy & Protein Evaluation")
                My.Settings.Met_E_and_P_Report_Selected = Checked
            Case RM.GetString("Mass Balance Report")
                My.Settings.Mass_Balance_Report_Selected = Checked
            Case RM.GetString("Simple Recipe Report")
                My.Settings.Simple_Recipe_Report_Selected = Checked
            Case RM.GetString("Summary Results Report (v.1)")
                My.Settings.Summary_Results_Report_v1_Selected = Checked
            Case RM.GetString("Advanced Rumen Values Report")
                My.Settings.Advanced_Rumen_Values_Report_Selected = Checked
            Case RM.GetString("Recipe Notes")
                My.Settings.Recipe_Notes_Report_Selected = Checked
            Case RM.GetString("Feed Energy, Protein & NH3 Values")
                My.Settings.Feed_ME_MP_Report_Selected = Checked
        End Select
        My.Settings.Save()
        SetUp_Report(False)
        clbReports.Enabled = True
    End Sub

    Private Sub clbCustomReports_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles clbCustomReports.ItemCheck
        If SettingUp Then Exit Sub
        ' ItemCheck fires before the item changes state, so the new state is read from
        ' e.NewValue.
        Dim Checked As Boolean = CType(e.NewValue, CheckState)
        Dim CR As clsCustomReport

        ' The lookup must return a report; there is no Nothing check before Selected is set.
        CR = Get_Custom_Report(clbCustomReports.Items(e.Index).ToString)
        CR.Selected = Checked
        Save_Custom_Report(CR)

        'Also set it in the custom report list in memory:
        If CRs.Count > 0 Then
            For i As Integer = 0 To CRs.Count - 1
                ' Every in-memory report with this name is updated, so the list stays in step
                ' with what was just saved.
                If CRs(i).Name = CR.Name Then CRs(i).Selected = Checked
            Next
        End If

        SetUp_Report(False)
    End Sub


End Class

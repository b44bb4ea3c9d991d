' Keeps the recipes form in step with changes made elsewhere on the farm: prices, locations,
' cattle groups, feeds and recipes. Most handlers first check whether the change touches the group
' or recipe now shown (workingC, RecipeName). They then either queue work in Screen_Actions or
' rebuild the selected tab at once. A queued entry is either a plain action name or an ArrayList
' holding an action name followed by its arguments, and entries are appended in the order they
' should follow. The fed-to combo and the parallel FedToLocation/FedToCattle lists are updated
' together, and Update_Recipes_Screen_Output persists the chosen tab to My.Settings.
Imports JALNENEX.Cattle_Class_Library
Imports JALNENEX.Cattle.Professional.frmMain
Imports JALNENEX.Cattle.Professional.My.Resources
Imports JALNENEX.Cattle.Professional.DisplayFunctions
Imports JALNENEX.Cattle_Class_Library.RecipeFunctions
Imports JALNENEX.Cattle_Class_Library.CurrencyFunctions

Imports JALNENEX.Cattle.Professional.ArrayFunctions
Imports FarPoint.Win.Spread

Imports C1.C1Report
Imports C1.Win.C1Chart
Imports C1.Win.C1Chart.Extended
Imports System.Drawing
Imports JALNENEX.Cattle.Professional.ImportFunctions
Imports JALNENEX.Cattle_Class_Library.IndexesFunctions
Imports JALNENEX.Cattle_Class_Library.STRINGS
Imports C1.Win.C1Chart.Label
Imports dotCattle_to_Feedsheets
Imports System.Text.RegularExpressions
Imports System.Security.Permissions

Partial Public Class frmRecipes
    Inherits System.Windows.Forms.Form

#Region "Cattle Group Tag"

#End Region

#Region "User Variables"
#End Region

#Region "Price Array"
#End Region

#Region "Optimizer"
#End Region

#Region "Tab Set Ups"

#End Region

#Region "Search"
#End Region

    Public Sub Update_Recipes_Screen_Output()
        ' Every output-tab flag is cleared first, so none of those tabs counts as set up when the
        ' selected tab is rebuilt below.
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

        ' Captions are compared with RM.GetString results, so each case matches the localized tab
        ' text. The index saved for each tab is 0 for Ration, 1 for Ration Shots, 2 for Opt. Feed
        ' Constraints and so on up to 8 for Notes; any unmatched tab is saved as 0.
        Select Case tabGroup.SelectedTab.Text
            Case RM.GetString("Ration")
                SetUp_Output(True)
                ' An empty ration opens the add/remove feeds menu item by simulating its click.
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
                ' While LO_Optimizing is True, the optimizer tab is neither rebuilt nor saved as
                ' the selected tab.
                If LO_Optimizing = False Then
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
                ' The Ration Shots tab is found with Contains on a fixed text, not an exact
                ' resource string.
                If tabGroup.SelectedTab.Text.Contains("Ration Shots") Then
                    If RationShots.Count > 0 Then
                        SetUp_RationShots()

                        ' After the columns are extended, the row header is widened to at least 5%
                        ' over its preferred width. For example, a preferred width of 100 with a
                        ' current width of 90 becomes 105, while a current width of 110 is left
                        ' alone.
                        ExtendColumn(fp_RS_Groups, -1, 0, False)
                        If fp_RS_Groups.ActiveSheet.RowHeader.Columns(0).Width < 1.05 * fp_RS_Groups.ActiveSheet.RowHeader.Columns(0).GetPreferredWidth Then
                            fp_RS_Groups.ActiveSheet.RowHeader.Columns(0).Width = 1.05 * fp_RS_Groups.ActiveSheet.RowHeader.Columns(0).GetPreferredWidth
                        End If

                        ExtendColumn(fp_RS_Outputs, -1, 0, False)
                        If fp_RS_Outputs.ActiveSheet.RowHeader.Columns(0).Width < 1.05 * fp_RS_Outputs.ActiveSheet.RowHeader.Columns(0).GetPreferredWidth Then
                            fp_RS_Outputs.ActiveSheet.RowHeader.Columns(0).Width = 1.05 * fp_RS_Outputs.ActiveSheet.RowHeader.Columns(0).GetPreferredWidth
                        End If
                    Else
                        ' With no ration shots, the label is centred on the tab page. For example,
                        ' a 400-wide page and a 120-wide label give Left = 140.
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

    Public Sub Farm_Prices_Changed( _
                        ByVal UseMilkCompPricing As Boolean, ByVal NetMilkPrice As Single, _
                        ByVal ProteinPrice As Single, ByVal FatPrice As Single, ByVal OtherSolidsPrice As Single, _
                        ByVal TotalPremiums As Single, ByVal TotalDeductions As Single, ByVal NetAnimalValue As Single)

        ' The form fields keep the latest farm prices, and later evaluations read them from here.
        Me.UseMilkCompPricing = UseMilkCompPricing

        Me.NetMilkPrice = NetMilkPrice
        Me.ProteinPrice = ProteinPrice
        Me.FatPrice = FatPrice
        Me.OtherSolidsPrice = OtherSolidsPrice

        Me.TotalPremiums = TotalPremiums
        Me.TotalDeductions = TotalDeductions
        Me.NetAnimalValue = NetAnimalValue

        ' Evaluation is queued only when a recipe is loaded, while the output set-up is always
        ' queued, after any evaluation.
        If workingC IsNot Nothing AndAlso workingC.Ration.Recipe IsNot Nothing Then Screen_Actions.Add("Evaluate")
        Screen_Actions.Add("Set Up Outputs")
    End Sub

    Public Sub Location_Added(ByVal LocationName As String)
        Screen_Actions.Add("Set Up Menus")
    End Sub

    Public Sub Location_Edited(ByVal LocationName As String, ByVal Variable As String, ByVal Value As Object)
        ' Only a change to the location of the group now shown matters. The edit is queued as an
        ' ArrayList of action, variable and value, ahead of the evaluation and grid refresh that
        ' depend on it.
        If workingC.Location = LocationName Then
            Dim Actions As New ArrayList
            Actions.Add("Edit Cattle")
            Actions.Add(Variable)
            Actions.Add(Value)
            Screen_Actions.Add(Actions)

            Screen_Actions.Add("Evaluate")
            Screen_Actions.Add("Update Recipe Grid")
            Screen_Actions.Add("Set Up Outputs")
        End If
    End Sub

    Public Sub Location_Reset(ByVal LocationName As String)
        If workingC.Location = LocationName Then
            ' A reset rebuilds the recipe at once instead of queueing actions.
            SetUp_Recipe_For_Selected_Cattle(True)
        End If
    End Sub

    Public Sub Location_Renamed(ByVal curName As String, ByVal newName As String)
        ' For the shown group, the location name is edited first and the group is then set up
        ' again under the new location name with its own name. For any other rename, only the
        ' menus are rebuilt.
        If workingC.Location = curName Then
            Dim Actions As New ArrayList
            Actions.Add("Edit Cattle")
            Actions.Add("Location")
            Actions.Add(newName)
            Screen_Actions.Add(Actions)

            Dim newActions As New ArrayList
            newActions.Add("Set Up Group")
            newActions.Add(newName)
            newActions.Add(workingC.Name)
            Screen_Actions.Add(newActions)

            Screen_Actions.Add("Set Up Menus")
        Else
            Screen_Actions.Add("Set Up Menus")
        End If
    End Sub

    Public Sub Location_Deleted(ByVal LocationName As String)
        If workingC.Location = LocationName Then
            ' Losing the shown group's location calls for a full set-up; any other deletion only
            ' changes the menus.
            Screen_Actions.Add("General Set Up")
        Else
            Screen_Actions.Add("Set Up Menus")
        End If
    End Sub

    Public Sub Cattle_Added(ByVal newGrp_Location As String, ByVal newGrp_Name As String)
        ' The new group's recipe is read from Farm. The group joins the fed-to combo only when it
        ' has a recipe and that recipe is the one loaded now.
        Dim Recipe1 As String = Farm.Locations(newGrp_Location).Cattle(newGrp_Name).Recipe

        If workingC IsNot Nothing _
        AndAlso Recipe1 <> "" AndAlso workingC.Ration.Recipe IsNot Nothing AndAlso workingC.Ration.Recipe.Name = Recipe1 Then
            ' The combo entry reads "Location.Name", and the same location and name are appended
            ' to the parallel lists at matching positions.
            cboFedTo.Items.Add(newGrp_Location & "." & newGrp_Name)
            FedToLocation.Add(newGrp_Location)
            FedToCattle.Add(newGrp_Name)
        End If
        Screen_Actions.Add("Set Up Menus")
    End Sub

    Public Sub Cattle_Edited(ByVal LocationName As String, ByVal CattleName As String, ByVal Variable As String, ByVal Value As Object)
        ' Cattle_Match decides whether the edited group is the one shown. Its edit is queued
        ' before evaluation and the grid and output refreshes.
        If workingC.Cattle_Match(LocationName, CattleName) Then
            Dim Actions As New ArrayList
            Actions.Add("Edit Cattle")
            Actions.Add(Variable)
            Actions.Add(Value)
            Screen_Actions.Add(Actions)
            Screen_Actions.Add("Evaluate")

            If Variable = "TotalDMFed" Then
                Screen_Actions.Add("Update Recipe Grid")
            End If

            Screen_Actions.Add("Update Recipe Grid")
            Screen_Actions.Add("Set Up Outputs")
        End If
    End Sub

    Public Sub Cattle_Renamed(ByVal LocationName As String, ByVal curName As String, ByVal newName As String)
        ' A rename of the shown group queues the name edit, then a group set-up under the same
        ' location with the new name.
        If IsNothing(workingC) = False AndAlso workingC.Cattle_Match(LocationName, curName) Then
            Dim Actions As New ArrayList
            Actions.Add("Edit Cattle")
            Actions.Add("Name")
            Actions.Add(newName)
            Screen_Actions.Add(Actions)

            Dim newActions As New ArrayList
            newActions.Add("Set Up Group")
            newActions.Add(LocationName)
            newActions.Add(newName)
            Screen_Actions.Add(newActions)
        Else
            Screen_Actions.Add("Set Up Menus")
        End If
    End Sub

    Public Sub Cattle_Deleted(ByVal LocationName As String, ByVal CattleName As String)
        ' When the shown group is deleted, the screen is set up with no location or group while
        ' SettingUp is True, and the recipe name is written back into the recipe combo text.
        If IsNothing(workingC) = False AndAlso workingC.Cattle_Match(LocationName, CattleName) Then
            LocationName = "" : CattleName = ""

            SettingUp = True
            SetUp("", "")
            cboRecipe.SelectedText = RecipeName
        Else
            Screen_Actions.Add("Set Up Menus")

            ' For another group, its "Location.Name" entry is removed from the fed-to combo if
            ' present, along with its pair in the parallel lists.
            Dim variable As String = LocationName & "." & CattleName

            Dim index As Integer = cboFedTo.Items.IndexOf(variable)

            If index >= 0 Then
                cboFedTo.Items.RemoveAt(index)
                Remove_FedTo_Group(LocationName, CattleName)
            End If
        End If
    End Sub

    ''' <summary>
    ''' A group added since the lists were built sits after the prompt entries, so the lists are
    ''' searched rather than indexed by the combo position.
    ''' </summary>
    Private Sub Remove_FedTo_Group(ByVal LocationName As String, ByVal CattleName As String)
        ' The two lists share indexes, so removing at the same k keeps them aligned. Only the
        ' first matching pair is removed, and leaving the loop at once means the shifted indexes
        ' are never read.
        For k As Integer = 0 To FedToLocation.Count - 1
            If FedToLocation(k) = LocationName AndAlso FedToCattle(k) = CattleName Then
                FedToLocation.RemoveAt(k)
                FedToCattle.RemoveAt(k)
                Exit For
            End If
        Next
    End Sub

    Public Sub Feed_Added(ByVal Name As String, ByVal Source As String, ByVal SourceID As String, ByVal Mill_ID As String)
        Screen_Actions.Add("Set Up Menus")
        Screen_Actions.Add("Reset Feeds List")

        ' The feedbank list is rebuilt at once only when the search selection index is 1 or lower,
        ' which includes no selection (-1).
        If cboSearchIn.SelectedIndex <= 1 Then
            SetUp_Feedbank_Feeds()
        End If
    End Sub

    Public Sub Feed_Edited(ByVal Fd_ID As String)
        ' Nothing happens unless the loaded recipe holds this feed and costs are not being reset.
        ' The group's copy of the feed is then refreshed from the farm database before any tab is
        ' rebuilt.
        If ((workingC IsNot Nothing AndAlso workingC.Ration.Recipe IsNot Nothing) AndAlso workingC.Ration.Recipe.ContainsFeed(Fd_ID)) AndAlso ResettingCosts = False Then
            workingC.Feed_Edited(FarmDB_Get_Feed(Farm(Fd_ID)))

            Select Case tabGroup.SelectedTab.Text
                ' On the Ration tab, the work is queued as evaluation, an update of this feed's
                ' row with its ID as argument, and then the outputs. Every other tab is rebuilt
                ' straight away.
                Case RM.GetString("Ration")
                    Screen_Actions.Add("Evaluate")

                    Dim Actions As New ArrayList
                    Actions.Add("Update Recipe Feed")
                    Actions.Add(Fd_ID)
                    Screen_Actions.Add(Actions)
                    Screen_Actions.Add("Set Up Outputs")
                    If workingC.Ration.Recipe.Feeds.Count = 0 Then
                        con_tsmAddRemoveFeeds.PerformClick()
                    End If
                Case RM.GetString("Opt. Feed Constraints")
                    SetUp_OptFCs()
                Case RM.GetString("Optimizer")
                    SetUp_LO(True)
                Case RM.GetString("Adv. Optimizer")
                    SetUp_AdvOpt()
                Case RM.GetString("Batch Report")
                    SetUp_Batch_Report_Tab()
                Case RM.GetString("Feeding Sheet")
                    SetUp_Feeding_Sheet_Tab()
                Case RM.GetString("Reports")
                    SetUp_Report(False)
                ' Only this handler reacts on the Calibrate tab, by refreshing the calibration
                ' values for this feed.
                Case RM.GetString("Calibrate")
                    Update_Calibrate_Values(Fd_ID)
                Case Else
                    If tabGroup.SelectedTab.Text.Contains("Ration Shots") Then
                        If RationShots.Count > 0 Then
                            SetUp_RationShots()

                            ExtendColumn(fp_RS_Groups, -1, 0, False)
                            If fp_RS_Groups.ActiveSheet.RowHeader.Columns(0).Width < 1.05 * fp_RS_Groups.ActiveSheet.RowHeader.Columns(0).GetPreferredWidth Then
                                fp_RS_Groups.ActiveSheet.RowHeader.Columns(0).Width = 1.05 * fp_RS_Groups.ActiveSheet.RowHeader.Columns(0).GetPreferredWidth
                            End If

                            ExtendColumn(fp_RS_Outputs, -1, 0, False)
                            If fp_RS_Outputs.ActiveSheet.RowHeader.Columns(0).Width < 1.05 * fp_RS_Outputs.ActiveSheet.RowHeader.Columns(0).GetPreferredWidth Then
                                fp_RS_Outputs.ActiveSheet.RowHeader.Columns(0).Width = 1.05 * fp_RS_Outputs.ActiveSheet.RowHeader.Columns(0).GetPreferredWidth
                            End If
                        Else
                            lblNoRationShots.Left = (tbpRationShots.Width - lblNoRationShots.Width) / 2
                            lblNoRationShots.Top = (tbpRationShots.Height - lblNoRationShots.Height) / 2
                        End If
                    End If
            End Select
        End If
    End Sub

    Public Sub Feed_Edited(ByVal Name As String, ByVal Source As String, ByVal SourceID As String, ByVal Mill_ID As String)
        ' The four identifying fields are turned into the feed ID, and the ID-based overload does
        ' the work.
        Dim Fd_ID As String = GetFeedID(Name, Source, SourceID, Mill_ID)
        Feed_Edited(Fd_ID)
    End Sub

    Public Sub Feed_Working_Price_IWP_Edited(ByVal Fd_ID As String)
        ' This handler matches the feed-edit handler, but it neither refreshes the group's copy of
        ' the feed nor checks ResettingCosts. On the Ration tab it queues only evaluation and
        ' outputs, and it has no Calibrate case.
        If (workingC IsNot Nothing AndAlso workingC.Ration.Recipe IsNot Nothing) AndAlso workingC.Ration.Recipe.ContainsFeed(Fd_ID) Then
            Select Case tabGroup.SelectedTab.Text
                Case RM.GetString("Ration")
                    Screen_Actions.Add("Evaluate")
                    Screen_Actions.Add("Set Up Outputs")
                    If workingC.Ration.Recipe.Feeds.Count = 0 Then
                        con_tsmAddRemoveFeeds.PerformClick()
                    End If
                Case RM.GetString("Opt. Feed Constraints")
                    SetUp_OptFCs()
                Case RM.GetString("Optimizer")
                    SetUp_LO(True)
                Case RM.GetString("Adv. Optimizer")
                    SetUp_AdvOpt()
                Case RM.GetString("Batch Report")
                    SetUp_Batch_Report_Tab()
                Case RM.GetString("Feeding Sheet")
                    SetUp_Feeding_Sheet_Tab()
                Case RM.GetString("Reports")
                    SetUp_Report(False)
                Case Else
                    If tabGroup.SelectedTab.Text.Contains("Ration Shots") Then
                        If RationShots.Count > 0 Then
                            SetUp_RationShots()

                            ExtendColumn(fp_RS_Groups, -1, 0, False)
                            If fp_RS_Groups.ActiveSheet.RowHeader.Columns(0).Width < 1.05 * fp_RS_Groups.ActiveSheet.RowHeader.Columns(0).GetPreferredWidth Then
                                fp_RS_Groups.ActiveSheet.RowHeader.Columns(0).Width = 1.05 * fp_RS_Groups.ActiveSheet.RowHeader.Columns(0).GetPreferredWidth
                            End If

                            ExtendColumn(fp_RS_Outputs, -1, 0, False)
                            If fp_RS_Outputs.ActiveSheet.RowHeader.Columns(0).Width < 1.05 * fp_RS_Outputs.ActiveSheet.RowHeader.Columns(0).GetPreferredWidth Then
                                fp_RS_Outputs.ActiveSheet.RowHeader.Columns(0).Width = 1.05 * fp_RS_Outputs.ActiveSheet.RowHeader.Columns(0).GetPreferredWidth
                            End If
                        Else
                            lblNoRationShots.Left = (tbpRationShots.Width - lblNoRationShots.Width) / 2
                            lblNoRationShots.Top = (tbpRationShots.Height - lblNoRationShots.Height) / 2
                        End If
                    End If
            End Select
        End If
    End Sub

    Public Sub Feed_Renamed(ByVal curName As String, ByVal curSource As String, ByVal curSourceID As String, ByVal curMill_ID As String, _
    ByVal newName As String, ByVal newSource As String, ByVal newSourceID As String, ByVal newMill_ID As String)

        ' The new name is trimmed before its ID is built, so the new ID and the row label both use
        ' the trimmed name.
        newName = Trim(newName)
        Dim curFd_ID As String = GetFeedID(curName, curSource, curSourceID, curMill_ID)

        Dim newFd_ID As String = GetFeedID(newName, newSource, newSourceID, newMill_ID)

        If (workingC IsNot Nothing AndAlso workingC.Ration.Recipe IsNot Nothing) AndAlso _
        workingC.Ration.Recipe.ContainsFeed(GetFeedID(curName, curSource, curSourceID, curMill_ID)) Then

            Update_Recipes_Screen("", False)

            If tabGroup.SelectedTab.Text <> RM.GetString("Ration Shots") Then
                Dim Tpsht As SheetView = fp_RS_Groups.ActiveSheet
                ' Feed rows in the grid start at row 1, so feed r is read from row r + 1. Only the
                ' first row tagged with the old ID gets the new label and tag.
                For r As Integer = 0 To workingC.Ration.Recipe.Feeds.Count - 1
                    If Tpsht.Rows(r + 1).Tag = curFd_ID Then
                        Tpsht.Rows(r + 1).Label = newName
                        Tpsht.Rows(r + 1).Tag = newFd_ID
                        Exit For
                    End If
                Next
            End If
        End If
    End Sub

    Public Sub Feed_Deleted(ByVal Name As String, ByVal Source As String, ByVal SourceID As String, ByVal Mill_ID As String)
        ' The feeds list is always reset. The remaining steps run only while a recipe is loaded.
        Screen_Actions.Add("Reset Feeds List")

        If workingC IsNot Nothing AndAlso workingC.Ration.Recipe IsNot Nothing Then
            Dim Feed_ID As String = GetFeedID(Name, Source, SourceID, Mill_ID)

            Dim Changed1 As Boolean = False
            ' A deleted feed is removed from both the ration and the amino acid supplement feeds.
            ' The recipe is rebuilt only if one of them held it.
            If workingC.Ration.Recipe.ContainsFeed(Feed_ID) Then
                workingC.Remove_Ration_Feed(Feed_ID)
                Changed1 = True
            End If

            If workingC.get_Contains_AA_Supp_Feed(Feed_ID) Then
                workingC.Remove_AA_Supp_Fd(Feed_ID)
                Changed1 = True
            End If

            If Changed1 Then
                SetUp_Recipe_For_Selected_Cattle(True)
            End If

            ' The group is told about the removal even when neither list held the feed.
            workingC.Farm_Feed_Removed(Name, Source, SourceID, Mill_ID)
        End If
    End Sub

    Public Sub Recipe_Created(ByVal Name As String)
        Dim RecipesStringIndex As Integer = -1
        ' New recipe names go just before the dashed separator item, so they stay in the block
        ' above it. For example, ["A","B","-----","X"] becomes ["A","B",Name,"-----","X"]. Without
        ' a separator, the name is appended at the end.
        For r As Integer = 0 To cboRecipe.Items.Count - 1
            If cboRecipe.Items.Item(r).ToString = "-----------------------" Then
                RecipesStringIndex = r
                Exit For
            End If
        Next

        If RecipesStringIndex >= 0 Then
            cboRecipe.Items.Insert(RecipesStringIndex, Name)
        Else
            cboRecipe.Items.Add(Name)
        End If
    End Sub

    Public Sub Recipe_Assigned(ByVal RecipeAssigned As String, ByVal assignedTo_Location As String, ByVal assignedTo_GrpName As String)
        ' Only assignments of the recipe now shown matter. The assigned group's "Location.Name"
        ' entry is taken out of the fed-to combo and the parallel lists, if present.
        If RecipeAssigned = RecipeName Then
            Dim Variable As String = assignedTo_Location & "." & assignedTo_GrpName

            Dim index As Integer = -1
            If cboFedTo.Items.Count > 0 Then
                For r As Integer = 0 To cboFedTo.Items.Count - 1
                    If cboFedTo.Items.Item(r).ToString = Variable Then
                        index = r
                        Exit For
                    End If
                Next
            End If
            If index >= 0 Then
                cboFedTo.Items.RemoveAt(index)
                Remove_FedTo_Group(assignedTo_Location, assignedTo_GrpName)
            End If
        End If
    End Sub

    Public Sub Recipe_Edited()

    End Sub

    Public Sub Recipe_Renamed(ByVal curName As String, ByVal newName As String)
        'This code puts the renamed recipe back in its original alphabetical order.
        Try
            Dim locName As String = workingC.Location
        Catch ex As Exception
            'This is error is spewing and has been brought for 2 years. when fed to groups move up issues.  Just kill it for now
            '      - it is caused by "Editing Group" user_changed _group_units error stuff.
        End Try

        Try
            Dim name As String = workingC.Name
        Catch ex As Exception
            'This is error is spewing and has been brought for 2 years. when fed to groups move up issues.  Just kill it for now
            '      - it is caused by "Editing Group" user_changed _group_units error stuff.
        End Try

        ' The old name's position is found by its text. The new name is inserted just after it and
        ' the old item is then removed, so the new name takes the same slot. For example,
        ' ["A","Old","C"] at index 1 becomes ["A","Old","New","C"] and then ["A","New","C"].
        Dim Index As Integer = -1
        For i As Integer = 0 To cboRecipe.Items.Count - 1
            If cboRecipe.Items.Item(i).ToString = curName Then
                Index = i
                Exit For
            End If
        Next
        If Index >= 0 Then
            cboRecipe.Items.Insert(Index + 1, newName)
            cboRecipe.Items.RemoveAt(Index)
            ' Direct_Group_Assignment is True only while SelectedIndex is assigned, so any code
            ' run by that assignment sees it set.
            Direct_Group_Assignment = True
            cboRecipe.SelectedIndex = Index
            Direct_Group_Assignment = False
        End If
    End Sub

    Public Sub Recipe_Deleted(ByVal DeletedRecipe As String)

        ' Deleting the shown recipe clears the recipe, location and group names and sets the
        ' screen up empty. Any other deleted recipe is just removed from the recipe combo by its
        ' text.
        If DeletedRecipe = RecipeName Then
            RecipeName = ""
            LocationName = ""
            CattleName = ""
            SetUp("", "")
        Else
            Dim index As Integer = -1
            For r As Integer = 0 To cboRecipe.Items.Count - 1
                If cboRecipe.Items.Item(r).ToString = DeletedRecipe Then
                    index = r
                    Exit For
                End If
            Next
            If index >= 0 Then
                cboRecipe.Items.RemoveAt(index)
            End If
        End If
    End Sub

End Class

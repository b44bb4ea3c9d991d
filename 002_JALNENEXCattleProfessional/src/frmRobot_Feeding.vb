' Loads one cattle group and the recipe fed to it, then shows them in a recipe grid, a
' robot-simulation settings grid, an outputs grid and several combo boxes. Load builds the PMR
' calculation choices, restores the saved window placement, resets the three spreads to one sheet
' each and runs the setup helpers while firstTimeSetup is True. SetUp_Recipe_For_Selected_Cattle
' is the main refresh. It reads the group named by LocationName and CattleName into workingC and
' snapshotC, rebuilds the recipe grid, the pellet combo, the remaining-DM cell and the outputs. It
' then makes TotalDMFed agree with whether the recipe has any feed with a positive DM share.
' SettingUp is raised while grids and combos are being repopulated.
Imports JALNENEX.Cattle_Class_Library
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

Partial Public Class frmRobot_Feeding
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Five choices built in Load in a fixed order; SetUp_Recipe_For_Selected_Cattle compares a
    ''' settings cell with the same "Inputted PMR" text, so the wording must stay identical in both
    ''' places.
    ''' </summary>
    Private basePMRCalcTypeList As List(Of String)

    ''' <summary>
    ''' Indexes to preselect in cboRecipe during Load and in cboFedTo on first-time setup; they must
    ''' be set before Load and fall inside the item range, because assigning an out-of-range
    ''' SelectedIndex to a ComboBox throws.
    ''' </summary>
    Public RecipeOpenIndex, CattleOpenIndex As Integer
    ''' <summary>
    ''' True only while Load runs; SetupCboFedTo applies CattleOpenIndex only in that state.
    ''' </summary>
    Dim firstTimeSetup As Boolean

    Public curRecipes As List(Of String)

    ''' <summary>
    ''' Together with CattleName this identifies the loaded group; an empty value in either means no
    ''' group, and both are cleared when loading the group fails.
    ''' </summary>
    Public LocationName As String
    Public CattleName As String
    Public RecipeName As String
    ''' <summary>
    ''' workingC is the copy the screen reads totals and the recipe from; snapshotC is built from
    ''' workingC through the clsCattle constructor at load time and kept alongside it.
    ''' </summary>
    Public workingC As clsCattle
    Public snapshotC As clsCattle

    Private WithEvents dlgAR_Fds As frmAdd_Remove_Ration_Feeds
    Private WithEvents dlgReorderFeeds As frmReorderRecipeFeeds
    Private WithEvents dlgIP As frmInputPassword
    Private WithEvents CompDef As frmRationCompositeData
    Private WithEvents dlgReorderROs As frmReorderRationOutputs
    Private WithEvents dlgParametrics As frmParametrics
    Private WithEvents dlgReorderRecipes As frmReorderRecipes
    Private WithEvents dlgSearchROs As frmSearchRationOutputs
    Private WithEvents dlgAddRationFeed As frmSearchAddRationFeed
    Private WithEvents dlgMilkStepVariables As frmMilkStepVariables
    Private WithEvents dlgSetOptFCs_Factor As frmSetOptFCs_Factor
    Private WithEvents LinOpt As frmLinearOptimizer
    Private WithEvents dlgSelectCattleGroup As frmSelectCattleForRecipe
    Private WithEvents SpecAnalysisTool As frmSpecialtyEvaluationTool
    Private WithEvents DMT As frmDMT
    Private WithEvents RationShotInfo As frmRationShotInfo

    ''' <summary>
    ''' Starts empty on each group setup unless the caller passes Reset_Ration_Shots = False and a
    ''' list already exists; it is always replaced when no group is selected.
    ''' </summary>
    Public RationShots As List(Of clsCattle)

    ''' <summary>
    ''' -1 marks that no DMI row is known; both rows are reset before the outputs grid is rebuilt.
    ''' </summary>
    Private DMI_Output_Row As Integer
    Private DMI_NRC_Output_Row As Integer

    Private SettingUp As Boolean

    Public Recipe_Screen_ID As String
    ''' <summary>
    ''' Set back to Nothing each time a group is set up.
    ''' </summary>
    Private FeedingSheet_Ordered_FeedIDs As List(Of String)

    Private WithEvents dlgReorder_FS_Feeds As frmReorderFeedingSheetFeeds

    ''' <summary>
    ''' Replaced with empty lists at the end of each group setup, so nothing carries over between
    ''' groups.
    ''' </summary>
    Private UnmixedComposites As List(Of UnmixedComposite)
    Private UnmixedMixes As List(Of clsRecipeMix)

    Private WithEvents NutContribs As frmNutrientContributions

    Private WithEvents LL As combit.ListLabel25.ListLabel

    ''' <summary>
    ''' Maps each cboPellet item position to a feed index in the recipe; SetUpCboPellet adds entries
    ''' in order, so entry i equals i.
    ''' </summary>
    Private pelletIndex As List(Of Integer)

    ' Ration grid and ration outputs, as on the recipe screen.
    Private MaxNumDec As Integer
    Private TotalFormatType As NumberCellType
    Private SettingUp_RationOutputs As Boolean = False
    Private ShowAllOutputs As Boolean
    Private LastVisibleRowEven As Boolean
    Private RO_RowHeader_Default_Color As Color
    Private boldFont As New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Bold)
    Private blankBtn As New ButtonCellType
    Private infoBtn As New ButtonCellType
    Private btnSnapToWrk_DM As New ButtonCellType


    ''' <summary>
    ''' The choice list is built and firstTimeSetup raised before any setup helper runs, so the
    ''' helpers see the first-time state.
    ''' </summary>
    Private Sub FrmRobot_Feeding_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        basePMRCalcTypeList = New List(Of String)
        basePMRCalcTypeList.Add(RM.GetString("Manual Entry (kgs dm)"))
        basePMRCalcTypeList.Add(RM.GetString("Manual Entry (lbs dm)"))
        basePMRCalcTypeList.Add(RM.GetString("Pred. DMI @ X% of Milk Prod."))
        basePMRCalcTypeList.Add(RM.GetString("Pred. PMR @ X% of Milk Prod."))
        basePMRCalcTypeList.Add(RM.GetString("Inputted PMR"))

        firstTimeSetup = True

        ' A saved location of (0,0) or size of (0,0) is treated as never saved, so the designer
        ' defaults stay in place.
        If My.Settings.frmRobotLocation <> New Point(0, 0) Then Me.Location = My.Settings.frmRobotLocation
        If My.Settings.frmRobotSize <> New Size(0, 0) Then Me.Size = My.Settings.frmRobotSize

        Me.Text = RM.GetString("Component/Robot Feeding")

        ' Each spread is cleared and given exactly one fresh sheet, so ActiveSheet and Sheets(0)
        ' refer to the same sheet in the helpers that follow.
        Me.fpRecipe.Sheets.Clear()
        Me.fpRecipe.Sheets.Add(New SheetView)

        Me.fpOutputs.Sheets.Clear()
        Me.fpOutputs.Sheets.Add(New SheetView)

        Me.fpRobotSimSettings.Sheets.Clear()
        Me.fpRobotSimSettings.Sheets.Add(New SheetView)
        Me.fpRobotSimSettings.ActiveSheet.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Single

        Me.fpRecipe.ActiveSheet.DefaultStyle.Font = New System.Drawing.Font(My.Settings.ProgramFont.Name, 7.8, FontStyle.Regular)
        Me.fpOutputs.ActiveSheet.DefaultStyle.Font = New System.Drawing.Font(My.Settings.ProgramFont.Name, 7.8, FontStyle.Regular)
        Me.fpRobotSimSettings.ActiveSheet.DefaultStyle.Font = New System.Drawing.Font(My.Settings.ProgramFont.Name, 7.8, FontStyle.Regular)

        ' Order matters: the grids are prepared before the combos, and the output graph is set up
        ' last, while firstTimeSetup is still True.
        Call SetupFpRecipe()

        Call SetUpFpRobotSimSettings()

        Call SetupCboRecipies()
        Call SetupCboGraphOutput()

        Call Me.SetupOutputGraph()

        firstTimeSetup = False

        Exit Sub
    End Sub

    ''' <summary>
    ''' Sets scrolling, font and edit behaviour on the recipe spread, and blanks the automatic
    ''' header text so the fill code supplies its own headers.
    ''' </summary>
    Private Sub SetupFpRecipe()
        Me.fpRecipe.InterfaceRenderer = ei
        Me.fpRecipe.BackColor = Color.White
        Me.fpRecipe.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.fpRecipe.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.fpRecipe.EditModeReplace = True
        Me.fpRecipe.EditModePermanent = True
        Me.fpRecipe.Font = New System.Drawing.Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular)

        Me.fpRecipe.Sheets(0).RowHeaderAutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.fpRecipe.Sheets(0).ColumnHeaderAutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
    End Sub

    ''' <summary>
    ''' Adds one item per farm recipe; a recipe that Farm.Recipe_In_Use rejects gets a suffix, so a
    ''' recipe "Lact" that is not in use shows as "Lact (" plus the UNFED text plus ")". Item text
    ''' can therefore differ from the recipe name.
    ''' </summary>
    Private Sub SetupCboRecipies()
        curRecipes = New List(Of String)

        If Not Farm.Recipes Is Nothing Then
            If Farm.Recipes.Count > 0 Then

                For i As Integer = 0 To Farm.Recipes.Count - 1
                    If Farm.Recipe_In_Use(Farm.Recipes(i)) Then
                        Me.cboRecipe.Items.Add(Farm.Recipes(i))
                    Else
                        Me.cboRecipe.Items.Add(Farm.Recipes(i) & " (" & RM.GetString("UNFED") & ")")
                    End If
                Next

            End If

            ' Runs whenever Farm.Recipes exists, even with zero recipes; in that case
            ' RecipeOpenIndex must be -1.
            Me.cboRecipe.SelectedIndex = RecipeOpenIndex
        End If
        Exit Sub
    End Sub

    ''' <summary>
    ''' Selects the first cboRecipe item for which Get_Groups_Fed_Recipe returns at least one group,
    ''' otherwise item 0. For example, if items 0 and 1 have no groups and item 2 has one, item 2 is
    ''' chosen. The item text, including any suffix, is what gets passed.
    ''' </summary>
    Private Sub SetupCboFedTo()
        Dim curRecipe As String
        Dim foundRecipe As Integer
        Dim curGroups As List(Of String)
        Dim remGroups As List(Of String)

        If Me.cboRecipe.Items.Count > 0 Then
            curRecipe = ""
            foundRecipe = -1

            For i As Integer = 0 To Me.cboRecipe.Items.Count - 1
                curRecipe = Me.cboRecipe.Items.Item(i).ToString

                curGroups = New List(Of String)
                remGroups = New List(Of String)
                Call Get_Groups_Fed_Recipe(Recipe_Screen_ID, curRecipe, curGroups, remGroups)

                If curGroups.Count > 0 Then
                    foundRecipe = i
                    Exit For
                End If
            Next

            If foundRecipe >= 0 Then
                Me.cboRecipe.SelectedIndex = foundRecipe
            Else
                Me.cboRecipe.SelectedIndex = 0
            End If

            If firstTimeSetup Then Me.cboFedTo.SelectedIndex = CattleOpenIndex
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds cboPellet with one entry for each amount returned by Get_DMamts(30), so the
    ''' recipe's Feeds must have at least that many entries.
    ''' </summary>
    Private Sub SetUpCboPellet()
        cboPellet.Items.Clear()

        pelletIndex = New List(Of Integer)

        If Me.cboRecipe.Items.Count > 0 AndAlso workingC IsNot Nothing Then
            Dim rcp As clsRecipe = workingC.Ration.Recipe

            For i As Integer = 0 To rcp.Get_DMamts(30.0F).Count - 1
                cboPellet.Items.Add(rcp.GetFeedName(i))
                pelletIndex.Add(i)
                ' A name matching the saved pellet overrides an earlier pick. With feeds A, B
                ' (composite) and C and the saved name "C", B is selected at i = 1 and then
                ' replaced by C at i = 2.
                If rcp.GetFeedName(i) = My.Settings.frmRobotPelletName Then Me.cboPellet.SelectedIndex = i
                ' A composite feed is picked only while nothing is selected yet, so the first
                ' composite wins unless the saved name appears later.
                If Not IsNothing(rcp.Feeds(i).CompositeID) And Me.cboPellet.SelectedIndex = -1 Then
                    Me.cboPellet.SelectedIndex = Me.cboPellet.Items.Count - 1
                End If
            Next

            ' Falls back to the last feed when neither the saved name nor a composite feed
            ' matched.
            If Me.cboPellet.SelectedIndex = -1 And Me.cboPellet.Items.Count > 0 Then Me.cboPellet.SelectedIndex = Me.cboPellet.Items.Count - 1
        End If
    End Sub

    ''' <summary>
    ''' Each step depends on the previous one: reload the group, reset the ration shots, rebuild the
    ''' recipe grid, the pellet combo, the remaining-DM cell, the outputs and the graph combo, and
    ''' finally reconcile TotalDMFed with the recipe contents.
    ''' </summary>
    Public Sub SetUp_Recipe_For_Selected_Cattle(Optional Reset_Ration_Shots As Boolean = True)
        If LocationName <> "" And CattleName <> "" Then
            Call Status_Start_Progress(RM.GetString("Setting Up") & " '" & RecipeName & "' (" & LocationName & "." & CattleName & ")", 100)
            Call Status_Increment_Progress(5)

            Try
                Call Status_Increment_Progress(10)

                ' On any exception both names are cleared and both copies set to Nothing, so the
                ' rest of the method runs as if no group were selected.
                workingC = New clsCattle(FarmDB_Get_Cattle(LocationName, CattleName))
                snapshotC = New clsCattle(workingC)


                Call Status_Increment_Progress(10)
            Catch ex As Exception
                LocationName = ""
                CattleName = ""
                workingC = Nothing
                snapshotC = Nothing
            End Try

            Call Status_Increment_Progress(10)

        Else
            workingC = Nothing
            snapshotC = Nothing

            RationShots = New List(Of clsCattle)
        End If

        Call Status_Increment_Progress(5)

        ' Existing shots are kept only when the caller passes False and a list already exists.
        If Reset_Ration_Shots OrElse RationShots Is Nothing Then RationShots = New List(Of clsCattle)

        Call Status_Increment_Progress(5)

        DMI_Output_Row = -1
        DMI_NRC_Output_Row = -1

        Call SetUp_Recipe()

        Call Status_Increment_Progress(10)

        SettingUp = True

        ' The previous pellet is remembered by its text and reselected by exact match after the
        ' rebuild; the local pelletIndex here hides the field of the same name.
        If Me.cboPellet.SelectedIndex <> -1 Then
            Dim prevPellet As String = Me.cboPellet.SelectedItem.ToString

            Call SetUpCboPellet()

            If prevPellet <> "" Then
                Dim pelletIndex As Integer = Me.cboPellet.FindStringExact(prevPellet)
                If pelletIndex <> -1 Then Me.cboPellet.SelectedIndex = pelletIndex
            End If
        Else
            Call SetUpCboPellet()
        End If

        ' When the PMR choice in cell (5,1) is "Inputted PMR", cell (5,3) receives TotalDMFed
        ' minus the pellet's DM amount and is locked. For example, 22 fed with 4 from the pellet
        ' shows 18 through DisplayWeight. The selected combo index is used as the feed index,
        ' which relies on pelletIndex entry i equalling i.
        If fpRobotSimSettings.ActiveSheet.Cells(5, 1).Value = RM.GetString("Inputted PMR") Then
            If Not IsNothing(workingC) Then
                Dim rcp As clsRecipe = FarmDB_Get_Recipe(workingC.RecipeName)
                Dim DMT As Single = workingC.TotalDMFed
                Dim pDM As Single = rcp.Get_DMamt(Me.cboPellet.SelectedIndex, DMT)

                Dim remDM As Single = DMT - pDM

                fpRobotSimSettings.ActiveSheet.Cells(5, 3).Value = DisplayWeight(remDM)
                fpRobotSimSettings.ActiveSheet.Cells(5, 3).Locked = True
            End If
        End If

        Call SetUp_Output(True)

        ' Keeps the graph output selection across the rebuild by exact text, as with the pellet
        ' combo.
        If Me.cboGraphOutput.SelectedIndex <> -1 Then
            Dim prevGraphOut As String = Me.cboGraphOutput.SelectedItem.ToString

            Call SetupCboGraphOutput()

            If prevGraphOut <> "" Then
                Dim selInd As Integer = Me.cboGraphOutput.FindStringExact(prevGraphOut)
                If selInd <> -1 Then Me.cboGraphOutput.SelectedIndex = selInd
            End If
        Else
            Call SetupCboGraphOutput()
        End If

        Call Status_Increment_Progress(10)

        SettingUp = False

        ' The recipe counts as empty unless some feed has a perDM above zero; with no recipe or no
        ' feeds it stays empty.
        Dim isEmpty As Boolean = True

        If Not IsNothing(workingC) Then
            If Not IsNothing(workingC.Ration.Recipe) Then
                If workingC.Ration.Recipe.Feeds.Count > 0 Then
                    For i As Integer = 0 To workingC.Ration.Recipe.Feeds.Count - 1
                        If workingC.Ration.Recipe.perDM(i) > 0 Then
                            isEmpty = False
                            Exit For
                        End If
                    Next
                End If
            End If

            ' A group being fed DM with an empty recipe has TotalDMFed set from its current value
            ' to 0 through an edit action, and workingC is updated directly before the queued
            ' actions are processed.
            If workingC.TotalDMFed > 0 Then
                If isEmpty Then
                    Call Action__Edit_Cattle(LocationName, CattleName, "TotalDMFed", workingC.TotalDMFed, 0, Action_Caller.Cattle_Screen, True)
                    workingC.Ration.TotalDMFed = 0
                    Call Process_Screen_Actions()
                End If
            Else
                ' A group being fed no DM but with a non-empty recipe is prompted for an intake;
                ' the prompt defaults to the predicted DMI in display units, or to 10 when there
                ' is no prediction.
                If Not isEmpty Then
                    Dim bValid As Boolean = False

                    Dim varDefault As Single = -1
                    Dim oldTotDMI As Single

                    Dim rationQuestion As String

                    If workingC.PredDMI > 0 Then
                        rationQuestion = RM.GetString("The Total Dry Matter Intake for this group is currently set at zero.") & "  " & RM.GetString("What value would you like to set it to?") & " (" & RM.GetString("Predicted Intake") & " = " & Format(DisplayWeight(workingC.PredDMI), "0.00")
                        If My.Settings.Metric Then
                            rationQuestion = rationQuestion & " " & RM.GetString("kg/day") & ")"
                        Else
                            rationQuestion = rationQuestion & " " & RM.GetString("lbs/day") & ")"
                        End If

                        oldTotDMI = DisplayWeight(workingC.PredDMI)
                    Else
                        rationQuestion = RM.GetString("The Total Dry Matter Intake for this group is currently set at zero.") & "  " & RM.GetString("What value would you like to set it to?")
                        oldTotDMI = 10
                    End If

                    ' Loops until the input is blank (cancel) or valid. Non-numeric input,
                    ' negative input and input whose RetrieveWeight value exceeds 100 are rejected
                    ' with a message and asked for again. A blank leaves varDefault at -1.
                    Do While Not bValid
                        Dim UserInput As String = InputBox(rationQuestion, RM.GetString("Set Total Dry Matter Intake"), Format(oldTotDMI, "0.00"))
                        If Trim(UserInput) = "" Then
                            bValid = True
                        Else
                            If Not IsNumeric(UserInput) Then
                                MsgBox(RM.GetString("Your entry was not a number.") & "  " & RM.GetString("Please try again."))
                            Else
                                If CType(UserInput, Single) < 0 Then
                                    MsgBox(RM.GetString("Total Dry Matter Intake cannot be negative.") & "  " & RM.GetString("Please try again."))
                                Else
                                    If RetrieveWeight(CType(UserInput, Single)) > 100 Then
                                        If My.Settings.Metric Then
                                            MsgBox(RM.GetString("Total Dry Matter Intake cannot be greater than 100 kg/day.") & "  " & RM.GetString("Please try again."))
                                        Else
                                            MsgBox(RM.GetString("Total Dry Matter Intake cannot be greater than 220 lbs/day.") & "  " & RM.GetString("Please try again."))
                                        End If
                                    Else
                                        bValid = True
                                        varDefault = RetrieveWeight(CType(UserInput, Single))
                                    End If
                                End If
                            End If
                        End If
                    Loop

                    ' Only a positive value is applied, so an entry of 0 is accepted by the loop
                    ' but makes no change.
                    If varDefault > 0 Then
                        Call Action__Edit_Cattle(LocationName, CattleName, "TotalDMFed", 0, varDefault, Action_Caller.Cattle_Screen, True)
                        Call Process_Screen_Actions()
                    End If
                End If
            End If
        End If

        FeedingSheet_Ordered_FeedIDs = Nothing

        UnmixedComposites = New List(Of UnmixedComposite)
        UnmixedMixes = New List(Of clsRecipeMix)

        Call Status_End_Progress("")
    End Sub

    ''' <summary>
    ''' Rebuilds the recipe sheet from scratch with alternating row colours. Fill_Recipe_Grid runs
    ''' with SettingUp raised and receives a DM total of 0 when no group is loaded.
    ''' </summary>
    Public Sub SetUp_Recipe()
        Me.fpRecipe.SuspendLayout()

        Me.fpRecipe.Sheets.Clear()
        Me.fpRecipe.Sheets.Add(New SheetView)

        Me.fpRecipe.Sheets(0).DefaultStyle.Font = New System.Drawing.Font(My.Settings.ProgramFont.Name, 7.8, FontStyle.Regular)

        Me.fpRecipe.Sheets(0).AlternatingRows.Count = 2
        Me.fpRecipe.Sheets(0).AlternatingRows(0).BackColor = My.Settings.OddRowColor
        Me.fpRecipe.Sheets(0).AlternatingRows(1).BackColor = My.Settings.EvenRowColor

        Dim totDM As Single = 0
        If Not workingC Is Nothing Then
            totDM = workingC.TotalDMFed
        Else
            totDM = 0
        End If

        Me.fpRecipe.InterfaceRenderer = ei
        Me.fpRecipe.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded

        SettingUp = True

        Me.fpRecipe.Font = New System.Drawing.Font(Me.fpRecipe.Font.Name, 8, FontStyle.Regular)

        Call Fill_Recipe_Grid(totDM, True)

        SettingUp = False

        Dim wid As Integer = 0

        If fpRecipe.Sheets(0).RowHeader.Visible Then
            wid = wid + CInt(fpRecipe.Sheets(0).RowHeader.Columns(0).Width) + 2
        End If

        For i As Integer = 0 To fpRecipe.Sheets(0).Columns.Count - 1
            If fpRecipe.Sheets(0).Columns(i).Visible Then
                wid = wid + CInt(fpRecipe.Sheets(0).Columns(i).Width) + 1
            End If
        Next

        wid = wid + 10

        If RecipeVerticalScrollBarPresent() Then
            fpRecipe.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
            wid = CInt(wid + AppearanceFunctions.GetSpreadVerticalScrollWidth(fpRecipe))
        End If

        Me.fpRecipe.ResumeLayout()

        Exit Sub
    End Sub

    ''' <summary>
    ''' Rebuilds the ration outputs and their excess rows with layout suspended, extends the columns
    ''' with column 0 in SetColumns, then sizes each column.
    ''' </summary>
    Public Sub SetUp_Output(Optional ByVal ResetAllTabs As Boolean = False)
        Me.fpOutputs.SuspendLayout()

        Call SetUp_Ration_Outputs()

        Call SetUp_Output_Excess_Rows()

        Dim SetColumns As New List(Of Integer)
        SetColumns.Add(0)

        AppearanceFunctions.ExtendAllColumns(Me.fpOutputs, 0, SetColumns, False, True)
        AppearanceFunctions.ExtendColumn(Me.fpOutputs, 999, 0, False)

        ' This runs after the extend calls, so every column ends at its preferred width.
        For Each column As FarPoint.Win.Spread.Column In Me.fpOutputs.ActiveSheet.Columns
            column.Width = column.GetPreferredWidth
        Next

        Me.fpOutputs.ResumeLayout()

        ' Both graphs are refreshed after layout resumes, so they are rebuilt on every outputs
        ' refresh.
        Call SetupInputGraph()
        Call SetupOutputGraph()

    End Sub

End Class

' Handles the optimizer's feed constraints and sets up the linear optimizer panel on the recipe
' form. OptFCs_Input_Check validates an edit in the constraints grid and stores the changed
' constraint back through Set_Opt_Feed_Constraint. Two button handlers move prices in opposite
' directions: one copies each ration feed's farm working price into its optimizer cost, and the
' other pushes optimizer costs back onto the farm feeds as edit actions. SetUp_LO rebuilds the
' optimizer input lists, reports constraint conflicts or warnings, and starts the optimizer on its
' own when neither is found.
#Region "Imports"
Imports System.Data.OleDb
Imports JALNENEX.Cattle_Class_Library
Imports MathNet.Numerics
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports DevComponents.DotNetBar
Imports DevComponents.Editors
Imports MathNet.Numerics.LinearRegression
#End Region

Partial Public Class frmRecipes
    Inherits System.Windows.Forms.Form

#Region "Variables"
    '-Opt Feeds stuff
    'Account for the ration stuff coming in (seems some stuff happens that triggers secondary actions).
#End Region

#Region "Controls"
#End Region

#Region "Optimizer"
    ''' <summary>
    ''' Works from the grid's active cell rather than the FC_Cell argument: the row's column 0 gives
    ''' the feed ID, and the column index picks the field to change. It returns a localized error
    ''' message when a minimum would exceed the maximum, or the reverse, and in that case nothing is
    ''' saved. Otherwise it stores the constraint and returns "OK".
    ''' </summary>
    Private Function OptFCs_Input_Check(FC_Cell As Cell) As String
        Dim FeedID As String
        Dim ActiveRow As Integer
        Dim ActiveCol As Integer
        Dim fID As String
        Dim ActiveValue As Object
        Dim holdStr As String
        Dim holdSingle As Single
        Dim holdDM As Single
        Dim holdValue As Single
        Dim holdOptFC As OptimizerFeedConstraint

        ActiveRow = fpOptFCs.ActiveSheet.ActiveCell.Row.Index
        ActiveCol = fpOptFCs.ActiveSheet.ActiveCell.Column.Index
        FeedID = fpOptFCs.ActiveSheet.Cells(ActiveRow, 0).Value
        holdOptFC = workingC.OptFCs(FeedID)
        ' Only columns 1 and 5 to 9 can be edited. Any other column leaves fID empty, and the
        ' unchanged constraint is still written back below.
        Select Case ActiveCol
            Case 1 : fID = "Selected"
            Case 5 : fID = "Cost"
            Case 6 : fID = "MinDMAmt"
            Case 7 : fID = "MinAFAmt"
            Case 8 : fID = "MaxDMAmt"
            Case 9 : fID = "MaxAFAmt"
            Case Else : fID = ""
        End Select
        With holdOptFC

            Select Case fID
                Case "Selected" : .Selected = fpOptFCs.ActiveSheet.ActiveCell.Value
                ' The grid shows cost in display units, and RetrievePerTon converts it before it
                ' is stored in the constraint.
                Case "Cost" : .Cost = RetrievePerTon(CSng(fpOptFCs.ActiveSheet.ActiveCell.Value))
                Case "MinDMAmt"
                    ' Min and max are kept on a dry-matter basis, so the DM columns are only
                    ' converted through RetrieveWeight.
                    holdValue = RetrieveWeight(fpOptFCs.ActiveSheet.ActiveCell.Value)
                    If holdValue > .MaxVal Then
                        Return RM.GetString("The Minimum Value cannot exceed the Maximum Value.")
                    Else
                        .MinVal = holdValue
                    End If
                Case "MinAFAmt"
                    ' Singleton feeds and composites keep their DM percentage in different
                    ' database records, so the lookup depends on IsComposite.
                    If Not Farm(FeedID).IsComposite Then
                        holdDM = FarmDB_Get_Singleton_Feed(Farm(FeedID), Nothing).DM
                    Else
                        holdDM = FarmDB_Get_Composite(Farm(FeedID), Nothing).DM
                    End If
                    ' As-fed entries are turned into dry matter by the feed's DM percent. For
                    ' example, an entry of 1000 with DM 88 stores 880 as MinVal, which is then
                    ' checked against the dry-matter MaxVal.
                    holdValue = RetrieveWeight(fpOptFCs.ActiveSheet.ActiveCell.Value) * (holdDM / 100)
                    If holdValue > .MaxVal Then
                        Return RM.GetString("The Minimum Value cannot exceed the Maximum Value.")
                    Else
                        .MinVal = holdValue
                    End If
                Case "MaxDMAmt"
                    holdValue = RetrieveWeight(fpOptFCs.ActiveSheet.ActiveCell.Value)
                    If holdValue < .MinVal Then
                        Return RM.GetString("The Maximum Value cannot be less than the Minimum Value.")
                    Else
                        .MaxVal = holdValue
                    End If
                Case "MaxAFAmt"
                    If Not Farm(FeedID).IsComposite Then
                        holdDM = FarmDB_Get_Singleton_Feed(Farm(FeedID), Nothing).DM
                    Else
                        holdDM = FarmDB_Get_Composite(Farm(FeedID), Nothing).DM
                    End If
                    holdValue = RetrieveWeight(fpOptFCs.ActiveSheet.ActiveCell.Value) * (holdDM / 100)
                    If holdValue < .MinVal Then
                        Return RM.GetString("The Maximum Value cannot be less than the Minimum Value.")
                    Else
                        .MaxVal = holdValue
                    End If
            End Select
        End With
        ' The edits above were made on holdOptFC, and this call is what makes them take effect.
        ' The early Returns above skip it, so a rejected value changes nothing.
        Set_Opt_Feed_Constraint(LocationName, CattleName, holdOptFC, True)
        ' Only a cost edit shows this explanation, and only while the
        ' Show_Opt_Feed_Cost_Change_Msg setting is on.
        If fID = "Cost" AndAlso My.Settings.Show_Opt_Feed_Cost_Change_Msg Then TaskDialog.Show(CreateTaskDialogInfo(RM.GetString("Optimizer Feed Cost"), eTaskDialogIcon.Information, RM.GetString("Only Optimizer Feed Cost Changed"), RM.GetString("Opt_FC_Message_1") & "  " & RM.GetString("Opt_FC_Message_2") & vbNewLine & vbNewLine & RM.GetString("Opt_FC_Message_3_Opt_FCs_Tab") & vbNewLine & vbNewLine, eTaskDialogButton.Ok, eTaskDialogBackgroundColor.Default, Opt_FC_Costs_Explanation_Checkbox, ""))
        Return "OK"
    End Function

    ''' <summary>
    ''' Shared by the regular button and the cbtn button. It replaces only the Cost of each ration
    ''' feed's optimizer constraint with that feed's current working price and keeps FeedID,
    ''' Selected, MinVal and MaxVal.
    ''' </summary>
    Private Sub btnResetOptFeedCosts_Click(sender As Object, e As EventArgs) Handles btnResetOptFeedCosts.Click, cbtnResetOptFeedCosts.Click
        Dim FeedID As String
        Dim WP As Single
        Dim ActiveTab As String
        Dim NewOptC As OptimizerFeedConstraint
        Dim tempOptC As OptimizerFeedConstraint

        ' With no feeds in the ration there is nothing to reset, so the handler exits before
        ' asking the user.
        If workingC.Ration.Recipe.Feeds.Count = 0 Then Exit Sub
        If MsgBox(RM.GetString("This action will reset the optimizer Cost constraints for all of the ration feeds to their actual costs.") & vbNewLine & vbNewLine & RM.GetString("Do you wish to continue?"), MsgBoxStyle.Information + MsgBoxStyle.OkCancel, RM.GetString("Reset Optimizer Cost Constraints?")) = MsgBoxResult.Cancel Then Exit Sub

        ' Feed IDs are read from whichever grid is on the visible tab, matched against localized
        ' tab captions. If some other tab is selected, neither loop runs.
        ActiveTab = tabGroup.SelectedTab.Text
        Select Case ActiveTab
            Case RM.GetString("Ration")
                For i As Integer = 0 To workingC.Ration.Recipe.Feeds.Count - 1
                    ' On the Ration tab the feed ID sits in column 13 of the recipe sheet.
                    FeedID = fpRecipe.Sheets(0).Cells(i, 13).Text
                    ' Price source: a singleton, or a composite with IWP set, uses the farm
                    ' entry's WorkingPrice. Any other composite takes the price from its database
                    ' composite record.
                    If Not Farm(FeedID).IsComposite Then
                        WP = Farm(FeedID).WorkingPrice
                    Else
                        If Farm(FeedID).IWP Then
                            WP = Farm(FeedID).WorkingPrice
                        Else
                            WP = CType(FarmDB_Get_Feed(Farm(FeedID)), clsComposite).WorkingPrice
                        End If
                    End If
                    tempOptC = workingC.OptFCs(FeedID)
                    ' NewOptC is reused on every pass, but each field is assigned again before it
                    ' is stored.
                    With NewOptC
                        .FeedID = tempOptC.FeedID
                        .Selected = tempOptC.Selected
                        .Cost = WP
                        .MinVal = tempOptC.MinVal
                        .MaxVal = tempOptC.MaxVal
                    End With
                    tempOptC = Nothing
                    Set_Opt_Feed_Constraint(LocationName, CattleName, NewOptC, True)
                Next
            Case RM.GetString("Opt. Feed Constraints")
                For i As Integer = 0 To workingC.Ration.Recipe.Feeds.Count - 1
                    ' On the constraints tab the feed ID is column 0, the same column
                    ' OptFCs_Input_Check reads.
                    FeedID = fpOptFCs.Sheets(0).Cells(i, 0).Value
                    If Not Farm(FeedID).IsComposite Then
                        WP = Farm(FeedID).WorkingPrice
                    Else
                        If Farm(FeedID).IWP Then
                            WP = Farm(FeedID).WorkingPrice
                        Else
                            WP = CType(FarmDB_Get_Feed(Farm(FeedID)), clsComposite).WorkingPrice
                        End If
                    End If
                    tempOptC = workingC.OptFCs(FeedID)
                    With NewOptC
                        .FeedID = tempOptC.FeedID
                        .Selected = tempOptC.Selected
                        .Cost = WP
                        .MinVal = tempOptC.MinVal
                        .MaxVal = tempOptC.MaxVal
                    End With
                    tempOptC = Nothing
                    Set_Opt_Feed_Constraint(LocationName, CattleName, NewOptC, True)
                Next
                ' Only this branch refreshes the constraints grid, because that grid is the one on
                ' screen.
                SetUp_OptFCs()
        End Select

    End Sub

    ''' <summary>
    ''' The reverse of the reset: for each ration feed whose optimizer cost differs from its working
    ''' price, it records a farm feed edit and then re-evaluates the screen once all feeds are done.
    ''' </summary>
    Private Sub btnSetFeedCosts_to_OptFeedCosts_Click(sender As Object, e As EventArgs) Handles btnSetFeedCosts_to_OptFeedCosts.Click, cbtnSetFeedCostsToOptCosts.Click
        Dim FeedID As String
        Dim oldWP As Single
        Dim oldIsComposite As Boolean
        Dim newWP As Single
        Dim FeedName As String
        Dim Source As String
        Dim SourceID As String
        Dim MillID As String
        Dim ActiveTab As String
        If workingC.Ration.Recipe.Feeds.Count = 0 Then Exit Sub
        If MsgBox(RM.GetString("This action will set the actual costs of the ration feeds to those of the optimizer constraints.") & vbNewLine & vbNewLine & RM.GetString("Do you wish to continue?"), MsgBoxStyle.Information + MsgBoxStyle.OkCancel, RM.GetString("Set Feed Costs to Optimizer Cost Constraints?")) = MsgBoxResult.Cancel Then Exit Sub

        ActiveTab = tabGroup.SelectedTab.Text
        For i As Integer = 0 To workingC.Ration.Recipe.Feeds.Count - 1
            ' ResettingCosts is True for every feed except the last. With three feeds it runs
            ' True, True, False, so only the final edit sees it cleared.
            If i < workingC.Ration.Recipe.Feeds.Count - 1 Then ResettingCosts = True Else ResettingCosts = False
            Select Case ActiveTab
                Case RM.GetString("Ration") : FeedID = fpRecipe.Sheets(0).Cells(i, 13).Text
                ' Any tab other than Ration reads feed IDs from the constraints grid.
                Case Else : FeedID = fpOptFCs.Sheets(0).Cells(i, 0).Value
            End Select
            oldIsComposite = Farm(FeedID).IsComposite
            ' The stored optimizer cost is converted back to display units with DisplayPerTon
            ' before it is compared with the working price.
            newWP = DisplayPerTon(workingC.OptFCs(FeedID).Cost)
            If Not Farm(FeedID).IsComposite Then
                oldWP = Farm(FeedID).WorkingPrice
            Else
                If Farm(FeedID).IWP Then
                    oldWP = Farm(FeedID).WorkingPrice
                Else
                    oldWP = CType(FarmDB_Get_Feed(Farm(FeedID)), clsComposite).WorkingPrice
                End If
            End If

            ' Feeds whose prices already match produce no edit action.
            If newWP <> oldWP Then 'a change in prices
                FeedName = GetFeedName(FeedID)
                Source = GetSource(FeedID)
                SourceID = GetSourceID(FeedID)
                MillID = GetMill_ID(FeedID)
                ' Singleton feeds get a single WorkingPrice edit. Composites may need two actions,
                ' and their order matters.
                If Not oldIsComposite Then
                    Action__Edit_Feed("Farm", FeedName, Source, SourceID, MillID, "WorkingPrice", oldWP, newWP, Action_Caller.Recipe_Screen, 100, True, False)
                Else
                    'turn off iwp if on
                    If Not New clsComposite(FarmDB_Get_Composite(Farm(FeedID), Nothing)).IndependentWorkingPrice Then Action__Edit_Feed("Farm", FeedName, Source, SourceID, MillID, "Independent Working Price", False, True, Action_Caller.Recipe_Screen, 100, True, False)
                    ' The composite's working price is changed only after the Independent Working
                    ' Price step above. That step sets the flag from False to True whenever the
                    ' composite record does not already have it.
                    Action__Edit_Feed("Farm", FeedName, Source, SourceID, MillID, "WorkingPrice", oldWP, newWP, Action_Caller.Recipe_Screen, 100, True, False)
                End If
            End If
        Next

        ' The evaluation and the output refresh are queued once after the loop rather than once
        ' per feed.
        Screen_Actions.Add("Evaluate")
        Screen_Actions.Add("Set Up Outputs")
        Process_Screen_Actions()
        MsgBox(RM.GetString("The feed costs have been changed for the farm."), MsgBoxStyle.Information, RM.GetString("Feed Costs Changed"))
    End Sub

    ''' <summary>
    ''' Prepares the optimizer panel. A full setup also rebuilds the optimizer input lists, sets the
    ''' localized captions and the DM/AF choice, checks the constraints, and may start the
    ''' optimizer. A partial setup only resets the layout, buttons and grid.
    ''' </summary>
    Public Sub SetUp_LO(Optional FullSetup As Boolean = True)
        ' SettingUp stays True until the last line, so it covers everything in between, including
        ' the Optimize click requested below.
        SettingUp = True
        If FullSetup Then tlpLO.Visible = False
        lblNumIterations.Visible = False
        nudNumIterations.Visible = False
        ' Column 0 is always collapsed. Columns 1 and 2, the help columns, get their widths only
        ' when optimizer help is turned on.
        tlpLO.ColumnStyles(0).Width = 0
        If My.Settings.Opt_Show_Optimizer_Help Then
            tlpLO.ColumnStyles(1).Width = 120
            tlpLO.ColumnStyles(2).Width = 75
        Else
            tlpLO.ColumnStyles(1).Width = 0
            tlpLO.ColumnStyles(2).Width = 0
        End If
        ' Any previous solution is dropped here. So the IsNothing(optC) test below always takes
        ' its first branch, which disables the ration-shot and accept buttons until a new solution
        ' exists.
        optC = Nothing

        If FullSetup Then
            FeedIDs = New List(Of String)
            orgDMamts = New List(Of Single)
            orgDMs = New List(Of Single)
            orgCosts = New List(Of Single)
            optCosts = New List(Of Single)
            NCs = New List(Of linNC)
            FCs = New List(Of linFC)
            linOpt_Conflicts = New List(Of String)
            linOpt_Warnings = New List(Of String)
            ' Rebuilds every optimizer input list from a new clsCattle built from workingC. It
            ' fills the lists by reference, including the conflict and warning lists read further
            ' down.
            Initialize_Linear_Optimizer_Values(New clsCattle(workingC, "N/A", True), FeedIDs, orgDMamts, orgDMs, orgCosts, optCosts, FCs, NCs, linOpt_Conflicts, linOpt_Warnings)
            lblResultsDataType.Text = RM.GetString("Results Display Type")
            radDM.Text = RM.GetString("Dry Matter")
            radAF.Text = RM.GetString("As-Fed")
            lblNumIterations.Text = RM.GetString("Optimizer Iterations")
            btnOptimize.Text = RM.GetString("Optimize")
            btnAddRationShot.Text = RM.GetString("Take Ration Shot")
            btnAccept.Text = RM.GetString("Accept Solution")
            btnAcceptAndReturn.Text = RM.GetString("Accept and Return")
            btnxOptFlowchart.Text = RM.GetString("Optimizer Flowchart")
            btnxOptGuide.Text = RM.GetString("Optimizer Guide")
        End If

        If FullSetup Then
            If My.Settings.Opt_ResultsInDM Then
                radDM.Checked = True
                radAF.Checked = False
            Else
                radDM.Checked = False
                radAF.Checked = True
            End If
        End If

        nudNumIterations.Value = My.Settings.Opt_Num_Iterations
        ' This overrides the "Optimize" caption set above, so the button always reads "Start
        ' Optimizer" after setup.
        btnOptimize.Text = RM.GetString("Start Optimizer")
        If IsNothing(optC) Then
            btnAddRationShot.Enabled = False
            btnAccept.Enabled = False
            btnAcceptAndReturn.Enabled = False
            cbtnOptRationShot.Enabled = False
            cbtnAcceptOptSolution.Enabled = False
            cbtnAcceptOptReturn.Enabled = False
        Else
            btnAddRationShot.Enabled = True
            btnAccept.Enabled = True
            btnAcceptAndReturn.Enabled = True
            cbtnOptRationShot.Enabled = True
            cbtnAcceptOptSolution.Enabled = True
            cbtnAcceptOptReturn.Enabled = True
        End If

        fpOptResults.FocusRenderer = noFocus
        fpOptResults.Sheets(0).SheetName = RM.GetString("Results")
        fpOptResults.VerticalScrollBarPolicy = ScrollBarPolicy.Never

        SetUp_LO_Grid()

        tlpLO.Visible = True
        Dim ConflictsPresent As Boolean = False
        Dim WarningsPresent As Boolean = False
        Dim ConflictMsg As String = ""
        Dim WarningMsg As String = ""

        ' Constraint messages and the Optimize enable state are set only on a full setup. A
        ' partial setup leaves btnOptimize as it was.
        If FullSetup Then
            If linOpt_Conflicts.Count > 0 Then
                ConflictsPresent = True
                ConflictMsg = RM.GetString("Your constraints contain the following conflict(s) that would prevent the optimizer from finding a solution:") & vbNewLine
                ' At most 10 conflicts are listed, indices 0 to 9. With 14 conflicts the first 10
                ' appear, followed by the tab and dots.
                For i As Integer = 0 To Math.Min(linOpt_Conflicts.Count - 1, 9)
                    ConflictMsg &= vbNewLine & linOpt_Conflicts(i) & vbNewLine
                Next
                If linOpt_Conflicts.Count > 10 Then ConflictMsg &= vbTab & "    ...."
                ConflictMsg &= vbNewLine & vbNewLine & RM.GetString("Please adjust your constraints and try again.")
            End If

            If linOpt_Warnings.Count > 0 Then
                WarningsPresent = True
                WarningMsg = RM.GetString("Your constraints contain the following potential issue(s) that could") & " " & RM.GetString("prevent the optimizer from finding a solution or affect the quality of a solution:") & vbNewLine
                For i As Integer = 0 To Math.Min(linOpt_Warnings.Count - 1, 9)
                    WarningMsg &= vbNewLine & linOpt_Warnings(i) & vbNewLine
                Next
                If linOpt_Warnings.Count > 10 Then WarningMsg &= vbTab & "    ...."
                WarningMsg &= vbNewLine & vbNewLine & RM.GetString("You may wish to check your constraints before starting the optimizer.")
            End If

            ' Conflicts win over warnings. Conflicts disable Optimize, warnings only inform, and a
            ' clean result requests an immediate Optimize click without any message.
            If ConflictsPresent Then
                MsgBox(ConflictMsg, MsgBoxStyle.Information, RM.GetString("Constraint Conflicts Present"))
                btnOptimize.Enabled = False
            ElseIf WarningsPresent Then
                MsgBox(WarningMsg, MsgBoxStyle.Information, RM.GetString("Possible Constraint Conflicts Present"))
                btnOptimize.Enabled = True
            Else
                btnOptimize.Enabled = True
                btnOptimize.PerformClick()
            End If
        End If

        SettingUp = False
    End Sub

#End Region

End Class

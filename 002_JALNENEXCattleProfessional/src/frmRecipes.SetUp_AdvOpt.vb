' Prepares the advanced optimizer tab by taking the working animal's current ration, recipe and
' total dry-matter intake as the baseline and building an optimizer animal with its nutrient and
' feed constraint lists. Search options come from saved settings, and the tab labels are
' translated. On the first call it builds the optimizer object from settings and optional seed
' rations, then sets up the grids. On later calls it reselects the chosen solution column instead.
' It ends by checking the constraints, reporting at most ten conflicts or warnings, and disabling
' Optimize when conflicts exist.
#Region "Imports"
Imports System.Drawing.Printing
Imports System.Linq
Imports System.Text
Imports C1.C1Excel
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread.Model
Imports dotCattle_to_Feedsheets
Imports JALNENEX.Cattle_Class_Library

#End Region


Partial Public Class frmRecipes
    Inherits System.Windows.Forms.Form

#Region "Controls"

#End Region

#Region "Form-Level Variables"

#End Region

#Region "Advanced Optimizer Variables"


#End Region

#Region "Advanced Optimizer"

    Public Sub SetUp_AdvOpt()

        ' SettingUp stays True for the whole routine and is cleared only on the last line, so an
        ' exception part-way through leaves it set.
        SettingUp = True

        ' The layout panel is hidden while its controls are filled and is shown again once the
        ' grids or selection are in place.
        Me.tlpAdvOpt.Visible = False

        Me.tbpAdvOpt.BackColor = Color.WhiteSmoke

        ' The baseline ration and recipe are rebuilt only when a recipe exists; the baseline cost
        ' below is read from AdvOpt_orgRation.
        If Not IsNothing(workingC.Ration.Recipe) Then
            AdvOpt_orgRation = New clsRation(workingC.Ration.Recipe, workingC.TotalDMFed)
        End If

        If Not IsNothing(workingC.Ration.Recipe) Then
            AdvOpt_orgRecipe = New clsRecipe(workingC.Ration.Recipe, "")
        End If

        AdvOpt_orgTotalDMFed = workingC.TotalDMFed
        AdvOpt_curRationCost = AdvOpt_orgRation.TotalCost

        Me.btnAdvOpt_Settings.Visible = True

        ' The optimizer works on AdvOpt_C, built from workingC, with IOFC switched to the
        ' predicted calculation; the constraint lists are taken from it.
        AdvOpt_C = New clsCattle(workingC, "N/A", True)
        AdvOpt_C.IOFC_Calculation = "Predicted"

        AdvOpt_NCs = New List(Of AdvOpt_NC)
        AdvOpt_FCs = New List(Of AdvOpt_FC)

        AdvOpt_NCs = clsAdvOpt.Get_Opt_NCs(AdvOpt_C)
        AdvOpt_FCs = clsAdvOpt.Get_Opt_FCs(AdvOpt_C)

        Me.cboSearchType.Items.Clear()
        Me.cboSearchType.Items.Add(RM.GetString("Fast"))
        Me.cboSearchType.Items.Add(RM.GetString("Standard"))
        Me.cboSearchType.Items.Add(RM.GetString("In-Depth"))
        ' The saved index maps to Fast, Standard and In-Depth in that order; a value outside 0 to
        ' 2 makes SelectedIndex throw ArgumentOutOfRangeException.
        Me.cboSearchType.SelectedIndex = My.Settings.AdvOpt_SearchType

        ' A saved count outside the control's Minimum and Maximum makes Value throw
        ' ArgumentOutOfRangeException.
        Me.nudAdvOpt_MaxSolutions.Value = My.Settings.AdvOpt_NumSolutions

        If My.Settings.AdvOpt_ResultsInDM = True Then
            Me.radAdvOpt_DM.Checked = True
            Me.radAdvOpt_AF.Checked = False
        Else
            Me.radAdvOpt_DM.Checked = False
            Me.radAdvOpt_AF.Checked = True
        End If

        ' This check overrides the visibility set earlier, so it alone decides whether the
        ' Settings button appears.
        If Is_JALNENEX_User_ID() = True Then
            Me.btnAdvOpt_Settings.Visible = True
        Else
            Me.btnAdvOpt_Settings.Visible = False
        End If

        ' Translate Tab
        Me.lblAdvOpt_SearchType.Text = RM.GetString("Search Type")
        Me.lblAdvOpt_NumSolutionsLabel.Text = RM.GetString("Num. Solutions to Show")
        Me.radAdvOpt_DM.Text = RM.GetString("Dry Matter")
        Me.radAdvOpt_AF.Text = RM.GetString("As-Fed")
        Me.btnAdvOpt_QS_Guide.Text = RM.GetString("Advanced Optimizer Guide")
        Me.btnAdvOpt_Optimize.Text = RM.GetString("Optimize")
        Me.btnAdvOpt_SortSolutions.Text = RM.GetString("Sort Solutions")
        Me.btnAdvOpt_AddRationShot.Text = RM.GetString("Take Ration Shot")
        Me.btnAdvOpt_Accept.Text = RM.GetString("Accept Solution")
        Me.btnAdvOpt_AcceptAndReturn.Text = RM.GetString("Accept and Return")

        Me.lblAdvOpt_NumTrials.Text = ""
        Me.lblAdvOpt_NumSolutions.Text = ""
        Me.lblAdvOpt_LowestCost.Text = ""
        Me.lblAdvOpt_HighestIOFC.Text = ""

        Me.lblAdvOpt_GenerationNum.Text = ""
        Me.lblAdvOpt_AvgFitness.Text = ""
        Me.lblAdvOpt_LastGen_AvgFitness.Text = ""

        AdvOpt_StartButton = True

        ' The solution actions start disabled, and the list of collected rations is reset to
        ' empty.
        Me.btnAdvOpt_SortSolutions.Enabled = False
        Me.btnAdvOpt_AddRationShot.Enabled = False
        Me.btnAdvOpt_Accept.Enabled = False
        Me.btnAdvOpt_AcceptAndReturn.Enabled = False

        AdvOpt_Rations = New List(Of clsRation)

        Me.splAdvOpt.SplitterDistance = My.Settings.AdvOpt_Tab_Splitter_Distance

        ' Each seed is one dry-matter amount per ration feed position. A feed keeps its DMFed only
        ' if its constraint is Selected, otherwise it gets 0. For example, feeds fed 10, 5 and 3
        ' with the second not selected give [10, 0, 3]. With three seeds requested, the same list
        ' object is added three times. With no feeds, each seed is an empty list.
        Dim AdvOpt_Seeds As New List(Of List(Of Double))

        If My.Settings.AdvOpt_Num_Current_Ration_Seeds > 0 Then

            Dim dmArray As New List(Of Double)

            If Not IsNothing(workingC) AndAlso
               Not IsNothing(workingC.Ration) AndAlso
               workingC.Ration.Feeds.Count > 0 Then

                For RSN = 0 To workingC.Ration.Feeds.Count - 1

                    If workingC.OptFCs(workingC.Ration.Recipe.FeedID(RSN)).Selected = True Then
                        dmArray.Add(workingC.Ration.DMFed(RSN))
                    Else
                        dmArray.Add(0)
                    End If
                Next
            End If

            For NumSolutions = 0 To My.Settings.AdvOpt_Num_Current_Ration_Seeds - 1
                AdvOpt_Seeds.Add(dmArray)
            Next

        End If

        ' The optimizer object is built only once and then reused, so later calls do not pick up
        ' changed settings or constraints.
        If IsNothing(advOpt) Then

            advOpt = New clsAdvOpt(AdvOpt_C, AdvOpt_FCs, AdvOpt_NCs,
                                           My.Settings.AdvOpt_MinimizeCost,
                                           My.Settings.AdvOpt_PopNum,
                                           My.Settings.AdvOpt_TournamentSize,
                                           My.Settings.AdvOpt_Reproduction,
                                           My.Settings.AdvOpt_Crossover,
                                           My.Settings.AdvOpt_Mutation,
                                           My.Settings.AdvOpt_RandomSeed,
                                           My.Settings.AdvOpt_Generations,
                                           CInt(My.Settings.AdvOpt_Optimizer_Sensitivity),
                                           My.Settings.AdvOpt_Use_DMI_Sensitivity,
                                           CInt(My.Settings.AdvOpt_DMI_Sensitivity),
                                           AdvOpt_Seeds,
                                           True, Nothing)


            Me.OnlyValidTrials = True

            Me.SortParams = New List(Of OptTrialsSort)

            ' The solution grid is set up first, then the constraint grid, and only then are the
            ' constraint values filled in.
            SetUp_AdvOpt_Grid()
            SetUp_AdvOpt_NCs_Grid()
            Fill_AdvOpt_NCs_Values()

        Else

            ' Columns below 2 are not treated as solutions. The index is saved first because the
            ' first call may change AdvOpt_selCol, and the second call reapplies the original
            ' column.
            If AdvOpt_selCol >= 2 Then
                Dim curOptSolIdx As Integer = AdvOpt_selCol
                AdvOpt_SelectSolution(AdvOpt_selCol)
                AdvOpt_SelectSolution(curOptSolIdx)
            End If

        End If

        Me.tlpAdvOpt.Visible = True

        Me.lblAdvOpt_NCs.Text = RM.GetString("Nutrient Constraint Details")
        Me.lblAdvOpt_OptStatus.Text = RM.GetString("Optimizer Status Values")

        Dim Conflicts As New List(Of String)
        Dim Warnings As New List(Of String)

        Dim HasConflicts As Boolean = False
        Dim HasWarnings As Boolean = False

        Dim ConflictStr As String = ""
        Dim WarningStr As String = ""

        ' The conflict and warning checks use workingC itself, not the optimizer copy, together
        ' with the constraint lists built above.
        clsAdvOpt.Get_AdvOpt_Conflicts(workingC, AdvOpt_FCs, AdvOpt_NCs, Conflicts)
        clsAdvOpt.Get_AdvOpt_Warnings(workingC, AdvOpt_FCs, AdvOpt_NCs, Warnings)

        If Conflicts.Count > 0 Then

            HasConflicts = True

            ConflictStr = RM.GetString("Your constraints contain the following conflict(s) that would prevent the optimizer from finding a solution:") & vbCrLf
            ' Only the first ten entries (indices 0 to 9) are listed. For example, 14 conflicts
            ' show ten lines followed by a tabbed "...." marker.
            For Z = 0 To Math.Min(Conflicts.Count - 1, 9)
                ConflictStr &= vbCrLf & Conflicts(Z) & vbCrLf
            Next

            If Conflicts.Count > 10 Then
                ConflictStr &= Chr(9) & "    ...."
            End If

            ConflictStr &= vbCrLf & vbCrLf & RM.GetString("Please adjust your constraints and try again.")

        End If


        If Warnings.Count > 0 Then

            HasWarnings = True

            WarningStr = RM.GetString("Your constraints contain the following potential issue(s) that could") & " " & RM.GetString("prevent the optimizer from finding a solution or affect the quality of a solution:") & vbCrLf
            For Z = 0 To Math.Min(Warnings.Count - 1, 9)
                WarningStr &= vbCrLf & Warnings(Z) & vbCrLf
            Next

            If Warnings.Count > 10 Then
                WarningStr &= Chr(9) & "    ...."
            End If

            WarningStr &= vbCrLf & vbCrLf & RM.GetString("You may wish to check your constraints before starting the optimizer.")

        End If

        ' Conflicts take precedence, so when both kinds are present only the conflict message
        ' appears. Optimize is disabled only when there are conflicts, and warnings leave it
        ' enabled.
        If HasConflicts = True Then
            MsgBox(ConflictStr, vbInformation, RM.GetString("Constraint Conflicts Present"))
            btnAdvOpt_Optimize.Enabled = False
        ElseIf HasWarnings = True Then
            MsgBox(WarningStr, vbInformation, RM.GetString("Possible Constraint Conflicts Present"))
            btnAdvOpt_Optimize.Enabled = True
        Else
            btnAdvOpt_Optimize.Enabled = True
        End If


        SettingUp = False

    End Sub

#End Region


End Class

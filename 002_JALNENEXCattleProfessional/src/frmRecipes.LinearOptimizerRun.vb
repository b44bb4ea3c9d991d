' Runs the linear optimizer for the form's working animal, then either loads the result into the
' form's optimizer grid and buttons or writes it straight back into the working recipe.
' RunOptimization and Run_Optimization_On_Ration_Tab copy workingC into optC, evaluate it and open
' frmLinearOptimizer modally. While that dialog is open, its Optimization_Complete and
' Optimization_Canceled events set OptResult and copy the solution and sensitivity lists into form
' fields. Once ShowDialog returns, the callers branch on OptResult. The _OLD variants call
' mod_LinearOptimizer.Run_Linear_Optimizer directly with newly allocated result lists. Helpers
' price a set of dry matter amounts and build nutrient constraint rows.
Imports JALNENEX.Cattle_Class_Library
Imports JALNENEX.Cattle.Professional.mod_LinearOptimizer
Imports JALNENEX.Cattle.Professional.mod_RegionalSettingsCode

Partial Public Class frmRecipes
    Inherits System.Windows.Forms.Form

    'Linear Optimizer results

    Public Function CostsUnchanged() As Boolean
        ' Lists of different lengths count as changed. Otherwise each pair must differ by no more
        ' than 0.01, so 1.234 against 1.240 (difference 0.006) is unchanged, while 1.00 against
        ' 1.02 is changed. Two empty lists are unchanged.
        If orgCosts.Count = optCosts.Count Then
            For i As Integer = 0 To orgCosts.Count - 1
                If Math.Abs(optCosts(i) - orgCosts(i)) > 0.01 Then Return False
            Next
        Else
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' DMamts is indexed like FCs and must hold at least FCs.Count entries. Each dry matter amount
    ''' is turned into an as-fed amount by dividing by the feed's DM fraction, then priced per 1000
    ''' units: 5 DM at 50% DM gives 10 as fed, and at a cost of 200 that is 10*200/1000 = 2.
    ''' </summary>
    Public Function GetOptRationCost(Catt As clsCattle, DMamts As List(Of Single)) As Single
        Dim FdID As String = "" 'feed ID
        Dim Amt As Single 'amount to feed in sheetDM Amt
        Dim DMFrac As Single 'fraction of dry matter for feedin sheet
        Dim FedAmt As Single 'amount fed to check NC violations
        Dim RationCost As Single = 0

        'Do ration costs only here
        If FCs.Count > 0 Then
            ' An empty FCs leaves the cost at 0.
            For i As Integer = 0 To FCs.Count - 1
                FdID = FCs(i).FeedID
                Amt = DMamts(i)
                ' The feed is looked up by ID in Catt's recipe and must be a clsFeed or a
                ' clsComposite, since any other type makes the DirectCast throw.
                If TypeOf Catt.Ration.Recipe.Feeds(FdID) Is clsFeed Then
                    DMFrac = (DirectCast(Catt.Ration.Recipe.Feeds(FdID), clsFeed).DM / 100)
                Else
                    DMFrac = (DirectCast(Catt.Ration.Recipe.Feeds(FdID), clsComposite).DM / 100)
                End If
                ' Single division does not throw, so a feed with 0 DM gives an infinite as-fed
                ' amount and cost.
                FedAmt = Amt / DMFrac
                RationCost += FedAmt * FCs(i).Cost / 1000
            Next
        End If
        Return RationCost
    End Function

    ''' <summary>
    ''' Returns income minus the ration cost from GetOptRationCost. Only the cost side uses Catt and
    ''' DMamts; the milk and gain figures are read from workingC. The result is negative whenever
    ''' the cost exceeds the income.
    ''' </summary>
    Public Function GetOptIOFC(Catt As clsCattle, DMamts As List(Of Single), UseComponentPricing As Boolean,
                               NetMilkPrice As Single, ProteinPrice As Single, FatPrice As Single, OtherSolidsPrice As Single,
                               TotalPremiums_perKG As Single, TotalDeductions_perKG As Single, NetAnimalValue As Single) As Single
        'DMamts represents a List of Amounts indexed the same as FCs and NCs - dimensions for the optimal DM to feed of each feed

        'Similar to Evaluate Catt, do ration costs only here
        Dim RationCost As Single = GetOptRationCost(Catt, DMamts)

        ' Stays 0 unless one of the animal types in the Select below matches exactly.
        Dim GetOtherIncome As Single = 0 'If not a lactating dairy or growing animal, income is zero (at present)

        Dim ME_allow_milk As Single
        Dim ME_allow_gain As Single
        Dim MilkFatcomp As Single
        Dim MilkProteincomp As Single
        Dim MilkOtherSolidscomp As Single
        Dim DMFed As Single

        ' The animal type strings must match exactly, including case, or the income falls to the
        ' Case Else value of zero.
        Select Case workingC.AnimalType
            Case "Lactating Dairy Cow"
                'assign ME_allow_milk from optimal allowable milk
                ME_allow_milk = Math.Min(workingC.ME_AllowableMilk, workingC.MP_AllowableMilk)

                ' With component pricing, each component's share of milk is paid at its own price.
                ' For example, 30 of milk at 3.2% protein yields 0.96 priced at ProteinPrice.
                ' Premiums and deductions are rates per unit of milk, so they are also scaled by
                ' the milk amount.
                If UseComponentPricing Then
                    MilkFatcomp = (workingC.MilkFat / 100)
                    MilkProteincomp = (workingC.MilkProtein / 100)
                    MilkOtherSolidscomp = (workingC.MilkLactose / 100)
                    Dim MilkproteinpayKG As Single = ME_allow_milk * MilkProteincomp * ProteinPrice
                    Dim MilkfatpayKG As Single = ME_allow_milk * MilkFatcomp * FatPrice
                    Dim MilkOSpayKG As Single = ME_allow_milk * MilkOtherSolidscomp * OtherSolidsPrice
                    Dim Milk_Premiums_perKG As Single = ME_allow_milk * TotalPremiums_perKG
                    Dim Milk_Deductions_perKG As Single = ME_allow_milk * TotalDeductions_perKG
                    GetOtherIncome = MilkproteinpayKG + MilkfatpayKG + MilkOSpayKG + Milk_Premiums_perKG - Milk_Deductions_perKG
                Else
                    ' Without component pricing, the whole allowable milk is paid at one net
                    ' price.
                    GetOtherIncome = NetMilkPrice * ME_allow_milk
                End If
            ' For growing animals, income is the lower of the ME and MP allowable gains, valued at
            ' NetAnimalValue.
            Case "Replacement Heifer", "Growing/Finishing"

                'assign ME_allow_gain from optimal allowable gain
                ME_allow_gain = Math.Min(workingC.ME_AllowableGain, workingC.MP_AllowableGain)

                GetOtherIncome = NetAnimalValue * ME_allow_gain
            Case Else
                'zero for other animals
                GetOtherIncome = 0.0
        End Select
        Return GetOtherIncome - RationCost
    End Function

#Region "Linear Optimizer"

    ''' <summary>
    ''' Both radio handlers store radDM.Checked, so the setting reflects the DM choice whichever
    ''' button raised the event. The grid is rebuilt in the chosen units.
    ''' </summary>
    Private Sub radDM_CheckedChanged(sender As Object, e As EventArgs) Handles radDM.CheckedChanged
        My.Settings.Opt_ResultsInDM = radDM.Checked
        My.Settings.Save()
        SetUp_LO_Grid()
    End Sub

    Private Sub radAF_CheckedChanged(sender As Object, e As EventArgs) Handles radAF.CheckedChanged
        My.Settings.Opt_ResultsInDM = radDM.Checked
        My.Settings.Save()
        SetUp_LO_Grid()
    End Sub

    ''' <summary>
    ''' SettingUp suppresses saving while the form fills its own controls. The count is stored as
    ''' text and read back with CInt when an optimization starts.
    ''' </summary>
    Private Sub nudNumIterations_ValueChanged(sender As Object, e As EventArgs) Handles nudNumIterations.ValueChanged
        'saves to My.Settings.Opt_Num_Iterations when changed by the user
        If Not SettingUp Then
            My.Settings.Opt_Num_Iterations = CStr(Convert.ToInt32(nudNumIterations.Value))
            My.Settings.Save()
        End If
    End Sub

    Private Sub btnOptimize_Click(sender As Object, e As EventArgs) Handles btnOptimize.Click
        RunOptimization()
    End Sub

    ''' <summary>
    ''' Only the seeding path (Seeding_Pal_Opt = True) returns a status string: "OK", or the error
    ''' text. The interactive paths report through message boxes and txtInfo, and fall off the end
    ''' returning Nothing.
    ''' </summary>
    Public Function RunOptimization(Optional Seeding_Pal_Opt As Boolean = False) As String
        LO_Optimizing = True
        ' OptResult is cleared because the dialog's event handlers are what set it. If neither
        ' event fires, the empty value leads to the failure branch below.
        OptResult = ""
        optC = Nothing
        ' The optimizer works on a copy of workingC, named with the localized "Optimized" suffix
        ' and evaluated before it is handed to the dialog.
        optC = New clsCattle(workingC, workingC.Name & " - " & RM.GetString("Optimized"), False)
        optC.Evaluate()

        LinOpt = New frmLinearOptimizer(workingC, optC, FCs, NCs, CInt(My.Settings.Opt_Num_Iterations), Nothing, -1, -1, Nothing, -1, -1)
        ' ShowDialog blocks until the dialog closes. The Complete and Canceled handlers run during
        ' that time and fill OptResult, optC and the result lists.
        LinOpt.ShowDialog()

        ' Success is recognised only by this exact string.
        If OptResult = "OPTIMAL SOLUTION FOUND" Then

            If Not Seeding_Pal_Opt Then
                'handles sensitivity analysis
                Try
                    ' A failure while building the sensitivity grid is shown in a message box, but
                    ' the solution is still accepted and the buttons are still enabled.
                    SetUp_LO_Grid()
                Catch ex As Exception
                    MsgBox(ex.Message & vbCrLf & vbCrLf & ex.StackTrace)
                End Try

                btnAddRationShot.Enabled = True
                btnAccept.Enabled = True
                btnAcceptAndReturn.Enabled = True
                Dim info As String = EvaluateSolution(optC, NCs)
                txtInfo.Text = info
            Else
                Return "OK"
            End If
        ElseIf OptResult = "CANCELED" Then
            'do nothing
        Else
            ' On failure the result objects are cleared and the accept buttons disabled, so no
            ' earlier solution can be accepted after a failed run.
            Dim strError As String = ""
            optC = Nothing
            optRecipe = Nothing
            btnAddRationShot.Enabled = False
            btnAccept.Enabled = False
            btnAcceptAndReturn.Enabled = False
            ' The optimizer reports "INFEASIBLE", so the match ignores case.
            If OptResult.ToLower.Contains("infeasible") Then
                strError = OptResult & vbCrLf & vbCrLf & RM.GetString("Please check your nutrient and feed constraints to ensure that a solution is possible, and try again.")
                If Not Seeding_Pal_Opt Then
                    MsgBox(strError, MsgBoxStyle.Information, RM.GetString("Infeasible Solution"))
                    txtInfo.Text = RM.GetString("Infeasible Solution")
                Else
                    Return strError
                End If
            Else
                If Not Seeding_Pal_Opt Then
                    MsgBox(OptResult, MsgBoxStyle.Information, RM.GetString("Optimization Failed"))
                    txtInfo.Text = OptResult
                Else
                    Return OptResult
                End If
            End If
            SetUp_LO(False)
            LO_Optimizing = False
        End If
        LO_Optimizing = False

    End Function

    ''' <summary>
    ''' Uses the same dialog as RunOptimization, but on success writes the optimized amounts
    ''' directly into workingC's recipe through the edit actions instead of showing the grid.
    ''' </summary>
    Public Sub Run_Optimization_On_Ration_Tab()
        LO_Optimizing = True
        OptResult = ""
        optC = Nothing
        optRecipe = Nothing
        optC = New clsCattle(workingC, workingC.Name & " - " & RM.GetString("Optimized"), False)
        optC.Evaluate()

        LinOpt = New frmLinearOptimizer(workingC, optC, FCs, NCs, CInt(My.Settings.Opt_Num_Iterations), Nothing, -1, -1, Nothing, -1, -1)
        LinOpt.ShowDialog()

        If OptResult = "OPTIMAL SOLUTION FOUND" Then
            'handles sensitivity analysis
            Dim info As String = EvaluateSolution(optC, NCs)
            ' This local variable hides the form field of the same name, so the sum below starts
            ' at 0 while the field keeps the optimizer's value.
            Dim optTotalDMFed As Single = 0
            If optC Is Nothing Then GoTo leaveSub
            Dim arrayDMFed As New List(Of Single)
            Dim Amt As Single
            Dim FdID As String
            Dim RowNumber As Integer = firstRow

            'Merge the optimized recipe with the original recipe
            If workingC.Ration.Recipe.Feeds.Count > 0 Then

                ' The amounts follow the order of workingC's recipe feeds, each read from optC by
                ' feed ID. For example, amounts 4, 6 and 2 give a total of 12 DM fed.
                For i As Integer = 0 To workingC.Ration.Recipe.Feeds.Count - 1
                    FdID = workingC.Ration.Recipe.FeedID(i)
                    Amt = optC.Ration.DMFed(FdID)
                    arrayDMFed.Add(Amt)
                    optTotalDMFed += Amt
                    RowNumber += 1
                Next
            End If

            ' The new total and the per-feed amounts come from the same list, so the cattle total
            ' and the recipe stay consistent.
            Action__Edit_Cattle(LocationName, CattleName, "TotalDMFed", workingC.TotalDMFed, optTotalDMFed, Action_Caller.Cattle_Screen, True)

            workingC.Ration.Recipe.Compute_perDMs(arrayDMFed)
            Action__Edit_Recipe(workingC.RecipeName, arrayDMFed, True, Action_Caller.Recipe_Screen, True)
            ' workingC is re-evaluated with the new recipe, then the optimizer results are dropped
            ' so later screens do not show them as pending.
            workingC.Evaluate()
            optC = Nothing
            optRecipe = Nothing
            Process_Screen_Actions()
            ' A sub-optimal result is detected only by the localized heading that EvaluateSolution
            ' puts in its text, so both strings must come from the same resource.
            If info.Contains(RM.GetString("This solution violates the following constraints:")) Then
                MsgBox(info, MsgBoxStyle.Information, RM.GetString("Sub-Optimal Solution Found"))
            Else
                MsgBox(info, MsgBoxStyle.Information, RM.GetString("Solution Found"))
            End If
        Else
            optC = Nothing
            optRecipe = Nothing
            ' ToLower makes the infeasible match ignore case, as in RunOptimization.
            If OptResult.ToLower.Contains("infeasible") Then
                MsgBox(OptResult & vbCrLf & vbCrLf & RM.GetString("Please check your nutrient and feed constraints to ensure that a solution is possible, and try again."), MsgBoxStyle.Information, RM.GetString("Infeasible Solution"))
            Else
                MsgBox(OptResult, MsgBoxStyle.Information, RM.GetString("Optimization Failed"))
            End If
        End If
        LO_Optimizing = False
leaveSub:
    End Sub

    ''' <summary>
    ''' Setting "CANCELED" makes RunOptimization take its do-nothing branch. The dialog reference is
    ''' released so a later run creates a new one.
    ''' </summary>
    Private Sub LinOpt_Optimization_Canceled() Handles LinOpt.Optimization_Canceled
        optC = Nothing
        OptResult = "CANCELED"
        Try
            LinOpt = Nothing
        Catch ex As Exception
            'do nothing - just make sure it is really gone
        End Try
    End Sub

    ''' <summary>
    ''' Opt_Result is always copied, but the solution and sensitivity data are copied only when the
    ''' dialog produced a recipe. Each list is copied into a new List, so the form keeps the values
    ''' after LinOpt is set to Nothing below.
    ''' </summary>
    Private Sub LinOpt_Optimization_Complete() Handles LinOpt.Optimization_Complete
        OptResult = LinOpt.Opt_Result
        If Not IsNothing(LinOpt.optRecipe) Then
            optC = New clsCattle(LinOpt.optC, "N/A", True)
            optRecipe = New clsRecipe(LinOpt.optRecipe, "")
            optTotalDMFed = LinOpt.optTotalDMFed
            optDMamts = New List(Of Single)(LinOpt.optDMamts)
            ObjFrom = New List(Of Single)(LinOpt.ObjFrom)
            ObjTill = New List(Of Single)(LinOpt.ObjTill)
            ObjFromVal = New List(Of Single)(LinOpt.ObjFromVal)
            ObjTillVal = New List(Of Single)(LinOpt.ObjTillVal)
            Duals = New List(Of Single)(LinOpt.Duals)
            DualsFrom = New List(Of Single)(LinOpt.DualsFrom)
            DualsTill = New List(Of Single)(LinOpt.DualsTill)
        End If

        Try
            LinOpt = Nothing
        Catch ex As Exception
            'do nothing - just make sure it is really gone
        End Try
    End Sub

    ''' <summary>
    ''' Runs the optimizer synchronously through mod_LinearOptimizer, with no dialog. The result
    ''' lists are allocated fresh before the call and passed in with optC and optRecipe. After that,
    ''' the branching matches RunOptimization.
    ''' </summary>
    Public Function RunOptimization_OLD(Optional Seeding_Pal_Opt As Boolean = False) As String
        LO_Optimizing = True
        optC = Nothing
        optRecipe = Nothing
        optC = New clsCattle(workingC, workingC.Name & " - " & RM.GetString("Optimized"), False)
        optC.Evaluate()

        optDMamts = New List(Of Single)
        ObjFrom = New List(Of Single)
        ObjTill = New List(Of Single)
        ObjFromVal = New List(Of Single)
        ObjTillVal = New List(Of Single)
        Duals = New List(Of Single)
        DualsFrom = New List(Of Single)
        DualsTill = New List(Of Single)
        Dim message As String
        message = mod_LinearOptimizer.Run_Linear_Optimizer(workingC, optC, optRecipe, FCs, NCs, CInt(My.Settings.Opt_Num_Iterations), optDMamts,
                                              ObjFrom, ObjTill, ObjFromVal, ObjTillVal, Duals, DualsFrom, DualsTill, optTotalDMFed,
                                              Nothing, -1, -1, Nothing, -1, -1)
        If message = "OPTIMAL SOLUTION FOUND" Then
            If Not Seeding_Pal_Opt Then
                'handles sensitivity analysis
                Try
                    SetUp_LO_Grid()
                Catch ex As Exception
                    MsgBox(ex.Message & vbCrLf & vbCrLf & ex.StackTrace)
                End Try

                btnAddRationShot.Enabled = True
                btnAccept.Enabled = True
                btnAcceptAndReturn.Enabled = True
                Dim info As String = EvaluateSolution(optC, NCs)
                txtInfo.Text = info
            Else
                Return "OK"
            End If
        Else
            Dim strError As String = ""
            optC = Nothing
            optRecipe = Nothing
            btnAddRationShot.Enabled = False
            btnAccept.Enabled = False
            btnAcceptAndReturn.Enabled = False
            ' Contains is case-sensitive here, so only a lowercase "infeasible" in the message
            ' selects the infeasible branch.
            If message.Contains("infeasible") Then
                strError = message & vbCrLf & vbCrLf & RM.GetString("Please check your nutrient and feed constraints to ensure that a solution is possible, and try again.")
                If Not Seeding_Pal_Opt Then
                    MsgBox(strError, MsgBoxStyle.Information, RM.GetString("Infeasible Solution"))
                    txtInfo.Text = RM.GetString("Infeasible Solution")
                Else
                    Return strError
                End If
            Else
                If Not Seeding_Pal_Opt Then
                    MsgBox(message, MsgBoxStyle.Information, RM.GetString("Optimization Failed"))
                    txtInfo.Text = message
                Else
                    Return message
                End If
            End If
            SetUp_LO(False)
            LO_Optimizing = False
        End If
        LO_Optimizing = False

    End Function

    ''' <summary>
    ''' The synchronous counterpart of Run_Optimization_On_Ration_Tab. It fills the result lists
    ''' through mod_LinearOptimizer, then merges the amounts into workingC in the same way.
    ''' </summary>
    Public Sub Run_Optimization_On_Ration_Tab_OLD()
        LO_Optimizing = True
        optC = Nothing
        optRecipe = Nothing
        optC = New clsCattle(workingC, workingC.Name & " - " & RM.GetString("Optimized"), False)
        optC.Evaluate()

        optDMamts = New List(Of Single)
        ObjFrom = New List(Of Single)
        ObjTill = New List(Of Single)
        ObjFromVal = New List(Of Single)
        ObjTillVal = New List(Of Single)
        Duals = New List(Of Single)
        DualsFrom = New List(Of Single)
        DualsTill = New List(Of Single)

        Dim message As String
        message = mod_LinearOptimizer.Run_Linear_Optimizer(workingC, optC, optRecipe, FCs, NCs, CInt(My.Settings.Opt_Num_Iterations), optDMamts,
                                              ObjFrom, ObjTill, ObjFromVal, ObjTillVal, Duals, DualsFrom, DualsTill, optTotalDMFed,
                                              Nothing, -1, -1, Nothing, -1, -1)
        If message = "OPTIMAL SOLUTION FOUND" Then
            'handles sensitivity analysis
            Dim info As String = EvaluateSolution(optC, NCs)

            ' This local hides the optTotalDMFed field that was just passed to the optimizer, so
            ' the total is summed again from the per-feed amounts.
            Dim optTotalDMFed As Single = 0
            If optC Is Nothing Then GoTo leaveSub
            Dim arrayDMFed As New List(Of Single)
            Dim Amt As Single
            Dim FdID As String
            Dim RowNumber As Integer = firstRow

            'Merge the optimized recipe with the original recipe
            If workingC.Ration.Recipe.Feeds.Count > 0 Then

                For i As Integer = 0 To workingC.Ration.Recipe.Feeds.Count - 1
                    FdID = workingC.Ration.Recipe.FeedID(i)
                    Amt = optC.Ration.DMFed(FdID)
                    arrayDMFed.Add(Amt)
                    optTotalDMFed += Amt
                    RowNumber += 1
                Next
            End If

            Action__Edit_Cattle(LocationName, CattleName, "TotalDMFed", workingC.TotalDMFed, optTotalDMFed, Action_Caller.Cattle_Screen, True)

            workingC.Ration.Recipe.Compute_perDMs(arrayDMFed)
            Action__Edit_Recipe(workingC.RecipeName, arrayDMFed, True, Action_Caller.Recipe_Screen, True)
            workingC.Evaluate()
            optC = Nothing
            optRecipe = Nothing
            Process_Screen_Actions()
            If info.Contains(RM.GetString("This solution violates the following constraints:")) Then
                MsgBox(info, MsgBoxStyle.Information, RM.GetString("Sub-Optimal Solution Found"))
            Else
                MsgBox(info, MsgBoxStyle.Information, RM.GetString("Solution Found"))
            End If
        Else
            optC = Nothing
            optRecipe = Nothing
            If message.Contains("infeasible") Then
                MsgBox(message & vbCrLf & vbCrLf & RM.GetString("Please check your nutrient and feed constraints to ensure that a solution is possible, and try again."), MsgBoxStyle.Information, RM.GetString("Infeasible Solution"))
            Else
                MsgBox(message, MsgBoxStyle.Information, RM.GetString("Optimization Failed"))
            End If
        End If
        LO_Optimizing = False
leaveSub:
    End Sub
#End Region

    ''' <summary>
    ''' Builds one coefficient per selected feed, in SelFds order, so the coefficients line up with
    ''' the feed columns. An empty SelFds gives a row with no coefficients but with bounds still
    ''' set.
    ''' </summary>
    Public Function GetNutrientConstraintRow(NC As linNC, SelFds As ArrayList) As NutrientConstraint
        Dim NCrow As New NutrientConstraint(NC.Name)
        If SelFds.Count > 0 Then
            For i As Integer = 0 To SelFds.Count - 1
                NCrow.Coefs.Add(GetNutrientCoefficient(NC.Name, SelFds(i)))
            Next
        End If
        Select Case NC.Name
            ' The two DCAD constraints take their bounds from minVal and maxVal. All other
            ' constraints use Min and Max.
            Case "DCAD1 (meq/kg)", "DCAD2 (meq/kg)"
                NCrow.RHS_LB = CSng(NC.minVal)
                NCrow.RHS_UB = CSng(NC.maxVal)
            Case Else
                NCrow.RHS_LB = CSng(NC.Min)
                NCrow.RHS_UB = CSng(NC.Max)
        End Select
        Return NCrow
    End Function


End Class
